Imports System.Data.OleDb
Imports C1.Win.C1List
Imports TJUI1

''' <summary>
''' Holds the statement control settings for one company, taken from the parent form's description
''' or from the company lookup, and edits them through a single typed STMT_CONTROL row that is bound
''' to the controls. Initialise must run first. It adds the value-translation handlers and account
''' bindings, inserts a default row when the company has none, loads the credit-type list and then
''' fills the row. Preview, Save, Cancel and the preview's own close all raise UserClose. The host
''' then calls RequestCloseForm, which saves, discards, or deletes a row inserted but never saved,
''' depending on blnNewCompany and mblnUserCancelled. The four account ranges are read and written
''' through controls found by name, so the From/To naming must stay in step.
''' </summary>
Public Class ucDbtrStmtParameters

#Region " Events "

    ''' <summary>
    ''' Raised after a successful save, by the Cancel button, and when the preview closes without
    ''' the user cancelling; the host decides whether to close.
    ''' </summary>
    Public Event UserClose()

#End Region

#Region " Form Data "

    Dim ctlAccountSearchControl As Control
    Dim mLedgerControls As clsControls = New clsControls

    Dim blnNewCompany As Boolean  'Set TRUE if a control record for the company does not already exist
    ''' <summary>
    ''' True only while btnCancel_Click is raising UserClose, so a RequestCloseForm call made from
    ''' inside that event handler knows the close came from Cancel.
    ''' </summary>
    Dim mblnUserCancelled As Boolean = False

    ''' <summary>
    ''' Account boxes bind their DataBinding property rather than Text, so the stored account value
    ''' and the displayed text are kept apart.
    ''' </summary>
    Private Const strtjtxtBindingProperty As String = "DataBinding"

