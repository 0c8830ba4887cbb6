<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucFennofenAddress
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.pnlData = New System.Windows.Forms.Panel()
        Me.tjtxtNotes = New LanriTra.ucTJTextBox()
        Me.tjtxtPostcode = New LanriTra.ucTJTextBox()
        Me.tjtxtTown = New LanriTra.ucTJTextBox()
        Me.tjtxtAddress_4 = New LanriTra.ucTJTextBox()
        Me.tjtxtAddress_3 = New LanriTra.ucTJTextBox()
        Me.tjtxtAddress_2 = New LanriTra.ucTJTextBox()
        Me.tjtxtAddress_1 = New LanriTra.ucTJTextBox()
        Me.tjtxtName = New LanriTra.ucTJTextBox()
        Me.tjcboCountry = New LanriTra.ucTJCombo()
        Me.lblNotes = New System.Windows.Forms.Label()
        Me.lblCountry = New System.Windows.Forms.Label()
        Me.lblPostcode = New System.Windows.Forms.Label()
        Me.lblTown = New System.Windows.Forms.Label()
        Me.lblAddress_4 = New System.Windows.Forms.Label()
        Me.lblAddress_3 = New System.Windows.Forms.Label()
        Me.lblAddress_2 = New System.Windows.Forms.Label()
        Me.lblAddress_1 = New System.Windows.Forms.Label()
        Me.lblName = New System.Windows.Forms.Label()
        Me.pnlData.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlData
        '
        Me.pnlData.AccessibleName = "Address"
        Me.pnlData.Controls.Add(Me.tjtxtNotes)
        Me.pnlData.Controls.Add(Me.tjtxtPostcode)
        Me.pnlData.Controls.Add(Me.tjtxtTown)
        Me.pnlData.Controls.Add(Me.tjtxtAddress_4)
        Me.pnlData.Controls.Add(Me.tjtxtAddress_3)
        Me.pnlData.Controls.Add(Me.tjtxtAddress_2)
        Me.pnlData.Controls.Add(Me.tjtxtAddress_1)
        Me.pnlData.Controls.Add(Me.tjtxtName)
        Me.pnlData.Controls.Add(Me.tjcboCountry)
        Me.pnlData.Controls.Add(Me.lblNotes)
        Me.pnlData.Controls.Add(Me.lblCountry)
        Me.pnlData.Controls.Add(Me.lblPostcode)
        Me.pnlData.Controls.Add(Me.lblTown)
        Me.pnlData.Controls.Add(Me.lblAddress_4)
        Me.pnlData.Controls.Add(Me.lblAddress_3)
        Me.pnlData.Controls.Add(Me.lblAddress_2)
        Me.pnlData.Controls.Add(Me.lblAddress_1)
        Me.pnlData.Controls.Add(Me.lblName)
        Me.pnlData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlData.Location = New System.Drawing.Point(0, 0)
        Me.pnlData.Name = "pnlData"
        Me.pnlData.Size = New System.Drawing.Size(460, 310)
        Me.pnlData.TabIndex = 0
        '
        'tjtxtNotes
        '
        Me.tjtxtNotes.AcceptsReturn = False
        Me.tjtxtNotes.AccessibleName = "NOTES"
        Me.tjtxtNotes.AllowPopup = False
        Me.tjtxtNotes.AllowSpaces = False
        Me.tjtxtNotes.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtNotes.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtNotes.DataBinding = ""
        Me.tjtxtNotes.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtNotes.IsAlphaNum = False
        Me.tjtxtNotes.IsAlphaNumSpaces = False
        Me.tjtxtNotes.IsAssetNo = False
        Me.tjtxtNotes.IsPassword = False
        Me.tjtxtNotes.IsPhoneNo = False
        Me.tjtxtNotes.Location = New System.Drawing.Point(149, 250)
        Me.tjtxtNotes.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtNotes.MaxLength = 500
        Me.tjtxtNotes.Name = "tjtxtNotes"
        Me.tjtxtNotes.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtNotes.ReadOnly = False
        Me.tjtxtNotes.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtNotes.Size = New System.Drawing.Size(300, 50)
        Me.tjtxtNotes.TabIndex = 8
        Me.tjtxtNotes.Tag = ""
        Me.tjtxtNotes.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_MULTILINE
        Me.tjtxtNotes.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtNotes.TJLabelControl = Nothing
        Me.tjtxtNotes.ValueIsNumeric = False
        '
        'tjtxtPostcode
        '
        Me.tjtxtPostcode.AcceptsReturn = False
        Me.tjtxtPostcode.AccessibleName = "POSTCODE"
        Me.tjtxtPostcode.AllowPopup = False
        Me.tjtxtPostcode.AllowSpaces = False
        Me.tjtxtPostcode.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtPostcode.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtPostcode.DataBinding = ""
        Me.tjtxtPostcode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtPostcode.IsAlphaNum = False
        Me.tjtxtPostcode.IsAlphaNumSpaces = False
        Me.tjtxtPostcode.IsAssetNo = False
        Me.tjtxtPostcode.IsPassword = False
        Me.tjtxtPostcode.IsPhoneNo = False
        Me.tjtxtPostcode.Location = New System.Drawing.Point(150, 190)
        Me.tjtxtPostcode.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtPostcode.MaxLength = 10
        Me.tjtxtPostcode.Name = "tjtxtPostcode"
        Me.tjtxtPostcode.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtPostcode.ReadOnly = False
        Me.tjtxtPostcode.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtPostcode.Size = New System.Drawing.Size(150, 22)
        Me.tjtxtPostcode.TabIndex = 6
        Me.tjtxtPostcode.Tag = ""
        Me.tjtxtPostcode.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtPostcode.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtPostcode.TJLabelControl = Nothing
        Me.tjtxtPostcode.ValueIsNumeric = False
        '
        'tjtxtTown
        '
        Me.tjtxtTown.AcceptsReturn = False
        Me.tjtxtTown.AccessibleName = "TOWN"
        Me.tjtxtTown.AllowPopup = False
        Me.tjtxtTown.AllowSpaces = False
        Me.tjtxtTown.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtTown.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtTown.DataBinding = ""
        Me.tjtxtTown.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtTown.IsAlphaNum = False
        Me.tjtxtTown.IsAlphaNumSpaces = False
        Me.tjtxtTown.IsAssetNo = False
        Me.tjtxtTown.IsPassword = False
        Me.tjtxtTown.IsPhoneNo = False
        Me.tjtxtTown.Location = New System.Drawing.Point(150, 160)
        Me.tjtxtTown.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtTown.MaxLength = 50
        Me.tjtxtTown.Name = "tjtxtTown"
        Me.tjtxtTown.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtTown.ReadOnly = False
        Me.tjtxtTown.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtTown.Size = New System.Drawing.Size(300, 22)
        Me.tjtxtTown.TabIndex = 5
        Me.tjtxtTown.Tag = ""
        Me.tjtxtTown.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtTown.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtTown.TJLabelControl = Nothing
        Me.tjtxtTown.ValueIsNumeric = False
        '
        'tjtxtAddress_4
        '
        Me.tjtxtAddress_4.AcceptsReturn = False
        Me.tjtxtAddress_4.AccessibleName = "ADDRESS_4"
        Me.tjtxtAddress_4.AllowPopup = False
        Me.tjtxtAddress_4.AllowSpaces = False
        Me.tjtxtAddress_4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtAddress_4.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtAddress_4.DataBinding = ""
        Me.tjtxtAddress_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtAddress_4.IsAlphaNum = False
        Me.tjtxtAddress_4.IsAlphaNumSpaces = False
        Me.tjtxtAddress_4.IsAssetNo = False
        Me.tjtxtAddress_4.IsPassword = False
        Me.tjtxtAddress_4.IsPhoneNo = False
        Me.tjtxtAddress_4.Location = New System.Drawing.Point(149, 130)
        Me.tjtxtAddress_4.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtAddress_4.MaxLength = 50
        Me.tjtxtAddress_4.Name = "tjtxtAddress_4"
        Me.tjtxtAddress_4.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtAddress_4.ReadOnly = False
        Me.tjtxtAddress_4.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtAddress_4.Size = New System.Drawing.Size(300, 22)
        Me.tjtxtAddress_4.TabIndex = 4
        Me.tjtxtAddress_4.Tag = ""
        Me.tjtxtAddress_4.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtAddress_4.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtAddress_4.TJLabelControl = Nothing
        Me.tjtxtAddress_4.ValueIsNumeric = False
        '
        'tjtxtAddress_3
        '
        Me.tjtxtAddress_3.AcceptsReturn = False
        Me.tjtxtAddress_3.AccessibleName = "ADDRESS_3"
        Me.tjtxtAddress_3.AllowPopup = False
        Me.tjtxtAddress_3.AllowSpaces = False
        Me.tjtxtAddress_3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtAddress_3.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtAddress_3.DataBinding = ""
        Me.tjtxtAddress_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtAddress_3.IsAlphaNum = False
        Me.tjtxtAddress_3.IsAlphaNumSpaces = False
        Me.tjtxtAddress_3.IsAssetNo = False
        Me.tjtxtAddress_3.IsPassword = False
        Me.tjtxtAddress_3.IsPhoneNo = False
        Me.tjtxtAddress_3.Location = New System.Drawing.Point(150, 100)
        Me.tjtxtAddress_3.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtAddress_3.MaxLength = 50
        Me.tjtxtAddress_3.Name = "tjtxtAddress_3"
        Me.tjtxtAddress_3.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtAddress_3.ReadOnly = False
        Me.tjtxtAddress_3.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtAddress_3.Size = New System.Drawing.Size(300, 22)
        Me.tjtxtAddress_3.TabIndex = 3
        Me.tjtxtAddress_3.Tag = ""
        Me.tjtxtAddress_3.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtAddress_3.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtAddress_3.TJLabelControl = Nothing
        Me.tjtxtAddress_3.ValueIsNumeric = False
        '
        'tjtxtAddress_2
        '
        Me.tjtxtAddress_2.AcceptsReturn = False
        Me.tjtxtAddress_2.AccessibleName = "ADDRESS_2"
        Me.tjtxtAddress_2.AllowPopup = False
        Me.tjtxtAddress_2.AllowSpaces = False
        Me.tjtxtAddress_2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtAddress_2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtAddress_2.DataBinding = ""
        Me.tjtxtAddress_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtAddress_2.IsAlphaNum = False
        Me.tjtxtAddress_2.IsAlphaNumSpaces = False
        Me.tjtxtAddress_2.IsAssetNo = False
        Me.tjtxtAddress_2.IsPassword = False
        Me.tjtxtAddress_2.IsPhoneNo = False
        Me.tjtxtAddress_2.Location = New System.Drawing.Point(150, 70)
        Me.tjtxtAddress_2.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtAddress_2.MaxLength = 50
        Me.tjtxtAddress_2.Name = "tjtxtAddress_2"
        Me.tjtxtAddress_2.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtAddress_2.ReadOnly = False
        Me.tjtxtAddress_2.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtAddress_2.Size = New System.Drawing.Size(300, 22)
        Me.tjtxtAddress_2.TabIndex = 2
        Me.tjtxtAddress_2.Tag = ""
        Me.tjtxtAddress_2.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtAddress_2.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtAddress_2.TJLabelControl = Nothing
        Me.tjtxtAddress_2.ValueIsNumeric = False
        '
        'tjtxtAddress_1
        '
        Me.tjtxtAddress_1.AcceptsReturn = False
        Me.tjtxtAddress_1.AccessibleName = "ADDRESS_1"
        Me.tjtxtAddress_1.AllowPopup = False
        Me.tjtxtAddress_1.AllowSpaces = False
        Me.tjtxtAddress_1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtAddress_1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtAddress_1.DataBinding = ""
        Me.tjtxtAddress_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtAddress_1.IsAlphaNum = False
        Me.tjtxtAddress_1.IsAlphaNumSpaces = False
        Me.tjtxtAddress_1.IsAssetNo = False
        Me.tjtxtAddress_1.IsPassword = False
        Me.tjtxtAddress_1.IsPhoneNo = False
        Me.tjtxtAddress_1.Location = New System.Drawing.Point(150, 40)
        Me.tjtxtAddress_1.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtAddress_1.MaxLength = 50
        Me.tjtxtAddress_1.Name = "tjtxtAddress_1"
        Me.tjtxtAddress_1.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtAddress_1.ReadOnly = False
        Me.tjtxtAddress_1.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtAddress_1.Size = New System.Drawing.Size(300, 22)
        Me.tjtxtAddress_1.TabIndex = 1
        Me.tjtxtAddress_1.Tag = ""
        Me.tjtxtAddress_1.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtAddress_1.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtAddress_1.TJLabelControl = Nothing
        Me.tjtxtAddress_1.ValueIsNumeric = False
        '
        'tjtxtName
        '
        Me.tjtxtName.AcceptsReturn = False
        Me.tjtxtName.AccessibleName = "ADDRESS_NAME"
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
        Me.tjtxtName.Location = New System.Drawing.Point(150, 10)
        Me.tjtxtName.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtName.MaxLength = 50
        Me.tjtxtName.Name = "tjtxtName"
        Me.tjtxtName.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtName.ReadOnly = False
        Me.tjtxtName.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtName.Size = New System.Drawing.Size(300, 22)
        Me.tjtxtName.TabIndex = 0
        Me.tjtxtName.Tag = ""
        Me.tjtxtName.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtName.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtName.TJLabelControl = Nothing
        Me.tjtxtName.ValueIsNumeric = False
        '
        'tjcboCountry
        '
        Me.tjcboCountry.AccessibleName = "COUNTRY_CODE"
        Me.tjcboCountry.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboCountry.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.tjcboCountry.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboCountry.ComboType = LanriTra.ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboCountry.ComboUsage = LanriTra.ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboCountry.DataBinding = Nothing
        Me.tjcboCountry.DelayValidation = False
        Me.tjcboCountry.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboCountry.Location = New System.Drawing.Point(149, 220)
        Me.tjcboCountry.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboCountry.MaxLength = 0
        Me.tjcboCountry.Name = "tjcboCountry"
        Me.tjcboCountry.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboCountry.ReadOnly = False
        Me.tjcboCountry.Size = New System.Drawing.Size(300, 22)
        Me.tjcboCountry.TabIndex = 7
        Me.tjcboCountry.Tag = ""
        Me.tjcboCountry.ValueIsHidden = True
        Me.tjcboCountry.ValueIsNumeric = True
        '
        'lblNotes
        '
        Me.lblNotes.AccessibleDescription = "fennofenNotes"
        Me.lblNotes.AutoSize = True
        Me.lblNotes.Location = New System.Drawing.Point(10, 252)
        Me.lblNotes.Name = "lblNotes"
        Me.lblNotes.Size = New System.Drawing.Size(46, 17)
        Me.lblNotes.TabIndex = 1057
        Me.lblNotes.Text = "Notes:"
        '
        'lblCountry
        '
        Me.lblCountry.AccessibleDescription = "fennofenCountryCode"
        Me.lblCountry.AutoSize = True
        Me.lblCountry.Location = New System.Drawing.Point(10, 222)
        Me.lblCountry.Name = "lblCountry"
        Me.lblCountry.Size = New System.Drawing.Size(91, 17)
        Me.lblCountry.TabIndex = 1056
        Me.lblCountry.Text = "Country Code:"
        '
        'lblPostcode
        '
        Me.lblPostcode.AccessibleDescription = "fennofenPostcode"
        Me.lblPostcode.AutoSize = True
        Me.lblPostcode.Location = New System.Drawing.Point(10, 192)
        Me.lblPostcode.Name = "lblPostcode"
        Me.lblPostcode.Size = New System.Drawing.Size(65, 17)
        Me.lblPostcode.TabIndex = 1055
        Me.lblPostcode.Text = "Postcode:"
        '
        'lblTown
        '
        Me.lblTown.AccessibleDescription = "fennofenTown"
        Me.lblTown.AutoSize = True
        Me.lblTown.Location = New System.Drawing.Point(10, 162)
        Me.lblTown.Name = "lblTown"
        Me.lblTown.Size = New System.Drawing.Size(41, 17)
        Me.lblTown.TabIndex = 1054
        Me.lblTown.Text = "Town:"
        '
        'lblAddress_4
        '
        Me.lblAddress_4.AutoSize = True
        Me.lblAddress_4.Location = New System.Drawing.Point(10, 132)
        Me.lblAddress_4.Name = "lblAddress_4"
        Me.lblAddress_4.Size = New System.Drawing.Size(70, 17)
        Me.lblAddress_4.TabIndex = 1053
        Me.lblAddress_4.Text = "Address 4:"
        '
        'lblAddress_3
        '
        Me.lblAddress_3.AutoSize = True
        Me.lblAddress_3.Location = New System.Drawing.Point(10, 102)
        Me.lblAddress_3.Name = "lblAddress_3"
        Me.lblAddress_3.Size = New System.Drawing.Size(70, 17)
        Me.lblAddress_3.TabIndex = 1052
        Me.lblAddress_3.Text = "Address 3:"
        '
        'lblAddress_2
        '
        Me.lblAddress_2.AutoSize = True
        Me.lblAddress_2.Location = New System.Drawing.Point(10, 72)
        Me.lblAddress_2.Name = "lblAddress_2"
        Me.lblAddress_2.Size = New System.Drawing.Size(70, 17)
        Me.lblAddress_2.TabIndex = 1051
        Me.lblAddress_2.Text = "Address 2:"
        '
        'lblAddress_1
        '
        Me.lblAddress_1.AutoSize = True
        Me.lblAddress_1.Location = New System.Drawing.Point(10, 42)
        Me.lblAddress_1.Name = "lblAddress_1"
        Me.lblAddress_1.Size = New System.Drawing.Size(123, 17)
        Me.lblAddress_1.TabIndex = 1050
        Me.lblAddress_1.Text = "Name && Address 1:"
        '
        'lblName
        '
        Me.lblName.AccessibleDescription = "fennofenLocation"
        Me.lblName.AutoSize = True
        Me.lblName.Location = New System.Drawing.Point(10, 12)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(60, 17)
        Me.lblName.TabIndex = 1049
        Me.lblName.Text = "Location:"
        '
        'ucFennofenAddress
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlData)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "ucFennofenAddress"
        Me.Size = New System.Drawing.Size(460, 310)
        Me.pnlData.ResumeLayout(False)
        Me.pnlData.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlData As System.Windows.Forms.Panel
    Friend WithEvents lblNotes As System.Windows.Forms.Label
    Friend WithEvents lblCountry As System.Windows.Forms.Label
    Friend WithEvents lblPostcode As System.Windows.Forms.Label
    Friend WithEvents lblTown As System.Windows.Forms.Label
    Friend WithEvents lblAddress_4 As System.Windows.Forms.Label
    Friend WithEvents lblAddress_3 As System.Windows.Forms.Label
    Friend WithEvents lblAddress_2 As System.Windows.Forms.Label
    Friend WithEvents lblAddress_1 As System.Windows.Forms.Label
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents tjcboCountry As LanriTra.ucTJCombo
    Friend WithEvents tjtxtPostcode As LanriTra.ucTJTextBox
    Friend WithEvents tjtxtTown As LanriTra.ucTJTextBox
    Friend WithEvents tjtxtAddress_4 As LanriTra.ucTJTextBox
    Friend WithEvents tjtxtAddress_3 As LanriTra.ucTJTextBox
    Friend WithEvents tjtxtAddress_2 As LanriTra.ucTJTextBox
    Friend WithEvents tjtxtAddress_1 As LanriTra.ucTJTextBox
    Friend WithEvents tjtxtName As LanriTra.ucTJTextBox
    Friend WithEvents tjtxtNotes As LanriTra.ucTJTextBox

End Class
