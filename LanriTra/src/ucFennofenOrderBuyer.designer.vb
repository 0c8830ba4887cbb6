<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucFennofenOrderBuyer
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucFennofenOrderBuyer))
        Me.pnlData = New System.Windows.Forms.Panel()
        Me.tjtxtInternalRef_2 = New LanriTra.ucTJTextBox()
        Me.tjtxtInternalRef_1 = New LanriTra.ucTJTextBox()
        Me.lblInternalRef_2 = New System.Windows.Forms.Label()
        Me.lblInternalRef_1 = New System.Windows.Forms.Label()
        Me.tjtxtSupplierName = New LanriTra.ucTJTextBox()
        Me.lblOurBuyer = New System.Windows.Forms.Label()
        Me.tjtxtContactFax = New LanriTra.ucTJTextBox()
        Me.tjtxtContactMobile = New LanriTra.ucTJTextBox()
        Me.tjtxtContactExt = New LanriTra.ucTJTextBox()
        Me.tjtxtContactPhone = New LanriTra.ucTJTextBox()
        Me.tjtxtContactEmail = New LanriTra.ucTJTextBox()
        Me.lblContactEmail = New System.Windows.Forms.Label()
        Me.lblContactTel = New System.Windows.Forms.Label()
        Me.lblContactExt = New System.Windows.Forms.Label()
        Me.lblContactMobile = New System.Windows.Forms.Label()
        Me.lblContactFax = New System.Windows.Forms.Label()
        Me.tjdatRequiredDate = New LanriTra.ucTJDate()
        Me.tjtxtSpecialInstPO = New LanriTra.ucTJTextBox()
        Me.tjtxtSpecialInstLocal = New LanriTra.ucTJTextBox()
        Me.tjtxtSpecialInstCompany = New LanriTra.ucTJTextBox()
        Me.tjtxtInvoiceAddress = New LanriTra.ucTJTextBox()
        Me.tjtxtLocationName = New LanriTra.ucTJTextBox()
        Me.tjtxtDeliveryAddress = New LanriTra.ucTJTextBox()
        Me.lblLocationName = New System.Windows.Forms.Label()
        Me.lblDeliverTo = New System.Windows.Forms.Label()
        Me.lblInvoiceTo = New System.Windows.Forms.Label()
        Me.lblCompany = New System.Windows.Forms.Label()
        Me.lblLocal = New System.Windows.Forms.Label()
        Me.lblRequiredDate = New System.Windows.Forms.Label()
        Me.lblAdditionalInstructions = New System.Windows.Forms.Label()
        Me.lblSpecialInstructions = New System.Windows.Forms.Label()
        Me.fennofenOrderHeader = New LanriTra.ucFennofenOrderHeader()
        Me.pnlData.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlData
        '
        Me.pnlData.Controls.Add(Me.tjtxtInternalRef_2)
        Me.pnlData.Controls.Add(Me.tjtxtInternalRef_1)
        Me.pnlData.Controls.Add(Me.lblInternalRef_2)
        Me.pnlData.Controls.Add(Me.lblInternalRef_1)
        Me.pnlData.Controls.Add(Me.tjtxtSupplierName)
        Me.pnlData.Controls.Add(Me.lblOurBuyer)
        Me.pnlData.Controls.Add(Me.tjtxtContactFax)
        Me.pnlData.Controls.Add(Me.tjtxtContactMobile)
        Me.pnlData.Controls.Add(Me.tjtxtContactExt)
        Me.pnlData.Controls.Add(Me.tjtxtContactPhone)
        Me.pnlData.Controls.Add(Me.tjtxtContactEmail)
        Me.pnlData.Controls.Add(Me.lblContactEmail)
        Me.pnlData.Controls.Add(Me.lblContactTel)
        Me.pnlData.Controls.Add(Me.lblContactExt)
        Me.pnlData.Controls.Add(Me.lblContactMobile)
        Me.pnlData.Controls.Add(Me.lblContactFax)
        Me.pnlData.Controls.Add(Me.tjdatRequiredDate)
        Me.pnlData.Controls.Add(Me.tjtxtSpecialInstPO)
        Me.pnlData.Controls.Add(Me.tjtxtSpecialInstLocal)
        Me.pnlData.Controls.Add(Me.tjtxtSpecialInstCompany)
        Me.pnlData.Controls.Add(Me.tjtxtInvoiceAddress)
        Me.pnlData.Controls.Add(Me.tjtxtLocationName)
        Me.pnlData.Controls.Add(Me.tjtxtDeliveryAddress)
        Me.pnlData.Controls.Add(Me.lblLocationName)
        Me.pnlData.Controls.Add(Me.lblDeliverTo)
        Me.pnlData.Controls.Add(Me.lblInvoiceTo)
        Me.pnlData.Controls.Add(Me.lblCompany)
        Me.pnlData.Controls.Add(Me.lblLocal)
        Me.pnlData.Controls.Add(Me.lblRequiredDate)
        Me.pnlData.Controls.Add(Me.lblAdditionalInstructions)
        Me.pnlData.Controls.Add(Me.lblSpecialInstructions)
        Me.pnlData.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlData.Location = New System.Drawing.Point(0, 80)
        Me.pnlData.Name = "pnlData"
        Me.pnlData.Size = New System.Drawing.Size(1181, 402)
        Me.pnlData.TabIndex = 3
        '
        'tjtxtInternalRef_2
        '
        Me.tjtxtInternalRef_2.AcceptsReturn = False
        Me.tjtxtInternalRef_2.AccessibleName = "Internal_Ref_2"
        Me.tjtxtInternalRef_2.AllowPopup = False
        Me.tjtxtInternalRef_2.AllowSpaces = False
        Me.tjtxtInternalRef_2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtInternalRef_2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtInternalRef_2.DataBinding = ""
        Me.tjtxtInternalRef_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtInternalRef_2.IsAlphaNum = False
        Me.tjtxtInternalRef_2.IsAlphaNumSpaces = False
        Me.tjtxtInternalRef_2.IsAssetNo = False
        Me.tjtxtInternalRef_2.IsPassword = False
        Me.tjtxtInternalRef_2.IsPhoneNo = False
        Me.tjtxtInternalRef_2.Location = New System.Drawing.Point(430, 270)
        Me.tjtxtInternalRef_2.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtInternalRef_2.MaximumSize = New System.Drawing.Size(9999, 22)
        Me.tjtxtInternalRef_2.MaxLength = 100
        Me.tjtxtInternalRef_2.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtInternalRef_2.Name = "tjtxtInternalRef_2"
        Me.tjtxtInternalRef_2.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtInternalRef_2.ReadOnly = True
        Me.tjtxtInternalRef_2.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtInternalRef_2.Size = New System.Drawing.Size(180, 22)
        Me.tjtxtInternalRef_2.TabIndex = 1081
        Me.tjtxtInternalRef_2.TabStop = False
        Me.tjtxtInternalRef_2.Tag = ""
        Me.tjtxtInternalRef_2.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtInternalRef_2.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtInternalRef_2.TJLabelControl = Nothing
        Me.tjtxtInternalRef_2.ValueIsNumeric = False
        '
        'tjtxtInternalRef_1
        '
        Me.tjtxtInternalRef_1.AcceptsReturn = False
        Me.tjtxtInternalRef_1.AccessibleName = "Internal_Ref_1"
        Me.tjtxtInternalRef_1.AllowPopup = False
        Me.tjtxtInternalRef_1.AllowSpaces = False
        Me.tjtxtInternalRef_1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtInternalRef_1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtInternalRef_1.DataBinding = ""
        Me.tjtxtInternalRef_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtInternalRef_1.IsAlphaNum = False
        Me.tjtxtInternalRef_1.IsAlphaNumSpaces = False
        Me.tjtxtInternalRef_1.IsAssetNo = False
        Me.tjtxtInternalRef_1.IsPassword = False
        Me.tjtxtInternalRef_1.IsPhoneNo = False
        Me.tjtxtInternalRef_1.Location = New System.Drawing.Point(430, 240)
        Me.tjtxtInternalRef_1.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtInternalRef_1.MaximumSize = New System.Drawing.Size(9999, 22)
        Me.tjtxtInternalRef_1.MaxLength = 100
        Me.tjtxtInternalRef_1.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtInternalRef_1.Name = "tjtxtInternalRef_1"
        Me.tjtxtInternalRef_1.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtInternalRef_1.ReadOnly = True
        Me.tjtxtInternalRef_1.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtInternalRef_1.Size = New System.Drawing.Size(180, 22)
        Me.tjtxtInternalRef_1.TabIndex = 1080
        Me.tjtxtInternalRef_1.TabStop = False
        Me.tjtxtInternalRef_1.Tag = ""
        Me.tjtxtInternalRef_1.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtInternalRef_1.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtInternalRef_1.TJLabelControl = Nothing
        Me.tjtxtInternalRef_1.ValueIsNumeric = False
        '
        'lblInternalRef_2
        '
        Me.lblInternalRef_2.AccessibleDescription = ""
        Me.lblInternalRef_2.AutoSize = True
        Me.lblInternalRef_2.Location = New System.Drawing.Point(330, 272)
        Me.lblInternalRef_2.Name = "lblInternalRef_2"
        Me.lblInternalRef_2.Size = New System.Drawing.Size(77, 17)
        Me.lblInternalRef_2.TabIndex = 1079
        Me.lblInternalRef_2.Text = "Internal Ref:"
        '
        'lblInternalRef_1
        '
        Me.lblInternalRef_1.AccessibleDescription = ""
        Me.lblInternalRef_1.AutoSize = True
        Me.lblInternalRef_1.Location = New System.Drawing.Point(330, 242)
        Me.lblInternalRef_1.Name = "lblInternalRef_1"
        Me.lblInternalRef_1.Size = New System.Drawing.Size(77, 17)
        Me.lblInternalRef_1.TabIndex = 1078
        Me.lblInternalRef_1.Text = "Internal Ref:"
        '
        'tjtxtSupplierName
        '
        Me.tjtxtSupplierName.AcceptsReturn = False
        Me.tjtxtSupplierName.AccessibleName = "Buyer_Name"
        Me.tjtxtSupplierName.AllowPopup = False
        Me.tjtxtSupplierName.AllowSpaces = False
        Me.tjtxtSupplierName.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtSupplierName.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtSupplierName.DataBinding = ""
        Me.tjtxtSupplierName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtSupplierName.IsAlphaNum = False
        Me.tjtxtSupplierName.IsAlphaNumSpaces = False
        Me.tjtxtSupplierName.IsAssetNo = False
        Me.tjtxtSupplierName.IsPassword = False
        Me.tjtxtSupplierName.IsPhoneNo = False
        Me.tjtxtSupplierName.Location = New System.Drawing.Point(430, 80)
        Me.tjtxtSupplierName.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtSupplierName.MaximumSize = New System.Drawing.Size(9999, 22)
        Me.tjtxtSupplierName.MaxLength = 100
        Me.tjtxtSupplierName.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtSupplierName.Name = "tjtxtSupplierName"
        Me.tjtxtSupplierName.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtSupplierName.ReadOnly = True
        Me.tjtxtSupplierName.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtSupplierName.Size = New System.Drawing.Size(280, 22)
        Me.tjtxtSupplierName.TabIndex = 1076
        Me.tjtxtSupplierName.TabStop = False
        Me.tjtxtSupplierName.Tag = ""
        Me.tjtxtSupplierName.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtSupplierName.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtSupplierName.TJLabelControl = Nothing
        Me.tjtxtSupplierName.ValueIsNumeric = False
        '
        'lblOurBuyer
        '
        Me.lblOurBuyer.AccessibleDescription = "fennofenOurBuyer"
        Me.lblOurBuyer.AutoSize = True
        Me.lblOurBuyer.Location = New System.Drawing.Point(330, 82)
        Me.lblOurBuyer.Name = "lblOurBuyer"
        Me.lblOurBuyer.Size = New System.Drawing.Size(69, 17)
        Me.lblOurBuyer.TabIndex = 1077
        Me.lblOurBuyer.Text = "Our Buyer:"
        '
        'tjtxtContactFax
        '
        Me.tjtxtContactFax.AcceptsReturn = False
        Me.tjtxtContactFax.AccessibleName = "Buyer_Fax"
        Me.tjtxtContactFax.AllowPopup = False
        Me.tjtxtContactFax.AllowSpaces = False
        Me.tjtxtContactFax.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtContactFax.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtContactFax.DataBinding = ""
        Me.tjtxtContactFax.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtContactFax.IsAlphaNum = False
        Me.tjtxtContactFax.IsAlphaNumSpaces = False
        Me.tjtxtContactFax.IsAssetNo = False
        Me.tjtxtContactFax.IsPassword = False
        Me.tjtxtContactFax.IsPhoneNo = False
        Me.tjtxtContactFax.Location = New System.Drawing.Point(600, 170)
        Me.tjtxtContactFax.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtContactFax.MaximumSize = New System.Drawing.Size(9999, 22)
        Me.tjtxtContactFax.MaxLength = 100
        Me.tjtxtContactFax.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtContactFax.Name = "tjtxtContactFax"
        Me.tjtxtContactFax.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtContactFax.ReadOnly = True
        Me.tjtxtContactFax.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtContactFax.Size = New System.Drawing.Size(110, 22)
        Me.tjtxtContactFax.TabIndex = 1070
        Me.tjtxtContactFax.TabStop = False
        Me.tjtxtContactFax.Tag = ""
        Me.tjtxtContactFax.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtContactFax.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtContactFax.TJLabelControl = Nothing
        Me.tjtxtContactFax.ValueIsNumeric = False
        '
        'tjtxtContactMobile
        '
        Me.tjtxtContactMobile.AcceptsReturn = False
        Me.tjtxtContactMobile.AccessibleName = "Buyer_Mobile"
        Me.tjtxtContactMobile.AllowPopup = False
        Me.tjtxtContactMobile.AllowSpaces = False
        Me.tjtxtContactMobile.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtContactMobile.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtContactMobile.DataBinding = ""
        Me.tjtxtContactMobile.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtContactMobile.IsAlphaNum = False
        Me.tjtxtContactMobile.IsAlphaNumSpaces = False
        Me.tjtxtContactMobile.IsAssetNo = False
        Me.tjtxtContactMobile.IsPassword = False
        Me.tjtxtContactMobile.IsPhoneNo = False
        Me.tjtxtContactMobile.Location = New System.Drawing.Point(430, 170)
        Me.tjtxtContactMobile.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtContactMobile.MaximumSize = New System.Drawing.Size(9999, 22)
        Me.tjtxtContactMobile.MaxLength = 100
        Me.tjtxtContactMobile.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtContactMobile.Name = "tjtxtContactMobile"
        Me.tjtxtContactMobile.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtContactMobile.ReadOnly = True
        Me.tjtxtContactMobile.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtContactMobile.Size = New System.Drawing.Size(120, 22)
        Me.tjtxtContactMobile.TabIndex = 1069
        Me.tjtxtContactMobile.TabStop = False
        Me.tjtxtContactMobile.Tag = ""
        Me.tjtxtContactMobile.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtContactMobile.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtContactMobile.TJLabelControl = Nothing
        Me.tjtxtContactMobile.ValueIsNumeric = False
        '
        'tjtxtContactExt
        '
        Me.tjtxtContactExt.AcceptsReturn = False
        Me.tjtxtContactExt.AccessibleName = "Buyer_Ext"
        Me.tjtxtContactExt.AllowPopup = False
        Me.tjtxtContactExt.AllowSpaces = False
        Me.tjtxtContactExt.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtContactExt.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtContactExt.DataBinding = ""
        Me.tjtxtContactExt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtContactExt.IsAlphaNum = False
        Me.tjtxtContactExt.IsAlphaNumSpaces = False
        Me.tjtxtContactExt.IsAssetNo = False
        Me.tjtxtContactExt.IsPassword = False
        Me.tjtxtContactExt.IsPhoneNo = False
        Me.tjtxtContactExt.Location = New System.Drawing.Point(630, 140)
        Me.tjtxtContactExt.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtContactExt.MaximumSize = New System.Drawing.Size(9999, 22)
        Me.tjtxtContactExt.MaxLength = 100
        Me.tjtxtContactExt.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtContactExt.Name = "tjtxtContactExt"
        Me.tjtxtContactExt.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtContactExt.ReadOnly = True
        Me.tjtxtContactExt.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtContactExt.Size = New System.Drawing.Size(80, 22)
        Me.tjtxtContactExt.TabIndex = 1068
        Me.tjtxtContactExt.TabStop = False
        Me.tjtxtContactExt.Tag = ""
        Me.tjtxtContactExt.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtContactExt.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtContactExt.TJLabelControl = Nothing
        Me.tjtxtContactExt.ValueIsNumeric = False
        '
        'tjtxtContactPhone
        '
        Me.tjtxtContactPhone.AcceptsReturn = False
        Me.tjtxtContactPhone.AccessibleName = "Buyer_Tel"
        Me.tjtxtContactPhone.AllowPopup = False
        Me.tjtxtContactPhone.AllowSpaces = False
        Me.tjtxtContactPhone.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtContactPhone.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtContactPhone.DataBinding = ""
        Me.tjtxtContactPhone.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtContactPhone.IsAlphaNum = False
        Me.tjtxtContactPhone.IsAlphaNumSpaces = False
        Me.tjtxtContactPhone.IsAssetNo = False
        Me.tjtxtContactPhone.IsPassword = False
        Me.tjtxtContactPhone.IsPhoneNo = False
        Me.tjtxtContactPhone.Location = New System.Drawing.Point(430, 140)
        Me.tjtxtContactPhone.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtContactPhone.MaximumSize = New System.Drawing.Size(9999, 22)
        Me.tjtxtContactPhone.MaxLength = 100
        Me.tjtxtContactPhone.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtContactPhone.Name = "tjtxtContactPhone"
        Me.tjtxtContactPhone.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtContactPhone.ReadOnly = True
        Me.tjtxtContactPhone.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtContactPhone.Size = New System.Drawing.Size(120, 22)
        Me.tjtxtContactPhone.TabIndex = 1067
        Me.tjtxtContactPhone.TabStop = False
        Me.tjtxtContactPhone.Tag = ""
        Me.tjtxtContactPhone.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtContactPhone.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtContactPhone.TJLabelControl = Nothing
        Me.tjtxtContactPhone.ValueIsNumeric = False
        '
        'tjtxtContactEmail
        '
        Me.tjtxtContactEmail.AcceptsReturn = False
        Me.tjtxtContactEmail.AccessibleName = "Buyer_Email"
        Me.tjtxtContactEmail.AllowPopup = False
        Me.tjtxtContactEmail.AllowSpaces = False
        Me.tjtxtContactEmail.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtContactEmail.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtContactEmail.DataBinding = ""
        Me.tjtxtContactEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtContactEmail.IsAlphaNum = False
        Me.tjtxtContactEmail.IsAlphaNumSpaces = False
        Me.tjtxtContactEmail.IsAssetNo = False
        Me.tjtxtContactEmail.IsPassword = False
        Me.tjtxtContactEmail.IsPhoneNo = False
        Me.tjtxtContactEmail.Location = New System.Drawing.Point(430, 110)
        Me.tjtxtContactEmail.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtContactEmail.MaximumSize = New System.Drawing.Size(9999, 22)
        Me.tjtxtContactEmail.MaxLength = 100
        Me.tjtxtContactEmail.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtContactEmail.Name = "tjtxtContactEmail"
        Me.tjtxtContactEmail.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtContactEmail.ReadOnly = True
        Me.tjtxtContactEmail.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtContactEmail.Size = New System.Drawing.Size(280, 22)
        Me.tjtxtContactEmail.TabIndex = 1066
        Me.tjtxtContactEmail.TabStop = False
        Me.tjtxtContactEmail.Tag = ""
        Me.tjtxtContactEmail.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtContactEmail.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtContactEmail.TJLabelControl = Nothing
        Me.tjtxtContactEmail.ValueIsNumeric = False
        '
        'lblContactEmail
        '
        Me.lblContactEmail.AccessibleDescription = "fennofenEmail"
        Me.lblContactEmail.AutoSize = True
        Me.lblContactEmail.Location = New System.Drawing.Point(330, 112)
        Me.lblContactEmail.Name = "lblContactEmail"
        Me.lblContactEmail.Size = New System.Drawing.Size(42, 17)
        Me.lblContactEmail.TabIndex = 1071
        Me.lblContactEmail.Text = "Email:"
        '
        'lblContactTel
        '
        Me.lblContactTel.AccessibleDescription = "fennofenTelephone"
        Me.lblContactTel.AutoSize = True
        Me.lblContactTel.Location = New System.Drawing.Point(330, 142)
        Me.lblContactTel.Name = "lblContactTel"
        Me.lblContactTel.Size = New System.Drawing.Size(71, 17)
        Me.lblContactTel.TabIndex = 1072
        Me.lblContactTel.Text = "Telephone:"
        '
        'lblContactExt
        '
        Me.lblContactExt.AccessibleDescription = "fennofenExtension"
        Me.lblContactExt.AutoSize = True
        Me.lblContactExt.Location = New System.Drawing.Point(560, 142)
        Me.lblContactExt.Name = "lblContactExt"
        Me.lblContactExt.Size = New System.Drawing.Size(66, 17)
        Me.lblContactExt.TabIndex = 1073
        Me.lblContactExt.Text = "Extension:"
        '
        'lblContactMobile
        '
        Me.lblContactMobile.AccessibleDescription = "fennofenMobile"
        Me.lblContactMobile.AutoSize = True
        Me.lblContactMobile.Location = New System.Drawing.Point(330, 172)
        Me.lblContactMobile.Name = "lblContactMobile"
        Me.lblContactMobile.Size = New System.Drawing.Size(52, 17)
        Me.lblContactMobile.TabIndex = 1074
        Me.lblContactMobile.Text = "Mobile:"
        '
        'lblContactFax
        '
        Me.lblContactFax.AccessibleDescription = "fennofenFax"
        Me.lblContactFax.AutoSize = True
        Me.lblContactFax.Location = New System.Drawing.Point(560, 172)
        Me.lblContactFax.Name = "lblContactFax"
        Me.lblContactFax.Size = New System.Drawing.Size(30, 17)
        Me.lblContactFax.TabIndex = 1075
        Me.lblContactFax.Text = "Fax:"
        '
        'tjdatRequiredDate
        '
        Me.tjdatRequiredDate.AccessibleName = "Required_Date"
        Me.tjdatRequiredDate.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjdatRequiredDate.DataBinding = CType(resources.GetObject("tjdatRequiredDate.DataBinding"), Object)
        Me.tjdatRequiredDate.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjdatRequiredDate.IncludeCentury = False
        Me.tjdatRequiredDate.Location = New System.Drawing.Point(330, 30)
        Me.tjdatRequiredDate.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjdatRequiredDate.Name = "tjdatRequiredDate"
        Me.tjdatRequiredDate.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjdatRequiredDate.ReadOnly = True
        Me.tjdatRequiredDate.Size = New System.Drawing.Size(80, 22)
        Me.tjdatRequiredDate.TabIndex = 1064
        Me.tjdatRequiredDate.TabStop = False
        Me.tjdatRequiredDate.Value = CType(resources.GetObject("tjdatRequiredDate.Value"), Object)
        '
        'tjtxtSpecialInstPO
        '
        Me.tjtxtSpecialInstPO.AcceptsReturn = False
        Me.tjtxtSpecialInstPO.AccessibleName = "PO_Heading_User"
        Me.tjtxtSpecialInstPO.AllowPopup = False
        Me.tjtxtSpecialInstPO.AllowSpaces = False
        Me.tjtxtSpecialInstPO.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtSpecialInstPO.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtSpecialInstPO.DataBinding = ""
        Me.tjtxtSpecialInstPO.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtSpecialInstPO.IsAlphaNum = False
        Me.tjtxtSpecialInstPO.IsAlphaNumSpaces = False
        Me.tjtxtSpecialInstPO.IsAssetNo = False
        Me.tjtxtSpecialInstPO.IsPassword = False
        Me.tjtxtSpecialInstPO.IsPhoneNo = False
        Me.tjtxtSpecialInstPO.Location = New System.Drawing.Point(800, 240)
        Me.tjtxtSpecialInstPO.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtSpecialInstPO.MaxLength = 500
        Me.tjtxtSpecialInstPO.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtSpecialInstPO.Name = "tjtxtSpecialInstPO"
        Me.tjtxtSpecialInstPO.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtSpecialInstPO.ReadOnly = True
        Me.tjtxtSpecialInstPO.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tjtxtSpecialInstPO.Size = New System.Drawing.Size(357, 50)
        Me.tjtxtSpecialInstPO.TabIndex = 1060
        Me.tjtxtSpecialInstPO.TabStop = False
        Me.tjtxtSpecialInstPO.Tag = ""
        Me.tjtxtSpecialInstPO.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_MULTILINE
        Me.tjtxtSpecialInstPO.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtSpecialInstPO.TJLabelControl = Nothing
        Me.tjtxtSpecialInstPO.ValueIsNumeric = False
        '
        'tjtxtSpecialInstLocal
        '
        Me.tjtxtSpecialInstLocal.AcceptsReturn = False
        Me.tjtxtSpecialInstLocal.AccessibleName = "PO_Heading_Loc"
        Me.tjtxtSpecialInstLocal.AllowPopup = False
        Me.tjtxtSpecialInstLocal.AllowSpaces = False
        Me.tjtxtSpecialInstLocal.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtSpecialInstLocal.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtSpecialInstLocal.DataBinding = ""
        Me.tjtxtSpecialInstLocal.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtSpecialInstLocal.IsAlphaNum = False
        Me.tjtxtSpecialInstLocal.IsAlphaNumSpaces = False
        Me.tjtxtSpecialInstLocal.IsAssetNo = False
        Me.tjtxtSpecialInstLocal.IsPassword = False
        Me.tjtxtSpecialInstLocal.IsPhoneNo = False
        Me.tjtxtSpecialInstLocal.Location = New System.Drawing.Point(800, 140)
        Me.tjtxtSpecialInstLocal.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtSpecialInstLocal.MaxLength = 500
        Me.tjtxtSpecialInstLocal.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtSpecialInstLocal.Name = "tjtxtSpecialInstLocal"
        Me.tjtxtSpecialInstLocal.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtSpecialInstLocal.ReadOnly = True
        Me.tjtxtSpecialInstLocal.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tjtxtSpecialInstLocal.Size = New System.Drawing.Size(360, 50)
        Me.tjtxtSpecialInstLocal.TabIndex = 1059
        Me.tjtxtSpecialInstLocal.TabStop = False
        Me.tjtxtSpecialInstLocal.Tag = ""
        Me.tjtxtSpecialInstLocal.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_MULTILINE
        Me.tjtxtSpecialInstLocal.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtSpecialInstLocal.TJLabelControl = Nothing
        Me.tjtxtSpecialInstLocal.ValueIsNumeric = False
        '
        'tjtxtSpecialInstCompany
        '
        Me.tjtxtSpecialInstCompany.AcceptsReturn = False
        Me.tjtxtSpecialInstCompany.AccessibleName = "PO_Heading_Co"
        Me.tjtxtSpecialInstCompany.AllowPopup = False
        Me.tjtxtSpecialInstCompany.AllowSpaces = False
        Me.tjtxtSpecialInstCompany.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtSpecialInstCompany.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtSpecialInstCompany.DataBinding = ""
        Me.tjtxtSpecialInstCompany.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtSpecialInstCompany.IsAlphaNum = False
        Me.tjtxtSpecialInstCompany.IsAlphaNumSpaces = False
        Me.tjtxtSpecialInstCompany.IsAssetNo = False
        Me.tjtxtSpecialInstCompany.IsPassword = False
        Me.tjtxtSpecialInstCompany.IsPhoneNo = False
        Me.tjtxtSpecialInstCompany.Location = New System.Drawing.Point(800, 80)
        Me.tjtxtSpecialInstCompany.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtSpecialInstCompany.MaxLength = 500
        Me.tjtxtSpecialInstCompany.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtSpecialInstCompany.Name = "tjtxtSpecialInstCompany"
        Me.tjtxtSpecialInstCompany.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtSpecialInstCompany.ReadOnly = True
        Me.tjtxtSpecialInstCompany.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tjtxtSpecialInstCompany.Size = New System.Drawing.Size(360, 50)
        Me.tjtxtSpecialInstCompany.TabIndex = 1057
        Me.tjtxtSpecialInstCompany.TabStop = False
        Me.tjtxtSpecialInstCompany.Tag = ""
        Me.tjtxtSpecialInstCompany.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_MULTILINE
        Me.tjtxtSpecialInstCompany.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtSpecialInstCompany.TJLabelControl = Nothing
        Me.tjtxtSpecialInstCompany.ValueIsNumeric = False
        '
        'tjtxtInvoiceAddress
        '
        Me.tjtxtInvoiceAddress.AcceptsReturn = False
        Me.tjtxtInvoiceAddress.AccessibleName = "Invoice_Address"
        Me.tjtxtInvoiceAddress.AllowPopup = False
        Me.tjtxtInvoiceAddress.AllowSpaces = False
        Me.tjtxtInvoiceAddress.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtInvoiceAddress.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtInvoiceAddress.DataBinding = ""
        Me.tjtxtInvoiceAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtInvoiceAddress.IsAlphaNum = False
        Me.tjtxtInvoiceAddress.IsAlphaNumSpaces = False
        Me.tjtxtInvoiceAddress.IsAssetNo = False
        Me.tjtxtInvoiceAddress.IsPassword = False
        Me.tjtxtInvoiceAddress.IsPhoneNo = False
        Me.tjtxtInvoiceAddress.Location = New System.Drawing.Point(10, 240)
        Me.tjtxtInvoiceAddress.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtInvoiceAddress.MaxLength = 500
        Me.tjtxtInvoiceAddress.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtInvoiceAddress.Name = "tjtxtInvoiceAddress"
        Me.tjtxtInvoiceAddress.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtInvoiceAddress.ReadOnly = True
        Me.tjtxtInvoiceAddress.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtInvoiceAddress.Size = New System.Drawing.Size(300, 130)
        Me.tjtxtInvoiceAddress.TabIndex = 10
        Me.tjtxtInvoiceAddress.TabStop = False
        Me.tjtxtInvoiceAddress.Tag = ""
        Me.tjtxtInvoiceAddress.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_MULTILINE
        Me.tjtxtInvoiceAddress.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtInvoiceAddress.TJLabelControl = Nothing
        Me.tjtxtInvoiceAddress.ValueIsNumeric = False
        '
        'tjtxtLocationName
        '
        Me.tjtxtLocationName.AcceptsReturn = False
        Me.tjtxtLocationName.AccessibleName = "Delivery_Address_Name"
        Me.tjtxtLocationName.AllowPopup = False
        Me.tjtxtLocationName.AllowSpaces = False
        Me.tjtxtLocationName.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtLocationName.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtLocationName.DataBinding = ""
        Me.tjtxtLocationName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtLocationName.IsAlphaNum = False
        Me.tjtxtLocationName.IsAlphaNumSpaces = False
        Me.tjtxtLocationName.IsAssetNo = False
        Me.tjtxtLocationName.IsPassword = False
        Me.tjtxtLocationName.IsPhoneNo = False
        Me.tjtxtLocationName.Location = New System.Drawing.Point(10, 30)
        Me.tjtxtLocationName.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtLocationName.MaximumSize = New System.Drawing.Size(9999, 22)
        Me.tjtxtLocationName.MaxLength = 100
        Me.tjtxtLocationName.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtLocationName.Name = "tjtxtLocationName"
        Me.tjtxtLocationName.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtLocationName.ReadOnly = True
        Me.tjtxtLocationName.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtLocationName.Size = New System.Drawing.Size(300, 22)
        Me.tjtxtLocationName.TabIndex = 8
        Me.tjtxtLocationName.TabStop = False
        Me.tjtxtLocationName.Tag = ""
        Me.tjtxtLocationName.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtLocationName.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtLocationName.TJLabelControl = Nothing
        Me.tjtxtLocationName.ValueIsNumeric = False
        '
        'tjtxtDeliveryAddress
        '
        Me.tjtxtDeliveryAddress.AcceptsReturn = False
        Me.tjtxtDeliveryAddress.AccessibleName = "Delivery_Address"
        Me.tjtxtDeliveryAddress.AllowPopup = False
        Me.tjtxtDeliveryAddress.AllowSpaces = False
        Me.tjtxtDeliveryAddress.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtDeliveryAddress.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtDeliveryAddress.DataBinding = ""
        Me.tjtxtDeliveryAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtDeliveryAddress.IsAlphaNum = False
        Me.tjtxtDeliveryAddress.IsAlphaNumSpaces = False
        Me.tjtxtDeliveryAddress.IsAssetNo = False
        Me.tjtxtDeliveryAddress.IsPassword = False
        Me.tjtxtDeliveryAddress.IsPhoneNo = False
        Me.tjtxtDeliveryAddress.Location = New System.Drawing.Point(10, 80)
        Me.tjtxtDeliveryAddress.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtDeliveryAddress.MaxLength = 500
        Me.tjtxtDeliveryAddress.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtDeliveryAddress.Name = "tjtxtDeliveryAddress"
        Me.tjtxtDeliveryAddress.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtDeliveryAddress.ReadOnly = True
        Me.tjtxtDeliveryAddress.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtDeliveryAddress.Size = New System.Drawing.Size(300, 130)
        Me.tjtxtDeliveryAddress.TabIndex = 9
        Me.tjtxtDeliveryAddress.TabStop = False
        Me.tjtxtDeliveryAddress.Tag = ""
        Me.tjtxtDeliveryAddress.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_MULTILINE
        Me.tjtxtDeliveryAddress.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtDeliveryAddress.TJLabelControl = Nothing
        Me.tjtxtDeliveryAddress.ValueIsNumeric = False
        '
        'lblLocationName
        '
        Me.lblLocationName.AccessibleDescription = "fennofenLocation"
        Me.lblLocationName.AutoSize = True
        Me.lblLocationName.Location = New System.Drawing.Point(10, 10)
        Me.lblLocationName.Name = "lblLocationName"
        Me.lblLocationName.Size = New System.Drawing.Size(60, 17)
        Me.lblLocationName.TabIndex = 1053
        Me.lblLocationName.Text = "Location:"
        '
        'lblDeliverTo
        '
        Me.lblDeliverTo.AccessibleDescription = "fennofenDeliverTo"
        Me.lblDeliverTo.AutoSize = True
        Me.lblDeliverTo.Location = New System.Drawing.Point(10, 60)
        Me.lblDeliverTo.Name = "lblDeliverTo"
        Me.lblDeliverTo.Size = New System.Drawing.Size(69, 17)
        Me.lblDeliverTo.TabIndex = 1054
        Me.lblDeliverTo.Text = "Deliver To:"
        '
        'lblInvoiceTo
        '
        Me.lblInvoiceTo.AccessibleDescription = "fennofenInvoiceTo"
        Me.lblInvoiceTo.AutoSize = True
        Me.lblInvoiceTo.Location = New System.Drawing.Point(10, 220)
        Me.lblInvoiceTo.Name = "lblInvoiceTo"
        Me.lblInvoiceTo.Size = New System.Drawing.Size(69, 17)
        Me.lblInvoiceTo.TabIndex = 1055
        Me.lblInvoiceTo.Text = "Invoice To:"
        '
        'lblCompany
        '
        Me.lblCompany.AccessibleDescription = "fennofenCompany"
        Me.lblCompany.AutoSize = True
        Me.lblCompany.Location = New System.Drawing.Point(730, 82)
        Me.lblCompany.Name = "lblCompany"
        Me.lblCompany.Size = New System.Drawing.Size(66, 17)
        Me.lblCompany.TabIndex = 1061
        Me.lblCompany.Text = "Company:"
        '
        'lblLocal
        '
        Me.lblLocal.AccessibleDescription = "fennofenLocal"
        Me.lblLocal.AutoSize = True
        Me.lblLocal.Location = New System.Drawing.Point(730, 142)
        Me.lblLocal.Name = "lblLocal"
        Me.lblLocal.Size = New System.Drawing.Size(41, 17)
        Me.lblLocal.TabIndex = 1062
        Me.lblLocal.Text = "Local:"
        '
        'lblRequiredDate
        '
        Me.lblRequiredDate.AccessibleDescription = "fennofenRequiredDate"
        Me.lblRequiredDate.AutoSize = True
        Me.lblRequiredDate.Location = New System.Drawing.Point(330, 10)
        Me.lblRequiredDate.Name = "lblRequiredDate"
        Me.lblRequiredDate.Size = New System.Drawing.Size(95, 17)
        Me.lblRequiredDate.TabIndex = 1065
        Me.lblRequiredDate.Text = "Required Date:"
        '
        'lblAdditionalInstructions
        '
        Me.lblAdditionalInstructions.AccessibleDescription = "fennofenAdditionalInstructions"
        Me.lblAdditionalInstructions.Location = New System.Drawing.Point(800, 220)
        Me.lblAdditionalInstructions.Name = "lblAdditionalInstructions"
        Me.lblAdditionalInstructions.Size = New System.Drawing.Size(189, 29)
        Me.lblAdditionalInstructions.TabIndex = 1063
        Me.lblAdditionalInstructions.Text = "Additional Instructions:"
        '
        'lblSpecialInstructions
        '
        Me.lblSpecialInstructions.AccessibleDescription = "fennofenSpecialInstructions"
        Me.lblSpecialInstructions.AutoSize = True
        Me.lblSpecialInstructions.Location = New System.Drawing.Point(800, 60)
        Me.lblSpecialInstructions.Name = "lblSpecialInstructions"
        Me.lblSpecialInstructions.Size = New System.Drawing.Size(122, 17)
        Me.lblSpecialInstructions.TabIndex = 1058
        Me.lblSpecialInstructions.Text = "Special Instructions:"
        '
        'fennofenOrderHeader
        '
        Me.fennofenOrderHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.fennofenOrderHeader.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.fennofenOrderHeader.Location = New System.Drawing.Point(0, 0)
        Me.fennofenOrderHeader.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.fennofenOrderHeader.Name = "fennofenOrderHeader"
        Me.fennofenOrderHeader.Size = New System.Drawing.Size(1181, 80)
        Me.fennofenOrderHeader.TabIndex = 4
        '
        'ucFennofenOrderBuyer
        '
        Me.AccessibleDescription = "Order Buyer"
        Me.AccessibleName = ""
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlData)
        Me.Controls.Add(Me.fennofenOrderHeader)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "ucFennofenOrderBuyer"
        Me.Size = New System.Drawing.Size(1181, 494)
        Me.pnlData.ResumeLayout(False)
        Me.pnlData.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlData As System.Windows.Forms.Panel
    Friend WithEvents tjtxtLocationName As LanriTra.ucTJTextBox
    Friend WithEvents tjtxtDeliveryAddress As LanriTra.ucTJTextBox
    Friend WithEvents tjtxtInvoiceAddress As LanriTra.ucTJTextBox
    Friend WithEvents lblLocationName As System.Windows.Forms.Label
    Friend WithEvents lblDeliverTo As System.Windows.Forms.Label
    Friend WithEvents lblInvoiceTo As System.Windows.Forms.Label
    Friend WithEvents tjtxtSpecialInstCompany As LanriTra.ucTJTextBox
    Friend WithEvents lblSpecialInstructions As System.Windows.Forms.Label
    Friend WithEvents tjtxtSpecialInstPO As LanriTra.ucTJTextBox
    Friend WithEvents tjtxtSpecialInstLocal As LanriTra.ucTJTextBox
    Friend WithEvents lblAdditionalInstructions As System.Windows.Forms.Label
    Friend WithEvents lblLocal As System.Windows.Forms.Label
    Friend WithEvents lblCompany As System.Windows.Forms.Label
    Friend WithEvents tjdatRequiredDate As LanriTra.ucTJDate
    Friend WithEvents lblRequiredDate As System.Windows.Forms.Label
    Friend WithEvents tjtxtContactFax As LanriTra.ucTJTextBox
    Friend WithEvents tjtxtContactMobile As LanriTra.ucTJTextBox
    Friend WithEvents tjtxtContactExt As LanriTra.ucTJTextBox
    Friend WithEvents tjtxtContactPhone As LanriTra.ucTJTextBox
    Friend WithEvents tjtxtContactEmail As LanriTra.ucTJTextBox
    Friend WithEvents lblContactEmail As System.Windows.Forms.Label
    Friend WithEvents lblContactTel As System.Windows.Forms.Label
    Friend WithEvents lblContactExt As System.Windows.Forms.Label
    Friend WithEvents lblContactMobile As System.Windows.Forms.Label
    Friend WithEvents lblContactFax As System.Windows.Forms.Label
    Friend WithEvents tjtxtSupplierName As LanriTra.ucTJTextBox
    Friend WithEvents lblOurBuyer As System.Windows.Forms.Label
    Friend WithEvents lblInternalRef_1 As System.Windows.Forms.Label
    Friend WithEvents lblInternalRef_2 As System.Windows.Forms.Label
    Friend WithEvents tjtxtInternalRef_1 As LanriTra.ucTJTextBox
    Friend WithEvents tjtxtInternalRef_2 As LanriTra.ucTJTextBox
    Friend WithEvents fennofenOrderHeader As ucFennofenOrderHeader

End Class
