Partial Class ucFMAAccountMaster
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        '
        'lblFax_2
        '
        Me.lblFax_2.Name = "lblFax_2"
        Me.lblFax_2.Size = New System.Drawing.Size(30, 17)
        Me.lblFax_2.TabIndex = 10026
        Me.lblFax_2.Text = "Fax:"
        '
        'lblTelephone_2
        '
        Me.lblTelephone_2.AccessibleDescription = "litTelephone"
        Me.lblTelephone_2.AutoSize = True
        Me.lblTelephone_2.Location = New System.Drawing.Point(436, 127)
        Me.lblTelephone_2.Name = "lblTelephone_2"
        Me.lblTelephone_2.Size = New System.Drawing.Size(71, 17)
        Me.lblTelephone_2.TabIndex = 10025
        Me.lblTelephone_2.Text = "Telephone:"
        '
        'lblContact_2
        '
        Me.lblContact_2.AccessibleDescription = "litContact"
        Me.lblContact_2.AutoSize = True
        Me.lblContact_2.Location = New System.Drawing.Point(10, 127)
        Me.lblContact_2.Name = "lblContact_2"
        Me.lblContact_2.Size = New System.Drawing.Size(55, 17)
        Me.lblContact_2.TabIndex = 10024
        Me.lblContact_2.Text = "Contact:"
        '
        'lblReference_2
        '
        Me.lblReference_2.AccessibleDescription = "litReference"
        Me.lblReference_2.AutoSize = True
        Me.lblReference_2.Location = New System.Drawing.Point(780, 17)
        Me.lblReference_2.Name = "lblReference_2"
        Me.lblReference_2.Size = New System.Drawing.Size(69, 17)
        Me.lblReference_2.TabIndex = 10023
        Me.lblReference_2.Text = "Reference:"
        '
        'lblCertificateReference
        '
        Me.lblCertificateReference.AccessibleDescription = "litCertificateReference"
        Me.lblCertificateReference.AutoSize = True
        Me.lblCertificateReference.Location = New System.Drawing.Point(375, 77)
        Me.lblCertificateReference.Name = "lblCertificateReference"
        Me.lblCertificateReference.Size = New System.Drawing.Size(131, 17)
        Me.lblCertificateReference.TabIndex = 10022
        Me.lblCertificateReference.Text = "Certificate Reference:"
        '
        'lblSelectorB
        '
        Me.lblSelectorB.AccessibleDescription = "litSelectorB"
        Me.lblSelectorB.AutoSize = True
        Me.lblSelectorB.Location = New System.Drawing.Point(436, 47)
        Me.lblSelectorB.Name = "lblSelectorB"
        Me.lblSelectorB.Size = New System.Drawing.Size(70, 17)
        Me.lblSelectorB.TabIndex = 10021
        Me.lblSelectorB.Text = "Selector-B:"
        '
        'lblAdminCode
        '
        Me.lblAdminCode.AccessibleDescription = "litAdminCode"
        Me.lblAdminCode.AutoSize = True
        Me.lblAdminCode.Location = New System.Drawing.Point(424, 17)
        Me.lblAdminCode.Name = "lblAdminCode"
        Me.lblAdminCode.Size = New System.Drawing.Size(86, 17)
        Me.lblAdminCode.TabIndex = 10020
        Me.lblAdminCode.Text = "Admin. Code:"
        '
        'lblCertificate
        '
        Me.lblCertificate.AccessibleDescription = "litCertificate"
        Me.lblCertificate.AutoSize = True
        Me.lblCertificate.Location = New System.Drawing.Point(10, 77)
        Me.lblCertificate.Name = "lblCertificate"
        Me.lblCertificate.Size = New System.Drawing.Size(72, 17)
        Me.lblCertificate.TabIndex = 10019
        Me.lblCertificate.Text = "Certificate?"
        '
        'lblSelectorA
        '
        Me.lblSelectorA.AccessibleDescription = "litSelectorA"
        Me.lblSelectorA.AutoSize = True
        Me.lblSelectorA.Location = New System.Drawing.Point(10, 47)
        Me.lblSelectorA.Name = "lblSelectorA"
        Me.lblSelectorA.Size = New System.Drawing.Size(71, 17)
        Me.lblSelectorA.TabIndex = 10018
        Me.lblSelectorA.Text = "Selector-A:"
        '
        'lblReportingCode
        '
        Me.lblReportingCode.AccessibleDescription = "litReportingCode"
        Me.lblReportingCode.AutoSize = True
        Me.lblReportingCode.Location = New System.Drawing.Point(10, 17)
        Me.lblReportingCode.Name = "lblReportingCode"
        Me.lblReportingCode.Size = New System.Drawing.Size(104, 17)
        Me.lblReportingCode.TabIndex = 10017
        Me.lblReportingCode.Text = "Reporting Code:"
        '
        'tjtxtEmail_2
        '
        Me.tjtxtEmail_2.AcceptsReturn = False
        Me.tjtxtEmail_2.AccessibleName = "EMAIL"
        Me.tjtxtEmail_2.AllowPopup = False
        Me.tjtxtEmail_2.AllowSpaces = False
        Me.tjtxtEmail_2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtEmail_2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtEmail_2.DataBinding = ""
        Me.tjtxtEmail_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtEmail_2.IsAssetNo = False
        Me.tjtxtEmail_2.IsPassword = False
        Me.tjtxtEmail_2.Location = New System.Drawing.Point(140, 155)
        Me.tjtxtEmail_2.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtEmail_2.MaxLength = 96
        Me.tjtxtEmail_2.Name = "tjtxtEmail_2"
        Me.tjtxtEmail_2.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtEmail_2.ReadOnly = False
        Me.tjtxtEmail_2.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtEmail_2.Size = New System.Drawing.Size(900, 22)
        Me.tjtxtEmail_2.TabIndex = 50
        Me.tjtxtEmail_2.Tag = ""
        Me.tjtxtEmail_2.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtEmail_2.TextBoxUsage = ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtEmail_2.TJLabelControl = Nothing
        Me.tjtxtEmail_2.ValueIsNumeric = False
        '
        'tjtxtFax_2
        '
        Me.tjtxtFax_2.AcceptsReturn = False
        Me.tjtxtFax_2.AccessibleName = "FAX"
        Me.tjtxtFax_2.AllowPopup = False
        Me.tjtxtFax_2.AllowSpaces = False
        Me.tjtxtFax_2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtFax_2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtFax_2.DataBinding = ""
        Me.tjtxtFax_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtFax_2.IsAssetNo = False
        Me.tjtxtFax_2.IsPassword = False
        Me.tjtxtFax_2.Location = New System.Drawing.Point(820, 125)
        Me.tjtxtFax_2.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtFax_2.MaxLength = 20
        Me.tjtxtFax_2.Name = "tjtxtFax_2"
        Me.tjtxtFax_2.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtFax_2.ReadOnly = False
        Me.tjtxtFax_2.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtFax_2.Size = New System.Drawing.Size(220, 22)
        Me.tjtxtFax_2.TabIndex = 49
        Me.tjtxtFax_2.Tag = ""
        Me.tjtxtFax_2.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtFax_2.TextBoxUsage = ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtFax_2.TJLabelControl = Nothing
        Me.tjtxtFax_2.ValueIsNumeric = False
        '
        'tjtxtTelephone_2
        '
        Me.tjtxtTelephone_2.AcceptsReturn = False
        Me.tjtxtTelephone_2.AccessibleName = "TELEPHONE"
        Me.tjtxtTelephone_2.AllowPopup = False
        Me.tjtxtTelephone_2.AllowSpaces = False
        Me.tjtxtTelephone_2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtTelephone_2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtTelephone_2.DataBinding = ""
        Me.tjtxtTelephone_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtTelephone_2.IsAssetNo = False
        Me.tjtxtTelephone_2.IsPassword = False
        Me.tjtxtTelephone_2.Location = New System.Drawing.Point(520, 125)
        Me.tjtxtTelephone_2.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtTelephone_2.MaxLength = 20
        Me.tjtxtTelephone_2.Name = "tjtxtTelephone_2"
        Me.tjtxtTelephone_2.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtTelephone_2.ReadOnly = False
        Me.tjtxtTelephone_2.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtTelephone_2.Size = New System.Drawing.Size(220, 22)
        Me.tjtxtTelephone_2.TabIndex = 48
        Me.tjtxtTelephone_2.Tag = ""
        Me.tjtxtTelephone_2.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtTelephone_2.TextBoxUsage = ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtTelephone_2.TJLabelControl = Nothing
        Me.tjtxtTelephone_2.ValueIsNumeric = False
        '
        'tjtxtContactName_2
        '
        Me.tjtxtContactName_2.AcceptsReturn = False
        Me.tjtxtContactName_2.AccessibleName = "CONTACT_NAME"
        Me.tjtxtContactName_2.AllowPopup = False
        Me.tjtxtContactName_2.AllowSpaces = False
        Me.tjtxtContactName_2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtContactName_2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtContactName_2.DataBinding = ""
        Me.tjtxtContactName_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtContactName_2.IsAssetNo = False
        Me.tjtxtContactName_2.IsPassword = False
        Me.tjtxtContactName_2.Location = New System.Drawing.Point(140, 125)
        Me.tjtxtContactName_2.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtContactName_2.MaxLength = 20
        Me.tjtxtContactName_2.Name = "tjtxtContactName_2"
        Me.tjtxtContactName_2.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtContactName_2.ReadOnly = False
        Me.tjtxtContactName_2.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtContactName_2.Size = New System.Drawing.Size(250, 22)
        Me.tjtxtContactName_2.TabIndex = 47
        Me.tjtxtContactName_2.Tag = ""
        Me.tjtxtContactName_2.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtContactName_2.TextBoxUsage = ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtContactName_2.TJLabelControl = Nothing
        Me.tjtxtContactName_2.ValueIsNumeric = False
        '
        'tjtxtCertificateRef
        '
        Me.tjtxtCertificateRef.AcceptsReturn = False
        Me.tjtxtCertificateRef.AccessibleName = "IDENT"
        Me.tjtxtCertificateRef.AllowPopup = False
        Me.tjtxtCertificateRef.AllowSpaces = False
        Me.tjtxtCertificateRef.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtCertificateRef.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtCertificateRef.DataBinding = ""
        Me.tjtxtCertificateRef.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtCertificateRef.IsAssetNo = False
        Me.tjtxtCertificateRef.IsPassword = False
        Me.tjtxtCertificateRef.Location = New System.Drawing.Point(520, 75)
        Me.tjtxtCertificateRef.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtCertificateRef.MaxLength = 15
        Me.tjtxtCertificateRef.Name = "tjtxtCertificateRef"
        Me.tjtxtCertificateRef.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtCertificateRef.ReadOnly = False
        Me.tjtxtCertificateRef.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtCertificateRef.Size = New System.Drawing.Size(150, 22)
        Me.tjtxtCertificateRef.TabIndex = 46
        Me.tjtxtCertificateRef.Tag = ""
        Me.tjtxtCertificateRef.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtCertificateRef.TextBoxUsage = ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtCertificateRef.TJLabelControl = Nothing
        Me.tjtxtCertificateRef.ValueIsNumeric = False
        '
        'tjtxtCertificate
        '
        Me.tjtxtCertificate.AcceptsReturn = False
        Me.tjtxtCertificate.AccessibleName = "FORM_1099_REQD"
        Me.tjtxtCertificate.AllowPopup = False
        Me.tjtxtCertificate.AllowSpaces = False
        Me.tjtxtCertificate.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtCertificate.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tjtxtCertificate.DataBinding = ""
        Me.tjtxtCertificate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtCertificate.IsAssetNo = False
        Me.tjtxtCertificate.IsPassword = False
        Me.tjtxtCertificate.Location = New System.Drawing.Point(140, 75)
        Me.tjtxtCertificate.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtCertificate.MaxLength = 1
        Me.tjtxtCertificate.Name = "tjtxtCertificate"
        Me.tjtxtCertificate.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtCertificate.ReadOnly = False
        Me.tjtxtCertificate.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtCertificate.Size = New System.Drawing.Size(15, 22)
        Me.tjtxtCertificate.TabIndex = 45
        Me.tjtxtCertificate.Tag = ""
        Me.tjtxtCertificate.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtCertificate.TextBoxUsage = ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtCertificate.TJLabelControl = Nothing
        Me.tjtxtCertificate.ValueIsNumeric = False
        '
        'tjcboSelectorB
        '
        Me.tjcboSelectorB.AccessibleName = "SELECTOR_B"
        Me.tjcboSelectorB.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboSelectorB.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.tjcboSelectorB.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tjcboSelectorB.ComboType = ucTJCombo.ComboTypes.COMBO_SELECTOR_B
        Me.tjcboSelectorB.ComboUsage = ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboSelectorB.DataBinding = ""
        Me.tjcboSelectorB.DelayValidation = False
        Me.tjcboSelectorB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboSelectorB.Location = New System.Drawing.Point(520, 45)
        Me.tjcboSelectorB.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboSelectorB.MaxLength = 2
        Me.tjcboSelectorB.Name = "tjcboSelectorB"
        Me.tjcboSelectorB.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboSelectorB.ReadOnly = False
        Me.tjcboSelectorB.Size = New System.Drawing.Size(50, 22)
        Me.tjcboSelectorB.TabIndex = 44
        Me.tjcboSelectorB.Tag = ""
        Me.tjcboSelectorB.TJLabelControl = Me.tjlblSelectorB
        Me.tjcboSelectorB.ValueIsHidden = False
        Me.tjcboSelectorB.ValueIsNumeric = False
        '
        'tjlblSelectorB
        '
        Me.tjlblSelectorB.FontSize = 9.75!
        Me.tjlblSelectorB.Literal = ""
        Me.tjlblSelectorB.Location = New System.Drawing.Point(580, 47)
        Me.tjlblSelectorB.Margin = New System.Windows.Forms.Padding(3, 60, 3, 60)
        Me.tjlblSelectorB.Name = "tjlblSelectorB"
        Me.tjlblSelectorB.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblSelectorB.Size = New System.Drawing.Size(175, 18)
        Me.tjlblSelectorB.TabIndex = 1258
        Me.tjlblSelectorB.TabStop = False
        Me.tjlblSelectorB.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'tjcboSelectorA
        '
        Me.tjcboSelectorA.AccessibleName = "SELECTOR_A"
        Me.tjcboSelectorA.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboSelectorA.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.tjcboSelectorA.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tjcboSelectorA.ComboType = ucTJCombo.ComboTypes.COMBO_SELECTOR_A
        Me.tjcboSelectorA.ComboUsage = ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboSelectorA.DataBinding = ""
        Me.tjcboSelectorA.DelayValidation = False
        Me.tjcboSelectorA.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboSelectorA.Location = New System.Drawing.Point(140, 45)
        Me.tjcboSelectorA.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboSelectorA.MaxLength = 2
        Me.tjcboSelectorA.Name = "tjcboSelectorA"
        Me.tjcboSelectorA.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboSelectorA.ReadOnly = False
        Me.tjcboSelectorA.Size = New System.Drawing.Size(50, 22)
        Me.tjcboSelectorA.TabIndex = 43
        Me.tjcboSelectorA.Tag = ""
        Me.tjcboSelectorA.TJLabelControl = Me.tjlblSelectorA
        Me.tjcboSelectorA.ValueIsHidden = False
        Me.tjcboSelectorA.ValueIsNumeric = False
        '
        'tjlblSelectorA
        '
        Me.tjlblSelectorA.FontSize = 9.75!
        Me.tjlblSelectorA.Literal = ""
        Me.tjlblSelectorA.Location = New System.Drawing.Point(200, 47)
        Me.tjlblSelectorA.Margin = New System.Windows.Forms.Padding(3, 60, 3, 60)
        Me.tjlblSelectorA.Name = "tjlblSelectorA"
        Me.tjlblSelectorA.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblSelectorA.Size = New System.Drawing.Size(214, 18)
        Me.tjlblSelectorA.TabIndex = 1256
        Me.tjlblSelectorA.TabStop = False
        Me.tjlblSelectorA.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'tjtxtAccountRef_2
        '
        Me.tjtxtAccountRef_2.AcceptsReturn = False
        Me.tjtxtAccountRef_2.AccessibleName = "AC_REFERENCE"
        Me.tjtxtAccountRef_2.AllowPopup = False
        Me.tjtxtAccountRef_2.AllowSpaces = False
        Me.tjtxtAccountRef_2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtAccountRef_2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtAccountRef_2.DataBinding = ""
        Me.tjtxtAccountRef_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtAccountRef_2.IsAssetNo = False
        Me.tjtxtAccountRef_2.IsPassword = False
        Me.tjtxtAccountRef_2.Location = New System.Drawing.Point(890, 15)
        Me.tjtxtAccountRef_2.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtAccountRef_2.MaxLength = 12
        Me.tjtxtAccountRef_2.Name = "tjtxtAccountRef_2"
        Me.tjtxtAccountRef_2.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtAccountRef_2.ReadOnly = False
        Me.tjtxtAccountRef_2.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtAccountRef_2.Size = New System.Drawing.Size(150, 22)
        Me.tjtxtAccountRef_2.TabIndex = 42
        Me.tjtxtAccountRef_2.Tag = ""
        Me.tjtxtAccountRef_2.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtAccountRef_2.TextBoxUsage = ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtAccountRef_2.TJLabelControl = Nothing
        Me.tjtxtAccountRef_2.ValueIsNumeric = False
        '
        'tjcboAdminCode
        '
        Me.tjcboAdminCode.AccessibleName = "ADMIN_CODE"
        Me.tjcboAdminCode.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboAdminCode.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.tjcboAdminCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tjcboAdminCode.ComboType = ucTJCombo.ComboTypes.COMBO_ADMIN_CODE
        Me.tjcboAdminCode.ComboUsage = ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboAdminCode.DataBinding = ""
        Me.tjcboAdminCode.DelayValidation = False
        Me.tjcboAdminCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboAdminCode.Location = New System.Drawing.Point(520, 15)
        Me.tjcboAdminCode.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboAdminCode.MaxLength = 1
        Me.tjcboAdminCode.Name = "tjcboAdminCode"
        Me.tjcboAdminCode.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboAdminCode.ReadOnly = False
        Me.tjcboAdminCode.Size = New System.Drawing.Size(50, 22)
        Me.tjcboAdminCode.TabIndex = 41
        Me.tjcboAdminCode.Tag = ""
        Me.tjcboAdminCode.TJLabelControl = Me.tjlblAdminCode
        Me.tjcboAdminCode.ValueIsHidden = False
        Me.tjcboAdminCode.ValueIsNumeric = False
        '
        'tjlblAdminCode
        '
        Me.tjlblAdminCode.FontSize = 9.75!
        Me.tjlblAdminCode.Literal = ""
        Me.tjlblAdminCode.Location = New System.Drawing.Point(580, 17)
        Me.tjlblAdminCode.Margin = New System.Windows.Forms.Padding(3, 60, 3, 60)
        Me.tjlblAdminCode.Name = "tjlblAdminCode"
        Me.tjlblAdminCode.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblAdminCode.Size = New System.Drawing.Size(175, 18)
        Me.tjlblAdminCode.TabIndex = 1257
        Me.tjlblAdminCode.TabStop = False
        Me.tjlblAdminCode.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'tjcboReportingCode
        '
        Me.tjcboReportingCode.AccessibleName = "REPORTING_CODE"
        Me.tjcboReportingCode.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboReportingCode.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.tjcboReportingCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tjcboReportingCode.ComboType = ucTJCombo.ComboTypes.COMBO_REPORTING_CODE
        Me.tjcboReportingCode.ComboUsage = ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboReportingCode.DataBinding = ""
        Me.tjcboReportingCode.DelayValidation = False
        Me.tjcboReportingCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboReportingCode.Location = New System.Drawing.Point(140, 15)
        Me.tjcboReportingCode.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboReportingCode.MaxLength = 1
        Me.tjcboReportingCode.Name = "tjcboReportingCode"
        Me.tjcboReportingCode.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboReportingCode.ReadOnly = False
        Me.tjcboReportingCode.Size = New System.Drawing.Size(50, 22)
        Me.tjcboReportingCode.TabIndex = 40
        Me.tjcboReportingCode.Tag = ""
        Me.tjcboReportingCode.TJLabelControl = Me.tjlblReportingCode
        Me.tjcboReportingCode.ValueIsHidden = False
        Me.tjcboReportingCode.ValueIsNumeric = False
        '
        'tjlblReportingCode
        '
        Me.tjlblReportingCode.FontSize = 9.75!
        Me.tjlblReportingCode.Literal = ""
        Me.tjlblReportingCode.Location = New System.Drawing.Point(200, 17)
        Me.tjlblReportingCode.Margin = New System.Windows.Forms.Padding(3, 60, 3, 60)
        Me.tjlblReportingCode.Name = "tjlblReportingCode"
        Me.tjlblReportingCode.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblReportingCode.Size = New System.Drawing.Size(175, 18)
        Me.tjlblReportingCode.TabIndex = 1255
        Me.tjlblReportingCode.TabStop = False
        Me.tjlblReportingCode.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'linData_2
        '
        Me.linData_2.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.linData_2.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.linData_2.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.linData_2.FlatLineSize = 1
        Me.linData_2.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.linData_2.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.Flat_Line
        Me.linData_2.Location = New System.Drawing.Point(0, 110)
        Me.linData_2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.linData_2.Name = "linData_2"
        Me.linData_2.Size = New System.Drawing.Size(1065, 1)
        Me.linData_2.TabIndex = 1254
        Me.linData_2.TabStop = False
        '
        'tjtxtAccrualAccount
        '
        Me.tjtxtAccrualAccount.AcceptsReturn = False
        Me.tjtxtAccrualAccount.AccessibleName = "ACCRUAL_ACCOUNT"
        Me.tjtxtAccrualAccount.AllowPopup = False
        Me.tjtxtAccrualAccount.AllowSpaces = False
        Me.tjtxtAccrualAccount.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtAccrualAccount.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tjtxtAccrualAccount.DataBinding = ""
        Me.tjtxtAccrualAccount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtAccrualAccount.IsAssetNo = False
        Me.tjtxtAccrualAccount.IsPassword = False
        Me.tjtxtAccrualAccount.Location = New System.Drawing.Point(780, 180)
        Me.tjtxtAccrualAccount.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtAccrualAccount.MaxLength = 8
        Me.tjtxtAccrualAccount.Name = "tjtxtAccrualAccount"
        Me.tjtxtAccrualAccount.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtAccrualAccount.ReadOnly = False
        Me.tjtxtAccrualAccount.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtAccrualAccount.Size = New System.Drawing.Size(90, 22)
        Me.tjtxtAccrualAccount.TabIndex = 13
        Me.tjtxtAccrualAccount.Tag = ""
        Me.tjtxtAccrualAccount.TextBoxType = ucTJTextBox.TextBoxTypes.SEARCH_SUBLEDGER_CREDITORS
        Me.tjtxtAccrualAccount.TextBoxUsage = ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtAccrualAccount.TJLabelControl = Nothing
        Me.tjtxtAccrualAccount.ValueIsNumeric = False
        '
        'tjtxtRelatedAccount
        '
        Me.tjtxtRelatedAccount.AcceptsReturn = False
        Me.tjtxtRelatedAccount.AccessibleName = "RELATED_ACCOUNT"
        Me.tjtxtRelatedAccount.AllowPopup = False
        Me.tjtxtRelatedAccount.AllowSpaces = False
        Me.tjtxtRelatedAccount.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtRelatedAccount.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tjtxtRelatedAccount.DataBinding = ""
        Me.tjtxtRelatedAccount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtRelatedAccount.IsAssetNo = False
        Me.tjtxtRelatedAccount.IsPassword = False
        Me.tjtxtRelatedAccount.Location = New System.Drawing.Point(780, 155)
        Me.tjtxtRelatedAccount.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtRelatedAccount.MaxLength = 8
        Me.tjtxtRelatedAccount.Name = "tjtxtRelatedAccount"
        Me.tjtxtRelatedAccount.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtRelatedAccount.ReadOnly = False
        Me.tjtxtRelatedAccount.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtRelatedAccount.Size = New System.Drawing.Size(90, 22)
        Me.tjtxtRelatedAccount.TabIndex = 12
        Me.tjtxtRelatedAccount.Tag = ""
        Me.tjtxtRelatedAccount.TextBoxType = ucTJTextBox.TextBoxTypes.SEARCH_SUBLEDGER_ACCOUNT
        Me.tjtxtRelatedAccount.TextBoxUsage = ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtRelatedAccount.TJLabelControl = Nothing
        Me.tjtxtRelatedAccount.ValueIsNumeric = False
        '
        'tjcboLanguage
        '
        Me.tjcboLanguage.AccessibleName = "LANGUAGE"
        Me.tjcboLanguage.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboLanguage.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.tjcboLanguage.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tjcboLanguage.ComboType = ucTJCombo.ComboTypes.COMBO_LANGUAGE
        Me.tjcboLanguage.ComboUsage = ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboLanguage.DataBinding = ""
        Me.tjcboLanguage.DelayValidation = False
        Me.tjcboLanguage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboLanguage.Location = New System.Drawing.Point(780, 100)
        Me.tjcboLanguage.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboLanguage.MaxLength = 2
        Me.tjcboLanguage.Name = "tjcboLanguage"
        Me.tjcboLanguage.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboLanguage.ReadOnly = False
        Me.tjcboLanguage.Size = New System.Drawing.Size(50, 22)
        Me.tjcboLanguage.TabIndex = 11
        Me.tjcboLanguage.Tag = ""
        Me.tjcboLanguage.TJLabelControl = Me.tjlblLanguage
        Me.tjcboLanguage.ValueIsHidden = False
        Me.tjcboLanguage.ValueIsNumeric = False
        '
        'tjlblLanguage
        '
        Me.tjlblLanguage.FontSize = 9.75!
        Me.tjlblLanguage.Literal = ""
        Me.tjlblLanguage.Location = New System.Drawing.Point(840, 102)
        Me.tjlblLanguage.Margin = New System.Windows.Forms.Padding(3, 16, 3, 16)
        Me.tjlblLanguage.Name = "tjlblLanguage"
        Me.tjlblLanguage.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblLanguage.Size = New System.Drawing.Size(199, 18)
        Me.tjlblLanguage.TabIndex = 1032
        Me.tjlblLanguage.TabStop = False
        Me.tjlblLanguage.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'tjcboCurrency_2
        '
        Me.tjcboCurrency_2.AccessibleName = "CURRENCY_CODE"
        Me.tjcboCurrency_2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboCurrency_2.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.tjcboCurrency_2.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tjcboCurrency_2.ComboType = ucTJCombo.ComboTypes.COMBO_ANY_CURRENCY
        Me.tjcboCurrency_2.ComboUsage = ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboCurrency_2.DataBinding = ""
        Me.tjcboCurrency_2.DelayValidation = False
        Me.tjcboCurrency_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboCurrency_2.Location = New System.Drawing.Point(780, 75)
        Me.tjcboCurrency_2.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboCurrency_2.MaxLength = 3
        Me.tjcboCurrency_2.Name = "tjcboCurrency_2"
        Me.tjcboCurrency_2.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboCurrency_2.ReadOnly = False
        Me.tjcboCurrency_2.Size = New System.Drawing.Size(50, 22)
        Me.tjcboCurrency_2.TabIndex = 10
        Me.tjcboCurrency_2.Tag = ""
        Me.tjcboCurrency_2.TJLabelControl = Me.tjlblCurrency_2
        Me.tjcboCurrency_2.ValueIsHidden = False
        Me.tjcboCurrency_2.ValueIsNumeric = False
        '
        'tjlblCurrency_2
        '
        Me.tjlblCurrency_2.FontSize = 9.75!
        Me.tjlblCurrency_2.Literal = ""
        Me.tjlblCurrency_2.Location = New System.Drawing.Point(840, 77)
        Me.tjlblCurrency_2.Margin = New System.Windows.Forms.Padding(3, 12, 3, 12)
        Me.tjlblCurrency_2.Name = "tjlblCurrency_2"
        Me.tjlblCurrency_2.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblCurrency_2.Size = New System.Drawing.Size(199, 18)
        Me.tjlblCurrency_2.TabIndex = 1030
        Me.tjlblCurrency_2.TabStop = False
        Me.tjlblCurrency_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'tjcboCountry_2
        '
        Me.tjcboCountry_2.AccessibleName = "COUNTRY"
        Me.tjcboCountry_2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboCountry_2.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.tjcboCountry_2.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tjcboCountry_2.ComboType = ucTJCombo.ComboTypes.COMBO_COUNTRY
        Me.tjcboCountry_2.ComboUsage = ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboCountry_2.DataBinding = ""
        Me.tjcboCountry_2.DelayValidation = False
        Me.tjcboCountry_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboCountry_2.Location = New System.Drawing.Point(175, 40)
        Me.tjcboCountry_2.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboCountry_2.MaxLength = 2
        Me.tjcboCountry_2.Name = "tjcboCountry_2"
        Me.tjcboCountry_2.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboCountry_2.ReadOnly = False
        Me.tjcboCountry_2.Size = New System.Drawing.Size(50, 22)
        Me.tjcboCountry_2.TabIndex = 2
        Me.tjcboCountry_2.Tag = ""
        Me.tjcboCountry_2.TJLabelControl = Me.tjlblCountry_2
        Me.tjcboCountry_2.ValueIsHidden = False
        Me.tjcboCountry_2.ValueIsNumeric = False
        '
        'tjlblCountry_2
        '
        Me.tjlblCountry_2.FontSize = 9.75!
        Me.tjlblCountry_2.Literal = ""
        Me.tjlblCountry_2.Location = New System.Drawing.Point(230, 42)
        Me.tjlblCountry_2.Margin = New System.Windows.Forms.Padding(3, 9, 3, 9)
        Me.tjlblCountry_2.Name = "tjlblCountry_2"
        Me.tjlblCountry_2.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblCountry_2.Size = New System.Drawing.Size(160, 18)
        Me.tjlblCountry_2.TabIndex = 1028
        Me.tjlblCountry_2.TabStop = False
        Me.tjlblCountry_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'tjtxtPostCode_2
        '
        Me.tjtxtPostCode_2.AcceptsReturn = False
        Me.tjtxtPostCode_2.AccessibleName = "POSTCODE"
        Me.tjtxtPostCode_2.AllowPopup = False
        Me.tjtxtPostCode_2.AllowSpaces = False
        Me.tjtxtPostCode_2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtPostCode_2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtPostCode_2.DataBinding = ""
        Me.tjtxtPostCode_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtPostCode_2.IsAssetNo = False
        Me.tjtxtPostCode_2.IsPassword = False
        Me.tjtxtPostCode_2.Location = New System.Drawing.Point(475, 40)
        Me.tjtxtPostCode_2.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtPostCode_2.MaxLength = 10
        Me.tjtxtPostCode_2.Name = "tjtxtPostCode_2"
        Me.tjtxtPostCode_2.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtPostCode_2.ReadOnly = False
        Me.tjtxtPostCode_2.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtPostCode_2.Size = New System.Drawing.Size(100, 22)
        Me.tjtxtPostCode_2.TabIndex = 3
        Me.tjtxtPostCode_2.Tag = ""
        Me.tjtxtPostCode_2.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtPostCode_2.TextBoxUsage = ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtPostCode_2.TJLabelControl = Nothing
        Me.tjtxtPostCode_2.ValueIsNumeric = False
        '
        'tjtxtAddressLine_5
        '
        Me.tjtxtAddressLine_5.AcceptsReturn = False
        Me.tjtxtAddressLine_5.AccessibleName = "ADDRESS_LINE_5"
        Me.tjtxtAddressLine_5.AllowPopup = False
        Me.tjtxtAddressLine_5.AllowSpaces = False
        Me.tjtxtAddressLine_5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtAddressLine_5.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtAddressLine_5.DataBinding = ""
        Me.tjtxtAddressLine_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtAddressLine_5.IsAssetNo = False
        Me.tjtxtAddressLine_5.IsPassword = False
        Me.tjtxtAddressLine_5.Location = New System.Drawing.Point(175, 175)
        Me.tjtxtAddressLine_5.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtAddressLine_5.MaxLength = 32
        Me.tjtxtAddressLine_5.Name = "tjtxtAddressLine_5"
        Me.tjtxtAddressLine_5.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtAddressLine_5.ReadOnly = False
        Me.tjtxtAddressLine_5.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtAddressLine_5.Size = New System.Drawing.Size(400, 22)
        Me.tjtxtAddressLine_5.TabIndex = 8
        Me.tjtxtAddressLine_5.Tag = ""
        Me.tjtxtAddressLine_5.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtAddressLine_5.TextBoxUsage = ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtAddressLine_5.TJLabelControl = Nothing
        Me.tjtxtAddressLine_5.ValueIsNumeric = False
        '
        'tjtxtAddressLine_4
        '
        Me.tjtxtAddressLine_4.AcceptsReturn = False
        Me.tjtxtAddressLine_4.AccessibleName = "ADDRESS_LINE_4"
        Me.tjtxtAddressLine_4.AllowPopup = False
        Me.tjtxtAddressLine_4.AllowSpaces = False
        Me.tjtxtAddressLine_4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtAddressLine_4.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtAddressLine_4.DataBinding = ""
        Me.tjtxtAddressLine_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtAddressLine_4.IsAssetNo = False
        Me.tjtxtAddressLine_4.IsPassword = False
        Me.tjtxtAddressLine_4.Location = New System.Drawing.Point(175, 150)
        Me.tjtxtAddressLine_4.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtAddressLine_4.MaxLength = 32
        Me.tjtxtAddressLine_4.Name = "tjtxtAddressLine_4"
        Me.tjtxtAddressLine_4.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtAddressLine_4.ReadOnly = False
        Me.tjtxtAddressLine_4.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtAddressLine_4.Size = New System.Drawing.Size(400, 22)
        Me.tjtxtAddressLine_4.TabIndex = 7
        Me.tjtxtAddressLine_4.Tag = ""
        Me.tjtxtAddressLine_4.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtAddressLine_4.TextBoxUsage = ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtAddressLine_4.TJLabelControl = Nothing
        Me.tjtxtAddressLine_4.ValueIsNumeric = False
        '
        'tjtxtAddressLine_3
        '
        Me.tjtxtAddressLine_3.AcceptsReturn = False
        Me.tjtxtAddressLine_3.AccessibleName = "ADDRESS_LINE_3"
        Me.tjtxtAddressLine_3.AllowPopup = False
        Me.tjtxtAddressLine_3.AllowSpaces = False
        Me.tjtxtAddressLine_3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtAddressLine_3.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtAddressLine_3.DataBinding = ""
        Me.tjtxtAddressLine_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtAddressLine_3.IsAssetNo = False
        Me.tjtxtAddressLine_3.IsPassword = False
        Me.tjtxtAddressLine_3.Location = New System.Drawing.Point(175, 125)
        Me.tjtxtAddressLine_3.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtAddressLine_3.MaxLength = 32
        Me.tjtxtAddressLine_3.Name = "tjtxtAddressLine_3"
        Me.tjtxtAddressLine_3.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtAddressLine_3.ReadOnly = False
        Me.tjtxtAddressLine_3.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtAddressLine_3.Size = New System.Drawing.Size(400, 22)
        Me.tjtxtAddressLine_3.TabIndex = 6
        Me.tjtxtAddressLine_3.Tag = ""
        Me.tjtxtAddressLine_3.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtAddressLine_3.TextBoxUsage = ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtAddressLine_3.TJLabelControl = Nothing
        Me.tjtxtAddressLine_3.ValueIsNumeric = False
        '
        'tjtxtAddressLine_2
        '
        Me.tjtxtAddressLine_2.AcceptsReturn = False
        Me.tjtxtAddressLine_2.AccessibleName = "ADDRESS_LINE_2"
        Me.tjtxtAddressLine_2.AllowPopup = False
        Me.tjtxtAddressLine_2.AllowSpaces = False
        Me.tjtxtAddressLine_2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtAddressLine_2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtAddressLine_2.DataBinding = ""
        Me.tjtxtAddressLine_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtAddressLine_2.IsAssetNo = False
        Me.tjtxtAddressLine_2.IsPassword = False
        Me.tjtxtAddressLine_2.Location = New System.Drawing.Point(175, 100)
        Me.tjtxtAddressLine_2.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtAddressLine_2.MaxLength = 32
        Me.tjtxtAddressLine_2.Name = "tjtxtAddressLine_2"
        Me.tjtxtAddressLine_2.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtAddressLine_2.ReadOnly = False
        Me.tjtxtAddressLine_2.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtAddressLine_2.Size = New System.Drawing.Size(400, 22)
        Me.tjtxtAddressLine_2.TabIndex = 5
        Me.tjtxtAddressLine_2.Tag = ""
        Me.tjtxtAddressLine_2.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtAddressLine_2.TextBoxUsage = ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtAddressLine_2.TJLabelControl = Nothing
        Me.tjtxtAddressLine_2.ValueIsNumeric = False
        '
        'tjtxtAddressLine_1
        '
        Me.tjtxtAddressLine_1.AcceptsReturn = False
        Me.tjtxtAddressLine_1.AccessibleName = "ADDRESS_LINE_1"
        Me.tjtxtAddressLine_1.AllowPopup = False
        Me.tjtxtAddressLine_1.AllowSpaces = False
        Me.tjtxtAddressLine_1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtAddressLine_1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtAddressLine_1.DataBinding = ""
        Me.tjtxtAddressLine_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtAddressLine_1.IsAssetNo = False
        Me.tjtxtAddressLine_1.IsPassword = False
        Me.tjtxtAddressLine_1.Location = New System.Drawing.Point(175, 75)
        Me.tjtxtAddressLine_1.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtAddressLine_1.MaxLength = 32
        Me.tjtxtAddressLine_1.Name = "tjtxtAddressLine_1"
        Me.tjtxtAddressLine_1.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtAddressLine_1.ReadOnly = False
        Me.tjtxtAddressLine_1.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtAddressLine_1.Size = New System.Drawing.Size(400, 22)
        Me.tjtxtAddressLine_1.TabIndex = 4
        Me.tjtxtAddressLine_1.Tag = ""
        Me.tjtxtAddressLine_1.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtAddressLine_1.TextBoxUsage = ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtAddressLine_1.TJLabelControl = Nothing
        Me.tjtxtAddressLine_1.ValueIsNumeric = False
        '
        'linData_1
        '
        Me.linData_1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.linData_1.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.linData_1.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.linData_1.FlatLineSize = 1
        Me.linData_1.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.linData_1.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.Flat_Line
        Me.linData_1.Location = New System.Drawing.Point(0, 230)
        Me.linData_1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.linData_1.Name = "linData_1"
        Me.linData_1.Size = New System.Drawing.Size(1065, 1)
        Me.linData_1.TabIndex = 1041
        Me.linData_1.TabStop = False
        Me.linData_1.Visible = False
        '
        'tjtxtPostCodeLine
        '
        Me.tjtxtPostCodeLine.AcceptsReturn = False
        Me.tjtxtPostCodeLine.AccessibleName = "POSTCODE_LINE"
        Me.tjtxtPostCodeLine.AllowPopup = False
        Me.tjtxtPostCodeLine.AllowSpaces = False
        Me.tjtxtPostCodeLine.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtPostCodeLine.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tjtxtPostCodeLine.DataBinding = ""
        Me.tjtxtPostCodeLine.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtPostCodeLine.IsAssetNo = False
        Me.tjtxtPostCodeLine.IsPassword = False
        Me.tjtxtPostCodeLine.Location = New System.Drawing.Point(554, 40)
        Me.tjtxtPostCodeLine.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtPostCodeLine.MaxLength = 1
        Me.tjtxtPostCodeLine.Name = "tjtxtPostCodeLine"
        Me.tjtxtPostCodeLine.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtPostCodeLine.ReadOnly = False
        Me.tjtxtPostCodeLine.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtPostCodeLine.Size = New System.Drawing.Size(21, 22)
        Me.tjtxtPostCodeLine.TabIndex = 1099
        Me.tjtxtPostCodeLine.TabStop = False
        Me.tjtxtPostCodeLine.Tag = ""
        Me.tjtxtPostCodeLine.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtPostCodeLine.TextBoxUsage = ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtPostCodeLine.TJLabelControl = Nothing
        Me.tjtxtPostCodeLine.ValueIsNumeric = False
        Me.tjtxtPostCodeLine.Visible = False
        '
        'lblPostcode_2
        '
        Me.lblPostcode_2.AccessibleDescription = "litPostcode"
        Me.lblPostcode_2.AutoSize = True
        Me.lblPostcode_2.Location = New System.Drawing.Point(400, 42)
        Me.lblPostcode_2.Name = "lblPostcode_2"
        Me.lblPostcode_2.Size = New System.Drawing.Size(65, 17)
        Me.lblPostcode_2.TabIndex = 10015
        Me.lblPostcode_2.Text = "Postcode:"
        '
        'pnlData_1
        '
        Me.pnlData_1.Controls.Add(Me.lblAnalysisCodePolicies)
        Me.pnlData_1.Controls.Add(Me.lblReporting)
        Me.pnlData_1.Controls.Add(Me.lblAlternativeAccount)
        Me.pnlData_1.Controls.Add(Me.lblBudgetReportCode)
        Me.pnlData_1.Controls.Add(Me.lblTaxLineNumber)
        Me.pnlData_1.Controls.Add(Me.lblReportingLine)
        Me.pnlData_1.Controls.Add(Me.lblAnalysisCodes)
        Me.pnlData_1.Controls.Add(Me.lblYearEndException)
        Me.pnlData_1.Controls.Add(Me.lblAnalysisRuleException)
        Me.pnlData_1.Controls.Add(Me.lblRevaluation)
        Me.pnlData_1.Controls.Add(Me.lblStatus_1)
        Me.pnlData_1.Controls.Add(Me.lblCurrency_1)
        Me.pnlData_1.Controls.Add(Me.lblAccountName_1)
        Me.pnlData_1.Controls.Add(Me.tjlblCurrency_1)
        Me.pnlData_1.Controls.Add(Me.tjlblAnalysisType)
        Me.pnlData_1.Controls.Add(Me.lblFixedAsset)
        Me.pnlData_1.Controls.Add(Me.lblACode)
        Me.pnlData_1.Controls.Add(Me.lblCostCentre)
        Me.pnlData_1.Controls.Add(Me.lblProject)
        Me.pnlData_1.Controls.Add(Me.tjtxtGroupName)
        Me.pnlData_1.Controls.Add(Me.tjlblAnalysisRuleForClass)
        Me.pnlData_1.Controls.Add(Me.tjlblAnalysisRule)
        Me.pnlData_1.Controls.Add(Me.tjlblRevalutaion)
        Me.pnlData_1.Controls.Add(Me.tjlblYearEndExcept)
        Me.pnlData_1.Controls.Add(Me.tjlblBudgetReporting)
        Me.pnlData_1.Controls.Add(Me.tjlblReportingLine)
        Me.pnlData_1.Controls.Add(Me.linData_5)
        Me.pnlData_1.Controls.Add(Me.linData_4)
        Me.pnlData_1.Controls.Add(Me.linData_3)
        Me.pnlData_1.Controls.Add(Me.tjtxtAccountName_1)
        Me.pnlData_1.Controls.Add(Me.tjcboStatus_1)
        Me.pnlData_1.Controls.Add(Me.tjcboCurrency_1)
        Me.pnlData_1.Controls.Add(Me.tjcboRevaluation)
        Me.pnlData_1.Controls.Add(Me.tjcboAnalysisRule)
        Me.pnlData_1.Controls.Add(Me.tjcboAnalysisType)
        Me.pnlData_1.Controls.Add(Me.tjtxtProject)
        Me.pnlData_1.Controls.Add(Me.tjtxtCostCentre)
        Me.pnlData_1.Controls.Add(Me.tjtxtACode)
        Me.pnlData_1.Controls.Add(Me.tjtxtFixedAsset)
        Me.pnlData_1.Controls.Add(Me.tjcboYearEndExcept)
        Me.pnlData_1.Controls.Add(Me.tjcboReportingLine)
        Me.pnlData_1.Controls.Add(Me.tjcboBudgetCode)
        Me.pnlData_1.Controls.Add(Me.tjtxtTaxLineNo)
        Me.pnlData_1.Controls.Add(Me.tjtxtAlternateAccount)
        Me.pnlData_1.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlData_1.Location = New System.Drawing.Point(0, 45)
        Me.pnlData_1.Name = "pnlData_1"
        Me.pnlData_1.Size = New System.Drawing.Size(1052, 35)
        Me.pnlData_1.TabIndex = 100
        '
        'lblAnalysisCodePolicies
        '
        Me.lblAnalysisCodePolicies.AccessibleDescription = "litAnalysisCodePolicies"
        Me.lblAnalysisCodePolicies.AutoSize = True
        Me.lblAnalysisCodePolicies.Font = New System.Drawing.Font("Segoe UI", 11.0!)
        Me.lblAnalysisCodePolicies.Location = New System.Drawing.Point(10, 85)
        Me.lblAnalysisCodePolicies.Name = "lblAnalysisCodePolicies"
        Me.lblAnalysisCodePolicies.Size = New System.Drawing.Size(154, 20)
        Me.lblAnalysisCodePolicies.TabIndex = 10025
        Me.lblAnalysisCodePolicies.Text = "Analysis Code Policies"
        '
        'lblReporting
        '
        Me.lblReporting.AccessibleDescription = "litReporting"
        Me.lblReporting.AutoSize = True
        Me.lblReporting.Font = New System.Drawing.Font("Segoe UI", 11.0!)
        Me.lblReporting.Location = New System.Drawing.Point(10, 260)
        Me.lblReporting.Name = "lblReporting"
        Me.lblReporting.Size = New System.Drawing.Size(75, 20)
        Me.lblReporting.TabIndex = 10024
        Me.lblReporting.Text = "Reporting"
        '
        'lblAlternativeAccount
        '
        Me.lblAlternativeAccount.AccessibleDescription = "litAlternativeAccount"
        Me.lblAlternativeAccount.AutoSize = True
        Me.lblAlternativeAccount.Location = New System.Drawing.Point(640, 327)
        Me.lblAlternativeAccount.Name = "lblAlternativeAccount"
        Me.lblAlternativeAccount.Size = New System.Drawing.Size(122, 17)
        Me.lblAlternativeAccount.TabIndex = 10023
        Me.lblAlternativeAccount.Text = "Alternative Account:"
        '
        'lblBudgetReportCode
        '
        Me.lblBudgetReportCode.AccessibleDescription = "litBudgetReportCode"
        Me.lblBudgetReportCode.AutoSize = True
        Me.lblBudgetReportCode.Location = New System.Drawing.Point(640, 292)
        Me.lblBudgetReportCode.Name = "lblBudgetReportCode"
        Me.lblBudgetReportCode.Size = New System.Drawing.Size(131, 17)
        Me.lblBudgetReportCode.TabIndex = 10026
        Me.lblBudgetReportCode.Text = "Budget Report Code:"
        '
        'lblTaxLineNumber
        '
        Me.lblTaxLineNumber.AccessibleDescription = "litTaxLineNumber"
        Me.lblTaxLineNumber.AutoSize = True
        Me.lblTaxLineNumber.Location = New System.Drawing.Point(10, 327)
        Me.lblTaxLineNumber.Name = "lblTaxLineNumber"
        Me.lblTaxLineNumber.Size = New System.Drawing.Size(109, 17)
        Me.lblTaxLineNumber.TabIndex = 10021
        Me.lblTaxLineNumber.Text = "Tax Line Number:"
        '
        'lblReportingLine
        '
        Me.lblReportingLine.AccessibleDescription = "litReportingLine"
        Me.lblReportingLine.AutoSize = True
        Me.lblReportingLine.Location = New System.Drawing.Point(10, 292)
        Me.lblReportingLine.Name = "lblReportingLine"
        Me.lblReportingLine.Size = New System.Drawing.Size(96, 17)
        Me.lblReportingLine.TabIndex = 10020
        Me.lblReportingLine.Text = "Reporting Line:"
        '
        'lblAnalysisCodes
        '
        Me.lblAnalysisCodes.AccessibleDescription = "litAnalysisCodes"
        Me.lblAnalysisCodes.AutoSize = True
        Me.lblAnalysisCodes.Location = New System.Drawing.Point(10, 157)
        Me.lblAnalysisCodes.Name = "lblAnalysisCodes"
        Me.lblAnalysisCodes.Size = New System.Drawing.Size(106, 17)
        Me.lblAnalysisCodes.TabIndex = 10019
        Me.lblAnalysisCodes.Text = "Analysis Code(s):"
        '
        'lblYearEndException
        '
        Me.lblYearEndException.AccessibleDescription = "litYearEndException"
        Me.lblYearEndException.AutoSize = True
        Me.lblYearEndException.Location = New System.Drawing.Point(10, 222)
        Me.lblYearEndException.Name = "lblYearEndException"
        Me.lblYearEndException.Size = New System.Drawing.Size(123, 17)
        Me.lblYearEndException.TabIndex = 10018
        Me.lblYearEndException.Text = "Year-end Exception:"
        '
        'lblAnalysisRuleException
        '
        Me.lblAnalysisRuleException.AccessibleDescription = "litAnalysisRuleException"
        Me.lblAnalysisRuleException.AutoSize = True
        Me.lblAnalysisRuleException.Location = New System.Drawing.Point(10, 122)
        Me.lblAnalysisRuleException.Name = "lblAnalysisRuleException"
        Me.lblAnalysisRuleException.Size = New System.Drawing.Size(198, 17)
        Me.lblAnalysisRuleException.TabIndex = 10016
        Me.lblAnalysisRuleException.Text = "Ausnahme Analysenbestimmung:"
        '
        'lblRevaluation
        '
        Me.lblRevaluation.AccessibleDescription = "litRevaluation"
        Me.lblRevaluation.AutoSize = True
        Me.lblRevaluation.Location = New System.Drawing.Point(640, 47)
        Me.lblRevaluation.Name = "lblRevaluation"
        Me.lblRevaluation.Size = New System.Drawing.Size(78, 17)
        Me.lblRevaluation.TabIndex = 10015
        Me.lblRevaluation.Text = "Revaluation:"
        '
        'lblStatus_1
        '
        Me.lblStatus_1.AccessibleDescription = "litStatus"
        Me.lblStatus_1.AutoSize = True
        Me.lblStatus_1.Location = New System.Drawing.Point(640, 12)
        Me.lblStatus_1.Name = "lblStatus_1"
        Me.lblStatus_1.Size = New System.Drawing.Size(46, 17)
        Me.lblStatus_1.TabIndex = 10014
        Me.lblStatus_1.Text = "Status:"
        '
        'lblCurrency_1
        '
        Me.lblCurrency_1.AccessibleDescription = "litCurrency"
        Me.lblCurrency_1.AutoSize = True
        Me.lblCurrency_1.Location = New System.Drawing.Point(10, 47)
        Me.lblCurrency_1.Name = "lblCurrency_1"
        Me.lblCurrency_1.Size = New System.Drawing.Size(62, 17)
        Me.lblCurrency_1.TabIndex = 10013
        Me.lblCurrency_1.Text = "Currency:"
        '
        'lblAccountName_1
        '
        Me.lblAccountName_1.AccessibleDescription = "litAccountName"
        Me.lblAccountName_1.AutoSize = True
        Me.lblAccountName_1.Location = New System.Drawing.Point(10, 12)
        Me.lblAccountName_1.Name = "lblAccountName_1"
        Me.lblAccountName_1.Size = New System.Drawing.Size(57, 17)
        Me.lblAccountName_1.TabIndex = 101
        Me.lblAccountName_1.Text = "Account:"
        '
        'tjlblCurrency_1
        '
        Me.tjlblCurrency_1.FontSize = 9.75!
        Me.tjlblCurrency_1.Literal = ""
        Me.tjlblCurrency_1.Location = New System.Drawing.Point(250, 47)
        Me.tjlblCurrency_1.Margin = New System.Windows.Forms.Padding(3, 35, 3, 35)
        Me.tjlblCurrency_1.Name = "tjlblCurrency_1"
        Me.tjlblCurrency_1.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblCurrency_1.Size = New System.Drawing.Size(200, 18)
        Me.tjlblCurrency_1.TabIndex = 1080
        Me.tjlblCurrency_1.TabStop = False
        Me.tjlblCurrency_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'tjlblAnalysisType
        '
        Me.tjlblAnalysisType.FontSize = 9.75!
        Me.tjlblAnalysisType.Literal = ""
        Me.tjlblAnalysisType.Location = New System.Drawing.Point(290, 157)
        Me.tjlblAnalysisType.Margin = New System.Windows.Forms.Padding(3, 46, 3, 46)
        Me.tjlblAnalysisType.Name = "tjlblAnalysisType"
        Me.tjlblAnalysisType.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblAnalysisType.Size = New System.Drawing.Size(320, 18)
        Me.tjlblAnalysisType.TabIndex = 1079
        Me.tjlblAnalysisType.TabStop = False
        Me.tjlblAnalysisType.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'lblFixedAsset
        '
        Me.lblFixedAsset.AccessibleDescription = "litFixedAsset"
        Me.lblFixedAsset.AutoSize = True
    End Sub

End Class
