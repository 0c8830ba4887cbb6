Partial Public Class ucFMAAccountMaster
    Inherits System.Windows.Forms.UserControl

#Region " Custom Methods "

    ''' <summary>
    ''' Runs the checks in a fixed order: mandatory fields first, then optional ones, tax, payment,
    ''' bank, admin and email. It stops at the first failure, focusing the offending control,
    ''' setting Msg and returning False. Warnings that do not block are only gathered in strNotes
    ''' along the way. They are shown at the end, and the user can still cancel there. Msg is only
    ''' written on a failing path, so a True result leaves it as the caller passed it.
    ''' </summary>
    Private Function ValidSubledger(ByRef Msg As String) As Boolean
        Dim strEmailValid As String = ""
        Dim strLabel As String = ""
        ' Three slots, 0 to 2, shown in index order at the end. Slot 1 holds the
        ' missing-tax-number warning and slot 2 the missing-tax-country note. Slot 0 is never
        ' filled here, so it is always skipped.
        Dim strNotes(2) As String
        ' Filled by mClass.ValidTaxType. The values "E" and "F" later require the tax country to
        ' carry POSTCODE_EU = "Y".
        Dim strNoteTaxType As String = ""
        '
        '   MANDATORY TESTS
        '
        strLabel = lblAccountName_2.Text.Replace(":", "")
        ' Trim makes a name of only spaces count as empty.
        If tjtxtAccountName_2.Text.Trim.Length = 0 Then
            tjtxtAccountName_2.SetFocus()
            ' The label text, with its colon removed, is passed to fill the %1 in the message, so
            ' the user sees the caption of the field that failed.
            Msg = LGS("msgFieldReqd", "%1 is required.", TextSuffixes.tsColon, strLabel)
            Return False
        End If

        strLabel = lblCountry_2.Text.Replace(":", "")
        ' Nothing selected gives the "required" message. A selection that the combo has not marked
        ' as FMAValidated gives "invalid" instead.
        If tjcboCountry_2.SelectedValue Is Nothing Then
            tjcboCountry_2.Focus()
            Msg = LGS("msgFieldReqd", "%1 is required.", TextSuffixes.tsColon, strLabel)
            Return False
        ElseIf tjcboCountry_2.FMAValidated = False Then
            tjcboCountry_2.SetFocus()
            Msg = LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsColon, strLabel)
            Return False
        End If

        strLabel = lblName_2.Text.Replace(":", "").Replace("&&", "&")
        If tjtxtAddressLine_1.Text.Trim.Length = 0 Then
            tjtxtAddressLine_1.Focus()
            Msg = LGS("msgFieldReqd", "%1 is required.", TextSuffixes.tsColon, strLabel)
            Return False
        ElseIf tjtxtAddressLine_1.Text.Contains(":") Then
            tjtxtAddressLine_1.SetFocus()
            Msg = LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsColon, strLabel)
            Return False
        End If

        strLabel = lblAddress_2.Text.Replace(":", "")
        For iRow As Integer = 2 To 5
            With tjtxtAddressLine(iRow, 0)
                If .Text.Trim.Length <> 0 Then
                    If .Text.Contains(":") Then
                        .SetFocus()
                        Msg = LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsColon, strLabel)
                        Return False
                    End If
                End If
            End With
        Next iRow

        strLabel = lblStatus_2.Text.Replace(":", "")
        ' Unlike country, a missing status reports "invalid" rather than "required". Both branches
        ' give the same message.
        If tjcboStatus_2.SelectedValue Is Nothing Then
            tjcboStatus_2.SetFocus()
            Msg = LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsColon, strLabel)
            Return False
        ElseIf tjcboStatus_2.FMAValidated = False Then
            tjcboStatus_2.SetFocus()
            Msg = LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsColon, strLabel)
            Return False
        End If
        '
        '   OPTIONAL TESTS
        '
        strLabel = lblCurrency_2.Text.Replace(":", "")
        ' Currency is optional: it is checked only when something is selected, and then it must
        ' have passed the combo's own validation.
        If tjcboCurrency_2.SelectedValue IsNot Nothing Then
            If tjcboCurrency_2.FMAValidated = False Then
                tjcboCurrency_2.SetFocus()
                Msg = LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsColon, strLabel)
                Return False
            End If
        End If

        strLabel = lblLanguage.Text.Replace(":", "")
        If tjcboLanguage.SelectedValue IsNot Nothing Then
            If tjcboLanguage.FMAValidated = False Then
                tjcboLanguage.SetFocus()
                Msg = LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsColon, strLabel)
                Return False
            End If
        End If

        strLabel = lblRelatedAccounts.Text.Replace(":", "")
        With tjtxtRelatedAccount
            ' Text.Length is used as a Boolean, so any non-zero length counts as filled. The text
            ' is not trimmed, so a lone space triggers the checks.
            If .Text.Length Then
                If .FMAValidated = False Then
                    .SetFocus()
                    Msg = LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsColon, strLabel)
                    Return False
                ' An account code whose first character is "0" is refused as nominal. For example,
                ' "01234" fails and "10234" passes.
                ElseIf .Text.Chars(0) = "0" Then
                    .SetFocus()
                    Msg = LGS("W51-NO-NOMINAL", "Cannot be a nominal account")
                    Return False
                End If
            End If
        End With

        ' The accrual account is checked only while its box is visible. A hidden box that still
        ' holds text is skipped entirely.
        If tjtxtAccrualAccount.Visible = True Then
            strLabel = lblAccrualAccount.Text.Replace(":", "")
            With tjtxtAccrualAccount
                If .Text.Length Then
                    If .FMAValidated = False Then
                        .SetFocus()
                        Msg = LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsColon, strLabel)
                        Return False
                    ElseIf .Text.Chars(0) = "0" Then
                        .SetFocus()
                        Msg = LGS("W51-NO-NOMINAL", "Cannot be a nominal account")
                        Return False
                    End If
                End If
            End With
        End If
        '
        '   VAT DETAILS
        '
        strLabel = lblVatType.Text.Replace(":", "")
        ' With no tax type, strNoteTaxType stays empty, so the EU country rule below never
        ' applies.
        With tjcboTaxType
            If .SelectedValue Is Nothing Then
                strNoteTaxType = ""
            ElseIf mClass.ValidTaxType(.SelectedValue.ToString, Msg, strNoteTaxType) = False Then
                ' The tab is changed only when a later page is showing, so page 0 ends up in
                ' front.
                If c1tabData.SelectedIndex > 0 Then
                    c1tabData.SelectedIndex = 0
                End If
                .SetFocus()
                Return False
            End If
        End With

        strLabel = lblVatCountry_2.Text.Replace(":", "")
        With tjcboTaxCountry_2
            If .SelectedValue Is Nothing Then
                ' No tax country, a tax number entered and a non-empty mstrSwitch queue note slot
                ' 2 rather than failing. "And" evaluates both sides.
                If tjtxtTaxNumber_2.Text.Trim.Length > 0 And mstrSwitch.Length > 0 Then
                    strNotes(2) = LGS("msgVATCountryMissing", "NOTE: VAT Country is missing")
                End If
            Else
                ' Tax types "E" and "F" need a country whose POSTCODE_EU value is "Y". For
                ' example, type "E" with a country whose POSTCODE_EU is "N" stops validation with
                ' "invalid" on the country.
                If (strNoteTaxType = "E" Or strNoteTaxType = "F") AndAlso .GetFMAValue("POSTCODE_EU") <> "Y" Then
                    .SetFocus()
                    Msg = LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsColon, strLabel)
                    Return False
                End If

                ' A country with a blank tax number only queues the warning in slot 1. The save
                ' can still go ahead if the user presses OK.
                If tjtxtTaxNumber_2.Text.Trim.Length = 0 Then
                    strNotes(1) = LGS("W53-WARN-NO-VAT", "WARNING: v.a.t. registration number required")
                End If
            End If
        End With
        '
        '   PAYMENT DETAILS
        '
        strLabel = lblPaymentTerms.Text.Replace(":", "")
        ' Payment terms are optional. A selection that fails validation brings page 0 forward
        ' before focusing.
        With tjcboPayTerms
            If .SelectedValue IsNot Nothing Then
                If .FMAValidated = False Then
                    If c1tabData.SelectedIndex > 0 Then
                        c1tabData.SelectedIndex = 0
                    End If
                    .SetFocus()
                    Msg = LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsColon, strLabel)
                    Return False
                End If
            End If
        End With

        ' The payment method is checked only while its combo is visible.
        If tjcboPayType.Visible Then
            strLabel = lblPaymentMethod.Text.Replace(":", "")
            With tjcboPayType
                If .SelectedValue IsNot Nothing Then
                    If .FMAValidated = False Then
                        If c1tabData.SelectedIndex > 0 Then
                            c1tabData.SelectedIndex = 0
                        End If
                        .SetFocus()
                        Msg = LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsColon, strLabel)
                        Return False
                    End If
                End If
            End With
        End If

        strLabel = lblPayAccount.Text.Replace(":", "")
        With tjtxtPayAccount
            ' The pay account follows the same rules as the related account: it must be validated
            ' and must not start with "0". Both failures show page 0.
            If .Text.Length Then
                If .FMAValidated = False Then
                    If c1tabData.SelectedIndex > 0 Then
                        c1tabData.SelectedIndex = 0
                    End If
                    .SetFocus()
                    Msg = LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsColon, strLabel)
                    Return False
                ElseIf .Text.Chars(0) = "0" Then
                    If c1tabData.SelectedIndex > 0 Then
                        c1tabData.SelectedIndex = 0
                    End If
                    .SetFocus()
                    Msg = LGS("W51-NO-NOMINAL", "Cannot be a nominal account")
                    Return False
                End If
            End If
        End With

        strLabel = lblBankCountry.Text.Replace(":", "")
        With tjcboBankCountry_2
            ' The bank country is optional and is rejected only when selected but not validated.
            If .SelectedValue IsNot Nothing Then
                If .FMAValidated = False Then
                    If c1tabData.SelectedIndex > 0 Then
                        c1tabData.SelectedIndex = 0
                    End If
                    .SetFocus()
                    Msg = LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsColon, strLabel)
                    Return False
                End If
            End If
        End With

        ' The four bank code rows are checked only while visible. Validity is decided by
        ' mClass.ValidBankCode from the row number alone, and each row reports its own caption.
        ' The empty Then branch means a valid row simply moves on.
        For iRow As Integer = 1 To 4
            With tjtxtBankCode(iRow)
                If .Visible Then
                    strLabel = lblBankCode(iRow).Text.Replace(":", "")
                    If mClass.ValidBankCode(iRow) Then
                    Else
                        If c1tabData.SelectedIndex > 0 Then
                            c1tabData.SelectedIndex = 0
                        End If
                        .SetFocus()
                        Msg = LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsColon, strLabel)
                        Return False
                    End If
                End If
            End With
        Next iRow

        strLabel = lblInvoiceContra.Text.Replace(":", "")
        ' The four invoice contra rows share one caption, so the message does not name the row.
        ' Filled rows must be validated and must not have STATUS equal to mStatus.Closed.
        For iRow As Integer = 1 To 4
            With tjtxtInvoiceContra(iRow)
                If .Text.Length Then
                    If .FMAValidated = False Then
                        If c1tabData.SelectedIndex > 0 Then
                            c1tabData.SelectedIndex = 0
                        End If
                        .SetFocus()
                        Msg = LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsColon, strLabel)
                        Return False
                    ElseIf .GetFMAValue("STATUS") = mStatus.Closed Then
                        If c1tabData.SelectedIndex > 0 Then
                            c1tabData.SelectedIndex = 0
                        End If
                        .SetFocus()
                        ' The closed message is built by concatenation with fixed English text
                        ' rather than through LGS.
                        Msg = strLabel & " is closed"
                        Return False
                    End If
                End If
            End With
        Next iRow
        '
        '   ADMIN/SELECTORS DETAILS
        '
        strLabel = lblReportingCode.Text.Replace(":", "")
        With tjcboReportingCode
            If .SelectedValue IsNot Nothing Then
                If .FMAValidated = False Then
                    ' "< 1" moves from page 0 to page 1 only. A page index of 1 or more is left as
                    ' it is.
                    If c1tabData.SelectedIndex < 1 Then
                        c1tabData.SelectedIndex = 1
                    End If
                    .SetFocus()
                    Msg = LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsColon, strLabel)
                    Return False
                End If
            End If
        End With

        strLabel = lblAdminCode.Text.Replace(":", "")
        With tjcboAdminCode
            If .SelectedValue IsNot Nothing Then
                If .FMAValidated = False Then
                    If c1tabData.SelectedIndex < 1 Then
                        c1tabData.SelectedIndex = 1
                    End If
                    .SetFocus()
                    Msg = LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsColon, strLabel)
                    Return False
                End If
            End If
        End With

        strLabel = lblSelectorA.Text.Replace(":", "")
        With tjcboSelectorA
            If .SelectedValue IsNot Nothing Then
                If .FMAValidated = False Then
                    If c1tabData.SelectedIndex < 1 Then
                        c1tabData.SelectedIndex = 1
                    End If
                    .SetFocus()
                    Msg = LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsColon, strLabel)
                    Return False
                End If
            End If
        End With

        strLabel = lblSelectorB.Text.Replace(":", "")
        With tjcboSelectorB
            If .SelectedValue IsNot Nothing Then
                If .FMAValidated = False Then
                    If c1tabData.SelectedIndex < 1 Then
                        c1tabData.SelectedIndex = 1
                    End If
                    .SetFocus()
                    Msg = LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsColon, strLabel)
                    Return False
                End If
            End If
        End With

        ' The credit limit is checked only while visible, and only when above zero. Zero or below
        ' is accepted without further tests.
        If tjnumCreditLimit.Visible Then
            strLabel = lblCreditLimit.Text.Replace(":", "")
            With tjnumCreditLimit
                If .Value > 0 Then
                    ' The allowed range is 100 to 99999900 inclusive. For example, 50 fails here,
                    ' while 100 and 99999900 go on to the next test.
                    If .Value < 100 Or .Value > 99999900 Then
                        .Focus()
                        Msg = LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsColon, strLabel)
                        Return False
                    ElseIf Not .Value.ToString.EndsWith("00") Then
                        .Focus()
                        Msg = LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsColon, strLabel)
                        Return False
                    End If
                End If
            End With
        End If
        '
        '   OTHER DETAILS
        '
        strLabel = lblEmail_2.Text.Replace(":", "")
        With tjtxtEmail_2
            ' The trimmed email is tested, and ValidEmail2 may return detail in strEmailValid.
            ' When that detail is non-empty, it is appended to the message on a new line (CR LF),
            ' wrapped in double quotes.
            If .Text.Trim.Length Then
                If ValidEmail2(.Text.Trim, strEmailValid) = False Then
                    If c1tabData.SelectedIndex < 1 Then
                        c1tabData.SelectedIndex = 1
                    End If
                    .SetFocus()
                    Msg = LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsColon, strLabel)
                    If strEmailValid.Length > 0 Then
                        Msg &= Chr(13) & Chr(10) & Chr(34) & strEmailValid & Chr(34)
                    End If
                    Return False
                End If
            End If
        End With

        ' Each queued note is shown as an OK/Cancel prompt, in slot order. OK moves on to the next
        ' note. Cancel returns False with Msg left unchanged and focuses the field behind the
        ' note: slot 1 the tax number and slot 2 the tax country, after bringing page 0 forward.
        For iRow As Integer = LBound(strNotes) To UBound(strNotes)
            If strNotes(iRow) IsNot Nothing Then
                If MsgBoxTJ(strNotes(iRow), MessageBoxButtons.OKCancel Or MessageBoxDefaultButton.Button2, MessageBoxIcon.Exclamation, Title) = DialogResult.Cancel Then
                    ' Slot 0 is never filled, so in practice only slots 1 and 2 reach this branch.
                    If iRow > 0 AndAlso iRow < 3 Then
                        If c1tabData.SelectedIndex > 0 Then
                            c1tabData.SelectedIndex = 0
                        End If
                        If iRow = 1 Then
                            tjtxtTaxNumber_2.SetFocus()
                        Else
                            tjcboTaxCountry_2.SetFocus()
                        End If
                    End If
                    Return False
                End If
            End If
        Next iRow

        ' Reached only when every check passed and each note, if any, was accepted with OK. Msg is
        ' untouched.
        Return True
    End Function

#End Region

End Class
