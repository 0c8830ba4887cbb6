Partial Class ucDbtrRmdrSelection
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucDbtrRmdrSelection))
        Me.pnlGridContain = New System.Windows.Forms.Panel()
        Me.tjlnSelectedAccountsGridRight = New TJUI1.ucTJContlsLine()
        Me.tjlnSelectedAccountsGrid = New TJUI1.ucTJContlsLine()
        Me.tjlnAccountsVert = New TJUI1.ucTJContlsLine()
        Me.tjlnAccountsSection = New TJUI1.ucTJContlsLine()
        Me.lblSelectedAccounts = New System.Windows.Forms.Label()
        Me.pnlGridButtons2 = New System.Windows.Forms.Panel()
        Me.btnProduce = New System.Windows.Forms.Button()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.pnlGridButtons = New System.Windows.Forms.Panel()
        Me.btnPreviewLetters = New System.Windows.Forms.Button()
        Me.btnExclude = New System.Windows.Forms.Button()
        Me.btnInclude = New System.Windows.Forms.Button()
        Me.fgData = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.btnEscape = New System.Windows.Forms.Button()
        Me.pnlButtons = New System.Windows.Forms.Panel()
        Me.btnSelectItems = New System.Windows.Forms.Button()
        Me.btnAbort = New System.Windows.Forms.Button()
        Me.pnlGridLetters = New System.Windows.Forms.Panel()
        Me.tjlnLettersGridRight = New TJUI1.ucTJContlsLine()
        Me.tjlnLettersGridTop = New TJUI1.ucTJContlsLine()
        Me.fgLetters = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.pnlGridButtons3 = New System.Windows.Forms.Panel()
        Me.btnPreviewTemplate = New System.Windows.Forms.Button()
        Me.btnUseThisTemplate = New System.Windows.Forms.Button()
        Me.pnlSelectedAccounts = New System.Windows.Forms.Panel()
        Me.tjlnFilterAccountGridBase = New TJUI1.ucTJContlsLine()
        Me.tjlnFilterAccountGridLeft = New TJUI1.ucTJContlsLine()
        Me.tjlnFilterAccountGridRight = New TJUI1.ucTJContlsLine()
        Me.tjlnFilterAccountGrid = New TJUI1.ucTJContlsLine()
        Me.btnRemoveAccount = New System.Windows.Forms.Button()
        Me.fgSelectedAccounts = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.txtAccount = New System.Windows.Forms.TextBox()
        Me.btnAddAccount = New System.Windows.Forms.Button()
        Me.btnZENVIVIASearch = New System.Windows.Forms.Button()
        Me.lblSelectItems = New System.Windows.Forms.Label()
        Me.rbtnSearchNow = New System.Windows.Forms.RadioButton()
        Me.rbtnZENVIVIASearch = New System.Windows.Forms.RadioButton()
        Me.pnlSearch2 = New System.Windows.Forms.Panel()
        Me.c1cboOverdueDays = New C1.Win.C1List.C1Combo()
        Me.c1cboReminderDays = New C1.Win.C1List.C1Combo()
        Me.c1cboPreviousReminderNo = New C1.Win.C1List.C1Combo()
        Me.c1deAdditionalDate = New C1.Win.C1Input.C1DateEdit()
        Me.lblReminderDays = New System.Windows.Forms.Label()
        Me.lblAdditionalDate = New System.Windows.Forms.Label()
        Me.lblPrevReminder = New System.Windows.Forms.Label()
        Me.lblOverdueDays = New System.Windows.Forms.Label()
        Me.c1deUptoDate = New C1.Win.C1Input.C1DateEdit()
        Me.c1deFromDate = New C1.Win.C1Input.C1DateEdit()
        Me.chkUptoDate = New System.Windows.Forms.CheckBox()
        Me.chkFromDate = New System.Windows.Forms.CheckBox()
        Me.pnlSearchAccountFilters = New System.Windows.Forms.Panel()
        Me.c1cboSelectorB4 = New C1.Win.C1List.C1Combo()
        Me.c1cboSelectorA4 = New C1.Win.C1List.C1Combo()
        Me.c1cboAdminCode4 = New C1.Win.C1List.C1Combo()
        Me.c1cboSelectorB3 = New C1.Win.C1List.C1Combo()
        Me.c1cboSelectorA3 = New C1.Win.C1List.C1Combo()
        Me.c1cboAdminCode3 = New C1.Win.C1List.C1Combo()
        Me.c1cboReporting3 = New C1.Win.C1List.C1Combo()
        Me.c1cboSelectorB2 = New C1.Win.C1List.C1Combo()
        Me.c1cboSelectorA2 = New C1.Win.C1List.C1Combo()
        Me.c1cboAdminCode2 = New C1.Win.C1List.C1Combo()
        Me.c1cboReporting2 = New C1.Win.C1List.C1Combo()
        Me.c1cboSelectorB1 = New C1.Win.C1List.C1Combo()
        Me.c1cboSelectorA1 = New C1.Win.C1List.C1Combo()
        Me.c1cboAdminCode1 = New C1.Win.C1List.C1Combo()
        Me.c1cboReporting1 = New C1.Win.C1List.C1Combo()
        Me.c1cboCreditType4 = New C1.Win.C1List.C1Combo()
        Me.c1cboCreditType3 = New C1.Win.C1List.C1Combo()
        Me.c1cboCreditType2 = New C1.Win.C1List.C1Combo()
        Me.c1cboCreditType1 = New C1.Win.C1List.C1Combo()
        Me.c1cboLedger4 = New C1.Win.C1List.C1Combo()
        Me.c1cboLedger3 = New C1.Win.C1List.C1Combo()
        Me.c1cboLedger2 = New C1.Win.C1List.C1Combo()
        Me.c1cboLedger1 = New C1.Win.C1List.C1Combo()
        Me.c1cboLanguage4 = New C1.Win.C1List.C1Combo()
        Me.c1cboLanguage3 = New C1.Win.C1List.C1Combo()
        Me.c1cboLanguage2 = New C1.Win.C1List.C1Combo()
        Me.c1cboLanguage1 = New C1.Win.C1List.C1Combo()
        Me.c1cboLanguage = New C1.Win.C1List.C1Combo()
        Me.c1cboLedger = New C1.Win.C1List.C1Combo()
        Me.lblLedger = New System.Windows.Forms.Label()
        Me.c1cboSelectorB = New C1.Win.C1List.C1Combo()
        Me.c1cboSelectorA = New C1.Win.C1List.C1Combo()
        Me.c1cboAdminCode = New C1.Win.C1List.C1Combo()
        Me.c1cboReporting = New C1.Win.C1List.C1Combo()
        Me.lblLanguage = New System.Windows.Forms.Label()
        Me.c1cboCreditType = New C1.Win.C1List.C1Combo()
        Me.lblReportingCode = New System.Windows.Forms.Label()
        Me.lblSelectorA = New System.Windows.Forms.Label()
        Me.lblCreditType = New System.Windows.Forms.Label()
        Me.lblAdminCode = New System.Windows.Forms.Label()
        Me.lblSelectorB = New System.Windows.Forms.Label()
        Me.pnlBackToLetters = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btnBackToLetters = New System.Windows.Forms.Button()
        Me.tjlnAccountFiltersVert = New TJUI1.ucTJContlsLine()
        Me.tjlnAccountFilters = New TJUI1.ucTJContlsLine()
        Me.lblAccountFilters = New System.Windows.Forms.Label()
        Me.tjlnItemFilterVert = New TJUI1.ucTJContlsLine()
        Me.tjlnItemFilters = New TJUI1.ucTJContlsLine()
        Me.lblItemFilters = New System.Windows.Forms.Label()
        Me.pnlGridContain.SuspendLayout()
        Me.pnlGridButtons2.SuspendLayout()
        Me.pnlGridButtons.SuspendLayout()
        CType(Me.fgData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlButtons.SuspendLayout()
        Me.pnlGridLetters.SuspendLayout()
        CType(Me.fgLetters, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlGridButtons3.SuspendLayout()
        Me.pnlSelectedAccounts.SuspendLayout()
        CType(Me.fgSelectedAccounts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSearch2.SuspendLayout()
        CType(Me.c1cboOverdueDays, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1cboReminderDays, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1cboPreviousReminderNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1deAdditionalDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1deUptoDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1deFromDate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSearchAccountFilters.SuspendLayout()
        CType(Me.c1cboSelectorB4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1cboSelectorA4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1cboAdminCode4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1cboSelectorB3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1cboSelectorA3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1cboAdminCode3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1cboReporting3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1cboSelectorB2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1cboSelectorA2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1cboAdminCode2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1cboReporting2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1cboSelectorB1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1cboSelectorA1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1cboAdminCode1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1cboReporting1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1cboCreditType4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1cboCreditType3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1cboCreditType2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1cboCreditType1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1cboLedger4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1cboLedger3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1cboLedger2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1cboLedger1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1cboLanguage4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1cboLanguage3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1cboLanguage2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1cboLanguage1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1cboLanguage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1cboLedger, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1cboSelectorB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1cboSelectorA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1cboAdminCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1cboReporting, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1cboCreditType, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBackToLetters.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlGridContain
        '
        Me.pnlGridContain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlGridContain.Controls.Add(Me.tjlnSelectedAccountsGridRight)
        Me.pnlGridContain.Controls.Add(Me.tjlnSelectedAccountsGrid)
        Me.pnlGridContain.Controls.Add(Me.tjlnAccountsVert)
        Me.pnlGridContain.Controls.Add(Me.tjlnAccountsSection)
        Me.pnlGridContain.Controls.Add(Me.lblSelectedAccounts)
        Me.pnlGridContain.Controls.Add(Me.pnlGridButtons2)
        Me.pnlGridContain.Controls.Add(Me.pnlGridButtons)
        Me.pnlGridContain.Controls.Add(Me.fgData)
        Me.pnlGridContain.Location = New System.Drawing.Point(0, 434)
        Me.pnlGridContain.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.pnlGridContain.Name = "pnlGridContain"
        Me.pnlGridContain.Size = New System.Drawing.Size(809, 233)
        Me.pnlGridContain.TabIndex = 19
        Me.pnlGridContain.Visible = False
        '
        'tjlnSelectedAccountsGridRight
        '
        Me.tjlnSelectedAccountsGridRight.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tjlnSelectedAccountsGridRight.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tjlnSelectedAccountsGridRight.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnSelectedAccountsGridRight.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnSelectedAccountsGridRight.FlatLineSize = 1
        Me.tjlnSelectedAccountsGridRight.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnSelectedAccountsGridRight.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.TJLineStylesEnum_Vertical_Right
        Me.tjlnSelectedAccountsGridRight.Location = New System.Drawing.Point(703, 31)
        Me.tjlnSelectedAccountsGridRight.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tjlnSelectedAccountsGridRight.Name = "tjlnSelectedAccountsGridRight"
        Me.tjlnSelectedAccountsGridRight.Size = New System.Drawing.Size(1, 198)
        Me.tjlnSelectedAccountsGridRight.TabIndex = 113
        '
        'tjlnSelectedAccountsGrid
        '
        Me.tjlnSelectedAccountsGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tjlnSelectedAccountsGrid.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tjlnSelectedAccountsGrid.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnSelectedAccountsGrid.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnSelectedAccountsGrid.FlatLineSize = 1
        Me.tjlnSelectedAccountsGrid.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnSelectedAccountsGrid.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.TJLineStylesEnum_Horizontal_HighLight
        Me.tjlnSelectedAccountsGrid.Location = New System.Drawing.Point(0, 31)
        Me.tjlnSelectedAccountsGrid.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tjlnSelectedAccountsGrid.Name = "tjlnSelectedAccountsGrid"
        Me.tjlnSelectedAccountsGrid.Size = New System.Drawing.Size(703, 1)
        Me.tjlnSelectedAccountsGrid.TabIndex = 112
        '
        'tjlnAccountsVert
        '
        Me.tjlnAccountsVert.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tjlnAccountsVert.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(9, Byte), Integer))
        Me.tjlnAccountsVert.ColourLightLine = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(9, Byte), Integer))
        Me.tjlnAccountsVert.FlatLineSize = 5
        Me.tjlnAccountsVert.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnAccountsVert.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.TJLineStylesEnum_Vertical_Right
        Me.tjlnAccountsVert.Location = New System.Drawing.Point(7, 1)
        Me.tjlnAccountsVert.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tjlnAccountsVert.Name = "tjlnAccountsVert"
        Me.tjlnAccountsVert.Size = New System.Drawing.Size(6, 20)
        Me.tjlnAccountsVert.TabIndex = 110
        '
        'tjlnAccountsSection
        '
        Me.tjlnAccountsSection.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tjlnAccountsSection.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tjlnAccountsSection.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(9, Byte), Integer))
        Me.tjlnAccountsSection.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnAccountsSection.FlatLineSize = 1
        Me.tjlnAccountsSection.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnAccountsSection.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.TJLineStylesEnum_Horizontal_HighLight
        Me.tjlnAccountsSection.Location = New System.Drawing.Point(7, 21)
        Me.tjlnAccountsSection.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tjlnAccountsSection.Name = "tjlnAccountsSection"
        Me.tjlnAccountsSection.Size = New System.Drawing.Size(793, 2)
        Me.tjlnAccountsSection.TabIndex = 109
        '
        'lblSelectedAccounts
        '
        Me.lblSelectedAccounts.AutoSize = True
        Me.lblSelectedAccounts.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!)
        Me.lblSelectedAccounts.ForeColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(9, Byte), Integer))
        Me.lblSelectedAccounts.Location = New System.Drawing.Point(12, 3)
        Me.lblSelectedAccounts.Name = "lblSelectedAccounts"
        Me.lblSelectedAccounts.Size = New System.Drawing.Size(118, 17)
        Me.lblSelectedAccounts.TabIndex = 108
        Me.lblSelectedAccounts.Text = "Selected Accounts"
        '
        'pnlGridButtons2
        '
        Me.pnlGridButtons2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlGridButtons2.Controls.Add(Me.btnProduce)
        Me.pnlGridButtons2.Controls.Add(Me.btnExport)
        Me.pnlGridButtons2.Location = New System.Drawing.Point(711, 139)
        Me.pnlGridButtons2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.pnlGridButtons2.Name = "pnlGridButtons2"
        Me.pnlGridButtons2.Size = New System.Drawing.Size(98, 90)
        Me.pnlGridButtons2.TabIndex = 107
        '
        'btnProduce
        '
        Me.btnProduce.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnProduce.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnProduce.Location = New System.Drawing.Point(0, 30)
        Me.btnProduce.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnProduce.Name = "btnProduce"
        Me.btnProduce.Size = New System.Drawing.Size(95, 60)
        Me.btnProduce.TabIndex = 24
        Me.btnProduce.Text = "Generierung der Dokumente"
        Me.btnProduce.UseVisualStyleBackColor = True
        '
        'btnExport
        '
        Me.btnExport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExport.Location = New System.Drawing.Point(0, 0)
        Me.btnExport.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(95, 25)
        Me.btnExport.TabIndex = 23
        Me.btnExport.Text = "Export"
        Me.btnExport.UseVisualStyleBackColor = True
        '
        'pnlGridButtons
        '
        Me.pnlGridButtons.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlGridButtons.Controls.Add(Me.btnPreviewLetters)
        Me.pnlGridButtons.Controls.Add(Me.btnExclude)
        Me.pnlGridButtons.Controls.Add(Me.btnInclude)
        Me.pnlGridButtons.Location = New System.Drawing.Point(711, 32)
        Me.pnlGridButtons.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.pnlGridButtons.Name = "pnlGridButtons"
        Me.pnlGridButtons.Size = New System.Drawing.Size(98, 99)
        Me.pnlGridButtons.TabIndex = 104
        '
        'btnPreviewLetters
        '
        Me.btnPreviewLetters.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnPreviewLetters.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPreviewLetters.Location = New System.Drawing.Point(0, 66)
        Me.btnPreviewLetters.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnPreviewLetters.Name = "btnPreviewLetters"
        Me.btnPreviewLetters.Size = New System.Drawing.Size(95, 25)
        Me.btnPreviewLetters.TabIndex = 23
        Me.btnPreviewLetters.Text = "Preview"
        Me.btnPreviewLetters.UseVisualStyleBackColor = True
        '
        'btnExclude
        '
        Me.btnExclude.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExclude.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExclude.Location = New System.Drawing.Point(0, 0)
        Me.btnExclude.Margin = New System.Windows.Forms.Padding(0)
        Me.btnExclude.Name = "btnExclude"
        Me.btnExclude.Size = New System.Drawing.Size(95, 25)
        Me.btnExclude.TabIndex = 22
        Me.btnExclude.Text = "Ausschliessen"
        Me.btnExclude.UseVisualStyleBackColor = True
        '
        'btnInclude
        '
        Me.btnInclude.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnInclude.Location = New System.Drawing.Point(0, 33)
        Me.btnInclude.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnInclude.Name = "btnInclude"
        Me.btnInclude.Size = New System.Drawing.Size(95, 25)
        Me.btnInclude.TabIndex = 21
        Me.btnInclude.Text = "Include"
        Me.btnInclude.UseVisualStyleBackColor = True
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
        Me.fgData.Location = New System.Drawing.Point(0, 32)
        Me.fgData.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.fgData.Name = "fgData"
        Me.fgData.Rows.Count = 1
        Me.fgData.Rows.DefaultSize = 24
        Me.fgData.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        Me.fgData.Size = New System.Drawing.Size(703, 174)
        Me.fgData.StyleInfo = resources.GetString("fgData.StyleInfo")
        Me.fgData.TabIndex = 20
        '
        'btnEscape
        '
        Me.btnEscape.BackColor = System.Drawing.SystemColors.Control
        Me.btnEscape.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnEscape.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnEscape.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnEscape.Location = New System.Drawing.Point(0, 114)
        Me.btnEscape.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnEscape.Name = "btnEscape"
        Me.btnEscape.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnEscape.Size = New System.Drawing.Size(93, 27)
        Me.btnEscape.TabIndex = 46
        Me.btnEscape.TabStop = False
        Me.btnEscape.Text = "(Cancel) button"
        Me.btnEscape.UseVisualStyleBackColor = False
        '
        'pnlButtons
        '
        Me.pnlButtons.BackColor = System.Drawing.SystemColors.Control
        Me.pnlButtons.Controls.Add(Me.btnEscape)
        Me.pnlButtons.Controls.Add(Me.btnSelectItems)
        Me.pnlButtons.Controls.Add(Me.btnAbort)
        Me.pnlButtons.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlButtons.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlButtons.Location = New System.Drawing.Point(713, 13)
        Me.pnlButtons.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlButtons.Size = New System.Drawing.Size(98, 90)
        Me.pnlButtons.TabIndex = 16
        '
        'btnSelectItems
        '
        Me.btnSelectItems.BackColor = System.Drawing.SystemColors.Control
        Me.btnSelectItems.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSelectItems.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSelectItems.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSelectItems.Location = New System.Drawing.Point(0, 0)
        Me.btnSelectItems.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnSelectItems.Name = "btnSelectItems"
        Me.btnSelectItems.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSelectItems.Size = New System.Drawing.Size(95, 45)
        Me.btnSelectItems.TabIndex = 17
        Me.btnSelectItems.Text = "Posten auswählen"
        Me.btnSelectItems.UseVisualStyleBackColor = False
        '
        'btnAbort
        '
        Me.btnAbort.BackColor = System.Drawing.SystemColors.Control
        Me.btnAbort.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnAbort.Enabled = False
        Me.btnAbort.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAbort.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAbort.Location = New System.Drawing.Point(0, 54)
        Me.btnAbort.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnAbort.Name = "btnAbort"
        Me.btnAbort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnAbort.Size = New System.Drawing.Size(95, 25)
        Me.btnAbort.TabIndex = 18
        Me.btnAbort.Text = "Abort"
        Me.btnAbort.UseVisualStyleBackColor = False
        '
        'pnlGridLetters
        '
        Me.pnlGridLetters.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlGridLetters.Controls.Add(Me.tjlnLettersGridRight)
        Me.pnlGridLetters.Controls.Add(Me.tjlnLettersGridTop)
        Me.pnlGridLetters.Controls.Add(Me.fgLetters)
        Me.pnlGridLetters.Controls.Add(Me.pnlGridButtons3)
        Me.pnlGridLetters.Location = New System.Drawing.Point(0, 677)
        Me.pnlGridLetters.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.pnlGridLetters.Name = "pnlGridLetters"
        Me.pnlGridLetters.Size = New System.Drawing.Size(807, 330)
        Me.pnlGridLetters.TabIndex = 78
        '
        'tjlnLettersGridRight
        '
        Me.tjlnLettersGridRight.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tjlnLettersGridRight.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tjlnLettersGridRight.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnLettersGridRight.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnLettersGridRight.FlatLineSize = 1
        Me.tjlnLettersGridRight.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnLettersGridRight.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.TJLineStylesEnum_Vertical_Right
        Me.tjlnLettersGridRight.Location = New System.Drawing.Point(261, 5)
        Me.tjlnLettersGridRight.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tjlnLettersGridRight.Name = "tjlnLettersGridRight"
        Me.tjlnLettersGridRight.Size = New System.Drawing.Size(1, 400)
        Me.tjlnLettersGridRight.TabIndex = 111
        '
        'tjlnLettersGridTop
        '
        Me.tjlnLettersGridTop.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tjlnLettersGridTop.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tjlnLettersGridTop.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnLettersGridTop.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnLettersGridTop.FlatLineSize = 1
        Me.tjlnLettersGridTop.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnLettersGridTop.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.TJLineStylesEnum_Horizontal_HighLight
        Me.tjlnLettersGridTop.Location = New System.Drawing.Point(0, 0)
        Me.tjlnLettersGridTop.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tjlnLettersGridTop.Name = "tjlnLettersGridTop"
        Me.tjlnLettersGridTop.Size = New System.Drawing.Size(423, 1)
        Me.tjlnLettersGridTop.TabIndex = 110
        '
        'fgLetters
        '
        Me.fgLetters.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgLetters.AllowEditing = False
        Me.fgLetters.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.FixedOnly
        Me.fgLetters.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fgLetters.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.fgLetters.ColumnInfo = "2,0,1,0,0,120,Columns:"
        Me.fgLetters.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.fgLetters.Location = New System.Drawing.Point(0, 1)
        Me.fgLetters.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.fgLetters.Name = "fgLetters"
        Me.fgLetters.Rows.Count = 3
        Me.fgLetters.Rows.DefaultSize = 24
        Me.fgLetters.Rows.Fixed = 2
        Me.fgLetters.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgLetters.Size = New System.Drawing.Size(255, 262)
        Me.fgLetters.StyleInfo = resources.GetString("fgLetters.StyleInfo")
        Me.fgLetters.TabIndex = 0
        '
        'pnlGridButtons3
        '
        Me.pnlGridButtons3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlGridButtons3.Controls.Add(Me.btnPreviewTemplate)
        Me.pnlGridButtons3.Controls.Add(Me.btnUseThisTemplate)
        Me.pnlGridButtons3.Location = New System.Drawing.Point(700, 0)
        Me.pnlGridButtons3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.pnlGridButtons3.Name = "pnlGridButtons3"
        Me.pnlGridButtons3.Size = New System.Drawing.Size(107, 326)
        Me.pnlGridButtons3.TabIndex = 106
        '
        'btnPreviewTemplate
        '
        Me.btnPreviewTemplate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPreviewTemplate.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnPreviewTemplate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPreviewTemplate.Location = New System.Drawing.Point(7, 77)
        Me.btnPreviewTemplate.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnPreviewTemplate.Name = "btnPreviewTemplate"
        Me.btnPreviewTemplate.Size = New System.Drawing.Size(90, 25)
        Me.btnPreviewTemplate.TabIndex = 86
        Me.btnPreviewTemplate.Text = "Preview"
        Me.btnPreviewTemplate.UseVisualStyleBackColor = True
        '
        'btnUseThisTemplate
        '
        Me.btnUseThisTemplate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUseThisTemplate.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnUseThisTemplate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUseThisTemplate.Location = New System.Drawing.Point(7, 4)
        Me.btnUseThisTemplate.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnUseThisTemplate.Name = "btnUseThisTemplate"
        Me.btnUseThisTemplate.Size = New System.Drawing.Size(90, 65)
        Me.btnUseThisTemplate.TabIndex = 1
        Me.btnUseThisTemplate.Text = "Use this template"
        Me.btnUseThisTemplate.UseVisualStyleBackColor = True
        '
        'pnlSelectedAccounts
        '
        Me.pnlSelectedAccounts.Controls.Add(Me.tjlnFilterAccountGridBase)
        Me.pnlSelectedAccounts.Controls.Add(Me.tjlnFilterAccountGridLeft)
        Me.pnlSelectedAccounts.Controls.Add(Me.tjlnFilterAccountGridRight)
        Me.pnlSelectedAccounts.Controls.Add(Me.tjlnFilterAccountGrid)
        Me.pnlSelectedAccounts.Controls.Add(Me.btnRemoveAccount)
        Me.pnlSelectedAccounts.Controls.Add(Me.fgSelectedAccounts)
        Me.pnlSelectedAccounts.Controls.Add(Me.txtAccount)
        Me.pnlSelectedAccounts.Controls.Add(Me.btnAddAccount)
        Me.pnlSelectedAccounts.Controls.Add(Me.btnZENVIVIASearch)
        Me.pnlSelectedAccounts.Location = New System.Drawing.Point(417, 295)
        Me.pnlSelectedAccounts.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.pnlSelectedAccounts.Name = "pnlSelectedAccounts"
        Me.pnlSelectedAccounts.Size = New System.Drawing.Size(288, 133)
        Me.pnlSelectedAccounts.TabIndex = 83
        '
        'tjlnFilterAccountGridBase
        '
        Me.tjlnFilterAccountGridBase.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tjlnFilterAccountGridBase.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tjlnFilterAccountGridBase.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnFilterAccountGridBase.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnFilterAccountGridBase.FlatLineSize = 1
        Me.tjlnFilterAccountGridBase.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnFilterAccountGridBase.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.TJLineStylesEnum_Horizontal_HighLight
        Me.tjlnFilterAccountGridBase.Location = New System.Drawing.Point(6, 125)
        Me.tjlnFilterAccountGridBase.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tjlnFilterAccountGridBase.Name = "tjlnFilterAccountGridBase"
        Me.tjlnFilterAccountGridBase.Size = New System.Drawing.Size(250, 0)
        Me.tjlnFilterAccountGridBase.TabIndex = 117
        '
        'tjlnFilterAccountGridLeft
        '
        Me.tjlnFilterAccountGridLeft.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tjlnFilterAccountGridLeft.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tjlnFilterAccountGridLeft.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnFilterAccountGridLeft.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnFilterAccountGridLeft.FlatLineSize = 1
        Me.tjlnFilterAccountGridLeft.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnFilterAccountGridLeft.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.TJLineStylesEnum_Vertical_Right
        Me.tjlnFilterAccountGridLeft.Location = New System.Drawing.Point(2, 36)
        Me.tjlnFilterAccountGridLeft.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tjlnFilterAccountGridLeft.Name = "tjlnFilterAccountGridLeft"
        Me.tjlnFilterAccountGridLeft.Size = New System.Drawing.Size(1, 85)
        Me.tjlnFilterAccountGridLeft.TabIndex = 116
        '
        'tjlnFilterAccountGridRight
        '
        Me.tjlnFilterAccountGridRight.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tjlnFilterAccountGridRight.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tjlnFilterAccountGridRight.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnFilterAccountGridRight.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnFilterAccountGridRight.FlatLineSize = 1
        Me.tjlnFilterAccountGridRight.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnFilterAccountGridRight.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.TJLineStylesEnum_Vertical_Right
        Me.tjlnFilterAccountGridRight.Location = New System.Drawing.Point(269, 35)
        Me.tjlnFilterAccountGridRight.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tjlnFilterAccountGridRight.Name = "tjlnFilterAccountGridRight"
        Me.tjlnFilterAccountGridRight.Size = New System.Drawing.Size(1, 85)
        Me.tjlnFilterAccountGridRight.TabIndex = 115
        '
        'tjlnFilterAccountGrid
        '
        Me.tjlnFilterAccountGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tjlnFilterAccountGrid.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tjlnFilterAccountGrid.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnFilterAccountGrid.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnFilterAccountGrid.FlatLineSize = 1
        Me.tjlnFilterAccountGrid.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnFilterAccountGrid.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.TJLineStylesEnum_Horizontal_HighLight
        Me.tjlnFilterAccountGrid.Location = New System.Drawing.Point(0, 35)
        Me.tjlnFilterAccountGrid.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tjlnFilterAccountGrid.Name = "tjlnFilterAccountGrid"
        Me.tjlnFilterAccountGrid.Size = New System.Drawing.Size(250, 1)
        Me.tjlnFilterAccountGrid.TabIndex = 114
        '
        'btnRemoveAccount
        '
        Me.btnRemoveAccount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRemoveAccount.Location = New System.Drawing.Point(175, 56)
        Me.btnRemoveAccount.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnRemoveAccount.Name = "btnRemoveAccount"
        Me.btnRemoveAccount.Size = New System.Drawing.Size(120, 25)
        Me.btnRemoveAccount.TabIndex = 12
        Me.btnRemoveAccount.Text = "Remove Account"
        Me.btnRemoveAccount.UseVisualStyleBackColor = True
        '
        'fgSelectedAccounts
        '
        Me.fgSelectedAccounts.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgSelectedAccounts.AllowEditing = False
        Me.fgSelectedAccounts.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.fgSelectedAccounts.ColumnInfo = "2,0,0,0,0,120,Columns:0{Width:72;}" & Global.Microsoft.VisualBasic.ChrW(9) & "1{Width:169;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.fgSelectedAccounts.ExtendLastCol = True
        Me.fgSelectedAccounts.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.fgSelectedAccounts.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.fgSelectedAccounts.Location = New System.Drawing.Point(1, 43)
        Me.fgSelectedAccounts.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.fgSelectedAccounts.Name = "fgSelectedAccounts"
        Me.fgSelectedAccounts.Rows.Count = 1
        Me.fgSelectedAccounts.Rows.DefaultSize = 24
        Me.fgSelectedAccounts.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        Me.fgSelectedAccounts.Size = New System.Drawing.Size(285, 68)
        Me.fgSelectedAccounts.StyleInfo = resources.GetString("fgSelectedAccounts.StyleInfo")
        Me.fgSelectedAccounts.TabIndex = 11
        '
        'txtAccount
        '
        Me.txtAccount.Location = New System.Drawing.Point(0, 8)
        Me.txtAccount.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAccount.Name = "txtAccount"
        Me.txtAccount.Size = New System.Drawing.Size(72, 25)
        Me.txtAccount.TabIndex = 8
        '
        'btnAddAccount
        '
        Me.btnAddAccount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAddAccount.Location = New System.Drawing.Point(83, 5)
        Me.btnAddAccount.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnAddAccount.Name = "btnAddAccount"
        Me.btnAddAccount.Size = New System.Drawing.Size(120, 25)
        Me.btnAddAccount.TabIndex = 9
        Me.btnAddAccount.Text = "Add Account"
        Me.btnAddAccount.UseVisualStyleBackColor = True
        '
        'btnZENVIVIASearch
        '
        Me.btnZENVIVIASearch.Image = CType(resources.GetObject("btnZENVIVIASearch.Image"), System.Drawing.Image)
        Me.btnZENVIVIASearch.Location = New System.Drawing.Point(209, 5)
        Me.btnZENVIVIASearch.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnZENVIVIASearch.Name = "btnZENVIVIASearch"
        Me.btnZENVIVIASearch.Size = New System.Drawing.Size(23, 25)
        Me.btnZENVIVIASearch.TabIndex = 10
        Me.btnZENVIVIASearch.UseVisualStyleBackColor = True
        '
        'lblSelectItems
        '
        Me.lblSelectItems.AutoSize = True
        Me.lblSelectItems.Location = New System.Drawing.Point(417, 35)
        Me.lblSelectItems.Name = "lblSelectItems"
        Me.lblSelectItems.Size = New System.Drawing.Size(139, 17)
        Me.lblSelectItems.TabIndex = 80
        Me.lblSelectItems.Text = "Select items which are:"
        '
        'rbtnSearchNow
        '
        Me.rbtnSearchNow.AutoSize = True
        Me.rbtnSearchNow.Location = New System.Drawing.Point(8, 59)
        Me.rbtnSearchNow.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.rbtnSearchNow.Name = "rbtnSearchNow"
        Me.rbtnSearchNow.Size = New System.Drawing.Size(185, 21)
        Me.rbtnSearchNow.TabIndex = 0
        Me.rbtnSearchNow.Text = "Select accounts which have:"
        Me.rbtnSearchNow.UseVisualStyleBackColor = True
        '
        'rbtnZENVIVIASearch
        '
        Me.rbtnZENVIVIASearch.AutoSize = True
        Me.rbtnZENVIVIASearch.Location = New System.Drawing.Point(8, 33)
        Me.rbtnZENVIVIASearch.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.rbtnZENVIVIASearch.Name = "rbtnZENVIVIASearch"
        Me.rbtnZENVIVIASearch.Size = New System.Drawing.Size(177, 21)
        Me.rbtnZENVIVIASearch.TabIndex = 7
        Me.rbtnZENVIVIASearch.Text = "Select individual accounts:"
        Me.rbtnZENVIVIASearch.UseVisualStyleBackColor = True
        '
        'pnlSearch2
        '
        Me.pnlSearch2.Controls.Add(Me.c1cboOverdueDays)
        Me.pnlSearch2.Controls.Add(Me.c1cboReminderDays)
        Me.pnlSearch2.Controls.Add(Me.c1cboPreviousReminderNo)
        Me.pnlSearch2.Controls.Add(Me.c1deAdditionalDate)
        Me.pnlSearch2.Controls.Add(Me.lblReminderDays)
        Me.pnlSearch2.Controls.Add(Me.lblAdditionalDate)
        Me.pnlSearch2.Controls.Add(Me.lblPrevReminder)
        Me.pnlSearch2.Controls.Add(Me.lblOverdueDays)
        Me.pnlSearch2.Controls.Add(Me.c1deUptoDate)
        Me.pnlSearch2.Controls.Add(Me.c1deFromDate)
        Me.pnlSearch2.Controls.Add(Me.chkUptoDate)
        Me.pnlSearch2.Controls.Add(Me.chkFromDate)
        Me.pnlSearch2.Location = New System.Drawing.Point(420, 57)
        Me.pnlSearch2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.pnlSearch2.Name = "pnlSearch2"
        Me.pnlSearch2.Size = New System.Drawing.Size(284, 225)
        Me.pnlSearch2.TabIndex = 9
        '
        'c1cboOverdueDays
        '
        Me.c1cboOverdueDays.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.c1cboOverdueDays.Caption = "Selector-B"
        Me.c1cboOverdueDays.CaptionHeight = 17
        Me.c1cboOverdueDays.CaptionVisible = False
        Me.c1cboOverdueDays.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.c1cboOverdueDays.ColumnCaptionHeight = 17
        Me.c1cboOverdueDays.ColumnFooterHeight = 17
        Me.c1cboOverdueDays.ColumnHeaders = False
        Me.c1cboOverdueDays.ComboStyle = C1.Win.C1List.ComboStyleEnum.DropdownList
        Me.c1cboOverdueDays.ContentHeight = 15
        Me.c1cboOverdueDays.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.c1cboOverdueDays.DropdownPosition = CType(3, C1.Win.C1List.DropdownPositionEnum)
        Me.c1cboOverdueDays.DropDownWidth = 200
        Me.c1cboOverdueDays.EditorBackColor = System.Drawing.SystemColors.Window
        Me.c1cboOverdueDays.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1cboOverdueDays.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.c1cboOverdueDays.EditorHeight = 15
        Me.c1cboOverdueDays.Images.Add(CType(resources.GetObject("c1cboOverdueDays.Images"), System.Drawing.Image))
        Me.c1cboOverdueDays.ItemHeight = 15
        Me.c1cboOverdueDays.Location = New System.Drawing.Point(187, 63)
        Me.c1cboOverdueDays.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1cboOverdueDays.MatchCol = CType(5, C1.Win.C1List.MatchColEnum)
        Me.c1cboOverdueDays.MatchEntryTimeout = CType(2000, Long)
        Me.c1cboOverdueDays.MaxDropDownItems = CType(10, Short)
        Me.c1cboOverdueDays.MaxLength = 32767
        Me.c1cboOverdueDays.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.c1cboOverdueDays.Name = "c1cboOverdueDays"
        Me.c1cboOverdueDays.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.c1cboOverdueDays.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1cboOverdueDays.Size = New System.Drawing.Size(93, 21)
        Me.c1cboOverdueDays.TabIndex = 87
        Me.c1cboOverdueDays.PropBag = resources.GetString("c1cboOverdueDays.PropBag")
        '
        'c1cboReminderDays
        '
        Me.c1cboReminderDays.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.c1cboReminderDays.Caption = "Selector-B"
        Me.c1cboReminderDays.CaptionHeight = 17
        Me.c1cboReminderDays.CaptionVisible = False
        Me.c1cboReminderDays.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.c1cboReminderDays.ColumnCaptionHeight = 17
        Me.c1cboReminderDays.ColumnFooterHeight = 17
        Me.c1cboReminderDays.ColumnHeaders = False
        Me.c1cboReminderDays.ComboStyle = C1.Win.C1List.ComboStyleEnum.DropdownList
        Me.c1cboReminderDays.ContentHeight = 15
        Me.c1cboReminderDays.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.c1cboReminderDays.DropdownPosition = CType(3, C1.Win.C1List.DropdownPositionEnum)
        Me.c1cboReminderDays.DropDownWidth = 200
        Me.c1cboReminderDays.EditorBackColor = System.Drawing.SystemColors.Window
        Me.c1cboReminderDays.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1cboReminderDays.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.c1cboReminderDays.EditorHeight = 15
        Me.c1cboReminderDays.Images.Add(CType(resources.GetObject("c1cboReminderDays.Images"), System.Drawing.Image))
        Me.c1cboReminderDays.ItemHeight = 15
        Me.c1cboReminderDays.Location = New System.Drawing.Point(187, 123)
        Me.c1cboReminderDays.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1cboReminderDays.MatchCol = CType(5, C1.Win.C1List.MatchColEnum)
        Me.c1cboReminderDays.MatchEntryTimeout = CType(2000, Long)
        Me.c1cboReminderDays.MaxDropDownItems = CType(10, Short)
        Me.c1cboReminderDays.MaxLength = 32767
        Me.c1cboReminderDays.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.c1cboReminderDays.Name = "c1cboReminderDays"
        Me.c1cboReminderDays.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.c1cboReminderDays.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1cboReminderDays.Size = New System.Drawing.Size(93, 21)
        Me.c1cboReminderDays.TabIndex = 86
        Me.c1cboReminderDays.PropBag = resources.GetString("c1cboReminderDays.PropBag")
        '
        'c1cboPreviousReminderNo
        '
        Me.c1cboPreviousReminderNo.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.c1cboPreviousReminderNo.Caption = "Selector-B"
        Me.c1cboPreviousReminderNo.CaptionHeight = 17
        Me.c1cboPreviousReminderNo.CaptionVisible = False
        Me.c1cboPreviousReminderNo.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.c1cboPreviousReminderNo.ColumnCaptionHeight = 17
        Me.c1cboPreviousReminderNo.ColumnFooterHeight = 17
        Me.c1cboPreviousReminderNo.ColumnHeaders = False
        Me.c1cboPreviousReminderNo.ComboStyle = C1.Win.C1List.ComboStyleEnum.DropdownList
        Me.c1cboPreviousReminderNo.ContentHeight = 15
        Me.c1cboPreviousReminderNo.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.c1cboPreviousReminderNo.DropdownPosition = CType(3, C1.Win.C1List.DropdownPositionEnum)
        Me.c1cboPreviousReminderNo.DropDownWidth = 200
        Me.c1cboPreviousReminderNo.EditorBackColor = System.Drawing.SystemColors.Window
        Me.c1cboPreviousReminderNo.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1cboPreviousReminderNo.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.c1cboPreviousReminderNo.EditorHeight = 15
        Me.c1cboPreviousReminderNo.Images.Add(CType(resources.GetObject("c1cboPreviousReminderNo.Images"), System.Drawing.Image))
        Me.c1cboPreviousReminderNo.ItemHeight = 15
        Me.c1cboPreviousReminderNo.Location = New System.Drawing.Point(187, 92)
        Me.c1cboPreviousReminderNo.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1cboPreviousReminderNo.MatchCol = CType(5, C1.Win.C1List.MatchColEnum)
        Me.c1cboPreviousReminderNo.MatchEntryTimeout = CType(2000, Long)
        Me.c1cboPreviousReminderNo.MaxDropDownItems = CType(10, Short)
        Me.c1cboPreviousReminderNo.MaxLength = 32767
        Me.c1cboPreviousReminderNo.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.c1cboPreviousReminderNo.Name = "c1cboPreviousReminderNo"
        Me.c1cboPreviousReminderNo.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.c1cboPreviousReminderNo.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1cboPreviousReminderNo.Size = New System.Drawing.Size(93, 21)
        Me.c1cboPreviousReminderNo.TabIndex = 85
        Me.c1cboPreviousReminderNo.PropBag = resources.GetString("c1cboPreviousReminderNo.PropBag")
        '
        'c1deAdditionalDate
        '
        Me.c1deAdditionalDate.Calendar.BackColor = System.Drawing.Color.White
        Me.c1deAdditionalDate.Calendar.DayNameLength = 3
        Me.c1deAdditionalDate.Calendar.FirstDayOfWeek = System.Windows.Forms.Day.Friday
        Me.c1deAdditionalDate.Calendar.ShowClearButton = False
        Me.c1deAdditionalDate.Calendar.ShowTodayButton = False
        Me.c1deAdditionalDate.Calendar.ShowTodayCircle = False
        Me.c1deAdditionalDate.DisplayFormat.FormatType = CType(18, C1.Win.C1Input.FormatTypeEnum)
        Me.c1deAdditionalDate.DisplayFormat.Inherit = CType(220, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.c1deAdditionalDate.DropDownFormAlign = CType(3, C1.Win.C1Input.DropDownFormAlignmentEnum)
        Me.c1deAdditionalDate.EditFormat.FormatType = CType(18, C1.Win.C1Input.FormatTypeEnum)
        Me.c1deAdditionalDate.EditFormat.Inherit = CType(220, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.c1deAdditionalDate.FormatType = CType(18, C1.Win.C1Input.FormatTypeEnum)
        Me.c1deAdditionalDate.Location = New System.Drawing.Point(187, 199)
        Me.c1deAdditionalDate.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1deAdditionalDate.Name = "c1deAdditionalDate"
        Me.c1deAdditionalDate.Size = New System.Drawing.Size(93, 25)
        Me.c1deAdditionalDate.TabIndex = 84
        Me.c1deAdditionalDate.Tag = Nothing
        Me.c1deAdditionalDate.VisibleButtons = CType(2, C1.Win.C1Input.DropDownControlButtonFlags)
        '
        'lblReminderDays
        '
        Me.lblReminderDays.AutoSize = True
        Me.lblReminderDays.Location = New System.Drawing.Point(0, 123)
        Me.lblReminderDays.Name = "lblReminderDays"
        Me.lblReminderDays.Size = New System.Drawing.Size(139, 17)
        Me.lblReminderDays.TabIndex = 78
        Me.lblReminderDays.Text = "Days since reminder >"
        '
        'lblAdditionalDate
        '
        Me.lblAdditionalDate.AutoSize = True
        Me.lblAdditionalDate.Location = New System.Drawing.Point(-3, 203)
        Me.lblAdditionalDate.Name = "lblAdditionalDate"
        Me.lblAdditionalDate.Size = New System.Drawing.Size(98, 17)
        Me.lblAdditionalDate.TabIndex = 83
        Me.lblAdditionalDate.Text = "Additional Date"
        '
        'lblPrevReminder
        '
        Me.lblPrevReminder.AutoSize = True
        Me.lblPrevReminder.Location = New System.Drawing.Point(0, 93)
        Me.lblPrevReminder.Name = "lblPrevReminder"
        Me.lblPrevReminder.Size = New System.Drawing.Size(142, 17)
        Me.lblPrevReminder.TabIndex = 77
        Me.lblPrevReminder.Text = "Previous Reminder No:"
        '
        'lblOverdueDays
        '
        Me.lblOverdueDays.AutoSize = True
        Me.lblOverdueDays.Location = New System.Drawing.Point(0, 63)
        Me.lblOverdueDays.Name = "lblOverdueDays"
        Me.lblOverdueDays.Size = New System.Drawing.Size(102, 17)
        Me.lblOverdueDays.TabIndex = 76
        Me.lblOverdueDays.Text = "Overdue days >"
        '
        'c1deUptoDate
        '
        Me.c1deUptoDate.Calendar.BackColor = System.Drawing.Color.White
        Me.c1deUptoDate.Calendar.DayNameLength = 3
        Me.c1deUptoDate.Calendar.FirstDayOfWeek = System.Windows.Forms.Day.Friday
        Me.c1deUptoDate.Calendar.ShowClearButton = False
        Me.c1deUptoDate.Calendar.ShowTodayButton = False
        Me.c1deUptoDate.Calendar.ShowTodayCircle = False
        Me.c1deUptoDate.DisplayFormat.FormatType = CType(18, C1.Win.C1Input.FormatTypeEnum)
        Me.c1deUptoDate.DisplayFormat.Inherit = CType(220, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.c1deUptoDate.DropDownFormAlign = CType(3, C1.Win.C1Input.DropDownFormAlignmentEnum)
        Me.c1deUptoDate.EditFormat.FormatType = CType(18, C1.Win.C1Input.FormatTypeEnum)
        Me.c1deUptoDate.EditFormat.Inherit = CType(220, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.c1deUptoDate.FormatType = CType(18, C1.Win.C1Input.FormatTypeEnum)
        Me.c1deUptoDate.Location = New System.Drawing.Point(187, 30)
        Me.c1deUptoDate.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1deUptoDate.Name = "c1deUptoDate"
        Me.c1deUptoDate.Size = New System.Drawing.Size(93, 25)
        Me.c1deUptoDate.TabIndex = 12
        Me.c1deUptoDate.Tag = Nothing
        Me.c1deUptoDate.VisibleButtons = CType(2, C1.Win.C1Input.DropDownControlButtonFlags)
        '
        'c1deFromDate
        '
        Me.c1deFromDate.Calendar.BackColor = System.Drawing.Color.White
        Me.c1deFromDate.Calendar.DayNameLength = 3
        Me.c1deFromDate.Calendar.FirstDayOfWeek = System.Windows.Forms.Day.Friday
        Me.c1deFromDate.Calendar.ShowClearButton = False
        Me.c1deFromDate.Calendar.ShowTodayButton = False
        Me.c1deFromDate.Calendar.ShowTodayCircle = False
        Me.c1deFromDate.CustomFormat = "dd/MM/yy"
        Me.c1deFromDate.DisplayFormat.FormatType = CType(18, C1.Win.C1Input.FormatTypeEnum)
        Me.c1deFromDate.DisplayFormat.Inherit = CType(216, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.c1deFromDate.DropDownFormAlign = CType(3, C1.Win.C1Input.DropDownFormAlignmentEnum)
        Me.c1deFromDate.EditFormat.FormatType = CType(18, C1.Win.C1Input.FormatTypeEnum)
        Me.c1deFromDate.EditFormat.Inherit = CType(200, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.c1deFromDate.FormatType = CType(18, C1.Win.C1Input.FormatTypeEnum)
        Me.c1deFromDate.Location = New System.Drawing.Point(187, 0)
        Me.c1deFromDate.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1deFromDate.Name = "c1deFromDate"
        Me.c1deFromDate.Size = New System.Drawing.Size(93, 25)
        Me.c1deFromDate.TabIndex = 10
        Me.c1deFromDate.Tag = Nothing
        Me.c1deFromDate.VisibleButtons = CType(2, C1.Win.C1Input.DropDownControlButtonFlags)
        '
        'chkUptoDate
        '
        Me.chkUptoDate.AutoSize = True
        Me.chkUptoDate.Location = New System.Drawing.Point(2, 31)
        Me.chkUptoDate.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chkUptoDate.Name = "chkUptoDate"
        Me.chkUptoDate.Size = New System.Drawing.Size(142, 21)
        Me.chkUptoDate.TabIndex = 11
        Me.chkUptoDate.Text = "Up to Voucher Date"
        Me.chkUptoDate.UseVisualStyleBackColor = True
        '
        'chkFromDate
        '
        Me.chkFromDate.AutoSize = True
        Me.chkFromDate.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkFromDate.Location = New System.Drawing.Point(2, 1)
        Me.chkFromDate.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chkFromDate.Name = "chkFromDate"
        Me.chkFromDate.Size = New System.Drawing.Size(139, 21)
        Me.chkFromDate.TabIndex = 9
        Me.chkFromDate.Text = "From Voucher Date"
        Me.chkFromDate.UseVisualStyleBackColor = True
        '
        'pnlSearchAccountFilters
        '
        Me.pnlSearchAccountFilters.Controls.Add(Me.c1cboSelectorB4)
        Me.pnlSearchAccountFilters.Controls.Add(Me.c1cboSelectorA4)
        Me.pnlSearchAccountFilters.Controls.Add(Me.c1cboAdminCode4)
        Me.pnlSearchAccountFilters.Controls.Add(Me.c1cboSelectorB3)
        Me.pnlSearchAccountFilters.Controls.Add(Me.c1cboSelectorA3)
        Me.pnlSearchAccountFilters.Controls.Add(Me.c1cboAdminCode3)
        Me.pnlSearchAccountFilters.Controls.Add(Me.c1cboReporting3)
        Me.pnlSearchAccountFilters.Controls.Add(Me.c1cboSelectorB2)
        Me.pnlSearchAccountFilters.Controls.Add(Me.c1cboSelectorA2)
        Me.pnlSearchAccountFilters.Controls.Add(Me.c1cboAdminCode2)
        Me.pnlSearchAccountFilters.Controls.Add(Me.c1cboReporting2)
        Me.pnlSearchAccountFilters.Controls.Add(Me.c1cboSelectorB1)
        Me.pnlSearchAccountFilters.Controls.Add(Me.c1cboSelectorA1)
        Me.pnlSearchAccountFilters.Controls.Add(Me.c1cboAdminCode1)
        Me.pnlSearchAccountFilters.Controls.Add(Me.c1cboReporting1)
        Me.pnlSearchAccountFilters.Controls.Add(Me.c1cboCreditType4)
        Me.pnlSearchAccountFilters.Controls.Add(Me.c1cboCreditType3)
        Me.pnlSearchAccountFilters.Controls.Add(Me.c1cboCreditType2)
        Me.pnlSearchAccountFilters.Controls.Add(Me.c1cboCreditType1)
        Me.pnlSearchAccountFilters.Controls.Add(Me.c1cboLedger4)
        Me.pnlSearchAccountFilters.Controls.Add(Me.c1cboLedger3)
        Me.pnlSearchAccountFilters.Controls.Add(Me.c1cboLedger2)
        Me.pnlSearchAccountFilters.Controls.Add(Me.c1cboLedger1)
        Me.pnlSearchAccountFilters.Controls.Add(Me.c1cboLanguage4)
        Me.pnlSearchAccountFilters.Controls.Add(Me.c1cboLanguage3)
        Me.pnlSearchAccountFilters.Controls.Add(Me.c1cboLanguage2)
        Me.pnlSearchAccountFilters.Controls.Add(Me.c1cboLanguage1)
        Me.pnlSearchAccountFilters.Controls.Add(Me.c1cboLanguage)
        Me.pnlSearchAccountFilters.Controls.Add(Me.c1cboLedger)
        Me.pnlSearchAccountFilters.Controls.Add(Me.lblLedger)
        Me.pnlSearchAccountFilters.Controls.Add(Me.c1cboSelectorB)
        Me.pnlSearchAccountFilters.Controls.Add(Me.c1cboSelectorA)
        Me.pnlSearchAccountFilters.Controls.Add(Me.c1cboAdminCode)
        Me.pnlSearchAccountFilters.Controls.Add(Me.c1cboReporting)
        Me.pnlSearchAccountFilters.Controls.Add(Me.lblLanguage)
        Me.pnlSearchAccountFilters.Controls.Add(Me.c1cboCreditType)
        Me.pnlSearchAccountFilters.Controls.Add(Me.lblReportingCode)
        Me.pnlSearchAccountFilters.Controls.Add(Me.lblSelectorA)
        Me.pnlSearchAccountFilters.Controls.Add(Me.lblCreditType)
        Me.pnlSearchAccountFilters.Controls.Add(Me.lblAdminCode)
        Me.pnlSearchAccountFilters.Controls.Add(Me.lblSelectorB)
        Me.pnlSearchAccountFilters.Location = New System.Drawing.Point(5, 82)
        Me.pnlSearchAccountFilters.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.pnlSearchAccountFilters.Name = "pnlSearchAccountFilters"
        Me.pnlSearchAccountFilters.Size = New System.Drawing.Size(404, 203)
        Me.pnlSearchAccountFilters.TabIndex = 0
        '
        'c1cboSelectorB4
        '
        Me.c1cboSelectorB4.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.c1cboSelectorB4.Caption = "Selector-B"
        Me.c1cboSelectorB4.CaptionHeight = 17
        Me.c1cboSelectorB4.CaptionVisible = False
        Me.c1cboSelectorB4.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.c1cboSelectorB4.ColumnCaptionHeight = 17
        Me.c1cboSelectorB4.ColumnFooterHeight = 17
        Me.c1cboSelectorB4.ColumnHeaders = False
        Me.c1cboSelectorB4.ComboStyle = C1.Win.C1List.ComboStyleEnum.DropdownList
        Me.c1cboSelectorB4.ContentHeight = 15
        Me.c1cboSelectorB4.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.c1cboSelectorB4.DropdownPosition = CType(3, C1.Win.C1List.DropdownPositionEnum)
        Me.c1cboSelectorB4.DropDownWidth = 200
        Me.c1cboSelectorB4.EditorBackColor = System.Drawing.SystemColors.Window
        Me.c1cboSelectorB4.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1cboSelectorB4.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.c1cboSelectorB4.EditorHeight = 15
        Me.c1cboSelectorB4.Images.Add(CType(resources.GetObject("c1cboSelectorB4.Images"), System.Drawing.Image))
        Me.c1cboSelectorB4.ItemHeight = 15
        Me.c1cboSelectorB4.Location = New System.Drawing.Point(354, 150)
        Me.c1cboSelectorB4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1cboSelectorB4.MatchCol = CType(5, C1.Win.C1List.MatchColEnum)
        Me.c1cboSelectorB4.MatchEntryTimeout = CType(2000, Long)
        Me.c1cboSelectorB4.MaxDropDownItems = CType(10, Short)
        Me.c1cboSelectorB4.MaxLength = 32767
        Me.c1cboSelectorB4.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.c1cboSelectorB4.Name = "c1cboSelectorB4"
        Me.c1cboSelectorB4.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.c1cboSelectorB4.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1cboSelectorB4.Size = New System.Drawing.Size(52, 21)
        Me.c1cboSelectorB4.TabIndex = 81
        Me.c1cboSelectorB4.PropBag = resources.GetString("c1cboSelectorB4.PropBag")
        '
        'c1cboSelectorA4
        '
        Me.c1cboSelectorA4.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.c1cboSelectorA4.Caption = "Selector-B"
        Me.c1cboSelectorA4.CaptionHeight = 17
        Me.c1cboSelectorA4.CaptionVisible = False
        Me.c1cboSelectorA4.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.c1cboSelectorA4.ColumnCaptionHeight = 17
        Me.c1cboSelectorA4.ColumnFooterHeight = 17
        Me.c1cboSelectorA4.ColumnHeaders = False
        Me.c1cboSelectorA4.ComboStyle = C1.Win.C1List.ComboStyleEnum.DropdownList
        Me.c1cboSelectorA4.ContentHeight = 15
        Me.c1cboSelectorA4.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.c1cboSelectorA4.DropdownPosition = CType(3, C1.Win.C1List.DropdownPositionEnum)
        Me.c1cboSelectorA4.DropDownWidth = 200
        Me.c1cboSelectorA4.EditorBackColor = System.Drawing.SystemColors.Window
        Me.c1cboSelectorA4.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1cboSelectorA4.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.c1cboSelectorA4.EditorHeight = 15
        Me.c1cboSelectorA4.Images.Add(CType(resources.GetObject("c1cboSelectorA4.Images"), System.Drawing.Image))
        Me.c1cboSelectorA4.ItemHeight = 15
        Me.c1cboSelectorA4.Location = New System.Drawing.Point(354, 120)
        Me.c1cboSelectorA4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1cboSelectorA4.MatchCol = CType(5, C1.Win.C1List.MatchColEnum)
        Me.c1cboSelectorA4.MatchEntryTimeout = CType(2000, Long)
        Me.c1cboSelectorA4.MaxDropDownItems = CType(10, Short)
        Me.c1cboSelectorA4.MaxLength = 32767
        Me.c1cboSelectorA4.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.c1cboSelectorA4.Name = "c1cboSelectorA4"
        Me.c1cboSelectorA4.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.c1cboSelectorA4.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1cboSelectorA4.Size = New System.Drawing.Size(52, 21)
        Me.c1cboSelectorA4.TabIndex = 81
        Me.c1cboSelectorA4.PropBag = resources.GetString("c1cboSelectorA4.PropBag")
        '
        'c1cboAdminCode4
        '
        Me.c1cboAdminCode4.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.c1cboAdminCode4.Caption = "Selector-B"
        Me.c1cboAdminCode4.CaptionHeight = 17
        Me.c1cboAdminCode4.CaptionVisible = False
        Me.c1cboAdminCode4.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.c1cboAdminCode4.ColumnCaptionHeight = 17
        Me.c1cboAdminCode4.ColumnFooterHeight = 17
        Me.c1cboAdminCode4.ColumnHeaders = False
        Me.c1cboAdminCode4.ComboStyle = C1.Win.C1List.ComboStyleEnum.DropdownList
        Me.c1cboAdminCode4.ContentHeight = 15
        Me.c1cboAdminCode4.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.c1cboAdminCode4.DropdownPosition = CType(3, C1.Win.C1List.DropdownPositionEnum)
        Me.c1cboAdminCode4.DropDownWidth = 200
        Me.c1cboAdminCode4.EditorBackColor = System.Drawing.SystemColors.Window
        Me.c1cboAdminCode4.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1cboAdminCode4.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.c1cboAdminCode4.EditorHeight = 15
        Me.c1cboAdminCode4.Images.Add(CType(resources.GetObject("c1cboAdminCode4.Images"), System.Drawing.Image))
        Me.c1cboAdminCode4.ItemHeight = 15
        Me.c1cboAdminCode4.Location = New System.Drawing.Point(354, 90)
        Me.c1cboAdminCode4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1cboAdminCode4.MatchCol = CType(5, C1.Win.C1List.MatchColEnum)
        Me.c1cboAdminCode4.MatchEntryTimeout = CType(2000, Long)
        Me.c1cboAdminCode4.MaxDropDownItems = CType(10, Short)
        Me.c1cboAdminCode4.MaxLength = 32767
        Me.c1cboAdminCode4.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.c1cboAdminCode4.Name = "c1cboAdminCode4"
        Me.c1cboAdminCode4.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.c1cboAdminCode4.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1cboAdminCode4.Size = New System.Drawing.Size(52, 21)
        Me.c1cboAdminCode4.TabIndex = 81
        Me.c1cboAdminCode4.PropBag = resources.GetString("c1cboAdminCode4.PropBag")
        '
        'c1cboSelectorB3
        '
        Me.c1cboSelectorB3.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.c1cboSelectorB3.Caption = "Selector-B"
        Me.c1cboSelectorB3.CaptionHeight = 17
        Me.c1cboSelectorB3.CaptionVisible = False
        Me.c1cboSelectorB3.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.c1cboSelectorB3.ColumnCaptionHeight = 17
        Me.c1cboSelectorB3.ColumnFooterHeight = 17
        Me.c1cboSelectorB3.ColumnHeaders = False
        Me.c1cboSelectorB3.ComboStyle = C1.Win.C1List.ComboStyleEnum.DropdownList
        Me.c1cboSelectorB3.ContentHeight = 15
        Me.c1cboSelectorB3.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.c1cboSelectorB3.DropdownPosition = CType(3, C1.Win.C1List.DropdownPositionEnum)
        Me.c1cboSelectorB3.DropDownWidth = 200
        Me.c1cboSelectorB3.EditorBackColor = System.Drawing.SystemColors.Window
        Me.c1cboSelectorB3.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1cboSelectorB3.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.c1cboSelectorB3.EditorHeight = 15
        Me.c1cboSelectorB3.Images.Add(CType(resources.GetObject("c1cboSelectorB3.Images"), System.Drawing.Image))
        Me.c1cboSelectorB3.ItemHeight = 15
        Me.c1cboSelectorB3.Location = New System.Drawing.Point(298, 150)
        Me.c1cboSelectorB3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1cboSelectorB3.MatchCol = CType(5, C1.Win.C1List.MatchColEnum)
        Me.c1cboSelectorB3.MatchEntryTimeout = CType(2000, Long)
        Me.c1cboSelectorB3.MaxDropDownItems = CType(10, Short)
        Me.c1cboSelectorB3.MaxLength = 32767
        Me.c1cboSelectorB3.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.c1cboSelectorB3.Name = "c1cboSelectorB3"
        Me.c1cboSelectorB3.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.c1cboSelectorB3.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1cboSelectorB3.Size = New System.Drawing.Size(52, 21)
        Me.c1cboSelectorB3.TabIndex = 80
        Me.c1cboSelectorB3.PropBag = resources.GetString("c1cboSelectorB3.PropBag")
        '
        'c1cboSelectorA3
        '
        Me.c1cboSelectorA3.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.c1cboSelectorA3.Caption = "Selector-B"
        Me.c1cboSelectorA3.CaptionHeight = 17
        Me.c1cboSelectorA3.CaptionVisible = False
        Me.c1cboSelectorA3.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.c1cboSelectorA3.ColumnCaptionHeight = 17
        Me.c1cboSelectorA3.ColumnFooterHeight = 17
        Me.c1cboSelectorA3.ColumnHeaders = False
        Me.c1cboSelectorA3.ComboStyle = C1.Win.C1List.ComboStyleEnum.DropdownList
        Me.c1cboSelectorA3.ContentHeight = 15
        Me.c1cboSelectorA3.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.c1cboSelectorA3.DropdownPosition = CType(3, C1.Win.C1List.DropdownPositionEnum)
        Me.c1cboSelectorA3.DropDownWidth = 200
        Me.c1cboSelectorA3.EditorBackColor = System.Drawing.SystemColors.Window
        Me.c1cboSelectorA3.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1cboSelectorA3.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.c1cboSelectorA3.EditorHeight = 15
        Me.c1cboSelectorA3.Images.Add(CType(resources.GetObject("c1cboSelectorA3.Images"), System.Drawing.Image))
        Me.c1cboSelectorA3.ItemHeight = 15
        Me.c1cboSelectorA3.Location = New System.Drawing.Point(298, 120)
        Me.c1cboSelectorA3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1cboSelectorA3.MatchCol = CType(5, C1.Win.C1List.MatchColEnum)
        Me.c1cboSelectorA3.MatchEntryTimeout = CType(2000, Long)
        Me.c1cboSelectorA3.MaxDropDownItems = CType(10, Short)
        Me.c1cboSelectorA3.MaxLength = 32767
        Me.c1cboSelectorA3.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.c1cboSelectorA3.Name = "c1cboSelectorA3"
        Me.c1cboSelectorA3.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.c1cboSelectorA3.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1cboSelectorA3.Size = New System.Drawing.Size(52, 21)
        Me.c1cboSelectorA3.TabIndex = 80
        Me.c1cboSelectorA3.PropBag = resources.GetString("c1cboSelectorA3.PropBag")
        '
        'c1cboAdminCode3
        '
        Me.c1cboAdminCode3.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.c1cboAdminCode3.Caption = "Selector-B"
        Me.c1cboAdminCode3.CaptionHeight = 17
        Me.c1cboAdminCode3.CaptionVisible = False
        Me.c1cboAdminCode3.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.c1cboAdminCode3.ColumnCaptionHeight = 17
        Me.c1cboAdminCode3.ColumnFooterHeight = 17
        Me.c1cboAdminCode3.ColumnHeaders = False
        Me.c1cboAdminCode3.ComboStyle = C1.Win.C1List.ComboStyleEnum.DropdownList
        Me.c1cboAdminCode3.ContentHeight = 15
        Me.c1cboAdminCode3.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.c1cboAdminCode3.DropdownPosition = CType(3, C1.Win.C1List.DropdownPositionEnum)
        Me.c1cboAdminCode3.DropDownWidth = 200
        Me.c1cboAdminCode3.EditorBackColor = System.Drawing.SystemColors.Window
        Me.c1cboAdminCode3.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1cboAdminCode3.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.c1cboAdminCode3.EditorHeight = 15
        Me.c1cboAdminCode3.Images.Add(CType(resources.GetObject("c1cboAdminCode3.Images"), System.Drawing.Image))
        Me.c1cboAdminCode3.ItemHeight = 15
        Me.c1cboAdminCode3.Location = New System.Drawing.Point(298, 90)
        Me.c1cboAdminCode3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1cboAdminCode3.MatchCol = CType(5, C1.Win.C1List.MatchColEnum)
        Me.c1cboAdminCode3.MatchEntryTimeout = CType(2000, Long)
        Me.c1cboAdminCode3.MaxDropDownItems = CType(10, Short)
        Me.c1cboAdminCode3.MaxLength = 32767
        Me.c1cboAdminCode3.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.c1cboAdminCode3.Name = "c1cboAdminCode3"
        Me.c1cboAdminCode3.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.c1cboAdminCode3.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1cboAdminCode3.Size = New System.Drawing.Size(52, 21)
        Me.c1cboAdminCode3.TabIndex = 80
        Me.c1cboAdminCode3.PropBag = resources.GetString("c1cboAdminCode3.PropBag")
        '
        'c1cboReporting3
        '
        Me.c1cboReporting3.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.c1cboReporting3.Caption = "Selector-B"
        Me.c1cboReporting3.CaptionHeight = 17
        Me.c1cboReporting3.CaptionVisible = False
        Me.c1cboReporting3.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.c1cboReporting3.ColumnCaptionHeight = 17
        Me.c1cboReporting3.ColumnFooterHeight = 17
        Me.c1cboReporting3.ColumnHeaders = False
        Me.c1cboReporting3.ComboStyle = C1.Win.C1List.ComboStyleEnum.DropdownList
        Me.c1cboReporting3.ContentHeight = 15
        Me.c1cboReporting3.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.c1cboReporting3.DropdownPosition = CType(3, C1.Win.C1List.DropdownPositionEnum)
        Me.c1cboReporting3.DropDownWidth = 200
        Me.c1cboReporting3.EditorBackColor = System.Drawing.SystemColors.Window
        Me.c1cboReporting3.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1cboReporting3.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.c1cboReporting3.EditorHeight = 15
        Me.c1cboReporting3.Images.Add(CType(resources.GetObject("c1cboReporting3.Images"), System.Drawing.Image))
        Me.c1cboReporting3.ItemHeight = 15
        Me.c1cboReporting3.Location = New System.Drawing.Point(318, 60)
        Me.c1cboReporting3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1cboReporting3.MatchCol = CType(5, C1.Win.C1List.MatchColEnum)
        Me.c1cboReporting3.MatchEntryTimeout = CType(2000, Long)
        Me.c1cboReporting3.MaxDropDownItems = CType(10, Short)
        Me.c1cboReporting3.MaxLength = 32767
        Me.c1cboReporting3.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.c1cboReporting3.Name = "c1cboReporting3"
        Me.c1cboReporting3.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.c1cboReporting3.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1cboReporting3.Size = New System.Drawing.Size(62, 21)
        Me.c1cboReporting3.TabIndex = 80
        Me.c1cboReporting3.PropBag = resources.GetString("c1cboReporting3.PropBag")
        '
        'c1cboSelectorB2
        '
        Me.c1cboSelectorB2.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.c1cboSelectorB2.Caption = "Selector-B"
        Me.c1cboSelectorB2.CaptionHeight = 17
        Me.c1cboSelectorB2.CaptionVisible = False
        Me.c1cboSelectorB2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.c1cboSelectorB2.ColumnCaptionHeight = 17
        Me.c1cboSelectorB2.ColumnFooterHeight = 17
        Me.c1cboSelectorB2.ColumnHeaders = False
        Me.c1cboSelectorB2.ComboStyle = C1.Win.C1List.ComboStyleEnum.DropdownList
        Me.c1cboSelectorB2.ContentHeight = 15
        Me.c1cboSelectorB2.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.c1cboSelectorB2.DropdownPosition = CType(3, C1.Win.C1List.DropdownPositionEnum)
        Me.c1cboSelectorB2.DropDownWidth = 200
        Me.c1cboSelectorB2.EditorBackColor = System.Drawing.SystemColors.Window
        Me.c1cboSelectorB2.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1cboSelectorB2.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.c1cboSelectorB2.EditorHeight = 15
        Me.c1cboSelectorB2.Images.Add(CType(resources.GetObject("c1cboSelectorB2.Images"), System.Drawing.Image))
        Me.c1cboSelectorB2.ItemHeight = 15
        Me.c1cboSelectorB2.Location = New System.Drawing.Point(241, 150)
        Me.c1cboSelectorB2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1cboSelectorB2.MatchCol = CType(5, C1.Win.C1List.MatchColEnum)
        Me.c1cboSelectorB2.MatchEntryTimeout = CType(2000, Long)
        Me.c1cboSelectorB2.MaxDropDownItems = CType(10, Short)
        Me.c1cboSelectorB2.MaxLength = 32767
        Me.c1cboSelectorB2.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.c1cboSelectorB2.Name = "c1cboSelectorB2"
        Me.c1cboSelectorB2.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.c1cboSelectorB2.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1cboSelectorB2.Size = New System.Drawing.Size(52, 21)
        Me.c1cboSelectorB2.TabIndex = 79
        Me.c1cboSelectorB2.PropBag = resources.GetString("c1cboSelectorB2.PropBag")
        '
        'c1cboSelectorA2
        '
        Me.c1cboSelectorA2.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.c1cboSelectorA2.Caption = "Selector-B"
        Me.c1cboSelectorA2.CaptionHeight = 17
        Me.c1cboSelectorA2.CaptionVisible = False
        Me.c1cboSelectorA2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.c1cboSelectorA2.ColumnCaptionHeight = 17
        Me.c1cboSelectorA2.ColumnFooterHeight = 17
        Me.c1cboSelectorA2.ColumnHeaders = False
        Me.c1cboSelectorA2.ComboStyle = C1.Win.C1List.ComboStyleEnum.DropdownList
        Me.c1cboSelectorA2.ContentHeight = 15
        Me.c1cboSelectorA2.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.c1cboSelectorA2.DropdownPosition = CType(3, C1.Win.C1List.DropdownPositionEnum)
        Me.c1cboSelectorA2.DropDownWidth = 200
        Me.c1cboSelectorA2.EditorBackColor = System.Drawing.SystemColors.Window
        Me.c1cboSelectorA2.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1cboSelectorA2.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.c1cboSelectorA2.EditorHeight = 15
        Me.c1cboSelectorA2.Images.Add(CType(resources.GetObject("c1cboSelectorA2.Images"), System.Drawing.Image))
        Me.c1cboSelectorA2.ItemHeight = 15
        Me.c1cboSelectorA2.Location = New System.Drawing.Point(241, 120)
        Me.c1cboSelectorA2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1cboSelectorA2.MatchCol = CType(5, C1.Win.C1List.MatchColEnum)
        Me.c1cboSelectorA2.MatchEntryTimeout = CType(2000, Long)
        Me.c1cboSelectorA2.MaxDropDownItems = CType(10, Short)
        Me.c1cboSelectorA2.MaxLength = 32767
        Me.c1cboSelectorA2.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.c1cboSelectorA2.Name = "c1cboSelectorA2"
        Me.c1cboSelectorA2.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.c1cboSelectorA2.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1cboSelectorA2.Size = New System.Drawing.Size(52, 21)
        Me.c1cboSelectorA2.TabIndex = 79
        Me.c1cboSelectorA2.PropBag = resources.GetString("c1cboSelectorA2.PropBag")
        '
        'c1cboAdminCode2
        '
        Me.c1cboAdminCode2.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.c1cboAdminCode2.Caption = "Selector-B"
        Me.c1cboAdminCode2.CaptionHeight = 17
        Me.c1cboAdminCode2.CaptionVisible = False
        Me.c1cboAdminCode2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.c1cboAdminCode2.ColumnCaptionHeight = 17
        Me.c1cboAdminCode2.ColumnFooterHeight = 17
        Me.c1cboAdminCode2.ColumnHeaders = False
        Me.c1cboAdminCode2.ComboStyle = C1.Win.C1List.ComboStyleEnum.DropdownList
        Me.c1cboAdminCode2.ContentHeight = 15
        Me.c1cboAdminCode2.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.c1cboAdminCode2.DropdownPosition = CType(3, C1.Win.C1List.DropdownPositionEnum)
        Me.c1cboAdminCode2.DropDownWidth = 200
        Me.c1cboAdminCode2.EditorBackColor = System.Drawing.SystemColors.Window
        Me.c1cboAdminCode2.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1cboAdminCode2.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.c1cboAdminCode2.EditorHeight = 15
        Me.c1cboAdminCode2.Images.Add(CType(resources.GetObject("c1cboAdminCode2.Images"), System.Drawing.Image))
        Me.c1cboAdminCode2.ItemHeight = 15
        Me.c1cboAdminCode2.Location = New System.Drawing.Point(241, 90)
        Me.c1cboAdminCode2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1cboAdminCode2.MatchCol = CType(5, C1.Win.C1List.MatchColEnum)
        Me.c1cboAdminCode2.MatchEntryTimeout = CType(2000, Long)
        Me.c1cboAdminCode2.MaxDropDownItems = CType(10, Short)
        Me.c1cboAdminCode2.MaxLength = 32767
        Me.c1cboAdminCode2.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.c1cboAdminCode2.Name = "c1cboAdminCode2"
        Me.c1cboAdminCode2.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.c1cboAdminCode2.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1cboAdminCode2.Size = New System.Drawing.Size(52, 21)
        Me.c1cboAdminCode2.TabIndex = 79
        Me.c1cboAdminCode2.PropBag = resources.GetString("c1cboAdminCode2.PropBag")
        '
        'c1cboReporting2
        '
        Me.c1cboReporting2.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.c1cboReporting2.Caption = "Selector-B"
        Me.c1cboReporting2.CaptionHeight = 17
        Me.c1cboReporting2.CaptionVisible = False
        Me.c1cboReporting2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.c1cboReporting2.ColumnCaptionHeight = 17
        Me.c1cboReporting2.ColumnFooterHeight = 17
        Me.c1cboReporting2.ColumnHeaders = False
        Me.c1cboReporting2.ComboStyle = C1.Win.C1List.ComboStyleEnum.DropdownList
        Me.c1cboReporting2.ContentHeight = 15
        Me.c1cboReporting2.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.c1cboReporting2.DropdownPosition = CType(3, C1.Win.C1List.DropdownPositionEnum)
        Me.c1cboReporting2.DropDownWidth = 200
        Me.c1cboReporting2.EditorBackColor = System.Drawing.SystemColors.Window
        Me.c1cboReporting2.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1cboReporting2.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.c1cboReporting2.EditorHeight = 15
        Me.c1cboReporting2.Images.Add(CType(resources.GetObject("c1cboReporting2.Images"), System.Drawing.Image))
        Me.c1cboReporting2.ItemHeight = 15
        Me.c1cboReporting2.Location = New System.Drawing.Point(251, 60)
        Me.c1cboReporting2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1cboReporting2.MatchCol = CType(5, C1.Win.C1List.MatchColEnum)
        Me.c1cboReporting2.MatchEntryTimeout = CType(2000, Long)
        Me.c1cboReporting2.MaxDropDownItems = CType(10, Short)
        Me.c1cboReporting2.MaxLength = 32767
        Me.c1cboReporting2.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.c1cboReporting2.Name = "c1cboReporting2"
        Me.c1cboReporting2.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.c1cboReporting2.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1cboReporting2.Size = New System.Drawing.Size(62, 21)
        Me.c1cboReporting2.TabIndex = 79
        Me.c1cboReporting2.PropBag = resources.GetString("c1cboReporting2.PropBag")
        '
        'c1cboSelectorB1
        '
        Me.c1cboSelectorB1.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.c1cboSelectorB1.Caption = "Selector-B"
        Me.c1cboSelectorB1.CaptionHeight = 17
        Me.c1cboSelectorB1.CaptionVisible = False
        Me.c1cboSelectorB1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.c1cboSelectorB1.ColumnCaptionHeight = 17
        Me.c1cboSelectorB1.ColumnFooterHeight = 17
        Me.c1cboSelectorB1.ColumnHeaders = False
        Me.c1cboSelectorB1.ComboStyle = C1.Win.C1List.ComboStyleEnum.DropdownList
        Me.c1cboSelectorB1.ContentHeight = 15
        Me.c1cboSelectorB1.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.c1cboSelectorB1.DropdownPosition = CType(3, C1.Win.C1List.DropdownPositionEnum)
        Me.c1cboSelectorB1.DropDownWidth = 200
        Me.c1cboSelectorB1.EditorBackColor = System.Drawing.SystemColors.Window
        Me.c1cboSelectorB1.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1cboSelectorB1.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.c1cboSelectorB1.EditorHeight = 15
        Me.c1cboSelectorB1.Images.Add(CType(resources.GetObject("c1cboSelectorB1.Images"), System.Drawing.Image))
        Me.c1cboSelectorB1.ItemHeight = 15
        Me.c1cboSelectorB1.Location = New System.Drawing.Point(184, 150)
        Me.c1cboSelectorB1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1cboSelectorB1.MatchCol = CType(5, C1.Win.C1List.MatchColEnum)
        Me.c1cboSelectorB1.MatchEntryTimeout = CType(2000, Long)
        Me.c1cboSelectorB1.MaxDropDownItems = CType(10, Short)
        Me.c1cboSelectorB1.MaxLength = 32767
        Me.c1cboSelectorB1.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.c1cboSelectorB1.Name = "c1cboSelectorB1"
        Me.c1cboSelectorB1.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.c1cboSelectorB1.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1cboSelectorB1.Size = New System.Drawing.Size(52, 21)
        Me.c1cboSelectorB1.TabIndex = 78
        Me.c1cboSelectorB1.PropBag = resources.GetString("c1cboSelectorB1.PropBag")
        '
        'c1cboSelectorA1
        '
        Me.c1cboSelectorA1.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.c1cboSelectorA1.Caption = "Selector-B"
        Me.c1cboSelectorA1.CaptionHeight = 17
        Me.c1cboSelectorA1.CaptionVisible = False
        Me.c1cboSelectorA1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.c1cboSelectorA1.ColumnCaptionHeight = 17
        Me.c1cboSelectorA1.ColumnFooterHeight = 17
        Me.c1cboSelectorA1.ColumnHeaders = False
        Me.c1cboSelectorA1.ComboStyle = C1.Win.C1List.ComboStyleEnum.DropdownList
        Me.c1cboSelectorA1.ContentHeight = 15
        Me.c1cboSelectorA1.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.c1cboSelectorA1.DropdownPosition = CType(3, C1.Win.C1List.DropdownPositionEnum)
        Me.c1cboSelectorA1.DropDownWidth = 200
        Me.c1cboSelectorA1.EditorBackColor = System.Drawing.SystemColors.Window
        Me.c1cboSelectorA1.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1cboSelectorA1.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.c1cboSelectorA1.EditorHeight = 15
        Me.c1cboSelectorA1.Images.Add(CType(resources.GetObject("c1cboSelectorA1.Images"), System.Drawing.Image))
        Me.c1cboSelectorA1.ItemHeight = 15
        Me.c1cboSelectorA1.Location = New System.Drawing.Point(184, 120)
        Me.c1cboSelectorA1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1cboSelectorA1.MatchCol = CType(5, C1.Win.C1List.MatchColEnum)
        Me.c1cboSelectorA1.MatchEntryTimeout = CType(2000, Long)
        Me.c1cboSelectorA1.MaxDropDownItems = CType(10, Short)
        Me.c1cboSelectorA1.MaxLength = 32767
        Me.c1cboSelectorA1.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.c1cboSelectorA1.Name = "c1cboSelectorA1"
        Me.c1cboSelectorA1.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.c1cboSelectorA1.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1cboSelectorA1.Size = New System.Drawing.Size(52, 21)
        Me.c1cboSelectorA1.TabIndex = 78
        Me.c1cboSelectorA1.PropBag = resources.GetString("c1cboSelectorA1.PropBag")
        '
        'c1cboAdminCode1
        '
        Me.c1cboAdminCode1.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.c1cboAdminCode1.Caption = "Selector-B"
        Me.c1cboAdminCode1.CaptionHeight = 17
        Me.c1cboAdminCode1.CaptionVisible = False
        Me.c1cboAdminCode1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.c1cboAdminCode1.ColumnCaptionHeight = 17
        Me.c1cboAdminCode1.ColumnFooterHeight = 17
        Me.c1cboAdminCode1.ColumnHeaders = False
        Me.c1cboAdminCode1.ComboStyle = C1.Win.C1List.ComboStyleEnum.DropdownList
        Me.c1cboAdminCode1.ContentHeight = 15
        Me.c1cboAdminCode1.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.c1cboAdminCode1.DropdownPosition = CType(3, C1.Win.C1List.DropdownPositionEnum)
        Me.c1cboAdminCode1.DropDownWidth = 200
        Me.c1cboAdminCode1.EditorBackColor = System.Drawing.SystemColors.Window
        Me.c1cboAdminCode1.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1cboAdminCode1.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.c1cboAdminCode1.EditorHeight = 15
        Me.c1cboAdminCode1.Images.Add(CType(resources.GetObject("c1cboAdminCode1.Images"), System.Drawing.Image))
        Me.c1cboAdminCode1.ItemHeight = 15
        Me.c1cboAdminCode1.Location = New System.Drawing.Point(184, 90)
        Me.c1cboAdminCode1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1cboAdminCode1.MatchCol = CType(5, C1.Win.C1List.MatchColEnum)
        Me.c1cboAdminCode1.MatchEntryTimeout = CType(2000, Long)
        Me.c1cboAdminCode1.MaxDropDownItems = CType(10, Short)
        Me.c1cboAdminCode1.MaxLength = 32767
        Me.c1cboAdminCode1.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.c1cboAdminCode1.Name = "c1cboAdminCode1"
        Me.c1cboAdminCode1.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.c1cboAdminCode1.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1cboAdminCode1.Size = New System.Drawing.Size(52, 21)
        Me.c1cboAdminCode1.TabIndex = 78
        Me.c1cboAdminCode1.PropBag = resources.GetString("c1cboAdminCode1.PropBag")
        '
        'c1cboReporting1
        '
        Me.c1cboReporting1.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.c1cboReporting1.Caption = "Selector-B"
        Me.c1cboReporting1.CaptionHeight = 17
        Me.c1cboReporting1.CaptionVisible = False
        Me.c1cboReporting1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.c1cboReporting1.ColumnCaptionHeight = 17
        Me.c1cboReporting1.ColumnFooterHeight = 17
        Me.c1cboReporting1.ColumnHeaders = False
        Me.c1cboReporting1.ComboStyle = C1.Win.C1List.ComboStyleEnum.DropdownList
        Me.c1cboReporting1.ContentHeight = 15
        Me.c1cboReporting1.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.c1cboReporting1.DropdownPosition = CType(3, C1.Win.C1List.DropdownPositionEnum)
        Me.c1cboReporting1.DropDownWidth = 200
        Me.c1cboReporting1.EditorBackColor = System.Drawing.SystemColors.Window
        Me.c1cboReporting1.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1cboReporting1.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.c1cboReporting1.EditorHeight = 15
        Me.c1cboReporting1.Images.Add(CType(resources.GetObject("c1cboReporting1.Images"), System.Drawing.Image))
        Me.c1cboReporting1.ItemHeight = 15
        Me.c1cboReporting1.Location = New System.Drawing.Point(184, 60)
        Me.c1cboReporting1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1cboReporting1.MatchCol = CType(5, C1.Win.C1List.MatchColEnum)
        Me.c1cboReporting1.MatchEntryTimeout = CType(2000, Long)
        Me.c1cboReporting1.MaxDropDownItems = CType(10, Short)
        Me.c1cboReporting1.MaxLength = 32767
        Me.c1cboReporting1.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.c1cboReporting1.Name = "c1cboReporting1"
        Me.c1cboReporting1.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.c1cboReporting1.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1cboReporting1.Size = New System.Drawing.Size(62, 21)
        Me.c1cboReporting1.TabIndex = 78
        Me.c1cboReporting1.PropBag = resources.GetString("c1cboReporting1.PropBag")
        '
        'c1cboCreditType4
        '
        Me.c1cboCreditType4.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.c1cboCreditType4.Caption = "Selector-B"
        Me.c1cboCreditType4.CaptionHeight = 17
        Me.c1cboCreditType4.CaptionVisible = False
        Me.c1cboCreditType4.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.c1cboCreditType4.ColumnCaptionHeight = 17
        Me.c1cboCreditType4.ColumnFooterHeight = 17
        Me.c1cboCreditType4.ColumnHeaders = False
        Me.c1cboCreditType4.ComboStyle = C1.Win.C1List.ComboStyleEnum.DropdownList
        Me.c1cboCreditType4.ContentHeight = 15
        Me.c1cboCreditType4.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.c1cboCreditType4.DropdownPosition = CType(3, C1.Win.C1List.DropdownPositionEnum)
        Me.c1cboCreditType4.DropDownWidth = 200
        Me.c1cboCreditType4.EditorBackColor = System.Drawing.SystemColors.Window
        Me.c1cboCreditType4.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1cboCreditType4.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.c1cboCreditType4.EditorHeight = 15
        Me.c1cboCreditType4.Images.Add(CType(resources.GetObject("c1cboCreditType4.Images"), System.Drawing.Image))
        Me.c1cboCreditType4.ItemHeight = 15
        Me.c1cboCreditType4.Location = New System.Drawing.Point(354, 30)
        Me.c1cboCreditType4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1cboCreditType4.MatchCol = CType(5, C1.Win.C1List.MatchColEnum)
        Me.c1cboCreditType4.MatchEntryTimeout = CType(2000, Long)
        Me.c1cboCreditType4.MaxDropDownItems = CType(10, Short)
        Me.c1cboCreditType4.MaxLength = 32767
        Me.c1cboCreditType4.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.c1cboCreditType4.Name = "c1cboCreditType4"
        Me.c1cboCreditType4.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.c1cboCreditType4.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1cboCreditType4.Size = New System.Drawing.Size(52, 21)
        Me.c1cboCreditType4.TabIndex = 77
        Me.c1cboCreditType4.PropBag = resources.GetString("c1cboCreditType4.PropBag")
        '
        'c1cboCreditType3
        '
        Me.c1cboCreditType3.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.c1cboCreditType3.Caption = "Selector-B"
        Me.c1cboCreditType3.CaptionHeight = 17
        Me.c1cboCreditType3.CaptionVisible = False
        Me.c1cboCreditType3.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.c1cboCreditType3.ColumnCaptionHeight = 17
        Me.c1cboCreditType3.ColumnFooterHeight = 17
        Me.c1cboCreditType3.ColumnHeaders = False
        Me.c1cboCreditType3.ComboStyle = C1.Win.C1List.ComboStyleEnum.DropdownList
        Me.c1cboCreditType3.ContentHeight = 15
        Me.c1cboCreditType3.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.c1cboCreditType3.DropdownPosition = CType(3, C1.Win.C1List.DropdownPositionEnum)
        Me.c1cboCreditType3.DropDownWidth = 200
        Me.c1cboCreditType3.EditorBackColor = System.Drawing.SystemColors.Window
        Me.c1cboCreditType3.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1cboCreditType3.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.c1cboCreditType3.EditorHeight = 15
        Me.c1cboCreditType3.Images.Add(CType(resources.GetObject("c1cboCreditType3.Images"), System.Drawing.Image))
        Me.c1cboCreditType3.ItemHeight = 15
        Me.c1cboCreditType3.Location = New System.Drawing.Point(298, 30)
        Me.c1cboCreditType3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1cboCreditType3.MatchCol = CType(5, C1.Win.C1List.MatchColEnum)
        Me.c1cboCreditType3.MatchEntryTimeout = CType(2000, Long)
        Me.c1cboCreditType3.MaxDropDownItems = CType(10, Short)
        Me.c1cboCreditType3.MaxLength = 32767
        Me.c1cboCreditType3.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.c1cboCreditType3.Name = "c1cboCreditType3"
        Me.c1cboCreditType3.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.c1cboCreditType3.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1cboCreditType3.Size = New System.Drawing.Size(52, 21)
        Me.c1cboCreditType3.TabIndex = 76
        Me.c1cboCreditType3.PropBag = resources.GetString("c1cboCreditType3.PropBag")
        '
        'c1cboCreditType2
        '
        Me.c1cboCreditType2.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.c1cboCreditType2.Caption = "Selector-B"
        Me.c1cboCreditType2.CaptionHeight = 17
        Me.c1cboCreditType2.CaptionVisible = False
        Me.c1cboCreditType2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.c1cboCreditType2.ColumnCaptionHeight = 17
        Me.c1cboCreditType2.ColumnFooterHeight = 17
        Me.c1cboCreditType2.ColumnHeaders = False
        Me.c1cboCreditType2.ComboStyle = C1.Win.C1List.ComboStyleEnum.DropdownList
        Me.c1cboCreditType2.ContentHeight = 15
        Me.c1cboCreditType2.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.c1cboCreditType2.DropdownPosition = CType(3, C1.Win.C1List.DropdownPositionEnum)
        Me.c1cboCreditType2.DropDownWidth = 200
        Me.c1cboCreditType2.EditorBackColor = System.Drawing.SystemColors.Window
        Me.c1cboCreditType2.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1cboCreditType2.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.c1cboCreditType2.EditorHeight = 15
        Me.c1cboCreditType2.Images.Add(CType(resources.GetObject("c1cboCreditType2.Images"), System.Drawing.Image))
        Me.c1cboCreditType2.ItemHeight = 15
        Me.c1cboCreditType2.Location = New System.Drawing.Point(241, 30)
        Me.c1cboCreditType2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1cboCreditType2.MatchCol = CType(5, C1.Win.C1List.MatchColEnum)
        Me.c1cboCreditType2.MatchEntryTimeout = CType(2000, Long)
        Me.c1cboCreditType2.MaxDropDownItems = CType(10, Short)
        Me.c1cboCreditType2.MaxLength = 32767
        Me.c1cboCreditType2.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.c1cboCreditType2.Name = "c1cboCreditType2"
        Me.c1cboCreditType2.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.c1cboCreditType2.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1cboCreditType2.Size = New System.Drawing.Size(52, 21)
        Me.c1cboCreditType2.TabIndex = 75
        Me.c1cboCreditType2.PropBag = resources.GetString("c1cboCreditType2.PropBag")
        '
        'c1cboCreditType1
        '
        Me.c1cboCreditType1.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.c1cboCreditType1.Caption = "Selector-B"
        Me.c1cboCreditType1.CaptionHeight = 17
        Me.c1cboCreditType1.CaptionVisible = False
        Me.c1cboCreditType1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.c1cboCreditType1.ColumnCaptionHeight = 17
        Me.c1cboCreditType1.ColumnFooterHeight = 17
        Me.c1cboCreditType1.ColumnHeaders = False
        Me.c1cboCreditType1.ComboStyle = C1.Win.C1List.ComboStyleEnum.DropdownList
        Me.c1cboCreditType1.ContentHeight = 15
        Me.c1cboCreditType1.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.c1cboCreditType1.DropdownPosition = CType(3, C1.Win.C1List.DropdownPositionEnum)
        Me.c1cboCreditType1.DropDownWidth = 200
        Me.c1cboCreditType1.EditorBackColor = System.Drawing.SystemColors.Window
        Me.c1cboCreditType1.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1cboCreditType1.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.c1cboCreditType1.EditorHeight = 15
        Me.c1cboCreditType1.Images.Add(CType(resources.GetObject("c1cboCreditType1.Images"), System.Drawing.Image))
        Me.c1cboCreditType1.ItemHeight = 15
        Me.c1cboCreditType1.Location = New System.Drawing.Point(184, 30)
        Me.c1cboCreditType1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1cboCreditType1.MatchCol = CType(5, C1.Win.C1List.MatchColEnum)
        Me.c1cboCreditType1.MatchEntryTimeout = CType(2000, Long)
        Me.c1cboCreditType1.MaxDropDownItems = CType(10, Short)
        Me.c1cboCreditType1.MaxLength = 32767
        Me.c1cboCreditType1.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.c1cboCreditType1.Name = "c1cboCreditType1"
        Me.c1cboCreditType1.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.c1cboCreditType1.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1cboCreditType1.Size = New System.Drawing.Size(52, 21)
        Me.c1cboCreditType1.TabIndex = 74
        Me.c1cboCreditType1.PropBag = resources.GetString("c1cboCreditType1.PropBag")
        '
        'c1cboLedger4
        '
        Me.c1cboLedger4.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.c1cboLedger4.Caption = "Selector-B"
        Me.c1cboLedger4.CaptionHeight = 17
        Me.c1cboLedger4.CaptionVisible = False
        Me.c1cboLedger4.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.c1cboLedger4.ColumnCaptionHeight = 17
        Me.c1cboLedger4.ColumnFooterHeight = 17
        Me.c1cboLedger4.ColumnHeaders = False
        Me.c1cboLedger4.ComboStyle = C1.Win.C1List.ComboStyleEnum.DropdownList
        Me.c1cboLedger4.ContentHeight = 15
        Me.c1cboLedger4.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.c1cboLedger4.DropdownPosition = CType(3, C1.Win.C1List.DropdownPositionEnum)
        Me.c1cboLedger4.DropDownWidth = 200
        Me.c1cboLedger4.EditorBackColor = System.Drawing.SystemColors.Window
        Me.c1cboLedger4.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1cboLedger4.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.c1cboLedger4.EditorHeight = 15
        Me.c1cboLedger4.Images.Add(CType(resources.GetObject("c1cboLedger4.Images"), System.Drawing.Image))
        Me.c1cboLedger4.ItemHeight = 15
        Me.c1cboLedger4.Location = New System.Drawing.Point(354, 1)
        Me.c1cboLedger4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1cboLedger4.MatchCol = CType(5, C1.Win.C1List.MatchColEnum)
        Me.c1cboLedger4.MatchEntryTimeout = CType(2000, Long)
        Me.c1cboLedger4.MaxDropDownItems = CType(10, Short)
        Me.c1cboLedger4.MaxLength = 32767
        Me.c1cboLedger4.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.c1cboLedger4.Name = "c1cboLedger4"
        Me.c1cboLedger4.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.c1cboLedger4.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1cboLedger4.Size = New System.Drawing.Size(52, 21)
        Me.c1cboLedger4.TabIndex = 73
        Me.c1cboLedger4.PropBag = resources.GetString("c1cboLedger4.PropBag")
        '
        'c1cboLedger3
        '
        Me.c1cboLedger3.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.c1cboLedger3.Caption = "Selector-B"
        Me.c1cboLedger3.CaptionHeight = 17
        Me.c1cboLedger3.CaptionVisible = False
        Me.c1cboLedger3.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.c1cboLedger3.ColumnCaptionHeight = 17
        Me.c1cboLedger3.ColumnFooterHeight = 17
        Me.c1cboLedger3.ColumnHeaders = False
        Me.c1cboLedger3.ComboStyle = C1.Win.C1List.ComboStyleEnum.DropdownList
        Me.c1cboLedger3.ContentHeight = 15
        Me.c1cboLedger3.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.c1cboLedger3.DropdownPosition = CType(3, C1.Win.C1List.DropdownPositionEnum)
        Me.c1cboLedger3.DropDownWidth = 200
        Me.c1cboLedger3.EditorBackColor = System.Drawing.SystemColors.Window
        Me.c1cboLedger3.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1cboLedger3.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.c1cboLedger3.EditorHeight = 15
        Me.c1cboLedger3.Images.Add(CType(resources.GetObject("c1cboLedger3.Images"), System.Drawing.Image))
        Me.c1cboLedger3.ItemHeight = 15
        Me.c1cboLedger3.Location = New System.Drawing.Point(298, 1)
        Me.c1cboLedger3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1cboLedger3.MatchCol = CType(5, C1.Win.C1List.MatchColEnum)
        Me.c1cboLedger3.MatchEntryTimeout = CType(2000, Long)
        Me.c1cboLedger3.MaxDropDownItems = CType(10, Short)
        Me.c1cboLedger3.MaxLength = 32767
        Me.c1cboLedger3.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.c1cboLedger3.Name = "c1cboLedger3"
        Me.c1cboLedger3.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.c1cboLedger3.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1cboLedger3.Size = New System.Drawing.Size(52, 21)
        Me.c1cboLedger3.TabIndex = 72
        Me.c1cboLedger3.PropBag = resources.GetString("c1cboLedger3.PropBag")
        '
        'c1cboLedger2
        '
        Me.c1cboLedger2.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.c1cboLedger2.Caption = "Selector-B"
        Me.c1cboLedger2.CaptionHeight = 17
        Me.c1cboLedger2.CaptionVisible = False
        Me.c1cboLedger2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.c1cboLedger2.ColumnCaptionHeight = 17
        Me.c1cboLedger2.ColumnFooterHeight = 17
        Me.c1cboLedger2.ColumnHeaders = False
        Me.c1cboLedger2.ComboStyle = C1.Win.C1List.ComboStyleEnum.DropdownList
        Me.c1cboLedger2.ContentHeight = 15
        Me.c1cboLedger2.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.c1cboLedger2.DropdownPosition = CType(3, C1.Win.C1List.DropdownPositionEnum)
        Me.c1cboLedger2.DropDownWidth = 200
        Me.c1cboLedger2.EditorBackColor = System.Drawing.SystemColors.Window
        Me.c1cboLedger2.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1cboLedger2.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.c1cboLedger2.EditorHeight = 15
        Me.c1cboLedger2.Images.Add(CType(resources.GetObject("c1cboLedger2.Images"), System.Drawing.Image))
        Me.c1cboLedger2.ItemHeight = 15
        Me.c1cboLedger2.Location = New System.Drawing.Point(241, 1)
        Me.c1cboLedger2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1cboLedger2.MatchCol = CType(5, C1.Win.C1List.MatchColEnum)
        Me.c1cboLedger2.MatchEntryTimeout = CType(2000, Long)
        Me.c1cboLedger2.MaxDropDownItems = CType(10, Short)
        Me.c1cboLedger2.MaxLength = 32767
        Me.c1cboLedger2.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.c1cboLedger2.Name = "c1cboLedger2"
        Me.c1cboLedger2.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.c1cboLedger2.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1cboLedger2.Size = New System.Drawing.Size(52, 21)
        Me.c1cboLedger2.TabIndex = 71
        Me.c1cboLedger2.PropBag = resources.GetString("c1cboLedger2.PropBag")
        '
        'c1cboLedger1
        '
        Me.c1cboLedger1.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.c1cboLedger1.Caption = "Selector-B"
        Me.c1cboLedger1.CaptionHeight = 17
        Me.c1cboLedger1.CaptionVisible = False
        Me.c1cboLedger1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.c1cboLedger1.ColumnCaptionHeight = 17
        Me.c1cboLedger1.ColumnFooterHeight = 17
        Me.c1cboLedger1.ColumnHeaders = False
        Me.c1cboLedger1.ComboStyle = C1.Win.C1List.ComboStyleEnum.DropdownList
        Me.c1cboLedger1.ContentHeight = 15
        Me.c1cboLedger1.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.c1cboLedger1.DropdownPosition = CType(3, C1.Win.C1List.DropdownPositionEnum)
        Me.c1cboLedger1.DropDownWidth = 200
        Me.c1cboLedger1.EditorBackColor = System.Drawing.SystemColors.Window
        Me.c1cboLedger1.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1cboLedger1.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.c1cboLedger1.EditorHeight = 15
        Me.c1cboLedger1.Images.Add(CType(resources.GetObject("c1cboLedger1.Images"), System.Drawing.Image))
        Me.c1cboLedger1.ItemHeight = 15
        Me.c1cboLedger1.Location = New System.Drawing.Point(184, 1)
        Me.c1cboLedger1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1cboLedger1.MatchCol = CType(5, C1.Win.C1List.MatchColEnum)
        Me.c1cboLedger1.MatchEntryTimeout = CType(2000, Long)
        Me.c1cboLedger1.MaxDropDownItems = CType(10, Short)
        Me.c1cboLedger1.MaxLength = 32767
        Me.c1cboLedger1.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.c1cboLedger1.Name = "c1cboLedger1"
        Me.c1cboLedger1.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.c1cboLedger1.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1cboLedger1.Size = New System.Drawing.Size(52, 21)
        Me.c1cboLedger1.TabIndex = 70
        Me.c1cboLedger1.PropBag = resources.GetString("c1cboLedger1.PropBag")
        '
        'c1cboLanguage4
        '
        Me.c1cboLanguage4.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.c1cboLanguage4.Caption = "Selector-B"
        Me.c1cboLanguage4.CaptionHeight = 17
        Me.c1cboLanguage4.CaptionVisible = False
        Me.c1cboLanguage4.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.c1cboLanguage4.ColumnCaptionHeight = 17
        Me.c1cboLanguage4.ColumnFooterHeight = 17
        Me.c1cboLanguage4.ColumnHeaders = False
        Me.c1cboLanguage4.ComboStyle = C1.Win.C1List.ComboStyleEnum.DropdownList
        Me.c1cboLanguage4.ContentHeight = 15
        Me.c1cboLanguage4.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.c1cboLanguage4.DropdownPosition = CType(3, C1.Win.C1List.DropdownPositionEnum)
        Me.c1cboLanguage4.DropDownWidth = 200
        Me.c1cboLanguage4.EditorBackColor = System.Drawing.SystemColors.Window
        Me.c1cboLanguage4.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1cboLanguage4.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.c1cboLanguage4.EditorHeight = 15
        Me.c1cboLanguage4.Images.Add(CType(resources.GetObject("c1cboLanguage4.Images"), System.Drawing.Image))
        Me.c1cboLanguage4.ItemHeight = 15
        Me.c1cboLanguage4.Location = New System.Drawing.Point(354, 180)
        Me.c1cboLanguage4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1cboLanguage4.MatchCol = CType(5, C1.Win.C1List.MatchColEnum)
        Me.c1cboLanguage4.MatchEntryTimeout = CType(2000, Long)
        Me.c1cboLanguage4.MaxDropDownItems = CType(10, Short)
        Me.c1cboLanguage4.MaxLength = 32767
        Me.c1cboLanguage4.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.c1cboLanguage4.Name = "c1cboLanguage4"
        Me.c1cboLanguage4.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.c1cboLanguage4.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1cboLanguage4.Size = New System.Drawing.Size(52, 21)
        Me.c1cboLanguage4.TabIndex = 69
        Me.c1cboLanguage4.PropBag = resources.GetString("c1cboLanguage4.PropBag")
        '
        'c1cboLanguage3
        '
        Me.c1cboLanguage3.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.c1cboLanguage3.Caption = "Selector-B"
        Me.c1cboLanguage3.CaptionHeight = 17
        Me.c1cboLanguage3.CaptionVisible = False
        Me.c1cboLanguage3.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.c1cboLanguage3.ColumnCaptionHeight = 17
        Me.c1cboLanguage3.ColumnFooterHeight = 17
        Me.c1cboLanguage3.ColumnHeaders = False
        Me.c1cboLanguage3.ComboStyle = C1.Win.C1List.ComboStyleEnum.DropdownList
        Me.c1cboLanguage3.ContentHeight = 15
        Me.c1cboLanguage3.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.c1cboLanguage3.DropdownPosition = CType(3, C1.Win.C1List.DropdownPositionEnum)
        Me.c1cboLanguage3.DropDownWidth = 200
        Me.c1cboLanguage3.EditorBackColor = System.Drawing.SystemColors.Window
        Me.c1cboLanguage3.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1cboLanguage3.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.c1cboLanguage3.EditorHeight = 15
        Me.c1cboLanguage3.Images.Add(CType(resources.GetObject("c1cboLanguage3.Images"), System.Drawing.Image))
        Me.c1cboLanguage3.ItemHeight = 15
        Me.c1cboLanguage3.Location = New System.Drawing.Point(298, 180)
        Me.c1cboLanguage3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1cboLanguage3.MatchCol = CType(5, C1.Win.C1List.MatchColEnum)
        Me.c1cboLanguage3.MatchEntryTimeout = CType(2000, Long)
        Me.c1cboLanguage3.MaxDropDownItems = CType(10, Short)
        Me.c1cboLanguage3.MaxLength = 32767
        Me.c1cboLanguage3.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.c1cboLanguage3.Name = "c1cboLanguage3"
        Me.c1cboLanguage3.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.c1cboLanguage3.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1cboLanguage3.Size = New System.Drawing.Size(52, 21)
        Me.c1cboLanguage3.TabIndex = 68
        Me.c1cboLanguage3.PropBag = resources.GetString("c1cboLanguage3.PropBag")
        '
        'c1cboLanguage2
        '
        Me.c1cboLanguage2.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.c1cboLanguage2.Caption = "Selector-B"
        Me.c1cboLanguage2.CaptionHeight = 17
        Me.c1cboLanguage2.CaptionVisible = False
        Me.c1cboLanguage2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.c1cboLanguage2.ColumnCaptionHeight = 17
        Me.c1cboLanguage2.ColumnFooterHeight = 17
        Me.c1cboLanguage2.ColumnHeaders = False
        Me.c1cboLanguage2.ComboStyle = C1.Win.C1List.ComboStyleEnum.DropdownList
        Me.c1cboLanguage2.ContentHeight = 15
        Me.c1cboLanguage2.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.c1cboLanguage2.DropdownPosition = CType(3, C1.Win.C1List.DropdownPositionEnum)
        Me.c1cboLanguage2.DropDownWidth = 200
        Me.c1cboLanguage2.EditorBackColor = System.Drawing.SystemColors.Window
        Me.c1cboLanguage2.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1cboLanguage2.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.c1cboLanguage2.EditorHeight = 15
        Me.c1cboLanguage2.Images.Add(CType(resources.GetObject("c1cboLanguage2.Images"), System.Drawing.Image))
        Me.c1cboLanguage2.ItemHeight = 15
        Me.c1cboLanguage2.Location = New System.Drawing.Point(241, 180)
        Me.c1cboLanguage2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1cboLanguage2.MatchCol = CType(5, C1.Win.C1List.MatchColEnum)
        Me.c1cboLanguage2.MatchEntryTimeout = CType(2000, Long)
        Me.c1cboLanguage2.MaxDropDownItems = CType(10, Short)
        Me.c1cboLanguage2.MaxLength = 32767
        Me.c1cboLanguage2.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.c1cboLanguage2.Name = "c1cboLanguage2"
        Me.c1cboLanguage2.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.c1cboLanguage2.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1cboLanguage2.Size = New System.Drawing.Size(52, 21)
        Me.c1cboLanguage2.TabIndex = 67
        Me.c1cboLanguage2.PropBag = resources.GetString("c1cboLanguage2.PropBag")
        '
        'c1cboLanguage1
        '
        Me.c1cboLanguage1.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.c1cboLanguage1.Caption = "Selector-B"
        Me.c1cboLanguage1.CaptionHeight = 17
        Me.c1cboLanguage1.CaptionVisible = False
        Me.c1cboLanguage1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.c1cboLanguage1.ColumnCaptionHeight = 17
        Me.c1cboLanguage1.ColumnFooterHeight = 17
        Me.c1cboLanguage1.ColumnHeaders = False
        Me.c1cboLanguage1.ComboStyle = C1.Win.C1List.ComboStyleEnum.DropdownList
        Me.c1cboLanguage1.ContentHeight = 15
        Me.c1cboLanguage1.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.c1cboLanguage1.DropdownPosition = CType(3, C1.Win.C1List.DropdownPositionEnum)
        Me.c1cboLanguage1.DropDownWidth = 200
        Me.c1cboLanguage1.EditorBackColor = System.Drawing.SystemColors.Window
        Me.c1cboLanguage1.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1cboLanguage1.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.c1cboLanguage1.EditorHeight = 15
        Me.c1cboLanguage1.Images.Add(CType(resources.GetObject("c1cboLanguage1.Images"), System.Drawing.Image))
        Me.c1cboLanguage1.ItemHeight = 15
        Me.c1cboLanguage1.Location = New System.Drawing.Point(184, 180)
        Me.c1cboLanguage1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1cboLanguage1.MatchCol = CType(5, C1.Win.C1List.MatchColEnum)
        Me.c1cboLanguage1.MatchEntryTimeout = CType(2000, Long)
        Me.c1cboLanguage1.MaxDropDownItems = CType(10, Short)
        Me.c1cboLanguage1.MaxLength = 32767
        Me.c1cboLanguage1.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.c1cboLanguage1.Name = "c1cboLanguage1"
        Me.c1cboLanguage1.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.c1cboLanguage1.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1cboLanguage1.Size = New System.Drawing.Size(52, 21)
        Me.c1cboLanguage1.TabIndex = 66
        Me.c1cboLanguage1.PropBag = resources.GetString("c1cboLanguage1.PropBag")
        '
        'c1cboLanguage
        '
        Me.c1cboLanguage.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.c1cboLanguage.Caption = "Selector-B"
        Me.c1cboLanguage.CaptionHeight = 17
        Me.c1cboLanguage.CaptionVisible = False
        Me.c1cboLanguage.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.c1cboLanguage.ColumnCaptionHeight = 17
        Me.c1cboLanguage.ColumnFooterHeight = 17
        Me.c1cboLanguage.ColumnHeaders = False
        Me.c1cboLanguage.ComboStyle = C1.Win.C1List.ComboStyleEnum.DropdownList
        Me.c1cboLanguage.ContentHeight = 15
        Me.c1cboLanguage.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.c1cboLanguage.DropdownPosition = CType(3, C1.Win.C1List.DropdownPositionEnum)
        Me.c1cboLanguage.DropDownWidth = 200
        Me.c1cboLanguage.EditorBackColor = System.Drawing.SystemColors.Window
        Me.c1cboLanguage.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1cboLanguage.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.c1cboLanguage.EditorHeight = 15
        Me.c1cboLanguage.Images.Add(CType(resources.GetObject("c1cboLanguage.Images"), System.Drawing.Image))
        Me.c1cboLanguage.ItemHeight = 15
        Me.c1cboLanguage.Location = New System.Drawing.Point(117, 180)
        Me.c1cboLanguage.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1cboLanguage.MatchCol = CType(5, C1.Win.C1List.MatchColEnum)
        Me.c1cboLanguage.MatchEntryTimeout = CType(2000, Long)
        Me.c1cboLanguage.MaxDropDownItems = CType(10, Short)
        Me.c1cboLanguage.MaxLength = 32767
        Me.c1cboLanguage.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.c1cboLanguage.Name = "c1cboLanguage"
        Me.c1cboLanguage.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.c1cboLanguage.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1cboLanguage.Size = New System.Drawing.Size(61, 21)
        Me.c1cboLanguage.TabIndex = 65
        Me.c1cboLanguage.PropBag = resources.GetString("c1cboLanguage.PropBag")
        '
        'c1cboLedger
        '
        Me.c1cboLedger.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.c1cboLedger.Caption = ""
        Me.c1cboLedger.CaptionHeight = 0
        Me.c1cboLedger.CaptionVisible = False
        Me.c1cboLedger.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.c1cboLedger.ColumnCaptionHeight = 17
        Me.c1cboLedger.ColumnFooterHeight = 17
        Me.c1cboLedger.ColumnHeaders = False
        Me.c1cboLedger.ComboStyle = C1.Win.C1List.ComboStyleEnum.DropdownList
        Me.c1cboLedger.ContentHeight = 15
        Me.c1cboLedger.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.c1cboLedger.DropdownPosition = CType(3, C1.Win.C1List.DropdownPositionEnum)
        Me.c1cboLedger.DropDownWidth = 200
        Me.c1cboLedger.EditorBackColor = System.Drawing.SystemColors.Window
        Me.c1cboLedger.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1cboLedger.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.c1cboLedger.EditorHeight = 15
        Me.c1cboLedger.Images.Add(CType(resources.GetObject("c1cboLedger.Images"), System.Drawing.Image))
        Me.c1cboLedger.ItemHeight = 15
        Me.c1cboLedger.Location = New System.Drawing.Point(117, 0)
        Me.c1cboLedger.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1cboLedger.MatchCol = CType(5, C1.Win.C1List.MatchColEnum)
        Me.c1cboLedger.MatchEntryTimeout = CType(2000, Long)
        Me.c1cboLedger.MaxDropDownItems = CType(10, Short)
        Me.c1cboLedger.MaxLength = 32767
        Me.c1cboLedger.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.c1cboLedger.Name = "c1cboLedger"
        Me.c1cboLedger.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.c1cboLedger.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1cboLedger.Size = New System.Drawing.Size(61, 21)
        Me.c1cboLedger.TabIndex = 0
        Me.c1cboLedger.PropBag = resources.GetString("c1cboLedger.PropBag")
        '
        'lblLedger
        '
        Me.lblLedger.AutoSize = True
        Me.lblLedger.Location = New System.Drawing.Point(0, 1)
        Me.lblLedger.Name = "lblLedger"
        Me.lblLedger.Size = New System.Drawing.Size(52, 17)
        Me.lblLedger.TabIndex = 64
        Me.lblLedger.Text = "Ledger:"
        '
        'c1cboSelectorB
        '
        Me.c1cboSelectorB.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.c1cboSelectorB.Caption = "Selector-B"
        Me.c1cboSelectorB.CaptionHeight = 17
        Me.c1cboSelectorB.CaptionVisible = False
        Me.c1cboSelectorB.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.c1cboSelectorB.ColumnCaptionHeight = 17
        Me.c1cboSelectorB.ColumnFooterHeight = 17
        Me.c1cboSelectorB.ColumnHeaders = False
        Me.c1cboSelectorB.ComboStyle = C1.Win.C1List.ComboStyleEnum.DropdownList
        Me.c1cboSelectorB.ContentHeight = 15
        Me.c1cboSelectorB.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.c1cboSelectorB.DropdownPosition = CType(3, C1.Win.C1List.DropdownPositionEnum)
        Me.c1cboSelectorB.DropDownWidth = 200
        Me.c1cboSelectorB.EditorBackColor = System.Drawing.SystemColors.Window
        Me.c1cboSelectorB.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1cboSelectorB.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.c1cboSelectorB.EditorHeight = 15
        Me.c1cboSelectorB.Images.Add(CType(resources.GetObject("c1cboSelectorB.Images"), System.Drawing.Image))
        Me.c1cboSelectorB.ItemHeight = 15
        Me.c1cboSelectorB.Location = New System.Drawing.Point(117, 150)
        Me.c1cboSelectorB.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1cboSelectorB.MatchCol = CType(5, C1.Win.C1List.MatchColEnum)
        Me.c1cboSelectorB.MatchEntryTimeout = CType(2000, Long)
        Me.c1cboSelectorB.MaxDropDownItems = CType(10, Short)
        Me.c1cboSelectorB.MaxLength = 32767
        Me.c1cboSelectorB.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.c1cboSelectorB.Name = "c1cboSelectorB"
        Me.c1cboSelectorB.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.c1cboSelectorB.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1cboSelectorB.Size = New System.Drawing.Size(61, 21)
        Me.c1cboSelectorB.TabIndex = 5
        Me.c1cboSelectorB.PropBag = resources.GetString("c1cboSelectorB.PropBag")
        '
        'c1cboSelectorA
        '
        Me.c1cboSelectorA.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.c1cboSelectorA.Caption = "Selector-A"
        Me.c1cboSelectorA.CaptionHeight = 17
        Me.c1cboSelectorA.CaptionVisible = False
        Me.c1cboSelectorA.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.c1cboSelectorA.ColumnCaptionHeight = 17
        Me.c1cboSelectorA.ColumnFooterHeight = 17
        Me.c1cboSelectorA.ColumnHeaders = False
        Me.c1cboSelectorA.ComboStyle = C1.Win.C1List.ComboStyleEnum.DropdownList
        Me.c1cboSelectorA.ContentHeight = 15
        Me.c1cboSelectorA.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.c1cboSelectorA.DropdownPosition = CType(3, C1.Win.C1List.DropdownPositionEnum)
        Me.c1cboSelectorA.DropDownWidth = 200
        Me.c1cboSelectorA.EditorBackColor = System.Drawing.SystemColors.Window
        Me.c1cboSelectorA.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1cboSelectorA.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.c1cboSelectorA.EditorHeight = 15
        Me.c1cboSelectorA.Images.Add(CType(resources.GetObject("c1cboSelectorA.Images"), System.Drawing.Image))
        Me.c1cboSelectorA.ItemHeight = 15
        Me.c1cboSelectorA.Location = New System.Drawing.Point(117, 120)
        Me.c1cboSelectorA.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1cboSelectorA.MatchCol = CType(5, C1.Win.C1List.MatchColEnum)
        Me.c1cboSelectorA.MatchEntryTimeout = CType(2000, Long)
        Me.c1cboSelectorA.MaxDropDownItems = CType(10, Short)
        Me.c1cboSelectorA.MaxLength = 32767
        Me.c1cboSelectorA.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.c1cboSelectorA.Name = "c1cboSelectorA"
        Me.c1cboSelectorA.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.c1cboSelectorA.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1cboSelectorA.Size = New System.Drawing.Size(61, 21)
        Me.c1cboSelectorA.TabIndex = 4
        Me.c1cboSelectorA.PropBag = resources.GetString("c1cboSelectorA.PropBag")
        '
        'c1cboAdminCode
        '
        Me.c1cboAdminCode.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.c1cboAdminCode.Caption = "Administration Codes"
        Me.c1cboAdminCode.CaptionHeight = 17
        Me.c1cboAdminCode.CaptionVisible = False
        Me.c1cboAdminCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.c1cboAdminCode.ColumnCaptionHeight = 17
        Me.c1cboAdminCode.ColumnFooterHeight = 17
        Me.c1cboAdminCode.ColumnHeaders = False
        Me.c1cboAdminCode.ComboStyle = C1.Win.C1List.ComboStyleEnum.DropdownList
        Me.c1cboAdminCode.ContentHeight = 15
        Me.c1cboAdminCode.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.c1cboAdminCode.DropdownPosition = CType(3, C1.Win.C1List.DropdownPositionEnum)
        Me.c1cboAdminCode.DropDownWidth = 200
        Me.c1cboAdminCode.EditorBackColor = System.Drawing.SystemColors.Window
        Me.c1cboAdminCode.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1cboAdminCode.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.c1cboAdminCode.EditorHeight = 15
        Me.c1cboAdminCode.Images.Add(CType(resources.GetObject("c1cboAdminCode.Images"), System.Drawing.Image))
        Me.c1cboAdminCode.ItemHeight = 15
        Me.c1cboAdminCode.Location = New System.Drawing.Point(117, 90)
        Me.c1cboAdminCode.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1cboAdminCode.MatchCol = CType(5, C1.Win.C1List.MatchColEnum)
        Me.c1cboAdminCode.MatchEntryTimeout = CType(2000, Long)
        Me.c1cboAdminCode.MaxDropDownItems = CType(10, Short)
        Me.c1cboAdminCode.MaxLength = 32767
        Me.c1cboAdminCode.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.c1cboAdminCode.Name = "c1cboAdminCode"
        Me.c1cboAdminCode.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.c1cboAdminCode.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1cboAdminCode.Size = New System.Drawing.Size(61, 21)
        Me.c1cboAdminCode.TabIndex = 3
        Me.c1cboAdminCode.PropBag = resources.GetString("c1cboAdminCode.PropBag")
        '
        'c1cboReporting
        '
        Me.c1cboReporting.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.c1cboReporting.Caption = "Reporting Codes"
        Me.c1cboReporting.CaptionHeight = 17
        Me.c1cboReporting.CaptionVisible = False
        Me.c1cboReporting.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.c1cboReporting.ColumnCaptionHeight = 17
        Me.c1cboReporting.ColumnFooterHeight = 17
        Me.c1cboReporting.ColumnHeaders = False
        Me.c1cboReporting.ComboStyle = C1.Win.C1List.ComboStyleEnum.DropdownList
        Me.c1cboReporting.ContentHeight = 15
        Me.c1cboReporting.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.c1cboReporting.DropdownPosition = CType(3, C1.Win.C1List.DropdownPositionEnum)
        Me.c1cboReporting.DropDownWidth = 200
        Me.c1cboReporting.EditorBackColor = System.Drawing.SystemColors.Window
        Me.c1cboReporting.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1cboReporting.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.c1cboReporting.EditorHeight = 15
        Me.c1cboReporting.Images.Add(CType(resources.GetObject("c1cboReporting.Images"), System.Drawing.Image))
        Me.c1cboReporting.ItemHeight = 15
        Me.c1cboReporting.Location = New System.Drawing.Point(117, 60)
        Me.c1cboReporting.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1cboReporting.MatchCol = CType(5, C1.Win.C1List.MatchColEnum)
        Me.c1cboReporting.MatchEntryTimeout = CType(2000, Long)
        Me.c1cboReporting.MaxDropDownItems = CType(10, Short)
        Me.c1cboReporting.MaxLength = 32767
        Me.c1cboReporting.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.c1cboReporting.Name = "c1cboReporting"
        Me.c1cboReporting.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.c1cboReporting.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1cboReporting.Size = New System.Drawing.Size(61, 21)
        Me.c1cboReporting.TabIndex = 2
        Me.c1cboReporting.PropBag = resources.GetString("c1cboReporting.PropBag")
        '
        'lblLanguage
        '
        Me.lblLanguage.AutoSize = True
        Me.lblLanguage.Location = New System.Drawing.Point(0, 181)
        Me.lblLanguage.Name = "lblLanguage"
        Me.lblLanguage.Size = New System.Drawing.Size(103, 17)
        Me.lblLanguage.TabIndex = 59
        Me.lblLanguage.Text = "Language Code:"
        '
        'c1cboCreditType
        '
        Me.c1cboCreditType.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.c1cboCreditType.Caption = ""
        Me.c1cboCreditType.CaptionHeight = 0
        Me.c1cboCreditType.CaptionVisible = False
        Me.c1cboCreditType.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.c1cboCreditType.ColumnCaptionHeight = 17
        Me.c1cboCreditType.ColumnFooterHeight = 17
        Me.c1cboCreditType.ColumnHeaders = False
        Me.c1cboCreditType.ComboStyle = C1.Win.C1List.ComboStyleEnum.DropdownList
        Me.c1cboCreditType.ContentHeight = 15
        Me.c1cboCreditType.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.c1cboCreditType.DropdownPosition = CType(3, C1.Win.C1List.DropdownPositionEnum)
        Me.c1cboCreditType.DropDownWidth = 200
        Me.c1cboCreditType.EditorBackColor = System.Drawing.SystemColors.Window
        Me.c1cboCreditType.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1cboCreditType.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.c1cboCreditType.EditorHeight = 15
        Me.c1cboCreditType.Images.Add(CType(resources.GetObject("c1cboCreditType.Images"), System.Drawing.Image))
        Me.c1cboCreditType.ItemHeight = 15
        Me.c1cboCreditType.Location = New System.Drawing.Point(117, 30)
        Me.c1cboCreditType.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1cboCreditType.MatchCol = CType(5, C1.Win.C1List.MatchColEnum)
        Me.c1cboCreditType.MatchEntryTimeout = CType(2000, Long)
        Me.c1cboCreditType.MaxDropDownItems = CType(10, Short)
        Me.c1cboCreditType.MaxLength = 32767
        Me.c1cboCreditType.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.c1cboCreditType.Name = "c1cboCreditType"
        Me.c1cboCreditType.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.c1cboCreditType.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1cboCreditType.Size = New System.Drawing.Size(61, 21)
        Me.c1cboCreditType.TabIndex = 1
        Me.c1cboCreditType.PropBag = resources.GetString("c1cboCreditType.PropBag")
        '
        'lblReportingCode
        '
        Me.lblReportingCode.AutoSize = True
        Me.lblReportingCode.Location = New System.Drawing.Point(0, 61)
        Me.lblReportingCode.Name = "lblReportingCode"
        Me.lblReportingCode.Size = New System.Drawing.Size(104, 17)
        Me.lblReportingCode.TabIndex = 60
        Me.lblReportingCode.Text = "Reporting Code:"
        '
        'lblSelectorA
        '
        Me.lblSelectorA.AutoSize = True
        Me.lblSelectorA.Location = New System.Drawing.Point(0, 121)
        Me.lblSelectorA.Name = "lblSelectorA"
        Me.lblSelectorA.Size = New System.Drawing.Size(71, 17)
        Me.lblSelectorA.TabIndex = 61
        Me.lblSelectorA.Text = "Selector-A:"
        '
        'lblCreditType
        '
        Me.lblCreditType.AutoSize = True
        Me.lblCreditType.Location = New System.Drawing.Point(0, 31)
        Me.lblCreditType.Name = "lblCreditType"
        Me.lblCreditType.Size = New System.Drawing.Size(75, 17)
        Me.lblCreditType.TabIndex = 58
        Me.lblCreditType.Text = "Credit type:"
        '
        'lblAdminCode
        '
        Me.lblAdminCode.AutoSize = True
        Me.lblAdminCode.Location = New System.Drawing.Point(0, 91)
        Me.lblAdminCode.Name = "lblAdminCode"
        Me.lblAdminCode.Size = New System.Drawing.Size(83, 17)
        Me.lblAdminCode.TabIndex = 63
        Me.lblAdminCode.Text = "Admin Code:"
        '
        'lblSelectorB
        '
        Me.lblSelectorB.AutoSize = True
        Me.lblSelectorB.Location = New System.Drawing.Point(0, 151)
        Me.lblSelectorB.Name = "lblSelectorB"
        Me.lblSelectorB.Size = New System.Drawing.Size(70, 17)
        Me.lblSelectorB.TabIndex = 62
        Me.lblSelectorB.Text = "Selector-B:"
        '
        'pnlBackToLetters
        '
        Me.pnlBackToLetters.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlBackToLetters.BackColor = System.Drawing.SystemColors.Control
        Me.pnlBackToLetters.Controls.Add(Me.Button1)
        Me.pnlBackToLetters.Controls.Add(Me.btnBackToLetters)
        Me.pnlBackToLetters.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlBackToLetters.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlBackToLetters.Location = New System.Drawing.Point(713, 259)
        Me.pnlBackToLetters.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.pnlBackToLetters.Name = "pnlBackToLetters"
        Me.pnlBackToLetters.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlBackToLetters.Size = New System.Drawing.Size(98, 35)
        Me.pnlBackToLetters.TabIndex = 79
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.Control
        Me.Button1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Button1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button1.Location = New System.Drawing.Point(0, 114)
        Me.Button1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Button1.Name = "Button1"
        Me.Button1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Button1.Size = New System.Drawing.Size(93, 27)
        Me.Button1.TabIndex = 46
        Me.Button1.TabStop = False
        Me.Button1.Text = "(Cancel) button"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'btnBackToLetters
        '
        Me.btnBackToLetters.BackColor = System.Drawing.SystemColors.Control
        Me.btnBackToLetters.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnBackToLetters.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBackToLetters.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnBackToLetters.Location = New System.Drawing.Point(0, 1)
        Me.btnBackToLetters.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnBackToLetters.Name = "btnBackToLetters"
        Me.btnBackToLetters.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnBackToLetters.Size = New System.Drawing.Size(95, 25)
        Me.btnBackToLetters.TabIndex = 17
        Me.btnBackToLetters.Text = "Letters"
        Me.btnBackToLetters.UseVisualStyleBackColor = False
        '
        'tjlnAccountFiltersVert
        '
        Me.tjlnAccountFiltersVert.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tjlnAccountFiltersVert.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(9, Byte), Integer))
        Me.tjlnAccountFiltersVert.ColourLightLine = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(9, Byte), Integer))
        Me.tjlnAccountFiltersVert.FlatLineSize = 5
        Me.tjlnAccountFiltersVert.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnAccountFiltersVert.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.TJLineStylesEnum_Vertical_Right
        Me.tjlnAccountFiltersVert.Location = New System.Drawing.Point(5, 10)
        Me.tjlnAccountFiltersVert.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tjlnAccountFiltersVert.Name = "tjlnAccountFiltersVert"
        Me.tjlnAccountFiltersVert.Size = New System.Drawing.Size(6, 20)
        Me.tjlnAccountFiltersVert.TabIndex = 110
        '
        'tjlnAccountFilters
        '
        Me.tjlnAccountFilters.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tjlnAccountFilters.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(9, Byte), Integer))
        Me.tjlnAccountFilters.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnAccountFilters.FlatLineSize = 1
        Me.tjlnAccountFilters.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnAccountFilters.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.TJLineStylesEnum_Horizontal_HighLight
        Me.tjlnAccountFilters.Location = New System.Drawing.Point(5, 30)
        Me.tjlnAccountFilters.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tjlnAccountFilters.Name = "tjlnAccountFilters"
        Me.tjlnAccountFilters.Size = New System.Drawing.Size(356, 2)
        Me.tjlnAccountFilters.TabIndex = 109
        '
        'lblAccountFilters
        '
        Me.lblAccountFilters.AutoSize = True
        Me.lblAccountFilters.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!)
        Me.lblAccountFilters.ForeColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(9, Byte), Integer))
        Me.lblAccountFilters.Location = New System.Drawing.Point(9, 12)
        Me.lblAccountFilters.Name = "lblAccountFilters"
        Me.lblAccountFilters.Size = New System.Drawing.Size(98, 17)
        Me.lblAccountFilters.TabIndex = 108
        Me.lblAccountFilters.Text = "Account Filters"
        '
        'tjlnItemFilterVert
        '
        Me.tjlnItemFilterVert.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tjlnItemFilterVert.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(9, Byte), Integer))
        Me.tjlnItemFilterVert.ColourLightLine = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(9, Byte), Integer))
        Me.tjlnItemFilterVert.FlatLineSize = 5
        Me.tjlnItemFilterVert.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnItemFilterVert.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.TJLineStylesEnum_Vertical_Right
        Me.tjlnItemFilterVert.Location = New System.Drawing.Point(420, 10)
        Me.tjlnItemFilterVert.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tjlnItemFilterVert.Name = "tjlnItemFilterVert"
        Me.tjlnItemFilterVert.Size = New System.Drawing.Size(6, 20)
        Me.tjlnItemFilterVert.TabIndex = 113
        '
        'tjlnItemFilters
        '
        Me.tjlnItemFilters.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tjlnItemFilters.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(9, Byte), Integer))
        Me.tjlnItemFilters.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnItemFilters.FlatLineSize = 1
        Me.tjlnItemFilters.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnItemFilters.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.TJLineStylesEnum_Horizontal_HighLight
        Me.tjlnItemFilters.Location = New System.Drawing.Point(420, 30)
        Me.tjlnItemFilters.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tjlnItemFilters.Name = "tjlnItemFilters"
        Me.tjlnItemFilters.Size = New System.Drawing.Size(282, 2)
        Me.tjlnItemFilters.TabIndex = 112
        '
        'lblItemFilters
        '
        Me.lblItemFilters.AutoSize = True
        Me.lblItemFilters.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!)
        Me.lblItemFilters.ForeColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(9, Byte), Integer))
        Me.lblItemFilters.Location = New System.Drawing.Point(424, 12)
        Me.lblItemFilters.Name = "lblItemFilters"
        Me.lblItemFilters.Size = New System.Drawing.Size(76, 17)
        Me.lblItemFilters.TabIndex = 111
        Me.lblItemFilters.Text = "Item Filters"
        '
        'ucDbtrRmdrSelection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tjlnItemFilterVert)
        Me.Controls.Add(Me.tjlnItemFilters)
        Me.Controls.Add(Me.lblItemFilters)
        Me.Controls.Add(Me.tjlnAccountFiltersVert)
        Me.Controls.Add(Me.tjlnAccountFilters)
        Me.Controls.Add(Me.lblAccountFilters)
        Me.Controls.Add(Me.pnlBackToLetters)
        Me.Controls.Add(Me.pnlGridLetters)
        Me.Controls.Add(Me.pnlGridContain)
        Me.Controls.Add(Me.pnlButtons)
        Me.Controls.Add(Me.pnlSelectedAccounts)
        Me.Controls.Add(Me.lblSelectItems)
        Me.Controls.Add(Me.rbtnSearchNow)
        Me.Controls.Add(Me.rbtnZENVIVIASearch)
        Me.Controls.Add(Me.pnlSearch2)
        Me.Controls.Add(Me.pnlSearchAccountFilters)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "ucDbtrRmdrSelection"
        Me.Size = New System.Drawing.Size(816, 1011)
        Me.pnlGridContain.ResumeLayout(False)
        Me.pnlGridContain.PerformLayout()
        Me.pnlGridButtons2.ResumeLayout(False)
        Me.pnlGridButtons.ResumeLayout(False)
        CType(Me.fgData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlButtons.ResumeLayout(False)
        Me.pnlGridLetters.ResumeLayout(False)
        CType(Me.fgLetters, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlGridButtons3.ResumeLayout(False)
        Me.pnlSelectedAccounts.ResumeLayout(False)
        Me.pnlSelectedAccounts.PerformLayout()
        CType(Me.fgSelectedAccounts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSearch2.ResumeLayout(False)
        Me.pnlSearch2.PerformLayout()
        CType(Me.c1cboOverdueDays, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1cboReminderDays, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1cboPreviousReminderNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1deAdditionalDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1deUptoDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1deFromDate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSearchAccountFilters.ResumeLayout(False)
        Me.pnlSearchAccountFilters.PerformLayout()
        CType(Me.c1cboSelectorB4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1cboSelectorA4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1cboAdminCode4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1cboSelectorB3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1cboSelectorA3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1cboAdminCode3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1cboReporting3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1cboSelectorB2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1cboSelectorA2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1cboAdminCode2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1cboReporting2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1cboSelectorB1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1cboSelectorA1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1cboAdminCode1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1cboReporting1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1cboCreditType4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1cboCreditType3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1cboCreditType2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1cboCreditType1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1cboLedger4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1cboLedger3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1cboLedger2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1cboLedger1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1cboLanguage4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1cboLanguage3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1cboLanguage2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1cboLanguage1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1cboLanguage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1cboLedger, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1cboSelectorB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1cboSelectorA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1cboAdminCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1cboReporting, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1cboCreditType, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBackToLetters.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
