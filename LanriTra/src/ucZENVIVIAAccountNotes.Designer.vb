<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucFMAAccountNotes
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucFMAAccountNotes))
        Me.pnlData = New System.Windows.Forms.Panel()
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.txtNotes = New System.Windows.Forms.TextBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.linBottom = New TJUI1.ucTJContlsLine()
        Me.pnlGrid = New System.Windows.Forms.Panel()
        Me.fgData = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.lblDateFrom = New System.Windows.Forms.Label()
        Me.c1deDateFrom = New C1.Win.C1Input.C1DateEdit()
        Me.btnAddNew = New System.Windows.Forms.Button()
        Me.lblAccount = New System.Windows.Forms.Label()
        Me.tjtxtAccount = New ucTJTextBox()
        Me.tjlblAccount = New ucTJLabel()
        Me.linTop = New TJUI1.ucTJContlsLine()
        Me.btnSearchNow = New System.Windows.Forms.Button()
        Me.pnlData.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.pnlGrid.SuspendLayout()
        CType(Me.fgData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTop.SuspendLayout()
        CType(Me.c1deDateFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlData
        '
        Me.pnlData.Controls.Add(Me.pnlBottom)
        Me.pnlData.Controls.Add(Me.pnlGrid)
        Me.pnlData.Controls.Add(Me.pnlTop)
        Me.pnlData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlData.Location = New System.Drawing.Point(0, 0)
        Me.pnlData.Name = "pnlData"
        Me.pnlData.Size = New System.Drawing.Size(584, 392)
        Me.pnlData.TabIndex = 3
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.txtNotes)
        Me.pnlBottom.Controls.Add(Me.btnCancel)
        Me.pnlBottom.Controls.Add(Me.btnSave)
        Me.pnlBottom.Controls.Add(Me.linBottom)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 317)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(584, 75)
        Me.pnlBottom.TabIndex = 6
        Me.pnlBottom.Visible = False
        '
        'txtNotes
        '
        Me.txtNotes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNotes.Location = New System.Drawing.Point(10, 10)
        Me.txtNotes.MaxLength = 5000
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotes.Size = New System.Drawing.Size(454, 50)
        Me.txtNotes.TabIndex = 5
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancel.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancel.Location = New System.Drawing.Point(481, 40)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancel.Size = New System.Drawing.Size(90, 25)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.SystemColors.Control
        Me.btnSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSave.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSave.Location = New System.Drawing.Point(481, 10)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSave.Size = New System.Drawing.Size(90, 25)
        Me.btnSave.TabIndex = 6
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'linBottom
        '
        Me.linBottom.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.linBottom.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.linBottom.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.linBottom.Dock = System.Windows.Forms.DockStyle.Top
        Me.linBottom.FlatLineSize = 1
        Me.linBottom.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.linBottom.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.Shadow
        Me.linBottom.Location = New System.Drawing.Point(0, 0)
        Me.linBottom.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.linBottom.Name = "linBottom"
        Me.linBottom.Size = New System.Drawing.Size(584, 1)
        Me.linBottom.TabIndex = 1045
        Me.linBottom.TabStop = False
        '
        'pnlGrid
        '
        Me.pnlGrid.Controls.Add(Me.fgData)
        Me.pnlGrid.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlGrid.Location = New System.Drawing.Point(0, 75)
        Me.pnlGrid.Name = "pnlGrid"
        Me.pnlGrid.Size = New System.Drawing.Size(584, 213)
        Me.pnlGrid.TabIndex = 5
        '
        'fgData
        '
        Me.fgData.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgData.AllowEditing = False
        Me.fgData.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.FixedOnly
        Me.fgData.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgData.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.fgData.ColumnInfo = "3,1,0,0,0,120,Columns:"
        Me.fgData.Dock = System.Windows.Forms.DockStyle.Top
        Me.fgData.ExtendLastCol = True
        Me.fgData.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.fgData.Location = New System.Drawing.Point(0, 0)
        Me.fgData.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.fgData.Name = "fgData"
        Me.fgData.Rows.Count = 3
        Me.fgData.Rows.DefaultSize = 24
        Me.fgData.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgData.Size = New System.Drawing.Size(584, 133)
        Me.fgData.StyleInfo = resources.GetString("fgData.StyleInfo")
        Me.fgData.TabIndex = 4
        Me.fgData.Tag = "0"
        Me.fgData.Visible = False
        '
        'pnlTop
        '
        Me.pnlTop.Controls.Add(Me.lblDateFrom)
        Me.pnlTop.Controls.Add(Me.c1deDateFrom)
        Me.pnlTop.Controls.Add(Me.btnAddNew)
        Me.pnlTop.Controls.Add(Me.lblAccount)
        Me.pnlTop.Controls.Add(Me.tjtxtAccount)
        Me.pnlTop.Controls.Add(Me.linTop)
        Me.pnlTop.Controls.Add(Me.btnSearchNow)
        Me.pnlTop.Controls.Add(Me.tjlblAccount)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(584, 75)
        Me.pnlTop.TabIndex = 0
        '
        'lblDateFrom
        '
        Me.lblDateFrom.AutoSize = True
        Me.lblDateFrom.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.lblDateFrom.Location = New System.Drawing.Point(10, 46)
        Me.lblDateFrom.Name = "lblDateFrom"
        Me.lblDateFrom.Size = New System.Drawing.Size(87, 17)
        Me.lblDateFrom.TabIndex = 10025
        Me.lblDateFrom.Tag = ""
        Me.lblDateFrom.Text = "Display From:"
        '
        'c1deDateFrom
        '
        Me.c1deDateFrom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c1deDateFrom.Calendar.BackColor = System.Drawing.Color.White
        Me.c1deDateFrom.Calendar.DayNameLength = 3
        Me.c1deDateFrom.Calendar.FirstDayOfWeek = System.Windows.Forms.Day.Monday
        Me.c1deDateFrom.Calendar.ShowClearButton = False
        Me.c1deDateFrom.Calendar.ShowTodayButton = False
        Me.c1deDateFrom.Calendar.ShowTodayCircle = False
        Me.c1deDateFrom.DisplayFormat.FormatType = CType(18, C1.Win.C1Input.FormatTypeEnum)
        Me.c1deDateFrom.DisplayFormat.Inherit = CType(220, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.c1deDateFrom.DropDownFormAlign = CType(3, C1.Win.C1Input.DropDownFormAlignmentEnum)
        Me.c1deDateFrom.EditFormat.FormatType = CType(18, C1.Win.C1Input.FormatTypeEnum)
        Me.c1deDateFrom.EditFormat.Inherit = CType(220, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.c1deDateFrom.EmptyAsNull = True
        Me.c1deDateFrom.FormatType = CType(18, C1.Win.C1Input.FormatTypeEnum)
        Me.c1deDateFrom.Location = New System.Drawing.Point(100, 43)
        Me.c1deDateFrom.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1deDateFrom.Name = "c1deDateFrom"
        Me.c1deDateFrom.Size = New System.Drawing.Size(102, 23)
        Me.c1deDateFrom.TabIndex = 1
        Me.c1deDateFrom.Tag = Nothing
        Me.c1deDateFrom.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        '
        'btnAddNew
        '
        Me.btnAddNew.BackColor = System.Drawing.SystemColors.Control
        Me.btnAddNew.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnAddNew.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnAddNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAddNew.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAddNew.Location = New System.Drawing.Point(481, 40)
        Me.btnAddNew.Name = "btnAddNew"
        Me.btnAddNew.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnAddNew.Size = New System.Drawing.Size(90, 25)
        Me.btnAddNew.TabIndex = 3
        Me.btnAddNew.Text = "New Note"
        Me.btnAddNew.UseVisualStyleBackColor = False
        '
        'lblAccount
        '
        Me.lblAccount.AutoSize = True
        Me.lblAccount.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.lblAccount.Location = New System.Drawing.Point(10, 17)
        Me.lblAccount.Name = "lblAccount"
        Me.lblAccount.Size = New System.Drawing.Size(57, 17)
        Me.lblAccount.TabIndex = 10022
        Me.lblAccount.Tag = ""
        Me.lblAccount.Text = "Account:"
        '
        'tjtxtAccount
        '
        Me.tjtxtAccount.AcceptsReturn = False
        Me.tjtxtAccount.AllowPopup = True
        Me.tjtxtAccount.AllowSpaces = False
        Me.tjtxtAccount.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtAccount.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtAccount.DataBinding = ""
        Me.tjtxtAccount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtAccount.IsAssetNo = False
        Me.tjtxtAccount.Location = New System.Drawing.Point(100, 15)
        Me.tjtxtAccount.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtAccount.MaxLength = 8
        Me.tjtxtAccount.Name = "tjtxtAccount"
        Me.tjtxtAccount.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtAccount.ReadOnly = False
        Me.tjtxtAccount.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtAccount.Size = New System.Drawing.Size(120, 22)
        Me.tjtxtAccount.TabIndex = 0
        Me.tjtxtAccount.Tag = ""
        Me.tjtxtAccount.TextBoxType = ucTJTextBox.TextBoxTypes.SEARCH_ACCOUNT
        Me.tjtxtAccount.TextBoxUsage = ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtAccount.TJLabelControl = Me.tjlblAccount
        Me.tjtxtAccount.ValueIsNumeric = True
        '
        'tjlblAccount
        '
        Me.tjlblAccount.FontSize = 9.75!
        Me.tjlblAccount.Literal = ""
        Me.tjlblAccount.Location = New System.Drawing.Point(231, 17)
        Me.tjlblAccount.Margin = New System.Windows.Forms.Padding(3, 21, 3, 21)
        Me.tjlblAccount.Name = "tjlblAccount"
        Me.tjlblAccount.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblAccount.Size = New System.Drawing.Size(287, 18)
        Me.tjlblAccount.TabIndex = 10023
        Me.tjlblAccount.TabStop = False
        Me.tjlblAccount.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'linTop
        '
        Me.linTop.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.linTop.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.linTop.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.linTop.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.linTop.FlatLineSize = 1
        Me.linTop.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.linTop.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.Shadow
        Me.linTop.Location = New System.Drawing.Point(0, 74)
        Me.linTop.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.linTop.Name = "linTop"
        Me.linTop.Size = New System.Drawing.Size(584, 1)
        Me.linTop.TabIndex = 1044
        Me.linTop.TabStop = False
        '
        'btnSearchNow
        '
        Me.btnSearchNow.BackColor = System.Drawing.SystemColors.Control
        Me.btnSearchNow.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSearchNow.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnSearchNow.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSearchNow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSearchNow.Location = New System.Drawing.Point(481, 10)
        Me.btnSearchNow.Name = "btnSearchNow"
        Me.btnSearchNow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSearchNow.Size = New System.Drawing.Size(90, 25)
        Me.btnSearchNow.TabIndex = 2
        Me.btnSearchNow.Text = "Search"
        Me.btnSearchNow.UseVisualStyleBackColor = False
        '
        'ucZENVIVIAAccountNotes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlData)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "ucZENVIVIAAccountNotes"
        Me.Size = New System.Drawing.Size(584, 392)
        Me.pnlData.ResumeLayout(False)
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlBottom.PerformLayout()
        Me.pnlGrid.ResumeLayout(False)
        CType(Me.fgData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        CType(Me.c1deDateFrom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlData As System.Windows.Forms.Panel
    Friend WithEvents pnlGrid As System.Windows.Forms.Panel
    Friend WithEvents fgData As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Public WithEvents btnSearchNow As System.Windows.Forms.Button
    Friend WithEvents linTop As TJUI1.ucTJContlsLine
    Friend WithEvents tjtxtAccount As LanriTra.ucTJTextBox
    Friend WithEvents lblAccount As System.Windows.Forms.Label
    Friend WithEvents tjlblAccount As LanriTra.ucTJLabel
    Public WithEvents btnAddNew As System.Windows.Forms.Button
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents linBottom As TJUI1.ucTJContlsLine
    Public WithEvents btnCancel As System.Windows.Forms.Button
    Public WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Friend WithEvents lblDateFrom As System.Windows.Forms.Label
    Friend WithEvents c1deDateFrom As C1.Win.C1Input.C1DateEdit
End Class
