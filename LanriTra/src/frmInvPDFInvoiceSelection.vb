''' <summary>
''' Shows the scanned invoice the user chose in ucInvPDFInvoiceSelection while the voucher is entered
''' in the host. It shows the copy taken in memory when the file was chosen, so the file itself can
''' be moved to Processing, uploaded or moved back while it is on screen. PDFFile is where the file
''' now lies. The form has no close box: the host closes it through CloseForm, when the voucher is
''' uploaded or filed (True) or the choice is given up and the file goes back (False).
''' </summary>
Public Class frmInvPDFInvoiceSelection
    Inherits System.Windows.Forms.Form

    Private Const File_Registry_Value As String = "PDFInvoiceViewer"

    Friend WithEvents uctjFormHeader As TJUI1.ucTJContlsFormHeader
    Friend WithEvents uctjPDFPreview As TJPDFViewer.PDFViewer

    ''' <summary>
    ''' The temporary copy of the loaded document that the viewer shows; deleted when the form closes.
    ''' </summary>
    Private mstrShownFile As String = ""

    ''' <summary>
    ''' Full path of the chosen document, in the Processing folder once the host has claimed it.
    ''' </summary>
    Friend Property PDFFile As String = ""

    Friend Property HeaderLeft As String
        Get
            Return uctjFormHeader.CaptionLeft
        End Get
        Set(value As String)
            uctjFormHeader.CaptionLeft = value
        End Set
    End Property

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.uctjFormHeader = New TJUI1.ucTJContlsFormHeader()
        Me.uctjPDFPreview = New TJPDFViewer.PDFViewer()
        Me.SuspendLayout()
        Me.uctjFormHeader.BackColor = System.Drawing.SystemColors.Window
        Me.uctjFormHeader.CaptionLeft = ""
        Me.uctjFormHeader.CaptionRight = ""
        Me.uctjFormHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.uctjFormHeader.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!)
        Me.uctjFormHeader.HelpButton = False
        Me.uctjFormHeader.Name = "uctjFormHeader"
        Me.uctjFormHeader.Size = New System.Drawing.Size(843, 29)
        Me.uctjFormHeader.TabStop = False
        Me.uctjPDFPreview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uctjPDFPreview.DocViewMode = TJPDFViewer.PDFViewer.ViewMode.FitToPage
        Me.uctjPDFPreview.Name = "uctjPDFPreview"
        Me.uctjPDFPreview.ShowEmailButton = False
        Me.uctjPDFPreview.TabIndex = 0
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(843, 627)
        Me.Controls.Add(Me.uctjPDFPreview)
        Me.Controls.Add(Me.uctjFormHeader)
        Me.ControlBox = False
        Me.Name = "frmInvPDFInvoiceSelection"
        Me.Text = "View Document"
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' Shows the document read when it was chosen. The stream is copied, so the caller may close it.
    ''' </summary>
    Friend Sub SetPDFLoadedDocument(LoadedDocument As IO.MemoryStream)
        DeleteShownFile()
        If LoadedDocument Is Nothing Then Exit Sub
        mstrShownFile = IO.Path.Combine(IO.Path.GetTempPath(), "PINVA_" & Guid.NewGuid().ToString("N") & ".pdf")
        IO.File.WriteAllBytes(mstrShownFile, LoadedDocument.ToArray())
        uctjPDFPreview.OpenFile(mstrShownFile)
    End Sub

    ''' <summary>
    ''' Closes the viewer for the host. DocumentProcessed tells whether the document was uploaded or
    ''' filed (True) or is going back to its folder (False); the host moves the file itself.
    ''' </summary>
    Friend Sub CloseForm(DocumentProcessed As Boolean)
        gApp.TraceToFMAC("PINVA", If(DocumentProcessed, "Close invoice viewer, document processed: ", "Close invoice viewer, document returned: ") & PDFFile)
        Close()
    End Sub

    Private Sub DeleteShownFile()
        uctjPDFPreview.OpenFile("")
        If mstrShownFile.Length > 0 Then
            Try
                IO.File.Delete(mstrShownFile)
            Catch ex As Exception
                gApp.TraceToFMAC("PINVA", "Failed to delete " & mstrShownFile)
            End Try
            mstrShownFile = ""
        End If
    End Sub

    Private Sub frmInvPDFInvoiceSelection_Load(sender As Object, e As EventArgs) Handles Me.Load
        If Text.Length = 0 Then Text = LGS("litViewDocument", "View Document")
        SetBackColour(Me, FMABackColour())
        ApplyFormSize(Me, Application.UserAppDataRegistry.Name & "\" & File_Registry_Value)
    End Sub

    Private Sub frmInvPDFInvoiceSelection_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        DeleteShownFile()
        SaveFormSize(Me, Application.UserAppDataRegistry.Name & "\" & File_Registry_Value)
    End Sub

End Class
