Imports C1.Win.C1FlexGrid

Partial Public Class ucFMAAccountMaster
    Inherits System.Windows.Forms.UserControl

    '//---------------------------------------------------------------------------------------------
    '// DATA VALIDATION ROUTINE
    '//---------------------------------------------------------------------------------------------
    Private Function ValidNominal(ByRef Msg As String) As Boolean

        ' Holds the caption of the field being checked. It is set again before each block, so the
        ' %1 in that block's message names the current field.
        Dim sField As String = ""
        ' Six warning slots, indexes 0 to 5, one each for project, cost centre, A-code, fixed
        ' asset, reporting line and budget code. A slot left as Nothing means no warning. The loop
        ' at the end shows filled slots in index order.
        Dim sFVals(5) As String

        ' //ACCOUNT NAME
        sField = lblAccountName_1.Text.Replace(":", "")
        ' Checking stops at the first field that fails. That field gets focus, Msg gets the text
        ' and False is returned, so later fields are not checked. The name is trimmed first, so a
        ' name of only spaces counts as missing.
        With Me.tjtxtAccountName_1
            If .Text.Trim.Length = 0 Then
                .SetFocus()
                Msg = LGS("msgFieldReqd", "%1 is required.", TextSuffixes.tsNone, sField)
                Return False
            End If
        End With

        ' //STATUS
        sField = lblRevaluation.Text.Replace(":", "")
        ' Status is required. An empty selection fails with the same message as a selection that
        ' FMAValidated rejects.
        With Me.tjcboStatus_1
            If .SelectedValue Is Nothing Then
                .SetFocus()
                Msg = LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsNone, sField)
                Return False

            ElseIf Not .FMAValidated Then
                .SetFocus()
                Msg = LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsNone, sField)
                Return False

            End If
        End With

        ' //CURRENCY
        sField = lblCurrency_1.Text.Replace(":", "")
        With Me.tjcboCurrency_1
            ' Currency may be left empty. Only a selected value that FMAValidated rejects fails.
            ' Revaluation, analysis rule, analysis type and year-end exception follow the same
            ' rule.
            If Not .SelectedValue Is Nothing AndAlso Not .FMAValidated Then
                .SetFocus()
                Msg = LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsNone, sField)
                Return False

            End If
        End With

        ' //REVALUATION
        sField = lblRevaluation.Text.Replace(":", "")
        With Me.tjcboRevaluation
            If Not .SelectedValue Is Nothing AndAlso Not .FMAValidated Then
                .SetFocus()
                Msg = LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsNone, sField)
                Return False
            End If
        End With

        ' //ANALYSIS RULE
        sField = lblAnalysisRuleException.Text.Replace(":", "")
        With Me.tjcboAnalysisRule
            If Not .SelectedValue Is Nothing AndAlso Not .FMAValidated Then
                .SetFocus()
                Msg = LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsNone, sField)
                Return False
            End If
        End With

        ' //ANALYSIS TYPE
        sField = lblAnalysisCodes.Text.Replace(":", "")
        With Me.tjcboAnalysisType
            If Not .SelectedValue Is Nothing AndAlso Not .FMAValidated Then
                .SetFocus()
                Msg = LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsNone, sField)
                Return False
            End If
        End With

        ' //PROJECT
        If tjtxtProject.Visible Then
            sField = lblProject.Text.Replace(":", "")
            ' Project is checked only while its text box is visible; when hidden it passes
            ' whatever it holds. The checks run in order: empty, not validated, closed, inactive.
            ' The length test is not trimmed, so spaces count as text and are left to
            ' FMAValidated.
            With Me.tjtxtProject
                If .Text.Length = 0 Then
                    .SetFocus()
                    Msg = LGS("msgFieldReqd", "%1 is required.", TextSuffixes.tsNone, sField)
                    Return False
                ElseIf Not .FMAValidated Then
                    .SetFocus()
                    Msg = LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsNone, sField)
                    Return False
                ' The STATUS value comes from the control's looked-up record. A closed project
                ' blocks the save. An inactive project only fills slot 0, and checking goes on to
                ' the next field.
                ElseIf .GetFMAValue("STATUS") = mStatus.Closed Then
                    .SetFocus()
                    Msg = LGS("W57-IS-CLOSED", "%1 is closed", TextSuffixes.tsNone, sField)
                    Return False
                ElseIf .GetFMAValue("STATUS") = mStatus.Inactive Then
                    sFVals(0) = "WARNING - Project is inactive"
                End If
            End With
        End If

        ' //COST CENTRE
        If Me.tjtxtCostCentre.Visible Then
            sField = lblCostCentre.Text.Replace(":", "")
            ' Same order and rules as the project check, with the inactive warning going to slot
            ' 1. The closed message here is built by joining strings, not through LGS.
            With Me.tjtxtCostCentre
                If .Text.Length = 0 Then
                    .SetFocus()
                    Msg = LGS("msgFieldReqd", "%1 is required.", TextSuffixes.tsNone, sField)
                    Return False
                ElseIf Not .FMAValidated Then
                    .SetFocus()
                    Msg = LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsNone, sField)
                    Return False
                ElseIf .GetFMAValue("STATUS") = mStatus.Closed Then
                    .SetFocus()
                    Msg = sField & " is closed"
                    Return False
                ElseIf .GetFMAValue("STATUS") = mStatus.Inactive Then
                    sFVals(1) = "WARNING - Cost Centre is inactive"
                End If
            End With
        End If

        ' //A CODE
        If tjtxtACode.Visible Then
            sField = lblACode.Text.Replace(":", "")
            With Me.tjtxtACode
                If .Text.Length = 0 Then
                    .Focus()
                    Msg = LGS("msgFieldReqd", "%1 is required.", TextSuffixes.tsNone, sField)
                    Return False

                ElseIf Not .FMAValidated Then
                    .SetFocus()
                    Msg = LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsNone, sField)
                    Return False

                ElseIf .GetFMAValue("STATUS") = mStatus.Closed Then
                    .SetFocus()
                    Msg = sField & " is closed"
                    Return False

                ElseIf .GetFMAValue("STATUS") = mStatus.Inactive Then
                    If sFVals(2) Is Nothing Then
                        sFVals(2) = "WARNING - A-Code is inactive"
                    End If
                End If
            End With
        End If

        ' //FIXED ASSET
        If tjtxtFixedAsset.Visible Then
            sField = lblFixedAsset.Text.Replace(":", "")
            ' Fixed asset has no warning path. After the empty and FMAValidated checks, any STATUS
            ' value above 1 rejects the field outright. A value of 1 or less passes with nothing
            ' queued.
            With Me.tjtxtFixedAsset
                If .Text.Length = 0 Then
                    .Focus()
                    Msg = LGS("msgFieldReqd", "%1 is required.", TextSuffixes.tsNone, sField)
                    Return False

                ElseIf Not .FMAValidated Then
                    .SetFocus()
                    Msg = LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsNone, sField)
                    Return False

                ElseIf .GetFMAValue("STATUS") > 1 Then
                    .SetFocus()
                    Msg = LGS("msgFieldInvalid", "%1 is inactive or closed.", TextSuffixes.tsNone, sField)
                    Return False
                End If
            End With
        End If

        ' //YEAR END EXCEPTION
        sField = lblYearEndException.Text.Replace(":", "")
        With Me.tjcboYearEndExcept
            If Not .SelectedValue Is Nothing AndAlso Not .FMAValidated Then
                .SetFocus()
                Msg = LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsNone, sField)
                Return False
            End If
        End With

        ' //REPORTING LINE
        sField = lblReportingLine.Text.Replace(":", "")
        With Me.tjcboReportingLine
            ' An empty reporting line does not fail. It adds a note to slot 4 only when
            ' GetRowCount shows the combo has rows to pick from. An empty list adds no note.
            If .SelectedValue Is Nothing Then
                If .GetRowCount > 0 Then
                    sFVals(4) = LGS("W53-REP-LINE-NOTE", "NOTE: Reporting line has not been assigned", TextSuffixes.tsNone, "")
                End If

            ElseIf Not .FMAValidated Then
                .SetFocus()
                Msg = LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsNone, sField)
                Return False

            End If
        End With

        ' //BUDGET REPORT
        sField = lblBudgetReportCode.Text.Replace(":", "")
        With Me.tjcboBudgetCode
            If .SelectedValue Is Nothing Then
                If .GetRowCount > 0 Then
                    ' If slot 4 already holds the reporting-line note, it is replaced with one
                    ' combined note so the user gets one prompt. Otherwise the budget note goes to
                    ' slot 5. For example, both combos empty with rows available gives one message
                    ' at index 4 and none at 5.
                    If sFVals(4) IsNot Nothing Then
                        sFVals(4) = LGS("W53-REP-BUDG-NOTE", "NOTE: Reporting line/budget report code have not been assigned")
                    Else
                        sFVals(5) = LGS("W53-BUDGET-NOTE", "NOTE: Budget report code has not been assigned")
                    End If
                End If
            ElseIf Not .FMAValidated Then
                .SetFocus()
                Msg = LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsNone, sField)
                Return False

            End If
        End With

        ' //ALTERNATIVE ACCOUNT
        sField = lblAlternativeAccount.Text.Replace(":", "")
        With Me.tjtxtAlternateAccount
            ' Blank is accepted. Otherwise the trimmed text must begin with the character 0:
            ' "0123" passes and "1234" fails. No other format or lookup check is made on this
            ' field.
            If .Text.Trim.Length > 0 AndAlso Not .Text.Trim.StartsWith("0") Then
                .SetFocus()
                Msg = LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsNone, sField)
                Return False

            End If
        End With

        ' //DISPLAY/TRIGGER WARNING MESSAGES IF NECESSARY 
        For x As Integer = 0 To 5
            ' This loop is reached only after every blocking check has passed. Each filled slot is
            ' shown with OK and Cancel, and Cancel is the default button. OK moves on to the next
            ' filled slot.
            If Not sFVals(x) Is Nothing Then
                ' Cancel moves focus to the control that raised the warning and returns False. Msg
                ' is not assigned on this path, so the caller gets failure with Msg as it was
                ' passed in.
                If MsgBoxTJ(sFVals(x), MsgBoxStyle.OkCancel + MsgBoxStyle.DefaultButton2, MessageBoxIcon.Exclamation, Title) = DialogResult.Cancel Then
                    Select Case x
                        Case 0 : Me.tjtxtProject.SetFocus()
                        Case 1 : Me.tjtxtCostCentre.SetFocus()
                        Case 2 : Me.tjtxtACode.SetFocus()
                        Case 3 : Me.tjtxtFixedAsset.SetFocus()
                        Case 4 : Me.tjcboReportingLine.SetFocus()
                        Case 5 : Me.tjcboBudgetCode.SetFocus()

                    End Select
                    Return False
                End If
            End If
        Next

        ' True only when no field failed and the user accepted every queued warning, or none was
        ' queued.
        Return True

    End Function

End Class
