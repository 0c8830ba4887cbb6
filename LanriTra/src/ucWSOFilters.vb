Imports System.ComponentModel
Imports C1.Win.C1FlexGrid
Imports LanriTra.FMAWebService_46

Public Class ucWSOFilters

#Region "Subroutines and Functions"

    ''' <summary>
    ''' Parent enquiry control that supplies the data items (mItems), the two column grids, drag
    ''' state, company range and profile state; nearly every member below dereferences it, so
    ''' Initialise must run before any other member is used.
    ''' </summary>
    Private mParent As ucFMAWSO
    Private mCombos As clsWSOCombos
    ''' <summary>
    ''' True for the include panel and False for the exclude panel. It decides the header text and
    ''' whether the top border line is shown and positioned, and it is passed on to the filter
    ''' editor.
    ''' </summary>
    Private mblnIncluded As Boolean = True
    Private mstrColFormat As String = ""
    Private mstrDateFormat As String = ""

    ''' <summary>
    ''' Grid column indexes. Fixed is a hidden column that holds 1 for filters the user may not
    ''' delete and 0 otherwise. Each row's UserData holds the index of its data item in
    ''' mParent.mItems.
    ''' </summary>
    Public Enum mCols
        DataItem = 0
        ValueFrom = 1
        ValueTo = 2
        Fixed = 3
    End Enum

    ''' <summary>
    ''' Parent is assigned into the typed ucFMAWSO field, so it must be that control. The header
    ''' labels drop any colon from the translated text, so "Include records which have:" becomes
    ''' "Include records which have".
    ''' </summary>
    Friend Sub Initialise(ByVal Parent As Object, ByVal Included As Boolean)
        ' initialise component from this parent form
        mParent = Parent
        mCombos = New clsWSOCombos(FMACompany)
        mblnIncluded = Included
        With c1FlexGrid
            .Rows(0).Height = 28
            If mblnIncluded Then
                .Rows(0).Item(mCols.DataItem) = Replace(LGS("litInclRecords", "Include records which have:"), ":", "")
                tjlnGridLineTop.Visible = False
            Else
                .Rows(0).Item(mCols.DataItem) = Replace(LGS("litExclRecords", "Exclude records which have:"), ":", "")
            End If
            .Rows(0).Item(mCols.ValueFrom) = LGS("litFrom", "from")
            .Rows(0).Item(mCols.ValueTo) = LGS("litTo", "to")
            .Cols(mCols.ValueFrom).Width = 65 : .Cols(mCols.ValueTo).Width = 65
            .Cols(mCols.ValueFrom).TextAlignFixed = TextAlignEnum.LeftCenter : .Cols(mCols.ValueFrom).TextAlign = TextAlignEnum.LeftCenter
            .Cols(mCols.ValueTo).TextAlignFixed = TextAlignEnum.LeftCenter : .Cols(mCols.ValueTo).TextAlign = TextAlignEnum.LeftCenter

            .Cols(mCols.Fixed).Visible = False

            .KeyActionTab = KeyActionEnum.MoveAcross            ' tab moves across the grid
        End With

        mnuDelete.Text = LGS("litDelete", "Delete")
        ' For balances the save profile entries and their separator are hidden rather than
        ' disabled, so the enabling done in the Opening handler has no visible effect.
        If mParent.ForBalances Then
            sepSaveProfile.Visible = False
            mnuSaveProfile.Visible = False
            mnuSaveProfileAs.Visible = False
        Else
            mnuSaveProfile.Text = LGS("litSaveProfile", "Save Profile")
            mnuSaveProfileAs.Text = LGS("litSaveProfileAs", "Save Profile As", TextSuffixes.tsEllipsis)
        End If
        mstrDateFormat = GetUIDateFormatstr(False)

    End Sub
    ''' <summary>
    ''' The company code is the first three characters of the parent form's AccessibleDescription
    ''' when that is set, otherwise the company looked up for the FMAWSO function. A description
    ''' shorter than three characters makes Substring throw.
    ''' </summary>
    Friend ReadOnly Property FMACompany() As String
        Get
            If ParentForm Is Nothing OrElse ParentForm.AccessibleDescription Is Nothing Then
                Return FMAClient_Interface.GetFMACompanyForFMAFunction("FMAWSO")
            Else
                Return ParentForm.AccessibleDescription.Substring(0, 3)
            End If
        End Get
    End Property
    ''' <summary>
    ''' Leaves only the header rows and no selection. Painting stays off until Redraw is called, so
    ''' rows can be added without flicker, and AddItem sees Redraw off and so skips opening the
    ''' editor.
    ''' </summary>
    Friend Sub Clear()
        ' clear the grid
        With c1FlexGrid
            .Redraw = False
            .Rows.Count = .Rows.Fixed
            .Row = -1
        End With

    End Sub
    ''' <summary>
    ''' Rows added here go in while painting is off, so AddItem neither marks the profile as changed
    ''' nor opens the editor. When DataSetId is 0 nothing is added and Redraw is not called.
    ''' </summary>
    Friend Sub Reset()
        ' set up default filters
        Dim j As Integer

        Clear()
        If mParent.DataSetId <> 0 Then
            If mblnIncluded Then
                ' The company filter (data item 1) starts as the current company on both sides and
                ' is fixed (Fixed 1), so it cannot be deleted and is not selected.
                AddItem(mParent.mItems(1).Text, FMACompany, FMACompany, 1, 1)

                ' show ledger if this enquiry has been designed for all asset ledgers
                If mParent.ShowAdditionalColumns Then
                    ' The ledger row uses UserData 4, which ValidFilter checks as a single ledger
                    ' and AssetLedger reads back. Its values start empty.
                    AddItem(LGS(CStr(1279), "Fixed Assets Ledger"), "", "", 4, 1)
                Else
                    ' set the period so that balances come through by default
                    If mParent.ForBalances Then
                        ' For balances, the listed dataset and field pairs are moved between the
                        ' column grids: added to tjfgColumns(1), then removed from tjfgColumns(0)
                        ' at the same index j.
                        For j = 0 To UBound(mParent.mItems)
                            ' fields added for professional edition
                            If (mParent.mItems(j).Field = "COST_CENTRE" And mParent.DataSetId = 452) Or _
                            (mParent.mItems(j).Field = "COST_CENTRE" And mParent.DataSetId = 453) Or _
                            (mParent.mItems(j).Field = "PROJECT_CODE" And mParent.DataSetId = 453) Or _
                            (mParent.mItems(j).Field = "PROJECT_CODE" And mParent.DataSetId = 456) Or _
                            (mParent.mItems(j).Field = "A_CODE" And mParent.DataSetId = 459) Then

                                mParent.tjfgColumns(1).AddItem(mParent.mItems(j).Text, j, False, 1)
                                mParent.tjfgColumns(mCols.DataItem).RemoveItem(j)
                            End If
                        Next j
                    End If
                    ' FINANCIAL_YEAR default. For balances it becomes a fixed filter and is also
                    ' moved to the second column grid. Otherwise it is added with Fixed -1, which
                    ' is stored as 0 so it can be deleted, but it is not selected. Only the first
                    ' matching item is used.
                    Select Case mParent.DataSetId
                        Case 201, 452, 453, 456, 459
                            ' FINANCIAL_YEAR
                            For j = 0 To UBound(mParent.mItems)
                                If mParent.mItems(j).Field = "FINANCIAL_YEAR" Then
                                    If mParent.ForBalances Then
                                        AddItem(mParent.mItems(j).Text, "", "", j, 1)
                                        mParent.tjfgColumns(1).AddItem(mParent.mItems(j).Text, j, False, 1)
                                        mParent.tjfgColumns(mCols.DataItem).RemoveItem(j)
                                    Else
                                        AddItem(mParent.mItems(j).Text, "", "", j, -1)
                                    End If
                                    Exit For
                                End If
                            Next j
                    End Select
                End If
            End If
            Redraw()
        End If
    End Sub
    ''' <summary>
    ''' Turns painting back on and lets pending messages run, so the grid repaints at once.
    ''' </summary>
    Friend Sub Redraw()
        ' redraw the grid
        c1FlexGrid.Redraw = True
        Application.DoEvents()

    End Sub
    ''' <summary>
    ''' Fixed 1 locks the row against deletion. Fixed 0 makes it deletable and selects and focuses
    ''' it. A negative value is stored as 0 but leaves the selection alone. A nonzero Row selects
    ''' that row instead. Only when painting was on at entry is it restored afterwards, the profile
    ''' flagged as changed and the editor opened on the new row.
    ''' </summary>
    Friend Sub AddItem(ByVal Text As String, ByVal ValueFrom As String, ByVal ValueTo As String, ByVal UserData As Integer, Optional ByVal Fixed As Integer = 0, Optional ByVal Row As Integer = 0)
        ' add a filter to the grid
        Dim lngCount As Integer
        Dim lngRow As Integer
        Dim blnRedraw As Boolean
        Dim intFixed As Integer = Fixed

        If intFixed < 0 Then intFixed = 0

        With c1FlexGrid
            If .Redraw Then
                .Redraw = False
                blnRedraw = True
            End If

            ' locate the correct row for this data item (keep them in ascending order)
            lngRow = .Rows.Count
            For lngCount = .Rows.Fixed To .Rows.Count - 1
                If .Rows(lngCount).UserData = UserData Then lngRow = lngCount + 1
            Next lngCount

            ' add this filter to the grid
            .AddItem("", lngRow)
            .Rows(lngRow).Item(mCols.DataItem) = Text
            .Rows(lngRow).Item(mCols.ValueFrom) = ValueFrom
            .Rows(lngRow).Item(mCols.ValueTo) = ValueTo
            .Rows(lngRow).Item(mCols.Fixed) = intFixed
            .Rows(lngRow).UserData = UserData

            ' select the row
            If Row Then
                .Row = Row
            ElseIf Fixed = 0 Then
                .Row = lngRow
                .Col = mCols.DataItem
                .Focus()
            End If

            If blnRedraw Then
                .Redraw = True
                mParent.ProfileChanged = True
                Application.DoEvents()
                ' The editor opens on the value-from column of the new row, because mnuEdit_Click
                ' reads the current row.
                .Col = mCols.ValueFrom
                mnuEdit_Click(Me, Nothing)
            End If
        End With
    End Sub
    ''' <summary>
    ''' Writes to whichever row is selected and does nothing when no data row is selected.
    ''' mnuEdit_Click disables the parent form while the editor is open, which keeps the selection
    ''' from moving.
    ''' </summary>
    Friend Sub EditItem(ByVal ValueFrom As String, ByVal ValueTo As String)
        ' edit a filter in the grid
        With c1FlexGrid
            If .Row >= .Rows.Fixed Then
                .Rows(.Row).Item(mCols.ValueFrom) = ValueFrom
                .Rows(.Row).Item(mCols.ValueTo) = ValueTo
            End If
        End With

    End Sub
    ''' <summary>
    ''' Stops at the first failing filter, selects its row and shows the message, titled with the
    ''' parent title, the header text and the item name. Rows with UserData of 0 or less are
    ''' skipped.
    ''' </summary>
    Friend Function IsValid() As Boolean
        ' validate the filters set
        Dim strFrom As String
        Dim strTo As String
        Dim strMsg As String
        Dim intUserData As Integer
        Dim intCol As Integer

        strFrom = ""
        strTo = ""
        strMsg = ""
        intUserData = 0
        intCol = 0

        With c1FlexGrid
            For j As Integer = .Rows.Fixed To .Rows.Count - 1
                intUserData = .Rows(j).UserData
                If intUserData > 0 Then       ' only do for headed items
                    strFrom = .Rows(j).Item(mCols.ValueFrom)
                    strTo = .Rows(j).Item(mCols.ValueTo)

                    ' ValidFilter decides failure from strMsg being non-empty, so strMsg must
                    ' arrive empty. It stays empty between rows because ValidFilter sets it only
                    ' when returning False.
                    If Not ValidFilter(strFrom, strTo, intUserData, j, intCol, strMsg) Then
                        .Select(j, mCols.DataItem)
                        Application.DoEvents()
                        MsgBoxTJ(strMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, mParent.Title & " - " & .Rows(0).Item(mCols.DataItem) & " " & .Rows(j).Item(mCols.DataItem))
                        Return False
                    End If
                End If
            Next j
        End With
        Return True
    End Function
    ''' <summary>
    ''' Returns False with strMsg set and Col naming the failing column. ValueFrom and ValueTo are
    ''' ByVal, so clearing ValueTo below never changes the grid.
    ''' </summary>
    Friend Function ValidFilter(ByVal ValueFrom As String, ByVal ValueTo As String, ByVal UserData As Integer, ByVal Row As Integer, ByRef Col As Integer, ByRef strMsg As String) As Boolean
        ' checks that the data item values are valid

        If UserData = 1 Or (UserData = 4 And mParent.ShowAdditionalColumns) Then
            ' For the company (1), and for the ledger (4) when additional columns are shown, both
            ' values must be present and numeric before any CInt below runs.
            If ValueFrom = "" Then
                Col = mCols.ValueFrom
                strMsg = LGS("litFiltFromTo", "Filters must have both 'from' and 'to' values")
                ' can't check range of numbers as ValueTo may not have been set yet
            ElseIf ValueTo = "" Then
                Col = mCols.ValueTo
                strMsg = LGS("litFiltFromTo", "Filters must have both 'from' and 'to' values")
            ElseIf Not IsNumericTJ(ValueFrom) Then
                Col = mCols.ValueFrom
                strMsg = LGS("litFiltInvalid", "Filters are not valid for this type of data item")
            ElseIf Not IsNumericTJ(ValueTo) Then
                Col = mCols.ValueTo
                strMsg = LGS("litFiltInvalid", "Filters are not valid for this type of data item")
            End If
            If strMsg.Length > 0 Then
                Return False
            End If
            ' gstrCompanyFilter "D" allows any company, and "G" allows the range CompanyRangeMin
            ' to CompanyRangeMax. Any other value locks both sides to FMACompany, compared as
            ' integers so "7" matches "007". Under that lock a company filter on a row index above
            ' 1 is also rejected, overriding any earlier message.
            If UserData = 1 Then
                ' company / asset ledger
                If gstrCompanyFilter <> "D" And gstrCompanyFilter <> "G" Then
                    ' company restricted to one specific company
                    If CInt(ValueFrom) <> CInt(FMACompany) Then
                        Col = mCols.ValueFrom
                        strMsg = LGS("litCompanyLockedTo", "Use is restricted to your current FMA Company only")
                    ElseIf CInt(ValueTo) <> CInt(FMACompany) Then
                        Col = mCols.ValueTo
                        strMsg = LGS("litCompanyLockedTo", "Use is restricted to your current FMA Company only")
                    End If
                    If Row > 1 Then
                        Col = mCols.ValueFrom
                        strMsg = LGS("litCompanyLockedTo", "Use is restricted to your current FMA Company only")
                    End If
                ElseIf gstrCompanyFilter = "G" Then
                    ' company restricted to a range of companies
                    If CInt(ValueFrom) < CInt(mParent.CompanyRangeMin) Then
                        Col = mCols.ValueFrom
                        strMsg = LGS("litCompanyRange", "Company Number must be in the range %1 to %2", , mParent.CompanyRangeMin, mParent.CompanyRangeMax)
                    ElseIf CInt(ValueTo) > CInt(mParent.CompanyRangeMax) Then
                        Col = mCols.ValueTo
                        strMsg = LGS("litCompanyRange", "Company Number must be in the range %1 to %2", , mParent.CompanyRangeMin, mParent.CompanyRangeMax)
                    End If
                End If
                ' The order is checked only if no earlier rule failed. Example: from 12 to 5 gives
                ' Col ValueTo and the 'to not less than from' message.
                If Len(strMsg) = 0 And CInt(ValueFrom) > CInt(ValueTo) Then
                    Col = mCols.ValueTo
                    strMsg = LGS("litFiltToGEFrom", "Filters must have a 'to' value which is not less than the 'from' value")
                End If
            Else
                ' A ledger filter must name a single ledger, so from and to must match exactly,
                ' case-sensitively.
                If StrComp(ValueFrom, ValueTo, vbBinaryCompare) <> 0 Then
                    Col = mCols.ValueTo
                    strMsg = LGS("litOnlyOneLedger", "Use is restricted to one Fixed Assets Ledger")
                End If
            End If
        Else
            ' Other data items need both values. The type checks below run under On Error Resume
            ' Next, so a conversion error is reported as an invalid ValueFrom instead of throwing.
            If Len(ValueFrom) = 0 Then
                Col = mCols.ValueFrom
                strMsg = LGS("litFiltFromTo", "Filters must have both 'from' and 'to' values")
            ElseIf ValueTo = "" Then
                Col = mCols.ValueTo
                strMsg = LGS("litFiltFromTo", "Filters must have both 'from' and 'to' values")
            Else
                On Error Resume Next        ' just in case data conversion goes awry, then the filter value is just not valid
                If mParent.mItems(UserData).DataType = DataItemDataTypes.DateTime Then
                    If Not IsDate(ValueFrom) Then
                        Col = mCols.ValueFrom
                        strMsg = LGS("litFiltInvalid", "Filters are not valid for this type of data item")
                    ElseIf Not IsDate(ValueTo) Then
                        Col = mCols.ValueTo
                        strMsg = LGS("litFiltInvalid", "Filters are not valid for this type of data item")
                    ElseIf Year(ValueFrom) < 1980 Or Year(ValueFrom) > 2100 Then
                        Col = mCols.ValueFrom
                        strMsg = LGS("litFiltInvalid", "Filters are not valid for this type of data item")
                    ElseIf Year(ValueTo) < 1980 Or Year(ValueTo) > 2100 Then
                        Col = mCols.ValueTo
                        strMsg = LGS("litFiltInvalid", "Filters are not valid for this type of data item")
                    End If
                    If Len(strMsg) = 0 Then
                        ' a 'to' date before the 'from' date makes it a drill down
                        If CDate(ValueTo) < CDate(ValueFrom) Then
                            ' A 'to' date earlier than the 'from' date clears the local ValueTo.
                            ' The final length check then rejects it with the 'to not less than
                            ' from' message.
                            ValueTo = ""
                        End If
                    End If

                ElseIf mParent.mItems(UserData).DataType = DataItemDataTypes.Numeric Or _
                        mParent.mItems(UserData).DataType = DataItemDataTypes.Currency Then
                    If Not IsNumericTJ(ValueFrom) Then
                        Col = mCols.ValueFrom
                        strMsg = LGS("litFiltInvalid", "Filters are not valid for this type of data item")
                    ElseIf Not IsNumericTJ(ValueTo) Then
                        Col = mCols.ValueTo
                        strMsg = LGS("litFiltInvalid", "Filters are not valid for this type of data item")
                    End If
                    If Len(strMsg) = 0 Then
                        ' Numbers compare as Decimal, so "10" to "9" is rejected, although a text
                        ' comparison would accept it.
                        If CDec(ValueTo) < CDec(ValueFrom) Then
                            ValueTo = "" ' make it a drill down
                        End If
                    End If

                ElseIf ValueFrom <> "~" And ValueTo <> "~" Then
                    ' data item has been filtered for a common value  (character)
                    If UCase(ValueTo) < UCase(ValueFrom) Then
                        ' Character items compare case-insensitively through UCase, and a "~" on
                        ' either side skips the order check. Example: "b" to "A" becomes "A" <
                        ' "B", so ValueTo is cleared and later rejected.
                        ValueTo = "" ' make it a drill down
                    End If
                End If
                ' Any error raised in the checks above is reported against ValueFrom. On Error
                ' GoTo 0 then restores normal error handling.
                If Err.Number Then
                    Col = mCols.ValueFrom
                    strMsg = LGS("litFiltInvalid", "Filters are not valid for this type of data item")
                End If
                On Error GoTo 0

                ' data item has been filter as part of a range
                If Len(strMsg) = 0 And Len(mParent.mItems(UserData).ColFormat) > 0 Then
                    ' Items with a ColFormat need numeric values on both sides, but a single space
                    ' is let through.
                    If ValueFrom <> " " And Not IsNumericTJ(ValueFrom) Then
                        Col = mCols.ValueFrom
                        strMsg = LGS("litFiltInvalid", "Filters are not valid for this type of data item")
                    ElseIf ValueTo <> " " And Not IsNumericTJ(ValueTo) Then
                        Col = mCols.ValueTo
                        strMsg = LGS("litFiltInvalid", "Filters are not valid for this type of data item")
                    End If
                End If

                ' ValueTo can only be empty here if an order check above cleared it, so this is
                ' where reversed ranges fail.
                If Len(strMsg) = 0 And Len(ValueTo) = 0 Then
                    Col = mCols.ValueTo
                    strMsg = LGS("litFiltToGEFrom", "Filters must have a 'to' value which is not less than the 'from' value")
                End If
            End If
        End If

        If strMsg.Length > 0 Then Return False
        Return True

    End Function
    ''' <summary>
    ''' The ValueFrom of the first ledger (UserData 4) row, or an empty string when there is none.
    ''' </summary>
    Friend ReadOnly Property AssetLedger() As String
        Get
            With c1FlexGrid
                For j As Integer = .Rows.Fixed To .Rows.Count - 1
                    If .Rows(j).UserData = 4 Then
                        Return .Rows(j).Item(mCols.ValueFrom)
                    End If
                Next j
            End With
            Return ""
        End Get
    End Property
    ''' <summary>
    ''' Read-only views of grid state for the parent control.
    ''' </summary>
    Friend ReadOnly Property Row() As Integer
        Get
            Return c1FlexGrid.Row
        End Get
    End Property
    Friend ReadOnly Property RowsFixed() As Integer
        Get
            Return c1FlexGrid.Rows.Fixed
        End Get
    End Property
    Friend ReadOnly Property RowsCount() As Integer
        Get
            Return c1FlexGrid.Rows.Count
        End Get
    End Property
    ''' <summary>
    ''' The data item index of a row. Row must be a valid grid row index.
    ''' </summary>
    Friend Function UserData(ByVal Row As Integer) As Integer
        Return c1FlexGrid.Rows(Row).UserData
    End Function
    ''' <summary>
    ''' Cell text, from the data item column by default.
    ''' </summary>
    Friend Function Item(ByVal Row As Integer, Optional ByVal Col As Integer = 0) As String
        Return c1FlexGrid.Rows(Row).Item(Col)
    End Function
    ''' <summary>
    ''' True when from and to differ, meaning a range rather than a single value. The result is a
    ''' boxed Boolean.
    ''' </summary>
    Friend Function IsRange(ByVal Row As Integer) As Object
        With c1FlexGrid
            If Not .Rows(Row).Item(mCols.ValueFrom) = .Rows(Row).Item(mCols.ValueTo) Then
                Return True
            Else
                Return False
            End If
        End With

    End Function
#End Region

#Region "Events"
    ''' <summary>
    ''' Keeps the border lines on the edges of the control: the top line only on the exclude panel,
    ''' the bottom line on the last pixel row and the left line at full height. The grid fills the
    ''' area less one pixel of width.
    ''' </summary>
    Private Sub Me_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' resize the control
        If Not mblnIncluded Then
            tjlnGridLineTop.SetBounds(1, 0, Me.DisplayRectangle.Width - 1, tjlnGridLineTop.Height)
        End If
        tjlnGridLineBottom.SetBounds(0, Me.DisplayRectangle.Height - 1, Me.DisplayRectangle.Width - 1, tjlnGridLineBottom.Height)
        tjlnGridLineLeft.SetBounds(0, 0, tjlnGridLineLeft.Width, Me.DisplayRectangle.Height)

        ' resize the grid
        c1FlexGrid.SetBounds(0, 0, Me.DisplayRectangle.Width - 1, Me.DisplayRectangle.Height)

    End Sub
    Private Sub c1FlexGrid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles c1FlexGrid.DoubleClick
        ' allow a double-click to open the editor for the selected item
        mnuEdit_Click(sender, Nothing)

    End Sub
    ''' <summary>
    ''' Editor form for the current edit. It is declared WithEvents so its DialogClosed re-enables
    ''' the parent form, and a new one is created on each edit.
    ''' </summary>
    Private WithEvents mfrmFilter As frmFMAWSOFilter
    ''' <summary>
    ''' The data item column takes the width left by the two 65-pixel value columns, so a display
    ''' width of 326 gives 196.
    ''' </summary>
    Private Sub c1FlexGrid_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles c1FlexGrid.Resize
        With c1FlexGrid
            ' resize the descriptions column so that there's no gap between it and the scroll bar
            .Cols(mCols.DataItem).Width = .DisplayRectangle.Width - .Cols(mCols.ValueFrom).Width - .Cols(mCols.ValueTo).Width
        End With
    End Sub
    ''' <summary>
    ''' A drop is allowed (Move) only when the drag began in one of the parent's two column grids
    ''' and that grid's CopyRow is True. Any other source shows no drop.
    ''' </summary>
    Private Sub c1FlexGrid_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles c1FlexGrid.DragOver
        ' allow columns to be dropped when dragged from one of the column grids
        e.Effect = DragDropEffects.None

        If mParent.DragGrid = mParent.tjfgColumns(mCols.DataItem).Name Then
            If mParent.tjfgColumns(mCols.DataItem).CopyRow Then
                e.Effect = DragDropEffects.Move
            End If
        ElseIf mParent.DragGrid = mParent.tjfgColumns(1).Name Then
            If mParent.tjfgColumns(1).CopyRow Then
                e.Effect = DragDropEffects.Move
            End If
        End If
        mParent.tjfgColumns(1).DragOverRow(-1)

    End Sub
    ''' <summary>
    ''' DragItem is an index into mItems, and values of 0 or below are ignored. The new filter is
    ''' deletable and, with painting on, opens the editor at once.
    ''' </summary>
    Private Sub c1FlexGrid_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles c1FlexGrid.DragDrop
        ' add the dropped item as a filter
        If mParent.DragItem > 0 Then
            AddFilter(mParent.DragItem)
        End If

    End Sub

    ''' <summary>
    ''' The Delete key goes through the menu handler, so fixed rows stay protected.
    ''' </summary>
    Private Sub c1FlexGrid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles c1FlexGrid.KeyDown
        If e.KeyCode = Keys.Delete Then
            mnuDelete_Click(Me, Nothing)
        End If
    End Sub
    ''' <summary>
    ''' Adds a deletable filter with empty values for item iItem and selects it.
    ''' </summary>
    Friend Sub AddFilter(ByVal iItem As Integer)
        AddItem(mParent.mItems(iItem).Text, "", "", iItem)
    End Sub
    ''' <summary>
    ''' Save Profile needs unsaved changes, and Save Profile As needs a profile name. Edit needs a
    ''' data row with nonzero UserData, and Delete also needs that row's Fixed flag to be 0.
    ''' </summary>
    Private Sub ContextMenuStrip_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles PopupMenu.Opening
        ' sets up the context sensitive menu options for the grid
        mnuSaveProfile.Enabled = mParent.ProfileChanged
        mnuSaveProfileAs.Enabled = mParent.mProfile.ProfileName.Length > 0

        mnuEdit.Enabled = False
        mnuDelete.Enabled = False
        With c1FlexGrid
            If .Row >= .Rows.Fixed AndAlso .Rows(.Row).UserData <> 0 Then
                mnuEdit.Enabled = True
                mnuDelete.Enabled = .Rows(.Row).Item(mCols.Fixed) = 0
            End If
        End With

    End Sub
    ''' <summary>
    ''' Opens the filter editor modelessly, owned by the parent form, and disables that form so it
    ''' acts as a modal dialog until DialogClosed. Errors are suppressed throughout, and nothing
    ''' happens when no data row is selected.
    ''' </summary>
    Private Sub mnuEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEdit.Click
        ' allows the selected filter values to be changed
        On Error Resume Next

        With c1FlexGrid
            If .Row < .Rows.Fixed Then Exit Sub

            Me.Cursor = Cursors.WaitCursor

            mfrmFilter = New frmFMAWSOFilter
            mfrmFilter.DialogParent = mParent
            mfrmFilter.Included = mblnIncluded

            mfrmFilter.ValueFrom = .Rows(.Row).Item(mCols.ValueFrom)
            mfrmFilter.ValueTo = .Rows(.Row).Item(mCols.ValueTo)
            mfrmFilter.Fixed = .Rows(.Row).Item(mCols.Fixed)
            mfrmFilter.UserData = .Rows(.Row).UserData
            Application.DoEvents()

            Me.Cursor = Cursors.Default
            mfrmFilter.StartPosition = FormStartPosition.CenterScreen
            mfrmFilter.Show(Me.ParentForm)
            Me.ParentForm.Enabled = False
        End With

    End Sub
    ''' <summary>
    ''' Counterpart to mnuEdit_Click: re-enables the parent form and brings it to the front.
    ''' </summary>
    Private Sub mfrmFilter_DialogClosed() Handles mfrmFilter.DialogClosed
        Me.ParentForm.Enabled = True
        Me.ParentForm.BringToFront()

    End Sub
    ''' <summary>
    ''' Removes the selected row unless its Fixed flag is 1, clears the selection and flags the
    ''' profile as changed.
    ''' </summary>
    Friend Sub mnuDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        ' delete the item
        With c1FlexGrid
            If .Row >= .Rows.Fixed AndAlso .Rows(.Row).Item(mCols.Fixed) <> 1 Then
                .Redraw = False
                .RemoveItem(.Row)
                .Row = -1
                .Redraw = True
                mParent.ProfileChanged = True
            End If
        End With

    End Sub
    ''' <summary>
    ''' Passes False here, and True from Save Profile As.
    ''' </summary>
    Private Sub mnuSaveProfile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSaveProfile.Click
        mParent.SaveProfile(False)
    End Sub
    Private Sub mnuSaveProfileAs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSaveProfileAs.Click
        mParent.SaveProfile(True)
    End Sub

#End Region

End Class
