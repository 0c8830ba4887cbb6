' Tests of the Syncfusion stand-in behaviours the invoice and document jobs rest on: merging the pages of
' several PDFs, the AES-256 protection and the signature of CreateSignedPDFFile, the ZUGFeRD / Factur-X
' PDF/A-3B attachment of AddZUGFeRDAttachment, and the AES-256 zip behind ZipFileCreate.

Imports ICSharpCode.SharpZipLib.Zip
Imports Syncfusion.Compression.Zip
Imports Syncfusion.Pdf
Imports Syncfusion.Pdf.Graphics
Imports Syncfusion.Pdf.Interactive
Imports Syncfusion.Pdf.Parsing
Imports Syncfusion.Pdf.Security
Imports SP = PdfSharp.Pdf

Public Class SyncfusionTests

    ''' <summary>A throwaway self-signed RSA test certificate (CN=Test Signer) with its key, password "secret".</summary>
    Private Const TestPfx As String = "MIIJUQIBAzCCCRcGCSqGSIb3DQEHAaCCCQgEggkEMIIJADCCA7cGCSqGSIb3DQEHBqCCA6gwggOkAgEAMIIDnQYJKoZIhvcNAQcBMBwGCiqGSI" &
        "b3DQEMAQMwDgQIIgUe1aNPQ4oCAggAgIIDcOrdjE6ihdJyttFkxVOr/uS0HxA0tdcKF9I6laU48dpixaalGyXIRfzwaza45ibPEjJ+wLugbP8r" &
        "DMX5tf1OT2nPSNEwg4w5gtw47UOev2XE6RhKAY4xVoNfBbEDVspFBtqDZ4B5Q+Ai7d9BR55bYWVlunTCJlaFJ6vFScubI/tl5Eys0pZSF64F12" &
        "l/TN+xN4PIZitL1XNSsqM9SSZwJ/LXO20Q/NP+dnMMYlFoD4WZ7G15ro7VNN4z/MJOodJXAATIUfvISBrmoPUpd0+YzYIR5jp9yGJT9KuHBtNO" &
        "tRFj2Qdxm4qfXoO/TQLFO2uM8bVJyUiwqXUXv9LwQOu1iO1YTZcOWy2C75StNHUKMYwG70+SrvTQRDBgKhejxCeYdUuUYCNdQDDf5rD8BjY+48" &
        "ZrnBw27H5zKAA4YPUMD1vvAHzk3io0LrYVHeQ82b2fRpXs5stvR7/1kP662HuIzAP8+RFF2IBR5eWoJ7EoZ+x+5i9w25TRu5wGaP00H/pRaQlS" &
        "+RyJnna9ZXgbjkytK6ZWgU2NUmQSFL2GHOF4QTB9H8AHzj6TQkbOKLprLqAu1Y+LM4BpOvl1E3D2prlVEXdDRj39vDa4jsB25PovaD17qBwfx0" &
        "aNC9lJQOBHU7zuyOmbxMs3ZVpry7LKIR2W9sx4Ygv//OZXkJ1ptZXW/TuvbL1ZxhlgalKeGocRrxCTLhCyELijYOWQvCkEEWjwYDJUixo/UzFq" &
        "hQCq1phKDvejiB11Dl2bVyKNAlc6THMwjSqTOZeOrz5pIHQD/23AS+o10Gk9a2ICBSAd5rH2UDiT4k4T0mcVvVSOZ4qwXCOrPKflKr1bu7Z8f8" &
        "n/B/oU8xItovhCn18q+TvM4Fw6CElfnDGU0CIHvz1IVyIPmk3WE3yigQBxJgmalKdUdUkRbYfNL0XDtFTfC6MDzx3XuE/ZvMSMuSp0Am5WO0LE" &
        "eWy8JJ7P7S3V4d/YzxIr/huhkRr40UFKmYHb5YkjK4n48DbhiAWHeTYv0YpZUS4AJv9p7/9pGLfSzEifOgPAOIyNSN5K0/SRen1Y/aLFmFP36E" &
        "BVvW2+MLuTDZZ2zQxA/xX5Pyqw69rvmeynFia8Y7pfUnFpxgbLItUB9E9p1gR588KIOZMYsLJHlV5ApMjYETZ5184FqEqdT0YUIR7esbXNBu0w" &
        "ggVBBgkqhkiG9w0BBwGgggUyBIIFLjCCBSowggUmBgsqhkiG9w0BDAoBAqCCBO4wggTqMBwGCiqGSIb3DQEMAQMwDgQIW7zojfdmupQCAggABI" &
        "IEyIPWv2fGQW8FhpTjXTN/m0mod52Kah99sJsc9TX3nTSepytUewMskawxA/mj8794YutzYZah8JE3FQhdDltKbDDwe6CK4BHRR1xg1TQng/gk" &
        "XQ+rzMS41/rEMkXnFkDs6OT62pxI/8PHZSMqe46xMLhCFtp0aNToKrda+p4hZdiLnDUDyfCKxUI9Q9CYF+hT5TKuDCjMLVm0L9ZoyAG/SLaZvM" &
        "4z5FuGizMlaJWyD8/qyo0iAWS/nd6DggOAhgCuS/1K6TAkDEgutxdit8aXG2DvW3c1pLES4DDBiRQHKxfGnrccHVQ+maAf2Yb4jjk/znespp3S" &
        "e74B368H8qxhXxQRIWA77n5SibgAzLXhibhVV0i76FP9z5ymamhwP2JKhTZFrASu8wSKF3ddWRQ/SacKoT5FvDv19cR/flzm/gYGGDg6eUs8qv" &
        "J8LNck7Mx2O+7voBUUc5NPmmrhs8El8nKvkSJc2pTWXmg98CoMq7gp56GinePcH+7h0Av4nrGcvzPpx8qaSQEWVPU7HDgOMjcrKle29BOsrSvM" &
        "FaRU+h3rnWwFPrC7UHrAf/Nzq6QQN2EAYpwdLHTB1HdlfaENN+zwPrVrGSQbKXHf5Y5HCxHj7JhFtXUYmVXVrMHJlhUh5bEvgIISOAkvfCg9w8" &
        "m1G26wOE3nIqPcyIf3+Cxfo6qgVPfZmFROtDI8l88PRQic98qo/9NR8qoYIBa9hEI3XdugHZF33p8h0enlxxHZO7+H6FGZwUb1eHaMd7YO8oyq" &
        "XT44Jo4k/OaK1nIXBsTa+ZaNt1NIiHTLmEJFH9whpR3RqItsxNFFdfdIk2WEb30KzOzVDIoBwEH9B5thuJbQH/1YBS94wh3Lzajk6nUUul1Yrd" &
        "bclFHDKFHd8ozey0HBpwbICeC7D+Nuuq7h/Yll7v/lI2s9sPnqlaCmAP8UkcGsMU5iJHvYQ2BVgv9zsrbT1mIaXcFExCLTTc4VocPVvIoK98ZZ" &
        "NQ8W8TGtK7ASqH37S1HEOeSYaA8liITsyXcNUkazq/vl0pwey73Elxl5mqXJVRTbNyOE9vsmC1UnwgQKnjJNP4YJXjTHJN7pWAkomOvCkP3rxP" &
        "6hfNYLWYf8YhovAjdtO0Nk+e7VzXJ0LngizQMux9Gj4DSzxlbaHpeRKqtU++LrsdmmcfroN+DclWw/4nsvMyqjh+G1fd3vqrWpW1KwQJl2P8Mm" &
        "2Hfa7h97dKzLJ0nFbXGAPiYmPxJ+CS5I300mN2IDE9KY9J7HMehpRhQOEiXgxB4ZedOP1mW1uB2wSxaZB7VlWCe/bbe+ZC4KwRscAxalzjxTXO" &
        "GPlkwZ0XIRtlpWEt3eUmk19hKxjCaTXPAiu9pNOUnEFLxlUTkmCHblqtxInMcZpxAFfOmpK+hDpJYePwc0l1uKHharAxOL1R7K9Zww5QJ1TA6O" &
        "ZAyREe+IrOsRMCCVY41fAWHwqGYaSuJqLbpCyauXRhNHhsS9D/5gExgCzmEGxZRgnUeow5TY1pyUdEWfiHykCr7sYI/pinbopSz4lO4sm5Qs3Q" &
        "I9PtMvCMqVpE97OOS7wi4HQXRMK0H6SOaZ6tuSBwED2VBDEnwE/Lsf3mOraKFEWccv46fIu2DP/JXWEVCW1efKeLJeApJ6YTElMCMGCSqGSIb3" &
        "DQEJFTEWBBQJi4H2b7/kbiApLKr2IFz41s7j9zAxMCEwCQYFKw4DAhoFAAQUj+XiBl3dosL2OoPGX25ulFg1oRkECNIH1+anMknRAgIIAA=="

    Private Shared Function SourcePdf(pages As Integer) As MemoryStream
        Dim doc As New SP.PdfDocument
        For i As Integer = 1 To pages
            doc.AddPage()
        Next
        Dim ms As New MemoryStream
        doc.Save(ms, False)
        Return ms
    End Function

    Private Shared Function TestCertificate() As PdfCertificate
        Dim pfx As String = Path.GetTempFileName
        IO.File.WriteAllBytes(pfx, Convert.FromBase64String(TestPfx))
        Dim cert As New PdfCertificate(pfx, "secret")
        IO.File.Delete(pfx)
        Return cert
    End Function

    ''' <summary>The signer of a signed PDF, once its signature covers the whole file but its own contents and verifies against them.</summary>
    Private Shared Function SignerOf(pdf As Byte()) As String
        Dim s As String = Text.Encoding.GetEncoding(28591).GetString(pdf)
        Dim r As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(s, "/ByteRange\s*\[\s*(\d+) (\d+) (\d+) (\d+)\s*\]")
        Dim a As Integer = CInt(r.Groups(2).Value), b As Integer = CInt(r.Groups(3).Value), c As Integer = CInt(r.Groups(4).Value)
        Assert.Equal(pdf.Length, b + c)
        Dim signed As Byte() = pdf.Take(a).Concat(pdf.Skip(b).Take(c)).ToArray
        Dim hex As String = s.Substring(a + 1, b - a - 2)
        Dim cms As New Global.System.Security.Cryptography.Pkcs.SignedCms(New Global.System.Security.Cryptography.Pkcs.ContentInfo(signed), True)
        cms.Decode(Enumerable.Range(0, hex.Length \ 2).Select(Function(i) Convert.ToByte(hex.Substring(i * 2, 2), 16)).ToArray)
        cms.CheckSignature(True)
        Return cms.SignerInfos(0).Certificate.Subject
    End Function

    <Fact>
    Public Sub ImportPageRange_MergesThePagesOfSeveralPdfs()
        Dim file As String = Path.GetTempFileName
        IO.File.WriteAllBytes(file, SourcePdf(2).ToArray)
        Dim merged As New MemoryStream
        Using first As New PdfLoadedDocument(file), second As New PdfLoadedDocument(SourcePdf(3))
            Assert.Equal(PdfConformanceLevel.None, first.Conformance)
            Using doc As New PdfDocument(first.Conformance)
                doc.ImportPageRange(first, 0, first.Pages.Count - 1)
                doc.ImportPageRange(second, 1, 2)
                doc.Save(merged)
            End Using
        End Using
        IO.File.Delete(file)
        Assert.Equal(4, New PdfLoadedDocument(merged).Pages.Count)
    End Sub

    ''' <summary>What CreateSignedPDFFile does to an invoice PDF when the company has a certificate.</summary>
    <Fact>
    Public Sub SignatureAndSecurity_SignWithThePfxAndEncryptWithAes256()
        Dim target As String = Path.GetTempFileName
        Using loaded As New PdfLoadedDocument(SourcePdf(2)), doc As New PdfDocument(loaded.Conformance)
            doc.ImportPageRange(loaded, 0, loaded.Pages.Count - 1)
            Dim sig As New PdfSignature(doc, doc.Pages(0), TestCertificate, "FMA Signature")
            sig.Reason = "I am the author of this document."
            sig.Bounds = New RectangleF(20, 20, 300, 100)
            sig.Appearance.Normal.Graphics.DrawString("Digitally Signed", New PdfStandardFont(PdfFontFamily.Helvetica, 15), PdfBrushes.Black, 0, 17)
            doc.Security.KeySize = PdfEncryptionKeySize.Key256BitRevision6
            doc.Security.Algorithm = PdfEncryptionAlgorithm.AES
            doc.Security.SetPermissions(PdfPermissionsFlags.Print Or PdfPermissionsFlags.CopyContent Or PdfPermissionsFlags.AccessibilityCopyContent)
            ' PWEncryption's XOR gives passwords with control characters.
            doc.Security.OwnerPassword = "own" & Chr(3) & "er" & Chr(127)
            doc.Save(target)
            doc.Close()
        End Using
        Dim pdf As Byte() = IO.File.ReadAllBytes(target)
        IO.File.Delete(target)
        Dim s As String = Text.Encoding.GetEncoding(28591).GetString(pdf)

        ' AES-256 (V5, R6); print, copy and accessibility allowed, changing the document not.
        Assert.Matches("/V 5\b", s)
        Assert.Matches("/R 6\b", s)
        Dim p As Integer = CInt(Text.RegularExpressions.Regex.Match(s, "/P (-?\d+)").Groups(1).Value)
        Assert.Equal(4 Or 16 Or 512, p And (4 Or 8 Or 16 Or 32 Or 256 Or 512 Or 1024))

        Assert.Equal("CN=Test Signer", SignerOf(pdf))
    End Sub

    ''' <summary>What AddZUGFeRDAttachment builds: a PDF/A-3B copy with the Factur-X XML as an associated file, signed when the company has a certificate.</summary>
    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub ZugferdAttachment_EmbedsTheXmlAsFacturXInPdfA3B(signed As Boolean)
        Dim xml As Byte() = Text.Encoding.UTF8.GetBytes("<rsm:CrossIndustryInvoice/>")
        Dim result As New MemoryStream
        Using loaded As New PdfLoadedDocument(SourcePdf(2)), doc As New PdfDocument(PdfConformanceLevel.Pdf_A3B)
            doc.ZugferdVersion = ZugferdVersion.FacturX
            doc.ZugferdConformanceLevel = ZugferdConformanceLevel.EN16931
            doc.ImportPageRange(loaded, 0, loaded.Pages.Count - 1)
            Dim att As New PdfAttachment("factur-x.xml", xml)
            att.Relationship = PdfAttachmentRelationship.Alternative
            att.ModificationDate = Date.Now
            att.Description = "ZUGFeRD-invoice"
            att.MimeType = "application/xml"
            doc.Attachments.Add(att)
            doc.DocumentInformation.Title = ""
            If signed Then
                Dim sig As New PdfSignature(doc, doc.Pages(0), TestCertificate, "FMA Signature")
                sig.Bounds = New RectangleF(20, 20, 300, 100)
            End If
            doc.Save(result)
        End Using

        Using back As New PdfLoadedDocument(New MemoryStream(result.ToArray))
            Assert.Equal(PdfConformanceLevel.Pdf_A3B, back.Conformance)
            Assert.Equal(2, back.Pages.Count)
        End Using
        Using pdf As SP.PdfDocument = SP.IO.PdfReader.Open(New MemoryStream(result.ToArray), SP.IO.PdfDocumentOpenMode.Import)
            Dim catalog As SP.Advanced.PdfCatalog = pdf.Internals.Catalog
            Dim spec As SP.PdfDictionary = DirectCast(DirectCast(catalog.Elements.GetArray("/AF").Elements(0), SP.Advanced.PdfReference).Value, SP.PdfDictionary)
            Assert.Equal("/Alternative", spec.Elements.GetName("/AFRelationship"))
            Assert.Equal("factur-x.xml", spec.Elements.GetString("/UF"))
            Assert.Equal(xml, spec.Elements.GetDictionary("/EF").Elements.GetDictionary("/F").Stream.UnfilteredValue)
            Dim xmp As String = Text.Encoding.UTF8.GetString(catalog.Elements.GetDictionary("/Metadata").Stream.UnfilteredValue)
            Assert.Contains("<pdfaid:part>3</pdfaid:part><pdfaid:conformance>B</pdfaid:conformance>", xmp)
            Assert.Single(Text.RegularExpressions.Regex.Matches(xmp, "<pdfaid:part>"))
            Assert.Contains("<fx:DocumentFileName>factur-x.xml</fx:DocumentFileName>", xmp)
            Assert.Contains("<fx:ConformanceLevel>EN 16931</fx:ConformanceLevel>", xmp)
        End Using
        If signed Then Assert.Equal("CN=Test Signer", SignerOf(result.ToArray))
    End Sub

    ''' <summary>What ZipFileCreate does with a password: an AES-256 zip of the files.</summary>
    <Fact>
    Public Sub ZipArchive_ProtectedWithAes256_OpensOnlyWithThePassword()
        Dim zipPath As String = Path.GetTempFileName
        Dim arch As New Syncfusion.Compression.Zip.ZipArchive
        arch.AddItem("a.txt", New MemoryStream(Text.Encoding.ASCII.GetBytes("first")), True, FileAttributes.Normal)
        arch.AddItem("b.csv", New MemoryStream(Text.Encoding.ASCII.GetBytes("1;2;3")), True, FileAttributes.Archive)
        arch.Protect("pa55", Syncfusion.Compression.Zip.EncryptionAlgorithm.AES256)
        arch.Save(zipPath)
        arch.Close()

        Using z As New ZipFile(zipPath)
            z.Password = "pa55"
            Assert.Equal(2L, z.Count)
            Dim e As ZipEntry = z.GetEntry("b.csv")
            Assert.True(e.IsCrypted)
            Assert.Equal(256, e.AESKeySize)
            Using rd As New StreamReader(z.GetInputStream(e))
                Assert.Equal("1;2;3", rd.ReadToEnd)
            End Using
            z.Password = "wrong"
            Assert.ThrowsAny(Of Exception)(Function() New StreamReader(z.GetInputStream(z.GetEntry("a.txt"))).ReadToEnd())
        End Using
        IO.File.Delete(zipPath)
    End Sub

End Class
