Imports System.Data.SqlClient
Imports LanriTra.modLanguage
Imports C1.Win.C1FlexGrid

Partial Public Class ucFMAAnalysisCodeTabs
    Inherits UserControl

    ''' <summary>
    ''' Rebuilds every grid from scratch for the current RecordType. For each grid it applies the
    ''' mode settings, binds the DataView, and places the wanted fields left to right with their
    ''' header captions. It then adds tree subtotals (enquiry) or delete markers and a new row
    ''' (edit), hides the leftover columns and sets widths. Finally it runs the per-type follow-up
    ''' handler. Calling it with no argument reuses the key stored by the last call that passed one.
    ''' </summary>
    Public Sub RefreshData(Optional ByVal DBKey As String = "")

        'Called from mHostInterface after startup or change of context, and also at change of tab above to re-load grids in non-enquiry mode.

        Try

            ' rngMerge is scratch: each header caption or row tint reuses it, so it never holds
            ' anything from one step to the next.
            Dim rngMerge As CellRange = Nothing
            ' intCol is the position where the next field is placed. After a branch finishes, it
            ' is the index of the last visible data column, and the hiding loop near the end
            ' relies on that.
            Dim intCol As Integer = 0
            Dim strField As String = ""
            Dim intRow As Integer = 0
            Dim strCycle As String = ""

            ' mintRows is a running total over all grids, so it must be zeroed before the loop
            ' adds each grid's DataView count.
            mintRows = 0

            Dim intGridIndex As Integer = 0

            ' Grids are addressed from 1, not 0, both here and in the per-grid checks below
            ' (intGridIndex = 1 or 2).
            For intGridIndex = 1 To Grids

                ' Placement restarts at column 0 for every grid. In edit mode it is bumped to 1
                ' below, so the data fields start after the delete-marker column.
                intCol = 0

                With fgData(intGridIndex)

                    ' Painting is switched off while the columns are moved, merged and
                    ' subtotalled, and switched back on only after the grid is fully laid out.
                    .Redraw = False

                    .AllowEditing = Not mblnIsEnquiry

                    ' Enquiry grids select whole rows with no focus box and no fixed column. Every
                    ' field then sits from column 0, which the fixed column numbers in the
                    ' Subtotal calls depend on.
                    If mblnIsEnquiry Then
                        .FocusRect = FocusRectEnum.None
                        .SelectionMode = SelectionModeEnum.Row
                        .HighLight = C1.Win.C1FlexGrid.HighLightEnum.Always
                        .Cols.Fixed = 0
                        .Styles.Add("Amend", .Styles.Normal)
                        .Styles.Item("Amend").ForeColor = Color.Black
                        .Styles.Item("Amend").Font = New Font("Wingdings", 9.75, FontStyle.Regular)
                    Else
                        .FocusRect = FocusRectEnum.Solid
                        .SelectionMode = SelectionModeEnum.Cell
                        .HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
                        .Cols.Fixed = 1
                        intCol = intCol + 1
                        .Styles.Add("Delete", .Styles.Normal)
                        .Styles.Item("Delete").ForeColor = Color.Red
                        .Styles.Add("Undo", .Styles.Normal)
                        .Styles.Item("Undo").ForeColor = Color.Black
                        .Styles.Item("Undo").Font = New Font("Wingdings 3", 9.75, FontStyle.Regular)
                        .Styles.Add("NewRow", .Styles.Normal)
                        .Styles.Item("NewRow").ForeColor = Color.Green
                        .Styles.Item("NewRow").Font = New Font(.Styles.Item("NewRow").Font.FontFamily, 11, FontStyle.Bold)
                    End If

                    ' Only the first Realloc grid uses custom fixed-row merging (only ranges in
                    ' MergedRanges merge) and node merging in the body, with a single header row.
                    If RecordType = mRecordTypes.Realloc And intGridIndex = 1 Then
                        .AllowMergingFixed = AllowMergingEnum.Custom
                        .AllowMerging = AllowMergingEnum.Nodes
                        .Rows.Fixed = 1
                    End If

                    ' Cell styles and merged ranges left by the previous load are dropped, so
                    ' tints and captions from another record type or mode do not carry over.
                    .Clear(ClearFlags.Style)

                    ' Row 0 is made mergeable because several captions below are written across
                    ' two adjacent columns.
                    .Rows.Item(0).AllowMerging = True
                    .MergedRanges.Clear()

                    ' An empty DBKey leaves mstrDBKey as it was, so a refresh after a tab change
                    ' reloads the same record.
                    If DBKey.Length > 0 Then mstrDBKey = DBKey

                    ' Realloc in edit mode, and its second grid in any mode, pass the grid index
                    ' to GetDataView. Enquiry grid 1 and every other record type pass 0.
                    If RecordType = mRecordTypes.Realloc Then
                        If Not mblnIsEnquiry Or intGridIndex = 2 Then
                            .DataSource = mClass.GetDataView(mstrDBKey, intGridIndex)
                        Else
                            .DataSource = mClass.GetDataView(mstrDBKey, 0)
                        End If
                    Else
                        .DataSource = mClass.GetDataView(mstrDBKey, 0)
                    End If

                    ' DoEvents pumps pending window messages here, so other event handlers can run
                    ' before the layout continues.
                    System.Windows.Forms.Application.DoEvents()

                    ' The DataSource must be a DataView, or the cast throws into the Catch. The
                    ' count is taken before any subtotal or new row is added; for example, views
                    ' of 12 and 5 rows leave mintRows at 17.
                    mintRows += DirectCast(.DataSource, DataView).Count

                    ' Allocation layout: ACCOUNT_NO, ACCOUNT_NAME, ANALYSIS_CODE,
                    ' ANALYSIS_CODE_NAME, TO_PERCENT. Each field is moved by name into position
                    ' intCol, then addressed by that index. Every named field must exist in the
                    ' DataView, or the call fails and control goes to the Catch.
                    If RecordType = mRecordTypes.Alloc Then

                        strField = "ACCOUNT_NO"
                        .Cols.Item(strField).Move(intCol)
                        .Cols.Item(intCol).AllowMerging = True
                        .Cols.Item(intCol).Visible = True
                        .Cols.Item(intCol).TextAlign = TextAlignEnum.LeftCenter

                        strField = "ACCOUNT_NAME"
                        intCol = intCol + 1
                        .Cols.Item(strField).Move(intCol)
                        .Cols.Item(intCol).AllowMerging = True
                        .Cols.Item(intCol).Visible = True
                        .Cols.Item(intCol).TextAlign = TextAlignEnum.LeftCenter

                        ' This range covers both account columns, so assigning Data writes the
                        ' same caption into both header cells.
                        rngMerge = .GetCellRange(0, intCol - 1, 0, intCol)

                        rngMerge.Data = LGS("litAccount", "Account")   '@@LGS
                        rngMerge.StyleDisplay.WordWrap = True
                        rngMerge.StyleNew.TextAlign = TextAlignEnum.LeftCenter

                        strField = "ANALYSIS_CODE"
                        intCol = intCol + 1
                        .Cols.Item(strField).Move(intCol)
                        .Cols.Item(intCol).AllowMerging = True
                        .Cols.Item(intCol).Visible = True
                        .Cols.Item(intCol).TextAlign = TextAlignEnum.LeftCenter

                        strField = "ANALYSIS_CODE_NAME"
                        intCol = intCol + 1
                        .Cols.Item(strField).Move(intCol)
                        .Cols.Item(intCol).AllowMerging = True
                        .Cols.Item(intCol).Visible = True
                        .Cols.Item(intCol).TextAlign = TextAlignEnum.LeftCenter

                        rngMerge = .GetCellRange(0, intCol - 1, 0, intCol)

                        ' If none of IsCostCentre, IsProject or IsACode is true, no caption is
                        ' assigned to the analysis-code header.
                        If IsCostCentre Then
                            rngMerge.Data = LGS("litToCostCentre", "To Cost Centre")   '@@LGS
                        ElseIf IsProject Then
                            rngMerge.Data = LGS("litToProject", "To Project")   '@@LGS
                        ElseIf IsACode Then
                            rngMerge.Data = LGS("litToACode", "To A-Code")   '@@LGS
                        End If
                        rngMerge.StyleDisplay.WordWrap = True
                        rngMerge.StyleNew.TextAlign = TextAlignEnum.LeftCenter

                        strField = "TO_PERCENT"
                        intCol = intCol + 1
                        .Cols.Item(strField).Move(intCol)
                        .Cols.Item(intCol).AllowMerging = True
                        .Cols.Item(intCol).Visible = True
                        .Cols.Item(intCol).TextAlign = TextAlignEnum.RightCenter
                        ' The format shows three decimals, so 12.5 appears as 12.500.
                        .Cols.Item(intCol).Format = "#0.000"

                        rngMerge = .GetCellRange(0, intCol, 0, intCol)

                        rngMerge.Data = LGS("litAllocPct", "Alloc.%")   '@@LGS
                        rngMerge.StyleNew.TextAlign = TextAlignEnum.RightCenter

                        ' The tree and subtotals are built only when IsEnquiry is true, while the
                        ' mode settings above follow mblnIsEnquiry.
                        If IsEnquiry Then

                            .Tree.Column = .Cols.Item("ACCOUNT_NO").Index
                            .Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.SimpleLeaf Or C1.Win.C1FlexGrid.TreeStyleFlags.Lines

                            .SubtotalPosition = SubtotalPositionEnum.AboveData

                            .Subtotal(AggregateEnum.Clear)

                            ' With no fixed columns in enquiry, column 0 is ACCOUNT_NO and column
                            ' 4 is TO_PERCENT. Each account therefore gets a level-0 node row
                            ' above its lines, showing their percent total; for example, lines of
                            ' 60 and 40 give a node showing 100.000.
                            .Subtotal(AggregateEnum.Sum, 0, 0, 4)

                            ' Subtotal0 is the style the grid applies to the level-0 node rows
                            ' created just above.
                            With .Styles.Item("Subtotal0")
                                .BackColor = modAppPublic.FMAGridSubColour(90)
                                .ForeColor = Color.Black
                            End With

                            ' The loop starts at Rows.Fixed to skip the header row.
                            For intRow = .Rows.Fixed To .Rows.Count - 1

                                ' Node rows are above their data, so the row after a node is that
                                ' group's first line. The node copies its account name from there
                                ' because the subtotal fills only the grouped column.
                                If .Rows.Item(intRow).IsNode Then

                                    .Rows.Item(intRow).Item("ACCOUNT_NAME") = .Rows.Item(intRow + 1).Item("ACCOUNT_NAME").ToString

                                Else

                                    ' On data rows the repeated account number and name are
                                    ' greyed, so each account reads from its node row.
                                    rngMerge = .GetCellRange(intRow, .Cols.Item("ACCOUNT_NO").Index, intRow, .Cols.Item("ACCOUNT_NAME").Index)

                                    rngMerge.StyleNew.ForeColor = Color.LightGray

                                End If

                            Next intRow

                        Else

                            ' In edit mode no tree is built, and the account and analysis-code
                            ' cells of every row are greyed out as far as ANALYSIS_CODE_NAME.
                            For intRow = .Rows.Fixed To .Rows.Count - 1

                                rngMerge = .GetCellRange(intRow, .Cols.Item("ACCOUNT_NO").Index, intRow, .Cols.Item("ANALYSIS_CODE_NAME").Index)

                                rngMerge.StyleNew.ForeColor = Color.Gray

                            Next intRow

                        End If

                    ElseIf RecordType = mRecordTypes.Realloc Then

                        ' CYCLE always goes first, but it is shown only in edit mode or on grid 2.
                        ' On enquiry grid 1 the cycle appears instead in the text of the level-0
                        ' node rows.
                        strField = "CYCLE"
                        .Cols.Item(strField).Move(intCol)
                        .Cols.Item(intCol).AllowMerging = True
                        .Cols.Item(intCol).Visible = Not mblnIsEnquiry Or intGridIndex = 2
                        .Cols.Item(intCol).Format = "#0"

                        If Not mblnIsEnquiry Or intGridIndex = 2 Then

                            .Cols.Item(intCol).TextAlign = TextAlignEnum.CenterCenter

                            rngMerge = .GetCellRange(0, intCol, 0, intCol)

                            rngMerge.Data = LGS("litCycle", "Cycle")   '@@LGS
                            rngMerge.StyleDisplay.WordWrap = True
                            rngMerge.StyleNew.TextAlign = TextAlignEnum.CenterCenter

                            ' Grid 1 merges fixed cells only through MergedRanges, so each header
                            ' caption must be added to the list to appear as a merged cell.
                            .MergedRanges.Add(rngMerge)

                        ElseIf mblnIsEditable Then

                            ' On enquiry grid 1 with mblnIsEditable, the header above the hidden
                            ' CYCLE column (cell 0,0) is blanked and registered as a merged range.
                            rngMerge = .GetCellRange(0, 0, 0, 0)

                            rngMerge.Data = ""
                            rngMerge.StyleDisplay.WordWrap = True
                            rngMerge.StyleNew.TextAlign = TextAlignEnum.CenterCenter

                            .MergedRanges.Add(rngMerge)

                        End If

                        ' Grid 1 lists the rule accounts. Grid 2 (the Else branch) shows only the
                        ' analysis code that the rules follow.
                        If intGridIndex = 1 Then

                            strField = "FROM_ACCOUNT"
                            intCol = intCol + 1
                            .Cols.Item(strField).Move(intCol)
                            .Cols.Item(intCol).AllowMerging = True
                            .Cols.Item(intCol).Visible = True
                            .Cols.Item(intCol).TextAlign = TextAlignEnum.LeftCenter

                            rngMerge = .GetCellRange(0, intCol, 0, intCol)

                            rngMerge.Data = LGS("litFromAccount", "From Account")   '@@LGS
                            rngMerge.StyleNew.TextAlign = TextAlignEnum.LeftCenter

                            .MergedRanges.Add(rngMerge)

                            strField = "TO_ACCOUNT"
                            intCol = intCol + 1
                            .Cols.Item(strField).Move(intCol)
                            .Cols.Item(intCol).AllowMerging = True
                            .Cols.Item(intCol).Visible = True
                            .Cols.Item(intCol).TextAlign = TextAlignEnum.LeftCenter

                            rngMerge = .GetCellRange(0, intCol, 0, intCol)

                            rngMerge.Data = LGS("litToAccount", "To Account")   '@@LGS
                            rngMerge.StyleNew.TextAlign = TextAlignEnum.LeftCenter

                            .MergedRanges.Add(rngMerge)

                            strField = "ACCOUNT_OUT"
                            intCol = intCol + 1
                            .Cols.Item(strField).Move(intCol)
                            .Cols.Item(intCol).AllowMerging = True
                            .Cols.Item(intCol).Visible = True
                            .Cols.Item(intCol).TextAlign = TextAlignEnum.LeftCenter

                            rngMerge = .GetCellRange(0, intCol, 0, intCol)

                            rngMerge.Data = LGS("litOutward", "Outward Account")   '@@LGS
                            rngMerge.StyleNew.TextAlign = TextAlignEnum.LeftCenter

                            .MergedRanges.Add(rngMerge)

                            strField = "ACCOUNT_IN"
                            intCol = intCol + 1
                            .Cols.Item(strField).Move(intCol)
                            .Cols.Item(intCol).AllowMerging = True
                            .Cols.Item(intCol).Visible = True
                            .Cols.Item(intCol).TextAlign = TextAlignEnum.LeftCenter

                            rngMerge = .GetCellRange(0, intCol, 0, intCol)

                            rngMerge.Data = LGS("litInward", "Inward Account")   '@@LGS
                            rngMerge.StyleNew.TextAlign = TextAlignEnum.LeftCenter

                            ' Only enquiry grid 1 also shows each rule's percent and target
                            ' analysis code. Edit mode stops after ACCOUNT_IN.
                            If mblnIsEnquiry Then

                                strField = "RULE_PERCENT"
                                intCol = intCol + 1
                                .Cols.Item(strField).Move(intCol)
                                .Cols.Item(intCol).AllowMerging = True
                                .Cols.Item(intCol).Visible = True
                                .Cols.Item(intCol).TextAlign = TextAlignEnum.RightCenter
                                .Cols.Item(intCol).Format = "#0.000"

                                rngMerge = .GetCellRange(0, intCol, 0, intCol)

                                rngMerge.Data = "%"   '@@LGS
                                rngMerge.StyleNew.TextAlign = TextAlignEnum.RightCenter

                                .MergedRanges.Add(rngMerge)

                                strField = "RULE_ANALYSIS_CODE"
                                intCol = intCol + 1
                                .Cols.Item(strField).Move(intCol)
                                .Cols.Item(intCol).AllowMerging = True
                                .Cols.Item(intCol).Visible = True
                                .Cols.Item(intCol).TextAlign = TextAlignEnum.LeftCenter

                                strField = "RULE_ANALYSIS_CODE_NAME"
                                intCol = intCol + 1
                                .Cols.Item(strField).Move(intCol)
                                .Cols.Item(intCol).AllowMerging = True
                                .Cols.Item(intCol).Visible = True
                                .Cols.Item(intCol).TextAlign = TextAlignEnum.LeftCenter

                                ' The last two columns share one caption, chosen the same way as
                                ' the allocation header.
                                rngMerge = .GetCellRange(0, intCol - 1, 0, intCol)

                                If IsCostCentre Then
                                    rngMerge.Data = LGS("litToCostCentre", "To Cost Centre")   '@@LGS
                                ElseIf IsProject Then
                                    rngMerge.Data = LGS("litToProject", "To Project")   '@@LGS
                                ElseIf IsACode Then
                                    rngMerge.Data = LGS("litToACode", "To A-Code")   '@@LGS
                                End If
                                rngMerge.StyleNew.TextAlign = TextAlignEnum.LeftCenter

                                .MergedRanges.Add(rngMerge)

                            End If

                        Else

                            strField = "ANALYSIS_CODE"
                            intCol = intCol + 1
                            .Cols.Item(strField).Move(intCol)
                            .Cols.Item(intCol).AllowMerging = True
                            .Cols.Item(intCol).Visible = True
                            .Cols.Item(intCol).TextAlign = TextAlignEnum.LeftCenter

                            strField = "ANALYSIS_CODE_NAME"
                            intCol = intCol + 1
                            .Cols.Item(strField).Move(intCol)
                            .Cols.Item(intCol).AllowMerging = True
                            .Cols.Item(intCol).Visible = True
                            .Cols.Item(intCol).TextAlign = TextAlignEnum.LeftCenter

                            ' This long caption spans the code and name columns, and word wrap
                            ' lets it break over lines in the header.
                            rngMerge = .GetCellRange(0, intCol - 1, 0, intCol)

                            If IsCostCentre Then
                                rngMerge.Data = LGS("W53-REALLOC-RULES-1", "Use reallocation rules as defined for this Cost Centre:")   '@@LGS
                            ElseIf IsProject Then
                                rngMerge.Data = LGS("W53-REALLOC-RULES-2", "Use reallocation rules as defined for this Project:")   '@@LGS
                            ElseIf IsACode Then
                                rngMerge.Data = LGS("W53-REALLOC-RULES-3", "Use reallocation rules as defined for this A-Code:")   '@@LGS
                            End If
                            rngMerge.StyleDisplay.WordWrap = True
                            rngMerge.StyleNew.TextAlign = TextAlignEnum.LeftCenter

                            .MergedRanges.Add(rngMerge)

                        End If

                        If intGridIndex = 1 Then

                            If IsEnquiry Then

                                ' The tree is built only when there are data rows. The node loop
                                ' below reads two rows past each level-0 node.
                                If .Rows.Count > .Rows.Fixed Then

                                    .Tree.Column = .Cols.Item("FROM_ACCOUNT").Index
                                    .Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.SimpleLeaf Or C1.Win.C1FlexGrid.TreeStyleFlags.Lines

                                    .SubtotalPosition = SubtotalPositionEnum.AboveData

                                    .Subtotal(AggregateEnum.Clear)

                                    ' In enquiry the grid 1 columns are 0 CYCLE, 1 FROM_ACCOUNT, 2
                                    ' TO_ACCOUNT, 3 ACCOUNT_OUT, 4 ACCOUNT_IN, 5 RULE_PERCENT. So
                                    ' level 0 groups by cycle without a total, and level 1 groups
                                    ' on ACCOUNT_IN and sums RULE_PERCENT.
                                    .Subtotal(AggregateEnum.None, 0, 0, 1)
                                    .Subtotal(AggregateEnum.Sum, 1, 4, 5)
                                    'No point summing that column as it contains text...

                                    With .Styles.Item("Subtotal0")
                                        .BackColor = modAppPublic.FMAGridSubColour(90)
                                        .ForeColor = Color.Black
                                    End With

                                    With .Styles.Item("Subtotal1")
                                        .BackColor = modAppPublic.FMAGridSubColour(90)
                                        .ForeColor = Color.Black
                                    End With

                                    ' Messages are pumped again after subtotalling and before the
                                    ' new node rows are walked.
                                    System.Windows.Forms.Application.DoEvents()

                                    For intRow = .Rows.Fixed To .Rows.Count - 1

                                        If .Rows.Item(intRow).IsNode Then

                                            'CYCLE
                                            If .Rows.Item(intRow).Node.Level = 0 Then
                                                strCycle = CNullStr(.Rows.Item(intRow + 2).Item("CYCLE")) &
                                                                        " (" & CNullStr(.Rows.Item(intRow + 2).Item("CYCLE_NAME")) & ")"
                                                .Rows.Item(intRow).Item("FROM_ACCOUNT") = LGS("litCycle", "Cycle") & " " & strCycle   '@@LGS
                                            End If

                                        Else

                                            ' Data rows grey the FROM_ACCOUNT to ACCOUNT_IN cells,
                                            ' so the node rows stand out.
                                            rngMerge = .GetCellRange(intRow, .Cols.Item("FROM_ACCOUNT").Index, intRow, .Cols.Item("ACCOUNT_IN").Index)

                                            rngMerge.StyleNew.ForeColor = Color.LightGray

                                        End If

                                    Next intRow

                                End If

                            Else

                                ' In edit mode grid 1 has no tree; only the CYCLE cell of each row
                                ' is greyed.
                                For intRow = .Rows.Fixed To .Rows.Count - 1

                                    rngMerge = .GetCellRange(intRow, .Cols.Item("CYCLE").Index, intRow, .Cols.Item("CYCLE").Index)

                                    rngMerge.StyleNew.ForeColor = Color.Gray

                                Next intRow

                            End If

                        ElseIf Not IsEnquiry Then

                            For intRow = .Rows.Fixed To .Rows.Count - 1

                                rngMerge = .GetCellRange(intRow, .Cols.Item("CYCLE").Index, intRow, .Cols.Item("CYCLE").Index)

                                rngMerge.StyleNew.ForeColor = Color.Gray

                            Next intRow

                        End If

                    ElseIf RecordType = mRecordTypes.Rules Then

                        strField = "CYCLE"
                        .Cols.Item(strField).Move(intCol)
                        .Cols.Item(intCol).AllowMerging = True
                        .Cols.Item(intCol).Visible = True
                        .Cols.Item(intCol).Format = "#0"
                        .Cols.Item(intCol).TextAlign = TextAlignEnum.CenterCenter

                        rngMerge = .GetCellRange(0, intCol, 0, intCol)

                        rngMerge.Data = LGS("litCycle", "Cycle")   '@@LGS
                        rngMerge.StyleDisplay.WordWrap = True
                        rngMerge.StyleNew.TextAlign = TextAlignEnum.CenterCenter

                        .MergedRanges.Add(rngMerge)

                        strField = "FROM_ACCOUNT"
                        intCol = intCol + 1
                        .Cols.Item(strField).Move(intCol)
                        .Cols.Item(intCol).AllowMerging = True
                        .Cols.Item(intCol).Visible = True
                        .Cols.Item(intCol).TextAlign = TextAlignEnum.LeftCenter

                        rngMerge = .GetCellRange(0, intCol, 0, intCol)

                        rngMerge.Data = LGS("litFromAccount", "From Account")   '@@LGS
                        rngMerge.StyleDisplay.WordWrap = True
                        rngMerge.StyleNew.TextAlign = TextAlignEnum.LeftCenter

                        .MergedRanges.Add(rngMerge)

                        strField = "TO_ACCOUNT"
                        intCol = intCol + 1
                        .Cols.Item(strField).Move(intCol)
                        .Cols.Item(intCol).AllowMerging = True
                        .Cols.Item(intCol).Visible = True
                        .Cols.Item(intCol).TextAlign = TextAlignEnum.LeftCenter

                        rngMerge = .GetCellRange(0, intCol, 0, intCol)

                        rngMerge.Data = LGS("litToAccount", "To Account")   '@@LGS
                        rngMerge.StyleDisplay.WordWrap = True
                        rngMerge.StyleNew.TextAlign = TextAlignEnum.LeftCenter

                        .MergedRanges.Add(rngMerge)

                        strField = "ACCOUNT_OUT"
                        intCol = intCol + 1
                        .Cols.Item(strField).Move(intCol)
                        .Cols.Item(intCol).AllowMerging = True
                        .Cols.Item(intCol).Visible = True
                        .Cols.Item(intCol).TextAlign = TextAlignEnum.LeftCenter

                        rngMerge = .GetCellRange(0, intCol, 0, intCol)

                        rngMerge.Data = LGS("litOutward", "Outward Account")   '@@LGS
                        rngMerge.StyleNew.TextAlign = TextAlignEnum.LeftCenter

                        .MergedRanges.Add(rngMerge)

                        strField = "ACCOUNT_IN"
                        intCol = intCol + 1
                        .Cols.Item(strField).Move(intCol)
                        .Cols.Item(intCol).AllowMerging = True
                        .Cols.Item(intCol).Visible = True
                        .Cols.Item(intCol).TextAlign = TextAlignEnum.LeftCenter

                        rngMerge = .GetCellRange(0, intCol, 0, intCol)

                        rngMerge.Data = LGS("litInward", "Inward Account")   '@@LGS
                        rngMerge.StyleNew.TextAlign = TextAlignEnum.LeftCenter

                        strField = "ANALYSIS_CODE"
                        intCol = intCol + 1
                        .Cols.Item(strField).Move(intCol)
                        .Cols.Item(intCol).AllowMerging = True
                        .Cols.Item(intCol).Visible = True
                        .Cols.Item(intCol).TextAlign = TextAlignEnum.LeftCenter

                        strField = "ANALYSIS_CODE_NAME"
                        intCol = intCol + 1
                        .Cols.Item(strField).Move(intCol)
                        .Cols.Item(intCol).AllowMerging = True
                        .Cols.Item(intCol).Visible = True
                        .Cols.Item(intCol).TextAlign = TextAlignEnum.LeftCenter

                        ' Rows.Fixed - 1 is the last header row, so the analysis-code caption goes
                        ' on the bottom header row.
                        rngMerge = .GetCellRange(.Rows.Fixed - 1, intCol - 1, .Rows.Fixed - 1, intCol)

                        If IsCostCentre Then
                            rngMerge.Data = LGS("litToCostCentre", "To Cost Centre")   '@@LGS
                        ElseIf IsProject Then
                            rngMerge.Data = LGS("litToProject", "To Project")   '@@LGS
                        ElseIf IsACode Then
                            rngMerge.Data = LGS("litToACode", "To A-Code")   '@@LGS
                        End If
                        rngMerge.StyleDisplay.WordWrap = True
                        rngMerge.StyleNew.TextAlign = TextAlignEnum.LeftCenter

                        .MergedRanges.Add(rngMerge)

                        strField = "REAL_PERCENT"
                        intCol = intCol + 1
                        .Cols.Item(strField).Move(intCol)
                        .Cols.Item(intCol).AllowMerging = True
                        .Cols.Item(intCol).Visible = True
                        .Cols.Item(intCol).TextAlign = TextAlignEnum.RightCenter
                        .Cols.Item(intCol).Format = "#0.000"

                        ' The percent caption covers every header row from 0 to Rows.Fixed - 1 in
                        ' its column.
                        rngMerge = .GetCellRange(0, intCol, .Rows.Fixed - 1, intCol)

                        rngMerge.Data = "%"   '@@LGS
                        rngMerge.StyleNew.TextAlign = TextAlignEnum.CenterCenter

                        .MergedRanges.Add(rngMerge)

                        For intRow = .Rows.Fixed To .Rows.Count - 1

                            ' Only rows that are not nodes are greyed, from CYCLE through
                            ' ANALYSIS_CODE_NAME.
                            If Not .Rows.Item(intRow).IsNode Then
                                rngMerge = .GetCellRange(intRow, .Cols.Item("CYCLE").Index, intRow, .Cols.Item("ANALYSIS_CODE_NAME").Index)

                                rngMerge.StyleNew.ForeColor = Color.Gray
                            End If

                        Next intRow

                    ElseIf RecordType = mRecordTypes.BMU Then

                        strField = "G03U_UNIT"
                        .Cols.Item(strField).Move(intCol)
                        .Cols.Item(intCol).AllowMerging = True
                        .Cols.Item(intCol).Visible = True
                        .Cols.Item(intCol).TextAlign = TextAlignEnum.LeftCenter

                        strField = "UNIT_NAME"
                        intCol = intCol + 1
                        .Cols.Item(strField).Move(intCol)
                        .Cols.Item(intCol).AllowMerging = True
                        .Cols.Item(intCol).Visible = True
                        .Cols.Item(intCol).TextAlign = TextAlignEnum.LeftCenter

                        rngMerge = .GetCellRange(0, intCol - 1, 0, intCol)

                        rngMerge.Data = LGS("litBMUReporting", "BMU Reporting")   '@@LGS
                        rngMerge.StyleDisplay.WordWrap = True
                        rngMerge.StyleNew.TextAlign = TextAlignEnum.LeftCenter

                        If Not mblnIsEnquiry Then

                            For intRow = .Rows.Fixed To .Rows.Count - 1

                                rngMerge = .GetCellRange(intRow, .Cols.Item("G03U_UNIT").Index, intRow, .Cols.Item("UNIT_NAME").Index)

                                rngMerge.StyleNew.ForeColor = Color.Gray

                            Next intRow

                        End If

                    ElseIf RecordType = mRecordTypes.BCU Then

                        strField = "G03U_UNIT"
                        .Cols.Item(strField).Move(intCol)
                        .Cols.Item(intCol).AllowMerging = True
                        .Cols.Item(intCol).Visible = True
                        .Cols.Item(intCol).TextAlign = TextAlignEnum.LeftCenter

                        strField = "UNIT_NAME"
                        intCol = intCol + 1
                        .Cols.Item(strField).Move(intCol)
                        .Cols.Item(intCol).AllowMerging = True
                        .Cols.Item(intCol).Visible = True
                        .Cols.Item(intCol).TextAlign = TextAlignEnum.LeftCenter

                        rngMerge = .GetCellRange(0, intCol - 1, 0, intCol)

                        rngMerge.Data = LGS("litBCUReporting", "BCU Reporting")   '@@LGS
                        rngMerge.StyleDisplay.WordWrap = True
                        rngMerge.StyleNew.TextAlign = TextAlignEnum.LeftCenter

                        strField = "PERCENT_TY"
                        intCol = intCol + 1
                        .Cols.Item(strField).Move(intCol)
                        .Cols.Item(intCol).AllowMerging = True
                        .Cols.Item(intCol).Visible = True
                        .Cols.Item(intCol).TextAlign = TextAlignEnum.RightCenter
                        .Cols.Item(intCol).Format = "#0.000"

                        rngMerge = .GetCellRange(0, intCol, 0, intCol)

                        rngMerge.Data = mClass.ThisYear & " %"

                        strField = "PERCENT_LY"
                        intCol = intCol + 1
                        .Cols.Item(strField).Move(intCol)
                        .Cols.Item(intCol).AllowMerging = True
                        .Cols.Item(intCol).Visible = True
                        .Cols.Item(intCol).TextAlign = TextAlignEnum.RightCenter
                        .Cols.Item(intCol).Format = "#0.000"

                        rngMerge = .GetCellRange(0, intCol, 0, intCol)

                        rngMerge.Data = mClass.LastYear & " %"

                        strField = "PERCENT_PY"
                        intCol = intCol + 1
                        .Cols.Item(strField).Move(intCol)
                        .Cols.Item(intCol).AllowMerging = True
                        .Cols.Item(intCol).Visible = True
                        .Cols.Item(intCol).TextAlign = TextAlignEnum.RightCenter
                        .Cols.Item(intCol).Format = "#0.000"

                        rngMerge = .GetCellRange(0, intCol, 0, intCol)

                        rngMerge.Data = mClass.PrevYear & " %"

                        If IsEnquiry Then

                            ' In enquiry the columns are 0 unit, 1 name, 2 this year, 3 last year,
                            ' 4 previous year.
                            If .Rows.Count > .Rows.Fixed Then

                                .Tree.Column = .Cols.Item("G03U_UNIT").Index
                                .Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.None

                                ' A level of -1 and a group column of -1 make a single grand total
                                ' row. BelowData puts it last, and the three calls fill its
                                ' columns 2, 3 and 4. For example, this-year values of 30, 45 and
                                ' 25 give 100.000, under the caption Total.%.
                                .SubtotalPosition = SubtotalPositionEnum.BelowData
                                .Subtotal(AggregateEnum.Clear)
                                .Subtotal(AggregateEnum.Sum,
                                          -1, -1, 2, LGS("litTotalPct", "Total.%"))  '@@LGS
                                .Subtotal(AggregateEnum.Sum, -1, -1, 3)
                                .Subtotal(AggregateEnum.Sum, -1, -1, 4)

                                With .Styles.Item("Subtotal0")
                                    .BackColor = modAppPublic.FMAGridSubColour(90)
                                    .ForeColor = Color.Black
                                End With

                                ' The total row is the last row, so its cells 0 to 4 are given the
                                ' Subtotal0 style and take the colour set just above.
                                rngMerge = .GetCellRange(.Rows.Count - 1, 0, .Rows.Count - 1, 4)

                                rngMerge.Style = .Styles.Item("Subtotal0")

                            End If

                        Else

                            For intRow = .Rows.Fixed To .Rows.Count - 1

                                rngMerge = .GetCellRange(intRow, .Cols.Item("G03U_UNIT").Index, intRow, .Cols.Item("UNIT_NAME").Index)

                                rngMerge.StyleNew.ForeColor = Color.Gray

                            Next intRow

                        End If

                    End If

                    ' Edit mode only. Every row from the last header row down gets an X in column
                    ' 0 and UserData reset to 0. The whole column then takes the red Delete style
                    ' before AddNewRow runs on this grid.
                    If Not IsEnquiry Then
                        'Column where deleted rows are marked with an X.
                        .Cols.Item(0).TextAlign = TextAlignEnum.CenterCenter
                        .Cols.Item(0).TextAlignFixed = TextAlignEnum.CenterCenter
                        For intRow = .Rows.Fixed - 1 To .Rows.Count - 1
                            .Rows.Item(intRow).UserData = 0
                            .Rows.Item(intRow).Item(0) = "X"
                        Next intRow
                        rngMerge = .GetCellRange(.Rows.Fixed - 1, 0, .Rows.Count - 1, 0)
                        rngMerge.Style = .Styles.Item("Delete")
                        AddNewRow(fgData(intGridIndex))
                    End If

                    ' intCol still points at the last placed field, so every DataView column after
                    ' it is hidden. For example, enquiry allocation ends at TO_PERCENT in column
                    ' 4, so columns 5 onward are hidden.
                    For intCol = intCol + 1 To .Cols.Count - 1
                        .Cols.Item(intCol).Visible = False
                    Next intCol

                    ' Columns are sized to their content first. The loop below then raises each
                    ' listed column to its minimum width.
                    .AutoSizeCols()

                    If .Cols.Fixed > 0 Then .Cols.Item(0).Width = 20 'Or else it flashes.

                    ' Minimum widths: account and analysis-code fields at least 90, their names at
                    ' least 150, TO_PERCENT at least 70, REAL_PERCENT at least 60. The Realloc
                    ' CYCLE column is the exception: it is capped at 50, not raised.
                    For intCol = .Cols.Fixed To .Cols.Count - 1

                        If RecordType = mRecordTypes.Alloc Then
                            If intCol = .Cols.Item("ACCOUNT_NO").Index Then
                                If .Cols.Item(intCol).Width < 90 Then .Cols.Item(intCol).Width = 90
                            ElseIf intCol = .Cols.Item("ACCOUNT_NAME").Index Then
                                If .Cols.Item(intCol).Width < 150 Then .Cols.Item(intCol).Width = 150
                            End If
                        ElseIf RecordType = mRecordTypes.Realloc Then
                            ' The account fields are looked up only on grid 1, where they were
                            ' placed.
                            If intGridIndex = 1 Then
                                If intCol = .Cols.Item("FROM_ACCOUNT").Index Or
                                        intCol = .Cols.Item("TO_ACCOUNT").Index Or
                                        intCol = .Cols.Item("ACCOUNT_IN").Index Or
                                        intCol = .Cols.Item("ACCOUNT_OUT").Index Then
                                    If .Cols.Item(intCol).Width < 90 Then .Cols.Item(intCol).Width = 90
                                End If
                            End If
                        End If

                        If RecordType = mRecordTypes.Alloc Or RecordType = mRecordTypes.Rules Then
                            If intCol = .Cols.Item("ANALYSIS_CODE").Index Then
                                If .Cols.Item(intCol).Width < 90 Then .Cols.Item(intCol).Width = 90
                            ElseIf intCol = .Cols.Item("ANALYSIS_CODE_NAME").Index Then
                                If .Cols.Item(intCol).Width < 150 Then .Cols.Item(intCol).Width = 150
                            End If
                        End If


                        If RecordType = mRecordTypes.Alloc Then
                            If intCol = .Cols.Item("TO_PERCENT").Index Then
                                If .Cols.Item(intCol).Width < 70 Then .Cols.Item(intCol).Width = 70
                            End If
                        ElseIf RecordType = mRecordTypes.Realloc Then
                            If intCol = .Cols.Item("CYCLE").Index Then
                                If .Cols.Item(intCol).Width > 50 Then .Cols.Item(intCol).Width = 50
                            End If
                        ElseIf RecordType = mRecordTypes.Rules Then
                            If intCol = .Cols.Item("REAL_PERCENT").Index Then
                                If .Cols.Item(intCol).Width < 60 Then .Cols.Item(intCol).Width = 60
                            End If
                        End If

                    Next intCol

                    ' In enquiry, allocation nodes all start collapsed. On Realloc grid 1 only the
                    ' level-1 account groups collapse, so each cycle stays open and lists its
                    ' inward accounts.
                    If IsEnquiry Then

                        If RecordType = mRecordTypes.Alloc Or
                                (RecordType = mRecordTypes.Realloc AndAlso intGridIndex = 1) Then

                            ' Starting at row 0 is harmless, because header rows are never nodes.
                            For intRow = 0 To .Rows.Count - 1
                                If .Rows.Item(intRow).IsNode Then

                                    If RecordType = mRecordTypes.Alloc Or
                                    (RecordType = mRecordTypes.Realloc AndAlso .Rows.Item(intRow).Node.Level = 1) Then

                                        .Rows.Item(intRow).Node.Collapsed = True

                                    End If

                                End If
                            Next intRow

                        End If

                    End If

                    ' The current cell is cleared, so no row or cell shows as selected after the
                    ' reload.
                    .Row = -1
                    .Col = -1

                    .Redraw = True
                    .ShowCell(.Row, .Col)

                    System.Windows.Forms.Application.DoEvents()

                    ' This flag is set after each grid finishes, so it is already true once grid 1
                    ' loads even if a later grid fails.
                    mblnDataLoaded = True

                End With

            Next intGridIndex

            ' After all grids are loaded, Realloc runs its row-change handler for grid 1 and Rules
            ' runs the resize handler. Both get Nothing as their event arguments, so those
            ' handlers must not use them.
            If RecordType = mRecordTypes.Realloc Then
                fgData_RowColChange(fgData(1), Nothing)
            ElseIf RecordType = mRecordTypes.Rules Then
                Me_Resize(Me, Nothing)
            End If

        Catch ex As Exception

            ' Errors are shown to the user and not rethrown. The caller sees a normal return, and
            ' any grids finished before the failure keep their new layout.
            MsgBoxTJ("An Error occurred In ""RefreshData""", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0, "", ex, CType(-1, MessageBoxDefaultButton))

        End Try

    End Sub

End Class
