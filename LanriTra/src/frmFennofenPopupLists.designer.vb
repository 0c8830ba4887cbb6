<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFennofenPopupLists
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFennofenPopupLists))
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.linBottom = New TJUI1.ucTJContlsLine()
        Me.fgData = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tjtxtFilter = New LanriTra.ucTJTextBox()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlBottom.SuspendLayout()
        CType(Me.fgData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.btnCancel)
        Me.pnlBottom.Controls.Add(Me.btnOK)
        Me.pnlBottom.Controls.Add(Me.linBottom)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 381)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(553, 45)
        Me.pnlBottom.TabIndex = 5
        '
        'btnCancel
        '
        Me.btnCancel.AccessibleDescription = "cmdCancel"
        Me.btnCancel.AccessibleName = "User List"
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancel.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancel.Location = New System.Drawing.Point(180, 10)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancel.Size = New System.Drawing.Size(80, 26)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnOK
        '
        Me.btnOK.AccessibleDescription = "cmdOK"
        Me.btnOK.BackColor = System.Drawing.SystemColors.Control
        Me.btnOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnOK.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnOK.Location = New System.Drawing.Point(90, 10)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnOK.Size = New System.Drawing.Size(80, 26)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'linBottom
        '
        Me.linBottom.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.linBottom.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.linBottom.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.linBottom.Dock = System.Windows.Forms.DockStyle.Top
        Me.linBottom.FlatLineSize = 1
        Me.linBottom.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.linBottom.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.LineRaised
        Me.linBottom.Location = New System.Drawing.Point(0, 0)
        Me.linBottom.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.linBottom.Name = "linBottom"
        Me.linBottom.Size = New System.Drawing.Size(553, 1)
        Me.linBottom.TabIndex = 1065
        Me.linBottom.TabStop = False
        '
        'fgData
        '
        Me.fgData.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgData.AllowEditing = False
        Me.fgData.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.FixedOnly
        Me.fgData.AutoSearch = C1.Win.C1FlexGrid.AutoSearchEnum.FromTop
        Me.fgData.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.fgData.ColumnInfo = "8,0,0,0,0,120,Columns:"
        Me.fgData.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.fgData.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.fgData.Location = New System.Drawing.Point(10, 35)
        Me.fgData.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.fgData.Name = "fgData"
        Me.fgData.Rows.Count = 3
        Me.fgData.Rows.DefaultSize = 24
        Me.fgData.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgData.Size = New System.Drawing.Size(362, 159)
        Me.fgData.StyleInfo = resources.GetString("fgData.StyleInfo")
        Me.fgData.TabIndex = 1
        Me.fgData.Tag = "0"
        '
        'tjtxtFilter
        '
        Me.tjtxtFilter.AcceptsReturn = False
        Me.tjtxtFilter.AllowPopup = False
        Me.tjtxtFilter.AllowSpaces = False
        Me.tjtxtFilter.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtFilter.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtFilter.DataBinding = ""
        Me.tjtxtFilter.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtFilter.IsAlphaNum = False
        Me.tjtxtFilter.IsAlphaNumSpaces = False
        Me.tjtxtFilter.IsAssetNo = False
        Me.tjtxtFilter.IsPassword = False
        Me.tjtxtFilter.IsPhoneNo = False
        Me.tjtxtFilter.Location = New System.Drawing.Point(10, 10)
        Me.tjtxtFilter.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtFilter.MaximumSize = New System.Drawing.Size(9999, 22)
        Me.tjtxtFilter.MaxLength = 0
        Me.tjtxtFilter.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtFilter.Name = "tjtxtFilter"
        Me.tjtxtFilter.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtFilter.ReadOnly = False
        Me.tjtxtFilter.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtFilter.Size = New System.Drawing.Size(362, 22)
        Me.tjtxtFilter.TabIndex = 0
        Me.tjtxtFilter.Tag = ""
        Me.tjtxtFilter.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtFilter.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtFilter.TJLabelControl = Nothing
        Me.tjtxtFilter.ValueIsNumeric = False
        '
        'frmFennofenPopupLists
        '
        Me.AcceptButton = Me.btnOK
        Me.AccessibleName = "Popup List"
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(553, 426)
        Me.Controls.Add(Me.tjtxtFilter)
        Me.Controls.Add(Me.fgData)
        Me.Controls.Add(Me.pnlBottom)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFennofenPopupLists"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Popup Lists"
        Me.pnlBottom.ResumeLayout(False)
        CType(Me.fgData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Public WithEvents btnCancel As System.Windows.Forms.Button
    Public WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents linBottom As TJUI1.ucTJContlsLine
    Friend WithEvents fgData As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents tjtxtFilter As ucTJTextBox
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
End Class
