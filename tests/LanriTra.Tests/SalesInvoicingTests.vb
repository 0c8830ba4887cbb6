Imports ICSharpCode.SharpZipLib.Zip
Imports LanriTra
Imports SP = PdfSharp.Pdf

''' <summary>
''' Sales invoicing: the zip and ZUGFeRD members of the interface, the sales-invoice interface
''' (SINVIF) and the invoicing screens (BSINVH), started through the host stand-in as the program
''' does. Needs the database stand-in (stubs/Database/start-db.sh) and its seeded company 001.
''' </summary>
<Collection("gApp")>
Public Class SalesInvoicingTests

    Private Shared Function StartApps(host As FMAClient.frmFMAClient) As FMAClient_Interface
        Dim apps As New FMAClient_Interface
        apps.Initialise(New FMAClient.clsFMACApp(host))
        Return apps
    End Function

    ''' <summary>Job 6: every file of the folder goes into the zip, AES-256 with a password, plain without.</summary>
    <Theory>
    <InlineData("s3cret")>
    <InlineData("")>
    Public Sub ZipFileCreateZipsEveryFileOfTheFolder(password As String)
        Dim folder As String = Path.Combine(Path.GetTempPath, "si_zip_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(folder)
        File.WriteAllText(Path.Combine(folder, "a.txt"), "first")
        File.WriteAllText(Path.Combine(folder, "b.csv"), "1;2;3")
        Dim zipPath As String = folder & ".zip"
        Dim host = StartHost()
        Try
            StartApps(host).ZipFileCreate(folder, zipPath, password)

            Using z As New ZipFile(zipPath)
                z.Password = password
                Assert.Equal(2L, z.Count)
                Dim e As ZipEntry = z.GetEntry("b.csv")
                Assert.Equal(password.Length > 0, e.IsCrypted)
                If password.Length > 0 Then Assert.Equal(256, e.AESKeySize)
                Using rd As New StreamReader(z.GetInputStream(e))
                    Assert.Equal("1;2;3", rd.ReadToEnd)
                End Using
            End Using
        Finally
            CloseHost(host)
            Directory.Delete(folder, True)
            File.Delete(zipPath)
        End Try
    End Sub

    Private Shared Sub DeleteIOPOrder()
        For Each table As String In {"ORDERS", "ORDER_SUB", "ORDER_SUB_LINES", "ORDER_SUB_VAT", "PRODUCTS"}
            modDatabase.ExecuteSQL("DELETE FROM IOP." & table & " WHERE COMPANY = '001'")
        Next
        modDatabase.ExecuteSQL("DELETE FROM EUROBS.ESPG01 WHERE G01_DBKEY IN ('001000000000', '001123456700')")
    End Sub

    ''' <summary>Job 9: an IOP order invoice PDF becomes PDF/A-3B with its Factur-X XML attached.</summary>
    <Fact>
    Public Sub AddZUGFeRDAttachmentIOPAttachesTheOrdersFacturXXml()
        Dim pdfPath As String = Path.GetTempFileName
        Using doc As New SP.PdfDocument
            doc.AddPage()
            doc.Save(pdfPath)
        End Using
        Dim host = StartHost()
        Try
            Dim apps = StartApps(host)
            DeleteIOPOrder()
            modDatabase.ExecuteSQL("INSERT INTO EUROBS.ESPG01 (G01_DBKEY, ACCOUNT_NAME, NAME_ADDRESS, POSTCODE, COUNTRY, STATUS, CURRENCY_CODE) VALUES ('001000000000', 'Stand-in Company Ltd', 'Stand-in Company Ltd', 'AB1 2CD', 'GB', ' ', '00')")
            modDatabase.ExecuteSQL("INSERT INTO EUROBS.ESPG01 (G01_DBKEY, ACCOUNT_NAME, NAME_ADDRESS, POSTCODE, COUNTRY, STATUS, CURRENCY_CODE) VALUES ('001123456700', 'Kunde GmbH', 'Kunde GmbH', '10115', 'DE', ' ', '00')")
            modDatabase.ExecuteSQL("INSERT INTO IOP.ORDERS (COMPANY, ORDER_NUMBER, ACCOUNT, COUNTRY_CODE, INVOICE_ADDRESS, LANGUAGE_ID, ORDERED_BY, PO_REF, VAT_REG_NO) VALUES ('001', '00004711', '1234567', 'DE', 'Kunde GmbH' || CHR(13) || CHR(10) || 'Hauptstr. 1' || CHR(13) || CHR(10) || '10115 Berlin', 0, 'U1', 'PO-1', 'DE123456789')")
            modDatabase.ExecuteSQL("INSERT INTO IOP.ORDER_SUB (COMPANY, ORDER_NUMBER, ORDER_SUB_ID, INVOICE_NUMBER, INVOICE_DATE, DUE_DATE, INVOICE_TYPE, CURRENCY, INVOICE_NET, INVOICE_TOTAL, VAT, FREIGHT_COST, ORDER_SUB_STATUS, DELIVERY_ADDRESS) SELECT '001', '00004711', 2, 'IOP-4711', DATE '2020-08-17', DATE '2020-09-16', '1', 'EUR', 100, 120, 20, 0, 1, INVOICE_ADDRESS FROM IOP.ORDERS WHERE ORDER_NUMBER = '00004711'")
            modDatabase.ExecuteSQL("INSERT INTO IOP.ORDER_SUB_LINES (COMPANY, ORDER_NUMBER, ORDER_SUB_ID, PRODUCT_CODE, QUANTITY, UNIT_PRICE, LINE_VALUE, DISCOUNT, VAT_RATE) VALUES ('001', '00004711', 2, 'P1', 2, 50, 100, 0, 20)")
            modDatabase.ExecuteSQL("INSERT INTO IOP.ORDER_SUB_VAT (COMPANY, ORDER_NUMBER, ORDER_SUB_ID, VAT_RATE, NET_AMOUNT, VAT_AMOUNT) VALUES ('001', '00004711', 2, 20, 100, 20)")
            modDatabase.ExecuteSQL("INSERT INTO IOP.PRODUCTS (COMPANY, PRODUCT_CODE, PRODUCT_NAME, PRODUCT_DESC, ISSUE_UNIT_ID) VALUES ('001', 'P1', 'Widget', 'Blue widget', 1)")

            Assert.True(apps.AddZUGFeRDAttachment_IOP("0010000471102", pdfPath))

            Using pdf As SP.PdfDocument = SP.IO.PdfReader.Open(pdfPath, SP.IO.PdfDocumentOpenMode.Import)
                Dim catalog As SP.Advanced.PdfCatalog = pdf.Internals.Catalog
                Dim spec As SP.PdfDictionary = DirectCast(DirectCast(catalog.Elements.GetArray("/AF").Elements(0), SP.Advanced.PdfReference).Value, SP.PdfDictionary)
                Assert.Equal("factur-x.xml", spec.Elements.GetString("/UF"))
                Dim xml As String = Text.Encoding.UTF8.GetString(spec.Elements.GetDictionary("/EF").Elements.GetDictionary("/F").Stream.UnfilteredValue)
                Assert.Contains(">IOP-4711<", xml)
                Assert.Contains("Widget", xml)
                Dim xmp As String = Text.Encoding.UTF8.GetString(catalog.Elements.GetDictionary("/Metadata").Stream.UnfilteredValue)
                Assert.Contains("<pdfaid:part>3</pdfaid:part><pdfaid:conformance>B</pdfaid:conformance>", xmp)
            End Using
        Finally
            DeleteIOPOrder()
            CloseHost(host)
            File.Delete(pdfPath)
        End Try
    End Sub

End Class
