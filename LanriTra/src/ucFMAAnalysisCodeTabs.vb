' Designer half of a user control that lays out a panel filling the control, with two
' row-selecting grids stacked at its top and Amend, Save, Cancel and Rules buttons below them,
' plus a tooltip and a context menu. InitializeComponent suspends layout and brackets the grids
' with BeginInit/EndInit while setting properties, then resumes layout once everything is added.
' The tooltip and context menu are created with the components container, so Dispose releases them
' with it.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ucFMAAnalysisCodeTabs
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Events this control exposes to its host; the delegate types named here fix the arguments a
    ''' handler receives.
    ''' </summary>
    Public Event CancelButton As CancelButtonEventHandler
    Public Event RowChange As RowChangeEventHandler

    ''' <summary>
    ''' Typed references to the master control and to the tabs class; both start as Nothing until
    ''' assigned.
    ''' </summary>
    Private mParent As ucFMAAnalysisCodeMaster
    Private mClass As clsFMAAnalysisCodeTabs
    Private mEx As Exception

    Private mRecordType As mRecordTypes

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base Dispose run even if disposing the components throws.
        Try
            ' Components are released only on an explicit Dispose, not from a finaliser, and only
            ' once InitializeComponent has created the container.
            If disposing AndAlso components IsNot Nothing Then
                ' This container is the one InitializeComponent passes to the ToolTip and
                ' ContextMenuStrip constructors, so disposing it releases both.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucFMAAnalysisCodeTabs))
        Me.pnlData = New System.Windows.Forms.Panel()
        Me.btnRules = New System.Windows.Forms.Button()
        Me.fgData_2 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.fgData_1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.btnAmend = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PopupMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.sepSaveProfile = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSaveProfile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSaveProfileAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlData.SuspendLayout()
        CType(Me.fgData_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgData_1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PopupMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlData
        '
        Me.pnlData.Controls.Add(Me.btnRules)
        Me.pnlData.Controls.Add(Me.fgData_2)
        Me.pnlData.Controls.Add(Me.fgData_1)
        Me.pnlData.Controls.Add(Me.btnAmend)
        Me.pnlData.Controls.Add(Me.btnCancel)
        Me.pnlData.Controls.Add(Me.btnSave)
        Me.pnlData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlData.Location = New System.Drawing.Point(0, 0)
        Me.pnlData.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.pnlData.Name = "pnlData"
        Me.pnlData.Size = New System.Drawing.Size(725, 477)
        Me.pnlData.TabIndex = 0
        '
        'btnRules
        '
        Me.btnRules.BackColor = System.Drawing.SystemColors.Control
        Me.btnRules.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnRules.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRules.Location = New System.Drawing.Point(278, 330)
        Me.btnRules.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.btnRules.Name = "btnRules"
        Me.btnRules.Size = New System.Drawing.Size(160, 26)
        Me.btnRules.TabIndex = 3
        Me.btnRules.Text = "Amend Rules"
        Me.ToolTip1.SetToolTip(Me.btnRules, "Add/Amend/Delete")
        Me.btnRules.UseVisualStyleBackColor = False
        Me.btnRules.Visible = False
        '
        'fgData_2
        '
        Me.fgData_2.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgData_2.AllowEditing = False
        Me.fgData_2.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.FixedOnly
        Me.fgData_2.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgData_2.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.fgData_2.ColumnInfo = "1,0,0,0,0,120,Columns:"
        Me.fgData_2.Dock = System.Windows.Forms.DockStyle.Top
        Me.fgData_2.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.fgData_2.Location = New System.Drawing.Point(0, 143)
        Me.fgData_2.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.fgData_2.Name = "fgData_2"
        Me.fgData_2.Rows.Count = 4
        Me.fgData_2.Rows.DefaultSize = 24
        Me.fgData_2.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgData_2.Size = New System.Drawing.Size(725, 100)
        Me.fgData_2.StyleInfo = resources.GetString("fgData_2.StyleInfo")
        Me.fgData_2.TabIndex = 1
        Me.fgData_2.Tag = "0"
        Me.fgData_2.Visible = False
        '
        'fgData_1
        '
        Me.fgData_1.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgData_1.AllowEditing = False
        Me.fgData_1.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.FixedOnly
        Me.fgData_1.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgData_1.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.fgData_1.ColumnInfo = "1,0,0,0,0,120,Columns:"
        Me.fgData_1.Dock = System.Windows.Forms.DockStyle.Top
        Me.fgData_1.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.fgData_1.Location = New System.Drawing.Point(0, 0)
        Me.fgData_1.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.fgData_1.Name = "fgData_1"
        Me.fgData_1.Rows.Count = 3
        Me.fgData_1.Rows.DefaultSize = 24
        Me.fgData_1.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgData_1.Size = New System.Drawing.Size(725, 143)
        Me.fgData_1.StyleInfo = resources.GetString("fgData_1.StyleInfo")
        Me.fgData_1.TabIndex = 0
        Me.fgData_1.Tag = "0"
        '
        'btnAmend
        '
        Me.btnAmend.BackColor = System.Drawing.SystemColors.Control
        Me.btnAmend.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnAmend.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAmend.Location = New System.Drawing.Point(278, 294)
        Me.btnAmend.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.btnAmend.Name = "btnAmend"
        Me.btnAmend.Size = New System.Drawing.Size(110, 26)
        Me.btnAmend.TabIndex = 2
        Me.btnAmend.Text = "Amend"
        Me.ToolTip1.SetToolTip(Me.btnAmend, "Add/Amend/Delete")
        Me.btnAmend.UseVisualStyleBackColor = False
        Me.btnAmend.Visible = False
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Location = New System.Drawing.Point(510, 294)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(110, 26)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        Me.btnCancel.Visible = False
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.SystemColors.Control
        Me.btnSave.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Location = New System.Drawing.Point(394, 294)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(110, 26)
        Me.btnSave.TabIndex = 3
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = False
        Me.btnSave.Visible = False
        '
        'PopupMenu
        '
        Me.PopupMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEdit, Me.mnuDelete, Me.sepSaveProfile, Me.mnuSaveProfile, Me.mnuSaveProfileAs})
        Me.PopupMenu.Name = "ContextMenuStrip"
        Me.PopupMenu.Size = New System.Drawing.Size(152, 98)
        '
        'mnuEdit
        '
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(151, 22)
        Me.mnuEdit.Text = "Edit"
        '
        'mnuDelete
        '
        Me.mnuDelete.Name = "mnuDelete"
        Me.mnuDelete.Size = New System.Drawing.Size(151, 22)
        Me.mnuDelete.Text = "Delete"
        '
        'sepSaveProfile
        '
        Me.sepSaveProfile.Name = "sepSaveProfile"
        Me.sepSaveProfile.Size = New System.Drawing.Size(148, 6)
        '
        'mnuSaveProfile
        '
        Me.mnuSaveProfile.Enabled = False
        Me.mnuSaveProfile.Name = "mnuSaveProfile"
        Me.mnuSaveProfile.Size = New System.Drawing.Size(151, 22)
        Me.mnuSaveProfile.Text = "Save Profile"
        '
        'mnuSaveProfileAs
        '
        Me.mnuSaveProfileAs.Enabled = False
        Me.mnuSaveProfileAs.Name = "mnuSaveProfileAs"
        Me.mnuSaveProfileAs.Size = New System.Drawing.Size(151, 22)
        Me.mnuSaveProfileAs.Text = "Save Profile As"
        '
        'ucFMAAnalysisCodeTabs
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlData)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "ucFMAAnalysisCodeTabs"
        Me.Size = New System.Drawing.Size(725, 477)
        Me.pnlData.ResumeLayout(False)
        CType(Me.fgData_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgData_1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PopupMenu.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    ''' <summary>
    ''' Parents both grids and all four buttons, so hiding or resizing it affects all of them.
    ''' </summary>
    Friend WithEvents pnlData As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    ''' <summary>
    ''' Save sits between Amend and Cancel with 6-pixel gaps: 278 + 110 + 6 = 394, and 394 + 110 + 6
    ''' = 510.
    ''' </summary>
    Friend WithEvents btnSave As System.Windows.Forms.Button
    ''' <summary>
    ''' Both grids dock at the top, refuse cell editing and select whole rows; fgData_2 starts
    ''' hidden.
    ''' </summary>
    Friend WithEvents fgData_1 As C1.Win.C1FlexGrid.C1FlexGrid
    ''' <summary>
    ''' Gives Amend and Rules the same "Add/Amend/Delete" text.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Items appear as Edit, Delete, a separator, then the two profile items.
    ''' </summary>
    Friend WithEvents PopupMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sepSaveProfile As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Both profile-saving menu items start disabled.
    ''' </summary>
    Friend WithEvents mnuSaveProfile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSaveProfileAs As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The Amend, Save, Cancel and Rules buttons all start hidden.
    ''' </summary>
    Friend WithEvents btnAmend As System.Windows.Forms.Button
    ''' <summary>
    ''' fgData_1 is added to the panel after this grid, so it docks first and takes the top; this
    ''' grid then starts at y 143 and ends at 243, above the buttons at y 294.
    ''' </summary>
    Friend WithEvents fgData_2 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnRules As System.Windows.Forms.Button
End Class
