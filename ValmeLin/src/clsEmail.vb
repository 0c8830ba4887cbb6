Imports Microsoft.Win32

Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text

''' <summary>
''' Exposed to COM under this ProgId, so late-bound callers can create it. The mail back end is
''' picked by Email_Batch_Start and kept in mEmailSendMethod. A caller runs Email_Batch_Start once,
''' then Email_Batch_Send for each message, then Email_Batch_Complete to send postponed Outlook
''' items and release the COM objects. Email wraps all three for a single message.
''' </summary>
<ProgId("clsEmail_NET.clsEmail")>
Public Class clsEmail

#Region "Class Constants and Enumerations"
	''' <summary>
	''' mEmailSendMethod starts as ESM_Auto, the zero default. Email_Batch_Start replaces Auto with
	''' the first back end that works. Email_Batch_Complete never resets it, so the choice carries
	''' over to later batches on the same instance.
	''' </summary>
	Enum EMAILSENDMETHODS
		ESM_Auto = 0
		ESM_LotusNotes = 1
		ESM_Outlook = 2
		ESM_MAPI = 3
	End Enum

	''' <summary>
	''' Passed as the type argument of the Notes rich-text EmbedObject call to attach fNew.
	''' </summary>
	Private Const EMBED_ATTACHMENT As Short = 1454

	''' <summary>
	''' Outlook is reached only through late-bound Object variables, so its enumeration values are
	''' repeated here as plain numbers.
	''' </summary>
	Private Const olMailItem As Short = 0
	Private Const olByValue As Short = 1
	Private Const olFolderDrafts As Short = 16

	Private Const olFormatUnspecified As Short = 0
	Private Const olFormatPlainText As Short = 1
	Private Const olFormatHTML As Short = 2
	Private Const olFormatRichText As Short = 3

	Private Const olEditorText As Short = 1
	Private Const olEditorHTML As Short = 2
	Private Const olEditorRTF As Short = 3
	Private Const olEditorWord As Short = 4

#Region "Enumeration ResponseCodes"
	''' <summary>
	''' Specific response codes which may be returned from some of the Email/Document functions.
	''' </summary>
	Public Enum ResponseCodes
		''' <summary>Success, no error occurred</summary>
		rcSuccess = 0
		''' <summary>Unable to save draft email</summary>
		rcErrorSaveDraftFailed = -10
		''' <summary>Unable to Send email</summary>
		rcErrorSendFailed = -20
	End Enum
#End Region

#End Region

#Region "Global variables"
	''' <summary>
	''' Notes session and mail database are opened by Email_Batch_Start, used by the Notes branch of
	''' Email_Batch_Send and set to Nothing by Email_Batch_Complete.
	''' </summary>
	Private mobjNotesSession As Object
	Private mobjNotesDB As Object
	''' <summary>
	''' Outlook application used to create items and open Drafts; it is either the object returned
	''' by the COM add-in or the same object as mobjOutlookApp.
	''' </summary>
	Private mobjOutlookAppTrusted As Object
	Private mobjOutlookApp As Object
	Private mobjOutlookDraftsFolder As Object
	Private mobjTJOutlookAddin As Object
	''' <summary>
	''' Major version parsed from Application.Version, for example 16 from "16.0.x"; it selects how
	''' the signature is obtained and how many Drafts retries are made.
	''' </summary>
	Private mlOutlookVersion As Integer
	''' <summary>
	''' Deferred auto-send items, indexed from 1 because the count is raised before each ReDim; slot
	''' 0 stays empty.
	''' </summary>
	Private mOutlookMailItemsToSend() As Object
	Private mlOutlookMailItemsToSendCount As Integer
	''' <summary>
	''' True only when this object had to start Outlook with CreateObject; auto-sends are then
	''' postponed to Email_Batch_Complete and the Drafts lookup gets ten times as many tries.
	''' </summary>
	Private mblnStartedOutlookManually As Boolean

	''' <summary>
	''' Step log built by Email_Batch_Start; each send log starts with it, and the final text is
	''' exposed through GetEmailLog.
	''' </summary>
	Private mstrEmailStartBatchLog As String
	Private mstrEmailLogFull As String

	Private mEmailSendMethod As EMAILSENDMETHODS
	''' <summary>
	''' Last signature read by GetEmailSig; when a read yields blank text the earlier value is
	''' returned again.
	''' </summary>
	Private mstrEmailSignature As String
	Private mblnEmailSignatureObtained As Boolean
#End Region

