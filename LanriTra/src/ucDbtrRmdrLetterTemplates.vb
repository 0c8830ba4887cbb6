Imports System.ComponentModel
Imports System.Data.OleDb

''' <summary>
''' Loads one reminder-letter template row from EUROBS.REMINDER_LETTERS into a DataSet, binds the
''' edit controls to it, and writes it back through the same OleDbDataAdapter. The caller sets
''' LetterCo and LetterId and then calls Initialise, which builds the select, update and insert
''' commands, fills the table and adds a default or copied row when nothing is found. Format and
''' Parse handlers on the bindings translate characters between the database and the screen. Preview
''' and Save both go through ValidData first: the name must be filled in and unique, and the
''' narratives must stay within the line limit. Save, Cancel and closing the preview with OK all end
''' by raising UserClose to the host form.
''' </summary>
Public Class ucDbtrRmdrLetterTemplates

  ''' <summary>
  ''' Raised after a successful save, from the Cancel button and Esc key, and when the preview
  ''' closes without being cancelled.
  ''' </summary>
  Public Event UserClose()
  ''' <summary>
  ''' Raised only from the Copy to New button click.
  ''' </summary>
  Public Event CopyToNewTemplate()
  ''' <summary>
  ''' -1 marks a new template. The caption logic tests it, and TemplateNameAlreadyExists uses it to
  ''' exclude the row's own id. After an insert, RowUpdating stores the generated id here through
  ''' LetterId.
  ''' </summary>
  Private mLetterId As Integer = -1 'Set if Add Edit
  ''' <summary>
  ''' Company key used to load the row, to check names for duplicates and to work out the next free
  ''' LETTER_ID.
  ''' </summary>
  Private mLetterCo As String = ""
  ''' <summary>
  ''' The Ledger (SMD etc.) Controls object
  ''' </summary>
  ''' <remarks></remarks>
  Private mLedgerControls As New clsControls

  ''' <summary>
  ''' True only while the UserClose event raised by btnCancel_Click is running. During that time,
  ''' RequestCloseForm asks whether to discard changes instead of whether to save them.
  ''' </summary>
  Private mblnUserCancelled As Boolean = False
  ' Data Access data members
  Private mCnn As New OleDbConnection
  ''' <summary>
  ''' Begun per save in SaveData and ended there by Commit or Rollback.
  ''' </summary>
  Private mdbTrans As OleDbTransaction
  Private mSQLSelectCmd As OleDbCommand
  Private mSQLUpdateCmd As OleDbCommand
  Private mSQLInsertCmd As OleDbCommand
  ''' <summary>
  ''' Declared WithEvents so that mDataAdapter_RowUpdating can fill in the key and user parameters
  ''' just before each row is written.
  ''' </summary>
  Private WithEvents mDataAdapter As New OleDbDataAdapter
  ''' <summary>
  ''' Table 0 holds the single template row that all the controls are bound to.
  ''' </summary>
  Private dsReminderLetters As New DataSet
  ''' <summary>
  ''' Not read in this class; it is only passed through to the preview control before each preview.
  ''' </summary>
  Private mstrG01SQL As String

  ''' <summary>
  ''' The Maximum number of lines (rows) allowed for the Header and Footer Narratives
  ''' Has to be kept constant as also used for ALL currencies
  ''' </summary>
  ''' <remarks></remarks>
  Private Const MaxNarrativeLines As Integer = 30

  Friend Property G01SQL() As String
    Get
      Return mstrG01SQL
    End Get
    Set(ByVal value As String)
      mstrG01SQL = value
    End Set
  End Property

  ''' <summary>
  ''' When the Enter key is pressed, the Save button is considered to have been clicked
  ''' so that the ucDebtorStatementsParameters control acts in the same way.
  ''' </summary>
  ''' <remarks></remarks>
  Public Sub DefaultAcceptButton(sender As Object, e As System.EventArgs)
    ' While the preview is showing, Enter is ignored here so that it cannot save behind the
    ' preview.
    If dspPreview.Visible = False Then btnSaveParameters_Click(sender, e)
  End Sub
  ''' <summary>
  ''' The Esc (Cancel) key can close the Form,
  ''' but it can also close the Preview Window (if visible) to allow updating of the
  ''' Report or Customer parameters.
  ''' </summary>
  ''' <remarks></remarks>
  Friend Sub DefaultCancelButton(sender As Object, e As System.EventArgs)
    ' The ESC key flags on the Preview to be closed, not this Form itself
    ' The Form is closed (restarted) by clicking OK on the
    ' Preview Window
    If dspPreview.Visible Then
      ' Esc hides the preview first, so the user returns to editing instead of closing the form.
      dspPreview_UserClose(True)
    Else
      ' With no preview showing, Esc behaves like Cancel and goes through the cancel-confirmation
      ' path.
      btnCancel_Click(sender, e)
    End If

  End Sub
  Friend ReadOnly Property FormCaption As String
    Get
      ' Caption is built from the two translated literals plus the FMA company code.
      Return GetFormCaption(LGS("litReminderLetters", "Reminder Letters", TextSuffixes.tsNone, "", "", False, False, Nothing),
                            LGS("litTemplates", "Templates", TextSuffixes.tsNone, "", "", False, False, Nothing), FMACompany)
    End Get
  End Property
  Friend Property LetterId() As Integer
    Get
      Return mLetterId
    End Get
    Set(ByVal value As Integer)
      mLetterId = value
    End Set
  End Property
  Friend Property LetterCo() As String
    Get
      Return mLetterCo
    End Get
    Set(ByVal value As String)
      mLetterCo = value
    End Set
  End Property
  Friend ReadOnly Property FMACompany As String
    Get
      ' When the control is not hosted yet, the company comes from the company lookup for the
      ' REMINDER function.
      If Me.ParentForm Is Nothing Then
        Return FMAClient_Interface.GetFMACompanyForFMAFunction("REMINDER")
      Else
        ' Once hosted, the parent form's AccessibleDescription must start with the three-character
        ' company code, because Substring(0, 3) fails on anything shorter.
        Return Me.ParentForm.AccessibleDescription.Substring(0, 3)
      End If
    End Get
  End Property
  ''' <summary>
  ''' Handles the Preview button on the Form
  ''' </summary>
  ''' <param name="sender"></param>
  ''' <param name="e"></param>
  ''' <remarks></remarks>
  Private Sub btnPreview_Click(sender As Object, e As EventArgs) Handles btnPreview.Click
    Dim lngPreviewStatus As Long

    ' Preview runs the same checks as Save, so a missing or duplicate name, or too many narrative
    ' lines, blocks the preview with a message.
    If ValidData() Then
      ' AppStarting cursor shows busy while the preview is built; it is reset only inside this If.
      Me.Cursor = Cursors.AppStarting

      ' Discard accelerators when busy...
      Me.ParentForm.AcceptButton = Nothing
      ' Keeps the preview from being started again while it is open; dspPreview_UserClose turns it
      ' back on when the preview is cancelled.
      btnPreview.Enabled = False

      ' The preview control needs the same G01SQL string that the host gave to this control.
      dspPreview.G01SQL = G01SQL
      ' Values come straight from the controls, not from the bound row, so unsaved edits appear in
      ' the preview. CInt on SelectedValue needs both combos to have a selection.
      lngPreviewStatus = dspPreview.Preview(chkPrintLetterhead.Checked, CInt(c1cboLanguage.SelectedValue), txtTitle.Text, txtDatePrefix.Text,
                                            chkSingleAmountColumn.Checked, CInt(c1cboReminder.SelectedValue), txtHeaderText.Text, txtFooterText.Text,
                                            txtAboveGrdTotText.Text, txtBelowGrdTotText.Text)
      ' Only a positive status shows the preview. Its Close button becomes the form's Cancel
      ' button so that Esc closes it.
      If lngPreviewStatus > 0 Then
        Me.ParentForm.CancelButton = dspPreview.btnClose
        dspPreview.Visible = True
      Else
        btnPreview.Enabled = True
        Me.ParentForm.AcceptButton = btnPreview
      End If

      Me.Cursor = Cursors.Default
    End If
  End Sub

  ''' <summary>
  ''' Format handler (database to control): non-blank values are translated with GetCharTrans(False)
  ''' and trailing spaces are removed; blank or null values become a trimmed string.
  ''' </summary>
  Private Sub TranslateCharsFromDB(sender As Object, cevent As System.Windows.Forms.ConvertEventArgs)
    If CNullStr(cevent.Value).Trim.Length > 0 Then
      cevent.Value = GetCharTrans(CNullStr(cevent.Value), False).TrimEnd()
    Else
      ' Binding routines seem to like "" better than Null
      cevent.Value = CNullStr(cevent.Value).Trim
    End If
  End Sub

  ''' <summary>
  ''' Parse handler (control to database): non-blank text is translated with GetCharTrans(True) and
  ''' right-trimmed; blank text is passed on unchanged.
  ''' </summary>
  Private Sub TranslateCharsToDB(sender As Object, cevent As System.Windows.Forms.ConvertEventArgs)
    If CNullStr(cevent.Value).TrimEnd.Length > 0 Then
      cevent.Value = GetCharTrans(cevent.Value, True).TrimEnd()
    End If
  End Sub

  ''' <summary>
  ''' Parse handler used for the two total narratives only: the text first goes through CStrToNull,
  ''' and only a non-null, non-blank result is translated and right-trimmed.
  ''' </summary>
  Private Sub DataWriteSetBlankTextToNull(sender As Object, cevent As System.Windows.Forms.ConvertEventArgs)
    cevent.Value = CStrToNull(CStr(cevent.Value))
    If Not IsDBNull(cevent.Value) AndAlso CNullStr(cevent.Value).TrimEnd.Length > 0 Then
      cevent.Value = GetCharTrans(cevent.Value, True).TrimEnd()
    End If
  End Sub
  ''' <summary>
  ''' Loads the Template record (or sets up a new one) and binds it to the controls
  ''' </summary>
  ''' <param name="CopyFromId"></param>
  ''' <param name="CopyFromCo"></param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Function Initialise(Optional CopyFromId As Integer = -1, Optional ByRef CopyFromCo As String = "") As Boolean
    ' Reused first for each command text and later for the T90 language lookup result.
    Dim strSQL As String
    Dim strVarcharOrVarchar2 As String
    Dim lngDefaultLetterLangCode As Integer
    Dim Row() As Object
    Dim dvData As Data.DataView
    Dim strCompany As String

    ' Any failure, including a missing copy-source row, jumps to ErrorHandler, which shows the
    ' error text and returns False.
    On Error GoTo ErrorHandler
    mLetterId = LetterId

    ' The tilde placeholders are expanded into OleDb parameters by GenerateParamsOleDbSQLCommand.
    ' Later code looks up the parameters by name, such as Company and LetterId.
    strSQL = "SELECT COMPANY, LETTER_ID, LETTER_NAME, PRINT_LETTERHEADS, LETTER_LANG, TITLE, DATE_PREFIX, " &
      "SINGLE_AMOUNT_COLUMN, REMINDER_NUMBER_COLUMN, HEADER_TEXT, FOOTER_TEXT, TOTAL_ABOVE_LINES_TEXT, " &
      "TOTAL_BELOW_LINES_TEXT, ALLOW_AUTO_EMAIL, EMAIL_SUBJECT, EMAIL_MESSAGE, " &
      "UPDATED_BY, UPDATED_AT FROM EUROBS.REMINDER_LETTERS WHERE COMPANY = ~Company,129,3~ AND LETTER_ID = ~LetterId,131,2~"

    ' A fresh connection is created on each call. It is not opened here; Fill opens and closes it
    ' itself, and SaveData opens it for the transaction.
    mCnn = New OleDbConnection(ConnectionString)
    mSQLSelectCmd = New OleDbCommand(strSQL, mCnn)
    GenerateParamsOleDbSQLCommand(mSQLSelectCmd)

    ' The type code for the text columns changes for SQL Server; COMPANY and UPDATED_BY keep 129
    ' in every statement.
    strVarcharOrVarchar2 = "129"
    If DBIsSQLServer() Then
      strVarcharOrVarchar2 = "200"
    End If

    strSQL = "UPDATE EUROBS.REMINDER_LETTERS SET " &
      "LETTER_NAME = ~LetterName," & strVarcharOrVarchar2 & ",40,LETTER_NAME~, " &
      "PRINT_LETTERHEADS = ~PrintLetterheads,131,1,PRINT_LETTERHEADS~, " &
      "LETTER_LANG = ~LetterLang,131,1,LETTER_LANG~, " &
      "TITLE = ~Title," & strVarcharOrVarchar2 & ",30,TITLE~, " &
      "DATE_PREFIX = ~DatePrefix," & strVarcharOrVarchar2 & ",30,DATE_PREFIX~, " &
      "SINGLE_AMOUNT_COLUMN = ~SingleAmountColumn,131,1,SINGLE_AMOUNT_COLUMN~, " &
      "REMINDER_NUMBER_COLUMN = ~ReminderNumberColumn,131,1,REMINDER_NUMBER_COLUMN~, " &
      "HEADER_TEXT = ~HeaderText," & strVarcharOrVarchar2 & ",3000,HEADER_TEXT~, " &
      "FOOTER_TEXT = ~FooterText," & strVarcharOrVarchar2 & ",3000,FOOTER_TEXT~, " &
      "TOTAL_ABOVE_LINES_TEXT = ~TotalAboveLinesText," & strVarcharOrVarchar2 & ",80,TOTAL_ABOVE_LINES_TEXT~, " &
      "TOTAL_BELOW_LINES_TEXT = ~TotalBelowLinesText," & strVarcharOrVarchar2 & ",80,TOTAL_BELOW_LINES_TEXT~, " &
      "ALLOW_AUTO_EMAIL = ~AllowAutoEmail,131,1,ALLOW_AUTO_EMAIL~, " &
      "EMAIL_SUBJECT = ~EmailSubject," & strVarcharOrVarchar2 & ",100,EMAIL_SUBJECT~, " &
      "EMAIL_MESSAGE = ~EmailMessage," & strVarcharOrVarchar2 & ",500,EMAIL_MESSAGE~, " &
      "UPDATED_BY = ~UpdatedBy,129,3~, " &
      "UPDATED_AT = SYSDATE " &
      "WHERE COMPANY = ~Company,129,3,COMPANY~ AND LETTER_ID = ~LetterId,131,2,LETTER_ID~"

    If DBIsSQLServer() Then
      ' SQL Server has no SYSDATE, so the timestamp function is swapped for GETDATE().
      strSQL = strSQL.Replace("SYSDATE", "GETDATE()")
    End If

    mSQLUpdateCmd = New OleDbCommand(strSQL, mCnn)
    GenerateParamsOleDbSQLCommand(mSQLUpdateCmd)

    With mSQLUpdateCmd.Parameters
      ' The WHERE keys read the row's original values, so the update still finds the loaded row
      ' even if the current key values changed.
      .Item("Company").SourceVersion = DataRowVersion.Original
      .Item("LetterId").SourceVersion = DataRowVersion.Original
    End With

    strSQL = "INSERT INTO EUROBS.REMINDER_LETTERS (" &
      "COMPANY, LETTER_ID, LETTER_NAME, PRINT_LETTERHEADS, LETTER_LANG, TITLE, DATE_PREFIX, SINGLE_AMOUNT_COLUMN, " &
      "REMINDER_NUMBER_COLUMN, HEADER_TEXT, FOOTER_TEXT, TOTAL_ABOVE_LINES_TEXT, TOTAL_BELOW_LINES_TEXT, " &
      "ALLOW_AUTO_EMAIL, EMAIL_SUBJECT, EMAIL_MESSAGE, UPDATED_BY, UPDATED_AT) VALUES( " &
      "~Company,129,3,COMPANY~, " &
      "~LetterId,131,2,LETTER_ID~, " &
      "~LetterName," & strVarcharOrVarchar2 & ",40,LETTER_NAME~, " &
      "~PrintLetterheads,131,1,PRINT_LETTERHEADS~, " &
      "~LetterLang,131,1,LETTER_LANG~, " &
      "~Title," & strVarcharOrVarchar2 & ",30,TITLE~, " &
      "~DatePrefix," & strVarcharOrVarchar2 & ",30,DATE_PREFIX~, " &
      "~SingleAmountColumn,131,1,SINGLE_AMOUNT_COLUMN~, " &
      "~ReminderNumberColumn,131,1,REMINDER_NUMBER_COLUMN~, " &
      "~HeaderText," & strVarcharOrVarchar2 & ",3000,HEADER_TEXT~, " &
      "~FooterText," & strVarcharOrVarchar2 & ",3000,FOOTER_TEXT~, " &
      "~TotalAboveLinesText," & strVarcharOrVarchar2 & ",80,TOTAL_ABOVE_LINES_TEXT~, " &
      "~TotalBelowLinesText," & strVarcharOrVarchar2 & ",80,TOTAL_BELOW_LINES_TEXT~, " &
      "~AllowAutoEmail,131,1,ALLOW_AUTO_EMAIL~, " &
      "~EmailSubject," & strVarcharOrVarchar2 & ",100,EMAIL_SUBJECT~, " &
      "~EmailMessage," & strVarcharOrVarchar2 & ",500,EMAIL_MESSAGE~, " &
      "~UpdatedBy,129,3~, SYSDATE)"

    If DBIsSQLServer() Then
      strSQL = strSQL.Replace("SYSDATE", "GETDATE()")
    End If

    ' Same column order and sizes as the update. COMPANY, LETTER_ID and UPDATED_BY are overwritten
    ' in RowUpdating just before the insert runs.
    mSQLInsertCmd = New OleDbCommand(strSQL, mCnn)
    GenerateParamsOleDbSQLCommand(mSQLInsertCmd)

    With mDataAdapter
      .SelectCommand = mSQLSelectCmd
      .UpdateCommand = mSQLUpdateCmd
      .InsertCommand = mSQLInsertCmd
    End With
    ' On a Windows host the update text is also given GETDATE(), whatever DBIsSQLServer returned.
    ' The insert text is changed only by the DBIsSQLServer check above.
    If gApp.HostType = HostTypes.HOST_WINDOWS Then
      ' SysDate is not recognised in SQL Server
      mDataAdapter.UpdateCommand.CommandText = mDataAdapter.UpdateCommand.CommandText.Replace(
                  "SYSDATE", "GETDATE()")
    End If

    ' Clearing first keeps a repeated Initialise from stacking rows. The key select returns zero
    ' rows for a new template or one row for an existing template.
    dsReminderLetters.Clear()
    With mDataAdapter
      .SelectCommand.Parameters("Company").Value = LetterCo
      .SelectCommand.Parameters("LetterId").Value = LetterId
      ' Fill also creates the table schema. The bindings below need that schema even when no row
      ' comes back.
      .Fill(dsReminderLetters)
    End With
    RemoveHandler dsReminderLetters.Tables(0).RowChanged, AddressOf RowChangedToSameValues
    AddHandler dsReminderLetters.Tables(0).RowChanged, AddressOf RowChangedToSameValues

    ' ============================ Setup any FMA Language text ====================================
    ' For other than browser, set the Fixed Text from the Language Text
    FormLanguageSetup()

    ' ============================ Setup any Data Bindings ========================================
    ' The associated underlying string values also get set from this Data source
    txtLetterName.DataBindings.Add("Text", dsReminderLetters.Tables(0), "LETTER_NAME")
    ' The combo's ValueMember codes (0-4) are what LETTER_LANG stores. FormLanguageSetup has
    ' already given the combo its list at this point.
    c1cboLanguage.DataBindings.Add("SelectedValue", dsReminderLetters.Tables(0), "LETTER_LANG")
    txtTitle.DataBindings.Add("Text", dsReminderLetters.Tables(0), "TITLE")
    txtDatePrefix.DataBindings.Add("Text", dsReminderLetters.Tables(0), "DATE_PREFIX")
    ' Checkbox bindings hold the flag columns; the new-row defaults use -1 for ticked and 0 for
    ' unticked.
    chkPrintLetterhead.DataBindings.Add("Checked", dsReminderLetters.Tables(0), "PRINT_LETTERHEADS")
    txtHeaderText.DataBindings.Add("Text", dsReminderLetters.Tables(0), "HEADER_TEXT")
    txtAboveGrdTotText.DataBindings.Add("Text", dsReminderLetters.Tables(0), "TOTAL_ABOVE_LINES_TEXT")
    chkSingleAmountColumn.DataBindings.Add("Checked", dsReminderLetters.Tables(0), "SINGLE_AMOUNT_COLUMN")
    c1cboReminder.DataBindings.Add("SelectedValue", dsReminderLetters.Tables(0), "REMINDER_NUMBER_COLUMN")
    txtBelowGrdTotText.DataBindings.Add("Text", dsReminderLetters.Tables(0), "TOTAL_BELOW_LINES_TEXT")
    txtFooterText.DataBindings.Add("Text", dsReminderLetters.Tables(0), "FOOTER_TEXT")
    chkAllowAutoEmail.DataBindings.Add("Checked", dsReminderLetters.Tables(0), "ALLOW_AUTO_EMAIL")
    txtEmailSubject.DataBindings.Add("Text", dsReminderLetters.Tables(0), "EMAIL_SUBJECT")
    txtEmailMessage.DataBindings.Add("Text", dsReminderLetters.Tables(0), "EMAIL_MESSAGE")

    ' The Binding Text translation of Translated character sets
    AddHandler txtLetterName.DataBindings("Text").Format, AddressOf TranslateCharsFromDB
    ' Format and Parse handlers must be attached to the Binding objects made by DataBindings.Add
    ' above, so they come after the Add calls.
    AddHandler txtLetterName.DataBindings("Text").Parse, AddressOf TranslateCharsToDB
    AddHandler txtTitle.DataBindings("Text").Format, AddressOf TranslateCharsFromDB
    AddHandler txtTitle.DataBindings("Text").Parse, AddressOf TranslateCharsToDB
    AddHandler txtDatePrefix.DataBindings("Text").Format, AddressOf TranslateCharsFromDB
    AddHandler txtDatePrefix.DataBindings("Text").Parse, AddressOf TranslateCharsToDB
    AddHandler txtHeaderText.DataBindings("Text").Format, AddressOf TranslateCharsFromDB
    AddHandler txtHeaderText.DataBindings("Text").Parse, AddressOf TranslateCharsToDB
    AddHandler txtAboveGrdTotText.DataBindings("Text").Format, AddressOf TranslateCharsFromDB
    ' The two total lines use DataWriteSetBlankTextToNull, so a cleared total is written through
    ' CStrToNull rather than as an empty string.
    AddHandler txtAboveGrdTotText.DataBindings("Text").Parse, AddressOf DataWriteSetBlankTextToNull
    AddHandler txtBelowGrdTotText.DataBindings("Text").Format, AddressOf TranslateCharsFromDB
    AddHandler txtBelowGrdTotText.DataBindings("Text").Parse, AddressOf DataWriteSetBlankTextToNull
    AddHandler txtFooterText.DataBindings("Text").Format, AddressOf TranslateCharsFromDB
    AddHandler txtFooterText.DataBindings("Text").Parse, AddressOf TranslateCharsToDB
    AddHandler txtEmailSubject.DataBindings("Text").Format, AddressOf TranslateCharsFromDB
    AddHandler txtEmailSubject.DataBindings("Text").Parse, AddressOf TranslateCharsToDB
    AddHandler txtEmailMessage.DataBindings("Text").Format, AddressOf TranslateCharsFromDB
    AddHandler txtEmailMessage.DataBindings("Text").Parse, AddressOf TranslateCharsToDB

    ' If no values in the Table, create them with default Values
    If dsReminderLetters.Tables(0).Rows.Count = 0 Then
      ' Get default language setting from FMA Company Setup (Table T90)
      strSQL = CNullStr(GetField("SELECT T90_LANGUAGE FROM FMAVIEW.T90_VIEW WHERE T90_CO = '" & FMACompany & "'", False))

      ' Convert Letter Language Settings to NLS Language Constants (Let England and America default to English)
      ' Code Language 0 = English, 1 = German, 2 = French, 3 = American, 4 = Dutch
      lngDefaultLetterLangCode = 0
      ' Maps the company's T90 language letter to the letter language codes. Any other letter,
      ' blank included, falls back to 0, so Dutch (4) is never chosen by default.
      Select Case strSQL.Trim()
        Case "E" ' English
          lngDefaultLetterLangCode = 0
        Case "D" ' German
          lngDefaultLetterLangCode = 1
        Case "F" ' French
          lngDefaultLetterLangCode = 2
        Case "A" ' American
          lngDefaultLetterLangCode = 3
        Case Else ' Any other value set the default
          lngDefaultLetterLangCode = 0
      End Select

      If CopyFromId = -1 Then
        ' Values must follow the select's column order (COMPANY, LETTER_ID, LETTER_NAME, ...
        ' UPDATED_BY, UPDATED_AT). The id here is provisional, because RowUpdating computes a new
        ' one at insert time.
        Row = New Object() {FMACompany, GetNextLetterId(), "", -1, lngDefaultLetterLangCode, "", "", 0, 0, "", "", "", "", -1, "", "", "", Now}
      Else
        ' Get from the reminder template data for the Customer
        strCompany = FMACompany
        ' An empty CopyFromCo means the source template belongs to the current FMA company.
        If CopyFromCo.Length > 0 Then
          strCompany = CopyFromCo
        End If

        ' The source row must exist: dvData(0) fails on an empty view and the error goes to
        ' ErrorHandler.
        dvData = GetView("SELECT * FROM " &
          "EUROBS.REMINDER_LETTERS " &
          "WHERE COMPANY = '" & strCompany & "' " &
          "AND LETTER_ID = " & CopyFromId, False)

        ' The name is left blank so that ValidData makes the user enter a new, unique one. Every
        ' other setting is copied from the source template.
        Row = New Object() {strCompany, GetNextLetterId(), "", _
        dvData(0).Item("PRINT_LETTERHEADS"), dvData(0).Item("LETTER_LANG"), dvData(0).Item("TITLE"), dvData(0).Item("DATE_PREFIX"), dvData(0).Item("SINGLE_AMOUNT_COLUMN"), _
        dvData(0).Item("REMINDER_NUMBER_COLUMN"), dvData(0).Item("HEADER_TEXT"), dvData(0).Item("FOOTER_TEXT"), _
        dvData(0).Item("TOTAL_ABOVE_LINES_TEXT"), dvData(0).Item("TOTAL_BELOW_LINES_TEXT"), dvData(0).Item("ALLOW_AUTO_EMAIL"), _
        dvData(0).Item("EMAIL_SUBJECT"), dvData(0).Item("EMAIL_MESSAGE"), "", Now}
      End If
      ' The added row is in the Added state, so Save uses InsertCommand. HasChanges is already
      ' true, so closing prompts even when nothing was typed.
      dsReminderLetters.Tables(0).Rows.Add(Row)
    Else
      ' For an update - Set the GridLines here will clear underlying dataset, so reload it.
      dsReminderLetters.Clear()
      ' Re-filling leaves the single loaded row in the Unchanged state, so HasChanges is false
      ' until the user edits something.
      mDataAdapter.Fill(dsReminderLetters)
    End If
    ' Enter starts a preview and Esc cancels until the preview opens and changes these.
    Me.ParentForm.AcceptButton = btnPreview
    Me.ParentForm.CancelButton = btnCancel

    ' The label's designer text is the format pattern. After the first call it holds the finished
    ' version and has no placeholders left.
    Version.Text = String.Format(Version.Text, My.Application.Info.Version.Major, My.Application.Info.Version.Minor,
       My.Application.Info.Version.Build, My.Application.Info.Version.Revision)

    Initialise = True
    Exit Function

ErrorHandler:
    ' The message shows the error description; the host gets False and should not show the
    ' control.
    MsgBoxTJ(LGS("msgFailedToInitialise", "Failed to initialise", TextSuffixes.tsNone, "", "", False, False, Nothing) & " " &
             LGS("litReminderLetters", "Reminder Letters", TextSuffixes.tsNone, "", "", False, False, Nothing) & "-" & _
             LGS("litTemplates", "Templates", TextSuffixes.tsNone, "", "", False, False, Nothing) & vbNewLine & vbNewLine & Err.Description,
             MessageBoxButtons.OK, MessageBoxIcon.Warning, "", 0L, "", Nothing, CType(-1, MessageBoxDefaultButton))
    Initialise = False

  End Function

  Private Sub btnSaveParameters_Click(sender As Object, e As EventArgs) Handles btnSaveParameters.Click

    ' A failed save or failed validation leaves the control open for correction.
    If SaveData() Then
      RaiseEvent UserClose()
    End If

  End Sub
  ''' <summary>
  ''' Enables the saving of the Template record in the database
  ''' </summary>
  ''' <returns>Returns True if no errors are encountered when saving</returns>
  ''' <remarks></remarks>
  Private Function SaveData() As Boolean

    If Not ValidData() Then
      Return False
    End If

    ' Pushes the focused control's pending edit through Parse into the row; without this the last
    ' edited field might not reach the database.
    BindingContext(dsReminderLetters.Tables(0)).EndCurrentEdit()
    ' Do the transaction here so can undo in one go
    If mCnn.State = ConnectionState.Closed Then
      ' The connection may already be open if an earlier step left it open, so it is opened only
      ' when closed.
      mCnn.Open()
    End If
    mdbTrans = mCnn.BeginTransaction

    ' OleDb requires commands on a connection with an open local transaction to carry that
    ' transaction, so both commands that Update may use get it.
    mDataAdapter.UpdateCommand.Transaction = mdbTrans
    mDataAdapter.InsertCommand.Transaction = mdbTrans
    Dim intLetterId As Integer = mLetterId
    Try
      ' Raises RowUpdating for each changed row, which sets the key and user parameters before the
      ' command runs.
      mDataAdapter.Update(dsReminderLetters.Tables(0))
    Catch ex As Exception
      ' The failure is traced and shown to the user; the row keeps its pending changes
      ' so the user can try again.
      mdbTrans.Rollback()
      mCnn.Close()
      mLetterId = intLetterId
      gTrace.TraceException(ex)
      MsgBoxTJ(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Warning, "", 0L, "", Nothing, CType(-1, MessageBoxDefaultButton))
      Return False
    End Try

    ' After a successful Update the row is accepted, so a later RequestCloseForm sees no changes.
    mdbTrans.Commit()
    mCnn.Close()
    Return True

  End Function
  ''' <summary>
  ''' Sets the sizing of the Form, especially when the preview window opens
  ''' </summary>
  ''' <param name="sender"></param>
  ''' <param name="e"></param>
  ''' <remarks></remarks>
  Private Sub ucDbtrRmdrLetterTemplates_Resize(sender As Object, e As EventArgs) Handles Me.Resize
    ' The preview covers the whole client area below the header, so it is resized with the control
    ' whether or not it is visible.
    dspPreview.Left = 0
    dspPreview.Top = UcTJContlsFormHeader1.Height
    dspPreview.Width = Me.ClientRectangle.Width
    dspPreview.Height = Me.ClientRectangle.Height - dspPreview.Top
  End Sub
  ''' <summary>
  ''' Cancels the Template addition/update task, raising the UserClose event
  ''' so that the Caller Form is closed/restarted
  ''' </summary>
  ''' <param name="sender"></param>
  ''' <param name="e"></param>
  ''' <remarks></remarks>
  Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click

    ' Set only around the event so that a RequestCloseForm call made while it runs takes the
    ' discard-confirmation path.
    mblnUserCancelled = True
    RaiseEvent UserClose()
    mblnUserCancelled = False

  End Sub
  ''' <summary>
  ''' Interface called by FormManager to check before closing Form, whether the user wants changes
  ''' saved. Note can be called by clicking on main Menu option for this Form too.
  ''' </summary>
  ''' <returns></returns>
  ''' <remarks> Can call if user clicks toolbar button or menu option for Form being shown on
  ''' Front screen.</remarks>
  Public Function RequestCloseForm() As Boolean
    ' Returns True when closing may go ahead and False to keep the form open.
    Dim strHdr As String = ""

    ' Commits the focused control's edit first so that HasChanges also reflects text the user has
    ' just typed.
    BindingContext(dsReminderLetters.Tables(0)).EndCurrentEdit()
    If dsReminderLetters.HasChanges Then
      ' New templates keep -1 until saved, so the heading says New until RowUpdating sets an id.
      If LetterId >= 0 Then
        strHdr = LGS("cmdEditTemplate", "Edit%1Template", TextSuffixes.tsNone, " ", "", False, False, Nothing)
      Else
        strHdr = LGS("cmdNewTemplate", "New%1Template", TextSuffixes.tsNone, " ", "", False, False, Nothing)
      End If
      If txtLetterName.Text.Length > 0 Then
        strHdr &= " - " & txtLetterName.Text
      End If
      strHdr &= vbNewLine & vbNewLine

      ' The prompt needs the form visible, so a minimised form is restored and focused first.
      If Me.ParentForm.WindowState = FormWindowState.Minimized Then
        Me.ParentForm.WindowState = FormWindowState.Normal
      End If
      Me.ParentForm.Focus()

      ' Cancel path: OK discards the changes and Cancel keeps the form open.
      If mblnUserCancelled Then
        ' FormManager does not set the value when called before Closing but after CLOSE Menu selection was done.
        ' Tricky code therefore contains the class level variable so not needed in FormMan
        If MsgBoxTJ(strHdr & LGS("msgCancelConfirm", "Are you sure you want to cancel these changes?", TextSuffixes.tsNone, "", "", False, False, Nothing),
            MessageBoxButtons.OKCancel, MessageBoxIcon.Warning, "", 0L, "", Nothing, CType(-1, MessageBoxDefaultButton)) = DialogResult.Cancel Then
          Return False
        End If
      Else

        Select Case MsgBoxTJ(strHdr & LGS("msgSaveChanges", "Do you want to save the changes?", TextSuffixes.tsNone, "", "", False, False, Nothing),
            MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning, "", 0L, "", Nothing, CType(-1, MessageBoxDefaultButton))
          ' No falls through to Return True and closes without saving.
          Case System.Windows.Forms.DialogResult.No
          Case System.Windows.Forms.DialogResult.Yes
            ' Yes closes only if validation and the database write both succeed.
            Return SaveData()
          Case System.Windows.Forms.DialogResult.Cancel
            Return False
        End Select
      End If
    End If
    Return True

  End Function
  ''' <summary>
  ''' Confirms that the user has entered any required information for the Template
  ''' </summary>
  ''' <returns>Returns True if the data entered is valid, False otherwise</returns>
  ''' <remarks></remarks>
  Private Function ValidData() As Boolean

    ' The trimmed name is checked, so a name of spaces only counts as empty.
    If txtLetterName.Text.Trim.Length = 0 Then
      MsgBoxTJ(LGS("msgFieldReqd", "%1 is required.", TextSuffixes.tsNone, lblLetterName.Text, "", False, False, Nothing),
               MessageBoxButtons.OK, MessageBoxIcon.Warning, "", 0L, "", Nothing, CType(-1, MessageBoxDefaultButton))
      txtLetterName.Focus()
      ' Exit Function returns the default False.
      Exit Function
    End If

    ' If new, or an update renaming an existing name, check for duplicates
    If TemplateNameAlreadyExists() Then
      txtLetterName.Focus()
      Exit Function
    End If

    ' RestrctedTextBoxLines_Validate returns True when the text breaks the limit. The 30 here
    ' matches MaxNarrativeLines, which the line counters show.
    If RestrctedTextBoxLines_Validate(txtHeaderText, 30, lblHeadingNarrative.Text) Then
      Exit Function
    End If
    If RestrctedTextBoxLines_Validate(txtFooterText, 30, lblFooterNarrative.Text) Then
      Exit Function
    End If

    Return True

  End Function
  ''' <summary>
  ''' Method to check if a Reminder Template name already exists
  ''' </summary>
  ''' <returns>Returns True if the Template name already exists, False otherwise</returns>
  ''' <remarks></remarks>
  Private Function TemplateNameAlreadyExists() As Boolean

    ' Counts other templates of the same company whose trimmed, upper-cased name matches. A new
    ' template has mLetterId -1 and ids start at 1, so every row is compared; an edited template
    ' skips its own row, so saving an unchanged name passes.
    If CDbl(GetField(SQLSpecificDB("SELECT COUNT(LETTER_ID) FROM EUROBS.REMINDER_LETTERS WHERE COMPANY = '" & LetterCo &
                              "' AND LETTER_ID <> " & mLetterId & " AND NLS_UPPER(LTRIM(RTRIM(LETTER_NAME))) = '" &
                              DBString(txtLetterName.Text.Trim.ToUpper) & "'"), False)) > 0 Then
      MsgBoxTJ(LGS("msgThisTemplateAlreadyExists", "This Template already exists", TextSuffixes.tsNone, "", "", False, False, Nothing),
               MessageBoxButtons.OK, MessageBoxIcon.Warning, "", 0L, "", Nothing, CType(-1, MessageBoxDefaultButton))
      ' True stops Preview and Save, and also keeps focus in the name box during Validating.
      Return True
    End If
    Return False

  End Function
  ''' <summary>
  ''' Handles if the user cancels the Reminder Letter Preview, otherwise the user has closed but the
  ''' Report has not, thereby returning to this Parameters form, and closing it.
  ''' </summary>
  ''' <param name="UserCancelled">Returns True if the user has cancelled at the Preview stage, returning
  ''' to the Detail form. Returns False if the user selected OK on the Preview form, thereby assuming
  ''' that the user has Printed the Report, and therefore now wishes to close the Preview, the Parameters
  ''' and then return the user to the Front page, to enable other Reports to be selected.</param>
  ''' <remarks></remarks>
  Private Sub dspPreview_UserClose(ByVal UserCancelled As Boolean) Handles dspPreview.UserClose
    ' Cancelled preview: restore the editing state that btnPreview_Click changed and hide the
    ' preview.
    If UserCancelled Then
      btnPreview.Enabled = True
      Me.ParentForm.AcceptButton = btnPreview
      Me.ParentForm.CancelButton = btnCancel
      btnPreview.Focus()
      dspPreview.Visible = False
    Else
      ' OK on the preview closes this control as well.
      RaiseEvent UserClose()
    End If
  End Sub

  ''' <summary>
  ''' Used to set up the form Language specific entries (Labels,Titles,ToolTips, HeaderControl etc.)
  ''' </summary>
  ''' <remarks></remarks>
  Private Sub FormLanguageSetup()
    Dim strSQL As String

    ' Label texts are replaced by their translations, with the English text as the default.
    lblLetterName.Text = LGS("litReminderTemplateName", "Template Name", TextSuffixes.tsNone, "", "", False, False, Nothing)
    lblTitle.Text = LGS("litLetterTitle", "Letter Title", TextSuffixes.tsNone, "", "", False, False, Nothing)
    lblDatePrefix.Text = LGS("litDatePrefix", "Date Prefix", TextSuffixes.tsNone, "", "", False, False, Nothing)
    chkPrintLetterhead.Text = LGS("litPrintLetterhead", "Apply heading to printed documents", TextSuffixes.tsNone, "", "", False, False, Nothing)
    lblHeadingNarrative.Text = LGS("litNarrativeHeading", "Heading Narrative", TextSuffixes.tsNone, "", "", False, False, Nothing)
    lblAboveGrdTotText.Text = LGS("litSubtotalNarrativeAboveGrid", "Total Above the Detailed Items (single currency letters)", TextSuffixes.tsNone, "", "", False, False, Nothing)
    chkSingleAmountColumn.Text = LGS("litSingleAmountColumn", "Single Amount Column (append ""c"" to credit amounts)", TextSuffixes.tsNone, "", "", False, False, Nothing)
    lblBelowGrdTotText.Text = LGS("litSubtotalNarrativeBelowGrid", "Total Below the Detailed Items", TextSuffixes.tsNone, "", "", False, False, Nothing)
    lblFooterNarrative.Text = LGS("litNarrativeFooter", "Footer Narrative", TextSuffixes.tsNone, "", "", False, False, Nothing)
    lblAutoEmailing.Text = LGS("litAutoEmailing", "Auto E-mailing", TextSuffixes.tsNone, "", "", False, False, Nothing)
    chkAllowAutoEmail.Text = LGS("litAllowDocsEmailedAutomatically", "Allow documents to be e-mailed automatically", TextSuffixes.tsNone, "", "", False, False, Nothing)
    lblEmailSubject.Text = LGS("litEmailSubject", "E-mail Subject", TextSuffixes.tsColon, "", "", False, False, Nothing)
    lblEmailMessage.Text = LGS("litEmailMessage", "E-mail Message", TextSuffixes.tsColon, "", "", False, False, Nothing)

    btnPreview.Text = LGS("cmdPreview", "Preview", TextSuffixes.tsNone, "", "", False, False, Nothing)
    btnSaveParameters.Text = LGS("cmdSave", "Save", TextSuffixes.tsNone, "", "", False, False, Nothing)
    btnCancel.Text = LGS("cmdCancel", "Cancel", TextSuffixes.tsNone, "", "", False, False, Nothing)

    UcTJContlsFormHeader1.HelpButton = True
    UcTJContlsFormHeader1.HelpToolTip = LGS("litHelpFormSuffix", "Help", TextSuffixes.tsNone, "", "", False, False, Nothing)
    ' This runs before the bindings fill the name. txtLetterName_TextChanged rebuilds the same
    ' caption once the name appears.
    If mLetterId = -1 Then
      UcTJContlsFormHeader1.CaptionLeft = LGS("litTemplateNew", "New Template", TextSuffixes.tsNone, "", "", False, False, Nothing)
    Else
      UcTJContlsFormHeader1.CaptionLeft = LGS("litTemplateEdit", "Edit Template", TextSuffixes.tsNone, "", "", False, False, Nothing) & " - " & txtLetterName.Text
    End If

    ' ========================================= Setup Language Label Controls ======================================
    lblLanguage.Text = LGS("litLanguage", "Language", TextSuffixes.tsNone, "", "", False, False, Nothing)
    ' The language list is built as a union of constant rows with translated names, codes 0-4.
    ' Oracle needs FROM DUAL and SQL Server must not have it.
    If DBIsSQLServer() Then
      strSQL = "" _
         & "SELECT 0 AS LANGUAGE_CODE, '" & LGS("litEnglish", "English", TextSuffixes.tsNone, "", "", False, False, Nothing) & "' AS LANGUAGE_TEXT " &
             "UNION SELECT 1 AS LANGUAGE_CODE, '" & LGS("litGerman", "German", TextSuffixes.tsNone, "", "", False, False, Nothing) & "' AS LANGUAGE_TEXT " &
             "UNION SELECT 2 AS LANGUAGE_CODE, '" & LGS("litFrench", "French", TextSuffixes.tsNone, "", "", False, False, Nothing) & "' AS LANGUAGE_TEXT " &
             "UNION SELECT 3 AS LANGUAGE_CODE, '" & LGS("litAmerican", "Anerican", TextSuffixes.tsNone, "", "", False, False, Nothing) & "' AS LANGUAGE_TEXT " &
             "UNION SELECT 4 AS LANGUAGE_CODE, '" & LGS("litDutch", "Dutch", TextSuffixes.tsNone, "", "", False, False, Nothing) &
             "' AS LANGUAGE_TEXT"
    Else
      strSQL = "" _
         & "SELECT 0 AS LANGUAGE_CODE, '" & LGS("litEnglish", "English", TextSuffixes.tsNone, "", "", False, False, Nothing) & "' AS LANGUAGE_TEXT FROM DUAL " &
             "UNION SELECT 1 AS LANGUAGE_CODE, '" & LGS("litGerman", "German", TextSuffixes.tsNone, "", "", False, False, Nothing) & "' AS LANGUAGE_TEXT FROM DUAL " &
             "UNION SELECT 2 AS LANGUAGE_CODE, '" & LGS("litFrench", "French", TextSuffixes.tsNone, "", "", False, False, Nothing) & "' AS LANGUAGE_TEXT FROM DUAL " &
             "UNION SELECT 3 AS LANGUAGE_CODE, '" & LGS("litAmerican", "Anerican", TextSuffixes.tsNone, "", "", False, False, Nothing) & "' AS LANGUAGE_TEXT FROM DUAL " &
             "UNION SELECT 4 AS LANGUAGE_CODE, '" & LGS("litDutch", "Dutch", TextSuffixes.tsNone, "", "", False, False, Nothing) &
             "' AS LANGUAGE_TEXT FROM DUAL"
    End If
    With c1cboLanguage
      ' The code column is hidden; only the translated name is shown, while SelectedValue carries
      ' the code to the bound LETTER_LANG column.
      .DataSource = GetView(strSQL, False)
      .Columns("LANGUAGE_CODE").Caption = ""
      .Splits(0).DisplayColumns("LANGUAGE_CODE").Visible = False
      .Columns("LANGUAGE_TEXT").Caption = ""
      .DisplayMember = "LANGUAGE_TEXT"                  ' Property FIRST in list OBJECT
      .ValueMember = "LANGUAGE_CODE"                    ' Property SECOND in list OBJECT
      ' Sorting on column 0 puts the list in code order, whatever order the union returns.
      .Sort(0, C1.Win.C1List.SortDirEnum.Ascending)
      .ExtendRightColumn = True                         ' Auto extend list on hidden columns
    End With

    ' Reminder Number
    lblReminder.Text = LGS("litReminderNumber", "Reminder Number", TextSuffixes.tsNone, "", "", False, False, Nothing)
    lblLanguage.Text = LGS("litLanguage", "Language", TextSuffixes.tsNone, "", "", False, False, Nothing)
    If DBIsSQLServer() Then
      ' Note that the + symbol MUST be enclosed within a text string,
      ' else it performs an addition operation on sort codes, produces a very unexpected
      ' output for the user, and lets the SQL insert line fail! ('+1' + 1 = 0...9)
      strSQL = "SELECT 0 AS REMINDER, '+' AS REMINDER_TEXT " &
               "UNION SELECT 1 AS REMINDER, '1' AS REMINDER_TEXT " &
               "UNION SELECT 2 AS REMINDER, '2' AS REMINDER_TEXT " &
               "UNION SELECT 3 AS REMINDER, '3' AS REMINDER_TEXT " &
               "UNION SELECT 4 AS REMINDER, '4' AS REMINDER_TEXT"
    Else
      strSQL = "SELECT 0 AS REMINDER, '+' AS REMINDER_TEXT FROM DUAL " &
               "UNION SELECT 1 AS REMINDER, '1' AS REMINDER_TEXT FROM DUAL " &
               "UNION SELECT 2 AS REMINDER, '2' AS REMINDER_TEXT FROM DUAL " &
               "UNION SELECT 3 AS REMINDER, '3' AS REMINDER_TEXT FROM DUAL " &
               "UNION SELECT 4 AS REMINDER, '4' AS REMINDER_TEXT FROM DUAL"
    End If
    With c1cboReminder
      .DataSource = GetView(strSQL, False)
      .Columns("REMINDER").Caption = ""
      .Splits(0).DisplayColumns("REMINDER").Visible = False
      .Columns("REMINDER_TEXT").Caption = ""
      .DisplayMember = "REMINDER_TEXT"                  ' Property FIRST in list OBJECT
      .ValueMember = "REMINDER"                    ' Property SECOND in list OBJECT
      .Sort(0, C1.Win.C1List.SortDirEnum.Ascending)
      .ExtendRightColumn = True                         ' Auto extend list on hidden columns
    End With

  End Sub
  ''' <summary>
  ''' Updates the record creation details for the Updated By field, with the User ID of the person logged into FMA
  ''' </summary>
  ''' <param name="sender"></param>
  ''' <param name="e"></param>
  ''' <remarks></remarks>
  ''' <summary>
  ''' A row given back the values it already holds is unchanged: under Mono a closing form
  ''' validates its controls and every binding writes its value into the row again.
  ''' </summary>
  Private Sub RowChangedToSameValues(sender As Object, e As DataRowChangeEventArgs)
    If e.Action = DataRowAction.Change AndAlso e.Row.RowState = DataRowState.Modified AndAlso
       e.Row.Table.Columns.Cast(Of DataColumn)().All(Function(c) Equals(e.Row(c, DataRowVersion.Original), e.Row(c))) Then
      e.Row.AcceptChanges()
    End If
  End Sub

  Private Sub mDataAdapter_RowUpdating(ByVal sender As Object, _
                                       ByVal e As System.Data.OleDb.OleDbRowUpdatingEventArgs) Handles mDataAdapter.RowUpdating

    ' Inserts have their COMPANY, LETTER_ID and UPDATED_BY parameters set here, which replaces
    ' whatever the row held. The id is worked out again now, so a template added by someone else
    ' since Initialise does not take the same id.
    If e.Row.RowState = DataRowState.Added Then
      Dim dataSender As OleDbDataAdapter = CType(sender, OleDbDataAdapter)
      dataSender.InsertCommand.Parameters("Company").Value = FMACompany
      dataSender.InsertCommand.Parameters("LetterId").Value = GetNextLetterId()
      dataSender.InsertCommand.Parameters("UpdatedBy").Value = gApp.CurrentFMAUser.UserID
      ' Stores the id that was actually inserted, so the control now treats the template as an
      ' existing one.
      LetterId = CInt(dataSender.InsertCommand.Parameters("LetterId").Value)
      dataSender = Nothing
    ElseIf e.Row.RowState = DataRowState.Modified Then
      ' Updates only need the user set here, because the key parameters already come from the
      ' row's original values.
      CType(sender, OleDbDataAdapter).UpdateCommand.Parameters("UpdatedBy").Value = gApp.CurrentFMAUser.UserID
    End If

  End Sub
  ''' <summary>
  ''' Returns the next available Letter Id for this Letter Co
  ''' </summary>
  ''' <returns></returns>
  ''' <remarks>If the current Letter ID numbers are consecutive, then the next available Letter ID is the Max plus one.
  ''' However, if any are deleted then the next available is the first gap in the sequence starting from 1.</remarks>
  Private Function GetNextLetterId() As Long
    ' Worked examples with ids in ascending order: 1,2,4 gives 3 (the first gap); 2,3 gives 1;
    ' 1,2,3 gives 4; no rows gives 1. The lookup uses LetterCo.
    Dim dvLIDs As Data.DataView
    Dim drv As Data.DataRowView
    Dim lngNewLetterId As Long = -1

    ' Use the Natural sort order to check for gaps in the series.
    dvLIDs = GetView("SELECT LETTER_ID FROM EUROBS.REMINDER_LETTERS WHERE COMPANY = '" & LetterCo & "' " &
    "ORDER BY LETTER_ID ASC", False)
    ' If no rows then no ID so return 1 for value
    If dvLIDs.Count = 0 Then
      Return 1
    Else  ' Check to see whether any gap between ID's
      For Each drv In dvLIDs
        ' The counter starts at -1, so on the nth row it is n-1 and the expected id is n.
        lngNewLetterId += 1
        ' A stored id above the expected n means n is free.
        If lngNewLetterId + 1 < drv(0) Then
          Return lngNewLetterId + 1
        End If
      Next
      ' No gap in number between 1 and the last index number value, 
      ' so the next id is the row count plus 1.
      Return dvLIDs.Count + 1
    End If

  End Function
  ''' <summary>
  ''' Update the Form Caption whenever the Template name changes
  ''' </summary>
  ''' <param name="sender"></param>
  ''' <param name="e"></param>
  ''' <remarks></remarks>
  Private Sub txtLetterName_TextChanged(sender As Object, e As EventArgs) Handles txtLetterName.TextChanged

    ' Keeps the header caption in step with the name box; only edited templates show the name.
    If mLetterId = -1 Then
      UcTJContlsFormHeader1.CaptionLeft = LGS("litTemplateNew", "New Template", TextSuffixes.tsNone, "", "", False, False, Nothing)
    Else
      UcTJContlsFormHeader1.CaptionLeft = LGS("litTemplateEdit", "Edit Template", TextSuffixes.tsNone, "", "", False, False, Nothing) & " - " & txtLetterName.Text
    End If

  End Sub

  Private Sub txtLetterName_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtLetterName.Validating
    ' Focus cannot leave the name box while the name is a duplicate, and the duplicate message
    ' appears on each attempt.
    If TemplateNameAlreadyExists() Then
      e.Cancel = True
    End If
  End Sub

  ''' <summary>
  ''' Shared by the header and footer boxes to show how many lines are used against
  ''' MaxNarrativeLines.
  ''' </summary>
  Private Sub txtHeaderText_TextChanged(sender As Object, e As EventArgs) Handles txtHeaderText.TextChanged, txtFooterText.TextChanged
    Dim tb As TextBox = CType(sender, TextBox)
    Dim strLinesUsed As String = ""

    With tb
      If .Text.Length = 0 Then
        ' An empty box counts as 0 lines instead of the 1 that GetLineFromCharIndex would give.
        strLinesUsed = LGS("litLinesUsedOfMax", "%1 Lines used out of a Maximum %2", TextSuffixes.tsNone, "0", CStr(MaxNarrativeLines), False, False, Nothing)
      Else
        ' The line count is the line holding the end of the text plus one: "1" CRLF "2" gives 2,
        ' and a trailing CRLF counts one more line.
        strLinesUsed = LGS("litLinesUsedOfMax", "%1 Lines used out of a Maximum %2", TextSuffixes.tsNone, CStr(.GetLineFromCharIndex(.Text.Length) + 1), CStr(MaxNarrativeLines), False, False, Nothing)
      End If
    End With

    ' The target label is picked by control name, so the header box's name must contain "Header"
    ' and the footer box's name must not.
    If tb.Name.Contains("Header") Then
      lblLinesUsedHeaderNarrative.Text = strLinesUsed
    Else
      lblLinesUsedFooterNarrative.Text = strLinesUsed
    End If

  End Sub

  Private Sub btnCopyToNew_Click(sender As Object, e As EventArgs) Handles btnCopyToNew.Click
    RaiseEvent CopyToNewTemplate()
  End Sub

  Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
    ' Used as the help key when the focused control has no Tag.
    Dim strTag As String = "FMADbtrRmdrTemplates"

    If Not Me.ActiveControl.Tag Is Nothing Then
      strTag = CStr(Me.ActiveControl.Tag)
    End If

    ' Help keys go to hlpREMINDER first. Other keys reach the base class only when a real message
    ' is given, so the empty message from the help button never does.
    If Not hlpREMINDER.ProcessCmdKeyForHelp(keyData, Me.ParentForm, strTag, "", gApp.FMADevMode) Then
      If Not msg = Nothing Then
        Return MyBase.ProcessCmdKey(msg, keyData)
      End If
    Else
      Return True
    End If
  End Function

  Private Sub UcTJContlsFormHeader1_HelpClicked() Handles UcTJContlsFormHeader1.HelpClicked

    ' The header's help button reuses the F1 path with an empty message.
    Me.ProcessCmdKey(Nothing, Keys.F1)

  End Sub
End Class
