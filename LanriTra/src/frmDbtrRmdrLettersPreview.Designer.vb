<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDbtrRmdrLettersPreview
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDbtrRmdrLettersPreview))
        Me.dspPreview = New LanriTra.ucDbtrRmdrLettersPreview()
        Me.SuspendLayout()
        '
        'dspPreview
        '
        Me.dspPreview.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dspPreview.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dspPreview.Location = New System.Drawing.Point(0, 0)
        Me.dspPreview.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.dspPreview.Name = "dspPreview"
        Me.dspPreview.ShowPDF = True
        Me.dspPreview.Size = New System.Drawing.Size(815, 748)
        Me.dspPreview.TabIndex = 0
        '
        'frmDbtrRmdrLettersPreview
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(815, 748)
        Me.Controls.Add(Me.dspPreview)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDbtrRmdrLettersPreview"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmDbtrRmdrLettersPreview"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents dspPreview As LanriTra.ucDbtrRmdrLettersPreview
End Class
