Partial Public Class frmSalesInvNewInvoice
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The return value starts as False, so every branch that sets nothing locks the cell. Examples
    ''' are an empty contra account, a hidden split panel, and a grid that is none of fgData,
    ''' fgPosting or fgPostingRV.
    ''' </summary>
    Private Function CellIsEditable(ByVal Row As Integer, ByVal Col As Integer, ByRef fg As C1.Win.C1FlexGrid.C1FlexGrid) As Boolean

        With fg
            ' Fixed header rows are rejected before any other test, so the checks below only ever
            ' see data rows.
            If Row < .Rows.Fixed Then
                CellIsEditable = False
            ElseIf mblnGridRefreshing Then

                CellIsEditable = False

            ' On fgData, editing needs a bound DataSource and a visible column. NARRATIVE_ID and
            ' NARRATIVE are always open; VAT_CODE is open only when the VAT style combo's value is
            ' 3.
            ElseIf .Equals(fgData) Then
                If .DataSource Is Nothing Then

                    CellIsEditable = False

                ElseIf Not fgData.Cols(Col).Visible Then
                    CellIsEditable = False
                ElseIf Col = fgData.Cols("NARRATIVE_ID").Index Or Col = fgData.Cols("NARRATIVE").Index Then
                    CellIsEditable = True
                ElseIf Col = fgData.Cols("VAT_CODE").Index And tjcboVATStyle.SelectedValue = 3 Then
                    CellIsEditable = True
                ElseIf Col = fgData.Cols("AMOUNT_NET").Index And Not mblnGrossValues Or Col = fgData.Cols("AMOUNT_GROSS").Index And mblnGrossValues Then
                    CellIsEditable = True
                Else
                    CellIsEditable = False
                End If

            ElseIf .Equals(fgPosting) Then
                Select Case .Cols(Col).Name

                    ' Contra account, booking text and the selection tick are always editable on a
                    ' posting row.
                    Case "CONTRA_ACCOUNT", "BOOK_TEXT", "SELECTED"
                        CellIsEditable = True

                    Case "AMOUNT"
                        ' AMOUNT can be edited only while the split-values panel is shown.
                        If pnlSplitValues.Visible Then
                            CellIsEditable = True
                        End If

                    Case "PROJECT", "COST_CENTRE", "A_CODE", "F_CODE"

                        ' Without a contra account there is no analysis rule to consult, so the
                        ' analysis columns stay locked.
                        If CNullStr(.Rows(Row).Item("CONTRA_ACCOUNT")).Length = 0 Then Exit Select

                        ' Columns that require users to enter values
                        Dim clsAcCodes As New clsValidFMABookingCodes(FMACompany)
                        Dim strAnalysisRule As String = clsAcCodes.FMAAnalysisRule(.Rows(Row).Item("CONTRA_ACCOUNT"))
                        ' The contra account's analysis rule must allow this analysis type. F_CODE
                        ' also needs a non-blank ASSET_LEDGER on the row; the other three columns
                        ' need only the rule.
                        If clsAcCodes.AnalysisCodeAllowed(clsAcCodes.GetAnalysisTypeEnum(.Cols(Col).Name), strAnalysisRule) _
                            And (Not .Cols(Col).Name.Equals("F_CODE") _
                                Or CNullStr(.Rows(Row).Item("ASSET_LEDGER")).Trim.Length > 0) Then

                            ' If the account does not fix this code, the user may enter any value.
                            ' If it is fixed, the cell opens only when the account's default code
                            ' is not valid, so a valid fixed default stays locked and an invalid
                            ' one can be corrected.
                            If Not clsAcCodes.ContraAccountIsACodeFixed(.Rows(Row).Item("CONTRA_ACCOUNT"), _
                                                                        .Cols(Col).Name) Then
                                CellIsEditable = True
                            Else
                                CellIsEditable = Not clsAcCodes.AnalysisCodeValid(clsAcCodes.GetAnalysisTypeEnum(fgPosting.Cols(Col).Name), _
                                                                                  clsAcCodes.ContraAccountDefaultACode(fgPosting.Rows(Row).Item("CONTRA_ACCOUNT"), fgPosting.Cols(Col).Name), _
                                                                                  fgPosting.Rows(Row).Item("CONTRA_ACCOUNT"))
                            End If
                        End If
                    ' ASSET_LEDGER follows the same pattern, with two differences. Permission
                    ' comes from the fixed-asset analysis type, and fixedness is tested against
                    ' the F_CODE column. The validity check uses this column's own name.
                    Case "ASSET_LEDGER"
                        If CNullStr(.Rows(Row).Item("CONTRA_ACCOUNT")).Length = 0 Then Exit Select

                        Dim clsAcCodes As New clsValidFMABookingCodes(FMACompany)
                        Dim strAnalysisRule As String = clsAcCodes.FMAAnalysisRule(.Rows(Row).Item("CONTRA_ACCOUNT"))

                        If clsAcCodes.AnalysisCodeAllowed(clsValidFMABookingCodes.AnalysisCodeType.fmaacFixedAsset, strAnalysisRule) Then

                            If Not clsAcCodes.ContraAccountIsACodeFixed(.Rows(Row).Item("CONTRA_ACCOUNT"), "F_CODE") Then

                                CellIsEditable = True

                            Else
                                CellIsEditable = Not clsAcCodes.AnalysisCodeValid(clsAcCodes.GetAnalysisTypeEnum(fgPosting.Cols(Col).Name), _
                                                                                  clsAcCodes.ContraAccountDefaultACode(fgPosting.Rows(Row).Item("CONTRA_ACCOUNT"), fgPosting.Cols(Col).Name), _
                                                                                  fgPosting.Rows(Row).Item("CONTRA_ACCOUNT"))

                            End If
                        End If

                    Case "USE_RECURRING_VOUCHER"
                        If Row >= fgPosting.Rows.Fixed Then
                            If Len(fgPosting.Rows(Row).Item("CONTRA_ACCOUNT")) > 0 Then
                                ' Len of an empty or Nothing cell is 0, so a row without a contra
                                ' account leaves the cell locked.
                                CellIsEditable = RecurringVoucherAllowedForAccountVG(fgPosting.Rows(Row).Item("CONTRA_ACCOUNT"), mstrVoucherGroup)
                            End If
                        End If

                    Case Else
                        CellIsEditable = False
                End Select
            ElseIf .Equals(fgPostingRV) Then
                ' Recurring voucher postings
                If .Rows(Row).Item("RV_GROUP_LINE_NO") = 1 Then

                    ' header rows are not editable
                    Exit Function

                End If

                ' A negative column index is rejected before Cols(Col) is read.
                If Col < 0 Then

                    CellIsEditable = False
                    Exit Function

                Else

                    If Not .Cols(Col).Visible Then
                        CellIsEditable = False
                        Exit Function
                    End If

                End If

                ' There is no Case Else here, so any other column on this grid, such as F_CODE,
                ' ASSET_LEDGER or USE_RECURRING_VOUCHER, stays False.
                Select Case .Cols(Col).Name

                    Case "CONTRA_ACCOUNT", "BOOK_TEXT", "SELECTED"
                        CellIsEditable = True

                    Case "AMOUNT"
                        If pnlSplitValues.Visible Then
                            CellIsEditable = True
                        End If

                    Case "PROJECT", "COST_CENTRE", "A_CODE"

                        ' The contra account is read by its column index here. Otherwise the
                        ' rule-then-fixed-then-valid-default logic is the same as on fgPosting.
                        If CNullStr(.Rows(Row).Item(.Cols("CONTRA_ACCOUNT").Index)).Length > 0 Then

                            Dim clsAcCodes As New clsValidFMABookingCodes(FMACompany)
                            Dim strAnalysisRule As String = clsAcCodes.FMAAnalysisRule(.Rows(Row).Item("CONTRA_ACCOUNT"))

                            If clsAcCodes.AnalysisCodeAllowed(clsAcCodes.GetAnalysisTypeEnum(.Cols(Col).Name), strAnalysisRule) Then

                                If Not clsAcCodes.ContraAccountIsACodeFixed(.Rows(Row).Item(.Cols("CONTRA_ACCOUNT").Index), _
                                                                    .Cols(Col).Name) Then
                                    CellIsEditable = True
                                Else
                                    CellIsEditable = Not clsAcCodes.AnalysisCodeValid(clsAcCodes.GetAnalysisTypeEnum(.Cols(Col).Name), _
                                                                                      clsAcCodes.ContraAccountDefaultACode(.Rows(Row).Item(.Cols("CONTRA_ACCOUNT").Index), .Cols(Col).Name), _
                                                                                      .Rows(Row).Item(.Cols("CONTRA_ACCOUNT").Index))
                                End If
                            End If
                        End If

                End Select
            End If

        End With

    End Function

    ''' <summary>
    ''' The narrative is demanded only when some visible cell holds blank text. Cells that are
    ''' Nothing are skipped and do not count as blank. If the loop finishes without exiting, Col
    ''' equals Cols.Count and the row passes.
    ''' </summary>
    Private Function ValidRowDetails(ByVal Row As Integer) As Boolean

        Dim Col As Integer

        With fgData

            ' Check whether a Narrative is needed on the row
            For Col = 0 To .Cols.Count - 1
                If .Cols(Col).Visible Then

                    If Not fgData.Rows(Row).Item(Col) Is Nothing Then
                        If fgData.Rows(Row).Item(Col).ToString.Trim.Length = 0 Then
                            Exit For

                        End If
                    End If
                End If

            Next Col
            ' A For counter ends one past its upper bound, so Col = Cols.Count only when no Exit
            ' For occurred.
            If Col = .Cols.Count Then

                ' No analysis fields are validated at this stage - only checking 
                ' for a narrative, this is so the lines can be used on the 
                ' Purchase Ledger Automatic Payments screen


                ValidRowDetails = True
            ElseIf .Rows(Row).Item("NARRATIVE") Is Nothing OrElse .Rows(Row).Item("NARRATIVE").ToString.Trim.Length = 0 Then

                ' Moves the selection to the narrative cell so the user can type the missing text
                ' straight away.
                .Select(Row, .Cols("NARRATIVE").Index)

                ' The message names the field by the NARRATIVE column's caption in header row 0,
                ' wrapped in double quotes.
                MsgBoxTJ(modLanguage.LGS("msgFieldReqd", "%1 is required.", TextSuffixes.tsNone, """" & .Rows(0).Item("NARRATIVE").ToString & """"), MessageBoxButtons.OK, MessageBoxIcon.Warning)

                ' Leaves with the default False, which marks the row invalid.
                Exit Function

            Else
                ValidRowDetails = True
            End If
        End With
    End Function

    Private Sub GridCombo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        ' Pressing Delete clears the combo's selection by setting SelectedValue to Nothing.
        If e.KeyCode = Keys.Delete Then
            DirectCast(sender, ucTJCombo).SelectedValue = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Builds the text the editor would hold after this keystroke and cancels the key, with a beep,
    ''' if CDec of that text falls outside MinValue..MaxValue. Keys that IsNumericTJ rejects, and
    ''' selections longer than two characters, bypass the check.
    ''' </summary>
    Private Sub GridNumericEditor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim v As String
        Dim vp As String
        Dim lngpos As Integer

        If Not IsNumericTJ(e.KeyChar) Then
        ElseIf Not sender.SelectionLength > 2 Then ' The pound sign seems to appear as 2 characters

            v = sender.Text
            lngpos = sender.SelectionStart

            If sender.SelectionLength > 0 Then
                ' Remove selected text
                v = v.Substring(0, lngpos) & v.Substring(lngpos + sender.SelectionLength)
            End If

            If v.Length >= 3 Then vp = v.Substring(v.Length - 3, 1)

            ' Remove any unaccepbale characters
            For i = v.Length - 4 To 0 Step -1

                ' Also remove any previous deicmal points
                If IsNumericTJ(v.Substring(i, 1)) Then
                Else
                    v = v.Substring(0, i) & v.Substring(i + 1)
                    If i < lngpos Then

                        ' Reduce the select position by the number of removed characters
                        lngpos -= 1
                    End If
                End If

            Next i

            ' Refresh field value passed - if the length is different and it is not a fixed decimal point field.
            If Not v.Length = lngpos Then
                ' With fewer than three characters after the caret, the key overwrites the
                ' character at the caret instead of inserting. For example, "12.34" with the caret
                ' at 3 and key 9 gives "12.94". Continuing the earlier example, "1234.00" with the
                ' caret at 4 and key 5 inserts to give "12345.00".
                If (v.Length - lngpos) < 3 Then

                    If v.Length - lngpos = 1 Then
                        v = v.Substring(0, lngpos) & e.KeyChar
                    Else
                        v = v.Substring(0, lngpos) & e.KeyChar & v.Substring(lngpos + 1)
                    End If

                ElseIf lngpos = 0 Then
                    v = e.KeyChar & v
                Else
                    v = v.Substring(0, lngpos) & e.KeyChar & v.Substring(lngpos)
                End If

                If CDec(v) > sender.MaxValue Or CDec(v) < sender.MinValue Then
                    Beep()
                    e.Handled = True
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Emptiness is judged by DetailGridRowIsEmpty, which always reads fgData at the sender's
    ''' current row. Deleting a non-empty row needs a Yes answer. SetNextButtonText runs whether the
    ''' row is deleted or the user declines.
    ''' </summary>
    Private Sub DeleteGridRow(ByVal sender As Object, Optional ByVal SelectCell As Integer = -1)
        Dim ch As C1.Win.C1FlexGrid.C1FlexGrid
        Dim Redrw As Boolean

        ch = sender

        If Not DetailGridRowIsEmpty(ch.Row) Then
            If Not MsgBoxTJ(modLanguage.LGS("msgDeleteItemConfirm", "Are you sure you want to delete this item?"), MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                GoTo CleanUp
            End If
        End If

        With ch

            ' Saves the Redraw state so it can be restored after the removal and reselection.
            Redrw = .Redraw
            .Rows.Remove(.Row)
            Dim lngCell As Integer = fgData.Cols("NARRATIVE").Index

            If SelectCell > -1 Then lngCell = SelectCell

            ' Afterwards the last row of fgData is selected, at the narrative column or at
            ' SelectCell when one is given. The True argument scrolls that cell into view.
            fgData.Select(fgData.Rows.Count - 1, lngCell, True)
            .Redraw = Redrw
        End With
CleanUp:

        Call SetNextButtonText()
        ch = Nothing
    End Sub

    ''' <summary>
    ''' Returns True only when no visible cell holds non-blank text. Nothing and whitespace both
    ''' count as empty, and hidden columns are ignored.
    ''' </summary>
    Private Function DetailGridRowIsEmpty(ByVal Row As Integer) As Boolean
        'Check whether the supplied row number has no values

        Dim Col As Integer


        With fgData

            For Col = 0 To .Cols.Count - 1
                If .Cols(Col).Visible Then

                    If Not fgData.Rows(Row).Item(Col) Is Nothing Then
                        If fgData.Rows(Row).Item(Col).ToString.Trim.Length > 0 Then
                            Exit For

                        End If
                    End If
                End If

            Next Col

            ' Col reaches Cols.Count only if the loop never found a filled cell.
            DetailGridRowIsEmpty = (Col = .Cols.Count)

        End With

    End Function

    Private Sub lbllnkClearGrid_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbllnkClearGrid.Click

        If Not mblnPostingsModified Then
            If MsgBoxTJ(modLanguage.LGS("litinvDeleteAllDetails", "Are you sure you want to delete all Invoice Details?"), MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then

                With fgData
                    .Redraw = False

                    ' Each removal shifts the rows up, so the first data row is removed
                    ' repeatedly. The loop stops when only fixed rows remain or the first data row
                    ' is the new-row placeholder, which is therefore kept.
                    Do Until .Rows.Count = .Rows.Fixed OrElse .Rows(.Rows.Fixed).IsNew
                        .Rows.Remove(.Rows.Fixed)
                    Loop


                    ' The colouring is reapplied after the bulk removal, before redrawing is
                    ' switched back on.
                    ColorGrid(fgData)
                    .Redraw = True
                End With
            End If
            ' The link's visibility is recomputed from DetailLinesCanBeDeleted even when the user
            ' answers No.
            DirectCast(sender, LinkLabel).Visible = DetailLinesCanBeDeleted()

        End If

    End Sub

    Private Sub GridCombo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tjcboDocLanguage.KeyPress

        ' Together with the KeyDown handler below, this clears tjcboDocLanguage. This test
        ' compares the typed character with the DEL control character.
        If e.KeyChar = ChrW(127) Then
            DirectCast(sender, ucTJCombo).SelectedValue = Nothing
        End If

    End Sub

    Private Sub tjtxtDocLanguage_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tjcboDocLanguage.KeyDown

        If e.KeyCode = Keys.Delete Then
            DirectCast(sender, ucTJCombo).SelectedValue = Nothing
        End If

    End Sub

    Private Sub btnPostingSplit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPostingSplit.Click, btnPostingRVSplit.Click

        ' Both the posting split button and the recurring-voucher split button run the same
        ' SplitPosting routine.
        SplitPosting()

    End Sub

End Class
