#Region " Imports "

#End Region

''' <summary>
''' Wraps the ucFMASearch control. It relays the control's events to the caller and switches between
''' a collapsed height for the criteria and an expanded height for results. It stores its position
''' and size under the registry key supplied by the control.
''' </summary>
Public Class frmFMASearch

#Region " Shared Events "

	''' <summary>
	''' Raised only for callers outside FMA. When IsCalledFromFMA is set, the chosen value goes to
	''' gApp.SendDataToFMAPrompt instead.
	''' </summary>
	Public Event ReturnField(value As String)
	''' <summary>
	''' Raised when a modal session ends by hiding the form. It is also raised on FormClosed if the
	''' form is still modal or in simple search mode.
	''' </summary>
	Public Event LogEnd(ByVal SearchMode As String, ByVal SearchType As String)

    ''' <summary>
    ''' Esc closes through btnEscape only while the control allows it. Setting CancelButton to
    ''' Nothing stops the form from reacting to Esc at all.
    ''' </summary>
    Private Sub ucFMASearch_EscapeAllowed(value As Boolean) Handles ucFMASearch.EscapeAllowed

        If value Then
            Me.CancelButton = ucFMASearch.btnEscape
        Else
            Me.CancelButton = Nothing
        End If

    End Sub

    ''' <summary>
    ''' A modal form is hidden rather than closed, so the instance survives. IsModal is cleared
    ''' first so that a later Close is not handled as modal a second time.
    ''' </summary>
    Private Sub ucFMASearch_EscapeClicked() Handles ucFMASearch.EscapeClicked

        If Me.IsModal Then
            Me.IsModal = False
            Me.Hide()
            RaiseEvent LogEnd(ucFMASearch.SearchMode, ucFMASearch.SearchType)
        Else
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' A MaximumSize of 0,0 removes the height cap set by NewSearch or ResizeForm, so the results
    ''' grid can show. The remembered expanded height is applied only in the Normal state and only
    ''' when it is larger than the current height.
    ''' </summary>
    Private Sub ucFMASearch_FindNowClicked() Handles ucFMASearch.FindNowClicked

        Me.MaximumSize = New Drawing.Size(0, 0)

        If Me.WindowState = FormWindowState.Normal Then
            If mintExpandedHeight > Me.Height Then
                Me.Height = mintExpandedHeight
            End If
        End If
        Me.BringToFront()

    End Sub

    Private Sub ucFMASearch_NewSearchClicked() Handles ucFMASearch.NewSearchClicked

        ' Locking the maximum height to the minimum collapses the form to the criteria area and
        ' stops it from being stretched vertically.
        Me.MaximumSize = New Drawing.Size( _
            MaximumWidth, MinimumSize.Height)

        Me.Height = MinimumSize.Height
        Me.BringToFront()

    End Sub

    ''' <summary>
    ''' Converts the client size the control asks for into an outer form size. For example, with the
    ''' form 666 wide and stsInfo 650, BoardersWidth is 16, so a request for 648 gives a minimum
    ''' width of 664. The height adds the control's Top (27), the strip height (22) and the frame
    ''' below the strip.
    ''' </summary>
    Private Sub ucFMASearch_ResizeForm(width As Integer, height As Integer) Handles ucFMASearch.ResizeForm

        width += BoardersWidth
        height += ucFMASearch.Top + stsInfo.Height + BoardersHeight

        Me.MinimumSize = New Drawing.Size(width, height)

        ' With the grid hidden, the maximum height equals the minimum height, so only the width
        ' can change.
        If ucFMASearch.pnlGridContain.Visible = False Then
            Me.MaximumSize = New Drawing.Size(MaximumWidth, height)
            Me.Height = MinimumSize.Height
        End If

    End Sub

    ''' <summary>
    ''' The FMA path always ends a modal session, whatever MultiSelect is. Other callers get the
    ''' ReturnField event. Their form is then hidden only for single selection, so a multi-select
    ''' search stays open for more picks.
    ''' </summary>
    Private Sub ucFMASearch_ReturnField(value As String) Handles ucFMASearch.ReturnField

        RunningUnderIDE()

        With ucFMASearch

            If .IsCalledFromFMA Then
                ' The enum values are passed to the FMA prompt as plain integers.
                Dim intFMAMode As Integer = .SearchMode
                Dim intFMAType As Integer = .SearchType
                gApp.SendDataToFMAPrompt(value, intFMAMode, intFMAType)
                If IsModal Then
                    IsModal = False
                    Hide()
                    RaiseEvent LogEnd(ucFMASearch.SearchMode, ucFMASearch.SearchType)
                End If
            Else
                RaiseEvent ReturnField(value)
            End If

            If Not .MultiSelect Then
                If Not .IsCalledFromFMA Then
                    If IsModal Then
                        IsModal = False
                        Hide()
                        RaiseEvent LogEnd(ucFMASearch.SearchMode, ucFMASearch.SearchType)
                    Else
                        Hide()
                    End If
                End If
            End If

        End With

    End Sub

    Private Sub ucFMASearch_StatusInfo(ByVal text As String) Handles ucFMASearch.StatusInfo

        ' Item 0 is the label set to Spring, so it takes all free width for the text.
        If stsInfo.Items.Count > 0 Then stsInfo.Items(0).Text = text

    End Sub

    Private Sub frmFMASearch_Activated(sender As Object, e As EventArgs) _
      Handles Me.Activated

        ucFMASearch.Activated()

    End Sub

    ''' <summary>
    ''' Order: the control's cleanup runs first, then the geometry is saved while the bounds are
    ''' still valid, then LogEnd, and Dispose runs only for callers outside FMA.
    ''' </summary>
    Private Sub frmFMASearch_FormClosed(sender As Object, _
      e As System.Windows.Forms.FormClosedEventArgs) _
      Handles Me.FormClosed

        Me.ucFMASearch.FormClosed()

        Me.RegSaveWindow()

        ' 26734 : Testing - 4,230. Help request
        ' May have been a crash due to getting multiple
        ' LogEnd events and processing them.
        If IsModal Or ucFMASearch.SearchMode = SearchModes.SEARCH_MODE_SIMPLE Then
            RaiseEvent LogEnd(Me.ucFMASearch.SearchMode, Me.ucFMASearch.SearchType)
        End If

        If Not (ucFMASearch.IsCalledFromFMA) Then
            MyBase.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' When IsFMAAutoClose is set, the close goes ahead untouched and the control's FormClosing is
    ''' skipped. Otherwise a modal close is cancelled and turned into a hide. IsModal is cleared so
    ''' the next close really closes the form.
    ''' </summary>
    Private Sub frmFMASearch_FormClosing(sender As Object, _
      e As System.Windows.Forms.FormClosingEventArgs) _
      Handles Me.FormClosing

        If Not FMAClient_Interface.IsFMAAutoClose Then

            ucFMASearch.FormClosing()

            If IsModal Then
                IsModal = False
                e.Cancel = True
                Hide()
                RaiseEvent LogEnd(Me.ucFMASearch.SearchMode, Me.ucFMASearch.SearchType)
            End If

        End If

    End Sub

    ''' <summary>
    ''' The saved geometry is loaded before the first Shown. Shown then applies the stored width.
    ''' </summary>
    Private Sub frmFMASearch_Load(sender As Object, e As EventArgs) _
      Handles Me.Load

        UcTJContlsFormHeader1.HelpButton = True
        UcTJContlsFormHeader1.HelpToolTip = _
          LGS("litHelpFormSuffix", "Help", TextSuffixes.tsNone, "", "", False, False, Nothing)

        RegLoadWindow()

        SetStatusStripFMA(stsInfo, ucFMASearch.Company, 0)

    End Sub

    Private Sub frmFMASearch_Resize(sender As Object, e As EventArgs) _
      Handles Me.Resize

        ' Skipped when minimized, because the sizes are then meaningless.
        If (Me.WindowState <> FormWindowState.Minimized) Then

            With ucFMASearch

                ' Any height the user drags past the collapsed minimum plus the control's
                ' ExpandedHeight becomes the new remembered expanded height.
                If Me.Height > MinimumSize.Height + .ExpandedHeight Then
                    mintExpandedHeight = Me.Height
                End If

                ' Stretches the control to the header's width and down to the top of the status
                ' strip.
                .SetBounds( _
                    .Left, .Top, UcTJContlsFormHeader1.Width, stsInfo.Top - .Top)

            End With

        End If

    End Sub

    Private Sub frmFMASearch_Shown(sender As Object, e As EventArgs) _
      Handles Me.Shown

        ' Only widens the form, never narrows it below its current width.
        If mintExpandedWidth > Me.Width Then
            Me.Width = mintExpandedWidth
        End If

        ucFMASearch.Focus()

        Me.BringToFront()

    End Sub

#End Region

#Region " Private Procedures "

    ''' <summary>
    ''' Zero means nothing loaded yet. RegLoadWindow fills these fields, and Resize updates the
    ''' height while the form is open.
    ''' </summary>
    Private mintExpandedWidth As Integer = 0
    Private mintExpandedHeight As Integer = 0
    Private mblnIsModal As Boolean = False

    ''' <summary>
    ''' Only Normal-state bounds are stored. The height written is the remembered expanded height,
    ''' not the current one, so a form closed while collapsed still reopens at its results size.
    ''' </summary>
    Private Sub RegSaveWindow()

        Dim strRegistrySection As String = ucFMASearch.RegistryKey

        With My.Computer.Registry
            If Me.WindowState = FormWindowState.Normal Then
                .SetValue(strRegistrySection, "WinLeft", Me.Left, Microsoft.Win32.RegistryValueKind.DWord)
                .SetValue(strRegistrySection, "WinTop", Me.Top, Microsoft.Win32.RegistryValueKind.DWord)
                .SetValue(strRegistrySection, "WinWidth", Me.Width, Microsoft.Win32.RegistryValueKind.DWord)
                If mintExpandedHeight <> 0 Then
                    .SetValue(strRegistrySection, "WinHeight", mintExpandedHeight, Microsoft.Win32.RegistryValueKind.DWord)
                End If
            End If
        End With

    End Sub

    ''' <summary>
    ''' The starting bounds are captured before any move and handed to PositionFormOnScreen. The
    ''' search type is set before this runs, because the key comes from the control.
    ''' </summary>
    Private Sub RegLoadWindow()

        Dim rectBounds As Drawing.Rectangle

        Dim strRegistrySection As String = ucFMASearch.RegistryKey

        rectBounds = New Drawing.Rectangle(Me.Left, Me.Top, Me.Width, Me.Height)

        Dim intLeft As Integer
        Dim intTop As Integer

        With My.Computer.Registry
            intLeft = CInt(.GetValue(strRegistrySection, "WinLeft", Me.Left))
            intTop = CInt(.GetValue(strRegistrySection, "WinTop", Me.Top))
            mintExpandedWidth = CInt(.GetValue(strRegistrySection, "WinWidth", MinimumSize.Width))
            mintExpandedHeight = CInt(.GetValue(strRegistrySection, "WinHeight", MinimumSize.Height + ucFMASearch.ExpandedHeight))

            ' Raises small stored heights to the minimum. For example, with a MinimumSize.Height
            ' of 157 and an ExpandedHeight of 300, a stored 400 becomes 457.
            If mintExpandedHeight < (MinimumSize.Height + ucFMASearch.ExpandedHeight) Then
                mintExpandedHeight = MinimumSize.Height + ucFMASearch.ExpandedHeight
            End If

            ' A width of zero means no usable saved width. Account and sub-ledger searches then
            ' default to 1000 wide, and the form is centred on the screen. For example, on a
            ' 1920-wide screen it goes to (1920-1000)\2 = 460.
            If mintExpandedWidth = 0 Then
                If (ucFMASearch.SearchType = SearchTypes.SEARCH_TYPE_ACCOUNT) Or _
                  (ucFMASearch.SearchType = SearchTypes.SEARCH_TYPE_SUBLEDGERACCOUNT) Or _
                  (ucFMASearch.SearchType = SearchTypes.SEARCH_TYPE_SUBLEDGER_CREDITORS) Or _
                  (ucFMASearch.SearchType = SearchTypes.SEARCH_TYPE_SUBLEDGER_DEBTORS) Then
                    Me.Width = 1000
                End If
                intLeft = (My.Computer.Screen.Bounds.Size.Width - Me.Width) \ 2
                ' Centres the expanded height rather than the current collapsed height.
                intTop = (My.Computer.Screen.Bounds.Size.Height - (Me.Height + ucFMASearch.ExpandedHeight)) \ 2
            End If

            Me.Left = intLeft
            Me.Top = intTop

            PositionFormOnScreen(Me, rectBounds)
        End With

    End Sub

#End Region

#Region " Properties "

    Private ReadOnly Property MaximumWidth() As Integer
        Get
            ' The primary screen's width is used as the horizontal cap whenever a maximum height
            ' is set.
            Return (My.Computer.Screen.Bounds.Width)
        End Get
    End Property

    Private ReadOnly Property BoardersWidth() As Integer
        Get
            ' The strip spans the client width, so this gives the side frame width.
            Return Me.Width - stsInfo.Width
        End Get
    End Property

    Private ReadOnly Property BoardersHeight() As Integer
        Get
            ' The frame height below the status strip.
            Return Me.Height - stsInfo.Top - stsInfo.Height
        End Get
    End Property

    Friend Property Company() As String
        Get
            Return ucFMASearch.Company
        End Get
        Set(value As String)
            ucFMASearch.Company = value
        End Set
    End Property

  Friend Property AssetLedger() As String
    Get
      Return ucFMASearch.AssetLedger
    End Get
    Set(value As String)
      ucFMASearch.AssetLedger = value
    End Set
  End Property

  Friend Property SubLedgersAllowed() As String
    Get
      Return ucFMASearch.SubLedgersAllowed
    End Get
    Set(value As String)
      ucFMASearch.SubLedgersAllowed = value
    End Set
  End Property

    Friend Property SearchMode() As SearchModes
        Get
            Return ucFMASearch.SearchMode
        End Get
        Set(value As SearchModes)
            ucFMASearch.SearchMode = value
            ' A taskbar entry and minimize box appear only for modes above SEARCH_MODE_SELECT.
            Me.ShowInTaskbar = (value > SearchModes.SEARCH_MODE_SELECT)
            Me.MinimizeBox = (value > SearchModes.SEARCH_MODE_SELECT)
        End Set
    End Property

	Friend Property SearchType() As SearchTypes
		Get
			Return ucFMASearch.SearchType
		End Get
		Set(value As SearchTypes)
            ' Work is done only on a real change. DoEvents lets the control finish handling the
            ' new type before the geometry for that type's registry key is loaded.
            If ucFMASearch.SearchType <> value Then
                ucFMASearch.SearchType = value
                Application.DoEvents()
                RegLoadWindow()
                UcTJContlsFormHeader1.CaptionLeft = ucFMASearch.Text
                UcTJContlsFormHeader1.CaptionRight = ""
            End If
		End Set
	End Property

    Friend Property MultiSelect() As Boolean
        Get
            Return ucFMASearch.MultiSelect
        End Get
        Set(value As Boolean)
            ucFMASearch.MultiSelect = value
        End Set
    End Property

    Public ReadOnly Property hwnd() As Long
        Get
            ' The window handle is returned as a 64-bit value for callers.
            Return Me.Handle.ToInt64()
        End Get
    End Property

    Public WriteOnly Property IsCalledFromFMA() As Boolean
        Set(value As Boolean)
            ucFMASearch.IsCalledFromFMA = value
            ' Under FMA the window title copies the control's text.
            If value Then Me.Text = ucFMASearch.Text
        End Set
    End Property

    ''' <summary>
    ''' Set by the caller for modal use. Every path that ends the session clears it.
    ''' </summary>
    Friend Property IsModal() As Boolean
        Get
            Return mblnIsModal
        End Get
        Set(value As Boolean)
            mblnIsModal = value
        End Set
    End Property

    Friend ReadOnly Property Description() As String
        Get
            Return ucFMASearch.Description
        End Get
    End Property

#End Region

#Region " Constructor "

    Public Sub New()

		InitializeComponent()

        ' Enter runs Find Now. Esc runs Escape until EscapeAllowed changes it.
        Me.AcceptButton = ucFMASearch.btnFindNow
        Me.CancelButton = ucFMASearch.btnEscape

	End Sub

#End Region

    ''' <summary>
    ''' Focus goes back to the control after help so that typing continues there.
    ''' </summary>
    Private Sub ucTJContlsFormHeader_HelpClicked() Handles UcTJContlsFormHeader1.HelpClicked

        ucFMASearch.ProcessHelpKey()
        ucFMASearch.Focus()

    End Sub

  ''' <summary>
  ''' Passes straight through to the control.
  ''' </summary>
  Friend Sub SetFMAColour()
    ucFMASearch.SetFMAColour()
  End Sub

End Class
