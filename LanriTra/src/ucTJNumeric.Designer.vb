<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucTJNumeric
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
        Me.c1Numeric = New C1.Win.C1Input.C1NumericEdit()
        CType(Me.c1Numeric,System.ComponentModel.ISupportInitialize).BeginInit
        Me.SuspendLayout
        '
        'c1Numeric
        '
        Me.c1Numeric.AutoSize = false
        Me.c1Numeric.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.c1Numeric.DisplayFormat.CustomFormat = "#0"
        Me.c1Numeric.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.c1Numeric.DisplayFormat.Inherit = CType(216, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.c1Numeric.EditFormat.CustomFormat = "#0"
        Me.c1Numeric.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.c1Numeric.EditFormat.Inherit = CType(216, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.c1Numeric.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.c1Numeric.Location = New System.Drawing.Point(2, 2)
        Me.c1Numeric.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1Numeric.Name = "c1Numeric"
        Me.c1Numeric.Size = New System.Drawing.Size(90, 18)
        Me.c1Numeric.TabIndex = 16
        Me.c1Numeric.Tag = Nothing
        Me.c1Numeric.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.c1Numeric.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.None
        '
        'ucTJNumeric
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7!, 17!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.c1Numeric)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "ucTJNumeric"
        Me.Size = New System.Drawing.Size(100, 22)
        CType(Me.c1Numeric,System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents c1Numeric As C1.Win.C1Input.C1NumericEdit
End Class
