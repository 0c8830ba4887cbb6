<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucSalesInvoiceIFImport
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
        Me.pdInvoice = New System.Windows.Forms.PrintDialog()
        Me.lblInvoicestoImportText = New System.Windows.Forms.Label()
        Me.pbImportProgress = New System.Windows.Forms.ProgressBar()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.lblImportedText = New System.Windows.Forms.Label()
        Me.lblEmailedText = New System.Windows.Forms.Label()
        Me.lblPrintedText = New System.Windows.Forms.Label()
        Me.lblRejectedText = New System.Windows.Forms.Label()
        Me.lblRejectedNo = New System.Windows.Forms.Label()
        Me.lblPrintedNo = New System.Windows.Forms.Label()
        Me.lblEmailedNo = New System.Windows.Forms.Label()
        Me.lblImportedNo = New System.Windows.Forms.Label()
        Me.lblInvoicestoImportNo = New System.Windows.Forms.Label()
        Me.ucFormHeader = New TJUI1.ucTJContlsFormHeader()
        Me.SuspendLayout()
        '
        'pdInvoice
        '
        Me.pdInvoice.AllowPrintToFile = False
        Me.pdInvoice.UseEXDialog = True
        '
        'lblInvoicestoImportText
        '
        Me.lblInvoicestoImportText.Location = New System.Drawing.Point(13, 42)
        Me.lblInvoicestoImportText.Name = "lblInvoicestoImportText"
        Me.lblInvoicestoImportText.Size = New System.Drawing.Size(176, 24)
        Me.lblInvoicestoImportText.TabIndex = 1
        Me.lblInvoicestoImportText.Text = "Available for Processing:"
        Me.lblInvoicestoImportText.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pbImportProgress
        '
        Me.pbImportProgress.Location = New System.Drawing.Point(8, 173)
        Me.pbImportProgress.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.pbImportProgress.Name = "pbImportProgress"
        Me.pbImportProgress.Size = New System.Drawing.Size(486, 31)
        Me.pbImportProgress.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pbImportProgress.TabIndex = 2
        '
        'btnClose
        '
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Location = New System.Drawing.Point(205, 212)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 25)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'lblImportedText
        '
        Me.lblImportedText.Location = New System.Drawing.Point(13, 84)
        Me.lblImportedText.Name = "lblImportedText"
        Me.lblImportedText.Size = New System.Drawing.Size(176, 24)
        Me.lblImportedText.TabIndex = 4
        Me.lblImportedText.Text = "Documents Created:"
        Me.lblImportedText.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblEmailedText
        '
        Me.lblEmailedText.Location = New System.Drawing.Point(57, 110)
        Me.lblEmailedText.Name = "lblEmailedText"
        Me.lblEmailedText.Size = New System.Drawing.Size(132, 24)
        Me.lblEmailedText.TabIndex = 5
        Me.lblEmailedText.Text = "E-mailed:"
        Me.lblEmailedText.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPrintedText
        '
        Me.lblPrintedText.Location = New System.Drawing.Point(57, 137)
        Me.lblPrintedText.Name = "lblPrintedText"
        Me.lblPrintedText.Size = New System.Drawing.Size(132, 24)
        Me.lblPrintedText.TabIndex = 6
        Me.lblPrintedText.Text = "Printed:"
        Me.lblPrintedText.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRejectedText
        '
        Me.lblRejectedText.Location = New System.Drawing.Point(294, 84)
        Me.lblRejectedText.Name = "lblRejectedText"
        Me.lblRejectedText.Size = New System.Drawing.Size(146, 24)
        Me.lblRejectedText.TabIndex = 7
        Me.lblRejectedText.Text = "Rejected:"
        Me.lblRejectedText.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRejectedNo
        '
        Me.lblRejectedNo.Location = New System.Drawing.Point(441, 84)
        Me.lblRejectedNo.Name = "lblRejectedNo"
        Me.lblRejectedNo.Size = New System.Drawing.Size(47, 24)
        Me.lblRejectedNo.TabIndex = 12
        Me.lblRejectedNo.Text = "0"
        Me.lblRejectedNo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPrintedNo
        '
        Me.lblPrintedNo.Location = New System.Drawing.Point(190, 137)
        Me.lblPrintedNo.Name = "lblPrintedNo"
        Me.lblPrintedNo.Size = New System.Drawing.Size(47, 24)
        Me.lblPrintedNo.TabIndex = 11
        Me.lblPrintedNo.Text = "0"
        Me.lblPrintedNo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblEmailedNo
        '
        Me.lblEmailedNo.Location = New System.Drawing.Point(190, 110)
        Me.lblEmailedNo.Name = "lblEmailedNo"
        Me.lblEmailedNo.Size = New System.Drawing.Size(47, 24)
        Me.lblEmailedNo.TabIndex = 10
        Me.lblEmailedNo.Text = "0"
        Me.lblEmailedNo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblImportedNo
        '
        Me.lblImportedNo.Location = New System.Drawing.Point(190, 84)
        Me.lblImportedNo.Name = "lblImportedNo"
        Me.lblImportedNo.Size = New System.Drawing.Size(47, 24)
        Me.lblImportedNo.TabIndex = 9
        Me.lblImportedNo.Text = "0"
        Me.lblImportedNo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblInvoicestoImportNo
        '
        Me.lblInvoicestoImportNo.Location = New System.Drawing.Point(190, 42)
        Me.lblInvoicestoImportNo.Name = "lblInvoicestoImportNo"
        Me.lblInvoicestoImportNo.Size = New System.Drawing.Size(47, 24)
        Me.lblInvoicestoImportNo.TabIndex = 8
        Me.lblInvoicestoImportNo.Text = "0"
        Me.lblInvoicestoImportNo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ucFormHeader
        '
        Me.ucFormHeader.BackColor = System.Drawing.SystemColors.Window
        Me.ucFormHeader.CaptionLeft = "FMA Sales Invoices"
        Me.ucFormHeader.CaptionRight = "Import"
        Me.ucFormHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.ucFormHeader.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!)
        Me.ucFormHeader.HelpButton = True
        Me.ucFormHeader.Location = New System.Drawing.Point(0, 0)
        Me.ucFormHeader.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.ucFormHeader.Name = "ucFormHeader"
        Me.ucFormHeader.Size = New System.Drawing.Size(504, 29)
        Me.ucFormHeader.TabIndex = 0
        '
        'ucSalesInvoiceIFImport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblRejectedNo)
        Me.Controls.Add(Me.lblPrintedNo)
        Me.Controls.Add(Me.lblEmailedNo)
        Me.Controls.Add(Me.lblImportedNo)
        Me.Controls.Add(Me.lblInvoicestoImportNo)
        Me.Controls.Add(Me.lblRejectedText)
        Me.Controls.Add(Me.lblPrintedText)
        Me.Controls.Add(Me.lblEmailedText)
        Me.Controls.Add(Me.lblImportedText)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.pbImportProgress)
        Me.Controls.Add(Me.lblInvoicestoImportText)
        Me.Controls.Add(Me.ucFormHeader)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "ucSalesInvoiceIFImport"
        Me.Size = New System.Drawing.Size(504, 249)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ucFormHeader As TJUI1.ucTJContlsFormHeader
    Friend WithEvents pdInvoice As System.Windows.Forms.PrintDialog
    Friend WithEvents lblInvoicestoImportText As System.Windows.Forms.Label
    Friend WithEvents pbImportProgress As System.Windows.Forms.ProgressBar
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lblImportedText As System.Windows.Forms.Label
    Friend WithEvents lblEmailedText As System.Windows.Forms.Label
    Friend WithEvents lblPrintedText As System.Windows.Forms.Label
    Friend WithEvents lblRejectedText As System.Windows.Forms.Label
    Friend WithEvents lblRejectedNo As System.Windows.Forms.Label
    Friend WithEvents lblPrintedNo As System.Windows.Forms.Label
    Friend WithEvents lblEmailedNo As System.Windows.Forms.Label
    Friend WithEvents lblImportedNo As System.Windows.Forms.Label
    Friend WithEvents lblInvoicestoImportNo As System.Windows.Forms.Label

End Class
