<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucFennofenUserSecurity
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucFennofenUserSecurity))
    Me.pnlData = New System.Windows.Forms.Panel()
    Me.pnlButtons = New System.Windows.Forms.Panel()
    Me.btnCancel = New System.Windows.Forms.Button()
    Me.btnSave = New System.Windows.Forms.Button()
    Me.btnEdit = New System.Windows.Forms.Button()
    Me.linMaintenance = New TJUI1.ucTJContlsLine()
    Me.fgData = New C1.Win.C1FlexGrid.C1FlexGrid()
    Me.pnlData.SuspendLayout()
    Me.pnlButtons.SuspendLayout()
    CType(Me.fgData, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'pnlData
    '
    Me.pnlData.Controls.Add(Me.pnlButtons)
    Me.pnlData.Controls.Add(Me.fgData)
    Me.pnlData.Dock = System.Windows.Forms.DockStyle.Top
    Me.pnlData.Location = New System.Drawing.Point(0, 0)
    Me.pnlData.Name = "pnlData"
    Me.pnlData.Size = New System.Drawing.Size(1077, 442)
    Me.pnlData.TabIndex = 2
    '
    'pnlButtons
    '
    Me.pnlButtons.Controls.Add(Me.btnCancel)
    Me.pnlButtons.Controls.Add(Me.btnSave)
    Me.pnlButtons.Controls.Add(Me.btnEdit)
    Me.pnlButtons.Controls.Add(Me.linMaintenance)
    Me.pnlButtons.Dock = System.Windows.Forms.DockStyle.Bottom
    Me.pnlButtons.Location = New System.Drawing.Point(0, 398)
    Me.pnlButtons.Name = "pnlButtons"
    Me.pnlButtons.Size = New System.Drawing.Size(1077, 44)
    Me.pnlButtons.TabIndex = 1046
    '
    'btnCancel
    '
    Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
    Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
    Me.btnCancel.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
    Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
    Me.btnCancel.Location = New System.Drawing.Point(799, 10)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.btnCancel.Size = New System.Drawing.Size(90, 26)
    Me.btnCancel.TabIndex = 3
    Me.btnCancel.Text = "Cancel"
    Me.btnCancel.UseVisualStyleBackColor = False
    Me.btnCancel.Visible = False
    '
    'btnSave
    '
    Me.btnSave.BackColor = System.Drawing.SystemColors.Control
    Me.btnSave.Cursor = System.Windows.Forms.Cursors.Default
    Me.btnSave.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
    Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnSave.ForeColor = System.Drawing.SystemColors.ControlText
    Me.btnSave.Location = New System.Drawing.Point(694, 10)
    Me.btnSave.Name = "btnSave"
    Me.btnSave.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.btnSave.Size = New System.Drawing.Size(90, 26)
    Me.btnSave.TabIndex = 2
    Me.btnSave.Text = "Save"
    Me.btnSave.UseVisualStyleBackColor = False
    Me.btnSave.Visible = False
    '
    'btnEdit
    '
    Me.btnEdit.BackColor = System.Drawing.SystemColors.Control
    Me.btnEdit.Cursor = System.Windows.Forms.Cursors.Default
    Me.btnEdit.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
    Me.btnEdit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnEdit.ForeColor = System.Drawing.SystemColors.ControlText
    Me.btnEdit.Location = New System.Drawing.Point(586, 10)
    Me.btnEdit.Name = "btnEdit"
    Me.btnEdit.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.btnEdit.Size = New System.Drawing.Size(90, 26)
    Me.btnEdit.TabIndex = 1
    Me.btnEdit.Text = "Edit"
    Me.btnEdit.UseVisualStyleBackColor = False
    '
    'linMaintenance
    '
    Me.linMaintenance.BackColor = System.Drawing.SystemColors.ButtonFace
    Me.linMaintenance.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
    Me.linMaintenance.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
    Me.linMaintenance.Dock = System.Windows.Forms.DockStyle.Top
    Me.linMaintenance.FlatLineSize = 1
    Me.linMaintenance.Font = New System.Drawing.Font("Segoe UI", 9.75!)
    Me.linMaintenance.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.NoLine
    Me.linMaintenance.Location = New System.Drawing.Point(0, 0)
    Me.linMaintenance.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.linMaintenance.Name = "linMaintenance"
    Me.linMaintenance.Size = New System.Drawing.Size(1077, 1)
    Me.linMaintenance.TabIndex = 1045
    Me.linMaintenance.TabStop = False
    '
    'fgData
    '
    Me.fgData.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
    Me.fgData.AllowEditing = False
    Me.fgData.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.FixedOnly
    Me.fgData.AutoSearch = C1.Win.C1FlexGrid.AutoSearchEnum.FromTop
    Me.fgData.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
    Me.fgData.ColumnInfo = "8,0,4,0,0,120,Columns:"
    Me.fgData.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
    Me.fgData.Location = New System.Drawing.Point(10, 10)
    Me.fgData.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
    Me.fgData.Name = "fgData"
    Me.fgData.Rows.Count = 4
    Me.fgData.Rows.DefaultSize = 24
    Me.fgData.Rows.Fixed = 2
    Me.fgData.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
    Me.fgData.Size = New System.Drawing.Size(1004, 379)
    Me.fgData.StyleInfo = resources.GetString("fgData.StyleInfo")
    Me.fgData.TabIndex = 0
    Me.fgData.Tag = "0"
    '
    'ucFennofenUserSecurity
    '
    Me.AccessibleDescription = "User Security"
    Me.AccessibleName = ""
    Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.Controls.Add(Me.pnlData)
    Me.Font = New System.Drawing.Font("Segoe UI", 9.75!)
    Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.Name = "ucFennofenUserSecurity"
    Me.Size = New System.Drawing.Size(1077, 509)
    Me.pnlData.ResumeLayout(False)
    Me.pnlButtons.ResumeLayout(False)
    CType(Me.fgData, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents pnlData As System.Windows.Forms.Panel
  Friend WithEvents pnlButtons As System.Windows.Forms.Panel
  Public WithEvents btnEdit As System.Windows.Forms.Button
  Friend WithEvents linMaintenance As TJUI1.ucTJContlsLine
  Friend WithEvents fgData As C1.Win.C1FlexGrid.C1FlexGrid
  Public WithEvents btnCancel As System.Windows.Forms.Button
  Public WithEvents btnSave As System.Windows.Forms.Button
End Class
