Imports TJUI1.ucTJContlsFormHeader

''' <summary>
''' Hosts the worksheet organiser control and wires its events to a header caption, a status strip
''' and the window title. Loading runs on a BackgroundWorker: DoWork hands the worker to the
''' control, ProgressChanged shows an Escape hint, and RunWorkerCompleted either reports an error,
''' clears the status after a cancel, or builds or refreshes the view. The flags
''' mblnBackgroundWorker and mblnUserCancelled are shared by the Cancel button, FormClosing and the
''' worker handlers, so that Escape or closing while a load runs only requests cancellation. Window
''' bounds are read from the registry on Load and written back on closing, and Resize enforces a
''' minimum size.
''' </summary>
Public Class frmFMAWSO

    '***********************************************************************************************
    'Name: frmFMAWSO
    'Date: 12 Nov 2011
    'Type: Form
    'Desc: Main Window
    '***********************************************************************************************

    Private mintMinHeight As Integer = 510
    ''' <summary>
    ''' Resize raises Width or Height to these limits whenever the window is not minimised.
    ''' </summary>
    Private mintMinWidth As Integer = 1078

    ''' <summary>
    ''' True from the start of DoWork until RunWorkerCompleted; while set, Cancel and closing only
    ''' request cancellation.
    ''' </summary>
    Private mblnBackgroundWorker As Boolean = False
    Private mblnUserCancelled As Boolean = False
    ''' <summary>
    ''' Set when DoWork starts and passed to BuildWorksheet or RefreshBalances on completion.
    ''' </summary>
    Private mStarted As Date = Date.MinValue

    Private mstrForBalances As String = ""
    Private mstrFMAMenuNumber As String = ""

    Public Property FMAMenuNumber() As String
        Get
            Return mstrFMAMenuNumber
        End Get
        Set(Value As String)
            mstrFMAMenuNumber = Value
        End Set
    End Property

    ''' <summary>
    ''' The first character, upper-cased, becomes the shared company filter, and the second is kept
    ''' as the balances switch. For example "ab" gives filter "A" and switch "B", while "" clears
    ''' the filter and leaves the switch as it was.
    ''' </summary>
    Public WriteOnly Property FMASwitches() As String
        Set(ByVal Value As String)
            If Value.Length = 0 Then
                gstrCompanyFilter = ""
            Else
                gstrCompanyFilter = UCase(Strings.Left(Value, 1))
                If Value.Length > 1 Then
                    mstrForBalances = UCase(Mid$(Value, 2, 1))
                End If
            End If
        End Set
    End Property

    Public ReadOnly Property ForBalances() As Boolean
        Get
            Return (mstrForBalances = "B")
        End Get
    End Property

    ''' <summary>
    ''' True when the given switch string and this form agree on balances mode. For example "XB" on
    ''' a form whose switch is "B" gives True, and "X" on a form with no switch also gives True.
    ''' </summary>
    Public Function IsForBalances(value As String) As Boolean
        Dim strForBalances As String = ""
        If value.Length > 1 Then
            strForBalances = UCase(Mid$(value, 2, 1))
        End If
        Return ((strForBalances = "B") = ForBalances)
    End Function

    Public ReadOnly Property UserCancelled() As Boolean
        Get
            Return mblnUserCancelled
        End Get
    End Property

    Public ReadOnly Property FormText() As String
        Get
            Return mFormText
        End Get
    End Property

    Public ReadOnly Property Registry_Key() As String
        Get
            Return mRegistry_Key
        End Get
    End Property

    Private Const mFormText As String = "FMA WsO"
    Private Const mRegistry_Key As String = "HKEY_CURRENT_USER\SOFTWARE\TJ Systems\FMA Apps\WsO"

    Private Sub frmFMAWSO_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated
        ucFMAWSO.Activated()
    End Sub

    Private Sub frmFMAWSO_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load

        ' The control is initialised first because the caption call reads its FMACompany.
        ucFMAWSO.Initialise(Me)
        SetFormCaptionsTJ5(Me, ucTJContlsFormHeader, LGS("litFMASalesInvoicing_Name", "FMA Sales Invoicing"), LGS("litAppProdName", "FMA Worksheet Organiser"), ucFMAWSO.FMACompany)
        SetStatusStripFMA(stsInfo, FMAMenuNumber)
        SetBackColour(Me, FMABackColour())
        ucTJContlsFormHeader.HelpButton = True
        ucTJContlsFormHeader.HelpToolTip = LGS("litHelpFormSuffix", "Help")
        ' The button is moved above the client area so it stays hidden. Being the CancelButton, it
        ' still receives Escape, which routes to btnCancel_Click.
        Me.CancelButton = btnCancel
        btnCancel.TabStop = False
        btnCancel.Top = -30
        RegLoadWindow()

    End Sub


    Private Sub frmFMAWSO_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize

        If Me.WindowState <> FormWindowState.Minimized Then
            If Me.Height < mintMinHeight Then Me.Height = mintMinHeight
            If Me.Width < mintMinWidth Then Me.Width = mintMinWidth
            With ucTJContlsFormHeader
                ' The header spans the full width, and the worksheet control fills the space
                ' between it and the status strip. With a 29-pixel header and the strip at 475,
                ' the control is 446 pixels high.
                .SetBounds(0, 0, DisplayRectangle.Width, .Height)
            End With
            With ucFMAWSO
                .SetBounds(0, ucTJContlsFormHeader.Height, DisplayRectangle.Width, stsInfo.Top - ucTJContlsFormHeader.Height)
            End With
        End If

    End Sub

    Private Sub frmFMAWSO_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' The prompts are skipped when IsFMAAutoClose is set, so the window saves its bounds and
        ' closes without asking.
        If Not FMAClient_Interface.IsFMAAutoClose Then
            If mblnBackgroundWorker Then
                ' Closing during a load turns into a cancel request and the close is refused, so
                ' the user must close again after the worker finishes.
                btnCancel_Click(Me, Nothing)
                e.Cancel = True
                Exit Sub
            ElseIf ucFMAWSO.ProfileChanged Or ucFMAWSO.BalanceUpdated Then
                If MsgBoxTJ(LGS("litCancelConfirm", "Are you sure you want to cancel these changes?"), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me.Text) = Windows.Forms.DialogResult.No Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If
        End If
        RegSaveWindow()
        tmrWait.Enabled = False
        BackgroundWorker.Dispose()

    End Sub

    Private Sub frmFMAWSO_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Lets pending messages run before the form disposes itself.
        Application.DoEvents()
        Me.Dispose()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        If mblnBackgroundWorker Then
            ' Only the first press during a load signals cancellation; later presses do nothing
            ' until the worker completes.
            If Not mblnUserCancelled Then
                mblnUserCancelled = True
                stsInfo.Items(1).Visible = True
                stsInfo.Items(1).Text = "Cancel Pending"
                stsInfo.Refresh()
                ' Cancellation is flagged both on the worker and in the control, since the control
                ' runs the work through GetViewAsync.
                BackgroundWorker.CancelAsync()
                ucFMAWSO.CancelBackgroundWorker()
                Exit Sub
            End If
        Else
            Me.Close()
        End If

    End Sub

    Private Sub BackgroundWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker.DoWork

        Dim BGW As System.ComponentModel.BackgroundWorker = sender
        ' These flags are set on the worker thread, so until DoWork begins, Cancel still closes
        ' the form.
        mblnBackgroundWorker = True
        mblnUserCancelled = False
        mStarted = Now
        ucFMAWSO.GetViewAsync(BGW)

    End Sub

    Private Sub BackgroundWorker_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker.ProgressChanged

        ' The reported percentage is unused; any report shows the Escape hint unless a cancel is
        ' already pending.
        If Not mblnUserCancelled Then
            If Me.stsInfo.Items.Count <> 0 Then
                stsInfo.Items(1).Visible = True
                stsInfo.Items(1).Text = LGS("litPressEscape", "Press Escape to Cancel")
                stsInfo.Refresh()
            End If
        End If

    End Sub

    Private Sub BackgroundWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker.RunWorkerCompleted

        ' An error or a cancel clears both status items, and no view is built. Only a clean run
        ' reaches the ForUpdate branch.
        If e.Error IsNot Nothing Then
            MsgBoxTJ(e.Error.Message, , , mFormText)
            ucFMAWSO_EscapeChange("")
            ucFMAWSO_StatusChange("")
        Else
            If mblnUserCancelled Then
                ucFMAWSO_EscapeChange("")
                ucFMAWSO_StatusChange("")
            Else
                If ucFMAWSO.ForUpdate Then
                    ucFMAWSO.RefreshBalances(mStarted)
                Else
                    ucFMAWSO.BuildWorksheet(mStarted)
                End If
            End If
        End If
        ' The flag is cleared before EndBackgroundWorker, so Cancel and closing behave normally
        ' from then on.
        mblnBackgroundWorker = False
        Application.DoEvents()
        ucFMAWSO.EndBackgroundWorker()

    End Sub

    Public Sub StartTimer()

        tmrWait.Tag = ""
        ' Overrides the 600 ms interval set in the designer, and the empty Tag makes the dots
        ' restart at one.
        tmrWait.Interval = 1000
        tmrWait.Enabled = True

    End Sub

    Public Sub StopTimer()

        tmrWait.Enabled = False

    End Sub

    Private Sub tmrWait_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrWait.Tick

        ' Captured on the first tick, then kept between ticks, so the dots are appended to that
        ' saved text rather than to the text already showing dots.
        Static strStatusText As String
        If Len(strStatusText) = 0 Then strStatusText = stsInfo.Items(0).Text
        ' The Tag cycles "." to ".." to "..." and back to ".", so the text grows by one dot a
        ' second and then wraps.
        If tmrWait.Tag = "" Then
            tmrWait.Tag = "."
        ElseIf tmrWait.Tag = "." Then
            tmrWait.Tag = ".."
        ElseIf tmrWait.Tag = ".." Then
            tmrWait.Tag = "..."
        ElseIf tmrWait.Tag = "..." Then
            tmrWait.Tag = "."
        End If
        stsInfo.Items(0).Text = strStatusText & tmrWait.Tag
        stsInfo.Refresh()

    End Sub

    Private Sub ucFMAWSO_EscapeEnabled(ByVal Enabled As Boolean) Handles ucFMAWSO.EscapeEnabled

        ' Clearing CancelButton stops Escape from reaching the cancel logic while the control
        ' needs the key.
        If Enabled Then Me.CancelButton = btnCancel Else Me.CancelButton = Nothing

    End Sub

    Private Sub ucFMAWSO_EscapeChange(ByVal Text As String) Handles ucFMAWSO.EscapeChange

        If stsInfo.Items.Count <> 0 Then
            stsInfo.Items(1).Text = Text
            ' Item 1 is hidden whenever the text is empty.
            stsInfo.Items(1).Visible = (Text.Length > 0)
            stsInfo.Refresh()
        End If

    End Sub

    Private Sub ucFMAWSO_HeaderChange(ByVal Text As String) Handles ucFMAWSO.HeaderChange

        ucTJContlsFormHeader.CaptionLeft = Text

    End Sub

    Private Sub ucFMAWSO_StatusChange(ByVal Text As String) Handles ucFMAWSO.StatusChange

        If stsInfo.Items.Count <> 0 Then
            stsInfo.Items(0).Text = Text
            stsInfo.Refresh()
        End If

    End Sub

    Private Sub ucFMAWSO_TextChange(ByVal Text As String) Handles ucFMAWSO.TextChange

        ' "Budgets" gives "FMA WsO - Budgets", and an empty string gives "FMA WsO".
        If Text.Length > 0 Then Text = " - " + Text
        Me.Text = mFormText + Text

    End Sub


    Private Sub RegSaveWindow()

        With My.Computer.Registry
            Const KeyName As String = frmFMAWSO.mRegistry_Key
            ' Bounds are saved only in the Normal state, so maximised or minimised bounds never
            ' overwrite the stored ones.
            If Me.WindowState = FormWindowState.Normal Then
                .SetValue(KeyName, "WinLeft", Me.Left, Microsoft.Win32.RegistryValueKind.DWord)
                .SetValue(KeyName, "WinTop", Me.Top, Microsoft.Win32.RegistryValueKind.DWord)
                .SetValue(KeyName, "WinWidth", Me.Width, Microsoft.Win32.RegistryValueKind.DWord)
                .SetValue(KeyName, "WinHeight", Me.Height, Microsoft.Win32.RegistryValueKind.DWord)
            End If
        End With

    End Sub


    Private Sub RegLoadWindow()

        With My.Computer.Registry
            Const KeyName As String = frmFMAWSO.mRegistry_Key
            ' A missing WinWidth falls back to MinimumSize.Width. With no saved values and a zero
            ' minimum size, the test fails and the designer bounds are kept.
            If CInt(.GetValue(KeyName, "WinWidth", Me.MinimumSize.Width)) > 0 Then
                ' The bounds from before the restore are passed to PositionFormOnScreen with the
                ' restored ones.
                Dim recPrevious As New Rectangle(Me.Left, Me.Top, Me.Width, Me.Height)
                Me.Left = .GetValue(KeyName, "WinLeft", Me.Left)
                Me.Top = .GetValue(KeyName, "WinTop", Me.Top)
                Me.Width = .GetValue(KeyName, "WinWidth", Me.MinimumSize.Width)
                Me.Height = .GetValue(KeyName, "WinHeight", Me.MinimumSize.Height)
                PositionFormOnScreen(Me, recPrevious)
            End If
        End With

    End Sub

    Private Sub ucTJContlsFormHeader_HelpClicked() Handles ucTJContlsFormHeader.HelpClicked
        ucFMAWSO.ProcessHelpKey()
        ucFMAWSO.Focus()
    End Sub

End Class
