<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usWSOUpdate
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(usWSOUpdate))
        Me.c1FlexGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.PopupMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuUpdateBalances = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuUpdateYear = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUpdatePeriod = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuAddRow = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDeleteRow = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuQuickFind = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDeactivate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReactivate = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuUndo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuExportData = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlGridLineRight = New System.Windows.Forms.Panel()
        CType(Me.c1FlexGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PopupMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'c1FlexGrid
        '
        Me.c1FlexGrid.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.c1FlexGrid.AllowEditing = False
        Me.c1FlexGrid.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.RestrictColumns
        Me.c1FlexGrid.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.c1FlexGrid.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.c1FlexGrid.AutoResize = True
        Me.c1FlexGrid.AutoSearch = C1.Win.C1FlexGrid.AutoSearchEnum.FromTop
        Me.c1FlexGrid.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.c1FlexGrid.ColumnInfo = "1,0,0,0,0,120,Columns:"
        Me.c1FlexGrid.ContextMenuStrip = Me.PopupMenu
        Me.c1FlexGrid.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.c1FlexGrid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.c1FlexGrid.Location = New System.Drawing.Point(0, 0)
        Me.c1FlexGrid.Margin = New System.Windows.Forms.Padding(3, 9, 3, 9)
        Me.c1FlexGrid.Name = "c1FlexGrid"
        Me.c1FlexGrid.Rows.Count = 1
        Me.c1FlexGrid.Rows.DefaultSize = 24
        Me.c1FlexGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.c1FlexGrid.Size = New System.Drawing.Size(238, 204)
        Me.c1FlexGrid.StyleInfo = resources.GetString("c1FlexGrid.StyleInfo")
        Me.c1FlexGrid.TabIndex = 18
        '
        'PopupMenu
        '
        Me.PopupMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuUpdateBalances, Me.ToolStripSeparator1, Me.mnuUpdateYear, Me.mnuUpdatePeriod, Me.ToolStripSeparator2, Me.mnuAddRow, Me.mnuDeleteRow, Me.ToolStripSeparator3, Me.mnuQuickFind, Me.ToolStripSeparator4, Me.mnuDeactivate, Me.mnuReactivate, Me.ToolStripSeparator5, Me.mnuUndo, Me.ToolStripSeparator6, Me.mnuExportData})
        Me.PopupMenu.Name = "ContextMenuStrip"
        Me.PopupMenu.Size = New System.Drawing.Size(178, 260)
        '
        'mnuUpdateBalances
        '
        Me.mnuUpdateBalances.Name = "mnuUpdateBalances"
        Me.mnuUpdateBalances.Size = New System.Drawing.Size(177, 22)
        Me.mnuUpdateBalances.Text = "Update Balances"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(174, 6)
        '
        'mnuUpdateYear
        '
        Me.mnuUpdateYear.Name = "mnuUpdateYear"
        Me.mnuUpdateYear.Size = New System.Drawing.Size(177, 22)
        Me.mnuUpdateYear.Text = "Edit Financial Year"
        '
        'mnuUpdatePeriod
        '
        Me.mnuUpdatePeriod.Name = "mnuUpdatePeriod"
        Me.mnuUpdatePeriod.Size = New System.Drawing.Size(177, 22)
        Me.mnuUpdatePeriod.Text = "Edit All Periods"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(174, 6)
        '
        'mnuAddRow
        '
        Me.mnuAddRow.Name = "mnuAddRow"
        Me.mnuAddRow.Size = New System.Drawing.Size(177, 22)
        Me.mnuAddRow.Text = "Add a Row"
        '
        'mnuDeleteRow
        '
        Me.mnuDeleteRow.Name = "mnuDeleteRow"
        Me.mnuDeleteRow.Size = New System.Drawing.Size(177, 22)
        Me.mnuDeleteRow.Text = "Delete this Row"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(174, 6)
        '
        'mnuQuickFind
        '
        Me.mnuQuickFind.Name = "mnuQuickFind"
        Me.mnuQuickFind.Size = New System.Drawing.Size(177, 22)
        Me.mnuQuickFind.Text = "Quick Find"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(174, 6)
        '
        'mnuDeactivate
        '
        Me.mnuDeactivate.Name = "mnuDeactivate"
        Me.mnuDeactivate.Size = New System.Drawing.Size(177, 22)
        Me.mnuDeactivate.Text = "Deactivate this Row"
        '
        'mnuReactivate
        '
        Me.mnuReactivate.Name = "mnuReactivate"
        Me.mnuReactivate.Size = New System.Drawing.Size(177, 22)
        Me.mnuReactivate.Text = "Reactivate this Row"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(174, 6)
        '
        'mnuUndo
        '
        Me.mnuUndo.Name = "mnuUndo"
        Me.mnuUndo.Size = New System.Drawing.Size(177, 22)
        Me.mnuUndo.Text = "Undo All Changes"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(174, 6)
        '
        'mnuExportData
        '
        Me.mnuExportData.Name = "mnuExportData"
        Me.mnuExportData.Size = New System.Drawing.Size(177, 22)
        Me.mnuExportData.Text = "Save Data"
        '
        'pnlGridLineRight
        '
        Me.pnlGridLineRight.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.pnlGridLineRight.Location = New System.Drawing.Point(171, 113)
        Me.pnlGridLineRight.Name = "pnlGridLineRight"
        Me.pnlGridLineRight.Size = New System.Drawing.Size(1, 100)
        Me.pnlGridLineRight.TabIndex = 37
        Me.pnlGridLineRight.Visible = False
        '
        'usWSOUpdate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.pnlGridLineRight)
        Me.Controls.Add(Me.c1FlexGrid)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "usWSOUpdate"
        Me.Size = New System.Drawing.Size(342, 326)
        CType(Me.c1FlexGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PopupMenu.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents c1FlexGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents PopupMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuUpdateBalances As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExportData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuAddRow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuUpdateYear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDeactivate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUndo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReactivate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDeleteRow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlGridLineRight As System.Windows.Forms.Panel
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuQuickFind As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUpdatePeriod As System.Windows.Forms.ToolStripMenuItem

End Class
