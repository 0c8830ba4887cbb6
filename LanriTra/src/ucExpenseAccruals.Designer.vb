<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucExpenseAccruals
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucExpenseAccruals))
        Me.pnlButtons = New System.Windows.Forms.Panel()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.fgData = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlSearch = New System.Windows.Forms.Panel()
        Me.tjdatUpToDate = New LanriTra.ucTJDate()
        Me.lblInvDateUpto = New System.Windows.Forms.Label()
        Me.tjlnGridTop = New TJUI1.ucTJContlsLine()
        Me.tjlnGridBase = New TJUI1.ucTJContlsLine()
        Me.pnlButtons.SuspendLayout()
        CType(Me.fgData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSearch.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlButtons
        '
        Me.pnlButtons.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlButtons.Controls.Add(Me.btnExport)
        Me.pnlButtons.Controls.Add(Me.btnRefresh)
        Me.pnlButtons.Location = New System.Drawing.Point(375, 0)
        Me.pnlButtons.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(103, 72)
        Me.pnlButtons.TabIndex = 3
        '
        'btnExport
        '
        Me.btnExport.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnExport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExport.Location = New System.Drawing.Point(0, 41)
        Me.btnExport.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(90, 25)
        Me.btnExport.TabIndex = 5
        Me.btnExport.Text = "Export"
        Me.btnExport.UseVisualStyleBackColor = False
        '
        'btnRefresh
        '
        Me.btnRefresh.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRefresh.Location = New System.Drawing.Point(0, 8)
        Me.btnRefresh.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(90, 25)
        Me.btnRefresh.TabIndex = 4
        Me.btnRefresh.Text = "Search"
        Me.btnRefresh.UseVisualStyleBackColor = False
        '
        'fgData
        '
        Me.fgData.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgData.AllowEditing = False
        Me.fgData.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Custom
        Me.fgData.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fgData.AutoSearch = C1.Win.C1FlexGrid.AutoSearchEnum.FromCursor
        Me.fgData.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.fgData.ColumnInfo = "4,0,3,0,0,120,Columns:"
        Me.fgData.ExtendLastCol = True
        Me.fgData.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.fgData.Location = New System.Drawing.Point(0, 75)
        Me.fgData.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.fgData.Name = "fgData"
        Me.fgData.Rows.Count = 4
        Me.fgData.Rows.DefaultSize = 24
        Me.fgData.Rows.Fixed = 2
        Me.fgData.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgData.Size = New System.Drawing.Size(687, 127)
        Me.fgData.StyleInfo = resources.GetString("fgData.StyleInfo")
        Me.fgData.TabIndex = 7
        Me.fgData.Visible = False
        '
        'ToolTip1
        '
        '
        'pnlSearch
        '
        Me.pnlSearch.Controls.Add(Me.tjdatUpToDate)
        Me.pnlSearch.Controls.Add(Me.lblInvDateUpto)
        Me.pnlSearch.Location = New System.Drawing.Point(9, 0)
        Me.pnlSearch.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(264, 72)
        Me.pnlSearch.TabIndex = 0
        '
        'tjdatUpToDate
        '
        Me.tjdatUpToDate.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjdatUpToDate.DataBinding = CType(resources.GetObject("tjdatUpToDate.DataBinding"), Object)
        Me.tjdatUpToDate.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjdatUpToDate.IncludeCentury = True
        Me.tjdatUpToDate.Location = New System.Drawing.Point(3, 27)
        Me.tjdatUpToDate.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjdatUpToDate.Name = "tjdatUpToDate"
        Me.tjdatUpToDate.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjdatUpToDate.ReadOnly = False
        Me.tjdatUpToDate.Size = New System.Drawing.Size(100, 22)
        Me.tjdatUpToDate.TabIndex = 2
        Me.tjdatUpToDate.Tag = ""
        Me.tjdatUpToDate.Value = CType(resources.GetObject("tjdatUpToDate.Value"), Object)
        '
        'lblInvDateUpto
        '
        Me.lblInvDateUpto.AutoSize = True
        Me.lblInvDateUpto.BackColor = System.Drawing.Color.Transparent
        Me.lblInvDateUpto.Location = New System.Drawing.Point(0, 7)
        Me.lblInvDateUpto.Name = "lblInvDateUpto"
        Me.lblInvDateUpto.Size = New System.Drawing.Size(119, 17)
        Me.lblInvDateUpto.TabIndex = 1
        Me.lblInvDateUpto.Text = "Up to Invoice Date:"
        '
        'tjlnGridTop
        '
        Me.tjlnGridTop.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tjlnGridTop.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tjlnGridTop.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnGridTop.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnGridTop.FlatLineSize = 1
        Me.tjlnGridTop.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnGridTop.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.LineStylesEnum_Flat
        Me.tjlnGridTop.Location = New System.Drawing.Point(0, 75)
        Me.tjlnGridTop.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjlnGridTop.Name = "tjlnGridTop"
        Me.tjlnGridTop.Size = New System.Drawing.Size(1000, 1)
        Me.tjlnGridTop.TabIndex = 52
        Me.tjlnGridTop.Visible = False
        '
        'tjlnGridBase
        '
        Me.tjlnGridBase.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tjlnGridBase.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnGridBase.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnGridBase.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.tjlnGridBase.FlatLineSize = 3
        Me.tjlnGridBase.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnGridBase.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.LineStylesEnum_Flat
        Me.tjlnGridBase.Location = New System.Drawing.Point(0, 728)
        Me.tjlnGridBase.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjlnGridBase.Name = "tjlnGridBase"
        Me.tjlnGridBase.Size = New System.Drawing.Size(1000, 3)
        Me.tjlnGridBase.TabIndex = 53
        '
        'ucExpenseAccruals
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tjlnGridBase)
        Me.Controls.Add(Me.tjlnGridTop)
        Me.Controls.Add(Me.pnlSearch)
        Me.Controls.Add(Me.pnlButtons)
        Me.Controls.Add(Me.fgData)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "ucExpenseAccruals"
        Me.Size = New System.Drawing.Size(1000, 731)
        Me.pnlButtons.ResumeLayout(False)
        CType(Me.fgData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSearch.ResumeLayout(False)
        Me.pnlSearch.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents pnlButtons As System.Windows.Forms.Panel
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents fgData As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pnlSearch As System.Windows.Forms.Panel
    Friend WithEvents lblInvDateUpto As System.Windows.Forms.Label
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents tjlnGridTop As TJUI1.ucTJContlsLine
    Friend WithEvents tjlnGridBase As TJUI1.ucTJContlsLine
    Friend WithEvents tjdatUpToDate As ucTJDate
End Class
