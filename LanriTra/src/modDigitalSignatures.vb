Imports System.IO
Imports Syncfusion.Pdf
Imports Syncfusion.Pdf.Security
Imports Syncfusion.Pdf.Graphics


Module modDigitalSignatures
    Private mstrSignatureFile As String
    Private mstrSignaturePassword As String
    Private mstrPDFFile As String


    Public Sub RemoveSignatureFile()
        If mstrSignatureFile.Trim.Length > 0 Then
            Kill(mstrSignatureFile)
            mstrSignatureFile = ""
        End If
    End Sub


    Public Sub CreateSignedPDFFile(ByRef doc As PdfDocument, ByVal CompanyNo As String,
                                   ByRef SaveFilePath As String, ByVal ApplySecurity As Boolean)
        'First add a Digital Signature to this Doc 
        GetSignatureInfo(CompanyNo)
        Try
        If Len(Trim(mstrSignatureFile)) Then
            Dim cert1 As PdfCertificate = New PdfCertificate(mstrSignatureFile, mstrSignaturePassword)
            Dim sig1 As PdfSignature = New PdfSignature(doc, doc.Pages(0), cert1, "FMA Signature")
            With sig1
                .Reason = LGS("msgSignReason", "I am the author of this document.", modLanguage.TextSuffixes.tsNone, "", "", False, False, Nothing)
            End With
            sig1.Bounds = New RectangleF(20, 20, 300, 100)
            'Add the text for Appearance of the digital signature 
            Dim font1 As PdfStandardFont = New PdfStandardFont(PdfFontFamily.Helvetica, 15)
            sig1.Appearance.Normal.Graphics.DrawString("Digitally Signed by Syncfusion", font1, PdfBrushes.Black, 0, 17)
            sig1.Appearance.Normal.Graphics.DrawString("Reason: Testing signature", font1, PdfBrushes.Black, 0, 39)
            sig1.Appearance.Normal.Graphics.DrawString("Location: USA", font1, PdfBrushes.Black, 0, 60)
        End If
        If ApplySecurity Then
            'Encryption options 
            Dim security As PdfSecurity = doc.Security
            security.KeySize = PdfEncryptionKeySize.Key256BitRevision6
            security.Algorithm = PdfEncryptionAlgorithm.AES
            security.SetPermissions(PdfPermissionsFlags.Print Or PdfPermissionsFlags.CopyContent Or PdfPermissionsFlags.AccessibilityCopyContent)
            security.OwnerPassword = PWEncryption(Format(Now, "yyyyMMddhhmmss"))
        End If
        If SaveFilePath.Length > 0 Then
            doc.Save(SaveFilePath)
            doc.Close()
        End If
        Finally
        RemoveSignatureFile()
        End Try
    End Sub


    Public Function ApplySignaturetoPDFFile(ByVal PDFFile As String, ByVal CompanyNo As String) As Boolean
        If Len(Trim(Dir(PDFFile, vbNormal))) = 0 Then
            Err.Raise(vbObjectError, , "Unable to locate PDF file to be signed")
            Exit Function
        End If

        GetSignatureInfo(CompanyNo)

        Dim blnDoSignature As Boolean
        Dim objDocument As Object
        Dim objSignature As Object
        Dim objSecurity As Object

        If Len(Trim(mstrSignatureFile)) Then
            blnDoSignature = True
        End If

        'Create Objects 
        Try
        objDocument = CreateObject("CutePDF.Document")
        Call objDocument.Initialize("CUTEPDF-LICENSE-KEY")
        objSignature = CreateObject("CutePDF.Signature")
        objSecurity = CreateObject("CutePDF.Encryption")

        If objDocument.openFile(PDFFile) Then
            If blnDoSignature Then
                objSignature.DigitalIDFile = mstrSignatureFile
                objSignature.Password = mstrSignaturePassword
                objSignature.Reason = LGS("msgSignReason", "I am the author of this document.", modLanguage.TextSuffixes.tsNone, "", "", False, False, Nothing)
                objDocument.addDigitalSignature(objSignature)
            End If
            'Encrypt the Document require password for opening 
            'Level 1 required 128 bit encryption on later versions of Acrobat only 
            'Set noPrinting = 0 to disable, 1 to enable and 2 to restrict printing 
            'Set noModifyContents = 0 to enable 1  to disable modifying the PDF 
            'Set noModifyAnnotations = 0 to enable 1  to restrict modifying the PDF 
            'Set noCopy = 0 to enable copying and 1 to disable copy and paste 
            'Set noFillin = 0 to enable filling and 1 to disable filling 
            'Set noContentAccessibility = 0 to enable and 1 to disable screen readers 
            'Set noDocumentAssembly = 0 to allow assembly and 1 to restrict assembly 
            objSecurity.Level = 1
            objSecurity.noPrinting = False
            objSecurity.noModifyContents = True
            objSecurity.noModifyAnnotations = True
            objSecurity.noCopy = False
            objSecurity.noFillin = True
            objSecurity.noContentAccessibility = False
            objSecurity.noDocumentAssembly = True
            objDocument.addSecurity(objSecurity)
            'Save and Close the source for the Document 
            objDocument.saveFile(PDFFile)
            If blnDoSignature Then
                'Clean up the file created 
                RemoveSignatureFile()
            End If
        Else
            Return False
        End If
        Finally
            RemoveSignatureFile()
        End Try
        Return True

    End Function


    Private Sub GetSignatureInfo(ByVal CompanyNo As String)
        'Check whether the company has a signiture file for FMA reports
        Dim strSQL As String
        Dim objData As DataView
        Dim bytContractInfo() As Byte

        'Always clear out the current file and password
        mstrSignatureFile = ""

        'Check whether the company has a signature file setup
        strSQL = "Select Signature,Password From EUROBS.FMA_CERT Where Company = '" & Replace(CompanyNo, "'", "''") & "'"

        Try
            objData = GetView(strSQL, False)
        Catch ex As Exception
            gTrace.TraceException(ex)
            Exit Sub
        End Try

        If objData.Count Then
            Dim strTempFile As String = IO.Path.GetTempFileName
            mstrSignatureFile = (GetFilenameWithoutExtension(strTempFile)) & ".pfx"
            File.Delete(strTempFile)
            bytContractInfo = objData.Table.Rows(0)(0)
            File.WriteAllBytes(mstrSignatureFile, bytContractInfo)

            If FileLen(mstrSignatureFile) = 0 Then
                mstrSignatureFile = ""
            Else
                mstrSignaturePassword = PWEncryption(CNullStr(objData.Table.Rows(0)(1).ToString))
            End If
        End If


    End Sub

    Private Function PWEncryption(ByVal TextToEncrypt As String) As String
        '*************************************************************************************************
        'Description:   Encrypts faxing password and database password before writing to the database
        '  Parameters:  String (Text to encrypt)
        '       Calls:  EncryptPassword
        '  Date Created: 11/09/2006
        ' Last Modified: 23/01/2008
        '*************************************************************************************************
        Dim strDBPassword As String

        'Get database password
        strDBPassword = StrReverse(Mid("<SECRET-PASSPHRASE>", 1, 17))
        strDBPassword = EncryptPassword(strDBPassword, "<SECRET-KEY>")
        PWEncryption = EncryptPassword(TextToEncrypt, strDBPassword)

    End Function

    Private Function EncryptPassword(ByVal TextToEncrypt As String, ByVal Password As String) As String

        Dim strTempText As String
        Dim lngPWLength As Long
        Dim lngCounter As Long
        Dim lngPos As Long
        Dim intChar As Integer

        'Dimension variables
        strTempText = Space(Len(TextToEncrypt))

        'Encrypt Password
        lngPWLength = Len(Password)

        For lngCounter = 1 To Len(TextToEncrypt)

            lngPos = lngCounter Mod lngPWLength
            lngPos = lngPos - (lngPWLength * ((lngPos = 0) And -1))
            intChar = Asc(Mid(Password, lngPos, 1))
            Mid(strTempText, lngCounter, 1) = Chr(Asc(Mid(TextToEncrypt, lngCounter, 1)) Xor intChar)

        Next

        EncryptPassword = strTempText

    End Function
End Module
