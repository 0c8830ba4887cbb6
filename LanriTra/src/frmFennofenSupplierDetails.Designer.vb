<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFennofenSupplierDetails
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFennofenSupplierDetails))
        Me.linButtons = New TJUI1.ucTJContlsLine()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.pnlButtons = New System.Windows.Forms.Panel()
        Me.pnlData = New System.Windows.Forms.Panel()
        Me.tjcboExpenseType = New ucTJCombo()
        Me.chkPOAddress = New System.Windows.Forms.CheckBox()
        Me.tjtxtAccountAddress = New ucTJTextBox()
        Me.tjlblSACodes = New ucTJLabel()
        Me.tjcboStatus = New ucTJCombo()
        Me.chkCanOnlyDeliverItems = New System.Windows.Forms.CheckBox()
        Me.lblAccountAddress = New System.Windows.Forms.Label()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.lblSpecialAuthorisation = New System.Windows.Forms.Label()
        Me.lblExpenseType = New System.Windows.Forms.Label()
        Me.tjcboSACode = New ucTJCombo()
        Me.ucFennofenAddress = New ucFennofenAddress()
        Me.pnlButtons.SuspendLayout()
        Me.pnlData.SuspendLayout()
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
        Me.linButtons.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.LINE_HORIZONTAL_THREE_D
        Me.linButtons.Location = New System.Drawing.Point(0, 0)
        Me.linButtons.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.linButtons.Name = "linButtons"
        Me.linButtons.Size = New System.Drawing.Size(834, 1)
        Me.linButtons.TabIndex = 1046
        Me.linButtons.TabStop = False
        '
        'btnCancel
        '
        Me.btnCancel.AccessibleDescription = "cmdCancel"
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancel.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancel.Location = New System.Drawing.Point(740, 10)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancel.Size = New System.Drawing.Size(80, 26)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnSave
        '
        Me.btnSave.AccessibleDescription = "cmdSave"
        Me.btnSave.BackColor = System.Drawing.SystemColors.Control
        Me.btnSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSave.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSave.Location = New System.Drawing.Point(650, 10)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSave.Size = New System.Drawing.Size(80, 26)
        Me.btnSave.TabIndex = 7
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'pnlButtons
        '
        Me.pnlButtons.Controls.Add(Me.linButtons)
        Me.pnlButtons.Controls.Add(Me.btnCancel)
        Me.pnlButtons.Controls.Add(Me.btnSave)
        Me.pnlButtons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlButtons.Location = New System.Drawing.Point(0, 341)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(834, 45)
        Me.pnlButtons.TabIndex = 7
        '
        'pnlData
        '
        Me.pnlData.Controls.Add(Me.tjcboExpenseType)
        Me.pnlData.Controls.Add(Me.chkPOAddress)
        Me.pnlData.Controls.Add(Me.tjtxtAccountAddress)
        Me.pnlData.Controls.Add(Me.tjlblSACodes)
        Me.pnlData.Controls.Add(Me.tjcboStatus)
        Me.pnlData.Controls.Add(Me.tjcboSACode)
        Me.pnlData.Controls.Add(Me.chkCanOnlyDeliverItems)
        Me.pnlData.Controls.Add(Me.ucFennofenAddress)
        Me.pnlData.Controls.Add(Me.lblAccountAddress)
        Me.pnlData.Controls.Add(Me.lblStatus)
        Me.pnlData.Controls.Add(Me.lblSpecialAuthorisation)
        Me.pnlData.Controls.Add(Me.lblExpenseType)
        Me.pnlData.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlData.Location = New System.Drawing.Point(0, 0)
        Me.pnlData.Name = "pnlData"
        Me.pnlData.Size = New System.Drawing.Size(834, 338)
        Me.pnlData.TabIndex = 6
        '
        'tjcboExpenseType
        '
        Me.tjcboExpenseType.AccessibleName = "EXPENSE_TYPE_ID"
        Me.tjcboExpenseType.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboExpenseType.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.tjcboExpenseType.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboExpenseType.ComboType = ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboExpenseType.ComboUsage = ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboExpenseType.DataBinding = Nothing
        Me.tjcboExpenseType.DelayValidation = False
        Me.tjcboExpenseType.DisplayAdditionalColums = False
        Me.tjcboExpenseType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboExpenseType.Location = New System.Drawing.Point(500, 30)
        Me.tjcboExpenseType.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboExpenseType.MaxLength = 0
        Me.tjcboExpenseType.Name = "tjcboExpenseType"
        Me.tjcboExpenseType.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboExpenseType.ReadOnly = False
        Me.tjcboExpenseType.Size = New System.Drawing.Size(300, 22)
        Me.tjcboExpenseType.TabIndex = 2
        Me.tjcboExpenseType.Tag = ""
        Me.tjcboExpenseType.TJLabelControl = Nothing
        Me.tjcboExpenseType.ValueIsHidden = True
        Me.tjcboExpenseType.ValueIsNumeric = True
        '
        'chkPOAddress
        '
        Me.chkPOAddress.AccessibleDescription = "fennofenPOAddress"
        Me.chkPOAddress.AccessibleName = ""
        Me.chkPOAddress.AutoSize = True
        Me.chkPOAddress.BackColor = System.Drawing.SystemColors.Control
        Me.chkPOAddress.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPOAddress.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPOAddress.Location = New System.Drawing.Point(10, 10)
        Me.chkPOAddress.Name = "chkPOAddress"
        Me.chkPOAddress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPOAddress.Size = New System.Drawing.Size(99, 21)
        Me.chkPOAddress.TabIndex = 0
        Me.chkPOAddress.Text = "PO Address:"
        Me.chkPOAddress.UseVisualStyleBackColor = False
        '
        'tjtxtAccountAddress
        '
        Me.tjtxtAccountAddress.AcceptsReturn = False
        Me.tjtxtAccountAddress.AccessibleName = ""
        Me.tjtxtAccountAddress.AllowPopup = False
        Me.tjtxtAccountAddress.AllowSpaces = False
        Me.tjtxtAccountAddress.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtAccountAddress.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtAccountAddress.DataBinding = ""
        Me.tjtxtAccountAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtAccountAddress.IsAlphaNum = False
        Me.tjtxtAccountAddress.IsAlphaNumSpaces = False
        Me.tjtxtAccountAddress.IsAssetNo = False
        Me.tjtxtAccountAddress.IsPassword = False
        Me.tjtxtAccountAddress.IsPhoneNo = False
        Me.tjtxtAccountAddress.Location = New System.Drawing.Point(500, 190)
        Me.tjtxtAccountAddress.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtAccountAddress.MaxLength = 500
        Me.tjtxtAccountAddress.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtAccountAddress.Name = "tjtxtAccountAddress"
        Me.tjtxtAccountAddress.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtAccountAddress.ReadOnly = True
        Me.tjtxtAccountAddress.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtAccountAddress.Size = New System.Drawing.Size(300, 130)
        Me.tjtxtAccountAddress.TabIndex = 6
        Me.tjtxtAccountAddress.TabStop = False
        Me.tjtxtAccountAddress.Tag = ""
        Me.tjtxtAccountAddress.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_MULTILINE
        Me.tjtxtAccountAddress.TextBoxUsage = ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtAccountAddress.TJLabelControl = Nothing
        Me.tjtxtAccountAddress.ValueIsNumeric = False
        '
        'tjlblSACodes
        '
        Me.tjlblSACodes.FontSize = 9.75!
        Me.tjlblSACodes.Literal = ""
        Me.tjlblSACodes.Location = New System.Drawing.Point(540, 102)
        Me.tjlblSACodes.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.tjlblSACodes.Name = "tjlblSACodes"
        Me.tjlblSACodes.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblSACodes.Size = New System.Drawing.Size(280, 18)
        Me.tjlblSACodes.TabIndex = 10002
        Me.tjlblSACodes.TabStop = False
        Me.tjlblSACodes.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'tjcboStatus
        '
        Me.tjcboStatus.AccessibleName = "STATUS"
        Me.tjcboStatus.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboStatus.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.tjcboStatus.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboStatus.ComboType = ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboStatus.ComboUsage = ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboStatus.DataBinding = Nothing
        Me.tjcboStatus.DelayValidation = False
        Me.tjcboStatus.DisplayAdditionalColums = False
        Me.tjcboStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboStatus.Location = New System.Drawing.Point(500, 145)
        Me.tjcboStatus.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboStatus.MaxLength = 0
        Me.tjcboStatus.Name = "tjcboStatus"
        Me.tjcboStatus.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboStatus.ReadOnly = False
        Me.tjcboStatus.Size = New System.Drawing.Size(109, 22)
        Me.tjcboStatus.TabIndex = 5
        Me.tjcboStatus.Tag = ""
        Me.tjcboStatus.TJLabelControl = Nothing
        Me.tjcboStatus.ValueIsHidden = True
        Me.tjcboStatus.ValueIsNumeric = True
        '
        'chkCanOnlyDeliverItems
        '
        Me.chkCanOnlyDeliverItems.AccessibleName = "RESTRICT_ITEMS_ONLY"
        Me.chkCanOnlyDeliverItems.AutoSize = True
        Me.chkCanOnlyDeliverItems.BackColor = System.Drawing.SystemColors.Control
        Me.chkCanOnlyDeliverItems.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCanOnlyDeliverItems.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCanOnlyDeliverItems.Location = New System.Drawing.Point(500, 55)
        Me.chkCanOnlyDeliverItems.Name = "chkCanOnlyDeliverItems"
        Me.chkCanOnlyDeliverItems.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCanOnlyDeliverItems.Size = New System.Drawing.Size(150, 21)
        Me.chkCanOnlyDeliverItems.TabIndex = 3
        Me.chkCanOnlyDeliverItems.Text = "Approved Items Only"
        Me.chkCanOnlyDeliverItems.UseVisualStyleBackColor = False
        '
        'lblAccountAddress
        '
        Me.lblAccountAddress.AccessibleDescription = "fennofenAccountAddress"
        Me.lblAccountAddress.AutoSize = True
        Me.lblAccountAddress.Location = New System.Drawing.Point(500, 170)
        Me.lblAccountAddress.Name = "lblAccountAddress"
        Me.lblAccountAddress.Size = New System.Drawing.Size(109, 17)
        Me.lblAccountAddress.TabIndex = 10006
        Me.lblAccountAddress.Text = "Account Address:"
        '
        'lblStatus
        '
        Me.lblStatus.AccessibleDescription = "fennofenStatus"
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Location = New System.Drawing.Point(500, 125)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(46, 17)
        Me.lblStatus.TabIndex = 1067
        Me.lblStatus.Text = "Status:"
        '
        'lblSpecialAuthorisation
        '
        Me.lblSpecialAuthorisation.AccessibleDescription = "fennofenSpecialAuthCategoryShort"
        Me.lblSpecialAuthorisation.AutoSize = True
        Me.lblSpecialAuthorisation.Location = New System.Drawing.Point(500, 80)
        Me.lblSpecialAuthorisation.Name = "lblSpecialAuthorisation"
        Me.lblSpecialAuthorisation.Size = New System.Drawing.Size(83, 17)
        Me.lblSpecialAuthorisation.TabIndex = 1065
        Me.lblSpecialAuthorisation.Text = "SA Category:"
        '
        'lblExpenseType
        '
        Me.lblExpenseType.AccessibleDescription = "fennofenExpenseType"
        Me.lblExpenseType.AutoSize = True
        Me.lblExpenseType.Location = New System.Drawing.Point(500, 10)
        Me.lblExpenseType.Name = "lblExpenseType"
        Me.lblExpenseType.Size = New System.Drawing.Size(90, 17)
        Me.lblExpenseType.TabIndex = 1063
        Me.lblExpenseType.Text = "Expense Type:"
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
        Me.tjcboSACode.Location = New System.Drawing.Point(500, 100)
        Me.tjcboSACode.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboSACode.MaxLength = 1
        Me.tjcboSACode.Name = "tjcboSACode"
        Me.tjcboSACode.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboSACode.ReadOnly = False
        Me.tjcboSACode.Size = New System.Drawing.Size(35, 22)
        Me.tjcboSACode.TabIndex = 4
        Me.tjcboSACode.Tag = ""
        Me.tjcboSACode.TJLabelControl = Nothing
        Me.tjcboSACode.ValueIsHidden = False
        Me.tjcboSACode.ValueIsNumeric = False
        '
        'ucFennofenAddress
        '
        Me.ucFennofenAddress.AccessibleName = ""
        Me.ucFennofenAddress.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.ucFennofenAddress.Location = New System.Drawing.Point(0, 20)
        Me.ucFennofenAddress.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ucFennofenAddress.Name = "ucFennofenAddress"
        Me.ucFennofenAddress.Size = New System.Drawing.Size(459, 315)
        Me.ucFennofenAddress.TabIndex = 1
        '
        'frmFennofenSupplierDetails
        '
        Me.AcceptButton = Me.btnSave
        Me.AccessibleName = "Supplier"
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(834, 386)
        Me.Controls.Add(Me.pnlData)
        Me.Controls.Add(Me.pnlButtons)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFennofenSupplierDetails"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Supplier"
        Me.pnlButtons.ResumeLayout(False)
        Me.pnlData.ResumeLayout(False)
        Me.pnlData.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents linButtons As TJUI1.ucTJContlsLine
    Public WithEvents btnCancel As System.Windows.Forms.Button
    Public WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents pnlButtons As System.Windows.Forms.Panel
    Friend WithEvents pnlData As Windows.Forms.Panel
    Friend WithEvents tjcboExpenseType As ucTJCombo
    Friend WithEvents lblExpenseType As Windows.Forms.Label
    Public WithEvents chkCanOnlyDeliverItems As Windows.Forms.CheckBox
    Friend WithEvents lblSpecialAuthorisation As Windows.Forms.Label
    Friend WithEvents tjcboSACode As ucTJCombo
    Friend WithEvents lblStatus As Windows.Forms.Label
    Friend WithEvents tjcboStatus As ucTJCombo
    Friend WithEvents tjlblSACodes As ucTJLabel
    Friend WithEvents ucFennofenAddress As ucFennofenAddress
    Friend WithEvents tjtxtAccountAddress As ucTJTextBox
    Friend WithEvents lblAccountAddress As Windows.Forms.Label
    Public WithEvents chkPOAddress As Windows.Forms.CheckBox
End Class