#Region "Structures"
	''' <summary>
	''' Win32 FILETIME layout: two 32-bit halves, low part first.
	''' </summary>
	Private Structure FILETIME
		Public dwLowDateTime As Integer
		Public dwHighDateTime As Integer
	End Structure
#End Region

	''' <summary>
	''' Single-message wrapper. It returns True only when both the send and the batch completion
	''' succeed; if Email_Batch_Start fails, blnTemp stays False. ResponseCode is ByRef, so a save
	''' or send failure code reaches the caller.
	''' </summary>
	Public Function Email(ByRef Subject As String, ByRef MsgText As String, ByRef AttachName As String, ByRef AttachPath As String,
						  Optional ByRef LotusSuccessMessage As String = "", Optional ByRef ToAddr As String = "",
						  Optional ByRef AutoSend As Boolean = False, Optional ByRef IncludeSignature As Boolean = False,
						  Optional ByRef ResponseCode As ResponseCodes = ResponseCodes.rcSuccess, Optional ReplyTo As String = "") As Boolean

		Dim blnReturn As Boolean
		Dim blnTemp As Boolean

		If Email_Batch_Start() Then

			blnTemp = Email_Batch_Send(Subject,
									   MsgText,
									   AttachName,
									   AttachPath,
									   LotusSuccessMessage,
									   ToAddr,
									   AutoSend,
									   IncludeSignature,
									   ResponseCode,
									   ReplyTo)

		End If

		' Complete runs even when Start failed, so any COM objects Start created are still
		' released.
		If Email_Batch_Complete Then
			blnReturn = blnTemp
		End If

		Return blnReturn

	End Function

	''' <summary>
	''' Requires a successful Email_Batch_Start, and branches on the method it chose. The attachment
	''' is moved into the temp folder under AttachName so the attached file carries that name, then
	''' moved back to AttachPath at the end. On save or send failures the Outlook branch still
	''' returns True, so callers must check ResponseCode.
	''' </summary>
	Public Function Email_Batch_Send(ByRef Subject As String, ByRef MsgText As String, ByRef AttachName As String, ByRef AttachPath As String,
									 Optional ByRef LotusSuccessMessage As String = "", Optional ByRef ToAddr As String = "",
									 Optional ByRef AutoSend As Boolean = False, Optional ByRef IncludeSignature As Boolean = False,
									 Optional ByRef ResponseCode As ResponseCodes = ResponseCodes.rcSuccess, Optional ReplyTo As String = "") As Boolean

		Dim fNew As String
		Dim fTemp As String

		Dim oNotesDoc As Object
		Dim oNotesItem As Object
		Dim oMail As Object

		Dim strLog As String
		Dim strAcctName As String
		Dim lngEditorType As Integer
		Dim lngInspectorEditorType As Integer
		Dim strBody As String
		Dim strBodyHeader As String

		Dim lngOldPos As Integer

		Dim strError As String

		Dim varMsgText As String

		' Only the Notes branch uses this value as is; every Outlook path rebuilds varMsgText from
		' MsgText.
		If Len(MsgText) = 0 Then
			varMsgText = " "
		Else
			varMsgText = MsgText
		End If

		' Failures while moving the attachment must not stop the message, so errors are ignored
		' until a branch sets its own handler.
		On Error Resume Next

		strLog = mstrEmailStartBatchLog & vbNewLine & "Email_Batch_Send"

		'************************************
		'Code to implement attachment Name

		If Len(AttachPath) <> 0 And Len(AttachName) <> 0 Then
			' GetTempFileName creates a new empty file, so its parent is the temp directory
			' itself; MkDir raises when that directory exists, and Resume Next skips it.
			fTemp = IO.Directory.GetParent(IO.Path.GetFullPath(IO.Path.GetTempFileName)).FullName

			MkDir(fTemp)
			' Example: AttachPath "C:\data\x.tmp" and AttachName "Report.pdf" give fNew
			' "<temp>\Report.pdf". fNew stays Nothing unless both inputs are non-empty, and
			' Len(Nothing) is 0 below.
			fNew = fTemp & "\" & AttachName

			' The move happens only when the file is not already at fNew (case-insensitive). Any
			' file already named fNew is deleted first because File.Move fails when the target
			' exists.
			If StrComp(AttachPath, fNew, vbTextCompare) <> 0 Then
				Kill(fNew)
				IO.File.Move(AttachPath, fNew)
				' Clears a failed Kill or Move so it is not reported later at Email_Exit.
				Err.Clear()
			End If
		End If
		'************************************


		If mEmailSendMethod = EMAILSENDMETHODS.ESM_LotusNotes Then
			' New memo in the mail database opened by Email_Batch_Start.
			oNotesDoc = mobjNotesDB.CreateDocument
			oNotesDoc.Form = "Memo"
			oNotesDoc.Subject = Subject
			oNotesItem = oNotesDoc.CreateRichTextItem("Body")
			oNotesItem.AppendText(varMsgText)

			If Len(fNew) <> 0 Then
				oNotesItem.EmbedObject(EMBED_ATTACHMENT, "", fNew)
			End If

			If Len(ToAddr) <> 0 Then
				oNotesDoc.SendTo = ToAddr
			End If

			' Sends only when AutoSend is set and a recipient exists; otherwise the memo is saved
			' in the mail database and the optional success message is shown.
			If AutoSend And Len(ToAddr) <> 0 Then
				oNotesDoc.SaveMessageOnSend = True
				oNotesDoc.Send(False)
			Else
				oNotesDoc.Save(True, False, True)

				If Len(LotusSuccessMessage) <> 0 Then
					MsgBox(LotusSuccessMessage, vbInformation)
				End If
			End If

			Email_Batch_Send = True
		End If

		' From here, any unexpected Outlook COM error jumps to Email_Exit, which logs it together
		' with the step log and shows it.
		If mEmailSendMethod = EMAILSENDMETHODS.ESM_Outlook Then
			On Error GoTo Email_Exit

			' Items added through Drafts.Items land in the Drafts folder; CreateItem is the
			' fallback when Start could not open Drafts.
			If Not mobjOutlookDraftsFolder Is Nothing Then
				oMail = mobjOutlookDraftsFolder.Items.Add
				strLog = strLog & vbNewLine & "Draft item added"
			Else
				oMail = mobjOutlookAppTrusted.CreateItem(olMailItem)
				strLog = strLog & vbNewLine & "Mail item created"
			End If

			With oMail
				.Subject = Subject
				strLog = strLog & vbNewLine & "Subject '" & Subject & "' created"

				If IncludeSignature Then
					strLog = strLog & vbNewLine & "Include the signature"

					' Reading the account may fail; a blank name makes GetEmailSig use "Microsoft
					' Exchange".
					On Error Resume Next

					strAcctName = oMail.Session.Accounts.Item(1).DisplayName

					If Len(Trim(strAcctName)) = 0 Then
						strLog = strLog & vbNewLine & "Default Account not found, use ""Microsoft Exchange"""
					Else
						strLog = strLog & vbNewLine & "Default Account '" & strAcctName & "'"
					End If

					Err.Clear()

					' Reading BodyFormat serves as a probe: if it fails, the message is written as
					' plain text with no signature.
					lngEditorType = .BodyFormat

					If Err.Number = 0 Then
						On Error GoTo Email_Exit

						' For version 12 and later the item's current body is used as
						' strBodyHeader, read after Display on 16+ or after fetching the inspector
						' otherwise, and the message is put in front of it. Older versions read
						' the signature file through GetEmailSig.
						If mlOutlookVersion >= 12 Then
							strLog = strLog & vbNewLine & "Outlook version is >= 12"

							If mlOutlookVersion >= 16 Then
								strLog = strLog & vbNewLine & "Outlook version is >= 16"
								.Display()

							Else
								lngInspectorEditorType = .GetInspector.EditorType
							End If

							' The trailing newlines separate message from signature: one for 12+,
							' two for older HTML, three for older plain text.
							varMsgText = MsgText & vbNewLine

							If lngEditorType = olFormatHTML Then
								strLog = strLog & vbNewLine & "Format is HTML"
								'BodyHeader
								strBodyHeader = .HTMLBody
							Else
								strLog = strLog & vbNewLine & "Format is NOT HTML"
								'BodyHeader
								strBodyHeader = .Body
							End If

						Else
							strLog = strLog & vbNewLine & "Outlook version is < 12"

							If lngEditorType = olFormatHTML Then
								varMsgText = MsgText & vbNewLine & vbNewLine
								strLog = strLog & vbNewLine & "Format is HTML"
								'BodyHeader
								strBodyHeader = GetEmailSig(True, mlOutlookVersion, strAcctName)
							Else
								varMsgText = MsgText & vbNewLine & vbNewLine & vbNewLine
								strLog = strLog & vbNewLine & "Format is NOT HTML"
								'BodyHeader
								strBodyHeader = GetEmailSig(False, mlOutlookVersion, strAcctName)
							End If
						End If

						' The message is inserted after the end of the <BODY tag, then after the
						' first <P tag, then for 12+ after a following <o:p> tag. Example: in
						' "<BODY><P><o:p></o:p>Sig</P>" the positions are 6, then 9, then 14, so
						' the text goes right after "<o:p>".
						If lngEditorType = olFormatHTML Then
							If Len(Trim(strBodyHeader)) > 0 Then
								lngOldPos = InStr(1, strBodyHeader, "<BODY", vbTextCompare)
								lngOldPos = InStr(lngOldPos, strBodyHeader, ">", vbTextCompare)

								If InStr(lngOldPos, strBodyHeader, "<P", vbTextCompare) > 0 Then
									If InStr(InStr(lngOldPos, strBodyHeader, "<P", vbTextCompare), strBodyHeader, ">", vbTextCompare) > 0 Then
										lngOldPos = InStr(InStr(lngOldPos, strBodyHeader, "<P", vbTextCompare), strBodyHeader, ">", vbTextCompare)

										If mlOutlookVersion >= 12 Then
											If InStr(lngOldPos, strBodyHeader, "<o:p>", vbTextCompare) > 0 Then
												If InStr(InStr(lngOldPos, strBodyHeader, "<o:p>", vbTextCompare), strBodyHeader, ">", vbTextCompare) > 0 Then
													lngOldPos = InStr(InStr(lngOldPos, strBodyHeader, "<o:p>", vbTextCompare), strBodyHeader, ">", vbTextCompare)
												End If
											End If
										End If
									End If
								End If

								' HTML ignores raw line breaks, so each CRLF becomes <BR>.
								varMsgText = Replace(varMsgText, vbNewLine, "<BR>")

								If lngOldPos > 0 Then
									strBody = Left(strBodyHeader, lngOldPos) & varMsgText & Mid(strBodyHeader, lngOldPos + 1)
								Else
									strBody = varMsgText & strBodyHeader
								End If

								.HTMLBody = strBody
							Else
								' A blank header leaves nothing to merge, so the body is just the
								' message.
								.Body = varMsgText
							End If
						Else
							strLog = strLog & vbNewLine & "Format is NOT HTML"
							.Body = varMsgText & strBodyHeader
						End If

					Else
						' This path is reached when BodyFormat could not be read.
						Err.Clear()
						On Error GoTo Email_Exit

						varMsgText = MsgText & vbNewLine
						.Body = varMsgText
					End If
				Else
					varMsgText = MsgText & vbNewLine
					.Body = varMsgText
				End If

				' The item is saved before attaching. Position is the message length and
				' DisplayName is AttachName, so the recipient sees the caller's name rather than
				' the temp path.
				If Len(fNew) <> 0 Then
					strLog = strLog & vbNewLine & "Save Message"
					.Save()

					strLog = strLog & vbNewLine & "Attach file"
					.Attachments.Add(fNew, olByValue, Len(varMsgText), AttachName)
				End If

				If Len(ToAddr) <> 0 Then
					strLog = strLog & vbNewLine & "Set To Address"
					.To = ToAddr
				End If

				If ReplyTo.Trim.Length > 0 Then
					strLog = strLog & vbNewLine & "Set ReplyTo Address"
					.ReplyRecipients.Add(ReplyTo)
				End If

				' A failed save is logged and returns rcErrorSaveDraftFailed; the item is then
				' neither sent nor displayed.
				On Error Resume Next
				strLog = strLog & vbNewLine & "Save"

				.Save()

				If Err.Number <> 0 Then
					clsLog.WriteToLog("Error occured while saving draft email: '" & Err.Number & "' - " & Err.Description)
					ResponseCode = ResponseCodes.rcErrorSaveDraftFailed
					Err.Clear()
				Else
					On Error GoTo Email_Exit

					' Auto-send needs a recipient. If this object started Outlook, the send is
					' deferred to Email_Batch_Complete. Otherwise it is sent now, and a send
					' failure sets rcErrorSendFailed and shows the draft to the user.
					If AutoSend And Len(ToAddr) <> 0 Then
						If mblnStartedOutlookManually = True Then
							strLog = strLog & vbNewLine & "Auto Send (Postponed)"

							'Save a pointer to each message to be send when Email_Batch_Complete is finally called
							'  This is done ONLY if this object started Outlook manually (ie, the user is not already using outlook).

							mlOutlookMailItemsToSendCount = mlOutlookMailItemsToSendCount + 1

							' The count is the new upper bound, so after three deferred sends the
							' array spans 0 to 3 with 1 to 3 filled.
							ReDim Preserve mOutlookMailItemsToSend(mlOutlookMailItemsToSendCount)
							mOutlookMailItemsToSend(mlOutlookMailItemsToSendCount) = oMail

						Else
							On Error Resume Next
							strLog = strLog & vbNewLine & "Auto Send"
							.Send()
							If Err.Number <> 0 Then
								clsLog.WriteToLog("Error occured while sending email: '" & Err.Number & "' - " & Err.Description & " - '" & ToAddr & "'")
								ResponseCode = ResponseCodes.rcErrorSendFailed
								Err.Clear()
								strLog = strLog & vbNewLine & "Error sending so display draft"
								.Display()
							End If
						End If
					Else
						' Without auto-send, the item is shown to the user to finish by hand.
						strLog = strLog & vbNewLine & "Display"
						.Display()
					End If
				End If

			End With
			Email_Batch_Send = True
		End If

		' Writes a tagged text file, one directive per line, and passes its path to the helper
		' executable in the Windows system folder. Example: ToAddr "A;B" gives "<AddrTo>A" and
		' "<AddrTo>B"; each CRLF-separated message line becomes its own <Message> line.
		If mEmailSendMethod = EMAILSENDMETHODS.ESM_MAPI Then
			Dim outputFile As String
			Dim MailWriter As System.IO.StreamWriter

			outputFile = Path.GetTempFileName
			MailWriter = New StreamWriter(outputFile)

			If ToAddr.Length > 0 Then
				Dim AddrParts() As String = Split(ToAddr, ";")
				Dim i As Integer
				For i = LBound(AddrParts) To UBound(AddrParts)
					MailWriter.WriteLine("<AddrTo>" & AddrParts(i))
				Next
			End If

			If Subject.Length > 0 Then
				MailWriter.WriteLine("<Subject>" & Subject)
			End If

			If MsgText.Length > 0 Then
				Dim MsgParts() As String = Split(MsgText, vbNewLine)
				Dim i As Integer
				For i = LBound(MsgParts) To UBound(MsgParts)
					MailWriter.WriteLine("<Message>" & MsgParts(i))
				Next
			End If

			' The attachment line carries both the temp path and the display name.
			If Not fNew Is Nothing AndAlso fNew.Length <> 0 Then
				MailWriter.WriteLine("<Attachment>" & fNew & "<Name>" & AttachName)
			End If

			If AutoSend Then
				MailWriter.WriteLine("<AutoSend>True")
			End If

			MailWriter.Close()
			Dim myProcess As Process = New Process()

			myProcess.StartInfo.FileName = Environment.GetFolderPath(Environment.SpecialFolder.System) & "\TJMAPIEmail.exe"
			myProcess.StartInfo.Arguments = outputFile
			myProcess.Start()

			' Waiting matters because the cleanup below moves the attachment back, and the helper
			' must read it first.
			myProcess.WaitForExit()
			Email_Batch_Send = True
		End If

		' Only a run that reaches here without a jump keeps the plain step log; errors replace it
		' at Email_Exit.
		mstrEmailLogFull = strLog

