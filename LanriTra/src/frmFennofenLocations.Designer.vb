<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFennofenLocations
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFennofenLocations))
        Me.linButtons = New TJUI1.ucTJContlsLine()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.pnlButtons = New System.Windows.Forms.Panel()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.pnlData = New System.Windows.Forms.Panel()
        Me.ucFennofenAddress = New LanriTra.ucFennofenAddress()
        Me.pnlButtons.SuspendLayout()
        Me.pnlData.SuspendLayout()
        Me.SuspendLayout()
        '
        'linButtons
        '
        Me.linButtons.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.linButtons.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.linButtons.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.linButtons.Dock = System.Windows.Forms.DockStyle.Top
        Me.linButtons.FlatLineSize = 1
        Me.linButtons.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.linButtons.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.tjLSTopDouble
        Me.linButtons.Location = New System.Drawing.Point(0, 0)
        Me.linButtons.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.linButtons.Name = "linButtons"
        Me.linButtons.Size = New System.Drawing.Size(464, 1)
        Me.linButtons.TabIndex = 1046
        Me.linButtons.TabStop = False
        '
        'btnCancel
        '
        Me.btnCancel.AccessibleDescription = "cmdCancel"
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancel.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancel.Location = New System.Drawing.Point(370, 10)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancel.Size = New System.Drawing.Size(80, 26)
        Me.btnCancel.TabIndex = 12
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'pnlButtons
        '
        Me.pnlButtons.Controls.Add(Me.linButtons)
        Me.pnlButtons.Controls.Add(Me.btnCancel)
        Me.pnlButtons.Controls.Add(Me.btnSave)
        Me.pnlButtons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlButtons.Location = New System.Drawing.Point(0, 316)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(464, 45)
        Me.pnlButtons.TabIndex = 12
        '
        'btnSave
        '
        Me.btnSave.AccessibleDescription = "cmdSave"
        Me.btnSave.BackColor = System.Drawing.SystemColors.Control
        Me.btnSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSave.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSave.Location = New System.Drawing.Point(280, 10)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSave.Size = New System.Drawing.Size(80, 26)
        Me.btnSave.TabIndex = 11
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'pnlData
        '
        Me.pnlData.Controls.Add(Me.ucFennofenAddress)
        Me.pnlData.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlData.Location = New System.Drawing.Point(0, 0)
        Me.pnlData.Name = "pnlData"
        Me.pnlData.Size = New System.Drawing.Size(464, 310)
        Me.pnlData.TabIndex = 0
        '
        'ucFennofenAddress
        '
        Me.ucFennofenAddress.AccessibleName = "Location"
        Me.ucFennofenAddress.Dock = System.Windows.Forms.DockStyle.Top
        Me.ucFennofenAddress.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.ucFennofenAddress.Location = New System.Drawing.Point(0, 0)
        Me.ucFennofenAddress.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ucFennofenAddress.Name = "ucFennofenAddress"
        Me.ucFennofenAddress.Size = New System.Drawing.Size(464, 310)
        Me.ucFennofenAddress.TabIndex = 0
        '
        'frmFennofenLocations
        '
        Me.AcceptButton = Me.btnSave
        Me.AccessibleName = "Location"
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(464, 361)
        Me.Controls.Add(Me.pnlButtons)
        Me.Controls.Add(Me.pnlData)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFennofenLocations"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Location"
        Me.pnlButtons.ResumeLayout(False)
        Me.pnlData.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents linButtons As TJUI1.ucTJContlsLine
    Public WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents pnlButtons As System.Windows.Forms.Panel
    Public WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents pnlData As System.Windows.Forms.Panel
    Friend WithEvents ucFennofenAddress As LanriTra.ucFennofenAddress
End Class
