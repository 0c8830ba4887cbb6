Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports GrapeCity.ActiveReports.Export.Pdf.Section

Partial Public Class ucFMASearch
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' ReturnStatus is 1 only when all three boxes are checked, meaning no status filter is needed,
    ''' and 0 otherwise. Without OraCPAMode, the fragment starts with "And" so it can follow an
    ''' existing WHERE condition. With OraCPAMode, the fragment has no leading "And" and matches
    ''' ANALYSIS_TYPE_ST against the mode followed by the status digit.
    ''' </summary>
    Private Sub CreateStatusSQL(ByRef ReturnStatus As Integer, ByRef SQLStatus As String, Optional ByVal OraCPAMode As String = "")

        ' Return and create status SQL statement.

        ' Inputs: Status checkboxes

        Dim Status As Integer
        Dim strSQL As String
        Dim intLoop As Integer
        Dim ctlStatus As New clsControls

        strSQL = ""

        ' Assign clsControls variables to point to the relevant form controls
        ctlStatus.Container = pnlStatus
        ctlStatus.Control = Me.chkStatus_1

        ' Status starts at the Integer default of 0, so this loop leaves it holding the number of
        ' checked boxes, from 0 to 3.
        For intLoop = 1 To 3
            If ctlStatus.IsChecked(intLoop) Then
                Status = Status + 1
            End If
        Next intLoop

        ' Build the required SQL in the variable strSQL. This establishes one of the conditions
        ' for listing the records here.
        If Status = 0 Then
            ' Nothing checked falls back to box 1, so the list is never run with an empty status
            ' filter.
            ctlStatus.Checked(1, True)
            Status = 1
        End If

        If Status = 1 Then
            ' The count is reused as a 1-based index. Example: with only box 2 checked, box 1
            ' fails and Status rises to 2, then box 2 exits the loop, giving "And Status = '2' ".
            Status = 1
            ' find out which status is checked
            For intLoop = 1 To 3
                If ctlStatus.IsChecked(intLoop) Then
                    Exit For
                End If
                Status = Status + 1
            Next intLoop

            If Len(OraCPAMode) <> 0 Then
                strSQL = "ANALYSIS_TYPE_ST = '" & OraCPAMode & CStr(Status) & "'"
            Else
                strSQL = "And Status = '" & CStr(Status) & "' "
            End If

            Status = 0
        ElseIf Status = 2 Then
            Status = 0
            If Len(OraCPAMode) = 0 Then
                ' Example with boxes 1 and 3 checked: the result is "And (STATUS = '1' OR STATUS =
                ' '3') ". With mode X it is "(ANALYSIS_TYPE_ST = 'X1' OR ANALYSIS_TYPE_ST =
                ' 'X3')".
                strSQL = strSQL & "And ("
            End If

            For intLoop = 1 To 3
                If ctlStatus.IsChecked(intLoop) Then
                    If Status = 0 Then
                        If Len(OraCPAMode) <> 0 Then
                            strSQL = "(ANALYSIS_TYPE_ST = '" & OraCPAMode & CStr(intLoop) & "' OR "
                        Else
                            strSQL = strSQL & "STATUS = '" & CStr(intLoop) & "' OR "
                        End If
                        ' Status now flags that the opening term is written, so the next checked
                        ' box closes the bracket.
                        Status = 1
                    Else
                        If Len(OraCPAMode) <> 0 Then
                            strSQL = strSQL & "ANALYSIS_TYPE_ST = '" & OraCPAMode & CStr(intLoop) & "')"
                            Exit For
                        Else
                            strSQL = strSQL & "STATUS = '" & CStr(intLoop) & "') "
                            Exit For
                        End If
                    End If
                End If
            Next intLoop

            Status = 0
        Else
            ' All three boxes are checked here. Without a mode the fragment stays empty, and with
            ' a mode only the first character of ANALYSIS_TYPE_ST is matched.
            If Len(OraCPAMode) <> 0 Then
                strSQL = "Substring(ANALYSIS_TYPE_ST,1,1) = '" & OraCPAMode & "'"
            End If
            Status = 1
        End If

        ReturnStatus = Status
        SQLStatus = strSQL
    End Sub

    Private Function DecodeStatusSQL(Optional ByVal Status As String = "STATUS") As String

        ' Starts with a comma so it can be appended to an existing select list. A value of 1
        ' becomes Active, 3 becomes Inactive and any other value becomes Closed, and the result is
        ' aliased STATUS whatever column is passed in.
        DecodeStatusSQL = ", CASE WHEN " & Status & "=1 THEN '" & _
                        LGS("litFMAStatusActive", "Active") & "' WHEN " & Status & "=3 THEN '" & LGS("litFMAStatusInactive", "Inactive") & _
                        "' ELSE '" & LGS("litFMAStatusClosed", "Closed") & "' END As STATUS"

    End Function

    Private Sub AfterDataRefresh(iSearchType As SearchTypes)
        On Error GoTo ErrTrap

        Dim lngNumCols As Integer
        Dim blnAutoWidth As Boolean
        Dim s As String

        ' RegLoadColumns returning True means a saved layout was applied, so auto-sizing is
        ' skipped to keep the user's widths.
        blnAutoWidth = Not RegLoadColumns() 'Only auto-size the columns if none were loaded from the registry

        With fgData

            ' Fix the [...] button width
            .Cols(0).Width = 20
            For lngNumCols = 1 To .Cols.Count - 1

                .Cols(lngNumCols).Style.TextAlign = TextAlignEnum.LeftCenter

                'Work out friendly text for column header
                s = UCase(.Cols(lngNumCols).Name)
                Select Case s
                    Case "ACCOUNT_NAME"
                        .Cols(lngNumCols).Caption = LGS(, "Account Name")
                    Case "NAME_ADDRESS"
                        .Cols(lngNumCols).Caption = LGS(, "Name & Address").Replace(" && ", " & ")
                    Case "POSTCODE"
                        .Cols(lngNumCols).Caption = LGS(, "Postcode")
                    Case "COUNTRY"
                        ' COUNTRY is loaded but kept hidden rather than captioned.
                        .Cols(lngNumCols).Visible = False
                    Case "TELEPHONE"
                        .Cols(lngNumCols).Caption = LGS(, "Telephone")
                    Case "VAT_REG_NO"
                        .Cols(lngNumCols).Caption = LGS(, "VAT Reg No")
                    Case "ACCOUNT_NUMBER"
                        .Cols(lngNumCols).Caption = LGS(, "Account")
                    Case "ASSET_NUMBER"
                        .Cols(lngNumCols).Caption = LGS(, "Asset Number")
                    Case "ASSET_CODE"
                        .Cols(lngNumCols).Caption = LGS(, "Asset Number")
                    Case "DESCRIPTION"
                        .Cols(lngNumCols).Caption = LGS(, "Asset Description")
                    Case "STATUS"
                        .Cols(lngNumCols).Caption = LGS(, "Status")
                    Case "ANALYSIS_CODE"
                        If mSearchType = LanriTra.modAppPublic.SearchTypes.SEARCH_TYPE_COSTCENTRE Or mSearchType = LanriTra.modAppPublic.SearchTypes.SEARCH_TYPE_ACODE Then
                            .Cols(lngNumCols).Caption = LGS(, "Code")
                        ElseIf mSearchType = LanriTra.modAppPublic.SearchTypes.SEARCH_TYPE_PROJECT Then
                            .Cols(lngNumCols).Caption = LGS(, "Project Number")
                        End If
                        If mSearchType = LanriTra.modAppPublic.SearchTypes.SEARCH_TYPE_COSTCENTRE Or mSearchType = LanriTra.modAppPublic.SearchTypes.SEARCH_TYPE_PROJECT Then
                            ' Cost centre and project codes are right-aligned, while A-codes keep
                            ' the left alignment set above.
                            .Cols(lngNumCols).Style.TextAlign = TextAlignEnum.RightCenter
                        End If
                    Case "ANALYSIS_CD_NAME"
                        If mSearchType = LanriTra.modAppPublic.SearchTypes.SEARCH_TYPE_COSTCENTRE Then
                            .Cols(lngNumCols).Caption = LGS(, "Cost Centre Title")
                        ElseIf mSearchType = LanriTra.modAppPublic.SearchTypes.SEARCH_TYPE_PROJECT Then
                            .Cols(lngNumCols).Caption = LGS(, "Project Title")
                        ElseIf mSearchType = LanriTra.modAppPublic.SearchTypes.SEARCH_TYPE_ACODE Then
                            .Cols(lngNumCols).Caption = LGS(, "A-Code Title")
                        End If
                End Select
            Next lngNumCols

            If blnAutoWidth Then
                .AutoSizeCols()
            End If

            If .Rows.Count > .Rows.Fixed Then
                ' Colours every other data row, starting with the first. Example: with Fixed = 1
                ' and Count = 5, rows 1 and 3 are shaded and rows 2 and 4 are not.
                For lngNumCols = .Rows.Fixed To .Rows.Count - 1 Step 2
                    .Rows(lngNumCols).StyleNew.BackColor = FMAGridAltColour()
                Next

                ' When rows exist, the first data row's first data column is selected so SendField
                ' and Description have a current row. With no rows, the header row is selected and
                ' both of them return nothing.
                .Select(.Rows.Fixed, 1)
                .Visible = True
            Else
                .Select(0, 1)
            End If

            .ShowCell(.Row, .Col)
            .Redraw = True

        End With

        Exit Sub
