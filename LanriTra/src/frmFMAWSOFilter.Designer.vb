<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFMAWSOFilter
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFMAWSOFilter))
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.c1cboDataItems = New C1.Win.C1List.C1Combo()
        Me.txtValueFrom = New System.Windows.Forms.TextBox()
        Me.txtValueTo = New System.Windows.Forms.TextBox()
        Me.lblDataItem = New System.Windows.Forms.Label()
        Me.c1deValueFrom = New C1.Win.C1Input.C1DateEdit()
        Me.c1cboValueFrom = New C1.Win.C1List.C1Combo()
        Me.c1cboValueTo = New C1.Win.C1List.C1Combo()
        Me.c1deValueTo = New C1.Win.C1Input.C1DateEdit()
        Me.pnlFilter = New System.Windows.Forms.Panel()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.tjlnSeparator = New TJUI1.ucTJContlsLine()
        Me.btnValueTo = New System.Windows.Forms.Button()
        Me.btnValueFrom = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.chkFrom = New System.Windows.Forms.CheckBox()
        Me.lblFrom = New System.Windows.Forms.Label()
        Me.chkTo = New System.Windows.Forms.CheckBox()
        Me.lblTo = New System.Windows.Forms.Label()
        Me.chkBlanks = New System.Windows.Forms.CheckBox()
        Me.stsInfo = New System.Windows.Forms.StatusStrip()
        Me.stsLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.c1cboDataItems, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1deValueFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1cboValueFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1cboValueTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1deValueTo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlFilter.SuspendLayout()
        Me.stsInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Location = New System.Drawing.Point(470, 89)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 25)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'c1cboDataItems
        '
        Me.c1cboDataItems.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.c1cboDataItems.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c1cboDataItems.Caption = "Credit Type"
        Me.c1cboDataItems.CaptionHeight = 17
        Me.c1cboDataItems.CaptionVisible = False
        Me.c1cboDataItems.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.c1cboDataItems.ColumnCaptionHeight = 17
        Me.c1cboDataItems.ColumnFooterHeight = 17
        Me.c1cboDataItems.ColumnHeaders = False
        Me.c1cboDataItems.ComboStyle = C1.Win.C1List.ComboStyleEnum.DropdownList
        Me.c1cboDataItems.ContentHeight = 20
        Me.c1cboDataItems.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.c1cboDataItems.EditorBackColor = System.Drawing.SystemColors.Window
        Me.c1cboDataItems.EditorFont = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1cboDataItems.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.c1cboDataItems.EditorHeight = 20
        Me.c1cboDataItems.ExtendRightColumn = True
        Me.c1cboDataItems.Images.Add(CType(resources.GetObject("c1cboDataItems.Images"), System.Drawing.Image))
        Me.c1cboDataItems.ItemHeight = 18
        Me.c1cboDataItems.Location = New System.Drawing.Point(20, 43)
        Me.c1cboDataItems.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.c1cboDataItems.MatchCol = C1.Win.C1List.MatchColEnum.All
        Me.c1cboDataItems.MatchEntryTimeout = CType(2000, Long)
        Me.c1cboDataItems.MaxDropDownItems = CType(20, Short)
        Me.c1cboDataItems.MaxLength = 32767
        Me.c1cboDataItems.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.c1cboDataItems.Name = "c1cboDataItems"
        Me.c1cboDataItems.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.c1cboDataItems.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1cboDataItems.Size = New System.Drawing.Size(280, 24)
        Me.c1cboDataItems.TabIndex = 0
        Me.c1cboDataItems.PropBag = resources.GetString("c1cboDataItems.PropBag")
        '
        'txtValueFrom
        '
        Me.txtValueFrom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtValueFrom.Enabled = False
        Me.txtValueFrom.Location = New System.Drawing.Point(309, 43)
        Me.txtValueFrom.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.txtValueFrom.Name = "txtValueFrom"
        Me.txtValueFrom.Size = New System.Drawing.Size(93, 25)
        Me.txtValueFrom.TabIndex = 1
        '
        'txtValueTo
        '
        Me.txtValueTo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtValueTo.Enabled = False
        Me.txtValueTo.Location = New System.Drawing.Point(437, 43)
        Me.txtValueTo.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.txtValueTo.Name = "txtValueTo"
        Me.txtValueTo.Size = New System.Drawing.Size(93, 25)
        Me.txtValueTo.TabIndex = 4
        '
        'lblDataItem
        '
        Me.lblDataItem.AutoSize = True
        Me.lblDataItem.Location = New System.Drawing.Point(20, 22)
        Me.lblDataItem.Name = "lblDataItem"
        Me.lblDataItem.Size = New System.Drawing.Size(217, 17)
        Me.lblDataItem.TabIndex = 116
        Me.lblDataItem.Text = "Include/Exclude records which have:"
        '
        'c1deValueFrom
        '
        Me.c1deValueFrom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c1deValueFrom.Calendar.DayNameLength = 1
        Me.c1deValueFrom.Calendar.FirstDayOfWeek = System.Windows.Forms.Day.Monday
        Me.c1deValueFrom.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.System
        Me.c1deValueFrom.DisplayFormat.EmptyAsNull = True
        Me.c1deValueFrom.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.ShortDate
        Me.c1deValueFrom.DisplayFormat.Inherit = CType(((C1.Win.C1Input.FormatInfoInheritFlags.NullText Or C1.Win.C1Input.FormatInfoInheritFlags.ShortDateFormat) _
            Or C1.Win.C1Input.FormatInfoInheritFlags.DateAutoFormat), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.c1deValueFrom.EditFormat.EmptyAsNull = True
        Me.c1deValueFrom.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.ShortDate
        Me.c1deValueFrom.EditFormat.Inherit = CType(((C1.Win.C1Input.FormatInfoInheritFlags.NullText Or C1.Win.C1Input.FormatInfoInheritFlags.ShortDateFormat) _
            Or C1.Win.C1Input.FormatInfoInheritFlags.DateAutoFormat), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.c1deValueFrom.FormatType = C1.Win.C1Input.FormatTypeEnum.ShortDate
        Me.c1deValueFrom.Location = New System.Drawing.Point(309, 43)
        Me.c1deValueFrom.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.c1deValueFrom.Name = "c1deValueFrom"
        Me.c1deValueFrom.Size = New System.Drawing.Size(93, 23)
        Me.c1deValueFrom.TabIndex = 3
        Me.c1deValueFrom.Tag = Nothing
        Me.c1deValueFrom.Visible = False
        Me.c1deValueFrom.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        '
        'c1cboValueFrom
        '
        Me.c1cboValueFrom.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.c1cboValueFrom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c1cboValueFrom.Caption = "Credit Type"
        Me.c1cboValueFrom.CaptionHeight = 17
        Me.c1cboValueFrom.CaptionVisible = False
        Me.c1cboValueFrom.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.c1cboValueFrom.ColumnCaptionHeight = 17
        Me.c1cboValueFrom.ColumnFooterHeight = 17
        Me.c1cboValueFrom.ColumnHeaders = False
        Me.c1cboValueFrom.ContentHeight = 20
        Me.c1cboValueFrom.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.c1cboValueFrom.EditorBackColor = System.Drawing.SystemColors.Window
        Me.c1cboValueFrom.EditorFont = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1cboValueFrom.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.c1cboValueFrom.EditorHeight = 20
        Me.c1cboValueFrom.ExtendRightColumn = True
        Me.c1cboValueFrom.Images.Add(CType(resources.GetObject("c1cboValueFrom.Images"), System.Drawing.Image))
        Me.c1cboValueFrom.ItemHeight = 18
        Me.c1cboValueFrom.Location = New System.Drawing.Point(309, 43)
        Me.c1cboValueFrom.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.c1cboValueFrom.MatchCol = C1.Win.C1List.MatchColEnum.All
        Me.c1cboValueFrom.MatchEntryTimeout = CType(2000, Long)
        Me.c1cboValueFrom.MaxDropDownItems = CType(20, Short)
        Me.c1cboValueFrom.MaxLength = 32767
        Me.c1cboValueFrom.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.c1cboValueFrom.Name = "c1cboValueFrom"
        Me.c1cboValueFrom.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.c1cboValueFrom.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1cboValueFrom.Size = New System.Drawing.Size(93, 24)
        Me.c1cboValueFrom.SuperBack = True
        Me.c1cboValueFrom.TabIndex = 2
        Me.c1cboValueFrom.Visible = False
        Me.c1cboValueFrom.PropBag = resources.GetString("c1cboValueFrom.PropBag")
        '
        'c1cboValueTo
        '
        Me.c1cboValueTo.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.c1cboValueTo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c1cboValueTo.Caption = "Credit Type"
        Me.c1cboValueTo.CaptionHeight = 17
        Me.c1cboValueTo.CaptionVisible = False
        Me.c1cboValueTo.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.c1cboValueTo.ColumnCaptionHeight = 17
        Me.c1cboValueTo.ColumnFooterHeight = 17
        Me.c1cboValueTo.ColumnHeaders = False
        Me.c1cboValueTo.ContentHeight = 20
        Me.c1cboValueTo.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.c1cboValueTo.EditorBackColor = System.Drawing.SystemColors.Window
        Me.c1cboValueTo.EditorFont = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1cboValueTo.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.c1cboValueTo.EditorHeight = 20
        Me.c1cboValueTo.ExtendRightColumn = True
        Me.c1cboValueTo.Images.Add(CType(resources.GetObject("c1cboValueTo.Images"), System.Drawing.Image))
        Me.c1cboValueTo.ItemHeight = 18
        Me.c1cboValueTo.Location = New System.Drawing.Point(437, 43)
        Me.c1cboValueTo.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.c1cboValueTo.MatchCol = C1.Win.C1List.MatchColEnum.All
        Me.c1cboValueTo.MatchEntryTimeout = CType(2000, Long)
        Me.c1cboValueTo.MaxDropDownItems = CType(20, Short)
        Me.c1cboValueTo.MaxLength = 32767
        Me.c1cboValueTo.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.c1cboValueTo.Name = "c1cboValueTo"
        Me.c1cboValueTo.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.c1cboValueTo.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1cboValueTo.Size = New System.Drawing.Size(93, 24)
        Me.c1cboValueTo.TabIndex = 5
        Me.c1cboValueTo.Visible = False
        Me.c1cboValueTo.PropBag = resources.GetString("c1cboValueTo.PropBag")
        '
        'c1deValueTo
        '
        Me.c1deValueTo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c1deValueTo.Calendar.DayNameLength = 1
        Me.c1deValueTo.Calendar.FirstDayOfWeek = System.Windows.Forms.Day.Monday
        Me.c1deValueTo.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.System
        Me.c1deValueTo.DisplayFormat.EmptyAsNull = True
        Me.c1deValueTo.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.ShortDate
        Me.c1deValueTo.DisplayFormat.Inherit = CType(((C1.Win.C1Input.FormatInfoInheritFlags.NullText Or C1.Win.C1Input.FormatInfoInheritFlags.ShortDateFormat) _
            Or C1.Win.C1Input.FormatInfoInheritFlags.DateAutoFormat), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.c1deValueTo.EditFormat.EmptyAsNull = True
        Me.c1deValueTo.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.ShortDate
        Me.c1deValueTo.EditFormat.Inherit = CType(((C1.Win.C1Input.FormatInfoInheritFlags.NullText Or C1.Win.C1Input.FormatInfoInheritFlags.ShortDateFormat) _
            Or C1.Win.C1Input.FormatInfoInheritFlags.DateAutoFormat), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.c1deValueTo.FormatType = C1.Win.C1Input.FormatTypeEnum.ShortTime
        Me.c1deValueTo.Location = New System.Drawing.Point(437, 43)
        Me.c1deValueTo.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.c1deValueTo.Name = "c1deValueTo"
        Me.c1deValueTo.Size = New System.Drawing.Size(93, 23)
        Me.c1deValueTo.TabIndex = 6
        Me.c1deValueTo.Tag = Nothing
        Me.c1deValueTo.Visible = False
        Me.c1deValueTo.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        '
        'pnlFilter
        '
        Me.pnlFilter.BackColor = System.Drawing.SystemColors.Control
        Me.pnlFilter.Controls.Add(Me.btnDelete)
        Me.pnlFilter.Controls.Add(Me.tjlnSeparator)
        Me.pnlFilter.Controls.Add(Me.btnValueTo)
        Me.pnlFilter.Controls.Add(Me.btnValueFrom)
        Me.pnlFilter.Controls.Add(Me.btnOK)
        Me.pnlFilter.Controls.Add(Me.btnCancel)
        Me.pnlFilter.Controls.Add(Me.c1cboDataItems)
        Me.pnlFilter.Controls.Add(Me.txtValueFrom)
        Me.pnlFilter.Controls.Add(Me.txtValueTo)
        Me.pnlFilter.Controls.Add(Me.c1deValueFrom)
        Me.pnlFilter.Controls.Add(Me.c1cboValueFrom)
        Me.pnlFilter.Controls.Add(Me.c1cboValueTo)
        Me.pnlFilter.Controls.Add(Me.c1deValueTo)
        Me.pnlFilter.Controls.Add(Me.chkFrom)
        Me.pnlFilter.Controls.Add(Me.lblFrom)
        Me.pnlFilter.Controls.Add(Me.chkTo)
        Me.pnlFilter.Controls.Add(Me.lblTo)
        Me.pnlFilter.Controls.Add(Me.chkBlanks)
        Me.pnlFilter.Controls.Add(Me.lblDataItem)
        Me.pnlFilter.Location = New System.Drawing.Point(-10, -10)
        Me.pnlFilter.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.pnlFilter.Name = "pnlFilter"
        Me.pnlFilter.Size = New System.Drawing.Size(580, 124)
        Me.pnlFilter.TabIndex = 2
        '
        'btnDelete
        '
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDelete.Location = New System.Drawing.Point(20, 89)
        Me.btnDelete.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(90, 25)
        Me.btnDelete.TabIndex = 7
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'tjlnSeparator
        '
        Me.tjlnSeparator.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tjlnSeparator.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnSeparator.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnSeparator.FlatLineSize = 1
        Me.tjlnSeparator.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnSeparator.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.FlatDark
        Me.tjlnSeparator.Location = New System.Drawing.Point(20, 79)
        Me.tjlnSeparator.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tjlnSeparator.Name = "tjlnSeparator"
        Me.tjlnSeparator.Size = New System.Drawing.Size(540, 1)
        Me.tjlnSeparator.TabIndex = 119
        '
        'btnValueTo
        '
        Me.btnValueTo.Image = CType(resources.GetObject("btnValueTo.Image"), System.Drawing.Image)
        Me.btnValueTo.Location = New System.Drawing.Point(533, 43)
        Me.btnValueTo.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnValueTo.Name = "btnValueTo"
        Me.btnValueTo.Size = New System.Drawing.Size(23, 25)
        Me.btnValueTo.TabIndex = 5
        Me.btnValueTo.TabStop = False
        Me.btnValueTo.UseVisualStyleBackColor = True
        '
        'btnValueFrom
        '
        Me.btnValueFrom.Image = CType(resources.GetObject("btnValueFrom.Image"), System.Drawing.Image)
        Me.btnValueFrom.Location = New System.Drawing.Point(405, 43)
        Me.btnValueFrom.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnValueFrom.Name = "btnValueFrom"
        Me.btnValueFrom.Size = New System.Drawing.Size(23, 25)
        Me.btnValueFrom.TabIndex = 2
        Me.btnValueFrom.TabStop = False
        Me.btnValueFrom.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOK.Location = New System.Drawing.Point(375, 89)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(90, 25)
        Me.btnOK.TabIndex = 8
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'chkFrom
        '
        Me.chkFrom.AutoSize = True
        Me.chkFrom.Location = New System.Drawing.Point(309, 21)
        Me.chkFrom.Name = "chkFrom"
        Me.chkFrom.Size = New System.Drawing.Size(60, 21)
        Me.chkFrom.TabIndex = 121
        Me.chkFrom.TabStop = False
        Me.chkFrom.Text = "From:"
        Me.chkFrom.UseVisualStyleBackColor = True
        Me.chkFrom.Visible = False
        '
        'lblFrom
        '
        Me.lblFrom.AutoSize = True
        Me.lblFrom.Location = New System.Drawing.Point(309, 22)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Size = New System.Drawing.Size(39, 17)
        Me.lblFrom.TabIndex = 117
        Me.lblFrom.Text = "from:"
        '
        'chkTo
        '
        Me.chkTo.AutoSize = True
        Me.chkTo.Location = New System.Drawing.Point(437, 21)
        Me.chkTo.Name = "chkTo"
        Me.chkTo.Size = New System.Drawing.Size(44, 21)
        Me.chkTo.TabIndex = 122
        Me.chkTo.TabStop = False
        Me.chkTo.Text = "To:"
        Me.chkTo.UseVisualStyleBackColor = True
        Me.chkTo.Visible = False
        '
        'lblTo
        '
        Me.lblTo.AutoSize = True
        Me.lblTo.Location = New System.Drawing.Point(437, 22)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(23, 17)
        Me.lblTo.TabIndex = 118
        Me.lblTo.Text = "to:"
        '
        'chkBlanks
        '
        Me.chkBlanks.AutoSize = True
        Me.chkBlanks.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkBlanks.Location = New System.Drawing.Point(210, 21)
        Me.chkBlanks.Name = "chkBlanks"
        Me.chkBlanks.Size = New System.Drawing.Size(91, 21)
        Me.chkBlanks.TabIndex = 120
        Me.chkBlanks.TabStop = False
        Me.chkBlanks.Text = "Blanks only"
        Me.chkBlanks.UseVisualStyleBackColor = True
        Me.chkBlanks.Visible = False
        '
        'stsInfo
        '
        Me.stsInfo.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.stsInfo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.stsLabel})
        Me.stsInfo.Location = New System.Drawing.Point(0, 116)
        Me.stsInfo.Name = "stsInfo"
        Me.stsInfo.Size = New System.Drawing.Size(563, 22)
        Me.stsInfo.TabIndex = 3
        '
        'stsLabel
        '
        Me.stsLabel.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.stsLabel.Name = "stsLabel"
        Me.stsLabel.Size = New System.Drawing.Size(0, 17)
        '
        'frmFMAWSOFilter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(563, 138)
        Me.Controls.Add(Me.stsInfo)
        Me.Controls.Add(Me.pnlFilter)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFMAWSOFilter"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "FMA WsO - Filter"
        CType(Me.c1cboDataItems, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1deValueFrom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1cboValueFrom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1cboValueTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1deValueTo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlFilter.ResumeLayout(False)
        Me.pnlFilter.PerformLayout()
        Me.stsInfo.ResumeLayout(False)
        Me.stsInfo.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents c1cboDataItems As C1.Win.C1List.C1Combo
    Friend WithEvents txtValueFrom As System.Windows.Forms.TextBox
    Friend WithEvents txtValueTo As System.Windows.Forms.TextBox
    Friend WithEvents lblDataItem As System.Windows.Forms.Label
    Friend WithEvents c1deValueFrom As C1.Win.C1Input.C1DateEdit
    Friend WithEvents c1cboValueFrom As C1.Win.C1List.C1Combo
    Friend WithEvents c1cboValueTo As C1.Win.C1List.C1Combo
    Friend WithEvents c1deValueTo As C1.Win.C1Input.C1DateEdit
    Friend WithEvents pnlFilter As System.Windows.Forms.Panel
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents tjlnSeparator As TJUI1.ucTJContlsLine
    Friend WithEvents btnValueTo As System.Windows.Forms.Button
    Friend WithEvents btnValueFrom As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents stsInfo As System.Windows.Forms.StatusStrip
    Friend WithEvents stsLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents chkBlanks As System.Windows.Forms.CheckBox
    Friend WithEvents chkTo As System.Windows.Forms.CheckBox
    Friend WithEvents chkFrom As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
End Class
