<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFennofenBuyerDetails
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFennofenBuyerDetails))
        Me.linData = New TJUI1.ucTJContlsLine()
        Me.linButtons = New TJUI1.ucTJContlsLine()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.pnlButtons = New System.Windows.Forms.Panel()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.lblPOLimit = New System.Windows.Forms.Label()
        Me.lblBuysFor = New System.Windows.Forms.Label()
        Me.lblFMAUser = New System.Windows.Forms.Label()
        Me.pnlData = New System.Windows.Forms.Panel()
        Me.tjlblFMAUser = New ucTJLabel()
        Me.tjlblCostCentre = New ucTJLabel()
        Me.tjlblSACode = New ucTJLabel()
        Me.lblAuthoriser = New System.Windows.Forms.Label()
        Me.tjcboAuthoriser = New ucTJCombo()
        Me.tjnoPOLimit = New ucTJNumeric()
        Me.lblSACode = New System.Windows.Forms.Label()
        Me.tjcboSACode = New ucTJCombo()
        Me.lblCostCentre = New System.Windows.Forms.Label()
        Me.tjcboCostCentre = New ucTJCombo()
        Me.tjcboLocations = New ucTJCombo()
        Me.tjcboFMAUsers = New ucTJCombo()
        Me.pnlData2 = New System.Windows.Forms.Panel()
        Me.tjtxtEmail = New ucTJTextBox()
        Me.tjtxtMobile = New ucTJTextBox()
        Me.tjtxtExtension = New ucTJTextBox()
        Me.tjtxtPhone = New ucTJTextBox()
        Me.tjtxtName = New ucTJTextBox()
        Me.lblEmail = New System.Windows.Forms.Label()
        Me.lblMobile = New System.Windows.Forms.Label()
        Me.lblExtension = New System.Windows.Forms.Label()
        Me.lblPhone = New System.Windows.Forms.Label()
        Me.lblName = New System.Windows.Forms.Label()
        Me.pnlButtons.SuspendLayout()
        Me.pnlData.SuspendLayout()
        Me.pnlData2.SuspendLayout()
        Me.SuspendLayout()
        '
        'linData
        '
        Me.linData.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.linData.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.linData.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.linData.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.linData.FlatLineSize = 1
        Me.linData.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.linData.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.Framed
        Me.linData.Location = New System.Drawing.Point(0, 194)
        Me.linData.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.linData.Name = "linData"
        Me.linData.Size = New System.Drawing.Size(424, 1)
        Me.linData.TabIndex = 1064
        Me.linData.TabStop = False
        '
        'linButtons
        '
        Me.linButtons.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.linButtons.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.linButtons.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.linButtons.Dock = System.Windows.Forms.DockStyle.Top
        Me.linButtons.FlatLineSize = 1
        Me.linButtons.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.linButtons.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.Framed
        Me.linButtons.Location = New System.Drawing.Point(0, 0)
        Me.linButtons.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.linButtons.Name = "linButtons"
        Me.linButtons.Size = New System.Drawing.Size(424, 1)
        Me.linButtons.TabIndex = 1046
        Me.linButtons.TabStop = False
        '
        'btnCancel
        '
        Me.btnCancel.AccessibleDescription = "cmdCancel"
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancel.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancel.Location = New System.Drawing.Point(330, 10)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancel.Size = New System.Drawing.Size(80, 26)
        Me.btnCancel.TabIndex = 13
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'pnlButtons
        '
        Me.pnlButtons.Controls.Add(Me.linButtons)
        Me.pnlButtons.Controls.Add(Me.btnCancel)
        Me.pnlButtons.Controls.Add(Me.btnSave)
        Me.pnlButtons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlButtons.Location = New System.Drawing.Point(0, 336)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(424, 45)
        Me.pnlButtons.TabIndex = 11
        '
        'btnSave
        '
        Me.btnSave.AccessibleDescription = "cmdSave"
        Me.btnSave.BackColor = System.Drawing.SystemColors.Control
        Me.btnSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSave.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSave.Location = New System.Drawing.Point(240, 10)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSave.Size = New System.Drawing.Size(80, 26)
        Me.btnSave.TabIndex = 12
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'lblPOLimit
        '
        Me.lblPOLimit.AccessibleDescription = "fennofenAuthorisationLimitShort"
        Me.lblPOLimit.AutoSize = True
        Me.lblPOLimit.Location = New System.Drawing.Point(10, 132)
        Me.lblPOLimit.Name = "lblPOLimit"
        Me.lblPOLimit.Size = New System.Drawing.Size(71, 17)
        Me.lblPOLimit.TabIndex = 1050
        Me.lblPOLimit.Text = "Auth. Limit:"
        '
        'lblBuysFor
        '
        Me.lblBuysFor.AccessibleDescription = "fennofenBuysFor"
        Me.lblBuysFor.AutoSize = True
        Me.lblBuysFor.Location = New System.Drawing.Point(10, 72)
        Me.lblBuysFor.Name = "lblBuysFor"
        Me.lblBuysFor.Size = New System.Drawing.Size(58, 17)
        Me.lblBuysFor.TabIndex = 1049
        Me.lblBuysFor.Text = "Buys for:"
        '
        'lblFMAUser
        '
        Me.lblFMAUser.AccessibleDescription = "fennofenUserFMA"
        Me.lblFMAUser.AutoSize = True
        Me.lblFMAUser.Location = New System.Drawing.Point(10, 12)
        Me.lblFMAUser.Name = "lblFMAUser"
        Me.lblFMAUser.Size = New System.Drawing.Size(68, 17)
        Me.lblFMAUser.TabIndex = 1048
        Me.lblFMAUser.Text = "FMA User:"
        '
        'pnlData
        '
        Me.pnlData.Controls.Add(Me.tjlblFMAUser)
        Me.pnlData.Controls.Add(Me.tjlblCostCentre)
        Me.pnlData.Controls.Add(Me.tjlblSACode)
        Me.pnlData.Controls.Add(Me.lblAuthoriser)
        Me.pnlData.Controls.Add(Me.tjcboAuthoriser)
        Me.pnlData.Controls.Add(Me.tjnoPOLimit)
        Me.pnlData.Controls.Add(Me.lblSACode)
        Me.pnlData.Controls.Add(Me.tjcboSACode)
        Me.pnlData.Controls.Add(Me.lblCostCentre)
        Me.pnlData.Controls.Add(Me.tjcboCostCentre)
        Me.pnlData.Controls.Add(Me.linData)
        Me.pnlData.Controls.Add(Me.tjcboLocations)
        Me.pnlData.Controls.Add(Me.tjcboFMAUsers)
        Me.pnlData.Controls.Add(Me.lblPOLimit)
        Me.pnlData.Controls.Add(Me.lblBuysFor)
        Me.pnlData.Controls.Add(Me.lblFMAUser)
        Me.pnlData.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlData.Location = New System.Drawing.Point(0, 0)
        Me.pnlData.Name = "pnlData"
        Me.pnlData.Size = New System.Drawing.Size(424, 195)
        Me.pnlData.TabIndex = 0
        '
        'tjlblFMAUser
        '
        Me.tjlblFMAUser.FontSize = 9.75!
        Me.tjlblFMAUser.Literal = ""
        Me.tjlblFMAUser.Location = New System.Drawing.Point(220, 12)
        Me.tjlblFMAUser.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.tjlblFMAUser.Name = "tjlblFMAUser"
        Me.tjlblFMAUser.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblFMAUser.Size = New System.Drawing.Size(201, 18)
        Me.tjlblFMAUser.TabIndex = 10002
        Me.tjlblFMAUser.TabStop = False
        Me.tjlblFMAUser.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'tjlblCostCentre
        '
        Me.tjlblCostCentre.FontSize = 9.75!
        Me.tjlblCostCentre.Literal = ""
        Me.tjlblCostCentre.Location = New System.Drawing.Point(220, 42)
        Me.tjlblCostCentre.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tjlblCostCentre.Name = "tjlblCostCentre"
        Me.tjlblCostCentre.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblCostCentre.Size = New System.Drawing.Size(201, 18)
        Me.tjlblCostCentre.TabIndex = 10001
        Me.tjlblCostCentre.TabStop = False
        Me.tjlblCostCentre.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'tjlblSACode
        '
        Me.tjlblSACode.FontSize = 9.75!
        Me.tjlblSACode.Literal = ""
        Me.tjlblSACode.Location = New System.Drawing.Point(170, 102)
        Me.tjlblSACode.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjlblSACode.Name = "tjlblSACode"
        Me.tjlblSACode.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblSACode.Size = New System.Drawing.Size(240, 18)
        Me.tjlblSACode.TabIndex = 10000
        Me.tjlblSACode.TabStop = False
        Me.tjlblSACode.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'lblAuthoriser
        '
        Me.lblAuthoriser.AccessibleDescription = "fennofenAuthoriser"
        Me.lblAuthoriser.AutoSize = True
        Me.lblAuthoriser.Location = New System.Drawing.Point(10, 160)
        Me.lblAuthoriser.Name = "lblAuthoriser"
        Me.lblAuthoriser.Size = New System.Drawing.Size(71, 17)
        Me.lblAuthoriser.TabIndex = 1071
        Me.lblAuthoriser.Text = "Authoriser:"
        '
        'tjcboAuthoriser
        '
        Me.tjcboAuthoriser.AccessibleName = "AUTHORISER"
        Me.tjcboAuthoriser.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboAuthoriser.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.tjcboAuthoriser.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboAuthoriser.ComboType = ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboAuthoriser.ComboUsage = ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboAuthoriser.DataBinding = Nothing
        Me.tjcboAuthoriser.DelayValidation = False
        Me.tjcboAuthoriser.DisplayAdditionalColums = False
        Me.tjcboAuthoriser.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboAuthoriser.Location = New System.Drawing.Point(120, 160)
        Me.tjcboAuthoriser.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboAuthoriser.MaxLength = 0
        Me.tjcboAuthoriser.Name = "tjcboAuthoriser"
        Me.tjcboAuthoriser.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboAuthoriser.ReadOnly = False
        Me.tjcboAuthoriser.Size = New System.Drawing.Size(272, 22)
        Me.tjcboAuthoriser.TabIndex = 5
        Me.tjcboAuthoriser.Tag = ""
        Me.tjcboAuthoriser.TJLabelControl = Nothing
        Me.tjcboAuthoriser.ValueIsHidden = True
        Me.tjcboAuthoriser.ValueIsNumeric = True
        '
        'tjnoPOLimit
        '
        Me.tjnoPOLimit.AccessibleName = "PO_LIMIT"
        Me.tjnoPOLimit.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjnoPOLimit.CustomFormat = "#,###,##0.00"
        Me.tjnoPOLimit.DataBinding = CType(resources.GetObject("tjnoPOLimit.DataBinding"), Object)
        Me.tjnoPOLimit.DataLength = 0
        Me.tjnoPOLimit.DataType = GetType(Decimal)
        Me.tjnoPOLimit.DecimalPlaces = 0
        Me.tjnoPOLimit.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjnoPOLimit.Location = New System.Drawing.Point(120, 130)
        Me.tjnoPOLimit.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjnoPOLimit.Maximum = 0.0R
        Me.tjnoPOLimit.MaxLength = 32767
        Me.tjnoPOLimit.Minimum = 0.0R
        Me.tjnoPOLimit.Name = "tjnoPOLimit"
        Me.tjnoPOLimit.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjnoPOLimit.ReadOnly = False
        Me.tjnoPOLimit.Size = New System.Drawing.Size(90, 22)
        Me.tjnoPOLimit.TabIndex = 4
        Me.tjnoPOLimit.Value = resources.GetObject("tjnoPOLimit.Value")
        '
        'lblSACode
        '
        Me.lblSACode.AccessibleDescription = "fennofenSpecialAuthCategoryShort"
        Me.lblSACode.AutoSize = True
        Me.lblSACode.Location = New System.Drawing.Point(10, 102)
        Me.lblSACode.Name = "lblSACode"
        Me.lblSACode.Size = New System.Drawing.Size(83, 17)
        Me.lblSACode.TabIndex = 1068
        Me.lblSACode.Text = "SA Category:"
        '
        'tjcboSACode
        '
        Me.tjcboSACode.AccessibleName = "SA_CODE"
        Me.tjcboSACode.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboSACode.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.tjcboSACode.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboSACode.ComboType = ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboSACode.ComboUsage = ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboSACode.DataBinding = ""
        Me.tjcboSACode.DelayValidation = False
        Me.tjcboSACode.DisplayAdditionalColums = True
        Me.tjcboSACode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboSACode.Location = New System.Drawing.Point(120, 100)
        Me.tjcboSACode.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboSACode.MaxLength = 0
        Me.tjcboSACode.Name = "tjcboSACode"
        Me.tjcboSACode.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboSACode.ReadOnly = False
        Me.tjcboSACode.Size = New System.Drawing.Size(40, 22)
        Me.tjcboSACode.TabIndex = 3
        Me.tjcboSACode.Tag = ""
        Me.tjcboSACode.TJLabelControl = Me.tjlblSACode
        Me.tjcboSACode.ValueIsHidden = False
        Me.tjcboSACode.ValueIsNumeric = False
        '
        'lblCostCentre
        '
        Me.lblCostCentre.AccessibleDescription = "fennofenCostCentre"
        Me.lblCostCentre.AutoSize = True
        Me.lblCostCentre.Location = New System.Drawing.Point(10, 42)
        Me.lblCostCentre.Name = "lblCostCentre"
        Me.lblCostCentre.Size = New System.Drawing.Size(79, 17)
        Me.lblCostCentre.TabIndex = 1066
        Me.lblCostCentre.Text = "Cost Centre:"
        '
        'tjcboCostCentre
        '
        Me.tjcboCostCentre.AccessibleName = "COST_CENTRE"
        Me.tjcboCostCentre.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboCostCentre.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.tjcboCostCentre.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboCostCentre.ComboType = ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboCostCentre.ComboUsage = ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboCostCentre.DataBinding = ""
        Me.tjcboCostCentre.DelayValidation = False
        Me.tjcboCostCentre.DisplayAdditionalColums = False
        Me.tjcboCostCentre.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboCostCentre.Location = New System.Drawing.Point(120, 40)
        Me.tjcboCostCentre.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboCostCentre.MaxLength = 0
        Me.tjcboCostCentre.Name = "tjcboCostCentre"
        Me.tjcboCostCentre.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboCostCentre.ReadOnly = False
        Me.tjcboCostCentre.Size = New System.Drawing.Size(90, 22)
        Me.tjcboCostCentre.TabIndex = 1
        Me.tjcboCostCentre.Tag = ""
        Me.tjcboCostCentre.TJLabelControl = Me.tjlblCostCentre
        Me.tjcboCostCentre.ValueIsHidden = False
        Me.tjcboCostCentre.ValueIsNumeric = False
        '
        'tjcboLocations
        '
        Me.tjcboLocations.AccessibleName = "BUYS_FOR_ADDRESS_ID"
        Me.tjcboLocations.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboLocations.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.tjcboLocations.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboLocations.ComboType = ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboLocations.ComboUsage = ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboLocations.DataBinding = Nothing
        Me.tjcboLocations.DelayValidation = False
        Me.tjcboLocations.DisplayAdditionalColums = False
        Me.tjcboLocations.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboLocations.Location = New System.Drawing.Point(120, 70)
        Me.tjcboLocations.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboLocations.MaxLength = 0
        Me.tjcboLocations.Name = "tjcboLocations"
        Me.tjcboLocations.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboLocations.ReadOnly = False
        Me.tjcboLocations.Size = New System.Drawing.Size(270, 22)
        Me.tjcboLocations.TabIndex = 2
        Me.tjcboLocations.Tag = ""
        Me.tjcboLocations.TJLabelControl = Nothing
        Me.tjcboLocations.ValueIsHidden = True
        Me.tjcboLocations.ValueIsNumeric = True
        '
        'tjcboFMAUsers
        '
        Me.tjcboFMAUsers.AccessibleName = "FMA_USER_ID"
        Me.tjcboFMAUsers.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboFMAUsers.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.tjcboFMAUsers.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboFMAUsers.ComboType = ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboFMAUsers.ComboUsage = ucTJCombo.ComboUsages.COMBO_RANGE_FILTER
        Me.tjcboFMAUsers.DataBinding = ""
        Me.tjcboFMAUsers.DelayValidation = False
        Me.tjcboFMAUsers.DisplayAdditionalColums = False
        Me.tjcboFMAUsers.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboFMAUsers.Location = New System.Drawing.Point(120, 10)
        Me.tjcboFMAUsers.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboFMAUsers.MaxLength = 0
        Me.tjcboFMAUsers.Name = "tjcboFMAUsers"
        Me.tjcboFMAUsers.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboFMAUsers.ReadOnly = True
        Me.tjcboFMAUsers.Size = New System.Drawing.Size(90, 22)
        Me.tjcboFMAUsers.TabIndex = 9999
        Me.tjcboFMAUsers.TabStop = False
        Me.tjcboFMAUsers.Tag = ""
        Me.tjcboFMAUsers.TJLabelControl = Me.tjlblFMAUser
        Me.tjcboFMAUsers.ValueIsHidden = False
        Me.tjcboFMAUsers.ValueIsNumeric = False
        '
        'pnlData2
        '
        Me.pnlData2.Controls.Add(Me.tjtxtEmail)
        Me.pnlData2.Controls.Add(Me.tjtxtMobile)
        Me.pnlData2.Controls.Add(Me.tjtxtExtension)
        Me.pnlData2.Controls.Add(Me.tjtxtPhone)
        Me.pnlData2.Controls.Add(Me.tjtxtName)
        Me.pnlData2.Controls.Add(Me.lblEmail)
        Me.pnlData2.Controls.Add(Me.lblMobile)
        Me.pnlData2.Controls.Add(Me.lblExtension)
        Me.pnlData2.Controls.Add(Me.lblPhone)
        Me.pnlData2.Controls.Add(Me.lblName)
        Me.pnlData2.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlData2.Location = New System.Drawing.Point(0, 195)
        Me.pnlData2.Name = "pnlData2"
        Me.pnlData2.Size = New System.Drawing.Size(424, 140)
        Me.pnlData2.TabIndex = 12
        '
        'tjtxtEmail
        '
        Me.tjtxtEmail.AcceptsReturn = False
        Me.tjtxtEmail.AccessibleName = "EMAIL"
        Me.tjtxtEmail.AllowPopup = False
        Me.tjtxtEmail.AllowSpaces = False
        Me.tjtxtEmail.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtEmail.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtEmail.DataBinding = ""
        Me.tjtxtEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtEmail.IsAlphaNum = False
        Me.tjtxtEmail.IsAlphaNumSpaces = False
        Me.tjtxtEmail.IsAssetNo = False
        Me.tjtxtEmail.IsPassword = False
        Me.tjtxtEmail.IsPhoneNo = False
        Me.tjtxtEmail.Location = New System.Drawing.Point(122, 103)
        Me.tjtxtEmail.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtEmail.MaximumSize = New System.Drawing.Size(9999, 22)
        Me.tjtxtEmail.MaxLength = 64
        Me.tjtxtEmail.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtEmail.Name = "tjtxtEmail"
        Me.tjtxtEmail.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtEmail.ReadOnly = False
        Me.tjtxtEmail.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtEmail.Size = New System.Drawing.Size(270, 22)
        Me.tjtxtEmail.TabIndex = 1060
        Me.tjtxtEmail.Tag = ""
        Me.tjtxtEmail.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtEmail.TextBoxUsage = ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtEmail.TJLabelControl = Nothing
        Me.tjtxtEmail.ValueIsNumeric = False
        '
        'tjtxtMobile
        '
        Me.tjtxtMobile.AcceptsReturn = False
        Me.tjtxtMobile.AccessibleName = "MOBILE"
        Me.tjtxtMobile.AllowPopup = False
        Me.tjtxtMobile.AllowSpaces = False
        Me.tjtxtMobile.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtMobile.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtMobile.DataBinding = ""
        Me.tjtxtMobile.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtMobile.IsAlphaNum = False
        Me.tjtxtMobile.IsAlphaNumSpaces = False
        Me.tjtxtMobile.IsAssetNo = False
        Me.tjtxtMobile.IsPassword = False
        Me.tjtxtMobile.IsPhoneNo = True
        Me.tjtxtMobile.Location = New System.Drawing.Point(122, 73)
        Me.tjtxtMobile.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtMobile.MaximumSize = New System.Drawing.Size(9999, 22)
        Me.tjtxtMobile.MaxLength = 20
        Me.tjtxtMobile.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtMobile.Name = "tjtxtMobile"
        Me.tjtxtMobile.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtMobile.ReadOnly = False
        Me.tjtxtMobile.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtMobile.Size = New System.Drawing.Size(120, 22)
        Me.tjtxtMobile.TabIndex = 1059
        Me.tjtxtMobile.Tag = ""
        Me.tjtxtMobile.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtMobile.TextBoxUsage = ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtMobile.TJLabelControl = Nothing
        Me.tjtxtMobile.ValueIsNumeric = False
        '
        'tjtxtExtension
        '
        Me.tjtxtExtension.AcceptsReturn = False
        Me.tjtxtExtension.AccessibleName = "PHONE_EXT"
        Me.tjtxtExtension.AllowPopup = False
        Me.tjtxtExtension.AllowSpaces = False
        Me.tjtxtExtension.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtExtension.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtExtension.DataBinding = ""
        Me.tjtxtExtension.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtExtension.IsAlphaNum = False
        Me.tjtxtExtension.IsAlphaNumSpaces = False
        Me.tjtxtExtension.IsAssetNo = False
        Me.tjtxtExtension.IsPassword = False
        Me.tjtxtExtension.IsPhoneNo = False
        Me.tjtxtExtension.Location = New System.Drawing.Point(332, 43)
        Me.tjtxtExtension.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtExtension.MaximumSize = New System.Drawing.Size(9999, 22)
        Me.tjtxtExtension.MaxLength = 6
        Me.tjtxtExtension.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtExtension.Name = "tjtxtExtension"
        Me.tjtxtExtension.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtExtension.ReadOnly = False
        Me.tjtxtExtension.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtExtension.Size = New System.Drawing.Size(60, 22)
        Me.tjtxtExtension.TabIndex = 1058
        Me.tjtxtExtension.Tag = ""
        Me.tjtxtExtension.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtExtension.TextBoxUsage = ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtExtension.TJLabelControl = Nothing
        Me.tjtxtExtension.ValueIsNumeric = False
        '
        'tjtxtPhone
        '
        Me.tjtxtPhone.AcceptsReturn = False
        Me.tjtxtPhone.AccessibleName = "PHONE"
        Me.tjtxtPhone.AllowPopup = False
        Me.tjtxtPhone.AllowSpaces = False
        Me.tjtxtPhone.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtPhone.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtPhone.DataBinding = ""
        Me.tjtxtPhone.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtPhone.IsAlphaNum = False
        Me.tjtxtPhone.IsAlphaNumSpaces = False
        Me.tjtxtPhone.IsAssetNo = False
        Me.tjtxtPhone.IsPassword = False
        Me.tjtxtPhone.IsPhoneNo = True
        Me.tjtxtPhone.Location = New System.Drawing.Point(122, 43)
        Me.tjtxtPhone.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtPhone.MaximumSize = New System.Drawing.Size(9999, 22)
        Me.tjtxtPhone.MaxLength = 20
        Me.tjtxtPhone.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtPhone.Name = "tjtxtPhone"
        Me.tjtxtPhone.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtPhone.ReadOnly = False
        Me.tjtxtPhone.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtPhone.Size = New System.Drawing.Size(120, 22)
        Me.tjtxtPhone.TabIndex = 1057
        Me.tjtxtPhone.Tag = ""
        Me.tjtxtPhone.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtPhone.TextBoxUsage = ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtPhone.TJLabelControl = Nothing
        Me.tjtxtPhone.ValueIsNumeric = False
        '
        'tjtxtName
        '
        Me.tjtxtName.AcceptsReturn = False
        Me.tjtxtName.AccessibleName = "FULL_NAME"
        Me.tjtxtName.AllowPopup = False
        Me.tjtxtName.AllowSpaces = False
        Me.tjtxtName.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtName.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtName.DataBinding = ""
        Me.tjtxtName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtName.IsAlphaNum = False
        Me.tjtxtName.IsAlphaNumSpaces = False
        Me.tjtxtName.IsAssetNo = False
        Me.tjtxtName.IsPassword = False
        Me.tjtxtName.IsPhoneNo = False
        Me.tjtxtName.Location = New System.Drawing.Point(122, 13)
        Me.tjtxtName.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtName.MaximumSize = New System.Drawing.Size(9999, 22)
        Me.tjtxtName.MaxLength = 50
        Me.tjtxtName.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtName.Name = "tjtxtName"
        Me.tjtxtName.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtName.ReadOnly = False
        Me.tjtxtName.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtName.Size = New System.Drawing.Size(270, 22)
        Me.tjtxtName.TabIndex = 1056
        Me.tjtxtName.Tag = ""
        Me.tjtxtName.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtName.TextBoxUsage = ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtName.TJLabelControl = Nothing
        Me.tjtxtName.ValueIsNumeric = False
        '
        'lblEmail
        '
        Me.lblEmail.AccessibleDescription = "fennofenEmail"
        Me.lblEmail.AutoSize = True
        Me.lblEmail.Location = New System.Drawing.Point(12, 105)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.Size(47, 17)
        Me.lblEmail.TabIndex = 1065
        Me.lblEmail.Text = "E-mail:"
        '
        'lblMobile
        '
        Me.lblMobile.AccessibleDescription = "fennofenMobile"
        Me.lblMobile.AutoSize = True
        Me.lblMobile.Location = New System.Drawing.Point(12, 75)
        Me.lblMobile.Name = "lblMobile"
        Me.lblMobile.Size = New System.Drawing.Size(52, 17)
        Me.lblMobile.TabIndex = 1064
        Me.lblMobile.Text = "Mobile:"
        '
        'lblExtension
        '
        Me.lblExtension.AccessibleDescription = "fennofenExtension"
        Me.lblExtension.AutoSize = True
        Me.lblExtension.Location = New System.Drawing.Point(252, 45)
        Me.lblExtension.Name = "lblExtension"
        Me.lblExtension.Size = New System.Drawing.Size(66, 17)
        Me.lblExtension.TabIndex = 1063
        Me.lblExtension.Text = "Extension:"
        '
        'lblPhone
        '
        Me.lblPhone.AccessibleDescription = "fennofenPhone"
        Me.lblPhone.AutoSize = True
        Me.lblPhone.Location = New System.Drawing.Point(12, 45)
        Me.lblPhone.Name = "lblPhone"
        Me.lblPhone.Size = New System.Drawing.Size(47, 17)
        Me.lblPhone.TabIndex = 1062
        Me.lblPhone.Text = "Phone:"
        '
        'lblName
        '
        Me.lblName.AccessibleDescription = "fennofenName"
        Me.lblName.AutoSize = True
        Me.lblName.Location = New System.Drawing.Point(12, 15)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(46, 17)
        Me.lblName.TabIndex = 1061
        Me.lblName.Text = "Name:"
        '
        'frmFennofenBuyerDetails
        '
        Me.AcceptButton = Me.btnSave
        Me.AccessibleName = "Our Buyer"
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(424, 381)
        Me.Controls.Add(Me.pnlData2)
        Me.Controls.Add(Me.pnlData)
        Me.Controls.Add(Me.pnlButtons)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFennofenBuyerDetails"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Our Buyer"
        Me.pnlButtons.ResumeLayout(False)
        Me.pnlData.ResumeLayout(False)
        Me.pnlData.PerformLayout()
        Me.pnlData2.ResumeLayout(False)
        Me.pnlData2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents linData As TJUI1.ucTJContlsLine
    Friend WithEvents tjcboLocations As ucTJCombo
    Friend WithEvents tjcboFMAUsers As ucTJCombo
    Friend WithEvents linButtons As TJUI1.ucTJContlsLine
    Public WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents pnlButtons As System.Windows.Forms.Panel
    Public WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents lblPOLimit As System.Windows.Forms.Label
    Friend WithEvents lblBuysFor As System.Windows.Forms.Label
    Friend WithEvents lblFMAUser As System.Windows.Forms.Label
    Friend WithEvents pnlData As System.Windows.Forms.Panel
    Friend WithEvents lblCostCentre As System.Windows.Forms.Label
    Friend WithEvents tjcboCostCentre As ucTJCombo
    Friend WithEvents lblSACode As System.Windows.Forms.Label
    Friend WithEvents tjcboSACode As ucTJCombo
    Friend WithEvents tjnoPOLimit As ucTJNumeric
    Friend WithEvents lblAuthoriser As System.Windows.Forms.Label
    Friend WithEvents tjcboAuthoriser As ucTJCombo
    Friend WithEvents tjlblSACode As ucTJLabel
    Friend WithEvents tjlblCostCentre As ucTJLabel
    Friend WithEvents tjlblFMAUser As ucTJLabel
    Friend WithEvents pnlData2 As System.Windows.Forms.Panel
    Friend WithEvents tjtxtEmail As ucTJTextBox
    Friend WithEvents tjtxtMobile As ucTJTextBox
    Friend WithEvents tjtxtExtension As ucTJTextBox
    Friend WithEvents tjtxtPhone As ucTJTextBox
    Friend WithEvents tjtxtName As ucTJTextBox
    Friend WithEvents lblEmail As Label
    Friend WithEvents lblMobile As Label
    Friend WithEvents lblExtension As Label
    Friend WithEvents lblPhone As Label
    Friend WithEvents lblName As Label
End Class
