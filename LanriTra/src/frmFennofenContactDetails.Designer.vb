<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFennofenContactDetails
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFennofenContactDetails))
        Me.lblEmail = New System.Windows.Forms.Label()
        Me.linButtons = New TJUI1.ucTJContlsLine()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.pnlButtons = New System.Windows.Forms.Panel()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.lblMobile = New System.Windows.Forms.Label()
        Me.lblExtension = New System.Windows.Forms.Label()
        Me.lblPhone = New System.Windows.Forms.Label()
        Me.lblName = New System.Windows.Forms.Label()
        Me.pnlData = New System.Windows.Forms.Panel()
        Me.tjtxtEmail = New LanriTra.ucTJTextBox()
        Me.tjtxtMobile = New LanriTra.ucTJTextBox()
        Me.tjtxtExtension = New LanriTra.ucTJTextBox()
        Me.tjtxtPhone = New LanriTra.ucTJTextBox()
        Me.tjtxtName = New LanriTra.ucTJTextBox()
        Me.pnlButtons.SuspendLayout()
        Me.pnlData.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblEmail
        '
        Me.lblEmail.AccessibleDescription = "fennofenEmail"
        Me.lblEmail.AutoSize = True
        Me.lblEmail.Location = New System.Drawing.Point(10, 102)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.Size(47, 17)
        Me.lblEmail.TabIndex = 1055
        Me.lblEmail.Text = "E-mail:"
        '
        'linButtons
        '
        Me.linButtons.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.linButtons.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.linButtons.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.linButtons.Dock = System.Windows.Forms.DockStyle.Top
        Me.linButtons.FlatLineSize = 1
        Me.linButtons.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.linButtons.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.Sunken
        Me.linButtons.Location = New System.Drawing.Point(0, 0)
        Me.linButtons.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.linButtons.Name = "linButtons"
        Me.linButtons.Size = New System.Drawing.Size(404, 1)
        Me.linButtons.TabIndex = 1046
        Me.linButtons.TabStop = False
        '
        'btnCancel
        '
        Me.btnCancel.AccessibleDescription = "cmdCancel"
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancel.Location = New System.Drawing.Point(310, 10)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancel.Size = New System.Drawing.Size(80, 26)
        Me.btnCancel.TabIndex = 12
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'pnlButtons
        '
        Me.pnlButtons.Controls.Add(Me.linButtons)
        Me.pnlButtons.Controls.Add(Me.btnCancel)
        Me.pnlButtons.Controls.Add(Me.btnSave)
        Me.pnlButtons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlButtons.Location = New System.Drawing.Point(0, 136)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(404, 45)
        Me.pnlButtons.TabIndex = 12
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
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'lblMobile
        '
        Me.lblMobile.AccessibleDescription = "fennofenMobile"
        Me.lblMobile.AutoSize = True
        Me.lblMobile.Location = New System.Drawing.Point(10, 72)
        Me.lblMobile.Name = "lblMobile"
        Me.lblMobile.Size = New System.Drawing.Size(52, 17)
        Me.lblMobile.TabIndex = 1054
        Me.lblMobile.Text = "Mobile:"
        '
        'lblExtension
        '
        Me.lblExtension.AccessibleDescription = "fennofenExtension"
        Me.lblExtension.AutoSize = True
        Me.lblExtension.Location = New System.Drawing.Point(250, 42)
        Me.lblExtension.Name = "lblExtension"
        Me.lblExtension.Size = New System.Drawing.Size(66, 17)
        Me.lblExtension.TabIndex = 1053
        Me.lblExtension.Text = "Extension:"
        '
        'lblPhone
        '
        Me.lblPhone.AccessibleDescription = "fennofenPhone"
        Me.lblPhone.AutoSize = True
        Me.lblPhone.Location = New System.Drawing.Point(10, 42)
        Me.lblPhone.Name = "lblPhone"
        Me.lblPhone.Size = New System.Drawing.Size(47, 17)
        Me.lblPhone.TabIndex = 1052
        Me.lblPhone.Text = "Phone:"
        '
        'lblName
        '
        Me.lblName.AccessibleDescription = "fennofenName"
        Me.lblName.AutoSize = True
        Me.lblName.Location = New System.Drawing.Point(10, 12)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(46, 17)
        Me.lblName.TabIndex = 1051
        Me.lblName.Text = "Name:"
        '
        'pnlData
        '
        Me.pnlData.AccessibleName = "Contact"
        Me.pnlData.Controls.Add(Me.tjtxtEmail)
        Me.pnlData.Controls.Add(Me.tjtxtMobile)
        Me.pnlData.Controls.Add(Me.tjtxtExtension)
        Me.pnlData.Controls.Add(Me.tjtxtPhone)
        Me.pnlData.Controls.Add(Me.tjtxtName)
        Me.pnlData.Controls.Add(Me.lblEmail)
        Me.pnlData.Controls.Add(Me.lblMobile)
        Me.pnlData.Controls.Add(Me.lblExtension)
        Me.pnlData.Controls.Add(Me.lblPhone)
        Me.pnlData.Controls.Add(Me.lblName)
        Me.pnlData.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlData.Location = New System.Drawing.Point(0, 0)
        Me.pnlData.Name = "pnlData"
        Me.pnlData.Size = New System.Drawing.Size(404, 135)
        Me.pnlData.TabIndex = 11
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
        Me.tjtxtEmail.Location = New System.Drawing.Point(120, 100)
        Me.tjtxtEmail.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtEmail.MaximumSize = New System.Drawing.Size(9999, 22)
        Me.tjtxtEmail.MaxLength = 64
        Me.tjtxtEmail.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtEmail.Name = "tjtxtEmail"
        Me.tjtxtEmail.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtEmail.ReadOnly = False
        Me.tjtxtEmail.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtEmail.Size = New System.Drawing.Size(270, 22)
        Me.tjtxtEmail.TabIndex = 7
        Me.tjtxtEmail.Tag = ""
        Me.tjtxtEmail.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtEmail.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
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
        Me.tjtxtMobile.Location = New System.Drawing.Point(120, 70)
        Me.tjtxtMobile.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtMobile.MaximumSize = New System.Drawing.Size(9999, 22)
        Me.tjtxtMobile.MaxLength = 20
        Me.tjtxtMobile.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtMobile.Name = "tjtxtMobile"
        Me.tjtxtMobile.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtMobile.ReadOnly = False
        Me.tjtxtMobile.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtMobile.Size = New System.Drawing.Size(120, 22)
        Me.tjtxtMobile.TabIndex = 6
        Me.tjtxtMobile.Tag = ""
        Me.tjtxtMobile.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtMobile.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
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
        Me.tjtxtExtension.Location = New System.Drawing.Point(330, 40)
        Me.tjtxtExtension.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtExtension.MaximumSize = New System.Drawing.Size(9999, 22)
        Me.tjtxtExtension.MaxLength = 6
        Me.tjtxtExtension.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtExtension.Name = "tjtxtExtension"
        Me.tjtxtExtension.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtExtension.ReadOnly = False
        Me.tjtxtExtension.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtExtension.Size = New System.Drawing.Size(60, 22)
        Me.tjtxtExtension.TabIndex = 5
        Me.tjtxtExtension.Tag = ""
        Me.tjtxtExtension.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtExtension.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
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
        Me.tjtxtPhone.Location = New System.Drawing.Point(120, 40)
        Me.tjtxtPhone.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtPhone.MaximumSize = New System.Drawing.Size(9999, 22)
        Me.tjtxtPhone.MaxLength = 20
        Me.tjtxtPhone.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtPhone.Name = "tjtxtPhone"
        Me.tjtxtPhone.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtPhone.ReadOnly = False
        Me.tjtxtPhone.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtPhone.Size = New System.Drawing.Size(120, 22)
        Me.tjtxtPhone.TabIndex = 4
        Me.tjtxtPhone.Tag = ""
        Me.tjtxtPhone.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtPhone.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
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
        Me.tjtxtName.Location = New System.Drawing.Point(120, 10)
        Me.tjtxtName.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtName.MaximumSize = New System.Drawing.Size(9999, 22)
        Me.tjtxtName.MaxLength = 50
        Me.tjtxtName.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtName.Name = "tjtxtName"
        Me.tjtxtName.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtName.ReadOnly = False
        Me.tjtxtName.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtName.Size = New System.Drawing.Size(270, 22)
        Me.tjtxtName.TabIndex = 3
        Me.tjtxtName.Tag = ""
        Me.tjtxtName.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtName.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtName.TJLabelControl = Nothing
        Me.tjtxtName.ValueIsNumeric = False
        '
        'frmFennofenContactDetails
        '
        Me.AcceptButton = Me.btnSave
        Me.AccessibleName = "Contact"
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(404, 181)
        Me.Controls.Add(Me.pnlButtons)
        Me.Controls.Add(Me.pnlData)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFennofenContactDetails"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Contact Details"
        Me.pnlButtons.ResumeLayout(False)
        Me.pnlData.ResumeLayout(False)
        Me.pnlData.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tjtxtEmail As LanriTra.ucTJTextBox
    Friend WithEvents tjtxtMobile As LanriTra.ucTJTextBox
    Friend WithEvents tjtxtExtension As LanriTra.ucTJTextBox
    Friend WithEvents tjtxtPhone As LanriTra.ucTJTextBox
    Friend WithEvents tjtxtName As LanriTra.ucTJTextBox
    Friend WithEvents lblEmail As System.Windows.Forms.Label
    Friend WithEvents linButtons As TJUI1.ucTJContlsLine
    Public WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents pnlButtons As System.Windows.Forms.Panel
    Public WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents lblMobile As System.Windows.Forms.Label
    Friend WithEvents lblExtension As System.Windows.Forms.Label
    Friend WithEvents lblPhone As System.Windows.Forms.Label
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents pnlData As System.Windows.Forms.Panel
End Class
