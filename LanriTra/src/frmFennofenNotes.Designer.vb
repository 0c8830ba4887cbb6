<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFennofenNotes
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFennofenNotes))
        Me.pnlData = New System.Windows.Forms.Panel()
        Me.tjcboType = New LanriTra.ucTJCombo()
        Me.lblType = New System.Windows.Forms.Label()
        Me.lblAvailableTo = New System.Windows.Forms.Label()
        Me.fgData = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.chkCompanyInstruction = New System.Windows.Forms.CheckBox()
        Me.tjtxtNote = New LanriTra.ucTJTextBox()
        Me.tjtxtShortCode = New LanriTra.ucTJTextBox()
        Me.lblNote = New System.Windows.Forms.Label()
        Me.lblShortCode = New System.Windows.Forms.Label()
        Me.linButtons = New TJUI1.ucTJContlsLine()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.pnlButtons = New System.Windows.Forms.Panel()
        Me.pnlData.SuspendLayout()
        CType(Me.fgData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlData
        '
        Me.pnlData.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlData.Controls.Add(Me.tjcboType)
        Me.pnlData.Controls.Add(Me.lblType)
        Me.pnlData.Controls.Add(Me.lblAvailableTo)
        Me.pnlData.Controls.Add(Me.fgData)
        Me.pnlData.Controls.Add(Me.chkCompanyInstruction)
        Me.pnlData.Controls.Add(Me.tjtxtNote)
        Me.pnlData.Controls.Add(Me.tjtxtShortCode)
        Me.pnlData.Controls.Add(Me.lblNote)
        Me.pnlData.Controls.Add(Me.lblShortCode)
        Me.pnlData.Location = New System.Drawing.Point(0, 0)
        Me.pnlData.Name = "pnlData"
        Me.pnlData.Size = New System.Drawing.Size(564, 610)
        Me.pnlData.TabIndex = 0
        '
        'tjcboType
        '
        Me.tjcboType.AccessibleName = "NOTE_TYPE"
        Me.tjcboType.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tjcboType.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboType.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboType.ComboType = LanriTra.ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboType.ComboUsage = LanriTra.ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboType.DataBinding = Nothing
        Me.tjcboType.DelayValidation = False
        Me.tjcboType.DisplayAdditionalColums = False
        Me.tjcboType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.tjcboType.Location = New System.Drawing.Point(424, 10)
        Me.tjcboType.Margin = New System.Windows.Forms.Padding(4)
        Me.tjcboType.MaxLength = 32767
        Me.tjcboType.Name = "tjcboType"
        Me.tjcboType.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboType.ReadOnly = False
        Me.tjcboType.Size = New System.Drawing.Size(128, 22)
        Me.tjcboType.TabIndex = 1059
        Me.tjcboType.TJLabelControl = Nothing
        Me.tjcboType.ValueIsHidden = True
        Me.tjcboType.ValueIsNumeric = True
        Me.tjcboType.Visible = False
        '
        'lblType
        '
        Me.lblType.AccessibleDescription = "fennofenType"
        Me.lblType.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblType.AutoSize = True
        Me.lblType.Location = New System.Drawing.Point(378, 10)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(38, 17)
        Me.lblType.TabIndex = 1058
        Me.lblType.Text = "Type:"
        Me.lblType.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblType.Visible = False
        '
        'lblAvailableTo
        '
        Me.lblAvailableTo.AccessibleDescription = "fennofenAvailableTo"
        Me.lblAvailableTo.AutoSize = True
        Me.lblAvailableTo.Location = New System.Drawing.Point(10, 157)
        Me.lblAvailableTo.Name = "lblAvailableTo"
        Me.lblAvailableTo.Size = New System.Drawing.Size(81, 17)
        Me.lblAvailableTo.TabIndex = 1057
        Me.lblAvailableTo.Text = "Available To:"
        '
        'fgData
        '
        Me.fgData.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgData.AllowEditing = False
        Me.fgData.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Spill
        Me.fgData.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fgData.AutoSearch = C1.Win.C1FlexGrid.AutoSearchEnum.FromTop
        Me.fgData.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.fgData.ColumnInfo = "8,0,0,0,0,120,Columns:"
        Me.fgData.ExtendLastCol = True
        Me.fgData.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.fgData.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.fgData.Location = New System.Drawing.Point(140, 155)
        Me.fgData.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.fgData.Name = "fgData"
        Me.fgData.Rows.Count = 3
        Me.fgData.Rows.DefaultSize = 24
        Me.fgData.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgData.Size = New System.Drawing.Size(412, 448)
        Me.fgData.StyleInfo = resources.GetString("fgData.StyleInfo")
        Me.fgData.TabIndex = 1056
        Me.fgData.Tag = "0"
        '
        'chkCompanyInstruction
        '
        Me.chkCompanyInstruction.AccessibleName = "NOTE_TYPE"
        Me.chkCompanyInstruction.AutoSize = True
        Me.chkCompanyInstruction.BackColor = System.Drawing.SystemColors.Control
        Me.chkCompanyInstruction.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCompanyInstruction.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCompanyInstruction.Location = New System.Drawing.Point(140, 130)
        Me.chkCompanyInstruction.Name = "chkCompanyInstruction"
        Me.chkCompanyInstruction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCompanyInstruction.Size = New System.Drawing.Size(146, 21)
        Me.chkCompanyInstruction.TabIndex = 2
        Me.chkCompanyInstruction.Text = "Company Instruction"
        Me.chkCompanyInstruction.UseVisualStyleBackColor = False
        '
        'tjtxtNote
        '
        Me.tjtxtNote.AcceptsReturn = False
        Me.tjtxtNote.AccessibleName = "NOTE"
        Me.tjtxtNote.AllowPopup = False
        Me.tjtxtNote.AllowSpaces = False
        Me.tjtxtNote.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tjtxtNote.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtNote.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtNote.DataBinding = ""
        Me.tjtxtNote.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtNote.IsAlphaNum = False
        Me.tjtxtNote.IsAlphaNumSpaces = False
        Me.tjtxtNote.IsAssetNo = False
        Me.tjtxtNote.IsPassword = False
        Me.tjtxtNote.IsPhoneNo = False
        Me.tjtxtNote.Location = New System.Drawing.Point(140, 42)
        Me.tjtxtNote.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtNote.MaxLength = 500
        Me.tjtxtNote.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtNote.Name = "tjtxtNote"
        Me.tjtxtNote.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtNote.ReadOnly = False
        Me.tjtxtNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tjtxtNote.Size = New System.Drawing.Size(412, 80)
        Me.tjtxtNote.TabIndex = 1
        Me.tjtxtNote.Tag = ""
        Me.tjtxtNote.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_MULTILINE
        Me.tjtxtNote.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtNote.TJLabelControl = Nothing
        Me.tjtxtNote.ValueIsNumeric = False
        '
        'tjtxtShortCode
        '
        Me.tjtxtShortCode.AcceptsReturn = False
        Me.tjtxtShortCode.AccessibleName = "SHORT_CODE"
        Me.tjtxtShortCode.AllowPopup = False
        Me.tjtxtShortCode.AllowSpaces = False
        Me.tjtxtShortCode.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtShortCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtShortCode.DataBinding = ""
        Me.tjtxtShortCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtShortCode.IsAlphaNum = False
        Me.tjtxtShortCode.IsAlphaNumSpaces = False
        Me.tjtxtShortCode.IsAssetNo = False
        Me.tjtxtShortCode.IsPassword = False
        Me.tjtxtShortCode.IsPhoneNo = False
        Me.tjtxtShortCode.Location = New System.Drawing.Point(140, 10)
        Me.tjtxtShortCode.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtShortCode.MaximumSize = New System.Drawing.Size(9999, 22)
        Me.tjtxtShortCode.MaxLength = 8
        Me.tjtxtShortCode.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtShortCode.Name = "tjtxtShortCode"
        Me.tjtxtShortCode.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtShortCode.ReadOnly = False
        Me.tjtxtShortCode.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtShortCode.Size = New System.Drawing.Size(110, 22)
        Me.tjtxtShortCode.TabIndex = 0
        Me.tjtxtShortCode.Tag = ""
        Me.tjtxtShortCode.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtShortCode.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtShortCode.TJLabelControl = Nothing
        Me.tjtxtShortCode.ValueIsNumeric = False
        '
        'lblNote
        '
        Me.lblNote.AccessibleDescription = "fennofenNote"
        Me.lblNote.AutoSize = True
        Me.lblNote.Location = New System.Drawing.Point(10, 42)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.Size = New System.Drawing.Size(40, 17)
        Me.lblNote.TabIndex = 1055
        Me.lblNote.Text = "Note:"
        '
        'lblShortCode
        '
        Me.lblShortCode.AccessibleDescription = "fennofenShortCode"
        Me.lblShortCode.AutoSize = True
        Me.lblShortCode.Location = New System.Drawing.Point(10, 10)
        Me.lblShortCode.Name = "lblShortCode"
        Me.lblShortCode.Size = New System.Drawing.Size(77, 17)
        Me.lblShortCode.TabIndex = 1051
        Me.lblShortCode.Text = "Short Code:"
        '
        'linButtons
        '
        Me.linButtons.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.linButtons.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.linButtons.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.linButtons.Dock = System.Windows.Forms.DockStyle.Top
        Me.linButtons.FlatLineSize = 1
        Me.linButtons.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.linButtons.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.OneRaisedEdge
        Me.linButtons.Location = New System.Drawing.Point(0, 0)
        Me.linButtons.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.linButtons.Name = "linButtons"
        Me.linButtons.Size = New System.Drawing.Size(564, 1)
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
        Me.btnCancel.Location = New System.Drawing.Point(472, 10)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancel.Size = New System.Drawing.Size(80, 26)
        Me.btnCancel.TabIndex = 5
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
        Me.btnSave.Location = New System.Drawing.Point(386, 10)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSave.Size = New System.Drawing.Size(80, 26)
        Me.btnSave.TabIndex = 4
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'pnlButtons
        '
        Me.pnlButtons.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlButtons.Controls.Add(Me.linButtons)
        Me.pnlButtons.Controls.Add(Me.btnCancel)
        Me.pnlButtons.Controls.Add(Me.btnSave)
        Me.pnlButtons.Location = New System.Drawing.Point(0, 616)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(564, 45)
        Me.pnlButtons.TabIndex = 3
        '
        'frmFennofenNotes
        '
        Me.AcceptButton = Me.btnSave
        Me.AccessibleName = "Notes"
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(564, 661)
        Me.Controls.Add(Me.pnlData)
        Me.Controls.Add(Me.pnlButtons)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFennofenNotes"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Fennofen Notes"
        Me.pnlData.ResumeLayout(False)
        Me.pnlData.PerformLayout()
        CType(Me.fgData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlButtons.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlData As System.Windows.Forms.Panel
    Friend WithEvents tjtxtShortCode As LanriTra.ucTJTextBox
    Friend WithEvents lblNote As System.Windows.Forms.Label
    Friend WithEvents lblShortCode As System.Windows.Forms.Label
    Friend WithEvents linButtons As TJUI1.ucTJContlsLine
    Public WithEvents btnCancel As System.Windows.Forms.Button
    Public WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents pnlButtons As System.Windows.Forms.Panel
    Friend WithEvents tjtxtNote As LanriTra.ucTJTextBox
    Public WithEvents chkCompanyInstruction As CheckBox
    Friend WithEvents fgData As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblAvailableTo As Label
    Friend WithEvents tjcboType As LanriTra.ucTJCombo
    Friend WithEvents lblType As Label
End Class
