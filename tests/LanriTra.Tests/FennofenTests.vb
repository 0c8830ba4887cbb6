Imports LanriTra

''' <summary>
''' Job 48, FENNOFEN purchasing: the command registers the signed-on user as a FENNOFEN user when he
''' has none, then opens the purchasing window on the order enquiry; its menu opens further screens
''' as tabs. Needs the database stand-in (stubs/Database/start-db.sh) and its company 001.
''' </summary>
<Collection("gApp")>
Public Class FennofenTests

    <Fact>
    Public Sub FennofenRegistersTheUserAndOpensTheOrderEnquiry()
        Dim host As New PurchaseDocumentTestApp
        modAppPublic.gApp = host
        modDatabase.ExecuteSQL("DELETE FROM FENNOFEN.USERS WHERE COMPANY = '001' AND ZENVIVIA_USER_ID = 'TST'")

        Dim apps As New FMAClient_Interface
        apps.Initialise(host)
        apps.Communicate(False, "FENNOFEN    C   ")

        Assert.Equal("Test User", modDatabase.GetField("SELECT FULL_NAME FROM FENNOFEN.USERS WHERE COMPANY = '001' AND ZENVIVIA_USER_ID = 'TST'"))
        Dim window As Form = Application.OpenForms.OfType(Of frmFMAFennofen)().Single()
        Dim tabs As TabControl = window.Controls.OfType(Of TabControl)().Single()
        Assert.Single(tabs.TabPages.Cast(Of TabPage)().Single().Controls.OfType(Of ucFennofenOrders)())

        ' A second command reuses the window; the Items screen opens once, however often chosen.
        apps.Communicate(False, "FENNOFEN    C   ")
        Dim items As ToolStripItem = window.MainMenuStrip.Items.Cast(Of ToolStripMenuItem)().SelectMany(Function(m) m.DropDownItems.Cast(Of ToolStripItem)()).Single(Function(i) i.Name = "ITEMS")
        items.PerformClick()
        items.PerformClick()
        Assert.Equal(2, tabs.TabPages.Count)
        Assert.Single(tabs.SelectedTab.Controls.OfType(Of ucFennofenItems)())
        Assert.Same(window, Application.OpenForms.OfType(Of frmFMAFennofen)().Single())

        window.Close()
        Assert.True(window.IsDisposed)
        modDatabase.ExecuteSQL("DELETE FROM FENNOFEN.USERS WHERE COMPANY = '001' AND ZENVIVIA_USER_ID = 'TST'")
    End Sub

End Class
