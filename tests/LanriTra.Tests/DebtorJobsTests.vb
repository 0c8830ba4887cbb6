' Drives the LanriTra applications the way the host does. Each test starts a host form and sends
' function codes such as DEBTORIM, EVENTLOG, USERSFMA, REMINDER and DEBSTATE through SendCode. It
' then reads what came out: the host's log text, the screens and grids that opened, rows in the
' EUROBS and LOGS tables, or e-mail drafts written as .eml files under the folder named by
' COMSERVERS_OUTLOOK_DIR. Template 9 is deleted before every insert, and a test that rewrites
' invoice 102's due date writes the seed's value back in its Finally block. The "gApp" collection
' keeps these tests from running in parallel with DatabaseTests, which replaces modAppPublic.gApp.
Imports LanriTra

''' <summary>
''' The debtor jobs (statements, debtor item matching, reminder letters), the event log and user
''' list enquiries, and the interface's start, status and end: the host starts each through the
''' program's own entry points against the database stand-in (company 001, debtor 2000060 with two
''' open invoices).
''' </summary>
<Collection("gApp")>
Public Class DebtorJobsTests

    ''' <summary>The database keys of the seed's debtors 2000060 to 2000090, as an SQL list.</summary>
    Private Const Debtors As String = "('001200006000', '001200007000', '001200008000', '001200009000')"

    ''' <summary>What the host has written to its log (replies, SendDataToFMA, AccessTerminalStream).</summary>
    Private Shared Function HostLog(host As FMAClient.frmFMAClient) As String
        ' Looks only at the host's direct child controls, and Single throws unless exactly one of
        ' them is a multiline TextBox, so a second log box would fail every caller rather than
        ' pick one.
        Return host.Controls.OfType(Of TextBox)().Single(Function(t) t.Multiline).Text
    End Function

    <Fact>
    Public Sub DebtorItemMatchingSendsTheOpenItemsToTheTerminal()
        Dim host = StartHost()
        Try
            ' A reply of "1" is taken as the job's success; the log is read only after SendCode
            ' returns, so the stream the job sent is already in it.
            Assert.Equal("1", host.SendCode("DEBTORIM2000060"))
            Dim sent As String = HostLog(host)
            Assert.Contains("AccessTerminalStream", sent)
            Assert.Contains("Debtor Example GmbH", sent)
            Assert.Contains("Invoice 101", sent)
            Assert.Contains("Invoice 102", sent)
        Finally
            CloseHost(host)
        End Try
    End Sub

    <Fact>
    Public Sub DebtorItemMatchingSendsAnInvoiceWithoutDueDateWhole()
        Dim host = StartHost()
        Try
            host.SendCode("CHISTC")
            ' Voucher group RL's menu runs the invoicing program, so its vouchers are invoices with days late;
            ' invoice 102's due date is stored as zeros, so the query gives no DUE_DATE.
            modDatabase.ExecuteSQL("INSERT INTO EUROBS.ESPPAR (PAR_DBKEY, PAR_DATA) VALUES ('000181 RL', '   CBOOKI')")
            ' Keeps characters 1 to 18, puts six zeros in characters 19 to 24 where the due date
            ' is held, and keeps everything from character 25 on, so the row keeps its length.
            modDatabase.ExecuteSQL("UPDATE EUROBS.ESPG04D SET G04_DATA_1 = CONCAT(SUBSTR(G04_DATA_1, 1, 18), '000000', SUBSTR(G04_DATA_1, 25)) WHERE G04_DBKEY = '0012000060RL000102'")
            Assert.Equal("1", host.SendCode("DEBTORIM2000060"))
            ' Its row is written to its end: the text column after the days late.
            Assert.Contains("Invoice 102", HostLog(host))
        Finally
            modDatabase.ExecuteSQL("DELETE FROM EUROBS.ESPPAR WHERE PAR_DBKEY = '000181 RL'")
            ' Writes back the seed's due date, the same value the reminder test restores, so later
            ' tests again see invoice 102 with a due date.
            modDatabase.ExecuteSQL("UPDATE EUROBS.ESPG04D SET G04_DATA_1 = CONCAT(SUBSTR(G04_DATA_1, 1, 18), 'C60331', SUBSTR(G04_DATA_1, 25)) WHERE G04_DBKEY = '0012000060RL000102'")
            CloseHost(host)
        End Try
    End Sub

    <Fact>
    Public Sub InitialiseRunsTheApplicationsAndQuitClosesTheirWindows()
        Dim host = StartHost()
        Try
            host.SendCode("EVENTLOG")
            host.SendCode("USERSFMA")
            Dim apps As FMAClient_Interface = host.FMAApps
            Assert.True(apps.IsRunning)
            ' Its screens are open, so the host's idle timer leaves the applications running.
            Assert.True(apps.IsActive)
            Dim screen As Form = WaitFor(Of ucEventLogEnq)().ParentForm
            Assert.Contains(screen.Text, apps.ActiveFormsList)
            ' Initialise logged the applications' version row for the session: LanriTra's name and version.
            Dim appsVersion As Version = GetType(FMAClient_Interface).Assembly.GetName().Version
            Assert.NotEqual("0", modDatabase.GetField("SELECT COUNT(*) FROM LOGS.EVENTS WHERE SESSION_NO = '1' AND PROGNAME = 'APPS' AND DATA LIKE 'LanriTra-% " & appsVersion.Major & "." & appsVersion.Minor & "." & appsVersion.Revision & "'"))
        Finally
            CloseHost(host)
        End Try
        ' These checks come after Finally, so they run only if the body passed, and they test what
        ' CloseHost left behind: no event log or user list window and no application object.
        Assert.Empty(Application.OpenForms.OfType(Of frmFMAEventsLogEnquiry)())
        Assert.Empty(Application.OpenForms.OfType(Of frmFMAUsers)())
        Assert.Null(modAppPublic.gApp)
    End Sub

    <Fact>
    Public Sub ReminderLettersOpenInOneCompanyAreRefusedInAnother()
        Dim host = StartHost()
        Dim refusal As String = Nothing
        Try
            host.SendCode("REMINDER")
            Assert.NotNull(WaitFor(Of frmDebtorRemindersSelection)())
            Assert.True(CBool(FMAClient_Interface.FMAFunctionHasOpenForms("REMINDER")))

            ' The user switches the host to company 002; the box that refuses is answered.
            host.Controls.Find("txtCompany", True).Single().Text = "002"
            ' The answer is set up before the second REMINDER because the refusing message box is
            ' modal and SendCode would not return while it stays open; the callback keeps its text
            ' for the assertion after CloseHost.
            AnswerNextMessageBox(DialogResult.OK, Sub(text) refusal = text)
            host.SendCode("REMINDER")
        Finally
            CloseHost(host)
        End Try
        ' If no box appeared, refusal stays Nothing and this assertion fails rather than passing
        ' silently.
        Assert.StartsWith("Reminder Letters is not available in another Company whilst it remains open in 001", refusal)
    End Sub

    <Fact>
    Public Sub EventLogSearchListsTheEventsOfTheChosenFunction()
        Dim host = StartHost()
        Try
            host.SendCode("DEBTORIM2000060")
            host.SendCode("EVENTLOG")
            Dim enquiry = WaitFor(Of ucEventLogEnq)()
            ' The search text is lower case while the logged DATA is upper case, so this passes
            ' only if the enquiry's search ignores case.
            enquiry.txtData.Text = "debtorim"
            enquiry.btnRefresh.PerformClick()
            Dim rows As DataView = CType(enquiry.fgData.DataSource, DataView)
            ' Start and end of the item matching just sent, today, newest first.
            Assert.True(rows.Count >= 2)
            Assert.All(rows.Cast(Of DataRowView)(), Sub(r) Assert.Equal("DEBTORIM", CStr(r("DATA")).Trim()))
            Assert.Equal(Today, CDate(rows(0)("UPDATED_AT")).Date)
            Assert.True(enquiry.btnExport.Enabled)
        Finally
            CloseHost(host)
        End Try
    End Sub

    <Fact>
    Public Sub UserListShowsTheUsersTheHostAdded()
        Dim host = StartHost()
        Try
            host.SendCode("CHISTC")
            ' The date is given as day, month and year, so "170326" is 17 March 2026, which the
            ' grid's third column must show.
            host.FMAApps.AddUserToList("TS2", "Second User", "", "7", "170326", "081500", "FMACLIENT", "second", "FMA", "2")
            host.SendCode("USERSFMA")
            Dim grid As C1.Win.C1FlexGrid.C1FlexGrid = Application.OpenForms.OfType(Of frmFMAUsers)().Single().fgData
            ' The host's own user (Initialise), then the one added; the heading row first.
            Assert.Equal(3, grid.Rows.Count)
            Assert.Equal("TST", grid(1, 0))
            Assert.Equal("Second User", grid(2, 1))
            Assert.StartsWith(New Date(2026, 3, 17).ToShortDateString(), CStr(grid(2, 2)))
        Finally
            CloseHost(host)
        End Try
    End Sub

    ''' <summary>Pumps messages until the condition holds or 60 seconds pass.</summary>
    Private Shared Function WaitUntil(condition As Func(Of Boolean)) As Boolean
        ' The condition is checked before the clock, so a condition that already holds returns at
        ' once; on timeout it returns False rather than throwing, which is why callers wrap it in
        ' Assert.True.
        Dim until As Date = Now.AddSeconds(60)
        Do Until condition()
            If Now > until Then Return False
            ' DoEvents runs queued window messages on the test thread so screens it owns can
            ' update while it waits; the sleep keeps the loop from spinning.
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        Loop
        Return True
    End Function

    ''' <summary>The company's statement controls: statements e-mailed, subject with the account.</summary>
    Private Shared Sub SetStatementControls()
        ' Removing company 001's row first leaves the insert below as its only statement control
        ' row.
        modDatabase.ExecuteSQL("DELETE FROM EUROBS.STMT_CONTROL WHERE COMPANY = '001'")
        ' ALLOW_AUTO_EMAIL is 1 and the subject ends in #, which the run replaces with the
        ' account: for 2000060 the subject reads "Statement Account 2.000060".
        modDatabase.ExecuteSQL("INSERT INTO EUROBS.STMT_CONTROL (COMPANY, BOOK_DATES, OVERDUE_MARKER, PRINT_LETTERHEADS, INCLUDE_PRINTED_ON_DATE, PRINT_ODUE_SMRY, INCLUDE_AS_AT_DATE, HEADER_TEXT, PRINT_ODUE_SMRY_HOME_CURR, ALLOW_ACCOUNT_BALANCE, ACCOUNT_BALANCE, ALLOW_AUTO_EMAIL, EMAIL_SUBJECT, EMAIL_MESSAGE, UPDATED_BY) " &
                               "VALUES ('001', 1, '!', 0, 1, 1, 1, 'Payment is due within 30 days.', 0, 0, 0, 1, 'Statement Account #', 'Your statement is attached.', 'TST')")
    End Sub

    ''' <summary>The text of the PDF an e-mail carries (poppler's pdftotext).</summary>
    Private Shared Function AttachedPdfText(message As String) As String
        ' Finds the first attachment header, then the blank line after it; adding 4 skips the two
        ' CR LF pairs, so body starts at the base64 text.
        Dim body As String = message.Substring(message.IndexOf(vbCrLf & vbCrLf, message.IndexOf("Content-Disposition: attachment")) + 4)
        Dim pdf As String = Path.GetTempFileName
        ' Base64 never contains a hyphen, so the first "--" is the MIME boundary that ends the
        ' data; Trim drops the line break before it.
        File.WriteAllBytes(pdf, Convert.FromBase64String(body.Substring(0, body.IndexOf("--")).Trim))
        Dim info As New ProcessStartInfo("pdftotext", pdf & " -") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using p As Process = Process.Start(info)
            ' Output is read to its end before WaitForExit, so a large PDF's text cannot fill the
            ' pipe and leave both processes waiting.
            AttachedPdfText = p.StandardOutput.ReadToEnd
            p.WaitForExit()
        End Using
        File.Delete(pdf)
    End Function

    <Fact>
    Public Sub StatementRunEmailsTheDebtorsStatementAsPdf()
        ' A fresh folder per run, named with the GUID's 32 hex digits, so drafts from earlier runs
        ' are never counted.
        Dim mailFolder As String = Path.Combine(Path.GetTempPath(), "DebtorJobsTests-" & Guid.NewGuid().ToString("N"))
        Dim savedPdf As String = Path.Combine(mailFolder, "Statement 2000060.pdf")
        ' Set before StartHost so the run writes its drafts into this folder, which is read under
        ' its Drafts subfolder below.
        Environment.SetEnvironmentVariable("COMSERVERS_OUTLOOK_DIR", mailFolder)
        Dim host = StartHost()
        Try
            host.SendCode("CHISTC")
            SetStatementControls()
            ' Blank first character: the statement run; 6: e-mails are not sent automatically.
            host.SendCode("DEBSTATE 6")
            Dim docs = WaitFor(Of ucDbtrStmtProdDocs)()
            ' Every access to docs goes through Invoke, which runs the delegate on the thread that
            ' created the control and returns its result as Object, hence the CStr and CBool. A
            ' brace left in the version text is taken as the screen not having finished loading.
            Assert.True(WaitUntil(Function() Not CStr(docs.Invoke(Function() docs.Version.Text)).Contains("{")))
            docs.Invoke(Sub()
                            docs.rbtAccountRange.Checked = True
                            docs.tjtxtAccountFrom1.Text = "2000060"
                            ' The range 2000060 to 2000080 holds three of the seed's debtors,
                            ' which is why three drafts are expected below.
                            docs.tjtxtAccountTo1.Text = "2000080"
                            docs.btnProduceDocuments.PerformClick()
                        End Sub)
            Assert.True(CBool(docs.Invoke(Function() docs.dsPreview.Visible)))
            Assert.Equal("Send", CStr(docs.Invoke(Function() docs.dsPreview.btnOK.Text)))
            docs.Invoke(Sub() docs.dsPreview.btnOK.PerformClick())

            ' The run ends back at the selection, a statement e-mailed to each of the three debtors.
            Assert.False(CBool(docs.Invoke(Function() docs.dsPreview.Visible)))
            Dim messages As String() = Directory.GetFiles(Path.Combine(mailFolder, "Drafts"), "*.eml").Select(Function(f) File.ReadAllText(f)).ToArray
            Assert.Equal(3, messages.Length)
            Assert.Single(messages, Function(m) m.Contains("To: accounts@second.example"))
            Assert.Single(messages, Function(m) m.Contains("To: accounts@third.example"))
            Dim message As String = Assert.Single(messages, Function(m) m.Contains("To: accounts@debtor.example"))
            ' The # in the subject set above, with the account 2000060 shown as 2.000060.
            Assert.Contains("Statement Account 2.000060", message)
            ' Each item once.
            Dim statement As String = AttachedPdfText(message)
            ' The item texts hold no regex special characters, so each pattern matches literally;
            ' a count of one shows the item was not listed twice.
            Assert.Equal(1, Text.RegularExpressions.Regex.Matches(statement, "Invoice 101").Count)
            Assert.Equal(1, Text.RegularExpressions.Regex.Matches(statement, "Invoice 102").Count)

            ' A single account's statement is saved as PDF where the user names it.
            docs.Invoke(Sub()
                            docs.rbtAccountSingle.Checked = True
                            docs.tjtxtAccountSingle.Text = "2000060"
                            docs.btnProduceDocuments.PerformClick()
                        End Sub)
            ' BeginInvoke rather than Invoke: the PDF button opens a modal save dialog, and Invoke
            ' would not return until it closed, so the test polls for the dialog instead.
            docs.BeginInvoke(Sub() docs.dsPreview.btnPDF.PerformClick())
            Dim dialog As Form = Nothing
            Assert.True(WaitUntil(Function()
                                      dialog = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.GetType.Name = "DialogForm" AndAlso f.Visible)
                                      Return dialog IsNot Nothing
                                  End Function))
            dialog.Invoke(Sub()
                              ' The file name box is the one whose text starts with the offered
                              ' name; a full path replaces it so the file lands in the test's
                              ' folder.
                              dialog.Controls.OfType(Of ComboBox).Single(Function(c) c.Text.StartsWith("Statement-Account 2.000060")).Text = savedPdf
                              dialog.Controls.OfType(Of Button).Single(Function(b) b.Text = "Save").PerformClick()
                          End Sub)
            Assert.True(WaitUntil(Function() Not CBool(docs.Invoke(Function() docs.dsPreview.Visible))))
            Assert.StartsWith("%PDF", File.ReadAllText(savedPdf))
            ' The window, back at the selection, holds its controls whole: the fourth range and Cancel lie inside it.
            Assert.True(CBool(docs.Invoke(Function() docs.tjtxtAccountTo4.Right <= docs.ClientSize.Width AndAlso docs.btnCancel.Right <= docs.ClientSize.Width)))
        Finally
            CloseHost(host)
            ' Cleared so a later test that sets no folder does not write into this one.
            Environment.SetEnvironmentVariable("COMSERVERS_OUTLOOK_DIR", Nothing)
        End Try
    End Sub

    <Fact>
    Public Sub NewReminderTemplateIsSaved()
        Dim host = StartHost()
        Try
            host.SendCode("CHISTC")
            ' Cleared first so that exactly one row with this name can exist after the save.
            modDatabase.ExecuteSQL("DELETE FROM EUROBS.REMINDER_LETTERS WHERE COMPANY = '001' AND LETTER_NAME = 'First reminder'")
            host.SendCode("REMINDER C")
            Dim library = WaitFor(Of ucDbtrRmdrLettersControls)()
            library.btnNewTemplate.PerformClick()
            Dim template = WaitFor(Of ucDbtrRmdrLetterTemplates)()
            Assert.True(WaitUntil(Function() Not template.Version.Text.Contains("{")))
            template.txtLetterName.Text = "First reminder"
            template.txtHeaderText.Text = "Our records show these items as overdue."
            ' The texts were set in code and focus never left them, so their validation runs only
            ' when forced here, before the save reads them.
            template.ParentForm.ValidateChildren()
            template.btnSaveParameters.PerformClick()
            Application.DoEvents()

            Dim saved As DataView = modDatabase.GetView("SELECT LETTER_ID, HEADER_TEXT, LETTER_LANG, UPDATED_BY FROM EUROBS.REMINDER_LETTERS WHERE COMPANY = '001' AND LETTER_NAME = 'First reminder'")
            Assert.Equal(1, saved.Count)
            Assert.Equal("Our records show these items as overdue.", CStr(saved(0)("HEADER_TEXT")))
            ' The company's default language, English (0), that the new template shows.
            Assert.Equal(0, CInt(saved(0)("LETTER_LANG")))
            Assert.Equal("TST", CStr(saved(0)("UPDATED_BY")).Trim())
            ' A successful save closes and disposes the template screen.
            Assert.True(template.IsDisposed)
        Finally
            CloseHost(host)
        End Try
    End Sub

    <Fact>
    Public Sub ReminderSelectionLeavesOutItemsNotYetDue()
        ' Invoice 102 falls due in 30 days: its key date is the decade letter, the year's last digit, month and day.
        Dim due As Date = Today.AddDays(30)
        ' For a due date of 16 April 2026: (2026 - 2000) \ 10 is 2, so the letter is C, then 6 and
        ' 0416, giving "C60416". Only years 2000 to 2259 give a letter from A to Z.
        Dim dueText As String = ChrW(AscW("A"c) + (due.Year - 2000) \ 10) & (due.Year Mod 10) & due.ToString("MMdd")
        Dim host = StartHost()
        Try
            host.SendCode("CHISTC")
            DeleteTemplateNine()
            ' Overwrites characters 19 to 24, the due date, in the same way as the due date test
            ' above.
            modDatabase.ExecuteSQL("UPDATE EUROBS.ESPG04D SET G04_DATA_1 = CONCAT(SUBSTR(G04_DATA_1, 1, 18), '" & dueText & "', SUBSTR(G04_DATA_1, 25)) WHERE G04_DBKEY = '0012000060RL000102'")
            InsertTemplateNine(False)
            Dim selection = UseTemplateNine(host)
            ' Items more than one day overdue.
            selection.c1cboOverdueDays.SelectedValue = "01"
            selection.btnSelectItems.PerformClick()
            Application.DoEvents()
            Assert.Equal("Y", modDatabase.GetField("SELECT REM_SELECT FROM EUROBS.ESPG04D WHERE G04_DBKEY = '0012000060RL000101' AND REM_LETTER = 9"))
            Assert.Equal("0", modDatabase.GetField("SELECT COUNT(*) FROM EUROBS.ESPG04D WHERE G04_DBKEY = '0012000060RL000102' AND REM_LETTER = 9"))
        Finally
            ' Undoes this test's marks on invoice 102 and restores its seed due date; the next
            ' line clears any other item marked for letter 9.
            modDatabase.ExecuteSQL("UPDATE EUROBS.ESPG04D SET REM_LETTER = NULL, REM_SELECT = NULL, G04_DATA_1 = CONCAT(SUBSTR(G04_DATA_1, 1, 18), 'C60331', SUBSTR(G04_DATA_1, 25)) WHERE G04_DBKEY = '0012000060RL000102'")
            modDatabase.ExecuteSQL("UPDATE EUROBS.ESPG04D SET REM_LETTER = NULL, REM_SELECT = NULL WHERE REM_LETTER = 9")
            DeleteTemplateNine()
            CloseHost(host)
        End Try
    End Sub

    <Fact>
    Public Sub ReminderRunEmailsTheLetterForTheSelectedOverdueItems()
        Dim mailFolder As String = Path.Combine(Path.GetTempPath(), "DebtorJobsTests-" & Guid.NewGuid().ToString("N"))
        Environment.SetEnvironmentVariable("COMSERVERS_OUTLOOK_DIR", mailFolder)
        Dim printedSince As Date = Now.AddSeconds(-1)
        Dim host = StartHost()
        Try
            host.SendCode("CHISTC")
            DeleteTemplateNine()
            modDatabase.ExecuteSQL("DELETE FROM EUROBS.ESPG04R WHERE G01_DBKEY IN " & Debtors)
            ' Clears each item's reminder marks and puts seven zeros in characters 25 to 31;
            ' character 25 is the reminder number checked after the run.
            modDatabase.ExecuteSQL("UPDATE EUROBS.ESPG04D SET REM_LETTER = NULL, REM_SELECT = NULL, G04_DATA_1 = CONCAT(SUBSTR(G04_DATA_1, 1, 24), '0000000', SUBSTR(G04_DATA_1, 32)) WHERE G01_DBKEY IN " & Debtors)
            InsertTemplateNine(True)
            Dim selection = UseTemplateNine(host)
            selection.btnSelectItems.PerformClick()
            Application.DoEvents()
            ' Five open items across the four debtors are selected for letter 9.
            Assert.Equal("5", modDatabase.GetField("SELECT COUNT(*) FROM EUROBS.ESPG04D WHERE G01_DBKEY IN " & Debtors & " AND REM_LETTER = 9 AND REM_SELECT = 'Y'"))
            ' The buttons under the accounts lie inside the window.
            Dim window As Rectangle = selection.ParentForm.RectangleToScreen(selection.ParentForm.ClientRectangle)
            ' Bounds are in the parent's coordinates, so they are converted through the button's
            ' Parent to compare with the window in screen coordinates.
            Assert.True(window.Contains(selection.btnProduce.Parent.RectangleToScreen(selection.btnProduce.Bounds)))
            ' The letter of the account in the grid's current row, the first, is previewed.
            Assert.True(selection.btnPreviewLetters.Enabled)
            selection.btnPreviewLetters.PerformClick()
            Dim preview = WaitFor(Of ucDbtrRmdrLettersPreview)()
            Assert.True(preview.c1rReminderLetters.C1Document.Pages.Count > 0)
            preview.ParentForm.Close()
            ' The third debtor is left out.
            With selection.fgData
                ' Single over the non-fixed rows throws if 2000080 is missing or listed twice.
                .Rows(Enumerable.Range(.Rows.Fixed, .Rows.Count - .Rows.Fixed).Single(Function(r) CStr(.Rows(r)("ACCOUNT_NUMBER")) = "2000080")).Selected = True
            End With
            selection.btnExclude.PerformClick()
            Application.DoEvents()

            ' The letter of 2000090, which has no e-mail address, is printed: the print dialog is answered OK.
            AnswerNextPrintDialog()
            selection.btnProduce.PerformClick()
            Dim progress = WaitFor(Of ucDbtrRmdrLettersProdDocs)()
            Assert.True(WaitUntil(Function() progress.btnClose.Enabled))
            ' 2000060 and 2000070 are e-mailed, 2000090 is printed and 2000080 was excluded.
            Assert.Equal("2", progress.lblEmailedNo.Text)
            Assert.Equal("1", progress.lblPrintedNo.Text)
            Dim printed As String = QueuedPdf(printedSince)
            Assert.NotNull(printed)
            File.Delete(printed)
            Dim messages As String() = Directory.GetFiles(Path.Combine(mailFolder, "Drafts"), "*.eml").Select(Function(f) File.ReadAllText(f)).ToArray
            Assert.Equal(2, messages.Length)
            Dim message As String = Assert.Single(messages, Function(m) m.Contains("To: accounts@debtor.example"))
            Assert.Contains("Subject: Reminder 2.000060", message)
            Assert.Contains("Reminder Letter", message)
            Assert.Single(messages, Function(m) m.Contains("To: accounts@second.example"))
            ' The letters' items now carry reminder number 1, and the letters are in their history.
            Assert.Equal("4", modDatabase.GetField("SELECT COUNT(*) FROM EUROBS.ESPG04D WHERE G01_DBKEY IN " & Debtors & " AND SUBSTR(G04_DATA_1, 25, 1) = '1' AND REM_LETTER = 0"))
            Assert.Equal("4", modDatabase.GetField("SELECT COUNT(*) FROM EUROBS.ESPG04R WHERE G01_DBKEY IN " & Debtors & " AND REM_LETTER = 9"))
        Finally
            CloseHost(host)
            Environment.SetEnvironmentVariable("COMSERVERS_OUTLOOK_DIR", Nothing)
        End Try
    End Sub

    <Fact>
    Public Sub ReminderRunWithoutAMailProgramLeavesTheLetterUnrecorded()
        ' Cleared before the host starts so the run finds no mail folder.
        Environment.SetEnvironmentVariable("COMSERVERS_OUTLOOK_DIR", Nothing)
        Dim host = StartHost()
        Try
            host.SendCode("CHISTC")
            DeleteTemplateNine()
            modDatabase.ExecuteSQL("DELETE FROM EUROBS.ESPG04R WHERE G01_DBKEY IN " & Debtors)
            modDatabase.ExecuteSQL("UPDATE EUROBS.ESPG04D SET REM_LETTER = NULL, REM_SELECT = NULL, G04_DATA_1 = CONCAT(SUBSTR(G04_DATA_1, 1, 24), '0000000', SUBSTR(G04_DATA_1, 32)) WHERE G01_DBKEY IN " & Debtors)
            InsertTemplateNine(True)
            Dim selection = UseTemplateNine(host)
            selection.btnSelectItems.PerformClick()
            Application.DoEvents()
            ' Only 2000060's letter is produced, to be e-mailed: the other debtors are left out.
            With selection.fgData
                For r As Integer = .Rows.Fixed To .Rows.Count - 1
                    ' Selects every data row except 2000060, so the exclude below leaves only its
                    ' letter.
                    .Rows(r).Selected = CStr(.Rows(r)("ACCOUNT_NUMBER")) <> "2000060"
                Next
            End With
            selection.btnExclude.PerformClick()
            Application.DoEvents()

            ' No mail program is installed: the box that says so is answered.
            AnswerNextMessageBox(DialogResult.OK)
            selection.btnProduce.PerformClick()
            Dim progress = WaitFor(Of ucDbtrRmdrLettersProdDocs)()
            Assert.True(WaitUntil(Function() progress.btnClose.Enabled))
            Assert.Equal("0", progress.lblEmailedNo.Text)
            ' The items keep their reminder number, and no letter is in their history.
            Assert.Equal("0", modDatabase.GetField("SELECT COUNT(*) FROM EUROBS.ESPG04D WHERE G01_DBKEY = '001200006000' AND SUBSTR(G04_DATA_1, 25, 1) = '1'"))
            Assert.Equal("0", modDatabase.GetField("SELECT COUNT(*) FROM EUROBS.ESPG04R WHERE G01_DBKEY IN " & Debtors))
        Finally
            CloseHost(host)
        End Try
    End Sub

    <Fact>
    Public Sub ReminderLettersAreProducedWithoutTheProgressWindowsControls()
        Dim mailFolder As String = Path.Combine(Path.GetTempPath(), "DebtorJobsTests-" & Guid.NewGuid().ToString("N"))
        Environment.SetEnvironmentVariable("COMSERVERS_OUTLOOK_DIR", mailFolder)
        Dim printedSince As Date = Now.AddSeconds(-1)
        Dim host = StartHost()
        Try
            host.SendCode("CHISTC")
            DeleteTemplateNine()
            modDatabase.ExecuteSQL("DELETE FROM EUROBS.ESPG04R WHERE G01_DBKEY IN " & Debtors)
            InsertTemplateNine(True)
            Dim selection = UseTemplateNine(host)
            selection.btnSelectItems.PerformClick()
            Application.DoEvents()
            ' BuildSQL_G01 is private, so it is reached by reflection; Invoke returns Object,
            ' hence the CStr. The empty argument gives the accounts SQL that GenerateLetters
            ' takes.
            Dim accounts As String = CStr(GetType(ucDbtrRmdrSelection).GetMethod("BuildSQL_G01", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(selection, {""}))

            ' No progress bar, count labels or print dialog handed in: the user still picks the printer.
            AnswerNextPrintDialog()
            Assert.True(New clsDbtrRmderLettersGenerateDocs().GenerateLetters(accounts, 9, "001", strLetterCompany:="001"))
            Dim printed As String = QueuedPdf(printedSince)
            Assert.NotNull(printed)
            File.Delete(printed)
            ' With nothing excluded, three debtors are e-mailed and 2000090 is printed.
            Assert.Equal(3, Directory.GetFiles(Path.Combine(mailFolder, "Drafts"), "*.eml").Length)
            ' Five history rows, one for each selected item.
            Assert.Equal("5", modDatabase.GetField("SELECT COUNT(*) FROM EUROBS.ESPG04R WHERE G01_DBKEY IN " & Debtors & " AND REM_LETTER = 9"))
        Finally
            CloseHost(host)
            Environment.SetEnvironmentVariable("COMSERVERS_OUTLOOK_DIR", Nothing)
        End Try
    End Sub

    <Fact>
    Public Sub PendingListOfAnIncludedAccountAfterAnExcludedOneLetsItemsBeExcluded()
        Dim host = StartHost()
        Try
            host.SendCode("CHISTC")
            DeleteTemplateNine()
            modDatabase.ExecuteSQL("UPDATE EUROBS.ESPG04D SET REM_LETTER = NULL, REM_SELECT = NULL WHERE G01_DBKEY IN " & Debtors)
            InsertTemplateNine(False)
            Dim selection = UseTemplateNine(host)
            selection.btnSelectItems.PerformClick()
            Application.DoEvents()
            With selection.fgData
                ' Gives the grid row of an account, throwing if the account is missing or listed
                ' twice.
                Dim rowOf = Function(account As String) Enumerable.Range(.Rows.Fixed, .Rows.Count - .Rows.Fixed).Single(Function(r) CStr(.Rows(r)("ACCOUNT_NUMBER")) = account)
                .Rows(rowOf("2000080")).Selected = True
                selection.btnExclude.PerformClick()
                Application.DoEvents()
                ' Enter on the excluded account, then on 2000060, in the one pending list window.
                .Row = rowOf("2000080")
                ' OnKeyDown is protected, so it is called by reflection to send Enter without
                ' giving the grid focus; Invoke still reaches the grid's own override of it.
                GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(selection.fgData, {New KeyEventArgs(Keys.Enter)})
                Dim pending = WaitFor(Of ucDbtrRmdrPending)()
                ' The pending list of an excluded account offers no Exclude.
                Assert.False(pending.btnExclude.Enabled)
                .Row = rowOf("2000060")
                GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(selection.fgData, {New KeyEventArgs(Keys.Enter)})
                Application.DoEvents()
                ' The second Enter fills the same window with 2000060's two open invoices and
                ' turns Exclude back on.
                Assert.Equal(2, pending.fgData.Rows.Count - pending.fgData.Rows.Fixed)
                Assert.True(pending.btnExclude.Enabled)
                Assert.True(pending.btnInclude.Enabled)
            End With
        Finally
            modDatabase.ExecuteSQL("UPDATE EUROBS.ESPG04D SET REM_LETTER = NULL, REM_SELECT = NULL WHERE REM_LETTER = 9")
            DeleteTemplateNine()
            CloseHost(host)
        End Try
    End Sub

    ''' <summary>Opens the reminder selection (REMINDER 6) and uses template 9, which the test has written.</summary>
    Private Shared Function UseTemplateNine(host As FMAClient.frmFMAClient) As ucDbtrRmdrSelection
        host.SendCode("REMINDER 6")
        Dim selection = WaitFor(Of ucDbtrRmdrSelection)()
        With selection.fgLetters
            ' Makes the row whose LETTER_ID is 9 current; Single throws if the template is missing
            ' or appears twice.
            .Row = Enumerable.Range(.Rows.Fixed, .Rows.Count - .Rows.Fixed).Single(Function(r) CInt(.Rows(r)("LETTER_ID")) = 9)
        End With
        selection.btnUseThisTemplate.PerformClick()
        Application.DoEvents()
        Return selection
    End Function

    ''' <summary>Template 9 written, with an e-mail subject and message when it e-mails its letters.</summary>
    Private Shared Sub InsertTemplateNine(autoEmail As Boolean)
        ' With autoEmail the subject is 'Reminder #AccountNumber#', which the run fills in as
        ' "Reminder 2.000060"; without it the subject and message stay NULL.
        modDatabase.ExecuteSQL("INSERT INTO EUROBS.REMINDER_LETTERS (COMPANY, LETTER_ID, LETTER_NAME, PRINT_LETTERHEADS, LETTER_LANG, SINGLE_AMOUNT_COLUMN, REMINDER_NUMBER_COLUMN, HEADER_TEXT, ALLOW_AUTO_EMAIL, EMAIL_SUBJECT, EMAIL_MESSAGE, UPDATED_BY) " &
                               "VALUES ('001', 9, 'Overdue items', 0, 0, 0, 0, 'These items are overdue.', " & If(autoEmail, "1, 'Reminder #AccountNumber#', 'Please pay.'", "0, NULL, NULL") & ", 'TST')")
    End Sub

    ''' <summary>Template 9 and its saved selections removed.</summary>
    Private Shared Sub DeleteTemplateNine()
        ' The template's saved selections are removed before the template itself.
        modDatabase.ExecuteSQL("DELETE FROM EUROBS.REMINDER_SELECTIONS WHERE COMPANY = '001' AND LETTER_ID = 9")
        modDatabase.ExecuteSQL("DELETE FROM EUROBS.REMINDER_LETTERS WHERE COMPANY = '001' AND LETTER_ID = 9")
    End Sub

End Class
