<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDebtorRemindersPending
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDebtorRemindersPending))
        Me.UcTJContlsFormHeader = New TJUI1.ucTJContlsFormHeader()
        Me.stsInfo = New System.Windows.Forms.StatusStrip()
        Me.tsslRecordCount = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel4 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslTotal = New System.Windows.Forms.ToolStripStatusLabel()
        Me.UcDbtrRmdrOpenItems = New LanriTra.ucDbtrRmdrPending()
        Me.stsInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'UcTJContlsFormHeader
        '
        Me.UcTJContlsFormHeader.BackColor = System.Drawing.SystemColors.Window
        Me.UcTJContlsFormHeader.CaptionLeft = "HeaderLeft"
        Me.UcTJContlsFormHeader.CaptionRight = "HeaderRight"
        Me.UcTJContlsFormHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.UcTJContlsFormHeader.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!)
        Me.UcTJContlsFormHeader.HelpButton = False
        Me.UcTJContlsFormHeader.Location = New System.Drawing.Point(0, 0)
        Me.UcTJContlsFormHeader.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.UcTJContlsFormHeader.Name = "UcTJContlsFormHeader"
        Me.UcTJContlsFormHeader.Size = New System.Drawing.Size(624, 29)
        Me.UcTJContlsFormHeader.TabIndex = 7
        Me.UcTJContlsFormHeader.TabStop = False
        '
        'stsInfo
        '
        Me.stsInfo.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.stsInfo.GripStyle = System.Windows.Forms.ToolStripGripStyle.Visible
        Me.stsInfo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsslTotal, Me.tsslRecordCount, Me.ToolStripStatusLabel2, Me.ToolStripStatusLabel3, Me.ToolStripStatusLabel4})
        Me.stsInfo.Location = New System.Drawing.Point(0, 228)
        Me.stsInfo.Name = "stsInfo"
        Me.stsInfo.ShowItemToolTips = True
        Me.stsInfo.Size = New System.Drawing.Size(624, 22)
        Me.stsInfo.TabIndex = 325
        '
        'tsslRecordCount
        '
        Me.tsslRecordCount.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.tsslRecordCount.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.tsslRecordCount.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsslRecordCount.Name = "tsslRecordCount"
        Me.tsslRecordCount.Size = New System.Drawing.Size(562, 17)
        Me.tsslRecordCount.Spring = True
        Me.tsslRecordCount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.ToolStripStatusLabel2.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.ToolStripStatusLabel2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripStatusLabel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(4, 17)
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.ToolStripStatusLabel3.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.ToolStripStatusLabel3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.Size = New System.Drawing.Size(4, 17)
        '
        'ToolStripStatusLabel4
        '
        Me.ToolStripStatusLabel4.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.ToolStripStatusLabel4.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.ToolStripStatusLabel4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripStatusLabel4.Name = "ToolStripStatusLabel4"
        Me.ToolStripStatusLabel4.Size = New System.Drawing.Size(4, 17)
        '
        'tsslTotal
        '
        Me.tsslTotal.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.tsslTotal.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.tsslTotal.Name = "tsslTotal"
        Me.tsslTotal.Size = New System.Drawing.Size(4, 17)
        Me.tsslTotal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'UcDbtrRmdrOpenItems
        '
        Me.UcDbtrRmdrOpenItems.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UcDbtrRmdrOpenItems.Location = New System.Drawing.Point(0, 29)
        Me.UcDbtrRmdrOpenItems.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.UcDbtrRmdrOpenItems.Name = "UcDbtrRmdrOpenItems"
        Me.UcDbtrRmdrOpenItems.Size = New System.Drawing.Size(624, 198)
        Me.UcDbtrRmdrOpenItems.TabIndex = 9
        '
        'frmDebtorRemindersPending
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(624, 250)
        Me.Controls.Add(Me.stsInfo)
        Me.Controls.Add(Me.UcDbtrRmdrOpenItems)
        Me.Controls.Add(Me.UcTJContlsFormHeader)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(640, 280)
        Me.Name = "frmDebtorRemindersPending"
        Me.Text = "Reminders Pending List"
        Me.stsInfo.ResumeLayout(False)
        Me.stsInfo.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents UcTJContlsFormHeader As TJUI1.ucTJContlsFormHeader
    Friend WithEvents UcDbtrRmdrOpenItems As LanriTra.ucDbtrRmdrPending
    Friend WithEvents stsInfo As System.Windows.Forms.StatusStrip
    Friend WithEvents tsslRecordCount As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel4 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslTotal As System.Windows.Forms.ToolStripStatusLabel
End Class
