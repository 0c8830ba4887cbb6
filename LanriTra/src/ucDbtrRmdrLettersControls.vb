''' <summary>
''' Lists the reminder letter templates of one company in a FlexGrid with two header rows, and opens
''' the template editor, the copy dialog and the preview form from its buttons. RefreshLetters is
''' the only loader: it works out which company's templates to read, queries them with an
''' in-progress count, and rebinds the grid. Every action that changes data leads back to it, either
''' directly after a delete or through TemplateClosed and PreviewClosed, which also reselect the
''' letter that was open. Child forms copy the parent form's AccessibleDescription, and FMACompany
''' takes the company from the same place. The grid stays empty until InitialiseControl is called,
''' and New, Edit and Copy From need the control to be hosted on a frmDebtorRemindersControls form.
''' </summary>
Public Class ucDbtrRmdrLettersControls
#Region "Class Variables"

    ''' <summary>
    ''' Backing store of LetterId; both closed handlers reset it to 0 before reloading the grid.
    ''' </summary>
    Dim mintLetterId As Integer = 0

#End Region

#Region "Constants"
    ''' <summary>
    ''' Returned unchanged by RegistryKey; the path is under HKEY_CURRENT_USER, so anything kept
    ''' there is per Windows user.
    ''' </summary>
    Private Const Registry_Key As String = "HKEY_CURRENT_USER\SOFTWARE\ElteFen\FMA Apps\DbtrRmdr\Controls"
#End Region

#Region "Properties"
    Friend Property LetterId() As Integer
        Get
            LetterId = mintLetterId
        End Get
        Set(ByVal value As Integer)
            mintLetterId = value
        End Set
    End Property
    Friend ReadOnly Property RegistryKey As String
        Get
            RegistryKey = Registry_Key
        End Get
    End Property
    ''' <summary>
    ''' Recomputed on every read. Once the control is on a form, the value is the first three
    ''' characters of the parent's AccessibleDescription, so that description must hold at least
    ''' three characters or Substring throws. Without a parent form it falls back to the company
    ''' configured for the REMINDER function.
    ''' </summary>
    Friend ReadOnly Property FMACompany As String
        Get
            If Me.ParentForm Is Nothing Then
                FMACompany = FMAClient_Interface.GetFMACompanyForFMAFunction("REMINDER")
            Else
                FMACompany = Me.ParentForm.AccessibleDescription.Substring(0, 3)
            End If
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Captions come from LGS and replace the designer text; %1 becomes vbCrLf, so the four
    ''' template buttons show two-line captions such as "Edit" over "Template".
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' set the language captions for this form
        btnEditTemplate.Text = LGS("cmdEditTemplate", "Edit%1Template", , vbCrLf)
        btnNewTemplate.Text = LGS("cmdNewTemplate", "New%1Template", , vbCrLf)
        btnDeleteTemplate.Text = LGS("cmdDeleteTemplate", "Delete%1Template", , vbCrLf)
        btnPreviewTemplate.Text = LGS("cmdPreviewTemplate", "Preview%1Template", , vbCrLf)
        btnCopyFrom.Text = LGS("cmdCopyFrom", "Copy From")
        ' The designer leaves the header's Help button off; it is switched on here, and
        ' HelpClicked routes it to the F1 handling in ProcessCmdKey.
        With ucTJContlsFormHeader
            .HelpButton = True
            .HelpToolTip = LGS("litHelpFormSuffix", "Help")
            .CaptionLeft = LGS("litReminderLetters", "Reminder Letters")
            .CaptionRight = LGS("litTemplatesLibrary", "Templates Library")
        End With
    End Sub
    ''' <summary>
    ''' Entry point for the host form; nothing loads the grid before this call.
    ''' </summary>
    Friend Sub InitialiseControl()
        RefreshLetters()
    End Sub
    ''' <summary>
    ''' Reloads the whole grid from the database. It resolves the source company, builds and adapts
    ''' the SQL to the host, translates text on HP-UX, binds the DataView and then relabels, hides
    ''' and stripes the columns. The cursor is reset at the end whether or not loading failed.
    ''' </summary>
    Private Sub RefreshLetters(Optional LeaveInBackground As Boolean = False)
        Dim strSQL As String = ""
        Dim l As C1.Win.C1FlexGrid.CellRange = New C1.Win.C1FlexGrid.CellRange
        Dim sL_DB_Co As String

        ' By default templates are read from FMACompany. If ESPPAR has a key whose characters 2 to
        ' 10 are the company followed by 'T1  TR' (for company ABC the compared text is "ABCT1
        ' TR"), templates are read from the company in the first three characters of that row's
        ' PAR_DATA. In that case every maintenance button except Preview is hidden, and nothing in
        ' this class shows them again.
        sL_DB_Co = FMACompany
        If modDatabase.GetField(modDatabase.SQLSpecificDB("SELECT count(PAR_DATA) Co FROM EUROBS.ESPPAR WHERE SUBSTR(PAR_DBKEY,2,9) = '" & FMACompany & "T1  TR'")) > 0 Then
            sL_DB_Co = modDatabase.GetField(modDatabase.SQLSpecificDB("SELECT SUBSTR(PAR_DATA,1,3) Co FROM EUROBS.ESPPAR WHERE SUBSTR(PAR_DBKEY,2,9) = '" & FMACompany & "T1  TR'"))
            btnDeleteTemplate.Visible = False
            btnEditTemplate.Visible = False
            btnNewTemplate.Visible = False
            btnCopyFrom.Visible = False
        End If
        Try
            'In the unlikely event that a reminder is in progress for a transfer account a reminder will be
            '  produced for each company where reminders are in progress for the same letter sent to 2 
            '  companies.
            ' Selected at date for the in progress letter is not required as that will be the date of 
            '  the account transfer.
            strSQL = "SELECT LETTER_NAME, COMPANY, LETTER_ID, IN_PROGRESS, CASE WHEN IN_PROGRESS > 0 THEN '" & LGS("litInProgress", "In Progress") & "' ELSE '' END LETTER_STATUS, SELECTED_AT, SELECTED_BY, PRODUCED_AT, PRODUCED_BY, HEADER_TEXT, FOOTER_TEXT FROM " &
                     "( SELECT COMPANY, LETTER_NAME, LETTER_ID, (SELECT COUNT(*) FROM EUROBS.ESPG04D WHERE SUBSTR(G04_DBKEY,1,3) = '" & FMACompany & "' AND REM_LETTER = LETTER_ID) IN_PROGRESS, SELECTED_BY, SELECTED_AT, PRODUCED_BY, PRODUCED_AT, HEADER_TEXT, FOOTER_TEXT FROM EUROBS.REMINDER_LETTERS WHERE COMPANY='" & sL_DB_Co & "') rl"
            ' Replace changes every occurrence, so both SUBSTR calls in the query become SUBSTRING
            ' for Windows-hosted databases.
            If gApp.HostType = modAppPublic.HostTypes.HOST_WINDOWS Then
                strSQL = Replace(strSQL, "SUBSTR", "SUBSTRING")
            End If

            Dim iData As DataView
            iData = GetView(strSQL)

            Application.DoEvents()

            Dim iRows As Integer
            Dim iCols As Integer
            Dim sColName As String

            ' The DataView rows are edited in place, so on HP-UX hosts the translated names and
            ' users are what the sort and the grid see; all other columns are left as read.
            For iRows = 0 To iData.Count - 1
                For iCols = 0 To iData.Table.Columns.Count - 1
                    sColName = iData.Table.Columns(iCols).ColumnName

                    Select Case sColName
                        Case "LETTER_NAME", "SELECTED_BY", "PRODUCED_BY"
                            If gApp.HostType = modAppPublic.HostTypes.HOST_HPUX Then
                                iData(iRows).Item(iCols) = GetCharTrans(iData(iRows).Item(iCols).ToString)
                            End If
                        Case Else
                    End Select
                Next iCols
            Next iRows

            Application.DoEvents()

            ' Sorting happens after translation, so the order follows the translated letter names.
            iData.Sort = "LETTER_NAME"

            Application.DoEvents()

            With fgLetters
                ' Redraw stays off during the rebind and relabelling to avoid repainting each
                ' step; clearing styles drops the row stripes left by the previous load.
                .Redraw = False
                .Clear(C1.Win.C1FlexGrid.ClearFlags.Style)
                .DataSource = iData
                Application.DoEvents()
                ' Header rows 0 and 1 may merge. Name and Status get the same text in both rows,
                ' so each shows as one tall cell. The date and user pairs get "Date"/"User" in row
                ' 1 and one shared caption across both columns in row 0.
                .Rows(0).AllowMerging = True
                .Rows(1).AllowMerging = True
                For iCols = 0 To .Cols.Count - 1
                    Select Case UCase(.Cols(iCols).Name)
                        Case "LETTER_NAME"
                            .Cols(iCols).AllowMerging = True
                            l = .GetCellRange(0, iCols, 1, iCols)
                            l.Data = LGS("litTemplateName", "Template Name")
                        Case "LETTER_STATUS"
                            .Cols(iCols).AllowMerging = True
                            l = .GetCellRange(0, iCols, 1, iCols)
                            l.Data = LGS("litStatus", "Status")
                        Case "SELECTED_AT"
                            .Cols(iCols).AllowMerging = True
                            l = .GetCellRange(1, iCols)
                            l.Data = LGS("litDate", "Date")
                        Case "SELECTED_BY"
                            .Cols(iCols).AllowMerging = True
                            l = .GetCellRange(1, iCols)
                            l.Data = LGS("litUser", "User")
                            ' This relies on SELECTED_AT being the column directly left of
                            ' SELECTED_BY, as the SELECT list orders them. If SELECTED_BY is
                            ' column 6, the caption range is row 0, columns 5 to 6.
                            l = .GetCellRange(0, iCols - 1, 0, iCols)
                            l.Data = LGS("litLastSelected", "Last Selected")
                            l.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                        Case "PRODUCED_AT"
                            .Cols(iCols).AllowMerging = True
                            l = .GetCellRange(1, iCols)
                            l.Data = LGS("litDate", "Date")
                        Case "PRODUCED_BY"
                            .Cols(iCols).AllowMerging = True
                            l = .GetCellRange(1, iCols)
                            l.Data = LGS("litUser", "User")
                            ' Same pairing as above, with PRODUCED_AT directly left of
                            ' PRODUCED_BY.
                            l = .GetCellRange(0, iCols - 1, 0, iCols)
                            l.Data = LGS("litLastProduced", "Last Produced")
                            l.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                        Case Else
                            ' Hidden columns stay bound, so the Edit, Preview, Delete and closed
                            ' handlers can still read LETTER_ID and COMPANY by name from the
                            ' selected row.
                            .Cols(iCols).Visible = False
                    End Select
                Next

                .AutoSizeCols()

                ' With data, the first column of every second data row from the first one (rows 2,
                ' 4, 6, …) gets the "altFrozen" background, and the first data row is selected.
                ' With no data the selection moves to row 0, which the button handlers treat as no
                ' selection.
                If .Rows.Count > .Rows.Fixed Then
                    Dim s As C1.Win.C1FlexGrid.CellStyle = .Styles.Add("altFrozen")
                    s.BackColor = Color.FromArgb(213, 255, 200)
                    Dim iRow As Integer
                    For iRow = .Rows.Fixed To .Rows.Count - 1 Step 2
                        .SetCellStyle(iRow, 0, s)
                    Next
                    .Select(.Rows.Fixed, 0)
                    .Enabled = True
                Else
                    .Select(0, 0)
                    .Enabled = False
                End If

                ' Scrolls the selected cell into view before repainting.
                .ShowCell(.Row, .Col)
                .Redraw = True

            End With
            Application.DoEvents()
        Catch oErr As Exception
            fgLetters.Redraw = True
            ' Load errors are shown to the user and traced; the grid keeps whatever it held before
            ' the failure.
            MsgBoxTJ("An Error Occurred whilst loading Letters." & vbNewLine & vbNewLine & oErr.Message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, "", Err.Number, Err.Description)
            gTrace.TraceException(oErr)
        End Try
        Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' The button is disabled while the handler runs. Any open template editor, whatever letter it
    ''' holds, is restored and focused instead of a new one being created. The GoTo skips creation
    ''' but still re-enables the button.
    ''' </summary>
    Private Sub btnNewLetterFormat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewTemplate.Click
        sender.Enabled = False

        For Each oFrm As Form In Application.OpenForms
            If oFrm.Name.Equals("frmDebtorRemindersTemplates") Then
                If oFrm.WindowState = FormWindowState.Minimized Then oFrm.WindowState = FormWindowState.Normal
                oFrm.Focus()
                GoTo Button1_Exit
            End If
        Next

        Dim frmLetterProduction As New frmDebtorRemindersTemplates
        'store the LegalEntity_Code_InternalBankingFunction in the accessible description of the form so that this can be used
        '  for filtering in the amendable list.
        frmLetterProduction.AccessibleDescription = ParentForm.AccessibleDescription
        frmLetterProduction.Text = ParentForm.Text

        SetFormCaptionsTJ5(frmLetterProduction, frmLetterProduction.ucRmdrLtrsParameters.UcTJContlsFormHeader1,
                            LGS("litReminderLetters", "Reminder Letters"), LGS("litTemplates", "Templates"), FMACompany)


        SetStatusStripFMA(frmLetterProduction.stsInfo, DirectCast(ParentForm, frmDebtorRemindersControls).FMAMenuNumber, 0)
        ' LetterId -1 asks the editor for a new template in the current company; TemplateClosed
        ' reloads the list when it closes.
        frmLetterProduction.LetterId = -1
        frmLetterProduction.LetterCo = FMACompany
        AddHandler frmLetterProduction.FormClosed, AddressOf TemplateClosed
        frmLetterProduction.Show(Me)
Button1_Exit:
        sender.Enabled = True
    End Sub

    ''' <summary>
    ''' Acts only when a data row is selected. The letter id and company come from the hidden
    ''' columns, and an editor already open for that same id and company is brought forward instead
    ''' of opening a second one.
    ''' </summary>
    Private Sub btnEditTemplate_Click(sender As Object, e As EventArgs) Handles btnEditTemplate.Click
        Dim iLetterId As Integer
        Dim sCompany As String

        DirectCast(sender, Button).Enabled = False

        With fgLetters
            If .Row >= .Rows.Fixed AndAlso .Row <= .Rows.Count - 1 Then
                iLetterId = CInt(.Rows(.Row)("LETTER_ID"))
                sCompany = CStr(.Rows(.Row)("COMPANY"))
                For Each oFrm As Form In Application.OpenForms
                    If oFrm.Name.Equals("frmDebtorRemindersTemplates") AndAlso (CType(oFrm, frmDebtorRemindersTemplates).LetterId = iLetterId And CType(oFrm, frmDebtorRemindersTemplates).LetterCo = sCompany) Then
                        If oFrm.WindowState = FormWindowState.Minimized Then oFrm.WindowState = FormWindowState.Normal
                        oFrm.Focus()
                        GoTo Button1_Exit
                    End If
                Next
                Dim frmLetterProduction As New frmDebtorRemindersTemplates
                'store the LegalEntity_Code_InternalBankingFunction in the accessible description of the form so that this can be used
                '  for filtering in the amendable list.
                frmLetterProduction.AccessibleDescription = ParentForm.AccessibleDescription
                frmLetterProduction.Text = ParentForm.Text

                SetFormCaptionsTJ5(frmLetterProduction, frmLetterProduction.ucRmdrLtrsParameters.UcTJContlsFormHeader1,
                                    LGS("litReminderLetters", "Reminder Letters"), LGS("litTemplates", "Templates"), FMACompany)

                SetStatusStripFMA(frmLetterProduction.stsInfo, DirectCast(ParentForm, frmDebtorRemindersControls).FMAMenuNumber, 0)
                frmLetterProduction.LetterId = iLetterId
                frmLetterProduction.LetterCo = sCompany
                AddHandler frmLetterProduction.FormClosed, AddressOf TemplateClosed
                ' Lets the editor start a copy of the letter it shows; CopyToNewTemplate opens
                ' that copy in a separate editor.
                AddHandler frmLetterProduction.CopyToNewTemplate, AddressOf CopyToNewTemplate
                frmLetterProduction.Show(Me)
            End If
