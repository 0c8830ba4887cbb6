<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucGRNEnquiry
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucGRNEnquiry))
        Me.fgData_3 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.chkGRNDate = New System.Windows.Forms.CheckBox()
        Me.linTop = New TJUI1.ucTJContlsLine()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.pnlButtons = New System.Windows.Forms.Panel()
        Me.btnNewSearch = New System.Windows.Forms.Button()
        Me.btnEscape = New System.Windows.Forms.Button()
        Me.btnSearchNow = New System.Windows.Forms.Button()
        Me.btnStop = New System.Windows.Forms.Button()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.lblTo = New System.Windows.Forms.Label()
        Me.lblBuyer = New System.Windows.Forms.Label()
        Me.lblPO = New System.Windows.Forms.Label()
        Me.lblAccount = New System.Windows.Forms.Label()
        Me.lblGRN = New System.Windows.Forms.Label()
        Me.tjtxtBuyer = New LanriTra.ucTJTextBox()
        Me.tjdatDate_2 = New LanriTra.ucTJDate()
        Me.tjdatDate_1 = New LanriTra.ucTJDate()
        Me.tjcboStatus = New LanriTra.ucTJCombo()
        Me.tjtxtPO = New LanriTra.ucTJTextBox()
        Me.tjtxtGRN = New LanriTra.ucTJTextBox()
        Me.tjtxtAccount = New LanriTra.ucTJTextBox()
        Me.pnlData = New System.Windows.Forms.Panel()
        Me.c1tabData = New C1.Win.C1Command.C1DockingTab()
        Me.c1tabDataPage_1 = New C1.Win.C1Command.C1DockingTabPage()
        Me.pnlData_1 = New System.Windows.Forms.Panel()
        Me.btnExport_1 = New System.Windows.Forms.Button()
        Me.btnDocument_1 = New System.Windows.Forms.Button()
        Me.fgData_1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.c1tabDataPage_2 = New C1.Win.C1Command.C1DockingTabPage()
        Me.pnlData_2 = New System.Windows.Forms.Panel()
        Me.fgData_4 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.btnExport_2 = New System.Windows.Forms.Button()
        Me.btnDocument_2 = New System.Windows.Forms.Button()
        Me.fgData_2 = New C1.Win.C1FlexGrid.C1FlexGrid()
        CType(Me.fgData_3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlButtons.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        Me.pnlData.SuspendLayout()
        CType(Me.c1tabData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.c1tabData.SuspendLayout()
        Me.c1tabDataPage_1.SuspendLayout()
        Me.pnlData_1.SuspendLayout()
        CType(Me.fgData_1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.c1tabDataPage_2.SuspendLayout()
        Me.pnlData_2.SuspendLayout()
        CType(Me.fgData_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgData_2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fgData_3
        '
        Me.fgData_3.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgData_3.AllowEditing = False
        Me.fgData_3.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.FixedOnly
        Me.fgData_3.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.fgData_3.ColumnInfo = "1,0,0,0,0,120,Columns:"
        Me.fgData_3.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.[None]
        Me.fgData_3.Location = New System.Drawing.Point(10, -100)
        Me.fgData_3.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.fgData_3.Name = "fgData_3"
        Me.fgData_3.Rows.Count = 3
        Me.fgData_3.Rows.DefaultSize = 24
        Me.fgData_3.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgData_3.Size = New System.Drawing.Size(398, 52)
        Me.fgData_3.StyleInfo = resources.GetString("fgData_3.StyleInfo")
        Me.fgData_3.TabIndex = 17
        Me.fgData_3.TabStop = False
        Me.fgData_3.Tag = "0"
        Me.fgData_3.Visible = False
        '
        'chkGRNDate
        '
        Me.chkGRNDate.AutoSize = True
        Me.chkGRNDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkGRNDate.Location = New System.Drawing.Point(10, 40)
        Me.chkGRNDate.Name = "chkGRNDate"
        Me.chkGRNDate.Size = New System.Drawing.Size(85, 21)
        Me.chkGRNDate.TabIndex = 4
        Me.chkGRNDate.Text = "GRN Date:"
        Me.chkGRNDate.UseVisualStyleBackColor = True
        '
        'linTop
        '
        Me.linTop.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.linTop.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.linTop.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.linTop.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.linTop.FlatLineSize = 1
        Me.linTop.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.linTop.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.TJ_LINE_STYLE_BEVEL_FLAT
        Me.linTop.Location = New System.Drawing.Point(0, 80)
        Me.linTop.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.linTop.Name = "linTop"
        Me.linTop.Size = New System.Drawing.Size(1129, 1)
        Me.linTop.TabIndex = 1044
        Me.linTop.TabStop = False
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Location = New System.Drawing.Point(340, 42)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(46, 17)
        Me.lblStatus.TabIndex = 11
        Me.lblStatus.Text = "Status:"
        '
        'pnlButtons
        '
        Me.pnlButtons.BackColor = System.Drawing.SystemColors.Control
        Me.pnlButtons.Controls.Add(Me.btnNewSearch)
        Me.pnlButtons.Controls.Add(Me.btnEscape)
        Me.pnlButtons.Controls.Add(Me.btnSearchNow)
        Me.pnlButtons.Controls.Add(Me.btnStop)
        Me.pnlButtons.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlButtons.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlButtons.Location = New System.Drawing.Point(937, 10)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlButtons.Size = New System.Drawing.Size(93, 68)
        Me.pnlButtons.TabIndex = 8
        '
        'btnNewSearch
        '
        Me.btnNewSearch.BackColor = System.Drawing.SystemColors.Control
        Me.btnNewSearch.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnNewSearch.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnNewSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNewSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnNewSearch.Location = New System.Drawing.Point(0, 32)
        Me.btnNewSearch.Name = "btnNewSearch"
        Me.btnNewSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnNewSearch.Size = New System.Drawing.Size(90, 26)
        Me.btnNewSearch.TabIndex = 10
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
        'btnSearchNow
        '
        Me.btnSearchNow.BackColor = System.Drawing.SystemColors.Control
        Me.btnSearchNow.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSearchNow.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnSearchNow.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSearchNow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSearchNow.Location = New System.Drawing.Point(0, 0)
        Me.btnSearchNow.Name = "btnSearchNow"
        Me.btnSearchNow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSearchNow.Size = New System.Drawing.Size(90, 26)
        Me.btnSearchNow.TabIndex = 9
        Me.btnSearchNow.Text = "Search Now"
        Me.btnSearchNow.UseVisualStyleBackColor = False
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
        'pnlTop
        '
        Me.pnlTop.Controls.Add(Me.lblTo)
        Me.pnlTop.Controls.Add(Me.lblBuyer)
        Me.pnlTop.Controls.Add(Me.lblPO)
        Me.pnlTop.Controls.Add(Me.lblAccount)
        Me.pnlTop.Controls.Add(Me.lblGRN)
        Me.pnlTop.Controls.Add(Me.pnlButtons)
        Me.pnlTop.Controls.Add(Me.tjtxtBuyer)
        Me.pnlTop.Controls.Add(Me.tjdatDate_2)
        Me.pnlTop.Controls.Add(Me.tjdatDate_1)
        Me.pnlTop.Controls.Add(Me.tjcboStatus)
        Me.pnlTop.Controls.Add(Me.lblStatus)
        Me.pnlTop.Controls.Add(Me.tjtxtPO)
        Me.pnlTop.Controls.Add(Me.tjtxtGRN)
        Me.pnlTop.Controls.Add(Me.tjtxtAccount)
        Me.pnlTop.Controls.Add(Me.linTop)
        Me.pnlTop.Controls.Add(Me.chkGRNDate)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(1129, 81)
        Me.pnlTop.TabIndex = 11
        '
        'lblTo
        '
        Me.lblTo.AutoSize = True
        Me.lblTo.Location = New System.Drawing.Point(210, 42)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(20, 17)
        Me.lblTo.TabIndex = 1049
        Me.lblTo.Text = "to"
        '
        'lblBuyer
        '
        Me.lblBuyer.AutoSize = True
        Me.lblBuyer.Location = New System.Drawing.Point(550, 12)
        Me.lblBuyer.Name = "lblBuyer"
        Me.lblBuyer.Size = New System.Drawing.Size(43, 17)
        Me.lblBuyer.TabIndex = 1048
        Me.lblBuyer.Text = "Buyer:"
        '
        'lblPO
        '
        Me.lblPO.AutoSize = True
        Me.lblPO.Location = New System.Drawing.Point(10, 12)
        Me.lblPO.Name = "lblPO"
        Me.lblPO.Size = New System.Drawing.Size(102, 17)
        Me.lblPO.TabIndex = 1047
        Me.lblPO.Text = "Purchase Order:"
        '
        'lblAccount
        '
        Me.lblAccount.AutoSize = True
        Me.lblAccount.Location = New System.Drawing.Point(340, 12)
        Me.lblAccount.Name = "lblAccount"
        Me.lblAccount.Size = New System.Drawing.Size(59, 17)
        Me.lblAccount.TabIndex = 1046
        Me.lblAccount.Text = "Supplier:"
        '
        'lblGRN
        '
        Me.lblGRN.AutoSize = True
        Me.lblGRN.Location = New System.Drawing.Point(210, 10)
        Me.lblGRN.Name = "lblGRN"
        Me.lblGRN.Size = New System.Drawing.Size(38, 17)
        Me.lblGRN.TabIndex = 1045
        Me.lblGRN.Text = "GRN:"
        '
        'tjtxtBuyer
        '
        Me.tjtxtBuyer.AcceptsReturn = False
        Me.tjtxtBuyer.AllowPopup = False
        Me.tjtxtBuyer.AllowSpaces = False
        Me.tjtxtBuyer.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtBuyer.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tjtxtBuyer.DataBinding = ""
        Me.tjtxtBuyer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtBuyer.IsAssetNo = False
        Me.tjtxtBuyer.Location = New System.Drawing.Point(600, 10)
        Me.tjtxtBuyer.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtBuyer.MaxLength = 3
        Me.tjtxtBuyer.Name = "tjtxtBuyer"
        Me.tjtxtBuyer.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtBuyer.ReadOnly = False
        Me.tjtxtBuyer.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtBuyer.Size = New System.Drawing.Size(44, 22)
        Me.tjtxtBuyer.TabIndex = 3
        Me.tjtxtBuyer.Tag = ""
        Me.tjtxtBuyer.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtBuyer.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtBuyer.TJLabelControl = Nothing
        Me.tjtxtBuyer.ValueIsNumeric = False
        '
        'tjdatDate_2
        '
        Me.tjdatDate_2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjdatDate_2.DataBinding = resources.GetObject("tjdatDate_2.DataBinding")
        Me.tjdatDate_2.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjdatDate_2.IncludeCentury = False
        Me.tjdatDate_2.Location = New System.Drawing.Point(240, 39)
        Me.tjdatDate_2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjdatDate_2.Name = "tjdatDate_2"
        Me.tjdatDate_2.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjdatDate_2.ReadOnly = False
        Me.tjdatDate_2.Size = New System.Drawing.Size(80, 22)
        Me.tjdatDate_2.TabIndex = 6
        Me.tjdatDate_2.Tag = ""
        Me.tjdatDate_2.Value = resources.GetObject("tjdatDate_2.Value")
        '
        'tjdatDate_1
        '
        Me.tjdatDate_1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjdatDate_1.DataBinding = resources.GetObject("tjdatDate_1.DataBinding")
        Me.tjdatDate_1.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjdatDate_1.IncludeCentury = False
        Me.tjdatDate_1.Location = New System.Drawing.Point(120, 40)
        Me.tjdatDate_1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjdatDate_1.Name = "tjdatDate_1"
        Me.tjdatDate_1.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjdatDate_1.ReadOnly = False
        Me.tjdatDate_1.Size = New System.Drawing.Size(80, 22)
        Me.tjdatDate_1.TabIndex = 5
        Me.tjdatDate_1.Tag = ""
        Me.tjdatDate_1.Value = resources.GetObject("tjdatDate_1.Value")
        '
        'tjcboStatus
        '
        Me.tjcboStatus.AccessibleName = ""
        Me.tjcboStatus.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboStatus.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.tjcboStatus.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboStatus.ComboType = LanriTra.ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboStatus.ComboUsage = LanriTra.ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboStatus.DataBinding = Nothing
        Me.tjcboStatus.DelayValidation = False
        Me.tjcboStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboStatus.Location = New System.Drawing.Point(410, 40)
        Me.tjcboStatus.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboStatus.MaxLength = 1
        Me.tjcboStatus.Name = "tjcboStatus"
        Me.tjcboStatus.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboStatus.ReadOnly = False
        Me.tjcboStatus.Size = New System.Drawing.Size(120, 22)
        Me.tjcboStatus.TabIndex = 7
        Me.tjcboStatus.Tag = ""
        Me.tjcboStatus.TJLabelControl = Nothing
        Me.tjcboStatus.ValueIsHidden = True
        Me.tjcboStatus.ValueIsNumeric = True
        '
        'tjtxtPO
        '
        Me.tjtxtPO.AcceptsReturn = False
        Me.tjtxtPO.AllowPopup = False
        Me.tjtxtPO.AllowSpaces = False
        Me.tjtxtPO.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtPO.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tjtxtPO.DataBinding = ""
        Me.tjtxtPO.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtPO.IsAssetNo = False
        Me.tjtxtPO.Location = New System.Drawing.Point(120, 10)
        Me.tjtxtPO.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtPO.MaxLength = 0
        Me.tjtxtPO.Name = "tjtxtPO"
        Me.tjtxtPO.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtPO.ReadOnly = False
        Me.tjtxtPO.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtPO.Size = New System.Drawing.Size(80, 22)
        Me.tjtxtPO.TabIndex = 0
        Me.tjtxtPO.Tag = ""
        Me.tjtxtPO.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_NUMERIC
        Me.tjtxtPO.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtPO.TJLabelControl = Nothing
        Me.tjtxtPO.ValueIsNumeric = False
        '
        'tjtxtGRN
        '
        Me.tjtxtGRN.AcceptsReturn = False
        Me.tjtxtGRN.AllowPopup = False
        Me.tjtxtGRN.AllowSpaces = False
        Me.tjtxtGRN.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtGRN.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tjtxtGRN.DataBinding = ""
        Me.tjtxtGRN.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtGRN.IsAssetNo = False
        Me.tjtxtGRN.Location = New System.Drawing.Point(255, 10)
        Me.tjtxtGRN.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtGRN.MaxLength = 6
        Me.tjtxtGRN.Name = "tjtxtGRN"
        Me.tjtxtGRN.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtGRN.ReadOnly = False
        Me.tjtxtGRN.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtGRN.Size = New System.Drawing.Size(65, 22)
        Me.tjtxtGRN.TabIndex = 1
        Me.tjtxtGRN.Tag = ""
        Me.tjtxtGRN.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_NUMERIC
        Me.tjtxtGRN.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtGRN.TJLabelControl = Nothing
        Me.tjtxtGRN.ValueIsNumeric = False
        '
        'tjtxtAccount
        '
        Me.tjtxtAccount.AcceptsReturn = False
        Me.tjtxtAccount.AllowPopup = True
        Me.tjtxtAccount.AllowSpaces = False
        Me.tjtxtAccount.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtAccount.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtAccount.DataBinding = ""
        Me.tjtxtAccount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtAccount.IsAssetNo = False
        Me.tjtxtAccount.Location = New System.Drawing.Point(410, 10)
        Me.tjtxtAccount.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtAccount.MaxLength = 8
        Me.tjtxtAccount.Name = "tjtxtAccount"
        Me.tjtxtAccount.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtAccount.ReadOnly = False
        Me.tjtxtAccount.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtAccount.Size = New System.Drawing.Size(120, 22)
        Me.tjtxtAccount.TabIndex = 2
        Me.tjtxtAccount.Tag = ""
        Me.tjtxtAccount.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.SEARCH_SUBLEDGER_CREDITORS
        Me.tjtxtAccount.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtAccount.TJLabelControl = Nothing
        Me.tjtxtAccount.ValueIsNumeric = True
        '
        'pnlData
        '
        Me.pnlData.Controls.Add(Me.c1tabData)
        Me.pnlData.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlData.Location = New System.Drawing.Point(0, 81)
        Me.pnlData.Name = "pnlData"
        Me.pnlData.Size = New System.Drawing.Size(1129, 322)
        Me.pnlData.TabIndex = 19
        '
        'c1tabData
        '
        Me.c1tabData.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.c1tabData.Controls.Add(Me.c1tabDataPage_1)
        Me.c1tabData.Controls.Add(Me.c1tabDataPage_2)
        Me.c1tabData.Indent = 10
        Me.c1tabData.Location = New System.Drawing.Point(0, 10)
        Me.c1tabData.Name = "c1tabData"
        Me.c1tabData.SelectedIndex = 2
        Me.c1tabData.Size = New System.Drawing.Size(1052, 287)
        Me.c1tabData.TabAreaBackColor = System.Drawing.Color.Transparent
        Me.c1tabData.TabIndex = 11
        Me.c1tabData.TabSizeMode = C1.Win.C1Command.TabSizeModeEnum.SameSize
        Me.c1tabData.TabsSpacing = -1
        Me.c1tabData.TabStyle = C1.Win.C1Command.TabStyleEnum.Office2007
        Me.c1tabData.VisualStyle = C1.Win.C1Command.VisualStyle.Custom
        Me.c1tabData.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Black
        '
        'c1tabDataPage_1
        '
        Me.c1tabDataPage_1.Controls.Add(Me.pnlData_1)
        Me.c1tabDataPage_1.Location = New System.Drawing.Point(0, 29)
        Me.c1tabDataPage_1.Name = "c1tabDataPage_1"
        Me.c1tabDataPage_1.Size = New System.Drawing.Size(1052, 258)
        Me.c1tabDataPage_1.TabBackColor = System.Drawing.SystemColors.Control
        Me.c1tabDataPage_1.TabForeColor = System.Drawing.SystemColors.ControlText
        Me.c1tabDataPage_1.TabIndex = 0
        Me.c1tabDataPage_1.TabStop = False
        Me.c1tabDataPage_1.Text = "GRNs"
        '
        'pnlData_1
        '
        Me.pnlData_1.BackColor = System.Drawing.SystemColors.Control
        Me.pnlData_1.Controls.Add(Me.btnExport_1)
        Me.pnlData_1.Controls.Add(Me.btnDocument_1)
        Me.pnlData_1.Controls.Add(Me.fgData_1)
        Me.pnlData_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlData_1.Location = New System.Drawing.Point(0, 0)
        Me.pnlData_1.Name = "pnlData_1"
        Me.pnlData_1.Size = New System.Drawing.Size(1052, 258)
        Me.pnlData_1.TabIndex = 11
        Me.pnlData_1.TabStop = True
        '
        'btnExport_1
        '
        Me.btnExport_1.BackColor = System.Drawing.SystemColors.Control
        Me.btnExport_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnExport_1.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnExport_1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExport_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnExport_1.Location = New System.Drawing.Point(927, 147)
        Me.btnExport_1.Name = "btnExport_1"
        Me.btnExport_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnExport_1.Size = New System.Drawing.Size(90, 26)
        Me.btnExport_1.TabIndex = 21
        Me.btnExport_1.Text = "Export"
        Me.btnExport_1.UseVisualStyleBackColor = False
        '
        'btnDocument_1
        '
        Me.btnDocument_1.BackColor = System.Drawing.SystemColors.Control
        Me.btnDocument_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnDocument_1.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnDocument_1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDocument_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnDocument_1.Location = New System.Drawing.Point(10, 147)
        Me.btnDocument_1.Name = "btnDocument_1"
        Me.btnDocument_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnDocument_1.Size = New System.Drawing.Size(110, 26)
        Me.btnDocument_1.TabIndex = 19
        Me.btnDocument_1.Text = "View Document"
        Me.btnDocument_1.UseVisualStyleBackColor = False
        '
        'fgData_1
        '
        Me.fgData_1.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgData_1.AllowEditing = False
        Me.fgData_1.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.FixedOnly
        Me.fgData_1.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.fgData_1.ColumnInfo = "1,0,0,0,0,120,Columns:"
        Me.fgData_1.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.[None]
        Me.fgData_1.Location = New System.Drawing.Point(10, 10)
        Me.fgData_1.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.fgData_1.Name = "fgData_1"
        Me.fgData_1.Rows.Count = 3
        Me.fgData_1.Rows.DefaultSize = 24
        Me.fgData_1.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgData_1.Size = New System.Drawing.Size(1088, 37)
        Me.fgData_1.StyleInfo = resources.GetString("fgData_1.StyleInfo")
        Me.fgData_1.TabIndex = 17
        Me.fgData_1.Tag = "0"
        '
        'c1tabDataPage_2
        '
        Me.c1tabDataPage_2.Controls.Add(Me.pnlData_2)
        Me.c1tabDataPage_2.Location = New System.Drawing.Point(0, 29)
        Me.c1tabDataPage_2.Name = "c1tabDataPage_2"
        Me.c1tabDataPage_2.Size = New System.Drawing.Size(1052, 258)
        Me.c1tabDataPage_2.TabBackColor = System.Drawing.SystemColors.Control
        Me.c1tabDataPage_2.TabForeColor = System.Drawing.SystemColors.ControlText
        Me.c1tabDataPage_2.TabIndex = 1
        Me.c1tabDataPage_2.TabStop = False
        Me.c1tabDataPage_2.Text = "Products"
        '
        'pnlData_2
        '
        Me.pnlData_2.BackColor = System.Drawing.SystemColors.Control
        Me.pnlData_2.Controls.Add(Me.fgData_4)
        Me.pnlData_2.Controls.Add(Me.btnExport_2)
        Me.pnlData_2.Controls.Add(Me.btnDocument_2)
        Me.pnlData_2.Controls.Add(Me.fgData_2)
        Me.pnlData_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlData_2.Location = New System.Drawing.Point(0, 0)
        Me.pnlData_2.Name = "pnlData_2"
        Me.pnlData_2.Size = New System.Drawing.Size(1052, 258)
        Me.pnlData_2.TabIndex = 12
        Me.pnlData_2.TabStop = True
        '
        'fgData_4
        '
        Me.fgData_4.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgData_4.AllowEditing = False
        Me.fgData_4.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.FixedOnly
        Me.fgData_4.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgData_4.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.fgData_4.ColumnInfo = "18,0,0,0,0,120,Columns:"
        Me.fgData_4.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.[None]
        Me.fgData_4.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.fgData_4.Location = New System.Drawing.Point(10, 10)
        Me.fgData_4.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.fgData_4.Name = "fgData_4"
        Me.fgData_4.Rows.Count = 2
        Me.fgData_4.Rows.DefaultSize = 24
        Me.fgData_4.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.fgData_4.Size = New System.Drawing.Size(1003, 85)
        Me.fgData_4.StyleInfo = resources.GetString("fgData_4.StyleInfo")
        Me.fgData_4.TabIndex = 23
        Me.fgData_4.TabStop = False
        Me.fgData_4.Tag = "0"
        '
        'btnExport_2
        '
        Me.btnExport_2.BackColor = System.Drawing.SystemColors.Control
        Me.btnExport_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnExport_2.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnExport_2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExport_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnExport_2.Location = New System.Drawing.Point(923, 208)
        Me.btnExport_2.Name = "btnExport_2"
        Me.btnExport_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnExport_2.Size = New System.Drawing.Size(90, 26)
        Me.btnExport_2.TabIndex = 22
        Me.btnExport_2.Text = "Export"
        Me.btnExport_2.UseVisualStyleBackColor = False
        '
        'btnDocument_2
        '
        Me.btnDocument_2.BackColor = System.Drawing.SystemColors.Control
        Me.btnDocument_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnDocument_2.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnDocument_2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDocument_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnDocument_2.Location = New System.Drawing.Point(10, 208)
        Me.btnDocument_2.Name = "btnDocument_2"
        Me.btnDocument_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnDocument_2.Size = New System.Drawing.Size(110, 26)
        Me.btnDocument_2.TabIndex = 20
        Me.btnDocument_2.Text = "View Document"
        Me.btnDocument_2.UseVisualStyleBackColor = False
        '
        'fgData_2
        '
        Me.fgData_2.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgData_2.AllowEditing = False
        Me.fgData_2.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.FixedOnly
        Me.fgData_2.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.fgData_2.ColumnInfo = "1,0,0,0,0,120,Columns:"
        Me.fgData_2.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.[None]
        Me.fgData_2.Location = New System.Drawing.Point(10, 110)
        Me.fgData_2.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.fgData_2.Name = "fgData_2"
        Me.fgData_2.Rows.Count = 3
        Me.fgData_2.Rows.DefaultSize = 24
        Me.fgData_2.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgData_2.Size = New System.Drawing.Size(1003, 46)
        Me.fgData_2.StyleInfo = resources.GetString("fgData_2.StyleInfo")
        Me.fgData_2.TabIndex = 18
        Me.fgData_2.Tag = "0"
        '
        'ucGRNEnquiry
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlData)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.fgData_3)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "ucGRNEnquiry"
        Me.Size = New System.Drawing.Size(1129, 469)
        CType(Me.fgData_3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlButtons.ResumeLayout(False)
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        Me.pnlData.ResumeLayout(False)
        CType(Me.c1tabData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.c1tabData.ResumeLayout(False)
        Me.c1tabDataPage_1.ResumeLayout(False)
        Me.pnlData_1.ResumeLayout(False)
        CType(Me.fgData_1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.c1tabDataPage_2.ResumeLayout(False)
        Me.pnlData_2.ResumeLayout(False)
        CType(Me.fgData_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgData_2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents fgData_3 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents chkGRNDate As CheckBox
    Friend WithEvents linTop As TJUI1.ucTJContlsLine
    Friend WithEvents tjtxtAccount As ucTJTextBox
    Friend WithEvents tjtxtGRN As ucTJTextBox
    Friend WithEvents tjtxtPO As ucTJTextBox
    Friend WithEvents lblStatus As Label
    Friend WithEvents tjcboStatus As ucTJCombo
    Friend WithEvents tjdatDate_1 As ucTJDate
    Friend WithEvents tjdatDate_2 As ucTJDate
    Friend WithEvents tjtxtBuyer As ucTJTextBox
    Public WithEvents pnlButtons As Panel
    Public WithEvents btnNewSearch As Button
    Public WithEvents btnEscape As Button
    Public WithEvents btnSearchNow As Button
    Public WithEvents btnStop As Button
    Friend WithEvents pnlTop As Panel
    Friend WithEvents pnlData As Panel
    Friend WithEvents c1tabData As C1.Win.C1Command.C1DockingTab
    Friend WithEvents c1tabDataPage_1 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents pnlData_1 As Panel
    Friend WithEvents c1tabDataPage_2 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents fgData_1 As C1.Win.C1FlexGrid.C1FlexGrid
    Public WithEvents btnExport_1 As Button
    Public WithEvents btnDocument_1 As Button
    Friend WithEvents lblPO As Label
    Friend WithEvents lblAccount As Label
    Friend WithEvents lblGRN As Label
    Friend WithEvents lblBuyer As Label
    Friend WithEvents lblTo As Label
    Friend WithEvents pnlData_2 As Panel
    Public WithEvents btnExport_2 As Button
    Public WithEvents btnDocument_2 As Button
    Friend WithEvents fgData_2 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents fgData_4 As C1.Win.C1FlexGrid.C1FlexGrid
End Class
