<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFMAEventsLogEnquiry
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFMAEventsLogEnquiry))
        Me.UcEventLogEnq = New LanriTra.ucEventLogEnq()
        Me.SuspendLayout()
        '
        'UcEventLogEnq
        '
        Me.UcEventLogEnq.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UcEventLogEnq.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UcEventLogEnq.Location = New System.Drawing.Point(0, 0)
        Me.UcEventLogEnq.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.UcEventLogEnq.MinimumSize = New System.Drawing.Size(1078, 300)
        Me.UcEventLogEnq.Name = "UcEventLogEnq"
        Me.UcEventLogEnq.Size = New System.Drawing.Size(1078, 601)
        Me.UcEventLogEnq.TabIndex = 0
        '
        'frmFMAEventsLogEnquiry
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1078, 602)
        Me.Controls.Add(Me.UcEventLogEnq)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(1094, 344)
        Me.Name = "frmFMAEventsLogEnquiry"
        Me.Text = "frmFMAEventsLogEnquiry"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents UcEventLogEnq As LanriTra.ucEventLogEnq

End Class
