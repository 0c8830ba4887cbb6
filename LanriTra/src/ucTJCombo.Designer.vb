<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucTJCombo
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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucTJCombo))
		Me.PopupMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.mnuSort_1 = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSort_2 = New System.Windows.Forms.ToolStripMenuItem()
		Me.btnSearch = New System.Windows.Forms.Button()
		Me.txtText = New System.Windows.Forms.TextBox()
		Me.cboSearch = New C1.Win.C1List.C1Combo()
		Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
		Me.btnPopup = New System.Windows.Forms.Button()
		Me.pnlPopup = New System.Windows.Forms.Panel()
		Me.PopupMenu.SuspendLayout()
		CType(Me.cboSearch, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.pnlPopup.SuspendLayout()
		Me.SuspendLayout()
		'
		'PopupMenu
		'
		Me.PopupMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSort_1, Me.mnuSort_2})
		Me.PopupMenu.Name = "ContextMenuStrip"
		Me.PopupMenu.Size = New System.Drawing.Size(107, 48)
		Me.PopupMenu.Tag = "Sorted By:"
		Me.PopupMenu.Text = "Sorted By:"
		'
		'mnuSort_1
		'
		Me.mnuSort_1.Checked = True
		Me.mnuSort_1.CheckOnClick = True
		Me.mnuSort_1.CheckState = System.Windows.Forms.CheckState.Checked
		Me.mnuSort_1.Name = "mnuSort_1"
		Me.mnuSort_1.Size = New System.Drawing.Size(106, 22)
		Me.mnuSort_1.Text = "Code"
		'
		'mnuSort_2
		'
		Me.mnuSort_2.CheckOnClick = True
		Me.mnuSort_2.Name = "mnuSort_2"
		Me.mnuSort_2.Size = New System.Drawing.Size(106, 22)
		Me.mnuSort_2.Text = "Name"
		'
		'btnSearch
		'
		Me.btnSearch.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
		Me.btnSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.btnSearch.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnSearch.Location = New System.Drawing.Point(96, 2)
		Me.btnSearch.Margin = New System.Windows.Forms.Padding(8)
		Me.btnSearch.Name = "btnSearch"
		Me.btnSearch.Size = New System.Drawing.Size(17, 18)
		Me.btnSearch.TabIndex = 18
		Me.btnSearch.TabStop = False
		Me.btnSearch.UseVisualStyleBackColor = True
		Me.btnSearch.Visible = False
		'
		'txtText
		'
		Me.txtText.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.txtText.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtText.Location = New System.Drawing.Point(2, 2)
		Me.txtText.Margin = New System.Windows.Forms.Padding(8)
		Me.txtText.Name = "txtText"
		Me.txtText.Size = New System.Drawing.Size(130, 18)
		Me.txtText.TabIndex = 17
		'
		'cboSearch
		'
		Me.cboSearch.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
		Me.cboSearch.AutoSize = False
		Me.cboSearch.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.cboSearch.Caption = ""
		Me.cboSearch.CaptionHeight = 17
		Me.cboSearch.CaptionVisible = False
		Me.cboSearch.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
		Me.cboSearch.ColumnCaptionHeight = 17
		Me.cboSearch.ColumnFooterHeight = 17
		Me.cboSearch.ColumnHeaders = False
		Me.cboSearch.ComboStyle = C1.Win.C1List.ComboStyleEnum.DropdownList
		Me.cboSearch.ContentHeight = 18
		Me.cboSearch.DeadAreaBackColor = System.Drawing.Color.Empty
		Me.cboSearch.DropdownPosition = CType(3, C1.Win.C1List.DropdownPositionEnum)
		Me.cboSearch.DropDownWidth = 333
		Me.cboSearch.EditorBackColor = System.Drawing.SystemColors.Window
		Me.cboSearch.EditorFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboSearch.EditorForeColor = System.Drawing.SystemColors.WindowText
		Me.cboSearch.EditorHeight = 18
		Me.cboSearch.ExtendRightColumn = True
		Me.cboSearch.Font = New System.Drawing.Font("Segoe UI", 9.75!)
		Me.cboSearch.Images.Add(CType(resources.GetObject("cboSearch.Images"), System.Drawing.Image))
		Me.cboSearch.ItemHeight = 18
		Me.cboSearch.Location = New System.Drawing.Point(2, 2)
		Me.cboSearch.Margin = New System.Windows.Forms.Padding(8, 16, 8, 16)
		Me.cboSearch.MatchCol = CType(5, C1.Win.C1List.MatchColEnum)
		Me.cboSearch.MatchEntryTimeout = CType(2000, Long)
		Me.cboSearch.MaxDropDownItems = CType(20, Short)
		Me.cboSearch.MaxLength = 32767
		Me.cboSearch.MouseCursor = System.Windows.Forms.Cursors.Default
		Me.cboSearch.Name = "cboSearch"
		Me.cboSearch.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
		Me.cboSearch.RowSubDividerColor = System.Drawing.Color.DarkGray
		Me.cboSearch.Size = New System.Drawing.Size(176, 18)
		Me.cboSearch.TabIndex = 19
		Me.cboSearch.TabStop = False
		Me.cboSearch.Tag = ""
		Me.cboSearch.Visible = False
		Me.cboSearch.PropBag = resources.GetString("cboSearch.PropBag")
		'
		'btnPopup
		'
		Me.btnPopup.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
		Me.btnPopup.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.btnPopup.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnPopup.Location = New System.Drawing.Point(1, 0)
		Me.btnPopup.Margin = New System.Windows.Forms.Padding(8)
		Me.btnPopup.Name = "btnPopup"
		Me.btnPopup.Size = New System.Drawing.Size(17, 18)
		Me.btnPopup.TabIndex = 19
		Me.btnPopup.TabStop = False
		Me.btnPopup.UseVisualStyleBackColor = True
		'
		'pnlPopup
		'
		Me.pnlPopup.Controls.Add(Me.btnPopup)
		Me.pnlPopup.Location = New System.Drawing.Point(180, 2)
		Me.pnlPopup.Name = "pnlPopup"
		Me.pnlPopup.Size = New System.Drawing.Size(18, 18)
		Me.pnlPopup.TabIndex = 20
		Me.pnlPopup.Visible = False
		'
		'ucTJCombo
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.Controls.Add(Me.pnlPopup)
		Me.Controls.Add(Me.btnSearch)
		Me.Controls.Add(Me.txtText)
		Me.Controls.Add(Me.cboSearch)
		Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
		Me.Margin = New System.Windows.Forms.Padding(4)
		Me.Name = "ucTJCombo"
		Me.Size = New System.Drawing.Size(200, 22)
		Me.PopupMenu.ResumeLayout(False)
		CType(Me.cboSearch, System.ComponentModel.ISupportInitialize).EndInit()
		Me.pnlPopup.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
    Friend WithEvents PopupMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuSort_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSort_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents txtText As System.Windows.Forms.TextBox
    Friend WithEvents cboSearch As C1.Win.C1List.C1Combo
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents pnlPopup As System.Windows.Forms.Panel
    Friend WithEvents btnPopup As System.Windows.Forms.Button

End Class