' Reached by falling through or by an error jump; the error text includes the step log, which
' shows the last step completed.
Email_Exit:
		If Err.Number <> 0 Then
			strError = "Error '" & Err.Number & "' occurred while creating a mail item." & vbNewLine & vbNewLine & Err.Description & vbNewLine & vbNewLine & strLog

			mstrEmailLogFull = strError

			clsLog.WriteToLog(mstrEmailLogFull)

			MsgBox(strError, vbExclamation)
		End If

		' Cleanup always runs. It moves the attachment back to the caller's path, and any errors
		' from Rename or RmDir are ignored; after a jump to Email_Exit the active handler is reset
		' first, as an error inside it would otherwise reach the caller.
		On Error GoTo -1
		On Error Resume Next

		If Len(AttachPath) <> 0 And Len(AttachName) <> 0 Then
			If StrComp(AttachPath, fNew, vbTextCompare) <> 0 Then
				Rename(fNew, AttachPath)

			End If

			RmDir(fTemp)
		End If

	End Function

	''' <summary>
	''' Picks and opens a back end in this order: the registry check for MAPI, then Notes, then
	''' Outlook. Auto tries each in turn, while a forced method tries only its own step. Returns
	''' True when a back end is ready.
	''' </summary>
	Public Function Email_Batch_Start() As Boolean
		Dim strLog As String
		Dim strVersion As String
		Dim Counter As Integer
		Dim MaxCounter As Integer

		On Error Resume Next
		strLog = "Email_Batch_Start"

		If mEmailSendMethod = EMAILSENDMETHODS.ESM_Auto Or mEmailSendMethod = EMAILSENDMETHODS.ESM_MAPI Then
			' Reads the default mail client name, then compares that client's default value with a
			' fixed name. Missing keys raise errors that Resume Next skips, and the check then
			' fails.
			Dim subKey As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Clients\Mail", False)
			Dim sKeyName As String = CType(subKey.GetValue(String.Empty), String)
			Dim subKey1 As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Clients\Mail\" + sKeyName, False)
			Dim bIsAffixa As Boolean = subKey1.GetValue(String.Empty) = "Affixa"
			If bIsAffixa Then
				mEmailSendMethod = EMAILSENDMETHODS.ESM_MAPI
				Email_Batch_Start = True
			End If
		End If

		If mEmailSendMethod = EMAILSENDMETHODS.ESM_Auto Or mEmailSendMethod = EMAILSENDMETHODS.ESM_LotusNotes Then
			' Creating the session succeeds only if Notes is registered for COM. Success switches
			' the method to Notes right away, so Outlook is not tried. An error left by the registry
			' check is cleared first, so that only the CreateObject result is tested.
			Err.Clear()
			mobjNotesSession = CreateObject("Notes.NotesSession")

			If Err.Number = 0 Then
				mEmailSendMethod = EMAILSENDMETHODS.ESM_LotusNotes
				' GetDatabase with empty server and path gives an unopened database object;
				' OpenMail then opens the user's mail file.
				mobjNotesDB = mobjNotesSession.GetDatabase("", "")

				On Error GoTo Notes_Exit
				If mobjNotesDB.IsOpen = False Then
					mobjNotesDB.OpenMail()
				End If

				If mobjNotesDB.IsOpen = False Then
					MsgBox("Unable to create e-mail." & vbNewLine & vbNewLine & "Unable to open a Lotus Notes e-mail database.", vbExclamation)
					Email_Batch_Start = False
				Else
					Email_Batch_Start = True
					mEmailSendMethod = EMAILSENDMETHODS.ESM_LotusNotes
				End If
			End If

		End If

		On Error Resume Next
' Notes errors are reported only when Notes was the chosen back end; other failures fall through
' to the Outlook attempt.
Notes_Exit:
		If Err.Number <> 0 And mEmailSendMethod = EMAILSENDMETHODS.ESM_LotusNotes Then
			MsgBox("Error '" & Err.Number & "' occurred when attempting to use Lotus Notes to send e-mail." & vbNewLine & vbNewLine & Err.Description, vbExclamation)
			Email_Batch_Start = False
		End If

		Err.Clear()
		strLog = strLog & vbNewLine & "Begin Outlook Email"

		' Outlook is tried when Auto found nothing else, or when Outlook was forced.
		If (mEmailSendMethod = EMAILSENDMETHODS.ESM_Auto And Email_Batch_Start = False) Or mEmailSendMethod = EMAILSENDMETHODS.ESM_Outlook Then
			'First, try to obtain a reference to the running Outlook.
			' If not, create a new Outlook and set mblnStartedOutlookManually=True

			mobjOutlookApp = GetObject(, "Outlook.Application")

			If Err.Number = 0 Then
				mblnStartedOutlookManually = False
				strLog = strLog & vbNewLine & "Email_Batch_Start Obtained a reference to the running Outlook"

			Else
				Err.Clear()
				mobjOutlookApp = CreateObject("Outlook.Application")
				If Err.Number = 0 Then
					mblnStartedOutlookManually = True
					strLog = strLog & vbNewLine & "Email_Batch_Start Created a new Outlook object"
				End If
			End If

			If Err.Number = 0 Then
				mEmailSendMethod = EMAILSENDMETHODS.ESM_Outlook
				strLog = strLog & vbNewLine & "Outlook application created"

				'*******************************************************
				On Error Resume Next
				' Connects a named COM add-in and asks it for its application object. That one
				' error from setting Connect is ignored; any other error falls back to the plain
				' application object.
				With mobjOutlookApp.COMAddIns.Item("TJSystemsOutlookEmailAddin.Connect")
					.Connect = True

					If Err.Number = &H80004005 Then
						Err.Clear()
					End If

					mobjTJOutlookAddin = .[object]
				End With

				If Err.Number = 0 Then
					strLog = strLog & vbNewLine & "Outlook Addin created"
					mobjOutlookAppTrusted = mobjTJOutlookAddin.GetTrustedOutlookAppObject()
					strLog = strLog & vbNewLine & "Trusted Outlook application created (Error " & Err.Number & ")"

				Else
					Err.Clear()
					mobjOutlookAppTrusted = mobjOutlookApp
					strLog = strLog & vbNewLine & "VELMENEX Outlook Addin not in use."
				End If
				'*******************************************************

				strVersion = mobjOutlookApp.Version
				' Example: "16.0.4266.1001" has its first "." at 3, so Left gives "16", which
				' becomes the Integer 16.
				mlOutlookVersion = Left(strVersion, InStr(1, strVersion, ".", vbBinaryCompare) - 1)
				strLog = strLog & vbNewLine & "Outlook version - " & strVersion

				'If Outlook was created manually, then try more often to access the draft
				'  folder properly.  Experience has shown that if Outlook was
				'  started manually, then it can take a while for the Drafts folder to become
				'  available.
				MaxCounter = 20
				If mblnStartedOutlookManually = True Then
					MaxCounter = MaxCounter * 10
				End If

				For Counter = 1 To MaxCounter
					mobjOutlookDraftsFolder = mobjOutlookAppTrusted.GetNamespace("MAPI").GetDefaultFolder(olFolderDrafts)

					If Err.Number = 0 Then
						strLog = strLog & vbNewLine & "Drafts folder opened"
						Exit For
					Else
						If mlOutlookVersion > 9 Then
							strLog = strLog & vbNewLine & "Error " & Err.Number & " (" & Err.Description & ") opening Drafts folder"
							Err.Clear()
						Else
							strLog = strLog & vbNewLine & "Drafts folder not opened"
							Exit For
						End If
					End If
				Next

				On Error GoTo Email_Exit
				' Start succeeds even if Drafts never opened; Send then falls back to CreateItem.
				Email_Batch_Start = True

			Else
				MsgBox("Outlook failed, error " & Err.Number & vbNewLine & Err.Description, vbExclamation)
			End If
		End If


		' Kept so every Email_Batch_Send log starts with the startup steps.
		mstrEmailStartBatchLog = strLog


		On Error Resume Next
Email_Exit:
		If Err.Number <> 0 And mEmailSendMethod = EMAILSENDMETHODS.ESM_Outlook Then
			MsgBox("Error '" & Err.Number & "' occurred when creating a new Outlook mail item." & vbNewLine & vbNewLine & Err.Description & vbNewLine & vbNewLine & strLog, vbExclamation)
		End If

		Err.Clear()
	End Function

	''' <summary>
	''' Holds the log of the last Email_Batch_Send, or its error text, plus any errors appended by
	''' Email_Batch_Complete.
	''' </summary>
	Public ReadOnly Property GetEmailLog() As String
		Get
			Return mstrEmailLogFull
		End Get
	End Property

	''' <summary>
	''' Turns a 64-bit value into 64 binary digits. Each of 16 hex digits becomes 4 bits, highest
	''' bit first. Example: 5 gives "0000000000000005", whose last byte is "00000101". Negative
	''' values format as two's-complement hex.
	''' </summary>
	Private Function LongToBinary(ByVal long_value As Long, Optional ByVal separate_bytes As Boolean = True) As String
		Dim hex_string As String
		Dim result As String
		Dim int_value As Integer
		Dim bit_value As Integer
		Dim num_string As String
		Dim i As Integer
		Dim j As Integer

		hex_string = long_value.ToString("X")
		hex_string = hex_string.PadLeft(16, "0"c)

		result = ""
		For i = 0 To 15
			int_value = Integer.Parse(hex_string.Substring(i, 1), System.Globalization.NumberStyles.HexNumber)

			bit_value = 8
			num_string = ""
			For j = 0 To 3
				If (int_value And bit_value) <> 0 Then
					num_string = num_string & "1"

				Else
					num_string = num_string & "0"
				End If
				bit_value = bit_value \ 2
			Next j

			result = result & num_string
		Next i

		If separate_bytes Then
			Dim temp As String = ""
			' i runs 0, 8 … 56, giving 8 groups; the trailing space is then cut off.
			For i = 0 To result.Length - 8 Step 8
				temp = temp & result.Substring(i, 8) & " "
			Next i
			result = temp.Substring(0, temp.Length - 1)
		End If

		Return result
	End Function

	''' <summary>
	''' Each character's Asc code becomes 8 bits, taken from the last group of LongToBinary's spaced
	''' output. Example: "A" (65) gives "01000001".
	''' </summary>
	Private Function ASCIItoBinary(ByVal Text As String)
		Dim str As String
		Dim result As String
		Dim i As Integer
		Dim temp As String

		str = Text

		result = ""
		For i = 0 To str.Length - 1
			temp = LongToBinary(Asc(str.Substring(i, 1)))
			result = result & temp.Substring(temp.Length - 8)
		Next i

		Return result

	End Function

	''' <summary>
	''' Finds the profile account whose "Account Name" matches, read as UTF-16 and compared
	''' case-insensitively. Its "New Signature" value names a file that is read from the signatures
	''' folder as .htm or .txt. Any error jumps to No_Sig, and the e-mail is then built without a
	''' signature.
	''' </summary>
	Private Function GetEmailSig(Optional ByVal GetHTML As Boolean = False, Optional ByVal OutlookVersion As Integer = 0, Optional ByVal DefaultAccountName As String = "") As String

		Dim strSigFile As String
		Dim strRegKey As String
		Dim strSigPath As String
		Dim strSigFolder As String
		Dim strComment As String
		Dim strAcctName As String

		On Error GoTo No_Sig

		If Len(Trim(DefaultAccountName)) > 0 Then
			strAcctName = DefaultAccountName.Trim
		Else
			strAcctName = "Microsoft Exchange"
		End If

		strSigFile = ""
		Dim Regkey As RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows NT\CurrentVersion\Windows Messaging Subsystem\Profiles\Default\9375CFF0413111d3B88A00104B2A6676")
		Dim subkeys() As String = Regkey.GetSubKeyNames

		If subkeys.Length > 0 Then
			For Each sk As String In subkeys
				Dim accountName As String = Encoding.Unicode.GetString(DirectCast(Regkey.OpenSubKey(sk).GetValue("Account Name"), Byte())).Trim()
				If String.Compare(accountName, strAcctName, True) = 0 Then
					strSigFile = Encoding.Unicode.GetString(DirectCast(Regkey.OpenSubKey(sk).GetValue("New Signature"), Byte()))
					' Drops the last character of the decoded value before it is used as a file
					' name.
					strSigFile = strSigFile.Remove(strSigFile.Length - 1)
					Exit For
				End If
			Next
		End If

		' Returns an empty signature and resets the cache when there is no name, or when the name
		' is "(none)" and Outlook is version 12.
		If Len(Trim(strSigFile)) = 0 Or (StrComp(strSigFile, "(none)", vbTextCompare) = 0 And OutlookVersion = 12) Then
			mstrEmailSignature = ""
			GetEmailSig = mstrEmailSignature
			Exit Function
		End If

		' The default folder is under roaming AppData. For a known version, the Office key can
		' rename it, for example "Software\Microsoft\Office\16.0\Common\General\", with
		' "Signatures" as the fallback value.
		strSigPath = AddBackslash(System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)) & "Microsoft\Signatures\"

		If OutlookVersion > 0 Then
			strRegKey = "Software\Microsoft\Office\" & OutlookVersion & ".0\Common\General\"
			strSigFolder = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\" & strRegKey, "Signatures", "Signatures")

			If Len(strSigFolder) > 0 Then
				strSigPath = AddBackslash(System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)) & "Microsoft\" & strSigFolder & "\"
			End If
		End If


		If GetHTML Then
			strSigFile = TextStringFromTextFile(strSigPath & strSigFile & ".htm")
		Else
			strSigFile = TextStringFromTextFile(strSigPath & strSigFile & ".txt")
		End If


		If Len(Trim(strSigFile)) > 0 Then
			mblnEmailSignatureObtained = True

			If GetHTML Then
				mstrEmailSignature = strSigFile
			Else
				' Strip off the BOM (UTF-8 character) at the beginning.  This character was seen with text files.
				mstrEmailSignature = Mid(strSigFile, 3, Len(strSigFile))
			End If

		End If

		GetEmailSig = mstrEmailSignature

		Exit Function

