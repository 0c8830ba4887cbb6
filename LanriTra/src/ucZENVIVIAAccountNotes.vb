Imports System.ComponentModel
Imports C1.Win.C1FlexGrid

''' <summary>
''' Keeps a list of one account's active notes, lets staff add a note, and deletes a note once the
''' user confirms. Initialised must run first: it creates the helper that later saves and deletes
''' notes, and it can preload an account from Parameters. RefreshData builds a query from the
''' account, the company and the start date, binds the rows to fgData, and marks column 0 of each
''' row with a red X. A new note moves from btnTop_Click into a modeless frmInputBox, whose Closing
''' handler passes the text to SaveData. A delete moves from fgData_MouseDown into SaveData, and
''' both paths end with a refresh.
''' </summary>
Public Class ucFMAAccountNotes
    ''' <summary>
    ''' The value sent to the query is the enum's integer: Deleted is 0 and Active is 1.
    ''' </summary>
    Public Enum mStatus
        Deleted
        Active
    End Enum

    Public Event AcceptButton(ByVal btn As Button)
    Public Event CancelButton(ByVal btn As Button)
    Public Event HeaderChange(ByVal Text As String)
    Public Event StatusChange(ByVal Text As String)

    ''' <summary>
    ''' Holds the result of the last helper save, so SaveData can check it after either branch.
    ''' </summary>
    Private mEx As Exception = Nothing

    Private mClass As clsFMAAccountNotes

    Private WithEvents mfInputBox As frmInputBox

    Friend ReadOnly Property Title() As String
        Get
            Return Me.AccessibleName
        End Get
    End Property

    Friend ReadOnly Property ZENVIVIACompany() As String
        Get
            Return Tag.Number
        End Get
    End Property

    ''' <summary>
    ''' Input shorter than 10 characters is ignored. Otherwise characters 4 to 10 become the
    ''' account: a 10-character value gives 7 characters, and a 12-character value loses its last
    ''' two. It then runs validation and a search.
    ''' </summary>
    Friend WriteOnly Property AccountNo() As Object
        Set(ByVal value As Object)
            If value.Length >= 10 Then
                tjtxtAccount.Text = Mid(value, 4, 7)
                ' Calls the Validated handler directly, because setting Text in code does not
                ' raise Validated.
                tjtxtAccount_Validated(tjtxtAccount, Nothing)
                Application.DoEvents()
                RefreshData()
            End If
        End Set
    End Property

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' Every error moves on to the next statement, so one failed step does not stop the rest of the
    ''' layout. The buttons keep a 10-pixel gap from the right edge: at width 584 with 90-pixel
    ''' buttons, Left is 484.
    ''' </summary>
    Private Sub Me_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        On Error Resume Next

        With pnlTop
            btnSearchNow.Left = .Width - btnSearchNow.Width - 10
            btnAddNew.Left = btnSearchNow.Left
        End With

        With pnlGrid
            ' Fills the space below pnlGrid's top edge with the grid panel.
            .Height = pnlData.Height - .Top
        End With

        With fgData
            .Width = pnlGrid.Width
            .Height = pnlGrid.Height - .Top
        End With

        With pnlBottom
            .Width = pnlTop.Width
            btnSave.Left = .Width - btnSave.Width - 10
            btnCancel.Left = btnSave.Left

            ' Leaves a 10-pixel gap between the notes box, which starts at x=10, and the Save
            ' button.
            txtNotes.Width = btnSave.Left - 20
        End With
    End Sub

    ''' <summary>
    ''' Returns False when any step throws, because the function's default value is never replaced.
    ''' </summary>
    Friend Function Initialised(ByVal Enquiry As Boolean, Optional ByRef HeaderText As String = "", Optional ByVal Parameters As String = "", Optional ByVal MenuNo As String = "000") As Boolean
        Try
            SetBackColour(Me, Nothing)


            mClass = New clsFMAAccountNotes
            ' Must happen before any save or delete, because SaveData uses mClass.
            mClass.Initialise(Me, ZENVIVIACompany)

            AccessibleDescription = LGS("litZENVIVIAAccountNotes", "ZENVIVIA Account Notes")
            HeaderText = AccessibleDescription

            lblAccount.Text = LGS("litAccount", "Account", TextSuffixes.tsColon)
            lblDateFrom.Text = LGS("litDisplayFrom", "Display From", TextSuffixes.tsColon)
            btnSearchNow.Text = LGS("cmdSearchNow", "Search Now")
            btnAddNew.Text = LGS("cmdNewEntry", "&New Entry")
            btnSave.Text = LGS("cmdSave", "Save")
            btnCancel.Text = LGS("cmdCancel", "Cancel")

            ' Set before AccountNo, so the validation started by the parameter already knows the
            ' company.
            tjtxtAccount.FMACompany = ZENVIVIACompany

            AccountNo = Parameters

            tjtxtAccount.SetFocus()

            ' Assigned after AccountNo. A search started by the parameter therefore uses whatever
            ' date the control held at that moment.
            c1deDateFrom.Value = DateAdd("m", -6, Now)

            Me_Resize(Me, Nothing)

            Initialised = True
        Catch ex As Exception
            MsgBoxTJ("An error occurred while loading tab.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, exMsg:=ex)
        End Try
    End Function

    Friend Function RefreshData() As Boolean
        Dim mSQL As String
        Dim mDv As DataView
        Try

            Cursor = Cursors.WaitCursor

            ' Only active notes of the current company are listed. Account and date filters are
            ' added only when those inputs have values.
            mSQL = "SELECT Account_Note_Id, Created_At, Created_By, Note, Status, Updated_At, Updated_By FROM ACCNOTES.Account_Notes " &
                    " WHERE Status = " & mStatus.Active &
                    " AND Company = '" & ZENVIVIACompany & "'"

            If tjtxtAccount.Text.Length > 0 Then
                ' Removes dots from the account and doubles single quotes before the account goes
                ' into the query text.
                mSQL = mSQL &
                    " AND Account = '" & tjtxtAccount.Text.Replace(".", "").Replace("'", "''") & "'"
            End If

            ' An empty date edit adds no lower date limit, so notes of any age are listed.
            If Not c1deDateFrom.ValueIsDbNull Then
                mSQL = mSQL & " And Created_At >= " & CDateSQL(c1deDateFrom.Value, True)
            End If

            mSQL = mSQL & " ORDER BY Created_At Desc"

            mDv = GetView(SQLSpecificDB(mSQL), True)

            Application.DoEvents()

            ' Redraw stays off while the columns are changed and is turned back on below.
            With fgData
                .Redraw = False
                .DataSource = mDv
                Application.DoEvents()

                Dim mColName As String = ""
                Dim mCr As CellRange
                mCr = Nothing

                mColName = "Account_Note_Id"
                .Cols(mColName).Visible = False

                mColName = "Created_At"
                ' Shows the date and the time together in the current culture's patterns.
                .Cols(mColName).Format = Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern & " " & Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.LongTimePattern
                .Cols(mColName).TextAlign = TextAlignEnum.CenterCenter
                ' Row 0 is the header row. The range covers only that column's header cell.
                mCr = fgData.GetCellRange(0, .Cols(mColName).Index, 0, .Cols(mColName).Index)
                mCr.Data = LGS("litDateAndTime", "Date and Time")
                mCr.StyleNew.TextAlign = TextAlignEnum.CenterCenter

                mColName = "Created_By"
                mCr = fgData.GetCellRange(0, .Cols(mColName).Index, 0, .Cols(mColName).Index)
                mCr.Data = LGS("litUser", "User")

                mColName = "Note"
                mCr = fgData.GetCellRange(0, .Cols(mColName).Index, 0, .Cols(mColName).Index)
                mCr.Data = LGS("litNotes", "Notes")

                mColName = "Status"
                .Cols(mColName).Visible = False

                mColName = "Updated_At"
                .Cols(mColName).Visible = False

                mColName = "Updated_By"
                .Cols(mColName).Visible = False


                ' Column 0 is the grid's fixed column. In each data row it holds the X that
                ' fgData_MouseDown treats as a delete button.
                If .Rows.Count > .Rows.Fixed Then

                    .Cols(0).TextAlign = TextAlignEnum.CenterCenter
                    .Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter

                    For intRow As Integer = .Rows.Fixed To .Rows.Count - 1
                        .Rows(intRow).UserData = 0
                        .Rows(intRow).Item(0) = "X"
                    Next intRow

                    .Styles.Add("Delete", .Styles.Normal)
                    .Styles("Delete").ForeColor = Color.Red
                    mCr = .GetCellRange(.Rows.Fixed, 0, .Rows.Count - 1, 0)
                    mCr.Style = .Styles("Delete")

                End If

                .AutoSizeRows()
                .AutoSizeCols()
                ' Set after AutoSizeCols so the X column stays narrow.
                .Cols(0).Width = 20

                ' Clears the selection so that no note appears chosen after a reload.
                .Row = -1
                .Col = -1
                .Redraw = True
                .ShowCell(.Row, .Col)

                Application.DoEvents()
                .Visible = True
            End With

            ' The count comes from the bound view, so it matches the number of rows in the grid.
            RaiseEvent StatusChange(LGS("litRecordsFound", "%1 record(s) found.", TextSuffixes.tsNone, mDv.ToTable.Rows.Count))

            Cursor = Cursors.Default
            Return True
        Catch ex As Exception
            MsgBoxTJ("An error occurred while searching for Account Notes.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, exMsg:=ex)
            Cursor = Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' A non-empty Note adds a note for the current account. Otherwise a positive AccNoteId deletes
    ''' that note. Returns True only after a successful refresh.
    ''' </summary>
    Private Function SaveData(Optional ByVal Note As String = "", Optional ByVal AccNoteId As Integer = 0) As Boolean
        Dim mLogDescription As String
        Try

            If Note.Length > 0 Then
                mLogDescription = "Account Notes  Co=" & ZENVIVIACompany & " Acc=" & tjtxtAccount.Text & "  Note added"
                ' The event log entry is written before the helper save is called.
                AddToEventsLog(gApp.SessionNumber,
                               gApp.CurrentZENVIVIAUser.UserID,
                               "APPS",
                               EventsRecType.ertFunctionStartOrEnd,
                               mLogDescription,
                               EventsStartEnd.eseOther)
                mEx = mClass.SaveData(tjtxtAccount.Text, Note)

            ElseIf AccNoteId > 0 Then
                mEx = mClass.SaveData(AccNoteId:=AccNoteId)

            End If

            If mEx IsNot Nothing Then
                ' An inner exception whose Source is "TJ" is shown as its plain message and then
                ' treated as handled. Any other exception goes to the generic error message.
                If mEx.InnerException IsNot Nothing AndAlso mEx.InnerException.Source = "TJ" Then
                    MsgBoxTJ(mEx.Message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title)
                    mEx = Nothing
                End If

                If mEx IsNot Nothing Then Throw mEx
            End If

            RefreshData()
            Application.DoEvents()

            Return True
        Catch ex As Exception
            MsgBoxTJ("An error occurred while saving Account Notes.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, exMsg:=ex)
        End Try
    End Function

    ''' <summary>
    ''' Search and New share this handler. Both need a non-empty account that passed validation, and
    ''' otherwise they show a required or invalid message.
    ''' </summary>
    Private Sub btnTop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearchNow.Click, btnAddNew.Click
        Dim mStr As String = ""

        If tjtxtAccount.Text.Trim.Length > 0 Then
            If tjtxtAccount.FMAValidated Then
                If sender.Equals(btnSearchNow) Then
                    RefreshData()
                    Exit Sub
                Else
                    mfInputBox = New frmInputBox
                    mfInputBox.Title = Title & " - " & btnAddNew.Text.Replace("&", "")
                    mfInputBox.Prompt = lblAccount.Text & " " & tjtxtAccount.Text
                    ' The input box opens without blocking. The parent form is disabled until the
                    ' box's Closed handler enables it again.
                    mfInputBox.Show(Me.ParentForm)
                    Me.ParentForm.Enabled = False
                    Exit Sub
                End If


            Else
                mStr = LGS("msgFieldInvalid", "%1 is invalid.", SubVar1:=lblAccount.Text.Replace(":", ""))
            End If

        Else
            mStr = LGS("msgFieldReqd", "%1 is required.", SubVar1:=lblAccount.Text.Replace(":", ""))
        End If

        If mStr.Length > 0 Then
            MsgBoxTJ(mStr, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title)
        End If
        tjtxtAccount.SetFocus()
    End Sub

    Private Sub mfInputBox_Closing(sender As Object, e As CancelEventArgs) Handles mfInputBox.Closing
        ' An empty response saves nothing, so closing the box without text adds no note.
        If mfInputBox.Response.Length > 0 Then
            SaveData(mfInputBox.Response)
        End If

    End Sub

    ''' <summary>
    ''' Runs after Closing, so the save and refresh are already done when the parent form is enabled
    ''' again.
    ''' </summary>
    Private Sub mfInputBox_Closed(sender As Object, e As EventArgs) Handles mfInputBox.Closed
        Me.ParentForm.Enabled = True
        Me.ParentForm.BringToFront()

        mfInputBox.Dispose()

    End Sub

    Private Sub fgData_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fgData.MouseDown
        ' Only clicks on the X cell of a data row do anything. Right clicks and clicks on the
        ' header row are ignored.
        If e.Button <> Windows.Forms.MouseButtons.Right Then
            With fgData
                Dim mCol As Integer = .MouseCol
                Dim mRow As Integer = .MouseRow

                Select Case True
                    Case mCol = 0 And mRow >= .Rows.Fixed
                        ' Selects the clicked row so the user can see which note the confirmation
                        ' refers to.
                        If .Row <> mRow Then .Row = mRow
                        If MsgBoxTJ(LGS("msgDeleteItemConfirm", "Are you sure you want to delete this item?"), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
                            ' Deletes by the hidden Account_Note_Id column, not by the row's
                            ' position in the grid.
                            SaveData(AccNoteId:=CInt(.Rows(mRow).Item("Account_Note_Id")))
                        End If

                End Select
            End With
        End If
    End Sub

    Private Sub tjtxtAccount_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tjtxtAccount.Validated
        If tjtxtAccount.Text.Trim.Length > 0 Then
            If tjtxtAccount.FMAValidated Then
                MostRecentlyUsed_Set(MostRecentlyUsedTypes.mruAccount, tjtxtAccount.Text.Trim, tjtxtAccount.FMADescription)
            Else
                ' An invalid account shorter than 7 characters leaves the label as it is.
                If tjtxtAccount.Text.Trim.Length >= 7 Then
                    tjlblAccount.Text = LGS("msgAccountNonexistent", "Nonexistent account")
                End If
            End If
        End If
    End Sub

    Private Sub tjtxtAccount_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tjtxtAccount.TextChanged
        ' Hides the grid so notes from the previous account are not shown next to new input.
        fgData.Visible = False
    End Sub

    ''' <summary>
    ''' Enter runs a search only when the account has passed validation. Otherwise it does nothing.
    ''' </summary>
    Private Sub tjtxtAccount_EnterPressed() Handles tjtxtAccount.EnterPressed
        If tjtxtAccount.Text.Trim.Length > 0 Then
            If tjtxtAccount.FMAValidated Then
                btnTop_Click(btnSearchNow, Nothing)
            End If
        End If

    End Sub

End Class
