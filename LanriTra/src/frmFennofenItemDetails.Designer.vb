<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFennofenItemDetails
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFennofenItemDetails))
        Me.pnlData = New System.Windows.Forms.Panel()
        Me.tjcboExpenseType = New LanriTra.ucTJCombo()
        Me.linData = New TJUI1.ucTJContlsLine()
        Me.tjcboItemType = New LanriTra.ucTJCombo()
        Me.tjtxtDescription = New LanriTra.ucTJTextBox()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.lblType = New System.Windows.Forms.Label()
        Me.lblExpenseType = New System.Windows.Forms.Label()
        Me.linButtons = New TJUI1.ucTJContlsLine()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.pnlButtons = New System.Windows.Forms.Panel()
        Me.pnlData2 = New System.Windows.Forms.Panel()
        Me.tjtxtAccount = New LanriTra.ucTJTextBox()
        Me.tjcboSupplier = New LanriTra.ucTJCombo()
        Me.tjnumSupplierApprovedPrice = New LanriTra.ucTJNumeric()
        Me.tjcboSupplierApprovedCurrency = New LanriTra.ucTJCombo()
        Me.tjtxtSupplierCode = New LanriTra.ucTJTextBox()
        Me.lblApSuppPrice = New System.Windows.Forms.Label()
        Me.lblSuppliersCodes = New System.Windows.Forms.Label()
        Me.lblApprovedSuppliers = New System.Windows.Forms.Label()
        Me.lblAccount = New System.Windows.Forms.Label()
        Me.pnlData.SuspendLayout()
        Me.pnlButtons.SuspendLayout()
        Me.pnlData2.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlData
        '
        Me.pnlData.Controls.Add(Me.tjcboExpenseType)
        Me.pnlData.Controls.Add(Me.linData)
        Me.pnlData.Controls.Add(Me.tjcboItemType)
        Me.pnlData.Controls.Add(Me.tjtxtDescription)
        Me.pnlData.Controls.Add(Me.lblDescription)
        Me.pnlData.Controls.Add(Me.lblType)
        Me.pnlData.Controls.Add(Me.lblExpenseType)
        Me.pnlData.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlData.Location = New System.Drawing.Point(0, 0)
        Me.pnlData.Name = "pnlData"
        Me.pnlData.Size = New System.Drawing.Size(484, 118)
        Me.pnlData.TabIndex = 4
        '
        'tjcboExpenseType
        '
        Me.tjcboExpenseType.AccessibleName = "EXPENSE_TYPE_ID"
        Me.tjcboExpenseType.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboExpenseType.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.tjcboExpenseType.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboExpenseType.ComboType = LanriTra.ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboExpenseType.ComboUsage = LanriTra.ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboExpenseType.DataBinding = Nothing
        Me.tjcboExpenseType.DelayValidation = False
        Me.tjcboExpenseType.DisplayAdditionalColums = False
        Me.tjcboExpenseType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboExpenseType.Location = New System.Drawing.Point(143, 80)
        Me.tjcboExpenseType.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboExpenseType.MaxLength = 0
        Me.tjcboExpenseType.Name = "tjcboExpenseType"
        Me.tjcboExpenseType.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboExpenseType.ReadOnly = False
        Me.tjcboExpenseType.Size = New System.Drawing.Size(324, 22)
        Me.tjcboExpenseType.TabIndex = 2
        Me.tjcboExpenseType.Tag = ""
        Me.tjcboExpenseType.TJLabelControl = Nothing
        Me.tjcboExpenseType.ValueIsHidden = True
        Me.tjcboExpenseType.ValueIsNumeric = True
        '
        'linData
        '
        Me.linData.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.linData.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.linData.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.linData.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.linData.FlatLineSize = 1
        Me.linData.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.linData.LineStyle = CType(4, TJUI1.ucTJContlsLine.TJLineStylesEnum)
        Me.linData.Location = New System.Drawing.Point(0, 117)
        Me.linData.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.linData.Name = "linData"
        Me.linData.Size = New System.Drawing.Size(484, 1)
        Me.linData.TabIndex = 1076
        Me.linData.TabStop = False
        '
        'tjcboItemType
        '
        Me.tjcboItemType.AccessibleName = "ITEM_TYPE"
        Me.tjcboItemType.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboItemType.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.tjcboItemType.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboItemType.ComboType = LanriTra.ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboItemType.ComboUsage = LanriTra.ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboItemType.DataBinding = Nothing
        Me.tjcboItemType.DelayValidation = False
        Me.tjcboItemType.DisplayAdditionalColums = False
        Me.tjcboItemType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboItemType.Location = New System.Drawing.Point(10, 80)
        Me.tjcboItemType.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboItemType.MaxLength = 0
        Me.tjcboItemType.Name = "tjcboItemType"
        Me.tjcboItemType.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboItemType.ReadOnly = False
        Me.tjcboItemType.Size = New System.Drawing.Size(100, 22)
        Me.tjcboItemType.TabIndex = 1
        Me.tjcboItemType.Tag = ""
        Me.tjcboItemType.TJLabelControl = Nothing
        Me.tjcboItemType.ValueIsHidden = True
        Me.tjcboItemType.ValueIsNumeric = True
        '
        'tjtxtDescription
        '
        Me.tjtxtDescription.AcceptsReturn = False
        Me.tjtxtDescription.AccessibleName = "ITEM_DESC"
        Me.tjtxtDescription.AllowPopup = False
        Me.tjtxtDescription.AllowSpaces = False
        Me.tjtxtDescription.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtDescription.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtDescription.DataBinding = ""
        Me.tjtxtDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtDescription.IsAlphaNum = False
        Me.tjtxtDescription.IsAlphaNumSpaces = False
        Me.tjtxtDescription.IsAssetNo = False
        Me.tjtxtDescription.IsPassword = False
        Me.tjtxtDescription.IsPhoneNo = False
        Me.tjtxtDescription.Location = New System.Drawing.Point(10, 30)
        Me.tjtxtDescription.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtDescription.MaximumSize = New System.Drawing.Size(9999, 22)
        Me.tjtxtDescription.MaxLength = 200
        Me.tjtxtDescription.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtDescription.Name = "tjtxtDescription"
        Me.tjtxtDescription.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtDescription.ReadOnly = False
        Me.tjtxtDescription.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtDescription.Size = New System.Drawing.Size(457, 22)
        Me.tjtxtDescription.TabIndex = 0
        Me.tjtxtDescription.Tag = ""
        Me.tjtxtDescription.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtDescription.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtDescription.TJLabelControl = Nothing
        Me.tjtxtDescription.ValueIsNumeric = False
        '
        'lblDescription
        '
        Me.lblDescription.AccessibleDescription = "fennofenItemDescription"
        Me.lblDescription.AutoSize = True
        Me.lblDescription.Location = New System.Drawing.Point(10, 10)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(187, 17)
        Me.lblDescription.TabIndex = 1051
        Me.lblDescription.Text = "Description (to appear on PO):"
        '
        'lblType
        '
        Me.lblType.AccessibleDescription = "fennofenType"
        Me.lblType.AutoSize = True
        Me.lblType.Location = New System.Drawing.Point(10, 60)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(38, 17)
        Me.lblType.TabIndex = 1060
        Me.lblType.Text = "Type:"
        '
        'lblExpenseType
        '
        Me.lblExpenseType.AccessibleDescription = "fennofenExpenseType"
        Me.lblExpenseType.AutoSize = True
        Me.lblExpenseType.Location = New System.Drawing.Point(140, 60)
        Me.lblExpenseType.Name = "lblExpenseType"
        Me.lblExpenseType.Size = New System.Drawing.Size(90, 17)
        Me.lblExpenseType.TabIndex = 1061
        Me.lblExpenseType.Text = "Expense Type:"
        '
        'linButtons
        '
        Me.linButtons.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.linButtons.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.linButtons.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.linButtons.Dock = System.Windows.Forms.DockStyle.Top
        Me.linButtons.FlatLineSize = 1
        Me.linButtons.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.linButtons.LineStyle = CType(4, TJUI1.ucTJContlsLine.TJLineStylesEnum)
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
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancel.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancel.Location = New System.Drawing.Point(390, 10)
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
        Me.btnSave.Location = New System.Drawing.Point(300, 10)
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
        Me.pnlButtons.Location = New System.Drawing.Point(0, 261)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(484, 45)
        Me.pnlButtons.TabIndex = 5
        '
        'pnlData2
        '
        Me.pnlData2.Controls.Add(Me.tjtxtAccount)
        Me.pnlData2.Controls.Add(Me.tjcboSupplier)
        Me.pnlData2.Controls.Add(Me.tjnumSupplierApprovedPrice)
        Me.pnlData2.Controls.Add(Me.tjcboSupplierApprovedCurrency)
        Me.pnlData2.Controls.Add(Me.tjtxtSupplierCode)
        Me.pnlData2.Controls.Add(Me.lblApSuppPrice)
        Me.pnlData2.Controls.Add(Me.lblSuppliersCodes)
        Me.pnlData2.Controls.Add(Me.lblApprovedSuppliers)
        Me.pnlData2.Controls.Add(Me.lblAccount)
        Me.pnlData2.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlData2.Location = New System.Drawing.Point(0, 118)
        Me.pnlData2.Name = "pnlData2"
        Me.pnlData2.Size = New System.Drawing.Size(484, 134)
        Me.pnlData2.TabIndex = 6
        '
        'tjtxtAccount
        '
        Me.tjtxtAccount.AcceptsReturn = False
        Me.tjtxtAccount.AccessibleName = ""
        Me.tjtxtAccount.AllowPopup = False
        Me.tjtxtAccount.AllowSpaces = False
        Me.tjtxtAccount.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtAccount.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtAccount.DataBinding = ""
        Me.tjtxtAccount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtAccount.IsAlphaNum = False
        Me.tjtxtAccount.IsAlphaNumSpaces = False
        Me.tjtxtAccount.IsAssetNo = False
        Me.tjtxtAccount.IsPassword = False
        Me.tjtxtAccount.IsPhoneNo = False
        Me.tjtxtAccount.Location = New System.Drawing.Point(330, 30)
        Me.tjtxtAccount.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtAccount.MaximumSize = New System.Drawing.Size(9999, 22)
        Me.tjtxtAccount.MaxLength = 20
        Me.tjtxtAccount.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtAccount.Name = "tjtxtAccount"
        Me.tjtxtAccount.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtAccount.ReadOnly = False
        Me.tjtxtAccount.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtAccount.Size = New System.Drawing.Size(90, 22)
        Me.tjtxtAccount.TabIndex = 1087
        Me.tjtxtAccount.TabStop = False
        Me.tjtxtAccount.Tag = ""
        Me.tjtxtAccount.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtAccount.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtAccount.TJLabelControl = Nothing
        Me.tjtxtAccount.ValueIsNumeric = False
        '
        'tjcboSupplier
        '
        Me.tjcboSupplier.AccessibleName = "Supplier_Id"
        Me.tjcboSupplier.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboSupplier.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.tjcboSupplier.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboSupplier.ComboType = LanriTra.ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboSupplier.ComboUsage = LanriTra.ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboSupplier.DataBinding = Nothing
        Me.tjcboSupplier.DelayValidation = False
        Me.tjcboSupplier.DisplayAdditionalColums = False
        Me.tjcboSupplier.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboSupplier.Location = New System.Drawing.Point(10, 30)
        Me.tjcboSupplier.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboSupplier.MaxLength = 0
        Me.tjcboSupplier.Name = "tjcboSupplier"
        Me.tjcboSupplier.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboSupplier.ReadOnly = False
        Me.tjcboSupplier.Size = New System.Drawing.Size(310, 22)
        Me.tjcboSupplier.TabIndex = 3
        Me.tjcboSupplier.Tag = ""
        Me.tjcboSupplier.TJLabelControl = Nothing
        Me.tjcboSupplier.ValueIsHidden = True
        Me.tjcboSupplier.ValueIsNumeric = True
        '
        'tjnumSupplierApprovedPrice
        '
        Me.tjnumSupplierApprovedPrice.AccessibleName = "APPROVED_PRICE"
        Me.tjnumSupplierApprovedPrice.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjnumSupplierApprovedPrice.CustomFormat = "#,###,##0.00"
        Me.tjnumSupplierApprovedPrice.DataBinding = CType(resources.GetObject("tjnumSupplierApprovedPrice.DataBinding"), Object)
        Me.tjnumSupplierApprovedPrice.DataLength = 0
        Me.tjnumSupplierApprovedPrice.DataType = GetType(Decimal)
        Me.tjnumSupplierApprovedPrice.DecimalPlaces = 0
        Me.tjnumSupplierApprovedPrice.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjnumSupplierApprovedPrice.Location = New System.Drawing.Point(230, 80)
        Me.tjnumSupplierApprovedPrice.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjnumSupplierApprovedPrice.Maximum = 0.0R
        Me.tjnumSupplierApprovedPrice.MaxLength = 32767
        Me.tjnumSupplierApprovedPrice.Minimum = 0.0R
        Me.tjnumSupplierApprovedPrice.Name = "tjnumSupplierApprovedPrice"
        Me.tjnumSupplierApprovedPrice.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjnumSupplierApprovedPrice.ReadOnly = False
        Me.tjnumSupplierApprovedPrice.Size = New System.Drawing.Size(90, 22)
        Me.tjnumSupplierApprovedPrice.TabIndex = 6
        Me.tjnumSupplierApprovedPrice.Value = CType(resources.GetObject("tjnumSupplierApprovedPrice.Value"), Object)
        '
        'tjcboSupplierApprovedCurrency
        '
        Me.tjcboSupplierApprovedCurrency.AccessibleName = "APPROVED_CURRENCY"
        Me.tjcboSupplierApprovedCurrency.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboSupplierApprovedCurrency.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.tjcboSupplierApprovedCurrency.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboSupplierApprovedCurrency.ComboType = LanriTra.ucTJCombo.ComboTypes.COMBO_CURRENCY
        Me.tjcboSupplierApprovedCurrency.ComboUsage = LanriTra.ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboSupplierApprovedCurrency.DataBinding = ""
        Me.tjcboSupplierApprovedCurrency.DelayValidation = False
        Me.tjcboSupplierApprovedCurrency.DisplayAdditionalColums = False
        Me.tjcboSupplierApprovedCurrency.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboSupplierApprovedCurrency.Location = New System.Drawing.Point(150, 80)
        Me.tjcboSupplierApprovedCurrency.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboSupplierApprovedCurrency.MaxLength = 0
        Me.tjcboSupplierApprovedCurrency.Name = "tjcboSupplierApprovedCurrency"
        Me.tjcboSupplierApprovedCurrency.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboSupplierApprovedCurrency.ReadOnly = False
        Me.tjcboSupplierApprovedCurrency.Size = New System.Drawing.Size(70, 22)
        Me.tjcboSupplierApprovedCurrency.TabIndex = 5
        Me.tjcboSupplierApprovedCurrency.Tag = ""
        Me.tjcboSupplierApprovedCurrency.TJLabelControl = Nothing
        Me.tjcboSupplierApprovedCurrency.ValueIsHidden = False
        Me.tjcboSupplierApprovedCurrency.ValueIsNumeric = False
        '
        'tjtxtSupplierCode
        '
        Me.tjtxtSupplierCode.AcceptsReturn = False
        Me.tjtxtSupplierCode.AccessibleName = "SUPPLIER_CODE"
        Me.tjtxtSupplierCode.AllowPopup = False
        Me.tjtxtSupplierCode.AllowSpaces = False
        Me.tjtxtSupplierCode.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtSupplierCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtSupplierCode.DataBinding = ""
        Me.tjtxtSupplierCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtSupplierCode.IsAlphaNum = False
        Me.tjtxtSupplierCode.IsAlphaNumSpaces = False
        Me.tjtxtSupplierCode.IsAssetNo = False
        Me.tjtxtSupplierCode.IsPassword = False
        Me.tjtxtSupplierCode.IsPhoneNo = False
        Me.tjtxtSupplierCode.Location = New System.Drawing.Point(10, 80)
        Me.tjtxtSupplierCode.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtSupplierCode.MaximumSize = New System.Drawing.Size(9999, 22)
        Me.tjtxtSupplierCode.MaxLength = 20
        Me.tjtxtSupplierCode.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtSupplierCode.Name = "tjtxtSupplierCode"
        Me.tjtxtSupplierCode.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtSupplierCode.ReadOnly = False
        Me.tjtxtSupplierCode.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtSupplierCode.Size = New System.Drawing.Size(126, 22)
        Me.tjtxtSupplierCode.TabIndex = 4
        Me.tjtxtSupplierCode.Tag = ""
        Me.tjtxtSupplierCode.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtSupplierCode.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtSupplierCode.TJLabelControl = Nothing
        Me.tjtxtSupplierCode.ValueIsNumeric = False
        '
        'lblApSuppPrice
        '
        Me.lblApSuppPrice.AccessibleDescription = "fennofenPriceApproved"
        Me.lblApSuppPrice.AutoSize = True
        Me.lblApSuppPrice.Location = New System.Drawing.Point(150, 60)
        Me.lblApSuppPrice.Name = "lblApSuppPrice"
        Me.lblApSuppPrice.Size = New System.Drawing.Size(101, 17)
        Me.lblApSuppPrice.TabIndex = 1086
        Me.lblApSuppPrice.Text = "Approved Price:"
        '
        'lblSuppliersCodes
        '
        Me.lblSuppliersCodes.AccessibleDescription = "fennofenSuppliersCode"
        Me.lblSuppliersCodes.AutoSize = True
        Me.lblSuppliersCodes.Location = New System.Drawing.Point(10, 60)
        Me.lblSuppliersCodes.Name = "lblSuppliersCodes"
        Me.lblSuppliersCodes.Size = New System.Drawing.Size(103, 17)
        Me.lblSuppliersCodes.TabIndex = 1085
        Me.lblSuppliersCodes.Text = "Supplier's Code:"
        '
        'lblApprovedSuppliers
        '
        Me.lblApprovedSuppliers.AccessibleDescription = "fennofenApprovedSuppliers"
        Me.lblApprovedSuppliers.AutoSize = True
        Me.lblApprovedSuppliers.Location = New System.Drawing.Point(10, 10)
        Me.lblApprovedSuppliers.Name = "lblApprovedSuppliers"
        Me.lblApprovedSuppliers.Size = New System.Drawing.Size(127, 17)
        Me.lblApprovedSuppliers.TabIndex = 1082
        Me.lblApprovedSuppliers.Text = "Approved Suppliers:"
        '
        'lblAccount
        '
        Me.lblAccount.AccessibleDescription = "fennofenAccount"
        Me.lblAccount.AutoSize = True
        Me.lblAccount.Location = New System.Drawing.Point(330, 10)
        Me.lblAccount.Name = "lblAccount"
        Me.lblAccount.Size = New System.Drawing.Size(57, 17)
        Me.lblAccount.TabIndex = 1088
        Me.lblAccount.Text = "Account:"
        '
        'frmFennofenItemDetails
        '
        Me.AcceptButton = Me.btnSave
        Me.AccessibleName = "Items"
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(484, 306)
        Me.Controls.Add(Me.pnlButtons)
        Me.Controls.Add(Me.pnlData2)
        Me.Controls.Add(Me.pnlData)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFennofenItemDetails"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Item"
        Me.pnlData.ResumeLayout(False)
        Me.pnlData.PerformLayout()
        Me.pnlButtons.ResumeLayout(False)
        Me.pnlData2.ResumeLayout(False)
        Me.pnlData2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlData As Panel
    Friend WithEvents tjtxtDescription As ucTJTextBox
    Friend WithEvents lblDescription As Label
    Friend WithEvents linButtons As TJUI1.ucTJContlsLine
    Public WithEvents btnCancel As Button
    Public WithEvents btnSave As Button
    Friend WithEvents pnlButtons As Panel
    Friend WithEvents tjcboItemType As ucTJCombo
    Friend WithEvents lblExpenseType As Label
    Friend WithEvents lblType As Label
    Friend WithEvents linData As TJUI1.ucTJContlsLine
    Friend WithEvents pnlData2 As Panel
    Friend WithEvents tjnumSupplierApprovedPrice As ucTJNumeric
    Friend WithEvents tjcboSupplierApprovedCurrency As ucTJCombo
    Friend WithEvents tjtxtSupplierCode As ucTJTextBox
    Friend WithEvents lblApSuppPrice As Label
    Friend WithEvents lblApprovedSuppliers As Label
    Friend WithEvents lblSuppliersCodes As Label
    Friend WithEvents tjcboExpenseType As ucTJCombo
    Friend WithEvents tjcboSupplier As ucTJCombo
    Friend WithEvents tjtxtAccount As ucTJTextBox
    Friend WithEvents lblAccount As Label
End Class
