<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucFennofenOrderSupplier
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucFennofenOrderSupplier))
        Me.pnlData = New System.Windows.Forms.Panel()
        Me.tjnoCurrencyConvRate = New LanriTra.ucTJNumeric()
        Me.tjtxtDocLanguage = New LanriTra.ucTJTextBox()
        Me.tjtxtCurrency = New LanriTra.ucTJTextBox()
        Me.tjtxtReference = New LanriTra.ucTJTextBox()
        Me.tjtxtContactFax = New LanriTra.ucTJTextBox()
        Me.tjtxtContactMobile = New LanriTra.ucTJTextBox()
        Me.tjtxtContactExt = New LanriTra.ucTJTextBox()
        Me.tjtxtContactPhone = New LanriTra.ucTJTextBox()
        Me.tjtxtContactEmail = New LanriTra.ucTJTextBox()
        Me.tjtxtContactName = New LanriTra.ucTJTextBox()
        Me.tjtxtSupplierAccount = New LanriTra.ucTJTextBox()
        Me.tjtxtSupplierName = New LanriTra.ucTJTextBox()
        Me.tjtxtAccountAddress = New LanriTra.ucTJTextBox()
        Me.lblSupplierName = New System.Windows.Forms.Label()
        Me.lblPOAddress = New System.Windows.Forms.Label()
        Me.lblContactName = New System.Windows.Forms.Label()
        Me.lblContactEmail = New System.Windows.Forms.Label()
        Me.lblReference = New System.Windows.Forms.Label()
        Me.lblContactTel = New System.Windows.Forms.Label()
        Me.lblCurrency = New System.Windows.Forms.Label()
        Me.lblDocLanguage = New System.Windows.Forms.Label()
        Me.lblContactExt = New System.Windows.Forms.Label()
        Me.lblContactMobile = New System.Windows.Forms.Label()
        Me.lblContactFax = New System.Windows.Forms.Label()
        Me.fennofenOrderHeader = New LanriTra.ucFennofenOrderHeader()
        Me.pnlData.SuspendLayout
        Me.SuspendLayout
        '
        'pnlData
        '
        Me.pnlData.Controls.Add(Me.tjnoCurrencyConvRate)
        Me.pnlData.Controls.Add(Me.tjtxtDocLanguage)
        Me.pnlData.Controls.Add(Me.tjtxtCurrency)
        Me.pnlData.Controls.Add(Me.tjtxtReference)
        Me.pnlData.Controls.Add(Me.tjtxtContactFax)
        Me.pnlData.Controls.Add(Me.tjtxtContactMobile)
        Me.pnlData.Controls.Add(Me.tjtxtContactExt)
        Me.pnlData.Controls.Add(Me.tjtxtContactPhone)
        Me.pnlData.Controls.Add(Me.tjtxtContactEmail)
        Me.pnlData.Controls.Add(Me.tjtxtContactName)
        Me.pnlData.Controls.Add(Me.tjtxtSupplierAccount)
        Me.pnlData.Controls.Add(Me.tjtxtSupplierName)
        Me.pnlData.Controls.Add(Me.tjtxtAccountAddress)
        Me.pnlData.Controls.Add(Me.lblSupplierName)
        Me.pnlData.Controls.Add(Me.lblPOAddress)
        Me.pnlData.Controls.Add(Me.lblContactName)
        Me.pnlData.Controls.Add(Me.lblContactEmail)
        Me.pnlData.Controls.Add(Me.lblReference)
        Me.pnlData.Controls.Add(Me.lblContactTel)
        Me.pnlData.Controls.Add(Me.lblCurrency)
        Me.pnlData.Controls.Add(Me.lblDocLanguage)
        Me.pnlData.Controls.Add(Me.lblContactExt)
        Me.pnlData.Controls.Add(Me.lblContactMobile)
        Me.pnlData.Controls.Add(Me.lblContactFax)
        Me.pnlData.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlData.Location = New System.Drawing.Point(0, 80)
        Me.pnlData.Name = "pnlData"
        Me.pnlData.Size = New System.Drawing.Size(1093, 370)
        Me.pnlData.TabIndex = 3
        '
        'tjnoCurrencyConvRate
        '
        Me.tjnoCurrencyConvRate.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjnoCurrencyConvRate.CustomFormat = "######0.00"
        Me.tjnoCurrencyConvRate.DataBinding = CType(resources.GetObject("tjnoCurrencyConvRate.DataBinding"),Object)
        Me.tjnoCurrencyConvRate.DataLength = 9
        Me.tjnoCurrencyConvRate.DataType = GetType(Decimal)
        Me.tjnoCurrencyConvRate.DecimalPlaces = 2
        Me.tjnoCurrencyConvRate.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjnoCurrencyConvRate.Location = New System.Drawing.Point(410, 340)
        Me.tjnoCurrencyConvRate.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjnoCurrencyConvRate.Maximum = 0R
        Me.tjnoCurrencyConvRate.MaxLength = 32767
        Me.tjnoCurrencyConvRate.Minimum = 0R
        Me.tjnoCurrencyConvRate.Name = "tjnoCurrencyConvRate"
        Me.tjnoCurrencyConvRate.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjnoCurrencyConvRate.ReadOnly = true
        Me.tjnoCurrencyConvRate.Size = New System.Drawing.Size(60, 22)
        Me.tjnoCurrencyConvRate.TabIndex = 1065
        Me.tjnoCurrencyConvRate.TabStop = false
        Me.tjnoCurrencyConvRate.Value = CType(resources.GetObject("tjnoCurrencyConvRate.Value"),Object)
        Me.tjnoCurrencyConvRate.Visible = false
        '
        'tjtxtDocLanguage
        '
        Me.tjtxtDocLanguage.AcceptsReturn = false
        Me.tjtxtDocLanguage.AllowPopup = false
        Me.tjtxtDocLanguage.AllowSpaces = false
        Me.tjtxtDocLanguage.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtDocLanguage.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtDocLanguage.DataBinding = ""
        Me.tjtxtDocLanguage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.tjtxtDocLanguage.IsAlphaNum = false
        Me.tjtxtDocLanguage.IsAlphaNumSpaces = false
        Me.tjtxtDocLanguage.IsAssetNo = false
        Me.tjtxtDocLanguage.IsPassword = false
        Me.tjtxtDocLanguage.IsPhoneNo = false
        Me.tjtxtDocLanguage.Location = New System.Drawing.Point(510, 340)
        Me.tjtxtDocLanguage.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtDocLanguage.MaximumSize = New System.Drawing.Size(9999, 22)
        Me.tjtxtDocLanguage.MaxLength = 100
        Me.tjtxtDocLanguage.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtDocLanguage.Name = "tjtxtDocLanguage"
        Me.tjtxtDocLanguage.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtDocLanguage.ReadOnly = true
        Me.tjtxtDocLanguage.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtDocLanguage.Size = New System.Drawing.Size(140, 22)
        Me.tjtxtDocLanguage.TabIndex = 17
        Me.tjtxtDocLanguage.TabStop = false
        Me.tjtxtDocLanguage.Tag = ""
        Me.tjtxtDocLanguage.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtDocLanguage.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtDocLanguage.TJLabelControl = Nothing
        Me.tjtxtDocLanguage.ValueIsNumeric = false
        '
        'tjtxtCurrency
        '
        Me.tjtxtCurrency.AcceptsReturn = false
        Me.tjtxtCurrency.AccessibleName = "Currency_Code"
        Me.tjtxtCurrency.AllowPopup = false
        Me.tjtxtCurrency.AllowSpaces = false
        Me.tjtxtCurrency.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtCurrency.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtCurrency.DataBinding = ""
        Me.tjtxtCurrency.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.tjtxtCurrency.IsAlphaNum = false
        Me.tjtxtCurrency.IsAlphaNumSpaces = false
        Me.tjtxtCurrency.IsAssetNo = false
        Me.tjtxtCurrency.IsPassword = false
        Me.tjtxtCurrency.IsPhoneNo = false
        Me.tjtxtCurrency.Location = New System.Drawing.Point(340, 340)
        Me.tjtxtCurrency.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtCurrency.MaximumSize = New System.Drawing.Size(9999, 22)
        Me.tjtxtCurrency.MaxLength = 100
        Me.tjtxtCurrency.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtCurrency.Name = "tjtxtCurrency"
        Me.tjtxtCurrency.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtCurrency.ReadOnly = true
        Me.tjtxtCurrency.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtCurrency.Size = New System.Drawing.Size(60, 22)
        Me.tjtxtCurrency.TabIndex = 16
        Me.tjtxtCurrency.TabStop = false
        Me.tjtxtCurrency.Tag = ""
        Me.tjtxtCurrency.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtCurrency.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtCurrency.TJLabelControl = Nothing
        Me.tjtxtCurrency.ValueIsNumeric = false
        '
        'tjtxtReference
        '
        Me.tjtxtReference.AcceptsReturn = false
        Me.tjtxtReference.AccessibleName = "Supplier_Ref"
        Me.tjtxtReference.AllowPopup = false
        Me.tjtxtReference.AllowSpaces = false
        Me.tjtxtReference.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtReference.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtReference.DataBinding = ""
        Me.tjtxtReference.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.tjtxtReference.IsAlphaNum = false
        Me.tjtxtReference.IsAlphaNumSpaces = false
        Me.tjtxtReference.IsAssetNo = false
        Me.tjtxtReference.IsPassword = false
        Me.tjtxtReference.IsPhoneNo = false
        Me.tjtxtReference.Location = New System.Drawing.Point(10, 340)
        Me.tjtxtReference.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtReference.MaximumSize = New System.Drawing.Size(9999, 22)
        Me.tjtxtReference.MaxLength = 100
        Me.tjtxtReference.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtReference.Name = "tjtxtReference"
        Me.tjtxtReference.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtReference.ReadOnly = true
        Me.tjtxtReference.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtReference.Size = New System.Drawing.Size(150, 22)
        Me.tjtxtReference.TabIndex = 15
        Me.tjtxtReference.TabStop = false
        Me.tjtxtReference.Tag = ""
        Me.tjtxtReference.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtReference.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtReference.TJLabelControl = Nothing
        Me.tjtxtReference.ValueIsNumeric = false
        '
        'tjtxtContactFax
        '
        Me.tjtxtContactFax.AcceptsReturn = false
        Me.tjtxtContactFax.AccessibleName = "Contact_Fax"
        Me.tjtxtContactFax.AllowPopup = false
        Me.tjtxtContactFax.AllowSpaces = false
        Me.tjtxtContactFax.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtContactFax.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtContactFax.DataBinding = ""
        Me.tjtxtContactFax.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.tjtxtContactFax.IsAlphaNum = false
        Me.tjtxtContactFax.IsAlphaNumSpaces = false
        Me.tjtxtContactFax.IsAssetNo = false
        Me.tjtxtContactFax.IsPassword = false
        Me.tjtxtContactFax.IsPhoneNo = false
        Me.tjtxtContactFax.Location = New System.Drawing.Point(510, 290)
        Me.tjtxtContactFax.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtContactFax.MaximumSize = New System.Drawing.Size(9999, 22)
        Me.tjtxtContactFax.MaxLength = 100
        Me.tjtxtContactFax.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtContactFax.Name = "tjtxtContactFax"
        Me.tjtxtContactFax.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtContactFax.ReadOnly = true
        Me.tjtxtContactFax.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtContactFax.Size = New System.Drawing.Size(130, 22)
        Me.tjtxtContactFax.TabIndex = 14
        Me.tjtxtContactFax.TabStop = false
        Me.tjtxtContactFax.Tag = ""
        Me.tjtxtContactFax.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtContactFax.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtContactFax.TJLabelControl = Nothing
        Me.tjtxtContactFax.ValueIsNumeric = false
        '
        'tjtxtContactMobile
        '
        Me.tjtxtContactMobile.AcceptsReturn = false
        Me.tjtxtContactMobile.AccessibleName = "Contact_Mobile"
        Me.tjtxtContactMobile.AllowPopup = false
        Me.tjtxtContactMobile.AllowSpaces = false
        Me.tjtxtContactMobile.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtContactMobile.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtContactMobile.DataBinding = ""
        Me.tjtxtContactMobile.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.tjtxtContactMobile.IsAlphaNum = false
        Me.tjtxtContactMobile.IsAlphaNumSpaces = false
        Me.tjtxtContactMobile.IsAssetNo = false
        Me.tjtxtContactMobile.IsPassword = false
        Me.tjtxtContactMobile.IsPhoneNo = false
        Me.tjtxtContactMobile.Location = New System.Drawing.Point(340, 290)
        Me.tjtxtContactMobile.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtContactMobile.MaximumSize = New System.Drawing.Size(9999, 22)
        Me.tjtxtContactMobile.MaxLength = 100
        Me.tjtxtContactMobile.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtContactMobile.Name = "tjtxtContactMobile"
        Me.tjtxtContactMobile.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtContactMobile.ReadOnly = true
        Me.tjtxtContactMobile.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtContactMobile.Size = New System.Drawing.Size(130, 22)
        Me.tjtxtContactMobile.TabIndex = 13
        Me.tjtxtContactMobile.TabStop = false
        Me.tjtxtContactMobile.Tag = ""
        Me.tjtxtContactMobile.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtContactMobile.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtContactMobile.TJLabelControl = Nothing
        Me.tjtxtContactMobile.ValueIsNumeric = false
        '
        'tjtxtContactExt
        '
        Me.tjtxtContactExt.AcceptsReturn = false
        Me.tjtxtContactExt.AccessibleName = "Contact_Ext"
        Me.tjtxtContactExt.AllowPopup = false
        Me.tjtxtContactExt.AllowSpaces = false
        Me.tjtxtContactExt.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtContactExt.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtContactExt.DataBinding = ""
        Me.tjtxtContactExt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.tjtxtContactExt.IsAlphaNum = false
        Me.tjtxtContactExt.IsAlphaNumSpaces = false
        Me.tjtxtContactExt.IsAssetNo = false
        Me.tjtxtContactExt.IsPassword = false
        Me.tjtxtContactExt.IsPhoneNo = false
        Me.tjtxtContactExt.Location = New System.Drawing.Point(160, 290)
        Me.tjtxtContactExt.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtContactExt.MaximumSize = New System.Drawing.Size(9999, 22)
        Me.tjtxtContactExt.MaxLength = 100
        Me.tjtxtContactExt.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtContactExt.Name = "tjtxtContactExt"
        Me.tjtxtContactExt.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtContactExt.ReadOnly = true
        Me.tjtxtContactExt.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtContactExt.Size = New System.Drawing.Size(90, 22)
        Me.tjtxtContactExt.TabIndex = 12
        Me.tjtxtContactExt.TabStop = false
        Me.tjtxtContactExt.Tag = ""
        Me.tjtxtContactExt.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtContactExt.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtContactExt.TJLabelControl = Nothing
        Me.tjtxtContactExt.ValueIsNumeric = false
        '
        'tjtxtContactPhone
        '
        Me.tjtxtContactPhone.AcceptsReturn = false
        Me.tjtxtContactPhone.AccessibleName = "Contact_Tel"
        Me.tjtxtContactPhone.AllowPopup = false
        Me.tjtxtContactPhone.AllowSpaces = false
        Me.tjtxtContactPhone.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtContactPhone.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtContactPhone.DataBinding = ""
        Me.tjtxtContactPhone.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.tjtxtContactPhone.IsAlphaNum = false
        Me.tjtxtContactPhone.IsAlphaNumSpaces = false
        Me.tjtxtContactPhone.IsAssetNo = false
        Me.tjtxtContactPhone.IsPassword = false
        Me.tjtxtContactPhone.IsPhoneNo = false
        Me.tjtxtContactPhone.Location = New System.Drawing.Point(10, 290)
        Me.tjtxtContactPhone.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtContactPhone.MaximumSize = New System.Drawing.Size(9999, 22)
        Me.tjtxtContactPhone.MaxLength = 100
        Me.tjtxtContactPhone.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtContactPhone.Name = "tjtxtContactPhone"
        Me.tjtxtContactPhone.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtContactPhone.ReadOnly = true
        Me.tjtxtContactPhone.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtContactPhone.Size = New System.Drawing.Size(130, 22)
        Me.tjtxtContactPhone.TabIndex = 11
        Me.tjtxtContactPhone.TabStop = false
        Me.tjtxtContactPhone.Tag = ""
        Me.tjtxtContactPhone.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtContactPhone.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtContactPhone.TJLabelControl = Nothing
        Me.tjtxtContactPhone.ValueIsNumeric = false
        '
        'tjtxtContactEmail
        '
        Me.tjtxtContactEmail.AcceptsReturn = false
        Me.tjtxtContactEmail.AccessibleName = "Contact_Email"
        Me.tjtxtContactEmail.AllowPopup = false
        Me.tjtxtContactEmail.AllowSpaces = false
        Me.tjtxtContactEmail.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtContactEmail.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtContactEmail.DataBinding = ""
        Me.tjtxtContactEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.tjtxtContactEmail.IsAlphaNum = false
        Me.tjtxtContactEmail.IsAlphaNumSpaces = false
        Me.tjtxtContactEmail.IsAssetNo = false
        Me.tjtxtContactEmail.IsPassword = false
        Me.tjtxtContactEmail.IsPhoneNo = false
        Me.tjtxtContactEmail.Location = New System.Drawing.Point(340, 240)
        Me.tjtxtContactEmail.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtContactEmail.MaximumSize = New System.Drawing.Size(9999, 22)
        Me.tjtxtContactEmail.MaxLength = 100
        Me.tjtxtContactEmail.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtContactEmail.Name = "tjtxtContactEmail"
        Me.tjtxtContactEmail.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtContactEmail.ReadOnly = true
        Me.tjtxtContactEmail.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtContactEmail.Size = New System.Drawing.Size(300, 22)
        Me.tjtxtContactEmail.TabIndex = 10
        Me.tjtxtContactEmail.TabStop = false
        Me.tjtxtContactEmail.Tag = ""
        Me.tjtxtContactEmail.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtContactEmail.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtContactEmail.TJLabelControl = Nothing
        Me.tjtxtContactEmail.ValueIsNumeric = false
        '
        'tjtxtContactName
        '
        Me.tjtxtContactName.AcceptsReturn = false
        Me.tjtxtContactName.AccessibleName = "Contact_Name"
        Me.tjtxtContactName.AllowPopup = false
        Me.tjtxtContactName.AllowSpaces = false
        Me.tjtxtContactName.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtContactName.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtContactName.DataBinding = ""
        Me.tjtxtContactName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.tjtxtContactName.IsAlphaNum = false
        Me.tjtxtContactName.IsAlphaNumSpaces = false
        Me.tjtxtContactName.IsAssetNo = false
        Me.tjtxtContactName.IsPassword = false
        Me.tjtxtContactName.IsPhoneNo = false
        Me.tjtxtContactName.Location = New System.Drawing.Point(10, 240)
        Me.tjtxtContactName.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtContactName.MaximumSize = New System.Drawing.Size(9999, 22)
        Me.tjtxtContactName.MaxLength = 100
        Me.tjtxtContactName.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtContactName.Name = "tjtxtContactName"
        Me.tjtxtContactName.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtContactName.ReadOnly = true
        Me.tjtxtContactName.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtContactName.Size = New System.Drawing.Size(300, 22)
        Me.tjtxtContactName.TabIndex = 9
        Me.tjtxtContactName.TabStop = false
        Me.tjtxtContactName.Tag = ""
        Me.tjtxtContactName.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtContactName.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtContactName.TJLabelControl = Nothing
        Me.tjtxtContactName.ValueIsNumeric = false
        '
        'tjtxtSupplierAccount
        '
        Me.tjtxtSupplierAccount.AcceptsReturn = false
        Me.tjtxtSupplierAccount.AllowPopup = false
        Me.tjtxtSupplierAccount.AllowSpaces = false
        Me.tjtxtSupplierAccount.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtSupplierAccount.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtSupplierAccount.DataBinding = ""
        Me.tjtxtSupplierAccount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.tjtxtSupplierAccount.IsAlphaNum = false
        Me.tjtxtSupplierAccount.IsAlphaNumSpaces = false
        Me.tjtxtSupplierAccount.IsAssetNo = false
        Me.tjtxtSupplierAccount.IsPassword = false
        Me.tjtxtSupplierAccount.IsPhoneNo = false
        Me.tjtxtSupplierAccount.Location = New System.Drawing.Point(340, 30)
        Me.tjtxtSupplierAccount.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtSupplierAccount.MaximumSize = New System.Drawing.Size(9999, 22)
        Me.tjtxtSupplierAccount.MaxLength = 100
        Me.tjtxtSupplierAccount.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtSupplierAccount.Name = "tjtxtSupplierAccount"
        Me.tjtxtSupplierAccount.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtSupplierAccount.ReadOnly = true
        Me.tjtxtSupplierAccount.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtSupplierAccount.Size = New System.Drawing.Size(70, 22)
        Me.tjtxtSupplierAccount.TabIndex = 8
        Me.tjtxtSupplierAccount.TabStop = false
        Me.tjtxtSupplierAccount.Tag = ""
        Me.tjtxtSupplierAccount.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtSupplierAccount.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtSupplierAccount.TJLabelControl = Nothing
        Me.tjtxtSupplierAccount.ValueIsNumeric = false
        '
        'tjtxtSupplierName
        '
        Me.tjtxtSupplierName.AcceptsReturn = false
        Me.tjtxtSupplierName.AccessibleName = "Supplier_Name"
        Me.tjtxtSupplierName.AllowPopup = false
        Me.tjtxtSupplierName.AllowSpaces = false
        Me.tjtxtSupplierName.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtSupplierName.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtSupplierName.DataBinding = ""
        Me.tjtxtSupplierName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.tjtxtSupplierName.IsAlphaNum = false
        Me.tjtxtSupplierName.IsAlphaNumSpaces = false
        Me.tjtxtSupplierName.IsAssetNo = false
        Me.tjtxtSupplierName.IsPassword = false
        Me.tjtxtSupplierName.IsPhoneNo = false
        Me.tjtxtSupplierName.Location = New System.Drawing.Point(10, 30)
        Me.tjtxtSupplierName.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtSupplierName.MaximumSize = New System.Drawing.Size(9999, 22)
        Me.tjtxtSupplierName.MaxLength = 100
        Me.tjtxtSupplierName.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtSupplierName.Name = "tjtxtSupplierName"
        Me.tjtxtSupplierName.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtSupplierName.ReadOnly = true
        Me.tjtxtSupplierName.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtSupplierName.Size = New System.Drawing.Size(300, 22)
        Me.tjtxtSupplierName.TabIndex = 6
        Me.tjtxtSupplierName.TabStop = false
        Me.tjtxtSupplierName.Tag = ""
        Me.tjtxtSupplierName.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtSupplierName.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtSupplierName.TJLabelControl = Nothing
        Me.tjtxtSupplierName.ValueIsNumeric = false
        '
        'tjtxtAccountAddress
        '
        Me.tjtxtAccountAddress.AcceptsReturn = false
        Me.tjtxtAccountAddress.AccessibleName = "Supplier_Address"
        Me.tjtxtAccountAddress.AllowPopup = false
        Me.tjtxtAccountAddress.AllowSpaces = false
        Me.tjtxtAccountAddress.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtAccountAddress.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtAccountAddress.DataBinding = ""
        Me.tjtxtAccountAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.tjtxtAccountAddress.IsAlphaNum = false
        Me.tjtxtAccountAddress.IsAlphaNumSpaces = false
        Me.tjtxtAccountAddress.IsAssetNo = false
        Me.tjtxtAccountAddress.IsPassword = false
        Me.tjtxtAccountAddress.IsPhoneNo = false
        Me.tjtxtAccountAddress.Location = New System.Drawing.Point(10, 80)
        Me.tjtxtAccountAddress.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtAccountAddress.MaxLength = 500
        Me.tjtxtAccountAddress.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtAccountAddress.Name = "tjtxtAccountAddress"
        Me.tjtxtAccountAddress.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtAccountAddress.ReadOnly = true
        Me.tjtxtAccountAddress.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtAccountAddress.Size = New System.Drawing.Size(300, 130)
        Me.tjtxtAccountAddress.TabIndex = 7
        Me.tjtxtAccountAddress.TabStop = false
        Me.tjtxtAccountAddress.Tag = ""
        Me.tjtxtAccountAddress.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_MULTILINE
        Me.tjtxtAccountAddress.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtAccountAddress.TJLabelControl = Nothing
        Me.tjtxtAccountAddress.ValueIsNumeric = false
        '
        'lblSupplierName
        '
        Me.lblSupplierName.AccessibleDescription = "fennofenSupplier"
        Me.lblSupplierName.AutoSize = true
        Me.lblSupplierName.Location = New System.Drawing.Point(10, 10)
        Me.lblSupplierName.Name = "lblSupplierName"
        Me.lblSupplierName.Size = New System.Drawing.Size(59, 17)
        Me.lblSupplierName.TabIndex = 1054
        Me.lblSupplierName.Text = "Supplier:"
        '
        'lblPOAddress
        '
        Me.lblPOAddress.AccessibleDescription = "fennofenPOAddress"
        Me.lblPOAddress.AutoSize = true
        Me.lblPOAddress.Location = New System.Drawing.Point(10, 60)
        Me.lblPOAddress.Name = "lblPOAddress"
        Me.lblPOAddress.Size = New System.Drawing.Size(80, 17)
        Me.lblPOAddress.TabIndex = 1055
        Me.lblPOAddress.Text = "PO Address:"
        '
        'lblContactName
        '
        Me.lblContactName.AccessibleDescription = "fennofenForAttention"
        Me.lblContactName.AutoSize = true
        Me.lblContactName.Location = New System.Drawing.Point(10, 220)
        Me.lblContactName.Name = "lblContactName"
        Me.lblContactName.Size = New System.Drawing.Size(123, 17)
        Me.lblContactName.TabIndex = 1056
        Me.lblContactName.Text = "For the attention of:"
        '
        'lblContactEmail
        '
        Me.lblContactEmail.AccessibleDescription = "fennofenEmail"
        Me.lblContactEmail.AutoSize = true
        Me.lblContactEmail.Location = New System.Drawing.Point(340, 220)
        Me.lblContactEmail.Name = "lblContactEmail"
        Me.lblContactEmail.Size = New System.Drawing.Size(42, 17)
        Me.lblContactEmail.TabIndex = 1057
        Me.lblContactEmail.Text = "Email:"
        '
        'lblReference
        '
        Me.lblReference.AccessibleDescription = "fennofenSupplierReference"
        Me.lblReference.AutoSize = true
        Me.lblReference.Location = New System.Drawing.Point(10, 320)
        Me.lblReference.Name = "lblReference"
        Me.lblReference.Size = New System.Drawing.Size(121, 17)
        Me.lblReference.TabIndex = 1059
        Me.lblReference.Text = "Supplier Reference:"
        '
        'lblContactTel
        '
        Me.lblContactTel.AccessibleDescription = "fennofenTelephone"
        Me.lblContactTel.AutoSize = true
        Me.lblContactTel.Location = New System.Drawing.Point(10, 270)
        Me.lblContactTel.Name = "lblContactTel"
        Me.lblContactTel.Size = New System.Drawing.Size(71, 17)
        Me.lblContactTel.TabIndex = 1058
        Me.lblContactTel.Text = "Telephone:"
        '
        'lblCurrency
        '
        Me.lblCurrency.AccessibleDescription = "fennofenCurrency"
        Me.lblCurrency.AutoSize = true
        Me.lblCurrency.Location = New System.Drawing.Point(340, 320)
        Me.lblCurrency.Name = "lblCurrency"
        Me.lblCurrency.Size = New System.Drawing.Size(62, 17)
        Me.lblCurrency.TabIndex = 1060
        Me.lblCurrency.Text = "Currency:"
        '
        'lblDocLanguage
        '
        Me.lblDocLanguage.AccessibleDescription = "fennofenDocLanguage"
        Me.lblDocLanguage.AutoSize = true
        Me.lblDocLanguage.Location = New System.Drawing.Point(510, 320)
        Me.lblDocLanguage.Name = "lblDocLanguage"
        Me.lblDocLanguage.Size = New System.Drawing.Size(131, 17)
        Me.lblDocLanguage.TabIndex = 1061
        Me.lblDocLanguage.Text = "Document Language:"
        '
        'lblContactExt
        '
        Me.lblContactExt.AccessibleDescription = "fennofenExtension"
        Me.lblContactExt.AutoSize = true
        Me.lblContactExt.Location = New System.Drawing.Point(160, 270)
        Me.lblContactExt.Name = "lblContactExt"
        Me.lblContactExt.Size = New System.Drawing.Size(66, 17)
        Me.lblContactExt.TabIndex = 1062
        Me.lblContactExt.Text = "Extension:"
        '
        'lblContactMobile
        '
        Me.lblContactMobile.AccessibleDescription = "fennofenMobile"
        Me.lblContactMobile.AutoSize = true
        Me.lblContactMobile.Location = New System.Drawing.Point(340, 270)
        Me.lblContactMobile.Name = "lblContactMobile"
        Me.lblContactMobile.Size = New System.Drawing.Size(52, 17)
        Me.lblContactMobile.TabIndex = 1063
        Me.lblContactMobile.Text = "Mobile:"
        '
        'lblContactFax
        '
        Me.lblContactFax.AccessibleDescription = "fennofenFax"
        Me.lblContactFax.AutoSize = true
        Me.lblContactFax.Location = New System.Drawing.Point(510, 270)
        Me.lblContactFax.Name = "lblContactFax"
        Me.lblContactFax.Size = New System.Drawing.Size(30, 17)
        Me.lblContactFax.TabIndex = 1064
        Me.lblContactFax.Text = "Fax:"
        '
        'fennofenOrderHeader
        '
        Me.fennofenOrderHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.fennofenOrderHeader.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.fennofenOrderHeader.Location = New System.Drawing.Point(0, 0)
        Me.fennofenOrderHeader.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.fennofenOrderHeader.Name = "fennofenOrderHeader"
        Me.fennofenOrderHeader.Size = New System.Drawing.Size(1093, 80)
        Me.fennofenOrderHeader.TabIndex = 4
        '
        'ucFennofenOrderSupplier
        '
        Me.AccessibleDescription = "Order Supplier"
        Me.AccessibleName = ""
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7!, 17!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlData)
        Me.Controls.Add(Me.fennofenOrderHeader)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "ucFennofenOrderSupplier"
        Me.Size = New System.Drawing.Size(1093, 456)
        Me.pnlData.ResumeLayout(false)
        Me.pnlData.PerformLayout
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents pnlData As System.Windows.Forms.Panel
    Friend WithEvents tjtxtSupplierName As ucTJTextBox
    Friend WithEvents tjtxtAccountAddress As ucTJTextBox
    Friend WithEvents tjtxtSupplierAccount As ucTJTextBox
    Friend WithEvents tjtxtDocLanguage As ucTJTextBox
    Friend WithEvents tjtxtCurrency As ucTJTextBox
    Friend WithEvents tjtxtReference As ucTJTextBox
    Friend WithEvents tjtxtContactFax As ucTJTextBox
    Friend WithEvents tjtxtContactMobile As ucTJTextBox
    Friend WithEvents tjtxtContactExt As ucTJTextBox
    Friend WithEvents tjtxtContactPhone As ucTJTextBox
    Friend WithEvents tjtxtContactEmail As ucTJTextBox
    Friend WithEvents tjtxtContactName As ucTJTextBox
    Friend WithEvents lblSupplierName As System.Windows.Forms.Label
    Friend WithEvents lblPOAddress As System.Windows.Forms.Label
    Friend WithEvents lblContactName As System.Windows.Forms.Label
    Friend WithEvents lblContactEmail As System.Windows.Forms.Label
    Friend WithEvents lblReference As System.Windows.Forms.Label
    Friend WithEvents lblContactTel As System.Windows.Forms.Label
    Friend WithEvents lblCurrency As System.Windows.Forms.Label
    Friend WithEvents lblDocLanguage As System.Windows.Forms.Label
    Friend WithEvents lblContactExt As System.Windows.Forms.Label
    Friend WithEvents lblContactMobile As System.Windows.Forms.Label
    Friend WithEvents lblContactFax As System.Windows.Forms.Label
    Friend WithEvents tjnoCurrencyConvRate As ucTJNumeric
    Friend WithEvents fennofenOrderHeader As ucFennofenOrderHeader

End Class
