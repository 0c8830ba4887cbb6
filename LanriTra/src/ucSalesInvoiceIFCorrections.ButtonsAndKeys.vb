Partial Public Class ucSalesInvoiceIFCorrections
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' btnReSubmit_Click always raises this with ReSubmit set to True.
    ''' </summary>
    Public Delegate Sub CloseWindowEventHandler(ByVal ReSubmit As Boolean)

    Private Sub btnReSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReSubmit.Click
        'close the form and open a new SICM frm
        'close the mdi that contains this user control
        RaiseEvent CloseWindow(True)
    End Sub

    ''' <summary>
    ''' Sets the column's fixed header cells to right-center alignment and applies "C2" currency
    ''' formatting, so with a culture using a leading symbol 1234.5 shows as that symbol followed by
    ''' 1,234.50.
    ''' </summary>
    Private Sub CurrencyColumn(ByRef Column As Global.C1.Win.C1FlexGrid.Column)
        With Column
            .TextAlignFixed = Global.C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
            .Format = "C2"
        End With
    End Sub
    ''' <summary>
    ''' Same as CurrencyColumn but with "C3", giving three decimals, so 1234.5 shows as 1,234.500
    ''' with the culture's currency symbol.
    ''' </summary>
    Private Sub VATColumn(ByRef Column As Global.C1.Win.C1FlexGrid.Column)
        With Column
            .TextAlignFixed = Global.C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
            .Format = "C3"
        End With
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' description: This procedure is called by the form, passing in every key press to this routine first
        '               If the routine returns False, then the form forwards the keypress to the control with focus

        Dim astrHelpKeys() As String

        ' The help lookup string is split on "::" and must yield at least two parts, because
        ' elements 0 and 1 are both passed on.
        astrHelpKeys = Split(hlpSINVIF.HelpKeysFromControlNames(Me.ParentForm, 0), "::")
        ' When the help handler does not take the key, it goes to the base class so normal key
        ' handling still applies.
        If Not hlpSINVIF.ProcessCmdKeyForHelp(keyData, Me.ParentForm, astrHelpKeys(0), astrHelpKeys(1), gApp.FMADevMode) Then
            If msg <> Nothing Then
                Return MyBase.ProcessCmdKey(msg, keyData)
            End If
        Else
            Return True
        End If

    End Function

    Private Sub UcTJContlsFormHeader_HelpClicked() Handles UcTJContlsFormHeader.HelpClicked
        ' The header's help button reuses the F1 help path, passing Nothing as the message.
        Me.ProcessCmdKey(Nothing, Keys.F1)
    End Sub

    Private Sub c1fgPostings_RowColChange(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c1fgPostings.RowColChange
        Dim strPostingID As String
        Dim strInvoiceLineID As String
        Dim strInvoiceID As String
        ' Nothing happens until the postings are loaded and the DEFERRED_RV column is known to
        ' exist.
        If mblnPostingsLoaded And PostingsTableHasDeferredRVCol() Then
            With c1fgPostings
                ' Only data rows below the fixed header rows whose DEFERRED_RV cell is true get
                ' their own detail.
                If .Row >= .Rows.Fixed AndAlso .Item(.Row, .Cols("DEFERRED_RV").Index) Then   'and c1colDEFERRED_RV is an additional column added for use on this form only
                    strInvoiceID = .Item(.Row, .Cols("INVOICE_ID").Index)
                    strInvoiceLineID = .Item(.Row, .Cols("INVOICE_LINE_ID").Index)
                    strPostingID = .Item(.Row, .Cols("INVOICE_POSTING_ID").Index)

                    PopulateInvoiceDeferredRevenue(strInvoiceID, strInvoiceLineID, strPostingID)

                    ' The ID values read before PopulateInvoiceDeferredRevenue are written back
                    ' into the same row.
                    .Item(.Row, .Cols("INVOICE_POSTING_ID").Index) = strPostingID
                    .Item(.Row, .Cols("INVOICE_LINE_ID").Index) = strInvoiceLineID
                    .Item(.Row, .Cols("INVOICE_ID").Index) = strInvoiceID
                Else
                    ' Header rows and rows that are not deferred fill the detail with "-1" for all
                    ' three IDs.
                    PopulateInvoiceDeferredRevenue("-1", "-1", "-1")
                End If
            End With
        End If

    End Sub

    Private Function PostingsTableHasDeferredRVCol() As Boolean

        'DB compatibility for sql vers of SICMFrm
        'if the table SALES_INVOICE_POSTINGS has the Deferred RV col added in the fma version of the DB
        'then we need to set the flag mblnPostingsTableHasDeferredRVCol

        If mblnPostingsTableHasDeferredRVCol Is Nothing Then
            If DBIsSQLServer() Then
                ' COL_LENGTH returns NULL when the column does not exist, so the query gives 0 or
                ' 1, and CBool turns that into False or True.
                mblnPostingsTableHasDeferredRVCol = CBool(GetField("select case when COL_LENGTH('FMAIF.SALES_INVOICE_POSTINGS', 'DEFERRED_RV') IS NULL then 0 else 1 end", False))
            Else
                ' Other databases are always treated as lacking the column.
                mblnPostingsTableHasDeferredRVCol = False
            End If

        End If

        PostingsTableHasDeferredRVCol = mblnPostingsTableHasDeferredRVCol

    End Function

    Private Sub c1fgInvoices_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles c1fgInvoices.KeyUp

        If e.KeyCode = Keys.Delete Then

            With c1fgInvoices
                ' Only the top-left cell of the selection is cleared, and only when ColAllowedEdit
                ' approves its column name.
                If ColAllowedEdit(.Cols(.Selection.c1).Name) Then
                    .Item(.Selection.r1, .Selection.c1) = Nothing
                    ' AfterEdit is called by hand so a cleared cell goes through the same handling
                    ' as a typed edit.
                    c1fgInvoices_AfterEdit(sender, New C1.Win.C1FlexGrid.RowColEventArgs(.Selection.r1, .Selection.c1))
                End If

            End With
        End If
    End Sub
End Class
