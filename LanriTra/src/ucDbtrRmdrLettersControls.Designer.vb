<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucDbtrRmdrLettersControls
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucDbtrRmdrLettersControls))
        Me.btnPreviewTemplate = New System.Windows.Forms.Button()
        Me.btnCopyFrom = New System.Windows.Forms.Button()
        Me.btnDeleteTemplate = New System.Windows.Forms.Button()
        Me.fgLetters = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.btnEditTemplate = New System.Windows.Forms.Button()
        Me.btnNewTemplate = New System.Windows.Forms.Button()
        Me.ucTJContlsFormHeader = New TJUI1.ucTJContlsFormHeader()
        Me.tjlnGridRight = New TJUI1.ucTJContlsLine()
        Me.tjlnBase = New TJUI1.ucTJContlsLine()
        CType(Me.fgLetters, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnPreviewTemplate
        '
        Me.btnPreviewTemplate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPreviewTemplate.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnPreviewTemplate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPreviewTemplate.Location = New System.Drawing.Point(888, 173)
        Me.btnPreviewTemplate.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnPreviewTemplate.Name = "btnPreviewTemplate"
        Me.btnPreviewTemplate.Size = New System.Drawing.Size(100, 25)
        Me.btnPreviewTemplate.TabIndex = 6
        Me.btnPreviewTemplate.Text = "Preview"
        Me.btnPreviewTemplate.UseVisualStyleBackColor = True
        '
        'btnCopyFrom
        '
        Me.btnCopyFrom.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCopyFrom.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCopyFrom.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCopyFrom.Location = New System.Drawing.Point(888, 74)
        Me.btnCopyFrom.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnCopyFrom.Name = "btnCopyFrom"
        Me.btnCopyFrom.Size = New System.Drawing.Size(100, 25)
        Me.btnCopyFrom.TabIndex = 3
        Me.btnCopyFrom.Text = "Copy From"
        Me.btnCopyFrom.UseVisualStyleBackColor = True
        '
        'btnDeleteTemplate
        '
        Me.btnDeleteTemplate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteTemplate.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnDeleteTemplate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDeleteTemplate.Location = New System.Drawing.Point(888, 140)
        Me.btnDeleteTemplate.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnDeleteTemplate.Name = "btnDeleteTemplate"
        Me.btnDeleteTemplate.Size = New System.Drawing.Size(100, 25)
        Me.btnDeleteTemplate.TabIndex = 5
        Me.btnDeleteTemplate.Text = "Delete"
        Me.btnDeleteTemplate.UseVisualStyleBackColor = True
        '
        'fgLetters
        '
        Me.fgLetters.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgLetters.AllowEditing = False
        Me.fgLetters.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.FixedOnly
        Me.fgLetters.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.fgLetters.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.fgLetters.ColumnInfo = "2,0,1,0,0,120,Columns:"
        Me.fgLetters.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.fgLetters.Location = New System.Drawing.Point(0, 30)
        Me.fgLetters.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.fgLetters.Name = "fgLetters"
        Me.fgLetters.Rows.Count = 3
        Me.fgLetters.Rows.DefaultSize = 24
        Me.fgLetters.Rows.Fixed = 2
        Me.fgLetters.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgLetters.Size = New System.Drawing.Size(875, 241)
        Me.fgLetters.StyleInfo = resources.GetString("fgLetters.StyleInfo")
        Me.fgLetters.TabIndex = 1
        '
        'btnEditTemplate
        '
        Me.btnEditTemplate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEditTemplate.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnEditTemplate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEditTemplate.Location = New System.Drawing.Point(888, 107)
        Me.btnEditTemplate.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnEditTemplate.Name = "btnEditTemplate"
        Me.btnEditTemplate.Size = New System.Drawing.Size(100, 25)
        Me.btnEditTemplate.TabIndex = 4
        Me.btnEditTemplate.Text = "Edit" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.btnEditTemplate.UseVisualStyleBackColor = True
        '
        'btnNewTemplate
        '
        Me.btnNewTemplate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNewTemplate.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnNewTemplate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNewTemplate.Location = New System.Drawing.Point(888, 41)
        Me.btnNewTemplate.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnNewTemplate.Name = "btnNewTemplate"
        Me.btnNewTemplate.Size = New System.Drawing.Size(100, 25)
        Me.btnNewTemplate.TabIndex = 1
        Me.btnNewTemplate.Text = "New"
        Me.btnNewTemplate.UseVisualStyleBackColor = True
        '
        'ucTJContlsFormHeader
        '
        Me.ucTJContlsFormHeader.BackColor = System.Drawing.SystemColors.Window
        Me.ucTJContlsFormHeader.CaptionLeft = "Reminder Letters"
        Me.ucTJContlsFormHeader.CaptionRight = "Template Maintenance"
        Me.ucTJContlsFormHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.ucTJContlsFormHeader.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!)
        Me.ucTJContlsFormHeader.HelpButton = False
        Me.ucTJContlsFormHeader.Location = New System.Drawing.Point(0, 0)
        Me.ucTJContlsFormHeader.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.ucTJContlsFormHeader.Name = "ucTJContlsFormHeader"
        Me.ucTJContlsFormHeader.Size = New System.Drawing.Size(1005, 29)
        Me.ucTJContlsFormHeader.TabIndex = 0
        Me.ucTJContlsFormHeader.TabStop = False
        '
        'tjlnGridRight
        '
        Me.tjlnGridRight.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tjlnGridRight.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tjlnGridRight.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnGridRight.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnGridRight.FlatLineSize = 1
        Me.tjlnGridRight.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnGridRight.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.tjVerticalLCD
        Me.tjlnGridRight.Location = New System.Drawing.Point(876, 29)
        Me.tjlnGridRight.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjlnGridRight.Name = "tjlnGridRight"
        Me.tjlnGridRight.Size = New System.Drawing.Size(1, 243)
        Me.tjlnGridRight.TabIndex = 7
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
        Me.tjlnBase.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.tjHorizontalCD
        Me.tjlnBase.Location = New System.Drawing.Point(0, 272)
        Me.tjlnBase.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjlnBase.Name = "tjlnBase"
        Me.tjlnBase.Size = New System.Drawing.Size(1005, 3)
        Me.tjlnBase.TabIndex = 8
        '
        'ucDbtrRmdrLettersControls
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.fgLetters)
        Me.Controls.Add(Me.tjlnBase)
        Me.Controls.Add(Me.tjlnGridRight)
        Me.Controls.Add(Me.btnPreviewTemplate)
        Me.Controls.Add(Me.btnCopyFrom)
        Me.Controls.Add(Me.btnDeleteTemplate)
        Me.Controls.Add(Me.btnNewTemplate)
        Me.Controls.Add(Me.btnEditTemplate)
        Me.Controls.Add(Me.ucTJContlsFormHeader)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "ucDbtrRmdrLettersControls"
        Me.Size = New System.Drawing.Size(1005, 275)
        CType(Me.fgLetters, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents fgLetters As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnCopyFrom As System.Windows.Forms.Button
    Friend WithEvents btnPreviewTemplate As System.Windows.Forms.Button
    Friend WithEvents btnDeleteTemplate As System.Windows.Forms.Button
    Friend WithEvents btnEditTemplate As System.Windows.Forms.Button
    Friend WithEvents btnNewTemplate As System.Windows.Forms.Button
    Friend WithEvents ucTJContlsFormHeader As TJUI1.ucTJContlsFormHeader
    Friend WithEvents tjlnGridRight As TJUI1.ucTJContlsLine
    Friend WithEvents tjlnBase As TJUI1.ucTJContlsLine

End Class
