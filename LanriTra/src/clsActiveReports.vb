Imports System.Data.OleDb
Imports System.Threading
Imports System.Xml.Linq
Imports ValmeLin
Imports GrapeCity.ActiveReports.Export.Pdf.Section
Imports GrapeCity.ActiveReports.Document
Imports GrapeCity.ActiveReports.Printing

Class clsActiveReports

    Private mstrFMACompany As String
    Enum arDocument
        ardFMASalesInvoice
    End Enum
    Private ardDocumentType As arDocument

    Private iDocumentId As Integer


    Private mstrPrintFormHeaderCaptionLeft As String
    Private mblnShowMultiplePrinters As Boolean
    Private mblnDefaultToReprint As Boolean
    Private mblnForceDocumentGeneration As Boolean = False
    Private mblnSetupForNewInvoice As Boolean = False
    Private mstrDefaultEmailAdress As String = ""
    ''' <summary>
    ''' Holds the invoice rows that GetReportDocument binds to the report. A caller can preset it
    ''' through DocDatasource, and it is kept unchanged when no view is supplied and DocumentId is
    ''' not positive.
    ''' </summary>
    Private dvDocDatasource As DataView = Nothing
    Private WithEvents mfPrintEmailSave As frmPrintEmailSave
    ''' <summary>
    ''' Filled by OpenAndHandlePrintDiaglog before the dialog opens, then reused for every output in
    ''' mfPrintEmailSave_ActionComplete.
    ''' </summary>
    Private mstrDocumentName As String = ""
    Private mstrSubjectSuffix As String = ""
    ''' <summary>
    ''' Kept so the Closed handler can re-enable the form that was disabled while the dialog was
    ''' open.
    ''' </summary>
    Private objPrintEmailSaveParentForm As Form

    ''' <summary>
    ''' Raised after the dialog has closed, the parent form has been re-enabled and the dialog has
    ''' been disposed.
    ''' </summary>
    Friend Event DialogActionComplete()

    Friend Property ForceDocumentGeneration() As Boolean
        Get
            Return mblnForceDocumentGeneration
        End Get
        Set(ByVal Value As Boolean)
            mblnForceDocumentGeneration = Value
        End Set
    End Property

    Friend Property FMACompany() As String
        Get
            Return mstrFMACompany
        End Get
        Set(ByVal Value As String)
            mstrFMACompany = Value
        End Set
    End Property

    Friend Property DocumentType() As arDocument
        Get
            Return ardDocumentType
        End Get
        Set(ByVal Value As arDocument)
            ardDocumentType = Value
        End Set
    End Property

    Friend Property DocumentId() As Integer
        Get
            Return iDocumentId
        End Get
        Set(ByVal Value As Integer)
            iDocumentId = Value
        End Set
    End Property

    Friend Property PrintFormHeaderCaptionLeft() As String
        Get
            Return mstrPrintFormHeaderCaptionLeft
        End Get
        Set(ByVal Value As String)
            mstrPrintFormHeaderCaptionLeft = Value
        End Set
    End Property

    Friend Property ShowMultiplePrinters() As Boolean
        Get
            Return mblnShowMultiplePrinters
        End Get
        Set(ByVal value As Boolean)
            mblnShowMultiplePrinters = value
        End Set
    End Property

    Friend Property DefaultToReprint() As Boolean
        Get
            Return mblnDefaultToReprint
        End Get
        Set(ByVal value As Boolean)
            mblnDefaultToReprint = value
        End Set
    End Property

    Friend Property SetupForNewInvoice() As Boolean
        Get
            Return mblnSetupForNewInvoice
        End Get
        Set(ByVal value As Boolean)
            mblnSetupForNewInvoice = value
        End Set
    End Property

    Friend Property DefaultEmailAdress() As String
        Get
            Return mstrDefaultEmailAdress
        End Get
        Set(ByVal value As String)
            mstrDefaultEmailAdress = value
        End Set
    End Property

    Friend Property DocDatasource() As DataView
        Get
            Return dvDocDatasource
        End Get
        Set(ByVal value As DataView)
            dvDocDatasource = value
        End Set
    End Property

    ''' <summary>
    ''' Click handler for the viewer toolbar button that ReplaceReportViewerPrintButton installs;
    ''' sender is the toolbar item, and it is used to find the parent form.
    ''' </summary>
    Friend Sub arvPrinterButton_Click(ByVal sender As Object, ByVal e As EventArgs)
        OpenAndHandlePrintDiaglog(sender)
    End Sub

    Private Sub OpenAndHandlePrintDiaglog(ByVal sender As Object)
        mfPrintEmailSave = New frmPrintEmailSave
        Dim strPrintFormHeaderCaptionRight As String = ""


        ' Fills the shared suffix and name fields now, so the header caption and the later
        ' GenerateDocument calls use the same voucher text.
        GetSubjectSuffixAndDocName(mstrSubjectSuffix, mstrDocumentName)

        Select Case DocumentType
            Case arDocument.ardFMASalesInvoice
                strPrintFormHeaderCaptionRight = LGS("litInvoiceNo", "Invoice No.") & " - " & mstrSubjectSuffix 'THIS IS FOR VOUCHER NUMBER
        End Select

        mfPrintEmailSave.UcTJContlsFormHeader1.CaptionLeft = PrintFormHeaderCaptionLeft
        mfPrintEmailSave.UcTJContlsFormHeader1.CaptionRight = strPrintFormHeaderCaptionRight
        mfPrintEmailSave.MultiplePrinters = ShowMultiplePrinters
        mfPrintEmailSave.Reprint = DefaultToReprint
        mfPrintEmailSave.ForceDocumentGeneration = ForceDocumentGeneration
        mfPrintEmailSave.SetupForNewInvoice(SetupForNewInvoice)
        objPrintEmailSaveParentForm = GetControlParentForm(sender)
        ' The dialog is shown modeless, so the owner is disabled by hand here and re-enabled only
        ' in mfPrintEmailSave_Closed.
        objPrintEmailSaveParentForm.Enabled = False
        mfPrintEmailSave.Show(objPrintEmailSaveParentForm)
    End Sub

    Friend Sub GetSubjectSuffixAndDocName(ByRef SubjectSuffix As String, ByRef DocName As String)
        Select Case DocumentType
            Case arDocument.ardFMASalesInvoice
                ' A non-positive id is treated as an unsaved draft, so no lookup is made. A saved
                ' invoice assumes its row exists and gives a suffix like "SI-1001", from voucher
                ' group SI and number 1001.
                If DocumentId > 0 Then
                    Using dvTemp As DataView = GetView("SELECT VOUCHER_GROUP, VOUCHER_NUMBER, INVOICE_LANGUAGE FROM FMA_INV.INVOICES WHERE INVOICE_ID = " & DocumentId)
                        SubjectSuffix = dvTemp(0)("VOUCHER_GROUP").ToString & "-" & dvTemp(0)("VOUCHER_NUMBER")
                        DocName = GetVoucherTypeDescription(dvTemp(0)("VOUCHER_GROUP"), CType(dvTemp(0)("INVOICE_LANGUAGE"), Languages)) & " " & SubjectSuffix
                    End Using
                Else
                    SubjectSuffix = LGS("litInvDraft", "Draft")
                    DocName = SubjectSuffix
                End If
        End Select
    End Sub

    Friend Function GenerateDocument(ByVal ShowReprint As Boolean, ByVal Email As Boolean, ByRef DocName As String, ByVal PDF As Boolean _
                                        , ByRef SavePath As String, ByVal Print As Boolean, ByRef ps As Printing.PrinterSettings, ByRef FMACompany As String _
                                        , Optional ByRef SubjectSuffix As String = "", Optional ByRef EmailAddress As String = "" _
                                        , Optional ByVal AutoSendEmail As Boolean = False, Optional ByVal ReplyToAddress As String = "" _
                                        ) As Boolean
        Dim dvControls As DataView = ControlsDataView

        Dim objReportDocument As GrapeCity.ActiveReports.SectionReport
        ' The letterhead is hidden only when printing and the control row's
        ' PRINT_HEADERS_AND_FOOTERS is false; e-mailed and saved PDFs always keep it.
        objReportDocument = GetReportDocument(-1, ShowReprint, Print And Not CBool(dvControls(0)("PRINT_HEADERS_AND_FOOTERS")))

        ' Email wins over PDF, and PDF wins over Print, so only one output is produced per call.
        If Email Then
            'EMAIL PDF OF SAME DOCUMENT
            gTrace.Trace("Emailing Document...")
            Dim strSubject As String
            Dim strMessageText As String
            strSubject = CNullStr(dvControls(0)("EMAIL_SUBJECT_NEW"))
            strMessageText = CNullStr(dvControls(0)("EMAIL_MESSAGE_NEW"))
            If ShowReprint Then
                strSubject = CNullStr(dvControls(0)("EMAIL_SUBJECT_REPRINT"))
                strMessageText = CNullStr(dvControls(0)("EMAIL_MESSAGE_REPRINT"))
            End If
            ' A space is inserted only when both parts are non-empty and neither supplies one,
            ' e.g. "Invoice" and "SI-1001" become "Invoice SI-1001".
            If strSubject.Length > 0 And SubjectSuffix.Length > 0 Then
                If Not strSubject.EndsWith(" ") And Not SubjectSuffix.StartsWith(" ") Then
                    strSubject = strSubject & " "
                End If
            End If
            strSubject = strSubject & SubjectSuffix
            Dim strAttachmentFilename As String
            strAttachmentFilename = DocName & ".pdf"
            Dim strAttachmentFilePath As String
            ' The PDF is built at a temporary path, and the recipient sees it under DocName.pdf
            ' through strAttachmentFilename.
            strAttachmentFilePath = System.IO.Path.GetTempFileName
            CreatePDF(objReportDocument, strAttachmentFilePath, FMACompany)
            Dim objEmail As New clsEmail
            gTrace.Trace("ValmeLin object created.")
            Dim blnSendOK As Boolean = objEmail.Email(strSubject, strMessageText, strAttachmentFilename, strAttachmentFilePath, _
                                              "", EmailAddress, AutoSendEmail, True, , ReplyToAddress)
            gTrace.Trace("Deleting PDF file...")
            ' The temporary file is removed once Email returns, whether or not the send succeeded.
            System.IO.File.Delete(strAttachmentFilePath)
            If blnSendOK Then
                gTrace.Trace("Document sent via email.")
            Else
                gTrace.Trace("Document failed to send via email.")
            End If
            ' Only the e-mail branch reports success; saving and printing fall through to return
            ' False.
            Return blnSendOK
        ElseIf PDF Then
            'SAVE PDF
            gTrace.Trace("Creating PDF document...")
            Dim strFilePath As String
            ' The file name comes from DocName, which GetSubjectSuffixAndDocName builds from the
            ' voucher type and number, or as "Draft".
            strFilePath = IO.Path.Combine(SavePath, DocName & ".pdf")
            CreatePDF(objReportDocument, strFilePath, FMACompany)
            gTrace.Trace("PDF document created.")
        ElseIf Print Then
            'PRINT DOCUMENT
            gTrace.Trace("Printing document...")
            PrintDoc(objReportDocument, ps)
            gTrace.Trace("Document printed.")
        End If
        'Return false if email isn't requested.
        Return False
    End Function

    Friend Sub ReplaceReportViewerPrintButton(ByRef arv As GrapeCity.ActiveReports.Viewer.Win.Viewer)
        ' Items.Add appends a new button that copies the image of the item at index 2 and routes
        ' clicks to arvPrinterButton_Click. The new button is then inserted at index 2, which
        ' pushes the original print button to index 3, where the next line removes it.
        arv.Toolbar.ToolStrip.Items.Insert(2, arv.Toolbar.ToolStrip.Items.Add("", arv.Toolbar.ToolStrip.Items(2).Image, AddressOf arvPrinterButton_Click))
        arv.Toolbar.ToolStrip.Items.Remove(arv.Toolbar.ToolStrip.Items(3))
    End Sub

    Friend Sub RemoveReportViewerPrintButton(ByRef arv As GrapeCity.ActiveReports.Viewer.Win.Viewer)
        ' The name check makes this a no-op when index 2 holds anything else, such as the unnamed
        ' button that ReplaceReportViewerPrintButton adds.
        If arv.Toolbar.ToolStrip.Items(2).Name.Equals("tsbPrint") Then
            arv.Toolbar.ToolStrip.Items.Remove(arv.Toolbar.ToolStrip.Items(2))
        End If
    End Sub

    ''' <summary>
    ''' FilePath is ByRef, so any renaming done by the loop below also changes the caller's
    ''' variable.
    ''' </summary>
    Private Sub CreatePDF(ByRef rpt As GrapeCity.ActiveReports.SectionReport, ByRef FilePath As String, ByRef FMACompany As String)
        'AMEND FILE NAME IF FILE EXISTS
        While FilePath.EndsWith(".pdf", StringComparison.OrdinalIgnoreCase) AndAlso System.IO.File.Exists(FilePath)
            Dim strExtension As String = FilePath.Substring(FilePath.Length - 4)
            Dim strBasePath As String = FilePath.Substring(0, FilePath.Length - 4)
            ' Counts up through a trailing "(n)" before the extension. For "Inv(1)", InStrRev finds
            ' "(" at position 4, so "Inv(" is kept, "1" is read, and the result is "Inv(2)". A name
            ' with no brackets gets "(1)" added.
            If strBasePath.EndsWith(")") Then
                strBasePath = strBasePath.Substring(0, InStrRev(strBasePath, "(")) & CInt(strBasePath.Substring(InStrRev(strBasePath, "("), strBasePath.Length - 1 - InStrRev(strBasePath, "("))) + 1 & ")"
            Else
                strBasePath = strBasePath & "(1)"
            End If
            FilePath = strBasePath & strExtension
        End While
        'PDF export
        Dim pdf As New PdfExport With {
            .Version = PdfVersion.Pdf17
        }
        ' The report must be run before its Document can be exported.
        rpt.Run()

        Dim memoryStream As New System.IO.MemoryStream
        pdf.Export(rpt.Document, memoryStream)

        Dim dvControls As DataView = ControlsDataView
        Dim blnZugferdInvoices As Boolean = False
        ' The ZUGFERD_INVOICES column is optional in the control data; when it is absent, the
        ' signed-PDF path is used.
        If dvControls.ToTable.Columns.Contains("ZUGFERD_INVOICES") Then
            blnZugferdInvoices = CBool(dvControls(0)("ZUGFERD_INVOICES"))
        End If
        If blnZugferdInvoices Then
            'ZUGFeRD
            Dim zugResult As New clsZUGFeRD
            ' In the ZUGFeRD branch the in-memory PDF and the target path are passed to
            ' clsZUGFeRD, and CreateSignedPDFFile is not called.
            zugResult.AddZUGFeRDAttachment(clsZUGFeRD.ZUGFeRDSource.zsZENVIVIASalesInvoicing, DocumentId, FilePath, memoryStream)
        Else
            'Use Syncfusion to digitally sign
            Using pdfLoadedDocument As New Syncfusion.Pdf.Parsing.PdfLoadedDocument(memoryStream)
                Using pdfOrigDoc As New Syncfusion.Pdf.PdfDocument(pdfLoadedDocument.Conformance)
                    ' The exported pages are copied into a new Syncfusion document that keeps the
                    ' loaded file's conformance level, and that copy is what gets signed and
                    ' written.
                    pdfOrigDoc.ImportPageRange(pdfLoadedDocument, 0, pdfLoadedDocument.Pages.Count - 1)
                    ' Inside this branch blnZugferdInvoices is False, so the last argument is
                    ' always True.
                    CreateSignedPDFFile(pdfOrigDoc, FMACompany, FilePath, Not blnZugferdInvoices)
                End Using
            End Using
        End If
    End Sub

    Private Sub PrintDoc(ByRef doc As GrapeCity.ActiveReports.SectionReport, ByVal ps As System.Drawing.Printing.PrinterSettings)
        doc.Run()

        Dim ardocdoc As SectionDocument = doc.Document
        ardocdoc.Printer.PrinterName = ps.PrinterName
        ' The printer name and the full settings chosen in the dialog are both applied to the
        ' report's printer before printing.
        CType(ardocdoc.Printer, System.Drawing.Printing.PrintDocument).PrinterSettings = ps

        GrapeCity.ActiveReports.PrintExtension.Print(ardocdoc, False, False)
    End Sub

    ''' <summary>
    ''' A positive DocId replaces DocumentId; the default of -1 keeps the id already set. A supplied
    ''' dvDataSource takes priority over a database read.
    ''' </summary>
    Friend Function GetReportDocument(Optional ByVal DocId As Integer = -1, Optional ByVal ShowReprint As Boolean = False, Optional ByVal HideLetterhead As Boolean = False, Optional ByRef dvDataSource As DataView = Nothing) As GrapeCity.ActiveReports.SectionReport
        'Set DocumentId to DocId.
        If DocId > 0 Then
            DocumentId = DocId
        End If

        Select Case DocumentType
            Case arDocument.ardFMASalesInvoice
                Dim newclsFMASalesInvoice As New FMASalesInvoice

                'Populate datasource if none was supplied.
                If (dvDataSource Is Nothing) And DocumentId > 0 Then
                    ' The query text is held in an XElement, and CStr returns its text content as
                    ' the command string.
                    Dim sql As New XElement("sql")
                    ' The LEFT JOIN returns one row per invoice line with the header columns
                    ' repeated. An invoice with no lines still returns one header row whose line
                    ' columns are null.
                    sql.Add("SELECT IH.INVOICE_ID, IH.COMPANY, IH.VOUCHER_GROUP, IH.VOUCHER_NUMBER, IH.VOUCHER_DATE, IH.BOOK_DATE, IH.ACCOUNT, IH.ACCOUNT_NAME, IH.ACCOUNT_ADDRESS
                            , IH.FAO, IH.ADDITIONAL_HEADING, IH.CUSTOMER_REFERENCE, IH.VAT_REG_NO, IH.VAT_CODE AS VAT_CODE_H, IH.VAT_RATE AS VAT_RATE_H, IH.INVOICE_VAT_STYLE, IH.CURRENCY_CODE, IH.CURRENCY_CONV_RATE, IH.OUR_REFERENCE
                            , IH.OUR_CONTACT, IH.OUR_CONTACT_TEL, IH.DESPATCH_DATE, IH.PAYMENT_TERMS, IH.PAYMENT_DUE_DATE, IH.INVOICE_LANGUAGE, IH.INVOICE_STATUS, IH.USE_GROSS_AMOUNTS
                            , IL.INVOICE_LINE_ID, IL.NARRATIVE, IL.AMOUNT_GROSS, IL.VAT_RATE, IL.VAT_CODE, IL.AMOUNT_NET, IL.AMOUNT_VAT, IL.NARRATIVE_ID
                                                        FROM FMA_INV.INVOICES IH
                                                            LEFT JOIN FMA_INV.INVOICE_LINES IL ON IH.INVOICE_ID = IL.INVOICE_ID
                                                        WHERE IH.INVOICE_ID = ?")
                    Dim cmd As New System.Data.OleDb.OleDbCommand(CStr(sql))
                    ' OleDb binds parameters by position, so this value fills the single "?"
                    ' placeholder.
                    cmd.Parameters.AddWithValue("@InvoiceId", DocumentId)
                    dvDocDatasource = GetView(cmd)
                ElseIf Not dvDataSource Is Nothing Then
                    dvDocDatasource = dvDataSource
                End If

                newclsFMASalesInvoice.Reprint = ShowReprint
                newclsFMASalesInvoice.HideLetterheads = HideLetterhead
                newclsFMASalesInvoice.DataSource = dvDocDatasource
                ' A clone gives a writable culture, so SetFMADocsCultureFormat can change the
                ' report's formatting without touching the thread's culture.
                newclsFMASalesInvoice.Culture = CType(Thread.CurrentThread.CurrentCulture.Clone, System.Globalization.CultureInfo)
                SetFMADocsCultureFormat(newclsFMASalesInvoice.Culture, FMACompany)

                Return newclsFMASalesInvoice
        End Select

        'Return Nothing if nothing was selected.
        Return Nothing
    End Function

    Sub New(ByVal DocType As arDocument, ByVal FMACo As String)
        DocumentType = DocType
        FMACompany = FMACo
    End Sub

    ''' <summary>
    ''' This runs whether the dialog was confirmed or cancelled, so the owner form is always
    ''' re-enabled.
    ''' </summary>
    Private Sub mfPrintEmailSave_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles mfPrintEmailSave.Closed
        objPrintEmailSaveParentForm.Enabled = True
        mfPrintEmailSave.Dispose()
        RaiseEvent DialogActionComplete()
    End Sub

    Private Sub mfPrintEmailSave_ActionComplete(ByVal Ok As Boolean) Handles mfPrintEmailSave.ActionComplete
        If Ok Then
            Dim ctlControl As Control
            For Each ctlControl In mfPrintEmailSave.Controls
                If TypeOf ctlControl Is uctjProduceDocument Then
                    Dim uctjProduceDoc As uctjProduceDocument = CType(ctlControl, uctjProduceDocument)
                    With uctjProduceDoc
                        ' Each produce-document control in the dialog triggers its own
                        ' GenerateDocument call, which builds the report again; a compulsory
                        ' control is produced even when its box is unchecked.
                        If .Compulsary OrElse .chkPrint.Checked Then

                            GenerateDocument(mfPrintEmailSave.Reprint, .GenerateEmail, mstrDocumentName, .PDF _
                                            , .PDFPath, .Print, .SelPrinterSettings, FMACompany _
                                            , mstrSubjectSuffix, DefaultEmailAdress)
                        End If
                    End With
                End If
            Next ctlControl
        End If
    End Sub
End Class
