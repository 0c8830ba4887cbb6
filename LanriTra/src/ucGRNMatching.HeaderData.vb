Imports C1.Win.C1FlexGrid
Imports System.Threading
Imports System.Data.OleDb
Imports LanriTra.modPrinting

Partial Public Class ucGRNMatching
    Inherits System.Windows.Forms.UserControl

#Region "Data Retrieval"

    ''' <summary>
    ''' Loading rebinds and relabels the grid before filtering; ShowAll makes every row visible
    ''' unless a PO search is active in new or registration mode.
    ''' </summary>
    Private Sub RefreshHeaderData(Optional ByVal Loading As Boolean = False, Optional ByVal ShowAll As Boolean = False)
        ' Stays -1 while no visible row has been found, and is still -1 when every row is hidden.
        Dim lngSelectedGRNRow As Integer = -1

        Try
            ' Select Case True with a single Case Loading acts as an If: the layout block runs
            ' only on loading calls.
            Select Case True

                Case Loading

                    'set the required parameters in the command for the datatable
                    With mGRNHeaderDataAdapter.SelectCommand
                        ' Parameters are looked up by name, so the header query's command must
                        ' define "Company" and "Account".
                        .Parameters("Company").Value = FMACompany
                        .Parameters("Account").Value = mstrSupplierAccount
                    End With

                    ' Clear removes the rows of every table in the dataset, and the cached
                    ' detail tables are dropped so they are fetched again, before the header is refetched.
                    mdsData.Clear()
                    For i As Integer = mdsData.Tables.Count - 1 To 0 Step -1
                        If mdsData.Tables(i).TableName.StartsWith("Detail") Then mdsData.Tables.RemoveAt(i)
                    Next i
                    mGRNHeaderDataAdapter.Fill(mdsData, "Header")

                    ' set the grid up
                    fgGRNs.DataSource = Nothing
                    ' Cutting the row count back to the fixed header rows drops old data rows
                    ' before the new binding is made.
                    fgGRNs.Rows.Count = fgGRNs.Rows.Fixed
                    fgGRNs.SetDataBinding(mdsData, "Header")
                    ' Painting is suspended while columns are moved and captioned; Redraw is
                    ' turned back on once the layout is finished.
                    fgGRNs.Redraw = False

                    With fgGRNs
                        ' Merging on header row 0 lets equal adjacent captions join, which is how
                        ' the single "Matched" caption later spans four columns.
                        .Rows(0).AllowMerging = True
                        ' Each named column is moved to intNewColIndex, which then advances, so
                        ' the columns end up in the order listed below starting from column 0.
                        Dim intNewColIndex As Integer = 0
                        Dim strColName As String

                        strColName = "GRN_NUMBER"
                        .Cols(strColName).Move(intNewColIndex)
                        .Cols(intNewColIndex).AllowMerging = True
                        .Cols(intNewColIndex).Visible = True
                        .Cols(intNewColIndex).TextAlign = TextAlignEnum.LeftCenter
                        ' The caption range covers every fixed row of this column, so with merging
                        ' allowed the caption fills the header's full height.
                        With .GetCellRange(0, intNewColIndex, .Rows.Fixed - 1, intNewColIndex)
                            .Data = LGS("litGRN", "GRN")
                            .StyleNew.TextAlign = TextAlignEnum.LeftCenter
                        End With
                        intNewColIndex = intNewColIndex + 1

                        strColName = "GRN_DATE_KEY"
                        .Cols(strColName).Move(intNewColIndex)
                        .Cols(intNewColIndex).AllowMerging = True
                        ' Dates follow the current thread culture's short pattern, e.g.
                        ' "dd/MM/yyyy" under en-GB.
                        .Cols(intNewColIndex).Format = Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern
                        .Cols(intNewColIndex).TextAlign = TextAlignEnum.CenterCenter
                        With .GetCellRange(0, intNewColIndex, .Rows.Fixed - 1, intNewColIndex)
                            .Data = LGS("litDate", "Date")
                            .StyleNew.TextAlign = TextAlignEnum.CenterCenter
                        End With
                        intNewColIndex = intNewColIndex + 1

                        strColName = "PO_NUMBER"
                        .Cols(strColName).Move(intNewColIndex)
                        .Cols(intNewColIndex).AllowMerging = True
                        .Cols(intNewColIndex).Visible = True
                        .Cols(intNewColIndex).TextAlign = TextAlignEnum.LeftCenter
                        With .GetCellRange(0, intNewColIndex, .Rows.Fixed - 1, intNewColIndex)
                            .Data = LGS("litPONumber", "PO Number")
                            .StyleNew.TextAlign = TextAlignEnum.LeftCenter
                        End With
                        intNewColIndex = intNewColIndex + 1

                        strColName = "BUYER"
                        .Cols(strColName).Move(intNewColIndex)
                        .Cols(intNewColIndex).AllowMerging = True
                        .Cols(intNewColIndex).Visible = True
                        .Cols(intNewColIndex).TextAlign = TextAlignEnum.LeftCenter
                        With .GetCellRange(0, intNewColIndex, .Rows.Fixed - 1, intNewColIndex)
                            .Data = LGS("litBuyer", "Buyer")
                            .StyleNew.TextAlign = TextAlignEnum.LeftCenter
                        End With
                        intNewColIndex = intNewColIndex + 1

                        strColName = "PROV_MATCH_TEXT"
                        .Cols(strColName).Move(intNewColIndex)
                        .Cols(intNewColIndex).AllowMerging = True
                        .Cols(intNewColIndex).TextAlign = TextAlignEnum.LeftCenter
                        With .GetCellRange(0, intNewColIndex, .Rows.Fixed - 1, intNewColIndex)
                            .Data = LGS("litProvMatch", "Prov. Match")
                            .StyleNew.TextAlign = TextAlignEnum.LeftCenter
                        End With
                        intNewColIndex = intNewColIndex + 1

                        strColName = "PROV_MATCH_AMT"
                        ' Hiding happens before the move; Visible belongs to the column object and
                        ' travels with it to its new position.
                        If mmmMode <> MatchingMode.mmApproval Then
                            .Cols(strColName).Visible = False
                        End If
                        .Cols(strColName).Move(intNewColIndex)
                        .Cols(intNewColIndex).AllowMerging = True
                        .Cols(intNewColIndex).Format = mstrDefaultNumberFormat
                        .Cols(intNewColIndex).TextAlign = TextAlignEnum.RightCenter
                        With .GetCellRange(0, intNewColIndex, .Rows.Fixed - 1, intNewColIndex)
                            .Data = "Match Value"
                            .StyleNew.TextAlign = TextAlignEnum.RightCenter
                        End With
                        intNewColIndex = intNewColIndex + 1

                        strColName = "ORIGINAL_AMT"
                        .Cols(strColName).Move(intNewColIndex)
                        .Cols(intNewColIndex).AllowMerging = True
                        .Cols(intNewColIndex).Format = mstrDefaultNumberFormat
                        .Cols(intNewColIndex).TextAlign = TextAlignEnum.RightCenter
                        With .GetCellRange(0, intNewColIndex, .Rows.Fixed - 1, intNewColIndex)
                            .Data = LGS("litGRNValue", "GRN Value")
                            .StyleNew.TextAlign = TextAlignEnum.RightCenter
                        End With
                        intNewColIndex = intNewColIndex + 1

                        strColName = "OUTSTANDING_AMT"
                        .Cols(strColName).Move(intNewColIndex)
                        .Cols(intNewColIndex).AllowMerging = True
                        .Cols(intNewColIndex).Format = mstrDefaultNumberFormat
                        .Cols(intNewColIndex).TextAlign = TextAlignEnum.RightCenter
                        With .GetCellRange(0, intNewColIndex, .Rows.Fixed - 1, intNewColIndex)
                            .Data = LGS("litGRNIValue", "GRNI Value")
                            .StyleNew.TextAlign = TextAlignEnum.RightCenter
                        End With
                        intNewColIndex = intNewColIndex + 1

                        strColName = "PROV_MATCH"
                        ' A Boolean data type makes FlexGrid draw the column as check boxes.
                        .Cols(strColName).DataType = GetType(Boolean)
                        .Cols(strColName).Move(intNewColIndex)
                        .Cols(intNewColIndex).AllowMerging = True
                        .Cols(intNewColIndex).TextAlign = TextAlignEnum.CenterCenter
                        ' The caption starts at row 1, leaving row 0 for the shared "Matched"
                        ' caption placed over this column and the next three.
                        With .GetCellRange(1, intNewColIndex, .Rows.Fixed - 1, intNewColIndex)
                            .Data = LGS("litMatch", "Match")
                        End With
                        intNewColIndex = intNewColIndex + 1

                        strColName = "VALUE_EXPECTED"
                        .Cols(strColName).Move(intNewColIndex)
                        .Cols(intNewColIndex).AllowMerging = True
                        .Cols(intNewColIndex).Format = mstrDefaultNumberFormat
                        .Cols(intNewColIndex).TextAlign = TextAlignEnum.RightCenter
                        With .GetCellRange(1, intNewColIndex, .Rows.Fixed - 1, intNewColIndex)
                            .Data = "Expected"
                            .StyleNew.TextAlign = TextAlignEnum.RightCenter
                        End With
                        intNewColIndex = intNewColIndex + 1

                        strColName = "VALUE_PROV_MATCHED"
                        .Cols(strColName).Move(intNewColIndex)
                        .Cols(intNewColIndex).AllowMerging = True
                        .Cols(intNewColIndex).Format = mstrDefaultNumberFormat
                        .Cols(intNewColIndex).TextAlign = TextAlignEnum.RightCenter
                        With .GetCellRange(1, intNewColIndex, .Rows.Fixed - 1, intNewColIndex)
                            .Data = LGS("litValue", "Value")
                            .StyleNew.TextAlign = TextAlignEnum.RightCenter
                        End With
                        intNewColIndex = intNewColIndex + 1

                        strColName = "VARIANCE"
                        .Cols(strColName).Move(intNewColIndex)
                        .Cols(intNewColIndex).AllowMerging = True
                        .Cols(intNewColIndex).Format = mstrDefaultNumberFormat
                        .Cols(intNewColIndex).TextAlign = TextAlignEnum.RightCenter
                        With .GetCellRange(0, intNewColIndex, .Rows.Fixed - 1, intNewColIndex)
                            .Data = LGS("litVariance", "Variance")
                            .StyleNew.TextAlign = TextAlignEnum.RightCenter
                        End With

                        ' Written after the per-column captions, this overwrites row 0 from
                        ' PROV_MATCH to VARIANCE with one value, which merging draws as a single
                        ' centred heading.
                        With .GetCellRange(0, .Cols("PROV_MATCH").Index, 0, .Cols("VARIANCE").Index)
                            .StyleDisplay.TextAlign = TextAlignEnum.CenterCenter
                            .Data = LGS("litMatchedHeader", "Matched")
                        End With

                        ' From here intNewColIndex is no longer used for moves; these internal
                        ' columns are only hidden and keep whatever position binding left them.
                        intNewColIndex += 1
                        'set some columns to invisible
                        strColName = "COMPANY"
                        .Cols(strColName).Visible = False

                        intNewColIndex = intNewColIndex + 1
                        strColName = "ACCOUNT"
                        .Cols(strColName).Visible = False

                        intNewColIndex = intNewColIndex + 1
                        strColName = "INVOICED_AMT"
                        .Cols(strColName).Visible = False

                        intNewColIndex = intNewColIndex + 1
                        strColName = "GRN_KEY"
                        .Cols(strColName).Visible = False

                        intNewColIndex = intNewColIndex + 1
                        strColName = "STOPPED_AMT"
                        .Cols(strColName).Visible = False

                        intNewColIndex = intNewColIndex + 1
                        strColName = "CHANGED"
                        .Cols(strColName).Visible = False

                        .Redraw = True

                    End With

            End Select

            With fgGRNs
                .Redraw = False
                ' Runs on every call, so filter changes are applied without refetching the header.
                For lngRow As Integer = .Rows.Fixed To .Rows.Count - 1
                    If mmmMode = MatchingMode.mmApproval Then
                        If ShowAll = True Then
                            .Rows(lngRow).Visible = True
                        Else
                            ' A PO search overrides the matched-key list and, in approval mode, is
                            ' only reached when ShowAll is False.
                            If txtPONumberSearch.Text.Trim.Length > 0 Then
                                ' Both sides numeric means a numeric comparison, so "00123"
                                ' matches "123". And evaluates both operands, and the values are
                                ' compared as Decimal, so numbers such as "9999999999" fit.
                                If IsNumber(.Rows(lngRow).Item("PO_NUMBER").ToString.Trim) And IsNumber(txtPONumberSearch.Text.Trim) Then
                                    .Rows(lngRow).Visible = CDec(.Rows(lngRow).Item("PO_NUMBER").ToString.Trim) = CDec(txtPONumberSearch.Text.Trim)
                                Else
                                    ' Otherwise the comparison is case-insensitive text, so
                                    ' "po-12" matches "PO-12".
                                    .Rows(lngRow).Visible = LCase(.Rows(lngRow).Item("PO_NUMBER").ToString.Trim) = LCase(txtPONumberSearch.Text.Trim)
                                End If
                            ElseIf mstrGRNKeyMatched.Length > 1 Then
                                ' With the list ";12;15;" only rows whose GRN_KEY is 12 or 15 stay
                                ' visible.
                                .Rows(lngRow).Visible = mstrGRNKeyMatched.Contains(";" & .Rows(lngRow).Item("GRN_KEY") & ";")
                            Else
                                .Rows(lngRow).Visible = True 'Select All comes through here, we want to show everything.
                            End If
                            ' Receipts on the matched list get their detail lines loaded even when
                            ' the current filter hides them.
                            If .Rows(lngRow).Visible Or mstrGRNKeyMatched.Contains(";" & .Rows(lngRow).Item("GRN_KEY") & ";") Then
                                ' refresh the data for the selected grn, the reason to do this is to re-update the local dataset...
                                With mGRNDetailDataAdapter.SelectCommand
                                    .Parameters("Company").Value = FMACompany
                                    .Parameters("Account").Value = mstrSupplierAccount
                                End With
                                ' Detail lines are fetched once per receipt number; later calls
                                ' find the table by name and skip the query.
                                If Not mdsData.Tables.Contains("Detail" & .Rows(lngRow).Item("GRN_NUMBER").ToString) Then
                                    ' The new table starts with no columns, and Fill creates them
                                    ' from the detail query's result.
                                    mdsData.Tables.Add("Detail" & .Rows(lngRow).Item("GRN_NUMBER").ToString)
                                    mGRNDetailDataAdapter.SelectCommand.Parameters("GRNNumber").Value = .Rows(lngRow).Item("GRN_NUMBER").ToString
                                    mGRNDetailDataAdapter.Fill(mdsData.Tables("Detail" & .Rows(lngRow).Item("GRN_NUMBER").ToString))
                                    With mdsData.Tables("Detail" & .Rows(lngRow).Item("GRN_NUMBER").ToString)
                                        For i As Integer = 0 To .Rows.Count - 1
                                            ' Detail lines already provisionally matched are
                                            ' flagged as changed right after loading.
                                            If .Rows(i).Item("PROV_MATCH") Then .Rows(i).Item("Changed") = 1
                                        Next i
                                    End With
                                End If
                            End If
                        End If
                    ElseIf mmmMode = MatchingMode.mmNew Or mmmMode = MatchingMode.mmRegistration Then
                        If txtPONumberSearch.Text.Trim.Length > 0 Then
                            If IsNumber(.Rows(lngRow).Item("PO_NUMBER").ToString.Trim) And IsNumber(txtPONumberSearch.Text.Trim) Then
                                .Rows(lngRow).Visible = CDec(.Rows(lngRow).Item("PO_NUMBER").ToString.Trim) = CDec(txtPONumberSearch.Text.Trim)
                            Else
                                .Rows(lngRow).Visible = LCase(.Rows(lngRow).Item("PO_NUMBER").ToString.Trim) = LCase(txtPONumberSearch.Text.Trim)
                            End If
                        Else
                            If ShowAll = True Then
                                .Rows(lngRow).Visible = True
                            Else
                                .Rows(lngRow).Visible = .Rows(lngRow).Item("PROV_MATCH")
                            End If
                        End If
                    End If
                    ' In every mode, a provisionally matched header row is flagged as changed
                    ' whether or not it is visible.
                    If .Rows(lngRow).Item("PROV_MATCH") Then
                        .Rows(lngRow).Item("Changed") = 1
                    End If

                    ' set the selected GRN row to the first visible row (if not scolled)
                    If .Rows(lngRow).Visible = True And lngSelectedGRNRow = -1 Then
                        lngSelectedGRNRow = lngRow
                    End If

                    If .Rows(lngRow).Visible Then
                        If lngRow = lngSelectedGRNRow Then
                            mblnShowLargeDetailsGrid = True
                        Else
                            mblnShowLargeDetailsGrid = False
                        End If

                    End If

                Next lngRow
            End With

            ' When no row is visible, -1 is assigned and the detail refresh below takes its "-1"
            ' branch.
            fgGRNs.Row = lngSelectedGRNRow

            ' adjust the column sizes
            fgGRNs.AutoSizeCols()
            fgGRNs.Redraw = True

            ' calculate the total values
            CalculateSelectedGRNsValues()

            ' refresh the details datagrid
            If fgGRNs.Rows.Count > 1 And fgGRNs.Row > fgGRNs.Rows.Fixed - 1 Then
                RefreshDetailData(fgGRNs.Rows(fgGRNs.Row).Item("GRN_NUMBER").ToString, ShowAll)
                btnExport.Enabled = True
            Else
                ' "-1" is passed in place of a receipt number, and export is disabled because
                ' nothing is selected.
                RefreshDetailData("-1", ShowAll)
                btnExport.Enabled = False
            End If

        Catch ex As Exception
            ' During loading, errors go to the caller. On a refresh they are reported in a message
            ' box and the grid keeps whatever state the loop reached.
            If Loading Then
                Throw ex
            End If
            MsgBoxTJ("An error occurred while refreshing GRN Matching data." & vbCrLf & vbCrLf & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub

#End Region

End Class
