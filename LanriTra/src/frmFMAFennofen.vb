Imports TJUI1

''' <summary>
''' The FENNOFEN purchasing window. Its menus open the module's screens, each on its own tab under a
''' header that shows the screen's caption and the company: the purchase-order enquiries, suppliers,
''' items, buyers, expense types, locations, notes, users and user security; Parameters opens the
''' control settings. A screen opened again brings its tab forward. The screens open their detail
''' and list forms through ShowPopup, modal to this window. SetParameters is called on every
''' FENNOFEN command; it sets the user type and opens the order enquiry when no tab is open.
''' </summary>
Public Class frmFMAFennofen
    Inherits System.Windows.Forms.Form

    Private Const KeyOrderEnquiry As String = "ORDERS"
    Private Const KeyLineAnalysis As String = "POLINES"
    Private Const KeyNotInvoiced As String = "PONI"
    Private Const KeyHousekeeping As String = "HOUSEKEEPING"
    Private Const KeySuppliers As String = "SUPPLIERS"
    Private Const KeyItems As String = "ITEMS"
    Private Const KeyBuyers As String = "BUYERS"
    Private Const KeyExpenseTypes As String = "EXPENSETYPES"
    Private Const KeyLocations As String = "LOCATIONS"
    Private Const KeySpecialInstructions As String = "SPECIALINSTRUCTIONS"
    Private Const KeyNarratives As String = "NARRATIVES"
    Private Const KeySACategories As String = "SACATEGORIES"
    Private Const KeyUsers As String = "USERS"
    Private Const KeySecurity As String = "SECURITY"

    Private WithEvents mnuMain As MenuStrip
    Private WithEvents tabModules As TabControl
    Private stsMain As StatusStrip
    Private lblStatus As ToolStripStatusLabel

    Private mHelp As clsHelp = Nothing
    Private mstrMenuNumber As String = "000"
    Private mstrCompany As String = ""

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        mnuMain = New MenuStrip
        tabModules = New TabControl
        stsMain = New StatusStrip
        lblStatus = New ToolStripStatusLabel
        SuspendLayout()

        Dim mnuOrders As New ToolStripMenuItem(LGS("fennofenPurchaseOrders", "Purchase Orders"))
        mnuOrders.DropDownItems.Add(ModuleMenuItem(KeyOrderEnquiry, LGS("mnuOrderEnquiry", "Order Enquiry")))
        mnuOrders.DropDownItems.Add(ModuleMenuItem(KeyLineAnalysis, LGS("mnuPOLineAnalysis", "PO Line Analysis")))
        mnuOrders.DropDownItems.Add(ModuleMenuItem(KeyNotInvoiced, LGS("mnuPONI", "Purchase Orders Not Invoiced")))
        mnuOrders.DropDownItems.Add(ModuleMenuItem(KeyHousekeeping, LGS("fennofenInvoiceMatchingHousekeeping", "Invoice Matching Housekeeping")))

        Dim mnuControl As New ToolStripMenuItem(LGS("fennofenControl", "Control"))
        mnuControl.DropDownItems.Add(ModuleMenuItem(KeySuppliers, LGS("fennofenSuppliers", "Suppliers")))
        mnuControl.DropDownItems.Add(ModuleMenuItem(KeyItems, LGS("fennofenItems", "Items")))
        mnuControl.DropDownItems.Add(ModuleMenuItem(KeyBuyers, LGS("fennofenOurBuyers", "Our Buyers")))
        mnuControl.DropDownItems.Add(ModuleMenuItem(KeyExpenseTypes, LGS("fennofenExpenseTypes", "Expense Types")))
        mnuControl.DropDownItems.Add(ModuleMenuItem(KeyLocations, LGS("fennofenLocations", "Locations")))
        mnuControl.DropDownItems.Add(ModuleMenuItem(KeySpecialInstructions, LGS("fennofenSpecialInstructions", "Special Instructions")))
        mnuControl.DropDownItems.Add(ModuleMenuItem(KeyNarratives, LGS("fennofenStdNarratives", "Standard Narratives")))
        mnuControl.DropDownItems.Add(ModuleMenuItem(KeySACategories, LGS("fennofenSpecialAuthCategories", "Special Authorisation Categories")))
        mnuControl.DropDownItems.Add(ModuleMenuItem(KeyUsers, LGS("fennofenUsers", "Users")))
        mnuControl.DropDownItems.Add(ModuleMenuItem(KeySecurity, LGS("fennofenSecurity", "Security")))
        mnuControl.DropDownItems.Add(New ToolStripSeparator)
        mnuControl.DropDownItems.Add(New ToolStripMenuItem(LGS("fennofenParameters", "Parameters"), Nothing, AddressOf mnuParameters_Click))

        Dim mnuClose As New ToolStripMenuItem(LGS("cmdClose", "Close"), Nothing, AddressOf mnuClose_Click)
        mnuClose.Alignment = ToolStripItemAlignment.Right
        mnuMain.Items.AddRange(New ToolStripItem() {mnuOrders, mnuControl, mnuClose})

        tabModules.Dock = DockStyle.Fill
        stsMain.Items.Add(lblStatus)

        AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        ClientSize = New System.Drawing.Size(1070, 740)
        Controls.Add(tabModules)
        Controls.Add(stsMain)
        Controls.Add(mnuMain)
        MainMenuStrip = mnuMain
        KeyPreview = True
        Name = "frmFMAFennofen"
        Text = "FENNOFEN"
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Private Function ModuleMenuItem(Key As String, Caption As String) As ToolStripMenuItem
        Dim mnu As New ToolStripMenuItem(Caption, Nothing, AddressOf mnuModule_Click)
        mnu.Name = Key
        Return mnu
    End Function

    ''' <summary>
    ''' Takes over a FENNOFEN command: the menu text as caption, the menu number for the screens, the
    ''' company for the headers and the help object. The fifth character of Parameters gives the user
    ''' type: "C" control, "E" enquiry, else normal; what a user may change is further limited by his
    ''' FENNOFEN user rights. Returns False when no FENNOFEN user is set.
    ''' </summary>
    Public Function SetParameters(ByVal ProgramName As String, ByVal Parameters As String,
     ByVal FMAMenuText As String, ByVal FMAMenuNumber As String, ByVal FMAMenuParentText As String,
     ByVal FMACompany As Object, ByVal Help As Object) As Boolean

        If FennofenUser Is Nothing Then Return False

        Select Case Mid(Parameters, 5, 1).ToUpper
            Case "C"
                FennofenUser.UserType = clsFennofenUser.FENNOFENUserType.utControl
            Case "E"
                FennofenUser.UserType = clsFennofenUser.FENNOFENUserType.utEnquiry
            Case Else
                FennofenUser.UserType = clsFennofenUser.FENNOFENUserType.utNormal
        End Select

        If Not String.IsNullOrEmpty(FMAMenuText) Then Text = FMAMenuText
        If Not FMAMenuNumber Is Nothing Then mstrMenuNumber = FMAMenuNumber
        mstrCompany = FMACompany.Number & " " & FMACompany.Name
        mHelp = TryCast(Help, clsHelp)

        If tabModules.TabPages.Count = 0 Then
            Return OpenModule(KeyOrderEnquiry)
        End If
        Return True

    End Function

    ''' <summary>
    ''' Shows a screen's detail or list form modal to this window, then disposes it; the form reports
    ''' back through its own events while it is open.
    ''' </summary>
    Friend Sub ShowPopup(ByVal Popup As Form)
        Try
            Popup.ShowDialog(Me)
        Finally
            Popup.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Brings the screen's tab forward, or adds it: header and screen are placed on a new tab, the
    ''' screen's events are bound to them and the screen is initialised. A screen that fails to
    ''' initialise is removed again and False returned.
    ''' </summary>
    Private Function OpenModule(ByVal Key As String) As Boolean

        For Each tp As TabPage In tabModules.TabPages
            If tp.Name = Key Then
                tabModules.SelectedTab = tp
                Return True
            End If
        Next

        Dim tpNew As New TabPage
        Dim cfh As New ucTJContlsFormHeader
        Dim ctl As UserControl = Nothing
        Dim strHeader As String = ""
        Dim blnOK As Boolean = False

        Try
            Cursor = Cursors.WaitCursor
            tpNew.Name = Key
            tpNew.BackColor = FMABackColour()
            cfh.Dock = DockStyle.Top
            cfh.Height = 30
            cfh.HelpButton = False
            cfh.CaptionRight = mstrCompany
            cfh.TabStop = False

            Select Case Key
                Case KeyOrderEnquiry, KeyLineAnalysis, KeyNotInvoiced, KeyHousekeeping
                    Dim ctlOrders As New ucFennofenOrders
                    ctl = AddModule(tpNew, cfh, ctlOrders)
                    Dim intIndex As Integer = ucFennofenOrders.mEnquiries.poEnquiry
                    If Key = KeyLineAnalysis Then intIndex = ucFennofenOrders.mEnquiries.poLineAnalysis
                    If Key = KeyNotInvoiced Then intIndex = ucFennofenOrders.mEnquiries.poNotInvoiced
                    If Key = KeyHousekeeping Then intIndex = ucFennofenOrders.mEnquiries.poHousekeeping
                    blnOK = ctlOrders.Initialised(strHeader, , mstrMenuNumber, , intIndex)
                Case KeySuppliers
                    Dim ctlSuppliers As New ucFennofenSuppliers
                    ctl = AddModule(tpNew, cfh, ctlSuppliers)
                    blnOK = ctlSuppliers.Initialised(strHeader, , mstrMenuNumber)
                Case KeyItems
                    Dim ctlItems As New ucFennofenItems
                    ctl = AddModule(tpNew, cfh, ctlItems)
                    blnOK = ctlItems.Initialised(strHeader, , mstrMenuNumber)
                Case KeyBuyers
                    Dim ctlBuyers As New ucFennofenBuyers
                    ctl = AddModule(tpNew, cfh, ctlBuyers)
                    blnOK = ctlBuyers.Initialised(strHeader, , mstrMenuNumber)
                Case KeyExpenseTypes
                    Dim ctlExpenses As New ucFennofenExpenses
                    ctl = AddModule(tpNew, cfh, ctlExpenses)
                    blnOK = ctlExpenses.Initialised(strHeader, , mstrMenuNumber)
                Case KeyLocations
                    Dim ctlLocations As New ucFennofenLocations
                    ctl = AddModule(tpNew, cfh, ctlLocations)
                    blnOK = ctlLocations.Initialised(strHeader, , mstrMenuNumber)
                Case KeySpecialInstructions, KeyNarratives, KeySACategories
                    Dim ctlNotes As New ucFennofenNotes
                    ctlNotes.NoteType = FennofenNoteTypes.ntSpecialAuthorisationCode_Supplier
                    If Key = KeySpecialInstructions Then ctlNotes.NoteType = FennofenNoteTypes.ntAddressSpecialInstructions
                    If Key = KeyNarratives Then ctlNotes.NoteType = FennofenNoteTypes.ntStandardNarrative
                    ctl = AddModule(tpNew, cfh, ctlNotes)
                    blnOK = ctlNotes.Initialised(strHeader, , mstrMenuNumber)
                Case KeyUsers
                    Dim ctlUsers As New ucFennofenUsers
                    ctl = AddModule(tpNew, cfh, ctlUsers)
                    blnOK = ctlUsers.Initialised(strHeader, , mstrMenuNumber)
                Case KeySecurity
                    Dim ctlSecurity As New ucFennofenUserSecurity
                    ctl = AddModule(tpNew, cfh, ctlSecurity)
                    blnOK = ctlSecurity.Initialised(strHeader, , mstrMenuNumber)
            End Select

        Catch ex As Exception
            MsgBoxTJ(LGS("msgFailedToInitialise", "Failed to initialise") & " (" & Key & ")", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Text, , , ex)
            blnOK = False
        Finally
            Cursor = Cursors.Default
        End Try

        If Not blnOK Then
            If tabModules.TabPages.Contains(tpNew) Then tabModules.TabPages.Remove(tpNew)
            tpNew.Dispose()
            Return False
        End If

        tpNew.Text = strHeader
        If cfh.CaptionLeft.Length = 0 Then cfh.CaptionLeft = strHeader
        ctl.Visible = True
        ctl.Focus()
        Return True

    End Function

    ''' <summary>
    ''' Puts header and screen on the page, selects it and binds the screen's events: HeaderChange to
    ''' this header, StatusChange to the status bar, AcceptButton and CancelButton to the window.
    ''' </summary>
    Private Function AddModule(ByVal tp As TabPage, ByVal cfh As ucTJContlsFormHeader, ByVal ctl As UserControl) As UserControl
        ctl.Dock = DockStyle.Fill
        ctl.Visible = False
        tp.Controls.Add(ctl)
        tp.Controls.Add(cfh)
        tabModules.TabPages.Add(tp)
        tabModules.SelectedTab = tp

        BindEvent(ctl, "HeaderChange", New Action(Of String)(Sub(Text As String) cfh.CaptionLeft = Text))
        BindEvent(ctl, "StatusChange", New Action(Of String)(Sub(Text As String) lblStatus.Text = Text))
        BindEvent(ctl, "AcceptButton", New Action(Of Button)(Sub(btn As Button) AcceptButton = btn))
        BindEvent(ctl, "CancelButton", New Action(Of Button)(Sub(btn As Button) CancelButton = btn))
        Return ctl
    End Function

    ''' <summary>
    ''' The screens declare these events each with their own delegate type, all of the same shape.
    ''' </summary>
    Private Shared Sub BindEvent(ByVal ctl As Object, ByVal EventName As String, ByVal Handler As [Delegate])
        Dim ev As Reflection.EventInfo = ctl.GetType().GetEvent(EventName)
        If ev IsNot Nothing Then
            ev.AddEventHandler(ctl, [Delegate].CreateDelegate(ev.EventHandlerType, Handler.Target, Handler.Method))
        End If
    End Sub

    Private Sub mnuModule_Click(sender As Object, e As EventArgs)
        OpenModule(DirectCast(sender, ToolStripItem).Name)
    End Sub

    Private Sub mnuParameters_Click(sender As Object, e As EventArgs)
        Dim fParameters As New frmFennofenParameters
        If fParameters.Updated() Then
            ShowPopup(fParameters)
        Else
            fParameters.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Closes the selected tab, or the window when no tab is left.
    ''' </summary>
    Private Sub mnuClose_Click(sender As Object, e As EventArgs)
        Dim tp As TabPage = tabModules.SelectedTab
        If tp Is Nothing Then
            Close()
        Else
            ' Mono's TabControl reads the removed page's index when the focus leaves it, and shows
            ' no other page: the focus goes to the tabs and a neighbouring tab is selected first.
            tabModules.Focus()
            tabModules.SelectedIndex = If(tabModules.SelectedIndex > 0, tabModules.SelectedIndex - 1, Math.Min(1, tabModules.TabCount - 1))
            tabModules.TabPages.Remove(tp)
            tp.Dispose()
            lblStatus.Text = ""
        End If
    End Sub

    Private Sub tabModules_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabModules.SelectedIndexChanged
        AcceptButton = Nothing
        CancelButton = Nothing
        lblStatus.Text = ""
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        If keyData = Keys.F1 AndAlso mHelp IsNot Nothing Then
            Dim strHelpKeys() As String = Split(mHelp.HelpKeysFromControlNames(Me, 0), "::")
            If mHelp.ProcessCmdKeyForHelp(keyData, Me, strHelpKeys(0), strHelpKeys(1), gApp.FMADevMode) Then Return True
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

End Class