ErrTrap:
        ' Any failure in the formatting ends here, and the message box shows the error text.
        MsgBoxTJ("An error occurred while populating the results." & Environment.NewLine & Environment.NewLine & Err.Description)
    End Sub

    Private Sub SendField()

        Dim lngSelCol As Integer
        Dim strFieldName As String
        Dim strField As String

        strFieldName = ""
        strField = ""

        With fgData
            If .Row < .Rows.Fixed Then Exit Sub

            'Check grid to see which field to return.
            For lngSelCol = 1 To .Cols.Count - 1
                Select Case UCase(.Cols(lngSelCol).Name)
                    Case "ACCOUNT_NUMBER", "ANALYSIS_CODE", "ASSET_CODE", "ASSET_NUMBER"
                        strFieldName = UCase(.Cols(lngSelCol).Name)
                        Exit For
                End Select
            Next lngSelCol

            If Len(strFieldName) = 0 Then Exit Sub

            ' An empty cell sends nothing, so the host only ever receives a non-empty code.
            If Len(.Rows(.Row).Item(.Cols(strFieldName).Index).ToString()) = 0 Then Exit Sub

            strField = .Rows(.Row).Item(.Cols(strFieldName).Index).ToString().Trim

            If strField.Length > 0 Then
                ' Every dot is removed before the code is returned. Example: "12.345" becomes
                ' "12345".
                If strField.IndexOf("."c) >= 0 Then strField = strField.Replace(".", "")
                If mSearchType = modAppPublic.SearchTypes.SEARCH_TYPE_FIXEDASSETCODE12 Then
                    ' The 9-character test uses the untrimmed, undotted cell text, not strField.
                    If Len(.Rows(.Row).Item(.Cols(strFieldName).Index).ToString()) = 9 Then
                        strField = mstrAssetLedger & strField
                    End If
                End If
                RaiseEvent ReturnField(strField)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Mirrors SendField but looks for the first name or description column. It returns "" when
    ''' there is no data row, no such column or an empty cell.
    ''' </summary>
    Friend ReadOnly Property Description() As String
        Get

            Dim lngSelCol As Integer
            Dim strField As String

            strField = ""

            With fgData
                If .Row < .Rows.Fixed Then Return ""

                'Check grid to see which field to return.
                For lngSelCol = 1 To .Cols.Count - 1
                    Select Case UCase(.Cols(lngSelCol).Name)
                        Case "ACCOUNT_NAME", "ANALYSIS_CD_NAME", "DESCRIPTION"
                            strField = UCase(.Cols(lngSelCol).Name)
                            Exit For
                    End Select
                Next lngSelCol

                If Len(strField) = 0 Then Return ""

                If Len(.Rows(.Row).Item(.Cols(strField).Index).ToString()) = 0 Then Return ""

                Return .Rows(.Row).Item(.Cols(strField).Index).ToString().Trim
            End With

        End Get
    End Property

    Private Sub btnEscape_Click(sender As Object, e As EventArgs) Handles btnEscape.Click
        mblnSearchCancelled = True
        RaiseEvent EscapeClicked()
    End Sub

    Friend Sub FormClosing()
        mblnSearchCancelled = True
    End Sub

    Friend Sub FormClosed()
        ' Writes the current column layout so that RegLoadColumns can restore it in the next
        ' AfterDataRefresh.
        RegSaveColumns()
    End Sub

End Class
