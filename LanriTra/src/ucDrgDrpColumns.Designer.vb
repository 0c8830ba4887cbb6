<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucDrgDrpColumns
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucDrgDrpColumns))
        Me.c1FlexGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.PopupMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.sepMove = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMoveUp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMoveDown = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSaveProfile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSaveProfileAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.tjlnGridLineRight = New TJUI1.ucTJContlsLine()
        Me.tjlnGridLineBottom = New TJUI1.ucTJContlsLine()
        Me.tjlnGridLineLeft = New TJUI1.ucTJContlsLine()
        Me.tjlnGridLineTop = New TJUI1.ucTJContlsLine()
        Me.btnMoveLeft = New System.Windows.Forms.Button()
        Me.btnMoveRight = New System.Windows.Forms.Button()
        Me.btnMoveUp = New System.Windows.Forms.Button()
        Me.btnMoveDown = New System.Windows.Forms.Button()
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
        Me.c1FlexGrid.ColumnInfo = "1,0,0,0,0,120,Columns:0{Width:25;StyleFixed:""Font:Segoe UI Semibold, 9.75pt;Marg" & _
    "ins:1, 0, 0, 0;TextEffect:Flat;TextDirection:Normal;Trimming:None;"";}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.c1FlexGrid.ContextMenuStrip = Me.PopupMenu
        Me.c1FlexGrid.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.c1FlexGrid.DropMode = C1.Win.C1FlexGrid.DropModeEnum.Manual
        Me.c1FlexGrid.ExtendLastCol = True
        Me.c1FlexGrid.Location = New System.Drawing.Point(12, 30)
        Me.c1FlexGrid.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.c1FlexGrid.Name = "c1FlexGrid"
        Me.c1FlexGrid.NewRowWatermark = ""
        Me.c1FlexGrid.Rows.Count = 1
        Me.c1FlexGrid.Rows.DefaultSize = 24
        Me.c1FlexGrid.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.c1FlexGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        Me.c1FlexGrid.Size = New System.Drawing.Size(116, 129)
        Me.c1FlexGrid.StyleInfo = resources.GetString("c1FlexGrid.StyleInfo")
        Me.c1FlexGrid.TabIndex = 0
        Me.c1FlexGrid.Tree.Column = 0
        '
        'PopupMenu
        '
        Me.PopupMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCut, Me.mnuCopy, Me.mnuDelete, Me.ToolStripSeparator1, Me.mnuSelectAll, Me.sepMove, Me.mnuMoveUp, Me.mnuMoveDown, Me.ToolStripSeparator2, Me.mnuSaveProfile, Me.mnuSaveProfileAs})
        Me.PopupMenu.Name = "ContextMenuStrip"
        Me.PopupMenu.Size = New System.Drawing.Size(189, 198)
        '
        'mnuCut
        '
        Me.mnuCut.Name = "mnuCut"
        Me.mnuCut.ShowShortcutKeys = False
        Me.mnuCut.Size = New System.Drawing.Size(188, 22)
        Me.mnuCut.Text = "Select"
        '
        'mnuCopy
        '
        Me.mnuCopy.Name = "mnuCopy"
        Me.mnuCopy.Size = New System.Drawing.Size(188, 22)
        Me.mnuCopy.Text = "Copy to Sort or Filters"
        Me.mnuCopy.Visible = False
        '
        'mnuDelete
        '
        Me.mnuDelete.Name = "mnuDelete"
        Me.mnuDelete.ShortcutKeys = System.Windows.Forms.Keys.Delete
        Me.mnuDelete.ShowShortcutKeys = False
        Me.mnuDelete.Size = New System.Drawing.Size(188, 22)
        Me.mnuDelete.Text = "Deselect"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(185, 6)
        '
        'mnuSelectAll
        '
        Me.mnuSelectAll.Name = "mnuSelectAll"
        Me.mnuSelectAll.Size = New System.Drawing.Size(188, 22)
        Me.mnuSelectAll.Text = "Select All"
        '
        'sepMove
        '
        Me.sepMove.Name = "sepMove"
        Me.sepMove.Size = New System.Drawing.Size(185, 6)
        '
        'mnuMoveUp
        '
        Me.mnuMoveUp.Name = "mnuMoveUp"
        Me.mnuMoveUp.Size = New System.Drawing.Size(188, 22)
        Me.mnuMoveUp.Text = "Move Up"
        '
        'mnuMoveDown
        '
        Me.mnuMoveDown.Name = "mnuMoveDown"
        Me.mnuMoveDown.Size = New System.Drawing.Size(188, 22)
        Me.mnuMoveDown.Text = "Move Down"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(185, 6)
        '
        'mnuSaveProfile
        '
        Me.mnuSaveProfile.Enabled = False
        Me.mnuSaveProfile.Name = "mnuSaveProfile"
        Me.mnuSaveProfile.Size = New System.Drawing.Size(188, 22)
        Me.mnuSaveProfile.Text = "Save Profile"
        '
        'mnuSaveProfileAs
        '
        Me.mnuSaveProfileAs.Enabled = False
        Me.mnuSaveProfileAs.Name = "mnuSaveProfileAs"
        Me.mnuSaveProfileAs.Size = New System.Drawing.Size(188, 22)
        Me.mnuSaveProfileAs.Text = "Save Profile As"
        '
        'tjlnGridLineRight
        '
        Me.tjlnGridLineRight.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnGridLineRight.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnGridLineRight.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnGridLineRight.FlatLineSize = 1
        Me.tjlnGridLineRight.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnGridLineRight.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.tjlnVerticalSunken
        Me.tjlnGridLineRight.Location = New System.Drawing.Point(150, 60)
        Me.tjlnGridLineRight.Name = "tjlnGridLineRight"
        Me.tjlnGridLineRight.Size = New System.Drawing.Size(1, 100)
        Me.tjlnGridLineRight.TabIndex = 36
        Me.tjlnGridLineRight.TabStop = False
        '
        'tjlnGridLineBottom
        '
        Me.tjlnGridLineBottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnGridLineBottom.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnGridLineBottom.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnGridLineBottom.FlatLineSize = 1
        Me.tjlnGridLineBottom.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnGridLineBottom.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.tjlnHorizontalSunken
        Me.tjlnGridLineBottom.Location = New System.Drawing.Point(0, 198)
        Me.tjlnGridLineBottom.Name = "tjlnGridLineBottom"
        Me.tjlnGridLineBottom.Size = New System.Drawing.Size(100, 1)
        Me.tjlnGridLineBottom.TabIndex = 37
        Me.tjlnGridLineBottom.TabStop = False
        '
        'tjlnGridLineLeft
        '
        Me.tjlnGridLineLeft.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnGridLineLeft.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnGridLineLeft.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnGridLineLeft.FlatLineSize = 1
        Me.tjlnGridLineLeft.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnGridLineLeft.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.tjlnVerticalSunken
        Me.tjlnGridLineLeft.Location = New System.Drawing.Point(0, 51)
        Me.tjlnGridLineLeft.Name = "tjlnGridLineLeft"
        Me.tjlnGridLineLeft.Size = New System.Drawing.Size(1, 100)
        Me.tjlnGridLineLeft.TabIndex = 38
        Me.tjlnGridLineLeft.TabStop = False
        '
        'tjlnGridLineTop
        '
        Me.tjlnGridLineTop.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tjlnGridLineTop.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnGridLineTop.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnGridLineTop.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnGridLineTop.FlatLineSize = 1
        Me.tjlnGridLineTop.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnGridLineTop.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.tjlnHorizontalSunken
        Me.tjlnGridLineTop.Location = New System.Drawing.Point(0, 0)
        Me.tjlnGridLineTop.Name = "tjlnGridLineTop"
        Me.tjlnGridLineTop.Size = New System.Drawing.Size(300, 1)
        Me.tjlnGridLineTop.TabIndex = 39
        Me.tjlnGridLineTop.TabStop = False
        '
        'btnMoveLeft
        '
        Me.btnMoveLeft.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnMoveLeft.FlatAppearance.BorderSize = 0
        Me.btnMoveLeft.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMoveLeft.Font = New System.Drawing.Font("Segoe UI Symbol", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMoveLeft.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnMoveLeft.Image = CType(resources.GetObject("btnMoveLeft.Image"), System.Drawing.Image)
        Me.btnMoveLeft.Location = New System.Drawing.Point(36, 0)
        Me.btnMoveLeft.Name = "btnMoveLeft"
        Me.btnMoveLeft.Size = New System.Drawing.Size(22, 25)
        Me.btnMoveLeft.TabIndex = 47
        Me.btnMoveLeft.TabStop = False
        Me.btnMoveLeft.UseVisualStyleBackColor = True
        Me.btnMoveLeft.Visible = False
        '
        'btnMoveRight
        '
        Me.btnMoveRight.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnMoveRight.FlatAppearance.BorderSize = 0
        Me.btnMoveRight.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMoveRight.Font = New System.Drawing.Font("Segoe UI Symbol", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMoveRight.ForeColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(9, Byte), Integer))
        Me.btnMoveRight.Image = CType(resources.GetObject("btnMoveRight.Image"), System.Drawing.Image)
        Me.btnMoveRight.Location = New System.Drawing.Point(6, 0)
        Me.btnMoveRight.Name = "btnMoveRight"
        Me.btnMoveRight.Size = New System.Drawing.Size(22, 25)
        Me.btnMoveRight.TabIndex = 46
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
        Me.btnMoveUp.Location = New System.Drawing.Point(68, 0)
        Me.btnMoveUp.Name = "btnMoveUp"
        Me.btnMoveUp.Size = New System.Drawing.Size(22, 25)
        Me.btnMoveUp.TabIndex = 45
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
        Me.btnMoveDown.Location = New System.Drawing.Point(96, 0)
        Me.btnMoveDown.Name = "btnMoveDown"
        Me.btnMoveDown.Size = New System.Drawing.Size(22, 25)
        Me.btnMoveDown.TabIndex = 44
        Me.btnMoveDown.TabStop = False
        Me.btnMoveDown.UseVisualStyleBackColor = True
        Me.btnMoveDown.Visible = False
        '
        'ucDrgDrpColumns
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.btnMoveLeft)
        Me.Controls.Add(Me.btnMoveRight)
        Me.Controls.Add(Me.btnMoveUp)
        Me.Controls.Add(Me.btnMoveDown)
        Me.Controls.Add(Me.tjlnGridLineTop)
        Me.Controls.Add(Me.tjlnGridLineLeft)
        Me.Controls.Add(Me.tjlnGridLineBottom)
        Me.Controls.Add(Me.tjlnGridLineRight)
        Me.Controls.Add(Me.c1FlexGrid)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Name = "ucDrgDrpColumns"
        Me.Size = New System.Drawing.Size(300, 195)
        CType(Me.c1FlexGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PopupMenu.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents c1FlexGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents PopupMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSaveProfile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSaveProfileAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents tjlnGridLineRight As TJUI1.ucTJContlsLine
    Friend WithEvents tjlnGridLineBottom As TJUI1.ucTJContlsLine
    Friend WithEvents mnuCut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sepMove As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tjlnGridLineLeft As TJUI1.ucTJContlsLine
    Friend WithEvents mnuSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuMoveUp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMoveDown As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tjlnGridLineTop As TJUI1.ucTJContlsLine
    Friend WithEvents btnMoveLeft As System.Windows.Forms.Button
    Friend WithEvents btnMoveRight As System.Windows.Forms.Button
    Friend WithEvents btnMoveUp As System.Windows.Forms.Button
    Friend WithEvents btnMoveDown As System.Windows.Forms.Button

End Class
