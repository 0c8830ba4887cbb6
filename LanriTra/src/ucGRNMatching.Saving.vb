Imports System.Data.OleDb
Imports System.IO

Partial Public Class ucGRNMatching
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Decides the exit path from ExitMode and the values shown in the labels. All amounts are read
    ''' back from label texts, so those labels must hold text that CDec and CDbl can parse.
    ''' </summary>
    Private Sub FinishAction()
        Dim blnClose As Boolean
        Dim decPercTolerance As Decimal
        Dim decPriceVarTolerance As Decimal
        Dim strApprovePW As String = ""
        Me.Cursor = Cursors.WaitCursor
        If mdvT58 Is Nothing Then
            ' Company code is quoted by doubling single quotes before it is placed in the SQL.
            mdvT58 = GetView("SELECT T58_VALUE_TOLERANCE, T58_PERCENTAGE_TOLERANCE, T58_PRICE_VARIANCES FROM FMAVIEW.T58_VIEW_ALL_CO WHERE T58_CO = '" & Replace(FMACompany, "'", "''") & "'")
        End If
        ' Second press of Approve after the variance warning made the password box visible. Only
        ' the password is checked here; the difference and variance checks are not repeated.
        If Me.txtApprovePassword.Visible And ExitMode = ExitType.etApprove Then
            'Check the password, and if it's OK, save the GRN matching data and close the screen.
            If DBIsSQLServer() Then
                ' Password is the first eight characters of Par_Data, trimmed. The two queries
                ' differ only in the substring and trim functions of the SQL Server and other
                ' dialects.
                strApprovePW = GetField("SELECT LTRIM(RTRIM(Substring(Par_Data,1,8))) FROM EUROBS.ESPPAR Where Par_DBkey = '0" & Replace(FMACompany, "'", "''") & "T6000700'")
            Else
                strApprovePW = GetField("SELECT Trim(Substr(Par_Data,1,8)) FROM EUROBS.ESPPAR Where Par_DBkey = '0" & Replace(FMACompany, "'", "''") & "T6000700'")
            End If
            ' Compare ignores case, since the third argument of String.Compare is True.
            If String.Compare(Me.txtApprovePassword.Text, strApprovePW, True) = 0 Then
                ' In approve mode SaveGRNMatching sets blnClose to False, so after a successful
                ' approval the control stays open and only the password controls are hidden.
                If SaveGRNMatching(blnClose) Then
                    If blnClose Then RaiseEvent FinishClose()
                    Me.txtApprovePassword.Visible = False
                    Me.lblApprovePassword.Visible = False
                End If
            Else
                Me.Cursor = Cursors.Default
                MsgBoxTJ(LanriTra.modLanguage.LGS("msgPasswordInvalid", "Password invalid."), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Else
            ' Reads the first row of the tolerance view, so the company must have a T58 row.
            decPercTolerance = CDec(mdvT58(0).Item("T58_PERCENTAGE_TOLERANCE"))
            If mblnLinesMatched Then
                If CDec(lblExpProdCostText.Text) <> 0 Then
                    ' Price variance as a percentage of expected product cost: a variance of 50 on
                    ' an expected cost of 1000 gives 5. A zero expected cost gives 0 instead of
                    ' dividing by zero.
                    decPriceVarTolerance = CDbl(lblProdVarText.Text) / CDbl(lblExpProdCostText.Text) * 100
                Else
                    decPriceVarTolerance = 0
                End If
                ' Difference must be exactly zero to approve. This check runs before the variance
                ' check, so a non-zero difference never reaches the password prompt.
                If ExitMode = ExitType.etApprove And CDec(lblOutstandingText.Text) <> 0 Then
                    Me.Cursor = Cursors.Default
                    MsgBoxTJ("This Invoice cannot be approved whilst Difference ≠ 0.00.",
                             MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ElseIf ExitMode = ExitType.etApprove And (decPriceVarTolerance > decPercTolerance Or decPriceVarTolerance < -decPercTolerance) Then
                    ' Reached only when the variance lies outside plus or minus the tolerance.
                    ' With a tolerance of 3, a variance of 5 or -5 needs the password, while
                    ' exactly 3 passes. The percentage is shown rounded to a whole number.
                    Me.Cursor = Cursors.Default
                    MsgBoxTJ(LanriTra.modLanguage.LGS("msgVarianceTooLarge", "Variance is too large (%1%). Password is required.",
                                                            , decPriceVarTolerance.ToString("#,##0")), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    'Enable Password control
                    Me.txtApprovePassword.Visible = True
                    Me.lblApprovePassword.Visible = True
                    Me.txtApprovePassword.Focus()
                ElseIf ExitMode = ExitType.etCancel Then
                    ' Cancel asks for confirmation; answering No leaves the screen open with
                    ' nothing saved.
                    If MsgBoxTJ(LanriTra.modLanguage.LGS("msgCancelConfirm", "Are you sure you want to cancel these changes?"),
                                MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
                        gApp.SendDataToFMA("0")
                        RaiseEvent FinishClose()
                    Else
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If
                Else
                    ' Matching OK; save and close
                    If SaveGRNMatching(blnClose) Then
                        If blnClose Then RaiseEvent FinishClose()
                    End If
                End If
            Else
                ' With no lines matched, approval is refused, while cancel and register close
                ' without saving after sending 0 or 1 to the host.
                If ExitMode = ExitType.etApprove Then
                    Me.Cursor = Cursors.Default
                    MsgBoxTJ(LanriTra.modLanguage.LGS("msgNoGRNs", "No GRNs have been matched."), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    If ExitMode = ExitType.etCancel Then
                        gApp.SendDataToFMA("0")
                    Else
                        gApp.SendDataToFMA("1")
                    End If
                    RaiseEvent FinishClose()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Writes all detail tables and then the header in one transaction and sends the host a code
    ''' for the outcome. CloseForm becomes False after approval, True after either register case,
    ''' and otherwise keeps the caller's value. On an exception it rolls back a transaction not yet
    ''' committed, reports the error, sends 0, raises FinishClose itself and returns False.
    ''' </summary>
    Private Function SaveGRNMatching(Optional ByRef CloseForm As Boolean = True) As Boolean
        Dim SQLTransaction As OleDbTransaction = Nothing
        Dim dt2Table As DataTable
        Try
            ' Connection is opened only when it is not already open.
            If mCnn.State <> ConnectionState.Open Then mCnn.Open()
            SQLTransaction = mCnn.BeginTransaction
            ' Only the update commands join the transaction. The RowUpdating handler passes
            ' e.Command.Transaction to its split-line helpers, which puts those writes in the same
            ' unit.
            Me.mGRNDetailDataAdapter.UpdateCommand.Transaction = SQLTransaction
            Me.mGRNHeaderDataAdapter.UpdateCommand.Transaction = SQLTransaction
            ' Detail tables are written before the header, and each changed row passes through
            ' mGRNDetailDataAdapter_RowUpdating.
            For Each dt2Table In mdsData.Tables
                If dt2Table.TableName.StartsWith("Detail") Then
                    Me.mGRNDetailDataAdapter.Update(dt2Table)
                End If
            Next
            Me.mGRNHeaderDataAdapter.Update(mdsData.Tables("Header"))
            ' Codes below are sent only after the commit succeeds.
            SQLTransaction.Commit()
            SQLTransaction = Nothing
            ' Approval keeps the control open with a wait cursor and Cancel disabled; no
            ' FinishClose follows from this path.
            If ExitMode = ExitType.etApprove Then
                gApp.SendDataToFMA("3")
                Me.Cursor = Cursors.WaitCursor
                Me.btnCancel.Enabled = False
                CloseForm = False
            ElseIf ExitMode = ExitType.etRegister And (mmmMode = MatchingMode.mmNew Or mmmMode = MatchingMode.mmRegistration) Then
                gApp.SendDataToFMA("2")
                OpenDraftEmail()
                CloseForm = True
            ElseIf ExitMode = ExitType.etRegister And mmmMode = MatchingMode.mmApproval Then
                gApp.SendDataToFMA("1")
                CloseForm = True
            End If
            SaveGRNMatching = True
        Catch ex As Exception
            ' Transaction is Nothing when the failure came before BeginTransaction, such as while
            ' opening the connection, or after the commit.
            If Not SQLTransaction Is Nothing Then
                SQLTransaction.Rollback()
            End If
            Me.Cursor = Cursors.Default
            MsgBoxTJ("An error occurred while saving GRN Matching." & vbNewLine & vbNewLine & ex.Message,
                     MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            gTrace.TraceException(ex)
            gApp.SendDataToFMA("0")
            RaiseEvent FinishClose()
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Builds an HTML approval request from every provisionally matched detail row and opens it as
    ''' a draft e-mail. A temporary copy of the invoice document is attached when one exists. Rows
    ''' with zero variance go into the first table and the rest into a Variances table; each table
    ''' appears only if it received a row.
    ''' </summary>
    Private Sub OpenDraftEmail()

        Dim emlEmail As New ValmeLin.clsEmail
        Dim strBody As String
        Dim strTable As String = ""
        Dim strVariances As String = ""
        Dim decExpCost As Decimal
        Dim strFileName As String = ""
        Dim strNewFilePath As String = ""
        Dim blnWithVariance As Boolean = False
        Dim blnWithoutVariance As Boolean = False
        Dim strWorkingStyles As String
        strWorkingStyles = "style=""font-family: verdana; font-size: 10pt;"""
        strBody = "<div " & strWorkingStyles & ">" & "Please respond with ""Approved"" or other decision regarding this invoice." & vbNewLine & vbNewLine
        ' Supplier is shown as the company code, a dash, then the account label text.
        strBody &= "<b>Supplier: </b>" & FMACompany & "-" & Me.lblAccountText.Text & vbNewLine
        strBody &= "<b>Invoice: </b>" & mstrText & vbNewLine
        strBody &= "<b>Voucher: </b>" & Me.lblVoucherText.Text & vbNewLine & vbNewLine
        strTable &= "<table cellspacing=""0"" " & strWorkingStyles & ">"
        strTable &= "<tr style=""font-weight: bold""><th align=""left"" style=""width: 75px"">GRN</th><th align=""left"" style=""width: 100px"">PO Number</th><th align=""left"" style=""width: 400px"" colspan=""2"">Description</th><th align=""right"" style=""padding-right: 10px; width: 100px"">Quantity</th><th align=""left"" style=""width: 100px"">Buyer</th><th align=""right"" style=""width: 150px"">Expected Cost</th><th align=""right"" style=""width: 150px"">Invoiced</th></tr>"
        strVariances &= "<table cellspacing=""0"" " & strWorkingStyles & ">"
        strVariances &= "<tr style=""font-weight: bold""><th align=""left"" style=""width: 75px"">GRN</th><th align=""left"" style=""width: 100px"">PO Number</th><th align=""left"" style=""width: 400px"" colspan=""2"">Description</th><th align=""right"" style=""padding-right: 10px; width: 100px"">Quantity</th><th align=""left"" style=""width: 100px"">Buyer</th><th align=""right"" style=""width: 150px"">Expected Cost</th><th align=""right"" style=""width: 150px"">Invoiced</th><th align=""right"" style=""width: 150px"">Variance</th></tr>"
        For Each dt2Table As DataTable In mdsData.Tables
            If dt2Table.TableName.StartsWith("Detail") Then
                For Each drvRow As DataRowView In dt2Table.DefaultView
                    If drvRow.Item("PROV_MATCH") Then
                        Dim strPONumber As String
                        ' PO number comes from the Header row with the same GRN number; indexing
                        ' the Select result at 0 requires such a row to exist.
                        strPONumber = mdsData.Tables("Header").Select("GRN_NUMBER = " & drvRow.Item("GRNNumber"))(0).Item("PO_NUMBER")
                        decExpCost = 0
                        ' When quantities differ, cost and quantity are summed before the expected
                        ' cost is taken for the matched quantity. QUANTITY 6 with
                        ' QUANTITY_TO_MATCH 4 passes a total quantity of 10 and a matched quantity
                        ' of 4. When they are equal, the line values are passed unchanged.
                        If drvRow.Item("QUANTITY") <> drvRow.Item("QUANTITY_TO_MATCH") Then
                            decExpCost = CalculateLineToMatchValue(drvRow.Item("LINE_COST") + drvRow.Item("VALUE_TO_MATCH"), drvRow.Item("QUANTITY_TO_MATCH"), drvRow.Item("QUANTITY") + drvRow.Item("QUANTITY_TO_MATCH"))
                        Else
                            decExpCost = CalculateLineToMatchValue(drvRow.Item("LINE_COST"), drvRow.Item("QUANTITY_TO_MATCH"), drvRow.Item("QUANTITY"))
                        End If
                        ' Only an exactly zero VARIANCE puts the row in the plain table.
                        If drvRow.Item("VARIANCE") = 0 Then
                            blnWithoutVariance = True
                            strTable &= "<tr>" & _
                                            "<td> " & drvRow.Item("GRNNumber") & "</td>" & _
                                            "<td>" & strPONumber & "</td>" & _
                                            "<td>" & drvRow.Item("PRODUCT_CODE") & "</td>" & _
                                            "<td>" & drvRow.Item("DESCRIPTION") & "</td>" & _
                                            "<td align=""right"" style=""padding-right: 10px;"">" & Format(drvRow.Item("QUANTITY_TO_MATCH"), mstrDefaultIntegerFormat) & "</td>" & _
                                            "<td>" & drvRow.Item("BUYER") & "</td>" & _
                                            "<td align=""right"">" & Format(decExpCost, mstrDefaultNumberFormat) & "</td>" & _
                                            "<td align=""right"">" & Format(drvRow.Item("VALUE_TO_MATCH"), mstrDefaultNumberFormat) & "</td>" & _
                                        "</tr>"
                        Else
                            blnWithVariance = True
                            strVariances &= "<tr>" & _
                                            "<td>" & drvRow.Item("GRNNumber") & "</td>" & _
                                            "<td>" & strPONumber & "</td>" & _
                                            "<td>" & drvRow.Item("PRODUCT_CODE") & "</td>" & _
                                            "<td>" & drvRow.Item("DESCRIPTION") & "</td>" & _
                                            "<td align=""right"" style=""padding-right: 10px;"">" & Format(drvRow.Item("QUANTITY_TO_MATCH"), mstrDefaultIntegerFormat) & "</td>" & _
                                            "<td>" & drvRow.Item("BUYER") & "</td>" & _
                                            "<td align=""right"">" & Format(decExpCost, mstrDefaultNumberFormat) & "</td>" & _
                                            "<td align=""right"">" & Format(drvRow.Item("VALUE_TO_MATCH"), mstrDefaultNumberFormat) & "</td>" & _
                                            "<td align=""right"">" & Format(drvRow.Item("VARIANCE"), mstrDefaultNumberFormat) & "</td>" & _
                                         "</tr>"
                        End If
                    End If
                Next
            End If
        Next
        strTable &= "</table>"
        strVariances &= "</table>"
        If blnWithoutVariance Then strBody &= strTable & vbNewLine & vbNewLine
        If blnWithVariance Then
            strBody &= "<b>Variances</b>" & vbNewLine
            strBody &= strVariances & vbNewLine & vbNewLine
        End If
        ' Other invoice amounts add a block with a comment prompt only when the amount is
        ' non-zero.
        If c1NumOtherAmounts.Value <> 0 Then
            strBody &= "<table cellspacing=""0"" " & strWorkingStyles & ">" & _
                            "<tr><td style=""width: 200px""><b>Other invoice amount: </b></td><td align=""right"">" & c1NumOtherAmounts.Text & "</td></tr>" & _
                        "</table>" & _
                        "Comment:" & vbNewLine & _
                        "<i>(e.g. delivery charge)</i>" & vbNewLine & vbNewLine
        End If
        ' Totals are copied from the label texts as already formatted, not recomputed.
        strBody &= "<table cellspacing=""0"" " & strWorkingStyles & ">"
        'Total expected cost: 
        'P.O. price variance: 
        'Invoice total: 
        strBody &= "<tr><td style=""width: 200px""><b>Total expected cost: </b></td><td align=""right"">" & lblExpProdCostText.Text & "</td></tr>"
        strBody &= "<tr><td style=""width: 200px""><b>P.O. price variance: </b></td><td align=""right"">" & lblProdVarText.Text & "</td></tr>"
        strBody &= "<tr><td style=""width: 200px""><b>Invoice total: </b></td><td align=""right"">" & lblInvoiceAmountText.Text & "</td></tr>"
        strBody &= "</table>" & vbNewLine & vbNewLine
        strBody &= "Additional Information:" & vbNewLine & "<i>(e.g. missing PO/GRN, invoice quantity exceeds matchable quantity, etc)</i>" & "</div>"
        ' Document is copied to the temp folder under its own file name, and that copy is
        ' attached. strFileName and strNewFilePath stay empty when there is no document.
        If InvDocument.Length > 0 AndAlso FileExists(InvDocument) Then
            strFileName = Path.GetFileName(InvDocument)
            strNewFilePath = AddBackslash(Path.GetTempPath) & strFileName
            File.Copy(InvDocument, strNewFilePath, True)
        End If
        emlEmail.Email("Invoice/GRN Approval Request", strBody, strFileName, strNewFilePath)
        ' Temporary copy is removed once the Email call returns.
        If strNewFilePath.Length > 0 AndAlso FileExists(strNewFilePath) Then
            File.Delete(strNewFilePath)
        End If
    End Sub

    Private Sub mGRNDetailDataAdapter_RowUpdated(ByVal sender As Object, ByVal e As System.Data.OleDb.OleDbRowUpdatedEventArgs) Handles mGRNDetailDataAdapter.RowUpdated

    End Sub
    ''' <summary>
    ''' Rewrites the update parameters for each detail row just before its UPDATE runs, inside the
    ''' save transaction. Provisionally matched rows are either split or stamped as matched.
    ''' Unticked rows are unmatched only when this voucher is being unapproved in approval mode;
    ''' every other row is skipped, so no UPDATE is sent for it.
    ''' </summary>
    Private Sub mGRNDetailDataAdapter_RowUpdating(ByVal sender As Object, ByVal e As System.Data.OleDb.OleDbRowUpdatingEventArgs) Handles mGRNDetailDataAdapter.RowUpdating
        Dim blnQtyDiff As Boolean = False
        Dim blnAllocationExists As Boolean = False
        Dim intTickCount As Integer

        intTickCount = Environment.TickCount

        If e.Row.Item("PROV_MATCH") Then
            ' A matched quantity that differs from the line's Quantity parameter marks a partial
            ' match that must be split.
            If e.Row.Item("QUANTITY_TO_MATCH") <> e.Command.Parameters("Quantity").Value Then 'This is a split line.
                blnQtyDiff = True
            End If
            If blnQtyDiff Then
                ' GenCount is raised before InsertSplitLine reads it, so the new line gets the
                ' incremented count.
                e.Command.Parameters("GenCount").Value += 1

                ' LineCost is reduced using the Quantity value before it is lowered on the next
                ' line; swapping the two would price the split on the remaining quantity. With
                ' Quantity 10 and QUANTITY_TO_MATCH 4, Quantity becomes 6. LineCost loses whatever
                ' CalculateLineToMatchValue gives for 4 of 10, rounded to two decimals.
                e.Command.Parameters("LineCost").Value -= System.Math.Round(CalculateLineToMatchValue(e.Command.Parameters("LineCost").Value, e.Row.Item("QUANTITY_TO_MATCH"), e.Command.Parameters("Quantity").Value), 2)
                e.Command.Parameters("Quantity").Value -= e.Row.Item("QUANTITY_TO_MATCH")
                ' Matched part is written as a separate line carrying VALUE_TO_MATCH, while the
                ' original row keeps the remainder with its match fields cleared.
                InsertSplitLine(e.Command.Transaction, e.Command.Parameters("GRNNumber").Value, Trim(e.Command.Parameters("GRNLine").Value), e.Row.Item("QUANTITY_TO_MATCH"), e.Command.Parameters("GenCount").Value, e.Row.Item("VALUE_TO_MATCH"))
                e.Command.Parameters("MatchVoucherGroup").Value = ""
                e.Command.Parameters("MatchVoucherNumber").Value = "000000"
                e.Command.Parameters("MatchUser").Value = ""
                e.Command.Parameters("MatchDate").Value = "00000000"
                e.Command.Parameters("MatchFlag").Value = ""
                e.Command.Parameters("InvoicedAmount").Value = 0
            Else
                ' Full match stamps this voucher, the current user and today's date as yyyyMMdd.
                ' MatchFlag is M on approval and P otherwise.
                e.Command.Parameters("MatchVoucherGroup").Value = mstrVoucherGroup
                e.Command.Parameters("MatchVoucherNumber").Value = mstrVoucherNumber
                e.Command.Parameters("MatchUser").Value = gApp.CurrentFMAUser.UserID
                e.Command.Parameters("MatchDate").Value = Today.ToString("yyyyMMdd")
                e.Command.Parameters("InvoicedAmount").Value = e.Row.Item("VALUE_TO_MATCH")
                If ExitMode = ExitType.etApprove Then
                    e.Command.Parameters("MatchFlag").Value = "M"
                Else
                    e.Command.Parameters("MatchFlag").Value = "P"
                End If
            End If
        Else
            ' VOUCHER must equal the group and number joined with no separator for the row to be
            ' unapproved.
            If mmmMode = MatchingMode.mmApproval And e.Row.Item("VOUCHER").Equals(mstrVoucherGroup & mstrVoucherNumber) Then
                'This detail row is being Unapproved back to Provisional Match.
                'Unallocate anything.
                RemoveSplitLineIfUnapproving(e.Command.Transaction, e.Command.Parameters("GRNNumber").Value, Trim(e.Command.Parameters("GRNLine").Value), e.Command.Parameters("Quantity").Value, blnAllocationExists)
                ' RemoveSplitLineIfUnapproving sets blnAllocationExists. When an allocation exists
                ' the row is skipped and keeps its match; otherwise its match fields are cleared
                ' to the same blank values used for a split remainder.
                If Not blnAllocationExists Then
                    e.Command.Parameters("MatchVoucherGroup").Value = ""
                    e.Command.Parameters("MatchVoucherNumber").Value = "000000"
                    e.Command.Parameters("MatchUser").Value = ""
                    e.Command.Parameters("MatchDate").Value = "00000000"
                    e.Command.Parameters("MatchFlag").Value = ""
                    e.Command.Parameters("InvoicedAmount").Value = 0
                Else
                    e.Status = UpdateStatus.SkipCurrentRow
                End If
            Else
                e.Status = UpdateStatus.SkipCurrentRow
            End If
        End If
        ' mintStartUpdate ends up holding the tick count taken after the last row processed.
        mintStartUpdate = Environment.TickCount

    End Sub

End Class
