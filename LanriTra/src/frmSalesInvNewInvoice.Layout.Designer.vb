Partial Class frmSalesInvNewInvoice
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSalesInvNewInvoice))
        Me.c1tabInvoice = New C1.Win.C1Command.C1DockingTab()
        Me.c1tpNewInvoice = New C1.Win.C1Command.C1DockingTabPage()
        Me.c1tpHeader = New C1.Win.C1Command.C1DockingTabPage()
        Me.pnlNavButtons = New System.Windows.Forms.Panel()
        Me.tjlnFootSeparator = New TJUI1.ucTJContlsLine()
        Me.btnBack = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.pnlInvoiceHeader = New System.Windows.Forms.Panel()
        Me.tjtxtInvoiceAddress = New LanriTra.ucTJTextBox()
        Me.tjtxtAdditionalHeading = New LanriTra.ucTJTextBox()
        Me.tjtxtOurReference = New LanriTra.ucTJTextBox()
        Me.tjtxtOurContactTel = New LanriTra.ucTJTextBox()
        Me.tjtxtCustVATRegNo = New LanriTra.ucTJTextBox()
        Me.tjtxtFAO = New LanriTra.ucTJTextBox()
        Me.tjtxtCustomerRef = New LanriTra.ucTJTextBox()
        Me.tjlblContact = New LanriTra.ucTJLabel()
        Me.tjlblCurrency = New LanriTra.ucTJLabel()
        Me.tjlblVATCodeHdr = New LanriTra.ucTJLabel()
        Me.tjcboVATStyle = New LanriTra.ucTJCombo()
        Me.tjcboVATCode = New LanriTra.ucTJCombo()
        Me.tjcboDocLanguage = New LanriTra.ucTJCombo()
        Me.tjcboCurrency = New LanriTra.ucTJCombo()
        Me.tjcboContacts = New LanriTra.ucTJCombo()
        Me.tjnumCurrencyRate = New LanriTra.ucTJNumeric()
        Me.tjnumVATRate = New LanriTra.ucTJNumeric()
        Me.tjlblAccount = New LanriTra.ucTJLabel()
        Me.lblDocLanguage = New System.Windows.Forms.Label()
        Me.tjlnHdrOurInfo = New TJUI1.ucTJContlsLine()
        Me.lblDespatchDate = New System.Windows.Forms.Label()
        Me.tjdatDespatchDate = New LanriTra.ucTJDate()
        Me.lblOurReference = New System.Windows.Forms.Label()
        Me.lblOurContactTel = New System.Windows.Forms.Label()
        Me.lblOurContact = New System.Windows.Forms.Label()
        Me.tjlnHdrVATCurr = New TJUI1.ucTJContlsLine()
        Me.lblCurrencyRate = New System.Windows.Forms.Label()
        Me.lblCurrency = New System.Windows.Forms.Label()
        Me.lblVATRate = New System.Windows.Forms.Label()
        Me.lblVATCode = New System.Windows.Forms.Label()
        Me.lblVATStyle = New System.Windows.Forms.Label()
        Me.tjlnHdrCustInfo = New TJUI1.ucTJContlsLine()
        Me.lblHdrVATRegNo = New System.Windows.Forms.Label()
        Me.lblCustomerReference = New System.Windows.Forms.Label()
        Me.lblHdrFAO = New System.Windows.Forms.Label()
        Me.lblAdditioanlHeading = New System.Windows.Forms.Label()
        Me.pnlFindVoucher = New System.Windows.Forms.Panel()
        Me.btnFind = New System.Windows.Forms.Button()
        Me.tjtxtVoucherNumber = New LanriTra.ucTJTextBox()
        Me.tjcboVoucherGroup = New LanriTra.ucTJCombo()
        Me.lblVoucher = New System.Windows.Forms.Label()
        Me.lblHdrCopyInvoice = New System.Windows.Forms.Label()
        Me.lblHdrInvoiceAddress = New System.Windows.Forms.Label()
        Me.tjtxtCustomer = New LanriTra.ucTJTextBox()
        Me.lblHdrCustomer = New System.Windows.Forms.Label()
        Me.pnlSummary = New System.Windows.Forms.Panel()
        Me.lblHdrInvoiceNo = New System.Windows.Forms.Label()
        Me.lblHdrTtlInvoiceNo = New System.Windows.Forms.Label()
        Me.lblHdrTtlHome = New System.Windows.Forms.Label()
        Me.lblHdrTtlGross = New System.Windows.Forms.Label()
        Me.lblHdrTtlInvoiceVAT = New System.Windows.Forms.Label()
        Me.lblHdrTtlInvoiceNet = New System.Windows.Forms.Label()
        Me.tjlnSummaryBaseBorder = New TJUI1.ucTJContlsLine()
        Me.lblHdrBookDate = New System.Windows.Forms.Label()
        Me.lblHdrTtlBookDate = New System.Windows.Forms.Label()
        Me.lblHdrVoucherDate = New System.Windows.Forms.Label()
        Me.lblHdrTtlVoucherDate = New System.Windows.Forms.Label()
        Me.lblHdrVoucherGroup = New System.Windows.Forms.Label()
        Me.lblHdrTtlVoucherGroup = New System.Windows.Forms.Label()
        Me.lblHdrInvoiceNet = New System.Windows.Forms.Label()
        Me.lblHdrVAT = New System.Windows.Forms.Label()
        Me.lblHdrGross = New System.Windows.Forms.Label()
        Me.lblHdrHome = New System.Windows.Forms.Label()
        Me.c1tpDetails = New C1.Win.C1Command.C1DockingTabPage()
        Me.pnlDetails = New System.Windows.Forms.Panel()
        Me.lbllnkClearGrid = New System.Windows.Forms.LinkLabel()
        Me.tjlnDetGridLeft = New TJUI1.ucTJContlsLine()
        Me.tjlnDetGridBase = New TJUI1.ucTJContlsLine()
        Me.fgData = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.c1tpDocument = New C1.Win.C1Command.C1DockingTabPage()
        Me.pnlDocument = New System.Windows.Forms.Panel()
        Me.arvInvoice = New GrapeCity.ActiveReports.Viewer.Win.Viewer()
        Me.c1tpPosting = New C1.Win.C1Command.C1DockingTabPage()
        Me.pnlSplitValues = New System.Windows.Forms.Panel()
        Me.tjnumSplitAdded = New LanriTra.ucTJNumeric()
        Me.tjnumSplitCurrent = New LanriTra.ucTJNumeric()
        Me.lblSplitAdded = New System.Windows.Forms.Label()
        Me.lblSplitOriginal = New System.Windows.Forms.Label()
        Me.btnSplitOK = New System.Windows.Forms.Button()
        Me.btnSplitCancel = New System.Windows.Forms.Button()
        Me.tjlnSplitRight = New TJUI1.ucTJContlsLine()
        Me.tjlnSplitLeft = New TJUI1.ucTJContlsLine()
        Me.tjlnSplitBase = New TJUI1.ucTJContlsLine()
        Me.tjlnSplitTop = New TJUI1.ucTJContlsLine()
        Me.pnlPostings = New System.Windows.Forms.Panel()
        Me.tjlnPosGridTop = New TJUI1.ucTJContlsLine()
        Me.tjlnPosGridBase = New TJUI1.ucTJContlsLine()
        Me.fgPosting = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.btnPostingRefresh = New System.Windows.Forms.Button()
        Me.btnPostingReset = New System.Windows.Forms.Button()
        Me.btnPostingMerge = New System.Windows.Forms.Button()
        Me.btnPostingSplit = New System.Windows.Forms.Button()
        Me.pnlPosingsRVHeading = New System.Windows.Forms.Panel()
        Me.tjtxtPosBookText = New LanriTra.ucTJTextBox()
        Me.tjnumDiscPerc = New LanriTra.ucTJNumeric()
        Me.tjnumDiscount = New LanriTra.ucTJNumeric()
        Me.tjlnPosRVHderBase = New TJUI1.ucTJContlsLine()
        Me.tjdatDueDate = New LanriTra.ucTJDate()
        Me.lblPosDueDate = New System.Windows.Forms.Label()
        Me.tjdatDiscDate = New LanriTra.ucTJDate()
        Me.pnlPostingsTop = New System.Windows.Forms.Panel()
        Me.lblPosDiscDate = New System.Windows.Forms.Label()
        Me.lblPosDiscAmount = New System.Windows.Forms.Label()
        Me.tjlblPosAccount = New LanriTra.ucTJLabel()
        Me.lblPosDisc = New System.Windows.Forms.Label()
        Me.lblPosBookText = New System.Windows.Forms.Label()
        Me.lblPosAccount = New System.Windows.Forms.Label()
        Me.c1tpRecurringVouchers = New C1.Win.C1Command.C1DockingTabPage()
        Me.pnlPostingsRV = New System.Windows.Forms.Panel()
        Me.tjnumOccurrences = New LanriTra.ucTJNumeric()
        Me.tjnumRVDaynnOfPeriod = New LanriTra.ucTJNumeric()
        Me.tjlnPosRVHeadBase = New TJUI1.ucTJContlsLine()
        Me.btnCalculate = New System.Windows.Forms.Button()
        Me.optRVDaynnOfPeriod = New System.Windows.Forms.RadioButton()
        Me.optRVLastDayOfPeriod = New System.Windows.Forms.RadioButton()
        Me.tjDatRVFromDate = New LanriTra.ucTJDate()
        Me.lblCurrentOccurrences = New System.Windows.Forms.Label()
        Me.lblRVFrequency = New System.Windows.Forms.Label()
        Me.lblOccurences = New System.Windows.Forms.Label()
        Me.lnlRVFromDate = New System.Windows.Forms.Label()
        Me.lblRRRVHeading = New System.Windows.Forms.Label()
        Me.tjlnPosRVGridBase = New TJUI1.ucTJContlsLine()
        Me.tjlnPosRVGridTop = New TJUI1.ucTJContlsLine()
        Me.tjlnPostingRVGridBase = New TJUI1.ucTJContlsLine()
        Me.fgPostingRV = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.btnPostingRVRefresh = New System.Windows.Forms.Button()
        Me.btnPostingRVReset = New System.Windows.Forms.Button()
        Me.btnPostingRVMerge = New System.Windows.Forms.Button()
        Me.btnPostingRVSplit = New System.Windows.Forms.Button()
        Me.uctjFormHeader = New TJUI1.ucTJContlsFormHeader()
        Me.stsInfo = New System.Windows.Forms.StatusStrip()
        Me.tsslAccount = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslSeparator = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslFMASession = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslFMAUser = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslFMAMenuNo = New System.Windows.Forms.ToolStripStatusLabel()
        CType(Me.c1tabInvoice, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.c1tabInvoice.SuspendLayout()
        Me.c1tpHeader.SuspendLayout()
        Me.pnlNavButtons.SuspendLayout()
        Me.pnlInvoiceHeader.SuspendLayout()
        Me.pnlFindVoucher.SuspendLayout()
        Me.pnlSummary.SuspendLayout()
        Me.c1tpDetails.SuspendLayout()
        Me.pnlDetails.SuspendLayout()
        CType(Me.fgData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.c1tpDocument.SuspendLayout()
        Me.pnlDocument.SuspendLayout()
        Me.c1tpPosting.SuspendLayout()
        Me.pnlSplitValues.SuspendLayout()
        Me.pnlPostings.SuspendLayout()
        CType(Me.fgPosting, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlPosingsRVHeading.SuspendLayout()
        Me.c1tpRecurringVouchers.SuspendLayout()
        Me.pnlPostingsRV.SuspendLayout()
        CType(Me.fgPostingRV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.stsInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'c1tabInvoice
        '
        Me.c1tabInvoice.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c1tabInvoice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c1tabInvoice.Controls.Add(Me.c1tpNewInvoice)
        Me.c1tabInvoice.Controls.Add(Me.c1tpHeader)
        Me.c1tabInvoice.Controls.Add(Me.c1tpDetails)
        Me.c1tabInvoice.Controls.Add(Me.c1tpDocument)
        Me.c1tabInvoice.Controls.Add(Me.c1tpPosting)
        Me.c1tabInvoice.Controls.Add(Me.c1tpRecurringVouchers)
        Me.c1tabInvoice.Location = New System.Drawing.Point(0, 29)
        Me.c1tabInvoice.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1tabInvoice.Name = "c1tabInvoice"
        Me.c1tabInvoice.SelectedIndex = 5
        Me.c1tabInvoice.Size = New System.Drawing.Size(1216, 680)
        Me.c1tabInvoice.TabIndex = 4
        Me.c1tabInvoice.TabsCanFocus = False
        Me.c1tabInvoice.TabsSpacing = -1
        Me.c1tabInvoice.TabStyle = C1.Win.C1Command.TabStyleEnum.Office2003
        Me.c1tabInvoice.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
        '
        'c1tpNewInvoice
        '
        Me.c1tpNewInvoice.Location = New System.Drawing.Point(1, 29)
        Me.c1tpNewInvoice.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1tpNewInvoice.Name = "c1tpNewInvoice"
        Me.c1tpNewInvoice.Size = New System.Drawing.Size(1214, 650)
        Me.c1tpNewInvoice.TabBackColor = System.Drawing.SystemColors.Control
        Me.c1tpNewInvoice.TabForeColor = System.Drawing.SystemColors.ControlText
        Me.c1tpNewInvoice.TabIndex = 0
        Me.c1tpNewInvoice.TabStop = False
        Me.c1tpNewInvoice.Text = "Create New Invoice"
        Me.c1tpNewInvoice.Visible = False
        '
        'c1tpHeader
        '
        Me.c1tpHeader.Controls.Add(Me.pnlNavButtons)
        Me.c1tpHeader.Controls.Add(Me.pnlInvoiceHeader)
        Me.c1tpHeader.Controls.Add(Me.pnlSummary)
        Me.c1tpHeader.Location = New System.Drawing.Point(1, 29)
        Me.c1tpHeader.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1tpHeader.Name = "c1tpHeader"
        Me.c1tpHeader.Size = New System.Drawing.Size(1214, 650)
        Me.c1tpHeader.TabBackColor = System.Drawing.SystemColors.Control
        Me.c1tpHeader.TabForeColor = System.Drawing.SystemColors.ControlText
        Me.c1tpHeader.TabIndex = 1
        Me.c1tpHeader.TabStop = False
        Me.c1tpHeader.Text = "Invoice Header"
        '
        'pnlNavButtons
        '
        Me.pnlNavButtons.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlNavButtons.Controls.Add(Me.tjlnFootSeparator)
        Me.pnlNavButtons.Controls.Add(Me.btnBack)
        Me.pnlNavButtons.Controls.Add(Me.btnNext)
        Me.pnlNavButtons.Location = New System.Drawing.Point(0, 601)
        Me.pnlNavButtons.Name = "pnlNavButtons"
        Me.pnlNavButtons.Size = New System.Drawing.Size(1214, 50)
        Me.pnlNavButtons.TabIndex = 1
        '
        'tjlnFootSeparator
        '
        Me.tjlnFootSeparator.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tjlnFootSeparator.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tjlnFootSeparator.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnFootSeparator.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnFootSeparator.FlatLineSize = 4
        Me.tjlnFootSeparator.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnFootSeparator.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.TJ_LINESTYLE_DARK_LIGHT_HORIZONTAL
        Me.tjlnFootSeparator.Location = New System.Drawing.Point(0, 1)
        Me.tjlnFootSeparator.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tjlnFootSeparator.Name = "tjlnFootSeparator"
        Me.tjlnFootSeparator.Size = New System.Drawing.Size(1214, 4)
        Me.tjlnFootSeparator.TabIndex = 355
        Me.tjlnFootSeparator.TabStop = False
        '
        'btnBack
        '
        Me.btnBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBack.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnBack.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBack.Location = New System.Drawing.Point(1018, 16)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(89, 25)
        Me.btnBack.TabIndex = 1
        Me.btnBack.Text = "< &Back"
        Me.btnBack.UseVisualStyleBackColor = True
        '
        'btnNext
        '
        Me.btnNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNext.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnNext.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNext.Location = New System.Drawing.Point(1113, 15)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(89, 25)
        Me.btnNext.TabIndex = 0
        Me.btnNext.Text = "&Next >"
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'pnlInvoiceHeader
        '
        Me.pnlInvoiceHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlInvoiceHeader.Controls.Add(Me.tjtxtInvoiceAddress)
        Me.pnlInvoiceHeader.Controls.Add(Me.tjtxtAdditionalHeading)
        Me.pnlInvoiceHeader.Controls.Add(Me.tjtxtOurReference)
        Me.pnlInvoiceHeader.Controls.Add(Me.tjtxtOurContactTel)
        Me.pnlInvoiceHeader.Controls.Add(Me.tjtxtCustVATRegNo)
        Me.pnlInvoiceHeader.Controls.Add(Me.tjtxtFAO)
        Me.pnlInvoiceHeader.Controls.Add(Me.tjtxtCustomerRef)
        Me.pnlInvoiceHeader.Controls.Add(Me.tjlblContact)
        Me.pnlInvoiceHeader.Controls.Add(Me.tjlblCurrency)
        Me.pnlInvoiceHeader.Controls.Add(Me.tjlblVATCodeHdr)
        Me.pnlInvoiceHeader.Controls.Add(Me.tjcboVATStyle)
        Me.pnlInvoiceHeader.Controls.Add(Me.tjcboVATCode)
        Me.pnlInvoiceHeader.Controls.Add(Me.tjcboDocLanguage)
        Me.pnlInvoiceHeader.Controls.Add(Me.tjcboCurrency)
        Me.pnlInvoiceHeader.Controls.Add(Me.tjcboContacts)
        Me.pnlInvoiceHeader.Controls.Add(Me.tjnumCurrencyRate)
        Me.pnlInvoiceHeader.Controls.Add(Me.tjnumVATRate)
        Me.pnlInvoiceHeader.Controls.Add(Me.tjlblAccount)
        Me.pnlInvoiceHeader.Controls.Add(Me.lblDocLanguage)
        Me.pnlInvoiceHeader.Controls.Add(Me.tjlnHdrOurInfo)
        Me.pnlInvoiceHeader.Controls.Add(Me.lblDespatchDate)
        Me.pnlInvoiceHeader.Controls.Add(Me.tjdatDespatchDate)
        Me.pnlInvoiceHeader.Controls.Add(Me.lblOurReference)
        Me.pnlInvoiceHeader.Controls.Add(Me.lblOurContactTel)
        Me.pnlInvoiceHeader.Controls.Add(Me.lblOurContact)
        Me.pnlInvoiceHeader.Controls.Add(Me.tjlnHdrVATCurr)
        Me.pnlInvoiceHeader.Controls.Add(Me.lblCurrencyRate)
        Me.pnlInvoiceHeader.Controls.Add(Me.lblCurrency)
        Me.pnlInvoiceHeader.Controls.Add(Me.lblVATRate)
        Me.pnlInvoiceHeader.Controls.Add(Me.lblVATCode)
        Me.pnlInvoiceHeader.Controls.Add(Me.lblVATStyle)
        Me.pnlInvoiceHeader.Controls.Add(Me.tjlnHdrCustInfo)
        Me.pnlInvoiceHeader.Controls.Add(Me.lblHdrVATRegNo)
        Me.pnlInvoiceHeader.Controls.Add(Me.lblCustomerReference)
        Me.pnlInvoiceHeader.Controls.Add(Me.lblHdrFAO)
        Me.pnlInvoiceHeader.Controls.Add(Me.lblAdditioanlHeading)
        Me.pnlInvoiceHeader.Controls.Add(Me.pnlFindVoucher)
        Me.pnlInvoiceHeader.Controls.Add(Me.lblHdrInvoiceAddress)
        Me.pnlInvoiceHeader.Controls.Add(Me.tjtxtCustomer)
        Me.pnlInvoiceHeader.Controls.Add(Me.lblHdrCustomer)
        Me.pnlInvoiceHeader.Location = New System.Drawing.Point(0, 50)
        Me.pnlInvoiceHeader.Name = "pnlInvoiceHeader"
        Me.pnlInvoiceHeader.Size = New System.Drawing.Size(1215, 551)
        Me.pnlInvoiceHeader.TabIndex = 0
        '
        'tjtxtInvoiceAddress
        '
        Me.tjtxtInvoiceAddress.AcceptsReturn = True
        Me.tjtxtInvoiceAddress.AllowPopup = False
        Me.tjtxtInvoiceAddress.AllowSpaces = False
        Me.tjtxtInvoiceAddress.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtInvoiceAddress.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtInvoiceAddress.DataBinding = ""
        Me.tjtxtInvoiceAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtInvoiceAddress.IsAssetNo = False
        Me.tjtxtInvoiceAddress.IsPassword = False
        Me.tjtxtInvoiceAddress.Location = New System.Drawing.Point(8, 83)
        Me.tjtxtInvoiceAddress.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtInvoiceAddress.MaxLength = 220
        Me.tjtxtInvoiceAddress.Name = "tjtxtInvoiceAddress"
        Me.tjtxtInvoiceAddress.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtInvoiceAddress.ReadOnly = False
        Me.tjtxtInvoiceAddress.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtInvoiceAddress.Size = New System.Drawing.Size(300, 125)
        Me.tjtxtInvoiceAddress.TabIndex = 5
        Me.tjtxtInvoiceAddress.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_MULTILINE
        Me.tjtxtInvoiceAddress.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtInvoiceAddress.TJLabelControl = Nothing
        Me.tjtxtInvoiceAddress.ValueIsNumeric = False
        '
        'tjtxtAdditionalHeading
        '
        Me.tjtxtAdditionalHeading.AcceptsReturn = True
        Me.tjtxtAdditionalHeading.AllowPopup = False
        Me.tjtxtAdditionalHeading.AllowSpaces = False
        Me.tjtxtAdditionalHeading.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtAdditionalHeading.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtAdditionalHeading.DataBinding = ""
        Me.tjtxtAdditionalHeading.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtAdditionalHeading.IsAssetNo = False
        Me.tjtxtAdditionalHeading.IsPassword = False
        Me.tjtxtAdditionalHeading.Location = New System.Drawing.Point(391, 83)
        Me.tjtxtAdditionalHeading.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtAdditionalHeading.MaxLength = 200
        Me.tjtxtAdditionalHeading.Name = "tjtxtAdditionalHeading"
        Me.tjtxtAdditionalHeading.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtAdditionalHeading.ReadOnly = False
        Me.tjtxtAdditionalHeading.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtAdditionalHeading.Size = New System.Drawing.Size(300, 125)
        Me.tjtxtAdditionalHeading.TabIndex = 6
        Me.tjtxtAdditionalHeading.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_MULTILINE
        Me.tjtxtAdditionalHeading.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtAdditionalHeading.TJLabelControl = Nothing
        Me.tjtxtAdditionalHeading.ValueIsNumeric = False
        '
        'tjtxtOurReference
        '
        Me.tjtxtOurReference.AcceptsReturn = False
        Me.tjtxtOurReference.AllowPopup = False
        Me.tjtxtOurReference.AllowSpaces = False
        Me.tjtxtOurReference.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtOurReference.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtOurReference.DataBinding = ""
        Me.tjtxtOurReference.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtOurReference.IsAssetNo = False
        Me.tjtxtOurReference.IsPassword = False
        Me.tjtxtOurReference.Location = New System.Drawing.Point(404, 454)
        Me.tjtxtOurReference.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtOurReference.MaxLength = 12
        Me.tjtxtOurReference.Name = "tjtxtOurReference"
        Me.tjtxtOurReference.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtOurReference.ReadOnly = False
        Me.tjtxtOurReference.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtOurReference.Size = New System.Drawing.Size(148, 22)
        Me.tjtxtOurReference.TabIndex = 16
        Me.tjtxtOurReference.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtOurReference.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtOurReference.TJLabelControl = Nothing
        Me.tjtxtOurReference.ValueIsNumeric = False
        '
        'tjtxtOurContactTel
        '
        Me.tjtxtOurContactTel.AcceptsReturn = False
        Me.tjtxtOurContactTel.AllowPopup = False
        Me.tjtxtOurContactTel.AllowSpaces = False
        Me.tjtxtOurContactTel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtOurContactTel.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtOurContactTel.DataBinding = ""
        Me.tjtxtOurContactTel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtOurContactTel.IsAssetNo = False
        Me.tjtxtOurContactTel.IsPassword = False
        Me.tjtxtOurContactTel.Location = New System.Drawing.Point(190, 454)
        Me.tjtxtOurContactTel.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtOurContactTel.MaxLength = 20
        Me.tjtxtOurContactTel.Name = "tjtxtOurContactTel"
        Me.tjtxtOurContactTel.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtOurContactTel.ReadOnly = False
        Me.tjtxtOurContactTel.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtOurContactTel.Size = New System.Drawing.Size(148, 22)
        Me.tjtxtOurContactTel.TabIndex = 15
        Me.tjtxtOurContactTel.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtOurContactTel.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtOurContactTel.TJLabelControl = Nothing
        Me.tjtxtOurContactTel.ValueIsNumeric = False
        '
        'tjtxtCustVATRegNo
        '
        Me.tjtxtCustVATRegNo.AcceptsReturn = False
        Me.tjtxtCustVATRegNo.AllowPopup = False
        Me.tjtxtCustVATRegNo.AllowSpaces = False
        Me.tjtxtCustVATRegNo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtCustVATRegNo.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtCustVATRegNo.DataBinding = ""
        Me.tjtxtCustVATRegNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtCustVATRegNo.IsAssetNo = False
        Me.tjtxtCustVATRegNo.IsPassword = False
        Me.tjtxtCustVATRegNo.Location = New System.Drawing.Point(100, 273)
        Me.tjtxtCustVATRegNo.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtCustVATRegNo.MaxLength = 20
        Me.tjtxtCustVATRegNo.Name = "tjtxtCustVATRegNo"
        Me.tjtxtCustVATRegNo.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtCustVATRegNo.ReadOnly = True
        Me.tjtxtCustVATRegNo.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtCustVATRegNo.Size = New System.Drawing.Size(114, 22)
        Me.tjtxtCustVATRegNo.TabIndex = 9
        Me.tjtxtCustVATRegNo.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtCustVATRegNo.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtCustVATRegNo.TJLabelControl = Nothing
        Me.tjtxtCustVATRegNo.ValueIsNumeric = False
        '
        'tjtxtFAO
        '
        Me.tjtxtFAO.AcceptsReturn = False
        Me.tjtxtFAO.AllowPopup = False
        Me.tjtxtFAO.AllowSpaces = False
        Me.tjtxtFAO.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtFAO.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtFAO.DataBinding = ""
        Me.tjtxtFAO.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtFAO.IsAssetNo = False
        Me.tjtxtFAO.IsPassword = False
        Me.tjtxtFAO.Location = New System.Drawing.Point(8, 235)
        Me.tjtxtFAO.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtFAO.MaxLength = 50
        Me.tjtxtFAO.Name = "tjtxtFAO"
        Me.tjtxtFAO.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtFAO.ReadOnly = False
        Me.tjtxtFAO.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtFAO.Size = New System.Drawing.Size(300, 22)
        Me.tjtxtFAO.TabIndex = 7
        Me.tjtxtFAO.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtFAO.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtFAO.TJLabelControl = Nothing
        Me.tjtxtFAO.ValueIsNumeric = False
        '
        'tjtxtCustomerRef
        '
        Me.tjtxtCustomerRef.AcceptsReturn = False
        Me.tjtxtCustomerRef.AllowPopup = False
        Me.tjtxtCustomerRef.AllowSpaces = False
        Me.tjtxtCustomerRef.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtCustomerRef.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtCustomerRef.DataBinding = ""
        Me.tjtxtCustomerRef.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtCustomerRef.IsAssetNo = False
        Me.tjtxtCustomerRef.IsPassword = False
        Me.tjtxtCustomerRef.Location = New System.Drawing.Point(391, 235)
        Me.tjtxtCustomerRef.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtCustomerRef.MaxLength = 12
        Me.tjtxtCustomerRef.Name = "tjtxtCustomerRef"
        Me.tjtxtCustomerRef.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtCustomerRef.ReadOnly = False
        Me.tjtxtCustomerRef.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtCustomerRef.Size = New System.Drawing.Size(148, 22)
        Me.tjtxtCustomerRef.TabIndex = 8
        Me.tjtxtCustomerRef.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtCustomerRef.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtCustomerRef.TJLabelControl = Nothing
        Me.tjtxtCustomerRef.ValueIsNumeric = False
        '
        'tjlblContact
        '
        Me.tjlblContact.FontSize = 9.75!
        Me.tjlblContact.Literal = ""
        Me.tjlblContact.Location = New System.Drawing.Point(51, 458)
        Me.tjlblContact.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tjlblContact.Name = "tjlblContact"
        Me.tjlblContact.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblContact.Size = New System.Drawing.Size(135, 18)
        Me.tjlblContact.TabIndex = 354
        Me.tjlblContact.TabStop = False
        Me.tjlblContact.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'tjlblCurrency
        '
        Me.tjlblCurrency.FontSize = 9.75!
        Me.tjlblCurrency.Literal = ""
        Me.tjlblCurrency.Location = New System.Drawing.Point(60, 394)
        Me.tjlblCurrency.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjlblCurrency.Name = "tjlblCurrency"
        Me.tjlblCurrency.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblCurrency.Size = New System.Drawing.Size(126, 18)
        Me.tjlblCurrency.TabIndex = 353
        Me.tjlblCurrency.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'tjlblVATCodeHdr
        '
        Me.tjlblVATCodeHdr.FontSize = 9.75!
        Me.tjlblVATCodeHdr.Literal = ""
        Me.tjlblVATCodeHdr.Location = New System.Drawing.Point(233, 340)
        Me.tjlblVATCodeHdr.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjlblVATCodeHdr.Name = "tjlblVATCodeHdr"
        Me.tjlblVATCodeHdr.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblVATCodeHdr.Size = New System.Drawing.Size(137, 18)
        Me.tjlblVATCodeHdr.TabIndex = 352
        Me.tjlblVATCodeHdr.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'tjcboVATStyle
        '
        Me.tjcboVATStyle.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboVATStyle.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboVATStyle.ComboType = LanriTra.ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboVATStyle.ComboUsage = LanriTra.ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboVATStyle.DataBinding = Nothing
        Me.tjcboVATStyle.DelayValidation = False
        Me.tjcboVATStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboVATStyle.Location = New System.Drawing.Point(8, 338)
        Me.tjcboVATStyle.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboVATStyle.MaxLength = 20
        Me.tjcboVATStyle.Name = "tjcboVATStyle"
        Me.tjcboVATStyle.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboVATStyle.ReadOnly = False
        Me.tjcboVATStyle.Size = New System.Drawing.Size(145, 22)
        Me.tjcboVATStyle.TabIndex = 9
        Me.tjcboVATStyle.TJLabelControl = Nothing
        Me.tjcboVATStyle.ValueIsHidden = True
        Me.tjcboVATStyle.ValueIsNumeric = False
        '
        'tjcboVATCode
        '
        Me.tjcboVATCode.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboVATCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboVATCode.ComboType = LanriTra.ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboVATCode.ComboUsage = LanriTra.ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboVATCode.DataBinding = ""
        Me.tjcboVATCode.DelayValidation = False
        Me.tjcboVATCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboVATCode.Location = New System.Drawing.Point(190, 338)
        Me.tjcboVATCode.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboVATCode.MaxLength = 2
        Me.tjcboVATCode.Name = "tjcboVATCode"
        Me.tjcboVATCode.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboVATCode.ReadOnly = False
        Me.tjcboVATCode.Size = New System.Drawing.Size(40, 22)
        Me.tjcboVATCode.TabIndex = 10
        Me.tjcboVATCode.TJLabelControl = Me.tjlblVATCodeHdr
        Me.tjcboVATCode.ValueIsHidden = False
        Me.tjcboVATCode.ValueIsNumeric = False
        '
        'tjcboDocLanguage
        '
        Me.tjcboDocLanguage.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboDocLanguage.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboDocLanguage.ComboType = LanriTra.ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboDocLanguage.ComboUsage = LanriTra.ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboDocLanguage.DataBinding = Nothing
        Me.tjcboDocLanguage.DelayValidation = False
        Me.tjcboDocLanguage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboDocLanguage.Location = New System.Drawing.Point(8, 518)
        Me.tjcboDocLanguage.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboDocLanguage.MaxLength = 20
        Me.tjcboDocLanguage.Name = "tjcboDocLanguage"
        Me.tjcboDocLanguage.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboDocLanguage.ReadOnly = False
        Me.tjcboDocLanguage.Size = New System.Drawing.Size(145, 22)
        Me.tjcboDocLanguage.TabIndex = 18
        Me.tjcboDocLanguage.TJLabelControl = Nothing
        Me.tjcboDocLanguage.ValueIsHidden = True
        Me.tjcboDocLanguage.ValueIsNumeric = False
        '
        'tjcboCurrency
        '
        Me.tjcboCurrency.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboCurrency.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tjcboCurrency.ComboType = LanriTra.ucTJCombo.ComboTypes.COMBO_CURRENCY
        Me.tjcboCurrency.ComboUsage = LanriTra.ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboCurrency.DataBinding = ""
        Me.tjcboCurrency.DelayValidation = False
        Me.tjcboCurrency.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboCurrency.Location = New System.Drawing.Point(8, 390)
        Me.tjcboCurrency.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboCurrency.MaxLength = 3
        Me.tjcboCurrency.Name = "tjcboCurrency"
        Me.tjcboCurrency.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboCurrency.ReadOnly = False
        Me.tjcboCurrency.Size = New System.Drawing.Size(47, 22)
        Me.tjcboCurrency.TabIndex = 12
        Me.tjcboCurrency.TJLabelControl = Me.tjlblCurrency
        Me.tjcboCurrency.ValueIsHidden = False
        Me.tjcboCurrency.ValueIsNumeric = False
        '
        'tjcboContacts
        '
        Me.tjcboContacts.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboContacts.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tjcboContacts.ComboType = LanriTra.ucTJCombo.ComboTypes.COMBO_CONTACT
        Me.tjcboContacts.ComboUsage = LanriTra.ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboContacts.DataBinding = ""
        Me.tjcboContacts.DelayValidation = False
        Me.tjcboContacts.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboContacts.Location = New System.Drawing.Point(8, 454)
        Me.tjcboContacts.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboContacts.MaxLength = 2
        Me.tjcboContacts.Name = "tjcboContacts"
        Me.tjcboContacts.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboContacts.ReadOnly = False
        Me.tjcboContacts.Size = New System.Drawing.Size(40, 22)
        Me.tjcboContacts.TabIndex = 14
        Me.tjcboContacts.TJLabelControl = Me.tjlblContact
        Me.tjcboContacts.ValueIsHidden = False
        Me.tjcboContacts.ValueIsNumeric = False
        '
        'tjnumCurrencyRate
        '
        Me.tjnumCurrencyRate.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjnumCurrencyRate.CustomFormat = "######0.00000;(######0.00000)"
        Me.tjnumCurrencyRate.DataBinding = CType(resources.GetObject("tjnumCurrencyRate.DataBinding"), Object)
        Me.tjnumCurrencyRate.DataLength = 12
        Me.tjnumCurrencyRate.DataType = GetType(Decimal)
        Me.tjnumCurrencyRate.DecimalPlaces = 5
        Me.tjnumCurrencyRate.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjnumCurrencyRate.Location = New System.Drawing.Point(190, 390)
        Me.tjnumCurrencyRate.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjnumCurrencyRate.Maximum = 0R
        Me.tjnumCurrencyRate.MaxLength = 32767
        Me.tjnumCurrencyRate.Minimum = 0R
        Me.tjnumCurrencyRate.Name = "tjnumCurrencyRate"
        Me.tjnumCurrencyRate.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjnumCurrencyRate.ReadOnly = False
        Me.tjnumCurrencyRate.Size = New System.Drawing.Size(148, 22)
        Me.tjnumCurrencyRate.TabIndex = 13
        Me.tjnumCurrencyRate.Value = CType(resources.GetObject("tjnumCurrencyRate.Value"), Object)
        '
        'tjnumVATRate
        '
        Me.tjnumVATRate.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjnumVATRate.CustomFormat = "#0.000;(#0.000)"
        Me.tjnumVATRate.DataBinding = CType(resources.GetObject("tjnumVATRate.DataBinding"), Object)
        Me.tjnumVATRate.DataLength = 5
        Me.tjnumVATRate.DataType = GetType(Decimal)
        Me.tjnumVATRate.DecimalPlaces = 3
        Me.tjnumVATRate.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjnumVATRate.Location = New System.Drawing.Point(372, 338)
        Me.tjnumVATRate.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjnumVATRate.Maximum = 0R
        Me.tjnumVATRate.MaxLength = 32767
        Me.tjnumVATRate.Minimum = 0R
        Me.tjnumVATRate.Name = "tjnumVATRate"
        Me.tjnumVATRate.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjnumVATRate.ReadOnly = True
        Me.tjnumVATRate.Size = New System.Drawing.Size(64, 22)
        Me.tjnumVATRate.TabIndex = 11
        Me.tjnumVATRate.TabStop = False
        Me.tjnumVATRate.Value = CType(resources.GetObject("tjnumVATRate.Value"), Object)
        '
        'tjlblAccount
        '
        Me.tjlblAccount.FontSize = 9.75!
        Me.tjlblAccount.Literal = ""
        Me.tjlblAccount.Location = New System.Drawing.Point(119, 34)
        Me.tjlblAccount.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjlblAccount.Name = "tjlblAccount"
        Me.tjlblAccount.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblAccount.Size = New System.Drawing.Size(190, 18)
        Me.tjlblAccount.TabIndex = 346
        Me.tjlblAccount.TabStop = False
        Me.tjlblAccount.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'lblDocLanguage
        '
        Me.lblDocLanguage.AutoSize = True
        Me.lblDocLanguage.Location = New System.Drawing.Point(8, 496)
        Me.lblDocLanguage.Name = "lblDocLanguage"
        Me.lblDocLanguage.Size = New System.Drawing.Size(109, 17)
        Me.lblDocLanguage.TabIndex = 345
        Me.lblDocLanguage.Text = "Invoice Language"
        '
        'tjlnHdrOurInfo
        '
        Me.tjlnHdrOurInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tjlnHdrOurInfo.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnHdrOurInfo.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnHdrOurInfo.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnHdrOurInfo.FlatLineSize = 1
        Me.tjlnHdrOurInfo.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnHdrOurInfo.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.TJ_LINESTYLE_DARK_LIGHT_HORIZONTAL
        Me.tjlnHdrOurInfo.Location = New System.Drawing.Point(0, 490)
        Me.tjlnHdrOurInfo.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tjlnHdrOurInfo.Name = "tjlnHdrOurInfo"
        Me.tjlnHdrOurInfo.Size = New System.Drawing.Size(1216, 1)
        Me.tjlnHdrOurInfo.TabIndex = 343
        Me.tjlnHdrOurInfo.TabStop = False
        '
        'lblDespatchDate
        '
        Me.lblDespatchDate.AutoSize = True
        Me.lblDespatchDate.Location = New System.Drawing.Point(599, 432)
        Me.lblDespatchDate.Name = "lblDespatchDate"
        Me.lblDespatchDate.Size = New System.Drawing.Size(96, 17)
        Me.lblDespatchDate.TabIndex = 342
        Me.lblDespatchDate.Text = "Despatch Date:"
        '
        'tjdatDespatchDate
        '
        Me.tjdatDespatchDate.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjdatDespatchDate.DataBinding = CType(resources.GetObject("tjdatDespatchDate.DataBinding"), Object)
        Me.tjdatDespatchDate.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjdatDespatchDate.IncludeCentury = False
        Me.tjdatDespatchDate.Location = New System.Drawing.Point(602, 454)
        Me.tjdatDespatchDate.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjdatDespatchDate.Name = "tjdatDespatchDate"
        Me.tjdatDespatchDate.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjdatDespatchDate.ReadOnly = False
        Me.tjdatDespatchDate.Size = New System.Drawing.Size(99, 22)
        Me.tjdatDespatchDate.TabIndex = 17
        Me.tjdatDespatchDate.Value = CType(resources.GetObject("tjdatDespatchDate.Value"), Object)
        '
        'lblOurReference
        '
        Me.lblOurReference.AutoSize = True
        Me.lblOurReference.Location = New System.Drawing.Point(401, 432)
        Me.lblOurReference.Name = "lblOurReference"
        Me.lblOurReference.Size = New System.Drawing.Size(95, 17)
        Me.lblOurReference.TabIndex = 339
        Me.lblOurReference.Text = "Our Reference:"
        '
        'lblOurContactTel
        '
        Me.lblOurContactTel.AutoSize = True
        Me.lblOurContactTel.Location = New System.Drawing.Point(190, 432)
        Me.lblOurContactTel.Name = "lblOurContactTel"
        Me.lblOurContactTel.Size = New System.Drawing.Size(101, 17)
        Me.lblOurContactTel.TabIndex = 337
        Me.lblOurContactTel.Text = "Our Contact Tel:"
        '
        'lblOurContact
        '
        Me.lblOurContact.AutoSize = True
        Me.lblOurContact.Location = New System.Drawing.Point(8, 432)
        Me.lblOurContact.Name = "lblOurContact"
        Me.lblOurContact.Size = New System.Drawing.Size(77, 17)
        Me.lblOurContact.TabIndex = 335
        Me.lblOurContact.Text = "OurContact:"
        '
        'tjlnHdrVATCurr
        '
        Me.tjlnHdrVATCurr.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tjlnHdrVATCurr.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnHdrVATCurr.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnHdrVATCurr.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnHdrVATCurr.FlatLineSize = 1
        Me.tjlnHdrVATCurr.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnHdrVATCurr.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.TJ_LINESTYLE_DARK_LIGHT_HORIZONTAL
        Me.tjlnHdrVATCurr.Location = New System.Drawing.Point(0, 424)
        Me.tjlnHdrVATCurr.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tjlnHdrVATCurr.Name = "tjlnHdrVATCurr"
        Me.tjlnHdrVATCurr.Size = New System.Drawing.Size(1216, 1)
        Me.tjlnHdrVATCurr.TabIndex = 334
        Me.tjlnHdrVATCurr.TabStop = False
        '
        'lblCurrencyRate
        '
        Me.lblCurrencyRate.AutoSize = True
        Me.lblCurrencyRate.Location = New System.Drawing.Point(190, 368)
        Me.lblCurrencyRate.Name = "lblCurrencyRate"
        Me.lblCurrencyRate.Size = New System.Drawing.Size(128, 17)
        Me.lblCurrencyRate.TabIndex = 333
        Me.lblCurrencyRate.Text = "Currency Conv. Rate:"
        '
        'lblCurrency
        '
        Me.lblCurrency.AutoSize = True
        Me.lblCurrency.Location = New System.Drawing.Point(8, 368)
        Me.lblCurrency.Name = "lblCurrency"
        Me.lblCurrency.Size = New System.Drawing.Size(62, 17)
        Me.lblCurrency.TabIndex = 330
        Me.lblCurrency.Text = "Currency:"
        '
        'lblVATRate
        '
        Me.lblVATRate.AutoSize = True
        Me.lblVATRate.Location = New System.Drawing.Point(372, 316)
        Me.lblVATRate.Name = "lblVATRate"
        Me.lblVATRate.Size = New System.Drawing.Size(47, 17)
        Me.lblVATRate.TabIndex = 329
        Me.lblVATRate.Text = "VAT %:"
        '
        'lblVATCode
        '
        Me.lblVATCode.AutoSize = True
        Me.lblVATCode.Location = New System.Drawing.Point(190, 316)
        Me.lblVATCode.Name = "lblVATCode"
        Me.lblVATCode.Size = New System.Drawing.Size(67, 17)
        Me.lblVATCode.TabIndex = 316
        Me.lblVATCode.Text = "VAT Code:"
        '
        'lblVATStyle
        '
        Me.lblVATStyle.AutoSize = True
        Me.lblVATStyle.Location = New System.Drawing.Point(8, 316)
        Me.lblVATStyle.Name = "lblVATStyle"
        Me.lblVATStyle.Size = New System.Drawing.Size(63, 17)
        Me.lblVATStyle.TabIndex = 316
        Me.lblVATStyle.Text = "VAT Style:"
        '
        'tjlnHdrCustInfo
        '
        Me.tjlnHdrCustInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tjlnHdrCustInfo.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnHdrCustInfo.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnHdrCustInfo.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnHdrCustInfo.FlatLineSize = 1
        Me.tjlnHdrCustInfo.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnHdrCustInfo.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.TJ_LINESTYLE_DARK_LIGHT_HORIZONTAL
        Me.tjlnHdrCustInfo.Location = New System.Drawing.Point(0, 308)
        Me.tjlnHdrCustInfo.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tjlnHdrCustInfo.Name = "tjlnHdrCustInfo"
        Me.tjlnHdrCustInfo.Size = New System.Drawing.Size(1216, 1)
        Me.tjlnHdrCustInfo.TabIndex = 326
        Me.tjlnHdrCustInfo.TabStop = False
        '
        'lblHdrVATRegNo
        '
        Me.lblHdrVATRegNo.AutoSize = True
        Me.lblHdrVATRegNo.Location = New System.Drawing.Point(8, 273)
        Me.lblHdrVATRegNo.Name = "lblHdrVATRegNo"
        Me.lblHdrVATRegNo.Size = New System.Drawing.Size(81, 17)
        Me.lblHdrVATRegNo.TabIndex = 11
        Me.lblHdrVATRegNo.Text = "VAT Number"
        '
        'lblCustomerReference
        '
        Me.lblCustomerReference.AutoSize = True
        Me.lblCustomerReference.Location = New System.Drawing.Point(391, 214)
        Me.lblCustomerReference.Name = "lblCustomerReference"
        Me.lblCustomerReference.Size = New System.Drawing.Size(126, 17)
        Me.lblCustomerReference.TabIndex = 8
        Me.lblCustomerReference.Text = "Customer Reference"
        '
        'lblHdrFAO
        '
        Me.lblHdrFAO.AutoSize = True
        Me.lblHdrFAO.Location = New System.Drawing.Point(8, 214)
        Me.lblHdrFAO.Name = "lblHdrFAO"
        Me.lblHdrFAO.Size = New System.Drawing.Size(124, 17)
        Me.lblHdrFAO.TabIndex = 7
        Me.lblHdrFAO.Text = "For the Attention of:"
        '
        'lblAdditioanlHeading
        '
        Me.lblAdditioanlHeading.AutoSize = True
        Me.lblAdditioanlHeading.Location = New System.Drawing.Point(391, 60)
        Me.lblAdditioanlHeading.Name = "lblAdditioanlHeading"
        Me.lblAdditioanlHeading.Size = New System.Drawing.Size(120, 17)
        Me.lblAdditioanlHeading.TabIndex = 5
        Me.lblAdditioanlHeading.Text = "Additional Heading"
        '
        'pnlFindVoucher
        '
        Me.pnlFindVoucher.Controls.Add(Me.btnFind)
        Me.pnlFindVoucher.Controls.Add(Me.tjtxtVoucherNumber)
        Me.pnlFindVoucher.Controls.Add(Me.tjcboVoucherGroup)
        Me.pnlFindVoucher.Controls.Add(Me.lblVoucher)
        Me.pnlFindVoucher.Controls.Add(Me.lblHdrCopyInvoice)
        Me.pnlFindVoucher.Location = New System.Drawing.Point(388, 8)
        Me.pnlFindVoucher.Name = "pnlFindVoucher"
        Me.pnlFindVoucher.Size = New System.Drawing.Size(330, 50)
        Me.pnlFindVoucher.TabIndex = 4
        '
        'btnFind
        '
        Me.btnFind.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnFind.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFind.Location = New System.Drawing.Point(210, 20)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.Size = New System.Drawing.Size(89, 25)
        Me.btnFind.TabIndex = 3
        Me.btnFind.Text = "Find"
        Me.btnFind.UseVisualStyleBackColor = True
        '
        'tjtxtVoucherNumber
        '
        Me.tjtxtVoucherNumber.AcceptsReturn = False
        Me.tjtxtVoucherNumber.AllowPopup = False
        Me.tjtxtVoucherNumber.AllowSpaces = False
        Me.tjtxtVoucherNumber.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtVoucherNumber.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtVoucherNumber.DataBinding = ""
        Me.tjtxtVoucherNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtVoucherNumber.IsAssetNo = False
        Me.tjtxtVoucherNumber.IsPassword = False
        Me.tjtxtVoucherNumber.Location = New System.Drawing.Point(124, 22)
        Me.tjtxtVoucherNumber.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtVoucherNumber.MaxLength = 6
        Me.tjtxtVoucherNumber.Name = "tjtxtVoucherNumber"
        Me.tjtxtVoucherNumber.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtVoucherNumber.ReadOnly = False
        Me.tjtxtVoucherNumber.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtVoucherNumber.Size = New System.Drawing.Size(75, 22)
        Me.tjtxtVoucherNumber.TabIndex = 2
        Me.tjtxtVoucherNumber.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_NUMERIC
        Me.tjtxtVoucherNumber.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtVoucherNumber.TJLabelControl = Nothing
        Me.tjtxtVoucherNumber.ValueIsNumeric = False
        '
        'tjcboVoucherGroup
        '
        Me.tjcboVoucherGroup.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboVoucherGroup.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tjcboVoucherGroup.ComboType = LanriTra.ucTJCombo.ComboTypes.COMBO_VOUCHER
        Me.tjcboVoucherGroup.ComboUsage = LanriTra.ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboVoucherGroup.DataBinding = ""
        Me.tjcboVoucherGroup.DelayValidation = False
        Me.tjcboVoucherGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboVoucherGroup.Location = New System.Drawing.Point(64, 22)
        Me.tjcboVoucherGroup.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboVoucherGroup.MaxLength = 2
        Me.tjcboVoucherGroup.Name = "tjcboVoucherGroup"
        Me.tjcboVoucherGroup.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboVoucherGroup.ReadOnly = False
        Me.tjcboVoucherGroup.Size = New System.Drawing.Size(55, 22)
        Me.tjcboVoucherGroup.TabIndex = 1
        Me.tjcboVoucherGroup.TJLabelControl = Nothing
        Me.tjcboVoucherGroup.ValueIsHidden = False
        Me.tjcboVoucherGroup.ValueIsNumeric = False
        '
        'lblVoucher
        '
        Me.lblVoucher.AutoSize = True
        Me.lblVoucher.Location = New System.Drawing.Point(0, 24)
        Me.lblVoucher.Name = "lblVoucher"
        Me.lblVoucher.Size = New System.Drawing.Size(58, 17)
        Me.lblVoucher.TabIndex = 2
        Me.lblVoucher.Text = "Voucher:"
        '
        'lblHdrCopyInvoice
        '
        Me.lblHdrCopyInvoice.AutoSize = True
        Me.lblHdrCopyInvoice.Location = New System.Drawing.Point(0, 0)
        Me.lblHdrCopyInvoice.Name = "lblHdrCopyInvoice"
        Me.lblHdrCopyInvoice.Size = New System.Drawing.Size(226, 17)
        Me.lblHdrCopyInvoice.TabIndex = 1
        Me.lblHdrCopyInvoice.Text = "Use an existing invoice as a template:"
        '
        'lblHdrInvoiceAddress
        '
        Me.lblHdrInvoiceAddress.AutoSize = True
        Me.lblHdrInvoiceAddress.Location = New System.Drawing.Point(8, 60)
        Me.lblHdrInvoiceAddress.Name = "lblHdrInvoiceAddress"
        Me.lblHdrInvoiceAddress.Size = New System.Drawing.Size(100, 17)
        Me.lblHdrInvoiceAddress.TabIndex = 2
        Me.lblHdrInvoiceAddress.Text = "Invoice Address"
        '
        'tjtxtCustomer
        '
        Me.tjtxtCustomer.AcceptsReturn = False
        Me.tjtxtCustomer.AllowPopup = True
        Me.tjtxtCustomer.AllowSpaces = False
        Me.tjtxtCustomer.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtCustomer.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtCustomer.DataBinding = ""
        Me.tjtxtCustomer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtCustomer.IsAssetNo = False
        Me.tjtxtCustomer.IsPassword = False
        Me.tjtxtCustomer.Location = New System.Drawing.Point(8, 30)
        Me.tjtxtCustomer.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtCustomer.MaxLength = 8
        Me.tjtxtCustomer.Name = "tjtxtCustomer"
        Me.tjtxtCustomer.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtCustomer.ReadOnly = False
        Me.tjtxtCustomer.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtCustomer.Size = New System.Drawing.Size(100, 22)
        Me.tjtxtCustomer.TabIndex = 0
        Me.tjtxtCustomer.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.SEARCH_SUBLEDGER_DEBTORS
        Me.tjtxtCustomer.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtCustomer.TJLabelControl = Me.tjlblAccount
        Me.tjtxtCustomer.ValueIsNumeric = True
        '
        'lblHdrCustomer
        '
        Me.lblHdrCustomer.AutoSize = True
        Me.lblHdrCustomer.Location = New System.Drawing.Point(8, 8)
        Me.lblHdrCustomer.Name = "lblHdrCustomer"
        Me.lblHdrCustomer.Size = New System.Drawing.Size(64, 17)
        Me.lblHdrCustomer.TabIndex = 0
        Me.lblHdrCustomer.Text = "Customer"
        '
        'pnlSummary
        '
        Me.pnlSummary.Controls.Add(Me.lblHdrInvoiceNo)
        Me.pnlSummary.Controls.Add(Me.lblHdrTtlInvoiceNo)
        Me.pnlSummary.Controls.Add(Me.lblHdrTtlHome)
        Me.pnlSummary.Controls.Add(Me.lblHdrTtlGross)
        Me.pnlSummary.Controls.Add(Me.lblHdrTtlInvoiceVAT)
        Me.pnlSummary.Controls.Add(Me.lblHdrTtlInvoiceNet)
        Me.pnlSummary.Controls.Add(Me.tjlnSummaryBaseBorder)
        Me.pnlSummary.Controls.Add(Me.lblHdrBookDate)
        Me.pnlSummary.Controls.Add(Me.lblHdrTtlBookDate)
        Me.pnlSummary.Controls.Add(Me.lblHdrVoucherDate)
        Me.pnlSummary.Controls.Add(Me.lblHdrTtlVoucherDate)
        Me.pnlSummary.Controls.Add(Me.lblHdrVoucherGroup)
        Me.pnlSummary.Controls.Add(Me.lblHdrTtlVoucherGroup)
        Me.pnlSummary.Controls.Add(Me.lblHdrInvoiceNet)
        Me.pnlSummary.Controls.Add(Me.lblHdrVAT)
        Me.pnlSummary.Controls.Add(Me.lblHdrGross)
        Me.pnlSummary.Controls.Add(Me.lblHdrHome)
        Me.pnlSummary.Location = New System.Drawing.Point(0, 0)
        Me.pnlSummary.Name = "pnlSummary"
        Me.pnlSummary.Size = New System.Drawing.Size(1215, 50)
        Me.pnlSummary.TabIndex = 100
        '
        'lblHdrInvoiceNo
        '
        Me.lblHdrInvoiceNo.AutoSize = True
        Me.lblHdrInvoiceNo.Location = New System.Drawing.Point(122, 24)
        Me.lblHdrInvoiceNo.Name = "lblHdrInvoiceNo"
        Me.lblHdrInvoiceNo.Size = New System.Drawing.Size(72, 17)
        Me.lblHdrInvoiceNo.TabIndex = 335
        Me.lblHdrInvoiceNo.Text = "VG-123456"
        Me.lblHdrInvoiceNo.Visible = False
        '
        'lblHdrTtlInvoiceNo
        '
        Me.lblHdrTtlInvoiceNo.AutoSize = True
        Me.lblHdrTtlInvoiceNo.Location = New System.Drawing.Point(8, 24)
        Me.lblHdrTtlInvoiceNo.Name = "lblHdrTtlInvoiceNo"
        Me.lblHdrTtlInvoiceNo.Size = New System.Drawing.Size(73, 17)
        Me.lblHdrTtlInvoiceNo.TabIndex = 334
        Me.lblHdrTtlInvoiceNo.Text = "Invoice No."
        Me.lblHdrTtlInvoiceNo.Visible = False
        '
        'lblHdrTtlHome
        '
        Me.lblHdrTtlHome.AutoSize = True
        Me.lblHdrTtlHome.Location = New System.Drawing.Point(648, 24)
        Me.lblHdrTtlHome.Name = "lblHdrTtlHome"
        Me.lblHdrTtlHome.Size = New System.Drawing.Size(66, 17)
        Me.lblHdrTtlHome.TabIndex = 332
        Me.lblHdrTtlHome.Text = "GBP Total:"
        '
        'lblHdrTtlGross
        '
        Me.lblHdrTtlGross.AutoSize = True
        Me.lblHdrTtlGross.Location = New System.Drawing.Point(648, 4)
        Me.lblHdrTtlGross.Name = "lblHdrTtlGross"
        Me.lblHdrTtlGross.Size = New System.Drawing.Size(39, 17)
        Me.lblHdrTtlGross.TabIndex = 330
        Me.lblHdrTtlGross.Text = "Total:"
        '
        'lblHdrTtlInvoiceVAT
        '
        Me.lblHdrTtlInvoiceVAT.AutoSize = True
        Me.lblHdrTtlInvoiceVAT.Location = New System.Drawing.Point(451, 24)
        Me.lblHdrTtlInvoiceVAT.Name = "lblHdrTtlInvoiceVAT"
        Me.lblHdrTtlInvoiceVAT.Size = New System.Drawing.Size(32, 17)
        Me.lblHdrTtlInvoiceVAT.TabIndex = 328
        Me.lblHdrTtlInvoiceVAT.Text = "VAT:"
        '
        'lblHdrTtlInvoiceNet
        '
        Me.lblHdrTtlInvoiceNet.AutoSize = True
        Me.lblHdrTtlInvoiceNet.Location = New System.Drawing.Point(451, 4)
        Me.lblHdrTtlInvoiceNet.Name = "lblHdrTtlInvoiceNet"
        Me.lblHdrTtlInvoiceNet.Size = New System.Drawing.Size(76, 17)
        Me.lblHdrTtlInvoiceNet.TabIndex = 326
        Me.lblHdrTtlInvoiceNet.Text = "Invoice Net:"
        '
        'tjlnSummaryBaseBorder
        '
        Me.tjlnSummaryBaseBorder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tjlnSummaryBaseBorder.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnSummaryBaseBorder.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnSummaryBaseBorder.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnSummaryBaseBorder.FlatLineSize = 1
        Me.tjlnSummaryBaseBorder.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnSummaryBaseBorder.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.TJ_LINESTYLE_DARK_LIGHT_HORIZONTAL
        Me.tjlnSummaryBaseBorder.Location = New System.Drawing.Point(0, 49)
        Me.tjlnSummaryBaseBorder.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tjlnSummaryBaseBorder.Name = "tjlnSummaryBaseBorder"
        Me.tjlnSummaryBaseBorder.Size = New System.Drawing.Size(1215, 1)
        Me.tjlnSummaryBaseBorder.TabIndex = 325
        Me.tjlnSummaryBaseBorder.TabStop = False
        '
        'lblHdrBookDate
        '
        Me.lblHdrBookDate.AutoSize = True
        Me.lblHdrBookDate.Location = New System.Drawing.Point(319, 24)
        Me.lblHdrBookDate.Name = "lblHdrBookDate"
        Me.lblHdrBookDate.Size = New System.Drawing.Size(60, 17)
        Me.lblHdrBookDate.TabIndex = 7
        Me.lblHdrBookDate.Text = "10/03/18"
        '
        'lblHdrTtlBookDate
        '
        Me.lblHdrTtlBookDate.AutoSize = True
        Me.lblHdrTtlBookDate.Location = New System.Drawing.Point(205, 24)
        Me.lblHdrTtlBookDate.Name = "lblHdrTtlBookDate"
        Me.lblHdrTtlBookDate.Size = New System.Drawing.Size(68, 17)
        Me.lblHdrTtlBookDate.TabIndex = 6
        Me.lblHdrTtlBookDate.Text = "Book Date"
        '
        'lblHdrVoucherDate
        '
        Me.lblHdrVoucherDate.AutoSize = True
        Me.lblHdrVoucherDate.Location = New System.Drawing.Point(319, 4)
        Me.lblHdrVoucherDate.Name = "lblHdrVoucherDate"
        Me.lblHdrVoucherDate.Size = New System.Drawing.Size(60, 17)
        Me.lblHdrVoucherDate.TabIndex = 5
        Me.lblHdrVoucherDate.Text = "10/03/18"
        '
        'lblHdrTtlVoucherDate
        '
        Me.lblHdrTtlVoucherDate.AutoSize = True
        Me.lblHdrTtlVoucherDate.Location = New System.Drawing.Point(205, 4)
        Me.lblHdrTtlVoucherDate.Name = "lblHdrTtlVoucherDate"
        Me.lblHdrTtlVoucherDate.Size = New System.Drawing.Size(86, 17)
        Me.lblHdrTtlVoucherDate.TabIndex = 4
        Me.lblHdrTtlVoucherDate.Text = "Voucher Date"
        '
        'lblHdrVoucherGroup
        '
        Me.lblHdrVoucherGroup.AutoSize = True
        Me.lblHdrVoucherGroup.Location = New System.Drawing.Point(122, 4)
        Me.lblHdrVoucherGroup.Name = "lblHdrVoucherGroup"
        Me.lblHdrVoucherGroup.Size = New System.Drawing.Size(25, 17)
        Me.lblHdrVoucherGroup.TabIndex = 1
        Me.lblHdrVoucherGroup.Text = "VG"
        '
        'lblHdrTtlVoucherGroup
        '
        Me.lblHdrTtlVoucherGroup.AutoSize = True
        Me.lblHdrTtlVoucherGroup.Location = New System.Drawing.Point(8, 4)
        Me.lblHdrTtlVoucherGroup.Name = "lblHdrTtlVoucherGroup"
        Me.lblHdrTtlVoucherGroup.Size = New System.Drawing.Size(96, 17)
        Me.lblHdrTtlVoucherGroup.TabIndex = 0
        Me.lblHdrTtlVoucherGroup.Text = "Voucher Group"
        '
        'lblHdrInvoiceNet
        '
        Me.lblHdrInvoiceNet.Location = New System.Drawing.Point(527, 4)
        Me.lblHdrInvoiceNet.Name = "lblHdrInvoiceNet"
        Me.lblHdrInvoiceNet.Size = New System.Drawing.Size(100, 17)
        Me.lblHdrInvoiceNet.TabIndex = 327
        Me.lblHdrInvoiceNet.Text = "0.00"
        Me.lblHdrInvoiceNet.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblHdrVAT
        '
        Me.lblHdrVAT.Location = New System.Drawing.Point(527, 24)
        Me.lblHdrVAT.Name = "lblHdrVAT"
        Me.lblHdrVAT.Size = New System.Drawing.Size(100, 17)
        Me.lblHdrVAT.TabIndex = 329
        Me.lblHdrVAT.Text = "0.00"
        Me.lblHdrVAT.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblHdrGross
        '
        Me.lblHdrGross.Location = New System.Drawing.Point(713, 4)
        Me.lblHdrGross.Name = "lblHdrGross"
        Me.lblHdrGross.Size = New System.Drawing.Size(100, 17)
        Me.lblHdrGross.TabIndex = 331
        Me.lblHdrGross.Text = "0.00"
        Me.lblHdrGross.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblHdrHome
        '
        Me.lblHdrHome.Location = New System.Drawing.Point(713, 24)
        Me.lblHdrHome.Name = "lblHdrHome"
        Me.lblHdrHome.Size = New System.Drawing.Size(100, 17)
        Me.lblHdrHome.TabIndex = 333
        Me.lblHdrHome.Text = "0.00"
        Me.lblHdrHome.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'c1tpDetails
        '
        Me.c1tpDetails.Controls.Add(Me.pnlDetails)
        Me.c1tpDetails.Location = New System.Drawing.Point(1, 29)
        Me.c1tpDetails.Name = "c1tpDetails"
        Me.c1tpDetails.Size = New System.Drawing.Size(1214, 650)
        Me.c1tpDetails.TabBackColor = System.Drawing.SystemColors.Control
        Me.c1tpDetails.TabForeColor = System.Drawing.SystemColors.ControlText
        Me.c1tpDetails.TabIndex = 2
        Me.c1tpDetails.TabStop = False
        Me.c1tpDetails.Text = "Invoice Details"
        '
        'pnlDetails
        '
        Me.pnlDetails.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlDetails.Controls.Add(Me.lbllnkClearGrid)
        Me.pnlDetails.Controls.Add(Me.tjlnDetGridLeft)
        Me.pnlDetails.Controls.Add(Me.tjlnDetGridBase)
        Me.pnlDetails.Controls.Add(Me.fgData)
        Me.pnlDetails.Location = New System.Drawing.Point(0, 50)
        Me.pnlDetails.Name = "pnlDetails"
        Me.pnlDetails.Size = New System.Drawing.Size(1215, 551)
        Me.pnlDetails.TabIndex = 0
        '
        'lbllnkClearGrid
        '
        Me.lbllnkClearGrid.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbllnkClearGrid.AutoSize = True
        Me.lbllnkClearGrid.Location = New System.Drawing.Point(7, 530)
        Me.lbllnkClearGrid.Name = "lbllnkClearGrid"
        Me.lbllnkClearGrid.Size = New System.Drawing.Size(128, 17)
        Me.lbllnkClearGrid.TabIndex = 1
        Me.lbllnkClearGrid.TabStop = True
        Me.lbllnkClearGrid.Text = "Delete all detail lines"
        '
        'tjlnDetGridLeft
        '
        Me.tjlnDetGridLeft.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tjlnDetGridLeft.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnDetGridLeft.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnDetGridLeft.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnDetGridLeft.FlatLineSize = 1
        Me.tjlnDetGridLeft.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnDetGridLeft.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.TJ_LINESTYLE_DISABLED_DARK_LIGHT_VERTICAL
        Me.tjlnDetGridLeft.Location = New System.Drawing.Point(0, 0)
        Me.tjlnDetGridLeft.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tjlnDetGridLeft.Name = "tjlnDetGridLeft"
        Me.tjlnDetGridLeft.Size = New System.Drawing.Size(1, 525)
        Me.tjlnDetGridLeft.TabIndex = 327
        Me.tjlnDetGridLeft.TabStop = False
        '
        'tjlnDetGridBase
        '
        Me.tjlnDetGridBase.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tjlnDetGridBase.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnDetGridBase.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnDetGridBase.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnDetGridBase.FlatLineSize = 1
        Me.tjlnDetGridBase.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnDetGridBase.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.TJ_LINESTYLE_DARK_LIGHT_HORIZONTAL
        Me.tjlnDetGridBase.Location = New System.Drawing.Point(0, 524)
        Me.tjlnDetGridBase.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tjlnDetGridBase.Name = "tjlnDetGridBase"
        Me.tjlnDetGridBase.Size = New System.Drawing.Size(1215, 1)
        Me.tjlnDetGridBase.TabIndex = 326
        Me.tjlnDetGridBase.TabStop = False
        '
        'fgData
        '
        Me.fgData.AllowAddNew = True
        Me.fgData.AllowDelete = True
        Me.fgData.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgData.AllowMergingFixed = C1.Win.C1FlexGrid.AllowMergingEnum.None
        Me.fgData.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgData.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fgData.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.fgData.ColumnInfo = "3,1,0,0,0,120,Columns:"
        Me.fgData.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.fgData.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.fgData.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fgData.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fgData.Location = New System.Drawing.Point(1, 0)
        Me.fgData.Name = "fgData"
        Me.fgData.Rows.Count = 1
        Me.fgData.Rows.DefaultSize = 24
        Me.fgData.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.fgData.ShowCursor = True
        Me.fgData.Size = New System.Drawing.Size(1214, 523)
        Me.fgData.StyleInfo = resources.GetString("fgData.StyleInfo")
        Me.fgData.TabIndex = 0
        '
        'c1tpDocument
        '
        Me.c1tpDocument.Controls.Add(Me.pnlDocument)
        Me.c1tpDocument.Location = New System.Drawing.Point(1, 29)
        Me.c1tpDocument.Name = "c1tpDocument"
        Me.c1tpDocument.Size = New System.Drawing.Size(1214, 650)
        Me.c1tpDocument.TabBackColor = System.Drawing.SystemColors.Control
        Me.c1tpDocument.TabForeColor = System.Drawing.SystemColors.ControlText
        Me.c1tpDocument.TabIndex = 3
        Me.c1tpDocument.TabStop = False
        Me.c1tpDocument.Text = "View Document"
        '
        'pnlDocument
        '
        Me.pnlDocument.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlDocument.Controls.Add(Me.arvInvoice)
        Me.pnlDocument.Location = New System.Drawing.Point(0, 50)
        Me.pnlDocument.Name = "pnlDocument"
        Me.pnlDocument.Size = New System.Drawing.Size(1211, 551)
        Me.pnlDocument.TabIndex = 0
        '
        'arvInvoice
        '
        Me.arvInvoice.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.arvInvoice.CurrentPage = 0
        Me.arvInvoice.Location = New System.Drawing.Point(0, 0)
        Me.arvInvoice.Name = "arvInvoice"
        Me.arvInvoice.PreviewPages = 0
        Me.arvInvoice.Sidebar.ParametersPanel.ContextMenu = Nothing
        Me.arvInvoice.Sidebar.ParametersPanel.Text = "Parameters"
        Me.arvInvoice.Sidebar.ParametersPanel.Width = 200
        Me.arvInvoice.Sidebar.SearchPanel.ContextMenu = Nothing
        Me.arvInvoice.Sidebar.SearchPanel.Text = "Search results"
        Me.arvInvoice.Sidebar.SearchPanel.Width = 200
        Me.arvInvoice.Sidebar.ThumbnailsPanel.ContextMenu = Nothing
        Me.arvInvoice.Sidebar.ThumbnailsPanel.Text = "Page thumbnails"
        Me.arvInvoice.Sidebar.ThumbnailsPanel.Width = 200
        Me.arvInvoice.Sidebar.ThumbnailsPanel.Zoom = 0.1R
        Me.arvInvoice.Sidebar.TocPanel.ContextMenu = Nothing
        Me.arvInvoice.Sidebar.TocPanel.Expanded = True
        Me.arvInvoice.Sidebar.TocPanel.Text = "Document map"
        Me.arvInvoice.Sidebar.TocPanel.Width = 200
        Me.arvInvoice.Sidebar.Width = 200
        Me.arvInvoice.Size = New System.Drawing.Size(1211, 551)
        Me.arvInvoice.TabIndex = 0
        '
        'c1tpPosting
        '
        Me.c1tpPosting.Controls.Add(Me.pnlSplitValues)
        Me.c1tpPosting.Controls.Add(Me.pnlPostings)
        Me.c1tpPosting.Controls.Add(Me.pnlPosingsRVHeading)
        Me.c1tpPosting.Location = New System.Drawing.Point(1, 29)
        Me.c1tpPosting.Name = "c1tpPosting"
        Me.c1tpPosting.Size = New System.Drawing.Size(1214, 650)
        Me.c1tpPosting.TabBackColor = System.Drawing.SystemColors.Control
        Me.c1tpPosting.TabForeColor = System.Drawing.SystemColors.ControlText
        Me.c1tpPosting.TabIndex = 4
        Me.c1tpPosting.TabStop = False
        Me.c1tpPosting.Text = "Invoice Posting"
        '
        'pnlSplitValues
        '
        Me.pnlSplitValues.Controls.Add(Me.tjnumSplitAdded)
        Me.pnlSplitValues.Controls.Add(Me.tjnumSplitCurrent)
        Me.pnlSplitValues.Controls.Add(Me.lblSplitAdded)
        Me.pnlSplitValues.Controls.Add(Me.lblSplitOriginal)
        Me.pnlSplitValues.Controls.Add(Me.btnSplitOK)
        Me.pnlSplitValues.Controls.Add(Me.btnSplitCancel)
        Me.pnlSplitValues.Controls.Add(Me.tjlnSplitRight)
        Me.pnlSplitValues.Controls.Add(Me.tjlnSplitLeft)
        Me.pnlSplitValues.Controls.Add(Me.tjlnSplitBase)
        Me.pnlSplitValues.Controls.Add(Me.tjlnSplitTop)
        Me.pnlSplitValues.Location = New System.Drawing.Point(489, 500)
        Me.pnlSplitValues.Name = "pnlSplitValues"
        Me.pnlSplitValues.Size = New System.Drawing.Size(400, 78)
        Me.pnlSplitValues.TabIndex = 2
        Me.pnlSplitValues.Visible = False
        '
        'tjnumSplitAdded
        '
        Me.tjnumSplitAdded.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjnumSplitAdded.CustomFormat = "###############0.00;(###############0.00)"
        Me.tjnumSplitAdded.DataBinding = CType(resources.GetObject("tjnumSplitAdded.DataBinding"), Object)
        Me.tjnumSplitAdded.DataLength = 18
        Me.tjnumSplitAdded.DataType = GetType(Decimal)
        Me.tjnumSplitAdded.DecimalPlaces = 2
        Me.tjnumSplitAdded.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjnumSplitAdded.Location = New System.Drawing.Point(192, 44)
        Me.tjnumSplitAdded.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjnumSplitAdded.Maximum = 0R
        Me.tjnumSplitAdded.MaxLength = 32767
        Me.tjnumSplitAdded.Minimum = 0R
        Me.tjnumSplitAdded.Name = "tjnumSplitAdded"
        Me.tjnumSplitAdded.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjnumSplitAdded.ReadOnly = True
        Me.tjnumSplitAdded.Size = New System.Drawing.Size(93, 22)
        Me.tjnumSplitAdded.TabIndex = 1
        Me.tjnumSplitAdded.TabStop = False
        Me.tjnumSplitAdded.Value = CType(resources.GetObject("tjnumSplitAdded.Value"), Object)
        '
        'tjnumSplitCurrent
        '
        Me.tjnumSplitCurrent.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjnumSplitCurrent.CustomFormat = "#######0.00;(#######0.00)"
        Me.tjnumSplitCurrent.DataBinding = CType(resources.GetObject("tjnumSplitCurrent.DataBinding"), Object)
        Me.tjnumSplitCurrent.DataLength = 10
        Me.tjnumSplitCurrent.DataType = GetType(Decimal)
        Me.tjnumSplitCurrent.DecimalPlaces = 2
        Me.tjnumSplitCurrent.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjnumSplitCurrent.Location = New System.Drawing.Point(192, 12)
        Me.tjnumSplitCurrent.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjnumSplitCurrent.Maximum = 0R
        Me.tjnumSplitCurrent.MaxLength = 32767
        Me.tjnumSplitCurrent.Minimum = 0R
        Me.tjnumSplitCurrent.Name = "tjnumSplitCurrent"
        Me.tjnumSplitCurrent.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjnumSplitCurrent.ReadOnly = False
        Me.tjnumSplitCurrent.Size = New System.Drawing.Size(93, 22)
        Me.tjnumSplitCurrent.TabIndex = 11
        Me.tjnumSplitCurrent.Value = CType(resources.GetObject("tjnumSplitCurrent.Value"), Object)
        '
        'lblSplitAdded
        '
        Me.lblSplitAdded.Location = New System.Drawing.Point(8, 46)
        Me.lblSplitAdded.Name = "lblSplitAdded"
        Me.lblSplitAdded.Size = New System.Drawing.Size(181, 23)
        Me.lblSplitAdded.TabIndex = 365
        Me.lblSplitAdded.Text = "and"
        Me.lblSplitAdded.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSplitOriginal
        '
        Me.lblSplitOriginal.Location = New System.Drawing.Point(8, 14)
        Me.lblSplitOriginal.Name = "lblSplitOriginal"
        Me.lblSplitOriginal.Size = New System.Drawing.Size(181, 23)
        Me.lblSplitOriginal.TabIndex = 364
        Me.lblSplitOriginal.Text = "Split GBP 100,000,000.00 Into:"
        Me.lblSplitOriginal.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btnSplitOK
        '
        Me.btnSplitOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSplitOK.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnSplitOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSplitOK.Location = New System.Drawing.Point(296, 12)
        Me.btnSplitOK.Name = "btnSplitOK"
        Me.btnSplitOK.Size = New System.Drawing.Size(89, 25)
        Me.btnSplitOK.TabIndex = 12
        Me.btnSplitOK.Text = "OK"
        Me.btnSplitOK.UseVisualStyleBackColor = True
        '
        'btnSplitCancel
        '
        Me.btnSplitCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSplitCancel.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnSplitCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSplitCancel.Location = New System.Drawing.Point(296, 42)
        Me.btnSplitCancel.Name = "btnSplitCancel"
        Me.btnSplitCancel.Size = New System.Drawing.Size(89, 25)
        Me.btnSplitCancel.TabIndex = 13
        Me.btnSplitCancel.Text = "Cancel"
        Me.btnSplitCancel.UseVisualStyleBackColor = True
        '
        'tjlnSplitRight
        '
        Me.tjlnSplitRight.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tjlnSplitRight.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tjlnSplitRight.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnSplitRight.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnSplitRight.FlatLineSize = 4
        Me.tjlnSplitRight.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnSplitRight.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.TJ_LINESTYLE_DISABLED_DARK_LIGHT_VERTICAL
        Me.tjlnSplitRight.Location = New System.Drawing.Point(398, -1)
        Me.tjlnSplitRight.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tjlnSplitRight.Name = "tjlnSplitRight"
        Me.tjlnSplitRight.Size = New System.Drawing.Size(2, 78)
        Me.tjlnSplitRight.TabIndex = 359
        Me.tjlnSplitRight.TabStop = False
        '
        'tjlnSplitLeft
        '
        Me.tjlnSplitLeft.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tjlnSplitLeft.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tjlnSplitLeft.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnSplitLeft.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnSplitLeft.FlatLineSize = 4
        Me.tjlnSplitLeft.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnSplitLeft.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.TJ_LINESTYLE_DISABLED_DARK_LIGHT_VERTICAL
        Me.tjlnSplitLeft.Location = New System.Drawing.Point(0, -1)
        Me.tjlnSplitLeft.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tjlnSplitLeft.Name = "tjlnSplitLeft"
        Me.tjlnSplitLeft.Size = New System.Drawing.Size(2, 78)
        Me.tjlnSplitLeft.TabIndex = 358
        Me.tjlnSplitLeft.TabStop = False
        '
        'tjlnSplitBase
        '
        Me.tjlnSplitBase.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tjlnSplitBase.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tjlnSplitBase.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnSplitBase.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnSplitBase.FlatLineSize = 3
        Me.tjlnSplitBase.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnSplitBase.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.TJ_LINESTYLE_DARK_LIGHT_HORIZONTAL
        Me.tjlnSplitBase.Location = New System.Drawing.Point(0, 75)
        Me.tjlnSplitBase.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tjlnSplitBase.Name = "tjlnSplitBase"
        Me.tjlnSplitBase.Size = New System.Drawing.Size(400, 3)
        Me.tjlnSplitBase.TabIndex = 357
        Me.tjlnSplitBase.TabStop = False
        '
        'tjlnSplitTop
        '
        Me.tjlnSplitTop.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tjlnSplitTop.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tjlnSplitTop.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnSplitTop.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnSplitTop.FlatLineSize = 4
        Me.tjlnSplitTop.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnSplitTop.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.TJ_LINESTYLE_DARK_LIGHT_HORIZONTAL
        Me.tjlnSplitTop.Location = New System.Drawing.Point(0, 0)
        Me.tjlnSplitTop.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tjlnSplitTop.Name = "tjlnSplitTop"
        Me.tjlnSplitTop.Size = New System.Drawing.Size(400, 2)
        Me.tjlnSplitTop.TabIndex = 356
        Me.tjlnSplitTop.TabStop = False
        '
        'pnlPostings
        '
        Me.pnlPostings.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlPostings.Controls.Add(Me.tjlnPosGridTop)
        Me.pnlPostings.Controls.Add(Me.tjlnPosGridBase)
        Me.pnlPostings.Controls.Add(Me.fgPosting)
        Me.pnlPostings.Controls.Add(Me.btnPostingRefresh)
        Me.pnlPostings.Controls.Add(Me.btnPostingReset)
        Me.pnlPostings.Controls.Add(Me.btnPostingMerge)
        Me.pnlPostings.Controls.Add(Me.btnPostingSplit)
        Me.pnlPostings.Location = New System.Drawing.Point(0, 113)
        Me.pnlPostings.Name = "pnlPostings"
        Me.pnlPostings.Size = New System.Drawing.Size(1212, 488)
        Me.pnlPostings.TabIndex = 0
        '
        'tjlnPosGridTop
        '
        Me.tjlnPosGridTop.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tjlnPosGridTop.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnPosGridTop.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnPosGridTop.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnPosGridTop.FlatLineSize = 1
        Me.tjlnPosGridTop.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnPosGridTop.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.TJ_LINESTYLE_DARK_LIGHT_HORIZONTAL
        Me.tjlnPosGridTop.Location = New System.Drawing.Point(-1, 37)
        Me.tjlnPosGridTop.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tjlnPosGridTop.Name = "tjlnPosGridTop"
        Me.tjlnPosGridTop.Size = New System.Drawing.Size(1214, 1)
        Me.tjlnPosGridTop.TabIndex = 329
        Me.tjlnPosGridTop.TabStop = False
        '
        'tjlnPosGridBase
        '
        Me.tjlnPosGridBase.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tjlnPosGridBase.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnPosGridBase.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnPosGridBase.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnPosGridBase.FlatLineSize = 1
        Me.tjlnPosGridBase.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnPosGridBase.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.TJ_LINESTYLE_DARK_LIGHT_HORIZONTAL
        Me.tjlnPosGridBase.Location = New System.Drawing.Point(0, 487)
        Me.tjlnPosGridBase.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tjlnPosGridBase.Name = "tjlnPosGridBase"
        Me.tjlnPosGridBase.Size = New System.Drawing.Size(1214, 1)
        Me.tjlnPosGridBase.TabIndex = 328
        Me.tjlnPosGridBase.TabStop = False
        '
        'fgPosting
        '
        Me.fgPosting.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgPosting.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Nodes
        Me.fgPosting.AllowMergingFixed = C1.Win.C1FlexGrid.AllowMergingEnum.Nodes
        Me.fgPosting.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgPosting.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fgPosting.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.fgPosting.ColumnInfo = "2,0,0,0,0,120,Columns:"
        Me.fgPosting.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.fgPosting.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.fgPosting.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fgPosting.Location = New System.Drawing.Point(0, 38)
        Me.fgPosting.Name = "fgPosting"
        Me.fgPosting.Rows.Count = 2
        Me.fgPosting.Rows.DefaultSize = 24
        Me.fgPosting.Rows.Fixed = 2
        Me.fgPosting.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.fgPosting.Size = New System.Drawing.Size(1213, 449)
        Me.fgPosting.StyleInfo = resources.GetString("fgPosting.StyleInfo")
        Me.fgPosting.TabIndex = 6
        '
        'btnPostingRefresh
        '
        Me.btnPostingRefresh.BackColor = System.Drawing.SystemColors.Control
        Me.btnPostingRefresh.FlatAppearance.BorderSize = 0
        Me.btnPostingRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPostingRefresh.Image = My.Resources.Resources.Refresh_Icon
        Me.btnPostingRefresh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPostingRefresh.Location = New System.Drawing.Point(955, 6)
        Me.btnPostingRefresh.Name = "btnPostingRefresh"
        Me.btnPostingRefresh.Size = New System.Drawing.Size(115, 27)
        Me.btnPostingRefresh.TabIndex = 10
        Me.btnPostingRefresh.Text = "Refresh"
        Me.btnPostingRefresh.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPostingRefresh.UseVisualStyleBackColor = False
        Me.btnPostingRefresh.Visible = False
        '
        'btnPostingReset
        '
        Me.btnPostingReset.BackColor = System.Drawing.SystemColors.Control
        Me.btnPostingReset.FlatAppearance.BorderSize = 0
        Me.btnPostingReset.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPostingReset.Image = My.Resources.Resources.Reset_Icon
        Me.btnPostingReset.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPostingReset.Location = New System.Drawing.Point(262, 6)
        Me.btnPostingReset.Name = "btnPostingReset"
        Me.btnPostingReset.Size = New System.Drawing.Size(115, 27)
        Me.btnPostingReset.TabIndex = 9
        Me.btnPostingReset.Text = "&Reset All"
        Me.btnPostingReset.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPostingReset.UseVisualStyleBackColor = False
        '
        'btnPostingMerge
        '
        Me.btnPostingMerge.BackColor = System.Drawing.SystemColors.Control
        Me.btnPostingMerge.FlatAppearance.BorderSize = 0
        Me.btnPostingMerge.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPostingMerge.Image = My.Resources.Resources.Compress_Icon
        Me.btnPostingMerge.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPostingMerge.Location = New System.Drawing.Point(141, 6)
        Me.btnPostingMerge.Name = "btnPostingMerge"
        Me.btnPostingMerge.Size = New System.Drawing.Size(115, 27)
        Me.btnPostingMerge.TabIndex = 8
        Me.btnPostingMerge.Text = "&Merge Lines"
        Me.btnPostingMerge.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPostingMerge.UseVisualStyleBackColor = False
        '
        'btnPostingSplit
        '
        Me.btnPostingSplit.BackColor = System.Drawing.SystemColors.Control
        Me.btnPostingSplit.FlatAppearance.BorderSize = 0
        Me.btnPostingSplit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPostingSplit.Image = My.Resources.Resources.Split_Icon
        Me.btnPostingSplit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPostingSplit.Location = New System.Drawing.Point(20, 6)
        Me.btnPostingSplit.Name = "btnPostingSplit"
        Me.btnPostingSplit.Size = New System.Drawing.Size(115, 27)
        Me.btnPostingSplit.TabIndex = 7
        Me.btnPostingSplit.Text = "&Split Line"
        Me.btnPostingSplit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPostingSplit.UseVisualStyleBackColor = False
        '
        'pnlPosingsRVHeading
        '
        Me.pnlPosingsRVHeading.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlPosingsRVHeading.Controls.Add(Me.tjtxtPosBookText)
        Me.pnlPosingsRVHeading.Controls.Add(Me.tjnumDiscPerc)
        Me.pnlPosingsRVHeading.Controls.Add(Me.tjnumDiscount)
        Me.pnlPosingsRVHeading.Controls.Add(Me.tjlnPosRVHderBase)
        Me.pnlPosingsRVHeading.Controls.Add(Me.tjdatDueDate)
        Me.pnlPosingsRVHeading.Controls.Add(Me.lblPosDueDate)
        Me.pnlPosingsRVHeading.Controls.Add(Me.tjdatDiscDate)
        Me.pnlPosingsRVHeading.Controls.Add(Me.pnlPostingsTop)
        Me.pnlPosingsRVHeading.Controls.Add(Me.lblPosDiscDate)
        Me.pnlPosingsRVHeading.Controls.Add(Me.lblPosDiscAmount)
        Me.pnlPosingsRVHeading.Controls.Add(Me.tjlblPosAccount)
        Me.pnlPosingsRVHeading.Controls.Add(Me.lblPosDisc)
        Me.pnlPosingsRVHeading.Controls.Add(Me.lblPosBookText)
        Me.pnlPosingsRVHeading.Controls.Add(Me.lblPosAccount)
        Me.pnlPosingsRVHeading.Location = New System.Drawing.Point(0, 50)
        Me.pnlPosingsRVHeading.Name = "pnlPosingsRVHeading"
        Me.pnlPosingsRVHeading.Size = New System.Drawing.Size(1213, 63)
        Me.pnlPosingsRVHeading.TabIndex = 1
        '
        'tjtxtPosBookText
        '
        Me.tjtxtPosBookText.AcceptsReturn = False
        Me.tjtxtPosBookText.AllowPopup = False
        Me.tjtxtPosBookText.AllowSpaces = False
        Me.tjtxtPosBookText.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtPosBookText.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtPosBookText.DataBinding = ""
        Me.tjtxtPosBookText.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtPosBookText.IsAssetNo = False
        Me.tjtxtPosBookText.IsPassword = False
        Me.tjtxtPosBookText.Location = New System.Drawing.Point(224, 28)
        Me.tjtxtPosBookText.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtPosBookText.MaxLength = 12
        Me.tjtxtPosBookText.Name = "tjtxtPosBookText"
        Me.tjtxtPosBookText.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtPosBookText.ReadOnly = False
        Me.tjtxtPosBookText.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtPosBookText.Size = New System.Drawing.Size(109, 22)
        Me.tjtxtPosBookText.TabIndex = 0
        Me.tjtxtPosBookText.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtPosBookText.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtPosBookText.TJLabelControl = Nothing
        Me.tjtxtPosBookText.ValueIsNumeric = False
        '
        'tjnumDiscPerc
        '
        Me.tjnumDiscPerc.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjnumDiscPerc.CustomFormat = "###0.00;(###0.00)"
        Me.tjnumDiscPerc.DataBinding = CType(resources.GetObject("tjnumDiscPerc.DataBinding"), Object)
        Me.tjnumDiscPerc.DataLength = 6
        Me.tjnumDiscPerc.DataType = GetType(Decimal)
        Me.tjnumDiscPerc.DecimalPlaces = 2
        Me.tjnumDiscPerc.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjnumDiscPerc.Location = New System.Drawing.Point(352, 28)
        Me.tjnumDiscPerc.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjnumDiscPerc.Maximum = 0R
        Me.tjnumDiscPerc.MaxLength = 32767
        Me.tjnumDiscPerc.Minimum = 0R
        Me.tjnumDiscPerc.Name = "tjnumDiscPerc"
        Me.tjnumDiscPerc.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjnumDiscPerc.ReadOnly = False
        Me.tjnumDiscPerc.Size = New System.Drawing.Size(49, 22)
        Me.tjnumDiscPerc.TabIndex = 1
        Me.tjnumDiscPerc.Value = CType(resources.GetObject("tjnumDiscPerc.Value"), Object)
        '
        'tjnumDiscount
        '
        Me.tjnumDiscount.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjnumDiscount.CustomFormat = "###############0.00;(###############0.00)"
        Me.tjnumDiscount.DataBinding = CType(resources.GetObject("tjnumDiscount.DataBinding"), Object)
        Me.tjnumDiscount.DataLength = 18
        Me.tjnumDiscount.DataType = GetType(Decimal)
        Me.tjnumDiscount.DecimalPlaces = 2
        Me.tjnumDiscount.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjnumDiscount.Location = New System.Drawing.Point(416, 28)
        Me.tjnumDiscount.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjnumDiscount.Maximum = 0R
        Me.tjnumDiscount.MaxLength = 32767
        Me.tjnumDiscount.Minimum = 0R
        Me.tjnumDiscount.Name = "tjnumDiscount"
        Me.tjnumDiscount.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjnumDiscount.ReadOnly = False
        Me.tjnumDiscount.Size = New System.Drawing.Size(82, 22)
        Me.tjnumDiscount.TabIndex = 2
        Me.tjnumDiscount.Value = CType(resources.GetObject("tjnumDiscount.Value"), Object)
        '
        'tjlnPosRVHderBase
        '
        Me.tjlnPosRVHderBase.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tjlnPosRVHderBase.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnPosRVHderBase.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnPosRVHderBase.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnPosRVHderBase.FlatLineSize = 1
        Me.tjlnPosRVHderBase.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnPosRVHderBase.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.TJ_LINESTYLE_DARK_LIGHT_HORIZONTAL
        Me.tjlnPosRVHderBase.Location = New System.Drawing.Point(0, 61)
        Me.tjlnPosRVHderBase.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tjlnPosRVHderBase.Name = "tjlnPosRVHderBase"
        Me.tjlnPosRVHderBase.Size = New System.Drawing.Size(1213, 1)
        Me.tjlnPosRVHderBase.TabIndex = 337
        Me.tjlnPosRVHderBase.TabStop = False
        '
        'tjdatDueDate
        '
        Me.tjdatDueDate.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjdatDueDate.DataBinding = CType(resources.GetObject("tjdatDueDate.DataBinding"), Object)
        Me.tjdatDueDate.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjdatDueDate.IncludeCentury = False
        Me.tjdatDueDate.Location = New System.Drawing.Point(616, 28)
        Me.tjdatDueDate.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjdatDueDate.Name = "tjdatDueDate"
        Me.tjdatDueDate.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjdatDueDate.ReadOnly = False
        Me.tjdatDueDate.Size = New System.Drawing.Size(77, 22)
        Me.tjdatDueDate.TabIndex = 4
        Me.tjdatDueDate.Value = CType(resources.GetObject("tjdatDueDate.Value"), Object)
        '
        'lblPosDueDate
        '
        Me.lblPosDueDate.AutoSize = True
        Me.lblPosDueDate.Location = New System.Drawing.Point(616, 8)
        Me.lblPosDueDate.Name = "lblPosDueDate"
        Me.lblPosDueDate.Size = New System.Drawing.Size(65, 17)
        Me.lblPosDueDate.TabIndex = 333
        Me.lblPosDueDate.Text = "Due Date:"
        '
        'tjdatDiscDate
        '
        Me.tjdatDiscDate.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjdatDiscDate.DataBinding = CType(resources.GetObject("tjdatDiscDate.DataBinding"), Object)
        Me.tjdatDiscDate.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjdatDiscDate.IncludeCentury = False
        Me.tjdatDiscDate.Location = New System.Drawing.Point(516, 28)
        Me.tjdatDiscDate.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjdatDiscDate.Name = "tjdatDiscDate"
        Me.tjdatDiscDate.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjdatDiscDate.ReadOnly = False
        Me.tjdatDiscDate.Size = New System.Drawing.Size(77, 22)
        Me.tjdatDiscDate.TabIndex = 3
        Me.tjdatDiscDate.Value = CType(resources.GetObject("tjdatDiscDate.Value"), Object)
        '
        'pnlPostingsTop
        '
        Me.pnlPostingsTop.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlPostingsTop.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.pnlPostingsTop.Location = New System.Drawing.Point(0, 62)
        Me.pnlPostingsTop.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.pnlPostingsTop.Name = "pnlPostingsTop"
        Me.pnlPostingsTop.Size = New System.Drawing.Size(1213, 1)
        Me.pnlPostingsTop.TabIndex = 329
        '
        'lblPosDiscDate
        '
        Me.lblPosDiscDate.AutoSize = True
        Me.lblPosDiscDate.Location = New System.Drawing.Point(516, 8)
        Me.lblPosDiscDate.Name = "lblPosDiscDate"
        Me.lblPosDiscDate.Size = New System.Drawing.Size(92, 17)
        Me.lblPosDiscDate.TabIndex = 0
        Me.lblPosDiscDate.Text = "Discount Date:"
        '
        'lblPosDiscAmount
        '
        Me.lblPosDiscAmount.AutoSize = True
        Me.lblPosDiscAmount.Location = New System.Drawing.Point(416, 8)
        Me.lblPosDiscAmount.Name = "lblPosDiscAmount"
        Me.lblPosDiscAmount.Size = New System.Drawing.Size(88, 17)
        Me.lblPosDiscAmount.TabIndex = 0
        Me.lblPosDiscAmount.Text = "GBP Discount:"
        '
        'tjlblPosAccount
        '
        Me.tjlblPosAccount.FontSize = 9.75!
        Me.tjlblPosAccount.Literal = ""
        Me.tjlblPosAccount.Location = New System.Drawing.Point(8, 31)
        Me.tjlblPosAccount.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjlblPosAccount.Name = "tjlblPosAccount"
        Me.tjlblPosAccount.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblPosAccount.Size = New System.Drawing.Size(197, 18)
        Me.tjlblPosAccount.TabIndex = 1
        Me.tjlblPosAccount.TabStop = False
        Me.tjlblPosAccount.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'lblPosDisc
        '
        Me.lblPosDisc.AutoSize = True
        Me.lblPosDisc.Location = New System.Drawing.Point(352, 8)
        Me.lblPosDisc.Name = "lblPosDisc"
        Me.lblPosDisc.Size = New System.Drawing.Size(53, 17)
        Me.lblPosDisc.TabIndex = 0
        Me.lblPosDisc.Text = "Disc. %:"
        '
        'lblPosBookText
        '
        Me.lblPosBookText.AutoSize = True
        Me.lblPosBookText.Location = New System.Drawing.Point(224, 8)
        Me.lblPosBookText.Name = "lblPosBookText"
        Me.lblPosBookText.Size = New System.Drawing.Size(67, 17)
        Me.lblPosBookText.TabIndex = 0
        Me.lblPosBookText.Text = "Book Text:"
        '
        'lblPosAccount
        '
        Me.lblPosAccount.AutoSize = True
        Me.lblPosAccount.Location = New System.Drawing.Point(8, 8)
        Me.lblPosAccount.Name = "lblPosAccount"
        Me.lblPosAccount.Size = New System.Drawing.Size(57, 17)
        Me.lblPosAccount.TabIndex = 0
        Me.lblPosAccount.Text = "Account:"
        '
        'c1tpRecurringVouchers
        '
        Me.c1tpRecurringVouchers.Controls.Add(Me.pnlPostingsRV)
        Me.c1tpRecurringVouchers.Location = New System.Drawing.Point(1, 29)
        Me.c1tpRecurringVouchers.Name = "c1tpRecurringVouchers"
        Me.c1tpRecurringVouchers.Size = New System.Drawing.Size(1214, 650)
        Me.c1tpRecurringVouchers.TabBackColor = System.Drawing.SystemColors.Control
        Me.c1tpRecurringVouchers.TabForeColor = System.Drawing.SystemColors.ControlText
        Me.c1tpRecurringVouchers.TabIndex = 5
        Me.c1tpRecurringVouchers.TabStop = False
        Me.c1tpRecurringVouchers.Text = "Recurring Vouchers"
        Me.c1tpRecurringVouchers.Visible = False
        '
        'pnlPostingsRV
        '
        Me.pnlPostingsRV.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlPostingsRV.Controls.Add(Me.tjnumOccurrences)
        Me.pnlPostingsRV.Controls.Add(Me.tjnumRVDaynnOfPeriod)
        Me.pnlPostingsRV.Controls.Add(Me.tjlnPosRVHeadBase)
        Me.pnlPostingsRV.Controls.Add(Me.btnCalculate)
        Me.pnlPostingsRV.Controls.Add(Me.optRVDaynnOfPeriod)
        Me.pnlPostingsRV.Controls.Add(Me.optRVLastDayOfPeriod)
        Me.pnlPostingsRV.Controls.Add(Me.tjDatRVFromDate)
        Me.pnlPostingsRV.Controls.Add(Me.lblCurrentOccurrences)
        Me.pnlPostingsRV.Controls.Add(Me.lblRVFrequency)
        Me.pnlPostingsRV.Controls.Add(Me.lblOccurences)
        Me.pnlPostingsRV.Controls.Add(Me.lnlRVFromDate)
        Me.pnlPostingsRV.Controls.Add(Me.lblRRRVHeading)
        Me.pnlPostingsRV.Controls.Add(Me.tjlnPosRVGridBase)
        Me.pnlPostingsRV.Controls.Add(Me.tjlnPosRVGridTop)
        Me.pnlPostingsRV.Controls.Add(Me.tjlnPostingRVGridBase)
        Me.pnlPostingsRV.Controls.Add(Me.fgPostingRV)
        Me.pnlPostingsRV.Controls.Add(Me.btnPostingRVRefresh)
        Me.pnlPostingsRV.Controls.Add(Me.btnPostingRVReset)
        Me.pnlPostingsRV.Controls.Add(Me.btnPostingRVMerge)
        Me.pnlPostingsRV.Controls.Add(Me.btnPostingRVSplit)
        Me.pnlPostingsRV.Location = New System.Drawing.Point(0, 113)
        Me.pnlPostingsRV.Name = "pnlPostingsRV"
        Me.pnlPostingsRV.Size = New System.Drawing.Size(1214, 488)
        Me.pnlPostingsRV.TabIndex = 0
        '
        'tjnumOccurrences
        '
        Me.tjnumOccurrences.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjnumOccurrences.CustomFormat = "#0;(#0)"
        Me.tjnumOccurrences.DataBinding = CType(resources.GetObject("tjnumOccurrences.DataBinding"), Object)
        Me.tjnumOccurrences.DataLength = 2
        Me.tjnumOccurrences.DataType = GetType(Decimal)
        Me.tjnumOccurrences.DecimalPlaces = 0
        Me.tjnumOccurrences.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjnumOccurrences.Location = New System.Drawing.Point(372, 52)
        Me.tjnumOccurrences.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjnumOccurrences.Maximum = 99R
        Me.tjnumOccurrences.MaxLength = 32767
        Me.tjnumOccurrences.Minimum = 0R
        Me.tjnumOccurrences.Name = "tjnumOccurrences"
        Me.tjnumOccurrences.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjnumOccurrences.ReadOnly = False
        Me.tjnumOccurrences.Size = New System.Drawing.Size(41, 22)
        Me.tjnumOccurrences.TabIndex = 1
        Me.tjnumOccurrences.Value = CType(resources.GetObject("tjnumOccurrences.Value"), Object)
        '
        'tjnumRVDaynnOfPeriod
        '
        Me.tjnumRVDaynnOfPeriod.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjnumRVDaynnOfPeriod.CustomFormat = "#0;(#0)"
        Me.tjnumRVDaynnOfPeriod.DataBinding = CType(resources.GetObject("tjnumRVDaynnOfPeriod.DataBinding"), Object)
        Me.tjnumRVDaynnOfPeriod.DataLength = 2
        Me.tjnumRVDaynnOfPeriod.DataType = GetType(Decimal)
        Me.tjnumRVDaynnOfPeriod.DecimalPlaces = 0
        Me.tjnumRVDaynnOfPeriod.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjnumRVDaynnOfPeriod.Location = New System.Drawing.Point(644, 76)
        Me.tjnumRVDaynnOfPeriod.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjnumRVDaynnOfPeriod.Maximum = 0R
        Me.tjnumRVDaynnOfPeriod.MaxLength = 32767
        Me.tjnumRVDaynnOfPeriod.Minimum = 0R
        Me.tjnumRVDaynnOfPeriod.Name = "tjnumRVDaynnOfPeriod"
        Me.tjnumRVDaynnOfPeriod.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjnumRVDaynnOfPeriod.ReadOnly = False
        Me.tjnumRVDaynnOfPeriod.Size = New System.Drawing.Size(41, 22)
        Me.tjnumRVDaynnOfPeriod.TabIndex = 4
        Me.tjnumRVDaynnOfPeriod.Value = CType(resources.GetObject("tjnumRVDaynnOfPeriod.Value"), Object)
        '
        'tjlnPosRVHeadBase
        '
        Me.tjlnPosRVHeadBase.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tjlnPosRVHeadBase.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnPosRVHeadBase.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnPosRVHeadBase.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnPosRVHeadBase.FlatLineSize = 1
        Me.tjlnPosRVHeadBase.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnPosRVHeadBase.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.TJ_LINESTYLE_DARK_LIGHT_HORIZONTAL
        Me.tjlnPosRVHeadBase.Location = New System.Drawing.Point(0, 112)
        Me.tjlnPosRVHeadBase.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tjlnPosRVHeadBase.Name = "tjlnPosRVHeadBase"
        Me.tjlnPosRVHeadBase.Size = New System.Drawing.Size(1216, 1)
        Me.tjlnPosRVHeadBase.TabIndex = 363
        Me.tjlnPosRVHeadBase.TabStop = False
        '
        'btnCalculate
        '
        Me.btnCalculate.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnCalculate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCalculate.Location = New System.Drawing.Point(708, 73)
        Me.btnCalculate.Name = "btnCalculate"
        Me.btnCalculate.Size = New System.Drawing.Size(110, 25)
        Me.btnCalculate.TabIndex = 5
        Me.btnCalculate.Text = "neu berechnen"
        Me.btnCalculate.UseVisualStyleBackColor = True
        '
        'optRVDaynnOfPeriod
        '
        Me.optRVDaynnOfPeriod.AutoSize = True
        Me.optRVDaynnOfPeriod.Location = New System.Drawing.Point(480, 80)
        Me.optRVDaynnOfPeriod.Name = "optRVDaynnOfPeriod"
        Me.optRVDaynnOfPeriod.Size = New System.Drawing.Size(124, 21)
        Me.optRVDaynnOfPeriod.TabIndex = 3
        Me.optRVDaynnOfPeriod.Text = "Day nn of Period"
        Me.optRVDaynnOfPeriod.UseVisualStyleBackColor = True
        '
        'optRVLastDayOfPeriod
        '
        Me.optRVLastDayOfPeriod.AutoSize = True
        Me.optRVLastDayOfPeriod.Checked = True
        Me.optRVLastDayOfPeriod.Location = New System.Drawing.Point(480, 54)
        Me.optRVLastDayOfPeriod.Name = "optRVLastDayOfPeriod"
        Me.optRVLastDayOfPeriod.Size = New System.Drawing.Size(133, 21)
        Me.optRVLastDayOfPeriod.TabIndex = 2
        Me.optRVLastDayOfPeriod.TabStop = True
        Me.optRVLastDayOfPeriod.Text = "Last Day of Period"
        Me.optRVLastDayOfPeriod.UseVisualStyleBackColor = True
        '
        'tjDatRVFromDate
        '
        Me.tjDatRVFromDate.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjDatRVFromDate.DataBinding = CType(resources.GetObject("tjDatRVFromDate.DataBinding"), Object)
        Me.tjDatRVFromDate.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjDatRVFromDate.IncludeCentury = False
        Me.tjDatRVFromDate.Location = New System.Drawing.Point(132, 52)
        Me.tjDatRVFromDate.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjDatRVFromDate.Name = "tjDatRVFromDate"
        Me.tjDatRVFromDate.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjDatRVFromDate.ReadOnly = False
        Me.tjDatRVFromDate.Size = New System.Drawing.Size(77, 22)
        Me.tjDatRVFromDate.TabIndex = 0
        Me.tjDatRVFromDate.Value = CType(resources.GetObject("tjDatRVFromDate.Value"), Object)
        '
        'lblCurrentOccurrences
        '
        Me.lblCurrentOccurrences.AutoSize = True
        Me.lblCurrentOccurrences.Location = New System.Drawing.Point(419, 56)
        Me.lblCurrentOccurrences.Name = "lblCurrentOccurrences"
        Me.lblCurrentOccurrences.Size = New System.Drawing.Size(30, 17)
        Me.lblCurrentOccurrences.TabIndex = 332
        Me.lblCurrentOccurrences.Text = "(14)"
        '
        'lblRVFrequency
        '
        Me.lblRVFrequency.AutoSize = True
        Me.lblRVFrequency.Location = New System.Drawing.Point(480, 32)
        Me.lblRVFrequency.Name = "lblRVFrequency"
        Me.lblRVFrequency.Size = New System.Drawing.Size(74, 17)
        Me.lblRVFrequency.TabIndex = 332
        Me.lblRVFrequency.Text = "Book Dates"
        '
        'lblOccurences
        '
        Me.lblOccurences.AutoSize = True
        Me.lblOccurences.Location = New System.Drawing.Point(240, 56)
        Me.lblOccurences.Name = "lblOccurences"
        Me.lblOccurences.Size = New System.Drawing.Size(120, 17)
        Me.lblOccurences.TabIndex = 332
        Me.lblOccurences.Text = "Number of Periods"
        '
        'lnlRVFromDate
        '
        Me.lnlRVFromDate.AutoSize = True
        Me.lnlRVFromDate.Location = New System.Drawing.Point(12, 56)
        Me.lnlRVFromDate.Name = "lnlRVFromDate"
        Me.lnlRVFromDate.Size = New System.Drawing.Size(88, 17)
        Me.lnlRVFromDate.TabIndex = 332
        Me.lnlRVFromDate.Text = "Revenue Start"
        '
        'lblRRRVHeading
        '
        Me.lblRRRVHeading.AutoSize = True
        Me.lblRRRVHeading.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRRRVHeading.Location = New System.Drawing.Point(12, 8)
        Me.lblRRRVHeading.Name = "lblRRRVHeading"
        Me.lblRRRVHeading.Size = New System.Drawing.Size(293, 20)
        Me.lblRRRVHeading.TabIndex = 331
        Me.lblRRRVHeading.Text = "Revenue Recognition Reccurring Voucher"
        '
        'tjlnPosRVGridBase
        '
        Me.tjlnPosRVGridBase.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tjlnPosRVGridBase.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnPosRVGridBase.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnPosRVGridBase.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnPosRVGridBase.FlatLineSize = 1
        Me.tjlnPosRVGridBase.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnPosRVGridBase.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.TJ_LINESTYLE_DARK_LIGHT_HORIZONTAL
        Me.tjlnPosRVGridBase.Location = New System.Drawing.Point(0, 487)
        Me.tjlnPosRVGridBase.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tjlnPosRVGridBase.Name = "tjlnPosRVGridBase"
        Me.tjlnPosRVGridBase.Size = New System.Drawing.Size(1216, 1)
        Me.tjlnPosRVGridBase.TabIndex = 330
        Me.tjlnPosRVGridBase.TabStop = False
        '
        'tjlnPosRVGridTop
        '
        Me.tjlnPosRVGridTop.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tjlnPosRVGridTop.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnPosRVGridTop.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnPosRVGridTop.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnPosRVGridTop.FlatLineSize = 1
        Me.tjlnPosRVGridTop.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnPosRVGridTop.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.TJ_LINESTYLE_DARK_LIGHT_HORIZONTAL
        Me.tjlnPosRVGridTop.Location = New System.Drawing.Point(-1, 149)
        Me.tjlnPosRVGridTop.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tjlnPosRVGridTop.Name = "tjlnPosRVGridTop"
        Me.tjlnPosRVGridTop.Size = New System.Drawing.Size(1216, 1)
        Me.tjlnPosRVGridTop.TabIndex = 329
        Me.tjlnPosRVGridTop.TabStop = False
        '
        'tjlnPostingRVGridBase
        '
        Me.tjlnPostingRVGridBase.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tjlnPostingRVGridBase.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnPostingRVGridBase.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnPostingRVGridBase.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnPostingRVGridBase.FlatLineSize = 1
        Me.tjlnPostingRVGridBase.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnPostingRVGridBase.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.TJ_LINESTYLE_DARK_LIGHT_HORIZONTAL
        Me.tjlnPostingRVGridBase.Location = New System.Drawing.Point(0, 488)
        Me.tjlnPostingRVGridBase.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tjlnPostingRVGridBase.Name = "tjlnPostingRVGridBase"
        Me.tjlnPostingRVGridBase.Size = New System.Drawing.Size(1216, 1)
        Me.tjlnPostingRVGridBase.TabIndex = 328
        Me.tjlnPostingRVGridBase.TabStop = False
        '
        'fgPostingRV
        '
        Me.fgPostingRV.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgPostingRV.AllowEditing = False
        Me.fgPostingRV.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Nodes
        Me.fgPostingRV.AllowMergingFixed = C1.Win.C1FlexGrid.AllowMergingEnum.Nodes
        Me.fgPostingRV.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgPostingRV.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fgPostingRV.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.fgPostingRV.ColumnInfo = "2,0,0,0,0,120,Columns:"
        Me.fgPostingRV.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.fgPostingRV.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fgPostingRV.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fgPostingRV.Location = New System.Drawing.Point(0, 150)
        Me.fgPostingRV.Name = "fgPostingRV"
        Me.fgPostingRV.Rows.Count = 2
        Me.fgPostingRV.Rows.DefaultSize = 24
        Me.fgPostingRV.Rows.Fixed = 2
        Me.fgPostingRV.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgPostingRV.Size = New System.Drawing.Size(1215, 337)
        Me.fgPostingRV.StyleInfo = resources.GetString("fgPostingRV.StyleInfo")
        Me.fgPostingRV.TabIndex = 6
        '
        'btnPostingRVRefresh
        '
        Me.btnPostingRVRefresh.BackColor = System.Drawing.SystemColors.Control
        Me.btnPostingRVRefresh.FlatAppearance.BorderSize = 0
        Me.btnPostingRVRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPostingRVRefresh.Image = My.Resources.Resources.Refresh_Icon
        Me.btnPostingRVRefresh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPostingRVRefresh.Location = New System.Drawing.Point(955, 118)
        Me.btnPostingRVRefresh.Name = "btnPostingRVRefresh"
        Me.btnPostingRVRefresh.Size = New System.Drawing.Size(115, 27)
        Me.btnPostingRVRefresh.TabIndex = 10
        Me.btnPostingRVRefresh.Text = "Refresh"
        Me.btnPostingRVRefresh.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPostingRVRefresh.UseVisualStyleBackColor = False
        Me.btnPostingRVRefresh.Visible = False
        '
        'btnPostingRVReset
        '
        Me.btnPostingRVReset.BackColor = System.Drawing.SystemColors.Control
        Me.btnPostingRVReset.FlatAppearance.BorderSize = 0
        Me.btnPostingRVReset.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPostingRVReset.Image = My.Resources.Resources.Reset_Icon
        Me.btnPostingRVReset.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPostingRVReset.Location = New System.Drawing.Point(262, 118)
        Me.btnPostingRVReset.Name = "btnPostingRVReset"
        Me.btnPostingRVReset.Size = New System.Drawing.Size(115, 27)
        Me.btnPostingRVReset.TabIndex = 9
        Me.btnPostingRVReset.Text = "&Reset All"
        Me.btnPostingRVReset.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPostingRVReset.UseVisualStyleBackColor = False
        '
        'btnPostingRVMerge
        '
        Me.btnPostingRVMerge.BackColor = System.Drawing.SystemColors.Control
        Me.btnPostingRVMerge.FlatAppearance.BorderSize = 0
        Me.btnPostingRVMerge.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPostingRVMerge.Image = My.Resources.Resources.Compress_Icon
        Me.btnPostingRVMerge.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPostingRVMerge.Location = New System.Drawing.Point(141, 118)
        Me.btnPostingRVMerge.Name = "btnPostingRVMerge"
        Me.btnPostingRVMerge.Size = New System.Drawing.Size(115, 27)
        Me.btnPostingRVMerge.TabIndex = 8
        Me.btnPostingRVMerge.Text = "&Merge Lines"
        Me.btnPostingRVMerge.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPostingRVMerge.UseVisualStyleBackColor = False
        '
        'btnPostingRVSplit
        '
        Me.btnPostingRVSplit.BackColor = System.Drawing.SystemColors.Control
        Me.btnPostingRVSplit.FlatAppearance.BorderSize = 0
        Me.btnPostingRVSplit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPostingRVSplit.Image = My.Resources.Resources.Split_Icon
        Me.btnPostingRVSplit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPostingRVSplit.Location = New System.Drawing.Point(20, 118)
        Me.btnPostingRVSplit.Name = "btnPostingRVSplit"
        Me.btnPostingRVSplit.Size = New System.Drawing.Size(115, 27)
        Me.btnPostingRVSplit.TabIndex = 7
        Me.btnPostingRVSplit.Text = "&Split Line"
        Me.btnPostingRVSplit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPostingRVSplit.UseVisualStyleBackColor = False
        '
        'uctjFormHeader
        '
        Me.uctjFormHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uctjFormHeader.BackColor = System.Drawing.SystemColors.Window
        Me.uctjFormHeader.CaptionLeft = "HeaderLeft"
        Me.uctjFormHeader.CaptionRight = "HeaderRight"
        Me.uctjFormHeader.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!)
        Me.uctjFormHeader.HelpButton = False
        Me.uctjFormHeader.Location = New System.Drawing.Point(0, 0)
        Me.uctjFormHeader.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.uctjFormHeader.Name = "uctjFormHeader"
        Me.uctjFormHeader.Size = New System.Drawing.Size(1216, 29)
        Me.uctjFormHeader.TabIndex = 5
        Me.uctjFormHeader.TabStop = False
        '
        'stsInfo
        '
        Me.stsInfo.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.stsInfo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsslAccount, Me.tsslSeparator, Me.tsslFMASession, Me.tsslFMAUser, Me.tsslFMAMenuNo})
        Me.stsInfo.Location = New System.Drawing.Point(0, 710)
        Me.stsInfo.Name = "stsInfo"
        Me.stsInfo.Size = New System.Drawing.Size(1218, 22)
        Me.stsInfo.TabIndex = 109
        '
        'tsslAccount
        '
        Me.tsslAccount.AutoSize = False
        Me.tsslAccount.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.tsslAccount.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.tsslAccount.Name = "tsslAccount"
        Me.tsslAccount.Size = New System.Drawing.Size(200, 17)
        '
        'tsslSeparator
        '
        Me.tsslSeparator.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.tsslSeparator.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.tsslSeparator.Name = "tsslSeparator"
        Me.tsslSeparator.Size = New System.Drawing.Size(991, 17)
        Me.tsslSeparator.Spring = True
        '
        'tsslFMASession
        '
        Me.tsslFMASession.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.tsslFMASession.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.tsslFMASession.Name = "tsslFMASession"
        Me.tsslFMASession.Size = New System.Drawing.Size(4, 17)
        '
        'tsslFMAUser
        '
        Me.tsslFMAUser.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.tsslFMAUser.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.tsslFMAUser.Name = "tsslFMAUser"
        Me.tsslFMAUser.Size = New System.Drawing.Size(4, 17)
        '
        'tsslFMAMenuNo
        '
        Me.tsslFMAMenuNo.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.tsslFMAMenuNo.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.tsslFMAMenuNo.Name = "tsslFMAMenuNo"
        Me.tsslFMAMenuNo.Size = New System.Drawing.Size(4, 17)
        '
        'frmSalesInvNewInvoice
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1218, 732)
        Me.Controls.Add(Me.stsInfo)
        Me.Controls.Add(Me.uctjFormHeader)
        Me.Controls.Add(Me.c1tabInvoice)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MinimumSize = New System.Drawing.Size(900, 750)
        Me.Name = "frmSalesInvNewInvoice"
        Me.Text = "SalesInvNewInvoice"
        CType(Me.c1tabInvoice, System.ComponentModel.ISupportInitialize).EndInit()
        Me.c1tabInvoice.ResumeLayout(False)
        Me.c1tpHeader.ResumeLayout(False)
        Me.pnlNavButtons.ResumeLayout(False)
        Me.pnlInvoiceHeader.ResumeLayout(False)
        Me.pnlInvoiceHeader.PerformLayout()
        Me.pnlFindVoucher.ResumeLayout(False)
        Me.pnlFindVoucher.PerformLayout()
        Me.pnlSummary.ResumeLayout(False)
        Me.pnlSummary.PerformLayout()
        Me.c1tpDetails.ResumeLayout(False)
        Me.pnlDetails.ResumeLayout(False)
        Me.pnlDetails.PerformLayout()
        CType(Me.fgData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.c1tpDocument.ResumeLayout(False)
        Me.pnlDocument.ResumeLayout(False)
        Me.c1tpPosting.ResumeLayout(False)
        Me.pnlSplitValues.ResumeLayout(False)
        Me.pnlPostings.ResumeLayout(False)
        CType(Me.fgPosting, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlPosingsRVHeading.ResumeLayout(False)
        Me.pnlPosingsRVHeading.PerformLayout()
        Me.c1tpRecurringVouchers.ResumeLayout(False)
        Me.pnlPostingsRV.ResumeLayout(False)
        Me.pnlPostingsRV.PerformLayout()
        CType(Me.fgPostingRV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.stsInfo.ResumeLayout(False)
        Me.stsInfo.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
