<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucFennofenBuyers
    Inherits System.Windows.Forms.UserControl

    'Control overides dispose to clean up the component list.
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

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the Component Designer
    ' It can be modified using the Component Designer.  
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucFennofenBuyers))
        Me.SplitContainer = New System.Windows.Forms.SplitContainer()
        Me.pnlData = New System.Windows.Forms.Panel()
        Me.linData = New TJUI1.ucTJContlsLine()
        Me.pnlButtons = New System.Windows.Forms.Panel()
        Me.linButtons = New TJUI1.ucTJContlsLine()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.fgData = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.pnlData2 = New System.Windows.Forms.Panel()
        Me.linData2 = New TJUI1.ucTJContlsLine()
        Me.fgData2 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.pnlButtons2 = New System.Windows.Forms.Panel()
        Me.linBottom = New TJUI1.ucTJContlsLine()
        Me.linButtons2 = New TJUI1.ucTJContlsLine()
        Me.btnDeleteExpenseType = New System.Windows.Forms.Button()
        Me.btnEditExpenseType = New System.Windows.Forms.Button()
        Me.btnAddExpenseType = New System.Windows.Forms.Button()
        Me.pnlData3 = New System.Windows.Forms.Panel()
        Me.linTop = New TJUI1.ucTJContlsLine()
        Me.linData3 = New TJUI1.ucTJContlsLine()
        Me.fgData3 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.pnlButtons3 = New System.Windows.Forms.Panel()
        Me.linButtons3 = New TJUI1.ucTJContlsLine()
        Me.btnDeleteCostCentre = New System.Windows.Forms.Button()
        Me.btnAddCostCentre = New System.Windows.Forms.Button()
        CType(Me.SplitContainer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer.Panel1.SuspendLayout()
        Me.SplitContainer.Panel2.SuspendLayout()
        Me.SplitContainer.SuspendLayout()
        Me.pnlData.SuspendLayout()
        Me.pnlButtons.SuspendLayout()
        CType(Me.fgData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.pnlData2.SuspendLayout()
        CType(Me.fgData2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlButtons2.SuspendLayout()
        Me.pnlData3.SuspendLayout()
        CType(Me.fgData3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlButtons3.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer
        '
        Me.SplitContainer.BackColor = System.Drawing.Color.White
        Me.SplitContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.SplitContainer.Name = "SplitContainer"
        '
        'SplitContainer.Panel1
        '
        Me.SplitContainer.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainer.Panel1.Controls.Add(Me.pnlData)
        Me.SplitContainer.Panel1MinSize = 450
        '
        'SplitContainer.Panel2
        '
        Me.SplitContainer.Panel2.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer.Panel2MinSize = 280
        Me.SplitContainer.Size = New System.Drawing.Size(1085, 478)
        Me.SplitContainer.SplitterDistance = 800
        Me.SplitContainer.SplitterWidth = 5
        Me.SplitContainer.TabIndex = 6
        Me.SplitContainer.TabStop = False
        '
        'pnlData
        '
        Me.pnlData.Controls.Add(Me.linData)
        Me.pnlData.Controls.Add(Me.pnlButtons)
        Me.pnlData.Controls.Add(Me.fgData)
        Me.pnlData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlData.Location = New System.Drawing.Point(0, 0)
        Me.pnlData.Name = "pnlData"
        Me.pnlData.Size = New System.Drawing.Size(800, 478)
        Me.pnlData.TabIndex = 2
        '
        'linData
        '
        Me.linData.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.linData.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.linData.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.linData.Dock = System.Windows.Forms.DockStyle.Right
        Me.linData.FlatLineSize = 1
        Me.linData.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.linData.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.LineVertical
        Me.linData.Location = New System.Drawing.Point(799, 0)
        Me.linData.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.linData.Name = "linData"
        Me.linData.Size = New System.Drawing.Size(1, 438)
        Me.linData.TabIndex = 1048
        Me.linData.TabStop = False
        '
        'pnlButtons
        '
        Me.pnlButtons.Controls.Add(Me.linButtons)
        Me.pnlButtons.Controls.Add(Me.btnExport)
        Me.pnlButtons.Controls.Add(Me.btnDelete)
        Me.pnlButtons.Controls.Add(Me.btnEdit)
        Me.pnlButtons.Controls.Add(Me.btnAdd)
        Me.pnlButtons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlButtons.Location = New System.Drawing.Point(0, 438)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(800, 40)
        Me.pnlButtons.TabIndex = 6
        '
        'linButtons
        '
        Me.linButtons.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.linButtons.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.linButtons.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.linButtons.Dock = System.Windows.Forms.DockStyle.Right
        Me.linButtons.FlatLineSize = 1
        Me.linButtons.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.linButtons.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.LineVertical
        Me.linButtons.Location = New System.Drawing.Point(799, 0)
        Me.linButtons.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.linButtons.Name = "linButtons"
        Me.linButtons.Size = New System.Drawing.Size(1, 40)
        Me.linButtons.TabIndex = 1048
        Me.linButtons.TabStop = False
        '
        'btnExport
        '
        Me.btnExport.BackColor = System.Drawing.SystemColors.Control
        Me.btnExport.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnExport.Enabled = False
        Me.btnExport.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnExport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExport.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnExport.Location = New System.Drawing.Point(10, 0)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnExport.Size = New System.Drawing.Size(90, 26)
        Me.btnExport.TabIndex = 1
        Me.btnExport.Text = "Export"
        Me.btnExport.UseVisualStyleBackColor = False
        '
        'btnDelete
        '
        Me.btnDelete.BackColor = System.Drawing.SystemColors.Control
        Me.btnDelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnDelete.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnDelete.Location = New System.Drawing.Point(400, 0)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnDelete.Size = New System.Drawing.Size(90, 26)
        Me.btnDelete.TabIndex = 4
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = False
        '
        'btnEdit
        '
        Me.btnEdit.BackColor = System.Drawing.SystemColors.Control
        Me.btnEdit.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnEdit.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnEdit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEdit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnEdit.Location = New System.Drawing.Point(300, 0)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnEdit.Size = New System.Drawing.Size(90, 26)
        Me.btnEdit.TabIndex = 3
        Me.btnEdit.Text = "Edit"
        Me.btnEdit.UseVisualStyleBackColor = False
        '
        'btnAdd
        '
        Me.btnAdd.BackColor = System.Drawing.SystemColors.Control
        Me.btnAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnAdd.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAdd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAdd.Location = New System.Drawing.Point(200, 0)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnAdd.Size = New System.Drawing.Size(90, 26)
        Me.btnAdd.TabIndex = 2
        Me.btnAdd.Text = "Register"
        Me.btnAdd.UseVisualStyleBackColor = False
        '
        'fgData
        '
        Me.fgData.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgData.AllowEditing = False
        Me.fgData.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.FixedOnly
        Me.fgData.AutoSearch = C1.Win.C1FlexGrid.AutoSearchEnum.FromTop
        Me.fgData.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.fgData.ColumnInfo = "8,0,2,0,0,120,Columns:"
        Me.fgData.ExtendLastCol = True
        Me.fgData.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.fgData.Location = New System.Drawing.Point(10, 10)
        Me.fgData.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.fgData.Name = "fgData"
        Me.fgData.Rows.Count = 3
        Me.fgData.Rows.DefaultSize = 24
        Me.fgData.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgData.Size = New System.Drawing.Size(489, 418)
        Me.fgData.StyleInfo = resources.GetString("fgData.StyleInfo")
        Me.fgData.TabIndex = 0
        Me.fgData.Tag = "0"
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainer2.Panel1.Controls.Add(Me.pnlData2)
        Me.SplitContainer2.Panel1MinSize = 200
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainer2.Panel2.Controls.Add(Me.pnlData3)
        Me.SplitContainer2.Panel2MinSize = 200
        Me.SplitContainer2.Size = New System.Drawing.Size(280, 478)
        Me.SplitContainer2.SplitterDistance = 273
        Me.SplitContainer2.SplitterWidth = 5
        Me.SplitContainer2.TabIndex = 7
        Me.SplitContainer2.TabStop = False
        '
        'pnlData2
        '
        Me.pnlData2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlData2.Controls.Add(Me.linData2)
        Me.pnlData2.Controls.Add(Me.fgData2)
        Me.pnlData2.Controls.Add(Me.pnlButtons2)
        Me.pnlData2.Location = New System.Drawing.Point(0, 0)
        Me.pnlData2.Name = "pnlData2"
        Me.pnlData2.Size = New System.Drawing.Size(280, 273)
        Me.pnlData2.TabIndex = 6
        '
        'linData2
        '
        Me.linData2.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.linData2.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.linData2.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.linData2.Dock = System.Windows.Forms.DockStyle.Left
        Me.linData2.FlatLineSize = 1
        Me.linData2.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.linData2.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.LineVertical
        Me.linData2.Location = New System.Drawing.Point(0, 0)
        Me.linData2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.linData2.Name = "linData2"
        Me.linData2.Size = New System.Drawing.Size(1, 273)
        Me.linData2.TabIndex = 1048
        Me.linData2.TabStop = False
        '
        'fgData2
        '
        Me.fgData2.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgData2.AllowEditing = False
        Me.fgData2.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.FixedOnly
        Me.fgData2.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.fgData2.ColumnInfo = "1,0,0,0,0,120,Columns:"
        Me.fgData2.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.fgData2.Location = New System.Drawing.Point(10, 10)
        Me.fgData2.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.fgData2.Name = "fgData2"
        Me.fgData2.Rows.Count = 6
        Me.fgData2.Rows.DefaultSize = 24
        Me.fgData2.Rows.Fixed = 2
        Me.fgData2.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgData2.Size = New System.Drawing.Size(264, 215)
        Me.fgData2.StyleInfo = resources.GetString("fgData2.StyleInfo")
        Me.fgData2.TabIndex = 5
        Me.fgData2.Tag = "0"
        '
        'pnlButtons2
        '
        Me.pnlButtons2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlButtons2.Controls.Add(Me.linBottom)
        Me.pnlButtons2.Controls.Add(Me.linButtons2)
        Me.pnlButtons2.Controls.Add(Me.btnDeleteExpenseType)
        Me.pnlButtons2.Controls.Add(Me.btnEditExpenseType)
        Me.pnlButtons2.Controls.Add(Me.btnAddExpenseType)
        Me.pnlButtons2.Location = New System.Drawing.Point(0, 233)
        Me.pnlButtons2.Name = "pnlButtons2"
        Me.pnlButtons2.Size = New System.Drawing.Size(280, 40)
        Me.pnlButtons2.TabIndex = 1047
        '
        'linBottom
        '
        Me.linBottom.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.linBottom.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.linBottom.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.linBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.linBottom.FlatLineSize = 1
        Me.linBottom.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.linBottom.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.OfficeContainer
        Me.linBottom.Location = New System.Drawing.Point(1, 39)
        Me.linBottom.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.linBottom.Name = "linBottom"
        Me.linBottom.Size = New System.Drawing.Size(279, 1)
        Me.linBottom.TabIndex = 1049
        Me.linBottom.TabStop = False
        '
        'linButtons2
        '
        Me.linButtons2.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.linButtons2.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.linButtons2.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.linButtons2.Dock = System.Windows.Forms.DockStyle.Left
        Me.linButtons2.FlatLineSize = 1
        Me.linButtons2.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.linButtons2.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.LineVertical
        Me.linButtons2.Location = New System.Drawing.Point(0, 0)
        Me.linButtons2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.linButtons2.Name = "linButtons2"
        Me.linButtons2.Size = New System.Drawing.Size(1, 40)
        Me.linButtons2.TabIndex = 1048
        Me.linButtons2.TabStop = False
        '
        'btnDeleteExpenseType
        '
        Me.btnDeleteExpenseType.BackColor = System.Drawing.SystemColors.Control
        Me.btnDeleteExpenseType.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnDeleteExpenseType.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnDeleteExpenseType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDeleteExpenseType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnDeleteExpenseType.Location = New System.Drawing.Point(180, 0)
        Me.btnDeleteExpenseType.Name = "btnDeleteExpenseType"
        Me.btnDeleteExpenseType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnDeleteExpenseType.Size = New System.Drawing.Size(80, 26)
        Me.btnDeleteExpenseType.TabIndex = 8
        Me.btnDeleteExpenseType.Text = "Delete"
        Me.btnDeleteExpenseType.UseVisualStyleBackColor = False
        '
        'btnEditExpenseType
        '
        Me.btnEditExpenseType.BackColor = System.Drawing.SystemColors.Control
        Me.btnEditExpenseType.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnEditExpenseType.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnEditExpenseType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEditExpenseType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnEditExpenseType.Location = New System.Drawing.Point(95, 0)
        Me.btnEditExpenseType.Name = "btnEditExpenseType"
        Me.btnEditExpenseType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnEditExpenseType.Size = New System.Drawing.Size(80, 26)
        Me.btnEditExpenseType.TabIndex = 7
        Me.btnEditExpenseType.Text = "Edit"
        Me.btnEditExpenseType.UseVisualStyleBackColor = False
        '
        'btnAddExpenseType
        '
        Me.btnAddExpenseType.BackColor = System.Drawing.SystemColors.Control
        Me.btnAddExpenseType.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnAddExpenseType.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnAddExpenseType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAddExpenseType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAddExpenseType.Location = New System.Drawing.Point(10, 0)
        Me.btnAddExpenseType.Name = "btnAddExpenseType"
        Me.btnAddExpenseType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnAddExpenseType.Size = New System.Drawing.Size(80, 26)
        Me.btnAddExpenseType.TabIndex = 6
        Me.btnAddExpenseType.Text = "Add"
        Me.btnAddExpenseType.UseVisualStyleBackColor = False
        '
        'pnlData3
        '
        Me.pnlData3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlData3.Controls.Add(Me.linTop)
        Me.pnlData3.Controls.Add(Me.linData3)
        Me.pnlData3.Controls.Add(Me.fgData3)
        Me.pnlData3.Controls.Add(Me.pnlButtons3)
        Me.pnlData3.Location = New System.Drawing.Point(0, 0)
        Me.pnlData3.Name = "pnlData3"
        Me.pnlData3.Size = New System.Drawing.Size(280, 198)
        Me.pnlData3.TabIndex = 8
        '
        'linTop
        '
        Me.linTop.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.linTop.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.linTop.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.linTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.linTop.FlatLineSize = 1
        Me.linTop.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.linTop.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.OfficeContainer
        Me.linTop.Location = New System.Drawing.Point(1, 0)
        Me.linTop.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.linTop.Name = "linTop"
        Me.linTop.Size = New System.Drawing.Size(279, 1)
        Me.linTop.TabIndex = 1052
        Me.linTop.TabStop = False
        '
        'linData3
        '
        Me.linData3.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.linData3.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.linData3.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.linData3.Dock = System.Windows.Forms.DockStyle.Left
        Me.linData3.FlatLineSize = 1
        Me.linData3.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.linData3.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.LineVertical
        Me.linData3.Location = New System.Drawing.Point(0, 0)
        Me.linData3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.linData3.Name = "linData3"
        Me.linData3.Size = New System.Drawing.Size(1, 198)
        Me.linData3.TabIndex = 1051
        Me.linData3.TabStop = False
        '
        'fgData3
        '
        Me.fgData3.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgData3.AllowEditing = False
        Me.fgData3.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.FixedOnly
        Me.fgData3.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.fgData3.ColumnInfo = "1,0,0,0,0,120,Columns:"
        Me.fgData3.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.fgData3.Location = New System.Drawing.Point(10, 10)
        Me.fgData3.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.fgData3.Name = "fgData3"
        Me.fgData3.Rows.Count = 6
        Me.fgData3.Rows.DefaultSize = 24
        Me.fgData3.Rows.Fixed = 2
        Me.fgData3.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgData3.Size = New System.Drawing.Size(208, 125)
        Me.fgData3.StyleInfo = resources.GetString("fgData3.StyleInfo")
        Me.fgData3.TabIndex = 9
        Me.fgData3.Tag = "0"
        '
        'pnlButtons3
        '
        Me.pnlButtons3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlButtons3.Controls.Add(Me.linButtons3)
        Me.pnlButtons3.Controls.Add(Me.btnDeleteCostCentre)
        Me.pnlButtons3.Controls.Add(Me.btnAddCostCentre)
        Me.pnlButtons3.Location = New System.Drawing.Point(0, 158)
        Me.pnlButtons3.Name = "pnlButtons3"
        Me.pnlButtons3.Size = New System.Drawing.Size(280, 40)
        Me.pnlButtons3.TabIndex = 1049
        '
        'linButtons3
        '
        Me.linButtons3.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.linButtons3.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.linButtons3.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.linButtons3.Dock = System.Windows.Forms.DockStyle.Left
        Me.linButtons3.FlatLineSize = 1
        Me.linButtons3.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.linButtons3.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.LineVertical
        Me.linButtons3.Location = New System.Drawing.Point(0, 0)
        Me.linButtons3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.linButtons3.Name = "linButtons3"
        Me.linButtons3.Size = New System.Drawing.Size(1, 40)
        Me.linButtons3.TabIndex = 1047
        Me.linButtons3.TabStop = False
        '
        'btnDeleteCostCentre
        '
        Me.btnDeleteCostCentre.BackColor = System.Drawing.SystemColors.Control
        Me.btnDeleteCostCentre.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnDeleteCostCentre.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnDeleteCostCentre.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDeleteCostCentre.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnDeleteCostCentre.Location = New System.Drawing.Point(180, 0)
        Me.btnDeleteCostCentre.Name = "btnDeleteCostCentre"
        Me.btnDeleteCostCentre.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnDeleteCostCentre.Size = New System.Drawing.Size(80, 26)
        Me.btnDeleteCostCentre.TabIndex = 11
        Me.btnDeleteCostCentre.Text = "Delete"
        Me.btnDeleteCostCentre.UseVisualStyleBackColor = False
        '
        'btnAddCostCentre
        '
        Me.btnAddCostCentre.BackColor = System.Drawing.SystemColors.Control
        Me.btnAddCostCentre.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnAddCostCentre.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnAddCostCentre.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAddCostCentre.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAddCostCentre.Location = New System.Drawing.Point(95, 0)
        Me.btnAddCostCentre.Name = "btnAddCostCentre"
        Me.btnAddCostCentre.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnAddCostCentre.Size = New System.Drawing.Size(80, 26)
        Me.btnAddCostCentre.TabIndex = 10
        Me.btnAddCostCentre.Text = "Add"
        Me.btnAddCostCentre.UseVisualStyleBackColor = False
        '
        'ucFennofenBuyers
        '
        Me.AccessibleDescription = "Our Buyers"
        Me.AccessibleName = ""
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SplitContainer)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "ucFennofenBuyers"
        Me.Size = New System.Drawing.Size(1085, 478)
        Me.SplitContainer.Panel1.ResumeLayout(False)
        Me.SplitContainer.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer.ResumeLayout(False)
        Me.pnlData.ResumeLayout(False)
        Me.pnlButtons.ResumeLayout(False)
        CType(Me.fgData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.pnlData2.ResumeLayout(False)
        CType(Me.fgData2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlButtons2.ResumeLayout(False)
        Me.pnlData3.ResumeLayout(False)
        CType(Me.fgData3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlButtons3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents pnlData As System.Windows.Forms.Panel
    Friend WithEvents pnlButtons As System.Windows.Forms.Panel
    Public WithEvents btnExport As System.Windows.Forms.Button
    Public WithEvents btnDelete As System.Windows.Forms.Button
    Public WithEvents btnEdit As System.Windows.Forms.Button
    Public WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents fgData As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pnlData3 As System.Windows.Forms.Panel
    Friend WithEvents fgData3 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pnlButtons3 As System.Windows.Forms.Panel
    Friend WithEvents linButtons3 As TJUI1.ucTJContlsLine
    Public WithEvents btnDeleteCostCentre As System.Windows.Forms.Button
    Public WithEvents btnAddCostCentre As System.Windows.Forms.Button
    Friend WithEvents pnlData2 As System.Windows.Forms.Panel
    Friend WithEvents fgData2 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pnlButtons2 As System.Windows.Forms.Panel
    Public WithEvents btnDeleteExpenseType As System.Windows.Forms.Button
    Public WithEvents btnEditExpenseType As System.Windows.Forms.Button
    Public WithEvents btnAddExpenseType As System.Windows.Forms.Button
    Friend WithEvents linButtons As TJUI1.ucTJContlsLine
    Friend WithEvents linData As TJUI1.ucTJContlsLine
    Friend WithEvents linData2 As TJUI1.ucTJContlsLine
    Friend WithEvents linData3 As TJUI1.ucTJContlsLine
    Friend WithEvents linButtons2 As TJUI1.ucTJContlsLine
    Friend WithEvents linBottom As TJUI1.ucTJContlsLine
    Friend WithEvents linTop As TJUI1.ucTJContlsLine
End Class
