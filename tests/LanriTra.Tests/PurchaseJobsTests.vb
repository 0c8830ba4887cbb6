' Tests that drive purchase jobs the way the host does: each test starts a host window, sends it a
' job code, finds the control that opens, and works it by name through Controls.Find, button
' clicks and key events sent by reflection. The checks then read three things: the host's reply
' string, the host log kept by HostLog, and the database rows the job wrote. Several tests change
' the seeded goods received note 0000101, and each of those restores it with
' ResetGoodsReceivedNote in its Finally block before the host is closed. Every test opens its own
' host and closes it in Finally, so no screen carries over to the next test. The xUnit collection
' attribute keeps these tests from running in parallel with other classes that set the shared
' gApp.
Imports System.Reflection
Imports LanriTra

''' <summary>
''' The purchase jobs started from the host: GRN matching (GRNMATCH), supplier invoice import
''' (FMAIFINV), the invoice approval codes PINVA 002/3/004/5/EM2/006, unapproved invoice vouchers
''' (BWOPUNE) and GRN enquiry (GRENQ). Needs the database stand-in and its seeded supplier 1000205
''' with goods received note 0000101 (stubs/Database/host-schema.sql).
''' </summary>
<Collection("gApp")>
Public Class PurchaseJobsTests

    ''' <summary>Invoice PR-024147 of supplier 1000205 for 100.00 net, text "Widgets", no PO number.</summary>
    Private Const Invoice As String = "1000205000009664PR0241472026011020260112EUR+00000010000+00000010000INV-4711    Widgets     0"

    ''' <summary>
    ''' Mode 1 of GRNMATCH with the invoice record opens the matching control, and the reply is
    ''' empty while the user works.
    ''' </summary>
    <Fact>
    Public Sub ApprovedGRNMatchingReturnsThePostingsAndMarksTheLinesMatched()
        Dim host = StartHost()
        Try
            ' An empty reply means the job has not yet answered; the postings come later, through
            ' subcommand 002.
            Assert.Equal("", host.SendCode("GRNMATCH0011" & Invoice))
            Dim matching = WaitFor(Of ucGRNMatching)()
            Dim grns = CType(matching.Controls.Find("fgGRNs", True).Single(), C1.Win.C1FlexGrid.C1FlexGrid)
            ' The seeded note must be the first row below the fixed header rows, so
            ' grns.Rows.Fixed is the first data row.
            Assert.Equal("0000101", grns(grns.Rows.Fixed, "GRN_NUMBER"))
            ' The host window takes the control's designed size: its grids and totals are whole.
            For Each part As String In {"fgGRNs", "fgGRNDetail", "lblOutstanding", "pnlInvoiceBreakdown", "btnCancel"}
                Dim c As Control = matching.Controls.Find(part, True).Single()
                ' The part's client area is mapped to screen coordinates and back into the
                ' matching control's coordinates, and it must lie wholly inside that control; the
                ' part name is the assertion message, so a failure names the clipped control.
                Assert.True(matching.ClientRectangle.Contains(matching.RectangleToClient(c.RectangleToScreen(c.ClientRectangle))), part)
            Next

            ' The user ticks the GRN (space on its Match cell) and approves the invoice.
            grns.Select(grns.Rows.Fixed, grns.Cols("PROV_MATCH").Index)
            PressKey(grns, Keys.Space)
            ' The invoice's 100.00 minus the ticked note's 100.00 (LINE_COST 10000 as reset)
            ' leaves 0.00 outstanding.
            Assert.Equal("0.00", matching.Controls.Find("lblOutstandingText", True).Single().Text)
            CType(matching.Controls.Find("btnInvoiceApproved", True).Single(), Button).PerformClick()
            ' The host log must end with the value the approve button sent; a different or later
            ' message fails the check.
            Assert.EndsWith("SendDataToFMA: 3" & vbCrLf, HostLog(host))

            ' The host collects the postings: the accrual of the GRN's 100.00, then the end line.
            Assert.Equal("2100000RGR 0000101  Widgets      00000010000" & vbCrLf & "E" & vbCrLf, host.SendCode("GRNMATCH002"))
            ' The control is disposed once the host has collected its postings.
            Assert.True(matching.IsDisposed)
            Dim line As DataView = modDatabase.GetView("SELECT MATCH_FLAG, MATCH_V_GROUP, MATCH_V_NUMBER FROM EGRN.PRODSD WHERE GRN_KEY = '0010000101'")
            ' Flag M together with the invoice's voucher group and number marks the line as fully
            ' matched to PR-024147.
            Assert.Equal("M PR 024147", line(0)(0) & " " & line(0)(1) & " " & line(0)(2))
            ' Only the integer part is compared, so the check passes whether the value comes back
            ' as "0" or as "0.00".
            Assert.Equal("0", modDatabase.GetField("SELECT OUTSTANDING_AMT FROM EGRN.PRODSH WHERE GRN_KEY = '0010000101'").ToString.Split("."c)(0))
        Finally
            ' Runs even when an assertion fails, so the next test finds the note outstanding and
            ' unmatched.
            ResetGoodsReceivedNote()
            CloseHost(host)
        End Try
    End Sub

    ''' <summary>
    ''' Sending mode 1 a second time must reuse the open control without doubling its captions.
    ''' </summary>
    <Fact>
    Public Sub ReopenedGRNMatchingShowsItsLabelsAndLinesOnce()
        Dim host = StartHost()
        Try
            ' The host takes the screen away (other subcommand) and opens it again: the control is kept.
            host.SendCode("GRNMATCH0011" & Invoice)
            Dim matching = WaitFor(Of ucGRNMatching)()
            host.SendCode("GRNMATCH000")
            host.SendCode("GRNMATCH0011" & Invoice)
            ' Same instance: the second mode 1 request finds the kept control and does not build a
            ' new one.
            Assert.Same(matching, WaitFor(Of ucGRNMatching)())
            ' The label reads the caption with the currency once; text added to an existing
            ' caption would fail this check.
            Assert.Equal("Invoice Amount EUR:", matching.Controls.Find("lblInvoiceAmount", True).Single().Text)
            Dim lines = CType(matching.Controls.Find("fgGRNDetail", True).Single(), C1.Win.C1FlexGrid.C1FlexGrid)
            Assert.Equal("WIDGET", lines(lines.Rows.Count - 1, "PRODUCT_CODE"))
        Finally
            CloseHost(host)
        End Try
    End Sub

    ''' <summary>
    ''' Matching must still settle a note whose line has no quantity.
    ''' </summary>
    <Fact>
    Public Sub TickedGRNWithAZeroQuantityLineMatchesTheLineCost()
        Dim host = StartHost()
        Try
            host.SendCode("CHISTC")
            ' With QUANTITY 0 and LINE_COST still 10000, the outstanding amount below can only
            ' reach 0.00 if the match takes the line cost rather than a figure derived from the
            ' quantity.
            modDatabase.ExecuteSQL("UPDATE EGRN.PRODSD SET QUANTITY = 0 WHERE GRN_KEY = '0010000101'")
            host.SendCode("GRNMATCH0011" & Invoice)
            Dim matching = WaitFor(Of ucGRNMatching)()
            Dim grns = CType(matching.Controls.Find("fgGRNs", True).Single(), C1.Win.C1FlexGrid.C1FlexGrid)
            grns.Select(grns.Rows.Fixed, grns.Cols("PROV_MATCH").Index)
            PressKey(grns, Keys.Space)
            Assert.Equal("0.00", matching.Controls.Find("lblOutstandingText", True).Single().Text)
        Finally
            ResetGoodsReceivedNote()
            CloseHost(host)
        End Try
    End Sub

    ''' <summary>Goods received note 0000101 as seeded: outstanding and unmatched.</summary>
    Private Shared Sub ResetGoodsReceivedNote()
        ' Restores every matching column of the line to blanks or zeros, and puts back quantity
        ' 20000 and line cost 10000, which every test here expects as the starting point.
        modDatabase.ExecuteSQL("UPDATE EGRN.PRODSD SET MATCH_FLAG = ' ', MATCH_V_GROUP = '  ', MATCH_V_NUMBER = '000000', MATCH_DATE = '00000000', MATCH_USER = '   ', INVOICED_AMT = 0, QUANTITY = 20000, LINE_COST = 10000, GENERATION_COUNT = '0' WHERE GRN_KEY = '0010000101'")
        ' The header's outstanding amount of 10000 is what the enquiry shows as 100 and what the
        ' matching checks rely on.
        modDatabase.ExecuteSQL("UPDATE EGRN.PRODSH SET OUTSTANDING_AMT = 10000, INVOICED_AMT = 0, PROV_MATCH_AMT = 0, MATCH_V_GROUP = '  ', MATCH_V_NUMBER = '000000', MATCH_DATE = '00000000', MATCH_USER = '   ' WHERE GRN_KEY = '0010000101'")
    End Sub

    ''' <summary>
    ''' Register-only keeps the match provisional, and mode 3 of GRNMATCH undoes it.
    ''' </summary>
    <Fact>
    Public Sub RegisteredMatchingStaysProvisionalUntilTheInvoiceIsDeleted()
        ' Registering drafts an approval request in the user's mail program (Outlook's stand-in).
        Dim mail As String = Path.Combine(Path.GetTempPath(), "GRNMAIL_" & Guid.NewGuid().ToString("N"))
        ' Set before StartHost so that the applications started by the host see the drafts folder;
        ' it is cleared again in Finally.
        Environment.SetEnvironmentVariable("COMSERVERS_OUTLOOK_DIR", mail)
        Dim host = StartHost()
        Try
            host.SendCode("GRNMATCH0011" & Invoice)
            Dim matching = WaitFor(Of ucGRNMatching)()
            Dim grns = CType(matching.Controls.Find("fgGRNs", True).Single(), C1.Win.C1FlexGrid.C1FlexGrid)
            grns.Select(grns.Rows.Fixed, grns.Cols("PROV_MATCH").Index)
            PressKey(grns, Keys.Space)
            CType(matching.Controls.Find("btnRegisterOnly", True).Single(), Button).PerformClick()
            Assert.EndsWith("SendDataToFMA: 2" & vbCrLf, HostLog(host))
            Assert.True(matching.IsDisposed)
            ' Single fails unless registering wrote exactly one draft.
            Dim draft As String = File.ReadAllText(Directory.GetFiles(Path.Combine(mail, "Drafts")).Single())
            Assert.Contains("Invoice/GRN Approval Request", draft)
            Assert.Contains("<td> 0000101</td><td>00004711</td><td>WIDGET</td><td>Widgets</td>", draft)
            ' Flag P, unlike the M of an approved match, marks the line as provisionally matched
            ' to PR-024147.
            Assert.Equal("P PR 024147", String.Join(" ", modDatabase.GetView("SELECT MATCH_FLAG, MATCH_V_GROUP, MATCH_V_NUMBER FROM EGRN.PRODSD WHERE GRN_KEY = '0010000101'")(0).Row.ItemArray))
            ' The whole 10000 (100.00) of the note is held as provisionally matched.
            Assert.Equal("10000", modDatabase.GetField("SELECT PROV_MATCH_AMT FROM EGRN.PRODSH WHERE GRN_KEY = '0010000101'").ToString.Split("."c)(0))

            ' Mode 3: the invoice is deleted in FMA, and its provisional matches are released.
            host.SendCode("GRNMATCH0013" & Invoice)
            ' Contains rather than EndsWith, so the check does not depend on anything logged after
            ' this value.
            Assert.Contains("SendDataToFMA: 9" & vbCrLf, HostLog(host))
            ' The voucher number goes back to the unmatched value "000000".
            Assert.Equal("000000", modDatabase.GetField("SELECT MATCH_V_NUMBER FROM EGRN.PRODSD WHERE GRN_KEY = '0010000101'"))
            Assert.Equal("0", modDatabase.GetField("SELECT PROV_MATCH_AMT FROM EGRN.PRODSH WHERE GRN_KEY = '0010000101'").ToString.Split("."c)(0))
        Finally
            ResetGoodsReceivedNote()
            CloseHost(host)
            ' Passing Nothing removes the variable, so later tests do not write drafts.
            Environment.SetEnvironmentVariable("COMSERVERS_OUTLOOK_DIR", Nothing)
            If Directory.Exists(mail) Then Directory.Delete(mail, True)
        End Try
    End Sub

    ''' <summary>
    ''' The workbook is written in a temporary file: a header row, one invoice row, and a trailing
    ''' row of empty strings.
    ''' </summary>
    <Fact>
    Public Sub ImportedSupplierWorkbookIsShownWithItsHeadersAndReferenceColumn()
        Dim workbook As String = Path.Combine(Path.GetTempPath(), "FMAIFINV_" & Guid.NewGuid().ToString("N") & ".xlsx")
        Dim book As New NPOI.XSSF.UserModel.XSSFWorkbook()
        Dim sheet = book.CreateSheet("Invoices")
        Dim rows()() As String = {New String() {"INVOICE", "REFERENCE_1", "AMOUNT"}, New String() {"INV-4711", "PO-4711", "120.00"}, New String() {"", "", ""}}
        For r As Integer = 0 To rows.Length - 1
            Dim row = sheet.CreateRow(r)
            For c As Integer = 0 To 2
                row.CreateCell(c).SetCellValue(rows(r)(c))
            Next
        Next
        Using fs As New FileStream(workbook, FileMode.Create)
            book.Write(fs)
        End Using

        Dim host = StartHost()
        Try
            ' FMAIFINV answers "1" and opens the import control.
            Assert.Equal("1", host.SendCode("FMAIFINV0013000030"))
            Dim import = WaitFor(Of ucImportInvoices)()
            ' The user's choice in the file dialog.
            Assert.True(import.ImportFromExcel(workbook))
            Dim grid = CType(import.Controls.Find("fgData", True).Single(), C1.Win.C1FlexGrid.C1FlexGrid)
            ' The header row and the one invoice row: the blank row at the end is trimmed off.
            Assert.Equal(2, grid.Rows.Count)
            ' The reference column's index is read from the control's private field, so the test
            ' follows wherever the import places that column.
            Dim reference As Integer = CInt(GetType(ucImportInvoices).GetField("mintColReference_1", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(import))
            Assert.Equal("REFERENCE_1", grid(0, reference))
            Assert.Equal("PO-4711", grid(1, reference))
        Finally
            CloseHost(host)
            File.Delete(workbook)
        End Try
    End Sub

    <Fact>
    Public Sub SupplierWorkbookWithoutDataLeavesTheGridRepainting()
        Dim workbook As String = Path.Combine(Path.GetTempPath(), "FMAIFINV_" & Guid.NewGuid().ToString("N") & ".xlsx")
        Dim book As New NPOI.XSSF.UserModel.XSSFWorkbook()
        book.CreateSheet("Invoices").CreateRow(0).CreateCell(0).SetCellValue("INVOICE")
        Using fs As New FileStream(workbook, FileMode.Create)
            book.Write(fs)
        End Using

        Dim host = StartHost()
        Try
            host.SendCode("FMAIFINV0013000030")
            Dim import = WaitFor(Of ucImportInvoices)()
            ' Headers only: there is nothing to import, and the grid goes on repainting.
            Assert.False(import.ImportFromExcel(workbook))
            ' Redraw stays True, so the grid was not left with painting switched off when the
            ' import gave up.
            Assert.True(CType(import.Controls.Find("fgData", True).Single(), C1.Win.C1FlexGrid.C1FlexGrid).Redraw)
        Finally
            CloseHost(host)
            File.Delete(workbook)
        End Try
    End Sub

    ''' <summary>
    ''' Three PINVA codes must each launch one page in the browser registered for http.
    ''' </summary>
    <Fact>
    Public Sub ApprovalWebPagesOpenInTheDefaultBrowser()
        ' Mono hands no URL to a desktop handler, so the code takes its fallback: the default browser
        ' registered for http. Here that is a script that notes the address it is given.
        Dim folder As String = Path.Combine(Path.GetTempPath(), "pinva" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim browser As String = Path.Combine(folder, "browser.exe")
        ' Each time the script runs, it appends the arguments it was given as one line of
        ' opened.txt.
        File.WriteAllText(browser, "#!/bin/sh" & vbLf & "echo ""$@"" >> """ & folder & "/opened.txt""" & vbLf)
        ' WaitForExit makes sure the script is executable before any job can launch it.
        Process.Start("chmod", "+x " & browser).WaitForExit()
        ' The current ProgId is kept so the Finally block can restore it exactly.
        Dim choice = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Microsoft\Windows\Shell\Associations\UrlAssociations\http\UserChoice")
        Dim previous As Object = choice.GetValue("ProgId")
        choice.SetValue("ProgId", "FMATestBrowser")
        ' The default value of the open command quotes the script path and passes the address as
        ' %1.
        Microsoft.Win32.Registry.ClassesRoot.CreateSubKey("FMATestBrowser\shell\open\command").SetValue(Nothing, """" & browser & """ ""%1""")

        Dim host = StartHost()
        Try
            Assert.Equal("1", host.SendCode("PINVA   0027000121000000001CI00000620190313"))
            Assert.Equal("1", host.SendCode("PINVA   5  "))
            Assert.Equal("1", host.SendCode("PINVA   EM2"))
            Dim opened As String = Path.Combine(folder, "opened.txt")
            Dim waitUntil As Date = Now.AddSeconds(20)
            ' The browser starts asynchronously, so this polls every 100 ms until three lines
            ' exist or 20 seconds pass.
            Do While (Not File.Exists(opened) OrElse File.ReadAllLines(opened).Length < 3) AndAlso Now < waitUntil
                Threading.Thread.Sleep(100)
            Loop
            ' The lines are sorted before comparing, because the three launches may finish in any
            ' order.
            Assert.Equal({"http://localhost:8080/InvoiceApproval/Secure/InvoiceEnquiry.aspx?Company=001&EnquiryMode=1",
                          "http://localhost:8080/InvoiceApproval/Secure/InvoiceEnquiry.aspx?Company=001&EnquiryMode=2",
                          "http://localhost:8080/InvoiceApproval/Secure/InvoiceViewer.aspx?Company=001&UniqueInvoiceId=000000001&SupplierAccount=7000121"}, File.ReadAllLines(opened).OrderBy(Function(l) l).ToArray())
        Finally
            CloseHost(host)
            Microsoft.Win32.Registry.ClassesRoot.DeleteSubKeyTree("FMATestBrowser")
            ' Puts back the user's earlier ProgId, or removes the value if there was none.
            If previous Is Nothing Then choice.DeleteValue("ProgId") Else choice.SetValue("ProgId", previous)
            Directory.Delete(folder, True)
        End Try
    End Sub

    ''' <summary>
    ''' PINVA 3 opens user management; adding TST with no approver must save an active row.
    ''' </summary>
    <Fact>
    Public Sub AddedApprovalUserIsSavedAndListed()
        Dim host = StartHost()
        Try
            Assert.Equal("1", host.SendCode("PINVA   3  "))
            Dim users = WaitFor(Of ucInvUserManagement)()
            CType(users.Controls.Find("btnAdd", True).Single(), Button).PerformClick()
            users.Controls.Find("cbFMAUsers", True).Single().Text = "TST"
            users.Controls.Find("cbFMAApprovers", True).Single().Text = ""
            CType(users.Controls.Find("btnSave", True).Single(), Button).PerformClick()

            Assert.Equal("Test User", modDatabase.GetField("SELECT NAME FROM CREDAP.USERS WHERE COMPANY = '001' AND FMA_USER_ID = 'TST' AND STATUS = 1"))
            Dim grid = CType(users.Controls.Find("fgUsers", True).Single(), C1.Win.C1FlexGrid.C1FlexGrid)
            ' Only the data rows below the fixed rows are compared, so the list must hold exactly
            ' these two names in this order.
            Assert.Equal({"Anne Approver", "Test User"}, Enumerable.Range(grid.Rows.Fixed, grid.Rows.Count - grid.Rows.Fixed).Select(Function(r) CStr(grid(r, "NAME"))).ToArray())

            ' On no approval track, the user can be removed again.
            grid.Row = grid.Rows.Count - 1
            ' Answers the confirmation that the remove button asks for.
            AnswerNextMessageBox(DialogResult.Yes)
            CType(users.Controls.Find("btnRemove", True).Single(), Button).PerformClick()
            Assert.Equal("0", modDatabase.GetField("SELECT COUNT(*) FROM CREDAP.USERS WHERE FMA_USER_ID = 'TST' AND STATUS = 1"))
        Finally
            ' Deletes TST whatever its status, so the row never carries over when a step above
            ' fails.
            modDatabase.ExecuteSQL("DELETE FROM CREDAP.USERS WHERE FMA_USER_ID = 'TST'")
            CloseHost(host)
        End Try
    End Sub

    ''' <summary>
    ''' Code 0047 presets the request, 0045 opens the selection, and 0043 collects the result once
    ''' OK has been pressed.
    ''' </summary>
    <Fact>
    Public Sub ChosenApproversAndCommentAreReturnedToTheHost()
        Dim host = StartHost()
        Try
            ' Approval limit applies (7), approvers of the approval web only (V), 123.45, AB1 preset.
            Assert.Equal("", host.SendCode("PINVA   0047V00000012345AB1" & Space(12) & "Please approve".PadRight(120)))
            Assert.Equal("", host.SendCode("PINVA   0045"))
            Dim selection = WaitFor(Of ucInvApproverSelection)()
            CType(selection.Controls.Find("btnOK", True).Single(), Button).PerformClick()
            ' The control sends "01" to the host when OK is accepted.
            Assert.EndsWith("SendDataToFMA: 01" & vbCrLf, HostLog(host))
            ' The reply is the approver code padded to 15 characters, then the comment, then an
            ' empty line.
            Assert.Equal("AB1".PadRight(15) & vbCrLf & "Please approve" & vbCrLf & vbCrLf, host.SendCode("PINVA   0043"))
            Assert.True(selection.IsDisposed)
        Finally
            CloseHost(host)
        End Try
    End Sub

    ''' <summary>
    ''' Limit 2500.75 against amounts 2500.90 and 2500.50: the pence decide the outcome.
    ''' </summary>
    <Fact>
    Public Sub ApproverLimitIsComparedWithItsPence()
        Dim host = StartHost()
        Try
            host.SendCode("CHISTC")
            ' Carl Deputy may approve up to 2500.75, and an approver within the limit is required (7).
            modDatabase.ExecuteSQL("UPDATE FMAVIEW.T84_VIEW_ALL_CO SET T84_MAXIMUM = '2500.75' WHERE T84_KEY = 'CD2'")
            ' 2500.90 is over his limit: OK is refused.
            host.SendCode("PINVA   0047 00000250090" & "CD2".PadRight(135))
            host.SendCode("PINVA   0045")
            Dim selection = WaitFor(Of ucInvApproverSelection)()
            Dim shown As String = Nothing
            ' The callback captures the box's text, so the refusal message can be checked.
            AnswerNextMessageBox(DialogResult.OK, Sub(text) shown = text)
            CType(selection.Controls.Find("btnOK", True).Single(), Button).PerformClick()
            Assert.Equal("Error: Approval Limits", shown)
            ' A refused OK sends nothing to the host.
            Assert.DoesNotContain("SendDataToFMA: 01", HostLog(host))
            ' 2500.50 is within it.
            host.SendCode("PINVA   0047 00000250050" & "CD2".PadRight(135))
            host.SendCode("PINVA   0045")
            ' The same selection control is used again, refilled by the second 0047 and 0045.
            CType(selection.Controls.Find("btnOK", True).Single(), Button).PerformClick()
            Assert.EndsWith("SendDataToFMA: 01" & vbCrLf, HostLog(host))
            ' Collects the result so the approval flow ends before the host closes.
            host.SendCode("PINVA   0043")
        Finally
            ' Puts back the limit that the seeded approver had before this test.
            modDatabase.ExecuteSQL("UPDATE FMAVIEW.T84_VIEW_ALL_CO SET T84_MAXIMUM = '00000100000' WHERE T84_KEY = 'CD2'")
            CloseHost(host)
        End Try
    End Sub

    <Fact>
    Public Sub ApprovalStatusGivesTheLastAndNextApprover()
        Dim host = StartHost()
        ' Each reply is seven characters: a status digit, then the approver code padded with
        ' blanks, all blank when there is none.
        Try
            ' Invoice 1 of supplier 1000205 is waiting at its last approver (status 30).
            Assert.Equal("3AB1   ", host.SendCode("PINVA   0061000205000000001PI00012320260110"))
            ' An invoice the approval web does not know.
            Assert.Equal("9      ", host.SendCode("PINVA   0061000205000000999PI00012320260110"))
        Finally
            CloseHost(host)
        End Try
    End Sub

    <Fact>
    Public Sub UnapprovedInvoiceVouchersAreListed()
        Dim host = StartHost()
        Try
            ' BWOPUNE answers "1" and opens the accruals control; the list fills only once Refresh
            ' is clicked.
            Assert.Equal("1", host.SendCode("BWOPUNE      "))
            Dim accruals = WaitFor(Of ucExpenseAccruals)()
            CType(accruals.Controls.Find("btnRefresh", True).Single(), Button).PerformClick()
            Dim grid = CType(accruals.Controls.Find("fgData", True).Single(), C1.Win.C1FlexGrid.C1FlexGrid)
            ' Single requires exactly one data row with voucher 000123.
            Dim row As Integer = Enumerable.Range(grid.Rows.Fixed, grid.Rows.Count - grid.Rows.Fixed).Single(Function(r) CStr(grid(r, "VOUCHER_NUMBER")) = "000123")
            ' The account is shown with its ledger in front, as 1.000205.
            Assert.Equal("1.000205", grid(row, "ACCOUNT_NO"))
            Assert.Equal(120D, CDec(grid(row, "OPEN_AMOUNT")))
            Assert.Equal("Anne Approver", grid(row, "APPROVER"))
        Finally
            CloseHost(host)
        End Try
    End Sub

    ''' <summary>
    ''' The search without filters, and then the search by supplier, must each find just the seeded
    ''' note.
    ''' </summary>
    <Fact>
    Public Sub GRNEnquiryFindsTheOutstandingGoodsReceivedNote()
        Dim host = StartHost()
        Try
            Assert.Equal("1", host.SendCode("GRENQ       "))
            Dim enquiry = WaitFor(Of ucGRNEnquiry)()
            CType(enquiry.Controls.Find("btnSearchNow", True).Single(), Button).PerformClick()
            Dim grid = CType(enquiry.Controls.Find("fgData_1", True).Single(), C1.Win.C1FlexGrid.C1FlexGrid)
            ' Exactly one data row below the fixed rows.
            Assert.Equal(grid.Rows.Fixed + 1, grid.Rows.Count)
            Assert.Equal("0000101", grid(grid.Rows.Fixed, "GRN_NUMBER"))
            ' The stored OUTSTANDING_AMT of 10000 is shown as 100.
            Assert.Equal(100D, CDec(grid(grid.Rows.Fixed, "OUTSTANDING_AMT")))
            ' Filtered by its supplier (a creditor of ledger 1) it is found again.
            Dim supplier = CType(enquiry.Controls.Find("tjtxtAccount", True).Single(), ucTJTextBox)
            supplier.Text = "1000205"
            ' The account box must accept 1000205 as a known account before the filtered search
            ' runs.
            Assert.True(supplier.FMAValidated)
            CType(enquiry.Controls.Find("btnSearchNow", True).Single(), Button).PerformClick()
            Assert.Equal(grid.Rows.Fixed + 1, grid.Rows.Count)
            Assert.Equal("0000101", grid(grid.Rows.Fixed, "GRN_NUMBER"))
        Finally
            CloseHost(host)
        End Try
    End Sub

    ''' <summary>
    ''' A line marked M with INVOICED_AMT 10000 shows 100 invoiced and no unmatched cost.
    ''' </summary>
    <Fact>
    Public Sub GRNEnquiryShowsAnInvoicedLineAsInvoicedOnly()
        Dim host = StartHost()
        Try
            host.SendCode("GRENQ       ")
            ' Changed after GRENQ is sent and before the search, so the search reads the invoiced
            ' line.
            modDatabase.ExecuteSQL("UPDATE EGRN.PRODSD SET MATCH_FLAG = 'M', INVOICED_AMT = 10000 WHERE GRN_KEY = '0010000101'")
            Dim enquiry = WaitFor(Of ucGRNEnquiry)()
            CType(enquiry.Controls.Find("tjtxtGRN", True).Single(), ucTJTextBox).Text = "0000101"
            CType(enquiry.Controls.Find("btnSearchNow", True).Single(), Button).PerformClick()
            Dim lines = CType(enquiry.Controls.Find("fgData_2", True).Single(), C1.Win.C1FlexGrid.C1FlexGrid)
            Assert.Equal(lines.Rows.Fixed + 1, lines.Rows.Count)
            Assert.Equal(100D, CDec(lines(lines.Rows.Fixed, "INVOICED_AMT_D")))
            ' CNullStr turns an empty cell into "", so a null and an empty string both pass.
            Assert.Equal("", CNullStr(lines(lines.Rows.Fixed, "UNMATCHED_COST")))
        Finally
            ResetGoodsReceivedNote()
            CloseHost(host)
        End Try
    End Sub

    ''' <summary>What the host window has logged: the replies and what the applications sent it.</summary>
    Private Shared Function HostLog(Host As Form) As String
        ' Single throws unless the host form has exactly one multiline TextBox.
        Return Host.Controls.OfType(Of TextBox)().Single(Function(t) t.Multiline).Text
    End Function

    ''' <summary>A key pressed on a control, as the user does.</summary>
    Private Shared Sub PressKey(Target As Control, Key As Keys)
        ' OnKeyDown is protected, so it is invoked by reflection to run the grid's own key
        ' handling.
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Target, {New KeyEventArgs(Key)})
        ' Lets the messages queued by the key press run before the caller checks the result.
        Application.DoEvents()
    End Sub

End Class
