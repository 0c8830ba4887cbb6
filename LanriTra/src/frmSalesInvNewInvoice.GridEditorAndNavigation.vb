Option Strict Off
Option Explicit On

imports Microsoft.VisualBasic.DateAndTime

imports C1.Win.C1FlexGrid

Partial Public Class frmSalesInvNewInvoice
	Inherits System.Windows.Forms.Form
	
	' --------------------------------
	' FORM VARIABLES
	' --------------------------------
	
	''' <summary>
	''' Tab without Shift moves to the next editable cell, or out of the grid from the last one. In
	''' fgData, Delete on an amount cell clears the whole value.
	''' </summary>
	Private Sub fgData_KeyDownEdit(ByVal sender As System.Object, _
                               ByVal e As KeyEditEventArgs) Handles fgData.KeyDownEdit, fgPosting.KeyDownEdit, fgPostingRV.KeyDownEdit
		
		Dim fgSender As C1FlexGrid
		
		fgSender = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)
		
		If e.KeyCode = System.Windows.Forms.Keys.Tab And e.Shift = False Then
			
			Dim bLastRow As Boolean
			Dim lCol As Integer
			Dim lColMax As Integer
			Dim lCurrRow As Integer
			Dim iNextCol As Integer
			
			' The exit test needs both conditions: the current row is the last row and no editable
			' cell lies to the right of the current column on it.
			bLastRow = (fgSender.Row = fgSender.Rows.Count - 1)
			lCol = fgSender.Col + 1
			lColMax = fgSender.Cols.Count - 1
			lCurrRow = fgSender.Row
			
			
			' And does not short-circuit, so the column test is made on every row. When the
			' cursor is on the last column, lCol equals Cols.Count and no search is made.
			If bLastRow And (lCol > lColMax OrElse FindEditableCell(lCol, lColMax, lCurrRow, fgSender) = -1) Then
				
				' Leaves the grid only if the pending edit is committed. If FinishEditing fails,
				' the focus stays on the cell.
				If fgSender.FinishEditing() = True Then
					TabToNextControl(fgSender)
				End If
			Else
				
				' Move right, if possible
				iNextCol = fgSender.Col + 1
				
				' Move to the next editable cell
				' (or the first one in the next line)
				
				GridMoveToNextCell(iNextCol, fgSender.Row, fgSender, False)
			End If
			
			' Gotcha!
			e.Handled = True
		End If
		
		
		If fgSender.Equals(fgData) Then
			' Runs for any key, not only Tab. On AMOUNT_NET or AMOUNT_GROSS, Delete clears the
			' cell only when the whole editor text is selected; otherwise it deletes characters as
			' usual.
			If e.KeyCode = System.Windows.Forms.Keys.Delete And ((fgSender.Col = fgSender.Cols("AMOUNT_NET").Index Or fgSender.Col = fgSender.Cols("AMOUNT_GROSS").Index)) Then
				If CObj(fgSender.Editor).SelectedText.Length <> fgSender.Editor.Text.Length Then
					Exit Sub
				End If
				
				' The edit is ended before the cell is set to DBNull. This stops the editor's text
				' from being written back over the cleared value.
				fgSender.FinishEditing(True)
				
				With fgSender.GetCellRange(fgSender.Row, fgSender.Col)
					.Data = DBNull.Value
				End With
				RecalculateSubtotals()
			End If
		End If
	End Sub
	
	''' <summary>
	''' Shows a solid focus rectangle only on editable data cells, and hands Tab back to the grid
	''' everywhere except the bottom-right cell. Does nothing while mblnFormLoaded is False.
	''' </summary>
	Private Sub fgData_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgData.RowColChange, fgPosting.RowColChange
		
		Dim fgSender As C1flexGrid

        If mblnFormLoaded Then
            fgSender = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)

            With fgSender
                ' Rows above Fixed + Frozen are header or frozen rows. They never show the focus
                ' rectangle, even if CellIsEditable would allow it.
                If .Row > .Rows.Frozen + .Rows.Fixed - 1 Then

                    If CellIsEditable(.Row, .Col, fgSender) Then
                        .FocusRect = FocusRectEnum.Solid
                    Else

                        .FocusRect = FocusRectEnum.None
                    End If
                Else
                    .FocusRect = FocusRectEnum.None
                End If


                ' On the bottom-right cell the grid's own Tab action is switched off. The key then
                ' reaches KeyDownEdit or moves focus out of the grid.
                If .Row = .Rows.Count - 1 And .Col = .Cols.Count - 1 Then
                    ' one of the last cell
                    .KeyActionTab = KeyActionEnum.None
                Else
                    .KeyActionTab = KeyActionEnum.MoveAcross
                End If
            End With

            ColorGrid(CType(sender, C1.Win.C1FlexGrid.C1FlexGrid))
        End If

    End Sub


    ''' <summary>
    ''' Configures the editor that StartEdit has just assigned. The casts here rely on StartEdit
    ''' having set the matching editor type for the same column.
    ''' </summary>
    Private Sub fgData_SetupEditor(ByVal sender As System.Object, _
                                 ByVal e As RowColEventArgs) Handles fgData.SetupEditor, fgPosting.SetupEditor, fgPostingRV.SetupEditor

		Dim fgSender As C1FlexGrid

		fgSender = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)
		
		If fgSender.Equals(fgData) Then
			
			If e.Col = fgSender.Cols("NARRATIVE").Index Then
				With CType(fgData.Editor, System.Windows.Forms.TextBox)
					.MaxLength = 500
					.Text = GetCharTrans(CNullStr(.Text), False).ToString.TrimEnd
				End With
				
			ElseIf e.Col = fgSender.Cols("NARRATIVE_ID").Index Then
				Dim cboNarrative As clstjcboFgEdNarratives
				cboNarrative = CType(fgSender.Editor, clstjcboFgEdNarratives)
				
				' The narrative table is renamed to CODE and NAME columns before it is handed to
				' the combo's LoadCombo.
				Dim rsCombo As DataTable = modFMASalesInvCachedData.Narratives(True).ToTable
				rsCombo.Columns("SHORT_CODE").ColumnName = "CODE"
				rsCombo.Columns("NARRATIVE").ColumnName = "NAME"
				
				
				' Load the combo values
				With cboNarrative
					.ValueIsHidden = False
					.ValueIsNumeric = False
					.LoadCombo(FMACompany, "", rsCombo)
				End With
				
			ElseIf e.Col = fgSender.Cols("VAT_CODE").Index Then
				Dim cr As CellRange
				
				cr = fgSender.GetCellRange(e.Row, e.Col)
				With CType(fgSender.Editor, clstjcboFlexgridEditor)
					.LoadCombo(FMACompany, "", GetVATdv(True).ToTable)
					' Preselects the cell's current VAT code after the list has been loaded.
					.SelectedValue = cr.Data
				End With
				
			ElseIf e.Col = fgSender.Cols("AMOUNT_NET").Index Or e.Col = fgSender.Cols("AMOUNT_GROSS").Index Then
				
				' The editor is typed as Object, so the limits of ±99,999,999.99 and the KeyPress
				' hookup are resolved at run time. Option Strict Off allows this.
				Dim edAmount As Object = fgSender.Editor
				With edAmount
					.MaxValue = 99999999.99
					.MinValue = -99999999.99
					.GetType().GetEvent("KeyPress").RemoveEventHandler(edAmount, New KeyPressEventHandler(AddressOf GridNumericEditor_KeyPress))
					.GetType().GetEvent("KeyPress").AddEventHandler(edAmount, New KeyPressEventHandler(AddressOf GridNumericEditor_KeyPress))
				End With
			End If
			
		ElseIf fgSender.Cols(e.Col).Name.Equals("CONTRA_ACCOUNT") Or fgSender.Cols(e.Col).Name.Equals("PROJECT") Or fgSender.Cols(e.Col).Name.Equals("COST_CENTRE") Or fgSender.Cols(e.Col).Name.Equals("A_CODE") Or fgSender.Cols(e.Col).Name.Equals("F_CODE") Then 
				Dim ed As clstjtxtFlexgridEditor
				
				ed = fgSender.Editor
				fgSender.GetCellRange(e.Row, e.Col)
				
				ed.FMACompany = FMACompany
				ed.ValueIsNumeric = True
				
				If fgSender.Cols(e.Col).Name.Equals("F_CODE") Then
                Dim strLedger As String = CNullStr(fgSender.Rows(e.Row).Item("ASSET_LEDGER"))

                ' A blank ASSET_LEDGER leaves the editor's AssetLedger as it was.
                If strLedger.Trim.Length > 0 Then
                    ed.AssetLedger = strLedger
                End If
            End If

        ElseIf fgSender.Equals(fgPosting) Then
			
			If fgSender.Cols(e.Col).Name.Equals("ASSET_LEDGER") Then
				Dim cboAssetLedger As clstjcboFlexgridEditor
				Dim cr As CellRange
				
				cboAssetLedger = CType(fgSender.Editor, clstjcboFlexgridEditor)
            cr = fgSender.GetCellRange(e.Row, e.Col)

            ' Lists only ledgers whose cost control account matches the row's CONTRA_ACCOUNT. Dots
            ' are removed and quotes are doubled for the filter literal, so "12.34" becomes '1234'
            ' and O'Neil becomes 'O''Neil'.
            cboAssetLedger.LoadCombo(FMACompany, "TFA_ASSET_COST_CONTROL_ACCOUNT = '" & CNullStr(fgSender.Rows(e.Row).Item("CONTRA_ACCOUNT")).Replace(".", "").Replace("'", "''") & "'", Nothing)
            cboAssetLedger.SelectedValue = cr.Data
				
			ElseIf fgSender.Cols(e.Col).Name.Equals("BOOK_TEXT") Then
				CObj(fgSender.Editor).MaxLength = 12
				
			End If
			
		End If

        ' Runs after every editor setup, and again from LeaveEdit, so the form's Accept/Cancel
        ' buttons follow whether a cell is being edited.
        SetAcceptAndCancelButtons()

    End Sub

    ''' <summary>
    ''' Replaces the grid's editor with a new lookup control for each column that needs one, before
    ''' SetupEditor fills it. In the posting grids it also copies down the code from the row above.
    ''' </summary>
    Private Sub fgData_StartEdit(ByVal sender As System.Object, ByVal e As RowColEventArgs) Handles fgData.StartEdit, fgPosting.StartEdit, fgPostingRV.StartEdit
		
		Dim fgSender As C1FlexGrid
		
		fgSender = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)
		
		If fgSender.Equals(fgData) Then
			
			If e.Col = fgSender.Cols("NARRATIVE_ID").Index Then
				fgSender.Editor = New clstjcboFgEdNarratives
				
				Dim cboSector As clstjcboFgEdNarratives
				cboSector = CType(fgSender.Editor, clstjcboFgEdNarratives)
				
				With cboSector
					.Name = "tjtxtNarrative"
					.ComboType = ucTJCombo.ComboTypes.COMBO_STANDARD
					' Routes the narrative combo's search box key presses to GridCombo_KeyDown.
					AddHandler cboSector.cboSearch.KeyDown, New System.Windows.Forms.KeyEventHandler(AddressOf GridCombo_KeyDown)

				End With
				
				
			ElseIf e.Col = fgSender.Cols("VAT_CODE").Index Then
				fgSender.Editor = New clstjcboFlexgridEditor
				
				Dim cbo As clstjcboFlexgridEditor
				
				cbo = CType(fgSender.Editor, clstjcboFlexgridEditor)
				With cbo
					.Name = "tjtxtVATCodeGrid"
					.ComboType = ucTJCombo.ComboTypes.COMBO_STANDARD
				End With

			ElseIf e.Col = fgSender.Cols("AMOUNT_NET").Index Or e.Col = fgSender.Cols("AMOUNT_GROSS").Index Then

			End If
			
		Else
			
			
			If fgSender.Cols(e.Col).Name.Equals("CONTRA_ACCOUNT") Then
				
				fgSender.Editor = New clstjtxtFlexgridEditor
				
				Dim txt As clstjtxtFlexgridEditor
				
				txt = CType(fgSender.Editor, clstjtxtFlexgridEditor)
				With txt
					.Name = "tjtxtNominal"
					.AllowPopup = True
					.TextBoxType = ucTJTextBox.TextBoxTypes.SEARCH_NOMINAL_ACCOUNT
				End With
				
				
			ElseIf fgSender.Cols(e.Col).Name.Equals("PROJECT") Then
				
				fgSender.Editor = New clstjtxtFlexgridEditor
				
				Dim txt As clstjtxtFlexgridEditor
				
				txt = CType(fgSender.Editor, clstjtxtFlexgridEditor)
				With txt
					.Name = "tjtxtProjectGrid"
					.AllowPopup = True
					.TextBoxType = ucTJTextBox.TextBoxTypes.SEARCH_PROJECT
					.MaxLength = 7
				End With
				
				
			ElseIf fgSender.Cols(e.Col).Name.Equals("COST_CENTRE") Then
				
				fgSender.Editor = New clstjtxtFlexgridEditor
				
				Dim txt As clstjtxtFlexgridEditor
				
				txt = CType(fgSender.Editor, clstjtxtFlexgridEditor)
				With txt
					.Name = "tjtxtCostCentreGrid"
					.AllowPopup = True
					.TextBoxType = ucTJTextBox.TextBoxTypes.SEARCH_COST_CENTRE
					.MaxLength = 5
				End With
				
			ElseIf fgSender.Cols(e.Col).Name.Equals("A_CODE") Then
				
				fgSender.Editor = New clstjtxtFlexgridEditor
				
				Dim txt As clstjtxtFlexgridEditor
				
				txt = CType(fgSender.Editor, clstjtxtFlexgridEditor)
				With txt
					.Name = "tjtxtACodeGrid"
					.AllowPopup = True
					.TextBoxType = ucTJTextBox.TextBoxTypes.SEARCH_ACODE
					.MaxLength = 12
				End With
				
			ElseIf fgSender.Cols(e.Col).Name.Equals("ASSET_LEDGER") Then
				
				fgSender.Editor = New clstjcboFlexgridEditor
				
				Dim cboAssetLedger As clstjcboFlexgridEditor
				
				cboAssetLedger = CType(fgSender.Editor, clstjcboFlexgridEditor)
				With cboAssetLedger
					.Name = "tjtxtAssetLedgerGrid"
					.ComboType = ucTJCombo.ComboTypes.COMBO_ASSET_LEDGER
				End With
				
			ElseIf fgSender.Cols(e.Col).Name.Equals("F_CODE") Then
				
				fgSender.Editor = New clstjtxtFlexgridEditor
				
				Dim txtFixedAsset As clstjtxtFlexgridEditor
				
				txtFixedAsset = CType(fgSender.Editor, clstjtxtFlexgridEditor)
				With txtFixedAsset
					.Name = "tjtxtFCodeGrid"
					
            ' With an asset ledger chosen, the fixed-asset code uses the 9-character search.
            ' Without one, it uses the 12-character search.
            If CNullStr(fgSender.Rows(e.Row).Item("ASSET_LEDGER")).Trim.Length > 0 Then
                .TextBoxType = ucTJTextBox.TextBoxTypes.SEARCH_FIXED_ASSET_CODE9
                .MaxLength = 9
            Else
                .TextBoxType = ucTJTextBox.TextBoxTypes.SEARCH_FIXED_ASSET_CODE12
                .MaxLength = 12
            End If
				End With
        End If
			
			' Rows.Fixed is the first data row, so e.Row > Rows.Fixed guarantees the row above is
			' a data row. The copy happens only when the row above has a value and this cell is
			' blank.
			If e.Row > fgSender.Rows.Fixed AndAlso CNullStr(fgSender.Rows(e.Row - 1).Item(e.Col)).Trim.Length > 0 And CNullStr(fgSender.Rows(e.Row).Item(e.Col)).Trim.Length = 0 Then
				
				' The colons on both sides force a whole-name match. A column named CODE would not
				' match, because ":A_CODE:" does not contain ":CODE:".
				If ":CONTRA_ACCOUNT:PROJECT:COST_CENTRE:A_CODE:ASSET_LEDGER:F_CODE:".Contains(":" & fgSender.Cols(e.Col).Name & ":") Then
					fgSender.Rows(e.Row).Item(e.Col) = fgSender.Rows(e.Row - 1).Item(e.Col)
				End If
			End If
		End If
    End Sub

    ''' <summary>
    ''' In fgData, a click on column 0 deletes a saved row. A click on an editable NARRATIVE_ID or
    ''' VAT_CODE cell opens its drop-down at once.
    ''' </summary>
    Private Sub fgData_Click(ByVal sender As Object, ByVal e As EventArgs) Handles fgData.Click

        Dim fgSender As C1.Win.C1FlexGrid.C1FlexGrid
        Dim lRow As Integer
        Dim lCol As Integer

        fgSender = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)

        If fgSender.AllowEditing = True Then
            If fgSender.AllowAddNew = True And fgSender.AllowDelete = True Then

                lRow = fgSender.MouseRow
                lCol = fgSender.MouseCol

                ' Clicks on header rows, or outside any row, are ignored.
                If lRow < fgSender.Rows.Fixed Then
                    Exit Sub
                End If

                ' Rows that have not been saved yet cannot be deleted this way. Subtotals are
                ' recalculated after every deletion.
                If lCol = 0 Then
                    ' Only allow users to delete a row from the flex grid if it's not a new row

                    If fgSender.Rows(lRow).IsNew = True Then
                        Exit Sub
                    Else
                        DeleteGridRow(sender, -1)
                        RecalculateSubtotals()
                    End If
                ElseIf lCol > 0 Then
                    ' If we click on a cell that can't hold focus, then put focus on the cell that
                    ' can and start editing.

                    ' AND PUT THE CORRECT EDITOR INTO THAT COLUMN


                    If CellIsEditable(lRow, lCol, fgSender) And (lCol = fgSender.Cols("NARRATIVE_ID").Index Or lCol = fgSender.Cols("VAT_CODE").Index) Then

                        ' Editing starts with a space character, so StartEdit and SetupEditor
                        ' build the combo before its drop-down is opened.
                        fgSender.StartEditing(lRow, lCol, " "c)

                        If lCol = fgSender.Cols("NARRATIVE_ID").Index Then

                            CType(fgSender.Editor, clstjcboFgEdNarratives).cboSearch.OpenCombo()

                        ElseIf lCol = fgSender.Cols("VAT_CODE").Index Then

                            CType(fgSender.Editor, clstjcboFlexgridEditor).cboSearch.OpenCombo()
                        End If
                    End If

                End If
            End If
        End If

    End Sub

    Private Sub fgData_LeaveEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgData.LeaveEdit, fgPosting.LeaveEdit, fgPostingRV.LeaveEdit

		SetAcceptAndCancelButtons()

	End Sub
	
	''' <summary>
	''' Searches the row for an editable cell from StartCol. If none is found, it continues on the
	''' next row from column 0, or in reverse on the previous row from the last column. It stops
	''' quietly at the grid's edge.
	''' </summary>
	Private Sub GridMoveToNextCell(ByVal StartCol As Long, ByVal StartRow As Long, ByRef fg As C1.Win.C1FlexGrid.C1FlexGrid, Optional ByVal Reverse As Boolean = False)
		
		With fg
			Dim i As Long
			
			Dim iColMax As Integer
			Dim iAddIt As Integer
			Dim bFound As Boolean
			
			iColMax = .Cols.Count - 1
			iAddIt = 1
			
			If Reverse = True Then
				iAddIt = -1
				iColMax = 0
			End If
			
			' Example: with 5 columns and editable columns 1 and 3, a start at column 4 of row 2
			' finds nothing. The search then recurses to row 3 and selects column 1.
			For i = StartCol To iColMax Step iAddIt
				If CellIsEditable(StartRow, i, fg) = True Then
					' We've go a winner
					.[Select](StartRow, i)
					.ShowCell(StartRow, i)
					bFound = True
					Exit For
				End If
			Next 
			
			If bFound = False Then
				' Nope - look through the next line (or the previous one)
				If Reverse = True Then
					' Reverse search never goes above the first data row. Forward search never
					' goes past the last row, so Tab on the last row does not add a row here.
					If StartRow > .Rows.Fixed Then
						GridMoveToNextCell(.Cols.Count - 1, StartRow - 1, fg, Reverse)
						Exit Sub
					End If
				Else
					If StartRow < .Rows.Count - 1 Then
						GridMoveToNextCell(0, StartRow + 1, fg, False)
						Exit Sub
					End If
				End If
			End If
		End With
	End Sub
	
	Private Sub TabToNextControl(ByRef fg As C1.Win.C1FlexGrid.C1FlexGrid)
		'==========================================================================
		' PURPOSE: We've just edited the last cell in the grid - jump to the next
		' control (if there is one).
		' CALLED FROM: KeyDown
		' Returns : Nothing.
		'==========================================================================
		With fg
			' Turns off the grid's own Tab action so the Tab sent next is not used up moving
			' between cells. SendKeys then moves focus to the next control in tab order.
			.KeyActionTab = KeyActionEnum.None
			Call System.Windows.Forms.SendKeys.Send("{TAB}")
		End With
	End Sub
	
	''' <summary>
	''' Returns the index of the first editable column between ColFrom and ColTo, scanning toward
	''' ColTo in either direction. Returns -1 if none is found.
	''' </summary>
	Private Function FindEditableCell(ByVal ColFrom As Integer, ByVal ColTo As Integer, ByVal Row As Integer, ByRef fg As C1.Win.C1FlexGrid.C1FlexGrid) As Integer
		
		Dim iMoveBy As Integer
		Dim lCol As Integer
		
		FindEditableCell = -1
		
		iMoveBy = 1
		If ColFrom > ColTo Then
			iMoveBy = -1
		End If
		
		For lCol = ColFrom To ColTo Step iMoveBy
			' Columns outside the range from Cols.Fixed to Count-1 are skipped rather than tested,
			' so the caller may pass Col+1 past the end.
			If lCol < fg.Cols.Count And lCol >= fg.Cols.Fixed Then
				If CellIsEditable(Row, lCol, fg) Then
					FindEditableCell = lCol
					Exit For
				End If
			End If
		Next 
	End Function
End Class
