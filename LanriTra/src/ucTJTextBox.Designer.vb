<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucTJTextBox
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
        Me.components = New System.ComponentModel.Container()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.txtText = New System.Windows.Forms.TextBox()
        Me.PopupMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuSearch = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMRU_0 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMRU_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMRU_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMRU_3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMRU_4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMRU_5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnPopup = New System.Windows.Forms.Button()
        Me.PopupMenu.SuspendLayout
        Me.SuspendLayout
        '
        'btnSearch
        '
        Me.btnSearch.CausesValidation = false
        Me.btnSearch.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSearch.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnSearch.Location = New System.Drawing.Point(96, 2)
        Me.btnSearch.Margin = New System.Windows.Forms.Padding(8)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(17, 18)
        Me.btnSearch.TabIndex = 2
        Me.btnSearch.TabStop = false
        Me.btnSearch.UseVisualStyleBackColor = true
        Me.btnSearch.Visible = false
        '
        'txtText
        '
        Me.txtText.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom)  _
            Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.txtText.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtText.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtText.Location = New System.Drawing.Point(2, 2)
        Me.txtText.Margin = New System.Windows.Forms.Padding(8)
        Me.txtText.Name = "txtText"
        Me.txtText.Size = New System.Drawing.Size(188, 18)
        Me.txtText.TabIndex = 0
        '
        'PopupMenu
        '
        Me.PopupMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSearch, Me.ToolStripSeparator1, Me.mnuMRU_0, Me.mnuMRU_1, Me.mnuMRU_2, Me.mnuMRU_3, Me.mnuMRU_4, Me.mnuMRU_5})
        Me.PopupMenu.Name = "ContextMenuStrip"
        Me.PopupMenu.ShowImageMargin = false
        Me.PopupMenu.Size = New System.Drawing.Size(85, 164)
        Me.PopupMenu.Tag = ""
        '
        'mnuSearch
        '
        Me.mnuSearch.Name = "mnuSearch"
        Me.mnuSearch.Size = New System.Drawing.Size(84, 22)
        Me.mnuSearch.Text = "Search"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(81, 6)
        '
        'mnuMRU_0
        '
        Me.mnuMRU_0.Name = "mnuMRU_0"
        Me.mnuMRU_0.Size = New System.Drawing.Size(84, 22)
        Me.mnuMRU_0.Visible = false
        '
        'mnuMRU_1
        '
        Me.mnuMRU_1.Name = "mnuMRU_1"
        Me.mnuMRU_1.Size = New System.Drawing.Size(84, 22)
        Me.mnuMRU_1.Visible = false
        '
        'mnuMRU_2
        '
        Me.mnuMRU_2.Name = "mnuMRU_2"
        Me.mnuMRU_2.Size = New System.Drawing.Size(84, 22)
        Me.mnuMRU_2.Visible = false
        '
        'mnuMRU_3
        '
        Me.mnuMRU_3.Name = "mnuMRU_3"
        Me.mnuMRU_3.Size = New System.Drawing.Size(84, 22)
        Me.mnuMRU_3.Visible = false
        '
        'mnuMRU_4
        '
        Me.mnuMRU_4.Name = "mnuMRU_4"
        Me.mnuMRU_4.Size = New System.Drawing.Size(84, 22)
        Me.mnuMRU_4.Visible = false
        '
        'mnuMRU_5
        '
        Me.mnuMRU_5.Name = "mnuMRU_5"
        Me.mnuMRU_5.Size = New System.Drawing.Size(84, 22)
        Me.mnuMRU_5.Visible = false
        '
        'btnPopup
        '
        Me.btnPopup.CausesValidation = false
        Me.btnPopup.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnPopup.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPopup.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnPopup.Location = New System.Drawing.Point(115, 2)
        Me.btnPopup.Margin = New System.Windows.Forms.Padding(8)
        Me.btnPopup.Name = "btnPopup"
        Me.btnPopup.Size = New System.Drawing.Size(17, 18)
        Me.btnPopup.TabIndex = 3
        Me.btnPopup.TabStop = false
        Me.btnPopup.UseVisualStyleBackColor = true
        Me.btnPopup.Visible = false
        '
        'ucTJTextBox
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8!, 16!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnPopup)
        Me.Controls.Add(Me.btnSearch)
        Me.Controls.Add(Me.txtText)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.MinimumSize = New System.Drawing.Size(0, 22)
        Me.Name = "ucTJTextBox"
        Me.Size = New System.Drawing.Size(192, 22)
        Me.PopupMenu.ResumeLayout(false)
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents txtText As System.Windows.Forms.TextBox
    Friend WithEvents PopupMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuSearch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuMRU_0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMRU_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMRU_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMRU_3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMRU_4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMRU_5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPopup As System.Windows.Forms.Button

End Class
