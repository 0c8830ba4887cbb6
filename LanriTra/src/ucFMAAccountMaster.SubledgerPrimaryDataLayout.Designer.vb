Partial Class ucFMAAccountMaster
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucFMAAccountMaster))
        Me.pnlData_2.Controls.Add(Me.tjtxtAddressLine_5)
        Me.pnlData_2.Controls.Add(Me.tjtxtAddressLine_4)
        Me.pnlData_2.Controls.Add(Me.tjtxtAddressLine_3)
        Me.pnlData_2.Controls.Add(Me.tjtxtAddressLine_2)
        Me.pnlData_2.Controls.Add(Me.tjtxtAddressLine_1)
        Me.pnlData_2.Controls.Add(Me.linData_1)
        Me.pnlData_2.Controls.Add(Me.tjlblLanguage)
        Me.pnlData_2.Controls.Add(Me.tjlblCurrency_2)
        Me.pnlData_2.Controls.Add(Me.tjlblCountry_2)
        Me.pnlData_2.Controls.Add(Me.tjtxtPostCodeLine)
        Me.pnlData_2.Controls.Add(Me.lblPostcode_2)
        Me.pnlData_2.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlData_2.Location = New System.Drawing.Point(0, 80)
        Me.pnlData_2.Name = "pnlData_2"
        Me.pnlData_2.Size = New System.Drawing.Size(1052, 450)
        Me.pnlData_2.TabIndex = 1
        Me.pnlData_2.Visible = False
        '
        'tjtxtNameAddess_2
        '
        Me.tjtxtNameAddess_2.AcceptsReturn = False
        Me.tjtxtNameAddess_2.AccessibleName = "FULL_NAME_ADDRESS"
        Me.tjtxtNameAddess_2.AllowPopup = False
        Me.tjtxtNameAddess_2.AllowSpaces = False
        Me.tjtxtNameAddess_2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtNameAddess_2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtNameAddess_2.DataBinding = ""
        Me.tjtxtNameAddess_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtNameAddess_2.IsAssetNo = False
        Me.tjtxtNameAddess_2.IsPassword = False
        Me.tjtxtNameAddess_2.Location = New System.Drawing.Point(175, 75)
        Me.tjtxtNameAddess_2.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtNameAddess_2.MaxLength = 0
        Me.tjtxtNameAddess_2.Name = "tjtxtNameAddess_2"
        Me.tjtxtNameAddess_2.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtNameAddess_2.ReadOnly = False
        Me.tjtxtNameAddess_2.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtNameAddess_2.Size = New System.Drawing.Size(400, 130)
        Me.tjtxtNameAddess_2.TabIndex = 1100
        Me.tjtxtNameAddess_2.Tag = ""
        Me.tjtxtNameAddess_2.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_MULTILINE
        Me.tjtxtNameAddess_2.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtNameAddess_2.TJLabelControl = Nothing
        Me.tjtxtNameAddess_2.ValueIsNumeric = False
        '
        'tjtxtAddressLine_6
        '
        Me.tjtxtAddressLine_6.AcceptsReturn = False
        Me.tjtxtAddressLine_6.AccessibleName = ""
        Me.tjtxtAddressLine_6.AllowPopup = False
        Me.tjtxtAddressLine_6.AllowSpaces = False
        Me.tjtxtAddressLine_6.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtAddressLine_6.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtAddressLine_6.DataBinding = ""
        Me.tjtxtAddressLine_6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtAddressLine_6.IsAssetNo = False
        Me.tjtxtAddressLine_6.IsPassword = False
        Me.tjtxtAddressLine_6.Location = New System.Drawing.Point(175, 200)
        Me.tjtxtAddressLine_6.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtAddressLine_6.MaxLength = 32
        Me.tjtxtAddressLine_6.Name = "tjtxtAddressLine_6"
        Me.tjtxtAddressLine_6.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtAddressLine_6.ReadOnly = False
        Me.tjtxtAddressLine_6.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtAddressLine_6.Size = New System.Drawing.Size(400, 22)
        Me.tjtxtAddressLine_6.TabIndex = 10024
        Me.tjtxtAddressLine_6.TabStop = False
        Me.tjtxtAddressLine_6.Tag = ""
        Me.tjtxtAddressLine_6.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtAddressLine_6.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtAddressLine_6.TJLabelControl = Nothing
        Me.tjtxtAddressLine_6.ValueIsNumeric = False
        Me.tjtxtAddressLine_6.Visible = False
        '
        'lblAddress_2
        '
        Me.lblAddress_2.AccessibleDescription = "litAddress"
        Me.lblAddress_2.AutoSize = True
        Me.lblAddress_2.Location = New System.Drawing.Point(10, 97)
        Me.lblAddress_2.Name = "lblAddress_2"
        Me.lblAddress_2.Size = New System.Drawing.Size(59, 17)
        Me.lblAddress_2.TabIndex = 10023
        Me.lblAddress_2.Text = "Address:"
        '
        'lblAccrualAccount
        '
        Me.lblAccrualAccount.AccessibleDescription = "litAccruals"
        Me.lblAccrualAccount.AutoSize = True
        Me.lblAccrualAccount.Location = New System.Drawing.Point(640, 182)
        Me.lblAccrualAccount.Name = "lblAccrualAccount"
        Me.lblAccrualAccount.Size = New System.Drawing.Size(103, 17)
        Me.lblAccrualAccount.TabIndex = 10022
        Me.lblAccrualAccount.Text = "Accrual Account:"
        '
        'lblRelatedAccount
        '
        Me.lblRelatedAccount.AccessibleDescription = "litRelatedAccount"
        Me.lblRelatedAccount.AutoSize = True
        Me.lblRelatedAccount.Location = New System.Drawing.Point(640, 158)
        Me.lblRelatedAccount.Name = "lblRelatedAccount"
        Me.lblRelatedAccount.Size = New System.Drawing.Size(105, 17)
        Me.lblRelatedAccount.TabIndex = 10021
        Me.lblRelatedAccount.Text = "Related Account:"
        '
        'lblRelatedAccounts
        '
        Me.lblRelatedAccounts.AccessibleDescription = "litRelatedAccounts"
        Me.lblRelatedAccounts.AutoSize = True
        Me.lblRelatedAccounts.Location = New System.Drawing.Point(640, 131)
        Me.lblRelatedAccounts.Name = "lblRelatedAccounts"
        Me.lblRelatedAccounts.Size = New System.Drawing.Size(108, 17)
        Me.lblRelatedAccounts.TabIndex = 10020
        Me.lblRelatedAccounts.Text = "Related Accounts"
        '
        'lblLanguage
        '
        Me.lblLanguage.AccessibleDescription = "litLanguage"
        Me.lblLanguage.AutoSize = True
        Me.lblLanguage.Location = New System.Drawing.Point(640, 102)
        Me.lblLanguage.Name = "lblLanguage"
        Me.lblLanguage.Size = New System.Drawing.Size(68, 17)
        Me.lblLanguage.TabIndex = 10019
        Me.lblLanguage.Text = "Language:"
        '
        'lblCurrency_2
        '
        Me.lblCurrency_2.AccessibleDescription = "litCurrency"
        Me.lblCurrency_2.AutoSize = True
        Me.lblCurrency_2.Location = New System.Drawing.Point(640, 77)
        Me.lblCurrency_2.Name = "lblCurrency_2"
        Me.lblCurrency_2.Size = New System.Drawing.Size(62, 17)
        Me.lblCurrency_2.TabIndex = 10018
        Me.lblCurrency_2.Text = "Currency:"
        '
        'lblCountry_2
        '
        Me.lblCountry_2.AccessibleDescription = "litCountry"
        Me.lblCountry_2.AutoSize = True
        Me.lblCountry_2.Location = New System.Drawing.Point(10, 42)
        Me.lblCountry_2.Name = "lblCountry_2"
        Me.lblCountry_2.Size = New System.Drawing.Size(56, 17)
        Me.lblCountry_2.TabIndex = 10017
        Me.lblCountry_2.Text = "Country:"
        '
        'lblStatus_2
        '
        Me.lblStatus_2.AccessibleDescription = "litStatus"
        Me.lblStatus_2.AutoSize = True
        Me.lblStatus_2.Location = New System.Drawing.Point(640, 7)
        Me.lblStatus_2.Name = "lblStatus_2"
        Me.lblStatus_2.Size = New System.Drawing.Size(46, 17)
        Me.lblStatus_2.TabIndex = 10016
        Me.lblStatus_2.Text = "Status:"
        '
        'lblName_2
        '
        Me.lblName_2.AccessibleDescription = "litNameAnd"
        Me.lblName_2.AutoSize = True
        Me.lblName_2.Location = New System.Drawing.Point(10, 77)
        Me.lblName_2.Name = "lblName_2"
        Me.lblName_2.Size = New System.Drawing.Size(47, 17)
        Me.lblName_2.TabIndex = 10014
        Me.lblName_2.Text = "Name &"
        '
        'lblAccountName_2
        '
        Me.lblAccountName_2.AccessibleDescription = "litAccountName"
        Me.lblAccountName_2.AutoSize = True
        Me.lblAccountName_2.Location = New System.Drawing.Point(10, 7)
        Me.lblAccountName_2.Name = "lblAccountName_2"
        Me.lblAccountName_2.Size = New System.Drawing.Size(96, 17)
        Me.lblAccountName_2.TabIndex = 10013
        Me.lblAccountName_2.Text = "Account Name:"
        '
        'tjcboStatus_2
        '
        Me.tjcboStatus_2.AccessibleName = "STATUS"
        Me.tjcboStatus_2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboStatus_2.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.tjcboStatus_2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboStatus_2.ComboType = LanriTra.ucTJCombo.ComboTypes.COMBO_STATUS_NORMAL
        Me.tjcboStatus_2.ComboUsage = LanriTra.ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboStatus_2.DataBinding = ""
        Me.tjcboStatus_2.DelayValidation = False
        Me.tjcboStatus_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboStatus_2.Location = New System.Drawing.Point(780, 5)
        Me.tjcboStatus_2.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboStatus_2.MaxLength = 1
        Me.tjcboStatus_2.Name = "tjcboStatus_2"
        Me.tjcboStatus_2.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboStatus_2.ReadOnly = False
        Me.tjcboStatus_2.Size = New System.Drawing.Size(90, 22)
        Me.tjcboStatus_2.TabIndex = 9
        Me.tjcboStatus_2.Tag = ""
        Me.tjcboStatus_2.TJLabelControl = Nothing
        Me.tjcboStatus_2.ValueIsHidden = True
        Me.tjcboStatus_2.ValueIsNumeric = True
        '
        'tjtxtAccountName_2
        '
        Me.tjtxtAccountName_2.AcceptsReturn = False
        Me.tjtxtAccountName_2.AccessibleName = "ACCOUNT_NAME"
        Me.tjtxtAccountName_2.AllowPopup = False
        Me.tjtxtAccountName_2.AllowSpaces = False
        Me.tjtxtAccountName_2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtAccountName_2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtAccountName_2.DataBinding = ""
        Me.tjtxtAccountName_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtAccountName_2.IsAssetNo = False
        Me.tjtxtAccountName_2.IsPassword = False
        Me.tjtxtAccountName_2.Location = New System.Drawing.Point(175, 5)
        Me.tjtxtAccountName_2.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtAccountName_2.MaxLength = 32
        Me.tjtxtAccountName_2.Name = "tjtxtAccountName_2"
        Me.tjtxtAccountName_2.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtAccountName_2.ReadOnly = False
        Me.tjtxtAccountName_2.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtAccountName_2.Size = New System.Drawing.Size(400, 22)
        Me.tjtxtAccountName_2.TabIndex = 1
        Me.tjtxtAccountName_2.Tag = ""
        Me.tjtxtAccountName_2.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtAccountName_2.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtAccountName_2.TJLabelControl = Nothing
        Me.tjtxtAccountName_2.ValueIsNumeric = False
        '
        'c1tabData
        '
        Me.c1tabData.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.c1tabData.Controls.Add(Me.c1tabDataPage_1)
        Me.c1tabData.Controls.Add(Me.c1tabDataPage_2)
        Me.c1tabData.Indent = 10
        Me.c1tabData.Location = New System.Drawing.Point(0, 240)
        Me.c1tabData.Name = "c1tabData"
        Me.c1tabData.SelectedIndex = 0
        Me.c1tabData.Size = New System.Drawing.Size(1052, 308)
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
        Me.c1tabDataPage_1.Controls.Add(Me.pnlData_3)
        Me.c1tabDataPage_1.Location = New System.Drawing.Point(0, 29)
        Me.c1tabDataPage_1.Name = "c1tabDataPage_1"
        Me.c1tabDataPage_1.Size = New System.Drawing.Size(1052, 279)
        Me.c1tabDataPage_1.TabBackColor = System.Drawing.SystemColors.Control
        Me.c1tabDataPage_1.TabBackColorSelected = System.Drawing.SystemColors.Control
        Me.c1tabDataPage_1.TabForeColor = System.Drawing.SystemColors.ControlText
        Me.c1tabDataPage_1.TabIndex = 0
        Me.c1tabDataPage_1.TabStop = False
        Me.c1tabDataPage_1.Text = "Primary Data"
        '
        'pnlData_3
        '
        Me.pnlData_3.BackColor = System.Drawing.SystemColors.Control
        Me.pnlData_3.Controls.Add(Me.lblInvoiceContra)
        Me.pnlData_3.Controls.Add(Me.lblCreditLimit)
        Me.pnlData_3.Controls.Add(Me.lblPayAccount)
        Me.pnlData_3.Controls.Add(Me.lblPaymentMethod)
        Me.pnlData_3.Controls.Add(Me.lblBankDetails)
        Me.pnlData_3.Controls.Add(Me.lblPaymentTerms)
        Me.pnlData_3.Controls.Add(Me.lblVATNumber_2)
        Me.pnlData_3.Controls.Add(Me.lblVatCountry_2)
        Me.pnlData_3.Controls.Add(Me.lblVatType)
        Me.pnlData_3.Controls.Add(Me.tjnumCreditLimit)
        Me.pnlData_3.Controls.Add(Me.pnlBankCode_4)
        Me.pnlData_3.Controls.Add(Me.pnlBankCode_3)
        Me.pnlData_3.Controls.Add(Me.pnlBankCode_2)
        Me.pnlData_3.Controls.Add(Me.pnlBankCode_1)
        Me.pnlData_3.Controls.Add(Me.tjtxtInvoiceContra_4)
        Me.pnlData_3.Controls.Add(Me.tjtxtInvoiceContra_3)
        Me.pnlData_3.Controls.Add(Me.tjtxtInvoiceContra_2)
        Me.pnlData_3.Controls.Add(Me.tjtxtInvoiceContra_1)
        Me.pnlData_3.Controls.Add(Me.tjcboBankCountry_2)
        Me.pnlData_3.Controls.Add(Me.tjtxtPayAccount)
        Me.pnlData_3.Controls.Add(Me.tjcboPayType)
        Me.pnlData_3.Controls.Add(Me.tjcboPayTerms)
        Me.pnlData_3.Controls.Add(Me.tjtxtTaxNumber_2)
        Me.pnlData_3.Controls.Add(Me.tjcboTaxCountry_2)
        Me.pnlData_3.Controls.Add(Me.tjcboTaxType)
        Me.pnlData_3.Controls.Add(Me.linData_9)
        Me.pnlData_3.Controls.Add(Me.tjlblTaxType)
        Me.pnlData_3.Controls.Add(Me.tjlblPayType)
        Me.pnlData_3.Controls.Add(Me.tjlblPayTerms)
        Me.pnlData_3.Controls.Add(Me.linData_8)
        Me.pnlData_3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlData_3.Location = New System.Drawing.Point(0, 0)
        Me.pnlData_3.Name = "pnlData_3"
        Me.pnlData_3.Size = New System.Drawing.Size(1052, 279)
        Me.pnlData_3.TabIndex = 22
        '
        'lblInvoiceContra
        '
        Me.lblInvoiceContra.AccessibleDescription = "litInvoiceContra"
        Me.lblInvoiceContra.AutoSize = True
        Me.lblInvoiceContra.Location = New System.Drawing.Point(10, 157)
        Me.lblInvoiceContra.Name = "lblInvoiceContra"
        Me.lblInvoiceContra.Size = New System.Drawing.Size(94, 17)
        Me.lblInvoiceContra.TabIndex = 10021
        Me.lblInvoiceContra.Text = "Invoice Contra:"
        '
        'lblCreditLimit
        '
        Me.lblCreditLimit.AccessibleDescription = "litCreditLimit"
        Me.lblCreditLimit.AutoSize = True
        Me.lblCreditLimit.Location = New System.Drawing.Point(198, 102)
        Me.lblCreditLimit.Name = "lblCreditLimit"
        Me.lblCreditLimit.Size = New System.Drawing.Size(77, 17)
        Me.lblCreditLimit.TabIndex = 10020
        Me.lblCreditLimit.Text = "Credit Limit:"
        '
        'lblPayAccount
        '
        Me.lblPayAccount.AccessibleDescription = "litNominatedPayeeAccount"
        Me.lblPayAccount.AutoSize = True
        Me.lblPayAccount.Location = New System.Drawing.Point(780, 72)
        Me.lblPayAccount.Name = "lblPayAccount"
        Me.lblPayAccount.Size = New System.Drawing.Size(164, 17)
        Me.lblPayAccount.TabIndex = 10019
        Me.lblPayAccount.Text = "Nominated Payee Account:"
        '
        'lblPaymentMethod
        '
        Me.lblPaymentMethod.AccessibleDescription = "litPaymentMethod"
        Me.lblPaymentMethod.AutoSize = True
        Me.lblPaymentMethod.Location = New System.Drawing.Point(10, 102)
        Me.lblPaymentMethod.Name = "lblPaymentMethod"
        Me.lblPaymentMethod.Size = New System.Drawing.Size(110, 17)
        Me.lblPaymentMethod.TabIndex = 10018
        Me.lblPaymentMethod.Text = "Payment Method:"
        '
        'lblBankDetails
        '
        Me.lblBankDetails.AccessibleDescription = "litBankDetails"
        Me.lblBankDetails.AutoSize = True
        Me.lblBankDetails.Location = New System.Drawing.Point(390, 102)
        Me.lblBankDetails.Name = "lblBankDetails"
        Me.lblBankDetails.Size = New System.Drawing.Size(81, 17)
        Me.lblBankDetails.TabIndex = 10017
        Me.lblBankDetails.Text = "Bank Details:"
        '
        'lblPaymentTerms
        '
        Me.lblPaymentTerms.AccessibleDescription = "litPaymentTerms"
        Me.lblPaymentTerms.AutoSize = True
        Me.lblPaymentTerms.Location = New System.Drawing.Point(10, 72)
        Me.lblPaymentTerms.Name = "lblPaymentTerms"
        Me.lblPaymentTerms.Size = New System.Drawing.Size(99, 17)
        Me.lblPaymentTerms.TabIndex = 10016
        Me.lblPaymentTerms.Text = "Payment Terms:"
        '
        'lblVATNumber_2
        '
        Me.lblVATNumber_2.AccessibleDescription = "litVATRegNo"
        Me.lblVATNumber_2.AutoSize = True
        Me.lblVATNumber_2.Location = New System.Drawing.Point(580, 17)
        Me.lblVATNumber_2.Name = "lblVATNumber_2"
        Me.lblVATNumber_2.Size = New System.Drawing.Size(84, 17)
        Me.lblVATNumber_2.TabIndex = 10015
        Me.lblVATNumber_2.Text = "VAT Number:"
        '
        'lblVatCountry_2
        '
        Me.lblVatCountry_2.AccessibleDescription = "litVATCountry"
        Me.lblVatCountry_2.AutoSize = True
        Me.lblVatCountry_2.Location = New System.Drawing.Point(414, 17)
        Me.lblVatCountry_2.Name = "lblVatCountry_2"
        Me.lblVatCountry_2.Size = New System.Drawing.Size(92, 17)
        Me.lblVatCountry_2.TabIndex = 10014
        Me.lblVatCountry_2.Text = "V.A.T. Country:"
        '
        'lblVatType
        '
        Me.lblVatType.AccessibleDescription = "litVATType"
        Me.lblVatType.AutoSize = True
        Me.lblVatType.Location = New System.Drawing.Point(10, 17)
        Me.lblVatType.Name = "lblVatType"
        Me.lblVatType.Size = New System.Drawing.Size(74, 17)
        Me.lblVatType.TabIndex = 10013
        Me.lblVatType.Text = "V.A.T. Type:"
        '
        'tjnumCreditLimit
        '
        Me.tjnumCreditLimit.AccessibleName = "CREDIT_LIMIT"
        Me.tjnumCreditLimit.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjnumCreditLimit.CustomFormat = "#######0"
        Me.tjnumCreditLimit.DataBinding = CType(resources.GetObject("tjnumCreditLimit.DataBinding"), Object)
        Me.tjnumCreditLimit.DataLength = 8
        Me.tjnumCreditLimit.DataType = GetType(Decimal)
        Me.tjnumCreditLimit.DecimalPlaces = 0
        Me.tjnumCreditLimit.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjnumCreditLimit.Location = New System.Drawing.Point(281, 100)
        Me.tjnumCreditLimit.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjnumCreditLimit.Maximum = 0.0R
        Me.tjnumCreditLimit.MaxLength = 32767
        Me.tjnumCreditLimit.Minimum = 0.0R
        Me.tjnumCreditLimit.Name = "tjnumCreditLimit"
        Me.tjnumCreditLimit.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjnumCreditLimit.ReadOnly = False
        Me.tjnumCreditLimit.Size = New System.Drawing.Size(70, 22)
        Me.tjnumCreditLimit.TabIndex = 27
        Me.tjnumCreditLimit.Tag = ""
        Me.tjnumCreditLimit.Value = resources.GetObject("tjnumCreditLimit.Value")
        Me.tjnumCreditLimit.Visible = False
        '
        'pnlBankCode_4
        '
        Me.pnlBankCode_4.Controls.Add(Me.tjtxtBankCode_4)
        Me.pnlBankCode_4.Controls.Add(Me.lblBankFormat_4)
        Me.pnlBankCode_4.Controls.Add(Me.lblBankCode_4)
        Me.pnlBankCode_4.Location = New System.Drawing.Point(880, 100)
        Me.pnlBankCode_4.Name = "pnlBankCode_4"
        Me.pnlBankCode_4.Size = New System.Drawing.Size(90, 23)
        Me.pnlBankCode_4.TabIndex = 32
        Me.pnlBankCode_4.Visible = False
        '
        'tjtxtBankCode_4
        '
        Me.tjtxtBankCode_4.AcceptsReturn = False
        Me.tjtxtBankCode_4.AccessibleName = "BANK_CODE_4"
        Me.tjtxtBankCode_4.AllowPopup = False
        Me.tjtxtBankCode_4.AllowSpaces = False
        Me.tjtxtBankCode_4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtBankCode_4.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtBankCode_4.DataBinding = ""
        Me.tjtxtBankCode_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtBankCode_4.IsAssetNo = False
        Me.tjtxtBankCode_4.IsPassword = False
        Me.tjtxtBankCode_4.Location = New System.Drawing.Point(16, 0)
        Me.tjtxtBankCode_4.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtBankCode_4.MaxLength = 6
        Me.tjtxtBankCode_4.Name = "tjtxtBankCode_4"
        Me.tjtxtBankCode_4.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtBankCode_4.ReadOnly = False
        Me.tjtxtBankCode_4.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtBankCode_4.Size = New System.Drawing.Size(66, 22)
        Me.tjtxtBankCode_4.TabIndex = 32
        Me.tjtxtBankCode_4.Tag = ""
        Me.tjtxtBankCode_4.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtBankCode_4.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtBankCode_4.TJLabelControl = Nothing
        Me.tjtxtBankCode_4.ValueIsNumeric = False
        '
        'lblBankFormat_4
        '
        Me.lblBankFormat_4.AutoSize = True
        Me.lblBankFormat_4.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.lblBankFormat_4.Location = New System.Drawing.Point(20, 0)
        Me.lblBankFormat_4.Name = "lblBankFormat_4"
        Me.lblBankFormat_4.Size = New System.Drawing.Size(43, 17)
        Me.lblBankFormat_4.TabIndex = 1077
        Me.lblBankFormat_4.Tag = ""
        Me.lblBankFormat_4.Text = "nnnnn"
        '
        'lblBankCode_4
        '
        Me.lblBankCode_4.AutoSize = True
        Me.lblBankCode_4.Location = New System.Drawing.Point(0, 2)
        Me.lblBankCode_4.Name = "lblBankCode_4"
        Me.lblBankCode_4.Size = New System.Drawing.Size(15, 17)
        Me.lblBankCode_4.TabIndex = 10014
        Me.lblBankCode_4.Text = "4"
        '
        'pnlBankCode_3
        '
        Me.pnlBankCode_3.Controls.Add(Me.tjtxtBankCode_3)
        Me.pnlBankCode_3.Controls.Add(Me.lblBankFormat_3)
        Me.pnlBankCode_3.Controls.Add(Me.lblBankCode_3)
        Me.pnlBankCode_3.Location = New System.Drawing.Point(780, 100)
        Me.pnlBankCode_3.Name = "pnlBankCode_3"
        Me.pnlBankCode_3.Size = New System.Drawing.Size(90, 23)
        Me.pnlBankCode_3.TabIndex = 31
        Me.pnlBankCode_3.Visible = False
        '
        'tjtxtBankCode_3
        '
        Me.tjtxtBankCode_3.AcceptsReturn = False
        Me.tjtxtBankCode_3.AccessibleName = "BANK_CODE_3"
        Me.tjtxtBankCode_3.AllowPopup = False
        Me.tjtxtBankCode_3.AllowSpaces = False
        Me.tjtxtBankCode_3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtBankCode_3.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtBankCode_3.DataBinding = ""
        Me.tjtxtBankCode_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtBankCode_3.IsAssetNo = False
        Me.tjtxtBankCode_3.IsPassword = False
        Me.tjtxtBankCode_3.Location = New System.Drawing.Point(20, 0)
        Me.tjtxtBankCode_3.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtBankCode_3.MaxLength = 6
        Me.tjtxtBankCode_3.Name = "tjtxtBankCode_3"
        Me.tjtxtBankCode_3.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtBankCode_3.ReadOnly = False
        Me.tjtxtBankCode_3.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtBankCode_3.Size = New System.Drawing.Size(66, 22)
        Me.tjtxtBankCode_3.TabIndex = 31
        Me.tjtxtBankCode_3.Tag = ""
        Me.tjtxtBankCode_3.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtBankCode_3.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtBankCode_3.TJLabelControl = Nothing
        Me.tjtxtBankCode_3.ValueIsNumeric = False
        '
        'lblBankFormat_3
        '
        Me.lblBankFormat_3.AutoSize = True
        Me.lblBankFormat_3.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.lblBankFormat_3.Location = New System.Drawing.Point(20, 0)
        Me.lblBankFormat_3.Name = "lblBankFormat_3"
        Me.lblBankFormat_3.Size = New System.Drawing.Size(43, 17)
        Me.lblBankFormat_3.TabIndex = 1077
        Me.lblBankFormat_3.Tag = ""
        Me.lblBankFormat_3.Text = "nnnnn"
        '
        'lblBankCode_3
        '
        Me.lblBankCode_3.AutoSize = True
        Me.lblBankCode_3.Location = New System.Drawing.Point(0, 2)
        Me.lblBankCode_3.Name = "lblBankCode_3"
        Me.lblBankCode_3.Size = New System.Drawing.Size(15, 17)
        Me.lblBankCode_3.TabIndex = 10014
        Me.lblBankCode_3.Text = "3"
        '
        'pnlBankCode_2
        '
        Me.pnlBankCode_2.Controls.Add(Me.tjtxtBankCode_2)
        Me.pnlBankCode_2.Controls.Add(Me.lblBankFormat_2)
        Me.pnlBankCode_2.Controls.Add(Me.lblBankCode_2)
        Me.pnlBankCode_2.Location = New System.Drawing.Point(680, 100)
        Me.pnlBankCode_2.Name = "pnlBankCode_2"
        Me.pnlBankCode_2.Size = New System.Drawing.Size(90, 23)
        Me.pnlBankCode_2.TabIndex = 30
        Me.pnlBankCode_2.Visible = False
        '
        'tjtxtBankCode_2
        '
        Me.tjtxtBankCode_2.AcceptsReturn = False
        Me.tjtxtBankCode_2.AccessibleName = "BANK_CODE_2"
        Me.tjtxtBankCode_2.AllowPopup = False
        Me.tjtxtBankCode_2.AllowSpaces = False
        Me.tjtxtBankCode_2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtBankCode_2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtBankCode_2.DataBinding = ""
        Me.tjtxtBankCode_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtBankCode_2.IsAssetNo = False
        Me.tjtxtBankCode_2.IsPassword = False
        Me.tjtxtBankCode_2.Location = New System.Drawing.Point(20, 0)
        Me.tjtxtBankCode_2.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtBankCode_2.MaxLength = 6
        Me.tjtxtBankCode_2.Name = "tjtxtBankCode_2"
        Me.tjtxtBankCode_2.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtBankCode_2.ReadOnly = False
        Me.tjtxtBankCode_2.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtBankCode_2.Size = New System.Drawing.Size(66, 22)
        Me.tjtxtBankCode_2.TabIndex = 30
        Me.tjtxtBankCode_2.Tag = ""
        Me.tjtxtBankCode_2.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtBankCode_2.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtBankCode_2.TJLabelControl = Nothing
        Me.tjtxtBankCode_2.ValueIsNumeric = False
        '
        'lblBankFormat_2
        '
        Me.lblBankFormat_2.AutoSize = True
        Me.lblBankFormat_2.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.lblBankFormat_2.Location = New System.Drawing.Point(20, 0)
        Me.lblBankFormat_2.Name = "lblBankFormat_2"
        Me.lblBankFormat_2.Size = New System.Drawing.Size(43, 17)
        Me.lblBankFormat_2.TabIndex = 1077
        Me.lblBankFormat_2.Tag = ""
        Me.lblBankFormat_2.Text = "nnnnn"
        '
        'lblBankCode_2
        '
        Me.lblBankCode_2.AutoSize = True
        Me.lblBankCode_2.Location = New System.Drawing.Point(0, 2)
        Me.lblBankCode_2.Name = "lblBankCode_2"
        Me.lblBankCode_2.Size = New System.Drawing.Size(15, 17)
        Me.lblBankCode_2.TabIndex = 10014
        Me.lblBankCode_2.Text = "2"
        '
        'pnlBankCode_1
        '
        Me.pnlBankCode_1.Controls.Add(Me.tjtxtBankCode_1)
        Me.pnlBankCode_1.Controls.Add(Me.lblBankFormat_1)
        Me.pnlBankCode_1.Controls.Add(Me.lblBankCode_1)
        Me.pnlBankCode_1.Location = New System.Drawing.Point(580, 100)
        Me.pnlBankCode_1.Name = "pnlBankCode_1"
        Me.pnlBankCode_1.Size = New System.Drawing.Size(90, 23)
        Me.pnlBankCode_1.TabIndex = 29
        Me.pnlBankCode_1.Visible = False
        '
        'tjtxtBankCode_1
        '
        Me.tjtxtBankCode_1.AcceptsReturn = False
        Me.tjtxtBankCode_1.AccessibleName = "BANK_CODE_1"
        Me.tjtxtBankCode_1.AllowPopup = False
        Me.tjtxtBankCode_1.AllowSpaces = False
        Me.tjtxtBankCode_1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtBankCode_1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtBankCode_1.DataBinding = ""
        Me.tjtxtBankCode_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtBankCode_1.IsAssetNo = False
        Me.tjtxtBankCode_1.IsPassword = False
        Me.tjtxtBankCode_1.Location = New System.Drawing.Point(20, 0)
        Me.tjtxtBankCode_1.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtBankCode_1.MaxLength = 6
        Me.tjtxtBankCode_1.Name = "tjtxtBankCode_1"
        Me.tjtxtBankCode_1.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtBankCode_1.ReadOnly = False
        Me.tjtxtBankCode_1.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtBankCode_1.Size = New System.Drawing.Size(66, 22)
        Me.tjtxtBankCode_1.TabIndex = 29
        Me.tjtxtBankCode_1.Tag = ""
        Me.tjtxtBankCode_1.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtBankCode_1.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtBankCode_1.TJLabelControl = Nothing
        Me.tjtxtBankCode_1.ValueIsNumeric = False
        '
        'lblBankFormat_1
        '
        Me.lblBankFormat_1.AutoSize = True
        Me.lblBankFormat_1.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.lblBankFormat_1.Location = New System.Drawing.Point(20, 0)
        Me.lblBankFormat_1.Name = "lblBankFormat_1"
        Me.lblBankFormat_1.Size = New System.Drawing.Size(43, 17)
        Me.lblBankFormat_1.TabIndex = 1077
        Me.lblBankFormat_1.Tag = ""
        Me.lblBankFormat_1.Text = "nnnnn"
        '
        'lblBankCode_1
        '
        Me.lblBankCode_1.AutoSize = True
        Me.lblBankCode_1.Location = New System.Drawing.Point(0, 2)
        Me.lblBankCode_1.Name = "lblBankCode_1"
        Me.lblBankCode_1.Size = New System.Drawing.Size(15, 17)
        Me.lblBankCode_1.TabIndex = 10013
        Me.lblBankCode_1.Text = "1"
        '
        'tjtxtInvoiceContra_4
        '
        Me.tjtxtInvoiceContra_4.AcceptsReturn = False
        Me.tjtxtInvoiceContra_4.AccessibleName = "INVOICE_CONTRA_4"
        Me.tjtxtInvoiceContra_4.AllowPopup = False
        Me.tjtxtInvoiceContra_4.AllowSpaces = False
        Me.tjtxtInvoiceContra_4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtInvoiceContra_4.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tjtxtInvoiceContra_4.DataBinding = ""
        Me.tjtxtInvoiceContra_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtInvoiceContra_4.IsAssetNo = False
        Me.tjtxtInvoiceContra_4.IsPassword = False
        Me.tjtxtInvoiceContra_4.Location = New System.Drawing.Point(520, 155)
        Me.tjtxtInvoiceContra_4.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtInvoiceContra_4.MaxLength = 8
        Me.tjtxtInvoiceContra_4.Name = "tjtxtInvoiceContra_4"
        Me.tjtxtInvoiceContra_4.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtInvoiceContra_4.ReadOnly = False
        Me.tjtxtInvoiceContra_4.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtInvoiceContra_4.Size = New System.Drawing.Size(90, 22)
        Me.tjtxtInvoiceContra_4.TabIndex = 36
        Me.tjtxtInvoiceContra_4.Tag = ""
        Me.tjtxtInvoiceContra_4.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.SEARCH_ACCOUNT
        Me.tjtxtInvoiceContra_4.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtInvoiceContra_4.TJLabelControl = Nothing
        Me.tjtxtInvoiceContra_4.ValueIsNumeric = False
        '
        'tjtxtInvoiceContra_3
        '
        Me.tjtxtInvoiceContra_3.AcceptsReturn = False
        Me.tjtxtInvoiceContra_3.AccessibleName = "INVOICE_CONTRA_3"
        Me.tjtxtInvoiceContra_3.AllowPopup = False
        Me.tjtxtInvoiceContra_3.AllowSpaces = False
        Me.tjtxtInvoiceContra_3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtInvoiceContra_3.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tjtxtInvoiceContra_3.DataBinding = ""
        Me.tjtxtInvoiceContra_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtInvoiceContra_3.IsAssetNo = False
        Me.tjtxtInvoiceContra_3.IsPassword = False
        Me.tjtxtInvoiceContra_3.Location = New System.Drawing.Point(395, 155)
        Me.tjtxtInvoiceContra_3.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtInvoiceContra_3.MaxLength = 8
        Me.tjtxtInvoiceContra_3.Name = "tjtxtInvoiceContra_3"
        Me.tjtxtInvoiceContra_3.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtInvoiceContra_3.ReadOnly = False
        Me.tjtxtInvoiceContra_3.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtInvoiceContra_3.Size = New System.Drawing.Size(90, 22)
        Me.tjtxtInvoiceContra_3.TabIndex = 35
        Me.tjtxtInvoiceContra_3.Tag = ""
        Me.tjtxtInvoiceContra_3.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.SEARCH_ACCOUNT
        Me.tjtxtInvoiceContra_3.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtInvoiceContra_3.TJLabelControl = Nothing
        Me.tjtxtInvoiceContra_3.ValueIsNumeric = False
        '
        'tjtxtInvoiceContra_2
        '
        Me.tjtxtInvoiceContra_2.AcceptsReturn = False
        Me.tjtxtInvoiceContra_2.AccessibleName = "INVOICE_CONTRA_2"
        Me.tjtxtInvoiceContra_2.AllowPopup = False
        Me.tjtxtInvoiceContra_2.AllowSpaces = False
        Me.tjtxtInvoiceContra_2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtInvoiceContra_2.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tjtxtInvoiceContra_2.DataBinding = ""
        Me.tjtxtInvoiceContra_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtInvoiceContra_2.IsAssetNo = False
        Me.tjtxtInvoiceContra_2.IsPassword = False
        Me.tjtxtInvoiceContra_2.Location = New System.Drawing.Point(265, 155)
        Me.tjtxtInvoiceContra_2.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtInvoiceContra_2.MaxLength = 8
        Me.tjtxtInvoiceContra_2.Name = "tjtxtInvoiceContra_2"
        Me.tjtxtInvoiceContra_2.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtInvoiceContra_2.ReadOnly = False
        Me.tjtxtInvoiceContra_2.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtInvoiceContra_2.Size = New System.Drawing.Size(90, 22)
        Me.tjtxtInvoiceContra_2.TabIndex = 34
        Me.tjtxtInvoiceContra_2.Tag = ""
        Me.tjtxtInvoiceContra_2.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.SEARCH_ACCOUNT
        Me.tjtxtInvoiceContra_2.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtInvoiceContra_2.TJLabelControl = Nothing
        Me.tjtxtInvoiceContra_2.ValueIsNumeric = False
        '
        'tjtxtInvoiceContra_1
        '
        Me.tjtxtInvoiceContra_1.AcceptsReturn = False
        Me.tjtxtInvoiceContra_1.AccessibleName = "INVOICE_CONTRA_1"
        Me.tjtxtInvoiceContra_1.AllowPopup = False
        Me.tjtxtInvoiceContra_1.AllowSpaces = False
        Me.tjtxtInvoiceContra_1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtInvoiceContra_1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tjtxtInvoiceContra_1.DataBinding = ""
        Me.tjtxtInvoiceContra_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtInvoiceContra_1.IsAssetNo = False
        Me.tjtxtInvoiceContra_1.IsPassword = False
        Me.tjtxtInvoiceContra_1.Location = New System.Drawing.Point(140, 155)
        Me.tjtxtInvoiceContra_1.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtInvoiceContra_1.MaxLength = 8
        Me.tjtxtInvoiceContra_1.Name = "tjtxtInvoiceContra_1"
        Me.tjtxtInvoiceContra_1.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtInvoiceContra_1.ReadOnly = False
        Me.tjtxtInvoiceContra_1.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtInvoiceContra_1.Size = New System.Drawing.Size(90, 22)
        Me.tjtxtInvoiceContra_1.TabIndex = 33
        Me.tjtxtInvoiceContra_1.Tag = ""
        Me.tjtxtInvoiceContra_1.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.SEARCH_ACCOUNT
        Me.tjtxtInvoiceContra_1.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtInvoiceContra_1.TJLabelControl = Nothing
        Me.tjtxtInvoiceContra_1.ValueIsNumeric = False
        '
        'tjcboBankCountry_2
        '
        Me.tjcboBankCountry_2.AccessibleName = "BANK_COUNTRY"
        Me.tjcboBankCountry_2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboBankCountry_2.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.tjcboBankCountry_2.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tjcboBankCountry_2.ComboType = LanriTra.ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboBankCountry_2.ComboUsage = LanriTra.ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboBankCountry_2.DataBinding = ""
        Me.tjcboBankCountry_2.DelayValidation = False
        Me.tjcboBankCountry_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboBankCountry_2.Location = New System.Drawing.Point(520, 100)
        Me.tjcboBankCountry_2.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboBankCountry_2.MaxLength = 4
        Me.tjcboBankCountry_2.Name = "tjcboBankCountry_2"
        Me.tjcboBankCountry_2.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboBankCountry_2.ReadOnly = False
        Me.tjcboBankCountry_2.Size = New System.Drawing.Size(50, 22)
        Me.tjcboBankCountry_2.TabIndex = 28
        Me.tjcboBankCountry_2.Tag = ""
        Me.tjcboBankCountry_2.TJLabelControl = Nothing
        Me.tjcboBankCountry_2.ValueIsHidden = False
        Me.tjcboBankCountry_2.ValueIsNumeric = False
        '
        'tjtxtPayAccount
        '
        Me.tjtxtPayAccount.AcceptsReturn = False
        Me.tjtxtPayAccount.AccessibleName = "PAY_TO_ACCOUNT"
        Me.tjtxtPayAccount.AllowPopup = False
        Me.tjtxtPayAccount.AllowSpaces = False
        Me.tjtxtPayAccount.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtPayAccount.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tjtxtPayAccount.DataBinding = ""
        Me.tjtxtPayAccount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtPayAccount.IsAssetNo = False
        Me.tjtxtPayAccount.IsPassword = False
        Me.tjtxtPayAccount.Location = New System.Drawing.Point(950, 70)
        Me.tjtxtPayAccount.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtPayAccount.MaxLength = 9
        Me.tjtxtPayAccount.Name = "tjtxtPayAccount"
        Me.tjtxtPayAccount.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtPayAccount.ReadOnly = False
        Me.tjtxtPayAccount.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtPayAccount.Size = New System.Drawing.Size(90, 22)
        Me.tjtxtPayAccount.TabIndex = 25
        Me.tjtxtPayAccount.Tag = ""
        Me.tjtxtPayAccount.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.SEARCH_SUBLEDGER_CREDITORS
        Me.tjtxtPayAccount.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtPayAccount.TJLabelControl = Nothing
        Me.tjtxtPayAccount.ValueIsNumeric = False
        '
        'tjcboPayType
        '
        Me.tjcboPayType.AccessibleName = "POSTINGS_LCP_LY"
        Me.tjcboPayType.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboPayType.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.tjcboPayType.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboPayType.ComboType = LanriTra.ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboPayType.ComboUsage = LanriTra.ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboPayType.DataBinding = ""
        Me.tjcboPayType.DelayValidation = False
        Me.tjcboPayType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboPayType.Location = New System.Drawing.Point(140, 100)
        Me.tjcboPayType.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboPayType.MaxLength = 1
        Me.tjcboPayType.Name = "tjcboPayType"
        Me.tjcboPayType.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboPayType.ReadOnly = False
        Me.tjcboPayType.Size = New System.Drawing.Size(50, 22)
        Me.tjcboPayType.TabIndex = 26
        Me.tjcboPayType.Tag = ""
        Me.tjcboPayType.TJLabelControl = Me.tjlblPayType
        Me.tjcboPayType.ValueIsHidden = False
        Me.tjcboPayType.ValueIsNumeric = False
        '
        'tjlblPayType
        '
        Me.tjlblPayType.FontSize = 9.75!
        Me.tjlblPayType.Literal = ""
        Me.tjlblPayType.Location = New System.Drawing.Point(577, 102)
        Me.tjlblPayType.Margin = New System.Windows.Forms.Padding(3, 46, 3, 46)
        Me.tjlblPayType.Name = "tjlblPayType"
        Me.tjlblPayType.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblPayType.Size = New System.Drawing.Size(200, 18)
        Me.tjlblPayType.TabIndex = 1233
        Me.tjlblPayType.TabStop = False
        Me.tjlblPayType.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'tjcboPayTerms
        '
        Me.tjcboPayTerms.AccessibleName = "PAYMENT_TERMS"
        Me.tjcboPayTerms.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboPayTerms.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.tjcboPayTerms.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tjcboPayTerms.ComboType = LanriTra.ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboPayTerms.ComboUsage = LanriTra.ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboPayTerms.DataBinding = ""
        Me.tjcboPayTerms.DelayValidation = False
        Me.tjcboPayTerms.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboPayTerms.Location = New System.Drawing.Point(140, 70)
        Me.tjcboPayTerms.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboPayTerms.MaxLength = 3
        Me.tjcboPayTerms.Name = "tjcboPayTerms"
        Me.tjcboPayTerms.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboPayTerms.ReadOnly = False
        Me.tjcboPayTerms.Size = New System.Drawing.Size(50, 22)
        Me.tjcboPayTerms.TabIndex = 24
        Me.tjcboPayTerms.Tag = ""
        Me.tjcboPayTerms.TJLabelControl = Me.tjlblPayTerms
        Me.tjcboPayTerms.ValueIsHidden = False
        Me.tjcboPayTerms.ValueIsNumeric = False
        '
        'tjlblPayTerms
        '
        Me.tjlblPayTerms.FontSize = 9.75!
        Me.tjlblPayTerms.Literal = ""
        Me.tjlblPayTerms.Location = New System.Drawing.Point(200, 72)
        Me.tjlblPayTerms.Margin = New System.Windows.Forms.Padding(3, 35, 3, 35)
        Me.tjlblPayTerms.Name = "tjlblPayTerms"
        Me.tjlblPayTerms.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblPayTerms.Size = New System.Drawing.Size(187, 18)
        Me.tjlblPayTerms.TabIndex = 1232
        Me.tjlblPayTerms.TabStop = False
        Me.tjlblPayTerms.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'tjtxtTaxNumber_2
        '
        Me.tjtxtTaxNumber_2.AcceptsReturn = False
        Me.tjtxtTaxNumber_2.AccessibleName = "VAT_REG_NO"
        Me.tjtxtTaxNumber_2.AllowPopup = False
        Me.tjtxtTaxNumber_2.AllowSpaces = False
        Me.tjtxtTaxNumber_2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtTaxNumber_2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtTaxNumber_2.DataBinding = ""
        Me.tjtxtTaxNumber_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtTaxNumber_2.IsAssetNo = False
        Me.tjtxtTaxNumber_2.IsPassword = False
        Me.tjtxtTaxNumber_2.Location = New System.Drawing.Point(675, 15)
        Me.tjtxtTaxNumber_2.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtTaxNumber_2.MaxLength = 15
        Me.tjtxtTaxNumber_2.Name = "tjtxtTaxNumber_2"
        Me.tjtxtTaxNumber_2.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtTaxNumber_2.ReadOnly = False
        Me.tjtxtTaxNumber_2.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtTaxNumber_2.Size = New System.Drawing.Size(150, 22)
        Me.tjtxtTaxNumber_2.TabIndex = 23
        Me.tjtxtTaxNumber_2.Tag = ""
        Me.tjtxtTaxNumber_2.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtTaxNumber_2.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtTaxNumber_2.TJLabelControl = Nothing
        Me.tjtxtTaxNumber_2.ValueIsNumeric = False
        '
        'tjcboTaxCountry_2
        '
        Me.tjcboTaxCountry_2.AccessibleName = "VAT_COUNTRY"
        Me.tjcboTaxCountry_2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboTaxCountry_2.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.tjcboTaxCountry_2.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tjcboTaxCountry_2.ComboType = LanriTra.ucTJCombo.ComboTypes.COMBO_TAX_COUNTRY
        Me.tjcboTaxCountry_2.ComboUsage = LanriTra.ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboTaxCountry_2.DataBinding = ""
        Me.tjcboTaxCountry_2.DelayValidation = False
        Me.tjcboTaxCountry_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboTaxCountry_2.Location = New System.Drawing.Point(520, 15)
        Me.tjcboTaxCountry_2.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboTaxCountry_2.MaxLength = 2
        Me.tjcboTaxCountry_2.Name = "tjcboTaxCountry_2"
        Me.tjcboTaxCountry_2.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboTaxCountry_2.ReadOnly = False
        Me.tjcboTaxCountry_2.Size = New System.Drawing.Size(50, 22)
        Me.tjcboTaxCountry_2.TabIndex = 22
        Me.tjcboTaxCountry_2.Tag = ""
        Me.tjcboTaxCountry_2.TJLabelControl = Nothing
        Me.tjcboTaxCountry_2.ValueIsHidden = False
        Me.tjcboTaxCountry_2.ValueIsNumeric = False
        '
        'tjcboTaxType
        '
        Me.tjcboTaxType.AccessibleName = "TAX_TYPE"
        Me.tjcboTaxType.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboTaxType.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.tjcboTaxType.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tjcboTaxType.ComboType = LanriTra.ucTJCombo.ComboTypes.COMBO_TAX_TYPE
        Me.tjcboTaxType.ComboUsage = LanriTra.ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboTaxType.DataBinding = ""
        Me.tjcboTaxType.DelayValidation = False
        Me.tjcboTaxType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboTaxType.Location = New System.Drawing.Point(140, 15)
        Me.tjcboTaxType.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboTaxType.MaxLength = 2
        Me.tjcboTaxType.Name = "tjcboTaxType"
        Me.tjcboTaxType.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboTaxType.ReadOnly = False
        Me.tjcboTaxType.Size = New System.Drawing.Size(50, 22)
        Me.tjcboTaxType.TabIndex = 21
        Me.tjcboTaxType.Tag = ""
        Me.tjcboTaxType.TJLabelControl = Me.tjlblTaxType
        Me.tjcboTaxType.ValueIsHidden = False
        Me.tjcboTaxType.ValueIsNumeric = False
        '
        'tjlblTaxType
        '
        Me.tjlblTaxType.FontSize = 9.75!
        Me.tjlblTaxType.Literal = ""
        Me.tjlblTaxType.Location = New System.Drawing.Point(200, 17)
        Me.tjlblTaxType.Margin = New System.Windows.Forms.Padding(3, 60, 3, 60)
        Me.tjlblTaxType.Name = "tjlblTaxType"
        Me.tjlblTaxType.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblTaxType.Size = New System.Drawing.Size(175, 18)
        Me.tjlblTaxType.TabIndex = 1235
        Me.tjlblTaxType.TabStop = False
        Me.tjlblTaxType.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'linData_9
        '
        Me.linData_9.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.linData_9.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.linData_9.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.linData_9.FlatLineSize = 1
        Me.linData_9.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.linData_9.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.LINE_HORIZ_WINDOWS_3DLINE
        Me.linData_9.Location = New System.Drawing.Point(0, 140)
        Me.linData_9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.linData_9.Name = "linData_9"
        Me.linData_9.Size = New System.Drawing.Size(1065, 1)
        Me.linData_9.TabIndex = 1236
        Me.linData_9.TabStop = False
        '
        'linData_8
        '
        Me.linData_8.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.linData_8.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.linData_8.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.linData_8.FlatLineSize = 1
        Me.linData_8.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.linData_8.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.LINE_HORIZ_WINDOWS_3DLINE
        Me.linData_8.Location = New System.Drawing.Point(0, 55)
        Me.linData_8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.linData_8.Name = "linData_8"
        Me.linData_8.Size = New System.Drawing.Size(1065, 1)
        Me.linData_8.TabIndex = 1231
        Me.linData_8.TabStop = False
        '
        'c1tabDataPage_2
        '
        Me.c1tabDataPage_2.Controls.Add(Me.pnlData_4)
        Me.c1tabDataPage_2.Location = New System.Drawing.Point(0, 29)
        Me.c1tabDataPage_2.Name = "c1tabDataPage_2"
        Me.c1tabDataPage_2.Size = New System.Drawing.Size(1052, 279)
        Me.c1tabDataPage_2.TabBackColor = System.Drawing.SystemColors.Control
        Me.c1tabDataPage_2.TabBackColorSelected = System.Drawing.SystemColors.Control
        Me.c1tabDataPage_2.TabForeColor = System.Drawing.SystemColors.ControlText
        Me.c1tabDataPage_2.TabIndex = 1
        Me.c1tabDataPage_2.TabStop = False
        Me.c1tabDataPage_2.Text = "Reporting/Contact"
        '
        'pnlData_4
        '
        Me.pnlData_4.BackColor = System.Drawing.SystemColors.Control
        Me.pnlData_4.Controls.Add(Me.lblEmail_2)
        Me.pnlData_4.Controls.Add(Me.lblFax_2)
        Me.pnlData_4.Controls.Add(Me.lblTelephone_2)
        Me.pnlData_4.Controls.Add(Me.lblContact_2)
        Me.pnlData_4.Controls.Add(Me.lblReference_2)
        Me.pnlData_4.Controls.Add(Me.lblCertificateReference)
        Me.pnlData_4.Controls.Add(Me.lblSelectorB)
        Me.pnlData_4.Controls.Add(Me.lblAdminCode)
        Me.pnlData_4.Controls.Add(Me.lblCertificate)
        Me.pnlData_4.Controls.Add(Me.lblSelectorA)
        Me.pnlData_4.Controls.Add(Me.lblReportingCode)
        Me.pnlData_4.Controls.Add(Me.tjtxtEmail_2)
        Me.pnlData_4.Controls.Add(Me.tjtxtFax_2)
        Me.pnlData_4.Controls.Add(Me.tjtxtTelephone_2)
        Me.pnlData_4.Controls.Add(Me.tjtxtContactName_2)
        Me.pnlData_4.Controls.Add(Me.tjtxtCertificateRef)
        Me.pnlData_4.Controls.Add(Me.tjtxtCertificate)
        Me.pnlData_4.Controls.Add(Me.tjcboSelectorB)
        Me.pnlData_4.Controls.Add(Me.tjcboSelectorA)
        Me.pnlData_4.Controls.Add(Me.tjtxtAccountRef_2)
        Me.pnlData_4.Controls.Add(Me.tjcboAdminCode)
        Me.pnlData_4.Controls.Add(Me.tjcboReportingCode)
        Me.pnlData_4.Controls.Add(Me.tjlblAdminCode)
        Me.pnlData_4.Controls.Add(Me.tjlblSelectorA)
        Me.pnlData_4.Controls.Add(Me.tjlblReportingCode)
        Me.pnlData_4.Controls.Add(Me.linData_2)
        Me.pnlData_4.Controls.Add(Me.tjlblSelectorB)
        Me.pnlData_4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlData_4.Location = New System.Drawing.Point(0, 0)
        Me.pnlData_4.Name = "pnlData_4"
        Me.pnlData_4.Size = New System.Drawing.Size(1052, 279)
        Me.pnlData_4.TabIndex = 32
        '
        'lblEmail_2
        '
        Me.lblEmail_2.AccessibleDescription = "litEmail"
        Me.lblEmail_2.AutoSize = True
        Me.lblEmail_2.Location = New System.Drawing.Point(10, 157)
        Me.lblEmail_2.Name = "lblEmail_2"
        Me.lblEmail_2.Size = New System.Drawing.Size(47, 17)
        Me.lblEmail_2.TabIndex = 10027
        Me.lblEmail_2.Text = "E-mail:"
        '
        'lblFax_2
        '
        Me.lblFax_2.AccessibleDescription = "litFax"
        Me.lblFax_2.AutoSize = True
        Me.lblFax_2.Location = New System.Drawing.Point(780, 127)
    End Sub
End Class
