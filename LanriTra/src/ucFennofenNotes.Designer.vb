<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucFennofenNotes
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucFennofenNotes))
        Me.SplitContainer = New System.Windows.Forms.SplitContainer()
        Me.pnlData = New System.Windows.Forms.Panel()
        Me.linData = New TJUI1.ucTJContlsLine()
        Me.pnlButtons = New System.Windows.Forms.Panel()
        Me.UcTJContlsLine1 = New TJUI1.ucTJContlsLine()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.fgData = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.pnlData2 = New System.Windows.Forms.Panel()
        Me.linData2 = New TJUI1.ucTJContlsLine()
        Me.fgData2 = New C1.Win.C1FlexGrid.C1FlexGrid()
        CType(Me.SplitContainer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer.Panel1.SuspendLayout()
        Me.SplitContainer.Panel2.SuspendLayout()
        Me.SplitContainer.SuspendLayout()
        Me.pnlData.SuspendLayout()
        Me.pnlButtons.SuspendLayout()
        CType(Me.fgData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlData2.SuspendLayout()
        CType(Me.fgData2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SplitContainer
        '
        Me.SplitContainer.BackColor = System.Drawing.Color.White
        Me.SplitContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.SplitContainer.Name = "SplitContainer"
        '
        'SplitContainer.Panel1
        '
        Me.SplitContainer.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainer.Panel1.Controls.Add(Me.pnlData)
        Me.SplitContainer.Panel1MinSize = 450
        '
        'SplitContainer.Panel2
        '
        Me.SplitContainer.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainer.Panel2.Controls.Add(Me.pnlData2)
        Me.SplitContainer.Panel2MinSize = 100
        Me.SplitContainer.Size = New System.Drawing.Size(1052, 590)
        Me.SplitContainer.SplitterDistance = 850
        Me.SplitContainer.SplitterWidth = 5
        Me.SplitContainer.TabIndex = 112
        Me.SplitContainer.TabStop = False
        '
        'pnlData
        '
        Me.pnlData.Controls.Add(Me.linData)
        Me.pnlData.Controls.Add(Me.pnlButtons)
        Me.pnlData.Controls.Add(Me.fgData)
        Me.pnlData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlData.Location = New System.Drawing.Point(0, 0)
        Me.pnlData.Name = "pnlData"
        Me.pnlData.Size = New System.Drawing.Size(850, 590)
        Me.pnlData.TabIndex = 111
        '
        'linData
        '
        Me.linData.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.linData.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.linData.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.linData.Dock = System.Windows.Forms.DockStyle.Right
        Me.linData.FlatLineSize = 1
        Me.linData.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.linData.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.VerticalLine
        Me.linData.Location = New System.Drawing.Point(849, 0)
        Me.linData.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.linData.Name = "linData"
        Me.linData.Size = New System.Drawing.Size(1, 550)
        Me.linData.TabIndex = 1048
        Me.linData.TabStop = False
        '
        'pnlButtons
        '
        Me.pnlButtons.Controls.Add(Me.UcTJContlsLine1)
        Me.pnlButtons.Controls.Add(Me.btnExport)
        Me.pnlButtons.Controls.Add(Me.btnDelete)
        Me.pnlButtons.Controls.Add(Me.btnEdit)
        Me.pnlButtons.Controls.Add(Me.btnAdd)
        Me.pnlButtons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlButtons.Location = New System.Drawing.Point(0, 550)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(850, 40)
        Me.pnlButtons.TabIndex = 6
        '
        'UcTJContlsLine1
        '
        Me.UcTJContlsLine1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.UcTJContlsLine1.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.UcTJContlsLine1.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.UcTJContlsLine1.Dock = System.Windows.Forms.DockStyle.Right
        Me.UcTJContlsLine1.FlatLineSize = 1
        Me.UcTJContlsLine1.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.UcTJContlsLine1.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.VerticalLine
        Me.UcTJContlsLine1.Location = New System.Drawing.Point(849, 0)
        Me.UcTJContlsLine1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.UcTJContlsLine1.Name = "UcTJContlsLine1"
        Me.UcTJContlsLine1.Size = New System.Drawing.Size(1, 40)
        Me.UcTJContlsLine1.TabIndex = 1049
        Me.UcTJContlsLine1.TabStop = False
        '
        'btnExport
        '
        Me.btnExport.BackColor = System.Drawing.SystemColors.Control
        Me.btnExport.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnExport.Enabled = False
        Me.btnExport.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnExport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExport.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnExport.Location = New System.Drawing.Point(10, 0)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnExport.Size = New System.Drawing.Size(90, 26)
        Me.btnExport.TabIndex = 1
        Me.btnExport.Text = "Export"
        Me.btnExport.UseVisualStyleBackColor = False
        '
        'btnDelete
        '
        Me.btnDelete.BackColor = System.Drawing.SystemColors.Control
        Me.btnDelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnDelete.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnDelete.Location = New System.Drawing.Point(695, 0)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnDelete.Size = New System.Drawing.Size(90, 26)
        Me.btnDelete.TabIndex = 4
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = False
        '
        'btnEdit
        '
        Me.btnEdit.BackColor = System.Drawing.SystemColors.Control
        Me.btnEdit.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnEdit.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnEdit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEdit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnEdit.Location = New System.Drawing.Point(595, 0)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnEdit.Size = New System.Drawing.Size(90, 26)
        Me.btnEdit.TabIndex = 3
        Me.btnEdit.Text = "Edit"
        Me.btnEdit.UseVisualStyleBackColor = False
        '
        'btnAdd
        '
        Me.btnAdd.BackColor = System.Drawing.SystemColors.Control
        Me.btnAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnAdd.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAdd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAdd.Location = New System.Drawing.Point(495, 0)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnAdd.Size = New System.Drawing.Size(90, 26)
        Me.btnAdd.TabIndex = 2
        Me.btnAdd.Text = "Add"
        Me.btnAdd.UseVisualStyleBackColor = False
        '
        'fgData
        '
        Me.fgData.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgData.AllowEditing = False
        Me.fgData.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.FixedOnly
        Me.fgData.AutoSearch = C1.Win.C1FlexGrid.AutoSearchEnum.FromTop
        Me.fgData.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.fgData.ColumnInfo = "8,0,0,0,0,120,Columns:"
        Me.fgData.ExtendLastCol = True
        Me.fgData.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.fgData.Location = New System.Drawing.Point(10, 10)
        Me.fgData.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.fgData.Name = "fgData"
        Me.fgData.Rows.Count = 3
        Me.fgData.Rows.DefaultSize = 24
        Me.fgData.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgData.Size = New System.Drawing.Size(775, 530)
        Me.fgData.StyleInfo = resources.GetString("fgData.StyleInfo")
        Me.fgData.TabIndex = 0
        Me.fgData.Tag = "0"
        '
        'pnlData2
        '
        Me.pnlData2.Controls.Add(Me.linData2)
        Me.pnlData2.Controls.Add(Me.fgData2)
        Me.pnlData2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlData2.Location = New System.Drawing.Point(0, 0)
        Me.pnlData2.Name = "pnlData2"
        Me.pnlData2.Size = New System.Drawing.Size(197, 590)
        Me.pnlData2.TabIndex = 112
        '
        'linData2
        '
        Me.linData2.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.linData2.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.linData2.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.linData2.Dock = System.Windows.Forms.DockStyle.Left
        Me.linData2.FlatLineSize = 1
        Me.linData2.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.linData2.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.VerticalLine
        Me.linData2.Location = New System.Drawing.Point(0, 0)
        Me.linData2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.linData2.Name = "linData2"
        Me.linData2.Size = New System.Drawing.Size(1, 590)
        Me.linData2.TabIndex = 1046
        Me.linData2.TabStop = False
        '
        'fgData2
        '
        Me.fgData2.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgData2.AllowEditing = False
        Me.fgData2.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.FixedOnly
        Me.fgData2.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.fgData2.ColumnInfo = "2,0,0,0,0,120,Columns:"
        Me.fgData2.ExtendLastCol = True
        Me.fgData2.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.fgData2.Location = New System.Drawing.Point(10, 10)
        Me.fgData2.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.fgData2.Name = "fgData2"
        Me.fgData2.Rows.Count = 3
        Me.fgData2.Rows.DefaultSize = 24
        Me.fgData2.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgData2.Size = New System.Drawing.Size(175, 530)
        Me.fgData2.StyleInfo = resources.GetString("fgData2.StyleInfo")
        Me.fgData2.TabIndex = 5
        Me.fgData2.Tag = "0"
        '
        'ucFennofenNotes
        '
        Me.AccessibleDescription = "Notes"
        Me.AccessibleName = ""
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SplitContainer)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "ucFennofenNotes"
        Me.Size = New System.Drawing.Size(1052, 590)
        Me.SplitContainer.Panel1.ResumeLayout(False)
        Me.SplitContainer.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer.ResumeLayout(False)
        Me.pnlData.ResumeLayout(False)
        Me.pnlButtons.ResumeLayout(False)
        CType(Me.fgData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlData2.ResumeLayout(False)
        CType(Me.fgData2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents pnlData2 As System.Windows.Forms.Panel
    Friend WithEvents linData2 As TJUI1.ucTJContlsLine
    Friend WithEvents fgData2 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pnlData As System.Windows.Forms.Panel
    Friend WithEvents pnlButtons As System.Windows.Forms.Panel
    Public WithEvents btnExport As System.Windows.Forms.Button
    Public WithEvents btnDelete As System.Windows.Forms.Button
    Public WithEvents btnEdit As System.Windows.Forms.Button
    Public WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents fgData As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents linData As TJUI1.ucTJContlsLine
    Friend WithEvents UcTJContlsLine1 As TJUI1.ucTJContlsLine

End Class