Button1_Exit:
            DirectCast(sender, Button).Enabled = True
        End With

    End Sub

    ''' <summary>
    ''' The id is read from the closed form before RefreshLetters rebinds the grid. FindRow then
    ''' searches the LETTER_ID column from row 0 for a full match, wrapping round, so the same
    ''' letter is reselected. If the letter is no longer listed, FindRow returns -1.
    ''' </summary>
    Private Sub TemplateClosed(sender As Object, e As FormClosedEventArgs)
        Dim iLetterId As Integer

        iLetterId = DirectCast(sender, frmDebtorRemindersTemplates).LetterId
        LetterId = 0
        RefreshLetters(True)
        With fgLetters
            .Row = .FindRow(iLetterId, 0, .Cols("LETTER_ID").Index, False, True, True)
        End With
    End Sub
    ''' <summary>
    ''' Raised by the editor or the copy dialog. It always opens a new editor (LetterId -1) for the
    ''' current company, seeded from the source letter and company. strLetterId must be numeric for
    ''' CInt.
    ''' </summary>
    Private Sub CopyToNewTemplate(ByRef strCompany As String, ByVal strLetterId As String)
        Dim frmLetterProduction As New frmDebtorRemindersTemplates
        'store the LegalEntity_Code_InternalBankingFunction in the accessible description of the form so that this can be used
        '  for filtering in the amendable list.
        frmLetterProduction.AccessibleDescription = ParentForm.AccessibleDescription
        frmLetterProduction.Text = ParentForm.Text

        SetFormCaptionsTJ5(frmLetterProduction, frmLetterProduction.ucRmdrLtrsParameters.UcTJContlsFormHeader1,
                          LGS("litReminderLetters", "Reminder Letters"), LGS("litTemplates", "Templates"), FMACompany)

        SetStatusStripFMA(frmLetterProduction.stsInfo, DirectCast(ParentForm, frmDebtorRemindersControls).FMAMenuNumber, 0)
        frmLetterProduction.LetterId = -1
        frmLetterProduction.LetterCo = FMACompany
        frmLetterProduction.CopyFromLetterId = CInt(strLetterId)
        frmLetterProduction.CopyFromLetterCo = strCompany
        AddHandler frmLetterProduction.FormClosed, AddressOf TemplateClosed
        frmLetterProduction.Show(Me)
    End Sub
    ''' <summary>
    ''' Mirrors TemplateClosed for preview windows, so changes made while previewing show up in the
    ''' list.
    ''' </summary>
    Private Sub PreviewClosed(sender As Object, e As FormClosedEventArgs)
        Dim iLetterId As Integer

        iLetterId = DirectCast(sender, frmDbtrRmdrLettersPreview).LetterId
        LetterId = 0
        RefreshLetters(True)
        With fgLetters
            .Row = .FindRow(iLetterId, 0, .Cols("LETTER_ID").Index, False, True, True)
        End With
    End Sub
    ''' <summary>
    ''' The reuse check also requires Account to be Nothing, so a preview tied to a specific account
    ''' is never taken over for this template-only preview.
    ''' </summary>
    Private Sub btnPreviewTemplate_Click(sender As Object, e As EventArgs) Handles btnPreviewTemplate.Click
        Dim iLetterId As Integer
        Dim sCompany As String
        Dim frmReminderPreview As frmDbtrRmdrLettersPreview

        DirectCast(sender, Button).Enabled = False

        With fgLetters
            If .Row >= .Rows.Fixed AndAlso .Row <= .Rows.Count - 1 Then
                iLetterId = CInt(.Rows(.Row)("LETTER_ID"))
                sCompany = CStr(.Rows(.Row)("COMPANY"))
                For Each oFrm As Form In Application.OpenForms
                    If oFrm.Name.Equals("frmDbtrRmdrLettersPreview") AndAlso (CType(oFrm, frmDbtrRmdrLettersPreview).LetterId = iLetterId And CType(oFrm, frmDbtrRmdrLettersPreview).LetterCo = sCompany) AndAlso CType(oFrm, frmDbtrRmdrLettersPreview).Account Is Nothing Then
                        If oFrm.WindowState = FormWindowState.Minimized Then oFrm.WindowState = FormWindowState.Normal
                        oFrm.Focus()
                        GoTo Button1_Exit
                    End If
                Next
                frmReminderPreview = New frmDbtrRmdrLettersPreview
                'store the LegalEntity_Code_InternalBankingFunction in the accessible description of the form so that this can be used
                '  for filtering in the amendable list.
                frmReminderPreview.AccessibleDescription = ParentForm.AccessibleDescription
                frmReminderPreview.LetterId = iLetterId
                frmReminderPreview.LetterCo = sCompany
                AddHandler frmReminderPreview.FormClosed, AddressOf PreviewClosed
                frmReminderPreview.Show(Me)
            End If
