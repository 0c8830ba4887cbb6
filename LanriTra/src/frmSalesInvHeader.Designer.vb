<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSalesInvHeader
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSalesInvHeader))
        Me.pnlData = New System.Windows.Forms.Panel()
        Me.tjlblDate = New LanriTra.ucTJLabel()
        Me.tjlblNumber = New LanriTra.ucTJLabel()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.lblNumber = New System.Windows.Forms.Label()
        Me.lblCustomer = New System.Windows.Forms.Label()
        Me.tjlblCustomer = New LanriTra.ucTJLabel()
        Me.UcTJContlsLine2 = New TJUI1.ucTJContlsLine()
        Me.tjtxtOurReference = New LanriTra.ucTJTextBox()
        Me.tjtxtOurContactTel = New LanriTra.ucTJTextBox()
        Me.tjlblContact = New LanriTra.ucTJLabel()
        Me.tjcboContacts = New LanriTra.ucTJCombo()
        Me.tjdatDespatchDate = New LanriTra.ucTJDate()
        Me.tjlnHdrVATCurr = New TJUI1.ucTJContlsLine()
        Me.tjtxtInvoiceAddress = New LanriTra.ucTJTextBox()
        Me.tjtxtAdditionalHeading = New LanriTra.ucTJTextBox()
        Me.tjtxtFAO = New LanriTra.ucTJTextBox()
        Me.tjtxtCustomerRef = New LanriTra.ucTJTextBox()
        Me.UcTJContlsLine1 = New TJUI1.ucTJContlsLine()
        Me.tjlnData = New System.Windows.Forms.Panel()
        Me.lblOurContact = New System.Windows.Forms.Label()
        Me.lblOurContactTel = New System.Windows.Forms.Label()
        Me.lblOurReference = New System.Windows.Forms.Label()
        Me.lblDespatchDate = New System.Windows.Forms.Label()
        Me.lblCustomerReference = New System.Windows.Forms.Label()
        Me.lblHdrFAO = New System.Windows.Forms.Label()
        Me.lblHdrInvoiceAddress = New System.Windows.Forms.Label()
        Me.lblAdditioanlHeading = New System.Windows.Forms.Label()
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.linData_90 = New TJUI1.ucTJContlsLine()
        Me.tjBottomLine = New TJUI1.ucTJContlsLine()
        Me.pnlData.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlData
        '
        Me.pnlData.Controls.Add(Me.tjlblDate)
        Me.pnlData.Controls.Add(Me.tjlblNumber)
        Me.pnlData.Controls.Add(Me.lblDate)
        Me.pnlData.Controls.Add(Me.lblNumber)
        Me.pnlData.Controls.Add(Me.lblCustomer)
        Me.pnlData.Controls.Add(Me.tjlblCustomer)
        Me.pnlData.Controls.Add(Me.UcTJContlsLine2)
        Me.pnlData.Controls.Add(Me.tjtxtOurReference)
        Me.pnlData.Controls.Add(Me.tjtxtOurContactTel)
        Me.pnlData.Controls.Add(Me.tjlblContact)
        Me.pnlData.Controls.Add(Me.tjcboContacts)
        Me.pnlData.Controls.Add(Me.tjdatDespatchDate)
        Me.pnlData.Controls.Add(Me.tjlnHdrVATCurr)
        Me.pnlData.Controls.Add(Me.tjtxtInvoiceAddress)
        Me.pnlData.Controls.Add(Me.tjtxtAdditionalHeading)
        Me.pnlData.Controls.Add(Me.tjtxtFAO)
        Me.pnlData.Controls.Add(Me.tjtxtCustomerRef)
        Me.pnlData.Controls.Add(Me.UcTJContlsLine1)
        Me.pnlData.Controls.Add(Me.tjlnData)
        Me.pnlData.Controls.Add(Me.lblOurContact)
        Me.pnlData.Controls.Add(Me.lblOurContactTel)
        Me.pnlData.Controls.Add(Me.lblOurReference)
        Me.pnlData.Controls.Add(Me.lblDespatchDate)
        Me.pnlData.Controls.Add(Me.lblCustomerReference)
        Me.pnlData.Controls.Add(Me.lblHdrFAO)
        Me.pnlData.Controls.Add(Me.lblHdrInvoiceAddress)
        Me.pnlData.Controls.Add(Me.lblAdditioanlHeading)
        Me.pnlData.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlData.Location = New System.Drawing.Point(0, 0)
        Me.pnlData.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.pnlData.Name = "pnlData"
        Me.pnlData.Size = New System.Drawing.Size(704, 364)
        Me.pnlData.TabIndex = 1
        '
        'tjlblDate
        '
        Me.tjlblDate.FontSize = 9.75!
        Me.tjlblDate.Literal = ""
        Me.tjlblDate.Location = New System.Drawing.Point(624, 12)
        Me.tjlblDate.Margin = New System.Windows.Forms.Padding(3, 12, 3, 12)
        Me.tjlblDate.Name = "tjlblDate"
        Me.tjlblDate.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblDate.Size = New System.Drawing.Size(66, 18)
        Me.tjlblDate.TabIndex = 397
        Me.tjlblDate.TabStop = False
        Me.tjlblDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'tjlblNumber
        '
        Me.tjlblNumber.FontSize = 9.75!
        Me.tjlblNumber.Literal = ""
        Me.tjlblNumber.Location = New System.Drawing.Point(452, 12)
        Me.tjlblNumber.Margin = New System.Windows.Forms.Padding(3, 12, 3, 12)
        Me.tjlblNumber.Name = "tjlblNumber"
        Me.tjlblNumber.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblNumber.Size = New System.Drawing.Size(104, 18)
        Me.tjlblNumber.TabIndex = 396
        Me.tjlblNumber.TabStop = False
        Me.tjlblNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.Location = New System.Drawing.Point(562, 12)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(35, 17)
        Me.lblDate.TabIndex = 395
        Me.lblDate.Text = "Date"
        '
        'lblNumber
        '
        Me.lblNumber.AutoSize = True
        Me.lblNumber.Location = New System.Drawing.Point(390, 12)
        Me.lblNumber.Name = "lblNumber"
        Me.lblNumber.Size = New System.Drawing.Size(56, 17)
        Me.lblNumber.TabIndex = 394
        Me.lblNumber.Text = "Number"
        '
        'lblCustomer
        '
        Me.lblCustomer.AutoSize = True
        Me.lblCustomer.Location = New System.Drawing.Point(10, 12)
        Me.lblCustomer.Name = "lblCustomer"
        Me.lblCustomer.Size = New System.Drawing.Size(64, 17)
        Me.lblCustomer.TabIndex = 393
        Me.lblCustomer.Text = "Customer"
        '
        'tjlblCustomer
        '
        Me.tjlblCustomer.FontSize = 9.75!
        Me.tjlblCustomer.Literal = ""
        Me.tjlblCustomer.Location = New System.Drawing.Point(80, 12)
        Me.tjlblCustomer.Margin = New System.Windows.Forms.Padding(3, 9, 3, 9)
        Me.tjlblCustomer.Name = "tjlblCustomer"
        Me.tjlblCustomer.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblCustomer.Size = New System.Drawing.Size(304, 18)
        Me.tjlblCustomer.TabIndex = 392
        Me.tjlblCustomer.TabStop = False
        Me.tjlblCustomer.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'UcTJContlsLine2
        '
        Me.UcTJContlsLine2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UcTJContlsLine2.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.UcTJContlsLine2.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.UcTJContlsLine2.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.UcTJContlsLine2.FlatLineSize = 1
        Me.UcTJContlsLine2.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.UcTJContlsLine2.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.LINE_HORIZONTAL
        Me.UcTJContlsLine2.Location = New System.Drawing.Point(0, 50)
        Me.UcTJContlsLine2.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.UcTJContlsLine2.Name = "UcTJContlsLine2"
        Me.UcTJContlsLine2.Size = New System.Drawing.Size(1077, 1)
        Me.UcTJContlsLine2.TabIndex = 391
        Me.UcTJContlsLine2.TabStop = False
        '
        'tjtxtOurReference
        '
        Me.tjtxtOurReference.AcceptsReturn = False
        Me.tjtxtOurReference.AllowPopup = False
        Me.tjtxtOurReference.AllowSpaces = False
        Me.tjtxtOurReference.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtOurReference.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtOurReference.DataBinding = ""
        Me.tjtxtOurReference.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtOurReference.IsAlphaNum = False
        Me.tjtxtOurReference.IsAlphaNumSpaces = False
        Me.tjtxtOurReference.IsAssetNo = False
        Me.tjtxtOurReference.IsPassword = False
        Me.tjtxtOurReference.IsPhoneNo = False
        Me.tjtxtOurReference.Location = New System.Drawing.Point(390, 321)
        Me.tjtxtOurReference.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtOurReference.MaximumSize = New System.Drawing.Size(9999, 22)
        Me.tjtxtOurReference.MaxLength = 12
        Me.tjtxtOurReference.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtOurReference.Name = "tjtxtOurReference"
        Me.tjtxtOurReference.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtOurReference.ReadOnly = False
        Me.tjtxtOurReference.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtOurReference.Size = New System.Drawing.Size(148, 22)
        Me.tjtxtOurReference.TabIndex = 8
        Me.tjtxtOurReference.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtOurReference.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtOurReference.TJLabelControl = Nothing
        Me.tjtxtOurReference.ValueIsNumeric = False
        '
        'tjtxtOurContactTel
        '
        Me.tjtxtOurContactTel.AcceptsReturn = False
        Me.tjtxtOurContactTel.AllowPopup = False
        Me.tjtxtOurContactTel.AllowSpaces = False
        Me.tjtxtOurContactTel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtOurContactTel.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtOurContactTel.DataBinding = ""
        Me.tjtxtOurContactTel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtOurContactTel.IsAlphaNum = False
        Me.tjtxtOurContactTel.IsAlphaNumSpaces = False
        Me.tjtxtOurContactTel.IsAssetNo = False
        Me.tjtxtOurContactTel.IsPassword = False
        Me.tjtxtOurContactTel.IsPhoneNo = False
        Me.tjtxtOurContactTel.Location = New System.Drawing.Point(192, 321)
        Me.tjtxtOurContactTel.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtOurContactTel.MaximumSize = New System.Drawing.Size(9999, 22)
        Me.tjtxtOurContactTel.MaxLength = 20
        Me.tjtxtOurContactTel.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtOurContactTel.Name = "tjtxtOurContactTel"
        Me.tjtxtOurContactTel.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtOurContactTel.ReadOnly = False
        Me.tjtxtOurContactTel.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtOurContactTel.Size = New System.Drawing.Size(148, 22)
        Me.tjtxtOurContactTel.TabIndex = 7
        Me.tjtxtOurContactTel.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtOurContactTel.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtOurContactTel.TJLabelControl = Nothing
        Me.tjtxtOurContactTel.ValueIsNumeric = False
        '
        'tjlblContact
        '
        Me.tjlblContact.FontSize = 9.75!
        Me.tjlblContact.Literal = ""
        Me.tjlblContact.Location = New System.Drawing.Point(52, 323)
        Me.tjlblContact.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.tjlblContact.Name = "tjlblContact"
        Me.tjlblContact.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblContact.Size = New System.Drawing.Size(129, 18)
        Me.tjlblContact.TabIndex = 390
        Me.tjlblContact.TabStop = False
        Me.tjlblContact.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'tjcboContacts
        '
        Me.tjcboContacts.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboContacts.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tjcboContacts.ComboType = LanriTra.ucTJCombo.ComboTypes.COMBO_CONTACT
        Me.tjcboContacts.ComboUsage = LanriTra.ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboContacts.DataBinding = ""
        Me.tjcboContacts.DelayValidation = False
        Me.tjcboContacts.DisplayAdditionalColums = False
        Me.tjcboContacts.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboContacts.Location = New System.Drawing.Point(10, 321)
        Me.tjcboContacts.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboContacts.MaxLength = 2
        Me.tjcboContacts.Name = "tjcboContacts"
        Me.tjcboContacts.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboContacts.ReadOnly = False
        Me.tjcboContacts.Size = New System.Drawing.Size(40, 22)
        Me.tjcboContacts.TabIndex = 6
        Me.tjcboContacts.TJLabelControl = Me.tjlblContact
        Me.tjcboContacts.ValueIsHidden = False
        Me.tjcboContacts.ValueIsNumeric = False
        '
        'tjdatDespatchDate
        '
        Me.tjdatDespatchDate.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjdatDespatchDate.DataBinding = CType(resources.GetObject("tjdatDespatchDate.DataBinding"), Object)
        Me.tjdatDespatchDate.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjdatDespatchDate.IncludeCentury = False
        Me.tjdatDespatchDate.Location = New System.Drawing.Point(588, 321)
        Me.tjdatDespatchDate.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjdatDespatchDate.Name = "tjdatDespatchDate"
        Me.tjdatDespatchDate.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjdatDespatchDate.ReadOnly = False
        Me.tjdatDespatchDate.Size = New System.Drawing.Size(99, 22)
        Me.tjdatDespatchDate.TabIndex = 9
        Me.tjdatDespatchDate.Value = CType(resources.GetObject("tjdatDespatchDate.Value"), Object)
        '
        'tjlnHdrVATCurr
        '
        Me.tjlnHdrVATCurr.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tjlnHdrVATCurr.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnHdrVATCurr.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnHdrVATCurr.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnHdrVATCurr.FlatLineSize = 1
        Me.tjlnHdrVATCurr.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnHdrVATCurr.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.LINE_HORIZONTAL
        Me.tjlnHdrVATCurr.Location = New System.Drawing.Point(-7, 291)
        Me.tjlnHdrVATCurr.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tjlnHdrVATCurr.Name = "tjlnHdrVATCurr"
        Me.tjlnHdrVATCurr.Size = New System.Drawing.Size(1077, 1)
        Me.tjlnHdrVATCurr.TabIndex = 385
        Me.tjlnHdrVATCurr.TabStop = False
        '
        'tjtxtInvoiceAddress
        '
        Me.tjtxtInvoiceAddress.AcceptsReturn = True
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
        Me.tjtxtInvoiceAddress.Location = New System.Drawing.Point(10, 96)
        Me.tjtxtInvoiceAddress.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtInvoiceAddress.MaxLength = 220
        Me.tjtxtInvoiceAddress.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtInvoiceAddress.Name = "tjtxtInvoiceAddress"
        Me.tjtxtInvoiceAddress.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtInvoiceAddress.ReadOnly = False
        Me.tjtxtInvoiceAddress.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtInvoiceAddress.Size = New System.Drawing.Size(300, 125)
        Me.tjtxtInvoiceAddress.TabIndex = 2
        Me.tjtxtInvoiceAddress.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_MULTILINE
        Me.tjtxtInvoiceAddress.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtInvoiceAddress.TJLabelControl = Nothing
        Me.tjtxtInvoiceAddress.ValueIsNumeric = False
        '
        'tjtxtAdditionalHeading
        '
        Me.tjtxtAdditionalHeading.AcceptsReturn = True
        Me.tjtxtAdditionalHeading.AllowPopup = False
        Me.tjtxtAdditionalHeading.AllowSpaces = False
        Me.tjtxtAdditionalHeading.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtAdditionalHeading.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtAdditionalHeading.DataBinding = ""
        Me.tjtxtAdditionalHeading.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtAdditionalHeading.IsAlphaNum = False
        Me.tjtxtAdditionalHeading.IsAlphaNumSpaces = False
        Me.tjtxtAdditionalHeading.IsAssetNo = False
        Me.tjtxtAdditionalHeading.IsPassword = False
        Me.tjtxtAdditionalHeading.IsPhoneNo = False
        Me.tjtxtAdditionalHeading.Location = New System.Drawing.Point(390, 96)
        Me.tjtxtAdditionalHeading.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtAdditionalHeading.MaxLength = 200
        Me.tjtxtAdditionalHeading.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtAdditionalHeading.Name = "tjtxtAdditionalHeading"
        Me.tjtxtAdditionalHeading.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtAdditionalHeading.ReadOnly = False
        Me.tjtxtAdditionalHeading.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtAdditionalHeading.Size = New System.Drawing.Size(300, 125)
        Me.tjtxtAdditionalHeading.TabIndex = 3
        Me.tjtxtAdditionalHeading.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_MULTILINE
        Me.tjtxtAdditionalHeading.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtAdditionalHeading.TJLabelControl = Nothing
        Me.tjtxtAdditionalHeading.ValueIsNumeric = False
        '
        'tjtxtFAO
        '
        Me.tjtxtFAO.AcceptsReturn = False
        Me.tjtxtFAO.AllowPopup = False
        Me.tjtxtFAO.AllowSpaces = False
        Me.tjtxtFAO.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtFAO.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtFAO.DataBinding = ""
        Me.tjtxtFAO.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtFAO.IsAlphaNum = False
        Me.tjtxtFAO.IsAlphaNumSpaces = False
        Me.tjtxtFAO.IsAssetNo = False
        Me.tjtxtFAO.IsPassword = False
        Me.tjtxtFAO.IsPhoneNo = False
        Me.tjtxtFAO.Location = New System.Drawing.Point(10, 248)
        Me.tjtxtFAO.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtFAO.MaximumSize = New System.Drawing.Size(9999, 22)
        Me.tjtxtFAO.MaxLength = 50
        Me.tjtxtFAO.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtFAO.Name = "tjtxtFAO"
        Me.tjtxtFAO.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtFAO.ReadOnly = False
        Me.tjtxtFAO.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtFAO.Size = New System.Drawing.Size(300, 22)
        Me.tjtxtFAO.TabIndex = 4
        Me.tjtxtFAO.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtFAO.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtFAO.TJLabelControl = Nothing
        Me.tjtxtFAO.ValueIsNumeric = False
        '
        'tjtxtCustomerRef
        '
        Me.tjtxtCustomerRef.AcceptsReturn = False
        Me.tjtxtCustomerRef.AllowPopup = False
        Me.tjtxtCustomerRef.AllowSpaces = False
        Me.tjtxtCustomerRef.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtCustomerRef.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtCustomerRef.DataBinding = ""
        Me.tjtxtCustomerRef.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtCustomerRef.IsAlphaNum = False
        Me.tjtxtCustomerRef.IsAlphaNumSpaces = False
        Me.tjtxtCustomerRef.IsAssetNo = False
        Me.tjtxtCustomerRef.IsPassword = False
        Me.tjtxtCustomerRef.IsPhoneNo = False
        Me.tjtxtCustomerRef.Location = New System.Drawing.Point(390, 248)
        Me.tjtxtCustomerRef.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtCustomerRef.MaximumSize = New System.Drawing.Size(9999, 22)
        Me.tjtxtCustomerRef.MaxLength = 12
        Me.tjtxtCustomerRef.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtCustomerRef.Name = "tjtxtCustomerRef"
        Me.tjtxtCustomerRef.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtCustomerRef.ReadOnly = False
        Me.tjtxtCustomerRef.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtCustomerRef.Size = New System.Drawing.Size(148, 22)
        Me.tjtxtCustomerRef.TabIndex = 5
        Me.tjtxtCustomerRef.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtCustomerRef.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtCustomerRef.TJLabelControl = Nothing
        Me.tjtxtCustomerRef.ValueIsNumeric = False
        '
        'UcTJContlsLine1
        '
        Me.UcTJContlsLine1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.UcTJContlsLine1.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.UcTJContlsLine1.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.UcTJContlsLine1.Dock = System.Windows.Forms.DockStyle.Top
        Me.UcTJContlsLine1.FlatLineSize = 1
        Me.UcTJContlsLine1.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.UcTJContlsLine1.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.LINE_HORIZONTAL
        Me.UcTJContlsLine1.Location = New System.Drawing.Point(0, 1)
        Me.UcTJContlsLine1.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.UcTJContlsLine1.Name = "UcTJContlsLine1"
        Me.UcTJContlsLine1.Size = New System.Drawing.Size(704, 1)
        Me.UcTJContlsLine1.TabIndex = 372
        Me.UcTJContlsLine1.TabStop = False
        '
        'tjlnData
        '
        Me.tjlnData.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnData.Dock = System.Windows.Forms.DockStyle.Top
        Me.tjlnData.Location = New System.Drawing.Point(0, 0)
        Me.tjlnData.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.tjlnData.Name = "tjlnData"
        Me.tjlnData.Size = New System.Drawing.Size(704, 1)
        Me.tjlnData.TabIndex = 325
        Me.tjlnData.Visible = False
        '
        'lblOurContact
        '
        Me.lblOurContact.AutoSize = True
        Me.lblOurContact.Location = New System.Drawing.Point(10, 299)
        Me.lblOurContact.Name = "lblOurContact"
        Me.lblOurContact.Size = New System.Drawing.Size(77, 17)
        Me.lblOurContact.TabIndex = 386
        Me.lblOurContact.Text = "OurContact:"
        '
        'lblOurContactTel
        '
        Me.lblOurContactTel.AutoSize = True
        Me.lblOurContactTel.Location = New System.Drawing.Point(192, 299)
        Me.lblOurContactTel.Name = "lblOurContactTel"
        Me.lblOurContactTel.Size = New System.Drawing.Size(101, 17)
        Me.lblOurContactTel.TabIndex = 387
        Me.lblOurContactTel.Text = "Our Contact Tel:"
        '
        'lblOurReference
        '
        Me.lblOurReference.AutoSize = True
        Me.lblOurReference.Location = New System.Drawing.Point(390, 299)
        Me.lblOurReference.Name = "lblOurReference"
        Me.lblOurReference.Size = New System.Drawing.Size(95, 17)
        Me.lblOurReference.TabIndex = 388
        Me.lblOurReference.Text = "Our Reference:"
        '
        'lblDespatchDate
        '
        Me.lblDespatchDate.AutoSize = True
        Me.lblDespatchDate.Location = New System.Drawing.Point(585, 299)
        Me.lblDespatchDate.Name = "lblDespatchDate"
        Me.lblDespatchDate.Size = New System.Drawing.Size(96, 17)
        Me.lblDespatchDate.TabIndex = 389
        Me.lblDespatchDate.Text = "Despatch Date:"
        '
        'lblCustomerReference
        '
        Me.lblCustomerReference.AutoSize = True
        Me.lblCustomerReference.Location = New System.Drawing.Point(390, 227)
        Me.lblCustomerReference.Name = "lblCustomerReference"
        Me.lblCustomerReference.Size = New System.Drawing.Size(126, 17)
        Me.lblCustomerReference.TabIndex = 380
        Me.lblCustomerReference.Text = "Customer Reference"
        '
        'lblHdrFAO
        '
        Me.lblHdrFAO.AutoSize = True
        Me.lblHdrFAO.Location = New System.Drawing.Point(10, 227)
        Me.lblHdrFAO.Name = "lblHdrFAO"
        Me.lblHdrFAO.Size = New System.Drawing.Size(124, 17)
        Me.lblHdrFAO.TabIndex = 378
        Me.lblHdrFAO.Text = "For the Attention of:"
        '
        'lblHdrInvoiceAddress
        '
        Me.lblHdrInvoiceAddress.AutoSize = True
        Me.lblHdrInvoiceAddress.Location = New System.Drawing.Point(10, 73)
        Me.lblHdrInvoiceAddress.Name = "lblHdrInvoiceAddress"
        Me.lblHdrInvoiceAddress.Size = New System.Drawing.Size(100, 17)
        Me.lblHdrInvoiceAddress.TabIndex = 373
        Me.lblHdrInvoiceAddress.Text = "Invoice Address"
        '
        'lblAdditioanlHeading
        '
        Me.lblAdditioanlHeading.AutoSize = True
        Me.lblAdditioanlHeading.Location = New System.Drawing.Point(390, 73)
        Me.lblAdditioanlHeading.Name = "lblAdditioanlHeading"
        Me.lblAdditioanlHeading.Size = New System.Drawing.Size(120, 17)
        Me.lblAdditioanlHeading.TabIndex = 375
        Me.lblAdditioanlHeading.Text = "Additional Heading"
        '
        'pnlBottom
        '
        Me.pnlBottom.BackColor = System.Drawing.SystemColors.Control
        Me.pnlBottom.Controls.Add(Me.btnSave)
        Me.pnlBottom.Controls.Add(Me.btnCancel)
        Me.pnlBottom.Controls.Add(Me.linData_90)
        Me.pnlBottom.Controls.Add(Me.tjBottomLine)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 365)
        Me.pnlBottom.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(704, 45)
        Me.pnlBottom.TabIndex = 0
        '
        'btnSave
        '
        Me.btnSave.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Location = New System.Drawing.Point(507, 10)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(90, 25)
        Me.btnSave.TabIndex = 99
        Me.btnSave.Text = "&Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Location = New System.Drawing.Point(603, 10)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 25)
        Me.btnCancel.TabIndex = 0
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'linData_90
        '
        Me.linData_90.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.linData_90.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.linData_90.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.linData_90.Dock = System.Windows.Forms.DockStyle.Top
        Me.linData_90.FlatLineSize = 1
        Me.linData_90.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.linData_90.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.LINE_HORIZONTAL
        Me.linData_90.Location = New System.Drawing.Point(0, 0)
        Me.linData_90.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.linData_90.Name = "linData_90"
        Me.linData_90.Size = New System.Drawing.Size(704, 1)
        Me.linData_90.TabIndex = 209
        Me.linData_90.TabStop = False
        '
        'tjBottomLine
        '
        Me.tjBottomLine.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tjBottomLine.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tjBottomLine.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjBottomLine.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjBottomLine.FlatLineSize = 2
        Me.tjBottomLine.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjBottomLine.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.LINE_HORIZONTAL
        Me.tjBottomLine.Location = New System.Drawing.Point(0, -32)
        Me.tjBottomLine.Margin = New System.Windows.Forms.Padding(3, 9, 3, 9)
        Me.tjBottomLine.Name = "tjBottomLine"
        Me.tjBottomLine.Size = New System.Drawing.Size(645, 4)
        Me.tjBottomLine.TabIndex = 201
        Me.tjBottomLine.TabStop = False
        Me.tjBottomLine.Visible = False
        '
        'frmSalesInvHeader
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(704, 410)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.pnlData)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSalesInvHeader"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmSalesInvHeader"
        Me.pnlData.ResumeLayout(False)
        Me.pnlData.PerformLayout()
        Me.pnlBottom.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlData As System.Windows.Forms.Panel
    Friend WithEvents UcTJContlsLine1 As TJUI1.ucTJContlsLine
    Friend WithEvents tjlnData As System.Windows.Forms.Panel
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents linData_90 As TJUI1.ucTJContlsLine
    Friend WithEvents tjBottomLine As TJUI1.ucTJContlsLine
    Friend WithEvents tjtxtInvoiceAddress As LanriTra.ucTJTextBox
    Friend WithEvents tjtxtAdditionalHeading As LanriTra.ucTJTextBox
    Friend WithEvents tjtxtFAO As LanriTra.ucTJTextBox
    Friend WithEvents tjtxtCustomerRef As LanriTra.ucTJTextBox
    Friend WithEvents lblCustomerReference As System.Windows.Forms.Label
    Friend WithEvents lblHdrFAO As System.Windows.Forms.Label
    Friend WithEvents lblAdditioanlHeading As System.Windows.Forms.Label
    Friend WithEvents lblHdrInvoiceAddress As System.Windows.Forms.Label
    Friend WithEvents tjtxtOurReference As LanriTra.ucTJTextBox
    Friend WithEvents tjtxtOurContactTel As LanriTra.ucTJTextBox
    Friend WithEvents tjlblContact As LanriTra.ucTJLabel
    Friend WithEvents tjcboContacts As LanriTra.ucTJCombo
    Friend WithEvents lblDespatchDate As System.Windows.Forms.Label
    Friend WithEvents tjdatDespatchDate As LanriTra.ucTJDate
    Friend WithEvents lblOurReference As System.Windows.Forms.Label
    Friend WithEvents lblOurContactTel As System.Windows.Forms.Label
    Friend WithEvents lblOurContact As System.Windows.Forms.Label
    Friend WithEvents tjlnHdrVATCurr As TJUI1.ucTJContlsLine
    Friend WithEvents UcTJContlsLine2 As TJUI1.ucTJContlsLine
    Friend WithEvents tjlblCustomer As LanriTra.ucTJLabel
    Friend WithEvents lblCustomer As System.Windows.Forms.Label
    Friend WithEvents lblNumber As System.Windows.Forms.Label
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents tjlblDate As LanriTra.ucTJLabel
    Friend WithEvents tjlblNumber As LanriTra.ucTJLabel
End Class
