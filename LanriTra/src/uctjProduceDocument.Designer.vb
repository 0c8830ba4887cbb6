<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uctjProduceDocument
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
        Me.btnFolder = New System.Windows.Forms.Button()
        Me.lblFolder = New System.Windows.Forms.Label()
        Me.txtFolder = New System.Windows.Forms.TextBox()
        Me.chkPrint = New System.Windows.Forms.CheckBox()
        Me.tjlnInternalCopyH = New TJUI1.ucTJContlsLine()
        Me.tjlnInternalCopyV = New TJUI1.ucTJContlsLine()
        Me.btnSelectPrinter = New System.Windows.Forms.Button()
        Me.lblTray = New System.Windows.Forms.Label()
        Me.lblPrinter = New System.Windows.Forms.Label()
        Me.txtTray = New System.Windows.Forms.TextBox()
        Me.txtPrinter = New System.Windows.Forms.TextBox()
        Me.rbtPrint = New System.Windows.Forms.RadioButton()
        Me.rbtSaveAsPDF = New System.Windows.Forms.RadioButton()
        Me.rbtEmail = New System.Windows.Forms.RadioButton()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'btnFolder
        '
        Me.btnFolder.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFolder.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnFolder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFolder.Location = New System.Drawing.Point(395, 68)
        Me.btnFolder.Name = "btnFolder"
        Me.btnFolder.Size = New System.Drawing.Size(100, 26)
        Me.btnFolder.TabIndex = 242
        Me.btnFolder.Text = "Select Folder"
        Me.btnFolder.UseVisualStyleBackColor = True
        '
        'lblFolder
        '
        Me.lblFolder.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblFolder.AutoSize = True
        Me.lblFolder.Location = New System.Drawing.Point(79, 71)
        Me.lblFolder.Name = "lblFolder"
        Me.lblFolder.Size = New System.Drawing.Size(45, 17)
        Me.lblFolder.TabIndex = 241
        Me.lblFolder.Text = "Folder"
        '
        'txtFolder
        '
        Me.txtFolder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFolder.Location = New System.Drawing.Point(134, 68)
        Me.txtFolder.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtFolder.Name = "txtFolder"
        Me.txtFolder.ReadOnly = True
        Me.txtFolder.Size = New System.Drawing.Size(254, 25)
        Me.txtFolder.TabIndex = 240
        '
        'chkPrint
        '
        Me.chkPrint.AutoSize = True
        Me.chkPrint.Checked = True
        Me.chkPrint.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPrint.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!)
        Me.chkPrint.ForeColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(9, Byte), Integer))
        Me.chkPrint.Location = New System.Drawing.Point(13, 6)
        Me.chkPrint.Name = "chkPrint"
        Me.chkPrint.Size = New System.Drawing.Size(102, 21)
        Me.chkPrint.TabIndex = 239
        Me.chkPrint.Text = "Print Option"
        Me.chkPrint.UseVisualStyleBackColor = True
        '
        'tjlnInternalCopyH
        '
        Me.tjlnInternalCopyH.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tjlnInternalCopyH.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tjlnInternalCopyH.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(9, Byte), Integer))
        Me.tjlnInternalCopyH.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnInternalCopyH.FlatLineSize = 1
        Me.tjlnInternalCopyH.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnInternalCopyH.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.LineStyle_Horizontal_FlatCenter
        Me.tjlnInternalCopyH.Location = New System.Drawing.Point(6, 29)
        Me.tjlnInternalCopyH.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tjlnInternalCopyH.Name = "tjlnInternalCopyH"
        Me.tjlnInternalCopyH.Size = New System.Drawing.Size(490, 1)
        Me.tjlnInternalCopyH.TabIndex = 237
        Me.tjlnInternalCopyH.TabStop = False
        '
        'tjlnInternalCopyV
        '
        Me.tjlnInternalCopyV.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tjlnInternalCopyV.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(9, Byte), Integer))
        Me.tjlnInternalCopyV.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnInternalCopyV.FlatLineSize = 6
        Me.tjlnInternalCopyV.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnInternalCopyV.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.LineStyle_Vertical_FlatCenter
        Me.tjlnInternalCopyV.Location = New System.Drawing.Point(6, 9)
        Me.tjlnInternalCopyV.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tjlnInternalCopyV.Name = "tjlnInternalCopyV"
        Me.tjlnInternalCopyV.Size = New System.Drawing.Size(6, 20)
        Me.tjlnInternalCopyV.TabIndex = 238
        Me.tjlnInternalCopyV.TabStop = False
        '
        'btnSelectPrinter
        '
        Me.btnSelectPrinter.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelectPrinter.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnSelectPrinter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSelectPrinter.Location = New System.Drawing.Point(395, 100)
        Me.btnSelectPrinter.Name = "btnSelectPrinter"
        Me.btnSelectPrinter.Size = New System.Drawing.Size(100, 26)
        Me.btnSelectPrinter.TabIndex = 236
        Me.btnSelectPrinter.Text = "Select Printer"
        Me.btnSelectPrinter.UseVisualStyleBackColor = True
        '
        'lblTray
        '
        Me.lblTray.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTray.AutoSize = True
        Me.lblTray.Location = New System.Drawing.Point(79, 131)
        Me.lblTray.Name = "lblTray"
        Me.lblTray.Size = New System.Drawing.Size(32, 17)
        Me.lblTray.TabIndex = 235
        Me.lblTray.Text = "Tray"
        '
        'lblPrinter
        '
        Me.lblPrinter.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblPrinter.AutoSize = True
        Me.lblPrinter.Location = New System.Drawing.Point(79, 103)
        Me.lblPrinter.Name = "lblPrinter"
        Me.lblPrinter.Size = New System.Drawing.Size(46, 17)
        Me.lblPrinter.TabIndex = 234
        Me.lblPrinter.Text = "Printer"
        '
        'txtTray
        '
        Me.txtTray.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTray.Location = New System.Drawing.Point(134, 128)
        Me.txtTray.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTray.Name = "txtTray"
        Me.txtTray.ReadOnly = True
        Me.txtTray.Size = New System.Drawing.Size(254, 25)
        Me.txtTray.TabIndex = 233
        '
        'txtPrinter
        '
        Me.txtPrinter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPrinter.Location = New System.Drawing.Point(134, 100)
        Me.txtPrinter.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtPrinter.Name = "txtPrinter"
        Me.txtPrinter.ReadOnly = True
        Me.txtPrinter.Size = New System.Drawing.Size(254, 25)
        Me.txtPrinter.TabIndex = 232
        '
        'rbtPrint
        '
        Me.rbtPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.rbtPrint.AutoSize = True
        Me.rbtPrint.Checked = True
        Me.rbtPrint.Location = New System.Drawing.Point(6, 101)
        Me.rbtPrint.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.rbtPrint.Name = "rbtPrint"
        Me.rbtPrint.Size = New System.Drawing.Size(55, 21)
        Me.rbtPrint.TabIndex = 231
        Me.rbtPrint.TabStop = True
        Me.rbtPrint.Text = "Print:"
        Me.rbtPrint.UseVisualStyleBackColor = True
        '
        'rbtSaveAsPDF
        '
        Me.rbtSaveAsPDF.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.rbtSaveAsPDF.AutoSize = True
        Me.rbtSaveAsPDF.Location = New System.Drawing.Point(6, 69)
        Me.rbtSaveAsPDF.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.rbtSaveAsPDF.Name = "rbtSaveAsPDF"
        Me.rbtSaveAsPDF.Size = New System.Drawing.Size(51, 21)
        Me.rbtSaveAsPDF.TabIndex = 230
        Me.rbtSaveAsPDF.Text = "PDF:"
        Me.rbtSaveAsPDF.UseVisualStyleBackColor = True
        '
        'rbtEmail
        '
        Me.rbtEmail.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.rbtEmail.AutoSize = True
        Me.rbtEmail.Location = New System.Drawing.Point(6, 37)
        Me.rbtEmail.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.rbtEmail.Name = "rbtEmail"
        Me.rbtEmail.Size = New System.Drawing.Size(57, 21)
        Me.rbtEmail.TabIndex = 229
        Me.rbtEmail.Text = "Email"
        Me.rbtEmail.UseVisualStyleBackColor = True
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!)
        Me.lblTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(9, Byte), Integer))
        Me.lblTitle.Location = New System.Drawing.Point(10, 7)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(33, 17)
        Me.lblTitle.TabIndex = 243
        Me.lblTitle.Text = "Title"
        Me.lblTitle.Visible = False
        '
        'uctjProduceDocument
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.btnFolder)
        Me.Controls.Add(Me.lblFolder)
        Me.Controls.Add(Me.txtFolder)
        Me.Controls.Add(Me.chkPrint)
        Me.Controls.Add(Me.tjlnInternalCopyH)
        Me.Controls.Add(Me.tjlnInternalCopyV)
        Me.Controls.Add(Me.btnSelectPrinter)
        Me.Controls.Add(Me.lblTray)
        Me.Controls.Add(Me.lblPrinter)
        Me.Controls.Add(Me.txtTray)
        Me.Controls.Add(Me.txtPrinter)
        Me.Controls.Add(Me.rbtPrint)
        Me.Controls.Add(Me.rbtSaveAsPDF)
        Me.Controls.Add(Me.rbtEmail)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "uctjProduceDocument"
        Me.Size = New System.Drawing.Size(503, 156)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnFolder As Button
    Friend WithEvents lblFolder As Label
    Friend WithEvents txtFolder As System.Windows.Forms.TextBox
    Friend WithEvents chkPrint As CheckBox
    Friend WithEvents tjlnInternalCopyH As TJUI1.ucTJContlsLine
    Friend WithEvents tjlnInternalCopyV As TJUI1.ucTJContlsLine
    Friend WithEvents btnSelectPrinter As Button
    Friend WithEvents lblTray As Label
    Friend WithEvents lblPrinter As Label
    Friend WithEvents txtTray As TextBox
    Friend WithEvents txtPrinter As TextBox
    Friend WithEvents rbtPrint As RadioButton
    Friend WithEvents rbtSaveAsPDF As RadioButton
    Friend WithEvents rbtEmail As RadioButton
    Friend WithEvents lblTitle As Label
End Class
