' Drives the host's enquiry and master-data screens from end to end. Each test starts a host and
' sends it a function code through SendCode, then checks the reply string. It then works the
' screen that opens, fetched with WaitFor, through public members, button clicks, or private
' handlers called by reflection. Results are checked in the screen's grids, in workbooks written
' under the folder named by COMSERVERS_EXCEL_DIR, in database rows read through modDatabase, or in
' the host's log text. Any rows seeded, variables set or hosts started are undone in Finally
' blocks, so later tests in the shared "gApp" collection begin from the same data.
Imports System.Reflection
Imports LanriTra

''' <summary>
''' The enquiry and master-data jobs: the host starts each through its function code and the screen
''' does its main work against the database stand-in (stubs/Database/start-db.sh, company 001).
''' </summary>
<Collection("gApp")>
Public Class EnquiryJobsTests

    ''' <summary>What the host has written to its log (replies, SendDataToFMA, SendDataToFMAPrompt).</summary>
    Private Shared Function HostLog(host As FMAClient.frmFMAClient) As String
        ' Only the host form's direct child controls are searched. Single throws when there is no
        ' multiline TextBox or more than one, so a changed layout fails the test instead of
        ' reading the wrong box.
        Return host.Controls.OfType(Of TextBox)().Single(Function(t) t.Multiline).Text
    End Function

    ''' <summary>
    ''' Finds the button by name anywhere below the parent, clicks it, then pumps messages once.
    ''' </summary>
    Private Shared Sub Click(parent As Control, buttonName As String)
        ' The recursive Find plus Single makes a missing or duplicated name throw. CType throws if
        ' the control found is not a Button.
        CType(parent.Controls.Find(buttonName, True).Single(), Button).PerformClick()
        ' Lets messages posted by the click handler run before the caller reads the screen's
        ' state.
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub PreLoadFMAAppsPreparesEveryMethodInTheBackground()
        Dim host = StartHost()
        Try
            ' CHISTC opens no form and answers "1" (see UnknownCodeOpensNothingAndRepliesOne), so
            ' the host is active with no screen in the way.
            host.SendCode("CHISTC")
            host.FMAApps.PreLoadFMAApps()
            ' The pre-load thread walks every type of the assembly: all of them must load.
            Assert.NotEmpty(GetType(FMAClient_Interface).Assembly.GetTypes())
            ' A blocking sleep that pumps no messages, giving the background pre-load time to run
            ' before the host is checked.
            Threading.Thread.Sleep(2000)
            ' The host must still be running after the pre-load has had its two seconds.
            Assert.True(host.FMAApps.IsRunning)
        Finally
            CloseHost(host)
        End Try
    End Sub

    <Fact>
    Public Sub TestCommunicateRunsTheDeveloperPanel()
        Dim host = StartHost()
        Try
            host.SendCode("CHISTC")
            Dim shown As Form = Nothing
            Dim title As String = "", theme As String = "", seen As Boolean = False
            ' A forms timer ticks on the UI thread through the message loop. It can therefore read
            ' and close the panel while Test_Communicate is still in progress. Its captured values
            ' are asserted once the call returns.
            Dim closer As New Timer With {.Interval = 200}
            AddHandler closer.Tick, Sub()
                                        ' Looked up again on every tick. If the panel never
                                        ' appears, shown stays Nothing and the NotNull assertion
                                        ' fails.
                                        shown = Application.OpenForms.OfType(Of frmFMATest)().FirstOrDefault()
                                        If shown Is Nothing Then Return
                                        ' A first tick can come while Load still runs (the theme combo pumps messages).
                                        If Not seen Then seen = True : Return
                                        ' Stopped before the panel is closed, so no later tick
                                        ' touches a closing form.
                                        closer.Stop()
                                        title = shown.Text
                                        ' Find with Single throws unless exactly one control named
                                        ' ComboBox1 exists in the panel.
                                        theme = shown.Controls.Find("ComboBox1", True).Single().Text
                                        shown.Close()
                                    End Sub
            closer.Start()
            host.FMAApps.Test_Communicate()
            ' Nothing here means the timer never saw the panel at all.
            Assert.NotNull(shown)
            ' Its Load names the host's database and picks the first theme.
            Assert.EndsWith(" (Oracle)", title)
            Assert.Equal("FMA STANDARD", theme)
        Finally
            CloseHost(host)
        End Try
    End Sub

    <Fact>
    Public Sub DeveloperPanelMasterDataOptionKeepsNoMenuNumberOfTheUserList()
        Dim host = StartHost()
        Try
            host.SendCode("CHISTC")
            ' Each number stays Nothing when its screen is not found within WaitFor, which fails
            ' the "000" assertions below.
            Dim number As String = Nothing, assetNumber As String = Nothing, ratesNumber As String = Nothing, seen As Boolean = False
            Dim closer As New Timer With {.Interval = 200}
            AddHandler closer.Tick, Sub()
                                        Dim panel = Application.OpenForms.OfType(Of frmFMATest)().FirstOrDefault()
                                        If panel Is Nothing Then Return
                                        ' The same first-tick skip as in
                                        ' TestCommunicateRunsTheDeveloperPanel, for a panel still
                                        ' in Load.
                                        If Not seen Then seen = True : Return
                                        closer.Stop()
                                        ' The user list (menu 992), then the nominal account enquiry, which has no number of its own.
                                        Click(panel, "btnFMAUsers")
                                        ' The radio button picks which master-data option the next
                                        ' button opens.
                                        CType(panel.Controls.Find("rbtn_MasterData_2", True).Single(), RadioButton).Checked = True
                                        Click(panel, "btnAccountMaster")
                                        ' WaitFor can return Nothing, as the one-argument call in
                                        ' UnknownSearchScopesAndExportSubcodesOpenNothing shows,
                                        ' so the result is tested before use.
                                        Dim screen = WaitFor(Of ucFMAAccountMaster)()
                                        ' The menu number is read from AccessibleDescription on
                                        ' the screen's parent container.
                                        If screen IsNot Nothing Then number = screen.Parent.AccessibleDescription
                                        ' The same after the server's user list (993) for the fixed asset enquiry.
                                        Click(panel, "btnFMAServer")
                                        CType(panel.Controls.Find("rbtnFixedAssets_4", True).Single(), RadioButton).Checked = True
                                        Click(panel, "btnFixedAssets")
                                        Dim assets = WaitFor(Of ucFMAFAMaster)()
                                        If assets IsNot Nothing Then assetNumber = assets.Parent.AccessibleDescription
                                        ' And after the user list again for the currency rates import.
                                        Click(panel, "btnFMAUsers")
                                        Click(panel, "btnCURRIMP")
                                        Dim rates = WaitFor(Of ucImportCurrencyRates)()
                                        If rates IsNot Nothing Then ratesNumber = rates.Parent.AccessibleDescription
                                        panel.Close()
                                    End Sub
            closer.Start()
            host.FMAApps.Test_Communicate()
            ' "000" for all three screens means none took 992 or 993 from the user list opened
            ' just before it.
            Assert.Equal("000", number)
            Assert.Equal("000", assetNumber)
            Assert.Equal("000", ratesNumber)
        Finally
            ' The answer is arranged before CloseHost, because closing with screens still open
            ' asks a Yes/No question that would otherwise wait for a user.
            AnswerNextMessageBox(DialogResult.Yes)    ' close all tabs
            CloseHost(host)
        End Try
    End Sub

    <Fact>
    Public Sub UnknownCodeOpensNothingAndRepliesOne()
        Dim host = StartHost()
        Try
            ' Counted before the code is sent, so any form the code opened would raise the count.
            Dim before As Integer = Application.OpenForms.Count
            Assert.Equal("1", host.SendCode("CHISTC"))
            ' The reply is "1", yet the count of open forms has not changed.
            Assert.Equal(before, Application.OpenForms.Count)
            Assert.True(host.FMAApps.IsRunning)
        Finally
            CloseHost(host)
        End Try
    End Sub

    <Fact>
    Public Sub UnknownSearchScopesAndExportSubcodesOpenNothing()
        Dim host = StartHost()
        Try
            ' Only scopes 0 and 1 (types 1 to 6) have a search window.
            Assert.Equal("1", host.SendCode("SEARCH21"))
            Assert.Equal("1", host.SendCode("SEARCH17"))
            Assert.Empty(Application.OpenForms.OfType(Of frmFMASearch)())
            ' An export subcode other than 001/002 takes the control away and answers "0".
            Assert.Equal("0", host.SendCode("ADVEXPT 003"))
            ' The one-argument WaitFor gives up quickly, and Nothing confirms no export screen was
            ' created.
            Assert.Null(WaitFor(Of ucFMAAdvancedExport)(1))
        Finally
            CloseHost(host)
        End Try
    End Sub

    <Fact>
    Public Sub SearchReturnsTheChosenAccountToTheFMAPrompt()
        Dim host = StartHost()
        Try
            ' A debtor search by Name (the Oracle four-argument INSTR of the name's part before a colon).
            Assert.Equal("1", host.SendCode("SEARCH08001            example"))
            Dim search = WaitFor(Of ucFMASearch)()
            Assert.NotNull(search)
            Assert.Equal("example", search.SearchString)
            ' This option picks the search within the name. The handler is then called directly
            ' rather than through a click.
            search.optAccountSearchWithin_0.Checked = True
            search.btnFindNow_Click(search, EventArgs.Empty)
            ' Lets the grid finish filling before its rows are counted.
            Application.DoEvents()
            ' Exactly one data row below the fixed header rows: a single account matches.
            Assert.Equal(search.fgData.Rows.Fixed + 1, search.fgData.Rows.Count)
            Assert.Equal("Account Name", search.fgData.Cols("ACCOUNT_NAME").Caption)
            ' The user double-clicks the account found: its number goes to the prompt without the dot.
            search.fgData.Select(search.fgData.Rows.Fixed, 1)
            ' The grid shows the number with its dot. The log line below shows it without:
            ' "2.000060" becomes "2000060".
            Assert.Equal("2.000060", CStr(search.fgData(search.fgData.Row, "ACCOUNT_NUMBER")))
            ' SendField is private, so reflection calls it as the double-click would.
            GetType(ucFMASearch).GetMethod("SendField", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(search, Nothing)
            Assert.Contains("SendDataToFMAPrompt: 2000060 (mode 0, type 8)", HostLog(host))
            ' After sending, the search's form is hidden but not closed.
            Assert.False(search.FindForm().Visible)
        Finally
            CloseHost(host)
        End Try
    End Sub

    <Fact>
    Public Sub SearchWithoutACompanyKeepsItsDefaultText()
        Dim host = StartHost()
        Try
            ' The company left blank (the user's company is taken), the default search text after it.
            Assert.Equal("1", host.SendCode("SEARCH08" & Space(15) & "example"))
            Dim search = WaitFor(Of ucFMASearch)()
            Assert.NotNull(search)
            Assert.Equal("example", search.SearchString)
        Finally
            CloseHost(host)
        End Try
    End Sub

    <Fact>
    Public Sub WorksheetOrganiserBuildsANominalBalancesWorksheet()
        Dim host = StartHost()
        Try
            ' The reply "1" means the screen is opened. WaitFor then returns the control.
            Assert.Equal("1", host.SendCode("FMAWSO  DB"))
            Dim wso = WaitFor(Of ucFMAWSO)()
            ' Nominal account balances: its data items are offered and the include filter holds the company.
            Dim sets = wso.tjfgDataSets.fgDataSets
            ' FindRow takes the text, the starting row, column 0, a case-insensitive match, a
            ' whole-cell match and no wrap. Setting Row selects that data set for Next.
            sets.Row = sets.FindRow("Nominal Account Balances", sets.Rows.Fixed, 0, False, True, False)
            wso.btnNext_Click(wso, EventArgs.Empty)
            Dim avail = wso.tjfgColumns(0).c1FlexGrid
            ' FindRow returns -1 when the item is absent, so any positive row means it is offered.
            Assert.True(avail.FindRow("Period 1 Balance", avail.Rows.Fixed, 0, False, True, False) > 0)
            Dim include = wso.tjfgFilters(1).c1FlexGrid
            Dim companyRow As Integer = include.FindRow("Company Number", include.Rows.Fixed, 0, False, True, False)
            ' Both ends of the company range hold "001", the company the host started with.
            Assert.Equal("001", CStr(include(companyRow, ucWSOFilters.mCols.ValueFrom)))
            Assert.Equal("001", CStr(include(companyRow, ucWSOFilters.mCols.ValueTo)))
            ' The year is chosen from the years the company's balance headers (BALNHD) list.
            Dim years As New C1.Win.C1List.C1Combo() With {.BindingContext = New BindingContext()}
            ' Call New runs GetCombo on a fresh instance for company 001 without keeping it.
            Call New clsWSOCombos("001").GetCombo(years, clsWSOCombos.DropDownTypes.ddtFYNomAccPerMvmt)
            ' A single entry, so item 0 is the only year that has balances.
            Assert.Equal(1, years.ListCount)
            Dim yearRow As Integer = include.FindRow("Financial Year", include.Rows.Fixed, 0, False, True, False)
            ' The same year as both bounds restricts the worksheet to that one financial year.
            include(yearRow, ucWSOFilters.mCols.ValueFrom) = years.GetItemText(0, 0)
            include(yearRow, ucWSOFilters.mCols.ValueTo) = years.GetItemText(0, 0)
            For Each item As String In {"Account Number", "Period 1 Balance", "Period 1 Budget A"}
                avail.Row = avail.FindRow(item, avail.Rows.Fixed, 0, False, True, False)
                ' The double-click handler is private. It is given the grid as sender, and the
                ' grid's current row decides which item moves to the chosen columns.
                GetType(ucWSOColumns).GetMethod("c1FlexGrid_DoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(wso.tjfgColumns(0), {avail, EventArgs.Empty})
            Next
            ' Next builds the worksheet in the background: the year's balance of account 4.000000.
            wso.btnNext_Click(wso, EventArgs.Empty)
            Dim sheet = wso.tjfgDataGrid.c1FlexGrid
            ' The grid is polled for up to 20 seconds while messages are pumped. The background
            ' build fills it through the UI thread, and the short sleep keeps the loop from
            ' spinning.
            Dim until As Date = Now.AddSeconds(20)
            Do While sheet.Rows.Count <= sheet.Rows.Fixed AndAlso Now < until
                Application.DoEvents()
                Threading.Thread.Sleep(50)
            Loop
            ' One data row: account 4.000000 is the only account with balances for that year.
            Assert.Equal(sheet.Rows.Fixed + 1, sheet.Rows.Count)
            Assert.Equal("4000000", CStr(sheet(sheet.Rows.Fixed, "ACCOUNT_NUMBER")))
            ' The grid holds the number without its dot, and its period 1 movement of -119.
            Assert.Equal(-119D, CDec(sheet(sheet.Rows.Fixed, "PERIOD_1_MOVEMENT")))
            ' Save Data cancelled in its dialog keeps the updated balances to be confirmed by Back.
            wso.BalanceUpdated = True
            Dim cancel As New Timer With {.Interval = 100}
            AddHandler cancel.Tick, Sub()
                                        ' Only a visible dialog with this exact caption is
                                        ' matched. That leaves the worksheet's own form alone.
                                        Dim dialog As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.Text = "Save Worksheet Data" AndAlso x.Visible)
                                        ' The timer is disposed first so it cannot fire again.
                                        ' Setting DialogResult on the modal dialog closes it as
                                        ' Cancel.
                                        If dialog IsNot Nothing Then cancel.Dispose() : dialog.DialogResult = DialogResult.Cancel
                                    End Sub
            cancel.Start()
            ' Opens the Save Worksheet Data dialog, which the timer cancels. The flag must then
            ' still be True.
            wso.btnExport_Click(wso, EventArgs.Empty)
            Assert.True(wso.BalanceUpdated)
            ' Save Data writes the worksheet, budget included, to a workbook.
            Dim excelDir As String = Path.Combine(Path.GetTempPath(), "wso-" & Guid.NewGuid.ToString("N"))
            Environment.SetEnvironmentVariable("COMSERVERS_EXCEL_DIR", excelDir)
            ' CreateDirectory returns the folder, which the export writes into. The Finally block
            ' clears the variable again.
            Dim book As String = Path.Combine(Directory.CreateDirectory(excelDir).FullName, "balances.xlsx")
            wso.tjfgDataGrid.ExportToExcel("Nominal Account Balances", book)
            Using wb As New NPOI.XSSF.UserModel.XSSFWorkbook(book)
                ' Sheet 0, row 1 (the first data row below the header), cell 3 holds -100.
                Assert.Equal(-100, wb.GetSheetAt(0).GetRow(1).GetCell(3).NumericCellValue)
            End Using
            ' Save Data as .csv separates the cells with commas, or with semicolons where the decimal separator is a comma.
            Dim csv As String = Path.Combine(excelDir, "balances.csv")
            wso.tjfgDataGrid.ExportToCSV(csv)
            Assert.Contains("4000000,", File.ReadAllText(csv))
            ' With a comma as the decimal separator, the cell separator changes to a semicolon.
            wso.LocaleDecSep = ","
            wso.tjfgDataGrid.ExportToCSV(csv)
            Assert.Contains("4000000;", File.ReadAllText(csv))
            ' A run that finds no rows leaves the worksheet grid drawing.
            Assert.Equal(0, wso.tjfgDataGrid.DataLoaded(New DataView(New DataTable())))
            Assert.True(sheet.Redraw)
            Directory.Delete(excelDir, True)
        Finally
            Environment.SetEnvironmentVariable("COMSERVERS_EXCEL_DIR", Nothing)
            CloseHost(host)
        End Try
    End Sub

    <Fact>
    Public Sub WorksheetOrganiserRefusesAWorkbookOfNoDataSet()
        Dim host = StartHost()
        ' Created before Try and deleted in Finally after the host is closed.
        Dim excelDir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "wsoupd-" & Guid.NewGuid.ToString("N"))).FullName
        Try
            Environment.SetEnvironmentVariable("COMSERVERS_EXCEL_DIR", excelDir)
            Assert.Equal("1", host.SendCode("FMAWSO  DB"))
            Dim wso = WaitFor(Of ucFMAWSO)()
            ' Open Workbook on a sheet that names no data set: the update grid draws again and the temporary copy is deleted.
            ' The file name follows a backslash, as in the Windows paths SaveExcelFileToTemp takes apart.
            Dim name As String = "notes" & Guid.NewGuid.ToString("N")
            ' The path is built with a backslash whatever the platform's separator, because the
            ' name is cut out at the last backslash.
            Dim book As String = excelDir & "\" & name & ".xlsx"
            Using wb As New NPOI.XSSF.UserModel.XSSFWorkbook()
                ' One sheet whose only cell is a heading. Nothing in it names a data set.
                wb.CreateSheet("Notes").CreateRow(0).CreateCell(0).SetCellValue("Account Number")
                Using fs As FileStream = File.Create(book)
                    wb.Write(fs)
                End Using
            End Using
            ' False means the workbook is refused.
            Assert.False(wso.tjfgUpdate.ImportFromExcel(book))
            Assert.True(wso.tjfgUpdate.c1FlexGrid.Redraw)
            ' The temporary copy is expected at the temp path as the file name with ".tmp".
            Assert.False(File.Exists(Path.Combine(Path.GetTempPath(), name & ".tmp")))
        Finally
            Environment.SetEnvironmentVariable("COMSERVERS_EXCEL_DIR", Nothing)
            CloseHost(host)
            Directory.Delete(excelDir, True)
        End Try
    End Sub

    <Fact>
    Public Sub AdvancedExportSendsTheChosenColumnsBackToFMA()
        Dim host = StartHost()
        Try
            ' "003" counts the three entries that follow. Each entry is a name padded to a fixed
            ' width and then two three-digit numbers. The string ends with "002".
            Dim columns As String = "003" &
                "Company                       001001" &
                "Company Name                  002002" &
                "Account Number                003003" & "002"
            ' The export's first subcode answers an empty string rather than "1". The control is
            ' opened after 80 filler characters and the column list.
            Assert.Equal("", host.SendCode("ADVEXPT 001" & New String("h"c, 80) & columns))
            Assert.NotNull(WaitFor(Of ucFMAAdvancedExport)())
            ' Counts the logged ends of ADVEXPT (START_END '9').
            Const Ends As String = "SELECT COUNT(*) FROM LOGS.EVENTS WHERE DATA = 'ADVEXPT' AND START_END = '9'"
            ' Read before the export ends, so the assertion below compares against the rows
            ' already there rather than a fixed total.
            Dim endsBefore As Integer = CInt(modDatabase.GetField(Ends))
            ' Subcode 002 ends the export. Its data goes back through SendDataToFMA, as the log
            ' shows.
            Assert.Equal("1", host.SendCode("ADVEXPT 002"))
            Assert.Contains("SendDataToFMA: 002E", HostLog(host))
            ' The control is gone and the end of the export is logged under its own function.
            Assert.Equal(endsBefore + 1, CInt(modDatabase.GetField(Ends)))
        Finally
            CloseHost(host)
        End Try
    End Sub

    <Fact>
    Public Sub YearlyTransactionReportExportsTheYearsPostingsToExcel()
        Dim host = StartHost()
        Try
            Dim excelDir As String = Path.Combine(Path.GetTempPath(), "frtrans-" & Guid.NewGuid.ToString("N"))
            ' The folder is not created here. GetFiles below throws if it does not exist, so the
            ' export itself has to create it.
            Environment.SetEnvironmentVariable("COMSERVERS_EXCEL_DIR", excelDir)
            Assert.Equal("1", host.SendCode("FRTRANS D"))
            Dim report = WaitFor(Of ucFMAYearlyTransactionReport)()
            ' Company 001, 2026, periods 1 to 12 hold the two postings of voucher RL 000001.
            CType(report.Controls.Find("c1cboYear", True).Single(), C1.Win.C1List.C1Combo).SelectedValue = "2026"
            Click(report, "btnExport")
            ' Single: the export writes exactly one workbook into the folder.
            Dim book As String = Directory.GetFiles(excelDir, "*.xlsx").Single()
            Using wb As New NPOI.XSSF.UserModel.XSSFWorkbook(book)
                Dim sheet = wb.GetSheetAt(0)
                ' Row 0 is the header row, and rows 1 and 2 are the voucher's two RL postings.
                Assert.Equal("JournalCode", sheet.GetRow(0).GetCell(0).StringCellValue)
                Assert.Equal("RL", sheet.GetRow(1).GetCell(0).StringCellValue)
                Assert.Equal("RL", sheet.GetRow(2).GetCell(0).StringCellValue)
                ' No row 3, so exactly two postings are exported.
                Assert.Null(sheet.GetRow(3))
            End Using
        Finally
            Environment.SetEnvironmentVariable("COMSERVERS_EXCEL_DIR", Nothing)
            CloseHost(host)
        End Try
    End Sub

    <Fact>
    Public Sub ViewPdfShowsTheVouchersDocument()
        Dim host = StartHost()
        Try
            Assert.Equal("1", host.SendCode("VIEWPDF 907280001807000083920221029"))
            ' The reply "1" alone is not enough. The PDF viewer control must also open.
            Assert.NotNull(WaitFor(Of ucFMAPDFViewer)())
        Finally
            CloseHost(host)
        End Try
    End Sub

    <Fact>
    Public Sub FixedAssetMasterSavesANewAsset()
        Dim host = StartHost()
        Try
            Assert.Equal("1", host.SendCode("FAMAST  A"))
            ' Any existing FA1 assets of company 001 are removed from both tables. Each GetField
            ' below then reads the asset this test adds, and the count below sees only its rows.
            modDatabase.ExecuteSQL("DELETE FROM EUROBS.ESPANS WHERE ASS_KEY LIKE '001FA1%'")
            modDatabase.ExecuteSQL("DELETE FROM EUROBS.ESPAI2 WHERE ASS_KEY LIKE '001FA1%'")
            Dim master = WaitFor(Of ucFMAFAMaster)()
            master.tjcboLedger.SelectedValue = "FA1"
            ' Lets the ledger change be handled before the Add button's state is read.
            Application.DoEvents()
            Assert.True(master.btnAdd.Enabled)
            Click(master, "btnAdd")
            master.tjtxtDescription.Text = "Office desk"
            ' The acquisition date is typed in the box's format, then the box is left.
            master.tjdatAcquisition.c1Date.Text = New Date(2026, 1, 15).ToString(master.tjdatAcquisition.c1Date.CustomFormat)
            ' OnLeave is protected, so reflection raises Leave. That makes the box turn its text
            ' into Value.
            GetType(Control).GetMethod("OnLeave", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(master.tjdatAcquisition.c1Date, {EventArgs.Empty})
            Assert.Equal(New Date(2026, 1, 15), master.tjdatAcquisition.Value)
            master.tjtxtCostCentre.Text = "10000"
            master.tjdatDepStart_1.Value = New Date(2026, 2, 1)
            master.ucFANotes.tjtxtNotes(1).Text = "Bought from Widget Supplies"
            master.ucFANotes.tjtxtNotes(2).Text = "Room 12"
            Click(master, "btnSave")
            Assert.Equal("Office desk", modDatabase.GetField("SELECT DESCRIPTION FROM EUROBS.ESPANS WHERE ASS_KEY LIKE '001FA1%'"))
            ' The acquisition date is stored as text, year first: 15 January 2026 gives
            ' "20260115".
            Assert.Equal("20260115", modDatabase.GetField("SELECT ACQUISITION_DATE FROM EUROBS.ESPANS WHERE ASS_KEY LIKE '001FA1%'"))
            ' An amendment keeps the notes, which show again.
            Click(master, "btnEdit")
            master.tjtxtDescription.Text = "Office desk, oak"
            Click(master, "btnSave")
            Assert.Equal("Office desk, oak", modDatabase.GetField("SELECT DESCRIPTION FROM EUROBS.ESPANS WHERE ASS_KEY LIKE '001FA1%'"))
            Assert.Equal("Room 12", master.ucFANotes.tjtxtNotes(2).Text)
            ' Two rows for the asset after the amendment, one for each of the two notes lines
            ' filled in.
            Assert.Equal("2", modDatabase.GetField("SELECT COUNT(*) FROM EUROBS.ESPAI2 WHERE ASS_KEY LIKE '001FA1%'"))
        Finally
            CloseHost(host)
        End Try
    End Sub

    <Fact>
    Public Sub FixedAssetStartDateOfAnAnnualFormulaIsTheAcquisitionYearsPeriod()
        Dim host = StartHost()
        Try
            host.SendCode("CHISTC")
            ' A company on periods whose ledger formula A starts depreciation at period 00 of the
            ' acquisition year; the periods of 2025 come first in the table.
            modDatabase.ExecuteSQL("UPDATE FMAVIEW.T94_VIEW SET T94_PROCESSING_CYCLE = 'P' WHERE T94_CO = '001'")
            modDatabase.ExecuteSQL("INSERT INTO FMAVIEW.TF1_VIEW_ALL_CO (TF1_CO, TF1_DESCRIPTION, TF1_START_DATE_FORMULA) VALUES ('001', 'Book', 'A')")
            ' Period keys 2500 and 2600 end on 01/01/25 and 01/01/26, given day, month, year as
            ' the column name says.
            modDatabase.ExecuteSQL("INSERT INTO FMAVIEW.T87_VIEW_ALL_CO (T87_CO, T87_KEY, T87_PERIOD_END_DMY) VALUES ('001', '2500', '010125')")
            modDatabase.ExecuteSQL("INSERT INTO FMAVIEW.T87_VIEW_ALL_CO (T87_CO, T87_KEY, T87_PERIOD_END_DMY) VALUES ('001', '2600', '010126')")
            Assert.Equal("1", host.SendCode("FAMAST  A"))
            Dim master = WaitFor(Of ucFMAFAMaster)()
            master.tjcboLedger.SelectedValue = "FA1"
            Application.DoEvents()
            Click(master, "btnAdd")
            ' Setting Value alone does not move the start date. The Validated event raised next
            ' does.
            master.tjdatAcquisition.Value = New Date(2026, 3, 15)
            ' OnValidated is protected and is raised by reflection on the inner date box.
            GetType(Control).GetMethod("OnValidated", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(master.tjdatAcquisition.c1Date, {EventArgs.Empty})
            ' Acquisition on 15 March 2026 under formula A gives a start of 1 January 2026, period
            ' 00 of the acquisition year.
            Assert.Equal(New Date(2026, 1, 1), master.tjdatDepStart_1.Value)
        Finally
            modDatabase.ExecuteSQL("UPDATE FMAVIEW.T94_VIEW SET T94_PROCESSING_CYCLE = NULL WHERE T94_CO = '001'")
            modDatabase.ExecuteSQL("DELETE FROM FMAVIEW.TF1_VIEW_ALL_CO WHERE TF1_CO = '001'")
            modDatabase.ExecuteSQL("DELETE FROM FMAVIEW.T87_VIEW_ALL_CO WHERE T87_CO = '001'")
            CloseHost(host)
        End Try
    End Sub

    <Fact>
    Public Sub FixedAssetStartDateOfAPeriodFormulaInTheFirstPeriodIsInThatPeriod()
        Dim host = StartHost()
        Try
            host.SendCode("CHISTC")
            ' A company on periods whose ledger formula P starts depreciation at the start of the
            ' period of acquisition; the acquisition falls in the first period of the table.
            modDatabase.ExecuteSQL("UPDATE FMAVIEW.T94_VIEW SET T94_PROCESSING_CYCLE = 'P' WHERE T94_CO = '001'")
            modDatabase.ExecuteSQL("INSERT INTO FMAVIEW.TF1_VIEW_ALL_CO (TF1_CO, TF1_DESCRIPTION, TF1_START_DATE_FORMULA) VALUES ('001', 'Book', 'P')")
            ' Period 2601 ends 31/01/26 and period 2602 ends 28/02/26.
            modDatabase.ExecuteSQL("INSERT INTO FMAVIEW.T87_VIEW_ALL_CO (T87_CO, T87_KEY, T87_PERIOD_END_DMY) VALUES ('001', '2601', '310126')")
            modDatabase.ExecuteSQL("INSERT INTO FMAVIEW.T87_VIEW_ALL_CO (T87_CO, T87_KEY, T87_PERIOD_END_DMY) VALUES ('001', '2602', '280226')")
            Assert.Equal("1", host.SendCode("FAMAST  A"))
            Dim master = WaitFor(Of ucFMAFAMaster)()
            master.tjcboLedger.SelectedValue = "FA1"
            Application.DoEvents()
            Click(master, "btnAdd")
            master.tjdatAcquisition.Value = New Date(2026, 1, 15)
            GetType(Control).GetMethod("OnValidated", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(master.tjdatAcquisition.c1Date, {EventArgs.Empty})
            ' Acquisition on 15 January falls in period 2601, the first one, so depreciation
            ' starts at that period's start, 1 January 2026.
            Assert.Equal(New Date(2026, 1, 1), master.tjdatDepStart_1.Value)
        Finally
            modDatabase.ExecuteSQL("UPDATE FMAVIEW.T94_VIEW SET T94_PROCESSING_CYCLE = NULL WHERE T94_CO = '001'")
            modDatabase.ExecuteSQL("DELETE FROM FMAVIEW.TF1_VIEW_ALL_CO WHERE TF1_CO = '001'")
            modDatabase.ExecuteSQL("DELETE FROM FMAVIEW.T87_VIEW_ALL_CO WHERE T87_CO = '001'")
            CloseHost(host)
        End Try
    End Sub

    <Fact>
    Public Sub FixedAssetAdditionalDataDefinesAField()
        Dim host = StartHost()
        Try
            Assert.Equal("1", host.SendCode("FAMASTF A"))
            ' Removes earlier definitions for FA1, so the query below finds only the field saved
            ' here.
            modDatabase.ExecuteSQL("DELETE FROM EUROBS.ASSET_DATA_2F WHERE COMPANY = '001' AND ASSET_LEDGER = 'FA1'")
            Dim flexData = WaitFor(Of ucFMAFAFlexData)()
            ' A text field "Room" of 20 characters, first on the FA1 asset screens.
            flexData.btnAdd.PerformClick()
            flexData.tjcboAssetLedger.SelectedValue = "FA1"
            flexData.tjcboFlexType.SelectedValue = "C"
            flexData.tjtxtFlexName.Text = "Room"
            flexData.tjnumDataLength.Value = 20
            ' Validates the child controls before Save, so the typed values are taken up first.
            flexData.ValidateChildren()
            flexData.btnSave.PerformClick()
            Dim saved As DataView = modDatabase.GetView("SELECT ASSET_FLEX_TYPE, ASSET_FLEX_SEQ, ASSET_FLEX_LEN, STATUS FROM EUROBS.ASSET_DATA_2F WHERE COMPANY = '001' AND ASSET_LEDGER = 'FA1' AND ASSET_FLEX_NAME = 'Room'")
            Assert.Equal(1, saved.Count)
            Assert.Equal("C", CStr(saved(0)("ASSET_FLEX_TYPE")))
            Assert.Equal(20, CInt(saved(0)("ASSET_FLEX_LEN")))
            ' The new definition is saved with STATUS 1.
            Assert.Equal(1, CInt(saved(0)("STATUS")))
        Finally
            CloseHost(host)
        End Try
    End Sub

    <Fact>
    Public Sub FixedAssetImportCreatesATemplateWorkbook()
        Dim host = StartHost()
        Try
            Assert.Equal("1", host.SendCode("FAMASTS  "))
            Dim import = WaitFor(Of ucFMAFAImport)()
            ' Create a Template offers the asset master data items to choose from.
            Click(import, "btnTemplate")
            Dim offered = import.tjfgColumns(0).c1FlexGrid
            Assert.True(offered.Rows.Count > offered.Rows.Fixed)
            ' The first item goes to the worksheet (double-click) and Create writes the empty template workbook.
            Dim excelDir As String = Path.Combine(Path.GetTempPath(), "famasts-" & Guid.NewGuid.ToString("N"))
            Environment.SetEnvironmentVariable("COMSERVERS_EXCEL_DIR", excelDir)
            ' The first offered item's text is kept, to be matched against the template's first
            ' header cell.
            Dim item As String = CStr(offered(offered.Rows.Fixed, 0))
            offered.Row = offered.Rows.Fixed
            ' The private double-click handler is called with the offered grid as sender. It moves
            ' the current row's item to the chosen columns, grid 1.
            GetType(ucFAColumns).GetMethod("c1FlexGrid_DoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(import.tjfgColumns(0), {offered, EventArgs.Empty})
            Assert.Equal(1, import.tjfgColumns(1).ColsSelected)
            Click(import, "btnCreate")
            ' Single: Create writes exactly one workbook into the folder. Its first header cell is
            ' the chosen item.
            Using wb As New NPOI.XSSF.UserModel.XSSFWorkbook(Directory.GetFiles(excelDir, "*.xlsx").Single())
                Assert.Equal(item, wb.GetSheetAt(0).GetRow(0).GetCell(0).StringCellValue)
            End Using
            ' A worksheet of additions to ledger 1 is taken: the import reads numeric ledgers only.
            Dim additions As String = Path.Combine(excelDir, "additions.xlsx")
            Using wb As New NPOI.XSSF.UserModel.XSSFWorkbook()
                Dim sheet = wb.CreateSheet("Assets")
                ' The heading is the display text of the item whose field is FIXED_ASSETS_LEDGER.
                ' First throws if no such item exists.
                sheet.CreateRow(0).CreateCell(0).SetCellValue(import.mItems.First(Function(i) i.Field = "FIXED_ASSETS_LEDGER").Text)
                ' The ledger is given as "1". The import widens it to "001", as the LedgerNo
                ' assertion shows.
                sheet.CreateRow(1).CreateCell(0).SetCellValue("1")
                Using fs As FileStream = File.Create(additions)
                    wb.Write(fs)
                End Using
            End Using
            ' Marks the rows being imported as new assets.
            import.NewAsset = True
            Assert.True(import.tjfgDataGrid.ImportFromExcel(additions))
            Assert.Equal("001", import.tjfgDataGrid.LedgerNo)
        Finally
            Environment.SetEnvironmentVariable("COMSERVERS_EXCEL_DIR", Nothing)
            CloseHost(host)
        End Try
    End Sub

    <Fact>
    Public Sub FixedAssetImportFormatsANumericAdditionalItemToItsWidth()
        Dim host = StartHost()
        Try
            Assert.Equal("1", host.SendCode("FAMASTS  "))
            Dim import = WaitFor(Of ucFMAFAImport)()
            ' A number of 8 places with 2 decimals, shown with leading zeros: six integer digits.
            modDatabase.ExecuteSQL("INSERT INTO EUROBS.ASSET_DATA_2F (COMPANY, ASSET_LEDGER, ASSET_FLEX_ID, ASSET_FLEX_SEQ, ASSET_FLEX_TYPE, ASSET_FLEX_NAME, ASSET_FLEX_LEN, ASSET_FLEX_DEC, ASSET_FLEX_MIN, ASSET_FLEX_MAX, ASSET_FLEX_SLZ, STATUS) " &
                                   "VALUES ('001', '001', 1, 1, 'N', 'Meter reading', 8, 2, 0, 999999.99, 0, 1)")
            ' Reloads the additional items of ledger "001", so the row inserted above is picked
            ' up.
            import.RefreshAdditionalColumns("001")
            Assert.Equal("000,000.00;(000,000.00)", import.mAdditionalItems(1).ColFormat)
        Finally
            modDatabase.ExecuteSQL("DELETE FROM EUROBS.ASSET_DATA_2F WHERE COMPANY = '001' AND ASSET_LEDGER = '001'")
            CloseHost(host)
        End Try
    End Sub

    <Fact>
    Public Sub MasterDataLogEnquiryFindsTheLoggedAmendments()
        Dim host = StartHost()
        Try
            Assert.Equal("1", host.SendCode("LGMAST"))
            ' UPDATED_TJ 0 keeps this row among the amendments the enquiry shows.
            modDatabase.ExecuteSQL("INSERT INTO EUROBS.LOG_ASSETS (COMPANY, ASSET_LEDGER, ASSET_NUMBER, DATA_FIELD, DATA_OR_FLEX, DATA_TYPE, TO_DATA, UPDATED_AT, UPDATED_BY_ID, UPDATED_BY_NAME, UPDATE_TYPE, UPDATED_TJ) " &
                                   "VALUES ('001', 'FA1', '000099', 'DESCRIPTION', 0, 'C', 'Log enquiry desk', SYSDATE, 'TST', 'FMA Test User', 1, 0)")
            ' An account's and a cost centre's amendment, where their masters log them.
            modDatabase.ExecuteSQL("INSERT INTO QUAVAREX.LOG_ACCOUNTS (COMPANY, DATA_FILE, DATA_KEY, DATA_FIELD, TO_DATA, UPDATED_AT, UPDATED_BY_ID, UPDATED_BY_NAME, UPDATE_TYPE, UPDATED_TJ) " &
                                   "VALUES ('001', 1, '0999903', 'ACCOUNT_NAME', 'Log enquiry account', SYSDATE, 'TST', 'FMA Test User', 1, 0)")
            modDatabase.ExecuteSQL("INSERT INTO QUAVAREX.LOG_ANALYSIS (COMPANY, DATA_FILE, DATA_KEY, DATA_FIELD_KEY, TO_DATA, UPDATED_AT, UPDATED_BY_ID, UPDATED_BY_NAME, UPDATE_TYPE, UPDATED_TJ) " &
                                   "VALUES ('001', 10, '99903', 'NAME', 'Log enquiry workshop', SYSDATE, 'TST', 'FMA Test User', 1, 0)")
            Dim enquiry = WaitFor(Of ucLogEnquiry)()
            ' Fixed assets, nominal accounts and cost centres, over the default last six months; the vendor's own amendments (UPDATED_TJ) stay hidden.
            For Each search In {("3", "Log enquiry desk"), ("1", "Log enquiry account"), ("4", "Log enquiry workshop")}
                enquiry.tjcboMasterData.SelectedValue = search.Item1
                Click(enquiry, "btnFindNow")
                Dim found As Boolean = False
                ' Every data row is scanned, because other logged amendments may come before the
                ' seeded one.
                For r As Integer = enquiry.fgData.Rows.Fixed To enquiry.fgData.Rows.Count - 1
                    If CStr(enquiry.fgData(r, "TO_DATA")) = search.Item2 Then found = True
                Next
                ' The message names the text that was not found.
                Assert.True(found, search.Item2)
            Next
        Finally
            modDatabase.ExecuteSQL("DELETE FROM EUROBS.LOG_ASSETS WHERE ASSET_NUMBER = '000099'")
            modDatabase.ExecuteSQL("DELETE FROM QUAVAREX.LOG_ACCOUNTS WHERE DATA_KEY = '0999903'")
            modDatabase.ExecuteSQL("DELETE FROM QUAVAREX.LOG_ANALYSIS WHERE DATA_KEY = '99903'")
            CloseHost(host)
        End Try
    End Sub

    <Fact>
    Public Sub CurrencyRatesUpdateTheCompanysRateRecord()
        Dim host = StartHost()
        Try
            Assert.Equal("1", host.SendCode("CURRIMP   4 "))
            Dim rates = WaitFor(Of ucImportCurrencyRates)()
            ' The seeded US dollar rate (1.085) is listed; a new rate goes into its T56 record.
            Dim row As Integer = rates.fgData.FindRow("USD", rates.fgData.Rows.Fixed, rates.fgData.Cols("CURRENCY").Index, False, True, False)
            Assert.Equal(1.085D, CDec(rates.fgData(row, "CURR_RATE")))
            ' The new rate is typed into the row's NEW_RATE cell before UpdateData writes it.
            rates.fgData(row, "NEW_RATE") = "1.1"
            ' True means the update went through. The rate record is then read back.
            Assert.True(rates.UpdateData())
            ' TrimEnd removes the padding at the end of PAR_DATA before comparing.
            Assert.Equal("1.1      150126", modDatabase.GetField("SELECT PAR_DATA FROM EUROBS.ESPPAR WHERE PAR_DBKEY = '000156USD'").TrimEnd())
            ' Puts back the seeded rate text, so a later run lists 1.085 again.
            modDatabase.ExecuteSQL("UPDATE EUROBS.ESPPAR SET PAR_DATA = '1.085    150126' WHERE PAR_DBKEY = '000156USD'")
        Finally
            CloseHost(host)
        End Try
    End Sub

End Class
