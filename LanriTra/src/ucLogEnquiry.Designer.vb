<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucLogEnquiry
    Inherits System.Windows.Forms.UserControl

    'UserControl1 overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucLogEnquiry))
        Me.pnlData_0 = New System.Windows.Forms.Panel
        Me.lblACode = New System.Windows.Forms.Label
        Me.lblProject = New System.Windows.Forms.Label
        Me.lblCostCentre = New System.Windows.Forms.Label
        Me.tjtxtCostCentre = New LanriTra.ucTJTextBox
        Me.tjtxtACode = New LanriTra.ucTJTextBox
        Me.tjtxtProject = New LanriTra.ucTJTextBox
        Me.lblSubledger = New System.Windows.Forms.Label
        Me.tjtxtSubledger = New LanriTra.ucTJTextBox
        Me.tjtxtNominal = New LanriTra.ucTJTextBox
        Me.lblNominal = New System.Windows.Forms.Label
        Me.tjtxtAsset = New LanriTra.ucTJTextBox
        Me.lblAsset = New System.Windows.Forms.Label
        Me.pnlButtons = New System.Windows.Forms.Panel
        Me.btnNewSearch = New System.Windows.Forms.Button
        Me.btnEscape = New System.Windows.Forms.Button
        Me.btnFindNow = New System.Windows.Forms.Button
        Me.btnStop = New System.Windows.Forms.Button
        Me.linData_0 = New TJUI1.ucTJContlsLine
        Me.lblDateTo = New System.Windows.Forms.Label
        Me.lblDateFrom = New System.Windows.Forms.Label
        Me.lblUser = New System.Windows.Forms.Label
        Me.tjdatToDate = New LanriTra.ucTJDate
        Me.tjdatFromDate = New LanriTra.ucTJDate
        Me.tjcboUser = New LanriTra.ucTJCombo
        Me.tjlblUser = New LanriTra.ucTJLabel
        Me.lblAdditionalData = New System.Windows.Forms.Label
        Me.tjcboTabbedData = New LanriTra.ucTJCombo
        Me.lblMasterData = New System.Windows.Forms.Label
        Me.tjcboMasterData = New LanriTra.ucTJCombo
        Me.lblLedger = New System.Windows.Forms.Label
        Me.tjcboLedger = New LanriTra.ucTJCombo
        Me.pnlData_1 = New System.Windows.Forms.Panel
        Me.btnExport = New System.Windows.Forms.Button
        Me.pnlGridContain = New System.Windows.Forms.Panel
        Me.fgData = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.pnlData_0.SuspendLayout()
        Me.pnlButtons.SuspendLayout()
        Me.pnlData_1.SuspendLayout()
        Me.pnlGridContain.SuspendLayout()
        CType(Me.fgData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlData_0
        '
        Me.pnlData_0.Controls.Add(Me.lblACode)
        Me.pnlData_0.Controls.Add(Me.lblProject)
        Me.pnlData_0.Controls.Add(Me.lblCostCentre)
        Me.pnlData_0.Controls.Add(Me.tjtxtCostCentre)
        Me.pnlData_0.Controls.Add(Me.tjtxtACode)
        Me.pnlData_0.Controls.Add(Me.tjtxtProject)
        Me.pnlData_0.Controls.Add(Me.lblSubledger)
        Me.pnlData_0.Controls.Add(Me.tjtxtSubledger)
        Me.pnlData_0.Controls.Add(Me.tjtxtNominal)
        Me.pnlData_0.Controls.Add(Me.lblNominal)
        Me.pnlData_0.Controls.Add(Me.tjtxtAsset)
        Me.pnlData_0.Controls.Add(Me.lblAsset)
        Me.pnlData_0.Controls.Add(Me.pnlButtons)
        Me.pnlData_0.Controls.Add(Me.linData_0)
        Me.pnlData_0.Controls.Add(Me.lblDateTo)
        Me.pnlData_0.Controls.Add(Me.lblDateFrom)
        Me.pnlData_0.Controls.Add(Me.lblUser)
        Me.pnlData_0.Controls.Add(Me.tjdatToDate)
        Me.pnlData_0.Controls.Add(Me.tjdatFromDate)
        Me.pnlData_0.Controls.Add(Me.tjcboUser)
        Me.pnlData_0.Controls.Add(Me.lblAdditionalData)
        Me.pnlData_0.Controls.Add(Me.tjcboTabbedData)
        Me.pnlData_0.Controls.Add(Me.lblMasterData)
        Me.pnlData_0.Controls.Add(Me.tjcboMasterData)
        Me.pnlData_0.Controls.Add(Me.lblLedger)
        Me.pnlData_0.Controls.Add(Me.tjcboLedger)
        Me.pnlData_0.Controls.Add(Me.tjlblUser)
        Me.pnlData_0.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlData_0.Location = New System.Drawing.Point(0, 0)
        Me.pnlData_0.Name = "pnlData_0"
        Me.pnlData_0.Size = New System.Drawing.Size(1038, 86)
        Me.pnlData_0.TabIndex = 0
        '
        'lblACode
        '
        Me.lblACode.AutoSize = True
        Me.lblACode.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.lblACode.Location = New System.Drawing.Point(472, 47)
        Me.lblACode.Name = "lblACode"
        Me.lblACode.Size = New System.Drawing.Size(55, 17)
        Me.lblACode.TabIndex = 10021
        Me.lblACode.Tag = ""
        Me.lblACode.Text = "A-Code:"
        Me.lblACode.Visible = False
        '
        'lblProject
        '
        Me.lblProject.AutoSize = True
        Me.lblProject.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.lblProject.Location = New System.Drawing.Point(472, 47)
        Me.lblProject.Name = "lblProject"
        Me.lblProject.Size = New System.Drawing.Size(51, 17)
        Me.lblProject.TabIndex = 10020
        Me.lblProject.Tag = ""
        Me.lblProject.Text = "Project:"
        Me.lblProject.Visible = False
        '
        'lblCostCentre
        '
        Me.lblCostCentre.AutoSize = True
        Me.lblCostCentre.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.lblCostCentre.Location = New System.Drawing.Point(472, 47)
        Me.lblCostCentre.Name = "lblCostCentre"
        Me.lblCostCentre.Size = New System.Drawing.Size(79, 17)
        Me.lblCostCentre.TabIndex = 10019
        Me.lblCostCentre.Tag = ""
        Me.lblCostCentre.Text = "Cost Centre:"
        Me.lblCostCentre.Visible = False
        '
        'tjtxtCostCentre
        '
        Me.tjtxtCostCentre.AcceptsReturn = False
        Me.tjtxtCostCentre.AccessibleName = "COST_CENTRE"
        Me.tjtxtCostCentre.AllowPopup = False
        Me.tjtxtCostCentre.AllowSpaces = False
        Me.tjtxtCostCentre.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtCostCentre.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tjtxtCostCentre.DataBinding = ""
        Me.tjtxtCostCentre.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtCostCentre.IsAssetNo = False
        Me.tjtxtCostCentre.Location = New System.Drawing.Point(560, 45)
        Me.tjtxtCostCentre.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtCostCentre.MaxLength = 5
        Me.tjtxtCostCentre.Name = "tjtxtCostCentre"
        Me.tjtxtCostCentre.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtCostCentre.ReadOnly = False
        Me.tjtxtCostCentre.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtCostCentre.Size = New System.Drawing.Size(100, 22)
        Me.tjtxtCostCentre.TabIndex = 6
        Me.tjtxtCostCentre.Tag = ""
        Me.tjtxtCostCentre.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.SEARCH_COST_CENTRE
        Me.tjtxtCostCentre.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtCostCentre.TJLabelControl = Nothing
        Me.tjtxtCostCentre.ValueIsNumeric = True
        Me.tjtxtCostCentre.Visible = False
        '
        'tjtxtACode
        '
        Me.tjtxtACode.AcceptsReturn = False
        Me.tjtxtACode.AccessibleName = "A_CODE"
        Me.tjtxtACode.AllowPopup = False
        Me.tjtxtACode.AllowSpaces = False
        Me.tjtxtACode.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtACode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tjtxtACode.DataBinding = ""
        Me.tjtxtACode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtACode.IsAssetNo = False
        Me.tjtxtACode.Location = New System.Drawing.Point(562, 45)
        Me.tjtxtACode.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtACode.MaxLength = 12
        Me.tjtxtACode.Name = "tjtxtACode"
        Me.tjtxtACode.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtACode.ReadOnly = False
        Me.tjtxtACode.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtACode.Size = New System.Drawing.Size(100, 22)
        Me.tjtxtACode.TabIndex = 6
        Me.tjtxtACode.Tag = ""
        Me.tjtxtACode.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.SEARCH_ACODE
        Me.tjtxtACode.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtACode.TJLabelControl = Nothing
        Me.tjtxtACode.ValueIsNumeric = False
        Me.tjtxtACode.Visible = False
        '
        'tjtxtProject
        '
        Me.tjtxtProject.AcceptsReturn = False
        Me.tjtxtProject.AccessibleName = "PROJECT"
        Me.tjtxtProject.AllowPopup = False
        Me.tjtxtProject.AllowSpaces = False
        Me.tjtxtProject.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtProject.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tjtxtProject.DataBinding = ""
        Me.tjtxtProject.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtProject.IsAssetNo = False
        Me.tjtxtProject.Location = New System.Drawing.Point(560, 45)
        Me.tjtxtProject.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtProject.MaxLength = 7
        Me.tjtxtProject.Name = "tjtxtProject"
        Me.tjtxtProject.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtProject.ReadOnly = False
        Me.tjtxtProject.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtProject.Size = New System.Drawing.Size(100, 22)
        Me.tjtxtProject.TabIndex = 6
        Me.tjtxtProject.Tag = ""
        Me.tjtxtProject.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.SEARCH_PROJECT
        Me.tjtxtProject.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtProject.TJLabelControl = Nothing
        Me.tjtxtProject.ValueIsNumeric = True
        Me.tjtxtProject.Visible = False
        '
        'lblSubledger
        '
        Me.lblSubledger.AutoSize = True
        Me.lblSubledger.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.lblSubledger.Location = New System.Drawing.Point(472, 47)
        Me.lblSubledger.Name = "lblSubledger"
        Me.lblSubledger.Size = New System.Drawing.Size(57, 17)
        Me.lblSubledger.TabIndex = 10018
        Me.lblSubledger.Tag = ""
        Me.lblSubledger.Text = "Account:"
        Me.lblSubledger.Visible = False
        '
        'tjtxtSubledger
        '
        Me.tjtxtSubledger.AcceptsReturn = False
        Me.tjtxtSubledger.AllowPopup = False
        Me.tjtxtSubledger.AllowSpaces = False
        Me.tjtxtSubledger.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtSubledger.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtSubledger.DataBinding = ""
        Me.tjtxtSubledger.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtSubledger.IsAssetNo = False
        Me.tjtxtSubledger.Location = New System.Drawing.Point(560, 45)
        Me.tjtxtSubledger.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtSubledger.MaxLength = 8
        Me.tjtxtSubledger.Name = "tjtxtSubledger"
        Me.tjtxtSubledger.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtSubledger.ReadOnly = False
        Me.tjtxtSubledger.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtSubledger.Size = New System.Drawing.Size(90, 22)
        Me.tjtxtSubledger.TabIndex = 6
        Me.tjtxtSubledger.Tag = "ACCOUNT"
        Me.tjtxtSubledger.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.SEARCH_SUBLEDGER_ACCOUNT
        Me.tjtxtSubledger.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtSubledger.TJLabelControl = Nothing
        Me.tjtxtSubledger.ValueIsNumeric = True
        Me.tjtxtSubledger.Visible = False
        '
        'tjtxtNominal
        '
        Me.tjtxtNominal.AcceptsReturn = False
        Me.tjtxtNominal.AllowPopup = False
        Me.tjtxtNominal.AllowSpaces = False
        Me.tjtxtNominal.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtNominal.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtNominal.DataBinding = ""
        Me.tjtxtNominal.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtNominal.IsAssetNo = False
        Me.tjtxtNominal.Location = New System.Drawing.Point(560, 45)
        Me.tjtxtNominal.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtNominal.MaxLength = 8
        Me.tjtxtNominal.Name = "tjtxtNominal"
        Me.tjtxtNominal.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtNominal.ReadOnly = False
        Me.tjtxtNominal.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtNominal.Size = New System.Drawing.Size(90, 22)
        Me.tjtxtNominal.TabIndex = 6
        Me.tjtxtNominal.Tag = "ACCOUNT"
        Me.tjtxtNominal.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.SEARCH_NOMINAL_ACCOUNT
        Me.tjtxtNominal.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtNominal.TJLabelControl = Nothing
        Me.tjtxtNominal.ValueIsNumeric = True
        Me.tjtxtNominal.Visible = False
        '
        'lblNominal
        '
        Me.lblNominal.AutoSize = True
        Me.lblNominal.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.lblNominal.Location = New System.Drawing.Point(470, 47)
        Me.lblNominal.Name = "lblNominal"
        Me.lblNominal.Size = New System.Drawing.Size(57, 17)
        Me.lblNominal.TabIndex = 10017
        Me.lblNominal.Tag = ""
        Me.lblNominal.Text = "Account:"
        Me.lblNominal.Visible = False
        '
        'tjtxtAsset
        '
        Me.tjtxtAsset.AcceptsReturn = False
        Me.tjtxtAsset.AllowPopup = False
        Me.tjtxtAsset.AllowSpaces = False
        Me.tjtxtAsset.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtAsset.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tjtxtAsset.DataBinding = ""
        Me.tjtxtAsset.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtAsset.IsAssetNo = False
        Me.tjtxtAsset.Location = New System.Drawing.Point(680, 45)
        Me.tjtxtAsset.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtAsset.MaxLength = 9
        Me.tjtxtAsset.Name = "tjtxtAsset"
        Me.tjtxtAsset.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtAsset.ReadOnly = False
        Me.tjtxtAsset.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtAsset.Size = New System.Drawing.Size(100, 22)
        Me.tjtxtAsset.TabIndex = 7
        Me.tjtxtAsset.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.SEARCH_FIXED_ASSET_CODE9
        Me.tjtxtAsset.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtAsset.TJLabelControl = Nothing
        Me.tjtxtAsset.ValueIsNumeric = False
        Me.tjtxtAsset.Visible = False
        '
        'lblAsset
        '
        Me.lblAsset.AutoSize = True
        Me.lblAsset.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.lblAsset.Location = New System.Drawing.Point(630, 47)
        Me.lblAsset.Name = "lblAsset"
        Me.lblAsset.Size = New System.Drawing.Size(42, 17)
        Me.lblAsset.TabIndex = 10016
        Me.lblAsset.Tag = "litAsset"
        Me.lblAsset.Text = "Asset:"
        Me.lblAsset.Visible = False
        '
        'pnlButtons
        '
        Me.pnlButtons.BackColor = System.Drawing.SystemColors.Control
        Me.pnlButtons.Controls.Add(Me.btnNewSearch)
        Me.pnlButtons.Controls.Add(Me.btnEscape)
        Me.pnlButtons.Controls.Add(Me.btnFindNow)
        Me.pnlButtons.Controls.Add(Me.btnStop)
        Me.pnlButtons.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlButtons.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlButtons.Location = New System.Drawing.Point(800, 10)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlButtons.Size = New System.Drawing.Size(93, 70)
        Me.pnlButtons.TabIndex = 74
        '
        'btnNewSearch
        '
        Me.btnNewSearch.BackColor = System.Drawing.SystemColors.Control
        Me.btnNewSearch.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnNewSearch.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnNewSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNewSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnNewSearch.Location = New System.Drawing.Point(0, 35)
        Me.btnNewSearch.Name = "btnNewSearch"
        Me.btnNewSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnNewSearch.Size = New System.Drawing.Size(90, 27)
        Me.btnNewSearch.TabIndex = 7
        Me.btnNewSearch.Text = "New Search"
        Me.btnNewSearch.UseVisualStyleBackColor = False
        '
        'btnEscape
        '
        Me.btnEscape.BackColor = System.Drawing.SystemColors.Control
        Me.btnEscape.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnEscape.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnEscape.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnEscape.Location = New System.Drawing.Point(0, 128)
        Me.btnEscape.Name = "btnEscape"
        Me.btnEscape.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnEscape.Size = New System.Drawing.Size(90, 25)
        Me.btnEscape.TabIndex = 46
        Me.btnEscape.TabStop = False
        Me.btnEscape.Text = "(Cancel) button"
        Me.btnEscape.UseVisualStyleBackColor = False
        '
        'btnFindNow
        '
        Me.btnFindNow.BackColor = System.Drawing.SystemColors.Control
        Me.btnFindNow.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnFindNow.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnFindNow.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFindNow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnFindNow.Location = New System.Drawing.Point(0, 0)
        Me.btnFindNow.Name = "btnFindNow"
        Me.btnFindNow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnFindNow.Size = New System.Drawing.Size(90, 27)
        Me.btnFindNow.TabIndex = 6
        Me.btnFindNow.Text = "Search Now"
        Me.btnFindNow.UseVisualStyleBackColor = False
        '
        'btnStop
        '
        Me.btnStop.BackColor = System.Drawing.SystemColors.Control
        Me.btnStop.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnStop.Enabled = False
        Me.btnStop.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnStop.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnStop.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnStop.Location = New System.Drawing.Point(0, 32)
        Me.btnStop.Name = "btnStop"
        Me.btnStop.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnStop.Size = New System.Drawing.Size(90, 27)
        Me.btnStop.TabIndex = 31
        Me.btnStop.Text = "Stop"
        Me.btnStop.UseVisualStyleBackColor = False
        Me.btnStop.Visible = False
        '
        'linData_0
        '
        Me.linData_0.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.linData_0.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.linData_0.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.linData_0.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.linData_0.FlatLineSize = 1
        Me.linData_0.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.linData_0.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.TJConHighlightLine
        Me.linData_0.Location = New System.Drawing.Point(0, 85)
        Me.linData_0.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.linData_0.Name = "linData_0"
        Me.linData_0.Size = New System.Drawing.Size(1038, 1)
        Me.linData_0.TabIndex = 1044
        Me.linData_0.TabStop = False
        '
        'lblDateTo
        '
        Me.lblDateTo.AutoSize = True
        Me.lblDateTo.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.lblDateTo.Location = New System.Drawing.Point(290, 47)
        Me.lblDateTo.Name = "lblDateTo"
        Me.lblDateTo.Size = New System.Drawing.Size(56, 17)
        Me.lblDateTo.TabIndex = 4
        Me.lblDateTo.Tag = ""
        Me.lblDateTo.Text = "To Date:"
        '
        'lblDateFrom
        '
        Me.lblDateFrom.AutoSize = True
        Me.lblDateFrom.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.lblDateFrom.Location = New System.Drawing.Point(290, 17)
        Me.lblDateFrom.Name = "lblDateFrom"
        Me.lblDateFrom.Size = New System.Drawing.Size(72, 17)
        Me.lblDateFrom.TabIndex = 3
        Me.lblDateFrom.Tag = ""
        Me.lblDateFrom.Text = "From Date:"
        '
        'lblUser
        '
        Me.lblUser.AutoSize = True
        Me.lblUser.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.lblUser.Location = New System.Drawing.Point(470, 17)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(38, 17)
        Me.lblUser.TabIndex = 5
        Me.lblUser.Tag = ""
        Me.lblUser.Text = "User:"
        '
        'tjdatToDate
        '
        Me.tjdatToDate.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjdatToDate.DataBinding = CType(resources.GetObject("tjdatToDate.DataBinding"), Object)
        Me.tjdatToDate.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjdatToDate.IncludeCentury = False
        Me.tjdatToDate.Location = New System.Drawing.Point(380, 45)
        Me.tjdatToDate.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjdatToDate.Name = "tjdatToDate"
        Me.tjdatToDate.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjdatToDate.ReadOnly = False
        Me.tjdatToDate.Size = New System.Drawing.Size(80, 22)
        Me.tjdatToDate.TabIndex = 4
        Me.tjdatToDate.Tag = ""
        Me.tjdatToDate.Value = CType(resources.GetObject("tjdatToDate.Value"), Object)
        '
        'tjdatFromDate
        '
        Me.tjdatFromDate.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjdatFromDate.DataBinding = CType(resources.GetObject("tjdatFromDate.DataBinding"), Object)
        Me.tjdatFromDate.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjdatFromDate.IncludeCentury = False
        Me.tjdatFromDate.Location = New System.Drawing.Point(380, 15)
        Me.tjdatFromDate.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjdatFromDate.Name = "tjdatFromDate"
        Me.tjdatFromDate.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjdatFromDate.ReadOnly = False
        Me.tjdatFromDate.Size = New System.Drawing.Size(80, 22)
        Me.tjdatFromDate.TabIndex = 3
        Me.tjdatFromDate.Tag = ""
        Me.tjdatFromDate.Value = CType(resources.GetObject("tjdatFromDate.Value"), Object)
        '
        'tjcboUser
        '
        Me.tjcboUser.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboUser.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tjcboUser.ComboType = LanriTra.ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboUser.ComboUsage = LanriTra.ucTJCombo.ComboUsages.COMBO_RANGE_FILTER
        Me.tjcboUser.DataBinding = ""
        Me.tjcboUser.DelayValidation = False
        Me.tjcboUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboUser.Location = New System.Drawing.Point(560, 15)
        Me.tjcboUser.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboUser.MaxLength = 3
        Me.tjcboUser.Name = "tjcboUser"
        Me.tjcboUser.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboUser.ReadOnly = False
        Me.tjcboUser.Size = New System.Drawing.Size(60, 22)
        Me.tjcboUser.TabIndex = 5
        Me.tjcboUser.Tag = ""
        Me.tjcboUser.TJLabelControl = Me.tjlblUser
        Me.tjcboUser.ValueIsHidden = False
        Me.tjcboUser.ValueIsNumeric = False
        '
        'tjlblUser
        '
        Me.tjlblUser.FontSize = 9.75!
        Me.tjlblUser.Literal = ""
        Me.tjlblUser.Location = New System.Drawing.Point(631, 16)
        Me.tjlblUser.Margin = New System.Windows.Forms.Padding(3, 21, 3, 21)
        Me.tjlblUser.Name = "tjlblUser"
        Me.tjlblUser.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblUser.Size = New System.Drawing.Size(149, 18)
        Me.tjlblUser.TabIndex = 10022
        Me.tjlblUser.TabStop = False
        Me.tjlblUser.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'lblAdditionalData
        '
        Me.lblAdditionalData.AutoSize = True
        Me.lblAdditionalData.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.lblAdditionalData.Location = New System.Drawing.Point(10, 47)
        Me.lblAdditionalData.Name = "lblAdditionalData"
        Me.lblAdditionalData.Size = New System.Drawing.Size(101, 17)
        Me.lblAdditionalData.TabIndex = 2
        Me.lblAdditionalData.Tag = ""
        Me.lblAdditionalData.Text = "Additional Data:"
        Me.lblAdditionalData.Visible = False
        '
        'tjcboTabbedData
        '
        Me.tjcboTabbedData.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboTabbedData.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboTabbedData.ComboType = LanriTra.ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboTabbedData.ComboUsage = LanriTra.ucTJCombo.ComboUsages.COMBO_RANGE_FILTER
        Me.tjcboTabbedData.DataBinding = Nothing
        Me.tjcboTabbedData.DelayValidation = False
        Me.tjcboTabbedData.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboTabbedData.Location = New System.Drawing.Point(129, 45)
        Me.tjcboTabbedData.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboTabbedData.MaxLength = 1
        Me.tjcboTabbedData.Name = "tjcboTabbedData"
        Me.tjcboTabbedData.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboTabbedData.ReadOnly = False
        Me.tjcboTabbedData.Size = New System.Drawing.Size(150, 22)
        Me.tjcboTabbedData.TabIndex = 2
        Me.tjcboTabbedData.Tag = ""
        Me.tjcboTabbedData.TJLabelControl = Nothing
        Me.tjcboTabbedData.ValueIsHidden = True
        Me.tjcboTabbedData.ValueIsNumeric = True
        Me.tjcboTabbedData.Visible = False
        '
        'lblMasterData
        '
        Me.lblMasterData.AutoSize = True
        Me.lblMasterData.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.lblMasterData.Location = New System.Drawing.Point(10, 17)
        Me.lblMasterData.Name = "lblMasterData"
        Me.lblMasterData.Size = New System.Drawing.Size(83, 17)
        Me.lblMasterData.TabIndex = 1
        Me.lblMasterData.Tag = ""
        Me.lblMasterData.Text = "Master Data:"
        '
        'tjcboMasterData
        '
        Me.tjcboMasterData.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboMasterData.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboMasterData.ComboType = LanriTra.ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboMasterData.ComboUsage = LanriTra.ucTJCombo.ComboUsages.COMBO_RANGE_FILTER
        Me.tjcboMasterData.DataBinding = Nothing
        Me.tjcboMasterData.DelayValidation = False
        Me.tjcboMasterData.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboMasterData.Location = New System.Drawing.Point(130, 15)
        Me.tjcboMasterData.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboMasterData.MaxLength = 1
        Me.tjcboMasterData.Name = "tjcboMasterData"
        Me.tjcboMasterData.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboMasterData.ReadOnly = False
        Me.tjcboMasterData.Size = New System.Drawing.Size(150, 22)
        Me.tjcboMasterData.TabIndex = 1
        Me.tjcboMasterData.Tag = ""
        Me.tjcboMasterData.TJLabelControl = Nothing
        Me.tjcboMasterData.ValueIsHidden = True
        Me.tjcboMasterData.ValueIsNumeric = False
        '
        'lblLedger
        '
        Me.lblLedger.AutoSize = True
        Me.lblLedger.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.lblLedger.Location = New System.Drawing.Point(470, 47)
        Me.lblLedger.Name = "lblLedger"
        Me.lblLedger.Size = New System.Drawing.Size(52, 17)
        Me.lblLedger.TabIndex = 10014
        Me.lblLedger.Tag = ""
        Me.lblLedger.Text = "Ledger:"
        Me.lblLedger.Visible = False
        '
        'tjcboLedger
        '
        Me.tjcboLedger.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboLedger.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboLedger.ComboType = LanriTra.ucTJCombo.ComboTypes.COMBO_ASSET_LEDGER
        Me.tjcboLedger.ComboUsage = LanriTra.ucTJCombo.ComboUsages.COMBO_RANGE_FILTER
        Me.tjcboLedger.DataBinding = ""
        Me.tjcboLedger.DelayValidation = False
        Me.tjcboLedger.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboLedger.Location = New System.Drawing.Point(560, 45)
        Me.tjcboLedger.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboLedger.MaxLength = 3
        Me.tjcboLedger.Name = "tjcboLedger"
        Me.tjcboLedger.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboLedger.ReadOnly = False
        Me.tjcboLedger.Size = New System.Drawing.Size(60, 22)
        Me.tjcboLedger.TabIndex = 6
        Me.tjcboLedger.TJLabelControl = Nothing
        Me.tjcboLedger.ValueIsHidden = False
        Me.tjcboLedger.ValueIsNumeric = True
        Me.tjcboLedger.Visible = False
        '
        'pnlData_1
        '
        Me.pnlData_1.Controls.Add(Me.btnExport)
        Me.pnlData_1.Controls.Add(Me.pnlGridContain)
        Me.pnlData_1.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlData_1.Location = New System.Drawing.Point(0, 86)
        Me.pnlData_1.Name = "pnlData_1"
        Me.pnlData_1.Size = New System.Drawing.Size(1038, 385)
        Me.pnlData_1.TabIndex = 1
        Me.pnlData_1.Visible = False
        '
        'btnExport
        '
        Me.btnExport.BackColor = System.Drawing.SystemColors.Control
        Me.btnExport.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnExport.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnExport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExport.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnExport.Location = New System.Drawing.Point(726, 346)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnExport.Size = New System.Drawing.Size(90, 27)
        Me.btnExport.TabIndex = 9
        Me.btnExport.Text = "Export"
        Me.btnExport.UseVisualStyleBackColor = False
        '
        'pnlGridContain
        '
        Me.pnlGridContain.Controls.Add(Me.fgData)
        Me.pnlGridContain.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlGridContain.Location = New System.Drawing.Point(0, 0)
        Me.pnlGridContain.Name = "pnlGridContain"
        Me.pnlGridContain.Size = New System.Drawing.Size(1038, 317)
        Me.pnlGridContain.TabIndex = 8
        '
        'fgData
        '
        Me.fgData.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgData.AllowEditing = False
        Me.fgData.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.fgData.ColumnInfo = "2,0,0,0,0,120,Columns:"
        Me.fgData.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.fgData.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fgData.Location = New System.Drawing.Point(10, 10)
        Me.fgData.Name = "fgData"
        Me.fgData.Rows.Count = 3
        Me.fgData.Rows.DefaultSize = 24
        Me.fgData.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgData.Size = New System.Drawing.Size(334, 151)
        Me.fgData.StyleInfo = resources.GetString("fgData.StyleInfo")
        Me.fgData.TabIndex = 32
        '
        'ucLogEnquiry
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlData_1)
        Me.Controls.Add(Me.pnlData_0)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "ucLogEnquiry"
        Me.Size = New System.Drawing.Size(1038, 528)
        Me.pnlData_0.ResumeLayout(False)
        Me.pnlData_0.PerformLayout()
        Me.pnlButtons.ResumeLayout(False)
        Me.pnlData_1.ResumeLayout(False)
        Me.pnlGridContain.ResumeLayout(False)
        CType(Me.fgData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlData_0 As System.Windows.Forms.Panel
    Friend WithEvents pnlData_1 As System.Windows.Forms.Panel
    Public WithEvents pnlButtons As System.Windows.Forms.Panel
    Public WithEvents btnStop As System.Windows.Forms.Button
    Public WithEvents btnEscape As System.Windows.Forms.Button
    Public WithEvents btnFindNow As System.Windows.Forms.Button
    Public WithEvents btnNewSearch As System.Windows.Forms.Button
    Friend WithEvents pnlGridContain As System.Windows.Forms.Panel
    Friend WithEvents fgData As C1.Win.C1FlexGrid.C1FlexGrid
    Public WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents tjcboMasterData As LanriTra.ucTJCombo
    Friend WithEvents lblMasterData As System.Windows.Forms.Label
    Friend WithEvents tjcboTabbedData As LanriTra.ucTJCombo
    Friend WithEvents lblAdditionalData As System.Windows.Forms.Label
    Friend WithEvents tjcboUser As LanriTra.ucTJCombo
    Friend WithEvents tjdatToDate As LanriTra.ucTJDate
    Friend WithEvents tjdatFromDate As LanriTra.ucTJDate
    Friend WithEvents lblUser As System.Windows.Forms.Label
    Friend WithEvents lblDateFrom As System.Windows.Forms.Label
    Friend WithEvents linData_0 As TJUI1.ucTJContlsLine
    Friend WithEvents lblLedger As System.Windows.Forms.Label
    Friend WithEvents tjcboLedger As LanriTra.ucTJCombo
    Friend WithEvents tjtxtAsset As LanriTra.ucTJTextBox
    Friend WithEvents lblAsset As System.Windows.Forms.Label
    Friend WithEvents lblDateTo As System.Windows.Forms.Label
    Friend WithEvents lblNominal As System.Windows.Forms.Label
    Friend WithEvents tjtxtNominal As LanriTra.ucTJTextBox
    Friend WithEvents tjtxtSubledger As LanriTra.ucTJTextBox
    Friend WithEvents lblSubledger As System.Windows.Forms.Label
    Friend WithEvents tjtxtCostCentre As LanriTra.ucTJTextBox
    Friend WithEvents tjtxtACode As LanriTra.ucTJTextBox
    Friend WithEvents tjtxtProject As LanriTra.ucTJTextBox
    Friend WithEvents lblACode As System.Windows.Forms.Label
    Friend WithEvents lblProject As System.Windows.Forms.Label
    Friend WithEvents lblCostCentre As System.Windows.Forms.Label
    Friend WithEvents tjlblUser As LanriTra.ucTJLabel
End Class
