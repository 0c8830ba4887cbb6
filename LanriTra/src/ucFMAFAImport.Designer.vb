<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucFMAFAImport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucFMAFAImport))
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnCreate = New System.Windows.Forms.Button()
        Me.btnImport = New System.Windows.Forms.Button()
        Me.tjBottomLine = New TJUI1.ucTJContlsLine()
        Me.btnAdditions = New System.Windows.Forms.Button()
        Me.btnAmendments = New System.Windows.Forms.Button()
        Me.btnTemplate = New System.Windows.Forms.Button()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.pnlLeft = New System.Windows.Forms.Panel()
        Me.tjfgDataSets = New LanriTra.ucFADataSets()
        Me.pnlRight = New System.Windows.Forms.Panel()
        Me.tjfgDataGrid = New LanriTra.ucFADataGrid()
        Me.pnlCenter = New System.Windows.Forms.Panel()
        Me.fgTemplate = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.SplitContainer = New System.Windows.Forms.SplitContainer()
        Me.tjfgColumns_0 = New LanriTra.ucFAColumns()
        Me.tjfgColumns_1 = New LanriTra.ucFAColumns()
        Me.pnlBottom.SuspendLayout()
        Me.pnlLeft.SuspendLayout()
        Me.pnlRight.SuspendLayout()
        Me.pnlCenter.SuspendLayout()
        CType(Me.fgTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer.Panel1.SuspendLayout()
        Me.SplitContainer.Panel2.SuspendLayout()
        Me.SplitContainer.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList
        '
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList.Images.SetKeyName(0, "eventlogError.ico")
        Me.ImageList.Images.SetKeyName(1, "eventlogWarn.ico")
        '
        'pnlBottom
        '
        Me.pnlBottom.BackColor = System.Drawing.SystemColors.Control
        Me.pnlBottom.Controls.Add(Me.btnClose)
        Me.pnlBottom.Controls.Add(Me.btnCreate)
        Me.pnlBottom.Controls.Add(Me.btnImport)
        Me.pnlBottom.Controls.Add(Me.tjBottomLine)
        Me.pnlBottom.Controls.Add(Me.btnAdditions)
        Me.pnlBottom.Controls.Add(Me.btnAmendments)
        Me.pnlBottom.Controls.Add(Me.btnTemplate)
        Me.pnlBottom.Controls.Add(Me.btnExport)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 520)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(1021, 45)
        Me.pnlBottom.TabIndex = 0
        '
        'btnClose
        '
        Me.btnClose.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Location = New System.Drawing.Point(870, 10)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 27)
        Me.btnClose.TabIndex = 0
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnCreate
        '
        Me.btnCreate.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnCreate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCreate.Location = New System.Drawing.Point(574, 10)
        Me.btnCreate.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnCreate.Name = "btnCreate"
        Me.btnCreate.Size = New System.Drawing.Size(90, 27)
        Me.btnCreate.TabIndex = 4
        Me.btnCreate.Text = "Create"
        Me.btnCreate.UseVisualStyleBackColor = True
        Me.btnCreate.Visible = False
        '
        'btnImport
        '
        Me.btnImport.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnImport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnImport.Location = New System.Drawing.Point(678, 10)
        Me.btnImport.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(90, 27)
        Me.btnImport.TabIndex = 5
        Me.btnImport.Text = "Import"
        Me.btnImport.UseVisualStyleBackColor = True
        Me.btnImport.Visible = False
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
        Me.tjBottomLine.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.Line_Etched
        Me.tjBottomLine.Location = New System.Drawing.Point(0, 0)
        Me.tjBottomLine.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tjBottomLine.Name = "tjBottomLine"
        Me.tjBottomLine.Size = New System.Drawing.Size(978, 2)
        Me.tjBottomLine.TabIndex = 3
        Me.tjBottomLine.TabStop = False
        '
        'btnAdditions
        '
        Me.btnAdditions.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnAdditions.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAdditions.Location = New System.Drawing.Point(5, 10)
        Me.btnAdditions.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnAdditions.Name = "btnAdditions"
        Me.btnAdditions.Size = New System.Drawing.Size(180, 27)
        Me.btnAdditions.TabIndex = 1
        Me.btnAdditions.Text = "Additions"
        Me.btnAdditions.UseVisualStyleBackColor = True
        '
        'btnAmendments
        '
        Me.btnAmendments.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnAmendments.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAmendments.Location = New System.Drawing.Point(191, 10)
        Me.btnAmendments.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnAmendments.Name = "btnAmendments"
        Me.btnAmendments.Size = New System.Drawing.Size(180, 27)
        Me.btnAmendments.TabIndex = 2
        Me.btnAmendments.Text = "Amendments"
        Me.btnAmendments.UseVisualStyleBackColor = True
        '
        'btnTemplate
        '
        Me.btnTemplate.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnTemplate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTemplate.Location = New System.Drawing.Point(377, 10)
        Me.btnTemplate.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnTemplate.Name = "btnTemplate"
        Me.btnTemplate.Size = New System.Drawing.Size(180, 27)
        Me.btnTemplate.TabIndex = 3
        Me.btnTemplate.Text = "Create Template"
        Me.btnTemplate.UseVisualStyleBackColor = True
        '
        'btnExport
        '
        Me.btnExport.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnExport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExport.Location = New System.Drawing.Point(774, 10)
        Me.btnExport.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(90, 27)
        Me.btnExport.TabIndex = 6
        Me.btnExport.Text = "Export"
        Me.btnExport.UseVisualStyleBackColor = True
        Me.btnExport.Visible = False
        '
        'pnlLeft
        '
        Me.pnlLeft.Controls.Add(Me.tjfgDataSets)
        Me.pnlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlLeft.Location = New System.Drawing.Point(0, 0)
        Me.pnlLeft.Name = "pnlLeft"
        Me.pnlLeft.Size = New System.Drawing.Size(187, 520)
        Me.pnlLeft.TabIndex = 0
        '
        'tjfgDataSets
        '
        Me.tjfgDataSets.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjfgDataSets.Location = New System.Drawing.Point(0, 0)
        Me.tjfgDataSets.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tjfgDataSets.Name = "tjfgDataSets"
        Me.tjfgDataSets.Row = -2
        Me.tjfgDataSets.Size = New System.Drawing.Size(166, 140)
        Me.tjfgDataSets.TabIndex = 0
        Me.tjfgDataSets.Visible = False
        '
        'pnlRight
        '
        Me.pnlRight.Controls.Add(Me.tjfgDataGrid)
        Me.pnlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlRight.Location = New System.Drawing.Point(795, 0)
        Me.pnlRight.Name = "pnlRight"
        Me.pnlRight.Size = New System.Drawing.Size(226, 520)
        Me.pnlRight.TabIndex = 2
        Me.pnlRight.Visible = False
        '
        'tjfgDataGrid
        '
        Me.tjfgDataGrid.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjfgDataGrid.Location = New System.Drawing.Point(0, 0)
        Me.tjfgDataGrid.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjfgDataGrid.Name = "tjfgDataGrid"
        Me.tjfgDataGrid.Size = New System.Drawing.Size(133, 176)
        Me.tjfgDataGrid.TabIndex = 2
        '
        'pnlCenter
        '
        Me.pnlCenter.Controls.Add(Me.fgTemplate)
        Me.pnlCenter.Controls.Add(Me.SplitContainer)
        Me.pnlCenter.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlCenter.Location = New System.Drawing.Point(187, 0)
        Me.pnlCenter.Name = "pnlCenter"
        Me.pnlCenter.Size = New System.Drawing.Size(608, 224)
        Me.pnlCenter.TabIndex = 1
        Me.pnlCenter.Visible = False
        '
        'fgTemplate
        '
        Me.fgTemplate.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgTemplate.AllowEditing = False
        Me.fgTemplate.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.FixedOnly
        Me.fgTemplate.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.fgTemplate.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgTemplate.AutoResize = True
        Me.fgTemplate.AutoSearch = C1.Win.C1FlexGrid.AutoSearchEnum.FromCursor
        Me.fgTemplate.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.fgTemplate.ColumnInfo = "2,1,0,0,0,120,Columns:"
        Me.fgTemplate.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.fgTemplate.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.fgTemplate.Location = New System.Drawing.Point(435, 12)
        Me.fgTemplate.Margin = New System.Windows.Forms.Padding(3, 12, 3, 12)
        Me.fgTemplate.Name = "fgTemplate"
        Me.fgTemplate.Rows.Count = 2
        Me.fgTemplate.Rows.DefaultSize = 24
        Me.fgTemplate.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgTemplate.Size = New System.Drawing.Size(104, 94)
        Me.fgTemplate.StyleInfo = resources.GetString("fgTemplate.StyleInfo")
        Me.fgTemplate.TabIndex = 1
        Me.fgTemplate.TabStop = False
        Me.fgTemplate.Visible = False
        '
        'SplitContainer
        '
        Me.SplitContainer.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer.Name = "SplitContainer"
        '
        'SplitContainer.Panel1
        '
        Me.SplitContainer.Panel1.Controls.Add(Me.tjfgColumns_0)
        '
        'SplitContainer.Panel2
        '
        Me.SplitContainer.Panel2.Controls.Add(Me.tjfgColumns_1)
        Me.SplitContainer.Size = New System.Drawing.Size(416, 203)
        Me.SplitContainer.SplitterDistance = 174
        Me.SplitContainer.TabIndex = 4
        Me.SplitContainer.TabStop = False
        '
        'tjfgColumns_0
        '
        Me.tjfgColumns_0.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjfgColumns_0.Location = New System.Drawing.Point(0, 0)
        Me.tjfgColumns_0.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjfgColumns_0.Name = "tjfgColumns_0"
        Me.tjfgColumns_0.Size = New System.Drawing.Size(159, 168)
        Me.tjfgColumns_0.TabIndex = 1
        '
        'tjfgColumns_1
        '
        Me.tjfgColumns_1.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjfgColumns_1.Location = New System.Drawing.Point(0, 0)
        Me.tjfgColumns_1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjfgColumns_1.Name = "tjfgColumns_1"
        Me.tjfgColumns_1.Size = New System.Drawing.Size(159, 168)
        Me.tjfgColumns_1.TabIndex = 1
        '
        'ucFMAFAImport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlCenter)
        Me.Controls.Add(Me.pnlRight)
        Me.Controls.Add(Me.pnlLeft)
        Me.Controls.Add(Me.pnlBottom)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "ucFMAFAImport"
        Me.Size = New System.Drawing.Size(1021, 565)
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlLeft.ResumeLayout(False)
        Me.pnlRight.ResumeLayout(False)
        Me.pnlCenter.ResumeLayout(False)
        CType(Me.fgTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer.Panel1.ResumeLayout(False)
        Me.SplitContainer.Panel2.ResumeLayout(False)
        Me.SplitContainer.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents btnImport As System.Windows.Forms.Button
    Friend WithEvents tjBottomLine As TJUI1.ucTJContlsLine
    Friend WithEvents btnAdditions As System.Windows.Forms.Button
    Friend WithEvents btnAmendments As System.Windows.Forms.Button
    Friend WithEvents btnTemplate As System.Windows.Forms.Button
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents pnlLeft As System.Windows.Forms.Panel
    Friend WithEvents pnlRight As System.Windows.Forms.Panel
    Friend WithEvents pnlCenter As System.Windows.Forms.Panel
    Friend WithEvents tjfgDataSets As LanriTra.ucFADataSets
    Friend WithEvents SplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents tjfgColumns_0 As LanriTra.ucFAColumns
    Friend WithEvents tjfgColumns_1 As LanriTra.ucFAColumns
    Friend WithEvents btnCreate As System.Windows.Forms.Button
    Friend WithEvents tjfgDataGrid As LanriTra.ucFADataGrid
    Friend WithEvents fgTemplate As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnClose As System.Windows.Forms.Button

End Class
