' Tests the account master, the analysis code master and the account notes in two ways. Through
' the host, StartHost and SendCode open a screen in the container, WaitFor returns that screen,
' and CloseHost ends the run. Directly, a screen is built with a MasterDataCompany in its Tag,
' Join puts the data class into the screen's private mClass field, and the class's Initialise and
' SaveData are called. The constructor and Dispose set and clear IsFMAAutoClose around each test.
' Each test clears its own rows first and deletes or restores them afterwards, usually in a
' Finally block so a failed assertion still cleans up.
Imports LanriTra

''' <summary>
''' The master-data jobs through their screens and the data classes the screens join: account
''' master (ACMAST, ucFMAAccountMaster + clsFMAAccountMaster), analysis codes (ANMAST,
''' ucFMAAnalysisCodeMaster + clsFMAAnalysisCodeMaster) and account notes (ACCNOTES,
''' ucFMAAccountNotes + clsFMAAccountNotes). Needs the database stand-in (stubs/Database/start-db.sh)
''' and its seeded company 001.
''' </summary>
<Collection("gApp")>
Public Class MasterDataTests
    Implements IDisposable

    ''' <summary>
    ''' Every test works in company 001, and its rows are the ones the SQL cleanup targets.
    ''' </summary>
    Private Const Company As String = "001"

    Public Sub New()
        ' xUnit builds a new instance for each test, so each test starts with a fresh host.
        modAppPublic.gApp = New TestHostApp
        ' An error is then traced and answered, not shown in a message box that waits.
        FMAClient_Interface.IsFMAAutoClose = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The flag is shared, so it is cleared after each test and does not carry over to other
        ' tests.
        FMAClient_Interface.IsFMAAutoClose = False
    End Sub

    ''' <summary>The company object the container puts in a screen's Tag.</summary>
    Public Class MasterDataCompany
        ''' <summary>
        ''' The fields default to company 001, a display name and two decimal places.
        ''' </summary>
        Public Number As String = Company
        Public Name As String = "Stand-in Company Ltd"
        Public DecimalPlaces As Integer = 2
    End Class

    ''' <summary>Joins a data class to its screen as the screen's Initialised does (without loading its lists).</summary>
    Private Shared Sub Join(Screen As Control, Data As Object)
        ' mClass is private, so reflection sets it, and the name must match the screen's own
        ' field.
        Screen.GetType().GetField("mClass", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(Screen, Data)
    End Sub

    <Fact>
    Public Sub ANewNominalAccountIsSavedAndReadBack()
        ' Any earlier copy of the account and its log rows is removed so the save inserts fresh
        ' rows.
        modDatabase.ExecuteSQL("DELETE FROM EUROBS.ESPG01N WHERE G01_DBKEY = '001099990100'")
        modDatabase.ExecuteSQL("DELETE FROM QUAVAREX.LOG_ACCOUNTS WHERE COMPANY = '001' AND DATA_KEY = '0999901'")
        Dim host = StartHost()
        Try
            host.SendCode("ACMAST  AN")
            Dim screen = WaitFor(Of ucFMAAccountMaster)()
            ' New Account starts on the nominal ledger 0 of T.95; the number is typed, then the name.
            screen.btnAdd.PerformClick()
            ' DoEvents lets the work queued by the click finish before Visible is read.
            Application.DoEvents()
            Assert.True(screen.tjtxtAccountNo.Visible)
            screen.tjtxtAccountNo.Text = "999901"
            screen.tjtxtAccountName_1.Text = "Travel expenses"
            screen.btnSave.PerformClick()
            Application.DoEvents()
            Assert.Equal("Travel expenses", modDatabase.GetField("SELECT ACCOUNT_NAME FROM EUROBS.ESPG01N WHERE G01_DBKEY = '001099990100'").Trim())
            ' Exactly one ACCOUNT_NAME entry is expected in the account log for the new account.
            Assert.Equal("1", modDatabase.GetField("SELECT COUNT(*) FROM QUAVAREX.LOG_ACCOUNTS WHERE COMPANY = '001' AND DATA_KEY = '0999901' AND DATA_FIELD = 'ACCOUNT_NAME'"))
        Finally
            modDatabase.ExecuteSQL("DELETE FROM EUROBS.ESPG01N WHERE G01_DBKEY = '001099990100'")
            modDatabase.ExecuteSQL("DELETE FROM QUAVAREX.LOG_ACCOUNTS WHERE COMPANY = '001' AND DATA_KEY = '0999901'")
            CloseHost(host)
        End Try
    End Sub

    <Fact>
    Public Sub ANewDebtorIsSavedWithItsEmailInTheMasasRecords()
        modDatabase.ExecuteSQL("DELETE FROM EUROBS.ESPG01 WHERE G01_DBKEY = '001299990200'")
        modDatabase.ExecuteSQL("DELETE FROM EUROBS.MASAS WHERE G01_DBKEY = '001299990200'")
        ' The screen is built without the container, so its Tag carries the company object.
        Dim screen As New ucFMAAccountMaster With {.Tag = New MasterDataCompany}
        Dim account As New clsFMAAccountMaster
        Join(screen, account)
        account.Initialise(screen, Company, 2, "000")
        account.AccountType = "D"

        account.NewAccount = True
        account.LedgerNo = "2"
        account.AccountNo = "2.999902"
        screen.tjtxtAccountName_2.Text = "Test Debtor Ltd"
        screen.tjtxtEmail_2.Text = "accounts@debtor.example"
        ' SaveData returns Nothing when it succeeds, so Assert.Null checks that no error came
        ' back.
        Assert.Null(account.SaveData())

        Assert.Equal("Test Debtor Ltd", modDatabase.GetField("SELECT ACCOUNT_NAME FROM EUROBS.ESPG01 WHERE G01_DBKEY = '001299990200'"))
        ' The email is expected to be stored as MASAS record 88 for the account.
        Assert.Equal("accounts@debtor.example", modDatabase.GetField("SELECT MASAS_DATA FROM EUROBS.MASAS WHERE G01_DBKEY = '001299990200' AND MASAS_REC_NUMBER = '88'").Trim())
        modDatabase.ExecuteSQL("DELETE FROM EUROBS.ESPG01 WHERE G01_DBKEY = '001299990200'")
        modDatabase.ExecuteSQL("DELETE FROM EUROBS.MASAS WHERE G01_DBKEY = '001299990200'")
    End Sub

    <Fact>
    Public Sub ANewCostCentreIsSavedUnderItsKeyAndFoundAgain()
        modDatabase.ExecuteSQL("DELETE FROM EUROBS.ESPG03D WHERE G03_DBKEY = '0001       99901'")
        Dim screen As New ucFMAAnalysisCodeMaster With {.Tag = New MasterDataCompany}
        Dim code As New clsFMAAnalysisCodeMaster
        Join(screen, code)
        code.Initialise(screen, Company, 2, "000")
        ' The type C set here is the first character of ANALYSIS_TYPE_ST that the final query
        ' filters on.
        code.AnalysisType = "C"

        code.NewCode = True
        screen.tjtxtAnalysisCode.Text = "99901"
        screen.tjtxtAnalysisName.Text = "Workshop"
        Assert.Null(code.SaveData())

        ' CodeExists must find the new code by the same number that was typed.
        Assert.True(code.CodeExists("99901"))
        Assert.Equal("Workshop", modDatabase.GetField("SELECT ANALYSIS_CD_NAME FROM EUROBS.ESPG03D WHERE G03_DBKEY = '0001       99901'").Trim())
        ' SUBSTR from position 12 for 5 characters takes 99901 out of the stored key.
        Assert.Equal("99901", modDatabase.GetField("SELECT SUBSTR(G03_DBKEY,12,5) FROM EUROBS.ESPG03D WHERE SUBSTR(ANALYSIS_TYPE_ST,1,1) = 'C' AND ANALYSIS_CD_NAME LIKE 'Workshop%'"))
        modDatabase.ExecuteSQL("DELETE FROM EUROBS.ESPG03D WHERE G03_DBKEY = '0001       99901'")
    End Sub

    <Fact>
    Public Sub ANoteIsSavedActiveUnderTheAccountWithoutDots()
        modDatabase.ExecuteSQL("DELETE FROM ACCNOTES.ACCOUNT_NOTES WHERE COMPANY = '001' AND ACCOUNT = '1999901'")
        Dim screen As New ucFMAAccountNotes With {.Tag = New MasterDataCompany}
        Dim notes As New clsFMAAccountNotes
        notes.Initialise(screen, Company)

        ' The account is given with a dot as 1.999901, and the row is then looked up as 1999901.
        Assert.Null(notes.SaveData("1.999901", "Call back on Monday"))

        Dim saved As DataView = modDatabase.GetView("SELECT NOTE, STATUS, CREATED_BY, ACCOUNT_NOTE_ID FROM ACCNOTES.ACCOUNT_NOTES WHERE COMPANY = '001' AND ACCOUNT = '1999901'")
        Assert.Equal(1, saved.Count)
        Assert.Equal("Call back on Monday", saved(0)("NOTE"))
        Assert.Equal(CInt(ucFMAAccountNotes.mStatus.Active), CInt(saved(0)("STATUS")))
        ' CREATED_BY takes the signed-on user TST and is trimmed before comparison.
        Assert.Equal("TST", CStr(saved(0)("CREATED_BY")).Trim())

        ' Deleting marks the note deleted and keeps it.
        Assert.Null(notes.SaveData(AccNoteId:=CInt(saved(0)("ACCOUNT_NOTE_ID"))))
        ' The row is still there and only its STATUS has changed to Deleted.
        Assert.Equal(CStr(CInt(ucFMAAccountNotes.mStatus.Deleted)), modDatabase.GetField("SELECT STATUS FROM ACCNOTES.ACCOUNT_NOTES WHERE COMPANY = '001' AND ACCOUNT = '1999901'"))
        modDatabase.ExecuteSQL("DELETE FROM ACCNOTES.ACCOUNT_NOTES WHERE COMPANY = '001' AND ACCOUNT = '1999901'")
    End Sub

    ''' <summary>Enters a value in a lookup box as the user does: typed, then validated (which looks it up).</summary>
    Private Shared Sub Enter(Box As ucTJTextBox, Value As String)
        ' Setting Text does not validate the box, so the private txtText_Validated handler, which
        ' performs the lookup, is invoked by reflection.
        Box.txtText.Text = Value
        GetType(ucTJTextBox).GetMethod("txtText_Validated", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Box, {Box.txtText, EventArgs.Empty})
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub AccountMasterOpensFromTheHostAndShowsTheChosenNominalAccount()
        modDatabase.ExecuteSQL("DELETE FROM ACCNOTES.ACCOUNT_NOTES WHERE COMPANY = '001' AND ACCOUNT = '4000000'")
        Dim host = StartHost()
        Try
            Dim notes As New clsFMAAccountNotes
            notes.Initialise(New ucFMAAccountNotes With {.Tag = New MasterDataCompany}, Company)
            ' The note is saved before the screen opens, so the account's latest note is this one.
            Assert.Null(notes.SaveData("4.000000", "Check the tax code"))
            host.SendCode("ACMAST  AN")
            Dim screen = WaitFor(Of ucFMAAccountMaster)()
            Assert.NotNull(screen)
            Enter(screen.tjtxtAccount, "4000000")
            Assert.Equal("Sales", screen.tjtxtAccountName_1.Text.Trim())
            Assert.True(screen.btnEdit.Enabled)
            ' The account's latest note shows, and its link opens the account's notes.
            Assert.True(screen.pnlAccNotes.Visible)
            Assert.Equal("Check the tax code", screen.txtAccNotes.Text)
            ' OnLinkClicked is protected, so reflection raises a click on the label's first link.
            GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(screen.lblVewAccountNotes, {New LinkLabelLinkClickedEventArgs(screen.lblVewAccountNotes.Links(0))})
            Dim notesScreen = WaitFor(Of ucFMAAccountNotes)()
            Assert.Equal("Check the tax code", CStr(notesScreen.fgData(notesScreen.fgData.Rows.Fixed, "Note")))
        Finally
            modDatabase.ExecuteSQL("DELETE FROM ACCNOTES.ACCOUNT_NOTES WHERE COMPANY = '001' AND ACCOUNT = '4000000'")
            CloseHost(host)
        End Try
    End Sub

    <Fact>
    Public Sub AnalysisCodeMasterOpensFromTheHostAndShowsTheChosenCostCentre()
        Dim host = StartHost()
        Try
            host.SendCode("ANMAST  AC")
            Dim screen = WaitFor(Of ucFMAAnalysisCodeMaster)()
            Assert.True(screen.tjtxtCostCentre.Visible AndAlso screen.btnAdd.Enabled)
            ' Entering 10000 looks up the cost centre, which fills the name box with Head office.
            Enter(screen.tjtxtCostCentre, "10000")
            Assert.Equal("Head office", screen.tjtxtAnalysisName.Text)

            ' An amendment is written to the row found again by its ORDAT_SEQUENCE.
            screen.btnEdit.PerformClick()
            screen.tjtxtAnalysisName.Text = "Head office (amended)"
            screen.btnSave.PerformClick()
            ' Reading by key 10000 shows the amendment landed on the row that was shown.
            Assert.Equal("Head office (amended)", modDatabase.GetField("SELECT ANALYSIS_CD_NAME FROM EUROBS.ESPG03D WHERE G03_DBKEY = '0001       10000'").Trim())
        Finally
            ' The seeded name is restored even when an assertion fails.
            modDatabase.ExecuteSQL("UPDATE EUROBS.ESPG03D SET ANALYSIS_CD_NAME = 'Head office' WHERE G03_DBKEY = '0001       10000'")
            CloseHost(host)
        End Try
    End Sub

    <Fact>
    Public Sub AScreenThatRefusesToOpenLeavesNoEmptyTab()
        Dim host = StartHost()
        Try
            ' The additional-data screen has no enquiry, so FAMASTF without "A" is refused.
            host.SendCode("FAMASTF")
            host.SendCode("ACMAST  AN")
            Dim container = Application.OpenForms.OfType(Of frmContainer)().Single()
            Assert.Equal(1, container.c1Tab.TabPages.Count)
            Assert.NotNull(WaitFor(Of ucFMAAccountMaster)())
        Finally
            CloseHost(host)
        End Try
    End Sub

    <Fact>
    Public Sub AccountNotesOpenFromTheHostWithTheAccountsActiveNotes()
        modDatabase.ExecuteSQL("DELETE FROM ACCNOTES.ACCOUNT_NOTES WHERE COMPANY = '001' AND ACCOUNT = '1000205'")
        Dim host = StartHost()
        Try
            Dim notes As New clsFMAAccountNotes
            notes.Initialise(New ucFMAAccountNotes With {.Tag = New MasterDataCompany}, Company)
            Assert.Null(notes.SaveData("1.000205", "Prefers e-mail"))
            ' The command carries company 001 and account 1000205 after ACCNOTES, the account that
            ' the note above was saved for.
            host.SendCode("ACCNOTES0011000205")
            Dim screen = WaitFor(Of ucFMAAccountNotes)()
            Assert.NotNull(screen)
            ' Only the single active note is listed.
            Assert.Equal(screen.fgData.Rows.Fixed + 1, screen.fgData.Rows.Count)
            Assert.Equal("Prefers e-mail", CStr(screen.fgData(screen.fgData.Rows.Fixed, "Note")))
        Finally
            modDatabase.ExecuteSQL("DELETE FROM ACCNOTES.ACCOUNT_NOTES WHERE COMPANY = '001' AND ACCOUNT = '1000205'")
            CloseHost(host)
        End Try
    End Sub

End Class
