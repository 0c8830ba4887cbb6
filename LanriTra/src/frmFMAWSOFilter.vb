Option Strict Off
Option Explicit On
''' <summary>
''' Dialog that edits one filter row in the parent's include or exclude filter grid. The caller sets
''' DialogParent first, then Included, ValueFrom and ValueTo, and UserData last: setting UserData
''' fills the data-item combo and selects a value, which runs the selection handler that reads
''' mParent, mintIndex and the stored values right away.
''' </summary>
Public Class frmFMAWSOFilter
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Raised from FormClosed so the owner learns that the dialog has gone, whether it was closed
	''' by OK, Cancel or Delete.
	''' </summary>
	Public Event DialogClosed()

	''' <summary>
	''' Kept between clicks so a search form of the right type can be shown again instead of being
	''' rebuilt; its LogEnd and ReturnField events drive this dialog.
	''' </summary>
	Private WithEvents FMASearch As frmFMASearch

	''' <summary>
	''' Built in UserData from the parent's company and used afterwards to fill the value combos for
	''' drop-down items.
	''' </summary>
	Private mCombos As clsWSOCombos

	''' <summary>
	''' Makes the focus logic in Activated run on the first activation only, so returning from the
	''' search form does not move focus again.
	''' </summary>
	Private mblnActivated As Boolean = False

	''' <summary>
	''' True means SetFocusFromTo prefers the From editor; False sends focus to the To editor. Only
	''' UserData, DialogCol and a failed OK change it.
	''' </summary>
	Private mblnFocusFrom As Boolean = False

	'An index to identify which collection we are updating
	Private mintIndex As Integer

	''' <summary>
	''' Data item of the row being edited; 0 means a new filter is being added, and btnOK then calls
	''' AddItem rather than EditItem.
	''' </summary>
	Private mintUserData As Integer

	''' <summary>
	''' Initial range values, applied to the editors whenever the data item changes; "~" marks a
	''' blank or open end.
	''' </summary>
	Private mstrValueFrom As String
	Private mstrValueTo As String

	''' <summary>
	''' Name of the lookup button last clicked, so ReturnField knows which text box receives the
	''' result.
	''' </summary>
	Private mstrSender As String

	Private mParent As ucFMAWSO

	''' <summary>
	''' Chooses the filter grid, where 1 is include and 0 is exclude, and sets the caption to the
	''' lookup result with every colon removed. Set it before UserData: the selection handler shows
	''' the open-range check boxes only when mintIndex is 1.
	''' </summary>
	Friend WriteOnly Property Included() As Boolean
		Set(ByVal Value As Boolean)
			If Value Then
				mintIndex = 1
				lblDataItem.Text = Replace(LGS("litInclRecords", "Include records which have:", TextSuffixes.tsNone, "", "", False, False, Nothing), ":", "")
			Else
				mintIndex = 0
				lblDataItem.Text = Replace(LGS("litExclRecords", "Exclude records which have:", TextSuffixes.tsNone, "", "", False, False, Nothing), ":", "")
			End If
		End Set
	End Property

	''' <summary>
	''' A value of 0 enables Delete. When UserData is 0 it disables Delete, so whichever of these
	''' two properties is set last decides the button's state for a new filter.
	''' </summary>
	Friend WriteOnly Property [Fixed]() As Integer
		Set(ByVal Value As Integer)
			btnDelete.Enabled = Value = 0
		End Set
	End Property

	''' <summary>
	''' Needs mParent to be set. Fills the data-item list, then selects Value, which runs
	''' c1cboDataItems_SelectedValueChanged. The DoEvents calls let the combo finish processing
	''' before and after the selection. A positive value locks the data item and sends first focus
	''' to From. Zero leaves the item selectable and disables Delete.
	''' </summary>
	Friend WriteOnly Property UserData() As Integer
		Set(ByVal Value As Integer)
			mintUserData = Value

			mCombos = New clsWSOCombos(mParent.FMACompany)
			mCombos.SetParent = mParent

			mCombos.GetCombo(c1cboDataItems, 0, mParent)

			Application.DoEvents()
			c1cboDataItems.SelectedValue = Value
			Application.DoEvents()

			If mintUserData > 0 Then
				c1cboDataItems.Enabled = False
				mblnFocusFrom = True
			Else
				btnDelete.Enabled = False
				c1cboDataItems.Enabled = True
			End If

		End Set
	End Property

	''' <summary>
	''' Only stored here, and read again when the data item changes, so set it before UserData for
	''' it to appear.
	''' </summary>
	Friend WriteOnly Property ValueFrom() As String
		Set(ByVal Value As String)
			mstrValueFrom = Value
		End Set
	End Property

	Friend WriteOnly Property ValueTo() As String
		Set(ByVal Value As String)
			mstrValueTo = Value
		End Set
	End Property

	Friend WriteOnly Property DialogText() As String
		Set(ByVal Value As String)
			Me.Text = Value
		End Set
	End Property

	Friend WriteOnly Property DialogParent() As ucFMAWSO
		Set(ByVal Value As ucFMAWSO)
			mParent = Value
		End Set
	End Property

	''' <summary>
	''' Column number that ValidFilter reports for a failed OK. Value 2 sends focus to the To
	''' editor; any other value leaves mblnFocusFrom as it was.
	''' </summary>
	Friend WriteOnly Property DialogCol() As Integer
		Set(ByVal Value As Integer)

			If Value = 2 Then mblnFocusFrom = False

		End Set
	End Property

	''' <summary>
	''' Writes to the first status-strip item and refreshes the strip at once, so the message shows
	''' while focus is being moved.
	''' </summary>
	Friend WriteOnly Property DialogMsg() As String
		Set(ByVal Value As String)
            stsInfo.Items.Item(0).Text = Value
            stsInfo.Refresh()
        End Set
	End Property

	''' <summary>
	''' Exactly one editor pair is visible at a time, and this checks text, then combo, then date.
	''' Within the pair it focuses From if preferred and enabled, otherwise To if enabled, otherwise
	''' OK. For example, with a blanks-only filter both text boxes are disabled and OK gets focus.
	''' </summary>
	Private Sub SetFocusFromTo()
		If txtValueFrom.Visible Then
			If mblnFocusFrom And txtValueFrom.Enabled Then
				txtValueFrom.Focus()
			ElseIf txtValueTo.Enabled Then 
				txtValueTo.Focus()
			Else 
				btnOK.Focus()
			End If
		ElseIf c1cboValueFrom.Visible Then 
			If mblnFocusFrom And c1cboValueFrom.Enabled Then
				c1cboValueFrom.Focus()
			ElseIf c1cboValueTo.Enabled Then 
				c1cboValueTo.Focus()
			Else 
				btnOK.Focus()
			End If
		ElseIf c1deValueFrom.Visible Then 
			If mblnFocusFrom And c1deValueFrom.Enabled Then
				c1deValueFrom.Focus()
			ElseIf c1deValueTo.Enabled Then 
				c1deValueTo.Focus()
			Else 
				btnOK.Focus()
			End If
		End If
	End Sub

	''' <summary>
	''' A new filter starts on the data-item combo; an edited one, whose combo is locked, starts in
	''' the value editors.
	''' </summary>
	Private Sub Me_Activated(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles Me.Activated

		If Not mblnActivated Then
			mblnActivated = True
			If c1cboDataItems.Enabled Then
				c1cboDataItems.Focus()
			Else
				SetFocusFromTo()
			End If
		End If

	End Sub

	Private Sub frmFMAWSOFilter_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		RaiseEvent DialogClosed()
		' The form disposes itself after notifying listeners, so the owner should not use the
		' instance once DialogClosed has been raised.
		MyBase.Dispose()
	End Sub

	Private Sub Me_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles Me.Load

		' Ensure FMA Background Colour is used
		SetBackColour(Me, FMABackColour)

		lblFrom.Text = LGS("litFrom", "from", TextSuffixes.tsNone, "", "", False, False, Nothing)
		lblTo.Text = LGS("litTo", "to", TextSuffixes.tsNone, "", "", False, False, Nothing)
		btnOK.Text = LGS("cmdOK", "OK", TextSuffixes.tsNone, "", "", False, False, Nothing)
		btnCancel.Text = LGS("cmdCancel", "Cancel", TextSuffixes.tsNone, "", "", False, False, Nothing)
		btnDelete.Text = LGS("cmdDelete", "Delete", TextSuffixes.tsNone, "", "", False, False, Nothing)

	End Sub

	''' <summary>
	''' Rebuilds the value editors for the chosen item and shows text boxes, combos or date edits by
	''' its type. The Tag receives the item's field name, which later drives the lookup buttons, the
	''' search type and account decoding. All three check boxes are hidden and cleared first so that
	''' nothing from a previous item carries over.
	''' </summary>
	Private Sub c1cboDataItems_SelectedValueChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles c1cboDataItems.SelectedValueChanged
		If Not c1cboDataItems.SelectedValue Is Nothing Then
			Dim intIndex As Integer = CInt(c1cboDataItems.SelectedValue)
            c1cboDataItems.Tag = mParent.mItems(intIndex).Field
            chkBlanks.Visible = False : chkBlanks.Checked = False
            chkFrom.Visible = False : chkFrom.Checked = False
            chkTo.Visible = False : chkTo.Checked = False

			' Item 0 is the empty choice: both boxes are cleared and disabled, and OK is disabled
			' below.
			If intIndex = 0 Then
                txtValueFrom.Tag = "" : txtValueTo.Tag = ""
                txtValueFrom.Text = "" : txtValueTo.Text = ""
                txtValueFrom.Enabled = False : txtValueTo.Enabled = False

                txtValueFrom.Visible = True
                txtValueTo.Visible = True
                c1cboValueFrom.Visible = False
                c1cboValueTo.Visible = False
                c1deValueFrom.Visible = False
                c1deValueTo.Visible = False
			ElseIf mParent.mItems(intIndex).DropDown Then 

                Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                ' Both combos are filled from the same list, and each is enabled only if that list
                ' has entries, so an empty list gives disabled combos.
                mCombos.GetCombo(c1cboValueFrom, mParent.mItems(intIndex).DropDown, Nothing)
                mCombos.GetCombo(c1cboValueTo, mParent.mItems(intIndex).DropDown, Nothing)
                Me.Cursor = System.Windows.Forms.Cursors.Default

                ' The column format goes into Tag and is used by FormatText when the combo is
                ' validated.
                c1cboValueFrom.Tag = mParent.mItems(intIndex).ColFormat
                c1cboValueTo.Tag = c1cboValueFrom.Tag
                c1cboValueFrom.Text = mstrValueFrom
                c1cboValueFrom.Enabled = c1cboValueFrom.ListCount > 0
                c1cboValueTo.Text = mstrValueTo
                c1cboValueTo.Enabled = c1cboValueTo.ListCount > 0
                c1cboValueFrom.Visible = True
                c1cboValueTo.Visible = True
                c1deValueFrom.Visible = False
                c1deValueTo.Visible = False
                txtValueFrom.Visible = False
                txtValueTo.Visible = False
            ElseIf mParent.mItems(intIndex).DataType = ucWSODataSets.DataTypes.flexDTDate Then 
                'Date
                If IsDate(mstrValueFrom) Then
                    ' A stored value that is not a date leaves the editor null rather than
                    ' failing, and btnOK then sends an empty string for that side.
                    c1deValueFrom.Value = CDate(mstrValueFrom)
                Else
                    c1deValueFrom.ValueIsDbNull = True
                End If
                c1deValueFrom.Enabled = True
                If IsDate(mstrValueTo) Then
                    c1deValueTo.Value = CDate(mstrValueTo)
                Else
                    c1deValueTo.ValueIsDbNull = True
                End If
                c1deValueTo.Enabled = True
                c1deValueFrom.Visible = True
                c1deValueTo.Visible = True
                c1cboValueFrom.Visible = False
                c1cboValueTo.Visible = False
                txtValueFrom.Visible = False
                txtValueTo.Visible = False
            Else
                ' A non-empty Tag turns on key filtering in txtBox_KeyPress and padding in
                ' FormatText.
                txtValueFrom.Tag = mParent.mItems(intIndex).ColFormat
                txtValueTo.Tag = txtValueFrom.Tag
                If mParent.mItems(intIndex).DataType = ucWSODataSets.DataTypes.flexDTString AndAlso mParent.mItems(intIndex).ColFormat.Length = 0 Then
                    'Allow Blanks search
                    chkBlanks.Visible = True
                    ' Open start and open end are offered only for include filters; exclude
                    ' filters get just the blanks option.
                    If mintIndex = 1 Then
                        chkFrom.Visible = True
                        chkTo.Visible = True
                    End If
                    If mstrValueFrom = "~" And mstrValueTo = "~" Then
                        ' Setting Checked already fires the handler, and the direct call repeats
                        ' it with the same result. The text boxes may still be hidden here, in
                        ' which case the handler skips its text updates, so the "~" values are
                        ' written explicitly afterwards.
                        chkBlanks.Checked = True
                        chkBlanks_CheckedChanged(chkBlanks, Nothing)
                        txtValueFrom.Text = mstrValueFrom
                        txtValueTo.Text = mstrValueTo
                    ElseIf mstrValueFrom = "~" And mintIndex = 1 Then 
                        chkFrom.Checked = True
                        chkFrom_CheckedChanged(chkFrom, Nothing)
                        txtValueFrom.Text = mstrValueFrom
                        txtValueTo.Text = mstrValueTo
                        ' The "~" end stays disabled and the other end is re-enabled for editing.
                        txtValueTo.Enabled = True
                    ElseIf mstrValueTo = "~" And mintIndex = 1 Then 
                        chkTo.Checked = True
                        chkTo_CheckedChanged(chkFrom, Nothing)
                        txtValueTo.Text = mstrValueTo
                        txtValueFrom.Text = mstrValueFrom
                        txtValueFrom.Enabled = True
                    Else
                        txtValueFrom.Text = mstrValueFrom
                        txtValueFrom.Enabled = True
                        txtValueTo.Text = mstrValueTo
                        txtValueTo.Enabled = True
                    End If
                Else
                    txtValueFrom.Text = mstrValueFrom
                    txtValueFrom.Enabled = True
                    txtValueTo.Text = mstrValueTo
                    txtValueTo.Enabled = True
                End If
                txtValueFrom.Visible = True
                txtValueTo.Visible = True
                c1cboValueFrom.Visible = False
                c1cboValueTo.Visible = False
                c1deValueFrom.Visible = False
                c1deValueTo.Visible = False
            End If
			' Lookup buttons appear only for these four field names, the same ones
			' btnValueFrom_Click maps to search types.
			If c1cboDataItems.Tag = "ACCOUNT_NUMBER" Or c1cboDataItems.Tag = "COST_CENTRE" Or c1cboDataItems.Tag = "PROJECT_CODE" Or c1cboDataItems.Tag = "A_CODE" Then
				btnValueFrom.Visible = True
				btnValueTo.Visible = True
			Else
				btnValueFrom.Visible = False
				btnValueTo.Visible = False
			End If

			btnOK.Enabled = intIndex > 0

		End If
	End Sub

	''' <summary>
	''' Collects the range from whichever editor pair is in use, asks the grid's ValidFilter to
	''' accept it, then adds or edits the row and closes. On rejection it keeps the dialog open and
	''' shows the reported message, with focus on the reported column.
	''' </summary>
	Private Sub btnOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOK.Click
		Dim strValueFrom As String = ""
		Dim strValueTo As String = ""
		Dim strMsg As String = ""
		Dim intCol As Integer
        Dim valDataItem As Integer = CInt(c1cboDataItems.SelectedValue)

        If mParent.mItems(valDataItem).DropDown <> clsWSOCombos.DropDownTypes.ddtNone Then
            strValueFrom = c1cboValueFrom.Text
            strValueTo = c1cboValueTo.Text
        ElseIf mParent.mItems(valDataItem).DataType = ucWSODataSets.DataTypes.flexDTDate Then 
            If Not c1deValueFrom.ValueIsDbNull Then strValueFrom = Format(c1deValueFrom.Value, GetUIDateFormatstr(False))
            If Not c1deValueTo.ValueIsDbNull Then strValueTo = Format(c1deValueTo.Value, GetUIDateFormatstr(False))
        Else
            ' A single From value with no open end becomes a one-value range, for example From
            ' "100" with To empty gives "100" to "100". The copy is written into the box so the
            ' user sees it.
            If txtValueFrom.Text.Length > 0 And Not chkFrom.Checked And Not chkTo.Checked Then
                If txtValueTo.Text.Length = 0 Then
                    txtValueTo.Text = txtValueFrom.Text
                End If
            End If
            strValueFrom = txtValueFrom.Text
            strValueTo = txtValueTo.Text
        End If
        If mParent.tjfgFilters(mintIndex).ValidFilter(strValueFrom, strValueTo, valDataItem, mParent.tjfgFilters(mintIndex).Row, intCol, strMsg) Then
            If mintUserData = 0 Then
                mParent.tjfgFilters(mintIndex).AddItem(c1cboDataItems.Text, strValueFrom, strValueTo, valDataItem, 0, 0)
            Else
                mParent.tjfgFilters(mintIndex).EditItem(strValueFrom, strValueTo)
            End If
            mParent.ProfileChanged = True
            ' The Cancel handler is reused only to close the form; the row has already been
            ' written.
            btnCancel_Click(btnOK, Nothing)
        Else
            mblnFocusFrom = True
            ' DialogCol is set after mblnFocusFrom is forced to True, so only column 2 moves focus
            ' to the To editor.
            DialogCol = intCol
            DialogMsg = strMsg
            SetFocusFromTo()
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnDelete.Click
        ' The grid's own delete handler runs with this form as sender and acts on the grid's
        ' current row.
        mParent.tjfgFilters(mintIndex).mnuDelete_Click(Me, Nothing)
		btnCancel_Click(btnOK, Nothing)
	End Sub

	''' <summary>
	''' Handles both lookup buttons. The existing search form is reused unless it is missing,
	''' disposed or of a different search type than the current field needs. For ACCOUNT_NUMBER the
	''' type follows DataSetId: 300 to 349 gives debtors, 350 to 449 creditors, and anything else
	''' nominal, so DataSetId 360 selects creditors.
	''' </summary>
	Private Sub btnValueFrom_Click(ByVal sender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnValueTo.Click, btnValueFrom.Click
		Dim blnNewSearch As Boolean

		mstrSender = sender.name

		blnNewSearch = FMASearch Is Nothing
		If Not blnNewSearch Then blnNewSearch = FMASearch.IsDisposed
		If Not blnNewSearch Then
			If c1cboDataItems.Tag = "ACCOUNT_NUMBER" Then
				If mParent.DataSetId >= 300 And mParent.DataSetId < 350 Then
					If FMASearch.SearchType <> SearchTypes.SEARCH_TYPE_SUBLEDGER_DEBTORS Then blnNewSearch = True
				ElseIf mParent.DataSetId >= 350 And mParent.DataSetId < 450 Then
					If FMASearch.SearchType <> SearchTypes.SEARCH_TYPE_SUBLEDGER_CREDITORS Then blnNewSearch = True
				Else
					If Not FMASearch.SearchType = SearchTypes.SEARCH_TYPE_NOMINALACCOUNT Then blnNewSearch = True
				End If
			ElseIf c1cboDataItems.Tag = "COST_CENTRE" Then
				If Not FMASearch.SearchType = SearchTypes.SEARCH_TYPE_COSTCENTRE Then blnNewSearch = True
			ElseIf c1cboDataItems.Tag = "PROJECT_CODE" Then
				If Not FMASearch.SearchType = SearchTypes.SEARCH_TYPE_PROJECT Then blnNewSearch = True
			ElseIf c1cboDataItems.Tag = "A_CODE" Then
				If Not FMASearch.SearchType = SearchTypes.SEARCH_TYPE_ACODE Then blnNewSearch = True
			End If
		End If

		If blnNewSearch Then
            FMASearch = New frmFMASearch
            FMASearch.Company = mParent.FMACompany
            FMASearch.SearchMode = SearchModes.SEARCH_MODE_SELECT
            If c1cboDataItems.Tag = "ACCOUNT_NUMBER" Then
                If mParent.DataSetId >= 300 And mParent.DataSetId < 350 Then
                    FMASearch.SearchType = SearchTypes.SEARCH_TYPE_SUBLEDGER_DEBTORS
                ElseIf mParent.DataSetId >= 350 And mParent.DataSetId < 450 Then 
                    FMASearch.SearchType = SearchTypes.SEARCH_TYPE_SUBLEDGER_CREDITORS
                Else
                    FMASearch.SearchType = SearchTypes.SEARCH_TYPE_NOMINALACCOUNT
                End If
            ElseIf c1cboDataItems.Tag = "COST_CENTRE" Then 
                FMASearch.SearchType = SearchTypes.SEARCH_TYPE_COSTCENTRE
            ElseIf c1cboDataItems.Tag = "PROJECT_CODE" Then 
                FMASearch.SearchType = SearchTypes.SEARCH_TYPE_PROJECT
            ElseIf c1cboDataItems.Tag = "A_CODE" Then 
                FMASearch.SearchType = SearchTypes.SEARCH_TYPE_ACODE
            End If
            FMASearch.MultiSelect = False
        End If

        FMASearch.IsModal = True
        ' Not shown modally: the calling application/database container would receive focus
        FMASearch.Show(mParent)
        ' This dialog stays disabled until the search form raises LogEnd, so the user cannot
        ' change the data item while a lookup is open.
        Me.Enabled = False

    End Sub

    Private Sub FMASearch_LogEnd(ByVal SearchMode As String, ByVal SearchType As String) Handles FMASearch.LogEnd

        Me.Enabled = True
        Me.BringToFront()

    End Sub


    ''' <summary>
    ''' Account numbers pass through DecodeAccountNumber before display. The result goes to the box
    ''' whose button opened the search and replaces its text.
    ''' </summary>
    Private Sub FMASearch_ReturnField(ByVal value As String) Handles FMASearch.ReturnField

        If c1cboDataItems.Tag = "ACCOUNT_NUMBER" Then
            value = DecodeAccountNumber(value)
        End If

        If mstrSender = "btnValueFrom" Then
            txtValueFrom.Text = value
            txtValueFrom.Focus()
        Else
            txtValueTo.Text = value
            txtValueTo.Focus()
        End If

    End Sub

    Private Sub c1cboValue_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles c1cboValueFrom.KeyPress, c1cboValueTo.KeyPress
        ' "~" is the blank or open-end marker written by the check boxes, so typing it is blocked.
        If eventArgs.KeyChar = "~" Then eventArgs.Handled = True
    End Sub

    ''' <summary>
    ''' Trims and, if the combo has a format, applies FormatText to the text, except for the listed
    ''' drop-down codes, whose text is kept as entered. Like the text boxes, an empty To takes the
    ''' From value.
    ''' </summary>
    Private Sub c1cboValueFrom_Validated(ByVal sender As System.Object, ByVal eventArgs As System.EventArgs) Handles c1cboValueFrom.Validated, c1cboValueTo.Validated
        If Not sender.Text Is Nothing Then
            Dim intIndex As Integer = CInt(c1cboDataItems.SelectedValue)
            If mParent.mItems(intIndex).DropDown <> clsWSOCombos.DropDownTypes.ddtAnyCurrency AndAlso mParent.mItems(intIndex).DropDown <> clsWSOCombos.DropDownTypes.ddtCurrency AndAlso mParent.mItems(intIndex).DropDown <> clsWSOCombos.DropDownTypes.ddtAnalType AndAlso _
                mParent.mItems(intIndex).DropDown <> clsWSOCombos.DropDownTypes.ddtRevKey AndAlso mParent.mItems(intIndex).DropDown <> clsWSOCombos.DropDownTypes.ddtYearEndExcType AndAlso mParent.mItems(intIndex).DropDown <> clsWSOCombos.DropDownTypes.ddtRepLine AndAlso _
                mParent.mItems(intIndex).DropDown <> clsWSOCombos.DropDownTypes.ddtBudgNum AndAlso mParent.mItems(intIndex).DropDown <> clsWSOCombos.DropDownTypes.ddtTaxType AndAlso mParent.mItems(intIndex).DropDown <> clsWSOCombos.DropDownTypes.ddtPayTerCod AndAlso _
                mParent.mItems(intIndex).DropDown <> clsWSOCombos.DropDownTypes.ddtCreditType AndAlso mParent.mItems(intIndex).DropDown <> clsWSOCombos.DropDownTypes.ddtRepCode AndAlso mParent.mItems(intIndex).DropDown <> clsWSOCombos.DropDownTypes.ddtAdminCode AndAlso _
                mParent.mItems(intIndex).DropDown <> clsWSOCombos.DropDownTypes.ddtSelectA AndAlso mParent.mItems(intIndex).DropDown <> clsWSOCombos.DropDownTypes.ddtSelectB AndAlso mParent.mItems(intIndex).DropDown <> clsWSOCombos.DropDownTypes.ddtBCU AndAlso _
                mParent.mItems(intIndex).DropDown <> clsWSOCombos.DropDownTypes.ddtBMU AndAlso mParent.mItems(intIndex).DropDown <> clsWSOCombos.DropDownTypes.ddtBCUYear AndAlso mParent.mItems(intIndex).DropDown <> clsWSOCombos.DropDownTypes.ddtAssetType AndAlso _
                mParent.mItems(intIndex).DropDown <> clsWSOCombos.DropDownTypes.ddtLocation Then
                If Len(sender.tag) > 0 Then sender.text = FormatText(sender.Text.Trim, sender.tag) Else sender.text = sender.Text.Trim
            End If
            If sender.Equals(c1cboValueFrom) Then
                If Len(c1cboValueTo.Text) = 0 Then
                    c1cboValueTo.Text = sender.Text
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' An empty To date takes the From date, giving a single-day range unless the user changes it.
    ''' </summary>
    Private Sub c1deValueFrom_Validated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles c1deValueFrom.Validated
        If Not c1deValueFrom.ValueIsDbNull Then
            If c1deValueTo.ValueIsDbNull Then c1deValueTo.Value = c1deValueFrom.Value
        End If
    End Sub

    Private Sub txtBox_GotFocus(ByVal sender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtValueTo.GotFocus, txtValueFrom.GotFocus
        ' Selects the whole entry so that typing replaces it.
        sender.Selectall()
    End Sub

    Private Sub txtBox_KeyPress(ByVal sender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtValueTo.KeyPress, txtValueFrom.KeyPress
        'Allow input of a character if its mask is in the list provided or the
        'tag is empty, otherwise throw it away
        If eventArgs.KeyChar = "~" Then eventArgs.Handled = True : Exit Sub
        If sender.tag.Length > 0 Then
            ' A ValidChar result of 0 rejects the key.
            eventArgs.Handled = ValidChar(AscW(eventArgs.KeyChar), False, True, False, True, False, False, False) = 0
        End If
    End Sub

    Private Sub txtBox_Validated(ByVal sender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtValueTo.Validated, txtValueFrom.Validated
        If Not sender.Text Is Nothing Then
            ' Formatting and trimming run on every validation, so the stored text is always in its
            ' final form before OK reads it.
            If Len(sender.tag) > 0 Then sender.text = FormatText(sender.Text.Trim, sender.tag) Else sender.text = sender.Text.Trim
            ' The copy is skipped when an open end is checked, because To then holds "~" or is
            ' meant to stay open.
            If sender.Equals(txtValueFrom) And Not chkFrom.Checked And Not chkTo.Checked Then
                If txtValueTo.Text.Length = 0 Then
                    txtValueTo.Text = sender.Text
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only numeric, non-empty input changes. For format "0.000000" the dot is removed and the
    ''' digits are padded or cut to seven before DecodeAccountNumber, so "1.5" becomes "1500000".
    ''' For other formats the value is left-padded with zeros to the format's length, then cut to
    ''' it: with "0000", "12" gives "0012" and "123456" gives "1234". The padding supplies at most
    ''' seven zeros.
    ''' </summary>
    Private Function FormatText(ByVal value As String, ByVal ColFormat As String) As String
        'Add leading zeroes if value is numeric
        value = value.Trim
        If value.Length > 0 AndAlso IsNumericTJ(value) Then
            If ColFormat = "0.000000" Then
                value = Replace(value, ".", "")
                If value.Length < 7 Then value = Strings.Left(value & "0000000", 7) Else value = Strings.Left(value, 7)
                value = DecodeAccountNumber(value)
            Else
                If value.Length < ColFormat.Length Then value = Strings.Right("0000000" & value, ColFormat.Length)
                value = Strings.Left(value, ColFormat.Length)
            End If
        End If
        Return value
    End Function

    Private Sub chkBlanks_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkBlanks.CheckedChanged
        If chkBlanks.Checked Then
            ' Clearing the From and To boxes first fires their handlers, which write empty text.
            ' The "~" values must therefore be set after them, or they would be overwritten.
            chkFrom.Checked = False : chkTo.Checked = False
            chkFrom.Enabled = False : chkTo.Enabled = False
            If txtValueFrom.Visible Then
                txtValueFrom.Enabled = False : txtValueTo.Enabled = False
                txtValueFrom.Text = "~"
                txtValueTo.Text = "~"
            End If
        Else
            chkFrom.Enabled = True : chkTo.Enabled = True
            If txtValueFrom.Visible Then
                txtValueFrom.Enabled = True : txtValueTo.Enabled = True
                txtValueFrom.Text = ""
                txtValueTo.Text = ""
            End If
        End If
    End Sub

    Private Sub chkFrom_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkFrom.CheckedChanged
        If chkFrom.Checked Then
            ' Only one open end can be active, so checking From disables To. The box's caption
            ' shows the chosen mode.
            chkFrom.Text = "From Start"
            chkTo.Enabled = False
            If txtValueFrom.Visible Then
                txtValueFrom.Enabled = False
                txtValueFrom.Text = "~"
            End If
        Else
            chkFrom.Text = "From:"
            chkTo.Enabled = True
            If txtValueFrom.Visible Then
                txtValueFrom.Enabled = True
                txtValueFrom.Text = ""
            End If
        End If
    End Sub

    Private Sub chkTo_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkTo.CheckedChanged
        If chkTo.Checked Then
            chkTo.Text = "To End"
            chkFrom.Enabled = False
            ' Visibility is tested on txtValueFrom for both boxes, because the two text boxes are
            ' always shown or hidden together.
            If txtValueFrom.Visible Then
                txtValueTo.Enabled = False
                txtValueTo.Text = "~"
            End If
        Else
            chkTo.Text = "To:"
            chkFrom.Enabled = True
            If txtValueFrom.Visible Then
                txtValueTo.Enabled = True
                txtValueTo.Text = ""
            End If
        End If
    End Sub

End Class
