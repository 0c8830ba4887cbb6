' Stand-in helper shared by the mail programs of this project (Outlook, Lotus Notes, the MAPI helper):
' the "mail store" of each is a folder named by a setting, and a message saved or sent becomes one
' .eml file (MIME, readable in any mail reader or text editor) in its Drafts or Sent sub-folder.
Imports System.IO
Imports System.Text

Friend Class MailAttachment
	Public Name As String
	Public Content As Byte()
End Class

Friend Module MailFile
	Private mlngCounter As Integer

	''' <summary>The mail folder of a program: the value of its setting, or Nothing when it is not set
	''' (the program is then not installed here).</summary>
	Public Function MailFolder(ByVal Setting As String) As String
		Dim strFolder As String = Environment.GetEnvironmentVariable(Setting)
		If String.IsNullOrEmpty(strFolder) Then Return Nothing
		Return strFolder
	End Function

	''' <summary>The file name part of a Windows or Unix path: "C:\x\Report.pdf" and "/tmp\Report.pdf" give
	''' "Report.pdf".</summary>
	Public Function FileNameOf(ByVal FilePath As String) As String
		Return FilePath.Substring(FilePath.LastIndexOfAny(New Char() {"\"c, "/"c}) + 1)
	End Function

	''' <summary>Reads a file to attach, raising the error a mail program gives for a missing file.</summary>
	Public Function ReadAttachment(ByVal FilePath As String, ByVal Name As String) As MailAttachment
		If Not File.Exists(FilePath) Then
			Throw New FileNotFoundException("Cannot find this file. Verify the path and file name are correct.", FilePath)
		End If
		Return New MailAttachment With {.Name = Name, .Content = File.ReadAllBytes(FilePath)}
	End Function

	''' <summary>Checks the recipients the way a mail program resolves names before sending: there must
	''' be at least one, and each must be an e-mail address.</summary>
	Public Sub CheckRecipients(ByVal Recipients As String)
		Dim strNames() As String = Split(Recipients & "", ";")
		Dim intCount As Integer
		For Each strName As String In strNames
			If strName.Trim.Length > 0 Then
				If Not strName.Contains("@") Then
					Throw New InvalidOperationException("Could not resolve the recipient '" & strName.Trim & "'. It is not an e-mail address.")
				End If
				intCount += 1
			End If
		Next
		If intCount = 0 Then Throw New InvalidOperationException("There must be at least one name in the To box.")
	End Sub

	''' <summary>Writes the message as Folder\SubFolder\yyyyMMdd-HHmmss-n.eml (replacing OldFile, the
	''' message's earlier file, if given) and returns the path written.</summary>
	Public Function Write(ByVal Folder As String, ByVal SubFolder As String, ByVal OldFile As String, ByVal Mailer As String,
						  ByVal ToAddr As String, ByVal ReplyTo As String, ByVal Subject As String, ByVal Body As String,
						  ByVal Html As Boolean, ByVal Attachments As List(Of MailAttachment)) As String
		Dim strDir As String = Path.Combine(Folder, SubFolder)
		Directory.CreateDirectory(strDir)
		mlngCounter += 1
		Dim strFile As String = Path.Combine(strDir, Format(Now, "yyyyMMdd-HHmmss") & "-" & Process.GetCurrentProcess.Id & "-" & mlngCounter & ".eml")
		Dim strBoundary As String = "----=_Part_" & Guid.NewGuid.ToString("N")
		Dim sb As New StringBuilder

		sb.Append("Date: " & DateTime.Now.ToString("r") & vbCrLf)
		sb.Append("X-Mailer: " & Mailer & vbCrLf)
		If Len(ToAddr) > 0 Then sb.Append("To: " & HeaderText(ToAddr.Replace(";", ", ")) & vbCrLf)
		If Len(ReplyTo) > 0 Then sb.Append("Reply-To: " & HeaderText(ReplyTo.Replace(";", ", ")) & vbCrLf)
		sb.Append("Subject: " & HeaderText(Subject & "") & vbCrLf)
		sb.Append("MIME-Version: 1.0" & vbCrLf)
		sb.Append("Content-Type: multipart/mixed; boundary=""" & strBoundary & """" & vbCrLf & vbCrLf)
		sb.Append("--" & strBoundary & vbCrLf)
		sb.Append("Content-Type: " & If(Html, "text/html", "text/plain") & "; charset=utf-8" & vbCrLf)
		sb.Append("Content-Transfer-Encoding: 8bit" & vbCrLf & vbCrLf)
		sb.Append((Body & "").Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf) & vbCrLf)
		For Each objAttachment As MailAttachment In Attachments
			sb.Append("--" & strBoundary & vbCrLf)
			sb.Append("Content-Type: application/octet-stream; name=""" & HeaderText(objAttachment.Name) & """" & vbCrLf)
			sb.Append("Content-Transfer-Encoding: base64" & vbCrLf)
			sb.Append("Content-Disposition: attachment; filename=""" & HeaderText(objAttachment.Name) & """" & vbCrLf & vbCrLf)
			sb.Append(Convert.ToBase64String(objAttachment.Content, Base64FormattingOptions.InsertLineBreaks) & vbCrLf)
		Next
		sb.Append("--" & strBoundary & "--" & vbCrLf)

		File.WriteAllText(strFile, sb.ToString, New UTF8Encoding(False))
		If Len(OldFile) > 0 AndAlso File.Exists(OldFile) Then File.Delete(OldFile)
		Return strFile
	End Function

	''' <summary>Header text in ASCII stays as it is; any other is written as an RFC 2047 encoded word.</summary>
	Private Function HeaderText(ByVal Text As String) As String
		For Each ch As Char In Text
			If AscW(ch) > 126 Then Return "=?utf-8?B?" & Convert.ToBase64String(Encoding.UTF8.GetBytes(Text)) & "?="
		Next
		Return Text
	End Function
End Module
