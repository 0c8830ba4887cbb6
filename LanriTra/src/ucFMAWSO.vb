Imports System.ComponentModel
Imports System.IO
Imports System.Runtime.InteropServices
Imports Microsoft.Win32

''' <summary>
''' Runs a three-page wizard inside one control: pick a data set on the left panel, then columns,
''' filters and sort in the centre panel, then view results or edit balances in the right panel.
''' Only one of these panels is shown at a time, and the Back and Next buttons move between them.
''' Initialise must run first, because it stores the parent form and creates the SQL builder,
''' profile and database helpers that the child grids and the background query use. Next and Update
''' Balances hand work to the parent's BackgroundWorker; GetViewAsync picks the SQL for that run.
''' BuildWorksheet or RefreshBalances then turns the resulting DataView into the results or update
''' page. Profiles and exported data are saved through file dialogs, and each dialog's last folder
''' is kept in the registry.
''' </summary>
Public Class ucFMAWSO

    Friend Const MAX_DATE_YEAR As Integer = 2100
    Friend Const MIN_DATE_YEAR As Integer = 1980

    ''' <summary>
    ''' Set only by Initialise; ForBalances, UserCancelled, Title, the timer calls and the registry
    ''' paths all read through it.
    ''' </summary>
    Friend mParent As frmFMAWSO

    Friend mBuildSQL As clsWSOBuildSQL
    Friend mDatabase As clsWSODatabase
    Friend mProfile As clsWSOProfile

    ''' <summary>
    ''' Data set items are counted from index 1: RefreshStatus treats UBound(mItems) = 0 as "nothing
    ''' loaded" and shows UBound as the item count, while GetText still scans slot 0.
    ''' </summary>
    Friend mItems() As mItem
    Friend mAdditionalItems() As mItem
    Friend mCols() As mCol
    Friend mSorts() As mSort
    ''' <summary>
    ''' Result view of the last background query; BuildWorksheet and RefreshBalances check it for
    ''' Nothing before using it.
    ''' </summary>
    Private mdvData As DataView = Nothing

    ''' <summary>
    ''' Makes the first-show layout in Activated run only once.
    ''' </summary>
    Private mblnActivated As Boolean

    ''' <summary>
    ''' Chooses which SQL GetViewAsync runs: the update grid's SQL when True, the worksheet
    ''' builder's SQL when False.
    ''' </summary>
    Private mblnForUpdate As Boolean = False
    Private mblnProfileChanged As Boolean = False
    ''' <summary>
    ''' Set by Update Balances and cleared by Save Data or a confirmed Back, so that Back asks
    ''' before discarding updated balances.
    ''' </summary>
    Private mblnBalanceUpdated As Boolean = False
    Private mblnDataSaved As Boolean = False

    Private mintDataSetId As Integer = 0
    Private mstrDataSetName As String = ""

    Private mstrDragGrid As String = ""
    Private mintDragItem As Integer = 0
    Private mintInsertRow As Integer = 0

    Private mblnShowAdditionalColumns As Boolean = False
    Private mintAdditionalItemsCount As Integer = 0

    Private mstrLocaleDecSep As String = ""
    ''' <summary>
    ''' Last SQL sent to the database; the Copy SQL menu item is enabled only while this is
    ''' non-empty.
    ''' </summary>
    Private mstrWorksheetSQL As String = ""

    Friend Enum FramesIndex
        ixDataSets
        ixfilters
        ixColumns
        ixRecords
        ixDataGrid
    End Enum

    Public Event EscapeEnabled(Enabled As Boolean)
    Public Event EscapeChange(Text As String)
    Public Event HeaderChange(Text As String)
    Public Event StatusChange(Text As String)
    Public Event TextChange(Text As String)

    ''' <summary>
    ''' Setting this also enables or disables the Save Profile button and refreshes the status text,
    ''' so assign the property rather than the field.
    ''' </summary>
    Friend Property ProfileChanged As Boolean
        Get
            Return mblnProfileChanged
        End Get
        Set(value As Boolean)
            mblnProfileChanged = value
            btnSave.Enabled = value
            RefreshStatus()
        End Set
    End Property

    Friend Property BalanceUpdated As Boolean
        Get
            Return mblnBalanceUpdated
        End Get
        Set
            mblnBalanceUpdated = Value
        End Set
    End Property

    Friend Property ForUpdate As Boolean
        Get
            Return mblnForUpdate
        End Get
        Set
            mblnForUpdate = Value
        End Set
    End Property

    Friend Property ShowAdditionalColumns As Boolean
        Get
            Return mblnShowAdditionalColumns
        End Get
        Set
            mblnShowAdditionalColumns = Value
        End Set
    End Property

    Friend Property AdditionalItemsCount As Integer
        Get
            Return mintAdditionalItemsCount
        End Get
        Set
            mintAdditionalItemsCount = Value
        End Set
    End Property

    Friend Property DataSetId As Integer
        Get
            Return mintDataSetId
        End Get
        Set
            mintDataSetId = Value
        End Set
    End Property

    Friend Property DataSetName As String
        Get
            Return mstrDataSetName
        End Get
        Set
            mstrDataSetName = Value
        End Set
    End Property

    Friend Property DragGrid As String
        Get
            Return mstrDragGrid
        End Get
        Set
            mstrDragGrid = Value
        End Set
    End Property

    Friend Property DragItem As Integer
        Get
            Return mintDragItem
        End Get
        Set
            mintDragItem = Value
        End Set
    End Property

    Friend Property InsertRow As Integer
        Get
            Return mintInsertRow
        End Get
        Set
            mintInsertRow = Value
        End Set
    End Property

    Friend Property LocaleDecSep As String
        Get
            Return mstrLocaleDecSep
        End Get
        Set
            mstrLocaleDecSep = Value
        End Set
    End Property

    ''' <summary>
    ''' Keeps the first two characters of the company code and appends "0"; company "123" gives
    ''' "120", and CompanyRangeMax gives "129".
    ''' </summary>
    Friend ReadOnly Property CompanyRangeMin As String
        Get
            Return Strings.Left(FMACompany, 2) & "0"
        End Get
    End Property

    Friend ReadOnly Property CompanyRangeMax As String
        Get
            Return Strings.Left(FMACompany, 2) & "9"
        End Get
    End Property

    Friend ReadOnly Property WorksheetSQL As String
        Get
            Return mstrWorksheetSQL
        End Get
    End Property

    ''' <summary>
    ''' Returns False until Initialise has stored a parent, so it can be read safely during early
    ''' layout.
    ''' </summary>
    Friend ReadOnly Property ForBalances As Boolean
        Get
            If mParent IsNot Nothing Then
                Return mParent.ForBalances
            Else
                Return False
            End If
        End Get
    End Property

    ''' <summary>
    ''' Unlike ForBalances, this and Title read mParent directly, so they need Initialise to have
    ''' run.
    ''' </summary>
    Public ReadOnly Property UserCancelled As Boolean
        Get
            Return mParent.UserCancelled
        End Get
    End Property

    Friend ReadOnly Property Title As String
        Get
            Return mParent.FormText
        End Get
    End Property

    ''' <summary>
    ''' Maps index 0 or 1 to the two column grids; any other index returns Nothing.
    ''' </summary>
    Friend Function tjfgColumns(Index As Integer) As ucWSOColumns
        Select Case Index
            Case 0
                Return tjfgColumns_0
            Case 1
                Return tjfgColumns_1
            Case Else
        End Select
        Return Nothing
    End Function

    Friend Function tjfgFilters(Index As Integer) As ucWSOFilters
        Select Case Index
            Case 0
                Return tjfgFilters_0
            Case 1
                Return tjfgFilters_1
            Case Else
        End Select
        Return Nothing
    End Function

    ''' <summary>
    ''' With a parent form, the company is the first three characters of its AccessibleDescription,
    ''' which must be at least that long or Substring throws; without one, it is looked up by
    ''' function name instead.
    ''' </summary>
    Friend ReadOnly Property FMACompany As String
        Get
            If Me.ParentForm Is Nothing Then
                Return FMAClient_Interface.GetFMACompanyForFMAFunction("FMAWSO")
            Else
                Return Me.ParentForm.AccessibleDescription.Substring(0, 3)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Creates the helpers before the child grids are initialised, since each child receives this
    ''' control and may reach them through it.
    ''' </summary>
    Friend Sub Initialise(Parent As frmFMAWSO)

        mParent = Parent

        mBuildSQL = New clsWSOBuildSQL
        mBuildSQL.SetParent = Me

        mProfile = New clsWSOProfile
        mProfile.SetParent = Me

        mDatabase = New clsWSODatabase

        tjfgDataSets.Initialise(Me)

        ' The grids at index 1 are initialised before those at index 0, and both get a flag that
        ' tells the two copies apart.
        tjfgColumns(1).Initialise(Me, True)
        tjfgColumns(0).Initialise(Me, False)

        tjfgFilters(1).Initialise(Me, True)
        tjfgFilters(0).Initialise(Me, False)

        tjfgSort.Initialise(Me)
        tjfgDataGrid.Initialise(Me)
        tjfgUpdate.Initialise(Me)

        btnBack.Text = LGS("cmdBackWSO", "< Back")
        btnNext.Text = LGS("cmdNextWSO", "Next >")

        btnOpen.Text = LGS("cmdOpenProfile", "Open Profile")
        btnSave.Text = LGS("cmdSaveProfile", "Save Profile")

        btnExport.Text = LGS("cmdSaveData", "Save Data")

        ' In balances mode, Open Workbook takes the place of Open Profile on the first page.
        If ForBalances Then
            btnUpdate.Text = LGS("cmdUpdateBalances", "Update Balances")
            btnImport.Text = LGS("cmdOpenWorkbook", "Open Workbook")
            btnImport.Visible = True
            btnOpen.Visible = False
        End If

        ' Data sets are loaded only after every child grid has been initialised, and the decimal
        ' separator is taken from the company's number format.
        tjfgDataSets.LoadDataSets()
        LocaleDecSep = GetUINumberFormat(FMACompany).NumberDecimalSeparator

    End Sub

    ''' <summary>
    ''' Meant to be called when the host form is activated; the guard keeps later activations from
    ''' resetting splitters the user has moved.
    ''' </summary>
    Friend Sub Activated()

        If Not mblnActivated Then

            mblnActivated = True

            Me_Resize(Me, Nothing)

            ' Integer widths come from Double arithmetic, for example 900 / 3 * 2 = 600, giving
            ' the left two thirds to the column grids and the rest to filters and sort.
            SplitContainer1.SplitterDistance = SplitContainer1.DisplayRectangle.Width / 3 * 2
            SplitContainer2.SplitterDistance = SplitContainer2.DisplayRectangle.Width / 2
            SplitContainer3.SplitterDistance = SplitContainer3.DisplayRectangle.Height / 3 * 2
            SplitContainer4.SplitterDistance = SplitContainer4.DisplayRectangle.Height / 2

            tjfgDataSets.BringToFront()
            tjfgDataSets.Focus()

        End If

    End Sub

    ''' <summary>
    ''' Both side panels are stretched to the full width, so whichever page is visible fills the
    ''' control; the centre panel stops at the top of the button bar.
    ''' </summary>
    Private Sub Me_Resize(sender As Object, e As EventArgs) Handles Me.Resize

        pnlCenter.Height = pnlBottom.Top

        pnlLeft.Width = Me.DisplayRectangle.Width
        pnlRight.Width = Me.DisplayRectangle.Width

    End Sub

    Private Sub pnlLeft_Resize(sender As Object, e As EventArgs) Handles pnlLeft.Resize

        With pnlLeft

            ' Child grids are inset by one pixel on each side, here and in the other resize
            ' handlers.
            tjfgDataSets.SetBounds(1, 0, .DisplayRectangle.Width - 2, .DisplayRectangle.Height)

        End With

    End Sub

    ''' <summary>
    ''' Keeps the four column and filter grids enabled or disabled together with their panel.
    ''' </summary>
    Private Sub pnlCenter_EnabledChanged(sender As Object, e As EventArgs) Handles pnlCenter.EnabledChanged

        With pnlCenter

            tjfgColumns(1).Enabled = .Enabled
            tjfgColumns(0).Enabled = .Enabled
            tjfgFilters(1).Enabled = .Enabled
            tjfgFilters(0).Enabled = .Enabled

        End With

    End Sub

    Private Sub pnlCenter_Resize(sender As Object, e As EventArgs) Handles pnlCenter.Resize

        With pnlCenter

            SplitContainer1.SetBounds(0, 0, .DisplayRectangle.Width, .DisplayRectangle.Height)

        End With

    End Sub

    ''' <summary>
    ''' Each splitter's Resize handler reuses its SplitterMoved handler, so nested splitters and
    ''' grids are refitted both when the user drags a splitter and when the size changes.
    ''' </summary>
    Private Sub SplitContainer1_Resize(sender As Object, e As EventArgs) Handles SplitContainer1.Resize

        SplitContainer1_SplitterMoved(Me, Nothing)

    End Sub

    'UPGRADE_WARNING: Event SplitContainer1.SplitterMoved may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
    Private Sub SplitContainer1_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles SplitContainer1.SplitterMoved

        With SplitContainer1.Panel1
            SplitContainer2.SetBounds(0, 0, .DisplayRectangle.Width, .DisplayRectangle.Height)
        End With

        With SplitContainer1.Panel2
            SplitContainer3.SetBounds(0, 0, .DisplayRectangle.Width, .DisplayRectangle.Height)
        End With

    End Sub

    Private Sub SplitContainer2_Resize(sender As Object, e As EventArgs) Handles SplitContainer2.Resize

        SplitContainer2_SplitterMoved(Me, Nothing)

    End Sub

    'UPGRADE_WARNING: Event SplitContainer2.SplitterMoved may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
    Private Sub SplitContainer2_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles SplitContainer2.SplitterMoved

        With SplitContainer2.Panel1
            tjfgColumns(0).SetBounds(1, 0, .DisplayRectangle.Width - 2, .DisplayRectangle.Height)
        End With

        With SplitContainer2.Panel2
            tjfgColumns(1).SetBounds(1, 0, .DisplayRectangle.Width - 2, .DisplayRectangle.Height)
        End With

    End Sub

    Private Sub SplitContainer3_Resize(sender As Object, e As EventArgs) Handles SplitContainer3.Resize

        SplitContainer3_SplitterMoved(Me, Nothing)

    End Sub

    'UPGRADE_WARNING: Event SplitContainer3.SplitterMoved may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
    Private Sub SplitContainer3_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles SplitContainer3.SplitterMoved

        With SplitContainer3.Panel1
            SplitContainer4.SetBounds(0, 0, .DisplayRectangle.Width, .DisplayRectangle.Height)
        End With

        With SplitContainer3.Panel2
            tjfgSort.SetBounds(1, 0, .DisplayRectangle.Width - 2, .DisplayRectangle.Height)
        End With

    End Sub

    Private Sub SplitContainer4_Resize(sender As Object, e As EventArgs) Handles SplitContainer4.Resize

        SplitContainer4_SplitterMoved(Me, Nothing)

    End Sub

    'UPGRADE_WARNING: Event SplitContainer4.SplitterMoved may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
    Private Sub SplitContainer4_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles SplitContainer4.SplitterMoved

        ' Filters(1) sits in the top half and Filters(0) in the bottom half, the reverse of their
        ' index order.
        With SplitContainer4.Panel1
            tjfgFilters(1).SetBounds(1, 0, .DisplayRectangle.Width - 2, .DisplayRectangle.Height)
        End With

        With SplitContainer4.Panel2
            tjfgFilters(0).SetBounds(1, 0, .DisplayRectangle.Width - 2, .DisplayRectangle.Height)
        End With

    End Sub

    Private Sub pnlRight_Resize(sender As Object, e As EventArgs) Handles pnlRight.Resize

        With pnlRight
            ' The data grid and the update grid share the same bounds; only their Visible flags
            ' decide which one is seen.
            tjfgDataGrid.SetBounds(1, 0, .DisplayRectangle.Width - 2, .DisplayRectangle.Height)
            tjfgUpdate.SetBounds(1, 0, .DisplayRectangle.Width - 2, .DisplayRectangle.Height)
        End With

    End Sub

    Private Sub pnlBottom_Resize(sender As Object, e As EventArgs) Handles pnlBottom.Resize


        With pnlBottom

            tjBottomLine.Width = .Width

            ' Open, Save, Update and Import share one left position because the page logic never
            ' shows two of them at once; Export sits one Save width plus 5 pixels further right.
            btnOpen.Left = 10
            btnSave.Left = btnOpen.Left
            btnUpdate.Left = btnOpen.Left
            btnImport.Left = btnOpen.Left
            btnExport.Left = btnOpen.Left + btnSave.Width + 5

            ' Next is right-aligned and Back is placed left of it using Next's width; for a
            ' 1092-pixel bar that gives Next at 992 and Back at 897.
            btnNext.Left = .Width - btnNext.Width - 10
            btnBack.Left = btnNext.Left - btnNext.Width - 5

        End With

    End Sub

    ''' <summary>
    ''' Steps back one page: from results to the column page, from the update grid to the data sets
    ''' page, or from the column page to the data sets page.
    ''' </summary>
    Friend Sub btnBack_Click(sender As Object, e As EventArgs) Handles btnBack.Click

        If pnlRight.Visible Then
            If tjfgDataGrid.Visible Then
                pnlCenter.Visible = True
                pnlRight.Visible = False
                btnExport.Visible = False
                btnNext.Enabled = True
                tjfgColumns(0).BringToFront()
                tjfgColumns(0).Focus()
            Else
                ' Leaving the update grid after Update Balances has run needs confirmation;
                ' answering No keeps the page unchanged.
                If BalanceUpdated Then
                    If MsgBoxTJ(LGS("litCancelConfirm", "Are you sure you want to cancel these changes?"), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Text) = DialogResult.No Then Exit Sub
                    BalanceUpdated = False
                End If
                ' Clearing ForUpdate makes the next background query build worksheet SQL again.
                ForUpdate = False
                pnlLeft.Visible = True
                pnlRight.Visible = False
                tjfgUpdate.Visible = False
                tjfgDataGrid.Visible = True
                btnOpen.Visible = False
                btnImport.Visible = True
                btnUpdate.Visible = False
                btnExport.Visible = False
                btnBack.Enabled = False
                tjfgDataSets.Row = 1
                tjfgDataSets.BringToFront()
                tjfgDataSets.Focus()
            End If
        ElseIf pnlCenter.Visible Then
            pnlLeft.Visible = True
            pnlCenter.Visible = False
            btnOpen.Visible = Not ForBalances
            btnImport.Visible = ForBalances
            btnImport.Enabled = True
            btnSave.Visible = False
            btnBack.Enabled = False
            tjfgDataSets.BringToFront()
            tjfgDataSets.Focus()
        End If

        RefreshStatus()

    End Sub

    ''' <summary>
    ''' From the data sets page this only changes page; from the column page it checks the selected
    ''' columns and both filter grids, then starts the background query.
    ''' </summary>
    Friend Sub btnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click

        If pnlLeft.Visible Then

            pnlCenter.Visible = True
            pnlLeft.Visible = False
            btnSave.Visible = Not ForBalances
            btnOpen.Visible = False
            btnImport.Visible = ForBalances
            btnImport.Enabled = False
            btnBack.Enabled = True

            RefreshStatus()
            HeaderStatus(DataSetName)

            tjfgColumns(0).BringToFront()
            tjfgColumns(0).Focus()

        ElseIf pnlCenter.Visible Then

            If Not tjfgColumns(1).IsValid Then
                tjfgColumns(1).BringToFront()
                tjfgColumns(1).Focus()
                Exit Sub
            End If

            ' Columns and sort are reset only after the selected columns pass validation, and
            ' before the filters are checked.
            tjfgColumns(1).ResetCols()
            tjfgSort.ResetSort()

            ' Filter grids are validated top one first, as shown (index 1, then 0); the first
            ' invalid grid gets focus and the query is not started.
            For ixFilterFrame As Integer = 1 To 0 Step -1
                If Not tjfgFilters(ixFilterFrame).IsValid Then
                    tjfgFilters(ixFilterFrame).BringToFront()
                    tjfgFilters(ixFilterFrame).Focus()
                    Exit Sub
                End If
            Next

            If ShowAdditionalColumns Then
                RefreshAdditionalColumns(tjfgFilters(1).AssetLedger)
            End If

            tjfgColumns(1).BringToFront()
            tjfgColumns(1).Focus()
            ' Lets the focus change repaint before StartBackgroundWorker disables the whole
            ' control.
            Application.DoEvents()

            ' A second Next click while the worker is still busy does nothing.
            If Not mParent.BackgroundWorker.IsBusy Then
                StartBackgroundWorker(LGS("litBuildingWorksheet", "Building the Worksheet, please wait"))
                mParent.BackgroundWorker.RunWorkerAsync()
            End If

        End If

    End Sub

    ''' <summary>
    ''' ReDim to one element throws away earlier additional items, and the count is reset before the
    ''' data sets grid adds items for the given asset ledger.
    ''' </summary>
    Friend Sub RefreshAdditionalColumns(ByVal AssetLedger As String)
        ReDim mAdditionalItems(0)
        AdditionalItemsCount = 0
        tjfgDataSets.AddAdditionalFixedAssets(AssetLedger)

    End Sub

    ''' <summary>
    ''' ChangeProfile may ask to save unsaved edits first; Cancel there stops the open or import.
    ''' </summary>
    Private Sub btnOpen_Click(sender As Object, e As EventArgs) Handles btnOpen.Click
        If ChangeProfile() Then
            OpenProfile()
        End If
    End Sub

    Private Sub btnImport_Click(sender As Object, e As EventArgs) Handles btnImport.Click
        If ChangeProfile() Then
            ImportWorksheet()
        End If
    End Sub

    Friend Sub btnUpdate_Click(sender As Object, e As EventArgs) Handles btnUpdate.Click

        Application.DoEvents()

        ' The update SQL is built before ForUpdate is set, so that GetViewAsync picks up
        ' tjfgUpdate.GetSQL for this run.
        tjfgUpdate.BuildSQL()

        ForUpdate = True
        BalanceUpdated = True

        ' The button bar stays disabled until EndBackgroundWorker turns it back on.
        pnlBottom.Enabled = False

        StartBackgroundWorker(LGS("litUpdatingBalances", "Updating Balances, please wait"))
        mParent.BackgroundWorker.RunWorkerAsync()

    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        SaveProfile()
    End Sub 'btnSave_Click

    ''' <summary>
    ''' In balances mode, a successful export clears ProfileChanged, and with it the Save button;
    ''' BalanceUpdated is cleared in every mode so Back no longer asks for confirmation.
    ''' </summary>
    Friend Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click

        SaveData()
        If Not mblnDataSaved Then Exit Sub

        If ForBalances Then
            ProfileChanged = False
        End If

        BalanceUpdated = False

    End Sub

    ''' <summary>
    ''' Returns True to let the caller go on: Yes saves first, No goes on without saving; Cancel,
    ''' or a save that was cancelled or failed, returns False. Balances mode never asks.
    ''' </summary>
    Friend Function ChangeProfile() As Boolean

        If ProfileChanged And Not ForBalances Then
            Select Case MsgBoxTJ(LGS("litSaveChanges", "Do you wish to save changes?"), MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation, Title)
                Case vbYes
                    SaveProfile()
                    System.Windows.Forms.Application.DoEvents()
                    If ProfileChanged Then Return False
                Case vbCancel
                    Return False
            End Select
        End If
        Return True

    End Function

    ''' <summary>
    ''' The whole control is disabled while the query runs, and the status bar shows the given text
    ''' with an escape prompt; EndBackgroundWorker reverses this.
    ''' </summary>
    Friend Sub StartBackgroundWorker(ByVal Status As String)

        Me.Enabled = False
        mParent.Cursor = Cursors.WaitCursor
        mParent.StartTimer()

        RaiseEvent StatusChange(Status)
        RaiseEvent EscapeChange(LGS("litPressEscape", "Press Escape to Cancel"))

    End Sub

    Friend Sub EndBackgroundWorker()

        Me.Enabled = True
        pnlBottom.Enabled = True

        mParent.StopTimer()
        mParent.Cursor = Cursors.Default

    End Sub

    Friend Sub CancelBackgroundWorker()

        mDatabase.CancelViewAsync()

    End Sub

    ''' <summary>
    ''' Takes the worker so the database helper can run the view query on it; an empty SQL string
    ''' leaves both the stored SQL and the data view unchanged.
    ''' </summary>
    Friend Sub GetViewAsync(ByRef Worker As BackgroundWorker)

        Dim SQL As String = ""

        If ForUpdate Then
            SQL = tjfgUpdate.GetSQL()
        Else
            SQL = mBuildSQL.GetSQL(LGS("litRecordsCount", "Records Count"), False)
        End If

        If SQL.Length > 0 Then

            ' Stored before the query runs, so Copy SQL offers this SQL even if the query fails or
            ' is cancelled.
            mstrWorksheetSQL = SQL

            mDatabase.GetViewAsync(mdvData, SQL, Worker, 300)

            Exit Sub

        End If

        Exit Sub

    End Sub

    ''' <summary>
    ''' Returns True only when the view exists and holds between 1 and MaximumRows(False) rows; in
    ''' every other case the timer is stopped and the status and escape text are cleared.
    ''' </summary>
    Friend Function BuildWorksheet(ByVal Started As DateTime) As Boolean

        Dim AllData As Integer = 0
        Dim Status As String = ""
        Dim Msg As String = ""
        Dim ts As TimeSpan

        BuildWorksheet = False

        If mdvData IsNot Nothing Then
            AllData = tjfgDataGrid.DataLoaded(mdvData)
        Else
            mParent.StopTimer()
            Application.DoEvents()
            RaiseEvent EscapeChange("")
            RaiseEvent StatusChange("")
            Exit Function
        End If
        ' Zero rows and too many rows each show their own message; the row limit in the message is
        ' formatted with thousands separators, as in 65,000.
        If AllData = 0 Or AllData > MaximumRows(False) Then
            mParent.StopTimer()
            Application.DoEvents()
            RaiseEvent EscapeChange("")
            RaiseEvent StatusChange("")
            If AllData = 0 Then
                Msg = LGS("litNoWorksheetData", "No Worksheet Data was found using this Profile")
            Else
                Msg = LGS("litTooManyRows", "Worksheet Data would exceed %1 rows using this Profile",, Format(MaximumRows(False), "###,##0"))
            End If
            MsgBoxTJ(Msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title)
            Exit Function
        End If

        BuildWorksheet = AllData > 0

        Application.DoEvents()

        mParent.StopTimer()
        RaiseEvent EscapeChange("")

        ' A cancelled run clears the status and keeps the current page.
        If UserCancelled Then
            RaiseEvent StatusChange("")
        Else

            ' Shows RowsCount minus one, so a grid with 101 rows reports "100 Rows".
            Status = (tjfgDataGrid.RowsCount - 1) & " " & LGS("litRows", "Rows") & ", " & tjfgDataGrid.ColsCount & " " & LGS("litColumns", "Columns")
            ts = DateTime.Now.Subtract(Started)

            ' CInt rounds, so 1.4 seconds gives 1 and the time is left out, while 2.6 seconds
            ' gives 3 and is appended.
            If CInt(ts.TotalSeconds) > 1 Then Status = Status & "  (" & CInt(ts.TotalSeconds) & " " & LGS("litSeconds", "Seconds") & ")"

            RaiseEvent StatusChange(Status)

            If AllData > 0 Then

                pnlRight.Visible = True
                pnlCenter.Visible = False
                btnImport.Visible = ForBalances
                btnExport.Visible = True
                btnExport.Enabled = True
                btnNext.Enabled = False

            End If
        End If

    End Function

    ''' <summary>
    ''' Each ixCaller value marks the step reached, so the error message shows where an exception
    ''' was thrown.
    ''' </summary>
    Friend Sub ImportWorksheet()

        Dim strError As String = ""
        Dim ixCaller As Integer = 0

        Try

            tjfgDataSets.Focus()

            ixCaller = 1

            Dim dlgOpen As New OpenFileDialog

            ixCaller = 3

            dlgOpen.Title = btnImport.Text
            dlgOpen.InitialDirectory = RegLoadPathForProfile("WSO Data")
            ' Only Excel workbook extensions are offered; the starting folder is the one last
            ' stored for "WSO Data".
            dlgOpen.Filter = "Microsoft Excel Workbook (*.xlsx;*.xls;*.xlsm;*.xlsb)|*.xlsx;*.xls;*.xlsm;*.xlsb"
            dlgOpen.FileName = ""
            dlgOpen.AddExtension = True

            ixCaller = 4

            If dlgOpen.ShowDialog(Me.ParentForm) = System.Windows.Forms.DialogResult.Cancel Then Return

            ixCaller = 5

            If dlgOpen.FileName.Length > 0 Then

                Application.DoEvents()

                Me.Cursor = Cursors.WaitCursor

                ixCaller = 7

                ' On success the update grid page is shown directly, skipping the column page,
                ' with Update Balances and Save Data available.
                If tjfgUpdate.ImportFromExcel(dlgOpen.FileName, "", strError) Then

                    ixCaller = 8

                    Application.DoEvents()

                    ProfileChanged = False

                    pnlRight.Visible = True
                    pnlLeft.Visible = False

                    btnOpen.Visible = False
                    btnImport.Visible = False
                    btnUpdate.Visible = True
                    btnExport.Visible = True
                    btnBack.Enabled = True
                    btnNext.Enabled = False

                    tjfgDataGrid.Visible = False
                    tjfgUpdate.Visible = True
                    tjfgUpdate.Focus()


                    ixCaller = 9

                    Me.Cursor = Cursors.Default

                    Application.DoEvents()

                    ixCaller = 10

                    RefreshStatus()
                    HeaderStatus(DataSetName)

                    Exit Sub
                Else
                    'problem loading Worksheet

                    ixCaller = 11

                    ' Only a Nothing error text suppresses the message; an empty text is replaced
                    ' by the generic "not a valid worksheet" wording.
                    If Not IsNothing(strError) Then

                        If strError.Length = 0 Then
                            strError = LGS("litNotDynamicBalances", "Not a valid Dynamic FMA Balances Worksheet")
                        End If

                        MsgBoxTJ(strError, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title)

                    End If

                End If

            End If

            ixCaller = 12

            Me.Cursor = Cursors.Default

            dlgOpen = Nothing

        Catch ex As Exception

            Const cstrFunction As String = "FMA WsO - ImportWorksheet"
            Dim strError2 As String = "An Error Occurred in " & cstrFunction & "(" & ixCaller & ")"

            ' The exception text is added only when it differs from the VB Err description already
            ' passed to the message box.
            If ex.Message <> Err.Description Then strError2 = strError2 & vbNewLine & vbNewLine & ex.Message

            MsgBoxTJ(strError2, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, "", Err.Number, Err.Description)
            Me.Cursor = Cursors.Default

        End Try

    End Sub

    ''' <summary>
    ''' Switches to the update grid after a balance update query; without a view it only restores
    ''' the cursor, timer and status.
    ''' </summary>
    Friend Sub RefreshBalances(ByVal Started As DateTime)

        If mdvData Is Nothing Then
            Me.Cursor = Cursors.Default
            mParent.StopTimer()
            Application.DoEvents()
            RefreshStatus()
            Exit Sub
        End If

        ' The refreshed view is applied to the update grid before it is shown; Save Profile
        ' becomes visible on this page.
        tjfgUpdate.UpdateBalances(mdvData)

        Application.DoEvents()

        mParent.StopTimer()

        tjfgUpdate.Visible = True
        tjfgDataGrid.Visible = False

        pnlRight.Visible = True
        pnlLeft.Visible = False

        btnOpen.Visible = False
        btnImport.Visible = False
        btnSave.Visible = True
        btnExport.Visible = True
        btnBack.Enabled = True
        btnNext.Enabled = False

        tjfgUpdate.Focus()

        Me.Cursor = Cursors.Default

        Application.DoEvents()

        RefreshStatus(LGS("litBalancesUpdated", "Balances have been successfully updated."))

    End Sub 'RefreshBalances

    ''' <summary>
    ''' Loads a .fmw profile, sets the profile name, path and read-only flag, updates the title and
    ''' then presses Next to move to the column page.
    ''' </summary>
    Friend Sub OpenProfile()

        Dim dlgOpen As OpenFileDialog
        Dim blnOpened As Boolean = False
        Dim strError As String = ""
        Dim ixCaller As Integer = 0

        Try

            tjfgDataSets.Focus()

            ixCaller = 1

            dlgOpen = New OpenFileDialog
            ixCaller = 2

            dlgOpen.Title = LGS("litOpenWorksheet", "Open Worksheet Profile")
            ixCaller = 3

            dlgOpen.InitialDirectory = RegLoadPathForProfile("WSO Profile")
            ixCaller = 4

            dlgOpen.FileName = ""
            ixCaller = 5

            dlgOpen.AddExtension = True
            ixCaller = 6

            dlgOpen.Filter = "FMA Worksheet Profile (*.fmw)|*.fmw"
            ixCaller = 7

            If dlgOpen.ShowDialog(Me.ParentForm) = System.Windows.Forms.DialogResult.Cancel Then Return

            ixCaller = 8
            If dlgOpen.FileName.Length > 0 Then
                Application.DoEvents()

                Me.Cursor = Cursors.WaitCursor

                ' Cleared before loading and again after the Next click, so a freshly opened
                ' profile starts out unchanged whatever the load or page change set.
                ProfileChanged = False
                ixCaller = 9
                blnOpened = mProfile.Opened(dlgOpen.FileName, False, strError)
                If blnOpened Then
                    Application.DoEvents()

                    ixCaller = 10

                    mProfile.ProfileName = GetFilenameWithoutExtension(dlgOpen.SafeFileName)
                    mProfile.FileName = dlgOpen.FileName
                    mProfile.IsOpened = True
                    mProfile.IsReadOnly = IsFileReadOnly(dlgOpen.FileName)
                    ' The title gains a read-only suffix when the file attribute is set; nothing
                    ' else here restricts saving over it.
                    If mProfile.IsReadOnly Then RaiseEvent TextChange(mProfile.ProfileName & " " & LGS("litReadOnly", "(Read Only)")) Else RaiseEvent TextChange(mProfile.ProfileName)

                    Application.DoEvents()

                    ixCaller = 11

                    btnNext_Click(btnNext, Nothing)
                    ProfileChanged = False

                Else
                    ' A failed open with an empty error text shows no message.
                    If strError.Length > 0 Then
                        MsgBoxTJ(strError, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title)
                    End If

                End If

                ixCaller = 12

                Me.Cursor = Cursors.Default

            End If

            dlgOpen = Nothing

        Catch ex As Exception

            Const cstrFunction As String = "FMA WsO - OpenProfile"
            Dim strError2 As String = "An Error Occurred in " & cstrFunction & "(" & ixCaller & ")"

            If ex.Message <> Err.Description Then strError2 = strError2 & vbNewLine & vbNewLine & ex.Message

            MsgBoxTJ(strError2, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, "", Err.Number, Err.Description)
            Me.Cursor = Cursors.Default

        End Try

    End Sub

    ''' <summary>
    ''' Without SaveAs and with a named profile, the dialog proposes the current file and folder;
    ''' otherwise it proposes a fresh name in the last saved folder.
    ''' </summary>
    Friend Sub SaveProfile(Optional ByVal SaveAs As Boolean = False)

        Dim ixIndex As Integer = 0
        Dim ixCaller As Integer = 0

        Try

            tjfgDataGrid.Focus()

            ixCaller = 1

            Dim dlgSave As New SaveFileDialog

            If mProfile.ProfileName.Length > 0 And Not SaveAs Then

                ixCaller = 2

                dlgSave.Title = LGS("litSaveWorksheet", "Save Worksheet Profile")

                ixCaller = 3

                dlgSave.InitialDirectory = Path.GetDirectoryName(mProfile.FileName)

                ixCaller = 4

                ' Slashes are not allowed in Windows file names, so they become spaces, here and
                ' in the data set based names.
                dlgSave.FileName = GetFilenameFromPath(mProfile.FileName).Replace("/", " ")
            Else
                ixCaller = 5

                dlgSave.Title = LGS("litSaveWorksheetAs", "Save Worksheet Profile As")

                ixCaller = 6

                dlgSave.InitialDirectory = RegLoadPathForProfile("WSO Profile")

                ixCaller = 7

                dlgSave.FileName = DataSetName.Replace("/", " ") & ".fmw"
                ixCaller = 8

                ' Counts up a suffix until the name is free; if "Sales.fmw" and "Sales (1).fmw"
                ' exist, "Sales (2).fmw" is proposed.
                While FileExists(dlgSave.InitialDirectory & "\" & dlgSave.FileName)
                    ixIndex = ixIndex + 1
                    dlgSave.FileName = DataSetName.Replace("/", " ") & " (" & ixIndex & ").fmw"
                End While
            End If

            ixCaller = 9

            dlgSave.AddExtension = True

            ixCaller = 10

            ' OverwritePrompt covers names the user types over an existing file, since only the
            ' proposed name was made unique.
            dlgSave.OverwritePrompt = True

            ixCaller = 11

            dlgSave.Filter = "FMA Worksheet Profile (*.fmw)|*.fmw"

            ixCaller = 12

            If dlgSave.ShowDialog(Me.ParentForm) = System.Windows.Forms.DialogResult.Cancel Then Return

            ixCaller = 13

            If dlgSave.FileName.Length = 0 Then Return

            ixCaller = 14

            mProfile.ProfileName = GetFilenameWithoutExtension(dlgSave.FileName)
            mProfile.FileName = dlgSave.FileName

            ixCaller = 15

            If mProfile.ProfileName.Length > 0 Then

                Me.Cursor = Cursors.WaitCursor

                ' ProfileChanged is cleared only when the save reports success; the folder is
                ' stored whenever a file name was chosen.
                If mProfile.Saved(dlgSave.FileName) Then

                    ProfileChanged = False

                End If

            End If

            ixCaller = 16

            RegSavePathForProfile("WSO Profile", Path.GetDirectoryName(dlgSave.FileName))

            Me.Cursor = Cursors.Default

            dlgSave = Nothing

        Catch ex As Exception

            Const cstrFunction As String = "FMA WsO - SaveProfile"
            Dim strError As String = "An Error Occurred in " & cstrFunction & "(" & ixCaller & ")"

            If ex.Message <> Err.Description Then strError = strError & vbNewLine & vbNewLine & ex.Message

            MsgBoxTJ(strError, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, "", Err.Number, Err.Description)
            Me.Cursor = Cursors.Default

        End Try

    End Sub

    ''' <summary>
    ''' Writes the visible grid, results or update grid, to Excel or CSV with a file name based on
    ''' the data set name.
    ''' </summary>
    Friend Sub SaveData()

        Dim ixCaller As Integer = 0
        mblnDataSaved = False

        Try

            If tjfgDataGrid.Visible Then
                tjfgDataGrid.Focus()
            Else
                tjfgUpdate.Focus()
            End If

            ' This overwrites the stored data set name itself with its slash-free form, so the
            ' change outlasts this call.
            mstrDataSetName = DataSetName.Replace("/", " ")

            ixCaller = 1

            Dim dlgSave As New SaveFileDialog
            Dim strFilter As String = ""

            ' The first filter entry sets the default extension, so newer Excel versions default
            ' to .xlsx and older ones to .xls.
            If ExcelVersion(True) >= 12 Then
                strFilter = "Microsoft Excel Workbook (*.xlsx;*.xls)|*.xlsx;*.xls|CSV (Comma delimited) (*.csv)|*.csv"
            Else
                strFilter = "Microsoft Excel Workbook (*.xls;*.xlsx)|*.xls;*.xlsx|CSV (Comma delimited) (*.csv)|*.csv"
            End If

            ixCaller = 2

            ' Above MaximumRows(True) the .xls entries are removed; "(*.xlsx;*.xls)|*.xlsx;*.xls"
            ' becomes "(*.xlsx)|*.xlsx".
            If tjfgDataGrid.RowsCount > MaximumRows(True) Then
                strFilter = strFilter.Replace(";*.xls", "").Replace("*.xls;", "")
            End If

            dlgSave.Filter = strFilter

            ixCaller = 4

            dlgSave.Title = "Save Worksheet Data"

            ixCaller = 5

            dlgSave.InitialDirectory = RegLoadPathForProfile("WSO Data")

            ixCaller = 6

            dlgSave.FileName = mstrDataSetName

            ixCaller = 8

            dlgSave.AddExtension = True

            ixCaller = 9

            If dlgSave.ShowDialog(Me.ParentForm) = System.Windows.Forms.DialogResult.Cancel Then Return

            ixCaller = 10

            Dim strFile As String = dlgSave.FileName

            If strFile.Length = 0 Then Exit Sub

            ixCaller = 11

            Me.Cursor = Cursors.WaitCursor

            RaiseEvent StatusChange(LGS("litSavingWorksheetData", "Saving Worksheet Data, please wait"))

            ' The last four characters choose the writer: ".xls" and "xlsx" go to Excel and ".csv"
            ' to CSV; any other ending writes nothing but still refreshes the status.
            Select Case Strings.Right(strFile, 4)
                Case ".xls", "xlsx"
                    ixCaller = 12
                    If tjfgDataGrid.Visible Then
                        ixCaller = 13
                        ' The sheet name is cut to 31 characters, the Excel limit for worksheet
                        ' names.
                        tjfgDataGrid.ExportToExcel(Strings.Left(mstrDataSetName, 31), strFile)
                    Else
                        ixCaller = 14
                        tjfgUpdate.ExportToExcel(Strings.Left(mstrDataSetName, 31), strFile)
                    End If
                    mblnDataSaved = True

                    ixCaller = 15

                    Application.DoEvents()

                    ixCaller = 16

                    RegSavePathForProfile("WSO Data", Path.GetDirectoryName(strFile))

                    ixCaller = 17

                    ' After an Excel export the parent form is minimised.
                    mParent.WindowState = FormWindowState.Minimized

                Case ".csv"

                    ixCaller = 18

                    ' CSV is written only from the results grid; with the update grid showing, a
                    ' .csv choice writes no file.
                    If tjfgDataGrid.Visible Then
                        tjfgDataGrid.ExportToCSV(strFile)
                        mblnDataSaved = True
                    End If

            End Select

            ixCaller = 19

            RefreshStatus()
            Me.Cursor = Cursors.Default

        Catch ex As Exception

            Const cstrFunction As String = "FMA WsO - SaveData"
            Dim strError As String = "An Error Occurred in " & cstrFunction & "(" & ixCaller & ")"

            If ex.Message <> Err.Description Then strError = strError & vbNewLine & vbNewLine & ex.Message

            MsgBoxTJ(strError, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, "", Err.Number, Err.Description)
            Me.Cursor = Cursors.Default

            gTrace.TraceException(ex)
            gTrace.Trace(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Returns False unless the company query counts at least one matching row; any query error is
    ''' swallowed and also gives False.
    ''' </summary>
    Friend Function FixedAssetAdditionalColumnsAvailable() As Boolean

        ' InStr looks for the filter inside "GD", so a non-empty filter of "G", "D" or "GD"
        ' returns False at once.
        If InStr(1, "GD", gstrCompanyFilter, vbTextCompare) > 0 And Len(gstrCompanyFilter) > 0 Then Exit Function
        Dim CompanyNumber As Integer
        ' The company code must parse as an integer, so only its numeric value is placed into the
        ' query text.
        If Not Integer.TryParse(FMACompany, CompanyNumber) Then Exit Function
        Dim SQL As String = "SELECT COUNT(COMPANY) FROM EUROBS.ASSET_DATA_2F WHERE COMPANY = " & CompanyNumber & " AND STATUS = 1"

        Try
            If GetField(SQL) > 0 Then FixedAssetAdditionalColumnsAvailable = True
        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Reads the default value of a per-profile subkey under the parent's registry key; a missing
    ''' value yields an empty string, which leaves the dialog's folder unset.
    ''' </summary>
    Private Function RegLoadPathForProfile(ProfileName As String) As String

        Dim KeyName As String

        KeyName = mParent.Registry_Key & "\" & ProfileName

        RegLoadPathForProfile = CStr(My.Computer.Registry.GetValue(KeyName, "", ""))

        If RegLoadPathForProfile Is Nothing Then
            RegLoadPathForProfile = ""
        End If

    End Function

    Private Sub RegSavePathForProfile(ProfileName As String, Path As String)

        Dim KeyName As String, Value As String

        ' An empty path is not stored, so the last good folder is kept.
        If Len(Path) Then

            KeyName = mParent.Registry_Key & "\" & ProfileName

            Value = CStr(My.Computer.Registry.GetValue(KeyName, "", ""))

            My.Computer.Registry.SetValue(KeyName, "", Path)

        End If

    End Sub

    Private Function IsFileReadOnly(FileName As String) As Boolean

        Return New FileInfo(FileName).IsReadOnly

    End Function

    ''' <summary>
    ''' With no text given, the status is built from the visible page; this also enables Next on the
    ''' data sets page when items exist, and on the column page only when a column is selected.
    ''' </summary>
    Friend Sub RefreshStatus(Optional ByVal strInfo As String = "")

        If strInfo.Length = 0 Then
            If pnlLeft.Visible Then
                ' mItems must already be allocated, or UBound throws; a value of 12 reads as "12
                ' Data Items".
                If UBound(mItems) = 0 Then
                    If ForBalances Then
                        strInfo = LGS("litOpenExistingWorkbook", "Open an existing Workbook to Update Balances or select one Data Set to create a new Workbook")
                    Else
                        strInfo = LGS("litOpenExistingProfile", "Open an existing Profile, or explore an FMA Data Group and select one Data Set; right click for a full list of options")
                    End If
                Else
                    strInfo = DataSetName & " - " & UBound(mItems) & " " & LGS("litDataItems", "Data Items")
                    btnNext.Enabled = True
                End If

            ElseIf pnlCenter.Visible Then
                strInfo = LGS("litWorksheetColumnsAndOptions", "%1 Worksheet Columns; right click for a full list of options", , tjfgColumns(1).ColsSelected)
                btnNext.Enabled = tjfgColumns(1).ColsSelected > 0

            ElseIf pnlRight.Visible Then
                If tjfgUpdate.Visible Then
                    ' Once the current row is past the fixed rows the status shows the row
                    ' position; otherwise it shows grid totals.
                    If tjfgUpdate.Row >= tjfgUpdate.RowsFixed Then
                        strInfo = LGS("litRowOf", "Row %1 of %2", , tjfgUpdate.Row, tjfgUpdate.RowsCount - 1)
                    Else
                        strInfo = (tjfgUpdate.RowsCount - 1) & " " & LGS("litRows", "Rows") & ", " & tjfgUpdate.ColsCount & " " & LGS("litColumns", "Columns")
                    End If

                Else
                    strInfo = (tjfgDataGrid.RowsCount - 1) & " " & LGS("litRows", "Rows") & ", " & tjfgDataGrid.ColsCount & " " & LGS("litColumns", "Columns")
                End If
            End If
        End If

        RaiseEvent StatusChange(strInfo)
        ' Every refresh clears the escape prompt, since no background work is running at that
        ' point.
        RaiseEvent EscapeChange("")

    End Sub

    Friend Sub EnableEscape(Enabled As Boolean)

        RaiseEvent EscapeEnabled(Enabled)

    End Sub


    Friend Sub HeaderStatus(Text As String)

        RaiseEvent HeaderChange(Text)

    End Sub

    Friend Sub ChangeStatus(Text As String)

        RaiseEvent StatusChange(Text)

    End Sub

    Friend Sub ChangeTitle(Text As String)

        RaiseEvent TextChange(Text)

    End Sub

    Private Sub ContextMenuStrip_Opening(sender As Object, e As CancelEventArgs) Handles popupMenu.Opening

        mnuCopySQL.Enabled = mstrWorksheetSQL.Length > 0

    End Sub

    Private Sub mnuCopySQL_Click(sender As Object, e As EventArgs) Handles mnuCopySQL.Click

        Clipboard.SetText(mstrWorksheetSQL)

    End Sub

    ''' <summary>
    ''' Linear scan from index 0 that returns the Text of the first item whose Field matches
    ''' exactly, or "" when none does.
    ''' </summary>
    Friend Function GetText(ByVal Field As String) As String

        For Ix As Integer = 0 To UBound(mItems)
            If mItems(Ix).Field = Field Then
                Return mItems(Ix).Text
            End If
        Next

        Return ""

    End Function


    ''' <summary>
    ''' One entry per data set item, holding what GetText and the grids read, such as Field, Text
    ''' and display settings.
    ''' </summary>
    Friend Structure mItem
        Dim Index As Integer
        Dim Text As String
        Dim Field As String
        Dim Table As String
        Dim ViaTable As String
        Dim Expression As String
        Dim ColFormat As String
        Dim DataType As Integer
        Dim Alignment As Integer
        Dim QueryAs As Boolean
        Dim DropDown As Integer
        Dim IsDesc As Boolean
        Dim SumTotal As Boolean
        Dim BCU_BMU As Boolean
        Dim Budgets As Boolean
        Dim Visible As Boolean
        Dim FlexId As Integer
    End Structure

    ''' <summary>
    ''' Links a chosen column to an entry in the item list.
    ''' </summary>
    Friend Structure mCol
        Dim Item As Integer
        Dim Index As Integer
        Dim KeyField As String
    End Structure

    ''' <summary>
    ''' Pairs an item with its sort setting.
    ''' </summary>
    Friend Structure mSort
        Dim Item As Integer
        Dim Sort As Integer
    End Structure

    ''' <summary>
    ''' Sends F1 through ProcessCmdKey with an empty message, so help can be opened without a real
    ''' key press.
    ''' </summary>
    Friend Sub ProcessHelpKey()

        ProcessCmdKey(Nothing, Keys.F1)

    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean

        Dim Cancel As Boolean
        ' The help key string is split on "::" and both parts are used, so it must contain that
        ' separator or indexing throws.
        Dim strHelpKeys() As String = Split(hlpFMAWSO.HelpKeysFromControlNames(Me.ParentForm, 2), "::")

        ' When the help handler takes the key this returns True, and base processing runs only
        ' when it does not.
        If Not hlpFMAWSO.ProcessCmdKeyForHelp(keyData, Me.ParentForm, strHelpKeys(0), strHelpKeys(1), gApp.FMADevMode) Then

            If Not msg = Nothing Then
                Cancel = MyBase.ProcessCmdKey(msg, keyData)
            End If

        Else
            Cancel = True
        End If
        Return Cancel

    End Function

End Class
