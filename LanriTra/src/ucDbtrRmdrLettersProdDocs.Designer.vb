<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucDbtrRmdrLettersProdDocs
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
        Me.lblPrintedNo = New System.Windows.Forms.Label()
        Me.lblEmailedNo = New System.Windows.Forms.Label()
        Me.lblImportedNo = New System.Windows.Forms.Label()
        Me.lblPrintedText = New System.Windows.Forms.Label()
        Me.lblEmailedText = New System.Windows.Forms.Label()
        Me.lblImportedText = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.pbImportProgress = New System.Windows.Forms.ProgressBar()
        Me.ucFormHeader = New TJUI1.ucTJContlsFormHeader()
        Me.pdPrintLetters = New System.Windows.Forms.PrintDialog()
        Me.SuspendLayout()
        '
        'lblPrintedNo
        '
        Me.lblPrintedNo.Location = New System.Drawing.Point(194, 90)
        Me.lblPrintedNo.Name = "lblPrintedNo"
        Me.lblPrintedNo.Size = New System.Drawing.Size(47, 24)
        Me.lblPrintedNo.TabIndex = 23
        Me.lblPrintedNo.Text = "0"
        Me.lblPrintedNo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblEmailedNo
        '
        Me.lblEmailedNo.Location = New System.Drawing.Point(194, 64)
        Me.lblEmailedNo.Name = "lblEmailedNo"
        Me.lblEmailedNo.Size = New System.Drawing.Size(47, 24)
        Me.lblEmailedNo.TabIndex = 22
        Me.lblEmailedNo.Text = "0"
        Me.lblEmailedNo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblImportedNo
        '
        Me.lblImportedNo.Location = New System.Drawing.Point(194, 37)
        Me.lblImportedNo.Name = "lblImportedNo"
        Me.lblImportedNo.Size = New System.Drawing.Size(47, 24)
        Me.lblImportedNo.TabIndex = 21
        Me.lblImportedNo.Text = "0"
        Me.lblImportedNo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPrintedText
        '
        Me.lblPrintedText.Location = New System.Drawing.Point(61, 90)
        Me.lblPrintedText.Name = "lblPrintedText"
        Me.lblPrintedText.Size = New System.Drawing.Size(132, 24)
        Me.lblPrintedText.TabIndex = 18
        Me.lblPrintedText.Text = "Printed:"
        Me.lblPrintedText.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblEmailedText
        '
        Me.lblEmailedText.Location = New System.Drawing.Point(61, 64)
        Me.lblEmailedText.Name = "lblEmailedText"
        Me.lblEmailedText.Size = New System.Drawing.Size(132, 24)
        Me.lblEmailedText.TabIndex = 17
        Me.lblEmailedText.Text = "E-mailed:"
        Me.lblEmailedText.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblImportedText
        '
        Me.lblImportedText.Location = New System.Drawing.Point(16, 37)
        Me.lblImportedText.Name = "lblImportedText"
        Me.lblImportedText.Size = New System.Drawing.Size(176, 24)
        Me.lblImportedText.TabIndex = 16
        Me.lblImportedText.Text = "Documents Created:"
        Me.lblImportedText.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnClose
        '
        Me.btnClose.Enabled = False
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Location = New System.Drawing.Point(217, 166)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 25)
        Me.btnClose.TabIndex = 15
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'pbImportProgress
        '
        Me.pbImportProgress.Location = New System.Drawing.Point(12, 126)
        Me.pbImportProgress.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.pbImportProgress.Name = "pbImportProgress"
        Me.pbImportProgress.Size = New System.Drawing.Size(499, 31)
        Me.pbImportProgress.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pbImportProgress.TabIndex = 14
        '
        'ucFormHeader
        '
        Me.ucFormHeader.BackColor = System.Drawing.SystemColors.Window
        Me.ucFormHeader.CaptionLeft = "FMA Debtor Reminder Letters"
        Me.ucFormHeader.CaptionRight = "Generate Documents"
        Me.ucFormHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.ucFormHeader.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!)
        Me.ucFormHeader.HelpButton = False
        Me.ucFormHeader.Location = New System.Drawing.Point(0, 0)
        Me.ucFormHeader.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.ucFormHeader.Name = "ucFormHeader"
        Me.ucFormHeader.Size = New System.Drawing.Size(525, 29)
        Me.ucFormHeader.TabIndex = 13
        '
        'pdPrintLetters
        '
        Me.pdPrintLetters.AllowPrintToFile = False
        Me.pdPrintLetters.UseEXDialog = True
        '
        'ucDbtrRmdrLettersProdDocs
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblPrintedNo)
        Me.Controls.Add(Me.lblEmailedNo)
        Me.Controls.Add(Me.lblImportedNo)
        Me.Controls.Add(Me.lblPrintedText)
        Me.Controls.Add(Me.lblEmailedText)
        Me.Controls.Add(Me.lblImportedText)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.pbImportProgress)
        Me.Controls.Add(Me.ucFormHeader)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "ucDbtrRmdrLettersProdDocs"
        Me.Size = New System.Drawing.Size(525, 205)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblPrintedNo As System.Windows.Forms.Label
    Friend WithEvents lblEmailedNo As System.Windows.Forms.Label
    Friend WithEvents lblImportedNo As System.Windows.Forms.Label
    Friend WithEvents lblPrintedText As System.Windows.Forms.Label
    Friend WithEvents lblEmailedText As System.Windows.Forms.Label
    Friend WithEvents lblImportedText As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents pbImportProgress As System.Windows.Forms.ProgressBar
    Friend WithEvents ucFormHeader As TJUI1.ucTJContlsFormHeader
    Friend WithEvents pdPrintLetters As System.Windows.Forms.PrintDialog

End Class
