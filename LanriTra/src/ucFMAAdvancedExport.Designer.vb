<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucFMAAdvancedExport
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
        Me.btnOpen = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.ucMasterList = New LanriTra.ucDrgDrpColumns()
        Me.ucUserSelectionList = New LanriTra.ucDrgDrpColumns()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.UcTJContlsFormHeader = New TJUI1.ucTJContlsFormHeader()
        Me.tjlnGridLineBottom = New TJUI1.ucTJContlsLine()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOpen
        '
        Me.btnOpen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOpen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOpen.Location = New System.Drawing.Point(11, 546)
        Me.btnOpen.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(140, 25)
        Me.btnOpen.TabIndex = 7
        Me.btnOpen.Text = "Open Profile"
        Me.btnOpen.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Location = New System.Drawing.Point(165, 546)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(140, 25)
        Me.btnSave.TabIndex = 8
        Me.btnSave.Text = "Save Profile"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 28)
        Me.SplitContainer1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.ucMasterList)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.ucUserSelectionList)
        Me.SplitContainer1.Size = New System.Drawing.Size(825, 501)
        Me.SplitContainer1.SplitterDistance = 410
        Me.SplitContainer1.SplitterWidth = 5
        Me.SplitContainer1.TabIndex = 9
        '
        'ucMasterList
        '
        Me.ucMasterList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ucMasterList.BackColor = System.Drawing.SystemColors.Control
        Me.ucMasterList.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.ucMasterList.Location = New System.Drawing.Point(0, 0)
        Me.ucMasterList.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ucMasterList.MoveButtonAlignment = LanriTra.ucDrgDrpColumns.MoveButtonAlign.mbaRight
        Me.ucMasterList.Name = "ucMasterList"
        Me.ucMasterList.ShowBottomBorder = False
        Me.ucMasterList.ShowLeftBorder = True
        Me.ucMasterList.ShowRightBorder = True
        Me.ucMasterList.ShowTopBorder = True
        Me.ucMasterList.Size = New System.Drawing.Size(410, 501)
        Me.ucMasterList.TabIndex = 1
        '
        'ucUserSelectionList
        '
        Me.ucUserSelectionList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ucUserSelectionList.BackColor = System.Drawing.SystemColors.Control
        Me.ucUserSelectionList.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.ucUserSelectionList.Location = New System.Drawing.Point(0, 0)
        Me.ucUserSelectionList.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ucUserSelectionList.MoveButtonAlignment = LanriTra.ucDrgDrpColumns.MoveButtonAlign.mbaRight
        Me.ucUserSelectionList.Name = "ucUserSelectionList"
        Me.ucUserSelectionList.ShowBottomBorder = False
        Me.ucUserSelectionList.ShowLeftBorder = True
        Me.ucUserSelectionList.ShowRightBorder = True
        Me.ucUserSelectionList.ShowTopBorder = True
        Me.ucUserSelectionList.Size = New System.Drawing.Size(408, 501)
        Me.ucUserSelectionList.TabIndex = 2
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Location = New System.Drawing.Point(722, 546)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 25)
        Me.btnCancel.TabIndex = 11
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOK.Location = New System.Drawing.Point(621, 546)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(90, 25)
        Me.btnOK.TabIndex = 12
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'UcTJContlsFormHeader
        '
        Me.UcTJContlsFormHeader.BackColor = System.Drawing.SystemColors.Window
        Me.UcTJContlsFormHeader.CaptionLeft = "HeaderLeft"
        Me.UcTJContlsFormHeader.CaptionRight = "HeaderRight"
        Me.UcTJContlsFormHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.UcTJContlsFormHeader.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!)
        Me.UcTJContlsFormHeader.HelpButton = False
        Me.UcTJContlsFormHeader.Location = New System.Drawing.Point(0, 0)
        Me.UcTJContlsFormHeader.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.UcTJContlsFormHeader.Name = "UcTJContlsFormHeader"
        Me.UcTJContlsFormHeader.Size = New System.Drawing.Size(825, 29)
        Me.UcTJContlsFormHeader.TabIndex = 13
        Me.UcTJContlsFormHeader.TabStop = False
        '
        'tjlnGridLineBottom
        '
        Me.tjlnGridLineBottom.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tjlnGridLineBottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnGridLineBottom.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnGridLineBottom.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnGridLineBottom.FlatLineSize = 3
        Me.tjlnGridLineBottom.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnGridLineBottom.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.Grid
        Me.tjlnGridLineBottom.Location = New System.Drawing.Point(0, 528)
        Me.tjlnGridLineBottom.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjlnGridLineBottom.Name = "tjlnGridLineBottom"
        Me.tjlnGridLineBottom.Size = New System.Drawing.Size(825, 3)
        Me.tjlnGridLineBottom.TabIndex = 39
        Me.tjlnGridLineBottom.TabStop = False
        '
        'ucFMAAdvancedExport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tjlnGridLineBottom)
        Me.Controls.Add(Me.UcTJContlsFormHeader)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.btnOpen)
        Me.Controls.Add(Me.btnSave)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "ucFMAAdvancedExport"
        Me.Size = New System.Drawing.Size(825, 585)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnOpen As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents ucMasterList As ucDrgDrpColumns
    Friend WithEvents ucUserSelectionList As ucDrgDrpColumns
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents UcTJContlsFormHeader As TJUI1.ucTJContlsFormHeader
    Friend WithEvents tjlnGridLineBottom As TJUI1.ucTJContlsLine
End Class