' Any error lands here and the function returns Nothing. The HTML merge then treats the header as
' blank, and plain text just gets the message.
No_Sig:
		strComment = "Warning - Failed to read your default Outlook e-mail signature." & vbNewLine & vbNewLine &
					 "The e-mail will still be generated, however it will not include your signature." & vbNewLine & vbNewLine &
					 Err.Description

		If Len(strSigFolder & strSigPath & strSigFile) > 0 Then
			strComment = strComment & vbNewLine

			If Len(strSigFolder) > 0 Then
				strComment = strComment & "Folder: """ & strSigFolder & """  "
			End If

			If Len(strSigPath & strSigFile) > 0 Then
				strComment = strComment & "Path: """ & strSigPath & strSigFile & """  "
			End If

			strComment = strComment & "HTML=" & GetHTML & ",  Outlook Version: " & OutlookVersion
		End If

	End Function

	''' <summary>
	''' Reads with VB file numbers, adding CRLF after every line including the last. An empty file
	''' gives "", and a missing file raises to the caller.
	''' </summary>
	Private Function TextStringFromTextFile(ByVal strPathAndFileName As String)
		Dim intFileNum As Short
		Dim strLine As String
		Dim strText

		intFileNum = FileSystem.FreeFile
		FileOpen(intFileNum, strPathAndFileName, OpenMode.Input)

		strText = ""
		Do While Not EOF(intFileNum)
			strLine = LineInput(intFileNum)
			strText = strText & strLine & vbNewLine
		Loop

		FileClose(intFileNum)

		Return strText
	End Function

	''' <summary>
	''' Guarantees a trailing backslash so folder and file names can be joined.
	''' </summary>
	Private Function AddBackslash(ByVal path As String)
		If Not (path.EndsWith("\")) Then
			path = path + "\"
		End If
		Return path
	End Function


	''' <summary>
	''' Sends the deferred items from index 1 up, then releases every COM reference and resets the
	''' batch state. Returns True only when no deferred send failed.
	''' </summary>
	Public Function Email_Batch_Complete() As Boolean
		Dim k As Integer
		Dim strError As String

		' On a failure the handler records the item number and message, and Resume Next continues
		' with the next statement, so every item is still tried. Example: with three items and the
		' second failing, strError gets "E-mail 2 of 3: …" and the result is False.
		On Error GoTo Email_Batch_Complete_Error

		For k = 1 To mlOutlookMailItemsToSendCount
			mOutlookMailItemsToSend(k).Send()
			mOutlookMailItemsToSend(k) = Nothing
		Next k

		If Len(strError) > 0 Then
			strError = "One or more errors occurred while sending e-mails.  Check your Drafts folder for any e-mails which failed to send." &
					   vbCrLf & strError

			MsgBox(strError, vbExclamation)
		Else
			Email_Batch_Complete = True
		End If

		' Cleanup runs whether or not sends failed, so the next Email_Batch_Start begins from
		' empty state.
		On Error Resume Next
		mobjNotesSession = Nothing
		mobjNotesDB = Nothing
		mlOutlookVersion = 0
		mblnStartedOutlookManually = False
		mlOutlookMailItemsToSendCount = 0
		Erase mOutlookMailItemsToSend
		mobjTJOutlookAddin = Nothing
		mobjOutlookDraftsFolder = Nothing
		mobjOutlookApp = Nothing
		mobjOutlookAppTrusted = Nothing

		' Send errors are appended so GetEmailLog shows them after the last send log.
		mstrEmailLogFull = mstrEmailLogFull & strError

		Exit Function

Email_Batch_Complete_Error:
		strError = strError & vbNewLine & "E-mail " & k & " of " & mlOutlookMailItemsToSendCount & ": " & Err.Description
		Resume Next

	End Function

End Class
