<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucFADataSets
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucFADataSets))
        Me.pnlGridLineRight = New System.Windows.Forms.Panel()
        Me.fgDataSets = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.pnlDataItems = New System.Windows.Forms.Panel()
        Me.pnlGridLineLeft = New System.Windows.Forms.Panel()
        Me.fgDataItems = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.pnlDataSets = New System.Windows.Forms.Panel()
        Me.SplitContainer = New System.Windows.Forms.SplitContainer()
        CType(Me.fgDataSets, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDataItems.SuspendLayout()
        CType(Me.fgDataItems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDataSets.SuspendLayout()
        Me.SplitContainer.Panel1.SuspendLayout()
        Me.SplitContainer.Panel2.SuspendLayout()
        Me.SplitContainer.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlGridLineRight
        '
        Me.pnlGridLineRight.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.pnlGridLineRight.Location = New System.Drawing.Point(140, 0)
        Me.pnlGridLineRight.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.pnlGridLineRight.Name = "pnlGridLineRight"
        Me.pnlGridLineRight.Size = New System.Drawing.Size(1, 131)
        Me.pnlGridLineRight.TabIndex = 35
        '
        'fgDataSets
        '
        Me.fgDataSets.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgDataSets.AllowEditing = False
        Me.fgDataSets.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.FixedOnly
        Me.fgDataSets.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgDataSets.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.fgDataSets.ColumnInfo = "1,0,0,0,0,120,Columns:0{Width:25;StyleFixed:""Font:Segoe UI Semibold, 9.75pt;Margi" & _
    "ns:1, 0, 0, 0;TextEffect:Flat;TextDirection:Normal;Trimming:None;"";}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.fgDataSets.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.fgDataSets.ExtendLastCol = True
        Me.fgDataSets.Location = New System.Drawing.Point(0, 1)
        Me.fgDataSets.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.fgDataSets.Name = "fgDataSets"
        Me.fgDataSets.NewRowWatermark = ""
        Me.fgDataSets.Rows.Count = 1
        Me.fgDataSets.Rows.DefaultSize = 24
        Me.fgDataSets.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgDataSets.Size = New System.Drawing.Size(117, 131)
        Me.fgDataSets.StyleInfo = resources.GetString("fgDataSets.StyleInfo")
        Me.fgDataSets.TabIndex = 1
        Me.fgDataSets.Tree.Column = 0
        '
        'pnlDataItems
        '
        Me.pnlDataItems.BackColor = System.Drawing.SystemColors.Control
        Me.pnlDataItems.Controls.Add(Me.pnlGridLineLeft)
        Me.pnlDataItems.Controls.Add(Me.fgDataItems)
        Me.pnlDataItems.Location = New System.Drawing.Point(22, 92)
        Me.pnlDataItems.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.pnlDataItems.Name = "pnlDataItems"
        Me.pnlDataItems.Size = New System.Drawing.Size(175, 196)
        Me.pnlDataItems.TabIndex = 4
        '
        'pnlGridLineLeft
        '
        Me.pnlGridLineLeft.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.pnlGridLineLeft.Location = New System.Drawing.Point(138, 4)
        Me.pnlGridLineLeft.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.pnlGridLineLeft.Name = "pnlGridLineLeft"
        Me.pnlGridLineLeft.Size = New System.Drawing.Size(1, 131)
        Me.pnlGridLineLeft.TabIndex = 36
        '
        'fgDataItems
        '
        Me.fgDataItems.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgDataItems.AllowEditing = False
        Me.fgDataItems.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.FixedOnly
        Me.fgDataItems.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgDataItems.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.fgDataItems.ColumnInfo = "1,0,0,0,0,120,Columns:0{Width:25;StyleFixed:""Font:Segoe UI Semibold, 9.75pt;Margi" & _
    "ns:1, 0, 0, 0;TextEffect:Flat;TextDirection:Normal;Trimming:None;"";}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.fgDataItems.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.fgDataItems.ExtendLastCol = True
        Me.fgDataItems.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.fgDataItems.Location = New System.Drawing.Point(1, 1)
        Me.fgDataItems.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.fgDataItems.Name = "fgDataItems"
        Me.fgDataItems.NewRowWatermark = ""
        Me.fgDataItems.Rows.Count = 1
        Me.fgDataItems.Rows.DefaultSize = 24
        Me.fgDataItems.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgDataItems.Size = New System.Drawing.Size(117, 131)
        Me.fgDataItems.StyleInfo = resources.GetString("fgDataItems.StyleInfo")
        Me.fgDataItems.TabIndex = 2
        Me.fgDataItems.Tree.Column = 0
        '
        'pnlDataSets
        '
        Me.pnlDataSets.BackColor = System.Drawing.SystemColors.Control
        Me.pnlDataSets.Controls.Add(Me.pnlGridLineRight)
        Me.pnlDataSets.Controls.Add(Me.fgDataSets)
        Me.pnlDataSets.Location = New System.Drawing.Point(13, 92)
        Me.pnlDataSets.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.pnlDataSets.Name = "pnlDataSets"
        Me.pnlDataSets.Size = New System.Drawing.Size(175, 196)
        Me.pnlDataSets.TabIndex = 3
        '
        'SplitContainer
        '
        Me.SplitContainer.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.SplitContainer.Name = "SplitContainer"
        '
        'SplitContainer.Panel1
        '
        Me.SplitContainer.Panel1.Controls.Add(Me.pnlDataSets)
        '
        'SplitContainer.Panel2
        '
        Me.SplitContainer.Panel2.Controls.Add(Me.pnlDataItems)
        Me.SplitContainer.Size = New System.Drawing.Size(426, 379)
        Me.SplitContainer.SplitterDistance = 201
        Me.SplitContainer.SplitterWidth = 5
        Me.SplitContainer.TabIndex = 5
        Me.SplitContainer.TabStop = False
        '
        'ucFADataSets
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SplitContainer)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "ucFADataSets"
        Me.Size = New System.Drawing.Size(582, 469)
        CType(Me.fgDataSets, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDataItems.ResumeLayout(False)
        CType(Me.fgDataItems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDataSets.ResumeLayout(False)
        Me.SplitContainer.Panel1.ResumeLayout(False)
        Me.SplitContainer.Panel2.ResumeLayout(False)
        Me.SplitContainer.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlGridLineRight As System.Windows.Forms.Panel
    Friend WithEvents fgDataSets As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pnlDataItems As System.Windows.Forms.Panel
    Friend WithEvents pnlGridLineLeft As System.Windows.Forms.Panel
    Friend WithEvents fgDataItems As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pnlDataSets As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer As System.Windows.Forms.SplitContainer

End Class
