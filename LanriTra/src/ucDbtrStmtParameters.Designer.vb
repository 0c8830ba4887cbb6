<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucDbtrStmtParameters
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucDbtrStmtParameters))
        Me.lblCreditType = New System.Windows.Forms.Label()
        Me.c1cboCreditType = New C1.Win.C1List.C1Combo()
        Me.dsDebtorStatementsControl = New LanriTra.DebtorStatementsControl()
        Me.numAccountBalance = New System.Windows.Forms.NumericUpDown()
        Me.STMTCONTROLBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.lblAccounts = New System.Windows.Forms.Label()
        Me.numBookDateDayOfMonth = New System.Windows.Forms.NumericUpDown()
        Me.chkIncludeStatementDate = New System.Windows.Forms.CheckBox()
        Me.chkIncludeAsAtDate = New System.Windows.Forms.CheckBox()
        Me.txtMarkOverdueLine = New System.Windows.Forms.TextBox()
        Me.chkPrintLetterhead = New System.Windows.Forms.CheckBox()
        Me.lblNarrative = New System.Windows.Forms.Label()
        Me.txtHeaderText = New System.Windows.Forms.TextBox()
        Me.chkIncludeMultiCurrencySummary = New System.Windows.Forms.CheckBox()
        Me.chkIncludeOverdueSummary = New System.Windows.Forms.CheckBox()
        Me.lblMarkOverdueLine = New System.Windows.Forms.Label()
        Me.btnPreview = New System.Windows.Forms.Button()
        Me.btnSaveParameters = New System.Windows.Forms.Button()
        Me.lblStatementFormat = New System.Windows.Forms.Label()
        Me.lblDefaultSelection = New System.Windows.Forms.Label()
        Me.lblAsAtDate = New System.Windows.Forms.Label()
        Me.rbtnBookDateInPast = New System.Windows.Forms.RadioButton()
        Me.rbtnBookDateBeforeUserDayInMonth = New System.Windows.Forms.RadioButton()
        Me.rbtnBookDateEndOfPrecedingMonth = New System.Windows.Forms.RadioButton()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.numBookDate = New System.Windows.Forms.NumericUpDown()
        Me.lblOfMonth = New System.Windows.Forms.Label()
        Me.lblAutoEmailing = New System.Windows.Forms.Label()
        Me.chkAllowAutoEmail = New System.Windows.Forms.CheckBox()
        Me.lblEmailSubject = New System.Windows.Forms.Label()
        Me.lblEmailMessage = New System.Windows.Forms.Label()
        Me.txtEmailMessage = New System.Windows.Forms.TextBox()
        Me.txtEmailSubject = New System.Windows.Forms.TextBox()
        Me.Version = New System.Windows.Forms.Label()
        Me.chkAllowAccountBalance = New System.Windows.Forms.CheckBox()
        Me.StmT_CONTROLTableAdapter = New LanriTra.DebtorStatementsControlTableAdapters.STMT_CONTROLTableAdapter()
        Me.UcTJContlsLine3 = New TJUI1.ucTJContlsLine()
        Me.UcTJContlsLine2 = New TJUI1.ucTJContlsLine()
        Me.UcTJContlsLine1 = New TJUI1.ucTJContlsLine()
        Me.UcTJContlsFormHeader1 = New TJUI1.ucTJContlsFormHeader()
        Me.UcTJContlsLine4 = New TJUI1.ucTJContlsLine()
        Me.dspPreview = New LanriTra.ucDbtrStmtPreview()
        Me.UcTJContlsLine5 = New TJUI1.ucTJContlsLine()
        Me.UcTJContlsLine6 = New TJUI1.ucTJContlsLine()
        Me.UcTJContlsLine7 = New TJUI1.ucTJContlsLine()
        Me.tjtxtAccountTo4 = New LanriTra.ucTJTextBox()
        Me.tjtxtAccountTo3 = New LanriTra.ucTJTextBox()
        Me.tjtxtAccountTo2 = New LanriTra.ucTJTextBox()
        Me.tjtxtAccountTo1 = New LanriTra.ucTJTextBox()
        Me.tjtxtAccountFrom4 = New LanriTra.ucTJTextBox()
        Me.tjtxtAccountFrom3 = New LanriTra.ucTJTextBox()
        Me.tjtxtAccountFrom2 = New LanriTra.ucTJTextBox()
        Me.tjtxtAccountFrom1 = New LanriTra.ucTJTextBox()
        Me.lblTo4 = New System.Windows.Forms.Label()
        Me.lblTo2 = New System.Windows.Forms.Label()
        Me.lblFrom4 = New System.Windows.Forms.Label()
        Me.lblTo3 = New System.Windows.Forms.Label()
        Me.lblFrom2 = New System.Windows.Forms.Label()
        Me.lblTo1 = New System.Windows.Forms.Label()
        Me.lblFrom3 = New System.Windows.Forms.Label()
        Me.lblFrom1 = New System.Windows.Forms.Label()
        CType(Me.c1cboCreditType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dsDebtorStatementsControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numAccountBalance, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.STMTCONTROLBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numBookDateDayOfMonth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numBookDate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblCreditType
        '
        Me.lblCreditType.AutoSize = True
        Me.lblCreditType.Location = New System.Drawing.Point(534, 402)
        Me.lblCreditType.Name = "lblCreditType"
        Me.lblCreditType.Size = New System.Drawing.Size(72, 17)
        Me.lblCreditType.TabIndex = 28
        Me.lblCreditType.Text = "Credit type"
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
        Me.c1cboCreditType.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.dsDebtorStatementsControl, "STMT_CONTROL.CREDIT_TYPE", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.c1cboCreditType.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.c1cboCreditType.EditorBackColor = System.Drawing.SystemColors.Window
        Me.c1cboCreditType.EditorFont = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1cboCreditType.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.c1cboCreditType.EditorHeight = 20
        Me.c1cboCreditType.Images.Add(CType(resources.GetObject("c1cboCreditType.Images"), System.Drawing.Image))
        Me.c1cboCreditType.ItemHeight = 15
        Me.c1cboCreditType.Location = New System.Drawing.Point(616, 398)
        Me.c1cboCreditType.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1cboCreditType.MatchCol = C1.Win.C1List.MatchColEnum.[Auto]
        Me.c1cboCreditType.MatchEntryTimeout = CType(2000, Long)
        Me.c1cboCreditType.MaxDropDownItems = CType(5, Short)
        Me.c1cboCreditType.MaxLength = 32767
        Me.c1cboCreditType.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.c1cboCreditType.Name = "c1cboCreditType"
        Me.c1cboCreditType.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.c1cboCreditType.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1cboCreditType.Size = New System.Drawing.Size(226, 26)
        Me.c1cboCreditType.TabIndex = 25
        Me.c1cboCreditType.PropBag = resources.GetString("c1cboCreditType.PropBag")
        '
        'dsDebtorStatementsControl
        '
        Me.dsDebtorStatementsControl.DataSetName = "dsDebtorStatementsControl"
        Me.dsDebtorStatementsControl.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'numAccountBalance
        '
        Me.numAccountBalance.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.dsDebtorStatementsControl, "STMT_CONTROL.ACCOUNT_BALANCE", True))
        Me.numAccountBalance.DataBindings.Add(New System.Windows.Forms.Binding("Enabled", Me.STMTCONTROLBindingSource, "ALLOW_ACCOUNT_BALANCE", True, System.Windows.Forms.DataSourceUpdateMode.Never))
        Me.numAccountBalance.DecimalPlaces = 2
        Me.numAccountBalance.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numAccountBalance.InterceptArrowKeys = False
        Me.numAccountBalance.Location = New System.Drawing.Point(203, 398)
        Me.numAccountBalance.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.numAccountBalance.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.numAccountBalance.Minimum = New Decimal(New Integer() {2000, 0, 0, -2147483648})
        Me.numAccountBalance.Name = "numAccountBalance"
        Me.numAccountBalance.Size = New System.Drawing.Size(92, 25)
        Me.numAccountBalance.TabIndex = 24
        Me.numAccountBalance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numAccountBalance.ThousandsSeparator = True
        Me.numAccountBalance.Value = New Decimal(New Integer() {9999999, 0, 0, 0})
        '
        'STMTCONTROLBindingSource
        '
        Me.STMTCONTROLBindingSource.DataMember = "STMT_CONTROL"
        Me.STMTCONTROLBindingSource.DataSource = Me.dsDebtorStatementsControl
        '
        'lblAccounts
        '
        Me.lblAccounts.AutoSize = True
        Me.lblAccounts.Location = New System.Drawing.Point(14, 337)
        Me.lblAccounts.Name = "lblAccounts"
        Me.lblAccounts.Size = New System.Drawing.Size(98, 17)
        Me.lblAccounts.TabIndex = 18
        Me.lblAccounts.Text = "Account ranges"
        '
        'numBookDateDayOfMonth
        '
        Me.numBookDateDayOfMonth.Location = New System.Drawing.Point(444, 303)
        Me.numBookDateDayOfMonth.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.numBookDateDayOfMonth.Maximum = New Decimal(New Integer() {31, 0, 0, 0})
        Me.numBookDateDayOfMonth.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numBookDateDayOfMonth.Name = "numBookDateDayOfMonth"
        Me.numBookDateDayOfMonth.Size = New System.Drawing.Size(48, 25)
        Me.numBookDateDayOfMonth.TabIndex = 10
        Me.numBookDateDayOfMonth.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'chkIncludeStatementDate
        '
        Me.chkIncludeStatementDate.AutoSize = True
        Me.chkIncludeStatementDate.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.dsDebtorStatementsControl, "STMT_CONTROL.INCLUDE_PRINTED_ON_DATE", True))
        Me.chkIncludeStatementDate.Location = New System.Drawing.Point(15, 63)
        Me.chkIncludeStatementDate.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chkIncludeStatementDate.Name = "chkIncludeStatementDate"
        Me.chkIncludeStatementDate.Size = New System.Drawing.Size(159, 21)
        Me.chkIncludeStatementDate.TabIndex = 1
        Me.chkIncludeStatementDate.Text = "Include statement date"
        Me.chkIncludeStatementDate.UseVisualStyleBackColor = True
        '
        'chkIncludeAsAtDate
        '
        Me.chkIncludeAsAtDate.AutoSize = True
        Me.chkIncludeAsAtDate.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.dsDebtorStatementsControl, "STMT_CONTROL.INCLUDE_AS_AT_DATE", True))
        Me.chkIncludeAsAtDate.Location = New System.Drawing.Point(15, 87)
        Me.chkIncludeAsAtDate.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chkIncludeAsAtDate.Name = "chkIncludeAsAtDate"
        Me.chkIncludeAsAtDate.Size = New System.Drawing.Size(140, 21)
        Me.chkIncludeAsAtDate.TabIndex = 2
        Me.chkIncludeAsAtDate.Text = "Include ""as at"" date"
        Me.chkIncludeAsAtDate.UseVisualStyleBackColor = True
        '
        'txtMarkOverdueLine
        '
        Me.txtMarkOverdueLine.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.dsDebtorStatementsControl, "STMT_CONTROL.OVERDUE_MARKER", True))
        Me.txtMarkOverdueLine.Location = New System.Drawing.Point(293, 62)
        Me.txtMarkOverdueLine.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtMarkOverdueLine.MaxLength = 1
        Me.txtMarkOverdueLine.Name = "txtMarkOverdueLine"
        Me.txtMarkOverdueLine.Size = New System.Drawing.Size(17, 25)
        Me.txtMarkOverdueLine.TabIndex = 4
        '
        'chkPrintLetterhead
        '
        Me.chkPrintLetterhead.AutoSize = True
        Me.chkPrintLetterhead.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.dsDebtorStatementsControl, "STMT_CONTROL.PRINT_LETTERHEADS", True))
        Me.chkPrintLetterhead.Location = New System.Drawing.Point(15, 111)
        Me.chkPrintLetterhead.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chkPrintLetterhead.Name = "chkPrintLetterhead"
        Me.chkPrintLetterhead.Size = New System.Drawing.Size(241, 21)
        Me.chkPrintLetterhead.TabIndex = 3
        Me.chkPrintLetterhead.Text = "Apply heading to printed documents"
        Me.chkPrintLetterhead.UseVisualStyleBackColor = True
        '
        'lblNarrative
        '
        Me.lblNarrative.AutoSize = True
        Me.lblNarrative.Location = New System.Drawing.Point(12, 135)
        Me.lblNarrative.Name = "lblNarrative"
        Me.lblNarrative.Size = New System.Drawing.Size(62, 17)
        Me.lblNarrative.TabIndex = 13
        Me.lblNarrative.Text = "Narrative"
        '
        'txtHeaderText
        '
        Me.txtHeaderText.AcceptsReturn = True
        Me.txtHeaderText.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.dsDebtorStatementsControl, "STMT_CONTROL.HEADER_TEXT", True))
        Me.txtHeaderText.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.txtHeaderText.Location = New System.Drawing.Point(121, 140)
        Me.txtHeaderText.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtHeaderText.MaxLength = 3000
        Me.txtHeaderText.Multiline = True
        Me.txtHeaderText.Name = "txtHeaderText"
        Me.txtHeaderText.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtHeaderText.Size = New System.Drawing.Size(725, 128)
        Me.txtHeaderText.TabIndex = 7
        Me.txtHeaderText.Text = "" & Global.Microsoft.VisualBasic.ChrW(13)
        Me.txtHeaderText.WordWrap = False
        '
        'chkIncludeMultiCurrencySummary
        '
        Me.chkIncludeMultiCurrencySummary.AutoSize = True
        Me.chkIncludeMultiCurrencySummary.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.dsDebtorStatementsControl, "STMT_CONTROL.PRINT_ODUE_SMRY_HOME_CURR", True))
        Me.chkIncludeMultiCurrencySummary.Location = New System.Drawing.Point(293, 111)
        Me.chkIncludeMultiCurrencySummary.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chkIncludeMultiCurrencySummary.Name = "chkIncludeMultiCurrencySummary"
        Me.chkIncludeMultiCurrencySummary.Size = New System.Drawing.Size(455, 21)
        Me.chkIncludeMultiCurrencySummary.TabIndex = 6
        Me.chkIncludeMultiCurrencySummary.Text = "On multi-currency statements include overdue summary in home currency"
        Me.chkIncludeMultiCurrencySummary.UseVisualStyleBackColor = True
        '
        'chkIncludeOverdueSummary
        '
        Me.chkIncludeOverdueSummary.AutoSize = True
        Me.chkIncludeOverdueSummary.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.dsDebtorStatementsControl, "STMT_CONTROL.PRINT_ODUE_SMRY", True))
        Me.chkIncludeOverdueSummary.Location = New System.Drawing.Point(293, 87)
        Me.chkIncludeOverdueSummary.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chkIncludeOverdueSummary.Name = "chkIncludeOverdueSummary"
        Me.chkIncludeOverdueSummary.Size = New System.Drawing.Size(177, 21)
        Me.chkIncludeOverdueSummary.TabIndex = 5
        Me.chkIncludeOverdueSummary.Text = "Include overdue summary"
        Me.chkIncludeOverdueSummary.UseVisualStyleBackColor = True
        '
        'lblMarkOverdueLine
        '
        Me.lblMarkOverdueLine.AutoSize = True
        Me.lblMarkOverdueLine.Location = New System.Drawing.Point(311, 65)
        Me.lblMarkOverdueLine.Name = "lblMarkOverdueLine"
        Me.lblMarkOverdueLine.Size = New System.Drawing.Size(208, 17)
        Me.lblMarkOverdueLine.TabIndex = 1
        Me.lblMarkOverdueLine.Text = "Character to identify overdue lines"
        '
        'btnPreview
        '
        Me.btnPreview.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPreview.Location = New System.Drawing.Point(10, 621)
        Me.btnPreview.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(90, 25)
        Me.btnPreview.TabIndex = 29
        Me.btnPreview.Text = "Preview"
        Me.btnPreview.UseVisualStyleBackColor = True
        '
        'btnSaveParameters
        '
        Me.btnSaveParameters.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSaveParameters.Location = New System.Drawing.Point(664, 621)
        Me.btnSaveParameters.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnSaveParameters.Name = "btnSaveParameters"
        Me.btnSaveParameters.Size = New System.Drawing.Size(90, 25)
        Me.btnSaveParameters.TabIndex = 30
        Me.btnSaveParameters.Text = "Save"
        Me.btnSaveParameters.UseVisualStyleBackColor = True
        '
        'lblStatementFormat
        '
        Me.lblStatementFormat.AutoSize = True
        Me.lblStatementFormat.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!)
        Me.lblStatementFormat.ForeColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(9, Byte), Integer))
        Me.lblStatementFormat.Location = New System.Drawing.Point(14, 36)
        Me.lblStatementFormat.Name = "lblStatementFormat"
        Me.lblStatementFormat.Size = New System.Drawing.Size(119, 17)
        Me.lblStatementFormat.TabIndex = 14
        Me.lblStatementFormat.Text = "Statement Format"
        '
        'lblDefaultSelection
        '
        Me.lblDefaultSelection.AutoSize = True
        Me.lblDefaultSelection.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!)
        Me.lblDefaultSelection.ForeColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(9, Byte), Integer))
        Me.lblDefaultSelection.Location = New System.Drawing.Point(14, 277)
        Me.lblDefaultSelection.Name = "lblDefaultSelection"
        Me.lblDefaultSelection.Size = New System.Drawing.Size(109, 17)
        Me.lblDefaultSelection.TabIndex = 14
        Me.lblDefaultSelection.Text = "Default Selection"
        '
        'lblAsAtDate
        '
        Me.lblAsAtDate.AutoSize = True
        Me.lblAsAtDate.Location = New System.Drawing.Point(10, 307)
        Me.lblAsAtDate.Name = "lblAsAtDate"
        Me.lblAsAtDate.Size = New System.Drawing.Size(77, 17)
        Me.lblAsAtDate.TabIndex = 16
        Me.lblAsAtDate.Text = """As at"" date"
        '
        'rbtnBookDateInPast
        '
        Me.rbtnBookDateInPast.AutoSize = True
        Me.rbtnBookDateInPast.Location = New System.Drawing.Point(615, 305)
        Me.rbtnBookDateInPast.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.rbtnBookDateInPast.Name = "rbtnBookDateInPast"
        Me.rbtnBookDateInPast.Size = New System.Drawing.Size(114, 21)
        Me.rbtnBookDateInPast.TabIndex = 11
        Me.rbtnBookDateInPast.Text = "Statement date"
        Me.rbtnBookDateInPast.UseVisualStyleBackColor = True
        '
        'rbtnBookDateBeforeUserDayInMonth
        '
        Me.rbtnBookDateBeforeUserDayInMonth.AutoSize = True
        Me.rbtnBookDateBeforeUserDayInMonth.Location = New System.Drawing.Point(386, 305)
        Me.rbtnBookDateBeforeUserDayInMonth.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.rbtnBookDateBeforeUserDayInMonth.Name = "rbtnBookDateBeforeUserDayInMonth"
        Me.rbtnBookDateBeforeUserDayInMonth.Size = New System.Drawing.Size(52, 21)
        Me.rbtnBookDateBeforeUserDayInMonth.TabIndex = 9
        Me.rbtnBookDateBeforeUserDayInMonth.Text = "Day "
        Me.rbtnBookDateBeforeUserDayInMonth.UseVisualStyleBackColor = True
        '
        'rbtnBookDateEndOfPrecedingMonth
        '
        Me.rbtnBookDateEndOfPrecedingMonth.AutoSize = True
        Me.rbtnBookDateEndOfPrecedingMonth.Checked = True
        Me.rbtnBookDateEndOfPrecedingMonth.Location = New System.Drawing.Point(165, 305)
        Me.rbtnBookDateEndOfPrecedingMonth.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.rbtnBookDateEndOfPrecedingMonth.Name = "rbtnBookDateEndOfPrecedingMonth"
        Me.rbtnBookDateEndOfPrecedingMonth.Size = New System.Drawing.Size(168, 21)
        Me.rbtnBookDateEndOfPrecedingMonth.TabIndex = 8
        Me.rbtnBookDateEndOfPrecedingMonth.TabStop = True
        Me.rbtnBookDateEndOfPrecedingMonth.Text = "End of preceding month"
        Me.rbtnBookDateEndOfPrecedingMonth.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Location = New System.Drawing.Point(760, 621)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 25)
        Me.btnCancel.TabIndex = 31
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'numBookDate
        '
        Me.numBookDate.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.dsDebtorStatementsControl, "STMT_CONTROL.BOOK_DATES", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.numBookDate.Location = New System.Drawing.Point(454, 303)
        Me.numBookDate.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.numBookDate.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.numBookDate.Name = "numBookDate"
        Me.numBookDate.Size = New System.Drawing.Size(37, 25)
        Me.numBookDate.TabIndex = 29
        '
        'lblOfMonth
        '
        Me.lblOfMonth.AutoSize = True
        Me.lblOfMonth.Location = New System.Drawing.Point(498, 307)
        Me.lblOfMonth.Name = "lblOfMonth"
        Me.lblOfMonth.Size = New System.Drawing.Size(61, 17)
        Me.lblOfMonth.TabIndex = 31
        Me.lblOfMonth.Text = "of month"
        '
        'lblAutoEmailing
        '
        Me.lblAutoEmailing.AutoSize = True
        Me.lblAutoEmailing.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!)
        Me.lblAutoEmailing.ForeColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(9, Byte), Integer))
        Me.lblAutoEmailing.Location = New System.Drawing.Point(14, 432)
        Me.lblAutoEmailing.Name = "lblAutoEmailing"
        Me.lblAutoEmailing.Size = New System.Drawing.Size(131, 17)
        Me.lblAutoEmailing.TabIndex = 69
        Me.lblAutoEmailing.Text = "Automatic E-mailing"
        '
        'chkAllowAutoEmail
        '
        Me.chkAllowAutoEmail.AutoSize = True
        Me.chkAllowAutoEmail.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.dsDebtorStatementsControl, "STMT_CONTROL.ALLOW_AUTO_EMAIL", True))
        Me.chkAllowAutoEmail.Location = New System.Drawing.Point(15, 459)
        Me.chkAllowAutoEmail.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chkAllowAutoEmail.Name = "chkAllowAutoEmail"
        Me.chkAllowAutoEmail.Size = New System.Drawing.Size(296, 21)
        Me.chkAllowAutoEmail.TabIndex = 26
        Me.chkAllowAutoEmail.Text = "Allow documents to be e-mailed automatically"
        Me.chkAllowAutoEmail.UseVisualStyleBackColor = True
        '
        'lblEmailSubject
        '
        Me.lblEmailSubject.AutoSize = True
        Me.lblEmailSubject.Location = New System.Drawing.Point(12, 485)
        Me.lblEmailSubject.Name = "lblEmailSubject"
        Me.lblEmailSubject.Size = New System.Drawing.Size(89, 17)
        Me.lblEmailSubject.TabIndex = 71
        Me.lblEmailSubject.Text = "E-mail subject"
        '
        'lblEmailMessage
        '
        Me.lblEmailMessage.AutoSize = True
        Me.lblEmailMessage.Location = New System.Drawing.Point(12, 515)
        Me.lblEmailMessage.Name = "lblEmailMessage"
        Me.lblEmailMessage.Size = New System.Drawing.Size(100, 17)
        Me.lblEmailMessage.TabIndex = 72
        Me.lblEmailMessage.Text = "E-mail message"
        '
        'txtEmailMessage
        '
        Me.txtEmailMessage.AcceptsReturn = True
        Me.txtEmailMessage.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.dsDebtorStatementsControl, "STMT_CONTROL.EMAIL_MESSAGE", True))
        Me.txtEmailMessage.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmailMessage.Location = New System.Drawing.Point(121, 512)
        Me.txtEmailMessage.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtEmailMessage.Multiline = True
        Me.txtEmailMessage.Name = "txtEmailMessage"
        Me.txtEmailMessage.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtEmailMessage.Size = New System.Drawing.Size(728, 89)
        Me.txtEmailMessage.TabIndex = 28
        Me.txtEmailMessage.Text = "Account Statement Attached"
        '
        'txtEmailSubject
        '
        Me.txtEmailSubject.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.dsDebtorStatementsControl, "STMT_CONTROL.EMAIL_SUBJECT", True))
        Me.txtEmailSubject.Location = New System.Drawing.Point(121, 482)
        Me.txtEmailSubject.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtEmailSubject.Name = "txtEmailSubject"
        Me.txtEmailSubject.Size = New System.Drawing.Size(728, 25)
        Me.txtEmailSubject.TabIndex = 27
        '
        'Version
        '
        Me.Version.AutoSize = True
        Me.Version.ForeColor = System.Drawing.SystemColors.AppWorkspace
        Me.Version.Location = New System.Drawing.Point(114, 625)
        Me.Version.Name = "Version"
        Me.Version.Size = New System.Drawing.Size(141, 17)
        Me.Version.TabIndex = 79
        Me.Version.Text = "Version {0}.{1:00}.{2}.{3}"
        '
        'chkAllowAccountBalance
        '
        Me.chkAllowAccountBalance.AutoSize = True
        Me.chkAllowAccountBalance.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.dsDebtorStatementsControl, "STMT_CONTROL.ALLOW_ACCOUNT_BALANCE", True))
        Me.chkAllowAccountBalance.Location = New System.Drawing.Point(17, 400)
        Me.chkAllowAccountBalance.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chkAllowAccountBalance.Name = "chkAllowAccountBalance"
        Me.chkAllowAccountBalance.Size = New System.Drawing.Size(179, 21)
        Me.chkAllowAccountBalance.TabIndex = 23
        Me.chkAllowAccountBalance.Text = "Account balance (GBP) >="
        Me.chkAllowAccountBalance.UseVisualStyleBackColor = True
        '
        'StmT_CONTROLTableAdapter
        '
        Me.StmT_CONTROLTableAdapter.ClearBeforeFill = True
        '
        'UcTJContlsLine3
        '
        Me.UcTJContlsLine3.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.UcTJContlsLine3.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(9, Byte), Integer))
        Me.UcTJContlsLine3.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.UcTJContlsLine3.FlatLineSize = 1
        Me.UcTJContlsLine3.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.UcTJContlsLine3.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.tjlSolid
        Me.UcTJContlsLine3.Location = New System.Drawing.Point(10, 450)
        Me.UcTJContlsLine3.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.UcTJContlsLine3.Name = "UcTJContlsLine3"
        Me.UcTJContlsLine3.Size = New System.Drawing.Size(833, 2)
        Me.UcTJContlsLine3.TabIndex = 83
        Me.UcTJContlsLine3.TabStop = False
        '
        'UcTJContlsLine2
        '
        Me.UcTJContlsLine2.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.UcTJContlsLine2.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(9, Byte), Integer))
        Me.UcTJContlsLine2.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.UcTJContlsLine2.FlatLineSize = 1
        Me.UcTJContlsLine2.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.UcTJContlsLine2.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.tjlSolid
        Me.UcTJContlsLine2.Location = New System.Drawing.Point(10, 295)
        Me.UcTJContlsLine2.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.UcTJContlsLine2.Name = "UcTJContlsLine2"
        Me.UcTJContlsLine2.Size = New System.Drawing.Size(833, 3)
        Me.UcTJContlsLine2.TabIndex = 82
        Me.UcTJContlsLine2.TabStop = False
        '
        'UcTJContlsLine1
        '
        Me.UcTJContlsLine1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.UcTJContlsLine1.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(9, Byte), Integer))
        Me.UcTJContlsLine1.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.UcTJContlsLine1.FlatLineSize = 1
        Me.UcTJContlsLine1.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.UcTJContlsLine1.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.tjlSolid
        Me.UcTJContlsLine1.Location = New System.Drawing.Point(10, 54)
        Me.UcTJContlsLine1.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.UcTJContlsLine1.Name = "UcTJContlsLine1"
        Me.UcTJContlsLine1.Size = New System.Drawing.Size(833, 2)
        Me.UcTJContlsLine1.TabIndex = 81
        Me.UcTJContlsLine1.TabStop = False
        '
        'UcTJContlsFormHeader1
        '
        Me.UcTJContlsFormHeader1.BackColor = System.Drawing.SystemColors.Window
        Me.UcTJContlsFormHeader1.CaptionLeft = "HeaderLeft"
        Me.UcTJContlsFormHeader1.CaptionRight = "HeaderRight"
        Me.UcTJContlsFormHeader1.Dock = System.Windows.Forms.DockStyle.Top
        Me.UcTJContlsFormHeader1.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!)
        Me.UcTJContlsFormHeader1.HelpButton = False
        Me.UcTJContlsFormHeader1.Location = New System.Drawing.Point(0, 0)
        Me.UcTJContlsFormHeader1.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.UcTJContlsFormHeader1.Name = "UcTJContlsFormHeader1"
        Me.UcTJContlsFormHeader1.Size = New System.Drawing.Size(1049, 29)
        Me.UcTJContlsFormHeader1.TabIndex = 80
        Me.UcTJContlsFormHeader1.TabStop = False
        '
        'UcTJContlsLine4
        '
        Me.UcTJContlsLine4.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.UcTJContlsLine4.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(9, Byte), Integer))
        Me.UcTJContlsLine4.ColourLightLine = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(9, Byte), Integer))
        Me.UcTJContlsLine4.FlatLineSize = 5
        Me.UcTJContlsLine4.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.UcTJContlsLine4.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.tjlThick
        Me.UcTJContlsLine4.Location = New System.Drawing.Point(10, 34)
        Me.UcTJContlsLine4.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.UcTJContlsLine4.Name = "UcTJContlsLine4"
        Me.UcTJContlsLine4.Size = New System.Drawing.Size(6, 20)
        Me.UcTJContlsLine4.TabIndex = 104
        Me.UcTJContlsLine4.TabStop = False
        '
        'dspPreview
        '
        Me.dspPreview.AllowDocumentsToBeEmailed = False
        Me.dspPreview.AllowPDF = False
        Me.dspPreview.EmailMessage = ""
        Me.dspPreview.EmailSubject = ""
        Me.dspPreview.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dspPreview.Location = New System.Drawing.Point(848, 298)
        Me.dspPreview.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.dspPreview.Name = "dspPreview"
        Me.dspPreview.PreviewMode = LanriTra.ucDbtrStmtPreview.StatementPreviewMode.ViewOnly
        Me.dspPreview.Size = New System.Drawing.Size(203, 347)
        Me.dspPreview.TabIndex = 32
        Me.dspPreview.Visible = False
        '
        'UcTJContlsLine5
        '
        Me.UcTJContlsLine5.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.UcTJContlsLine5.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(9, Byte), Integer))
        Me.UcTJContlsLine5.ColourLightLine = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(9, Byte), Integer))
        Me.UcTJContlsLine5.FlatLineSize = 5
        Me.UcTJContlsLine5.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.UcTJContlsLine5.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.tjlThick
        Me.UcTJContlsLine5.Location = New System.Drawing.Point(10, 430)
        Me.UcTJContlsLine5.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.UcTJContlsLine5.Name = "UcTJContlsLine5"
        Me.UcTJContlsLine5.Size = New System.Drawing.Size(6, 20)
        Me.UcTJContlsLine5.TabIndex = 105
        Me.UcTJContlsLine5.TabStop = False
        '
        'UcTJContlsLine6
        '
        Me.UcTJContlsLine6.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.UcTJContlsLine6.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(9, Byte), Integer))
        Me.UcTJContlsLine6.ColourLightLine = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(9, Byte), Integer))
        Me.UcTJContlsLine6.FlatLineSize = 5
        Me.UcTJContlsLine6.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.UcTJContlsLine6.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.tjlThick
        Me.UcTJContlsLine6.Location = New System.Drawing.Point(10, 275)
        Me.UcTJContlsLine6.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.UcTJContlsLine6.Name = "UcTJContlsLine6"
        Me.UcTJContlsLine6.Size = New System.Drawing.Size(6, 20)
        Me.UcTJContlsLine6.TabIndex = 106
        Me.UcTJContlsLine6.TabStop = False
        '
        'UcTJContlsLine7
        '
        Me.UcTJContlsLine7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UcTJContlsLine7.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.UcTJContlsLine7.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.UcTJContlsLine7.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.UcTJContlsLine7.FlatLineSize = 2
        Me.UcTJContlsLine7.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.UcTJContlsLine7.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.tjlSolid
        Me.UcTJContlsLine7.Location = New System.Drawing.Point(0, 609)
        Me.UcTJContlsLine7.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.UcTJContlsLine7.Name = "UcTJContlsLine7"
        Me.UcTJContlsLine7.Size = New System.Drawing.Size(1049, 2)
        Me.UcTJContlsLine7.TabIndex = 107
        Me.UcTJContlsLine7.TabStop = False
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
        Me.tjtxtAccountTo4.Location = New System.Drawing.Point(761, 366)
        Me.tjtxtAccountTo4.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtAccountTo4.MaxLength = 8
        Me.tjtxtAccountTo4.Name = "tjtxtAccountTo4"
        Me.tjtxtAccountTo4.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtAccountTo4.ReadOnly = False
        Me.tjtxtAccountTo4.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtAccountTo4.Size = New System.Drawing.Size(81, 22)
        Me.tjtxtAccountTo4.TabIndex = 19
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
        Me.tjtxtAccountTo3.Location = New System.Drawing.Point(575, 366)
        Me.tjtxtAccountTo3.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtAccountTo3.MaxLength = 8
        Me.tjtxtAccountTo3.Name = "tjtxtAccountTo3"
        Me.tjtxtAccountTo3.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtAccountTo3.ReadOnly = False
        Me.tjtxtAccountTo3.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtAccountTo3.Size = New System.Drawing.Size(81, 22)
        Me.tjtxtAccountTo3.TabIndex = 17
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
        Me.tjtxtAccountTo2.Location = New System.Drawing.Point(389, 366)
        Me.tjtxtAccountTo2.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtAccountTo2.MaxLength = 8
        Me.tjtxtAccountTo2.Name = "tjtxtAccountTo2"
        Me.tjtxtAccountTo2.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtAccountTo2.ReadOnly = False
        Me.tjtxtAccountTo2.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtAccountTo2.Size = New System.Drawing.Size(81, 22)
        Me.tjtxtAccountTo2.TabIndex = 15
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
        Me.tjtxtAccountTo1.Location = New System.Drawing.Point(203, 366)
        Me.tjtxtAccountTo1.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtAccountTo1.MaxLength = 8
        Me.tjtxtAccountTo1.Name = "tjtxtAccountTo1"
        Me.tjtxtAccountTo1.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtAccountTo1.ReadOnly = False
        Me.tjtxtAccountTo1.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtAccountTo1.Size = New System.Drawing.Size(81, 22)
        Me.tjtxtAccountTo1.TabIndex = 13
        Me.tjtxtAccountTo1.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.SEARCH_SUBLEDGER_DEBTORS
        Me.tjtxtAccountTo1.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtAccountTo1.TJLabelControl = Nothing
        Me.tjtxtAccountTo1.ValueIsNumeric = True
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
        Me.tjtxtAccountFrom4.Location = New System.Drawing.Point(761, 336)
        Me.tjtxtAccountFrom4.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtAccountFrom4.MaxLength = 8
        Me.tjtxtAccountFrom4.Name = "tjtxtAccountFrom4"
        Me.tjtxtAccountFrom4.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtAccountFrom4.ReadOnly = False
        Me.tjtxtAccountFrom4.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtAccountFrom4.Size = New System.Drawing.Size(81, 22)
        Me.tjtxtAccountFrom4.TabIndex = 18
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
        Me.tjtxtAccountFrom3.Location = New System.Drawing.Point(575, 336)
        Me.tjtxtAccountFrom3.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtAccountFrom3.MaxLength = 8
        Me.tjtxtAccountFrom3.Name = "tjtxtAccountFrom3"
        Me.tjtxtAccountFrom3.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtAccountFrom3.ReadOnly = False
        Me.tjtxtAccountFrom3.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtAccountFrom3.Size = New System.Drawing.Size(81, 22)
        Me.tjtxtAccountFrom3.TabIndex = 16
        Me.tjtxtAccountFrom3.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.SEARCH_SUBLEDGER_DEBTORS
        Me.tjtxtAccountFrom3.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtAccountFrom3.TJLabelControl = Nothing
        Me.tjtxtAccountFrom3.ValueIsNumeric = True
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
        Me.tjtxtAccountFrom2.Location = New System.Drawing.Point(389, 336)
        Me.tjtxtAccountFrom2.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtAccountFrom2.MaxLength = 8
        Me.tjtxtAccountFrom2.Name = "tjtxtAccountFrom2"
        Me.tjtxtAccountFrom2.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtAccountFrom2.ReadOnly = False
        Me.tjtxtAccountFrom2.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtAccountFrom2.Size = New System.Drawing.Size(81, 22)
        Me.tjtxtAccountFrom2.TabIndex = 14
        Me.tjtxtAccountFrom2.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.SEARCH_SUBLEDGER_DEBTORS
        Me.tjtxtAccountFrom2.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtAccountFrom2.TJLabelControl = Nothing
        Me.tjtxtAccountFrom2.ValueIsNumeric = True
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
        Me.tjtxtAccountFrom1.Location = New System.Drawing.Point(203, 336)
        Me.tjtxtAccountFrom1.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtAccountFrom1.MaxLength = 8
        Me.tjtxtAccountFrom1.Name = "tjtxtAccountFrom1"
        Me.tjtxtAccountFrom1.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtAccountFrom1.ReadOnly = False
        Me.tjtxtAccountFrom1.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtAccountFrom1.Size = New System.Drawing.Size(81, 22)
        Me.tjtxtAccountFrom1.TabIndex = 12
        Me.tjtxtAccountFrom1.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.SEARCH_SUBLEDGER_DEBTORS
        Me.tjtxtAccountFrom1.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtAccountFrom1.TJLabelControl = Nothing
        Me.tjtxtAccountFrom1.ValueIsNumeric = True
        '
        'lblTo4
        '
        Me.lblTo4.AutoSize = True
        Me.lblTo4.Location = New System.Drawing.Point(728, 366)
        Me.lblTo4.Name = "lblTo4"
        Me.lblTo4.Size = New System.Drawing.Size(22, 17)
        Me.lblTo4.TabIndex = 154
        Me.lblTo4.Text = "To"
        Me.lblTo4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTo2
        '
        Me.lblTo2.AutoSize = True
        Me.lblTo2.Location = New System.Drawing.Point(356, 366)
        Me.lblTo2.Name = "lblTo2"
        Me.lblTo2.Size = New System.Drawing.Size(22, 17)
        Me.lblTo2.TabIndex = 155
        Me.lblTo2.Text = "To"
        Me.lblTo2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblFrom4
        '
        Me.lblFrom4.AutoSize = True
        Me.lblFrom4.Location = New System.Drawing.Point(712, 338)
        Me.lblFrom4.Name = "lblFrom4"
        Me.lblFrom4.Size = New System.Drawing.Size(38, 17)
        Me.lblFrom4.TabIndex = 156
        Me.lblFrom4.Text = "From"
        Me.lblFrom4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTo3
        '
        Me.lblTo3.AutoSize = True
        Me.lblTo3.Location = New System.Drawing.Point(542, 366)
        Me.lblTo3.Name = "lblTo3"
        Me.lblTo3.Size = New System.Drawing.Size(22, 17)
        Me.lblTo3.TabIndex = 157
        Me.lblTo3.Text = "To"
        Me.lblTo3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblFrom2
        '
        Me.lblFrom2.AutoSize = True
        Me.lblFrom2.Location = New System.Drawing.Point(340, 338)
        Me.lblFrom2.Name = "lblFrom2"
        Me.lblFrom2.Size = New System.Drawing.Size(38, 17)
        Me.lblFrom2.TabIndex = 158
        Me.lblFrom2.Text = "From"
        Me.lblFrom2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTo1
        '
        Me.lblTo1.AutoSize = True
        Me.lblTo1.Location = New System.Drawing.Point(170, 366)
        Me.lblTo1.Name = "lblTo1"
        Me.lblTo1.Size = New System.Drawing.Size(22, 17)
        Me.lblTo1.TabIndex = 159
        Me.lblTo1.Text = "To"
        Me.lblTo1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblFrom3
        '
        Me.lblFrom3.AutoSize = True
        Me.lblFrom3.Location = New System.Drawing.Point(526, 338)
        Me.lblFrom3.Name = "lblFrom3"
        Me.lblFrom3.Size = New System.Drawing.Size(38, 17)
        Me.lblFrom3.TabIndex = 160
        Me.lblFrom3.Text = "From"
        Me.lblFrom3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblFrom1
        '
        Me.lblFrom1.AutoSize = True
        Me.lblFrom1.Location = New System.Drawing.Point(154, 338)
        Me.lblFrom1.Name = "lblFrom1"
        Me.lblFrom1.Size = New System.Drawing.Size(38, 17)
        Me.lblFrom1.TabIndex = 161
        Me.lblFrom1.Text = "From"
        Me.lblFrom1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ucDbtrStmtParameters
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.dspPreview)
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
        Me.Controls.Add(Me.UcTJContlsLine6)
        Me.Controls.Add(Me.UcTJContlsLine5)
        Me.Controls.Add(Me.UcTJContlsLine4)
        Me.Controls.Add(Me.chkAllowAccountBalance)
        Me.Controls.Add(Me.UcTJContlsLine3)
        Me.Controls.Add(Me.UcTJContlsLine2)
        Me.Controls.Add(Me.UcTJContlsLine1)
        Me.Controls.Add(Me.UcTJContlsFormHeader1)
        Me.Controls.Add(Me.Version)
        Me.Controls.Add(Me.txtEmailSubject)
        Me.Controls.Add(Me.txtEmailMessage)
        Me.Controls.Add(Me.lblEmailMessage)
        Me.Controls.Add(Me.lblEmailSubject)
        Me.Controls.Add(Me.chkAllowAutoEmail)
        Me.Controls.Add(Me.numBookDateDayOfMonth)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.c1cboCreditType)
        Me.Controls.Add(Me.lblCreditType)
        Me.Controls.Add(Me.numAccountBalance)
        Me.Controls.Add(Me.lblAccounts)
        Me.Controls.Add(Me.rbtnBookDateInPast)
        Me.Controls.Add(Me.rbtnBookDateBeforeUserDayInMonth)
        Me.Controls.Add(Me.rbtnBookDateEndOfPrecedingMonth)
        Me.Controls.Add(Me.lblAsAtDate)
        Me.Controls.Add(Me.txtHeaderText)
        Me.Controls.Add(Me.chkIncludeMultiCurrencySummary)
        Me.Controls.Add(Me.lblMarkOverdueLine)
        Me.Controls.Add(Me.chkIncludeOverdueSummary)
        Me.Controls.Add(Me.txtMarkOverdueLine)
        Me.Controls.Add(Me.chkPrintLetterhead)
        Me.Controls.Add(Me.chkIncludeStatementDate)
        Me.Controls.Add(Me.chkIncludeAsAtDate)
        Me.Controls.Add(Me.btnSaveParameters)
        Me.Controls.Add(Me.btnPreview)
        Me.Controls.Add(Me.lblOfMonth)
        Me.Controls.Add(Me.numBookDate)
        Me.Controls.Add(Me.lblNarrative)
        Me.Controls.Add(Me.lblStatementFormat)
        Me.Controls.Add(Me.lblAutoEmailing)
        Me.Controls.Add(Me.lblDefaultSelection)
        Me.Controls.Add(Me.UcTJContlsLine7)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "ucDbtrStmtParameters"
        Me.Size = New System.Drawing.Size(1049, 655)
        CType(Me.c1cboCreditType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dsDebtorStatementsControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numAccountBalance, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.STMTCONTROLBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numBookDateDayOfMonth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numBookDate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblCreditType As System.Windows.Forms.Label
    Friend WithEvents numAccountBalance As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblAccounts As System.Windows.Forms.Label
    Friend WithEvents numBookDateDayOfMonth As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkIncludeStatementDate As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncludeAsAtDate As System.Windows.Forms.CheckBox
    Friend WithEvents txtMarkOverdueLine As System.Windows.Forms.TextBox
    Friend WithEvents chkPrintLetterhead As System.Windows.Forms.CheckBox
    Friend WithEvents lblNarrative As System.Windows.Forms.Label
    Friend WithEvents txtHeaderText As System.Windows.Forms.TextBox
    Friend WithEvents chkIncludeMultiCurrencySummary As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncludeOverdueSummary As System.Windows.Forms.CheckBox
    Friend WithEvents lblMarkOverdueLine As System.Windows.Forms.Label
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents c1cboCreditType As C1.Win.C1List.C1Combo
    Friend WithEvents btnSaveParameters As System.Windows.Forms.Button
    Friend WithEvents lblStatementFormat As System.Windows.Forms.Label
    Friend WithEvents lblDefaultSelection As System.Windows.Forms.Label
    Friend WithEvents lblAsAtDate As System.Windows.Forms.Label
    Friend WithEvents rbtnBookDateInPast As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnBookDateBeforeUserDayInMonth As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnBookDateEndOfPrecedingMonth As System.Windows.Forms.RadioButton
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents numBookDate As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblOfMonth As System.Windows.Forms.Label
    Friend WithEvents dspPreview As LanriTra.ucDbtrStmtPreview
    Friend WithEvents STMTCONTROLBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents StmT_CONTROLTableAdapter As LanriTra.DebtorStatementsControlTableAdapters.STMT_CONTROLTableAdapter
    Friend WithEvents dsDebtorStatementsControl As LanriTra.DebtorStatementsControl
    Friend WithEvents lblAutoEmailing As System.Windows.Forms.Label
    Friend WithEvents chkAllowAutoEmail As System.Windows.Forms.CheckBox
    Friend WithEvents lblEmailSubject As System.Windows.Forms.Label
    Friend WithEvents lblEmailMessage As System.Windows.Forms.Label
    Friend WithEvents txtEmailMessage As System.Windows.Forms.TextBox
    Friend WithEvents txtEmailSubject As System.Windows.Forms.TextBox
    Friend WithEvents Version As System.Windows.Forms.Label
    Friend WithEvents UcTJContlsFormHeader1 As TJUI1.ucTJContlsFormHeader
    Friend WithEvents UcTJContlsLine1 As TJUI1.ucTJContlsLine
    Friend WithEvents UcTJContlsLine2 As TJUI1.ucTJContlsLine
    Friend WithEvents UcTJContlsLine3 As TJUI1.ucTJContlsLine
    Friend WithEvents chkAllowAccountBalance As System.Windows.Forms.CheckBox
    Friend WithEvents UcTJContlsLine4 As TJUI1.ucTJContlsLine
    Friend WithEvents UcTJContlsLine5 As TJUI1.ucTJContlsLine
    Friend WithEvents UcTJContlsLine6 As TJUI1.ucTJContlsLine
    Friend WithEvents UcTJContlsLine7 As TJUI1.ucTJContlsLine
    Friend WithEvents tjtxtAccountTo4 As LanriTra.ucTJTextBox
    Friend WithEvents tjtxtAccountTo3 As LanriTra.ucTJTextBox
    Friend WithEvents tjtxtAccountTo2 As LanriTra.ucTJTextBox
    Friend WithEvents tjtxtAccountTo1 As LanriTra.ucTJTextBox
    Friend WithEvents tjtxtAccountFrom4 As LanriTra.ucTJTextBox
    Friend WithEvents tjtxtAccountFrom3 As LanriTra.ucTJTextBox
    Friend WithEvents tjtxtAccountFrom2 As LanriTra.ucTJTextBox
    Friend WithEvents tjtxtAccountFrom1 As LanriTra.ucTJTextBox
    Friend WithEvents lblTo4 As System.Windows.Forms.Label
    Friend WithEvents lblTo2 As System.Windows.Forms.Label
    Friend WithEvents lblFrom4 As System.Windows.Forms.Label
    Friend WithEvents lblTo3 As System.Windows.Forms.Label
    Friend WithEvents lblFrom2 As System.Windows.Forms.Label
    Friend WithEvents lblTo1 As System.Windows.Forms.Label
    Friend WithEvents lblFrom3 As System.Windows.Forms.Label
    Friend WithEvents lblFrom1 As System.Windows.Forms.Label

End Class
