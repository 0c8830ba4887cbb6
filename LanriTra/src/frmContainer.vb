Option Explicit On

Imports TJUI1

''' <summary>
''' Hosts each module as one page of c1Tab. Each page holds one module UserControl docked to fill
''' and one ucTJContlsFormHeader docked on top. The header's Tag also stores that page's pending
''' cancel button, and the close handlers treat a stored button as the sign of unsaved changes.
''' </summary>
Public Class frmContainer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The full key path includes the hive, which is the form My.Computer.Registry.SetValue and
    ''' GetValue take. RegSaveWindow writes the four window-bound values under it and RegLoadWindow
    ''' reads them back.
    ''' </summary>
    Private Const Registry_Key As String = "HKEY_CURRENT_USER\SOFTWARE\VELMENEX Systems\FMA Apps\Container"

    ''' <summary>
    ''' Header of the selected page, rebound by c1Tab_SelectedIndexChanged. Me_HeaderChange writes
    ''' captions to it, so a header change raised while it is Nothing is dropped.
    ''' </summary>
    Private mFormHeader As ucTJContlsFormHeader = Nothing
    ''' <summary>
    ''' Module control of the selected page. It is bound together with mFormHeader and focused when
    ''' its page becomes current.
    ''' </summary>
    Private mUserControl As UserControl = Nothing
    ''' <summary>
    ''' Floor for the window size, enforced in Me_Resize whenever the form isn't minimized.
    ''' </summary>
    Private mintMinHeight As Integer = 740, mintMinWidth As Integer = 1070
    ''' <summary>
    ''' mdecErrorId is a progress marker. OpenProgram sets a whole number per step and the helper
    ''' methods add 0.1 per stage, so an error reported as "(12.2)" failed after both increments in
    ''' PreInitAddControls on the BWOPUNE branch. mblnAddTab is True only while AddTabPage adds and
    ''' selects a page, and it makes c1Tab_SelectedIndexChanged return at once.
    ''' </summary>
    Private mdecErrorId As Decimal = 0D, mblnAddTab As Boolean = False
    ''' <summary>
    ''' Position of the page being closed, recorded by c1Tab_TabPageClosing for c1Tab_TabPageClosed.
    ''' </summary>
    Private mintClosedIndex As Integer = -1

    ''' <summary>
    ''' Message-box caption for this form's errors. It reads AccessibleName, which the designer
    ''' sets, not the window Text that Me_Load replaces.
    ''' </summary>
    Friend ReadOnly Property Title As String
        Get
            Return MyBase.AccessibleName
        End Get
    End Property

    ''' <summary>
    ''' Opens the FMA Form based upon the program name passed.
    ''' </summary>
    ''' <param name="ProgramName">Name of program file i.e. ACMAST</param>
    ''' <param name="Parameters"></param>
    ''' <param name="FMAMenuText">Caption for the Tab Text</param>
    ''' <param name="FMAMenuNumber">Unique Tab Number</param>
    ''' <param name="FMAMenuParentText">Tooltip for the tab Text</param>
    ''' <param name="FMACompany"> company</param>
    ''' <param name="Help">Help object for the tab</param>
    Public Function OpenProgram(ByVal ProgramName As String, ByVal Parameters As String,
     ByVal FMAMenuText As String, ByVal FMAMenuNumber As String, ByVal FMAMenuParentText As String,
     ByVal FMACompany As Object, ByVal Help As Object) As Boolean

        ' OpenProgram derives a tab key from company, program and Parameters, then reuses a page
        ' with that key if one exists. Otherwise it adds a page, creates the module for
        ' ProgramName, wires its events, initialises it and only then docks it. It returns False
        ' for an unknown program, for a module whose Initialised returns False, or on any
        ' exception.
        Try
            Cursor = System.Windows.Forms.Cursors.WaitCursor

            mdecErrorId = 0D


            Dim strTabName As String = ""
            ' TrimEnd with an empty array trims trailing white space, so trailing blanks don't
            ' count toward the length. Example: Parameters "AN1" gives strTabName "N" and
            ' strAdditionalChars "1".
            If Parameters.TrimEnd(New Char() {}).Length > 1 Then
                strTabName = Mid(Parameters, 2, 1).Trim()
            End If

            Dim strAdditionalChars As String = ""
            If Parameters.TrimEnd(New Char() {}).Length > 2 Then
                strAdditionalChars = Mid(Parameters, 3, 1).Trim()
            End If
            mdecErrorId = 1D
            Dim strTabName2 As String = ProgramName & strTabName
            ' A leading "A" adds "-A" to the tab name and, further down, turns blnEnableOptions
            ' off. Tracing ProgramName "ACMAST" with "AN1" and company number "01": strTabName2 is
            ' "ACMASTN-A" and strTabName1 is "01ACMASTN-A". With Parameters "" they are "ACMAST"
            ' and "01ACMAST".
            If Strings.Left(Parameters, 1).Equals("A") Then
                strTabName2 = strTabName2 & "-A"
            End If

            mdecErrorId = 2D
            ' FMACompany is late-bound, so Number is resolved at run time. Prefixing it keys pages
            ' per company, so the same program for two companies opens two tabs.
            Dim strTabName1 As String = FMACompany.Number & strTabName2
            mdecErrorId = 3D
            Dim strMenuText As String = strTabName2
            ' Only Nothing falls back to the derived name; an empty string is kept as given.
            If Not FMAMenuText Is Nothing Then
                strMenuText = FMAMenuText
            End If
            Dim strTooltipText As String = strMenuText
            If Not FMAMenuParentText Is Nothing Then
                strTooltipText = FMAMenuParentText & " / " & strMenuText
            End If
            mdecErrorId = 4D
            ' Account Notes always gets the fixed localized caption and an empty menu number,
            ' whatever the caller passed. That empty number becomes the page's
            ' AccessibleDescription.
            If ProgramName.ToUpper.Trim = "ACCNOTES" Then
                strMenuText = LGS("litAccountNotes", "Account Notes")
                strTooltipText = strMenuText
                FMAMenuNumber = ""
            End If

            mdecErrorId = 5D
            ' The panel is shown and DoEvents lets it paint before building the module below keeps
            ' the UI thread busy.
            lblLoading.Text = LGS("litOpening", "Opening %1", TextSuffixes.tsNone, strTooltipText)
            pnlLoading.Visible = True
            System.Windows.Forms.Application.DoEvents()
            mdecErrorId = 6D
            Dim strMenuNumber As String = "000"
            ' Nothing gives "000"; an empty string, as set for ACCNOTES, passes through unchanged.
            If Not FMAMenuNumber Is Nothing Then
                strMenuNumber = FMAMenuNumber
            End If
            mdecErrorId = 7D
            Dim blnEnableOptions As Boolean = False
            ' Options are enabled unless Parameters starts with "A"; an empty Parameters enables
            ' them.
            If Parameters.Length = 0 Then
                blnEnableOptions = True
            ElseIf Not Strings.Left(Parameters, 1).Equals("A") Then
                blnEnableOptions = True
            End If

            mdecErrorId = 8D
            ' On a hit, FoundTabPage also selects the matching page, so reopening an open program
            ' just brings its tab forward.
            If Not FoundTabPage(strTabName1) Then
                ' Cleared so header changes raised while the new module initialises don't write
                ' into the previously selected page's header.
                mFormHeader = Nothing
                mUserControl = Nothing
                mdecErrorId = 9D
                Dim ctlTabPage As New C1.Win.C1Command.C1DockingTabPage
                ' The page is added before the module is built because AddControls docks into the
                ' last page of c1Tab.
                Dim ctlFormHeader As New ucTJContlsFormHeader
                'add tabpage named after the company and program; the name is used to identify the page.
                AddTabPage(ctlTabPage, strTabName1, strTabName2, strMenuText, strMenuNumber, strTooltipText, Help)
                'Address the control to the tab page. 
                Select Case ProgramName.ToUpper.Trim
                    'ucExpenseAccruals - BWOPUNE 
                    Case "BWOPUNE"
                        ' Every branch follows one pattern. Handlers are attached before
                        ' PreInitAddControls and Initialised so events raised during
                        ' initialisation reach the container, and the control is docked only when
                        ' Initialised returns True.
                        mdecErrorId = 10D
                        Dim ctlExpenseAccrualsView As New ucExpenseAccruals
                        mdecErrorId = 11D
                        ' This module wires AcceptButton but no CancelButton handler, so its tab
                        ' is never marked as having changes pending by the close checks.
                        AddHandler ctlExpenseAccrualsView.AcceptButton, AddressOf Me_AcceptButton
                        AddHandler ctlExpenseAccrualsView.HeaderChange, AddressOf Me_HeaderChange
                        AddHandler ctlExpenseAccrualsView.StatusChange, AddressOf Me_StatusChange
                        mdecErrorId = 12D
                        PreInitAddControls(ctlFormHeader, ctlExpenseAccrualsView, strTabName1, strMenuText, FMACompany)
                        mdecErrorId = 13D
                        ' ctlFormHeader.CaptionLeft is "" here, as PreInitAddControls has just set
                        ' it.
                        If ctlExpenseAccrualsView.Initialised(ctlFormHeader.CaptionLeft) Then
                            mdecErrorId = 14D
                            AddControls(ctlFormHeader, ctlExpenseAccrualsView)
                            mdecErrorId = 15D
                            ' Activated runs only after docking, so the control is already on its
                            ' page and visible; FAMASTF and FAMASTS do the same.
                            ctlExpenseAccrualsView.Activated()
                        Else
                            Return False
                        End If
                    Case "FAMAST"
                        mdecErrorId = 20D
                        Dim ctlFMAFAMaster As New ucFMAFAMaster
                        mdecErrorId = 21D
                        AddHandler ctlFMAFAMaster.CancelButton, AddressOf Me_CancelButton
                        AddHandler ctlFMAFAMaster.HeaderChange, AddressOf Me_HeaderChange
                        AddHandler ctlFMAFAMaster.StatusChange, AddressOf Me_StatusChange
                        mdecErrorId = 22D
                        PreInitAddControls(ctlFormHeader, ctlFMAFAMaster, strTabName1, strMenuText, FMACompany)
                        mdecErrorId = 23D
                        ' strMenuNumber carries the caller's menu number, or "000" when none was
                        ' given.
                        If ctlFMAFAMaster.Initialised(blnEnableOptions, ctlFormHeader.CaptionLeft, strMenuNumber) Then
                            mdecErrorId = 24D
                            AddControls(ctlFormHeader, ctlFMAFAMaster)
                        Else
                            Return False
                        End If
                    Case "FAMASTF"
                        mdecErrorId = 30D
                        Dim ctlFixedAssetFlexData As New ucFMAFAFlexData
                        mdecErrorId = 31D
                        AddHandler ctlFixedAssetFlexData.CancelButton, AddressOf Me_CancelButton
                        AddHandler ctlFixedAssetFlexData.HeaderChange, AddressOf Me_HeaderChange
                        AddHandler ctlFixedAssetFlexData.StatusChange, AddressOf Me_StatusChange
                        mdecErrorId = 32D
                        PreInitAddControls(ctlFormHeader, ctlFixedAssetFlexData, strTabName1, strMenuText, FMACompany)
                        mdecErrorId = 33D
                        If ctlFixedAssetFlexData.Initialised(blnEnableOptions, ctlFormHeader.CaptionLeft) Then
                            mdecErrorId = 34D
                            AddControls(ctlFormHeader, ctlFixedAssetFlexData)
                            mdecErrorId = 35D
                            ctlFixedAssetFlexData.Activated()
                        Else
                            Return False
                        End If
                    Case "FAMASTS"
                        mdecErrorId = 40D
                        Dim ctlFixedAssetImport As New ucFMAFAImport
                        mdecErrorId = 41D
                        AddHandler ctlFixedAssetImport.CancelButton, AddressOf Me_CancelButton
                        AddHandler ctlFixedAssetImport.HeaderChange, AddressOf Me_HeaderChange
                        AddHandler ctlFixedAssetImport.StatusChange, AddressOf Me_StatusChange
                        mdecErrorId = 42D
                        PreInitAddControls(ctlFormHeader, ctlFixedAssetImport, strTabName1, strMenuText, FMACompany)
                        mdecErrorId = 43D
                        If ctlFixedAssetImport.Initialised(ctlFormHeader.CaptionLeft) Then
                            mdecErrorId = 44D
                            AddControls(ctlFormHeader, ctlFixedAssetImport)
                            mdecErrorId = 45D
                            ctlFixedAssetImport.Activated()
                        Else
                            Return False
                        End If
                    Case "ACMAST"
                        mdecErrorId = 50D
                        Dim ctlFMAAccountMaster As New ucFMAAccountMaster
                        mdecErrorId = 51D
                        AddHandler ctlFMAAccountMaster.CancelButton, AddressOf Me_CancelButton
                        AddHandler ctlFMAAccountMaster.HeaderChange, AddressOf Me_HeaderChange
                        AddHandler ctlFMAAccountMaster.StatusChange, AddressOf Me_StatusChange
                        mdecErrorId = 52D
                        PreInitAddControls(ctlFormHeader, ctlFMAAccountMaster, strTabName1, strMenuText, FMACompany)
                        mdecErrorId = 53D
                        ' ACMAST is the only module that also receives the second and third
                        ' characters of Parameters.
                        If ctlFMAAccountMaster.Initialised(blnEnableOptions, ctlFormHeader.CaptionLeft, strTabName, strMenuNumber, strAdditionalChars) Then
                            mdecErrorId = 54D
                            AddControls(ctlFormHeader, ctlFMAAccountMaster)
                        Else
                            Return False
                        End If
                    Case "ANMAST"
                        mdecErrorId = 60D
                        Dim ctlFMAAnalysisCodeMaster As New ucFMAAnalysisCodeMaster
                        mdecErrorId = 61D
                        AddHandler ctlFMAAnalysisCodeMaster.CancelButton, AddressOf Me_CancelButton
                        AddHandler ctlFMAAnalysisCodeMaster.HeaderChange, AddressOf Me_HeaderChange
                        AddHandler ctlFMAAnalysisCodeMaster.StatusChange, AddressOf Me_StatusChange
                        mdecErrorId = 62D
                        PreInitAddControls(ctlFormHeader, ctlFMAAnalysisCodeMaster, strTabName1, strMenuText, FMACompany)
                        mdecErrorId = 63D
                        If ctlFMAAnalysisCodeMaster.Initialised(blnEnableOptions, ctlFormHeader.CaptionLeft, strTabName, strMenuNumber) Then
                            mdecErrorId = 64D
                            AddControls(ctlFormHeader, ctlFMAAnalysisCodeMaster)
                        Else
                            Return False
                        End If
                    Case "LGMAST"
                        mdecErrorId = 70D
                        Dim ctlEnquiry As New ucLogEnquiry
                        mdecErrorId = 71D
                        AddHandler ctlEnquiry.CancelButton, AddressOf Me_CancelButton
                        AddHandler ctlEnquiry.HeaderChange, AddressOf Me_HeaderChange
                        AddHandler ctlEnquiry.StatusChange, AddressOf Me_StatusChange
                        mdecErrorId = 72D
                        PreInitAddControls(ctlFormHeader, ctlEnquiry, strTabName1, strMenuText, FMACompany)
                        mdecErrorId = 73D
                        If ctlEnquiry.Initialised(ctlFormHeader.CaptionLeft) Then
                            mdecErrorId = 74D
                            AddControls(ctlFormHeader, ctlEnquiry)
                        Else
                            Return False
                        End If
                    Case "ACCNOTES"
                        mdecErrorId = 80D
                        Dim ctlFMAAccountNotes As New ucFMAAccountNotes
                        mdecErrorId = 81D
                        AddHandler ctlFMAAccountNotes.CancelButton, AddressOf Me_CancelButton
                        AddHandler ctlFMAAccountNotes.HeaderChange, AddressOf Me_HeaderChange
                        AddHandler ctlFMAAccountNotes.StatusChange, AddressOf Me_StatusChange
                        mdecErrorId = 82D
                        PreInitAddControls(ctlFormHeader, ctlFMAAccountNotes, strTabName1, strMenuText, FMACompany)
                        mdecErrorId = 83D
                        ' Account Notes receives the whole trimmed Parameters string;
                        ' AccNotesButton_Click puts the company number there.
                        If ctlFMAAccountNotes.Initialised(blnEnableOptions, ctlFormHeader.CaptionLeft, Parameters.Trim, strMenuNumber) Then
                            mdecErrorId = 84D
                            AddControls(ctlFormHeader, ctlFMAAccountNotes)
                        Else
                            Return False
                        End If

                    Case "CURRIMP"
                        mdecErrorId = 90D
                        Dim ctlCurrencyRates As New ucImportCurrencyRates
                        mdecErrorId = 91D
                        AddHandler ctlCurrencyRates.CancelButton, AddressOf Me_CancelButton
                        AddHandler ctlCurrencyRates.HeaderChange, AddressOf Me_HeaderChange
                        AddHandler ctlCurrencyRates.StatusChange, AddressOf Me_StatusChange
                        mdecErrorId = 92D
                        PreInitAddControls(ctlFormHeader, ctlCurrencyRates, strTabName1, strMenuText, FMACompany)
                        mdecErrorId = 93D
                        If ctlCurrencyRates.Initialised(blnEnableOptions, ctlFormHeader.CaptionLeft, Parameters.Trim, strMenuNumber) Then
                            mdecErrorId = 94D
                            AddControls(ctlFormHeader, ctlCurrencyRates)
                        Else
                            Return False
                        End If
                    Case Else
                        Return False
                End Select

                mdecErrorId = 990D
                ' The start event is logged only for newly created pages, under strTabName2. The
                ' close handlers log under the page's AccessibleName, which AddTabPage set to that
                ' same strTabName2, so start and close entries carry one name.
                modLogEvents.AddToEventsLog(modAppPublic.gApp.SessionNumber, modAppPublic.gApp.CurrentFMAUser.UserID, "APPS", modLogEvents.EventsRecType.ertFunctionStartOrEnd,
                                strTabName2, modLogEvents.EventsStartEnd.eseStart, "000")
            Else
                Select Case ProgramName.ToUpper.Trim
                    Case "ACCNOTES"
                        mdecErrorId = 991D
                        ' FoundTabPage has already selected the existing page, so TabControl of
                        ' SelectedIndex is its module. It is given the new account number instead
                        ' of a second tab being opened.
                        DirectCast(Me.TabControl(c1Tab.SelectedIndex), ucFMAAccountNotes).AccountNo = Parameters.Trim
                End Select

            End If

            mdecErrorId = 999D
            System.Windows.Forms.Application.DoEvents()

            ' Reached on both the new-page and existing-page paths.
            pnlLoading.Visible = False
            Cursor = System.Windows.Forms.Cursors.Default
            Return True

        Catch ex As Exception

            ' The message includes mdecErrorId, for example "(53)" when ACMAST's Initialised
            ' threw.
            MsgBoxTJ("An error occurred while opening tab """ & ProgramName & """ (" & mdecErrorId & ")",
             MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title,,, ex)
            Cursor = System.Windows.Forms.Cursors.Default
            Return False

        Finally

            ' A page added by this call but left without a docked module is removed.
            If Me.c1Tab.TabPages.Count > 0 AndAlso Me.c1Tab.TabPages(Me.c1Tab.TabPages.Count - 1).Controls.Count = 0 Then
                Me.c1Tab.TabPages.Remove(Me.c1Tab.TabPages(Me.c1Tab.TabPages.Count - 1))
            End If
            pnlLoading.Visible = False
            Cursor = System.Windows.Forms.Cursors.Default

        End Try

    End Function


    ''' <summary>
    ''' Enables or disables the whole tab control for all pages at once; the 0.95 opacity shows the
    ''' disabled state.
    ''' </summary>
    Public Sub TabEnabled(ByVal SelectedIndex As Integer, ByVal value As Boolean)
        Me.c1Tab.Enabled = value
        If value Then
            Me.Opacity = 1
        Else
            Me.Opacity = 0.95
        End If


    End Sub

#Region "        GRAPHICS"
    Private Sub AddTabPage(ByVal dtp As C1.Win.C1Command.C1DockingTabPage, _
        ByVal TabName As String, ByVal ProgramName As String, _
        ByVal FMAMenuText As String, ByVal FMAMenuNumber As String, _
        ByVal FMAMenuParentText As String, ByVal Help As Object)

        mdecErrorId += 0.1
        dtp.BackColor = FMABackColour()
        dtp.TabBackColorSelected = System.Drawing.SystemColors.Window

        ' Each property set here is read back later. Name is the key FoundTabPage matches, and
        ' AccessibleName is the program name the close handlers log. AccessibleDescription is the
        ' menu number passed to SetStatusStripFMA, and Tag is the help object ProcessCmdKey casts
        ' to clsHelp.
        dtp.Name = TabName
        dtp.Text = FMAMenuText
        dtp.AccessibleName = ProgramName
        dtp.AccessibleDescription = FMAMenuNumber
        dtp.ToolTipText = FMAMenuParentText
        dtp.Tag = Help

        dtp.TabStop = False

        mdecErrorId += 0.1

        ' The flag is held around Add and the selection so c1Tab_SelectedIndexChanged ignores the
        ' events they raise while the page is still empty.
        mblnAddTab = True
        Me.c1Tab.TabPages.Add(dtp)

        mdecErrorId += 0.1
        ' Selecting the last index brings the new page forward; with only one page the handler is
        ' called directly instead. Either call returns at once while mblnAddTab is set, and the
        ' call at the end of AddControls does the real binding.
        If Me.c1Tab.TabPages.Count > 1 Then
            Me.c1Tab.SelectedIndex = Me.c1Tab.TabPages.Count - 1
        Else
            c1Tab_SelectedIndexChanged(Me, Nothing)
        End If
        mblnAddTab = False
        Me.c1Tab.ScrollToSelectedTab()
    End Sub

    ''' <summary>
    ''' Prepares header and module before Initialised runs. Both are named after the tab key and
    ''' stay hidden until AddControls docks them.
    ''' </summary>
    Private Sub PreInitAddControls(ByVal cfh As ucTJContlsFormHeader, ByVal ctl As UserControl,  ByVal TabName As String, _
        ByVal FMAMenuText As String, ByVal FMACompany As Object)

        mdecErrorId += 0.1
        AddHandler cfh.HelpClicked, AddressOf Me_HelpClicked
        ' This AccessibleName is the marker TabCancel, TabControl and TabHeader use to tell the
        ' header from the module control on a page.
        cfh.AccessibleName = "ucTJContlsFormHeader"
        cfh.Name = TabName
        cfh.Height = 30
        cfh.HelpButton = False
        With cfh
            .HelpToolTip = LGS("litHelpFormSuffix", "Help")
            .CaptionRight = FMACompany.Number & " " & FMACompany.Name
            .CaptionLeft = ""
            .TabStop = False
            .Visible = False
        End With
        mdecErrorId += 0.1

        ctl.Name = TabName
        ctl.AccessibleName = FMAMenuText
        ' The module receives the company object through its Tag.
        ctl.Tag = FMACompany
        ctl.Visible = False
    End Sub

    Private Sub AddControls(ByVal cfh As ucTJContlsFormHeader, ByVal ctl As System.Windows.Forms.UserControl)
        ' Relies on the new page being the last one, as AddTabPage left it.
        If (Not Me.c1Tab.TabPages.Item(Me.c1Tab.TabPages.Count - 1) Is Nothing) Then
            Dim ctlTabPage As Control = DirectCast(Me.c1Tab.TabPages.Item(Me.c1Tab.TabPages.Count - 1), Control)
            mdecErrorId += 0.1
            ' The fill control is added before the top-docked header. WinForms docks the
            ' last-added control first, so the header claims the top strip and the module fills
            ' the space below it.
            ctlTabPage.Controls.Add(ctl)
            ctl.Dock = DockStyle.Fill

            mdecErrorId += 0.1
            ctlTabPage.Controls.Add(cfh)
            cfh.Dock = DockStyle.Top

            mdecErrorId += 0.1
            ' Pending layout is painted before header and module become visible together.
            System.Windows.Forms.Application.DoEvents()
            cfh.Visible = True
            ctl.Visible = True

            ' Now that the page has its controls, this binds mFormHeader, mUserControl and the
            ' page's cancel button.
            c1Tab_SelectedIndexChanged(Me.c1Tab, Nothing)
        End If
    End Sub
    ''' <summary>
    ''' Linear search by page Name. On a hit it also selects that page, which OpenProgram relies on
    ''' to reuse a tab.
    ''' </summary>
    Private Function FoundTabPage(ByVal TabName As String) As Boolean
        For i As Integer = 0 To Me.c1Tab.TabPages.Count - 1
            If Me.c1Tab.TabPages(i).Name = TabName Then
                Me.c1Tab.SelectedIndex = i
                Return True
            End If
        Next i
        Return False
    End Function

    ''' <summary>
    ''' Wired only for BWOPUNE; c1Tab_SelectedIndexChanged resets AcceptButton to Nothing on every
    ''' tab switch.
    ''' </summary>
    Private Sub Me_AcceptButton(ByVal btn As Button)

        Me.AcceptButton = btn

    End Sub

    ''' <summary>
    ''' A module passes a button while it has changes pending and Nothing when it has none. Nothing
    ''' restores the off-screen btnCancel as the form's CancelButton.
    ''' </summary>
    Private Sub Me_CancelButton(ByVal btn As Button)

        If btn Is Nothing Then
            Me.CancelButton = btnCancel
        Else
            Me.CancelButton = btn
        End If
        If c1Tab.SelectedIndex >= 0 Then
            ' The button is stored in the selected page's header Tag, so the raising module is
            ' taken to be on the selected page. FormClosing and TabPageClosing test this stored
            ' value.
            Me(c1Tab.SelectedIndex) = btn
            With c1Tab.TabPages(c1Tab.SelectedIndex)
                ' Clearing removes the edit icon and, if a close attempt had turned the tab red,
                ' restores the normal tab colours.
                If btn Is Nothing Then
                    .Image = Nothing
                    If .TabForeColor = Color.Red Then
                        .TabForeColor = System.Drawing.SystemColors.InactiveCaptionText
                        .TabForeColorSelected = System.Drawing.Color.Black
                    End If
                Else
                    .Image = My.Resources.EditDocument
                End If
            End With
        End If


    End Sub

    Private Sub Me_HeaderChange(ByVal Text As String)

        ' Captions go to the selected page's header; nothing happens while mFormHeader is Nothing,
        ' as during OpenProgram's initialisation.
        If Not mFormHeader Is Nothing Then
            mFormHeader.CaptionLeft = Text
            System.Windows.Forms.Application.DoEvents()
        End If

    End Sub

    Private Sub Me_StatusChange(ByVal Text As String)

        ' Item 0 is ToolStripStatusLabel1, the spring label. Refresh repaints it at once even when
        ' called in the middle of other work.
        stsInfo.Items(0).Text = Text
        stsInfo.Refresh()

    End Sub

    Private Sub Me_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim itemsize As Size
        itemsize = New Size
        ' Only the width is set; the height stays 0.
        itemsize.Width = 160

        Me.c1Tab.ItemSize = itemsize

        Me.c1Tab.TabAreaBackColor = FMABackColour()
        Me.stsInfo.BackColor = FMABackColour()
        Me.ToolStrip1.BackColor = FMABackColour()
        Me.BackColor = FMABackColour()
        Me.Text = "FMA  - " & LGS("litMasterData", "Master Data")

        ' The saved window bounds are restored before the localized texts replace the designer
        ' defaults.
        Call RegLoadWindow()

        Me.PrintToolStripButton.ToolTipText = LGS("cmdPrint", "Print")
        Me.SearchSplitButton.ToolTipText = LGS("cmdlblSearch", "Search")
        Me.AccNotesButton.ToolTipText = LGS("litFMAAccountNotes", "FMA Account Notes")
        Me.IntCharsButton.ToolTipText = LGS("litInternationalCharacters", "International Characters")
        Me.HelpToolStripButton.ToolTipText = LGS("litFMAHelp", "FMAHelp")

        Me.SearchStripMenuItem_1.Text = LGS("litSubledgerAccounts", "Subledger Accounts")
        Me.SearchStripMenuItem_2.Text = LGS("litNominalAccounts", "Nominal Accounts")
        Me.SearchStripMenuItem_3.Text = LGS("litCostCentres", "Cost Centres")
        Me.SearchStripMenuItem_4.Text = LGS("litProjects", "Projects")
        Me.SearchStripMenuItem_5.Text = LGS("litACodes", "A-Codes")
        Me.SearchStripMenuItem_6.Text = LGS("litFixedAssets", "Fixed Assets")
        Me.FrenchMenuItem.Text = LGS("litFrench", "French")
        Me.GermanMenuItem.Text = LGS("litGerman", "German")
        Me.OtherMenuItem.Text = LGS("litOther", "Other")

    End Sub

    Private Sub Me_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        If Me.WindowState <> System.Windows.Forms.FormWindowState.Minimized Then
            If Me.Height < mintMinHeight Then Me.Height = mintMinHeight
            If Me.Width < mintMinWidth Then Me.Width = mintMinWidth
            ' c1Tab is docked Top, so its height is set by hand to reach the status strip. With
            ' the designer layout that is 679 - 27 = 652.
            Me.c1Tab.Height = stsInfo.Top - c1Tab.Top
        End If

    End Sub

    Private Sub Me_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing


        Dim lngTabIndex As Integer
        Dim decErrorId As Decimal = 0D

        Try
            ' When IsFMAAutoClose is set, all checks, prompts and close logging are skipped; the
            ' window only saves its bounds and disposes.
            If Not FMAClient_Interface.IsFMAAutoClose Then

                With Me.c1Tab

                    ' Alert users to unsaved changes and keep the commandline logout open.
                    decErrorId = 1D
                    ' flag up any controls on unsaved changes
                    lngTabIndex = -1
                    For i As Integer = 0 To Me.c1Tab.TabPages.Count - 1
                        ' Me(i) is the default TabCancel property, and a stored button means the
                        ' page has changes pending. Every such page turns red, and the first one
                        ' is remembered.
                        If Not Me(i) Is Nothing Then
                            With c1Tab.TabPages(i)
                                .TabForeColor = Color.Red
                                .TabForeColorSelected = Color.Red
                            End With
                            ' Changes identified.... save first control index
                            If lngTabIndex < 0 Then
                                lngTabIndex = i
                            End If
                        End If
                    Next

                    'If controls have been modified then set to visible and notify the user, we cannot close the window until the user decides.
                    If lngTabIndex >= 0 Then
                        decErrorId = 2D
                        ' Select the first control to be unsaved
                        If c1Tab.SelectedIndex <> lngTabIndex Then
                            c1Tab.SelectedIndex = lngTabIndex
                        End If
                        ' cancel the window close and exit
                        e.Cancel = True
                        Exit Sub
                    End If

                    'There are multiple tabs open Close all tabs ?
                    If .TabPages.Count > 1 Then
                        decErrorId = 3D
                        Select Case MsgBoxTJ(LGS("msgCloseAllTabs", "Close all tabs?"), MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation, Me.Text)
                            Case System.Windows.Forms.DialogResult.Yes
                            Case System.Windows.Forms.DialogResult.No
                                decErrorId = 4D
                                Me.c1Tab.Close(Me.c1Tab.TabPages(Me.c1Tab.SelectedIndex))
                                e.Cancel = True
                                Exit Sub
                            Case Else 'Cancel
                                e.Cancel = True
                                Exit Sub
                        End Select
                    End If

                    decErrorId = 5D
                    ' Writes one CLOSED09 entry per remaining page, under its program name.
                    For Each ctlTabPage As C1.Win.C1Command.C1DockingTabPage In .TabPages
                        modLogEvents.AddToEventsLog(modAppPublic.gApp.SessionNumber, modAppPublic.gApp.CurrentFMAUser.UserID, "APPS", modLogEvents.EventsRecType.ertFunctionStartOrEnd, _
                         ctlTabPage.AccessibleName, modLogEvents.EventsStartEnd.eseEnd, "000")
                    Next

                End With
            End If
            decErrorId = 6D
            System.Windows.Forms.Application.DoEvents()
            ' Bounds are saved before Dispose. On an exception they are not saved, and the error
            ' is shown only when not auto-closing.
            Call RegSaveWindow()
            MyBase.Dispose()

        Catch ex As Exception

            If Not FMAClient_Interface.IsFMAAutoClose Then
                MsgBoxTJ("An error occurred while closing all tabs (" & decErrorId & ")",
                 MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title,,, ex)
            End If
            Cursor = System.Windows.Forms.Cursors.Default

        End Try

    End Sub

    ''' <summary>
    ''' btnCancel sits off-screen at y -50 and is the default CancelButton. Escape therefore closes
    ''' the form unless a module's pending button has taken that role.
    ''' </summary>
    Friend Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.Close()

    End Sub

    Private Sub c1Tab_SelectedIndexChanged(sender As Object, e As EventArgs) Handles c1Tab.SelectedIndexChanged
        If Not mblnAddTab Then
            Dim decErrorId As Decimal = 0D
            Try

                ' Reset first, so nothing from the previous page survives when SelectedIndex is
                ' -1.
                mFormHeader = Nothing
                mUserControl = Nothing
                Me.AcceptButton = Nothing
                Me.CancelButton = Me.btnCancel

                decErrorId = 1D
                If c1Tab.SelectedIndex >= 0 Then
                    decErrorId = 2D
                    mFormHeader = Me.TabHeader(c1Tab.SelectedIndex)
                    System.Windows.Forms.Application.DoEvents()
                    decErrorId = 3D
                    mUserControl = Me.TabControl(c1Tab.SelectedIndex)
                    System.Windows.Forms.Application.DoEvents()
                    decErrorId = 4D
                    If Not mUserControl Is Nothing Then mUserControl.Focus()


                    decErrorId = 5D
                    ' A page's stored pending button takes over Escape again when its tab is
                    ' reselected.
                    If Not Me(c1Tab.SelectedIndex) Is Nothing Then
                        decErrorId = 6D
                        Me.CancelButton = Me(c1Tab.SelectedIndex)
                    End If
                    decErrorId = 7D
                    If Not c1Tab.TabPages(c1Tab.SelectedIndex) Is Nothing Then
                        decErrorId = 8D
                        ' The menu number stored in AccessibleDescription by AddTabPage drives the
                        ' status strip.
                        SetStatusStripFMA(stsInfo, c1Tab.TabPages(c1Tab.SelectedIndex).AccessibleDescription)
                    End If
                End If

            Catch ex As Exception

                MsgBoxTJ("An error occurred after tabs changed (" & decErrorId & ")", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title,,, ex)

            End Try
        End If
    End Sub

    Private Sub c1Tab_SelectedIndexChanging(sender As Object, e As C1.Win.C1Command.SelectedIndexChangingEventArgs) Handles c1Tab.SelectedIndexChanging

        Dim decErrorId As Decimal = 0D

        Try

            If c1Tab.SelectedIndex >= 0 Then
                decErrorId = 1D
                If Not TabControl(c1Tab.SelectedIndex) Is Nothing Then
                    decErrorId = 2D
                    ' The outgoing page's module is hidden and the incoming one shown before the
                    ' switch completes; e.NewIndex is the page about to be selected.
                    TabControl(c1Tab.SelectedIndex).Hide()
                    System.Windows.Forms.Application.DoEvents()
                End If
                decErrorId = 3D
                If Not TabControl(e.NewIndex) Is Nothing Then
                    decErrorId = 4D
                    TabControl(e.NewIndex).Show()
                    System.Windows.Forms.Application.DoEvents()
                End If
            End If

        Catch ex As Exception

            MsgBoxTJ("An error occurred while changing tabs (" & decErrorId & ")", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title,,, ex)

        End Try

    End Sub
    Private Sub c1Tab_TabPageClosing(ByVal sender As Object, ByVal e As C1.Win.C1Command.TabPageCancelEventArgs) Handles c1Tab.TabPageClosing

        Dim decErrorId As Decimal = 0D

        Try

            ' The pending check looks at the selected page, not at e.TabPage. A selected page with
            ' a stored button turns red and stays open.
            If c1Tab.SelectedIndex >= 0 Then
                decErrorId = 1D
                With c1Tab.TabPages(c1Tab.SelectedIndex)
                    decErrorId = 2D
                    If Not Me(c1Tab.SelectedIndex) Is Nothing Then
                        .TabForeColor = Color.Red
                        .TabForeColorSelected = Color.Red
                        e.Cancel = True
                        Exit Sub
                    End If
                End With
            End If
            decErrorId = 3D
            mintClosedIndex = c1Tab.TabPages.IndexOf(e.TabPage)
            With e.TabPage
                ' A page whose module was never docked by AddControls has no controls and writes
                ' no close entry. The last page's entry is written by Me_FormClosing.
                If .Controls.Count > 0 AndAlso Me.c1Tab.TabPages.Count > 1 Then
                    decErrorId = 4D
                    modLogEvents.AddToEventsLog(modAppPublic.gApp.SessionNumber, modAppPublic.gApp.CurrentFMAUser.UserID, "APPS", modLogEvents.EventsRecType.ertFunctionStartOrEnd,
                     .AccessibleName, modLogEvents.EventsStartEnd.eseEnd, "000")
                End If
            End With
            decErrorId = 5D
            ' The last page is never closed on its own. The close is cancelled and the whole form
            ' closes instead, through Me_FormClosing.
            If Me.c1Tab.TabPages.Count = 1 Then
                e.Cancel = True
                decErrorId = 6D
                Me.Close()
            End If

        Catch ex As Exception

            MsgBoxTJ("An error occurred while closing tab (" & decErrorId & ")", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title,,, ex)

        End Try

    End Sub
    Private Sub c1Tab_TabPageClosed(ByVal sender As Object, ByVal e As C1.Win.C1Command.TabPageEventArgs) Handles c1Tab.TabPageClosed

        Dim decErrorId As Decimal = 0D

        Try
            With e.TabPage
                ' The next selection comes from the closed page's former position: below the last
                ' index it is selected as is, otherwise the index before it. Example: with two
                ' pages left, position 2 selects 1, while position 0 leaves the selection alone.
                If mintClosedIndex < c1Tab.TabPages.Count - 1 Then
                    decErrorId = 1D
                    c1Tab.SelectedIndex = mintClosedIndex
                Else
                    decErrorId = 2D
                    If c1Tab.TabPages.Count > 0 And mintClosedIndex > 0 Then
                        decErrorId = 3D
                        c1Tab.SelectedIndex = mintClosedIndex - 1
                    End If
                End If

            End With
            decErrorId = 4D
            If c1Tab.SelectedIndex >= 0 Then
                decErrorId = 5D
                ' The selected page's module is shown explicitly so it is visible after the close.
                TabControl(c1Tab.SelectedIndex).Show()
                System.Windows.Forms.Application.DoEvents()
            End If
        Catch ex As Exception

            MsgBoxTJ("An error occurred after tab closed (" & decErrorId & ")", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title,,, ex)

        End Try

    End Sub
#End Region
#Region "        REGISTRY FUNCTIONS"
    '   REGISTRY FUNCTIONS
    Private Sub RegSaveWindow()
        With My.Computer.Registry
            ' Bounds are saved only in Normal state, so a maximized or minimized window keeps the
            ' earlier values; each value is stored as a DWORD.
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

            ' With no stored width the default is MinimumSize.Width. The designer sets no
            ' MinimumSize, so that default is 0 and the designer size is kept. objDeskTop holds
            ' the bounds before restoring and goes with the form to PositionFormOnScreen.
            If CInt(.GetValue(Registry_Key, "WinWidth", Me.MinimumSize.Width)) > 0 Then
                Dim objDeskTop As System.Drawing.Rectangle = New System.Drawing.Rectangle(Me.Left, Me.Top, Me.Width, Me.Height)
                Me.Left = CInt(.GetValue(Registry_Key, "WinLeft", Me.Left))
                Me.Top = CInt(.GetValue(Registry_Key, "WinTop", Me.Top))
                Me.Width = CInt(.GetValue(Registry_Key, "WinWidth", Me.MinimumSize.Width))
                Me.Height = CInt(.GetValue(Registry_Key, "WinHeight", Me.MinimumSize.Height))

                PositionFormOnScreen(Me, objDeskTop)
            End If
        End With
    End Sub
#End Region

    Private Sub Me_HelpClicked()
        ' Header help and the toolbar help button both go through ProcessCmdKey as an F1 press
        ' with an empty Message.
        Me.ProcessCmdKey(New System.Windows.Forms.Message(), System.Windows.Forms.Keys.F1)
    End Sub
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        ' Help runs only when the selected page's Tag holds the object AddTabPage stored there,
        ' cast to clsHelp. HelpKeysFromControlNames returns two keys joined by "::".
        If Me.c1Tab.SelectedIndex >= 0 AndAlso Not Me.c1Tab.TabPages(c1Tab.SelectedIndex).Tag Is Nothing Then
            Dim objHelp As clsHelp = DirectCast(Me.c1Tab.TabPages(c1Tab.SelectedIndex).Tag, clsHelp)
            Dim strHelpKeys() As String = Split(objHelp.HelpKeysFromControlNames(Me, 0), "::")
            ' A key the help object didn't handle goes to the base class only for a real message.
            ' The empty Message from Me_HelpClicked equals Nothing, so it stops here. Paths
            ' without an explicit Return yield False.
            If objHelp.ProcessCmdKeyForHelp(keyData, Me, strHelpKeys(0), strHelpKeys(1), gApp.FMADevMode) Then Return True
        End If
        If Not msg = Nothing Then Return MyBase.ProcessCmdKey(msg, keyData)

    End Function

    ''' <summary>
    ''' The cancel button lives in the Tag of the page's header control, and Nothing means no change
    ''' is pending. The guard reads the selected page, while the lookup uses Index.
    ''' </summary>
    Default Public Property TabCancel(ByVal Index As Integer) As System.Windows.Forms.Button
        Get
            If Not c1Tab.TabPages(c1Tab.SelectedIndex) Is Nothing Then
                With c1Tab.TabPages(Index)
                    For Each ctl As Control In .Controls
                        If ctl.AccessibleName = "ucTJContlsFormHeader" Then
                            Return CType(ctl.Tag, System.Windows.Forms.Button)
                        End If
                    Next
                End With
            End If
            Return Nothing
        End Get
        Set(ByVal value As System.Windows.Forms.Button)
            If Not c1Tab.TabPages(c1Tab.SelectedIndex) Is Nothing Then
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
    ''' Returns the first control without the header marker, which is the module, since AddControls
    ''' adds it first.
    ''' </summary>
    Public ReadOnly Property TabControl(ByVal Index As Integer) As UserControl
        Get
            If Not c1Tab.TabPages(c1Tab.SelectedIndex) Is Nothing Then
                With c1Tab.TabPages(Index)
                    For Each ctl As Control In .Controls
                        If ctl.AccessibleName <> "ucTJContlsFormHeader" Then
                            Return CType(ctl, UserControl)
                        End If

                    Next
                End With
            End If
            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' Finds the header by the AccessibleName marker set in PreInitAddControls.
    ''' </summary>
    Public ReadOnly Property TabHeader(ByVal Index As Integer) As ucTJContlsFormHeader
        Get
            If Not c1Tab.TabPages(c1Tab.SelectedIndex) Is Nothing Then
                With c1Tab.TabPages(Index)
                    For Each ctl As Control In .Controls
                        If ctl.AccessibleName = "ucTJContlsFormHeader" Then
                            Return CType(ctl, ucTJContlsFormHeader)
                        End If
                    Next
                End With
            End If
            Return Nothing
        End Get
    End Property

    Private Sub PrintToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        Try
            If c1Tab.SelectedIndex >= 0 Then
                Dim g As System.Drawing.Graphics = c1Tab.TabPages(c1Tab.SelectedIndex).CreateGraphics()
                Dim dc As Runtime.InteropServices.HandleRef
                Dim intHdc As Integer

                Dim intX As Integer = c1Tab.TabPages(c1Tab.SelectedIndex).Width
                Dim intY As Integer = c1Tab.TabPages(c1Tab.SelectedIndex).Height
                If Not g Is Nothing Then
                    ' The page's device context is wrapped and passed as a 32-bit handle to
                    ' gApp.OpenPrintForm, together with the page width and height. The HDC is
                    ' released and the Graphics disposed only after that call and DoEvents return.
                    dc = New Runtime.InteropServices.HandleRef(g, g.GetHdc())
                    intHdc = Runtime.InteropServices.HandleRef.ToIntPtr(dc).ToInt32()

                    gApp.OpenPrintForm(intHdc, intX, intY, 0)
                    System.Windows.Forms.Application.DoEvents()
                    DirectCast(dc.Wrapper, System.Drawing.Graphics).ReleaseHdc()
                    g.Dispose()
                End If
            End If
        Catch ex As Exception

            Me.Enabled = True
            Me.BringToFront()
            MsgBoxTJ("An error occurred during Print", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title,,, ex)

        End Try
    End Sub

    Private Sub SearchSplitButton_ButtonClick(sender As Object, e As EventArgs) Handles SearchSplitButton.ButtonClick

        Try

            ' The button face opens the simple search on subledger accounts, the same as the first
            ' menu item.
            gApp.OpenFMASearch(SearchModes.SEARCH_MODE_SIMPLE, SearchTypes.SEARCH_TYPE_SUBLEDGERACCOUNT)
        Catch ex As Exception

            MsgBoxTJ("An error occurred during Search", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title,,, ex)

        End Try

    End Sub
    Private Sub SearchStripMenuItem_Click(sender As Object, e As EventArgs) Handles SearchStripMenuItem_1.Click, SearchStripMenuItem_2.Click, SearchStripMenuItem_3.Click, SearchStripMenuItem_4.Click, SearchStripMenuItem_5.Click, SearchStripMenuItem_6.Click

        Dim SearchType As SearchTypes = SearchTypes.SEARCH_TYPE_NONE

        Try
            ' sender is late-bound and matched by Name; an unmatched sender leaves
            ' SEARCH_TYPE_NONE.
            If sender.name.ToString.Equals(SearchStripMenuItem_1.Name) Then
                SearchType = SearchTypes.SEARCH_TYPE_SUBLEDGERACCOUNT
            ElseIf sender.name.ToString.Equals(SearchStripMenuItem_2.Name) Then
                SearchType = SearchTypes.SEARCH_TYPE_NOMINALACCOUNT
            ElseIf sender.name.ToString.Equals(SearchStripMenuItem_3.Name) Then
                SearchType = SearchTypes.SEARCH_TYPE_COSTCENTRE
            ElseIf sender.name.ToString.Equals(SearchStripMenuItem_4.Name) Then
                SearchType = SearchTypes.SEARCH_TYPE_PROJECT
            ElseIf sender.name.ToString.Equals(SearchStripMenuItem_5.Name) Then
                SearchType = SearchTypes.SEARCH_TYPE_ACODE
            ElseIf sender.name.ToString.Equals(SearchStripMenuItem_6.Name) Then
                SearchType = SearchTypes.SEARCH_TYPE_FIXEDASSETCODE12
            End If

            gApp.OpenFMASearch(SearchModes.SEARCH_MODE_SIMPLE, SearchType)
        Catch ex As Exception
            MsgBoxTJ("An error occurred during Search (" & SearchType & ")", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title,,, ex)

        End Try

    End Sub


    Private Sub AccNotesButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AccNotesButton.Click

        Try
            ' The company number goes in as Parameters. With number "01", strTabName is "1" and
            ' the tab key is "01ACCNOTES1", so each company has one Account Notes tab, and a
            ' second click reselects it and resets its account number. The "" text and "000"
            ' number are overridden inside OpenProgram.
            OpenProgram("ACCNOTES", gApp.CurrentFMAUser.Company.Number, "", "000", "", gApp.CurrentFMAUser.Company, hlpACCNOTES)
        Catch ex As Exception
            MsgBoxTJ("An error occurred opening Account Notes", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title,,, ex)

        End Try
    End Sub

    Private Sub ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click, ToolStripMenuItem2.Click, ToolStripMenuItem3.Click, ToolStripMenuItem4.Click, ToolStripMenuItem5.Click, ToolStripMenuItem6.Click, ToolStripMenuItem7.Click, ToolStripMenuItem8.Click, ToolStripMenuItem9.Click, ToolStripMenuItem10.Click, ToolStripMenuItem11.Click, ToolStripMenuItem12.Click, ToolStripMenuItem13.Click, ToolStripMenuItem14.Click, ToolStripMenuItem15.Click, ToolStripMenuItem16.Click, ToolStripMenuItem17.Click, ToolStripMenuItem18.Click, ToolStripMenuItem19.Click, ToolStripMenuItem20.Click, ToolStripMenuItem21.Click, ToolStripMenuItem22.Click, ToolStripMenuItem23.Click, ToolStripMenuItem30.Click, ToolStripMenuItem31.Click, ToolStripMenuItem32.Click, ToolStripMenuItem33.Click, ToolStripMenuItem34.Click, ToolStripMenuItem35.Click, ToolStripMenuItem36.Click, ToolStripMenuItem37.Click, ToolStripMenuItem38.Click, ToolStripMenuItem39.Click, ToolStripMenuItem40.Click, ToolStripMenuItem41.Click

        Try

            If Not sender Is Nothing Then
                ' Copies the clicked item's Text, a single character, to the clipboard for the
                ' user to paste; nothing is typed into the focused control.
                Clipboard.SetText(sender.text)
            End If

        Catch ex As Exception
            MsgBoxTJ("An error occurred inserting character", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title,,, ex)

        End Try

    End Sub

    Private Sub HelpToolStripButton_Click(sender As Object, e As EventArgs) Handles HelpToolStripButton.Click
        ' Takes the same F1 route as the header's help button.
        Me_HelpClicked()
    End Sub
End Class
