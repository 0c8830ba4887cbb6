<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucEventLogEnq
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucEventLogEnq))
        Me.pnlSearch = New System.Windows.Forms.Panel()
        Me.btnLoadTestData = New System.Windows.Forms.Button()
        Me.btnRestart = New System.Windows.Forms.Button()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.lblData = New System.Windows.Forms.Label()
        Me.txtData = New System.Windows.Forms.TextBox()
        Me.btnUpdateLists = New System.Windows.Forms.Button()
        Me.lblReason = New System.Windows.Forms.Label()
        Me.c1cboReason = New C1.Win.C1List.C1Combo()
        Me.lblRecType = New System.Windows.Forms.Label()
        Me.c1cboRecType = New C1.Win.C1List.C1Combo()
        Me.lblSuspLevel = New System.Windows.Forms.Label()
        Me.c1cboSuspLevel = New C1.Win.C1List.C1Combo()
        Me.lblStartEnd = New System.Windows.Forms.Label()
        Me.c1cboStartEnd = New C1.Win.C1List.C1Combo()
        Me.lblJobName = New System.Windows.Forms.Label()
        Me.c1cboJobName = New C1.Win.C1List.C1Combo()
        Me.lblVGP = New System.Windows.Forms.Label()
        Me.c1cboVGP = New C1.Win.C1List.C1Combo()
        Me.lblSwitches = New System.Windows.Forms.Label()
        Me.c1cboSwitches = New C1.Win.C1List.C1Combo()
        Me.lblProcessType = New System.Windows.Forms.Label()
        Me.c1cboProcessType = New C1.Win.C1List.C1Combo()
        Me.lblProgName = New System.Windows.Forms.Label()
        Me.c1cboProgName = New C1.Win.C1List.C1Combo()
        Me.lblTerminal = New System.Windows.Forms.Label()
        Me.c1cboTerminal = New C1.Win.C1List.C1Combo()
        Me.lblVariants = New System.Windows.Forms.Label()
        Me.c1cboP81Level = New C1.Win.C1List.C1Combo()
        Me.lblMenuKey = New System.Windows.Forms.Label()
        Me.c1cboMenuKey = New C1.Win.C1List.C1Combo()
        Me.lblUserId = New System.Windows.Forms.Label()
        Me.c1cboUserId = New C1.Win.C1List.C1Combo()
        Me.lblSessionNo = New System.Windows.Forms.Label()
        Me.c1cboSessionNo = New C1.Win.C1List.C1Combo()
        Me.c1deWeekEnding = New C1.Win.C1Input.C1DateEdit()
        Me.c1deWeekStarting = New C1.Win.C1Input.C1DateEdit()
        Me.chkWeekEnding = New System.Windows.Forms.CheckBox()
        Me.chkWeekStarting = New System.Windows.Forms.CheckBox()
        Me.stsData = New System.Windows.Forms.StatusStrip()
        Me.stsLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.pnlClose = New System.Windows.Forms.Panel()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.fgData = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.tjlnBase = New TJUI1.ucTJContlsLine()
        Me.UcTJContlsLine1 = New TJUI1.ucTJContlsLine()
        Me.pnlSearch.SuspendLayout()
        CType(Me.c1cboReason, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1cboRecType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1cboSuspLevel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1cboStartEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1cboJobName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1cboVGP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1cboSwitches, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1cboProcessType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1cboProgName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1cboTerminal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1cboP81Level, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1cboMenuKey, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1cboUserId, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1cboSessionNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1deWeekEnding, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1deWeekStarting, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.stsData.SuspendLayout()
        Me.pnlClose.SuspendLayout()
        CType(Me.fgData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlSearch
        '
        Me.pnlSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlSearch.Controls.Add(Me.btnLoadTestData)
        Me.pnlSearch.Controls.Add(Me.btnRestart)
        Me.pnlSearch.Controls.Add(Me.btnRefresh)
        Me.pnlSearch.Location = New System.Drawing.Point(980, 9)
        Me.pnlSearch.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(90, 100)
        Me.pnlSearch.TabIndex = 45
        '
        'btnLoadTestData
        '
        Me.btnLoadTestData.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLoadTestData.Location = New System.Drawing.Point(0, 66)
        Me.btnLoadTestData.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnLoadTestData.Name = "btnLoadTestData"
        Me.btnLoadTestData.Size = New System.Drawing.Size(90, 25)
        Me.btnLoadTestData.TabIndex = 15
        Me.btnLoadTestData.Text = "Test Data"
        Me.btnLoadTestData.UseVisualStyleBackColor = True
        Me.btnLoadTestData.Visible = False
        '
        'btnRestart
        '
        Me.btnRestart.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRestart.Location = New System.Drawing.Point(0, 33)
        Me.btnRestart.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnRestart.Name = "btnRestart"
        Me.btnRestart.Size = New System.Drawing.Size(90, 25)
        Me.btnRestart.TabIndex = 14
        Me.btnRestart.Text = "New Search"
        Me.btnRestart.UseVisualStyleBackColor = True
        '
        'btnRefresh
        '
        Me.btnRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRefresh.Location = New System.Drawing.Point(0, 0)
        Me.btnRefresh.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(90, 25)
        Me.btnRefresh.TabIndex = 13
        Me.btnRefresh.Text = "Search Now"
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'lblData
        '
        Me.lblData.Location = New System.Drawing.Point(815, 62)
        Me.lblData.Name = "lblData"
        Me.lblData.Size = New System.Drawing.Size(142, 18)
        Me.lblData.TabIndex = 142
        Me.lblData.Text = "Data:"
        '
        'txtData
        '
        Me.txtData.Location = New System.Drawing.Point(815, 84)
        Me.txtData.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtData.Name = "txtData"
        Me.txtData.Size = New System.Drawing.Size(159, 25)
        Me.txtData.TabIndex = 141
        '
        'btnUpdateLists
        '
        Me.btnUpdateLists.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUpdateLists.Location = New System.Drawing.Point(105, 82)
        Me.btnUpdateLists.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnUpdateLists.Name = "btnUpdateLists"
        Me.btnUpdateLists.Size = New System.Drawing.Size(90, 25)
        Me.btnUpdateLists.TabIndex = 140
        Me.btnUpdateLists.Text = "Update Filters"
        Me.ToolTip1.SetToolTip(Me.btnUpdateLists, "Update the lists in the filter drop downs")
        Me.btnUpdateLists.UseVisualStyleBackColor = True
        '
        'lblReason
        '
        Me.lblReason.Location = New System.Drawing.Point(733, 62)
        Me.lblReason.Name = "lblReason"
        Me.lblReason.Size = New System.Drawing.Size(76, 22)
        Me.lblReason.TabIndex = 139
        Me.lblReason.Text = "Reason:"
        '
        'c1cboReason
        '
        Me.c1cboReason.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.c1cboReason.Caption = "Reason"
        Me.c1cboReason.CaptionHeight = 17
        Me.c1cboReason.CaptionVisible = False
        Me.c1cboReason.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.c1cboReason.ColumnCaptionHeight = 17
        Me.c1cboReason.ColumnFooterHeight = 17
        Me.c1cboReason.ColumnHeaders = False
        Me.c1cboReason.ContentHeight = 15
        Me.c1cboReason.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.c1cboReason.EditorBackColor = System.Drawing.SystemColors.Window
        Me.c1cboReason.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1cboReason.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.c1cboReason.EditorHeight = 15
        Me.c1cboReason.Images.Add(CType(resources.GetObject("c1cboReason.Images"), System.Drawing.Image))
        Me.c1cboReason.ItemHeight = 15
        Me.c1cboReason.Location = New System.Drawing.Point(733, 84)
        Me.c1cboReason.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1cboReason.MatchCol = CType(5, C1.Win.C1List.MatchColEnum)
        Me.c1cboReason.MatchEntryTimeout = CType(2000, Long)
        Me.c1cboReason.MaxDropDownItems = CType(5, Short)
        Me.c1cboReason.MaxLength = 32767
        Me.c1cboReason.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.c1cboReason.Name = "c1cboReason"
        Me.c1cboReason.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.c1cboReason.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1cboReason.Size = New System.Drawing.Size(76, 21)
        Me.c1cboReason.TabIndex = 138
        Me.c1cboReason.PropBag = resources.GetString("c1cboReason.PropBag")
        '
        'lblRecType
        '
        Me.lblRecType.Location = New System.Drawing.Point(733, 5)
        Me.lblRecType.Name = "lblRecType"
        Me.lblRecType.Size = New System.Drawing.Size(76, 22)
        Me.lblRecType.TabIndex = 137
        Me.lblRecType.Text = "Rec. Type:"
        '
        'c1cboRecType
        '
        Me.c1cboRecType.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.c1cboRecType.Caption = "Rec Type"
        Me.c1cboRecType.CaptionHeight = 17
        Me.c1cboRecType.CaptionVisible = False
        Me.c1cboRecType.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.c1cboRecType.ColumnCaptionHeight = 17
        Me.c1cboRecType.ColumnFooterHeight = 17
        Me.c1cboRecType.ColumnHeaders = False
        Me.c1cboRecType.ContentHeight = 15
        Me.c1cboRecType.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.c1cboRecType.EditorBackColor = System.Drawing.SystemColors.Window
        Me.c1cboRecType.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1cboRecType.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.c1cboRecType.EditorHeight = 15
        Me.c1cboRecType.Images.Add(CType(resources.GetObject("c1cboRecType.Images"), System.Drawing.Image))
        Me.c1cboRecType.ItemHeight = 15
        Me.c1cboRecType.Location = New System.Drawing.Point(733, 27)
        Me.c1cboRecType.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1cboRecType.MatchCol = CType(5, C1.Win.C1List.MatchColEnum)
        Me.c1cboRecType.MatchEntryTimeout = CType(2000, Long)
        Me.c1cboRecType.MaxDropDownItems = CType(5, Short)
        Me.c1cboRecType.MaxLength = 32767
        Me.c1cboRecType.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.c1cboRecType.Name = "c1cboRecType"
        Me.c1cboRecType.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.c1cboRecType.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1cboRecType.Size = New System.Drawing.Size(76, 21)
        Me.c1cboRecType.TabIndex = 136
        Me.c1cboRecType.PropBag = resources.GetString("c1cboRecType.PropBag")
        '
        'lblSuspLevel
        '
        Me.lblSuspLevel.Location = New System.Drawing.Point(562, 62)
        Me.lblSuspLevel.Name = "lblSuspLevel"
        Me.lblSuspLevel.Size = New System.Drawing.Size(65, 22)
        Me.lblSuspLevel.TabIndex = 135
        Me.lblSuspLevel.Text = "Susp.:"
        '
        'c1cboSuspLevel
        '
        Me.c1cboSuspLevel.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.c1cboSuspLevel.Caption = "Susp."
        Me.c1cboSuspLevel.CaptionHeight = 17
        Me.c1cboSuspLevel.CaptionVisible = False
        Me.c1cboSuspLevel.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.c1cboSuspLevel.ColumnCaptionHeight = 17
        Me.c1cboSuspLevel.ColumnFooterHeight = 17
        Me.c1cboSuspLevel.ColumnHeaders = False
        Me.c1cboSuspLevel.ContentHeight = 15
        Me.c1cboSuspLevel.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.c1cboSuspLevel.EditorBackColor = System.Drawing.SystemColors.Window
        Me.c1cboSuspLevel.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1cboSuspLevel.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.c1cboSuspLevel.EditorHeight = 15
        Me.c1cboSuspLevel.Images.Add(CType(resources.GetObject("c1cboSuspLevel.Images"), System.Drawing.Image))
        Me.c1cboSuspLevel.ItemHeight = 15
        Me.c1cboSuspLevel.Location = New System.Drawing.Point(562, 84)
        Me.c1cboSuspLevel.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1cboSuspLevel.MatchCol = CType(5, C1.Win.C1List.MatchColEnum)
        Me.c1cboSuspLevel.MatchEntryTimeout = CType(2000, Long)
        Me.c1cboSuspLevel.MaxDropDownItems = CType(5, Short)
        Me.c1cboSuspLevel.MaxLength = 32767
        Me.c1cboSuspLevel.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.c1cboSuspLevel.Name = "c1cboSuspLevel"
        Me.c1cboSuspLevel.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.c1cboSuspLevel.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1cboSuspLevel.Size = New System.Drawing.Size(65, 21)
        Me.c1cboSuspLevel.TabIndex = 134
        Me.c1cboSuspLevel.PropBag = resources.GetString("c1cboSuspLevel.PropBag")
        '
        'lblStartEnd
        '
        Me.lblStartEnd.Location = New System.Drawing.Point(637, 62)
        Me.lblStartEnd.Name = "lblStartEnd"
        Me.lblStartEnd.Size = New System.Drawing.Size(86, 22)
        Me.lblStartEnd.TabIndex = 133
        Me.lblStartEnd.Text = "Start End:"
        '
        'c1cboStartEnd
        '
        Me.c1cboStartEnd.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.c1cboStartEnd.Caption = "Start End"
        Me.c1cboStartEnd.CaptionHeight = 17
        Me.c1cboStartEnd.CaptionVisible = False
        Me.c1cboStartEnd.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.c1cboStartEnd.ColumnCaptionHeight = 17
        Me.c1cboStartEnd.ColumnFooterHeight = 17
        Me.c1cboStartEnd.ColumnHeaders = False
        Me.c1cboStartEnd.ContentHeight = 15
        Me.c1cboStartEnd.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.c1cboStartEnd.EditorBackColor = System.Drawing.SystemColors.Window
        Me.c1cboStartEnd.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1cboStartEnd.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.c1cboStartEnd.EditorHeight = 15
        Me.c1cboStartEnd.Images.Add(CType(resources.GetObject("c1cboStartEnd.Images"), System.Drawing.Image))
        Me.c1cboStartEnd.ItemHeight = 15
        Me.c1cboStartEnd.Location = New System.Drawing.Point(637, 84)
        Me.c1cboStartEnd.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1cboStartEnd.MatchCol = CType(5, C1.Win.C1List.MatchColEnum)
        Me.c1cboStartEnd.MatchEntryTimeout = CType(2000, Long)
        Me.c1cboStartEnd.MaxDropDownItems = CType(5, Short)
        Me.c1cboStartEnd.MaxLength = 32767
        Me.c1cboStartEnd.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.c1cboStartEnd.Name = "c1cboStartEnd"
        Me.c1cboStartEnd.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.c1cboStartEnd.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1cboStartEnd.Size = New System.Drawing.Size(86, 21)
        Me.c1cboStartEnd.TabIndex = 132
        Me.c1cboStartEnd.PropBag = resources.GetString("c1cboStartEnd.PropBag")
        '
        'lblJobName
        '
        Me.lblJobName.Location = New System.Drawing.Point(637, 5)
        Me.lblJobName.Name = "lblJobName"
        Me.lblJobName.Size = New System.Drawing.Size(86, 22)
        Me.lblJobName.TabIndex = 131
        Me.lblJobName.Text = "Job Name:"
        '
        'c1cboJobName
        '
        Me.c1cboJobName.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.c1cboJobName.Caption = "Job Name"
        Me.c1cboJobName.CaptionHeight = 17
        Me.c1cboJobName.CaptionVisible = False
        Me.c1cboJobName.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.c1cboJobName.ColumnCaptionHeight = 17
        Me.c1cboJobName.ColumnFooterHeight = 17
        Me.c1cboJobName.ColumnHeaders = False
        Me.c1cboJobName.ContentHeight = 15
        Me.c1cboJobName.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.c1cboJobName.EditorBackColor = System.Drawing.SystemColors.Window
        Me.c1cboJobName.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1cboJobName.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.c1cboJobName.EditorHeight = 15
        Me.c1cboJobName.Images.Add(CType(resources.GetObject("c1cboJobName.Images"), System.Drawing.Image))
        Me.c1cboJobName.ItemHeight = 15
        Me.c1cboJobName.Location = New System.Drawing.Point(637, 27)
        Me.c1cboJobName.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1cboJobName.MatchCol = CType(5, C1.Win.C1List.MatchColEnum)
        Me.c1cboJobName.MatchEntryTimeout = CType(2000, Long)
        Me.c1cboJobName.MaxDropDownItems = CType(5, Short)
        Me.c1cboJobName.MaxLength = 32767
        Me.c1cboJobName.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.c1cboJobName.Name = "c1cboJobName"
        Me.c1cboJobName.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.c1cboJobName.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1cboJobName.Size = New System.Drawing.Size(86, 21)
        Me.c1cboJobName.TabIndex = 130
        Me.c1cboJobName.PropBag = resources.GetString("c1cboJobName.PropBag")
        '
        'lblVGP
        '
        Me.lblVGP.Location = New System.Drawing.Point(562, 5)
        Me.lblVGP.Name = "lblVGP"
        Me.lblVGP.Size = New System.Drawing.Size(65, 22)
        Me.lblVGP.TabIndex = 129
        Me.lblVGP.Text = "Vou Grp:"
        '
        'c1cboVGP
        '
        Me.c1cboVGP.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.c1cboVGP.Caption = "Voucher Group"
        Me.c1cboVGP.CaptionHeight = 17
        Me.c1cboVGP.CaptionVisible = False
        Me.c1cboVGP.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.c1cboVGP.ColumnCaptionHeight = 17
        Me.c1cboVGP.ColumnFooterHeight = 17
        Me.c1cboVGP.ColumnHeaders = False
        Me.c1cboVGP.ContentHeight = 15
        Me.c1cboVGP.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.c1cboVGP.EditorBackColor = System.Drawing.SystemColors.Window
        Me.c1cboVGP.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1cboVGP.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.c1cboVGP.EditorHeight = 15
        Me.c1cboVGP.Images.Add(CType(resources.GetObject("c1cboVGP.Images"), System.Drawing.Image))
        Me.c1cboVGP.ItemHeight = 15
        Me.c1cboVGP.Location = New System.Drawing.Point(562, 27)
        Me.c1cboVGP.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1cboVGP.MatchCol = CType(5, C1.Win.C1List.MatchColEnum)
        Me.c1cboVGP.MatchEntryTimeout = CType(2000, Long)
        Me.c1cboVGP.MaxDropDownItems = CType(5, Short)
        Me.c1cboVGP.MaxLength = 32767
        Me.c1cboVGP.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.c1cboVGP.Name = "c1cboVGP"
        Me.c1cboVGP.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.c1cboVGP.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1cboVGP.Size = New System.Drawing.Size(65, 21)
        Me.c1cboVGP.TabIndex = 128
        Me.c1cboVGP.PropBag = resources.GetString("c1cboVGP.PropBag")
        '
        'lblSwitches
        '
        Me.lblSwitches.Location = New System.Drawing.Point(474, 62)
        Me.lblSwitches.Name = "lblSwitches"
        Me.lblSwitches.Size = New System.Drawing.Size(79, 22)
        Me.lblSwitches.TabIndex = 127
        Me.lblSwitches.Text = "Switches:"
        '
        'c1cboSwitches
        '
        Me.c1cboSwitches.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.c1cboSwitches.Caption = "Switches"
        Me.c1cboSwitches.CaptionHeight = 17
        Me.c1cboSwitches.CaptionVisible = False
        Me.c1cboSwitches.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.c1cboSwitches.ColumnCaptionHeight = 17
        Me.c1cboSwitches.ColumnFooterHeight = 17
        Me.c1cboSwitches.ColumnHeaders = False
        Me.c1cboSwitches.ContentHeight = 15
        Me.c1cboSwitches.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.c1cboSwitches.EditorBackColor = System.Drawing.SystemColors.Window
        Me.c1cboSwitches.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1cboSwitches.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.c1cboSwitches.EditorHeight = 15
        Me.c1cboSwitches.Images.Add(CType(resources.GetObject("c1cboSwitches.Images"), System.Drawing.Image))
        Me.c1cboSwitches.ItemHeight = 15
        Me.c1cboSwitches.Location = New System.Drawing.Point(474, 84)
        Me.c1cboSwitches.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1cboSwitches.MatchCol = CType(5, C1.Win.C1List.MatchColEnum)
        Me.c1cboSwitches.MatchEntryTimeout = CType(2000, Long)
        Me.c1cboSwitches.MaxDropDownItems = CType(5, Short)
        Me.c1cboSwitches.MaxLength = 32767
        Me.c1cboSwitches.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.c1cboSwitches.Name = "c1cboSwitches"
        Me.c1cboSwitches.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.c1cboSwitches.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1cboSwitches.Size = New System.Drawing.Size(79, 21)
        Me.c1cboSwitches.TabIndex = 126
        Me.c1cboSwitches.PropBag = resources.GetString("c1cboSwitches.PropBag")
        '
        'lblProcessType
        '
        Me.lblProcessType.Location = New System.Drawing.Point(474, 5)
        Me.lblProcessType.Name = "lblProcessType"
        Me.lblProcessType.Size = New System.Drawing.Size(79, 22)
        Me.lblProcessType.TabIndex = 125
        Me.lblProcessType.Text = "Proc. Type:"
        '
        'c1cboProcessType
        '
        Me.c1cboProcessType.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.c1cboProcessType.Caption = "Process Type"
        Me.c1cboProcessType.CaptionHeight = 17
        Me.c1cboProcessType.CaptionVisible = False
        Me.c1cboProcessType.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.c1cboProcessType.ColumnCaptionHeight = 17
        Me.c1cboProcessType.ColumnFooterHeight = 17
        Me.c1cboProcessType.ColumnHeaders = False
        Me.c1cboProcessType.ContentHeight = 15
        Me.c1cboProcessType.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.c1cboProcessType.EditorBackColor = System.Drawing.SystemColors.Window
        Me.c1cboProcessType.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1cboProcessType.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.c1cboProcessType.EditorHeight = 15
        Me.c1cboProcessType.Images.Add(CType(resources.GetObject("c1cboProcessType.Images"), System.Drawing.Image))
        Me.c1cboProcessType.ItemHeight = 15
        Me.c1cboProcessType.Location = New System.Drawing.Point(474, 27)
        Me.c1cboProcessType.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1cboProcessType.MatchCol = CType(5, C1.Win.C1List.MatchColEnum)
        Me.c1cboProcessType.MatchEntryTimeout = CType(2000, Long)
        Me.c1cboProcessType.MaxDropDownItems = CType(5, Short)
        Me.c1cboProcessType.MaxLength = 32767
        Me.c1cboProcessType.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.c1cboProcessType.Name = "c1cboProcessType"
        Me.c1cboProcessType.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.c1cboProcessType.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1cboProcessType.Size = New System.Drawing.Size(79, 21)
        Me.c1cboProcessType.TabIndex = 124
        Me.c1cboProcessType.PropBag = resources.GetString("c1cboProcessType.PropBag")
        '
        'lblProgName
        '
        Me.lblProgName.Location = New System.Drawing.Point(377, 62)
        Me.lblProgName.Name = "lblProgName"
        Me.lblProgName.Size = New System.Drawing.Size(87, 22)
        Me.lblProgName.TabIndex = 123
        Me.lblProgName.Text = "Program:"
        '
        'c1cboProgName
        '
        Me.c1cboProgName.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.c1cboProgName.Caption = "Program"
        Me.c1cboProgName.CaptionHeight = 17
        Me.c1cboProgName.CaptionVisible = False
        Me.c1cboProgName.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.c1cboProgName.ColumnCaptionHeight = 17
        Me.c1cboProgName.ColumnFooterHeight = 17
        Me.c1cboProgName.ColumnHeaders = False
        Me.c1cboProgName.ContentHeight = 15
        Me.c1cboProgName.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.c1cboProgName.EditorBackColor = System.Drawing.SystemColors.Window
        Me.c1cboProgName.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1cboProgName.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.c1cboProgName.EditorHeight = 15
        Me.c1cboProgName.Images.Add(CType(resources.GetObject("c1cboProgName.Images"), System.Drawing.Image))
        Me.c1cboProgName.ItemHeight = 15
        Me.c1cboProgName.Location = New System.Drawing.Point(377, 84)
        Me.c1cboProgName.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1cboProgName.MatchCol = CType(5, C1.Win.C1List.MatchColEnum)
        Me.c1cboProgName.MatchEntryTimeout = CType(2000, Long)
        Me.c1cboProgName.MaxDropDownItems = CType(5, Short)
        Me.c1cboProgName.MaxLength = 32767
        Me.c1cboProgName.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.c1cboProgName.Name = "c1cboProgName"
        Me.c1cboProgName.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.c1cboProgName.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1cboProgName.Size = New System.Drawing.Size(87, 21)
        Me.c1cboProgName.TabIndex = 122
        Me.c1cboProgName.PropBag = resources.GetString("c1cboProgName.PropBag")
        '
        'lblTerminal
        '
        Me.lblTerminal.Location = New System.Drawing.Point(300, 5)
        Me.lblTerminal.Name = "lblTerminal"
        Me.lblTerminal.Size = New System.Drawing.Size(68, 22)
        Me.lblTerminal.TabIndex = 121
        Me.lblTerminal.Text = "Terminal:"
        '
        'c1cboTerminal
        '
        Me.c1cboTerminal.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.c1cboTerminal.Caption = "Terminal"
        Me.c1cboTerminal.CaptionHeight = 17
        Me.c1cboTerminal.CaptionVisible = False
        Me.c1cboTerminal.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.c1cboTerminal.ColumnCaptionHeight = 17
        Me.c1cboTerminal.ColumnFooterHeight = 17
        Me.c1cboTerminal.ColumnHeaders = False
        Me.c1cboTerminal.ContentHeight = 15
        Me.c1cboTerminal.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.c1cboTerminal.EditorBackColor = System.Drawing.SystemColors.Window
        Me.c1cboTerminal.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1cboTerminal.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.c1cboTerminal.EditorHeight = 15
        Me.c1cboTerminal.Images.Add(CType(resources.GetObject("c1cboTerminal.Images"), System.Drawing.Image))
        Me.c1cboTerminal.ItemHeight = 15
        Me.c1cboTerminal.Location = New System.Drawing.Point(300, 27)
        Me.c1cboTerminal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1cboTerminal.MatchCol = CType(5, C1.Win.C1List.MatchColEnum)
        Me.c1cboTerminal.MatchEntryTimeout = CType(2000, Long)
        Me.c1cboTerminal.MaxDropDownItems = CType(5, Short)
        Me.c1cboTerminal.MaxLength = 32767
        Me.c1cboTerminal.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.c1cboTerminal.Name = "c1cboTerminal"
        Me.c1cboTerminal.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.c1cboTerminal.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1cboTerminal.Size = New System.Drawing.Size(68, 21)
        Me.c1cboTerminal.TabIndex = 120
        Me.c1cboTerminal.PropBag = resources.GetString("c1cboTerminal.PropBag")
        '
        'lblVariants
        '
        Me.lblVariants.Location = New System.Drawing.Point(377, 5)
        Me.lblVariants.Name = "lblVariants"
        Me.lblVariants.Size = New System.Drawing.Size(87, 22)
        Me.lblVariants.TabIndex = 119
        Me.lblVariants.Text = "Variants:"
        '
        'c1cboP81Level
        '
        Me.c1cboP81Level.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.c1cboP81Level.Caption = "Variants"
        Me.c1cboP81Level.CaptionHeight = 17
        Me.c1cboP81Level.CaptionVisible = False
        Me.c1cboP81Level.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.c1cboP81Level.ColumnCaptionHeight = 17
        Me.c1cboP81Level.ColumnFooterHeight = 17
        Me.c1cboP81Level.ColumnHeaders = False
        Me.c1cboP81Level.ContentHeight = 15
        Me.c1cboP81Level.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.c1cboP81Level.EditorBackColor = System.Drawing.SystemColors.Window
        Me.c1cboP81Level.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1cboP81Level.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.c1cboP81Level.EditorHeight = 15
        Me.c1cboP81Level.Images.Add(CType(resources.GetObject("c1cboP81Level.Images"), System.Drawing.Image))
        Me.c1cboP81Level.ItemHeight = 15
        Me.c1cboP81Level.Location = New System.Drawing.Point(377, 27)
        Me.c1cboP81Level.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1cboP81Level.MatchCol = CType(5, C1.Win.C1List.MatchColEnum)
        Me.c1cboP81Level.MatchEntryTimeout = CType(2000, Long)
        Me.c1cboP81Level.MaxDropDownItems = CType(5, Short)
        Me.c1cboP81Level.MaxLength = 32767
        Me.c1cboP81Level.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.c1cboP81Level.Name = "c1cboP81Level"
        Me.c1cboP81Level.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.c1cboP81Level.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1cboP81Level.Size = New System.Drawing.Size(87, 21)
        Me.c1cboP81Level.TabIndex = 118
        Me.c1cboP81Level.PropBag = resources.GetString("c1cboP81Level.PropBag")
        '
        'lblMenuKey
        '
        Me.lblMenuKey.Location = New System.Drawing.Point(300, 62)
        Me.lblMenuKey.Name = "lblMenuKey"
        Me.lblMenuKey.Size = New System.Drawing.Size(68, 22)
        Me.lblMenuKey.TabIndex = 117
        Me.lblMenuKey.Text = "Menu Key:"
        '
        'c1cboMenuKey
        '
        Me.c1cboMenuKey.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.c1cboMenuKey.Caption = "Menu Key"
        Me.c1cboMenuKey.CaptionHeight = 17
        Me.c1cboMenuKey.CaptionVisible = False
        Me.c1cboMenuKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.c1cboMenuKey.ColumnCaptionHeight = 17
        Me.c1cboMenuKey.ColumnFooterHeight = 17
        Me.c1cboMenuKey.ColumnHeaders = False
        Me.c1cboMenuKey.ContentHeight = 15
        Me.c1cboMenuKey.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.c1cboMenuKey.EditorBackColor = System.Drawing.SystemColors.Window
        Me.c1cboMenuKey.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1cboMenuKey.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.c1cboMenuKey.EditorHeight = 15
        Me.c1cboMenuKey.Images.Add(CType(resources.GetObject("c1cboMenuKey.Images"), System.Drawing.Image))
        Me.c1cboMenuKey.ItemHeight = 15
        Me.c1cboMenuKey.Location = New System.Drawing.Point(300, 84)
        Me.c1cboMenuKey.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1cboMenuKey.MatchCol = CType(5, C1.Win.C1List.MatchColEnum)
        Me.c1cboMenuKey.MatchEntryTimeout = CType(2000, Long)
        Me.c1cboMenuKey.MaxDropDownItems = CType(5, Short)
        Me.c1cboMenuKey.MaxLength = 32767
        Me.c1cboMenuKey.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.c1cboMenuKey.Name = "c1cboMenuKey"
        Me.c1cboMenuKey.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.c1cboMenuKey.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1cboMenuKey.Size = New System.Drawing.Size(68, 21)
        Me.c1cboMenuKey.TabIndex = 116
        Me.c1cboMenuKey.PropBag = resources.GetString("c1cboMenuKey.PropBag")
        '
        'lblUserId
        '
        Me.lblUserId.Location = New System.Drawing.Point(206, 62)
        Me.lblUserId.Name = "lblUserId"
        Me.lblUserId.Size = New System.Drawing.Size(84, 22)
        Me.lblUserId.TabIndex = 115
        Me.lblUserId.Text = "User Id:"
        '
        'c1cboUserId
        '
        Me.c1cboUserId.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.c1cboUserId.Caption = "User Id"
        Me.c1cboUserId.CaptionHeight = 17
        Me.c1cboUserId.CaptionVisible = False
        Me.c1cboUserId.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.c1cboUserId.ColumnCaptionHeight = 17
        Me.c1cboUserId.ColumnFooterHeight = 17
        Me.c1cboUserId.ColumnHeaders = False
        Me.c1cboUserId.ContentHeight = 15
        Me.c1cboUserId.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.c1cboUserId.EditorBackColor = System.Drawing.SystemColors.Window
        Me.c1cboUserId.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1cboUserId.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.c1cboUserId.EditorHeight = 15
        Me.c1cboUserId.Images.Add(CType(resources.GetObject("c1cboUserId.Images"), System.Drawing.Image))
        Me.c1cboUserId.ItemHeight = 15
        Me.c1cboUserId.Location = New System.Drawing.Point(206, 84)
        Me.c1cboUserId.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1cboUserId.MatchCol = CType(5, C1.Win.C1List.MatchColEnum)
        Me.c1cboUserId.MatchEntryTimeout = CType(2000, Long)
        Me.c1cboUserId.MaxDropDownItems = CType(5, Short)
        Me.c1cboUserId.MaxLength = 32767
        Me.c1cboUserId.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.c1cboUserId.Name = "c1cboUserId"
        Me.c1cboUserId.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.c1cboUserId.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1cboUserId.Size = New System.Drawing.Size(84, 21)
        Me.c1cboUserId.TabIndex = 114
        Me.c1cboUserId.PropBag = resources.GetString("c1cboUserId.PropBag")
        '
        'lblSessionNo
        '
        Me.lblSessionNo.Location = New System.Drawing.Point(206, 5)
        Me.lblSessionNo.Name = "lblSessionNo"
        Me.lblSessionNo.Size = New System.Drawing.Size(84, 22)
        Me.lblSessionNo.TabIndex = 113
        Me.lblSessionNo.Text = "Session No.:"
        '
        'c1cboSessionNo
        '
        Me.c1cboSessionNo.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.c1cboSessionNo.Caption = "Session No"
        Me.c1cboSessionNo.CaptionHeight = 17
        Me.c1cboSessionNo.CaptionVisible = False
        Me.c1cboSessionNo.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.c1cboSessionNo.ColumnCaptionHeight = 17
        Me.c1cboSessionNo.ColumnFooterHeight = 17
        Me.c1cboSessionNo.ColumnHeaders = False
        Me.c1cboSessionNo.ContentHeight = 15
        Me.c1cboSessionNo.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.c1cboSessionNo.EditorBackColor = System.Drawing.SystemColors.Window
        Me.c1cboSessionNo.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1cboSessionNo.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.c1cboSessionNo.EditorHeight = 15
        Me.c1cboSessionNo.Images.Add(CType(resources.GetObject("c1cboSessionNo.Images"), System.Drawing.Image))
        Me.c1cboSessionNo.ItemHeight = 15
        Me.c1cboSessionNo.Location = New System.Drawing.Point(206, 27)
        Me.c1cboSessionNo.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1cboSessionNo.MatchCol = CType(5, C1.Win.C1List.MatchColEnum)
        Me.c1cboSessionNo.MatchEntryTimeout = CType(2000, Long)
        Me.c1cboSessionNo.MaxDropDownItems = CType(5, Short)
        Me.c1cboSessionNo.MaxLength = 32767
        Me.c1cboSessionNo.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.c1cboSessionNo.Name = "c1cboSessionNo"
        Me.c1cboSessionNo.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.c1cboSessionNo.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1cboSessionNo.Size = New System.Drawing.Size(84, 21)
        Me.c1cboSessionNo.TabIndex = 112
        Me.c1cboSessionNo.PropBag = resources.GetString("c1cboSessionNo.PropBag")
        '
        'c1deWeekEnding
        '
        Me.c1deWeekEnding.Calendar.BackColor = System.Drawing.Color.White
        Me.c1deWeekEnding.Calendar.DayNameLength = 3
        Me.c1deWeekEnding.Calendar.FirstDayOfWeek = System.Windows.Forms.Day.Monday
        Me.c1deWeekEnding.Calendar.ShowClearButton = False
        Me.c1deWeekEnding.Calendar.ShowTodayButton = False
        Me.c1deWeekEnding.Calendar.ShowTodayCircle = False
        Me.c1deWeekEnding.DisplayFormat.FormatType = CType(18, C1.Win.C1Input.FormatTypeEnum)
        Me.c1deWeekEnding.DisplayFormat.Inherit = CType(220, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.c1deWeekEnding.DropDownFormAlign = C1.Win.C1Input.DropDownFormAlignmentEnum.Right
        Me.c1deWeekEnding.EditFormat.FormatType = CType(18, C1.Win.C1Input.FormatTypeEnum)
        Me.c1deWeekEnding.EditFormat.Inherit = CType(220, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.c1deWeekEnding.FormatType = CType(18, C1.Win.C1Input.FormatTypeEnum)
        Me.c1deWeekEnding.Location = New System.Drawing.Point(7, 84)
        Me.c1deWeekEnding.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1deWeekEnding.Name = "c1deWeekEnding"
        Me.c1deWeekEnding.Size = New System.Drawing.Size(93, 25)
        Me.c1deWeekEnding.TabIndex = 9
        Me.c1deWeekEnding.Tag = Nothing
        Me.c1deWeekEnding.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        '
        'c1deWeekStarting
        '
        Me.c1deWeekStarting.Calendar.BackColor = System.Drawing.Color.White
        Me.c1deWeekStarting.Calendar.DayNameLength = 3
        Me.c1deWeekStarting.Calendar.FirstDayOfWeek = System.Windows.Forms.Day.Monday
        Me.c1deWeekStarting.Calendar.ShowClearButton = False
        Me.c1deWeekStarting.Calendar.ShowTodayButton = False
        Me.c1deWeekStarting.Calendar.ShowTodayCircle = False
        Me.c1deWeekStarting.CustomFormat = "dd/MM/yy"
        Me.c1deWeekStarting.DisplayFormat.FormatType = CType(18, C1.Win.C1Input.FormatTypeEnum)
        Me.c1deWeekStarting.DisplayFormat.Inherit = CType(216, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.c1deWeekStarting.DropDownFormAlign = C1.Win.C1Input.DropDownFormAlignmentEnum.Right
        Me.c1deWeekStarting.EditFormat.FormatType = CType(18, C1.Win.C1Input.FormatTypeEnum)
        Me.c1deWeekStarting.EditFormat.Inherit = CType(200, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.c1deWeekStarting.FormatType = CType(18, C1.Win.C1Input.FormatTypeEnum)
        Me.c1deWeekStarting.Location = New System.Drawing.Point(7, 27)
        Me.c1deWeekStarting.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1deWeekStarting.Name = "c1deWeekStarting"
        Me.c1deWeekStarting.Size = New System.Drawing.Size(93, 25)
        Me.c1deWeekStarting.TabIndex = 6
        Me.c1deWeekStarting.Tag = Nothing
        Me.c1deWeekStarting.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        '
        'chkWeekEnding
        '
        Me.chkWeekEnding.AutoSize = True
        Me.chkWeekEnding.Checked = True
        Me.chkWeekEnding.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkWeekEnding.Location = New System.Drawing.Point(7, 62)
        Me.chkWeekEnding.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chkWeekEnding.Name = "chkWeekEnding"
        Me.chkWeekEnding.Size = New System.Drawing.Size(75, 21)
        Me.chkWeekEnding.TabIndex = 8
        Me.chkWeekEnding.Text = "To Date:"
        Me.chkWeekEnding.UseVisualStyleBackColor = True
        '
        'chkWeekStarting
        '
        Me.chkWeekStarting.AutoSize = True
        Me.chkWeekStarting.Checked = True
        Me.chkWeekStarting.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkWeekStarting.Location = New System.Drawing.Point(7, 5)
        Me.chkWeekStarting.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chkWeekStarting.Name = "chkWeekStarting"
        Me.chkWeekStarting.Size = New System.Drawing.Size(91, 21)
        Me.chkWeekStarting.TabIndex = 5
        Me.chkWeekStarting.Text = "From Date:"
        Me.chkWeekStarting.UseVisualStyleBackColor = True
        '
        'stsData
        '
        Me.stsData.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.stsLabel})
        Me.stsData.Location = New System.Drawing.Point(0, 440)
        Me.stsData.Name = "stsData"
        Me.stsData.Padding = New System.Windows.Forms.Padding(1, 0, 16, 0)
        Me.stsData.Size = New System.Drawing.Size(1078, 22)
        Me.stsData.TabIndex = 43
        '
        'stsLabel
        '
        Me.stsLabel.Name = "stsLabel"
        Me.stsLabel.Size = New System.Drawing.Size(0, 17)
        '
        'pnlClose
        '
        Me.pnlClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlClose.Controls.Add(Me.btnClose)
        Me.pnlClose.Controls.Add(Me.btnExport)
        Me.pnlClose.Location = New System.Drawing.Point(884, 407)
        Me.pnlClose.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.pnlClose.Name = "pnlClose"
        Me.pnlClose.Size = New System.Drawing.Size(186, 25)
        Me.pnlClose.TabIndex = 46
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Location = New System.Drawing.Point(96, 0)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 25)
        Me.btnClose.TabIndex = 18
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnExport
        '
        Me.btnExport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExport.Location = New System.Drawing.Point(0, 0)
        Me.btnExport.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(90, 25)
        Me.btnExport.TabIndex = 17
        Me.btnExport.Text = "Export"
        Me.btnExport.UseVisualStyleBackColor = True
        '
        'fgData
        '
        Me.fgData.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgData.AllowEditing = False
        Me.fgData.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.FixedOnly
        Me.fgData.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fgData.AutoSearch = C1.Win.C1FlexGrid.AutoSearchEnum.FromCursor
        Me.fgData.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.fgData.ColumnInfo = "2,0,0,0,0,120,Columns:"
        Me.fgData.ExtendLastCol = True
        Me.fgData.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.fgData.Location = New System.Drawing.Point(0, 117)
        Me.fgData.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.fgData.Name = "fgData"
        Me.fgData.Rows.Count = 4
        Me.fgData.Rows.DefaultSize = 24
        Me.fgData.Rows.Fixed = 2
        Me.fgData.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgData.Size = New System.Drawing.Size(1078, 279)
        Me.fgData.StyleInfo = resources.GetString("fgData.StyleInfo")
        Me.fgData.TabIndex = 42
        Me.fgData.Visible = False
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
        Me.tjlnBase.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.lnFlat
        Me.tjlnBase.Location = New System.Drawing.Point(0, 396)
        Me.tjlnBase.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjlnBase.Name = "tjlnBase"
        Me.tjlnBase.Size = New System.Drawing.Size(1078, 3)
        Me.tjlnBase.TabIndex = 143
        '
        'UcTJContlsLine1
        '
        Me.UcTJContlsLine1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UcTJContlsLine1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.UcTJContlsLine1.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.UcTJContlsLine1.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.UcTJContlsLine1.FlatLineSize = 1
        Me.UcTJContlsLine1.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.UcTJContlsLine1.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.lnFlat
        Me.UcTJContlsLine1.Location = New System.Drawing.Point(0, 116)
        Me.UcTJContlsLine1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.UcTJContlsLine1.Name = "UcTJContlsLine1"
        Me.UcTJContlsLine1.Size = New System.Drawing.Size(1078, 1)
        Me.UcTJContlsLine1.TabIndex = 144
        '
        'ucEventLogEnq
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.UcTJContlsLine1)
        Me.Controls.Add(Me.tjlnBase)
        Me.Controls.Add(Me.pnlSearch)
        Me.Controls.Add(Me.stsData)
        Me.Controls.Add(Me.pnlClose)
        Me.Controls.Add(Me.fgData)
        Me.Controls.Add(Me.lblData)
        Me.Controls.Add(Me.txtData)
        Me.Controls.Add(Me.btnUpdateLists)
        Me.Controls.Add(Me.lblReason)
        Me.Controls.Add(Me.c1cboReason)
        Me.Controls.Add(Me.lblRecType)
        Me.Controls.Add(Me.c1cboRecType)
        Me.Controls.Add(Me.lblSuspLevel)
        Me.Controls.Add(Me.c1cboSuspLevel)
        Me.Controls.Add(Me.lblStartEnd)
        Me.Controls.Add(Me.c1cboStartEnd)
        Me.Controls.Add(Me.lblJobName)
        Me.Controls.Add(Me.c1cboJobName)
        Me.Controls.Add(Me.lblVGP)
        Me.Controls.Add(Me.c1cboVGP)
        Me.Controls.Add(Me.lblSwitches)
        Me.Controls.Add(Me.c1cboSwitches)
        Me.Controls.Add(Me.lblProcessType)
        Me.Controls.Add(Me.c1cboProcessType)
        Me.Controls.Add(Me.lblProgName)
        Me.Controls.Add(Me.c1cboProgName)
        Me.Controls.Add(Me.lblTerminal)
        Me.Controls.Add(Me.c1cboTerminal)
        Me.Controls.Add(Me.lblVariants)
        Me.Controls.Add(Me.c1cboP81Level)
        Me.Controls.Add(Me.lblMenuKey)
        Me.Controls.Add(Me.c1cboMenuKey)
        Me.Controls.Add(Me.lblUserId)
        Me.Controls.Add(Me.c1cboUserId)
        Me.Controls.Add(Me.lblSessionNo)
        Me.Controls.Add(Me.c1cboSessionNo)
        Me.Controls.Add(Me.c1deWeekEnding)
        Me.Controls.Add(Me.c1deWeekStarting)
        Me.Controls.Add(Me.chkWeekEnding)
        Me.Controls.Add(Me.chkWeekStarting)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MinimumSize = New System.Drawing.Size(1078, 300)
        Me.Name = "ucEventLogEnq"
        Me.Size = New System.Drawing.Size(1078, 462)
        Me.pnlSearch.ResumeLayout(False)
        CType(Me.c1cboReason, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1cboRecType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1cboSuspLevel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1cboStartEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1cboJobName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1cboVGP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1cboSwitches, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1cboProcessType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1cboProgName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1cboTerminal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1cboP81Level, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1cboMenuKey, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1cboUserId, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1cboSessionNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1deWeekEnding, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1deWeekStarting, System.ComponentModel.ISupportInitialize).EndInit()
        Me.stsData.ResumeLayout(False)
        Me.stsData.PerformLayout()
        Me.pnlClose.ResumeLayout(False)
        CType(Me.fgData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlSearch As System.Windows.Forms.Panel
    Friend WithEvents btnRestart As System.Windows.Forms.Button
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents c1deWeekEnding As C1.Win.C1Input.C1DateEdit
    Friend WithEvents c1deWeekStarting As C1.Win.C1Input.C1DateEdit
    Friend WithEvents chkWeekEnding As System.Windows.Forms.CheckBox
    Friend WithEvents chkWeekStarting As System.Windows.Forms.CheckBox
    Friend WithEvents stsData As System.Windows.Forms.StatusStrip
    Friend WithEvents stsLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents pnlClose As System.Windows.Forms.Panel
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents fgData As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblSessionNo As System.Windows.Forms.Label
    Friend WithEvents c1cboSessionNo As C1.Win.C1List.C1Combo
    Friend WithEvents lblUserId As System.Windows.Forms.Label
    Friend WithEvents c1cboUserId As C1.Win.C1List.C1Combo
    Friend WithEvents lblMenuKey As System.Windows.Forms.Label
    Friend WithEvents c1cboMenuKey As C1.Win.C1List.C1Combo
    Friend WithEvents lblVariants As System.Windows.Forms.Label
    Friend WithEvents c1cboP81Level As C1.Win.C1List.C1Combo
    Friend WithEvents lblProcessType As System.Windows.Forms.Label
    Friend WithEvents c1cboProcessType As C1.Win.C1List.C1Combo
    Friend WithEvents lblProgName As System.Windows.Forms.Label
    Friend WithEvents c1cboProgName As C1.Win.C1List.C1Combo
    Friend WithEvents lblTerminal As System.Windows.Forms.Label
    Friend WithEvents c1cboTerminal As C1.Win.C1List.C1Combo
    Friend WithEvents lblReason As System.Windows.Forms.Label
    Friend WithEvents c1cboReason As C1.Win.C1List.C1Combo
    Friend WithEvents lblRecType As System.Windows.Forms.Label
    Friend WithEvents c1cboRecType As C1.Win.C1List.C1Combo
    Friend WithEvents lblSuspLevel As System.Windows.Forms.Label
    Friend WithEvents c1cboSuspLevel As C1.Win.C1List.C1Combo
    Friend WithEvents lblStartEnd As System.Windows.Forms.Label
    Friend WithEvents c1cboStartEnd As C1.Win.C1List.C1Combo
    Friend WithEvents lblJobName As System.Windows.Forms.Label
    Friend WithEvents c1cboJobName As C1.Win.C1List.C1Combo
    Friend WithEvents lblVGP As System.Windows.Forms.Label
    Friend WithEvents c1cboVGP As C1.Win.C1List.C1Combo
    Friend WithEvents lblSwitches As System.Windows.Forms.Label
    Friend WithEvents c1cboSwitches As C1.Win.C1List.C1Combo
    Friend WithEvents btnLoadTestData As System.Windows.Forms.Button
    Friend WithEvents btnUpdateLists As System.Windows.Forms.Button
    Friend WithEvents lblData As System.Windows.Forms.Label
    Friend WithEvents txtData As System.Windows.Forms.TextBox
    Friend WithEvents tjlnBase As TJUI1.ucTJContlsLine
    Friend WithEvents UcTJContlsLine1 As TJUI1.ucTJContlsLine

End Class
