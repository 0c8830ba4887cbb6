<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucImportInvoices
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
         Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucImportInvoices))
         Me.fgData = New C1.Win.C1FlexGrid.C1FlexGrid()
         Me.btnImport = New System.Windows.Forms.Button()
         CType(Me.fgData, System.ComponentModel.ISupportInitialize).BeginInit()
         Me.SuspendLayout()
         '
         'fgData
         '
         Me.fgData.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
         Me.fgData.AllowEditing = False
         Me.fgData.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.FixedOnly
         Me.fgData.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
         Me.fgData.AutoSearch = C1.Win.C1FlexGrid.AutoSearchEnum.FromCursor
         Me.fgData.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
         Me.fgData.ColumnInfo = "4,0,3,0,0,120,Columns:"
         Me.fgData.ExtendLastCol = True
         Me.fgData.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
         Me.fgData.Location = New System.Drawing.Point(12, 76)
         Me.fgData.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
         Me.fgData.Name = "fgData"
         Me.fgData.Rows.Count = 0
         Me.fgData.Rows.DefaultSize = 24
         Me.fgData.Rows.Fixed = 0
         Me.fgData.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
         Me.fgData.Size = New System.Drawing.Size(1253, 762)
         Me.fgData.StyleInfo = resources.GetString("fgData.StyleInfo")
         Me.fgData.TabIndex = 8
         Me.fgData.Visible = False
         '
         'btnImport
         '
         Me.btnImport.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
         Me.btnImport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
         Me.btnImport.Location = New System.Drawing.Point(12, 13)
         Me.btnImport.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
         Me.btnImport.Name = "btnImport"
         Me.btnImport.Size = New System.Drawing.Size(90, 25)
         Me.btnImport.TabIndex = 9
         Me.btnImport.Text = "Import"
         Me.btnImport.UseVisualStyleBackColor = False
         '
         'ucImportInvoices
         '
         Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
         Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
         Me.Controls.Add(Me.btnImport)
         Me.Controls.Add(Me.fgData)
         Me.Name = "ucImportInvoices"
         Me.Size = New System.Drawing.Size(1283, 870)
         Me.Tag = "DOTNET"
         CType(Me.fgData, System.ComponentModel.ISupportInitialize).EndInit()
         Me.ResumeLayout(False)

     End Sub
    Friend WithEvents fgData As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnImport As System.Windows.Forms.Button

End Class
