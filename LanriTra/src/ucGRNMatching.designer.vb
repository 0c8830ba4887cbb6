Partial Class ucGRNMatching
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucGRNMatching))
        Me.fgGRNs = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.fgGRNDetail = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblDetails = New System.Windows.Forms.Label()
        Me.txtApprovePassword = New System.Windows.Forms.TextBox()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.pnlSummary = New System.Windows.Forms.Panel()
        Me.UcTJHelpButton = New TJUI1.ucTJHelpButton()
        Me.lblOutstanding = New System.Windows.Forms.Label()
        Me.lblBookTextText = New System.Windows.Forms.Label()
        Me.lblBookText = New System.Windows.Forms.Label()
        Me.lblBookDateText = New System.Windows.Forms.Label()
        Me.lblBookDate = New System.Windows.Forms.Label()
        Me.lblVoucherDate = New System.Windows.Forms.Label()
        Me.lblVoucherRefText = New System.Windows.Forms.Label()
        Me.lblVoucherText = New System.Windows.Forms.Label()
        Me.lblAccountText = New System.Windows.Forms.Label()
        Me.lblSelectGRNsValue = New System.Windows.Forms.Label()
        Me.lblInvoiceAmount = New System.Windows.Forms.Label()
        Me.lblVoucher = New System.Windows.Forms.Label()
        Me.lblAccount = New System.Windows.Forms.Label()
        Me.lblVoucherRef = New System.Windows.Forms.Label()
        Me.lblVoucherDateText = New System.Windows.Forms.Label()
        Me.lblSelGRNValText = New System.Windows.Forms.Label()
        Me.lblInvoiceAmountText = New System.Windows.Forms.Label()
        Me.lblOutstandingText = New System.Windows.Forms.Label()
        Me.chSelected = New System.Windows.Forms.CheckBox()
        Me.lblPONumber = New System.Windows.Forms.Label()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.txtPONumberSearch = New System.Windows.Forms.TextBox()
        Me.lblApprovePassword = New System.Windows.Forms.Label()
        Me.btnRegisterOnly = New System.Windows.Forms.Button()
        Me.btnInvoiceApproved = New System.Windows.Forms.Button()
        Me.tjlnSummaryBase = New TJUI1.ucTJContlsLine()
        Me.tjlnTopGridTop = New TJUI1.ucTJContlsLine()
        Me.tjlnTopGridBase = New TJUI1.ucTJContlsLine()
        Me.tjlnBottomGridTop = New TJUI1.ucTJContlsLine()
        Me.tjlnBottomGridBase = New TJUI1.ucTJContlsLine()
        Me.pnlInvoiceBreakdown = New System.Windows.Forms.Panel()
        Me.c1NumOtherAmounts = New C1.Win.C1Input.C1NumericEdit()
        Me.lblOK = New System.Windows.Forms.Label()
        Me.lblExpProdCost = New System.Windows.Forms.Label()
        Me.lblProdVar = New System.Windows.Forms.Label()
        Me.lblInvGRNProdCostText = New System.Windows.Forms.Label()
        Me.lblProdVarText = New System.Windows.Forms.Label()
        Me.lblExpProdCostText = New System.Windows.Forms.Label()
        Me.lblInvOtherCharges = New System.Windows.Forms.Label()
        Me.lblInvGRNProdCost = New System.Windows.Forms.Label()
        Me.tjlnScreenBase = New TJUI1.ucTJContlsLine()
        CType(Me.fgGRNs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgGRNDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSummary.SuspendLayout()
        Me.pnlInvoiceBreakdown.SuspendLayout()
        CType(Me.c1NumOtherAmounts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fgGRNs
        '
        Me.fgGRNs.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgGRNs.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.FixedOnly
        Me.fgGRNs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fgGRNs.AutoResize = True
        Me.fgGRNs.AutoSearch = C1.Win.C1FlexGrid.AutoSearchEnum.FromCursor
        Me.fgGRNs.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.fgGRNs.ColumnInfo = "8,0,0,0,0,120,Columns:"
        Me.fgGRNs.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.fgGRNs.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.fgGRNs.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.fgGRNs.Location = New System.Drawing.Point(0, 133)
        Me.fgGRNs.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.fgGRNs.Name = "fgGRNs"
        Me.fgGRNs.Rows.Count = 2
        Me.fgGRNs.Rows.DefaultSize = 24
        Me.fgGRNs.Rows.Fixed = 2
        Me.fgGRNs.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgGRNs.Size = New System.Drawing.Size(1281, 282)
        Me.fgGRNs.StyleInfo = resources.GetString("fgGRNs.StyleInfo")
        Me.fgGRNs.TabIndex = 3
        '
        'fgGRNDetail
        '
        Me.fgGRNDetail.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgGRNDetail.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.FixedOnly
        Me.fgGRNDetail.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgGRNDetail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fgGRNDetail.AutoResize = True
        Me.fgGRNDetail.AutoSearch = C1.Win.C1FlexGrid.AutoSearchEnum.FromCursor
        Me.fgGRNDetail.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.fgGRNDetail.ColumnInfo = "2,0,0,0,0,120,Columns:"
        Me.fgGRNDetail.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Solid
        Me.fgGRNDetail.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.fgGRNDetail.Location = New System.Drawing.Point(0, 447)
        Me.fgGRNDetail.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.fgGRNDetail.Name = "fgGRNDetail"
        Me.fgGRNDetail.Rows.Count = 3
        Me.fgGRNDetail.Rows.DefaultSize = 24
        Me.fgGRNDetail.Rows.Fixed = 2
        Me.fgGRNDetail.Rows.Frozen = 1
        Me.fgGRNDetail.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgGRNDetail.Size = New System.Drawing.Size(1281, 251)
        Me.fgGRNDetail.StyleInfo = resources.GetString("fgGRNDetail.StyleInfo")
        Me.fgGRNDetail.TabIndex = 4
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Location = New System.Drawing.Point(1176, 829)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 25)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'lblDetails
        '
        Me.lblDetails.AutoSize = True
        Me.lblDetails.Location = New System.Drawing.Point(0, 424)
        Me.lblDetails.Name = "lblDetails"
        Me.lblDetails.Size = New System.Drawing.Size(47, 17)
        Me.lblDetails.TabIndex = 54
        Me.lblDetails.Text = "Details"
        '
        'txtApprovePassword
        '
        Me.txtApprovePassword.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtApprovePassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtApprovePassword.Location = New System.Drawing.Point(645, 830)
        Me.txtApprovePassword.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtApprovePassword.Name = "txtApprovePassword"
        Me.txtApprovePassword.Size = New System.Drawing.Size(137, 23)
        Me.txtApprovePassword.TabIndex = 6
        Me.txtApprovePassword.UseSystemPasswordChar = True
        Me.txtApprovePassword.Visible = False
        '
        'btnExport
        '
        Me.btnExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnExport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExport.Location = New System.Drawing.Point(14, 828)
        Me.btnExport.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(105, 25)
        Me.btnExport.TabIndex = 10
        Me.btnExport.Text = "Export"
        Me.btnExport.UseVisualStyleBackColor = True
        '
        'pnlSummary
        '
        Me.pnlSummary.BackColor = System.Drawing.Color.White
        Me.pnlSummary.Controls.Add(Me.UcTJHelpButton)
        Me.pnlSummary.Controls.Add(Me.lblOutstanding)
        Me.pnlSummary.Controls.Add(Me.lblBookTextText)
        Me.pnlSummary.Controls.Add(Me.lblBookText)
        Me.pnlSummary.Controls.Add(Me.lblBookDateText)
        Me.pnlSummary.Controls.Add(Me.lblBookDate)
        Me.pnlSummary.Controls.Add(Me.lblVoucherDate)
        Me.pnlSummary.Controls.Add(Me.lblVoucherRefText)
        Me.pnlSummary.Controls.Add(Me.lblVoucherText)
        Me.pnlSummary.Controls.Add(Me.lblAccountText)
        Me.pnlSummary.Controls.Add(Me.lblSelectGRNsValue)
        Me.pnlSummary.Controls.Add(Me.lblInvoiceAmount)
        Me.pnlSummary.Controls.Add(Me.lblVoucher)
        Me.pnlSummary.Controls.Add(Me.lblAccount)
        Me.pnlSummary.Controls.Add(Me.lblVoucherRef)
        Me.pnlSummary.Controls.Add(Me.lblVoucherDateText)
        Me.pnlSummary.Controls.Add(Me.lblSelGRNValText)
        Me.pnlSummary.Controls.Add(Me.lblInvoiceAmountText)
        Me.pnlSummary.Controls.Add(Me.lblOutstandingText)
        Me.pnlSummary.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSummary.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.pnlSummary.Location = New System.Drawing.Point(0, 0)
        Me.pnlSummary.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.pnlSummary.Name = "pnlSummary"
        Me.pnlSummary.Size = New System.Drawing.Size(1283, 86)
        Me.pnlSummary.TabIndex = 62
        '
        'UcTJHelpButton
        '
        Me.UcTJHelpButton.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UcTJHelpButton.Location = New System.Drawing.Point(1255, 1)
        Me.UcTJHelpButton.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.UcTJHelpButton.Name = "UcTJHelpButton"
        Me.UcTJHelpButton.Size = New System.Drawing.Size(25, 25)
        Me.UcTJHelpButton.TabIndex = 91
        '
        'lblOutstanding
        '
        Me.lblOutstanding.AutoSize = True
        Me.lblOutstanding.Location = New System.Drawing.Point(812, 34)
        Me.lblOutstanding.Name = "lblOutstanding"
        Me.lblOutstanding.Size = New System.Drawing.Size(93, 17)
        Me.lblOutstanding.TabIndex = 89
        Me.lblOutstanding.Text = "Difference +/-:"
        '
        'lblBookTextText
        '
        Me.lblBookTextText.AutoSize = True
        Me.lblBookTextText.Location = New System.Drawing.Point(231, 58)
        Me.lblBookTextText.Name = "lblBookTextText"
        Me.lblBookTextText.Size = New System.Drawing.Size(97, 17)
        Me.lblBookTextText.TabIndex = 88
        Me.lblBookTextText.Text = "lblBookTextText"
        '
        'lblBookText
        '
        Me.lblBookText.AutoSize = True
        Me.lblBookText.Location = New System.Drawing.Point(161, 58)
        Me.lblBookText.Name = "lblBookText"
        Me.lblBookText.Size = New System.Drawing.Size(67, 17)
        Me.lblBookText.TabIndex = 87
        Me.lblBookText.Text = "Book Text:"
        '
        'lblBookDateText
        '
        Me.lblBookDateText.AutoSize = True
        Me.lblBookDateText.Location = New System.Drawing.Point(98, 58)
        Me.lblBookDateText.Name = "lblBookDateText"
        Me.lblBookDateText.Size = New System.Drawing.Size(101, 17)
        Me.lblBookDateText.TabIndex = 86
        Me.lblBookDateText.Text = "lblBookDateText"
        '
        'lblBookDate
        '
        Me.lblBookDate.AutoSize = True
        Me.lblBookDate.Location = New System.Drawing.Point(7, 58)
        Me.lblBookDate.Name = "lblBookDate"
        Me.lblBookDate.Size = New System.Drawing.Size(71, 17)
        Me.lblBookDate.TabIndex = 84
        Me.lblBookDate.Text = "Book Date:"
        '
        'lblVoucherDate
        '
        Me.lblVoucherDate.AutoSize = True
        Me.lblVoucherDate.Location = New System.Drawing.Point(7, 33)
        Me.lblVoucherDate.Name = "lblVoucherDate"
        Me.lblVoucherDate.Size = New System.Drawing.Size(89, 17)
        Me.lblVoucherDate.TabIndex = 83
        Me.lblVoucherDate.Text = "Voucher Date:"
        '
        'lblVoucherRefText
        '
        Me.lblVoucherRefText.AutoSize = True
        Me.lblVoucherRefText.Location = New System.Drawing.Point(406, 58)
        Me.lblVoucherRefText.Name = "lblVoucherRefText"
        Me.lblVoucherRefText.Size = New System.Drawing.Size(111, 17)
        Me.lblVoucherRefText.TabIndex = 78
        Me.lblVoucherRefText.Text = "lblVoucherRefText"
        '
        'lblVoucherText
        '
        Me.lblVoucherText.AutoSize = True
        Me.lblVoucherText.Location = New System.Drawing.Point(231, 33)
        Me.lblVoucherText.Name = "lblVoucherText"
        Me.lblVoucherText.Size = New System.Drawing.Size(92, 17)
        Me.lblVoucherText.TabIndex = 77
        Me.lblVoucherText.Text = "lblVoucherText"
        '
        'lblAccountText
        '
        Me.lblAccountText.AutoSize = True
        Me.lblAccountText.Location = New System.Drawing.Point(98, 8)
        Me.lblAccountText.Name = "lblAccountText"
        Me.lblAccountText.Size = New System.Drawing.Size(91, 17)
        Me.lblAccountText.TabIndex = 76
        Me.lblAccountText.Text = "lblAccountText"
        '
        'lblSelectGRNsValue
        '
        Me.lblSelectGRNsValue.AutoSize = True
        Me.lblSelectGRNsValue.Location = New System.Drawing.Point(595, 33)
        Me.lblSelectGRNsValue.Name = "lblSelectGRNsValue"
        Me.lblSelectGRNsValue.Size = New System.Drawing.Size(132, 17)
        Me.lblSelectGRNsValue.TabIndex = 75
        Me.lblSelectGRNsValue.Text = "Selected GRNs Value:"
        '
        'lblInvoiceAmount
        '
        Me.lblInvoiceAmount.AutoSize = True
        Me.lblInvoiceAmount.Location = New System.Drawing.Point(595, 8)
        Me.lblInvoiceAmount.Name = "lblInvoiceAmount"
        Me.lblInvoiceAmount.Size = New System.Drawing.Size(103, 17)
        Me.lblInvoiceAmount.TabIndex = 74
        Me.lblInvoiceAmount.Text = "Invoice Net GBP:"
        '
        'lblVoucher
        '
        Me.lblVoucher.AutoSize = True
        Me.lblVoucher.Location = New System.Drawing.Point(161, 33)
        Me.lblVoucher.Name = "lblVoucher"
        Me.lblVoucher.Size = New System.Drawing.Size(58, 17)
        Me.lblVoucher.TabIndex = 73
        Me.lblVoucher.Text = "Voucher:"
        Me.lblVoucher.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblAccount
        '
        Me.lblAccount.AutoSize = True
        Me.lblAccount.Location = New System.Drawing.Point(7, 8)
        Me.lblAccount.Name = "lblAccount"
        Me.lblAccount.Size = New System.Drawing.Size(57, 17)
        Me.lblAccount.TabIndex = 71
        Me.lblAccount.Text = "Account:"
        '
        'lblVoucherRef
        '
        Me.lblVoucherRef.AutoSize = True
        Me.lblVoucherRef.Location = New System.Drawing.Point(336, 58)
        Me.lblVoucherRef.Name = "lblVoucherRef"
        Me.lblVoucherRef.Size = New System.Drawing.Size(69, 17)
        Me.lblVoucherRef.TabIndex = 72
        Me.lblVoucherRef.Text = "Reference."
        '
        'lblVoucherDateText
        '
        Me.lblVoucherDateText.AutoSize = True
        Me.lblVoucherDateText.Location = New System.Drawing.Point(98, 33)
        Me.lblVoucherDateText.Name = "lblVoucherDateText"
        Me.lblVoucherDateText.Size = New System.Drawing.Size(119, 17)
        Me.lblVoucherDateText.TabIndex = 85
        Me.lblVoucherDateText.Text = "lblVoucherDateText"
        '
        'lblSelGRNValText
        '
        Me.lblSelGRNValText.Location = New System.Drawing.Point(672, 33)
        Me.lblSelGRNValText.Name = "lblSelGRNValText"
        Me.lblSelGRNValText.Size = New System.Drawing.Size(128, 17)
        Me.lblSelGRNValText.TabIndex = 80
        Me.lblSelGRNValText.Text = "lblSelGRNValText"
        Me.lblSelGRNValText.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblInvoiceAmountText
        '
        Me.lblInvoiceAmountText.Location = New System.Drawing.Point(672, 8)
        Me.lblInvoiceAmountText.Name = "lblInvoiceAmountText"
        Me.lblInvoiceAmountText.Size = New System.Drawing.Size(128, 17)
        Me.lblInvoiceAmountText.TabIndex = 79
        Me.lblInvoiceAmountText.Text = "lblInvoiceAmountText"
        Me.lblInvoiceAmountText.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblOutstandingText
        '
        Me.lblOutstandingText.Location = New System.Drawing.Point(854, 34)
        Me.lblOutstandingText.Name = "lblOutstandingText"
        Me.lblOutstandingText.Size = New System.Drawing.Size(107, 17)
        Me.lblOutstandingText.TabIndex = 90
        Me.lblOutstandingText.Text = "lblOutstandingText"
        Me.lblOutstandingText.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chSelected
        '
        Me.chSelected.AutoSize = True
        Me.chSelected.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chSelected.Location = New System.Drawing.Point(308, 99)
        Me.chSelected.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chSelected.Name = "chSelected"
        Me.chSelected.Size = New System.Drawing.Size(111, 21)
        Me.chSelected.TabIndex = 2
        Me.chSelected.Text = "Show Selected"
        Me.chSelected.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chSelected.UseVisualStyleBackColor = True
        '
        'lblPONumber
        '
        Me.lblPONumber.AutoSize = True
        Me.lblPONumber.Location = New System.Drawing.Point(14, 102)
        Me.lblPONumber.Name = "lblPONumber"
        Me.lblPONumber.Size = New System.Drawing.Size(80, 17)
        Me.lblPONumber.TabIndex = 74
        Me.lblPONumber.Text = "PO Number:"
        '
        'btnSearch
        '
        Me.btnSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSearch.Location = New System.Drawing.Point(182, 95)
        Me.btnSearch.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(90, 25)
        Me.btnSearch.TabIndex = 1
        Me.btnSearch.Text = "Search"
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'txtPONumberSearch
        '
        Me.txtPONumberSearch.Location = New System.Drawing.Point(98, 97)
        Me.txtPONumberSearch.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtPONumberSearch.MaxLength = 8
        Me.txtPONumberSearch.Name = "txtPONumberSearch"
        Me.txtPONumberSearch.Size = New System.Drawing.Size(69, 25)
        Me.txtPONumberSearch.TabIndex = 0
        '
        'lblApprovePassword
        '
        Me.lblApprovePassword.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblApprovePassword.AutoSize = True
        Me.lblApprovePassword.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblApprovePassword.ForeColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblApprovePassword.Location = New System.Drawing.Point(496, 833)
        Me.lblApprovePassword.Name = "lblApprovePassword"
        Me.lblApprovePassword.Size = New System.Drawing.Size(128, 17)
        Me.lblApprovePassword.TabIndex = 77
        Me.lblApprovePassword.Text = "Approval Password:"
        Me.lblApprovePassword.Visible = False
        '
        'btnRegisterOnly
        '
        Me.btnRegisterOnly.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRegisterOnly.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRegisterOnly.Location = New System.Drawing.Point(848, 829)
        Me.btnRegisterOnly.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnRegisterOnly.Name = "btnRegisterOnly"
        Me.btnRegisterOnly.Size = New System.Drawing.Size(152, 25)
        Me.btnRegisterOnly.TabIndex = 7
        Me.btnRegisterOnly.Text = "Register Only"
        Me.btnRegisterOnly.UseVisualStyleBackColor = True
        '
        'btnInvoiceApproved
        '
        Me.btnInvoiceApproved.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnInvoiceApproved.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnInvoiceApproved.Location = New System.Drawing.Point(1012, 829)
        Me.btnInvoiceApproved.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnInvoiceApproved.Name = "btnInvoiceApproved"
        Me.btnInvoiceApproved.Size = New System.Drawing.Size(152, 25)
        Me.btnInvoiceApproved.TabIndex = 8
        Me.btnInvoiceApproved.Text = "Invoice Approved"
        Me.btnInvoiceApproved.UseVisualStyleBackColor = True
        '
        'tjlnSummaryBase
        '
        Me.tjlnSummaryBase.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tjlnSummaryBase.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnSummaryBase.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnSummaryBase.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnSummaryBase.FlatLineSize = 1
        Me.tjlnSummaryBase.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnSummaryBase.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.SingleFlatLine
        Me.tjlnSummaryBase.Location = New System.Drawing.Point(0, 86)
        Me.tjlnSummaryBase.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjlnSummaryBase.Name = "tjlnSummaryBase"
        Me.tjlnSummaryBase.Size = New System.Drawing.Size(1283, 1)
        Me.tjlnSummaryBase.TabIndex = 78
        Me.tjlnSummaryBase.TabStop = False
        '
        'tjlnTopGridTop
        '
        Me.tjlnTopGridTop.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tjlnTopGridTop.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnTopGridTop.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnTopGridTop.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnTopGridTop.FlatLineSize = 1
        Me.tjlnTopGridTop.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnTopGridTop.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.SingleFlatLine
        Me.tjlnTopGridTop.Location = New System.Drawing.Point(0, 133)
        Me.tjlnTopGridTop.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjlnTopGridTop.Name = "tjlnTopGridTop"
        Me.tjlnTopGridTop.Size = New System.Drawing.Size(1283, 1)
        Me.tjlnTopGridTop.TabIndex = 79
        Me.tjlnTopGridTop.TabStop = False
        '
        'tjlnTopGridBase
        '
        Me.tjlnTopGridBase.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tjlnTopGridBase.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnTopGridBase.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnTopGridBase.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnTopGridBase.FlatLineSize = 1
        Me.tjlnTopGridBase.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnTopGridBase.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.SingleFlatLine
        Me.tjlnTopGridBase.Location = New System.Drawing.Point(0, 416)
        Me.tjlnTopGridBase.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjlnTopGridBase.Name = "tjlnTopGridBase"
        Me.tjlnTopGridBase.Size = New System.Drawing.Size(1283, 1)
        Me.tjlnTopGridBase.TabIndex = 80
        Me.tjlnTopGridBase.TabStop = False
        '
        'tjlnBottomGridTop
        '
        Me.tjlnBottomGridTop.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tjlnBottomGridTop.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnBottomGridTop.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnBottomGridTop.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnBottomGridTop.FlatLineSize = 1
        Me.tjlnBottomGridTop.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnBottomGridTop.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.SingleFlatLine
        Me.tjlnBottomGridTop.Location = New System.Drawing.Point(0, 439)
        Me.tjlnBottomGridTop.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjlnBottomGridTop.Name = "tjlnBottomGridTop"
        Me.tjlnBottomGridTop.Size = New System.Drawing.Size(1283, 1)
        Me.tjlnBottomGridTop.TabIndex = 81
        Me.tjlnBottomGridTop.TabStop = False
        '
        'tjlnBottomGridBase
        '
        Me.tjlnBottomGridBase.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tjlnBottomGridBase.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnBottomGridBase.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnBottomGridBase.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnBottomGridBase.FlatLineSize = 1
        Me.tjlnBottomGridBase.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnBottomGridBase.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.SingleFlatLine
        Me.tjlnBottomGridBase.Location = New System.Drawing.Point(0, 702)
        Me.tjlnBottomGridBase.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjlnBottomGridBase.Name = "tjlnBottomGridBase"
        Me.tjlnBottomGridBase.Size = New System.Drawing.Size(1283, 1)
        Me.tjlnBottomGridBase.TabIndex = 82
        Me.tjlnBottomGridBase.TabStop = False
        '
        'pnlInvoiceBreakdown
        '
        Me.pnlInvoiceBreakdown.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlInvoiceBreakdown.Controls.Add(Me.c1NumOtherAmounts)
        Me.pnlInvoiceBreakdown.Controls.Add(Me.lblOK)
        Me.pnlInvoiceBreakdown.Controls.Add(Me.lblExpProdCost)
        Me.pnlInvoiceBreakdown.Controls.Add(Me.lblProdVar)
        Me.pnlInvoiceBreakdown.Controls.Add(Me.lblInvGRNProdCostText)
        Me.pnlInvoiceBreakdown.Controls.Add(Me.lblProdVarText)
        Me.pnlInvoiceBreakdown.Controls.Add(Me.lblExpProdCostText)
        Me.pnlInvoiceBreakdown.Controls.Add(Me.lblInvOtherCharges)
        Me.pnlInvoiceBreakdown.Controls.Add(Me.lblInvGRNProdCost)
        Me.pnlInvoiceBreakdown.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.pnlInvoiceBreakdown.Location = New System.Drawing.Point(0, 744)
        Me.pnlInvoiceBreakdown.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.pnlInvoiceBreakdown.Name = "pnlInvoiceBreakdown"
        Me.pnlInvoiceBreakdown.Size = New System.Drawing.Size(1283, 70)
        Me.pnlInvoiceBreakdown.TabIndex = 83
        '
        'c1NumOtherAmounts
        '
        Me.c1NumOtherAmounts.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.c1NumOtherAmounts.DisplayFormat.FormatType = CType(4, C1.Win.C1Input.FormatTypeEnum)
        Me.c1NumOtherAmounts.DisplayFormat.Inherit = CType(220, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.c1NumOtherAmounts.EditFormat.FormatType = CType(4, C1.Win.C1Input.FormatTypeEnum)
        Me.c1NumOtherAmounts.EditFormat.Inherit = CType(220, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.c1NumOtherAmounts.FormatType = CType(4, C1.Win.C1Input.FormatTypeEnum)
        Me.c1NumOtherAmounts.Location = New System.Drawing.Point(671, 35)
        Me.c1NumOtherAmounts.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1NumOtherAmounts.Name = "c1NumOtherAmounts"
        Me.c1NumOtherAmounts.Size = New System.Drawing.Size(126, 25)
        Me.c1NumOtherAmounts.TabIndex = 126
        Me.c1NumOtherAmounts.Tag = Nothing
        Me.c1NumOtherAmounts.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.c1NumOtherAmounts.Value = New Decimal(New Integer() {0, 0, 0, 131072})
        Me.c1NumOtherAmounts.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.None
        '
        'lblOK
        '
        Me.lblOK.AutoSize = True
        Me.lblOK.ForeColor = System.Drawing.Color.Green
        Me.lblOK.Location = New System.Drawing.Point(812, 39)
        Me.lblOK.Name = "lblOK"
        Me.lblOK.Size = New System.Drawing.Size(26, 17)
        Me.lblOK.TabIndex = 130
        Me.lblOK.Text = "OK"
        Me.lblOK.Visible = False
        '
        'lblExpProdCost
        '
        Me.lblExpProdCost.AutoSize = True
        Me.lblExpProdCost.Location = New System.Drawing.Point(14, 12)
        Me.lblExpProdCost.Name = "lblExpProdCost"
        Me.lblExpProdCost.Size = New System.Drawing.Size(86, 17)
        Me.lblExpProdCost.TabIndex = 122
        Me.lblExpProdCost.Text = "Product Cost:"
        '
        'lblProdVar
        '
        Me.lblProdVar.AutoSize = True
        Me.lblProdVar.Location = New System.Drawing.Point(280, 12)
        Me.lblProdVar.Name = "lblProdVar"
        Me.lblProdVar.Size = New System.Drawing.Size(60, 17)
        Me.lblProdVar.TabIndex = 123
        Me.lblProdVar.Text = "Variance:"
        '
        'lblInvGRNProdCostText
        '
        Me.lblInvGRNProdCostText.Location = New System.Drawing.Point(679, 12)
        Me.lblInvGRNProdCostText.Name = "lblInvGRNProdCostText"
        Me.lblInvGRNProdCostText.Size = New System.Drawing.Size(117, 17)
        Me.lblInvGRNProdCostText.TabIndex = 129
        Me.lblInvGRNProdCostText.Text = "lblInvGRNProdCostText"
        Me.lblInvGRNProdCostText.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblProdVarText
        '
        Me.lblProdVarText.Location = New System.Drawing.Point(315, 12)
        Me.lblProdVarText.Name = "lblProdVarText"
        Me.lblProdVarText.Size = New System.Drawing.Size(117, 17)
        Me.lblProdVarText.TabIndex = 128
        Me.lblProdVarText.Text = "lblProdVarText"
        Me.lblProdVarText.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblExpProdCostText
        '
        Me.lblExpProdCostText.Location = New System.Drawing.Point(77, 12)
        Me.lblExpProdCostText.Name = "lblExpProdCostText"
        Me.lblExpProdCostText.Size = New System.Drawing.Size(117, 17)
        Me.lblExpProdCostText.TabIndex = 127
        Me.lblExpProdCostText.Text = "lblExpProdCostText"
        Me.lblExpProdCostText.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblInvOtherCharges
        '
        Me.lblInvOtherCharges.AutoSize = True
        Me.lblInvOtherCharges.Location = New System.Drawing.Point(518, 39)
        Me.lblInvOtherCharges.Name = "lblInvOtherCharges"
        Me.lblInvOtherCharges.Size = New System.Drawing.Size(148, 17)
        Me.lblInvOtherCharges.TabIndex = 125
        Me.lblInvOtherCharges.Text = "Invoiced Other Charges:"
        '
        'lblInvGRNProdCost
        '
        Me.lblInvGRNProdCost.AutoSize = True
        Me.lblInvGRNProdCost.Location = New System.Drawing.Point(518, 12)
        Me.lblInvGRNProdCost.Name = "lblInvGRNProdCost"
        Me.lblInvGRNProdCost.Size = New System.Drawing.Size(138, 17)
        Me.lblInvGRNProdCost.TabIndex = 124
        Me.lblInvGRNProdCost.Text = "Invoiced Product Cost:"
        '
        'tjlnScreenBase
        '
        Me.tjlnScreenBase.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tjlnScreenBase.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnScreenBase.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnScreenBase.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnScreenBase.FlatLineSize = 3
        Me.tjlnScreenBase.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnScreenBase.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.SingleFlatLine
        Me.tjlnScreenBase.Location = New System.Drawing.Point(0, 816)
        Me.tjlnScreenBase.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjlnScreenBase.Name = "tjlnScreenBase"
        Me.tjlnScreenBase.Size = New System.Drawing.Size(1283, 3)
        Me.tjlnScreenBase.TabIndex = 83
        Me.tjlnScreenBase.TabStop = False
        '
        'ucGRNMatching
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tjlnScreenBase)
        Me.Controls.Add(Me.tjlnBottomGridBase)
        Me.Controls.Add(Me.pnlInvoiceBreakdown)
        Me.Controls.Add(Me.tjlnBottomGridTop)
        Me.Controls.Add(Me.tjlnTopGridBase)
        Me.Controls.Add(Me.tjlnTopGridTop)
        Me.Controls.Add(Me.tjlnSummaryBase)
        Me.Controls.Add(Me.btnInvoiceApproved)
        Me.Controls.Add(Me.btnRegisterOnly)
        Me.Controls.Add(Me.chSelected)
        Me.Controls.Add(Me.lblPONumber)
        Me.Controls.Add(Me.btnSearch)
        Me.Controls.Add(Me.txtPONumberSearch)
        Me.Controls.Add(Me.lblApprovePassword)
        Me.Controls.Add(Me.pnlSummary)
        Me.Controls.Add(Me.btnExport)
        Me.Controls.Add(Me.lblDetails)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.txtApprovePassword)
        Me.Controls.Add(Me.fgGRNDetail)
        Me.Controls.Add(Me.fgGRNs)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "ucGRNMatching"
        Me.Size = New System.Drawing.Size(1283, 870)
        Me.Tag = "DOTNET"
        CType(Me.fgGRNs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgGRNDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSummary.ResumeLayout(False)
        Me.pnlSummary.PerformLayout()
        Me.pnlInvoiceBreakdown.ResumeLayout(False)
        Me.pnlInvoiceBreakdown.PerformLayout()
        CType(Me.c1NumOtherAmounts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