#End Region

    Private mstrFMAMenuNumber As String = ""
    Public Property FMAMenuNumber() As String
        Get
            Return mstrFMAMenuNumber
        End Get
        Set(ByVal Value As String)
            mstrFMAMenuNumber = Value
        End Set
    End Property

    ''' <summary>
    ''' Recomputed on every read: the first three characters of the parent form's
    ''' AccessibleDescription when hosted, otherwise the company the client interface returns for
    ''' the "DEBSTATE" function.
    ''' </summary>
    Friend ReadOnly Property FMACompany() As String
        Get

            If Me.ParentForm Is Nothing Then
                FMACompany = FMAClient_Interface.GetFMACompanyForFMAFunction("DEBSTATE")
            Else
                FMACompany = Me.ParentForm.AccessibleDescription.Substring(0, 3)
            End If

        End Get
    End Property

    ''' <summary>
    ''' Enter saves only while the preview is hidden, so pressing Enter inside the preview never
    ''' saves the parameters.
    ''' </summary>
    Public Sub DefaultAcceptButton(ByVal sender As Object, ByVal e As System.EventArgs)

        If Not dspPreview.Visible Then
            btnSaveParameters_Click(sender, e)
        End If

    End Sub

    ''' <summary>
    ''' Escape first closes an open preview; only a second Escape acts as Cancel.
    ''' </summary>
    Friend Sub DefaultCancelButton(ByVal sender As Object, ByVal e As System.EventArgs)
        If dspPreview.Visible Then
            dspPreview_UserClose(True)
        Else
            btnCancel_Click(sender, e)
        End If
    End Sub

    '@ChecKed
    Friend ReadOnly Property FormCaption() As String
        Get
            ' Caption is built from the translated title, the "Control Parameters" literal and the
            ' current company.
            FormCaption = modAppPublic.GetFormCaption(LGS("litDebtorStatementsTitle", "Debtor Statements"), LGS("litControlParameters", "Control Parameters"), FMACompany)
        End Get
    End Property

    ''' <summary>
    ''' Runs validation first, which may swap a reversed range, so the ranges read below are already
    ''' in order.
    ''' </summary>
    Private Sub btnPreview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        '----------------------------------------------------------------------------------------------------
        'Procedure:     btnPreview_Click
        'Description:   Preview a debtor statement
        '------------------------------------------------------------------------------------------------------
        Dim dblAccountBalance As Double
        ' One slot per range row; each ends up empty, "from" alone, or "from/to".
        Dim strAccountsFrom(0 To 3) As String

        Dim intArrayRef As Integer
        Dim strTempTo As String

        If ValidData() Then

            ' A balance of -1 is passed when the threshold box is unticked.
            dblAccountBalance = -1
            strAccountsFrom(0) = ""
            strAccountsFrom(1) = ""
            strAccountsFrom(2) = ""
            strAccountsFrom(3) = ""

            Me.Cursor = Cursors.AppStarting

            ' Enter is detached while the preview runs; it is put back below only when no rows
            ' come back.
            Me.ParentForm.AcceptButton = Nothing

            btnPreview.Enabled = False

            'From
            If tjtxtAccountFrom1.Text.Length > 0 Then
                strAccountsFrom(0) = tjtxtAccountFrom1.Text.Replace(".", "")
            End If
            If tjtxtAccountFrom2.Text.Length > 0 Then strAccountsFrom(1) = tjtxtAccountFrom2.Text.Replace(".", "")
            If tjtxtAccountFrom3.Text.Length > 0 Then strAccountsFrom(2) = tjtxtAccountFrom3.Text.Replace(".", "")
            If tjtxtAccountFrom4.Text.Length > 0 Then strAccountsFrom(3) = tjtxtAccountFrom4.Text.Replace(".", "")

            'To
            For intArrayRef = 0 To 3
                ' Dots are stripped from every To value, as they are from the From values, so only
                ' the digits are sent.
                strTempTo = ""
                Select Case intArrayRef
                    Case 0
                        strTempTo = tjtxtAccountTo1.Text.Replace(".", "")
                    Case 1
                        strTempTo = tjtxtAccountTo2.Text.Replace(".", "")
                    Case 2
                        strTempTo = tjtxtAccountTo3.Text.Replace(".", "")
                    Case 3
                        strTempTo = tjtxtAccountTo4.Text.Replace(".", "")
                End Select

                If strTempTo.Length > 0 Then
                    If strAccountsFrom(intArrayRef).Length > 0 Then
                        strAccountsFrom(intArrayRef) = strAccountsFrom(intArrayRef) & "/" & strTempTo
                    Else
                        ' A To value with no From is sent with "0000000" as its start, e.g. To
                        ' "2999999" alone becomes "0000000/2999999"; From "1000050" with To
                        ' "1999999" becomes "1000050/1999999".
                        strAccountsFrom(intArrayRef) = "0000000" & "/" & strTempTo
                    End If
                End If
            Next


            If chkAllowAccountBalance.Checked = True Then
                dblAccountBalance = CDbl(numAccountBalance.Value)
            End If

            Dim lngRows As Long
            With dspPreview
                ' The as-at rule goes as the numBookDate code (0, a day 1 to 31, or 99) and is
                ' turned into a date for this company by AsAtDate.
                lngRows = .PreviewDebtorStatements(FMACompany, modDatabase.CNullStr(c1cboCreditType.SelectedValue), strAccountsFrom(0), strAccountsFrom(1), strAccountsFrom(2), strAccountsFrom(3), dblAccountBalance, modAppPublic.AsAtDate(CLng(numBookDate.Value), FMACompany), chkPrintLetterhead.Checked, txtMarkOverdueLine.Text, chkIncludeOverdueSummary.Checked, chkIncludeMultiCurrencySummary.Checked, chkIncludeStatementDate.Checked, chkIncludeAsAtDate.Checked, txtHeaderText.Text)
            End With

            ' With rows found, the preview is shown and Escape is routed to its close button. With
            ' none, the Preview button and Enter are restored so the user can change the settings
            ' and try again.
            If lngRows > 0 Then
                Me.ParentForm.CancelButton = dspPreview.btnClose
                dspPreview.Visible = True
            Else
                Me.ParentForm.AcceptButton = btnPreview
                btnPreview.Enabled = True
            End If

            Me.Cursor = Cursors.Default


        End If

    End Sub

    ''' <summary>
    ''' Format handler: a non-empty database value is translated with GetCharTrans(…, False) and
    ''' trailing spaces are trimmed before display; null or empty values are shown unchanged.
    ''' </summary>
    Private Sub TranslateCharsFromDB(ByVal sender As Object, ByVal cevent As System.Windows.Forms.ConvertEventArgs)

        If CNullStr(cevent.Value).Length() > 0 Then
            cevent.Value = GetCharTrans(CNullStr(cevent.Value), False).TrimEnd()
        End If

    End Sub

    ''' <summary>
    ''' Parse handler, the reverse of TranslateCharsFromDB: text that is non-blank after trimming is
    ''' translated with GetCharTrans(…, True) before it reaches the row.
    ''' </summary>
    Private Sub TranslateCharsToDB(ByVal sender As Object, ByVal cevent As System.Windows.Forms.ConvertEventArgs)

        If CNullStr(cevent.Value).TrimEnd().Length > 0 Then
            cevent.Value = GetCharTrans((cevent.Value), True).TrimEnd()
        End If

    End Sub

    ''' <summary>
    ''' Parse handler for the account boxes: blank input goes through CStrToNull, and any value that
    ''' is not DBNull has its dots removed, so the row holds digits only.
    ''' </summary>
    Private Sub DataWriteSetBlankTextToNull(ByVal sender As Object, ByVal cevent As System.Windows.Forms.ConvertEventArgs)


        cevent.Value = CStrToNull(cevent.Value)

        If Not IsDBNull(cevent.Value) Then
            cevent.Value = cevent.Value.ToString.Replace(".", "")
        End If

    End Sub

    ''' <summary>
    ''' Parse handler for the overdue marker: a blank entry is stored as a single space instead of
    ''' null, and anything else is translated for the database.
    ''' </summary>
    Private Sub MarkOverDueLineWriteDataByVal(ByVal sender As Object, ByVal cevent As System.Windows.Forms.ConvertEventArgs)

        If CNullStr(cevent.Value).TrimEnd().Length = 0 Then
            cevent.Value = " "
        Else
            cevent.Value = GetCharTrans(cevent.Value, True)
        End If

    End Sub


    '@ChecKed
    Public Function Initialise() As Boolean
        '----------------------------------------------------------------------------------------------------
        'Procedure:     Initialise
        'Description:   Open form
        '               Translate characters from database 
        '               Translate data to be written to database
        '------------------------------------------------------------------------------------------------------
        Dim strSql As String

        ' Any error in the setup below jumps to ProcError, which shows the message and returns
        ' False.
        On Error GoTo ProcError

        'Set up company list
        tjtxtAccountFrom1.FMACompany = FMACompany
        tjtxtAccountTo1.FMACompany = FMACompany
        tjtxtAccountFrom2.FMACompany = FMACompany
        tjtxtAccountTo2.FMACompany = FMACompany
        tjtxtAccountFrom3.FMACompany = FMACompany
        tjtxtAccountTo3.FMACompany = FMACompany
        tjtxtAccountFrom4.FMACompany = FMACompany
        tjtxtAccountTo4.FMACompany = FMACompany

        If gApp.HostType = HostTypes.HOST_WINDOWS Then
            '#132537 replace Oracle specific "sysdate" with SQL Server date function GETDATE().
            Me.StmT_CONTROLTableAdapter.Adapter.UpdateCommand.CommandText = _
                Me.StmT_CONTROLTableAdapter.Adapter.UpdateCommand.CommandText.Replace("SYSDATE", "GETDATE()")
        End If

        'Translate characters from database 
        AddHandler txtHeaderText.DataBindings("Text").Format, AddressOf TranslateCharsFromDB
        'Translate data to be written to database
        AddHandler txtHeaderText.DataBindings("Text").Parse, AddressOf TranslateCharsToDB

        'Translate characters from database 
        AddHandler txtEmailSubject.DataBindings("Text").Format, AddressOf TranslateCharsFromDB
        'Translate data to be written to database
        AddHandler txtEmailSubject.DataBindings("Text").Parse, AddressOf TranslateCharsToDB

        'Translate characters from database 
        AddHandler txtEmailMessage.DataBindings("Text").Format, AddressOf TranslateCharsFromDB
        'Translate data to be written to database
        AddHandler txtEmailMessage.DataBindings("Text").Parse, AddressOf TranslateCharsToDB

        'Translate characters from database 
        AddHandler txtMarkOverdueLine.DataBindings("Text").Format, AddressOf TranslateCharsFromDB
        'Translate data to be written to database
        AddHandler txtMarkOverdueLine.DataBindings("Text").Parse, AddressOf MarkOverDueLineWriteDataByVal

        'Add Databindings for Debtors accounts so type names can be displayed
        'Use text databinding and parse database to get text
        '==============
        tjtxtAccountFrom1.DataBindings.Add(strtjtxtBindingProperty, dsDebtorStatementsControl.STMT_CONTROL, "ACCOUNTS_FROM_1")
        ' Each From/To box is bound to its own ACCOUNTS_FROM_n / ACCOUNTS_TO_n column; the Parse
        ' handlers below must be attached to these same bindings.
        tjtxtAccountTo1.DataBindings.Add(strtjtxtBindingProperty, dsDebtorStatementsControl.STMT_CONTROL, "ACCOUNTS_TO_1")
        tjtxtAccountFrom2.DataBindings.Add(strtjtxtBindingProperty, dsDebtorStatementsControl.STMT_CONTROL, "ACCOUNTS_FROM_2")
        tjtxtAccountTo2.DataBindings.Add(strtjtxtBindingProperty, dsDebtorStatementsControl.STMT_CONTROL, "ACCOUNTS_TO_2")
        tjtxtAccountFrom3.DataBindings.Add(strtjtxtBindingProperty, dsDebtorStatementsControl.STMT_CONTROL, "ACCOUNTS_FROM_3")
        tjtxtAccountTo3.DataBindings.Add(strtjtxtBindingProperty, dsDebtorStatementsControl.STMT_CONTROL, "ACCOUNTS_TO_3")
        tjtxtAccountFrom4.DataBindings.Add(strtjtxtBindingProperty, dsDebtorStatementsControl.STMT_CONTROL, "ACCOUNTS_FROM_4")
        tjtxtAccountTo4.DataBindings.Add(strtjtxtBindingProperty, dsDebtorStatementsControl.STMT_CONTROL, "ACCOUNTS_TO_4")

        'Translate account 1 to null
        AddHandler tjtxtAccountFrom1.DataBindings(strtjtxtBindingProperty).Parse, AddressOf DataWriteSetBlankTextToNull
        AddHandler tjtxtAccountTo1.DataBindings(strtjtxtBindingProperty).Parse, AddressOf DataWriteSetBlankTextToNull

        'Translate account 2 to null
        AddHandler tjtxtAccountFrom2.DataBindings(strtjtxtBindingProperty).Parse, AddressOf DataWriteSetBlankTextToNull
        AddHandler tjtxtAccountTo2.DataBindings(strtjtxtBindingProperty).Parse, AddressOf DataWriteSetBlankTextToNull

        'Translate account 3 to null
        AddHandler tjtxtAccountFrom3.DataBindings(strtjtxtBindingProperty).Parse, AddressOf DataWriteSetBlankTextToNull
        AddHandler tjtxtAccountTo3.DataBindings(strtjtxtBindingProperty).Parse, AddressOf DataWriteSetBlankTextToNull

        'Translate account 4 to null
        AddHandler tjtxtAccountFrom4.DataBindings(strtjtxtBindingProperty).Parse, AddressOf DataWriteSetBlankTextToNull
        AddHandler tjtxtAccountTo4.DataBindings(strtjtxtBindingProperty).Parse, AddressOf DataWriteSetBlankTextToNull

        ' To boxes start read-only; the From TextChanged handler unlocks each one once its From
        ' box holds a full seven-digit account.
        tjtxtAccountTo1.ReadOnly = True
        tjtxtAccountTo2.ReadOnly = True
        tjtxtAccountTo3.ReadOnly = True
        tjtxtAccountTo4.ReadOnly = True

        'Check to see if an entry has already been made for this company in the control table
        '------------------------------------------------------------------------------------
        If CNullLng(GetField("SELECT COUNT(COMPANY) FROM EUROBS.STMT_CONTROL WHERE COMPANY = '" & Replace(FMACompany, "'", "''") & "'")) = 0 Then
            'If not default one is entered into database table - default values are:
            '----------------------------------------------------------------------
            'ACCOUNTS_FROM_1, ACCOUNTS_TO_1, ACCOUNTS_FROM_2, ACCOUNTS_TO_2, ACCOUNTS_FROM_3, ACCOUNTS_TO_3, ACCOUNTS_FROM_4, 
            'ACCOUNTS_TO_4,
            'COMPANY, 
            'BOOK_DATES, 
            'OVERDUE_MARKER, 
            'PRINT_LETTERHEADS, 
            'INCLUDE_PRINTED_ON_DATE, 
            'PRINT_ODUE_SMRY, 
            'INCLUDE_AS_AT_DATE, 
            'PRINT_ODUE_SMRY_HOME_CURR,
            'ACCOUNT_BALANCE, 
            'CREDIT_TYPE, 
            'HEADER_TEXT, 
            'ALLOW_AUTO_EMAIL, 
            'EMAIL_SUBJECT, 
            'EMAIL_MESSAGE, 
            'UPDATED_BY, 
            'UPDATED_EPOCH

            If gApp.HostType = HostTypes.HOST_WINDOWS Then
                ' VALUES has no column list, so the order must match the table's column order. The
                ' two branches differ only in the date function used for the last column.
                strSql = "INSERT INTO EUROBS.STMT_CONTROL " & _
                         "VALUES('" & Replace(FMACompany, "'", "''") & "', 1,'!',1,0,1,1,'',0,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,1,0.01,NULL,0,'','','   ',GETDATE())"
            Else
                strSql = "INSERT INTO EUROBS.STMT_CONTROL " & _
                         "VALUES('" & Replace(FMACompany, "'", "''") & "', 1,'!',1,0,1,1,'',0,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,1,0.01,NULL,0,'','','   ',SYSDATE)"
            End If

            ' When the insert affects no rows, Initialise returns False without a message;
            ' blnNewCompany stays False, so nothing is later deleted.
            If ExecuteSQL(strSql) > 0 Then
                blnNewCompany = True
            Else
                Exit Function
            End If
        End If

        'Set database conection strings for table adapters
        '-------------------------------------------------
        StmT_CONTROLTableAdapter.Connection.ConnectionString = ConnectionString

        'Set up credit type combo
        With c1cboCreditType
            ' The combo list is loaded before the row is filled, so the bound CREDIT_TYPE value
            ' can find its matching item when the data arrives.
            .DataSource = GetView(CreditTypeDDRowSourceSQL(FMACompany))
            .Columns("T51_CREDIT_TYPE").Caption = ""
            .Splits.Item(0).DisplayColumns("T51_CREDIT_TYPE").Width = 25
            .Columns("T51_DESCRIPTION").Caption = ""
            .DisplayMember = "T51_DESCRIPTION"
            .ValueMember = "T51_CREDIT_TYPE"
            ' Column 0 is the credit-type code, so the list is ordered by code; the narrow code
            ' column sits beside the description.
            .Sort(0, C1.Win.C1List.SortDirEnum.Ascending)
            .ExtendRightColumn = True
        End With

        'Fill data in
        StmT_CONTROLTableAdapter.Fill(dsDebtorStatementsControl.STMT_CONTROL, FMACompany)

        'Make sure combo values have been selected. If not then use null
        '--------------------------------------------------------------
        If c1cboCreditType.SelectedValue Is Nothing Then c1cboCreditType.SelectedValue = System.DBNull.Value

        ' On open, Enter previews and Escape cancels; the preview and its close handler swap these
        ' buttons while the preview is shown.
        Me.ParentForm.AcceptButton = btnPreview
        Me.ParentForm.CancelButton = btnCancel

        ' Fills the placeholders in the designer text "Version {0}.{1:00}.{2}.{3}"; the minor
        ' number is padded to two digits, so minor 3 shows as "03".
        Version.Text = String.Format(Version.Text, My.Application.Info.Version.Major, My.Application.Info.Version.Minor, My.Application.Info.Version.Build, My.Application.Info.Version.Revision)

        Initialise = True
        Exit Function

