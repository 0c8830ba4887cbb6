' Stand-in for Microsoft Outlook (ProgId "Outlook.Application") and the company's Outlook add-in, which
' cannot be had here. Only the members the code calls (ValmeLin clsEmail). Outlook counts as installed
' when the setting COMSERVERS_OUTLOOK_DIR names its mail folder; a mail item saved becomes an .eml file
' in <folder>\Drafts, and one sent is moved to <folder>\Sent.
Imports System.Runtime.InteropServices

Namespace Outlook

	<ProgId("Outlook.Application")>
	Public Class Application
		Friend ReadOnly MailFolder As String
		Private ReadOnly mobjAddIns As New COMAddIns(Me)

		Public Sub New()
			MailFolder = MailFile.MailFolder("COMSERVERS_OUTLOOK_DIR")
			If MailFolder Is Nothing Then Throw New COMException("Outlook is not installed (COMSERVERS_OUTLOOK_DIR is not set).")
		End Sub

		Public ReadOnly Property Version As String
			Get
				Return "16.0.0.0"
			End Get
		End Property

		Public ReadOnly Property COMAddIns As COMAddIns
			Get
				Return mobjAddIns
			End Get
		End Property

		Public Function CreateItem(ByVal ItemType As Short) As MailItem
			If ItemType <> 0 Then Throw New COMException("Only mail items (olMailItem) can be created.")
			Return New MailItem(Me)
		End Function

		Public Function GetNamespace(ByVal Type As String) As [NameSpace]
			If Type <> "MAPI" Then Throw New COMException("Unknown namespace '" & Type & "'.")
			Return New [NameSpace](Me)
		End Function
	End Class

	''' <summary>The add-ins that Outlook has loaded: only the company's e-mail add-in.</summary>
	Public Class COMAddIns
		Private ReadOnly mobjAddIn As COMAddIn

		Friend Sub New(ByVal App As Application)
			mobjAddIn = New COMAddIn(App)
		End Sub

		Public Function Item(ByVal Index As Object) As COMAddIn
			If CStr(Index) <> "TJSystemsOutlookEmailAddin.Connect" Then Throw New COMException("The add-in '" & CStr(Index) & "' is not installed.")
			Return mobjAddIn
		End Function
	End Class

	Public Class COMAddIn
		Private ReadOnly mobjApp As Application
		Public Property Connect As Boolean

		Friend Sub New(ByVal App As Application)
			mobjApp = App
		End Sub

		''' <summary>The add-in's own object; it hands out the application object that the add-in trusts.</summary>
		Public ReadOnly Property [Object] As Object
			Get
				If Not Connect Then Throw New COMException("The add-in is not connected.")
				Return New EmailAddinObject(mobjApp)
			End Get
		End Property
	End Class

	Public Class EmailAddinObject
		Private ReadOnly mobjApp As Application

		Friend Sub New(ByVal App As Application)
			mobjApp = App
		End Sub

		Public Function GetTrustedOutlookAppObject() As Application
			Return mobjApp
		End Function
	End Class

	Public Class [NameSpace]
		Private ReadOnly mobjApp As Application

		Friend Sub New(ByVal App As Application)
			mobjApp = App
		End Sub

		Public Function GetDefaultFolder(ByVal FolderType As Short) As MAPIFolder
			If FolderType <> 16 Then Throw New COMException("Only the Drafts folder (olFolderDrafts) is kept.")
			Return New MAPIFolder(mobjApp)
		End Function
	End Class

	Public Class MAPIFolder
		Public ReadOnly Items As Items

		Friend Sub New(ByVal App As Application)
			Items = New Items(App)
		End Sub
	End Class

	Public Class Items
		Private ReadOnly mobjApp As Application

		Friend Sub New(ByVal App As Application)
			mobjApp = App
		End Sub

		Public Function Add() As MailItem
			Return New MailItem(mobjApp)
		End Function
	End Class

	Public Class MailItem
		Private ReadOnly mobjApp As Application
		Private mstrFile As String
		Private mstrHTMLBody As String = ""

		Public Property [To] As String = ""
		Public Property Subject As String = ""
		Public Property Body As String = ""
		Public ReadOnly Attachments As New Attachments
		Public ReadOnly ReplyRecipients As New Recipients

		Friend Sub New(ByVal App As Application)
			mobjApp = App
		End Sub

		Public Property HTMLBody As String
			Get
				Return mstrHTMLBody
			End Get
			Set(value As String)
				mstrHTMLBody = value
			End Set
		End Property

		''' <summary>olFormatHTML (2) once an HTML body is set, otherwise olFormatPlainText (1).</summary>
		Public ReadOnly Property BodyFormat As Integer
			Get
				Return If(mstrHTMLBody.Length > 0, 2, 1)
			End Get
		End Property

		''' <summary>Saves the item to the Drafts folder.</summary>
		Public Sub Save()
			mstrFile = WriteTo("Drafts")
		End Sub

		''' <summary>Shows the item to the user: here it is kept in the Drafts folder for the user to finish.</summary>
		Public Sub Display()
			Save()
		End Sub

		''' <summary>Resolves the recipients and sends: the item leaves Drafts for Sent.</summary>
		Public Sub Send()
			Try
				MailFile.CheckRecipients([To])
			Catch ex As InvalidOperationException
				Throw New COMException("Outlook does not recognize one or more names. " & ex.Message)
			End Try
			mstrFile = WriteTo("Sent")
		End Sub

		Private Function WriteTo(ByVal SubFolder As String) As String
			Dim blnHtml As Boolean = mstrHTMLBody.Length > 0
			Return MailFile.Write(mobjApp.MailFolder, SubFolder, mstrFile, "Outlook stand-in", [To], ReplyRecipients.Text, Subject,
								  If(blnHtml, mstrHTMLBody, Body), blnHtml, Attachments.List)
		End Function
	End Class

	Public Class Attachments
		Friend ReadOnly List As New List(Of MailAttachment)

		''' <summary>Reads the file now, as Outlook does; DisplayName is the name the recipient sees.</summary>
		Public Sub Add(ByVal Source As String, Optional ByVal Type As Object = Nothing, Optional ByVal Position As Object = Nothing, Optional ByVal DisplayName As Object = Nothing)
			Dim strName As String = If(DisplayName Is Nothing OrElse CStr(DisplayName).Length = 0, MailFile.FileNameOf(Source), CStr(DisplayName))
			Try
				List.Add(MailFile.ReadAttachment(Source, strName))
			Catch ex As IO.FileNotFoundException
				Throw New COMException(ex.Message & " (" & Source & ")")
			End Try
		End Sub
	End Class

	Public Class Recipients
		Private ReadOnly mstrNames As New List(Of String)

		Public Sub Add(ByVal Name As String)
			mstrNames.Add(Name)
		End Sub

		Friend ReadOnly Property Text As String
			Get
				Return String.Join(";", mstrNames)
			End Get
		End Property
	End Class

End Namespace
