' Stand-in for the FMA Client's main window: it starts the FMA applications, sends them the
' function codes the user types (the first one from the command line), shows what they answer and
' send back, holds their embedded controls, and ends them through Quit when it closes.
Imports System.Configuration

Public Class frmFMAClient
    Inherits Form

    Private WithEvents txtCode As New TextBox With {.Dock = DockStyle.Fill}
    Private WithEvents btnSend As New Button With {.Text = "Communicate", .Dock = DockStyle.Right, .Width = 110}
    Private ReadOnly txtCompany As New TextBox With {.Name = "txtCompany", .Dock = DockStyle.Left, .Width = 40, .Text = ConfigurationManager.AppSettings("CompanyNumber")}
    Private ReadOnly txtLog As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Vertical, .Dock = DockStyle.Bottom, .Height = 140}
    Private ReadOnly pnlEmbedded As New Panel With {.Dock = DockStyle.Fill}
    Private WithEvents tmrAutoClose As New Timer
    Private ReadOnly mFirstCode As String
    Private mFMAApps As Object
    Private mApp As clsFMACApp

    Public Sub New(FirstCode As String)
        mFirstCode = FirstCode
        Text = "FMA Client"
        ClientSize = New Size(1000, 700)
        Dim pnlCode As New Panel With {.Dock = DockStyle.Top, .Height = 26}
        pnlCode.Controls.Add(txtCode)
        pnlCode.Controls.Add(btnSend)
        pnlCode.Controls.Add(txtCompany)
        pnlCode.Controls.Add(New Label With {.Text = "Company", .Dock = DockStyle.Left, .AutoSize = True, .TextAlign = ContentAlignment.MiddleLeft})
        Controls.Add(pnlEmbedded)
        Controls.Add(txtLog)
        Controls.Add(pnlCode)
        AcceptButton = btnSend
        tmrAutoClose.Interval = CInt(ConfigurationManager.AppSettings("AutoCloseSeconds")) * 1000
    End Sub

    Private Sub frmFMAClient_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If mFirstCode <> "" Then
            txtCode.Text = mFirstCode
            SendCode(mFirstCode)
        End If
    End Sub

    ''' <summary>Starts the applications on first use, as the host does, sends one code in the
    ''' company of the company box (where the user switches company) and returns their reply.</summary>
    Public Function SendCode(Parameters As String) As String
        If mFMAApps Is Nothing Then
            mFMAApps = New LanriTra.FMAClient_Interface
            mApp = New clsFMACApp(Me)
            mFMAApps.Initialise(mApp)
            Log("Initialise", If(mFMAApps.IsRunning, "running", "failed"))
            ' The signed-on users (this session only) for the user list (USERSFMA).
            With ConfigurationManager.AppSettings
                mFMAApps.AddUserToList("", "", "", "", "", "", "", "", "", "")
                mFMAApps.AddUserToList(.Item("UserID"), .Item("RealName"), "", .Item("SessionNumber"), Now.ToString("ddMMyy"), Now.ToString("HHmmss"), "FMACLIENT", Environment.UserName, "FMA", "1")
            End With
        End If
        mApp.CurrentFMAUser.Company.Number = txtCompany.Text
        Dim Reply As String = mFMAApps.Communicate(True, Parameters)
        Log("Communicate " & Parameters, Reply)
        Return Reply
    End Function

    ''' <summary>The FMA applications' interface object, once started.</summary>
    Public ReadOnly Property FMAApps As Object
        Get
            Return mFMAApps
        End Get
    End Property

    Private Sub btnSend_Click(sender As Object, e As EventArgs) Handles btnSend.Click
        SendCode(txtCode.Text)
    End Sub

    Public Sub Log(What As String, Data As String)
        txtLog.AppendText(Now.ToString("HH:mm:ss") & " " & What & ": " & Data & vbCrLf)
        Console.WriteLine(What & ": " & Data)
    End Sub

    ''' <summary>The host window takes the size the embedded control was designed for.</summary>
    Public Sub Embed(EmbeddedControl As Control)
        ClientSize += EmbeddedControl.Size - pnlEmbedded.ClientSize
        EmbeddedControl.Dock = DockStyle.Fill
        pnlEmbedded.Controls.Add(EmbeddedControl)
        EmbeddedControl.BringToFront()
    End Sub

    Public Sub Unembed(EmbeddedControl As Control)
        pnlEmbedded.Controls.Remove(EmbeddedControl)
    End Sub

    Public Sub RestartAutoCloseTimer()
        tmrAutoClose.Stop()
        tmrAutoClose.Start()
    End Sub

    ''' <summary>Once the applications have nothing open, the host lets them go.</summary>
    Private Sub tmrAutoClose_Tick(sender As Object, e As EventArgs) Handles tmrAutoClose.Tick
        tmrAutoClose.Stop()
        If mFMAApps IsNot Nothing AndAlso Not mFMAApps.IsActive Then
            mFMAApps.FMAAutoClose = True
            mFMAApps = Nothing
            Log("AutoClose", "FMA applications closed")
        End If
    End Sub

    ''' <summary>The applications end once the host window has gone, so that Quit finds only their
    ''' own windows still open.</summary>
    Private Sub frmFMAClient_HandleDestroyed(sender As Object, e As EventArgs) Handles Me.HandleDestroyed
        If RecreatingHandle Then Return
        If mFMAApps IsNot Nothing Then mFMAApps.Quit()
        mFMAApps = Nothing
        tmrAutoClose.Stop()
    End Sub

End Class

Module modFMAClient
    ''' <summary>FMAClient.exe [function code], e.g. FMAClient.exe EVENTLOG</summary>
    ''' <remarks>The FMA Client is no .NET program: the applications run where there is no entry
    ''' assembly, so that My.Application.Info describes them (LanriTra), not this program. Hence the
    ''' window runs in a second application domain with this program's settings.</remarks>
    <STAThread>
    Public Sub Main(Args As String())
        Dim Setup As New AppDomainSetup With {
            .ApplicationBase = AppDomain.CurrentDomain.BaseDirectory,
            .ConfigurationFile = AppDomain.CurrentDomain.SetupInformation.ConfigurationFile}
        Dim Host As AppDomain = AppDomain.CreateDomain("FMA Client", Nothing, Setup)
        Host.SetData("FirstCode", String.Join(" ", Args))
        Host.DoCallBack(AddressOf Run)
    End Sub

    Private Sub Run()
        Application.EnableVisualStyles()
        Application.Run(New frmFMAClient(CStr(AppDomain.CurrentDomain.GetData("FirstCode"))))
    End Sub
End Module
