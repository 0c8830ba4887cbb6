Imports System.IO

''' <summary>
''' Hosts two ucDrgDrpColumns lists: the master list of available columns and the user selection
''' list. Columns are moved by selecting an item in the master list and reusing its cut handler. The
''' selection is read back from the user list's rows for saving, change checks and the OK button.
''' </summary>
Public Class ucFMAAdvancedExport

    Private Enum ExportType As Integer
        eeAll = 0
        eeSubledger = 1
        eeNominal = 2
    End Enum

    ''' <summary>
    ''' Friend drag and paste state is kept here because FormOpen passes Me to both lists'
    ''' Initialise, so either list can reach it.
    ''' </summary>
    Private mstrDragGrid As String = ""                              'Grid name source of column being dragged
    Private mintDragItem As Integer = 0                          'Fa fld id of column being dragged
    Private mintPasteItem As Integer = 0                          'Fa fld id of column being dragged
    ''' <summary>
    ''' Set to the result of GetFilenameWithoutExtension after a save or open. SaveProfile reuses it
    ''' to choose between a plain save and a save-as style dialog.
    ''' </summary>
    Private mstrProfileName As String = ""                          'Open/save profile name/path
    ''' <summary>
    ''' Concatenated three-character codes moved in by ProfileOpened. InitialiseControl never sets
    ''' it, so it stays empty until a profile has been opened.
    ''' </summary>
    Private mstrLastLoadedSelections As String = ""                 'Used to check for changes since last load

    Private mintInsertRow As Integer = 0
    ''' <summary>
    ''' Each profile kind is stored as its own subkey under this key, with the last folder kept in
    ''' that subkey's default value.
    ''' </summary>
    Private Const mRegistry_Key As String = "HKEY_CURRENT_USER\SOFTWARE\TJ Systems\FMA Apps\Advanced Export"

    ' Returns TRUE if current column selections on SCREEN are different from what was last loaded from Profile, else FALSE
    Friend ReadOnly Property ProfileChanged() As Boolean
        Get
            Dim strScreenSelections As String = ReturnUserSelection()
            ' ReturnUserSelection always ends with the "E" flag, which is cut off before
            ' comparing. For example, "012045E" becomes "012045" and is compared with the codes
            ' last loaded from a profile.
            Return Not mstrLastLoadedSelections.Equals(strScreenSelections.Substring(0, strScreenSelections.Length - 1))

        End Get
    End Property

    Public ReadOnly Property IsDotNet() As Boolean
        Get
            Return True
        End Get
    End Property

    'Returns the handle for this control
    Public ReadOnly Property hwnd() As Long
        Get
            ' Reading Handle creates the window handle if it does not exist yet. The IntPtr is
            ' widened to Long.
            Return Handle
        End Get
    End Property

    Public ReadOnly Property FormCaption() As String
        Get
            Return "FMA " & LGS("litAdvancedExport", "Advanced Export")
        End Get
    End Property

    Friend Property DragGrid() As String
        Get
            Return mstrDragGrid
        End Get
        Set(ByVal value As String)
            mstrDragGrid = value
        End Set
    End Property

    Friend Property DragItem() As Integer
        Get
            Return mintDragItem
        End Get
        Set(ByVal value As Integer)
            mintDragItem = value
        End Set
    End Property

    Friend Property InsertRow() As Integer
        Get
            Return mintInsertRow
        End Get
        Set(ByVal value As Integer)
            mintInsertRow = value
        End Set
    End Property

    Friend Property PasteItem() As Integer
        Get
            Return mintPasteItem
        End Get
        Set(ByVal value As Integer)
            mintPasteItem = value
        End Set
    End Property

    Friend ReadOnly Property Title() As String
        Get
            Return LGS("litAdvancedExport", "Advanced Export")
        End Get
    End Property

    Friend ReadOnly Property ProfileName() As String
        Get
            Return mstrProfileName
        End Get
    End Property

    ''' <summary>
    ''' Both lists are initialised before InitialiseControl runs, because it fills them. Each list
    ''' gets Me and the other list as its partner, with True marking the user selection list. The
    ''' function returns True only when no error text comes back; otherwise it shows the text and
    ''' returns the default False.
    ''' </summary>
    Public Function FormOpen(ByVal Parameters As String) As Boolean

        Dim strErrors As String = ""

        ucUserSelectionList.Initialise(Me, True, ucMasterList)
        ucMasterList.Initialise(Me, False, ucUserSelectionList)

        InitialiseControl(Parameters, strErrors)

        btnOK.Text = LGS("cmdOK", "OK")
        btnCancel.Text = LGS("cmdCancel", "Cancel")
        btnOpen.Text = LGS("cmdOpenProfile", "Open Profile")
        btnSave.Text = LGS("cmdSaveProfile", "Save Profile")

        If strErrors.Length > 0 Then
            MsgBoxTJ("An error occurred while initialising" & vbNewLine & vbNewLine & strErrors, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            FormOpen = True
        End If

    End Function

    Private Sub InitialiseControl(ByVal Parameters As String, ByRef Errors As String)

        Dim NumDetailColumns As Integer                                                                             'Number of available columns
        Dim strMasterListSelectionsReceived As String                                                               'List of codes/names of all available columns, passed to organise user into Master (available) list
        Dim strUserSelectionsReceived As String                                                                     'List of codes of current User Selections (blank if NEW)

        SetBackColour(Me, FMABackColour)                                                                            'Set app background colour

        ' Parameters is fixed-width. Characters 3 to 82 hold the header caption, and 83 to 85 hold
        ' the column count. The next count*36 characters hold the master entries, and the rest is
        ' the current selection as three-character codes. With a count of "002", the master block
        ' is 72 characters and the selections start at character 158.
        NumDetailColumns = CInt(Parameters.Substring(83, 3))                                                        'Get number of columns in master list
        strMasterListSelectionsReceived = Parameters.Substring(86, NumDetailColumns * 36)                           'Get the list of codes
        strUserSelectionsReceived = Parameters.Substring(86 + NumDetailColumns * 36)

        'Set header
        UcTJContlsFormHeader.HelpButton = True
        UcTJContlsFormHeader.HelpToolTip = LGS("litHelpFormSuffix", "Help")
        UcTJContlsFormHeader.CaptionLeft = Parameters.Substring(3, 80).TrimEnd()
        UcTJContlsFormHeader.CaptionRight = gApp.CurrentFMAUser.Company.Number & " " & gApp.CurrentFMAUser.Company.Name

        'New User Selection fields not defined in stream so only add then as fields that are NOT selected.
        'Add entries to Master List
        'Add listed codes only at this stage
        For IX As Integer = 0 To strMasterListSelectionsReceived.Length - 1 Step 36
            ' Each 36-character entry splits into 30 characters of text (trailing spaces trimmed)
            ' and the next 6 characters, passed in that order to AddItem.
            ucMasterList.AddItem(strMasterListSelectionsReceived.Substring(IX, 30).TrimEnd(), strMasterListSelectionsReceived.Substring(IX + 30, 6), True)
        Next


        ''Load original selections with columns
        ucUserSelectionList.c1FlexGrid.Redraw = False
        ' Redraw is switched off on both grids so the repeated moves below do not repaint after
        ' each item. It is switched back on once the loop ends.
        ucMasterList.c1FlexGrid.Redraw = False

        For IX As Integer = 0 To strUserSelectionsReceived.Length - 1 Step 3

            ' Each selected code is moved from the master list into the user list by highlighting
            ' it and then calling the cut menu handler with Nothing for sender and e.
            ucMasterList.SelectItem(strUserSelectionsReceived.Substring(IX, 3))       'Highlight item in master list
            ucMasterList.mnuCut_Click(Nothing, Nothing)                               'Then cut/paste it into detail list
        Next

        ucUserSelectionList.c1FlexGrid.Redraw = True
        ucMasterList.c1FlexGrid.Redraw = True

        ResetGridScrolls()

        'Disable/Enable Save/Save As
        EnableDisableOKSave()

    End Sub

    ''' <summary>
    ''' Builds the selection string from every non-fixed row of the user list in grid order. Each
    ''' row adds its UserData text from the fourth character on, and the string ends with a single
    ''' "E". An empty selection returns just "E".
    ''' </summary>
    Public Function ReturnUserSelection() As String

        Dim strRecord As String = ""

        For Each Row As C1.Win.C1FlexGrid.Row In ucUserSelectionList.c1FlexGrid.Rows
            If Row.Index >= ucUserSelectionList.c1FlexGrid.Rows.Fixed Then
                strRecord &= Row.UserData.ToString.Substring(3)
            End If
        Next

        strRecord &= "E"

        Return strRecord

    End Function

    ''' <summary>
    ''' With a known profile name and SaveAs False, the dialog opens on that profile's folder.
    ''' Otherwise it opens on the folder remembered in the registry, with a default file name.
    ''' </summary>
    Friend Sub SaveProfile(Optional ByVal SaveAs As Boolean = False)

        Dim strProfileName As String = ""
        Dim intCopyCount As Integer = 0

        Try

            Dim sdlgProfile As New SaveFileDialog

            With sdlgProfile

                If mstrProfileName.Length > 0 And SaveAs = False Then
                    .Title = LGS("litSaveAdvancedExportProfile", "Save Advanced Export Profile")
                    .InitialDirectory = Path.GetDirectoryName(mstrProfileName)
                    .FileName = GetFilenameFromPath(mstrProfileName) & ".fm1"
                Else
                    .Title = LGS("litSaveAdvancedExportProfileAs", "Save Advanced Export Profile As")
                    .InitialDirectory = RegLoadPathForProfile("Advanced Export Profile")
                    .FileName = "FMA Advanced Export Profile.fm1"

                    ' Finds the first unused default name. If "FMA Advanced Export Profile.fm1"
                    ' exists, it tries "(1)", then "(2)", and so on, until no file with that name
                    ' is in the starting folder.
                    While FileExists(.InitialDirectory & "\" & .FileName)
                        intCopyCount = intCopyCount + 1
                        .FileName = "FMA Advanced Export Profile (" & intCopyCount & ").fm1"
                    End While
                End If

                .AddExtension = True
                .OverwritePrompt = True

                .Filter = "FMA Advanced Export Profile (*.fm1)|*.fm1"

                ' Cancel leaves before the wait cursor is set, so the cursor needs no reset on
                ' this path.
                If .ShowDialog(Me.ParentForm) = DialogResult.Cancel Then
                    Exit Sub
                End If
                strProfileName = sdlgProfile.FileName

                If strProfileName.Length = 0 Then Exit Sub

                'New profile name has been set, save selections in it
                mstrProfileName = GetFilenameWithoutExtension(.FileName)

                If mstrProfileName.Length > 0 Then                                                      'If NEW save/no name given, don't save
                    Me.Cursor = Cursors.WaitCursor
                    Dim SW As New StreamWriter(strProfileName)
                    Try
                        Dim strSelectedList As String
                        SW.WriteLine("FMA Profile Data")
                        strSelectedList = ReturnUserSelection()
                        strSelectedList = strSelectedList.Substring(0, strSelectedList.Length - 1)              'Strip the flag byte at end
                        ' The file line is the selection codes padded with "0" to 165 characters
                        ' (42*3+39), plus one trailing space. Two codes take 6 characters,
                        ' followed by 159 zeros. The list must fit in 165 characters, or the pad
                        ' count goes negative and the inner Catch reports the error.
                        strSelectedList &= New String("0"c, 42 * 3 + 39 - strSelectedList.Length) & " "      'Pad with zeros and add blank-suffix
                        SW.WriteLine(strSelectedList)
                    Catch ex As Exception
                        MsgBoxTJ(Err.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Finally
                        ' Closed in Finally so the file is released even when writing fails.
                        SW.Close()
                    End Try
                End If

                ' The folder of the chosen file is remembered for the next Save As or Open dialog.
                RegSavePathForProfile("Advanced Export Profile", (Path.GetDirectoryName(.FileName)))
                Me.Cursor = Cursors.Default

            End With

        Catch ex As Exception
            MsgBoxTJ(Err.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title)
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Friend Sub OpenProfile()

        Try

            Dim dlgOpen As New OpenFileDialog

            With dlgOpen
                .Title = LGS("litOpenAdvancedExportProfile", "Open Advanced Export Profile")
                .InitialDirectory = RegLoadPathForProfile("Advanced Export Profile")
                .FileName = ""
                .AddExtension = True

                .Filter = "FMA Advanced Export Profile (*.fm1)|*.fm1"

                If .ShowDialog(Me.ParentForm) = DialogResult.Cancel Then
                    Exit Sub
                End If

                If dlgOpen.FileName.Length > 0 Then
                    Application.DoEvents()
                    Me.Cursor = Cursors.WaitCursor
                    ' ProfileOpened raises an error for a file that fails ValidProfile. The outer
                    ' Catch shows that error's description and resets the cursor.
                    If ProfileOpened(.FileName) Then
                        Application.DoEvents()
                        mstrProfileName = GetFilenameWithoutExtension(.SafeFileName)
                        Application.DoEvents()
                    End If
                    Me.Cursor = Cursors.Default
                End If

            End With

        Catch ex As Exception
            MsgBoxTJ(Err.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title)
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Clears the user list and moves each valid three-character code from the file out of the
    ''' master list, rebuilding mstrLastLoadedSelections from the same codes. An empty Filename
    ''' skips validation, blanks the profile name and clears the user list only.
    ''' </summary>
    Private Function ProfileOpened(ByRef Filename As String) As Boolean

        Dim strSelectedList As String = ""

        If Len(Filename) > 0 Then                                                       'Load selections in file
            If Not ValidProfile(Filename, strSelectedList) Then
                Err.Raise(vbObjectError + 515, , LGS("msgFieldInvalid", "%1 is invalid.", , LGS("litProfile", "Profile")))
                Exit Function
            End If
        Else
            mstrProfileName = ""            'New profile, blank name
        End If

        'Move columns to User Selection Grid - clear previous first
        'Move Master columns to detail list
        ucUserSelectionList.c1FlexGrid.Redraw = False
        ucMasterList.c1FlexGrid.Redraw = False

        ucUserSelectionList.Clear(True)
        mstrLastLoadedSelections = ""           'Used to check for changes since last load

        For IX As Integer = 0 To strSelectedList.Length - 1 Step 3

            Dim strCode As String = strSelectedList.Substring(IX, 3)

            If IsNumericTJ(strCode) Then
                ' The "000" codes are the padding written by SaveProfile. Codes with trailing
                ' spaces are also skipped, so only real column codes are moved.
                If Not (strCode.Equals("000") Or strCode.TrimEnd.Length <> 3) Then           'Cannot select an unused column
                    ucMasterList.SelectItem(strSelectedList.Substring(IX, 3))       'Highlight item in master list
                    ucMasterList.mnuCut_Click(Nothing, Nothing)                               'Then cut/paste it into detail list
                    mstrLastLoadedSelections &= strSelectedList.Substring(IX, 3)
                End If
            End If
        Next

        ' Runs before Redraw is switched back on, so the grids repaint once, already scrolled to
        ' the top.
        ResetGridScrolls()

        ucUserSelectionList.c1FlexGrid.Redraw = True
        ucMasterList.c1FlexGrid.Redraw = True

        ProfileOpened = True

    End Function

    ''' <summary>
    ''' Setting Row to -1 clears the current row on each grid. ShowCell then scrolls the first
    ''' non-fixed row into view, but only when the grid has at least one data row.
    ''' </summary>
    Private Sub ResetGridScrolls()

        With ucUserSelectionList.c1FlexGrid
            .Row = -1
            If .Rows.Count > .Rows.Fixed Then
                .ShowCell(.Rows.Fixed, 0)
            End If
        End With

        With ucMasterList.c1FlexGrid
            .Row = -1
            If .Rows.Count > .Rows.Fixed Then
                .ShowCell(.Rows.Fixed, 0)
            End If
        End With

    End Sub

    ''' <summary>
    ''' A file is accepted only when its first line is exactly "FMA Profile Data". The second line,
    ''' with trailing spaces trimmed, becomes the code list, so the space SaveProfile appends is
    ''' dropped here. The reader is closed in Finally on every path.
    ''' </summary>
    Private Function ValidProfile(ByRef Filename As String, ByRef SelectedList As String) As Boolean

        ' Validates if correct file chosen

        Dim SR As New StreamReader(Filename)
        Try
            'FMA Profile Data
            If SR.ReadLine.Equals("FMA Profile Data") Then
                SelectedList = SR.ReadLine.TrimEnd                          'String of 3-chars, list of selected data
                Return True
            Else
                Return False
            End If
        Finally
            SR.Close()
        End Try

    End Function

    Private Function RegLoadPathForProfile(ByVal ProfileName As String) As String

        ' Registry.GetValue returns Nothing when the subkey does not exist. In that case the
        ' user's Documents folder is used. A subkey without a default value gives the empty
        ' default instead.
        Dim strPathForProfile As String = CStr(My.Computer.Registry.GetValue(mRegistry_Key & "\" & ProfileName, "", ""))
        If strPathForProfile Is Nothing Then strPathForProfile = My.Computer.FileSystem.SpecialDirectories.MyDocuments   'First time - no registry data.

        Return strPathForProfile

    End Function

    Private Sub RegSavePathForProfile(ByVal ProfileName As String, ByVal Path As String)

        ' An empty path is never stored, so a stored folder is only ever replaced by a non-empty
        ' one. SetValue creates the subkey if it is missing.
        If Len(Path) = 0 Then Exit Sub
        Dim strPathForProfile As String = CStr(My.Computer.Registry.GetValue(mRegistry_Key & "\" & ProfileName, "", ""))
        My.Computer.Registry.SetValue(mRegistry_Key & "\" & ProfileName, "", Path)

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' OK only if got anything selected, else just close
        If ucUserSelectionList.c1FlexGrid.Rows.Count > ucUserSelectionList.c1FlexGrid.Rows.Fixed Then      'Some Selection
            ' "1" is sent to FMA to report a selection. This branch does not raise FinishClose.
            gApp.SendDataToFMA("1")
        Else
            gApp.SendDataToFMA("0")
            RaiseEvent FinishClose()
        End If

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        gApp.SendDataToFMA("0")
        RaiseEvent FinishClose()

    End Sub

    ''' <summary>
    ''' Raised by the Cancel button and by the second OK branch. Its handler below removes and
    ''' disposes this control.
    ''' </summary>
    Public Event FinishClose()      'End of line

    ''' <summary>
    ''' The control is removed from the application's embedded forms before it is disposed.
    ''' </summary>
    Private Sub ucFMAAdvancedExport_FinishClose() Handles Me.FinishClose

        Me.Cursor = Cursors.Default
        gApp.EmbeddedForms_Remove(Me)
        MyBase.Dispose()

    End Sub

    ''' <summary>
    ''' OK and Save are re-evaluated after opening, because the number of rows in the user list may
    ''' have changed.
    ''' </summary>
    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        'Open the profile of user defaults
        OpenProfile()
        'Disable/Enable Save/Save As
        EnableDisableOKSave()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        'Save the profile of user defaults
        SaveProfile()
    End Sub

    Friend Sub EnableDisableOKSave()

        ' True only when the user list has at least one row beyond its fixed header rows.
        Dim blnSomethingSelected As Boolean = ucUserSelectionList.c1FlexGrid.Rows.Count > ucUserSelectionList.c1FlexGrid.Rows.Fixed
        btnOK.Enabled = blnSomethingSelected
        btnSave.Enabled = blnSomethingSelected

    End Sub

    Private Sub ucFMAAdvancedExport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub UcTJContlsFormHeader_HelpClicked() Handles UcTJContlsFormHeader.HelpClicked
        ' An empty Message is passed, so when DisplayHelp returns False, ProcessCmdKey exits on
        ' the msg = Nothing check instead of calling the base class.
        Call ProcessCmdKey(New Message, Keys.F1)
    End Sub
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        ' For F1, the base class handles the key only when DisplayHelp returns False. When
        ' DisplayHelp returns True, the key is reported handled. Other keys go straight
        ' to the base class unless the message is empty.
        If keyData = Keys.F1 Then
            If DisplayHelp() = False Then                           'form-level help not defined, set for help through line above and consume this event
                If msg = Nothing Then Exit Function
                ProcessCmdKey = MyBase.ProcessCmdKey(msg, keyData)
            Else
                ProcessCmdKey = True
            End If
        Else
            If msg = Nothing Then Exit Function
            ProcessCmdKey = MyBase.ProcessCmdKey(msg, keyData)
        End If

    End Function

    Protected Overrides Function ProcessKeyPreview(ByRef m As System.Windows.Forms.Message) As Boolean
        ' When there is no parent form, F1 is caught here as a key-up message (257, WM_KEYUP). It
        ' falls through to the base class only when DisplayHelp returns False.
        If Me.ParentForm Is Nothing AndAlso m.Msg = 257 AndAlso CInt(m.WParam) = Keys.F1 Then
            If DisplayHelp() = False Then
                Return MyBase.ProcessKeyPreview(m)
            End If
        Else
            Return MyBase.ProcessKeyPreview(m)
        End If
    End Function
    ''' <summary>
    ''' Builds a help key from this control's name, the active child's name, and the parent name of
    ''' a control found two ActiveControl levels down. The first level is the active child's own
    ''' ActiveControl; if that control is not Nothing, its ActiveControl is taken in turn. For
    ''' example, with focus in ucMasterList, the key starts "ucFMAAdvancedExportucMasterList". The
    ''' result is the negation of what hlpADVEXPT.ProcessCmdKeyForHelp returns.
    ''' </summary>
    Private Function DisplayHelp() As Boolean
        Dim StrArray(1) As String

        If Me.ActiveControl Is Nothing Then
            StrArray(0) = Me.Name
            StrArray(1) = ""
        Else
            StrArray(0) = Me.Name & Me.ActiveControl.Name
            Try
                ' ChangeType to the object's own type leaves it unchanged, so .ActiveControl is
                ' resolved late-bound. A control without that member throws, and the empty Catch
                ' keeps the key built so far.
                With System.Convert.ChangeType(Me.ActiveControl, Me.ActiveControl.GetType)         'Change object type to that of Activecontrol
                    Dim NextControl As Control = .ActiveControl
                    If NextControl IsNot Nothing Then

                        With System.Convert.ChangeType(NextControl, NextControl.GetType)    'Change object type to that of Controls.Item
                            NextControl = .ActiveControl
                        End With
                    End If
                    StrArray(0) &= NextControl.Parent.Name()
                End With
            Catch ex As Exception

            End Try
            ' The second element is this control's name only when there is an active control.
            ' Otherwise it is left empty.
            StrArray(1) = Me.Name
        End If
        Return Not (hlpADVEXPT.ProcessCmdKeyForHelp(Keys.F1, Me.ParentForm, StrArray(0), StrArray(1), gApp.FMADevMode))
    End Function
End Class
