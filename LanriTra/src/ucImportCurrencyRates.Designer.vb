<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucImportCurrencyRates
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucImportCurrencyRates))
        Me.fgData = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.fgImport = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.pnlButtons = New System.Windows.Forms.Panel()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.btnImport = New System.Windows.Forms.Button()
        Me.fgExport = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.pnlStartDate = New System.Windows.Forms.Panel()
        Me.c1deStartDate = New C1.Win.C1Input.C1DateEdit()
        Me.lblStartDate = New System.Windows.Forms.Label()
        CType(Me.fgData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgImport, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlButtons.SuspendLayout()
        CType(Me.fgExport, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlStartDate.SuspendLayout()
        CType(Me.c1deStartDate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fgData
        '
        Me.fgData.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgData.AllowEditing = False
        Me.fgData.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.fgData.ColumnInfo = "2,0,0,0,0,120,Columns:"
        Me.fgData.Dock = System.Windows.Forms.DockStyle.Left
        Me.fgData.ExtendLastCol = True
        Me.fgData.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.fgData.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fgData.Location = New System.Drawing.Point(0, 0)
        Me.fgData.Name = "fgData"
        Me.fgData.Rows.Count = 3
        Me.fgData.Rows.DefaultSize = 24
        Me.fgData.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgData.Size = New System.Drawing.Size(532, 462)
        Me.fgData.StyleInfo = resources.GetString("fgData.StyleInfo")
        Me.fgData.TabIndex = 5
        '
        'fgImport
        '
        Me.fgImport.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgImport.AllowEditing = False
        Me.fgImport.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.FixedOnly
        Me.fgImport.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.fgImport.AutoSearch = C1.Win.C1FlexGrid.AutoSearchEnum.FromCursor
        Me.fgImport.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.fgImport.ColumnInfo = "4,0,3,0,0,120,Columns:"
        Me.fgImport.ExtendLastCol = True
        Me.fgImport.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.fgImport.Location = New System.Drawing.Point(0, 0)
        Me.fgImport.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.fgImport.Name = "fgImport"
        Me.fgImport.Rows.Count = 0
        Me.fgImport.Rows.DefaultSize = 24
        Me.fgImport.Rows.Fixed = 0
        Me.fgImport.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgImport.Size = New System.Drawing.Size(499, 362)
        Me.fgImport.StyleInfo = resources.GetString("fgImport.StyleInfo")
        Me.fgImport.TabIndex = 99
        Me.fgImport.TabStop = False
        Me.fgImport.Visible = False
        '
        'pnlButtons
        '
        Me.pnlButtons.Controls.Add(Me.pnlStartDate)
        Me.pnlButtons.Controls.Add(Me.btnExport)
        Me.pnlButtons.Controls.Add(Me.btnUpdate)
        Me.pnlButtons.Controls.Add(Me.btnImport)
        Me.pnlButtons.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlButtons.Location = New System.Drawing.Point(948, 0)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(130, 462)
        Me.pnlButtons.TabIndex = 0
        '
        'btnExport
        '
        Me.btnExport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExport.Location = New System.Drawing.Point(0, 300)
        Me.btnExport.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(90, 25)
        Me.btnExport.TabIndex = 4
        Me.btnExport.Text = "Export"
        Me.btnExport.UseVisualStyleBackColor = True
        '
        'btnUpdate
        '
        Me.btnUpdate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUpdate.Location = New System.Drawing.Point(0, 45)
        Me.btnUpdate.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(90, 25)
        Me.btnUpdate.TabIndex = 2
        Me.btnUpdate.Text = "Update"
        Me.btnUpdate.UseVisualStyleBackColor = True
        '
        'btnImport
        '
        Me.btnImport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnImport.Location = New System.Drawing.Point(0, 10)
        Me.btnImport.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(90, 25)
        Me.btnImport.TabIndex = 1
        Me.btnImport.Text = "Import"
        Me.btnImport.UseVisualStyleBackColor = True
        '
        'fgExport
        '
        Me.fgExport.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgExport.AllowEditing = False
        Me.fgExport.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.FixedOnly
        Me.fgExport.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.fgExport.AutoResize = True
        Me.fgExport.AutoSearch = C1.Win.C1FlexGrid.AutoSearchEnum.FromCursor
        Me.fgExport.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.fgExport.ColumnInfo = "3,0,0,0,0,120,Columns:1{Width:97;}" & Global.Microsoft.VisualBasic.ChrW(9) & "2{Width:87;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.fgExport.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.fgExport.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.fgExport.Location = New System.Drawing.Point(602, 271)
        Me.fgExport.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.fgExport.Name = "fgExport"
        Me.fgExport.Rows.Count = 1
        Me.fgExport.Rows.DefaultSize = 24
        Me.fgExport.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgExport.Size = New System.Drawing.Size(268, 105)
        Me.fgExport.StyleInfo = resources.GetString("fgExport.StyleInfo")
        Me.fgExport.TabIndex = 100
        Me.fgExport.TabStop = False
        Me.fgExport.Visible = False
        '
        'pnlStartDate
        '
        Me.pnlStartDate.Controls.Add(Me.c1deStartDate)
        Me.pnlStartDate.Controls.Add(Me.lblStartDate)
        Me.pnlStartDate.Location = New System.Drawing.Point(0, 80)
        Me.pnlStartDate.Name = "pnlStartDate"
        Me.pnlStartDate.Size = New System.Drawing.Size(100, 55)
        Me.pnlStartDate.TabIndex = 3
        Me.pnlStartDate.Visible = False
        '
        'c1deStartDate
        '
        Me.c1deStartDate.Calendar.BackColor = System.Drawing.Color.White
        Me.c1deStartDate.Calendar.DayNameLength = 3
        Me.c1deStartDate.Calendar.FirstDayOfWeek = System.Windows.Forms.Day.Monday
        Me.c1deStartDate.Calendar.ShowClearButton = False
        Me.c1deStartDate.Calendar.ShowTodayButton = False
        Me.c1deStartDate.Calendar.ShowTodayCircle = False
        Me.c1deStartDate.CustomFormat = "dd/MM/yy"
        Me.c1deStartDate.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.c1deStartDate.DisplayFormat.Inherit = CType(216, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.c1deStartDate.DropDownFormAlign = C1.Win.C1Input.DropDownFormAlignmentEnum.Right
        Me.c1deStartDate.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.c1deStartDate.EditFormat.Inherit = CType(200, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.c1deStartDate.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.c1deStartDate.Location = New System.Drawing.Point(0, 23)
        Me.c1deStartDate.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1deStartDate.Name = "c1deStartDate"
        Me.c1deStartDate.Size = New System.Drawing.Size(93, 20)
        Me.c1deStartDate.TabIndex = 3
        Me.c1deStartDate.Tag = Nothing
        Me.c1deStartDate.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        '
        'lblStartDate
        '
        Me.lblStartDate.Location = New System.Drawing.Point(-2, 0)
        Me.lblStartDate.Name = "lblStartDate"
        Me.lblStartDate.Size = New System.Drawing.Size(100, 22)
        Me.lblStartDate.TabIndex = 115
        Me.lblStartDate.Text = "New Start Date:"
        '
        'ucImportCurrencyRates
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.fgExport)
        Me.Controls.Add(Me.pnlButtons)
        Me.Controls.Add(Me.fgData)
        Me.Controls.Add(Me.fgImport)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MinimumSize = New System.Drawing.Size(1078, 300)
        Me.Name = "ucImportCurrencyRates"
        Me.Size = New System.Drawing.Size(1078, 462)
        CType(Me.fgData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgImport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlButtons.ResumeLayout(False)
        CType(Me.fgExport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlStartDate.ResumeLayout(False)
        CType(Me.c1deStartDate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents fgData As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents fgImport As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pnlButtons As System.Windows.Forms.Panel
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents btnImport As System.Windows.Forms.Button
    Friend WithEvents fgExport As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pnlStartDate As System.Windows.Forms.Panel
    Friend WithEvents c1deStartDate As C1.Win.C1Input.C1DateEdit
    Friend WithEvents lblStartDate As System.Windows.Forms.Label

End Class
