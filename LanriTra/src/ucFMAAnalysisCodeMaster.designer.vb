<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucFMAAnalysisCodeMaster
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
        Me.pnlData = New System.Windows.Forms.Panel()
        Me.c1tabData = New C1.Win.C1Command.C1DockingTab()
        Me.c1tabDataPage_1 = New C1.Win.C1Command.C1DockingTabPage()
        Me.pnlData_1 = New System.Windows.Forms.Panel()
        Me.ucAlloc = New LanriTra.ucFMAAnalysisCodeTabs()
        Me.c1tabDataPage_2 = New C1.Win.C1Command.C1DockingTabPage()
        Me.pnlData_2 = New System.Windows.Forms.Panel()
        Me.ucRealloc2 = New LanriTra.ucFMAAnalysisCodeTabs()
        Me.ucRealloc = New LanriTra.ucFMAAnalysisCodeTabs()
        Me.c1tabDataPage_3 = New C1.Win.C1Command.C1DockingTabPage()
        Me.pnlData_3 = New System.Windows.Forms.Panel()
        Me.ucBMU = New LanriTra.ucFMAAnalysisCodeTabs()
        Me.c1tabDataPage_4 = New C1.Win.C1Command.C1DockingTabPage()
        Me.pnlData_4 = New System.Windows.Forms.Panel()
        Me.ucBCU = New LanriTra.ucFMAAnalysisCodeTabs()
        Me.pnlData_0 = New System.Windows.Forms.Panel()
        Me.lklUsage = New System.Windows.Forms.LinkLabel()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.tjlblAnalysisCode = New LanriTra.ucTJLabel()
        Me.tjcboStatus = New LanriTra.ucTJCombo()
        Me.tjtxtAnalysisName = New LanriTra.ucTJTextBox()
        Me.linData_0 = New TJUI1.ucTJContlsLine()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.tjtxtCostCentre = New LanriTra.ucTJTextBox()
        Me.tjtxtACode = New LanriTra.ucTJTextBox()
        Me.tjtxtProject = New LanriTra.ucTJTextBox()
        Me.lblAnalysisCode = New System.Windows.Forms.Label()
        Me.tjtxtAnalysisCode = New LanriTra.ucTJTextBox()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlData.SuspendLayout()
        CType(Me.c1tabData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.c1tabData.SuspendLayout()
        Me.c1tabDataPage_1.SuspendLayout()
        Me.pnlData_1.SuspendLayout()
        Me.c1tabDataPage_2.SuspendLayout()
        Me.pnlData_2.SuspendLayout()
        Me.c1tabDataPage_3.SuspendLayout()
        Me.pnlData_3.SuspendLayout()
        Me.c1tabDataPage_4.SuspendLayout()
        Me.pnlData_4.SuspendLayout()
        Me.pnlData_0.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlData
        '
        Me.pnlData.Controls.Add(Me.c1tabData)
        Me.pnlData.Controls.Add(Me.pnlData_0)
        Me.pnlData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlData.Location = New System.Drawing.Point(0, 0)
        Me.pnlData.Name = "pnlData"
        Me.pnlData.Size = New System.Drawing.Size(1052, 640)
        Me.pnlData.TabIndex = 0
        '
        'c1tabData
        '
        Me.c1tabData.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.c1tabData.Controls.Add(Me.c1tabDataPage_1)
        Me.c1tabData.Controls.Add(Me.c1tabDataPage_2)
        Me.c1tabData.Controls.Add(Me.c1tabDataPage_3)
        Me.c1tabData.Controls.Add(Me.c1tabDataPage_4)
        Me.c1tabData.Indent = 10
        Me.c1tabData.Location = New System.Drawing.Point(0, 115)
        Me.c1tabData.Name = "c1tabData"
        Me.c1tabData.SelectedIndex = 2
        Me.c1tabData.Size = New System.Drawing.Size(1052, 450)
        Me.c1tabData.TabAreaBackColor = System.Drawing.Color.Transparent
        Me.c1tabData.TabIndex = 10
        Me.c1tabData.TabSizeMode = CType(2, C1.Win.C1Command.TabSizeModeEnum)
        Me.c1tabData.TabsSpacing = -1
        Me.c1tabData.TabStyle = CType(4, C1.Win.C1Command.TabStyleEnum)
        Me.c1tabData.VisualStyle = CType(0, C1.Win.C1Command.VisualStyle)
        Me.c1tabData.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'c1tabDataPage_1
        '
        Me.c1tabDataPage_1.Controls.Add(Me.pnlData_1)
        Me.c1tabDataPage_1.Location = New System.Drawing.Point(0, 29)
        Me.c1tabDataPage_1.Name = "c1tabDataPage_1"
        Me.c1tabDataPage_1.Size = New System.Drawing.Size(1052, 421)
        Me.c1tabDataPage_1.TabBackColor = System.Drawing.SystemColors.Control
        Me.c1tabDataPage_1.TabForeColor = System.Drawing.SystemColors.ControlText
        Me.c1tabDataPage_1.TabIndex = 0
        Me.c1tabDataPage_1.TabStop = False
        Me.c1tabDataPage_1.Text = "Auto Allocations"
        '
        'pnlData_1
        '
        Me.pnlData_1.BackColor = System.Drawing.SystemColors.Control
        Me.pnlData_1.Controls.Add(Me.ucAlloc)
        Me.pnlData_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlData_1.Location = New System.Drawing.Point(0, 0)
        Me.pnlData_1.Name = "pnlData_1"
        Me.pnlData_1.Size = New System.Drawing.Size(1052, 421)
        Me.pnlData_1.TabIndex = 11
        Me.pnlData_1.TabStop = True
        '
        'ucAlloc
        '
        Me.ucAlloc.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.ucAlloc.IsEnquiry = True
        Me.ucAlloc.Location = New System.Drawing.Point(15, 15)
        Me.ucAlloc.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ucAlloc.Name = "ucAlloc"
        Me.ucAlloc.RecordType = LanriTra.ucFMAAnalysisCodeTabs.mRecordTypes.Alloc
        Me.ucAlloc.Size = New System.Drawing.Size(630, 403)
        Me.ucAlloc.TabIndex = 11
        '
        'c1tabDataPage_2
        '
        Me.c1tabDataPage_2.Controls.Add(Me.pnlData_2)
        Me.c1tabDataPage_2.Location = New System.Drawing.Point(0, 29)
        Me.c1tabDataPage_2.Name = "c1tabDataPage_2"
        Me.c1tabDataPage_2.Size = New System.Drawing.Size(1052, 421)
        Me.c1tabDataPage_2.TabBackColor = System.Drawing.SystemColors.Control
        Me.c1tabDataPage_2.TabForeColor = System.Drawing.SystemColors.ControlText
        Me.c1tabDataPage_2.TabIndex = 1
        Me.c1tabDataPage_2.TabStop = False
        Me.c1tabDataPage_2.Text = "Reallocations"
        '
        'pnlData_2
        '
        Me.pnlData_2.BackColor = System.Drawing.SystemColors.Control
        Me.pnlData_2.Controls.Add(Me.ucRealloc2)
        Me.pnlData_2.Controls.Add(Me.ucRealloc)
        Me.pnlData_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlData_2.Location = New System.Drawing.Point(0, 0)
        Me.pnlData_2.Name = "pnlData_2"
        Me.pnlData_2.Size = New System.Drawing.Size(1052, 421)
        Me.pnlData_2.TabIndex = 12
        Me.pnlData_2.TabStop = True
        '
        'ucRealloc2
        '
        Me.ucRealloc2.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.ucRealloc2.IsEnquiry = True
        Me.ucRealloc2.Location = New System.Drawing.Point(639, 13)
        Me.ucRealloc2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ucRealloc2.Name = "ucRealloc2"
        Me.ucRealloc2.RecordType = LanriTra.ucFMAAnalysisCodeTabs.mRecordTypes.Rules
        Me.ucRealloc2.Size = New System.Drawing.Size(392, 344)
        Me.ucRealloc2.TabIndex = 25
        '
        'ucRealloc
        '
        Me.ucRealloc.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.ucRealloc.IsEnquiry = True
        Me.ucRealloc.Location = New System.Drawing.Point(13, 13)
        Me.ucRealloc.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ucRealloc.Name = "ucRealloc"
        Me.ucRealloc.RecordType = LanriTra.ucFMAAnalysisCodeTabs.mRecordTypes.Realloc
        Me.ucRealloc.Size = New System.Drawing.Size(516, 329)
        Me.ucRealloc.TabIndex = 24
        '
        'c1tabDataPage_3
        '
        Me.c1tabDataPage_3.Controls.Add(Me.pnlData_3)
        Me.c1tabDataPage_3.Location = New System.Drawing.Point(0, 29)
        Me.c1tabDataPage_3.Name = "c1tabDataPage_3"
        Me.c1tabDataPage_3.Size = New System.Drawing.Size(1052, 421)
        Me.c1tabDataPage_3.TabBackColor = System.Drawing.SystemColors.Control
        Me.c1tabDataPage_3.TabForeColor = System.Drawing.SystemColors.ControlText
        Me.c1tabDataPage_3.TabIndex = 2
        Me.c1tabDataPage_3.TabStop = False
        Me.c1tabDataPage_3.Text = "Business Management Units"
        '
        'pnlData_3
        '
        Me.pnlData_3.BackColor = System.Drawing.SystemColors.Control
        Me.pnlData_3.Controls.Add(Me.ucBMU)
        Me.pnlData_3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlData_3.Location = New System.Drawing.Point(0, 0)
        Me.pnlData_3.Name = "pnlData_3"
        Me.pnlData_3.Size = New System.Drawing.Size(1052, 421)
        Me.pnlData_3.TabIndex = 14
        Me.pnlData_3.TabStop = True
        '
        'ucBMU
        '
        Me.ucBMU.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.ucBMU.IsEnquiry = True
        Me.ucBMU.Location = New System.Drawing.Point(15, 15)
        Me.ucBMU.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ucBMU.Name = "ucBMU"
        Me.ucBMU.RecordType = LanriTra.ucFMAAnalysisCodeTabs.mRecordTypes.BMU
        Me.ucBMU.Size = New System.Drawing.Size(468, 406)
        Me.ucBMU.TabIndex = 14
        '
        'c1tabDataPage_4
        '
        Me.c1tabDataPage_4.Controls.Add(Me.pnlData_4)
        Me.c1tabDataPage_4.Location = New System.Drawing.Point(0, 29)
        Me.c1tabDataPage_4.Name = "c1tabDataPage_4"
        Me.c1tabDataPage_4.Size = New System.Drawing.Size(1052, 421)
        Me.c1tabDataPage_4.TabBackColor = System.Drawing.SystemColors.Control
        Me.c1tabDataPage_4.TabForeColor = System.Drawing.SystemColors.ControlText
        Me.c1tabDataPage_4.TabIndex = 3
        Me.c1tabDataPage_4.TabStop = False
        Me.c1tabDataPage_4.Text = "Business Coordination Units"
        '
        'pnlData_4
        '
        Me.pnlData_4.BackColor = System.Drawing.SystemColors.Control
        Me.pnlData_4.Controls.Add(Me.ucBCU)
        Me.pnlData_4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlData_4.Location = New System.Drawing.Point(0, 0)
        Me.pnlData_4.Name = "pnlData_4"
        Me.pnlData_4.Size = New System.Drawing.Size(1052, 421)
        Me.pnlData_4.TabIndex = 15
        Me.pnlData_4.TabStop = True
        '
        'ucBCU
        '
        Me.ucBCU.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.ucBCU.IsEnquiry = True
        Me.ucBCU.Location = New System.Drawing.Point(15, 15)
        Me.ucBCU.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ucBCU.Name = "ucBCU"
        Me.ucBCU.RecordType = LanriTra.ucFMAAnalysisCodeTabs.mRecordTypes.BCU
        Me.ucBCU.Size = New System.Drawing.Size(468, 406)
        Me.ucBCU.TabIndex = 15
        '
        'pnlData_0
        '
        Me.pnlData_0.Controls.Add(Me.lklUsage)
        Me.pnlData_0.Controls.Add(Me.btnCancel)
        Me.pnlData_0.Controls.Add(Me.btnSave)
        Me.pnlData_0.Controls.Add(Me.btnDelete)
        Me.pnlData_0.Controls.Add(Me.btnEdit)
        Me.pnlData_0.Controls.Add(Me.btnAdd)
        Me.pnlData_0.Controls.Add(Me.tjlblAnalysisCode)
        Me.pnlData_0.Controls.Add(Me.tjcboStatus)
        Me.pnlData_0.Controls.Add(Me.tjtxtAnalysisName)
        Me.pnlData_0.Controls.Add(Me.linData_0)
        Me.pnlData_0.Controls.Add(Me.lblTitle)
        Me.pnlData_0.Controls.Add(Me.lblStatus)
        Me.pnlData_0.Controls.Add(Me.tjtxtCostCentre)
        Me.pnlData_0.Controls.Add(Me.tjtxtACode)
        Me.pnlData_0.Controls.Add(Me.tjtxtProject)
        Me.pnlData_0.Controls.Add(Me.lblAnalysisCode)
        Me.pnlData_0.Controls.Add(Me.tjtxtAnalysisCode)
        Me.pnlData_0.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlData_0.Location = New System.Drawing.Point(0, 0)
        Me.pnlData_0.Name = "pnlData_0"
        Me.pnlData_0.Size = New System.Drawing.Size(1052, 105)
        Me.pnlData_0.TabIndex = 0
        Me.pnlData_0.TabStop = True
        '
        'lklUsage
        '
        Me.lklUsage.ActiveLinkColor = System.Drawing.Color.Blue
        Me.lklUsage.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lklUsage.AutoSize = True
        Me.lklUsage.Location = New System.Drawing.Point(147, 79)
        Me.lklUsage.Name = "lklUsage"
        Me.lklUsage.Size = New System.Drawing.Size(72, 17)
        Me.lklUsage.TabIndex = 10012
        Me.lklUsage.TabStop = True
        Me.lklUsage.Text = "Test Usage"
        Me.lklUsage.Visible = False
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Location = New System.Drawing.Point(805, 40)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(110, 26)
        Me.btnCancel.TabIndex = 12
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        Me.btnCancel.Visible = False
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.SystemColors.Control
        Me.btnSave.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Location = New System.Drawing.Point(805, 10)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(110, 26)
        Me.btnSave.TabIndex = 11
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = False
        Me.btnSave.Visible = False
        '
        'btnDelete
        '
        Me.btnDelete.BackColor = System.Drawing.SystemColors.Control
        Me.btnDelete.Enabled = False
        Me.btnDelete.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDelete.Location = New System.Drawing.Point(921, 70)
        Me.btnDelete.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(110, 26)
        Me.btnDelete.TabIndex = 10
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = False
        '
        'btnEdit
        '
        Me.btnEdit.BackColor = System.Drawing.SystemColors.Control
        Me.btnEdit.Enabled = False
        Me.btnEdit.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnEdit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEdit.Location = New System.Drawing.Point(921, 40)
        Me.btnEdit.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(110, 26)
        Me.btnEdit.TabIndex = 9
        Me.btnEdit.Text = "Amend"
        Me.btnEdit.UseVisualStyleBackColor = False
        '
        'btnAdd
        '
        Me.btnAdd.BackColor = System.Drawing.SystemColors.Control
        Me.btnAdd.Enabled = False
        Me.btnAdd.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAdd.Location = New System.Drawing.Point(921, 10)
        Me.btnAdd.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(110, 26)
        Me.btnAdd.TabIndex = 8
        Me.btnAdd.Text = "New Code"
        Me.btnAdd.UseVisualStyleBackColor = False
        '
        'tjlblAnalysisCode
        '
        Me.tjlblAnalysisCode.FontSize = 9.75!
        Me.tjlblAnalysisCode.Literal = ""
        Me.tjlblAnalysisCode.Location = New System.Drawing.Point(290, 17)
        Me.tjlblAnalysisCode.Margin = New System.Windows.Forms.Padding(3, 16, 3, 16)
        Me.tjlblAnalysisCode.Name = "tjlblAnalysisCode"
        Me.tjlblAnalysisCode.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblAnalysisCode.Size = New System.Drawing.Size(260, 18)
        Me.tjlblAnalysisCode.TabIndex = 10011
        Me.tjlblAnalysisCode.TabStop = False
        Me.tjlblAnalysisCode.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'tjcboStatus
        '
        Me.tjcboStatus.AccessibleName = "STATUS"
        Me.tjcboStatus.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboStatus.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.tjcboStatus.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboStatus.ComboType = LanriTra.ucTJCombo.ComboTypes.COMBO_STATUS_NORMAL
        Me.tjcboStatus.ComboUsage = LanriTra.ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboStatus.DataBinding = ""
        Me.tjcboStatus.DelayValidation = False
        Me.tjcboStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboStatus.Location = New System.Drawing.Point(640, 45)
        Me.tjcboStatus.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboStatus.MaxLength = 1
        Me.tjcboStatus.Name = "tjcboStatus"
        Me.tjcboStatus.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboStatus.ReadOnly = False
        Me.tjcboStatus.Size = New System.Drawing.Size(90, 22)
        Me.tjcboStatus.TabIndex = 7
        Me.tjcboStatus.Tag = ""
        Me.tjcboStatus.TJLabelControl = Nothing
        Me.tjcboStatus.ValueIsHidden = True
        Me.tjcboStatus.ValueIsNumeric = True
        Me.tjcboStatus.Visible = False
        '
        'tjtxtAnalysisName
        '
        Me.tjtxtAnalysisName.AcceptsReturn = False
        Me.tjtxtAnalysisName.AccessibleName = "ANALYSIS_CD_NAME"
        Me.tjtxtAnalysisName.AllowPopup = False
        Me.tjtxtAnalysisName.AllowSpaces = False
        Me.tjtxtAnalysisName.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtAnalysisName.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtAnalysisName.DataBinding = ""
        Me.tjtxtAnalysisName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtAnalysisName.IsAssetNo = False
        Me.tjtxtAnalysisName.Location = New System.Drawing.Point(150, 45)
        Me.tjtxtAnalysisName.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtAnalysisName.MaxLength = 32
        Me.tjtxtAnalysisName.Name = "tjtxtAnalysisName"
        Me.tjtxtAnalysisName.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtAnalysisName.ReadOnly = False
        Me.tjtxtAnalysisName.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtAnalysisName.Size = New System.Drawing.Size(400, 22)
        Me.tjtxtAnalysisName.TabIndex = 6
        Me.tjtxtAnalysisName.Tag = ""
        Me.tjtxtAnalysisName.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtAnalysisName.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtAnalysisName.TJLabelControl = Nothing
        Me.tjtxtAnalysisName.ValueIsNumeric = False
        Me.tjtxtAnalysisName.Visible = False
        '
        'linData_0
        '
        Me.linData_0.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.linData_0.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.linData_0.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.linData_0.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.linData_0.FlatLineSize = 1
        Me.linData_0.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.linData_0.LineStyle = CType(4, TJUI1.ucTJContlsLine.TJLineStylesEnum)
        Me.linData_0.Location = New System.Drawing.Point(0, 104)
        Me.linData_0.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.linData_0.Name = "linData_0"
        Me.linData_0.Size = New System.Drawing.Size(1052, 1)
        Me.linData_0.TabIndex = 1043
        Me.linData_0.TabStop = False
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Location = New System.Drawing.Point(10, 47)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(35, 17)
        Me.lblTitle.TabIndex = 10009
        Me.lblTitle.Text = "Title:"
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Location = New System.Drawing.Point(580, 47)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(46, 17)
        Me.lblStatus.TabIndex = 10010
        Me.lblStatus.Text = "Status:"
        '
        'tjtxtCostCentre
        '
        Me.tjtxtCostCentre.AcceptsReturn = False
        Me.tjtxtCostCentre.AccessibleName = "COST_CENTRE"
        Me.tjtxtCostCentre.AllowPopup = True
        Me.tjtxtCostCentre.AllowSpaces = False
        Me.tjtxtCostCentre.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtCostCentre.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tjtxtCostCentre.DataBinding = ""
        Me.tjtxtCostCentre.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtCostCentre.IsAssetNo = False
        Me.tjtxtCostCentre.Location = New System.Drawing.Point(150, 15)
        Me.tjtxtCostCentre.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtCostCentre.MaxLength = 5
        Me.tjtxtCostCentre.Name = "tjtxtCostCentre"
        Me.tjtxtCostCentre.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtCostCentre.ReadOnly = False
        Me.tjtxtCostCentre.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtCostCentre.Size = New System.Drawing.Size(130, 22)
        Me.tjtxtCostCentre.TabIndex = 2
        Me.tjtxtCostCentre.Tag = ""
        Me.tjtxtCostCentre.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.SEARCH_COST_CENTRE
        Me.tjtxtCostCentre.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtCostCentre.TJLabelControl = Nothing
        Me.tjtxtCostCentre.ValueIsNumeric = True
        Me.tjtxtCostCentre.Visible = False
        '
        'tjtxtACode
        '
        Me.tjtxtACode.AcceptsReturn = False
        Me.tjtxtACode.AccessibleName = "A_CODE"
        Me.tjtxtACode.AllowPopup = True
        Me.tjtxtACode.AllowSpaces = False
        Me.tjtxtACode.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtACode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tjtxtACode.DataBinding = ""
        Me.tjtxtACode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtACode.IsAssetNo = False
        Me.tjtxtACode.Location = New System.Drawing.Point(150, 15)
        Me.tjtxtACode.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtACode.MaxLength = 12
        Me.tjtxtACode.Name = "tjtxtACode"
        Me.tjtxtACode.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtACode.ReadOnly = False
        Me.tjtxtACode.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtACode.Size = New System.Drawing.Size(130, 22)
        Me.tjtxtACode.TabIndex = 4
        Me.tjtxtACode.Tag = ""
        Me.tjtxtACode.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.SEARCH_ACODE
        Me.tjtxtACode.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtACode.TJLabelControl = Nothing
        Me.tjtxtACode.ValueIsNumeric = False
        Me.tjtxtACode.Visible = False
        '
        'tjtxtProject
        '
        Me.tjtxtProject.AcceptsReturn = False
        Me.tjtxtProject.AccessibleName = "PROJECT"
        Me.tjtxtProject.AllowPopup = True
        Me.tjtxtProject.AllowSpaces = False
        Me.tjtxtProject.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtProject.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tjtxtProject.DataBinding = ""
        Me.tjtxtProject.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtProject.IsAssetNo = False
        Me.tjtxtProject.Location = New System.Drawing.Point(150, 15)
        Me.tjtxtProject.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtProject.MaxLength = 7
        Me.tjtxtProject.Name = "tjtxtProject"
        Me.tjtxtProject.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtProject.ReadOnly = False
        Me.tjtxtProject.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtProject.Size = New System.Drawing.Size(130, 22)
        Me.tjtxtProject.TabIndex = 3
        Me.tjtxtProject.Tag = ""
        Me.tjtxtProject.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.SEARCH_PROJECT
        Me.tjtxtProject.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtProject.TJLabelControl = Nothing
        Me.tjtxtProject.ValueIsNumeric = True
        Me.tjtxtProject.Visible = False
        '
        'lblAnalysisCode
        '
        Me.lblAnalysisCode.AutoSize = True
        Me.lblAnalysisCode.Location = New System.Drawing.Point(10, 17)
        Me.lblAnalysisCode.Name = "lblAnalysisCode"
        Me.lblAnalysisCode.Size = New System.Drawing.Size(92, 17)
        Me.lblAnalysisCode.TabIndex = 10008
        Me.lblAnalysisCode.Text = "Analysis Code:"
        '
        'tjtxtAnalysisCode
        '
        Me.tjtxtAnalysisCode.AcceptsReturn = False
        Me.tjtxtAnalysisCode.AccessibleName = "ANALYSIS_CODE"
        Me.tjtxtAnalysisCode.AllowPopup = False
        Me.tjtxtAnalysisCode.AllowSpaces = False
        Me.tjtxtAnalysisCode.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtAnalysisCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tjtxtAnalysisCode.DataBinding = ""
        Me.tjtxtAnalysisCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtAnalysisCode.IsAssetNo = False
        Me.tjtxtAnalysisCode.Location = New System.Drawing.Point(150, 15)
        Me.tjtxtAnalysisCode.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtAnalysisCode.MaxLength = 12
        Me.tjtxtAnalysisCode.Name = "tjtxtAnalysisCode"
        Me.tjtxtAnalysisCode.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtAnalysisCode.ReadOnly = False
        Me.tjtxtAnalysisCode.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtAnalysisCode.Size = New System.Drawing.Size(130, 22)
        Me.tjtxtAnalysisCode.TabIndex = 5
        Me.tjtxtAnalysisCode.Tag = ""
        Me.tjtxtAnalysisCode.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtAnalysisCode.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtAnalysisCode.TJLabelControl = Nothing
        Me.tjtxtAnalysisCode.ValueIsNumeric = False
        Me.tjtxtAnalysisCode.Visible = False
        '
        'ucFMAAnalysisCodeMaster
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlData)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "ucFMAAnalysisCodeMaster"
        Me.Size = New System.Drawing.Size(1052, 640)
        Me.pnlData.ResumeLayout(False)
        CType(Me.c1tabData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.c1tabData.ResumeLayout(False)
        Me.c1tabDataPage_1.ResumeLayout(False)
        Me.pnlData_1.ResumeLayout(False)
        Me.c1tabDataPage_2.ResumeLayout(False)
        Me.pnlData_2.ResumeLayout(False)
        Me.c1tabDataPage_3.ResumeLayout(False)
        Me.pnlData_3.ResumeLayout(False)
        Me.c1tabDataPage_4.ResumeLayout(False)
        Me.pnlData_4.ResumeLayout(False)
        Me.pnlData_0.ResumeLayout(False)
        Me.pnlData_0.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlData As System.Windows.Forms.Panel
    Friend WithEvents pnlData_0 As System.Windows.Forms.Panel
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents linData_0 As TJUI1.ucTJContlsLine
    Friend WithEvents tjcboStatus As ucTJCombo
    Friend WithEvents tjtxtAnalysisName As ucTJTextBox
    Friend WithEvents tjtxtProject As ucTJTextBox
    Friend WithEvents tjtxtCostCentre As ucTJTextBox
    Friend WithEvents tjtxtACode As ucTJTextBox
    Friend WithEvents tjtxtAnalysisCode As ucTJTextBox
    Friend WithEvents c1tabData As C1.Win.C1Command.C1DockingTab
    Friend WithEvents c1tabDataPage_1 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents pnlData_1 As System.Windows.Forms.Panel
    Friend WithEvents c1tabDataPage_2 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents pnlData_2 As System.Windows.Forms.Panel
    Friend WithEvents c1tabDataPage_3 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents pnlData_3 As System.Windows.Forms.Panel
    Friend WithEvents c1tabDataPage_4 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents pnlData_4 As System.Windows.Forms.Panel
    Friend WithEvents ucAlloc As LanriTra.ucFMAAnalysisCodeTabs
    Friend WithEvents ucBMU As LanriTra.ucFMAAnalysisCodeTabs
    Friend WithEvents ucBCU As LanriTra.ucFMAAnalysisCodeTabs
    Friend WithEvents lblAnalysisCode As System.Windows.Forms.Label
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents tjlblAnalysisCode As LanriTra.ucTJLabel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents lklUsage As System.Windows.Forms.LinkLabel
    Friend WithEvents ucRealloc2 As LanriTra.ucFMAAnalysisCodeTabs
    Friend WithEvents ucRealloc As LanriTra.ucFMAAnalysisCodeTabs

End Class
