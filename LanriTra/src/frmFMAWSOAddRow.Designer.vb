<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFMAWSOAddRow
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFMAWSOAddRow))
        Me.stsInfo = New System.Windows.Forms.StatusStrip()
        Me.stsLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.pnlAddRow = New System.Windows.Forms.Panel()
        Me.pnlButtons = New System.Windows.Forms.Panel()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.tjlnSeparator = New TJUI1.ucTJContlsLine()
        Me.pnlFinYear = New System.Windows.Forms.Panel()
        Me.cboFinYear = New C1.Win.C1List.C1Combo()
        Me.lblFinYear = New System.Windows.Forms.Label()
        Me.pnlACode = New System.Windows.Forms.Panel()
        Me.btnACode = New System.Windows.Forms.Button()
        Me.txtACode = New System.Windows.Forms.TextBox()
        Me.lblACode = New System.Windows.Forms.Label()
        Me.pnlProject = New System.Windows.Forms.Panel()
        Me.btnProject = New System.Windows.Forms.Button()
        Me.txtProject = New System.Windows.Forms.TextBox()
        Me.lblProject = New System.Windows.Forms.Label()
        Me.pnlCCentre = New System.Windows.Forms.Panel()
        Me.btnCCentre = New System.Windows.Forms.Button()
        Me.txtCCentre = New System.Windows.Forms.TextBox()
        Me.lblCCentre = New System.Windows.Forms.Label()
        Me.pnlRepLine = New System.Windows.Forms.Panel()
        Me.cboRepLine = New C1.Win.C1List.C1Combo()
        Me.lblRepLine = New System.Windows.Forms.Label()
        Me.pnlBudget = New System.Windows.Forms.Panel()
        Me.cboBudget = New C1.Win.C1List.C1Combo()
        Me.lblBudget = New System.Windows.Forms.Label()
        Me.pnlAccount = New System.Windows.Forms.Panel()
        Me.btnAccount = New System.Windows.Forms.Button()
        Me.txtAccount = New System.Windows.Forms.TextBox()
        Me.lblAccount = New System.Windows.Forms.Label()
        Me.pnlCompany = New System.Windows.Forms.Panel()
        Me.cboCompany = New C1.Win.C1List.C1Combo()
        Me.lblCompany = New System.Windows.Forms.Label()
        Me.stsInfo.SuspendLayout()
        Me.pnlAddRow.SuspendLayout()
        Me.pnlButtons.SuspendLayout()
        Me.pnlFinYear.SuspendLayout()
        CType(Me.cboFinYear, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlACode.SuspendLayout()
        Me.pnlProject.SuspendLayout()
        Me.pnlCCentre.SuspendLayout()
        Me.pnlRepLine.SuspendLayout()
        CType(Me.cboRepLine, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBudget.SuspendLayout()
        CType(Me.cboBudget, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlAccount.SuspendLayout()
        Me.pnlCompany.SuspendLayout()
        CType(Me.cboCompany, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'stsInfo
        '
        Me.stsInfo.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.stsInfo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.stsLabel})
        Me.stsInfo.Location = New System.Drawing.Point(0, 352)
        Me.stsInfo.Name = "stsInfo"
        Me.stsInfo.Size = New System.Drawing.Size(337, 22)
        Me.stsInfo.TabIndex = 5
        '
        'stsLabel
        '
        Me.stsLabel.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.stsLabel.Name = "stsLabel"
        Me.stsLabel.Size = New System.Drawing.Size(0, 17)
        '
        'pnlAddRow
        '
        Me.pnlAddRow.BackColor = System.Drawing.SystemColors.Control
        Me.pnlAddRow.Controls.Add(Me.pnlButtons)
        Me.pnlAddRow.Controls.Add(Me.pnlFinYear)
        Me.pnlAddRow.Controls.Add(Me.pnlACode)
        Me.pnlAddRow.Controls.Add(Me.pnlProject)
        Me.pnlAddRow.Controls.Add(Me.pnlCCentre)
        Me.pnlAddRow.Controls.Add(Me.pnlRepLine)
        Me.pnlAddRow.Controls.Add(Me.pnlBudget)
        Me.pnlAddRow.Controls.Add(Me.pnlAccount)
        Me.pnlAddRow.Controls.Add(Me.pnlCompany)
        Me.pnlAddRow.Location = New System.Drawing.Point(-5, -5)
        Me.pnlAddRow.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.pnlAddRow.Name = "pnlAddRow"
        Me.pnlAddRow.Size = New System.Drawing.Size(339, 350)
        Me.pnlAddRow.TabIndex = 4
        '
        'pnlButtons
        '
        Me.pnlButtons.Controls.Add(Me.btnCancel)
        Me.pnlButtons.Controls.Add(Me.btnOK)
        Me.pnlButtons.Controls.Add(Me.tjlnSeparator)
        Me.pnlButtons.Location = New System.Drawing.Point(0, 300)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(335, 39)
        Me.pnlButtons.TabIndex = 8
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Location = New System.Drawing.Point(242, 10)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 25)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOK.Location = New System.Drawing.Point(146, 10)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(90, 25)
        Me.btnOK.TabIndex = 8
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'tjlnSeparator
        '
        Me.tjlnSeparator.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tjlnSeparator.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnSeparator.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnSeparator.FlatLineSize = 1
        Me.tjlnSeparator.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnSeparator.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.tjlsRecessed
        Me.tjlnSeparator.Location = New System.Drawing.Point(0, 0)
        Me.tjlnSeparator.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tjlnSeparator.Name = "tjlnSeparator"
        Me.tjlnSeparator.Size = New System.Drawing.Size(350, 1)
        Me.tjlnSeparator.TabIndex = 120
        '
        'pnlFinYear
        '
        Me.pnlFinYear.Controls.Add(Me.cboFinYear)
        Me.pnlFinYear.Controls.Add(Me.lblFinYear)
        Me.pnlFinYear.Location = New System.Drawing.Point(10, 260)
        Me.pnlFinYear.Name = "pnlFinYear"
        Me.pnlFinYear.Size = New System.Drawing.Size(325, 30)
        Me.pnlFinYear.TabIndex = 7
        Me.pnlFinYear.Visible = False
        '
        'cboFinYear
        '
        Me.cboFinYear.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.cboFinYear.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cboFinYear.Caption = ""
        Me.cboFinYear.CaptionHeight = 17
        Me.cboFinYear.CaptionVisible = False
        Me.cboFinYear.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboFinYear.ColumnCaptionHeight = 17
        Me.cboFinYear.ColumnFooterHeight = 17
        Me.cboFinYear.ColumnHeaders = False
        Me.cboFinYear.ContentHeight = 19
        Me.cboFinYear.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.cboFinYear.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cboFinYear.EditorFont = New System.Drawing.Font("Segoe UI", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboFinYear.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.cboFinYear.EditorHeight = 19
        Me.cboFinYear.ExtendRightColumn = True
        Me.cboFinYear.Images.Add(CType(resources.GetObject("cboFinYear.Images"), System.Drawing.Image))
        Me.cboFinYear.ItemHeight = 18
        Me.cboFinYear.Location = New System.Drawing.Point(200, 3)
        Me.cboFinYear.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.cboFinYear.MatchCol = C1.Win.C1List.MatchColEnum.Text
        Me.cboFinYear.MatchEntryTimeout = CType(2000, Long)
        Me.cboFinYear.MaxDropDownItems = CType(20, Short)
        Me.cboFinYear.MaxLength = 32767
        Me.cboFinYear.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cboFinYear.Name = "cboFinYear"
        Me.cboFinYear.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.cboFinYear.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cboFinYear.Size = New System.Drawing.Size(93, 23)
        Me.cboFinYear.SuperBack = True
        Me.cboFinYear.TabIndex = 7
        Me.cboFinYear.Tag = ""
        Me.cboFinYear.PropBag = resources.GetString("cboFinYear.PropBag")
        '
        'lblFinYear
        '
        Me.lblFinYear.AutoSize = True
        Me.lblFinYear.Location = New System.Drawing.Point(3, 4)
        Me.lblFinYear.Name = "lblFinYear"
        Me.lblFinYear.Size = New System.Drawing.Size(89, 17)
        Me.lblFinYear.TabIndex = 0
        Me.lblFinYear.Text = "Financial Year:"
        '
        'pnlACode
        '
        Me.pnlACode.Controls.Add(Me.btnACode)
        Me.pnlACode.Controls.Add(Me.txtACode)
        Me.pnlACode.Controls.Add(Me.lblACode)
        Me.pnlACode.Location = New System.Drawing.Point(10, 116)
        Me.pnlACode.Name = "pnlACode"
        Me.pnlACode.Size = New System.Drawing.Size(325, 30)
        Me.pnlACode.TabIndex = 3
        Me.pnlACode.Visible = False
        '
        'btnACode
        '
        Me.btnACode.Image = CType(resources.GetObject("btnACode.Image"), System.Drawing.Image)
        Me.btnACode.Location = New System.Drawing.Point(299, 3)
        Me.btnACode.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnACode.Name = "btnACode"
        Me.btnACode.Size = New System.Drawing.Size(23, 25)
        Me.btnACode.TabIndex = 3
        Me.btnACode.TabStop = False
        Me.btnACode.UseVisualStyleBackColor = True
        '
        'txtACode
        '
        Me.txtACode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtACode.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtACode.Location = New System.Drawing.Point(200, 3)
        Me.txtACode.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.txtACode.MaxLength = 12
        Me.txtACode.Name = "txtACode"
        Me.txtACode.Size = New System.Drawing.Size(93, 23)
        Me.txtACode.TabIndex = 3
        Me.txtACode.Tag = ""
        '
        'lblACode
        '
        Me.lblACode.AutoSize = True
        Me.lblACode.Location = New System.Drawing.Point(3, 4)
        Me.lblACode.Name = "lblACode"
        Me.lblACode.Size = New System.Drawing.Size(55, 17)
        Me.lblACode.TabIndex = 0
        Me.lblACode.Text = "A-Code:"
        '
        'pnlProject
        '
        Me.pnlProject.Controls.Add(Me.btnProject)
        Me.pnlProject.Controls.Add(Me.txtProject)
        Me.pnlProject.Controls.Add(Me.lblProject)
        Me.pnlProject.Location = New System.Drawing.Point(10, 81)
        Me.pnlProject.Name = "pnlProject"
        Me.pnlProject.Size = New System.Drawing.Size(325, 30)
        Me.pnlProject.TabIndex = 2
        Me.pnlProject.Visible = False
        '
        'btnProject
        '
        Me.btnProject.Image = CType(resources.GetObject("btnProject.Image"), System.Drawing.Image)
        Me.btnProject.Location = New System.Drawing.Point(299, 3)
        Me.btnProject.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnProject.Name = "btnProject"
        Me.btnProject.Size = New System.Drawing.Size(23, 25)
        Me.btnProject.TabIndex = 2
        Me.btnProject.TabStop = False
        Me.btnProject.UseVisualStyleBackColor = True
        '
        'txtProject
        '
        Me.txtProject.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtProject.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtProject.Location = New System.Drawing.Point(200, 3)
        Me.txtProject.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.txtProject.MaxLength = 7
        Me.txtProject.Name = "txtProject"
        Me.txtProject.Size = New System.Drawing.Size(93, 23)
        Me.txtProject.TabIndex = 2
        Me.txtProject.Tag = ""
        '
        'lblProject
        '
        Me.lblProject.AutoSize = True
        Me.lblProject.Location = New System.Drawing.Point(3, 4)
        Me.lblProject.Name = "lblProject"
        Me.lblProject.Size = New System.Drawing.Size(103, 17)
        Me.lblProject.TabIndex = 0
        Me.lblProject.Text = "Project Number:"
        '
        'pnlCCentre
        '
        Me.pnlCCentre.Controls.Add(Me.btnCCentre)
        Me.pnlCCentre.Controls.Add(Me.txtCCentre)
        Me.pnlCCentre.Controls.Add(Me.lblCCentre)
        Me.pnlCCentre.Location = New System.Drawing.Point(10, 45)
        Me.pnlCCentre.Name = "pnlCCentre"
        Me.pnlCCentre.Size = New System.Drawing.Size(325, 30)
        Me.pnlCCentre.TabIndex = 1
        Me.pnlCCentre.Visible = False
        '
        'btnCCentre
        '
        Me.btnCCentre.Image = CType(resources.GetObject("btnCCentre.Image"), System.Drawing.Image)
        Me.btnCCentre.Location = New System.Drawing.Point(299, 3)
        Me.btnCCentre.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnCCentre.Name = "btnCCentre"
        Me.btnCCentre.Size = New System.Drawing.Size(23, 25)
        Me.btnCCentre.TabIndex = 1
        Me.btnCCentre.TabStop = False
        Me.btnCCentre.UseVisualStyleBackColor = True
        '
        'txtCCentre
        '
        Me.txtCCentre.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCCentre.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtCCentre.Location = New System.Drawing.Point(200, 3)
        Me.txtCCentre.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.txtCCentre.MaxLength = 5
        Me.txtCCentre.Name = "txtCCentre"
        Me.txtCCentre.Size = New System.Drawing.Size(93, 23)
        Me.txtCCentre.TabIndex = 1
        Me.txtCCentre.Tag = ""
        '
        'lblCCentre
        '
        Me.lblCCentre.AutoSize = True
        Me.lblCCentre.Location = New System.Drawing.Point(3, 4)
        Me.lblCCentre.Name = "lblCCentre"
        Me.lblCCentre.Size = New System.Drawing.Size(79, 17)
        Me.lblCCentre.TabIndex = 0
        Me.lblCCentre.Text = "Cost Centre:"
        '
        'pnlRepLine
        '
        Me.pnlRepLine.Controls.Add(Me.cboRepLine)
        Me.pnlRepLine.Controls.Add(Me.lblRepLine)
        Me.pnlRepLine.Location = New System.Drawing.Point(10, 188)
        Me.pnlRepLine.Name = "pnlRepLine"
        Me.pnlRepLine.Size = New System.Drawing.Size(325, 30)
        Me.pnlRepLine.TabIndex = 5
        Me.pnlRepLine.Visible = False
        '
        'cboRepLine
        '
        Me.cboRepLine.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.cboRepLine.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cboRepLine.Caption = ""
        Me.cboRepLine.CaptionHeight = 17
        Me.cboRepLine.CaptionVisible = False
        Me.cboRepLine.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboRepLine.ColumnCaptionHeight = 17
        Me.cboRepLine.ColumnFooterHeight = 17
        Me.cboRepLine.ColumnHeaders = False
        Me.cboRepLine.ContentHeight = 19
        Me.cboRepLine.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.cboRepLine.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cboRepLine.EditorFont = New System.Drawing.Font("Segoe UI", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboRepLine.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.cboRepLine.EditorHeight = 19
        Me.cboRepLine.ExtendRightColumn = True
        Me.cboRepLine.Images.Add(CType(resources.GetObject("cboRepLine.Images"), System.Drawing.Image))
        Me.cboRepLine.ItemHeight = 18
        Me.cboRepLine.Location = New System.Drawing.Point(200, 3)
        Me.cboRepLine.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.cboRepLine.MatchCol = C1.Win.C1List.MatchColEnum.Text
        Me.cboRepLine.MatchEntryTimeout = CType(2000, Long)
        Me.cboRepLine.MaxDropDownItems = CType(20, Short)
        Me.cboRepLine.MaxLength = 32767
        Me.cboRepLine.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cboRepLine.Name = "cboRepLine"
        Me.cboRepLine.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.cboRepLine.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cboRepLine.Size = New System.Drawing.Size(93, 23)
        Me.cboRepLine.SuperBack = True
        Me.cboRepLine.TabIndex = 5
        Me.cboRepLine.Tag = ""
        Me.cboRepLine.PropBag = resources.GetString("cboRepLine.PropBag")
        '
        'lblRepLine
        '
        Me.lblRepLine.AutoSize = True
        Me.lblRepLine.Location = New System.Drawing.Point(3, 4)
        Me.lblRepLine.Name = "lblRepLine"
        Me.lblRepLine.Size = New System.Drawing.Size(96, 17)
        Me.lblRepLine.TabIndex = 0
        Me.lblRepLine.Text = "Reporting Line:"
        '
        'pnlBudget
        '
        Me.pnlBudget.Controls.Add(Me.cboBudget)
        Me.pnlBudget.Controls.Add(Me.lblBudget)
        Me.pnlBudget.Location = New System.Drawing.Point(10, 224)
        Me.pnlBudget.Name = "pnlBudget"
        Me.pnlBudget.Size = New System.Drawing.Size(325, 30)
        Me.pnlBudget.TabIndex = 6
        Me.pnlBudget.Visible = False
        '
        'cboBudget
        '
        Me.cboBudget.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.cboBudget.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cboBudget.Caption = ""
        Me.cboBudget.CaptionHeight = 17
        Me.cboBudget.CaptionVisible = False
        Me.cboBudget.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboBudget.ColumnCaptionHeight = 17
        Me.cboBudget.ColumnFooterHeight = 17
        Me.cboBudget.ColumnHeaders = False
        Me.cboBudget.ContentHeight = 19
        Me.cboBudget.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.cboBudget.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cboBudget.EditorFont = New System.Drawing.Font("Segoe UI", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboBudget.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.cboBudget.EditorHeight = 19
        Me.cboBudget.ExtendRightColumn = True
        Me.cboBudget.Images.Add(CType(resources.GetObject("cboBudget.Images"), System.Drawing.Image))
        Me.cboBudget.ItemHeight = 18
        Me.cboBudget.Location = New System.Drawing.Point(200, 3)
        Me.cboBudget.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.cboBudget.MatchCol = C1.Win.C1List.MatchColEnum.Text
        Me.cboBudget.MatchEntryTimeout = CType(2000, Long)
        Me.cboBudget.MaxDropDownItems = CType(20, Short)
        Me.cboBudget.MaxLength = 32767
        Me.cboBudget.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cboBudget.Name = "cboBudget"
        Me.cboBudget.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.cboBudget.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cboBudget.Size = New System.Drawing.Size(93, 23)
        Me.cboBudget.SuperBack = True
        Me.cboBudget.TabIndex = 6
        Me.cboBudget.Tag = ""
        Me.cboBudget.PropBag = resources.GetString("cboBudget.PropBag")
        '
        'lblBudget
        '
        Me.lblBudget.AutoSize = True
        Me.lblBudget.Location = New System.Drawing.Point(3, 4)
        Me.lblBudget.Name = "lblBudget"
        Me.lblBudget.Size = New System.Drawing.Size(104, 17)
        Me.lblBudget.TabIndex = 0
        Me.lblBudget.Text = "Budget Number:"
        '
        'pnlAccount
        '
        Me.pnlAccount.Controls.Add(Me.btnAccount)
        Me.pnlAccount.Controls.Add(Me.txtAccount)
        Me.pnlAccount.Controls.Add(Me.lblAccount)
        Me.pnlAccount.Location = New System.Drawing.Point(10, 152)
        Me.pnlAccount.Name = "pnlAccount"
        Me.pnlAccount.Size = New System.Drawing.Size(325, 30)
        Me.pnlAccount.TabIndex = 4
        Me.pnlAccount.Visible = False
        '
        'btnAccount
        '
        Me.btnAccount.Image = CType(resources.GetObject("btnAccount.Image"), System.Drawing.Image)
        Me.btnAccount.Location = New System.Drawing.Point(300, 3)
        Me.btnAccount.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnAccount.Name = "btnAccount"
        Me.btnAccount.Size = New System.Drawing.Size(23, 25)
        Me.btnAccount.TabIndex = 4
        Me.btnAccount.TabStop = False
        Me.btnAccount.UseVisualStyleBackColor = True
        '
        'txtAccount
        '
        Me.txtAccount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAccount.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtAccount.Location = New System.Drawing.Point(200, 3)
        Me.txtAccount.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.txtAccount.MaxLength = 8
        Me.txtAccount.Name = "txtAccount"
        Me.txtAccount.Size = New System.Drawing.Size(93, 23)
        Me.txtAccount.TabIndex = 4
        Me.txtAccount.Tag = ""
        '
        'lblAccount
        '
        Me.lblAccount.AutoSize = True
        Me.lblAccount.Location = New System.Drawing.Point(3, 4)
        Me.lblAccount.Name = "lblAccount"
        Me.lblAccount.Size = New System.Drawing.Size(109, 17)
        Me.lblAccount.TabIndex = 0
        Me.lblAccount.Text = "Account Number:"
        '
        'pnlCompany
        '
        Me.pnlCompany.Controls.Add(Me.cboCompany)
        Me.pnlCompany.Controls.Add(Me.lblCompany)
        Me.pnlCompany.Location = New System.Drawing.Point(10, 10)
        Me.pnlCompany.Name = "pnlCompany"
        Me.pnlCompany.Size = New System.Drawing.Size(325, 30)
        Me.pnlCompany.TabIndex = 0
        Me.pnlCompany.Visible = False
        '
        'cboCompany
        '
        Me.cboCompany.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.cboCompany.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cboCompany.Caption = ""
        Me.cboCompany.CaptionHeight = 17
        Me.cboCompany.CaptionVisible = False
        Me.cboCompany.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboCompany.ColumnCaptionHeight = 17
        Me.cboCompany.ColumnFooterHeight = 17
        Me.cboCompany.ColumnHeaders = False
        Me.cboCompany.ContentHeight = 19
        Me.cboCompany.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.cboCompany.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cboCompany.EditorFont = New System.Drawing.Font("Segoe UI", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCompany.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.cboCompany.EditorHeight = 19
        Me.cboCompany.ExtendRightColumn = True
        Me.cboCompany.Images.Add(CType(resources.GetObject("cboCompany.Images"), System.Drawing.Image))
        Me.cboCompany.ItemHeight = 18
        Me.cboCompany.Location = New System.Drawing.Point(200, 3)
        Me.cboCompany.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.cboCompany.MatchCol = C1.Win.C1List.MatchColEnum.Text
        Me.cboCompany.MatchEntryTimeout = CType(2000, Long)
        Me.cboCompany.MaxDropDownItems = CType(20, Short)
        Me.cboCompany.MaxLength = 32767
        Me.cboCompany.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cboCompany.Name = "cboCompany"
        Me.cboCompany.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.cboCompany.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cboCompany.Size = New System.Drawing.Size(93, 23)
        Me.cboCompany.SuperBack = True
        Me.cboCompany.TabIndex = 0
        Me.cboCompany.Tag = ""
        Me.cboCompany.PropBag = resources.GetString("cboCompany.PropBag")
        '
        'lblCompany
        '
        Me.lblCompany.AutoSize = True
        Me.lblCompany.Location = New System.Drawing.Point(3, 4)
        Me.lblCompany.Name = "lblCompany"
        Me.lblCompany.Size = New System.Drawing.Size(118, 17)
        Me.lblCompany.TabIndex = 0
        Me.lblCompany.Text = "Company Number:"
        '
        'frmFMAWSOAddRow
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(337, 374)
        Me.Controls.Add(Me.stsInfo)
        Me.Controls.Add(Me.pnlAddRow)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFMAWSOAddRow"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "FMA WsO - Add a Row"
        Me.stsInfo.ResumeLayout(False)
        Me.stsInfo.PerformLayout()
        Me.pnlAddRow.ResumeLayout(False)
        Me.pnlButtons.ResumeLayout(False)
        Me.pnlFinYear.ResumeLayout(False)
        Me.pnlFinYear.PerformLayout()
        CType(Me.cboFinYear, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlACode.ResumeLayout(False)
        Me.pnlACode.PerformLayout()
        Me.pnlProject.ResumeLayout(False)
        Me.pnlProject.PerformLayout()
        Me.pnlCCentre.ResumeLayout(False)
        Me.pnlCCentre.PerformLayout()
        Me.pnlRepLine.ResumeLayout(False)
        Me.pnlRepLine.PerformLayout()
        CType(Me.cboRepLine, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBudget.ResumeLayout(False)
        Me.pnlBudget.PerformLayout()
        CType(Me.cboBudget, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlAccount.ResumeLayout(False)
        Me.pnlAccount.PerformLayout()
        Me.pnlCompany.ResumeLayout(False)
        Me.pnlCompany.PerformLayout()
        CType(Me.cboCompany, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents stsInfo As System.Windows.Forms.StatusStrip
    Friend WithEvents stsLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents pnlAddRow As System.Windows.Forms.Panel
    Friend WithEvents pnlCompany As System.Windows.Forms.Panel
    Friend WithEvents pnlButtons As System.Windows.Forms.Panel
    Friend WithEvents tjlnSeparator As TJUI1.ucTJContlsLine
    Friend WithEvents pnlFinYear As System.Windows.Forms.Panel
    Friend WithEvents lblFinYear As System.Windows.Forms.Label
    Friend WithEvents pnlACode As System.Windows.Forms.Panel
    Friend WithEvents lblACode As System.Windows.Forms.Label
    Friend WithEvents pnlProject As System.Windows.Forms.Panel
    Friend WithEvents lblProject As System.Windows.Forms.Label
    Friend WithEvents pnlCCentre As System.Windows.Forms.Panel
    Friend WithEvents lblCCentre As System.Windows.Forms.Label
    Friend WithEvents pnlRepLine As System.Windows.Forms.Panel
    Friend WithEvents lblRepLine As System.Windows.Forms.Label
    Friend WithEvents pnlBudget As System.Windows.Forms.Panel
    Friend WithEvents lblBudget As System.Windows.Forms.Label
    Friend WithEvents pnlAccount As System.Windows.Forms.Panel
    Friend WithEvents txtAccount As System.Windows.Forms.TextBox
    Friend WithEvents lblAccount As System.Windows.Forms.Label
    Friend WithEvents cboCompany As C1.Win.C1List.C1Combo
    Friend WithEvents lblCompany As System.Windows.Forms.Label
    Friend WithEvents cboFinYear As C1.Win.C1List.C1Combo
    Friend WithEvents txtACode As System.Windows.Forms.TextBox
    Friend WithEvents txtProject As System.Windows.Forms.TextBox
    Friend WithEvents txtCCentre As System.Windows.Forms.TextBox
    Friend WithEvents cboRepLine As C1.Win.C1List.C1Combo
    Friend WithEvents cboBudget As C1.Win.C1List.C1Combo
    Friend WithEvents btnAccount As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnACode As System.Windows.Forms.Button
    Friend WithEvents btnProject As System.Windows.Forms.Button
    Friend WithEvents btnCCentre As System.Windows.Forms.Button

End Class
