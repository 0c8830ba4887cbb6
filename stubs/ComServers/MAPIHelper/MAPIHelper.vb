' Stand-in for the MAPI e-mail helper program (TJMAPIEmail.exe) that ValmeLin's clsEmail starts for its
' MAPI back end; the real one hands the message to the machine's MAPI mail client and cannot be had here.
' It reads the tagged file named on its command line (<AddrTo>, <Subject>, <Message>, <Attachment>path<Name>name,
' <AutoSend>True) and writes the message as an .eml file in the folder named by the setting
' COMSERVERS_MAPI_DIR: <folder>\Sent when it is to be sent at once, else <folder>\Drafts (the message the
' mail client would open for the user to finish). A failure writes nothing and ends with exit code 1.
Imports System.IO

Module MAPIHelper
	Function Main(ByVal Args() As String) As Integer
		Try
			Dim strFolder As String = MailFile.MailFolder("COMSERVERS_MAPI_DIR")
			If strFolder Is Nothing Then Throw New InvalidOperationException("No MAPI mail client (COMSERVERS_MAPI_DIR is not set).")
			If Args.Length = 0 Then Throw New ArgumentException("Usage: TJMAPIEmail <message file>")

			Dim strTo As New List(Of String)
			Dim strMessage As New List(Of String)
			Dim strSubject As String = ""
			Dim blnAutoSend As Boolean
			Dim objAttachments As New List(Of MailAttachment)

			For Each strLine As String In File.ReadAllLines(String.Join(" ", Args))
				If strLine.StartsWith("<AddrTo>") Then
					strTo.Add(strLine.Substring(8))
				ElseIf strLine.StartsWith("<Subject>") Then
					strSubject = strLine.Substring(9)
				ElseIf strLine.StartsWith("<Message>") Then
					strMessage.Add(strLine.Substring(9))
				ElseIf strLine.StartsWith("<Attachment>") Then
					Dim intName As Integer = strLine.IndexOf("<Name>")
					Dim strPath As String = If(intName < 0, strLine.Substring(12), strLine.Substring(12, intName - 12))
					Dim strName As String = If(intName < 0, MailFile.FileNameOf(strPath), strLine.Substring(intName + 6))
					objAttachments.Add(MailFile.ReadAttachment(strPath, strName))
				ElseIf strLine.StartsWith("<AutoSend>") Then
					blnAutoSend = (strLine.Substring(10) = "True")
				End If
			Next

			Dim strRecipients As String = String.Join(";", strTo)
			If blnAutoSend Then MailFile.CheckRecipients(strRecipients)
			Console.WriteLine(MailFile.Write(strFolder, If(blnAutoSend, "Sent", "Drafts"), Nothing, "MAPI helper stand-in", strRecipients, "",
											 strSubject, String.Join(vbCrLf, strMessage), False, objAttachments))
			Return 0
		Catch ex As Exception
			Console.Error.WriteLine("TJMAPIEmail: " & ex.Message)
			Return 1
		End Try
	End Function
End Module
