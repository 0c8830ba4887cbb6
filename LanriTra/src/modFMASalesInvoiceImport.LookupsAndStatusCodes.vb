Imports System.Data.OleDb
Imports System.Data.SqlClient

Partial Module modFMASalesInvoiceImport

#Region " PUNCHOUT "

    ''' <summary>
    ''' Maps the two-letter usage code from GetVoucherType to an upper-case localised literal
    ''' through LGS, passing an English fallback text. Both "ID" and "CC" give the invoice literal.
    ''' Any other code, including the empty string returned when no parameter row exists, falls
    ''' through the Select and yields an empty description.
    ''' </summary>
    Private Function GetVoucherTypeDescription(ByVal VoucherGroup As String, ByRef FMACompany As String) As String
        Dim VoucherTypeDescription As String = ""

        Select Case GetVoucherType(VoucherGroup, FMACompany)
            Case "ID" 'invoice
                VoucherTypeDescription = LGS("litInvoiceUpper", "INVOICE")

            Case "CD"
                VoucherTypeDescription = LGS("litCreditNoteUpper", "CREDIT NOTE")
            Case "IC"
                VoucherTypeDescription = LGS("litDebitNoteUpper", "DEBIT NOTE")
            Case "CC"
                VoucherTypeDescription = LGS("litInvoiceUpper", "INVOICE")
        End Select

        Return VoucherTypeDescription
    End Function

    ''' <summary>
    ''' Reads the type-71 parameter rows in EUROBS.ESPPAR whose key starts with '0', the company and
    ''' '71' and whose key characters 9-10 equal the voucher group. It takes the three-character
    ''' usage code held at PAR_DATA positions 26-28. Only the first matching row is used, and its
    ''' first two characters are returned, so a stored code such as "IDx" comes back as "ID".
    ''' </summary>
    Private Function GetVoucherType(ByVal VoucherGroup As String, ByRef FMACompany As String) As String

        Dim dvVoucherTypes As DataView = GetView(SQLSpecificDB("SELECT Substr(PAR_DATA,26,3) AS T71_USAGE_CODE FROM EUROBS.ESPPAR Where PAR_DBKEY Like '0" & SqlQuote(FMACompany) & "71%'" & _
                                  "And Substr(PAR_DBKEY,9,2) = '" & SqlQuote(VoucherGroup) & "'"), False)

        If dvVoucherTypes.Count > 0 Then
            ' Left trims the three-character usage code to the two letters that
            ' GetVoucherTypeDescription switches on.
            Return Left(dvVoucherTypes(0)("T71_USAGE_CODE"), 2)
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Returns the first FMA_INV.CONTROL row for the company, or Nothing when there is none, so
    ''' callers must test for Nothing before reading columns.
    ''' </summary>
    Private Function GetCompanyInfoFromInvControl(ByRef FMACompany As String) As DataRow
        Dim dvReturn As DataView = GetView("SELECT * FROM FMA_INV.CONTROL WHERE COMPANY = '" & SqlQuote(FMACompany) & "'", False)
        If dvReturn.Count > 0 Then Return dvReturn.Item(0).Row
        Return Nothing
    End Function

    ''' <summary>
    ''' Resets the status of a batch of imported invoices in one round trip. Every INVOICE_ID in the
    ''' view goes into a single IN list, and the header and its four child tables are updated inside
    ''' one server-side transaction, so either all five tables are cleared or none are.
    ''' </summary>
    Private Sub ClearStatusCodes(Invoices As DataView)

        ' The ids are held as Long, so joining them into the IN list needs no quoting. Only the
        ' status and user go through parameters.
        Dim invoiceIds As New List(Of Long)

        Using command As New SqlClient.SqlCommand
            ' Status is set to NULL here, unlike RejectInvoiceImport, which writes 0 into child
            ' rows it resets.
            command.Parameters.AddWithValue("@STATUS", DBNull.Value)
            command.Parameters.AddWithValue("@UPDATED_BY", gApp.CurrentFMAUSER.UserId)

            For Each drv As DataRowView In Invoices
                ' The row value is converted implicitly to Long, so a non-numeric INVOICE_ID
                ' throws before any SQL is sent.
                invoiceIds.Add(drv("INVOICE_ID"))
            Next

            ' The batch uses GETDATE and BEGIN/COMMIT TRANSACTION, which are T-SQL, and it runs
            ' through a SqlCommand, so this path works only against SQL Server. Only the header
            ' also records who made the change and when.
            command.CommandText =
                    "
                               BEGIN TRANSACTION

                               UPDATE FMAIF.SALES_INVOICES Set 
                                            STATUS = @STATUS, 
                                            UPDATED_BY = @UPDATED_BY, 
                                            UPDATED_AT = GETDATE()
                               WHERE INVOICE_ID In (" & String.Join(",", invoiceIds) & ");

                               UPDATE FMAIF.SALES_INVOICE_LINES Set 
                                            STATUS = @STATUS
                               WHERE INVOICE_ID In (" & String.Join(",", invoiceIds) & ");
                               
                               UPDATE FMAIF.SALES_INVOICE_POSTINGS Set 
                                            STATUS = @STATUS
                               WHERE INVOICE_ID In (" & String.Join(",", invoiceIds) & ");
                               
                               UPDATE FMAIF.SALES_INVOICE_RVH Set 
                                            STATUS = @STATUS
                               WHERE INVOICE_ID In (" & String.Join(",", invoiceIds) & ");

                               UPDATE FMAIF.SALES_INVOICE_RVL Set 
                                            STATUS = @STATUS
                               WHERE INVOICE_ID In (" & String.Join(",", invoiceIds) & ");

                               COMMIT TRANSACTION
                               "

            ExecuteSQL(command, Nothing, True)

        End Using


    End Sub

    Private Sub RejectInvoiceImport(InvoiceImportId As Long, ErrorCode As FMASalesInvoiceImportStatusCode, ByRef FMACompany As String, Optional ByVal InvoiceLineId As Long = -1, Optional ByVal InvoicePostingId As Long = -1, Optional ByVal InvoiceRVHId As Long = -1, Optional ByVal InvoiceRVLId As Long = -1)
        ' Reject invoice 
        If gApp.HostType = HostTypes.HOST_WINDOWS Then
            ' On a Windows host the statement uses the SQL Server GETDATE. Otherwise it uses the
            ' Oracle SYSDATE. The company and user are quoted through SqlQuote, while the numeric
            ' ids and the enum are concatenated as plain numbers.
            ExecuteSQL("UPDATE FMAIF.SALES_INVOICES SET STATUS = " & ErrorCode & ", UPDATED_BY = '" & SqlQuote(gApp.CurrentFMAUSER.UserId) & "', UPDATED_AT = GETDATE() WHERE COMPANY = '" & SqlQuote(FMACompany) &
                   "' AND INVOICE_ID = " & InvoiceImportId)
        Else
            ExecuteSQL("UPDATE FMAIF.SALES_INVOICES SET STATUS = " & ErrorCode & ", UPDATED_BY = '" & SqlQuote(gApp.CurrentFMAUSER.UserId) & "', UPDATED_AT = SYSDATE WHERE COMPANY = '" & SqlQuote(FMACompany) &
                   "' AND INVOICE_ID = " & InvoiceImportId)
        End If

        ' A line is flagged only when both the line id and the posting id are supplied. A line id
        ' on its own still resets all lines.
        If InvoiceLineId >= 0 And InvoicePostingId >= 0 Then
            ExecuteSQL("UPDATE FMAIF.SALES_INVOICE_LINES SET STATUS = " & ErrorCode &
                   " WHERE INVOICE_ID = " & InvoiceImportId & " AND INVOICE_LINE_ID = " & InvoiceLineId)
        Else
            ' Without a specific line, every line of the invoice is reset to 0, which clears the
            ' marks left by an earlier rejection.
            ExecuteSQL("UPDATE FMAIF.SALES_INVOICE_LINES SET STATUS = 0 WHERE INVOICE_ID = " & InvoiceImportId)
        End If


        ' The posting update also filters on InvoiceLineId, so the caller should pass the line
        ' that owns the posting.
        If InvoicePostingId >= 0 Then
            ExecuteSQL("UPDATE FMAIF.SALES_INVOICE_POSTINGS SET STATUS = " & ErrorCode &
                   " WHERE INVOICE_ID = " & InvoiceImportId & " AND INVOICE_LINE_ID = " & InvoiceLineId & " AND INVOICE_POSTING_ID = " & InvoicePostingId)
        Else
            ' Without a specific posting, every posting of the invoice is reset to 0.
            ExecuteSQL("UPDATE FMAIF.SALES_INVOICE_POSTINGS SET STATUS = 0 WHERE INVOICE_ID = " & InvoiceImportId)
        End If


        If InvoiceRVHId >= 0 Then
            ExecuteSQL("UPDATE FMAIF.SALES_INVOICE_RVH SET STATUS = " & ErrorCode &
                   " WHERE INVOICE_ID = " & InvoiceRVHId)
        End If

        ' The RVL row is narrowed by invoice, line, posting and RVL id together. RVL rows are
        ' never reset when no RVL id is given.
        If InvoiceRVLId >= 0 Then
            ExecuteSQL("UPDATE FMAIF.SALES_INVOICE_RVL SET STATUS = " & ErrorCode &
                   " WHERE INVOICE_ID = " & InvoiceImportId & " AND INVOICE_LINE_ID = " & InvoiceLineId & " AND INVOICE_POSTING_ID = " & InvoicePostingId &
                   " AND INVOICE_RVL_ID = " & InvoiceRVLId)
        End If

    End Sub

    ''' <summary>
    ''' Computes the payment due date, or the discount date when GetDiscountDate is True, from the
    ''' company's payment-terms row. It loads every term for the company and then filters in memory
    ''' on the terms code. The days value and the method come from the T93_ columns or the T93_D1_
    ''' discount columns. With no matching terms row, the invoice date itself is returned.
    ''' </summary>
    Public Function GetDueDate(ByVal PaymentTerms As String, ByVal InvoiceDate As Date, ByRef FMACompany As String, Optional ByVal GetDiscountDate As Boolean = False) As Date
        Dim DueDate As Date
        ' The Using block disposes the view once the date has been worked out. The RowFilter below
        ' applies only to this in-memory copy.
        Using dvPaymentTerms As DataView = GetView("SELECT * FROM FMAVIEW.T93_VIEW_ALL_CO WHERE T93_CO = '" & SqlQuote(FMACompany) & "'", False)
            With dvPaymentTerms
                .RowFilter = "T93_PAY_TERMS_CODE = '" & SqlQuote(PaymentTerms) & "'"
                If .Count > 0 Then
                    Dim DueIn As Long
                    Dim NumberOfMonthsToAdd As Long
                    If Not GetDiscountDate Then
                        'Returns payment due date
                        DueIn = CNullLng(.Item(0)("T93_DAYS"))
                        ' A numeric method gives a month count, "P" counts as one month, and
                        ' anything else, blank included, gives -1, which selects the plain day
                        ' offset below.
                        If IsNumericTJ(.Item(0)("T93_METHOD")) Then
                            NumberOfMonthsToAdd = .Item(0)("T93_METHOD")
                        ElseIf CNullStr(.Item(0)("T93_METHOD")) = "P" Then
                            NumberOfMonthsToAdd = 1
                        Else
                            NumberOfMonthsToAdd = -1
                        End If
                    Else
                        'Returns discount payment perdiod date
                        DueIn = CNullLng(.Item(0)("T93_D1_DAYS"))
                        If IsNumericTJ(.Item(0)("T93_D1_METHOD")) Then
                            NumberOfMonthsToAdd = .Item(0)("T93_D1_METHOD")
                        ElseIf CNullStr(.Item(0)("T93_D1_METHOD")) = "P" Then
                            NumberOfMonthsToAdd = 1
                        Else
                            NumberOfMonthsToAdd = -1
                        End If
                    End If
                    ' For a negative month count the days are a simple offset. For example, 15
                    ' March plus 30 days gives 14 April.
                    If NumberOfMonthsToAdd < 0 Then
                        DueDate = InvoiceDate.AddDays(DueIn)
                    Else
                        ' For a month count the days value is the day of month, and the month is
                        ' moved on by the method plus one. Method "P" (1) with 20 days from 15
                        ' March gives DateSerial(year, 5, 20) = 20 May. Method 0 with 0 days gives
                        ' DateSerial(year, 4, 0), which DateSerial rolls back to 31 March, the
                        ' last day of the invoice month.
                        NumberOfMonthsToAdd = NumberOfMonthsToAdd + 1
                        'NEED TO ADD ONE MONTH TO THE METHOD AS IF THIS IS BLANK IT BECOMES P AT TIME OF PAYMENT
                        DueDate = DateSerial(Year(InvoiceDate), Month(InvoiceDate) + NumberOfMonthsToAdd, DueIn)
                    End If
                Else
                    DueDate = InvoiceDate  'NO RECORD ON FILE, PAYMENT DUE DATE IS SAME AS INVOICE DATE
                End If
            End With
        End Using
        Return DueDate
    End Function

    ''' <summary>
    ''' Discount is allowed when the terms row has a non-blank first-discount method, the same field
    ''' GetDueDate reads in discount mode. The terms code is quoted with Replace, which does the
    ''' same as SqlQuote.
    ''' </summary>
    Public Function PaymentTermsDiscountAllowed(ByRef PaymentTerms As String, ByRef FMACompany As String) As Boolean
        Return (CNullStr(GetField("SELECT T93_D1_METHOD FROM FMAVIEW.T93_VIEW_ALL_CO WHERE T93_CO = '" & SqlQuote(FMACompany) & "'" & _
                                  " AND T93_PAY_TERMS_CODE = '" & Replace(CNullStr(PaymentTerms), "'", "''") & "'", False)).Trim.Length > 0)
    End Function

    ''' <summary>
    ''' Allocates the next voucher number for a voucher group inside the caller's transaction. The
    ''' T71 control row must have control V or U, in either case; otherwise six spaces are returned.
    ''' The counter lives in the type-72 ESPPAR row of the company that shares table 72, or of the
    ''' company itself. It is incremented, or created at 000001, and then read back on the same
    ''' connection and transaction. The value returned is therefore the one this call wrote, and it
    ''' stays provisional until the caller commits; a rollback also undoes the increment.
    ''' </summary>
    Public Function GetVoucherNumberTrans(ByVal VoucherGroup As String, ByRef FMACompany As String, ByRef cnn As OleDbConnection, ByRef trans As OleDbTransaction) As String

        ' The control lookup runs on the caller's connection and transaction so that it sees
        ' uncommitted changes made earlier in the same import.
        Dim cmdVoucherControl As New OleDbCommand("SELECT * FROM FMAVIEW.T71_VIEW_ALL_CO WHERE T71_CO = '" & SqlQuote(FMACompany) & "' AND T71_VOUCHER_GROUP = '" & SqlQuote(VoucherGroup) & "'", cnn, trans)
        Dim daVoucherControl As New OleDbDataAdapter()
        Dim dtVoucherControl As New DataTable
        daVoucherControl.SelectCommand = cmdVoucherControl
        daVoucherControl.Fill(dtVoucherControl)

        Dim dv As DataView = dtVoucherControl.DefaultView

        If dv.Count > 0 Then
            Dim VoucherControl As String = dv(0)("T71_VOUCHER_CONTROL").ToString

            If VoucherControl = "V" Or VoucherControl = "v" Or VoucherControl = "U" Or VoucherControl = "u" Then

                Dim VoucherGroupToUse As String = VoucherGroup ' used to cope with part credit notes 
                'for part credits the control uses credit note voucher numbers
                'Control records redirect to part credit voucher group for credit notes only
                'invoices work on normal control
                If dv(0)("T71_VOUCHER_CONTROL").ToString.ToUpper.Equals("U") And dv(0)("T71_REF_VOU_GRP").ToString.Trim.Length = 2 Then
                    VoucherGroupToUse = dv(0)("T71_REF_VOU_GRP").ToString
                End If

                ' An empty result means table 72 is not shared, so the company's own key is used.
                Dim SharedCo As String = GetTableSharedCo(FMACompany, "72")
                If SharedCo.Length = 0 Then SharedCo = FMACompany


                ' The counter key is '0', the company, '72', two spaces, the group and two spaces.
                ' The update, both inserts and this select must build it identically, or the
                ' re-read finds nothing and the blank result is returned.
                Dim cmd As New OleDbCommand(SQLSpecificDB("SELECT SUBSTR(PAR_DATA, 1, 6) AS VouNo FROM EUROBS.ESPPAR" & _
                                                " Where PAR_DBKEY = '0" & SqlQuote(SharedCo) & "72  " & SqlQuote(VoucherGroupToUse) & "  '"), cnn, trans)
                Dim da As New OleDbDataAdapter()
                Dim dt As New DataTable
                da.SelectCommand = cmd
                da.Fill(dt)

                Dim dv2 As DataView = dt.DefaultView

                ' When the counter exists, it is advanced in place in a single UPDATE, so the read
                ' and the increment happen as one statement on the server.
                If dv2.Count > 0 Then
                    Dim updSql As String = "Update EUROBS.ESPPAR"
                    If DBIsSQLServer() Then
                        ' In the SQL Server form, the counter wraps to 000001 when it equals the
                        ' six characters at positions 10-15 or when it is 999998. Otherwise it is
                        ' incremented and left-padded to six digits, so 000041 becomes 000042. The
                        ' rest of PAR_DATA is kept from its last 64 characters.
                        updSql &= "    Set PAR_DATA = Case Left(PAR_DATA, 6)                      When Substring(PAR_DATA, 10, 6) Then '000001'                      When '999998' THEN '000001'                      Else Right('000000' + Cast(Cast(Left(Par_Data, 6) as Integer) + 1 as Varchar), 6)                   End                   + Right(Par_Data, 64)"

                    Else
                        ' The Oracle form applies the same wrap rules with DECODE. To_Char with
                        ' format '000000' puts a leading sign space in front of the digits, and
                        ' LTrim removes it. Everything from position 7 onwards is kept unchanged.
                        updSql &= "    Set PAR_DATA = Decode(Substr(PAR_DATA, 1, 6),                      Substr(PAR_DATA, 10, 6), '000001',                      '999998', '000001',                      LTrim(To_Char((To_Number(Substr(PAR_DATA, 1, 6)) + 1), '000000')))                   || Substr(PAR_DATA, 7)"

                    End If

                    ExecuteSQL(updSql & " Where PAR_DBKEY = '0" & SqlQuote(SharedCo) & "72  " & SqlQuote(VoucherGroupToUse) & "  '", Nothing, cnn, trans)
                Else
                    ' A new group starts with number 000001, and positions 10-15 set to 000000 in
                    ' the padded parameter record.
                    ExecuteSQL("INSERT INTO EUROBS.ESPPAR (PAR_DBKEY, PAR_DATA) VALUES ('0" & SqlQuote(SharedCo) & "72  " & SqlQuote(VoucherGroupToUse) & "  ', '000001   000000      000      000" & _
                               Space(36) & "0')", Nothing, cnn, trans)

                    ' Alongside the parameter record, a matching ESPPARD row is written with the
                    ' firm/table part and the sub-key split apart.
                    ExecuteSQL("INSERT INTO EUROBS.ESPPARD (PAR_FIRM_TAB, PAR_SUB_KEY) VALUES ('0" & SqlQuote(SharedCo) & "72', '  " & SqlQuote(VoucherGroupToUse) & "  ')", Nothing, cnn, trans)
                End If

                ' The same adapter and select are reused after the write, so the fresh read
                ' returns the value just stored.
                dt.Clear()
                da.Fill(dt)

                dv2 = dt.DefaultView
                If dv2.Count > 0 Then
                    ' The VouNo column holds the six-character number that was just allocated.
                    Return dv2.Item(0).Item(0)
                End If
            End If

        End If

        ' Six spaces, rather than an empty string, signal that no number was allocated: the group
        ' is not voucher-controlled, has no control row, or the re-read failed.
        Return "      "
    End Function


    ''' <summary>
    ''' The multiplication is in Decimal, so nothing is rounded. A value with more than two decimal
    ''' places, such as 1.005, becomes 100.5 rather than a whole number.
    ''' </summary>
    Private Function DBValueCorrection(ByVal Value As Decimal) As Decimal
        'Values are stored in the FMA power server without the decimal places (12.99 = 1299), for this
        'reason we need to remove the decimal place when inserting data
        Return Value * 100
    End Function

    ''' <summary>
    ''' This is the inverse of DBValueCorrection, so a round trip returns the original Decimal.
    ''' </summary>
    Private Function DBValueCorrectionRev(ByVal Value As Decimal) As Decimal
        'Values are stored in the FMA power server without the decimal places (12.99 = 1299), for this
        'reason we need to re-apply the decimal place when selecting data
        Return Value / 100
    End Function

    ''' <summary>
    ''' Doubles every single quote so the value can sit inside a '...' SQL literal, for example
    ''' O'Neil becomes O''Neil. The module applies it to strings only; numeric ids are concatenated
    ''' bare.
    ''' </summary>
    Private Function SqlQuote(ByVal Value As String) As String
        Return Replace(Value, "'", "''")
    End Function

    ''' <summary>
    ''' A Windows host is taken to use SQL Server and any other host Oracle, the same split
    ''' RejectInvoiceImport uses for its date function. Both branches return the same column names.
    ''' </summary>
    Public Function GetCustomerDetails(ByVal Company As String, ByVal Account As String) As DataView
        If gApp.HostType = HostTypes.HOST_WINDOWS Then
            Return GetCustomerDetails_SQL(Company, Account)
        Else
            Return GetCustomerDetails_Ora(Company, Account)
        End If
    End Function
    Private Function GetCustomerDetails_SQL(ByVal Company As String, ByVal Account As String) As DataView
        'Use following version for SQL Server
        Return GetView("SELECT       SUBSTRING(G.G01_DBKEY,1,3)                                 AS COMPANY_NUMBER , " & _
                        "                                SUBSTRING(G.G01_DBKEY,4,1)                                 AS LEDGER_NUMBER ,  " & _
                        "                                SUBSTRING(G.G01_DBKEY,4,7)                                 AS ACCOUNT_NUMBER , " & _
                        "                                G.ACCOUNT_NAME                                          AS ACCOUNT_NAME , " & _
                        "                                     G.STATUS                                                AS ACCOUNT_STATUS , " & _
                        "                                   ISNULL(G.NAME_ADDRESS,'')+ISNULL(M.ADDRESS_LINE_4,'')+ISNULL(M.ADDRESS_LINE_5,'')+'::::::'                                                                             AS NAME_ADDRESS , " & _
                        "                                     G.POSTCODE                                              AS POSTCODE , " & _
                        "                                         G.PAYMENT_TERMS                                         AS PAYMENT_TERMS_CODE , " & _
                        "                        	CASE G.CURRENCY_CODE " & _
                        "                         		WHEN '00' THEN '' " & _
                        "                        		ELSE G.CURRENCY_CODE END			" & _
                        "				AS CURRENCY_CODE , " & _
                        "                                    T55.T55_SYMBOL AS CURRENCY_SYMBOL , " & _
                        "                         	CASE G.TAX_TYPE " & _
                        "                        		WHEN '00' THEN NULL " & _
                        "                        		ELSE G.TAX_TYPE END								AS TAX_TYPE , " & _
                        "                                               G.COUNTRY                                               AS COUNTRY_CODE , " & _
                        "                                     (M.VAT_COUNTRY + ISNULL(M.VAT_REG_NO, ''))               AS VAT_REG_NO ,  " & _
                        "                                       ISNULL(M.EMAIL, '')                                       AS EMAIL " & _
                        "                                     FROM " & _
                        "                                              EUROBS.ESPG01 G " & _
                        "                                LEFT JOIN " & _
                        "                                       ( SELECT G01_DBKEY, " & _
                        "            MAX(CASE MASAS_REC_NUMBER WHEN '11' THEN SUBSTRING(MASAS_DATA,1,32) ELSE '' END) AS ADDRESS_LINE_4 , " & _
                        "                MAX(CASE MASAS_REC_NUMBER WHEN '12' THEN SUBSTRING(MASAS_DATA,1,32) ELSE '' END) AS ADDRESS_LINE_5 , " & _
                        "              MAX(CASE MASAS_REC_NUMBER WHEN '50' THEN SUBSTRING(MASAS_DATA,1,15) ELSE '' END) AS VAT_REG_NO , " & _
                        "               MAX(CASE MASAS_REC_NUMBER WHEN '50' THEN SUBSTRING(MASAS_DATA,16,2) ELSE '' END) AS VAT_COUNTRY ,  " & _
                        "           CASE MAX(CASE MASAS_REC_NUMBER WHEN '88' THEN SUBSTRING(MASAS_DATA,1,32) ELSE '' END)                 " & _
                        "           			WHEN '' THEN '' ELSE " & _
                        "                                               MAX(CASE MASAS_REC_NUMBER WHEN '88' THEN SUBSTRING(MASAS_DATA,1,32) ELSE '' END)     " & _
                        "    			       + MAX(CASE MASAS_REC_NUMBER WHEN '89' THEN SUBSTRING(MASAS_DATA,1,32) ELSE '' END) " & _
                        "        			       + MAX(CASE MASAS_REC_NUMBER WHEN '90' THEN SUBSTRING(MASAS_DATA,1,32) ELSE '' END) END  " & _
                        "   			AS EMAIL  " & _
                        "                                                   FROM " & _
                        "                                  EUROBS.MASAS " & _
                        "                                     WHERE " & _
                        "                               G01_DBKEY LIKE '" & SqlQuote(Company) & SqlQuote(Account) & "%'  " & _
                        "                                    GROUP BY " & _
                        "                                  G01_DBKEY " & _
                        "                       ) M ON G.G01_DBKEY = M.G01_DBKEY " & _
                        "        LEFT JOIN ( SELECT T55_CO, T55_SHORT_CODE, T55_SYMBOL FROM FMAVIEW.T55_VIEW_ALL_CO " & _
                        "         ) T55 ON SUBSTRING(G.G01_DBKEY,1,3) = T55.T55_CO AND G.CURRENCY_CODE = T55.T55_SHORT_CODE    " & _
                        "         WHERE " & _
                        "             G.G01_DBKEY LIKE '" & SqlQuote(Company) & SqlQuote(Account) & "%'  ", False)

    End Function


    ''' <summary>
    ''' Produces the same columns in Oracle syntax, using DECODE for the CASE expressions, comma
    ''' joins with (+) for the outer joins, and || for concatenation. Oracle treats '' as NULL, so a
    ''' missing email comes back as a single space rather than an empty string, and callers should
    ''' trim it.
    ''' </summary>
    Private Function GetCustomerDetails_Ora(ByVal Company As String, ByVal Account As String) As DataView
        'Use following version for ORACLE
        Return GetView("SELECT " & _
                             "                                 SUBSTR(G.G01_DBKEY,1,3)                                 AS COMPANY_NUMBER , " & _
                             "                                 SUBSTR(G.G01_DBKEY,4,1)                                 AS LEDGER_NUMBER , " & _
                             "                                 SUBSTR(G.G01_DBKEY,4,7)                                 AS ACCOUNT_NUMBER , " & _
                             "                                 G.ACCOUNT_NAME                                          AS ACCOUNT_NAME , " & _
                             "                                 G.STATUS                                                AS ACCOUNT_STATUS , " & _
                             "                                 G.NAME_ADDRESS||M.ADDRESS_LINE_4||M.ADDRESS_LINE_5||'::::::'                                                                                              AS NAME_ADDRESS , " & _
                             "                                 G.POSTCODE                                              AS POSTCODE , " & _
                             "                                     G.PAYMENT_TERMS                                         AS PAYMENT_TERMS_CODE , " & _
                             "                                 DECODE(G.CURRENCY_CODE, " & _
                              "                        		'00','', " & _
                              "                        		G.CURRENCY_CODE)	                            AS CURRENCY_CODE , " & _
            "                                    T55.T55_SYMBOL AS CURRENCY_SYMBOL ,                                                                  " & _
                             "                                 DECODE(G.TAX_TYPE, " & _
                             "                        		'00',NULL, " & _
                             "                        		G.TAX_TYPE)                                     AS TAX_TYPE , " & _
                             "                                 G.COUNTRY                                               AS COUNTRY_CODE , " & _
                             "                                 (M.VAT_COUNTRY || NVL(M.VAT_REG_NO, ' '))               AS VAT_REG_NO ,  " & _
                             "                                 NVL(M.EMAIL, ' ')                                       AS EMAIL  " & _
                             "                           FROM " & _
                             "                                     EUROBS.ESPG01 G , " & _
                             "                           ( SELECT G01_DBKEY, " & _
                             "                                     MAX(DECODE(MASAS_REC_NUMBER,'11',SUBSTR(MASAS_DATA,1,32),'')) AS ADDRESS_LINE_4 , " & _
                             "                                     MAX(DECODE(MASAS_REC_NUMBER,'12',SUBSTR(MASAS_DATA,1,32),'')) AS ADDRESS_LINE_5 , " & _
                             "                                     MAX(DECODE(MASAS_REC_NUMBER,'50',SUBSTR(MASAS_DATA,1,15),'')) AS VAT_REG_NO ,  " & _
                             "                                     MAX(DECODE(MASAS_REC_NUMBER,'50',SUBSTR(MASAS_DATA,16,2),'')) AS VAT_COUNTRY ,  " & _
                             "                                     DECODE(MAX(DECODE(MASAS_REC_NUMBER,'88',SUBSTR(MASAS_DATA,1,32),'')),'','', " & _
                             "                                              MAX(DECODE(MASAS_REC_NUMBER,'88',SUBSTR(MASAS_DATA,1,32),'')) " & _
                             "                                                  || MAX(DECODE(MASAS_REC_NUMBER,'89',SUBSTR(MASAS_DATA,1,32),'')) " & _
                             "                                                  || MAX(DECODE(MASAS_REC_NUMBER,'90',SUBSTR(MASAS_DATA,1,32),'')) " & _
                             "                                                   ) AS EMAIL  " & _
                             "                                       FROM " & _
                             "                                     EUROBS.MASAS " & _
                             "                                     WHERE " & _
                             "                               G01_DBKEY LIKE '" & SqlQuote(Company) & SqlQuote(Account) & "%' " & _
                             "                                    GROUP BY " & _
                             "                                     G01_DBKEY " & _
                             "                         ) M, " & _
                             "               ( SELECT T55_CO, T55_SHORT_CODE, T55_SYMBOL FROM FMAVIEW.T55_VIEW_ALL_CO " & _
                             "                             ) T55                       " & _
                             "                             WHERE " & _
                             "                             (G.G01_DBKEY                         = M.G01_DBKEY (+))				 " & _
                             "                AND                	    (SUBSTR(G.G01_DBKEY,1,3)               = T55.T55_CO (+) " & _
                             "              AND              		 G.CURRENCY_CODE			           = T55.T55_SHORT_CODE (+)) " & _
                             "                            AND G.G01_DBKEY LIKE '" & SqlQuote(Company) & SqlQuote(Account) & "%' " & _
                             "                       ", False)

    End Function

#End Region

End Module
