' Drives the purchasing job through the client interface and checks what it writes to the
' database. Each test installs a TestHostApp as gApp, initialises an FMAClient_Interface with it
' and sends the FENNOFEN command through Communicate. It then works the opened frmFMAFennofen
' window through its menus, tabs and buttons, and reads the results back with SQL through
' modDatabase. OpenTab picks a menu entry by name and returns the screen on the selected tab.
' WhenShown arms an action for a modal form before the click that opens it, because that click
' blocks until the form closes. The rows the tests touch for user TST, supplier 7001001 and order
' 1 are cleared first and removed or restored afterwards.
Imports LanriTra

''' <summary>
''' Job 48, FENNOFEN purchasing: the command registers the signed-on user as a FENNOFEN user when he
''' has none, then opens the purchasing window on the order enquiry; its menu opens further screens
''' as tabs. Needs the database stand-in (stubs/Database/start-db.sh) and its company 001.
''' </summary>
<Collection("gApp")>
Public Class FennofenTests

    ''' <summary>
    ''' The test covers the window's life end to end: registration, reuse by a second command, tabs
    ''' that are not duplicated, Close, and the PO limit that counts from a later start.
    ''' </summary>
    <Fact>
    Public Sub FennofenRegistersTheUserAndOpensTheOrderEnquiry()
        Dim host As New TestHostApp
        modAppPublic.gApp = host
        ' With no row left for TST, the command must take its registration path rather than reuse
        ' an earlier row.
        modDatabase.ExecuteSQL("DELETE FROM FENNOFEN.USERS WHERE COMPANY = '001' AND ZENVIVIA_USER_ID = 'TST'")

        Dim apps As New FMAClient_Interface
        apps.Initialise(host)
        ' The first command both registers the user and opens the window. The later calls with the
        ' same string are checked to reuse that window.
        apps.Communicate(False, "FENNOFEN    C   ")

        ' The registered row is expected to carry the signed-on user's full name, Test User.
        Assert.Equal("Test User", modDatabase.GetField("SELECT FULL_NAME FROM FENNOFEN.USERS WHERE COMPANY = '001' AND ZENVIVIA_USER_ID = 'TST'"))
        ' His new row is the one in use.
        Assert.Equal(CInt(modDatabase.GetField("SELECT USER_ID FROM FENNOFEN.USERS WHERE COMPANY = '001' AND ZENVIVIA_USER_ID = 'TST'")), FennofenUser.Id)
        ' Single also proves that only one purchasing window is open.
        Dim window As Form = Application.OpenForms.OfType(Of frmFMAFennofen)().Single()
        Dim tabs As TabControl = window.Controls.OfType(Of TabControl)().Single()
        ' The window starts with exactly one tab, and the order enquiry is the only screen on it.
        Assert.Single(tabs.TabPages.Cast(Of TabPage)().Single().Controls.OfType(Of ucFennofenOrders)())

        ' A second command reuses the window; the Items screen opens once, however often chosen.
        apps.Communicate(False, "FENNOFEN    C   ")
        ' Screen entries sit one level down, in the drop-downs of the top menu strip. SelectMany
        ' flattens them so the ITEMS entry can be picked by name.
        Dim items As ToolStripItem = window.MainMenuStrip.Items.Cast(Of ToolStripMenuItem)().SelectMany(Function(m) m.DropDownItems.Cast(Of ToolStripItem)()).Single(Function(i) i.Name = "ITEMS")
        items.PerformClick()
        ' The second click shows that choosing Items again selects the tab it already has. The
        ' count of 2 is the orders tab plus one Items tab.
        items.PerformClick()
        Assert.Equal(2, tabs.TabPages.Count)
        Assert.Single(tabs.SelectedTab.Controls.OfType(Of ucFennofenItems)())
        ' Assert.Same shows that the second command reused the window instead of opening another.
        Assert.Same(window, Application.OpenForms.OfType(Of frmFMAFennofen)().Single())

        ' Close closes the selected tab and shows the one left, then that one with the focus in its
        ' screen; with no tab left it closes the window, and the next command opens it anew.
        Dim close As ToolStripItem = window.MainMenuStrip.Items.Cast(Of ToolStripItem)().Single(Function(i) i.Text = "Close")
        ' With the orders tab at index 0 selected, Close removes it and leaves only the Items tab.
        tabs.SelectedIndex = 0
        close.PerformClick()
        ' The remaining tab must be made visible, not merely kept in the collection.
        Assert.True(tabs.TabPages.Cast(Of TabPage)().Single().Visible)
        Assert.Single(tabs.SelectedTab.Controls.OfType(Of ucFennofenItems)())
        ' Focus is moved into the Items screen so that the next Close is chosen with focus inside
        ' a tab's screen.
        tabs.SelectedTab.SelectNextControl(Nothing, True, True, True, False)
        close.PerformClick()
        Assert.Equal(0, tabs.TabPages.Count)
        ' With no tab left, a third Close disposes the whole window.
        close.PerformClick()
        Assert.True(window.IsDisposed)
        ' Once he has a PO limit, he may place orders.
        modDatabase.ExecuteSQL("UPDATE FENNOFEN.USERS SET PO_LIMIT = 500 WHERE COMPANY = '001' AND ZENVIVIA_USER_ID = 'TST'")
        ' The limit is read when the job starts, so a fresh command is needed before umPlaceOrders
        ' is checked.
        apps.Communicate(False, "FENNOFEN    C   ")
        Assert.True(FennofenUser.UserCanMaintain(clsFennofenUser.UserMaintenance.umPlaceOrders))
        Application.OpenForms.OfType(Of frmFMAFennofen)().Single().Close()
        ' The TST row is removed so the next test registers the user from scratch.
        modDatabase.ExecuteSQL("DELETE FROM FENNOFEN.USERS WHERE COMPANY = '001' AND ZENVIVIA_USER_ID = 'TST'")
    End Sub


    <Fact>
    Public Sub RightsGrantedInSecurityLetTheUserRegisterASupplier()
        Dim host As New TestHostApp
        modAppPublic.gApp = host
        modDatabase.ExecuteSQL("DELETE FROM FENNOFEN.USERS WHERE COMPANY = '001' AND ZENVIVIA_USER_ID = 'TST'")
        modDatabase.ExecuteSQL("DELETE FROM FENNOFEN.SUPPLIERS WHERE COMPANY = '001' AND ACCOUNT = '7001001'")
        Dim apps As New FMAClient_Interface
        apps.Initialise(host)
        ' Closing and resending the command gives the newly registered user a fresh start, at
        ' which his right flags all read 0.
        apps.Communicate(False, "FENNOFEN    C   ")
        Application.OpenForms.OfType(Of frmFMAFennofen)().Single().Close()
        apps.Communicate(False, "FENNOFEN    C   ")

        ' From his next start the new user has no rights (his flags read 0); as a control user he
        ' ticks Suppliers Edit, which offers Register, ticks that too and saves.
        Dim security As ucFennofenUserSecurity = OpenTab(Of ucFennofenUserSecurity)("SECURITY")
        ' Find with True also searches nested controls, so the grid is found wherever it sits
        ' below the screen.
        Dim grid As C1.Win.C1FlexGrid.C1FlexGrid = security.Controls.Find("fgData", True).OfType(Of C1.Win.C1FlexGrid.C1FlexGrid)().Single()
        CType(security.Controls.Find("btnEdit", True).Single(), Button).PerformClick()
        ' Data rows follow the fixed header rows, and exactly one must belong to TST. For example,
        ' with 1 fixed row and 5 rows in total, the range covers rows 1 to 4.
        grid.Row = Enumerable.Range(grid.Rows.Fixed, grid.Rows.Count - grid.Rows.Fixed).Single(Function(r) "TST".Equals(grid(r, "ZENVIVIA_USER_ID")))
        For Each right As String In {"SUPPLIERS_EDIT", "SUPPLIERS_REG"}
            grid.Col = grid.Cols(right).Index
            ' OnKeyDown is protected, so reflection calls it to press Space on the selected cell,
            ' as a user would to tick it.
            grid.GetType().GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(grid, {New KeyEventArgs(Keys.Space)})
        Next
        CType(security.Controls.Find("btnSave", True).Single(), Button).PerformClick()
        ' The concatenation reads three flags as one string. Suppliers edit and register are set
        ' to 1, while items edit stays at 0.
        Assert.Equal("1 1 0", modDatabase.GetField("SELECT MAINTAIN_SUPPLIERS_EDIT || ' ' || MAINTAIN_SUPPLIERS_REG || ' ' || MAINTAIN_ITEMS_EDIT FROM FENNOFEN.USERS WHERE COMPANY = '001' AND ZENVIVIA_USER_ID = 'TST'"))

        ' The rights count from the next start: Register lists creditor 7001001, its details are
        ' saved and the supplier is listed under its account name.
        Application.OpenForms.OfType(Of frmFMAFennofen)().Single().Close()
        ' A restart is needed because the saved rights count only from the next start.
        apps.Communicate(False, "FENNOFEN    C   ")
        Dim suppliers As ucFennofenSuppliers = OpenTab(Of ucFennofenSuppliers)("SUPPLIERS")
        ' The handler is armed before btnAdd is clicked, because the modal list blocks that click
        ' until the list closes.
        WhenShown(Of frmFennofenPopupLists)(Sub(f)
                                                  Dim list = f.Controls.Find("fgData", True).OfType(Of C1.Win.C1FlexGrid.C1FlexGrid)().Single()
                                                  list.Row = Enumerable.Range(list.Rows.Fixed, list.Rows.Count - list.Rows.Fixed).Single(Function(r) "7001001".Equals(list(r, "ReturnKey")))
                                                  ' The details form opens from btnOK, so its handler
                                                  ' is armed inside the list's handler before OK is
                                                  ' clicked.
                                                  WhenShown(Of frmFennofenSupplierDetails)(Sub(d) CType(d.Controls.Find("btnSave", True).Single(), Button).PerformClick())
                                                  CType(f.Controls.Find("btnOK", True).Single(), Button).PerformClick()
                                              End Sub)
        CType(suppliers.Controls.Find("btnAdd", True).Single(), Button).PerformClick()
        Dim listed As C1.Win.C1FlexGrid.C1FlexGrid = suppliers.Controls.Find("fgData", True).OfType(Of C1.Win.C1FlexGrid.C1FlexGrid)().Single()
        Assert.Equal("Office Supplies Ltd", listed(listed.Rows.Fixed, "Account_Name"))
        ' The creditor is chosen by key 7001001 but is listed as 7.001001.
        Assert.Equal("7.001001", listed(listed.Rows.Fixed, "Account"))

        Application.OpenForms.OfType(Of frmFMAFennofen)().Single().Close()
        modDatabase.ExecuteSQL("DELETE FROM FENNOFEN.SUPPLIERS WHERE COMPANY = '001' AND ACCOUNT = '7001001'")
    End Sub

    <Fact>
    Public Sub RegisteredBuyerGetsACostCentreAndAPOLimit()
        Dim host As New TestHostApp
        modAppPublic.gApp = host
        modDatabase.ExecuteSQL("DELETE FROM FENNOFEN.USERS WHERE COMPANY = '001' AND ZENVIVIA_USER_ID = 'TST'")
        Dim apps As New FMAClient_Interface
        apps.Initialise(host)
        apps.Communicate(False, "FENNOFEN    C   ")
        Application.OpenForms.OfType(Of frmFMAFennofen)().Single().Close()
        ' The buyer rights are set directly in the database, and the command that follows restarts
        ' the job so they apply.
        modDatabase.ExecuteSQL("UPDATE FENNOFEN.USERS SET MAINTAIN_BUYERS_EDIT = 1, MAINTAIN_BUYERS_REG = 1 WHERE COMPANY = '001' AND ZENVIVIA_USER_ID = 'TST'")
        apps.Communicate(False, "FENNOFEN    C   ")

        ' Register offers the users who are no buyers yet (no PO limit); the details need a cost centre.
        Dim buyers As ucFennofenBuyers = OpenTab(Of ucFennofenBuyers)("BUYERS")
        WhenShown(Of frmFennofenPopupLists)(Sub(f)
                                                  Dim list = f.Controls.Find("fgData", True).OfType(Of C1.Win.C1FlexGrid.C1FlexGrid)().Single()
                                                  ' The user must be offered, which requires his row
                                                  ' to have no PO limit yet.
                                                  list.Row = Enumerable.Range(list.Rows.Fixed, list.Rows.Count - list.Rows.Fixed).Single(Function(r) "Test User".Equals(list(r, "SortName")))
                                                  WhenShown(Of frmFennofenBuyerDetails)(Sub(d)
                                                                                            ' The first cost centre in the combo is chosen. The
                                                                                            ' final assertion expects it to be 10000.
                                                                                            DirectCast(d.Controls.Find("tjcboCostCentre", True).Single(), ucTJCombo).SelectedIndex = 0
                                                                                            d.Controls.Find("tjtxtEmail", True).Single().Text = "buyer@company.example"
                                                                                            ' The limit is typed into its box, which is left for Save.
                                                                                            Dim limit = DirectCast(d.Controls.Find("tjnoPOLimit", True).Single(), ucTJNumeric)
                                                                                            ' Focus is put in the numeric box before typing and
                                                                                            ' then moved to Save. This makes the box lose focus
                                                                                            ' with the typed value, as it would for a user.
                                                                                            limit.c1Numeric.Focus()
                                                                                            limit.c1Numeric.Text = "750"
                                                                                            Dim save = CType(d.Controls.Find("btnSave", True).Single(), Button)
                                                                                            save.Focus()
                                                                                            save.PerformClick()
                                                                                        End Sub)
                                                  CType(f.Controls.Find("btnOK", True).Single(), Button).PerformClick()
                                              End Sub)
        CType(buyers.Controls.Find("btnAdd", True).Single(), Button).PerformClick()

        ' The limit reads back with two decimals, so the typed 750 is stored as 750.00.
        Assert.Equal("10000 750.00", modDatabase.GetField("SELECT COST_CENTRE || ' ' || PO_LIMIT FROM FENNOFEN.USERS WHERE COMPANY = '001' AND ZENVIVIA_USER_ID = 'TST'"))
        Dim listed As C1.Win.C1FlexGrid.C1FlexGrid = buyers.Controls.Find("fgData", True).OfType(Of C1.Win.C1FlexGrid.C1FlexGrid)().Single()
        Assert.Contains("Test User", Enumerable.Range(listed.Rows.Fixed, listed.Rows.Count - listed.Rows.Fixed).Select(Function(r) CStr(listed(r, "Full_Name"))))
        Application.OpenForms.OfType(Of frmFMAFennofen)().Single().Close()
    End Sub

    ''' <summary>Chooses a screen from the purchasing window's menus and returns it.</summary>
    Private Shared Function OpenTab(Of T As Control)(Key As String) As T
        Dim window As Form = Application.OpenForms.OfType(Of frmFMAFennofen)().Single()
        window.MainMenuStrip.Items.Cast(Of ToolStripMenuItem)().SelectMany(Function(m) m.DropDownItems.Cast(Of ToolStripItem)()).Single(Function(i) i.Name = Key).PerformClick()
        ' The chosen screen is expected on the selected tab, whether its entry opened a new tab or
        ' selected an existing one.
        Return window.Controls.OfType(Of TabControl)().Single().SelectedTab.Controls.OfType(Of T)().Single()
    End Function

    ''' <summary>Acts on a modal form of type T once it shows (from the message loop it runs).</summary>
    Private Shared Sub WhenShown(Of T As Form)(Act As Action(Of T))
        ' A WinForms Timer ticks on the UI thread. The modal form's own message loop keeps driving
        ' it while ShowDialog blocks the caller.
        Dim tmr As New Timer With {.Interval = 100}
        AddHandler tmr.Tick, Sub()
                                 ' Only a visible form of type T counts, so a form still being
                                 ' built is skipped until a later tick.
                                 Dim f As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible)
                                 If f Is Nothing Then Return
                                 ' Disposing the timer stops it, so the action runs only once.
                                 tmr.Dispose()
                                 ' BeginInvoke queues the action instead of running it inside the
                                 ' tick, so it runs once the form has finished showing.
                                 f.BeginInvoke(New Action(Sub() Act(f)))
                             End Sub
        tmr.Start()
    End Sub
    <Fact>
    Public Sub OrderSearchFindsTheOrderAndOpeningItShowsItsLine()
        Dim host As New TestHostApp
        modAppPublic.gApp = host
        Dim apps As New FMAClient_Interface
        apps.Initialise(host)
        apps.Communicate(False, "FENNOFEN    C   ")

        ' Order 000001 is found by its number; choosing it fills the detail tabs, the lines tab
        ' lists its one line.
        Dim orders As ucFennofenOrders = OpenTab(Of ucFennofenOrders)("ORDERS")
        ' Typing 1 as the number finds order 000001.
        orders.tjtxtPO.Text = "1"
        orders.btnSearchNow.PerformClick()
        Dim list As C1.Win.C1FlexGrid.C1FlexGrid = orders.fgData
        ' Exactly one data row is expected below the fixed rows.
        Assert.Equal(list.Rows.Fixed + 1, list.Rows.Count)
        Assert.Equal("Stationery Direct Ltd", list(list.Rows.Fixed, "SUPPLIER_NAME"))
        ' The supplier's currency (code 00) shows as the company's home currency.
        Assert.Equal("EUR", list(list.Rows.Fixed, "CURRENCY_CODE"))
        list.Row = list.Rows.Fixed
        ' Tab index 3 is the lines tab, whose grid is then expected to hold the order's single
        ' line.
        orders.c1tabData.SelectedIndex = 3
        Dim lines As C1.Win.C1FlexGrid.C1FlexGrid = orders.ucFennofenOrderLines.fgData_0
        Assert.Equal(1, orders.ucFennofenOrderLines.RowCount)
        Assert.Contains("A4 copier paper, box of 5 reams", Enumerable.Range(lines.Rows.Fixed, lines.Rows.Count - lines.Rows.Fixed).Select(Function(r) CStr(lines(r, "NARRATIVE"))))
        Application.OpenForms.OfType(Of frmFMAFennofen)().Single().Close()
    End Sub

    <Fact>
    Public Sub HousekeepingMovesAFulfilledOrderToItsNextInvoiceStatusWithANote()
        ' Order 1 starts at matching status 300, from which 310 is expected to be offered. Both
        ' statements run again at the end to restore that state.
        Const Reset As String = "UPDATE FENNOFEN.PURCH_ORDERS SET PO_MATCHING_STATUS = 300 WHERE PURCH_ORDER_ID = 1"
        Const DropNotes As String = "DELETE FROM FENNOFEN.PURCH_ORDER_NOTES WHERE PURCH_ORDER_ID = 1"
        Dim host As New TestHostApp
        modAppPublic.gApp = host
        modDatabase.ExecuteSQL(Reset)
        modDatabase.ExecuteSQL(DropNotes)
        Dim apps As New FMAClient_Interface
        apps.Initialise(host)
        apps.Communicate(False, "FENNOFEN    C   ")

        ' The fulfilled order, not invoiced yet, is offered Part Invoiced; setting it notes why.
        Dim housekeeping As ucFennofenOrders = OpenTab(Of ucFennofenOrders)("HOUSEKEEPING")
        housekeeping.btnSearchNow.PerformClick()
        Dim list As C1.Win.C1FlexGrid.C1FlexGrid = housekeeping.fgData
        ' Order 1 is picked by its ID from whatever rows the search returns.
        list.Row = Enumerable.Range(list.Rows.Fixed, list.Rows.Count - list.Rows.Fixed).Single(Function(r) CInt(list(r, "PURCH_ORDER_ID")) = 1)
        ' Choosing the row fills the status combo with the next status, 310.
        Assert.Equal(310, CInt(housekeeping.tjcboSetMatchingStatus.SelectedValue))
        housekeeping.btnSetStatus.PerformClick()
        ' The joins from PURCH_ORDER_NOTES to NOTES return the new status and the note text
        ' together as one string.
        Assert.Equal("310 Part Invoiced", modDatabase.GetField("SELECT PO.PO_MATCHING_STATUS || ' ' || N.NOTE FROM FENNOFEN.PURCH_ORDERS PO JOIN FENNOFEN.PURCH_ORDER_NOTES PN ON PN.PURCH_ORDER_ID = PO.PURCH_ORDER_ID JOIN FENNOFEN.NOTES N ON N.NOTE_ID = PN.NOTE_ID WHERE PO.PURCH_ORDER_ID = 1"))

        Application.OpenForms.OfType(Of frmFMAFennofen)().Single().Close()
        modDatabase.ExecuteSQL(Reset)
        modDatabase.ExecuteSQL(DropNotes)
    End Sub

    <Fact>
    Public Sub PurchasingParametersSaveTheFirstSubledger()
        modAppPublic.gApp = New TestHostApp
        Dim db As New clsFennofenDBHandler
        ' The calls run in this order: Begin, ResetData, SetData on LEDGER1_SUPP, UpdateData on
        ' CONTROL, then Commit. The value 2 is then read back from CONTROL for company 001.
        db.Begin()
        db.ResetData()
        db.SetData("LEDGER1_SUPP", 2)
        db.UpdateData("CONTROL", 1)
        db.Commit()
        Assert.Equal("2", modDatabase.GetField("SELECT LEDGER1_SUPP FROM FENNOFEN.CONTROL WHERE COMPANY = '001'"))
        ' LEDGER1_SUPP is put back to 0 so the other tests see it unchanged.
        modDatabase.ExecuteSQL("UPDATE FENNOFEN.CONTROL SET LEDGER1_SUPP = 0 WHERE COMPANY = '001'")
    End Sub
End Class
