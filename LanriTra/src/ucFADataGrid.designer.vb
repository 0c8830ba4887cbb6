<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucFADataGrid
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucFADataGrid))
    Me.pnlGridLineRight = New System.Windows.Forms.Panel()
    Me.c1FlexGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
    Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
    CType(Me.c1FlexGrid, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'pnlGridLineRight
    '
    Me.pnlGridLineRight.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
    Me.pnlGridLineRight.Location = New System.Drawing.Point(273, 0)
    Me.pnlGridLineRight.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.pnlGridLineRight.Name = "pnlGridLineRight"
    Me.pnlGridLineRight.Size = New System.Drawing.Size(1, 131)
    Me.pnlGridLineRight.TabIndex = 41
    Me.pnlGridLineRight.Visible = False
    '
    'c1FlexGrid
    '
    Me.c1FlexGrid.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
    Me.c1FlexGrid.AllowEditing = False
    Me.c1FlexGrid.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.FixedOnly
    Me.c1FlexGrid.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
    Me.c1FlexGrid.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
    Me.c1FlexGrid.AutoResize = True
    Me.c1FlexGrid.AutoSearch = C1.Win.C1FlexGrid.AutoSearchEnum.FromCursor
    Me.c1FlexGrid.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
    Me.c1FlexGrid.ColumnInfo = "2,1,0,0,0,120,Columns:"
    Me.c1FlexGrid.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
    Me.c1FlexGrid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
    Me.c1FlexGrid.Location = New System.Drawing.Point(0, 0)
    Me.c1FlexGrid.Margin = New System.Windows.Forms.Padding(3, 12, 3, 12)
    Me.c1FlexGrid.Name = "c1FlexGrid"
    Me.c1FlexGrid.Rows.Count = 2
    Me.c1FlexGrid.Rows.DefaultSize = 24
    Me.c1FlexGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
    Me.c1FlexGrid.Size = New System.Drawing.Size(264, 221)
    Me.c1FlexGrid.StyleInfo = resources.GetString("c1FlexGrid.StyleInfo")
    Me.c1FlexGrid.TabIndex = 40
    '
    'ImageList
    '
    Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
    Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
    Me.ImageList.Images.SetKeyName(0, "eventlogError.ico")
    Me.ImageList.Images.SetKeyName(1, "eventlogWarn.ico")
    '
    'ucFADataGrid
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.Controls.Add(Me.pnlGridLineRight)
    Me.Controls.Add(Me.c1FlexGrid)
    Me.Font = New System.Drawing.Font("Segoe UI", 9.75!)
    Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.Name = "ucFADataGrid"
    Me.Size = New System.Drawing.Size(412, 371)
    CType(Me.c1FlexGrid, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents pnlGridLineRight As System.Windows.Forms.Panel
  Friend WithEvents c1FlexGrid As C1.Win.C1FlexGrid.C1FlexGrid
  Friend WithEvents ImageList As System.Windows.Forms.ImageList

End Class
