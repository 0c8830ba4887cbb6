<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFennofenParameters
#Region "Windows Form Designer generated code "
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		Try
			If Disposing AndAlso components IsNot Nothing Then
				components.Dispose()
			End If
		Finally
			MyBase.Dispose(Disposing)
		End Try
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	'
	Friend WithEvents pnlButtons As System.Windows.Forms.Panel
	Friend WithEvents linButtons As TJUI1.ucTJContlsLine
    Public WithEvents btnCancel As System.Windows.Forms.Button
    Public WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents pnlData As System.Windows.Forms.Panel
    Friend WithEvents pnlAccountLedgers As System.Windows.Forms.Panel
    Public WithEvents chkFMASubledger_9 As System.Windows.Forms.CheckBox
    Public WithEvents chkFMASubledger_8 As System.Windows.Forms.CheckBox
    Public WithEvents chkFMASubledger_7 As System.Windows.Forms.CheckBox
    Public WithEvents chkFMASubledger_6 As System.Windows.Forms.CheckBox
    Public WithEvents chkFMASubledger_5 As System.Windows.Forms.CheckBox
    Public WithEvents chkFMASubledger_4 As System.Windows.Forms.CheckBox
    Public WithEvents chkFMASubledger_3 As System.Windows.Forms.CheckBox
    Public WithEvents chkFMASubledger_2 As System.Windows.Forms.CheckBox
    Public WithEvents chkFMASubledger_1 As System.Windows.Forms.CheckBox
    Friend WithEvents lblSuppSublegders As System.Windows.Forms.Label
    Friend WithEvents linData_0 As TJUI1.ucTJContlsLine
    Friend WithEvents lblPO As System.Windows.Forms.Label
    Friend WithEvents lblDocLanguage As System.Windows.Forms.Label
    Friend WithEvents lblPONo As System.Windows.Forms.Label
    Public WithEvents chkRestrictExpenseType As System.Windows.Forms.CheckBox
    Public WithEvents chkPrintHeadersAndFooters As System.Windows.Forms.CheckBox
    Public WithEvents chkAutofulfilment As System.Windows.Forms.CheckBox
    Friend WithEvents lblPrintOptions As System.Windows.Forms.Label
    Friend WithEvents lblInvoiceApprovalPassword As System.Windows.Forms.Label
    Friend WithEvents lblInvoiceApproval As System.Windows.Forms.Label
    Friend WithEvents lblEmailMessageReprint As System.Windows.Forms.Label
    Friend WithEvents lblEmailSubjectReprint As System.Windows.Forms.Label
    Friend WithEvents lblEmailReprint As System.Windows.Forms.Label
    Friend WithEvents lblEmailMessageNew As System.Windows.Forms.Label
    Friend WithEvents lblEmailSubjectNew As System.Windows.Forms.Label
    Friend WithEvents lblEmailNew As System.Windows.Forms.Label
    Friend WithEvents tjtxtPONo As ucTJTextBox
    Friend WithEvents tjtxtInvoiceApprovalPassword As ucTJTextBox
    Friend WithEvents tjtxtEmailMessageReprint As ucTJTextBox
    Friend WithEvents tjtxtEmailSubjectReprint As ucTJTextBox
    Friend WithEvents tjtxtEmailSubjectNew As ucTJTextBox
    Friend WithEvents tjtxtEmailMessageNew As ucTJTextBox
    Friend WithEvents tjcboDocLanguage As ucTJCombo
    Friend WithEvents UcTJContlsLine1 As TJUI1.ucTJContlsLine
    Friend WithEvents UcTJContlsLine2 As TJUI1.ucTJContlsLine
    Friend WithEvents UcTJContlsLine3 As TJUI1.ucTJContlsLine
    Friend WithEvents UcTJContlsLine4 As TJUI1.ucTJContlsLine

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFennofenParameters))
        Me.pnlButtons = New System.Windows.Forms.Panel()
        Me.linButtons = New TJUI1.ucTJContlsLine()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.pnlData = New System.Windows.Forms.Panel()
        Me.UcTJContlsLine4 = New TJUI1.ucTJContlsLine()
        Me.UcTJContlsLine3 = New TJUI1.ucTJContlsLine()
        Me.UcTJContlsLine2 = New TJUI1.ucTJContlsLine()
        Me.UcTJContlsLine1 = New TJUI1.ucTJContlsLine()
        Me.tjcboDocLanguage = New ucTJCombo()
        Me.tjtxtEmailMessageReprint = New ucTJTextBox()
        Me.tjtxtEmailSubjectReprint = New ucTJTextBox()
        Me.tjtxtEmailSubjectNew = New ucTJTextBox()
        Me.tjtxtEmailMessageNew = New ucTJTextBox()
        Me.tjtxtInvoiceApprovalPassword = New ucTJTextBox()
        Me.tjtxtPONo = New ucTJTextBox()
        Me.lblEmailMessageReprint = New System.Windows.Forms.Label()
        Me.lblEmailSubjectReprint = New System.Windows.Forms.Label()
        Me.lblEmailReprint = New System.Windows.Forms.Label()
        Me.lblEmailMessageNew = New System.Windows.Forms.Label()
        Me.lblEmailSubjectNew = New System.Windows.Forms.Label()
        Me.lblEmailNew = New System.Windows.Forms.Label()
        Me.lblInvoiceApprovalPassword = New System.Windows.Forms.Label()
        Me.lblInvoiceApproval = New System.Windows.Forms.Label()
        Me.lblPrintOptions = New System.Windows.Forms.Label()
        Me.chkAutofulfilment = New System.Windows.Forms.CheckBox()
        Me.chkPrintHeadersAndFooters = New System.Windows.Forms.CheckBox()
        Me.chkRestrictExpenseType = New System.Windows.Forms.CheckBox()
        Me.lblPONo = New System.Windows.Forms.Label()
        Me.lblDocLanguage = New System.Windows.Forms.Label()
        Me.lblPO = New System.Windows.Forms.Label()
        Me.pnlAccountLedgers = New System.Windows.Forms.Panel()
        Me.chkFMASubledger_9 = New System.Windows.Forms.CheckBox()
        Me.chkFMASubledger_8 = New System.Windows.Forms.CheckBox()
        Me.chkFMASubledger_7 = New System.Windows.Forms.CheckBox()
        Me.chkFMASubledger_6 = New System.Windows.Forms.CheckBox()
        Me.chkFMASubledger_5 = New System.Windows.Forms.CheckBox()
        Me.chkFMASubledger_4 = New System.Windows.Forms.CheckBox()
        Me.chkFMASubledger_3 = New System.Windows.Forms.CheckBox()
        Me.chkFMASubledger_2 = New System.Windows.Forms.CheckBox()
        Me.chkFMASubledger_1 = New System.Windows.Forms.CheckBox()
        Me.lblSuppSublegders = New System.Windows.Forms.Label()
        Me.linData_0 = New TJUI1.ucTJContlsLine()
        Me.pnlButtons.SuspendLayout()
        Me.pnlData.SuspendLayout()
        Me.pnlAccountLedgers.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlButtons
        '
        Me.pnlButtons.Controls.Add(Me.linButtons)
        Me.pnlButtons.Controls.Add(Me.btnCancel)
        Me.pnlButtons.Controls.Add(Me.btnOK)
        Me.pnlButtons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlButtons.Location = New System.Drawing.Point(0, 516)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(574, 45)
        Me.pnlButtons.TabIndex = 17
        '
        'linButtons
        '
        Me.linButtons.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.linButtons.ColourDarkLine = System.Drawing.Color.FromArgb(153, 180, 209)
        Me.linButtons.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.linButtons.Dock = System.Windows.Forms.DockStyle.Top
        Me.linButtons.FlatLineSize = 1
        Me.linButtons.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.linButtons.LineStyle = CType(4, TJUI1.ucTJContlsLine.TJLineStylesEnum)
        Me.linButtons.Location = New System.Drawing.Point(0, 0)
        Me.linButtons.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.linButtons.Name = "linButtons"
        Me.linButtons.Size = New System.Drawing.Size(574, 1)
        Me.linButtons.TabIndex = 1046
        Me.linButtons.TabStop = False
        '
        'btnCancel
        '
        Me.btnCancel.AccessibleDescription = "cmdCancel"
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancel.Location = New System.Drawing.Point(481, 10)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancel.Size = New System.Drawing.Size(80, 26)
        Me.btnCancel.TabIndex = 12
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnOK
        '
        Me.btnOK.AccessibleDescription = "cmdOK"
        Me.btnOK.BackColor = System.Drawing.SystemColors.Control
        Me.btnOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnOK.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnOK.Location = New System.Drawing.Point(395, 10)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnOK.Size = New System.Drawing.Size(80, 26)
        Me.btnOK.TabIndex = 11
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'pnlData
        '
        Me.pnlData.Controls.Add(Me.UcTJContlsLine4)
        Me.pnlData.Controls.Add(Me.UcTJContlsLine3)
        Me.pnlData.Controls.Add(Me.UcTJContlsLine2)
        Me.pnlData.Controls.Add(Me.UcTJContlsLine1)
        Me.pnlData.Controls.Add(Me.tjcboDocLanguage)
        Me.pnlData.Controls.Add(Me.tjtxtEmailMessageReprint)
        Me.pnlData.Controls.Add(Me.tjtxtEmailSubjectReprint)
        Me.pnlData.Controls.Add(Me.tjtxtEmailSubjectNew)
        Me.pnlData.Controls.Add(Me.tjtxtEmailMessageNew)
        Me.pnlData.Controls.Add(Me.tjtxtInvoiceApprovalPassword)
        Me.pnlData.Controls.Add(Me.tjtxtPONo)
        Me.pnlData.Controls.Add(Me.lblEmailMessageReprint)
        Me.pnlData.Controls.Add(Me.lblEmailSubjectReprint)
        Me.pnlData.Controls.Add(Me.lblEmailReprint)
        Me.pnlData.Controls.Add(Me.lblEmailMessageNew)
        Me.pnlData.Controls.Add(Me.lblEmailSubjectNew)
        Me.pnlData.Controls.Add(Me.lblEmailNew)
        Me.pnlData.Controls.Add(Me.lblInvoiceApprovalPassword)
        Me.pnlData.Controls.Add(Me.lblInvoiceApproval)
        Me.pnlData.Controls.Add(Me.lblPrintOptions)
        Me.pnlData.Controls.Add(Me.chkAutofulfilment)
        Me.pnlData.Controls.Add(Me.chkPrintHeadersAndFooters)
        Me.pnlData.Controls.Add(Me.chkRestrictExpenseType)
        Me.pnlData.Controls.Add(Me.lblPONo)
        Me.pnlData.Controls.Add(Me.lblDocLanguage)
        Me.pnlData.Controls.Add(Me.lblPO)
        Me.pnlData.Controls.Add(Me.pnlAccountLedgers)
        Me.pnlData.Controls.Add(Me.linData_0)
        Me.pnlData.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlData.Location = New System.Drawing.Point(0, 0)
        Me.pnlData.Name = "pnlData"
        Me.pnlData.Size = New System.Drawing.Size(574, 510)
        Me.pnlData.TabIndex = 12
        '
        'UcTJContlsLine4
        '
        Me.UcTJContlsLine4.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.UcTJContlsLine4.ColourDarkLine = System.Drawing.Color.FromArgb(153, 180, 209)
        Me.UcTJContlsLine4.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.UcTJContlsLine4.FlatLineSize = 1
        Me.UcTJContlsLine4.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.UcTJContlsLine4.LineStyle = CType(4, TJUI1.ucTJContlsLine.TJLineStylesEnum)
        Me.UcTJContlsLine4.Location = New System.Drawing.Point(0, 440)
        Me.UcTJContlsLine4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.UcTJContlsLine4.Name = "UcTJContlsLine4"
        Me.UcTJContlsLine4.Size = New System.Drawing.Size(600, 1)
        Me.UcTJContlsLine4.TabIndex = 1064
        Me.UcTJContlsLine4.TabStop = False
        '
        'UcTJContlsLine3
        '
        Me.UcTJContlsLine3.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.UcTJContlsLine3.ColourDarkLine = System.Drawing.Color.FromArgb(153, 180, 209)
        Me.UcTJContlsLine3.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.UcTJContlsLine3.FlatLineSize = 1
        Me.UcTJContlsLine3.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.UcTJContlsLine3.LineStyle = CType(4, TJUI1.ucTJContlsLine.TJLineStylesEnum)
        Me.UcTJContlsLine3.Location = New System.Drawing.Point(0, 325)
        Me.UcTJContlsLine3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.UcTJContlsLine3.Name = "UcTJContlsLine3"
        Me.UcTJContlsLine3.Size = New System.Drawing.Size(600, 1)
        Me.UcTJContlsLine3.TabIndex = 1063
        Me.UcTJContlsLine3.TabStop = False
        '
        'UcTJContlsLine2
        '
        Me.UcTJContlsLine2.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.UcTJContlsLine2.ColourDarkLine = System.Drawing.Color.FromArgb(153, 180, 209)
        Me.UcTJContlsLine2.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.UcTJContlsLine2.FlatLineSize = 1
        Me.UcTJContlsLine2.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.UcTJContlsLine2.LineStyle = CType(4, TJUI1.ucTJContlsLine.TJLineStylesEnum)
        Me.UcTJContlsLine2.Location = New System.Drawing.Point(0, 215)
        Me.UcTJContlsLine2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.UcTJContlsLine2.Name = "UcTJContlsLine2"
        Me.UcTJContlsLine2.Size = New System.Drawing.Size(600, 1)
        Me.UcTJContlsLine2.TabIndex = 1062
        Me.UcTJContlsLine2.TabStop = False
        '
        'UcTJContlsLine1
        '
        Me.UcTJContlsLine1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.UcTJContlsLine1.ColourDarkLine = System.Drawing.Color.FromArgb(153, 180, 209)
        Me.UcTJContlsLine1.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.UcTJContlsLine1.FlatLineSize = 1
        Me.UcTJContlsLine1.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.UcTJContlsLine1.LineStyle = CType(4, TJUI1.ucTJContlsLine.TJLineStylesEnum)
        Me.UcTJContlsLine1.Location = New System.Drawing.Point(0, 150)
        Me.UcTJContlsLine1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.UcTJContlsLine1.Name = "UcTJContlsLine1"
        Me.UcTJContlsLine1.Size = New System.Drawing.Size(600, 1)
        Me.UcTJContlsLine1.TabIndex = 1061
        Me.UcTJContlsLine1.TabStop = False
        '
        'tjcboDocLanguage
        '
        Me.tjcboDocLanguage.AccessibleName = "DOCUMENT_LANGUAGE"
        Me.tjcboDocLanguage.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboDocLanguage.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.tjcboDocLanguage.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboDocLanguage.ComboType = ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboDocLanguage.ComboUsage = ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboDocLanguage.DataBinding = Nothing
        Me.tjcboDocLanguage.DelayValidation = False
        Me.tjcboDocLanguage.DisplayAdditionalColums = False
        Me.tjcboDocLanguage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboDocLanguage.Location = New System.Drawing.Point(150, 30)
        Me.tjcboDocLanguage.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboDocLanguage.MaxLength = 0
        Me.tjcboDocLanguage.Name = "tjcboDocLanguage"
        Me.tjcboDocLanguage.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboDocLanguage.ReadOnly = False
        Me.tjcboDocLanguage.Size = New System.Drawing.Size(131, 22)
        Me.tjcboDocLanguage.TabIndex = 0
        Me.tjcboDocLanguage.Tag = ""
        Me.tjcboDocLanguage.TJLabelControl = Nothing
        Me.tjcboDocLanguage.ValueIsHidden = True
        Me.tjcboDocLanguage.ValueIsNumeric = True
        '
        'tjtxtEmailMessageReprint
        '
        Me.tjtxtEmailMessageReprint.AcceptsReturn = False
        Me.tjtxtEmailMessageReprint.AccessibleName = "EMAIL_MESSAGE_REPRINT"
        Me.tjtxtEmailMessageReprint.AllowPopup = False
        Me.tjtxtEmailMessageReprint.AllowSpaces = False
        Me.tjtxtEmailMessageReprint.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtEmailMessageReprint.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtEmailMessageReprint.DataBinding = ""
        Me.tjtxtEmailMessageReprint.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtEmailMessageReprint.IsAlphaNum = False
        Me.tjtxtEmailMessageReprint.IsAlphaNumSpaces = False
        Me.tjtxtEmailMessageReprint.IsAssetNo = False
        Me.tjtxtEmailMessageReprint.IsPassword = False
        Me.tjtxtEmailMessageReprint.IsPhoneNo = False
        Me.tjtxtEmailMessageReprint.Location = New System.Drawing.Point(150, 375)
        Me.tjtxtEmailMessageReprint.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtEmailMessageReprint.MaxLength = 500
        Me.tjtxtEmailMessageReprint.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtEmailMessageReprint.Name = "tjtxtEmailMessageReprint"
        Me.tjtxtEmailMessageReprint.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtEmailMessageReprint.ReadOnly = False
        Me.tjtxtEmailMessageReprint.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtEmailMessageReprint.Size = New System.Drawing.Size(411, 50)
        Me.tjtxtEmailMessageReprint.TabIndex = 7
        Me.tjtxtEmailMessageReprint.Tag = ""
        Me.tjtxtEmailMessageReprint.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_MULTILINE
        Me.tjtxtEmailMessageReprint.TextBoxUsage = ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtEmailMessageReprint.TJLabelControl = Nothing
        Me.tjtxtEmailMessageReprint.ValueIsNumeric = False
        '
        'tjtxtEmailSubjectReprint
        '
        Me.tjtxtEmailSubjectReprint.AcceptsReturn = False
        Me.tjtxtEmailSubjectReprint.AccessibleName = "EMAIL_SUBJECT_REPRINT"
        Me.tjtxtEmailSubjectReprint.AllowPopup = False
        Me.tjtxtEmailSubjectReprint.AllowSpaces = False
        Me.tjtxtEmailSubjectReprint.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtEmailSubjectReprint.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtEmailSubjectReprint.DataBinding = ""
        Me.tjtxtEmailSubjectReprint.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtEmailSubjectReprint.IsAlphaNum = False
        Me.tjtxtEmailSubjectReprint.IsAlphaNumSpaces = False
        Me.tjtxtEmailSubjectReprint.IsAssetNo = False
        Me.tjtxtEmailSubjectReprint.IsPassword = False
        Me.tjtxtEmailSubjectReprint.IsPhoneNo = False
        Me.tjtxtEmailSubjectReprint.Location = New System.Drawing.Point(150, 350)
        Me.tjtxtEmailSubjectReprint.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtEmailSubjectReprint.MaximumSize = New System.Drawing.Size(9999, 22)
        Me.tjtxtEmailSubjectReprint.MaxLength = 100
        Me.tjtxtEmailSubjectReprint.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtEmailSubjectReprint.Name = "tjtxtEmailSubjectReprint"
        Me.tjtxtEmailSubjectReprint.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtEmailSubjectReprint.ReadOnly = False
        Me.tjtxtEmailSubjectReprint.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtEmailSubjectReprint.Size = New System.Drawing.Size(411, 22)
        Me.tjtxtEmailSubjectReprint.TabIndex = 6
        Me.tjtxtEmailSubjectReprint.Tag = ""
        Me.tjtxtEmailSubjectReprint.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtEmailSubjectReprint.TextBoxUsage = ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtEmailSubjectReprint.TJLabelControl = Nothing
        Me.tjtxtEmailSubjectReprint.ValueIsNumeric = False
        '
        'tjtxtEmailSubjectNew
        '
        Me.tjtxtEmailSubjectNew.AcceptsReturn = False
        Me.tjtxtEmailSubjectNew.AccessibleName = "EMAIL_SUBJECT_NEW"
        Me.tjtxtEmailSubjectNew.AllowPopup = False
        Me.tjtxtEmailSubjectNew.AllowSpaces = False
        Me.tjtxtEmailSubjectNew.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtEmailSubjectNew.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtEmailSubjectNew.DataBinding = ""
        Me.tjtxtEmailSubjectNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtEmailSubjectNew.IsAlphaNum = False
        Me.tjtxtEmailSubjectNew.IsAlphaNumSpaces = False
        Me.tjtxtEmailSubjectNew.IsAssetNo = False
        Me.tjtxtEmailSubjectNew.IsPassword = False
        Me.tjtxtEmailSubjectNew.IsPhoneNo = False
        Me.tjtxtEmailSubjectNew.Location = New System.Drawing.Point(150, 240)
        Me.tjtxtEmailSubjectNew.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtEmailSubjectNew.MaximumSize = New System.Drawing.Size(9999, 22)
        Me.tjtxtEmailSubjectNew.MaxLength = 100
        Me.tjtxtEmailSubjectNew.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtEmailSubjectNew.Name = "tjtxtEmailSubjectNew"
        Me.tjtxtEmailSubjectNew.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtEmailSubjectNew.ReadOnly = False
        Me.tjtxtEmailSubjectNew.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtEmailSubjectNew.Size = New System.Drawing.Size(411, 22)
        Me.tjtxtEmailSubjectNew.TabIndex = 4
        Me.tjtxtEmailSubjectNew.Tag = ""
        Me.tjtxtEmailSubjectNew.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtEmailSubjectNew.TextBoxUsage = ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtEmailSubjectNew.TJLabelControl = Nothing
        Me.tjtxtEmailSubjectNew.ValueIsNumeric = False
        '
        'tjtxtEmailMessageNew
        '
        Me.tjtxtEmailMessageNew.AcceptsReturn = False
        Me.tjtxtEmailMessageNew.AccessibleName = "EMAIL_MESSAGE_NEW"
        Me.tjtxtEmailMessageNew.AllowPopup = False
        Me.tjtxtEmailMessageNew.AllowSpaces = False
        Me.tjtxtEmailMessageNew.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtEmailMessageNew.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtEmailMessageNew.DataBinding = ""
        Me.tjtxtEmailMessageNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtEmailMessageNew.IsAlphaNum = False
        Me.tjtxtEmailMessageNew.IsAlphaNumSpaces = False
        Me.tjtxtEmailMessageNew.IsAssetNo = False
        Me.tjtxtEmailMessageNew.IsPassword = False
        Me.tjtxtEmailMessageNew.IsPhoneNo = False
        Me.tjtxtEmailMessageNew.Location = New System.Drawing.Point(150, 265)
        Me.tjtxtEmailMessageNew.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtEmailMessageNew.MaxLength = 500
        Me.tjtxtEmailMessageNew.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtEmailMessageNew.Name = "tjtxtEmailMessageNew"
        Me.tjtxtEmailMessageNew.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtEmailMessageNew.ReadOnly = False
        Me.tjtxtEmailMessageNew.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtEmailMessageNew.Size = New System.Drawing.Size(411, 50)
        Me.tjtxtEmailMessageNew.TabIndex = 5
        Me.tjtxtEmailMessageNew.Tag = ""
        Me.tjtxtEmailMessageNew.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_MULTILINE
        Me.tjtxtEmailMessageNew.TextBoxUsage = ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtEmailMessageNew.TJLabelControl = Nothing
        Me.tjtxtEmailMessageNew.ValueIsNumeric = False
        '
        'tjtxtInvoiceApprovalPassword
        '
        Me.tjtxtInvoiceApprovalPassword.AcceptsReturn = False
        Me.tjtxtInvoiceApprovalPassword.AccessibleName = "INVOICE_APPROVAL_PASSWORD"
        Me.tjtxtInvoiceApprovalPassword.AllowPopup = False
        Me.tjtxtInvoiceApprovalPassword.AllowSpaces = False
        Me.tjtxtInvoiceApprovalPassword.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtInvoiceApprovalPassword.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtInvoiceApprovalPassword.DataBinding = ""
        Me.tjtxtInvoiceApprovalPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtInvoiceApprovalPassword.IsAlphaNum = False
        Me.tjtxtInvoiceApprovalPassword.IsAlphaNumSpaces = False
        Me.tjtxtInvoiceApprovalPassword.IsAssetNo = False
        Me.tjtxtInvoiceApprovalPassword.IsPassword = False
        Me.tjtxtInvoiceApprovalPassword.IsPhoneNo = False
        Me.tjtxtInvoiceApprovalPassword.Location = New System.Drawing.Point(200, 180)
        Me.tjtxtInvoiceApprovalPassword.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtInvoiceApprovalPassword.MaximumSize = New System.Drawing.Size(9999, 22)
        Me.tjtxtInvoiceApprovalPassword.MaxLength = 8
        Me.tjtxtInvoiceApprovalPassword.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtInvoiceApprovalPassword.Name = "tjtxtInvoiceApprovalPassword"
        Me.tjtxtInvoiceApprovalPassword.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtInvoiceApprovalPassword.ReadOnly = False
        Me.tjtxtInvoiceApprovalPassword.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtInvoiceApprovalPassword.Size = New System.Drawing.Size(100, 22)
        Me.tjtxtInvoiceApprovalPassword.TabIndex = 3
        Me.tjtxtInvoiceApprovalPassword.Tag = ""
        Me.tjtxtInvoiceApprovalPassword.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtInvoiceApprovalPassword.TextBoxUsage = ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtInvoiceApprovalPassword.TJLabelControl = Nothing
        Me.tjtxtInvoiceApprovalPassword.ValueIsNumeric = False
        '
        'tjtxtPONo
        '
        Me.tjtxtPONo.AcceptsReturn = False
        Me.tjtxtPONo.AccessibleName = "PO_NUMBER"
        Me.tjtxtPONo.AllowPopup = False
        Me.tjtxtPONo.AllowSpaces = False
        Me.tjtxtPONo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtPONo.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtPONo.DataBinding = ""
        Me.tjtxtPONo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtPONo.IsAlphaNum = False
        Me.tjtxtPONo.IsAlphaNumSpaces = False
        Me.tjtxtPONo.IsAssetNo = False
        Me.tjtxtPONo.IsPassword = False
        Me.tjtxtPONo.IsPhoneNo = False
        Me.tjtxtPONo.Location = New System.Drawing.Point(500, 32)
        Me.tjtxtPONo.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtPONo.MaximumSize = New System.Drawing.Size(9999, 22)
        Me.tjtxtPONo.MaxLength = 0
        Me.tjtxtPONo.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtPONo.Name = "tjtxtPONo"
        Me.tjtxtPONo.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtPONo.ReadOnly = True
        Me.tjtxtPONo.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtPONo.Size = New System.Drawing.Size(61, 22)
        Me.tjtxtPONo.TabIndex = 1060
        Me.tjtxtPONo.TabStop = False
        Me.tjtxtPONo.Tag = ""
        Me.tjtxtPONo.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtPONo.TextBoxUsage = ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtPONo.TJLabelControl = Nothing
        Me.tjtxtPONo.ValueIsNumeric = False
        '
        'lblEmailMessageReprint
        '
        Me.lblEmailMessageReprint.AccessibleDescription = "Ctrl0153"
        Me.lblEmailMessageReprint.AutoSize = True
        Me.lblEmailMessageReprint.Location = New System.Drawing.Point(10, 377)
        Me.lblEmailMessageReprint.Name = "lblEmailMessageReprint"
        Me.lblEmailMessageReprint.Size = New System.Drawing.Size(64, 17)
        Me.lblEmailMessageReprint.TabIndex = 1059
        Me.lblEmailMessageReprint.Text = "Message:"
        '
        'lblEmailSubjectReprint
        '
        Me.lblEmailSubjectReprint.AccessibleDescription = "Ctrl0152"
        Me.lblEmailSubjectReprint.AutoSize = True
        Me.lblEmailSubjectReprint.Location = New System.Drawing.Point(10, 352)
        Me.lblEmailSubjectReprint.Name = "lblEmailSubjectReprint"
        Me.lblEmailSubjectReprint.Size = New System.Drawing.Size(53, 17)
        Me.lblEmailSubjectReprint.TabIndex = 1058
        Me.lblEmailSubjectReprint.Text = "Subject:"
        '
        'lblEmailReprint
        '
        Me.lblEmailReprint.AccessibleDescription = "Ctrl0151"
        Me.lblEmailReprint.AutoSize = True
        Me.lblEmailReprint.Location = New System.Drawing.Point(10, 330)
        Me.lblEmailReprint.Name = "lblEmailReprint"
        Me.lblEmailReprint.Size = New System.Drawing.Size(130, 17)
        Me.lblEmailReprint.TabIndex = 1057
        Me.lblEmailReprint.Text = "E-mail - Order Copy "
        '
        'lblEmailMessageNew
        '
        Me.lblEmailMessageNew.AccessibleDescription = "Ctrl0153"
        Me.lblEmailMessageNew.AutoSize = True
        Me.lblEmailMessageNew.Location = New System.Drawing.Point(10, 267)
        Me.lblEmailMessageNew.Name = "lblEmailMessageNew"
        Me.lblEmailMessageNew.Size = New System.Drawing.Size(64, 17)
        Me.lblEmailMessageNew.TabIndex = 1056
        Me.lblEmailMessageNew.Text = "Message:"
        '
        'lblEmailSubjectNew
        '
        Me.lblEmailSubjectNew.AccessibleDescription = "Ctrl0152"
        Me.lblEmailSubjectNew.AutoSize = True
        Me.lblEmailSubjectNew.Location = New System.Drawing.Point(10, 242)
        Me.lblEmailSubjectNew.Name = "lblEmailSubjectNew"
        Me.lblEmailSubjectNew.Size = New System.Drawing.Size(53, 17)
        Me.lblEmailSubjectNew.TabIndex = 1055
        Me.lblEmailSubjectNew.Text = "Subject:"
        '
        'lblEmailNew
        '
        Me.lblEmailNew.AccessibleDescription = "Ctrl0150"
        Me.lblEmailNew.AutoSize = True
        Me.lblEmailNew.Location = New System.Drawing.Point(10, 220)
        Me.lblEmailNew.Name = "lblEmailNew"
        Me.lblEmailNew.Size = New System.Drawing.Size(126, 17)
        Me.lblEmailNew.TabIndex = 1054
        Me.lblEmailNew.Text = "E-mail - New Order "
        '
        'lblInvoiceApprovalPassword
        '
        Me.lblInvoiceApprovalPassword.AccessibleDescription = "Ctrl0158"
        Me.lblInvoiceApprovalPassword.AutoSize = True
        Me.lblInvoiceApprovalPassword.Location = New System.Drawing.Point(10, 182)
        Me.lblInvoiceApprovalPassword.Name = "lblInvoiceApprovalPassword"
        Me.lblInvoiceApprovalPassword.Size = New System.Drawing.Size(177, 17)
        Me.lblInvoiceApprovalPassword.TabIndex = 1053
        Me.lblInvoiceApprovalPassword.Text = "Password - Unfulfilled Order:"
        '
        'lblInvoiceApproval
        '
        Me.lblInvoiceApproval.AccessibleDescription = "Ctrl0157"
        Me.lblInvoiceApproval.AutoSize = True
        Me.lblInvoiceApproval.Location = New System.Drawing.Point(10, 160)
        Me.lblInvoiceApproval.Name = "lblInvoiceApproval"
        Me.lblInvoiceApproval.Size = New System.Drawing.Size(109, 17)
        Me.lblInvoiceApproval.TabIndex = 1052
        Me.lblInvoiceApproval.Text = "Invoice Approval "
        '
        'lblPrintOptions
        '
        Me.lblPrintOptions.AccessibleDescription = "Ctrl0154"
        Me.lblPrintOptions.AutoSize = True
        Me.lblPrintOptions.Location = New System.Drawing.Point(10, 105)
        Me.lblPrintOptions.Name = "lblPrintOptions"
        Me.lblPrintOptions.Size = New System.Drawing.Size(88, 17)
        Me.lblPrintOptions.TabIndex = 1051
        Me.lblPrintOptions.Text = "Print Options "
        '
        'chkAutofulfilment
        '
        Me.chkAutofulfilment.AccessibleDescription = "litAutoFulfilment"
        Me.chkAutofulfilment.AccessibleName = "AUTO_FULFIL"
        Me.chkAutofulfilment.AutoSize = True
        Me.chkAutofulfilment.Location = New System.Drawing.Point(10, 76)
        Me.chkAutofulfilment.Name = "chkAutofulfilment"
        Me.chkAutofulfilment.Size = New System.Drawing.Size(113, 21)
        Me.chkAutofulfilment.TabIndex = 2
        Me.chkAutofulfilment.Text = "Auto Fulfilment"
        '
        'chkPrintHeadersAndFooters
        '
        Me.chkPrintHeadersAndFooters.AccessibleDescription = "Ctrl0155"
        Me.chkPrintHeadersAndFooters.AccessibleName = "PRINT_HEADERS_AND_FOOTERS"
        Me.chkPrintHeadersAndFooters.AutoSize = True
        Me.chkPrintHeadersAndFooters.BackColor = System.Drawing.SystemColors.Control
        Me.chkPrintHeadersAndFooters.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPrintHeadersAndFooters.Enabled = False
        Me.chkPrintHeadersAndFooters.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPrintHeadersAndFooters.Location = New System.Drawing.Point(10, 122)
        Me.chkPrintHeadersAndFooters.Name = "chkPrintHeadersAndFooters"
        Me.chkPrintHeadersAndFooters.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPrintHeadersAndFooters.Size = New System.Drawing.Size(241, 21)
        Me.chkPrintHeadersAndFooters.TabIndex = 2
        Me.chkPrintHeadersAndFooters.Text = "Apply heading to printed documents"
        Me.chkPrintHeadersAndFooters.UseVisualStyleBackColor = False
        '
        'chkRestrictExpenseType
        '
        Me.chkRestrictExpenseType.AccessibleDescription = "Ctrl0156"
        Me.chkRestrictExpenseType.AccessibleName = "RESTRICT_EXPENSE_TYPE"
        Me.chkRestrictExpenseType.AutoSize = True
        Me.chkRestrictExpenseType.BackColor = System.Drawing.SystemColors.Control
        Me.chkRestrictExpenseType.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkRestrictExpenseType.Enabled = False
        Me.chkRestrictExpenseType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRestrictExpenseType.Location = New System.Drawing.Point(10, 55)
        Me.chkRestrictExpenseType.Name = "chkRestrictExpenseType"
        Me.chkRestrictExpenseType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkRestrictExpenseType.Size = New System.Drawing.Size(240, 21)
        Me.chkRestrictExpenseType.TabIndex = 1
        Me.chkRestrictExpenseType.Text = "Restrict Orders to one Expense Type"
        Me.chkRestrictExpenseType.UseVisualStyleBackColor = False
        '
        'lblPONo
        '
        Me.lblPONo.AccessibleDescription = "Ctrl0031"
        Me.lblPONo.AutoSize = True
        Me.lblPONo.Location = New System.Drawing.Point(300, 32)
        Me.lblPONo.Name = "lblPONo"
        Me.lblPONo.Size = New System.Drawing.Size(181, 17)
        Me.lblPONo.TabIndex = 1048
        Me.lblPONo.Text = "Last Purchase Order Number:"
        '
        'lblDocLanguage
        '
        Me.lblDocLanguage.AccessibleDescription = "fennofenDocLanguage"
        Me.lblDocLanguage.AutoSize = True
        Me.lblDocLanguage.Location = New System.Drawing.Point(10, 32)
        Me.lblDocLanguage.Name = "lblDocLanguage"
        Me.lblDocLanguage.Size = New System.Drawing.Size(131, 17)
        Me.lblDocLanguage.TabIndex = 1047
        Me.lblDocLanguage.Text = "Document Language:"
        '
        'lblPO
        '
        Me.lblPO.AccessibleDescription = "fennofenPurchaseOrder"
        Me.lblPO.AutoSize = True
        Me.lblPO.Location = New System.Drawing.Point(10, 10)
        Me.lblPO.Name = "lblPO"
        Me.lblPO.Size = New System.Drawing.Size(99, 17)
        Me.lblPO.TabIndex = 1046
        Me.lblPO.Text = "Purchase Order"
        '
        'pnlAccountLedgers
        '
        Me.pnlAccountLedgers.Controls.Add(Me.chkFMASubledger_9)
        Me.pnlAccountLedgers.Controls.Add(Me.chkFMASubledger_8)
        Me.pnlAccountLedgers.Controls.Add(Me.chkFMASubledger_7)
        Me.pnlAccountLedgers.Controls.Add(Me.chkFMASubledger_6)
        Me.pnlAccountLedgers.Controls.Add(Me.chkFMASubledger_5)
        Me.pnlAccountLedgers.Controls.Add(Me.chkFMASubledger_4)
        Me.pnlAccountLedgers.Controls.Add(Me.chkFMASubledger_3)
        Me.pnlAccountLedgers.Controls.Add(Me.chkFMASubledger_2)
        Me.pnlAccountLedgers.Controls.Add(Me.chkFMASubledger_1)
        Me.pnlAccountLedgers.Controls.Add(Me.lblSuppSublegders)
        Me.pnlAccountLedgers.Location = New System.Drawing.Point(10, 450)
        Me.pnlAccountLedgers.Name = "pnlAccountLedgers"
        Me.pnlAccountLedgers.Size = New System.Drawing.Size(526, 50)
        Me.pnlAccountLedgers.TabIndex = 8
        '
        'chkFMASubledger_9
        '
        Me.chkFMASubledger_9.AccessibleName = ""
        Me.chkFMASubledger_9.BackColor = System.Drawing.SystemColors.Control
        Me.chkFMASubledger_9.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFMASubledger_9.Enabled = False
        Me.chkFMASubledger_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFMASubledger_9.Location = New System.Drawing.Point(357, 20)
        Me.chkFMASubledger_9.Name = "chkFMASubledger_9"
        Me.chkFMASubledger_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFMASubledger_9.Size = New System.Drawing.Size(38, 22)
        Me.chkFMASubledger_9.TabIndex = 16
        Me.chkFMASubledger_9.Text = "&9"
        Me.chkFMASubledger_9.UseVisualStyleBackColor = False
        '
        'chkFMASubledger_8
        '
        Me.chkFMASubledger_8.AccessibleName = ""
        Me.chkFMASubledger_8.BackColor = System.Drawing.SystemColors.Control
        Me.chkFMASubledger_8.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFMASubledger_8.Enabled = False
        Me.chkFMASubledger_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFMASubledger_8.Location = New System.Drawing.Point(313, 20)
        Me.chkFMASubledger_8.Name = "chkFMASubledger_8"
        Me.chkFMASubledger_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFMASubledger_8.Size = New System.Drawing.Size(38, 22)
        Me.chkFMASubledger_8.TabIndex = 15
        Me.chkFMASubledger_8.Text = "&8"
        Me.chkFMASubledger_8.UseVisualStyleBackColor = False
        '
        'chkFMASubledger_7
        '
        Me.chkFMASubledger_7.AccessibleName = ""
        Me.chkFMASubledger_7.BackColor = System.Drawing.SystemColors.Control
        Me.chkFMASubledger_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFMASubledger_7.Enabled = False
        Me.chkFMASubledger_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFMASubledger_7.Location = New System.Drawing.Point(269, 20)
        Me.chkFMASubledger_7.Name = "chkFMASubledger_7"
        Me.chkFMASubledger_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFMASubledger_7.Size = New System.Drawing.Size(38, 22)
        Me.chkFMASubledger_7.TabIndex = 14
        Me.chkFMASubledger_7.Text = "&7"
        Me.chkFMASubledger_7.UseVisualStyleBackColor = False
        '
        'chkFMASubledger_6
        '
        Me.chkFMASubledger_6.AccessibleName = ""
        Me.chkFMASubledger_6.BackColor = System.Drawing.SystemColors.Control
        Me.chkFMASubledger_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFMASubledger_6.Enabled = False
        Me.chkFMASubledger_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFMASubledger_6.Location = New System.Drawing.Point(225, 20)
        Me.chkFMASubledger_6.Name = "chkFMASubledger_6"
        Me.chkFMASubledger_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFMASubledger_6.Size = New System.Drawing.Size(38, 22)
        Me.chkFMASubledger_6.TabIndex = 13
        Me.chkFMASubledger_6.Text = "&6"
        Me.chkFMASubledger_6.UseVisualStyleBackColor = False
        '
        'chkFMASubledger_5
        '
        Me.chkFMASubledger_5.AccessibleName = ""
        Me.chkFMASubledger_5.BackColor = System.Drawing.SystemColors.Control
        Me.chkFMASubledger_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFMASubledger_5.Enabled = False
        Me.chkFMASubledger_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFMASubledger_5.Location = New System.Drawing.Point(181, 20)
        Me.chkFMASubledger_5.Name = "chkFMASubledger_5"
        Me.chkFMASubledger_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFMASubledger_5.Size = New System.Drawing.Size(38, 22)
        Me.chkFMASubledger_5.TabIndex = 12
        Me.chkFMASubledger_5.Text = "&5"
        Me.chkFMASubledger_5.UseVisualStyleBackColor = False
        '
        'chkFMASubledger_4
        '
        Me.chkFMASubledger_4.AccessibleName = ""
        Me.chkFMASubledger_4.BackColor = System.Drawing.SystemColors.Control
        Me.chkFMASubledger_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFMASubledger_4.Enabled = False
        Me.chkFMASubledger_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFMASubledger_4.Location = New System.Drawing.Point(137, 20)
        Me.chkFMASubledger_4.Name = "chkFMASubledger_4"
        Me.chkFMASubledger_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFMASubledger_4.Size = New System.Drawing.Size(38, 22)
        Me.chkFMASubledger_4.TabIndex = 11
        Me.chkFMASubledger_4.Text = "&4"
        Me.chkFMASubledger_4.UseVisualStyleBackColor = False
        '
        'chkFMASubledger_3
        '
        Me.chkFMASubledger_3.AccessibleName = ""
        Me.chkFMASubledger_3.BackColor = System.Drawing.SystemColors.Control
        Me.chkFMASubledger_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFMASubledger_3.Enabled = False
        Me.chkFMASubledger_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFMASubledger_3.Location = New System.Drawing.Point(93, 20)
        Me.chkFMASubledger_3.Name = "chkFMASubledger_3"
        Me.chkFMASubledger_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFMASubledger_3.Size = New System.Drawing.Size(38, 22)
        Me.chkFMASubledger_3.TabIndex = 10
        Me.chkFMASubledger_3.Text = "&3"
        Me.chkFMASubledger_3.UseVisualStyleBackColor = False
        '
        'chkFMASubledger_2
        '
        Me.chkFMASubledger_2.AccessibleName = ""
        Me.chkFMASubledger_2.BackColor = System.Drawing.SystemColors.Control
        Me.chkFMASubledger_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFMASubledger_2.Enabled = False
        Me.chkFMASubledger_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFMASubledger_2.Location = New System.Drawing.Point(49, 20)
        Me.chkFMASubledger_2.Name = "chkFMASubledger_2"
        Me.chkFMASubledger_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFMASubledger_2.Size = New System.Drawing.Size(38, 22)
        Me.chkFMASubledger_2.TabIndex = 9
        Me.chkFMASubledger_2.Text = "&2"
        Me.chkFMASubledger_2.UseVisualStyleBackColor = False
        '
        'chkFMASubledger_1
        '
        Me.chkFMASubledger_1.AccessibleName = ""
        Me.chkFMASubledger_1.BackColor = System.Drawing.SystemColors.Control
        Me.chkFMASubledger_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFMASubledger_1.Enabled = False
        Me.chkFMASubledger_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFMASubledger_1.Location = New System.Drawing.Point(5, 20)
        Me.chkFMASubledger_1.Name = "chkFMASubledger_1"
        Me.chkFMASubledger_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFMASubledger_1.Size = New System.Drawing.Size(38, 22)
        Me.chkFMASubledger_1.TabIndex = 8
        Me.chkFMASubledger_1.Text = "&1"
        Me.chkFMASubledger_1.UseVisualStyleBackColor = False
        '
        'lblSuppSublegders
        '
        Me.lblSuppSublegders.AccessibleDescription = "Ctrl0022"
        Me.lblSuppSublegders.AutoSize = True
        Me.lblSuppSublegders.Location = New System.Drawing.Point(0, 0)
        Me.lblSuppSublegders.Name = "lblSuppSublegders"
        Me.lblSuppSublegders.Size = New System.Drawing.Size(353, 17)
        Me.lblSuppSublegders.TabIndex = 82
        Me.lblSuppSublegders.Text = "These FMA subledgers may include ""FMA-Fennofen Suppliers"" "
        '
        'linData_0
        '
        Me.linData_0.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.linData_0.ColourDarkLine = System.Drawing.Color.FromArgb(153, 180, 209)
        Me.linData_0.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.linData_0.FlatLineSize = 1
        Me.linData_0.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.linData_0.LineStyle = CType(4, TJUI1.ucTJContlsLine.TJLineStylesEnum)
        Me.linData_0.Location = New System.Drawing.Point(3, 100)
        Me.linData_0.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.linData_0.Name = "linData_0"
        Me.linData_0.Size = New System.Drawing.Size(600, 1)
        Me.linData_0.TabIndex = 1044
        Me.linData_0.TabStop = False
        '
        'frmFennofenParameters
        '
        Me.AcceptButton = Me.btnOK
        Me.AccessibleDescription = ""
        Me.AccessibleName = "Parameters"
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(574, 561)
        Me.Controls.Add(Me.pnlData)
        Me.Controls.Add(Me.pnlButtons)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFennofenParameters"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Fennofen Parameters"
        Me.pnlButtons.ResumeLayout(False)
        Me.pnlData.ResumeLayout(False)
        Me.pnlData.PerformLayout()
        Me.pnlAccountLedgers.ResumeLayout(False)
        Me.pnlAccountLedgers.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
