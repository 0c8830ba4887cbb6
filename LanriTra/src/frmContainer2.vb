Imports TJUI1

''' <summary>
''' Hosts each enquiry screen as a page of c1Tab that holds a ucTJContlsFormHeader and the screen's
''' UserControl. Per-tab state lives on the page and the header rather than in fields: the help
''' object, the menu number and the registered cancel button. TabCancel, TabControl and TabHeader
''' recover that state by scanning the page's controls.
''' </summary>
Public Class frmContainer2

    ''' <summary>
    ''' Registry path under HKEY_CURRENT_USER where RegSaveWindow writes the WinLeft, WinTop,
    ''' WinWidth and WinHeight DWORD values and RegLoadWindow reads them back.
    ''' </summary>
    Private Const Registry_Key As String = "HKEY_CURRENT_USER\SOFTWARE\VELMENEX Systems\FMA Apps\Container2"

    ''' <summary>
    ''' Header of the currently selected tab. It is refreshed only by c1Tab_SelectedIndexChanged,
    ''' and while it is Nothing, Me_HeaderChange drops any caption text it is given.
    ''' </summary>
    Private mFormHeader As ucTJContlsFormHeader = Nothing
    ''' <summary>
    ''' Screen control of the currently selected tab, taken from TabControl when the selection
    ''' changes and given focus there.
    ''' </summary>
    Private mUserControl As UserControl = Nothing

    ' Form Minimum size - all controls must fit
    Private mintMinHeight As Integer = 740
    ''' <summary>
    ''' Me_Resize enforces this and mintMinHeight on every resize that is not a minimise, so the
    ''' window can never be dragged smaller than 1070 by 740.
    ''' </summary>
    Private mintMinWidth As Integer = 1070

    ''' <summary>
    ''' Progress marker shown in OpenProgram's error message. Whole numbers mark steps in
    ''' OpenProgram and the helpers add 0.1 per sub-step, so a failure while adding the header in
    ''' AddControls after step 24 reports 24.2.
    ''' </summary>
    Private mdecErrorId As Decimal = 0

    ''' <summary>
    ''' True only while AddTabPage is adding and selecting a page; c1Tab_SelectedIndexChanged
    ''' returns immediately while it is set.
    ''' </summary>
    Private mblnAddTab As Boolean = False

    ''' <summary>
    ''' Caption passed to MsgBoxTJ for every error box; it returns the form's AccessibleName, which
    ''' the designer never sets.
    ''' </summary>
    Friend ReadOnly Property Title() As String
        Get
            Return Me.AccessibleName
        End Get
    End Property

    ''' <summary>
    ''' Opens the screen for ProgramName as a tab, or selects the tab if one already exists for the
    ''' same company, program and parameters. Returns True on success and False when the program is
    ''' unknown or the screen refuses to initialise. If an exception is caught, the function falls
    ''' through and returns the default False.
    ''' </summary>
    Public Function OpenProgram(ByVal ProgramName As String, _
        ByVal Parameters As String, _
        ByVal FMAMenuText As String, _
        ByVal FMAMenuNumber As String, _
        ByVal FMAMenuParentText As String, _
        ByVal FMACompany As Object, _
        ByVal Help As Object) As Boolean

        Try

            ' The wait cursor and the loading panel stay up until step 999, so every successful
            ' path must reach the end to restore them.
            Me.Cursor = Cursors.WaitCursor
            mdecErrorId = 0

            ' Check if browse mode is required
            Dim strBrowse As String = ""
            ' The second character of Parameters selects browse mode, but only when there are at
            ' least two characters after trailing blanks are removed. For example, "AB" gives
            ' strBrowse "B", while "A" or "A " gives an empty string.
            If Parameters.TrimEnd.Length > 1 Then
                strBrowse = Mid(Parameters, 2, 1).Trim
            End If

            ' Build a name for the tab to look for
            mdecErrorId = 1
            ' Tab identity combines program, browse flag and a leading "A" in Parameters. For
            ' example, GRENQ with "AB" becomes "GRENQB-A", and GRENQ with "XB" becomes "GRENQB".
            Dim strTabName As String = ProgramName & strBrowse
            If Strings.Left(Parameters, 1).Equals("A") Then
                strTabName &= "-A"
            End If

            ' Append company number
            mdecErrorId = 2
            ' Prefixing the company number keeps the same screen for two companies in separate
            ' tabs. For example, company 1 and "GRENQB-A" give "1GRENQB-A". FMACompany is
            ' late-bound, so it must expose Number.
            Dim strCompanyTabName As String = FMACompany.Number & strTabName

            ' Menu Text
            mdecErrorId = 3
            Dim strMenuText As String = strTabName
            If FMAMenuText IsNot Nothing Then
                ' Without menu text, the tab caption falls back to the built tab name such as
                ' "GRENQB-A".
                strMenuText = FMAMenuText
            End If

            ' Menu Parent Text (Tooltip)
            Dim strMenuParentText As String = strMenuText
            If FMAMenuParentText IsNot Nothing Then
                ' The tooltip becomes a breadcrumb, for example parent "Purchasing" and text "GRN
                ' Enquiry" give "Purchasing / GRN Enquiry"; without a parent it is just the menu
                ' text.
                strMenuParentText = FMAMenuParentText & " / " & strMenuText
            End If

            mdecErrorId = 4

            mdecErrorId = 5
            lblLoading.Text = LGS("litOpening", "Opening %1", TextSuffixes.tsEllipsis, strMenuParentText, "", False, False, Nothing)
            pnlLoading.Visible = True
            ' DoEvents lets the loading panel paint before the slow work below blocks the UI
            ' thread.
            Application.DoEvents()

            mdecErrorId = 6
            Dim FMAMenuNumber_RetVal As String = "000"
            If FMAMenuNumber IsNot Nothing Then
                ' "000" is used when no menu number is supplied; the value ends up in the tab's
                ' AccessibleDescription and drives the status strip.
                FMAMenuNumber_RetVal = FMAMenuNumber
            End If

            mdecErrorId = 7
            ' Lookup-list mode is on for empty Parameters or any value not starting with "A". For
            ' example, "" and "XB" give True, and "AB" gives False.
            Dim blnLookupList As Boolean = False
            If Parameters.Length = 0 Then
                blnLookupList = True
            Else
                If Not Strings.Left(Parameters, 1).Equals("A") Then blnLookupList = True
            End If

            mdecErrorId = 8
            ' If tab already exists, select it
            If Not FoundTabPage(strCompanyTabName) Then

                ' Tab not found, create a new tab
                ' Add a Control Panel to each new tab
                mFormHeader = Nothing
                ' Clearing both fields means header changes raised while the new screen
                ' initialises are ignored until AddControls re-selects the tab and reloads them.
                mUserControl = Nothing
                mdecErrorId = 9
                Dim dtp As New C1.Win.C1Command.C1DockingTabPage
                Dim cfh As New ucTJContlsFormHeader

                ' The page is added and selected before the screen exists, so at this point the
                ' selected tab has no controls.
                Call AddTabPage(dtp, strCompanyTabName, strTabName, strMenuText, FMAMenuNumber_RetVal, strMenuParentText, Help)

                ' Only GRENQ is built here. Any other name reaching this point has the empty page
                ' added by AddTabPage removed again before False is returned.
                Select Case ProgramName.ToUpper.Trim

                    Case "GRENQ"
                        mdecErrorId = 20
                        Dim ctl As New ucGRNEnquiry
                        mdecErrorId = 21
                        ' The four events let the screen drive the form: the Enter and Escape
                        ' buttons, the header caption and the status text.
                        AddHandler ctl.AcceptButton, AddressOf Me_AcceptButton
                        AddHandler ctl.CancelButton, AddressOf Me_CancelButton
                        AddHandler ctl.HeaderChange, AddressOf Me_HeaderChange
                        AddHandler ctl.StatusChange, AddressOf Me_StatusChange

                        mdecErrorId = 22
                        ' Names and hides both controls first so Initialised can read
                        ' cfh.CaptionLeft before anything is shown.
                        Call PreInitAddControls(cfh, ctl, strCompanyTabName, strMenuText, FMACompany)
                        mdecErrorId = 23
                        ' The screen decides whether it can open. Only on True are the header and
                        ' screen placed on the page and made visible.
                        If ctl.Initialised(blnLookupList, cfh.CaptionLeft, Parameters.Trim, FMAMenuNumber_RetVal, "") Then
                            mdecErrorId = 24
                            Call AddControls(cfh, ctl)
                        Else
                            Return False
                        End If

                    Case Else
                        ' This shouldn't happen, add() may have enabled a program that is not coded anywhere.
                        Return False
                End Select

                mdecErrorId = 990
                ' A StartScreen Startup event is logged only for newly created tabs, keyed by
                ' strTabName without the company prefix. c1Tab_TabPageClosing and Me_FormClosing
                ' log the matching Shutdown.
                modLogEvents.AddToEventsLog(gApp.SessionNumber, gApp.CurrentFMAUser.UserID, "APPS", modLogEvents.EventsRecType.ertFunctionStartOrEnd, strTabName, modLogEvents.EventsStartEnd.eseStart, "000")
            Else

                ' Screens to treat differently if re-showing existing screens
                Select Case ProgramName.ToUpper.Trim

                    Case "ACCNOTES"
                        mdecErrorId = 991
                        ' FoundTabPage has just selected the existing tab, so SelectedIndex points
                        ' at that account-notes screen. The new account number is pushed into it
                        ' instead of opening another tab.
                        CType(Me.TabControl(c1Tab.SelectedIndex), ucFMAAccountNotes).AccountNo = Parameters.Trim

                End Select
            End If

            mdecErrorId = 999
            Application.DoEvents()
            ' The success path hides the panel and restores the cursor here; the Finally below
            ' does the same on every path.
            pnlLoading.Visible = False
            Me.Cursor = Cursors.Default
            Return True

        Catch ex As Exception
            MsgBoxTJ("An error occurred while opening tab """ & ProgramName & """ (" & mdecErrorId & ")", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0, "", ex, CType(-1, MessageBoxDefaultButton))
            Me.Cursor = Cursors.Default
        Finally
            ' A page added by this call but left without a screen is removed.
            If c1Tab.TabPages.Count > 0 AndAlso c1Tab.TabPages(c1Tab.TabPages.Count - 1).Controls.Count = 0 Then c1Tab.TabPages.Remove(c1Tab.TabPages(c1Tab.TabPages.Count - 1))
            pnlLoading.Visible = False
            Me.Cursor = Cursors.Default
        End Try

    End Function

    ''' <summary>
    ''' Enables or disables the whole tab strip together with the screens on it. The window is
    ''' dimmed to 95% opacity while disabled as a visual cue.
    ''' </summary>
    Public Sub TabEnabled(ByVal SelectedIndex As Integer, ByVal value As Boolean)
        ' TabEnabled
        c1Tab.Enabled = value
        If value Then
            Me.Opacity = 1
        Else
            Me.Opacity = 0.95
        End If
    End Sub

    '********************************************************************************
    ' New method to add Tab Page controls for multiple images drag and drop/sizing. 
    ' It need two Panels for each tab, one for the image and one for the control panel 
    ' to overlay the image. The control panel from needs to transparent, auto control 
    ' panel is not.
    '********************************************************************************
    Private Sub AddTabPage(ByVal dtp As C1.Win.C1Command.C1DockingTabPage, _
        ByVal TabName As String, _
        ByVal ProgramName As String, _
        ByVal FMAMenuText As String, _
        ByVal FMAMenuNumber As String, _
        ByVal FMAMenuParentText As String, _
        ByVal Help As Object)

        ' Steps inside this helper add 0.1 to the caller's marker, so a failure while adding the
        ' page after step 9 reports 9.2.
        mdecErrorId += 0.1
        dtp.BackColor = FMABackColour()

        ' Make sure background is opaque else control panel will be transparent
        dtp.TabBackColorSelected = System.Drawing.SystemColors.Window
        dtp.Name = TabName
        dtp.Text = FMAMenuText
        ' The page keeps its metadata on standard properties. AccessibleName holds the tab name
        ' used for event logging, AccessibleDescription holds the menu number shown in the status
        ' strip, and Tag holds the help object read by ProcessCmdKey.
        dtp.AccessibleName = ProgramName
        dtp.AccessibleDescription = FMAMenuNumber
        dtp.ToolTipText = FMAMenuParentText
        dtp.Tag = Help
        dtp.TabStop = False

        mdecErrorId += 0.1
        mblnAddTab = True
        ' Adding the page can fire SelectedIndexChanged; mblnAddTab makes that handler return at
        ' once because the page has no controls yet.
        c1Tab.TabPages.Add(dtp)

        mdecErrorId += 0.1
        If c1Tab.TabPages.Count > 1 Then
            ' With more than one page, the new last page is selected. With only one, the handler
            ' is called directly, but since mblnAddTab is still True here it also returns at once.
            c1Tab.SelectedIndex = c1Tab.TabPages.Count - 1
        Else
            Call c1Tab_SelectedIndexChanged(Me, Nothing)
        End If

        ' Header, screen focus and status are picked up later, when AddControls calls
        ' c1Tab_SelectedIndexChanged after this flag has been cleared.
        mblnAddTab = False
        c1Tab.ScrollToSelectedTab()

    End Sub
    ''' <summary>
    ''' Prepares but does not place the header and screen. Both stay hidden and take the tab's name
    ''' so they can be matched to it.
    ''' </summary>
    Private Sub PreInitAddControls(ByVal cfh As ucTJContlsFormHeader, ByVal ctl As UserControl, ByVal TabName As String, ByVal FMAMenuText As String, ByVal FMACompany As Object)

        ' Add Control Panel to tab Panel1 and Image to Panel 2 for multiple image dragging
        mdecErrorId += 0.1
        AddHandler cfh.HelpClicked, AddressOf Me_HelpClicked

        ' This AccessibleName is the marker that TabCancel, TabHeader and TabControl search for;
        ' any other AccessibleName makes a control count as the tab's screen.
        cfh.AccessibleName = "ucTJContlsFormHeader"
        cfh.Name = TabName
        cfh.Height = 30
        cfh.HelpButton = False
        cfh.HelpToolTip = LGS("litHelpFormSuffix", "Help", TextSuffixes.tsNone, "", "", False, False, Nothing)

        ' The right-hand caption shows company number then name, for example "1 Main Company".
        ' FMACompany is late-bound and must expose both members.
        cfh.CaptionRight = FMACompany.Number & " " & FMACompany.Name
        cfh.CaptionLeft = ""
        cfh.TabStop = False
        cfh.Visible = False

        mdecErrorId += 0.1
        ctl.Name = TabName
        ctl.AccessibleName = FMAMenuText
        ' The company object rides on the screen's Tag for the screen to read later.
        ctl.Tag = FMACompany
        ctl.Visible = False

    End Sub
    ''' <summary>
    ''' Places the prepared controls on the last page, which AddTabPage has just added and selected.
    ''' </summary>
    Private Sub AddControls(ByVal cfh As ucTJContlsFormHeader, ByVal ctl As UserControl)

        ' Add Control Panel to tab Panel1 and Image to Panel 2 for multiple image dragging
        If c1Tab.TabPages(c1Tab.TabPages.Count - 1) IsNot Nothing Then

            With c1Tab.TabPages(c1Tab.TabPages.Count - 1)

                mdecErrorId += 0.1
                ' The screen is added before the header, so it comes first in the page's Controls.
                ' TabControl returns the first control without the header marker, which is this
                ' one.
                .Controls.Add(ctl)
                ctl.Dock = DockStyle.Fill

                mdecErrorId += 0.1
                .Controls.Add(cfh)
                ' With the screen filling and the header docked to the top, the header takes the
                ' top 30 pixels and the screen fills the rest.
                cfh.Dock = DockStyle.Top

                mdecErrorId += 0.1
                Application.DoEvents()

                cfh.Visible = True
                ctl.Visible = True
                ' This is the call that actually loads mFormHeader and mUserControl, focuses the
                ' screen and sets the status strip for the new tab.
                Call c1Tab_SelectedIndexChanged(c1Tab, Nothing)

            End With
        End If

    End Sub
    ''' <summary>
    ''' Matches on the page Name, which holds the company-prefixed tab name. On a hit it also
    ''' selects that tab, so callers can act on SelectedIndex afterwards.
    ''' </summary>
    Private Function FoundTabPage(ByVal TabName As String) As Boolean

        For intCount As Integer = 0 To c1Tab.TabPages.Count - 1
            If c1Tab.TabPages(intCount).Name = TabName Then
                ' If found, select tab
                c1Tab.SelectedIndex = intCount
                Return True
            End If
        Next
        ' Wasn't found
        Return False

    End Function
    Private Sub Me_AcceptButton(ByVal btn As Button)
        ' The screen chooses which of its buttons answers the Enter key.
        Me.AcceptButton = btn
    End Sub
    ''' <summary>
    ''' Registers the screen's Escape button for the selected tab. A non-Nothing button marks the
    ''' tab as busy, which blocks closing that tab and the form.
    ''' </summary>
    Private Sub Me_CancelButton(ByVal btn As Button)

        If btn IsNot Nothing Then
            Me.CancelButton = btn
        Else
            ' Nothing falls back to the hidden btnCancel, whose click closes the whole form.
            Me.CancelButton = btnCancel
        End If

        If c1Tab.SelectedIndex >= 0 Then

            ' The button is stored on the tab's header Tag through the default TabCancel property,
            ' so it survives switching tabs.
            Me.TabCancel(c1Tab.SelectedIndex) = btn
            With c1Tab.TabPages(c1Tab.SelectedIndex)
                If btn IsNot Nothing Then
                    .Image = My.Resources.EditDocument
                Else
                    .Image = Nothing
                    If .TabForeColor = Color.Red Then
                        ' Clears the red colour that a blocked close applied once the tab is no
                        ' longer busy.
                        .TabForeColor = SystemColors.InactiveCaptionText
                        .TabForeColorSelected = Color.Black
                    End If
                End If
            End With

        End If
    End Sub
    Private Sub Me_HeaderChange(ByVal Text As String)
        If mFormHeader IsNot Nothing Then
            ' Ignored when mFormHeader is Nothing, which is the case during new-tab
            ' initialisation.
            mFormHeader.CaptionLeft = Text
            Application.DoEvents()
        End If
    End Sub
    Private Sub Me_StatusChange(ByVal Text As String)
        ' Writes to the first, spring-sized status label; Refresh paints it immediately without
        ' waiting for the message loop.
        stsInfo.Items(0).Text = Text
        stsInfo.Refresh()
    End Sub
    Private Sub Me_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim Size As New System.Drawing.Size
        Size.Width = 160
        ' Only the width is set, so tab headers are 160 pixels wide and the height stays at the
        ' new Size's zero.
        c1Tab.ItemSize = Size
        c1Tab.TabAreaBackColor = FMABackColour()
        stsInfo.BackColor = FMABackColour()
        ToolStrip1.BackColor = FMABackColour()
        Me.BackColor = FMABackColour()
        Me.Text = "FMA  - " & LGS("litEnquiry", "Enquiry", TextSuffixes.tsNone, "", "", False, False, Nothing)
        ' Bounds are restored before the toolbar texts are set, all during Load and before the
        ' form is shown.
        Call RegLoadWindow()

        'ToolStrip - Print, Search, International Characters & Help
        PrintToolStripButton.ToolTipText = LGS("cmdPrint", "Print", TextSuffixes.tsNone, "", "", False, False, Nothing)
        SearchSplitButton.ToolTipText = LGS("cmdlblSearch", "Search", TextSuffixes.tsNone, "", "", False, False, Nothing)
        ' The account-notes button starts hidden and nothing in this form shows it.
        AccNotesButton.Visible = False
        IntCharsButton.ToolTipText = LGS("litInternationalCharacters", "International Characters", TextSuffixes.tsNone, "", "", False, False, Nothing)

        HelpToolStripButton.ToolTipText = LGS("litFMAHelp", "FMAHelp", TextSuffixes.tsNone, "", "", False, False, Nothing)

        'Search-StripMenu
        SearchStripMenuItem_1.Text = LGS("litSubledgerAccounts", "Subledger Accounts", TextSuffixes.tsNone, "", "", False, False, Nothing)
        SearchStripMenuItem_2.Text = LGS("litNominalAccounts", "Nominal Accounts", TextSuffixes.tsNone, "", "", False, False, Nothing)
        SearchStripMenuItem_3.Text = LGS("litCostCentres", "Cost Centres", TextSuffixes.tsNone, "", "", False, False, Nothing)
        SearchStripMenuItem_4.Text = LGS("litProjects", "Projects", TextSuffixes.tsNone, "", "", False, False, Nothing)
        SearchStripMenuItem_5.Text = LGS("litACodes", "A-Codes", TextSuffixes.tsNone, "", "", False, False, Nothing)
        SearchStripMenuItem_6.Text = LGS("litFixedAssets", "Fixed Assets", TextSuffixes.tsNone, "", "", False, False, Nothing)

        'Int. Chars-StripMenu
        FrenchMenuItem.Text = LGS("litFrench", "French", TextSuffixes.tsNone, "", "", False, False, Nothing)
        GermanMenuItem.Text = LGS("litGerman", "German", TextSuffixes.tsNone, "", "", False, False, Nothing)
        OtherMenuItem.Text = LGS("litOther", "Other", TextSuffixes.tsNone, "", "", False, False, Nothing)

    End Sub
    Private Sub Me_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        ' Do not allow the form to be resized to a smaller size
        If Me.WindowState <> FormWindowState.Minimized Then
            ' Clamps each dimension separately, so a 900 by 800 drag becomes 1070 by 800.
            If Me.Height < mintMinHeight Then Me.Height = mintMinHeight
            If Me.Width < mintMinWidth Then Me.Width = mintMinWidth
            ' c1Tab is docked to the top, so its height is recomputed to reach down to the status
            ' strip. For example, with the strip at 679 and c1Tab at 27, it becomes 652.
            c1Tab.Height = stsInfo.Top - c1Tab.Top
        End If

    End Sub
    ''' <summary>
    ''' Closing is refused while any tab is busy or when the user declines. Otherwise each tab's
    ''' shutdown is logged and the window bounds are saved. When FMAClient_Interface reports
    ''' auto-close, all checks, prompts and logs are skipped.
    ''' </summary>
    Private Sub Me_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim dec As Decimal = 0
        Try

            ' Check Buttons
            If Not FMAClient_Interface.IsFMAAutoClose Then
                With c1Tab
                    Dim dr As DialogResult
                    dec = 1
                    Dim lngIndex As Integer = -1
                    ' Every busy tab is turned red, and the index of the first one is remembered
                    ' for selection.
                    For intCount As Integer = 0 To c1Tab.TabPages.Count - 1
                        If Me.TabCancel(intCount) IsNot Nothing Then
                            With c1Tab.TabPages(intCount)
                                .TabForeColor = Color.Red
                                .TabForeColorSelected = Color.Red
                                If lngIndex < 0 Then
                                    lngIndex = intCount

                                End If
                            End With
                        End If
                    Next

                    If lngIndex >= 0 Then
                        dec = 2

                        If c1Tab.SelectedIndex <> lngIndex Then
                            ' Brings the first busy tab into view so the user sees what is
                            ' blocking the close.
                            c1Tab.SelectedIndex = lngIndex
                        End If

                        e.Cancel = True
                        Exit Sub
                    Else
                        ' With one tab, closing proceeds without asking. With several, Yes closes
                        ' everything, No closes only the selected tab and keeps the form, and
                        ' Cancel keeps everything.
                        If .TabPages.Count > 1 Then
                            dec = 3
                            dr = modAppPublic.MsgBoxTJ(LGS("msgCloseAllTabs", "Close all tabs?", TextSuffixes.tsNone, "", "", False, False, Nothing), MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation, Me.Text, 0, "", Nothing, CType(-1, MessageBoxDefaultButton))
                            If dr <> System.Windows.Forms.DialogResult.Yes Then
                                If dr = System.Windows.Forms.DialogResult.No Then
                                    dec = 4
                                    c1Tab.Close(c1Tab.TabPages(c1Tab.SelectedIndex))
                                End If

                                e.Cancel = True
                                Exit Sub
                            End If
                        End If
                    End If

                    dec = 5
                    For Each ctl As C1.Win.C1Command.C1DockingTabPage In .TabPages
                        ' Logs a Shutdown for every open tab using its AccessibleName, the same
                        ' name its Startup was logged under.
                        modLogEvents.AddToEventsLog(gApp.SessionNumber, gApp.CurrentFMAUser.UserID, "APPS", modLogEvents.EventsRecType.ertFunctionStartOrEnd, ctl.AccessibleName, modLogEvents.EventsStartEnd.eseEnd, "000")
                    Next
                End With
            End If

            dec = 6
            Application.DoEvents()
            ' Saves the bounds in both the auto-close and interactive paths, but only after the
            ' busy and prompt checks have passed.
            Call RegSaveWindow()
            MyBase.Dispose()

        Catch ex As Exception
            ' Error boxes are suppressed during auto-close so no dialog waits for a user.
            If Not FMAClient_Interface.IsFMAAutoClose Then
                MsgBoxTJ("An error occurred while closing all tabs (" & dec & ")", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0, "", ex, CType(-1, MessageBoxDefaultButton))
            End If
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Reached by Escape whenever btnCancel is the form's CancelButton.
    ''' </summary>
    Friend Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    Private Sub c1Tab_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles c1Tab.SelectedIndexChanged

        ' Skipped while AddTabPage is adding a page that has no controls yet.
        If mblnAddTab Then Exit Sub
        Dim dec As Decimal = 0
        Try
            mFormHeader = Nothing
            mUserControl = Nothing
            ' Escape defaults to closing the form unless the newly selected tab has its own
            ' registered cancel button.
            Me.CancelButton = btnCancel

            dec = 1
            If c1Tab.SelectedIndex >= 0 Then

                dec = 2
                mFormHeader = Me.TabHeader(c1Tab.SelectedIndex)
                Application.DoEvents()

                dec = 3
                mUserControl = Me.TabControl(c1Tab.SelectedIndex)
                Application.DoEvents()

                dec = 4
                If mUserControl IsNot Nothing Then mUserControl.Focus()

                dec = 5
                If Me.TabCancel(c1Tab.SelectedIndex) IsNot Nothing Then
                    dec = 6
                    Me.CancelButton = Me.TabCancel(c1Tab.SelectedIndex)
                End If

                dec = 7
                If c1Tab.TabPages(c1Tab.SelectedIndex) IsNot Nothing Then
                    dec = 8
                    ' The page's menu number from AccessibleDescription is what the status strip
                    ' is set from.
                    SetStatusStripFMA(stsInfo, c1Tab.TabPages(c1Tab.SelectedIndex).AccessibleDescription, 0)
                End If
            End If
        Catch ex As Exception
            MsgBoxTJ("An error occurred after tabs changed (" & dec & ")", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0, "", ex, CType(-1, MessageBoxDefaultButton))
        End Try

    End Sub
    ''' <summary>
    ''' Hides the outgoing tab's screen and shows the incoming one before the selection actually
    ''' changes.
    ''' </summary>
    Private Sub c1Tab_SelectedIndexChanging(ByVal sender As Object, ByVal e As C1.Win.C1Command.SelectedIndexChangingEventArgs) Handles c1Tab.SelectedIndexChanging
        Dim dec As Decimal = 0
        Try
            If c1Tab.SelectedIndex >= 0 Then
                dec = 1
                If c1Tab.TabPages(c1Tab.SelectedIndex) IsNot Nothing AndAlso Me.TabControl(c1Tab.SelectedIndex) IsNot Nothing Then
                    dec = 2
                    Me.TabControl(c1Tab.SelectedIndex).Hide()
                    Application.DoEvents()
                End If

                dec = 3
                ' e.NewIndex is the tab about to be selected; its screen may be Nothing if that
                ' page has no controls.
                If Me.TabControl(e.NewIndex) IsNot Nothing Then
                    dec = 4
                    Me.TabControl(e.NewIndex).Show()
                    Application.DoEvents()
                End If
            End If
        Catch ex As Exception
            MsgBoxTJ("An error occurred while changing tabs (" & dec & ")", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0, "", ex, CType(-1, MessageBoxDefaultButton))
        End Try

    End Sub
    ''' <summary>
    ''' Refuses to close while the selected tab is busy and turns it red. Closing the last tab
    ''' closes the whole form instead.
    ''' </summary>
    Private Sub c1Tab_TabPageClosing(ByVal sender As Object, ByVal e As C1.Win.C1Command.TabPageCancelEventArgs) Handles c1Tab.TabPageClosing
        Dim dec As Decimal = 0
        Try
            If c1Tab.SelectedIndex >= 0 Then
                dec = 1
                With c1Tab.TabPages(c1Tab.SelectedIndex)
                    dec = 2
                    ' The busy check looks at the selected tab's registered cancel button.
                    If Me.TabCancel(c1Tab.SelectedIndex) IsNot Nothing Then
                        .TabForeColor = Color.Red
                        .TabForeColorSelected = Color.Red
                        e.Cancel = True
                        Exit Sub
                    End If
                End With
            End If

            dec = 3
            With e.TabPage
                ' Pages without controls were never given a screen, so no Shutdown is logged for
                ' them. The last page's Shutdown is logged by Me_FormClosing.
                .TabIndex = c1Tab.TabPages.IndexOf(e.TabPage)
                If .Controls.Count > 0 AndAlso c1Tab.TabPages.Count > 1 Then
                    dec = 4
                    modLogEvents.AddToEventsLog(gApp.SessionNumber, gApp.CurrentFMAUser.UserID, "APPS", modLogEvents.EventsRecType.ertFunctionStartOrEnd, .AccessibleName, modLogEvents.EventsStartEnd.eseEnd, "000")
                End If
            End With

            dec = 5
            If c1Tab.TabPages.Count = 1 Then
                ' Cancelling keeps the last page; Me.Close then runs Me_FormClosing, which can
                ' still refuse.
                e.Cancel = True
                dec = 6
                Me.Close()
            End If

        Catch ex As Exception
            MsgBoxTJ("An error occurred while closing tab (" & dec & ")", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0, "", ex, CType(-1, MessageBoxDefaultButton))
        End Try

    End Sub
    Private Sub c1Tab_TabPageClosed(ByVal sender As Object, ByVal e As C1.Win.C1Command.TabPageEventArgs) Handles c1Tab.TabPageClosed
        Dim dec As Decimal = 0
        Try

            ' Chooses the next selection from the closed page's TabIndex, which
            ' c1Tab_TabPageClosing sets to the page's position. If it is below the last
            ' remaining index, that index is selected, otherwise the one before it. For example,
            ' with 3 pages left, TabIndex 1 selects 1 and TabIndex 3 selects 2.
            If e.TabPage.TabIndex < c1Tab.TabPages.Count - 1 Then
                dec = 1
                c1Tab.SelectedIndex = e.TabPage.TabIndex

            Else
                dec = 2
                If c1Tab.TabPages.Count > 0 And e.TabPage.TabIndex > 0 Then
                    dec = 3
                    c1Tab.SelectedIndex = e.TabPage.TabIndex - 1
                End If
            End If

            dec = 4
            If c1Tab.SelectedIndex >= 0 AndAlso Me.TabControl(c1Tab.SelectedIndex) IsNot Nothing Then
                dec = 5
                ' Makes sure the now-selected tab's screen is visible, since
                ' c1Tab_SelectedIndexChanging hid screens on earlier switches.
                Me.TabControl(c1Tab.SelectedIndex).Show()
                Application.DoEvents()
            End If

        Catch ex As Exception
            MsgBoxTJ("An error occurred after tab closed (" & dec & ")", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0, "", ex, CType(-1, MessageBoxDefaultButton))
        End Try
    End Sub
    Private Sub RegSaveWindow()

        With My.Computer.Registry
            ' Only normal-state bounds are stored, so a maximised or minimised window keeps the
            ' last normal bounds in the registry.
            If Me.WindowState = FormWindowState.Normal Then
                .SetValue(Registry_Key, "WinLeft", Me.Left, Microsoft.Win32.RegistryValueKind.DWord)
                .SetValue(Registry_Key, "WinTop", Me.Top, Microsoft.Win32.RegistryValueKind.DWord)
                .SetValue(Registry_Key, "WinWidth", Me.Width, Microsoft.Win32.RegistryValueKind.DWord)
                .SetValue(Registry_Key, "WinHeight", Me.Height, Microsoft.Win32.RegistryValueKind.DWord)
            End If
        End With

    End Sub
    Private Sub RegLoadWindow()

        With My.Computer.Registry

            ' With no stored width, the default is MinimumSize.Width, which the designer leaves at
            ' zero, so a first run keeps the designer bounds.
            If CInt(.GetValue(Registry_Key, "WinWidth", Me.MinimumSize.Width)) > 0 Then

                ' Show on screen
                Dim rect As New Rectangle(Me.Left, Me.Top, Me.Width, Me.Height)
                Me.Left = CInt(.GetValue(Registry_Key, "WinLeft", Me.Left))
                Me.Top = CInt(.GetValue(Registry_Key, "WinTop", Me.Top))
                Me.Width = CInt(.GetValue(Registry_Key, "WinWidth", Me.MinimumSize.Width))
                Me.Height = CInt(.GetValue(Registry_Key, "WinHeight", Me.MinimumSize.Height))
                PositionFormOnScreen(Me, rect)

            End If
        End With

    End Sub
    Private Sub Me_HelpClicked()
        ' Simulates pressing F1 through the normal key path with an empty Message.
        Me.ProcessCmdKey(New System.Windows.Forms.Message, Keys.F1)
    End Sub
    ''' <summary>
    ''' Routes keys through the selected tab's help object, which AddTabPage stored in the page Tag.
    ''' When no tab or help object exists, the key goes straight to the base key handling.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' Allow other controls to check for keys
        If c1Tab.SelectedIndex >= 0 AndAlso c1Tab.TabPages(c1Tab.SelectedIndex).Tag IsNot Nothing Then
            Dim h As clsHelp = c1Tab.TabPages(c1Tab.SelectedIndex).Tag
            ' The help keys come back as one string joined by "::". At least two parts are needed,
            ' because both sKeys(0) and sKeys(1) are read.
            Dim sKeys() As String = Split(h.HelpKeysFromControlNames(Me, 0), "::")
            If Not h.ProcessCmdKeyForHelp(keyData, Me, sKeys(0), sKeys(1), gApp.FMADevMode) Then
                ' A default Message, as sent by Me_HelpClicked, compares equal to Nothing, so help
                ' clicks never reach the base key handling.
                If msg <> Nothing Then
                    Return MyBase.ProcessCmdKey(msg, keyData)
                End If
            End If
        ElseIf msg <> Nothing Then
            Return MyBase.ProcessCmdKey(msg, keyData)
        End If
    End Function
    ''' <summary>
    ''' Default property, so Me(i) means the busy-marking cancel button of tab i. It is stored on
    ''' and read from the Tag of the tab's header control.
    ''' </summary>
    Default Public Property TabCancel(ByVal Index As Integer) As Button
        Get
            If c1Tab.TabPages(c1Tab.SelectedIndex) IsNot Nothing Then
                With c1Tab.TabPages(Index)
                    For Each ctl As Control In .Controls
                        ' Returns the header's Tag, which Me_CancelButton sets to a Button or
                        ' Nothing.
                        If ctl.AccessibleName = "ucTJContlsFormHeader" Then Return ctl.Tag
                    Next
                End With
            End If
            Return Nothing
        End Get
        Set(ByVal value As Button)
            If c1Tab.TabPages(c1Tab.SelectedIndex) IsNot Nothing Then
                With c1Tab.TabPages(Index)
                    For Each ctl As Control In .Controls
                        If ctl.AccessibleName = "ucTJContlsFormHeader" Then
                            ctl.Tag = value
                            Exit For
                        End If
                    Next
                End With
            End If
        End Set
    End Property
    ''' <summary>
    ''' Returns the first control on the page that is not the header; AddControls adds the screen
    ''' first.
    ''' </summary>
    Public ReadOnly Property TabControl(ByVal Index As Integer) As UserControl
        Get
            If c1Tab.TabPages(c1Tab.SelectedIndex) IsNot Nothing Then

                With c1Tab.TabPages(Index)
                    For Each ctl As Control In .Controls
                        If ctl.AccessibleName <> "ucTJContlsFormHeader" Then Return ctl
                    Next
                End With
            End If
            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' Finds the header by its AccessibleName marker set in PreInitAddControls.
    ''' </summary>
    Public ReadOnly Property TabHeader(ByVal Index As Integer) As ucTJContlsFormHeader
        Get
            If c1Tab.TabPages(c1Tab.SelectedIndex) IsNot Nothing Then

                With c1Tab.TabPages(Index)
                    For Each ctl As Control In .Controls
                        If ctl.AccessibleName = "ucTJContlsFormHeader" Then Return ctl
                    Next
                End With
            End If
            Return Nothing
        End Get
    End Property

