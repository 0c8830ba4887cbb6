<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ucInvUserManagement
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucInvUserManagement))
        Me.fgUsers = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.pnlEdit = New System.Windows.Forms.Panel()
        Me.tjlnFormBase = New TJUI1.ucTJContlsLine()
        Me.tjlnEditSep = New TJUI1.ucTJContlsLine()
        Me.pnlStandardEdit = New System.Windows.Forms.Panel()
        Me.lblApproverUserName = New System.Windows.Forms.Label()
        Me.lblFMAUserName = New System.Windows.Forms.Label()
        Me.chbxViewAll = New System.Windows.Forms.CheckBox()
        Me.cbFMAApprovers = New C1.Win.C1List.C1Combo()
        Me.lblApproverUserId = New System.Windows.Forms.Label()
        Me.cbFMAUsers = New C1.Win.C1List.C1Combo()
        Me.lblFMAUserId = New System.Windows.Forms.Label()
        Me.pnlPassword = New System.Windows.Forms.Panel()
        Me.lblConfirmPassword = New System.Windows.Forms.Label()
        Me.txtConfirmPassword = New System.Windows.Forms.TextBox()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.lblPassword = New System.Windows.Forms.Label()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.uctjFormHeader = New TJUI1.ucTJContlsFormHeader()
        Me.tjlnGridTop = New TJUI1.ucTJContlsLine()
        Me.tjlnGridBase = New TJUI1.ucTJContlsLine()
        CType(Me.fgUsers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlEdit.SuspendLayout
        Me.pnlStandardEdit.SuspendLayout
        CType(Me.cbFMAApprovers, System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.cbFMAUsers, System.ComponentModel.ISupportInitialize).BeginInit
        Me.pnlPassword.SuspendLayout
        Me.SuspendLayout
        '
        'fgUsers
        '
        Me.fgUsers.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgUsers.AllowEditing = false
        Me.fgUsers.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.FixedOnly
        Me.fgUsers.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top  _
            Or System.Windows.Forms.AnchorStyles.Bottom)  _
            Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.fgUsers.AutoResize = true
        Me.fgUsers.AutoSearch = C1.Win.C1FlexGrid.AutoSearchEnum.FromCursor
        Me.fgUsers.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.fgUsers.ColumnInfo = "4,0,0,0,0,120,Columns:1{Width:97;}" & vbTab & "2{Width:87;}" & vbTab
        Me.fgUsers.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.fgUsers.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.fgUsers.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.fgUsers.Location = New System.Drawing.Point(0, 74)
        Me.fgUsers.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.fgUsers.Name = "fgUsers"
        Me.fgUsers.Rows.Count = 1
        Me.fgUsers.Rows.DefaultSize = 24
        Me.fgUsers.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgUsers.Size = New System.Drawing.Size(841, 280)
        Me.fgUsers.StyleInfo = resources.GetString("fgUsers.StyleInfo")
        Me.fgUsers.TabIndex = 0
        '
        'pnlEdit
        '
        Me.pnlEdit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom  _
            Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.pnlEdit.Controls.Add(Me.tjlnFormBase)
        Me.pnlEdit.Controls.Add(Me.tjlnEditSep)
        Me.pnlEdit.Controls.Add(Me.pnlStandardEdit)
        Me.pnlEdit.Controls.Add(Me.pnlPassword)
        Me.pnlEdit.Controls.Add(Me.btnSave)
        Me.pnlEdit.Controls.Add(Me.btnCancel)
        Me.pnlEdit.Location = New System.Drawing.Point(0, 362)
        Me.pnlEdit.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.pnlEdit.Name = "pnlEdit"
        Me.pnlEdit.Size = New System.Drawing.Size(841, 138)
        Me.pnlEdit.TabIndex = 4
        '
        'tjlnFormBase
        '
        Me.tjlnFormBase.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom  _
            Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.tjlnFormBase.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tjlnFormBase.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153,Byte),Integer), CType(CType(180,Byte),Integer), CType(CType(209,Byte),Integer))
        Me.tjlnFormBase.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnFormBase.FlatLineSize = 3
        Me.tjlnFormBase.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnFormBase.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.AllFlat
        Me.tjlnFormBase.Location = New System.Drawing.Point(0, 135)
        Me.tjlnFormBase.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjlnFormBase.Name = "tjlnFormBase"
        Me.tjlnFormBase.Size = New System.Drawing.Size(841, 3)
        Me.tjlnFormBase.TabIndex = 33
        '
        'tjlnEditSep
        '
        Me.tjlnEditSep.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top  _
            Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.tjlnEditSep.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tjlnEditSep.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153,Byte),Integer), CType(CType(180,Byte),Integer), CType(CType(209,Byte),Integer))
        Me.tjlnEditSep.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnEditSep.FlatLineSize = 1
        Me.tjlnEditSep.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnEditSep.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.AllFlat
        Me.tjlnEditSep.Location = New System.Drawing.Point(0, 4)
        Me.tjlnEditSep.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjlnEditSep.Name = "tjlnEditSep"
        Me.tjlnEditSep.Size = New System.Drawing.Size(841, 1)
        Me.tjlnEditSep.TabIndex = 32
        '
        'pnlStandardEdit
        '
        Me.pnlStandardEdit.Controls.Add(Me.lblApproverUserName)
        Me.pnlStandardEdit.Controls.Add(Me.lblFMAUserName)
        Me.pnlStandardEdit.Controls.Add(Me.chbxViewAll)
        Me.pnlStandardEdit.Controls.Add(Me.cbFMAApprovers)
        Me.pnlStandardEdit.Controls.Add(Me.lblApproverUserId)
        Me.pnlStandardEdit.Controls.Add(Me.cbFMAUsers)
        Me.pnlStandardEdit.Controls.Add(Me.lblFMAUserId)
        Me.pnlStandardEdit.Location = New System.Drawing.Point(0, 6)
        Me.pnlStandardEdit.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.pnlStandardEdit.Name = "pnlStandardEdit"
        Me.pnlStandardEdit.Size = New System.Drawing.Size(471, 118)
        Me.pnlStandardEdit.TabIndex = 1
        '
        'lblApproverUserName
        '
        Me.lblApproverUserName.AutoSize = true
        Me.lblApproverUserName.Location = New System.Drawing.Point(237, 52)
        Me.lblApproverUserName.Name = "lblApproverUserName"
        Me.lblApproverUserName.Size = New System.Drawing.Size(125, 17)
        Me.lblApproverUserName.TabIndex = 5
        Me.lblApproverUserName.Text = "ApproverUserName"
        '
        'lblFMAUserName
        '
        Me.lblFMAUserName.AutoSize = True
        Me.lblFMAUserName.Location = New System.Drawing.Point(237, 12)
        Me.lblFMAUserName.Name = "lblFMAUserName"
        Me.lblFMAUserName.Size = New System.Drawing.Size(96, 17)
        Me.lblFMAUserName.TabIndex = 4
        Me.lblFMAUserName.Text = "FMAUserName"
        '
        'chbxViewAll
        '
        Me.chbxViewAll.AutoSize = true
        Me.chbxViewAll.Location = New System.Drawing.Point(10, 93)
        Me.chbxViewAll.Name = "chbxViewAll"
        Me.chbxViewAll.Size = New System.Drawing.Size(122, 21)
        Me.chbxViewAll.TabIndex = 3
        Me.chbxViewAll.Text = "View All Invoices"
        Me.chbxViewAll.UseVisualStyleBackColor = true
        '
        'cbFMAApprovers
        '
        Me.cbFMAApprovers.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.cbFMAApprovers.AutoDropDown = true
        Me.cbFMAApprovers.Caption = "FMA Approver"
        Me.cbFMAApprovers.CaptionHeight = 17
        Me.cbFMAApprovers.CaptionVisible = false
        Me.cbFMAApprovers.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cbFMAApprovers.ColumnCaptionHeight = 17
        Me.cbFMAApprovers.ColumnFooterHeight = 17
        Me.cbFMAApprovers.ColumnHeaders = false
        Me.cbFMAApprovers.ContentHeight = 15
        Me.cbFMAApprovers.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.cbFMAApprovers.DropdownPosition = C1.Win.C1List.DropdownPositionEnum.RightDown
        Me.cbFMAApprovers.DropDownWidth = 200
        Me.cbFMAApprovers.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cbFMAApprovers.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cbFMAApprovers.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.cbFMAApprovers.EditorHeight = 15
        Me.cbFMAApprovers.Images.Add(CType(resources.GetObject("cbFMAApprovers.Images"),System.Drawing.Image))
        Me.cbFMAApprovers.ItemHeight = 15
        Me.cbFMAApprovers.Location = New System.Drawing.Point(153, 50)
        Me.cbFMAApprovers.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cbFMAApprovers.MatchCol = C1.Win.C1List.MatchColEnum.AllCols
        Me.cbFMAApprovers.MatchEntryTimeout = CType(2000,Long)
        Me.cbFMAApprovers.MaxDropDownItems = CType(10,Short)
        Me.cbFMAApprovers.MaxLength = 3
        Me.cbFMAApprovers.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cbFMAApprovers.Name = "cbFMAApprovers"
        Me.cbFMAApprovers.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.cbFMAApprovers.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cbFMAApprovers.Size = New System.Drawing.Size(77, 21)
        Me.cbFMAApprovers.TabIndex = 2
        Me.cbFMAApprovers.PropBag = resources.GetString("cbFMAApprovers.PropBag")
        '
        'lblApproverUserId
        '
        Me.lblApproverUserId.AutoSize = true
        Me.lblApproverUserId.Location = New System.Drawing.Point(7, 52)
        Me.lblApproverUserId.Name = "lblApproverUserId"
        Me.lblApproverUserId.Size = New System.Drawing.Size(140, 17)
        Me.lblApproverUserId.TabIndex = 0
        Me.lblApproverUserId.Text = "FMA Approver User ID"
        '
        'cbFMAUsers
        '
        Me.cbFMAUsers.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.cbFMAUsers.AutoDropDown = true
        Me.cbFMAUsers.Caption = "FMA User"
        Me.cbFMAUsers.CaptionHeight = 17
        Me.cbFMAUsers.CaptionVisible = false
        Me.cbFMAUsers.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cbFMAUsers.ColumnCaptionHeight = 17
        Me.cbFMAUsers.ColumnFooterHeight = 17
        Me.cbFMAUsers.ColumnHeaders = false
        Me.cbFMAUsers.ContentHeight = 15
        Me.cbFMAUsers.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.cbFMAUsers.DropdownPosition = C1.Win.C1List.DropdownPositionEnum.RightDown
        Me.cbFMAUsers.DropDownWidth = 200
        Me.cbFMAUsers.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cbFMAUsers.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cbFMAUsers.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.cbFMAUsers.EditorHeight = 15
        Me.cbFMAUsers.Images.Add(CType(resources.GetObject("cbFMAUsers.Images"),System.Drawing.Image))
        Me.cbFMAUsers.ItemHeight = 15
        Me.cbFMAUsers.Location = New System.Drawing.Point(154, 10)
        Me.cbFMAUsers.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cbFMAUsers.MatchCol = C1.Win.C1List.MatchColEnum.AllCols
        Me.cbFMAUsers.MatchEntryTimeout = CType(2000,Long)
        Me.cbFMAUsers.MaxDropDownItems = CType(10,Short)
        Me.cbFMAUsers.MaxLength = 3
        Me.cbFMAUsers.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cbFMAUsers.Name = "cbFMAUsers"
        Me.cbFMAUsers.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.cbFMAUsers.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cbFMAUsers.Size = New System.Drawing.Size(77, 21)
        Me.cbFMAUsers.TabIndex = 1
        Me.cbFMAUsers.PropBag = resources.GetString("cbFMAUsers.PropBag")
        '
        'lblFMAUserId
        '
        Me.lblFMAUserId.AutoSize = true
        Me.lblFMAUserId.Location = New System.Drawing.Point(7, 12)
        Me.lblFMAUserId.Name = "lblFMAUserId"
        Me.lblFMAUserId.Size = New System.Drawing.Size(80, 17)
        Me.lblFMAUserId.TabIndex = 0
        Me.lblFMAUserId.Text = "FMA User Id"
        '
        'pnlPassword
        '
        Me.pnlPassword.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.pnlPassword.Controls.Add(Me.lblConfirmPassword)
        Me.pnlPassword.Controls.Add(Me.txtConfirmPassword)
        Me.pnlPassword.Controls.Add(Me.txtPassword)
        Me.pnlPassword.Controls.Add(Me.lblPassword)
        Me.pnlPassword.Location = New System.Drawing.Point(477, 6)
        Me.pnlPassword.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.pnlPassword.Name = "pnlPassword"
        Me.pnlPassword.Size = New System.Drawing.Size(364, 87)
        Me.pnlPassword.TabIndex = 2
        Me.pnlPassword.Visible = false
        '
        'lblConfirmPassword
        '
        Me.lblConfirmPassword.AutoSize = true
        Me.lblConfirmPassword.Location = New System.Drawing.Point(46, 55)
        Me.lblConfirmPassword.Name = "lblConfirmPassword"
        Me.lblConfirmPassword.Size = New System.Drawing.Size(114, 17)
        Me.lblConfirmPassword.TabIndex = 0
        Me.lblConfirmPassword.Text = "Confirm Password"
        '
        'txtConfirmPassword
        '
        Me.txtConfirmPassword.Location = New System.Drawing.Point(170, 50)
        Me.txtConfirmPassword.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtConfirmPassword.Name = "txtConfirmPassword"
        Me.txtConfirmPassword.Size = New System.Drawing.Size(186, 25)
        Me.txtConfirmPassword.TabIndex = 2
        Me.txtConfirmPassword.UseSystemPasswordChar = true
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(170, 10)
        Me.txtPassword.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(186, 25)
        Me.txtPassword.TabIndex = 1
        Me.txtPassword.UseSystemPasswordChar = true
        '
        'lblPassword
        '
        Me.lblPassword.AutoSize = true
        Me.lblPassword.Location = New System.Drawing.Point(46, 16)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(64, 17)
        Me.lblPassword.TabIndex = 0
        Me.lblPassword.Text = "Password"
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Location = New System.Drawing.Point(647, 99)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(90, 25)
        Me.btnSave.TabIndex = 9
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = true
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Location = New System.Drawing.Point(743, 99)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 25)
        Me.btnCancel.TabIndex = 10
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = true
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAdd.Location = New System.Drawing.Point(551, 40)
        Me.btnAdd.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(90, 25)
        Me.btnAdd.TabIndex = 1
        Me.btnAdd.Text = "Add"
        Me.btnAdd.UseVisualStyleBackColor = true
        '
        'btnEdit
        '
        Me.btnEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btnEdit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEdit.Location = New System.Drawing.Point(647, 40)
        Me.btnEdit.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(90, 25)
        Me.btnEdit.TabIndex = 2
        Me.btnEdit.Text = "Edit"
        Me.btnEdit.UseVisualStyleBackColor = true
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Location = New System.Drawing.Point(743, 508)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 25)
        Me.btnClose.TabIndex = 11
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = true
        '
        'btnRemove
        '
        Me.btnRemove.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btnRemove.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRemove.Location = New System.Drawing.Point(743, 40)
        Me.btnRemove.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(90, 25)
        Me.btnRemove.TabIndex = 3
        Me.btnRemove.Text = "Remove"
        Me.btnRemove.UseVisualStyleBackColor = true
        '
        'uctjFormHeader
        '
        Me.uctjFormHeader.BackColor = System.Drawing.SystemColors.Window
        Me.uctjFormHeader.CaptionLeft = "FMA Invoice Approval"
        Me.uctjFormHeader.CaptionRight = ""
        Me.uctjFormHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.uctjFormHeader.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!)
        Me.uctjFormHeader.HelpButton = true
        Me.uctjFormHeader.Location = New System.Drawing.Point(0, 0)
        Me.uctjFormHeader.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.uctjFormHeader.Name = "uctjFormHeader"
        Me.uctjFormHeader.Size = New System.Drawing.Size(841, 29)
        Me.uctjFormHeader.TabIndex = 30
        Me.uctjFormHeader.TabStop = false
        '
        'tjlnGridTop
        '
        Me.tjlnGridTop.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top  _
            Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.tjlnGridTop.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tjlnGridTop.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153,Byte),Integer), CType(CType(180,Byte),Integer), CType(CType(209,Byte),Integer))
        Me.tjlnGridTop.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnGridTop.FlatLineSize = 1
        Me.tjlnGridTop.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnGridTop.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.BottomFlat
        Me.tjlnGridTop.Location = New System.Drawing.Point(0, 73)
        Me.tjlnGridTop.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjlnGridTop.Name = "tjlnGridTop"
        Me.tjlnGridTop.Size = New System.Drawing.Size(841, 1)
        Me.tjlnGridTop.TabIndex = 31
        '
        'tjlnGridBase
        '
        Me.tjlnGridBase.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom  _
            Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.tjlnGridBase.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tjlnGridBase.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153,Byte),Integer), CType(CType(180,Byte),Integer), CType(CType(209,Byte),Integer))
        Me.tjlnGridBase.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnGridBase.FlatLineSize = 1
        Me.tjlnGridBase.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnGridBase.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.BottomFlat
        Me.tjlnGridBase.Location = New System.Drawing.Point(0, 355)
        Me.tjlnGridBase.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjlnGridBase.Name = "tjlnGridBase"
        Me.tjlnGridBase.Size = New System.Drawing.Size(841, 1)
        Me.tjlnGridBase.TabIndex = 32
        '
        'ucInvUserManagement
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7!, 17!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tjlnGridBase)
        Me.Controls.Add(Me.tjlnGridTop)
        Me.Controls.Add(Me.btnRemove)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnEdit)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.pnlEdit)
        Me.Controls.Add(Me.fgUsers)
        Me.Controls.Add(Me.uctjFormHeader)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "ucInvUserManagement"
        Me.Size = New System.Drawing.Size(841, 540)
        CType(Me.fgUsers, System.ComponentModel.ISupportInitialize).EndInit
        Me.pnlEdit.ResumeLayout(false)
        Me.pnlStandardEdit.ResumeLayout(false)
        Me.pnlStandardEdit.PerformLayout
        CType(Me.cbFMAApprovers, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.cbFMAUsers, System.ComponentModel.ISupportInitialize).EndInit
        Me.pnlPassword.ResumeLayout(false)
        Me.pnlPassword.PerformLayout
        Me.ResumeLayout(false)

