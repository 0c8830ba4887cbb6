Partial Class ucFMASearch
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucFMASearch))
        Me.pnlGridContain = New System.Windows.Forms.Panel()
        Me.pnlGridLineTop = New LanriTra.ucTJLine()
        Me.txtAddressDrop = New System.Windows.Forms.TextBox()
        Me.fgData = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.pnlButtons = New System.Windows.Forms.Panel()
        Me.btnStop = New System.Windows.Forms.Button()
        Me.btnEscape = New System.Windows.Forms.Button()
        Me.btnFindNow = New System.Windows.Forms.Button()
        Me.btnNewSearch = New System.Windows.Forms.Button()
        Me.pnlSearch = New System.Windows.Forms.Panel()
        Me.pnlLineSeparator = New LanriTra.ucTJLine()
        Me.pnlAssLedger = New System.Windows.Forms.Panel()
        Me.tjtxtAssLedger = New LanriTra.ucTJTextBox()
        Me.lblAssetLedgerDesc = New System.Windows.Forms.Label()
        Me.lblAssLedger = New System.Windows.Forms.Label()
        Me.pnlAccount_All = New System.Windows.Forms.Panel()
        Me.optAccountType_1 = New System.Windows.Forms.RadioButton()
        Me.optAccountType_0 = New System.Windows.Forms.RadioButton()
        Me.pnlStatus = New System.Windows.Forms.Panel()
        Me.chkStatus_2 = New System.Windows.Forms.CheckBox()
        Me.chkStatus_3 = New System.Windows.Forms.CheckBox()
        Me.chkStatus_1 = New System.Windows.Forms.CheckBox()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.pnlAccountSubLedgerPCodePhone = New System.Windows.Forms.Panel()
        Me.pnlLine1 = New LanriTra.ucTJLine()
        Me.lblVAT = New System.Windows.Forms.Label()
        Me.lblTelephone = New System.Windows.Forms.Label()
        Me.lblPostcode = New System.Windows.Forms.Label()
        Me.pnlSearchString = New System.Windows.Forms.Panel()
        Me.lblSearchString = New System.Windows.Forms.Label()
        Me.pnlAccountSearchRange = New System.Windows.Forms.Panel()
        Me.pnlLine2 = New LanriTra.ucTJLine()
        Me.optAccountSearchWithin_1 = New System.Windows.Forms.RadioButton()
        Me.optAccountSearchWithin_0 = New System.Windows.Forms.RadioButton()
        Me.lblSearch = New System.Windows.Forms.Label()
        Me.pnlAccountLedgers = New System.Windows.Forms.Panel()
        Me.chkAccountCreditors = New System.Windows.Forms.CheckBox()
        Me.chkAccountLedger_9 = New System.Windows.Forms.CheckBox()
        Me.chkAccountLedger_8 = New System.Windows.Forms.CheckBox()
        Me.chkAccountLedger_7 = New System.Windows.Forms.CheckBox()
        Me.chkAccountLedger_6 = New System.Windows.Forms.CheckBox()
        Me.chkAccountLedger_5 = New System.Windows.Forms.CheckBox()
        Me.chkAccountLedger_4 = New System.Windows.Forms.CheckBox()
        Me.chkAccountLedger_3 = New System.Windows.Forms.CheckBox()
        Me.chkAccountLedger_2 = New System.Windows.Forms.CheckBox()
        Me.chkAccountLedger_1 = New System.Windows.Forms.CheckBox()
        Me.lblSublegders = New System.Windows.Forms.Label()
        Me.chkAccountDebtors = New System.Windows.Forms.CheckBox()
        Me.tjtxtAccountPostcode = New LanriTra.ucTJTextBox()
        Me.tjtxtVATReg = New LanriTra.ucTJTextBox()
        Me.tjtxtAccountPhone = New LanriTra.ucTJTextBox()
        Me.tjtxtSearchString = New LanriTra.ucTJTextBox()
        Me.pnlGridContain.SuspendLayout()
        CType(Me.fgData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlButtons.SuspendLayout()
        Me.pnlSearch.SuspendLayout()
        Me.pnlAssLedger.SuspendLayout()
        Me.pnlAccount_All.SuspendLayout()
        Me.pnlStatus.SuspendLayout()
        Me.pnlAccountSubLedgerPCodePhone.SuspendLayout()
        Me.pnlSearchString.SuspendLayout()
        Me.pnlAccountSearchRange.SuspendLayout()
        Me.pnlAccountLedgers.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlGridContain
        '
        Me.pnlGridContain.Controls.Add(Me.pnlGridLineTop)
        Me.pnlGridContain.Controls.Add(Me.txtAddressDrop)
        Me.pnlGridContain.Controls.Add(Me.fgData)
        Me.pnlGridContain.Location = New System.Drawing.Point(0, 550)
        Me.pnlGridContain.Name = "pnlGridContain"
        Me.pnlGridContain.Size = New System.Drawing.Size(624, 188)
        Me.pnlGridContain.TabIndex = 74
        Me.pnlGridContain.Visible = False
        '
        'pnlGridLineTop
        '
        Me.pnlGridLineTop.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.pnlGridLineTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlGridLineTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlGridLineTop.Name = "pnlGridLineTop"
        Me.pnlGridLineTop.Size = New System.Drawing.Size(624, 1)
        Me.pnlGridLineTop.TabIndex = 34
        '
        'txtAddressDrop
        '
        Me.txtAddressDrop.AcceptsReturn = True
        Me.txtAddressDrop.BackColor = System.Drawing.SystemColors.Window
        Me.txtAddressDrop.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAddressDrop.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAddressDrop.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAddressDrop.Location = New System.Drawing.Point(266, 1)
        Me.txtAddressDrop.MaxLength = 0
        Me.txtAddressDrop.Multiline = True
        Me.txtAddressDrop.Name = "txtAddressDrop"
        Me.txtAddressDrop.ReadOnly = True
        Me.txtAddressDrop.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAddressDrop.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAddressDrop.Size = New System.Drawing.Size(120, 124)
        Me.txtAddressDrop.TabIndex = 33
        Me.txtAddressDrop.TabStop = False
        Me.txtAddressDrop.Visible = False
        '
        'fgData
        '
        Me.fgData.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgData.AllowEditing = False
        Me.fgData.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.fgData.ColumnInfo = "2,1,1,0,0,120,Columns:"
        Me.fgData.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.fgData.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fgData.Location = New System.Drawing.Point(0, 2)
        Me.fgData.Name = "fgData"
        Me.fgData.Rows.Count = 3
        Me.fgData.Rows.DefaultSize = 24
        Me.fgData.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgData.Size = New System.Drawing.Size(218, 92)
        Me.fgData.StyleInfo = resources.GetString("fgData.StyleInfo")
        Me.fgData.TabIndex = 32
        '
        'pnlButtons
        '
        Me.pnlButtons.BackColor = System.Drawing.SystemColors.Control
        Me.pnlButtons.Controls.Add(Me.btnStop)
        Me.pnlButtons.Controls.Add(Me.btnEscape)
        Me.pnlButtons.Controls.Add(Me.btnFindNow)
        Me.pnlButtons.Controls.Add(Me.btnNewSearch)
        Me.pnlButtons.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlButtons.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlButtons.Location = New System.Drawing.Point(642, 10)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlButtons.Size = New System.Drawing.Size(93, 95)
        Me.pnlButtons.TabIndex = 73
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
        Me.btnStop.Size = New System.Drawing.Size(90, 25)
        Me.btnStop.TabIndex = 31
        Me.btnStop.Text = "Stop"
        Me.btnStop.UseVisualStyleBackColor = False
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
        Me.btnFindNow.Enabled = False
        Me.btnFindNow.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnFindNow.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFindNow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnFindNow.Location = New System.Drawing.Point(0, 0)
        Me.btnFindNow.Name = "btnFindNow"
        Me.btnFindNow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnFindNow.Size = New System.Drawing.Size(90, 25)
        Me.btnFindNow.TabIndex = 30
        Me.btnFindNow.Text = "Search Now"
        Me.btnFindNow.UseVisualStyleBackColor = False
        '
        'btnNewSearch
        '
        Me.btnNewSearch.BackColor = System.Drawing.SystemColors.Control
        Me.btnNewSearch.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnNewSearch.Enabled = False
        Me.btnNewSearch.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnNewSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNewSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnNewSearch.Location = New System.Drawing.Point(0, 64)
        Me.btnNewSearch.Name = "btnNewSearch"
        Me.btnNewSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnNewSearch.Size = New System.Drawing.Size(90, 25)
        Me.btnNewSearch.TabIndex = 32
        Me.btnNewSearch.Text = "New Search"
        Me.btnNewSearch.UseVisualStyleBackColor = False
        '
        'pnlSearch
        '
        Me.pnlSearch.Controls.Add(Me.pnlLineSeparator)
        Me.pnlSearch.Controls.Add(Me.pnlAssLedger)
        Me.pnlSearch.Controls.Add(Me.pnlAccount_All)
        Me.pnlSearch.Controls.Add(Me.pnlStatus)
        Me.pnlSearch.Controls.Add(Me.pnlAccountSubLedgerPCodePhone)
        Me.pnlSearch.Controls.Add(Me.pnlSearchString)
        Me.pnlSearch.Controls.Add(Me.pnlAccountSearchRange)
        Me.pnlSearch.Controls.Add(Me.pnlAccountLedgers)
        Me.pnlSearch.Location = New System.Drawing.Point(0, 0)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(618, 548)
        Me.pnlSearch.TabIndex = 76
        '
        'pnlLineSeparator
        '
        Me.pnlLineSeparator.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.pnlLineSeparator.Location = New System.Drawing.Point(3, 104)
        Me.pnlLineSeparator.Name = "pnlLineSeparator"
        Me.pnlLineSeparator.Size = New System.Drawing.Size(597, 1)
        Me.pnlLineSeparator.TabIndex = 107
        Me.pnlLineSeparator.Visible = False
        '
        'pnlAssLedger
        '
        Me.pnlAssLedger.BackColor = System.Drawing.SystemColors.Control
        Me.pnlAssLedger.Controls.Add(Me.tjtxtAssLedger)
        Me.pnlAssLedger.Controls.Add(Me.lblAssetLedgerDesc)
        Me.pnlAssLedger.Controls.Add(Me.lblAssLedger)
        Me.pnlAssLedger.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlAssLedger.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlAssLedger.Location = New System.Drawing.Point(12, 469)
        Me.pnlAssLedger.Name = "pnlAssLedger"
        Me.pnlAssLedger.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlAssLedger.Size = New System.Drawing.Size(440, 32)
        Me.pnlAssLedger.TabIndex = 106
        Me.pnlAssLedger.Visible = False
        '
        'tjtxtAssLedger
        '
        Me.tjtxtAssLedger.AcceptsReturn = True
        Me.tjtxtAssLedger.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtAssLedger.DataBinding = ""
        Me.tjtxtAssLedger.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtAssLedger.Location = New System.Drawing.Point(105, 1)
        Me.tjtxtAssLedger.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtAssLedger.MaxLength = 3
        Me.tjtxtAssLedger.Name = "tjtxtAssLedger"
        Me.tjtxtAssLedger.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtAssLedger.ReadOnly = False
        Me.tjtxtAssLedger.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtAssLedger.Size = New System.Drawing.Size(38, 22)
        Me.tjtxtAssLedger.TabIndex = 29
        Me.tjtxtAssLedger.Tag = ""
        Me.tjtxtAssLedger.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtAssLedger.TJLabelControl = Nothing
        Me.tjtxtAssLedger.ValueIsNumeric = False
        '
        'lblAssetLedgerDesc
        '
        Me.lblAssetLedgerDesc.AutoSize = True
        Me.lblAssetLedgerDesc.BackColor = System.Drawing.Color.Transparent
        Me.lblAssetLedgerDesc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAssetLedgerDesc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAssetLedgerDesc.Location = New System.Drawing.Point(149, 4)
        Me.lblAssetLedgerDesc.Name = "lblAssetLedgerDesc"
        Me.lblAssetLedgerDesc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAssetLedgerDesc.Size = New System.Drawing.Size(0, 17)
        Me.lblAssetLedgerDesc.TabIndex = 48
        '
        'lblAssLedger
        '
        Me.lblAssLedger.AutoSize = True
        Me.lblAssLedger.BackColor = System.Drawing.Color.Transparent
        Me.lblAssLedger.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAssLedger.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAssLedger.Location = New System.Drawing.Point(0, 3)
        Me.lblAssLedger.Name = "lblAssLedger"
        Me.lblAssLedger.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAssLedger.Size = New System.Drawing.Size(87, 17)
        Me.lblAssLedger.TabIndex = 28
        Me.lblAssLedger.Text = "Asset &Ledger:"
        '
        'pnlAccount_All
        '
        Me.pnlAccount_All.BackColor = System.Drawing.SystemColors.Control
        Me.pnlAccount_All.Controls.Add(Me.optAccountType_1)
        Me.pnlAccount_All.Controls.Add(Me.optAccountType_0)
        Me.pnlAccount_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlAccount_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlAccount_All.Location = New System.Drawing.Point(12, 405)
        Me.pnlAccount_All.Name = "pnlAccount_All"
        Me.pnlAccount_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlAccount_All.Size = New System.Drawing.Size(430, 32)
        Me.pnlAccount_All.TabIndex = 105
        Me.pnlAccount_All.Visible = False
        '
        'optAccountType_1
        '
        Me.optAccountType_1.AutoSize = True
        Me.optAccountType_1.BackColor = System.Drawing.SystemColors.Control
        Me.optAccountType_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optAccountType_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optAccountType_1.Location = New System.Drawing.Point(141, -1)
        Me.optAccountType_1.Name = "optAccountType_1"
        Me.optAccountType_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optAccountType_1.Size = New System.Drawing.Size(100, 21)
        Me.optAccountType_1.TabIndex = 27
        Me.optAccountType_1.TabStop = True
        Me.optAccountType_1.Text = "&Subledger(s)"
        Me.optAccountType_1.UseVisualStyleBackColor = False
        '
        'optAccountType_0
        '
        Me.optAccountType_0.AutoSize = True
        Me.optAccountType_0.BackColor = System.Drawing.SystemColors.Control
        Me.optAccountType_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.optAccountType_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optAccountType_0.Location = New System.Drawing.Point(0, -1)
        Me.optAccountType_0.Name = "optAccountType_0"
        Me.optAccountType_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optAccountType_0.Size = New System.Drawing.Size(120, 21)
        Me.optAccountType_0.TabIndex = 26
        Me.optAccountType_0.TabStop = True
        Me.optAccountType_0.Text = "&Nominal Ledger"
        Me.optAccountType_0.UseVisualStyleBackColor = False
        '
        'pnlStatus
        '
        Me.pnlStatus.BackColor = System.Drawing.SystemColors.Control
        Me.pnlStatus.Controls.Add(Me.chkStatus_2)
        Me.pnlStatus.Controls.Add(Me.chkStatus_3)
        Me.pnlStatus.Controls.Add(Me.chkStatus_1)
        Me.pnlStatus.Controls.Add(Me.lblStatus)
        Me.pnlStatus.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlStatus.Location = New System.Drawing.Point(12, 324)
        Me.pnlStatus.Name = "pnlStatus"
        Me.pnlStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlStatus.Size = New System.Drawing.Size(430, 32)
        Me.pnlStatus.TabIndex = 104
        '
        'chkStatus_2
        '
        Me.chkStatus_2.AutoSize = True
        Me.chkStatus_2.BackColor = System.Drawing.SystemColors.Control
        Me.chkStatus_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkStatus_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkStatus_2.Location = New System.Drawing.Point(280, 1)
        Me.chkStatus_2.Name = "chkStatus_2"
        Me.chkStatus_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkStatus_2.Size = New System.Drawing.Size(67, 21)
        Me.chkStatus_2.TabIndex = 25
        Me.chkStatus_2.Text = "Closed"
        Me.chkStatus_2.UseVisualStyleBackColor = False
        '
        'chkStatus_3
        '
        Me.chkStatus_3.AutoSize = True
        Me.chkStatus_3.BackColor = System.Drawing.SystemColors.Control
        Me.chkStatus_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkStatus_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkStatus_3.Location = New System.Drawing.Point(187, 1)
        Me.chkStatus_3.Name = "chkStatus_3"
        Me.chkStatus_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkStatus_3.Size = New System.Drawing.Size(70, 21)
        Me.chkStatus_3.TabIndex = 24
        Me.chkStatus_3.Text = "Inactive"
        Me.chkStatus_3.UseVisualStyleBackColor = False
        '
        'chkStatus_1
        '
        Me.chkStatus_1.AutoSize = True
        Me.chkStatus_1.BackColor = System.Drawing.SystemColors.Control
        Me.chkStatus_1.Checked = True
        Me.chkStatus_1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkStatus_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkStatus_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkStatus_1.Location = New System.Drawing.Point(105, 1)
        Me.chkStatus_1.Name = "chkStatus_1"
        Me.chkStatus_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkStatus_1.Size = New System.Drawing.Size(61, 21)
        Me.chkStatus_1.TabIndex = 23
        Me.chkStatus_1.Text = "Active"
        Me.chkStatus_1.UseVisualStyleBackColor = False
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatus.Location = New System.Drawing.Point(0, 3)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatus.Size = New System.Drawing.Size(46, 17)
        Me.lblStatus.TabIndex = 22
        Me.lblStatus.Text = "Stat&us:"
        '
        'pnlAccountSubLedgerPCodePhone
        '
        Me.pnlAccountSubLedgerPCodePhone.BackColor = System.Drawing.SystemColors.Control
        Me.pnlAccountSubLedgerPCodePhone.Controls.Add(Me.tjtxtAccountPhone)
        Me.pnlAccountSubLedgerPCodePhone.Controls.Add(Me.tjtxtVATReg)
        Me.pnlAccountSubLedgerPCodePhone.Controls.Add(Me.tjtxtAccountPostcode)
        Me.pnlAccountSubLedgerPCodePhone.Controls.Add(Me.pnlLine1)
        Me.pnlAccountSubLedgerPCodePhone.Controls.Add(Me.lblVAT)
        Me.pnlAccountSubLedgerPCodePhone.Controls.Add(Me.lblTelephone)
        Me.pnlAccountSubLedgerPCodePhone.Controls.Add(Me.lblPostcode)
        Me.pnlAccountSubLedgerPCodePhone.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlAccountSubLedgerPCodePhone.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlAccountSubLedgerPCodePhone.Location = New System.Drawing.Point(12, 259)
        Me.pnlAccountSubLedgerPCodePhone.Name = "pnlAccountSubLedgerPCodePhone"
        Me.pnlAccountSubLedgerPCodePhone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlAccountSubLedgerPCodePhone.Size = New System.Drawing.Size(606, 32)
        Me.pnlAccountSubLedgerPCodePhone.TabIndex = 103
        Me.pnlAccountSubLedgerPCodePhone.Visible = False
        '
        'pnlLine1
        '
        Me.pnlLine1.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.pnlLine1.Location = New System.Drawing.Point(0, 33)
        Me.pnlLine1.Name = "pnlLine1"
        Me.pnlLine1.Size = New System.Drawing.Size(585, 1)
        Me.pnlLine1.TabIndex = 22
        Me.pnlLine1.Visible = False
        '
        'lblVAT
        '
        Me.lblVAT.AutoSize = True
        Me.lblVAT.BackColor = System.Drawing.Color.Transparent
        Me.lblVAT.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVAT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblVAT.Location = New System.Drawing.Point(202, 3)
        Me.lblVAT.Name = "lblVAT"
        Me.lblVAT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVAT.Size = New System.Drawing.Size(68, 17)
        Me.lblVAT.TabIndex = 18
        Me.lblVAT.Text = "&V.A.T. No.:"
        Me.lblVAT.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblTelephone
        '
        Me.lblTelephone.AutoSize = True
        Me.lblTelephone.BackColor = System.Drawing.Color.Transparent
        Me.lblTelephone.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTelephone.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTelephone.Location = New System.Drawing.Point(412, 3)
        Me.lblTelephone.Name = "lblTelephone"
        Me.lblTelephone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTelephone.Size = New System.Drawing.Size(71, 17)
        Me.lblTelephone.TabIndex = 20
        Me.lblTelephone.Text = "&Telephone:"
        Me.lblTelephone.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblPostcode
        '
        Me.lblPostcode.AutoSize = True
        Me.lblPostcode.BackColor = System.Drawing.Color.Transparent
        Me.lblPostcode.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPostcode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPostcode.Location = New System.Drawing.Point(0, 3)
        Me.lblPostcode.Name = "lblPostcode"
        Me.lblPostcode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPostcode.Size = New System.Drawing.Size(65, 17)
        Me.lblPostcode.TabIndex = 16
        Me.lblPostcode.Text = "&Postcode:"
        '
        'pnlSearchString
        '
        Me.pnlSearchString.BackColor = System.Drawing.SystemColors.Control
        Me.pnlSearchString.Controls.Add(Me.tjtxtSearchString)
        Me.pnlSearchString.Controls.Add(Me.lblSearchString)
        Me.pnlSearchString.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlSearchString.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSearchString.Location = New System.Drawing.Point(12, 191)
        Me.pnlSearchString.Name = "pnlSearchString"
        Me.pnlSearchString.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlSearchString.Size = New System.Drawing.Size(603, 32)
        Me.pnlSearchString.TabIndex = 102
        '
        'lblSearchString
        '
        Me.lblSearchString.AutoSize = True
        Me.lblSearchString.BackColor = System.Drawing.Color.Transparent
        Me.lblSearchString.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSearchString.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSearchString.Location = New System.Drawing.Point(0, 3)
        Me.lblSearchString.Name = "lblSearchString"
        Me.lblSearchString.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSearchString.Size = New System.Drawing.Size(83, 17)
        Me.lblSearchString.TabIndex = 14
        Me.lblSearchString.Text = "This changes"
        '
        'pnlAccountSearchRange
        '
        Me.pnlAccountSearchRange.BackColor = System.Drawing.SystemColors.Control
        Me.pnlAccountSearchRange.Controls.Add(Me.pnlLine2)
        Me.pnlAccountSearchRange.Controls.Add(Me.optAccountSearchWithin_1)
        Me.pnlAccountSearchRange.Controls.Add(Me.optAccountSearchWithin_0)
        Me.pnlAccountSearchRange.Controls.Add(Me.lblSearch)
        Me.pnlAccountSearchRange.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlAccountSearchRange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlAccountSearchRange.Location = New System.Drawing.Point(12, 135)
        Me.pnlAccountSearchRange.Name = "pnlAccountSearchRange"
        Me.pnlAccountSearchRange.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlAccountSearchRange.Size = New System.Drawing.Size(606, 32)
        Me.pnlAccountSearchRange.TabIndex = 101
        Me.pnlAccountSearchRange.Visible = False
        '
        'pnlLine2
        '
        Me.pnlLine2.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.pnlLine2.Location = New System.Drawing.Point(0, 0)
        Me.pnlLine2.Name = "pnlLine2"
        Me.pnlLine2.Size = New System.Drawing.Size(585, 1)
        Me.pnlLine2.TabIndex = 23
        Me.pnlLine2.Visible = False
        '
        'optAccountSearchWithin_1
        '
        Me.optAccountSearchWithin_1.AutoSize = True
        Me.optAccountSearchWithin_1.BackColor = System.Drawing.SystemColors.Control
        Me.optAccountSearchWithin_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optAccountSearchWithin_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optAccountSearchWithin_1.Location = New System.Drawing.Point(280, 1)
        Me.optAccountSearchWithin_1.Name = "optAccountSearchWithin_1"
        Me.optAccountSearchWithin_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optAccountSearchWithin_1.Size = New System.Drawing.Size(139, 21)
        Me.optAccountSearchWithin_1.TabIndex = 13
        Me.optAccountSearchWithin_1.TabStop = True
        Me.optAccountSearchWithin_1.Text = "Name and &Address"
        Me.optAccountSearchWithin_1.UseVisualStyleBackColor = False
        '
        'optAccountSearchWithin_0
        '
        Me.optAccountSearchWithin_0.AutoSize = True
        Me.optAccountSearchWithin_0.BackColor = System.Drawing.SystemColors.Control
        Me.optAccountSearchWithin_0.Checked = True
        Me.optAccountSearchWithin_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.optAccountSearchWithin_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optAccountSearchWithin_0.Location = New System.Drawing.Point(105, 1)
        Me.optAccountSearchWithin_0.Name = "optAccountSearchWithin_0"
        Me.optAccountSearchWithin_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optAccountSearchWithin_0.Size = New System.Drawing.Size(61, 21)
        Me.optAccountSearchWithin_0.TabIndex = 12
        Me.optAccountSearchWithin_0.TabStop = True
        Me.optAccountSearchWithin_0.Text = "Na&me"
        Me.optAccountSearchWithin_0.UseVisualStyleBackColor = False
        '
        'lblSearch
        '
        Me.lblSearch.AutoSize = True
        Me.lblSearch.BackColor = System.Drawing.Color.Transparent
        Me.lblSearch.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSearch.Location = New System.Drawing.Point(0, 3)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSearch.Size = New System.Drawing.Size(50, 17)
        Me.lblSearch.TabIndex = 11
        Me.lblSearch.Text = "Search:"
        '
        'pnlAccountLedgers
        '
        Me.pnlAccountLedgers.Controls.Add(Me.chkAccountCreditors)
        Me.pnlAccountLedgers.Controls.Add(Me.chkAccountLedger_9)
        Me.pnlAccountLedgers.Controls.Add(Me.chkAccountLedger_8)
        Me.pnlAccountLedgers.Controls.Add(Me.chkAccountLedger_7)
        Me.pnlAccountLedgers.Controls.Add(Me.chkAccountLedger_6)
        Me.pnlAccountLedgers.Controls.Add(Me.chkAccountLedger_5)
        Me.pnlAccountLedgers.Controls.Add(Me.chkAccountLedger_4)
        Me.pnlAccountLedgers.Controls.Add(Me.chkAccountLedger_3)
        Me.pnlAccountLedgers.Controls.Add(Me.chkAccountLedger_2)
        Me.pnlAccountLedgers.Controls.Add(Me.chkAccountLedger_1)
        Me.pnlAccountLedgers.Controls.Add(Me.lblSublegders)
        Me.pnlAccountLedgers.Controls.Add(Me.chkAccountDebtors)
        Me.pnlAccountLedgers.Location = New System.Drawing.Point(12, 10)
        Me.pnlAccountLedgers.Name = "pnlAccountLedgers"
        Me.pnlAccountLedgers.Size = New System.Drawing.Size(526, 62)
        Me.pnlAccountLedgers.TabIndex = 100
        Me.pnlAccountLedgers.Visible = False
        '
        'chkAccountCreditors
        '
        Me.chkAccountCreditors.BackColor = System.Drawing.SystemColors.Control
        Me.chkAccountCreditors.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAccountCreditors.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAccountCreditors.Location = New System.Drawing.Point(195, -1)
        Me.chkAccountCreditors.Name = "chkAccountCreditors"
        Me.chkAccountCreditors.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAccountCreditors.Size = New System.Drawing.Size(90, 22)
        Me.chkAccountCreditors.TabIndex = 1
        Me.chkAccountCreditors.Text = "&Creditors"
        Me.chkAccountCreditors.UseVisualStyleBackColor = False
        '
        'chkAccountLedger_9
        '
        Me.chkAccountLedger_9.BackColor = System.Drawing.SystemColors.Control
        Me.chkAccountLedger_9.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAccountLedger_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAccountLedger_9.Location = New System.Drawing.Point(457, 31)
        Me.chkAccountLedger_9.Name = "chkAccountLedger_9"
        Me.chkAccountLedger_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAccountLedger_9.Size = New System.Drawing.Size(38, 22)
        Me.chkAccountLedger_9.TabIndex = 10
        Me.chkAccountLedger_9.Text = "&9"
        Me.chkAccountLedger_9.UseVisualStyleBackColor = False
        '
        'chkAccountLedger_8
        '
        Me.chkAccountLedger_8.BackColor = System.Drawing.SystemColors.Control
        Me.chkAccountLedger_8.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAccountLedger_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAccountLedger_8.Location = New System.Drawing.Point(413, 31)
        Me.chkAccountLedger_8.Name = "chkAccountLedger_8"
        Me.chkAccountLedger_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAccountLedger_8.Size = New System.Drawing.Size(38, 22)
        Me.chkAccountLedger_8.TabIndex = 9
        Me.chkAccountLedger_8.Text = "&8"
        Me.chkAccountLedger_8.UseVisualStyleBackColor = False
        '
        'chkAccountLedger_7
        '
        Me.chkAccountLedger_7.BackColor = System.Drawing.SystemColors.Control
        Me.chkAccountLedger_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAccountLedger_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAccountLedger_7.Location = New System.Drawing.Point(369, 31)
        Me.chkAccountLedger_7.Name = "chkAccountLedger_7"
        Me.chkAccountLedger_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAccountLedger_7.Size = New System.Drawing.Size(38, 22)
        Me.chkAccountLedger_7.TabIndex = 8
        Me.chkAccountLedger_7.Text = "&7"
        Me.chkAccountLedger_7.UseVisualStyleBackColor = False
        '
        'chkAccountLedger_6
        '
        Me.chkAccountLedger_6.BackColor = System.Drawing.SystemColors.Control
        Me.chkAccountLedger_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAccountLedger_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAccountLedger_6.Location = New System.Drawing.Point(325, 31)
        Me.chkAccountLedger_6.Name = "chkAccountLedger_6"
        Me.chkAccountLedger_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAccountLedger_6.Size = New System.Drawing.Size(38, 22)
        Me.chkAccountLedger_6.TabIndex = 7
        Me.chkAccountLedger_6.Text = "&6"
        Me.chkAccountLedger_6.UseVisualStyleBackColor = False
        '
        'chkAccountLedger_5
        '
        Me.chkAccountLedger_5.BackColor = System.Drawing.SystemColors.Control
        Me.chkAccountLedger_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAccountLedger_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAccountLedger_5.Location = New System.Drawing.Point(281, 31)
        Me.chkAccountLedger_5.Name = "chkAccountLedger_5"
        Me.chkAccountLedger_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAccountLedger_5.Size = New System.Drawing.Size(38, 22)
        Me.chkAccountLedger_5.TabIndex = 6
        Me.chkAccountLedger_5.Text = "&5"
        Me.chkAccountLedger_5.UseVisualStyleBackColor = False
        '
        'chkAccountLedger_4
        '
        Me.chkAccountLedger_4.BackColor = System.Drawing.SystemColors.Control
        Me.chkAccountLedger_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAccountLedger_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAccountLedger_4.Location = New System.Drawing.Point(237, 31)
        Me.chkAccountLedger_4.Name = "chkAccountLedger_4"
        Me.chkAccountLedger_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAccountLedger_4.Size = New System.Drawing.Size(38, 22)
        Me.chkAccountLedger_4.TabIndex = 5
        Me.chkAccountLedger_4.Text = "&4"
        Me.chkAccountLedger_4.UseVisualStyleBackColor = False
        '
        'chkAccountLedger_3
        '
        Me.chkAccountLedger_3.BackColor = System.Drawing.SystemColors.Control
        Me.chkAccountLedger_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAccountLedger_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAccountLedger_3.Location = New System.Drawing.Point(193, 31)
        Me.chkAccountLedger_3.Name = "chkAccountLedger_3"
        Me.chkAccountLedger_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAccountLedger_3.Size = New System.Drawing.Size(38, 22)
        Me.chkAccountLedger_3.TabIndex = 4
        Me.chkAccountLedger_3.Text = "&3"
        Me.chkAccountLedger_3.UseVisualStyleBackColor = False
        '
        'chkAccountLedger_2
        '
        Me.chkAccountLedger_2.BackColor = System.Drawing.SystemColors.Control
        Me.chkAccountLedger_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAccountLedger_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAccountLedger_2.Location = New System.Drawing.Point(149, 31)
        Me.chkAccountLedger_2.Name = "chkAccountLedger_2"
        Me.chkAccountLedger_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAccountLedger_2.Size = New System.Drawing.Size(38, 22)
        Me.chkAccountLedger_2.TabIndex = 3
        Me.chkAccountLedger_2.Text = "&2"
        Me.chkAccountLedger_2.UseVisualStyleBackColor = False
        '
        'chkAccountLedger_1
        '
        Me.chkAccountLedger_1.BackColor = System.Drawing.SystemColors.Control
        Me.chkAccountLedger_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAccountLedger_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAccountLedger_1.Location = New System.Drawing.Point(105, 31)
        Me.chkAccountLedger_1.Name = "chkAccountLedger_1"
        Me.chkAccountLedger_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAccountLedger_1.Size = New System.Drawing.Size(38, 22)
        Me.chkAccountLedger_1.TabIndex = 2
        Me.chkAccountLedger_1.Text = "&1"
        Me.chkAccountLedger_1.UseVisualStyleBackColor = False
        '
        'lblSublegders
        '
        Me.lblSublegders.AutoSize = True
        Me.lblSublegders.Location = New System.Drawing.Point(0, 1)
        Me.lblSublegders.Name = "lblSublegders"
        Me.lblSublegders.Size = New System.Drawing.Size(55, 17)
        Me.lblSublegders.TabIndex = 82
        Me.lblSublegders.Text = "Legders"
        '
        'chkAccountDebtors
        '
        Me.chkAccountDebtors.BackColor = System.Drawing.SystemColors.Control
        Me.chkAccountDebtors.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAccountDebtors.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAccountDebtors.Location = New System.Drawing.Point(105, -1)
        Me.chkAccountDebtors.Name = "chkAccountDebtors"
        Me.chkAccountDebtors.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAccountDebtors.Size = New System.Drawing.Size(105, 22)
        Me.chkAccountDebtors.TabIndex = 0
        Me.chkAccountDebtors.Text = "&Debtors"
        Me.chkAccountDebtors.UseVisualStyleBackColor = False
        '
        'tjtxtAccountPostcode
        '
        Me.tjtxtAccountPostcode.AcceptsReturn = True
        Me.tjtxtAccountPostcode.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtAccountPostcode.DataBinding = ""
        Me.tjtxtAccountPostcode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtAccountPostcode.Location = New System.Drawing.Point(105, 1)
        Me.tjtxtAccountPostcode.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtAccountPostcode.MaxLength = 0
        Me.tjtxtAccountPostcode.Name = "tjtxtAccountPostcode"
        Me.tjtxtAccountPostcode.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtAccountPostcode.ReadOnly = False
        Me.tjtxtAccountPostcode.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtAccountPostcode.Size = New System.Drawing.Size(87, 22)
        Me.tjtxtAccountPostcode.TabIndex = 17
        Me.tjtxtAccountPostcode.Tag = ""
        Me.tjtxtAccountPostcode.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtAccountPostcode.TJLabelControl = Nothing
        Me.tjtxtAccountPostcode.ValueIsNumeric = False
        '
        'tjtxtVATReg
        '
        Me.tjtxtVATReg.AcceptsReturn = True
        Me.tjtxtVATReg.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtVATReg.DataBinding = ""
        Me.tjtxtVATReg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtVATReg.Location = New System.Drawing.Point(284, 1)
        Me.tjtxtVATReg.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtVATReg.MaxLength = 0
        Me.tjtxtVATReg.Name = "tjtxtVATReg"
        Me.tjtxtVATReg.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtVATReg.ReadOnly = False
        Me.tjtxtVATReg.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtVATReg.Size = New System.Drawing.Size(116, 22)
        Me.tjtxtVATReg.TabIndex = 19
        Me.tjtxtVATReg.Tag = ""
        Me.tjtxtVATReg.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtVATReg.TJLabelControl = Nothing
        Me.tjtxtVATReg.ValueIsNumeric = False
        '
        'tjtxtAccountPhone
        '
        Me.tjtxtAccountPhone.AcceptsReturn = True
        Me.tjtxtAccountPhone.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtAccountPhone.DataBinding = ""
        Me.tjtxtAccountPhone.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtAccountPhone.Location = New System.Drawing.Point(495, 1)
        Me.tjtxtAccountPhone.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtAccountPhone.MaxLength = 0
        Me.tjtxtAccountPhone.Name = "tjtxtAccountPhone"
        Me.tjtxtAccountPhone.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtAccountPhone.ReadOnly = False
        Me.tjtxtAccountPhone.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtAccountPhone.Size = New System.Drawing.Size(110, 22)
        Me.tjtxtAccountPhone.TabIndex = 21
        Me.tjtxtAccountPhone.Tag = ""
        Me.tjtxtAccountPhone.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtAccountPhone.TJLabelControl = Nothing
        Me.tjtxtAccountPhone.ValueIsNumeric = False
        '
        'tjtxtSearchString
        '
        Me.tjtxtSearchString.AcceptsReturn = True
        Me.tjtxtSearchString.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtSearchString.DataBinding = ""
        Me.tjtxtSearchString.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtSearchString.Location = New System.Drawing.Point(105, 1)
        Me.tjtxtSearchString.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtSearchString.MaxLength = 0
        Me.tjtxtSearchString.Name = "tjtxtSearchString"
        Me.tjtxtSearchString.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtSearchString.ReadOnly = False
        Me.tjtxtSearchString.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtSearchString.Size = New System.Drawing.Size(480, 22)
        Me.tjtxtSearchString.TabIndex = 15
        Me.tjtxtSearchString.Tag = ""
        Me.tjtxtSearchString.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtSearchString.TJLabelControl = Nothing
        Me.tjtxtSearchString.ValueIsNumeric = False
        '
        'ucFMASearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlGridContain)
        Me.Controls.Add(Me.pnlSearch)
        Me.Controls.Add(Me.pnlButtons)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ucFMASearch"
        Me.Size = New System.Drawing.Size(750, 785)
        Me.pnlGridContain.ResumeLayout(False)
        Me.pnlGridContain.PerformLayout()
        CType(Me.fgData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlButtons.ResumeLayout(False)
        Me.pnlSearch.ResumeLayout(False)
        Me.pnlAssLedger.ResumeLayout(False)
        Me.pnlAssLedger.PerformLayout()
        Me.pnlAccount_All.ResumeLayout(False)
        Me.pnlAccount_All.PerformLayout()
        Me.pnlStatus.ResumeLayout(False)
        Me.pnlStatus.PerformLayout()
        Me.pnlAccountSubLedgerPCodePhone.ResumeLayout(False)
        Me.pnlAccountSubLedgerPCodePhone.PerformLayout()
        Me.pnlSearchString.ResumeLayout(False)
        Me.pnlSearchString.PerformLayout()
        Me.pnlAccountSearchRange.ResumeLayout(False)
        Me.pnlAccountSearchRange.PerformLayout()
        Me.pnlAccountLedgers.ResumeLayout(False)
        Me.pnlAccountLedgers.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
