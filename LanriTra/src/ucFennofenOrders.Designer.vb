Partial Class ucFennofenOrders
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucFennofenOrders))
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.pnlButtons = New System.Windows.Forms.Panel()
        Me.btnStop = New System.Windows.Forms.Button()
        Me.btnEscape = New System.Windows.Forms.Button()
        Me.btnSearchNow = New System.Windows.Forms.Button()
        Me.btnNewSearch = New System.Windows.Forms.Button()
        Me.linTop = New TJUI1.ucTJContlsLine()
        Me.chkPODate = New System.Windows.Forms.CheckBox()
        Me.lblPONo = New System.Windows.Forms.Label()
        Me.lblSupplier = New System.Windows.Forms.Label()
        Me.lblLocation = New System.Windows.Forms.Label()
        Me.lblTo2 = New System.Windows.Forms.Label()
        Me.lblFulfilCutOff = New System.Windows.Forms.Label()
        Me.lblTo = New System.Windows.Forms.Label()
        Me.lblSupplierRef = New System.Windows.Forms.Label()
        Me.lblInvAmount = New System.Windows.Forms.Label()
        Me.lblCurrency = New System.Windows.Forms.Label()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.lblMStatus = New System.Windows.Forms.Label()
        Me.lblAuthoriser = New System.Windows.Forms.Label()
        Me.lblBuyer = New System.Windows.Forms.Label()
        Me.lblExpenseType = New System.Windows.Forms.Label()
        Me.chkBuyer = New System.Windows.Forms.CheckBox()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.lblPrice = New System.Windows.Forms.Label()
        Me.lblCompare = New System.Windows.Forms.Label()
        Me.lblItem = New System.Windows.Forms.Label()
        Me.chkAuthoriser = New System.Windows.Forms.CheckBox()
        Me.lblProject = New System.Windows.Forms.Label()
        Me.pnlData = New System.Windows.Forms.Panel()
        Me.lblRecordCount = New System.Windows.Forms.Label()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.pnlSetMatchingStatus = New System.Windows.Forms.Panel()
        Me.btnSetStatus = New System.Windows.Forms.Button()
        Me.lblSetInvoiceStatus = New System.Windows.Forms.Label()
        Me.c1tabData = New C1.Win.C1Command.C1DockingTab()
        Me.c1tabDataPage_1 = New C1.Win.C1Command.C1DockingTabPage()
        Me.pnlData_1 = New System.Windows.Forms.Panel()
        Me.fgData = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.c1tabDataPage_2 = New C1.Win.C1Command.C1DockingTabPage()
        Me.pnlData_2 = New System.Windows.Forms.Panel()
        Me.c1tabDataPage_3 = New C1.Win.C1Command.C1DockingTabPage()
        Me.pnlData_3 = New System.Windows.Forms.Panel()
        Me.c1tabDataPage_4 = New C1.Win.C1Command.C1DockingTabPage()
        Me.pnlData_4 = New System.Windows.Forms.Panel()
        Me.c1tabDataPage_5 = New C1.Win.C1Command.C1DockingTabPage()
        Me.pnlData_5 = New System.Windows.Forms.Panel()
        Me.tjcboSetMatchingStatus = New ucTJCombo()
        Me.ucFennofenOrderSupplier = New ucFennofenOrderSupplier()
        Me.ucFennofenOrderBuyer = New ucFennofenOrderBuyer()
        Me.ucFennofenOrderLines = New ucFennofenOrderLines()
        Me.ucFennofenViewDoc1 = New ucFennofenViewDoc()
        Me.tjcboProject = New ucTJCombo()
        Me.tjcboSupplier = New ucTJCombo()
        Me.tjcboMStatus = New ucTJCombo()
        Me.tjcboAuthoriser = New ucTJCombo()
        Me.tjcboBuyer = New ucTJCombo()
        Me.tjcboCurrency = New ucTJCombo()
        Me.tjcboExpenseType = New ucTJCombo()
        Me.tjcboLocations = New ucTJCombo()
        Me.tjtxtSupplierRef = New ucTJTextBox()
        Me.tjdatDate_2 = New ucTJDate()
        Me.tjdatDate_1 = New ucTJDate()
        Me.tjcboStatus = New ucTJCombo()
        Me.tjtxtPO = New ucTJTextBox()
        Me.tjcboCompare = New ucTJCombo()
        Me.tjcboItem = New ucTJCombo()
        Me.tjcboInvAmount = New ucTJCombo()
        Me.tjtxtNarrative = New ucTJTextBox()
        Me.tjnoValueFrom = New ucTJNumeric()
        Me.tjnoValueTo = New ucTJNumeric()
        Me.pnlTop.SuspendLayout()
        Me.pnlButtons.SuspendLayout()
        Me.pnlData.SuspendLayout()
        Me.pnlSetMatchingStatus.SuspendLayout()
        CType(Me.c1tabData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.c1tabData.SuspendLayout()
        Me.c1tabDataPage_1.SuspendLayout()
        Me.pnlData_1.SuspendLayout()
        CType(Me.fgData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.c1tabDataPage_2.SuspendLayout()
        Me.pnlData_2.SuspendLayout()
        Me.c1tabDataPage_3.SuspendLayout()
        Me.pnlData_3.SuspendLayout()
        Me.c1tabDataPage_4.SuspendLayout()
        Me.pnlData_4.SuspendLayout()
        Me.c1tabDataPage_5.SuspendLayout()
        Me.pnlData_5.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlTop
        '
        Me.pnlTop.Controls.Add(Me.tjcboProject)
        Me.pnlTop.Controls.Add(Me.tjcboSupplier)
        Me.pnlTop.Controls.Add(Me.tjcboMStatus)
        Me.pnlTop.Controls.Add(Me.tjcboAuthoriser)
        Me.pnlTop.Controls.Add(Me.tjcboBuyer)
        Me.pnlTop.Controls.Add(Me.pnlButtons)
        Me.pnlTop.Controls.Add(Me.tjcboCurrency)
        Me.pnlTop.Controls.Add(Me.tjcboExpenseType)
        Me.pnlTop.Controls.Add(Me.tjcboLocations)
        Me.pnlTop.Controls.Add(Me.tjtxtSupplierRef)
        Me.pnlTop.Controls.Add(Me.tjdatDate_2)
        Me.pnlTop.Controls.Add(Me.tjdatDate_1)
        Me.pnlTop.Controls.Add(Me.tjcboStatus)
        Me.pnlTop.Controls.Add(Me.tjtxtPO)
        Me.pnlTop.Controls.Add(Me.linTop)
        Me.pnlTop.Controls.Add(Me.chkPODate)
        Me.pnlTop.Controls.Add(Me.lblPONo)
        Me.pnlTop.Controls.Add(Me.lblSupplier)
        Me.pnlTop.Controls.Add(Me.lblLocation)
        Me.pnlTop.Controls.Add(Me.tjcboCompare)
        Me.pnlTop.Controls.Add(Me.tjcboItem)
        Me.pnlTop.Controls.Add(Me.tjcboInvAmount)
        Me.pnlTop.Controls.Add(Me.tjtxtNarrative)
        Me.pnlTop.Controls.Add(Me.tjnoValueFrom)
        Me.pnlTop.Controls.Add(Me.tjnoValueTo)
        Me.pnlTop.Controls.Add(Me.lblTo2)
        Me.pnlTop.Controls.Add(Me.lblFulfilCutOff)
        Me.pnlTop.Controls.Add(Me.lblTo)
        Me.pnlTop.Controls.Add(Me.lblSupplierRef)
        Me.pnlTop.Controls.Add(Me.lblInvAmount)
        Me.pnlTop.Controls.Add(Me.lblCurrency)
        Me.pnlTop.Controls.Add(Me.lblStatus)
        Me.pnlTop.Controls.Add(Me.lblMStatus)
        Me.pnlTop.Controls.Add(Me.lblAuthoriser)
        Me.pnlTop.Controls.Add(Me.lblBuyer)
        Me.pnlTop.Controls.Add(Me.lblExpenseType)
        Me.pnlTop.Controls.Add(Me.chkBuyer)
        Me.pnlTop.Controls.Add(Me.lblDescription)
        Me.pnlTop.Controls.Add(Me.lblPrice)
        Me.pnlTop.Controls.Add(Me.lblCompare)
        Me.pnlTop.Controls.Add(Me.lblItem)
        Me.pnlTop.Controls.Add(Me.chkAuthoriser)
        Me.pnlTop.Controls.Add(Me.lblProject)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(1135, 115)
        Me.pnlTop.TabIndex = 0
        '
        'pnlButtons
        '
        Me.pnlButtons.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlButtons.BackColor = System.Drawing.SystemColors.Control
        Me.pnlButtons.Controls.Add(Me.btnStop)
        Me.pnlButtons.Controls.Add(Me.btnEscape)
        Me.pnlButtons.Controls.Add(Me.btnSearchNow)
        Me.pnlButtons.Controls.Add(Me.btnNewSearch)
        Me.pnlButtons.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlButtons.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlButtons.Location = New System.Drawing.Point(1032, 10)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlButtons.Size = New System.Drawing.Size(93, 95)
        Me.pnlButtons.TabIndex = 14
        '
        'btnStop
        '
        Me.btnStop.AccessibleDescription = "cmdSearchStop"
        Me.btnStop.BackColor = System.Drawing.SystemColors.Control
        Me.btnStop.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnStop.Enabled = False
        Me.btnStop.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnStop.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnStop.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnStop.Location = New System.Drawing.Point(3, 32)
        Me.btnStop.Name = "btnStop"
        Me.btnStop.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnStop.Size = New System.Drawing.Size(90, 25)
        Me.btnStop.TabIndex = 15
        Me.btnStop.Text = "Stop"
        Me.btnStop.UseVisualStyleBackColor = False
        '
        'btnEscape
        '
        Me.btnEscape.BackColor = System.Drawing.SystemColors.Control
        Me.btnEscape.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnEscape.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnEscape.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnEscape.Location = New System.Drawing.Point(0, 128)
        Me.btnEscape.Name = "btnEscape"
        Me.btnEscape.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnEscape.Size = New System.Drawing.Size(90, 25)
        Me.btnEscape.TabIndex = 46
        Me.btnEscape.TabStop = False
        Me.btnEscape.Text = "(Cancel) button"
        Me.btnEscape.UseVisualStyleBackColor = False
        '
        'btnSearchNow
        '
        Me.btnSearchNow.AccessibleDescription = "cmdSearchNow"
        Me.btnSearchNow.BackColor = System.Drawing.SystemColors.Control
        Me.btnSearchNow.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSearchNow.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnSearchNow.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSearchNow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSearchNow.Location = New System.Drawing.Point(3, 0)
        Me.btnSearchNow.Name = "btnSearchNow"
        Me.btnSearchNow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSearchNow.Size = New System.Drawing.Size(90, 25)
        Me.btnSearchNow.TabIndex = 14
        Me.btnSearchNow.Text = "Search Now"
        Me.btnSearchNow.UseVisualStyleBackColor = False
        '
        'btnNewSearch
        '
        Me.btnNewSearch.AccessibleDescription = "cmdSearchNew"
        Me.btnNewSearch.BackColor = System.Drawing.SystemColors.Control
        Me.btnNewSearch.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnNewSearch.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnNewSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNewSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnNewSearch.Location = New System.Drawing.Point(3, 64)
        Me.btnNewSearch.Name = "btnNewSearch"
        Me.btnNewSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnNewSearch.Size = New System.Drawing.Size(90, 25)
        Me.btnNewSearch.TabIndex = 16
        Me.btnNewSearch.Text = "New Search"
        Me.btnNewSearch.UseVisualStyleBackColor = False
        '
        'linTop
        '
        Me.linTop.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.linTop.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.linTop.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.linTop.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.linTop.FlatLineSize = 1
        Me.linTop.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.linTop.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.HorizontalCentred
        Me.linTop.Location = New System.Drawing.Point(0, 114)
        Me.linTop.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.linTop.Name = "linTop"
        Me.linTop.Size = New System.Drawing.Size(1135, 1)
        Me.linTop.TabIndex = 1044
        Me.linTop.TabStop = False
        '
        'chkPODate
        '
        Me.chkPODate.AccessibleDescription = "fennofenPODate"
        Me.chkPODate.AutoSize = True
        Me.chkPODate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkPODate.Location = New System.Drawing.Point(10, 58)
        Me.chkPODate.Name = "chkPODate"
        Me.chkPODate.Size = New System.Drawing.Size(75, 21)
        Me.chkPODate.TabIndex = 1
        Me.chkPODate.Text = "PO Date:"
        Me.chkPODate.UseVisualStyleBackColor = True
        '
        'lblPONo
        '
        Me.lblPONo.AccessibleDescription = "fennofenPONo"
        Me.lblPONo.AutoSize = True
        Me.lblPONo.Location = New System.Drawing.Point(10, 10)
        Me.lblPONo.Name = "lblPONo"
        Me.lblPONo.Size = New System.Drawing.Size(53, 17)
        Me.lblPONo.TabIndex = 1047
        Me.lblPONo.Text = "PO No.:"
        '
        'lblSupplier
        '
        Me.lblSupplier.AccessibleDescription = "fennofenSupplier"
        Me.lblSupplier.AutoSize = True
        Me.lblSupplier.Location = New System.Drawing.Point(240, 10)
        Me.lblSupplier.Name = "lblSupplier"
        Me.lblSupplier.Size = New System.Drawing.Size(59, 17)
        Me.lblSupplier.TabIndex = 1046
        Me.lblSupplier.Text = "Supplier:"
        '
        'lblLocation
        '
        Me.lblLocation.AccessibleDescription = "fennofenLocation"
        Me.lblLocation.AutoSize = True
        Me.lblLocation.Location = New System.Drawing.Point(80, 10)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(60, 17)
        Me.lblLocation.TabIndex = 1051
        Me.lblLocation.Text = "Location:"
        '
        'lblTo2
        '
        Me.lblTo2.AccessibleDescription = "litTo"
        Me.lblTo2.AutoSize = True
        Me.lblTo2.Location = New System.Drawing.Point(535, 82)
        Me.lblTo2.Name = "lblTo2"
        Me.lblTo2.Size = New System.Drawing.Size(20, 17)
        Me.lblTo2.TabIndex = 1070
        Me.lblTo2.Text = "to"
        Me.lblTo2.Visible = False
        '
        'lblFulfilCutOff
        '
        Me.lblFulfilCutOff.AccessibleDescription = "fennofenFulfilmentDateCutOff"
        Me.lblFulfilCutOff.AutoSize = True
        Me.lblFulfilCutOff.Location = New System.Drawing.Point(8, 100)
        Me.lblFulfilCutOff.Name = "lblFulfilCutOff"
        Me.lblFulfilCutOff.Size = New System.Drawing.Size(110, 17)
        Me.lblFulfilCutOff.TabIndex = 1064
        Me.lblFulfilCutOff.Text = "Fulfilment Cut-off:"
        Me.lblFulfilCutOff.Visible = False
        '
        'lblTo
        '
        Me.lblTo.AccessibleDescription = "litTo"
        Me.lblTo.AutoSize = True
        Me.lblTo.Location = New System.Drawing.Point(95, 82)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(20, 17)
        Me.lblTo.TabIndex = 1049
        Me.lblTo.Text = "to"
        '
        'lblSupplierRef
        '
        Me.lblSupplierRef.AccessibleDescription = "fennofenSupplierReference"
        Me.lblSupplierRef.AutoSize = True
        Me.lblSupplierRef.Location = New System.Drawing.Point(240, 60)
        Me.lblSupplierRef.Name = "lblSupplierRef"
        Me.lblSupplierRef.Size = New System.Drawing.Size(82, 17)
        Me.lblSupplierRef.TabIndex = 1048
        Me.lblSupplierRef.Text = "Supplier Ref:"
        '
        'lblInvAmount
        '
        Me.lblInvAmount.AccessibleDescription = "fennofenInvoicedAmount"
        Me.lblInvAmount.AutoSize = True
        Me.lblInvAmount.Location = New System.Drawing.Point(240, 60)
        Me.lblInvAmount.Name = "lblInvAmount"
        Me.lblInvAmount.Size = New System.Drawing.Size(108, 17)
        Me.lblInvAmount.TabIndex = 1067
        Me.lblInvAmount.Text = "Invoiced Amount:"
        Me.lblInvAmount.Visible = False
        '
        'lblCurrency
        '
        Me.lblCurrency.AccessibleDescription = "fennofenCurrency"
        Me.lblCurrency.AutoSize = True
        Me.lblCurrency.Location = New System.Drawing.Point(470, 60)
        Me.lblCurrency.Name = "lblCurrency"
        Me.lblCurrency.Size = New System.Drawing.Size(62, 17)
        Me.lblCurrency.TabIndex = 1055
        Me.lblCurrency.Text = "Currency:"
        '
        'lblStatus
        '
        Me.lblStatus.AccessibleDescription = "fennofenFulfilment"
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Location = New System.Drawing.Point(630, 60)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(66, 17)
        Me.lblStatus.TabIndex = 11
        Me.lblStatus.Text = "Fulfilment:"
        '
        'lblMStatus
        '
        Me.lblMStatus.AccessibleDescription = "fennofenInvoiceMatching"
        Me.lblMStatus.AutoSize = True
        Me.lblMStatus.Location = New System.Drawing.Point(790, 60)
        Me.lblMStatus.Name = "lblMStatus"
        Me.lblMStatus.Size = New System.Drawing.Size(109, 17)
        Me.lblMStatus.TabIndex = 1062
        Me.lblMStatus.Text = "Invoice Matching:"
        '
        'lblAuthoriser
        '
        Me.lblAuthoriser.AccessibleDescription = "fennofenAuthoriser"
        Me.lblAuthoriser.AutoSize = True
        Me.lblAuthoriser.Location = New System.Drawing.Point(790, 10)
        Me.lblAuthoriser.Name = "lblAuthoriser"
        Me.lblAuthoriser.Size = New System.Drawing.Size(71, 17)
        Me.lblAuthoriser.TabIndex = 1061
        Me.lblAuthoriser.Text = "Authoriser:"
        '
        'lblBuyer
        '
        Me.lblBuyer.AccessibleDescription = "fennofenBuyer"
        Me.lblBuyer.AutoSize = True
        Me.lblBuyer.Location = New System.Drawing.Point(630, 10)
        Me.lblBuyer.Name = "lblBuyer"
        Me.lblBuyer.Size = New System.Drawing.Size(43, 17)
        Me.lblBuyer.TabIndex = 1059
        Me.lblBuyer.Text = "Buyer:"
        '
        'lblExpenseType
        '
        Me.lblExpenseType.AccessibleDescription = "fennofenExpenseType"
        Me.lblExpenseType.AutoSize = True
        Me.lblExpenseType.Location = New System.Drawing.Point(470, 10)
        Me.lblExpenseType.Name = "lblExpenseType"
        Me.lblExpenseType.Size = New System.Drawing.Size(90, 17)
        Me.lblExpenseType.TabIndex = 1052
        Me.lblExpenseType.Text = "Expense Type:"
        '
        'chkBuyer
        '
        Me.chkBuyer.AccessibleDescription = "LitActive"
        Me.chkBuyer.AutoSize = True
        Me.chkBuyer.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkBuyer.Checked = True
        Me.chkBuyer.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBuyer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkBuyer.Location = New System.Drawing.Point(715, 8)
        Me.chkBuyer.Name = "chkBuyer"
        Me.chkBuyer.Size = New System.Drawing.Size(58, 21)
        Me.chkBuyer.TabIndex = 7
        Me.chkBuyer.Text = "Active"
        Me.chkBuyer.UseVisualStyleBackColor = True
        '
        'lblDescription
        '
        Me.lblDescription.AccessibleDescription = "fennofenDescription"
        Me.lblDescription.AutoSize = True
        Me.lblDescription.Location = New System.Drawing.Point(630, 60)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(77, 17)
        Me.lblDescription.TabIndex = 1068
        Me.lblDescription.Text = "Description:"
        Me.lblDescription.Visible = False
        '
        'lblPrice
        '
        Me.lblPrice.AccessibleDescription = "fennofenPrice"
        Me.lblPrice.AutoSize = True
        Me.lblPrice.Location = New System.Drawing.Point(470, 60)
        Me.lblPrice.Name = "lblPrice"
        Me.lblPrice.Size = New System.Drawing.Size(39, 17)
        Me.lblPrice.TabIndex = 1072
        Me.lblPrice.Text = "Price:"
        Me.lblPrice.Visible = False
        '
        'lblCompare
        '
        Me.lblCompare.AccessibleDescription = "fennofenCompareTo"
        Me.lblCompare.AutoSize = True
        Me.lblCompare.Location = New System.Drawing.Point(120, 100)
        Me.lblCompare.Name = "lblCompare"
        Me.lblCompare.Size = New System.Drawing.Size(81, 17)
        Me.lblCompare.TabIndex = 1065
        Me.lblCompare.Text = "Compare to:"
        Me.lblCompare.Visible = False
        '
        'lblItem
        '
        Me.lblItem.AccessibleDescription = "fennofenItem"
        Me.lblItem.AutoSize = True
        Me.lblItem.Location = New System.Drawing.Point(630, 10)
        Me.lblItem.Name = "lblItem"
        Me.lblItem.Size = New System.Drawing.Size(36, 17)
        Me.lblItem.TabIndex = 1066
        Me.lblItem.Text = "Item:"
        Me.lblItem.Visible = False
        '
        'chkAuthoriser
        '
        Me.chkAuthoriser.AccessibleDescription = "LitActive"
        Me.chkAuthoriser.AutoSize = True
        Me.chkAuthoriser.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAuthoriser.Checked = True
        Me.chkAuthoriser.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAuthoriser.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkAuthoriser.Location = New System.Drawing.Point(875, 8)
        Me.chkAuthoriser.Name = "chkAuthoriser"
        Me.chkAuthoriser.Size = New System.Drawing.Size(58, 21)
        Me.chkAuthoriser.TabIndex = 8
        Me.chkAuthoriser.Text = "Active"
        Me.chkAuthoriser.UseVisualStyleBackColor = True
        '
        'lblProject
        '
        Me.lblProject.AccessibleDescription = "fennofenProject"
        Me.lblProject.AutoSize = True
        Me.lblProject.Location = New System.Drawing.Point(890, 10)
        Me.lblProject.Name = "lblProject"
        Me.lblProject.Size = New System.Drawing.Size(51, 17)
        Me.lblProject.TabIndex = 1074
        Me.lblProject.Text = "Project:"
        Me.lblProject.Visible = False
        '
        'pnlData
        '
        Me.pnlData.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlData.Controls.Add(Me.lblRecordCount)
        Me.pnlData.Controls.Add(Me.btnExport)
        Me.pnlData.Controls.Add(Me.pnlSetMatchingStatus)
        Me.pnlData.Controls.Add(Me.c1tabData)
        Me.pnlData.Location = New System.Drawing.Point(0, 115)
        Me.pnlData.Name = "pnlData"
        Me.pnlData.Size = New System.Drawing.Size(1135, 514)
        Me.pnlData.TabIndex = 20
        '
        'lblRecordCount
        '
        Me.lblRecordCount.AccessibleDescription = ""
        Me.lblRecordCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRecordCount.AutoSize = True
        Me.lblRecordCount.Location = New System.Drawing.Point(791, 482)
        Me.lblRecordCount.Name = "lblRecordCount"
        Me.lblRecordCount.Size = New System.Drawing.Size(238, 17)
        Me.lblRecordCount.TabIndex = 1063
        Me.lblRecordCount.Text = "Search complete, 9999 record(s) found."
        Me.lblRecordCount.Visible = False
        '
        'btnExport
        '
        Me.btnExport.AccessibleDescription = "cmdExport"
        Me.btnExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExport.BackColor = System.Drawing.SystemColors.Control
        Me.btnExport.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnExport.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnExport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExport.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnExport.Location = New System.Drawing.Point(1035, 477)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnExport.Size = New System.Drawing.Size(90, 26)
        Me.btnExport.TabIndex = 23
        Me.btnExport.Text = "Export"
        Me.btnExport.UseVisualStyleBackColor = False
        '
        'pnlSetMatchingStatus
        '
        Me.pnlSetMatchingStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlSetMatchingStatus.Controls.Add(Me.tjcboSetMatchingStatus)
        Me.pnlSetMatchingStatus.Controls.Add(Me.btnSetStatus)
        Me.pnlSetMatchingStatus.Controls.Add(Me.lblSetInvoiceStatus)
        Me.pnlSetMatchingStatus.Location = New System.Drawing.Point(10, 477)
        Me.pnlSetMatchingStatus.Name = "pnlSetMatchingStatus"
        Me.pnlSetMatchingStatus.Size = New System.Drawing.Size(520, 26)
        Me.pnlSetMatchingStatus.TabIndex = 1064
        Me.pnlSetMatchingStatus.Visible = False
        '
        'btnSetStatus
        '
        Me.btnSetStatus.AccessibleDescription = "cmdApply"
        Me.btnSetStatus.BackColor = System.Drawing.SystemColors.Control
        Me.btnSetStatus.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSetStatus.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnSetStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSetStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSetStatus.Location = New System.Drawing.Point(317, 0)
        Me.btnSetStatus.Name = "btnSetStatus"
        Me.btnSetStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSetStatus.Size = New System.Drawing.Size(90, 26)
        Me.btnSetStatus.TabIndex = 1051
        Me.btnSetStatus.Text = "Apply"
        Me.btnSetStatus.UseVisualStyleBackColor = False
        '
        'lblSetInvoiceStatus
        '
        Me.lblSetInvoiceStatus.AccessibleDescription = "fennofenSetInvoiceStatusTo"
        Me.lblSetInvoiceStatus.AutoSize = True
        Me.lblSetInvoiceStatus.Location = New System.Drawing.Point(0, 4)
        Me.lblSetInvoiceStatus.Name = "lblSetInvoiceStatus"
        Me.lblSetInvoiceStatus.Size = New System.Drawing.Size(185, 17)
        Me.lblSetInvoiceStatus.TabIndex = 1049
        Me.lblSetInvoiceStatus.Text = "Set Invoice Matching status to:"
        '
        'c1tabData
        '
        Me.c1tabData.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c1tabData.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.c1tabData.Controls.Add(Me.c1tabDataPage_1)
        Me.c1tabData.Controls.Add(Me.c1tabDataPage_2)
        Me.c1tabData.Controls.Add(Me.c1tabDataPage_3)
        Me.c1tabData.Controls.Add(Me.c1tabDataPage_4)
        Me.c1tabData.Controls.Add(Me.c1tabDataPage_5)
        Me.c1tabData.Indent = 10
        Me.c1tabData.Location = New System.Drawing.Point(0, 7)
        Me.c1tabData.Name = "c1tabData"
        Me.c1tabData.SelectedIndex = 4
        Me.c1tabData.Size = New System.Drawing.Size(1135, 470)
        Me.c1tabData.TabAreaBackColor = System.Drawing.Color.Transparent
        Me.c1tabData.TabIndex = 20
        Me.c1tabData.TabSizeMode = CType(2, C1.Win.C1Command.TabSizeModeEnum)
        Me.c1tabData.TabsSpacing = -1
        Me.c1tabData.TabStyle = CType(4, C1.Win.C1Command.TabStyleEnum)
        Me.c1tabData.VisualStyle = C1.Win.C1Command.VisualStyle.Custom
        Me.c1tabData.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'c1tabDataPage_1
        '
        Me.c1tabDataPage_1.Controls.Add(Me.pnlData_1)
        Me.c1tabDataPage_1.Location = New System.Drawing.Point(0, 29)
        Me.c1tabDataPage_1.Name = "c1tabDataPage_1"
        Me.c1tabDataPage_1.Size = New System.Drawing.Size(1135, 441)
        Me.c1tabDataPage_1.TabBackColor = System.Drawing.SystemColors.Control
        Me.c1tabDataPage_1.TabForeColor = System.Drawing.SystemColors.ControlText
        Me.c1tabDataPage_1.TabIndex = 0
        Me.c1tabDataPage_1.TabStop = False
        Me.c1tabDataPage_1.Text = "Purchase Orders"
        '
        'pnlData_1
        '
        Me.pnlData_1.BackColor = System.Drawing.SystemColors.Control
        Me.pnlData_1.Controls.Add(Me.fgData)
        Me.pnlData_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlData_1.Location = New System.Drawing.Point(0, 0)
        Me.pnlData_1.Name = "pnlData_1"
        Me.pnlData_1.Size = New System.Drawing.Size(1135, 441)
        Me.pnlData_1.TabIndex = 21
        Me.pnlData_1.TabStop = True
        '
        'fgData
        '
        Me.fgData.AccessibleDescription = "Purchase Order"
        Me.fgData.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgData.AllowEditing = False
        Me.fgData.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Spill
        Me.fgData.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fgData.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.fgData.ColumnInfo = "1,0,0,0,0,120,Columns:"
        Me.fgData.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.fgData.Location = New System.Drawing.Point(10, 10)
        Me.fgData.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.fgData.Name = "fgData"
        Me.fgData.Rows.Count = 3
        Me.fgData.Rows.DefaultSize = 24
        Me.fgData.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgData.Size = New System.Drawing.Size(1115, 421)
        Me.fgData.StyleInfo = resources.GetString("fgData.StyleInfo")
        Me.fgData.TabIndex = 21
        Me.fgData.Tag = "0"
        '
        'c1tabDataPage_2
        '
        Me.c1tabDataPage_2.Controls.Add(Me.pnlData_2)
        Me.c1tabDataPage_2.Location = New System.Drawing.Point(0, 29)
        Me.c1tabDataPage_2.Name = "c1tabDataPage_2"
        Me.c1tabDataPage_2.Size = New System.Drawing.Size(1135, 441)
        Me.c1tabDataPage_2.TabBackColor = System.Drawing.SystemColors.Control
        Me.c1tabDataPage_2.TabForeColor = System.Drawing.SystemColors.ControlText
        Me.c1tabDataPage_2.TabIndex = 1
        Me.c1tabDataPage_2.TabStop = False
        Me.c1tabDataPage_2.Text = "Suppliers"
        '
        'pnlData_2
        '
        Me.pnlData_2.BackColor = System.Drawing.SystemColors.Control
        Me.pnlData_2.Controls.Add(Me.ucFennofenOrderSupplier)
        Me.pnlData_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlData_2.Location = New System.Drawing.Point(0, 0)
        Me.pnlData_2.Name = "pnlData_2"
        Me.pnlData_2.Size = New System.Drawing.Size(1135, 441)
        Me.pnlData_2.TabIndex = 12
        Me.pnlData_2.TabStop = True
        '
        'c1tabDataPage_3
        '
        Me.c1tabDataPage_3.Controls.Add(Me.pnlData_3)
        Me.c1tabDataPage_3.Location = New System.Drawing.Point(0, 29)
        Me.c1tabDataPage_3.Name = "c1tabDataPage_3"
        Me.c1tabDataPage_3.Size = New System.Drawing.Size(1135, 441)
        Me.c1tabDataPage_3.TabBackColor = System.Drawing.SystemColors.Control
        Me.c1tabDataPage_3.TabForeColor = System.Drawing.SystemColors.ControlText
        Me.c1tabDataPage_3.TabIndex = 2
        Me.c1tabDataPage_3.TabStop = False
        Me.c1tabDataPage_3.Text = "Our Details"
        '
        'pnlData_3
        '
        Me.pnlData_3.BackColor = System.Drawing.SystemColors.Control
        Me.pnlData_3.Controls.Add(Me.ucFennofenOrderBuyer)
        Me.pnlData_3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlData_3.Location = New System.Drawing.Point(0, 0)
        Me.pnlData_3.Name = "pnlData_3"
        Me.pnlData_3.Size = New System.Drawing.Size(1135, 441)
        Me.pnlData_3.TabIndex = 12
        Me.pnlData_3.TabStop = True
        '
        'c1tabDataPage_4
        '
        Me.c1tabDataPage_4.Controls.Add(Me.pnlData_4)
        Me.c1tabDataPage_4.Location = New System.Drawing.Point(0, 29)
        Me.c1tabDataPage_4.Name = "c1tabDataPage_4"
        Me.c1tabDataPage_4.Size = New System.Drawing.Size(1135, 441)
        Me.c1tabDataPage_4.TabBackColor = System.Drawing.SystemColors.Control
        Me.c1tabDataPage_4.TabForeColor = System.Drawing.SystemColors.ControlText
        Me.c1tabDataPage_4.TabIndex = 3
        Me.c1tabDataPage_4.TabStop = False
        Me.c1tabDataPage_4.Text = "Order Lines"
        '
        'pnlData_4
        '
        Me.pnlData_4.BackColor = System.Drawing.SystemColors.Control
        Me.pnlData_4.Controls.Add(Me.ucFennofenOrderLines)
        Me.pnlData_4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlData_4.Location = New System.Drawing.Point(0, 0)
        Me.pnlData_4.Name = "pnlData_4"
        Me.pnlData_4.Size = New System.Drawing.Size(1135, 441)
        Me.pnlData_4.TabIndex = 12
        Me.pnlData_4.TabStop = True
        '
        'c1tabDataPage_5
        '
        Me.c1tabDataPage_5.Controls.Add(Me.pnlData_5)
        Me.c1tabDataPage_5.Location = New System.Drawing.Point(0, 29)
        Me.c1tabDataPage_5.Name = "c1tabDataPage_5"
        Me.c1tabDataPage_5.Size = New System.Drawing.Size(1135, 441)
        Me.c1tabDataPage_5.TabBackColor = System.Drawing.SystemColors.Control
        Me.c1tabDataPage_5.TabForeColor = System.Drawing.SystemColors.ControlText
        Me.c1tabDataPage_5.TabIndex = 5
        Me.c1tabDataPage_5.TabStop = False
        Me.c1tabDataPage_5.Text = "View Document"
        '
        'pnlData_5
        '
        Me.pnlData_5.BackColor = System.Drawing.SystemColors.Control
        Me.pnlData_5.Controls.Add(Me.ucFennofenViewDoc1)
        Me.pnlData_5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlData_5.Location = New System.Drawing.Point(0, 0)
        Me.pnlData_5.Name = "pnlData_5"
        Me.pnlData_5.Size = New System.Drawing.Size(1135, 441)
        Me.pnlData_5.TabIndex = 13
        Me.pnlData_5.TabStop = True
        '
        'tjcboSetMatchingStatus
        '
        Me.tjcboSetMatchingStatus.AccessibleName = ""
        Me.tjcboSetMatchingStatus.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboSetMatchingStatus.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.tjcboSetMatchingStatus.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboSetMatchingStatus.ComboType = ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboSetMatchingStatus.ComboUsage = ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboSetMatchingStatus.DataBinding = Nothing
        Me.tjcboSetMatchingStatus.DelayValidation = False
        Me.tjcboSetMatchingStatus.DisplayAdditionalColums = False
        Me.tjcboSetMatchingStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboSetMatchingStatus.Location = New System.Drawing.Point(196, 2)
        Me.tjcboSetMatchingStatus.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboSetMatchingStatus.MaxLength = 0
        Me.tjcboSetMatchingStatus.Name = "tjcboSetMatchingStatus"
        Me.tjcboSetMatchingStatus.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboSetMatchingStatus.ReadOnly = False
        Me.tjcboSetMatchingStatus.Size = New System.Drawing.Size(110, 22)
        Me.tjcboSetMatchingStatus.TabIndex = 1052
        Me.tjcboSetMatchingStatus.Tag = ""
        Me.tjcboSetMatchingStatus.TJLabelControl = Nothing
        Me.tjcboSetMatchingStatus.ValueIsHidden = True
        Me.tjcboSetMatchingStatus.ValueIsNumeric = True
        '
        'ucFennofenOrderSupplier
        '
        Me.ucFennofenOrderSupplier.AccessibleDescription = "Order Supplier"
        Me.ucFennofenOrderSupplier.AccessibleName = "Order Supplier (Fennofen)"
        Me.ucFennofenOrderSupplier.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ucFennofenOrderSupplier.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.ucFennofenOrderSupplier.Location = New System.Drawing.Point(0, 0)
        Me.ucFennofenOrderSupplier.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ucFennofenOrderSupplier.Name = "ucFennofenOrderSupplier"
        Me.ucFennofenOrderSupplier.Size = New System.Drawing.Size(1135, 441)
        Me.ucFennofenOrderSupplier.TabIndex = 0
        '
        'ucFennofenOrderBuyer
        '
        Me.ucFennofenOrderBuyer.AccessibleDescription = "Order Buyer"
        Me.ucFennofenOrderBuyer.AccessibleName = "Order Buyer (Fennofen)"
        Me.ucFennofenOrderBuyer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ucFennofenOrderBuyer.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.ucFennofenOrderBuyer.Location = New System.Drawing.Point(0, 0)
        Me.ucFennofenOrderBuyer.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ucFennofenOrderBuyer.Name = "ucFennofenOrderBuyer"
        Me.ucFennofenOrderBuyer.Size = New System.Drawing.Size(1135, 441)
        Me.ucFennofenOrderBuyer.TabIndex = 0
        '
        'ucFennofenOrderLines
        '
        Me.ucFennofenOrderLines.AccessibleDescription = "Order Lines"
        Me.ucFennofenOrderLines.AccessibleName = "Order Lines (Fennofen)"
        Me.ucFennofenOrderLines.BackColor = System.Drawing.SystemColors.Control
        Me.ucFennofenOrderLines.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ucFennofenOrderLines.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.ucFennofenOrderLines.Location = New System.Drawing.Point(0, 0)
        Me.ucFennofenOrderLines.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ucFennofenOrderLines.Name = "ucFennofenOrderLines"
        Me.ucFennofenOrderLines.Size = New System.Drawing.Size(1135, 441)
        Me.ucFennofenOrderLines.TabIndex = 0
        '
        'ucFennofenViewDoc1
        '
        Me.ucFennofenViewDoc1.AccessibleDescription = "View Document"
        Me.ucFennofenViewDoc1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ucFennofenViewDoc1.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.ucFennofenViewDoc1.Location = New System.Drawing.Point(0, 0)
        Me.ucFennofenViewDoc1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ucFennofenViewDoc1.Name = "ucFennofenViewDoc1"
        Me.ucFennofenViewDoc1.Size = New System.Drawing.Size(1135, 441)
        Me.ucFennofenViewDoc1.TabIndex = 2
        '
        'tjcboProject
        '
        Me.tjcboProject.AccessibleName = ""
        Me.tjcboProject.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboProject.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.tjcboProject.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboProject.ComboType = ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboProject.ComboUsage = ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboProject.DataBinding = ""
        Me.tjcboProject.DelayValidation = False
        Me.tjcboProject.DisplayAdditionalColums = False
        Me.tjcboProject.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboProject.Location = New System.Drawing.Point(890, 31)
        Me.tjcboProject.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboProject.MaxLength = 0
        Me.tjcboProject.Name = "tjcboProject"
        Me.tjcboProject.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboProject.ReadOnly = False
        Me.tjcboProject.Size = New System.Drawing.Size(100, 22)
        Me.tjcboProject.TabIndex = 1078
        Me.tjcboProject.Tag = ""
        Me.tjcboProject.TJLabelControl = Nothing
        Me.tjcboProject.ValueIsHidden = False
        Me.tjcboProject.ValueIsNumeric = False
        Me.tjcboProject.Visible = False
        '
        'tjcboSupplier
        '
        Me.tjcboSupplier.AccessibleName = ""
        Me.tjcboSupplier.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboSupplier.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.tjcboSupplier.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboSupplier.ComboType = ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboSupplier.ComboUsage = ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboSupplier.DataBinding = Nothing
        Me.tjcboSupplier.DelayValidation = False
        Me.tjcboSupplier.DisplayAdditionalColums = False
        Me.tjcboSupplier.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboSupplier.Location = New System.Drawing.Point(240, 30)
        Me.tjcboSupplier.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboSupplier.MaxLength = 0
        Me.tjcboSupplier.Name = "tjcboSupplier"
        Me.tjcboSupplier.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboSupplier.ReadOnly = False
        Me.tjcboSupplier.Size = New System.Drawing.Size(220, 22)
        Me.tjcboSupplier.TabIndex = 5
        Me.tjcboSupplier.Tag = ""
        Me.tjcboSupplier.TJLabelControl = Nothing
        Me.tjcboSupplier.ValueIsHidden = True
        Me.tjcboSupplier.ValueIsNumeric = True
        '
        'tjcboMStatus
        '
        Me.tjcboMStatus.AccessibleName = ""
        Me.tjcboMStatus.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboMStatus.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.tjcboMStatus.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboMStatus.ComboType = ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboMStatus.ComboUsage = ucTJCombo.ComboUsages.COMBO_RANGE_FILTER
        Me.tjcboMStatus.DataBinding = Nothing
        Me.tjcboMStatus.DelayValidation = False
        Me.tjcboMStatus.DisplayAdditionalColums = False
        Me.tjcboMStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboMStatus.Location = New System.Drawing.Point(790, 80)
        Me.tjcboMStatus.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboMStatus.MaxLength = 1
        Me.tjcboMStatus.Name = "tjcboMStatus"
        Me.tjcboMStatus.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboMStatus.ReadOnly = False
        Me.tjcboMStatus.Size = New System.Drawing.Size(150, 22)
        Me.tjcboMStatus.TabIndex = 13
        Me.tjcboMStatus.Tag = ""
        Me.tjcboMStatus.TJLabelControl = Nothing
        Me.tjcboMStatus.ValueIsHidden = True
        Me.tjcboMStatus.ValueIsNumeric = True
        '
        'tjcboAuthoriser
        '
        Me.tjcboAuthoriser.AccessibleName = ""
        Me.tjcboAuthoriser.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboAuthoriser.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.tjcboAuthoriser.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboAuthoriser.ComboType = ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboAuthoriser.ComboUsage = ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboAuthoriser.DataBinding = Nothing
        Me.tjcboAuthoriser.DelayValidation = False
        Me.tjcboAuthoriser.DisplayAdditionalColums = False
        Me.tjcboAuthoriser.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboAuthoriser.Location = New System.Drawing.Point(790, 31)
        Me.tjcboAuthoriser.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboAuthoriser.MaxLength = 0
        Me.tjcboAuthoriser.Name = "tjcboAuthoriser"
        Me.tjcboAuthoriser.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboAuthoriser.ReadOnly = False
        Me.tjcboAuthoriser.Size = New System.Drawing.Size(150, 22)
        Me.tjcboAuthoriser.TabIndex = 8
        Me.tjcboAuthoriser.Tag = ""
        Me.tjcboAuthoriser.TJLabelControl = Nothing
        Me.tjcboAuthoriser.ValueIsHidden = True
        Me.tjcboAuthoriser.ValueIsNumeric = True
        '
        'tjcboBuyer
        '
        Me.tjcboBuyer.AccessibleName = ""
        Me.tjcboBuyer.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboBuyer.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.tjcboBuyer.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboBuyer.ComboType = ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboBuyer.ComboUsage = ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboBuyer.DataBinding = Nothing
        Me.tjcboBuyer.DelayValidation = False
        Me.tjcboBuyer.DisplayAdditionalColums = False
        Me.tjcboBuyer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboBuyer.Location = New System.Drawing.Point(630, 31)
        Me.tjcboBuyer.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboBuyer.MaxLength = 0
        Me.tjcboBuyer.Name = "tjcboBuyer"
        Me.tjcboBuyer.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboBuyer.ReadOnly = False
        Me.tjcboBuyer.Size = New System.Drawing.Size(150, 22)
        Me.tjcboBuyer.TabIndex = 7
        Me.tjcboBuyer.Tag = ""
        Me.tjcboBuyer.TJLabelControl = Nothing
        Me.tjcboBuyer.ValueIsHidden = True
        Me.tjcboBuyer.ValueIsNumeric = True
        '
        'tjcboCurrency
        '
        Me.tjcboCurrency.AccessibleName = ""
        Me.tjcboCurrency.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboCurrency.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.tjcboCurrency.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboCurrency.ComboType = ucTJCombo.ComboTypes.COMBO_CURRENCY
        Me.tjcboCurrency.ComboUsage = ucTJCombo.ComboUsages.COMBO_RANGE_FILTER
        Me.tjcboCurrency.DataBinding = ""
        Me.tjcboCurrency.DelayValidation = False
        Me.tjcboCurrency.DisplayAdditionalColums = False
        Me.tjcboCurrency.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboCurrency.Location = New System.Drawing.Point(470, 80)
        Me.tjcboCurrency.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboCurrency.MaxLength = 0
        Me.tjcboCurrency.Name = "tjcboCurrency"
        Me.tjcboCurrency.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboCurrency.ReadOnly = False
        Me.tjcboCurrency.Size = New System.Drawing.Size(150, 22)
        Me.tjcboCurrency.TabIndex = 11
        Me.tjcboCurrency.Tag = ""
        Me.tjcboCurrency.TJLabelControl = Nothing
        Me.tjcboCurrency.ValueIsHidden = False
        Me.tjcboCurrency.ValueIsNumeric = False
        '
        'tjcboExpenseType
        '
        Me.tjcboExpenseType.AccessibleName = ""
        Me.tjcboExpenseType.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboExpenseType.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.tjcboExpenseType.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboExpenseType.ComboType = ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboExpenseType.ComboUsage = ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboExpenseType.DataBinding = Nothing
        Me.tjcboExpenseType.DelayValidation = False
        Me.tjcboExpenseType.DisplayAdditionalColums = False
        Me.tjcboExpenseType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboExpenseType.Location = New System.Drawing.Point(470, 31)
        Me.tjcboExpenseType.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboExpenseType.MaxLength = 0
        Me.tjcboExpenseType.Name = "tjcboExpenseType"
        Me.tjcboExpenseType.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboExpenseType.ReadOnly = False
        Me.tjcboExpenseType.Size = New System.Drawing.Size(150, 22)
        Me.tjcboExpenseType.TabIndex = 6
        Me.tjcboExpenseType.Tag = ""
        Me.tjcboExpenseType.TJLabelControl = Nothing
        Me.tjcboExpenseType.ValueIsHidden = True
        Me.tjcboExpenseType.ValueIsNumeric = True
        '
        'tjcboLocations
        '
        Me.tjcboLocations.AccessibleName = ""
        Me.tjcboLocations.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboLocations.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.tjcboLocations.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboLocations.ComboType = ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboLocations.ComboUsage = ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboLocations.DataBinding = Nothing
        Me.tjcboLocations.DelayValidation = False
        Me.tjcboLocations.DisplayAdditionalColums = False
        Me.tjcboLocations.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboLocations.Location = New System.Drawing.Point(80, 30)
        Me.tjcboLocations.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboLocations.MaxLength = 0
        Me.tjcboLocations.Name = "tjcboLocations"
        Me.tjcboLocations.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboLocations.ReadOnly = False
        Me.tjcboLocations.Size = New System.Drawing.Size(150, 22)
        Me.tjcboLocations.TabIndex = 4
        Me.tjcboLocations.Tag = ""
        Me.tjcboLocations.TJLabelControl = Nothing
        Me.tjcboLocations.ValueIsHidden = True
        Me.tjcboLocations.ValueIsNumeric = True
        '
        'tjtxtSupplierRef
        '
        Me.tjtxtSupplierRef.AcceptsReturn = False
        Me.tjtxtSupplierRef.AllowPopup = False
        Me.tjtxtSupplierRef.AllowSpaces = False
        Me.tjtxtSupplierRef.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtSupplierRef.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtSupplierRef.DataBinding = ""
        Me.tjtxtSupplierRef.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtSupplierRef.IsAlphaNum = False
        Me.tjtxtSupplierRef.IsAlphaNumSpaces = False
        Me.tjtxtSupplierRef.IsAssetNo = False
        Me.tjtxtSupplierRef.IsPassword = False
        Me.tjtxtSupplierRef.IsPhoneNo = False
        Me.tjtxtSupplierRef.Location = New System.Drawing.Point(240, 80)
        Me.tjtxtSupplierRef.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtSupplierRef.MaximumSize = New System.Drawing.Size(9999, 22)
        Me.tjtxtSupplierRef.MaxLength = 0
        Me.tjtxtSupplierRef.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtSupplierRef.Name = "tjtxtSupplierRef"
        Me.tjtxtSupplierRef.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtSupplierRef.ReadOnly = False
        Me.tjtxtSupplierRef.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtSupplierRef.Size = New System.Drawing.Size(120, 22)
        Me.tjtxtSupplierRef.TabIndex = 10
        Me.tjtxtSupplierRef.Tag = ""
        Me.tjtxtSupplierRef.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtSupplierRef.TextBoxUsage = ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtSupplierRef.TJLabelControl = Nothing
        Me.tjtxtSupplierRef.ValueIsNumeric = False
        '
        'tjdatDate_2
        '
        Me.tjdatDate_2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjdatDate_2.DataBinding = resources.GetObject("tjdatDate_2.DataBinding")
        Me.tjdatDate_2.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjdatDate_2.IncludeCentury = False
        Me.tjdatDate_2.Location = New System.Drawing.Point(120, 80)
        Me.tjdatDate_2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjdatDate_2.Name = "tjdatDate_2"
        Me.tjdatDate_2.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjdatDate_2.ReadOnly = False
        Me.tjdatDate_2.Size = New System.Drawing.Size(80, 22)
        Me.tjdatDate_2.TabIndex = 3
        Me.tjdatDate_2.Tag = ""
        Me.tjdatDate_2.Value = resources.GetObject("tjdatDate_2.Value")
        '
        'tjdatDate_1
        '
        Me.tjdatDate_1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjdatDate_1.DataBinding = resources.GetObject("tjdatDate_1.DataBinding")
        Me.tjdatDate_1.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjdatDate_1.IncludeCentury = False
        Me.tjdatDate_1.Location = New System.Drawing.Point(10, 80)
        Me.tjdatDate_1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjdatDate_1.Name = "tjdatDate_1"
        Me.tjdatDate_1.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjdatDate_1.ReadOnly = False
        Me.tjdatDate_1.Size = New System.Drawing.Size(80, 22)
        Me.tjdatDate_1.TabIndex = 2
        Me.tjdatDate_1.Tag = ""
        Me.tjdatDate_1.Value = resources.GetObject("tjdatDate_1.Value")
        '
        'tjcboStatus
        '
        Me.tjcboStatus.AccessibleName = ""
        Me.tjcboStatus.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboStatus.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.tjcboStatus.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboStatus.ComboType = ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboStatus.ComboUsage = ucTJCombo.ComboUsages.COMBO_RANGE_FILTER
        Me.tjcboStatus.DataBinding = Nothing
        Me.tjcboStatus.DelayValidation = False
        Me.tjcboStatus.DisplayAdditionalColums = False
        Me.tjcboStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboStatus.Location = New System.Drawing.Point(630, 80)
        Me.tjcboStatus.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboStatus.MaxLength = 1
        Me.tjcboStatus.Name = "tjcboStatus"
        Me.tjcboStatus.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboStatus.ReadOnly = False
        Me.tjcboStatus.Size = New System.Drawing.Size(150, 22)
        Me.tjcboStatus.TabIndex = 12
        Me.tjcboStatus.Tag = ""
        Me.tjcboStatus.TJLabelControl = Nothing
        Me.tjcboStatus.ValueIsHidden = True
        Me.tjcboStatus.ValueIsNumeric = True
        '
        'tjtxtPO
        '
        Me.tjtxtPO.AcceptsReturn = False
        Me.tjtxtPO.AllowPopup = False
        Me.tjtxtPO.AllowSpaces = False
        Me.tjtxtPO.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtPO.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tjtxtPO.DataBinding = ""
        Me.tjtxtPO.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtPO.IsAlphaNum = False
        Me.tjtxtPO.IsAlphaNumSpaces = False
        Me.tjtxtPO.IsAssetNo = False
        Me.tjtxtPO.IsPassword = False
        Me.tjtxtPO.IsPhoneNo = False
        Me.tjtxtPO.Location = New System.Drawing.Point(10, 30)
        Me.tjtxtPO.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtPO.MaximumSize = New System.Drawing.Size(9999, 22)
        Me.tjtxtPO.MaxLength = 6
        Me.tjtxtPO.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtPO.Name = "tjtxtPO"
        Me.tjtxtPO.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtPO.ReadOnly = False
        Me.tjtxtPO.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtPO.Size = New System.Drawing.Size(60, 22)
        Me.tjtxtPO.TabIndex = 0
        Me.tjtxtPO.Tag = ""
        Me.tjtxtPO.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_NUMERIC
        Me.tjtxtPO.TextBoxUsage = ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtPO.TJLabelControl = Nothing
        Me.tjtxtPO.ValueIsNumeric = False
        '
        'tjcboCompare
        '
        Me.tjcboCompare.AccessibleName = ""
        Me.tjcboCompare.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboCompare.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.tjcboCompare.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboCompare.ComboType = ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboCompare.ComboUsage = ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboCompare.DataBinding = Nothing
        Me.tjcboCompare.DelayValidation = False
        Me.tjcboCompare.DisplayAdditionalColums = False
        Me.tjcboCompare.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboCompare.Location = New System.Drawing.Point(120, 80)
        Me.tjcboCompare.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboCompare.MaxLength = 0
        Me.tjcboCompare.Name = "tjcboCompare"
        Me.tjcboCompare.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboCompare.ReadOnly = False
        Me.tjcboCompare.Size = New System.Drawing.Size(110, 22)
        Me.tjcboCompare.TabIndex = 3
        Me.tjcboCompare.Tag = ""
        Me.tjcboCompare.TJLabelControl = Nothing
        Me.tjcboCompare.ValueIsHidden = True
        Me.tjcboCompare.ValueIsNumeric = False
        Me.tjcboCompare.Visible = False
        '
        'tjcboItem
        '
        Me.tjcboItem.AccessibleName = ""
        Me.tjcboItem.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboItem.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.tjcboItem.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboItem.ComboType = ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboItem.ComboUsage = ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboItem.DataBinding = Nothing
        Me.tjcboItem.DelayValidation = False
        Me.tjcboItem.DisplayAdditionalColums = False
        Me.tjcboItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboItem.Location = New System.Drawing.Point(630, 31)
        Me.tjcboItem.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboItem.MaxLength = 0
        Me.tjcboItem.Name = "tjcboItem"
        Me.tjcboItem.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboItem.ReadOnly = False
        Me.tjcboItem.Size = New System.Drawing.Size(250, 22)
        Me.tjcboItem.TabIndex = 7
        Me.tjcboItem.Tag = ""
        Me.tjcboItem.TJLabelControl = Nothing
        Me.tjcboItem.ValueIsHidden = True
        Me.tjcboItem.ValueIsNumeric = True
        Me.tjcboItem.Visible = False
        '
        'tjcboInvAmount
        '
        Me.tjcboInvAmount.AccessibleName = ""
        Me.tjcboInvAmount.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboInvAmount.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.tjcboInvAmount.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboInvAmount.ComboType = ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboInvAmount.ComboUsage = ucTJCombo.ComboUsages.COMBO_RANGE_FILTER
        Me.tjcboInvAmount.DataBinding = Nothing
        Me.tjcboInvAmount.DelayValidation = False
        Me.tjcboInvAmount.DisplayAdditionalColums = False
        Me.tjcboInvAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboInvAmount.Location = New System.Drawing.Point(240, 80)
        Me.tjcboInvAmount.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboInvAmount.MaxLength = 0
        Me.tjcboInvAmount.Name = "tjcboInvAmount"
        Me.tjcboInvAmount.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboInvAmount.ReadOnly = False
        Me.tjcboInvAmount.Size = New System.Drawing.Size(220, 22)
        Me.tjcboInvAmount.TabIndex = 10
        Me.tjcboInvAmount.Tag = ""
        Me.tjcboInvAmount.TJLabelControl = Nothing
        Me.tjcboInvAmount.ValueIsHidden = True
        Me.tjcboInvAmount.ValueIsNumeric = False
        Me.tjcboInvAmount.Visible = False
        '
        'tjtxtNarrative
        '
        Me.tjtxtNarrative.AcceptsReturn = False
        Me.tjtxtNarrative.AllowPopup = False
        Me.tjtxtNarrative.AllowSpaces = False
        Me.tjtxtNarrative.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtNarrative.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtNarrative.DataBinding = ""
        Me.tjtxtNarrative.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtNarrative.IsAlphaNum = False
        Me.tjtxtNarrative.IsAlphaNumSpaces = False
        Me.tjtxtNarrative.IsAssetNo = False
        Me.tjtxtNarrative.IsPassword = False
        Me.tjtxtNarrative.IsPhoneNo = False
        Me.tjtxtNarrative.Location = New System.Drawing.Point(630, 80)
        Me.tjtxtNarrative.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtNarrative.MaximumSize = New System.Drawing.Size(9999, 22)
        Me.tjtxtNarrative.MaxLength = 0
        Me.tjtxtNarrative.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtNarrative.Name = "tjtxtNarrative"
        Me.tjtxtNarrative.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtNarrative.ReadOnly = False
        Me.tjtxtNarrative.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtNarrative.Size = New System.Drawing.Size(250, 22)
        Me.tjtxtNarrative.TabIndex = 13
        Me.tjtxtNarrative.Tag = ""
        Me.tjtxtNarrative.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtNarrative.TextBoxUsage = ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtNarrative.TJLabelControl = Nothing
        Me.tjtxtNarrative.ValueIsNumeric = False
        Me.tjtxtNarrative.Visible = False
        '
        'tjnoValueFrom
        '
        Me.tjnoValueFrom.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjnoValueFrom.CustomFormat = "######0.00"
        Me.tjnoValueFrom.DataBinding = resources.GetObject("tjnoValueFrom.DataBinding")
        Me.tjnoValueFrom.DataLength = 9
        Me.tjnoValueFrom.DataType = GetType(Decimal)
        Me.tjnoValueFrom.DecimalPlaces = 2
        Me.tjnoValueFrom.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjnoValueFrom.Location = New System.Drawing.Point(470, 80)
        Me.tjnoValueFrom.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjnoValueFrom.Maximum = 0R
        Me.tjnoValueFrom.MaxLength = 32767
        Me.tjnoValueFrom.Minimum = 0R
        Me.tjnoValueFrom.Name = "tjnoValueFrom"
        Me.tjnoValueFrom.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjnoValueFrom.ReadOnly = False
        Me.tjnoValueFrom.Size = New System.Drawing.Size(60, 22)
        Me.tjnoValueFrom.TabIndex = 11
        Me.tjnoValueFrom.Value = resources.GetObject("tjnoValueFrom.Value")
        Me.tjnoValueFrom.Visible = False
        '
        'tjnoValueTo
        '
        Me.tjnoValueTo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjnoValueTo.CustomFormat = "######0.00"
        Me.tjnoValueTo.DataBinding = resources.GetObject("tjnoValueTo.DataBinding")
        Me.tjnoValueTo.DataLength = 9
        Me.tjnoValueTo.DataType = GetType(Decimal)
        Me.tjnoValueTo.DecimalPlaces = 2
        Me.tjnoValueTo.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjnoValueTo.Location = New System.Drawing.Point(560, 80)
        Me.tjnoValueTo.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjnoValueTo.Maximum = 0R
        Me.tjnoValueTo.MaxLength = 32767
        Me.tjnoValueTo.Minimum = 0R
        Me.tjnoValueTo.Name = "tjnoValueTo"
        Me.tjnoValueTo.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjnoValueTo.ReadOnly = False
        Me.tjnoValueTo.Size = New System.Drawing.Size(60, 22)
        Me.tjnoValueTo.TabIndex = 12
        Me.tjnoValueTo.Value = resources.GetObject("tjnoValueTo.Value")
        Me.tjnoValueTo.Visible = False
        '
        'ucFennofenOrders
        '
        Me.AccessibleDescription = "Orders"
        Me.AccessibleName = ""
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlData)
        Me.Controls.Add(Me.pnlTop)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "ucFennofenOrders"
        Me.Size = New System.Drawing.Size(1135, 629)
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        Me.pnlButtons.ResumeLayout(False)
        Me.pnlData.ResumeLayout(False)
        Me.pnlData.PerformLayout()
        Me.pnlSetMatchingStatus.ResumeLayout(False)
        Me.pnlSetMatchingStatus.PerformLayout()
        CType(Me.c1tabData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.c1tabData.ResumeLayout(False)
        Me.c1tabDataPage_1.ResumeLayout(False)
        Me.pnlData_1.ResumeLayout(False)
        CType(Me.fgData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.c1tabDataPage_2.ResumeLayout(False)
        Me.pnlData_2.ResumeLayout(False)
        Me.c1tabDataPage_3.ResumeLayout(False)
        Me.pnlData_3.ResumeLayout(False)
        Me.c1tabDataPage_4.ResumeLayout(False)
        Me.pnlData_4.ResumeLayout(False)
        Me.c1tabDataPage_5.ResumeLayout(False)
        Me.pnlData_5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
