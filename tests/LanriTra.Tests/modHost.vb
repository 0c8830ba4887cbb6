Imports SP = PdfSharp.Pdf

''' <summary>
''' Starts the FMA applications as the host program does (stubs/FMAClient: its window, its
''' application object and App.config) and sends them function codes; waits for the screens they
''' open while the message loop runs.
''' </summary>
Public Module modHost

    Public Function StartHost() As FMAClient.frmFMAClient
        Dim Host As New FMAClient.frmFMAClient("")
        Host.Show()
        Application.DoEvents()
        Return Host
    End Function

    ''' <summary>Pumps messages until a open form or control of type T shows up, or 30 seconds pass.</summary>
    Public Function WaitFor(Of T As Control)(Optional Seconds As Integer = 30) As T
        Dim Until As Date = Now.AddSeconds(Seconds)
        Do
            Application.DoEvents()
            For Each f As Form In Application.OpenForms
                Dim Found As T = FindIn(Of T)(f)
                If Found IsNot Nothing Then Return Found
            Next
            Threading.Thread.Sleep(50)
        Loop While Now < Until
        Return Nothing
    End Function

    Private Function FindIn(Of T As Control)(Parent As Control) As T
        If TypeOf Parent Is T Then Return DirectCast(Parent, T)
        For Each c As Control In Parent.Controls
            Dim Found As T = FindIn(Of T)(c)
            If Found IsNot Nothing Then Return Found
        Next
        Return Nothing
    End Function

    ''' <summary>The answers that AnswerNextMessageBox has set up since the last host was closed.</summary>
    Private ReadOnly mAnswers As New List(Of Timer)

    ''' <summary>Answers the next message box with Result from the message loop the box runs, and
    ''' hands its text (Mono's box keeps it in msgbox_text) to Answered.</summary>
    Public Sub AnswerNextMessageBox(Result As DialogResult, Optional Answered As Action(Of String) = Nothing)
        Dim answer As New Timer With {.Interval = 100}
        mAnswers.Add(answer)
        AddHandler answer.Tick, Sub()
                                    Dim box As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.GetType.Name = "MessageBoxForm" AndAlso x.Visible)
                                    If box Is Nothing Then Return
                                    answer.Dispose()
                                    If Answered IsNot Nothing Then Answered(CStr(box.GetType.GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(box)))
                                    box.DialogResult = Result
                                End Sub
        answer.Start()
    End Sub

    ''' <summary>Answers the next print dialog with OK from the message loop it runs.</summary>
    Public Sub AnswerNextPrintDialog()
        Dim answer As New Timer With {.Interval = 100}
        AddHandler answer.Tick, Sub()
                                    Dim dialog As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.Text = "Print" AndAlso x.AcceptButton IsNot Nothing)
                                    If dialog IsNot Nothing Then answer.Dispose() : dialog.AcceptButton.PerformClick()
                                End Sub
        answer.Start()
    End Sub

    ''' <summary>Whether the file is a whole PDF of one page (the queue takes a while to write it).</summary>
    Private Function IsOnePagePdf(file As String) As Boolean
        Try
            Using doc As SP.PdfDocument = SP.IO.PdfReader.Open(file, SP.IO.PdfDocumentOpenMode.Import)
                Return doc.PageCount = 1
            End Using
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>The one-page PDF the printer stand-in's PDF queue writes (to ~/PDF) for a job printed
    ''' since the time given; Nothing if none comes within a minute.</summary>
    Public Function QueuedPdf(since As Date) As String
        Dim queue As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        Dim until As Date = Now.AddSeconds(60)
        Do While Now < until
            Threading.Thread.Sleep(500)
            If Directory.Exists(queue) Then
                Dim printed As String = Directory.GetFiles(queue, "*.pdf").FirstOrDefault(Function(f) File.GetLastWriteTime(f) >= since AndAlso IsOnePagePdf(f))
                If printed IsNot Nothing Then Return printed
            End If
        Loop
        Return Nothing
    End Function

    ''' <summary>Closes the host window, which ends the applications through Quit; an answer whose box
    ''' has not come by then is dropped, so that it cannot answer a later test's box.</summary>
    Public Sub CloseHost(Host As FMAClient.frmFMAClient)
        Host.Close()
        Application.DoEvents()
        mAnswers.ForEach(Sub(t) t.Dispose())
        mAnswers.Clear()
    End Sub

End Module

''' <summary>
''' A host application object for tests that call FMAClient_Interface or the screens' classes
''' directly: the user and company of the seed, and what the applications send to the host.
''' </summary>
Public Class TestHostApp

    Public Class TestCompany
        Public Number As String = "001"
        Public Name As String = "Stand-in Company Ltd"
        Public Language As Integer = 0
    End Class

    Public Class TestUser
        Public UserID As String = "TST"
        Public RealName As String = "Test User"
        Public Company As New TestCompany
    End Class

    Public CurrentFMAUser As New TestUser
    Public SessionNumber As String = "1"
    Public FMAThemeName As String = ""
    Public FMADevMode As Boolean = False
    Public HostType As Integer = LanriTra.modAppPublic.HostTypes.HOST_HPUX    ' the Oracle paths
    Public DBConnectString As String = "Provider=MSDAORA;Data Source=127.0.0.1:" & If(Environment.GetEnvironmentVariable("FMA_DB_PORT"), "3306") & ";Persist Security Info=False;"
    Public LostConnection As Integer = 0
    Public FMATraceFileName As String = Path.Combine(Path.GetTempPath(), "LanriTra.Tests.fmaclient.log")
    Public ReadOnly Sent As New List(Of String)
    Public ReadOnly Embedded As New List(Of Control)

    Public Sub SetFMAClientTimerToAutoClose()
    End Sub

    Public Sub TraceToFMAC(TraceText As String, Detail As String)
    End Sub

    Public Sub SendDataToFMA(Data As String)
        Sent.Add(Data)
    End Sub

    Public Sub EmbeddedForms_Add(EmbeddedControl As Control)
        Embedded.Add(EmbeddedControl)
    End Sub

    Public Sub EmbeddedForms_Remove(EmbeddedControl As Control)
        Embedded.Remove(EmbeddedControl)
    End Sub
End Class
