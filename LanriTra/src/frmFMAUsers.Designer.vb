<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFMAUsers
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFMAUsers))
        Me.fgData = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.stsData = New System.Windows.Forms.StatusStrip()
        Me.stsLabel = New System.Windows.Forms.ToolStripStatusLabel()
        CType(Me.fgData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.stsData.SuspendLayout()
        Me.SuspendLayout()
        '
        'fgData
        '
        Me.fgData.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgData.AllowEditing = False
        Me.fgData.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.FixedOnly
        Me.fgData.AutoSearch = C1.Win.C1FlexGrid.AutoSearchEnum.FromTop
        Me.fgData.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.fgData.ColumnInfo = "9,0,0,0,0,120,Columns:"
        Me.fgData.Dock = System.Windows.Forms.DockStyle.Top
        Me.fgData.ExtendLastCol = True
        Me.fgData.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.fgData.Location = New System.Drawing.Point(0, 0)
        Me.fgData.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.fgData.Name = "fgData"
        Me.fgData.Rows.Count = 11
        Me.fgData.Rows.DefaultSize = 24
        Me.fgData.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgData.Size = New System.Drawing.Size(715, 263)
        Me.fgData.StyleInfo = resources.GetString("fgData.StyleInfo")
        Me.fgData.TabIndex = 43
        '
        'btnRefresh
        '
        Me.btnRefresh.BackColor = System.Drawing.SystemColors.Control
        Me.btnRefresh.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRefresh.Location = New System.Drawing.Point(12, 402)
        Me.btnRefresh.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(110, 28)
        Me.btnRefresh.TabIndex = 909
        Me.btnRefresh.Text = "Refresh"
        Me.btnRefresh.UseVisualStyleBackColor = False
        Me.btnRefresh.Visible = False
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Location = New System.Drawing.Point(0, 0)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(110, 28)
        Me.btnCancel.TabIndex = 910
        Me.btnCancel.TabStop = False
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'stsData
        '
        Me.stsData.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.stsLabel})
        Me.stsData.Location = New System.Drawing.Point(0, 267)
        Me.stsData.Name = "stsData"
        Me.stsData.Padding = New System.Windows.Forms.Padding(1, 0, 16, 0)
        Me.stsData.Size = New System.Drawing.Size(715, 22)
        Me.stsData.SizingGrip = False
        Me.stsData.TabIndex = 911
        '
        'stsLabel
        '
        Me.stsLabel.Name = "stsLabel"
        Me.stsLabel.Size = New System.Drawing.Size(0, 17)
        '
        'frmFMAUsers
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(715, 289)
        Me.Controls.Add(Me.stsData)
        Me.Controls.Add(Me.fgData)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnRefresh)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFMAUsers"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "FMA Users"
        CType(Me.fgData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.stsData.ResumeLayout(False)
        Me.stsData.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents fgData As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents stsData As System.Windows.Forms.StatusStrip
    Friend WithEvents stsLabel As System.Windows.Forms.ToolStripStatusLabel
End Class
