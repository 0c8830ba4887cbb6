Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid

Partial Public Class ucSalesInvoiceIFCorrections
    Inherits System.Windows.Forms.UserControl

#Region "C1 Events"
    ''' <summary>
    ''' Saves one edited header cell. Each Case builds a SET fragment that starts with a comma so it
    ''' can follow the fixed UPDATED_BY and UPDATED_AT assignments. Blank cells are written as NULL
    ''' rather than as empty strings.
    ''' </summary>
    Private Sub c1fgInvoices_AfterEdit(sender As Object, e As RowColEventArgs) Handles c1fgInvoices.AfterEdit
        Dim strSQL As String = ""
        With c1fgInvoices
            Using cmdDb As New SqlCommand
                ' Skips the fixed heading rows. For example, with one fixed row this test is e.Row
                ' > 0, so only data rows from row 1 onward are saved.
                If e.Row > .Rows.Fixed - 1 Then
                    Select Case e.Col
                        ' Editing ACCOUNT also writes the VAT registration number, VAT code and
                        ' currency values already in the row. ColAllowedEdit locks the VAT
                        ' columns, so this is the only path here that sends them to the database.
                        Case .Cols("ACCOUNT").Index
                            strSQL = ", VAT_REG_NO = @VAT_REG_NO, VAT_CODE = @VAT_CODE, ACCOUNT = @ACCOUNT"
                            cmdDb.Parameters.AddWithValue("@VAT_REG_NO", .Item(e.Row, .Cols("VAT_REG_NO").Index))
                            cmdDb.Parameters.AddWithValue("@VAT_CODE", .Item(e.Row, .Cols("VAT_CODE").Index))
                            cmdDb.Parameters.AddWithValue("@ACCOUNT", .Item(e.Row, .Cols("ACCOUNT").Index).ToString)
                            ' In a single-line If, every colon-separated statement after Else
                            ' belongs to the Else branch. So the rate and style parameters are
                            ' added only when a VAT code exists, and the style value comes from
                            ' the INVOICE_VAT_STYLE_CODE column.
                            If .Item(e.Row, .Cols("VAT_CODE").Index).ToString.Length = 0 Then strSQL &= ", VAT_RATE = NULL, INVOICE_VAT_STYLE = NULL" Else strSQL &= ", VAT_RATE = @VAT_RATE, INVOICE_VAT_STYLE = @INVOICE_VAT_STYLE" : cmdDb.Parameters.AddWithValue("@VAT_RATE", .Item(e.Row, .Cols("VAT_RATE").Index)) : cmdDb.Parameters.AddWithValue("@INVOICE_VAT_STYLE", .Item(e.Row, .Cols("INVOICE_VAT_STYLE_CODE").Index))

                            strSQL &= ", CURRENCY_CODE = @CURRENCY_CODE" : cmdDb.Parameters.AddWithValue("@CURRENCY_CODE", .Item(e.Row, .Cols("CURRENCY_CODE").Index))
                            If .Item(e.Row, .Cols("CURRENCY_CONV_RATE").Index).ToString.Length = 0 Then strSQL &= ", CURRENCY_CONV_RATE = NULL" Else strSQL &= ", CURRENCY_CONV_RATE = @CURRENCY_CONV_RATE" : cmdDb.Parameters.AddWithValue("@CURRENCY_CONV_RATE", .Item(e.Row, .Cols("CURRENCY_CONV_RATE").Index))
                        ' The amount is sent exactly as it stands in the cell, with no
                        ' blank-to-NULL step. BeforeEdit blocks this column while
                        ' PreventAmountEdit is True.
                        Case .Cols("INVOICE_AMOUNT").Index
                            strSQL = ", INVOICE_AMOUNT  = @INVOICE_AMOUNT"
                            cmdDb.Parameters.AddWithValue("@INVOICE_AMOUNT", .Item(e.Row, .Cols("INVOICE_AMOUNT").Index))
                        ' The conversion rate is written together with the currency code, so the
                        ' two always reach the database as a pair.
                        Case .Cols("CURRENCY_CODE").Index
                            If .Item(e.Row, .Cols("CURRENCY_CONV_RATE").Index).ToString.Length = 0 Then strSQL = ", CURRENCY_CODE = @CURRENCY_CODE, CURRENCY_CONV_RATE = NULL" Else strSQL = ", CURRENCY_CODE = @CURRENCY_CODE, CURRENCY_CONV_RATE = @CURRENCY_CONV_RATE" : cmdDb.Parameters.AddWithValue("@CURRENCY_CONV_RATE", .Item(e.Row, .Cols("CURRENCY_CONV_RATE").Index))
                            cmdDb.Parameters.AddWithValue("@CURRENCY_CODE", .Item(e.Row, .Cols("CURRENCY_CODE").Index))
                        Case .Cols("CURRENCY_CONV_RATE").Index
                            If .Item(e.Row, .Cols("CURRENCY_CONV_RATE").Index).ToString.Length = 0 Then strSQL = ", CURRENCY_CONV_RATE = NULL" Else strSQL = ", CURRENCY_CONV_RATE = @CURRENCY_CONV_RATE" : cmdDb.Parameters.AddWithValue("@CURRENCY_CONV_RATE", .Item(e.Row, .Cols("CURRENCY_CONV_RATE").Index))
                        Case .Cols("BOOK_TEXT").Index
                            ' Text fields such as this one follow the same rule: an empty cell
                            ' sets the column to NULL, otherwise the cell value is passed as a
                            ' parameter.
                            If .Item(e.Row, .Cols("BOOK_TEXT").Index).ToString.Length = 0 Then strSQL = ", BOOK_TEXT = NULL" Else strSQL = ", BOOK_TEXT = @BOOK_TEXT" : cmdDb.Parameters.AddWithValue("@BOOK_TEXT", .Item(e.Row, .Cols("BOOK_TEXT").Index))
                        Case .Cols("FAO").Index
                            If .Item(e.Row, .Cols("FAO").Index).ToString.Length = 0 Then strSQL = ", FAO = NULL" Else strSQL = ", FAO = @FAO" : cmdDb.Parameters.AddWithValue("@FAO", .Item(e.Row, .Cols("FAO").Index))
                        Case .Cols("CUSTOMER_EMAIL").Index
                            If .Item(e.Row, .Cols("CUSTOMER_EMAIL").Index).ToString.Length = 0 Then strSQL = ", CUSTOMER_EMAIL = NULL" Else strSQL = ", CUSTOMER_EMAIL = @CUSTOMER_EMAIL" : cmdDb.Parameters.AddWithValue("@CUSTOMER_EMAIL", .Item(e.Row, .Cols("CUSTOMER_EMAIL").Index))
                        Case .Cols("ADDITIONAL_HEADING").Index
                            If .Item(e.Row, .Cols("ADDITIONAL_HEADING").Index).ToString.Length = 0 Then strSQL = ", ADDITIONAL_HEADING = NULL" Else strSQL = ", ADDITIONAL_HEADING = @ADDITIONAL_HEADING" : cmdDb.Parameters.AddWithValue("@ADDITIONAL_HEADING", .Item(e.Row, .Cols("ADDITIONAL_HEADING").Index))
                        Case .Cols("CUSTOMER_REFERENCE").Index
                            If .Item(e.Row, .Cols("CUSTOMER_REFERENCE").Index).ToString.Length = 0 Then strSQL = ", CUSTOMER_REFERENCE = NULL" Else strSQL = ", CUSTOMER_REFERENCE = @CUSTOMER_REFERENCE" : cmdDb.Parameters.AddWithValue("@CUSTOMER_REFERENCE", .Item(e.Row, .Cols("CUSTOMER_REFERENCE").Index))
                        Case .Cols("BOOK_DATE").Index
                            ' The date columns are handled like the text fields. A non-empty cell
                            ' value is passed through unchanged as the parameter.
                            If .Item(e.Row, .Cols("BOOK_DATE").Index).ToString.Length = 0 Then strSQL = ", BOOK_DATE = NULL" Else strSQL = ", BOOK_DATE = @BOOK_DATE" : cmdDb.Parameters.AddWithValue("@BOOK_DATE", .Item(e.Row, .Cols("BOOK_DATE").Index))
                        Case .Cols("VOUCHER_DATE").Index
                            If .Item(e.Row, .Cols("VOUCHER_DATE").Index).ToString.Length = 0 Then strSQL = ", VOUCHER_DATE = NULL" Else strSQL = ", VOUCHER_DATE = @VOUCHER_DATE" : cmdDb.Parameters.AddWithValue("@VOUCHER_DATE", .Item(e.Row, .Cols("VOUCHER_DATE").Index))
                        Case .Cols("PAYMENT_DUE_DATE").Index
                            If .Item(e.Row, .Cols("PAYMENT_DUE_DATE").Index).ToString.Length = 0 Then strSQL = ", PAYMENT_DUE_DATE = NULL" Else strSQL = ", PAYMENT_DUE_DATE = @PAYMENT_DUE_DATE" : cmdDb.Parameters.AddWithValue("@PAYMENT_DUE_DATE", .Item(e.Row, .Cols("PAYMENT_DUE_DATE").Index))
                    End Select
                    ' If the edited column matches no Case, strSQL is still empty here, so the
                    ' statement updates only UPDATED_BY and UPDATED_AT for the invoice.
                    strSQL = "UPDATE FMAIF.SALES_INVOICES SET  UPDATED_BY = @UserId, UPDATED_AT = getdate()" & strSQL & " WHERE INVOICE_ID = @INVOICE_ID"
                    cmdDb.CommandText = strSQL
                    ' The audit user comes from the application's current user, not from the grid.
                    cmdDb.Parameters.AddWithValue("@UserId", gApp.CurrentFMAUser.UserID)
                    cmdDb.Parameters.AddWithValue("@INVOICE_ID", .Item(e.Row, .Cols("INVOICE_ID").Index))
                    ' If the save fails, the user sees the message but the edited value stays in
                    ' the cell, so the grid can differ from the database until it is reloaded.
                    Try
                        ExecuteSQL(cmdDb)
                    Catch ex As Exception
                        MsgBoxTJ(LGS("msgFailSave", "Unable to save data.") & vbCrLf & vbCrLf & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End Try
                End If
            End Using
        End With
    End Sub
    ''' <summary>
    ''' Both checks run in turn. The amount check sets Cancel without exiting, then the
    ''' protected-column check runs and may also cancel.
    ''' </summary>
    Private Sub c1fgInvoices_BeforeEdit(sender As Object, e As RowColEventArgs) Handles c1fgInvoices.BeforeEdit
        With c1fgInvoices
            If e.Col = .Cols("INVOICE_AMOUNT").Index AndAlso PreventAmountEdit = True Then e.Cancel = True
            If ColAllowedEdit(.Cols(e.Col).Name) = False Then e.Cancel = True : Exit Sub
        End With
    End Sub
    ''' <summary>
    ''' Returns False for columns that must not be edited by hand. The match is an exact,
    ''' case-sensitive comparison against the grid column name.
    ''' </summary>
    Private Function ColAllowedEdit(Col As String) As Boolean
        Dim lstProtect As New List(Of String) From {"STATUS", "VOUCHER_GROUP", "OUR_REFERENCE", "CUSTOMER_NAME",
                                                    "VAT_REG_NO", "VAT_CODE", "VAT_RATE", "INVOICE_VAT_STYLE"}
        If lstProtect.Contains(Col) Then Return False Else Return True
    End Function
    Private Sub c1fgInvoices_RowColChange(sender As Object, e As EventArgs) Handles c1fgInvoices.RowColChange
    End Sub

    ''' <summary>
    ''' Checks the editor text before it is committed to the line cell. Setting Cancel rejects the
    ''' entry, so AfterEdit does not save it.
    ''' </summary>
    Private Sub c1fgLines_ValidateEdit(sender As Object, e As ValidateEditEventArgs) Handles c1fgLines.ValidateEdit
        With c1fgLines
            If e.Row > .Rows.Fixed - 1 Then
                Select Case e.Col
                    Case .Cols("NARRATIVE").Index
                        ' A line narrative may not be empty, because AfterEdit writes NARRATIVE
                        ' without any NULL branch.
                        If .Editor.Text.Length = 0 Then MsgBoxTJ(LGS("msgFieldReqd", "%1 is required.", , .Cols("NARRATIVE").Caption), MessageBoxButtons.OK, MessageBoxIcon.Exclamation) : e.Cancel = True : Exit Sub
                    Case .Cols("AMOUNT_NET_ACTUAL").Index
                        ' The amount lock is applied here as well as in BeforeEdit.
                        If PreventAmountEdit = True Then e.Cancel = True : Exit Sub
                        ' An empty amount is accepted and later saved as NULL. Non-empty text that
                        ' IsNumericTJ refuses is rejected with a message naming the column
                        ' caption.
                        If .Editor.Text.Length > 0 AndAlso IsNumericTJ(.Editor.Text) = False Then MsgBoxTJ(LGS("msgFieldInvalid", "%1 is invalid.", , .Cols("AMOUNT_NET_ACTUAL").Caption), MessageBoxButtons.OK, MessageBoxIcon.Exclamation) : e.Cancel = True : Exit Sub
                End Select
            End If
        End With
    End Sub
    ''' <summary>
    ''' Saves one edited line cell. There are no audit columns, so the fragment begins with a space
    ''' that follows SET directly, instead of a comma.
    ''' </summary>
    Private Sub c1fgLines_AfterEdit(sender As Object, e As RowColEventArgs) Handles c1fgLines.AfterEdit
        Dim strSQL As String = ""
        With c1fgLines
            Using cmdDb As New SqlCommand
                ' The same guard as the header grid: edits in fixed heading rows are ignored.
                If e.Row > .Rows.Fixed - 1 Then
                    Select Case e.Col
                        Case .Cols("NARRATIVE").Index
                            strSQL = " NARRATIVE = @NARRATIVE"
                            cmdDb.Parameters.AddWithValue("@NARRATIVE", .Item(e.Row, .Cols("NARRATIVE").Index))
                        Case .Cols("AMOUNT_NET_ACTUAL").Index
                            ' The single-line If/Else with colons means the net amount parameter
                            ' is added only when the cell is not blank.
                            If .Item(e.Row, .Cols("AMOUNT_NET_ACTUAL").Index).ToString.Length = 0 Then strSQL = " AMOUNT_NET_ACTUAL = NULL" Else strSQL = " AMOUNT_NET_ACTUAL = @AMOUNT_NET_ACTUAL" : cmdDb.Parameters.AddWithValue("@AMOUNT_NET_ACTUAL", .Item(e.Row, .Cols("AMOUNT_NET_ACTUAL").Index))
                            ' Any change to the net amount clears the stored VAT and gross
                            ' amounts. The next statement blanks the same two cells so the grid
                            ' shows what was saved.
                            strSQL &= ", AMOUNT_VAT_ACTUAL = NULL, AMOUNT_GROSS_ACTUAL = NULL"
                            .Item(e.Row, .Cols("AMOUNT_VAT_ACTUAL").Index) = "" : .Item(e.Row, .Cols("AMOUNT_GROSS_ACTUAL").Index) = ""
                    End Select
                    strSQL = "UPDATE FMAIF.SALES_INVOICE_LINES SET" & strSQL & " WHERE INVOICE_ID = @INVOICE_ID AND INVOICE_LINE_ID = @INVOICE_LINE_ID"
                    cmdDb.CommandText = strSQL
                    ' Both key parameters are added after the SET fragment is built, so every Case
                    ' above relies on them.
                    cmdDb.Parameters.AddWithValue("@INVOICE_ID", .Item(e.Row, .Cols("INVOICE_ID").Index))
                    cmdDb.Parameters.AddWithValue("@INVOICE_LINE_ID", .Item(e.Row, .Cols("INVOICE_LINE_ID").Index))
                    ' On failure, the grid keeps the new net amount and the blanked VAT and gross
                    ' cells, even though the database was not changed.
                    Try
                        ExecuteSQL(cmdDb)
                    Catch ex As Exception
                        MsgBoxTJ(LGS("msgFailSave", "Unable to save data.") & vbCrLf & vbCrLf & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End Try
                End If
            End Using
        End With
    End Sub
    ''' <summary>
    ''' Cancels edits to the line columns that are set only by code or by import.
    ''' </summary>
    Private Sub c1fgLines_BeforeEdit(sender As Object, e As RowColEventArgs) Handles c1fgLines.BeforeEdit

        With c1fgLines
            ' This does not exit, so the Select below still runs for the same column.
            If e.Col = .Cols("AMOUNT_NET_ACTUAL").Index AndAlso PreventAmountEdit = True Then e.Cancel = True
            Select Case e.Col
                ' The VAT and gross amounts cannot be typed in. They change only when AfterEdit
                ' clears them after a net amount edit.
                Case .Cols("STATUS").Index, .Cols("VAT_RATE").Index, .Cols("VAT_CODE").Index, .Cols("AMOUNT_VAT_ACTUAL").Index, .Cols("AMOUNT_GROSS_ACTUAL").Index
                    e.Cancel = True : Exit Sub
            End Select
        End With

    End Sub
#End Region

End Class
