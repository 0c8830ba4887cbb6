Imports LanriTra.modAppPublic
Imports LanriTra.modLanguage

''' <summary>
''' Supervisor screen for one analysis code header (code, title, status) plus four tabs of child
''' grids. A lookup box picks the code and edit buttons swap it for editable fields. Data access
''' goes through mClass, which must be created by Initialised before any property that reads it is
''' used. Edit state is tracked in three places: mblnEditMode for header amends, mClass.NewCode for
''' adds, and c1tabData.Tag for a child tab that is editing. Tab switching is blocked while any of
''' them is set.
''' </summary>
Public Class ucFMAAnalysisCodeMaster

    ''' <summary>
    ''' Raised with a button when the host should treat it as the default or escape button; passing
    ''' Nothing clears it.
    ''' </summary>
    Public Event AcceptButton(ByVal btn As Button)
    Public Event CancelButton(ByVal btn As Button)
    Public Event HeaderChange(ByVal Text As String)
    Public Event StatusChange(ByVal Text As String)

#Region "Enumerations"

    ''' <summary>
    ''' Status values held by tjcboStatus; btnAdd_Click defaults a new code to Normal (1).
    ''' </summary>
    Public Enum mStatus As Integer
        Normal = 1
        Closed = 2
        Inactive = 3
    End Enum

#End Region

#Region "Module-level Variables"

    Private mblnActivated As Boolean = False
    Private mblnIsEnquiry As Boolean = False
    ''' <summary>
    ''' True between Amend and Save/Cancel; read by btnCancel_Click to decide whether to confirm,
    ''' and by c1tabData_SelectedIndexChanging to lock the tabs.
    ''' </summary>
    Private mblnEditMode As Boolean = False
    Private mblnUpdated As Boolean = False

    ''' <summary>
    ''' Holds the exception returned by mClass.SaveData or DeleteData; Nothing means success.
    ''' </summary>
    Private mEx As Exception = Nothing
    Private mClass As clsFMAAnalysisCodeMaster
#End Region

#Region "Public Properties"

    ''' <summary><para>Form title text.</para></summary>
    Friend ReadOnly Property Title() As String
        'Used to reference AccessibleName without exposing it in drop-down lists
        Get
            ' The host sets AccessibleName, so message boxes use it as their caption.
            Return Me.AccessibleName
        End Get
    End Property

    Friend ReadOnly Property FMACompany() As String
        'Company Code
        Get
            ' Late-bound read of the host-supplied Tag; the Tag must be set before Initialised, or
            ' the call throws and Initialised returns False.
            Return CStr(Me.Tag.Number)
        End Get
    End Property

    Friend ReadOnly Property DecimalPlaces() As Integer
        'typically 0 for System/3 companies and 2 for Windows Companies
        Get
            Return CInt(Me.Tag.DecimalPlaces)
        End Get
    End Property

    ''' <summary>
    ''' Fixed by Initialised; decides whether add/amend/delete are shown and whether child tabs may
    ''' edit.
    ''' </summary>
    Friend ReadOnly Property IsEnquiry() As Boolean
        Get
            Return mblnIsEnquiry
        End Get
    End Property
    Friend ReadOnly Property UsefulInfo() As String
        'this is just a placeholder for now
        Get
            Return ""
        End Get
    End Property

    Public ReadOnly Property AnalysisCode() As String
        Get
            ' These pass-through properties all need mClass, so they fail if read before
            ' Initialised has run.
            Return mClass.AnalysisCode
        End Get
    End Property

    Public ReadOnly Property IsCostCentre() As Boolean
        Get
            Return mClass.IsCostCentre
        End Get
    End Property
    Public ReadOnly Property IsProject() As Boolean
        Get
            Return mClass.IsProject
        End Get
    End Property
    Public ReadOnly Property IsACode() As Boolean
        Get
            Return mClass.IsACode
        End Get
    End Property


    Private WriteOnly Property MostRecentlyUsed(ByVal Description As String) As Object
        Set(ByVal Value As Object)
            'save most recently used value and description to Windows Registry
            Dim MRUType As Integer = 0
            ' The checks are tried in order, and MRUType stays 0 when none of the three flags is
            ' set.
            If IsCostCentre Then
                MRUType = MostRecentlyUsedTypes.mruCostCentre
            ElseIf IsProject Then
                MRUType = MostRecentlyUsedTypes.mruProject
            ElseIf IsACode Then
                MRUType = MostRecentlyUsedTypes.mruACode
            End If
            ' Stores the code as text together with its description, so the lookup box can offer
            ' it again later.
            MostRecentlyUsed_Set(MRUType, CStr(Value), Description, "")
        End Set
    End Property

#End Region

#Region "Subroutines/Functions"

    ''' <summary>
    ''' Lets child tabs or mClass push header and status-bar text up to the host through events.
    ''' </summary>
    Public Sub ChangeHeader(ByVal Text As String)
        RaiseEvent HeaderChange(Text)
    End Sub

    Public Sub ChangeStatus(ByVal Text As String)
        RaiseEvent StatusChange(Text)
    End Sub
