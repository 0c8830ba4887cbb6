<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDebtorStatementsRun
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDebtorStatementsRun))
        Me.ucdsProduceDocuments = New LanriTra.ucDbtrStmtProdDocs()
        Me.stsInfo = New System.Windows.Forms.StatusStrip()
        Me.tsslPrinted = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslEmailed = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslRecordCount = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslFMASession = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslFMAUser = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslFMAFunction = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslSpacer = New System.Windows.Forms.ToolStripStatusLabel()
        Me.stsInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'ucdsProduceDocuments
        '
        Me.ucdsProduceDocuments.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ucdsProduceDocuments.Location = New System.Drawing.Point(2, 1)
        Me.ucdsProduceDocuments.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ucdsProduceDocuments.MinimumSize = New System.Drawing.Size(833, 304)
        Me.ucdsProduceDocuments.Name = "ucdsProduceDocuments"
        Me.ucdsProduceDocuments.Size = New System.Drawing.Size(833, 304)
        Me.ucdsProduceDocuments.TabIndex = 1
        '
        'stsInfo
        '
        Me.stsInfo.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.stsInfo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsslPrinted, Me.tsslEmailed, Me.tsslRecordCount, Me.tsslSpacer, Me.tsslFMASession, Me.tsslFMAUser, Me.tsslFMAFunction})
        Me.stsInfo.Location = New System.Drawing.Point(0, 306)
        Me.stsInfo.Name = "stsInfo"
        Me.stsInfo.Size = New System.Drawing.Size(836, 22)
        Me.stsInfo.TabIndex = 112
        '
        'tsslPrinted
        '
        Me.tsslPrinted.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.tsslPrinted.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.tsslPrinted.Name = "tsslPrinted"
        Me.tsslPrinted.Size = New System.Drawing.Size(4, 17)
        Me.tsslPrinted.Visible = False
        '
        'tsslEmailed
        '
        Me.tsslEmailed.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.tsslEmailed.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.tsslEmailed.Name = "tsslEmailed"
        Me.tsslEmailed.Size = New System.Drawing.Size(4, 17)
        Me.tsslEmailed.Visible = False
        '
        'tsslRecordCount
        '
        Me.tsslRecordCount.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.tsslRecordCount.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.tsslRecordCount.Name = "tsslRecordCount"
        Me.tsslRecordCount.Size = New System.Drawing.Size(4, 17)
        Me.tsslRecordCount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsslRecordCount.Visible = False
        '
        'tsslFMASession
        '
        Me.tsslFMASession.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.tsslFMASession.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.tsslFMASession.Name = "tsslFMASession"
        Me.tsslFMASession.Size = New System.Drawing.Size(4, 17)
        '
        'tsslFMAUser
        '
        Me.tsslFMAUser.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.tsslFMAUser.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.tsslFMAUser.Name = "tsslFMAUser"
        Me.tsslFMAUser.Size = New System.Drawing.Size(4, 17)
        '
        'tsslFMAFunction
        '
        Me.tsslFMAFunction.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.tsslFMAFunction.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.tsslFMAFunction.Name = "tsslFMAFunction"
        Me.tsslFMAFunction.Size = New System.Drawing.Size(4, 17)
        '
        'tsslSpacer
        '
        Me.tsslSpacer.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.tsslSpacer.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.tsslSpacer.Name = "tsslSpacer"
        Me.tsslSpacer.Size = New System.Drawing.Size(766, 17)
        Me.tsslSpacer.Spring = True
        '
        'frmDebtorStatementsRun
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(836, 328)
        Me.Controls.Add(Me.stsInfo)
        Me.Controls.Add(Me.ucdsProduceDocuments)
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDebtorStatementsRun"
        Me.Text = "Produce Statements"
        Me.stsInfo.ResumeLayout(False)
        Me.stsInfo.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ucdsProduceDocuments As LanriTra.ucDbtrStmtProdDocs
    Friend WithEvents stsInfo As System.Windows.Forms.StatusStrip
    Friend WithEvents tsslRecordCount As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslFMASession As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslFMAUser As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslFMAFunction As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslPrinted As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslEmailed As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslSpacer As System.Windows.Forms.ToolStripStatusLabel
End Class