#Region "New Main Menu Options"

    Private Sub PrintToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        'ToolStrip-Button - Print

        Try
            If c1Tab.SelectedIndex >= 0 Then

                ' Graphics of the selected tab page supplies the device context handed to the
                ' print form.
                Dim MyGraphics As Graphics = c1Tab.TabPages(c1Tab.SelectedIndex).CreateGraphics
                Dim hdcRef As System.Runtime.InteropServices.HandleRef
                Dim hdcWindow As Integer
                Dim lngWidth As Integer = c1Tab.TabPages(c1Tab.SelectedIndex).Width
                Dim lngHeight As Integer = c1Tab.TabPages(c1Tab.SelectedIndex).Height

                If MyGraphics IsNot Nothing Then

                    hdcRef = New System.Runtime.InteropServices.HandleRef(MyGraphics, MyGraphics.GetHdc())
                    ' The handle is narrowed to a 32-bit Integer because OpenPrintForm takes it in
                    ' that form.
                    hdcWindow = System.Runtime.InteropServices.HandleRef.ToIntPtr(hdcRef).ToInt32

                    gApp.OpenPrintForm(hdcWindow, lngWidth, lngHeight, 0)
                    Application.DoEvents()
                    ' The device context is released before the Graphics is disposed, since the
                    ' Graphics stays locked between GetHdc and ReleaseHdc.
                    CType(hdcRef.Wrapper, Graphics).ReleaseHdc()
                    MyGraphics.Dispose()

                End If
            End If

        Catch ex As Exception
            ' Re-enables and raises the form in case the print form had left it disabled or
            ' behind.
            Me.Enabled = True
            Me.BringToFront()
            MsgBoxTJ("An error occurred during Print", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0, "", ex, CType(-1, MessageBoxDefaultButton))
        End Try
    End Sub
    Private Sub SearchSplitButton_ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles SearchSplitButton.ButtonClick
        'ToolStrip-Button - Search

        Try
            ' The main part of the split button always runs a simple subledger-account search;
            ' other types come from the drop-down.
            gApp.OpenFMASearch(SearchModes.SEARCH_MODE_SIMPLE, SearchTypes.SEARCH_TYPE_SUBLEDGERACCOUNT)

        Catch ex As Exception
            MsgBoxTJ("An error occurred during Search", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0, "", ex, CType(-1, MessageBoxDefaultButton))
        End Try
    End Sub
    ''' <summary>
    ''' One handler serves all six drop-down items, mapping the clicked item's late-bound name to a
    ''' search type.
    ''' </summary>
    Private Sub SearchStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SearchStripMenuItem_1.Click, SearchStripMenuItem_2.Click, SearchStripMenuItem_3.Click, _
                                                                                                      SearchStripMenuItem_4.Click, SearchStripMenuItem_5.Click, SearchStripMenuItem_6.Click
        ' ToolStrip-Button - Search-Menu - Contains all special SearchTypes
        Dim intSearchType As SearchTypes = SearchTypes.SEARCH_TYPE_NONE

        Try
            If sender.name.ToString.Equals(SearchStripMenuItem_1.Name) Then 'Is a Subledger Account 
                intSearchType = SearchTypes.SEARCH_TYPE_SUBLEDGERACCOUNT

            ElseIf sender.name.ToString.Equals(SearchStripMenuItem_2.Name) Then 'Is a Nominal Account
                intSearchType = SearchTypes.SEARCH_TYPE_NOMINALACCOUNT

            ElseIf sender.name.ToString.Equals(SearchStripMenuItem_3.Name) Then 'Is a Cost Centre
                intSearchType = SearchTypes.SEARCH_TYPE_COSTCENTRE

            ElseIf sender.name.ToString.Equals(SearchStripMenuItem_4.Name) Then 'Is a Project
                intSearchType = SearchTypes.SEARCH_TYPE_PROJECT

            ElseIf sender.name.ToString.Equals(SearchStripMenuItem_5.Name) Then 'Is a A-Code
                intSearchType = SearchTypes.SEARCH_TYPE_ACODE

            ElseIf sender.name.ToString.Equals(SearchStripMenuItem_6.Name) Then 'Is a Fixed Asset
                intSearchType = SearchTypes.SEARCH_TYPE_FIXEDASSETCODE12

            End If

            ' An unmatched sender leaves SEARCH_TYPE_NONE, which is still passed to the search.
            gApp.OpenFMASearch(SearchModes.SEARCH_MODE_SIMPLE, intSearchType)

        Catch ex As Exception
            ' The error text shows the numeric value of the chosen search type.
            MsgBoxTJ("An error occurred during Search (" & CInt(intSearchType) & ")", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0, "", ex, CType(-1, MessageBoxDefaultButton))
        End Try
    End Sub
    ''' <summary>
    ''' Every character item in the French, German and Other menus shares this handler.
    ''' </summary>
    Private Sub ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem9.Click, ToolStripMenuItem11.Click, ToolStripMenuItem12.Click, ToolStripMenuItem13.Click, _
                                                                                                     ToolStripMenuItem14.Click, ToolStripMenuItem15.Click, ToolStripMenuItem16.Click, ToolStripMenuItem17.Click, _
                                                                                                     ToolStripMenuItem18.Click, ToolStripMenuItem19.Click, ToolStripMenuItem21.Click, ToolStripMenuItem20.Click, _
                                                                                                     ToolStripMenuItem22.Click, ToolStripMenuItem23.Click, ToolStripMenuItem30.Click, ToolStripMenuItem31.Click, _
                                                                                                     ToolStripMenuItem32.Click, ToolStripMenuItem33.Click, ToolStripMenuItem34.Click, ToolStripMenuItem35.Click, _
                                                                                                     ToolStripMenuItem36.Click, ToolStripMenuItem37.Click, ToolStripMenuItem38.Click, ToolStripMenuItem39.Click, _
                                                                                                     ToolStripMenuItem40.Click, ToolStripMenuItem41.Click, ToolStripMenuItem10.Click, ToolStripMenuItem8.Click, _
                                                                                                     ToolStripMenuItem7.Click, ToolStripMenuItem6.Click, ToolStripMenuItem5.Click, ToolStripMenuItem4.Click, _
                                                                                                     ToolStripMenuItem3.Click, ToolStripMenuItem2.Click, ToolStripMenuItem1.Click
        'ToolStrip-Button - International Characters

        Try
            If sender IsNot Nothing Then
                ' Places the clicked item's Text, a single character such as é, on the clipboard
                ' for the user to paste into any field.
                Clipboard.SetText(sender.text)
            End If

        Catch ex As Exception
            MsgBoxTJ("An error occurred inserting character", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0, "", ex, CType(-1, MessageBoxDefaultButton))
        End Try
    End Sub
    ''' <summary>
    ''' The toolbar help button follows the same F1 path as the header's help button.
    ''' </summary>
    Private Sub HelpToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripButton.Click
        'MenuStrip and ToolStrip-Button - FMA Help

        Call Me_HelpClicked()
    End Sub

#End Region

End Class
