<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSalesInvoiceIFSpreadsheetImport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSalesInvoiceIFSpreadsheetImport))
        Me.lblImportFile = New System.Windows.Forms.Label()
        Me.ucFormHeader = New TJUI1.ucTJContlsFormHeader()
        Me.lblImportFileValue = New System.Windows.Forms.Label()
        Me.lblLinesToProcess = New System.Windows.Forms.Label()
        Me.lblImportedForProcessing = New System.Windows.Forms.Label()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.progbar = New System.Windows.Forms.ProgressBar()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.lblLinesToProcessValue = New System.Windows.Forms.Label()
        Me.lblImportedForProcessingValue = New System.Windows.Forms.Label()
        Me.ofdExcelFileBrowse = New System.Windows.Forms.OpenFileDialog()
        Me.SuspendLayout()
        '
        'lblImportFile
        '
        Me.lblImportFile.AutoSize = True
        Me.lblImportFile.Location = New System.Drawing.Point(12, 36)
        Me.lblImportFile.Name = "lblImportFile"
        Me.lblImportFile.Size = New System.Drawing.Size(73, 17)
        Me.lblImportFile.TabIndex = 0
        Me.lblImportFile.Text = "Import File:"
        '
        'ucFormHeader
        '
        Me.ucFormHeader.BackColor = System.Drawing.SystemColors.Window
        Me.ucFormHeader.CaptionLeft = "FMA Sales Invoices"
        Me.ucFormHeader.CaptionRight = "Spreadsheet Import"
        Me.ucFormHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.ucFormHeader.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!)
        Me.ucFormHeader.HelpButton = False
        Me.ucFormHeader.Location = New System.Drawing.Point(0, 0)
        Me.ucFormHeader.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.ucFormHeader.Name = "ucFormHeader"
        Me.ucFormHeader.Size = New System.Drawing.Size(504, 29)
        Me.ucFormHeader.TabIndex = 1
        '
        'lblImportFileValue
        '
        Me.lblImportFileValue.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblImportFileValue.Location = New System.Drawing.Point(228, 36)
        Me.lblImportFileValue.Name = "lblImportFileValue"
        Me.lblImportFileValue.Size = New System.Drawing.Size(264, 17)
        Me.lblImportFileValue.TabIndex = 2
        Me.lblImportFileValue.Text = "Import File Path"
        '
        'lblLinesToProcess
        '
        Me.lblLinesToProcess.AutoSize = True
        Me.lblLinesToProcess.Location = New System.Drawing.Point(12, 74)
        Me.lblLinesToProcess.Name = "lblLinesToProcess"
        Me.lblLinesToProcess.Size = New System.Drawing.Size(207, 17)
        Me.lblLinesToProcess.TabIndex = 4
        Me.lblLinesToProcess.Text = "Number of Excel Rows Processed:"
        '
        'lblImportedForProcessing
        '
        Me.lblImportedForProcessing.AutoSize = True
        Me.lblImportedForProcessing.Location = New System.Drawing.Point(12, 101)
        Me.lblImportedForProcessing.Name = "lblImportedForProcessing"
        Me.lblImportedForProcessing.Size = New System.Drawing.Size(203, 17)
        Me.lblImportedForProcessing.TabIndex = 5
        Me.lblImportedForProcessing.Text = "Invoices Imported for Processing:"
        '
        'lblStatus
        '
        Me.lblStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Location = New System.Drawing.Point(12, 142)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(52, 17)
        Me.lblStatus.TabIndex = 11
        Me.lblStatus.Text = "Status..."
        '
        'progbar
        '
        Me.progbar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.progbar.Location = New System.Drawing.Point(15, 165)
        Me.progbar.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.progbar.Name = "progbar"
        Me.progbar.Size = New System.Drawing.Size(477, 30)
        Me.progbar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.progbar.TabIndex = 10
        '
        'btnClose
        '
        Me.btnClose.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnClose.Location = New System.Drawing.Point(215, 203)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 25)
        Me.btnClose.TabIndex = 9
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'lblLinesToProcessValue
        '
        Me.lblLinesToProcessValue.AutoSize = True
        Me.lblLinesToProcessValue.Location = New System.Drawing.Point(225, 74)
        Me.lblLinesToProcessValue.Name = "lblLinesToProcessValue"
        Me.lblLinesToProcessValue.Size = New System.Drawing.Size(15, 17)
        Me.lblLinesToProcessValue.TabIndex = 13
        Me.lblLinesToProcessValue.Text = "0"
        '
        'lblImportedForProcessingValue
        '
        Me.lblImportedForProcessingValue.AutoSize = True
        Me.lblImportedForProcessingValue.Location = New System.Drawing.Point(225, 104)
        Me.lblImportedForProcessingValue.Name = "lblImportedForProcessingValue"
        Me.lblImportedForProcessingValue.Size = New System.Drawing.Size(15, 17)
        Me.lblImportedForProcessingValue.TabIndex = 12
        Me.lblImportedForProcessingValue.Text = "0"
        '
        'ofdExcelFileBrowse
        '
        Me.ofdExcelFileBrowse.Filter = "Excel Files|*.xlsx"
        '
        'frmSalesInvoiceIFSpreadsheetImport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(504, 241)
        Me.Controls.Add(Me.lblLinesToProcessValue)
        Me.Controls.Add(Me.lblImportedForProcessingValue)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.progbar)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.lblImportedForProcessing)
        Me.Controls.Add(Me.lblLinesToProcess)
        Me.Controls.Add(Me.lblImportFileValue)
        Me.Controls.Add(Me.ucFormHeader)
        Me.Controls.Add(Me.lblImportFile)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(520, 280)
        Me.Name = "frmSalesInvoiceIFSpreadsheetImport"
        Me.Text = "frmSalesInvoiceIFSpreadsheetImport"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblImportFile As System.Windows.Forms.Label
    Friend WithEvents ucFormHeader As TJUI1.ucTJContlsFormHeader
    Friend WithEvents lblImportFileValue As System.Windows.Forms.Label
    Friend WithEvents lblLinesToProcess As System.Windows.Forms.Label
    Friend WithEvents lblImportedForProcessing As System.Windows.Forms.Label
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents progbar As System.Windows.Forms.ProgressBar
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lblLinesToProcessValue As System.Windows.Forms.Label
    Friend WithEvents lblImportedForProcessingValue As System.Windows.Forms.Label
    Friend WithEvents ofdExcelFileBrowse As System.Windows.Forms.OpenFileDialog
End Class
