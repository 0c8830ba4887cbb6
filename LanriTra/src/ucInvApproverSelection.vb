Option Explicit On 

Imports LanriTra.modAppPublic
Imports LanriTra.modDatabase

''' <summary>
''' The host calls FormOpen with a fixed-position parameter string, and the user fills the five
''' approver combos from left to right. OK or Cancel then reports back through gApp.SendDataToFMA
''' with "01" or "00", and the formatted selection stays in a field for ReturnApproversAndComment to
''' hand out.
''' </summary>
Public Class ucInvApproverSelection

    ''' <summary>
    ''' Holds every approver key from the last load, each after its own "|" and padded to three
    ''' characters; for keys "A1" and "B22" it reads "| |A1 |B22". ValidApproverSelection splits it
    ''' to check what the user typed.
    ''' </summary>
    Private mstrApprovers As String = ""
    ''' <summary>
    ''' Built by btnOK_Click: the approver keys run together and padded to 15 characters, then two
    ''' comment lines, each line ending in CRLF. It is cleared at the start of every OK click.
    ''' </summary>
    Private mstrInvApproversSelectionAndComment As String = ""
    ''' <summary>
    ''' True when the parameter string carried an amount; when False, every selection passes the
    ''' limit check on OK.
    ''' </summary>
    Private mblnApprovalLimit As Boolean = True
    ''' <summary>
    ''' Set by FormOpen from the fourth parameter character; when True, a selection with no covering
    ''' limit blocks OK instead of only warning.
    ''' </summary>
    Private mblnValidApprovalLimitRequired As Boolean = False
    ''' <summary>
    ''' Invoice amount after dividing the passed figure by the currency divider; btnOK_Click
    ''' compares it with each approver's limit.
    ''' </summary>
    Private mdecAmount As Decimal = 0
    ''' <summary>
    ''' Filled only on the first approver load and then reused. GetApproverName and GetApproverLimit
    ''' change its RowFilter on every call, so its visible rows depend on the last lookup.
    ''' </summary>
    Private mdvApprovers As DataView = Nothing
    ''' <summary>
    ''' Company code given to the constructor; an empty value means the current user's company is
    ''' used.
    ''' </summary>
    Private mstrFMACompany As String = ""

    ''' <summary>
    ''' The five combos and the five limit labels in screen order, so element n of one array pairs
    ''' with element n of the other. PopulateFMAApprovers fills both arrays, and PopulateForm and
    ''' btnOK_Click depend on that having happened.
    ''' </summary>
    Private mctrlApproverCombos() As C1.Win.C1List.C1Combo
    Private mctrlApproverLimits() As Label

    ''' <summary>
    ''' Raised only by the cancel path, so the host can close the panel; OK does not raise it.
    ''' </summary>
    Public Event UserClose()

    ''' <summary>
    ''' A non-empty constructor value always wins and the user's company is the fallback; the
    ''' approver query in PopulateFMAApprovers filters on this value.
    ''' </summary>
    Private ReadOnly Property FMACompany As String
        Get
            'MAR1202 - If this ucInvApproverSelection control is being loaded via the Invoice form in Properties, 
            ' it has a different routine and passes the company code.  Leave this application as is.
            If mstrFMACompany.Length > 0 Then
                Return mstrFMACompany
            Else
                Return gApp.CurrentFMAUser.Company.Number
            End If
        End Get
    End Property

#Region "Common UserControl Properties and Methods"
    Public ReadOnly Property FormCaption As String
        Get
            Return LGS("litApprovalTrack", "Approval Track")
        End Get
    End Property
    Public ReadOnly Property IsDotNet As Boolean
        Get
            Return True
        End Get
    End Property
    Public ReadOnly Property hwnd As Long
        Get
            Return Me.Handle
        End Get
    End Property
    ''' <summary>
    ''' Expects a fixed-position string: character 3 is the limit-required flag, character 4 the
    ''' creditor flag, characters 5 to 15 the amount, 16 to 30 five three-character approver keys
    ''' and 31 to 150 the comment. The string must be at least 16 characters long. Approvers are
    ''' loaded before PopulateForm because PopulateForm indexes the combo array that loading
    ''' creates.
    ''' </summary>
    Public Function FormOpen(ByVal Parameters As String) As Boolean
        'Language changes
        FormLanguageSetup()

        'Check if approval limit is required when populating the form.
        If Parameters.Substring(3, 1).Equals("7") OrElse Parameters.Substring(3, 1).Equals("8") Then
            mblnValidApprovalLimitRequired = True
        Else
            'When form is called with "O" then no limit has to be met.
            mblnValidApprovalLimitRequired = False
        End If

        'Populate approvers
        PopulateFMAApprovers(Parameters.Substring(4, 1))

        'JIRA MAR-217 Change background colour to white to a colour which matches the FMA client
        'FMA uses Microsoft Windows 2000 colours. This colour is the background colour for Windows2000 client controls.
        'The RGB code is: 212,208,200
        SetBackColour(Me.ParentForm, FMABackColour)

        ' Because the field is declared WithEvents, assigning a new Timer here connects
        ' tmrStayAwake_Tick. An interval of 270000 ms fires every four and a half minutes.
        tmrStayAwake = New Timer
        With tmrStayAwake
            .Interval = 270000
            .Enabled = True
        End With

        'Populate defaults within form
        Return PopulateForm(Parameters)

    End Function
