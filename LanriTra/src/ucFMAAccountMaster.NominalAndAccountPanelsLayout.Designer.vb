Partial Class ucFMAAccountMaster
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Me.lblFixedAsset.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.lblFixedAsset.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lblFixedAsset.Location = New System.Drawing.Point(951, 209)
        Me.lblFixedAsset.Name = "lblFixedAsset"
        Me.lblFixedAsset.Size = New System.Drawing.Size(73, 17)
        Me.lblFixedAsset.TabIndex = 1078
        Me.lblFixedAsset.Tag = ""
        Me.lblFixedAsset.Text = "Fixed Asset"
        Me.lblFixedAsset.Visible = False
        '
        'lblACode
        '
        Me.lblACode.AccessibleDescription = "litACode"
        Me.lblACode.AutoSize = True
        Me.lblACode.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.lblACode.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lblACode.Location = New System.Drawing.Point(972, 188)
        Me.lblACode.Name = "lblACode"
        Me.lblACode.Size = New System.Drawing.Size(52, 17)
        Me.lblACode.TabIndex = 1077
        Me.lblACode.Tag = ""
        Me.lblACode.Text = "A-Code"
        Me.lblACode.Visible = False
        '
        'lblCostCentre
        '
        Me.lblCostCentre.AccessibleDescription = "litCostCentre"
        Me.lblCostCentre.AutoSize = True
        Me.lblCostCentre.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.lblCostCentre.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lblCostCentre.Location = New System.Drawing.Point(947, 172)
        Me.lblCostCentre.Name = "lblCostCentre"
        Me.lblCostCentre.Size = New System.Drawing.Size(76, 17)
        Me.lblCostCentre.TabIndex = 1076
        Me.lblCostCentre.Tag = ""
        Me.lblCostCentre.Text = "Cost Centre"
        Me.lblCostCentre.Visible = False
        '
        'lblProject
        '
        Me.lblProject.AccessibleDescription = "litProject"
        Me.lblProject.AutoSize = True
        Me.lblProject.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.lblProject.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lblProject.Location = New System.Drawing.Point(972, 155)
        Me.lblProject.Name = "lblProject"
        Me.lblProject.Size = New System.Drawing.Size(48, 17)
        Me.lblProject.TabIndex = 1075
        Me.lblProject.Tag = ""
        Me.lblProject.Text = "Project"
        Me.lblProject.Visible = False
        '
        'tjtxtGroupName
        '
        Me.tjtxtGroupName.AcceptsReturn = False
        Me.tjtxtGroupName.AccessibleName = "AC_GROUP_NAME"
        Me.tjtxtGroupName.AllowPopup = False
        Me.tjtxtGroupName.AllowSpaces = False
        Me.tjtxtGroupName.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtGroupName.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtGroupName.DataBinding = ""
        Me.tjtxtGroupName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtGroupName.IsAssetNo = False
        Me.tjtxtGroupName.IsPassword = False
        Me.tjtxtGroupName.Location = New System.Drawing.Point(919, 39)
        Me.tjtxtGroupName.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtGroupName.MaxLength = 12
        Me.tjtxtGroupName.Name = "tjtxtGroupName"
        Me.tjtxtGroupName.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtGroupName.ReadOnly = False
        Me.tjtxtGroupName.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtGroupName.Size = New System.Drawing.Size(197, 22)
        Me.tjtxtGroupName.TabIndex = 1071
        Me.tjtxtGroupName.TabStop = False
        Me.tjtxtGroupName.Tag = ""
        Me.tjtxtGroupName.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtGroupName.TextBoxUsage = ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtGroupName.TJLabelControl = Nothing
        Me.tjtxtGroupName.ValueIsNumeric = False
        Me.tjtxtGroupName.Visible = False
        '
        'tjlblAnalysisRuleForClass
        '
        Me.tjlblAnalysisRuleForClass.AccessibleDescription = "litAnalysisRuleForClass"
        Me.tjlblAnalysisRuleForClass.FontSize = 9.75!
        Me.tjlblAnalysisRuleForClass.Literal = ""
        Me.tjlblAnalysisRuleForClass.Location = New System.Drawing.Point(290, 122)
        Me.tjlblAnalysisRuleForClass.Margin = New System.Windows.Forms.Padding(3, 46, 3, 46)
        Me.tjlblAnalysisRuleForClass.Name = "tjlblAnalysisRuleForClass"
        Me.tjlblAnalysisRuleForClass.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblAnalysisRuleForClass.Size = New System.Drawing.Size(721, 18)
        Me.tjlblAnalysisRuleForClass.TabIndex = 1065
        Me.tjlblAnalysisRuleForClass.TabStop = False
        Me.tjlblAnalysisRuleForClass.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'tjlblAnalysisRule
        '
        Me.tjlblAnalysisRule.FontSize = 9.75!
        Me.tjlblAnalysisRule.Literal = ""
        Me.tjlblAnalysisRule.Location = New System.Drawing.Point(290, 122)
        Me.tjlblAnalysisRule.Margin = New System.Windows.Forms.Padding(3, 35, 3, 35)
        Me.tjlblAnalysisRule.Name = "tjlblAnalysisRule"
        Me.tjlblAnalysisRule.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblAnalysisRule.Size = New System.Drawing.Size(320, 18)
        Me.tjlblAnalysisRule.TabIndex = 1064
        Me.tjlblAnalysisRule.TabStop = False
        Me.tjlblAnalysisRule.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'tjlblRevalutaion
        '
        Me.tjlblRevalutaion.FontSize = 9.75!
        Me.tjlblRevalutaion.Literal = ""
        Me.tjlblRevalutaion.Location = New System.Drawing.Point(852, 47)
        Me.tjlblRevalutaion.Margin = New System.Windows.Forms.Padding(3, 27, 3, 27)
        Me.tjlblRevalutaion.Name = "tjlblRevalutaion"
        Me.tjlblRevalutaion.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblRevalutaion.Size = New System.Drawing.Size(192, 18)
        Me.tjlblRevalutaion.TabIndex = 1063
        Me.tjlblRevalutaion.TabStop = False
        Me.tjlblRevalutaion.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.tjlblRevalutaion.Visible = False
        '
        'tjlblYearEndExcept
        '
        Me.tjlblYearEndExcept.FontSize = 9.75!
        Me.tjlblYearEndExcept.Literal = ""
        Me.tjlblYearEndExcept.Location = New System.Drawing.Point(290, 222)
        Me.tjlblYearEndExcept.Margin = New System.Windows.Forms.Padding(3, 27, 3, 27)
        Me.tjlblYearEndExcept.Name = "tjlblYearEndExcept"
        Me.tjlblYearEndExcept.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblYearEndExcept.Size = New System.Drawing.Size(320, 18)
        Me.tjlblYearEndExcept.TabIndex = 1062
        Me.tjlblYearEndExcept.TabStop = False
        Me.tjlblYearEndExcept.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'tjlblBudgetReporting
        '
        Me.tjlblBudgetReporting.FontSize = 9.75!
        Me.tjlblBudgetReporting.Literal = ""
        Me.tjlblBudgetReporting.Location = New System.Drawing.Point(880, 292)
        Me.tjlblBudgetReporting.Margin = New System.Windows.Forms.Padding(3, 21, 3, 21)
        Me.tjlblBudgetReporting.Name = "tjlblBudgetReporting"
        Me.tjlblBudgetReporting.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblBudgetReporting.Size = New System.Drawing.Size(339, 18)
        Me.tjlblBudgetReporting.TabIndex = 1061
        Me.tjlblBudgetReporting.TabStop = False
        Me.tjlblBudgetReporting.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'tjlblReportingLine
        '
        Me.tjlblReportingLine.FontSize = 9.75!
        Me.tjlblReportingLine.Literal = ""
        Me.tjlblReportingLine.Location = New System.Drawing.Point(290, 292)
        Me.tjlblReportingLine.Margin = New System.Windows.Forms.Padding(3, 16, 3, 16)
        Me.tjlblReportingLine.Name = "tjlblReportingLine"
        Me.tjlblReportingLine.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblReportingLine.Size = New System.Drawing.Size(320, 18)
        Me.tjlblReportingLine.TabIndex = 1060
        Me.tjlblReportingLine.TabStop = False
        Me.tjlblReportingLine.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'linData_5
        '
        Me.linData_5.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.linData_5.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.linData_5.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.linData_5.FlatLineSize = 1
        Me.linData_5.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.linData_5.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.FLAT_LINE
        Me.linData_5.Location = New System.Drawing.Point(0, 270)
        Me.linData_5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.linData_5.Name = "linData_5"
        Me.linData_5.Size = New System.Drawing.Size(1065, 1)
        Me.linData_5.TabIndex = 1043
        Me.linData_5.TabStop = False
        '
        'linData_4
        '
        Me.linData_4.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.linData_4.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.linData_4.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.linData_4.FlatLineSize = 1
        Me.linData_4.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.linData_4.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.FLAT_LINE
        Me.linData_4.Location = New System.Drawing.Point(0, 95)
        Me.linData_4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.linData_4.Name = "linData_4"
        Me.linData_4.Size = New System.Drawing.Size(1065, 1)
        Me.linData_4.TabIndex = 1042
        Me.linData_4.TabStop = False
        '
        'linData_3
        '
        Me.linData_3.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.linData_3.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.linData_3.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.linData_3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.linData_3.FlatLineSize = 1
        Me.linData_3.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.linData_3.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.FLAT_LINE
        Me.linData_3.Location = New System.Drawing.Point(0, 34)
        Me.linData_3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.linData_3.Name = "linData_3"
        Me.linData_3.Size = New System.Drawing.Size(1052, 1)
        Me.linData_3.TabIndex = 1002
        Me.linData_3.TabStop = False
        '
        'tjtxtAccountName_1
        '
        Me.tjtxtAccountName_1.AcceptsReturn = False
        Me.tjtxtAccountName_1.AccessibleName = "ACCOUNT_NAME"
        Me.tjtxtAccountName_1.AllowPopup = False
        Me.tjtxtAccountName_1.AllowSpaces = False
        Me.tjtxtAccountName_1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtAccountName_1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtAccountName_1.DataBinding = ""
        Me.tjtxtAccountName_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtAccountName_1.IsAssetNo = False
        Me.tjtxtAccountName_1.IsPassword = False
        Me.tjtxtAccountName_1.Location = New System.Drawing.Point(175, 10)
        Me.tjtxtAccountName_1.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtAccountName_1.MaxLength = 32
        Me.tjtxtAccountName_1.Name = "tjtxtAccountName_1"
        Me.tjtxtAccountName_1.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtAccountName_1.ReadOnly = False
        Me.tjtxtAccountName_1.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtAccountName_1.Size = New System.Drawing.Size(400, 22)
        Me.tjtxtAccountName_1.TabIndex = 101
        Me.tjtxtAccountName_1.Tag = ""
        Me.tjtxtAccountName_1.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtAccountName_1.TextBoxUsage = ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtAccountName_1.TJLabelControl = Nothing
        Me.tjtxtAccountName_1.ValueIsNumeric = False
        '
        'tjcboStatus_1
        '
        Me.tjcboStatus_1.AccessibleName = "STATUS"
        Me.tjcboStatus_1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboStatus_1.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.tjcboStatus_1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboStatus_1.ComboType = ucTJCombo.ComboTypes.COMBO_STATUS_NORMAL
        Me.tjcboStatus_1.ComboUsage = ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboStatus_1.DataBinding = ""
        Me.tjcboStatus_1.DelayValidation = False
        Me.tjcboStatus_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboStatus_1.Location = New System.Drawing.Point(780, 10)
        Me.tjcboStatus_1.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboStatus_1.MaxLength = 1
        Me.tjcboStatus_1.Name = "tjcboStatus_1"
        Me.tjcboStatus_1.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboStatus_1.ReadOnly = False
        Me.tjcboStatus_1.Size = New System.Drawing.Size(90, 22)
        Me.tjcboStatus_1.TabIndex = 102
        Me.tjcboStatus_1.Tag = ""
        Me.tjcboStatus_1.TJLabelControl = Nothing
        Me.tjcboStatus_1.ValueIsHidden = True
        Me.tjcboStatus_1.ValueIsNumeric = True
        '
        'tjcboCurrency_1
        '
        Me.tjcboCurrency_1.AccessibleName = "CURRENCY_CODE"
        Me.tjcboCurrency_1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboCurrency_1.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.tjcboCurrency_1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tjcboCurrency_1.ComboType = ucTJCombo.ComboTypes.COMBO_CURRENCY
        Me.tjcboCurrency_1.ComboUsage = ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboCurrency_1.DataBinding = ""
        Me.tjcboCurrency_1.DelayValidation = False
        Me.tjcboCurrency_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboCurrency_1.Location = New System.Drawing.Point(175, 45)
        Me.tjcboCurrency_1.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboCurrency_1.MaxLength = 3
        Me.tjcboCurrency_1.Name = "tjcboCurrency_1"
        Me.tjcboCurrency_1.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboCurrency_1.ReadOnly = False
        Me.tjcboCurrency_1.Size = New System.Drawing.Size(60, 22)
        Me.tjcboCurrency_1.TabIndex = 103
        Me.tjcboCurrency_1.Tag = ""
        Me.tjcboCurrency_1.TJLabelControl = Me.tjlblCurrency_1
        Me.tjcboCurrency_1.ValueIsHidden = False
        Me.tjcboCurrency_1.ValueIsNumeric = False
        '
        'tjcboRevaluation
        '
        Me.tjcboRevaluation.AccessibleName = "REVAL_KEY"
        Me.tjcboRevaluation.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboRevaluation.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.tjcboRevaluation.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tjcboRevaluation.ComboType = ucTJCombo.ComboTypes.COMBO_REVALUATION
        Me.tjcboRevaluation.ComboUsage = ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboRevaluation.DataBinding = ""
        Me.tjcboRevaluation.DelayValidation = False
        Me.tjcboRevaluation.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboRevaluation.Location = New System.Drawing.Point(780, 45)
        Me.tjcboRevaluation.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboRevaluation.MaxLength = 1
        Me.tjcboRevaluation.Name = "tjcboRevaluation"
        Me.tjcboRevaluation.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboRevaluation.ReadOnly = False
        Me.tjcboRevaluation.Size = New System.Drawing.Size(60, 22)
        Me.tjcboRevaluation.TabIndex = 104
        Me.tjcboRevaluation.Tag = ""
        Me.tjcboRevaluation.TJLabelControl = Me.tjlblRevalutaion
        Me.tjcboRevaluation.ValueIsHidden = False
        Me.tjcboRevaluation.ValueIsNumeric = False
        '
        'tjcboAnalysisRule
        '
        Me.tjcboAnalysisRule.AccessibleName = "ANALYSIS_RULE"
        Me.tjcboAnalysisRule.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboAnalysisRule.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.tjcboAnalysisRule.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboAnalysisRule.ComboType = ucTJCombo.ComboTypes.COMBO_ANALYSIS_RULE
        Me.tjcboAnalysisRule.ComboUsage = ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboAnalysisRule.DataBinding = ""
        Me.tjcboAnalysisRule.DelayValidation = False
        Me.tjcboAnalysisRule.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboAnalysisRule.Location = New System.Drawing.Point(215, 120)
        Me.tjcboAnalysisRule.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboAnalysisRule.MaxLength = 1
        Me.tjcboAnalysisRule.Name = "tjcboAnalysisRule"
        Me.tjcboAnalysisRule.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboAnalysisRule.ReadOnly = False
        Me.tjcboAnalysisRule.Size = New System.Drawing.Size(60, 22)
        Me.tjcboAnalysisRule.TabIndex = 105
        Me.tjcboAnalysisRule.Tag = ""
        Me.tjcboAnalysisRule.TJLabelControl = Me.tjlblAnalysisRule
        Me.tjcboAnalysisRule.ValueIsHidden = False
        Me.tjcboAnalysisRule.ValueIsNumeric = False
        '
        'tjcboAnalysisType
        '
        Me.tjcboAnalysisType.AccessibleName = "ANALYSIS_TYPE"
        Me.tjcboAnalysisType.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboAnalysisType.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.tjcboAnalysisType.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboAnalysisType.ComboType = ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboAnalysisType.ComboUsage = ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboAnalysisType.DataBinding = ""
        Me.tjcboAnalysisType.DelayValidation = False
        Me.tjcboAnalysisType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboAnalysisType.Location = New System.Drawing.Point(215, 153)
        Me.tjcboAnalysisType.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboAnalysisType.MaxLength = 1
        Me.tjcboAnalysisType.Name = "tjcboAnalysisType"
        Me.tjcboAnalysisType.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboAnalysisType.ReadOnly = False
        Me.tjcboAnalysisType.Size = New System.Drawing.Size(60, 22)
        Me.tjcboAnalysisType.TabIndex = 106
        Me.tjcboAnalysisType.Tag = ""
        Me.tjcboAnalysisType.TJLabelControl = Me.tjlblAnalysisType
        Me.tjcboAnalysisType.ValueIsHidden = False
        Me.tjcboAnalysisType.ValueIsNumeric = False
        '
        'tjtxtProject
        '
        Me.tjtxtProject.AcceptsReturn = False
        Me.tjtxtProject.AccessibleName = "PROJECT"
        Me.tjtxtProject.AllowPopup = False
        Me.tjtxtProject.AllowSpaces = False
        Me.tjtxtProject.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtProject.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tjtxtProject.DataBinding = ""
        Me.tjtxtProject.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtProject.IsAssetNo = False
        Me.tjtxtProject.IsPassword = False
        Me.tjtxtProject.Location = New System.Drawing.Point(215, 185)
        Me.tjtxtProject.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtProject.MaxLength = 7
        Me.tjtxtProject.Name = "tjtxtProject"
        Me.tjtxtProject.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtProject.ReadOnly = False
        Me.tjtxtProject.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtProject.Size = New System.Drawing.Size(90, 22)
        Me.tjtxtProject.TabIndex = 107
        Me.tjtxtProject.Tag = ""
        Me.tjtxtProject.TextBoxType = ucTJTextBox.TextBoxTypes.SEARCH_PROJECT
        Me.tjtxtProject.TextBoxUsage = ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtProject.TJLabelControl = Nothing
        Me.tjtxtProject.ValueIsNumeric = True
        Me.tjtxtProject.Visible = False
        '
        'tjtxtCostCentre
        '
        Me.tjtxtCostCentre.AcceptsReturn = False
        Me.tjtxtCostCentre.AccessibleName = "COST_CENTRE"
        Me.tjtxtCostCentre.AllowPopup = False
        Me.tjtxtCostCentre.AllowSpaces = False
        Me.tjtxtCostCentre.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtCostCentre.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tjtxtCostCentre.DataBinding = ""
        Me.tjtxtCostCentre.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtCostCentre.IsAssetNo = False
        Me.tjtxtCostCentre.IsPassword = False
        Me.tjtxtCostCentre.Location = New System.Drawing.Point(215, 185)
        Me.tjtxtCostCentre.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtCostCentre.MaxLength = 5
        Me.tjtxtCostCentre.Name = "tjtxtCostCentre"
        Me.tjtxtCostCentre.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtCostCentre.ReadOnly = False
        Me.tjtxtCostCentre.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtCostCentre.Size = New System.Drawing.Size(70, 22)
        Me.tjtxtCostCentre.TabIndex = 108
        Me.tjtxtCostCentre.Tag = ""
        Me.tjtxtCostCentre.TextBoxType = ucTJTextBox.TextBoxTypes.SEARCH_COST_CENTRE
        Me.tjtxtCostCentre.TextBoxUsage = ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtCostCentre.TJLabelControl = Nothing
        Me.tjtxtCostCentre.ValueIsNumeric = True
        Me.tjtxtCostCentre.Visible = False
        '
        'tjtxtACode
        '
        Me.tjtxtACode.AcceptsReturn = False
        Me.tjtxtACode.AccessibleName = "A_CODE"
        Me.tjtxtACode.AllowPopup = False
        Me.tjtxtACode.AllowSpaces = False
        Me.tjtxtACode.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtACode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tjtxtACode.DataBinding = ""
        Me.tjtxtACode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtACode.IsAssetNo = False
        Me.tjtxtACode.IsPassword = False
        Me.tjtxtACode.Location = New System.Drawing.Point(215, 185)
        Me.tjtxtACode.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtACode.MaxLength = 12
        Me.tjtxtACode.Name = "tjtxtACode"
        Me.tjtxtACode.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtACode.ReadOnly = False
        Me.tjtxtACode.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtACode.Size = New System.Drawing.Size(89, 22)
        Me.tjtxtACode.TabIndex = 109
        Me.tjtxtACode.Tag = ""
        Me.tjtxtACode.TextBoxType = ucTJTextBox.TextBoxTypes.SEARCH_ACODE
        Me.tjtxtACode.TextBoxUsage = ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtACode.TJLabelControl = Nothing
        Me.tjtxtACode.ValueIsNumeric = False
        Me.tjtxtACode.Visible = False
        '
        'tjtxtFixedAsset
        '
        Me.tjtxtFixedAsset.AcceptsReturn = False
        Me.tjtxtFixedAsset.AccessibleName = "FIXED_ASSET"
        Me.tjtxtFixedAsset.AllowPopup = False
        Me.tjtxtFixedAsset.AllowSpaces = False
        Me.tjtxtFixedAsset.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtFixedAsset.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tjtxtFixedAsset.DataBinding = ""
        Me.tjtxtFixedAsset.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtFixedAsset.IsAssetNo = False
        Me.tjtxtFixedAsset.IsPassword = False
        Me.tjtxtFixedAsset.Location = New System.Drawing.Point(215, 185)
        Me.tjtxtFixedAsset.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtFixedAsset.MaxLength = 12
        Me.tjtxtFixedAsset.Name = "tjtxtFixedAsset"
        Me.tjtxtFixedAsset.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtFixedAsset.ReadOnly = False
        Me.tjtxtFixedAsset.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtFixedAsset.Size = New System.Drawing.Size(89, 22)
        Me.tjtxtFixedAsset.TabIndex = 110
        Me.tjtxtFixedAsset.Tag = ""
        Me.tjtxtFixedAsset.TextBoxType = ucTJTextBox.TextBoxTypes.SEARCH_FIXED_ASSET_CODE12
        Me.tjtxtFixedAsset.TextBoxUsage = ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtFixedAsset.TJLabelControl = Nothing
        Me.tjtxtFixedAsset.ValueIsNumeric = False
        Me.tjtxtFixedAsset.Visible = False
        '
        'tjcboYearEndExcept
        '
        Me.tjcboYearEndExcept.AccessibleName = "YE_EXCEPT"
        Me.tjcboYearEndExcept.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboYearEndExcept.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.tjcboYearEndExcept.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tjcboYearEndExcept.ComboType = ucTJCombo.ComboTypes.COMBO_YEAREND_EXCEPT
        Me.tjcboYearEndExcept.ComboUsage = ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboYearEndExcept.DataBinding = ""
        Me.tjcboYearEndExcept.DelayValidation = False
        Me.tjcboYearEndExcept.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboYearEndExcept.Location = New System.Drawing.Point(215, 220)
        Me.tjcboYearEndExcept.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboYearEndExcept.MaxLength = 1
        Me.tjcboYearEndExcept.Name = "tjcboYearEndExcept"
        Me.tjcboYearEndExcept.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboYearEndExcept.ReadOnly = False
        Me.tjcboYearEndExcept.Size = New System.Drawing.Size(60, 22)
        Me.tjcboYearEndExcept.TabIndex = 111
        Me.tjcboYearEndExcept.Tag = ""
        Me.tjcboYearEndExcept.TJLabelControl = Me.tjlblYearEndExcept
        Me.tjcboYearEndExcept.ValueIsHidden = False
        Me.tjcboYearEndExcept.ValueIsNumeric = False
        '
        'tjcboReportingLine
        '
        Me.tjcboReportingLine.AccessibleName = "REPORTING_LINE"
        Me.tjcboReportingLine.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboReportingLine.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.tjcboReportingLine.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tjcboReportingLine.ComboType = ucTJCombo.ComboTypes.COMBO_REPORTING_LINE
        Me.tjcboReportingLine.ComboUsage = ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboReportingLine.DataBinding = ""
        Me.tjcboReportingLine.DelayValidation = False
        Me.tjcboReportingLine.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboReportingLine.Location = New System.Drawing.Point(215, 290)
        Me.tjcboReportingLine.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboReportingLine.MaxLength = 3
        Me.tjcboReportingLine.Name = "tjcboReportingLine"
        Me.tjcboReportingLine.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboReportingLine.ReadOnly = False
        Me.tjcboReportingLine.Size = New System.Drawing.Size(60, 22)
        Me.tjcboReportingLine.TabIndex = 112
        Me.tjcboReportingLine.Tag = ""
        Me.tjcboReportingLine.TJLabelControl = Me.tjlblReportingLine
        Me.tjcboReportingLine.ValueIsHidden = False
        Me.tjcboReportingLine.ValueIsNumeric = False
        '
        'tjcboBudgetCode
        '
        Me.tjcboBudgetCode.AccessibleName = "BUDGET_CODE"
        Me.tjcboBudgetCode.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboBudgetCode.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.tjcboBudgetCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tjcboBudgetCode.ComboType = ucTJCombo.ComboTypes.COMBO_BUDGET_REPORT
        Me.tjcboBudgetCode.ComboUsage = ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboBudgetCode.DataBinding = ""
        Me.tjcboBudgetCode.DelayValidation = False
        Me.tjcboBudgetCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboBudgetCode.Location = New System.Drawing.Point(780, 290)
        Me.tjcboBudgetCode.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboBudgetCode.MaxLength = 6
        Me.tjcboBudgetCode.Name = "tjcboBudgetCode"
        Me.tjcboBudgetCode.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboBudgetCode.ReadOnly = False
        Me.tjcboBudgetCode.Size = New System.Drawing.Size(84, 22)
        Me.tjcboBudgetCode.TabIndex = 113
        Me.tjcboBudgetCode.Tag = ""
        Me.tjcboBudgetCode.TJLabelControl = Me.tjlblBudgetReporting
        Me.tjcboBudgetCode.ValueIsHidden = False
        Me.tjcboBudgetCode.ValueIsNumeric = False
        '
        'tjtxtTaxLineNo
        '
        Me.tjtxtTaxLineNo.AcceptsReturn = False
        Me.tjtxtTaxLineNo.AccessibleName = "TAX_LINE"
        Me.tjtxtTaxLineNo.AllowPopup = False
        Me.tjtxtTaxLineNo.AllowSpaces = False
        Me.tjtxtTaxLineNo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtTaxLineNo.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtTaxLineNo.DataBinding = ""
        Me.tjtxtTaxLineNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtTaxLineNo.IsAssetNo = False
        Me.tjtxtTaxLineNo.IsPassword = False
        Me.tjtxtTaxLineNo.Location = New System.Drawing.Point(215, 325)
        Me.tjtxtTaxLineNo.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtTaxLineNo.MaxLength = 2
        Me.tjtxtTaxLineNo.Name = "tjtxtTaxLineNo"
        Me.tjtxtTaxLineNo.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtTaxLineNo.ReadOnly = False
        Me.tjtxtTaxLineNo.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtTaxLineNo.Size = New System.Drawing.Size(29, 22)
        Me.tjtxtTaxLineNo.TabIndex = 114
        Me.tjtxtTaxLineNo.Tag = ""
        Me.tjtxtTaxLineNo.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_NUMERIC
        Me.tjtxtTaxLineNo.TextBoxUsage = ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtTaxLineNo.TJLabelControl = Nothing
        Me.tjtxtTaxLineNo.ValueIsNumeric = False
        '
        'tjtxtAlternateAccount
        '
        Me.tjtxtAlternateAccount.AcceptsReturn = False
        Me.tjtxtAlternateAccount.AccessibleName = "ALT_ACCOUNT"
        Me.tjtxtAlternateAccount.AllowPopup = False
        Me.tjtxtAlternateAccount.AllowSpaces = False
        Me.tjtxtAlternateAccount.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtAlternateAccount.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtAlternateAccount.DataBinding = ""
        Me.tjtxtAlternateAccount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtAlternateAccount.IsAssetNo = False
        Me.tjtxtAlternateAccount.IsPassword = False
        Me.tjtxtAlternateAccount.Location = New System.Drawing.Point(780, 325)
        Me.tjtxtAlternateAccount.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtAlternateAccount.MaxLength = 8
        Me.tjtxtAlternateAccount.Name = "tjtxtAlternateAccount"
        Me.tjtxtAlternateAccount.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtAlternateAccount.ReadOnly = False
        Me.tjtxtAlternateAccount.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtAlternateAccount.Size = New System.Drawing.Size(80, 22)
        Me.tjtxtAlternateAccount.TabIndex = 115
        Me.tjtxtAlternateAccount.Tag = ""
        Me.tjtxtAlternateAccount.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_NUMERIC
        Me.tjtxtAlternateAccount.TextBoxUsage = ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtAlternateAccount.TJLabelControl = Nothing
        Me.tjtxtAlternateAccount.ValueIsNumeric = False
        '
        'pnlAccount
        '
        Me.pnlAccount.Controls.Add(Me.tjlblAccount)
        Me.pnlAccount.Controls.Add(Me.pnlNewAccount)
        Me.pnlAccount.Controls.Add(Me.lblAccountNumber)
        Me.pnlAccount.Controls.Add(Me.tjlblGroupName)
        Me.pnlAccount.Controls.Add(Me.tjlblClassName)
        Me.pnlAccount.Controls.Add(Me.tjtxtAccount)
        Me.pnlAccount.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlAccount.Location = New System.Drawing.Point(0, 0)
        Me.pnlAccount.Name = "pnlAccount"
        Me.pnlAccount.Size = New System.Drawing.Size(1052, 45)
        Me.pnlAccount.TabIndex = 0
        '
        'tjlblAccount
        '
        Me.tjlblAccount.AccessibleDescription = ""
        Me.tjlblAccount.AutoSize = True
        Me.tjlblAccount.FontSize = 9.75!
        Me.tjlblAccount.Literal = ""
        Me.tjlblAccount.Location = New System.Drawing.Point(304, 17)
        Me.tjlblAccount.Margin = New System.Windows.Forms.Padding(3, 9, 3, 9)
        Me.tjlblAccount.Name = "tjlblAccount"
        Me.tjlblAccount.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblAccount.Size = New System.Drawing.Size(3, 18)
        Me.tjlblAccount.TabIndex = 10011
        Me.tjlblAccount.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'pnlNewAccount
        '
        Me.pnlNewAccount.Controls.Add(Me.tjcboLedger)
        Me.pnlNewAccount.Controls.Add(Me.lblLedgerNo)
        Me.pnlNewAccount.Controls.Add(Me.tjtxtAccountNo)
        Me.pnlNewAccount.Controls.Add(Me.lblLedger)
        Me.pnlNewAccount.Controls.Add(Me.lblAccountNo)
        Me.pnlNewAccount.Location = New System.Drawing.Point(500, 0)
        Me.pnlNewAccount.Name = "pnlNewAccount"
        Me.pnlNewAccount.Size = New System.Drawing.Size(302, 45)
        Me.pnlNewAccount.TabIndex = 1044
        Me.pnlNewAccount.Visible = False
        '
        'tjcboLedger
        '
        Me.tjcboLedger.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboLedger.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.tjcboLedger.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboLedger.ComboType = ucTJCombo.ComboTypes.COMBO_LEDGER
        Me.tjcboLedger.ComboUsage = ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboLedger.DataBinding = ""
        Me.tjcboLedger.DelayValidation = False
        Me.tjcboLedger.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboLedger.Location = New System.Drawing.Point(175, 15)
        Me.tjcboLedger.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboLedger.MaxLength = 1
        Me.tjcboLedger.Name = "tjcboLedger"
        Me.tjcboLedger.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboLedger.ReadOnly = False
        Me.tjcboLedger.Size = New System.Drawing.Size(40, 22)
        Me.tjcboLedger.TabIndex = 902
        Me.tjcboLedger.TJLabelControl = Nothing
        Me.tjcboLedger.ValueIsHidden = False
        Me.tjcboLedger.ValueIsNumeric = True
        '
        'lblLedgerNo
        '
        Me.lblLedgerNo.AccessibleDescription = ""
        Me.lblLedgerNo.AutoSize = True
        Me.lblLedgerNo.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.lblLedgerNo.Location = New System.Drawing.Point(157, 17)
        Me.lblLedgerNo.Name = "lblLedgerNo"
        Me.lblLedgerNo.Size = New System.Drawing.Size(18, 17)
        Me.lblLedgerNo.TabIndex = 906
        Me.lblLedgerNo.Tag = ""
        Me.lblLedgerNo.Text = "0."
        Me.lblLedgerNo.Visible = False
        '
        'tjtxtAccountNo
        '
        Me.tjtxtAccountNo.AcceptsReturn = False
        Me.tjtxtAccountNo.AllowPopup = False
        Me.tjtxtAccountNo.AllowSpaces = False
        Me.tjtxtAccountNo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtAccountNo.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tjtxtAccountNo.DataBinding = ""
        Me.tjtxtAccountNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtAccountNo.IsAssetNo = False
        Me.tjtxtAccountNo.IsPassword = False
        Me.tjtxtAccountNo.Location = New System.Drawing.Point(175, 15)
        Me.tjtxtAccountNo.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtAccountNo.MaxLength = 6
        Me.tjtxtAccountNo.Name = "tjtxtAccountNo"
        Me.tjtxtAccountNo.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtAccountNo.ReadOnly = False
        Me.tjtxtAccountNo.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtAccountNo.Size = New System.Drawing.Size(71, 22)
        Me.tjtxtAccountNo.TabIndex = 903
        Me.tjtxtAccountNo.Tag = ""
        Me.tjtxtAccountNo.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_NUMERIC
        Me.tjtxtAccountNo.TextBoxUsage = ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtAccountNo.TJLabelControl = Nothing
        Me.tjtxtAccountNo.ValueIsNumeric = False
        Me.tjtxtAccountNo.Visible = False
        '
        'lblLedger
        '
        Me.lblLedger.AccessibleDescription = "litLedger"
        Me.lblLedger.AutoSize = True
        Me.lblLedger.Location = New System.Drawing.Point(10, 17)
        Me.lblLedger.Name = "lblLedger"
        Me.lblLedger.Size = New System.Drawing.Size(52, 17)
        Me.lblLedger.TabIndex = 10012
        Me.lblLedger.Text = "Ledger:"
        '
        'lblAccountNo
        '
        Me.lblAccountNo.AccessibleDescription = "litAccountNumber"
        Me.lblAccountNo.AutoSize = True
        Me.lblAccountNo.Location = New System.Drawing.Point(10, 17)
        Me.lblAccountNo.Name = "lblAccountNo"
        Me.lblAccountNo.Size = New System.Drawing.Size(109, 17)
        Me.lblAccountNo.TabIndex = 10011
        Me.lblAccountNo.Text = "Account Number:"
        '
        'lblAccountNumber
        '
        Me.lblAccountNumber.AccessibleDescription = "litAccountNumber"
        Me.lblAccountNumber.AutoSize = True
        Me.lblAccountNumber.Location = New System.Drawing.Point(10, 17)
        Me.lblAccountNumber.Name = "lblAccountNumber"
        Me.lblAccountNumber.Size = New System.Drawing.Size(109, 17)
        Me.lblAccountNumber.TabIndex = 10010
        Me.lblAccountNumber.Text = "Account Number:"
        '
        'tjlblGroupName
        '
        Me.tjlblGroupName.FontSize = 9.75!
        Me.tjlblGroupName.Literal = ""
        Me.tjlblGroupName.Location = New System.Drawing.Point(640, 25)
        Me.tjlblGroupName.Margin = New System.Windows.Forms.Padding(3, 78, 3, 78)
        Me.tjlblGroupName.Name = "tjlblGroupName"
        Me.tjlblGroupName.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblGroupName.Size = New System.Drawing.Size(380, 18)
        Me.tjlblGroupName.TabIndex = 1074
        Me.tjlblGroupName.TabStop = False
        Me.tjlblGroupName.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'tjlblClassName
        '
        Me.tjlblClassName.FontSize = 9.75!
        Me.tjlblClassName.Literal = ""
        Me.tjlblClassName.Location = New System.Drawing.Point(640, 5)
        Me.tjlblClassName.Margin = New System.Windows.Forms.Padding(3, 60, 3, 60)
        Me.tjlblClassName.Name = "tjlblClassName"
        Me.tjlblClassName.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblClassName.Size = New System.Drawing.Size(380, 18)
        Me.tjlblClassName.TabIndex = 1073
        Me.tjlblClassName.TabStop = False
        Me.tjlblClassName.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'tjtxtAccount
        '
        Me.tjtxtAccount.AcceptsReturn = False
        Me.tjtxtAccount.AllowPopup = True
        Me.tjtxtAccount.AllowSpaces = False
        Me.tjtxtAccount.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtAccount.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tjtxtAccount.DataBinding = ""
        Me.tjtxtAccount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtAccount.IsAssetNo = False
        Me.tjtxtAccount.IsPassword = False
        Me.tjtxtAccount.Location = New System.Drawing.Point(175, 15)
        Me.tjtxtAccount.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtAccount.MaxLength = 8
        Me.tjtxtAccount.Name = "tjtxtAccount"
        Me.tjtxtAccount.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtAccount.ReadOnly = False
        Me.tjtxtAccount.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtAccount.Size = New System.Drawing.Size(120, 22)
        Me.tjtxtAccount.TabIndex = 1
        Me.tjtxtAccount.TextBoxType = ucTJTextBox.TextBoxTypes.SEARCH_ACCOUNT
        Me.tjtxtAccount.TextBoxUsage = ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtAccount.TJLabelControl = Nothing
        Me.tjtxtAccount.ValueIsNumeric = False
        '
        'pnlAccNotes
        '
        Me.pnlAccNotes.BackColor = System.Drawing.SystemColors.Info
        Me.pnlAccNotes.Controls.Add(Me.lblVewAccountNotes)
        Me.pnlAccNotes.Controls.Add(Me.txtAccNotes)
        Me.pnlAccNotes.Controls.Add(Me.lblAccNotes)
        Me.pnlAccNotes.Controls.Add(Me.linAccNotes)
        Me.pnlAccNotes.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlAccNotes.Location = New System.Drawing.Point(0, 0)
        Me.pnlAccNotes.Name = "pnlAccNotes"
        Me.pnlAccNotes.Size = New System.Drawing.Size(1052, 0)
        Me.pnlAccNotes.TabIndex = 201
        Me.pnlAccNotes.Visible = False
        '
        'lblVewAccountNotes
        '
        Me.lblVewAccountNotes.AutoSize = True
        Me.lblVewAccountNotes.Location = New System.Drawing.Point(910, 26)
        Me.lblVewAccountNotes.Name = "lblVewAccountNotes"
        Me.lblVewAccountNotes.Size = New System.Drawing.Size(124, 17)
        Me.lblVewAccountNotes.TabIndex = 1236
        Me.lblVewAccountNotes.TabStop = True
        Me.lblVewAccountNotes.Text = "View Account Notes"
        '
        'txtAccNotes
        '
        Me.txtAccNotes.BackColor = System.Drawing.SystemColors.Info
        Me.txtAccNotes.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAccNotes.Location = New System.Drawing.Point(177, 7)
        Me.txtAccNotes.Name = "txtAccNotes"
        Me.txtAccNotes.ReadOnly = True
        Me.txtAccNotes.Size = New System.Drawing.Size(862, 35)
        Me.txtAccNotes.TabIndex = 1234
        Me.txtAccNotes.TabStop = False
        Me.txtAccNotes.Text = ""
        '
        'lblAccNotes
        '
        Me.lblAccNotes.AccessibleDescription = ""
        Me.lblAccNotes.AutoSize = True
        Me.lblAccNotes.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblAccNotes.Location = New System.Drawing.Point(5, 5)
        Me.lblAccNotes.Name = "lblAccNotes"
        Me.lblAccNotes.Size = New System.Drawing.Size(42, 17)
        Me.lblAccNotes.TabIndex = 1233
        Me.lblAccNotes.Text = "Note:"
        '
        'linAccNotes
        '
        Me.linAccNotes.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.linAccNotes.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.linAccNotes.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.linAccNotes.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.linAccNotes.FlatLineSize = 1
        Me.linAccNotes.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.linAccNotes.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.FLAT_LINE
        Me.linAccNotes.Location = New System.Drawing.Point(0, -1)
        Me.linAccNotes.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.linAccNotes.Name = "linAccNotes"
        Me.linAccNotes.Size = New System.Drawing.Size(1052, 1)
        Me.linAccNotes.TabIndex = 1232
        Me.linAccNotes.TabStop = False
        '
        'pnlBottom
        '
        Me.pnlBottom.BackColor = System.Drawing.SystemColors.Control
        Me.pnlBottom.Controls.Add(Me.linData_7)
        Me.pnlBottom.Controls.Add(Me.linData_6)
        Me.pnlBottom.Controls.Add(Me.btnCancel)
        Me.pnlBottom.Controls.Add(Me.btnSave)
        Me.pnlBottom.Controls.Add(Me.btnDelete)
        Me.pnlBottom.Controls.Add(Me.btnEdit)
        Me.pnlBottom.Controls.Add(Me.btnAdd)
        Me.pnlBottom.Controls.Add(Me.tjlblLongDescription)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 569)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(1052, 50)
        Me.pnlBottom.TabIndex = 900
        '
        'linData_7
        '
        Me.linData_7.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.linData_7.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.linData_7.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.linData_7.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.linData_7.FlatLineSize = 1
        Me.linData_7.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.linData_7.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.FLAT_LINE
        Me.linData_7.Location = New System.Drawing.Point(0, 49)
        Me.linData_7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.linData_7.Name = "linData_7"
        Me.linData_7.Size = New System.Drawing.Size(1052, 1)
        Me.linData_7.TabIndex = 10000
        Me.linData_7.TabStop = False
        Me.linData_7.Visible = False
        '
        'linData_6
        '
        Me.linData_6.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.linData_6.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.linData_6.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.linData_6.Dock = System.Windows.Forms.DockStyle.Top
        Me.linData_6.FlatLineSize = 1
        Me.linData_6.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.linData_6.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.FLAT_LINE
        Me.linData_6.Location = New System.Drawing.Point(0, 0)
        Me.linData_6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.linData_6.Name = "linData_6"
        Me.linData_6.Size = New System.Drawing.Size(1052, 10)
        Me.linData_6.TabIndex = 209
        Me.linData_6.TabStop = False
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Location = New System.Drawing.Point(935, 10)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(110, 28)
        Me.btnCancel.TabIndex = 909
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        Me.btnCancel.Visible = False
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.SystemColors.Control
        Me.btnSave.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Location = New System.Drawing.Point(820, 10)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(110, 28)
        Me.btnSave.TabIndex = 908
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = False
        Me.btnSave.Visible = False
        '
        'btnDelete
        '
        Me.btnDelete.BackColor = System.Drawing.SystemColors.Control
        Me.btnDelete.Enabled = False
        Me.btnDelete.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDelete.Location = New System.Drawing.Point(705, 10)
        Me.btnDelete.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(110, 28)
        Me.btnDelete.TabIndex = 907
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = False
        '
        'btnEdit
        '
        Me.btnEdit.BackColor = System.Drawing.SystemColors.Control
        Me.btnEdit.Enabled = False
        Me.btnEdit.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnEdit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEdit.Location = New System.Drawing.Point(590, 10)
        Me.btnEdit.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(110, 28)
        Me.btnEdit.TabIndex = 906
        Me.btnEdit.Text = "Amend"
        Me.btnEdit.UseVisualStyleBackColor = False
        '
        'btnAdd
        '
        Me.btnAdd.BackColor = System.Drawing.SystemColors.Control
        Me.btnAdd.CausesValidation = False
        Me.btnAdd.Enabled = False
        Me.btnAdd.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAdd.Location = New System.Drawing.Point(475, 10)
        Me.btnAdd.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(110, 28)
        Me.btnAdd.TabIndex = 905
        Me.btnAdd.Text = "New Account"
        Me.btnAdd.UseVisualStyleBackColor = False
        '
        'tjlblLongDescription
        '
        Me.tjlblLongDescription.FontSize = 9.75!
        Me.tjlblLongDescription.Literal = ""
        Me.tjlblLongDescription.Location = New System.Drawing.Point(10, 14)
        Me.tjlblLongDescription.Margin = New System.Windows.Forms.Padding(3, 78, 3, 78)
        Me.tjlblLongDescription.Name = "tjlblLongDescription"
        Me.tjlblLongDescription.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblLongDescription.Size = New System.Drawing.Size(460, 18)
        Me.tjlblLongDescription.TabIndex = 10001
        Me.tjlblLongDescription.TabStop = False
        Me.tjlblLongDescription.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'ucFMAAccountMaster
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.pnlData)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "ucFMAAccountMaster"
        Me.Size = New System.Drawing.Size(1052, 619)
        Me.pnlData.ResumeLayout(False)
        Me.pnlData_0.ResumeLayout(False)
        Me.pnlData_0.PerformLayout()
        Me.pnlData_2.ResumeLayout(False)
        Me.pnlData_2.PerformLayout()
        CType(Me.c1tabData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.c1tabData.ResumeLayout(False)
        Me.c1tabDataPage_1.ResumeLayout(False)
        Me.pnlData_3.ResumeLayout(False)
        Me.pnlData_3.PerformLayout()
        Me.pnlBankCode_4.ResumeLayout(False)
        Me.pnlBankCode_4.PerformLayout()
        Me.pnlBankCode_3.ResumeLayout(False)
        Me.pnlBankCode_3.PerformLayout()
        Me.pnlBankCode_2.ResumeLayout(False)
        Me.pnlBankCode_2.PerformLayout()
        Me.pnlBankCode_1.ResumeLayout(False)
        Me.pnlBankCode_1.PerformLayout()
        Me.c1tabDataPage_2.ResumeLayout(False)
        Me.pnlData_4.ResumeLayout(False)
        Me.pnlData_4.PerformLayout()
        Me.pnlData_1.ResumeLayout(False)
        Me.pnlData_1.PerformLayout()
        Me.pnlAccount.ResumeLayout(False)
        Me.pnlAccount.PerformLayout()
        Me.pnlNewAccount.ResumeLayout(False)
        Me.pnlNewAccount.PerformLayout()
        Me.pnlAccNotes.ResumeLayout(False)
        Me.pnlAccNotes.PerformLayout()
        Me.pnlBottom.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
