Imports LanriTra.ucTJTextBox
Imports LanriTra.ucTJCombo
Imports C1.Win.C1FlexGrid
Partial Public Class ucFMAAnalysisCodeTabs
	Inherits System.Windows.Forms.UserControl



	''' <summary>
	''' Each branch casts fg.Editor to the editor class that StartEdit created for the same record
	''' type and column. A mismatch throws, and the Catch turns the exception into a message.
	''' </summary>
	Private Sub fgData_SetupEditor(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgData_1.SetupEditor, fgData_2.SetupEditor
		Try
			Dim fg As C1.Win.C1FlexGrid.C1FlexGrid = sender
			' This variable stays Nothing for columns that have no drop-down, so the shared combo
			' setup below runs only for the three unit or cycle cases.
			Dim COMBOBOX As clstjcboFlexgridEditor = Nothing
			If Me.RecordType = mRecordTypes.Realloc Then
				If e.Col = fg.Cols("CYCLE").Index() Then
					COMBOBOX = fg.Editor
					COMBOBOX.ComboType = ucTJCombo.ComboTypes.COMBO_STANDARD
					' The list is reloaded every time the editor opens, so the choices always
					' follow the parent's current company.
					COMBOBOX.LoadCombo(mParent.FMACompany, "", modAppPublic.GetReallocationCycles(mParent.FMACompany))
				End If
			ElseIf Me.RecordType = mRecordTypes.BMU Then
				If e.Col = fg.Cols("G03U_UNIT").Index() Then
					COMBOBOX = fg.Editor
					COMBOBOX.ComboType = ucTJCombo.ComboTypes.COMBO_STANDARD
					COMBOBOX.LoadCombo(mParent.FMACompany, "", modAppPublic.GetManagementUnits(mParent.FMACompany))
				End If
			ElseIf Me.RecordType = mRecordTypes.BCU Then
				If e.Col = fg.Cols("G03U_UNIT").Index() Then
					COMBOBOX = fg.Editor
					COMBOBOX.ComboType = ucTJCombo.ComboTypes.COMBO_STANDARD
					COMBOBOX.LoadCombo(mParent.FMACompany, "", modAppPublic.GetCoordinationUnits(mParent.FMACompany))
				End If
			End If
			If COMBOBOX IsNot Nothing Then
				COMBOBOX.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
				' The cell's stored value is selected after the list is loaded, so the drop-down
				' opens on the existing entry. Validation, which StartEdit created as delayed, is
				' switched back on here.
				COMBOBOX.SelectedValue = fg.GetCellRange(e.Row, e.Col).Data
				COMBOBOX.DelayValidation = False
			End If

			Dim NUMTEXTBOX As clstjnumFlexgridEditor = Nothing
			If Me.RecordType = mRecordTypes.Alloc Then
				If fg.Cols(e.Col).Index = fg.Cols("TO_PERCENT").Index Then
					NUMTEXTBOX = fg.Editor
				End If
			ElseIf Me.RecordType = mRecordTypes.Rules Then
				If fg.Cols(e.Col).Index = fg.Cols("REAL_PERCENT").Index Then
					NUMTEXTBOX = fg.Editor
				End If
			ElseIf Me.RecordType = mRecordTypes.BCU Then
				If fg.Cols(e.Col).Index = fg.Cols("PERCENT_TY").Index Or fg.Cols(e.Col).Index = fg.Cols("PERCENT_LY").Index Or fg.Cols(e.Col).Index = fg.Cols("PERCENT_PY").Index Then
					NUMTEXTBOX = fg.Editor
				End If
			End If

			If NUMTEXTBOX IsNot Nothing Then
				' These settings limit a percentage to 0–100 with three decimals, so an entry of
				' 12.5 is shown as 12.500.
				NUMTEXTBOX.CustomFormat = "##0.000"
				NUMTEXTBOX.DataLength = 6
				NUMTEXTBOX.DataType = GetType(Decimal)
				NUMTEXTBOX.DecimalPlaces = 3
				NUMTEXTBOX.Maximum = 100
				NUMTEXTBOX.Minimum = 0
				NUMTEXTBOX.Value = fg.GetCellRange(e.Row, e.Col).Data
				' An empty (DBNull) cell opens at 0 rather than blank.
				If NUMTEXTBOX.ValueIsDbNull = True Then NUMTEXTBOX.Value = 0
				' The handler is attached to the fresh editor instance that StartEdit created for
				' this edit.
				AddHandler NUMTEXTBOX.c1Numeric.TextChanged, AddressOf tjControl_TextChanged
			End If

			Dim TEXTBOX As clstjtxtFlexgridEditor = Nothing
			If Me.RecordType = mRecordTypes.Alloc Then
				If fg.Cols(e.Col).Index() = fg.Cols("ACCOUNT_NO").Index() Then
					TEXTBOX = fg.Editor
				End If
			ElseIf Me.RecordType = mRecordTypes.Realloc Then
				If e.Col = fg.Cols("FROM_ACCOUNT").Index() Then
					TEXTBOX = fg.Editor
				ElseIf e.Col = fg.Cols("TO_ACCOUNT").Index() Then
					TEXTBOX = fg.Editor
				ElseIf e.Col = fg.Cols("ACCOUNT_OUT").Index() Then
					TEXTBOX = fg.Editor
				ElseIf e.Col = fg.Cols("ACCOUNT_IN").Index() Then
					TEXTBOX = fg.Editor
				End If
			End If
			If TEXTBOX IsNot Nothing Then
				TEXTBOX.TextBoxType = ucTJTextBox.TextBoxTypes.SEARCH_NOMINAL_ACCOUNT
				TEXTBOX.FMACompany = mParent.FMACompany
				' Dots are removed from the stored account before editing, so "1234.56" is edited
				' as "123456".
				TEXTBOX.Text = CNullStr(fg.GetCellRange(e.Row, e.Col).Data).Replace(".", "")
				' Only reallocation account edits report text changes; the allocation ACCOUNT_NO
				' editor gets no handler.
				If Me.RecordType = mRecordTypes.Realloc Then
					AddHandler TEXTBOX.txtText.TextChanged, AddressOf tjControl_TextChanged
				End If
			End If

			' TEXTBOX is cleared so the analysis-code settings below never overwrite an account
			' editor configured above. It is set again only for the ANALYSIS_CODE column.
			TEXTBOX = Nothing
			' Allocation analysis codes get no TextChanged handler. Reallocation uses
			' tjControl2_TextChanged, while Rules uses tjControl_TextChanged.
			If Me.RecordType = mRecordTypes.Alloc Or Me.RecordType = mRecordTypes.Realloc Or Me.RecordType = mRecordTypes.Rules Then
				If e.Col = fg.Cols("ANALYSIS_CODE").Index() Then
					TEXTBOX = fg.Editor
					If Me.RecordType = mRecordTypes.Realloc Then
						AddHandler TEXTBOX.txtText.TextChanged, AddressOf tjControl2_TextChanged
					ElseIf Me.RecordType = mRecordTypes.Rules Then
						AddHandler TEXTBOX.txtText.TextChanged, AddressOf tjControl_TextChanged
					End If
				End If
			End If
			If TEXTBOX IsNot Nothing Then
				' The table's code kind sets the search and length: cost centres are numeric up to
				' 5, projects numeric up to 7, and A-codes free text up to 12. If none of the
				' three flags is set, the editor keeps its default type and length.
				If Me.IsCostCentre Then
					TEXTBOX.ValueIsNumeric = True
					TEXTBOX.MaxLength = 5
					TEXTBOX.TextBoxType = ucTJTextBox.TextBoxTypes.SEARCH_COST_CENTRE
				ElseIf Me.IsProject Then
					TEXTBOX.ValueIsNumeric = True
					TEXTBOX.MaxLength = 7
					TEXTBOX.TextBoxType = ucTJTextBox.TextBoxTypes.SEARCH_PROJECT
				ElseIf Me.IsACode Then
					TEXTBOX.MaxLength = 12
					TEXTBOX.TextBoxType = ucTJTextBox.TextBoxTypes.SEARCH_ACODE
				End If
				TEXTBOX.FMACompany = mParent.FMACompany
				TEXTBOX.Text = CNullStr(fg.GetCellRange(e.Row, e.Col).Data).Replace(".", "")
			End If

			fg = Nothing
		Catch ex As Exception
			' Errors are shown rather than rethrown, so a failed setup does not end the grid's
			' event processing.
			Call MsgBoxTJ("An error occurred in ""SetupEditor"" on " & sender.name.ToString() & ".", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me.Title, 0, "", ex, CType(-1, MessageBoxDefaultButton))
		End Try
	End Sub

	''' <summary>
	''' Matching columns receive a new, hidden editor instance. Every other column keeps whatever
	''' fg.Editor already holds.
	''' </summary>
	Private Sub fgData_StartEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgData_1.StartEdit, fgData_2.StartEdit
		Try
			Dim FG As C1.Win.C1FlexGrid.C1FlexGrid = sender
			' The last row is never editable; with 10 rows, an edit on row 9 is cancelled.
			' BeforeRowColChange applies the same rule to cursor moves.
			If e.Row = FG.Rows.Count - 1 Then e.Cancel = True : Exit Sub
			With FG
				If Me.RecordType = mRecordTypes.Realloc Then
					If e.Col = .Cols("CYCLE").Index Then
						' The combo starts with delayed validation, which SetupEditor turns off
						' once the value is loaded.
						FG.Editor = New clstjcboFlexgridEditor With {.Visible = False, .DelayValidation = True}
					End If
				ElseIf Me.RecordType = mRecordTypes.BMU Or Me.RecordType = mRecordTypes.BCU Then
					If FG.Cols(e.Col).Index = FG.Cols("G03U_UNIT").Index Then
						FG.Editor = New clstjcboFlexgridEditor With {.Visible = False, .DelayValidation = True}
					End If
				End If
				If Me.RecordType = mRecordTypes.Alloc Then
					If FG.Cols(e.Col).Index = FG.Cols("TO_PERCENT").Index Then
						FG.Editor = New clstjnumFlexgridEditor With {.Visible = False}
					End If
				ElseIf Me.RecordType = mRecordTypes.Rules Then
					If FG.Cols(e.Col).Index = FG.Cols("REAL_PERCENT").Index Then
						FG.Editor = New clstjnumFlexgridEditor With {.Visible = False}
					End If
				ElseIf Me.RecordType = mRecordTypes.BCU Then
					If FG.Cols(e.Col).Index = FG.Cols("PERCENT_TY").Index Or _
					FG.Cols(e.Col).Index = FG.Cols("PERCENT_LY").Index Or _
					FG.Cols(e.Col).Index = FG.Cols("PERCENT_PY").Index Then
						FG.Editor = New clstjnumFlexgridEditor With {.Visible = False}
					End If
				End If
				' Both allocation text columns share the same editor class; SetupEditor later
				' makes the ANALYSIS_CODE one a code search instead of an account search.
				If Me.RecordType = mRecordTypes.Alloc Then
					If FG.Cols(e.Col).Index = FG.Cols("ACCOUNT_NO").Index Then
						FG.Editor = New clstjtxtFlexgridEditor With {.Visible = False}
					ElseIf FG.Cols(e.Col).Index = FG.Cols("ANALYSIS_CODE").Index Then
						FG.Editor = New clstjtxtFlexgridEditor With {.Visible = False}
					End If
				ElseIf Me.RecordType = mRecordTypes.Realloc Then
					' FROM_ACCOUNT and TO_ACCOUNT bound a range, so they use range-filter usage.
					' Single accounts and the analysis code use validation usage.
					Select Case e.Col
						Case .Cols("FROM_ACCOUNT").Index, .Cols("TO_ACCOUNT").Index
							FG.Editor = New clstjtxtFlexgridEditor With {.Visible = False, .TextBoxUsage = ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER}
						Case .Cols("ACCOUNT_OUT").Index, .Cols("ACCOUNT_IN").Index, .Cols("ANALYSIS_CODE").Index
							FG.Editor = New clstjtxtFlexgridEditor With {.Visible = False, .TextBoxUsage = ucTJTextBox.TextBoxUsages.TEXTBOX_VALIDATION}
					End Select
				ElseIf Me.RecordType = mRecordTypes.Rules Then
					If e.Col = .Cols("ANALYSIS_CODE").Index Then
						FG.Editor = New clstjtxtFlexgridEditor With {.Visible = False}
					End If
				End If
			End With
			FG = Nothing
		Catch ex As Exception
			Call MsgBoxTJ("An error occurred in ""StartEdit"" on " & sender.name.ToString() & ".", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me.Title, 0, "", ex, CType(-1, MessageBoxDefaultButton))
		End Try
	End Sub

	''' <summary>
	''' Cancelling here keeps the selection on its current cell, so protected cells can never be
	''' reached for editing.
	''' </summary>
	Private Sub fgData_BeforeRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles fgData_1.BeforeRowColChange, fgData_2.BeforeRowColChange
		Try
			Dim FG As C1.Win.C1FlexGrid.C1FlexGrid = sender
			' In enquiry mode, every move is allowed without any checks.
			If Me.IsEnquiry = True Then Exit Sub
			' While Redraw is off, moves made by code pass unchecked.
			If FG.Redraw = False Then Exit Sub
			' Moves onto fixed rows or column 0 are not checked.
			If e.NewRange.TopRow < FG.Rows.Fixed Then Exit Sub
			If e.NewRange.LeftCol <= 0 Then Exit Sub
			If e.NewRange.TopRow = FG.Rows.Count - 1 Then e.Cancel = True : Exit Sub
			' A non-empty ORDAT_SEQUENCE locks the row's key column. For example, "17" has length
			' 2, so the key column is locked, while a null or "" value leaves it editable.
			Dim ReadOnly1 As Boolean = CNullStr(FG.Rows(e.NewRange.TopRow)("ORDAT_SEQUENCE")).Length > 0
			If Me.RecordType = mRecordTypes.Alloc Then
				' Each test below checks a different column, so at most one of them assigns
				' e.Cancel for a given move.
				If FG.Cols(e.NewRange.LeftCol).Index = FG.Cols("ACCOUNT_NO").Index Or FG.Cols(e.NewRange.LeftCol).Index = FG.Cols("ANALYSIS_CODE").Index Then e.Cancel = ReadOnly1
				' Name and total columns are display-only and are always cancelled.
				If FG.Cols(e.NewRange.LeftCol).Index = FG.Cols("ACCOUNT_NAME").Index Or FG.Cols(e.NewRange.LeftCol).Index = FG.Cols("TOTAL_PERCENT").Index Or FG.Cols(e.NewRange.LeftCol).Index = FG.Cols("ANALYSIS_CODE_NAME").Index Then e.Cancel = True
				' Whether a percentage can be edited depends on CurrentCellNotEditable for the
				' target row.
				If FG.Cols(e.NewRange.LeftCol).Index = FG.Cols("TO_PERCENT").Index Then e.Cancel = Me.CurrentCellNotEditable(FG, e.NewRange.TopRow)
			ElseIf Me.RecordType = mRecordTypes.Realloc Then
				If FG.Cols(e.NewRange.LeftCol).Index = FG.Cols("CYCLE").Index Then e.Cancel = ReadOnly1
				' In reallocation, only CYCLE depends on ORDAT_SEQUENCE. The account and code
				' columns depend on CurrentCellNotEditable instead.
				If FG.Cols(e.NewRange.LeftCol).Index = FG.Cols("FROM_ACCOUNT").Index Or FG.Cols(e.NewRange.LeftCol).Index = FG.Cols("TO_ACCOUNT").Index Or FG.Cols(e.NewRange.LeftCol).Index = FG.Cols("ACCOUNT_IN").Index Or FG.Cols(e.NewRange.LeftCol).Index = FG.Cols("ACCOUNT_OUT").Index Or FG.Cols(e.NewRange.LeftCol).Index = FG.Cols("ANALYSIS_CODE").Index Then e.Cancel = Me.CurrentCellNotEditable(FG, e.NewRange.TopRow)
				If FG.Cols(e.NewRange.LeftCol).Index = FG.Cols("ANALYSIS_CODE_NAME").Index Then e.Cancel = True
			ElseIf Me.RecordType = mRecordTypes.Rules Then
				If FG.Cols(e.NewRange.LeftCol).Index = FG.Cols("ANALYSIS_CODE").Index Then e.Cancel = ReadOnly1
				' Rules tables show the reallocation columns, but all of them are read-only here.
				If FG.Cols(e.NewRange.LeftCol).Index = FG.Cols("ANALYSIS_CODE_NAME").Index Or FG.Cols(e.NewRange.LeftCol).Index = FG.Cols("CYCLE").Index Or FG.Cols(e.NewRange.LeftCol).Index = FG.Cols("FROM_ACCOUNT").Index Or FG.Cols(e.NewRange.LeftCol).Index = FG.Cols("TO_ACCOUNT").Index Or FG.Cols(e.NewRange.LeftCol).Index = FG.Cols("ACCOUNT_IN").Index Or FG.Cols(e.NewRange.LeftCol).Index = FG.Cols("ACCOUNT_OUT").Index Then e.Cancel = True
				If FG.Cols(e.NewRange.LeftCol).Index = FG.Cols("REAL_PERCENT").Index Then e.Cancel = Me.CurrentCellNotEditable(FG, e.NewRange.TopRow)
			Else
				' Every record type other than the three above, including BMU and BCU, is checked
				' against the unit columns.
				If FG.Cols(e.NewRange.LeftCol).Index = FG.Cols("G03U_UNIT").Index Then e.Cancel = ReadOnly1
				If FG.Cols(e.NewRange.LeftCol).Index = FG.Cols("UNIT_NAME").Index Then e.Cancel = True
				If Me.RecordType = mRecordTypes.BCU Then
					' Only BCU has the three yearly percentage columns, and each follows
					' CurrentCellNotEditable.
					If FG.Cols(e.NewRange.LeftCol).Index = FG.Cols("PERCENT_TY").Index Or FG.Cols(e.NewRange.LeftCol).Index = FG.Cols("PERCENT_LY").Index Or FG.Cols(e.NewRange.LeftCol).Index = FG.Cols("PERCENT_PY").Index Then e.Cancel = Me.CurrentCellNotEditable(FG, e.NewRange.TopRow)
				End If
			End If
			FG = Nothing
		Catch ex As Exception
			Call MsgBoxTJ("An error occurred in ""BeforeRowColChange"" on " & sender.name.ToString() & ".", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me.Title, 0, "", ex, CType(-1, MessageBoxDefaultButton))
		End Try
	End Sub


End Class
