Partial Public Class ucFMAAnalysisCodeTabs
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Returns True when every flagged, non-deleted row in each grid passes the checks for the
    ''' current RecordType. On the first failure it puts the text in Msg, starts editing that cell
    ''' and returns False. Msg is expected to arrive as an empty string, because each later check
    ''' runs only while Msg.Length is zero, and a Nothing Msg would throw into the Catch. Warning is
    ''' only written for reallocation rules.
    ''' </summary>
    Public Function ValidData(ByRef Msg As String, ByRef Warning As String, ByRef Deleted As Boolean) As Boolean
        'this function checks that the data in the unit grid is valid if not returns the error message

        Try
            ' Holds the caption put into error messages, usually taken from the header text of the
            ' column being checked.
            Dim strTemp As String = ""
            ' In the reallocation branch this holds the trimmed, upper-cased cycle of the row
            ' being checked, which the duplicate searches compare against.
            Dim StrAllocTotals As String = ""
            ' Tracks the column of the check last run, so StartEditing in the Alloc and Realloc
            ' branches lands on the field that failed.
            Dim iCol As Integer = 0
            ' Grids are indexed from 1. Each grid is fully validated, row checks then percentage
            ' totals, before the next one starts, and the first error stops everything.
            For I As Integer = 1 To Grids
                With fgData(I)
                    ' The last row of each grid is never checked, because the loop stops at
                    ' Rows.Count - 2.
                    For iRow As Integer = .Rows.Fixed To .Rows.Count - 2
                        ' Deleted rows only set the Deleted flag and skip every other check. The
                        ' flag is never cleared, so the caller's starting value is kept when no
                        ' row is deleted.
                        If IsDeleted(fgData(I), iRow) Then
                            Deleted = True
                        Else
                            ' Only rows whose UserData is above zero are validated; every other
                            ' row passes without any check.
                            If .Rows(iRow).UserData > 0 Then
                                If RecordType = mRecordTypes.Alloc Then

                                    ' Account and analysis code checks run only on new rows, while
                                    ' the percentage check below applies to every flagged row.
                                    If IsNewRow(fgData(I), iRow) Then
                                        With fgData(I)
                                            iCol = .Cols("ACCOUNT_NO").Index
                                            strTemp = .Rows(0).Item(iCol)
                                            ' An empty ACCOUNT_NAME means the entered account did
                                            ' not resolve. Otherwise ValidAccount and ValidAllowed
                                            ' are left to write any error into Msg, because the
                                            ' result of ValidAllowed is not used and the next step
                                            ' looks only at Msg.
                                            If CNullStr(.Rows(iRow).Item("ACCOUNT_NAME")).Length = 0 Then
                                                Msg = LGS("msgFieldInvalid", "%1 Is invalid.", , strTemp)
                                            ElseIf ValidAccount(Msg, CNullStr(.Rows(iRow).Item(iCol))) = True Then
                                                If CNullStr(.Rows(iRow).Item(iCol)).Length > 0 Then
                                                    ValidAllowed(Msg, .Rows(iRow).Item(iCol))
                                                End If
                                            End If

                                            'need to check if the account has already been allocated

                                            If Msg.Length = 0 Then
                                                iCol = .Cols("ANALYSIS_CODE").Index
                                                strTemp = LGS("litAnalysisCode", "Analysis Code")
                                                If CNullStr(.Rows(iRow).Item("ANALYSIS_CODE_NAME")).Length = 0 Then
                                                    Msg = LGS("msgFieldInvalid", "%1 Is invalid.", , strTemp)
                                                ElseIf iRow > .Rows.Fixed Then
                                                    For R As Integer = iRow - 1 To .Rows.Fixed Step -1
                                                        ' A duplicate needs both the account and the
                                                        ' analysis code to match after trimming and
                                                        ' upper-casing, so " ab1 " matches "AB1". The same
                                                        ' code under a different account is allowed.
                                                        If Not IsDeleted(fgData(I), R) AndAlso .Rows(R).Item("ACCOUNT_NO").ToString.Trim.ToUpper = _
                                                           .Rows(iRow).Item("ACCOUNT_NO").ToString.Trim.ToUpper AndAlso .Rows(R).Item(iCol).ToString.Trim.ToUpper = _
                                                           .Rows(iRow).Item(iCol).ToString.Trim.ToUpper() Then
                                                            Msg = LGS("W51-ASSIGNED-ERROR-1", "This analysis code has already been assigned")
                                                            Exit For
                                                        End If
                                                    Next
                                                End If
                                            End If
                                        End With
                                    End If

                                    If Msg.Length = 0 Then

                                        ' Zero, negative or empty percentages are rejected, and
                                        ' the caption again comes from row 0 of the column.
                                        iCol = fgData(I).Cols("TO_PERCENT").Index
                                        strTemp = fgData(I).Rows(0).Item(iCol)
                                        If CNullDec(fgData(I).Rows(iRow).Item(iCol)) <= 0 Then
                                            Msg = LGS("msgFieldInvalid", "%1 Is invalid.", , strTemp)
                                        End If
                                    End If

                                    ' iCol is whichever column was checked last, so the editor
                                    ' opens on ACCOUNT_NO, ANALYSIS_CODE or TO_PERCENT depending
                                    ' on which check failed.
                                    If Msg.Length > 0 Then
                                        fgData(I).StartEditing(iRow, iCol)
                                        Return False
                                    End If

                                ElseIf RecordType = mRecordTypes.Realloc Then
                                    ' Cycle checks run only on new rows.
                                    If IsNewRow(fgData(I), iRow) Then
                                        With fgData(I)
                                            iCol = .Cols("CYCLE").Index
                                            strTemp = .Rows(0).Item(iCol)
                                            ' An empty CYCLE_NAME means the cycle did not resolve,
                                            ' and the message then names the column from its row 0
                                            ' caption.
                                            If CNullStr(.Rows(iRow).Item("CYCLE_NAME")).Length = 0 Then
                                                Msg = LGS("msgFieldInvalid", "%1 Is invalid.", , strTemp)
                                            Else
                                                StrAllocTotals = .Rows(iRow).Item(iCol).ToString.Trim.ToUpper
                                                ' Only grid 2 rejects a cycle that is already used,
                                                ' both earlier in grid 2 and anywhere in grid 1.
                                                ' Grid 1 instead rejects a repeated pair of cycle
                                                ' and from-account further down.
                                                If I = 2 Then
                                                    If iRow > .Rows.Fixed Then
                                                        For R As Integer = iRow - 1 To .Rows.Fixed Step -1
                                                            If Not IsDeleted(fgData(I), R) AndAlso .Rows(R).Item(iCol).ToString.Trim.ToUpper = StrAllocTotals Then
                                                                Msg = LGS("W51-ASSIGNED-ERROR-3", "This cycle has already been assigned")
                                                                Exit For
                                                            End If
                                                        Next
                                                    End If
                                                    If Msg.Length = 0 Then
                                                        'need to check that the cycle has not been assigned on the other tab
                                                        With fgData(1)
                                                            ' Every row of grid 1 is scanned here, including its
                                                            ' last row but not deleted rows. The column index taken
                                                            ' from grid 2 is reused, so both grids must keep
                                                            ' CYCLE at the same index.
                                                            For R As Integer = .Rows.Fixed To .Rows.Count - 1
                                                                If Not IsDeleted(fgData(1), R) AndAlso .Rows(R).Item(iCol).ToString.Trim.ToUpper = StrAllocTotals Then
                                                                    Msg = LGS("W51-ASSIGNED-ERROR-3", "This cycle has already been assigned")
                                                                    Exit For
                                                                End If
                                                            Next
                                                        End With
                                                    End If
                                                End If
                                            End If
                                        End With
                                    End If

                                    If Msg.Length = 0 Then
                                        ' Grid 1 holds account ranges and account mappings; any
                                        ' other grid holds links to analysis codes.
                                        If I = 1 Then

                                            iCol = fgData(I).Cols("FROM_ACCOUNT").Index
                                            ' The caption joins the header text of rows 0 and 1 of
                                            ' the column with a slash.
                                            strTemp = fgData(I).Rows(0).Item(iCol) & "/" & fgData(I).Rows(1).Item(iCol)

                                            If CNullStr(fgData(I).Rows(iRow).Item(iCol)).Length > 0 Then
                                                ' An account made only of seven nines once its dots
                                                ' are removed is refused, for example "999.9999".
                                                If CNullStr(fgData(I).Rows(iRow).Item(iCol)).Replace(".", "") = StrDup(7, "9") Then
                                                    Msg = LGS("msgFieldInvalid", "%1 Is invalid.", , strTemp)
                                                End If
                                            End If

                                            If Msg.Length = 0 Then
                                                iCol = fgData(I).Cols("TO_ACCOUNT").Index
                                                strTemp = fgData(I).Rows(0).Item(iCol) & "/" & fgData(I).Rows(1).Item(iCol)
                                                ' TO_ACCOUNT may stay empty only when FROM_ACCOUNT
                                                ' is empty too. Once it is given, it must pass the
                                                ' same nines test and must not sort below
                                                ' FROM_ACCOUNT.
                                                If CNullStr(fgData(I).Rows(iRow).Item(iCol)).Length = 0 Then
                                                    If CNullStr(fgData(I).Rows(iRow).Item("FROM_ACCOUNT")).Length > 0 Then
                                                        Msg = LGS("msgFieldInvalid", "%1 Is invalid.", , strTemp)
                                                    End If
                                                Else
                                                    If CNullStr(fgData(I).Rows(iRow).Item(iCol)).Replace(".", "") = StrDup(7, "9") Then
                                                        Msg = LGS("msgFieldInvalid", "%1 Is invalid.", , strTemp)
                                                    Else
                                                        ' This is a string comparison, not a numeric one.
                                                        ' FROM 2000 with TO 1500 is rejected, but FROM 1000
                                                        ' with TO 999 passes because "999" sorts after
                                                        ' "1000".
                                                        If CNullStr(fgData(I).Rows(iRow).Item(iCol)) < CNullStr(fgData(I).Rows(iRow).Item("FROM_ACCOUNT")) Then
                                                            Msg = LGS("msgFieldInvalid", "%1 Is invalid.", , strTemp)
                                                        Else
                                                            ' ValidRange checks the row first, and only if it
                                                            ' passes is the whole range handed to ValidAccount.
                                                            ' Both report through Msg.
                                                            If ValidRange(Msg, iRow) = True Then
                                                                ValidAccount(Msg, CNullStr(fgData(I).Rows(iRow).Item("FROM_ACCOUNT")), CNullStr(fgData(I).Rows(iRow).Item("TO_ACCOUNT")))
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If

                                            If Msg.Length = 0 Then
                                                iCol = fgData(I).Cols("ACCOUNT_OUT").Index
                                                strTemp = fgData(I).Rows(0).Item(iCol) & "/" & fgData(I).Rows(1).Item(iCol)
                                                ' This step tests ACCOUNT_OUT against
                                                ' ACCOUNT_OUT_NAME and the nines value. A blank
                                                ' account is allowed.
                                                If (CNullStr(fgData(I).Rows(iRow).Item(iCol)).Length > 0) Then
                                                    If CNullStr(fgData(I).Rows(iRow).Item("ACCOUNT_OUT_NAME")).Length = 0 Then
                                                        Msg = LGS("msgFieldInvalid", "%1 Is invalid.", , strTemp)
                                                    ElseIf CNullStr(fgData(I).Rows(iRow).Item(iCol)).Replace(".", "") = StrDup(7, "9") Then
                                                        Msg = LGS("msgFieldInvalid", "%1 Is invalid.", , strTemp)
                                                    End If
                                                End If
                                            End If

                                            If Msg.Length = 0 Then
                                                iCol = fgData(I).Cols("ACCOUNT_IN").Index
                                                strTemp = fgData(I).Rows(0).Item(iCol) & "/" & fgData(I).Rows(1).Item(iCol)
                                                ' ACCOUNT_IN is checked the same way, against
                                                ' ACCOUNT_IN_NAME and the nines value.
                                                If CNullStr(fgData(I).Rows(iRow).Item(iCol)).Length > 0 Then
                                                    If CNullStr(fgData(I).Rows(iRow).Item("ACCOUNT_IN_NAME")).Length = 0 Then
                                                        Msg = LGS("msgFieldInvalid", "%1 Is invalid.", , strTemp)
                                                    ElseIf CNullStr(fgData(I).Rows(iRow).Item(iCol).Replace(".", "")) = StrDup(7, "9") Then
                                                        Msg = LGS("msgFieldInvalid", "%1 Is invalid.", , strTemp)
                                                    End If
                                                End If
                                            End If

                                            If Msg.Length = 0 Then
                                                'need to check if an input from account has already been allocated for the same cycle
                                                If iRow > fgData(I).Rows.Fixed Then
                                                    iCol = fgData(I).Cols("FROM_ACCOUNT").Index
                                                    For r As Integer = iRow - 1 To fgData(I).Rows.Fixed Step -1
                                                        If Not IsDeleted(fgData(I), r) AndAlso fgData(I).Rows(r).Item("CYCLE").ToString.Trim.ToUpper = fgData(I).Rows(iRow).Item("CYCLE").ToString.Trim.ToUpper _
                                                            AndAlso fgData(I).Rows(r).Item(iCol).ToString.Trim.ToUpper = fgData(I).Rows(iRow).Item(iCol).ToString.Trim.ToUpper Then
                                                            Msg = LGS("W51-ASSIGNED-ERROR-2", "This account has already been assigned")
                                                            Exit For
                                                        End If
                                                    Next
                                                End If
                                            End If
                                        Else
                                            ' In the other grids the analysis code is required,
                                            ' must have resolved to a name, and must differ from
                                            ' this control's own AnalysisCode, compared without
                                            ' regard to case.
                                            iCol = fgData(I).Cols("ANALYSIS_CODE").Index
                                            strTemp = LGS("litAnalysisCode", "Analysis code")
                                            If CNullStr(fgData(I).Rows(iRow).Item(iCol)).Length = 0 Then
                                                Msg = LGS("msgFieldReqd", "%1 is required.", , strTemp)
                                            Else
                                                If CNullStr(fgData(I).Rows(iRow).Item("ANALYSIS_CODE_NAME")).Length = 0 Then
                                                    Msg = LGS("msgFieldInvalid", "%1 is invalid.", , strTemp)
                                                ElseIf CNullStr(fgData(I).Rows(iRow).Item(iCol)).ToUpper = AnalysisCode.ToUpper Then
                                                    Msg = LGS("W59-ERR-LINK-TO-SAME", "Analysis code cannot be linked to itself")
                                                End If
                                            End If
                                        End If
                                    End If

                                    ' Realloc errors open the editor on iCol, the column of the
                                    ' check that failed.
                                    If Msg.Length > 0 Then
                                        fgData(I).StartEditing(iRow, iCol)
                                        Return False
                                    End If

                                ElseIf RecordType = mRecordTypes.Rules Then
                                    ' Rule rows set the grid's Col as they fail, because the final
                                    ' StartEditing reads Row and Col from the grid rather than
                                    ' from iCol.
                                    If IsNewRow(fgData(I), iRow) Then
                                        strTemp = LGS("litAnalysisCode", "Analysis Code")
                                        If CNullStr(fgData(I).Rows(iRow).Item("ANALYSIS_CODE_NAME")).Length = 0 Then
                                            Msg = LGS("msgFieldInvalid", "%1 is invalid.", , strTemp)
                                            fgData(I).Col = fgData(I).Cols("ANALYSIS_CODE").Index
                                        Else
                                            ' A second rule for the same analysis code, found
                                            ' above this row, is reported on the later row.
                                            If iRow > fgData(I).Rows.Fixed Then
                                                For R As Integer = iRow - 1 To fgData(I).Rows.Fixed Step -1
                                                    If Not IsDeleted(fgData(I), R) AndAlso fgData(I).Rows(R).Item("ANALYSIS_CODE").ToString.Trim.ToUpper = fgData(I).Rows(iRow).Item("ANALYSIS_CODE").ToString.Trim.ToUpper Then
                                                        Msg = LGS("W59-DUPLICATE-TO-CODE", "Reallocations to this analysis code already exist ")
                                                        fgData(I).Col = fgData(I).Cols("ANALYSIS_CODE").Index
                                                        Exit For
                                                    End If
                                                Next
                                            End If
                                        End If
                                    End If

                                    If Msg.Length = 0 Then
                                        ' REAL_PERCENT is checked on every flagged row, new or
                                        ' not, and must be above zero.
                                        If CNullDec(fgData(I).Rows(iRow).Item("REAL_PERCENT")) <= 0 Then
                                            strTemp = "Percent"
                                            Msg = LGS("msgFieldInvalid", "%1 is invalid.", , strTemp)
                                            fgData(I).Col = fgData(I).Cols("REAL_PERCENT").Index
                                        End If
                                    End If

                                    ' Row is set just before editing so StartEditing opens the
                                    ' failing row at the column picked above.
                                    If Msg.Length > 0 Then
                                        fgData(I).Row = iRow
                                        fgData(I).StartEditing(fgData(I).Row, fgData(I).Col)
                                        Return False
                                    End If

                                Else
                                    ' Any record type other than Alloc, Realloc and Rules is
                                    ' treated as a unit assignment keyed by G03U_UNIT.
                                    If IsNewRow(fgData(I), iRow) Then
                                        ' The unit caption is wrapped in double quotes for the
                                        ' message.
                                        strTemp = """" & fgData(I).Rows(0).Item("G03U_UNIT") & """"
                                        If CNullStr(fgData(I).Rows(iRow).Item("UNIT_NAME")).Length = 0 Then
                                            Msg = LGS("msgFieldInvalid", "%1 is invalid.", , strTemp)
                                        Else
                                            ' As in the other branches, only earlier rows are
                                            ' searched, so the later of two rows with the same
                                            ' unit is reported.
                                            If iRow > fgData(I).Rows.Fixed Then
                                                For R As Integer = iRow - 1 To fgData(I).Rows.Fixed Step -1
                                                    If Not IsDeleted(fgData(I), R) AndAlso fgData(I).Rows(R).Item("G03U_UNIT").ToString.Trim.ToUpper = fgData(I).Rows(iRow).Item("G03U_UNIT").ToString.Trim.ToUpper Then
                                                        Msg = LGS("W51-ASSIGNED-ERROR-4", "This unit has already been assigned")
                                                        fgData(I).Col = fgData(I).Cols("G03U_UNIT").Index
                                                        Exit For
                                                    End If
                                                Next
                                            End If
                                        End If
                                    End If

                                    ' BCU rows also need all three percentages present. IsDBNull
                                    ' is the only test, so a zero is accepted, and the first
                                    ' missing column in TY, LY, PY order gets the cursor.
                                    If Me.RecordType = mRecordTypes.BCU Then
                                        If Msg.Length = 0 Then
                                            If IsDBNull(fgData(I).Rows(iRow).Item("PERCENT_TY")) Then
                                                strTemp = fgData(I).Rows(0).Item("PERCENT_TY")
                                                Msg = LGS("msgFieldInvalid", "%1 is invalid.", , strTemp)
                                                fgData(I).Col = fgData(I).Cols("PERCENT_TY").Index
                                            ElseIf IsDBNull(fgData(I).Rows(iRow).Item("PERCENT_LY")) Then
                                                strTemp = fgData(I).Rows(0).Item("PERCENT_LY")
                                                Msg = LGS("msgFieldInvalid", "%1 is invalid.", , strTemp)
                                                fgData(I).Col = fgData(I).Cols("PERCENT_LY").Index
                                            ElseIf IsDBNull(fgData(I).Rows(iRow).Item("PERCENT_PY")) Then
                                                strTemp = fgData(I).Rows(0).Item("PERCENT_PY")
                                                Msg = LGS("msgFieldInvalid", "%1 is invalid.", , strTemp)
                                                fgData(I).Col = fgData(I).Cols("PERCENT_PY").Index
                                            End If
                                        End If
                                    End If

                                    ' The same Row-then-Col order as for rules is used, so the
                                    ' cursor lands on the unit or percentage column chosen above.
                                    If Msg.Length > 0 Then
                                        fgData(I).Row = iRow
                                        fgData(I).StartEditing(fgData(I).Row, fgData(I).Col)
                                        Return False
                                    End If

                                End If

                            End If
                        End If
                    Next

                    ' The totals pass runs only after every row of the grid has passed, and only
                    ' for allocations and rules.
                    If RecordType = mRecordTypes.Alloc Or RecordType = mRecordTypes.Rules Then
                        Dim decTotalPerc As Decimal = 0
                        With fgData(I)
                            For iRow As Integer = .Rows.Fixed To .Rows.Count - 2
                                If Not IsDeleted(fgData(I), iRow) Then
                                    If RecordType = mRecordTypes.Alloc Then
                                        ' For allocations the TO_PERCENT total is taken per
                                        ' account of each row, so an account spread over several
                                        ' rows is summed. For example, 60 plus 30 gives 90 and
                                        ' fails.
                                        decTotalPerc = GetTotal("TO_PERCENT", .Rows(iRow).Item("ACCOUNT_NO").ToString.Trim)
                                        ' A total of exactly 0 or 100 passes.
                                        If decTotalPerc > 0 And decTotalPerc <> 100 Then
                                            ' Msg first holds the account label, the number or
                                            ' else the quoted name, before it is replaced by the
                                            ' full message.
                                            If .Rows(iRow).Item("ACCOUNT_NO").ToString.Length > 0 Then
                                                Msg = .Rows(iRow).Item("ACCOUNT_NO").ToString
                                            Else
                                                Msg = """" & .Rows(iRow).Item("ACCOUNT_NAME").ToString & """"
                                            End If
                                            ' With a total of 90 this reads "Auto allocation for
                                            ' <account> = 90.000%", using three decimals.
                                            Msg = LGS("W51-K1-MESS", "Auto allocation for %1 = %2%", , Msg, Format(decTotalPerc, "0.000"))
                                            ' The selection goes to the last row of the grid in
                                            ' the TO_PERCENT column, not to the row whose account
                                            ' failed.
                                            .Select(.Rows.Count - 2, .Cols("TO_PERCENT").Index)
                                            Return False
                                        End If
                                    ElseIf RecordType = mRecordTypes.Rules Then
                                        ' Rules use one total over the whole grid, so the same
                                        ' figure is computed again on each non-deleted row.
                                        decTotalPerc = GetTotal("REAL_PERCENT")
                                        ' A total of 0 gives no message. Above 100 is an error,
                                        ' for example 120 gives "Total to be reallocated is
                                        ' 120.000%". Below 100, for example 80, only fills Warning
                                        ' and validation goes on.
                                        If decTotalPerc > 0 Then
                                            If decTotalPerc > 100 Then
                                                Msg = LGS("W59-TOT-PERC-EXCEEDED", "Total to be reallocated is %1%", , Format(decTotalPerc, "0.000"))
                                                .Select(.Rows.Count - 2, .Cols("REAL_PERCENT").Index)
                                                Return False
                                            ElseIf decTotalPerc < 100 Then
                                                Warning = LGS("W59-TOT-PERC-EXCEEDED", "Total to be reallocated is %1%", , Format(decTotalPerc, "0.000"))
                                            End If
                                        End If

                                    End If
                                End If
                            Next
                        End With
                    End If
                End With
            Next
            ' Reached only when no check failed. Warning may still hold a rule total under 100 for
            ' the caller to show.
            Return True


        Catch ex As Exception
            ' Any exception shows a message box with the exception and returns False, leaving Msg
            ' as it was at that moment.
            MsgBoxTJ("An error occurred in ""ValidData""", , , Title, , , ex)
            Return False
        End Try

    End Function


End Class
