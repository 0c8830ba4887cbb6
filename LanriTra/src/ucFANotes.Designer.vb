<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ucFANotes
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.tjtxtNotes_6 = New LanriTra.ucTJTextBox()
        Me.tjtxtNotes_5 = New LanriTra.ucTJTextBox()
        Me.tjtxtNotes_4 = New LanriTra.ucTJTextBox()
        Me.tjtxtNotes_3 = New LanriTra.ucTJTextBox()
        Me.tjtxtNotes_2 = New LanriTra.ucTJTextBox()
        Me.tjtxtNotes_1 = New LanriTra.ucTJTextBox()
        Me.tjcboNotes_1 = New LanriTra.ucTJCombo()
        Me.tjcboNotes_2 = New LanriTra.ucTJCombo()
        Me.tjcboNotes_3 = New LanriTra.ucTJCombo()
        Me.tjcboNotes_4 = New LanriTra.ucTJCombo()
        Me.tjcboNotes_5 = New LanriTra.ucTJCombo()
        Me.tjcboNotes_6 = New LanriTra.ucTJCombo()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(0, 2)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(18, 17)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "1."
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(0, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(18, 17)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "2."
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(0, 62)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(18, 17)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "3."
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(520, 62)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(18, 17)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "6."
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(520, 32)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(18, 17)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "5."
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(520, 2)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(18, 17)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "4."
        '
        'tjtxtNotes_6
        '
        Me.tjtxtNotes_6.AcceptsReturn = False
        Me.tjtxtNotes_6.AllowSpaces = False
        Me.tjtxtNotes_6.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtNotes_6.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtNotes_6.DataBinding = ""
        Me.tjtxtNotes_6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtNotes_6.Location = New System.Drawing.Point(545, 60)
        Me.tjtxtNotes_6.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtNotes_6.MaxLength = 36
        Me.tjtxtNotes_6.Name = "tjtxtNotes_6"
        Me.tjtxtNotes_6.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtNotes_6.ReadOnly = False
        Me.tjtxtNotes_6.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtNotes_6.Size = New System.Drawing.Size(460, 22)
        Me.tjtxtNotes_6.TabIndex = 12
        Me.tjtxtNotes_6.Tag = ""
        Me.tjtxtNotes_6.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtNotes_6.TJLabelControl = Nothing
        Me.tjtxtNotes_6.ValueIsNumeric = False
        '
        'tjtxtNotes_5
        '
        Me.tjtxtNotes_5.AcceptsReturn = False
        Me.tjtxtNotes_5.AllowSpaces = False
        Me.tjtxtNotes_5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtNotes_5.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtNotes_5.DataBinding = ""
        Me.tjtxtNotes_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtNotes_5.Location = New System.Drawing.Point(545, 30)
        Me.tjtxtNotes_5.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtNotes_5.MaxLength = 36
        Me.tjtxtNotes_5.Name = "tjtxtNotes_5"
        Me.tjtxtNotes_5.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtNotes_5.ReadOnly = False
        Me.tjtxtNotes_5.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtNotes_5.Size = New System.Drawing.Size(460, 22)
        Me.tjtxtNotes_5.TabIndex = 10
        Me.tjtxtNotes_5.Tag = ""
        Me.tjtxtNotes_5.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtNotes_5.TJLabelControl = Nothing
        Me.tjtxtNotes_5.ValueIsNumeric = False
        '
        'tjtxtNotes_4
        '
        Me.tjtxtNotes_4.AcceptsReturn = False
        Me.tjtxtNotes_4.AllowSpaces = False
        Me.tjtxtNotes_4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtNotes_4.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtNotes_4.DataBinding = ""
        Me.tjtxtNotes_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtNotes_4.Location = New System.Drawing.Point(545, 0)
        Me.tjtxtNotes_4.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtNotes_4.MaxLength = 36
        Me.tjtxtNotes_4.Name = "tjtxtNotes_4"
        Me.tjtxtNotes_4.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtNotes_4.ReadOnly = False
        Me.tjtxtNotes_4.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtNotes_4.Size = New System.Drawing.Size(460, 22)
        Me.tjtxtNotes_4.TabIndex = 8
        Me.tjtxtNotes_4.Tag = ""
        Me.tjtxtNotes_4.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtNotes_4.TJLabelControl = Nothing
        Me.tjtxtNotes_4.ValueIsNumeric = False
        '
        'tjtxtNotes_3
        '
        Me.tjtxtNotes_3.AcceptsReturn = False
        Me.tjtxtNotes_3.AllowSpaces = False
        Me.tjtxtNotes_3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtNotes_3.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtNotes_3.DataBinding = ""
        Me.tjtxtNotes_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtNotes_3.Location = New System.Drawing.Point(25, 60)
        Me.tjtxtNotes_3.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtNotes_3.MaxLength = 36
        Me.tjtxtNotes_3.Name = "tjtxtNotes_3"
        Me.tjtxtNotes_3.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtNotes_3.ReadOnly = False
        Me.tjtxtNotes_3.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtNotes_3.Size = New System.Drawing.Size(460, 22)
        Me.tjtxtNotes_3.TabIndex = 6
        Me.tjtxtNotes_3.Tag = ""
        Me.tjtxtNotes_3.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtNotes_3.TJLabelControl = Nothing
        Me.tjtxtNotes_3.ValueIsNumeric = False
        '
        'tjtxtNotes_2
        '
        Me.tjtxtNotes_2.AcceptsReturn = False
        Me.tjtxtNotes_2.AllowSpaces = False
        Me.tjtxtNotes_2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtNotes_2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtNotes_2.DataBinding = ""
        Me.tjtxtNotes_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtNotes_2.Location = New System.Drawing.Point(25, 30)
        Me.tjtxtNotes_2.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtNotes_2.MaxLength = 36
        Me.tjtxtNotes_2.Name = "tjtxtNotes_2"
        Me.tjtxtNotes_2.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtNotes_2.ReadOnly = False
        Me.tjtxtNotes_2.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtNotes_2.Size = New System.Drawing.Size(460, 22)
        Me.tjtxtNotes_2.TabIndex = 4
        Me.tjtxtNotes_2.Tag = ""
        Me.tjtxtNotes_2.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtNotes_2.TJLabelControl = Nothing
        Me.tjtxtNotes_2.ValueIsNumeric = False
        '
        'tjtxtNotes_1
        '
        Me.tjtxtNotes_1.AcceptsReturn = False
        Me.tjtxtNotes_1.AllowSpaces = False
        Me.tjtxtNotes_1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtNotes_1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtNotes_1.DataBinding = ""
        Me.tjtxtNotes_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtNotes_1.Location = New System.Drawing.Point(25, 0)
        Me.tjtxtNotes_1.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtNotes_1.MaxLength = 36
        Me.tjtxtNotes_1.Name = "tjtxtNotes_1"
        Me.tjtxtNotes_1.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtNotes_1.ReadOnly = False
        Me.tjtxtNotes_1.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtNotes_1.Size = New System.Drawing.Size(460, 22)
        Me.tjtxtNotes_1.TabIndex = 2
        Me.tjtxtNotes_1.Tag = ""
        Me.tjtxtNotes_1.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtNotes_1.TJLabelControl = Nothing
        Me.tjtxtNotes_1.ValueIsNumeric = False
        '
        'tjcboNotes_1
        '
        Me.tjcboNotes_1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboNotes_1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboNotes_1.ComboType = LanriTra.ucTJCombo.ComboTypes.COMBO_ASSET_NOTE
        Me.tjcboNotes_1.DataBinding = ""
        Me.tjcboNotes_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboNotes_1.Location = New System.Drawing.Point(25, 0)
        Me.tjcboNotes_1.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboNotes_1.MaxLength = 0
        Me.tjcboNotes_1.Name = "tjcboNotes_1"
        Me.tjcboNotes_1.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboNotes_1.ReadOnly = False
        Me.tjcboNotes_1.Size = New System.Drawing.Size(480, 22)
        Me.tjcboNotes_1.TabIndex = 1
        Me.tjcboNotes_1.TabStop = False
        Me.tjcboNotes_1.TJLabelControl = Nothing
        Me.tjcboNotes_1.ValueIsHidden = True
        Me.tjcboNotes_1.ValueIsNumeric = False
        Me.tjcboNotes_1.Visible = False
        '
        'tjcboNotes_2
        '
        Me.tjcboNotes_2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboNotes_2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboNotes_2.ComboType = LanriTra.ucTJCombo.ComboTypes.COMBO_ASSET_NOTE
        Me.tjcboNotes_2.DataBinding = ""
        Me.tjcboNotes_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboNotes_2.Location = New System.Drawing.Point(25, 30)
        Me.tjcboNotes_2.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboNotes_2.MaxLength = 0
        Me.tjcboNotes_2.Name = "tjcboNotes_2"
        Me.tjcboNotes_2.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboNotes_2.ReadOnly = False
        Me.tjcboNotes_2.Size = New System.Drawing.Size(480, 22)
        Me.tjcboNotes_2.TabIndex = 3
        Me.tjcboNotes_2.TabStop = False
        Me.tjcboNotes_2.TJLabelControl = Nothing
        Me.tjcboNotes_2.ValueIsHidden = True
        Me.tjcboNotes_2.ValueIsNumeric = False
        Me.tjcboNotes_2.Visible = False
        '
        'tjcboNotes_3
        '
        Me.tjcboNotes_3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboNotes_3.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboNotes_3.ComboType = LanriTra.ucTJCombo.ComboTypes.COMBO_ASSET_NOTE
        Me.tjcboNotes_3.DataBinding = ""
        Me.tjcboNotes_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboNotes_3.Location = New System.Drawing.Point(25, 60)
        Me.tjcboNotes_3.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboNotes_3.MaxLength = 0
        Me.tjcboNotes_3.Name = "tjcboNotes_3"
        Me.tjcboNotes_3.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboNotes_3.ReadOnly = False
        Me.tjcboNotes_3.Size = New System.Drawing.Size(480, 22)
        Me.tjcboNotes_3.TabIndex = 5
        Me.tjcboNotes_3.TabStop = False
        Me.tjcboNotes_3.TJLabelControl = Nothing
        Me.tjcboNotes_3.ValueIsHidden = True
        Me.tjcboNotes_3.ValueIsNumeric = False
        Me.tjcboNotes_3.Visible = False
        '
        'tjcboNotes_4
        '
        Me.tjcboNotes_4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboNotes_4.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboNotes_4.ComboType = LanriTra.ucTJCombo.ComboTypes.COMBO_ASSET_NOTE
        Me.tjcboNotes_4.DataBinding = ""
        Me.tjcboNotes_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboNotes_4.Location = New System.Drawing.Point(545, 0)
        Me.tjcboNotes_4.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboNotes_4.MaxLength = 0
        Me.tjcboNotes_4.Name = "tjcboNotes_4"
        Me.tjcboNotes_4.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboNotes_4.ReadOnly = False
        Me.tjcboNotes_4.Size = New System.Drawing.Size(480, 22)
        Me.tjcboNotes_4.TabIndex = 7
        Me.tjcboNotes_4.TabStop = False
        Me.tjcboNotes_4.TJLabelControl = Nothing
        Me.tjcboNotes_4.ValueIsHidden = True
        Me.tjcboNotes_4.ValueIsNumeric = False
        Me.tjcboNotes_4.Visible = False
        '
        'tjcboNotes_5
        '
        Me.tjcboNotes_5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboNotes_5.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboNotes_5.ComboType = LanriTra.ucTJCombo.ComboTypes.COMBO_ASSET_NOTE
        Me.tjcboNotes_5.DataBinding = ""
        Me.tjcboNotes_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboNotes_5.Location = New System.Drawing.Point(545, 30)
        Me.tjcboNotes_5.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboNotes_5.MaxLength = 0
        Me.tjcboNotes_5.Name = "tjcboNotes_5"
        Me.tjcboNotes_5.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboNotes_5.ReadOnly = False
        Me.tjcboNotes_5.Size = New System.Drawing.Size(480, 22)
        Me.tjcboNotes_5.TabIndex = 9
        Me.tjcboNotes_5.TabStop = False
        Me.tjcboNotes_5.TJLabelControl = Nothing
        Me.tjcboNotes_5.ValueIsHidden = True
        Me.tjcboNotes_5.ValueIsNumeric = False
        Me.tjcboNotes_5.Visible = False
        '
        'tjcboNotes_6
        '
        Me.tjcboNotes_6.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboNotes_6.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboNotes_6.ComboType = LanriTra.ucTJCombo.ComboTypes.COMBO_ASSET_NOTE
        Me.tjcboNotes_6.DataBinding = ""
        Me.tjcboNotes_6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboNotes_6.Location = New System.Drawing.Point(545, 60)
        Me.tjcboNotes_6.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboNotes_6.MaxLength = 0
        Me.tjcboNotes_6.Name = "tjcboNotes_6"
        Me.tjcboNotes_6.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboNotes_6.ReadOnly = False
        Me.tjcboNotes_6.Size = New System.Drawing.Size(480, 22)
        Me.tjcboNotes_6.TabIndex = 11
        Me.tjcboNotes_6.TabStop = False
        Me.tjcboNotes_6.TJLabelControl = Nothing
        Me.tjcboNotes_6.ValueIsHidden = True
        Me.tjcboNotes_6.ValueIsNumeric = False
        Me.tjcboNotes_6.Visible = False
        '
        'ucFANotes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tjtxtNotes_6)
        Me.Controls.Add(Me.tjtxtNotes_5)
        Me.Controls.Add(Me.tjtxtNotes_4)
        Me.Controls.Add(Me.tjtxtNotes_3)
        Me.Controls.Add(Me.tjtxtNotes_2)
        Me.Controls.Add(Me.tjtxtNotes_1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.tjcboNotes_1)
        Me.Controls.Add(Me.tjcboNotes_2)
        Me.Controls.Add(Me.tjcboNotes_3)
        Me.Controls.Add(Me.tjcboNotes_4)
        Me.Controls.Add(Me.tjcboNotes_5)
        Me.Controls.Add(Me.tjcboNotes_6)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "ucFANotes"
        Me.Size = New System.Drawing.Size(1055, 96)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents tjcboNotes_1 As ucTJCombo
    Friend WithEvents tjcboNotes_2 As ucTJCombo
    Friend WithEvents tjcboNotes_3 As ucTJCombo
    Friend WithEvents tjcboNotes_4 As ucTJCombo
    Friend WithEvents tjcboNotes_5 As ucTJCombo
    Friend WithEvents tjcboNotes_6 As ucTJCombo
    Friend WithEvents tjtxtNotes_1 As ucTJTextBox
    Friend WithEvents tjtxtNotes_2 As ucTJTextBox
    Friend WithEvents tjtxtNotes_3 As ucTJTextBox
    Friend WithEvents tjtxtNotes_4 As ucTJTextBox
    Friend WithEvents tjtxtNotes_5 As ucTJTextBox
    Friend WithEvents tjtxtNotes_6 As ucTJTextBox
End Class
