Imports C1.Win.C1List

''' <summary>
''' This is the base class for all combos on the SWP.
''' </summary>
<System.ComponentModel.DefaultBindingProperty("DataBinding")> Public Class ucTJCombo

    ''' <summary>
    ''' Holds the parent form's AcceptButton after DisableButtons removes it, so that EnableButtons
    ''' can put it back. It is not cleared after a restore, so a later EnableButtons call restores
    ''' the same button again.
    ''' </summary>
    Private mAcceptButton As IButtonControl = Nothing
    ''' <summary>
    ''' Same role as mAcceptButton, but for the parent form's CancelButton. Only cboSearch_Open and
    ''' cboSearch_LostFocus disable and re-enable it.
    ''' </summary>
    Private mCancelButton As IButtonControl = Nothing
    ''' <summary>
    ''' Created in the constructor and handed this control. Code lookups, descriptions, validation
    ''' state and list loading are all passed to it, so it must exist before any of those members
    ''' run.
    ''' </summary>
    Private mChildClass As clsTJCombo = Nothing
    ''' <summary>
    ''' Optional label whose Text is set each time FMADescription changes. That includes being
    ''' cleared to an empty string on every keystroke.
    ''' </summary>
    Private mTJLabelControl As ucTJLabel = Nothing
    ''' <summary>
    ''' Read by the key filter, TextIsNumeric, the Paint border check and cboSearch_Close. It can
    ''' only be changed through the ComboType setter, which also shows the search button.
    ''' </summary>
    Private mComboType As ComboTypes = ComboTypes.COMBO_STANDARD
    ''' <summary>
    ''' Only COMBO_VALIDATION lets Paint draw the red border for an unknown code.
    ''' </summary>
    Private mComboUsage As ComboUsages = ComboUsages.COMBO_VALIDATION
    ''' <summary>
    ''' Source colour for the read-only text box background and for the read-only border shade.
    ''' </summary>
    Private mParentBackColor As Color = SystemColors.Control
    Private mblnReadOnly As Boolean = False
    ''' <summary>
    ''' When True, the text box shows the NAME column. Code values are then converted to and from
    ''' NAME through mChildClass.GetFMAValue.
    ''' </summary>
    Private mblnValueIsHidden As Boolean = False
    Private mblnValueIsNumeric As Boolean = False
    Private mblnDisplayAdditionalColumns As Boolean = False
    Private mstrFMACompany As String = ""
    Private mstrFMADescription As String = ""
    ''' <summary>
    ''' While True, Paint draws no border at all, so invalid codes are not outlined.
    ''' </summary>
    Private mblnDelayValidation As Boolean = False
    ''' <summary>
    ''' Last text accepted by txtText_Validated. Validation only runs its lookup and raises
    ''' Validated when the text differs from this. Pressing Enter clears it so that a non-empty
    ''' value is treated as new again.
    ''' </summary>
    Private mOldText As Object = Nothing
    ''' <summary>
    ''' Never left True while the control is read-only; both the AllowPopup and ReadOnly setters
    ''' enforce this.
    ''' </summary>
    Private mblnAllowPopup As Boolean = False

    ''' <summary>
    ''' Enumeration of all the types of combos that can be used
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum ComboTypes
        ''' <summary>
        ''' COMBO_NUMERIC makes TextIsNumeric True, which turns on zero padding in
        ''' txtText_Validated. It also turns on the digit key filter, which COMBO_DEP_METHOD shares.
        ''' </summary>
        COMBO_NUMERIC = 98
        COMBO_STANDARD = 99
        COMBO_LEDGER = 122
        COMBO_ASSET_LEDGER = 100
        ''' <summary>
        ''' COMBO_ASSET_NOTE is excluded from the red border check in Paint. After a pick from the
        ''' list, focus is not returned to the text box.
        ''' </summary>
        COMBO_ASSET_NOTE = 101
        COMBO_ASSET_TYPE = 102
        COMBO_DEP_METHOD = 103
        COMBO_LOCATION = 104
        COMBO_STATUS = 105
        COMBO_VOUCHER = 106
        COMBO_CONTACT = 107
        COMBO_CURRENCY = 108
        COMBO_ANY_CURRENCY = 121
        COMBO_LANGUAGE = 109
        ''' <summary>
        ''' COMBO_ANALYSIS_TYPE, COMBO_CURRENCY and COMBO_DEP_METHOD are the types the ComboType
        ''' setter leaves without the sort context menu.
        ''' </summary>
        COMBO_ANALYSIS_TYPE = 110
        COMBO_ANALYSIS_RULE = 111
        COMBO_YEAREND_EXCEPT = 112
        COMBO_REPORTING_CODE = 113
        COMBO_REPORTING_LINE = 114
        COMBO_BUDGET_REPORT = 115
        COMBO_REVALUATION = 116
        COMBO_ADMIN_CODE = 117
        COMBO_SELECTOR_A = 118
        COMBO_SELECTOR_B = 119
        COMBO_STATUS_NORMAL = 120
        COMBO_COUNTRY = 123
        COMBO_TAX_COUNTRY = 124
        COMBO_TAX_TYPE = 125
    End Enum

    ''' <summary>
    ''' Enumeration of how the combos are to be used
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum ComboUsages
        ''' <summary>
        ''' Paint outlines the control in red when the typed code fails validation.
        ''' </summary>
        COMBO_VALIDATION
        ''' <summary>
        ''' Paint never checks the code for this usage, so the border stays grey or the read-only
        ''' shade.
        ''' </summary>
        COMBO_RANGE_FILTER
    End Enum

    ''' <summary>
    ''' Me_Resize forces the control back to this height whatever size the designer or a parent
    ''' sets.
    ''' </summary>
    Private Const COMPONENT_HEIGHT As Integer = 22

    ''' <summary>
    ''' \deprecated
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.Browsable(False)> Public Overloads Property AutoSize() As Boolean
    ''' <summary>
    ''' \deprecated
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.Browsable(False)> Public Overloads Property AutoSizeMode() As AutoSizeMode
    ''' <summary>
    ''' \deprecated
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.Browsable(False)> Public Overloads Property BackColor() As Color
    ''' <summary>
    ''' \deprecated
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.Browsable(False)> Public Overloads Property BorderStyle() As BorderStyle

    ''' <summary>
    ''' Sets this to delay validation
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.Browsable(False)> Public Overloads Property DelayValidation() As Boolean
        Get
            DelayValidation = mblnDelayValidation
        End Get
        Set(ByVal Value As Boolean)
            ' Setting True calls Refresh so the border disappears straight away. Setting False
            ' does not repaint, so the border only comes back on the next paint.
            mblnDelayValidation = Value
            If Value = True Then Me.Refresh()
        End Set
    End Property

    ''' <summary>
    ''' Sets if this control is read only.
    ''' </summary>
    ''' <remarks></remarks>
    Public Overloads Property [ReadOnly]() As Boolean
        Get
            [ReadOnly] = mblnReadOnly
        End Get
        Set(ByVal Value As Boolean)
            ' The flag is stored first because AllowPopup, called just below, reads it to refuse
            ' the popup.
            mblnReadOnly = Value

            If mblnReadOnly = False Then
                txtText.BackColor = SystemColors.Window
            Else
                ' The read-only background is worked out from ParentBackColor, so set
                ' ParentBackColor first or re-set it afterwards. Its setter re-applies this shade.
                txtText.BackColor = ReadOnlyBackColour(ParentBackColor)

                'We can't be readonly and allow the popup
                If mblnAllowPopup = True Then AllowPopup = False
            End If

            ' This assigns the BackColor property declared in this class, which shadows the base
            ' one. The value is the text box colour just chosen.
            BackColor = txtText.BackColor
            btnSearch.BackColor = SystemColors.Control

            ' In read-only mode the search button is disabled and the text box is locked, so
            ' neither typing nor the dropdown can change the value.
            btnSearch.Enabled = Not (Value)
            txtText.ReadOnly = Value
            Me.Invalidate()
            ' Moves the search button past the right edge when read-only, or back into place
            ' otherwise.
            Me_Resize(Me, Nothing)
            ' Lets pending paint messages run so the new colours show before the caller continues.
            Application.DoEvents()
        End Set
    End Property

    ''' <summary>
    ''' Sets the readonly colour based on the parents backcolor
    ''' </summary>
    ''' <remarks></remarks>
    Public Property ParentBackColor() As Color
        Get
            ParentBackColor = mParentBackColor
        End Get
        Set(ByVal Value As Color)
            ' Only a read-only control is re-shaded here. An editable one keeps the Window colour,
            ' and the border picks up the new colour on its next paint.
            mParentBackColor = Value

            If mblnReadOnly = True Then txtText.BackColor = ReadOnlyBackColour(ParentBackColor)
        End Set
    End Property

    ''' <summary>
    ''' Sets the combo type.  ALL combos must have their ComboType set.
    ''' </summary>
    ''' <remarks></remarks>
    Public Property ComboType() As ComboTypes
        Get
            ComboType = mComboType
        End Get
        Set(ByVal Value As ComboTypes)
            mComboType = Value

            ' Every ComboType assignment shows the search button and the C1 combo. The combo sits
            ' under the text box at the same position, since it was added last to Controls, so
            ' only its dropdown list is seen.
            btnSearch.Image = My.Resources.Open
            btnSearch.Visible = True
            cboSearch.Visible = True

            ' LoadCombo sets ContextMenuStrip back to Nothing, so the sort menu is only attached
            ' until the combo is loaded.
            If mComboType <> ComboTypes.COMBO_ANALYSIS_TYPE And mComboType <> ComboTypes.COMBO_CURRENCY And mComboType <> ComboTypes.COMBO_DEP_METHOD Then
                'The context menu is associated with the button, so this puts it in the correct place
                btnSearch.ContextMenuStrip = PopupMenu
            End If
        End Set
    End Property

    ''' <summary>
    ''' Sets the combo usage: validation or filter.
    ''' </summary>
    ''' <remarks></remarks>
    Public Property ComboUsage() As ComboUsages
        Get
            ComboUsage = mComboUsage
        End Get
        Set(ByVal Value As ComboUsages)
            mComboUsage = Value
        End Set
    End Property

    ''' <summary>
    ''' Sets the maximum length of text
    ''' </summary>
    ''' <remarks></remarks>
    Public Property MaxLength() As Integer
        Get
            MaxLength = txtText.MaxLength
        End Get
        Set(ByVal Value As Integer)
            ' MaxLength is also the width numeric codes are left-padded to with zeros in
            ' txtText_Validated.
            txtText.MaxLength = Value
        End Set
    End Property

    ''' <summary>
    ''' Sets the character casing.
    ''' </summary>
    ''' <remarks></remarks>
    Public Property CharacterCasing() As CharacterCasing
        Get
            CharacterCasing = txtText.CharacterCasing
        End Get
        Set(ByVal Value As CharacterCasing)
            ' Upper casing makes cboSearch_BeforeOpen position the list by SelectedValue rather
            ' than by scanning for a first letter.
            txtText.CharacterCasing = Value
        End Set
    End Property

    ''' <summary>
    ''' If this control has a label control, place it here so it can be validated (graphically).
    ''' </summary>
    ''' <remarks></remarks>
    Public Property TJLabelControl() As ucTJLabel
        Get
            TJLabelControl = mTJLabelControl
        End Get
        Set(ByVal Value As ucTJLabel)
            ' When set, the label is updated from FMADescription every time the description
            ' changes.
            mTJLabelControl = Value
        End Set
    End Property

    ''' <summary>
    ''' \deprecated
    ''' </summary>
    ''' <remarks></remarks>
    Public Property ValueIsHidden() As Boolean
        Get
            ValueIsHidden = mblnValueIsHidden
        End Get
        Set(ByVal Value As Boolean)
            ' Changes what DataBinding, SelectedValue and the dropdown close handler read and
            ' write: the NAME column is shown, and the CODE is returned.
            mblnValueIsHidden = Value
        End Set
    End Property

    Public Property ValueIsNumeric() As Boolean
        Get
            ValueIsNumeric = mblnValueIsNumeric
        End Get
        Set(ByVal Value As Boolean)
            ' Makes TextIsNumeric True for any ComboType, turning on padding and the Enter check.
            ' The KeyPress digit filter ignores this flag and looks only at ComboType.
            mblnValueIsNumeric = Value
        End Set
    End Property

    ''' <summary>
    ''' Determines whether to display additional columns in the combo dropdown list.
    ''' </summary>
    ''' <remarks></remarks>
    Public Property DisplayAdditionalColums() As Boolean
        Get
            DisplayAdditionalColums = mblnDisplayAdditionalColumns
        End Get
        Set(ByVal Value As Boolean)
            ' Only stored here; nothing in this class reads it.
            mblnDisplayAdditionalColumns = Value
        End Set
    End Property

    ''' <summary>
    ''' \deprecated
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.Browsable(False)> Public Overrides Property Text() As String
        Get
            Text = txtText.Text
        End Get
        Set(ByVal Value As String)
            ' Assigning Text validates at once. Because EventArgs.Empty is passed, the description
            ' lookup runs and Validated may be raised.
            txtText.Text = Value
            txtText_Validated(txtText, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' \deprecated
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.Browsable(False)> Public Property DataBinding() As String
        Get
            ' With hidden values the displayed NAME is turned back into its CODE. Any failure in
            ' that lookup falls back to the raw text.
            If ValueIsHidden Then
                Try
                    DataBinding = mChildClass.GetFMAValue("CODE", "NAME")
                Catch ex As Exception
                    DataBinding = txtText.Text
                End Try
            Else
                DataBinding = txtText.Text
            End If
        End Get
        Set(ByVal Value As String)
            txtText.Text = Value
            ' A bound CODE is first placed in the text box, then replaced by its NAME. This lookup
            ' has no exception handling.
            If ValueIsHidden Then txtText.Text = mChildClass.GetFMAValue("NAME", "CODE")
            txtText_Validated(txtText, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' \deprecated
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.Browsable(False)> Public ReadOnly Property CopyDataTable() As DataTable
        Get
            CopyDataTable = mChildClass.CopyDataTable
        End Get
    End Property

    ''' <summary>
    ''' Called via reflection from AssignValuesToControlsWithDataTable and eventually ReportWindow
    ''' </summary>
    ''' <remarks></remarks>
    Friend Property SelectedValue() As Object
        Get
            ' Returns the last validated text, not what is currently typed. Text typed since the
            ' last validation is only seen if nothing has been validated yet, because the cache is
            ' seeded from the text box.
            If mOldText Is Nothing Then mOldText = txtText.Text
            If mOldText.Length > 0 Then
                If ValueIsHidden Then
                    SelectedValue = mChildClass.GetFMAValue("CODE", "NAME")
                Else
                    SelectedValue = mOldText
                End If
            Else
                ' An empty value is returned as Nothing, not as an empty string.
                SelectedValue = Nothing
            End If
        End Get
        Set(ByVal Value As Object)
            ' Nothing and DBNull both clear the field, so a null database value shows as blank.
            If Value Is Nothing Or Value Is DBNull.Value Then
                txtText.Text = ""
            Else
                txtText.Text = Value.ToString
                If ValueIsHidden Then txtText.Text = mChildClass.GetFMAValue("NAME", "CODE")
            End If

            ' Always validated after assignment, which runs the lookup and repaints the border.
            txtText_Validated(txtText, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Sets/gets the currently selected index
    ''' </summary>
    ''' <remarks></remarks>
    Friend Property SelectedIndex() As Integer
        Get
            ' Reads the dropdown's index, which only moves through list selection or the
            ' SelectedIndex setter, not through typing.
            SelectedIndex = cboSearch.SelectedIndex
        End Get
        Set(ByVal Value As Integer)
            ' Errors in this setter are swallowed and execution carries on with the next
            ' statement.
            On Error Resume Next
            ' Indexes outside 0 to ListCount-1 are ignored. So is the index already selected, and
            ' then no revalidation happens.
            If Value >= 0 And Value < cboSearch.ListCount Then
                If cboSearch.SelectedIndex <> Value Then
                    cboSearch.SelectedIndex = Value
                    ' Goes through the Text setter, so the selected value is padded, validated and
                    ' looked up.
                    Me.Text = cboSearch.SelectedValue.ToString

                    If ValueIsHidden Then
                        ' With hidden values the CODE just written is swapped for its NAME and
                        ' validated a second time.
                        txtText.Text = mChildClass.GetFMAValue("NAME", "CODE")
                        txtText_Validated(txtText, EventArgs.Empty)
                    End If
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gets the number of items in the dropdown
    ''' </summary>
    ''' <remarks></remarks>
    Friend ReadOnly Property ListCount() As Integer
        Get
            ListCount = cboSearch.ListCount
        End Get
    End Property

    ''' <summary>
    ''' Used to set the DB to connect to
    ''' </summary>
    ''' <remarks></remarks>
    Friend Property FMACompany() As String
        Get
            FMACompany = mstrFMACompany
        End Get
        Set(ByVal Value As String)
            ' LoadCombo only overwrites this when it is given a non-empty company code.
            mstrFMACompany = Value
        End Set
    End Property

    ''' <summary>
    ''' \deprecated
    ''' </summary>
    ''' <remarks></remarks>
    Friend Property FMADescription() As String
        Get
            FMADescription = mstrFMADescription
        End Get
        Set(ByVal Value As String)
            mstrFMADescription = Value

            ' Mirrors the description into the linked label. txtText_TextChanged sets this to an
            ' empty string on every edit.
            If Not TJLabelControl Is Nothing Then TJLabelControl.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' Grabs the description. Needs to be used for autofilling labels.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property GetDescription() As String
        Get
            ' Returns the cached description. It is empty after any keystroke until a lookup or a
            ' list pick sets it again.
            Return mstrFMADescription
        End Get
    End Property

    ''' <summary>
    ''' Returns true if the description has been found.  The combo is validated
    ''' simply by checking that the description does not appear as '[No Description Set]'
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property FMAValidated() As Boolean
        Get
            ' An empty field always counts as valid, so a blank combo is never outlined in red.
            If txtText.Text.Length = 0 Then
                Return True
            Else
                ' Runs a fresh description lookup on every read. Paint reads this on each repaint
                ' of a non-empty validation combo.
                mChildClass.GetFMADescription()
                Return mChildClass.FMAValidated
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns the rowcount for the search routine
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property GetRowCount() As Integer
        Get
            GetRowCount = mChildClass.GetRowCount
        End Get
    End Property

    ''' <summary>
    ''' Enables or disables the popup.  Useful for tasks screens where the popup is allowed during a task
    ''' </summary>
    ''' <remarks></remarks>
    Friend WriteOnly Property AllowPopup() As Boolean
        Set(ByVal Value As Boolean)
            ' A read-only control always ends up with the popup off, whatever value is passed.
            If mblnReadOnly = False Then
                mblnAllowPopup = Value
            Else
                mblnAllowPopup = False
            End If

            ' The image and colour are applied only when enabling. Disabling just hides the panel.
            If mblnAllowPopup = True Then
                btnPopup.Image = My.Resources.magnifier_16xMD
                btnPopup.BackColor = SystemColors.Control
            End If

            pnlPopup.Visible = mblnAllowPopup
            ' Re-lays out the buttons so the search button shifts left to make room for the popup
            ' panel, or back again.
            Me_Resize(Me, Nothing)
        End Set
    End Property

    ''' <summary>
    ''' Returns true if the text of this combo is numeric based on the combo type
    ''' </summary>
    ''' <remarks></remarks>
    Private ReadOnly Property TextIsNumeric() As Boolean
        Get
            ' True for COMBO_NUMERIC or when ValueIsNumeric is set. This drives zero padding, the
            ' Enter check and how BeforeOpen positions the list.
            If ComboType = ComboTypes.COMBO_NUMERIC Or ValueIsNumeric = True Then
                TextIsNumeric = True
            Else
                TextIsNumeric = False
            End If
        End Get
    End Property

    ''' <summary>
    ''' Fired when the drop down button has been clicked
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <remarks></remarks>
    Friend Event PopupClicked(ByVal sender As Object)
    ''' <summary>
    ''' Fired when the control gets focus
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Event GotFocus(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' Fired when the control loses focus
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Event LostFocus(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' Fired when the text within the control changes
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Event TextChanged(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' Fired when the control has been validated
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Event Validated(ByVal sender As Object, ByVal e As EventArgs)

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        mChildClass = New clsTJCombo
        mChildClass.Initialise(Me)
    End Sub

    ''' <summary>
    ''' This proc MUST be called.  This is how the combo is populated
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub LoadCombo(Optional ByVal CompanyCode As String = "", Optional ByVal SQLWhere As String = "", Optional ByVal dtCopy As DataTable = Nothing)
        ' An empty CompanyCode keeps whatever FMACompany was already set.
        If CompanyCode.Length > 0 Then
            FMACompany = CompanyCode
        End If

        ' SQLWhere is handed over before loading so the load can use it. An empty string is passed
        ' when the caller gives none.
        mChildClass.SQLWhere = SQLWhere
        mChildClass.LoadCombo(dtCopy)

        ' Loading removes the sort menu from the search button, whatever ComboType attached.
        btnSearch.ContextMenuStrip = Nothing
    End Sub

    ''' <summary>
    ''' Disables any buttons so the combo can be used properly
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub DisableButtons(ByVal AcceptButton As Boolean, ByVal CancelButton As Boolean)
        ' The form's current default button is stashed and cleared, so Enter in the text box
        ' reaches txtText_KeyDown instead of clicking it.
        If AcceptButton = True Then
            If Not (Me.ParentForm) Is Nothing Then
                ' Nothing is stashed if the form has no button set. An earlier stash is then kept,
                ' which protects it when this runs twice in a row.
                If Not (Me.ParentForm.AcceptButton) Is Nothing Then
                    mAcceptButton = Me.ParentForm.AcceptButton
                    Me.ParentForm.AcceptButton = Nothing
                End If
            End If
        End If

        If CancelButton = True Then
            If Not (Me.ParentForm) Is Nothing Then
                If Not (Me.ParentForm.CancelButton) Is Nothing Then
                    mCancelButton = Me.ParentForm.CancelButton
                    Me.ParentForm.CancelButton = Nothing
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Re-enables any buttons
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub EnableButtons(ByVal AcceptButton As Boolean, ByVal CancelButton As Boolean)
        If AcceptButton = True Then
            ' Restores only when a button was stashed and the control is on a form. `And`
            ' evaluates both sides here.
            If Not (Me.ParentForm) Is Nothing And Not (mAcceptButton Is Nothing) Then
                Me.ParentForm.AcceptButton = mAcceptButton
            End If
        End If

        If CancelButton = True Then
            If Not (Me.ParentForm) Is Nothing And Not (mCancelButton Is Nothing) Then
                Me.ParentForm.CancelButton = mCancelButton
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets the textbox of the combo to have 'focus' rather than the actual combo
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub SetFocus()
        ' The text is selected before focusing, so the user's next keystroke replaces the whole
        ' code.
        txtText.SelectAll()
        txtText.Focus()
    End Sub

    ''' <summary>
    ''' Gets the constant value of the selected row, based on the name of that column
    ''' </summary>
    ''' <param name="ItemName"></param>
    ''' <remarks></remarks>
    Friend Function GetFMAValue(ByVal ItemName As String) As Object
        ' Finds the row whose CODE matches and returns the named column.
        GetFMAValue = mChildClass.GetFMAValue(ItemName, "CODE")
    End Function

    Friend Function GetFMAValue2(ByVal ItemName As String) As Object
        ' Same lookup as GetFMAValue, but it matches the row by the NAME column.
        GetFMAValue2 = mChildClass.GetFMAValue(ItemName, "NAME")
    End Function

    ''' <summary>
    ''' Adjusts the size of the combo when it has been resized
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Me_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Any height the container tries to set is snapped back to COMPONENT_HEIGHT.
        If Me.Height <> COMPONENT_HEIGHT Then Me.Height = COMPONENT_HEIGHT

        ' Example for a 200-pixel-wide control: the text box and combo are 196 wide. With the
        ' popup, the panel's Left is 200-18-2=180 and the search button's Left is 180-17=163.
        ' Without it, the search button's Left is 200-17-2=181. Read-only puts it at 201, outside
        ' the control.
        txtText.Width = Me.Size.Width - 4
        cboSearch.Width = txtText.Width

        If mblnReadOnly = False Then
            If mblnAllowPopup = True Then
                pnlPopup.Left = Me.Size.Width - pnlPopup.Width - 2
                btnSearch.Left = pnlPopup.Left - btnSearch.Width
            Else
                btnSearch.Left = Me.Size.Width - btnSearch.Width - 2
            End If
        Else
            btnSearch.Left = Me.Size.Width + 1
        End If
    End Sub

    ''' <summary>
    ''' Gets the drop down list of a false combo
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearch.Click

        ' The list is loaded lazily on the first button press if it has no data source yet, with a
        ' wait cursor shown during the load.
        If cboSearch.DataSource Is Nothing Then
            Me.Cursor = Cursors.WaitCursor
            mChildClass.LoadCombo(Nothing)
            Application.DoEvents()
            Me.Cursor = Cursors.Default
        End If

        ' An empty list is never opened; focus goes back to the text box instead.
        If cboSearch.ListCount > 0 Then
            cboSearch.OpenCombo()
        Else
            txtText.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Sorts the combo data based on the selected sort criteria
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mnuSort_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSort_2.Click, mnuSort_1.Click

        'Appropriately check/uncheck the menu
        If sender.name = "mnuSort_1" Then
            ' Exactly one sort item stays checked, even though CheckOnClick would let a click
            ' uncheck the current one.
            mnuSort_1.CheckState = CheckState.Checked
            mnuSort_2.CheckState = CheckState.Unchecked
        Else
            mnuSort_1.CheckState = CheckState.Unchecked
            mnuSort_2.CheckState = CheckState.Checked
        End If

        Me.Cursor = Cursors.WaitCursor
        ' The list is reloaded straight after the check states change, with a wait cursor shown
        ' meanwhile.
        mChildClass.LoadCombo(Nothing)
        Application.DoEvents()
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Sets which buttons can and can't be pressed
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtText_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtText.GotFocus
        ' Only the accept button is removed while typing, so Enter validates the code. The form's
        ' cancel button still works.
        DisableButtons(True, False)
        sender.SelectAll()

        RaiseEvent GotFocus(Me, e)
    End Sub

    ''' <summary>
    ''' Enables/disables the appropriate buttons
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtText_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtText.LostFocus
        ' Gives the form back its default button once typing focus leaves the text box.
        EnableButtons(True, False)

        RaiseEvent LostFocus(Me, e)
    End Sub

    ''' <summary>
    ''' Checks if only number allowed on a numeric box
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtText_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtText.KeyPress
        ' The filter depends only on ComboType, so ValueIsNumeric alone does not restrict keys.
        If ComboType = ComboTypes.COMBO_NUMERIC Or ComboType = ComboTypes.COMBO_DEP_METHOD Then
            ' A key is discarded when ValidChar returns 0.
            e.Handled = (ValidChar(CShort(AscW(e.KeyChar)), False, True, False, True, False, False, False) = 0)
        End If
    End Sub

    ''' <summary>
    ''' Validates the proper data from the drop down box when the down arrow key has been pressed.
    ''' Also validates the this control on the ENTER situation.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtText_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtText.KeyDown
        Dim txt As TextBox = sender

        If Not txt.ReadOnly Then
            Select Case e.KeyCode
                Case Keys.Enter
                    ' If a numeric code is expected but words were typed, Enter opens the list to
                    ' search instead of validating.
                    If TextIsNumeric AndAlso IsNumericTJ(txt.Text.Trim) = False Then
                        btnSearch_Click(sender, Nothing)
                        Exit Sub
                    Else
                        ' Clearing the cache forces validation to treat the text as changed, so
                        ' pressing Enter again re-runs the lookup.
                        mOldText = Nothing
                        txtText_Validated(txtText, EventArgs.Empty)
                        txtText.SelectAll() 'For UK/Europe
                    End If
                Case Keys.Down
                    ' The Down arrow opens the list the same way as clicking the search button.
                    btnSearch_Click(sender, Nothing)
            End Select

            txt = Nothing
        End If
    End Sub

    Private Sub txtText_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtText.TextChanged
        ' Any edit clears the description, and the label with it, until the next lookup. This
        ' keeps a stale description from showing beside a changed code.
        FMADescription = ""
        RaiseEvent TextChanged(Me, Nothing)
    End Sub

    Private Sub txtText_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtText.Validated

        Dim objSender As Object = sender
        Dim strText As String = objSender.Text.Trim

        'Check if it is numeric: if it is left pad with 0s
        If IsNumericTJ(strText) AndAlso TextIsNumeric = True Then
            If Len(strText) < Me.MaxLength Then
                ' Example with MaxLength 6 and text "42": six zeros plus "42" gives "00000042",
                ' and the right six characters are "000042". Text already at or above MaxLength is
                ' left alone.
                objSender.Text = Microsoft.VisualBasic.Right(StrDup(objSender.MaxLength, "0") + strText, Me.MaxLength)
            End If
        End If

        ' Changes are detected against mOldText, so validating the same text again does nothing
        ' and raises no event.
        If Not mOldText = objSender.Text Then
            mOldText = objSender.Text

            ' A Nothing e comes from cboSearch_Close, where the description has already been taken
            ' from the chosen row, so the lookup is skipped.
            If Not e Is Nothing Then mChildClass.GetFMADescription()

            ' Repaints so the border shows the new validation result.
            Me.Refresh()

            RaiseEvent Validated(Me, Nothing)
        End If

        objSender = Nothing
    End Sub

    ''' <summary>
    ''' Code used to make the combo appear to do a keyboard scroll search when a position is typed.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>Called by the BeforeOpen() event in the C1Combo</remarks>
    Private Sub cboSearch_BeforeOpen(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cboSearch.BeforeOpen

        ' Before the list drops, its position is set from the typed text so the user starts near
        ' their code.
        If txtText.Text.Trim.Length > 0 Then
            If ValueIsHidden = True Then
                ' With hidden values the text box holds a NAME, so it is passed as combo text
                ' rather than matched as a value.
                cboSearch.Text = txtText.Text
            Else

                ' Words typed into a numeric combo are passed as text rather than matched as a
                ' code.
                If TextIsNumeric And IsNumericTJ(txtText.Text.Trim) = False Then
                    cboSearch.Text = txtText.Text
                Else
                    If IsNumericTJ(txtText.Text.Trim) = True Or txtText.CharacterCasing = CharacterCasing.Upper Then
                        ' Numeric or upper-case text is treated as an exact code and selected by
                        ' value.
                        cboSearch.SelectedValue = txtText.Text
                    Else

                        'This searches the dropdown to see if anything starts with the first
                        'letter of text. If it does, it sets the selected index to that row
                        With cboSearch
                            ' Otherwise the first row whose column 0 starts with the same first
                            ' character is selected. Exit Sub stops at the first match, which also
                            ' skips the fallback below.
                            For i As Integer = 0 To .ListCount - 1
                                If Microsoft.VisualBasic.Left(.GetItemText(i, 0), 1) = Microsoft.VisualBasic.Left(txtText.Text, 1) Then
                                    .SelectedIndex = i
                                    Exit Sub
                                End If
                            Next
                        End With
                    End If

                    ' If the value did not match any row, the raw text is used as combo text.
                    If cboSearch.SelectedValue Is Nothing Then cboSearch.Text = txtText.Text
                End If
            End If
        Else
            ' For an empty field, a leading single-space blank row is selected when the list has
            ' one. Otherwise the selection is cleared.
            If cboSearch.GetItemText(0, 0) = " " Then
                cboSearch.SelectedIndex = 0
            Else
                cboSearch.SelectedValue = DBNull.Value
            End If
        End If
    End Sub

    ''' <summary>
    ''' Places the focus on the drop down
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>Done for disabling side scrollbar from re-appearing</remarks>
    Private Sub cboSearch_Open(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSearch.Open
        ' Both default buttons are removed while the list is open, so Enter and Escape act on the
        ' list rather than the form.
        DisableButtons(True, True)
        cboSearch.Focus()
    End Sub

    ''' <summary>
    ''' Sets arrow keys as being inputkey
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>Without doing this, the dropdown won't close with 'esc' and the focus doesn't
    ''' 'escape' properly; it tries to move selection down the list rather than out of the control</remarks>
    Private Sub cboSearch_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles cboSearch.PreviewKeyDown
        ' Escape is marked as an input key here so that cboSearch_KeyDown receives it.
        If e.KeyData = Keys.Escape Then e.IsInputKey = True
    End Sub

    ''' <summary>
    ''' The dropped list is closed if 'esc' is pressed
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cboSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboSearch.KeyDown
        If e.KeyData = Keys.Escape Then
            ' The selection is cleared before the list closes.
            cboSearch.SelectedValue = DBNull.Value
            cboSearch.CloseCombo()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Scrolls to the new value and enables buttons for selection
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cboSearch_Close(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSearch.Close
        ' The text only changes when a row is selected whose value differs from the current text,
        ' ignoring spaces.
        If Not cboSearch.SelectedValue Is Nothing Then
            If txtText.Text.Trim <> cboSearch.SelectedValue.ToString.Trim Then
                If ValueIsHidden = True Then
                    ' With hidden values the text box shows the row's NAME, and the selected value
                    ' becomes the description.
                    txtText.Text = (sender.Columns("NAME").Value).ToString
                    FMADescription = cboSearch.SelectedValue.ToString
                Else
                    ' The selected value becomes the text and the NAME column becomes the
                    ' description. Setting the text fires TextChanged first, which clears
                    ' FMADescription, so the description must be set afterwards as it is here.
                    txtText.Text = (sender.SelectedValue).ToString.Trim
                    FMADescription = (cboSearch.Columns("NAME").Value).ToString
                End If

                ' The value came from the list, so the child is marked valid directly.
                mChildClass.FMAValidated = True

                ' Passing Nothing skips the lookup but still pads, caches the text, repaints and
                ' raises Validated.
                txtText_Validated(txtText, Nothing)

                If mComboType = ComboTypes.COMBO_ASSET_NOTE Then
                    'Don't want focus on this control
                    Exit Sub
                End If
            End If
        End If

        ' Every other close, including one where nothing changed, puts focus back on the text box.
        txtText.Focus()
    End Sub

    ''' <summary>
    ''' Allows various buttons to be enabled
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cboSearch_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSearch.LostFocus
        EnableButtons(True, True)
    End Sub

    Private Sub ucTJCombo_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' While DelayValidation is set the border is skipped entirely, not just the red state.
        If DelayValidation = False Then
            Dim Pen As Pen

            If DesignMode = True Then
                ' The designer always shows the plain grey border, because no lookup is possible
                ' there.
                Pen = New Pen(SystemColors.ControlDark)
            Else
                'No check except on cboSearch column
                If mComboType <> ComboTypes.COMBO_ASSET_NOTE And mComboUsage = ComboUsages.COMBO_VALIDATION Then
                    If FMAValidated = True Then
                        If mblnReadOnly = False Then
                            Pen = New Pen(SystemColors.ControlDark)
                        Else
                            ' The read-only border is a shade derived from ParentBackColor,
                            ' matching the read-only background.
                            Pen = New Pen(BlendColours(ParentBackColor, 90, Color.Black))
                        End If
                    Else
                        Pen = New Pen(Color.Red)
                    End If
                Else
                    If mblnReadOnly = True Then
                        Pen = New Pen(BlendColours(ParentBackColor, 90, Color.Black))
                    Else
                        Pen = New Pen(SystemColors.ControlDark)
                    End If
                End If
            End If

            ' Width-1 and Height-1 keep the right and bottom edges of the outline inside the
            ' control's client area.
            e.Graphics.DrawRectangle(Pen, 0, 0, Me.Width - 1, Me.Height - 1)
            ' Each paint creates a new Pen, so it is disposed here.
            Pen.Dispose()
        End If
    End Sub

    Private Sub btnPopup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPopup.Click
        ' Focus moves to the text box before the event is raised, so the form's accept button is
        ' already disabled when handlers run.
        txtText.Focus()
        RaiseEvent PopupClicked(Me)
    End Sub


End Class