#End Region

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Entry point the host must call once after construction; returns True when setup completed
    ''' and False, by default, after an error has been shown.
    ''' </summary>
    Friend Function Initialised(ByVal Enquiry As Boolean, _
                       Optional ByRef HeaderText As String = "", _
                       Optional ByVal AnalysisType As String = "", _
                       Optional ByVal MenuNo As String = "000") As Boolean

        '//**Set Enquiry mode for this instance of the tab
        Try
            ' Stored first because InitialiseControls reads IsEnquiry to configure buttons and
            ' child tabs.
            mblnIsEnquiry = Enquiry

            ' Set the background to the transparent colour
            SetBackColour(Me, Nothing)

            ' mClass must exist and have AnalysisType before InitialiseControls, which reads
            ' IsCostCentre, IsProject and IsACode from it.
            mClass = New clsFMAAnalysisCodeMaster
            mClass.Initialise(Me, FMACompany, DecimalPlaces, MenuNo)
            'set character limits on text boxes depending on Analysis Type
            'which could also indicate Cost Centre, Project or A-Code
            mClass.AnalysisType = AnalysisType

            ''Initialise other controls - establish FMA control properties also
            InitialiseControls(FMACompany, MenuNo)

            ''Return the title of the form - which is now a hidden property and gets 
            ''derived dynamically from the relevant Setting
            HeaderText = Me.AccessibleDescription

            ' HeaderText is ByRef, so the caller receives the title that InitialiseControls chose
            ' above.
            Return True

        Catch ex As Exception
            MsgBoxTJ("An error occurred while loading tab.", , , Title, , , ex)
        End Try
    End Function

    ''' <summary>
    ''' Sets translated captions, the header title and the child tabs, and hides the edit buttons
    ''' for enquiry users.
    ''' </summary>
    Private Sub InitialiseControls(ByVal Company As String, ByVal MenuNo As String)

        'Integration for multi language

        Me.AccessibleDescription = LGS("litAnalysisCodeMaster", "ANALYSIS CODE MASTER DATA")
        ' These checks are independent, so the generic analysis-code title is only kept when none
        ' of the three types applies.
        If IsCostCentre Then
            Me.AccessibleDescription = LGS("litCostCentreMaster", "COST CENTRE MASTER DATA")
            lblAnalysisCode.Text = LGS("litCostCentre", "Cost Centre", TextSuffixes.tsColon)
        End If
        If IsProject Then
            Me.AccessibleDescription = LGS("litProjectMaster", "PROJECT MASTER DATA")
            lblAnalysisCode.Text = LGS("litProject", "Project", TextSuffixes.tsColon)
        End If
        If IsACode Then
            Me.AccessibleDescription = LGS("litACodeMaster", "A-CODE MASTER DATA")
            lblAnalysisCode.Text = LGS("litACode", "A-Code", TextSuffixes.tsColon)
        End If
        ' The three lookup boxes need the company for their searches and validation, even though
        ' only one of them is ever shown.
        tjtxtCostCentre.FMACompany = FMACompany
        tjtxtProject.FMACompany = FMACompany
        tjtxtACode.FMACompany = FMACompany


        ''Get the translations for the labels 
        lblTitle.Text = LGS("litTitle", "Title", TextSuffixes.tsColon)
        lblStatus.Text = LGS("litStatus", "Status", TextSuffixes.tsColon)

        'Initialise controls
        Me.tjcboStatus.LoadCombo(FMACompany, "", Nothing)

        ' Each child tab gets an edit flag of Not IsEnquiry, so enquiry users can only view
        ' allocations, reallocations, BMUs and BCUs.
        Me.ucBCU.Initialise(Me, FMACompany, Not IsEnquiry, MenuNo)
        Me.ucBMU.Initialise(Me, FMACompany, Not IsEnquiry, MenuNo)
        Me.ucAlloc.Initialise(Me, FMACompany, Not IsEnquiry, MenuNo)
        Me.ucRealloc2.Initialise(Me, FMACompany, Not IsEnquiry, MenuNo)
        Me.ucRealloc.Initialise(Me, FMACompany, Not IsEnquiry, MenuNo)

        ' The tabs are indexed by position, so this order must match the designer's page order:
        ' allocations, reallocations, BMU, BCU.
        With Me.c1tabData

            .TabPages(0).Text = LGS("litAutoAllocations", "Auto Allocations")
            ' Each tab's Tag keeps its translated base caption, so other code can restore the
            ' caption after changing Text.
            .TabPages(0).Tag = .TabPages(0).Text

            .TabPages(1).Text = LGS("litReallocations", "Reallocations")
            .TabPages(1).Tag = .TabPages(1).Text

            .TabPages(2).Text = LGS("litBusinessManagement", "Business Management Units")
            .TabPages(2).Tag = .TabPages(2).Text

            .TabPages(3).Text = LGS("litBusinessCoordination", "Business Coordination Units")
            .TabPages(3).Tag = .TabPages(3).Text
            'ensure it stays hidden until populated
            .SelectedIndex = 0
            ' Kept hidden here; btnAdd_Click hides it again for a new code.
            .Visible = False

        End With


        '//**Cater for Supervisor vs Enquiry Mode

        If IsEnquiry Then
            ' Save and Cancel are not touched here because the designer already hides them, and
            ' only EnableControls shows them.
            Me.btnAdd.Visible = False
            Me.btnEdit.Visible = False
            Me.btnDelete.Visible = False

        Else
            Me.btnAdd.Text = LGS("cmdNewCode", "New Code")
            Me.btnEdit.Text = LGS("cmdAmend", "Amend")
            Me.btnDelete.Text = LGS("cmdDelete", "Delete")
            Me.btnSave.Text = LGS("cmdSave", "Save")
            Me.btnCancel.Text = LGS("cmdCancel", "Cancel")

        End If

    End Sub

    ''' <summary>
    ''' Keeps the tab control filling the space below the header and pins the buttons to the right
    ''' edge.
    ''' </summary>
    Private Sub Me_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize

        ' Errors are ignored so that a resize during construction or teardown cannot raise a
        ' message.
        On Error Resume Next

        'resize/reposition to ensure visibility and proximity to tabstrip
        Me.c1tabData.SetBounds(0, Me.c1tabData.Top, Me.DisplayRectangle.Width, Me.DisplayRectangle.Height - Me.c1tabData.Top - 5)
        ' Lets the tab control finish its own layout before the buttons are moved.
        Application.DoEvents()

        ''Reposition buttons
        With Me.pnlData_0

            ' With the 1052-wide header and 110-wide buttons, Left = 1052 − 110 − 10 = 932; the
            ' other buttons share this column and keep their designer heights.
            Me.btnAdd.Left = .Width - Me.btnAdd.Width - 10
            Me.btnEdit.Left = Me.btnAdd.Left
            Me.btnDelete.Left = Me.btnAdd.Left
            Me.btnCancel.Left = Me.btnAdd.Left
            Me.btnSave.Left = Me.btnAdd.Left

        End With

    End Sub
    ''' <summary>
    ''' Fits the child control of whichever tab panel resized, leaving a 10-pixel margin on every
    ''' side.
    ''' </summary>
    Private Sub pnlData_Resize(ByVal sender As Object, ByVal e As System.EventArgs) _
       Handles pnlData_1.Resize, pnlData_2.Resize, pnlData_3.Resize, pnlData_4.Resize
        Dim pnl As Panel
        Const Inset As Integer = 10

        On Error Resume Next

        pnl = CType(sender, Panel)

        If pnl.Equals(Me.pnlData_1) Then
            ' Example: a 1052×421 panel gives the child bounds (10, 10, 1032, 401).
            Me.ucAlloc.SetBounds(Inset, Inset, pnl.DisplayRectangle.Width - (Inset * 2), pnl.DisplayRectangle.Height - (Inset * 2))

        ElseIf pnl.Equals(Me.pnlData_2) Then
            ' Both reallocation grids get the same bounds and overlap; ucChild_CancelButton
            ' controls which one is visible.
            Me.ucRealloc.SetBounds(Inset, Inset, pnl.DisplayRectangle.Width - (Inset * 2), pnl.DisplayRectangle.Height - (Inset * 2))
            Me.ucRealloc2.SetBounds(Inset, Inset, pnl.DisplayRectangle.Width - (Inset * 2), pnl.DisplayRectangle.Height - (Inset * 2))

        ElseIf pnl.Equals(Me.pnlData_3) Then
            Me.ucBMU.SetBounds(Inset, Inset, pnl.DisplayRectangle.Width - (Inset * 2), pnl.DisplayRectangle.Height - (Inset * 2))

        ElseIf pnl.Equals(Me.pnlData_4) Then
            Me.ucBCU.SetBounds(Inset, Inset, pnl.DisplayRectangle.Width - (Inset * 2), pnl.DisplayRectangle.Height - (Inset * 2))

        End If

        pnl = Nothing

    End Sub

    ''' <summary>
    ''' Starts a new-code entry: clears the current code, unlocks the title and status, and lays the
    ''' free-entry code box over the lookup box.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click

        Try

            ' The tabs stay hidden while a new code is entered, because there is no saved code for
            ' them to show.
            Me.c1tabData.Visible = False

            'added to ensure consistent reponse
            Me.c1tabData.SelectedIndex = 0

            ' NewCode must be set before EnableControls and before any later Cancel or Save, since
            ' both branch on it.
            mClass.NewCode = True
            mClass.AnalysisCode = ""

            EnableControls(True)

            ' Status defaults to Normal, and the Tag copy makes it the baseline that DataChanged
            ' and GetValue compare against.
            tjcboStatus.SelectedValue = 1
            tjcboStatus.Tag = tjcboStatus.SelectedValue
            tjtxtAnalysisCode.Text = ""

            ' These lengths match the MaxLength of the matching lookup box in the designer (5, 7
            ' and 12), so a saved code can later be typed back into it.
            If mClass.IsCostCentre Then
                tjtxtAnalysisCode.MaxLength = 5
                tjtxtAnalysisCode.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_NUMERIC
            ElseIf mClass.IsProject Then
                tjtxtAnalysisCode.MaxLength = 7
                tjtxtAnalysisCode.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_NUMERIC
            Else
                tjtxtAnalysisCode.MaxLength = 12
                tjtxtAnalysisCode.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
            End If

            ' The entry box sits at the same place as the lookup box, so it must be brought to the
            ' front to be seen.
            tjtxtAnalysisCode.BringToFront()
            tjtxtAnalysisCode.Visible = True

            tjtxtAnalysisCode.SetFocus()


            ' Passes Cancel to the host as its cancel button while the add is in progress.
            RaiseEvent CancelButton(btnCancel)

        Catch ex As Exception
            MsgBoxTJ("An error occurred in " _
                        & sender.Text.ToString.Replace("&", "") & ".", , , Title, , , ex)
        End Try

    End Sub
    ''' <summary>
    ''' Switches the header into amend mode. Nothing happens unless Delete is enabled, which
    ''' means a code is loaded.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Try

            If Not (btnDelete.Enabled) Then Exit Sub

            ' This is set before the later steps so that the tab strip is locked even if a later
            ' step fails.
            mblnEditMode = True

            If (btnDelete.Enabled) Then
                EnableControls(True)
                tjtxtAnalysisName.SetFocus()
            End If

            'to prevent inconsistencies make sure Rule values have rules
            'not end dated
            ucAlloc.btnAmend.Visible = False
            ' The child Amend buttons are hidden so that a child tab cannot start its own edit
            ' while the header is being amended; btnCancel_Click shows them again.
            ucRealloc.btnAmend.Visible = False
            ucRealloc2.btnAmend.Visible = False
            ucBMU.btnAmend.Visible = False
            ucBCU.btnAmend.Visible = False

            RaiseEvent CancelButton(btnCancel)

        Catch ex As Exception
            MsgBoxTJ("An error occurred in " _
                        & sender.Text.ToString.Replace("&", "") & ".", , , Title, , , ex)

        End Try

    End Sub

    ''' <summary>
    ''' Deletes the current code after mClass.ValidDelete and a confirmation, then clears the lookup
    ''' box so nothing stays selected.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
       Handles btnDelete.Click

        Dim Msg As String = ""

        Try
            ' ValidDelete fills Msg with the reason when it refuses; focus then returns to
            ' whichever lookup box this code type uses.
            If Not mClass.ValidDelete(Msg) Then
                MsgBoxTJ(Msg, , , Title)
                If mClass.IsCostCentre Then
                    Me.tjtxtCostCentre.SetFocus()
                ElseIf mClass.IsProject Then
                    Me.tjtxtProject.SetFocus()
                ElseIf mClass.IsACode Then
                    Me.tjtxtACode.SetFocus()
                End If
                Exit Sub
            End If

            Msg = LGS("MsgDeleteAnalysisCode", "Are you sure you want to delete this Analysis Code?")
            ' DefaultButton2 makes No the default answer, so pressing Enter does not delete.
            If MsgBoxTJ(Msg, MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, , Title) = DialogResult.No Then
                If mClass.IsCostCentre Then
                    Me.tjtxtCostCentre.SetFocus()
                ElseIf mClass.IsProject Then
                    Me.tjtxtProject.SetFocus()
                ElseIf mClass.IsACode Then
                    Me.tjtxtACode.SetFocus()
                End If
                Exit Sub
            End If
            ' Disabled before the delete runs so that a second click cannot start another delete.
            Me.btnDelete.Enabled = False

            mEx = mClass.DeleteData

            If mEx Is Nothing Then
                Application.DoEvents()
                Me.Cursor = Cursors.WaitCursor

                'boot of validated field
                If mClass.IsCostCentre Then
                    ' The lookup box is blanked, and the Validated handler is called directly so
                    ' that mClass.AnalysisCode becomes "" and the description label is cleared.
                    Me.tjtxtCostCentre.Reset()
                    Me.tjtxtCostCentre.Text = ""
                    tjTextBox_Validated(Me.tjtxtCostCentre, Nothing)
                    Me.tjtxtCostCentre.SetFocus()
                ElseIf mClass.IsProject Then
                    Me.tjtxtProject.Reset()
                    Me.tjtxtProject.Text = ""
                    tjTextBox_Validated(Me.tjtxtProject, Nothing)
                    Me.tjtxtProject.SetFocus()

                ElseIf mClass.IsACode Then
                    Me.tjtxtACode.Reset()
                    Me.tjtxtACode.Text = ""
                    tjTextBox_Validated(Me.tjtxtACode, Nothing)
                    Me.tjtxtACode.SetFocus()
                End If

                Application.DoEvents()

                Me.Cursor = Cursors.Default

            Else
                Me.btnDelete.Enabled = True
                ' An inner exception whose Source is "TJ" is shown as a plain message; any other
                ' error is rethrown to the generic handler below.
                If Not mEx.InnerException Is Nothing AndAlso mEx.InnerException.Source = "TJ" Then
                    MsgBoxTJ(mEx.Message, , , Title)
                    mEx = Nothing
                End If

                If Not mEx Is Nothing Then Throw mEx
            End If

        Catch ex As Exception
            MsgBoxTJ("An error occurred in " _
                        & sender.Text.ToString.Replace("&", "") & ".", , , Title, , , ex)
        End Try
    End Sub


    ''' <summary>
    ''' Validates, saves through mClass, then reuses btnCancel_Click to leave edit mode and reload
    ''' the code.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click

        Dim Msg As String
        Dim ConfirmMsg As String

        Try

            ' Disabled for the whole save to stop repeated clicks; the final line re-enables it on
            ' every path, error paths included.
            Me.btnSave.Enabled = False
            Application.DoEvents()

            Msg = ""

            ConfirmMsg = ""

            ' An error inside ValidData returns False with Msg empty, so no second message is
            ' shown here.
            If Not ValidData(Msg) Then
                If Msg.Length > 0 Then
                    MsgBoxTJ(Msg, , , Title)
                End If
                Me.btnSave.Enabled = True
                Return
            End If

            ' The save is abandoned if the user picks Cancel on a non-empty ConfirmMsg.
            If ConfirmMsg.Length > 0 AndAlso _
                MsgBoxTJ(ConfirmMsg, MessageBoxButtons.OKCancel, , Title) = DialogResult.Cancel Then
                Me.btnSave.Enabled = True

                Return
            End If

            mEx = mClass.SaveData

            If mEx Is Nothing Then
                ' After an add, the new code is copied into the lookup box so that the new-code
                ' branch of btnCancel_Click revalidates and loads it.
                If mClass.NewCode Then
                    'Retain Analysis Code after successful add
                    'so that the Validated event is triggered - see tjTextBox_Validated routine
                    If mClass.IsCostCentre Then
                        Me.tjtxtCostCentre.Reset()
                        Me.tjtxtCostCentre.Text = Me.tjtxtAnalysisCode.Text
                    ElseIf mClass.IsProject Then
                        Me.tjtxtProject.Reset()
                        Me.tjtxtProject.Text = Me.tjtxtAnalysisCode.Text
                    ElseIf mClass.IsACode Then
                        Me.tjtxtACode.Reset()
                        Me.tjtxtACode.Text = Me.tjtxtAnalysisCode.Text

                    End If
                End If
            Else
                If Not mEx.InnerException Is Nothing AndAlso mEx.InnerException.Source = "TJ" Then
                    MsgBoxTJ(mEx.Message, , , Title)
                    mEx = Nothing
                    Exit Try
                End If

                If Not mEx Is Nothing Then Throw mEx
            End If

            ' The sender passed is btnSave, not btnCancel, so the cancel path skips its "discard
            ' changes?" prompt.
            btnCancel_Click(btnSave, Nothing)

        Catch ex As Exception
            MsgBoxTJ("An error occurred in " _
                        & sender.Text.ToString.Replace("&", "") & ".", , , Title, , , ex)
        End Try
        Me.btnSave.Enabled = True
    End Sub

    ''' <summary>
    ''' Leaves add or amend mode. After an add it reloads whatever is in the lookup box; after an
    ''' amend it may confirm, then reloads the current code from mClass.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try

            ' Clearing NewCode here is what unlocks tab switching in
            ' c1tabData_SelectedIndexChanging.
            If mClass.NewCode Then
                mClass.NewCode = False
                ' Any type that is neither cost centre nor project falls to the A-code box here.
                If mClass.IsCostCentre Then
                    tjTextBox_Validated(Me.tjtxtCostCentre, Nothing)
                ElseIf mClass.IsProject Then
                    tjTextBox_Validated(Me.tjtxtProject, Nothing)
                Else
                    tjTextBox_Validated(Me.tjtxtACode, Nothing)
                End If
                Me.tjtxtAnalysisCode.Visible = False
            Else

                'Language enquiry code
                If mblnEditMode And sender.Equals(btnCancel) _
                   AndAlso (Me.DataChanged(tjtxtAnalysisName.AccessibleName) _
                      Or Me.DataChanged(tjcboStatus.AccessibleName)) _
                       AndAlso MsgBoxTJ(LGS("msgCancelConfirm", "Are you sure you want to cancel these changes?"), MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, , Title) = DialogResult.No Then Return

                ' The prompt appears only for a real Cancel click during an amend where the title
                ' or status differs from its Tag baseline; answering No keeps edit mode.
                mblnEditMode = False

                ' Reloads the stored values into the controls, discarding anything typed.
                mClass.RefreshAnalysisCode()

            End If

            EnableControls(False)
            If mClass.IsCostCentre Then
                Me.tjtxtCostCentre.SetFocus()
            ElseIf mClass.IsProject Then
                Me.tjtxtProject.SetFocus()
            Else
                Me.tjtxtACode.SetFocus()
            End If

            'ensure buttons appear on respective data panels
            ucAlloc.btnAmend.Visible = True
            ucRealloc.btnAmend.Visible = True
            ucRealloc2.btnAmend.Visible = True
            ucBMU.btnAmend.Visible = True
            ucBCU.btnAmend.Visible = True

            ' Nothing tells the host that there is no longer a cancel button.
            RaiseEvent CancelButton(Nothing)

        Catch ex As Exception
            MsgBoxTJ("An error occurred in " _
                        & sender.Text.ToString.Replace("&", "") & ".", , , Title, , , ex)
        End Try
    End Sub

    ''' <summary>
    ''' Shared by the three lookup boxes: it sets mClass.AnalysisCode from the typed code and
    ''' reports whether that code exists.
    ''' </summary>
    Private Sub tjTextBox_Validated(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles tjtxtProject.Validated, _
                tjtxtCostCentre.Validated, _
                tjtxtACode.Validated

        Try
            Dim tbl As ucTJTextBox

            tbl = CType(sender, ucTJTextBox)

            ' Cleared first so that a message from an earlier code never stays next to a new one.
            tjlblAnalysisCode.Text = ""

            'cater for situation where Cost Centre was selected/entered and subsequently deleted
            'In that case FMADescription is technically valid background-wise but with an empty CC code
            'thereby picking up the previously valid CC description.
            If tbl.Text.Trim.Length > 0 Then
                mClass.AnalysisCode = tbl.Text.Trim

                If tbl.FMAValidated Then
                    ' Only codes that passed validation are recorded as most recently used,
                    ' together with their description.
                    MostRecentlyUsed(tbl.FMADescription) = tbl.Text.Trim
                Else

                    ' Example: with the label "Project:" the message reads "Nonexistent Project.",
                    ' using the label text without its colon.
                    tjlblAnalysisCode.Text = LGS("msgFieldNonexistent", "Nonexistent %1.", , Me.lblAnalysisCode.Text.Replace(":", ""))


                End If
            Else
                ' A blank box clears the code, so the description of an earlier code is not
                ' carried forward.
                mClass.AnalysisCode = ""
            End If

            tbl = Nothing

        Catch ex As Exception
            MsgBoxTJ("An error occured in " & sender.name, , , Title, , , ex)
        End Try

    End Sub


    ''' <summary>
    ''' Child tabs raise this with their Save/Cancel button when they start editing and with Nothing
    ''' when they finish. The header is locked or unlocked to match.
    ''' </summary>
    Private Sub ucChild_CancelButton(ByVal sender As Object, ByVal btn As Button) _
        Handles ucAlloc.CancelButton, ucRealloc.CancelButton, ucRealloc2.CancelButton, ucBMU.CancelButton, ucBCU.CancelButton

        Dim blnEnable As Boolean

        Try
            'assume cancels which are unbound - where btn isn't passed-in as a varible
            RaiseEvent CancelButton(btn)

            ''Set return values
            blnEnable = (btn Is Nothing)

            Dim tbl As Object

            If mClass.IsCostCentre Then

                tbl = Me.tjtxtCostCentre
                EnableControl(tbl, blnEnable)
                Me.tjtxtCostCentre = CType(tbl, ucTJTextBox)

            ElseIf mClass.IsProject Then

                tbl = Me.tjtxtProject
                EnableControl(tbl, blnEnable)
                Me.tjtxtProject = CType(tbl, ucTJTextBox)

            Else

                tbl = Me.tjtxtACode
                EnableControl(tbl, blnEnable)
                Me.tjtxtACode = CType(tbl, ucTJTextBox)
            End If

            ' While a child is editing, Tag holds that child; a non-Nothing Tag makes
            ' c1tabData_SelectedIndexChanging refuse tab changes.
            If blnEnable Then
                'flush it out
                Me.c1tabData.Tag = Nothing

            Else
                'flag which supervisor (tab control) is active
                'to determine how to refresh the data 
                Me.c1tabData.Tag = sender

            End If

            Me.btnAdd.Enabled = blnEnable
            Me.btnEdit.Enabled = blnEnable
            Me.btnDelete.Enabled = blnEnable

            ' The sender's panel is resized again so that the child fills it after its layout may
            ' have changed.
            If sender.Equals(Me.ucAlloc) Then
                pnlData_Resize(Me.pnlData_1, Nothing)

            ElseIf sender.Equals(Me.ucRealloc) Or sender.Equals(Me.ucRealloc2) Then
                pnlData_Resize(Me.pnlData_2, Nothing)
                ' The rules grid ucRealloc2 is shown over the reallocation grid only while it is
                ' the child being edited; at every other time ucRealloc is shown.
                If Not Me.c1tabData.Tag Is Nothing AndAlso Me.c1tabData.Tag.Equals(Me.ucRealloc2) Then
                    Me.ucRealloc2.Visible = True
                    Me.ucRealloc.Visible = False
                Else
                    Me.ucRealloc.Visible = True
                    Me.ucRealloc2.Visible = False
                End If

            ElseIf sender.Equals(Me.ucBMU) Then
                pnlData_Resize(Me.pnlData_3, Nothing)

            ElseIf sender.Equals(Me.ucBCU) Then
                pnlData_Resize(Me.pnlData_4, Nothing)

            End If

        Catch ex As Exception
            MsgBoxTJ("An error occurred in ""ucChild_CancelButton""", , , Title, , , ex)
        End Try
    End Sub
    ''' <summary>
    ''' Copies the selected reallocation row's keys into the rules grid and reloads it for that row.
    ''' </summary>
    Private Sub ucRealloc_RowChange(ByVal sender As Object, ByVal Cycle As String, _
                                   ByVal CycleName As String, _
                                   ByVal FromAccount As String, _
                                   ByVal ToAccount As String, _
                                   ByVal AccountOut As String, _
                                   ByVal AccountIn As String) _
    Handles ucRealloc.RowChange
        'Set values in form controls
        'Retrieve associated data from Rules table and display in Supervisor Controls
        Try
            With Me.ucRealloc2
                .Cycle = Cycle
                .CycleName = CycleName
                .FromAccount = FromAccount
                .ToAccount = ToAccount
                .AccountOut = AccountOut
                .AccountIn = AccountIn

                ' A row with a cycle loads rules for mClass.AnalysisKey; an empty cycle loads with
                ' an empty key. The grid stays enabled either way.
                If Cycle.Length > 0 Then
                    .RefreshData(mClass.AnalysisKey)
                    .Enabled = True
                Else
                    .RefreshData("")
                    .Enabled = True
                End If
            End With

        Catch ex As Exception
            MsgBoxTJ("An error occurred in ""ucRealloc_RowChange""", , , Title, , , ex)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the panel that belongs to the newly selected tab; tab index n maps to pnlData_(n+1),
    ''' because index 0 of mpnlData is the header panel.
    ''' </summary>
    Private Sub c1tabData_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles c1tabData.SelectedIndexChanged

        On Error Resume Next

        ' Pending messages are processed before the panel is made visible.
        System.Windows.Forms.Application.DoEvents()

        With Me.c1tabData
            If .SelectedIndex >= 0 Then
                mpnlData(.SelectedIndex + 1).Visible = True
            End If
        End With

    End Sub

    ''' <summary>
    ''' Blocks tab changes during a header amend, a new code, or a child edit; otherwise hides the
    ''' outgoing tab's panel before the switch.
    ''' </summary>
    Private Sub c1tabData_SelectedIndexChanging(ByVal sender As Object, ByVal e As C1.Win.C1Command.SelectedIndexChangingEventArgs) _
        Handles c1tabData.SelectedIndexChanging
        On Error Resume Next

        If mblnEditMode _
            Or mClass.NewCode _
                Or Not (Me.c1tabData.Tag) Is Nothing Then e.Cancel = True : Exit Sub

        With Me.c1tabData
            If .SelectedIndex >= 0 Then
                mpnlData(.SelectedIndex + 1).Visible = False
            End If
        End With

    End Sub

    ''' <summary>
    ''' Maps 0 to the header panel and 1–4 to the tab panels; any other index returns Nothing.
    ''' </summary>
    Friend Function mpnlData(ByVal Index As Integer) As Panel

        Select Case Index
            Case 0 : Return Me.pnlData_0
            Case 1 : Return Me.pnlData_1
            Case 2 : Return Me.pnlData_2
            Case 3 : Return Me.pnlData_3
            Case 4 : Return Me.pnlData_4
            Case Else : Return Nothing
        End Select

    End Function
    ''' <summary>
    ''' Checks the fields in screen order: new code (required and not already stored), then title,
    ''' then status. The first failure focuses its field and sets Msg.
    ''' </summary>
    Private Function ValidData(ByRef Msg As String) As Boolean
        Dim str As String
        Dim tbl As ucTJTextBox
        Dim cbo As ucTJCombo
        Try
            str = ""
            If mClass.NewCode Then
                ' Field names come from the translated labels without the colon, e.g. "Title:"
                ' gives "Title is required."
                str = Me.lblAnalysisCode.Text.Replace(":", "")
                tbl = Me.tjtxtAnalysisCode
                With tbl
                    If .Text.Trim.Length = 0 Then
                        .SetFocus()
                        Msg = LGS("msgFieldReqd", "%1 is required.", , str)
                        Return False
                    End If
                    ' The code is only checked for duplicates when adding, since an amend keeps
                    ' the existing code.
                    If mClass.CodeExists(.Text.Trim) Then
                        .SetFocus()
                        Msg = LGS("msgAlreadyExists", "%1 already exists.", , str)
                        Return False
                    End If
                End With
            End If

            str = Me.lblTitle.Text.Replace(":", "")
            With Me.tjtxtAnalysisName
                If .Text.Trim.Length = 0 Then
                    .SetFocus()
                    Msg = LGS("msgFieldReqd", "%1 is required.", , str)
                    Return False
                End If
            End With

            str = Me.lblStatus.Text.Replace(":", "")

            cbo = Me.tjcboStatus
            With cbo
                ' Status must have a selected value and also pass the combo's own validation.
                If .SelectedValue Is Nothing Then
                    .SetFocus()
                    Msg = LGS("msgFieldInvalid", "%1 is invalid.", , str)
                    Return False
                End If
                If Not .FMAValidated Then
                    .SetFocus()
                    Msg = LGS("msgFieldInvalid", "%1 is invalid.", , str)
                    Return False
                End If

            End With

            Return True

        Catch ex As Exception
            MsgBoxTJ("An error occurred in ""ValidData""", , , Title, , , ex)
        End Try
    End Function

    'tjtxtAnalysisCode controls are not re-enabled here
    Private Sub EnableControls(ByVal Enabled As Boolean)
        ' The lookup box always takes the opposite state from the title and status fields, so a
        ' code cannot be changed while its details are being edited.
        Try
            Dim tbl As ucTJTextBox
            If mClass.IsCostCentre Then
                tbl = Me.tjtxtCostCentre
                EnableControl(tbl, Not Enabled)
                Me.tjtxtCostCentre = tbl

            ElseIf mClass.IsProject Then
                tbl = Me.tjtxtProject
                EnableControl(tbl, Not Enabled)
                Me.tjtxtProject = tbl

            Else
                tbl = Me.tjtxtACode
                EnableControl(tbl, Not Enabled)
                Me.tjtxtACode = tbl
            End If

            tbl = Me.tjtxtAnalysisName
            EnableControl(tbl, Enabled)
            Me.tjtxtAnalysisName = tbl

            Dim cbo As ucTJCombo
            cbo = Me.tjcboStatus
            EnableControl(cbo, Enabled)
            Me.tjcboStatus = cbo

            ' The Add/Amend/Delete group and the Save/Cancel group are never visible together.
            Me.btnAdd.Visible = Not Enabled
            Me.btnEdit.Visible = Not Enabled
            Me.btnDelete.Visible = Not Enabled
            Me.btnSave.Visible = Enabled
            Me.btnCancel.Visible = Enabled
            Exit Sub
        Catch ex As Exception
            MsgBoxTJ("An error occurred in ""EnableControls""", , , Title, , , ex)
        End Try
    End Sub

    ''' <summary>
    ''' Reports whether the control whose AccessibleName equals ColName differs from its Tag
    ''' baseline; e.g. Tag "Stores" with text "Stores East" gives True. An unmatched name gives
    ''' False.
    ''' </summary>
    Friend Function DataChanged(Optional ByVal ColName As String = "") As Boolean
        DataChanged = False
        Try
            With Me.tjtxtAnalysisName
                If .AccessibleName = ColName AndAlso Not (ValuesAreIdentical(.Tag, .Text)) Then
                    DataChanged = True
                End If
            End With

            With Me.tjcboStatus
                If .AccessibleName = ColName AndAlso Not (ValuesAreIdentical(.Tag, .SelectedValue)) Then
                    DataChanged = True
                End If
            End With
        Catch ex As Exception
            MsgBoxTJ("An error occurred in ""DataChanged""", , , Title, , , ex)
        End Try
    End Function


    ''' <summary>
    ''' Returns the Tag baseline in ValueFrom and the current value in ValueTo for the named column.
    ''' The code box has no baseline, so its ValueFrom stays "". Returns True when the name matches
    ''' one of the three controls.
    ''' </summary>
    Friend Function GetValue(ByVal ColName As String, ByRef ValueFrom As String, ByRef ValueTo As String) As Boolean
        GetValue = False
        Try

            ValueFrom = ""
            ValueTo = ""

            With Me.tjtxtAnalysisCode
                If .AccessibleName = ColName Then
                    If .Text.Length > 0 Then ValueTo = .Text
                    GetValue = True
                End If
            End With

            With Me.tjtxtAnalysisName
                If .AccessibleName = ColName Then
                    If .Text.Length > 0 Then ValueTo = .Text
                    If Not (.Tag Is Nothing) Then ValueFrom = .Tag.ToString
                    GetValue = True
                End If
            End With
            With Me.tjcboStatus
                If .AccessibleName = ColName Then
                    If Not (.SelectedValue Is Nothing) Then ValueTo = .SelectedValue.ToString
                    If Not (.Tag Is Nothing) Then ValueFrom = .Tag.ToString
                    GetValue = True
                End If
            End With
        Catch ex As Exception
            MsgBoxTJ("An error occurred in ""GetValue""", , , Title, , , ex)
        End Try
    End Function

    Private Sub lklUsage_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lklUsage.LinkClicked
        ' Hidden link (Visible is False in the designer) that runs TestUsage for this company.
        TestUsage(Me.FMACompany)
    End Sub

End Class
