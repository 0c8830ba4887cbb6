<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSalesInvEnquiry
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSalesInvEnquiry))
        Me.pnlFilters = New System.Windows.Forms.Panel()
        Me.btnAmend = New System.Windows.Forms.Button()
        Me.tjlnSummaryBaseBorder = New TJUI1.ucTJContlsLine()
        Me.btnCopyNew = New System.Windows.Forms.Button()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.btnClearFilters = New System.Windows.Forms.Button()
        Me.tjdatTo = New LanriTra.ucTJDate()
        Me.tjdatFrom = New LanriTra.ucTJDate()
        Me.tjcboUser = New LanriTra.ucTJCombo()
        Me.tjcboVoucherGroup = New LanriTra.ucTJCombo()
        Me.tjcboCurrency = New LanriTra.ucTJCombo()
        Me.tjtxtCustomerRef = New LanriTra.ucTJTextBox()
        Me.tjtxtCustomer = New LanriTra.ucTJTextBox()
        Me.lblCustomer = New System.Windows.Forms.Label()
        Me.tjtxtVoucherNumber = New LanriTra.ucTJTextBox()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.lblCustomerReference = New System.Windows.Forms.Label()
        Me.lblCurrency = New System.Windows.Forms.Label()
        Me.lblUser = New System.Windows.Forms.Label()
        Me.lblVoucherGroup = New System.Windows.Forms.Label()
        Me.lblVoucherNumber = New System.Windows.Forms.Label()
        Me.lblFrom = New System.Windows.Forms.Label()
        Me.lblDateTo = New System.Windows.Forms.Label()
        Me.chkDates = New System.Windows.Forms.CheckBox()
        Me.uctjFormHeader = New TJUI1.ucTJContlsFormHeader()
        Me.spcInvoices = New System.Windows.Forms.SplitContainer()
        Me.tjlnGridBaseBorder = New TJUI1.ucTJContlsLine()
        Me.fgData = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.arvInvoice = New GrapeCity.ActiveReports.Viewer.Win.Viewer()
        Me.stsInfo = New System.Windows.Forms.StatusStrip()
        Me.tsslRecordCount = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslFMASession = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslFMAUser = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslFMAFunction = New System.Windows.Forms.ToolStripStatusLabel()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.pnlFilters.SuspendLayout()
        CType(Me.spcInvoices, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spcInvoices.Panel1.SuspendLayout()
        Me.spcInvoices.Panel2.SuspendLayout()
        Me.spcInvoices.SuspendLayout()
        CType(Me.fgData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.stsInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlFilters
        '
        Me.pnlFilters.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlFilters.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.pnlFilters.Controls.Add(Me.btnAmend)
        Me.pnlFilters.Controls.Add(Me.tjlnSummaryBaseBorder)
        Me.pnlFilters.Controls.Add(Me.btnCopyNew)
        Me.pnlFilters.Controls.Add(Me.btnExport)
        Me.pnlFilters.Controls.Add(Me.btnClearFilters)
        Me.pnlFilters.Controls.Add(Me.tjdatTo)
        Me.pnlFilters.Controls.Add(Me.tjdatFrom)
        Me.pnlFilters.Controls.Add(Me.tjcboUser)
        Me.pnlFilters.Controls.Add(Me.tjcboVoucherGroup)
        Me.pnlFilters.Controls.Add(Me.tjcboCurrency)
        Me.pnlFilters.Controls.Add(Me.tjtxtCustomerRef)
        Me.pnlFilters.Controls.Add(Me.tjtxtCustomer)
        Me.pnlFilters.Controls.Add(Me.lblCustomer)
        Me.pnlFilters.Controls.Add(Me.tjtxtVoucherNumber)
        Me.pnlFilters.Controls.Add(Me.btnSearch)
        Me.pnlFilters.Controls.Add(Me.lblCustomerReference)
        Me.pnlFilters.Controls.Add(Me.lblCurrency)
        Me.pnlFilters.Controls.Add(Me.lblUser)
        Me.pnlFilters.Controls.Add(Me.lblVoucherGroup)
        Me.pnlFilters.Controls.Add(Me.lblVoucherNumber)
        Me.pnlFilters.Controls.Add(Me.lblFrom)
        Me.pnlFilters.Controls.Add(Me.lblDateTo)
        Me.pnlFilters.Controls.Add(Me.chkDates)
        Me.pnlFilters.Location = New System.Drawing.Point(0, 28)
        Me.pnlFilters.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.pnlFilters.Name = "pnlFilters"
        Me.pnlFilters.Size = New System.Drawing.Size(1336, 87)
        Me.pnlFilters.TabIndex = 1
        '
        'btnAmend
        '
        Me.btnAmend.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAmend.BackColor = System.Drawing.SystemColors.ControlLight
        Me.btnAmend.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnAmend.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAmend.Location = New System.Drawing.Point(1147, 48)
        Me.btnAmend.Margin = New System.Windows.Forms.Padding(2)
        Me.btnAmend.Name = "btnAmend"
        Me.btnAmend.Size = New System.Drawing.Size(89, 25)
        Me.btnAmend.TabIndex = 11
        Me.btnAmend.Text = "Amend"
        Me.btnAmend.UseVisualStyleBackColor = False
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
        Me.tjlnSummaryBaseBorder.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.tjlsFlat
        Me.tjlnSummaryBaseBorder.Location = New System.Drawing.Point(1, 85)
        Me.tjlnSummaryBaseBorder.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tjlnSummaryBaseBorder.Name = "tjlnSummaryBaseBorder"
        Me.tjlnSummaryBaseBorder.Size = New System.Drawing.Size(1333, 1)
        Me.tjlnSummaryBaseBorder.TabIndex = 370
        Me.tjlnSummaryBaseBorder.TabStop = False
        '
        'btnCopyNew
        '
        Me.btnCopyNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCopyNew.BackColor = System.Drawing.SystemColors.ControlLight
        Me.btnCopyNew.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnCopyNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCopyNew.Location = New System.Drawing.Point(1091, 48)
        Me.btnCopyNew.Margin = New System.Windows.Forms.Padding(2)
        Me.btnCopyNew.Name = "btnCopyNew"
        Me.btnCopyNew.Size = New System.Drawing.Size(145, 25)
        Me.btnCopyNew.TabIndex = 11
        Me.btnCopyNew.Text = "&Copy New"
        Me.btnCopyNew.UseVisualStyleBackColor = False
        Me.btnCopyNew.Visible = False
        '
        'btnExport
        '
        Me.btnExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExport.BackColor = System.Drawing.SystemColors.ControlLight
        Me.btnExport.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnExport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExport.Location = New System.Drawing.Point(1240, 48)
        Me.btnExport.Margin = New System.Windows.Forms.Padding(2)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(89, 25)
        Me.btnExport.TabIndex = 12
        Me.btnExport.Text = "&Export"
        Me.btnExport.UseVisualStyleBackColor = False
        '
        'btnClearFilters
        '
        Me.btnClearFilters.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClearFilters.BackColor = System.Drawing.SystemColors.ControlLight
        Me.btnClearFilters.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnClearFilters.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClearFilters.Location = New System.Drawing.Point(1240, 13)
        Me.btnClearFilters.Margin = New System.Windows.Forms.Padding(2)
        Me.btnClearFilters.Name = "btnClearFilters"
        Me.btnClearFilters.Size = New System.Drawing.Size(89, 25)
        Me.btnClearFilters.TabIndex = 10
        Me.btnClearFilters.Text = "&Clear Filters"
        Me.btnClearFilters.UseVisualStyleBackColor = False
        '
        'tjdatTo
        '
        Me.tjdatTo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjdatTo.DataBinding = resources.GetObject("tjdatTo.DataBinding")
        Me.tjdatTo.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjdatTo.IncludeCentury = False
        Me.tjdatTo.Location = New System.Drawing.Point(44, 51)
        Me.tjdatTo.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjdatTo.Name = "tjdatTo"
        Me.tjdatTo.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjdatTo.ReadOnly = False
        Me.tjdatTo.Size = New System.Drawing.Size(77, 22)
        Me.tjdatTo.TabIndex = 2
        Me.tjdatTo.Value = resources.GetObject("tjdatTo.Value")
        '
        'tjdatFrom
        '
        Me.tjdatFrom.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjdatFrom.DataBinding = resources.GetObject("tjdatFrom.DataBinding")
        Me.tjdatFrom.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjdatFrom.IncludeCentury = False
        Me.tjdatFrom.Location = New System.Drawing.Point(44, 22)
        Me.tjdatFrom.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjdatFrom.Name = "tjdatFrom"
        Me.tjdatFrom.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjdatFrom.ReadOnly = False
        Me.tjdatFrom.Size = New System.Drawing.Size(77, 22)
        Me.tjdatFrom.TabIndex = 1
        Me.tjdatFrom.Value = resources.GetObject("tjdatFrom.Value")
        '
        'tjcboUser
        '
        Me.tjcboUser.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboUser.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tjcboUser.ComboType = LanriTra.ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboUser.ComboUsage = LanriTra.ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboUser.DataBinding = ""
        Me.tjcboUser.DelayValidation = False
        Me.tjcboUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboUser.Location = New System.Drawing.Point(719, 52)
        Me.tjcboUser.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboUser.MaxLength = 3
        Me.tjcboUser.Name = "tjcboUser"
        Me.tjcboUser.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboUser.ReadOnly = False
        Me.tjcboUser.Size = New System.Drawing.Size(48, 22)
        Me.tjcboUser.TabIndex = 8
        Me.tjcboUser.TJLabelControl = Nothing
        Me.tjcboUser.ValueIsHidden = False
        Me.tjcboUser.ValueIsNumeric = False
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
        Me.tjcboVoucherGroup.Location = New System.Drawing.Point(245, 23)
        Me.tjcboVoucherGroup.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboVoucherGroup.MaxLength = 2
        Me.tjcboVoucherGroup.Name = "tjcboVoucherGroup"
        Me.tjcboVoucherGroup.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboVoucherGroup.ReadOnly = False
        Me.tjcboVoucherGroup.Size = New System.Drawing.Size(48, 22)
        Me.tjcboVoucherGroup.TabIndex = 3
        Me.tjcboVoucherGroup.TJLabelControl = Nothing
        Me.tjcboVoucherGroup.ValueIsHidden = False
        Me.tjcboVoucherGroup.ValueIsNumeric = False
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
        Me.tjcboCurrency.Location = New System.Drawing.Point(719, 22)
        Me.tjcboCurrency.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboCurrency.MaxLength = 3
        Me.tjcboCurrency.Name = "tjcboCurrency"
        Me.tjcboCurrency.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboCurrency.ReadOnly = False
        Me.tjcboCurrency.Size = New System.Drawing.Size(47, 22)
        Me.tjcboCurrency.TabIndex = 7
        Me.tjcboCurrency.TJLabelControl = Nothing
        Me.tjcboCurrency.ValueIsHidden = False
        Me.tjcboCurrency.ValueIsNumeric = False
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
        Me.tjtxtCustomerRef.Location = New System.Drawing.Point(479, 52)
        Me.tjtxtCustomerRef.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtCustomerRef.MaxLength = 12
        Me.tjtxtCustomerRef.Name = "tjtxtCustomerRef"
        Me.tjtxtCustomerRef.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtCustomerRef.ReadOnly = False
        Me.tjtxtCustomerRef.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtCustomerRef.Size = New System.Drawing.Size(148, 22)
        Me.tjtxtCustomerRef.TabIndex = 6
        Me.tjtxtCustomerRef.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtCustomerRef.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtCustomerRef.TJLabelControl = Nothing
        Me.tjtxtCustomerRef.ValueIsNumeric = False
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
        Me.tjtxtCustomer.Location = New System.Drawing.Point(479, 22)
        Me.tjtxtCustomer.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtCustomer.MaxLength = 8
        Me.tjtxtCustomer.Name = "tjtxtCustomer"
        Me.tjtxtCustomer.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtCustomer.ReadOnly = False
        Me.tjtxtCustomer.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtCustomer.Size = New System.Drawing.Size(100, 22)
        Me.tjtxtCustomer.TabIndex = 5
        Me.tjtxtCustomer.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.SEARCH_SUBLEDGER_DEBTORS
        Me.tjtxtCustomer.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtCustomer.TJLabelControl = Nothing
        Me.tjtxtCustomer.ValueIsNumeric = True
        '
        'lblCustomer
        '
        Me.lblCustomer.AutoSize = True
        Me.lblCustomer.Location = New System.Drawing.Point(336, 23)
        Me.lblCustomer.Margin = New System.Windows.Forms.Padding(0)
        Me.lblCustomer.Name = "lblCustomer"
        Me.lblCustomer.Size = New System.Drawing.Size(72, 19)
        Me.lblCustomer.TabIndex = 25
        Me.lblCustomer.Text = "Customer:"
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
        Me.tjtxtVoucherNumber.Location = New System.Drawing.Point(245, 52)
        Me.tjtxtVoucherNumber.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtVoucherNumber.MaxLength = 6
        Me.tjtxtVoucherNumber.Name = "tjtxtVoucherNumber"
        Me.tjtxtVoucherNumber.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtVoucherNumber.ReadOnly = False
        Me.tjtxtVoucherNumber.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtVoucherNumber.Size = New System.Drawing.Size(75, 22)
        Me.tjtxtVoucherNumber.TabIndex = 4
        Me.tjtxtVoucherNumber.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_NUMERIC
        Me.tjtxtVoucherNumber.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtVoucherNumber.TJLabelControl = Nothing
        Me.tjtxtVoucherNumber.ValueIsNumeric = False
        '
        'btnSearch
        '
        Me.btnSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSearch.BackColor = System.Drawing.SystemColors.ControlLight
        Me.btnSearch.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSearch.Location = New System.Drawing.Point(1147, 13)
        Me.btnSearch.Margin = New System.Windows.Forms.Padding(2)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(89, 25)
        Me.btnSearch.TabIndex = 9
        Me.btnSearch.Text = "&Search Now"
        Me.btnSearch.UseVisualStyleBackColor = False
        '
        'lblCustomerReference
        '
        Me.lblCustomerReference.AutoSize = True
        Me.lblCustomerReference.Location = New System.Drawing.Point(336, 52)
        Me.lblCustomerReference.Margin = New System.Windows.Forms.Padding(0)
        Me.lblCustomerReference.Name = "lblCustomerReference"
        Me.lblCustomerReference.Size = New System.Drawing.Size(135, 19)
        Me.lblCustomerReference.TabIndex = 16
        Me.lblCustomerReference.Text = "Customer Reference:"
        '
        'lblCurrency
        '
        Me.lblCurrency.AutoSize = True
        Me.lblCurrency.Location = New System.Drawing.Point(644, 23)
        Me.lblCurrency.Margin = New System.Windows.Forms.Padding(0)
        Me.lblCurrency.Name = "lblCurrency"
        Me.lblCurrency.Size = New System.Drawing.Size(67, 19)
        Me.lblCurrency.TabIndex = 13
        Me.lblCurrency.Text = "Currency:"
        '
        'lblUser
        '
        Me.lblUser.AutoSize = True
        Me.lblUser.Location = New System.Drawing.Point(644, 52)
        Me.lblUser.Margin = New System.Windows.Forms.Padding(0)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(40, 19)
        Me.lblUser.TabIndex = 9
        Me.lblUser.Text = "User:"
        '
        'lblVoucherGroup
        '
        Me.lblVoucherGroup.AutoSize = True
        Me.lblVoucherGroup.Location = New System.Drawing.Point(132, 23)
        Me.lblVoucherGroup.Margin = New System.Windows.Forms.Padding(0)
        Me.lblVoucherGroup.Name = "lblVoucherGroup"
        Me.lblVoucherGroup.Size = New System.Drawing.Size(105, 19)
        Me.lblVoucherGroup.TabIndex = 7
        Me.lblVoucherGroup.Text = "Voucher Group:"
        '
        'lblVoucherNumber
        '
        Me.lblVoucherNumber.AutoSize = True
        Me.lblVoucherNumber.Location = New System.Drawing.Point(132, 52)
        Me.lblVoucherNumber.Margin = New System.Windows.Forms.Padding(0)
        Me.lblVoucherNumber.Name = "lblVoucherNumber"
        Me.lblVoucherNumber.Size = New System.Drawing.Size(87, 19)
        Me.lblVoucherNumber.TabIndex = 5
        Me.lblVoucherNumber.Text = "Voucher No.:"
        '
        'lblFrom
        '
        Me.lblFrom.AutoSize = True
        Me.lblFrom.Location = New System.Drawing.Point(4, 23)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Size = New System.Drawing.Size(38, 19)
        Me.lblFrom.TabIndex = 4
        Me.lblFrom.Text = "from"
        '
        'lblDateTo
        '
        Me.lblDateTo.AutoSize = True
        Me.lblDateTo.Location = New System.Drawing.Point(4, 52)
        Me.lblDateTo.Name = "lblDateTo"
        Me.lblDateTo.Size = New System.Drawing.Size(22, 19)
        Me.lblDateTo.TabIndex = 4
        Me.lblDateTo.Text = "to"
        '
        'chkDates
        '
        Me.chkDates.AutoSize = True
        Me.chkDates.Location = New System.Drawing.Point(6, 2)
        Me.chkDates.Name = "chkDates"
        Me.chkDates.Size = New System.Drawing.Size(99, 23)
        Me.chkDates.TabIndex = 0
        Me.chkDates.Text = "Date Range"
        Me.chkDates.UseVisualStyleBackColor = True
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
        Me.uctjFormHeader.Location = New System.Drawing.Point(0, -1)
        Me.uctjFormHeader.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.uctjFormHeader.Name = "uctjFormHeader"
        Me.uctjFormHeader.Size = New System.Drawing.Size(1336, 29)
        Me.uctjFormHeader.TabIndex = 2
        '
        'spcInvoices
        '
        Me.spcInvoices.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.spcInvoices.Location = New System.Drawing.Point(0, 114)
        Me.spcInvoices.Name = "spcInvoices"
        '
        'spcInvoices.Panel1
        '
        Me.spcInvoices.Panel1.Controls.Add(Me.tjlnGridBaseBorder)
        Me.spcInvoices.Panel1.Controls.Add(Me.fgData)
        Me.spcInvoices.Panel1MinSize = 500
        '
        'spcInvoices.Panel2
        '
        Me.spcInvoices.Panel2.Controls.Add(Me.arvInvoice)
        Me.spcInvoices.Size = New System.Drawing.Size(1335, 652)
        Me.spcInvoices.SplitterDistance = 677
        Me.spcInvoices.TabIndex = 3
        '
        'tjlnGridBaseBorder
        '
        Me.tjlnGridBaseBorder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tjlnGridBaseBorder.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnGridBaseBorder.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnGridBaseBorder.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnGridBaseBorder.FlatLineSize = 1
        Me.tjlnGridBaseBorder.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnGridBaseBorder.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.tjlsFlat
        Me.tjlnGridBaseBorder.Location = New System.Drawing.Point(0, 650)
        Me.tjlnGridBaseBorder.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tjlnGridBaseBorder.Name = "tjlnGridBaseBorder"
        Me.tjlnGridBaseBorder.Size = New System.Drawing.Size(684, 1)
        Me.tjlnGridBaseBorder.TabIndex = 325
        Me.tjlnGridBaseBorder.TabStop = False
        '
        'fgData
        '
        Me.fgData.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgData.AllowEditing = False
        Me.fgData.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.RestrictRows
        Me.fgData.AllowMergingFixed = C1.Win.C1FlexGrid.AllowMergingEnum.RestrictRows
        Me.fgData.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fgData.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.fgData.ColumnInfo = "3,0,3,0,0,120,Columns:"
        Me.fgData.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.fgData.Location = New System.Drawing.Point(0, 0)
        Me.fgData.Name = "fgData"
        Me.fgData.Rows.Count = 1
        Me.fgData.Rows.DefaultSize = 24
        Me.fgData.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgData.Size = New System.Drawing.Size(674, 649)
        Me.fgData.StyleInfo = resources.GetString("fgData.StyleInfo")
        Me.fgData.TabIndex = 0
        '
        'arvInvoice
        '
        Me.arvInvoice.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.arvInvoice.CurrentPage = 0
        Me.arvInvoice.Location = New System.Drawing.Point(0, -1)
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
        Me.arvInvoice.Size = New System.Drawing.Size(650, 651)
        Me.arvInvoice.TabIndex = 0
        '
        'stsInfo
        '
        Me.stsInfo.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.stsInfo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsslRecordCount, Me.tsslFMASession, Me.tsslFMAUser, Me.tsslFMAFunction})
        Me.stsInfo.Location = New System.Drawing.Point(0, 764)
        Me.stsInfo.Name = "stsInfo"
        Me.stsInfo.Size = New System.Drawing.Size(1336, 26)
        Me.stsInfo.TabIndex = 108
        '
        'tsslRecordCount
        '
        Me.tsslRecordCount.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.tsslRecordCount.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.tsslRecordCount.Name = "tsslRecordCount"
        Me.tsslRecordCount.Size = New System.Drawing.Size(1309, 21)
        Me.tsslRecordCount.Spring = True
        Me.tsslRecordCount.Text = "175 Invoices"
        Me.tsslRecordCount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tsslFMASession
        '
        Me.tsslFMASession.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.tsslFMASession.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.tsslFMASession.Name = "tsslFMASession"
        Me.tsslFMASession.Size = New System.Drawing.Size(4, 21)
        '
        'tsslFMAUser
        '
        Me.tsslFMAUser.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.tsslFMAUser.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.tsslFMAUser.Name = "tsslFMAUser"
        Me.tsslFMAUser.Size = New System.Drawing.Size(4, 21)
        '
        'tsslFMAFunction
        '
        Me.tsslFMAFunction.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.tsslFMAFunction.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.tsslFMAFunction.Name = "tsslFMAFunction"
        Me.tsslFMAFunction.Size = New System.Drawing.Size(4, 21)
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.White
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Location = New System.Drawing.Point(1070, 4)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(19, 17)
        Me.btnClose.TabIndex = 109
        Me.btnClose.TabStop = False
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'frmSalesInvEnquiry
        '
        Me.AcceptButton = Me.btnSearch
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1336, 790)
        Me.Controls.Add(Me.stsInfo)
        Me.Controls.Add(Me.spcInvoices)
        Me.Controls.Add(Me.uctjFormHeader)
        Me.Controls.Add(Me.pnlFilters)
        Me.Controls.Add(Me.btnClose)
        Me.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MinimumSize = New System.Drawing.Size(1000, 400)
        Me.Name = "frmSalesInvEnquiry"
        Me.Text = "frmSalesInvEnquiry"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnlFilters.ResumeLayout(False)
        Me.pnlFilters.PerformLayout()
        Me.spcInvoices.Panel1.ResumeLayout(False)
        Me.spcInvoices.Panel2.ResumeLayout(False)
        CType(Me.spcInvoices, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spcInvoices.ResumeLayout(False)
        CType(Me.fgData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.stsInfo.ResumeLayout(False)
        Me.stsInfo.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlFilters As System.Windows.Forms.Panel
    Friend WithEvents uctjFormHeader As TJUI1.ucTJContlsFormHeader
    Friend WithEvents chkDates As System.Windows.Forms.CheckBox
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents lblCustomerReference As System.Windows.Forms.Label
    Friend WithEvents lblCurrency As System.Windows.Forms.Label
    Friend WithEvents lblUser As System.Windows.Forms.Label
    Friend WithEvents lblVoucherGroup As System.Windows.Forms.Label
    Friend WithEvents lblVoucherNumber As System.Windows.Forms.Label
    Friend WithEvents lblDateTo As System.Windows.Forms.Label
    Friend WithEvents spcInvoices As System.Windows.Forms.SplitContainer
    Friend WithEvents fgData As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents arvInvoice As GrapeCity.ActiveReports.Viewer.Win.Viewer
    Friend WithEvents tjlnGridBaseBorder As TJUI1.ucTJContlsLine
    Friend WithEvents tjtxtVoucherNumber As LanriTra.ucTJTextBox
    Friend WithEvents lblCustomer As System.Windows.Forms.Label
    Friend WithEvents tjtxtCustomer As LanriTra.ucTJTextBox
    Friend WithEvents tjtxtCustomerRef As LanriTra.ucTJTextBox
    Friend WithEvents tjcboCurrency As LanriTra.ucTJCombo
    Friend WithEvents tjcboVoucherGroup As LanriTra.ucTJCombo
    Friend WithEvents tjcboUser As LanriTra.ucTJCombo
    Friend WithEvents tjdatTo As LanriTra.ucTJDate
    Friend WithEvents tjdatFrom As LanriTra.ucTJDate
    Friend WithEvents btnClearFilters As System.Windows.Forms.Button
    Friend WithEvents btnCopyNew As System.Windows.Forms.Button
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents stsInfo As System.Windows.Forms.StatusStrip
    Friend WithEvents tsslRecordCount As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents tjlnSummaryBaseBorder As TJUI1.ucTJContlsLine
    Friend WithEvents tsslFMASession As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslFMAUser As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslFMAFunction As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnAmend As System.Windows.Forms.Button
End Class
