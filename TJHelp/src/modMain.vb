Imports System.IO
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports C1.C1Zip
Imports TJHelp.modInterProcessComms
Imports System.Collections.ObjectModel

''' <summary>
''' Starts the help viewer: command-line switches are parsed into a strucArgs, a
''' clsHelpViewerHandler is built from them, and any other running instance of the same executable
''' is offered the topic key before a new window is shown. If another viewer accepts the key, this
''' process exits without opening a form; otherwise it runs the handler's help form until that form
''' closes. The handler is disposed on the way out, whichever path is taken.
''' </summary>
Module modMain

    Private Const constHelpFilesPathArg As String = "/HelpFilesPath"
    Private Const constFormTitleArg As String = "/formtitle"
    Private Const constDefaultSearchTextArg As String = "/defaultsearchtext"
    Private Const constKeyToFocus As String = "/key"
    Private Const constKeyToFocus2 As String = "/key2"                         ' For key value pairs.
    Private Const constFMAFunction As String = "/FMAFunction"
    Private Const constHelpFileLanguage As String = "/language"
    Private Const constHelpsAlreadyUnzipped As String = "/unzipped"

    ''' <summary>
    ''' Holds the parsed switch values; fields whose switch is absent stay Nothing, and
    ''' HelpsAlreadyUnzipped is True only when the /unzipped switch appears.
    ''' </summary>
    Public Structure strucArgs
        ' Directory containing the unzipped helps.
        Public HelpFilesPath As String

        ' Custom form title for the main Help form.
        Public FormTitle As String

        ' Default Search text to use.
        Public DefaultSearchText As String

        Public KeyToFocus As String

        Public KeyToFocus2 As String
        Public FMAFunction As String

        Public HelpFileLanguage As String
        Public HelpsAlreadyUnzipped As Boolean

    End Structure

    <STAThread>
    Public Sub Main()
        ' Windows forms project has its own Main sub.

        Dim m_objHelpVieweHandler As clsHelpViewerHandler = Nothing

        Try
            Dim Args As strucArgs = ReadCommandLineArgs()

            Try
                m_objHelpVieweHandler = New clsHelpViewerHandler(Args)

                ' From original tjserverhelp application; checks to see if any other instance is already running and if it is punts
                ' jump straright to the process which is already running.
                Using currentProcess As Process = Process.GetCurrentProcess()
                    ' Under a debugger the host process carries a ".vshost" suffix, so the name is
                    ' adjusted to find other instances started the same way.
                    For Each otherProcess As Process In Process.GetProcessesByName(If(Debugger.IsAttached, currentProcess.ProcessName & IIf(currentProcess.ProcessName.EndsWith(".vshost"), "", ".vshost"), currentProcess.ProcessName))

                        Using otherProcess
                            If otherProcess.Id <> currentProcess.Id Then
                                Dim KeyToFocus As String = Args.KeyToFocus
                                ' Both keys travel as one string: "/key=Orders" with "/key2=Sales"
                                ' sends "Orders::Sales", which the receiving viewer splits back on
                                ' "::".
                                If Args.KeyToFocus2 IsNot Nothing AndAlso Args.KeyToFocus2.Length > 0 Then
                                    KeyToFocus = KeyToFocus & "::" & Args.KeyToFocus2
                                End If
                                ' Exit Sub still runs the Finally block below, so the handler is
                                ' disposed before the process ends.
                                If SendHelpKey(m_objHelpVieweHandler.FormTitle, KeyToFocus) Then Exit Sub
                            End If
                        End Using
                    Next
                End Using


            Catch ex As Exception
                MsgBox("Failed to initiate VELMENEX Application Help:" & vbNewLine & vbNewLine & ex.Message, MsgBoxStyle.Exclamation)
            End Try

            ' A "CloseHelp" key only asks a running viewer to close, so this instance opens no
            ' form for it.
            If m_objHelpVieweHandler IsNot Nothing AndAlso (Args.KeyToFocus Is Nothing OrElse Not Args.KeyToFocus.Equals("CloseHelp")) Then
                Application.Run(m_objHelpVieweHandler.HelpForm)
            End If

        Catch ex As Exception
            MsgBox("Failed to Run VELMENEX Application Help:" & vbNewLine & vbNewLine & ex.Message, MsgBoxStyle.Exclamation)
        Finally
            If m_objHelpVieweHandler IsNot Nothing Then
                m_objHelpVieweHandler.Dispose()
            End If
        End Try

    End Sub

    Private Function ReadCommandLineArgs() As strucArgs

        Dim args As ReadOnlyCollection(Of String) = My.Application.CommandLineArgs
        Dim strKey As String

        ReadCommandLineArgs = New strucArgs
        ReadCommandLineArgs.HelpsAlreadyUnzipped = False

        Dim myargs As String
        For Each myargs In args
            ' The switch name is lowercased before matching, so switches are case-insensitive,
            ' while the value is cut from the original argument and keeps its case; "/Key=Orders"
            ' yields "/key" and "Orders".
            strKey = myargs.ToLower.Split("="c).First
            If Not myargs.Contains("=") Then myargs &= "="
            Select Case strKey
                ' Constants containing capitals are lowercased here so they can match the
                ' lowercased switch name.
                Case constHelpFilesPathArg.ToLower
                    ReadCommandLineArgs.HelpFilesPath = myargs.Remove(0, strKey.Length + 1)
                Case constFormTitleArg
                    ReadCommandLineArgs.FormTitle = myargs.Remove(0, strKey.Length + 1)
                Case constDefaultSearchTextArg
                    ReadCommandLineArgs.DefaultSearchText = myargs.Remove(0, strKey.Length + 1)
                Case constKeyToFocus
                    ReadCommandLineArgs.KeyToFocus = myargs.Remove(0, strKey.Length + 1)
                Case constKeyToFocus2
                    ReadCommandLineArgs.KeyToFocus2 = myargs.Remove(0, strKey.Length + 1)
                Case constFMAFunction.ToLower
                    ReadCommandLineArgs.FMAFunction = myargs.Remove(0, strKey.Length + 1)
                Case constHelpFileLanguage
                    ReadCommandLineArgs.HelpFileLanguage = myargs.Remove(0, strKey.Length + 1)
                ' This switch takes no value; its presence alone sets the flag.
                Case constHelpsAlreadyUnzipped
                    ReadCommandLineArgs.HelpsAlreadyUnzipped = True
            End Select
        Next

        ' HelpFilesPath is the one required switch; the exception is reported by the outer message
        ' box in Main, before any handler is created.
        If String.IsNullOrEmpty(ReadCommandLineArgs.HelpFilesPath) Then
            Throw New Exception("Missing command line parameter """ & constHelpFilesPathArg & """.")
        End If
    End Function

End Module
