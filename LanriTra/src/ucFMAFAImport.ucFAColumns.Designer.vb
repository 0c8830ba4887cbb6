<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucFAColumns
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucFAColumns))
        Me.btnMoveRight = New System.Windows.Forms.Button
        Me.btnMoveUp = New System.Windows.Forms.Button
        Me.btnMoveDown = New System.Windows.Forms.Button
        Me.pnlGridLineLeft = New System.Windows.Forms.Panel
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlGridLineRight = New System.Windows.Forms.Panel
        Me.mnuSelectAll = New System.Windows.Forms.ToolStripMenuItem
        Me.c1FlexGrid = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.PopupMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuRemoveFromWorksheet = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuMoveToWorksheet = New System.Windows.Forms.ToolStripMenuItem
        Me.sepMove = New System.Windows.Forms.ToolStripSeparator
        Me.mnuMoveUp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuMoveDown = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.btnMoveLeft = New System.Windows.Forms.Button
        CType(Me.c1FlexGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PopupMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnMoveRight
        '
        Me.btnMoveRight.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnMoveRight.FlatAppearance.BorderSize = 0
        Me.btnMoveRight.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMoveRight.Font = New System.Drawing.Font("Segoe UI Symbol", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMoveRight.ForeColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(9, Byte), Integer))
        Me.btnMoveRight.Image = CType(resources.GetObject("btnMoveRight.Image"), System.Drawing.Image)
        Me.btnMoveRight.Location = New System.Drawing.Point(93, 182)
        Me.btnMoveRight.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnMoveRight.Name = "btnMoveRight"
        Me.btnMoveRight.Size = New System.Drawing.Size(22, 25)
        Me.btnMoveRight.TabIndex = 49
        Me.btnMoveRight.TabStop = False
        Me.btnMoveRight.UseVisualStyleBackColor = True
        Me.btnMoveRight.Visible = False
        '
        'btnMoveUp
        '
        Me.btnMoveUp.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnMoveUp.FlatAppearance.BorderSize = 0
        Me.btnMoveUp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMoveUp.Font = New System.Drawing.Font("Segoe UI Symbol", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMoveUp.Image = CType(resources.GetObject("btnMoveUp.Image"), System.Drawing.Image)
        Me.btnMoveUp.Location = New System.Drawing.Point(175, 183)
        Me.btnMoveUp.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnMoveUp.Name = "btnMoveUp"
        Me.btnMoveUp.Size = New System.Drawing.Size(22, 25)
        Me.btnMoveUp.TabIndex = 48
        Me.btnMoveUp.TabStop = False
        Me.btnMoveUp.UseVisualStyleBackColor = True
        Me.btnMoveUp.Visible = False
        '
        'btnMoveDown
        '
        Me.btnMoveDown.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnMoveDown.FlatAppearance.BorderSize = 0
        Me.btnMoveDown.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMoveDown.Font = New System.Drawing.Font("Segoe UI Symbol", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMoveDown.Image = CType(resources.GetObject("btnMoveDown.Image"), System.Drawing.Image)
        Me.btnMoveDown.Location = New System.Drawing.Point(208, 182)
        Me.btnMoveDown.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnMoveDown.Name = "btnMoveDown"
        Me.btnMoveDown.Size = New System.Drawing.Size(22, 25)
        Me.btnMoveDown.TabIndex = 47
        Me.btnMoveDown.TabStop = False
        Me.btnMoveDown.UseVisualStyleBackColor = True
        Me.btnMoveDown.Visible = False
        '
        'pnlGridLineLeft
        '
        Me.pnlGridLineLeft.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.pnlGridLineLeft.Location = New System.Drawing.Point(160, 4)
        Me.pnlGridLineLeft.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.pnlGridLineLeft.Name = "pnlGridLineLeft"
        Me.pnlGridLineLeft.Size = New System.Drawing.Size(1, 131)
        Me.pnlGridLineLeft.TabIndex = 46
        Me.pnlGridLineLeft.Visible = False
        '
        'pnlGridLineRight
        '
        Me.pnlGridLineRight.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.pnlGridLineRight.Location = New System.Drawing.Point(175, 0)
        Me.pnlGridLineRight.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.pnlGridLineRight.Name = "pnlGridLineRight"
        Me.pnlGridLineRight.Size = New System.Drawing.Size(1, 131)
        Me.pnlGridLineRight.TabIndex = 45
        '
        'mnuSelectAll
        '
        Me.mnuSelectAll.Name = "mnuSelectAll"
        Me.mnuSelectAll.Size = New System.Drawing.Size(205, 22)
        Me.mnuSelectAll.Text = "Select All"
        '
        'c1FlexGrid
        '
        Me.c1FlexGrid.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.c1FlexGrid.AllowEditing = False
        Me.c1FlexGrid.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.FixedOnly
        Me.c1FlexGrid.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
        Me.c1FlexGrid.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.c1FlexGrid.AutoResize = True
        Me.c1FlexGrid.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.c1FlexGrid.ColumnInfo = "2,0,0,0,0,120,Columns:0{Width:25;StyleFixed:""Font:Segoe UI Semibold, 9.75pt;Marg" & _
            "ins:1, 0, 0, 0;TextEffect:Flat;TextDirection:Normal;Trimming:None;"";}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.c1FlexGrid.ContextMenuStrip = Me.PopupMenu
        Me.c1FlexGrid.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.c1FlexGrid.DropMode = C1.Win.C1FlexGrid.DropModeEnum.Manual
        Me.c1FlexGrid.ExtendLastCol = True
        Me.c1FlexGrid.Location = New System.Drawing.Point(0, 0)
        Me.c1FlexGrid.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.c1FlexGrid.Name = "c1FlexGrid"
        Me.c1FlexGrid.NewRowWatermark = ""
        Me.c1FlexGrid.Rows.Count = 1
        Me.c1FlexGrid.Rows.DefaultSize = 24
        Me.c1FlexGrid.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.c1FlexGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        Me.c1FlexGrid.Size = New System.Drawing.Size(135, 169)
        Me.c1FlexGrid.StyleInfo = resources.GetString("c1FlexGrid.StyleInfo")
        Me.c1FlexGrid.TabIndex = 44
        Me.c1FlexGrid.Tree.Column = 0
        '
        'PopupMenu
        '
        Me.PopupMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRemoveFromWorksheet, Me.mnuMoveToWorksheet, Me.sepMove, Me.mnuMoveUp, Me.mnuMoveDown, Me.ToolStripSeparator2, Me.mnuSelectAll})
        Me.PopupMenu.Name = "ContextMenuStrip"
        Me.PopupMenu.Size = New System.Drawing.Size(206, 126)
        '
        'mnuRemoveFromWorksheet
        '
        Me.mnuRemoveFromWorksheet.Name = "mnuRemoveFromWorksheet"
        Me.mnuRemoveFromWorksheet.Size = New System.Drawing.Size(205, 22)
        Me.mnuRemoveFromWorksheet.Text = "Remove from Worksheet"
        '
        'mnuMoveToWorksheet
        '
        Me.mnuMoveToWorksheet.Name = "mnuMoveToWorksheet"
        Me.mnuMoveToWorksheet.Size = New System.Drawing.Size(205, 22)
        Me.mnuMoveToWorksheet.Text = "Move to Worksheet"
        '
        'sepMove
        '
        Me.sepMove.Name = "sepMove"
        Me.sepMove.Size = New System.Drawing.Size(202, 6)
        '
        'mnuMoveUp
        '
        Me.mnuMoveUp.Name = "mnuMoveUp"
        Me.mnuMoveUp.Size = New System.Drawing.Size(205, 22)
        Me.mnuMoveUp.Text = "Move Up"
        '
        'mnuMoveDown
        '
        Me.mnuMoveDown.Name = "mnuMoveDown"
        Me.mnuMoveDown.Size = New System.Drawing.Size(205, 22)
        Me.mnuMoveDown.Text = "Move Down"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(202, 6)
        '
        'btnMoveLeft
        '
        Me.btnMoveLeft.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnMoveLeft.FlatAppearance.BorderSize = 0
        Me.btnMoveLeft.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMoveLeft.Font = New System.Drawing.Font("Segoe UI Symbol", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMoveLeft.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnMoveLeft.Image = CType(resources.GetObject("btnMoveLeft.Image"), System.Drawing.Image)
        Me.btnMoveLeft.Location = New System.Drawing.Point(126, 183)
        Me.btnMoveLeft.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnMoveLeft.Name = "btnMoveLeft"
        Me.btnMoveLeft.Size = New System.Drawing.Size(22, 25)
        Me.btnMoveLeft.TabIndex = 50
        Me.btnMoveLeft.TabStop = False
        Me.btnMoveLeft.UseVisualStyleBackColor = True
        Me.btnMoveLeft.Visible = False
        '
        'ucFAColumns
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnMoveRight)
        Me.Controls.Add(Me.btnMoveUp)
        Me.Controls.Add(Me.btnMoveDown)
        Me.Controls.Add(Me.pnlGridLineLeft)
        Me.Controls.Add(Me.pnlGridLineRight)
        Me.Controls.Add(Me.c1FlexGrid)
        Me.Controls.Add(Me.btnMoveLeft)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "ucFAColumns"
        Me.Size = New System.Drawing.Size(321, 296)
        CType(Me.c1FlexGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PopupMenu.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnMoveRight As System.Windows.Forms.Button
    Friend WithEvents btnMoveUp As System.Windows.Forms.Button
    Friend WithEvents btnMoveDown As System.Windows.Forms.Button
    Friend WithEvents pnlGridLineLeft As System.Windows.Forms.Panel
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents pnlGridLineRight As System.Windows.Forms.Panel
    Friend WithEvents mnuSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents c1FlexGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents PopupMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuRemoveFromWorksheet As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMoveToWorksheet As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sepMove As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuMoveUp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMoveDown As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnMoveLeft As System.Windows.Forms.Button

End Class
