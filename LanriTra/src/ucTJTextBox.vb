Imports System.ComponentModel
Imports System.Data.SqlClient
Imports C1.Win.C1List

''' <summary>
''' Wraps a borderless TextBox and two small buttons in a user control that paints its own one-pixel
''' border, and uses the TextBoxType setting to drive key filtering, reformatting on validation and,
''' for the search types, a lookup dialog with a recently-used popup menu. Typed text passes through
''' KeyPress filtering and then txtText_Validated, which pads, decodes or strips the value, compares
''' it with mOldText and, when it has changed, asks the clsTJTextBox helper for a description and
''' raises Validated. The search dialog opens modeless while the parent form or container tab is
''' disabled, and its ReturnField and FormClosed handlers enable it again. Paint works out the
''' border colour from FMAValidated each time, so a failed lookup shows red. The TextBoxType and
''' ReadOnly setters read AllowPopup and ParentBackColor, so those must be set first.
''' </summary>
<DefaultBindingProperty("DataBinding")>
Public Class ucTJTextBox
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' These events shadow the base control's events and are raised with the user control as
    ''' sender, so handlers see this control rather than the inner txtText.
    ''' </summary>
    Public Event GotFocus(sender As Object, e As EventArgs)
    Public Event LostFocus(sender As Object, e As EventArgs)
    Public Event TextChanged(ByVal sender As Object, ByVal e As EventArgs)
    Public Event Validated(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' Raised after Enter has forced validation in a non-multiline box; it carries no arguments.
    ''' </summary>
    Public Event EnterPressed()

    ''' <summary>
    ''' Negative values are plain text boxes and zero or above are search types. IsSearch and
    ''' IsTextBox split on -1, so a new plain kind must stay negative and a new search kind
    ''' non-negative.
    ''' </summary>
    Public Enum TextBoxTypes
        TEXTBOX_MULTILINE = -3
        TEXTBOX_NUMERIC = -2
        TEXTBOX_STANDARD = -1
        SEARCH_ACCOUNT = 0
        SEARCH_SUBLEDGER_ACCOUNT = 1
        SEARCH_NOMINAL_ACCOUNT = 2
        SEARCH_COST_CENTRE = 3
        SEARCH_PROJECT = 4
        SEARCH_ACODE = 5
        SEARCH_FIXED_ASSET_CODE12 = 6
        SEARCH_FIXED_ASSET_CODE9 = 7
        SEARCH_SUBLEDGER_DEBTORS = 8
        SEARCH_SUBLEDGER_CREDITORS = 9
    End Enum

    ''' <summary>
    ''' In range-filter usage, non-numeric account text passes through the Text setter undecoded,
    ''' and Paint never draws the red invalid-lookup border.
    ''' </summary>
    Public Enum TextBoxUsages
        TEXTBOX_VALIDATION
        TEXTBOX_RANGE_FILTER
    End Enum


    ''' <summary>
    ''' Default buttons taken off the parent form while a search box has focus, kept here so
    ''' EnableButtons can put them back.
    ''' </summary>
    Private mAcceptButton As IButtonControl = Nothing
    Private mCancelButton As IButtonControl = Nothing
    ''' <summary>
    ''' Helper created in the constructor and bound to this control; description lookup, validation
    ''' state, reset and the copy table are all delegated to it.
    ''' </summary>
    Private mChildClass As clsTJTextBox = Nothing
    ''' <summary>
    ''' Optional label that FMADescription copies its text into.
    ''' </summary>
    Private mTJLabelControl As ucTJLabel = Nothing
    Private mTextBoxType As TextBoxTypes = TextBoxTypes.TEXTBOX_STANDARD
    Private mTextBoxUsage As TextBoxUsages = TextBoxUsages.TEXTBOX_VALIDATION
    Private mParentBackColor As Color = SystemColors.Control
    ''' <summary>
    ''' Recent-list index assigned by the TextBoxType setter for each search kind; it starts at 0.
    ''' </summary>
    Private mMRU As Integer = 0
    Private mblnAllowPopup As Boolean = False
    Private mblnAllowSpaces As Boolean = False

    Private mblnIsAssetNo As Boolean = False
    Private mblnIsAlphaNum As Boolean = False
    Private mblnIsAlphaNumSpaces As Boolean = False
    Private mblnIsPhoneNo As Boolean = False
    Private mblnIsPassword As Boolean = False

    Private mblnReadOnly As Boolean = False
    Private mblnValueIsNumeric As Boolean = False
    ''' <summary>
    ''' Caret position to use on focus; 0 means the whole text is selected instead.
    ''' </summary>
    Private mintSelectionStart As Integer = 0

    Private mstrAccountLedgers As String = ""
    Private mstrAssetLedger As String = ""
    Private mstrFMACompany As String = ""
    Private mstrFMADescription As String = ""
    ''' <summary>
    ''' Text for which Validated was last raised; Nothing forces the next validation to raise it
    ''' whatever the text.
    ''' </summary>
    Private mOldText As Object = Nothing

    ''' <summary>
    ''' Search dialog, created on first use by SetupSearch and reused until disposed or Reset;
    ''' WithEvents wires its ReturnField and FormClosed handlers.
    ''' </summary>
    Friend WithEvents fFMASearch As frmFMASearch

    <Browsable(False)>
    Public Overloads Property AutoSize As Boolean

    <Browsable(False)>
    Public Overloads Property AutoSizeMode As AutoSizeMode

    ''' <summary>
    ''' This auto-property hides the inherited BackColor, so assignments through Me.BackColor inside
    ''' this class land here rather than on the base control.
    ''' </summary>
    <Browsable(False)>
    Public Overloads Property BackColor As Color

    <Browsable(False)>
    Public Overloads Property BorderStyle As BorderStyle

    Public Property [ReadOnly]() As Boolean
        Get
            Return mblnReadOnly
        End Get
        Set(value As Boolean)
            mblnReadOnly = value
            ' Editable boxes use the window colour; read-only ones take a shade derived from
            ' ParentBackColor, so that property must already match the surroundings.
            If Not mblnReadOnly Then
                txtText.BackColor = SystemColors.Window
            Else
                txtText.BackColor = ReadOnlyBackColour(ParentBackColor)
            End If
            Me.BackColor = txtText.BackColor

            btnSearch.BackColor = SystemColors.Control
            btnSearch.Enabled = Not value
            ' The popup button is only touched when AllowPopup is already on, so AllowPopup must
            ' be set before ReadOnly.
            If AllowPopup Then
                btnPopup.BackColor = SystemColors.Control
                btnPopup.Enabled = Not value
            End If

            txtText.ReadOnly = value
            ' Me_Resize moves both buttons past the right edge when read-only, or back to the
            ' right margin otherwise; DoEvents lets the repaint happen before the setter returns.
            Me_Resize(Me, Nothing)
            Application.DoEvents()
        End Set
    End Property

    Public Property ParentBackColor() As Color
        Get
            Return mParentBackColor
        End Get
        Set(value As Color)
            mParentBackColor = value
            ' The colour is applied at once only while read-only; editable boxes keep the window
            ' colour. Paint also reads ParentBackColor for the read-only border.
            If mblnReadOnly Then
                txtText.BackColor = ReadOnlyBackColour(ParentBackColor)
            End If
        End Set
    End Property


    Public Property TextBoxType As TextBoxTypes
        Get
            Return mTextBoxType
        End Get
        Set(ByVal value As TextBoxTypes)
            mTextBoxType = value

            ' A zero MaximumSize means no limit, so a multiline box can grow; every other type is
            ' capped at the 22-pixel height the designer also sets as the minimum.
            If value = TextBoxTypes.TEXTBOX_MULTILINE Then
                Me.MaximumSize = New Size(0, 0)
            Else
                Me.MaximumSize = New Size(9999, 22)
            End If

            ' Search kinds get the magnifier button. The popup button, its menu and the search
            ' caption are set up only if AllowPopup was set before this property.
            If IsSearch Then
                btnSearch.Image = My.Resources.magnifier_16xMD
                btnSearch.Visible = True
                If AllowPopup Then
                    btnPopup.Image = My.Resources.Open
                    btnPopup.Visible = True
                    btnPopup.ContextMenuStrip = PopupMenu
                    If TextBoxType = TextBoxTypes.SEARCH_NOMINAL_ACCOUNT Then
                        ' Each caption comes from LGS with a fallback and has the leading "FMA "
                        ' removed; for example the fallback "FMA Project Search" becomes "Project
                        ' Search".
                        mnuSearch.Text = LGS("litFMASearchAccountNominal", "FMA Nominal Account Search").Replace("FMA ", "")
                        mMRU = 1
                    ElseIf TextBoxType = TextBoxTypes.SEARCH_SUBLEDGER_ACCOUNT Then
                        mnuSearch.Text = LGS("litFMASearchAccountSubledger", "FMA Subledger Account Search").Replace("FMA ", "")
                        mMRU = 2
                    ElseIf TextBoxType = TextBoxTypes.SEARCH_SUBLEDGER_CREDITORS Then
                        mnuSearch.Text = LGS("litFMASearchAccountCreditorSubledger", "FMA Subledger Creditor Account Search").Replace("FMA ", "")
                        mMRU = 3
                    ElseIf TextBoxType = TextBoxTypes.SEARCH_SUBLEDGER_DEBTORS Then
                        mnuSearch.Text = LGS("litFMASearchAccountDebtorSubledger", "FMA Subledger Debtor Account Search").Replace("FMA ", "")
                        mMRU = 4
                    ElseIf TextBoxType = TextBoxTypes.SEARCH_COST_CENTRE Then
                        mnuSearch.Text = LGS("litFMASearchCostCentre", "FMA Cost Centre Search").Replace("FMA ", "")
                        mMRU = 5
                    ElseIf TextBoxType = TextBoxTypes.SEARCH_PROJECT Then
                        mnuSearch.Text = LGS("litFMASearchProject", "FMA Project Search").Replace("FMA ", "")
                        mMRU = 6
                    ElseIf TextBoxType = TextBoxTypes.SEARCH_ACODE Then
                        mnuSearch.Text = LGS("litFMASearchACode", "FMA A-Code Search").Replace("FMA ", "")
                        mMRU = 7
                    End If
                End If

                ' The two fixed-asset types are handled whether or not AllowPopup is on: input is
                ' forced to upper case, and the caption and index 9 are always set.
                If TextBoxType = TextBoxTypes.SEARCH_FIXED_ASSET_CODE12 Or TextBoxType = TextBoxTypes.SEARCH_FIXED_ASSET_CODE9 Then
                    txtText.CharacterCasing = CharacterCasing.Upper

                    mnuSearch.Text = LGS("litFMASearchFixedAsset", "FMA Fixed Asset Search").Replace("FMA ", "")
                    mMRU = 9
                End If

            ElseIf TextBoxType = TextBoxTypes.TEXTBOX_MULTILINE Then
                ' Multiline is switched on for the inner box, and Me_Resize then repositions the
                ' buttons and repaints.
                txtText.Multiline = True
                Me_Resize(Me, Nothing)
            End If
        End Set
    End Property

    Public Property TextBoxUsage As TextBoxUsages
        Get
            Return mTextBoxUsage
        End Get
        Set(value As TextBoxUsages)
            mTextBoxUsage = value
        End Set
    End Property

    Public Property AcceptsReturn As Boolean
        Get
            Return txtText.AcceptsReturn
        End Get
        Set(value As Boolean)
            txtText.AcceptsReturn = value
        End Set
    End Property

    Public Property MaxLength As Integer
        Get
            Return txtText.MaxLength
        End Get
        Set(value As Integer)
            txtText.MaxLength = value
        End Set
    End Property

    Public Property ScrollBars As ScrollBars
        Get
            Return txtText.ScrollBars
        End Get
        Set(value As ScrollBars)
            txtText.ScrollBars = value
        End Set
    End Property

    Public Property CharacterCasing As CharacterCasing
        Get
            Return txtText.CharacterCasing
        End Get
        Set(ByVal value As CharacterCasing)
            txtText.CharacterCasing = value
        End Set
    End Property

    Public Property TJLabelControl As ucTJLabel
        Get
            Return mTJLabelControl
        End Get
        Set(value As ucTJLabel)
            mTJLabelControl = value
        End Set
    End Property

    Public Property ValueIsNumeric As Boolean
        Get
            Return mblnValueIsNumeric
        End Get
        Set(value As Boolean)
            mblnValueIsNumeric = value
        End Set
    End Property

    Public Property AllowPopup As Boolean
        Get
            Return mblnAllowPopup
        End Get
        Set(value As Boolean)
            mblnAllowPopup = value
        End Set
    End Property

    Public Property AllowSpaces As Boolean
        Get
            Return mblnAllowSpaces
        End Get
        Set(value As Boolean)
            mblnAllowSpaces = value
        End Set
    End Property

    Public Property IsAssetNo As Boolean
        Get
            Return mblnIsAssetNo
        End Get
        Set(value As Boolean)
            mblnIsAssetNo = value
        End Set
    End Property

    Public Property IsAlphaNum As Boolean
        Get
            Return mblnIsAlphaNum
        End Get
        Set(value As Boolean)
            mblnIsAlphaNum = value
        End Set
    End Property

    Public Property IsAlphaNumSpaces As Boolean
        Get
            Return mblnIsAlphaNumSpaces
        End Get
        Set(value As Boolean)
            mblnIsAlphaNumSpaces = value
        End Set
    End Property

    Public Property IsPhoneNo As Boolean
        Get
            Return mblnIsPhoneNo
        End Get
        Set(value As Boolean)
            mblnIsPhoneNo = value
        End Set
    End Property

    Public Property IsPassword As Boolean
        Get
            Return mblnIsPassword
        End Get
        Set(value As Boolean)
            mblnIsPassword = value
            ' The mask character is U+25CF, a filled circle.
            If mblnIsPassword Then
                txtText.PasswordChar = ChrW(&H25CF)
            End If
        End Set
    End Property


    <Browsable(False)>
    Public Overrides Property Text As String
        Get
            ' Reading Text also seeds mOldText when it is Nothing, so a later validation of the
            ' same text raises no Validated event.
            If mOldText Is Nothing Then mOldText = txtText.Text
            Return txtText.Text
        End Get
        Set(value As String)
            If value Is Nothing Then value = ""
            ' Account values are decoded before display; in range-filter usage only numeric input
            ' is decoded, so other filter text is kept as typed. Validation then runs with
            ' EventArgs.Empty, which is not Nothing, so a description lookup happens if the text
            ' changed.
            If IsAccount Then
                If TextBoxUsage = TextBoxUsages.TEXTBOX_RANGE_FILTER Then
                    If IsNumericTJ(value) Then value = DecodeAccountNumber(value)
                Else
                    value = DecodeAccountNumber(value)
                End If
            End If

            txtText.Text = value
            txtText_Validated(txtText, EventArgs.Empty)
        End Set
    End Property

    <Browsable(False)>
    Public Property DataBinding As String
        Get
            Return txtText.Text
        End Get
        Set(value As String)
            txtText.Text = value
            ' Binding writes skip account decoding, and plain text boxes skip validation entirely;
            ' search types do validate, so the description and border follow the bound value.
            If Not IsTextBox Then txtText_Validated(txtText, EventArgs.Empty)
        End Set
    End Property

    <Browsable(False)>
    Public ReadOnly Property CopyDataTable As DataTable
        Get
            ' Delegates to the helper, which the constructor always creates.
            Return mChildClass.CopyDataTable
        End Get
    End Property

    Friend Property FMACompany As String
        Get
            Return mstrFMACompany
        End Get
        Set(value As String)
            mstrFMACompany = value
        End Set
    End Property

    Friend Property FMADescription As String
        Get
            Return mstrFMADescription
        End Get
        Set(value As String)
            mstrFMADescription = value
            ' The linked label is updated as well, so clearing the description on TextChanged also
            ' blanks the label.
            If TJLabelControl IsNot Nothing Then TJLabelControl.Text = value
        End Set
    End Property

    Public ReadOnly Property GetDescription As String
        Get
            Return mstrFMADescription
        End Get
    End Property

    Friend Property AccountLedgers As String
        Get
            Return mstrAccountLedgers
        End Get
        Set(value As String)
            ' Keeps each character that passes IsNumber and is not "0", once only, and only for
            ' account types; for example "10233" becomes "123". For other types the result is
            ' always empty, which leaves OpenSearch's ledger checkboxes untouched.
            mstrAccountLedgers = ""
            If IsAccount Then
                For Each c As Char In value.ToCharArray
                    If IsNumber(c) AndAlso Not c.ToString.Equals("0") AndAlso Not mstrAccountLedgers.Contains(c.ToString) Then
                        mstrAccountLedgers &= c.ToString
                    End If
                Next
            End If
        End Set
    End Property

    Friend Property AssetLedger As String
        Get
            Return mstrAssetLedger
        End Get
        Set(value As String)
            mstrAssetLedger = value
            ' An empty value is stored here but not passed on, so the helper's own ledger is left
            ' unchanged.
            If value.Length > 0 Then mChildClass.AssetLedger = value
        End Set
    End Property

    Friend ReadOnly Property IsSearch As Boolean
        Get
            If TextBoxType > -1 Then Return True
            Return False
        End Get
    End Property

    Friend ReadOnly Property IsTextBox As Boolean
        Get
            If TextBoxType <= -1 Then Return True
            Return False
        End Get
    End Property

    Friend ReadOnly Property FMAValidated As Boolean
        Get
            ' An empty box always counts as valid, so Paint never draws it red. Otherwise the
            ' helper repeats the lookup on every call, including every repaint.
            If txtText.Text.Length = 0 Then Return True

            mChildClass.GetFMADescription()
            Return mChildClass.FMAValidated
        End Get
    End Property

    Public WriteOnly Property SelectionStart As Integer
        Set(value As Integer)
            ' Read only by the GotFocus handler; a value above 0 places the caret there instead of
            ' selecting everything.
            mintSelectionStart = value
        End Set
    End Property

    Private ReadOnly Property TextIsNumeric As Boolean
        Get
            ' True for the numeric type, or for any type when ValueIsNumeric is set. KeyDown and
            ' Validated use it to decide on zero-padding and on when Enter opens the search.
            If TextBoxType = TextBoxTypes.TEXTBOX_NUMERIC Or ValueIsNumeric Then Return True
            Return False
        End Get
    End Property

    Private ReadOnly Property IsAccount As Boolean
        Get
            ' The five account kinds share seven-digit padding, dot stripping and
            ' DecodeAccountNumber formatting.
            If TextBoxType = TextBoxTypes.SEARCH_ACCOUNT Or
                TextBoxType = TextBoxTypes.SEARCH_SUBLEDGER_CREDITORS Or
                TextBoxType = TextBoxTypes.SEARCH_SUBLEDGER_DEBTORS Or
                TextBoxType = TextBoxTypes.SEARCH_SUBLEDGER_ACCOUNT Or
                TextBoxType = TextBoxTypes.SEARCH_NOMINAL_ACCOUNT Then Return True
            Return False
        End Get
    End Property

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        mChildClass = New clsTJTextBox : mChildClass.Initialise(Me)
    End Sub

    Friend Sub Reset()
        ' Clearing the dialog reference makes the next SetupSearch build a new dialog with the
        ' current company, ledger and type.
        mChildClass.Reset()
        fFMASearch = Nothing
    End Sub

    ''' <summary>
    ''' Takes the parent form's default buttons away so Enter reaches this control's KeyDown instead
    ''' of clicking them. Only the buttons of the direct ParentForm are seen, and plain text boxes
    ''' are skipped.
    ''' </summary>
    Friend Sub DisableButtons(AcceptButton As Boolean, CancelButton As Boolean)
        If Not IsSearch Then Exit Sub
        'not able to retrieve accept/cancel buttons if nested under groupbox !!!!
        If AcceptButton AndAlso ParentForm IsNot Nothing AndAlso ParentForm.AcceptButton IsNot Nothing Then
            mAcceptButton = ParentForm.AcceptButton
            ParentForm.AcceptButton = Nothing
        End If
        If CancelButton AndAlso ParentForm IsNot Nothing AndAlso ParentForm.CancelButton IsNot Nothing Then
            mCancelButton = ParentForm.CancelButton
            ParentForm.CancelButton = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Puts back what DisableButtons stored; if nothing was stored, the form's current buttons are
    ''' left alone.
    ''' </summary>
    Friend Sub EnableButtons(AcceptButton As Boolean, CancelButton As Boolean)
        If Not IsSearch Then Exit Sub
        If AcceptButton AndAlso ParentForm IsNot Nothing And mAcceptButton IsNot Nothing Then ParentForm.AcceptButton = mAcceptButton
        If CancelButton AndAlso ParentForm IsNot Nothing And mCancelButton IsNot Nothing Then ParentForm.CancelButton = mCancelButton
    End Sub

    Friend Sub SetFocus()
        ' Read-only boxes are focused without selecting, so their text is not highlighted.
        If Not mblnReadOnly Then txtText.SelectAll()
        txtText.Focus()
    End Sub

    Friend Function GetFMAValue(ItemName As String) As Object
        Return mChildClass.GetFMAValue(ItemName)
    End Function

#Region "Private Subs & Functions"

    Private Sub Me_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Any error while repositioning is ignored, so a resize never throws.
        On Error Resume Next
        Me.Refresh()
        If Not mblnReadOnly Then
            ' Buttons sit 2 pixels apart from the right edge: at the default width of 192, the
            ' 17-pixel search button lands at 173 and the popup button at 154.
            btnSearch.Left = Me.Size.Width - btnSearch.Width - 2
            If AllowPopup Then btnPopup.Left = btnSearch.Left - btnPopup.Width - 2
        Else
            ' Read-only mode pushes both buttons just past the right edge, where they are clipped
            ' out of view.
            btnSearch.Left = Me.Size.Width + 1
            btnPopup.Left = btnSearch.Left
        End If
    End Sub

    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        If IsSearch Then
            txtText.Focus()
            ' The current text is passed as the seed for the search.
            OpenSearch(txtText.Text)
        End If
    End Sub

    Private Sub btnPopup_Click(sender As Object, e As EventArgs) Handles btnPopup.Click
        ' ListRecentlyUsed fills the menu before it is shown at offset (20, 20) from the popup
        ' button.
        ListRecentlyUsed()
        btnPopup.ContextMenuStrip.Show(btnPopup, New Point(20, 20))
    End Sub

    Private Sub txtText_GotFocus(sender As Object, e As EventArgs) Handles txtText.GotFocus
        ' Search boxes take the form's AcceptButton away while focused, and LostFocus gives it
        ' back.
        If Not IsTextBox Then DisableButtons(True, False)
        If Not mblnReadOnly Then
            ' A stored SelectionStart places the caret; otherwise everything is selected, so
            ' typing replaces the value.
            If mintSelectionStart > 0 Then
                txtText.SelectionStart = mintSelectionStart
            Else
                sender.SelectAll()
            End If
        End If
        RaiseEvent GotFocus(Me, e)
    End Sub

    Private Sub txtText_LostFocus(sender As Object, e As EventArgs) Handles txtText.LostFocus
        If Not IsTextBox Then EnableButtons(True, False)
        RaiseEvent LostFocus(Me, e)
    End Sub

    Private Sub txtText_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtText.KeyPress
        If TextBoxType = TextBoxTypes.TEXTBOX_NUMERIC Then
            ' Setting Handled when the checker returns 0 discards the key, so numeric boxes accept
            ' only what ValidChar allows with these flags.
            e.Handled = ValidChar(AscW(e.KeyChar), False, True, False, True, False, False, False) = 0
        Else
            ' For accounts, keys are filtered only once the text is a complete seven-character
            ' numeric value without a dot; shorter entries are typed freely and sorted out on
            ' validation.
            If IsAccount Then
                'only handle numeric accounts - NOT things like A456 or B323
                If IsNumericTJ(txtText.Text) AndAlso txtText.Text.Length = 7 And Not txtText.Text.Contains(".") Then e.Handled = ValidChar(AscW(e.KeyChar), True, False, False, True, False, False, True) = 0
            Else
                ' Plain boxes use the first flag that is set, in this order: alphanumeric (spaces
                ' allowed only for IsAlphaNumSpaces), asset number, phone number. With none of
                ' them set, every key passes.
                If IsAlphaNum Or IsAlphaNumSpaces Then
                    e.Handled = ValidChar(AscW(e.KeyChar), True, True, IsAlphaNumSpaces, True, False, False, False) = 0
                ElseIf IsAssetNo Then
                    e.Handled = ValidChar2(Asc(e.KeyChar), True, True, True, True, True, True, False, True) = 0
                ElseIf IsPhoneNo Then
                    e.Handled = ValidChar2(Asc(e.KeyChar), True, False, True, True, False, False, True, False) = 0
                End If
            End If
        End If
    End Sub

    Private Sub txtText_KeyDown(sender As Object, e As KeyEventArgs) Handles txtText.KeyDown
        Dim txtBox As TextBox = CType(sender, TextBox)
        ' Read-only boxes ignore Enter and Down entirely.
        If txtBox.ReadOnly Then Exit Sub
        Select Case e.KeyCode
            Case Keys.Enter
                ' In a numeric search box, Enter on non-numeric text opens the search instead of
                ' validating, so a name can be typed and looked up.
                If TextIsNumeric AndAlso Not IsNumericTJ(txtBox.Text.Trim) AndAlso IsSearch Then
                    btnSearch_Click(sender, Nothing)
                    Exit Sub
                Else
                    ' Multiline boxes keep Enter for new lines and raise nothing.
                    If TextBoxType <> TextBoxTypes.TEXTBOX_MULTILINE Then
                        ' Clearing mOldText makes validation raise Validated even when the text is
                        ' unchanged, so every Enter notifies again.
                        mOldText = Nothing
                        txtText_Validated(txtText, EventArgs.Empty)
                        txtText.SelectAll()
                        RaiseEvent EnterPressed()
                    End If
                End If
            Case Keys.Down
                ' Down opens the recent-value popup when that is allowed, otherwise the search
                ' dialog.
                If AllowPopup Then
                    btnPopup_Click(sender, Nothing)
                ElseIf IsSearch Then
                    btnSearch_Click(sender, Nothing)
                End If
        End Select
        txtBox = Nothing
    End Sub

    Private Sub txtText_TextChanged(sender As Object, e As EventArgs) Handles txtText.TextChanged
        ' Any edit drops the previous description and clears the linked label; the lookup is
        ' redone on validation.
        FMADescription = ""
        RaiseEvent TextChanged(Me, Nothing)
    End Sub

    Private Sub txtText_Validated(sender As Object, e As EventArgs) Handles txtText.Validated
        ' Works on the sender, which every caller passes as txtText.
        With sender
            Dim strText As String = .Text
            ' Spaces are trimmed for the checks unless AllowSpaces is set, but only the
            ' reformatting branches write the trimmed value back.
            If Not AllowSpaces Then strText = strText.Trim
            If IsNumericTJ(strText) Then
                If IsAccount Then
                    ' Accounts lose their dots and are cut or zero-padded to seven characters
                    ' before decoding: "12345" becomes "0012345" and "123456789" becomes
                    ' "1234567".
                    strText = strText.Replace(".", "")
                    If Len(strText) > 7 Then strText = Strings.Left(strText, 7)
                    If Len(strText) < 7 Then strText = strText.PadLeft(7, "0"c)
                    .Text = DecodeAccountNumber(strText)
                ElseIf TextIsNumeric Then
                    ' Numeric values shorter than MaxLength are left-padded with zeros: with
                    ' MaxLength 6, "42" becomes "00000042" and then keeps its right six
                    ' characters, "000042".
                    If Len(strText) < MaxLength Then
                        .Text = Strings.Right(StrDup(.MaxLength, "0") + strText, MaxLength)
                    End If
                ElseIf TextBoxType = TextBoxTypes.SEARCH_FIXED_ASSET_CODE12 Then
                    ' The 12-character asset type only drops dots; other numeric search text is
                    ' left as typed.
                    .Text = strText.Replace(".", "")
                End If
            ElseIf IsPhoneNo Then
                ' When the text is not numeric, phone numbers are rebuilt through
                ' PhoneNo_Validated.
                .Text = PhoneNo_Validated(.Text)
            End If
            'only 'RaiseEvent' if changed and CalledFromDesigner then Text being set once only, avoid first event being raised due to Designer set Text
            If mOldText Is Nothing Or Not (mOldText = .Text) Then
                mOldText = .Text
                ' A lookup runs only when e is not Nothing; the search-result and recent-list
                ' paths pass Nothing and skip it. Refresh repaints the border for the new
                ' validation state.
                If e IsNot Nothing Then mChildClass.GetFMADescription()
                Me.Refresh()
                RaiseEvent Validated(Me, Nothing)
            End If
        End With
    End Sub

    Private Sub OpenSearch(TextSearch As String)
        Try
            ' Nothing opens without a company.
            If FMACompany.Length = 0 Then Exit Sub
            ' The parent is disabled before the dialog is created; if anything below throws, the
            ' Catch enables it again and shows the error.
            EnableParentFrom(False)
            SetupSearch()
            ' A leading backslash marks free text: "\smith" seeds the search with "smith", which
            ' runs at once unless a ledger filter below will start it.
            If TextSearch.Length > 0 AndAlso Not IsNumericTJ(TextSearch) AndAlso TextSearch.Substring(0, 1).Equals("\") Then
                TextSearch = TextSearch.Substring(1)
                fFMASearch.ucFMASearch.SearchString = TextSearch
                If AccountLedgers.Length = 0 Then fFMASearch.ucFMASearch.AutoSearchNow = True
            End If
            ' Ledger digits 1 to 9 tick the matching checkboxes and always start the search
            ' immediately.
            If AccountLedgers.Length > 0 Then
                fFMASearch.ucFMASearch.chkAccountLedger_1.Checked = AccountLedgers.Contains("1")
                fFMASearch.ucFMASearch.chkAccountLedger_2.Checked = AccountLedgers.Contains("2")
                fFMASearch.ucFMASearch.chkAccountLedger_3.Checked = AccountLedgers.Contains("3")
                fFMASearch.ucFMASearch.chkAccountLedger_4.Checked = AccountLedgers.Contains("4")
                fFMASearch.ucFMASearch.chkAccountLedger_5.Checked = AccountLedgers.Contains("5")
                fFMASearch.ucFMASearch.chkAccountLedger_6.Checked = AccountLedgers.Contains("6")
                fFMASearch.ucFMASearch.chkAccountLedger_7.Checked = AccountLedgers.Contains("7")
                fFMASearch.ucFMASearch.chkAccountLedger_8.Checked = AccountLedgers.Contains("8")
                fFMASearch.ucFMASearch.chkAccountLedger_9.Checked = AccountLedgers.Contains("9")
                fFMASearch.ucFMASearch.AutoSearchNow = True
            End If

            ' An open dialog is only focused; otherwise it is shown modeless with this control as
            ' owner, and the disabled parent stands in for modality.
            If fFMASearch.IsHandleCreated And fFMASearch.Visible Then
                fFMASearch.Focus()
            Else
                fFMASearch.Show(Me)
            End If


        Catch ex As Exception
            EnableParentFrom(True)
            MsgBoxTJ("An error occurred during Search", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, , , , ex)
        End Try
    End Sub

    Private Sub SetupSearch()
        ' Settings are applied only when a dialog is created; later changes to company, ledger or
        ' type reach it only after Reset, or once it has been disposed.
        If fFMASearch Is Nothing OrElse fFMASearch.IsDisposed Then
            'Added 09/04/2020 in case 'invalid parameter name' occured in 'frmFMASearch - ParentForm.Name'
            fFMASearch = New frmFMASearch
            ' CalledFrom joins the form and control names, so ParentForm must be set by the time
            ' the search opens.
            fFMASearch.ucFMASearch.CalledFrom = Me.ParentForm.Name & Me.Name
            fFMASearch.Company = FMACompany
            fFMASearch.AssetLedger = AssetLedger
            fFMASearch.SearchMode = SearchModes.SEARCH_MODE_SIMPLE
            fFMASearch.SearchType = TextBoxType
            If IsOnContainer Then fFMASearch.SetFMAColour()
        End If
    End Sub

    Private Sub fFMASearch_FormClosed(sender As Object, e As Windows.Forms.FormClosedEventArgs) Handles fFMASearch.FormClosed
        ' Closing the dialog by any means enables the parent again, including a close that returns
        ' no value.
        EnableParentFrom(True)
    End Sub


    Private Sub FMASearch_ReturnField(value As String) Handles fFMASearch.ReturnField
        ' An empty result changes nothing but still enables the parent again.
        If value.Length > 0 Then
            If IsAccount Then value = DecodeAccountNumber(value)
            ' Text must be set before FMADescription, because TextChanged blanks the description.
            txtText.Text = value
            FMADescription = fFMASearch.Description
            ' The description comes from the dialog and the helper is marked valid, so validation
            ' is called with Nothing to skip a second lookup.
            mChildClass.FMAValidated = True
            txtText_Validated(txtText, Nothing)
        End If
        Application.DoEvents()
        EnableParentFrom(True)
    End Sub

    ''' <summary>
    ''' Tab index captured when the parent is disabled, so enabling it again targets that same tab
    ''' even if the selection has moved.
    ''' </summary>
    Private mintDisabledTabIndex As Integer
    Private Sub EnableParentFrom(value As Boolean)
        ' Inside the container only the current tab is disabled; anywhere else the whole parent
        ' form is, and it is brought to the front.
        If IsOnContainer Then
            With CType(Me.ParentForm, frmContainer)
                If Not value Then mintDisabledTabIndex = .c1Tab.SelectedIndex
                .TabEnabled(mintDisabledTabIndex, value)
            End With
            Exit Sub
        End If
        Me.ParentForm.Enabled = value
        Me.ParentForm.BringToFront()
    End Sub

    Private ReadOnly Property IsOnContainer As Boolean
        Get
            ' Detection goes by form name; the cast in EnableParentFrom relies on the form with
            ' that name being the container type.
            If Me.ParentForm.Name = "frmContainer" Then Return True
            Return False
        End Get
    End Property

    Private Sub mnuMRU_Clicked(sender As Object, e As EventArgs) Handles mnuMRU_0.Click, mnuMRU_1.Click, mnuMRU_2.Click, mnuMRU_3.Click, mnuMRU_4.Click, mnuMRU_5.Click
        PopupMenu.Hide()
        If sender.Text IsNot Nothing Then
            ' The item's Tag holds the stored value. Accounts have their dots removed so
            ' validation pads and decodes the value again, and mOldText is cleared so Validated is
            ' raised even for the current value.
            Dim Value As String = sender.tag
            If IsAccount Then Value = Value.Replace(".", "")
            mOldText = Nothing
            txtText.Text = Value
            txtText_Validated(txtText, Nothing)
            txtText.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Fills the six MRU items from the host's most recently used entries of this box's kind
    ''' (mMRU): one value, or a list of values, newest first. Unused items stay hidden.
    ''' </summary>
    Private Sub ListRecentlyUsed()
        Dim oRecent As Object = gApp.MostRecentlyUsed(mMRU)
        Dim lstValues As New List(Of String)
        If TypeOf oRecent Is String Then
            lstValues.Add(oRecent)
        ElseIf TypeOf oRecent Is IEnumerable Then
            For Each oValue As Object In oRecent
                If oValue IsNot Nothing Then lstValues.Add(oValue.ToString)
            Next
        End If
        For i As Integer = 0 To 5
            mnuMRU(i).Visible = (i < lstValues.Count AndAlso lstValues(i).Length > 0)
            If mnuMRU(i).Visible Then
                mnuMRU(i).Text = lstValues(i)
                mnuMRU(i).Tag = lstValues(i)
            End If
        Next
    End Sub

    Friend Function mnuMRU(Index As Integer) As ToolStripMenuItem
        ' Maps indexes 0 to 5 to the six menu items; any other index returns Nothing.
        Select Case Index
            Case 0 : mnuMRU = mnuMRU_0
            Case 1 : mnuMRU = mnuMRU_1
            Case 2 : mnuMRU = mnuMRU_2
            Case 3 : mnuMRU = mnuMRU_3
            Case 4 : mnuMRU = mnuMRU_4
            Case 5 : mnuMRU = mnuMRU_5
            Case Else : Return Nothing
        End Select
    End Function

    Private Sub mnuSearch_Click(sender As Object, e As EventArgs) Handles mnuSearch.Click
        txtText.Focus()
        PopupMenu.Hide()
        ' The menu's search entry takes the same path as the magnifier button.
        btnSearch_Click(sender, Nothing)
    End Sub

    Private Sub ucTJTextBox_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        Dim pen As Pen
        ' Border colour: grey in the designer; for validating search boxes, red when the lookup
        ' fails; otherwise grey when editable, or ParentBackColor blended with black when
        ' read-only.
        If Me.DesignMode Then
            pen = New Pen(SystemColors.ControlDark)
        ElseIf IsSearch And TextBoxUsage = TextBoxUsages.TEXTBOX_VALIDATION Then
            ' FMAValidated reruns the lookup on each paint.
            If FMAValidated Then
                If Not mblnReadOnly Then
                    pen = New Pen(SystemColors.ControlDark)
                Else
                    pen = New Pen(BlendColours(ParentBackColor, 90, Color.Black))
                End If
            Else
                pen = New Pen(Color.Red)
            End If
        Else
            If Not mblnReadOnly Then
                pen = New Pen(SystemColors.ControlDark)
            Else
                pen = New Pen(BlendColours(ParentBackColor, 90, Color.Black))
            End If
        End If

        ' Width and height minus 1 keep the one-pixel rectangle inside the client area.
        e.Graphics.DrawRectangle(pen, 0, 0, Me.Width - 1, Me.Height - 1)
        pen.Dispose()
    End Sub

    ''' <summary>
    ''' Walks the text one character at a time (Mid is 1-based) and appends the character code
    ''' ValidChar2 returns for each one; a return of 0 drops that character.
    ''' </summary>
    Private Function PhoneNo_Validated(ByVal Text As String) As String
        Dim intReturnCode As Integer = 0
        PhoneNo_Validated = ""
        For intIndex As Integer = 1 To Len(Text)
            intReturnCode = ValidChar2(Asc(Mid(Text, intIndex, 1)), False, False, True, True, False, False, True, False)
            If intReturnCode <> 0 Then PhoneNo_Validated &= Chr(intReturnCode)
        Next intIndex
    End Function

#End Region
End Class
