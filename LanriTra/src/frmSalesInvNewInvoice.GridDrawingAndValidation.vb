Imports C1.Win.C1Command
Imports C1.Win.C1Report
Imports C1.Win.C1FlexGrid
Imports C1.C1Excel
Imports System.Xml.Serialization
Imports System.Drawing.Printing
Imports Syncfusion.Pdf
Imports Syncfusion.Pdf.Grid
Imports Syncfusion.Pdf.Lists
Imports Syncfusion.Pdf.Parsing
Imports System.Drawing
Imports Syncfusion.Pdf.Tables
Imports Syncfusion.Pdf.Graphics


Partial Public Class frmSalesInvNewInvoice
    Inherits System.Windows.Forms.Form

    ' Reference to VAT calculator class

    ''' <summary>
    ''' The VAT and home amounts written here replace whatever the rows held before, so call it
    ''' again whenever an amount, rate or the exchange rate changes.
    ''' </summary>
    Private Sub RecalculateSubtotalsPosting()
        Dim intRowLoop As Integer
        Dim decPrevRowHomeAmount As Decimal
        Dim decPrevRowHomeAmountGross As Decimal
        Dim decRowHomeAmount As Decimal
        Dim decRowHomeAmountGross As Decimal
        Dim cr As C1.Win.C1FlexGrid.CellRange

        ' Need to loop through all rows, excluding the subtotal rows, to perform 
        ' the foreign-home currency conversion. Calculate separate totals for the
        ' home currency amounts (net and gross) in case the exchange rate has changed
        ' since the individual amounts were entered, otherwise the subtotal rows will
        ' not balance.

        ' Clear the VAT calculator class
        CalcVAT.Clear()

        With fgPosting
            intRowLoop = .Rows.Fixed
            Do While intRowLoop < .Rows.Count
                ' Node rows are skipped and carry no amounts into the running totals.
                If .Rows(intRowLoop).IsNode = False Then
                    ' Remove invoice header rows if the amount has been deleted
                    Do While intRowLoop <> .Rows.Count
                        ' A removed row shifts the next row into the same index, so the index is
                        ' not advanced here and consecutive zero rows are all removed.
                        If .Rows(intRowLoop).IsNode = False AndAlso .Rows(intRowLoop).Item("Amount") = 0 Then
                            .Rows.Remove(intRowLoop)
                        Else
                            Exit Do
                        End If
                    Loop

                    ' If we have reached the last line in the table
                    If intRowLoop < .Rows.Count AndAlso .Rows(intRowLoop).IsNode = False Then
                        ' Calculate and set the VAT amount
                        cr = .GetCellRange(intRowLoop, .Cols("AMOUNT_VAT").Index)
                        ' The gross figure is rebuilt from the cell's current AMOUNT_VAT before
                        ' that cell is overwritten. For example, AMOUNT 100 plus a stored
                        ' AMOUNT_VAT of 20 passes 120 to LineVAT.
                        If mblnGrossValues = True Then
                            cr.Data = CalcVAT.LineVAT(.Rows(intRowLoop).Item("AMOUNT") + .Rows(intRowLoop).Item("AMOUNT_VAT"), .Rows(intRowLoop).Item("VAT_RATE"), mblnGrossValues)
                        Else
                            cr.Data = CalcVAT.LineVAT(.Rows(intRowLoop).Item("AMOUNT"), .Rows(intRowLoop).Item("VAT_RATE"), mblnGrossValues)
                        End If

                        ' Add to transaction currency amounts, net and gross
                        decRowHomeAmount = decRowHomeAmount + .Rows(intRowLoop).Item("AMOUNT")
                        ' These are running totals across all processed rows, not per-row values.
                        decRowHomeAmountGross = decRowHomeAmountGross + .Rows(intRowLoop).Item("AMOUNT") + .Rows(intRowLoop).Item("AMOUNT_VAT")

                        ' Set converted home currency amount
                        .Rows(intRowLoop).Item(.Cols("HOME_AMOUNT_NET").Index) = Math.Round((decRowHomeAmount * mdecCurrencyConversion), 2, MidpointRounding.AwayFromZero) - decPrevRowHomeAmount
                        .Rows(intRowLoop).Item(.Cols("HOME_AMOUNT_GROSS").Index) = Math.Round((decRowHomeAmountGross * mdecCurrencyConversion), 2, MidpointRounding.AwayFromZero) - decPrevRowHomeAmountGross

                        ' Set the previous total for comparison with the next row
                        decPrevRowHomeAmount = Math.Round((decRowHomeAmount * mdecCurrencyConversion), 2, MidpointRounding.AwayFromZero)
                        decPrevRowHomeAmountGross = Math.Round((decRowHomeAmountGross * mdecCurrencyConversion), 2, MidpointRounding.AwayFromZero)
                    End If    ' End of IF statement to check we are not on the last line in the table
                End If
                ' Also runs after the removal loop has emptied the tail, which makes the condition
                ' false and ends the pass.
                intRowLoop += 1
            Loop
        End With
    End Sub

    Private Sub fgData_OwnerDrawCell(ByVal sender As Object, ByVal e As OwnerDrawCellEventArgs) Handles fgData.OwnerDrawCell
        ' Draws a fake focus rectangle on the current cell. Empty editable lookup cells get a
        ' drop-down symbol, filled lookup cells show their display text.
        Dim g As C1.Win.C1FlexGrid.C1FlexGrid = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)
        Dim pn As Pen
        Dim pn2 As Pen

        ' Fixed header rows are painted by the grid itself. Cells are only decorated once a data
        ' source is bound.
        If e.Row >= g.Rows.Fixed Then
            If g.DataSource IsNot Nothing Then
                ' Draw the fake focus rect..
                If g.Row = e.Row And g.Col = e.Col And g.Focused Then
                    pn = New Pen(Color.LightBlue, 1)
                    pn2 = New Pen(Color.Blue, 1)
                    e.Graphics.DrawRectangle(pn, New Rectangle(e.Bounds.Left, e.Bounds.Top, e.Bounds.Width - 2, e.Bounds.Height - 2))
                    e.Graphics.DrawRectangle(pn, New Rectangle(e.Bounds.Left + 2, e.Bounds.Top + 2, e.Bounds.Width - 6, e.Bounds.Height - 6))
                    e.Graphics.DrawRectangle(pn2, New Rectangle(e.Bounds.Left + 1, e.Bounds.Top + 1, e.Bounds.Width - 4, e.Bounds.Height - 4))
                    pn.Dispose()
                    pn2.Dispose()
                End If

                ' Only draw the drop-down list symbol when the cell has no data...
                If (e.Text Is Nothing OrElse e.Text.Trim.Length = 0) And e.Col >= g.Cols.Fixed Then
                    ' Empty narrative cells always get the drop-down symbol. Empty VAT code cells
                    ' get it only when CellIsEditable allows editing.
                    Dim blnColEditor As Boolean = (e.Col = g.Cols("NARRATIVE_ID").Index)
                    Dim blnColTaxType As Boolean = (e.Col = g.Cols("VAT_CODE").Index)
                    If (blnColEditor Or (blnColTaxType And Me.CellIsEditable(e.Row, e.Col, sender))) Then
                        e.Image = My.Resources.Open2
                        e.Style.ImageAlign = ImageAlignEnum.RightTop
                    End If
                Else
                    ' Already has data ( from subsequent invoice )
                    If e.Col = g.Cols("NARRATIVE_ID").Index Then
                        ' Substitute the narrative Id with its short code
                        Using dtvNarrative As DataView = modFMASalesInvCachedData.Narratives(False).ToTable.DefaultView
                            ' The cell text is used as a numeric ID in the filter. A fresh
                            ' DataView over a copy of the cached table is built on each paint, and
                            ' the Using block disposes it.
                            dtvNarrative.RowFilter = "NARRATIVE_ID = " & e.Text
                            ' The text is replaced only on an exact single match. With no match or
                            ' duplicates, the raw ID stays visible.
                            If dtvNarrative.Count = 1 Then e.Text = dtvNarrative(0)("SHORT_CODE").ToString
                        End Using
                    ElseIf e.Col = g.Cols("VAT_CODE").Index Then
                        ' Substitute the tax code with its display text
                        Using dtvTaxType As DataView = modFMASalesInvCachedData.FMATaxTypes(False).ToTable.DefaultView
                            ' The tax code is quoted as a string literal in the filter expression.
                            dtvTaxType.RowFilter = "TAX_CODE = '" & e.Text & "'"
                            If dtvTaxType.Count = 1 Then e.Text = dtvTaxType(0)("TAX_DISPLAY").ToString
                        End Using
                    ElseIf g.Equals(Me.fgData) Then
                        ' The delete image goes in column 0 only when the grid allows editing,
                        ' deleting and adding, and never on the new-row placeholder. This branch
                        ' runs only for cells that already hold text.
                        If e.Col = 0 AndAlso g.AllowEditing AndAlso g.AllowDelete AndAlso g.AllowAddNew AndAlso g.Rows(e.Row).IsNew = False Then
                            e.Image = My.Resources.DeleteImage
                        End If
                    End If
                End If
            End If
        End If
    End Sub
    Private Sub fgPosting_OwnerDrawCell(ByVal sender As Object, ByVal e As OwnerDrawCellEventArgs) Handles fgPosting.OwnerDrawCell
        Dim g As C1.Win.C1FlexGrid.C1FlexGrid = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)
        Dim pn As Pen
        Dim pn2 As Pen

        If e.Row >= g.Rows.Fixed Then

            ' This column's visibility depends on the row's contra account and the form's voucher
            ' group, so it can change when the account is edited.
            If e.Col = g.Cols("USE_RECURRING_VOUCHER").Index Then
                ' Check the account for whether recurring vouchers are allowed
                If modFMASalesInvoicing.RecurringVoucherAllowedForAccountVG(modDatabase.CNullStr(g.Rows(e.Row).Item("CONTRA_ACCOUNT")), mstrVoucherGroup) = False Then
                    ' Don't display the image if recurring voucher cannot be used
                    e.Image = Nothing
                Else
                    ' Now display the tick box showing if recurring voucher is being used
                    If CBool(g.Rows(e.Row).Item(e.Col)) = True Then
                        ' Draw a red square
                        pn = New Pen(Color.Red, 1)
                        pn2 = New Pen(Color.DarkRed, 1)
                        e.Graphics.DrawRectangle(pn, New Rectangle(e.Bounds.Left + 1, e.Bounds.Top + 1, e.Bounds.Width - 4, e.Bounds.Height - 4))
                        e.Graphics.DrawRectangle(pn, New Rectangle(e.Bounds.Left + 3, e.Bounds.Top + 3, e.Bounds.Width - 8, e.Bounds.Height - 8))
                        e.Graphics.DrawRectangle(pn2, New Rectangle(e.Bounds.Left + 2, e.Bounds.Top + 2, e.Bounds.Width - 6, e.Bounds.Height - 6))
                        pn.Dispose()
                        pn2.Dispose()
                    End If
                End If
            Else

                ' Only substitute the display text when the cell has data...
                If (e.Text Is Nothing OrElse e.Text.Trim.Length = 0) And e.Col >= g.Cols.Fixed Then
                    'Do Nothing
                Else
                    If e.Col = g.Cols("VAT_CODE").Index Then
                        ' Substitute the tax code with its display text
                        Using dtvTaxType As DataView = modFMASalesInvCachedData.FMATaxTypes(False).ToTable.DefaultView
                            dtvTaxType.RowFilter = "TAX_CODE = '" & e.Text & "'"
                            If dtvTaxType.Count = 1 Then e.Text = dtvTaxType(0)("TAX_DISPLAY").ToString
                        End Using
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Shared by fgPosting and fgPostingRV, so both grids enforce the same posting rights.
    ''' </summary>
    Private Sub fgPosting_Validating(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles fgPosting.ValidateEdit, fgPostingRV.ValidateEdit
        Dim grd As C1.Win.C1FlexGrid.C1FlexGrid = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)

        ' Checks run only while an editor is open with non-blank text. Blank entries are accepted
        ' here.
        If grd.Editor IsNot Nothing Then
            If grd.Editor.Text.Trim.Length <> 0 Then
                If grd.Cols(e.Col).Name.Equals("CONTRA_ACCOUNT") Then
                    ' Test whether FMA validation has failed
                    If CType(grd.Editor, clstjtxtFlexgridEditor).FMAValidated = True Then
                        ' Contra account, test if the user can post
                        If IsAccountRangeAllowed("NOM", FMACompany, grd.Editor.Text, "P", Nothing) = False Then
                            MsgBoxTJ(LGS("litInvAccessDeniedNominal", "Nominal %1 : Access denied", TextSuffixes.tsNone, grd.Editor.Text, "", False, False, Nothing), MessageBoxButtons.OK, MessageBoxIcon.Warning, "", 0L, "", Nothing, CType(-1, MessageBoxDefaultButton))
                            ' Clearing the text and cancelling keeps the user in the cell with an
                            ' empty editor after the warning.
                            grd.Editor.Text = ""
                            e.Cancel = True
                        End If
                    End If
                ElseIf grd.Cols(e.Col).Name.Equals("COST_CENTRE") Then
                    ' Test whether FMA validation has failed
                    If CType(grd.Editor, clstjtxtFlexgridEditor).FMAValidated = True Then
                        ' Cost Centre, test if the user can post
                        If IsAccountRangeAllowed("COST", FMACompany, grd.Editor.Text, "P", Nothing) = False Then
                            MsgBoxTJ(LGS("litInvAccessDeniedCostCentre", "Cost Centre %1 : Access denied", TextSuffixes.tsNone, grd.Editor.Text, "", False, False, Nothing), MessageBoxButtons.OK, MessageBoxIcon.Warning, "", 0L, "", Nothing, CType(-1, MessageBoxDefaultButton))
                            grd.Editor.Text = ""
                            e.Cancel = True
                        End If
                    End If
                ElseIf grd.Cols(e.Col).Name.Equals("PROJECT") Then
                    ' Test whether FMA validation has failed
                    If CType(grd.Editor, clstjtxtFlexgridEditor).FMAValidated = True Then
                        ' Project, test if the user can post
                        If IsAccountRangeAllowed("PROJ", FMACompany, New String("0"c, 7 - grd.Editor.Text.Length) & grd.Editor.Text, "P", Nothing) = False Then
                            MsgBoxTJ(LGS("litInvAccessDeniedProject", "Project %1 : Access denied", TextSuffixes.tsNone, grd.Editor.Text, "", False, False, Nothing), MessageBoxButtons.OK, MessageBoxIcon.Warning, "", 0L, "", Nothing, CType(-1, MessageBoxDefaultButton))
                            grd.Editor.Text = ""
                            e.Cancel = True
                        End If
                    End If
                ElseIf grd.Cols(e.Col).Name.Equals("A_CODE") Then
                    ' Test whether FMA validation has failed
                    If CType(grd.Editor, clstjtxtFlexgridEditor).FMAValidated = True Then
                        ' A Code, test if the user can post
                        If IsAccountRangeAllowed("ACOD", FMACompany, grd.Editor.Text, "P", Nothing) = False Then
                            MsgBoxTJ(LGS("litInvAccessDeniedACode", "A-Code %1 : Access denied", TextSuffixes.tsNone, grd.Editor.Text, "", False, False, Nothing), MessageBoxButtons.OK, MessageBoxIcon.Warning, "", 0L, "", Nothing, CType(-1, MessageBoxDefaultButton))
                            grd.Editor.Text = ""
                            e.Cancel = True
                        End If
                    End If

                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Only the net and gross amount columns are limited. Other columns pass through unchanged.
    ''' </summary>
    Private Sub fgData_ValidateEdit(sender As Object, e As ValidateEditEventArgs) Handles fgData.ValidateEdit
        'set MAxLimits on columns
        Dim grd As C1.Win.C1FlexGrid.C1FlexGrid = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)
        If grd.Editor IsNot Nothing Then
            If grd.Editor.Text.Trim.Length <> 0 Then
                If grd.Cols(e.Col).Name.Equals("AMOUNT_NET") Or grd.Cols(e.Col).Name.Equals("AMOUNT_GROSS") Then
                    ' The limit is inclusive: 99999999.99 and −99999999.99 are accepted, while
                    ' 100000000 is rejected. A rejected edit is cancelled with no message, leaving
                    ' the editor open.
                    If Convert.ToDouble(CDec(grd.Editor.Text)) > 99999999.99 Or Convert.ToDouble(CDec(grd.Editor.Text)) < -99999999.99 Then
                        e.Cancel = True
                    End If
                End If
            End If
        End If
    End Sub

End Class
