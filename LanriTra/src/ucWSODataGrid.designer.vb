<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucWSODataGrid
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucWSODataGrid))
        Me.c1FlexGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.PopupMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuExportData = New System.Windows.Forms.ToolStripMenuItem()
        Me.sepSaveProfile = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSaveProfile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSaveProfileAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblAutoSize = New System.Windows.Forms.Label()
        CType(Me.c1FlexGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PopupMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'c1FlexGrid
        '
        Me.c1FlexGrid.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.c1FlexGrid.AllowEditing = False
        Me.c1FlexGrid.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.FixedOnly
        Me.c1FlexGrid.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.c1FlexGrid.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.MultiColumn
        Me.c1FlexGrid.AutoResize = True
        Me.c1FlexGrid.AutoSearch = C1.Win.C1FlexGrid.AutoSearchEnum.FromCursor
        Me.c1FlexGrid.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.c1FlexGrid.ColumnInfo = "1,0,0,0,0,120,Columns:0{Style:""Font:Segoe UI Semibold, 9.75pt;"";StyleFixed:""Font:" & _
            "Segoe UI Semibold, 9.75pt;Margins:1, 0, 0, 0;TextEffect:Flat;TextDirection:Norma" & _
            "l;Trimming:None;"";}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.c1FlexGrid.ContextMenuStrip = Me.PopupMenu
        Me.c1FlexGrid.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.c1FlexGrid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.c1FlexGrid.Location = New System.Drawing.Point(0, 0)
        Me.c1FlexGrid.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.c1FlexGrid.Name = "c1FlexGrid"
        Me.c1FlexGrid.Rows.Count = 1
        Me.c1FlexGrid.Rows.DefaultSize = 24
        Me.c1FlexGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.c1FlexGrid.Size = New System.Drawing.Size(204, 156)
        Me.c1FlexGrid.StyleInfo = resources.GetString("c1FlexGrid.StyleInfo")
        Me.c1FlexGrid.TabIndex = 17
        '
        'PopupMenu
        '
        Me.PopupMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuExportData, Me.sepSaveProfile, Me.mnuSaveProfile, Me.mnuSaveProfileAs})
        Me.PopupMenu.Name = "ContextMenuStrip"
        Me.PopupMenu.Size = New System.Drawing.Size(152, 76)
        '
        'mnuExportData
        '
        Me.mnuExportData.Name = "mnuExportData"
        Me.mnuExportData.Size = New System.Drawing.Size(151, 22)
        Me.mnuExportData.Text = "Save Data"
        '
        'sepSaveProfile
        '
        Me.sepSaveProfile.Name = "sepSaveProfile"
        Me.sepSaveProfile.Size = New System.Drawing.Size(148, 6)
        '
        'mnuSaveProfile
        '
        Me.mnuSaveProfile.Enabled = False
        Me.mnuSaveProfile.Name = "mnuSaveProfile"
        Me.mnuSaveProfile.Size = New System.Drawing.Size(151, 22)
        Me.mnuSaveProfile.Text = "Save Profile"
        '
        'mnuSaveProfileAs
        '
        Me.mnuSaveProfileAs.Enabled = False
        Me.mnuSaveProfileAs.Name = "mnuSaveProfileAs"
        Me.mnuSaveProfileAs.Size = New System.Drawing.Size(151, 22)
        Me.mnuSaveProfileAs.Text = "Save Profile As"
        '
        'lblAutoSize
        '
        Me.lblAutoSize.AutoSize = True
        Me.lblAutoSize.Location = New System.Drawing.Point(15, 175)
        Me.lblAutoSize.Name = "lblAutoSize"
        Me.lblAutoSize.Size = New System.Drawing.Size(75, 17)
        Me.lblAutoSize.TabIndex = 16
        Me.lblAutoSize.Text = "<Autosize>"
        Me.lblAutoSize.Visible = False
        '
        'ucWSODataGrid
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.c1FlexGrid)
        Me.Controls.Add(Me.lblAutoSize)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "ucWSODataGrid"
        Me.Size = New System.Drawing.Size(262, 250)
        CType(Me.c1FlexGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PopupMenu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents c1FlexGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblAutoSize As System.Windows.Forms.Label
    Friend WithEvents PopupMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuExportData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSaveProfile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSaveProfileAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sepSaveProfile As System.Windows.Forms.ToolStripSeparator

End Class
