Partial Class ucFMAFAMaster
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucFMAFAMaster))
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.linData_99 = New TJUI1.ucTJContlsLine()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.linData_90 = New TJUI1.ucTJContlsLine()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.pnlData_0 = New System.Windows.Forms.Panel()
        Me.lblAssetNo = New System.Windows.Forms.Label()
        Me.tjtxtAssetNo = New LanriTra.ucTJTextBox()
        Me.tjcboLedger = New LanriTra.ucTJCombo()
        Me.tjlblLedger = New LanriTra.ucTJLabel()
        Me.tjtxtAsset = New LanriTra.ucTJTextBox()
        Me.tjtxtCapitolProject = New LanriTra.ucTJTextBox()
        Me.tjtxtSerialNumber = New LanriTra.ucTJTextBox()
        Me.tjdatAcquisition = New LanriTra.ucTJDate()
        Me.tjcboStatus = New LanriTra.ucTJCombo()
        Me.tjcboLocation = New LanriTra.ucTJCombo()
        Me.tjlblLocation = New LanriTra.ucTJLabel()
        Me.tjtxtCostCentre = New LanriTra.ucTJTextBox()
        Me.tjlblCostCentre = New LanriTra.ucTJLabel()
        Me.tjcboAssetType = New LanriTra.ucTJCombo()
        Me.tjlblAssetType = New LanriTra.ucTJLabel()
        Me.tjtxtDescription = New LanriTra.ucTJTextBox()
        Me.lblAsset = New System.Windows.Forms.Label()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.linData_20 = New TJUI1.ucTJContlsLine()
        Me.linData_10 = New TJUI1.ucTJContlsLine()
        Me.lblCapitalProject = New System.Windows.Forms.Label()
        Me.lblDateAcquired = New System.Windows.Forms.Label()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.lblSerialNo = New System.Windows.Forms.Label()
        Me.lblCostCentre = New System.Windows.Forms.Label()
        Me.lblLocation = New System.Windows.Forms.Label()
        Me.lblAssetType = New System.Windows.Forms.Label()
        Me.lblLedger = New System.Windows.Forms.Label()
        Me.tjtxtAssetKey = New LanriTra.ucTJTextBox()
        Me.c1tabData = New C1.Win.C1Command.C1DockingTab()
        Me.c1tabDataPage_1 = New C1.Win.C1Command.C1DockingTabPage()
        Me.pnlData_1 = New System.Windows.Forms.Panel()
        Me.lblDepChannel_1 = New System.Windows.Forms.Label()
        Me.tjlblAccount = New LanriTra.ucTJLabel()
        Me.tjtxtSupplierName = New LanriTra.ucTJTextBox()
        Me.lblSupplier = New System.Windows.Forms.Label()
        Me.lblDepreciation = New System.Windows.Forms.Label()
        Me.tjtxtAccount = New LanriTra.ucTJTextBox()
        Me.lblNotes = New System.Windows.Forms.Label()
        Me.linData_60 = New TJUI1.ucTJContlsLine()
        Me.linData_25 = New TJUI1.ucTJContlsLine()
        Me.tjnumDepPercent_1 = New LanriTra.ucTJNumeric()
        Me.tjnumDepLife_1 = New LanriTra.ucTJNumeric()
        Me.tjdatDepEnd_1 = New LanriTra.ucTJDate()
        Me.tjdatDepStart_1 = New LanriTra.ucTJDate()
        Me.tjlblDepMethod_1 = New LanriTra.ucTJLabel()
        Me.tjcboDepMethod_1 = New LanriTra.ucTJCombo()
        Me.lblEndDate = New System.Windows.Forms.Label()
        Me.lblStartDate = New System.Windows.Forms.Label()
        Me.lblPercent = New System.Windows.Forms.Label()
        Me.lblLife = New System.Windows.Forms.Label()
        Me.lblMethod = New System.Windows.Forms.Label()
        Me.lblDepChannel_2 = New System.Windows.Forms.Label()
        Me.tjdatDepStart_3 = New LanriTra.ucTJDate()
        Me.tjdatDepEnd_3 = New LanriTra.ucTJDate()
        Me.lblDepChannel_3 = New System.Windows.Forms.Label()
        Me.tjcboDepMethod_3 = New LanriTra.ucTJCombo()
        Me.tjlblDepMethod_3 = New LanriTra.ucTJLabel()
        Me.tjnumDepLife_2 = New LanriTra.ucTJNumeric()
        Me.tjnumDepPercent_2 = New LanriTra.ucTJNumeric()
        Me.tjlblDepMethod_2 = New LanriTra.ucTJLabel()
        Me.ucFANotes = New LanriTra.ucFANotes()
        Me.tjdatDepEnd_2 = New LanriTra.ucTJDate()
        Me.tjdatDepStart_2 = New LanriTra.ucTJDate()
        Me.tjnumDepPercent_3 = New LanriTra.ucTJNumeric()
        Me.tjnumDepLife_3 = New LanriTra.ucTJNumeric()
        Me.tjcboDepMethod_2 = New LanriTra.ucTJCombo()
        Me.c1tabDataPage_2 = New C1.Win.C1Command.C1DockingTabPage()
        Me.pnlData_2 = New System.Windows.Forms.Panel()
        Me.linData_50 = New TJUI1.ucTJContlsLine()
        Me.tjlblRelatedAsset_1 = New LanriTra.ucTJLabel()
        Me.tjlblRelatedAsset_2 = New LanriTra.ucTJLabel()
        Me.tjtxtRelatedAsset_2 = New LanriTra.ucTJTextBox()
        Me.tjcboRelatedLedger_2 = New LanriTra.ucTJCombo()
        Me.tjtxtRelatedAsset_1 = New LanriTra.ucTJTextBox()
        Me.tjcboRelatedLedger_1 = New LanriTra.ucTJCombo()
        Me.lblRelatedAsset_2 = New System.Windows.Forms.Label()
        Me.lblRelatedAsset_1 = New System.Windows.Forms.Label()
        Me.tjnumAssessment = New LanriTra.ucTJNumeric()
        Me.tjnumInsurance = New LanriTra.ucTJNumeric()
        Me.tjnumReplacement = New LanriTra.ucTJNumeric()
        Me.tjnumDisposal = New LanriTra.ucTJNumeric()
        Me.tjdatAssessment = New LanriTra.ucTJDate()
        Me.tjdatRevalued = New LanriTra.ucTJDate()
        Me.tjdatChanged = New LanriTra.ucTJDate()
        Me.tjdatDisposal = New LanriTra.ucTJDate()
        Me.tjtxtReference = New LanriTra.ucTJTextBox()
        Me.tjtxtVoucher = New LanriTra.ucTJTextBox()
        Me.tjtxtDisposal = New LanriTra.ucTJTextBox()
        Me.tjcboVoucher = New LanriTra.ucTJCombo()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.lblReference = New System.Windows.Forms.Label()
        Me.lblVoucher = New System.Windows.Forms.Label()
        Me.lblProceeds = New System.Windows.Forms.Label()
        Me.lblDisposalMethod = New System.Windows.Forms.Label()
        Me.lblAssessmentDate = New System.Windows.Forms.Label()
        Me.lblRevaluationDate = New System.Windows.Forms.Label()
        Me.lblDepreciationChanged = New System.Windows.Forms.Label()
        Me.lblAssessmentValue = New System.Windows.Forms.Label()
        Me.lblInsuranceValue = New System.Windows.Forms.Label()
        Me.lblReplacementCost = New System.Windows.Forms.Label()
        Me.linData_40 = New TJUI1.ucTJContlsLine()
        Me.c1tabDataPage_3 = New C1.Win.C1Command.C1DockingTabPage()
        Me.pnlData_3 = New System.Windows.Forms.Panel()
        Me.pnlData = New System.Windows.Forms.Panel()
        Me.pnlBottom.SuspendLayout()
        Me.pnlData_0.SuspendLayout()
        CType(Me.c1tabData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.c1tabData.SuspendLayout()
        Me.c1tabDataPage_1.SuspendLayout()
        Me.pnlData_1.SuspendLayout()
        Me.c1tabDataPage_2.SuspendLayout()
        Me.pnlData_2.SuspendLayout()
        Me.c1tabDataPage_3.SuspendLayout()
        Me.pnlData.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBottom
        '
        Me.pnlBottom.BackColor = System.Drawing.SystemColors.Control
        Me.pnlBottom.Controls.Add(Me.linData_99)
        Me.pnlBottom.Controls.Add(Me.btnAdd)
        Me.pnlBottom.Controls.Add(Me.btnEdit)
        Me.pnlBottom.Controls.Add(Me.btnDelete)
        Me.pnlBottom.Controls.Add(Me.linData_90)
        Me.pnlBottom.Controls.Add(Me.btnCancel)
        Me.pnlBottom.Controls.Add(Me.btnSave)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 580)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(1065, 50)
        Me.pnlBottom.TabIndex = 900
        '
        'linData_99
        '
        Me.linData_99.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.linData_99.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.linData_99.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.linData_99.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.linData_99.FlatLineSize = 1
        Me.linData_99.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.linData_99.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.STYLE_ETCHED_HOR
        Me.linData_99.Location = New System.Drawing.Point(0, 49)
        Me.linData_99.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.linData_99.Name = "linData_99"
        Me.linData_99.Size = New System.Drawing.Size(1065, 1)
        Me.linData_99.TabIndex = 10000
        Me.linData_99.TabStop = False
        Me.linData_99.Visible = False
        '
        'btnAdd
        '
        Me.btnAdd.BackColor = System.Drawing.SystemColors.Control
        Me.btnAdd.Enabled = False
        Me.btnAdd.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAdd.Location = New System.Drawing.Point(475, 10)
        Me.btnAdd.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(110, 28)
        Me.btnAdd.TabIndex = 901
        Me.btnAdd.Text = "New Asset"
        Me.btnAdd.UseVisualStyleBackColor = False
        '
        'btnEdit
        '
        Me.btnEdit.BackColor = System.Drawing.SystemColors.Control
        Me.btnEdit.Enabled = False
        Me.btnEdit.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnEdit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEdit.Location = New System.Drawing.Point(591, 10)
        Me.btnEdit.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(110, 28)
        Me.btnEdit.TabIndex = 902
        Me.btnEdit.Text = "Amend"
        Me.btnEdit.UseVisualStyleBackColor = False
        '
        'btnDelete
        '
        Me.btnDelete.BackColor = System.Drawing.SystemColors.Control
        Me.btnDelete.Enabled = False
        Me.btnDelete.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDelete.Location = New System.Drawing.Point(707, 10)
        Me.btnDelete.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(110, 28)
        Me.btnDelete.TabIndex = 903
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = False
        '
        'linData_90
        '
        Me.linData_90.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.linData_90.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.linData_90.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.linData_90.Dock = System.Windows.Forms.DockStyle.Top
        Me.linData_90.FlatLineSize = 1
        Me.linData_90.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.linData_90.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.STYLE_ETCHED_HOR
        Me.linData_90.Location = New System.Drawing.Point(0, 0)
        Me.linData_90.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.linData_90.Name = "linData_90"
        Me.linData_90.Size = New System.Drawing.Size(1065, 1)
        Me.linData_90.TabIndex = 209
        Me.linData_90.TabStop = False
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Location = New System.Drawing.Point(940, 10)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(110, 28)
        Me.btnCancel.TabIndex = 905
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        Me.btnCancel.Visible = False
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.SystemColors.Control
        Me.btnSave.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Location = New System.Drawing.Point(823, 10)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(110, 28)
        Me.btnSave.TabIndex = 904
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = False
        Me.btnSave.Visible = False
        '
        'pnlData_0
        '
        Me.pnlData_0.Controls.Add(Me.lblAssetNo)
        Me.pnlData_0.Controls.Add(Me.tjtxtAssetNo)
        Me.pnlData_0.Controls.Add(Me.tjcboLedger)
        Me.pnlData_0.Controls.Add(Me.tjtxtAsset)
        Me.pnlData_0.Controls.Add(Me.tjtxtCapitolProject)
        Me.pnlData_0.Controls.Add(Me.tjtxtSerialNumber)
        Me.pnlData_0.Controls.Add(Me.tjdatAcquisition)
        Me.pnlData_0.Controls.Add(Me.tjcboStatus)
        Me.pnlData_0.Controls.Add(Me.tjcboLocation)
        Me.pnlData_0.Controls.Add(Me.tjtxtCostCentre)
        Me.pnlData_0.Controls.Add(Me.tjcboAssetType)
        Me.pnlData_0.Controls.Add(Me.tjtxtDescription)
        Me.pnlData_0.Controls.Add(Me.lblAsset)
        Me.pnlData_0.Controls.Add(Me.lblDescription)
        Me.pnlData_0.Controls.Add(Me.linData_20)
        Me.pnlData_0.Controls.Add(Me.tjlblLocation)
        Me.pnlData_0.Controls.Add(Me.tjlblCostCentre)
        Me.pnlData_0.Controls.Add(Me.tjlblAssetType)
        Me.pnlData_0.Controls.Add(Me.tjlblLedger)
        Me.pnlData_0.Controls.Add(Me.linData_10)
        Me.pnlData_0.Controls.Add(Me.lblCapitalProject)
        Me.pnlData_0.Controls.Add(Me.lblDateAcquired)
        Me.pnlData_0.Controls.Add(Me.lblStatus)
        Me.pnlData_0.Controls.Add(Me.lblSerialNo)
        Me.pnlData_0.Controls.Add(Me.lblCostCentre)
        Me.pnlData_0.Controls.Add(Me.lblLocation)
        Me.pnlData_0.Controls.Add(Me.lblAssetType)
        Me.pnlData_0.Controls.Add(Me.lblLedger)
        Me.pnlData_0.Controls.Add(Me.tjtxtAssetKey)
        Me.pnlData_0.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlData_0.Location = New System.Drawing.Point(0, 0)
        Me.pnlData_0.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.pnlData_0.Name = "pnlData_0"
        Me.pnlData_0.Size = New System.Drawing.Size(1065, 190)
        Me.pnlData_0.TabIndex = 0
        '
        'lblAssetNo
        '
        Me.lblAssetNo.AutoSize = True
        Me.lblAssetNo.Location = New System.Drawing.Point(730, 18)
        Me.lblAssetNo.Name = "lblAssetNo"
        Me.lblAssetNo.Size = New System.Drawing.Size(64, 17)
        Me.lblAssetNo.TabIndex = 1003
        Me.lblAssetNo.Tag = "litAssetNumber" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.lblAssetNo.Text = "Asset No:"
        '
        'tjtxtAssetNo
        '
        Me.tjtxtAssetNo.AcceptsReturn = False
        Me.tjtxtAssetNo.AllowPopup = False
        Me.tjtxtAssetNo.AllowSpaces = False
        Me.tjtxtAssetNo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtAssetNo.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tjtxtAssetNo.DataBinding = ""
        Me.tjtxtAssetNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtAssetNo.IsAssetNo = False
        Me.tjtxtAssetNo.Location = New System.Drawing.Point(850, 15)
        Me.tjtxtAssetNo.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtAssetNo.MaxLength = 12
        Me.tjtxtAssetNo.Name = "tjtxtAssetNo"
        Me.tjtxtAssetNo.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtAssetNo.ReadOnly = False
        Me.tjtxtAssetNo.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtAssetNo.Size = New System.Drawing.Size(150, 22)
        Me.tjtxtAssetNo.TabIndex = 2
        Me.tjtxtAssetNo.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.SEARCH_FIXED_ASSET_CODE12
        Me.tjtxtAssetNo.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtAssetNo.TJLabelControl = Nothing
        Me.tjtxtAssetNo.ValueIsNumeric = False
        '
        'tjcboLedger
        '
        Me.tjcboLedger.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboLedger.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboLedger.ComboType = LanriTra.ucTJCombo.ComboTypes.COMBO_ASSET_LEDGER
        Me.tjcboLedger.ComboUsage = LanriTra.ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboLedger.DataBinding = ""
        Me.tjcboLedger.DelayValidation = False
        Me.tjcboLedger.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboLedger.Location = New System.Drawing.Point(120, 15)
        Me.tjcboLedger.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboLedger.MaxLength = 3
        Me.tjcboLedger.Name = "tjcboLedger"
        Me.tjcboLedger.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboLedger.ReadOnly = False
        Me.tjcboLedger.Size = New System.Drawing.Size(80, 22)
        Me.tjcboLedger.TabIndex = 0
        Me.tjcboLedger.TJLabelControl = Me.tjlblLedger
        Me.tjcboLedger.ValueIsHidden = False
        Me.tjcboLedger.ValueIsNumeric = True
        '
        'tjlblLedger
        '
        Me.tjlblLedger.FontSize = 9.75!
        Me.tjlblLedger.Literal = ""
        Me.tjlblLedger.Location = New System.Drawing.Point(210, 17)
        Me.tjlblLedger.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjlblLedger.Name = "tjlblLedger"
        Me.tjlblLedger.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblLedger.Size = New System.Drawing.Size(220, 18)
        Me.tjlblLedger.TabIndex = 999
        Me.tjlblLedger.TabStop = False
        Me.tjlblLedger.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'tjtxtAsset
        '
        Me.tjtxtAsset.AcceptsReturn = False
        Me.tjtxtAsset.AllowPopup = True
        Me.tjtxtAsset.AllowSpaces = False
        Me.tjtxtAsset.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtAsset.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tjtxtAsset.DataBinding = ""
        Me.tjtxtAsset.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtAsset.IsAssetNo = False
        Me.tjtxtAsset.Location = New System.Drawing.Point(505, 15)
        Me.tjtxtAsset.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtAsset.MaxLength = 9
        Me.tjtxtAsset.Name = "tjtxtAsset"
        Me.tjtxtAsset.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtAsset.ReadOnly = False
        Me.tjtxtAsset.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtAsset.Size = New System.Drawing.Size(150, 22)
        Me.tjtxtAsset.TabIndex = 1
        Me.tjtxtAsset.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.SEARCH_FIXED_ASSET_CODE9
        Me.tjtxtAsset.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtAsset.TJLabelControl = Nothing
        Me.tjtxtAsset.ValueIsNumeric = False
        '
        'tjtxtCapitolProject
        '
        Me.tjtxtCapitolProject.AcceptsReturn = False
        Me.tjtxtCapitolProject.AllowPopup = False
        Me.tjtxtCapitolProject.AllowSpaces = False
        Me.tjtxtCapitolProject.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtCapitolProject.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtCapitolProject.DataBinding = ""
        Me.tjtxtCapitolProject.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtCapitolProject.IsAssetNo = False
        Me.tjtxtCapitolProject.Location = New System.Drawing.Point(850, 155)
        Me.tjtxtCapitolProject.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtCapitolProject.MaxLength = 7
        Me.tjtxtCapitolProject.Name = "tjtxtCapitolProject"
        Me.tjtxtCapitolProject.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtCapitolProject.ReadOnly = False
        Me.tjtxtCapitolProject.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtCapitolProject.Size = New System.Drawing.Size(100, 22)
        Me.tjtxtCapitolProject.TabIndex = 10
        Me.tjtxtCapitolProject.Tag = "CAPITAL_PROJECT"
        Me.tjtxtCapitolProject.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_NUMERIC
        Me.tjtxtCapitolProject.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtCapitolProject.TJLabelControl = Nothing
        Me.tjtxtCapitolProject.ValueIsNumeric = False
        '
        'tjtxtSerialNumber
        '
        Me.tjtxtSerialNumber.AcceptsReturn = False
        Me.tjtxtSerialNumber.AllowPopup = False
        Me.tjtxtSerialNumber.AllowSpaces = False
        Me.tjtxtSerialNumber.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtSerialNumber.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtSerialNumber.DataBinding = ""
        Me.tjtxtSerialNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtSerialNumber.IsAssetNo = False
        Me.tjtxtSerialNumber.Location = New System.Drawing.Point(850, 125)
        Me.tjtxtSerialNumber.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtSerialNumber.MaxLength = 20
        Me.tjtxtSerialNumber.Name = "tjtxtSerialNumber"
        Me.tjtxtSerialNumber.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtSerialNumber.ReadOnly = False
        Me.tjtxtSerialNumber.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtSerialNumber.Size = New System.Drawing.Size(180, 22)
        Me.tjtxtSerialNumber.TabIndex = 8
        Me.tjtxtSerialNumber.Tag = "SERIAL_NUMBER"
        Me.tjtxtSerialNumber.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtSerialNumber.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtSerialNumber.TJLabelControl = Nothing
        Me.tjtxtSerialNumber.ValueIsNumeric = False
        '
        'tjdatAcquisition
        '
        Me.tjdatAcquisition.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjdatAcquisition.DataBinding = CType(resources.GetObject("tjdatAcquisition.DataBinding"), Object)
        Me.tjdatAcquisition.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjdatAcquisition.IncludeCentury = True
        Me.tjdatAcquisition.Location = New System.Drawing.Point(850, 95)
        Me.tjdatAcquisition.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjdatAcquisition.Name = "tjdatAcquisition"
        Me.tjdatAcquisition.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjdatAcquisition.ReadOnly = False
        Me.tjdatAcquisition.Size = New System.Drawing.Size(100, 22)
        Me.tjdatAcquisition.TabIndex = 6
        Me.tjdatAcquisition.Tag = "ACQUISITION_DATE"
        Me.tjdatAcquisition.Value = CType(resources.GetObject("tjdatAcquisition.Value"), Object)
        '
        'tjcboStatus
        '
        Me.tjcboStatus.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboStatus.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboStatus.ComboType = LanriTra.ucTJCombo.ComboTypes.COMBO_STATUS
        Me.tjcboStatus.ComboUsage = LanriTra.ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboStatus.DataBinding = ""
        Me.tjcboStatus.DelayValidation = False
        Me.tjcboStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboStatus.Location = New System.Drawing.Point(850, 65)
        Me.tjcboStatus.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboStatus.MaxLength = 1
        Me.tjcboStatus.Name = "tjcboStatus"
        Me.tjcboStatus.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboStatus.ReadOnly = False
        Me.tjcboStatus.Size = New System.Drawing.Size(100, 22)
        Me.tjcboStatus.TabIndex = 4
        Me.tjcboStatus.Tag = "STATUS"
        Me.tjcboStatus.TJLabelControl = Nothing
        Me.tjcboStatus.ValueIsHidden = True
        Me.tjcboStatus.ValueIsNumeric = True
        '
        'tjcboLocation
        '
        Me.tjcboLocation.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboLocation.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tjcboLocation.ComboType = LanriTra.ucTJCombo.ComboTypes.COMBO_LOCATION
        Me.tjcboLocation.ComboUsage = LanriTra.ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboLocation.DataBinding = ""
        Me.tjcboLocation.DelayValidation = False
        Me.tjcboLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboLocation.Location = New System.Drawing.Point(120, 155)
        Me.tjcboLocation.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboLocation.MaxLength = 6
        Me.tjcboLocation.Name = "tjcboLocation"
        Me.tjcboLocation.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboLocation.ReadOnly = False
        Me.tjcboLocation.Size = New System.Drawing.Size(100, 22)
        Me.tjcboLocation.TabIndex = 9
        Me.tjcboLocation.Tag = "LOCATION"
        Me.tjcboLocation.TJLabelControl = Me.tjlblLocation
        Me.tjcboLocation.ValueIsHidden = False
        Me.tjcboLocation.ValueIsNumeric = False
        '
        'tjlblLocation
        '
        Me.tjlblLocation.FontSize = 9.75!
        Me.tjlblLocation.Literal = ""
        Me.tjlblLocation.Location = New System.Drawing.Point(230, 157)
        Me.tjlblLocation.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.tjlblLocation.Name = "tjlblLocation"
        Me.tjlblLocation.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblLocation.Size = New System.Drawing.Size(275, 18)
        Me.tjlblLocation.TabIndex = 999
        Me.tjlblLocation.TabStop = False
        Me.tjlblLocation.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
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
        Me.tjtxtCostCentre.IsAssetNo = False
        Me.tjtxtCostCentre.Location = New System.Drawing.Point(120, 125)
        Me.tjtxtCostCentre.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtCostCentre.MaxLength = 5
        Me.tjtxtCostCentre.Name = "tjtxtCostCentre"
        Me.tjtxtCostCentre.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtCostCentre.ReadOnly = False
        Me.tjtxtCostCentre.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtCostCentre.Size = New System.Drawing.Size(80, 22)
        Me.tjtxtCostCentre.TabIndex = 7
        Me.tjtxtCostCentre.Tag = "COST_CENTRE"
        Me.tjtxtCostCentre.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.SEARCH_COST_CENTRE
        Me.tjtxtCostCentre.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtCostCentre.TJLabelControl = Me.tjlblCostCentre
        Me.tjtxtCostCentre.ValueIsNumeric = True
        '
        'tjlblCostCentre
        '
        Me.tjlblCostCentre.FontSize = 9.75!
        Me.tjlblCostCentre.Literal = ""
        Me.tjlblCostCentre.Location = New System.Drawing.Point(210, 127)
        Me.tjlblCostCentre.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.tjlblCostCentre.Name = "tjlblCostCentre"
        Me.tjlblCostCentre.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblCostCentre.Size = New System.Drawing.Size(300, 18)
        Me.tjlblCostCentre.TabIndex = 999
        Me.tjlblCostCentre.TabStop = False
        Me.tjlblCostCentre.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'tjcboAssetType
        '
        Me.tjcboAssetType.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboAssetType.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tjcboAssetType.ComboType = LanriTra.ucTJCombo.ComboTypes.COMBO_ASSET_TYPE
        Me.tjcboAssetType.ComboUsage = LanriTra.ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboAssetType.DataBinding = ""
        Me.tjcboAssetType.DelayValidation = False
        Me.tjcboAssetType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboAssetType.Location = New System.Drawing.Point(120, 95)
        Me.tjcboAssetType.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboAssetType.MaxLength = 3
        Me.tjcboAssetType.Name = "tjcboAssetType"
        Me.tjcboAssetType.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboAssetType.ReadOnly = False
        Me.tjcboAssetType.Size = New System.Drawing.Size(80, 22)
        Me.tjcboAssetType.TabIndex = 5
        Me.tjcboAssetType.Tag = "ASSET_TYPE"
        Me.tjcboAssetType.TJLabelControl = Me.tjlblAssetType
        Me.tjcboAssetType.ValueIsHidden = False
        Me.tjcboAssetType.ValueIsNumeric = False
        '
        'tjlblAssetType
        '
        Me.tjlblAssetType.FontSize = 9.75!
        Me.tjlblAssetType.Literal = ""
        Me.tjlblAssetType.Location = New System.Drawing.Point(210, 97)
        Me.tjlblAssetType.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tjlblAssetType.Name = "tjlblAssetType"
        Me.tjlblAssetType.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblAssetType.Size = New System.Drawing.Size(300, 18)
        Me.tjlblAssetType.TabIndex = 999
        Me.tjlblAssetType.TabStop = False
        Me.tjlblAssetType.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'tjtxtDescription
        '
        Me.tjtxtDescription.AcceptsReturn = False
        Me.tjtxtDescription.AllowPopup = False
        Me.tjtxtDescription.AllowSpaces = False
        Me.tjtxtDescription.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtDescription.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtDescription.DataBinding = ""
        Me.tjtxtDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtDescription.IsAssetNo = False
        Me.tjtxtDescription.Location = New System.Drawing.Point(120, 65)
        Me.tjtxtDescription.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtDescription.MaxLength = 40
        Me.tjtxtDescription.Name = "tjtxtDescription"
        Me.tjtxtDescription.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtDescription.ReadOnly = False
        Me.tjtxtDescription.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtDescription.Size = New System.Drawing.Size(500, 22)
        Me.tjtxtDescription.TabIndex = 3
        Me.tjtxtDescription.Tag = "DESCRIPTION"
        Me.tjtxtDescription.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtDescription.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtDescription.TJLabelControl = Nothing
        Me.tjtxtDescription.ValueIsNumeric = False
        '
        'lblAsset
        '
        Me.lblAsset.AutoSize = True
        Me.lblAsset.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.lblAsset.Location = New System.Drawing.Point(455, 17)
        Me.lblAsset.Name = "lblAsset"
        Me.lblAsset.Size = New System.Drawing.Size(42, 17)
        Me.lblAsset.TabIndex = 1
        Me.lblAsset.Tag = "litAsset"
        Me.lblAsset.Text = "Asset:"
        '
        'lblDescription
        '
        Me.lblDescription.AutoSize = True
        Me.lblDescription.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.lblDescription.Location = New System.Drawing.Point(10, 67)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(77, 17)
        Me.lblDescription.TabIndex = 1002
        Me.lblDescription.Tag = "litDescription"
        Me.lblDescription.Text = "Description:"
        '
        'linData_20
        '
        Me.linData_20.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.linData_20.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.linData_20.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.linData_20.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.linData_20.FlatLineSize = 1
        Me.linData_20.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.linData_20.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.STYLE_ETCHED_HOR
        Me.linData_20.Location = New System.Drawing.Point(0, 189)
        Me.linData_20.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.linData_20.Name = "linData_20"
        Me.linData_20.Size = New System.Drawing.Size(1065, 1)
        Me.linData_20.TabIndex = 1001
        Me.linData_20.TabStop = False
        '
        'linData_10
        '
        Me.linData_10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.linData_10.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.linData_10.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.linData_10.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.linData_10.FlatLineSize = 1
        Me.linData_10.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.linData_10.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.STYLE_ETCHED_HOR
        Me.linData_10.Location = New System.Drawing.Point(0, 50)
        Me.linData_10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.linData_10.Name = "linData_10"
        Me.linData_10.Size = New System.Drawing.Size(1075, 1)
        Me.linData_10.TabIndex = 12
        Me.linData_10.TabStop = False
        '
        'lblCapitalProject
        '
        Me.lblCapitalProject.AutoSize = True
        Me.lblCapitalProject.Location = New System.Drawing.Point(730, 157)
        Me.lblCapitalProject.Name = "lblCapitalProject"
        Me.lblCapitalProject.Size = New System.Drawing.Size(95, 17)
        Me.lblCapitalProject.TabIndex = 10
        Me.lblCapitalProject.Tag = "litCapitalProject"
        Me.lblCapitalProject.Text = "Capital Project:"
        '
        'lblDateAcquired
        '
        Me.lblDateAcquired.AutoSize = True
        Me.lblDateAcquired.Location = New System.Drawing.Point(730, 97)
        Me.lblDateAcquired.Name = "lblDateAcquired"
        Me.lblDateAcquired.Size = New System.Drawing.Size(105, 17)
        Me.lblDateAcquired.TabIndex = 6
        Me.lblDateAcquired.Tag = "litAcquisitionDate"
        Me.lblDateAcquired.Text = "Acquisition Date:"
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Location = New System.Drawing.Point(730, 67)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(46, 17)
        Me.lblStatus.TabIndex = 4
        Me.lblStatus.Tag = "litStatus"
        Me.lblStatus.Text = "Status:"
        '
        'lblSerialNo
        '
        Me.lblSerialNo.AutoSize = True
        Me.lblSerialNo.Location = New System.Drawing.Point(730, 127)
        Me.lblSerialNo.Name = "lblSerialNo"
        Me.lblSerialNo.Size = New System.Drawing.Size(95, 17)
        Me.lblSerialNo.TabIndex = 8
        Me.lblSerialNo.Tag = "litSerialNumber"
        Me.lblSerialNo.Text = "Serial Number:"
        '
        'lblCostCentre
        '
        Me.lblCostCentre.AutoSize = True
        Me.lblCostCentre.Location = New System.Drawing.Point(10, 127)
        Me.lblCostCentre.Name = "lblCostCentre"
        Me.lblCostCentre.Size = New System.Drawing.Size(79, 17)
        Me.lblCostCentre.TabIndex = 7
        Me.lblCostCentre.Tag = "litCostCentre"
        Me.lblCostCentre.Text = "Cost Centre:"
        '
        'lblLocation
        '
        Me.lblLocation.AutoSize = True
        Me.lblLocation.Location = New System.Drawing.Point(10, 157)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(60, 17)
        Me.lblLocation.TabIndex = 9
        Me.lblLocation.Tag = "litLocation"
        Me.lblLocation.Text = "Location:"
        '
        'lblAssetType
        '
        Me.lblAssetType.AutoSize = True
        Me.lblAssetType.Location = New System.Drawing.Point(10, 97)
        Me.lblAssetType.Name = "lblAssetType"
        Me.lblAssetType.Size = New System.Drawing.Size(73, 17)
        Me.lblAssetType.TabIndex = 5
        Me.lblAssetType.Tag = "litAssetType"
        Me.lblAssetType.Text = "Asset Type:"
        '
        'lblLedger
        '
        Me.lblLedger.AutoSize = True
        Me.lblLedger.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.lblLedger.Location = New System.Drawing.Point(10, 17)
        Me.lblLedger.Name = "lblLedger"
        Me.lblLedger.Size = New System.Drawing.Size(52, 17)
        Me.lblLedger.TabIndex = 0
        Me.lblLedger.Tag = "litAssetLedger"
        Me.lblLedger.Text = "Ledger:"
        '
        'tjtxtAssetKey
        '
        Me.tjtxtAssetKey.AcceptsReturn = False
        Me.tjtxtAssetKey.AllowPopup = False
        Me.tjtxtAssetKey.AllowSpaces = False
        Me.tjtxtAssetKey.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtAssetKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tjtxtAssetKey.DataBinding = ""
        Me.tjtxtAssetKey.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtAssetKey.IsAssetNo = True
        Me.tjtxtAssetKey.Location = New System.Drawing.Point(520, 15)
        Me.tjtxtAssetKey.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtAssetKey.MaxLength = 7
        Me.tjtxtAssetKey.Name = "tjtxtAssetKey"
        Me.tjtxtAssetKey.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtAssetKey.ReadOnly = False
        Me.tjtxtAssetKey.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtAssetKey.Size = New System.Drawing.Size(100, 22)
        Me.tjtxtAssetKey.TabIndex = 2
        Me.tjtxtAssetKey.Tag = ""
        Me.tjtxtAssetKey.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtAssetKey.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtAssetKey.TJLabelControl = Nothing
        Me.tjtxtAssetKey.ValueIsNumeric = False
        Me.tjtxtAssetKey.Visible = False
        '
        'c1tabData
        '
        Me.c1tabData.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.c1tabData.Controls.Add(Me.c1tabDataPage_1)
        Me.c1tabData.Controls.Add(Me.c1tabDataPage_2)
        Me.c1tabData.Controls.Add(Me.c1tabDataPage_3)
        Me.c1tabData.Indent = 10
        Me.c1tabData.Location = New System.Drawing.Point(0, 200)
        Me.c1tabData.Name = "c1tabData"
        Me.c1tabData.SelectedIndex = 2
        Me.c1tabData.Size = New System.Drawing.Size(1065, 350)
        Me.c1tabData.TabAreaBackColor = System.Drawing.Color.Transparent
        Me.c1tabData.TabIndex = 62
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
        Me.c1tabDataPage_1.Size = New System.Drawing.Size(1065, 321)
        Me.c1tabDataPage_1.TabBackColor = System.Drawing.SystemColors.Control
        Me.c1tabDataPage_1.TabForeColor = System.Drawing.SystemColors.ControlText
        Me.c1tabDataPage_1.TabIndex = 0
        Me.c1tabDataPage_1.TabStop = False
        Me.c1tabDataPage_1.Text = "Primary Data"
        '
        'pnlData_1
        '
        Me.pnlData_1.BackColor = System.Drawing.SystemColors.Control
        Me.pnlData_1.Controls.Add(Me.lblDepChannel_1)
        Me.pnlData_1.Controls.Add(Me.tjlblAccount)
        Me.pnlData_1.Controls.Add(Me.tjtxtSupplierName)
        Me.pnlData_1.Controls.Add(Me.lblSupplier)
        Me.pnlData_1.Controls.Add(Me.lblDepreciation)
        Me.pnlData_1.Controls.Add(Me.tjtxtAccount)
        Me.pnlData_1.Controls.Add(Me.lblNotes)
        Me.pnlData_1.Controls.Add(Me.linData_60)
        Me.pnlData_1.Controls.Add(Me.linData_25)
        Me.pnlData_1.Controls.Add(Me.tjnumDepPercent_1)
        Me.pnlData_1.Controls.Add(Me.tjnumDepLife_1)
        Me.pnlData_1.Controls.Add(Me.tjdatDepEnd_1)
        Me.pnlData_1.Controls.Add(Me.tjdatDepStart_1)
        Me.pnlData_1.Controls.Add(Me.tjlblDepMethod_1)
        Me.pnlData_1.Controls.Add(Me.tjcboDepMethod_1)
        Me.pnlData_1.Controls.Add(Me.lblEndDate)
        Me.pnlData_1.Controls.Add(Me.lblStartDate)
        Me.pnlData_1.Controls.Add(Me.lblPercent)
        Me.pnlData_1.Controls.Add(Me.lblLife)
        Me.pnlData_1.Controls.Add(Me.lblMethod)
        Me.pnlData_1.Controls.Add(Me.lblDepChannel_2)
        Me.pnlData_1.Controls.Add(Me.tjdatDepStart_3)
        Me.pnlData_1.Controls.Add(Me.tjdatDepEnd_3)
        Me.pnlData_1.Controls.Add(Me.lblDepChannel_3)
        Me.pnlData_1.Controls.Add(Me.tjcboDepMethod_3)
        Me.pnlData_1.Controls.Add(Me.tjnumDepLife_2)
        Me.pnlData_1.Controls.Add(Me.tjnumDepPercent_2)
        Me.pnlData_1.Controls.Add(Me.tjlblDepMethod_2)
        Me.pnlData_1.Controls.Add(Me.tjlblDepMethod_3)
        Me.pnlData_1.Controls.Add(Me.ucFANotes)
        Me.pnlData_1.Controls.Add(Me.tjdatDepEnd_2)
        Me.pnlData_1.Controls.Add(Me.tjdatDepStart_2)
        Me.pnlData_1.Controls.Add(Me.tjnumDepPercent_3)
        Me.pnlData_1.Controls.Add(Me.tjnumDepLife_3)
        Me.pnlData_1.Controls.Add(Me.tjcboDepMethod_2)
        Me.pnlData_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlData_1.Location = New System.Drawing.Point(0, 0)
        Me.pnlData_1.Name = "pnlData_1"
        Me.pnlData_1.Size = New System.Drawing.Size(1065, 321)
        Me.pnlData_1.TabIndex = 22
        '
        'lblDepChannel_1
        '
        Me.lblDepChannel_1.Location = New System.Drawing.Point(10, 87)
        Me.lblDepChannel_1.Name = "lblDepChannel_1"
        Me.lblDepChannel_1.Size = New System.Drawing.Size(155, 17)
        Me.lblDepChannel_1.TabIndex = 23
        Me.lblDepChannel_1.Visible = False
        '
        'tjlblAccount
        '
        Me.tjlblAccount.FontSize = 9.75!
        Me.tjlblAccount.Literal = ""
        Me.tjlblAccount.Location = New System.Drawing.Point(691, 16)
        Me.tjlblAccount.Margin = New System.Windows.Forms.Padding(3, 21, 3, 21)
        Me.tjlblAccount.Name = "tjlblAccount"
        Me.tjlblAccount.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblAccount.Size = New System.Drawing.Size(342, 18)
        Me.tjlblAccount.TabIndex = 1004
        Me.tjlblAccount.TabStop = False
        Me.tjlblAccount.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.tjlblAccount.Visible = False
        '
        'tjtxtSupplierName
        '
        Me.tjtxtSupplierName.AcceptsReturn = False
        Me.tjtxtSupplierName.AllowPopup = False
        Me.tjtxtSupplierName.AllowSpaces = False
        Me.tjtxtSupplierName.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtSupplierName.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtSupplierName.DataBinding = ""
        Me.tjtxtSupplierName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtSupplierName.IsAssetNo = False
        Me.tjtxtSupplierName.Location = New System.Drawing.Point(270, 15)
        Me.tjtxtSupplierName.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtSupplierName.MaxLength = 32
        Me.tjtxtSupplierName.Name = "tjtxtSupplierName"
        Me.tjtxtSupplierName.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtSupplierName.ReadOnly = False
        Me.tjtxtSupplierName.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtSupplierName.Size = New System.Drawing.Size(410, 22)
        Me.tjtxtSupplierName.TabIndex = 22
        Me.tjtxtSupplierName.Tag = "SUPPLIER_NAME"
        Me.tjtxtSupplierName.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtSupplierName.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtSupplierName.TJLabelControl = Nothing
        Me.tjtxtSupplierName.ValueIsNumeric = False
        '
        'lblSupplier
        '
        Me.lblSupplier.AutoSize = True
        Me.lblSupplier.Location = New System.Drawing.Point(10, 17)
        Me.lblSupplier.Name = "lblSupplier"
        Me.lblSupplier.Size = New System.Drawing.Size(59, 17)
        Me.lblSupplier.TabIndex = 21
        Me.lblSupplier.Tag = "litSupplier"
        Me.lblSupplier.Text = "Supplier:"
        '
        'lblDepreciation
        '
        Me.lblDepreciation.AutoSize = True
        Me.lblDepreciation.Location = New System.Drawing.Point(10, 65)
        Me.lblDepreciation.Name = "lblDepreciation"
        Me.lblDepreciation.Size = New System.Drawing.Size(85, 17)
        Me.lblDepreciation.TabIndex = 18
        Me.lblDepreciation.Tag = "litDepreciation"
        Me.lblDepreciation.Text = "Depreciation:"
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
        Me.tjtxtAccount.IsAssetNo = False
        Me.tjtxtAccount.Location = New System.Drawing.Point(170, 15)
        Me.tjtxtAccount.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtAccount.MaxLength = 8
        Me.tjtxtAccount.Name = "tjtxtAccount"
        Me.tjtxtAccount.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtAccount.ReadOnly = False
        Me.tjtxtAccount.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtAccount.Size = New System.Drawing.Size(90, 22)
        Me.tjtxtAccount.TabIndex = 21
        Me.tjtxtAccount.Tag = "ACCOUNT"
        Me.tjtxtAccount.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.SEARCH_SUBLEDGER_CREDITORS
        Me.tjtxtAccount.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtAccount.TJLabelControl = Nothing
        Me.tjtxtAccount.ValueIsNumeric = True
        '
        'lblNotes
        '
        Me.lblNotes.AutoSize = True
        Me.lblNotes.Location = New System.Drawing.Point(10, 180)
        Me.lblNotes.Name = "lblNotes"
        Me.lblNotes.Size = New System.Drawing.Size(43, 17)
        Me.lblNotes.TabIndex = 33
        Me.lblNotes.Tag = "litNotes"
        Me.lblNotes.Text = "Notes"
        '
        'linData_60
        '
        Me.linData_60.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.linData_60.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.linData_60.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.linData_60.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.linData_60.FlatLineSize = 1
        Me.linData_60.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.linData_60.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.STYLE_ETCHED_HOR
        Me.linData_60.Location = New System.Drawing.Point(0, 165)
        Me.linData_60.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.linData_60.Name = "linData_60"
        Me.linData_60.Size = New System.Drawing.Size(1065, 1)
        Me.linData_60.TabIndex = 1056
        Me.linData_60.TabStop = False
        '
        'linData_25
        '
        Me.linData_25.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.linData_25.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.linData_25.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.linData_25.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.linData_25.FlatLineSize = 1
        Me.linData_25.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.linData_25.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.STYLE_ETCHED_HOR
        Me.linData_25.Location = New System.Drawing.Point(0, 50)
        Me.linData_25.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.linData_25.Name = "linData_25"
        Me.linData_25.Size = New System.Drawing.Size(1065, 1)
        Me.linData_25.TabIndex = 1055
        Me.linData_25.TabStop = False
        '
        'tjnumDepPercent_1
        '
        Me.tjnumDepPercent_1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjnumDepPercent_1.CustomFormat = "#0.00"
        Me.tjnumDepPercent_1.DataBinding = CType(resources.GetObject("tjnumDepPercent_1.DataBinding"), Object)
        Me.tjnumDepPercent_1.DataLength = 4
        Me.tjnumDepPercent_1.DataType = GetType(Decimal)
        Me.tjnumDepPercent_1.DecimalPlaces = 2
        Me.tjnumDepPercent_1.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjnumDepPercent_1.Location = New System.Drawing.Point(440, 85)
        Me.tjnumDepPercent_1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjnumDepPercent_1.Maximum = 100R
        Me.tjnumDepPercent_1.MaxLength = 32767
        Me.tjnumDepPercent_1.Minimum = 0R
        Me.tjnumDepPercent_1.Name = "tjnumDepPercent_1"
        Me.tjnumDepPercent_1.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjnumDepPercent_1.ReadOnly = False
        Me.tjnumDepPercent_1.Size = New System.Drawing.Size(59, 22)
        Me.tjnumDepPercent_1.TabIndex = 25
        Me.tjnumDepPercent_1.Tag = "DEP_PERCENTAGE_A"
        Me.tjnumDepPercent_1.Value = CType(resources.GetObject("tjnumDepPercent_1.Value"), Object)
        Me.tjnumDepPercent_1.Visible = False
        '
        'tjnumDepLife_1
        '
        Me.tjnumDepLife_1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjnumDepLife_1.CustomFormat = "#0"
        Me.tjnumDepLife_1.DataBinding = CType(resources.GetObject("tjnumDepLife_1.DataBinding"), Object)
        Me.tjnumDepLife_1.DataLength = 2
        Me.tjnumDepLife_1.DataType = GetType(Decimal)
        Me.tjnumDepLife_1.DecimalPlaces = 0
        Me.tjnumDepLife_1.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjnumDepLife_1.Location = New System.Drawing.Point(390, 85)
        Me.tjnumDepLife_1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjnumDepLife_1.Maximum = 0R
        Me.tjnumDepLife_1.MaxLength = 32767
        Me.tjnumDepLife_1.Minimum = 0R
        Me.tjnumDepLife_1.Name = "tjnumDepLife_1"
        Me.tjnumDepLife_1.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjnumDepLife_1.ReadOnly = False
        Me.tjnumDepLife_1.Size = New System.Drawing.Size(30, 22)
        Me.tjnumDepLife_1.TabIndex = 24
        Me.tjnumDepLife_1.Tag = "ASSET_LIFE_A"
        Me.tjnumDepLife_1.Value = CType(resources.GetObject("tjnumDepLife_1.Value"), Object)
        Me.tjnumDepLife_1.Visible = False
        '
        'tjdatDepEnd_1
        '
        Me.tjdatDepEnd_1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjdatDepEnd_1.DataBinding = CType(resources.GetObject("tjdatDepEnd_1.DataBinding"), Object)
        Me.tjdatDepEnd_1.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjdatDepEnd_1.IncludeCentury = True
        Me.tjdatDepEnd_1.Location = New System.Drawing.Point(640, 85)
        Me.tjdatDepEnd_1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjdatDepEnd_1.Name = "tjdatDepEnd_1"
        Me.tjdatDepEnd_1.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjdatDepEnd_1.ReadOnly = False
        Me.tjdatDepEnd_1.Size = New System.Drawing.Size(100, 22)
        Me.tjdatDepEnd_1.TabIndex = 27
        Me.tjdatDepEnd_1.Tag = "DEP_END_DATE_A"
        Me.tjdatDepEnd_1.Value = CType(resources.GetObject("tjdatDepEnd_1.Value"), Object)
        Me.tjdatDepEnd_1.Visible = False
        '
        'tjdatDepStart_1
        '
        Me.tjdatDepStart_1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjdatDepStart_1.DataBinding = CType(resources.GetObject("tjdatDepStart_1.DataBinding"), Object)
        Me.tjdatDepStart_1.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjdatDepStart_1.IncludeCentury = True
        Me.tjdatDepStart_1.Location = New System.Drawing.Point(520, 85)
        Me.tjdatDepStart_1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjdatDepStart_1.Name = "tjdatDepStart_1"
        Me.tjdatDepStart_1.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjdatDepStart_1.ReadOnly = False
        Me.tjdatDepStart_1.Size = New System.Drawing.Size(100, 22)
        Me.tjdatDepStart_1.TabIndex = 26
        Me.tjdatDepStart_1.Tag = "DEP_START_DATE_A"
        Me.tjdatDepStart_1.Value = CType(resources.GetObject("tjdatDepStart_1.Value"), Object)
        Me.tjdatDepStart_1.Visible = False
        '
        'tjlblDepMethod_1
        '
        Me.tjlblDepMethod_1.FontSize = 9.75!
        Me.tjlblDepMethod_1.Literal = ""
        Me.tjlblDepMethod_1.Location = New System.Drawing.Point(230, 88)
        Me.tjlblDepMethod_1.Margin = New System.Windows.Forms.Padding(3, 9, 3, 9)
        Me.tjlblDepMethod_1.Name = "tjlblDepMethod_1"
        Me.tjlblDepMethod_1.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblDepMethod_1.Size = New System.Drawing.Size(150, 18)
        Me.tjlblDepMethod_1.TabIndex = 999
        Me.tjlblDepMethod_1.TabStop = False
        Me.tjlblDepMethod_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.tjlblDepMethod_1.Visible = False
        '
        'tjcboDepMethod_1
        '
        Me.tjcboDepMethod_1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboDepMethod_1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboDepMethod_1.ComboType = LanriTra.ucTJCombo.ComboTypes.COMBO_DEP_METHOD
        Me.tjcboDepMethod_1.ComboUsage = LanriTra.ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboDepMethod_1.DataBinding = ""
        Me.tjcboDepMethod_1.DelayValidation = False
        Me.tjcboDepMethod_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboDepMethod_1.Location = New System.Drawing.Point(170, 85)
        Me.tjcboDepMethod_1.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboDepMethod_1.MaxLength = 1
        Me.tjcboDepMethod_1.Name = "tjcboDepMethod_1"
        Me.tjcboDepMethod_1.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboDepMethod_1.ReadOnly = False
        Me.tjcboDepMethod_1.Size = New System.Drawing.Size(50, 22)
        Me.tjcboDepMethod_1.TabIndex = 23
        Me.tjcboDepMethod_1.Tag = "DEP_METHOD_A"
        Me.tjcboDepMethod_1.TJLabelControl = Me.tjlblDepMethod_1
        Me.tjcboDepMethod_1.ValueIsHidden = False
        Me.tjcboDepMethod_1.ValueIsNumeric = True
        Me.tjcboDepMethod_1.Visible = False
        '
        'lblEndDate
        '
        Me.lblEndDate.AutoSize = True
        Me.lblEndDate.Location = New System.Drawing.Point(640, 65)
        Me.lblEndDate.Name = "lblEndDate"
        Me.lblEndDate.Size = New System.Drawing.Size(64, 17)
        Me.lblEndDate.TabIndex = 18
        Me.lblEndDate.Tag = "litEndDate"
        Me.lblEndDate.Text = "End Date:"
        '
        'lblStartDate
        '
        Me.lblStartDate.AutoSize = True
        Me.lblStartDate.Location = New System.Drawing.Point(520, 65)
        Me.lblStartDate.Name = "lblStartDate"
        Me.lblStartDate.Size = New System.Drawing.Size(69, 17)
        Me.lblStartDate.TabIndex = 18
        Me.lblStartDate.Tag = "litStartDate"
        Me.lblStartDate.Text = "Start Date:"
        '
        'lblPercent
        '
        Me.lblPercent.AutoSize = True
        Me.lblPercent.Location = New System.Drawing.Point(480, 65)
        Me.lblPercent.Name = "lblPercent"
        Me.lblPercent.Size = New System.Drawing.Size(19, 17)
        Me.lblPercent.TabIndex = 18
        Me.lblPercent.Text = "%"
        '
        'lblLife
        '
        Me.lblLife.AutoSize = True
        Me.lblLife.Location = New System.Drawing.Point(390, 65)
        Me.lblLife.Name = "lblLife"
        Me.lblLife.Size = New System.Drawing.Size(31, 17)
        Me.lblLife.TabIndex = 18
        Me.lblLife.Tag = "litLife"
        Me.lblLife.Text = "Life:"
        '
        'lblMethod
        '
        Me.lblMethod.AutoSize = True
        Me.lblMethod.Location = New System.Drawing.Point(170, 65)
        Me.lblMethod.Name = "lblMethod"
        Me.lblMethod.Size = New System.Drawing.Size(57, 17)
        Me.lblMethod.TabIndex = 18
        Me.lblMethod.Tag = "litMethod"
        Me.lblMethod.Text = "Method:"
        '
        'lblDepChannel_2
        '
        Me.lblDepChannel_2.Location = New System.Drawing.Point(10, 112)
        Me.lblDepChannel_2.Name = "lblDepChannel_2"
        Me.lblDepChannel_2.Size = New System.Drawing.Size(155, 17)
        Me.lblDepChannel_2.TabIndex = 28
        Me.lblDepChannel_2.Visible = False
        '
        'tjdatDepStart_3
        '
        Me.tjdatDepStart_3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjdatDepStart_3.DataBinding = CType(resources.GetObject("tjdatDepStart_3.DataBinding"), Object)
        Me.tjdatDepStart_3.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjdatDepStart_3.IncludeCentury = True
        Me.tjdatDepStart_3.Location = New System.Drawing.Point(520, 135)
        Me.tjdatDepStart_3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjdatDepStart_3.Name = "tjdatDepStart_3"
        Me.tjdatDepStart_3.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjdatDepStart_3.ReadOnly = False
        Me.tjdatDepStart_3.Size = New System.Drawing.Size(100, 22)
        Me.tjdatDepStart_3.TabIndex = 36
        Me.tjdatDepStart_3.Tag = "DEP_START_DATE_C"
        Me.tjdatDepStart_3.Value = CType(resources.GetObject("tjdatDepStart_3.Value"), Object)
        Me.tjdatDepStart_3.Visible = False
        '
        'tjdatDepEnd_3
        '
        Me.tjdatDepEnd_3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjdatDepEnd_3.DataBinding = CType(resources.GetObject("tjdatDepEnd_3.DataBinding"), Object)
        Me.tjdatDepEnd_3.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjdatDepEnd_3.IncludeCentury = True
        Me.tjdatDepEnd_3.Location = New System.Drawing.Point(640, 135)
        Me.tjdatDepEnd_3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjdatDepEnd_3.Name = "tjdatDepEnd_3"
        Me.tjdatDepEnd_3.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjdatDepEnd_3.ReadOnly = False
        Me.tjdatDepEnd_3.Size = New System.Drawing.Size(100, 22)
        Me.tjdatDepEnd_3.TabIndex = 37
        Me.tjdatDepEnd_3.Tag = "DEP_END_DATE_C"
        Me.tjdatDepEnd_3.Value = CType(resources.GetObject("tjdatDepEnd_3.Value"), Object)
        Me.tjdatDepEnd_3.Visible = False
        '
        'lblDepChannel_3
        '
        Me.lblDepChannel_3.Location = New System.Drawing.Point(10, 137)
        Me.lblDepChannel_3.Name = "lblDepChannel_3"
        Me.lblDepChannel_3.Size = New System.Drawing.Size(155, 17)
        Me.lblDepChannel_3.TabIndex = 33
        Me.lblDepChannel_3.Visible = False
        '
        'tjcboDepMethod_3
        '
        Me.tjcboDepMethod_3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboDepMethod_3.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboDepMethod_3.ComboType = LanriTra.ucTJCombo.ComboTypes.COMBO_DEP_METHOD
        Me.tjcboDepMethod_3.ComboUsage = LanriTra.ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboDepMethod_3.DataBinding = ""
        Me.tjcboDepMethod_3.DelayValidation = False
        Me.tjcboDepMethod_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboDepMethod_3.Location = New System.Drawing.Point(170, 135)
        Me.tjcboDepMethod_3.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboDepMethod_3.MaxLength = 1
        Me.tjcboDepMethod_3.Name = "tjcboDepMethod_3"
        Me.tjcboDepMethod_3.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboDepMethod_3.ReadOnly = False
        Me.tjcboDepMethod_3.Size = New System.Drawing.Size(50, 22)
        Me.tjcboDepMethod_3.TabIndex = 33
        Me.tjcboDepMethod_3.Tag = "DEP_METHOD_C"
        Me.tjcboDepMethod_3.TJLabelControl = Me.tjlblDepMethod_3
        Me.tjcboDepMethod_3.ValueIsHidden = False
        Me.tjcboDepMethod_3.ValueIsNumeric = True
        Me.tjcboDepMethod_3.Visible = False
        '
        'tjlblDepMethod_3
        '
        Me.tjlblDepMethod_3.FontSize = 9.75!
        Me.tjlblDepMethod_3.Literal = ""
        Me.tjlblDepMethod_3.Location = New System.Drawing.Point(231, 137)
        Me.tjlblDepMethod_3.Margin = New System.Windows.Forms.Padding(3, 12, 3, 12)
        Me.tjlblDepMethod_3.Name = "tjlblDepMethod_3"
        Me.tjlblDepMethod_3.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblDepMethod_3.Size = New System.Drawing.Size(140, 18)
        Me.tjlblDepMethod_3.TabIndex = 999
        Me.tjlblDepMethod_3.TabStop = False
        Me.tjlblDepMethod_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.tjlblDepMethod_3.Visible = False
        '
        'tjnumDepLife_2
        '
        Me.tjnumDepLife_2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjnumDepLife_2.CustomFormat = "#0"
        Me.tjnumDepLife_2.DataBinding = CType(resources.GetObject("tjnumDepLife_2.DataBinding"), Object)
        Me.tjnumDepLife_2.DataLength = 2
        Me.tjnumDepLife_2.DataType = GetType(Decimal)
        Me.tjnumDepLife_2.DecimalPlaces = 0
        Me.tjnumDepLife_2.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjnumDepLife_2.Location = New System.Drawing.Point(390, 110)
        Me.tjnumDepLife_2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjnumDepLife_2.Maximum = 0R
        Me.tjnumDepLife_2.MaxLength = 32767
        Me.tjnumDepLife_2.Minimum = 0R
        Me.tjnumDepLife_2.Name = "tjnumDepLife_2"
        Me.tjnumDepLife_2.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjnumDepLife_2.ReadOnly = False
        Me.tjnumDepLife_2.Size = New System.Drawing.Size(30, 22)
        Me.tjnumDepLife_2.TabIndex = 29
        Me.tjnumDepLife_2.Tag = "ASSET_LIFE_B"
        Me.tjnumDepLife_2.Value = CType(resources.GetObject("tjnumDepLife_2.Value"), Object)
        Me.tjnumDepLife_2.Visible = False
        '
        'tjnumDepPercent_2
        '
        Me.tjnumDepPercent_2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjnumDepPercent_2.CustomFormat = "#0.00"
        Me.tjnumDepPercent_2.DataBinding = CType(resources.GetObject("tjnumDepPercent_2.DataBinding"), Object)
        Me.tjnumDepPercent_2.DataLength = 4
        Me.tjnumDepPercent_2.DataType = GetType(Decimal)
        Me.tjnumDepPercent_2.DecimalPlaces = 2
        Me.tjnumDepPercent_2.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjnumDepPercent_2.Location = New System.Drawing.Point(440, 110)
        Me.tjnumDepPercent_2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjnumDepPercent_2.Maximum = 100R
        Me.tjnumDepPercent_2.MaxLength = 32767
        Me.tjnumDepPercent_2.Minimum = 0R
        Me.tjnumDepPercent_2.Name = "tjnumDepPercent_2"
        Me.tjnumDepPercent_2.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjnumDepPercent_2.ReadOnly = False
        Me.tjnumDepPercent_2.Size = New System.Drawing.Size(60, 22)
        Me.tjnumDepPercent_2.TabIndex = 30
        Me.tjnumDepPercent_2.Tag = "DEP_PERCENTAGE_B"
        Me.tjnumDepPercent_2.Value = CType(resources.GetObject("tjnumDepPercent_2.Value"), Object)
        Me.tjnumDepPercent_2.Visible = False
        '
        'tjlblDepMethod_2
        '
        Me.tjlblDepMethod_2.FontSize = 9.75!
        Me.tjlblDepMethod_2.Literal = ""
        Me.tjlblDepMethod_2.Location = New System.Drawing.Point(231, 112)
        Me.tjlblDepMethod_2.Margin = New System.Windows.Forms.Padding(3, 12, 3, 12)
        Me.tjlblDepMethod_2.Name = "tjlblDepMethod_2"
        Me.tjlblDepMethod_2.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblDepMethod_2.Size = New System.Drawing.Size(153, 18)
        Me.tjlblDepMethod_2.TabIndex = 999
        Me.tjlblDepMethod_2.TabStop = False
        Me.tjlblDepMethod_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.tjlblDepMethod_2.Visible = False
        '
        'ucFANotes
        '
        Me.ucFANotes.BackColor = System.Drawing.SystemColors.Control
        Me.ucFANotes.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ucFANotes.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.ucFANotes.Location = New System.Drawing.Point(10, 205)
        Me.ucFANotes.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ucFANotes.Name = "ucFANotes"
        Me.ucFANotes.Size = New System.Drawing.Size(1045, 88)
        Me.ucFANotes.TabIndex = 36
        '
        'tjdatDepEnd_2
        '
        Me.tjdatDepEnd_2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjdatDepEnd_2.DataBinding = CType(resources.GetObject("tjdatDepEnd_2.DataBinding"), Object)
        Me.tjdatDepEnd_2.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjdatDepEnd_2.IncludeCentury = True
        Me.tjdatDepEnd_2.Location = New System.Drawing.Point(640, 110)
        Me.tjdatDepEnd_2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjdatDepEnd_2.Name = "tjdatDepEnd_2"
        Me.tjdatDepEnd_2.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjdatDepEnd_2.ReadOnly = False
        Me.tjdatDepEnd_2.Size = New System.Drawing.Size(100, 22)
        Me.tjdatDepEnd_2.TabIndex = 32
        Me.tjdatDepEnd_2.Tag = "DEP_END_DATE_B"
        Me.tjdatDepEnd_2.Value = CType(resources.GetObject("tjdatDepEnd_2.Value"), Object)
        Me.tjdatDepEnd_2.Visible = False
        '
        'tjdatDepStart_2
        '
        Me.tjdatDepStart_2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjdatDepStart_2.DataBinding = CType(resources.GetObject("tjdatDepStart_2.DataBinding"), Object)
        Me.tjdatDepStart_2.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjdatDepStart_2.IncludeCentury = True
        Me.tjdatDepStart_2.Location = New System.Drawing.Point(520, 110)
        Me.tjdatDepStart_2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjdatDepStart_2.Name = "tjdatDepStart_2"
        Me.tjdatDepStart_2.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjdatDepStart_2.ReadOnly = False
        Me.tjdatDepStart_2.Size = New System.Drawing.Size(100, 22)
        Me.tjdatDepStart_2.TabIndex = 31
        Me.tjdatDepStart_2.Tag = "DEP_START_DATE_B"
        Me.tjdatDepStart_2.Value = CType(resources.GetObject("tjdatDepStart_2.Value"), Object)
        Me.tjdatDepStart_2.Visible = False
        '
        'tjnumDepPercent_3
        '
        Me.tjnumDepPercent_3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjnumDepPercent_3.CustomFormat = "#0.00"
        Me.tjnumDepPercent_3.DataBinding = CType(resources.GetObject("tjnumDepPercent_3.DataBinding"), Object)
        Me.tjnumDepPercent_3.DataLength = 4
        Me.tjnumDepPercent_3.DataType = GetType(Decimal)
        Me.tjnumDepPercent_3.DecimalPlaces = 2
        Me.tjnumDepPercent_3.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjnumDepPercent_3.Location = New System.Drawing.Point(440, 135)
        Me.tjnumDepPercent_3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjnumDepPercent_3.Maximum = 100R
        Me.tjnumDepPercent_3.MaxLength = 32767
        Me.tjnumDepPercent_3.Minimum = 0R
        Me.tjnumDepPercent_3.Name = "tjnumDepPercent_3"
        Me.tjnumDepPercent_3.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjnumDepPercent_3.ReadOnly = False
        Me.tjnumDepPercent_3.Size = New System.Drawing.Size(60, 22)
        Me.tjnumDepPercent_3.TabIndex = 35
        Me.tjnumDepPercent_3.Tag = "DEP_PERCENTAGE_C"
        Me.tjnumDepPercent_3.Value = CType(resources.GetObject("tjnumDepPercent_3.Value"), Object)
        Me.tjnumDepPercent_3.Visible = False
        '
        'tjnumDepLife_3
        '
        Me.tjnumDepLife_3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjnumDepLife_3.CustomFormat = "#0"
        Me.tjnumDepLife_3.DataBinding = CType(resources.GetObject("tjnumDepLife_3.DataBinding"), Object)
        Me.tjnumDepLife_3.DataLength = 2
        Me.tjnumDepLife_3.DataType = GetType(Decimal)
        Me.tjnumDepLife_3.DecimalPlaces = 0
        Me.tjnumDepLife_3.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjnumDepLife_3.Location = New System.Drawing.Point(390, 135)
        Me.tjnumDepLife_3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjnumDepLife_3.Maximum = 0R
        Me.tjnumDepLife_3.MaxLength = 32767
        Me.tjnumDepLife_3.Minimum = 0R
        Me.tjnumDepLife_3.Name = "tjnumDepLife_3"
        Me.tjnumDepLife_3.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjnumDepLife_3.ReadOnly = False
        Me.tjnumDepLife_3.Size = New System.Drawing.Size(30, 22)
        Me.tjnumDepLife_3.TabIndex = 34
        Me.tjnumDepLife_3.Tag = "ASSET_LIFE_C"
        Me.tjnumDepLife_3.Value = CType(resources.GetObject("tjnumDepLife_3.Value"), Object)
        Me.tjnumDepLife_3.Visible = False
        '
        'tjcboDepMethod_2
        '
        Me.tjcboDepMethod_2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboDepMethod_2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboDepMethod_2.ComboType = LanriTra.ucTJCombo.ComboTypes.COMBO_DEP_METHOD
        Me.tjcboDepMethod_2.ComboUsage = LanriTra.ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboDepMethod_2.DataBinding = ""
        Me.tjcboDepMethod_2.DelayValidation = False
        Me.tjcboDepMethod_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboDepMethod_2.Location = New System.Drawing.Point(170, 110)
        Me.tjcboDepMethod_2.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboDepMethod_2.MaxLength = 1
        Me.tjcboDepMethod_2.Name = "tjcboDepMethod_2"
        Me.tjcboDepMethod_2.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboDepMethod_2.ReadOnly = False
        Me.tjcboDepMethod_2.Size = New System.Drawing.Size(50, 22)
        Me.tjcboDepMethod_2.TabIndex = 28
        Me.tjcboDepMethod_2.Tag = "DEP_METHOD_B"
        Me.tjcboDepMethod_2.TJLabelControl = Me.tjlblDepMethod_2
        Me.tjcboDepMethod_2.ValueIsHidden = False
        Me.tjcboDepMethod_2.ValueIsNumeric = True
        Me.tjcboDepMethod_2.Visible = False
        '
        'c1tabDataPage_2
        '
        Me.c1tabDataPage_2.Controls.Add(Me.pnlData_2)
        Me.c1tabDataPage_2.Location = New System.Drawing.Point(0, 29)
        Me.c1tabDataPage_2.Name = "c1tabDataPage_2"
        Me.c1tabDataPage_2.Size = New System.Drawing.Size(1065, 321)
        Me.c1tabDataPage_2.TabBackColor = System.Drawing.SystemColors.Control
        Me.c1tabDataPage_2.TabForeColor = System.Drawing.SystemColors.ControlText
        Me.c1tabDataPage_2.TabIndex = 1
        Me.c1tabDataPage_2.TabStop = False
        Me.c1tabDataPage_2.Text = "Additional Data"
        '
        'pnlData_2
        '
        Me.pnlData_2.BackColor = System.Drawing.SystemColors.Control
        Me.pnlData_2.Controls.Add(Me.linData_50)
        Me.pnlData_2.Controls.Add(Me.tjlblRelatedAsset_1)
        Me.pnlData_2.Controls.Add(Me.tjlblRelatedAsset_2)
        Me.pnlData_2.Controls.Add(Me.tjtxtRelatedAsset_2)
        Me.pnlData_2.Controls.Add(Me.tjcboRelatedLedger_2)
        Me.pnlData_2.Controls.Add(Me.tjtxtRelatedAsset_1)
        Me.pnlData_2.Controls.Add(Me.tjcboRelatedLedger_1)
        Me.pnlData_2.Controls.Add(Me.lblRelatedAsset_2)
        Me.pnlData_2.Controls.Add(Me.lblRelatedAsset_1)
        Me.pnlData_2.Controls.Add(Me.tjnumAssessment)
        Me.pnlData_2.Controls.Add(Me.tjnumInsurance)
        Me.pnlData_2.Controls.Add(Me.tjnumReplacement)
        Me.pnlData_2.Controls.Add(Me.tjnumDisposal)
        Me.pnlData_2.Controls.Add(Me.tjdatAssessment)
        Me.pnlData_2.Controls.Add(Me.tjdatRevalued)
        Me.pnlData_2.Controls.Add(Me.tjdatChanged)
        Me.pnlData_2.Controls.Add(Me.tjdatDisposal)
        Me.pnlData_2.Controls.Add(Me.tjtxtReference)
        Me.pnlData_2.Controls.Add(Me.tjtxtVoucher)
        Me.pnlData_2.Controls.Add(Me.tjtxtDisposal)
        Me.pnlData_2.Controls.Add(Me.tjcboVoucher)
        Me.pnlData_2.Controls.Add(Me.lblDate)
        Me.pnlData_2.Controls.Add(Me.lblReference)
        Me.pnlData_2.Controls.Add(Me.lblVoucher)
        Me.pnlData_2.Controls.Add(Me.lblProceeds)
        Me.pnlData_2.Controls.Add(Me.lblDisposalMethod)
        Me.pnlData_2.Controls.Add(Me.lblAssessmentDate)
        Me.pnlData_2.Controls.Add(Me.lblRevaluationDate)
        Me.pnlData_2.Controls.Add(Me.lblDepreciationChanged)
        Me.pnlData_2.Controls.Add(Me.lblAssessmentValue)
        Me.pnlData_2.Controls.Add(Me.lblInsuranceValue)
        Me.pnlData_2.Controls.Add(Me.lblReplacementCost)
        Me.pnlData_2.Controls.Add(Me.linData_40)
        Me.pnlData_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlData_2.Location = New System.Drawing.Point(0, 0)
        Me.pnlData_2.Name = "pnlData_2"
        Me.pnlData_2.Size = New System.Drawing.Size(1065, 321)
        Me.pnlData_2.TabIndex = 32
        '
        'linData_50
        '
        Me.linData_50.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.linData_50.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.linData_50.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.linData_50.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.linData_50.FlatLineSize = 1
        Me.linData_50.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.linData_50.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.STYLE_ETCHED_HOR
        Me.linData_50.Location = New System.Drawing.Point(0, 80)
        Me.linData_50.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.linData_50.Name = "linData_50"
        Me.linData_50.Size = New System.Drawing.Size(1070, 1)
        Me.linData_50.TabIndex = 1073
        Me.linData_50.TabStop = False
        '
        'tjlblRelatedAsset_1
        '
        Me.tjlblRelatedAsset_1.FontSize = 9.75!
        Me.tjlblRelatedAsset_1.Literal = ""
        Me.tjlblRelatedAsset_1.Location = New System.Drawing.Point(345, 16)
        Me.tjlblRelatedAsset_1.Margin = New System.Windows.Forms.Padding(3, 27, 3, 27)
        Me.tjlblRelatedAsset_1.Name = "tjlblRelatedAsset_1"
        Me.tjlblRelatedAsset_1.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblRelatedAsset_1.Size = New System.Drawing.Size(395, 18)
        Me.tjlblRelatedAsset_1.TabIndex = 1072
        Me.tjlblRelatedAsset_1.TabStop = False
        Me.tjlblRelatedAsset_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'tjlblRelatedAsset_2
        '
        Me.tjlblRelatedAsset_2.FontSize = 9.75!
        Me.tjlblRelatedAsset_2.Literal = ""
        Me.tjlblRelatedAsset_2.Location = New System.Drawing.Point(345, 46)
        Me.tjlblRelatedAsset_2.Margin = New System.Windows.Forms.Padding(3, 35, 3, 35)
        Me.tjlblRelatedAsset_2.Name = "tjlblRelatedAsset_2"
        Me.tjlblRelatedAsset_2.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblRelatedAsset_2.Size = New System.Drawing.Size(395, 18)
        Me.tjlblRelatedAsset_2.TabIndex = 1071
        Me.tjlblRelatedAsset_2.TabStop = False
        Me.tjlblRelatedAsset_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'tjtxtRelatedAsset_2
        '
        Me.tjtxtRelatedAsset_2.AcceptsReturn = False
        Me.tjtxtRelatedAsset_2.AllowPopup = False
        Me.tjtxtRelatedAsset_2.AllowSpaces = False
        Me.tjtxtRelatedAsset_2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtRelatedAsset_2.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tjtxtRelatedAsset_2.DataBinding = ""
        Me.tjtxtRelatedAsset_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtRelatedAsset_2.IsAssetNo = False
        Me.tjtxtRelatedAsset_2.Location = New System.Drawing.Point(240, 45)
        Me.tjtxtRelatedAsset_2.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtRelatedAsset_2.MaxLength = 9
        Me.tjtxtRelatedAsset_2.Name = "tjtxtRelatedAsset_2"
        Me.tjtxtRelatedAsset_2.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtRelatedAsset_2.ReadOnly = False
        Me.tjtxtRelatedAsset_2.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtRelatedAsset_2.Size = New System.Drawing.Size(90, 22)
        Me.tjtxtRelatedAsset_2.TabIndex = 34
        Me.tjtxtRelatedAsset_2.Tag = "RELATED_ASSET_2"
        Me.tjtxtRelatedAsset_2.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.SEARCH_FIXED_ASSET_CODE9
        Me.tjtxtRelatedAsset_2.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtRelatedAsset_2.TJLabelControl = Me.tjlblRelatedAsset_2
        Me.tjtxtRelatedAsset_2.ValueIsNumeric = False
        '
        'tjcboRelatedLedger_2
        '
        Me.tjcboRelatedLedger_2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboRelatedLedger_2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboRelatedLedger_2.ComboType = LanriTra.ucTJCombo.ComboTypes.COMBO_ASSET_LEDGER
        Me.tjcboRelatedLedger_2.ComboUsage = LanriTra.ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboRelatedLedger_2.DataBinding = ""
        Me.tjcboRelatedLedger_2.DelayValidation = False
        Me.tjcboRelatedLedger_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboRelatedLedger_2.Location = New System.Drawing.Point(170, 45)
        Me.tjcboRelatedLedger_2.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboRelatedLedger_2.MaxLength = 3
        Me.tjcboRelatedLedger_2.Name = "tjcboRelatedLedger_2"
        Me.tjcboRelatedLedger_2.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboRelatedLedger_2.ReadOnly = False
        Me.tjcboRelatedLedger_2.Size = New System.Drawing.Size(60, 22)
        Me.tjcboRelatedLedger_2.TabIndex = 33
        Me.tjcboRelatedLedger_2.Tag = ""
        Me.tjcboRelatedLedger_2.TJLabelControl = Nothing
        Me.tjcboRelatedLedger_2.ValueIsHidden = False
        Me.tjcboRelatedLedger_2.ValueIsNumeric = True
        '
        'tjtxtRelatedAsset_1
        '
        Me.tjtxtRelatedAsset_1.AcceptsReturn = False
        Me.tjtxtRelatedAsset_1.AllowPopup = False
        Me.tjtxtRelatedAsset_1.AllowSpaces = False
        Me.tjtxtRelatedAsset_1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtRelatedAsset_1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tjtxtRelatedAsset_1.DataBinding = ""
        Me.tjtxtRelatedAsset_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtRelatedAsset_1.IsAssetNo = False
        Me.tjtxtRelatedAsset_1.Location = New System.Drawing.Point(240, 15)
        Me.tjtxtRelatedAsset_1.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtRelatedAsset_1.MaxLength = 9
        Me.tjtxtRelatedAsset_1.Name = "tjtxtRelatedAsset_1"
        Me.tjtxtRelatedAsset_1.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtRelatedAsset_1.ReadOnly = False
        Me.tjtxtRelatedAsset_1.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtRelatedAsset_1.Size = New System.Drawing.Size(90, 22)
        Me.tjtxtRelatedAsset_1.TabIndex = 32
        Me.tjtxtRelatedAsset_1.Tag = "RELATED_ASSET_1"
        Me.tjtxtRelatedAsset_1.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.SEARCH_FIXED_ASSET_CODE9
        Me.tjtxtRelatedAsset_1.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtRelatedAsset_1.TJLabelControl = Me.tjlblRelatedAsset_1
        Me.tjtxtRelatedAsset_1.ValueIsNumeric = False
        '
        'tjcboRelatedLedger_1
        '
        Me.tjcboRelatedLedger_1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboRelatedLedger_1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboRelatedLedger_1.ComboType = LanriTra.ucTJCombo.ComboTypes.COMBO_ASSET_LEDGER
        Me.tjcboRelatedLedger_1.ComboUsage = LanriTra.ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboRelatedLedger_1.DataBinding = ""
        Me.tjcboRelatedLedger_1.DelayValidation = False
        Me.tjcboRelatedLedger_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboRelatedLedger_1.Location = New System.Drawing.Point(170, 15)
        Me.tjcboRelatedLedger_1.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboRelatedLedger_1.MaxLength = 3
        Me.tjcboRelatedLedger_1.Name = "tjcboRelatedLedger_1"
        Me.tjcboRelatedLedger_1.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboRelatedLedger_1.ReadOnly = False
        Me.tjcboRelatedLedger_1.Size = New System.Drawing.Size(60, 22)
        Me.tjcboRelatedLedger_1.TabIndex = 31
        Me.tjcboRelatedLedger_1.Tag = ""
        Me.tjcboRelatedLedger_1.TJLabelControl = Nothing
        Me.tjcboRelatedLedger_1.ValueIsHidden = False
        Me.tjcboRelatedLedger_1.ValueIsNumeric = True
        '
        'lblRelatedAsset_2
        '
        Me.lblRelatedAsset_2.AutoSize = True
        Me.lblRelatedAsset_2.Location = New System.Drawing.Point(10, 47)
        Me.lblRelatedAsset_2.Name = "lblRelatedAsset_2"
        Me.lblRelatedAsset_2.Size = New System.Drawing.Size(101, 17)
        Me.lblRelatedAsset_2.TabIndex = 33
        Me.lblRelatedAsset_2.Tag = "litRelatedAsset2"
        Me.lblRelatedAsset_2.Text = "Related Asset 2:"
        '
        'lblRelatedAsset_1
        '
        Me.lblRelatedAsset_1.AutoSize = True
        Me.lblRelatedAsset_1.Location = New System.Drawing.Point(10, 17)
        Me.lblRelatedAsset_1.Name = "lblRelatedAsset_1"
        Me.lblRelatedAsset_1.Size = New System.Drawing.Size(101, 17)
        Me.lblRelatedAsset_1.TabIndex = 31
        Me.lblRelatedAsset_1.Tag = "litRelatedAsset1"
        Me.lblRelatedAsset_1.Text = "Related Asset 1:"
        '
        'tjnumAssessment
        '
        Me.tjnumAssessment.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjnumAssessment.CustomFormat = "##########0.00"
        Me.tjnumAssessment.DataBinding = CType(resources.GetObject("tjnumAssessment.DataBinding"), Object)
        Me.tjnumAssessment.DataLength = 13
        Me.tjnumAssessment.DataType = GetType(Decimal)
        Me.tjnumAssessment.DecimalPlaces = 2
        Me.tjnumAssessment.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjnumAssessment.Location = New System.Drawing.Point(170, 155)
        Me.tjnumAssessment.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjnumAssessment.Maximum = 0R
        Me.tjnumAssessment.MaxLength = 32767
        Me.tjnumAssessment.Minimum = 0R
        Me.tjnumAssessment.Name = "tjnumAssessment"
        Me.tjnumAssessment.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjnumAssessment.ReadOnly = False
        Me.tjnumAssessment.Size = New System.Drawing.Size(140, 22)
        Me.tjnumAssessment.TabIndex = 39
        Me.tjnumAssessment.Tag = "ASSESSMENT_VALUE"
        Me.tjnumAssessment.Value = CType(resources.GetObject("tjnumAssessment.Value"), Object)
        '
        'tjnumInsurance
        '
        Me.tjnumInsurance.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjnumInsurance.CustomFormat = "##########0.00"
        Me.tjnumInsurance.DataBinding = CType(resources.GetObject("tjnumInsurance.DataBinding"), Object)
        Me.tjnumInsurance.DataLength = 13
        Me.tjnumInsurance.DataType = GetType(Decimal)
        Me.tjnumInsurance.DecimalPlaces = 2
        Me.tjnumInsurance.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjnumInsurance.Location = New System.Drawing.Point(170, 125)
        Me.tjnumInsurance.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjnumInsurance.Maximum = 0R
        Me.tjnumInsurance.MaxLength = 32767
        Me.tjnumInsurance.Minimum = 0R
        Me.tjnumInsurance.Name = "tjnumInsurance"
        Me.tjnumInsurance.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjnumInsurance.ReadOnly = False
        Me.tjnumInsurance.Size = New System.Drawing.Size(140, 22)
        Me.tjnumInsurance.TabIndex = 37
        Me.tjnumInsurance.Tag = "INSURANCE_VALUE"
        Me.tjnumInsurance.Value = CType(resources.GetObject("tjnumInsurance.Value"), Object)
        '
        'tjnumReplacement
        '
        Me.tjnumReplacement.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjnumReplacement.CustomFormat = "##########0.00"
        Me.tjnumReplacement.DataBinding = CType(resources.GetObject("tjnumReplacement.DataBinding"), Object)
        Me.tjnumReplacement.DataLength = 13
        Me.tjnumReplacement.DataType = GetType(Decimal)
        Me.tjnumReplacement.DecimalPlaces = 2
        Me.tjnumReplacement.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjnumReplacement.Location = New System.Drawing.Point(170, 95)
        Me.tjnumReplacement.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjnumReplacement.Maximum = 0R
        Me.tjnumReplacement.MaxLength = 32767
        Me.tjnumReplacement.Minimum = 0R
        Me.tjnumReplacement.Name = "tjnumReplacement"
        Me.tjnumReplacement.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjnumReplacement.ReadOnly = False
        Me.tjnumReplacement.Size = New System.Drawing.Size(140, 22)
        Me.tjnumReplacement.TabIndex = 35
        Me.tjnumReplacement.Tag = "REPLACEMENT_COST"
        Me.tjnumReplacement.Value = CType(resources.GetObject("tjnumReplacement.Value"), Object)
        '
        'tjnumDisposal
        '
        Me.tjnumDisposal.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjnumDisposal.CustomFormat = "##########0.00"
        Me.tjnumDisposal.DataBinding = CType(resources.GetObject("tjnumDisposal.DataBinding"), Object)
        Me.tjnumDisposal.DataLength = 13
        Me.tjnumDisposal.DataType = GetType(Decimal)
        Me.tjnumDisposal.DecimalPlaces = 2
        Me.tjnumDisposal.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjnumDisposal.Location = New System.Drawing.Point(170, 235)
        Me.tjnumDisposal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjnumDisposal.Maximum = 0R
        Me.tjnumDisposal.MaxLength = 32767
        Me.tjnumDisposal.Minimum = 0R
        Me.tjnumDisposal.Name = "tjnumDisposal"
        Me.tjnumDisposal.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjnumDisposal.ReadOnly = False
        Me.tjnumDisposal.Size = New System.Drawing.Size(140, 22)
        Me.tjnumDisposal.TabIndex = 45
        Me.tjnumDisposal.Tag = "DISPOSAL_AMOUNT"
        Me.tjnumDisposal.Value = CType(resources.GetObject("tjnumDisposal.Value"), Object)
        '
        'tjdatAssessment
        '
        Me.tjdatAssessment.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjdatAssessment.DataBinding = CType(resources.GetObject("tjdatAssessment.DataBinding"), Object)
        Me.tjdatAssessment.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjdatAssessment.IncludeCentury = True
        Me.tjdatAssessment.Location = New System.Drawing.Point(640, 155)
        Me.tjdatAssessment.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjdatAssessment.Name = "tjdatAssessment"
        Me.tjdatAssessment.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjdatAssessment.ReadOnly = False
        Me.tjdatAssessment.Size = New System.Drawing.Size(100, 22)
        Me.tjdatAssessment.TabIndex = 40
        Me.tjdatAssessment.Tag = "ASSESSMENT_DATE"
        Me.tjdatAssessment.Value = CType(resources.GetObject("tjdatAssessment.Value"), Object)
        '
        'tjdatRevalued
        '
        Me.tjdatRevalued.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjdatRevalued.DataBinding = CType(resources.GetObject("tjdatRevalued.DataBinding"), Object)
        Me.tjdatRevalued.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjdatRevalued.IncludeCentury = True
        Me.tjdatRevalued.Location = New System.Drawing.Point(640, 125)
        Me.tjdatRevalued.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjdatRevalued.Name = "tjdatRevalued"
        Me.tjdatRevalued.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjdatRevalued.ReadOnly = False
        Me.tjdatRevalued.Size = New System.Drawing.Size(100, 22)
        Me.tjdatRevalued.TabIndex = 38
        Me.tjdatRevalued.Tag = "DATE_REVALUED"
        Me.tjdatRevalued.Value = CType(resources.GetObject("tjdatRevalued.Value"), Object)
        '
        'tjdatChanged
        '
        Me.tjdatChanged.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjdatChanged.DataBinding = CType(resources.GetObject("tjdatChanged.DataBinding"), Object)
        Me.tjdatChanged.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjdatChanged.IncludeCentury = True
        Me.tjdatChanged.Location = New System.Drawing.Point(640, 95)
        Me.tjdatChanged.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjdatChanged.Name = "tjdatChanged"
        Me.tjdatChanged.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjdatChanged.ReadOnly = False
        Me.tjdatChanged.Size = New System.Drawing.Size(100, 22)
        Me.tjdatChanged.TabIndex = 36
        Me.tjdatChanged.Tag = "DATE_METHOD_CHGD"
        Me.tjdatChanged.Value = CType(resources.GetObject("tjdatChanged.Value"), Object)
        '
        'tjdatDisposal
        '
        Me.tjdatDisposal.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjdatDisposal.DataBinding = CType(resources.GetObject("tjdatDisposal.DataBinding"), Object)
        Me.tjdatDisposal.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjdatDisposal.IncludeCentury = True
        Me.tjdatDisposal.Location = New System.Drawing.Point(639, 205)
        Me.tjdatDisposal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjdatDisposal.Name = "tjdatDisposal"
        Me.tjdatDisposal.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjdatDisposal.ReadOnly = False
        Me.tjdatDisposal.Size = New System.Drawing.Size(100, 22)
        Me.tjdatDisposal.TabIndex = 44
        Me.tjdatDisposal.Tag = "DISPOSAL_DATE"
        Me.tjdatDisposal.Value = CType(resources.GetObject("tjdatDisposal.Value"), Object)
        '
        'tjtxtReference
        '
        Me.tjtxtReference.AcceptsReturn = False
        Me.tjtxtReference.AllowPopup = False
        Me.tjtxtReference.AllowSpaces = False
        Me.tjtxtReference.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtReference.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtReference.DataBinding = ""
        Me.tjtxtReference.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtReference.IsAssetNo = False
        Me.tjtxtReference.Location = New System.Drawing.Point(465, 235)
        Me.tjtxtReference.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtReference.MaxLength = 12
        Me.tjtxtReference.Name = "tjtxtReference"
        Me.tjtxtReference.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtReference.ReadOnly = False
        Me.tjtxtReference.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtReference.Size = New System.Drawing.Size(177, 22)
        Me.tjtxtReference.TabIndex = 46
        Me.tjtxtReference.Tag = "DISPOSAL_REF"
        Me.tjtxtReference.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtReference.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtReference.TJLabelControl = Nothing
        Me.tjtxtReference.ValueIsNumeric = False
        '
        'tjtxtVoucher
        '
        Me.tjtxtVoucher.AcceptsReturn = False
        Me.tjtxtVoucher.AllowPopup = False
        Me.tjtxtVoucher.AllowSpaces = False
        Me.tjtxtVoucher.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtVoucher.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtVoucher.DataBinding = ""
        Me.tjtxtVoucher.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtVoucher.IsAssetNo = False
        Me.tjtxtVoucher.Location = New System.Drawing.Point(515, 205)
        Me.tjtxtVoucher.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtVoucher.MaxLength = 6
        Me.tjtxtVoucher.Name = "tjtxtVoucher"
        Me.tjtxtVoucher.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtVoucher.ReadOnly = False
        Me.tjtxtVoucher.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtVoucher.Size = New System.Drawing.Size(60, 22)
        Me.tjtxtVoucher.TabIndex = 43
        Me.tjtxtVoucher.Tag = ""
        Me.tjtxtVoucher.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_NUMERIC
        Me.tjtxtVoucher.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtVoucher.TJLabelControl = Nothing
        Me.tjtxtVoucher.ValueIsNumeric = False
        '
        'tjtxtDisposal
        '
        Me.tjtxtDisposal.AcceptsReturn = False
        Me.tjtxtDisposal.AllowPopup = False
        Me.tjtxtDisposal.AllowSpaces = True
        Me.tjtxtDisposal.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtDisposal.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtDisposal.DataBinding = ""
        Me.tjtxtDisposal.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtDisposal.IsAssetNo = False
        Me.tjtxtDisposal.Location = New System.Drawing.Point(170, 205)
        Me.tjtxtDisposal.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtDisposal.MaxLength = 1
        Me.tjtxtDisposal.Name = "tjtxtDisposal"
        Me.tjtxtDisposal.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtDisposal.ReadOnly = False
        Me.tjtxtDisposal.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtDisposal.Size = New System.Drawing.Size(24, 22)
        Me.tjtxtDisposal.TabIndex = 41
        Me.tjtxtDisposal.Tag = "DISPOSAL_METHOD"
        Me.tjtxtDisposal.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_NUMERIC
        Me.tjtxtDisposal.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtDisposal.TJLabelControl = Nothing
        Me.tjtxtDisposal.ValueIsNumeric = True
        '
        'tjcboVoucher
        '
        Me.tjcboVoucher.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboVoucher.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboVoucher.ComboType = LanriTra.ucTJCombo.ComboTypes.COMBO_VOUCHER
        Me.tjcboVoucher.ComboUsage = LanriTra.ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboVoucher.DataBinding = ""
        Me.tjcboVoucher.DelayValidation = False
        Me.tjcboVoucher.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboVoucher.Location = New System.Drawing.Point(465, 205)
        Me.tjcboVoucher.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboVoucher.MaxLength = 2
        Me.tjcboVoucher.Name = "tjcboVoucher"
        Me.tjcboVoucher.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboVoucher.ReadOnly = False
        Me.tjcboVoucher.Size = New System.Drawing.Size(45, 22)
        Me.tjcboVoucher.TabIndex = 42
        Me.tjcboVoucher.Tag = "DISPOSAL_VOUCHER"
        Me.tjcboVoucher.TJLabelControl = Nothing
        Me.tjcboVoucher.ValueIsHidden = False
        Me.tjcboVoucher.ValueIsNumeric = False
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.Location = New System.Drawing.Point(585, 207)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(38, 17)
        Me.lblDate.TabIndex = 44
        Me.lblDate.Tag = "litDate"
        Me.lblDate.Text = "Date:"
        '
        'lblReference
        '
        Me.lblReference.AutoSize = True
        Me.lblReference.Location = New System.Drawing.Point(390, 237)
        Me.lblReference.Name = "lblReference"
        Me.lblReference.Size = New System.Drawing.Size(69, 17)
        Me.lblReference.TabIndex = 46
        Me.lblReference.Tag = "litReference"
        Me.lblReference.Text = "Reference:"
        '
        'lblVoucher
        '
        Me.lblVoucher.AutoSize = True
        Me.lblVoucher.Location = New System.Drawing.Point(390, 207)
        Me.lblVoucher.Name = "lblVoucher"
        Me.lblVoucher.Size = New System.Drawing.Size(58, 17)
        Me.lblVoucher.TabIndex = 42
        Me.lblVoucher.Tag = "litVoucher"
        Me.lblVoucher.Text = "Voucher:"
        '
        'lblProceeds
        '
        Me.lblProceeds.AutoSize = True
        Me.lblProceeds.Location = New System.Drawing.Point(10, 237)
        Me.lblProceeds.Name = "lblProceeds"
        Me.lblProceeds.Size = New System.Drawing.Size(65, 17)
        Me.lblProceeds.TabIndex = 45
        Me.lblProceeds.Tag = "litProceeds"
        Me.lblProceeds.Text = "Proceeds:"
        '
        'lblDisposalMethod
        '
        Me.lblDisposalMethod.AutoSize = True
        Me.lblDisposalMethod.Location = New System.Drawing.Point(10, 207)
        Me.lblDisposalMethod.Name = "lblDisposalMethod"
        Me.lblDisposalMethod.Size = New System.Drawing.Size(111, 17)
        Me.lblDisposalMethod.TabIndex = 41
        Me.lblDisposalMethod.Tag = "litDisposalMethod"
        Me.lblDisposalMethod.Text = "Disposal Method:"
        '
        'lblAssessmentDate
        '
        Me.lblAssessmentDate.AutoSize = True
        Me.lblAssessmentDate.Location = New System.Drawing.Point(390, 157)
        Me.lblAssessmentDate.Name = "lblAssessmentDate"
        Me.lblAssessmentDate.Size = New System.Drawing.Size(110, 17)
        Me.lblAssessmentDate.TabIndex = 40
        Me.lblAssessmentDate.Tag = "litAssessmentDate"
        Me.lblAssessmentDate.Text = "Assessment Date:"
        '
        'lblRevaluationDate
        '
        Me.lblRevaluationDate.AutoSize = True
        Me.lblRevaluationDate.Location = New System.Drawing.Point(390, 127)
        Me.lblRevaluationDate.Name = "lblRevaluationDate"
        Me.lblRevaluationDate.Size = New System.Drawing.Size(109, 17)
        Me.lblRevaluationDate.TabIndex = 38
        Me.lblRevaluationDate.Tag = "litRevaluationDate"
        Me.lblRevaluationDate.Text = "Revaluation Date:"
        '
        'lblDepreciationChanged
        '
        Me.lblDepreciationChanged.AutoSize = True
        Me.lblDepreciationChanged.Location = New System.Drawing.Point(390, 97)
        Me.lblDepreciationChanged.Name = "lblDepreciationChanged"
        Me.lblDepreciationChanged.Size = New System.Drawing.Size(141, 17)
        Me.lblDepreciationChanged.TabIndex = 36
        Me.lblDepreciationChanged.Tag = "litDepreciationChanged"
        Me.lblDepreciationChanged.Text = "Depreciation Changed:"
        '
        'lblAssessmentValue
        '
        Me.lblAssessmentValue.AutoSize = True
        Me.lblAssessmentValue.Location = New System.Drawing.Point(10, 157)
        Me.lblAssessmentValue.Name = "lblAssessmentValue"
        Me.lblAssessmentValue.Size = New System.Drawing.Size(114, 17)
        Me.lblAssessmentValue.TabIndex = 39
        Me.lblAssessmentValue.Tag = "litAssessmentValue"
        Me.lblAssessmentValue.Text = "Assessment Value:"
        '
        'lblInsuranceValue
        '
        Me.lblInsuranceValue.AutoSize = True
        Me.lblInsuranceValue.Location = New System.Drawing.Point(10, 127)
        Me.lblInsuranceValue.Name = "lblInsuranceValue"
        Me.lblInsuranceValue.Size = New System.Drawing.Size(101, 17)
        Me.lblInsuranceValue.TabIndex = 37
        Me.lblInsuranceValue.Tag = "litInsuranceValue"
        Me.lblInsuranceValue.Text = "Insurance Value:"
        '
        'lblReplacementCost
        '
        Me.lblReplacementCost.AutoSize = True
        Me.lblReplacementCost.Location = New System.Drawing.Point(10, 97)
        Me.lblReplacementCost.Name = "lblReplacementCost"
        Me.lblReplacementCost.Size = New System.Drawing.Size(116, 17)
        Me.lblReplacementCost.TabIndex = 35
        Me.lblReplacementCost.Tag = "litReplacementCost"
        Me.lblReplacementCost.Text = "Replacement Cost:"
        '
        'linData_40
        '
        Me.linData_40.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.linData_40.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.linData_40.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.linData_40.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.linData_40.FlatLineSize = 1
        Me.linData_40.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.linData_40.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.STYLE_ETCHED_HOR
        Me.linData_40.Location = New System.Drawing.Point(0, 190)
        Me.linData_40.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.linData_40.Name = "linData_40"
        Me.linData_40.Size = New System.Drawing.Size(1070, 1)
        Me.linData_40.TabIndex = 108
        Me.linData_40.TabStop = False
        '
        'c1tabDataPage_3
        '
        Me.c1tabDataPage_3.Controls.Add(Me.pnlData_3)
        Me.c1tabDataPage_3.Location = New System.Drawing.Point(0, 29)
        Me.c1tabDataPage_3.Name = "c1tabDataPage_3"
        Me.c1tabDataPage_3.Size = New System.Drawing.Size(1065, 321)
        Me.c1tabDataPage_3.TabBackColor = System.Drawing.SystemColors.Control
        Me.c1tabDataPage_3.TabForeColor = System.Drawing.SystemColors.ControlText
        Me.c1tabDataPage_3.TabIndex = 2
        Me.c1tabDataPage_3.TabStop = False
        Me.c1tabDataPage_3.Text = "Asset Ledger Extra Data"
        '
        'pnlData_3
        '
        Me.pnlData_3.BackColor = System.Drawing.SystemColors.Control
        Me.pnlData_3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlData_3.Location = New System.Drawing.Point(0, 0)
        Me.pnlData_3.Name = "pnlData_3"
        Me.pnlData_3.Size = New System.Drawing.Size(1065, 321)
        Me.pnlData_3.TabIndex = 62
        '
        'pnlData
        '
        Me.pnlData.BackColor = System.Drawing.SystemColors.Control
        Me.pnlData.Controls.Add(Me.c1tabData)
        Me.pnlData.Controls.Add(Me.pnlData_0)
        Me.pnlData.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlData.Location = New System.Drawing.Point(0, 0)
        Me.pnlData.Name = "pnlData"
        Me.pnlData.Size = New System.Drawing.Size(1065, 555)
        Me.pnlData.TabIndex = 0
        '
        'ucFMAFAMaster
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Controls.Add(Me.pnlData)
        Me.Controls.Add(Me.pnlBottom)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "ucFMAFAMaster"
        Me.Size = New System.Drawing.Size(1065, 630)
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlData_0.ResumeLayout(False)
        Me.pnlData_0.PerformLayout()
        CType(Me.c1tabData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.c1tabData.ResumeLayout(False)
        Me.c1tabDataPage_1.ResumeLayout(False)
        Me.pnlData_1.ResumeLayout(False)
        Me.pnlData_1.PerformLayout()
        Me.c1tabDataPage_2.ResumeLayout(False)
        Me.pnlData_2.ResumeLayout(False)
        Me.pnlData_2.PerformLayout()
        Me.c1tabDataPage_3.ResumeLayout(False)
        Me.pnlData.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
