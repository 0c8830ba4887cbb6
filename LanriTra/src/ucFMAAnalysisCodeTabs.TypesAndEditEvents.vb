Imports C1.Win.C1FlexGrid

Partial Public Class ucFMAAnalysisCodeTabs
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Signature for handlers that receive the raising object and a button.
    ''' </summary>
    Public Delegate Sub CancelButtonEventHandler(ByVal sender As Object, ByVal btn As System.Windows.Forms.Button)
    ''' <summary>
    ''' Signature for handlers that receive the cycle, cycle name, account range and account out/in
    ''' values as plain strings.
    ''' </summary>
    Public Delegate Sub RowChangeEventHandler(ByVal sender As Object, ByVal Cycle As String, ByVal CycleName As String, ByVal FromAccount As String, ByVal ToAccount As String, ByVal AccountOut As String, ByVal AccountIn As String)

    ''' <summary>
    ''' Selects which set of columns and rules the handlers below apply. Anything other than Alloc,
    ''' Realloc or Rules, so both BMU and BCU, falls into the final Else branch of BeforeEdit and
    ''' ValidateEdit, which works on the unit columns.
    ''' </summary>
    Public Enum mRecordTypes As Integer
        Alloc = 1
        Realloc = 2
        Rules = 3
        BMU = 4
        BCU = 5
    End Enum