End Sub

    Friend WithEvents uctjFormHeader As TJUI1.ucTJContlsFormHeader
    Friend WithEvents fgUsers As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pnlEdit As Panel
    Friend WithEvents btnSave As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents btnAdd As Button
    Friend WithEvents btnEdit As Button
    Friend WithEvents btnClose As Button
    Friend WithEvents btnRemove As Button
    Friend WithEvents pnlPassword As Panel
    Friend WithEvents lblConfirmPassword As Label
    Friend WithEvents txtConfirmPassword As TextBox
    Friend WithEvents txtPassword As TextBox
    Friend WithEvents lblPassword As Label
    Friend WithEvents pnlStandardEdit As Panel
    Friend WithEvents cbFMAApprovers As C1.Win.C1List.C1Combo
    Friend WithEvents lblApproverUserId As Label
    Friend WithEvents cbFMAUsers As C1.Win.C1List.C1Combo
    Friend WithEvents lblFMAUserId As Label
    Friend WithEvents tjlnGridTop As TJUI1.ucTJContlsLine
    Friend WithEvents tjlnFormBase As TJUI1.ucTJContlsLine
    Friend WithEvents tjlnEditSep As TJUI1.ucTJContlsLine
    Friend WithEvents chbxViewAll As CheckBox
    Friend WithEvents tjlnGridBase As TJUI1.ucTJContlsLine
    Friend WithEvents lblApproverUserName As Label
    Friend WithEvents lblFMAUserName As Label
End Class
