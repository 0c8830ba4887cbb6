<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucFennofenOrderLines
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucFennofenOrderLines))
        Me.c1tabDataPage_2 = New C1.Win.C1Command.C1DockingTabPage()
        Me.pnlData_2 = New System.Windows.Forms.Panel()
        Me.fgData_3 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.fgData_2 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.pnlData_1 = New System.Windows.Forms.Panel()
        Me.fgData_1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.pnlData = New System.Windows.Forms.Panel()
        Me.UcTJContlsLine1 = New TJUI1.ucTJContlsLine()
        Me.fgData_0 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.pnlData_0 = New System.Windows.Forms.Panel()
        Me.c1tabData = New C1.Win.C1Command.C1DockingTab()
        Me.c1tabDataPage_1 = New C1.Win.C1Command.C1DockingTabPage()
        Me.fennofenOrderHeader = New LanriTra.ucFennofenOrderHeader()
        Me.pnlData.SuspendLayout()
        CType(Me.fgData_0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlData_0.SuspendLayout()
        CType(Me.c1tabData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.c1tabData.SuspendLayout()
        Me.c1tabDataPage_1.SuspendLayout()
        Me.pnlData_1.SuspendLayout()
        CType(Me.fgData_1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.c1tabDataPage_2.SuspendLayout()
        Me.pnlData_2.SuspendLayout()
        CType(Me.fgData_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgData_2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'c1tabDataPage_2
        '
        Me.c1tabDataPage_2.Controls.Add(Me.pnlData_2)
        Me.c1tabDataPage_2.Location = New System.Drawing.Point(0, 29)
        Me.c1tabDataPage_2.Name = "c1tabDataPage_2"
        Me.c1tabDataPage_2.Size = New System.Drawing.Size(911, 175)
        Me.c1tabDataPage_2.TabBackColor = System.Drawing.SystemColors.Control
        Me.c1tabDataPage_2.TabForeColor = System.Drawing.SystemColors.ControlText
        Me.c1tabDataPage_2.TabIndex = 1
        Me.c1tabDataPage_2.TabStop = False
        Me.c1tabDataPage_2.Text = "Invoices"
        '
        'pnlData_2
        '
        Me.pnlData_2.BackColor = System.Drawing.SystemColors.Control
        Me.pnlData_2.Controls.Add(Me.fgData_3)
        Me.pnlData_2.Controls.Add(Me.fgData_2)
        Me.pnlData_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlData_2.Location = New System.Drawing.Point(0, 0)
        Me.pnlData_2.Name = "pnlData_2"
        Me.pnlData_2.Size = New System.Drawing.Size(911, 175)
        Me.pnlData_2.TabIndex = 12
        Me.pnlData_2.TabStop = True
        '
        'fgData_3
        '
        Me.fgData_3.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgData_3.AllowEditing = False
        Me.fgData_3.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Custom
        Me.fgData_3.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Flat
        Me.fgData_3.ColumnInfo = "1,0,0,0,0,120,Columns:"
        Me.fgData_3.ExtendLastCol = True
        Me.fgData_3.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.fgData_3.Location = New System.Drawing.Point(10, 70)
        Me.fgData_3.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.fgData_3.Name = "fgData_3"
        Me.fgData_3.Rows.Count = 3
        Me.fgData_3.Rows.DefaultSize = 24
        Me.fgData_3.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgData_3.Size = New System.Drawing.Size(873, 46)
        Me.fgData_3.StyleInfo = resources.GetString("fgData_3.StyleInfo")
        Me.fgData_3.TabIndex = 19
        Me.fgData_3.Tag = "0"
        '
        'fgData_2
        '
        Me.fgData_2.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgData_2.AllowEditing = False
        Me.fgData_2.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Custom
        Me.fgData_2.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Flat
        Me.fgData_2.ColumnInfo = "1,0,0,0,0,120,Columns:"
        Me.fgData_2.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.fgData_2.Location = New System.Drawing.Point(10, 10)
        Me.fgData_2.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.fgData_2.Name = "fgData_2"
        Me.fgData_2.Rows.Count = 3
        Me.fgData_2.Rows.DefaultSize = 24
        Me.fgData_2.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgData_2.Size = New System.Drawing.Size(873, 46)
        Me.fgData_2.StyleInfo = resources.GetString("fgData_2.StyleInfo")
        Me.fgData_2.TabIndex = 18
        Me.fgData_2.Tag = "0"
        '
        'pnlData_1
        '
        Me.pnlData_1.BackColor = System.Drawing.SystemColors.Control
        Me.pnlData_1.Controls.Add(Me.fgData_1)
        Me.pnlData_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlData_1.Location = New System.Drawing.Point(0, 0)
        Me.pnlData_1.Name = "pnlData_1"
        Me.pnlData_1.Size = New System.Drawing.Size(911, 175)
        Me.pnlData_1.TabIndex = 11
        Me.pnlData_1.TabStop = True
        '
        'fgData_1
        '
        Me.fgData_1.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgData_1.AllowEditing = False
        Me.fgData_1.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Custom
        Me.fgData_1.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Flat
        Me.fgData_1.ColumnInfo = "1,0,0,0,0,120,Columns:"
        Me.fgData_1.ExtendLastCol = True
        Me.fgData_1.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.fgData_1.Location = New System.Drawing.Point(10, 10)
        Me.fgData_1.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.fgData_1.Name = "fgData_1"
        Me.fgData_1.Rows.Count = 3
        Me.fgData_1.Rows.DefaultSize = 24
        Me.fgData_1.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgData_1.Size = New System.Drawing.Size(877, 37)
        Me.fgData_1.StyleInfo = resources.GetString("fgData_1.StyleInfo")
        Me.fgData_1.TabIndex = 17
        Me.fgData_1.Tag = "0"
        '
        'pnlData
        '
        Me.pnlData.Controls.Add(Me.UcTJContlsLine1)
        Me.pnlData.Controls.Add(Me.fgData_0)
        Me.pnlData.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlData.Location = New System.Drawing.Point(0, 80)
        Me.pnlData.Name = "pnlData"
        Me.pnlData.Size = New System.Drawing.Size(1046, 267)
        Me.pnlData.TabIndex = 1
        '
        'UcTJContlsLine1
        '
        Me.UcTJContlsLine1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.UcTJContlsLine1.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.UcTJContlsLine1.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.UcTJContlsLine1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.UcTJContlsLine1.FlatLineSize = 1
        Me.UcTJContlsLine1.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.UcTJContlsLine1.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.Light
        Me.UcTJContlsLine1.Location = New System.Drawing.Point(0, 266)
        Me.UcTJContlsLine1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.UcTJContlsLine1.Name = "UcTJContlsLine1"
        Me.UcTJContlsLine1.Size = New System.Drawing.Size(1046, 1)
        Me.UcTJContlsLine1.TabIndex = 1046
        Me.UcTJContlsLine1.TabStop = False
        '
        'fgData_0
        '
        Me.fgData_0.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgData_0.AllowEditing = False
        Me.fgData_0.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Custom
        Me.fgData_0.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Flat
        Me.fgData_0.ColumnInfo = "1,0,0,0,0,120,Columns:"
        Me.fgData_0.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.fgData_0.Location = New System.Drawing.Point(10, 11)
        Me.fgData_0.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.fgData_0.Name = "fgData_0"
        Me.fgData_0.Rows.Count = 3
        Me.fgData_0.Rows.DefaultSize = 24
        Me.fgData_0.Rows.Fixed = 2
        Me.fgData_0.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgData_0.Size = New System.Drawing.Size(937, 159)
        Me.fgData_0.StyleInfo = resources.GetString("fgData_0.StyleInfo")
        Me.fgData_0.TabIndex = 23
        Me.fgData_0.Tag = "0"
        '
        'pnlData_0
        '
        Me.pnlData_0.Controls.Add(Me.c1tabData)
        Me.pnlData_0.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlData_0.Location = New System.Drawing.Point(0, 347)
        Me.pnlData_0.Name = "pnlData_0"
        Me.pnlData_0.Size = New System.Drawing.Size(1046, 397)
        Me.pnlData_0.TabIndex = 4
        '
        'c1tabData
        '
        Me.c1tabData.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.c1tabData.Controls.Add(Me.c1tabDataPage_1)
        Me.c1tabData.Controls.Add(Me.c1tabDataPage_2)
        Me.c1tabData.Indent = 10
        Me.c1tabData.Location = New System.Drawing.Point(0, 10)
        Me.c1tabData.Name = "c1tabData"
        Me.c1tabData.SelectedIndex = 1
        Me.c1tabData.Size = New System.Drawing.Size(911, 204)
        Me.c1tabData.TabAreaBackColor = System.Drawing.Color.Transparent
        Me.c1tabData.TabIndex = 25
        Me.c1tabData.TabSizeMode = C1.Win.C1Command.TabSizeModeEnum.FitToCaption
        Me.c1tabData.TabsSpacing = -1
        Me.c1tabData.TabStyle = C1.Win.C1Command.TabStyleEnum.Office2007
        Me.c1tabData.VisualStyle = C1.Win.C1Command.VisualStyle.Custom
        Me.c1tabData.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Black
        '
        'c1tabDataPage_1
        '
        Me.c1tabDataPage_1.Controls.Add(Me.pnlData_1)
        Me.c1tabDataPage_1.Location = New System.Drawing.Point(0, 29)
        Me.c1tabDataPage_1.Name = "c1tabDataPage_1"
        Me.c1tabDataPage_1.Size = New System.Drawing.Size(911, 175)
        Me.c1tabDataPage_1.TabBackColor = System.Drawing.SystemColors.Control
        Me.c1tabDataPage_1.TabForeColor = System.Drawing.SystemColors.ControlText
        Me.c1tabDataPage_1.TabIndex = 0
        Me.c1tabDataPage_1.TabStop = False
        Me.c1tabDataPage_1.Text = "Progress"
        '
        'fennofenOrderHeader
        '
        Me.fennofenOrderHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.fennofenOrderHeader.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.fennofenOrderHeader.Location = New System.Drawing.Point(0, 0)
        Me.fennofenOrderHeader.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.fennofenOrderHeader.Name = "fennofenOrderHeader"
        Me.fennofenOrderHeader.Size = New System.Drawing.Size(1046, 80)
        Me.fennofenOrderHeader.TabIndex = 5
        '
        'ucFennofenOrderLines
        '
        Me.AccessibleDescription = "Order Lines"
        Me.AccessibleName = ""
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.pnlData_0)
        Me.Controls.Add(Me.pnlData)
        Me.Controls.Add(Me.fennofenOrderHeader)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "ucFennofenOrderLines"
        Me.Size = New System.Drawing.Size(1046, 664)
        Me.pnlData.ResumeLayout(False)
        CType(Me.fgData_0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlData_0.ResumeLayout(False)
        CType(Me.c1tabData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.c1tabData.ResumeLayout(False)
        Me.c1tabDataPage_1.ResumeLayout(False)
        Me.pnlData_1.ResumeLayout(False)
        CType(Me.fgData_1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.c1tabDataPage_2.ResumeLayout(False)
        Me.pnlData_2.ResumeLayout(False)
        CType(Me.fgData_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgData_2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlData As System.Windows.Forms.Panel
    Friend WithEvents fgData_0 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pnlData_0 As System.Windows.Forms.Panel
    Friend WithEvents c1tabData As C1.Win.C1Command.C1DockingTab
    Friend WithEvents c1tabDataPage_1 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents pnlData_1 As System.Windows.Forms.Panel
    Friend WithEvents fgData_1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents c1tabDataPage_2 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents pnlData_2 As System.Windows.Forms.Panel
    Friend WithEvents fgData_2 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents UcTJContlsLine1 As TJUI1.ucTJContlsLine
    Friend WithEvents fgData_3 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents fennofenOrderHeader As LanriTra.ucFennofenOrderHeader

End Class
