Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Data.OleDb

''' <summary>
''' Hosts three modes that the bottom buttons switch between by toggling panel visibility: the
''' data-set list on the left, the template column picker in the centre and the imported grid on the
''' right. The host form hears about header and status text through HeaderChange and StatusChange.
''' </summary>
Public Class ucFMAFAImport

    ''' <summary>
    ''' Each profile name passed to RegLoadPathForProfile or RegSavePathForProfile becomes a subkey
    ''' of this key, and the path is stored as that subkey's default value.
    ''' </summary>
    Private Const mRegistry_Key As String = "HKEY_CURRENT_USER\SOFTWARE\Example Software\FMA Apps\FMA Fixed Asset Import"

    ''' <summary>
    ''' These are the fields that can be picked. In CreateTemplate each entry's Field becomes a
    ''' selected column and its Text, cut to 30 characters, becomes that column's alias.
    ''' </summary>
    Friend mItems() As mItem
    Friend mAdditionalItems() As mItem
    ''' <summary>
    ''' These are the chosen template columns, in output order. Each Item is an index into mItems.
    ''' </summary>
    Friend mCols() As mCol
    ''' <summary>
    ''' This stays False until the first call to Activated, so the layout setup there runs only
    ''' once.
    ''' </summary>
    Private mblnActivated As Boolean = False
    Private mblnNewAsset As Boolean = False
    Private mintDataSetId As Integer = 0
    Private mstrDataSetName As String = ""
    Private mstrDragGrid As String = ""
    Private mintDragItem As Integer = 0
    Private mintInsertRow As Integer = 0

    ''' <summary>
    ''' RefreshAdditionalColumns resets mAdditionalItems together with AdditionalItemsCount, so the
    ''' two change as a pair.
    ''' </summary>
    Private mblnShowAdditionalColumns As Boolean = False
    Private mintAdditionalItemsCount As Integer = 0

    Public Event AcceptButton(btn As Button)
    Public Event CancelButton(btn As Button)
    Public Event HeaderChange(Text As String)
    Public Event StatusChange(Text As String)

    ''' <summary>
    ''' Reads Number from whatever object the host has put in Tag. This is a late-bound call under
    ''' Option Strict Off, so Tag must be set before this property is used.
    ''' </summary>
    Friend ReadOnly Property FMACompany() As String
        Get
            Return Me.Tag.Number
        End Get
    End Property
    Friend ReadOnly Property DecimalPlaces() As Integer
        Get
            Return Me.Tag.DecimalPlaces
        End Get
    End Property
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
        Dim QueryAs As Boolean 'Use to mark fields to be qualified with table alias eg Y.X008
        Dim DropDown As Integer
        Dim IsDesc As Boolean
        Dim SumTotal As Boolean
        Dim BCU_BMU As Boolean
        Dim Budgets As Boolean
        Dim Visible As Boolean
        Dim FlexId As Integer
        Dim Length As Integer
        Dim DecPls As Integer 'AuX008 - field with values stores to AuI005's decimal places value
        Dim MinVal As Decimal 'SDW048 contains min and max values, but these are txt NOT numbers!
        Dim MaxVal As Decimal
    End Structure
    Friend Structure mCol
        Dim Item As Integer
        Dim Index As Integer
        Dim KeyField As String
    End Structure
    Friend Property DataSetId() As Integer
        Get
            Return mintDataSetId
        End Get
        Set(ByVal value As Integer)
            mintDataSetId = value
        End Set
    End Property
    Friend Property DataSetName() As String
        Get
            Return mstrDataSetName
        End Get
        Set(ByVal value As String)
            mstrDataSetName = value
        End Set
    End Property
    Friend Property DragGrid() As String
        Get
            Return mstrDragGrid
        End Get
        Set(ByVal value As String)
            mstrDragGrid = value
        End Set
    End Property
    Friend Property DragItem() As Integer
        Get
            Return mintDragItem
        End Get
        Set(ByVal value As Integer)
            mintDragItem = value
        End Set
    End Property
    Friend Property InsertRow() As Integer
        Get
            Return mintInsertRow
        End Get
        Set(ByVal value As Integer)
            mintInsertRow = value
        End Set
    End Property
    Friend Property NewAsset() As Boolean
        Get
            Return mblnNewAsset
        End Get
        Set(ByVal value As Boolean)
            mblnNewAsset = value
        End Set
    End Property
    Friend Property ShowAdditionalColumns() As Boolean
        Get
            Return mblnShowAdditionalColumns
        End Get
        Set(ByVal value As Boolean)
            mblnShowAdditionalColumns = value
        End Set
    End Property
    Friend Property AdditionalItemsCount() As Integer
        Get
            Return mintAdditionalItemsCount
        End Get
        Set(ByVal value As Integer)
            mintAdditionalItemsCount = value
        End Set
    End Property
    Friend ReadOnly Property Title() As String
        Get
            Return LGS("litFMAFixedAssetImport", "FMA Import Fixed Assets Master Data")
        End Get
    End Property
    ''' <summary>
    ''' Maps index 0 to the left split panel's list and index 1 to the right one. Any other index
    ''' gives Nothing, so a caller that passes it will fail with a null reference.
    ''' </summary>
    Friend Function tjfgColumns(Index As Integer) As LanriTra.ucFAColumns
        Select Case Index
            Case 0 : Return tjfgColumns_0
            Case 1 : Return tjfgColumns_1
            Case Else : Return Nothing
        End Select
    End Function
    ''' <summary>
    ''' Returns True only when every step completes. On an exception it shows a message and returns
    ''' the default False. HeaderText receives the localised description for the caller's header.
    ''' </summary>
    Friend Function Initialised(Optional ByRef HeaderText As String = "") As Boolean
        Try
            SetBackColour(Me)
            Me.AccessibleDescription = LGS("litAssetsMasterData", "Assets Mater Data")
            HeaderText = Me.AccessibleDescription
            tjfgDataSets.Initialise(Me)
            ' The right-hand list is initialised with True and the left with False. The right
            ' list's ColsSelected count is what enables Create in tjfgColumns_Changed.
            tjfgColumns(1).Initialise(Me, True)
            tjfgColumns(0).Initialise(Me, False)
            tjfgDataGrid.Initialise(Me)
            fgTemplate.Font = New Font("Calibri", 11) 'must be slightly smaller to fit template columns
            ' Fills the data-set list once all four child controls have been given this control.
            tjfgDataSets.LoadDataSets()

            btnAdditions.Text = LGS("litAddFixedAssets", "Add Fixed Assets")
            btnAmendments.Text = LGS("LitAmendments", "Amendments")
            btnTemplate.Text = LGS("litCreateTemplate", "Create a Template")
            btnImport.Text = LGS("cmdImport", "&Import")
            btnExport.Text = LGS("cmdExport", "&Export")
            btnClose.Text = LGS("cmdClose", "Close")
            btnCreate.Text = LGS("cmdCreate", "Create")
            Initialised = True

        Catch ex As Exception
            MsgBoxTJ("An error occurred while opening.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, , , ex)
        End Try
    End Function
    ''' <summary>
    ''' The host is expected to call this once the control is shown. Only the first call resizes the
    ''' panels and centres the splitter. For example, a display width of 416 gives a
    ''' SplitterDistance of 208.
    ''' </summary>
    Public Sub Activated()
        If Not mblnActivated Then
            mblnActivated = True
            Me_Resize(Me, Nothing)
            With SplitContainer
                ' With Option Strict Off the Double result is converted to Integer, rounding half
                ' to even. A width of 417 gives 208.5, which becomes 208.
                .SplitterDistance = .DisplayRectangle.Width / 2
            End With
        End If
    End Sub
    ''' <summary>
    ''' pnlCenter is docked Top, so its height is set here to reach down to the bottom button bar.
    ''' The left and right panels get the full width because only one of the three panels is visible
    ''' at a time.
    ''' </summary>
    Private Sub Me_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        pnlCenter.Height = DisplayRectangle.Height - pnlBottom.Height - pnlCenter.Top
        pnlLeft.Width = DisplayRectangle.Width
        pnlRight.Width = DisplayRectangle.Width
    End Sub
    Private Sub pnlLeft_Resize(sender As Object, e As EventArgs) Handles pnlLeft.Resize
        With pnlLeft
            tjfgDataSets.SetBounds(1, 0, .DisplayRectangle.Width, .DisplayRectangle.Height)
        End With
    End Sub
    Private Sub pnlCenter_Resize(sender As Object, e As EventArgs) Handles pnlCenter.Resize
        With pnlCenter
            SplitContainer.SetBounds(0, 0, .DisplayRectangle.Width, .DisplayRectangle.Height)
        End With
    End Sub
    Private Sub SplitContainer_Resize(sender As Object, e As EventArgs) Handles SplitContainer.Resize
        ' Resizing the container repeats the splitter layout, so both column lists keep filling
        ' their halves.
        SplitContainer_SplitterMoved(Me, Nothing)
    End Sub
    Private Sub SplitContainer_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles SplitContainer.SplitterMoved
        With SplitContainer.Panel1
            ' The list is inset by 1 pixel on the left and made 2 pixels narrower, which leaves a
            ' gap of 1 pixel on each side.
            tjfgColumns(0).SetBounds(1, 0, .DisplayRectangle.Width - 2, .DisplayRectangle.Height)
        End With
        With SplitContainer.Panel2
            tjfgColumns(1).SetBounds(1, 0, .DisplayRectangle.Width - 2, .DisplayRectangle.Height)
        End With
    End Sub
    Private Sub pnlRight_Resize(sender As Object, e As EventArgs) Handles pnlRight.Resize
        With pnlRight
            tjfgDataGrid.SetBounds(1, 0, .DisplayRectangle.Width, .DisplayRectangle.Height)
        End With
    End Sub
    Private Sub pnlBottom_Resize(sender As Object, e As EventArgs) Handles pnlBottom.Resize
        With pnlBottom
            tjBottomLine.Width = .Width
            btnAdditions.Left = 10
            ' This works because both buttons are 180 wide. Additions sits at 10, Amendments at
            ' 10+180+5=195, and Template at 195+180+5=380.
            btnAmendments.Left = btnAdditions.Left + btnAmendments.Width + 5
            btnTemplate.Left = btnAmendments.Left + btnTemplate.Width + 5

            ' Close and Create share the same right-hand slot. The mode switches never show both
            ' together.
            btnClose.Left = .Width - btnClose.Width - 10
            btnCreate.Left = .Width - btnCreate.Width - 10

            ' With a bar width of 1021, Export lands at 1021-90-10=921 and Import at 921-90-5=826.
            btnExport.Left = .Width - btnExport.Width - 10
            btnImport.Left = btnExport.Left - btnImport.Width - 5
        End With
    End Sub
    Private Sub btnTemplate_Click(sender As Object, e As EventArgs) Handles btnTemplate.Click
        ' Does nothing if the template picker is already showing. Create starts disabled until a
        ' column is chosen, and Close is hidden while the picker is up.
        If Not pnlCenter.Visible Then
            tjBottomLine.Visible = True
            pnlCenter.Visible = True
            pnlLeft.Visible = False
            pnlRight.Visible = False
            btnCreate.Enabled = False
            btnCreate.Visible = True
            btnImport.Visible = False
            btnExport.Visible = False
            btnClose.Visible = False
            RaiseEvent HeaderChange(LGS("litCreateTemplate", "Create a Template"))
            RaiseEvent StatusChange("")
            tjfgColumns(0).BringToFront()
            tjfgColumns(0).Focus()
        End If
    End Sub
    Private Sub tjfgColumns_Changed() Handles tjfgColumns_0.Changed, tjfgColumns_1.Changed
        ' The Create button is live only while the right-hand list has at least one selected
        ' column.
        btnCreate.Enabled = tjfgColumns(1).ColsSelected > 0
    End Sub
    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        ' Throws an invalid cast if the parent form is not a frmContainer.
        DirectCast(Me.ParentForm, frmContainer).btnCancel_Click(Me, Nothing)
    End Sub
    Private Sub btnCreate_Click(sender As Object, e As EventArgs) Handles btnCreate.Click
        CreateTemplate()
    End Sub
    Private Sub btnAdditions_Click(sender As Object, e As EventArgs) Handles btnAdditions.Click
        NewAsset = True 'additions
        ImportWorksheet()
    End Sub
    Private Sub btnAmendments_Click(sender As Object, e As EventArgs) Handles btnAmendments.Click
        NewAsset = False 'amendments
        ImportWorksheet()
    End Sub
    ''' <summary>
    ''' SaveData reports through strMessage. After a successful save of additions, Import is
    ''' disabled and Export enabled, so the same additions cannot be saved twice and the result can
    ''' then be exported. A successful amendment save leaves both buttons unchanged.
    ''' </summary>
    Private Sub btnImport_Click(sender As Object, e As EventArgs) Handles btnImport.Click
        Try
            Dim strMessage As String = ""
            Cursor = Cursors.WaitCursor
            RaiseEvent StatusChange(LGS("MsgPleaseWait", "Please wait"))
            If tjfgDataGrid.SaveData(strMessage) Then
                MsgBoxTJ(strMessage, MessageBoxButtons.OK, MessageBoxIcon.Information, Title)
                If NewAsset Then
                    btnImport.Enabled = False
                    btnExport.Enabled = True
                End If
            Else
                ' A failed save with an empty message shows no dialog. Export is still disabled
                ' either way.
                If strMessage.Length > 0 Then
                    MsgBoxTJ(strMessage, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title)
                End If
                btnExport.Enabled = False
            End If
            Cursor = Cursors.Default
            RaiseEvent StatusChange("")
        Catch X As Exception
            ' Inside the Catch, Err is filled from the caught exception, so Err.Description
            ' carries its message.
            MsgBoxTJ(Err.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title)
            Cursor = Cursors.Default
            RaiseEvent StatusChange("")
        End Try
    End Sub
    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click
        ExportWorksheet(tjfgDataGrid.c1FlexGrid)
    End Sub
    ''' <summary>
    ''' Opens a workbook and hands it to the grid. On success the view switches to the grid with
    ''' Import and Export buttons. On failure it returns to the data-set list.
    ''' </summary>
    Friend Sub ImportWorksheet()
        Dim Msg As String = ""
        Dim cnt As Integer = 0
        ' Stage records how far the method got. The error message shows this number so a failure
        ' can be traced to its step.
        Dim Stage As Integer = 0
        Try
            tjfgDataSets.Focus()
            Stage = 1
            Dim FileOpen As New OpenFileDialog
            Stage = 2
            If NewAsset Then
                FileOpen.Title = btnAdditions.Text
            Else
                FileOpen.Title = btnAmendments.Text
            End If
            FileOpen.InitialDirectory = RegLoadPathForProfile("FAI Data")
            FileOpen.Filter = "Microsoft Excel Workbook (*.xlsx;*.xls;*.xlsm;*.xlsb)|*.xlsx;*.xls;*.xlsm;*.xlsb"
            FileOpen.FileName = ""
            FileOpen.AddExtension = True

            Stage = 4
            ' Cancelling returns before the wait cursor is set, so there is nothing to reset.
            If FileOpen.ShowDialog(Me.ParentForm) = DialogResult.Cancel Then
                Exit Sub
            End If
            Stage = 5
            If FileOpen.FileName.Length > 0 Then
                Application.DoEvents()
                Cursor = Cursors.WaitCursor
                RaiseEvent StatusChange(LGS("MsgPleaseWait", "Please wait"))
                Stage = 6
                ' cnt comes back from ImportFromExcel with the number of rows read. It is passed
                ' to LGS for the %1 text in the status line.
                If tjfgDataGrid.ImportFromExcel(FileOpen.FileName, "", Msg, cnt) Then
                    Application.DoEvents()
                    tjBottomLine.Visible = True
                    pnlRight.Visible = True
                    pnlLeft.Visible = False
                    pnlCenter.Visible = False
                    btnImport.Enabled = True
                    btnImport.Visible = True
                    ' Export stays disabled until a successful save in btnImport_Click enables it
                    ' for additions.
                    btnExport.Enabled = False
                    btnExport.Visible = True
                    btnCreate.Visible = False
                    btnClose.Visible = False
                    tjfgDataGrid.Focus()
                    Cursor = Cursors.Default
                    Application.DoEvents()
                    RaiseEvent HeaderChange(AccessibleDescription & " - " & tjfgDataGrid.LedgerNo & " " & tjfgDataGrid.Ledger)
                    If Me.NewAsset Then
                        RaiseEvent StatusChange(LGS("FAAdditionsImport", "%1 Additions to Import", , cnt))
                    Else
                        RaiseEvent StatusChange(LGS("FAAmendmentsImport", "%1 Amendments to Import", , cnt))
                    End If
                    ' Returns early because the cursor has already been reset above. Stage 12 is
                    ' therefore reached only after the failure path or an empty file name.
                    Exit Sub
                Else
                    pnlLeft.Visible = True
                    pnlRight.Visible = False
                    pnlCenter.Visible = False
                    btnImport.Visible = False
                    btnExport.Visible = False
                    btnCreate.Visible = False
                    btnClose.Visible = True
                    RaiseEvent StatusChange("")
                    ' The message box appears only when the grid supplied text. A failure with no
                    ' message just shows the data-set list again.
                    If Msg.Length > 0 Then
                        MsgBoxTJ(Msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title)
                    End If
                End If
            End If
            Stage = 12
            Cursor = Cursors.Default
            FileOpen = Nothing
        Catch ex As Exception
            MsgBoxTJ(Err.Description & " (" & Stage & ")", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title)
            Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Hides column 0 and drops the fixed-column count to zero, so the row-header column is left
    ''' out of the export. Afterwards it restores one fixed, visible column. Redraw stays off while
    ''' this happens.
    ''' </summary>
    Private Sub ExportWorksheet(ctl As C1.Win.C1FlexGrid.C1FlexGrid)
        Try
            Dim c1flxGrid() As C1.Win.C1FlexGrid.C1FlexGrid = {ctl}
            ' This 1×1 array holds a single empty string and is passed as the extra cells
            ' argument.
            Dim extraCells(,) As String
            ReDim extraCells(0, 0)
            extraCells(0, 0) = ""
            ctl.Redraw = False
            With ctl
                .Cols(0).Visible = False
                .Cols.Fixed = 0
                SendFlexGridToExcel(c1flxGrid, extraCells, False, False, False, Nothing, , , , , True, , , , , True)
                Application.DoEvents()
                .Cols(0).Visible = True
                .Cols.Fixed = 1
                .Redraw = True
            End With
        Catch ex As Exception
            MsgBoxTJ(Err.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title)
            If ctl IsNot Nothing Then
                ctl.Cols(0).Visible = True
                ctl.Cols.Fixed = 1
                ctl.Redraw = True
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Builds an empty result set whose columns are the chosen fields, binds it to the hidden
    ''' template grid and exports that grid. The workbook therefore gets headers but no rows.
    ''' </summary>
    Private Sub CreateTemplate()
        Dim strSQL As String = ""
        Dim rs As DataView
        Dim X As Integer = 0
        Try
            Cursor = Cursors.WaitCursor
            tjfgColumns(1).ResetCols()
            ' If mCols has never been filled, UBound throws and the Catch shows the message. For
            ' example, fields A and B with texts "Cost" and "Ref" produce A AS "Cost",B AS "Ref".
            For t = 0 To UBound(mCols)
                X = mCols(t).Item
                If strSQL.Length > 0 Then strSQL &= ","
                strSQL &= mItems(X).Field & " AS """ & Microsoft.VisualBasic.Left(mItems(X).Text, 30) & """"
            Next

            ' The condition 1=2 is never true, so the query returns no rows and only the column
            ' structure is loaded.
            strSQL = "SELECT " & strSQL & " FROM FMAVIEW.WSO_FIXED_ASSETS_MASTER_DATA WHERE 1=2"
            rs = GetView(SQLSpecificDB(strSQL))
            With fgTemplate
                .Redraw = False
                .DataSource = rs
                Application.DoEvents()
                ' Resetting the cursor to the top-left cell before Redraw is turned back on.
                .Row = 0 : .Col = 0
                .Redraw = True
            End With
            ExportWorksheet(fgTemplate)
            Cursor = Cursors.Default
        Catch ex As Exception
            MsgBoxTJ(Err.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title)
            Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Empties the additional-item list by resizing it to one element and resetting the count. It
    ''' then asks the data-set list to rebuild the list for the given ledger.
    ''' </summary>
    Friend Sub RefreshAdditionalColumns(AssetLedger As String)
        ReDim mAdditionalItems(0)
        AdditionalItemsCount = 0
        tjfgDataSets.AddAdditionalFixedAssets(AssetLedger)
    End Sub
    ''' <summary>
    ''' Returns True only when the count query succeeds and finds at least one row. It returns the
    ''' default False in all other cases: when a query error is swallowed, when the count is zero,
    ''' or when gstrCompanyFilter is non-empty and found within "GD", in which case the query is
    ''' skipped.
    ''' </summary>
    Friend Function FixedAssetAdditionalColumnsAvailable() As Boolean
        If InStr(1, "GD", gstrCompanyFilter, CompareMethod.Text) > 0 And Len(gstrCompanyFilter) > 0 Then
        Else
            Dim strSql = "SELECT COUNT(COMPANY) FROM EUROBS.ASSET_DATA_2F WHERE COMPANY = " & FMACompany & " AND STATUS = 1"
            Try
                Dim ColCount As Double = GetField(strSql, False)
                If ColCount > 0 Then Return True
            Catch ex As Exception
            End Try
        End If
    End Function
    ''' <summary>
    ''' A linear search that returns the Text of the first item whose Field matches. It returns an
    ''' empty string when there is no match.
    ''' </summary>
    Friend Function GetText(ByVal Field As String) As String
        Dim t As Integer = 0
        For t = 0 To UBound(mItems)
            If mItems(t).Field = Field Then
                Return mItems(t).Text
            End If
        Next
        Return ""
    End Function
    Private Function RegLoadPathForProfile(ProfileName As String) As String
        Dim strKey As String = ""
        Dim Result As String
        strKey = mRegistry_Key & "\" & ProfileName
        ' Registry.GetValue returns Nothing when the key does not exist and the supplied "" when
        ' the default value is missing. Either way the caller gets an empty string.
        Result = My.Computer.Registry.GetValue(strKey, "", "")
        If IsNothing(Result) Then Result = ""
        Return Result
    End Function
    Private Sub RegSavePathForProfile(ByVal ProfileName As String, ByVal Path As String)
        Dim strKey As String = ""
        Dim Result As String
        ' An empty path is never written, so a path saved earlier survives.
        If Len(Path) = 0 Then Exit Sub
        strKey = mRegistry_Key & "\" & ProfileName
        Result = My.Computer.Registry.GetValue(strKey, "", "")
        My.Computer.Registry.SetValue(strKey, "", Path)
    End Sub
End Class
