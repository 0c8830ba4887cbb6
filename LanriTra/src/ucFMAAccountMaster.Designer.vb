Partial Class ucFMAAccountMaster
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pnlData = New System.Windows.Forms.Panel()
        Me.pnlData_0 = New System.Windows.Forms.Panel()
        Me.tjtxtNameAddess_0 = New LanriTra.ucTJTextBox()
        Me.lblAddress_0 = New System.Windows.Forms.Label()
        Me.lblCompanyRef = New System.Windows.Forms.Label()
        Me.lblBankCountry = New System.Windows.Forms.Label()
        Me.lblVATNumber_0 = New System.Windows.Forms.Label()
        Me.lblVatCountry_0 = New System.Windows.Forms.Label()
        Me.lblCurrency_0 = New System.Windows.Forms.Label()
        Me.lblCountry_0 = New System.Windows.Forms.Label()
        Me.lblFax_0 = New System.Windows.Forms.Label()
        Me.lblEmail_0 = New System.Windows.Forms.Label()
        Me.lblTelephone_0 = New System.Windows.Forms.Label()
        Me.lblContact_0 = New System.Windows.Forms.Label()
        Me.lblName_0 = New System.Windows.Forms.Label()
        Me.lblAccountName_0 = New System.Windows.Forms.Label()
        Me.tjtxtEmail_0 = New LanriTra.ucTJTextBox()
        Me.tjtxtFax_0 = New LanriTra.ucTJTextBox()
        Me.tjtxtTelephone_0 = New LanriTra.ucTJTextBox()
        Me.tjtxtContactName_0 = New LanriTra.ucTJTextBox()
        Me.tjLine_0 = New TJUI1.ucTJContlsLine()
        Me.tjtxtCompanyRef = New LanriTra.ucTJTextBox()
        Me.tjlblBankCountry_2 = New LanriTra.ucTJLabel()
        Me.tjcboBankCountry_0 = New LanriTra.ucTJCombo()
        Me.tjtxtTaxNumber_0 = New LanriTra.ucTJTextBox()
        Me.tjcboTaxCountry_0 = New LanriTra.ucTJCombo()
        Me.tjlblTaxCountry_0 = New LanriTra.ucTJLabel()
        Me.tjcboCurrency_0 = New LanriTra.ucTJCombo()
        Me.tjlblCurrency_0 = New LanriTra.ucTJLabel()
        Me.tjcboCountry_0 = New LanriTra.ucTJCombo()
        Me.tjlblCountry_0 = New LanriTra.ucTJLabel()
        Me.tjtxtPostCode_0 = New LanriTra.ucTJTextBox()
        Me.tjtxtAddressLine_50 = New LanriTra.ucTJTextBox()
        Me.tjtxtAddressLine_40 = New LanriTra.ucTJTextBox()
        Me.tjtxtAddressLine_30 = New LanriTra.ucTJTextBox()
        Me.tjtxtAddressLine_20 = New LanriTra.ucTJTextBox()
        Me.tjtxtAddressLine_10 = New LanriTra.ucTJTextBox()
        Me.UcTJTextBox8 = New LanriTra.ucTJTextBox()
        Me.tjtxtAccountName_0 = New LanriTra.ucTJTextBox()
        Me.lblPostcode_0 = New System.Windows.Forms.Label()
        Me.pnlData_2 = New System.Windows.Forms.Panel()
        Me.tjtxtNameAddess_2 = New LanriTra.ucTJTextBox()
        Me.tjtxtAddressLine_6 = New LanriTra.ucTJTextBox()
        Me.lblAddress_2 = New System.Windows.Forms.Label()
        Me.lblAccrualAccount = New System.Windows.Forms.Label()
        Me.lblRelatedAccount = New System.Windows.Forms.Label()
        Me.lblRelatedAccounts = New System.Windows.Forms.Label()
        Me.lblLanguage = New System.Windows.Forms.Label()
        Me.lblCurrency_2 = New System.Windows.Forms.Label()
        Me.lblCountry_2 = New System.Windows.Forms.Label()
        Me.lblStatus_2 = New System.Windows.Forms.Label()
        Me.lblName_2 = New System.Windows.Forms.Label()
        Me.lblAccountName_2 = New System.Windows.Forms.Label()
        Me.tjcboStatus_2 = New LanriTra.ucTJCombo()
        Me.tjtxtAccountName_2 = New LanriTra.ucTJTextBox()
        Me.c1tabData = New C1.Win.C1Command.C1DockingTab()
        Me.c1tabDataPage_1 = New C1.Win.C1Command.C1DockingTabPage()
        Me.pnlData_3 = New System.Windows.Forms.Panel()
        Me.lblInvoiceContra = New System.Windows.Forms.Label()
        Me.lblCreditLimit = New System.Windows.Forms.Label()
        Me.lblPayAccount = New System.Windows.Forms.Label()
        Me.lblPaymentMethod = New System.Windows.Forms.Label()
        Me.lblBankDetails = New System.Windows.Forms.Label()
        Me.lblPaymentTerms = New System.Windows.Forms.Label()
        Me.lblVATNumber_2 = New System.Windows.Forms.Label()
        Me.lblVatCountry_2 = New System.Windows.Forms.Label()
        Me.lblVatType = New System.Windows.Forms.Label()
        Me.tjnumCreditLimit = New LanriTra.ucTJNumeric()
        Me.pnlBankCode_4 = New System.Windows.Forms.Panel()
        Me.tjtxtBankCode_4 = New LanriTra.ucTJTextBox()
        Me.lblBankFormat_4 = New System.Windows.Forms.Label()
        Me.lblBankCode_4 = New System.Windows.Forms.Label()
        Me.pnlBankCode_3 = New System.Windows.Forms.Panel()
        Me.tjtxtBankCode_3 = New LanriTra.ucTJTextBox()
        Me.lblBankFormat_3 = New System.Windows.Forms.Label()
        Me.lblBankCode_3 = New System.Windows.Forms.Label()
        Me.pnlBankCode_2 = New System.Windows.Forms.Panel()
        Me.tjtxtBankCode_2 = New LanriTra.ucTJTextBox()
        Me.lblBankFormat_2 = New System.Windows.Forms.Label()
        Me.lblBankCode_2 = New System.Windows.Forms.Label()
        Me.pnlBankCode_1 = New System.Windows.Forms.Panel()
        Me.tjtxtBankCode_1 = New LanriTra.ucTJTextBox()
        Me.lblBankFormat_1 = New System.Windows.Forms.Label()
        Me.lblBankCode_1 = New System.Windows.Forms.Label()
        Me.tjtxtInvoiceContra_4 = New LanriTra.ucTJTextBox()
        Me.tjtxtInvoiceContra_3 = New LanriTra.ucTJTextBox()
        Me.tjtxtInvoiceContra_2 = New LanriTra.ucTJTextBox()
        Me.tjtxtInvoiceContra_1 = New LanriTra.ucTJTextBox()
        Me.tjcboBankCountry_2 = New LanriTra.ucTJCombo()
        Me.tjtxtPayAccount = New LanriTra.ucTJTextBox()
        Me.tjcboPayType = New LanriTra.ucTJCombo()
        Me.tjlblPayType = New LanriTra.ucTJLabel()
        Me.tjcboPayTerms = New LanriTra.ucTJCombo()
        Me.tjlblPayTerms = New LanriTra.ucTJLabel()
        Me.tjtxtTaxNumber_2 = New LanriTra.ucTJTextBox()
        Me.tjcboTaxCountry_2 = New LanriTra.ucTJCombo()
        Me.tjcboTaxType = New LanriTra.ucTJCombo()
        Me.tjlblTaxType = New LanriTra.ucTJLabel()
        Me.linData_9 = New TJUI1.ucTJContlsLine()
        Me.linData_8 = New TJUI1.ucTJContlsLine()
        Me.c1tabDataPage_2 = New C1.Win.C1Command.C1DockingTabPage()
        Me.pnlData_4 = New System.Windows.Forms.Panel()
        Me.lblEmail_2 = New System.Windows.Forms.Label()
        Me.lblFax_2 = New System.Windows.Forms.Label()
        Me.lblTelephone_2 = New System.Windows.Forms.Label()
        Me.lblContact_2 = New System.Windows.Forms.Label()
        Me.lblReference_2 = New System.Windows.Forms.Label()
        Me.lblCertificateReference = New System.Windows.Forms.Label()
        Me.lblSelectorB = New System.Windows.Forms.Label()
        Me.lblAdminCode = New System.Windows.Forms.Label()
        Me.lblCertificate = New System.Windows.Forms.Label()
        Me.lblSelectorA = New System.Windows.Forms.Label()
        Me.lblReportingCode = New System.Windows.Forms.Label()
        Me.tjtxtEmail_2 = New LanriTra.ucTJTextBox()
        Me.tjtxtFax_2 = New LanriTra.ucTJTextBox()
        Me.tjtxtTelephone_2 = New LanriTra.ucTJTextBox()
        Me.tjtxtContactName_2 = New LanriTra.ucTJTextBox()
        Me.tjtxtCertificateRef = New LanriTra.ucTJTextBox()
        Me.tjtxtCertificate = New LanriTra.ucTJTextBox()
        Me.tjcboSelectorB = New LanriTra.ucTJCombo()
        Me.tjlblSelectorB = New LanriTra.ucTJLabel()
        Me.tjcboSelectorA = New LanriTra.ucTJCombo()
        Me.tjlblSelectorA = New LanriTra.ucTJLabel()
        Me.tjtxtAccountRef_2 = New LanriTra.ucTJTextBox()
        Me.tjcboAdminCode = New LanriTra.ucTJCombo()
        Me.tjlblAdminCode = New LanriTra.ucTJLabel()
        Me.tjcboReportingCode = New LanriTra.ucTJCombo()
        Me.tjlblReportingCode = New LanriTra.ucTJLabel()
        Me.linData_2 = New TJUI1.ucTJContlsLine()
        Me.tjtxtAccrualAccount = New LanriTra.ucTJTextBox()
        Me.tjtxtRelatedAccount = New LanriTra.ucTJTextBox()
        Me.tjcboLanguage = New LanriTra.ucTJCombo()
        Me.tjlblLanguage = New LanriTra.ucTJLabel()
        Me.tjcboCurrency_2 = New LanriTra.ucTJCombo()
        Me.tjlblCurrency_2 = New LanriTra.ucTJLabel()
        Me.tjcboCountry_2 = New LanriTra.ucTJCombo()
        Me.tjlblCountry_2 = New LanriTra.ucTJLabel()
        Me.tjtxtPostCode_2 = New LanriTra.ucTJTextBox()
        Me.tjtxtAddressLine_5 = New LanriTra.ucTJTextBox()
        Me.tjtxtAddressLine_4 = New LanriTra.ucTJTextBox()
        Me.tjtxtAddressLine_3 = New LanriTra.ucTJTextBox()
        Me.tjtxtAddressLine_2 = New LanriTra.ucTJTextBox()
        Me.tjtxtAddressLine_1 = New LanriTra.ucTJTextBox()
        Me.linData_1 = New TJUI1.ucTJContlsLine()
        Me.tjtxtPostCodeLine = New LanriTra.ucTJTextBox()
        Me.lblPostcode_2 = New System.Windows.Forms.Label()
        Me.pnlData_1 = New System.Windows.Forms.Panel()
        Me.lblAnalysisCodePolicies = New System.Windows.Forms.Label()
        Me.lblReporting = New System.Windows.Forms.Label()
        Me.lblAlternativeAccount = New System.Windows.Forms.Label()
        Me.lblBudgetReportCode = New System.Windows.Forms.Label()
        Me.lblTaxLineNumber = New System.Windows.Forms.Label()
        Me.lblReportingLine = New System.Windows.Forms.Label()
        Me.lblAnalysisCodes = New System.Windows.Forms.Label()
        Me.lblYearEndException = New System.Windows.Forms.Label()
        Me.lblAnalysisRuleException = New System.Windows.Forms.Label()
        Me.lblRevaluation = New System.Windows.Forms.Label()
        Me.lblStatus_1 = New System.Windows.Forms.Label()
        Me.lblCurrency_1 = New System.Windows.Forms.Label()
        Me.lblAccountName_1 = New System.Windows.Forms.Label()
        Me.tjlblCurrency_1 = New LanriTra.ucTJLabel()
        Me.tjlblAnalysisType = New LanriTra.ucTJLabel()
        Me.lblFixedAsset = New System.Windows.Forms.Label()
        Me.lblACode = New System.Windows.Forms.Label()
        Me.lblCostCentre = New System.Windows.Forms.Label()
        Me.lblProject = New System.Windows.Forms.Label()
        Me.tjtxtGroupName = New LanriTra.ucTJTextBox()
        Me.tjlblAnalysisRuleForClass = New LanriTra.ucTJLabel()
        Me.tjlblAnalysisRule = New LanriTra.ucTJLabel()
        Me.tjlblRevalutaion = New LanriTra.ucTJLabel()
        Me.tjlblYearEndExcept = New LanriTra.ucTJLabel()
        Me.tjlblBudgetReporting = New LanriTra.ucTJLabel()
        Me.tjlblReportingLine = New LanriTra.ucTJLabel()
        Me.linData_5 = New TJUI1.ucTJContlsLine()
        Me.linData_4 = New TJUI1.ucTJContlsLine()
        Me.linData_3 = New TJUI1.ucTJContlsLine()
        Me.tjtxtAccountName_1 = New LanriTra.ucTJTextBox()
        Me.tjcboStatus_1 = New LanriTra.ucTJCombo()
        Me.tjcboCurrency_1 = New LanriTra.ucTJCombo()
        Me.tjcboRevaluation = New LanriTra.ucTJCombo()
        Me.tjcboAnalysisRule = New LanriTra.ucTJCombo()
        Me.tjcboAnalysisType = New LanriTra.ucTJCombo()
        Me.tjtxtProject = New LanriTra.ucTJTextBox()
        Me.tjtxtCostCentre = New LanriTra.ucTJTextBox()
        Me.tjtxtACode = New LanriTra.ucTJTextBox()
        Me.tjtxtFixedAsset = New LanriTra.ucTJTextBox()
        Me.tjcboYearEndExcept = New LanriTra.ucTJCombo()
        Me.tjcboReportingLine = New LanriTra.ucTJCombo()
        Me.tjcboBudgetCode = New LanriTra.ucTJCombo()
        Me.tjtxtTaxLineNo = New LanriTra.ucTJTextBox()
        Me.tjtxtAlternateAccount = New LanriTra.ucTJTextBox()
        Me.pnlAccount = New System.Windows.Forms.Panel()
        Me.tjlblAccount = New LanriTra.ucTJLabel()
        Me.pnlNewAccount = New System.Windows.Forms.Panel()
        Me.tjcboLedger = New LanriTra.ucTJCombo()
        Me.lblLedgerNo = New System.Windows.Forms.Label()
        Me.tjtxtAccountNo = New LanriTra.ucTJTextBox()
        Me.lblLedger = New System.Windows.Forms.Label()
        Me.lblAccountNo = New System.Windows.Forms.Label()
        Me.lblAccountNumber = New System.Windows.Forms.Label()
        Me.tjlblGroupName = New LanriTra.ucTJLabel()
        Me.tjlblClassName = New LanriTra.ucTJLabel()
        Me.tjtxtAccount = New LanriTra.ucTJTextBox()
        Me.pnlAccNotes = New System.Windows.Forms.Panel()
        Me.lblVewAccountNotes = New System.Windows.Forms.LinkLabel()
        Me.txtAccNotes = New System.Windows.Forms.RichTextBox()
        Me.lblAccNotes = New System.Windows.Forms.Label()
        Me.linAccNotes = New TJUI1.ucTJContlsLine()
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.linData_7 = New TJUI1.ucTJContlsLine()
        Me.linData_6 = New TJUI1.ucTJContlsLine()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.tjlblLongDescription = New LanriTra.ucTJLabel()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlData.SuspendLayout()
        Me.pnlData_0.SuspendLayout()
        Me.pnlData_2.SuspendLayout()
        CType(Me.c1tabData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.c1tabData.SuspendLayout()
        Me.c1tabDataPage_1.SuspendLayout()
        Me.pnlData_3.SuspendLayout()
        Me.pnlBankCode_4.SuspendLayout()
        Me.pnlBankCode_3.SuspendLayout()
        Me.pnlBankCode_2.SuspendLayout()
        Me.pnlBankCode_1.SuspendLayout()
        Me.c1tabDataPage_2.SuspendLayout()
        Me.pnlData_4.SuspendLayout()
        Me.pnlData_1.SuspendLayout()
        Me.pnlAccount.SuspendLayout()
        Me.pnlNewAccount.SuspendLayout()
        Me.pnlAccNotes.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlData
        '
        Me.pnlData.Controls.Add(Me.pnlData_0)
        Me.pnlData.Controls.Add(Me.pnlData_2)
        Me.pnlData.Controls.Add(Me.pnlData_1)
        Me.pnlData.Controls.Add(Me.pnlAccount)
        Me.pnlData.Controls.Add(Me.pnlAccNotes)
        Me.pnlData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlData.Location = New System.Drawing.Point(0, 0)
        Me.pnlData.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlData.Name = "pnlData"
        Me.pnlData.Size = New System.Drawing.Size(1052, 619)
        Me.pnlData.TabIndex = 0
        '
        'pnlData_0
        '
        Me.pnlData_0.Controls.Add(Me.tjtxtNameAddess_0)
        Me.pnlData_0.Controls.Add(Me.lblAddress_0)
        Me.pnlData_0.Controls.Add(Me.lblCompanyRef)
        Me.pnlData_0.Controls.Add(Me.lblBankCountry)
        Me.pnlData_0.Controls.Add(Me.lblVATNumber_0)
        Me.pnlData_0.Controls.Add(Me.lblVatCountry_0)
        Me.pnlData_0.Controls.Add(Me.lblCurrency_0)
        Me.pnlData_0.Controls.Add(Me.lblCountry_0)
        Me.pnlData_0.Controls.Add(Me.lblFax_0)
        Me.pnlData_0.Controls.Add(Me.lblEmail_0)
        Me.pnlData_0.Controls.Add(Me.lblTelephone_0)
        Me.pnlData_0.Controls.Add(Me.lblContact_0)
        Me.pnlData_0.Controls.Add(Me.lblName_0)
        Me.pnlData_0.Controls.Add(Me.lblAccountName_0)
        Me.pnlData_0.Controls.Add(Me.tjtxtEmail_0)
        Me.pnlData_0.Controls.Add(Me.tjtxtFax_0)
        Me.pnlData_0.Controls.Add(Me.tjtxtTelephone_0)
        Me.pnlData_0.Controls.Add(Me.tjtxtContactName_0)
        Me.pnlData_0.Controls.Add(Me.tjLine_0)
        Me.pnlData_0.Controls.Add(Me.tjtxtCompanyRef)
        Me.pnlData_0.Controls.Add(Me.tjlblBankCountry_2)
        Me.pnlData_0.Controls.Add(Me.tjcboBankCountry_0)
        Me.pnlData_0.Controls.Add(Me.tjtxtTaxNumber_0)
        Me.pnlData_0.Controls.Add(Me.tjcboTaxCountry_0)
        Me.pnlData_0.Controls.Add(Me.tjlblTaxCountry_0)
        Me.pnlData_0.Controls.Add(Me.tjcboCurrency_0)
        Me.pnlData_0.Controls.Add(Me.tjcboCountry_0)
        Me.pnlData_0.Controls.Add(Me.tjlblCurrency_0)
        Me.pnlData_0.Controls.Add(Me.tjlblCountry_0)
        Me.pnlData_0.Controls.Add(Me.tjtxtPostCode_0)
        Me.pnlData_0.Controls.Add(Me.tjtxtAddressLine_50)
        Me.pnlData_0.Controls.Add(Me.tjtxtAddressLine_40)
        Me.pnlData_0.Controls.Add(Me.tjtxtAddressLine_30)
        Me.pnlData_0.Controls.Add(Me.tjtxtAddressLine_20)
        Me.pnlData_0.Controls.Add(Me.tjtxtAddressLine_10)
        Me.pnlData_0.Controls.Add(Me.UcTJTextBox8)
        Me.pnlData_0.Controls.Add(Me.tjtxtAccountName_0)
        Me.pnlData_0.Controls.Add(Me.lblPostcode_0)
        Me.pnlData_0.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlData_0.Location = New System.Drawing.Point(0, 530)
        Me.pnlData_0.Name = "pnlData_0"
        Me.pnlData_0.Size = New System.Drawing.Size(1052, 40)
        Me.pnlData_0.TabIndex = 200
        Me.pnlData_0.Visible = False
        '
        'tjtxtNameAddess_0
        '
        Me.tjtxtNameAddess_0.AcceptsReturn = False
        Me.tjtxtNameAddess_0.AccessibleName = "FULL_NAME_ADDRESS"
        Me.tjtxtNameAddess_0.AllowPopup = False
        Me.tjtxtNameAddess_0.AllowSpaces = False
        Me.tjtxtNameAddess_0.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtNameAddess_0.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtNameAddess_0.DataBinding = ""
        Me.tjtxtNameAddess_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtNameAddess_0.IsAssetNo = False
        Me.tjtxtNameAddess_0.IsPassword = False
        Me.tjtxtNameAddess_0.Location = New System.Drawing.Point(175, 75)
        Me.tjtxtNameAddess_0.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtNameAddess_0.MaxLength = 0
        Me.tjtxtNameAddess_0.Name = "tjtxtNameAddess_0"
        Me.tjtxtNameAddess_0.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtNameAddess_0.ReadOnly = False
        Me.tjtxtNameAddess_0.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtNameAddess_0.Size = New System.Drawing.Size(400, 130)
        Me.tjtxtNameAddess_0.TabIndex = 1110
        Me.tjtxtNameAddess_0.Tag = ""
        Me.tjtxtNameAddess_0.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_MULTILINE
        Me.tjtxtNameAddess_0.TextBoxUsage = ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtNameAddess_0.TJLabelControl = Nothing
        Me.tjtxtNameAddess_0.ValueIsNumeric = False
        '
        'lblAddress_0
        '
        Me.lblAddress_0.AccessibleDescription = "litAddress"
        Me.lblAddress_0.AutoSize = True
        Me.lblAddress_0.Location = New System.Drawing.Point(10, 97)
        Me.lblAddress_0.Name = "lblAddress_0"
        Me.lblAddress_0.Size = New System.Drawing.Size(59, 17)
        Me.lblAddress_0.TabIndex = 10024
        Me.lblAddress_0.Text = "Address:"
        '
        'lblCompanyRef
        '
        Me.lblCompanyRef.AccessibleDescription = "litReference"
        Me.lblCompanyRef.AutoSize = True
        Me.lblCompanyRef.Location = New System.Drawing.Point(640, 177)
        Me.lblCompanyRef.Name = "lblCompanyRef"
        Me.lblCompanyRef.Size = New System.Drawing.Size(69, 17)
        Me.lblCompanyRef.TabIndex = 10023
        Me.lblCompanyRef.Text = "Reference:"
        '
        'lblBankCountry
        '
        Me.lblBankCountry.AccessibleDescription = "litBankCountry"
        Me.lblBankCountry.AutoSize = True
        Me.lblBankCountry.Location = New System.Drawing.Point(640, 152)
        Me.lblBankCountry.Name = "lblBankCountry"
        Me.lblBankCountry.Size = New System.Drawing.Size(87, 17)
        Me.lblBankCountry.TabIndex = 10022
        Me.lblBankCountry.Text = "Bank Country:"
        '
        'lblVATNumber_0
        '
        Me.lblVATNumber_0.AccessibleDescription = "litVATRegNo"
        Me.lblVATNumber_0.AutoSize = True
        Me.lblVATNumber_0.Location = New System.Drawing.Point(640, 127)
        Me.lblVATNumber_0.Name = "lblVATNumber_0"
        Me.lblVATNumber_0.Size = New System.Drawing.Size(84, 17)
        Me.lblVATNumber_0.TabIndex = 10021
        Me.lblVATNumber_0.Text = "VAT Number:"
        '
        'lblVatCountry_0
        '
        Me.lblVatCountry_0.AccessibleDescription = "litVATCountry"
        Me.lblVatCountry_0.AutoSize = True
        Me.lblVatCountry_0.Location = New System.Drawing.Point(640, 102)
        Me.lblVatCountry_0.Name = "lblVatCountry_0"
        Me.lblVatCountry_0.Size = New System.Drawing.Size(92, 17)
        Me.lblVatCountry_0.TabIndex = 10020
        Me.lblVatCountry_0.Text = "V.A.T. Country:"
        '
        'lblCurrency_0
        '
        Me.lblCurrency_0.AccessibleDescription = "litCurrency"
        Me.lblCurrency_0.AutoSize = True
        Me.lblCurrency_0.Location = New System.Drawing.Point(640, 77)
        Me.lblCurrency_0.Name = "lblCurrency_0"
        Me.lblCurrency_0.Size = New System.Drawing.Size(62, 17)
        Me.lblCurrency_0.TabIndex = 10019
        Me.lblCurrency_0.Text = "Currency:"
        '
        'lblCountry_0
        '
        Me.lblCountry_0.AccessibleDescription = "litCountry"
        Me.lblCountry_0.AutoSize = True
        Me.lblCountry_0.Location = New System.Drawing.Point(10, 42)
        Me.lblCountry_0.Name = "lblCountry_0"
        Me.lblCountry_0.Size = New System.Drawing.Size(56, 17)
        Me.lblCountry_0.TabIndex = 10018
        Me.lblCountry_0.Text = "Country:"
        '
        'lblFax_0
        '
        Me.lblFax_0.AccessibleDescription = "litFax"
        Me.lblFax_0.AutoSize = True
        Me.lblFax_0.Location = New System.Drawing.Point(640, 262)
        Me.lblFax_0.Name = "lblFax_0"
        Me.lblFax_0.Size = New System.Drawing.Size(30, 17)
        Me.lblFax_0.TabIndex = 10017
        Me.lblFax_0.Text = "Fax:"
        '
        'lblEmail_0
        '
        Me.lblEmail_0.AccessibleDescription = "litEmail"
        Me.lblEmail_0.AutoSize = True
        Me.lblEmail_0.Location = New System.Drawing.Point(10, 292)
        Me.lblEmail_0.Name = "lblEmail_0"
        Me.lblEmail_0.Size = New System.Drawing.Size(47, 17)
        Me.lblEmail_0.TabIndex = 10016
        Me.lblEmail_0.Text = "E-mail:"
        '
        'lblTelephone_0
        '
        Me.lblTelephone_0.AccessibleDescription = "litTelephone"
        Me.lblTelephone_0.AutoSize = True
        Me.lblTelephone_0.Location = New System.Drawing.Point(10, 262)
        Me.lblTelephone_0.Name = "lblTelephone_0"
        Me.lblTelephone_0.Size = New System.Drawing.Size(71, 17)
        Me.lblTelephone_0.TabIndex = 10015
        Me.lblTelephone_0.Text = "Telephone:"
        '
        'lblContact_0
        '
        Me.lblContact_0.AccessibleDescription = "litContact"
        Me.lblContact_0.AutoSize = True
        Me.lblContact_0.Location = New System.Drawing.Point(10, 232)
        Me.lblContact_0.Name = "lblContact_0"
        Me.lblContact_0.Size = New System.Drawing.Size(55, 17)
        Me.lblContact_0.TabIndex = 10014
        Me.lblContact_0.Text = "Contact:"
        '
        'lblName_0
        '
        Me.lblName_0.AccessibleDescription = "litNameAnd"
        Me.lblName_0.AutoSize = True
        Me.lblName_0.Location = New System.Drawing.Point(10, 77)
        Me.lblName_0.Name = "lblName_0"
        Me.lblName_0.Size = New System.Drawing.Size(47, 17)
        Me.lblName_0.TabIndex = 10012
        Me.lblName_0.Text = "Name &"
        '
        'lblAccountName_0
        '
        Me.lblAccountName_0.AccessibleDescription = "litFMACompanyName"
        Me.lblAccountName_0.AutoSize = True
        Me.lblAccountName_0.Location = New System.Drawing.Point(10, 7)
        Me.lblAccountName_0.Name = "lblAccountName_0"
        Me.lblAccountName_0.Size = New System.Drawing.Size(135, 17)
        Me.lblAccountName_0.TabIndex = 10011
        Me.lblAccountName_0.Text = "FMA Company Name:"
        '
        'tjtxtEmail_0
        '
        Me.tjtxtEmail_0.AcceptsReturn = False
        Me.tjtxtEmail_0.AccessibleName = "EMAIL"
        Me.tjtxtEmail_0.AllowPopup = False
        Me.tjtxtEmail_0.AllowSpaces = False
        Me.tjtxtEmail_0.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtEmail_0.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtEmail_0.DataBinding = ""
        Me.tjtxtEmail_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtEmail_0.IsAssetNo = False
        Me.tjtxtEmail_0.IsPassword = False
        Me.tjtxtEmail_0.Location = New System.Drawing.Point(175, 290)
        Me.tjtxtEmail_0.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtEmail_0.MaxLength = 96
        Me.tjtxtEmail_0.Name = "tjtxtEmail_0"
        Me.tjtxtEmail_0.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtEmail_0.ReadOnly = False
        Me.tjtxtEmail_0.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtEmail_0.Size = New System.Drawing.Size(825, 22)
        Me.tjtxtEmail_0.TabIndex = 217
        Me.tjtxtEmail_0.Tag = ""
        Me.tjtxtEmail_0.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtEmail_0.TextBoxUsage = ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtEmail_0.TJLabelControl = Nothing
        Me.tjtxtEmail_0.ValueIsNumeric = False
        '
        'tjtxtFax_0
        '
        Me.tjtxtFax_0.AcceptsReturn = False
        Me.tjtxtFax_0.AccessibleName = "FAX"
        Me.tjtxtFax_0.AllowPopup = False
        Me.tjtxtFax_0.AllowSpaces = False
        Me.tjtxtFax_0.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtFax_0.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtFax_0.DataBinding = ""
        Me.tjtxtFax_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtFax_0.IsAssetNo = False
        Me.tjtxtFax_0.IsPassword = False
        Me.tjtxtFax_0.Location = New System.Drawing.Point(780, 260)
        Me.tjtxtFax_0.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtFax_0.MaxLength = 20
        Me.tjtxtFax_0.Name = "tjtxtFax_0"
        Me.tjtxtFax_0.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtFax_0.ReadOnly = False
        Me.tjtxtFax_0.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtFax_0.Size = New System.Drawing.Size(220, 22)
        Me.tjtxtFax_0.TabIndex = 216
        Me.tjtxtFax_0.Tag = ""
        Me.tjtxtFax_0.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtFax_0.TextBoxUsage = ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtFax_0.TJLabelControl = Nothing
        Me.tjtxtFax_0.ValueIsNumeric = False
        '
        'tjtxtTelephone_0
        '
        Me.tjtxtTelephone_0.AcceptsReturn = False
        Me.tjtxtTelephone_0.AccessibleName = "TELEPHONE"
        Me.tjtxtTelephone_0.AllowPopup = False
        Me.tjtxtTelephone_0.AllowSpaces = False
        Me.tjtxtTelephone_0.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtTelephone_0.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtTelephone_0.DataBinding = ""
        Me.tjtxtTelephone_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtTelephone_0.IsAssetNo = False
        Me.tjtxtTelephone_0.IsPassword = False
        Me.tjtxtTelephone_0.Location = New System.Drawing.Point(175, 260)
        Me.tjtxtTelephone_0.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtTelephone_0.MaxLength = 20
        Me.tjtxtTelephone_0.Name = "tjtxtTelephone_0"
        Me.tjtxtTelephone_0.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtTelephone_0.ReadOnly = False
        Me.tjtxtTelephone_0.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtTelephone_0.Size = New System.Drawing.Size(400, 22)
        Me.tjtxtTelephone_0.TabIndex = 215
        Me.tjtxtTelephone_0.Tag = ""
        Me.tjtxtTelephone_0.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtTelephone_0.TextBoxUsage = ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtTelephone_0.TJLabelControl = Nothing
        Me.tjtxtTelephone_0.ValueIsNumeric = False
        '
        'tjtxtContactName_0
        '
        Me.tjtxtContactName_0.AcceptsReturn = False
        Me.tjtxtContactName_0.AccessibleName = "CONTACT_NAME"
        Me.tjtxtContactName_0.AllowPopup = False
        Me.tjtxtContactName_0.AllowSpaces = False
        Me.tjtxtContactName_0.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtContactName_0.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtContactName_0.DataBinding = ""
        Me.tjtxtContactName_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtContactName_0.IsAssetNo = False
        Me.tjtxtContactName_0.IsPassword = False
        Me.tjtxtContactName_0.Location = New System.Drawing.Point(175, 230)
        Me.tjtxtContactName_0.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtContactName_0.MaxLength = 20
        Me.tjtxtContactName_0.Name = "tjtxtContactName_0"
        Me.tjtxtContactName_0.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtContactName_0.ReadOnly = False
        Me.tjtxtContactName_0.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtContactName_0.Size = New System.Drawing.Size(400, 22)
        Me.tjtxtContactName_0.TabIndex = 214
        Me.tjtxtContactName_0.Tag = ""
        Me.tjtxtContactName_0.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtContactName_0.TextBoxUsage = ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtContactName_0.TJLabelControl = Nothing
        Me.tjtxtContactName_0.ValueIsNumeric = False
        '
        'tjLine_0
        '
        Me.tjLine_0.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tjLine_0.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjLine_0.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjLine_0.FlatLineSize = 1
        Me.tjLine_0.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjLine_0.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.TJLineStyle_Etched
        Me.tjLine_0.Location = New System.Drawing.Point(0, 215)
        Me.tjLine_0.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjLine_0.Name = "tjLine_0"
        Me.tjLine_0.Size = New System.Drawing.Size(1065, 1)
        Me.tjLine_0.TabIndex = 1263
        Me.tjLine_0.TabStop = False
        '
        'tjtxtCompanyRef
        '
        Me.tjtxtCompanyRef.AcceptsReturn = False
        Me.tjtxtCompanyRef.AccessibleName = "IDENT"
        Me.tjtxtCompanyRef.AllowPopup = False
        Me.tjtxtCompanyRef.AllowSpaces = False
        Me.tjtxtCompanyRef.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtCompanyRef.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtCompanyRef.DataBinding = ""
        Me.tjtxtCompanyRef.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtCompanyRef.IsAssetNo = False
        Me.tjtxtCompanyRef.IsPassword = False
        Me.tjtxtCompanyRef.Location = New System.Drawing.Point(780, 175)
        Me.tjtxtCompanyRef.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtCompanyRef.MaxLength = 15
        Me.tjtxtCompanyRef.Name = "tjtxtCompanyRef"
        Me.tjtxtCompanyRef.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtCompanyRef.ReadOnly = False
        Me.tjtxtCompanyRef.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtCompanyRef.Size = New System.Drawing.Size(150, 22)
        Me.tjtxtCompanyRef.TabIndex = 213
        Me.tjtxtCompanyRef.Tag = ""
        Me.tjtxtCompanyRef.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtCompanyRef.TextBoxUsage = ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtCompanyRef.TJLabelControl = Nothing
        Me.tjtxtCompanyRef.ValueIsNumeric = False
        '
        'tjlblBankCountry_2
        '
        Me.tjlblBankCountry_2.FontSize = 9.75!
        Me.tjlblBankCountry_2.Literal = ""
        Me.tjlblBankCountry_2.Location = New System.Drawing.Point(840, 152)
        Me.tjlblBankCountry_2.Margin = New System.Windows.Forms.Padding(3, 78, 3, 78)
        Me.tjlblBankCountry_2.Name = "tjlblBankCountry_2"
        Me.tjlblBankCountry_2.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblBankCountry_2.Size = New System.Drawing.Size(199, 18)
        Me.tjlblBankCountry_2.TabIndex = 1244
        Me.tjlblBankCountry_2.TabStop = False
        Me.tjlblBankCountry_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'tjcboBankCountry_0
        '
        Me.tjcboBankCountry_0.AccessibleName = "BANK_COUNTRY"
        Me.tjcboBankCountry_0.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboBankCountry_0.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.tjcboBankCountry_0.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tjcboBankCountry_0.ComboType = ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboBankCountry_0.ComboUsage = ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboBankCountry_0.DataBinding = ""
        Me.tjcboBankCountry_0.DelayValidation = False
        Me.tjcboBankCountry_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboBankCountry_0.Location = New System.Drawing.Point(780, 150)
        Me.tjcboBankCountry_0.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboBankCountry_0.MaxLength = 2
        Me.tjcboBankCountry_0.Name = "tjcboBankCountry_0"
        Me.tjcboBankCountry_0.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboBankCountry_0.ReadOnly = False
        Me.tjcboBankCountry_0.Size = New System.Drawing.Size(50, 22)
        Me.tjcboBankCountry_0.TabIndex = 212
        Me.tjcboBankCountry_0.Tag = ""
        Me.tjcboBankCountry_0.TJLabelControl = Me.tjlblBankCountry_2
        Me.tjcboBankCountry_0.ValueIsHidden = False
        Me.tjcboBankCountry_0.ValueIsNumeric = False
        '
        'tjtxtTaxNumber_0
        '
        Me.tjtxtTaxNumber_0.AcceptsReturn = False
        Me.tjtxtTaxNumber_0.AccessibleName = "VAT_REG_NO"
        Me.tjtxtTaxNumber_0.AllowPopup = False
        Me.tjtxtTaxNumber_0.AllowSpaces = False
        Me.tjtxtTaxNumber_0.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtTaxNumber_0.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtTaxNumber_0.DataBinding = ""
        Me.tjtxtTaxNumber_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtTaxNumber_0.IsAssetNo = False
        Me.tjtxtTaxNumber_0.IsPassword = False
        Me.tjtxtTaxNumber_0.Location = New System.Drawing.Point(780, 125)
        Me.tjtxtTaxNumber_0.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtTaxNumber_0.MaxLength = 15
        Me.tjtxtTaxNumber_0.Name = "tjtxtTaxNumber_0"
        Me.tjtxtTaxNumber_0.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtTaxNumber_0.ReadOnly = False
        Me.tjtxtTaxNumber_0.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtTaxNumber_0.Size = New System.Drawing.Size(150, 22)
        Me.tjtxtTaxNumber_0.TabIndex = 211
        Me.tjtxtTaxNumber_0.Tag = ""
        Me.tjtxtTaxNumber_0.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtTaxNumber_0.TextBoxUsage = ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtTaxNumber_0.TJLabelControl = Nothing
        Me.tjtxtTaxNumber_0.ValueIsNumeric = False
        '
        'tjcboTaxCountry_0
        '
        Me.tjcboTaxCountry_0.AccessibleName = "VAT_COUNTRY"
        Me.tjcboTaxCountry_0.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboTaxCountry_0.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.tjcboTaxCountry_0.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tjcboTaxCountry_0.ComboType = ucTJCombo.ComboTypes.COMBO_TAX_COUNTRY
        Me.tjcboTaxCountry_0.ComboUsage = ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboTaxCountry_0.DataBinding = ""
        Me.tjcboTaxCountry_0.DelayValidation = False
        Me.tjcboTaxCountry_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboTaxCountry_0.Location = New System.Drawing.Point(780, 100)
        Me.tjcboTaxCountry_0.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboTaxCountry_0.MaxLength = 2
        Me.tjcboTaxCountry_0.Name = "tjcboTaxCountry_0"
        Me.tjcboTaxCountry_0.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboTaxCountry_0.ReadOnly = False
        Me.tjcboTaxCountry_0.Size = New System.Drawing.Size(50, 22)
        Me.tjcboTaxCountry_0.TabIndex = 210
        Me.tjcboTaxCountry_0.Tag = ""
        Me.tjcboTaxCountry_0.TJLabelControl = Me.tjlblTaxCountry_0
        Me.tjcboTaxCountry_0.ValueIsHidden = False
        Me.tjcboTaxCountry_0.ValueIsNumeric = False
        '
        'tjlblTaxCountry_0
        '
        Me.tjlblTaxCountry_0.FontSize = 9.75!
        Me.tjlblTaxCountry_0.Literal = ""
        Me.tjlblTaxCountry_0.Location = New System.Drawing.Point(840, 102)
        Me.tjlblTaxCountry_0.Margin = New System.Windows.Forms.Padding(3, 60, 3, 60)
        Me.tjlblTaxCountry_0.Name = "tjlblTaxCountry_0"
        Me.tjlblTaxCountry_0.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblTaxCountry_0.Size = New System.Drawing.Size(200, 18)
        Me.tjlblTaxCountry_0.TabIndex = 1239
        Me.tjlblTaxCountry_0.TabStop = False
        Me.tjlblTaxCountry_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'tjcboCurrency_0
        '
        Me.tjcboCurrency_0.AccessibleName = "CURRENCY_CODE"
        Me.tjcboCurrency_0.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboCurrency_0.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.tjcboCurrency_0.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tjcboCurrency_0.ComboType = ucTJCombo.ComboTypes.COMBO_CURRENCY
        Me.tjcboCurrency_0.ComboUsage = ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboCurrency_0.DataBinding = ""
        Me.tjcboCurrency_0.DelayValidation = False
        Me.tjcboCurrency_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboCurrency_0.Location = New System.Drawing.Point(780, 75)
        Me.tjcboCurrency_0.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboCurrency_0.MaxLength = 3
        Me.tjcboCurrency_0.Name = "tjcboCurrency_0"
        Me.tjcboCurrency_0.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboCurrency_0.ReadOnly = False
        Me.tjcboCurrency_0.Size = New System.Drawing.Size(50, 22)
        Me.tjcboCurrency_0.TabIndex = 209
        Me.tjcboCurrency_0.Tag = ""
        Me.tjcboCurrency_0.TJLabelControl = Me.tjlblCurrency_0
        Me.tjcboCurrency_0.ValueIsHidden = False
        Me.tjcboCurrency_0.ValueIsNumeric = False
        '
        'tjlblCurrency_0
        '
        Me.tjlblCurrency_0.FontSize = 9.75!
        Me.tjlblCurrency_0.Literal = ""
        Me.tjlblCurrency_0.Location = New System.Drawing.Point(840, 77)
        Me.tjlblCurrency_0.Margin = New System.Windows.Forms.Padding(3, 16, 3, 16)
        Me.tjlblCurrency_0.Name = "tjlblCurrency_0"
        Me.tjlblCurrency_0.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblCurrency_0.Size = New System.Drawing.Size(204, 18)
        Me.tjlblCurrency_0.TabIndex = 1116
        Me.tjlblCurrency_0.TabStop = False
        Me.tjlblCurrency_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'tjcboCountry_0
        '
        Me.tjcboCountry_0.AccessibleName = "COUNTRY"
        Me.tjcboCountry_0.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboCountry_0.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.tjcboCountry_0.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tjcboCountry_0.ComboType = ucTJCombo.ComboTypes.COMBO_COUNTRY
        Me.tjcboCountry_0.ComboUsage = ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboCountry_0.DataBinding = ""
        Me.tjcboCountry_0.DelayValidation = False
        Me.tjcboCountry_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboCountry_0.Location = New System.Drawing.Point(175, 40)
        Me.tjcboCountry_0.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboCountry_0.MaxLength = 2
        Me.tjcboCountry_0.Name = "tjcboCountry_0"
        Me.tjcboCountry_0.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboCountry_0.ReadOnly = False
        Me.tjcboCountry_0.Size = New System.Drawing.Size(50, 22)
        Me.tjcboCountry_0.TabIndex = 202
        Me.tjcboCountry_0.Tag = ""
        Me.tjcboCountry_0.TJLabelControl = Me.tjlblCountry_0
        Me.tjcboCountry_0.ValueIsHidden = False
        Me.tjcboCountry_0.ValueIsNumeric = False
        '
        'tjlblCountry_0
        '
        Me.tjlblCountry_0.FontSize = 9.75!
        Me.tjlblCountry_0.Literal = ""
        Me.tjlblCountry_0.Location = New System.Drawing.Point(230, 42)
        Me.tjlblCountry_0.Margin = New System.Windows.Forms.Padding(3, 12, 3, 12)
        Me.tjlblCountry_0.Name = "tjlblCountry_0"
        Me.tjlblCountry_0.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblCountry_0.Size = New System.Drawing.Size(157, 18)
        Me.tjlblCountry_0.TabIndex = 1115
        Me.tjlblCountry_0.TabStop = False
        Me.tjlblCountry_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'tjtxtPostCode_0
        '
        Me.tjtxtPostCode_0.AcceptsReturn = False
        Me.tjtxtPostCode_0.AccessibleName = "POSTCODE"
        Me.tjtxtPostCode_0.AllowPopup = False
        Me.tjtxtPostCode_0.AllowSpaces = False
        Me.tjtxtPostCode_0.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtPostCode_0.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtPostCode_0.DataBinding = ""
        Me.tjtxtPostCode_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtPostCode_0.IsAssetNo = False
        Me.tjtxtPostCode_0.IsPassword = False
        Me.tjtxtPostCode_0.Location = New System.Drawing.Point(475, 40)
        Me.tjtxtPostCode_0.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtPostCode_0.MaxLength = 10
        Me.tjtxtPostCode_0.Name = "tjtxtPostCode_0"
        Me.tjtxtPostCode_0.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtPostCode_0.ReadOnly = False
        Me.tjtxtPostCode_0.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtPostCode_0.Size = New System.Drawing.Size(100, 22)
        Me.tjtxtPostCode_0.TabIndex = 203
        Me.tjtxtPostCode_0.Tag = ""
        Me.tjtxtPostCode_0.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtPostCode_0.TextBoxUsage = ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtPostCode_0.TJLabelControl = Nothing
        Me.tjtxtPostCode_0.ValueIsNumeric = False
        '
        'tjtxtAddressLine_50
        '
        Me.tjtxtAddressLine_50.AcceptsReturn = False
        Me.tjtxtAddressLine_50.AccessibleName = "ADDRESS_LINE_5"
        Me.tjtxtAddressLine_50.AllowPopup = False
        Me.tjtxtAddressLine_50.AllowSpaces = False
        Me.tjtxtAddressLine_50.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtAddressLine_50.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtAddressLine_50.DataBinding = ""
        Me.tjtxtAddressLine_50.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtAddressLine_50.IsAssetNo = False
        Me.tjtxtAddressLine_50.IsPassword = False
        Me.tjtxtAddressLine_50.Location = New System.Drawing.Point(175, 175)
        Me.tjtxtAddressLine_50.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtAddressLine_50.MaxLength = 32
        Me.tjtxtAddressLine_50.Name = "tjtxtAddressLine_50"
        Me.tjtxtAddressLine_50.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtAddressLine_50.ReadOnly = False
        Me.tjtxtAddressLine_50.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtAddressLine_50.Size = New System.Drawing.Size(400, 22)
        Me.tjtxtAddressLine_50.TabIndex = 208
        Me.tjtxtAddressLine_50.Tag = ""
        Me.tjtxtAddressLine_50.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtAddressLine_50.TextBoxUsage = ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtAddressLine_50.TJLabelControl = Nothing
        Me.tjtxtAddressLine_50.ValueIsNumeric = False
        '
        'tjtxtAddressLine_40
        '
        Me.tjtxtAddressLine_40.AcceptsReturn = False
        Me.tjtxtAddressLine_40.AccessibleName = "ADDRESS_LINE_4"
        Me.tjtxtAddressLine_40.AllowPopup = False
        Me.tjtxtAddressLine_40.AllowSpaces = False
        Me.tjtxtAddressLine_40.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtAddressLine_40.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtAddressLine_40.DataBinding = ""
        Me.tjtxtAddressLine_40.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtAddressLine_40.IsAssetNo = False
        Me.tjtxtAddressLine_40.IsPassword = False
        Me.tjtxtAddressLine_40.Location = New System.Drawing.Point(175, 150)
        Me.tjtxtAddressLine_40.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtAddressLine_40.MaxLength = 32
        Me.tjtxtAddressLine_40.Name = "tjtxtAddressLine_40"
        Me.tjtxtAddressLine_40.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtAddressLine_40.ReadOnly = False
        Me.tjtxtAddressLine_40.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtAddressLine_40.Size = New System.Drawing.Size(400, 22)
        Me.tjtxtAddressLine_40.TabIndex = 207
        Me.tjtxtAddressLine_40.Tag = ""
        Me.tjtxtAddressLine_40.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtAddressLine_40.TextBoxUsage = ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtAddressLine_40.TJLabelControl = Nothing
        Me.tjtxtAddressLine_40.ValueIsNumeric = False
        '
        'tjtxtAddressLine_30
        '
        Me.tjtxtAddressLine_30.AcceptsReturn = False
        Me.tjtxtAddressLine_30.AccessibleName = "ADDRESS_LINE_3"
        Me.tjtxtAddressLine_30.AllowPopup = False
        Me.tjtxtAddressLine_30.AllowSpaces = False
        Me.tjtxtAddressLine_30.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtAddressLine_30.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtAddressLine_30.DataBinding = ""
        Me.tjtxtAddressLine_30.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtAddressLine_30.IsAssetNo = False
        Me.tjtxtAddressLine_30.IsPassword = False
        Me.tjtxtAddressLine_30.Location = New System.Drawing.Point(175, 125)
        Me.tjtxtAddressLine_30.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtAddressLine_30.MaxLength = 32
        Me.tjtxtAddressLine_30.Name = "tjtxtAddressLine_30"
        Me.tjtxtAddressLine_30.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtAddressLine_30.ReadOnly = False
        Me.tjtxtAddressLine_30.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtAddressLine_30.Size = New System.Drawing.Size(400, 22)
        Me.tjtxtAddressLine_30.TabIndex = 206
        Me.tjtxtAddressLine_30.Tag = ""
        Me.tjtxtAddressLine_30.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtAddressLine_30.TextBoxUsage = ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtAddressLine_30.TJLabelControl = Nothing
        Me.tjtxtAddressLine_30.ValueIsNumeric = False
        '
        'tjtxtAddressLine_20
        '
        Me.tjtxtAddressLine_20.AcceptsReturn = False
        Me.tjtxtAddressLine_20.AccessibleName = "ADDRESS_LINE_2"
        Me.tjtxtAddressLine_20.AllowPopup = False
        Me.tjtxtAddressLine_20.AllowSpaces = False
        Me.tjtxtAddressLine_20.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtAddressLine_20.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtAddressLine_20.DataBinding = ""
        Me.tjtxtAddressLine_20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtAddressLine_20.IsAssetNo = False
        Me.tjtxtAddressLine_20.IsPassword = False
        Me.tjtxtAddressLine_20.Location = New System.Drawing.Point(175, 100)
        Me.tjtxtAddressLine_20.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtAddressLine_20.MaxLength = 32
        Me.tjtxtAddressLine_20.Name = "tjtxtAddressLine_20"
        Me.tjtxtAddressLine_20.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtAddressLine_20.ReadOnly = False
        Me.tjtxtAddressLine_20.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtAddressLine_20.Size = New System.Drawing.Size(400, 22)
        Me.tjtxtAddressLine_20.TabIndex = 205
        Me.tjtxtAddressLine_20.Tag = ""
        Me.tjtxtAddressLine_20.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtAddressLine_20.TextBoxUsage = ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtAddressLine_20.TJLabelControl = Nothing
        Me.tjtxtAddressLine_20.ValueIsNumeric = False
        '
        'tjtxtAddressLine_10
        '
        Me.tjtxtAddressLine_10.AcceptsReturn = False
        Me.tjtxtAddressLine_10.AccessibleName = "ADDRESS_LINE_1"
        Me.tjtxtAddressLine_10.AllowPopup = False
        Me.tjtxtAddressLine_10.AllowSpaces = False
        Me.tjtxtAddressLine_10.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtAddressLine_10.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtAddressLine_10.DataBinding = ""
        Me.tjtxtAddressLine_10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtAddressLine_10.IsAssetNo = False
        Me.tjtxtAddressLine_10.IsPassword = False
        Me.tjtxtAddressLine_10.Location = New System.Drawing.Point(175, 75)
        Me.tjtxtAddressLine_10.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtAddressLine_10.MaxLength = 32
        Me.tjtxtAddressLine_10.Name = "tjtxtAddressLine_10"
        Me.tjtxtAddressLine_10.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtAddressLine_10.ReadOnly = False
        Me.tjtxtAddressLine_10.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtAddressLine_10.Size = New System.Drawing.Size(400, 22)
        Me.tjtxtAddressLine_10.TabIndex = 204
        Me.tjtxtAddressLine_10.Tag = ""
        Me.tjtxtAddressLine_10.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtAddressLine_10.TextBoxUsage = ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtAddressLine_10.TJLabelControl = Nothing
        Me.tjtxtAddressLine_10.ValueIsNumeric = False
        '
        'UcTJTextBox8
        '
        Me.UcTJTextBox8.AcceptsReturn = False
        Me.UcTJTextBox8.AccessibleName = "POSTCODE_LINE"
        Me.UcTJTextBox8.AllowPopup = False
        Me.UcTJTextBox8.AllowSpaces = False
        Me.UcTJTextBox8.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.UcTJTextBox8.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.UcTJTextBox8.DataBinding = ""
        Me.UcTJTextBox8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UcTJTextBox8.IsAssetNo = False
        Me.UcTJTextBox8.IsPassword = False
        Me.UcTJTextBox8.Location = New System.Drawing.Point(554, 40)
        Me.UcTJTextBox8.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.UcTJTextBox8.MaxLength = 1
        Me.UcTJTextBox8.Name = "UcTJTextBox8"
        Me.UcTJTextBox8.ParentBackColor = System.Drawing.SystemColors.Control
        Me.UcTJTextBox8.ReadOnly = False
        Me.UcTJTextBox8.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.UcTJTextBox8.Size = New System.Drawing.Size(21, 22)
        Me.UcTJTextBox8.TabIndex = 1109
        Me.UcTJTextBox8.TabStop = False
        Me.UcTJTextBox8.Tag = ""
        Me.UcTJTextBox8.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.UcTJTextBox8.TextBoxUsage = ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.UcTJTextBox8.TJLabelControl = Nothing
        Me.UcTJTextBox8.ValueIsNumeric = False
        Me.UcTJTextBox8.Visible = False
        '
        'tjtxtAccountName_0
        '
        Me.tjtxtAccountName_0.AcceptsReturn = False
        Me.tjtxtAccountName_0.AccessibleName = "ACCOUNT_NAME"
        Me.tjtxtAccountName_0.AllowPopup = False
        Me.tjtxtAccountName_0.AllowSpaces = False
        Me.tjtxtAccountName_0.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtAccountName_0.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtAccountName_0.DataBinding = ""
        Me.tjtxtAccountName_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtAccountName_0.IsAssetNo = False
        Me.tjtxtAccountName_0.IsPassword = False
        Me.tjtxtAccountName_0.Location = New System.Drawing.Point(175, 5)
        Me.tjtxtAccountName_0.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtAccountName_0.MaxLength = 32
        Me.tjtxtAccountName_0.Name = "tjtxtAccountName_0"
        Me.tjtxtAccountName_0.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtAccountName_0.ReadOnly = False
        Me.tjtxtAccountName_0.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtAccountName_0.Size = New System.Drawing.Size(400, 22)
        Me.tjtxtAccountName_0.TabIndex = 201
        Me.tjtxtAccountName_0.Tag = ""
        Me.tjtxtAccountName_0.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtAccountName_0.TextBoxUsage = ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtAccountName_0.TJLabelControl = Nothing
        Me.tjtxtAccountName_0.ValueIsNumeric = False
        '
        'lblPostcode_0
        '
        Me.lblPostcode_0.AccessibleDescription = "litPostcode"
        Me.lblPostcode_0.AutoSize = True
        Me.lblPostcode_0.Location = New System.Drawing.Point(400, 42)
        Me.lblPostcode_0.Name = "lblPostcode_0"
        Me.lblPostcode_0.Size = New System.Drawing.Size(65, 17)
        Me.lblPostcode_0.TabIndex = 10013
        Me.lblPostcode_0.Text = "Postcode:"
        '
        'pnlData_2
        '
        Me.pnlData_2.AccessibleDescription = ""
        Me.pnlData_2.Controls.Add(Me.tjtxtNameAddess_2)
        Me.pnlData_2.Controls.Add(Me.tjtxtAddressLine_6)
        Me.pnlData_2.Controls.Add(Me.lblAddress_2)
        Me.pnlData_2.Controls.Add(Me.lblAccrualAccount)
        Me.pnlData_2.Controls.Add(Me.lblRelatedAccount)
        Me.pnlData_2.Controls.Add(Me.lblRelatedAccounts)
        Me.pnlData_2.Controls.Add(Me.lblLanguage)
        Me.pnlData_2.Controls.Add(Me.lblCurrency_2)
        Me.pnlData_2.Controls.Add(Me.lblCountry_2)
        Me.pnlData_2.Controls.Add(Me.lblStatus_2)
        Me.pnlData_2.Controls.Add(Me.lblName_2)
        Me.pnlData_2.Controls.Add(Me.lblAccountName_2)
        Me.pnlData_2.Controls.Add(Me.tjcboStatus_2)
        Me.pnlData_2.Controls.Add(Me.tjtxtAccountName_2)
        Me.pnlData_2.Controls.Add(Me.c1tabData)
        Me.pnlData_2.Controls.Add(Me.tjtxtAccrualAccount)
        Me.pnlData_2.Controls.Add(Me.tjtxtRelatedAccount)
        Me.pnlData_2.Controls.Add(Me.tjcboLanguage)
        Me.pnlData_2.Controls.Add(Me.tjcboCurrency_2)
        Me.pnlData_2.Controls.Add(Me.tjcboCountry_2)
        Me.pnlData_2.Controls.Add(Me.tjtxtPostCode_2)
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
    End Sub

    End Class
