<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPDFView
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPDFView))
        Me.ucFMAPDFViewer = New LanriTra.ucFMAPDFViewer()
        Me.SuspendLayout()
        '
        'ucFMAPDFViewer
        '
        Me.ucFMAPDFViewer.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ucFMAPDFViewer.Location = New System.Drawing.Point(0, 0)
        Me.ucFMAPDFViewer.Name = "ucFMAPDFViewer"
        Me.ucFMAPDFViewer.Size = New System.Drawing.Size(847, 625)
        Me.ucFMAPDFViewer.TabIndex = 0
        '
        'frmPDFView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(843, 627)
        Me.Controls.Add(Me.ucFMAPDFViewer)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPDFView"
        Me.Text = "View Document"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ucFMAPDFViewer As LanriTra.ucFMAPDFViewer
End Class
