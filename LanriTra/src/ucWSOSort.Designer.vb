<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucWSOSort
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucWSOSort))
        Me.c1FlexGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.PopupMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuMoveUp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMoveDown = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMoveTop = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMoveBottom = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.sepSaveProfile = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSaveProfile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSaveProfileAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.tjlnGridLineLeft = New TJUI1.ucTJContlsLine()
        Me.tjlnGridLineTop = New TJUI1.ucTJContlsLine()
        Me.tjlnGridLineRight = New TJUI1.ucTJContlsLine()
        Me.btnMoveUp = New System.Windows.Forms.Button()
        Me.btnMoveDown = New System.Windows.Forms.Button()
        Me.btnAscending = New System.Windows.Forms.Button()
        Me.btnDescending = New System.Windows.Forms.Button()
        CType(Me.c1FlexGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PopupMenu.SuspendLayout()
        Me.SuspendLayout()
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
        Me.c1FlexGrid.ColumnInfo = resources.GetString("c1FlexGrid.ColumnInfo")
        Me.c1FlexGrid.ContextMenuStrip = Me.PopupMenu
        Me.c1FlexGrid.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.c1FlexGrid.DropMode = C1.Win.C1FlexGrid.DropModeEnum.Manual
        Me.c1FlexGrid.Location = New System.Drawing.Point(0, 0)
        Me.c1FlexGrid.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.c1FlexGrid.Name = "c1FlexGrid"
        Me.c1FlexGrid.NewRowWatermark = ""
        Me.c1FlexGrid.Rows.Count = 1
        Me.c1FlexGrid.Rows.DefaultSize = 24
        Me.c1FlexGrid.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.c1FlexGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.c1FlexGrid.Size = New System.Drawing.Size(135, 169)
        Me.c1FlexGrid.StyleInfo = resources.GetString("c1FlexGrid.StyleInfo")
        Me.c1FlexGrid.TabIndex = 0
        Me.c1FlexGrid.Tree.Column = 0
        '
        'PopupMenu
        '
        Me.PopupMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMoveUp, Me.mnuMoveDown, Me.ToolStripSeparator1, Me.mnuMoveTop, Me.mnuMoveBottom, Me.ToolStripSeparator2, Me.mnuDelete, Me.sepSaveProfile, Me.mnuSaveProfile, Me.mnuSaveProfileAs})
        Me.PopupMenu.Name = "ContextMenuStrip"
        Me.PopupMenu.Size = New System.Drawing.Size(152, 176)
        '
        'mnuMoveUp
        '
        Me.mnuMoveUp.Name = "mnuMoveUp"
        Me.mnuMoveUp.Size = New System.Drawing.Size(151, 22)
        Me.mnuMoveUp.Text = "Move Up"
        '
        'mnuMoveDown
        '
        Me.mnuMoveDown.Name = "mnuMoveDown"
        Me.mnuMoveDown.Size = New System.Drawing.Size(151, 22)
        Me.mnuMoveDown.Text = "Move Down"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(148, 6)
        '
        'mnuMoveTop
        '
        Me.mnuMoveTop.Name = "mnuMoveTop"
        Me.mnuMoveTop.Size = New System.Drawing.Size(151, 22)
        Me.mnuMoveTop.Text = "Move Top"
        '
        'mnuMoveBottom
        '
        Me.mnuMoveBottom.Name = "mnuMoveBottom"
        Me.mnuMoveBottom.Size = New System.Drawing.Size(151, 22)
        Me.mnuMoveBottom.Text = "Move Bottom"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(148, 6)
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
        'tjlnGridLineLeft
        '
        Me.tjlnGridLineLeft.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnGridLineLeft.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnGridLineLeft.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnGridLineLeft.FlatLineSize = 1
        Me.tjlnGridLineLeft.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnGridLineLeft.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.StyleLineVertical
        Me.tjlnGridLineLeft.Location = New System.Drawing.Point(189, 0)
        Me.tjlnGridLineLeft.Name = "tjlnGridLineLeft"
        Me.tjlnGridLineLeft.Size = New System.Drawing.Size(1, 100)
        Me.tjlnGridLineLeft.TabIndex = 37
        Me.tjlnGridLineLeft.TabStop = False
        '
        'tjlnGridLineTop
        '
        Me.tjlnGridLineTop.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnGridLineTop.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnGridLineTop.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnGridLineTop.FlatLineSize = 1
        Me.tjlnGridLineTop.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnGridLineTop.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.StyleLineHorizontal
        Me.tjlnGridLineTop.Location = New System.Drawing.Point(229, 16)
        Me.tjlnGridLineTop.Name = "tjlnGridLineTop"
        Me.tjlnGridLineTop.Size = New System.Drawing.Size(100, 1)
        Me.tjlnGridLineTop.TabIndex = 38
        Me.tjlnGridLineTop.TabStop = False
        '
        'tjlnGridLineRight
        '
        Me.tjlnGridLineRight.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnGridLineRight.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnGridLineRight.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnGridLineRight.FlatLineSize = 1
        Me.tjlnGridLineRight.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnGridLineRight.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.StyleLineVertical
        Me.tjlnGridLineRight.Location = New System.Drawing.Point(348, 38)
        Me.tjlnGridLineRight.Name = "tjlnGridLineRight"
        Me.tjlnGridLineRight.Size = New System.Drawing.Size(1, 100)
        Me.tjlnGridLineRight.TabIndex = 39
        Me.tjlnGridLineRight.TabStop = False
        '
        'btnMoveUp
        '
        Me.btnMoveUp.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnMoveUp.FlatAppearance.BorderSize = 0
        Me.btnMoveUp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMoveUp.Font = New System.Drawing.Font("Segoe UI Symbol", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMoveUp.Image = CType(resources.GetObject("btnMoveUp.Image"), System.Drawing.Image)
        Me.btnMoveUp.Location = New System.Drawing.Point(201, 189)
        Me.btnMoveUp.Name = "btnMoveUp"
        Me.btnMoveUp.Size = New System.Drawing.Size(22, 25)
        Me.btnMoveUp.TabIndex = 42
        Me.btnMoveUp.TabStop = False
        Me.btnMoveUp.UseVisualStyleBackColor = True
        '
        'btnMoveDown
        '
        Me.btnMoveDown.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnMoveDown.FlatAppearance.BorderSize = 0
        Me.btnMoveDown.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMoveDown.Font = New System.Drawing.Font("Segoe UI Symbol", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMoveDown.Image = CType(resources.GetObject("btnMoveDown.Image"), System.Drawing.Image)
        Me.btnMoveDown.Location = New System.Drawing.Point(229, 188)
        Me.btnMoveDown.Name = "btnMoveDown"
        Me.btnMoveDown.Size = New System.Drawing.Size(22, 25)
        Me.btnMoveDown.TabIndex = 41
        Me.btnMoveDown.TabStop = False
        Me.btnMoveDown.UseVisualStyleBackColor = True
        '
        'btnAscending
        '
        Me.btnAscending.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnAscending.FlatAppearance.BorderSize = 0
        Me.btnAscending.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAscending.Font = New System.Drawing.Font("Segoe UI Symbol", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAscending.Image = CType(resources.GetObject("btnAscending.Image"), System.Drawing.Image)
        Me.btnAscending.Location = New System.Drawing.Point(273, 189)
        Me.btnAscending.Name = "btnAscending"
        Me.btnAscending.Size = New System.Drawing.Size(22, 25)
        Me.btnAscending.TabIndex = 43
        Me.btnAscending.TabStop = False
        Me.btnAscending.UseVisualStyleBackColor = True
        Me.btnAscending.Visible = False
        '
        'btnDescending
        '
        Me.btnDescending.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnDescending.FlatAppearance.BorderSize = 0
        Me.btnDescending.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDescending.Font = New System.Drawing.Font("Segoe UI Symbol", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDescending.Image = CType(resources.GetObject("btnDescending.Image"), System.Drawing.Image)
        Me.btnDescending.Location = New System.Drawing.Point(301, 189)
        Me.btnDescending.Name = "btnDescending"
        Me.btnDescending.Size = New System.Drawing.Size(22, 25)
        Me.btnDescending.TabIndex = 44
        Me.btnDescending.TabStop = False
        Me.btnDescending.UseVisualStyleBackColor = True
        Me.btnDescending.Visible = False
        '
        'ucWSOSort
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.btnDescending)
        Me.Controls.Add(Me.btnAscending)
        Me.Controls.Add(Me.btnMoveUp)
        Me.Controls.Add(Me.btnMoveDown)
        Me.Controls.Add(Me.tjlnGridLineRight)
        Me.Controls.Add(Me.tjlnGridLineTop)
        Me.Controls.Add(Me.tjlnGridLineLeft)
        Me.Controls.Add(Me.c1FlexGrid)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "ucWSOSort"
        Me.Size = New System.Drawing.Size(378, 250)
        CType(Me.c1FlexGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PopupMenu.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents c1FlexGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents PopupMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuSaveProfile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSaveProfileAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents tjlnGridLineLeft As TJUI1.ucTJContlsLine
    Friend WithEvents tjlnGridLineTop As TJUI1.ucTJContlsLine
    Friend WithEvents tjlnGridLineRight As TJUI1.ucTJContlsLine
    Friend WithEvents mnuMoveUp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMoveDown As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sepSaveProfile As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnMoveUp As System.Windows.Forms.Button
    Friend WithEvents btnMoveDown As System.Windows.Forms.Button
    Friend WithEvents mnuMoveTop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMoveBottom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnAscending As System.Windows.Forms.Button
    Friend WithEvents btnDescending As System.Windows.Forms.Button

End Class
