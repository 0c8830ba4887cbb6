<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucFMAPDFViewer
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
        Me.Version = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.uctjlnOKCancelSep = New TJUI1.ucTJContlsLine()
        Me.uctjFormHeader = New TJUI1.ucTJContlsFormHeader()
        Me.tjlnPreviewTop = New TJUI1.ucTJContlsLine()
        Me.tjlnPreviewBase = New TJUI1.ucTJContlsLine()
        Me.tjlnPreviewLeft = New TJUI1.ucTJContlsLine()
        Me.tjlnPreviewRight = New TJUI1.ucTJContlsLine()
        Me.uctjPDFPreview = New TJPDFViewer.PDFViewer()
        Me.SuspendLayout()
        '
        'Version
        '
        Me.Version.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Version.AutoSize = True
        Me.Version.ForeColor = System.Drawing.SystemColors.AppWorkspace
        Me.Version.Location = New System.Drawing.Point(3, 668)
        Me.Version.Name = "Version"
        Me.Version.Size = New System.Drawing.Size(125, 13)
        Me.Version.TabIndex = 84
        Me.Version.Text = "Version {0}.{1:00}.{2}.{3}"
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Location = New System.Drawing.Point(817, 661)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 25)
        Me.btnClose.TabIndex = 83
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'uctjlnOKCancelSep
        '
        Me.uctjlnOKCancelSep.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uctjlnOKCancelSep.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.uctjlnOKCancelSep.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.uctjlnOKCancelSep.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.uctjlnOKCancelSep.FlatLineSize = 3
        Me.uctjlnOKCancelSep.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.uctjlnOKCancelSep.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.TJ_DOUBLE_LINE
        Me.uctjlnOKCancelSep.Location = New System.Drawing.Point(0, 649)
        Me.uctjlnOKCancelSep.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.uctjlnOKCancelSep.Name = "uctjlnOKCancelSep"
        Me.uctjlnOKCancelSep.Size = New System.Drawing.Size(921, 3)
        Me.uctjlnOKCancelSep.TabIndex = 81
        '
        'uctjFormHeader
        '
        Me.uctjFormHeader.BackColor = System.Drawing.SystemColors.Window
        Me.uctjFormHeader.CaptionLeft = "View Document"
        Me.uctjFormHeader.CaptionRight = ""
        Me.uctjFormHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.uctjFormHeader.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!)
        Me.uctjFormHeader.HelpButton = True
        Me.uctjFormHeader.Location = New System.Drawing.Point(0, 0)
        Me.uctjFormHeader.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.uctjFormHeader.Name = "uctjFormHeader"
        Me.uctjFormHeader.Size = New System.Drawing.Size(920, 29)
        Me.uctjFormHeader.TabIndex = 85
        Me.uctjFormHeader.TabStop = False
        '
        'tjlnPreviewTop
        '
        Me.tjlnPreviewTop.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tjlnPreviewTop.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tjlnPreviewTop.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnPreviewTop.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnPreviewTop.FlatLineSize = 1
        Me.tjlnPreviewTop.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnPreviewTop.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.TJ_SINGLE_LINE
        Me.tjlnPreviewTop.Location = New System.Drawing.Point(2, 39)
        Me.tjlnPreviewTop.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjlnPreviewTop.Name = "tjlnPreviewTop"
        Me.tjlnPreviewTop.Size = New System.Drawing.Size(916, 1)
        Me.tjlnPreviewTop.TabIndex = 90
        '
        'tjlnPreviewBase
        '
        Me.tjlnPreviewBase.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tjlnPreviewBase.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tjlnPreviewBase.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnPreviewBase.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnPreviewBase.FlatLineSize = 1
        Me.tjlnPreviewBase.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnPreviewBase.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.TJ_SINGLE_LINE
        Me.tjlnPreviewBase.Location = New System.Drawing.Point(2, 641)
        Me.tjlnPreviewBase.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjlnPreviewBase.Name = "tjlnPreviewBase"
        Me.tjlnPreviewBase.Size = New System.Drawing.Size(916, 1)
        Me.tjlnPreviewBase.TabIndex = 91
        '
        'tjlnPreviewLeft
        '
        Me.tjlnPreviewLeft.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tjlnPreviewLeft.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tjlnPreviewLeft.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnPreviewLeft.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnPreviewLeft.FlatLineSize = 1
        Me.tjlnPreviewLeft.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnPreviewLeft.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.TJ_VERTICAL_LINE
        Me.tjlnPreviewLeft.Location = New System.Drawing.Point(2, 39)
        Me.tjlnPreviewLeft.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjlnPreviewLeft.Name = "tjlnPreviewLeft"
        Me.tjlnPreviewLeft.Size = New System.Drawing.Size(1, 602)
        Me.tjlnPreviewLeft.TabIndex = 92
        '
        'tjlnPreviewRight
        '
        Me.tjlnPreviewRight.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tjlnPreviewRight.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tjlnPreviewRight.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnPreviewRight.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnPreviewRight.FlatLineSize = 1
        Me.tjlnPreviewRight.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnPreviewRight.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.TJ_VERTICAL_LINE
        Me.tjlnPreviewRight.Location = New System.Drawing.Point(918, 39)
        Me.tjlnPreviewRight.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjlnPreviewRight.Name = "tjlnPreviewRight"
        Me.tjlnPreviewRight.Size = New System.Drawing.Size(1, 602)
        Me.tjlnPreviewRight.TabIndex = 93
        '
        'uctjPDFPreview
        '
        Me.uctjPDFPreview.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uctjPDFPreview.DocViewMode = TJPDFViewer.PDFViewer.ViewMode.FitToPage
        Me.uctjPDFPreview.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uctjPDFPreview.Location = New System.Drawing.Point(3, 40)
        Me.uctjPDFPreview.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.uctjPDFPreview.Name = "uctjPDFPreview"
        Me.uctjPDFPreview.ShowEmailButton = True
        Me.uctjPDFPreview.Size = New System.Drawing.Size(914, 600)
        Me.uctjPDFPreview.TabIndex = 94
        '
        'ucFMAPDFViewer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.uctjPDFPreview)
        Me.Controls.Add(Me.tjlnPreviewRight)
        Me.Controls.Add(Me.tjlnPreviewLeft)
        Me.Controls.Add(Me.tjlnPreviewBase)
        Me.Controls.Add(Me.tjlnPreviewTop)
        Me.Controls.Add(Me.uctjFormHeader)
        Me.Controls.Add(Me.Version)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.uctjlnOKCancelSep)
        Me.Name = "ucFMAPDFViewer"
        Me.Size = New System.Drawing.Size(920, 698)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Version As Label
    Friend WithEvents btnClose As Button
    Friend WithEvents uctjlnOKCancelSep As TJUI1.ucTJContlsLine
    Friend WithEvents uctjFormHeader As TJUI1.ucTJContlsFormHeader
    Friend WithEvents tjlnPreviewTop As TJUI1.ucTJContlsLine
    Friend WithEvents tjlnPreviewBase As TJUI1.ucTJContlsLine
    Friend WithEvents tjlnPreviewLeft As TJUI1.ucTJContlsLine
    Friend WithEvents tjlnPreviewRight As TJUI1.ucTJContlsLine
    Friend WithEvents uctjPDFPreview As TJPDFViewer.PDFViewer
End Class
