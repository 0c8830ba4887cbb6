<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucWSOFilters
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucWSOFilters))
        Me.c1FlexGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.PopupMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.sepSaveProfile = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSaveProfile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSaveProfileAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.tjlnGridLineLeft = New TJUI1.ucTJContlsLine()
        Me.tjlnGridLineTop = New TJUI1.ucTJContlsLine()
        Me.tjlnGridLineBottom = New TJUI1.ucTJContlsLine()
        Me.pnlCombo = New System.Windows.Forms.Panel()
        Me.c1cboValueTo = New C1.Win.C1List.C1Combo()
        Me.c1cboValueFrom = New C1.Win.C1List.C1Combo()
        Me.pnlText = New System.Windows.Forms.Panel()
        Me.txtValueTo = New System.Windows.Forms.TextBox()
        Me.txtValueFrom = New System.Windows.Forms.TextBox()
        Me.pnlMasked = New System.Windows.Forms.Panel()
        Me.mtxtValueTo = New System.Windows.Forms.MaskedTextBox()
        Me.mtxtValueFrom = New System.Windows.Forms.MaskedTextBox()
        CType(Me.c1FlexGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PopupMenu.SuspendLayout()
        Me.pnlCombo.SuspendLayout()
        CType(Me.c1cboValueTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1cboValueFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlText.SuspendLayout()
        Me.pnlMasked.SuspendLayout()
        Me.SuspendLayout()
        '
        'c1FlexGrid
        '
        Me.c1FlexGrid.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.c1FlexGrid.AllowEditing = False
        Me.c1FlexGrid.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Spill
        Me.c1FlexGrid.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.c1FlexGrid.AutoResize = True
        Me.c1FlexGrid.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.c1FlexGrid.ColumnInfo = resources.GetString("c1FlexGrid.ColumnInfo")
        Me.c1FlexGrid.ContextMenuStrip = Me.PopupMenu
        Me.c1FlexGrid.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.c1FlexGrid.DropMode = C1.Win.C1FlexGrid.DropModeEnum.Manual
        Me.c1FlexGrid.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.c1FlexGrid.Location = New System.Drawing.Point(0, 0)
        Me.c1FlexGrid.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.c1FlexGrid.Name = "c1FlexGrid"
        Me.c1FlexGrid.NewRowWatermark = ""
        Me.c1FlexGrid.Rows.Count = 1
        Me.c1FlexGrid.Rows.DefaultSize = 24
        Me.c1FlexGrid.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.c1FlexGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.c1FlexGrid.Size = New System.Drawing.Size(326, 100)
        Me.c1FlexGrid.StyleInfo = resources.GetString("c1FlexGrid.StyleInfo")
        Me.c1FlexGrid.TabIndex = 0
        Me.c1FlexGrid.Tree.Column = 0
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
        'tjlnGridLineLeft
        '
        Me.tjlnGridLineLeft.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnGridLineLeft.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnGridLineLeft.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnGridLineLeft.FlatLineSize = 1
        Me.tjlnGridLineLeft.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnGridLineLeft.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.LeftVert
        Me.tjlnGridLineLeft.Location = New System.Drawing.Point(344, 42)
        Me.tjlnGridLineLeft.Name = "tjlnGridLineLeft"
        Me.tjlnGridLineLeft.Size = New System.Drawing.Size(1, 100)
        Me.tjlnGridLineLeft.TabIndex = 38
        Me.tjlnGridLineLeft.TabStop = False
        '
        'tjlnGridLineTop
        '
        Me.tjlnGridLineTop.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnGridLineTop.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnGridLineTop.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnGridLineTop.FlatLineSize = 1
        Me.tjlnGridLineTop.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnGridLineTop.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.TopHorz
        Me.tjlnGridLineTop.Location = New System.Drawing.Point(344, 28)
        Me.tjlnGridLineTop.Name = "tjlnGridLineTop"
        Me.tjlnGridLineTop.Size = New System.Drawing.Size(100, 1)
        Me.tjlnGridLineTop.TabIndex = 39
        Me.tjlnGridLineTop.TabStop = False
        '
        'tjlnGridLineBottom
        '
        Me.tjlnGridLineBottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnGridLineBottom.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnGridLineBottom.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnGridLineBottom.FlatLineSize = 1
        Me.tjlnGridLineBottom.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnGridLineBottom.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.TopHorz
        Me.tjlnGridLineBottom.Location = New System.Drawing.Point(344, 162)
        Me.tjlnGridLineBottom.Name = "tjlnGridLineBottom"
        Me.tjlnGridLineBottom.Size = New System.Drawing.Size(100, 1)
        Me.tjlnGridLineBottom.TabIndex = 40
        Me.tjlnGridLineBottom.TabStop = False
        '
        'pnlCombo
        '
        Me.pnlCombo.Controls.Add(Me.c1cboValueTo)
        Me.pnlCombo.Controls.Add(Me.c1cboValueFrom)
        Me.pnlCombo.Location = New System.Drawing.Point(336, 214)
        Me.pnlCombo.Name = "pnlCombo"
        Me.pnlCombo.Size = New System.Drawing.Size(197, 26)
        Me.pnlCombo.TabIndex = 41
        Me.pnlCombo.Visible = False
        '
        'c1cboValueTo
        '
        Me.c1cboValueTo.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.c1cboValueTo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c1cboValueTo.Caption = ""
        Me.c1cboValueTo.CaptionHeight = 17
        Me.c1cboValueTo.CaptionVisible = False
        Me.c1cboValueTo.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.c1cboValueTo.ColumnCaptionHeight = 17
        Me.c1cboValueTo.ColumnFooterHeight = 17
        Me.c1cboValueTo.ColumnHeaders = False
        Me.c1cboValueTo.ContentHeight = 19
        Me.c1cboValueTo.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.c1cboValueTo.EditorBackColor = System.Drawing.SystemColors.Window
        Me.c1cboValueTo.EditorFont = New System.Drawing.Font("Segoe UI", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1cboValueTo.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.c1cboValueTo.EditorHeight = 19
        Me.c1cboValueTo.ExtendRightColumn = True
        Me.c1cboValueTo.Images.Add(CType(resources.GetObject("c1cboValueTo.Images"), System.Drawing.Image))
        Me.c1cboValueTo.ItemHeight = 18
        Me.c1cboValueTo.Location = New System.Drawing.Point(99, 0)
        Me.c1cboValueTo.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.c1cboValueTo.MatchCol = C1.Win.C1List.MatchColEnum.DisplayMember
        Me.c1cboValueTo.MatchEntryTimeout = CType(2000, Long)
        Me.c1cboValueTo.MaxDropDownItems = CType(20, Short)
        Me.c1cboValueTo.MaxLength = 32767
        Me.c1cboValueTo.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.c1cboValueTo.Name = "c1cboValueTo"
        Me.c1cboValueTo.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.c1cboValueTo.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1cboValueTo.Size = New System.Drawing.Size(93, 23)
        Me.c1cboValueTo.TabIndex = 2
        Me.c1cboValueTo.PropBag = resources.GetString("c1cboValueTo.PropBag")
        '
        'c1cboValueFrom
        '
        Me.c1cboValueFrom.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.c1cboValueFrom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c1cboValueFrom.Caption = ""
        Me.c1cboValueFrom.CaptionHeight = 17
        Me.c1cboValueFrom.CaptionVisible = False
        Me.c1cboValueFrom.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.c1cboValueFrom.ColumnCaptionHeight = 17
        Me.c1cboValueFrom.ColumnFooterHeight = 17
        Me.c1cboValueFrom.ColumnHeaders = False
        Me.c1cboValueFrom.ContentHeight = 19
        Me.c1cboValueFrom.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.c1cboValueFrom.EditorBackColor = System.Drawing.SystemColors.Window
        Me.c1cboValueFrom.EditorFont = New System.Drawing.Font("Segoe UI", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1cboValueFrom.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.c1cboValueFrom.EditorHeight = 19
        Me.c1cboValueFrom.ExtendRightColumn = True
        Me.c1cboValueFrom.Images.Add(CType(resources.GetObject("c1cboValueFrom.Images"), System.Drawing.Image))
        Me.c1cboValueFrom.ItemHeight = 18
        Me.c1cboValueFrom.Location = New System.Drawing.Point(0, 0)
        Me.c1cboValueFrom.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.c1cboValueFrom.MatchCol = C1.Win.C1List.MatchColEnum.DisplayMember
        Me.c1cboValueFrom.MatchEntryTimeout = CType(2000, Long)
        Me.c1cboValueFrom.MaxDropDownItems = CType(20, Short)
        Me.c1cboValueFrom.MaxLength = 32767
        Me.c1cboValueFrom.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.c1cboValueFrom.Name = "c1cboValueFrom"
        Me.c1cboValueFrom.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.c1cboValueFrom.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1cboValueFrom.Size = New System.Drawing.Size(93, 23)
        Me.c1cboValueFrom.SuperBack = True
        Me.c1cboValueFrom.TabIndex = 1
        Me.c1cboValueFrom.PropBag = resources.GetString("c1cboValueFrom.PropBag")
        '
        'pnlText
        '
        Me.pnlText.Controls.Add(Me.txtValueTo)
        Me.pnlText.Controls.Add(Me.txtValueFrom)
        Me.pnlText.Location = New System.Drawing.Point(338, 251)
        Me.pnlText.Name = "pnlText"
        Me.pnlText.Size = New System.Drawing.Size(197, 26)
        Me.pnlText.TabIndex = 42
        Me.pnlText.Visible = False
        '
        'txtValueTo
        '
        Me.txtValueTo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtValueTo.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtValueTo.Location = New System.Drawing.Point(98, 1)
        Me.txtValueTo.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.txtValueTo.Name = "txtValueTo"
        Me.txtValueTo.Size = New System.Drawing.Size(93, 23)
        Me.txtValueTo.TabIndex = 4
        '
        'txtValueFrom
        '
        Me.txtValueFrom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtValueFrom.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtValueFrom.Location = New System.Drawing.Point(0, 0)
        Me.txtValueFrom.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.txtValueFrom.Name = "txtValueFrom"
        Me.txtValueFrom.Size = New System.Drawing.Size(93, 23)
        Me.txtValueFrom.TabIndex = 3
        '
        'pnlMasked
        '
        Me.pnlMasked.Controls.Add(Me.mtxtValueTo)
        Me.pnlMasked.Controls.Add(Me.mtxtValueFrom)
        Me.pnlMasked.Location = New System.Drawing.Point(332, 297)
        Me.pnlMasked.Name = "pnlMasked"
        Me.pnlMasked.Size = New System.Drawing.Size(197, 26)
        Me.pnlMasked.TabIndex = 43
        Me.pnlMasked.Visible = False
        '
        'mtxtValueTo
        '
        Me.mtxtValueTo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mtxtValueTo.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.mtxtValueTo.Location = New System.Drawing.Point(99, 0)
        Me.mtxtValueTo.Mask = "00/00/00"
        Me.mtxtValueTo.Name = "mtxtValueTo"
        Me.mtxtValueTo.Size = New System.Drawing.Size(93, 23)
        Me.mtxtValueTo.TabIndex = 6
        '
        'mtxtValueFrom
        '
        Me.mtxtValueFrom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mtxtValueFrom.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.mtxtValueFrom.Location = New System.Drawing.Point(0, 0)
        Me.mtxtValueFrom.Mask = "00/00/00"
        Me.mtxtValueFrom.Name = "mtxtValueFrom"
        Me.mtxtValueFrom.Size = New System.Drawing.Size(93, 23)
        Me.mtxtValueFrom.TabIndex = 5
        '
        'ucWSOFilters
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.pnlMasked)
        Me.Controls.Add(Me.pnlText)
        Me.Controls.Add(Me.pnlCombo)
        Me.Controls.Add(Me.tjlnGridLineBottom)
        Me.Controls.Add(Me.tjlnGridLineTop)
        Me.Controls.Add(Me.tjlnGridLineLeft)
        Me.Controls.Add(Me.c1FlexGrid)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "ucWSOFilters"
        Me.Size = New System.Drawing.Size(638, 367)
        CType(Me.c1FlexGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PopupMenu.ResumeLayout(False)
        Me.pnlCombo.ResumeLayout(False)
        Me.pnlCombo.PerformLayout()
        CType(Me.c1cboValueTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1cboValueFrom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlText.ResumeLayout(False)
        Me.pnlText.PerformLayout()
        Me.pnlMasked.ResumeLayout(False)
        Me.pnlMasked.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents c1FlexGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents PopupMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents sepSaveProfile As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents mnuDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSaveProfile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSaveProfileAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tjlnGridLineLeft As TJUI1.ucTJContlsLine
    Friend WithEvents tjlnGridLineTop As TJUI1.ucTJContlsLine
    Friend WithEvents tjlnGridLineBottom As TJUI1.ucTJContlsLine
    Friend WithEvents pnlCombo As System.Windows.Forms.Panel
    Friend WithEvents c1cboValueTo As C1.Win.C1List.C1Combo
    Friend WithEvents c1cboValueFrom As C1.Win.C1List.C1Combo
    Friend WithEvents pnlText As System.Windows.Forms.Panel
    Friend WithEvents txtValueTo As System.Windows.Forms.TextBox
    Friend WithEvents txtValueFrom As System.Windows.Forms.TextBox
    Friend WithEvents pnlMasked As System.Windows.Forms.Panel
    Friend WithEvents mtxtValueTo As System.Windows.Forms.MaskedTextBox
    Friend WithEvents mtxtValueFrom As System.Windows.Forms.MaskedTextBox
    Friend WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem

End Class
