<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrintEmailSave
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrintEmailSave))
        Me.UcTJContlsFormHeader1 = New TJUI1.ucTJContlsFormHeader()
        Me.tjlnWindowBottom = New TJUI1.ucTJContlsLine()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.tjlnBase = New TJUI1.ucTJContlsLine()
        Me.chkReprint = New System.Windows.Forms.CheckBox()
        Me.UctjProduceDocument2 = New LanriTra.uctjProduceDocument()
        Me.UctjProduceDocument1 = New LanriTra.uctjProduceDocument()
        Me.UctjpdMainOutput = New LanriTra.uctjProduceDocument()
        Me.SuspendLayout()
        '
        'UcTJContlsFormHeader1
        '
        Me.UcTJContlsFormHeader1.BackColor = System.Drawing.SystemColors.Window
        Me.UcTJContlsFormHeader1.CaptionLeft = "HeaderLeft"
        Me.UcTJContlsFormHeader1.CaptionRight = "HeaderRight"
        Me.UcTJContlsFormHeader1.Dock = System.Windows.Forms.DockStyle.Top
        Me.UcTJContlsFormHeader1.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!)
        Me.UcTJContlsFormHeader1.HelpButton = False
        Me.UcTJContlsFormHeader1.Location = New System.Drawing.Point(0, 0)
        Me.UcTJContlsFormHeader1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.UcTJContlsFormHeader1.Name = "UcTJContlsFormHeader1"
        Me.UcTJContlsFormHeader1.Size = New System.Drawing.Size(504, 57)
        Me.UcTJContlsFormHeader1.TabIndex = 1
        '
        'tjlnWindowBottom
        '
        Me.tjlnWindowBottom.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tjlnWindowBottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnWindowBottom.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnWindowBottom.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnWindowBottom.FlatLineSize = 4
        Me.tjlnWindowBottom.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnWindowBottom.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.tjUpper
        Me.tjlnWindowBottom.Location = New System.Drawing.Point(2, 221)
        Me.tjlnWindowBottom.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tjlnWindowBottom.Name = "tjlnWindowBottom"
        Me.tjlnWindowBottom.Size = New System.Drawing.Size(499, 4)
        Me.tjlnWindowBottom.TabIndex = 221
        Me.tjlnWindowBottom.TabStop = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Location = New System.Drawing.Point(392, 564)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(100, 26)
        Me.btnCancel.TabIndex = 223
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOK.Location = New System.Drawing.Point(282, 564)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(100, 26)
        Me.btnOK.TabIndex = 222
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'tjlnBase
        '
        Me.tjlnBase.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tjlnBase.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnBase.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnBase.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnBase.FlatLineSize = 4
        Me.tjlnBase.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnBase.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.tjUpper
        Me.tjlnBase.Location = New System.Drawing.Point(3, 552)
        Me.tjlnBase.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tjlnBase.Name = "tjlnBase"
        Me.tjlnBase.Size = New System.Drawing.Size(499, 4)
        Me.tjlnBase.TabIndex = 224
        Me.tjlnBase.TabStop = False
        '
        'chkReprint
        '
        Me.chkReprint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkReprint.AutoSize = True
        Me.chkReprint.Location = New System.Drawing.Point(12, 568)
        Me.chkReprint.Name = "chkReprint"
        Me.chkReprint.Size = New System.Drawing.Size(130, 21)
        Me.chkReprint.TabIndex = 225
        Me.chkReprint.Text = "Mark as ""Reprint"""
        Me.chkReprint.UseVisualStyleBackColor = True
        '
        'UctjProduceDocument2
        '
        Me.UctjProduceDocument2.Compulsary = False
        Me.UctjProduceDocument2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UctjProduceDocument2.Location = New System.Drawing.Point(0, 387)
        Me.UctjProduceDocument2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.UctjProduceDocument2.Name = "UctjProduceDocument2"
        Me.UctjProduceDocument2.Size = New System.Drawing.Size(503, 160)
        Me.UctjProduceDocument2.TabIndex = 3
        '
        'UctjProduceDocument1
        '
        Me.UctjProduceDocument1.Compulsary = False
        Me.UctjProduceDocument1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UctjProduceDocument1.Location = New System.Drawing.Point(0, 225)
        Me.UctjProduceDocument1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.UctjProduceDocument1.Name = "UctjProduceDocument1"
        Me.UctjProduceDocument1.Size = New System.Drawing.Size(503, 160)
        Me.UctjProduceDocument1.TabIndex = 2
        '
        'UctjpdMainOutput
        '
        Me.UctjpdMainOutput.Compulsary = True
        Me.UctjpdMainOutput.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UctjpdMainOutput.Location = New System.Drawing.Point(0, 57)
        Me.UctjpdMainOutput.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.UctjpdMainOutput.Name = "UctjpdMainOutput"
        Me.UctjpdMainOutput.Size = New System.Drawing.Size(503, 160)
        Me.UctjpdMainOutput.TabIndex = 0
        '
        'frmPrintEmailSave
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(504, 602)
        Me.Controls.Add(Me.chkReprint)
        Me.Controls.Add(Me.tjlnBase)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.tjlnWindowBottom)
        Me.Controls.Add(Me.UctjProduceDocument2)
        Me.Controls.Add(Me.UctjProduceDocument1)
        Me.Controls.Add(Me.UcTJContlsFormHeader1)
        Me.Controls.Add(Me.UctjpdMainOutput)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(520, 641)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(520, 641)
        Me.Name = "frmPrintEmailSave"
        Me.ShowInTaskbar = False
        Me.Text = "frmPrintEmailSave"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents UctjpdMainOutput As uctjProduceDocument
    Friend WithEvents UcTJContlsFormHeader1 As TJUI1.ucTJContlsFormHeader
    Friend WithEvents UctjProduceDocument1 As LanriTra.uctjProduceDocument
    Friend WithEvents UctjProduceDocument2 As LanriTra.uctjProduceDocument
    Friend WithEvents tjlnWindowBottom As TJUI1.ucTJContlsLine
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents tjlnBase As TJUI1.ucTJContlsLine
    Friend WithEvents chkReprint As System.Windows.Forms.CheckBox
End Class
