Partial Class frmSalesInvControls
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSalesInvControls))
        Me.uctjFormHeader = New TJUI1.ucTJContlsFormHeader()
        Me.c1tabParameters = New C1.Win.C1Command.C1DockingTab()
        Me.c1tpStandardParameters = New C1.Win.C1Command.C1DockingTabPage()
        Me.chkZUGFeRDElectronicInvoices = New System.Windows.Forms.CheckBox()
        Me.tjtxtEmailMessageReprint = New LanriTra.ucTJTextBox()
        Me.tjtxtEmailMessageNew = New LanriTra.ucTJTextBox()
        Me.tjtxtEmailSubjectReprint = New LanriTra.ucTJTextBox()
        Me.tjtxtEmailSubjectNew = New LanriTra.ucTJTextBox()
        Me.tjtxtPayTermsLit = New LanriTra.ucTJTextBox()
        Me.tjlblVATExport = New LanriTra.ucTJLabel()
        Me.tjcboVATExport = New LanriTra.ucTJCombo()
        Me.tjlblVATIntraECServices = New LanriTra.ucTJLabel()
        Me.tjcboVATIntraECServices = New LanriTra.ucTJCombo()
        Me.tjlblVATIntraECGoods = New LanriTra.ucTJLabel()
        Me.tjcboVATIntraECGoods = New LanriTra.ucTJCombo()
        Me.tjlblVATInlandMulti = New LanriTra.ucTJLabel()
        Me.tjcboVATInlandMulti = New LanriTra.ucTJCombo()
        Me.tjlblVATInlandDefault = New LanriTra.ucTJLabel()
        Me.tjcboVATInlandDefault = New LanriTra.ucTJCombo()
        Me.tjcboPaymentTerms = New LanriTra.ucTJCombo()
        Me.tjcboDocLanguage = New LanriTra.ucTJCombo()
        Me.lblTitleEmail = New System.Windows.Forms.Label()
        Me.lblTitleDefaultVATCodes = New System.Windows.Forms.Label()
        Me.lblTitleInvoice = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.lblEmailMessageReprint = New System.Windows.Forms.Label()
        Me.lblEmailReprint = New System.Windows.Forms.Label()
        Me.lblEmailSubjectReprint = New System.Windows.Forms.Label()
        Me.lblEmailMessageNew = New System.Windows.Forms.Label()
        Me.lblEmailNewInvoice = New System.Windows.Forms.Label()
        Me.lblEmailSubjectNew = New System.Windows.Forms.Label()
        Me.tjlnEmailH = New TJUI1.ucTJContlsLine()
        Me.tjlnEmailV = New TJUI1.ucTJContlsLine()
        Me.lblVATExport = New System.Windows.Forms.Label()
        Me.lblVATIntraECServices = New System.Windows.Forms.Label()
        Me.lblVATIntraECGoods = New System.Windows.Forms.Label()
        Me.lblVATInlandMulti = New System.Windows.Forms.Label()
        Me.lblVATInland = New System.Windows.Forms.Label()
        Me.tjlnDefVATCodesHeaderH = New TJUI1.ucTJContlsLine()
        Me.tjlnDefVATCodesHeaderV = New TJUI1.ucTJContlsLine()
        Me.lblPayTermsLit = New System.Windows.Forms.Label()
        Me.chkPrintHeadersAndFooters = New System.Windows.Forms.CheckBox()
        Me.lblPayTerms0 = New System.Windows.Forms.Label()
        Me.lblPaymentTerms = New System.Windows.Forms.Label()
        Me.lblDefaultDocLanguage = New System.Windows.Forms.Label()
        Me.tjlnInvHeaderH = New TJUI1.ucTJContlsLine()
        Me.tjlnInvHeaderV = New TJUI1.ucTJContlsLine()
        Me.c1tpDeferredRevenue = New C1.Win.C1Command.C1DockingTabPage()
        Me.tjlblContra = New LanriTra.ucTJLabel()
        Me.tjlblAccount = New LanriTra.ucTJLabel()
        Me.tjlblVoucherGroup = New LanriTra.ucTJLabel()
        Me.tjlblACode = New LanriTra.ucTJLabel()
        Me.tjlblProject = New LanriTra.ucTJLabel()
        Me.tjlblCostCentre = New LanriTra.ucTJLabel()
        Me.lblACode = New System.Windows.Forms.Label()
        Me.lblProject = New System.Windows.Forms.Label()
        Me.lblCostCentre = New System.Windows.Forms.Label()
        Me.lblContra = New System.Windows.Forms.Label()
        Me.lblAccount = New System.Windows.Forms.Label()
        Me.lblVoucherGroup = New System.Windows.Forms.Label()
        Me.tjlnGridBorderTop = New TJUI1.ucTJContlsLine()
        Me.tjlnGridBaseBorder = New TJUI1.ucTJContlsLine()
        Me.fgData = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnCancelRVRules = New System.Windows.Forms.Button()
        Me.btnSaveRVRules = New System.Windows.Forms.Button()
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.tjtxtACode = New LanriTra.ucTJTextBox()
        Me.tjtxtProject = New LanriTra.ucTJTextBox()
        Me.tjtxtCostCentre = New LanriTra.ucTJTextBox()
        Me.tjtxtContra = New LanriTra.ucTJTextBox()
        Me.tjtxtAccount = New LanriTra.ucTJTextBox()
        Me.tjcboVoucherGroup = New LanriTra.ucTJCombo()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.stsInfo = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel4 = New System.Windows.Forms.ToolStripStatusLabel()
        CType(Me.c1tabParameters, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.c1tabParameters.SuspendLayout()
        Me.c1tpStandardParameters.SuspendLayout()
        Me.c1tpDeferredRevenue.SuspendLayout()
        CType(Me.fgData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.stsInfo.SuspendLayout()
        Me.SuspendLayout()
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
        Me.uctjFormHeader.Size = New System.Drawing.Size(870, 29)
        Me.uctjFormHeader.TabIndex = 0
        Me.uctjFormHeader.TabStop = False
        '
        'c1tabParameters
        '
        Me.c1tabParameters.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c1tabParameters.Controls.Add(Me.c1tpStandardParameters)
        Me.c1tabParameters.Controls.Add(Me.c1tpDeferredRevenue)
        Me.c1tabParameters.Location = New System.Drawing.Point(-1, 29)
        Me.c1tabParameters.Name = "c1tabParameters"
        Me.c1tabParameters.SelectedIndex = 1
        Me.c1tabParameters.Size = New System.Drawing.Size(874, 566)
        Me.c1tabParameters.TabIndex = 2
        Me.c1tabParameters.TabsSpacing = -1
        Me.c1tabParameters.TabStyle = CType(4, C1.Win.C1Command.TabStyleEnum)
        Me.c1tabParameters.VisualStyle = C1.Win.C1Command.VisualStyle.Custom
        Me.c1tabParameters.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Black
        '
        'c1tpStandardParameters
        '
        Me.c1tpStandardParameters.Controls.Add(Me.chkZUGFeRDElectronicInvoices)
        Me.c1tpStandardParameters.Controls.Add(Me.tjtxtEmailMessageReprint)
        Me.c1tpStandardParameters.Controls.Add(Me.tjtxtEmailMessageNew)
        Me.c1tpStandardParameters.Controls.Add(Me.tjtxtEmailSubjectReprint)
        Me.c1tpStandardParameters.Controls.Add(Me.tjtxtEmailSubjectNew)
        Me.c1tpStandardParameters.Controls.Add(Me.tjtxtPayTermsLit)
        Me.c1tpStandardParameters.Controls.Add(Me.tjlblVATExport)
        Me.c1tpStandardParameters.Controls.Add(Me.tjcboVATExport)
        Me.c1tpStandardParameters.Controls.Add(Me.tjlblVATIntraECServices)
        Me.c1tpStandardParameters.Controls.Add(Me.tjcboVATIntraECServices)
        Me.c1tpStandardParameters.Controls.Add(Me.tjlblVATIntraECGoods)
        Me.c1tpStandardParameters.Controls.Add(Me.tjcboVATIntraECGoods)
        Me.c1tpStandardParameters.Controls.Add(Me.tjlblVATInlandMulti)
        Me.c1tpStandardParameters.Controls.Add(Me.tjcboVATInlandMulti)
        Me.c1tpStandardParameters.Controls.Add(Me.tjlblVATInlandDefault)
        Me.c1tpStandardParameters.Controls.Add(Me.tjcboVATInlandDefault)
        Me.c1tpStandardParameters.Controls.Add(Me.tjcboPaymentTerms)
        Me.c1tpStandardParameters.Controls.Add(Me.tjcboDocLanguage)
        Me.c1tpStandardParameters.Controls.Add(Me.lblTitleEmail)
        Me.c1tpStandardParameters.Controls.Add(Me.lblTitleDefaultVATCodes)
        Me.c1tpStandardParameters.Controls.Add(Me.lblTitleInvoice)
        Me.c1tpStandardParameters.Controls.Add(Me.btnCancel)
        Me.c1tpStandardParameters.Controls.Add(Me.btnSave)
        Me.c1tpStandardParameters.Controls.Add(Me.lblEmailMessageReprint)
        Me.c1tpStandardParameters.Controls.Add(Me.lblEmailReprint)
        Me.c1tpStandardParameters.Controls.Add(Me.lblEmailSubjectReprint)
        Me.c1tpStandardParameters.Controls.Add(Me.lblEmailMessageNew)
        Me.c1tpStandardParameters.Controls.Add(Me.lblEmailNewInvoice)
        Me.c1tpStandardParameters.Controls.Add(Me.lblEmailSubjectNew)
        Me.c1tpStandardParameters.Controls.Add(Me.tjlnEmailH)
        Me.c1tpStandardParameters.Controls.Add(Me.tjlnEmailV)
        Me.c1tpStandardParameters.Controls.Add(Me.lblVATExport)
        Me.c1tpStandardParameters.Controls.Add(Me.lblVATIntraECServices)
        Me.c1tpStandardParameters.Controls.Add(Me.lblVATIntraECGoods)
        Me.c1tpStandardParameters.Controls.Add(Me.lblVATInlandMulti)
        Me.c1tpStandardParameters.Controls.Add(Me.lblVATInland)
        Me.c1tpStandardParameters.Controls.Add(Me.tjlnDefVATCodesHeaderH)
        Me.c1tpStandardParameters.Controls.Add(Me.tjlnDefVATCodesHeaderV)
        Me.c1tpStandardParameters.Controls.Add(Me.lblPayTermsLit)
        Me.c1tpStandardParameters.Controls.Add(Me.chkPrintHeadersAndFooters)
        Me.c1tpStandardParameters.Controls.Add(Me.lblPayTerms0)
        Me.c1tpStandardParameters.Controls.Add(Me.lblPaymentTerms)
        Me.c1tpStandardParameters.Controls.Add(Me.lblDefaultDocLanguage)
        Me.c1tpStandardParameters.Controls.Add(Me.tjlnInvHeaderH)
        Me.c1tpStandardParameters.Controls.Add(Me.tjlnInvHeaderV)
        Me.c1tpStandardParameters.Location = New System.Drawing.Point(1, 29)
        Me.c1tpStandardParameters.Name = "c1tpStandardParameters"
        Me.c1tpStandardParameters.Size = New System.Drawing.Size(872, 536)
        Me.c1tpStandardParameters.TabBackColor = System.Drawing.SystemColors.Control
        Me.c1tpStandardParameters.TabForeColor = System.Drawing.SystemColors.ControlText
        Me.c1tpStandardParameters.TabIndex = 0
        Me.c1tpStandardParameters.Text = "Standard Parameters"
        '
        'chkZUGFeRDElectronicInvoices
        '
        Me.chkZUGFeRDElectronicInvoices.AutoSize = True
        Me.chkZUGFeRDElectronicInvoices.Location = New System.Drawing.Point(425, 69)
        Me.chkZUGFeRDElectronicInvoices.Name = "chkZUGFeRDElectronicInvoices"
        Me.chkZUGFeRDElectronicInvoices.Size = New System.Drawing.Size(330, 23)
        Me.chkZUGFeRDElectronicInvoices.TabIndex = 363
        Me.chkZUGFeRDElectronicInvoices.Text = "Electronic Invoices: ZUGFeRD/Factur-X Compliant"
        Me.chkZUGFeRDElectronicInvoices.UseVisualStyleBackColor = True
        '
        'tjtxtEmailMessageReprint
        '
        Me.tjtxtEmailMessageReprint.AcceptsReturn = False
        Me.tjtxtEmailMessageReprint.AllowPopup = False
        Me.tjtxtEmailMessageReprint.AllowSpaces = False
        Me.tjtxtEmailMessageReprint.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtEmailMessageReprint.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtEmailMessageReprint.DataBinding = ""
        Me.tjtxtEmailMessageReprint.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtEmailMessageReprint.IsAlphaNum = False
        Me.tjtxtEmailMessageReprint.IsAlphaNumSpaces = False
        Me.tjtxtEmailMessageReprint.IsAssetNo = False
        Me.tjtxtEmailMessageReprint.IsPassword = False
        Me.tjtxtEmailMessageReprint.IsPhoneNo = False
        Me.tjtxtEmailMessageReprint.Location = New System.Drawing.Point(301, 424)
        Me.tjtxtEmailMessageReprint.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtEmailMessageReprint.MaxLength = 500
        Me.tjtxtEmailMessageReprint.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtEmailMessageReprint.Name = "tjtxtEmailMessageReprint"
        Me.tjtxtEmailMessageReprint.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtEmailMessageReprint.ReadOnly = False
        Me.tjtxtEmailMessageReprint.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtEmailMessageReprint.Size = New System.Drawing.Size(563, 65)
        Me.tjtxtEmailMessageReprint.TabIndex = 12
        Me.tjtxtEmailMessageReprint.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_MULTILINE
        Me.tjtxtEmailMessageReprint.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtEmailMessageReprint.TJLabelControl = Nothing
        Me.tjtxtEmailMessageReprint.ValueIsNumeric = False
        '
        'tjtxtEmailMessageNew
        '
        Me.tjtxtEmailMessageNew.AcceptsReturn = False
        Me.tjtxtEmailMessageNew.AllowPopup = False
        Me.tjtxtEmailMessageNew.AllowSpaces = False
        Me.tjtxtEmailMessageNew.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtEmailMessageNew.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtEmailMessageNew.DataBinding = ""
        Me.tjtxtEmailMessageNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtEmailMessageNew.IsAlphaNum = False
        Me.tjtxtEmailMessageNew.IsAlphaNumSpaces = False
        Me.tjtxtEmailMessageNew.IsAssetNo = False
        Me.tjtxtEmailMessageNew.IsPassword = False
        Me.tjtxtEmailMessageNew.IsPhoneNo = False
        Me.tjtxtEmailMessageNew.Location = New System.Drawing.Point(301, 300)
        Me.tjtxtEmailMessageNew.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtEmailMessageNew.MaxLength = 500
        Me.tjtxtEmailMessageNew.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtEmailMessageNew.Name = "tjtxtEmailMessageNew"
        Me.tjtxtEmailMessageNew.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtEmailMessageNew.ReadOnly = False
        Me.tjtxtEmailMessageNew.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtEmailMessageNew.Size = New System.Drawing.Size(563, 65)
        Me.tjtxtEmailMessageNew.TabIndex = 10
        Me.tjtxtEmailMessageNew.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_MULTILINE
        Me.tjtxtEmailMessageNew.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtEmailMessageNew.TJLabelControl = Nothing
        Me.tjtxtEmailMessageNew.ValueIsNumeric = False
        '
        'tjtxtEmailSubjectReprint
        '
        Me.tjtxtEmailSubjectReprint.AcceptsReturn = False
        Me.tjtxtEmailSubjectReprint.AllowPopup = False
        Me.tjtxtEmailSubjectReprint.AllowSpaces = False
        Me.tjtxtEmailSubjectReprint.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtEmailSubjectReprint.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtEmailSubjectReprint.DataBinding = ""
        Me.tjtxtEmailSubjectReprint.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtEmailSubjectReprint.IsAlphaNum = False
        Me.tjtxtEmailSubjectReprint.IsAlphaNumSpaces = False
        Me.tjtxtEmailSubjectReprint.IsAssetNo = False
        Me.tjtxtEmailSubjectReprint.IsPassword = False
        Me.tjtxtEmailSubjectReprint.IsPhoneNo = False
        Me.tjtxtEmailSubjectReprint.Location = New System.Drawing.Point(301, 396)
        Me.tjtxtEmailSubjectReprint.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtEmailSubjectReprint.MaximumSize = New System.Drawing.Size(9999, 22)
        Me.tjtxtEmailSubjectReprint.MaxLength = 100
        Me.tjtxtEmailSubjectReprint.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtEmailSubjectReprint.Name = "tjtxtEmailSubjectReprint"
        Me.tjtxtEmailSubjectReprint.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtEmailSubjectReprint.ReadOnly = False
        Me.tjtxtEmailSubjectReprint.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtEmailSubjectReprint.Size = New System.Drawing.Size(563, 22)
        Me.tjtxtEmailSubjectReprint.TabIndex = 11
        Me.tjtxtEmailSubjectReprint.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtEmailSubjectReprint.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtEmailSubjectReprint.TJLabelControl = Nothing
        Me.tjtxtEmailSubjectReprint.ValueIsNumeric = False
        '
        'tjtxtEmailSubjectNew
        '
        Me.tjtxtEmailSubjectNew.AcceptsReturn = False
        Me.tjtxtEmailSubjectNew.AllowPopup = False
        Me.tjtxtEmailSubjectNew.AllowSpaces = False
        Me.tjtxtEmailSubjectNew.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtEmailSubjectNew.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtEmailSubjectNew.DataBinding = ""
        Me.tjtxtEmailSubjectNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtEmailSubjectNew.IsAlphaNum = False
        Me.tjtxtEmailSubjectNew.IsAlphaNumSpaces = False
        Me.tjtxtEmailSubjectNew.IsAssetNo = False
        Me.tjtxtEmailSubjectNew.IsPassword = False
        Me.tjtxtEmailSubjectNew.IsPhoneNo = False
        Me.tjtxtEmailSubjectNew.Location = New System.Drawing.Point(301, 272)
        Me.tjtxtEmailSubjectNew.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtEmailSubjectNew.MaximumSize = New System.Drawing.Size(9999, 22)
        Me.tjtxtEmailSubjectNew.MaxLength = 100
        Me.tjtxtEmailSubjectNew.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtEmailSubjectNew.Name = "tjtxtEmailSubjectNew"
        Me.tjtxtEmailSubjectNew.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtEmailSubjectNew.ReadOnly = False
        Me.tjtxtEmailSubjectNew.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtEmailSubjectNew.Size = New System.Drawing.Size(563, 22)
        Me.tjtxtEmailSubjectNew.TabIndex = 9
        Me.tjtxtEmailSubjectNew.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtEmailSubjectNew.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtEmailSubjectNew.TJLabelControl = Nothing
        Me.tjtxtEmailSubjectNew.ValueIsNumeric = False
        '
        'tjtxtPayTermsLit
        '
        Me.tjtxtPayTermsLit.AcceptsReturn = False
        Me.tjtxtPayTermsLit.AllowPopup = False
        Me.tjtxtPayTermsLit.AllowSpaces = False
        Me.tjtxtPayTermsLit.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtPayTermsLit.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtPayTermsLit.DataBinding = ""
        Me.tjtxtPayTermsLit.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtPayTermsLit.IsAlphaNum = False
        Me.tjtxtPayTermsLit.IsAlphaNumSpaces = False
        Me.tjtxtPayTermsLit.IsAssetNo = False
        Me.tjtxtPayTermsLit.IsPassword = False
        Me.tjtxtPayTermsLit.IsPhoneNo = False
        Me.tjtxtPayTermsLit.Location = New System.Drawing.Point(426, 97)
        Me.tjtxtPayTermsLit.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtPayTermsLit.MaximumSize = New System.Drawing.Size(9999, 22)
        Me.tjtxtPayTermsLit.MaxLength = 50
        Me.tjtxtPayTermsLit.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtPayTermsLit.Name = "tjtxtPayTermsLit"
        Me.tjtxtPayTermsLit.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtPayTermsLit.ReadOnly = False
        Me.tjtxtPayTermsLit.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtPayTermsLit.Size = New System.Drawing.Size(438, 22)
        Me.tjtxtPayTermsLit.TabIndex = 3
        Me.tjtxtPayTermsLit.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtPayTermsLit.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtPayTermsLit.TJLabelControl = Nothing
        Me.tjtxtPayTermsLit.ValueIsNumeric = False
        '
        'tjlblVATExport
        '
        Me.tjlblVATExport.FontSize = 9.75!
        Me.tjlblVATExport.Literal = ""
        Me.tjlblVATExport.Location = New System.Drawing.Point(714, 173)
        Me.tjlblVATExport.Margin = New System.Windows.Forms.Padding(3, 12, 3, 12)
        Me.tjlblVATExport.Name = "tjlblVATExport"
        Me.tjlblVATExport.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblVATExport.Size = New System.Drawing.Size(155, 18)
        Me.tjlblVATExport.TabIndex = 362
        Me.tjlblVATExport.TabStop = False
        Me.tjlblVATExport.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'tjcboVATExport
        '
        Me.tjcboVATExport.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboVATExport.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboVATExport.ComboType = LanriTra.ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboVATExport.ComboUsage = LanriTra.ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboVATExport.DataBinding = ""
        Me.tjcboVATExport.DelayValidation = False
        Me.tjcboVATExport.DisplayAdditionalColums = False
        Me.tjcboVATExport.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboVATExport.Location = New System.Drawing.Point(673, 170)
        Me.tjcboVATExport.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboVATExport.MaxLength = 32767
        Me.tjcboVATExport.Name = "tjcboVATExport"
        Me.tjcboVATExport.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboVATExport.ReadOnly = False
        Me.tjcboVATExport.Size = New System.Drawing.Size(40, 22)
        Me.tjcboVATExport.TabIndex = 8
        Me.tjcboVATExport.TJLabelControl = Me.tjlblVATExport
        Me.tjcboVATExport.ValueIsHidden = False
        Me.tjcboVATExport.ValueIsNumeric = False
        '
        'tjlblVATIntraECServices
        '
        Me.tjlblVATIntraECServices.FontSize = 9.75!
        Me.tjlblVATIntraECServices.Literal = ""
        Me.tjlblVATIntraECServices.Location = New System.Drawing.Point(457, 205)
        Me.tjlblVATIntraECServices.Margin = New System.Windows.Forms.Padding(3, 9, 3, 9)
        Me.tjlblVATIntraECServices.Name = "tjlblVATIntraECServices"
        Me.tjlblVATIntraECServices.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblVATIntraECServices.Size = New System.Drawing.Size(151, 18)
        Me.tjlblVATIntraECServices.TabIndex = 360
        Me.tjlblVATIntraECServices.TabStop = False
        Me.tjlblVATIntraECServices.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'tjcboVATIntraECServices
        '
        Me.tjcboVATIntraECServices.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboVATIntraECServices.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboVATIntraECServices.ComboType = LanriTra.ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboVATIntraECServices.ComboUsage = LanriTra.ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboVATIntraECServices.DataBinding = ""
        Me.tjcboVATIntraECServices.DelayValidation = False
        Me.tjcboVATIntraECServices.DisplayAdditionalColums = False
        Me.tjcboVATIntraECServices.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboVATIntraECServices.Location = New System.Drawing.Point(414, 202)
        Me.tjcboVATIntraECServices.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboVATIntraECServices.MaxLength = 32767
        Me.tjcboVATIntraECServices.Name = "tjcboVATIntraECServices"
        Me.tjcboVATIntraECServices.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboVATIntraECServices.ReadOnly = False
        Me.tjcboVATIntraECServices.Size = New System.Drawing.Size(40, 22)
        Me.tjcboVATIntraECServices.TabIndex = 7
        Me.tjcboVATIntraECServices.TJLabelControl = Me.tjlblVATIntraECServices
        Me.tjcboVATIntraECServices.ValueIsHidden = False
        Me.tjcboVATIntraECServices.ValueIsNumeric = False
        '
        'tjlblVATIntraECGoods
        '
        Me.tjlblVATIntraECGoods.FontSize = 9.75!
        Me.tjlblVATIntraECGoods.Literal = ""
        Me.tjlblVATIntraECGoods.Location = New System.Drawing.Point(458, 173)
        Me.tjlblVATIntraECGoods.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.tjlblVATIntraECGoods.Name = "tjlblVATIntraECGoods"
        Me.tjlblVATIntraECGoods.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblVATIntraECGoods.Size = New System.Drawing.Size(150, 18)
        Me.tjlblVATIntraECGoods.TabIndex = 358
        Me.tjlblVATIntraECGoods.TabStop = False
        Me.tjlblVATIntraECGoods.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'tjcboVATIntraECGoods
        '
        Me.tjcboVATIntraECGoods.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboVATIntraECGoods.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboVATIntraECGoods.ComboType = LanriTra.ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboVATIntraECGoods.ComboUsage = LanriTra.ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboVATIntraECGoods.DataBinding = ""
        Me.tjcboVATIntraECGoods.DelayValidation = False
        Me.tjcboVATIntraECGoods.DisplayAdditionalColums = False
        Me.tjcboVATIntraECGoods.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboVATIntraECGoods.Location = New System.Drawing.Point(414, 170)
        Me.tjcboVATIntraECGoods.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboVATIntraECGoods.MaxLength = 32767
        Me.tjcboVATIntraECGoods.Name = "tjcboVATIntraECGoods"
        Me.tjcboVATIntraECGoods.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboVATIntraECGoods.ReadOnly = False
        Me.tjcboVATIntraECGoods.Size = New System.Drawing.Size(40, 22)
        Me.tjcboVATIntraECGoods.TabIndex = 6
        Me.tjcboVATIntraECGoods.TJLabelControl = Me.tjlblVATIntraECGoods
        Me.tjcboVATIntraECGoods.ValueIsHidden = False
        Me.tjcboVATIntraECGoods.ValueIsNumeric = False
        '
        'tjlblVATInlandMulti
        '
        Me.tjlblVATInlandMulti.FontSize = 9.75!
        Me.tjlblVATInlandMulti.Literal = ""
        Me.tjlblVATInlandMulti.Location = New System.Drawing.Point(176, 205)
        Me.tjlblVATInlandMulti.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.tjlblVATInlandMulti.Name = "tjlblVATInlandMulti"
        Me.tjlblVATInlandMulti.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblVATInlandMulti.Size = New System.Drawing.Size(141, 18)
        Me.tjlblVATInlandMulti.TabIndex = 356
        Me.tjlblVATInlandMulti.TabStop = False
        Me.tjlblVATInlandMulti.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'tjcboVATInlandMulti
        '
        Me.tjcboVATInlandMulti.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboVATInlandMulti.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboVATInlandMulti.ComboType = LanriTra.ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboVATInlandMulti.ComboUsage = LanriTra.ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboVATInlandMulti.DataBinding = ""
        Me.tjcboVATInlandMulti.DelayValidation = False
        Me.tjcboVATInlandMulti.DisplayAdditionalColums = False
        Me.tjcboVATInlandMulti.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboVATInlandMulti.Location = New System.Drawing.Point(134, 202)
        Me.tjcboVATInlandMulti.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboVATInlandMulti.MaxLength = 32767
        Me.tjcboVATInlandMulti.Name = "tjcboVATInlandMulti"
        Me.tjcboVATInlandMulti.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboVATInlandMulti.ReadOnly = False
        Me.tjcboVATInlandMulti.Size = New System.Drawing.Size(40, 22)
        Me.tjcboVATInlandMulti.TabIndex = 5
        Me.tjcboVATInlandMulti.TJLabelControl = Me.tjlblVATInlandMulti
        Me.tjcboVATInlandMulti.ValueIsHidden = False
        Me.tjcboVATInlandMulti.ValueIsNumeric = False
        '
        'tjlblVATInlandDefault
        '
        Me.tjlblVATInlandDefault.FontSize = 9.75!
        Me.tjlblVATInlandDefault.Literal = ""
        Me.tjlblVATInlandDefault.Location = New System.Drawing.Point(176, 173)
        Me.tjlblVATInlandDefault.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tjlblVATInlandDefault.Name = "tjlblVATInlandDefault"
        Me.tjlblVATInlandDefault.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblVATInlandDefault.Size = New System.Drawing.Size(140, 18)
        Me.tjlblVATInlandDefault.TabIndex = 354
        Me.tjlblVATInlandDefault.TabStop = False
        Me.tjlblVATInlandDefault.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'tjcboVATInlandDefault
        '
        Me.tjcboVATInlandDefault.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboVATInlandDefault.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboVATInlandDefault.ComboType = LanriTra.ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboVATInlandDefault.ComboUsage = LanriTra.ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboVATInlandDefault.DataBinding = ""
        Me.tjcboVATInlandDefault.DelayValidation = False
        Me.tjcboVATInlandDefault.DisplayAdditionalColums = False
        Me.tjcboVATInlandDefault.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboVATInlandDefault.Location = New System.Drawing.Point(134, 170)
        Me.tjcboVATInlandDefault.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboVATInlandDefault.MaxLength = 32767
        Me.tjcboVATInlandDefault.Name = "tjcboVATInlandDefault"
        Me.tjcboVATInlandDefault.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboVATInlandDefault.ReadOnly = False
        Me.tjcboVATInlandDefault.Size = New System.Drawing.Size(40, 22)
        Me.tjcboVATInlandDefault.TabIndex = 4
        Me.tjcboVATInlandDefault.TJLabelControl = Me.tjlblVATInlandDefault
        Me.tjcboVATInlandDefault.ValueIsHidden = False
        Me.tjcboVATInlandDefault.ValueIsNumeric = False
        '
        'tjcboPaymentTerms
        '
        Me.tjcboPaymentTerms.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboPaymentTerms.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboPaymentTerms.ComboType = LanriTra.ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboPaymentTerms.ComboUsage = LanriTra.ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboPaymentTerms.DataBinding = Nothing
        Me.tjcboPaymentTerms.DelayValidation = False
        Me.tjcboPaymentTerms.DisplayAdditionalColums = False
        Me.tjcboPaymentTerms.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboPaymentTerms.Location = New System.Drawing.Point(134, 99)
        Me.tjcboPaymentTerms.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboPaymentTerms.MaxLength = 1
        Me.tjcboPaymentTerms.Name = "tjcboPaymentTerms"
        Me.tjcboPaymentTerms.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboPaymentTerms.ReadOnly = False
        Me.tjcboPaymentTerms.Size = New System.Drawing.Size(145, 22)
        Me.tjcboPaymentTerms.TabIndex = 2
        Me.tjcboPaymentTerms.TJLabelControl = Nothing
        Me.tjcboPaymentTerms.ValueIsHidden = True
        Me.tjcboPaymentTerms.ValueIsNumeric = False
        '
        'tjcboDocLanguage
        '
        Me.tjcboDocLanguage.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboDocLanguage.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboDocLanguage.ComboType = LanriTra.ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboDocLanguage.ComboUsage = LanriTra.ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboDocLanguage.DataBinding = Nothing
        Me.tjcboDocLanguage.DelayValidation = False
        Me.tjcboDocLanguage.DisplayAdditionalColums = False
        Me.tjcboDocLanguage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboDocLanguage.Location = New System.Drawing.Point(135, 40)
        Me.tjcboDocLanguage.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboDocLanguage.MaxLength = 1
        Me.tjcboDocLanguage.Name = "tjcboDocLanguage"
        Me.tjcboDocLanguage.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboDocLanguage.ReadOnly = False
        Me.tjcboDocLanguage.Size = New System.Drawing.Size(145, 22)
        Me.tjcboDocLanguage.TabIndex = 0
        Me.tjcboDocLanguage.TJLabelControl = Nothing
        Me.tjcboDocLanguage.ValueIsHidden = True
        Me.tjcboDocLanguage.ValueIsNumeric = False
        '
        'lblTitleEmail
        '
        Me.lblTitleEmail.AutoSize = True
        Me.lblTitleEmail.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!)
        Me.lblTitleEmail.ForeColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(9, Byte), Integer))
        Me.lblTitleEmail.Location = New System.Drawing.Point(13, 238)
        Me.lblTitleEmail.Name = "lblTitleEmail"
        Me.lblTitleEmail.Size = New System.Drawing.Size(40, 17)
        Me.lblTitleEmail.TabIndex = 300
        Me.lblTitleEmail.Text = "Email"
        '
        'lblTitleDefaultVATCodes
        '
        Me.lblTitleDefaultVATCodes.AutoSize = True
        Me.lblTitleDefaultVATCodes.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!)
        Me.lblTitleDefaultVATCodes.ForeColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(9, Byte), Integer))
        Me.lblTitleDefaultVATCodes.Location = New System.Drawing.Point(13, 134)
        Me.lblTitleDefaultVATCodes.Name = "lblTitleDefaultVATCodes"
        Me.lblTitleDefaultVATCodes.Size = New System.Drawing.Size(118, 17)
        Me.lblTitleDefaultVATCodes.TabIndex = 287
        Me.lblTitleDefaultVATCodes.Text = "Default VAT Codes"
        '
        'lblTitleInvoice
        '
        Me.lblTitleInvoice.AutoSize = True
        Me.lblTitleInvoice.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!)
        Me.lblTitleInvoice.ForeColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(9, Byte), Integer))
        Me.lblTitleInvoice.Location = New System.Drawing.Point(13, 4)
        Me.lblTitleInvoice.Name = "lblTitleInvoice"
        Me.lblTitleInvoice.Size = New System.Drawing.Size(51, 17)
        Me.lblTitleInvoice.TabIndex = 276
        Me.lblTitleInvoice.Text = "Invoice"
        '
        'btnCancel
        '
        Me.btnCancel.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Location = New System.Drawing.Point(775, 499)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(89, 28)
        Me.btnCancel.TabIndex = 14
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Location = New System.Drawing.Point(677, 499)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(89, 28)
        Me.btnSave.TabIndex = 13
        Me.btnSave.Text = "&Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'lblEmailMessageReprint
        '
        Me.lblEmailMessageReprint.AutoSize = True
        Me.lblEmailMessageReprint.Location = New System.Drawing.Point(224, 427)
        Me.lblEmailMessageReprint.Name = "lblEmailMessageReprint"
        Me.lblEmailMessageReprint.Size = New System.Drawing.Size(63, 19)
        Me.lblEmailMessageReprint.TabIndex = 310
        Me.lblEmailMessageReprint.Text = "Message"
        '
        'lblEmailReprint
        '
        Me.lblEmailReprint.AutoSize = True
        Me.lblEmailReprint.Location = New System.Drawing.Point(12, 396)
        Me.lblEmailReprint.Name = "lblEmailReprint"
        Me.lblEmailReprint.Size = New System.Drawing.Size(140, 19)
        Me.lblEmailReprint.TabIndex = 308
        Me.lblEmailReprint.Text = "E-mail - Invoice Copy"
        '
        'lblEmailSubjectReprint
        '
        Me.lblEmailSubjectReprint.AutoSize = True
        Me.lblEmailSubjectReprint.Location = New System.Drawing.Point(224, 396)
        Me.lblEmailSubjectReprint.Name = "lblEmailSubjectReprint"
        Me.lblEmailSubjectReprint.Size = New System.Drawing.Size(53, 19)
        Me.lblEmailSubjectReprint.TabIndex = 307
        Me.lblEmailSubjectReprint.Text = "Subject"
        '
        'lblEmailMessageNew
        '
        Me.lblEmailMessageNew.AutoSize = True
        Me.lblEmailMessageNew.Location = New System.Drawing.Point(224, 303)
        Me.lblEmailMessageNew.Name = "lblEmailMessageNew"
        Me.lblEmailMessageNew.Size = New System.Drawing.Size(63, 19)
        Me.lblEmailMessageNew.TabIndex = 305
        Me.lblEmailMessageNew.Text = "Message"
        '
        'lblEmailNewInvoice
        '
        Me.lblEmailNewInvoice.AutoSize = True
        Me.lblEmailNewInvoice.Location = New System.Drawing.Point(12, 272)
        Me.lblEmailNewInvoice.Name = "lblEmailNewInvoice"
        Me.lblEmailNewInvoice.Size = New System.Drawing.Size(135, 19)
        Me.lblEmailNewInvoice.TabIndex = 303
        Me.lblEmailNewInvoice.Text = "E-mail - New Invoice"
        '
        'lblEmailSubjectNew
        '
        Me.lblEmailSubjectNew.AutoSize = True
        Me.lblEmailSubjectNew.Location = New System.Drawing.Point(224, 272)
        Me.lblEmailSubjectNew.Name = "lblEmailSubjectNew"
        Me.lblEmailSubjectNew.Size = New System.Drawing.Size(53, 19)
        Me.lblEmailSubjectNew.TabIndex = 302
        Me.lblEmailSubjectNew.Text = "Subject"
        '
        'tjlnEmailH
        '
        Me.tjlnEmailH.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tjlnEmailH.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tjlnEmailH.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(9, Byte), Integer))
        Me.tjlnEmailH.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnEmailH.FlatLineSize = 1
        Me.tjlnEmailH.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnEmailH.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.HorizontalFlatLine
        Me.tjlnEmailH.Location = New System.Drawing.Point(9, 260)
        Me.tjlnEmailH.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tjlnEmailH.Name = "tjlnEmailH"
        Me.tjlnEmailH.Size = New System.Drawing.Size(863, 1)
        Me.tjlnEmailH.TabIndex = 298
        Me.tjlnEmailH.TabStop = False
        '
        'tjlnEmailV
        '
        Me.tjlnEmailV.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tjlnEmailV.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(9, Byte), Integer))
        Me.tjlnEmailV.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnEmailV.FlatLineSize = 6
        Me.tjlnEmailV.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnEmailV.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.VerticalFlatLine
        Me.tjlnEmailV.Location = New System.Drawing.Point(9, 240)
        Me.tjlnEmailV.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tjlnEmailV.Name = "tjlnEmailV"
        Me.tjlnEmailV.Size = New System.Drawing.Size(6, 20)
        Me.tjlnEmailV.TabIndex = 299
        Me.tjlnEmailV.TabStop = False
        '
        'lblVATExport
        '
        Me.lblVATExport.AutoSize = True
        Me.lblVATExport.Location = New System.Drawing.Point(606, 171)
        Me.lblVATExport.Name = "lblVATExport"
        Me.lblVATExport.Size = New System.Drawing.Size(57, 19)
        Me.lblVATExport.TabIndex = 297
        Me.lblVATExport.Text = "Non-EC"
        '
        'lblVATIntraECServices
        '
        Me.lblVATIntraECServices.AutoSize = True
        Me.lblVATIntraECServices.Location = New System.Drawing.Point(314, 203)
        Me.lblVATIntraECServices.Name = "lblVATIntraECServices"
        Me.lblVATIntraECServices.Size = New System.Drawing.Size(87, 19)
        Me.lblVATIntraECServices.TabIndex = 295
        Me.lblVATIntraECServices.Text = "EC - Services"
        '
        'lblVATIntraECGoods
        '
        Me.lblVATIntraECGoods.AutoSize = True
        Me.lblVATIntraECGoods.Location = New System.Drawing.Point(314, 171)
        Me.lblVATIntraECGoods.Name = "lblVATIntraECGoods"
        Me.lblVATIntraECGoods.Size = New System.Drawing.Size(79, 19)
        Me.lblVATIntraECGoods.TabIndex = 293
        Me.lblVATIntraECGoods.Text = "EC - Goods"
        '
        'lblVATInlandMulti
        '
        Me.lblVATInlandMulti.AutoSize = True
        Me.lblVATInlandMulti.Location = New System.Drawing.Point(15, 203)
        Me.lblVATInlandMulti.Name = "lblVATInlandMulti"
        Me.lblVATInlandMulti.Size = New System.Drawing.Size(111, 19)
        Me.lblVATInlandMulti.TabIndex = 291
        Me.lblVATInlandMulti.Text = "Inland Multi rate"
        '
        'lblVATInland
        '
        Me.lblVATInland.AutoSize = True
        Me.lblVATInland.Location = New System.Drawing.Point(15, 171)
        Me.lblVATInland.Name = "lblVATInland"
        Me.lblVATInland.Size = New System.Drawing.Size(47, 19)
        Me.lblVATInland.TabIndex = 289
        Me.lblVATInland.Text = "Inland"
        '
        'tjlnDefVATCodesHeaderH
        '
        Me.tjlnDefVATCodesHeaderH.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tjlnDefVATCodesHeaderH.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tjlnDefVATCodesHeaderH.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(9, Byte), Integer))
        Me.tjlnDefVATCodesHeaderH.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnDefVATCodesHeaderH.FlatLineSize = 1
        Me.tjlnDefVATCodesHeaderH.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnDefVATCodesHeaderH.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.HorizontalFlatLine
        Me.tjlnDefVATCodesHeaderH.Location = New System.Drawing.Point(9, 156)
        Me.tjlnDefVATCodesHeaderH.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tjlnDefVATCodesHeaderH.Name = "tjlnDefVATCodesHeaderH"
        Me.tjlnDefVATCodesHeaderH.Size = New System.Drawing.Size(863, 1)
        Me.tjlnDefVATCodesHeaderH.TabIndex = 285
        Me.tjlnDefVATCodesHeaderH.TabStop = False
        '
        'tjlnDefVATCodesHeaderV
        '
        Me.tjlnDefVATCodesHeaderV.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tjlnDefVATCodesHeaderV.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(9, Byte), Integer))
        Me.tjlnDefVATCodesHeaderV.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnDefVATCodesHeaderV.FlatLineSize = 6
        Me.tjlnDefVATCodesHeaderV.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnDefVATCodesHeaderV.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.VerticalFlatLine
        Me.tjlnDefVATCodesHeaderV.Location = New System.Drawing.Point(9, 136)
        Me.tjlnDefVATCodesHeaderV.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tjlnDefVATCodesHeaderV.Name = "tjlnDefVATCodesHeaderV"
        Me.tjlnDefVATCodesHeaderV.Size = New System.Drawing.Size(6, 20)
        Me.tjlnDefVATCodesHeaderV.TabIndex = 286
        Me.tjlnDefVATCodesHeaderV.TabStop = False
        '
        'lblPayTermsLit
        '
        Me.lblPayTermsLit.AutoSize = True
        Me.lblPayTermsLit.Location = New System.Drawing.Point(315, 99)
        Me.lblPayTermsLit.Name = "lblPayTermsLit"
        Me.lblPayTermsLit.Size = New System.Drawing.Size(103, 19)
        Me.lblPayTermsLit.TabIndex = 284
        Me.lblPayTermsLit.Text = "Payment Terms"
        '
        'chkPrintHeadersAndFooters
        '
        Me.chkPrintHeadersAndFooters.AutoSize = True
        Me.chkPrintHeadersAndFooters.Location = New System.Drawing.Point(425, 41)
        Me.chkPrintHeadersAndFooters.Name = "chkPrintHeadersAndFooters"
        Me.chkPrintHeadersAndFooters.Size = New System.Drawing.Size(253, 23)
        Me.chkPrintHeadersAndFooters.TabIndex = 1
        Me.chkPrintHeadersAndFooters.Text = "Apply heading to printed documents"
        Me.chkPrintHeadersAndFooters.UseVisualStyleBackColor = True
        '
        'lblPayTerms0
        '
        Me.lblPayTerms0.AutoSize = True
        Me.lblPayTerms0.Location = New System.Drawing.Point(130, 73)
        Me.lblPayTerms0.Name = "lblPayTerms0"
        Me.lblPayTerms0.Size = New System.Drawing.Size(105, 19)
        Me.lblPayTerms0.TabIndex = 1
        Me.lblPayTerms0.Text = "Print on Invoice"
        '
        'lblPaymentTerms
        '
        Me.lblPaymentTerms.AutoSize = True
        Me.lblPaymentTerms.Location = New System.Drawing.Point(15, 99)
        Me.lblPaymentTerms.Name = "lblPaymentTerms"
        Me.lblPaymentTerms.Size = New System.Drawing.Size(103, 19)
        Me.lblPaymentTerms.TabIndex = 280
        Me.lblPaymentTerms.Text = "Payment Terms"
        '
        'lblDefaultDocLanguage
        '
        Me.lblDefaultDocLanguage.AutoSize = True
        Me.lblDefaultDocLanguage.Location = New System.Drawing.Point(15, 43)
        Me.lblDefaultDocLanguage.Name = "lblDefaultDocLanguage"
        Me.lblDefaultDocLanguage.Size = New System.Drawing.Size(116, 19)
        Me.lblDefaultDocLanguage.TabIndex = 278
        Me.lblDefaultDocLanguage.Text = "Invoice Language"
        '
        'tjlnInvHeaderH
        '
        Me.tjlnInvHeaderH.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tjlnInvHeaderH.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tjlnInvHeaderH.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(9, Byte), Integer))
        Me.tjlnInvHeaderH.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnInvHeaderH.FlatLineSize = 1
        Me.tjlnInvHeaderH.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnInvHeaderH.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.HorizontalFlatLine
        Me.tjlnInvHeaderH.Location = New System.Drawing.Point(9, 26)
        Me.tjlnInvHeaderH.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tjlnInvHeaderH.Name = "tjlnInvHeaderH"
        Me.tjlnInvHeaderH.Size = New System.Drawing.Size(863, 1)
        Me.tjlnInvHeaderH.TabIndex = 274
        Me.tjlnInvHeaderH.TabStop = False
        '
        'tjlnInvHeaderV
        '
        Me.tjlnInvHeaderV.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tjlnInvHeaderV.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(9, Byte), Integer))
        Me.tjlnInvHeaderV.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnInvHeaderV.FlatLineSize = 6
        Me.tjlnInvHeaderV.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnInvHeaderV.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.VerticalFlatLine
        Me.tjlnInvHeaderV.Location = New System.Drawing.Point(9, 6)
        Me.tjlnInvHeaderV.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tjlnInvHeaderV.Name = "tjlnInvHeaderV"
        Me.tjlnInvHeaderV.Size = New System.Drawing.Size(6, 20)
        Me.tjlnInvHeaderV.TabIndex = 275
        Me.tjlnInvHeaderV.TabStop = False
        '
        'c1tpDeferredRevenue
        '
        Me.c1tpDeferredRevenue.Controls.Add(Me.tjlblContra)
        Me.c1tpDeferredRevenue.Controls.Add(Me.tjlblAccount)
        Me.c1tpDeferredRevenue.Controls.Add(Me.tjlblVoucherGroup)
        Me.c1tpDeferredRevenue.Controls.Add(Me.tjlblACode)
        Me.c1tpDeferredRevenue.Controls.Add(Me.tjlblProject)
        Me.c1tpDeferredRevenue.Controls.Add(Me.tjlblCostCentre)
        Me.c1tpDeferredRevenue.Controls.Add(Me.lblACode)
        Me.c1tpDeferredRevenue.Controls.Add(Me.lblProject)
        Me.c1tpDeferredRevenue.Controls.Add(Me.lblCostCentre)
        Me.c1tpDeferredRevenue.Controls.Add(Me.lblContra)
        Me.c1tpDeferredRevenue.Controls.Add(Me.lblAccount)
        Me.c1tpDeferredRevenue.Controls.Add(Me.lblVoucherGroup)
        Me.c1tpDeferredRevenue.Controls.Add(Me.tjlnGridBorderTop)
        Me.c1tpDeferredRevenue.Controls.Add(Me.tjlnGridBaseBorder)
        Me.c1tpDeferredRevenue.Controls.Add(Me.fgData)
        Me.c1tpDeferredRevenue.Controls.Add(Me.btnDelete)
        Me.c1tpDeferredRevenue.Controls.Add(Me.btnCancelRVRules)
        Me.c1tpDeferredRevenue.Controls.Add(Me.btnSaveRVRules)
        Me.c1tpDeferredRevenue.Controls.Add(Me.btnEdit)
        Me.c1tpDeferredRevenue.Controls.Add(Me.btnAdd)
        Me.c1tpDeferredRevenue.Controls.Add(Me.tjtxtACode)
        Me.c1tpDeferredRevenue.Controls.Add(Me.tjtxtProject)
        Me.c1tpDeferredRevenue.Controls.Add(Me.tjtxtCostCentre)
        Me.c1tpDeferredRevenue.Controls.Add(Me.tjtxtContra)
        Me.c1tpDeferredRevenue.Controls.Add(Me.tjtxtAccount)
        Me.c1tpDeferredRevenue.Controls.Add(Me.tjcboVoucherGroup)
        Me.c1tpDeferredRevenue.Location = New System.Drawing.Point(1, 29)
        Me.c1tpDeferredRevenue.Name = "c1tpDeferredRevenue"
        Me.c1tpDeferredRevenue.Size = New System.Drawing.Size(872, 536)
        Me.c1tpDeferredRevenue.TabBackColor = System.Drawing.SystemColors.Control
        Me.c1tpDeferredRevenue.TabForeColor = System.Drawing.SystemColors.ControlText
        Me.c1tpDeferredRevenue.TabIndex = 0
        Me.c1tpDeferredRevenue.Text = "Deferred Revenue"
        '
        'tjlblContra
        '
        Me.tjlblContra.FontSize = 9.75!
        Me.tjlblContra.Literal = ""
        Me.tjlblContra.Location = New System.Drawing.Point(122, 507)
        Me.tjlblContra.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.tjlblContra.Name = "tjlblContra"
        Me.tjlblContra.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblContra.Size = New System.Drawing.Size(237, 18)
        Me.tjlblContra.TabIndex = 341
        Me.tjlblContra.TabStop = False
        Me.tjlblContra.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'tjlblAccount
        '
        Me.tjlblAccount.FontSize = 9.75!
        Me.tjlblAccount.Literal = ""
        Me.tjlblAccount.Location = New System.Drawing.Point(122, 455)
        Me.tjlblAccount.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.tjlblAccount.Name = "tjlblAccount"
        Me.tjlblAccount.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblAccount.Size = New System.Drawing.Size(237, 18)
        Me.tjlblAccount.TabIndex = 340
        Me.tjlblAccount.TabStop = False
        Me.tjlblAccount.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'tjlblVoucherGroup
        '
        Me.tjlblVoucherGroup.FontSize = 9.75!
        Me.tjlblVoucherGroup.Literal = ""
        Me.tjlblVoucherGroup.Location = New System.Drawing.Point(68, 397)
        Me.tjlblVoucherGroup.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tjlblVoucherGroup.Name = "tjlblVoucherGroup"
        Me.tjlblVoucherGroup.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblVoucherGroup.Size = New System.Drawing.Size(291, 18)
        Me.tjlblVoucherGroup.TabIndex = 339
        Me.tjlblVoucherGroup.TabStop = False
        Me.tjlblVoucherGroup.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'tjlblACode
        '
        Me.tjlblACode.FontSize = 9.75!
        Me.tjlblACode.Literal = ""
        Me.tjlblACode.Location = New System.Drawing.Point(480, 508)
        Me.tjlblACode.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tjlblACode.Name = "tjlblACode"
        Me.tjlblACode.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblACode.Size = New System.Drawing.Size(277, 18)
        Me.tjlblACode.TabIndex = 338
        Me.tjlblACode.TabStop = False
        Me.tjlblACode.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'tjlblProject
        '
        Me.tjlblProject.FontSize = 9.75!
        Me.tjlblProject.Literal = ""
        Me.tjlblProject.Location = New System.Drawing.Point(459, 451)
        Me.tjlblProject.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tjlblProject.Name = "tjlblProject"
        Me.tjlblProject.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblProject.Size = New System.Drawing.Size(298, 18)
        Me.tjlblProject.TabIndex = 337
        Me.tjlblProject.TabStop = False
        Me.tjlblProject.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'tjlblCostCentre
        '
        Me.tjlblCostCentre.FontSize = 9.75!
        Me.tjlblCostCentre.Literal = ""
        Me.tjlblCostCentre.Location = New System.Drawing.Point(459, 397)
        Me.tjlblCostCentre.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjlblCostCentre.Name = "tjlblCostCentre"
        Me.tjlblCostCentre.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblCostCentre.Size = New System.Drawing.Size(298, 18)
        Me.tjlblCostCentre.TabIndex = 336
        Me.tjlblCostCentre.TabStop = False
        Me.tjlblCostCentre.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'lblACode
        '
        Me.lblACode.AutoSize = True
        Me.lblACode.Location = New System.Drawing.Point(366, 480)
        Me.lblACode.Name = "lblACode"
        Me.lblACode.Size = New System.Drawing.Size(56, 19)
        Me.lblACode.TabIndex = 335
        Me.lblACode.Text = "A-Code"
        '
        'lblProject
        '
        Me.lblProject.AutoSize = True
        Me.lblProject.Location = New System.Drawing.Point(366, 425)
        Me.lblProject.Name = "lblProject"
        Me.lblProject.Size = New System.Drawing.Size(51, 19)
        Me.lblProject.TabIndex = 333
        Me.lblProject.Text = "Project"
        '
        'lblCostCentre
        '
        Me.lblCostCentre.AutoSize = True
        Me.lblCostCentre.Location = New System.Drawing.Point(366, 370)
        Me.lblCostCentre.Name = "lblCostCentre"
        Me.lblCostCentre.Size = New System.Drawing.Size(82, 19)
        Me.lblCostCentre.TabIndex = 331
        Me.lblCostCentre.Text = "Cost Centre"
        '
        'lblContra
        '
        Me.lblContra.AutoSize = True
        Me.lblContra.Location = New System.Drawing.Point(5, 479)
        Me.lblContra.Name = "lblContra"
        Me.lblContra.Size = New System.Drawing.Size(51, 19)
        Me.lblContra.TabIndex = 329
        Me.lblContra.Text = "Contra"
        '
        'lblAccount
        '
        Me.lblAccount.AutoSize = True
        Me.lblAccount.Location = New System.Drawing.Point(5, 424)
        Me.lblAccount.Name = "lblAccount"
        Me.lblAccount.Size = New System.Drawing.Size(59, 19)
        Me.lblAccount.TabIndex = 327
        Me.lblAccount.Text = "Account"
        '
        'lblVoucherGroup
        '
        Me.lblVoucherGroup.AutoSize = True
        Me.lblVoucherGroup.Location = New System.Drawing.Point(5, 369)
        Me.lblVoucherGroup.Name = "lblVoucherGroup"
        Me.lblVoucherGroup.Size = New System.Drawing.Size(102, 19)
        Me.lblVoucherGroup.TabIndex = 326
        Me.lblVoucherGroup.Text = "Voucher Group"
        '
        'tjlnGridBorderTop
        '
        Me.tjlnGridBorderTop.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tjlnGridBorderTop.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnGridBorderTop.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnGridBorderTop.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnGridBorderTop.FlatLineSize = 1
        Me.tjlnGridBorderTop.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnGridBorderTop.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.HorizontalFlatLine
        Me.tjlnGridBorderTop.Location = New System.Drawing.Point(-1, 46)
        Me.tjlnGridBorderTop.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tjlnGridBorderTop.Name = "tjlnGridBorderTop"
        Me.tjlnGridBorderTop.Size = New System.Drawing.Size(873, 1)
        Me.tjlnGridBorderTop.TabIndex = 325
        Me.tjlnGridBorderTop.TabStop = False
        '
        'tjlnGridBaseBorder
        '
        Me.tjlnGridBaseBorder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tjlnGridBaseBorder.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnGridBaseBorder.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnGridBaseBorder.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnGridBaseBorder.FlatLineSize = 1
        Me.tjlnGridBaseBorder.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnGridBaseBorder.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.HorizontalFlatLine
        Me.tjlnGridBaseBorder.Location = New System.Drawing.Point(0, 360)
        Me.tjlnGridBaseBorder.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tjlnGridBaseBorder.Name = "tjlnGridBaseBorder"
        Me.tjlnGridBaseBorder.Size = New System.Drawing.Size(873, 1)
        Me.tjlnGridBaseBorder.TabIndex = 324
        Me.tjlnGridBaseBorder.TabStop = False
        '
        'fgData
        '
        Me.fgData.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgData.AllowEditing = False
        Me.fgData.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.RestrictRows
        Me.fgData.AllowMergingFixed = C1.Win.C1FlexGrid.AllowMergingEnum.RestrictRows
        Me.fgData.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fgData.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.fgData.ColumnInfo = "2,0,2,0,0,120,Columns:"
        Me.fgData.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.fgData.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.fgData.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.fgData.Location = New System.Drawing.Point(0, 47)
        Me.fgData.Name = "fgData"
        Me.fgData.Rows.Count = 2
        Me.fgData.Rows.DefaultSize = 24
        Me.fgData.Rows.Fixed = 2
        Me.fgData.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgData.Size = New System.Drawing.Size(872, 313)
        Me.fgData.StyleInfo = resources.GetString("fgData.StyleInfo")
        Me.fgData.TabIndex = 0
        '
        'btnDelete
        '
        Me.btnDelete.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDelete.Location = New System.Drawing.Point(775, 9)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(89, 28)
        Me.btnDelete.TabIndex = 3
        Me.btnDelete.Text = "&Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnCancelRVRules
        '
        Me.btnCancelRVRules.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnCancelRVRules.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancelRVRules.Location = New System.Drawing.Point(775, 499)
        Me.btnCancelRVRules.Name = "btnCancelRVRules"
        Me.btnCancelRVRules.Size = New System.Drawing.Size(89, 28)
        Me.btnCancelRVRules.TabIndex = 11
        Me.btnCancelRVRules.Text = "&Cancel"
        Me.btnCancelRVRules.UseVisualStyleBackColor = True
        '
        'btnSaveRVRules
        '
        Me.btnSaveRVRules.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnSaveRVRules.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSaveRVRules.Location = New System.Drawing.Point(775, 465)
        Me.btnSaveRVRules.Name = "btnSaveRVRules"
        Me.btnSaveRVRules.Size = New System.Drawing.Size(89, 28)
        Me.btnSaveRVRules.TabIndex = 10
        Me.btnSaveRVRules.Text = "&Save"
        Me.btnSaveRVRules.UseVisualStyleBackColor = True
        '
        'btnEdit
        '
        Me.btnEdit.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnEdit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEdit.Location = New System.Drawing.Point(679, 9)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(89, 28)
        Me.btnEdit.TabIndex = 2
        Me.btnEdit.Text = "&Edit"
        Me.btnEdit.UseVisualStyleBackColor = True
        '
        'btnAdd
        '
        Me.btnAdd.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAdd.Location = New System.Drawing.Point(583, 9)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(89, 28)
        Me.btnAdd.TabIndex = 1
        Me.btnAdd.Text = "&Add"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'tjtxtACode
        '
        Me.tjtxtACode.AcceptsReturn = False
        Me.tjtxtACode.AllowPopup = False
        Me.tjtxtACode.AllowSpaces = False
        Me.tjtxtACode.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtACode.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtACode.DataBinding = ""
        Me.tjtxtACode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtACode.IsAlphaNum = False
        Me.tjtxtACode.IsAlphaNumSpaces = False
        Me.tjtxtACode.IsAssetNo = False
        Me.tjtxtACode.IsPassword = False
        Me.tjtxtACode.IsPhoneNo = False
        Me.tjtxtACode.Location = New System.Drawing.Point(370, 503)
        Me.tjtxtACode.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtACode.MaximumSize = New System.Drawing.Size(9999, 22)
        Me.tjtxtACode.MaxLength = 7
        Me.tjtxtACode.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtACode.Name = "tjtxtACode"
        Me.tjtxtACode.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtACode.ReadOnly = False
        Me.tjtxtACode.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtACode.Size = New System.Drawing.Size(99, 22)
        Me.tjtxtACode.TabIndex = 9
        Me.tjtxtACode.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.SEARCH_ACODE
        Me.tjtxtACode.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtACode.TJLabelControl = Me.tjlblACode
        Me.tjtxtACode.ValueIsNumeric = True
        '
        'tjtxtProject
        '
        Me.tjtxtProject.AcceptsReturn = False
        Me.tjtxtProject.AllowPopup = False
        Me.tjtxtProject.AllowSpaces = False
        Me.tjtxtProject.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtProject.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtProject.DataBinding = ""
        Me.tjtxtProject.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtProject.IsAlphaNum = False
        Me.tjtxtProject.IsAlphaNumSpaces = False
        Me.tjtxtProject.IsAssetNo = False
        Me.tjtxtProject.IsPassword = False
        Me.tjtxtProject.IsPhoneNo = False
        Me.tjtxtProject.Location = New System.Drawing.Point(370, 448)
        Me.tjtxtProject.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtProject.MaximumSize = New System.Drawing.Size(9999, 22)
        Me.tjtxtProject.MaxLength = 7
        Me.tjtxtProject.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtProject.Name = "tjtxtProject"
        Me.tjtxtProject.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtProject.ReadOnly = False
        Me.tjtxtProject.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtProject.Size = New System.Drawing.Size(78, 22)
        Me.tjtxtProject.TabIndex = 8
        Me.tjtxtProject.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.SEARCH_PROJECT
        Me.tjtxtProject.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtProject.TJLabelControl = Me.tjlblProject
        Me.tjtxtProject.ValueIsNumeric = True
        '
        'tjtxtCostCentre
        '
        Me.tjtxtCostCentre.AcceptsReturn = False
        Me.tjtxtCostCentre.AllowPopup = False
        Me.tjtxtCostCentre.AllowSpaces = False
        Me.tjtxtCostCentre.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtCostCentre.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtCostCentre.DataBinding = ""
        Me.tjtxtCostCentre.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtCostCentre.IsAlphaNum = False
        Me.tjtxtCostCentre.IsAlphaNumSpaces = False
        Me.tjtxtCostCentre.IsAssetNo = False
        Me.tjtxtCostCentre.IsPassword = False
        Me.tjtxtCostCentre.IsPhoneNo = False
        Me.tjtxtCostCentre.Location = New System.Drawing.Point(370, 393)
        Me.tjtxtCostCentre.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtCostCentre.MaximumSize = New System.Drawing.Size(9999, 22)
        Me.tjtxtCostCentre.MaxLength = 5
        Me.tjtxtCostCentre.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtCostCentre.Name = "tjtxtCostCentre"
        Me.tjtxtCostCentre.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtCostCentre.ReadOnly = False
        Me.tjtxtCostCentre.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtCostCentre.Size = New System.Drawing.Size(78, 22)
        Me.tjtxtCostCentre.TabIndex = 7
        Me.tjtxtCostCentre.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.SEARCH_COST_CENTRE
        Me.tjtxtCostCentre.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtCostCentre.TJLabelControl = Me.tjlblCostCentre
        Me.tjtxtCostCentre.ValueIsNumeric = True
        '
        'tjtxtContra
        '
        Me.tjtxtContra.AcceptsReturn = False
        Me.tjtxtContra.AllowPopup = False
        Me.tjtxtContra.AllowSpaces = False
        Me.tjtxtContra.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtContra.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtContra.DataBinding = ""
        Me.tjtxtContra.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtContra.IsAlphaNum = False
        Me.tjtxtContra.IsAlphaNumSpaces = False
        Me.tjtxtContra.IsAssetNo = False
        Me.tjtxtContra.IsPassword = False
        Me.tjtxtContra.IsPhoneNo = False
        Me.tjtxtContra.Location = New System.Drawing.Point(9, 502)
        Me.tjtxtContra.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtContra.MaximumSize = New System.Drawing.Size(9999, 22)
        Me.tjtxtContra.MaxLength = 8
        Me.tjtxtContra.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtContra.Name = "tjtxtContra"
        Me.tjtxtContra.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtContra.ReadOnly = False
        Me.tjtxtContra.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtContra.Size = New System.Drawing.Size(102, 22)
        Me.tjtxtContra.TabIndex = 6
        Me.tjtxtContra.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.SEARCH_NOMINAL_ACCOUNT
        Me.tjtxtContra.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtContra.TJLabelControl = Me.tjlblContra
        Me.tjtxtContra.ValueIsNumeric = True
        '
        'tjtxtAccount
        '
        Me.tjtxtAccount.AcceptsReturn = False
        Me.tjtxtAccount.AllowPopup = False
        Me.tjtxtAccount.AllowSpaces = False
        Me.tjtxtAccount.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtAccount.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtAccount.DataBinding = ""
        Me.tjtxtAccount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtAccount.IsAlphaNum = False
        Me.tjtxtAccount.IsAlphaNumSpaces = False
        Me.tjtxtAccount.IsAssetNo = False
        Me.tjtxtAccount.IsPassword = False
        Me.tjtxtAccount.IsPhoneNo = False
        Me.tjtxtAccount.Location = New System.Drawing.Point(9, 447)
        Me.tjtxtAccount.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtAccount.MaximumSize = New System.Drawing.Size(9999, 22)
        Me.tjtxtAccount.MaxLength = 8
        Me.tjtxtAccount.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtAccount.Name = "tjtxtAccount"
        Me.tjtxtAccount.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtAccount.ReadOnly = False
        Me.tjtxtAccount.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtAccount.Size = New System.Drawing.Size(102, 22)
        Me.tjtxtAccount.TabIndex = 5
        Me.tjtxtAccount.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.SEARCH_NOMINAL_ACCOUNT
        Me.tjtxtAccount.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtAccount.TJLabelControl = Me.tjlblAccount
        Me.tjtxtAccount.ValueIsNumeric = True
        '
        'tjcboVoucherGroup
        '
        Me.tjcboVoucherGroup.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboVoucherGroup.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tjcboVoucherGroup.ComboType = LanriTra.ucTJCombo.ComboTypes.COMBO_VOUCHER
        Me.tjcboVoucherGroup.ComboUsage = LanriTra.ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboVoucherGroup.DataBinding = ""
        Me.tjcboVoucherGroup.DelayValidation = False
        Me.tjcboVoucherGroup.DisplayAdditionalColums = False
        Me.tjcboVoucherGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboVoucherGroup.Location = New System.Drawing.Point(9, 392)
        Me.tjcboVoucherGroup.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboVoucherGroup.MaxLength = 2
        Me.tjcboVoucherGroup.Name = "tjcboVoucherGroup"
        Me.tjcboVoucherGroup.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboVoucherGroup.ReadOnly = False
        Me.tjcboVoucherGroup.Size = New System.Drawing.Size(48, 22)
        Me.tjcboVoucherGroup.TabIndex = 4
        Me.tjcboVoucherGroup.TJLabelControl = Me.tjlblVoucherGroup
        Me.tjcboVoucherGroup.ValueIsHidden = False
        Me.tjcboVoucherGroup.ValueIsNumeric = False
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.White
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Location = New System.Drawing.Point(699, 6)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(19, 17)
        Me.btnClose.TabIndex = 14
        Me.btnClose.TabStop = False
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'stsInfo
        '
        Me.stsInfo.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.stsInfo.GripStyle = System.Windows.Forms.ToolStripGripStyle.Visible
        Me.stsInfo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2, Me.ToolStripStatusLabel3, Me.ToolStripStatusLabel4})
        Me.stsInfo.Location = New System.Drawing.Point(0, 594)
        Me.stsInfo.Name = "stsInfo"
        Me.stsInfo.ShowItemToolTips = True
        Me.stsInfo.Size = New System.Drawing.Size(872, 22)
        Me.stsInfo.TabIndex = 105
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.ToolStripStatusLabel1.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.ToolStripStatusLabel1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(845, 17)
        Me.ToolStripStatusLabel1.Spring = True
        Me.ToolStripStatusLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.ToolStripStatusLabel2.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.ToolStripStatusLabel2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripStatusLabel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(4, 17)
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.ToolStripStatusLabel3.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.ToolStripStatusLabel3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.Size = New System.Drawing.Size(4, 17)
        '
        'ToolStripStatusLabel4
        '
        Me.ToolStripStatusLabel4.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.ToolStripStatusLabel4.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.ToolStripStatusLabel4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripStatusLabel4.Name = "ToolStripStatusLabel4"
        Me.ToolStripStatusLabel4.Size = New System.Drawing.Size(4, 17)
        '
        'frmSalesInvControls
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(872, 616)
        Me.Controls.Add(Me.stsInfo)
        Me.Controls.Add(Me.c1tabParameters)
        Me.Controls.Add(Me.uctjFormHeader)
        Me.Controls.Add(Me.btnClose)
        Me.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(888, 655)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(888, 655)
        Me.Name = "frmSalesInvControls"
        Me.Text = "frmSalesInvControls"
        CType(Me.c1tabParameters, System.ComponentModel.ISupportInitialize).EndInit()
        Me.c1tabParameters.ResumeLayout(False)
        Me.c1tpStandardParameters.ResumeLayout(False)
        Me.c1tpStandardParameters.PerformLayout()
        Me.c1tpDeferredRevenue.ResumeLayout(False)
        Me.c1tpDeferredRevenue.PerformLayout()
        CType(Me.fgData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.stsInfo.ResumeLayout(False)
        Me.stsInfo.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
