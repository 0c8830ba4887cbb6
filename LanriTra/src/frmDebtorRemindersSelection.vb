Option Explicit On

Imports System.ComponentModel
Imports System.Windows.Forms
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Export.Pdf.Section
Imports GrapeCity.ActiveReports.Document
Imports Microsoft
Imports Microsoft.Win32

''' <summary>
''' Reacts to events raised by the selection panel. The form's size limits change to match the
''' panel's state: a short fixed-height strip while search criteria are shown, and a taller
''' resizable window once results are found.
''' </summary>
Public Class frmDebtorRemindersSelection

#Region "Class Variables"

    ''' <summary>
    ''' Width read from the registry on load and applied in Shown. Shown only widens the form, so 0
    ''' leaves the designer width alone.
    ''' </summary>
    Dim mintExpandedWidth As Int32 = 0
    ''' <summary>
    ''' Tallest height seen while results were shown. FindNowClicked restores it, and RegSaveWindow
    ''' stores it only when non-zero.
    ''' </summary>
    Dim mintExpandedHeight As Int32 = 0

    ' variable to store current company in calling menu items
    ' e.g. Sales Ledger = SL, Purchase Ledger = PL, General Ledger = GL
    Dim mstrFMAMenuNumber As String = ""
    ''' <summary>
    ''' Passed to SetStatusStripFMA during Load, so it must be set before the form is shown.
    ''' </summary>
    Public Property FMAMenuNumber() As String
        Set(ByVal Value As String)
            mstrFMAMenuNumber = Value
        End Set
        Get
            Return mstrFMAMenuNumber
        End Get
    End Property

#End Region


