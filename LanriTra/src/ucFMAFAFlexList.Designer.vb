<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucFMAFAFlexList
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucFMAFAFlexList))
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.linData_90 = New TJUI1.ucTJContlsLine()
        Me.tjBottomLine = New TJUI1.ucTJContlsLine()
        Me.pnlData = New System.Windows.Forms.Panel()
        Me.UcTJContlsLine1 = New TJUI1.ucTJContlsLine()
        Me.tjtxtFlexData = New LanriTra.ucTJTextBox()
        Me.tjlnData = New System.Windows.Forms.Panel()
        Me.pnlGrid = New System.Windows.Forms.Panel()
        Me.fgData = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.pnlBottom.SuspendLayout()
        Me.pnlData.SuspendLayout()
        Me.pnlGrid.SuspendLayout()
        CType(Me.fgData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlBottom
        '
        Me.pnlBottom.BackColor = System.Drawing.SystemColors.Control
        Me.pnlBottom.Controls.Add(Me.btnAdd)
        Me.pnlBottom.Controls.Add(Me.btnEdit)
        Me.pnlBottom.Controls.Add(Me.btnDelete)
        Me.pnlBottom.Controls.Add(Me.btnSave)
        Me.pnlBottom.Controls.Add(Me.btnCancel)
        Me.pnlBottom.Controls.Add(Me.linData_90)
        Me.pnlBottom.Controls.Add(Me.tjBottomLine)
        Me.pnlBottom.Location = New System.Drawing.Point(0, 360)
        Me.pnlBottom.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(310, 45)
        Me.pnlBottom.TabIndex = 1000
        '
        'btnAdd
        '
        Me.btnAdd.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAdd.Location = New System.Drawing.Point(10, 10)
        Me.btnAdd.Margin = New System.Windows.Forms.Padding(3, 9, 3, 9)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(90, 25)
        Me.btnAdd.TabIndex = 101
        Me.btnAdd.Text = "Add"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'btnEdit
        '
        Me.btnEdit.Enabled = False
        Me.btnEdit.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnEdit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEdit.Location = New System.Drawing.Point(110, 10)
        Me.btnEdit.Margin = New System.Windows.Forms.Padding(3, 9, 3, 9)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(90, 25)
        Me.btnEdit.TabIndex = 102
        Me.btnEdit.Text = "Edit"
        Me.btnEdit.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Enabled = False
        Me.btnDelete.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDelete.Location = New System.Drawing.Point(210, 10)
        Me.btnDelete.Margin = New System.Windows.Forms.Padding(3, 9, 3, 9)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(90, 25)
        Me.btnDelete.TabIndex = 103
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Location = New System.Drawing.Point(110, 10)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(90, 25)
        Me.btnSave.TabIndex = 104
        Me.btnSave.Text = "&Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Location = New System.Drawing.Point(210, 10)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 25)
        Me.btnCancel.TabIndex = 105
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
        Me.linData_90.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.Sunken
        Me.linData_90.Location = New System.Drawing.Point(0, 0)
        Me.linData_90.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.linData_90.Name = "linData_90"
        Me.linData_90.Size = New System.Drawing.Size(310, 1)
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
        Me.tjBottomLine.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.Sunken
        Me.tjBottomLine.Location = New System.Drawing.Point(0, -32)
        Me.tjBottomLine.Margin = New System.Windows.Forms.Padding(3, 9, 3, 9)
        Me.tjBottomLine.Name = "tjBottomLine"
        Me.tjBottomLine.Size = New System.Drawing.Size(251, 4)
        Me.tjBottomLine.TabIndex = 201
        Me.tjBottomLine.TabStop = False
        Me.tjBottomLine.Visible = False
        '
        'pnlData
        '
        Me.pnlData.Controls.Add(Me.UcTJContlsLine1)
        Me.pnlData.Controls.Add(Me.tjtxtFlexData)
        Me.pnlData.Controls.Add(Me.tjlnData)
        Me.pnlData.Location = New System.Drawing.Point(0, 310)
        Me.pnlData.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.pnlData.Name = "pnlData"
        Me.pnlData.Size = New System.Drawing.Size(310, 45)
        Me.pnlData.TabIndex = 1003
        '
        'UcTJContlsLine1
        '
        Me.UcTJContlsLine1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.UcTJContlsLine1.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.UcTJContlsLine1.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.UcTJContlsLine1.Dock = System.Windows.Forms.DockStyle.Top
        Me.UcTJContlsLine1.FlatLineSize = 1
        Me.UcTJContlsLine1.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.UcTJContlsLine1.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.Sunken
        Me.UcTJContlsLine1.Location = New System.Drawing.Point(0, 1)
        Me.UcTJContlsLine1.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.UcTJContlsLine1.Name = "UcTJContlsLine1"
        Me.UcTJContlsLine1.Size = New System.Drawing.Size(310, 1)
        Me.UcTJContlsLine1.TabIndex = 372
        Me.UcTJContlsLine1.TabStop = False
        '
        'tjtxtFlexData
        '
        Me.tjtxtFlexData.AcceptsReturn = False
        Me.tjtxtFlexData.AllowPopup = False
        Me.tjtxtFlexData.AllowSpaces = False
        Me.tjtxtFlexData.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtFlexData.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtFlexData.DataBinding = ""
        Me.tjtxtFlexData.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtFlexData.IsAssetNo = False
        Me.tjtxtFlexData.Location = New System.Drawing.Point(10, 9)
        Me.tjtxtFlexData.Margin = New System.Windows.Forms.Padding(9, 0, 9, 0)
        Me.tjtxtFlexData.MaxLength = 24
        Me.tjtxtFlexData.Name = "tjtxtFlexData"
        Me.tjtxtFlexData.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtFlexData.ReadOnly = False
        Me.tjtxtFlexData.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtFlexData.Size = New System.Drawing.Size(290, 22)
        Me.tjtxtFlexData.TabIndex = 4
        Me.tjtxtFlexData.Tag = "ASSET_FLEX_DATA"
        Me.tjtxtFlexData.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtFlexData.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION
        Me.tjtxtFlexData.TJLabelControl = Nothing
        Me.tjtxtFlexData.ValueIsNumeric = False
        '
        'tjlnData
        '
        Me.tjlnData.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnData.Dock = System.Windows.Forms.DockStyle.Top
        Me.tjlnData.Location = New System.Drawing.Point(0, 0)
        Me.tjlnData.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.tjlnData.Name = "tjlnData"
        Me.tjlnData.Size = New System.Drawing.Size(310, 1)
        Me.tjlnData.TabIndex = 325
        Me.tjlnData.Visible = False
        '
        'pnlGrid
        '
        Me.pnlGrid.Controls.Add(Me.btnClose)
        Me.pnlGrid.Controls.Add(Me.fgData)
        Me.pnlGrid.Location = New System.Drawing.Point(0, 0)
        Me.pnlGrid.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.pnlGrid.Name = "pnlGrid"
        Me.pnlGrid.Size = New System.Drawing.Size(310, 300)
        Me.pnlGrid.TabIndex = 1002
        '
        'fgData
        '
        Me.fgData.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgData.AllowEditing = False
        Me.fgData.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.FixedOnly
        Me.fgData.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgData.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.fgData.ColumnInfo = "1,0,0,0,0,120,Columns:"
        Me.fgData.Dock = System.Windows.Forms.DockStyle.Top
        Me.fgData.ExtendLastCol = True
        Me.fgData.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.fgData.Location = New System.Drawing.Point(0, 0)
        Me.fgData.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.fgData.Name = "fgData"
        Me.fgData.Rows.Count = 3
        Me.fgData.Rows.DefaultSize = 24
        Me.fgData.Rows.Fixed = 2
        Me.fgData.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgData.Size = New System.Drawing.Size(310, 219)
        Me.fgData.StyleInfo = resources.GetString("fgData.StyleInfo")
        Me.fgData.TabIndex = 5
        Me.fgData.Tag = "0"
        '
        'btnClose
        '
        Me.btnClose.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnClose.FlatAppearance.BorderSize = 0
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Location = New System.Drawing.Point(280, 0)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(3, 9, 3, 9)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(23, 23)
        Me.btnClose.TabIndex = 103
        Me.btnClose.Text = "X"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'ucFMAFAFlexList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.pnlData)
        Me.Controls.Add(Me.pnlGrid)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "ucFMAFAFlexList"
        Me.Size = New System.Drawing.Size(310, 420)
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlData.ResumeLayout(False)
        Me.pnlGrid.ResumeLayout(False)
        CType(Me.fgData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents linData_90 As TJUI1.ucTJContlsLine
    Friend WithEvents tjBottomLine As TJUI1.ucTJContlsLine
    Friend WithEvents pnlData As System.Windows.Forms.Panel
    Friend WithEvents UcTJContlsLine1 As TJUI1.ucTJContlsLine
    Friend WithEvents tjtxtFlexData As ucTJTextBox
    Friend WithEvents tjlnData As System.Windows.Forms.Panel
    Friend WithEvents pnlGrid As System.Windows.Forms.Panel
    Friend WithEvents fgData As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnClose As Button
End Class
