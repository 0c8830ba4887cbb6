<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucInvApproverSelection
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucInvApproverSelection))
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.lblComment = New System.Windows.Forms.Label()
        Me.txtComment = New System.Windows.Forms.TextBox()
        Me.tjlnGridBase = New TJUI1.ucTJContlsLine()
        Me.cbApprover1 = New C1.Win.C1List.C1Combo()
        Me.cbApprover2 = New C1.Win.C1List.C1Combo()
        Me.cbApprover3 = New C1.Win.C1List.C1Combo()
        Me.cbApprover4 = New C1.Win.C1List.C1Combo()
        Me.cbApprover5 = New C1.Win.C1List.C1Combo()
        Me.lblAppLimit1 = New System.Windows.Forms.Label()
        Me.lblAppLimit2 = New System.Windows.Forms.Label()
        Me.lblAppLimit3 = New System.Windows.Forms.Label()
        Me.lblAppLimit4 = New System.Windows.Forms.Label()
        Me.lblAppLimit5 = New System.Windows.Forms.Label()
        Me.lblApprover5 = New System.Windows.Forms.Label()
        Me.lblApprover4 = New System.Windows.Forms.Label()
        Me.lblApprover3 = New System.Windows.Forms.Label()
        Me.lblApprover2 = New System.Windows.Forms.Label()
        Me.lblApprover1 = New System.Windows.Forms.Label()
        Me.lblLimit = New System.Windows.Forms.Label()
        Me.lblApprovers = New System.Windows.Forms.Label()
        Me.UcTJContlsLine1 = New TJUI1.ucTJContlsLine()
        CType(Me.cbApprover1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbApprover2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbApprover3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbApprover4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbApprover5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Location = New System.Drawing.Point(336, 306)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 25)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOK.Location = New System.Drawing.Point(240, 306)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(90, 25)
        Me.btnOK.TabIndex = 6
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'lblComment
        '
        Me.lblComment.AutoSize = True
        Me.lblComment.Location = New System.Drawing.Point(14, 212)
        Me.lblComment.Name = "lblComment"
        Me.lblComment.Size = New System.Drawing.Size(67, 17)
        Me.lblComment.TabIndex = 89
        Me.lblComment.Text = "Comment:"
        '
        'txtComment
        '
        Me.txtComment.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtComment.Location = New System.Drawing.Point(14, 236)
        Me.txtComment.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtComment.MaxLength = 120
        Me.txtComment.Multiline = True
        Me.txtComment.Name = "txtComment"
        Me.txtComment.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtComment.Size = New System.Drawing.Size(412, 54)
        Me.txtComment.TabIndex = 5
        '
        'tjlnGridBase
        '
        Me.tjlnGridBase.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tjlnGridBase.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tjlnGridBase.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnGridBase.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnGridBase.FlatLineSize = 1
        Me.tjlnGridBase.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnGridBase.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.mclSunken
        Me.tjlnGridBase.Location = New System.Drawing.Point(0, 199)
        Me.tjlnGridBase.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjlnGridBase.Name = "tjlnGridBase"
        Me.tjlnGridBase.Size = New System.Drawing.Size(439, 1)
        Me.tjlnGridBase.TabIndex = 91
        Me.tjlnGridBase.TabStop = False
        '
        'cbApprover1
        '
        Me.cbApprover1.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.cbApprover1.AutoDropDown = True
        Me.cbApprover1.Caption = "FMA Approver"
        Me.cbApprover1.CaptionHeight = 17
        Me.cbApprover1.CaptionVisible = False
        Me.cbApprover1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cbApprover1.ColumnCaptionHeight = 17
        Me.cbApprover1.ColumnFooterHeight = 17
        Me.cbApprover1.ColumnHeaders = False
        Me.cbApprover1.ComboStyle = C1.Win.C1List.ComboStyleEnum.DropdownList
        Me.cbApprover1.ContentHeight = 15
        Me.cbApprover1.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.cbApprover1.DropdownPosition = C1.Win.C1List.DropdownPositionEnum.Aligned
        Me.cbApprover1.DropDownWidth = 200
        Me.cbApprover1.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cbApprover1.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbApprover1.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.cbApprover1.EditorHeight = 15
        Me.cbApprover1.ExtendRightColumn = True
        Me.cbApprover1.Images.Add(CType(resources.GetObject("cbApprover1.Images"), System.Drawing.Image))
        Me.cbApprover1.ItemHeight = 15
        Me.cbApprover1.Location = New System.Drawing.Point(36, 51)
        Me.cbApprover1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cbApprover1.MatchCol = C1.Win.C1List.MatchColEnum.AnyColumn
        Me.cbApprover1.MatchEntryTimeout = CType(2000, Long)
        Me.cbApprover1.MaxDropDownItems = CType(10, Short)
        Me.cbApprover1.MaxLength = 32767
        Me.cbApprover1.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cbApprover1.Name = "cbApprover1"
        Me.cbApprover1.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.cbApprover1.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cbApprover1.Size = New System.Drawing.Size(300, 21)
        Me.cbApprover1.TabIndex = 0
        Me.cbApprover1.PropBag = resources.GetString("cbApprover1.PropBag")
        '
        'cbApprover2
        '
        Me.cbApprover2.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.cbApprover2.AutoDropDown = True
        Me.cbApprover2.Caption = "FMA Approver"
        Me.cbApprover2.CaptionHeight = 17
        Me.cbApprover2.CaptionVisible = False
        Me.cbApprover2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cbApprover2.ColumnCaptionHeight = 17
        Me.cbApprover2.ColumnFooterHeight = 17
        Me.cbApprover2.ColumnHeaders = False
        Me.cbApprover2.ContentHeight = 15
        Me.cbApprover2.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.cbApprover2.DropdownPosition = C1.Win.C1List.DropdownPositionEnum.Aligned
        Me.cbApprover2.DropDownWidth = 200
        Me.cbApprover2.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cbApprover2.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbApprover2.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.cbApprover2.EditorHeight = 15
        Me.cbApprover2.Enabled = False
        Me.cbApprover2.Images.Add(CType(resources.GetObject("cbApprover2.Images"), System.Drawing.Image))
        Me.cbApprover2.ItemHeight = 15
        Me.cbApprover2.Location = New System.Drawing.Point(36, 80)
        Me.cbApprover2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cbApprover2.MatchCol = C1.Win.C1List.MatchColEnum.AnyColumn
        Me.cbApprover2.MatchEntryTimeout = CType(2000, Long)
        Me.cbApprover2.MaxDropDownItems = CType(10, Short)
        Me.cbApprover2.MaxLength = 32767
        Me.cbApprover2.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cbApprover2.Name = "cbApprover2"
        Me.cbApprover2.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.cbApprover2.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cbApprover2.Size = New System.Drawing.Size(300, 21)
        Me.cbApprover2.TabIndex = 1
        Me.cbApprover2.PropBag = resources.GetString("cbApprover2.PropBag")
        '
        'cbApprover3
        '
        Me.cbApprover3.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.cbApprover3.AutoDropDown = True
        Me.cbApprover3.Caption = "FMA Approver"
        Me.cbApprover3.CaptionHeight = 17
        Me.cbApprover3.CaptionVisible = False
        Me.cbApprover3.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cbApprover3.ColumnCaptionHeight = 17
        Me.cbApprover3.ColumnFooterHeight = 17
        Me.cbApprover3.ColumnHeaders = False
        Me.cbApprover3.ContentHeight = 15
        Me.cbApprover3.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.cbApprover3.DropdownPosition = C1.Win.C1List.DropdownPositionEnum.Aligned
        Me.cbApprover3.DropDownWidth = 200
        Me.cbApprover3.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cbApprover3.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbApprover3.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.cbApprover3.EditorHeight = 15
        Me.cbApprover3.Enabled = False
        Me.cbApprover3.Images.Add(CType(resources.GetObject("cbApprover3.Images"), System.Drawing.Image))
        Me.cbApprover3.ItemHeight = 15
        Me.cbApprover3.Location = New System.Drawing.Point(36, 109)
        Me.cbApprover3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cbApprover3.MatchCol = C1.Win.C1List.MatchColEnum.AnyColumn
        Me.cbApprover3.MatchEntryTimeout = CType(2000, Long)
        Me.cbApprover3.MaxDropDownItems = CType(10, Short)
        Me.cbApprover3.MaxLength = 32767
        Me.cbApprover3.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cbApprover3.Name = "cbApprover3"
        Me.cbApprover3.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.cbApprover3.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cbApprover3.Size = New System.Drawing.Size(300, 21)
        Me.cbApprover3.TabIndex = 2
        Me.cbApprover3.PropBag = resources.GetString("cbApprover3.PropBag")
        '
        'cbApprover4
        '
        Me.cbApprover4.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.cbApprover4.AutoDropDown = True
        Me.cbApprover4.Caption = "FMA Approver"
        Me.cbApprover4.CaptionHeight = 17
        Me.cbApprover4.CaptionVisible = False
        Me.cbApprover4.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cbApprover4.ColumnCaptionHeight = 17
        Me.cbApprover4.ColumnFooterHeight = 17
        Me.cbApprover4.ColumnHeaders = False
        Me.cbApprover4.ContentHeight = 15
        Me.cbApprover4.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.cbApprover4.DropdownPosition = C1.Win.C1List.DropdownPositionEnum.Aligned
        Me.cbApprover4.DropDownWidth = 200
        Me.cbApprover4.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cbApprover4.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbApprover4.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.cbApprover4.EditorHeight = 15
        Me.cbApprover4.Enabled = False
        Me.cbApprover4.Images.Add(CType(resources.GetObject("cbApprover4.Images"), System.Drawing.Image))
        Me.cbApprover4.ItemHeight = 15
        Me.cbApprover4.Location = New System.Drawing.Point(36, 138)
        Me.cbApprover4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cbApprover4.MatchCol = C1.Win.C1List.MatchColEnum.AnyColumn
        Me.cbApprover4.MatchEntryTimeout = CType(2000, Long)
        Me.cbApprover4.MaxDropDownItems = CType(10, Short)
        Me.cbApprover4.MaxLength = 32767
        Me.cbApprover4.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cbApprover4.Name = "cbApprover4"
        Me.cbApprover4.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.cbApprover4.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cbApprover4.Size = New System.Drawing.Size(300, 21)
        Me.cbApprover4.TabIndex = 3
        Me.cbApprover4.PropBag = resources.GetString("cbApprover4.PropBag")
        '
        'cbApprover5
        '
        Me.cbApprover5.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.cbApprover5.AutoDropDown = True
        Me.cbApprover5.Caption = "FMA Approver"
        Me.cbApprover5.CaptionHeight = 17
        Me.cbApprover5.CaptionVisible = False
        Me.cbApprover5.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cbApprover5.ColumnCaptionHeight = 17
        Me.cbApprover5.ColumnFooterHeight = 17
        Me.cbApprover5.ColumnHeaders = False
        Me.cbApprover5.ContentHeight = 15
        Me.cbApprover5.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.cbApprover5.DropdownPosition = C1.Win.C1List.DropdownPositionEnum.Aligned
        Me.cbApprover5.DropDownWidth = 200
        Me.cbApprover5.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cbApprover5.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbApprover5.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.cbApprover5.EditorHeight = 15
        Me.cbApprover5.Enabled = False
        Me.cbApprover5.Images.Add(CType(resources.GetObject("cbApprover5.Images"), System.Drawing.Image))
        Me.cbApprover5.ItemHeight = 15
        Me.cbApprover5.Location = New System.Drawing.Point(36, 167)
        Me.cbApprover5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cbApprover5.MatchCol = C1.Win.C1List.MatchColEnum.AnyColumn
        Me.cbApprover5.MatchEntryTimeout = CType(2000, Long)
        Me.cbApprover5.MaxDropDownItems = CType(10, Short)
        Me.cbApprover5.MaxLength = 32767
        Me.cbApprover5.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cbApprover5.Name = "cbApprover5"
        Me.cbApprover5.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.cbApprover5.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cbApprover5.Size = New System.Drawing.Size(300, 21)
        Me.cbApprover5.TabIndex = 4
        Me.cbApprover5.PropBag = resources.GetString("cbApprover5.PropBag")
        '
        'lblAppLimit1
        '
        Me.lblAppLimit1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAppLimit1.Location = New System.Drawing.Point(356, 51)
        Me.lblAppLimit1.Name = "lblAppLimit1"
        Me.lblAppLimit1.Size = New System.Drawing.Size(70, 17)
        Me.lblAppLimit1.TabIndex = 92
        Me.lblAppLimit1.Text = "Label1"
        Me.lblAppLimit1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAppLimit2
        '
        Me.lblAppLimit2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAppLimit2.Location = New System.Drawing.Point(356, 80)
        Me.lblAppLimit2.Name = "lblAppLimit2"
        Me.lblAppLimit2.Size = New System.Drawing.Size(70, 17)
        Me.lblAppLimit2.TabIndex = 93
        Me.lblAppLimit2.Text = "Label2"
        Me.lblAppLimit2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAppLimit3
        '
        Me.lblAppLimit3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAppLimit3.Location = New System.Drawing.Point(356, 109)
        Me.lblAppLimit3.Name = "lblAppLimit3"
        Me.lblAppLimit3.Size = New System.Drawing.Size(70, 17)
        Me.lblAppLimit3.TabIndex = 94
        Me.lblAppLimit3.Text = "Label3"
        Me.lblAppLimit3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAppLimit4
        '
        Me.lblAppLimit4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAppLimit4.Location = New System.Drawing.Point(356, 138)
        Me.lblAppLimit4.Name = "lblAppLimit4"
        Me.lblAppLimit4.Size = New System.Drawing.Size(70, 17)
        Me.lblAppLimit4.TabIndex = 95
        Me.lblAppLimit4.Text = "Label4"
        Me.lblAppLimit4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAppLimit5
        '
        Me.lblAppLimit5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAppLimit5.Location = New System.Drawing.Point(356, 167)
        Me.lblAppLimit5.Name = "lblAppLimit5"
        Me.lblAppLimit5.Size = New System.Drawing.Size(70, 17)
        Me.lblAppLimit5.TabIndex = 96
        Me.lblAppLimit5.Text = "Label5"
        Me.lblAppLimit5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblApprover5
        '
        Me.lblApprover5.AutoSize = True
        Me.lblApprover5.Location = New System.Drawing.Point(11, 167)
        Me.lblApprover5.Name = "lblApprover5"
        Me.lblApprover5.Size = New System.Drawing.Size(15, 17)
        Me.lblApprover5.TabIndex = 101
        Me.lblApprover5.Text = "5"
        '
        'lblApprover4
        '
        Me.lblApprover4.AutoSize = True
        Me.lblApprover4.Location = New System.Drawing.Point(11, 138)
        Me.lblApprover4.Name = "lblApprover4"
        Me.lblApprover4.Size = New System.Drawing.Size(15, 17)
        Me.lblApprover4.TabIndex = 100
        Me.lblApprover4.Text = "4"
        '
        'lblApprover3
        '
        Me.lblApprover3.AutoSize = True
        Me.lblApprover3.Location = New System.Drawing.Point(11, 109)
        Me.lblApprover3.Name = "lblApprover3"
        Me.lblApprover3.Size = New System.Drawing.Size(15, 17)
        Me.lblApprover3.TabIndex = 99
        Me.lblApprover3.Text = "3"
        '
        'lblApprover2
        '
        Me.lblApprover2.AutoSize = True
        Me.lblApprover2.Location = New System.Drawing.Point(11, 80)
        Me.lblApprover2.Name = "lblApprover2"
        Me.lblApprover2.Size = New System.Drawing.Size(15, 17)
        Me.lblApprover2.TabIndex = 98
        Me.lblApprover2.Text = "2"
        '
        'lblApprover1
        '
        Me.lblApprover1.AutoSize = True
        Me.lblApprover1.Location = New System.Drawing.Point(11, 51)
        Me.lblApprover1.Name = "lblApprover1"
        Me.lblApprover1.Size = New System.Drawing.Size(15, 17)
        Me.lblApprover1.TabIndex = 97
        Me.lblApprover1.Text = "1"
        '
        'lblLimit
        '
        Me.lblLimit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLimit.Location = New System.Drawing.Point(356, 11)
        Me.lblLimit.Name = "lblLimit"
        Me.lblLimit.Size = New System.Drawing.Size(70, 17)
        Me.lblLimit.TabIndex = 102
        Me.lblLimit.Text = "Limit"
        Me.lblLimit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblApprovers
        '
        Me.lblApprovers.AutoSize = True
        Me.lblApprovers.Location = New System.Drawing.Point(11, 11)
        Me.lblApprovers.Name = "lblApprovers"
        Me.lblApprovers.Size = New System.Drawing.Size(69, 17)
        Me.lblApprovers.TabIndex = 103
        Me.lblApprovers.Text = "Approvers"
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
        Me.UcTJContlsLine1.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.mclSunken
        Me.UcTJContlsLine1.Location = New System.Drawing.Point(0, 38)
        Me.UcTJContlsLine1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.UcTJContlsLine1.Name = "UcTJContlsLine1"
        Me.UcTJContlsLine1.Size = New System.Drawing.Size(439, 1)
        Me.UcTJContlsLine1.TabIndex = 104
        Me.UcTJContlsLine1.TabStop = False
        '
        'ucInvApproverSelection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.UcTJContlsLine1)
        Me.Controls.Add(Me.lblApprovers)
        Me.Controls.Add(Me.lblLimit)
        Me.Controls.Add(Me.lblApprover5)
        Me.Controls.Add(Me.lblApprover4)
        Me.Controls.Add(Me.lblApprover3)
        Me.Controls.Add(Me.lblApprover2)
        Me.Controls.Add(Me.lblApprover1)
        Me.Controls.Add(Me.lblAppLimit5)
        Me.Controls.Add(Me.lblAppLimit4)
        Me.Controls.Add(Me.lblAppLimit3)
        Me.Controls.Add(Me.lblAppLimit2)
        Me.Controls.Add(Me.lblAppLimit1)
        Me.Controls.Add(Me.cbApprover5)
        Me.Controls.Add(Me.cbApprover4)
        Me.Controls.Add(Me.cbApprover3)
        Me.Controls.Add(Me.cbApprover2)
        Me.Controls.Add(Me.cbApprover1)
        Me.Controls.Add(Me.tjlnGridBase)
        Me.Controls.Add(Me.txtComment)
        Me.Controls.Add(Me.lblComment)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "ucInvApproverSelection"
        Me.Size = New System.Drawing.Size(439, 344)
        CType(Me.cbApprover1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbApprover2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbApprover3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbApprover4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbApprover5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblComment As System.Windows.Forms.Label
    Friend WithEvents txtComment As System.Windows.Forms.TextBox
    Friend WithEvents tjlnGridBase As TJUI1.ucTJContlsLine
    Friend WithEvents cbApprover1 As C1.Win.C1List.C1Combo
    Friend WithEvents cbApprover2 As C1.Win.C1List.C1Combo
    Friend WithEvents cbApprover3 As C1.Win.C1List.C1Combo
    Friend WithEvents cbApprover4 As C1.Win.C1List.C1Combo
    Friend WithEvents cbApprover5 As C1.Win.C1List.C1Combo
    Friend WithEvents lblAppLimit1 As System.Windows.Forms.Label
    Friend WithEvents lblAppLimit2 As System.Windows.Forms.Label
    Friend WithEvents lblAppLimit3 As System.Windows.Forms.Label
    Friend WithEvents lblAppLimit4 As System.Windows.Forms.Label
    Friend WithEvents lblAppLimit5 As System.Windows.Forms.Label
    Friend WithEvents lblApprover5 As System.Windows.Forms.Label
    Friend WithEvents lblApprover4 As System.Windows.Forms.Label
    Friend WithEvents lblApprover3 As System.Windows.Forms.Label
    Friend WithEvents lblApprover2 As System.Windows.Forms.Label
    Friend WithEvents lblApprover1 As System.Windows.Forms.Label
    Friend WithEvents lblLimit As System.Windows.Forms.Label
    Friend WithEvents lblApprovers As System.Windows.Forms.Label
    Friend WithEvents UcTJContlsLine1 As TJUI1.ucTJContlsLine

End Class
