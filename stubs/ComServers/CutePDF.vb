' Stand-in for the CutePDF document tool (ProgIds "CutePDF.Document", "CutePDF.Signature",
' "CutePDF.Encryption"), which cannot be had here. Only the members the code calls (LanriTra
' modDigitalSignatures). The PDF is opened, encrypted and saved with PDFsharp; the digital signature is
' not computed: the signer's certificate is opened with its password, and the saved PDF carries a marker
' in its document information (SignedBy, SignReason) in place of the signature. The licence key given to
' Initialize is kept and not checked.
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography.X509Certificates
Imports PdfSharp.Pdf
Imports PdfSharp.Pdf.IO

Namespace CutePDF

	<ProgId("CutePDF.Document")>
	Public Class Document
		Private mstrLicenceKey As String
		Private mobjDoc As PdfDocument
		Private mobjSignature As Signature
		Private mobjEncryption As Encryption

		Public Sub Initialize(ByVal LicenceKey As String)
			mstrLicenceKey = LicenceKey
		End Sub

		''' <summary>True when the file is a PDF that could be read.</summary>
		Public Function openFile(ByVal FileName As String) As Boolean
			Try
				mobjDoc = PdfReader.Open(FileName, PdfDocumentOpenMode.Modify)
				Return True
			Catch ex As Exception
				mobjDoc = Nothing
				Return False
			End Try
		End Function

		Public Sub addDigitalSignature(ByVal Sig As Object)
			mobjSignature = CType(Sig, Signature)
		End Sub

		Public Sub addSecurity(ByVal Security As Object)
			mobjEncryption = CType(Security, Encryption)
		End Sub

		Public Sub saveFile(ByVal FileName As String)
			If mobjDoc Is Nothing Then Throw New COMException("No PDF file is open.")
			If mobjSignature IsNot Nothing Then
				Dim objCert As New X509Certificate2(mobjSignature.DigitalIDFile, mobjSignature.Password)
				mobjDoc.Info.Elements.SetString("/SignedBy", objCert.Subject)
				mobjDoc.Info.Elements.SetString("/SignReason", mobjSignature.Reason & "")
			End If
			If mobjEncryption IsNot Nothing Then
				With mobjDoc.SecuritySettings
					' Restrictions need an owner password; none is given, so one is made that nobody knows.
					.OwnerPassword = Guid.NewGuid.ToString("N")
					.PermitPrint = Not mobjEncryption.noPrinting
					.PermitFullQualityPrint = Not mobjEncryption.noPrinting
					.PermitModifyDocument = Not mobjEncryption.noModifyContents
					.PermitAnnotations = Not mobjEncryption.noModifyAnnotations
					.PermitExtractContent = Not mobjEncryption.noCopy
					.PermitFormsFill = Not mobjEncryption.noFillin
					.PermitAssembleDocument = Not mobjEncryption.noDocumentAssembly
				End With
				' Level 1 is 128-bit encryption, level 0 40-bit.
				If mobjEncryption.Level >= 1 Then
					mobjDoc.SecurityHandler.SetEncryptionToV2With128Bits()
				Else
					mobjDoc.SecurityHandler.SetEncryptionToV1()
				End If
			End If
			mobjDoc.Save(FileName)
			mobjDoc.Dispose()
			mobjDoc = Nothing
		End Sub
	End Class

	<ProgId("CutePDF.Signature")>
	Public Class Signature
		Public Property DigitalIDFile As String
		Public Property Password As String
		Public Property Reason As String
	End Class

	<ProgId("CutePDF.Encryption")>
	Public Class Encryption
		Public Property Level As Integer
		Public Property noPrinting As Boolean
		Public Property noModifyContents As Boolean
		Public Property noModifyAnnotations As Boolean
		Public Property noCopy As Boolean
		Public Property noFillin As Boolean
		Public Property noContentAccessibility As Boolean
		Public Property noDocumentAssembly As Boolean
	End Class

End Namespace
