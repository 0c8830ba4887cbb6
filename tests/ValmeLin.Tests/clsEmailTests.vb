Imports System.Text
Imports Microsoft.Win32
Imports ValmeLin

' The mail programs are picked by what is installed (settings, registry), which is process-wide.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' clsEmail through each back end, with the stand-ins of stubs/ComServers: a program counts as installed
''' when its COMSERVERS_*_DIR setting names its mail folder, and each message saved or sent is an .eml file
''' in that folder's Drafts or Sent.
''' </summary>
Public Class clsEmailTests
	Implements IDisposable

	Private Const ATTACH_NAME As String = "Invoice 42.pdf"
	Private ReadOnly mstrRoot As String = Path.Combine(Path.GetTempPath, "clsEmailTests-" & Guid.NewGuid.ToString("N"))
	Private ReadOnly mstrAttachPath As String
	Private ReadOnly mbytAttachment As Byte() = Encoding.ASCII.GetBytes("%PDF-1.4 test attachment " & Guid.NewGuid.ToString)

	Shared Sub New()
		' The registry under Mono lives in files; a fresh machine store keeps the tests off the real one.
		If Environment.GetEnvironmentVariable("MONO_REGISTRY_PATH") Is Nothing Then
			Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", Path.Combine(Path.GetTempPath, "clsEmailTests-registry"))
		End If
	End Sub

	Public Sub New()
		Directory.CreateDirectory(mstrRoot)
		mstrAttachPath = Path.Combine(mstrRoot, "attach.tmp")
		File.WriteAllBytes(mstrAttachPath, mbytAttachment)
	End Sub

	Public Sub Dispose() Implements IDisposable.Dispose
		Install(False, False, False)
		Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE\Clients\Mail", False)
		Directory.Delete(mstrRoot, True)
	End Sub

	''' <summary>Sets which mail programs are installed.</summary>
	Private Sub Install(ByVal Outlook As Boolean, ByVal Notes As Boolean, ByVal MAPI As Boolean)
		Environment.SetEnvironmentVariable("COMSERVERS_OUTLOOK_DIR", If(Outlook, MailDir("Outlook"), Nothing))
		Environment.SetEnvironmentVariable("COMSERVERS_NOTES_DIR", If(Notes, MailDir("Notes"), Nothing))
		Environment.SetEnvironmentVariable("COMSERVERS_MAPI_DIR", If(MAPI, MailDir("MAPI"), Nothing))
	End Sub

	''' <summary>Makes the MAPI client the default mail client, as clsEmail looks for it, and puts the
	''' helper program where clsEmail starts it (the Windows system folder; under Mono the root).</summary>
	Private Sub InstallMAPIClient()
		Registry.LocalMachine.CreateSubKey("SOFTWARE\Clients\Mail").SetValue("", "StandInMail")
		Registry.LocalMachine.CreateSubKey("SOFTWARE\Clients\Mail\StandInMail").SetValue("", "Affixa")
		Dim strHelper As String = (Environment.GetFolderPath(Environment.SpecialFolder.System) & "\TJMAPIEmail.exe").Replace("\"c, Path.DirectorySeparatorChar)
		File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "TJMAPIEmail.exe"), strHelper, True)
	End Sub

	Private Function MailDir(ByVal Program As String) As String
		Return Path.Combine(mstrRoot, Program)
	End Function

	Private Function Messages(ByVal Program As String, ByVal Box As String) As String()
		Dim strDir As String = Path.Combine(MailDir(Program), Box)
		If Not Directory.Exists(strDir) Then Return New String() {}
		Return Directory.GetFiles(strDir, "*.eml").Select(Function(f) File.ReadAllText(f)).ToArray
	End Function

	''' <summary>The one message in the box, checked for recipient, subject, body and the attachment.</summary>
	Private Sub AssertMessage(ByVal Program As String, ByVal Box As String, ByVal ToAddr As String, ByVal Subject As String, ByVal Body As String)
		Dim strMessage As String = Assert.Single(Messages(Program, Box))
		Assert.Contains("To: " & ToAddr & vbCrLf, strMessage)
		Assert.Contains("Subject: " & Subject & vbCrLf, strMessage)
		Assert.Contains(Body, strMessage)
		Assert.Contains("filename=""" & ATTACH_NAME & """", strMessage)
		Assert.Contains(Convert.ToBase64String(mbytAttachment), strMessage.Replace(vbCrLf, ""))
		' The attachment is back where the caller had it.
		Assert.Equal(mbytAttachment, File.ReadAllBytes(mstrAttachPath))
	End Sub

	''' <summary>Runs Action while closing each message box it shows; returns the captions seen.</summary>
	Private Function AnsweringMessageBoxes(ByVal Action As Action) As List(Of String)
		Dim strShown As New List(Of String)
		Using tmr As New Timer With {.Interval = 200}
			AddHandler tmr.Tick, Sub()
									 For Each frm As Form In Application.OpenForms.Cast(Of Form).ToList
										 strShown.Add(frm.Text)
										 frm.Close()
									 Next
								 End Sub
			tmr.Start()
			Action()
		End Using
		Return strShown
	End Function

	Private Function SendOne(ByVal Mail As clsEmail, ByVal ToAddr As String, Optional ByVal AutoSend As Boolean = True,
							 Optional ByRef ResponseCode As clsEmail.ResponseCodes = clsEmail.ResponseCodes.rcSuccess) As Boolean
		Return Mail.Email("Invoice 42", "Dear customer," & vbCrLf & "please find your invoice attached.", ATTACH_NAME, mstrAttachPath,
						  "", ToAddr, AutoSend, False, ResponseCode)
	End Function

	<Fact>
	Public Sub Email_Auto_FallsThroughToOutlook_SendsThroughAddinAndLogsSteps()
		Install(True, False, False)
		Dim mail As New clsEmail
		Dim rc As clsEmail.ResponseCodes

		Assert.True(mail.Email("Invoice 42", "Dear customer," & vbCrLf & "please find your invoice attached.", ATTACH_NAME, mstrAttachPath,
							   "", "customer@example.com", True, False, rc, "accounts@example.com"))

		Assert.Equal(clsEmail.ResponseCodes.rcSuccess, rc)
		AssertMessage("Outlook", "Sent", "customer@example.com", "Invoice 42", "Dear customer," & vbCrLf & "please find your invoice attached.")
		Assert.Contains("Reply-To: accounts@example.com" & vbCrLf, Messages("Outlook", "Sent")(0))
		Assert.Empty(Messages("Outlook", "Drafts"))
		Dim strLog As String = mail.GetEmailLog
		Assert.StartsWith("Email_Batch_Start", strLog)
		Assert.Contains("Trusted Outlook application created (Error 0)", strLog)
		Assert.Contains("Drafts folder opened", strLog)
		' Mono's GetObject finds no running Outlook, so clsEmail starts one and sends at Email_Batch_Complete.
		Assert.EndsWith("Auto Send (Postponed)", strLog)
	End Sub

	<Fact>
	Public Sub Email_Auto_PicksLotusNotesBeforeOutlook()
		Install(True, True, False)

		Assert.True(SendOne(New clsEmail, "customer@example.com"))

		AssertMessage("Notes", "Sent", "customer@example.com", "Invoice 42", "please find your invoice attached.")
		Assert.Empty(Messages("Outlook", "Sent"))
	End Sub

	<Fact>
	Public Sub Email_Auto_PicksMAPIClientFirst_HelperWritesMessage()
		Install(True, True, True)
		InstallMAPIClient()

		Assert.True(SendOne(New clsEmail, "customer@example.com;sales@example.com"))

		AssertMessage("MAPI", "Sent", "customer@example.com, sales@example.com", "Invoice 42", "Dear customer," & vbCrLf & "please find your invoice attached.")
		Assert.Empty(Messages("Notes", "Sent"))
		Assert.Empty(Messages("Outlook", "Sent"))
	End Sub

	<Fact>
	Public Sub EmailBatch_SendsEachMessageThroughOneStart()
		Install(True, False, False)
		Dim mail As New clsEmail

		Assert.True(mail.Email_Batch_Start())
		For Each strTo As String In {"first@example.com", "second@example.com"}
			Assert.True(mail.Email_Batch_Send("Statement", "Your statement", "", "", "", strTo, True))
		Next
		Assert.True(mail.Email_Batch_Complete())

		Dim strSent() As String = Messages("Outlook", "Sent")
		Assert.Equal(2, strSent.Length)
		Assert.Single(strSent, Function(m) m.Contains("To: first@example.com"))
		Assert.Single(strSent, Function(m) m.Contains("To: second@example.com"))
	End Sub

	<Fact>
	Public Sub Email_SendFails_CompleteReportsItAndKeepsDraft()
		Install(True, False, False)
		Dim mail As New clsEmail
		Dim blnResult As Boolean = True

		' The send is postponed to Email_Batch_Complete (clsEmail started Outlook), which reports the failure.
		Dim strShown As List(Of String) = AnsweringMessageBoxes(Sub() blnResult = SendOne(mail, "customer"))

		Assert.False(blnResult)
		Assert.Single(strShown)
		Assert.Matches("E-mail 1 of 1: Outlook does not recognize one or more names\..*'customer'", mail.GetEmailLog)
		Assert.Empty(Messages("Outlook", "Sent"))
		AssertMessage("Outlook", "Drafts", "customer", "Invoice 42", "please find your invoice attached.")
	End Sub

	<Theory>
	<InlineData("Outlook")>
	<InlineData("Notes")>
	Public Sub Email_AutoSendWithoutRecipient_SavesDraftOnly(ByVal Program As String)
		Install(Program = "Outlook", Program = "Notes", False)

		Assert.True(SendOne(New clsEmail, "", True))

		Assert.Empty(Messages(Program, "Sent"))
		Dim strDraft As String = Assert.Single(Messages(Program, "Drafts"))
		Assert.DoesNotContain("To: ", strDraft)
		Assert.Contains("filename=""" & ATTACH_NAME & """", strDraft)
	End Sub

	<Fact>
	Public Sub Email_MissingAttachment_OutlookReportsErrorAndSendsNothing()
		Install(True, False, False)
		File.Delete(mstrAttachPath)
		Dim mail As New clsEmail
		Dim blnResult As Boolean = True

		Dim strShown As List(Of String) = AnsweringMessageBoxes(Sub() blnResult = SendOne(mail, "customer@example.com"))

		Assert.False(blnResult)
		Assert.Single(strShown)
		Assert.StartsWith("Error '", mail.GetEmailLog)
		Assert.Contains("Attach file", mail.GetEmailLog)
		Assert.Empty(Messages("Outlook", "Sent"))
	End Sub

	<Fact>
	Public Sub Email_NoMailProgram_FailsWithMessage()
		Install(False, False, False)
		Dim blnResult As Boolean = True

		Dim strShown As List(Of String) = AnsweringMessageBoxes(Sub() blnResult = SendOne(New clsEmail, "customer@example.com"))

		Assert.False(blnResult)
		Assert.Single(strShown)
	End Sub
End Class
