' Stand-in for Syncfusion.Pdf.Security (encryption, permissions, digital signature from a .pfx) and the
' parts of Syncfusion.Pdf.Graphics / Interactive that draw a signature's appearance; only the members
' the project calls. The work is handed on to PDFsharp (AES-256 encryption, PdfSharpDefaultSigner).
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf.Signatures
Imports Syncfusion.Pdf.Graphics
Imports Syncfusion.Pdf.Interactive
Imports SP = PdfSharp.Pdf

Namespace Global.Syncfusion.Pdf.Security

    Public Enum PdfEncryptionKeySize
        Key256BitRevision6
    End Enum

    Public Enum PdfEncryptionAlgorithm
        AES
    End Enum

    <Flags>
    Public Enum PdfPermissionsFlags
        [Default] = 0
        Print = 4
        EditContent = 8
        CopyContent = 16
        EditAnnotations = 32
        FillFields = 256
        AccessibilityCopyContent = 512
        AssembleDocument = 1024
        FullQualityPrint = 2048
    End Enum

    ''' <summary>The document's encryption settings, applied when it is saved. An owner password turns encryption on.</summary>
    Public Class PdfSecurity
        Private mPermissions As PdfPermissionsFlags = PdfPermissionsFlags.Default

        Public Property KeySize As PdfEncryptionKeySize
        Public Property Algorithm As PdfEncryptionAlgorithm
        Public Property OwnerPassword As String = ""

        Public Sub SetPermissions(flags As PdfPermissionsFlags)
            mPermissions = mPermissions Or flags
        End Sub

        Friend Sub ApplyTo(doc As SP.PdfDocument)
            If String.IsNullOrEmpty(OwnerPassword) Then Exit Sub
            ' AES with a 256-bit key (security handler revision 6) is the only combination the project asks for.
            doc.SecurityHandler.SetEncryptionToV5(True)
            Dim s As SP.Security.PdfSecuritySettings = doc.SecuritySettings
            ' AES-256 passwords go through SASLprep, which refuses control characters; these stand as
            ' their Unicode control pictures (U+2400...), so any password the code makes can be used.
            s.OwnerPassword = New String(OwnerPassword.Select(Function(ch) If(AscW(ch) < 32, ChrW(&H2400 + AscW(ch)), If(AscW(ch) = 127, ChrW(&H2421), ch))).ToArray)
            s.PermitPrint = (mPermissions And PdfPermissionsFlags.Print) <> 0
            s.PermitModifyDocument = (mPermissions And PdfPermissionsFlags.EditContent) <> 0
            s.PermitExtractContent = (mPermissions And PdfPermissionsFlags.CopyContent) <> 0
            s.PermitAnnotations = (mPermissions And PdfPermissionsFlags.EditAnnotations) <> 0
            s.PermitFormsFill = (mPermissions And PdfPermissionsFlags.FillFields) <> 0
            s.PermitAssembleDocument = (mPermissions And PdfPermissionsFlags.AssembleDocument) <> 0
            s.PermitFullQualityPrint = (mPermissions And PdfPermissionsFlags.FullQualityPrint) <> 0
        End Sub
    End Class

    ''' <summary>A signing certificate with its private key, from a PKCS#12 (.pfx) file.</summary>
    Public Class PdfCertificate
        Friend ReadOnly Certificate As Global.System.Security.Cryptography.X509Certificates.X509Certificate2
        Public Sub New(pfxPath As String, password As String)
            Certificate = New Global.System.Security.Cryptography.X509Certificates.X509Certificate2(pfxPath, password, Global.System.Security.Cryptography.X509Certificates.X509KeyStorageFlags.Exportable)
        End Sub
    End Class

    ''' <summary>A visible digital signature on one page; the document is signed when it is saved.</summary>
    Public Class PdfSignature
        Private ReadOnly mCertificate As PdfCertificate
        Private ReadOnly mPage As PdfPage
        Private ReadOnly mName As String

        Public Sub New(document As PdfDocument, page As PdfPage, certificate As PdfCertificate, signatureName As String)
            mCertificate = certificate
            mPage = page
            mName = signatureName
            Appearance = New PdfAppearance
            document.Signature = Me
        End Sub

        Public Property Reason As String
        Public Property Bounds As RectangleF
        Public ReadOnly Property Appearance As PdfAppearance

        Friend Sub ApplyTo(doc As SP.PdfDocument)
            Dim options As New DigitalSignatureOptions With {
                .Reason = Reason,
                .ContactInfo = mName,
                .PageIndex = mPage.Index,
                .Rectangle = New XRect(Bounds.X, Bounds.Y, Bounds.Width, Bounds.Height),
                .AppearanceHandler = Appearance.Normal.Graphics
            }
            DigitalSignatureHandler.ForDocument(doc, New PdfSharpDefaultSigner(mCertificate.Certificate, PdfMessageDigestType.SHA256, Nothing), options)
        End Sub
    End Class

End Namespace

Namespace Global.Syncfusion.Pdf.Interactive

    Public Class PdfAppearance
        Public ReadOnly Property Normal As New PdfTemplate
    End Class

End Namespace

Namespace Global.Syncfusion.Pdf.Graphics

    Public Enum PdfFontFamily
        Helvetica
    End Enum

    Public Class PdfStandardFont
        Friend ReadOnly Family As PdfFontFamily
        Friend ReadOnly Size As Single
        Public Sub New(fontFamily As PdfFontFamily, size As Single)
            Family = fontFamily
            Me.Size = size
        End Sub
    End Class

    Public Class PdfBrush
        Friend ReadOnly Color As Color
        Friend Sub New(c As Color)
            Color = c
        End Sub
    End Class

    Public NotInheritable Class PdfBrushes
        Public Shared ReadOnly Property Black As New PdfBrush(Color.Black)
    End Class

    Public Class PdfTemplate
        Public ReadOnly Property Graphics As New PdfGraphics
    End Class

    ''' <summary>Records what is drawn and draws it again in the signature's box when the document is saved.</summary>
    Public Class PdfGraphics
        Implements SP.Annotations.IAnnotationAppearanceHandler

        Private ReadOnly mTexts As New List(Of Tuple(Of String, PdfStandardFont, PdfBrush, PointF))

        Public Sub DrawString(s As String, font As PdfStandardFont, brush As PdfBrush, x As Single, y As Single)
            mTexts.Add(Tuple.Create(s, font, brush, New PointF(x, y)))
        End Sub

        Private Sub DrawAppearance(gfx As XGraphics, rect As XRect) Implements SP.Annotations.IAnnotationAppearanceHandler.DrawAppearance
            For Each t In mTexts
                Dim f As New XFont(t.Item2.Family.ToString, t.Item2.Size)
                gfx.DrawString(t.Item1, f, New XSolidBrush(XColor.FromArgb(t.Item3.Color.ToArgb)),
                               New XRect(t.Item4.X, t.Item4.Y, rect.Width, t.Item2.Size * 1.2), XStringFormats.TopLeft)
            Next
        End Sub
    End Class

End Namespace
