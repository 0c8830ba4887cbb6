<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucDbtrRmdrLetterTemplates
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucDbtrRmdrLetterTemplates))
        Me.chkPrintLetterhead = New System.Windows.Forms.CheckBox()
        Me.lblHeadingNarrative = New System.Windows.Forms.Label()
        Me.txtHeaderText = New System.Windows.Forms.TextBox()
        Me.btnPreview = New System.Windows.Forms.Button()
        Me.btnSaveParameters = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblAutoEmailing = New System.Windows.Forms.Label()
        Me.chkAllowAutoEmail = New System.Windows.Forms.CheckBox()
        Me.lblEmailSubject = New System.Windows.Forms.Label()
        Me.lblEmailMessage = New System.Windows.Forms.Label()
        Me.txtEmailMessage = New System.Windows.Forms.TextBox()
        Me.txtEmailSubject = New System.Windows.Forms.TextBox()
        Me.Version = New System.Windows.Forms.Label()
        Me.txtLetterName = New System.Windows.Forms.TextBox()
        Me.lblLetterName = New System.Windows.Forms.Label()
        Me.txtTitle = New System.Windows.Forms.TextBox()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.txtAboveGrdTotText = New System.Windows.Forms.TextBox()
        Me.lblAboveGrdTotText = New System.Windows.Forms.Label()
        Me.chkSingleAmountColumn = New System.Windows.Forms.CheckBox()
        Me.txtBelowGrdTotText = New System.Windows.Forms.TextBox()
        Me.lblBelowGrdTotText = New System.Windows.Forms.Label()
        Me.txtFooterText = New System.Windows.Forms.TextBox()
        Me.lblFooterNarrative = New System.Windows.Forms.Label()
        Me.lblLinesUsedHeaderNarrative = New System.Windows.Forms.Label()
        Me.lblLinesUsedFooterNarrative = New System.Windows.Forms.Label()
        Me.c1cboLanguage = New C1.Win.C1List.C1Combo()
        Me.lblLanguage = New System.Windows.Forms.Label()
        Me.c1cboReminder = New C1.Win.C1List.C1Combo()
        Me.lblReminder = New System.Windows.Forms.Label()
        Me.txtDatePrefix = New System.Windows.Forms.TextBox()
        Me.lblDatePrefix = New System.Windows.Forms.Label()
        Me.btnCopyToNew = New System.Windows.Forms.Button()
        Me.tjlnEmailBase = New TJUI1.ucTJContlsLine()
        Me.UcTJContlsFormHeader1 = New TJUI1.ucTJContlsFormHeader()
        Me.UcTJContlsLine1 = New TJUI1.ucTJContlsLine()
        Me.UcTJContlsLine2 = New TJUI1.ucTJContlsLine()
        Me.dspPreview = New LanriTra.ucDbtrRmdrLettersPreview()
        CType(Me.c1cboLanguage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1cboReminder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkPrintLetterhead
        '
        Me.chkPrintLetterhead.AutoSize = True
        Me.chkPrintLetterhead.Location = New System.Drawing.Point(6, 93)
        Me.chkPrintLetterhead.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chkPrintLetterhead.Name = "chkPrintLetterhead"
        Me.chkPrintLetterhead.Size = New System.Drawing.Size(241, 21)
        Me.chkPrintLetterhead.TabIndex = 4
        Me.chkPrintLetterhead.Tag = "FMADbtrRmdrTemplatesApplyHeading"
        Me.chkPrintLetterhead.Text = "Apply heading to printed documents"
        Me.chkPrintLetterhead.UseVisualStyleBackColor = True
        '
        'lblHeadingNarrative
        '
        Me.lblHeadingNarrative.AutoSize = True
        Me.lblHeadingNarrative.Location = New System.Drawing.Point(3, 117)
        Me.lblHeadingNarrative.Name = "lblHeadingNarrative"
        Me.lblHeadingNarrative.Size = New System.Drawing.Size(115, 17)
        Me.lblHeadingNarrative.TabIndex = 13
        Me.lblHeadingNarrative.Text = "Heading Narrative"
        '
        'txtHeaderText
        '
        Me.txtHeaderText.AcceptsReturn = True
        Me.txtHeaderText.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.txtHeaderText.Location = New System.Drawing.Point(6, 137)
        Me.txtHeaderText.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtHeaderText.MaxLength = 3000
        Me.txtHeaderText.Multiline = True
        Me.txtHeaderText.Name = "txtHeaderText"
        Me.txtHeaderText.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtHeaderText.Size = New System.Drawing.Size(716, 102)
        Me.txtHeaderText.TabIndex = 5
        Me.txtHeaderText.Tag = "FMADbtrRmdrTemplatesHeadingNarrative"
        Me.txtHeaderText.Text = "1" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "2" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "3" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "4" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) &
    "5" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "6" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "7" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "8" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "9" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "10" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'btnPreview
        '
        Me.btnPreview.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPreview.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPreview.Location = New System.Drawing.Point(8, 625)
        Me.btnPreview.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(90, 25)
        Me.btnPreview.TabIndex = 14
        Me.btnPreview.Tag = "FMADbtrRmdrTemplatesPreview"
        Me.btnPreview.Text = "Preview"
        Me.btnPreview.UseVisualStyleBackColor = True
        '
        'btnSaveParameters
        '
        Me.btnSaveParameters.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSaveParameters.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSaveParameters.Location = New System.Drawing.Point(652, 625)
        Me.btnSaveParameters.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnSaveParameters.Name = "btnSaveParameters"
        Me.btnSaveParameters.Size = New System.Drawing.Size(90, 25)
        Me.btnSaveParameters.TabIndex = 16
        Me.btnSaveParameters.Tag = "FMADbtrRmdrTemplatesSave"
        Me.btnSaveParameters.Text = "Save"
        Me.btnSaveParameters.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Location = New System.Drawing.Point(752, 625)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 25)
        Me.btnCancel.TabIndex = 17
        Me.btnCancel.Tag = "FMADbtrRmdrTemplatesCancel"
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'lblAutoEmailing
        '
        Me.lblAutoEmailing.AutoSize = True
        Me.lblAutoEmailing.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!)
        Me.lblAutoEmailing.ForeColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(9, Byte), Integer))
        Me.lblAutoEmailing.Location = New System.Drawing.Point(13, 461)
        Me.lblAutoEmailing.Name = "lblAutoEmailing"
        Me.lblAutoEmailing.Size = New System.Drawing.Size(131, 17)
        Me.lblAutoEmailing.TabIndex = 69
        Me.lblAutoEmailing.Text = "Automatic E-mailing"
        '
        'chkAllowAutoEmail
        '
        Me.chkAllowAutoEmail.AutoSize = True
        Me.chkAllowAutoEmail.Location = New System.Drawing.Point(6, 487)
        Me.chkAllowAutoEmail.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chkAllowAutoEmail.Name = "chkAllowAutoEmail"
        Me.chkAllowAutoEmail.Size = New System.Drawing.Size(296, 21)
        Me.chkAllowAutoEmail.TabIndex = 11
        Me.chkAllowAutoEmail.Tag = "FMADbtrRmdrTemplatesAllowEmail"
        Me.chkAllowAutoEmail.Text = "Allow documents to be e-mailed automatically"
        Me.chkAllowAutoEmail.UseVisualStyleBackColor = True
        '
        'lblEmailSubject
        '
        Me.lblEmailSubject.AutoSize = True
        Me.lblEmailSubject.Location = New System.Drawing.Point(3, 513)
        Me.lblEmailSubject.Name = "lblEmailSubject"
        Me.lblEmailSubject.Size = New System.Drawing.Size(89, 17)
        Me.lblEmailSubject.TabIndex = 71
        Me.lblEmailSubject.Text = "E-mail subject"
        '
        'lblEmailMessage
        '
        Me.lblEmailMessage.AutoSize = True
        Me.lblEmailMessage.Location = New System.Drawing.Point(3, 543)
        Me.lblEmailMessage.Name = "lblEmailMessage"
        Me.lblEmailMessage.Size = New System.Drawing.Size(100, 17)
        Me.lblEmailMessage.TabIndex = 72
        Me.lblEmailMessage.Text = "E-mail message"
        '
        'txtEmailMessage
        '
        Me.txtEmailMessage.AcceptsReturn = True
        Me.txtEmailMessage.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmailMessage.Location = New System.Drawing.Point(113, 540)
        Me.txtEmailMessage.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtEmailMessage.MaxLength = 500
        Me.txtEmailMessage.Multiline = True
        Me.txtEmailMessage.Name = "txtEmailMessage"
        Me.txtEmailMessage.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtEmailMessage.Size = New System.Drawing.Size(728, 72)
        Me.txtEmailMessage.TabIndex = 13
        Me.txtEmailMessage.Tag = "FMADbtrRmdrTemplatesEmailMessage"
        Me.txtEmailMessage.Text = "Account Statement Attached"
        '
        'txtEmailSubject
        '
        Me.txtEmailSubject.Location = New System.Drawing.Point(113, 510)
        Me.txtEmailSubject.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtEmailSubject.MaxLength = 100
        Me.txtEmailSubject.Name = "txtEmailSubject"
        Me.txtEmailSubject.Size = New System.Drawing.Size(728, 25)
        Me.txtEmailSubject.TabIndex = 12
        Me.txtEmailSubject.Tag = "FMADbtrRmdrTemplatesEmailSubject"
        '
        'Version
        '
        Me.Version.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Version.AutoSize = True
        Me.Version.ForeColor = System.Drawing.SystemColors.AppWorkspace
        Me.Version.Location = New System.Drawing.Point(110, 629)
        Me.Version.Name = "Version"
        Me.Version.Size = New System.Drawing.Size(141, 17)
        Me.Version.TabIndex = 79
        Me.Version.Text = "Version {0}.{1:00}.{2}.{3}"
        '
        'txtLetterName
        '
        Me.txtLetterName.Location = New System.Drawing.Point(113, 36)
        Me.txtLetterName.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtLetterName.MaxLength = 40
        Me.txtLetterName.Name = "txtLetterName"
        Me.txtLetterName.Size = New System.Drawing.Size(395, 25)
        Me.txtLetterName.TabIndex = 0
        Me.txtLetterName.Tag = "FMADbtrRmdrTemplatesTemplateName"
        '
        'lblLetterName
        '
        Me.lblLetterName.AutoSize = True
        Me.lblLetterName.Location = New System.Drawing.Point(3, 39)
        Me.lblLetterName.Name = "lblLetterName"
        Me.lblLetterName.Size = New System.Drawing.Size(100, 17)
        Me.lblLetterName.TabIndex = 105
        Me.lblLetterName.Text = "Template Name"
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(113, 66)
        Me.txtTitle.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTitle.MaxLength = 30
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(395, 25)
        Me.txtTitle.TabIndex = 2
        Me.txtTitle.Tag = "FMADbtrRmdrTemplatesTitle"
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Location = New System.Drawing.Point(3, 69)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(32, 17)
        Me.lblTitle.TabIndex = 107
        Me.lblTitle.Text = "Title"
        '
        'txtAboveGrdTotText
        '
        Me.txtAboveGrdTotText.Location = New System.Drawing.Point(340, 245)
        Me.txtAboveGrdTotText.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAboveGrdTotText.MaxLength = 80
        Me.txtAboveGrdTotText.Name = "txtAboveGrdTotText"
        Me.txtAboveGrdTotText.Size = New System.Drawing.Size(501, 25)
        Me.txtAboveGrdTotText.TabIndex = 6
        Me.txtAboveGrdTotText.Tag = "FMADbtrRmdrTemplatesTotalAbove"
        '
        'lblAboveGrdTotText
        '
        Me.lblAboveGrdTotText.AutoSize = True
        Me.lblAboveGrdTotText.Location = New System.Drawing.Point(3, 248)
        Me.lblAboveGrdTotText.Name = "lblAboveGrdTotText"
        Me.lblAboveGrdTotText.Size = New System.Drawing.Size(325, 17)
        Me.lblAboveGrdTotText.TabIndex = 109
        Me.lblAboveGrdTotText.Text = "Total Above the Grid Narrative (single currency letters)"
        '
        'chkSingleAmountColumn
        '
        Me.chkSingleAmountColumn.AutoSize = True
        Me.chkSingleAmountColumn.Location = New System.Drawing.Point(6, 276)
        Me.chkSingleAmountColumn.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chkSingleAmountColumn.Name = "chkSingleAmountColumn"
        Me.chkSingleAmountColumn.Size = New System.Drawing.Size(295, 21)
        Me.chkSingleAmountColumn.TabIndex = 7
        Me.chkSingleAmountColumn.Tag = "FMADbtrRmdrTemplatesSingleAmountColumn"
        Me.chkSingleAmountColumn.Text = "Single Amount Column (""c"" to indicate credits)"
        Me.chkSingleAmountColumn.UseVisualStyleBackColor = True
        '
        'txtBelowGrdTotText
        '
        Me.txtBelowGrdTotText.Location = New System.Drawing.Point(340, 305)
        Me.txtBelowGrdTotText.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtBelowGrdTotText.MaxLength = 80
        Me.txtBelowGrdTotText.Name = "txtBelowGrdTotText"
        Me.txtBelowGrdTotText.Size = New System.Drawing.Size(501, 25)
        Me.txtBelowGrdTotText.TabIndex = 9
        Me.txtBelowGrdTotText.Tag = "FMADbtrRmdrTemplatesTotalBelow"
        '
        'lblBelowGrdTotText
        '
        Me.lblBelowGrdTotText.AutoSize = True
        Me.lblBelowGrdTotText.Location = New System.Drawing.Point(3, 308)
        Me.lblBelowGrdTotText.Name = "lblBelowGrdTotText"
        Me.lblBelowGrdTotText.Size = New System.Drawing.Size(183, 17)
        Me.lblBelowGrdTotText.TabIndex = 113
        Me.lblBelowGrdTotText.Text = "Total Below the Grid Narrative"
        '
        'txtFooterText
        '
        Me.txtFooterText.AcceptsReturn = True
        Me.txtFooterText.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.txtFooterText.Location = New System.Drawing.Point(6, 354)
        Me.txtFooterText.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtFooterText.MaxLength = 3000
        Me.txtFooterText.Multiline = True
        Me.txtFooterText.Name = "txtFooterText"
        Me.txtFooterText.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtFooterText.Size = New System.Drawing.Size(716, 102)
        Me.txtFooterText.TabIndex = 10
        Me.txtFooterText.Tag = "FMADbtrRmdrTemplatesFooterNarrative"
        Me.txtFooterText.Text = "1" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "2" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "3" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "4" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) &
    "5" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "6" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "7" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "8" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "9" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "10" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'lblFooterNarrative
        '
        Me.lblFooterNarrative.AutoSize = True
        Me.lblFooterNarrative.Location = New System.Drawing.Point(3, 334)
        Me.lblFooterNarrative.Name = "lblFooterNarrative"
        Me.lblFooterNarrative.Size = New System.Drawing.Size(104, 17)
        Me.lblFooterNarrative.TabIndex = 115
        Me.lblFooterNarrative.Text = "Footer Narrative"
        '
        'lblLinesUsedHeaderNarrative
        '
        Me.lblLinesUsedHeaderNarrative.Location = New System.Drawing.Point(349, 117)
        Me.lblLinesUsedHeaderNarrative.Name = "lblLinesUsedHeaderNarrative"
        Me.lblLinesUsedHeaderNarrative.Size = New System.Drawing.Size(371, 17)
        Me.lblLinesUsedHeaderNarrative.TabIndex = 116
        Me.lblLinesUsedHeaderNarrative.Text = "20 Lines used out a Maximum 30 Allowed "
        Me.lblLinesUsedHeaderNarrative.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLinesUsedFooterNarrative
        '
        Me.lblLinesUsedFooterNarrative.Location = New System.Drawing.Point(349, 334)
        Me.lblLinesUsedFooterNarrative.Name = "lblLinesUsedFooterNarrative"
        Me.lblLinesUsedFooterNarrative.Size = New System.Drawing.Size(371, 17)
        Me.lblLinesUsedFooterNarrative.TabIndex = 117
        Me.lblLinesUsedFooterNarrative.Text = "20 Lines used out a Maximum 30 Allowed "
        Me.lblLinesUsedFooterNarrative.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'c1cboLanguage
        '
        Me.c1cboLanguage.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.c1cboLanguage.Caption = ""
        Me.c1cboLanguage.CaptionHeight = 0
        Me.c1cboLanguage.CaptionVisible = False
        Me.c1cboLanguage.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.c1cboLanguage.ColumnCaptionHeight = 17
        Me.c1cboLanguage.ColumnFooterHeight = 17
        Me.c1cboLanguage.ColumnHeaders = False
        Me.c1cboLanguage.ComboStyle = C1.Win.C1List.ComboStyleEnum.DropdownList
        Me.c1cboLanguage.ContentHeight = 15
        Me.c1cboLanguage.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.c1cboLanguage.EditorBackColor = System.Drawing.SystemColors.Window
        Me.c1cboLanguage.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1cboLanguage.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.c1cboLanguage.EditorHeight = 15
        Me.c1cboLanguage.Images.Add(CType(resources.GetObject("c1cboLanguage.Images"), System.Drawing.Image))
        Me.c1cboLanguage.ItemHeight = 15
        Me.c1cboLanguage.Location = New System.Drawing.Point(615, 39)
        Me.c1cboLanguage.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1cboLanguage.MatchCol = C1.Win.C1List.MatchColEnum.Current
        Me.c1cboLanguage.MatchEntryTimeout = CType(2000, Long)
        Me.c1cboLanguage.MaxDropDownItems = CType(5, Short)
        Me.c1cboLanguage.MaxLength = 32767
        Me.c1cboLanguage.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.c1cboLanguage.Name = "c1cboLanguage"
        Me.c1cboLanguage.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.c1cboLanguage.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1cboLanguage.Size = New System.Drawing.Size(226, 21)
        Me.c1cboLanguage.TabIndex = 1
        Me.c1cboLanguage.Tag = "FMADbtrRmdrTemplatesLanguage"
        Me.c1cboLanguage.PropBag = resources.GetString("c1cboLanguage.PropBag")
        '
        'lblLanguage
        '
        Me.lblLanguage.AutoSize = True
        Me.lblLanguage.Location = New System.Drawing.Point(516, 39)
        Me.lblLanguage.Name = "lblLanguage"
        Me.lblLanguage.Size = New System.Drawing.Size(65, 17)
        Me.lblLanguage.TabIndex = 135
        Me.lblLanguage.Text = "Language"
        '
        'c1cboReminder
        '
        Me.c1cboReminder.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.c1cboReminder.Caption = ""
        Me.c1cboReminder.CaptionHeight = 0
        Me.c1cboReminder.CaptionVisible = False
        Me.c1cboReminder.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.c1cboReminder.ColumnCaptionHeight = 17
        Me.c1cboReminder.ColumnFooterHeight = 17
        Me.c1cboReminder.ColumnHeaders = False
        Me.c1cboReminder.ComboStyle = C1.Win.C1List.ComboStyleEnum.DropdownList
        Me.c1cboReminder.ContentHeight = 15
        Me.c1cboReminder.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.c1cboReminder.EditorBackColor = System.Drawing.SystemColors.Window
        Me.c1cboReminder.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1cboReminder.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.c1cboReminder.EditorHeight = 15
        Me.c1cboReminder.Images.Add(CType(resources.GetObject("c1cboReminder.Images"), System.Drawing.Image))
        Me.c1cboReminder.ItemHeight = 15
        Me.c1cboReminder.Location = New System.Drawing.Point(741, 277)
        Me.c1cboReminder.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1cboReminder.MatchCol = C1.Win.C1List.MatchColEnum.Current
        Me.c1cboReminder.MatchEntryTimeout = CType(2000, Long)
        Me.c1cboReminder.MaxDropDownItems = CType(5, Short)
        Me.c1cboReminder.MaxLength = 32767
        Me.c1cboReminder.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.c1cboReminder.Name = "c1cboReminder"
        Me.c1cboReminder.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.c1cboReminder.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1cboReminder.Size = New System.Drawing.Size(100, 21)
        Me.c1cboReminder.TabIndex = 8
        Me.c1cboReminder.Tag = "FMADbtrRmdrTemplatesReminderNumber"
        Me.c1cboReminder.PropBag = resources.GetString("c1cboReminder.PropBag")
        '
        'lblReminder
        '
        Me.lblReminder.AutoSize = True
        Me.lblReminder.Location = New System.Drawing.Point(611, 278)
        Me.lblReminder.Name = "lblReminder"
        Me.lblReminder.Size = New System.Drawing.Size(116, 17)
        Me.lblReminder.TabIndex = 135
        Me.lblReminder.Text = "Reminder Number"
        '
        'txtDatePrefix
        '
        Me.txtDatePrefix.Location = New System.Drawing.Point(615, 66)
        Me.txtDatePrefix.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtDatePrefix.MaxLength = 30
        Me.txtDatePrefix.Name = "txtDatePrefix"
        Me.txtDatePrefix.Size = New System.Drawing.Size(226, 25)
        Me.txtDatePrefix.TabIndex = 3
        Me.txtDatePrefix.Tag = "FMADbtrRmdrTemplatesDatePrefix"
        '
        'lblDatePrefix
        '
        Me.lblDatePrefix.AutoSize = True
        Me.lblDatePrefix.Location = New System.Drawing.Point(516, 69)
        Me.lblDatePrefix.Name = "lblDatePrefix"
        Me.lblDatePrefix.Size = New System.Drawing.Size(71, 17)
        Me.lblDatePrefix.TabIndex = 137
        Me.lblDatePrefix.Text = "Date Prefix"
        '
        'btnCopyToNew
        '
        Me.btnCopyToNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCopyToNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCopyToNew.Location = New System.Drawing.Point(109, 625)
        Me.btnCopyToNew.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnCopyToNew.Name = "btnCopyToNew"
        Me.btnCopyToNew.Size = New System.Drawing.Size(90, 25)
        Me.btnCopyToNew.TabIndex = 15
        Me.btnCopyToNew.Text = "Copy to New"
        Me.btnCopyToNew.UseVisualStyleBackColor = True
        Me.btnCopyToNew.Visible = False
        '
        'tjlnEmailBase
        '
        Me.tjlnEmailBase.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tjlnEmailBase.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(9, Byte), Integer))
        Me.tjlnEmailBase.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnEmailBase.FlatLineSize = 1
        Me.tjlnEmailBase.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnEmailBase.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.HorizontalShadow
        Me.tjlnEmailBase.Location = New System.Drawing.Point(6, 483)
        Me.tjlnEmailBase.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tjlnEmailBase.Name = "tjlnEmailBase"
        Me.tjlnEmailBase.Size = New System.Drawing.Size(835, 1)
        Me.tjlnEmailBase.TabIndex = 10
        Me.tjlnEmailBase.TabStop = False
        '
        'UcTJContlsFormHeader1
        '
        Me.UcTJContlsFormHeader1.BackColor = System.Drawing.SystemColors.Window
        Me.UcTJContlsFormHeader1.CaptionLeft = "HeaderLeft"
        Me.UcTJContlsFormHeader1.CaptionRight = "HeaderRight"
        Me.UcTJContlsFormHeader1.Dock = System.Windows.Forms.DockStyle.Top
        Me.UcTJContlsFormHeader1.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!)
        Me.UcTJContlsFormHeader1.HelpButton = False
        Me.UcTJContlsFormHeader1.Location = New System.Drawing.Point(0, 0)
        Me.UcTJContlsFormHeader1.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.UcTJContlsFormHeader1.Name = "UcTJContlsFormHeader1"
        Me.UcTJContlsFormHeader1.Size = New System.Drawing.Size(849, 29)
        Me.UcTJContlsFormHeader1.TabIndex = 80
        Me.UcTJContlsFormHeader1.TabStop = False
        '
        'UcTJContlsLine1
        '
        Me.UcTJContlsLine1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.UcTJContlsLine1.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(9, Byte), Integer))
        Me.UcTJContlsLine1.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.UcTJContlsLine1.FlatLineSize = 6
        Me.UcTJContlsLine1.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.UcTJContlsLine1.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.Vertical
        Me.UcTJContlsLine1.Location = New System.Drawing.Point(6, 463)
        Me.UcTJContlsLine1.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.UcTJContlsLine1.Name = "UcTJContlsLine1"
        Me.UcTJContlsLine1.Size = New System.Drawing.Size(6, 20)
        Me.UcTJContlsLine1.TabIndex = 138
        Me.UcTJContlsLine1.TabStop = False
        '
        'UcTJContlsLine2
        '
        Me.UcTJContlsLine2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UcTJContlsLine2.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.UcTJContlsLine2.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.UcTJContlsLine2.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.UcTJContlsLine2.FlatLineSize = 3
        Me.UcTJContlsLine2.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.UcTJContlsLine2.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.HorizontalShadow
        Me.UcTJContlsLine2.Location = New System.Drawing.Point(0, 617)
        Me.UcTJContlsLine2.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.UcTJContlsLine2.Name = "UcTJContlsLine2"
        Me.UcTJContlsLine2.Size = New System.Drawing.Size(848, 3)
        Me.UcTJContlsLine2.TabIndex = 139
        Me.UcTJContlsLine2.TabStop = False
        '
        'dspPreview
        '
        Me.dspPreview.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dspPreview.Location = New System.Drawing.Point(823, 347)
        Me.dspPreview.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.dspPreview.Name = "dspPreview"
        Me.dspPreview.ShowPDF = False
        Me.dspPreview.Size = New System.Drawing.Size(203, 347)
        Me.dspPreview.TabIndex = 18
        Me.dspPreview.Visible = False
        '
        'ucDbtrRmdrLetterTemplates
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.UcTJContlsLine2)
        Me.Controls.Add(Me.dspPreview)
        Me.Controls.Add(Me.btnCopyToNew)
        Me.Controls.Add(Me.lblReminder)
        Me.Controls.Add(Me.lblLanguage)
        Me.Controls.Add(Me.c1cboReminder)
        Me.Controls.Add(Me.c1cboLanguage)
        Me.Controls.Add(Me.lblLinesUsedFooterNarrative)
        Me.Controls.Add(Me.lblLinesUsedHeaderNarrative)
        Me.Controls.Add(Me.txtFooterText)
        Me.Controls.Add(Me.lblFooterNarrative)
        Me.Controls.Add(Me.txtBelowGrdTotText)
        Me.Controls.Add(Me.lblBelowGrdTotText)
        Me.Controls.Add(Me.chkSingleAmountColumn)
        Me.Controls.Add(Me.txtAboveGrdTotText)
        Me.Controls.Add(Me.lblAboveGrdTotText)
        Me.Controls.Add(Me.txtTitle)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.txtLetterName)
        Me.Controls.Add(Me.lblLetterName)
        Me.Controls.Add(Me.lblAutoEmailing)
        Me.Controls.Add(Me.tjlnEmailBase)
        Me.Controls.Add(Me.UcTJContlsFormHeader1)
        Me.Controls.Add(Me.Version)
        Me.Controls.Add(Me.txtEmailSubject)
        Me.Controls.Add(Me.txtEmailMessage)
        Me.Controls.Add(Me.lblEmailMessage)
        Me.Controls.Add(Me.lblEmailSubject)
        Me.Controls.Add(Me.chkAllowAutoEmail)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.txtHeaderText)
        Me.Controls.Add(Me.chkPrintLetterhead)
        Me.Controls.Add(Me.btnSaveParameters)
        Me.Controls.Add(Me.btnPreview)
        Me.Controls.Add(Me.lblHeadingNarrative)
        Me.Controls.Add(Me.txtDatePrefix)
        Me.Controls.Add(Me.lblDatePrefix)
        Me.Controls.Add(Me.UcTJContlsLine1)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "ucDbtrRmdrLetterTemplates"
        Me.Size = New System.Drawing.Size(849, 656)
        CType(Me.c1cboLanguage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1cboReminder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkPrintLetterhead As System.Windows.Forms.CheckBox
    Friend WithEvents lblHeadingNarrative As System.Windows.Forms.Label
    Friend WithEvents txtHeaderText As System.Windows.Forms.TextBox
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents btnSaveParameters As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents dspPreview As LanriTra.ucDbtrRmdrLettersPreview
    Friend WithEvents lblAutoEmailing As System.Windows.Forms.Label
    Friend WithEvents chkAllowAutoEmail As System.Windows.Forms.CheckBox
    Friend WithEvents lblEmailSubject As System.Windows.Forms.Label
    Friend WithEvents lblEmailMessage As System.Windows.Forms.Label
    Friend WithEvents txtEmailMessage As System.Windows.Forms.TextBox
    Friend WithEvents txtEmailSubject As System.Windows.Forms.TextBox
    Friend WithEvents Version As System.Windows.Forms.Label
    Friend WithEvents UcTJContlsFormHeader1 As TJUI1.ucTJContlsFormHeader
    Friend WithEvents tjlnEmailBase As TJUI1.ucTJContlsLine
    Friend WithEvents txtLetterName As System.Windows.Forms.TextBox
    Friend WithEvents lblLetterName As System.Windows.Forms.Label
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents txtAboveGrdTotText As System.Windows.Forms.TextBox
    Friend WithEvents lblAboveGrdTotText As System.Windows.Forms.Label
    Friend WithEvents chkSingleAmountColumn As System.Windows.Forms.CheckBox
    Friend WithEvents txtBelowGrdTotText As System.Windows.Forms.TextBox
    Friend WithEvents lblBelowGrdTotText As System.Windows.Forms.Label
    Friend WithEvents txtFooterText As System.Windows.Forms.TextBox
    Friend WithEvents lblFooterNarrative As System.Windows.Forms.Label
    Friend WithEvents lblLinesUsedHeaderNarrative As System.Windows.Forms.Label
    Friend WithEvents lblLinesUsedFooterNarrative As System.Windows.Forms.Label
    Friend WithEvents c1cboLanguage As C1.Win.C1List.C1Combo
    Friend WithEvents lblLanguage As System.Windows.Forms.Label
    Friend WithEvents c1cboReminder As C1.Win.C1List.C1Combo
    Friend WithEvents lblReminder As System.Windows.Forms.Label
    Friend WithEvents txtDatePrefix As System.Windows.Forms.TextBox
    Friend WithEvents lblDatePrefix As System.Windows.Forms.Label
    Friend WithEvents btnCopyToNew As System.Windows.Forms.Button
    Friend WithEvents UcTJContlsLine1 As TJUI1.ucTJContlsLine
    Friend WithEvents UcTJContlsLine2 As TJUI1.ucTJContlsLine

End Class
