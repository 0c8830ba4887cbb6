Imports System.Drawing.Printing

''' <summary>
''' Shows three mutually exclusive radio buttons (email, PDF, print), and the host reads the choice
''' through the read-only properties. The folder and printer boxes are read-only and are filled only
''' by the dialogs, or by whatever loads the saved defaults. The chosen printer is held in
''' psPrinterSettings and copied into the printer and tray boxes by the SelPrinterSettings setter.
''' The four Allow flags are read only when the printer dialog opens. SetupForNewInvoice clears
''' those flags and disables PDF, and LoadSettings then repairs values that no longer fit.
''' </summary>
Public Class uctjProduceDocument

    Private psPrinterSettings As New PrinterSettings
    Friend Property SelPrinterSettings() As PrinterSettings
        Get
            Return (psPrinterSettings)
        End Get
        Set(value As PrinterSettings)
            ' Invalid settings are ignored, but the boxes are still refreshed, so assigning a bad
            ' value just shows the previous printer and tray again.
            If value.IsValid Then
                psPrinterSettings = value
            End If
            txtPrinter.Text = psPrinterSettings.PrinterName
            txtTray.Text = psPrinterSettings.DefaultPageSettings.PaperSource.SourceName
        End Set
    End Property

    Private mblnCompulsary As Boolean = False
    ''' <summary>
    ''' When true, the heading is a fixed label instead of a checkbox the user could untick, and the
    ''' printer check in btnSelectPrinter_Click also depends on it.
    ''' </summary>
    Public Property Compulsary As Boolean
        Get
            Return (mblnCompulsary)
        End Get
        Set(value As Boolean)
            mblnCompulsary = value
            lblTitle.Visible = value
            chkPrint.Visible = Not value
        End Set
    End Property

    ''' <summary>
    ''' Both controls get the text, so the heading reads the same whichever one Compulsary makes
    ''' visible.
    ''' </summary>
    Friend Property TitleText() As String
        Get
            Return (lblTitle.Text)
        End Get
        Set(value As String)
            lblTitle.Text = value
            chkPrint.Text = value
        End Set
    End Property

    Friend ReadOnly Property GenerateEmail() As Boolean
        Get
            Return (rbtEmail.Checked)
        End Get
    End Property

    Friend ReadOnly Property PDF() As Boolean
        Get
            Return (rbtSaveAsPDF.Checked)
        End Get
    End Property

    Friend ReadOnly Property Print() As Boolean
        Get
            Return (rbtPrint.Checked)
        End Get
    End Property

    Friend ReadOnly Property PDFPath() As String
        Get
            Return (txtFolder.Text)
        End Get
    End Property

    Private mblnAllowPrintToFile As Boolean = True
    ''' <summary>
    ''' This and the next three flags are copied onto the dialog only when it opens, so a change
    ''' affects the next printer choice, not the current one.
    ''' </summary>
    Friend Property AllowPrintToFile As Boolean
        Get
            Return (mblnAllowPrintToFile)
        End Get
        Set
            mblnAllowPrintToFile = Value
        End Set
    End Property

    Private mblnAllowCurrentPage As Boolean = True
    Friend Property AllowCurrentPage As Boolean
        Get
            Return (mblnAllowCurrentPage)
        End Get
        Set
            mblnAllowCurrentPage = Value
        End Set
    End Property

    Private mblnAllowSelection As Boolean = True
    Friend Property AllowSelection As Boolean
        Get
            Return (mblnAllowSelection)
        End Get
        Set
            mblnAllowSelection = Value
        End Set
    End Property

    Private mblnAllowSomePages As Boolean = True
    Friend Property AllowSomePages As Boolean
        Get
            Return (mblnAllowSomePages)
        End Get
        Set
            mblnAllowSomePages = Value
        End Set
    End Property

    Friend ReadOnly Property PDFPathExists() As Boolean
        Get
            Return (System.IO.Directory.Exists(txtFolder.Text))
        End Get
    End Property

    ''' <summary>
    ''' Reuses the click handler with Nothing as the event args, which the handler never reads.
    ''' </summary>
    Friend Sub OpenPDFPathDialog()
        btnFolder_Click(btnFolder, Nothing)
    End Sub

    Friend Sub OpenPrinterDialog()
        btnSelectPrinter_Click(btnSelectPrinter, Nothing)
    End Sub

    Private Sub btnSelectPrinter_Click(sender As Object, e As EventArgs) Handles btnSelectPrinter.Click
        Dim dialogPrinter As PrintDialog = New PrintDialog
        ' The dialog is given the live settings object and edits it in place, so this copy is what
        ' gets restored when the choice is refused.
        Dim psBackup As PrinterSettings = CType(SelPrinterSettings.Clone(), PrinterSettings)

        dialogPrinter.PrinterSettings = SelPrinterSettings

        dialogPrinter.AllowPrintToFile = AllowPrintToFile
        dialogPrinter.AllowCurrentPage = AllowCurrentPage
        dialogPrinter.AllowSelection = AllowSelection
        dialogPrinter.AllowSomePages = AllowSomePages

        If dialogPrinter.ShowDialog(Me.ParentForm) = DialogResult.OK Then
            ' A particular PDF printer is refused only when the choice is compulsory and PDF
            ' saving is disabled, as after SetupForNewInvoice(True); reassigning the backup makes
            ' the boxes show the earlier printer again.
            If Compulsary AndAlso Not rbtSaveAsPDF.Enabled AndAlso dialogPrinter.PrinterSettings.PrinterName.Equals("Example Corp PDF Output") Then
                SelPrinterSettings = psBackup

                MsgBoxTJ(LGS("msgInvTJPDFPrinterNotValidForMainInvoiceCopy", "The ""Example Corp PDF Output"" printer is not valid for the main document of an Invoice/Credit Note."), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                SelPrinterSettings = dialogPrinter.PrinterSettings
            End If
        End If
    End Sub

    Private Sub btnFolder_Click(sender As Object, e As EventArgs) Handles btnFolder.Click
        Dim dialogPath As New FolderBrowserDialog
        With txtFolder
            ' A blank or whitespace-only folder leaves the dialog at its own starting folder.
            If .Text.Trim.Length > 0 Then dialogPath.SelectedPath = .Text
            If dialogPath.ShowDialog(Me.ParentForm) = DialogResult.OK Then
                .Text = dialogPath.SelectedPath
                ' Only a confirmed choice is recorded; cancelling keeps the old text.
                RegSetKey("DocGenPDFLastFolder", .Text)
            End If
        End With
    End Sub

    Private Sub frmPrintEmailSave_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblPrinter.Text = LGS("litPrinter", "Printer", TextSuffixes.tsColon)
        lblTray.Text = LGS("litPrinterTray", "Tray", TextSuffixes.tsColon)
        lblFolder.Text = LGS("litFileFolder", "Folder", TextSuffixes.tsColon)

        rbtEmail.Text = LGS("litEmail", "Email")
        rbtPrint.Text = LGS("litPrint", "Print", TextSuffixes.tsColon)
        rbtSaveAsPDF.Text = LGS("litPDF", "PDF", TextSuffixes.tsColon)

        btnFolder.Text = LGS("litSelectFolder", "Select Folder")
        btnSelectPrinter.Text = LGS("litSelectPrinter", "Select Printer")
    End Sub
    
''' <summary>
''' Passes the whole control, so the saved defaults can reflect all of its current state.
''' </summary>
Friend Sub SaveSettings()
        RegSaveDocGenDefaults(Me)
End Sub


Friend Sub LoadSettings()
    RegLoadDocGenDefaults(Me)

    ' An empty folder falls back to the user's desktop.
    If txtFolder.Text.Trim.Length = 0 Then txtFolder.Text = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
    ' A loaded PDF choice cannot stay checked once PDF is disabled, so it becomes email.
    If Not rbtSaveAsPDF.Enabled And rbtSaveAsPDF.Checked Then rbtEmail.Checked = True
End Sub

Friend Sub SetupForNewInvoice(NewInvoice As Boolean)
    ' Disable options for not-current page
    If NewInvoice Then
        ' A False argument changes nothing, so restrictions from an earlier True call remain.
        AllowPrintToFile = False
        AllowCurrentPage = False
        AllowSelection = False
        AllowSomePages = False

        If rbtSaveAsPDF.Checked Then rbtEmail.Checked = True
        rbtSaveAsPDF.Enabled = False
        btnFolder.Enabled = False
    End If
End Sub

End Class
