<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ucFMAWSO
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pnlRight = New System.Windows.Forms.Panel()
        Me.tjfgUpdate = New LanriTra.usWSOUpdate()
        Me.tjfgDataGrid = New LanriTra.ucWSODataGrid()
        Me.pnlCenter = New System.Windows.Forms.Panel()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.tjfgColumns_0 = New LanriTra.ucWSOColumns()
        Me.tjfgColumns_1 = New LanriTra.ucWSOColumns()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer4 = New System.Windows.Forms.SplitContainer()
        Me.tjfgFilters_1 = New LanriTra.ucWSOFilters()
        Me.tjfgFilters_0 = New LanriTra.ucWSOFilters()
        Me.tjfgSort = New LanriTra.ucWSOSort()
        Me.pnlLeft = New System.Windows.Forms.Panel()
        Me.tjfgDataSets = New LanriTra.ucWSODataSets()
        Me.popupMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuCopySQL = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnImport = New System.Windows.Forms.Button()
        Me.btnOpen = New System.Windows.Forms.Button()
        Me.tjBottomLine = New TJUI1.ucTJContlsLine()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.btnBack = New System.Windows.Forms.Button()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.pnlRight.SuspendLayout()
        Me.pnlCenter.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer4.Panel1.SuspendLayout()
        Me.SplitContainer4.Panel2.SuspendLayout()
        Me.SplitContainer4.SuspendLayout()
        Me.pnlLeft.SuspendLayout()
        Me.popupMenu.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlRight
        '
        Me.pnlRight.BackColor = System.Drawing.SystemColors.Control
        Me.pnlRight.Controls.Add(Me.tjfgUpdate)
        Me.pnlRight.Controls.Add(Me.tjfgDataGrid)
        Me.pnlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlRight.Location = New System.Drawing.Point(846, 0)
        Me.pnlRight.Name = "pnlRight"
        Me.pnlRight.Size = New System.Drawing.Size(246, 663)
        Me.pnlRight.TabIndex = 2
        Me.pnlRight.Visible = False
        '
        'tjfgUpdate
        '
        Me.tjfgUpdate.BackColor = System.Drawing.SystemColors.Control
        Me.tjfgUpdate.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjfgUpdate.Location = New System.Drawing.Point(6, 155)
        Me.tjfgUpdate.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjfgUpdate.Name = "tjfgUpdate"
        Me.tjfgUpdate.Size = New System.Drawing.Size(106, 78)
        Me.tjfgUpdate.TabIndex = 8
        Me.tjfgUpdate.Visible = False
        '
        'tjfgDataGrid
        '
        Me.tjfgDataGrid.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjfgDataGrid.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjfgDataGrid.Location = New System.Drawing.Point(5, 5)
        Me.tjfgDataGrid.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjfgDataGrid.Name = "tjfgDataGrid"
        Me.tjfgDataGrid.Size = New System.Drawing.Size(141, 128)
        Me.tjfgDataGrid.TabIndex = 5
        '
        'pnlCenter
        '
        Me.pnlCenter.BackColor = System.Drawing.SystemColors.Control
        Me.pnlCenter.Controls.Add(Me.SplitContainer1)
        Me.pnlCenter.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlCenter.Location = New System.Drawing.Point(257, 0)
        Me.pnlCenter.Name = "pnlCenter"
        Me.pnlCenter.Size = New System.Drawing.Size(589, 233)
        Me.pnlCenter.TabIndex = 1
        Me.pnlCenter.Visible = False
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.SplitContainer2)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer3)
        Me.SplitContainer1.Size = New System.Drawing.Size(544, 218)
        Me.SplitContainer1.SplitterDistance = 253
        Me.SplitContainer1.TabIndex = 99
        Me.SplitContainer1.TabStop = False
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.tjfgColumns_0)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.tjfgColumns_1)
        Me.SplitContainer2.Size = New System.Drawing.Size(240, 203)
        Me.SplitContainer2.SplitterDistance = 101
        Me.SplitContainer2.TabIndex = 3
        Me.SplitContainer2.TabStop = False
        '
        'tjfgColumns_0
        '
        Me.tjfgColumns_0.BackColor = System.Drawing.SystemColors.Control
        Me.tjfgColumns_0.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjfgColumns_0.Location = New System.Drawing.Point(6, 4)
        Me.tjfgColumns_0.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjfgColumns_0.Name = "tjfgColumns_0"
        Me.tjfgColumns_0.Size = New System.Drawing.Size(175, 61)
        Me.tjfgColumns_0.TabIndex = 3
        '
        'tjfgColumns_1
        '
        Me.tjfgColumns_1.BackColor = System.Drawing.SystemColors.Control
        Me.tjfgColumns_1.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjfgColumns_1.Location = New System.Drawing.Point(0, 0)
        Me.tjfgColumns_1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjfgColumns_1.Name = "tjfgColumns_1"
        Me.tjfgColumns_1.Size = New System.Drawing.Size(120, 61)
        Me.tjfgColumns_1.TabIndex = 6
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer3.Name = "SplitContainer3"
        Me.SplitContainer3.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.SplitContainer4)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.tjfgSort)
        Me.SplitContainer3.Size = New System.Drawing.Size(131, 189)
        Me.SplitContainer3.SplitterDistance = 134
        Me.SplitContainer3.TabIndex = 9
        Me.SplitContainer3.TabStop = False
        '
        'SplitContainer4
        '
        Me.SplitContainer4.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer4.Name = "SplitContainer4"
        Me.SplitContainer4.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer4.Panel1
        '
        Me.SplitContainer4.Panel1.Controls.Add(Me.tjfgFilters_1)
        '
        'SplitContainer4.Panel2
        '
        Me.SplitContainer4.Panel2.Controls.Add(Me.tjfgFilters_0)
        Me.SplitContainer4.Size = New System.Drawing.Size(131, 109)
        Me.SplitContainer4.SplitterDistance = 74
        Me.SplitContainer4.TabIndex = 9
        Me.SplitContainer4.TabStop = False
        '
        'tjfgFilters_1
        '
        Me.tjfgFilters_1.BackColor = System.Drawing.SystemColors.Control
        Me.tjfgFilters_1.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjfgFilters_1.Location = New System.Drawing.Point(0, 0)
        Me.tjfgFilters_1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjfgFilters_1.Name = "tjfgFilters_1"
        Me.tjfgFilters_1.Size = New System.Drawing.Size(175, 56)
        Me.tjfgFilters_1.TabIndex = 10
        '
        'tjfgFilters_0
        '
        Me.tjfgFilters_0.BackColor = System.Drawing.SystemColors.Control
        Me.tjfgFilters_0.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjfgFilters_0.Location = New System.Drawing.Point(0, 0)
        Me.tjfgFilters_0.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjfgFilters_0.Name = "tjfgFilters_0"
        Me.tjfgFilters_0.Size = New System.Drawing.Size(175, 59)
        Me.tjfgFilters_0.TabIndex = 7
        '
        'tjfgSort
        '
        Me.tjfgSort.BackColor = System.Drawing.SystemColors.Control
        Me.tjfgSort.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjfgSort.Location = New System.Drawing.Point(0, 0)
        Me.tjfgSort.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjfgSort.Name = "tjfgSort"
        Me.tjfgSort.Size = New System.Drawing.Size(170, 47)
        Me.tjfgSort.TabIndex = 8
        '
        'pnlLeft
        '
        Me.pnlLeft.BackColor = System.Drawing.SystemColors.Control
        Me.pnlLeft.Controls.Add(Me.tjfgDataSets)
        Me.pnlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlLeft.Location = New System.Drawing.Point(0, 0)
        Me.pnlLeft.Name = "pnlLeft"
        Me.pnlLeft.Size = New System.Drawing.Size(257, 663)
        Me.pnlLeft.TabIndex = 0
        '
        'tjfgDataSets
        '
        Me.tjfgDataSets.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjfgDataSets.Location = New System.Drawing.Point(5, 5)
        Me.tjfgDataSets.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjfgDataSets.Name = "tjfgDataSets"
        Me.tjfgDataSets.Row = -2
        Me.tjfgDataSets.Size = New System.Drawing.Size(219, 126)
        Me.tjfgDataSets.TabIndex = 0
        '
        'popupMenu
        '
        Me.popupMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCopySQL})
        Me.popupMenu.Name = "popupMenu"
        Me.popupMenu.Size = New System.Drawing.Size(194, 26)
        '
        'mnuCopySQL
        '
        Me.mnuCopySQL.Name = "mnuCopySQL"
        Me.mnuCopySQL.Size = New System.Drawing.Size(193, 22)
        Me.mnuCopySQL.Text = "Copy SQL to clipboard"
        '
        'btnSave
        '
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Location = New System.Drawing.Point(297, 11)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(140, 25)
        Me.btnSave.TabIndex = 6
        Me.btnSave.Text = "Save Profile"
        Me.btnSave.UseVisualStyleBackColor = True
        Me.btnSave.Visible = False
        '
        'btnImport
        '
        Me.btnImport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnImport.Location = New System.Drawing.Point(151, 11)
        Me.btnImport.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(140, 25)
        Me.btnImport.TabIndex = 5
        Me.btnImport.Text = "Open Workbook"
        Me.btnImport.UseVisualStyleBackColor = True
        Me.btnImport.Visible = False
        '
        'btnOpen
        '
        Me.btnOpen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOpen.Location = New System.Drawing.Point(5, 11)
        Me.btnOpen.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(140, 25)
        Me.btnOpen.TabIndex = 3
        Me.btnOpen.Text = "Open Profile"
        Me.btnOpen.UseVisualStyleBackColor = True
        '
        'tjBottomLine
        '
        Me.tjBottomLine.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tjBottomLine.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tjBottomLine.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjBottomLine.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjBottomLine.FlatLineSize = 2
        Me.tjBottomLine.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjBottomLine.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.tjlWindows
        Me.tjBottomLine.Location = New System.Drawing.Point(0, 0)
        Me.tjBottomLine.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tjBottomLine.Name = "tjBottomLine"
        Me.tjBottomLine.Size = New System.Drawing.Size(1049, 2)
        Me.tjBottomLine.TabIndex = 108
        Me.tjBottomLine.TabStop = False
        '
        'btnNext
        '
        Me.btnNext.Enabled = False
        Me.btnNext.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNext.Location = New System.Drawing.Point(846, 11)
        Me.btnNext.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(90, 25)
        Me.btnNext.TabIndex = 10
        Me.btnNext.Text = "Next >"
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'btnBack
        '
        Me.btnBack.Enabled = False
        Me.btnBack.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBack.Location = New System.Drawing.Point(750, 11)
        Me.btnBack.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(90, 25)
        Me.btnBack.TabIndex = 9
        Me.btnBack.Text = "< Back"
        Me.btnBack.UseVisualStyleBackColor = True
        '
        'btnExport
        '
        Me.btnExport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExport.Location = New System.Drawing.Point(589, 11)
        Me.btnExport.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(140, 25)
        Me.btnExport.TabIndex = 8
        Me.btnExport.Text = "Save Data"
        Me.btnExport.UseVisualStyleBackColor = True
        Me.btnExport.Visible = False
        '
        'btnUpdate
        '
        Me.btnUpdate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUpdate.Location = New System.Drawing.Point(443, 11)
        Me.btnUpdate.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(140, 25)
        Me.btnUpdate.TabIndex = 7
        Me.btnUpdate.Text = "Update Balances"
        Me.btnUpdate.UseVisualStyleBackColor = True
        Me.btnUpdate.Visible = False
        '
        'pnlBottom
        '
        Me.pnlBottom.BackColor = System.Drawing.SystemColors.Control
        Me.pnlBottom.ContextMenuStrip = Me.popupMenu
        Me.pnlBottom.Controls.Add(Me.btnUpdate)
        Me.pnlBottom.Controls.Add(Me.btnExport)
        Me.pnlBottom.Controls.Add(Me.btnBack)
        Me.pnlBottom.Controls.Add(Me.btnNext)
        Me.pnlBottom.Controls.Add(Me.tjBottomLine)
        Me.pnlBottom.Controls.Add(Me.btnOpen)
        Me.pnlBottom.Controls.Add(Me.btnImport)
        Me.pnlBottom.Controls.Add(Me.btnSave)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 663)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(1092, 45)
        Me.pnlBottom.TabIndex = 4
        '
        'ucFMAWSO
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.Controls.Add(Me.pnlCenter)
        Me.Controls.Add(Me.pnlRight)
        Me.Controls.Add(Me.pnlLeft)
        Me.Controls.Add(Me.pnlBottom)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "ucFMAWSO"
        Me.Size = New System.Drawing.Size(1092, 708)
        Me.pnlRight.ResumeLayout(False)
        Me.pnlCenter.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.ResumeLayout(False)
        Me.SplitContainer4.Panel1.ResumeLayout(False)
        Me.SplitContainer4.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer4.ResumeLayout(False)
        Me.pnlLeft.ResumeLayout(False)
        Me.popupMenu.ResumeLayout(False)
        Me.pnlBottom.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pnlRight As Panel
    Friend WithEvents pnlCenter As Panel
    Friend WithEvents pnlLeft As Panel
    Friend WithEvents tjfgDataSets As ucWSODataSets
    Friend WithEvents tjfgDataGrid As ucWSODataGrid
    Friend WithEvents ToolTip As ToolTip
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents SplitContainer2 As SplitContainer
    Friend WithEvents tjfgColumns_0 As ucWSOColumns
    Friend WithEvents popupMenu As ContextMenuStrip
    Friend WithEvents mnuCopySQL As ToolStripMenuItem
    Friend WithEvents tjfgUpdate As usWSOUpdate
    Friend WithEvents tjfgColumns_1 As ucWSOColumns
    Friend WithEvents SplitContainer3 As SplitContainer
    Friend WithEvents SplitContainer4 As SplitContainer
    Friend WithEvents tjfgFilters_1 As ucWSOFilters
    Friend WithEvents tjfgFilters_0 As ucWSOFilters
    Friend WithEvents tjfgSort As ucWSOSort
    Friend WithEvents btnSave As Button
    Friend WithEvents btnImport As Button
    Friend WithEvents btnOpen As Button
    Friend WithEvents tjBottomLine As TJUI1.ucTJContlsLine
    Friend WithEvents btnNext As Button
    Friend WithEvents btnBack As Button
    Friend WithEvents btnExport As Button
    Friend WithEvents btnUpdate As Button
    Friend WithEvents pnlBottom As Panel
End Class
