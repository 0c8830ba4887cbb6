<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucDbtrRmdrLettersCopyTemplate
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucDbtrRmdrLettersCopyTemplate))
        Me.lblTemplate = New System.Windows.Forms.Label()
        Me.c1cboTemplate = New C1.Win.C1List.C1Combo()
        Me.lblCompany = New System.Windows.Forms.Label()
        Me.c1cboCompany = New C1.Win.C1List.C1Combo()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnCreate = New System.Windows.Forms.Button()
        Me.UcTJContlsFormHeader = New TJUI1.ucTJContlsFormHeader()
        Me.lblSelectTemplate = New System.Windows.Forms.Label()
        Me.UcTJContlsLine1 = New TJUI1.ucTJContlsLine()
        Me.UcTJContlsLine4 = New TJUI1.ucTJContlsLine()
        Me.tjlnBase = New TJUI1.ucTJContlsLine()
        CType(Me.c1cboTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1cboCompany, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTemplate
        '
        Me.lblTemplate.AutoSize = True
        Me.lblTemplate.Location = New System.Drawing.Point(164, 65)
        Me.lblTemplate.Name = "lblTemplate"
        Me.lblTemplate.Size = New System.Drawing.Size(61, 17)
        Me.lblTemplate.TabIndex = 139
        Me.lblTemplate.Text = "Template"
        '
        'c1cboTemplate
        '
        Me.c1cboTemplate.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.c1cboTemplate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c1cboTemplate.Caption = ""
        Me.c1cboTemplate.CaptionHeight = 0
        Me.c1cboTemplate.CaptionVisible = False
        Me.c1cboTemplate.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.c1cboTemplate.ColumnCaptionHeight = 17
        Me.c1cboTemplate.ColumnFooterHeight = 17
        Me.c1cboTemplate.ColumnHeaders = False
        Me.c1cboTemplate.ComboStyle = C1.Win.C1List.ComboStyleEnum.DropdownList
        Me.c1cboTemplate.ContentHeight = 15
        Me.c1cboTemplate.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.c1cboTemplate.EditorBackColor = System.Drawing.SystemColors.Window
        Me.c1cboTemplate.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1cboTemplate.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.c1cboTemplate.EditorHeight = 15
        Me.c1cboTemplate.Images.Add(CType(resources.GetObject("c1cboTemplate.Images"), System.Drawing.Image))
        Me.c1cboTemplate.ItemHeight = 15
        Me.c1cboTemplate.Location = New System.Drawing.Point(167, 90)
        Me.c1cboTemplate.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1cboTemplate.MatchCol = C1.Win.C1List.MatchColEnum.DisplayMember
        Me.c1cboTemplate.MatchEntryTimeout = CType(2000, Long)
        Me.c1cboTemplate.MaxDropDownItems = CType(5, Short)
        Me.c1cboTemplate.MaxLength = 32767
        Me.c1cboTemplate.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.c1cboTemplate.Name = "c1cboTemplate"
        Me.c1cboTemplate.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.c1cboTemplate.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1cboTemplate.Size = New System.Drawing.Size(490, 21)
        Me.c1cboTemplate.TabIndex = 138
        Me.c1cboTemplate.PropBag = resources.GetString("c1cboTemplate.PropBag")
        '
        'lblCompany
        '
        Me.lblCompany.AutoSize = True
        Me.lblCompany.Location = New System.Drawing.Point(3, 65)
        Me.lblCompany.Name = "lblCompany"
        Me.lblCompany.Size = New System.Drawing.Size(63, 17)
        Me.lblCompany.TabIndex = 137
        Me.lblCompany.Text = "Company"
        '
        'c1cboCompany
        '
        Me.c1cboCompany.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.c1cboCompany.Caption = ""
        Me.c1cboCompany.CaptionHeight = 0
        Me.c1cboCompany.CaptionVisible = False
        Me.c1cboCompany.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.c1cboCompany.ColumnCaptionHeight = 17
        Me.c1cboCompany.ColumnFooterHeight = 17
        Me.c1cboCompany.ColumnHeaders = False
        Me.c1cboCompany.ComboStyle = C1.Win.C1List.ComboStyleEnum.DropdownList
        Me.c1cboCompany.ContentHeight = 15
        Me.c1cboCompany.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.c1cboCompany.EditorBackColor = System.Drawing.SystemColors.Window
        Me.c1cboCompany.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1cboCompany.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.c1cboCompany.EditorHeight = 15
        Me.c1cboCompany.Images.Add(CType(resources.GetObject("c1cboCompany.Images"), System.Drawing.Image))
        Me.c1cboCompany.ItemHeight = 15
        Me.c1cboCompany.Location = New System.Drawing.Point(6, 90)
        Me.c1cboCompany.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1cboCompany.MatchCol = C1.Win.C1List.MatchColEnum.DisplayMember
        Me.c1cboCompany.MatchEntryTimeout = CType(2000, Long)
        Me.c1cboCompany.MaxDropDownItems = CType(5, Short)
        Me.c1cboCompany.MaxLength = 32767
        Me.c1cboCompany.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.c1cboCompany.Name = "c1cboCompany"
        Me.c1cboCompany.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.c1cboCompany.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1cboCompany.Size = New System.Drawing.Size(150, 21)
        Me.c1cboCompany.TabIndex = 136
        Me.c1cboCompany.PropBag = resources.GetString("c1cboCompany.PropBag")
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Location = New System.Drawing.Point(567, 136)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 25)
        Me.btnCancel.TabIndex = 18
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnCreate
        '
        Me.btnCreate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCreate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCreate.Location = New System.Drawing.Point(467, 136)
        Me.btnCreate.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnCreate.Name = "btnCreate"
        Me.btnCreate.Size = New System.Drawing.Size(90, 25)
        Me.btnCreate.TabIndex = 17
        Me.btnCreate.Text = "Create"
        Me.btnCreate.UseVisualStyleBackColor = True
        '
        'UcTJContlsFormHeader
        '
        Me.UcTJContlsFormHeader.BackColor = System.Drawing.SystemColors.Window
        Me.UcTJContlsFormHeader.CaptionLeft = "Copy Existing Template"
        Me.UcTJContlsFormHeader.CaptionRight = "Select"
        Me.UcTJContlsFormHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.UcTJContlsFormHeader.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!)
        Me.UcTJContlsFormHeader.HelpButton = False
        Me.UcTJContlsFormHeader.Location = New System.Drawing.Point(0, 0)
        Me.UcTJContlsFormHeader.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.UcTJContlsFormHeader.Name = "UcTJContlsFormHeader"
        Me.UcTJContlsFormHeader.Size = New System.Drawing.Size(667, 29)
        Me.UcTJContlsFormHeader.TabIndex = 0
        '
        'lblSelectTemplate
        '
        Me.lblSelectTemplate.AutoSize = True
        Me.lblSelectTemplate.Location = New System.Drawing.Point(12, 36)
        Me.lblSelectTemplate.Name = "lblSelectTemplate"
        Me.lblSelectTemplate.Size = New System.Drawing.Size(99, 17)
        Me.lblSelectTemplate.TabIndex = 138
        Me.lblSelectTemplate.Text = "Select Template"
        '
        'UcTJContlsLine1
        '
        Me.UcTJContlsLine1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UcTJContlsLine1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.UcTJContlsLine1.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(9, Byte), Integer))
        Me.UcTJContlsLine1.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.UcTJContlsLine1.FlatLineSize = 1
        Me.UcTJContlsLine1.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.UcTJContlsLine1.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.Flat
        Me.UcTJContlsLine1.Location = New System.Drawing.Point(6, 56)
        Me.UcTJContlsLine1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.UcTJContlsLine1.Name = "UcTJContlsLine1"
        Me.UcTJContlsLine1.Size = New System.Drawing.Size(651, 1)
        Me.UcTJContlsLine1.TabIndex = 140
        Me.UcTJContlsLine1.TabStop = False
        '
        'UcTJContlsLine4
        '
        Me.UcTJContlsLine4.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.UcTJContlsLine4.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(9, Byte), Integer))
        Me.UcTJContlsLine4.ColourLightLine = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(9, Byte), Integer))
        Me.UcTJContlsLine4.FlatLineSize = 5
        Me.UcTJContlsLine4.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.UcTJContlsLine4.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.Crossed
        Me.UcTJContlsLine4.Location = New System.Drawing.Point(6, 36)
        Me.UcTJContlsLine4.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.UcTJContlsLine4.Name = "UcTJContlsLine4"
        Me.UcTJContlsLine4.Size = New System.Drawing.Size(6, 20)
        Me.UcTJContlsLine4.TabIndex = 141
        Me.UcTJContlsLine4.TabStop = False
        '
        'tjlnBase
        '
        Me.tjlnBase.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tjlnBase.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tjlnBase.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnBase.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnBase.FlatLineSize = 3
        Me.tjlnBase.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnBase.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.Flat
        Me.tjlnBase.Location = New System.Drawing.Point(0, 124)
        Me.tjlnBase.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjlnBase.Name = "tjlnBase"
        Me.tjlnBase.Size = New System.Drawing.Size(667, 3)
        Me.tjlnBase.TabIndex = 142
        Me.tjlnBase.TabStop = False
        '
        'ucDbtrRmdrLettersCopyTemplate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tjlnBase)
        Me.Controls.Add(Me.UcTJContlsLine4)
        Me.Controls.Add(Me.UcTJContlsLine1)
        Me.Controls.Add(Me.lblSelectTemplate)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnCreate)
        Me.Controls.Add(Me.UcTJContlsFormHeader)
        Me.Controls.Add(Me.c1cboTemplate)
        Me.Controls.Add(Me.c1cboCompany)
        Me.Controls.Add(Me.lblTemplate)
        Me.Controls.Add(Me.lblCompany)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "ucDbtrRmdrLettersCopyTemplate"
        Me.Size = New System.Drawing.Size(667, 170)
        CType(Me.c1cboTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1cboCompany, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

End Sub
    Friend WithEvents UcTJContlsFormHeader As TJUI1.ucTJContlsFormHeader
    Friend WithEvents lblTemplate As System.Windows.Forms.Label
    Friend WithEvents c1cboTemplate As C1.Win.C1List.C1Combo
    Friend WithEvents lblCompany As System.Windows.Forms.Label
    Friend WithEvents c1cboCompany As C1.Win.C1List.C1Combo
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnCreate As System.Windows.Forms.Button
    Friend WithEvents lblSelectTemplate As System.Windows.Forms.Label
    Friend WithEvents UcTJContlsLine1 As TJUI1.ucTJContlsLine
    Friend WithEvents UcTJContlsLine4 As TJUI1.ucTJContlsLine
    Friend WithEvents tjlnBase As TJUI1.ucTJContlsLine

End Class
