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

    ''' <summary>Closes the host window, which ends the applications through Quit.</summary>
    Public Sub CloseHost(Host As FMAClient.frmFMAClient)
        Host.Close()
        Application.DoEvents()
    End Sub

End Module
