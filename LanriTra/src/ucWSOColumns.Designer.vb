<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucWSOColumns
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucWSOColumns))
        Me.c1FlexGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.PopupMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuRemoveFromWorksheet = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMoveToWorksheet = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCopyTo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCopyTo_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCopyTo_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCopyTo_3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.sepMove = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMoveUp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMoveDown = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.sepSaveProfile = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSaveProfile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSaveProfileAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.tjlnGridLineRight = New TJUI1.ucTJContlsLine()
        Me.tjlnGridLineLeft = New TJUI1.ucTJContlsLine()
        Me.btnMoveDown = New System.Windows.Forms.Button()
        Me.btnMoveUp = New System.Windows.Forms.Button()
        Me.btnMoveRight = New System.Windows.Forms.Button()
        Me.btnMoveLeft = New System.Windows.Forms.Button()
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
        Me.c1FlexGrid.ColumnInfo = "2,0,0,0,0,120,Columns:0{Width:25;StyleFixed:""Font:Segoe UI Semibold, 9.75pt;Mar" & _
    "gins:1, 0, 0, 0;TextEffect:Flat;TextDirection:Normal;Trimming:None;"";}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.c1FlexGrid.ContextMenuStrip = Me.PopupMenu
        Me.c1FlexGrid.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.c1FlexGrid.DropMode = C1.Win.C1FlexGrid.DropModeEnum.Manual
        Me.c1FlexGrid.ExtendLastCol = True
        Me.c1FlexGrid.Location = New System.Drawing.Point(0, 0)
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
        Me.PopupMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRemoveFromWorksheet, Me.mnuMoveToWorksheet, Me.mnuCopyTo, Me.sepMove, Me.mnuMoveUp, Me.mnuMoveDown, Me.ToolStripSeparator2, Me.mnuSelectAll, Me.sepSaveProfile, Me.mnuSaveProfile, Me.mnuSaveProfileAs})
        Me.PopupMenu.Name = "ContextMenuStrip"
        Me.PopupMenu.Size = New System.Drawing.Size(206, 198)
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
        'mnuCopyTo
        '
        Me.mnuCopyTo.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCopyTo_1, Me.mnuCopyTo_2, Me.mnuCopyTo_3})
        Me.mnuCopyTo.Name = "mnuCopyTo"
        Me.mnuCopyTo.Size = New System.Drawing.Size(205, 22)
        Me.mnuCopyTo.Text = "Copy to"
        '
        'mnuCopyTo_1
        '
        Me.mnuCopyTo_1.Name = "mnuCopyTo_1"
        Me.mnuCopyTo_1.Size = New System.Drawing.Size(123, 22)
        Me.mnuCopyTo_1.Text = "Include..."
        '
        'mnuCopyTo_2
        '
        Me.mnuCopyTo_2.Name = "mnuCopyTo_2"
        Me.mnuCopyTo_2.Size = New System.Drawing.Size(123, 22)
        Me.mnuCopyTo_2.Text = "Exclude..."
        '
        'mnuCopyTo_3
        '
        Me.mnuCopyTo_3.Name = "mnuCopyTo_3"
        Me.mnuCopyTo_3.Size = New System.Drawing.Size(123, 22)
        Me.mnuCopyTo_3.Text = "Row..."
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
        'mnuSelectAll
        '
        Me.mnuSelectAll.Name = "mnuSelectAll"
        Me.mnuSelectAll.Size = New System.Drawing.Size(205, 22)
        Me.mnuSelectAll.Text = "Select All"
        '
        'sepSaveProfile
        '
        Me.sepSaveProfile.Name = "sepSaveProfile"
        Me.sepSaveProfile.Size = New System.Drawing.Size(202, 6)
        '
        'mnuSaveProfile
        '
        Me.mnuSaveProfile.Enabled = False
        Me.mnuSaveProfile.Name = "mnuSaveProfile"
        Me.mnuSaveProfile.Size = New System.Drawing.Size(205, 22)
        Me.mnuSaveProfile.Text = "Save Profile"
        '
        'mnuSaveProfileAs
        '
        Me.mnuSaveProfileAs.Enabled = False
        Me.mnuSaveProfileAs.Name = "mnuSaveProfileAs"
        Me.mnuSaveProfileAs.Size = New System.Drawing.Size(205, 22)
        Me.mnuSaveProfileAs.Text = "Save Profile As"
        '
        'tjlnGridLineRight
        '
        Me.tjlnGridLineRight.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnGridLineRight.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnGridLineRight.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnGridLineRight.FlatLineSize = 1
        Me.tjlnGridLineRight.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnGridLineRight.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.LineVertical
        Me.tjlnGridLineRight.Location = New System.Drawing.Point(150, 0)
        Me.tjlnGridLineRight.Name = "tjlnGridLineRight"
        Me.tjlnGridLineRight.Size = New System.Drawing.Size(1, 100)
        Me.tjlnGridLineRight.TabIndex = 36
        Me.tjlnGridLineRight.TabStop = False
        '
        'tjlnGridLineLeft
        '
        Me.tjlnGridLineLeft.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnGridLineLeft.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnGridLineLeft.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnGridLineLeft.FlatLineSize = 1
        Me.tjlnGridLineLeft.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnGridLineLeft.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.LineVertical
        Me.tjlnGridLineLeft.Location = New System.Drawing.Point(137, 3)
        Me.tjlnGridLineLeft.Name = "tjlnGridLineLeft"
        Me.tjlnGridLineLeft.Size = New System.Drawing.Size(1, 100)
        Me.tjlnGridLineLeft.TabIndex = 38
        Me.tjlnGridLineLeft.TabStop = False
        Me.tjlnGridLineLeft.Visible = False
        '
        'btnMoveDown
        '
        Me.btnMoveDown.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnMoveDown.FlatAppearance.BorderSize = 0
        Me.btnMoveDown.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMoveDown.Font = New System.Drawing.Font("Segoe UI Symbol", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMoveDown.Image = CType(resources.GetObject("btnMoveDown.Image"), System.Drawing.Image)
        Me.btnMoveDown.Location = New System.Drawing.Point(178, 139)
        Me.btnMoveDown.Name = "btnMoveDown"
        Me.btnMoveDown.Size = New System.Drawing.Size(22, 25)
        Me.btnMoveDown.TabIndex = 39
        Me.btnMoveDown.TabStop = False
        Me.btnMoveDown.UseVisualStyleBackColor = True
        Me.btnMoveDown.Visible = False
        '
        'btnMoveUp
        '
        Me.btnMoveUp.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnMoveUp.FlatAppearance.BorderSize = 0
        Me.btnMoveUp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMoveUp.Font = New System.Drawing.Font("Segoe UI Symbol", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMoveUp.Image = CType(resources.GetObject("btnMoveUp.Image"), System.Drawing.Image)
        Me.btnMoveUp.Location = New System.Drawing.Point(150, 140)
        Me.btnMoveUp.Name = "btnMoveUp"
        Me.btnMoveUp.Size = New System.Drawing.Size(22, 25)
        Me.btnMoveUp.TabIndex = 40
        Me.btnMoveUp.TabStop = False
        Me.btnMoveUp.UseVisualStyleBackColor = True
        Me.btnMoveUp.Visible = False
        '
        'btnMoveRight
        '
        Me.btnMoveRight.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnMoveRight.FlatAppearance.BorderSize = 0
        Me.btnMoveRight.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMoveRight.Font = New System.Drawing.Font("Segoe UI Symbol", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMoveRight.ForeColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(9, Byte), Integer))
        Me.btnMoveRight.Image = CType(resources.GetObject("btnMoveRight.Image"), System.Drawing.Image)
        Me.btnMoveRight.Location = New System.Drawing.Point(80, 139)
        Me.btnMoveRight.Name = "btnMoveRight"
        Me.btnMoveRight.Size = New System.Drawing.Size(22, 25)
        Me.btnMoveRight.TabIndex = 41
        Me.btnMoveRight.TabStop = False
        Me.btnMoveRight.UseVisualStyleBackColor = True
        Me.btnMoveRight.Visible = False
        '
        'btnMoveLeft
        '
        Me.btnMoveLeft.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnMoveLeft.FlatAppearance.BorderSize = 0
        Me.btnMoveLeft.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMoveLeft.Font = New System.Drawing.Font("Segoe UI Symbol", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMoveLeft.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnMoveLeft.Image = CType(resources.GetObject("btnMoveLeft.Image"), System.Drawing.Image)
        Me.btnMoveLeft.Location = New System.Drawing.Point(108, 140)
        Me.btnMoveLeft.Name = "btnMoveLeft"
        Me.btnMoveLeft.Size = New System.Drawing.Size(22, 25)
        Me.btnMoveLeft.TabIndex = 43
        Me.btnMoveLeft.TabStop = False
        Me.btnMoveLeft.UseVisualStyleBackColor = True
        Me.btnMoveLeft.Visible = False
        '
        'ucWSOColumns
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.btnMoveLeft)
        Me.Controls.Add(Me.btnMoveRight)
        Me.Controls.Add(Me.btnMoveUp)
        Me.Controls.Add(Me.btnMoveDown)
        Me.Controls.Add(Me.tjlnGridLineLeft)
        Me.Controls.Add(Me.tjlnGridLineRight)
        Me.Controls.Add(Me.c1FlexGrid)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Name = "ucWSOColumns"
        Me.Size = New System.Drawing.Size(300, 195)
        CType(Me.c1FlexGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PopupMenu.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents c1FlexGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents PopupMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuSaveProfile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSaveProfileAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents tjlnGridLineRight As TJUI1.ucTJContlsLine
    Friend WithEvents mnuMoveToWorksheet As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sepMove As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tjlnGridLineLeft As TJUI1.ucTJContlsLine
    Friend WithEvents mnuSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRemoveFromWorksheet As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sepSaveProfile As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuMoveUp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMoveDown As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCopyTo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCopyTo_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCopyTo_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCopyTo_3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnMoveDown As Button
    Friend WithEvents btnMoveUp As Button
    Friend WithEvents btnMoveRight As Button
    Friend WithEvents btnMoveLeft As Button
End Class
