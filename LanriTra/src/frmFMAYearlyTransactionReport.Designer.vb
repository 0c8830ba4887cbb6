<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFMAYearlyTransactionReport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFMAYearlyTransactionReport))
        Me.UcFMAYearlyTransactionReport1 = New LanriTra.ucFMAYearlyTransactionReport()
        Me.SuspendLayout()
        '
        'UcFMAYearlyTransactionReport1
        '
        Me.UcFMAYearlyTransactionReport1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.UcFMAYearlyTransactionReport1.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.UcFMAYearlyTransactionReport1.Location = New System.Drawing.Point(0, 0)
        Me.UcFMAYearlyTransactionReport1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.UcFMAYearlyTransactionReport1.Name = "UcFMAYearlyTransactionReport1"
        Me.UcFMAYearlyTransactionReport1.Size = New System.Drawing.Size(672, 191)
        Me.UcFMAYearlyTransactionReport1.TabIndex = 0
        '
        'frmFMAYearlyTransactionReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(672, 192)
        Me.Controls.Add(Me.UcFMAYearlyTransactionReport1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(688, 230)
        Me.MinimumSize = New System.Drawing.Size(688, 230)
        Me.Name = "frmFMAYearlyTransactionReport"
        Me.Text = "FMA Yearly Transaction Reporting"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents UcFMAYearlyTransactionReport1 As ucFMAYearlyTransactionReport

End Class
