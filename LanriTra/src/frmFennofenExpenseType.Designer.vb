<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFennofenExpenseType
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFennofenExpenseType))
        Me.linButtons = New TJUI1.ucTJContlsLine()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.pnlButtons = New System.Windows.Forms.Panel()
        Me.pnlData = New System.Windows.Forms.Panel()
        Me.lblName = New System.Windows.Forms.Label()
        Me.pnlExpenseTypeData = New System.Windows.Forms.Panel()
        Me.lblSACode = New System.Windows.Forms.Label()
        Me.lblPrimaryAccount = New System.Windows.Forms.Label()
        Me.pnlBuyerExpenseTypeData = New System.Windows.Forms.Panel()
        Me.lblPOLimit = New System.Windows.Forms.Label()
        Me.tjnoPOLimit = New ucTJNumeric()
        Me.tjlblSACode = New ucTJLabel()
        Me.tjcboSACode = New ucTJCombo()
        Me.tjcboAccount = New ucTJCombo()
        Me.tjlblAccount = New ucTJLabel()
        Me.tjtxtName = New ucTJTextBox()
        Me.pnlButtons.SuspendLayout()
        Me.pnlData.SuspendLayout()
        Me.pnlExpenseTypeData.SuspendLayout()
        Me.pnlBuyerExpenseTypeData.SuspendLayout()
        Me.SuspendLayout()
        '
        'linButtons
        '
        Me.linButtons.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.linButtons.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.linButtons.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.linButtons.Dock = System.Windows.Forms.DockStyle.Top
        Me.linButtons.FlatLineSize = 1
        Me.linButtons.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.linButtons.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.LS_EDGE
        Me.linButtons.Location = New System.Drawing.Point(0, 0)
        Me.linButtons.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.linButtons.Name = "linButtons"
        Me.linButtons.Size = New System.Drawing.Size(484, 1)
        Me.linButtons.TabIndex = 1046
        Me.linButtons.TabStop = False
        '
        'btnCancel
        '
        Me.btnCancel.AccessibleDescription = "cmdCancel"
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancel.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancel.Location = New System.Drawing.Point(390, 10)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancel.Size = New System.Drawing.Size(80, 26)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnSave
        '
        Me.btnSave.AccessibleDescription = "cmdSave"
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.BackColor = System.Drawing.SystemColors.Control
        Me.btnSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSave.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSave.Location = New System.Drawing.Point(300, 10)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSave.Size = New System.Drawing.Size(80, 26)
        Me.btnSave.TabIndex = 3
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'pnlButtons
        '
        Me.pnlButtons.Controls.Add(Me.linButtons)
        Me.pnlButtons.Controls.Add(Me.btnCancel)
        Me.pnlButtons.Controls.Add(Me.btnSave)
        Me.pnlButtons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlButtons.Location = New System.Drawing.Point(0, 226)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(484, 45)
        Me.pnlButtons.TabIndex = 5
        '
        'pnlData
        '
        Me.pnlData.AccessibleDescription = "fennofenNominalAccountPrimaryShort"
        Me.pnlData.Controls.Add(Me.tjtxtName)
        Me.pnlData.Controls.Add(Me.lblName)
        Me.pnlData.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlData.Location = New System.Drawing.Point(0, 0)
        Me.pnlData.Name = "pnlData"
        Me.pnlData.Size = New System.Drawing.Size(484, 60)
        Me.pnlData.TabIndex = 0
        '
        'lblName
        '
        Me.lblName.AccessibleDescription = "fennofenName"
        Me.lblName.AutoSize = True
        Me.lblName.Location = New System.Drawing.Point(10, 10)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(46, 17)
        Me.lblName.TabIndex = 1051
        Me.lblName.Text = "Name:"
        '
        'pnlExpenseTypeData
        '
        Me.pnlExpenseTypeData.Controls.Add(Me.tjlblSACode)
        Me.pnlExpenseTypeData.Controls.Add(Me.tjcboSACode)
        Me.pnlExpenseTypeData.Controls.Add(Me.lblSACode)
        Me.pnlExpenseTypeData.Controls.Add(Me.tjcboAccount)
        Me.pnlExpenseTypeData.Controls.Add(Me.tjlblAccount)
        Me.pnlExpenseTypeData.Controls.Add(Me.lblPrimaryAccount)
        Me.pnlExpenseTypeData.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlExpenseTypeData.Location = New System.Drawing.Point(0, 60)
        Me.pnlExpenseTypeData.Name = "pnlExpenseTypeData"
        Me.pnlExpenseTypeData.Size = New System.Drawing.Size(484, 106)
        Me.pnlExpenseTypeData.TabIndex = 1
        Me.pnlExpenseTypeData.Visible = False
        '
        'lblSACode
        '
        Me.lblSACode.AccessibleDescription = "fennofenSpecialAuthCategoryShort"
        Me.lblSACode.AutoSize = True
        Me.lblSACode.Location = New System.Drawing.Point(10, 3)
        Me.lblSACode.Name = "lblSACode"
        Me.lblSACode.Size = New System.Drawing.Size(83, 17)
        Me.lblSACode.TabIndex = 10007
        Me.lblSACode.Text = "SA Category:"
        '
        'lblPrimaryAccount
        '
        Me.lblPrimaryAccount.AccessibleDescription = "fennofenNominalAccountPrimaryShort"
        Me.lblPrimaryAccount.AutoSize = True
        Me.lblPrimaryAccount.Location = New System.Drawing.Point(10, 53)
        Me.lblPrimaryAccount.Name = "lblPrimaryAccount"
        Me.lblPrimaryAccount.Size = New System.Drawing.Size(105, 17)
        Me.lblPrimaryAccount.TabIndex = 10004
        Me.lblPrimaryAccount.Text = "Primary Account:"
        '
        'pnlBuyerExpenseTypeData
        '
        Me.pnlBuyerExpenseTypeData.Controls.Add(Me.tjnoPOLimit)
        Me.pnlBuyerExpenseTypeData.Controls.Add(Me.lblPOLimit)
        Me.pnlBuyerExpenseTypeData.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlBuyerExpenseTypeData.Location = New System.Drawing.Point(0, 166)
        Me.pnlBuyerExpenseTypeData.Name = "pnlBuyerExpenseTypeData"
        Me.pnlBuyerExpenseTypeData.Size = New System.Drawing.Size(484, 60)
        Me.pnlBuyerExpenseTypeData.TabIndex = 2
        Me.pnlBuyerExpenseTypeData.Visible = False
        '
        'lblPOLimit
        '
        Me.lblPOLimit.AccessibleDescription = "fennofenAuthorisationLimit"
        Me.lblPOLimit.AutoSize = True
        Me.lblPOLimit.Location = New System.Drawing.Point(10, 5)
        Me.lblPOLimit.Name = "lblPOLimit"
        Me.lblPOLimit.Size = New System.Drawing.Size(119, 17)
        Me.lblPOLimit.TabIndex = 1052
        Me.lblPOLimit.Text = "Authorisation Limit:"
        '
        'tjnoPOLimit
        '
        Me.tjnoPOLimit.AccessibleName = "PO_LIMIT"
        Me.tjnoPOLimit.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjnoPOLimit.CustomFormat = "#,###,##0.00"
        Me.tjnoPOLimit.DataBinding = CType(resources.GetObject("tjnoPOLimit.DataBinding"), Object)
        Me.tjnoPOLimit.DataLength = 0
        Me.tjnoPOLimit.DataType = GetType(Decimal)
        Me.tjnoPOLimit.DecimalPlaces = 0
        Me.tjnoPOLimit.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjnoPOLimit.Location = New System.Drawing.Point(10, 25)
        Me.tjnoPOLimit.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjnoPOLimit.Maximum = 0.0R
        Me.tjnoPOLimit.MaxLength = 32767
        Me.tjnoPOLimit.Minimum = 0.0R
        Me.tjnoPOLimit.Name = "tjnoPOLimit"
        Me.tjnoPOLimit.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjnoPOLimit.ReadOnly = False
        Me.tjnoPOLimit.Size = New System.Drawing.Size(90, 22)
        Me.tjnoPOLimit.TabIndex = 2
        Me.tjnoPOLimit.Value = resources.GetObject("tjnoPOLimit.Value")
        '
        'tjlblSACode
        '
        Me.tjlblSACode.FontSize = 9.75!
        Me.tjlblSACode.Literal = ""
        Me.tjlblSACode.Location = New System.Drawing.Point(56, 23)
        Me.tjlblSACode.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tjlblSACode.Name = "tjlblSACode"
        Me.tjlblSACode.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblSACode.Size = New System.Drawing.Size(414, 18)
        Me.tjlblSACode.TabIndex = 10008
        Me.tjlblSACode.TabStop = False
        Me.tjlblSACode.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'tjcboSACode
        '
        Me.tjcboSACode.AccessibleName = "SA_CODE"
        Me.tjcboSACode.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboSACode.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.tjcboSACode.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboSACode.ComboType = ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboSACode.ComboUsage = ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboSACode.DataBinding = ""
        Me.tjcboSACode.DelayValidation = False
        Me.tjcboSACode.DisplayAdditionalColums = False
        Me.tjcboSACode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboSACode.Location = New System.Drawing.Point(10, 23)
        Me.tjcboSACode.Margin = New System.Windows.Forms.Padding(8, 0, 8, 8)
        Me.tjcboSACode.MaxLength = 0
        Me.tjcboSACode.Name = "tjcboSACode"
        Me.tjcboSACode.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboSACode.ReadOnly = False
        Me.tjcboSACode.Size = New System.Drawing.Size(35, 22)
        Me.tjcboSACode.TabIndex = 10006
        Me.tjcboSACode.Tag = ""
        Me.tjcboSACode.TJLabelControl = Me.tjlblSACode
        Me.tjcboSACode.ValueIsHidden = False
        Me.tjcboSACode.ValueIsNumeric = False
        '
        'tjcboAccount
        '
        Me.tjcboAccount.AccessibleName = "PRIMARY_ACCOUNT"
        Me.tjcboAccount.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboAccount.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.tjcboAccount.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboAccount.ComboType = ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboAccount.ComboUsage = ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboAccount.DataBinding = ""
        Me.tjcboAccount.DelayValidation = False
        Me.tjcboAccount.DisplayAdditionalColums = False
        Me.tjcboAccount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboAccount.Location = New System.Drawing.Point(10, 73)
        Me.tjcboAccount.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboAccount.MaxLength = 0
        Me.tjcboAccount.Name = "tjcboAccount"
        Me.tjcboAccount.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboAccount.ReadOnly = False
        Me.tjcboAccount.Size = New System.Drawing.Size(110, 22)
        Me.tjcboAccount.TabIndex = 1
        Me.tjcboAccount.Tag = ""
        Me.tjcboAccount.TJLabelControl = Me.tjlblAccount
        Me.tjcboAccount.ValueIsHidden = False
        Me.tjcboAccount.ValueIsNumeric = False
        '
        'tjlblAccount
        '
        Me.tjlblAccount.FontSize = 9.75!
        Me.tjlblAccount.Literal = ""
        Me.tjlblAccount.Location = New System.Drawing.Point(131, 73)
        Me.tjlblAccount.Margin = New System.Windows.Forms.Padding(3, 9, 3, 9)
        Me.tjlblAccount.Name = "tjlblAccount"
        Me.tjlblAccount.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblAccount.Size = New System.Drawing.Size(339, 18)
        Me.tjlblAccount.TabIndex = 10005
        Me.tjlblAccount.TabStop = False
        Me.tjlblAccount.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'tjtxtName
        '
        Me.tjtxtName.AcceptsReturn = False
        Me.tjtxtName.AccessibleName = "EXPENSE_TYPE_NAME"
        Me.tjtxtName.AllowPopup = False
        Me.tjtxtName.AllowSpaces = False
        Me.tjtxtName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tjtxtName.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtName.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtName.DataBinding = ""
        Me.tjtxtName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtName.IsAlphaNum = False
        Me.tjtxtName.IsAlphaNumSpaces = False
        Me.tjtxtName.IsAssetNo = False
        Me.tjtxtName.IsPassword = False
        Me.tjtxtName.IsPhoneNo = False
        Me.tjtxtName.Location = New System.Drawing.Point(10, 30)
        Me.tjtxtName.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtName.MaximumSize = New System.Drawing.Size(9999, 22)
        Me.tjtxtName.MaxLength = 200
        Me.tjtxtName.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtName.Name = "tjtxtName"
        Me.tjtxtName.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtName.ReadOnly = False
        Me.tjtxtName.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtName.Size = New System.Drawing.Size(460, 22)
        Me.tjtxtName.TabIndex = 0
        Me.tjtxtName.Tag = ""
        Me.tjtxtName.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtName.TextBoxUsage = ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtName.TJLabelControl = Nothing
        Me.tjtxtName.ValueIsNumeric = False
        '
        'frmFennofenExpenseType
        '
        Me.AcceptButton = Me.btnSave
        Me.AccessibleName = "Expense Type"
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(484, 271)
        Me.Controls.Add(Me.pnlBuyerExpenseTypeData)
        Me.Controls.Add(Me.pnlExpenseTypeData)
        Me.Controls.Add(Me.pnlData)
        Me.Controls.Add(Me.pnlButtons)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFennofenExpenseType"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Expense Type"
        Me.pnlButtons.ResumeLayout(False)
        Me.pnlData.ResumeLayout(False)
        Me.pnlData.PerformLayout()
        Me.pnlExpenseTypeData.ResumeLayout(False)
        Me.pnlExpenseTypeData.PerformLayout()
        Me.pnlBuyerExpenseTypeData.ResumeLayout(False)
        Me.pnlBuyerExpenseTypeData.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents linButtons As TJUI1.ucTJContlsLine
    Public WithEvents btnCancel As System.Windows.Forms.Button
    Public WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents pnlButtons As System.Windows.Forms.Panel
    Friend WithEvents pnlData As System.Windows.Forms.Panel
    Friend WithEvents tjtxtName As ucTJTextBox
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents pnlExpenseTypeData As System.Windows.Forms.Panel
    Friend WithEvents pnlBuyerExpenseTypeData As System.Windows.Forms.Panel
    Friend WithEvents tjlblAccount As ucTJLabel
    Friend WithEvents lblPrimaryAccount As System.Windows.Forms.Label
    Friend WithEvents tjnoPOLimit As ucTJNumeric
    Friend WithEvents lblPOLimit As System.Windows.Forms.Label
    Friend WithEvents tjcboAccount As ucTJCombo
    Friend WithEvents tjcboSACode As ucTJCombo
    Friend WithEvents lblSACode As System.Windows.Forms.Label
    Friend WithEvents tjlblSACode As ucTJLabel
End Class
