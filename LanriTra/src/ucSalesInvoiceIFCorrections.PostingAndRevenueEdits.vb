Partial Public Class ucSalesInvoiceIFCorrections
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Runs after the grid accepts an edit, which only happens once ValidateEdit has not cancelled
    ''' it, and writes that single changed column to SALES_INVOICE_POSTINGS for the edited row.
    ''' </summary>
    Private Sub c1fgPostings_AfterEdit(sender As System.Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles c1fgPostings.AfterEdit
        Dim FieldList As String = ""

        With c1fgPostings
            Using cmdSave As New SqlClient.SqlCommand
                Select Case e.Col
                    ' Each case sets the SET clause and its parameter for one column; the leading
                    ' space keeps the clause apart from SET when the statement is joined below.
                    Case c1fgPostings.Cols("ACCOUNT").Index
                        FieldList = " ACCOUNT = @ACCOUNT"
                        ' Code columns are sent as text via ToString, so AddWithValue infers a
                        ' string parameter.
                        cmdSave.Parameters.AddWithValue("@ACCOUNT", c1fgPostings(e.Row, c1fgPostings.Cols("ACCOUNT").Index).ToString)
                    Case c1fgPostings.Cols("PROJECT").Index
                        FieldList = " PROJECT = @PROJECT"
                        cmdSave.Parameters.AddWithValue("@PROJECT", c1fgPostings(e.Row, c1fgPostings.Cols("PROJECT").Index).ToString)
                    Case c1fgPostings.Cols("COST_CENTRE").Index
                        FieldList = " COST_CENTRE = @COST_CENTRE"
                        cmdSave.Parameters.AddWithValue("@COST_CENTRE", c1fgPostings(e.Row, c1fgPostings.Cols("COST_CENTRE").Index).ToString)
                    Case c1fgPostings.Cols("AMOUNT_NET_ACTUAL").Index
                        FieldList = " AMOUNT_NET_ACTUAL = @AMOUNT_NET_ACTUAL"
                        ' The amount is passed as the raw cell value, so AddWithValue infers the
                        ' SQL type from whatever .NET type the cell holds.
                        cmdSave.Parameters.AddWithValue("@AMOUNT_NET_ACTUAL", c1fgPostings(e.Row, c1fgPostings.Cols("AMOUNT_NET_ACTUAL").Index))
                End Select
                ' Skips the fixed header rows; with Rows.Fixed = 1 only rows 1 and above are data
                ' and get saved.
                If e.Row > .Rows.Fixed - 1 Then
                    ' Builds e.g. "UPDATE FMAIF.SALES_INVOICE_POSTINGS SET ACCOUNT = @ACCOUNT
                    ' WHERE INVOICE_ID = @INVOICE_ID AND ...", so only the edited column changes
                    ' and the three IDs together pick out one posting row.
                    FieldList = "UPDATE FMAIF.SALES_INVOICE_POSTINGS SET" & FieldList & " WHERE INVOICE_ID = @INVOICE_ID" & _
                                " AND INVOICE_LINE_ID = @INVOICE_LINE_ID AND INVOICE_POSTING_ID = @INVOICE_POSTING_ID"
                    cmdSave.CommandText = FieldList
                    ' The key values are read from hidden or visible ID columns on the same row,
                    ' so those columns must exist in the grid under these names.
                    cmdSave.Parameters.AddWithValue("@INVOICE_ID", c1fgPostings(e.Row, c1fgPostings.Cols("INVOICE_ID").Index))
                    cmdSave.Parameters.AddWithValue("@INVOICE_LINE_ID", c1fgPostings(e.Row, c1fgPostings.Cols("INVOICE_LINE_ID").Index))
                    cmdSave.Parameters.AddWithValue("@INVOICE_POSTING_ID", c1fgPostings(e.Row, c1fgPostings.Cols("INVOICE_POSTING_ID").Index))
                    Try

                        ' A failure is reported to the user with the exception text and not
                        ' rethrown; the edited value stays in the cell either way.
                        ExecuteSQL(cmdSave, Nothing, True)
                    Catch ex As Exception
                        MsgBoxTJ(LGS("msgFailSave", "Unable to save data.", TextSuffixes.tsNone) _
                                 & vbCrLf & vbCrLf & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End Try
                End If
            End Using
        End With
    End Sub

    Private Sub btnClose_Click(sender As System.Object, e As System.EventArgs) Handles btnClose.Click
        RaiseEvent CloseWindow(False)
    End Sub

    ''' <summary>
    ''' Checks the editor text before the grid commits it; setting e.Cancel rejects the value, so
    ''' AfterEdit never saves it.
    ''' </summary>
    Private Sub c1fgPostings_ValidateEdit(sender As System.Object, e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles c1fgPostings.ValidateEdit
        With c1fgPostings
            ' Header rows are never validated.
            If e.Row <= (.Rows.Fixed - 1) Then Exit Sub
            Dim objFMABookingCodes As clsValidFMABookingCodes
            Dim strCurrency As String
            Select Case e.Col
                Case .Cols("ACCOUNT").Index

                    ' A fresh validator is built per edit for FMACompany; it answers every
                    ' booking-code question below.
                    objFMABookingCodes = New clsValidFMABookingCodes(FMACompany)
                    ' Currency comes from whichever invoice row is current in c1fgInvoices, not
                    ' from the postings grid.
                    strCurrency = CNullStr(c1fgInvoices(c1fgInvoices.Row, c1fgInvoices.Cols("CURRENCY_CODE").Index))
                    ' Only a zero-length entry counts as missing here; whitespace is passed on to
                    ' the lookup.
                    If .Editor.Text.Length = 0 Then
                        MsgBoxTJ(LGS("msgFieldReqd", "Account is required.", _
                                     TextSuffixes.tsNone, .Cols("ACCOUNT").Caption),
                                     MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        e.Cancel = True
                    Else
                        ' Checks run in order, existence first and then currency, so the user only
                        ' sees the first failure.
                        If Not objFMABookingCodes.ValidContraAccount(.Editor.Text) Then
                            MsgBoxTJ(LGS("MsgFieldNotFound", "%1 not found.", TextSuffixes.tsNone, LGS("litContraAccount", "Contra Account", TextSuffixes.tsNone)), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            e.Cancel = True
                        Else
                            If Not objFMABookingCodes.ValidContraAccountCurrency(.Editor.Text, strCurrency) Then
                                MsgBoxTJ(LGS("msgContraAccountNotValidWithCurrency", "The Account is not valid with the currency.", TextSuffixes.tsNone), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                e.Cancel = True
                            End If
                        End If
                    End If
                Case .Cols("PROJECT").Index
                    ' The account is read from the grid's current row and committed cell value,
                    ' not from the editor, so the analysis rule reflects the account already
                    ' stored for that row.
                    Dim strAccount As String = CNullStr(.Item(.Row, .Cols("ACCOUNT").Index).ToString)
                    ' With a blank account no rule can be looked up, so any project, including
                    ' none, is accepted.
                    If strAccount.Trim.Length > 0 Then
                        objFMABookingCodes = New clsValidFMABookingCodes(FMACompany)
                        ' The account's analysis rule decides whether a project is allowed,
                        ' required or neither.
                        Dim strAnalysisRule As String = objFMABookingCodes.FMAAnalysisRule(strAccount)


                        If .Editor.Text.Trim.Length > 0 Then
                            ' Or evaluates both calls; the entry is rejected if the code is
                            ' unknown for the account or the rule does not allow projects at all.
                            If Not objFMABookingCodes.AnalysisCodeValid(clsValidFMABookingCodes.AnalysisCodeType.fmaacProject, .Editor.Text, strAccount) Or _
                                Not objFMABookingCodes.AnalysisCodeAllowed(clsValidFMABookingCodes.AnalysisCodeType.fmaacProject, strAnalysisRule) Then
                                MsgBoxTJ(LGS("msgFieldInvalid", "%1 is invalid.", _
                                             TextSuffixes.tsNone, LGS("litProject", "Project", TextSuffixes.tsNone)),
                                             MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                e.Cancel = True
                            End If
                        Else
                            ' An empty project is only rejected when the account's rule requires
                            ' one.
                            If objFMABookingCodes.AnalysisCodeRequired(clsValidFMABookingCodes.AnalysisCodeType.fmaacProject, strAnalysisRule) Then
                                MsgBoxTJ(LGS("msgFieldReqd", "%1 is required.", _
                                             TextSuffixes.tsNone, LGS("litProject", "Project", TextSuffixes.tsNone)),
                                             MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                e.Cancel = True
                            End If
                        End If
                    End If
                ' Same flow as PROJECT, using the cost-centre analysis type and the same
                ' account-derived rule.
                Case .Cols("COST_CENTRE").Index
                    Dim strAccount As String = CNullStr(.Item(.Row, .Cols("ACCOUNT").Index).ToString)
                    If strAccount.Trim.Length > 0 Then
                        objFMABookingCodes = New clsValidFMABookingCodes(FMACompany)
                        Dim strAnalysisRule As String = objFMABookingCodes.FMAAnalysisRule(strAccount)

                        If .Editor.Text.Trim.Length > 0 Then
                            If Not objFMABookingCodes.AnalysisCodeValid(clsValidFMABookingCodes.AnalysisCodeType.fmaacCostCentre, .Editor.Text, strAccount) Or _
                                Not objFMABookingCodes.AnalysisCodeAllowed(clsValidFMABookingCodes.AnalysisCodeType.fmaacCostCentre, strAnalysisRule) Then
                                MsgBoxTJ(LGS("msgFieldInvalid", "%1 is invalid.", _
                                             TextSuffixes.tsNone, LGS("litCostCentre", "Cost Centre", TextSuffixes.tsNone)),
                                             MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                e.Cancel = True
                            End If
                        Else
                            If objFMABookingCodes.AnalysisCodeRequired(clsValidFMABookingCodes.AnalysisCodeType.fmaacCostCentre, strAnalysisRule) Then
                                MsgBoxTJ(LGS("msgFieldReqd", "%1 is required.", _
                                             TextSuffixes.tsNone, LGS("litCostCentre", "Cost Centre", TextSuffixes.tsNone)),
                                             MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                e.Cancel = True
                            End If
                        End If
                    End If
                Case .Cols("AMOUNT_NET_ACTUAL").Index
                    ' Checked here as well as in BeforeEdit, so an amount edit is refused silently
                    ' when the flag is set.
                    If PreventAmountEdit Then
                        e.Cancel = True
                        Exit Sub
                    End If

                    ' Three checks in order: empty, not numeric, then zero; each stops at the
                    ' first failure.
                    If .Editor.Text.Length = 0 Then
                        MsgBoxTJ(LGS("msgFieldReqd", "Amount is required.", _
                                     TextSuffixes.tsNone, .Cols("AMOUNT_NET_ACTUAL").Caption),
                                     MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        e.Cancel = True
                    ElseIf Not IsNumericTJ(.Editor.Text) Then
                        MsgBoxTJ(LGS("msgFieldInvalid", "%1 is invalid.", _
                                     TextSuffixes.tsNone, .Cols("AMOUNT_NET_ACTUAL").Caption),
                                     MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        e.Cancel = True
                    ElseIf Val(.Editor.Text) = 0 Then
                        MsgBoxTJ(LGS("msgFieldInvalid", "%1 is invalid.", _
                                     TextSuffixes.tsNone, .Cols("AMOUNT_NET_ACTUAL").Caption),
                                     MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        e.Cancel = True
                    End If
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Runs before an editor opens; cancelling here stops the cell from being edited at all.
    ''' </summary>
    Private Sub c1fgPostings_BeforeEdit(sender As System.Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles c1fgPostings.BeforeEdit
        With c1fgPostings
            ' Amount is locked when PreventAmountEdit is set; the Select below can only add
            ' further cancellations, never undo this one.
            If e.Col = .Cols("AMOUNT_NET_ACTUAL").Index Then
                If PreventAmountEdit Then
                    e.Cancel = True
                End If
            End If
            Select Case e.Col
                ' Status, booking text and the deferred-revenue column (where the postings table
                ' has one) are display-only on postings.
                Case .Cols("STATUS").Index, .Cols("BOOK_TEXT").Index, If(PostingsTableHasDeferredRVCol(), .Cols("DEFERRED_RV").Index, -1)
                    e.Cancel = True
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Saves an accepted deferred-revenue edit to SALES_INVOICE_RVL in the same way as the postings
    ''' save, using a four-part key.
    ''' </summary>
    Private Sub fgDeferredRevenue_AfterEdit(sender As System.Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgDeferredRevenue.AfterEdit
        Dim FieldList As String = ""

        With fgDeferredRevenue
            Using cmdSave As New SqlClient.SqlCommand
                Select Case e.Col
                    ' Only ACCOUNT and AMOUNT_NET_ACTUAL build a SET clause; the BeforeEdit
                    ' handler blocks the status and schedule columns.
                    Case fgDeferredRevenue.Cols("ACCOUNT").Index
                        FieldList = " ACCOUNT = @ACCOUNT"
                        cmdSave.Parameters.AddWithValue("@ACCOUNT", fgDeferredRevenue(e.Row, fgDeferredRevenue.Cols("ACCOUNT").Index))
                    Case fgDeferredRevenue.Cols("AMOUNT_NET_ACTUAL").Index
                        FieldList = " AMOUNT_NET_ACTUAL = @AMOUNT_NET_ACTUAL"
                        cmdSave.Parameters.AddWithValue("@AMOUNT_NET_ACTUAL", fgDeferredRevenue(e.Row, fgDeferredRevenue.Cols("AMOUNT_NET_ACTUAL").Index))
                End Select
                ' Header rows are skipped, as in the postings save.
                If e.Row > .Rows.Fixed - 1 Then
                    ' The extra INVOICE_RVL_ID condition narrows the update to one
                    ' deferred-revenue line under the posting.
                    FieldList = "UPDATE FMAIF.SALES_INVOICE_RVL SET" & FieldList & " WHERE INVOICE_ID = @INVOICE_ID" & _
                                " AND INVOICE_LINE_ID = @INVOICE_LINE_ID AND INVOICE_POSTING_ID = @INVOICE_POSTING_ID" & _
                                " AND INVOICE_RVL_ID = @INVOICE_RVL_ID"
                    cmdSave.CommandText = FieldList
                    cmdSave.Parameters.AddWithValue("@INVOICE_ID", fgDeferredRevenue(e.Row, fgDeferredRevenue.Cols("INVOICE_ID").Index))
                    cmdSave.Parameters.AddWithValue("@INVOICE_LINE_ID", fgDeferredRevenue(e.Row, fgDeferredRevenue.Cols("INVOICE_LINE_ID").Index))
                    cmdSave.Parameters.AddWithValue("@INVOICE_POSTING_ID", fgDeferredRevenue(e.Row, fgDeferredRevenue.Cols("INVOICE_POSTING_ID").Index))
                    cmdSave.Parameters.AddWithValue("@INVOICE_RVL_ID", fgDeferredRevenue(e.Row, fgDeferredRevenue.Cols("INVOICE_RVL_ID").Index))
                    Try

                        ' Errors are shown with the exception message and swallowed, matching the
                        ' postings save.
                        ExecuteSQL(cmdSave, Nothing, True)
                    Catch ex As Exception
                        MsgBoxTJ(LGS("msgFailSave", "Unable to save data.", TextSuffixes.tsNone) _
                                 & vbCrLf & vbCrLf & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End Try
                End If
            End Using
        End With
    End Sub

    ''' <summary>
    ''' Blocks edits to the amount when PreventAmountEdit is set and always to the two status
    ''' columns, OCCURRENCES and DAY_OF_PERIOD.
    ''' </summary>
    Private Sub fgDeferredRevenue_BeforeEdit(sender As System.Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgDeferredRevenue.BeforeEdit
        With fgDeferredRevenue
            If e.Col = .Cols("AMOUNT_NET_ACTUAL").Index Then
                If PreventAmountEdit Then
                    e.Cancel = True
                End If
            End If
            Select Case e.Col
                Case .Cols("STATUS_RVH").Index, .Cols("STATUS_RVL").Index, .Cols("OCCURRENCES").Index, .Cols("DAY_OF_PERIOD").Index
                    e.Cancel = True
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Validates deferred-revenue edits with the same account and amount rules as postings; there
    ''' are no project or cost-centre checks here.
    ''' </summary>
    Private Sub fgDeferredRevenue_ValidateEdit(sender As System.Object, e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles fgDeferredRevenue.ValidateEdit
        With fgDeferredRevenue
            If e.Row <= (.Rows.Fixed - 1) Then Exit Sub
            Dim objFMABookingCodes As clsValidFMABookingCodes
            Dim strCurrency As String
            Select Case e.Col
                Case .Cols("ACCOUNT").Index
                    objFMABookingCodes = New clsValidFMABookingCodes(FMACompany)
                    ' The currency again comes from the current row of c1fgInvoices, so account
                    ' checks depend on which invoice is selected.
                    strCurrency = CNullStr(c1fgInvoices(c1fgInvoices.Row, c1fgInvoices.Cols("CURRENCY_CODE").Index))
                    If .Editor.Text.Length = 0 Then
                        MsgBoxTJ(LGS("msgFieldReqd", "Account is required.", _
                                     TextSuffixes.tsNone, .Cols("ACCOUNT").Caption),
                                     MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        e.Cancel = True
                    Else
                        ' The account must exist first, then be valid for that currency; only the
                        ' first failing check is reported.
                        If Not objFMABookingCodes.ValidContraAccount(.Editor.Text) Then
                            MsgBoxTJ(LGS("MsgFieldNotFound", "%1 not found.", TextSuffixes.tsNone, LGS("litContraAccount", "Contra Account", TextSuffixes.tsNone)), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            e.Cancel = True
                        Else
                            If Not objFMABookingCodes.ValidContraAccountCurrency(.Editor.Text, strCurrency) Then
                                MsgBoxTJ(LGS("msgContraAccountNotValidWithCurrency", "The Account is not valid with the currency.", TextSuffixes.tsNone), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                e.Cancel = True
                            End If
                        End If
                    End If
                Case .Cols("AMOUNT_NET_ACTUAL").Index
                    ' A locked amount is cancelled without a message, matching the BeforeEdit
                    ' guard.
                    If PreventAmountEdit Then
                        e.Cancel = True
                        Exit Sub
                    End If

                    ' The same empty, non-numeric and zero checks as on postings, so "0.00" is
                    ' refused but "-12.50" passes.
                    If .Editor.Text.Length = 0 Then
                        MsgBoxTJ(LGS("msgFieldReqd", "Amount is required.", _
                                     TextSuffixes.tsNone, .Cols("AMOUNT_NET_ACTUAL").Caption),
                                     MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        e.Cancel = True
                    ElseIf Not IsNumericTJ(.Editor.Text) Then
                        MsgBoxTJ(LGS("msgFieldInvalid", "%1 is invalid.", _
                                     TextSuffixes.tsNone, .Cols("AMOUNT_NET_ACTUAL").Caption),
                                     MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        e.Cancel = True
                    ElseIf Val(.Editor.Text) = 0 Then
                        MsgBoxTJ(LGS("msgFieldInvalid", "%1 is invalid.", _
                                     TextSuffixes.tsNone, .Cols("AMOUNT_NET_ACTUAL").Caption),
                                     MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        e.Cancel = True
                    End If
            End Select
        End With
    End Sub

End Class
