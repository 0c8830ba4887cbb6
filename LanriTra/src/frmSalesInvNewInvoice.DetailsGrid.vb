Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid

Partial Public Class frmSalesInvNewInvoice
    Inherits System.Windows.Forms.Form

	''' <summary>
	''' Positive values get thousand separators, negatives are shown in brackets and zero shows as
	''' 0.00.
	''' </summary>
	Private Const CurrencyFormat As String = "#,##0.00;(#,##0.00);0.00; "

	Private Sub CustomiseGridDetails()
		
		'Reformat the grid
		With fgData
			
			' Painting is suspended so the many moves and resizes show as a single repaint when
			' Redraw is set back at the end.
			.Redraw = False
			
			.Cols(0).ImageAlignFixed = ImageAlignEnum.CenterCenter
			.Cols(0).ImageAlign = ImageAlignEnum.CenterCenter
			
			' The record-cursor and new-row glyphs in column 0 are replaced with a blank image, so
			' the row header shows no marker.
			.Glyphs(GlyphEnum.DBCursor) = My.Resources.Blank
			.Glyphs(GlyphEnum.DBAdd) = My.Resources.Blank
			
			Dim intColCount As Integer
			intColCount = 1
			Dim crCurrent As C1.Win.C1FlexGrid.CellRange
			
			' Each Move is addressed by name because earlier moves shift the indexes; after this
			' block the order is short code 1, narrative 2, net 3, VAT code 4, rate 5, tax 6 and
			' gross 7.
			.Cols("NARRATIVE_ID").Move(intColCount)
			.Cols(intColCount).TextAlign = TextAlignEnum.LeftCenter
			crCurrent = .GetCellRange(0, intColCount)
			crCurrent.Data = LGS("litInvNarraShortCode", "Short Code", )
			crCurrent.StyleDisplay.WordWrap = True
			
			' When no narratives are available to pick from, the short-code column is hidden but
			' still keeps position 1.
			If Narratives(False).Count = 0 Then .Cols(intColCount).Visible = False
			
			.Cols("NARRATIVE").Move(intColCount + 1)
			.Cols(intColCount + 1).TextAlign = TextAlignEnum.LeftCenter
			.Rows(0)(intColCount + 1) = LGS("litInvNarraNarrative", "Narrative", )
			
			.Cols("AMOUNT_NET").Move(intColCount + 2)
			.Cols(intColCount + 2).TextAlign = TextAlignEnum.RightCenter
			.Cols(intColCount + 2).Format = CurrencyFormat
			' The net and gross headers start with the selected currency value, so a currency of
			' GBP gives "GBP Net".
			.Rows(0)(intColCount + 2) = tjcboCurrency.SelectedValue & " " & LGS("litInvNet", "Net", )
			
			.Cols("VAT_CODE").Move(intColCount + 3)
			.Cols(intColCount + 3).TextAlign = TextAlignEnum.LeftCenter
			.Rows(0)(intColCount + 3) = LGS("litInvVATCode", "VAT Code", )
			
			.Cols("VAT_RATE").Move(intColCount + 4)
			.Cols(intColCount + 4).TextAlign = TextAlignEnum.CenterCenter
			.Cols(intColCount + 4).Format = "#,##0.00"
			.Rows(0)(intColCount + 4) = "%"
			
			.Cols("AMOUNT_VAT").Move(intColCount + 5)
			.Cols(intColCount + 5).TextAlign = TextAlignEnum.RightCenter
			.Cols(intColCount + 5).Format = CurrencyFormat
			.Rows(0)(intColCount + 5) = LGS("litInvTax", "Tax", )
			
			.Cols("AMOUNT_GROSS").Move(intColCount + 6)
			.Cols(intColCount + 6).TextAlign = TextAlignEnum.RightCenter
			.Cols(intColCount + 6).Format = CurrencyFormat
			.Rows(0)(intColCount + 6) = tjcboCurrency.SelectedValue & " " & LGS("litInvGross", "Gross", )
			
			' Every column after gross, from index 8 onward, is hidden; the loop reuses
			' intColCount as its counter.
			For intColCount = intColCount + 7 To .Cols.Count - 1
				.Cols(intColCount).Visible = False
			Next 
			
			Call RecalculateSubtotals()
			modFMASalesInvoicing.FGAutoSizeEx(fgData, .Cols("NARRATIVE_ID").Index, -1, False, 0, 50, 0)
			modFMASalesInvoicing.FGAutoSizeEx(fgData, .Cols("AMOUNT_NET").Index, .Cols("AMOUNT_GROSS").Index, True, 0, 90, 0)
			modFMASalesInvoicing.FGAutoSizeEx(fgData, .Cols("VAT_CODE").Index, -1, False, 0, 130, 0)
			modFMASalesInvoicing.FGAutoSizeEx(fgData, .Cols("VAT_RATE").Index, -1, False, 0, 45, 0)
			modFMASalesInvoicing.FGAutoSizeEx(fgData, .Cols("AMOUNT_VAT").Index, -1, False, 0, 85, 0)
			' With all the columns measured, find out the width we've got left and increase the Narrative column by that amount
			.Cols("NARRATIVE").Width = .Cols("NARRATIVE").Width + .ScrollableRectangle.Width - (.Cols("AMOUNT_GROSS").Left + .Cols("AMOUNT_GROSS").Width)
			' The 160 floor keeps Narrative usable when the other columns already fill the visible
			' area. For example, a visible width of 600, gross ending at 700 and Narrative at 200
			' gives 100, which is raised to 160.
			If .Cols("NARRATIVE").Width < 160 Then .Cols("NARRATIVE").Width = 160
			
			.Redraw = True
			
		End With
	End Sub
	
	''' <summary>
	''' Returns False once postings have been modified. Otherwise it counts non-fixed rows: with one
	''' fixed row, a count of 1 or 2 gives False and a count of 3 or more gives True, so at least
	''' two non-fixed rows are needed.
	''' </summary>
	Private Function DetailLinesCanBeDeleted() As Boolean
		Dim fgGrid As C1.Win.C1FlexGrid.C1FlexGrid
		
		If mblnPostingsModified Then
			DetailLinesCanBeDeleted = False
		Else
			fgGrid = fgData
			With fgGrid
				
				If .Rows.Count = .Rows.Fixed Then
					DetailLinesCanBeDeleted = False
				ElseIf .Rows.Count - 1 = .Rows.Fixed Then 
					DetailLinesCanBeDeleted = False
				Else
					
					DetailLinesCanBeDeleted = True
					
				End If
			End With
		End If
	End Function
	
	''' <summary>
	''' Returns True only when the loop reaches the last row without an Exit For and at least one
	''' row has a non-zero net amount. PreventNotification suppresses the messages and the cell
	''' selection, but the Focus call on failure at the end still runs.
	''' </summary>
	Private Function ValidateDetails(Optional ByVal PreventNotification As Boolean = False) As Boolean
		
		Dim fgGrid As C1.Win.C1FlexGrid.C1FlexGrid
		Dim blnLineFound As Boolean
		Dim blnMainAmountFound As Boolean
		
		fgGrid = fgData
		
		With fgGrid
			' A grid whose only non-fixed row is the new-row placeholder counts as empty, the same
			' as a grid with no non-fixed rows.
			If .Rows.Count = .Rows.Fixed + 1 AndAlso .Rows(.Rows.Fixed).IsNew Then
				If Not PreventNotification Then
					MsgBoxTJ(LGS("litInvDetailLinesRequired", "Invoice detail lines are required.", ), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
					fgData.Focus()
				End If
				ValidateDetails = False
				Return ValidateDetails
			ElseIf .Rows.Count = .Rows.Fixed Then 
				If Not PreventNotification Then
					MsgBoxTJ(LGS("litInvDetailLinesRequired", "Invoice detail lines are required.", ), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
					fgData.Focus()
				End If
				ValidateDetails = False
				Return ValidateDetails
			End If
			
			blnLineFound = False
			blnMainAmountFound = False
			
			Using dvVatCodes As DataView = GetVATdv(True)
				For intRowCount As Integer = .Rows.Fixed To .Rows.Count - 1
					' New-row placeholders and node rows skip every check, but they still reach
					' the last-row test at the bottom of the loop.
					If .Rows(intRowCount).IsNew = False And .Rows(intRowCount).IsNode = False Then
						If .Rows(intRowCount)("NARRATIVE").ToString.Trim.Length = 0 Then
							If PreventNotification Then
								Exit For
							Else
								.Select(intRowCount, .Cols("NARRATIVE").Index)
								MsgBoxTJ(LGS("msgFieldReqd", "%1 is required.", , .Rows(0)("NARRATIVE").ToString,),MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
								Exit For
							End If
						End If
						' Only a non-zero net amount counts as an amount and requires a VAT code;
						' rows with a zero, Nothing or DBNull net amount need only a narrative.
						If Not .Rows(intRowCount)("AMOUNT_NET") Is Nothing Then
							If Not IsDBNull(.Rows(intRowCount)("AMOUNT_NET")) Then
								If CDec(.Rows(intRowCount)("AMOUNT_NET")) <> 0 Then
									blnMainAmountFound = True
									If .Rows(intRowCount)("VAT_CODE") Is Nothing Then
										If PreventNotification Then
											Exit For
										Else
											.Select(intRowCount, .Cols("VAT_CODE").Index)
											MsgBoxTJ(LGS("msgFieldReqd", "%1 is required.", , .Rows(0)("VAT_CODE").ToString, ),MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
											Exit For
										End If
									ElseIf IsDBNull(.Rows(intRowCount)("VAT_CODE")) = True Then 
										If PreventNotification Then
											Exit For
										Else
											.Select(intRowCount, .Cols("VAT_CODE").Index)
											MsgBoxTJ(LGS("msgFieldReqd", "%1 is required.", , .Rows(0)("VAT_CODE").ToString, ),MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
											Exit For
										End If
									ElseIf .Rows(intRowCount)("VAT_CODE").ToString.Trim.Length = 0 Then 
										If PreventNotification Then
											Exit For
										Else
											.Select(intRowCount, .Cols("VAT_CODE").Index)
											MsgBoxTJ(LGS("msgFieldReqd", "%1 is required.", , .Rows(0)("VAT_CODE").ToString, ),MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
											Exit For
										End If
									ElseIf tjcboVATStyle.SelectedValue = 3 And .Rows(intRowCount)("VAT_CODE").ToString.Equals("00") Then 
										If PreventNotification Then
											Exit For
										Else
											.Select(intRowCount, .Cols("VAT_CODE").Index)
											MsgBoxTJ(LGS("litInvmsgNoNonVATLinesAllowed", """Not Subject to VAT"" is not " & "allowed within a Multi-rate Invoice..", , , , ),MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
											Exit For
										End If
									Else
										' The code is matched against the view from
										' GetVATdv(True), with single quotes doubled, so a code
										' A'B becomes the filter CODE = 'A''B'; if no row matches,
										' the line is rejected.
										dvVatCodes.RowFilter = "CODE = '" & .Rows(intRowCount)("VAT_CODE").ToString.Replace("'", "''") & "'"
										
										If dvVatCodes.Count = 0 Then
											If PreventNotification Then
												Exit For
											Else
												.Select(intRowCount, .Cols("VAT_CODE").Index)
												MsgBoxTJ(LGS("litInvmsgVATCodeIncorrect", "VAT Code does match Account Location - EC VAT code must only be used for EC accounts", , , , ),MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
												Exit For
											End If
										End If
									End If
								End If
							End If
						End If
					End If
					' blnLineFound is set only on the last row, so any Exit For above leaves it
					' False and makes the result False.
					If intRowCount = .Rows.Count - 1 Then blnLineFound = True
				Next
			End Using
			
			' This branch runs when every row passed but none had a non-zero net amount; the
			' cursor goes to the first non-fixed row, in the gross column when mblnGrossValues is
			' set.
			If blnLineFound = True And blnMainAmountFound = False Then
				If Not PreventNotification Then
					If mblnGrossValues Then
						.Select(.Rows.Fixed, .Cols("AMOUNT_GROSS").Index)
					Else
						.Select(.Rows.Fixed, .Cols("AMOUNT_NET").Index)
					End If
					MsgBoxTJ(LGS("litInvmsgOneAmountSpecified", "An Amount is required", , , , ),MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
				End If
			End If
			
			If blnLineFound = True And blnMainAmountFound = True Then
				ValidateDetails = True
			Else
				fgGrid.Focus()
				ValidateDetails = False
			End If
		End With
	End Function
End Class
