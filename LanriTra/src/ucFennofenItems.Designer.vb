<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucFennofenItems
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucFennofenItems))
        Me.pnlData = New System.Windows.Forms.Panel
        Me.pnlButtons = New System.Windows.Forms.Panel
        Me.btnAddItemSupplier = New System.Windows.Forms.Button
        Me.btnExport = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnEdit = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.fgData = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.pnlTop = New System.Windows.Forms.Panel
        Me.tjcboSupplier = New LanriTra.ucTJCombo
        Me.lblSupplier = New System.Windows.Forms.Label
        Me.btnFilter = New System.Windows.Forms.Button
        Me.pnlData.SuspendLayout()
        Me.pnlButtons.SuspendLayout()
        CType(Me.fgData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlData
        '
        Me.pnlData.Controls.Add(Me.pnlButtons)
        Me.pnlData.Controls.Add(Me.fgData)
        Me.pnlData.Controls.Add(Me.pnlTop)
        Me.pnlData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlData.Location = New System.Drawing.Point(0, 0)
        Me.pnlData.Name = "pnlData"
        Me.pnlData.Size = New System.Drawing.Size(1052, 590)
        Me.pnlData.TabIndex = 108
        '
        'pnlButtons
        '
        Me.pnlButtons.Controls.Add(Me.btnAddItemSupplier)
        Me.pnlButtons.Controls.Add(Me.btnExport)
        Me.pnlButtons.Controls.Add(Me.btnDelete)
        Me.pnlButtons.Controls.Add(Me.btnEdit)
        Me.pnlButtons.Controls.Add(Me.btnAdd)
        Me.pnlButtons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlButtons.Location = New System.Drawing.Point(0, 550)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(1052, 40)
        Me.pnlButtons.TabIndex = 6
        '
        'btnAddItemSupplier
        '
        Me.btnAddItemSupplier.BackColor = System.Drawing.SystemColors.Control
        Me.btnAddItemSupplier.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnAddItemSupplier.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnAddItemSupplier.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAddItemSupplier.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAddItemSupplier.Location = New System.Drawing.Point(466, 0)
        Me.btnAddItemSupplier.Name = "btnAddItemSupplier"
        Me.btnAddItemSupplier.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnAddItemSupplier.Size = New System.Drawing.Size(120, 26)
        Me.btnAddItemSupplier.TabIndex = 5
        Me.btnAddItemSupplier.Text = "Add Supplier"
        Me.btnAddItemSupplier.UseVisualStyleBackColor = False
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
        Me.btnExport.TabIndex = 4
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
        Me.btnDelete.Location = New System.Drawing.Point(950, 0)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnDelete.Size = New System.Drawing.Size(90, 26)
        Me.btnDelete.TabIndex = 8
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
        Me.btnEdit.Location = New System.Drawing.Point(850, 0)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnEdit.Size = New System.Drawing.Size(90, 26)
        Me.btnEdit.TabIndex = 7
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
        Me.btnAdd.Location = New System.Drawing.Point(750, 0)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnAdd.Size = New System.Drawing.Size(90, 26)
        Me.btnAdd.TabIndex = 6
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
        Me.fgData.ColumnInfo = "8,0,3,0,0,120,Columns:"
        Me.fgData.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.fgData.Location = New System.Drawing.Point(10, 45)
        Me.fgData.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.fgData.Name = "fgData"
        Me.fgData.Rows.Count = 4
        Me.fgData.Rows.DefaultSize = 24
        Me.fgData.Rows.Fixed = 2
        Me.fgData.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgData.Size = New System.Drawing.Size(1030, 490)
        Me.fgData.StyleInfo = resources.GetString("fgData.StyleInfo")
        Me.fgData.TabIndex = 3
        Me.fgData.Tag = "0"
        '
        'pnlTop
        '
        Me.pnlTop.Controls.Add(Me.tjcboSupplier)
        Me.pnlTop.Controls.Add(Me.lblSupplier)
        Me.pnlTop.Controls.Add(Me.btnFilter)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(1052, 40)
        Me.pnlTop.TabIndex = 0
        '
        'tjcboSupplier
        '
        Me.tjcboSupplier.AccessibleName = ""
        Me.tjcboSupplier.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboSupplier.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.tjcboSupplier.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboSupplier.ComboType = LanriTra.ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboSupplier.ComboUsage = LanriTra.ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboSupplier.DataBinding = Nothing
        Me.tjcboSupplier.DelayValidation = False
        Me.tjcboSupplier.DisplayAdditionalColums = False
        Me.tjcboSupplier.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboSupplier.Location = New System.Drawing.Point(80, 10)
        Me.tjcboSupplier.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboSupplier.MaxLength = 0
        Me.tjcboSupplier.Name = "tjcboSupplier"
        Me.tjcboSupplier.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboSupplier.ReadOnly = False
        Me.tjcboSupplier.Size = New System.Drawing.Size(220, 22)
        Me.tjcboSupplier.TabIndex = 0
        Me.tjcboSupplier.Tag = ""
        Me.tjcboSupplier.TJLabelControl = Nothing
        Me.tjcboSupplier.ValueIsHidden = True
        Me.tjcboSupplier.ValueIsNumeric = True
        '
        'lblSupplier
        '
        Me.lblSupplier.AccessibleDescription = "fennofenSupplier"
        Me.lblSupplier.AutoSize = True
        Me.lblSupplier.Location = New System.Drawing.Point(10, 12)
        Me.lblSupplier.Name = "lblSupplier"
        Me.lblSupplier.Size = New System.Drawing.Size(59, 17)
        Me.lblSupplier.TabIndex = 1047
        Me.lblSupplier.Text = "Supplier:"
        '
        'btnFilter
        '
        Me.btnFilter.CausesValidation = False
        Me.btnFilter.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnFilter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFilter.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFilter.Location = New System.Drawing.Point(310, 8)
        Me.btnFilter.Margin = New System.Windows.Forms.Padding(8)
        Me.btnFilter.Name = "btnFilter"
        Me.btnFilter.Size = New System.Drawing.Size(70, 26)
        Me.btnFilter.TabIndex = 1
        Me.btnFilter.Text = "Filter"
        Me.btnFilter.UseVisualStyleBackColor = True
        '
        'ucFennofenItems
        '
        Me.AccessibleDescription = "Items"
        Me.AccessibleName = ""
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlData)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "ucFennofenItems"
        Me.Size = New System.Drawing.Size(1052, 590)
        Me.pnlData.ResumeLayout(False)
        Me.pnlButtons.ResumeLayout(False)
        CType(Me.fgData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlData As System.Windows.Forms.Panel
    Friend WithEvents fgData As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pnlButtons As System.Windows.Forms.Panel
    Public WithEvents btnExport As System.Windows.Forms.Button
    Public WithEvents btnDelete As System.Windows.Forms.Button
    Public WithEvents btnEdit As System.Windows.Forms.Button
    Public WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents btnFilter As System.Windows.Forms.Button
    Friend WithEvents lblSupplier As System.Windows.Forms.Label
    Public WithEvents btnAddItemSupplier As System.Windows.Forms.Button
    Friend WithEvents tjcboSupplier As LanriTra.ucTJCombo
End Class
