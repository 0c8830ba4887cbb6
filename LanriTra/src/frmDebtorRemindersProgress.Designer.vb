<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDebtorRemindersProgress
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDebtorRemindersProgress))
        Me.UcDbtrRmdrLettersProdDocs = New LanriTra.ucDbtrRmdrLettersProdDocs()
        Me.SuspendLayout()
        '
        'UcDbtrRmdrLettersProdDocs
        '
        Me.UcDbtrRmdrLettersProdDocs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.UcDbtrRmdrLettersProdDocs.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UcDbtrRmdrLettersProdDocs.Location = New System.Drawing.Point(0, 0)
        Me.UcDbtrRmdrLettersProdDocs.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.UcDbtrRmdrLettersProdDocs.Name = "UcDbtrRmdrLettersProdDocs"
        Me.UcDbtrRmdrLettersProdDocs.Size = New System.Drawing.Size(523, 222)
        Me.UcDbtrRmdrLettersProdDocs.TabIndex = 0
        '
        'frmDebtorRemindersProgress
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(524, 223)
        Me.Controls.Add(Me.UcDbtrRmdrLettersProdDocs)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDebtorRemindersProgress"
        Me.Text = "frmDebtorRemindersProgress"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UcDbtrRmdrLettersProdDocs As LanriTra.ucDbtrRmdrLettersProdDocs
End Class
