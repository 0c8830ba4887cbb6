' Stand-in for the host ERP's invoice generator program (ProgId "FMAInvGen.FMAClient_Interface"), which
' cannot be had here; LanriTra's VIEWPDF asks it for a voucher's PDF when no other source has one. Only
' the members the code calls (modFMAPDF): Initialise(host application), Communicate(ResponseReqd,
' Parameters) and Quit. It does not render the voucher: Communicate writes a one-page PDF in the temp
' folder that names the voucher key read from Parameters (company 2-4, number 5-11, group 12-13,
' journal 14-19, date yyyymmdd 20-27) and returns its path.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text

Namespace FMAInvGen

	<ProgId("FMAInvGen.FMAClient_Interface")>
	Public Class FMAClient_Interface
		Private mobjApp As Object

		Public Sub Initialise(ByRef FMACApp As Object)
			mobjApp = FMACApp
		End Sub

		''' <summary>The path of the voucher's PDF when a response is wanted, otherwise Nothing.</summary>
		Public Function Communicate(ByVal ResponseReqd As Boolean, ByVal Parameters As String) As String
			If mobjApp Is Nothing Then Throw New COMException("Initialise has not been called.")
			Dim strLines() As String = {"Voucher " & Mid(Parameters, 5, 7) & " " & Mid(Parameters, 12, 2) & "-" & Mid(Parameters, 14, 6),
										"Company " & Mid(Parameters, 2, 3) & ", dated " & Mid(Parameters, 20, 8),
										"(voucher document from the invoice generator stand-in)"}
			Dim strFile As String = Path.Combine(Path.GetTempPath, Path.GetRandomFileName & ".pdf")
			WritePdf(strFile, strLines)
			If Not ResponseReqd Then Return Nothing
			Return strFile
		End Function

		Public Sub Quit()
			mobjApp = Nothing
		End Sub

		''' <summary>A one-page A4 PDF with the lines in Helvetica, one of the standard fonts every reader has.</summary>
		Private Shared Sub WritePdf(ByVal FileName As String, ByVal Lines() As String)
			Dim sbText As New StringBuilder("BT /F1 14 Tf 56 780 Td 20 TL")
			For Each strLine As String In Lines
				sbText.Append(" (" & strLine.Replace("\", "\\").Replace("(", "\(").Replace(")", "\)") & ") '")
			Next
			sbText.Append(" ET")
			Dim strObjects() As String = {"<< /Type /Catalog /Pages 2 0 R >>",
										  "<< /Type /Pages /Kids [3 0 R] /Count 1 >>",
										  "<< /Type /Page /Parent 2 0 R /MediaBox [0 0 595 842] /Resources << /Font << /F1 4 0 R >> >> /Contents 5 0 R >>",
										  "<< /Type /Font /Subtype /Type1 /BaseFont /Helvetica /Encoding /WinAnsiEncoding >>",
										  "<< /Length " & sbText.Length & " >>" & vbLf & "stream" & vbLf & sbText.ToString & vbLf & "endstream"}
			Dim sbPdf As New StringBuilder("%PDF-1.4" & vbLf)
			Dim lngOffsets As New List(Of Integer)
			For i As Integer = 0 To strObjects.Length - 1
				lngOffsets.Add(sbPdf.Length)
				sbPdf.Append((i + 1) & " 0 obj" & vbLf & strObjects(i) & vbLf & "endobj" & vbLf)
			Next
			Dim intXref As Integer = sbPdf.Length
			sbPdf.Append("xref" & vbLf & "0 " & (strObjects.Length + 1) & vbLf & "0000000000 65535 f " & vbLf)
			For Each intOffset As Integer In lngOffsets
				sbPdf.Append(intOffset.ToString("0000000000") & " 00000 n " & vbLf)
			Next
			sbPdf.Append("trailer" & vbLf & "<< /Size " & (strObjects.Length + 1) & " /Root 1 0 R >>" & vbLf & "startxref" & vbLf & intXref & vbLf & "%%EOF" & vbLf)
			File.WriteAllText(FileName, sbPdf.ToString, Encoding.GetEncoding(1252))
		End Sub
	End Class

End Namespace
