Imports LanriTra

''' <summary>
''' Job 22, purchase-invoice documents (PINVA): the host opens the selection control, the user picks
''' a scanned PDF, the file is claimed into Processing and shown, and the voucher command files it
''' under its voucher. Paths hold backslashes, so this runs with MONO_IOMAP=all, as .ci/run sets.
''' Needs the database stand-in (the start of PINVA is logged).
''' </summary>
<Collection("gApp")>
Public Class PurchaseDocumentTests

    <Fact>
    Public Sub ChosenInvoiceIsClaimedShownAndFiledUnderItsVoucher()
        Dim root As String = Path.Combine(Path.GetTempPath(), "PINVA_" & Guid.NewGuid().ToString("N"))
        Dim inbox As String = Path.Combine(root, "Inbox")
        Dim filed As String = Path.Combine(root, "Filed")
        Directory.CreateDirectory(Path.Combine(inbox, "Processing"))
        File.WriteAllBytes(Path.Combine(inbox, "INV1.pdf"), OnePagePdf())
        File.WriteAllText(Path.Combine(inbox, "notes.txt"), "not a document")
        Application.UserAppDataRegistry.SetValue("PDFInvoiceSelectionFolder", inbox)

        Dim host As New TestHostApp
        modAppPublic.gApp = host
        Dim apps As New FMAClient_Interface
        apps.Initialise(host)

        apps.Communicate(False, "PINVA   0001Cheese")
        Dim selection As Control = host.Embedded.OfType(Of ucInvPDFInvoiceSelection)().Single()
        Dim files As ListBox = CType(selection.Controls.Find("lstFiles", True).Single(), ListBox)
        Assert.Equal(New Object() {"INV1.pdf"}, files.Items.Cast(Of Object)().ToArray())
        files.SelectedIndex = 0
        CType(selection.Controls.Find("btnSelect", True).Single(), Button).PerformClick()

        Assert.Equal(New String() {"1"}, host.Sent.ToArray())
        Assert.True(selection.IsDisposed)
        Assert.True(File.Exists(Path.Combine(inbox, "Processing", "INV1.pdf")))
        Dim viewer As Form = Application.OpenForms.OfType(Of frmInvPDFInvoiceSelection)().Single()
        Assert.Equal("Cheese", CType(viewer.Controls.Find("uctjFormHeader", True).Single(), TJUI1.ucTJContlsFormHeader).CaptionLeft)

        ' Account 7011014, invoice 000000001, voucher AB-123412 of 1 January 2013, filed in a share folder.
        Assert.Equal("1", apps.Communicate(True, "PINVA   1007011014000000001AB12341220130101" & filed))

        Assert.True(File.Exists(Path.Combine(filed, "7011014 AB-123412 20130101.pdf")))
        Assert.True(File.Exists(Path.Combine(inbox, "Processed", "INV1.pdf")))
        Assert.True(viewer.IsDisposed)
        Directory.Delete(root, True)
    End Sub

    <Fact>
    Public Sub CancelledSelectionGoesBackToTheScanFolder()
        Dim inbox As String = Path.Combine(Path.GetTempPath(), "PINVA_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Path.Combine(inbox, "Processing"))
        File.WriteAllBytes(Path.Combine(inbox, "INV2.pdf"), OnePagePdf())
        Application.UserAppDataRegistry.SetValue("PDFInvoiceSelectionFolder", inbox)
        Dim host As New TestHostApp
        modAppPublic.gApp = host
        Dim apps As New FMAClient_Interface
        apps.Initialise(host)

        apps.Communicate(False, "PINVA   0001")
        Dim selection As Control = host.Embedded.OfType(Of ucInvPDFInvoiceSelection)().Single()
        CType(selection.Controls.Find("lstFiles", True).Single(), ListBox).SelectedIndex = 0
        CType(selection.Controls.Find("btnSelect", True).Single(), Button).PerformClick()
        Assert.True(File.Exists(Path.Combine(inbox, "Processing", "INV2.pdf")))

        ' The host cancels the voucher: the viewer closes and the scan is back where it was found.
        apps.Communicate(False, "PINVA   0000")
        Assert.Empty(Application.OpenForms.OfType(Of frmInvPDFInvoiceSelection)())
        Assert.True(File.Exists(Path.Combine(inbox, "INV2.pdf")))
        Assert.False(File.Exists(Path.Combine(inbox, "Processing", "INV2.pdf")))
        Directory.Delete(inbox, True)
    End Sub

    ''' <summary>A valid one-page PDF, with its cross-reference offsets worked out.</summary>
    Friend Shared Function OnePagePdf() As Byte()
        Dim objects() As String = {
            "<< /Type /Catalog /Pages 2 0 R >>",
            "<< /Type /Pages /Kids [3 0 R] /Count 1 >>",
            "<< /Type /Page /Parent 2 0 R /MediaBox [0 0 595 842] >>"}
        Dim pdf As New Text.StringBuilder("%PDF-1.4" & vbLf)
        Dim offsets As New List(Of Integer)
        For i As Integer = 0 To objects.Length - 1
            offsets.Add(pdf.Length)
            pdf.Append(i + 1 & " 0 obj" & vbLf & objects(i) & vbLf & "endobj" & vbLf)
        Next
        Dim xref As Integer = pdf.Length
        pdf.Append("xref" & vbLf & "0 " & objects.Length + 1 & vbLf & "0000000000 65535 f " & vbLf)
        For Each offset As Integer In offsets
            pdf.Append(offset.ToString("0000000000") & " 00000 n " & vbLf)
        Next
        pdf.Append("trailer" & vbLf & "<< /Size " & objects.Length + 1 & " /Root 1 0 R >>" & vbLf & "startxref" & vbLf & xref & vbLf & "%%EOF" & vbLf)
        Return Text.Encoding.ASCII.GetBytes(pdf.ToString())
    End Function

End Class
