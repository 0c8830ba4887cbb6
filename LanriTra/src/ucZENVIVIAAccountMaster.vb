Partial Public Class ucFMAAccountMaster
    Inherits System.Windows.Forms.UserControl

    Public Delegate Sub AcceptButtonEventHandler(btn As Button)
    Public Delegate Sub CancelButtonEventHandler(btn As Button)
    Public Delegate Sub HeaderChangeEventHandler(Text As String)
    Public Delegate Sub StatusChangeEventHandler(Text As String)

    Public Enum mProcesses As Integer
        Enquiry = 0
        Ledger = 1
        AddNew = 2
        Amend = 3
        Delete = 4
    End Enum

    Public Enum mStatus As Integer
        Normal = 1
        Closed = 2
        Inactive = 3
    End Enum

    ''' <summary>
    ''' Checks the company fields in a fixed order and stops at the first failure, which gets the
    ''' focus and whose label text goes into Msg; it returns True only when every check passes.
    ''' Field labels are reused as message text with their trailing colon removed, so "Country:"
    ''' yields "Country is required."
    ''' </summary>
    Private Function ValidCompany(ByRef Msg As String) As Boolean

        Dim sLbl As String = ""
        Dim vWarning(1) As String

        ' Check mandatory fields on Company tab
        ' Country, Name and Line 1 

        sLbl = lblAccountName_0.Text.Replace(":", "")
        ' The account name is required; text made only of spaces counts as empty because it is
        ' trimmed before the length test.
        With tjtxtAccountName_0
            If .Text.Trim.Length = 0 Then
                .SetFocus()
                Msg = LGS("msgFieldReqd", "%1 is required.", TextSuffixes.tsNone, sLbl, "", False, False, Nothing)
                Return False
            End If
        End With


        sLbl = lblCountry_0.Text.Replace(":", "")

        With tjcboCountry_0
            ' A country must be selected, and the selection must also pass the combo's own
            ' validation, so a typed value that matches no list entry fails as invalid rather than
            ' as missing.
            If .SelectedValue Is Nothing Then
                .Focus()
                Msg = LGS("msgFieldReqd", "%1 is required.", TextSuffixes.tsNone, sLbl, "", False, False, Nothing)
                Return False
            ElseIf Not .FMAValidated Then
                .SetFocus()
                Msg = LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsNone, sLbl, "", False, False, Nothing)
                Return False
            End If

        End With

        ' A doubled ampersand is how a label shows a literal "&", so it is collapsed back to one
        ' before the text is used in a message; for example "Name && Title:" becomes "Name &
        ' Title".
        sLbl = lblName_0.Text.Replace(":", "").Replace("&&", "&")

        ' The first address line is required and, like the other lines, may not contain a colon.
        With tjtxtAddressLine_10
            If .Text.Trim.Length = 0 Then
                .Focus()
                Msg = LGS("msgFieldReqd", "%1 is required.", TextSuffixes.tsNone, sLbl, "", False, False, Nothing)
                Return False
            ElseIf .Text.Contains(":") Then
                .SetFocus()
                Msg = LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsNone, sLbl, "", False, False, Nothing)
                Return False
            End If
        End With

        sLbl = lblAddress_0.Text.Replace(":", "")

        ' With a non-zero second argument the accessor returns the company-tab address boxes, so
        ' indexes 2 to 5 give lines _20 to _50; these lines are optional and are only checked for
        ' a colon when they hold text.
        For i As Integer = 2 To 5
            With tjtxtAddressLine(i, 10)
                If .Text.Trim.Length <> 0 AndAlso .Text.Contains(":") Then
                    .SetFocus()
                    Msg = LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsNone, sLbl, "", False, False, Nothing)
                    Return False
                End If
            End With
        Next

        sLbl = lblCurrency_0.Text.Replace(":", "")

        With tjcboCurrency_0
            ' Currency, tax country and bank country are optional: each is validated only when
            ' something is selected.
            If .SelectedValue IsNot Nothing Then
                If Not .FMAValidated Then
                    .SetFocus()
                    Msg = LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsNone, sLbl, "", False, False, Nothing)
                    Return False
                End If
            End If
        End With

        sLbl = lblVatCountry_0.Text.Replace(":", "")

        With tjcboTaxCountry_0
            If .SelectedValue IsNot Nothing Then
                If Not .FMAValidated Then
                    .SetFocus()
                    Msg = LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsNone, sLbl, "", False, False, Nothing)
                    Return False
                End If

                ' A tax country without a tax number only stores a warning text; it does not make
                ' the check fail.
                If tjtxtTaxNumber_0.Text.Trim.Length = 0 Then
                    ' v.a.t. number not entered
                    vWarning(1) = LGS("W53-WARN-NO-VAT", "WARNING: v.a.t. registration number required", TextSuffixes.tsNone, "", "", False, False, Nothing)
                End If
            End If
        End With

        sLbl = lblBankCountry.Text.Replace(":", "")

        With tjcboBankCountry_0
            If .SelectedValue IsNot Nothing Then
                If Not .FMAValidated Then
                    .SetFocus()
                    Msg = LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsNone, sLbl, "", False, False, Nothing)
                    Return False
                End If
            End If
        End With


        Return True


    End Function

    ''' <summary>
    ''' Loads stored values into every panel that applies to the account type, then sets the
    ''' defaults for a new account, shows the right data panel and enables the Edit and Delete
    ''' buttons. Any exception is caught and reported in a message box, so the panel may be left
    ''' only partly filled.
    ''' </summary>
    Private Sub RefreshData(Optional HeaderText As String = "")

        Dim blnAddress As Boolean = False
        Dim blnWarning As Boolean = False

        Try

            If Not mClass.NewAccount Then
                tjtxtAccount.Refresh()
            End If

            ' Panel 0 is used only for company accounts and panel 1 only for nominal accounts,
            ' while panels 2 to 4 are loaded for every type; GetValue and DataChanged use the same
            ' rule, so a panel that is not loaded here is also never searched there.
            For lngIndex = 0 To 4
                If (IsCompany And lngIndex = 0) Or (IsNominal And lngIndex = 1) Or (lngIndex > 1) Then
                    RefreshPanel(mpnlData(lngIndex), blnAddress, blnWarning)
                End If


            Next
            ' Defaults are written after the stored values, and each control's Tag is set to its
            ' default, so a new account with untouched defaults does not show up as changed.
            If mClass.NewAccount Then
                If IsCompany = False Then
                    If IsNominal Then
                        Me.tjcboStatus_1.SelectedValue = 1
                        Me.tjcboStatus_1.Tag = Me.tjcboStatus_1.SelectedValue
                        Me.tjcboCurrency_1.SelectedValue = mClass.GetCurrencyCode(mClass.DefaultCurrency, "SHORT_CODE")
                        Me.tjcboCurrency_1.Tag = Me.tjcboCurrency_1.SelectedValue


                    Else
                        tjcboStatus_2.SelectedValue = 1
                        tjcboStatus_2.Tag = Me.tjcboStatus_2.SelectedValue
                        tjcboCountry_2.SelectedValue = mClass.DefaultCountry
                        tjcboCountry_2.Tag = Me.tjcboCountry_2.SelectedValue
                        tjtxtAddressLine_6.Text = ""

                        tjcboCurrency_2.SelectedValue = mClass.GetCurrencyCode(mClass.DefaultCurrency, "SHORT_CODE")
                        tjcboCurrency_2.Tag = Me.tjcboCurrency_2.SelectedValue

                        ' Payment terms are preset only when a non-empty default exists; otherwise
                        ' the combo keeps whatever the load left there.
                        If mClass.PaymentTerms.Length > 0 Then
                            tjcboPayTerms.SelectedValue = mClass.PaymentTerms
                            tjcboPayTerms.Tag = Me.tjcboPayTerms.SelectedValue
                        End If


                    End If
                End If

                ' A new account has nothing stored yet to edit or delete, so both buttons are off.
                btnEdit.Enabled = False
                btnDelete.Enabled = False

                If IsCompany Then
                    mpnlData(0).Visible = True
                    mpnlData(1).Visible = False
                    mpnlData(2).Visible = False
                ElseIf IsNominal Then
                    mpnlData(0).Visible = False
                    mpnlData(1).Visible = True
                    mpnlData(2).Visible = False

                Else
                    mpnlData(0).Visible = False
                    mpnlData(1).Visible = False
                    mpnlData(2).Visible = True

                End If

            Else

                ' An account shown with notes shows its latest note and the link to them; any other
                ' hides the notes panel.
                Dim NoteDate As Date, NoteAuthor As String = "", NoteText As String = ""
                DoesAccountHaveNotes(FMACompany, mClass.AccountNo, NoteDate, NoteAuthor, NoteText)
                CheckForAccountNotes(FMACompany, mClass.AccountNo, NoteDate, NoteAuthor, NoteText)

                ' An empty account number means no account is loaded: the class labels are
                ' cleared, both buttons are off and all three main data panels are hidden.
                If mClass.AccountNo.Length > 0 Then

                    tjlblClassName.Text = mClass.ClassName
                    tjlblGroupName.Text = mClass.GroupName
                    tjlblAnalysisRuleForClass.Text = mClass.ClassRule

                    btnEdit.Enabled = True

                    If IsCompany Then

                        btnDelete.Enabled = False
                        mpnlData(0).Visible = True
                        mpnlData(1).Visible = False
                        mpnlData(2).Visible = False

                    ElseIf IsNominal Then
                        ' For nominal accounts deletion depends on the DeleteNominal flag, while
                        ' company accounts can never be deleted from here and other accounts
                        ' always can.
                        btnDelete.Enabled = mClass.DeleteNominal

                        mpnlData(0).Visible = False
                        mpnlData(1).Visible = True
                        mpnlData(2).Visible = False

                    Else
                        btnDelete.Enabled = True
                        mpnlData(0).Visible = False
                        mpnlData(1).Visible = False
                        mpnlData(2).Visible = True

                    End If
                Else
                    tjlblClassName.Text = ""
                    tjlblGroupName.Text = ""
                    tjlblAnalysisRuleForClass.Text = ""

                    btnEdit.Enabled = False
                    btnDelete.Enabled = False


                    mpnlData(0).Visible = False
                    mpnlData(1).Visible = False
                    mpnlData(2).Visible = False
                End If
            End If

        Catch ex As Exception
            MsgBoxTJ("An error occurred while loading data.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me.Title, 0, "", ex, CType(-1, MessageBoxDefaultButton))
        End Try

    End Sub

    ''' <summary>
    ''' Walks a panel's controls and fills each one whose AccessibleName is longer than one
    ''' character with the stored value for that column, then copies the shown value into Tag. Tag
    ''' therefore holds the original value that GetValue2 reports as ValueFrom and that DataChanged2
    ''' compares against.
    ''' </summary>
    Private Sub RefreshPanel(pnl As Panel, blnAddress As Boolean, blnWarning As Boolean)

        Dim strVal As String = ""

        With pnl
            ' The loop variable is Object, so members such as AccessibleName are resolved at run
            ' time.
            For Each cntrl As Object In .Controls


                ' A control whose AccessibleName is Nothing is only searched further if it is a
                ' Panel; a name of zero or one character is skipped completely and is not searched
                ' into.
                If cntrl.AccessibleName IsNot Nothing Then
                    If cntrl.AccessibleName.length > 1 Then


                        strVal = mClass.GetOrigValue(cntrl.AccessibleName)
                        If TypeOf cntrl Is ucTJTextBox Then

                            With CType(cntrl, ucTJTextBox)
                                If .IsTextBox Then
                                    .Text = strVal
                                Else

                                    ' A text box that is not a plain text box is filled only when
                                    ' a value exists, and a value that fails its own validation
                                    ' sets the warning flag.
                                    If Len(strVal) > 0 Then
                                        .Text = strVal
                                        If Not .FMAValidated Then
                                            blnWarning = True
                                        End If
                                    Else
                                        .Text = ""
                                    End If
                                End If

                                .Tag = .Text
                            End With

                        ElseIf TypeOf cntrl Is ucTJCombo Then
                            With CType(cntrl, ucTJCombo)

                                ' An empty stored value clears the combo's selection instead of
                                ' setting an empty string as SelectedValue.
                                If Len(strVal) > 0 Then
                                    .SelectedValue = strVal

                                    If Not .FMAValidated Then
                                        blnWarning = True
                                    End If
                                Else
                                    .SelectedValue = Nothing
                                End If


                                .Tag = .SelectedValue

                            End With
                        ElseIf TypeOf cntrl Is ucTJDate Then

                            With CType(cntrl, ucTJDate)


                                If Len(strVal) > 0 Then

                                    ' A stored string that is not a date is shown as empty
                                    ' (DBNull) instead of raising an error; an empty string is
                                    ' treated the same way.
                                    If IsDate(strVal) Then
                                        .Value = CDate(strVal)
                                    Else
                                        .Value = System.DBNull.Value
                                    End If

                                Else
                                    .Value = System.DBNull.Value
                                End If

                                .Tag = .Value
                            End With
                        ElseIf TypeOf cntrl Is ucTJNumeric Then

                            With CType(cntrl, ucTJNumeric)
                                If Len(strVal) > 0 Then

                                    ' The same rule applies to numbers: only text accepted by
                                    ' IsNumericTJ is converted with CDec, so "12.50" becomes 12.5
                                    ' and "abc" becomes DBNull.
                                    If IsNumericTJ(strVal) Then
                                        .Value = CDec(strVal)
                                    Else
                                        .Value = System.DBNull.Value
                                    End If

                                Else
                                    .Value = System.DBNull.Value
                                End If

                                .Tag = .Value
                            End With

                        End If
                    End If
                Else
                    If TypeOf cntrl Is Panel Then

                        RefreshPanel(cntrl, blnAddress, blnWarning)

                    End If
                End If
            Next
        End With

    End Sub

    ''' <summary>
    ''' Returns True with the original value (from Tag) in ValueFrom and the current value in
    ''' ValueTo for the control bound to ColName, searching panels in the same order and with the
    ''' same account-type rule as RefreshData. Both outputs are cleared first, and if no panel holds
    ''' the column the function falls through and returns False.
    ''' </summary>
    Friend Function GetValue(ColName As String, ByRef ValueFrom As String, ByRef ValueTo As String) As Boolean
        Dim Value As String = ""

        ValueFrom = ""
        ValueTo = ""

        For lngIndex = 0 To 4

            If (IsCompany And lngIndex = 0) Or (IsNominal And lngIndex = 1) Or (lngIndex > 1) Then
                If GetValue2(mpnlData(lngIndex), ColName, ValueFrom, ValueTo) Then
                    Return True
                End If
            End If

        Next

    End Function


    ''' <summary>
    ''' Searches one panel and its nested panels for the control whose AccessibleName equals
    ''' ColName. A match counts as found even if the control is none of the four handled types, in
    ''' which case the outputs keep their earlier values.
    ''' </summary>
    Private Function GetValue2(pnl As Panel, ColName As String, ByRef ValueFrom As String, ByRef ValueTo As String) As Boolean
        Dim Value As String = ""

        Dim Found As Boolean = False

        With pnl

            For Each cntrl As Object In .Controls

                If cntrl.AccessibleName IsNot Nothing Then

                    If cntrl.AccessibleName = ColName Then

                        If TypeOf cntrl Is ucTJTextBox Then

                            With CType(cntrl, ucTJTextBox)

                                If .IsTextBox Then
                                    ValueTo = .Text.Trim
                                Else
                                    ' For a text box that is not a plain text box, empty text
                                    ' leaves ValueTo as the empty string set by GetValue.
                                    If .Text.Length > 0 Then
                                        ValueTo = .Text
                                    End If
                                End If

                                If .Tag IsNot Nothing Then ValueFrom = .Tag.ToString
                            End With
                        ElseIf TypeOf cntrl Is ucTJCombo Then
                            With CType(cntrl, ucTJCombo)
                                If .SelectedValue IsNot Nothing Then ValueTo = .SelectedValue.ToString
                                If .Tag IsNot Nothing Then ValueFrom = .Tag.ToString
                            End With

                        ElseIf TypeOf cntrl Is ucTJDate Then
                            With CType(cntrl, ucTJDate)
                                ' Dates are formatted with the UI date format on both sides, so
                                ' the original and the current date can be compared as strings.
                                If .Value IsNot DBNull.Value Then ValueTo = CDate(.Value).ToString(GetUIDateFormatstr(True))
                                If .Tag IsNot DBNull.Value Then ValueFrom = CDate(.Tag).ToString(GetUIDateFormatstr(True))
                            End With
                        ElseIf TypeOf cntrl Is ucTJNumeric Then
                            With CType(cntrl, ucTJNumeric)
                                If .Value IsNot DBNull.Value Then ValueTo = .Value.ToString
                                If .Tag IsNot DBNull.Value Then ValueFrom = .Tag.ToString
                            End With
                        End If
                        Found = True
                    End If
                Else
                    If TypeOf cntrl Is Panel Then
                        ' The result of a nested search replaces Found, so the loop stops as soon
                        ' as the column turns up inside a child panel.
                        Found = GetValue2(cntrl, ColName, ValueFrom, ValueTo)
                    End If

                End If

                If Found Then Exit For
            Next
        End With

        Return Found

    End Function

    ''' <summary>
    ''' With a column name, reports whether that one control differs from its Tag; with no name,
    ''' reports whether any bound control in the searched panels differs. The function's own return
    ''' value is passed down as the flag, so a single changed control in any panel makes the result
    ''' True.
    ''' </summary>
    Friend Function DataChanged(Optional ColName As String = "") As Boolean
        For lngIndex = 0 To 4

            If (IsCompany And lngIndex = 0) Or (IsNominal And lngIndex = 1) Or (lngIndex > 1) Then
                DataChanged2(mpnlData(lngIndex), ColName, DataChanged)
            End If
        Next

    End Function

    Private Function DataChanged2(pnl As Panel, ColName As String, ByRef blnChanged As String) As Boolean
        Dim Value As String = ""

        Dim Found As Boolean = False

        With pnl
            For Each cntrl As Object In .Controls


                If cntrl.AccessibleName IsNot Nothing Then
                    ' An empty ColName matches every named control, so the whole panel is
                    ' compared.
                    If cntrl.AccessibleName = ColName Or ColName.Length = 0 Then
                        If TypeOf cntrl Is ucTJTextBox Then
                            With CType(cntrl, ucTJTextBox)
                                If Not ValuesAreIdentical(.Tag, .Text) Then
                                    blnChanged = True
                                End If
                            End With
                        ElseIf TypeOf cntrl Is ucTJCombo Then
                            With CType(cntrl, ucTJCombo)
                                If Not ValuesAreIdentical(.Tag, .SelectedValue) Then
                                    blnChanged = True
                                End If
                            End With
                        ElseIf TypeOf cntrl Is ucTJDate Then
                            With CType(cntrl, ucTJDate)
                                If Not ValuesAreIdentical(.Tag, .Value) Then

                                    blnChanged = True
                                End If
                            End With

                        ElseIf TypeOf cntrl Is ucTJNumeric Then
                            With CType(cntrl, ucTJNumeric)
                                If Not ValuesAreIdentical(.Tag, .Value) Then
                                    blnChanged = True
                                End If
                            End With
                        End If

                        ' When one column is named, the search stops at that control whether or
                        ' not it changed; when all columns are compared, it stops at the first
                        ' change.
                        If ColName.Length > 0 Then
                            Found = True
                        Else
                            Found = blnChanged
                        End If

                    End If
                Else
                    If TypeOf cntrl Is Panel Then
                        Found = DataChanged2(cntrl, ColName, blnChanged)
                    End If

                End If

                If Found Then Exit For
            Next
        End With

        Return Found


    End Function

    ''' <summary>
    ''' Locks or unlocks the notes panel, the account panel and all five data panels together,
    ''' including panels hidden for the current account type.
    ''' </summary>
    Private Sub EnableControls(Enabled As Boolean)

        DisablePanel(pnlAccNotes, Enabled)
        DisablePanel(pnlAccount, Enabled)

        For lngIndex = 0 To 4
            DisablePanel(mpnlData(lngIndex), Enabled)
        Next


    End Sub

    ''' <summary>
    ''' Sets the enabled state of each input control in a panel and its nested panels, with
    ''' exceptions for particular fields.
    ''' </summary>
    Public Sub DisablePanel(ByRef pnl As Panel, Enabled As Boolean)

        Dim blnEnabled As Boolean
        With pnl

            For Each cntrl As Object In .Controls
                If TypeOf cntrl Is ucTJTextBox Or TypeOf cntrl Is ucTJCombo Or TypeOf cntrl Is ucTJDate Or TypeOf cntrl Is ucTJNumeric Then


                    blnEnabled = Enabled


                    'dont enable edit boxes that have changed class
                    If Enabled And cntrl.AccessibleName IsNot Nothing Then

                        If cntrl.AccessibleName = "CURRENCY_CODE" Then
                            blnEnabled = mClass.ChangeCurrency

                        ElseIf cntrl.AccessibleName = "REVAL_KEY" Then
                            blnEnabled = mClass.ChangeRevaluation


                        End If
                    ElseIf cntrl.Equals(tjtxtAccount) Then
                        blnEnabled = Not mClass.NewAccount

                    ElseIf cntrl.Equals(tjtxtAccountNo) Then
                        blnEnabled = Not mClass.AutoNumbering

                    End If

                    ' This address line is shown only while editing and is never enabled for
                    ' input.
                    If cntrl.Equals(tjtxtAddressLine_6) Then
                        cntrl.visible = Enabled
                        blnEnabled = False
                    End If

                    EnableControl(cntrl, blnEnabled)

                ElseIf TypeOf cntrl Is LinkLabel Then
                    ' Links are visible only while the controls are locked, so the notes link
                    ' disappears during editing.
                    cntrl.Visible = Enabled = False
                Else
                    If TypeOf cntrl Is Panel Then
                        DisablePanel(cntrl, Enabled)

                    End If

                End If
            Next
        End With

    End Sub

    ''' <summary>
    ''' Maps index 0 to 4 to the five data panels; any other index returns Nothing, so loops over
    ''' this accessor must stay in that range.
    ''' </summary>
    Friend Function mpnlData(Index As Integer) As Panel

        Select Case Index
            Case 0 : Return pnlData_0
            Case 1 : Return pnlData_1
            Case 2 : Return pnlData_2
            Case 3 : Return pnlData_3
            Case 4 : Return pnlData_4
            Case Else : Return Nothing
        End Select

    End Function

    ''' <summary>
    ''' gets P/L for bank code on entity tab
    ''' </summary>
    ''' <param name="Index">bank code index</param>
    ''' <returns>panel that bank code is on</returns>
    ''' <remarks></remarks>
    Friend Function pnlBankCode(Index As Integer) As Panel
        Select Case Index
            Case 1 : Return pnlBankCode_1
            Case 2 : Return pnlBankCode_2
            Case 3 : Return pnlBankCode_3
            Case 4 : Return pnlBankCode_4

            Case Else : Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' Indexes 1 to 4 map to the four bank code boxes; 0 and any other index return Nothing.
    ''' </summary>
    Friend Function tjtxtBankCode(Index As Integer) As ucTJTextBox
        Select Case Index

            Case 1 : Return tjtxtBankCode_1
            Case 2 : Return tjtxtBankCode_2
            Case 3 : Return tjtxtBankCode_3
            Case 4 : Return tjtxtBankCode_4

            Case Else : Return Nothing
        End Select
    End Function

    Friend Function lblBankCode(Index As Integer) As Label
        Select Case Index

            Case 1 : Return lblBankCode_1
            Case 2 : Return lblBankCode_2
            Case 3 : Return lblBankCode_3
            Case 4 : Return lblBankCode_4

            Case Else : Return Nothing
        End Select
    End Function

    Friend Function lblBankFormat(Index As Integer) As Label
        Select Case Index

            Case 1 : Return lblBankFormat_1
            Case 2 : Return lblBankFormat_2
            Case 3 : Return lblBankFormat_3
            Case 4 : Return lblBankFormat_4

            Case Else : Return Nothing
        End Select
    End Function
    Friend Function tjtxtInvoiceContra(Index As Integer) As ucTJTextBox
        Select Case Index
            Case 1 : Return tjtxtInvoiceContra_1
            Case 2 : Return tjtxtInvoiceContra_2
            Case 3 : Return tjtxtInvoiceContra_3
            Case 4 : Return tjtxtInvoiceContra_4


            Case Else : Return Nothing
        End Select
    End Function


    ''' <summary>
    ''' With Index2 at 0 the first set of address boxes (_1 to _5) is returned; any non-zero Index2
    ''' selects the company-tab set, so Index 3 with Index2 10 gives tjtxtAddressLine_30.
    ''' </summary>
    Friend Function tjtxtAddressLine(Index As Integer, Optional Index2 As Integer = 0) As ucTJTextBox

        If Index2 = 0 Then
            Select Case Index
                Case 1 : Return tjtxtAddressLine_1
                Case 2 : Return tjtxtAddressLine_2
                Case 3 : Return tjtxtAddressLine_3
                Case 4 : Return tjtxtAddressLine_4
                Case 5 : Return tjtxtAddressLine_5
                Case Else : Return Nothing
            End Select
        Else
            Select Case Index
                Case 1 : Return tjtxtAddressLine_10
                Case 2 : Return tjtxtAddressLine_20
                Case 3 : Return tjtxtAddressLine_30
                Case 4 : Return tjtxtAddressLine_40
                Case 5 : Return tjtxtAddressLine_50
                Case Else : Return Nothing
            End Select
        End If

    End Function

    ''' <summary>
    ''' Opens the account notes program for this account through the host form, keyed by the company
    ''' code followed by the account number. The parent form must be a frmContainer, or the CType
    ''' cast throws.
    ''' </summary>
    Private Sub lblVewAccountNotes_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblVewAccountNotes.LinkClicked
        Dim ProgCode = "ACCNOTES"
        Dim strKey As String = FMACompany & AccountNo

        Dim hlpACCNOTES1 As clsHelp = Nothing
        If hlpACCNOTES IsNot Nothing Then hlpACCNOTES1 = hlpACCNOTES

        CType(Me.ParentForm, frmContainer).OpenProgram(ProgCode, strKey, "", "000", "", Me.Tag, hlpACCNOTES1)


    End Sub

End Class
