Imports System.Globalization
Imports FMADataObjects.FMASOPData
Imports LanriTra.frmSalesInvLookUp
Imports LanriTra.modCreditCard
Imports LanriTra.modLanguage

Partial Public Class frmSalesInvNewInvoice
    Inherits System.Windows.Forms.Form

#Region " Class Variables "

#Region " Module Level Variable Declarations "

#End Region

    '*****   Enumeration to determine how TAX Codes are treated in the Contra VAT Code / VAT % drop-downs

#End Region

#Region " Controls "

#End Region

#Region " Form Functions "

#Region " Private "

    '****    Do not need the V.370 check that exists in frmBCP not>=, not>, not<=, not<

    'Function is used to Validate the Posting Grid 
    Private Function ValidatePostingsRV() As Boolean

        ' Declared outside the loops so that the InvalidPosting label can still use the row and
        ' column where a check failed.
        Dim intRow As Integer = 0
        Dim intCol As Integer = 0
        Dim objfgPostings As C1.Win.C1FlexGrid.C1FlexGrid = fgPostingRV
        Dim objFMABookingCodes As clsValidFMABookingCodes
        Dim objCI_GB As CultureInfo

        'Check whether A Value has been entered for the 
        'Number of Recurring Vouchers and that the Grid has been populated
        'with the correct number of rows
        If objfgPostings.Rows.Fixed = objfgPostings.Rows.Count Then
            MsgBoxTJ(LGS("litInvmsgGridNotSetToOcc", "The Recurring Voucher Posting Grid has not been set the specified number of Occurrences."), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.tjnumOccurrences.Focus()
            Return False
        End If

        ' One booking-code helper for the company serves every row and column check in this pass.
        objFMABookingCodes = New clsValidFMABookingCodes(Me.FMACompany)

        For intRow = objfgPostings.Rows.Fixed To objfgPostings.Rows.Count - 1
            ' Reset for each row; the analysis-code columns read it as the CONTRA_ACCOUNT column
            ' left it, so they see the account's rule only when that column comes before them in
            ' the grid.
            Dim strAnalysisRule As String = ""
            For intCol = 0 To objfgPostings.Cols.Count - 1
                Select Case objfgPostings.Cols(intCol).Name
                    Case "CONTRA_ACCOUNT"
                        If CNullStr(objfgPostings.Rows(intRow).Item(intCol)).Trim.Length = 0 Then
                            MsgBoxTJ(LGS("msgFieldReqd", "%1 is required.", , LGS("litInvContraAccount", "Contra Account")), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            GoTo InvalidPosting
                        End If
                        ' The account must exist and must also be allowed for the currency
                        ' selected in tjcboCurrency; failing either gives the same "invalid"
                        ' message.
                        If objFMABookingCodes.ValidContraAccount(objfgPostings.Rows(intRow).Item(intCol)) = False Or _
                           objFMABookingCodes.ValidContraAccountCurrency(objfgPostings.Rows(intRow).Item(intCol), Me.tjcboCurrency.SelectedValue) = False Then
                            MsgBoxTJ(LGS("msgFieldInvalid", "%1 is invalid.", , LGS("litInvContraAccount", "Contra Account") & " " & _
                                        objfgPostings.Rows(intRow).Item(intCol)), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            GoTo InvalidPosting
                        End If
                        ' This value will be used to validate the Analysis Codes
                        strAnalysisRule = objFMABookingCodes.FMAAnalysisRule(objfgPostings.Rows(intRow).Item(intCol))
                        ' An account whose analysis rule is "F", compared case-insensitively, is
                        ' rejected even though it passed both earlier checks.
                        If StrComp(strAnalysisRule, "F", CompareMethod.Text) = 0 Then
                            MsgBoxTJ(LGS("msgFieldInvalid", "%1 is invalid.", , LGS("litInvContraAccount", "Contra Account") & " " & _
                                        objfgPostings.Rows(intRow).Item(intCol)), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            GoTo InvalidPosting
                        End If
                        ' Posting access ("P") to the nominal account is checked against the
                        ' company's allowed ranges for the user.
                        If IsAccountRangeAllowed("NOM", Me.FMACompany, objfgPostings.Rows(intRow).Item(intCol), "P") = False Then
                            MsgBoxTJ(LGS("litInvAccessDeniedNominal", "Nominal %1 : Access denied", , objfgPostings.Rows(intRow).Item(intCol)), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            GoTo InvalidPosting
                        End If

                    ' The three analysis codes share one path; only the partner code and the
                    ' access-denied message differ.
                    Case "PROJECT", "COST_CENTRE", "A_CODE"
                        Dim strAdditionalCode As String = ""

                        ' PROJECT is checked with the row's COST_CENTRE as its partner code and
                        ' COST_CENTRE with the row's PROJECT; A_CODE gets an empty partner.
                        If objfgPostings.Cols(intCol).Name.Equals("PROJECT") Then
                            strAdditionalCode = objfgPostings.Rows(intRow).Item("COST_CENTRE")
                        ElseIf objfgPostings.Cols(intCol).Name.Equals("COST_CENTRE") Then
                            strAdditionalCode = objfgPostings.Rows(intRow).Item("PROJECT")
                        End If
                        ' Len of the trimmed cell is used as a Boolean, so any non-blank code
                        ' takes the validation branch and a blank one takes the "required" branch.
                        If Len(Trim(objfgPostings.Rows(intRow).Item(intCol))) Then
                            If objFMABookingCodes.AnalysisCodeValid(objFMABookingCodes.GetAnalysisTypeEnum(objfgPostings.Cols(intCol).Name), objfgPostings.Rows(intRow).Item(intCol), objfgPostings.Rows(intRow).Item("CONTRA_ACCOUNT")) = False Or _
                               objFMABookingCodes.AnalysisCodeAllowed(objFMABookingCodes.GetAnalysisTypeEnum(objfgPostings.Cols(intCol).Name), strAnalysisRule, strAdditionalCode) = False Then
                                ' The field label in the message is taken from row 1 of the grid
                                ' at this column.
                                MsgBoxTJ(LGS("msgFieldInvalid", "%1 is invalid.", , objfgPostings.Rows(1).Item(intCol) & " " & objfgPostings.Rows(intRow).Item(intCol)), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                GoTo InvalidPosting
                            Else
                                ' Carry out Access Allowed conditions checks...
                                If IsAccountRangeAllowed(objfgPostings.Cols(intCol).Name.Replace("_", "").Substring(0, 4), Me.FMACompany, objfgPostings.Rows(intRow).Item(intCol), "P") = False Then
                                    Select Case objfgPostings.Cols(intCol).Name
                                        Case "COST_CENTRE"
                                            MsgBoxTJ(LGS("litInvAccessDeniedCostCentre", "Cost Centre %1 : Access denied", , objfgPostings.Rows(intRow).Item(intCol)), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                        Case "PROJECT"
                                            MsgBoxTJ(LGS("litInvAccessDeniedProject", "Project %1 : Access denied", , objfgPostings.Rows(intRow).Item(intCol)), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                        Case "A_CODE"
                                            MsgBoxTJ(LGS("litInvAccessDeniedACode", "A Code %1 : Access denied", , objfgPostings.Rows(intRow).Item(intCol)), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                    End Select
                                    GoTo InvalidPosting
                                End If
                            End If
                        Else
                            ' A blank code fails only when the account's analysis rule, together
                            ' with the partner code, makes this analysis type required.
                            If objFMABookingCodes.AnalysisCodeRequired(objFMABookingCodes.GetAnalysisTypeEnum(objfgPostings.Cols(intCol).Name), strAnalysisRule, strAdditionalCode) = True Then
                                MsgBoxTJ(LGS("msgFieldReqd", "%1 is required.", , objfgPostings.Rows(1).Item(intCol)), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                GoTo InvalidPosting
                            End If
                        End If
                    Case "BookText"
                        If CNullStr(objfgPostings.Rows(intRow).Item(intCol)).Trim.Length = 0 Then
                            MsgBoxTJ(LGS("msgFieldReqd", "%1 is required.", , LGS("litBookText", "Book Text")), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            GoTo InvalidPosting
                        End If
                End Select
            Next intCol
            ' Once every column has passed, the whole account plus the project, cost centre and A
            ' code combination must still be allowed as one posting.
            If objFMABookingCodes.FMAPostingAllowed(objfgPostings.Rows(intRow).Item("CONTRA_ACCOUNT"), objfgPostings.Rows(intRow).Item("PROJECT"), objfgPostings.Rows(intRow).Item("COST_CENTRE"), objfgPostings.Rows(intRow).Item("A_CODE"), DBIsSQLServer) = False Then
                MsgBoxTJ(LGS("msgAccountACodeCombinationInvalid", "Account / Analysis Code combination is invalid (T.89)."), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ' Points the failure at the account cell, since the loop finished with intCol past
                ' the last column.
                intCol = objfgPostings.Cols("CONTRA_ACCOUNT").Index
                GoTo InvalidPosting
            End If

        Next intRow

        ' Only reached when every row passed; the failure path below still needs fgPostingRV.
        objfgPostings = Nothing

        Return True

InvalidPosting:
        ' Move the focus to the offending cell
        Me.ActiveControl = fgPostingRV
        ' Selects the failing cell so that the user lands on the value that must be corrected.
        fgPostingRV.Select(intRow, intCol)
        Return False

    End Function

    'If the Currency selected has the same rate as the home currency, put rate to 1 & make non editable
    'If currency rate is in the FMA DB Table T65 - exchange rate use this rate
    'Otherwise the user can enter the currency rate. * set to empty.
    Private Sub SetDefaultCurrencyRate()
        ' Compares the first home-company row's currency with the selected currency; when they
        ' match, the rate is cleared and locked.
        If FMAHomeCompany()(0).Item("FMA_CO_CURRENCY").ToString.Equals(Me.tjcboCurrency.SelectedValue) Then
            Me.tjnumCurrencyRate.Value = (DBNull.Value)
            Me.tjnumCurrencyRate.ReadOnly = True
        Else
            Dim dv As DataView = FMAExchangeRates()
            ' Filters the exchange-rate view to the selected currency code; no match leaves the
            ' rate empty for the user to type.
            dv.RowFilter = "FMA_CURRENCY = '" & tjcboCurrency.SelectedValue & "'"
            If dv.Count = 0 Then
                tjnumCurrencyRate.Value = (DBNull.Value)
            Else
                ' Checks to correct the separator on the Rate (change from SQL use to User Preference)
                If CStr(dv.Item(0).Item("FMA_Exchange_Rate")).Contains(".") And Not CStr(dv.Item(0).Item("FMA_Exchange_Rate")).Contains(",") Then
                    ' A rate with a single kind of separator is converted and a rate with neither
                    ' kind is used as it is; a rate that contains both kinds leaves the field's value as it was.
                    tjnumCurrencyRate.Value = (CDec(dv.Item(0).Item("FMA_Exchange_Rate").ToString.Replace(".", System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)))
                ElseIf CStr(dv.Item(0).Item("FMA_Exchange_Rate")).Contains(",") And Not CStr(dv.Item(0).Item("FMA_Exchange_Rate")).Contains(".") Then
                    tjnumCurrencyRate.Value = (CDec(dv.Item(0).Item("FMA_Exchange_Rate").ToString.Replace(",", System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)))
                ElseIf Not CStr(dv.Item(0).Item("FMA_Exchange_Rate")).Contains(".") And Not CStr(dv.Item(0).Item("FMA_Exchange_Rate")).Contains(",") Then
                    tjnumCurrencyRate.Value = (CDec(dv.Item(0).Item("FMA_Exchange_Rate").ToString))
                End If
            End If
            ' Every non-home currency stays editable, whether or not a stored rate was found.
            Me.tjnumCurrencyRate.ReadOnly = False
        End If
    End Sub

    'Populate all the VAT drop-downs - VAT Style, Contra VAT Code / VAT % and Multi
    Private Sub SetupVATDropDowns()
        ' The VAT styles are copied into a table so that the CODE and VAT_CODE values of its first
        ' row can be read back when only one style exists.
        Dim dt As DataTable = GetVATStyleDV.ToTable

        Me.tjcboVATStyle.LoadCombo(Me.FMACompany, "", dt)

        With Me.tjcboVATStyle
            ' With a single style, the style and its VAT code are both forced and locked; the
            ' style must be selected before PopulateVATCodeDD runs, because GetVATdv filters on
            ' it.
            If .ListCount = 1 Then
                .SelectedValue = dt.Rows(0).Item("CODE")
                Me.tjcboVATStyle.ReadOnly = True

                ' Refresh VATList
                PopulateVATCodeDD()

                ' Select given option
                Me.tjcboVATCode.SelectedValue = dt.Rows(0).Item("VAT_CODE")
                Me.tjcboVATCode.ReadOnly = True
            Else

                ' Refresh VATList
                PopulateVATCodeDD()
                ' With several styles, the VAT code is auto-selected and locked only when the
                ' filtered list has exactly one entry.
                If Me.tjcboVATCode.ListCount = 1 Then
                    Me.tjcboVATCode.SelectedIndex = 0
                    Me.tjcboVATCode.ReadOnly = True
                Else
                    Me.tjcboVATCode.ReadOnly = False
                End If

            End If
        End With

    End Sub

    'Function is used to create the DataView for the value of tjcboVATCode Combo box.
    Private Sub PopulateVATCodeDD()

        ' Skips the reload once the form is closing.
        If mblnFormClosing Then Exit Sub

        ' Calls GetVATdv without removing multi-rate (99.999) codes, so style 3 lists only those
        ' codes.
        Me.tjcboVATCode.LoadCombo(Me.FMACompany, "", GetVATdv().ToTable)

    End Sub

    ' Used to extract the dv column and also amend the contents
    'RemoveMultirates is used to determine if we remove rate 99.999 (multiple rate) from the list
    Private Function GetVATdv(Optional ByVal RemoveMultiRates As Boolean = False) As DataView

        ' The Using block disposes this view at the end, so the result is returned as a view over
        ' a separate copied table.
        Using dv As DataView = FMATaxTypes()
            ' Both zero-allowing restrictions add a "00" "Not Subject to VAT" row; its values
            ' follow the table's column order, with the code and name followed by the display text
            ' last.
            If vgtrTaxRestrictions = VoucherGroupTaxRestrictions.vgtrFixedAtZero Or vgtrTaxRestrictions = VoucherGroupTaxRestrictions.vgtrPromptIncludeZero Then
                dv.Table.Rows.Add(New Object() {"00", LGS("litInvNotSubjectToVAT", "Not Subject to VAT"), DBNull.Value, " ", "00 " & LGS("litInvNotSubjectToVAT", "Not Subject to VAT")})
            End If

            ' Only the two prompt restrictions filter by VAT style; any other restriction narrows
            ' the list to mstrVATFromT71.
            If vgtrTaxRestrictions = VoucherGroupTaxRestrictions.vgtrPromptForNonZero Or vgtrTaxRestrictions = VoucherGroupTaxRestrictions.vgtrPromptIncludeZero Then
                '****    CHANGED All invoice posting must pass in V.370 = N (not>=, not>, not<=, not<)
                Select Case If(Me.tjcboVATStyle.SelectedValue Is Nothing OrElse Me.tjcboVATStyle.SelectedValue.ToString.Trim.Length = 0, -1, CInt(Me.tjcboVATStyle.SelectedValue))
                    ' The style value maps to a filter: 0 shows blank-usage codes, 4 shows 'E', 5
                    ' shows 'F' (all without 99.999), 2 shows 'X' codes at rate 0, and 3 shows
                    ' multi-rate codes.
                    Case 0
                        ' Remove Zero Rate codes (which should never be entered as such) & display STD Rates
                        dv.RowFilter = "TAX_RATE <> 99.999 And T91_USAGE = ' '"
                    Case 4
                        ' Remove Zero Rate codes (which should never be entered as such) & display EXP Rates
                        dv.RowFilter = "TAX_RATE <> 99.999 And T91_USAGE = 'E'"
                    Case 5
                        ' Remove Zero Rate codes (which should never be entered as such) & display STD Rates
                        dv.RowFilter = "TAX_RATE <> 99.999 And T91_USAGE = 'F'"
                    Case 2
                        ' display Zero Rate codes
                        dv.RowFilter = "T91_USAGE = 'X' And TAX_RATE = 0"
                    Case 3
                        ' display Multiline Rate
                        If RemoveMultiRates Then
                            dv.RowFilter = "TAX_RATE <> 99.999 And T91_USAGE = ' '"
                        Else
                            dv.RowFilter = "T91_USAGE = ' ' And TAX_RATE = 99.999"
                        End If
                    ' A blank or missing style becomes -1 and lands here; the list is filtered
                    ' only for a validated customer with no VAT registration number, and otherwise
                    ' every row is kept.
                    Case Else ' No VAT Style selected then
                        Dim strNonEUBuyers As String = ""
                        ' The 99.999 exclusion is only a prefix of the customer filter, so it has
                        ' effect only when that filter is applied.
                        If RemoveMultiRates Then strNonEUBuyers = "TAX_RATE <> 99.999 And "
                        If tjtxtCustomer.FMAValidated AndAlso mdvCustomerDetails IsNot Nothing AndAlso mdvCustomerDetails.Count > 0 AndAlso _
                                IsDBNull(mdvCustomerDetails(0).Item("VAT_REG_NO")) Then
                            dv.RowFilter = strNonEUBuyers & "T91_USAGE <> 'E' And T91_USAGE <> 'F'"
                        End If
                End Select
            Else
                dv.RowFilter = "TAX_CODE = '" & mstrVATFromT71 & "'"
            End If

            ' Rename columns
            dv.Table.Columns("TAX_CODE").ColumnName = "CODE"
            dv.Table.Columns("TAX_NAME").ColumnName = "NAME"

            ' ToTable copies only the rows that pass the filter into a new table, and that table's
            ' default view is what the caller loads.
            Return dv.ToTable.DefaultView

        End Using

    End Function

    'Edited 23.10.2007 to look for multiple Nothing types & convert to -1
    'Checks of a string exists or is nothing or is zero length
    '  It then converts it to a Integer
    Private Function CNothingToSubZero(ByRef obj As Object) As Integer

        ' A Nothing value or an all-blank string returns -1, so "  " gives -1 and "3" gives 3; any
        ' other value goes through CInt, which throws for text that is not numeric.
        If obj Is Nothing Then
            Return -1
        ElseIf TypeOf obj Is String AndAlso CStr(obj).Trim.Length = 0 Then
            Return -1
        Else
            Return CInt(obj)
        End If

    End Function

#End Region

#End Region

End Class
