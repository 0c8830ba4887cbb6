<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFennofenUserPassword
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFennofenUserPassword))
        Me.pnlPassword = New System.Windows.Forms.Panel()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.UcTJContlsLine1 = New TJUI1.ucTJContlsLine()
        Me.lblPassword_2 = New System.Windows.Forms.Label()
        Me.lblPassword_1 = New System.Windows.Forms.Label()
        Me.tjtxtPassword_2 = New LanriTra.ucTJTextBox()
        Me.tjtxtPassword_1 = New LanriTra.ucTJTextBox()
        Me.pnlPassword.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlPassword
        '
        Me.pnlPassword.AccessibleName = "Password"
        Me.pnlPassword.Controls.Add(Me.btnCancel)
        Me.pnlPassword.Controls.Add(Me.btnOK)
        Me.pnlPassword.Controls.Add(Me.UcTJContlsLine1)
        Me.pnlPassword.Controls.Add(Me.lblPassword_2)
        Me.pnlPassword.Controls.Add(Me.lblPassword_1)
        Me.pnlPassword.Controls.Add(Me.tjtxtPassword_2)
        Me.pnlPassword.Controls.Add(Me.tjtxtPassword_1)
        Me.pnlPassword.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlPassword.Location = New System.Drawing.Point(0, 0)
        Me.pnlPassword.Name = "pnlPassword"
        Me.pnlPassword.Size = New System.Drawing.Size(275, 130)
        Me.pnlPassword.TabIndex = 0
        '
        'btnCancel
        '
        Me.btnCancel.AccessibleDescription = "cmdCancel"
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancel.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancel.Location = New System.Drawing.Point(180, 90)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancel.Size = New System.Drawing.Size(80, 26)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnOK
        '
        Me.btnOK.AccessibleDescription = "cmdOK"
        Me.btnOK.BackColor = System.Drawing.SystemColors.Control
        Me.btnOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnOK.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnOK.Location = New System.Drawing.Point(90, 90)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnOK.Size = New System.Drawing.Size(80, 26)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'UcTJContlsLine1
        '
        Me.UcTJContlsLine1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.UcTJContlsLine1.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.UcTJContlsLine1.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.UcTJContlsLine1.FlatLineSize = 1
        Me.UcTJContlsLine1.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.UcTJContlsLine1.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.tjlsLine3
        Me.UcTJContlsLine1.Location = New System.Drawing.Point(0, 75)
        Me.UcTJContlsLine1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.UcTJContlsLine1.Name = "UcTJContlsLine1"
        Me.UcTJContlsLine1.Size = New System.Drawing.Size(414, 1)
        Me.UcTJContlsLine1.TabIndex = 1065
        Me.UcTJContlsLine1.TabStop = False
        '
        'lblPassword_2
        '
        Me.lblPassword_2.AccessibleDescription = "fennofenConfirmPassword"
        Me.lblPassword_2.AutoSize = True
        Me.lblPassword_2.Location = New System.Drawing.Point(10, 42)
        Me.lblPassword_2.Name = "lblPassword_2"
        Me.lblPassword_2.Size = New System.Drawing.Size(117, 17)
        Me.lblPassword_2.TabIndex = 1056
        Me.lblPassword_2.Text = "Confirm Password:"
        '
        'lblPassword_1
        '
        Me.lblPassword_1.AccessibleDescription = "fennofenNewPassword"
        Me.lblPassword_1.AutoSize = True
        Me.lblPassword_1.Location = New System.Drawing.Point(10, 12)
        Me.lblPassword_1.Name = "lblPassword_1"
        Me.lblPassword_1.Size = New System.Drawing.Size(97, 17)
        Me.lblPassword_1.TabIndex = 1055
        Me.lblPassword_1.Text = "New Password:"
        '
        'tjtxtPassword_2
        '
        Me.tjtxtPassword_2.AcceptsReturn = False
        Me.tjtxtPassword_2.AllowPopup = False
        Me.tjtxtPassword_2.AllowSpaces = False
        Me.tjtxtPassword_2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtPassword_2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtPassword_2.DataBinding = ""
        Me.tjtxtPassword_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtPassword_2.IsAlphaNum = False
        Me.tjtxtPassword_2.IsAlphaNumSpaces = False
        Me.tjtxtPassword_2.IsAssetNo = False
        Me.tjtxtPassword_2.IsPassword = False
        Me.tjtxtPassword_2.IsPhoneNo = False
        Me.tjtxtPassword_2.Location = New System.Drawing.Point(140, 40)
        Me.tjtxtPassword_2.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtPassword_2.MaximumSize = New System.Drawing.Size(9999, 22)
        Me.tjtxtPassword_2.MaxLength = 10
        Me.tjtxtPassword_2.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtPassword_2.Name = "tjtxtPassword_2"
        Me.tjtxtPassword_2.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtPassword_2.ReadOnly = False
        Me.tjtxtPassword_2.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtPassword_2.Size = New System.Drawing.Size(120, 22)
        Me.tjtxtPassword_2.TabIndex = 1
        Me.tjtxtPassword_2.Tag = ""
        Me.tjtxtPassword_2.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtPassword_2.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtPassword_2.TJLabelControl = Nothing
        Me.tjtxtPassword_2.ValueIsNumeric = False
        '
        'tjtxtPassword_1
        '
        Me.tjtxtPassword_1.AcceptsReturn = False
        Me.tjtxtPassword_1.AllowPopup = False
        Me.tjtxtPassword_1.AllowSpaces = False
        Me.tjtxtPassword_1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtPassword_1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtPassword_1.DataBinding = ""
        Me.tjtxtPassword_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtPassword_1.IsAlphaNum = False
        Me.tjtxtPassword_1.IsAlphaNumSpaces = False
        Me.tjtxtPassword_1.IsAssetNo = False
        Me.tjtxtPassword_1.IsPassword = False
        Me.tjtxtPassword_1.IsPhoneNo = False
        Me.tjtxtPassword_1.Location = New System.Drawing.Point(140, 10)
        Me.tjtxtPassword_1.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtPassword_1.MaximumSize = New System.Drawing.Size(9999, 22)
        Me.tjtxtPassword_1.MaxLength = 10
        Me.tjtxtPassword_1.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtPassword_1.Name = "tjtxtPassword_1"
        Me.tjtxtPassword_1.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtPassword_1.ReadOnly = False
        Me.tjtxtPassword_1.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtPassword_1.Size = New System.Drawing.Size(120, 22)
        Me.tjtxtPassword_1.TabIndex = 0
        Me.tjtxtPassword_1.Tag = ""
        Me.tjtxtPassword_1.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtPassword_1.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtPassword_1.TJLabelControl = Nothing
        Me.tjtxtPassword_1.ValueIsNumeric = False
        '
        'frmFennofenUserPassword
        '
        Me.AcceptButton = Me.btnOK
        Me.AccessibleName = "Password"
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(275, 130)
        Me.Controls.Add(Me.pnlPassword)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFennofenUserPassword"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Fennofen User Password"
        Me.pnlPassword.ResumeLayout(False)
        Me.pnlPassword.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlPassword As System.Windows.Forms.Panel
    Friend WithEvents UcTJContlsLine1 As TJUI1.ucTJContlsLine
    Friend WithEvents lblPassword_2 As System.Windows.Forms.Label
    Friend WithEvents lblPassword_1 As System.Windows.Forms.Label
    Friend WithEvents tjtxtPassword_2 As ucTJTextBox
    Friend WithEvents tjtxtPassword_1 As ucTJTextBox
    Public WithEvents btnCancel As System.Windows.Forms.Button
    Public WithEvents btnOK As System.Windows.Forms.Button
End Class
