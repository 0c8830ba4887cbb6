Option Explicit On
Partial Public Class frmSalesInvNewInvoice
    Inherits System.Windows.Forms.Form

#Region " Private Member Variables, Constants and Enumerations "

    'Modifiable records flags, to allow bulk updates prior to save & parallel console import

    'undo/redo
    'member variables for Invoice header undo/redo
#End Region 

    ''' <summary>
    ''' Checks the header fields in a fixed order and returns True at the first one that differs
    ''' from its stored opening value, so later fields are not read once a difference is found.
    ''' IgnoreAccount = True leaves the customer account out of the check, so only the other fields
    ''' count.
    ''' </summary>
    Private Function InvoiceHasChanged(Optional ByVal IgnoreAccount As Boolean = False) As Boolean
        'Returns TRUE if Invoice Header values have been modified, otherwise FALSE

        If Not IgnoreAccount AndAlso mstrInitialAccount <> CNullStr(tjtxtCustomer.Text) Then
            ' The customer text goes through CNullStr before the compare, so it is checked in the
            ' same form as the stored account value.
            Return True

        ElseIf mstrInitialFAO <> tjtxtFAO.Text Then
            Return True

        ElseIf mstrInitialInvAddress <> tjtxtInvoiceAddress.Text Then
            Return True

        ElseIf mstrInitialAddHeading <> tjtxtAdditionalHeading.Text Then
            Return True

        ElseIf mstrInitialCustRef <> tjtxtCustomerRef.Text Then
            Return True

        ElseIf mstrInitialVATCode <> CNullStr(tjcboVATCode.SelectedValue) Then
            Return True

        ElseIf mstrInitialVATStyle <> CNullStr(tjcboVATStyle.SelectedValue) Then
            Return True

        ElseIf mstrInitialCurrency <> CNullStr(tjcboCurrency.SelectedValue) Then
            Return True

        ElseIf mstrInitialOurRef <> tjtxtOurReference.Text Then
            Return True

        ElseIf mstrInitialOurContact <> CNullStr(tjcboContacts.SelectedValue) Then
            Return True

        ElseIf mstrInitialOurConTel <> tjtxtOurContactTel.Text Then
            Return True

        ElseIf tjdatDespatchDate.ValueIsDbNull = False AndAlso mdatInitialDespDate <> tjdatDespatchDate.Value Then
            ' Only reached when the despatch date control holds a value; a cleared date is
            ' checked in the next branch.
            Return True

        ElseIf tjdatDespatchDate.ValueIsDbNull AndAlso mdatInitialDespDate <> Nothing Then
            Return True

        ElseIf mstrInitialInvLang <> CNullStr(tjcboDocLanguage.SelectedValue) Then
            Return True

        End If

        ' Every header field still matches its opening value.
        Return False

    End Function
    ''' <summary>
    ''' Shared by both posting grids, so the Selected and Editable styles follow the cursor each
    ''' time the current cell moves.
    ''' </summary>
    Private Sub fgPosting_AfterRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles fgPosting.AfterRowColChange, fgPostingRV.AfterRowColChange
        Call ColorGrid(sender)       'M414
    End Sub

    ''' <summary>
    ''' Fills in or clears the analysis code named by CodeType in one grid row, based on the row's
    ''' contra account, using rules read through clsValidFMABookingCodes. F_CODE on fgPosting
    ''' also keeps the ASSET_LEDGER cell in step. For every other case, only the CodeType cell is
    ''' changed.
    ''' </summary>
    Private Sub UpdateACodes(ByVal CodeType As String, ByVal ContraAccount As String, ByVal GridRow As Integer, ByRef fg As C1.Win.C1FlexGrid.C1FlexGrid)

        ' A new rules object is built on each call for the current ZENVIVIA company.
        Dim oZenviviaBookingCodes As New clsValidFMABookingCodes(FMACompany)


        'Reset A/F/Fixed Asset Ledger code if the account  does not require it
        With fg
            ' If the account's analysis rule does not allow this code type, the code is blanked,
            ' along with the asset ledger for F_CODE on fgPosting.
            If Not oZenviviaBookingCodes.AnalysisCodeAllowed(oZenviviaBookingCodes.GetAnalysisTypeEnum(CodeType), oZenviviaBookingCodes.FMAAnalysisRule(ContraAccount), "") Then
                .Rows(GridRow)(CodeType) = ""
                If CodeType = "F_CODE" And fg.Equals(fgPosting) Then    'only need to deal with fixed asset ledger codes on fgPosting
                    .Rows(GridRow)("ASSET_LEDGER") = ""
                End If
            Else
                If CodeType = "F_CODE" And fg.Equals(fgPosting) Then    'get fixed asset ledger
                    Dim strFcodeAssetLedger As String = oZenviviaBookingCodes.ContraAccountDefaultACode(ContraAccount, CodeType)
                    If oZenviviaBookingCodes.ContraAccountIsACodeFixed(ContraAccount, CodeType) Then    'fixed asset ledger is defined on this account
                        ' The default is split at position 3, so it must be at least three
                        ' characters long. For example, a default of "ABC1234" gives ledger "ABC"
                        ' and code "1234".
                        .Rows(GridRow)("ASSET_LEDGER") = strFcodeAssetLedger.Substring(0, 3)
                        .Rows(GridRow)(CodeType) = strFcodeAssetLedger.Substring(3)
                    Else
                        ' A code that is not fixed by the account is kept only while the pair
                        ' "ledger.code" is still valid for the contra account; otherwise it is
                        ' replaced below.
                        If oZenviviaBookingCodes.AnalysisCodeValid(clsValidFMABookingCodes.AnalysisCodeType.fmaacFixedAsset, _
                                                    .Rows(GridRow)("ASSET_LEDGER") & "." & .Rows(GridRow)(CodeType), _
                                                    ContraAccount) = False Then
                            'Fixed Asset ledger has been chosen on ZENVIVIA end by another user or the user has manually changed the appropriate cell on the grid
                            If strFcodeAssetLedger.Length > 0 Then
                                'There is a default FA_LEDGER so apply the default & fixed fixed asset code to THIS ledger - if code is valid on this ledger
                                .Rows(GridRow)("ASSET_LEDGER") = strFcodeAssetLedger.Substring(0, 3)
                                ' Here the default is applied even though the account does not fix
                                ' it, because the current ledger and code pair failed validation.
                                .Rows(GridRow)(CodeType) = strFcodeAssetLedger.Substring(3) 'Must get this value from VST160 in case this value has changed
                            Else
                                ' With no default, the code is blanked and the ledger is then
                                ' worked out from the cached fixed-asset ledger table.
                                .Rows(GridRow)(CodeType) = ""
                                'No default F ledger so reset asset ledger code IF the current contra account does not exist in the default asset ledger
                                Using oView As DataView = modFMASalesInvCachedData.FMAFixedAssetLedgers(False).ToTable().DefaultView
                                    ' Dots are removed from the account before filtering, so an
                                    ' account entered as "30.10" is matched against TFA_Contra
                                    ' "3010".
                                    oView.RowFilter = "TFA_Contra = '" & ContraAccount.Replace(".", "") & "'"
                                    ' Exactly one cached ledger for this contra account is taken
                                    ' as the row's ledger.
                                    If oView.Count = 1 Then
                                        .Rows(GridRow)("ASSET_LEDGER") = oView(0)("TFA_ASSET_LEDGER")
                                    Else
                                        ' If there are no matches or several, an existing ledger
                                        ' is kept only when it is one of this account's ledgers.
                                        ' An empty ledger is left alone.
                                        If CNullStr(.Rows(GridRow)("ASSET_LEDGER")).Length > 0 Then
                                            oView.RowFilter = "TFA_Contra = '" & ContraAccount.Replace(".", "") & "' AND TFA_ASSET_LEDGER = '" & .Rows(GridRow)("ASSET_LEDGER") & "'"
                                            If oView.Count = 0 Then
                                                .Rows(GridRow)("ASSET_LEDGER") = ""
                                            End If
                                        End If
                                    End If
                                End Using
                            End If
                        End If
                    End If
                Else
                    'Get ZENVIVIA default & fixed codes from locally cached data (NOT directly from ZENVIVIA) 
                    'in case they have changed since most recent refresh of cached data sets
                    Dim strZenviviaACode As String = oZenviviaBookingCodes.ContraAccountDefaultACode(ContraAccount, CodeType)
                    ' For the other code types, the cell is overwritten with the cached default
                    ' when the account fixes its codes, when the cell is empty, or when the
                    ' current code is no longer valid for the account. Otherwise the user's entry
                    ' is kept.
                    If oZenviviaBookingCodes.ContraAccountIsACodeFixed(ContraAccount, "") OrElse CNullStr(.Rows(GridRow)(CodeType)).Length = 0 OrElse Not oZenviviaBookingCodes.AnalysisCodeValid(oZenviviaBookingCodes.GetAnalysisTypeEnum(CodeType), .Rows(GridRow)(CodeType), ContraAccount) Then
                        .Rows(GridRow)(CodeType) = strZenviviaACode
                    End If
                End If
            End If
        End With    ' fg

    End Sub

    ''' <summary>
    ''' Restyles every data cell of the given grid in stages, and later stages overwrite earlier
    ''' ones. The order is editability, then the sign warning on fgPostingRV, then the Selected
    ''' rows, and last the current cell.
    ''' </summary>
    Private Sub ColorGrid(ByVal fg As C1.Win.C1FlexGrid.C1FlexGrid)
        'Changes colour of a columns, according to insert/update or editing rules.
        'Fixed columns in merged rows (INSERT or NEW root records), become editable with a darker background colour
        Dim intColumn As Integer
        ' The Save and Cancel buttons are refreshed on every recolour, so each caller also updates
        ' them.
        Dim intRow As Integer

        'Check to see if the save or cancel button should be enabled/disabled.
        SetAcceptAndCancelButtons()

        'Inserted items will have dark backgrounds; updated will have light backgrounds
        Dim backColor1 As Color = System.Drawing.SystemColors.Highlight
        Dim backColor2 As Color = System.Drawing.SystemColors.Window
        BlendColoursInv(backColor1, backColor2, 35)
        With fg
            ' A grid holding only fixed rows has nothing to colour.
            If .Rows.Count <> .Rows.Fixed Then
                For intColumn = 0 To .Cols.Count - 1
                    ' Unless the grid's Name is "fgData" (or "All"), IsColumnEditable returns
                    ' False, so posting-grid cells are styled one by one below.
                    If IsColumnEditable(intColumn, fg.Name) Then
                        Dim cr As New C1.Win.C1FlexGrid.CellRange
                        cr = .GetCellRange(.Rows.Fixed, intColumn, .Rows.Count - 1, intColumn)
                        cr.Style = GetCellStyle("Editable", fg)
                    Else
                        For intRow = .Rows.Fixed To .Rows.Count - 1
                            If CellIsEditable(intRow, intColumn, fg) = True Then
                                .SetCellStyle(intRow, intColumn, GetCellStyle("Editable", fg))
                            Else
                                If fg.Equals(fgPostingRV) Then
                                    ' On fgPostingRV, the row with RV_GROUP_LINE_NO = 1 opens its
                                    ' group and gets the NodeHeading style instead of NonEditable.
                                    If .Rows(intRow)("RV_GROUP_LINE_NO") = 1 Then
                                        .SetCellStyle(intRow, intColumn, GetCellStyle("NodeHeading", fg))
                                    Else
                                        .SetCellStyle(intRow, intColumn, GetCellStyle("NonEditable", fg))
                                    End If
                                Else
                                    .SetCellStyle(intRow, intColumn, GetCellStyle("NonEditable", fg))
                                End If
                            End If
                        Next
                    End If
                Next intColumn

                ' Columns are coloured within each row according to value
                '-------------------------------------------------------------------------------------
                If fg.Equals(fgPostingRV) Then
                    For intRow = .Rows.Fixed To .Rows.Count - 1
                        ' Selection column (not an editable column so not changed by colouring above)
                        Dim cr2 As New C1.Win.C1FlexGrid.CellRange
                        ' The last column is the selection column. Its text turns red when a row's
                        ' normal and final amounts on the same side have opposite signs.
                        cr2 = .GetCellRange(intRow, .Cols.Count - 1)    '541
                        cr2.StyleDisplay.ForeColor = Color.Black
                        ' Credits are zero, so the debit pair decides. For example, debit normal
                        ' 100 with debit final -20 is red, while 100 with 0 stays black.
                        If .Rows(intRow)("CREDIT_NORMAL_AMOUNT") = 0 And .Rows(intRow)("CREDIT_FINAL_AMOUNT") = 0 Then
                            'Credit values are zero
                            If (.Rows(intRow)("DEBIT_NORMAL_AMOUNT") > 0 And .Rows(intRow)("DEBIT_FINAL_AMOUNT") < 0) Or (.Rows(intRow)("DEBIT_NORMAL_AMOUNT") < 0 And .Rows(intRow)("DEBIT_FINAL_AMOUNT") > 0) Then
                                cr2.StyleDisplay.ForeColor = Color.Red
                            End If
                        ElseIf (.Rows(intRow)("CREDIT_NORMAL_AMOUNT") > 0 And .Rows(intRow)("CREDIT_FINAL_AMOUNT") < 0) Or (.Rows(intRow)("CREDIT_NORMAL_AMOUNT") < 0 And .Rows(intRow)("CREDIT_FINAL_AMOUNT") > 0) Then
                            ' The credit pair is checked the same way when credits are not both
                            ' zero. For example, credit normal -50 with credit final 10 is red.
                            cr2.StyleDisplay.ForeColor = Color.Red
                        End If
                    Next
                End If
                '-------------------------------------------------------------------------------------
                If fg.Equals(fgPostingRV) Or fg.Equals(fgPosting) Then
                    For intRow = .Rows.Fixed To .Rows.Count - 1
                        ' Rows whose SELECTED cell is true get the Selected style across every
                        ' column, including fixed ones.
                        If .Rows(intRow)("SELECTED") Then
                            Dim cr As New C1.Win.C1FlexGrid.CellRange
                            cr = .GetCellRange(intRow, 0, intRow, .Cols.Count - 1)
                            cr.Style = GetCellStyle("Selected", fg)
                        End If
                    Next
                Else
                    ' Other grids highlight only the current row, starting after the fixed
                    ' columns.
                    If .Row >= .Rows.Fixed Then
                        Dim cr2 As New C1.Win.C1FlexGrid.CellRange
                        cr2 = .GetCellRange(.Row, .Cols.Fixed, .Row, .Cols.Count - 1)
                        cr2.Style = GetCellStyle("Selected", fg)
                    End If
                End If
                ' The current cell is restyled last, so it shows as Editable even inside a
                ' Selected row.
                If .Row >= .Rows.Fixed And .Col >= .Cols.Fixed Then
                    .SetCellStyle(.Row, .Col, GetCellStyle("Editable", fg))
                End If

                If fg.Equals(fgPosting) Then
                    If .Cols("USE_RECURRING_VOUCHER").Visible Then
                        For intRow = .Rows.Fixed To .Rows.Count - 1
                        Next
                    End If
                End If
            End If
        End With        'fg

    End Sub
    ''' <summary>
    ''' Decides for a whole column from a single cell, the first non-fixed row of fgData. Any other
    ''' grid name returns False.
    ''' </summary>
    Private Function IsColumnEditable(ByVal intColumn As Integer, Optional ByVal strGridName As String = "All") As Boolean
        '*****************************************************************************'
        ' Description: Determines if a column is editable, (if any cells in the column
        '     are editable). This allows the background colours to be applied to the
        '     entire column or to neutralise the colour if there are not editable cells.
        ' Parameters: intColumn - The column number that is being checked.
        '
        ' Returns: TRUE if any cells in the column are editable.
        '*****************************************************************************'

        If strGridName = "fgData" Or strGridName = "All" Then Return CellIsEditable(fgData.Rows.Fixed, intColumn, fgData)

        Return False

    End Function
    ''' <summary>
    ''' Ignored unless the clicked grid is already the form's active control.
    ''' </summary>
    Private Sub fgPosting_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles fgPosting.Click, fgPostingRV.Click
        'start edit mode on click on the Column/Row if the cell is editable
        If Not Me.ActiveControl.Equals(sender) Then Exit Sub
        Dim fg As C1.Win.C1FlexGrid.C1FlexGrid
        fg = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)
        Dim lngRow As Integer
        Dim lngColumn As Integer

        ' MouseRow and MouseCol give the cell under the pointer, not the current cell.
        lngRow = fg.MouseRow
        lngColumn = fg.MouseCol

        ' The recolour runs before the header check, so clicks on fixed cells still refresh the
        ' styles.
        ColorGrid(sender)

        ' Pointer positions on fixed rows or fixed columns stop here.
        If lngColumn < fg.Cols.Fixed Or lngRow < fg.Rows.Fixed Then Exit Sub        'Not a Cell, exit

        ' Only the account and analysis columns open an editor on a single click, and only when
        ' CellIsEditable allows that cell.
        Select Case fg.Cols(lngColumn).Name.ToUpper
            Case "CONTRA_ACCOUNT", "PROJECT", "COST_CENTRE", "A_CODE", _
                 "F_CODE", "ASSET_LEDGER"
                If CellIsEditable(lngRow, lngColumn, CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)) Then
                    fg.StartEditing(lngRow, lngColumn)
                End If

        End Select

        fg = Nothing
    End Sub
    ''' <summary>
    ''' A change to any listed column recolours the grid and sets that grid's modified flag. The
    ''' merge button is then re-evaluated after a change in any column.
    ''' </summary>
    Private Sub fgPosting_CellChanged(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgPosting.CellChanged, fgPostingRV.CellChanged
        Dim fg As C1.Win.C1FlexGrid.C1FlexGrid
        fg = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)

        Select Case fg.Cols(e.Col).Name.ToUpper
            Case "CONTRA_ACCOUNT", "PROJECT", "COST_CENTRE", "BOOK_TEXT", "ASSET_LEDGER", "F_CODE", "A_CODE", "USE_RECURRING_VOUCHER"
                Call ColorGrid(sender)
                If fg.Equals(fgPosting) Then
                    'Data entered in these columns is NOT processed further
                    mblnPostingsModified = True
                End If

                If fg.Equals(fgPostingRV) Then
                    mblnPostingsRVModified = True
                End If

        End Select
        ' fgPosting only recomputes its merge button, while fgPostingRV also refreshes its other
        ' controls first.
        If fg.Equals(fgPosting) Then btnPostingMerge.Enabled = CompressIsPossible(fgPosting)
        If fg.Equals(fgPostingRV) Then
            Call EnablePostingsRVControls()
            btnPostingRVMerge.Enabled = CompressIsPossible(fgPostingRV)
        End If

        fg = Nothing
    End Sub

    ''' <summary>
    ''' Decides whether the selected rows can be merged. Every selected row found by NextSelectedRow
    ''' is checked against the first one, lngRowA, in the listed columns. A column blocks the merge
    ''' only when RowValueCompare returns 3, which means both cells are filled and their values
    ''' differ.
    ''' </summary>
    Private Function CompressIsPossible(ByRef fg As C1.Win.C1FlexGrid.C1FlexGrid) As Boolean

        Dim strEditableColumns As String

        If fg.Equals(fgPosting) Then
            ' Names are wrapped in semicolons so that Contains matches whole column names only.
            ' For example, ";A_CODE;" does not match inside ";F_CODE;".
            strEditableColumns = ";CONTRA_ACCOUNT;PROJECT;COST_CENTRE;BOOK_TEXT;ASSET_LEDGER;F_CODE;A_CODE;VAT_CODE;USE_RECURRING_VOUCHER;" 'PH0034 - VAT_CODE included.
        ElseIf fg.Equals(fgPostingRV) Then
            strEditableColumns = ";RV_GROUP_NO;CONTRA_ACCOUNT;PROJECT;COST_CENTRE;BOOK_TEXT;A_CODE;"
        Else
            ' Any other grid leaves the result at its default, False.
            Exit Function
        End If

        Dim lngRowA, lngRowB, lngColumn As Integer

        ' NextSelectedRow returns -1 when no selected row is found. With nothing selected, the
        ' merge counts as possible.
        lngRowA = NextSelectedRow(fg, -1)
        'are there any selected rows
        If lngRowA = -1 Then Return True


        ' The grid is recoloured before its rows are compared.
        ColorGrid(fg)

        'loop through all rows
        With fg
            While NextSelectedRow(fg, lngRowB + 1) <> -1
                lngRowB = NextSelectedRow(fg, lngRowB + 1)
                'loop through all columns
                For lngColumn = 0 To .Cols.Count - 1

                    'are the columns supposed to be compressed
                    If strEditableColumns.Contains(";" & .Cols(lngColumn).Name & ";") Then

                        'check the column values are identical
                        If .Cols(lngColumn).Name.Equals("USE_RECURRING_VOUCHER") Then
                            ' USE_RECURRING_VOUCHER is not compared on its own. Instead it blocks
                            ' the merge when CONTRA_ACCOUNT holds two different filled values, and
                            ' otherwise the loop moves to the next column.
                            If RowValueCompare(lngRowA, lngRowB, .Cols("CONTRA_ACCOUNT").Index, fg) <> 3 Then
                                Continue For
                            Else
                                Return False
                            End If
                        End If

                        ' For example, "3010" and "3020" give 1 + 2 = 3, which blocks the merge.
                        ' "3010" against an empty cell gives 1, so a blank cell never blocks it.
                        If RowValueCompare(lngRowA, lngRowB, lngColumn, fg) = 3 Then Return False

                    End If

                Next lngColumn

            End While

        End With

        'the selected rows were identical in the required columns
        Return True

    End Function

    ''' <summary>
    ''' Returns a bit sum for one column of two rows: 1 if the first cell is non-empty, 2 if the
    ''' second is, and 4 if ValuesAreIdentical treats them as equal. For example, two equal filled
    ''' cells give 7.
    ''' </summary>
    Private Function RowValueCompare(ByVal int1stRow As Integer, ByVal int2ndRow As Integer, ByVal Column As Integer, ByRef fg As C1.Win.C1FlexGrid.C1FlexGrid) As Integer

        ' Len returns 0 for Nothing or an empty value, so those cells add nothing to the sum.
        Dim lngSum As Integer = 0
        With fg
            If Len(.GetData(int1stRow, Column)) Then lngSum = lngSum + 1
            If Len(.GetData(int2ndRow, Column)) Then lngSum = lngSum + 2
            If ValuesAreIdentical(.GetData(int1stRow, Column), .GetData(int2ndRow, Column)) Then lngSum = lngSum + 4
        End With    ' fg
        ' The result is 3 only when both cells are filled and not identical, which is the single
        ' value CompressIsPossible treats as a conflict.
        Return lngSum

    End Function

End Class
