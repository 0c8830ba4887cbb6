<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucTJLabel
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
        Me.txtLabel = New System.Windows.Forms.TextBox()
        Me.lblAutoSize = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'txtLabel
        '
        Me.txtLabel.BackColor = System.Drawing.SystemColors.Control
        Me.txtLabel.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLabel.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLabel.Location = New System.Drawing.Point(0, 0)
        Me.txtLabel.Margin = New System.Windows.Forms.Padding(8)
        Me.txtLabel.Name = "txtLabel"
        Me.txtLabel.ReadOnly = True
        Me.txtLabel.Size = New System.Drawing.Size(1000, 18)
        Me.txtLabel.TabIndex = 0
        Me.txtLabel.TabStop = False
        '
        'lblAutoSize
        '
        Me.lblAutoSize.AutoSize = True
        Me.lblAutoSize.Location = New System.Drawing.Point(0, 0)
        Me.lblAutoSize.Name = "lblAutoSize"
        Me.lblAutoSize.Size = New System.Drawing.Size(0, 13)
        Me.lblAutoSize.TabIndex = 1
        Me.lblAutoSize.Visible = False
        '
        'ucTJLabel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.txtLabel)
        Me.Controls.Add(Me.lblAutoSize)
        Me.Name = "ucTJLabel"
        Me.Size = New System.Drawing.Size(150, 18)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents txtLabel As System.Windows.Forms.TextBox
    Friend WithEvents lblAutoSize As System.Windows.Forms.Label

End Class
