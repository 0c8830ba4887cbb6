''' <summary>
''' Hosts the reminder-letter templates control and keeps the window's position and size in the
''' registry, under the key the control supplies. On Load the form is coloured and the control is
''' initialised. The captions are then built from the control's company, the status strip from the
''' menu number, and the saved bounds restored. On close the bounds are written back, but only in
''' normal window state, before the form disposes itself.
''' </summary>
Public Class frmDebtorRemindersControls

    ''' <summary>
    ''' Starts empty and is read only once, during Load, so a caller must set it before showing the
    ''' form for the status bar to carry it.
    ''' </summary>
    Private mstrZENVIVIAMenuNumber As String = ""

    Public Property FMAMenuNumber() As String
        Get
            Return mstrZENVIVIAMenuNumber
        End Get
        Set(ByVal strValue As String)
            mstrZENVIVIAMenuNumber = strValue
        End Set
    End Property

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        If Me.DesignMode = False Then

        End If

    End Sub

    Private Sub frmDebtorRemindersControls_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        ' Runs before Dispose, because saving reads the control's RegistryKey and the form's live
        ' bounds.
        Call RegSaveWindow()

        Me.Dispose()

    End Sub

    Private Sub frmDebtorRemindersControls_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' SET THE FORM BACKCOLOUR TO MATCH THE COMMAND BUTTONS BACKCOLOUR.

        Call SetBackColour(Me, FMABackColour)

        Me.UcDbtrRmdrLettersControls1.InitialiseControl()

        ' SET THE CAPTIONS
        Call SetFormCaptionsTJ5(sender, Me.UcDbtrRmdrLettersControls1.ucTJContlsFormHeader, LGS("litReminderLetters", "Reminder Letters"),
                                LGS("litTemplatesLibrary", "Templates Library"), Me.UcDbtrRmdrLettersControls1.FMACompany)

        ' SET THE STATUS BAR
        Call SetStatusStripFMA(Me.stsInfo, FMAMenuNumber)

        ' GET THE WINDOWS PREVIOUS DIMENSIONS
        Call RegLoadWindow()

    End Sub

    Private Sub RegSaveWindow()

        Dim wkeyRoot As String, regMyRegistry As Microsoft.VisualBasic.MyServices.RegistryProxy

        wkeyRoot = Me.UcDbtrRmdrLettersControls1.RegistryKey

        regMyRegistry = My.Computer.Registry

        ' Minimised or maximised bounds are skipped, so the last normal-state bounds stay stored
        ' for the next Load.
        If Me.WindowState = FormWindowState.Normal Then

            regMyRegistry.SetValue(wkeyRoot, "WinLeft", Me.Left, Microsoft.Win32.RegistryValueKind.DWord)

            regMyRegistry.SetValue(wkeyRoot, "WinTop", Me.Top, Microsoft.Win32.RegistryValueKind.DWord)

            regMyRegistry.SetValue(wkeyRoot, "WinWidth", Me.Width, Microsoft.Win32.RegistryValueKind.DWord)

            regMyRegistry.SetValue(wkeyRoot, "WinHeight", Me.Height, Microsoft.Win32.RegistryValueKind.DWord)

        End If

        regMyRegistry = Nothing

    End Sub

    Private Sub RegLoadWindow()

        Dim wkeyRoot As String, regMyRegistry As Microsoft.VisualBasic.MyServices.RegistryProxy

        wkeyRoot = Me.UcDbtrRmdrLettersControls1.RegistryKey

        regMyRegistry = My.Computer.Registry

        ' Captures the designer bounds before the registry overrides them, so PositionFormOnScreen
        ' gets both the original and the restored rectangle.
        Dim maxsize As New Rectangle(Left, Top, Width, Height)

        ' Each read falls back to the current value, so on a first run with no stored WinLeft the
        ' form keeps its designer position.
        Me.Left = If(regMyRegistry.GetValue(wkeyRoot, "WinLeft", Left), Left)
        Me.Top = If(regMyRegistry.GetValue(wkeyRoot, "WinTop", Top), Top)
        Me.Width = If(regMyRegistry.GetValue(wkeyRoot, "WinWidth", Width), Width)
        Me.Height = If(regMyRegistry.GetValue(wkeyRoot, "WinHeight", Height), Height)

        Call PositionFormOnScreen(Me, maxsize)

        regMyRegistry = Nothing

    End Sub

End Class
