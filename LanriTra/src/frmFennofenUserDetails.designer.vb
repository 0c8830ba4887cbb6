<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFennofenUserDetails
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFennofenUserDetails))
        Me.pnlData = New System.Windows.Forms.Panel()
        Me.linData = New TJUI1.ucTJContlsLine()
        Me.tjtxtEmail = New ucTJTextBox()
        Me.tjtxtMobile = New ucTJTextBox()
        Me.tjtxtExtension = New ucTJTextBox()
        Me.tjtxtPhone = New ucTJTextBox()
        Me.tjtxtName = New ucTJTextBox()
        Me.tjtxtFennofenUser = New ucTJTextBox()
        Me.tjcboLocations = New ucTJCombo()
        Me.tjcboFMAUsers = New ucTJCombo()
        Me.lblEmail = New System.Windows.Forms.Label()
        Me.lblMobile = New System.Windows.Forms.Label()
        Me.lblExtension = New System.Windows.Forms.Label()
        Me.lblPhone = New System.Windows.Forms.Label()
        Me.lblName = New System.Windows.Forms.Label()
        Me.lblFennofenUser = New System.Windows.Forms.Label()
        Me.lblBasedAt = New System.Windows.Forms.Label()
        Me.lblFMAUser = New System.Windows.Forms.Label()
        Me.pnlButtons = New System.Windows.Forms.Panel()
        Me.linButtons = New TJUI1.ucTJContlsLine()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnPassword = New System.Windows.Forms.Button()
        Me.pnlData.SuspendLayout
        Me.pnlButtons.SuspendLayout
        Me.SuspendLayout
        '
        'pnlData
        '
        Me.pnlData.Controls.Add(Me.linData)
        Me.pnlData.Controls.Add(Me.tjtxtEmail)
        Me.pnlData.Controls.Add(Me.tjtxtMobile)
        Me.pnlData.Controls.Add(Me.tjtxtExtension)
        Me.pnlData.Controls.Add(Me.tjtxtPhone)
        Me.pnlData.Controls.Add(Me.tjtxtName)
        Me.pnlData.Controls.Add(Me.tjtxtFennofenUser)
        Me.pnlData.Controls.Add(Me.tjcboLocations)
        Me.pnlData.Controls.Add(Me.tjcboFMAUsers)
        Me.pnlData.Controls.Add(Me.lblEmail)
        Me.pnlData.Controls.Add(Me.lblMobile)
        Me.pnlData.Controls.Add(Me.lblExtension)
        Me.pnlData.Controls.Add(Me.lblPhone)
        Me.pnlData.Controls.Add(Me.lblName)
        Me.pnlData.Controls.Add(Me.lblFennofenUser)
        Me.pnlData.Controls.Add(Me.lblBasedAt)
        Me.pnlData.Controls.Add(Me.lblFMAUser)
        Me.pnlData.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlData.Location = New System.Drawing.Point(0, 0)
        Me.pnlData.Name = "pnlData"
        Me.pnlData.Size = New System.Drawing.Size(404, 235)
        Me.pnlData.TabIndex = 0
        '
        'linData
        '
        Me.linData.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.linData.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153,Integer),Byte), CType(CType(180,Integer),Byte), CType(CType(209,Integer),Byte))
        Me.linData.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.linData.FlatLineSize = 1
        Me.linData.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.linData.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.Single
        Me.linData.Location = New System.Drawing.Point(0, 100)
        Me.linData.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.linData.Name = "linData"
        Me.linData.Size = New System.Drawing.Size(420, 1)
        Me.linData.TabIndex = 1064
        Me.linData.TabStop = false
        '
        'tjtxtEmail
        '
        Me.tjtxtEmail.AcceptsReturn = false
        Me.tjtxtEmail.AccessibleName = "EMAIL"
        Me.tjtxtEmail.AllowPopup = false
        Me.tjtxtEmail.AllowSpaces = false
        Me.tjtxtEmail.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtEmail.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtEmail.DataBinding = ""
        Me.tjtxtEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.tjtxtEmail.IsAlphaNum = false
        Me.tjtxtEmail.IsAlphaNumSpaces = false
        Me.tjtxtEmail.IsAssetNo = false
        Me.tjtxtEmail.IsPassword = false
        Me.tjtxtEmail.IsPhoneNo = false
        Me.tjtxtEmail.Location = New System.Drawing.Point(120, 200)
        Me.tjtxtEmail.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtEmail.MaximumSize = New System.Drawing.Size(9999, 22)
        Me.tjtxtEmail.MaxLength = 64
        Me.tjtxtEmail.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtEmail.Name = "tjtxtEmail"
        Me.tjtxtEmail.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtEmail.ReadOnly = false
        Me.tjtxtEmail.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtEmail.Size = New System.Drawing.Size(270, 22)
        Me.tjtxtEmail.TabIndex = 7
        Me.tjtxtEmail.Tag = ""
        Me.tjtxtEmail.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtEmail.TextBoxUsage = ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtEmail.TJLabelControl = Nothing
        Me.tjtxtEmail.ValueIsNumeric = false
        '
        'tjtxtMobile
        '
        Me.tjtxtMobile.AcceptsReturn = false
        Me.tjtxtMobile.AccessibleName = "MOBILE"
        Me.tjtxtMobile.AllowPopup = false
        Me.tjtxtMobile.AllowSpaces = false
        Me.tjtxtMobile.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtMobile.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtMobile.DataBinding = ""
        Me.tjtxtMobile.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.tjtxtMobile.IsAlphaNum = false
        Me.tjtxtMobile.IsAlphaNumSpaces = false
        Me.tjtxtMobile.IsAssetNo = false
        Me.tjtxtMobile.IsPassword = false
        Me.tjtxtMobile.IsPhoneNo = true
        Me.tjtxtMobile.Location = New System.Drawing.Point(120, 170)
        Me.tjtxtMobile.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtMobile.MaximumSize = New System.Drawing.Size(9999, 22)
        Me.tjtxtMobile.MaxLength = 20
        Me.tjtxtMobile.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtMobile.Name = "tjtxtMobile"
        Me.tjtxtMobile.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtMobile.ReadOnly = false
        Me.tjtxtMobile.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtMobile.Size = New System.Drawing.Size(120, 22)
        Me.tjtxtMobile.TabIndex = 6
        Me.tjtxtMobile.Tag = ""
        Me.tjtxtMobile.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtMobile.TextBoxUsage = ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtMobile.TJLabelControl = Nothing
        Me.tjtxtMobile.ValueIsNumeric = false
        '
        'tjtxtExtension
        '
        Me.tjtxtExtension.AcceptsReturn = false
        Me.tjtxtExtension.AccessibleName = "PHONE_EXT"
        Me.tjtxtExtension.AllowPopup = false
        Me.tjtxtExtension.AllowSpaces = false
        Me.tjtxtExtension.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtExtension.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtExtension.DataBinding = ""
        Me.tjtxtExtension.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.tjtxtExtension.IsAlphaNum = false
        Me.tjtxtExtension.IsAlphaNumSpaces = false
        Me.tjtxtExtension.IsAssetNo = false
        Me.tjtxtExtension.IsPassword = false
        Me.tjtxtExtension.IsPhoneNo = false
        Me.tjtxtExtension.Location = New System.Drawing.Point(330, 140)
        Me.tjtxtExtension.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtExtension.MaximumSize = New System.Drawing.Size(9999, 22)
        Me.tjtxtExtension.MaxLength = 6
        Me.tjtxtExtension.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtExtension.Name = "tjtxtExtension"
        Me.tjtxtExtension.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtExtension.ReadOnly = false
        Me.tjtxtExtension.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtExtension.Size = New System.Drawing.Size(60, 22)
        Me.tjtxtExtension.TabIndex = 5
        Me.tjtxtExtension.Tag = ""
        Me.tjtxtExtension.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtExtension.TextBoxUsage = ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtExtension.TJLabelControl = Nothing
        Me.tjtxtExtension.ValueIsNumeric = false
        '
        'tjtxtPhone
        '
        Me.tjtxtPhone.AcceptsReturn = false
        Me.tjtxtPhone.AccessibleName = "PHONE"
        Me.tjtxtPhone.AllowPopup = false
        Me.tjtxtPhone.AllowSpaces = false
        Me.tjtxtPhone.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtPhone.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtPhone.DataBinding = ""
        Me.tjtxtPhone.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.tjtxtPhone.IsAlphaNum = false
        Me.tjtxtPhone.IsAlphaNumSpaces = false
        Me.tjtxtPhone.IsAssetNo = false
        Me.tjtxtPhone.IsPassword = false
        Me.tjtxtPhone.IsPhoneNo = true
        Me.tjtxtPhone.Location = New System.Drawing.Point(120, 140)
        Me.tjtxtPhone.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtPhone.MaximumSize = New System.Drawing.Size(9999, 22)
        Me.tjtxtPhone.MaxLength = 20
        Me.tjtxtPhone.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtPhone.Name = "tjtxtPhone"
        Me.tjtxtPhone.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtPhone.ReadOnly = false
        Me.tjtxtPhone.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtPhone.Size = New System.Drawing.Size(120, 22)
        Me.tjtxtPhone.TabIndex = 4
        Me.tjtxtPhone.Tag = ""
        Me.tjtxtPhone.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtPhone.TextBoxUsage = ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtPhone.TJLabelControl = Nothing
        Me.tjtxtPhone.ValueIsNumeric = false
        '
        'tjtxtName
        '
        Me.tjtxtName.AcceptsReturn = false
        Me.tjtxtName.AccessibleName = "FULL_NAME"
        Me.tjtxtName.AllowPopup = false
        Me.tjtxtName.AllowSpaces = false
        Me.tjtxtName.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtName.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtName.DataBinding = ""
        Me.tjtxtName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.tjtxtName.IsAlphaNum = false
        Me.tjtxtName.IsAlphaNumSpaces = false
        Me.tjtxtName.IsAssetNo = false
        Me.tjtxtName.IsPassword = false
        Me.tjtxtName.IsPhoneNo = false
        Me.tjtxtName.Location = New System.Drawing.Point(120, 110)
        Me.tjtxtName.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtName.MaximumSize = New System.Drawing.Size(9999, 22)
        Me.tjtxtName.MaxLength = 50
        Me.tjtxtName.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtName.Name = "tjtxtName"
        Me.tjtxtName.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtName.ReadOnly = false
        Me.tjtxtName.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtName.Size = New System.Drawing.Size(270, 22)
        Me.tjtxtName.TabIndex = 3
        Me.tjtxtName.Tag = ""
        Me.tjtxtName.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtName.TextBoxUsage = ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtName.TJLabelControl = Nothing
        Me.tjtxtName.ValueIsNumeric = false
        '
        'tjtxtFennofenUser
        '
        Me.tjtxtFennofenUser.AcceptsReturn = false
        Me.tjtxtFennofenUser.AccessibleName = "FENNOFEN_USER"
        Me.tjtxtFennofenUser.AllowPopup = false
        Me.tjtxtFennofenUser.AllowSpaces = false
        Me.tjtxtFennofenUser.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtFennofenUser.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtFennofenUser.DataBinding = ""
        Me.tjtxtFennofenUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.tjtxtFennofenUser.IsAlphaNum = false
        Me.tjtxtFennofenUser.IsAlphaNumSpaces = true
        Me.tjtxtFennofenUser.IsAssetNo = false
        Me.tjtxtFennofenUser.IsPassword = false
        Me.tjtxtFennofenUser.IsPhoneNo = false
        Me.tjtxtFennofenUser.Location = New System.Drawing.Point(120, 70)
        Me.tjtxtFennofenUser.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtFennofenUser.MaximumSize = New System.Drawing.Size(9999, 22)
        Me.tjtxtFennofenUser.MaxLength = 50
        Me.tjtxtFennofenUser.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtFennofenUser.Name = "tjtxtFennofenUser"
        Me.tjtxtFennofenUser.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtFennofenUser.ReadOnly = false
        Me.tjtxtFennofenUser.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtFennofenUser.Size = New System.Drawing.Size(270, 22)
        Me.tjtxtFennofenUser.TabIndex = 2
        Me.tjtxtFennofenUser.Tag = ""
        Me.tjtxtFennofenUser.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtFennofenUser.TextBoxUsage = ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtFennofenUser.TJLabelControl = Nothing
        Me.tjtxtFennofenUser.ValueIsNumeric = false
        '
        'tjcboLocations
        '
        Me.tjcboLocations.AccessibleName = "BASED_AT_ADDRESS_ID"
        Me.tjcboLocations.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboLocations.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.tjcboLocations.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboLocations.ComboType = ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboLocations.ComboUsage = ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboLocations.DataBinding = Nothing
        Me.tjcboLocations.DelayValidation = false
        Me.tjcboLocations.DisplayAdditionalColums = false
        Me.tjcboLocations.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.tjcboLocations.Location = New System.Drawing.Point(120, 40)
        Me.tjcboLocations.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboLocations.MaxLength = 0
        Me.tjcboLocations.Name = "tjcboLocations"
        Me.tjcboLocations.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboLocations.ReadOnly = false
        Me.tjcboLocations.Size = New System.Drawing.Size(270, 22)
        Me.tjcboLocations.TabIndex = 1
        Me.tjcboLocations.Tag = ""
        Me.tjcboLocations.TJLabelControl = Nothing
        Me.tjcboLocations.ValueIsHidden = true
        Me.tjcboLocations.ValueIsNumeric = true
        '
        'tjcboFMAUsers
        '
        Me.tjcboFMAUsers.AccessibleName = "ZENVIVIA_USER_ID"
        Me.tjcboFMAUsers.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboFMAUsers.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.tjcboFMAUsers.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboFMAUsers.ComboType = ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboFMAUsers.ComboUsage = ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboFMAUsers.DataBinding = ""
        Me.tjcboFMAUsers.DelayValidation = false
        Me.tjcboFMAUsers.DisplayAdditionalColums = false
        Me.tjcboFMAUsers.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.tjcboFMAUsers.Location = New System.Drawing.Point(120, 10)
        Me.tjcboFMAUsers.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboFMAUsers.MaxLength = 0
        Me.tjcboFMAUsers.Name = "tjcboFMAUsers"
        Me.tjcboFMAUsers.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboFMAUsers.ReadOnly = false
        Me.tjcboFMAUsers.Size = New System.Drawing.Size(270, 22)
        Me.tjcboFMAUsers.TabIndex = 0
        Me.tjcboFMAUsers.Tag = ""
        Me.tjcboFMAUsers.TJLabelControl = Nothing
        Me.tjcboFMAUsers.ValueIsHidden = false
        Me.tjcboFMAUsers.ValueIsNumeric = true
        '
        'lblEmail
        '
        Me.lblEmail.AccessibleDescription = "fennofenEmail"
        Me.lblEmail.AutoSize = true
        Me.lblEmail.Location = New System.Drawing.Point(10, 202)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.Size(47, 17)
        Me.lblEmail.TabIndex = 1055
        Me.lblEmail.Text = "E-mail:"
        '
        'lblMobile
        '
        Me.lblMobile.AccessibleDescription = "fennofenMobile"
        Me.lblMobile.AutoSize = true
        Me.lblMobile.Location = New System.Drawing.Point(10, 172)
        Me.lblMobile.Name = "lblMobile"
        Me.lblMobile.Size = New System.Drawing.Size(52, 17)
        Me.lblMobile.TabIndex = 1054
        Me.lblMobile.Text = "Mobile:"
        '
        'lblExtension
        '
        Me.lblExtension.AccessibleDescription = "fennofenExtension"
        Me.lblExtension.AutoSize = true
        Me.lblExtension.Location = New System.Drawing.Point(250, 142)
        Me.lblExtension.Name = "lblExtension"
        Me.lblExtension.Size = New System.Drawing.Size(66, 17)
        Me.lblExtension.TabIndex = 1053
        Me.lblExtension.Text = "Extension:"
        '
        'lblPhone
        '
        Me.lblPhone.AccessibleDescription = "fennofenPhone"
        Me.lblPhone.AutoSize = true
        Me.lblPhone.Location = New System.Drawing.Point(10, 142)
        Me.lblPhone.Name = "lblPhone"
        Me.lblPhone.Size = New System.Drawing.Size(47, 17)
        Me.lblPhone.TabIndex = 1052
        Me.lblPhone.Text = "Phone:"
        '
        'lblName
        '
        Me.lblName.AccessibleDescription = "fennofenName"
        Me.lblName.AutoSize = true
        Me.lblName.Location = New System.Drawing.Point(10, 112)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(46, 17)
        Me.lblName.TabIndex = 1051
        Me.lblName.Text = "Name:"
        '
        'lblFennofenUser
        '
        Me.lblFennofenUser.AccessibleDescription = "fennofenUserFennofen"
        Me.lblFennofenUser.AutoSize = true
        Me.lblFennofenUser.Location = New System.Drawing.Point(10, 72)
        Me.lblFennofenUser.Name = "lblFennofenUser"
        Me.lblFennofenUser.Size = New System.Drawing.Size(74, 17)
        Me.lblFennofenUser.TabIndex = 1050
        Me.lblFennofenUser.Text = "Fennofen User:"
        '
        'lblBasedAt
        '
        Me.lblBasedAt.AccessibleDescription = "fennofenBasedAt"
        Me.lblBasedAt.AutoSize = true
        Me.lblBasedAt.Location = New System.Drawing.Point(10, 42)
        Me.lblBasedAt.Name = "lblBasedAt"
        Me.lblBasedAt.Size = New System.Drawing.Size(61, 17)
        Me.lblBasedAt.TabIndex = 1049
        Me.lblBasedAt.Text = "Based at:"
        '
        'lblFMAUser
        '
        Me.lblFMAUser.AccessibleDescription = "fennofenUserFMA"
        Me.lblFMAUser.AutoSize = true
        Me.lblFMAUser.Location = New System.Drawing.Point(10, 12)
        Me.lblFMAUser.Name = "lblFMAUser"
        Me.lblFMAUser.Size = New System.Drawing.Size(68, 17)
        Me.lblFMAUser.TabIndex = 1048
        Me.lblFMAUser.Text = "FMA User:"
        '
        'pnlButtons
        '
        Me.pnlButtons.Controls.Add(Me.linButtons)
        Me.pnlButtons.Controls.Add(Me.btnCancel)
        Me.pnlButtons.Controls.Add(Me.btnSave)
        Me.pnlButtons.Controls.Add(Me.btnPassword)
        Me.pnlButtons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlButtons.Location = New System.Drawing.Point(0, 236)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(404, 45)
        Me.pnlButtons.TabIndex = 10
        '
        'linButtons
        '
        Me.linButtons.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.linButtons.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153,Integer),Byte), CType(CType(180,Integer),Byte), CType(CType(209,Integer),Byte))
        Me.linButtons.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.linButtons.Dock = System.Windows.Forms.DockStyle.Top
        Me.linButtons.FlatLineSize = 1
        Me.linButtons.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.linButtons.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.Single
        Me.linButtons.Location = New System.Drawing.Point(0, 0)
        Me.linButtons.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.linButtons.Name = "linButtons"
        Me.linButtons.Size = New System.Drawing.Size(404, 1)
        Me.linButtons.TabIndex = 1046
        Me.linButtons.TabStop = false
        '
        'btnCancel
        '
        Me.btnCancel.AccessibleDescription = "cmdCancel"
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancel.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancel.Location = New System.Drawing.Point(310, 10)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancel.Size = New System.Drawing.Size(80, 26)
        Me.btnCancel.TabIndex = 12
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = false
        '
        'btnSave
        '
        Me.btnSave.AccessibleDescription = "cmdSave"
        Me.btnSave.BackColor = System.Drawing.SystemColors.Control
        Me.btnSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSave.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSave.Location = New System.Drawing.Point(220, 10)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSave.Size = New System.Drawing.Size(80, 26)
        Me.btnSave.TabIndex = 11
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = false
        '
        'btnPassword
        '
        Me.btnPassword.AccessibleDescription = "litPassword"
        Me.btnPassword.BackColor = System.Drawing.SystemColors.Control
        Me.btnPassword.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPassword.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnPassword.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPassword.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnPassword.Location = New System.Drawing.Point(10, 10)
        Me.btnPassword.Name = "btnPassword"
        Me.btnPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnPassword.Size = New System.Drawing.Size(80, 26)
        Me.btnPassword.TabIndex = 10
        Me.btnPassword.Text = "Password"
        Me.btnPassword.UseVisualStyleBackColor = false
        '
        'frmFennofenUserDetails
        '
        Me.AcceptButton = Me.btnSave
        Me.AccessibleName = "User"
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7!, 17!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(404, 281)
        Me.Controls.Add(Me.pnlButtons)
        Me.Controls.Add(Me.pnlData)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "frmFennofenUserDetails"
        Me.ShowInTaskbar = false
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "User Contact Details"
        Me.pnlData.ResumeLayout(false)
        Me.pnlData.PerformLayout
        Me.pnlButtons.ResumeLayout(false)
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents pnlData As System.Windows.Forms.Panel
    Friend WithEvents pnlButtons As System.Windows.Forms.Panel
    Public WithEvents btnPassword As System.Windows.Forms.Button
    Public WithEvents btnCancel As System.Windows.Forms.Button
    Public WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents linButtons As TJUI1.ucTJContlsLine
    Friend WithEvents lblFMAUser As System.Windows.Forms.Label
    Friend WithEvents lblFennofenUser As System.Windows.Forms.Label
    Friend WithEvents lblBasedAt As System.Windows.Forms.Label
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents lblMobile As System.Windows.Forms.Label
    Friend WithEvents lblExtension As System.Windows.Forms.Label
    Friend WithEvents lblPhone As System.Windows.Forms.Label
    Friend WithEvents lblEmail As System.Windows.Forms.Label
    Friend WithEvents tjcboLocations As ucTJCombo
    Friend WithEvents tjcboFMAUsers As ucTJCombo
    Friend WithEvents linData As TJUI1.ucTJContlsLine
    Friend WithEvents tjtxtEmail As ucTJTextBox
    Friend WithEvents tjtxtMobile As ucTJTextBox
    Friend WithEvents tjtxtExtension As ucTJTextBox
    Friend WithEvents tjtxtPhone As ucTJTextBox
    Friend WithEvents tjtxtName As ucTJTextBox
    Friend WithEvents tjtxtFennofenUser As ucTJTextBox
End Class
