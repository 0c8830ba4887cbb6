Imports LanriTra

''' <summary>
''' Job 12, statement controls (DEBSTATEC): the host starts the screen through Communicate; the
''' screen inserts the company's default STMT_CONTROL row, the user edits it and, asked on closing,
''' saves it back through the typed DataSet's table adapter. Needs the database stand-in
''' (stubs/Database/start-db.sh) and its seeded company 001.
''' </summary>
<Collection("gApp")>
Public Class StatementControlTests

    Private Const Company As String = "001"

    <Fact>
    Public Sub SavingTheStatementControlsWritesTheCompanysRow()
        Dim host = StartHost()
        Try
            host.SendCode("CHISTC")
            modDatabase.ExecuteSQL("DELETE FROM EUROBS.STMT_CONTROL WHERE COMPANY = '" & Company & "'")
            host.SendCode("DEBSTATEC")

            ' The screen initialises when it is first shown: it inserts the default row, then fills it.
            Dim screen As Form = WaitFor(Of ucDbtrStmtParameters)().ParentForm
            Assert.Equal("   ", modDatabase.GetField("SELECT UPDATED_BY FROM EUROBS.STMT_CONTROL WHERE COMPANY = '" & Company & "'"))

            screen.Controls.Find("txtHeaderText", True).Single().Text = "Payment is due within 30 days."
            CType(screen.Controls.Find("chkIncludeOverdueSummary", True).Single(), CheckBox).Checked = False
            CType(screen.Controls.Find("chkAllowAccountBalance", True).Single(), CheckBox).Checked = True
            screen.ValidateChildren()
            ' Closing the window asks whether to save; the box is answered Yes from the loop it runs.
            AnswerNextMessageBox(DialogResult.Yes)
            screen.Close()
            Application.DoEvents()

            Dim saved As DataView = modDatabase.GetView("SELECT HEADER_TEXT, PRINT_ODUE_SMRY, ALLOW_ACCOUNT_BALANCE, UPDATED_BY FROM EUROBS.STMT_CONTROL WHERE COMPANY = '" & Company & "'")
            Assert.Equal(1, saved.Count)
            Assert.Equal("Payment is due within 30 days.", saved(0)("HEADER_TEXT"))
            Assert.Equal(0, CInt(saved(0)("PRINT_ODUE_SMRY")))
            Assert.Equal(1, CInt(saved(0)("ALLOW_ACCOUNT_BALANCE")))
            Assert.Equal("TST", CStr(saved(0)("UPDATED_BY")).Trim())
            Assert.True(screen.IsDisposed)
        Finally
            CloseHost(host)
        End Try
    End Sub

End Class
