<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFMAFAImport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFMAFAImport))
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.ucTJContlsFormHeader = New TJUI1.ucTJContlsFormHeader()
        Me.stsInfo = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ucFMAFAImport = New LanriTra.ucFMAFAImport()
        Me.stsInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancel.Location = New System.Drawing.Point(482, 13)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancel.Size = New System.Drawing.Size(90, 25)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.TabStop = False
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'ucTJContlsFormHeader
        '
        Me.ucTJContlsFormHeader.BackColor = System.Drawing.SystemColors.Window
        Me.ucTJContlsFormHeader.CaptionLeft = ""
        Me.ucTJContlsFormHeader.CaptionRight = ""
        Me.ucTJContlsFormHeader.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!)
        Me.ucTJContlsFormHeader.Location = New System.Drawing.Point(0, 0)
        Me.ucTJContlsFormHeader.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.ucTJContlsFormHeader.Name = "ucTJContlsFormHeader"
        Me.ucTJContlsFormHeader.Size = New System.Drawing.Size(584, 50)
        Me.ucTJContlsFormHeader.TabIndex = 10
        Me.ucTJContlsFormHeader.TabStop = False
        '
        'stsInfo
        '
        Me.stsInfo.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.stsInfo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2, Me.ToolStripStatusLabel3})
        Me.stsInfo.Location = New System.Drawing.Point(0, 100)
        Me.stsInfo.Name = "stsInfo"
        Me.stsInfo.Size = New System.Drawing.Size(584, 22)
        Me.stsInfo.TabIndex = 11
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(0, 17)
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(569, 17)
        Me.ToolStripStatusLabel2.Spring = True
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.Size = New System.Drawing.Size(0, 17)
        '
        'ucFMAFAImport
        '
        Me.ucFMAFAImport.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.ucFMAFAImport.Location = New System.Drawing.Point(0, 50)
        Me.ucFMAFAImport.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ucFMAFAImport.Name = "ucFMAFAImport"
        Me.ucFMAFAImport.Size = New System.Drawing.Size(584, 46)
        Me.ucFMAFAImport.TabIndex = 12
        '
        'frmFMAFAImport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(584, 122)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.ucFMAFAImport)
        Me.Controls.Add(Me.stsInfo)
        Me.Controls.Add(Me.ucTJContlsFormHeader)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmFMAFAImport"
        Me.Text = "FMA Import Fixed Assets Master Data"
        Me.stsInfo.ResumeLayout(False)
        Me.stsInfo.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ucTJContlsFormHeader As TJUI1.ucTJContlsFormHeader
    Friend WithEvents stsInfo As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ucFMAFAImport As LanriTra.ucFMAFAImport
End Class
