Partial Public Class frmSalesInvNewInvoice
	Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Checks the header fields first and returns False at once on any that fail. It then walks each
  ''' grid row column by column, stops at the first faulty cell, and jumps to PostingError with iRow
  ''' and iCol still pointing at that cell.
  ''' </summary>
  Private Function ValidatePostings() As Boolean
    Dim iRow As Integer
    Dim iCol As Integer

    Dim objValidFMAPostings As clsValidFMABookingCodes
    Dim strACode As String
    Dim strCode As String
    Dim strLog As String

    ' Purpose : Validate postings

    ' ------------------------------------------------------------------------------

    If tjtxtPosBookText.Text.Trim.Length = 0 Then
		  MsgBoxTJ(LGS("msgFieldReqd", "%1 is required.", TextSuffixes.tsNone, LGS("litBookText", "Book text")), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
		  ActiveControl = tjtxtPosBookText
		  Return False
    End If

    ' A null due date must be caught here, because the comparison below reads tjdatDueDate.Value.
    If tjdatDueDate.ValueIsDbNull Then
      MsgBoxTJ(LGS("msgFieldReqd", "%1 is required.", TextSuffixes.tsNone, LGS("litDueDate", "Due Date")), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
      ActiveControl = tjdatDueDate
      Return False
    End If

    'Vouchers date check,Checks canot be previous to voucher date
    If mdatVoucherDate.CompareTo(tjdatDueDate.Value) > 0 Then
      ' CompareTo is positive only when the invoice date is later than the due date.
      MsgBoxTJ(LGS("msgInvDateTooEarly", "%1 cannot be earlier than %2.", TextSuffixes.tsNone, LGS("litDueDate", "Due Date"), LGS("litInvInvoiceDate", "Invoice Date")), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
      ActiveControl = tjdatDueDate
      Return False
    End If

    ' Entries in fg
    With fgPosting

		' One validator instance serves every row of the grid.
		objValidFMAPostings = New clsValidFMABookingCodes(FMACompany)

		' Starting at Rows.Fixed skips the header rows, so an empty grid passes straight through
		' to True.
		For iRow = .Rows.Fixed To .Rows.Count - 1

        ' The analysis rule is reset for each row. It is only filled by the CONTRA_ACCOUNT column,
        ' so analysis columns placed before that column are checked with an empty rule.
        strACode = ""

        For iCol = 0 To .Cols.Count - 1

			' Columns not named below are not checked.
			Select Case .Cols(iCol).Name

				Case "CONTRA_ACCOUNT"

					If CNullStr(.Rows(iRow).Item(iCol)).Trim.Length = 0 Then

						MsgBoxTJ(LGS("msgFieldReqd", "%1 is required.", TextSuffixes.tsNone, LGS("litInvContraAccount", "Contra Account")), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

						GoTo PostingError

          ElseIf Not (objValidFMAPostings.ValidContraAccount(.Rows(iRow).Item(iCol)) And _
                        objValidFMAPostings.ValidContraAccountCurrency(.Rows(iRow).Item(iCol), tjcboCurrency.SelectedValue)) Then

            MsgBoxTJ(LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsNone, LGS("litInvContraAccount", "Contra Account") & " " & .Rows(iRow).Item(iCol)), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            GoTo PostingError

            ElseIf Not IsAccountRangeAllowed("NOM", FMACompany, .Rows(iRow).Item(iCol), "P") Then

                MsgBoxTJ(LGS("litInvAccessDeniedNominal", "Nominal %1 : Access denied", TextSuffixes.tsNone, .Rows(iRow).Item(iCol)), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                GoTo PostingError

            Else

                ' The account's analysis rule drives the valid, allowed and required checks of the
                ' analysis columns that follow.
                strACode = objValidFMAPostings.FMAAnalysisRule(.Rows(iRow).Item(iCol))

          End If

        Case "PROJECT", "COST_CENTRE", "A_CODE", "F_CODE"

                  ' strLog carries the partner value for the allowed and required checks: a
                  ' project is judged against the row's cost centre and the reverse. A_CODE and
                  ' F_CODE get an empty string.
                  If .Cols(iCol).Name.Equals("PROJECT") Then
                      strLog = .Rows(iRow).Item("COST_CENTRE")
                        ElseIf .Cols(iCol).Name.Equals("COST_CENTRE") Then
                            strLog = .Rows(iRow).Item("PROJECT")
            Else
              strLog = ""
            End If

            If CNullStr(.Rows(iRow).Item(iCol)).Trim.Length > 0 Then
                ' For F_CODE the code is prefixed with the row's asset ledger, so ledger L1 and
                ' code 7 are checked as "L1.7".
                strCode = .Rows(iRow).Item(iCol)
                If .Cols(iCol).Name.Equals("F_CODE") Then
                    strCode = .Rows(iRow).Item("ASSET_LEDGER") & "." & strCode
                End If

                If Not objValidFMAPostings.AnalysisCodeValid(objValidFMAPostings.GetAnalysisTypeEnum(.Cols(iCol).Name), strCode, .Rows(iRow).Item("CONTRA_ACCOUNT")) Or _
                      Not objValidFMAPostings.AnalysisCodeAllowed(objValidFMAPostings.GetAnalysisTypeEnum(.Cols(iCol).Name), strACode, strLog) Then
					MsgBoxTJ(LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsNone, .Rows(1).Item(iCol) & " " & strCode), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                  GoTo PostingError
                End If

              ' The range type comes from the column name with underscores removed, cut to four
              ' characters: COST_CENTRE gives COST, PROJECT gives PROJ and A_CODE gives ACOD.
              ' F_CODE has no range check.
              If Not .Cols(iCol).Name.Equals("F_CODE") AndAlso Not IsAccountRangeAllowed(.Cols(iCol).Name.Replace("_", "").Substring(0, 4), FMACompany, .Rows(iRow).Item(iCol), "P") Then

                  Select Case .Cols(iCol).Name

                      Case "COST_CENTRE"
                          MsgBoxTJ(LGS("litInvAccessDeniedCostCentre", "Cost Centre %1 : Access denied", TextSuffixes.tsNone, .Rows(iRow).Item(iCol)), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                      Case "PROJECT"
                          MsgBoxTJ(LGS("litInvAccessDeniedProject", "Project %1 : Access denied", TextSuffixes.tsNone, .Rows(iRow).Item(iCol)), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                      Case "A_CODE"
                          MsgBoxTJ(LGS("litInvAccessDeniedACode", "A Code %1 : Access denied", TextSuffixes.tsNone, .Rows(iRow).Item(iCol)), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                  End Select

                  GoTo PostingError

              End If

          ElseIf objValidFMAPostings.AnalysisCodeRequired(objValidFMAPostings.GetAnalysisTypeEnum(.Cols(iCol).Name), _
                   strACode, strLog) Then
							MsgBoxTJ(LGS("msgFieldReqd", "%1 is required.", TextSuffixes.tsNone, .Rows(1).Item(iCol)), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

							GoTo PostingError
						End If

				Case "BOOK_TEXT"

					' Each line also needs its own book text, besides the header book text.
					If CNullStr(.Rows(iRow).Item(iCol)).Trim.Length = 0 Then

						MsgBoxTJ(LGS("msgFieldReqd", "%1 is required.", TextSuffixes.tsNone, LGS("litBookText", "Book Text")), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

						GoTo PostingError
					End If

			End Select

		Next

		' Once every cell in the row has passed, the combination of account, project, cost centre
		' and A code is checked as a whole.
		If Not objValidFMAPostings.FMAPostingAllowed(.Rows(iRow).Item("CONTRA_ACCOUNT"), _
				.Rows(iRow).Item("PROJECT"), .Rows(iRow).Item("COST_CENTRE"), _
				.Rows(iRow).Item("A_CODE"), DBIsSQLServer) Then

          MsgBoxTJ(LGS("msgAccountACodeCombinationInvalid", "Account / Analysis Code combination is invalid (T.89).", TextSuffixes.tsNone), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

          ' After the column loop iCol equals Cols.Count, which is not a valid column, so the
          ' contra account cell is chosen for selection.
          iCol = .Cols("CONTRA_ACCOUNT").Index

          GoTo PostingError

      End If

        Next

    End With

    ' Reached only when every row passed all checks.
    Return True

PostingError:

    ' An F code that fails while its asset ledger is blank points the user to the ledger cell
    ' instead.
    If fgPosting.Cols(iCol).Name.Equals("F_CODE") AndAlso CNullStr(fgPosting.Rows(iRow).Item("ASSET_LEDGER")).Trim.Length = 0 Then
      iCol = fgPosting.Cols("ASSET_LEDGER").Index
    End If

    ' Focus moves to the grid before the cell is selected, so that the faulty cell is the one
    ' shown as active.
    ActiveControl = fgPosting
    fgPosting.Select(iRow, iCol)

    Return False

  End Function

End Class
