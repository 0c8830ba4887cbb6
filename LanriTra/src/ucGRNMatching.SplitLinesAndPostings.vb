Imports System.Data.OleDb
Imports System.Text
Imports C1.Win.C1FlexGrid

Partial Public Class ucGRNMatching
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' The fourth character of a line key is the split generation digit, as GetSplitGRNLineKey
    ''' builds it. A digit above 0 marks a split line. Its quantity is folded back into the "xxx00"
    ''' original, the original's cost is rescaled at its unit price, and the split row is deleted.
    ''' SplitLineRemoved is only set to True and is otherwise left as the caller passed it. A key
    ''' shorter than four characters, or with a non-numeric fourth character, throws.
    ''' </summary>
    Private Sub RemoveSplitLineIfUnapproving(ByVal SQLTrans As OleDbTransaction, ByVal GRNNumber As String, ByVal LineKey As String, ByVal Quantity As Integer, ByRef SplitLineRemoved As Boolean)
        Dim strSQL As String
        Dim sql As StringBuilder
        Dim strOrigKey As String

        ' only need to remove split lines
        If CDbl(LineKey.Substring(3, 1)) > 0 Then

            ' build the new line key
            strOrigKey = LineKey.Substring(0, 3) & "00"

            ' apply the values for the split line to the original line, then delete the split line
            sql = New StringBuilder("BEGIN ")
            ' Quantities are stored times 10000. Both SET expressions use the row's values from
            ' before the update. Example: QUANTITY 30000 (3 units), LINE_COST 300, Quantity 2
            ' gives QUANTITY 50000 and LINE_COST (300 / 3) * (3 + 2) = 500.
            sql.Append("UPDATE EGRN.PRODSD SET QUANTITY = (QUANTITY + " & Quantity * 10000 & "), ")

            If DBIsSQLServer() Then
                ' The casts make the division decimal, so a stored quantity such as 15000 divides
                ' to 1.5 and is not cut to an integer.
                sql.Append("LINE_COST = (CAST(LINE_COST AS decimal) / (CAST(QUANTITY AS decimal) / CAST(10000 AS decimal))) * ((CAST(QUANTITY AS decimal) / CAST(10000 AS decimal)) + " & Quantity & "), ")
            Else
                sql.Append("LINE_COST = (LINE_COST / (QUANTITY / 10000)) * ((QUANTITY / 10000) + " & Quantity & "), ")
            End If

            ' GRN_KEY holds the company in characters 1-3 and the GRN number in characters 4-10.
            sql.Append("GENERATION_COUNT = 0 WHERE SUBSTR(GRN_KEY,1,3) = '" & EscapeSQLText(FMACompany) & "' AND SUBSTR(GRN_KEY,4,7) = '" & EscapeSQLText(GRNNumber) & "' AND GRN_LINE_KEY = '" & EscapeSQLText(strOrigKey) & "'; ")
            sql.Append("DELETE FROM EGRN.PRODSD WHERE SUBSTR(GRN_KEY,1,3) = '" & EscapeSQLText(FMACompany) & "' AND SUBSTR(GRN_KEY,4,7) = '" & EscapeSQLText(GRNNumber) & "' AND GRN_LINE_KEY = '" & EscapeSQLText(LineKey) & "' ; ")
            sql.Append(" END; ")

            strSQL = SQLSpecificDB(sql.ToString)
            ' Runs in the caller's transaction, so the merge and the delete commit or roll back
            ' together with the rest of the caller's work.
            ExecuteSQL(strSQL, Nothing, mCnn, SQLTrans)

            SplitLineRemoved = True

            End If

    End Sub

    ''' <summary>
    ''' Copies the original line row into a new row under the split key, with quantity Quantity
    ''' times 10000. The line cost is prorated to that quantity: LINE_COST 500 over 5 units with
    ''' Quantity 2 gives 200. The invoiced amount is Value in hundredths (12.34 becomes 1234). The
    ''' new row is stamped with today's date, the current user and this control's voucher. This
    ''' statement itself leaves the original row unchanged.
    ''' </summary>
    Private Sub InsertSplitLine(ByVal SQLTrans As OleDbTransaction, ByVal GRNNumber As String, ByVal GRNLine As String, ByVal Quantity As Integer, ByVal GenCount As Integer, ByVal Value As Decimal)

        Dim sql As StringBuilder
        Dim strSQL As String
        Dim strFlag As String
        Dim strSplitLineKey As String = ""

        strSplitLineKey = GetSplitGRNLineKey(GRNLine, GenCount)
        If ExitMode = ExitType.etApprove Then
            strFlag = "M"
        Else
            strFlag = "P"
        End If

        sql = New StringBuilder("INSERT INTO EGRN.PRODSD (ACCOUNT_KEY, GRN_KEY, ANALYSIS_TYPE, ANALYSIS_CODES, PRODUCT_CODE, DESCRIPTION, ")
        sql.Append("QUANTITY, U_O_M_OURS, U_O_M_SUPPLIER, LINE_COST, INVOICED_AMT, UNIT_PRICE_OURS, UNIT_PRICE_SUPP, WARNING, MATCH_FLAG, MATCH_V_GROUP, ")
        sql.Append("MATCH_V_NUMBER, MATCH_DATE, MATCH_USER, STOPPED_DATE, STOPPED_USER, VARIANCE_ACCOUNT, CHARGED_ACCOUNT, ACCRUAL_ACCOUNT, ")
        sql.Append("GENERATION_COUNT, GRN_LINE_KEY) SELECT ACCOUNT_KEY, GRN_KEY, ANALYSIS_TYPE, ANALYSIS_CODES, PRODUCT_CODE, DESCRIPTION, ")
        sql.Append("'" & Quantity * 10000 & "', U_O_M_OURS, U_O_M_SUPPLIER,")

        If DBIsSQLServer() Then
            ' Quantity is divided by the decimal-cast stored units, so the ratio keeps its
            ' fraction.
            sql.Append(" (CAST(LINE_COST AS decimal) * (" & Quantity & " / (CAST(QUANTITY AS decimal) / CAST(10000 AS decimal)))), ")
        Else
            sql.Append(" (LINE_COST * (" & Quantity & " / (QUANTITY / 10000))), ")
        End If

        ' The match date is written as yyyyMMdd. The flag chosen above decides whether the copy
        ' counts as approved or provisional.
        sql.Append(Value * 100 & ", UNIT_PRICE_OURS, UNIT_PRICE_SUPP, WARNING, '" & strFlag & "', '" & EscapeSQLText(mstrVoucherGroup) & "', '" & EscapeSQLText(mstrVoucherNumber) & "', '" & DateTime.Today.ToString("yyyyMMdd") & "', '" & _
                   EscapeSQLText(gApp.CurrentFMAUser.UserID) & "', STOPPED_DATE, STOPPED_USER, VARIANCE_ACCOUNT, CHARGED_ACCOUNT, ACCRUAL_ACCOUNT,")
        ' If no row matches the company, the GRN and the trimmed line key, nothing is inserted.
        ' The new row's GENERATION_COUNT is 0.
        sql.Append(" 0, '" & EscapeSQLText(strSplitLineKey) & "' FROM EGRN.PRODSD WHERE SUBSTR(GRN_KEY,1,3) = '" & EscapeSQLText(FMACompany) & "' AND SUBSTR(GRN_KEY,4,7) = '" & EscapeSQLText(GRNNumber) & "'")

        If DBIsSQLServer() Then
            ' Trimming the stored key lets padded keys match GRNLine.
            sql.Append(" AND LTRIM(RTRIM(GRN_LINE_KEY)) = '" & EscapeSQLText(GRNLine) & "'")
        Else
            sql.Append(" AND Trim(GRN_LINE_KEY) = '" & EscapeSQLText(GRNLine) & "'")
        End If

        strSQL = SQLSpecificDB(sql.ToString)
        ExecuteSQL(strSQL, Nothing, mCnn, SQLTrans)

    End Sub

    ''' <summary>
    ''' Only a GenCount of 9 returns False; any other value, including 10 or a negative number,
    ''' returns True.
    ''' </summary>
    Private Function SplitAllowed(ByVal GenCount As Integer) As Boolean
        SplitAllowed = True

        If GenCount = 9 Then
            SplitAllowed = False
        End If
    End Function

    ''' <summary>
    ''' Keeps the first three characters and writes GenCount as the fourth: "00100" with 2 gives
    ''' "00120". A GenCount of 10 or more makes the key longer than five characters.
    ''' </summary>
    Private Function GetSplitGRNLineKey(ByVal OriginalKey As String, ByVal GenCount As Integer) As String
        GetSplitGRNLineKey = OriginalKey.Substring(0, 3) & GenCount & "0"
    End Function

    ''' <summary>
    ''' For provisionally matched headers it sets the match user, date and voucher, then the
    ''' invoiced, outstanding and provisional amounts. The voucher is blanked to "  "/"000000"
    ''' unless every detail line of the GRN is on this invoice. In approval mode, headers that are
    ''' not matched have their match fields cleared. Otherwise the row is skipped and not written.
    ''' </summary>
    Private Sub mGRNHeaderDataAdapter_RowUpdating(ByVal sender As Object, ByVal e As OleDbRowUpdatingEventArgs) Handles mGRNHeaderDataAdapter.RowUpdating

        Dim blnCheckAmountSame As Boolean = False

        If CBool(e.Row("PROV_MATCH")) Then

            e.Command.Parameters("MatchUser").Value = gApp.CurrentFMAUser.UserID
            e.Command.Parameters("MatchDate").Value = DateTime.Today.ToString("yyyyMMdd")

            If Not AllForSameInvoice(CStr(e.Row.Item("GRN_NUMBER"))) Then
                e.Command.Parameters("MatchVoucherGroup").Value = "  "
                e.Command.Parameters("MatchVoucherNumber").Value = "000000"
            Else
                If AllForSameInvoice(CStr(e.Row.Item("GRN_NUMBER"))) Then
                    e.Command.Parameters("MatchVoucherGroup").Value = mstrVoucherGroup
                    e.Command.Parameters("MatchVoucherNumber").Value = mstrVoucherNumber
                End If
            End If


            If ExitMode = ExitType.etApprove Then
                blnCheckAmountSame = True
                e.Command.Parameters("InvoicedAmount").Value = CalculateAmounts(e.Row.Item("GRN_NUMBER"), "M", False)
                ' Outstanding = ORIGINAL_AMT - invoiced - STOPPED_AMT; e.g. 1000 - 600 - 100 =
                ' 300.
                e.Command.Parameters("OustandingAmount").Value = e.Row.Item("ORIGINAL_AMT") - e.Command.Parameters("InvoicedAmount").Value - e.Row.Item("STOPPED_AMT")

                e.Command.Parameters("MatchUser").Value = gApp.CurrentFMAUser.UserID
                e.Command.Parameters("MatchDate").Value = DateTime.Today.ToString("yyyyMMdd")
            Else
                ' On a provisional exit the user and date stamped above are replaced with blanks
                ' and zeros.
                e.Command.Parameters("InvoicedAmount").Value = 0
                e.Command.Parameters("MatchUser").Value = ""
                e.Command.Parameters("MatchDate").Value = "00000000"

            End If

            ' When approving, only lines already flagged "P" are counted, not the ticked ones
            ' being approved now; on a provisional exit the ticked lines also count.
            e.Command.Parameters("ProvMatchAmount").Value = CalculateAmounts(e.Row.Item("GRN_NUMBER"), "P", blnCheckAmountSame)
            e.Command.Parameters("LastChangedDate").Value = DateTime.Today.ToString("yyyyMMdd")
            e.Command.Parameters("LastChangedTime").Value = DateTime.Now.ToString("HHmm")

        ElseIf mmmMode = MatchingMode.mmApproval Then
            e.Command.Parameters("MatchUser").Value = ""
            e.Command.Parameters("MatchDate").Value = "00000000"
            e.Command.Parameters("MatchVoucherGroup").Value = ""
            e.Command.Parameters("MatchVoucherNumber").Value = ""
            e.Command.Parameters("ProvMatchAmount").Value = CalculateAmounts(e.Row.Item("GRN_NUMBER"), "P", False)
            e.Command.Parameters("LastChangedDate").Value = DateTime.Today.ToString("yyyyMMdd")
            e.Command.Parameters("LastChangedTime").Value = DateTime.Now.ToString("HHmm")
        Else
            e.Status = UpdateStatus.SkipCurrentRow
        End If

    End Sub

    ''' <summary>
    ''' Sums line costs for rows of the GRN's detail table that are ticked PROV_MATCH, or whose
    ''' MATCH_FLAG equals MatchChar. With CheckMatchFlagOnly set, the tick is ignored. A non-empty,
    ''' non-zero QUANTITY_TO_MATCH that differs in text from QUANTITY prorates the cost, e.g. cost
    ''' 300, quantity 3, to match 1 gives 100. Otherwise the full LINE_COST is added.
    ''' </summary>
    Private Function CalculateAmounts(ByVal GRNNumber As String, ByVal MatchChar As Char, Optional ByVal CheckMatchFlagOnly As Boolean = False) As Decimal

        Dim dtDetail As DataTable
        Dim intLop As Integer
        Dim decTotal As Decimal
        Dim blnFlagCheck As Boolean = False

        dtDetail = mdsData.Tables("Detail" & GRNNumber)
        decTotal = 0

        For intLop = 0 To dtDetail.Rows.Count - 1

            If CheckMatchFlagOnly Then
                blnFlagCheck = False
            Else
                blnFlagCheck = CBool(dtDetail.Rows(intLop).Item("PROV_MATCH"))
            End If

            If blnFlagCheck Or dtDetail.Rows(intLop).Item("MATCH_FLAG").ToString = MatchChar Then
                If dtDetail.Rows(intLop).Item("QUANTITY_TO_MATCH").ToString.Length > 0 AndAlso CDec(dtDetail.Rows(intLop).Item("QUANTITY_TO_MATCH")) <> 0 And dtDetail.Rows(intLop).Item("QUANTITY").ToString <> dtDetail.Rows(intLop).Item("QUANTITY_TO_MATCH").ToString Then
                    decTotal += CNullDec(dtDetail.Rows(intLop).Item("LINE_COST") * (dtDetail.Rows(intLop).Item("QUANTITY_TO_MATCH") / dtDetail.Rows(intLop).Item("QUANTITY")))
                Else
                    decTotal += CNullDec(dtDetail.Rows(intLop).Item("LINE_COST"))
                End If

            End If
        Next

        dtDetail = Nothing

        Return decTotal

    End Function

    ''' <summary>
    ''' Takes the first non-empty INVOICE_VOUCHER among the grid rows of this GRN as the reference.
    ''' Every later row must equal that reference and also the current group and number joined. The
    ''' first row is never checked against the current voucher, so a GRN with one detail row, or
    ''' none, returns True.
    ''' </summary>
    Private Function AllForSameInvoice(ByVal GRNNumber As String) As Boolean

        Dim intLop As Integer

        Dim blnAllSameInvoice As Boolean = True
        Dim strGRNInvoiceVoucher As String
        strGRNInvoiceVoucher = ""

        With fgGRNDetail

            For intLop = .Rows.Fixed + .Rows.Frozen To .Rows.Count - 1
                If .Rows(intLop).Item("GRNNumber").Equals(GRNNumber) Then
                    If strGRNInvoiceVoucher.Length = 0 Then
                        strGRNInvoiceVoucher = .Rows(intLop).Item("INVOICE_VOUCHER").ToString
                    Else
                        If strGRNInvoiceVoucher <> .Rows(intLop).Item("INVOICE_VOUCHER").ToString Or strGRNInvoiceVoucher <> mstrVoucherGroup & mstrVoucherNumber Then
                            blnAllSameInvoice = False
                            Exit For
                        End If
                    End If
                End If
            Next

        End With

        Return blnAllSameInvoice

    End Function

    ''' <summary>
    ''' Withdraws every provisional ("P") match for a voucher in one transaction. Per-GRN totals of
    ''' those lines are read first. One batch then subtracts each total from its header's
    ''' PROV_MATCH_AMT, clears the voucher and flag on those lines, and clears headers that carry
    ''' the voucher, setting their amount to 0. Example: lines of 100 and 50 under a header of 400
    ''' carrying another voucher leave 250. On any error the transaction is rolled back, the error
    ''' is shown, and "0" is sent to FMA.
    ''' </summary>
    Public Sub DeleteInvoice(ByVal VoucherGroup As String, ByVal VoucherNumber As String)
        Dim strSQL As String
        Dim sql As StringBuilder
        Dim dtItems As DataView
        Dim rowD As DataRowView
        Dim objTrans As OleDbTransaction = Nothing

        Try

            Me.Cursor = Cursors.WaitCursor

            mCnn = New OleDbConnection(ConnectionString)
            mCnn.Open()
            objTrans = mCnn.BeginTransaction()

            strSQL = "SELECT GRN_KEY, SUM(LINE_COST) AS LINES_TOTAL FROM EGRN.PRODSD WHERE MATCH_V_GROUP = '" & EscapeSQLText(VoucherGroup) & "' AND MATCH_V_NUMBER = '" & EscapeSQLText(VoucherNumber) & "' AND MATCH_FLAG = 'P' GROUP BY GRN_KEY"
            sql = New StringBuilder("BEGIN ")

            dtItems = GetView(strSQL, False)
            For Each rowD In dtItems

                ' The header decrement covers every GRN with "P" lines for the voucher, including
                ' headers carrying a different voucher.
                sql.Append("UPDATE EGRN.PRODSH SET PROV_MATCH_AMT = (PROV_MATCH_AMT - " & rowD.Item("LINES_TOTAL") & ") WHERE GRN_KEY = '" & EscapeSQLText(rowD.Item("GRN_KEY").ToString) & "' ; ")

            Next

            sql.Append("UPDATE EGRN.PRODSD SET MATCH_V_GROUP = '', MATCH_V_NUMBER = '000000', MATCH_FLAG = '' WHERE MATCH_V_GROUP = '" & EscapeSQLText(VoucherGroup) & "' AND MATCH_V_NUMBER = '" & EscapeSQLText(VoucherNumber) & "' AND MATCH_FLAG = 'P' ; ")
            sql.Append("UPDATE EGRN.PRODSH SET MATCH_V_GROUP = '', MATCH_V_NUMBER = '000000', PROV_MATCH_AMT = 0 WHERE MATCH_V_GROUP = '" & EscapeSQLText(VoucherGroup) & "' AND MATCH_V_NUMBER = '" & EscapeSQLText(VoucherNumber) & "' ; ")
            sql.Append(" END; ")
            strSQL = SQLSpecificDB(sql.ToString)
            ExecuteSQL(strSQL, Nothing, mCnn, objTrans)
            objTrans.Commit()

            mCnn.Close()

            Me.Cursor = Cursors.Default

        Catch ex As Exception

            If Not objTrans Is Nothing Then
                objTrans.Rollback()
            End If

            If Not mCnn Is Nothing Then
                mCnn.Close()
            End If

            Me.Cursor = Cursors.Default

            gTrace.TraceException(ex)

            MsgBoxTJ("An error occurred while deleting the invoice." & ControlChars.NewLine & ControlChars.NewLine & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, "", 0L, "", Nothing, CType(-1, MessageBoxDefaultButton))
            gApp.SendDataToFMA("0")
        End Try

    End Sub

    ''' <summary>
    ''' Doubles single quotes for use inside SQL literals: O'Neil becomes O''Neil. Nothing gives "".
    ''' </summary>
    Private Function EscapeSQLText(ByVal Value As String) As String
        If Value Is Nothing Then
            Return ""
        End If
        Return Value.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Walks every "Detail" table sorted by GRN and line key and emits a line for each ticked row.
    ''' Accrual lines post the value less the variance; price variance lines follow, for non-zero
    ''' variances only. All accrual lines come before all variance lines. A final "E" line is added
    ''' only when something was posted; otherwise the result is "".
    ''' </summary>
    Public Function ReturnPostings() As String
        Dim strPosting As String = ""
        Dim strTempPosting As String = ""
        Dim strTempVariance As String = ""

        For Each tableData As DataTable In mdsData.Tables
            If tableData.TableName.StartsWith("Detail") Then

                tableData.DefaultView.Sort = "GRNNumber, GRN_LINE_KEY"

                For Each rowToPost As DataRowView In tableData.DefaultView
                    If CBool(rowToPost.Item("PROV_MATCH")) Then
                        ' Amounts are in hundredths over 11 digits, with a leading space when
                        ' positive and "-" when negative: 125.50 - 5.50 gives " 00000012000".
                        strTempPosting = strTempPosting & GetAccountNumber(AccountType.atAccrual, CStr(rowToPost.Item("ACCRUAL_ACCOUNT_H")), CStr(rowToPost.Item("ACCRUAL_ACCOUNT_D"))) & _
                                        "RGR " & rowToPost.Item("GRNNumber").ToString.PadRight(9) & _
                                        mstrText.PadRight(12) & _
                                        Format((rowToPost.Item("VALUE_TO_MATCH") - rowToPost.Item("VARIANCE")) * 100, "\ 00000000000;-00000000000") & ControlChars.NewLine

                        If rowToPost.Item("VARIANCE") <> 0 Then

                            strTempVariance = strTempVariance & GetAccountNumber(AccountType.atVariance, CStr(rowToPost.Item("VARIANCE_ACCOUNT_H")), CStr(rowToPost.Item("VARIANCE_ACCOUNT_D"))) & _
                                                rowToPost.Item("ANALYSIS_TYPE") & rowToPost.Item("ANALYSIS_CODES") & _
                                                "GRN " & rowToPost.Item("GRNNumber").ToString.PadRight(8) & _
                                                Format(rowToPost.Item("VARIANCE") * 100, "\ 00000000000;-00000000000") & ControlChars.NewLine
                        End If
                    End If
                Next
            End If

        Next

        strPosting = strTempPosting & strTempVariance

        If strPosting.Length > 0 Then
            strPosting += "E" & ControlChars.NewLine
        End If

        Me.Cursor = Cursors.Default

        Return strPosting

    End Function

    ''' <summary>
    ''' A detail account wins unless it is blank or "0000000"; then the header account is used. If
    ''' both are empty, a variance uses the first T58 price variance account, but an accrual returns
    ''' the header value as it stands, blank or zeros.
    ''' </summary>
    Private Function GetAccountNumber(ByVal Type As AccountType, ByVal HeaderAccount As String, ByVal DetailAccount As String) As String

        If Trim(DetailAccount) = "0000000" Or Trim(DetailAccount) = "" Then
            If Trim(HeaderAccount) = "0000000" Or Trim(HeaderAccount) = "" Then
                If Type = AccountType.atVariance Then
                    GetAccountNumber = mdvT58.Item(0)("T58_PRICE_VARIANCES")
                Else
                    GetAccountNumber = HeaderAccount
                End If
            Else
                GetAccountNumber = HeaderAccount
            End If
        Else
            GetAccountNumber = DetailAccount
        End If
    End Function

    ''' <summary>
    ''' Refreshes the headers for the typed text, passing whether the box is empty. If nothing is
    ''' found, it reloads with the previous text, puts the typed text back in the box and warns, so
    ''' the grid keeps the last successful result.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click

        Dim strSearchReset As String

        strSearchReset = ""

        If mblnLoaded Then
            mblnLoaded = False

            chSelected.Checked = False

            Call RefreshHeaderData(False, txtPONumberSearch.Text.Trim.Length = 0)

            Call ResizeControl()

            If fgGRNs.Row = -1 Then

                'not found set back to last and refresh
                strSearchReset = txtPONumberSearch.Text
                txtPONumberSearch.Text = mstrPreviousSearchText
                Call RefreshHeaderData(False, txtPONumberSearch.Text.Length = 0)
                Call ResizeControl()
                'reset back to what was keyed in
                txtPONumberSearch.Text = strSearchReset

                MsgBoxTJ("Search Item not found.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, "", 0L, "", Nothing, CType(-1, MessageBoxDefaultButton))

                txtPONumberSearch.Focus()

            Else
                mstrPreviousSearchText = txtPONumberSearch.Text
            End If
            mblnLoaded = True
        End If
    End Sub

    ''' <summary>
    ''' Only the text drawn for each detail cell is passed through GetCharTrans.
    ''' </summary>
    Private Sub fgGRNDetail_OwnerDrawCell(sender As Object, e As OwnerDrawCellEventArgs) Handles fgGRNDetail.OwnerDrawCell
        e.Text = GetCharTrans(e.Text, False)
    End Sub

End Class