#Region "Event Handling Procedures"

    ''' <summary>
    ''' Shared by both grids. Every branch that allows an edit simply exits, and every path that
    ''' does not exit reaches the blanket cancel at the end. Any column that is not named as
    ''' editable is therefore read-only. Key columns are limited to the new-record row through
    ''' IsNewRow.
    ''' </summary>
    Private Sub fgData_BeforeEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles fgData_1.BeforeEdit, fgData_2.BeforeEdit
        Try

            'Need to determine if the cell is editable
            'Once we decide it is editable from here then the value list handler takes over for that cell
            ' Also the Keydown proc

            Dim fg As C1.Win.C1FlexGrid.C1FlexGrid = sender

            ' Fixed header rows are left to the grid's own behaviour, and Cancel is not touched.
            If e.Row < fg.Rows.Fixed Then
                Exit Sub
            End If

            ' Column 0 skips every check, so this handler never cancels an edit there.
            If e.Col > 0 Then

                If RecordType = mRecordTypes.Alloc Then
                    ' For Alloc, both the account and the analysis code are keys and can be typed
                    ' only on the new row. For example, an existing row gets Cancel = True for
                    ' ACCOUNT_NO.
                    If fg.Cols(e.Col).Index = fg.Cols("ACCOUNT_NO").Index Or fg.Cols(e.Col).Index = fg.Cols("ANALYSIS_CODE").Index Then

                        'Can only edit on the new Record Row
                        e.Cancel = Not IsNewRow(sender, e.Row)
                        Exit Sub

                    ElseIf fg.Cols(e.Col).Index = fg.Cols("TO_PERCENT").Index Then
                        'Can edit this cell if the Analysis code has a valid value

                        If CNullStr(fg.Rows(e.Row).Item("ANALYSIS_CODE")).Length > 0 Then
                            'Column is editable
                            Exit Sub
                        End If
                    End If

                ElseIf RecordType = mRecordTypes.Realloc Then

                    ' For Realloc, once CYCLE holds a value, every other column above 0 in that
                    ' row becomes editable, including the name columns. With CYCLE empty, the row
                    ' stays read-only apart from CYCLE on the new row.
                    If fg.Cols(e.Col).Index = fg.Cols("CYCLE").Index Then

                        'Can only edit on the new Record Row
                        e.Cancel = Not IsNewRow(sender, e.Row)
                        Exit Sub

                    ElseIf CNullStr(fg.Rows(e.Row).Item("CYCLE")).Length > 0 Then
                        'Column is editable
                        Exit Sub
                    End If

                ElseIf RecordType = mRecordTypes.Rules Then

                    ' Rules works like Realloc, but ANALYSIS_CODE is the key that unlocks the rest
                    ' of the row.
                    If fg.Cols(e.Col).Index = fg.Cols("ANALYSIS_CODE").Index Then

                        'Can only edit on the new Record Row
                        e.Cancel = Not IsNewRow(sender, e.Row)
                        Exit Sub

                    ElseIf CNullStr(fg.Rows(e.Row).Item("ANALYSIS_CODE")).Length > 0 Then
                        'Column is editable
                        Exit Sub
                    End If

                Else
                    ' For BMU, only the unit on the new row can be edited. BCU also opens the
                    ' three percent columns, whether or not a unit has been entered.
                    If fg.Cols(e.Col).Index = fg.Cols("G03U_UNIT").Index Then
                        'Can only edit on the new Record Row
                        e.Cancel = Not IsNewRow(sender, e.Row)
                        Exit Sub
                    ElseIf RecordType = mRecordTypes.BCU AndAlso (e.Col = fg.Cols("PERCENT_TY").Index Or e.Col = fg.Cols("PERCENT_LY").Index Or e.Col = fg.Cols("PERCENT_PY").Index) Then
                            'Column is editable
                            Exit Sub
                    End If


                End If
                ' The default for every case that did not exit above, for example TO_PERCENT on an
                ' Alloc row whose ANALYSIS_CODE is still empty.
                e.Cancel = True
            End If
            fg = Nothing


        Catch ex As Exception
            ' The sender is read late-bound for its name, so the message shows which grid failed.
            MsgBoxTJ("An error occurred in ""BeforeEdit"" on " & sender.name.ToString & ".", MessageBoxButtons.OK, MessageBoxIcon.Warning, Me.Title, 0, "", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Runs after a cell edit and before the value is stored. It copies the editor's FMADescription
    ''' into the matching name column, or blanks that column when the editor reports IsValid as
    ''' false. Assigning fg.Editor to a specific editor class is a cast, so an editor of any other
    ''' type throws and ends up in the warning below.
    ''' </summary>
    Private Sub fgData_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles fgData_1.ValidateEdit, fgData_2.ValidateEdit
        Try
            Dim fg As C1.Win.C1FlexGrid.C1FlexGrid = sender

            If e.Row < fg.Rows.Fixed Then
                Exit Sub
            End If

            ' Alloc: account and analysis code both use the text-style editor.
            If RecordType = mRecordTypes.Alloc Then
                If fg.Cols(e.Col).Index = fg.Cols("ACCOUNT_NO").Index Then
                    'Get the description matching the account no
                    Dim cbo As clstjtxtFlexgridEditor
                    cbo = fg.Editor
                    If cbo.IsValid Then
                        fg.Rows(e.Row).Item("ACCOUNT_NAME") = cbo.FMADescription

                    Else
                        fg.Rows(e.Row).Item("ACCOUNT_NAME") = ""

                    End If
                ElseIf fg.Cols(e.Col).Index = fg.Cols("ANALYSIS_CODE").Index Then

                    'Get the description matching the analysis code
                    Dim cbo As clstjtxtFlexgridEditor
                    cbo = fg.Editor
                    If cbo.IsValid Then
                        fg.Rows(e.Row).Item("ANALYSIS_CODE_NAME") = cbo.FMADescription

                    Else
                        fg.Rows(e.Row).Item("ANALYSIS_CODE_NAME") = ""

                    End If

                    'If an alocation code has been selected we need to NULL out the Account, but we does not want the Account Name showing ALL
                    If cbo.Text.Length = 0 Then
                        If CNullStr(fg.Rows(e.Row).Item("ACCOUNT_NO")).Length = 0 Then
                            fg.Rows(e.Row).Item("ACCOUNT_NAME") = ""
                        End If
                    Else
                        If CNullStr(fg.Rows(e.Row).Item("ACCOUNT_NO")).Length = 0 Then
                            fg.Rows(e.Row).Item("ACCOUNT_NAME") = LGS("litAll", "All").Replace("[", "").Replace("]", "")
                        End If
                    End If

                End If
            ElseIf RecordType = mRecordTypes.Realloc Then
                ' Realloc: CYCLE uses the combo-style editor, while the account and analysis-code
                ' columns use the text-style editor.
                If fg.Cols(e.Col).Index = fg.Cols("CYCLE").Index Then

                    'Get the description matching the cycle
                    Dim cbo As clstjcboFlexgridEditor
                    cbo = fg.Editor
                    If cbo.IsValid Then
                        fg.Rows(e.Row).Item("CYCLE_NAME") = cbo.FMADescription

                    Else
                        fg.Rows(e.Row).Item("CYCLE_NAME") = ""

                    End If
                ElseIf fg.Cols(e.Col).Index = fg.Cols("ACCOUNT_OUT").Index Then

                    Dim cbo As clstjtxtFlexgridEditor
                    cbo = fg.Editor
                    If cbo.IsValid Then
                        fg.Rows(e.Row).Item("ACCOUNT_OUT_NAME") = cbo.FMADescription

                    Else
                        fg.Rows(e.Row).Item("ACCOUNT_OUT_NAME") = ""

                    End If

                ElseIf fg.Cols(e.Col).Index = fg.Cols("ACCOUNT_IN").Index Then

                    Dim cbo As clstjtxtFlexgridEditor
                    cbo = fg.Editor
                    If cbo.IsValid Then
                        fg.Rows(e.Row).Item("ACCOUNT_IN_NAME") = cbo.FMADescription

                    Else
                        fg.Rows(e.Row).Item("ACCOUNT_IN_NAME") = ""

                    End If

                ElseIf fg.Cols(e.Col).Index = fg.Cols("ANALYSIS_CODE").Index Then
                    'Get the description matching the analysis code
                    Dim cbo As clstjtxtFlexgridEditor
                    cbo = fg.Editor
                    If cbo.IsValid Then
                        fg.Rows(e.Row).Item("ANALYSIS_CODE_NAME") = cbo.FMADescription

                    Else
                        fg.Rows(e.Row).Item("ANALYSIS_CODE_NAME") = ""

                    End If

                End If
            ElseIf RecordType = mRecordTypes.Rules Then
                ' Rules only looks up a description for the analysis code.
                If fg.Cols(e.Col).Index = fg.Cols("ANALYSIS_CODE").Index Then
                    'Get the description matching the analysis code
                    Dim cbo As clstjtxtFlexgridEditor
                    cbo = fg.Editor
                    If cbo.IsValid Then
                        fg.Rows(e.Row).Item("ANALYSIS_CODE_NAME") = cbo.FMADescription

                    Else
                        fg.Rows(e.Row).Item("ANALYSIS_CODE_NAME") = ""

                    End If

                End If
            Else
                ' BMU and BCU: only the unit gets a looked-up name, through the combo-style
                ' editor. The percent columns need no description.
                If fg.Cols(e.Col).Index = fg.Cols("G03U_UNIT").Index Then

                    'Get the description matching the unit
                    Dim cbo As clstjcboFlexgridEditor
                    cbo = fg.Editor
                    If cbo.IsValid Then
                        fg.Rows(e.Row).Item("UNIT_NAME") = cbo.FMADescription

                    Else
                        fg.Rows(e.Row).Item("UNIT_NAME") = ""

                    End If
                End If
            End If
            fg = Nothing

        Catch ex As Exception
            MsgBoxTJ("An error occurred in ""ValidateEdit"" on " & sender.name.ToString & ".", MessageBoxButtons.OK, MessageBoxIcon.Warning, Me.Title, 0, "", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Marking Tab as an input key stops focus from leaving the grid, so the KeyDown handler below
    ''' receives Tab.
    ''' </summary>
    Private Sub fgData_PreviewKeyDown(ByVal sender As Object, ByVal e As PreviewKeyDownEventArgs) Handles fgData_1.PreviewKeyDown, fgData_2.PreviewKeyDown
        Try
            If e.KeyCode = Keys.Tab Then
                e.IsInputKey = True
            End If


        Catch ex As Exception
            MsgBoxTJ("An error occurred in ""PreviewKeyDown"" on " & sender.name.ToString & ".", MessageBoxButtons.OK, MessageBoxIcon.Warning, Me.Title, 0, "", ex)
        End Try
    End Sub
    ''' <summary>
    ''' In enquiry mode the custom cell-to-cell navigation in TabToNextCell is skipped entirely.
    ''' </summary>
    Private Sub fgData_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles fgData_1.KeyDown, fgData_2.KeyDown

        Try
            If Not IsEnquiry Then
                TabToNextCell(sender, e)
            End If


        Catch ex As Exception
            MsgBoxTJ("An error occurred in ""KeyDown"" on " & sender.name.ToString & ".", MessageBoxButtons.OK, MessageBoxIcon.Warning, Me.Title, 0, "", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Has no Handles clause, so it runs only when attached with AddHandler. It flags the current
    ''' row of grid 1 as changed by setting UserData to 1. Header rows are ignored, and the flag is
    ''' never cleared here.
    ''' </summary>
    Private Sub tjControl_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            With fgData(1)
                If .Row < .Rows.Fixed Then Exit Sub
                .Rows(.Row).UserData = 1
            End With
        Catch ex As Exception
            MsgBoxTJ("An error occurred in ""TextChanged"" on " & sender.name.ToString & ".", MessageBoxButtons.OK, MessageBoxIcon.Warning, Me.Title, 0, "", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Same change flag as above, but for the current row of grid 2.
    ''' </summary>
    Private Sub tjControl2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            With fgData(2)
                If .Row < .Rows.Fixed Then Exit Sub
                .Rows(.Row).UserData = 1
            End With
        Catch ex As Exception
            MsgBoxTJ("An error occurred in ""TextChanged"" on " & sender.name.ToString & ".", MessageBoxButtons.OK, MessageBoxIcon.Warning, Me.Title, 0, "", ex)
        End Try
    End Sub

#End Region


End Class
