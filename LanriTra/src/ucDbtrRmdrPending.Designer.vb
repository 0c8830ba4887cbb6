<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ucDbtrRmdrPending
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucDbtrRmdrPending))
        Me.btnExclude = New System.Windows.Forms.Button()
        Me.btnInclude = New System.Windows.Forms.Button()
        Me.btnEscape = New System.Windows.Forms.Button()
        Me.fgData = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tjlnBase = New TJUI1.ucTJContlsLine()
        CType(Me.fgData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnExclude
        '
        Me.btnExclude.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExclude.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExclude.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExclude.Location = New System.Drawing.Point(420, 253)
        Me.btnExclude.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnExclude.Name = "btnExclude"
        Me.btnExclude.Size = New System.Drawing.Size(95, 25)
        Me.btnExclude.TabIndex = 2
        Me.btnExclude.Text = "Exclude"
        Me.btnExclude.UseVisualStyleBackColor = True
        '
        'btnInclude
        '
        Me.btnInclude.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnInclude.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnInclude.Location = New System.Drawing.Point(521, 253)
        Me.btnInclude.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnInclude.Name = "btnInclude"
        Me.btnInclude.Size = New System.Drawing.Size(95, 25)
        Me.btnInclude.TabIndex = 1
        Me.btnInclude.Text = "Include"
        Me.btnInclude.UseVisualStyleBackColor = True
        '
        'btnEscape
        '
        Me.btnEscape.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEscape.BackColor = System.Drawing.SystemColors.Control
        Me.btnEscape.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnEscape.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnEscape.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEscape.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnEscape.Location = New System.Drawing.Point(622, 253)
        Me.btnEscape.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnEscape.Name = "btnEscape"
        Me.btnEscape.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnEscape.Size = New System.Drawing.Size(95, 25)
        Me.btnEscape.TabIndex = 3
        Me.btnEscape.Text = "Close"
        Me.btnEscape.UseVisualStyleBackColor = True
        '
        'fgData
        '
        Me.fgData.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgData.AllowEditing = False
        Me.fgData.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.FixedOnly
        Me.fgData.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fgData.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.fgData.ColumnInfo = "2,0,0,0,0,120,Columns:"
        Me.fgData.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.fgData.Location = New System.Drawing.Point(0, 0)
        Me.fgData.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.fgData.Name = "fgData"
        Me.fgData.Rows.Count = 3
        Me.fgData.Rows.DefaultSize = 24
        Me.fgData.Rows.Fixed = 2
        Me.fgData.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        Me.fgData.Size = New System.Drawing.Size(727, 235)
        Me.fgData.StyleInfo = resources.GetString("fgData.StyleInfo")
        Me.fgData.TabIndex = 0
        '
        'tjlnBase
        '
        Me.tjlnBase.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tjlnBase.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tjlnBase.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnBase.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnBase.FlatLineSize = 3
        Me.tjlnBase.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnBase.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.tjLnFlat
        Me.tjlnBase.Location = New System.Drawing.Point(0, 243)
        Me.tjlnBase.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjlnBase.Name = "tjlnBase"
        Me.tjlnBase.Size = New System.Drawing.Size(726, 3)
        Me.tjlnBase.TabIndex = 4
        '
        'ucDbtrRmdrPending
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tjlnBase)
        Me.Controls.Add(Me.btnInclude)
        Me.Controls.Add(Me.btnExclude)
        Me.Controls.Add(Me.btnEscape)
        Me.Controls.Add(Me.fgData)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "ucDbtrRmdrPending"
        Me.Size = New System.Drawing.Size(727, 288)
        CType(Me.fgData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnExclude As System.Windows.Forms.Button
    Friend WithEvents btnInclude As System.Windows.Forms.Button
    Friend WithEvents fgData As C1.Win.C1FlexGrid.C1FlexGrid
    Public WithEvents btnEscape As System.Windows.Forms.Button
    Friend WithEvents tjlnBase As TJUI1.ucTJContlsLine

End Class
