Imports C1.Win.C1FlexGrid
Imports TJUI1.ucTJContlsLine

''' <summary>
''' User control that lists the company's active notes of one family in fgData and, for special
''' instructions only, shows in fgData2 the company addresses that use the selected note. The host
''' must set NoteType and then call Initialised before anything else, because that call creates the
''' database handler and picks the captions, query and access rights that every later refresh uses.
''' </summary>
Public Class ucFennofenNotes

    ''' <summary> Button pressed </summary>
    Public Event AcceptButton(ByVal btn As System.Windows.Forms.Button)
    ''' <summary> Button pressed </summary>
    Public Event CancelButton(ByVal btn As System.Windows.Forms.Button)
    ''' <summary> Window heading text </summary>
    ''' <param name="Text">The wording to put in the heading</param>
    Public Event HeaderChange(ByVal Text As String)
    ''' <summary> A change of status has occurred. </summary>
    ''' <param name="Text">A description of the current status</param>
    Public Event StatusChange(ByVal Text As String)

    ''' <summary>
    ''' Column keys used both to read values out of grid rows and to find the columns whose header
    ''' captions are replaced, so they must match the column names returned by the SELECT in
    ''' RefreshData.
    ''' </summary>
    Private Const mColName_Id As String = "NOTE_ID"
    Private Const mColName_Name As String = "SHORT_CODE"

    ''' <summary>
    ''' Drives the captions, the query filter, the frozen column count and the rights check; it is
    ''' read on every refresh, so it must be set before Initialised runs.
    ''' </summary>
    Private mNoteType As FennofenNoteTypes
    ''' <summary>
    ''' Created in Initialised and shared by RefreshData, ValidDelete and RefreshData2; DeleteData
    ''' replaces it with a fresh handler, which later calls then keep using.
    ''' </summary>
    Private mDB As clsFennofenDBHandler

    ''' <summary>
    ''' Declared WithEvents so that SaveSuccessful from whichever popup was last assigned here
    ''' refreshes the list; each Add or Edit assigns a new form, which moves the event wiring to
    ''' that form.
    ''' </summary>
    Private WithEvents mfAddEditPopup As New frmFennofenNotes

    ''' <summary> The note types that we are managing </summary>
    Friend Property NoteType As FennofenNoteTypes
        Get
            Return mNoteType
        End Get
        Set(value As FennofenNoteTypes)
            mNoteType = value
        End Set
    End Property

    ''' <summary> The Company of the current user. </summary>
    Friend ReadOnly Property ZENVIVIACompany(Optional CaptionRight As Boolean = False) As String
        Get
            ' With CaptionRight the number is followed by a space and the company name; queries
            ' use the default form, which is the bare number only.
            If CaptionRight Then
                Return gApp.CurrentFMAUser.Company.Number & " " & gApp.CurrentFMAUser.Company.Name
            Else
                Return gApp.CurrentFMAUser.Company.Number
            End If
        End Get
    End Property

    ''' <summary> The ucFennofenNotes Window Title </summary>
    Friend ReadOnly Property Title As String
        Get
            ' AccessibleDescription holds "Notes" from the designer until Initialised replaces it
            ' with the localised caption for the note family, so message titles shown before then
            ' say Notes.
            Return "ZENVIVIA-Fennofen [" & AccessibleDescription & "]"
        End Get
    End Property

    ''' <summary> Is this notes list being used in enquiry mode? </summary>
    Friend ReadOnly Property IsEnquiry As Boolean
        Get
            Dim blRetn As Boolean

            ' Enquiry users are always read-only; any other user is read-only only when they lack
            ' the edit right that matches the note family.
            If FennofenUser.UserType = clsFennofenUser.FENNOFENUserType.utEnquiry Then
                blRetn = True
            Else
                ' Note types with no Case here leave blRetn False, which gives full maintenance.
                Select Case mNoteType
                    Case FennofenNoteTypes.ntAddressSpecialInstructions
                        blRetn = Not FennofenUser.UserCanMaintain(clsFennofenUser.UserMaintenance.umSpecialInstructions_Edit)
                    Case FennofenNoteTypes.ntSpecialAuthorisationCode_Supplier, FennofenNoteTypes.ntSpecialAuthorisationCode_Controlling, FennofenNoteTypes.ntSpecialAuthorisationCode_ExpenseType
                        blRetn = Not FennofenUser.UserCanMaintain(clsFennofenUser.UserMaintenance.umBuyers_Edit)
                    Case FennofenNoteTypes.ntStandardNarrative
                        blRetn = Not FennofenUser.UserCanMaintain(clsFennofenUser.UserMaintenance.umNarratives_Edit)
                End Select
            End If

            Return blRetn
        End Get
    End Property

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Catch resize events to ensure that we can still see everything
    ''' </summary>
    Private Sub pnlData_Resize(sender As Object, e As EventArgs) Handles pnlData.Resize
        ' Any error in these size calculations is ignored and the remaining lines still run.
        On Error Resume Next

        With pnlData
            ' Keeps the same gap on both sides: with Left 10 and a panel 850 wide, the grid
            ' becomes 830 wide; its height stops above the button bar, e.g. 550 - 20 = 530.
            fgData.Width = .Width - fgData.Left * 2
            fgData.Height = pnlButtons.Top - fgData.Top * 2
        End With
    End Sub

    Private Sub pnlButtons_Resize(sender As Object, e As EventArgs) Handles pnlButtons.Resize
        On Error Resume Next

        With pnlButtons
            ' Lays the buttons out from the right edge with 10 pixel gaps; on an 850 wide bar with
            ' 90 wide buttons, Delete sits at 750, Edit at 650 and Add at 550, while Export keeps
            ' its designer position at the left.
            btnDelete.Left = .Width - btnDelete.Width - 10
            btnEdit.Left = btnDelete.Left - btnEdit.Width - 10
            btnAdd.Left = btnEdit.Left - btnAdd.Width - 10

            ' In enquiry mode Add and Delete are hidden, so the Edit button, captioned View, moves
            ' into Delete's slot at the right edge.
            If IsEnquiry Then btnEdit.Left = btnDelete.Left
        End With
    End Sub

    Private Sub pnlData2_Resize(sender As Object, e As EventArgs) Handles pnlData2.Resize
        On Error Resume Next

        With pnlData2
            ' Sizes the address grid to its panel in the same way as fgData, with equal left and
            ' right margins.
            fgData2.Width = .Width - fgData2.Left * 2
            fgData2.Height = pnlButtons.Top - fgData2.Top * 2
        End With
    End Sub

    ''' <summary>
    ''' HeaderText is passed ByRef and comes back holding the caption, with an Enquiry suffix when
    ''' the user is read-only. The function returns True only when the first RefreshData succeeds;
    ''' any exception shows a message and returns False.
    ''' </summary>
    Friend Function Initialised(Optional ByRef HeaderText As String = "", Optional ByVal AccountType As String = "", Optional ByVal MenuNo As String = "000", Optional ByVal Switch As String = "") As Boolean
        Try
            SetBackColour(Me)

            mDB = New clsFennofenDBHandler()
            mNoteType = NoteType

            ' Only special instructions keep the right-hand pane open, because only they have
            ' addresses to list; the other families collapse Panel2.
            If NoteTypeIsSAC() Then
                Me.AccessibleDescription = LGS("fennofenSpecialAuthCategories", "Special Authorisation Categories")
                SplitContainer.Panel2Collapsed = True
            Else
                Select Case mNoteType
                    Case FennofenNoteTypes.ntAddressSpecialInstructions 'Special Instructions
                        Me.AccessibleDescription = LGS("fennofenSpecialInstructions", "Special Instructions")
                        SplitContainer.Panel2Collapsed = False
                    Case FennofenNoteTypes.ntStandardNarrative 'Standard Narratives
                        Me.AccessibleDescription = LGS("fennofenStdNarratives", "Standard Narratives")
                        SplitContainer.Panel2Collapsed = True
                End Select
            End If

            HeaderText = Me.AccessibleDescription
            If IsEnquiry Then
                HeaderText &= " - " & LGS("litEnquiry", "Enquiry")

                ' Enquiry users can only view, so Add and Delete are hidden and Edit is relabelled
                ' View; Export keeps its designer caption in this branch.
                btnAdd.Visible = False
                btnDelete.Visible = False
                btnEdit.Text = LGS("cmdView", "View")
            Else
                btnAdd.Text = LGS("cmdAdd", "Add")
                btnEdit.Text = LGS("cmdEdit", "Edit")
                btnDelete.Text = LGS("cmdDelete", "Delete")
                btnExport.Text = LGS("cmdExport", "Export")
            End If

            ' The list is loaded here, so this control shows no data until Initialised has run.
            If RefreshData() Then
                RaiseEvent StatusChange("")

                Initialised = True
            Else
                Initialised = False
            End If

        Catch Ex As Exception
            MsgBoxTJ(LGS("msgFailedToInitialise", "Failed to initialise"), , , Title, , , Ex)
            Initialised = False
        End Try

    End Function

    Friend Function NoteTypeIsSAC() As Boolean
        ' Treats every note type value from the Supplier code to the Expense Type code as a
        ' special authorisation category, so it depends on those values lying in one contiguous
        ' range.
        If mNoteType >= FennofenNoteTypes.ntSpecialAuthorisationCode_Supplier And mNoteType <= FennofenNoteTypes.ntSpecialAuthorisationCode_ExpenseType Then
            NoteTypeIsSAC = True
        Else
            NoteTypeIsSAC = False
        End If
    End Function

    ''' <summary>
    ''' Rebuilds fgData from the database and, when Id is above 0, selects the row with that
    ''' NOTE_ID; with 0 it selects the first row. Returns True on success; on failure it shows a
    ''' message carrying the step number and returns False.
    ''' </summary>
    Friend Function RefreshData(Optional ByVal Id As Integer = 0) As Boolean
        Dim intStep As Integer = 0
        Dim strSQL As String = ""
        Dim strAddColumn As String = ""
        Dim strColKey As String = ""
        Dim rngTypeBlock As CellRange = Nothing
        Dim dvView As DataView

        Try
            Cursor = Cursors.WaitCursor
            RaiseEvent StatusChange(LGS("litPleaseWait", "Please wait..."))

            ' intStep and strColKey record how far the method got, and the catch block attaches
            ' them to the exception.
            intStep = 1
            If mNoteType = FennofenNoteTypes.ntAddressSpecialInstructions Then
                ' Builds a Type column from NOTE_TYPE with localised labels embedded as SQL string
                ' literals; single quotes are doubled so that a translated word containing an
                ' apostrophe still gives a valid literal.
                strAddColumn &= "CASE N.NOTE_TYPE WHEN " & FennofenNoteTypes.ntAddressSpecialInstructions & " THEN '" & LGS("fennofenLocal", "Local").Replace("'", "''") & "' WHEN " & FennofenNoteTypes.ntCompanySpecialInstructions & " THEN '" & LGS("fennofenCompany", "Company").Replace("'", "''") & "' ELSE NULL END as NOTE_TYPE_DESC,"
            ElseIf NoteTypeIsSAC() Then
                strAddColumn &= "CASE N.NOTE_TYPE WHEN " & FennofenNoteTypes.ntSpecialAuthorisationCode_Supplier & " THEN '" & LGS("fennofenSupplier", "Supplier").Replace("'", "''") & "' WHEN " & FennofenNoteTypes.ntSpecialAuthorisationCode_Controlling & " THEN '" & LGS("fennofenControlling", "Controlling").Replace("'", "''") & "' WHEN " & FennofenNoteTypes.ntSpecialAuthorisationCode_ExpenseType & " THEN '" & LGS("fennofenExpenseType", "Expense Type").Replace("'", "''") & "' ELSE NULL END as NOTE_TYPE_DESC,"
            End If

            ' The parameters are positional question marks, so the SetData calls below must be
            ' made in the same order as the marks: company, status, then the note type or types.
            strSQL = "SELECT N.NOTE_ID, N.NOTE_TYPE, " & strAddColumn & " N.SHORT_CODE, N.NOTE " &
                     "FROM FENNOFEN.NOTES N WHERE N.COMPANY=? AND N.STATUS=?"

            'Reset params 
            mDB.ResetData()
            mDB.SetData("@Company", ZENVIVIACompany)
            ' Only active notes are listed, which is how notes retired by DeleteData drop out of
            ' the list.
            mDB.SetData("@Status", FennofenStatuses.stFENNOFENActive)

            If NoteTypeIsSAC() Then
                ' Categories are fetched as a range so that all three category kinds appear
                ' together, whatever the screen's NoteType is.
                strSQL &= " AND (N.NOTE_TYPE>=? AND N.NOTE_TYPE<=?)"
                mDB.SetData("@NoteTypeA", FennofenNoteTypes.ntSpecialAuthorisationCode_Supplier)
                mDB.SetData("@NoteTypeB", FennofenNoteTypes.ntSpecialAuthorisationCode_ExpenseType)
            Else
                Select Case mNoteType
                    Case FennofenNoteTypes.ntAddressSpecialInstructions
                        ' Special instructions show both the address level and the company level
                        ' kinds.
                        strSQL &= " AND (N.NOTE_TYPE=? OR N.NOTE_TYPE=?)"
                        mDB.SetData("@NoteTypeA", FennofenNoteTypes.ntAddressSpecialInstructions)
                        mDB.SetData("@NoteTypeB", FennofenNoteTypes.ntCompanySpecialInstructions)
                    Case FennofenNoteTypes.ntStandardNarrative
                        strSQL &= " AND N.NOTE_TYPE=?"
                        mDB.SetData("@NoteType", mNoteType)
                End Select
            End If

            intStep = 2
            dvView = mDB.GetView(strSQL, False)

            intStep = 3

            ' Sorting by NOTE_TYPE descending groups the rows by kind, then orders each group by
            ' code.
            dvView.Sort = "NOTE_TYPE Desc, SHORT_CODE"

            With fgData
                intStep = 4
                ' Turning Redraw off also makes fgData_RowColChange return early, so binding the
                ' data does not reload the address pane or toggle the buttons midway.
                .Redraw = False

                .DataSource = dvView
                Application.DoEvents()

                .AllowSorting = AllowSortingEnum.None

                intStep = 5
                strColKey = mColName_Id
                .Cols(strColKey).Visible = False
                strColKey = "NOTE_TYPE"
                .Cols(strColKey).Visible = False

                If mNoteType = FennofenNoteTypes.ntAddressSpecialInstructions OrElse NoteTypeIsSAC() Then
                    strColKey = "NOTE_TYPE_DESC"
                    rngTypeBlock = .GetCellRange(0, .Cols(strColKey).Index, 0, .Cols(strColKey).Index)
                    rngTypeBlock.Data = LGS("fennofenType", "Type")
                    ' Freezes the leading columns up to and including the code: NOTE_ID,
                    ' NOTE_TYPE, NOTE_TYPE_DESC and SHORT_CODE when the Type column exists,
                    ' otherwise the three without it.
                    .Cols.Frozen = 4
                Else
                    .Cols.Frozen = 3
                End If

                strColKey = mColName_Name
                rngTypeBlock = .GetCellRange(0, .Cols(strColKey).Index, 0, .Cols(strColKey).Index)
                If NoteTypeIsSAC() Then
                    rngTypeBlock.Data = LGS("fennofenCode", "Code")
                Else
                    rngTypeBlock.Data = LGS("fennofenShortCode", "Short Code")
                End If

                strColKey = "NOTE"
                rngTypeBlock = .GetCellRange(0, .Cols(strColKey).Index, 0, .Cols(strColKey).Index)
                If NoteTypeIsSAC() Then
                    rngTypeBlock.Data = LGS("fennofenDescription", "Description")
                ElseIf mNoteType = FennofenNoteTypes.ntAddressSpecialInstructions Then
                    rngTypeBlock.Data = LGS("fennofenSpecialInstructions", "Special Instructions")
                Else
                    rngTypeBlock.Data = LGS("fennofenNarrative", "Narrative")
                End If

                strColKey = ""

                Dim st As CellStyle
                intStep = 6
                st = .Styles.Add("altFrozen")
                st.BackColor = .Styles.Alternate.BackColor

                Dim i As Integer, c As Integer
                ' Paints every second data row, starting with the second, in the alternate back
                ' colour across columns 0 to Frozen - 1; with Fixed 1 and Frozen 4, rows 2, 4, 6
                ' and so on have cells 0 to 3 restyled.
                For i = .Rows.Fixed + 1 To .Rows.Count - 1 Step 2
                    For c = 0 To .Cols.Frozen - 1
                        .SetCellStyle(i, c, st)
                    Next
                Next

                intStep = 7
                .AutoSizeRows()
                .AutoSizeCols()
                ' Clears the selection while Redraw is still off, so that the selection made
                ' below, after Redraw is back on, fires RowColChange and enables the buttons and
                ' loads the address pane.
                .Row = -1
                .Col = -1

                .Redraw = True

                intStep = 8
                ' The heading shows the caption followed by the number of rows in brackets, e.g.
                ' "Standard Narratives (12)".
                RaiseEvent HeaderChange(AccessibleDescription & " (" & dvView.ToTable.Rows.Count & ")")

                Application.DoEvents()
                .Visible = True

                If IsEnquiry = False Then
                    ' The buttons start disabled; selecting a row below re-enables them through
                    ' fgData_RowColChange.
                    btnEdit.Enabled = False
                    btnDelete.Enabled = False
                End If
                btnExport.Enabled = (dvView.ToTable.Rows.Count > 0)

                If Id > 0 Then
                    intStep = 9
                    'Rows.fixed To get past subheading row
                    For i = .Rows.Fixed To .Rows.Count - 1
                        ' Looks for the requested note among the data rows; when no row matches,
                        ' nothing is selected and Edit and Delete stay disabled.
                        If Id = .Rows(i)(mColName_Id) Then
                            .ShowCell(i, .Col)
                            .Row = i
                            Exit For
                        End If
                    Next
                Else
                    intStep = 10
                    If dvView.ToTable.Rows.Count > 0 Then
                        .Row = .Rows.Fixed
                        .Col = 0
                    Else
                        intStep = 11
                        ' With an empty list no row change fires, so the address pane is reloaded
                        ' for note id 0 instead of keeping the addresses of a note that is no
                        ' longer listed.
                        If mNoteType = FennofenNoteTypes.ntAddressSpecialInstructions Then
                            RefreshData2(0)
                        End If
                    End If
                End If

            End With

            RefreshData = True

        Catch ex As Exception
            If intStep > 0 Then ex.Data.Add("TJ_Step", intStep)
            If strColKey.Length > 0 Then ex.Data.Add("TJ_ColKey", strColKey)
            MsgBoxTJ(LGS("msgErrorSearching", "An error occurred whilst searching."), , , Title, , , ex)
        End Try

        ' This reset runs after both success and failure, because the catch block does not leave
        ' the method.
        Cursor = Cursors.Default
        RaiseEvent StatusChange("")
    End Function

    Private Sub fgData_AfterSort(sender As Object, e As SortColEventArgs) Handles fgData.AfterSort
        ' Reapplies the button state and the address pane for whichever row is selected after a
        ' sort.
        fgData_RowColChange(fgData, Nothing)
    End Sub

    ''' <summary>
    ''' Change which buttons are available based on if data has been selected or not
    ''' </summary>
    Private Sub fgData_RowColChange(sender As Object, e As System.EventArgs) Handles fgData.RowColChange
        Try
            With fgData

                ' Ignores the row changes caused while RefreshData or the export has drawing
                ' turned off.
                If .Redraw = False Then Exit Sub

                If .Row >= .Rows.Fixed Then
                    ' Item(0) is passed as the note id, which relies on NOTE_ID being the first
                    ' column of the bound data.
                    If mNoteType = FennofenNoteTypes.ntAddressSpecialInstructions Then RefreshData2(.Rows(.Row).Item(0))
                    If IsEnquiry = False Then
                        btnEdit.Enabled = True
                        btnDelete.Enabled = True
                    End If
                Else
                    If IsEnquiry = False Then
                        btnEdit.Enabled = False
                        btnDelete.Enabled = False
                    End If
                End If
            End With
        Catch ex As Exception
            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".", , , Title, , , ex)
        End Try
    End Sub

    ''' <summary>
    ''' If an item is selected then either edit or enter off it
    ''' </summary>
    Private Sub fgData_DoubleClick(sender As Object, e As EventArgs) Handles fgData.DoubleClick
        ' In enquiry mode Edit is the View button, so a double click opens the note read-only.
        If btnEdit.Visible AndAlso btnEdit.Enabled Then btnEdit_Click(Me, Nothing)
    End Sub

    ''' <summary>
    ''' Embed delete key to delete record.
    ''' </summary>
    Private Sub fgData_KeyDown(sender As Object, e As KeyEventArgs) Handles fgData.KeyDown
        If e.KeyCode = Keys.Delete Then
            ' Uses the same visible and enabled checks as the button, so the Delete key does
            ' nothing for enquiry users or when no row is selected.
            If btnDelete.Visible AndAlso btnDelete.Enabled Then btnDelete_Click(Me, Nothing)
        ElseIf e.KeyCode = Keys.F5 Then
            ' F5 reloads the list without an id, so the selection returns to the first row.
            RefreshData()
        End If
    End Sub

    ''' <summary> Export to excel button clicked - create the export </summary>
    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click
        Try
            Dim dtmNow As Date
            Dim AddInfo(,) As String = New String(2, 0) {}

            Cursor = Cursors.WaitCursor

            pnlButtons.Enabled = False

            AddInfo(0, 0) = AccessibleDescription
            dtmNow = ServerDateTime
            AddInfo(2, 0) = LGS("litCreatedOnAt", "Created on %1 at %2", , FormatDateTime(dtmNow, DateFormat.ShortDate), FormatDateTime(dtmNow, DateFormat.ShortTime))

            With fgData
                .Focus()
                .Redraw = False
                ' The alternate row colour is cleared so the export carries no stripes, then it is
                ' set back to the pale yellow used on screen.
                .Styles.Alternate.Clear()

                SendFlexGridToExcel({fgData}, AddInfo, True, False, False, Nothing, "", "", "", Nothing, True, False, False, False, False, True, False, False, True)

                .Styles.Alternate.BackColor = Color.FromArgb(255, 255, 220)
                .Redraw = True
                Application.DoEvents()
            End With

            pnlButtons.Enabled = True
            Cursor = Cursors.Default

        Catch Ex As Exception
            fgData.Styles.Alternate.BackColor = Color.FromArgb(255, 255, 220)
            fgData.Redraw = True
            pnlButtons.Enabled = True
            Cursor = Cursors.Default
            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".", , , Title, , , Ex)
        End Try
    End Sub

    ''' <summary>
    ''' Saving resources by just having one form which can cope with all criteria
    ''' </summary>
    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        Try
            ' A new popup is created for each add so that it starts empty, and the SaveSuccessful
            ' handler then refreshes the list and selects the saved note.
            mfAddEditPopup = New frmFennofenNotes
            mfAddEditPopup.NoteType = NoteType

            mfAddEditPopup.Updated(ContactFormOpenMode.cfomAdd, Nothing)
            CType(ParentForm, frmFMAFennofen).ShowPopup(mfAddEditPopup)

        Catch Ex As Exception
            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".", , , Title, , , Ex)
        End Try
    End Sub

    Private Sub btnEdit_Click(sender As Object, e As EventArgs) Handles btnEdit.Click
        Try
            With fgData
                ' Returns without action when only header rows are selected.
                If .Row < .Rows.Fixed Then Exit Sub
                Dim tmpOpenMode As ContactFormOpenMode = ContactFormOpenMode.cfomEdit

                If IsEnquiry Then tmpOpenMode = ContactFormOpenMode.cfomEnquiry

                mfAddEditPopup = New frmFennofenNotes
                mfAddEditPopup.NoteType = NoteType

                ' Passes the selected row's NOTE_ID to the popup, which opens it for editing or,
                ' for enquiry users, in enquiry mode.
                mfAddEditPopup.Updated(tmpOpenMode, .Rows(.Row).Item(mColName_Id))

                CType(ParentForm, frmFMAFennofen).ShowPopup(mfAddEditPopup)
            End With

        Catch Ex As Exception
            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".", , , Title, , , Ex)
        End Try
    End Sub

    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        Dim intId As Integer = 0
        Dim strCode As String = ""
        Dim enmNoteType As FennofenNoteTypes = FennofenNoteTypes.ntSpecialAuthorisationCode_Supplier

        Try
            With fgData
                If .Row < .Rows.Fixed Then Exit Sub
                ' The id, code and kind are read before deletion, because the row is gone from the
                ' list after the refresh.
                intId = .Rows(.Row).Item(mColName_Id)
                strCode = (CNullStr(.Rows(.Row).Item(mColName_Name).ToString.Trim))
                enmNoteType = CInt(CNullStr(.Rows(.Row).Item("NOTE_TYPE").ToString.Trim))

                'Make sure user knows what he is doing...
                If ValidDelete(strCode, enmNoteType) Then
                    ' ValidDelete has already told the user when a category cannot be removed; the
                    ' confirmation is only asked for items that may go, and No leaves everything
                    ' unchanged.
                    If MsgBoxTJ(LGS("MsgRemoveConfirm", "Are you sure you want to remove this item?"), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Title) = Windows.Forms.DialogResult.No Then Exit Sub
                Else
                    Exit Sub
                End If


                If DeleteData(intId, strCode) Then
                    ' Chooses the row to select after the refresh: the next row, else the previous
                    ' one, else none. With Fixed 1 and Count 4, deleting row 3 picks row 2; when
                    ' row 1 is the only data row it picks 0, and RefreshData then selects nothing.
                    If .Row < .Rows.Count - 1 Then
                        intId = .Rows(.Row + 1).Item(mColName_Id)
                    ElseIf .Row > .Rows.Fixed Then
                        intId = .Rows(.Row - 1).Item(mColName_Id)
                    Else
                        intId = 0
                    End If
                    RefreshData(intId)
                End If

            End With

        Catch Ex As Exception
            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".", , , Title, , , Ex)
        End Try
    End Sub

    Private Function ValidDelete(Code As String, NoteType As FennofenNoteTypes) As Boolean
        ' Only categories are checked for use; every other note type can always be removed.
        If NoteTypeIsSAC() Then
            mDB.ResetData()
            ' Counts whether the code is assigned to any user, supplier or expense type of the
            ' company; codes that are blank after trimming are ignored.
            Dim strSQL As String =
                "Select Count(SA_Code) From (
                                Select SA_Code From FENNOFEN.USERS     Where Len(LTrim(RTrim(ISNULL(sa_Code,''))))>0 And Company = ? And SA_Code = ? Union Select SA_Code From FENNOFEN.Suppliers Where Len(LTrim(RTrim(ISNULL(SA_Code,''))))>0 And Company = ? And SA_Code = ? Union Select SA_Code From FENNOFEN.Expense_Types Where Len(LTrim(RTrim(ISNULL(SA_Code,''))))>0 And Company = ? And SA_Code = ?
                            ) cats"
            ' Six positional parameters, one company and code pair for each of the three
            ' subqueries in the order they appear.
            mDB.SetData("@U_Company", ZENVIVIACompany)
            mDB.SetData("@U_Code", Code)
            mDB.SetData("@supp_Company", ZENVIVIACompany)
            mDB.SetData("@supp_Code", Code)
            mDB.SetData("@et_Company", ZENVIVIACompany)
            mDB.SetData("@et_Code", Code)

            If CDbl(mDB.GetField(strSQL, False)) > 0 Then
                MsgBoxTJ(LGS("MsgSACodeCannotBeRemoved", "Categories which are still in use with buyers or suppliers cannot be removed."), , , Title)
                Return False
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Retires a note inside one transaction: it takes an update log id, removes the note's address
    ''' links when the screen manages special instructions, and marks the note inactive rather than
    ''' deleting the row. Returns True on commit; any failure rolls back, shows a message and
    ''' returns False.
    ''' </summary>
    Private Function DeleteData(ByVal Id As Integer, ByVal Code As String) As Boolean
        Dim intStep As Integer = 0
        Dim intUpdateid As Integer = 0

        mDB = New clsFennofenDBHandler
        Try
            intStep = 1
            mDB.Begin()

            intStep = 2
            ' The log id is taken before the changes so the note row can be stamped with it in the
            ' same transaction.
            intUpdateid = mDB.GetUpdateId("NOTES", UpdateLogTypes.ultDeleted, Id, "")
            Dim strSQL As String
            If mNoteType = FennofenNoteTypes.ntAddressSpecialInstructions Then
                intStep = 3
                ' Removes the note's address links so that no address keeps using an instruction
                ' that has been retired.
                strSQL = "Delete From FENNOFEN.SPECIAL_INSTRUCTIONS Where Note_Id = ?"
                mDB.ResetData()
                mDB.SetData("@Note_Id", Id)

                mDB.UpdateSQL(strSQL)
            End If

            intStep = 4
            strSQL = "Update FENNOFEN.NOTES Set Status=?, Update_Id=? Where Note_Id = ?"
            mDB.ResetData()
            mDB.SetData("@Status", FennofenStatuses.stFENNOFENInactive)
            mDB.SetData("@Update_Id", intUpdateid)
            mDB.SetData("@Note_Id", Id)

            mDB.UpdateSQL(strSQL)

            intStep = 5
            mDB.Commit()

            DeleteData = True

        Catch ex As Exception
            mDB.Rollback()
            If Id > 0 Then ex.Data.Add("TJ_Id", Id)
            If intStep > 0 Then ex.Data.Add("TJ_Step", intStep)
            If Not mDB Is Nothing Then mDB.SetExData(ex, "TJ", "")
            MsgBoxTJ(LGS("msgFailSave", "Unable to save data"), , , Title, , , ex)
        End Try

        Application.DoEvents()
    End Function

    ''' <summary>
    ''' Fills fgData2 with the names, sorted by name, of the active company addresses that use the
    ''' given note. The Note_Id parameter comes first because its question mark, in the JOIN,
    ''' appears before the three in WHERE.
    ''' </summary>
    Private Sub RefreshData2(ByVal NoteId As Integer)
        Dim intStep As Integer = 0
        Dim strSQL As String = ""
        Dim strColNameAddressName As String = ""
        Dim rngTypeBlock As CellRange = Nothing

        Try
            Cursor = Cursors.WaitCursor

            intStep = 1

            strSQL = "SELECT AD.Address_Name" _
                   & " FROM FENNOFEN.ADDRESSES AD JOIN FENNOFEN.SPECIAL_INSTRUCTIONS SI ON AD.Address_Id = SI.Address_Id And SI.Note_Id = ?" _
                   & " WHERE AD.Type = ? AND AD.Status = ? AND AD.Company = ?"

            'Reset params 
            mDB.ResetData()
            mDB.SetData("@Note_Id", NoteId)
            mDB.SetData("@Type", FennofenAddressTypes.atCompany)
            mDB.SetData("@Status", FennofenStatuses.stFENNOFENActive)
            mDB.SetData("@Company", ZENVIVIACompany)

            intStep = 2
            Dim dvView As DataView = mDB.GetView(strSQL, False)

            intStep = 3
            dvView.Sort = "Address_Name"

            With fgData2
                intStep = 4
                .Redraw = False

                .DataSource = dvView
                Application.DoEvents()

                intStep = 5
                strColNameAddressName = "Address_Name"

                rngTypeBlock = .GetCellRange(0, .Cols(strColNameAddressName).Index, 0, .Cols(strColNameAddressName).Index)
                rngTypeBlock.Data = LGS("fennofenUseAt", "Use At")

                intStep = 6

                ' Clears the selection so that no address appears picked, then scrolls to the
                ' first row when there are any rows.
                .Row = -1
                .Col = -1

                .Redraw = True

                intStep = 7
                If dvView.ToTable.Rows.Count > 0 Then
                    .ShowCell(.Rows.Fixed, .Col)
                Else
                    .ShowCell(.Row, .Col)
                End If

                Application.DoEvents()

            End With

        Catch ex As Exception
            If intStep > 0 Then ex.Data.Add("TJ_Step", intStep)
            If strColNameAddressName.Length > 0 Then ex.Data.Add("TJ_ColKey", strColNameAddressName)
            MsgBoxTJ(LGS("msgErrorSearching", "An error occurred whilst searching."), , , Title, , , ex)
        End Try

        Cursor = Cursors.Default
    End Sub

    Private Sub mfAddEditPopup_SaveSuccessful(Id As Integer) Handles mfAddEditPopup.SaveSuccessful
        ' Reloads the list and selects the note the popup saved, whether it was new or edited.
        RefreshData(Id)
    End Sub
End Class