#Region "Events"

    ''' <summary>
    ''' Sets the minimum and maximum heights to the same 400, which locks the height. Width can
    ''' still grow up to the primary screen width.
    ''' </summary>
    Private Sub UcDbtrRmdrAccounts_BackToLettersClicked() Handles UcDbtrRmdrAccounts.BackToLettersClicked
        Me.MinimumSize = New Size(840, 400)
        Me.MaximumSize = New Size(MaximumWidth, Me.MinimumSize.Height)
        Me.Height = Me.MinimumSize.Height
        Me.BringToFront()
    End Sub

    ''' <summary>
    ''' An empty value gives just the translated title. A value of "Acme" gives "Reminders Selection
    ''' - Acme" in the default language.
    ''' </summary>
    Private Sub UcDbtrRmdrAccounts_CaptionRight(ByVal value As String) Handles UcDbtrRmdrAccounts.CaptionRight
        If value.Length > 0 Then
            Me.UcTJContlsFormHeader.CaptionLeft = LGS("litRemindersSelection", "Reminders Selection") & " - " & value
        Else
            Me.UcTJContlsFormHeader.CaptionLeft = LGS("litRemindersSelection", "Reminders Selection")
        End If

    End Sub

    ''' <summary>
    ''' Escape only closes the form while the panel allows it. Otherwise the form has no
    ''' CancelButton.
    ''' </summary>
    Private Sub ucDbtrRmdrAccounts_EscapeAllowed(ByVal value As Boolean) Handles UcDbtrRmdrAccounts.EscapeAllowed

        If value = True Then
            Me.CancelButton = UcDbtrRmdrAccounts.btnEscape
        Else
            Me.CancelButton = Nothing
        End If
    End Sub

    Private Sub ucDbtrRmdrAccounts_EscapeClicked() Handles UcDbtrRmdrAccounts.EscapeClicked
        Me.Close()
    End Sub

    ''' <summary>
    ''' A maximum of 0,0 removes the upper limit so the form can grow for results. The remembered
    ''' taller height is restored only in Normal state, and only if it is larger than the current
    ''' height. DoEvents lets the resize settle before the panel is told it is active.
    ''' </summary>
    Private Sub ucDbtrRmdrAccounts_FindNowClicked() Handles UcDbtrRmdrAccounts.FindNowClicked
        Me.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MinimumSize = New Size(840, 630)   'set back to normal size
        If Me.WindowState = FormWindowState.Normal Then
            If mintExpandedHeight > Me.Height Then
                Me.Height = mintExpandedHeight
            End If
        End If

        Application.DoEvents()
        UcDbtrRmdrAccounts.Activated(True)
        Me.BringToFront()
    End Sub

    ''' <summary>
    ''' Collapses to the same fixed 400-high strip as BackToLettersClicked.
    ''' </summary>
    Private Sub ucDbtrRmdrAccounts_NewSearchClicked() Handles UcDbtrRmdrAccounts.NewSearchClicked
        Me.MinimumSize = New Size(840, 400)
        Me.MaximumSize = New Size(MaximumWidth, Me.MinimumSize.Height)
        Me.Height = Me.MinimumSize.Height
        Me.BringToFront()
    End Sub

    ''' <summary>
    ''' Converts the panel's required size into form size by adding the frame and the space above
    ''' and below the panel. For example, a 16px frame width turns a panel width of 800 into a
    ''' minimum form width of 816. With the grid visible, 260 more is allowed and the height stays
    ''' free. Otherwise the height is locked at the minimum.
    ''' </summary>
    Private Sub ucDbtrRmdrAccounts_ResizeForm(ByVal width As Integer, ByVal height As Integer) Handles UcDbtrRmdrAccounts.ResizeForm
        ' override aspects to make a minimum size for the form
        ' which accounts for the sizes of all other controls
        width += BoardersWidth
        height += UcDbtrRmdrAccounts.Top + stsInfo.Height + BoardersHeight

        If UcDbtrRmdrAccounts.pnlGridContain.Visible Then
            Me.MinimumSize = New System.Drawing.Size(width, height + 260)
        Else
            Me.MinimumSize = New System.Drawing.Size(width, height)
            Me.MaximumSize = New System.Drawing.Size(MaximumWidth, height)
            Me.Height = Me.MinimumSize.Height
        End If

    End Sub

    ''' <summary>
    ''' Item 0 is tsslRecordCount, the spring label that fills the strip.
    ''' </summary>
    Private Sub ucDbtrRmdrAccounts_StatusInfo(ByVal text As String) Handles UcDbtrRmdrAccounts.StatusInfo
        stsInfo.Items(0).Text = text
    End Sub
    ''' <summary>
    ''' Passes False here, whereas FindNowClicked passes True after a search.
    ''' </summary>
    Private Sub Me_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated
        UcDbtrRmdrAccounts.Activated(False)
    End Sub

    ''' <summary>
    ''' The panel is notified first. Bounds are then saved while the form still holds them.
    ''' </summary>
    Private Sub Me_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed


        UcDbtrRmdrAccounts.FormClosed()

        'store current position and size in registry for next load

        RegSaveWindow()

        '23/02/2009 Shouldn't need to do this but necessary till .net 3.5 SP1 apparently adresses this problem
        MyBase.Dispose()

    End Sub


    ''' <summary>
    ''' Restores the saved position before captions and the status strip are set. Saved width and
    ''' height wait until Shown and FindNowClicked.
    ''' </summary>
    Private Sub frmDebtorRemindersSelection_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        SetBackColour(Me, FMABackColour())

        RegLoadWindow()

        SetFormCaptionsTJ5(sender, Me.UcTJContlsFormHeader, LGS("litReminderLetters", "Reminder Letters"), LGS("litRemindersSelection", "Reminders Selection"), UcDbtrRmdrAccounts.FMACompany)

        SetStatusStripFMA(stsInfo, FMAMenuNumber, 0)

    End Sub

    ''' <summary>
    ''' Remembers a height as expanded only when it exceeds the minimum plus the panel's
    ''' ExpandedHeight. It then stretches the panel to the header width and down to the top of the
    ''' status strip.
    ''' </summary>
    Private Sub Me_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize

        If Me.WindowState <> FormWindowState.Minimized Then

            ' override generic behaviour which sizes and positions all controls.
            With Me.UcDbtrRmdrAccounts
                If Me.WindowState = FormWindowState.Normal AndAlso Me.Height > (Me.MinimumSize.Height + .ExpandedHeight) Then
                    mintExpandedHeight = Me.Height
                End If
                .SetBounds(.Left, .Top, Me.UcTJContlsFormHeader.Width, Me.stsInfo.Top - .Top)
            End With

            'prevent the form going off bottom of screen
            If Me.WindowState <> FormWindowState.Maximized Then
                ' Example: with a working-area height of 1040, a form with Top 900 and Height 400
                ' moves to Top 640. A form 1200 high is cut to 1040 and placed at the working-area top.
                If Me.Top + Me.Height > Screen.FromControl(Me).WorkingArea.Bottom Then
                    If Me.Height > Screen.FromControl(Me).WorkingArea.Height Then
                        Me.Height = Screen.FromControl(Me).WorkingArea.Height
                        Me.Top = Screen.FromControl(Me).WorkingArea.Top
                    Else
                        Me.Top = Screen.FromControl(Me).WorkingArea.Bottom - Me.Height
                    End If
                End If
            End If
        End If


    End Sub

    ''' <summary>
    ''' Only widens, never narrows, so a saved width below the current width is ignored.
    ''' </summary>
    Private Sub Me_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        'resize to previous window width
        If mintExpandedWidth > Me.Width Then
            Me.Width = mintExpandedWidth
        End If

        UcDbtrRmdrAccounts.Focus()
        Me.BringToFront()
    End Sub

#End Region

#Region "FormStateControl"

    ''' <summary>
    ''' Saves only in Normal state, so maximised bounds are never stored. The height written is
    ''' mintExpandedHeight rather than the current height, so closing while collapsed keeps the
    ''' taller results height.
    ''' </summary>
    Private Sub RegSaveWindow()
        'store current position and size in registry for next load
        Dim strSubKey As String = Me.UcDbtrRmdrAccounts.RegistryKey
        With My.Computer.Registry
            If Me.WindowState = FormWindowState.Normal Then
                .SetValue(strSubKey, "WinLeft", Me.Left, RegistryValueKind.DWord)
                .SetValue(strSubKey, "WinTop", Me.Top, RegistryValueKind.DWord)
                .SetValue(strSubKey, "WinWidth", Me.Width, RegistryValueKind.DWord)
                If mintExpandedHeight <> 0 Then
                    .SetValue(strSubKey, "WinHeight", mintExpandedHeight, RegistryValueKind.DWord)
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Captures the designer bounds before applying the saved position so PositionFormOnScreen can
    ''' correct an off-screen result. Width and height are only read into the fields here.
    ''' </summary>
    Private Sub RegLoadWindow()
        Dim strSubKey As String = Me.UcDbtrRmdrAccounts.RegistryKey
        With My.Computer.Registry
            Dim formScreen As Rectangle = New Rectangle(Me.Left, Me.Top, Me.Width, Me.Height)
            Me.Left = If(.GetValue(strSubKey, "WinLeft", Me.Left), Me.Left)
            Me.Top = If(.GetValue(strSubKey, "WinTop", Me.Top), Me.Top)

            'prevent the form from appearing off screen
            PositionFormOnScreen(Me, formScreen)

            mintExpandedWidth = .GetValue(strSubKey, "WinWidth", MinimumSize.Width)
            mintExpandedHeight = .GetValue(strSubKey, "WinHeight", MinimumSize.Height + Me.UcDbtrRmdrAccounts.ExpandedHeight)
            ' Floors the saved height so the expanded form always has room for the panel's
            ' ExpandedHeight.
            If mintExpandedHeight < Me.MinimumSize.Height + Me.UcDbtrRmdrAccounts.ExpandedHeight Then
                mintExpandedHeight = Me.MinimumSize.Height + Me.UcDbtrRmdrAccounts.ExpandedHeight
            End If

        End With

    End Sub


