' Stand-in for the FMA Client's application object: the object the host hands to
' FMAClient_Interface.Initialise, which the FMA applications keep as gApp and call late bound.
' The user, company and database come from App.config; what the applications send to the host is
' shown in the host window.
Imports System.Configuration

Public Class clsFMACApp

    ''' <summary>The host's company record: its code, name, language and number formats.</summary>
    Public Class clsCompany
        Public Number As String
        Public Name As String
        Public Language As Integer
        Public DecimalPlaces As Integer = 2
        Public DecimalSep As String = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
        Public ThousandSep As String = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberGroupSeparator
    End Class

    ''' <summary>The signed-on user and the company he works in.</summary>
    Public Class clsUser
        Public UserID As String
        Public RealName As String
        Public Company As New clsCompany
    End Class

    Private ReadOnly mHost As frmFMAClient
    Private ReadOnly mMostRecentlyUsed As New Dictionary(Of Integer, String)
    Private mControlWindow As Form

    Public CurrentFMAUser As New clsUser
    Public SessionNumber As String
    Public DBConnectString As String
    Public FMAThemeName As String = ""
    Public FMADevMode As Boolean = False
    Public LostConnection As Integer = 0
    Public FMATraceFileName As String = IO.Path.Combine(IO.Path.GetTempPath, "FMAClient.fmaclient")

    ''' <summary>The host runs the Oracle paths: modAppPublic.HostTypes.HOST_HPUX.</summary>
    Public ReadOnly HostType As Integer = 1

    Public Sub New(Host As frmFMAClient)
        mHost = Host
        With ConfigurationManager.AppSettings
            CurrentFMAUser.UserID = .Item("UserID")
            CurrentFMAUser.RealName = .Item("RealName")
            CurrentFMAUser.Company.Number = .Item("CompanyNumber")
            CurrentFMAUser.Company.Name = .Item("CompanyName")
            CurrentFMAUser.Company.Language = CInt(.Item("CompanyLanguage"))
            SessionNumber = .Item("SessionNumber")
            DBConnectString = .Item("DBConnectString")
        End With
    End Sub

    Public ReadOnly Property CurrentZENVIVIAUser As clsUser
        Get
            Return CurrentFMAUser
        End Get
    End Property

    Public ReadOnly Property ZENVIVIADevMode As Boolean
        Get
            Return FMADevMode
        End Get
    End Property

    ''' <summary>Every call of the applications restarts the host's idle timer.</summary>
    Public Sub SetFMAClientTimerToAutoClose()
        mHost.RestartAutoCloseTimer()
    End Sub

    Public Sub SendDataToFMA(Data As String)
        mHost.Log("SendDataToFMA", Data)
    End Sub

    Public Sub SendDataToFMAPrompt(Data As String, Mode As Integer, SearchType As Integer)
        mHost.Log("SendDataToFMAPrompt", Data & " (mode " & Mode & ", type " & SearchType & ")")
    End Sub

    Public Sub TraceToFMAC(TraceText As String, Detail As String)
        mHost.Log("TraceToFMAC", TraceText & " " & Detail)
    End Sub

    Public Sub AccessTerminalStream(Data As String)
        mHost.Log("AccessTerminalStream", Data)
    End Sub

    ''' <summary>An embedded control is shown in the host's own window.</summary>
    Public Sub EmbeddedForms_Add(EmbeddedControl As Control)
        mHost.Embed(EmbeddedControl)
    End Sub

    Public Sub EmbeddedForms_Remove(EmbeddedControl As Control)
        mHost.Unembed(EmbeddedControl)
    End Sub

    ''' <summary>The control window is a small window of the host that holds one control.</summary>
    Public Sub FMAAppsControlWindow_Add(WindowControl As Control, Caption As Object)
        If mControlWindow Is Nothing OrElse mControlWindow.IsDisposed Then mControlWindow = New Form
        mControlWindow.Controls.Clear()
        mControlWindow.ClientSize = WindowControl.Size
        WindowControl.Dock = DockStyle.Fill
        mControlWindow.Controls.Add(WindowControl)
        mControlWindow.Text = CStr(Caption)
    End Sub

    Public Sub FMAAppsControlWindow_Show()
        mControlWindow.Show()
    End Sub

    Public Sub FMAAppsControlWindow_Hide()
        mControlWindow.Hide()
    End Sub

    ''' <summary>The window goes with its control.</summary>
    Public Sub FMAAppsControlWindow_Remove()
        mControlWindow.Controls.Clear()
        mControlWindow.Close()
        mControlWindow.Dispose()
    End Sub

    Public Sub OpenFMASearch(SearchMode As Integer, SearchType As Integer)
        mHost.Log("OpenFMASearch", "mode " & SearchMode & ", type " & SearchType)
    End Sub

    Public Sub OpenPrintForm(Hdc As Integer, Width As Integer, Height As Integer, Options As Integer)
        mHost.Log("OpenPrintForm", Width & " x " & Height)
    End Sub

    Public Sub OpenIncidentReport()
        mHost.Log("OpenIncidentReport", "")
    End Sub

    ''' <summary>The last value the user chose of each kind (account, ledger...); Nothing if none.</summary>
    Public Function MostRecentlyUsed(MRUType As Integer) As Object
        Dim Value As String = Nothing
        If mMostRecentlyUsed.TryGetValue(MRUType, Value) Then Return Value
        Return Nothing
    End Function

    Public Sub MostRecentlyUsed_Set(MRUType As Integer, Value As String, Description As String, SubType As String)
        mMostRecentlyUsed(MRUType) = Value
    End Sub

End Class
