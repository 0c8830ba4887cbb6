' Stand-in for Syncfusion.Pdf (documents, loaded documents, pages, attachments, ZUGFeRD/PDF-A settings),
' only the members the project calls. The work is handed on to PDFsharp; what PDFsharp does not do
' (PDF/A-3 and Factur-X XMP metadata, associated files with a relationship) is written small here.
Imports PdfSharp.Pdf.Advanced
Imports PdfSharp.Pdf.IO
Imports Syncfusion.Pdf.Interactive
Imports Syncfusion.Pdf.Parsing
Imports Syncfusion.Pdf.Security
Imports SP = PdfSharp.Pdf

Namespace Global.Syncfusion.Pdf

    ''' <summary>
    ''' Only None and Pdf_A3B exist in this stub, whereas Syncfusion's PdfConformanceLevel also
    ''' offers other PDF/A levels such as Pdf_A1B and Pdf_A2B.
    ''' </summary>
    Public Enum PdfConformanceLevel
        None
        Pdf_A3B
    End Enum

    Public Enum ZugferdVersion
        None
        FacturX
    End Enum

    Public Enum ZugferdConformanceLevel
        None
        EN16931
    End Enum

    ''' <summary>A new document: pages imported from loaded documents, saved through PDFsharp.</summary>
    Public Class PdfDocument
        Implements IDisposable

        Friend ReadOnly Inner As New SP.PdfDocument
        Private ReadOnly mConformance As PdfConformanceLevel
        Private mSaved As Byte()

        Public Sub New()
            Me.New(PdfConformanceLevel.None)
        End Sub

        Public Sub New(conformance As PdfConformanceLevel)
            mConformance = conformance
            Pages = New PdfDocumentPageCollection(Me)
            Attachments = New PdfAttachmentCollection
            DocumentInformation = New PdfDocumentInformation
            Security = New PdfSecurity
            If conformance = PdfConformanceLevel.Pdf_A3B Then Inner.Version = 17
        End Sub

        Public ReadOnly Property Pages As PdfDocumentPageCollection
        Public ReadOnly Property Attachments As PdfAttachmentCollection
        Public ReadOnly Property DocumentInformation As PdfDocumentInformation
        Public ReadOnly Property Security As PdfSecurity
        Public Property ZugferdVersion As ZugferdVersion
        Public Property ZugferdConformanceLevel As ZugferdConformanceLevel
        Friend Property Signature As PdfSignature

        ''' <summary>Appends pages startIndex to endIndex (zero-based, inclusive) of a loaded document.</summary>
        Public Sub ImportPageRange(ldDoc As PdfLoadedDocument, startIndex As Integer, endIndex As Integer)
            For i As Integer = startIndex To endIndex
                Inner.AddPage(ldDoc.Inner.Pages(i))
            Next
        End Sub

        Public Sub Save(fileName As String)
            IO.File.WriteAllBytes(fileName, Build())
        End Sub

        Public Sub Save(stream As IO.Stream)
            Dim b As Byte() = Build()
            stream.Write(b, 0, b.Length)
        End Sub

        Public Sub Close()
            Inner.Dispose()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

        ''' <summary>The file, built once on the first save, so saving to a file and a stream gives the same bytes.</summary>
        Private Function Build() As Byte()
            If mSaved IsNot Nothing Then Return mSaved
            StandInFontResolver.Install()
            If DocumentInformation.Title IsNot Nothing Then Inner.Info.Title = DocumentInformation.Title
            For Each a As PdfAttachment In Attachments
                AddAssociatedFile(a)
            Next
            ' PDFsharp writes its own XMP packet on saving; the PDF/A-3B descriptions go into it as it is written.
            Dim pdfA As Boolean = mConformance = PdfConformanceLevel.Pdf_A3B AndAlso String.IsNullOrEmpty(Security.OwnerPassword)
            ' PDFsharp's PDF/A mode (output intent, tagging) does not go together with its signature appearance.
            If pdfA AndAlso Signature Is Nothing Then Inner.SetPdfA()
            Security.ApplyTo(Inner)
            If Signature IsNot Nothing Then Signature.ApplyTo(Inner)
            Using ms As IO.MemoryStream = If(pdfA, New XmpWritingStream(XmpMetadata), New IO.MemoryStream)
                Inner.Save(ms, False)
                mSaved = ms.ToArray
            End Using
            Return mSaved
        End Function

        ''' <summary>
        ''' The stream PDFsharp saves a PDF/A document to: once the XMP packet is written, its PDF/A id
        ''' description is replaced by the given descriptions. PDFsharp takes the offsets of what follows
        ''' (cross-reference table, a signature's byte range) from Position, so they stay right.
        ''' </summary>
        Private Class XmpWritingStream
            Inherits IO.MemoryStream
            Private Shared ReadOnly Latin1 As Text.Encoding = Text.Encoding.GetEncoding(28591)
            Private ReadOnly mDescriptions As String
            Private mDone As Boolean
            Private mScanFrom As Integer

            Friend Sub New(descriptions As String)
                mDescriptions = descriptions
            End Sub

            Public Overrides Sub Write(buffer() As Byte, offset As Integer, count As Integer)
                MyBase.Write(buffer, offset, count)
                If mDone OrElse Position <> Length Then Exit Sub
                Dim from As Integer = Math.Max(0, mScanFrom - 100)
                Dim s As String = Latin1.GetString(GetBuffer(), from, CInt(Length) - from)
                Dim m As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(s, "/Type\s*/Metadata\s*/Subtype\s*/XML\s*/Length (\d+)\s*>>\s*stream\r?\n")
                If Not m.Success Then
                    mScanFrom = CInt(Length)
                    Exit Sub
                End If
                Dim start As Integer = from + m.Index + m.Length
                Dim oldLen As Integer = CInt(m.Groups(1).Value)
                If Length < start + oldLen Then Exit Sub
                mDone = True
                Dim packet As String = Text.Encoding.UTF8.GetString(GetBuffer(), start, oldLen)
                packet = Text.RegularExpressions.Regex.Replace(packet, "<rdf:Description[^>]*pdfaid.*?</rdf:Description>\s*", "", Text.RegularExpressions.RegexOptions.Singleline)
                Dim body As Byte() = Text.Encoding.UTF8.GetBytes(packet.Replace("</rdf:RDF>", mDescriptions & "</rdf:RDF>"))
                ' The /Length value keeps its place and width, so nothing written before it moves.
                If body.Length.ToString.Length <> m.Groups(1).Length Then Exit Sub
                ' When the new /Length needs a different number of digits than the old one, the
                ' packet is left as PDFsharp wrote it, so the file carries neither the PDF/A-3B
                ' nor the Factur-X descriptions; Syncfusion writes that metadata into a PDF/A-3B
                ' document in every case.
                Dim rest As Byte() = GetBuffer().Skip(start + oldLen).Take(CInt(Length) - start - oldLen).ToArray
                Array.Copy(Latin1.GetBytes(body.Length.ToString), 0, GetBuffer(), from + m.Groups(1).Index, m.Groups(1).Length)
                SetLength(start)
                MyBase.Write(body, 0, body.Length)
                MyBase.Write(rest, 0, rest.Length)
            End Sub
        End Class

        ''' <summary>An embedded file with its file specification, listed in the name tree and, as PDF/A-3 wants, in the catalog's /AF.</summary>
        Private Sub AddAssociatedFile(a As PdfAttachment)
            Dim modDate As Date = If(a.ModificationDate = Date.MinValue, Date.Now, a.ModificationDate)
            Dim ef As New SP.PdfDictionary(Inner)
            ef.Elements.SetName("/Type", "/EmbeddedFile")
            If Not String.IsNullOrEmpty(a.MimeType) Then ef.Elements.SetName("/Subtype", "/" & a.MimeType)
            Dim params As New SP.PdfDictionary(Inner)
            params.Elements.SetInteger("/Size", a.Data.Length)
            params.Elements.SetDateTime("/ModDate", modDate)
            ef.Elements("/Params") = params
            ef.CreateStream(a.Data)
            Inner.Internals.AddObject(ef)

            Dim spec As New SP.PdfDictionary(Inner)
            spec.Elements.SetName("/Type", "/Filespec")
            spec.Elements.SetString("/F", a.FileName)
            spec.Elements.SetString("/UF", a.FileName)
            If Not String.IsNullOrEmpty(a.Description) Then spec.Elements.SetString("/Desc", a.Description)
            spec.Elements.SetName("/AFRelationship", "/" & a.Relationship.ToString)
            Dim efRef As New SP.PdfDictionary(Inner)
            efRef.Elements.SetReference("/F", ef)
            efRef.Elements.SetReference("/UF", ef)
            spec.Elements("/EF") = efRef
            Inner.Internals.AddObject(spec)

            Dim catalog As PdfCatalog = Inner.Internals.Catalog
            Dim names As SP.PdfDictionary = catalog.Elements.GetDictionary("/Names")
            If names Is Nothing Then
                names = New SP.PdfDictionary(Inner)
                catalog.Elements("/Names") = names
            End If
            Dim files As SP.PdfDictionary = names.Elements.GetDictionary("/EmbeddedFiles")
            If files Is Nothing Then
                files = New SP.PdfDictionary(Inner)
                files.Elements("/Names") = New SP.PdfArray(Inner)
                names.Elements("/EmbeddedFiles") = files
            End If
            Dim list As SP.PdfArray = files.Elements.GetArray("/Names")
            list.Elements.Add(New SP.PdfString(a.FileName))
            list.Elements.Add(spec.Reference)
            Dim af As SP.PdfArray = catalog.Elements.GetArray("/AF")
            If af Is Nothing Then
                af = New SP.PdfArray(Inner)
                catalog.Elements("/AF") = af
            End If
            af.Elements.Add(spec.Reference)
        End Sub

        ''' <summary>XMP descriptions declaring PDF/A-3B and, when a ZUGFeRD version is set, the Factur-X schema.</summary>
        Private Function XmpMetadata() As String
            Dim sb As New Text.StringBuilder
            sb.Append("<rdf:Description rdf:about="""" xmlns:pdfaid=""http://www.aiim.org/pdfa/ns/id/""><pdfaid:part>3</pdfaid:part><pdfaid:conformance>B</pdfaid:conformance></rdf:Description>").Append(vbLf)
            If ZugferdVersion = ZugferdVersion.FacturX Then
                Dim xmlName As String = "factur-x.xml"
                For Each a As PdfAttachment In Attachments
                    If a.Relationship = PdfAttachmentRelationship.Alternative Then xmlName = a.FileName : Exit For
                Next
                Dim level As String = If(ZugferdConformanceLevel = ZugferdConformanceLevel.EN16931, "EN 16931", "BASIC")
                sb.Append("<rdf:Description rdf:about="""" xmlns:fx=""urn:factur-x:pdfa:CrossIndustryDocument:invoice:1p0#""><fx:DocumentType>INVOICE</fx:DocumentType><fx:DocumentFileName>")
                sb.Append(Global.System.Security.SecurityElement.Escape(xmlName)).Append("</fx:DocumentFileName><fx:Version>1.0</fx:Version><fx:ConformanceLevel>").Append(level).Append("</fx:ConformanceLevel></rdf:Description>").Append(vbLf)
                sb.Append("<rdf:Description rdf:about="""" xmlns:pdfaExtension=""http://www.aiim.org/pdfa/ns/extension/"" xmlns:pdfaSchema=""http://www.aiim.org/pdfa/ns/schema#"" xmlns:pdfaProperty=""http://www.aiim.org/pdfa/ns/property#"">")
                sb.Append("<pdfaExtension:schemas><rdf:Bag><rdf:li rdf:parseType=""Resource""><pdfaSchema:schema>Factur-X PDFA Extension Schema</pdfaSchema:schema>")
                sb.Append("<pdfaSchema:namespaceURI>urn:factur-x:pdfa:CrossIndustryDocument:invoice:1p0#</pdfaSchema:namespaceURI><pdfaSchema:prefix>fx</pdfaSchema:prefix><pdfaSchema:property><rdf:Seq>")
                For Each p As String() In {New String() {"DocumentFileName", "name of the embedded XML invoice file"}, New String() {"DocumentType", "INVOICE"},
                                           New String() {"Version", "version of the Factur-X XML schema"}, New String() {"ConformanceLevel", "conformance level of the embedded XML invoice"}}
                    sb.Append("<rdf:li rdf:parseType=""Resource""><pdfaProperty:name>").Append(p(0)).Append("</pdfaProperty:name><pdfaProperty:valueType>Text</pdfaProperty:valueType><pdfaProperty:category>external</pdfaProperty:category><pdfaProperty:description>").Append(p(1)).Append("</pdfaProperty:description></rdf:li>")
                Next
                sb.Append("</rdf:Seq></pdfaSchema:property></rdf:li></rdf:Bag></pdfaExtension:schemas></rdf:Description>").Append(vbLf)
            End If
            Return sb.ToString
        End Function
    End Class

    Public Class PdfDocumentPageCollection
        Private ReadOnly mDoc As PdfDocument
        Friend Sub New(doc As PdfDocument)
            mDoc = doc
        End Sub
        Default Public ReadOnly Property Item(index As Integer) As PdfPage
            Get
                Return New PdfPage(mDoc.Inner.Pages(index), index)
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return mDoc.Inner.PageCount
            End Get
        End Property
    End Class

    Public Class PdfPage
        Friend ReadOnly Inner As SP.PdfPage
        Friend ReadOnly Index As Integer
        Friend Sub New(page As SP.PdfPage, pageIndex As Integer)
            Inner = page
            Index = pageIndex
        End Sub
    End Class

    Public Class PdfLoadedPageCollection
        Private ReadOnly mDoc As PdfLoadedDocument
        Friend Sub New(doc As PdfLoadedDocument)
            mDoc = doc
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return mDoc.Inner.PageCount
            End Get
        End Property
    End Class

    Public Class PdfDocumentInformation
        Public Property Title As String
    End Class

End Namespace

Namespace Global.Syncfusion.Pdf.Parsing

    ''' <summary>An existing PDF opened for its pages to be imported.</summary>
    Public Class PdfLoadedDocument
        Implements IDisposable

        Friend ReadOnly Inner As SP.PdfDocument

        Public Sub New(file As String)
            Inner = PdfReader.Open(file, PdfDocumentOpenMode.Import)
            Pages = New PdfLoadedPageCollection(Me)
        End Sub

        Public Sub New(file As IO.Stream)
            If file.CanSeek Then file.Position = 0
            Inner = PdfReader.Open(file, PdfDocumentOpenMode.Import)
            Pages = New PdfLoadedPageCollection(Me)
        End Sub

        Public ReadOnly Property Pages As PdfLoadedPageCollection

        ''' <summary>Pdf_A3B when the document's XMP metadata declares PDF/A-3B, else None.</summary>
        Public ReadOnly Property Conformance As PdfConformanceLevel
            Get
                ' Only a PDF/A-3B declaration is recognised here: a document that declares any
                ' other PDF/A part or level gives None in this stub, while Syncfusion reports the
                ' level it finds.
                Dim meta As SP.PdfDictionary = Inner.Internals.Catalog.Elements.GetDictionary("/Metadata")
                If meta Is Nothing OrElse meta.Stream Is Nothing Then Return PdfConformanceLevel.None
                Dim xmp As String = Text.Encoding.UTF8.GetString(meta.Stream.UnfilteredValue)
                If Text.RegularExpressions.Regex.IsMatch(xmp, "pdfaid:part(>|="")3") AndAlso
                   Text.RegularExpressions.Regex.IsMatch(xmp, "pdfaid:conformance(>|="")B", Text.RegularExpressions.RegexOptions.IgnoreCase) Then
                    Return PdfConformanceLevel.Pdf_A3B
                End If
                Return PdfConformanceLevel.None
            End Get
        End Property

        Public Sub Close()
            Inner.Dispose()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub
    End Class

End Namespace

Namespace Global.Syncfusion.Pdf.Interactive

    Public Enum PdfAttachmentRelationship
        Unspecified
        Alternative
    End Enum

    ''' <summary>A file to embed in the document (kept until the document is saved).</summary>
    Public Class PdfAttachment
        Friend ReadOnly FileName As String
        Friend ReadOnly Data As Byte()
        Public Sub New(fileName As String, data As Byte())
            Me.FileName = fileName
            Me.Data = data
        End Sub
        Public Property Relationship As PdfAttachmentRelationship = PdfAttachmentRelationship.Unspecified
        Public Property MimeType As String
        Public Property Description As String
        Public Property ModificationDate As Date
    End Class

    Public Class PdfAttachmentCollection
        Inherits ObjectModel.Collection(Of PdfAttachment)
    End Class

End Namespace