#End Region

#Region "ResizeHandlingProperties"
    ''' <summary>
    ''' Uses the primary screen's full width, including taskbar areas.
    ''' </summary>
    Private ReadOnly Property MaximumWidth() As Integer
        Get
            Return My.Computer.Screen.Bounds.Width
        End Get
    End Property


    ''' <summary>
    ''' The status strip spans the client width, so the difference is the left plus right frame
    ''' width.
    ''' </summary>
    Private ReadOnly Property BoardersWidth() As Integer
        Get
            Return Me.Width - stsInfo.Width
        End Get
    End Property

    ''' <summary>
    ''' The strip sits at the bottom of the client area, so this gives the title bar plus top and
    ''' bottom frame.
    ''' </summary>
    Private ReadOnly Property BoardersHeight() As Integer
        Get
            Return Me.Height - stsInfo.Top - stsInfo.Height
        End Get
    End Property


#End Region


#Region "Initialisation"

    ''' <summary>
    ''' Escape closes the form by default until the panel raises EscapeAllowed(False). The panel is
    ''' initialised only at run time, not in the designer.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        Me.CancelButton = UcDbtrRmdrAccounts.btnEscape
        If Not Me.DesignMode Then
            Me.UcDbtrRmdrAccounts.InitialiseControl()
            Application.DoEvents()

            Me.UcTJContlsFormHeader.HelpButton = True
            Me.UcTJContlsFormHeader.HelpToolTip = LGS("litHelpFormSuffix", "Help")
            Me.UcTJContlsFormHeader.CaptionLeft = UcDbtrRmdrAccounts.Text
            Me.UcTJContlsFormHeader.CaptionRight = ""

        End If

    End Sub


#End Region

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean


        ' Help handling gets the key first. If it declines, a default message skips the base call,
        ' and the function returns False.
        If Not hlpREMINDER.ProcessCmdKeyForHelp(keyData, Me, "FMADbtrRmdrSelectionTemplate", "", gApp.FMADevMode) Then
            If Not msg = Nothing Then
                Return MyBase.ProcessCmdKey(msg, keyData)
            End If
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' The header help button behaves like pressing F1, with no real message.
    ''' </summary>
    Private Sub UcTJContlsFormHeader_HelpClicked() Handles UcTJContlsFormHeader.HelpClicked
        Me.ProcessCmdKey(Nothing, Keys.F1)
    End Sub
End Class
