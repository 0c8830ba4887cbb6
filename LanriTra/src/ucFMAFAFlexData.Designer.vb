<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucFMAFAFlexData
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucFMAFAFlexData))
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.pnlData = New System.Windows.Forms.Panel()
        Me.chkAssetSLZ = New System.Windows.Forms.CheckBox()
        Me.chkAssetBWZ = New System.Windows.Forms.CheckBox()
        Me.tjlnData = New System.Windows.Forms.Panel()
        Me.lblAssetLedger = New System.Windows.Forms.Label()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.lblSequence = New System.Windows.Forms.Label()
        Me.lblFlexName = New System.Windows.Forms.Label()
        Me.lblFlexType = New System.Windows.Forms.Label()
        Me.lblDataLength = New System.Windows.Forms.Label()
        Me.lblDecimals = New System.Windows.Forms.Label()
        Me.lblMaxValue = New System.Windows.Forms.Label()
        Me.lblMinValue = New System.Windows.Forms.Label()
        Me.linGrid = New TJUI1.ucTJContlsLine()
        Me.fgData = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.pnlGrid = New System.Windows.Forms.Panel()
        Me.lblStatusFilter = New System.Windows.Forms.Label()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.btnList = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.linData_90 = New TJUI1.ucTJContlsLine()
        Me.tjBottomLine = New TJUI1.ucTJContlsLine()
        Me.pnlFlexList = New System.Windows.Forms.Panel()
        Me.ucFlexList = New LanriTra.ucFMAFAFlexList()
        Me.tjcboAssetLedger = New LanriTra.ucTJCombo()
        Me.tjnumSequence = New LanriTra.ucTJNumeric()
        Me.tjtxtFlexName = New LanriTra.ucTJTextBox()
        Me.tjcboStatus = New LanriTra.ucTJCombo()
        Me.tjcboFlexType = New LanriTra.ucTJCombo()
        Me.tjnumDataLength = New LanriTra.ucTJNumeric()
        Me.tjnumDecimals = New LanriTra.ucTJNumeric()
        Me.tjnumMaxValue = New LanriTra.ucTJNumeric()
        Me.tjnumMinValue = New LanriTra.ucTJNumeric()
        Me.tjcboFilter = New LanriTra.ucTJCombo()
        Me.pnlData.SuspendLayout()
        CType(Me.fgData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlGrid.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.pnlFlexList.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList
        '
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList.Images.SetKeyName(0, "check.gif")
        '
        'pnlData
        '
        Me.pnlData.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlData.Controls.Add(Me.chkAssetSLZ)
        Me.pnlData.Controls.Add(Me.tjcboAssetLedger)
        Me.pnlData.Controls.Add(Me.tjnumSequence)
        Me.pnlData.Controls.Add(Me.tjtxtFlexName)
        Me.pnlData.Controls.Add(Me.tjcboStatus)
        Me.pnlData.Controls.Add(Me.tjcboFlexType)
        Me.pnlData.Controls.Add(Me.tjnumDataLength)
        Me.pnlData.Controls.Add(Me.tjnumDecimals)
        Me.pnlData.Controls.Add(Me.tjnumMaxValue)
        Me.pnlData.Controls.Add(Me.chkAssetBWZ)
        Me.pnlData.Controls.Add(Me.tjlnData)
        Me.pnlData.Controls.Add(Me.tjnumMinValue)
        Me.pnlData.Controls.Add(Me.lblAssetLedger)
        Me.pnlData.Controls.Add(Me.lblStatus)
        Me.pnlData.Controls.Add(Me.lblSequence)
        Me.pnlData.Controls.Add(Me.lblFlexName)
        Me.pnlData.Controls.Add(Me.lblFlexType)
        Me.pnlData.Controls.Add(Me.lblDataLength)
        Me.pnlData.Controls.Add(Me.lblDecimals)
        Me.pnlData.Controls.Add(Me.lblMaxValue)
        Me.pnlData.Controls.Add(Me.lblMinValue)
        Me.pnlData.Location = New System.Drawing.Point(200, 45)
        Me.pnlData.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.pnlData.Name = "pnlData"
        Me.pnlData.Size = New System.Drawing.Size(310, 516)
        Me.pnlData.TabIndex = 106
        '
        'chkAssetSLZ
        '
        Me.chkAssetSLZ.AutoSize = True
        Me.chkAssetSLZ.Location = New System.Drawing.Point(10, 460)
        Me.chkAssetSLZ.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chkAssetSLZ.Name = "chkAssetSLZ"
        Me.chkAssetSLZ.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAssetSLZ.Size = New System.Drawing.Size(130, 21)
        Me.chkAssetSLZ.TabIndex = 14
        Me.chkAssetSLZ.Tag = "ASSET_FLEX_SLZ"
        Me.chkAssetSLZ.Text = "Zero Suppression"
        Me.chkAssetSLZ.UseVisualStyleBackColor = True
        Me.chkAssetSLZ.Visible = False
        '
        'chkAssetBWZ
        '
        Me.chkAssetBWZ.AutoSize = True
        Me.chkAssetBWZ.Location = New System.Drawing.Point(10, 490)
        Me.chkAssetBWZ.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chkAssetBWZ.Name = "chkAssetBWZ"
        Me.chkAssetBWZ.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAssetBWZ.Size = New System.Drawing.Size(125, 21)
        Me.chkAssetBWZ.TabIndex = 15
        Me.chkAssetBWZ.Tag = "ASSET_FLEX_BWZ"
        Me.chkAssetBWZ.Text = "Blank When Zero"
        Me.chkAssetBWZ.UseVisualStyleBackColor = True
        Me.chkAssetBWZ.Visible = False
        '
        'tjlnData
        '
        Me.tjlnData.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnData.Dock = System.Windows.Forms.DockStyle.Top
        Me.tjlnData.Location = New System.Drawing.Point(0, 0)
        Me.tjlnData.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.tjlnData.Name = "tjlnData"
        Me.tjlnData.Size = New System.Drawing.Size(308, 1)
        Me.tjlnData.TabIndex = 325
        Me.tjlnData.Visible = False
        '
        'lblAssetLedger
        '
        Me.lblAssetLedger.Location = New System.Drawing.Point(10, 10)
        Me.lblAssetLedger.Name = "lblAssetLedger"
        Me.lblAssetLedger.Size = New System.Drawing.Size(133, 17)
        Me.lblAssetLedger.TabIndex = 11
        Me.lblAssetLedger.Text = "Asset Ledger"
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Location = New System.Drawing.Point(10, 160)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(46, 17)
        Me.lblStatus.TabIndex = 12
        Me.lblStatus.Text = "Status:"
        '
        'lblSequence
        '
        Me.lblSequence.AutoSize = True
        Me.lblSequence.Location = New System.Drawing.Point(10, 110)
        Me.lblSequence.Name = "lblSequence"
        Me.lblSequence.Size = New System.Drawing.Size(39, 17)
        Me.lblSequence.TabIndex = 13
        Me.lblSequence.Text = "Posn:"
        '
        'lblFlexName
        '
        Me.lblFlexName.AutoSize = True
        Me.lblFlexName.Location = New System.Drawing.Point(10, 60)
        Me.lblFlexName.Name = "lblFlexName"
        Me.lblFlexName.Size = New System.Drawing.Size(73, 17)
        Me.lblFlexName.TabIndex = 14
        Me.lblFlexName.Text = "Field Label:"
        '
        'lblFlexType
        '
        Me.lblFlexType.Location = New System.Drawing.Point(10, 210)
        Me.lblFlexType.Name = "lblFlexType"
        Me.lblFlexType.Size = New System.Drawing.Size(133, 17)
        Me.lblFlexType.TabIndex = 15
        Me.lblFlexType.Text = "Data Type:"
        '
        'lblDataLength
        '
        Me.lblDataLength.Location = New System.Drawing.Point(10, 260)
        Me.lblDataLength.Name = "lblDataLength"
        Me.lblDataLength.Size = New System.Drawing.Size(93, 17)
        Me.lblDataLength.TabIndex = 16
        Me.lblDataLength.Text = "Data Length:"
        Me.lblDataLength.Visible = False
        '
        'lblDecimals
        '
        Me.lblDecimals.AutoSize = True
        Me.lblDecimals.Location = New System.Drawing.Point(10, 310)
        Me.lblDecimals.Name = "lblDecimals"
        Me.lblDecimals.Size = New System.Drawing.Size(63, 17)
        Me.lblDecimals.TabIndex = 17
        Me.lblDecimals.Text = "Decimals:"
        Me.lblDecimals.Visible = False
        '
        'lblMaxValue
        '
        Me.lblMaxValue.AutoSize = True
        Me.lblMaxValue.Location = New System.Drawing.Point(10, 410)
        Me.lblMaxValue.Name = "lblMaxValue"
        Me.lblMaxValue.Size = New System.Drawing.Size(68, 17)
        Me.lblMaxValue.TabIndex = 19
        Me.lblMaxValue.Text = "Maximum:"
        Me.lblMaxValue.Visible = False
        '
        'lblMinValue
        '
        Me.lblMinValue.AutoSize = True
        Me.lblMinValue.Location = New System.Drawing.Point(10, 360)
        Me.lblMinValue.Name = "lblMinValue"
        Me.lblMinValue.Size = New System.Drawing.Size(65, 17)
        Me.lblMinValue.TabIndex = 18
        Me.lblMinValue.Text = "Minimum:"
        Me.lblMinValue.Visible = False
        '
        'linGrid
        '
        Me.linGrid.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.linGrid.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.linGrid.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.linGrid.Dock = System.Windows.Forms.DockStyle.Top
        Me.linGrid.FlatLineSize = 1
        Me.linGrid.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.linGrid.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.TJLINE_STYLE_VERTICAL_DARK
        Me.linGrid.Location = New System.Drawing.Point(0, 0)
        Me.linGrid.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.linGrid.Name = "linGrid"
        Me.linGrid.Size = New System.Drawing.Size(908, 1)
        Me.linGrid.TabIndex = 210
        Me.linGrid.TabStop = False
        '
        'fgData
        '
        Me.fgData.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgData.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.FixedOnly
        Me.fgData.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgData.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.fgData.ColumnInfo = "2,0,1,0,0,120,Columns:"
        Me.fgData.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.fgData.Location = New System.Drawing.Point(0, 1)
        Me.fgData.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.fgData.Name = "fgData"
        Me.fgData.Rows.Count = 2
        Me.fgData.Rows.DefaultSize = 24
        Me.fgData.Rows.Fixed = 2
        Me.fgData.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgData.Size = New System.Drawing.Size(884, 85)
        Me.fgData.StyleInfo = resources.GetString("fgData.StyleInfo")
        Me.fgData.TabIndex = 3
        Me.fgData.Tag = "0"
        '
        'pnlGrid
        '
        Me.pnlGrid.Controls.Add(Me.linGrid)
        Me.pnlGrid.Controls.Add(Me.fgData)
        Me.pnlGrid.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlGrid.Location = New System.Drawing.Point(0, 45)
        Me.pnlGrid.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.pnlGrid.Name = "pnlGrid"
        Me.pnlGrid.Size = New System.Drawing.Size(908, 133)
        Me.pnlGrid.TabIndex = 105
        '
        'lblStatusFilter
        '
        Me.lblStatusFilter.AutoSize = True
        Me.lblStatusFilter.Location = New System.Drawing.Point(10, 12)
        Me.lblStatusFilter.Name = "lblStatusFilter"
        Me.lblStatusFilter.Size = New System.Drawing.Size(78, 17)
        Me.lblStatusFilter.TabIndex = 1
        Me.lblStatusFilter.Text = "Status Filter:"
        '
        'pnlTop
        '
        Me.pnlTop.Controls.Add(Me.tjcboFilter)
        Me.pnlTop.Controls.Add(Me.lblStatusFilter)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(908, 45)
        Me.pnlTop.TabIndex = 104
        '
        'pnlBottom
        '
        Me.pnlBottom.BackColor = System.Drawing.SystemColors.Control
        Me.pnlBottom.Controls.Add(Me.btnList)
        Me.pnlBottom.Controls.Add(Me.btnAdd)
        Me.pnlBottom.Controls.Add(Me.btnEdit)
        Me.pnlBottom.Controls.Add(Me.btnDelete)
        Me.pnlBottom.Controls.Add(Me.btnSave)
        Me.pnlBottom.Controls.Add(Me.btnCancel)
        Me.pnlBottom.Controls.Add(Me.linData_90)
        Me.pnlBottom.Controls.Add(Me.tjBottomLine)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 509)
        Me.pnlBottom.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(908, 45)
        Me.pnlBottom.TabIndex = 108
        '
        'btnList
        '
        Me.btnList.Enabled = False
        Me.btnList.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnList.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnList.Location = New System.Drawing.Point(10, 10)
        Me.btnList.Margin = New System.Windows.Forms.Padding(3, 9, 3, 9)
        Me.btnList.Name = "btnList"
        Me.btnList.Size = New System.Drawing.Size(90, 25)
        Me.btnList.TabIndex = 102
        Me.btnList.Text = "Amend List"
        Me.btnList.UseVisualStyleBackColor = True
        '
        'btnAdd
        '
        Me.btnAdd.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAdd.Location = New System.Drawing.Point(300, 10)
        Me.btnAdd.Margin = New System.Windows.Forms.Padding(3, 9, 3, 9)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(90, 25)
        Me.btnAdd.TabIndex = 103
        Me.btnAdd.Text = "Add"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'btnEdit
        '
        Me.btnEdit.Enabled = False
        Me.btnEdit.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnEdit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEdit.Location = New System.Drawing.Point(400, 10)
        Me.btnEdit.Margin = New System.Windows.Forms.Padding(3, 9, 3, 9)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(90, 25)
        Me.btnEdit.TabIndex = 104
        Me.btnEdit.Text = "Edit"
        Me.btnEdit.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Enabled = False
        Me.btnDelete.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDelete.Location = New System.Drawing.Point(500, 10)
        Me.btnDelete.Margin = New System.Windows.Forms.Padding(3, 9, 3, 9)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(90, 25)
        Me.btnDelete.TabIndex = 105
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Location = New System.Drawing.Point(600, 10)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(90, 25)
        Me.btnSave.TabIndex = 106
        Me.btnSave.Text = "&Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Location = New System.Drawing.Point(700, 10)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 25)
        Me.btnCancel.TabIndex = 107
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'linData_90
        '
        Me.linData_90.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.linData_90.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.linData_90.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.linData_90.Dock = System.Windows.Forms.DockStyle.Top
        Me.linData_90.FlatLineSize = 1
        Me.linData_90.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.linData_90.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.TJLINE_STYLE_VERTICAL_DARK
        Me.linData_90.Location = New System.Drawing.Point(0, 0)
        Me.linData_90.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.linData_90.Name = "linData_90"
        Me.linData_90.Size = New System.Drawing.Size(908, 1)
        Me.linData_90.TabIndex = 209
        Me.linData_90.TabStop = False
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
        Me.tjBottomLine.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.TJLINE_STYLE_VERTICAL_DARK
        Me.tjBottomLine.Location = New System.Drawing.Point(0, -32)
        Me.tjBottomLine.Margin = New System.Windows.Forms.Padding(3, 9, 3, 9)
        Me.tjBottomLine.Name = "tjBottomLine"
        Me.tjBottomLine.Size = New System.Drawing.Size(849, 4)
        Me.tjBottomLine.TabIndex = 201
        Me.tjBottomLine.TabStop = False
        Me.tjBottomLine.Visible = False
        '
        'pnlFlexList
        '
        Me.pnlFlexList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlFlexList.Controls.Add(Me.ucFlexList)
        Me.pnlFlexList.Location = New System.Drawing.Point(550, 45)
        Me.pnlFlexList.Name = "pnlFlexList"
        Me.pnlFlexList.Size = New System.Drawing.Size(310, 200)
        Me.pnlFlexList.TabIndex = 109
        Me.pnlFlexList.Visible = False
        '
        'ucFlexList
        '
        Me.ucFlexList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ucFlexList.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.ucFlexList.Location = New System.Drawing.Point(0, 0)
        Me.ucFlexList.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ucFlexList.Name = "ucFlexList"
        Me.ucFlexList.Size = New System.Drawing.Size(308, 198)
        Me.ucFlexList.TabIndex = 0
        '
        'tjcboAssetLedger
        '
        Me.tjcboAssetLedger.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboAssetLedger.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboAssetLedger.ComboType = LanriTra.ucTJCombo.ComboTypes.COMBO_ASSET_LEDGER
        Me.tjcboAssetLedger.ComboUsage = LanriTra.ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboAssetLedger.DataBinding = ""
        Me.tjcboAssetLedger.DelayValidation = False
        Me.tjcboAssetLedger.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboAssetLedger.Location = New System.Drawing.Point(10, 30)
        Me.tjcboAssetLedger.Margin = New System.Windows.Forms.Padding(9, 0, 9, 0)
        Me.tjcboAssetLedger.MaxLength = 3
        Me.tjcboAssetLedger.Name = "tjcboAssetLedger"
        Me.tjcboAssetLedger.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboAssetLedger.ReadOnly = False
        Me.tjcboAssetLedger.Size = New System.Drawing.Size(60, 22)
        Me.tjcboAssetLedger.TabIndex = 5
        Me.tjcboAssetLedger.Tag = "ASSET_LEDGER"
        Me.tjcboAssetLedger.TJLabelControl = Nothing
        Me.tjcboAssetLedger.ValueIsHidden = False
        Me.tjcboAssetLedger.ValueIsNumeric = True
        '
        'tjnumSequence
        '
        Me.tjnumSequence.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjnumSequence.CustomFormat = "#0"
        Me.tjnumSequence.DataBinding = CType(resources.GetObject("tjnumSequence.DataBinding"), Object)
        Me.tjnumSequence.DataLength = 0
        Me.tjnumSequence.DataType = GetType(Decimal)
        Me.tjnumSequence.DecimalPlaces = 0
        Me.tjnumSequence.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjnumSequence.Location = New System.Drawing.Point(10, 130)
        Me.tjnumSequence.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjnumSequence.Maximum = 99.0R
        Me.tjnumSequence.MaxLength = 32767
        Me.tjnumSequence.Minimum = 0.0R
        Me.tjnumSequence.Name = "tjnumSequence"
        Me.tjnumSequence.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjnumSequence.ReadOnly = False
        Me.tjnumSequence.Size = New System.Drawing.Size(40, 22)
        Me.tjnumSequence.TabIndex = 7
        Me.tjnumSequence.Tag = "ASSET_FLEX_SEQ"
        Me.tjnumSequence.Value = CType(resources.GetObject("tjnumSequence.Value"), Object)
        '
        'tjtxtFlexName
        '
        Me.tjtxtFlexName.AcceptsReturn = False
        Me.tjtxtFlexName.AllowPopup = False
        Me.tjtxtFlexName.AllowSpaces = False
        Me.tjtxtFlexName.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtFlexName.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtFlexName.DataBinding = ""
        Me.tjtxtFlexName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtFlexName.IsAssetNo = False
        Me.tjtxtFlexName.Location = New System.Drawing.Point(10, 80)
        Me.tjtxtFlexName.Margin = New System.Windows.Forms.Padding(9, 0, 9, 0)
        Me.tjtxtFlexName.MaxLength = 24
        Me.tjtxtFlexName.Name = "tjtxtFlexName"
        Me.tjtxtFlexName.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtFlexName.ReadOnly = False
        Me.tjtxtFlexName.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtFlexName.Size = New System.Drawing.Size(150, 22)
        Me.tjtxtFlexName.TabIndex = 6
        Me.tjtxtFlexName.Tag = "ASSET_FLEX_NAME"
        Me.tjtxtFlexName.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtFlexName.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtFlexName.TJLabelControl = Nothing
        Me.tjtxtFlexName.ValueIsNumeric = False
        '
        'tjcboStatus
        '
        Me.tjcboStatus.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboStatus.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboStatus.ComboType = LanriTra.ucTJCombo.ComboTypes.COMBO_NUMERIC
        Me.tjcboStatus.ComboUsage = LanriTra.ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboStatus.DataBinding = Nothing
        Me.tjcboStatus.DelayValidation = False
        Me.tjcboStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboStatus.Location = New System.Drawing.Point(10, 180)
        Me.tjcboStatus.Margin = New System.Windows.Forms.Padding(9, 0, 9, 0)
        Me.tjcboStatus.MaxLength = 1
        Me.tjcboStatus.Name = "tjcboStatus"
        Me.tjcboStatus.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboStatus.ReadOnly = False
        Me.tjcboStatus.Size = New System.Drawing.Size(80, 22)
        Me.tjcboStatus.TabIndex = 8
        Me.tjcboStatus.Tag = "STATUS"
        Me.tjcboStatus.TJLabelControl = Nothing
        Me.tjcboStatus.ValueIsHidden = True
        Me.tjcboStatus.ValueIsNumeric = True
        '
        'tjcboFlexType
        '
        Me.tjcboFlexType.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboFlexType.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboFlexType.ComboType = LanriTra.ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboFlexType.ComboUsage = LanriTra.ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboFlexType.DataBinding = Nothing
        Me.tjcboFlexType.DelayValidation = False
        Me.tjcboFlexType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboFlexType.Location = New System.Drawing.Point(10, 230)
        Me.tjcboFlexType.Margin = New System.Windows.Forms.Padding(9, 0, 9, 0)
        Me.tjcboFlexType.MaxLength = 1
        Me.tjcboFlexType.Name = "tjcboFlexType"
        Me.tjcboFlexType.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboFlexType.ReadOnly = False
        Me.tjcboFlexType.Size = New System.Drawing.Size(80, 22)
        Me.tjcboFlexType.TabIndex = 9
        Me.tjcboFlexType.Tag = "ASSET_FLEX_TYPE"
        Me.tjcboFlexType.TJLabelControl = Nothing
        Me.tjcboFlexType.ValueIsHidden = True
        Me.tjcboFlexType.ValueIsNumeric = False
        '
        'tjnumDataLength
        '
        Me.tjnumDataLength.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjnumDataLength.CustomFormat = "#0"
        Me.tjnumDataLength.DataBinding = CType(resources.GetObject("tjnumDataLength.DataBinding"), Object)
        Me.tjnumDataLength.DataLength = 0
        Me.tjnumDataLength.DataType = GetType(Decimal)
        Me.tjnumDataLength.DecimalPlaces = 0
        Me.tjnumDataLength.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjnumDataLength.Location = New System.Drawing.Point(10, 280)
        Me.tjnumDataLength.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjnumDataLength.Maximum = 50.0R
        Me.tjnumDataLength.MaxLength = 32767
        Me.tjnumDataLength.Minimum = 0.0R
        Me.tjnumDataLength.Name = "tjnumDataLength"
        Me.tjnumDataLength.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjnumDataLength.ReadOnly = False
        Me.tjnumDataLength.Size = New System.Drawing.Size(40, 22)
        Me.tjnumDataLength.TabIndex = 10
        Me.tjnumDataLength.Tag = "ASSET_FLEX_LEN"
        Me.tjnumDataLength.Value = CType(resources.GetObject("tjnumDataLength.Value"), Object)
        Me.tjnumDataLength.Visible = False
        '
        'tjnumDecimals
        '
        Me.tjnumDecimals.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjnumDecimals.CustomFormat = "#0"
        Me.tjnumDecimals.DataBinding = CType(resources.GetObject("tjnumDecimals.DataBinding"), Object)
        Me.tjnumDecimals.DataLength = 0
        Me.tjnumDecimals.DataType = GetType(Decimal)
        Me.tjnumDecimals.DecimalPlaces = 0
        Me.tjnumDecimals.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjnumDecimals.Location = New System.Drawing.Point(10, 330)
        Me.tjnumDecimals.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjnumDecimals.Maximum = 13.0R
        Me.tjnumDecimals.MaxLength = 32767
        Me.tjnumDecimals.Minimum = 0.0R
        Me.tjnumDecimals.Name = "tjnumDecimals"
        Me.tjnumDecimals.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjnumDecimals.ReadOnly = False
        Me.tjnumDecimals.Size = New System.Drawing.Size(40, 22)
        Me.tjnumDecimals.TabIndex = 11
        Me.tjnumDecimals.Tag = "ASSET_FLEX_DEC"
        Me.tjnumDecimals.Value = CType(resources.GetObject("tjnumDecimals.Value"), Object)
        Me.tjnumDecimals.Visible = False
        '
        'tjnumMaxValue
        '
        Me.tjnumMaxValue.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjnumMaxValue.CustomFormat = "############0"
        Me.tjnumMaxValue.DataBinding = CType(resources.GetObject("tjnumMaxValue.DataBinding"), Object)
        Me.tjnumMaxValue.DataLength = 0
        Me.tjnumMaxValue.DataType = GetType(Decimal)
        Me.tjnumMaxValue.DecimalPlaces = 0
        Me.tjnumMaxValue.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjnumMaxValue.Location = New System.Drawing.Point(10, 430)
        Me.tjnumMaxValue.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjnumMaxValue.Maximum = 9999999999999.0R
        Me.tjnumMaxValue.MaxLength = 32767
        Me.tjnumMaxValue.Minimum = -9999999999999.0R
        Me.tjnumMaxValue.Name = "tjnumMaxValue"
        Me.tjnumMaxValue.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjnumMaxValue.ReadOnly = False
        Me.tjnumMaxValue.Size = New System.Drawing.Size(90, 22)
        Me.tjnumMaxValue.TabIndex = 13
        Me.tjnumMaxValue.Tag = "ASSET_FLEX_MAX"
        Me.tjnumMaxValue.Value = CType(resources.GetObject("tjnumMaxValue.Value"), Object)
        Me.tjnumMaxValue.Visible = False
        '
        'tjnumMinValue
        '
        Me.tjnumMinValue.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjnumMinValue.CustomFormat = "############0"
        Me.tjnumMinValue.DataBinding = CType(resources.GetObject("tjnumMinValue.DataBinding"), Object)
        Me.tjnumMinValue.DataLength = 0
        Me.tjnumMinValue.DataType = GetType(Decimal)
        Me.tjnumMinValue.DecimalPlaces = 0
        Me.tjnumMinValue.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjnumMinValue.Location = New System.Drawing.Point(10, 380)
        Me.tjnumMinValue.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjnumMinValue.Maximum = 9999999999999.0R
        Me.tjnumMinValue.MaxLength = 32767
        Me.tjnumMinValue.Minimum = -9999999999999.0R
        Me.tjnumMinValue.Name = "tjnumMinValue"
        Me.tjnumMinValue.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjnumMinValue.ReadOnly = False
        Me.tjnumMinValue.Size = New System.Drawing.Size(90, 22)
        Me.tjnumMinValue.TabIndex = 12
        Me.tjnumMinValue.Tag = "ASSET_FLEX_MIN"
        Me.tjnumMinValue.Value = CType(resources.GetObject("tjnumMinValue.Value"), Object)
        Me.tjnumMinValue.Visible = False
        '
        'tjcboFilter
        '
        Me.tjcboFilter.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboFilter.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboFilter.ComboType = LanriTra.ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboFilter.ComboUsage = LanriTra.ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboFilter.DataBinding = Nothing
        Me.tjcboFilter.DelayValidation = False
        Me.tjcboFilter.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboFilter.Location = New System.Drawing.Point(97, 10)
        Me.tjcboFilter.Margin = New System.Windows.Forms.Padding(9, 0, 9, 0)
        Me.tjcboFilter.MaxLength = 1
        Me.tjcboFilter.Name = "tjcboFilter"
        Me.tjcboFilter.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboFilter.ReadOnly = False
        Me.tjcboFilter.Size = New System.Drawing.Size(83, 22)
        Me.tjcboFilter.TabIndex = 1
        Me.tjcboFilter.Tag = ""
        Me.tjcboFilter.TJLabelControl = Nothing
        Me.tjcboFilter.ValueIsHidden = True
        Me.tjcboFilter.ValueIsNumeric = False
        '
        'ucFMAFAFlexData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlFlexList)
        Me.Controls.Add(Me.pnlData)
        Me.Controls.Add(Me.pnlGrid)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.pnlBottom)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "ucFMAFAFlexData"
        Me.Size = New System.Drawing.Size(908, 554)
        Me.pnlData.ResumeLayout(False)
        Me.pnlData.PerformLayout()
        CType(Me.fgData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlGrid.ResumeLayout(False)
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlFlexList.ResumeLayout(False)
        Me.ResumeLayout(False)

	End Sub
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
    Friend WithEvents pnlData As System.Windows.Forms.Panel
    Friend WithEvents chkAssetSLZ As System.Windows.Forms.CheckBox
    Friend WithEvents tjcboAssetLedger As LanriTra.ucTJCombo
    Friend WithEvents tjnumSequence As LanriTra.ucTJNumeric
    Friend WithEvents tjtxtFlexName As LanriTra.ucTJTextBox
    Friend WithEvents tjcboStatus As LanriTra.ucTJCombo
    Friend WithEvents tjcboFlexType As LanriTra.ucTJCombo
    Friend WithEvents tjnumDataLength As LanriTra.ucTJNumeric
    Friend WithEvents tjnumDecimals As LanriTra.ucTJNumeric
    Friend WithEvents tjnumMaxValue As LanriTra.ucTJNumeric
    Friend WithEvents chkAssetBWZ As System.Windows.Forms.CheckBox
    Friend WithEvents tjlnData As System.Windows.Forms.Panel
    Friend WithEvents tjnumMinValue As LanriTra.ucTJNumeric
    Friend WithEvents lblAssetLedger As System.Windows.Forms.Label
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents lblSequence As System.Windows.Forms.Label
    Friend WithEvents lblFlexName As System.Windows.Forms.Label
    Friend WithEvents lblFlexType As System.Windows.Forms.Label
    Friend WithEvents lblDataLength As System.Windows.Forms.Label
    Friend WithEvents lblDecimals As System.Windows.Forms.Label
    Friend WithEvents lblMaxValue As System.Windows.Forms.Label
    Friend WithEvents lblMinValue As System.Windows.Forms.Label
    Friend WithEvents linGrid As TJUI1.ucTJContlsLine
    Friend WithEvents fgData As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pnlGrid As System.Windows.Forms.Panel
    Friend WithEvents tjcboFilter As LanriTra.ucTJCombo
    Friend WithEvents lblStatusFilter As System.Windows.Forms.Label
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents linData_90 As TJUI1.ucTJContlsLine
    Friend WithEvents tjBottomLine As TJUI1.ucTJContlsLine
    Friend WithEvents btnList As System.Windows.Forms.Button
    Friend WithEvents pnlFlexList As System.Windows.Forms.Panel
    Friend WithEvents ucFlexList As LanriTra.ucFMAFAFlexList
End Class
