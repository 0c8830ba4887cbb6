<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucDbtrStmtProdDocs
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucDbtrStmtProdDocs))
        Me.c1datAsAtDate = New C1.Win.C1Input.C1DateEdit()
        Me.btnProduceDocuments = New System.Windows.Forms.Button()
        Me.numBookDate = New System.Windows.Forms.NumericUpDown()
        Me.dsDebtorStatementsControl = New LanriTra.DebtorStatementsControl()
        Me.lblAsAtDate = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.Version = New System.Windows.Forms.Label()
        Me.chkAllowAccountBalance = New System.Windows.Forms.CheckBox()
        Me.lblCreditType = New System.Windows.Forms.Label()
        Me.numAccountBalance = New System.Windows.Forms.NumericUpDown()
        Me.STMTCONTROLBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.rbtAccountRange = New System.Windows.Forms.RadioButton()
        Me.rbtAccountSingle = New System.Windows.Forms.RadioButton()
        Me.StmT_CONTROLTableAdapter = New LanriTra.DebtorStatementsControlTableAdapters.STMT_CONTROLTableAdapter()
        Me.tjFormHeader = New TJUI1.ucTJContlsFormHeader()
        Me.c1cboCreditType = New C1.Win.C1List.C1Combo()
        Me.UcTJContlsLine2 = New TJUI1.ucTJContlsLine()
        Me.UcTJContlsLine7 = New TJUI1.ucTJContlsLine()
        Me.dsPreview = New LanriTra.ucDbtrStmtPreview()
        Me.tjtxtAccountFrom1 = New LanriTra.ucTJTextBox()
        Me.tjtxtAccountFrom2 = New LanriTra.ucTJTextBox()
        Me.tjtxtAccountFrom4 = New LanriTra.ucTJTextBox()
        Me.tjtxtAccountFrom3 = New LanriTra.ucTJTextBox()
        Me.tjtxtAccountTo4 = New LanriTra.ucTJTextBox()
        Me.tjtxtAccountTo3 = New LanriTra.ucTJTextBox()
        Me.tjtxtAccountTo2 = New LanriTra.ucTJTextBox()
        Me.tjtxtAccountTo1 = New LanriTra.ucTJTextBox()
        Me.tjtxtAccountSingle = New LanriTra.ucTJTextBox()
        Me.lblFrom1 = New System.Windows.Forms.Label()
        Me.lblFrom2 = New System.Windows.Forms.Label()
        Me.lblFrom3 = New System.Windows.Forms.Label()
        Me.lblFrom4 = New System.Windows.Forms.Label()
        Me.lblTo1 = New System.Windows.Forms.Label()
        Me.lblTo3 = New System.Windows.Forms.Label()
        Me.lblTo2 = New System.Windows.Forms.Label()
        Me.lblTo4 = New System.Windows.Forms.Label()
        CType(Me.c1datAsAtDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numBookDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dsDebtorStatementsControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numAccountBalance, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.STMTCONTROLBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1cboCreditType, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'c1datAsAtDate
        '
        Me.c1datAsAtDate.Calendar.DayNameLength = 1
        Me.c1datAsAtDate.Calendar.FirstDayOfWeek = System.Windows.Forms.Day.Monday
        Me.c1datAsAtDate.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.System
        Me.c1datAsAtDate.DisplayFormat.EmptyAsNull = True
        Me.c1datAsAtDate.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.ShortDate
        Me.c1datAsAtDate.DisplayFormat.Inherit = CType(((C1.Win.C1Input.FormatInfoInheritFlags.NullText Or C1.Win.C1Input.FormatInfoInheritFlags.TrimStart) _
            Or C1.Win.C1Input.FormatInfoInheritFlags.TrimEnd), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.c1datAsAtDate.EditFormat.EmptyAsNull = True
        Me.c1datAsAtDate.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.ShortDate
        Me.c1datAsAtDate.EditFormat.Inherit = CType(((C1.Win.C1Input.FormatInfoInheritFlags.NullText Or C1.Win.C1Input.FormatInfoInheritFlags.TrimStart) _
            Or C1.Win.C1Input.FormatInfoInheritFlags.TrimEnd), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.c1datAsAtDate.FormatType = C1.Win.C1Input.FormatTypeEnum.ShortDate
        Me.c1datAsAtDate.Location = New System.Drawing.Point(188, 223)
        Me.c1datAsAtDate.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1datAsAtDate.Name = "c1datAsAtDate"
        Me.c1datAsAtDate.Size = New System.Drawing.Size(93, 25)
        Me.c1datAsAtDate.TabIndex = 16
        Me.c1datAsAtDate.Tag = Nothing
        Me.c1datAsAtDate.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        Me.c1datAsAtDate.VisualStyle = C1.Win.C1Input.VisualStyle.System
        '
        'btnProduceDocuments
        '
        Me.btnProduceDocuments.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnProduceDocuments.Location = New System.Drawing.Point(637, 271)
        Me.btnProduceDocuments.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnProduceDocuments.Name = "btnProduceDocuments"
        Me.btnProduceDocuments.Size = New System.Drawing.Size(90, 25)
        Me.btnProduceDocuments.TabIndex = 17
        Me.btnProduceDocuments.Text = "Next"
        Me.btnProduceDocuments.UseVisualStyleBackColor = True
        '
        'numBookDate
        '
        Me.numBookDate.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.dsDebtorStatementsControl, "STMT_CONTROL.BOOK_DATES", True))
        Me.numBookDate.Enabled = False
        Me.numBookDate.Location = New System.Drawing.Point(188, 223)
        Me.numBookDate.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.numBookDate.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.numBookDate.Name = "numBookDate"
        Me.numBookDate.Size = New System.Drawing.Size(37, 25)
        Me.numBookDate.TabIndex = 85
        Me.numBookDate.Value = New Decimal(New Integer() {75, 0, 0, 0})
        '
        'dsDebtorStatementsControl
        '
        Me.dsDebtorStatementsControl.DataSetName = "dsDebtorStatementsControl"
        Me.dsDebtorStatementsControl.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'lblAsAtDate
        '
        Me.lblAsAtDate.AutoSize = True
        Me.lblAsAtDate.Location = New System.Drawing.Point(5, 226)
        Me.lblAsAtDate.Name = "lblAsAtDate"
        Me.lblAsAtDate.Size = New System.Drawing.Size(77, 17)
        Me.lblAsAtDate.TabIndex = 15
        Me.lblAsAtDate.Text = """As at"" date"
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Location = New System.Drawing.Point(737, 271)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 25)
        Me.btnCancel.TabIndex = 18
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'Version
        '
        Me.Version.AutoSize = True
        Me.Version.ForeColor = System.Drawing.SystemColors.AppWorkspace
        Me.Version.Location = New System.Drawing.Point(3, 274)
        Me.Version.Name = "Version"
        Me.Version.Size = New System.Drawing.Size(141, 17)
        Me.Version.TabIndex = 95
        Me.Version.Text = "Version {0}.{1:00}.{2}.{3}"
        '
        'chkAllowAccountBalance
        '
        Me.chkAllowAccountBalance.AutoSize = True
        Me.chkAllowAccountBalance.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.dsDebtorStatementsControl, "STMT_CONTROL.ALLOW_ACCOUNT_BALANCE", True))
        Me.chkAllowAccountBalance.Location = New System.Drawing.Point(192, 103)
        Me.chkAllowAccountBalance.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chkAllowAccountBalance.Name = "chkAllowAccountBalance"
        Me.chkAllowAccountBalance.Size = New System.Drawing.Size(179, 21)
        Me.chkAllowAccountBalance.TabIndex = 10
        Me.chkAllowAccountBalance.Text = "Account balance (GBP) >="
        Me.chkAllowAccountBalance.UseVisualStyleBackColor = True
        '
        'lblCreditType
        '
        Me.lblCreditType.AutoSize = True
        Me.lblCreditType.Location = New System.Drawing.Point(189, 140)
        Me.lblCreditType.Name = "lblCreditType"
        Me.lblCreditType.Size = New System.Drawing.Size(72, 17)
        Me.lblCreditType.TabIndex = 12
        Me.lblCreditType.Text = "Credit type"
        '
        'numAccountBalance
        '
        Me.numAccountBalance.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.dsDebtorStatementsControl, "STMT_CONTROL.ACCOUNT_BALANCE", True))
        Me.numAccountBalance.DataBindings.Add(New System.Windows.Forms.Binding("Enabled", Me.STMTCONTROLBindingSource, "ALLOW_ACCOUNT_BALANCE", True, System.Windows.Forms.DataSourceUpdateMode.Never))
        Me.numAccountBalance.DecimalPlaces = 2
        Me.numAccountBalance.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.numAccountBalance.Location = New System.Drawing.Point(374, 101)
        Me.numAccountBalance.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.numAccountBalance.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.numAccountBalance.Minimum = New Decimal(New Integer() {2000, 0, 0, -2147483648})
        Me.numAccountBalance.Name = "numAccountBalance"
        Me.numAccountBalance.Size = New System.Drawing.Size(92, 25)
        Me.numAccountBalance.TabIndex = 11
        Me.numAccountBalance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numAccountBalance.ThousandsSeparator = True
        Me.numAccountBalance.Value = New Decimal(New Integer() {9999999, 0, 0, 0})
        '
        'STMTCONTROLBindingSource
        '
        Me.STMTCONTROLBindingSource.DataMember = "STMT_CONTROL"
        Me.STMTCONTROLBindingSource.DataSource = Me.dsDebtorStatementsControl
        '
        'rbtAccountRange
        '
        Me.rbtAccountRange.AutoSize = True
        Me.rbtAccountRange.Checked = True
        Me.rbtAccountRange.Location = New System.Drawing.Point(8, 38)
        Me.rbtAccountRange.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.rbtAccountRange.Name = "rbtAccountRange"
        Me.rbtAccountRange.Size = New System.Drawing.Size(113, 21)
        Me.rbtAccountRange.TabIndex = 0
        Me.rbtAccountRange.TabStop = True
        Me.rbtAccountRange.Text = "Account Range"
        Me.rbtAccountRange.UseVisualStyleBackColor = True
        '
        'rbtAccountSingle
        '
        Me.rbtAccountSingle.AutoSize = True
        Me.rbtAccountSingle.Location = New System.Drawing.Point(8, 189)
        Me.rbtAccountSingle.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.rbtAccountSingle.Name = "rbtAccountSingle"
        Me.rbtAccountSingle.Size = New System.Drawing.Size(111, 21)
        Me.rbtAccountSingle.TabIndex = 1
        Me.rbtAccountSingle.Text = "Single Account"
        Me.rbtAccountSingle.UseVisualStyleBackColor = True
        '
        'StmT_CONTROLTableAdapter
        '
        Me.StmT_CONTROLTableAdapter.ClearBeforeFill = True
        '
        'tjFormHeader
        '
        Me.tjFormHeader.BackColor = System.Drawing.SystemColors.Window
        Me.tjFormHeader.CaptionLeft = "Debtor Statements"
        Me.tjFormHeader.CaptionRight = "Create Statements"
        Me.tjFormHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.tjFormHeader.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!)
        Me.tjFormHeader.HelpButton = False
        Me.tjFormHeader.Location = New System.Drawing.Point(0, 0)
        Me.tjFormHeader.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.tjFormHeader.Name = "tjFormHeader"
        Me.tjFormHeader.Size = New System.Drawing.Size(840, 29)
        Me.tjFormHeader.TabIndex = 100
        '
        'c1cboCreditType
        '
        Me.c1cboCreditType.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.c1cboCreditType.Caption = "Credit Type"
        Me.c1cboCreditType.CaptionHeight = 17
        Me.c1cboCreditType.CaptionVisible = False
        Me.c1cboCreditType.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.c1cboCreditType.ColumnCaptionHeight = 17
        Me.c1cboCreditType.ColumnFooterHeight = 17
        Me.c1cboCreditType.ColumnHeaders = False
        Me.c1cboCreditType.ComboStyle = C1.Win.C1List.ComboStyleEnum.DropdownList
        Me.c1cboCreditType.ContentHeight = 20
        Me.c1cboCreditType.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.dsDebtorStatementsControl, "STMT_CONTROL.CREDIT_TYPE", True))
        Me.c1cboCreditType.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.c1cboCreditType.EditorBackColor = System.Drawing.SystemColors.Window
        Me.c1cboCreditType.EditorFont = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1cboCreditType.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.c1cboCreditType.EditorHeight = 20
        Me.c1cboCreditType.Images.Add(CType(resources.GetObject("c1cboCreditType.Images"), System.Drawing.Image))
        Me.c1cboCreditType.ItemHeight = 15
        Me.c1cboCreditType.Location = New System.Drawing.Point(374, 136)
        Me.c1cboCreditType.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1cboCreditType.MatchCol = C1.Win.C1List.MatchColEnum.AnyCol
        Me.c1cboCreditType.MatchEntryTimeout = CType(2000, Long)
        Me.c1cboCreditType.MaxDropDownItems = CType(5, Short)
        Me.c1cboCreditType.MaxLength = 32767
        Me.c1cboCreditType.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.c1cboCreditType.Name = "c1cboCreditType"
        Me.c1cboCreditType.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.c1cboCreditType.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1cboCreditType.Size = New System.Drawing.Size(226, 26)
        Me.c1cboCreditType.TabIndex = 13
        Me.c1cboCreditType.PropBag = resources.GetString("c1cboCreditType.PropBag")
        '
        'UcTJContlsLine2
        '
        Me.UcTJContlsLine2.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.UcTJContlsLine2.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(9, Byte), Integer))
        Me.UcTJContlsLine2.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.UcTJContlsLine2.FlatLineSize = 1
        Me.UcTJContlsLine2.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.UcTJContlsLine2.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.Etched
        Me.UcTJContlsLine2.Location = New System.Drawing.Point(7, 174)
        Me.UcTJContlsLine2.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.UcTJContlsLine2.Name = "UcTJContlsLine2"
        Me.UcTJContlsLine2.Size = New System.Drawing.Size(823, 3)
        Me.UcTJContlsLine2.TabIndex = 134
        '
        'UcTJContlsLine7
        '
        Me.UcTJContlsLine7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UcTJContlsLine7.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.UcTJContlsLine7.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.UcTJContlsLine7.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.UcTJContlsLine7.FlatLineSize = 2
        Me.UcTJContlsLine7.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.UcTJContlsLine7.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.Etched
        Me.UcTJContlsLine7.Location = New System.Drawing.Point(0, 260)
        Me.UcTJContlsLine7.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.UcTJContlsLine7.Name = "UcTJContlsLine7"
        Me.UcTJContlsLine7.Size = New System.Drawing.Size(840, 2)
        Me.UcTJContlsLine7.TabIndex = 135
        '
        'dsPreview
        '
        Me.dsPreview.AllowDocumentsToBeEmailed = False
        Me.dsPreview.AllowPDF = False
        Me.dsPreview.EmailMessage = ""
        Me.dsPreview.EmailSubject = ""
        Me.dsPreview.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dsPreview.Location = New System.Drawing.Point(593, 122)
        Me.dsPreview.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.dsPreview.Name = "dsPreview"
        Me.dsPreview.PreviewMode = LanriTra.ucDbtrStmtPreview.StatementPreviewMode.ViewOnly
        Me.dsPreview.Size = New System.Drawing.Size(234, 103)
        Me.dsPreview.TabIndex = 19
        Me.dsPreview.Visible = False
        '
        'tjtxtAccountFrom1
        '
        Me.tjtxtAccountFrom1.AcceptsReturn = False
        Me.tjtxtAccountFrom1.AllowPopup = False
        Me.tjtxtAccountFrom1.AllowSpaces = False
        Me.tjtxtAccountFrom1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtAccountFrom1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtAccountFrom1.DataBinding = ""
        Me.tjtxtAccountFrom1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtAccountFrom1.IsAssetNo = False
        Me.tjtxtAccountFrom1.Location = New System.Drawing.Point(192, 39)
        Me.tjtxtAccountFrom1.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtAccountFrom1.MaxLength = 8
        Me.tjtxtAccountFrom1.Name = "tjtxtAccountFrom1"
        Me.tjtxtAccountFrom1.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtAccountFrom1.ReadOnly = False
        Me.tjtxtAccountFrom1.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtAccountFrom1.Size = New System.Drawing.Size(81, 22)
        Me.tjtxtAccountFrom1.TabIndex = 136
        Me.tjtxtAccountFrom1.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.SEARCH_SUBLEDGER_DEBTORS
        Me.tjtxtAccountFrom1.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtAccountFrom1.TJLabelControl = Nothing
        Me.tjtxtAccountFrom1.ValueIsNumeric = True
        '
        'tjtxtAccountFrom2
        '
        Me.tjtxtAccountFrom2.AcceptsReturn = False
        Me.tjtxtAccountFrom2.AllowPopup = False
        Me.tjtxtAccountFrom2.AllowSpaces = False
        Me.tjtxtAccountFrom2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtAccountFrom2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtAccountFrom2.DataBinding = ""
        Me.tjtxtAccountFrom2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtAccountFrom2.IsAssetNo = False
        Me.tjtxtAccountFrom2.Location = New System.Drawing.Point(373, 39)
        Me.tjtxtAccountFrom2.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtAccountFrom2.MaxLength = 8
        Me.tjtxtAccountFrom2.Name = "tjtxtAccountFrom2"
        Me.tjtxtAccountFrom2.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtAccountFrom2.ReadOnly = False
        Me.tjtxtAccountFrom2.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtAccountFrom2.Size = New System.Drawing.Size(81, 22)
        Me.tjtxtAccountFrom2.TabIndex = 137
        Me.tjtxtAccountFrom2.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.SEARCH_SUBLEDGER_DEBTORS
        Me.tjtxtAccountFrom2.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtAccountFrom2.TJLabelControl = Nothing
        Me.tjtxtAccountFrom2.ValueIsNumeric = True
        '
        'tjtxtAccountFrom4
        '
        Me.tjtxtAccountFrom4.AcceptsReturn = False
        Me.tjtxtAccountFrom4.AllowPopup = False
        Me.tjtxtAccountFrom4.AllowSpaces = False
        Me.tjtxtAccountFrom4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtAccountFrom4.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtAccountFrom4.DataBinding = ""
        Me.tjtxtAccountFrom4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtAccountFrom4.IsAssetNo = False
        Me.tjtxtAccountFrom4.Location = New System.Drawing.Point(735, 39)
        Me.tjtxtAccountFrom4.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtAccountFrom4.MaxLength = 8
        Me.tjtxtAccountFrom4.Name = "tjtxtAccountFrom4"
        Me.tjtxtAccountFrom4.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtAccountFrom4.ReadOnly = False
        Me.tjtxtAccountFrom4.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtAccountFrom4.Size = New System.Drawing.Size(81, 22)
        Me.tjtxtAccountFrom4.TabIndex = 139
        Me.tjtxtAccountFrom4.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.SEARCH_SUBLEDGER_DEBTORS
        Me.tjtxtAccountFrom4.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtAccountFrom4.TJLabelControl = Nothing
        Me.tjtxtAccountFrom4.ValueIsNumeric = True
        '
        'tjtxtAccountFrom3
        '
        Me.tjtxtAccountFrom3.AcceptsReturn = False
        Me.tjtxtAccountFrom3.AllowPopup = False
        Me.tjtxtAccountFrom3.AllowSpaces = False
        Me.tjtxtAccountFrom3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtAccountFrom3.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtAccountFrom3.DataBinding = ""
        Me.tjtxtAccountFrom3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtAccountFrom3.IsAssetNo = False
        Me.tjtxtAccountFrom3.Location = New System.Drawing.Point(554, 39)
        Me.tjtxtAccountFrom3.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtAccountFrom3.MaxLength = 8
        Me.tjtxtAccountFrom3.Name = "tjtxtAccountFrom3"
        Me.tjtxtAccountFrom3.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtAccountFrom3.ReadOnly = False
        Me.tjtxtAccountFrom3.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtAccountFrom3.Size = New System.Drawing.Size(81, 22)
        Me.tjtxtAccountFrom3.TabIndex = 138
        Me.tjtxtAccountFrom3.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.SEARCH_SUBLEDGER_DEBTORS
        Me.tjtxtAccountFrom3.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtAccountFrom3.TJLabelControl = Nothing
        Me.tjtxtAccountFrom3.ValueIsNumeric = True
        '
        'tjtxtAccountTo4
        '
        Me.tjtxtAccountTo4.AcceptsReturn = False
        Me.tjtxtAccountTo4.AllowPopup = False
        Me.tjtxtAccountTo4.AllowSpaces = False
        Me.tjtxtAccountTo4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtAccountTo4.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtAccountTo4.DataBinding = ""
        Me.tjtxtAccountTo4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtAccountTo4.IsAssetNo = False
        Me.tjtxtAccountTo4.Location = New System.Drawing.Point(735, 69)
        Me.tjtxtAccountTo4.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtAccountTo4.MaxLength = 8
        Me.tjtxtAccountTo4.Name = "tjtxtAccountTo4"
        Me.tjtxtAccountTo4.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtAccountTo4.ReadOnly = False
        Me.tjtxtAccountTo4.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtAccountTo4.Size = New System.Drawing.Size(81, 22)
        Me.tjtxtAccountTo4.TabIndex = 143
        Me.tjtxtAccountTo4.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.SEARCH_SUBLEDGER_DEBTORS
        Me.tjtxtAccountTo4.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtAccountTo4.TJLabelControl = Nothing
        Me.tjtxtAccountTo4.ValueIsNumeric = True
        '
        'tjtxtAccountTo3
        '
        Me.tjtxtAccountTo3.AcceptsReturn = False
        Me.tjtxtAccountTo3.AllowPopup = False
        Me.tjtxtAccountTo3.AllowSpaces = False
        Me.tjtxtAccountTo3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtAccountTo3.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtAccountTo3.DataBinding = ""
        Me.tjtxtAccountTo3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtAccountTo3.IsAssetNo = False
        Me.tjtxtAccountTo3.Location = New System.Drawing.Point(554, 69)
        Me.tjtxtAccountTo3.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtAccountTo3.MaxLength = 8
        Me.tjtxtAccountTo3.Name = "tjtxtAccountTo3"
        Me.tjtxtAccountTo3.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtAccountTo3.ReadOnly = False
        Me.tjtxtAccountTo3.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtAccountTo3.Size = New System.Drawing.Size(81, 22)
        Me.tjtxtAccountTo3.TabIndex = 142
        Me.tjtxtAccountTo3.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.SEARCH_SUBLEDGER_DEBTORS
        Me.tjtxtAccountTo3.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtAccountTo3.TJLabelControl = Nothing
        Me.tjtxtAccountTo3.ValueIsNumeric = True
        '
        'tjtxtAccountTo2
        '
        Me.tjtxtAccountTo2.AcceptsReturn = False
        Me.tjtxtAccountTo2.AllowPopup = False
        Me.tjtxtAccountTo2.AllowSpaces = False
        Me.tjtxtAccountTo2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtAccountTo2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtAccountTo2.DataBinding = ""
        Me.tjtxtAccountTo2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtAccountTo2.IsAssetNo = False
        Me.tjtxtAccountTo2.Location = New System.Drawing.Point(373, 69)
        Me.tjtxtAccountTo2.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtAccountTo2.MaxLength = 8
        Me.tjtxtAccountTo2.Name = "tjtxtAccountTo2"
        Me.tjtxtAccountTo2.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtAccountTo2.ReadOnly = False
        Me.tjtxtAccountTo2.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtAccountTo2.Size = New System.Drawing.Size(81, 22)
        Me.tjtxtAccountTo2.TabIndex = 141
        Me.tjtxtAccountTo2.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.SEARCH_SUBLEDGER_DEBTORS
        Me.tjtxtAccountTo2.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtAccountTo2.TJLabelControl = Nothing
        Me.tjtxtAccountTo2.ValueIsNumeric = True
        '
        'tjtxtAccountTo1
        '
        Me.tjtxtAccountTo1.AcceptsReturn = False
        Me.tjtxtAccountTo1.AllowPopup = False
        Me.tjtxtAccountTo1.AllowSpaces = False
        Me.tjtxtAccountTo1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtAccountTo1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtAccountTo1.DataBinding = ""
        Me.tjtxtAccountTo1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtAccountTo1.IsAssetNo = False
        Me.tjtxtAccountTo1.Location = New System.Drawing.Point(192, 69)
        Me.tjtxtAccountTo1.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtAccountTo1.MaxLength = 8
        Me.tjtxtAccountTo1.Name = "tjtxtAccountTo1"
        Me.tjtxtAccountTo1.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtAccountTo1.ReadOnly = False
        Me.tjtxtAccountTo1.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtAccountTo1.Size = New System.Drawing.Size(81, 22)
        Me.tjtxtAccountTo1.TabIndex = 140
        Me.tjtxtAccountTo1.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.SEARCH_SUBLEDGER_DEBTORS
        Me.tjtxtAccountTo1.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtAccountTo1.TJLabelControl = Nothing
        Me.tjtxtAccountTo1.ValueIsNumeric = True
        '
        'tjtxtAccountSingle
        '
        Me.tjtxtAccountSingle.AcceptsReturn = False
        Me.tjtxtAccountSingle.AllowPopup = False
        Me.tjtxtAccountSingle.AllowSpaces = False
        Me.tjtxtAccountSingle.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtAccountSingle.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtAccountSingle.DataBinding = ""
        Me.tjtxtAccountSingle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtAccountSingle.IsAssetNo = False
        Me.tjtxtAccountSingle.Location = New System.Drawing.Point(188, 191)
        Me.tjtxtAccountSingle.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtAccountSingle.MaxLength = 8
        Me.tjtxtAccountSingle.Name = "tjtxtAccountSingle"
        Me.tjtxtAccountSingle.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtAccountSingle.ReadOnly = False
        Me.tjtxtAccountSingle.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtAccountSingle.Size = New System.Drawing.Size(81, 22)
        Me.tjtxtAccountSingle.TabIndex = 144
        Me.tjtxtAccountSingle.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.SEARCH_SUBLEDGER_DEBTORS
        Me.tjtxtAccountSingle.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtAccountSingle.TJLabelControl = Nothing
        Me.tjtxtAccountSingle.ValueIsNumeric = True
        '
        'lblFrom1
        '
        Me.lblFrom1.AutoSize = True
        Me.lblFrom1.Location = New System.Drawing.Point(143, 41)
        Me.lblFrom1.Name = "lblFrom1"
        Me.lblFrom1.Size = New System.Drawing.Size(38, 17)
        Me.lblFrom1.TabIndex = 145
        Me.lblFrom1.Text = "From"
        Me.lblFrom1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblFrom2
        '
        Me.lblFrom2.AutoSize = True
        Me.lblFrom2.Location = New System.Drawing.Point(324, 41)
        Me.lblFrom2.Name = "lblFrom2"
        Me.lblFrom2.Size = New System.Drawing.Size(38, 17)
        Me.lblFrom2.TabIndex = 145
        Me.lblFrom2.Text = "From"
        Me.lblFrom2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblFrom3
        '
        Me.lblFrom3.AutoSize = True
        Me.lblFrom3.Location = New System.Drawing.Point(505, 41)
        Me.lblFrom3.Name = "lblFrom3"
        Me.lblFrom3.Size = New System.Drawing.Size(38, 17)
        Me.lblFrom3.TabIndex = 145
        Me.lblFrom3.Text = "From"
        Me.lblFrom3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblFrom4
        '
        Me.lblFrom4.AutoSize = True
        Me.lblFrom4.Location = New System.Drawing.Point(686, 41)
        Me.lblFrom4.Name = "lblFrom4"
        Me.lblFrom4.Size = New System.Drawing.Size(38, 17)
        Me.lblFrom4.TabIndex = 145
        Me.lblFrom4.Text = "From"
        Me.lblFrom4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTo1
        '
        Me.lblTo1.AutoSize = True
        Me.lblTo1.Location = New System.Drawing.Point(159, 69)
        Me.lblTo1.Name = "lblTo1"
        Me.lblTo1.Size = New System.Drawing.Size(22, 17)
        Me.lblTo1.TabIndex = 145
        Me.lblTo1.Text = "To"
        Me.lblTo1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTo3
        '
        Me.lblTo3.AutoSize = True
        Me.lblTo3.Location = New System.Drawing.Point(521, 69)
        Me.lblTo3.Name = "lblTo3"
        Me.lblTo3.Size = New System.Drawing.Size(22, 17)
        Me.lblTo3.TabIndex = 145
        Me.lblTo3.Text = "To"
        Me.lblTo3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTo2
        '
        Me.lblTo2.AutoSize = True
        Me.lblTo2.Location = New System.Drawing.Point(340, 69)
        Me.lblTo2.Name = "lblTo2"
        Me.lblTo2.Size = New System.Drawing.Size(22, 17)
        Me.lblTo2.TabIndex = 145
        Me.lblTo2.Text = "To"
        Me.lblTo2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTo4
        '
        Me.lblTo4.AutoSize = True
        Me.lblTo4.Location = New System.Drawing.Point(702, 69)
        Me.lblTo4.Name = "lblTo4"
        Me.lblTo4.Size = New System.Drawing.Size(22, 17)
        Me.lblTo4.TabIndex = 145
        Me.lblTo4.Text = "To"
        Me.lblTo4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ucDbtrStmtProdDocs
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.dsPreview)
        Me.Controls.Add(Me.c1cboCreditType)
        Me.Controls.Add(Me.rbtAccountSingle)
        Me.Controls.Add(Me.rbtAccountRange)
        Me.Controls.Add(Me.chkAllowAccountBalance)
        Me.Controls.Add(Me.lblCreditType)
        Me.Controls.Add(Me.numAccountBalance)
        Me.Controls.Add(Me.tjFormHeader)
        Me.Controls.Add(Me.Version)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.c1datAsAtDate)
        Me.Controls.Add(Me.btnProduceDocuments)
        Me.Controls.Add(Me.lblAsAtDate)
        Me.Controls.Add(Me.numBookDate)
        Me.Controls.Add(Me.UcTJContlsLine2)
        Me.Controls.Add(Me.UcTJContlsLine7)
        Me.Controls.Add(Me.tjtxtAccountSingle)
        Me.Controls.Add(Me.tjtxtAccountTo4)
        Me.Controls.Add(Me.tjtxtAccountTo3)
        Me.Controls.Add(Me.tjtxtAccountTo2)
        Me.Controls.Add(Me.tjtxtAccountTo1)
        Me.Controls.Add(Me.tjtxtAccountFrom4)
        Me.Controls.Add(Me.tjtxtAccountFrom3)
        Me.Controls.Add(Me.tjtxtAccountFrom2)
        Me.Controls.Add(Me.tjtxtAccountFrom1)
        Me.Controls.Add(Me.lblTo4)
        Me.Controls.Add(Me.lblTo2)
        Me.Controls.Add(Me.lblFrom4)
        Me.Controls.Add(Me.lblTo3)
        Me.Controls.Add(Me.lblFrom2)
        Me.Controls.Add(Me.lblTo1)
        Me.Controls.Add(Me.lblFrom3)
        Me.Controls.Add(Me.lblFrom1)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MinimumSize = New System.Drawing.Size(833, 304)
        Me.Name = "ucDbtrStmtProdDocs"
        Me.Size = New System.Drawing.Size(840, 304)
        CType(Me.c1datAsAtDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numBookDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dsDebtorStatementsControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numAccountBalance, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.STMTCONTROLBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1cboCreditType, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents dsPreview As LanriTra.ucDbtrStmtPreview
    Friend WithEvents c1datAsAtDate As C1.Win.C1Input.C1DateEdit
    Friend WithEvents btnProduceDocuments As System.Windows.Forms.Button
    Friend WithEvents StmT_CONTROLTableAdapter As LanriTra.DebtorStatementsControlTableAdapters.STMT_CONTROLTableAdapter
    Friend WithEvents numBookDate As System.Windows.Forms.NumericUpDown
    Friend WithEvents dsDebtorStatementsControl As LanriTra.DebtorStatementsControl
    Friend WithEvents STMTCONTROLBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents lblAsAtDate As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Version As System.Windows.Forms.Label
    Friend WithEvents tjFormHeader As TJUI1.ucTJContlsFormHeader
    Friend WithEvents chkAllowAccountBalance As System.Windows.Forms.CheckBox
    Friend WithEvents lblCreditType As System.Windows.Forms.Label
    Friend WithEvents numAccountBalance As System.Windows.Forms.NumericUpDown
    Friend WithEvents rbtAccountRange As System.Windows.Forms.RadioButton
    Friend WithEvents rbtAccountSingle As System.Windows.Forms.RadioButton
    Friend WithEvents c1cboCreditType As C1.Win.C1List.C1Combo
    Friend WithEvents UcTJContlsLine2 As TJUI1.ucTJContlsLine
    Friend WithEvents UcTJContlsLine7 As TJUI1.ucTJContlsLine
    Friend WithEvents tjtxtAccountFrom1 As ucTJTextBox
    Friend WithEvents tjtxtAccountFrom2 As ucTJTextBox
    Friend WithEvents tjtxtAccountFrom4 As ucTJTextBox
    Friend WithEvents tjtxtAccountFrom3 As ucTJTextBox
    Friend WithEvents tjtxtAccountTo4 As ucTJTextBox
    Friend WithEvents tjtxtAccountTo3 As ucTJTextBox
    Friend WithEvents tjtxtAccountTo2 As ucTJTextBox
    Friend WithEvents tjtxtAccountTo1 As ucTJTextBox
    Friend WithEvents tjtxtAccountSingle As ucTJTextBox
    Friend WithEvents lblFrom1 As System.Windows.Forms.Label
    Friend WithEvents lblFrom2 As System.Windows.Forms.Label
    Friend WithEvents lblFrom3 As System.Windows.Forms.Label
    Friend WithEvents lblFrom4 As System.Windows.Forms.Label
    Friend WithEvents lblTo1 As System.Windows.Forms.Label
    Friend WithEvents lblTo3 As System.Windows.Forms.Label
    Friend WithEvents lblTo2 As System.Windows.Forms.Label
    Friend WithEvents lblTo4 As System.Windows.Forms.Label

End Class
