Imports LanriTra

''' <summary>
''' Job 12, statement controls (DEBSTATEC): the host starts the screen through Communicate; the
''' screen inserts the company's default STMT_CONTROL row, the user edits it and Save writes it
''' back through the typed DataSet's table adapter. Needs the database stand-in
''' (stubs/Database/start-db.sh) and its seeded company 001.
''' </summary>
<Collection("gApp")>
Public Class StatementControlTests

    Private Const Company As String = "001"

    <Fact>
    Public Sub SavingTheStatementControlsWritesTheCompanysRow()
        Dim host As New StatementControlTestApp
        modAppPublic.gApp = host
        modDatabase.ExecuteSQL("DELETE FROM EUROBS.STMT_CONTROL WHERE COMPANY = '" & Company & "'")

        Dim apps As New FMAClient_Interface
        apps.Initialise(host)
        apps.Communicate(False, "DEBSTATEC")

        Dim screen As Form = Application.OpenForms.OfType(Of frmDebtorStatementsControl)().Single()
        ' The screen initialises when it is first shown: it inserts the default row, then fills it.
        Dim waitUntil As Date = Now.AddSeconds(20)
        Do While modDatabase.GetField("SELECT COUNT(*) FROM EUROBS.STMT_CONTROL WHERE COMPANY = '" & Company & "'") = "0" AndAlso Now < waitUntil
            Application.DoEvents()
        Loop
        Application.DoEvents()
        Assert.Equal("   ", modDatabase.GetField("SELECT UPDATED_BY FROM EUROBS.STMT_CONTROL WHERE COMPANY = '" & Company & "'"))

        screen.Controls.Find("txtHeaderText", True).Single().Text = "Payment is due within 30 days."
        CType(screen.Controls.Find("chkIncludeOverdueSummary", True).Single(), CheckBox).Checked = False
        screen.ValidateChildren()
        CType(screen.Controls.Find("btnSaveParameters", True).Single(), Button).PerformClick()
        Application.DoEvents()

        Dim saved As DataView = modDatabase.GetView("SELECT HEADER_TEXT, PRINT_ODUE_SMRY, UPDATED_BY FROM EUROBS.STMT_CONTROL WHERE COMPANY = '" & Company & "'")
        Assert.Equal(1, saved.Count)
        Assert.Equal("Payment is due within 30 days.", saved(0)("HEADER_TEXT"))
        Assert.Equal(0, CInt(saved(0)("PRINT_ODUE_SMRY")))
        Assert.Equal(host.CurrentFMAUser.UserID, CStr(saved(0)("UPDATED_BY")).Trim())
        Assert.True(screen.IsDisposed)

        modDatabase.ExecuteSQL("DELETE FROM EUROBS.STMT_CONTROL WHERE COMPANY = '" & Company & "'")
    End Sub

End Class

''' <summary>The host application object as the statement-controls path calls it.</summary>
Public Class StatementControlTestApp
    Inherits DatabaseTestApp

    Public Class TestCompany
        Public Number As String = "001"
        Public Name As String = "Stand-in Company Ltd"
        Public Language As Integer = 0
    End Class

    Public Class TestUser
        Public UserID As String = "TST"
        Public RealName As String = "Test User"
        Public Company As New TestCompany
    End Class

    Public CurrentFMAUser As New TestUser
    Public SessionNumber As String = "1"
    Public FMAThemeName As String = ""
    Public FMADevMode As Boolean = False

    Public Sub TraceToFMAC(TraceText As String, Detail As String)
    End Sub

    Public Sub SendDataToFMA(Data As String)
    End Sub

    Public Sub EmbeddedForms_Add(EmbeddedControl As Control)
    End Sub

    Public Sub EmbeddedForms_Remove(EmbeddedControl As Control)
    End Sub
End Class