Button1_Exit:
            DirectCast(sender, Button).Enabled = True
        End With
    End Sub
    ''' <summary>
    ''' Deletion is refused while any ESPG04D row in this company still uses the letter. The same
    ''' check covers every company whose ESPPAR 'T1  TR' row points at this company, which is the
    ''' reverse of the mapping in RefreshLetters.
    ''' </summary>
    Private Sub btnDeleteTemplate_Click(sender As Object, e As EventArgs) Handles btnDeleteTemplate.Click
        With fgLetters
            If .Row >= .Rows.Fixed AndAlso .Row <= .Rows.Count - 1 Then
                Dim sSql As String
                Dim cnn As OleDb.OleDbConnection
                Dim trans As OleDb.OleDbTransaction
                Dim oCompanyView As DataView
                ' For example, if XYZ's ESPPAR row names ABC in PAR_DATA, deleting from ABC checks
                ' letters in progress for both ABC and XYZ.
                If GetField(SQLSpecificDB("SELECT COUNT(*) FROM EUROBS.ESPG04D WHERE SUBSTR(G04_DBKEY,1,3) IN ('" & FMACompany & "', (SELECT SUBSTR(PAR_DBKEY,2,3) FROM EUROBS.ESPPAR WHERE SUBSTR(PAR_DBKEY,5,6) = 'T1  TR' AND SUBSTR(PAR_DATA,1,3) = '" & FMACompany & "')) AND REM_LETTER = " & .Rows(.Row)("LETTER_ID"))) > 0 Then
                    oCompanyView = GetView(SQLSpecificDB("SELECT DISTINCT SUBSTR(G04_DBKEY,1,3) FROM EUROBS.ESPG04D WHERE SUBSTR(G04_DBKEY,1,3) IN ('" & FMACompany & "', (SELECT SUBSTR(PAR_DBKEY,2,3) FROM EUROBS.ESPPAR WHERE SUBSTR(PAR_DBKEY,5,6) = 'T1  TR' AND SUBSTR(PAR_DATA,1,3) = '" & FMACompany & "')) AND REM_LETTER = " & .Rows(.Row)("LETTER_ID")))
                    Dim sComp As String = ""
                    Dim oCompRow As DataRowView
                    For Each oCompRow In oCompanyView
                        If sComp.Length > 0 Then
                            sComp = sComp & vbNewLine
                        End If
                        sComp = sComp & oCompRow(0).ToString
                    Next
                    ' The company list is added only when it is not exactly the current company.
                    ' If only ABC has letters, the short message is shown; with ABC and XYZ, both
                    ' codes follow on separate lines.
                    MsgBoxTJ(LGS("msgTemplateInProgressCannotBeDeleted", "A Template with Letters in Progress cannot be Deleted.") & If(sComp.Equals(FMACompany), "", vbNewLine & LGS("msgTemplateInProgressInCompanies", "This Template has Letters in Progress in the following Company/Companies:") & vbNewLine & sComp), , MessageBoxIcon.Exclamation)
                Else
                    ' Answering No leaves everything unchanged; only Yes reaches the delete
                    ' branch.
                    If MsgBoxTJ(LGS("msgDeleteConfirm", "Are you sure that you want to delete %1 ?", , LGS("litTemplate", "Template") & " - """ & .Rows(.Row)("letter_name").ToString.Trim & """"), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    Else
                        ' Both deletes run on their own connection inside one transaction:
                        ' selections first, then the letter, both filtered by FMACompany. Any
                        ' exception rolls both back and is shown to the user, and the grid is
                        ' refreshed either way.
                        cnn = New OleDb.OleDbConnection(ConnectionString)
                        cnn.Open()
                        trans = cnn.BeginTransaction
                        Try
                            ExecuteSQL("DELETE FROM EUROBS.REMINDER_SELECTIONS WHERE COMPANY = '" & FMACompany & "' AND LETTER_ID = " & .Rows(.Row)("LETTER_ID"), , cnn, trans)
                            ExecuteSQL("DELETE FROM EUROBS.REMINDER_LETTERS WHERE COMPANY = '" & FMACompany & "' AND LETTER_ID = " & .Rows(.Row)("LETTER_ID").ToString.Trim, , cnn, trans)
                            trans.Commit()
                        Catch ex As Exception
                            trans.Rollback()
                            MsgBoxTJ("An Error Occurred whilst deleting the Template." & vbNewLine & vbNewLine & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, "", Err.Number, Err.Description)
                            gTrace.TraceException(ex)
                        End Try
                        cnn.Close()
                        RefreshLetters()
                    End If
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Only one copy dialog is kept open. The dialog has no FormClosed handler here; its
    ''' CopyToNewTemplate event opens an editor, and the grid refreshes when that editor closes.
    ''' </summary>
    Private Sub btnCopyFrom_Click(sender As Object, e As EventArgs) Handles btnCopyFrom.Click
        sender.Enabled = False

        For Each oFrm As Form In Application.OpenForms
            If oFrm.Name.Equals("frmDebtorRemindersCopyTemplate") Then
                If oFrm.WindowState = FormWindowState.Minimized Then oFrm.WindowState = FormWindowState.Normal
                oFrm.Focus()
                GoTo Button1_Exit
            End If
        Next

        Dim oFrmTemplateCopy As New frmDebtorRemindersCopyTemplate
        'store the LegalEntity_Code_InternalBankingFunction in the accessible description of the form so that this can be used
        '  for filtering in the amendable list.
        oFrmTemplateCopy.AccessibleDescription = ParentForm.AccessibleDescription
        oFrmTemplateCopy.Text = ParentForm.Text

        SetFormCaptionsTJ5(oFrmTemplateCopy, oFrmTemplateCopy.UcDbtrRmdrLettersCopyTemplate1.UcTJContlsFormHeader,
                LGS("litReminderLetters", "Reminder Letters"), LGS("litTemplateCopy", "Copy Template"), FMACompany)

        SetStatusStripFMA(oFrmTemplateCopy.stsInfo, DirectCast(ParentForm, frmDebtorRemindersControls).FMAMenuNumber, 0)
        AddHandler oFrmTemplateCopy.CopyToNewTemplate, AddressOf CopyToNewTemplate
        oFrmTemplateCopy.Show(Me)
Button1_Exit:
        sender.Enabled = True

    End Sub
#Region "Help"
    ''' <summary>
    ''' The help handler sees each key first. Keys it does not take are passed to the base class,
    ''' which supplies the result; for handled keys the function returns True.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        If Not hlpREMINDER.ProcessCmdKeyForHelp(keyData, Me.ParentForm, "FMADbtrRmdrControl", "", gApp.FMADevMode) Then
            ' Message is a structure, so this compares it with its default value; the synthetic F1
            ' from the header button never reaches the base class.
            If msg <> Nothing Then
                ProcessCmdKey = MyBase.ProcessCmdKey(msg, keyData)
            End If
        Else
            ProcessCmdKey = True
        End If

    End Function
    ''' <summary>
    ''' The header Help button behaves exactly like pressing F1 on the control.
    ''' </summary>
    Private Sub ucTJContlsFormHeader_HelpClicked() Handles ucTJContlsFormHeader.HelpClicked
        ProcessCmdKey(Nothing, Keys.F1)
    End Sub

#End Region


End Class