ProcError:

        MsgBoxTJ("" & LGS("msgFailedToInitialise", "Failed to initialise") & " " & LGS("litDebtorStatementsTitle", "Debtor Statements") & "-" & LGS("litControlParameters", "Control Parameters") & vbNewLine & vbNewLine & Err.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ' The same result is returned for any failing step, including the insert, the combo setup
        ' and the fill.
        Initialise = False
        Exit Function

    End Function

    ''' <summary>
    ''' The host is told to close only when validation and the update both succeed.
    ''' </summary>
    Private Sub btnSaveParameters_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveParameters.Click
        If SaveData() Then RaiseEvent UserClose()
    End Sub

    ''' <summary>
    ''' Relies on Initialise having made sure one row exists for the company, so Rows(0) is that
    ''' company's record.
    ''' </summary>
    Private Function SaveData() As Boolean
        '----------------------------------------------------------------------------------------------------
        'Procedure:     SaveData
        'Description:   Save data to database
        '------------------------------------------------------------------------------------------------------
        If Not ValidData() Then
            Return False
        End If

        ' Stamped directly on the row, so it is saved even when the user changed nothing else.
        Me.dsDebtorStatementsControl.STMT_CONTROL.Rows(0).Item("UPDATED_BY") = gApp.CurrentFMAUser.UserID
        ' Pushes any value still being edited in a bound control into the row before the adapter
        ' writes it.
        Me.BindingContext(dsDebtorStatementsControl.STMT_CONTROL).EndCurrentEdit()
        Me.StmT_CONTROLTableAdapter.Update(Me.dsDebtorStatementsControl.STMT_CONTROL)

        ' The row inserted by Initialise is now saved on purpose, so CancelNewCompany must no
        ' longer delete it.
        blnNewCompany = False
        Return True
    End Function

    ''' <summary>
    ''' numBookDate holds the stored as-at code and drives the radio buttons. The radio handlers set
    ''' it back to the same value, and because ValueChanged fires only on a real change, the two
    ''' sides do not loop.
    ''' </summary>
    Private Sub numBookDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numBookDate.ValueChanged
        If numBookDate.Value = 0 Then
            'End of preceding month
            rbtnBookDateEndOfPrecedingMonth.Checked = True
            numBookDateDayOfMonth.Enabled = False
        ElseIf numBookDate.Value = 99 Then
            'Statement date - use last day of statement month
            rbtnBookDateInPast.Checked = True
            numBookDateDayOfMonth.Enabled = False
        Else
            numBookDateDayOfMonth.Enabled = True
            ' Any code other than 0 or 99 is copied into the day box, whose range is 1 to 31; for
            ' example, a stored 15 selects "Day" with 15 in the box.
            numBookDateDayOfMonth.Value = numBookDate.Value
            rbtnBookDateBeforeUserDayInMonth.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Picking "Day" stores the day box's current value, for example 1 when it has never been
    ''' changed.
    ''' </summary>
    Private Sub rbtnBookDateBeforeUserDayInMonth_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtnBookDateBeforeUserDayInMonth.CheckedChanged

        If rbtnBookDateBeforeUserDayInMonth.Checked = True Then
            numBookDateDayOfMonth.Enabled = True
            numBookDate.Value = numBookDateDayOfMonth.Value
        End If

    End Sub

    ''' <summary>
    ''' Code 0 stands for end of the preceding month.
    ''' </summary>
    Private Sub rbtnBookDateEndOfPrecedingMonth_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtnBookDateEndOfPrecedingMonth.CheckedChanged
        If rbtnBookDateEndOfPrecedingMonth.Checked = True Then
            numBookDateDayOfMonth.Enabled = False
            numBookDate.Value = 0
        End If

    End Sub

    ''' <summary>
    ''' Code 99 stands for the statement-date rule.
    ''' </summary>
    Private Sub rbtnBookDateInPast_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtnBookDateInPast.CheckedChanged

        If rbtnBookDateInPast.Checked = True Then
            numBookDateDayOfMonth.Enabled = False
            numBookDate.Value = 99
        End If

    End Sub

    ''' <summary>
    ''' Day changes are stored only while "Day" is selected; when another rule is selected the box
    ''' is disabled anyway.
    ''' </summary>
    Private Sub numBookDateDayOfMonth_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numBookDateDayOfMonth.ValueChanged

        If rbtnBookDateBeforeUserDayInMonth.Checked = True Then
            numBookDateDayOfMonth.Enabled = True
            numBookDate.Value = numBookDateDayOfMonth.Value

        End If

    End Sub


    '@ChecKed
    Private Sub ucDbtrStmtParameters_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '----------------------------------------------------------------------------------------------------
        'Procedure:     ucDbtrStmtParameters_Load
        'Description:   Setup label texts
        '------------------------------------------------------------------------------------------------------

        FormLanguageSetup()

    End Sub

    ''' <summary>
    ''' Sizes the preview to fill the whole control below the header, so when shown it covers the
    ''' parameter fields.
    ''' </summary>
    Private Sub DebtorStatementsParameters_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        dspPreview.Left = 0
        dspPreview.Top = UcTJContlsFormHeader1.Height
        dspPreview.Width = Me.ClientRectangle.Width
        dspPreview.Height = Me.ClientRectangle.Height - dspPreview.Top
    End Sub

    ''' <summary>
    ''' The flag is set only for the duration of the event, then reset so a later close through any
    ''' other route is treated as a normal close.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        mblnUserCancelled = True
        RaiseEvent UserClose()
        mblnUserCancelled = False
    End Sub


    ''' <summary>
    ''' Returns False to keep the control open. On True, any row inserted by Initialise and never
    ''' saved is deleted first.
    ''' </summary>
    Public Function RequestCloseForm() As Boolean

        ' Commits pending control edits into the dataset so HasChanges sees them.
        Me.STMTCONTROLBindingSource.EndEdit()

        'Check if form has been changed as prompt if necessary
        'Things have changed when:
        '-If a user changes something in a record on the form or...
        '-If the user makes a new record (and therefore wants to save it)
        '-If the user deletes the fisplayced record (and wants to really delete it and has not selected the cancel button) 
        'So if any of these conditions are met then a change has occured...
        '------------------------------------------------------------------
        If dsDebtorStatementsControl.HasChanges Or blnNewCompany Then
            ' A new company counts as changed even with no edits, so closing always asks about the
            ' inserted default row.
            If mblnUserCancelled Then
                'The user clicked on the X or Exit button but cancelled the request to shut down
                '--------------------------------------------------------------------------
                If MsgBoxTJ(LGS("msgCancelConfirm", "Are you sure you want to cancel these changes?"), MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Cancel Then
                    RequestCloseForm = False
                    Exit Function
                End If
            Else
                'The user is not cancelling, so offer the chance to save if required if the cancel button has not been selected
                '-------------------------------------------------------------------------------------------------------------
                Select Case MsgBoxTJ(LGS("msgSaveChanges", "Do you want to save the changes?"), MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation)
                    Case Windows.Forms.DialogResult.Yes
                        ' The close proceeds only if the save succeeds; on success the new-company
                        ' flag is already cleared, so the row is kept.
                        RequestCloseForm = SaveData()
                        Exit Function

                    ' Falls through to CancelNewCompany, so a new company's inserted row is
                    ' deleted.
                    Case Windows.Forms.DialogResult.No
                        'No - do not save so drop through an exit the sub normally - changes will be ignored
                    Case Windows.Forms.DialogResult.Cancel
                        RequestCloseForm = False
                        Exit Function
                End Select
            End If

        End If


        'New or cancelled new company then delete new control record 
        '-----------------------------------------------------------
        CancelNewCompany()

        RequestCloseForm = True

    End Function

    ''' <summary>
    ''' Validates each range row on its own and may swap a reversed pair after asking the user; it
    ''' returns early whenever the user must fix something.
    ''' </summary>
    Private Function ValidData() As Boolean
        '----------------------------------------------------------------------------------------------------
        'Procedure:     ValidData
        'Description:   Check data before saving
        '               Only compares "to <= from" values of the same row.
        '------------------------------------------------------------------------------------------------------

        Dim ctlAccountRangeTo As ucTJTextBox
        Dim ctlAccountRangeFrom As ucTJTextBox

        Dim strtemp As String

        ' Controls are found by building their names, so renaming any tjtxtAccountFrom/To box
        ' breaks this loop.
        For intCount As Integer = 1 To 4

            'Get first
            ctlAccountRangeTo = Me.Controls("tjtxtAccountTo" & intCount.ToString)
            ctlAccountRangeFrom = Me.Controls("tjtxtAccountFrom" & intCount.ToString)

            ' Lengths are compared after removing dots and trimming: both empty passes, one empty
            ' fails, and two seven-digit values go on to the order check.
            If ctlAccountRangeFrom.Text.Replace(".", "").Trim.Length <> ctlAccountRangeTo.Text.Replace(".", "").Trim.Length Then

                ctlAccountRangeFrom.Focus()

                MsgBoxTJ(LGS("msgAccountNumberRangeSpecified", "Account Range – For each required range, both ""From"" and ""To"" must be specified."), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Function
            Else

                ' Numbers are compared only when From holds a full seven digits; because the
                ' lengths already match, To does too.
                If ctlAccountRangeFrom.Text.Replace(".", "").Trim.Length = 7 Then
                    ' Example: From "1000050" and To "1000010" gives 1000050 > 1000010, so the
                    ' user is asked whether to swap the values.
                    If CLng(ctlAccountRangeFrom.Text.Replace(".", "")) > CLng(ctlAccountRangeTo.Text.Replace(".", "")) Then
                        ctlAccountRangeFrom.Focus()
                        If MsgBoxTJ(LGS("msgAccountFromMustBeLessThanTo", "The ""From"" Account number be lower than the ""To"" Account number, do you want to swap the values?"), MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
                            Exit Function
                        Else
                            ' The swap writes both boxes without dots; the From box's TextChanged
                            ' then re-evaluates whether its To box is editable.
                            strtemp = ctlAccountRangeFrom.Text.Replace(".", "")
                            ctlAccountRangeFrom.Text = ctlAccountRangeTo.Text.Replace(".", "")
                            ctlAccountRangeTo.Text = strtemp
                        End If
                    End If
                End If

            End If

        Next

        If Not RestrctedTextBoxLines_Validate(txtHeaderText, 20, lblNarrative.Text) Then
            Return True
        End If

    End Function

    ''' <summary>
    ''' Limits the narrative to 20 lines; the key is discarded when the helper returns Keys.None.
    ''' </summary>
    Private Sub txtHeaderText_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtHeaderText.KeyPress
        e.Handled = RestrctedTextBoxLines_KeyPress(sender, 20, CType(AscW(e.KeyChar), Keys)) = Keys.None
    End Sub

    ''' <summary>
    ''' Substring(16) skips "tjtxtAccountFrom" and leaves the row number, e.g. "tjtxtAccountFrom3"
    ''' gives "3". The matching To box can be edited only while From has exactly seven digits once
    ''' dots are removed.
    ''' </summary>
    Private Sub tjtxtAccountFrom1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tjtxtAccountFrom1.TextChanged, tjtxtAccountFrom2.TextChanged, tjtxtAccountFrom3.TextChanged, tjtxtAccountFrom4.TextChanged

        Dim ctlAccountFrom As ucTJTextBox = CType(sender, ucTJTextBox)

        CType(Me.Controls("tjtxtAccountTo" & ctlAccountFrom.Name.Substring(16)), ucTJTextBox).ReadOnly = (ctlAccountFrom.Text.Replace(".", "").Trim().Length <> 7)

        ctlAccountFrom = Nothing

    End Sub

    ''' <summary>
    ''' Runs after leaving a From box: it fills an empty To box with an end of range, or clears To
    ''' when From is cleared.
    ''' </summary>
    Private Sub tjtxtAccountFrom1_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tjtxtAccountFrom1.Validated, tjtxtAccountFrom2.Validated, tjtxtAccountFrom3.Validated, tjtxtAccountFrom4.Validated

        Dim ctlAccountFrom As ucTJTextBox = CType(sender, ucTJTextBox)
        Dim ctlAccountTo As ucTJTextBox = CType(Me.Controls("tjtxtAccountTo" & ctlAccountFrom.Name.Substring(16)), ucTJTextBox)

        If (ctlAccountTo.Text.Trim.Length = 0 And ctlAccountFrom.Text.Replace(".", "").Trim.Length = 7) Then
            ' Takes the first character of From and adds six nines, e.g. From "3000120" gives To
            ' "3999999".
            ctlAccountTo.Text = ctlAccountFrom.Text.Substring(0, 1) & "999999"
        ElseIf ctlAccountFrom.Text.Trim.Length = 0 Then
            ' A blank From clears its To as well, so the row passes the length check in ValidData.
            ctlAccountTo.Text = ""
        End If

        ctlAccountFrom = Nothing

    End Sub


    '@ChecKed
    Private Sub dspPreview_UserClose(ByVal UserCancelled As Boolean) Handles dspPreview.UserClose
        '----------------------------------------------------------------------------------------------------
        'Procedure:     dspPreview_UserClose
        'Description:   Check if user has cancelled to close form
        '------------------------------------------------------------------------------------------------------

        If UserCancelled Then
            ' A cancelled preview returns to the parameters with Preview re-enabled and the
            ' original Enter/Escape buttons restored.
            btnPreview.Enabled = True
            Me.ParentForm.AcceptButton = btnPreview
            Me.ParentForm.CancelButton = btnCancel
            dspPreview.Visible = False
        Else
            ' Finishing from the preview asks the host to close, the same as Save or Cancel.
            RaiseEvent UserClose()
        End If

    End Sub


    ''' <summary>
    ''' Called on every close that RequestCloseForm allows; it deletes only while blnNewCompany is
    ''' still True, meaning the default row was never saved.
    ''' </summary>
    Private Sub CancelNewCompany()

        If blnNewCompany Then
            'Company created a new control record - so delete
            'This is done because a banking control record is created for each company to avoid overhead of adapters & bindinsources being on form
            'Deleting record and company name but keep done flag
            '-----------------------------------------------------
            ExecuteSQL("DELETE FROM EUROBS.STMT_CONTROL " & _
                   "WHERE COMPANY = '" & Replace(FMACompany, "'", "''") & "'")
        End If

    End Sub

    ''' <summary>
    ''' Every caption comes from LGS with the literal as fallback. Some calls pass a third argument,
    ''' and the account-balance caption passes the company's home currency as a fourth argument for
    ''' the "%1" placeholder.
    ''' </summary>
    Private Sub FormLanguageSetup()

        chkIncludeStatementDate.Text = LGS("litIncludeStatementDate", "Include ""Statement Date""")
        chkIncludeAsAtDate.Text = LGS("litIncludeAsAtDate", "Include ""as at"" Date")
        chkPrintLetterhead.Text = LGS("litPrintLetterhead", "Apply heading to printed documents")
        lblMarkOverdueLine.Text = LGS("litMarkOverdueLine", "Character to identify overdue lines")
        chkIncludeOverdueSummary.Text = LGS("litIncludeOverdueSummary", "Include overdue summary")
        chkIncludeMultiCurrencySummary.Text = LGS("litIncludeMultiCurrencySummary", "On multi-currency statements include overdue summary in home currency")
        lblNarrative.Text = LGS("litNarrative", "Narrative", TextSuffixes.tsColon)
        lblDefaultSelection.Text = LGS("litDefaultSelection", "Default Selection")
        lblAsAtDate.Text = LGS("litAsAtDate", """As at"" Date", TextSuffixes.tsColon)
        rbtnBookDateEndOfPrecedingMonth.Text = LGS("litEndOfPrecedingMonth", "End of preceding month")
        rbtnBookDateBeforeUserDayInMonth.Text = LGS("litDay", "Day")
        lblOfMonth.Text = LGS("litOfMonth", "of month")
        rbtnBookDateInPast.Text = LGS("litStatementDate", "Statement date")
        lblAccounts.Text = LGS("litAccountRanges", "Account Ranges", TextSuffixes.tsColon)
        lblFrom1.Text = LGS("litFrom", "from", TextSuffixes.tsColon)
        lblTo1.Text = LGS("litTo", "to", TextSuffixes.tsColon)
        ' Rows 2 to 4 reuse row 1's translated From/To text, so only one pair of translations is
        ' looked up.
        lblFrom2.Text = lblFrom1.Text
        lblTo2.Text = lblTo1.Text
        lblFrom3.Text = lblFrom1.Text
        lblTo3.Text = lblTo1.Text
        lblFrom4.Text = lblFrom1.Text
        lblTo4.Text = lblTo1.Text
        ' The home currency is read from T90_VIEW for this company and placed in the caption,
        ' replacing the fixed "GBP" from the designer.
        chkAllowAccountBalance.Text = LGS("litAccountBalanceCurrency", "Account Balance (%1)", TextSuffixes.tsNone, GetField("SELECT T90_HOME_CURRENCY FROM FMAVIEW.T90_VIEW WHERE T90_CO = '" & Replace(FMACompany, "'", "''") & "'"))
        lblCreditType.Text = LGS("litCreditType", "Credit Type", TextSuffixes.tsColon)
        lblAutoEmailing.Text = LGS("litAutoEmailing", "Auto E-mailing")
        chkAllowAutoEmail.Text = LGS("litAllowDocsEmailedAutomatically", "Allow documents to be e-mailed automatically")
        lblEmailSubject.Text = LGS("litEmailSubject", "E-mail Subject", TextSuffixes.tsColon)
        lblEmailMessage.Text = LGS("litEmailMessage", "E-mail Message", TextSuffixes.tsColon)

        'Buttons
        btnPreview.Text = LGS("cmdPreview", "Preview", TextSuffixes.tsNone)
        btnSaveParameters.Text = LGS("cmdSave", "Save")
        btnCancel.Text = LGS("cmdCancel", "Cancel")

        'Header
        ' Make help button visible and set tooltip
        UcTJContlsFormHeader1.HelpButton = True
        UcTJContlsFormHeader1.HelpToolTip = LGS("litHelpFormSuffix", "Help")
        'NOTE: Need to set tooltip property.  Multilanguage will not 
        '      translate the tooltip property of complex objects
        UcTJContlsFormHeader1.CaptionLeft = LGS("litDebtorStatementsTitle", "Debtor Statements")
        UcTJContlsFormHeader1.CaptionRight = LGS("litControlParameters", "Control Parameters")

        lblStatementFormat.Text = LGS("litStatementFormat", "Statement Format")

    End Sub

    ''' <summary>
    ''' Mirrors the tick straight away; the designer also binds Enabled to ALLOW_ACCOUNT_BALANCE
    ''' through the binding source.
    ''' </summary>
    Private Sub chkAllowAccountBalance_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAllowAccountBalance.CheckedChanged
        numAccountBalance.Enabled = CType(sender, System.Windows.Forms.CheckBox).Checked
    End Sub

    ''' <summary>
    ''' The header's help button acts like F1. The empty message passed here means the base key
    ''' handling is skipped if the help routine does not take the key.
    ''' </summary>
    Private Sub UcTJContlsFormHeader1_HelpClicked() Handles UcTJContlsFormHeader1.HelpClicked
        ProcessCmdKey(Nothing, Keys.F1)
    End Sub

    ''' <summary>
    ''' The help keys come from the control names on the parent form as two parts split on "::".
    ''' Keys the help routine does not take go to the base handler, unless the message is empty.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        '----------------------------------------------------------------------------------------------------
        'Procedure:     ProcessCmdKey 
        'Description:   Interate through the Controls on the form and display help 
        '               for the control that has focus
        'Input params:  msg    - Windows messages for processing
        '               keyData - Keys currently depressed on the keyboard
        'Output params: Boolean
        '------------------------------------------------------------------------------------------------------

        Dim strHelpArray() As String = Strings.Split(hlpDEBSTATE.HelpKeysFromControlNames(Me.ParentForm, 0), "::")
        ' Both parts of the split are used, so the returned key string must contain the "::"
        ' separator.
        If Not hlpDEBSTATE.ProcessCmdKeyForHelp(keyData, Me.ParentForm, strHelpArray(0), strHelpArray(1), gApp.FMADevMode) Then
            ' An empty message arrives only from HelpClicked; it has no real keystroke to pass on.
            If Not msg = Nothing Then
                Return MyBase.ProcessCmdKey(msg, keyData)
            End If
        Else
            Return True
        End If

    End Function
End Class