#End Region

    ''' <summary>
    ''' Reads the amount, any preset approvers and the comment from the parameter string. It always
    ''' returns True; bad input surfaces as an exception from Substring or CDbl rather than as a
    ''' False result.
    ''' </summary>
    Private Function PopulateForm(ByVal Parameters As String) As Boolean

        Dim iApprover As Integer = -1
        Dim strApprovalAmount As String = ""

        'amount passed is in cents
        strApprovalAmount = Parameters.Substring(5, 11).Trim
        ' An all-blank amount field turns the limit check off rather than treating the amount as
        ' zero. For example, "      12345" trims to "12345", and with a divider of 100 the amount
        ' becomes 123.45.
        If strApprovalAmount.Length > 0 Then
            mblnApprovalLimit = True
            mdecAmount = CDbl(strApprovalAmount) / FMACurrencyDivider(FMACompany)
        Else
            mblnApprovalLimit = False
            mdecAmount = 0
        End If

        'Default existing approvers
        If Parameters.Length > 16 Then
            ' Five slots at offsets 16, 19, 22, 25 and 28 map to combo indexes 0 to 4. A non-blank
            ' slot selects that key, enables its combo and unlocks the next combo, so the user can
            ' add an approver after the last preset one.
            For i As Integer = 16 To 30 Step 3
                iApprover = iApprover + 1
                If Parameters.Substring(i, 3).Trim.Length > 0 Then
                    mctrlApproverCombos(iApprover).SelectedValue = Parameters.Substring(i, 3)
                    mctrlApproverCombos(iApprover).Enabled = True
                    If iApprover < 4 Then
                        mctrlApproverCombos(iApprover + 1).Enabled = True
                    End If
                End If
            Next

            ' Once anything follows the approver block, the string must reach at least 151
            ' characters, because Substring throws when the 120-character comment field is short.
            txtComment.Text = Parameters.Substring(31, 120).Trim
        End If

        cbApprover1.Focus()

        Return True
    End Function

    ''' <summary>
    ''' Returns whatever btnOK_Click last built; the value is empty until OK has been clicked.
    ''' </summary>
    Public Function ReturnApproversAndComment() As String

        ReturnApproversAndComment = mstrInvApproversSelectionAndComment

    End Function

    Private Sub FormLanguageSetup()
        'text
        lblApprovers.Text = LGS("litApprover", "Approver")
        lblLimit.Text = LGS("litLimit", "Limit")
        'commandbutton
        btnOK.Text = LGS("cmdOK", "OK")
        btnCancel.Text = LGS("cmdEscape", "Esc.")
        'label
        lblComment.Text = LGS("litComment", "Comment", 1)

    End Sub

    ''' <summary>
    ''' Queries the company's approvers and binds every combo to the result. A CREDAPFlag of "V"
    ''' limits the list to users in the creditor approval schema whose status is not zero, and key
    ''' "000" is always excluded.
    ''' </summary>
    Private Sub PopulateFMAApprovers(ByVal CREDAPFlag As String)

        Dim strSQL As String = ""
        Dim dv As DataView

        ' The display column is the key, three spaces and the trimmed name, so an entry reads like
        ' "A12   Name" while the value column holds only the key.
        strSQL = "SELECT " _
               & "T84.T84_KEY || '   ' || "

        ' Only the trim expression differs by database; the rest of the statement is shared and
        ' passes through SQLSpecificDB before it runs.
        If DBIsSQLServer() Then
            strSQL &= "LTRIM(RTRIM(T84.T84_NAME)) AS FMA_APPROVER_DISPLAY, "
        Else
            strSQL &= "TRIM(T84.T84_NAME) AS FMA_APPROVER_DISPLAY, "
        End If

        strSQL &= "T84.T84_KEY AS FMA_APPROVER_ID, " _
               & "T84.T84_NAME AS FMA_APPROVER_NAME, " _
               & "T84.T84_MAXIMUM AS FMA_APPROVER_LIMIT " _
               & "FROM FMAVIEW.T84_VIEW_ALL_CO T84 "


        'For CAP applications, join to approvers file in Oracle in order to get only the valid Creditor Approvers. 
        'These are the only users who can be used in CAP.
        If CREDAPFlag.Equals("V") Then
            strSQL = strSQL + "INNER JOIN " + CreditorApprovalSchema() + ".USERS U ON U.APPROVER_USER_ID = T84.T84_KEY AND U.COMPANY = T84.T84_CO AND U.STATUS <> 0 "

        End If

        ' Single quotes in the company code are doubled so the value stays inside its SQL literal.
        strSQL &= "WHERE T84.T84_CO='" & Replace(FMACompany, "'", "''") & "' " & "AND T84.T84_KEY <> '000' " _
               & "ORDER BY T84.T84_KEY"
        dv = GetView(SQLSpecificDB(strSQL), False) 'MAR1065 DB2 Issue
        ' Only the first result is kept for lookups; later calls rebuild the combos and
        ' mstrApprovers but leave this view unchanged.
        If mdvApprovers Is Nothing Then
            mdvApprovers = dv
        End If

        ' The leading "| " yields an empty piece and a one-space piece when split, and
        ' ValidApproverSelection skips both because they are shorter than three characters.
        mstrApprovers = "| "
        For Each row As DataRowView In dv
            mstrApprovers &= "|" & row("FMA_APPROVER_ID").ToString.PadRight(3)
        Next

        ' Both arrays are rebuilt in matching order on every load.
        mctrlApproverCombos = {cbApprover1, cbApprover2, cbApprover3, cbApprover4, cbApprover5}
        mctrlApproverLimits = {lblAppLimit1, lblAppLimit2, lblAppLimit3, lblAppLimit4, lblAppLimit5}

        For Each cboApprover As C1.Win.C1List.C1Combo In mctrlApproverCombos
            With cboApprover
                .ExtendRightColumn = True
                .AutoDropDown = True
                .AutoSelect = False
                ' Replaces the designer's DropdownList style so the user can type and
                ' auto-complete; typed text that matches no key is later cleared by
                ' ValidApproverSelection.
                .ComboStyle = C1.Win.C1List.ComboStyleEnum.DropdownCombo
                .AutoCompletion = True 'MAR1619
                .MaxDropDownItems = 30
                .DropDownWidth = 250
                ' Each combo gets its own copy of the table, so under a shared binding context
                ' choosing a row in one combo does not move the current row of the others.
                .DataSource = dv.Table.Copy
                ' The list shows only key and name; the display column fills the edit box, and the
                ' limit stays hidden and is read through mdvApprovers instead.
                .Splits(0).DisplayColumns("FMA_APPROVER_DISPLAY").Visible = False
                .Columns("FMA_APPROVER_ID").Caption = ""
                .Splits(0).DisplayColumns("FMA_APPROVER_ID").Width = 30
                .Columns("FMA_APPROVER_NAME").Caption = ""
                .Splits(0).DisplayColumns("FMA_APPROVER_NAME").Width = 180
                .DisplayMember = "FMA_APPROVER_DISPLAY"
                .Splits(0).DisplayColumns("FMA_APPROVER_LIMIT").Visible = False
                .ValueMember = "FMA_APPROVER_ID"
            End With
        Next

        ' Limits stay blank until a selection change fills them through DisplayApprovalLimit.
        For Each lblApproverLimit As Label In mctrlApproverLimits
            lblApproverLimit.Text = ""
        Next

    End Sub

    ''' <summary>
    ''' Returns the name for a key from mdvApprovers, or an empty string when the view is missing or
    ''' has no match; the filter it sets stays on the view afterwards.
    ''' </summary>
    Private Function GetApproverName(ByVal ApproverId As String) As String

        If Not mdvApprovers Is Nothing Then
            mdvApprovers.RowFilter = "FMA_APPROVER_ID = '" & ApproverId & "'"
            If mdvApprovers.Count > 0 Then
                Return mdvApprovers.Item(0).Item("FMA_APPROVER_NAME").ToString
            Else
                Return ""
            End If
        Else
            Return ""
        End If

    End Function

    ''' <summary>
    ''' Returns -1 for "no limit", which covers an empty limit column, a key not in the list and a
    ''' missing view. Otherwise the stored limit is returned as it is, so 2500.75 stays 2500.75.
    ''' </summary>
    Private Function GetApproverLimit(ByVal ApproverId As String) As Decimal

        Dim strApprovalLimit As String = ""

        If Not mdvApprovers Is Nothing Then
            mdvApprovers.RowFilter = "FMA_APPROVER_ID = '" & ApproverId & "'"
            If mdvApprovers.Count > 0 Then
                strApprovalLimit = mdvApprovers.Item(0).Item("FMA_APPROVER_LIMIT").ToString
            Else
                ' The Integer -1 becomes the string "-1", which passes the length test below and
                ' comes back as -1 through CDec.
                strApprovalLimit = -1
            End If
        End If

        ' A database null gives an empty string through ToString and so also counts as no limit.
        If strApprovalLimit.Trim.Length = 0 Then
            'No approver limit 
            GetApproverLimit = -1
        Else
            GetApproverLimit = CDec(strApprovalLimit)
        End If

    End Function

    ''' <summary>
    ''' Walks the combos in order, appending each selected key of two or more characters, and marks
    ''' the amount as covered if any one approver's limit reaches it. For an amount of 1500 with
    ''' limits 1000 and 2000, the second approver covers it; with 1000 and 1200 nobody does, and the
    ''' warning or error path runs.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim strComment As String = ""
        Dim blnAmtOK As Boolean = False

        'Build string of selected Approvers
        mstrInvApproversSelectionAndComment = ""
        For Each cboApprover As C1.Win.C1List.C1Combo In mctrlApproverCombos
            With cboApprover
                If Not .SelectedValue Is Nothing Then
                    If .SelectedValue.ToString.Length > 1 Then 'MAR1887 Make sure at least 2 characters selected (but not incomplete user ID).
                        mstrInvApproversSelectionAndComment &= .SelectedValue
                        'MAR1123 Loop through approvers till the correct limit has been reached.
                        If mblnApprovalLimit Then
                            ' The -1 marker for no limit is recognised below.
                            Dim decApprovalLimit As Decimal = GetApproverLimit(CStr(cboApprover.SelectedValue))
                            If decApprovalLimit <> -1 Then
                                'Limit is applied to this user - check if it satisfies the mdecAmount
                                If decApprovalLimit >= mdecAmount Then
                                    'Current approver limit must be equal or greater than mdecAmount
                                    blnAmtOK = True
                                End If
                            Else
                                'if no limit is applied to the user then by default this user is acceptable and will satify the mdecAmount
                                blnAmtOK = True
                            End If
                        Else
                            'The amount is not known (mdecAmount is 0) so skip the amount validation.
                            blnAmtOK = True
                        End If
                    End If
                End If
            End With
        Next

        ' No combo held a qualifying key, so nothing is sent and the user is sent back to the
        ' first combo.
        If mstrInvApproversSelectionAndComment.Length = 0 Then
            MsgBoxTJ(LGS("msgMustSelectApprover", "You must select at least one approver."), , MessageBoxIcon.Exclamation)
            cbApprover1.Focus()
            Exit Sub
        End If

        ' The error path always stops; the warning path continues only when the user answers OK.
        If Not blnAmtOK Then
            If mblnValidApprovalLimitRequired Then
                'MAR1587 It is not valid to leave the screen without specifying a user with sufficient approval limit.
                MsgBoxTJ(LGS("msgApprovalLimitError", "Error: Approval Limits"), , MessageBoxIcon.Exclamation)
                cbApprover1.Focus()
                Exit Sub
            Else
                'display for information
                If MsgBoxTJ(LGS("msgApprovalLimitWarning", "Warning: Approval Limits"), MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = DialogResult.Cancel Then
                    cbApprover1.Focus()
                    Exit Sub
                End If
            End If
        End If

        'MAR1966 Pad approver string to 15 characters and put line feed at end of string when sending to FMA.
        mstrInvApproversSelectionAndComment = mstrInvApproversSelectionAndComment.Trim.PadRight(15) & vbCrLf

        'Build string of selected Comment
        'MAR1328 need to add a line break between the first and second line of the comment, 60th character position
        strComment = txtComment.Text.Trim
        ' A trimmed comment of 75 characters becomes its first 60 characters, CRLF, the last 15
        ' and CRLF. A shorter comment gets an empty second line, so the result always has three
        ' CRLF-ended lines. The textbox's 120-character limit keeps the second part within 60.
        If strComment.Length > 60 Then
            mstrInvApproversSelectionAndComment &= strComment.Substring(0, 60) & vbCrLf & strComment.Substring(60) & vbCrLf
        Else
            mstrInvApproversSelectionAndComment &= strComment & vbCrLf & vbCrLf
        End If

        'send to FMA
        gApp.SendDataToFMA("01")

    End Sub

    ''' <summary>
    ''' Sends "00" and raises UserClose without clearing the stored result, which keeps whatever an
    ''' earlier OK built.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        'send to FMA
        gApp.SendDataToFMA("00")

        'focus back to first control
        cbApprover1.Focus()

        RaiseEvent UserClose()

    End Sub

    Private Sub txtComment_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtComment.KeyDown

        ' Suppressing the key stops the multiline box from inserting a line break before OK runs.
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            btnOK_Click(sender, e)
        End If

        ' Tab is suppressed so no tab character is typed, and focus goes to OK; Refresh repaints
        ' the button so PaintButton draws its focus rectangle at once.
        If e.KeyCode = Keys.Tab Then
            e.SuppressKeyPress = True
            btnOK.Focus()
            btnOK.Refresh()
        End If

        If e.KeyCode = Keys.Escape Then
            btnCancel_Click(sender, e)
        End If

    End Sub

    ''' <summary>
    ''' Removes line breaks and tabs that arrive by paste, keeping the comment on one line for the
    ''' 60-character split in btnOK_Click; any re-entry from these assignments finds nothing left to
    ''' remove.
    ''' </summary>
    Private Sub txtComment_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtComment.TextChanged
        txtComment.Text = Replace(txtComment.Text, vbCrLf, "")
        txtComment.Text = Replace(txtComment.Text, vbTab, "")
    End Sub

    ''' <summary>
    ''' Passing an empty string leaves FMACompany on the current user's company.
    ''' </summary>
    Public Sub New(ByRef FMACompany As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        mstrFMACompany = FMACompany
    End Sub

    ''' <summary>
    ''' Focus given to the control as a whole passes straight to the first combo.
    ''' </summary>
    Private Sub ucInvApproverSelection_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        cbApprover1.Focus()
    End Sub

    ''' <summary>
    ''' Together with the cancel handler below, Tab cycles focus from OK to Cancel to the first
    ''' combo.
    ''' </summary>
    Private Sub btnOK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btnOK.KeyDown

        If e.KeyValue = Keys.Tab Then
            btnCancel.Focus()
            Exit Sub
        End If

        If e.KeyCode = Keys.Enter Then
            btnOK_Click(sender, e)
            Exit Sub
        End If

    End Sub

    Private Sub btnCancel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btnCancel.KeyDown

        If e.KeyValue = Keys.Tab Then
            cbApprover1.Focus()
            Exit Sub
        End If

        If e.KeyCode = Keys.Enter Then
            btnCancel_Click(sender, e)
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' VB binds AndAlso tighter than Or, so the next control is enabled when DropDown has a
    ''' non-empty value or is cbApprover1. NextControl is late-bound as Object.
    ''' </summary>
    Private Sub EnableNextControl(ByVal DropDown As C1.Win.C1List.C1Combo, ByVal NextControl As Object)

        If Not DropDown.SelectedValue Is Nothing AndAlso DropDown.SelectedValue.ToString.Length > 0 Or DropDown Is cbApprover1 Then
            NextControl.Enabled = True
        End If

    End Sub

    Private Sub GoToNextControl(ByVal DropDown As C1.Win.C1List.C1Combo, Optional ByVal NextControl As Object = Nothing)
        'This function will set the focus to the control specified in the 'NextControl' variable.
        'If no control is specified the focus will jump to the Comment box.
        'NextControl must be the name of the control passed as the handles System.Object.

        If Not NextControl Is Nothing AndAlso Not DropDown.SelectedValue Is Nothing AndAlso DropDown.SelectedValue.ToString.Length > 0 Then
            NextControl.Enabled = True
            NextControl.Focus()
            Exit Sub
        End If

        ' An empty combo never unlocks the next one. Focus moves on only if the next combo is
        ' already enabled; otherwise it goes to the comment box.
        If Not NextControl Is Nothing AndAlso NextControl.Enabled Then
            NextControl.Focus()
        Else
            txtComment.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Shared key handling for the combos: Tab is taken over so focus follows GoToNextControl
    ''' rather than tab order, Escape cancels the whole panel, and Down opens the list.
    ''' </summary>
    Private Sub ApproverKeyDown(ByVal e As System.Windows.Forms.KeyEventArgs, ByVal DropDown As C1.Win.C1List.C1Combo, Optional ByVal NextControl As Object = Nothing)

        If e.KeyCode = Keys.Tab Then
            e.SuppressKeyPress = True
            GoToNextControl(DropDown, NextControl)
            Exit Sub
        End If

        If e.KeyCode = Keys.Escape Then
            btnCancel_Click(DropDown, e)
            Exit Sub
        End If

        If e.KeyCode = Keys.Down Then
            DropDown.OpenCombo()
        End If
    End Sub

    ''' <summary>
    ''' Because cbApprover1 is exempt from the value test, cbApprover2 is always enabled once the
    ''' first combo gains focus.
    ''' </summary>
    Private Sub cbApprover1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbApprover1.GotFocus
        EnableNextControl(cbApprover1, cbApprover2)
    End Sub

    Private Sub cbApprover1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cbApprover1.KeyDown
        ApproverKeyDown(e, cbApprover1, cbApprover2)
    End Sub

    Private Sub cbApprover2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbApprover2.GotFocus
        EnableNextControl(cbApprover1, cbApprover3)
    End Sub

    Private Sub cbApprover2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cbApprover2.KeyDown
        ApproverKeyDown(e, cbApprover2, cbApprover3)
    End Sub

    Private Sub cbApprover3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbApprover3.GotFocus
        EnableNextControl(cbApprover2, cbApprover4)
    End Sub

    Private Sub cbApprover3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cbApprover3.KeyDown
        ApproverKeyDown(e, cbApprover3, cbApprover4)
    End Sub

    Private Sub cbApprover4_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbApprover4.GotFocus
        EnableNextControl(cbApprover3, cbApprover5)
    End Sub

    Private Sub cbApprover4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cbApprover4.KeyDown
        ApproverKeyDown(e, cbApprover4, cbApprover5)
    End Sub

    Private Sub cbApprover5_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cbApprover5.KeyDown
        ApproverKeyDown(e, cbApprover5)
    End Sub

    ''' <summary>
    ''' Shows the limit for the selected key, the "No Limit" text for -1, or a blank when nothing is
    ''' selected; an unknown key also returns -1 and so shows as no limit.
    ''' </summary>
    Private Sub DisplayApprovalLimit(ByVal ApproverDropDown As C1.Win.C1List.C1Combo, ByVal LimitLabel As Label)
        If Not ApproverDropDown.SelectedValue Is Nothing Then
            Dim decAppLimit As Decimal = GetApproverLimit(CStr(ApproverDropDown.SelectedValue))
            If decAppLimit = -1 Then
                LimitLabel.Text = LGS("litNoLimit", "No Limit")
            Else
                LimitLabel.Text = CStr(decAppLimit)
            End If
        Else
            LimitLabel.Text = ""
        End If
    End Sub

    Private Sub cbApprover1_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbApprover1.SelectedValueChanged
        DisplayApprovalLimit(cbApprover1, lblAppLimit1)
    End Sub

    Private Sub cbApprover2_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbApprover2.SelectedValueChanged
        'MAR1091 - display approver limit
        DisplayApprovalLimit(cbApprover2, lblAppLimit2)
    End Sub

    Private Sub cbApprover3_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbApprover3.SelectedValueChanged
        'MAR1091 - display approver limit
        DisplayApprovalLimit(cbApprover3, lblAppLimit3)
    End Sub

    Private Sub cbApprover4_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbApprover4.SelectedValueChanged
        'MAR1091 - display approver limit
        DisplayApprovalLimit(cbApprover4, lblAppLimit4)
    End Sub

    Private Sub cbApprover5_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbApprover5.SelectedValueChanged
        'MAR1091 - display approver limit
        DisplayApprovalLimit(cbApprover5, lblAppLimit5)
    End Sub

    ''' <summary>
    ''' Runs when a combo loses focus. Typed text whose first three characters match no loaded key
    ''' is cleared. A key already chosen in another combo raises a message, clears this combo and
    ''' returns focus to it.
    ''' </summary>
    Private Sub ValidApproverSelection(ByVal ApproverDropDown As C1.Win.C1List.C1Combo)
        Dim strApprovers() As String = mstrApprovers.Split(New Char() {"|"c})
        Dim blnValidApprover As Boolean = False
        For Each strApprover As String In strApprovers
            ' Keys are compared on their first three characters, ignoring case, so "ab1" matches
            ' "AB1".
            If strApprover.Length >= 3 And Not ApproverDropDown.SelectedValue Is Nothing AndAlso ApproverDropDown.SelectedValue.ToString.Length >= 3 Then
                If String.Compare(strApprover.Substring(0, 3), ApproverDropDown.SelectedValue.ToString.Substring(0, 3), True) = 0 Then
                    blnValidApprover = True
                End If
            End If
        Next

        If blnValidApprover Then
            'Ensure that the approver as not already been selected
            For Each cboApprover As C1.Win.C1List.C1Combo In mctrlApproverCombos
                With cboApprover
                    If Not cboApprover Is ApproverDropDown Then
                        If Not .SelectedValue Is Nothing AndAlso .SelectedValue.ToString.Length >= 3 And ApproverDropDown.SelectedValue.ToString.Length >= 3 Then
                            If String.Compare(.SelectedValue.Substring(0, 3), ApproverDropDown.SelectedValue.ToString.Substring(0, 3), True) = 0 Then
                                ' Pending window messages are handled before the modal message
                                ' opens.
                                Application.DoEvents()
                                MsgBoxTJ(LGS("msgApproverAlreadySelected", "Approver already selected."), , MessageBoxIcon.Exclamation)
                                ApproverDropDown.Text = ""
                                ApproverDropDown.Focus()
                                Exit Sub
                            End If
                        End If
                    End If
                End With
            Next
        Else
            'Clean up text combo entry if invalid
            If ApproverDropDown.Text.Length > 0 Then
                ' An empty combo is left alone, so leaving a blank slot does not pull focus back
                ' to it.
                ApproverDropDown.Text = ""
                ApproverDropDown.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' All five Leave handlers route to the same check, so each slot is validated against the other
    ''' four.
    ''' </summary>
    Private Sub cbApprover1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbApprover1.Leave
        ValidApproverSelection(cbApprover1)
    End Sub

    Private Sub cbApprover2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbApprover2.Leave
        ValidApproverSelection(cbApprover2)
    End Sub

    Private Sub cbApprover3_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbApprover3.Leave
        ValidApproverSelection(cbApprover3)
    End Sub

    Private Sub cbApprover4_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbApprover4.Leave
        ValidApproverSelection(cbApprover4)
    End Sub

    Private Sub cbApprover5_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbApprover5.Leave
        ValidApproverSelection(cbApprover5)
    End Sub

    ''' <summary>
    ''' Draws a dotted rectangle only while the button has focus. Because DrawRectangle's outline
    ''' spans width plus one pixel, the inset of 4 and the reduction of 9 leave four pixels of
    ''' button face outside it on every side.
    ''' </summary>
    Private Sub PaintButton(ByVal btn As Windows.Forms.Button, ByVal e As System.Windows.Forms.PaintEventArgs)
        If btn.Focused Then
            Dim PenColor As Color = Color.Black
            Dim PenWidth As Single = 1.0
            Using p As Pen = New Pen(PenColor, PenWidth)
                p.DashStyle = Drawing2D.DashStyle.Dot
                Dim r As Rectangle = New Rectangle(4, 4, btn.Width - 9, btn.Height - 9)
                e.Graphics.DrawRectangle(p, r)
            End Using
        End If
    End Sub

    Private Sub btnOK_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles btnOK.Paint
        PaintButton(btnOK, e)
    End Sub

    Private Sub btnCancel_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles btnCancel.Paint
        PaintButton(btnCancel, e)
    End Sub

    ''' <summary>
    ''' Created in FormOpen; until then it is Nothing and no ticks occur.
    ''' </summary>
    Private WithEvents tmrStayAwake As Timer

    ''' <summary>
    ''' Each tick calls into the host's auto-logoff handling for as long as the panel stays open.
    ''' </summary>
    Private Sub tmrStayAwake_Tick(sender As Object, e As EventArgs) Handles tmrStayAwake.Tick
        'Set FMA Auto Logoff feature
        gApp.SetFMAClientTimerToAutoClose()
    End Sub

End Class
