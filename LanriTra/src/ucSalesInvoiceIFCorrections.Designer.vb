Partial Class ucSalesInvoiceIFCorrections
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucSalesInvoiceIFCorrections))
        Me.c1fgInvoices = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.c1fgLines = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.c1fgPostings = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.lblLines = New System.Windows.Forms.Label()
        Me.lblPostings = New System.Windows.Forms.Label()
        Me.btnReSubmit = New System.Windows.Forms.Button()
        Me.UcTJContlsFormHeader = New TJUI1.ucTJContlsFormHeader()
        Me.lblInvoices = New System.Windows.Forms.Label()
        Me.tjlnInvoiceGrid = New TJUI1.ucTJContlsLine()
        Me.tjlnLinesGrid = New TJUI1.ucTJContlsLine()
        Me.tjlnPostingsGrid = New TJUI1.ucTJContlsLine()
        Me.tjlnPostingsGridVert = New TJUI1.ucTJContlsLine()
        Me.UcTJContlsLine1 = New TJUI1.ucTJContlsLine()
        Me.pnlDeferredRevenue = New System.Windows.Forms.Panel()
        Me.UcTJContlsLine2 = New TJUI1.ucTJContlsLine()
        Me.tjlnDeferredRevenueVert = New TJUI1.ucTJContlsLine()
        Me.fgDeferredRevenue = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.lblDeferredRevenue = New System.Windows.Forms.Label()
        CType(Me.c1fgInvoices, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1fgLines, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1fgPostings, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDeferredRevenue.SuspendLayout()
        CType(Me.fgDeferredRevenue, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'c1fgInvoices
        '
        Me.c1fgInvoices.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.c1fgInvoices.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.c1fgInvoices.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c1fgInvoices.AutoResize = True
        Me.c1fgInvoices.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.c1fgInvoices.ColumnInfo = "10,1,0,0,0,120,Columns:"
        Me.c1fgInvoices.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.c1fgInvoices.EditOptions = CType(119, C1.Win.C1FlexGrid.EditFlags)
        Me.c1fgInvoices.ExtendLastCol = True
        Me.c1fgInvoices.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Solid
        Me.c1fgInvoices.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.c1fgInvoices.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.c1fgInvoices.Location = New System.Drawing.Point(0, 55)
        Me.c1fgInvoices.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1fgInvoices.Name = "c1fgInvoices"
        Me.c1fgInvoices.Rows.Count = 1
        Me.c1fgInvoices.Rows.DefaultSize = 24
        Me.c1fgInvoices.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.c1fgInvoices.Size = New System.Drawing.Size(1259, 241)
        Me.c1fgInvoices.StyleInfo = resources.GetString("c1fgInvoices.StyleInfo")
        Me.c1fgInvoices.TabIndex = 1
        '
        'c1fgLines
        '
        Me.c1fgLines.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.c1fgLines.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.c1fgLines.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.c1fgLines.AutoResize = True
        Me.c1fgLines.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.c1fgLines.ColumnInfo = "10,1,0,0,0,120,Columns:"
        Me.c1fgLines.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.c1fgLines.ExtendLastCol = True
        Me.c1fgLines.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Solid
        Me.c1fgLines.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.c1fgLines.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.c1fgLines.Location = New System.Drawing.Point(0, 332)
        Me.c1fgLines.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1fgLines.Name = "c1fgLines"
        Me.c1fgLines.Rows.Count = 1
        Me.c1fgLines.Rows.DefaultSize = 24
        Me.c1fgLines.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.c1fgLines.Size = New System.Drawing.Size(625, 386)
        Me.c1fgLines.StyleInfo = resources.GetString("c1fgLines.StyleInfo")
        Me.c1fgLines.TabIndex = 2
        '
        'c1fgPostings
        '
        Me.c1fgPostings.AllowDelete = True
        Me.c1fgPostings.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.c1fgPostings.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.c1fgPostings.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c1fgPostings.AutoResize = True
        Me.c1fgPostings.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.c1fgPostings.ColumnInfo = "10,1,0,0,0,120,Columns:"
        Me.c1fgPostings.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.c1fgPostings.ExtendLastCol = True
        Me.c1fgPostings.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Solid
        Me.c1fgPostings.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.c1fgPostings.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.c1fgPostings.Location = New System.Drawing.Point(633, 333)
        Me.c1fgPostings.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1fgPostings.Name = "c1fgPostings"
        Me.c1fgPostings.Rows.Count = 1
        Me.c1fgPostings.Rows.DefaultSize = 24
        Me.c1fgPostings.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.c1fgPostings.Size = New System.Drawing.Size(625, 206)
        Me.c1fgPostings.StyleInfo = resources.GetString("c1fgPostings.StyleInfo")
        Me.c1fgPostings.TabIndex = 3
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Location = New System.Drawing.Point(1161, 745)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 25)
        Me.btnClose.TabIndex = 5
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'lblLines
        '
        Me.lblLines.AutoSize = True
        Me.lblLines.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!)
        Me.lblLines.ForeColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(9, Byte), Integer))
        Me.lblLines.Location = New System.Drawing.Point(5, 311)
        Me.lblLines.Name = "lblLines"
        Me.lblLines.Size = New System.Drawing.Size(38, 17)
        Me.lblLines.TabIndex = 6
        Me.lblLines.Text = "Lines"
        '
        'lblPostings
        '
        Me.lblPostings.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPostings.AutoSize = True
        Me.lblPostings.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!)
        Me.lblPostings.ForeColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(9, Byte), Integer))
        Me.lblPostings.Location = New System.Drawing.Point(641, 311)
        Me.lblPostings.Name = "lblPostings"
        Me.lblPostings.Size = New System.Drawing.Size(60, 17)
        Me.lblPostings.TabIndex = 7
        Me.lblPostings.Text = "Postings"
        '
        'btnReSubmit
        '
        Me.btnReSubmit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnReSubmit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnReSubmit.Location = New System.Drawing.Point(1063, 745)
        Me.btnReSubmit.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnReSubmit.Name = "btnReSubmit"
        Me.btnReSubmit.Size = New System.Drawing.Size(90, 25)
        Me.btnReSubmit.TabIndex = 9
        Me.btnReSubmit.Text = "Process"
        Me.btnReSubmit.UseVisualStyleBackColor = True
        '
        'UcTJContlsFormHeader
        '
        Me.UcTJContlsFormHeader.BackColor = System.Drawing.SystemColors.Window
        Me.UcTJContlsFormHeader.CaptionLeft = ""
        Me.UcTJContlsFormHeader.CaptionRight = ""
        Me.UcTJContlsFormHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.UcTJContlsFormHeader.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!)
        Me.UcTJContlsFormHeader.HelpButton = True
        Me.UcTJContlsFormHeader.Location = New System.Drawing.Point(0, 0)
        Me.UcTJContlsFormHeader.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.UcTJContlsFormHeader.Name = "UcTJContlsFormHeader"
        Me.UcTJContlsFormHeader.Size = New System.Drawing.Size(1260, 29)
        Me.UcTJContlsFormHeader.TabIndex = 0
        '
        'lblInvoices
        '
        Me.lblInvoices.AutoSize = True
        Me.lblInvoices.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!)
        Me.lblInvoices.ForeColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(9, Byte), Integer))
        Me.lblInvoices.Location = New System.Drawing.Point(5, 34)
        Me.lblInvoices.Name = "lblInvoices"
        Me.lblInvoices.Size = New System.Drawing.Size(57, 17)
        Me.lblInvoices.TabIndex = 10
        Me.lblInvoices.Text = "Invoices"
        '
        'tjlnInvoiceGrid
        '
        Me.tjlnInvoiceGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tjlnInvoiceGrid.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tjlnInvoiceGrid.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnInvoiceGrid.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnInvoiceGrid.FlatLineSize = 1
        Me.tjlnInvoiceGrid.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnInvoiceGrid.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.Measure
        Me.tjlnInvoiceGrid.Location = New System.Drawing.Point(0, 54)
        Me.tjlnInvoiceGrid.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjlnInvoiceGrid.Name = "tjlnInvoiceGrid"
        Me.tjlnInvoiceGrid.Size = New System.Drawing.Size(1260, 1)
        Me.tjlnInvoiceGrid.TabIndex = 11
        '
        'tjlnLinesGrid
        '
        Me.tjlnLinesGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tjlnLinesGrid.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tjlnLinesGrid.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnLinesGrid.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnLinesGrid.FlatLineSize = 1
        Me.tjlnLinesGrid.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnLinesGrid.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.Measure
        Me.tjlnLinesGrid.Location = New System.Drawing.Point(0, 332)
        Me.tjlnLinesGrid.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjlnLinesGrid.Name = "tjlnLinesGrid"
        Me.tjlnLinesGrid.Size = New System.Drawing.Size(625, 1)
        Me.tjlnLinesGrid.TabIndex = 12
        '
        'tjlnPostingsGrid
        '
        Me.tjlnPostingsGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tjlnPostingsGrid.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tjlnPostingsGrid.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnPostingsGrid.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnPostingsGrid.FlatLineSize = 1
        Me.tjlnPostingsGrid.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnPostingsGrid.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.Measure
        Me.tjlnPostingsGrid.Location = New System.Drawing.Point(635, 332)
        Me.tjlnPostingsGrid.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjlnPostingsGrid.Name = "tjlnPostingsGrid"
        Me.tjlnPostingsGrid.Size = New System.Drawing.Size(625, 1)
        Me.tjlnPostingsGrid.TabIndex = 13
        '
        'tjlnPostingsGridVert
        '
        Me.tjlnPostingsGridVert.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tjlnPostingsGridVert.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tjlnPostingsGridVert.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnPostingsGridVert.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnPostingsGridVert.FlatLineSize = 1
        Me.tjlnPostingsGridVert.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnPostingsGridVert.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.MeasureVert
        Me.tjlnPostingsGridVert.Location = New System.Drawing.Point(634, 332)
        Me.tjlnPostingsGridVert.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjlnPostingsGridVert.Name = "tjlnPostingsGridVert"
        Me.tjlnPostingsGridVert.Size = New System.Drawing.Size(1, 385)
        Me.tjlnPostingsGridVert.TabIndex = 14
        '
        'UcTJContlsLine1
        '
        Me.UcTJContlsLine1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UcTJContlsLine1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.UcTJContlsLine1.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.UcTJContlsLine1.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.UcTJContlsLine1.FlatLineSize = 3
        Me.UcTJContlsLine1.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.UcTJContlsLine1.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.Measure
        Me.UcTJContlsLine1.Location = New System.Drawing.Point(0, 733)
        Me.UcTJContlsLine1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.UcTJContlsLine1.Name = "UcTJContlsLine1"
        Me.UcTJContlsLine1.Size = New System.Drawing.Size(1260, 3)
        Me.UcTJContlsLine1.TabIndex = 15
        '
        'pnlDeferredRevenue
        '
        Me.pnlDeferredRevenue.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlDeferredRevenue.Controls.Add(Me.UcTJContlsLine2)
        Me.pnlDeferredRevenue.Controls.Add(Me.tjlnDeferredRevenueVert)
        Me.pnlDeferredRevenue.Controls.Add(Me.fgDeferredRevenue)
        Me.pnlDeferredRevenue.Controls.Add(Me.lblDeferredRevenue)
        Me.pnlDeferredRevenue.Location = New System.Drawing.Point(635, 549)
        Me.pnlDeferredRevenue.Name = "pnlDeferredRevenue"
        Me.pnlDeferredRevenue.Size = New System.Drawing.Size(625, 169)
        Me.pnlDeferredRevenue.TabIndex = 18
        '
        'UcTJContlsLine2
        '
        Me.UcTJContlsLine2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UcTJContlsLine2.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.UcTJContlsLine2.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.UcTJContlsLine2.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.UcTJContlsLine2.FlatLineSize = 1
        Me.UcTJContlsLine2.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.UcTJContlsLine2.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.Measure
        Me.UcTJContlsLine2.Location = New System.Drawing.Point(2, 18)
        Me.UcTJContlsLine2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.UcTJContlsLine2.Name = "UcTJContlsLine2"
        Me.UcTJContlsLine2.Size = New System.Drawing.Size(620, 1)
        Me.UcTJContlsLine2.TabIndex = 21
        '
        'tjlnDeferredRevenueVert
        '
        Me.tjlnDeferredRevenueVert.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tjlnDeferredRevenueVert.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tjlnDeferredRevenueVert.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnDeferredRevenueVert.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnDeferredRevenueVert.FlatLineSize = 1
        Me.tjlnDeferredRevenueVert.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnDeferredRevenueVert.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.MeasureVert
        Me.tjlnDeferredRevenueVert.Location = New System.Drawing.Point(2, 19)
        Me.tjlnDeferredRevenueVert.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjlnDeferredRevenueVert.Name = "tjlnDeferredRevenueVert"
        Me.tjlnDeferredRevenueVert.Size = New System.Drawing.Size(1, 144)
        Me.tjlnDeferredRevenueVert.TabIndex = 20
        '
        'fgDeferredRevenue
        '
        Me.fgDeferredRevenue.AllowDelete = True
        Me.fgDeferredRevenue.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgDeferredRevenue.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgDeferredRevenue.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fgDeferredRevenue.AutoResize = True
        Me.fgDeferredRevenue.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.fgDeferredRevenue.ColumnInfo = "10,1,0,0,0,120,Columns:"
        Me.fgDeferredRevenue.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.fgDeferredRevenue.ExtendLastCol = True
        Me.fgDeferredRevenue.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Solid
        Me.fgDeferredRevenue.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fgDeferredRevenue.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fgDeferredRevenue.Location = New System.Drawing.Point(3, 18)
        Me.fgDeferredRevenue.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.fgDeferredRevenue.Name = "fgDeferredRevenue"
        Me.fgDeferredRevenue.Rows.Count = 1
        Me.fgDeferredRevenue.Rows.DefaultSize = 24
        Me.fgDeferredRevenue.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgDeferredRevenue.Size = New System.Drawing.Size(620, 151)
        Me.fgDeferredRevenue.StyleInfo = resources.GetString("fgDeferredRevenue.StyleInfo")
        Me.fgDeferredRevenue.TabIndex = 18
        '
        'lblDeferredRevenue
        '
        Me.lblDeferredRevenue.AutoSize = True
        Me.lblDeferredRevenue.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!)
        Me.lblDeferredRevenue.ForeColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(9, Byte), Integer))
        Me.lblDeferredRevenue.Location = New System.Drawing.Point(7, -3)
        Me.lblDeferredRevenue.Name = "lblDeferredRevenue"
        Me.lblDeferredRevenue.Size = New System.Drawing.Size(116, 17)
        Me.lblDeferredRevenue.TabIndex = 19
        Me.lblDeferredRevenue.Text = "Deferred Revenue"
        '
        'ucSalesInvoiceIFCorrections
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlDeferredRevenue)
        Me.Controls.Add(Me.UcTJContlsLine1)
        Me.Controls.Add(Me.tjlnPostingsGridVert)
        Me.Controls.Add(Me.tjlnPostingsGrid)
        Me.Controls.Add(Me.tjlnLinesGrid)
        Me.Controls.Add(Me.tjlnInvoiceGrid)
        Me.Controls.Add(Me.lblInvoices)
        Me.Controls.Add(Me.btnReSubmit)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.UcTJContlsFormHeader)
        Me.Controls.Add(Me.c1fgInvoices)
        Me.Controls.Add(Me.c1fgLines)
        Me.Controls.Add(Me.c1fgPostings)
        Me.Controls.Add(Me.lblLines)
        Me.Controls.Add(Me.lblPostings)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "ucSalesInvoiceIFCorrections"
        Me.Size = New System.Drawing.Size(1260, 780)
        CType(Me.c1fgInvoices, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1fgLines, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1fgPostings, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDeferredRevenue.ResumeLayout(False)
        Me.pnlDeferredRevenue.PerformLayout()
        CType(Me.fgDeferredRevenue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub


End Class
