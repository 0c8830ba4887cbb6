' Stand-in for Lotus Notes (ProgId "Notes.NotesSession"), which cannot be had here. Only the members the
' code calls (ValmeLin clsEmail). Notes counts as installed when the setting COMSERVERS_NOTES_DIR names
' the folder of the user's mail database; a memo saved becomes an .eml file in <folder>\Drafts, one sent
' an .eml file in <folder>\Sent.
Imports System.Runtime.InteropServices

Namespace Notes

	<ProgId("Notes.NotesSession")>
	Public Class NotesSession
		Private ReadOnly mstrMailFolder As String

		Public Sub New()
			mstrMailFolder = MailFile.MailFolder("COMSERVERS_NOTES_DIR")
			If mstrMailFolder Is Nothing Then Throw New COMException("Lotus Notes is not installed (COMSERVERS_NOTES_DIR is not set).")
		End Sub

		''' <summary>Empty server and file give a database object that is not open yet.</summary>
		Public Function GetDatabase(ByVal Server As String, ByVal DbFile As String) As NotesDatabase
			If Len(Server) > 0 OrElse Len(DbFile) > 0 Then Throw New COMException("Only the user's mail database is kept.")
			Return New NotesDatabase(mstrMailFolder)
		End Function
	End Class

	Public Class NotesDatabase
		Private ReadOnly mstrMailFolder As String
		Private mblnOpen As Boolean

		Friend Sub New(ByVal MailFolder As String)
			mstrMailFolder = MailFolder
		End Sub

		Public ReadOnly Property IsOpen As Boolean
			Get
				Return mblnOpen
			End Get
		End Property

		''' <summary>Opens the user's mail database, the folder named by the setting.</summary>
		Public Sub OpenMail()
			IO.Directory.CreateDirectory(mstrMailFolder)
			mblnOpen = True
		End Sub

		Public Function CreateDocument() As NotesDocument
			If Not mblnOpen Then Throw New COMException("Database is not open.")
			Return New NotesDocument(mstrMailFolder)
		End Function
	End Class

	Public Class NotesDocument
		Private ReadOnly mstrMailFolder As String
		Private ReadOnly mobjItems As New List(Of NotesRichTextItem)
		Private mstrFile As String

		Public Property Form As String = ""
		Public Property Subject As String = ""
		Public Property SendTo As String = ""
		Public Property SaveMessageOnSend As Boolean

		Friend Sub New(ByVal MailFolder As String)
			mstrMailFolder = MailFolder
		End Sub

		Public Function CreateRichTextItem(ByVal Name As String) As NotesRichTextItem
			Dim objItem As New NotesRichTextItem(Name)
			mobjItems.Add(objItem)
			Return objItem
		End Function

		''' <summary>Saves the memo in the mail database (its Drafts).</summary>
		Public Sub Save(ByVal Force As Boolean, ByVal CreateResponse As Boolean, Optional ByVal MarkRead As Boolean = False)
			mstrFile = WriteTo("Drafts")
		End Sub

		''' <summary>Mails the memo to SendTo; with SaveMessageOnSend the sent copy stays in the database.</summary>
		Public Sub Send(Optional ByVal AttachForm As Boolean = False)
			Try
				MailFile.CheckRecipients(SendTo)
			Catch ex As InvalidOperationException
				Throw New COMException("No names found to send mail to. " & ex.Message)
			End Try
			mstrFile = WriteTo("Sent")
		End Sub

		Private Function WriteTo(ByVal SubFolder As String) As String
			Dim objBody As NotesRichTextItem = mobjItems.Find(Function(i) i.Name = "Body")
			Dim objAttachments As New List(Of MailAttachment)
			Dim strBody As String = ""
			If objBody IsNot Nothing Then
				strBody = objBody.Text.ToString
				objAttachments = objBody.Attachments
			End If
			Return MailFile.Write(mstrMailFolder, SubFolder, mstrFile, "Lotus Notes stand-in (" & Form & ")", SendTo, "", Subject, strBody, False, objAttachments)
		End Function
	End Class

	Public Class NotesRichTextItem
		Friend ReadOnly Name As String
		Friend ReadOnly Text As New System.Text.StringBuilder
		Friend ReadOnly Attachments As New List(Of MailAttachment)

		Friend Sub New(ByVal ItemName As String)
			Name = ItemName
		End Sub

		Public Sub AppendText(ByVal Text As String)
			Me.Text.Append(Text)
		End Sub

		''' <summary>EMBED_ATTACHMENT (1454) attaches the file Source under its own file name.</summary>
		Public Sub EmbedObject(ByVal Type As Short, ByVal ClassName As String, ByVal Source As String)
			If Type <> 1454 Then Throw New COMException("Only file attachments (EMBED_ATTACHMENT) can be embedded.")
			Try
				Attachments.Add(MailFile.ReadAttachment(Source, MailFile.FileNameOf(Source)))
			Catch ex As IO.FileNotFoundException
				Throw New COMException("File does not exist: " & Source)
			End Try
		End Sub
	End Class

End Namespace
