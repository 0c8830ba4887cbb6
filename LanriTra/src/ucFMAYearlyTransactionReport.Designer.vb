<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucFMAYearlyTransactionReport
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
      Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucFMAYearlyTransactionReport))
        Me.UcTJContlsFormHeader = New TJUI1.ucTJContlsFormHeader()
        Me.tjlnBase = New TJUI1.ucTJContlsLine()
        Me.UcTJContlsLine4 = New TJUI1.ucTJContlsLine()
        Me.UcTJContlsLine1 = New TJUI1.ucTJContlsLine()
        Me.lblVoucherSelection = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnCreateTaxAudit = New System.Windows.Forms.Button()
        Me.c1cboCompany = New C1.Win.C1List.C1Combo()
        Me.lblYear = New System.Windows.Forms.Label()
        Me.lblCompany = New System.Windows.Forms.Label()
        Me.lblStartPeriod = New System.Windows.Forms.Label()
        Me.lblEndPeriod = New System.Windows.Forms.Label()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.c1cboEndPeriod = New C1.Win.C1List.C1Combo()
        Me.c1cboStartPeriod = New C1.Win.C1List.C1Combo()
        Me.c1cboYear = New C1.Win.C1List.C1Combo()
        Me.fgData = New C1.Win.C1FlexGrid.C1FlexGrid()
        CType(Me.c1cboCompany, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1cboEndPeriod, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1cboStartPeriod, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1cboYear, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UcTJContlsFormHeader
        '
        Me.UcTJContlsFormHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UcTJContlsFormHeader.BackColor = System.Drawing.SystemColors.Window
        Me.UcTJContlsFormHeader.CaptionLeft = "Transaction Selection"
        Me.UcTJContlsFormHeader.CaptionRight = "File Generation"
        Me.UcTJContlsFormHeader.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!)
        Me.UcTJContlsFormHeader.HelpButton = False
        Me.UcTJContlsFormHeader.Location = New System.Drawing.Point(0, 0)
        Me.UcTJContlsFormHeader.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.UcTJContlsFormHeader.Name = "UcTJContlsFormHeader"
        Me.UcTJContlsFormHeader.Size = New System.Drawing.Size(667, 50)
        Me.UcTJContlsFormHeader.TabIndex = 0
        '
        'tjlnBase
        '
        Me.tjlnBase.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tjlnBase.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tjlnBase.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnBase.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnBase.FlatLineSize = 3
        Me.tjlnBase.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnBase.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.xpAppBottom
        Me.tjlnBase.Location = New System.Drawing.Point(0, 144)
        Me.tjlnBase.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjlnBase.Name = "tjlnBase"
        Me.tjlnBase.Size = New System.Drawing.Size(667, 3)
        Me.tjlnBase.TabIndex = 152
        '
        'UcTJContlsLine4
        '
        Me.UcTJContlsLine4.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.UcTJContlsLine4.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(9, Byte), Integer))
        Me.UcTJContlsLine4.ColourLightLine = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(9, Byte), Integer))
        Me.UcTJContlsLine4.FlatLineSize = 5
        Me.UcTJContlsLine4.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.UcTJContlsLine4.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.xpAppVert
        Me.UcTJContlsLine4.Location = New System.Drawing.Point(6, 56)
        Me.UcTJContlsLine4.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.UcTJContlsLine4.Name = "UcTJContlsLine4"
        Me.UcTJContlsLine4.Size = New System.Drawing.Size(6, 20)
        Me.UcTJContlsLine4.TabIndex = 151
        '
        'UcTJContlsLine1
        '
        Me.UcTJContlsLine1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UcTJContlsLine1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.UcTJContlsLine1.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(9, Byte), Integer))
        Me.UcTJContlsLine1.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.UcTJContlsLine1.FlatLineSize = 1
        Me.UcTJContlsLine1.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.UcTJContlsLine1.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.xpAppBottom
        Me.UcTJContlsLine1.Location = New System.Drawing.Point(6, 76)
        Me.UcTJContlsLine1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.UcTJContlsLine1.Name = "UcTJContlsLine1"
        Me.UcTJContlsLine1.Size = New System.Drawing.Size(651, 1)
        Me.UcTJContlsLine1.TabIndex = 150
        '
        'lblVoucherSelection
        '
        Me.lblVoucherSelection.AutoSize = True
        Me.lblVoucherSelection.Location = New System.Drawing.Point(12, 56)
        Me.lblVoucherSelection.Name = "lblVoucherSelection"
        Me.lblVoucherSelection.Size = New System.Drawing.Size(102, 17)
        Me.lblVoucherSelection.TabIndex = 148
        Me.lblVoucherSelection.Text = "Period Selection"
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Location = New System.Drawing.Point(567, 156)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 25)
        Me.btnClose.TabIndex = 144
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnCreateTaxAudit
        '
        Me.btnCreateTaxAudit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCreateTaxAudit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCreateTaxAudit.Location = New System.Drawing.Point(467, 156)
        Me.btnCreateTaxAudit.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnCreateTaxAudit.Name = "btnCreateTaxAudit"
        Me.btnCreateTaxAudit.Size = New System.Drawing.Size(90, 25)
        Me.btnCreateTaxAudit.TabIndex = 143
        Me.btnCreateTaxAudit.Text = "E-Tax Audit"
        Me.btnCreateTaxAudit.UseVisualStyleBackColor = True
        '
        'c1cboCompany
        '
        Me.c1cboCompany.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.c1cboCompany.Caption = ""
        Me.c1cboCompany.CaptionHeight = 0
        Me.c1cboCompany.CaptionVisible = False
        Me.c1cboCompany.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.c1cboCompany.ColumnCaptionHeight = 17
        Me.c1cboCompany.ColumnFooterHeight = 17
        Me.c1cboCompany.ColumnHeaders = False
        Me.c1cboCompany.ComboStyle = C1.Win.C1List.ComboStyleEnum.DropdownList
        Me.c1cboCompany.ContentHeight = 15
        Me.c1cboCompany.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.c1cboCompany.EditorBackColor = System.Drawing.SystemColors.Window
        Me.c1cboCompany.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1cboCompany.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.c1cboCompany.EditorHeight = 15
        Me.c1cboCompany.Images.Add(CType(resources.GetObject("c1cboCompany.Images"), System.Drawing.Image))
        Me.c1cboCompany.ItemHeight = 15
        Me.c1cboCompany.Location = New System.Drawing.Point(6, 110)
        Me.c1cboCompany.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1cboCompany.MatchCol = C1.Win.C1List.MatchColEnum.Raw
        Me.c1cboCompany.MatchEntryTimeout = CType(2000, Long)
        Me.c1cboCompany.MaxDropDownItems = CType(5, Short)
        Me.c1cboCompany.MaxLength = 32767
        Me.c1cboCompany.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.c1cboCompany.Name = "c1cboCompany"
        Me.c1cboCompany.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.c1cboCompany.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1cboCompany.Size = New System.Drawing.Size(150, 21)
        Me.c1cboCompany.TabIndex = 145
        Me.c1cboCompany.PropBag = resources.GetString("c1cboCompany.PropBag")
        '
        'lblYear
        '
        Me.lblYear.AutoSize = True
        Me.lblYear.Location = New System.Drawing.Point(164, 85)
        Me.lblYear.Name = "lblYear"
        Me.lblYear.Size = New System.Drawing.Size(33, 17)
        Me.lblYear.TabIndex = 149
        Me.lblYear.Text = "Year"
        '
        'lblCompany
        '
        Me.lblCompany.AutoSize = True
        Me.lblCompany.Location = New System.Drawing.Point(3, 85)
        Me.lblCompany.Name = "lblCompany"
        Me.lblCompany.Size = New System.Drawing.Size(63, 17)
        Me.lblCompany.TabIndex = 146
        Me.lblCompany.Text = "Company"
        '
        'lblStartPeriod
        '
        Me.lblStartPeriod.AutoSize = True
        Me.lblStartPeriod.Location = New System.Drawing.Point(269, 85)
        Me.lblStartPeriod.Name = "lblStartPeriod"
        Me.lblStartPeriod.Size = New System.Drawing.Size(77, 17)
        Me.lblStartPeriod.TabIndex = 154
        Me.lblStartPeriod.Text = "Start Period"
        '
        'lblEndPeriod
        '
        Me.lblEndPeriod.AutoSize = True
        Me.lblEndPeriod.Location = New System.Drawing.Point(376, 85)
        Me.lblEndPeriod.Name = "lblEndPeriod"
        Me.lblEndPeriod.Size = New System.Drawing.Size(72, 17)
        Me.lblEndPeriod.TabIndex = 156
        Me.lblEndPeriod.Text = "End Period"
        '
        'btnExport
        '
        Me.btnExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExport.Location = New System.Drawing.Point(367, 156)
        Me.btnExport.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(90, 25)
        Me.btnExport.TabIndex = 157
        Me.btnExport.Text = "Export"
        Me.btnExport.UseVisualStyleBackColor = True
        '
        'c1cboEndPeriod
        '
        Me.c1cboEndPeriod.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.c1cboEndPeriod.Caption = "Selector-B"
        Me.c1cboEndPeriod.CaptionHeight = 17
        Me.c1cboEndPeriod.CaptionVisible = False
        Me.c1cboEndPeriod.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.c1cboEndPeriod.ColumnCaptionHeight = 17
        Me.c1cboEndPeriod.ColumnFooterHeight = 17
        Me.c1cboEndPeriod.ColumnHeaders = False
        Me.c1cboEndPeriod.ComboStyle = C1.Win.C1List.ComboStyleEnum.DropdownList
        Me.c1cboEndPeriod.ContentHeight = 15
        Me.c1cboEndPeriod.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.c1cboEndPeriod.DropdownPosition = C1.Win.C1List.DropdownPositionEnum.LeftRight
        Me.c1cboEndPeriod.DropDownWidth = 200
        Me.c1cboEndPeriod.EditorBackColor = System.Drawing.SystemColors.Window
        Me.c1cboEndPeriod.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1cboEndPeriod.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.c1cboEndPeriod.EditorHeight = 15
        Me.c1cboEndPeriod.Images.Add(CType(resources.GetObject("c1cboEndPeriod.Images"), System.Drawing.Image))
        Me.c1cboEndPeriod.ItemHeight = 15
        Me.c1cboEndPeriod.Location = New System.Drawing.Point(379, 110)
        Me.c1cboEndPeriod.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1cboEndPeriod.MatchCol = C1.Win.C1List.MatchColEnum.Raw
        Me.c1cboEndPeriod.MatchEntryTimeout = CType(2000, Long)
        Me.c1cboEndPeriod.MaxDropDownItems = CType(10, Short)
        Me.c1cboEndPeriod.MaxLength = 32767
        Me.c1cboEndPeriod.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.c1cboEndPeriod.Name = "c1cboEndPeriod"
        Me.c1cboEndPeriod.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.c1cboEndPeriod.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1cboEndPeriod.Size = New System.Drawing.Size(93, 21)
        Me.c1cboEndPeriod.TabIndex = 160
        Me.c1cboEndPeriod.PropBag = resources.GetString("c1cboEndPeriod.PropBag")
        '
        'c1cboStartPeriod
        '
        Me.c1cboStartPeriod.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.c1cboStartPeriod.Caption = "Selector-B"
        Me.c1cboStartPeriod.CaptionHeight = 17
        Me.c1cboStartPeriod.CaptionVisible = False
        Me.c1cboStartPeriod.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.c1cboStartPeriod.ColumnCaptionHeight = 17
        Me.c1cboStartPeriod.ColumnFooterHeight = 17
        Me.c1cboStartPeriod.ColumnHeaders = False
        Me.c1cboStartPeriod.ComboStyle = C1.Win.C1List.ComboStyleEnum.DropdownList
        Me.c1cboStartPeriod.ContentHeight = 15
        Me.c1cboStartPeriod.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.c1cboStartPeriod.DropdownPosition = C1.Win.C1List.DropdownPositionEnum.LeftRight
        Me.c1cboStartPeriod.DropDownWidth = 200
        Me.c1cboStartPeriod.EditorBackColor = System.Drawing.SystemColors.Window
        Me.c1cboStartPeriod.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1cboStartPeriod.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.c1cboStartPeriod.EditorHeight = 15
        Me.c1cboStartPeriod.Images.Add(CType(resources.GetObject("c1cboStartPeriod.Images"), System.Drawing.Image))
        Me.c1cboStartPeriod.ItemHeight = 15
        Me.c1cboStartPeriod.Location = New System.Drawing.Point(272, 110)
        Me.c1cboStartPeriod.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1cboStartPeriod.MatchCol = C1.Win.C1List.MatchColEnum.Raw
        Me.c1cboStartPeriod.MatchEntryTimeout = CType(2000, Long)
        Me.c1cboStartPeriod.MaxDropDownItems = CType(10, Short)
        Me.c1cboStartPeriod.MaxLength = 32767
        Me.c1cboStartPeriod.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.c1cboStartPeriod.Name = "c1cboStartPeriod"
        Me.c1cboStartPeriod.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.c1cboStartPeriod.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1cboStartPeriod.Size = New System.Drawing.Size(93, 21)
        Me.c1cboStartPeriod.TabIndex = 159
        Me.c1cboStartPeriod.PropBag = resources.GetString("c1cboStartPeriod.PropBag")
        '
        'c1cboYear
        '
        Me.c1cboYear.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.c1cboYear.Caption = "Year"
        Me.c1cboYear.CaptionHeight = 17
        Me.c1cboYear.CaptionVisible = False
        Me.c1cboYear.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.c1cboYear.ColumnCaptionHeight = 17
        Me.c1cboYear.ColumnFooterHeight = 17
        Me.c1cboYear.ColumnHeaders = False
        Me.c1cboYear.ComboStyle = C1.Win.C1List.ComboStyleEnum.DropdownList
        Me.c1cboYear.ContentHeight = 15
        Me.c1cboYear.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.c1cboYear.DropdownPosition = C1.Win.C1List.DropdownPositionEnum.LeftRight
        Me.c1cboYear.DropDownWidth = 200
        Me.c1cboYear.EditorBackColor = System.Drawing.SystemColors.Window
        Me.c1cboYear.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1cboYear.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.c1cboYear.EditorHeight = 15
        Me.c1cboYear.Images.Add(CType(resources.GetObject("c1cboYear.Images"), System.Drawing.Image))
        Me.c1cboYear.ItemHeight = 15
        Me.c1cboYear.Location = New System.Drawing.Point(167, 110)
        Me.c1cboYear.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1cboYear.MatchCol = C1.Win.C1List.MatchColEnum.Raw
        Me.c1cboYear.MatchEntryTimeout = CType(2000, Long)
        Me.c1cboYear.MaxDropDownItems = CType(10, Short)
        Me.c1cboYear.MaxLength = 32767
        Me.c1cboYear.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.c1cboYear.Name = "c1cboYear"
        Me.c1cboYear.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.c1cboYear.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1cboYear.Size = New System.Drawing.Size(93, 21)
        Me.c1cboYear.TabIndex = 158
        Me.c1cboYear.PropBag = resources.GetString("c1cboYear.PropBag")
        '
        'fgData
        '
        Me.fgData.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgData.AllowEditing = False
        Me.fgData.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fgData.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.fgData.ColumnInfo = "2,0,1,0,0,120,Columns:"
        Me.fgData.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.fgData.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.fgData.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.fgData.Location = New System.Drawing.Point(15, 152)
        Me.fgData.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.fgData.Name = "fgData"
        Me.fgData.Rows.Count = 1
        Me.fgData.Rows.DefaultSize = 24
        Me.fgData.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        Me.fgData.Size = New System.Drawing.Size(264, 39)
        Me.fgData.StyleInfo = resources.GetString("fgData.StyleInfo")
        Me.fgData.TabIndex = 161
        Me.fgData.Visible = False
        '
        'ucFMAYearlyTransactionReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.fgData)
        Me.Controls.Add(Me.c1cboEndPeriod)
        Me.Controls.Add(Me.c1cboStartPeriod)
        Me.Controls.Add(Me.c1cboYear)
        Me.Controls.Add(Me.btnExport)
        Me.Controls.Add(Me.lblEndPeriod)
        Me.Controls.Add(Me.lblStartPeriod)
        Me.Controls.Add(Me.tjlnBase)
        Me.Controls.Add(Me.UcTJContlsLine4)
        Me.Controls.Add(Me.UcTJContlsLine1)
        Me.Controls.Add(Me.lblVoucherSelection)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnCreateTaxAudit)
        Me.Controls.Add(Me.c1cboCompany)
        Me.Controls.Add(Me.lblYear)
        Me.Controls.Add(Me.lblCompany)
        Me.Controls.Add(Me.UcTJContlsFormHeader)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "ucFMAYearlyTransactionReport"
        Me.Size = New System.Drawing.Size(667, 191)
        CType(Me.c1cboCompany, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1cboEndPeriod, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1cboStartPeriod, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1cboYear, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents UcTJContlsFormHeader As TJUI1.ucTJContlsFormHeader
    Friend WithEvents tjlnBase As TJUI1.ucTJContlsLine
    Friend WithEvents UcTJContlsLine4 As TJUI1.ucTJContlsLine
    Friend WithEvents UcTJContlsLine1 As TJUI1.ucTJContlsLine
    Friend WithEvents lblVoucherSelection As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnCreateTaxAudit As System.Windows.Forms.Button
    Friend WithEvents c1cboCompany As C1.Win.C1List.C1Combo
    Friend WithEvents lblYear As System.Windows.Forms.Label
    Friend WithEvents lblCompany As System.Windows.Forms.Label
    Friend WithEvents lblStartPeriod As System.Windows.Forms.Label
    Friend WithEvents lblEndPeriod As System.Windows.Forms.Label
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents c1cboEndPeriod As C1.Win.C1List.C1Combo
    Friend WithEvents c1cboStartPeriod As C1.Win.C1List.C1Combo
    Friend WithEvents c1cboYear As C1.Win.C1List.C1Combo
    Friend WithEvents fgData As C1.Win.C1FlexGrid.C1FlexGrid

End Class
