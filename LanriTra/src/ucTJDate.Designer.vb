<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucTJDate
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
        Me.c1Date = New C1.Win.C1Input.C1DateEdit()
        Me.btnDropDown = New System.Windows.Forms.Button()
        CType(Me.c1Date, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'c1Date
        '
        Me.c1Date.AutoSize = False
        Me.c1Date.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.c1Date.Calendar.BackColor = System.Drawing.Color.White
        Me.c1Date.Calendar.DayNameLength = 3
        Me.c1Date.Calendar.FirstDayOfWeek = System.Windows.Forms.Day.Monday
        Me.c1Date.Calendar.ShowClearButton = False
        Me.c1Date.Calendar.ShowTodayButton = False
        Me.c1Date.DisplayFormat.CustomFormat = "dd/MM/yy"
        Me.c1Date.DisplayFormat.EmptyAsNull = True
        Me.c1Date.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.c1Date.DisplayFormat.Inherit = CType(200, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.c1Date.EditFormat.CustomFormat = "dd/MM/yy"
        Me.c1Date.EditFormat.EmptyAsNull = True
        Me.c1Date.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.c1Date.EditFormat.Inherit = CType(200, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.c1Date.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.c1Date.Location = New System.Drawing.Point(2, 2)
        Me.c1Date.Margin = New System.Windows.Forms.Padding(3, 9, 3, 9)
        Me.c1Date.Name = "c1Date"
        Me.c1Date.Size = New System.Drawing.Size(90, 18)
        Me.c1Date.TabIndex = 0
        Me.c1Date.Tag = Nothing
        Me.c1Date.VisibleButtons = CType((C1.Win.C1Input.DropDownControlButtonFlags.None), C1.Win.C1Input.DropDownControlButtonFlags)
        '
        'btnDropDown
        '
        Me.btnDropDown.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnDropDown.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDropDown.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDropDown.Location = New System.Drawing.Point(93, 2)
        Me.btnDropDown.Margin = New System.Windows.Forms.Padding(8)
        Me.btnDropDown.Name = "btnDropDown"
        Me.btnDropDown.Size = New System.Drawing.Size(17, 18)
        Me.btnDropDown.TabIndex = 1
        Me.btnDropDown.TabStop = False
        Me.btnDropDown.UseVisualStyleBackColor = True
        '
        'ucTJDate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnDropDown)
        Me.Controls.Add(Me.c1Date)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "ucTJDate"
        Me.Size = New System.Drawing.Size(130, 22)
        CType(Me.c1Date, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents c1Date As C1.Win.C1Input.C1DateEdit
    Friend WithEvents btnDropDown As System.Windows.Forms.Button
End Class
