''' <summary>
''' Displays the parent enquiry's DataView in a FlexGrid and handles its formatting, export and
''' profile menu. Initialise must run first: it binds the ucFMAWSO parent, whose mItems, mCols,
''' mSorts and mAdditionalItems arrays drive every other method, and builds the combo lookup used
''' for descriptions. DataLoaded then builds a sort string from the parent's sort and column lists,
''' binds the view, writes the header captions and calls FormatColumns and FormatHeaders. The
''' owner-draw handler rewrites cell text as each cell is painted. Header clicks re-sort the
''' DataView using the remembered load-time sort as secondary keys, and the menu hands export and
''' profile saving back to the parent.
''' </summary>
Public Class ucWSODataGrid

#Region "Variables"

    ''' <summary>
    ''' Set by Initialise and read by almost every other member, so Initialise has to run before
    ''' data is loaded or the menu is opened.
    ''' </summary>
    Private mParent As ucFMAWSO
    ''' <summary>
    ''' Lookup built for the company from FMACompany; the owner-draw handler uses it to turn coded
    ''' values into descriptions.
    ''' </summary>
    Private mCombos As clsWSOCombos

    ''' <summary>
    ''' Sort string built by the last successful DataLoaded; the header-click sort appends it as
    ''' secondary keys, and it stays empty until the first successful load.
    ''' </summary>
    Private mstrSort As String = ""
    ''' <summary>
    ''' Column and direction of the last header click, recorded by the BeforeSort handler.
    ''' </summary>
    Private miSortColumn As Integer = 0
    Private miSortDirection As C1.Win.C1FlexGrid.SortFlags = C1.Win.C1FlexGrid.SortFlags.Descending

#End Region

#Region "Standard Sub-Routines"

    Friend ReadOnly Property FMACompany As String
        Get
            ' When the parent form carries an AccessibleDescription, its first three characters
            ' are the company code; otherwise the code is looked up for the "FMAWSO" function.
            Dim strFMACompany As String

            ' 29 May 2012
            ' Companies can be accessible in more than one Entity, so use the Control Module to obtain the first FMA Entity that has access to the ogranisation running 
            ' this FMA Function. If this fails, an error will occur so access the Organisation from the Function Security if something has gone wrong.
            If Me.ParentForm Is Nothing OrElse Me.ParentForm.AccessibleDescription Is Nothing Then
                strFMACompany = FMAClient_Interface.GetFMACompanyForFMAFunction("FMAWSO")
            Else
                strFMACompany = Me.ParentForm.AccessibleDescription.Substring(0, 3)
            End If

            Return strFMACompany
        End Get
    End Property

    ''' <summary>
    ''' Parent must be a ucFMAWSO, because the cast fails for any other type.
    ''' </summary>
    Public Sub Initialise(ByVal Parent As Object)

        Dim objGridItem As C1.Win.C1FlexGrid.C1FlexGrid

        mParent = CType(Parent, ucFMAWSO)
        mCombos = New clsWSOCombos(FMACompany)

        objGridItem = Me.c1FlexGrid
        ' The header row is made three default rows tall in balances mode and two otherwise, so
        ' that the multi-line captions from FormatHeaders fit.
        If mParent.ForBalances Then
            objGridItem.Rows(0).HeightDisplay = objGridItem.Rows(0).HeightDisplay * 3
            objGridItem.Font = New Font("Calibri", 11)
        Else
            objGridItem.Rows(0).HeightDisplay = objGridItem.Rows(0).HeightDisplay * 2
        End If
        objGridItem = Nothing

        mnuExportData.Text = LGS("litSaveData", "Save Data", TextSuffixes.tsNone, "", "", False, False, Nothing)
        ' Balances mode hides the profile items and returns before translating their captions,
        ' since they are never shown.
        If mParent.ForBalances Then
            sepSaveProfile.Visible = False
            mnuSaveProfile.Visible = False
            mnuSaveProfileAs.Visible = False
            Exit Sub
        End If
        mnuSaveProfile.Text = LGS("litSaveProfile", "Save Profile", TextSuffixes.tsNone, "", "", False, False, Nothing)
        mnuSaveProfileAs.Text = LGS("litSaveProfileAs", "Save Profile As", TextSuffixes.tsEllipsis, "", "", False, False, Nothing)

    End Sub

#End Region

#Region "Grid Methods"

    ''' <summary>
    ''' Returns the row count of dvData, 0 when it is empty, and -1 after an error. When the count
    ''' is 0 or above MaximumRows(False), it returns that count without binding or formatting.
    ''' </summary>
    Public Function DataLoaded(ByVal dvData As DataView) As Integer

        Dim objGridItem As C1.Win.C1FlexGrid.C1FlexGrid

        Dim strItem As String = ""
        Dim strSort As String = ""

        Dim blnFound As Boolean = False

        Dim iItem As Integer = 0
        Dim iIndex As Integer
        Dim iNextSort As Integer

        On Error GoTo DataLoaded_Error

        DataLoaded = dvData.Count

        ' 05 Sep 2011
        ' Get translatable characters that may have been imprted on the server with Pervasive instead of Acucorp
        If gApp.HostType = HostTypes.HOST_HPUX Then
            ' On an HP-UX host, every non-null value that is neither numeric nor a date is passed
            ' through GetCharTrans and written back into the DataView before binding.
            For iIndex = 0 To dvData.Count - 1
                For iNextSort = 0 To dvData.Table.Columns.Count - 1
                    If Not IsDBNull(dvData(iIndex)(iNextSort)) AndAlso Not IsNumericTJ(dvData(iIndex)(iNextSort)) And Not IsDate(dvData(iIndex)(iNextSort)) Then
                        dvData(iIndex)(iNextSort) = GetCharTrans(dvData(iIndex)(iNextSort).ToString, False)
                    End If
                Next iNextSort
            Next
        End If

        Application.DoEvents()

        objGridItem = Me.c1FlexGrid
        objGridItem.Redraw = False

        ' Redraw was just switched off. It is switched back on before the function returns.
        If DataLoaded = 0 Or DataLoaded > MaximumRows(False) Then
            objGridItem.Redraw = True
            Exit Function
        End If

        ' Get the calculated sort sequence
        For iIndex = 0 To UBound(mParent.mSorts)
            iItem = mParent.mSorts(iIndex).Item
            If mParent.mItems(iItem).QueryAs Then Continue For

            blnFound = False
            For iNextSort = 0 To UBound(mParent.mCols)
                If iItem = mParent.mCols(iNextSort).Item Then
                    blnFound = True
                    Exit For
                End If
            Next
            If blnFound Then
                If strSort.Length > 0 Then strSort = strSort & ", "
                strSort = strSort & Strings.Left(mParent.mItems(iItem).Field, 24)
                If mParent.mSorts(iIndex).Sort = 2 Then strSort = strSort & " DESC"
            End If
        Next iIndex

        ' Get the columns which haven't been sorted yet and order them based on the visible column order
        For iIndex = 0 To UBound(mParent.mCols)
            iItem = mParent.mCols(iIndex).Item
            If mParent.mItems(iItem).QueryAs Then Continue For

            blnFound = True
            For iNextSort = 0 To UBound(mParent.mSorts)
                If iItem = mParent.mSorts(iNextSort).Item Then
                    blnFound = False
                    Exit For
                End If
            Next
            If blnFound Then
                If strSort.Length > 0 Then strSort = strSort & ", "
                strSort = strSort & Strings.Left(mParent.mItems(iItem).Field, 24)
            End If
        Next iIndex

        ' Now set the DataView sort based on the calculated sort sequence
        If strSort.Length > 0 Then
            ' The DataView is sorted before it is bound, so the grid shows rows already in this
            ' order.
            dvData.Sort = strSort
            Application.DoEvents()
        End If

        objGridItem.DataSource = dvData

        objGridItem = Nothing

        Application.DoEvents()

        ' Now fill the header text
        For iIndex = LBound(mParent.mItems) To UBound(mParent.mItems)
            If mParent.mItems(iIndex).QueryAs Then
                strItem = Strings.Left(mParent.mItems(iIndex).Text, 30)
            Else
                strItem = Strings.Left(mParent.mItems(iIndex).Field, 24)
            End If
            If strItem Is Nothing Then strItem = ""

            With c1FlexGrid
                For iNextSort = 0 To .Cols.Count - 1
                    If .Cols(iNextSort).Name = strItem Then
                        .Rows(0).Item(iNextSort) = mParent.mItems(iIndex).Text
                        Exit For
                    End If
                Next
            End With
        Next iIndex

        ' Now do the grid formatting
        FormatColumns()
        ' FormatHeaders reads the captions written above, so it must run after the header loop and
        ' after FormatColumns has sized nothing yet.
        FormatHeaders()

        objGridItem = Me.c1FlexGrid
        With objGridItem
            ' The cursor goes to the first data row when there is one, and to the header row
            ' otherwise.
            If .Rows.Count > .Rows.Fixed Then
                .Row = .Rows.Fixed
            Else
                .Row = 0
            End If
            .Col = 0
            .ShowCell(.Row, .Col)
            .Redraw = True

        End With
        objGridItem = Nothing

        ' Saved only on success, for use by the BeforeSort handler.
        mstrSort = strSort

        Exit Function

DataLoaded_Error:

        Me.c1FlexGrid.Redraw = True

        ' The error text is shown to the user, and the -1 below tells the caller the load failed.
        MsgBoxTJ(Err.Description, MsgBoxStyle.Exclamation, MessageBoxIcon.Exclamation, "", 0L, "", Nothing, CType(-1, MessageBoxDefaultButton))

        DataLoaded = -1

        Exit Function

    End Function

    ''' <summary>
    ''' Sets the type, format and alignment of each bound column. Columns up to
    ''' tjfgColumns(1).ColsCount map through mCols to mItems. Higher indexes map to mAdditionalItems
    ''' by offset: with ColsCount 5, grid column 7 uses mAdditionalItems(2).
    ''' </summary>
    Private Sub FormatColumns()

        Dim iIndex As Integer
        Dim iAdIndex As Integer = 0

        With Me.c1FlexGrid
            For iIndex = 0 To .Cols.Count - 1
                .Cols(iIndex).StyleFixedDisplay.Font = New Font(New FontFamily("Segoe UI Semibold"), 10)

                If iIndex > mParent.tjfgColumns(1).ColsCount Then
                    iAdIndex = iIndex - mParent.tjfgColumns(1).ColsCount
                    ' Money columns become Decimal and use the item's own format when it has one,
                    ' otherwise the home currency format.
                    If mParent.mAdditionalItems(iAdIndex).DataType = ucWSODataSets.DataTypes.flexDTCurrency Then
                        .Cols(iIndex).DataType = GetType(System.Decimal)
                        If Len(mParent.mAdditionalItems(iAdIndex).ColFormat) > 0 Then
                            .Cols(iIndex).Format = mParent.mAdditionalItems(iAdIndex).ColFormat
                        Else
                            .Cols(iIndex).Format = mParent.tjfgDataSets.HomeCurrencyFormat
                        End If

                    ElseIf mParent.mAdditionalItems(iAdIndex).DataType = ucWSODataSets.DataTypes.flexDTDecimal Then
                        .Cols(iIndex).DataType = GetType(System.Decimal)
                        'FSS 3 Meeting 3 - Agreed points - percentages to be presented to 2 decimal places - add to format
                        If Len(mParent.mAdditionalItems(iAdIndex).ColFormat) > 0 Then
                            .Cols(iIndex).Format = mParent.mAdditionalItems(iAdIndex).ColFormat
                        Else
                            ' The default shows two decimals, with negatives in brackets: -1234.5
                            ' displays as (1,234.50).
                            .Cols(iIndex).Format = "###,##0.00;(###,##0.00)"
                        End If

                    ElseIf mParent.mAdditionalItems(iAdIndex).DataType = ucWSODataSets.DataTypes.flexDTDate Then
                        .Cols(iIndex).DataType = GetType(System.DateTime)
                    Else
                        .Cols(iIndex).DataType = GetType(System.String)
                    End If


                    'FS80154 - TF68415 - decapage des totaux numeriques et facturation - part 4 - v13717 - 18 juillet 2014 - Avatar 11650
                    If mParent.mAdditionalItems(iAdIndex).Alignment = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter Then
                        .Cols(iIndex).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
                    Else
                        .Cols(iIndex).TextAlign = mParent.mAdditionalItems(iAdIndex).Alignment
                    End If


                Else
                    iAdIndex = mParent.mCols(iIndex).Item
                    If mParent.mItems(iAdIndex).DataType = ucWSODataSets.DataTypes.flexDTCurrency Then
                        .Cols(iIndex).DataType = GetType(System.Decimal)
                        If Len(mParent.mItems(iAdIndex).ColFormat) > 0 Then
                            .Cols(iIndex).Format = mParent.mItems(iAdIndex).ColFormat
                        Else
                            .Cols(iIndex).Format = mParent.tjfgDataSets.HomeCurrencyFormat
                        End If
                    ElseIf mParent.mItems(iAdIndex).DataType = ucWSODataSets.DataTypes.flexDTDecimal Then
                        ' Main-list percentage columns keep their bound type. Fields containing
                        ' PERCENT_DISPLAY get no format, and the others default to whole numbers
                        ' with bracketed negatives.
                        If InStr(1, mParent.mItems(iAdIndex).Field, "PERCENT_DISPLAY") = 0 Then
                            If Len(mParent.mItems(iAdIndex).ColFormat) > 0 Then
                                .Cols(iIndex).Format = mParent.mItems(iAdIndex).ColFormat
                            Else
                                .Cols(iIndex).Format = "###,##0;(###,##0)"
                            End If
                        End If
                    ElseIf mParent.mItems(iAdIndex).DataType = ucWSODataSets.DataTypes.flexDTDate Then
                        .Cols(iIndex).DataType = GetType(System.DateTime)
                    Else
                        .Cols(iIndex).DataType = GetType(System.String)
                    End If
                    .Cols(iIndex).TextAlign = mParent.mItems(iAdIndex).Alignment
                End If

            Next iIndex
        End With

        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Wraps each caption onto two lines when it is wider than its data. The hidden auto-size label
    ''' measures the caption text, and the column is auto-sized with its caption cleared, so the
    ''' width reflects the data alone.
    ''' </summary>
    Private Sub FormatHeaders()

        Dim lngIndex As Integer
        Dim iStart As Integer
        Dim iPos As Integer = 0

        With Me.c1FlexGrid
            For lngIndex = 0 To .Cols.Count - 1
                lblAutoSize.Text = .Rows(0).Item(lngIndex)
                .Rows(0).Item(lngIndex) = ""
                .AutoSizeCol(lngIndex)

                '3668 - Column Header removed from Narrative Reference FMADTI-613 - Avatar 18062
                .Cols(lngIndex).AllowMerging = True

                ' The break point is found in this order: just after the first colon; otherwise at
                ' " ("; otherwise at the first space. The break moves to the second space when the
                ' caption has at least two spaces, no slash before the first space, and no
                ' trailing " %". Example: "Account Code Description" breaks at 13, giving "Account
                ' Code" over "Description".
                iStart = InStr(1, Trim$(lblAutoSize.Text), ":")
                If iStart = 0 Then
                    iStart = InStr(1, Trim$(lblAutoSize.Text), " (")
                    If iStart = 0 Then
                        iStart = InStr(1, Trim$(lblAutoSize.Text), " ")
                        If iStart > 0 Then
                            If InStr(iStart + 1, Trim$(lblAutoSize.Text), " ") > 0 Then
                                If Not (InStr(1, Trim$(lblAutoSize.Text), "/") > 0 And InStr(1, Trim$(lblAutoSize.Text), "/") < iStart) Then
                                    If Strings.Right(Trim$(lblAutoSize.Text), 2) <> " %" Then
                                        iStart = InStr(iStart + 1, Trim$(lblAutoSize.Text), " ")
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
                ' In balances mode, the item's Index number is put above the caption on its own
                ' line or lines, using the taller header row set up in Initialise.
                If mParent.ForBalances AndAlso lngIndex <= mParent.tjfgColumns(1).ColsCount Then
                    iPos = mParent.mCols(lngIndex).Item
                    iPos = mParent.mItems(iPos).Index
                End If
                ' A caption is kept on one line when the data is already wider than it, or when no
                ' break point was found.
                If .Cols(lngIndex).Width > lblAutoSize.Width Or iStart = 0 Then
                    .Rows(0).Item(lngIndex) = lblAutoSize.Text
                    If mParent.ForBalances AndAlso lngIndex <= mParent.tjfgColumns(1).ColsCount Then .Rows(0).Item(lngIndex) = iPos & " " & vbCrLf & vbCrLf & .Rows(0).Item(lngIndex)
                Else
                    .Cols(lngIndex).AllowMerging = True
                    .Rows(0).Item(lngIndex) = Mid$(lblAutoSize.Text, 1, iStart) & vbCrLf & Trim$(Mid$(lblAutoSize.Text, iStart + 1, Len(lblAutoSize.Text)))
                    If mParent.ForBalances AndAlso lngIndex <= mParent.tjfgColumns(1).ColsCount Then .Rows(0).Item(lngIndex) = iPos & " " & vbCrLf & .Rows(0).Item(lngIndex)
                End If
                ' The caption is copied to the last fixed row, and the column is auto-sized again
                ' so the wrapped caption fits.
                .Rows(.Rows.Fixed - 1).Item(lngIndex) = .Rows(0).Item(lngIndex)
                .AutoSizeCol(lngIndex)
            Next lngIndex

            .Select(0, 0)
            .ShowCell(0, 0)
        End With

        Application.DoEvents()

    End Sub

    Private Sub SortOnGrid()

    End Sub

    ''' <summary>
    ''' Text, with slashes turned into spaces, goes into the grid's Tag before the grid is handed to
    ''' SendFlexGridToExcel. In balances mode, the DataSetId in brackets is put in front of it.
    ''' </summary>
    Public Sub ExportToExcel(ByVal Text As String, _
                             Optional ByVal Filename As String = "")

        Dim objArray(0) As C1.Win.C1FlexGrid.C1FlexGrid
        Dim strArray(0, 0) As String

        If mParent.ForBalances Then
            c1FlexGrid.Tag = "(" & mParent.DataSetId & ") " & Text.Replace("/", " ")
        Else
            c1FlexGrid.Tag = Text.Replace("/", " ")
        End If

        objArray(0) = c1FlexGrid

        strArray(0, 0) = ""
        SendFlexGridToExcel(objArray, strArray, False, False, False, Nothing, Filename, "", "", Nothing, Not mParent.ForBalances, False, mParent.ForBalances, False, False, True, False, False, False)

        Application.DoEvents()


    End Sub

    Public Sub ExportToCSV(ByVal Filename As String)

        ' With a comma as the decimal separator, columns are split by semicolons, so a value such
        ' as 1,5 stays in one field.
        If mParent.LocaleDecSep = "," Then
            c1FlexGrid.ClipSeparators = ";" & vbCr
            c1FlexGrid.SaveGrid(Filename, C1.Win.C1FlexGrid.FileFormatEnum.TextCustom)
        Else
            c1FlexGrid.SaveGrid(Filename, C1.Win.C1FlexGrid.FileFormatEnum.TextComma)
        End If

    End Sub

    Private Sub Me_Resize(ByVal sender As Object, _
                          ByVal e As EventArgs) Handles MyBase.Resize

        ' Keeps the grid filling the whole control.
        c1FlexGrid.SetBounds(0, 0, DisplayRectangle.Width, DisplayRectangle.Height)

    End Sub

    ''' <summary>
    ''' Rewrites the text of data cells as they are painted, and only for columns mapped through
    ''' mCols. The bound data itself is left unchanged. Painting skips all of this once the parent
    ''' reports the user cancelled.
    ''' </summary>
    Private Sub c1FlexGrid_OwnerDrawCell(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.OwnerDrawCellEventArgs) Handles c1FlexGrid.OwnerDrawCell

        Dim objGridItem As C1.Win.C1FlexGrid.C1FlexGrid
        Dim lngItem As Integer = 0
        Dim intPos As Integer

        objGridItem = Me.c1FlexGrid
        If e.Row >= objGridItem.Rows.Fixed Then
            If Not mParent.UserCancelled Then
                If e.Col <= mParent.tjfgColumns(1).ColsCount Then
                    lngItem = mParent.mCols(e.Col).Item

                    ' Dec 2020 TFS92424
                    ' do not use decode account for stock trans
                    If mParent.mItems(lngItem).ColFormat = "0.000000" AndAlso IsNumericTJ(e.Text) And Len(e.Text) = 7 Then
                        e.Text = DecodeAccountNumber(e.Text)
                    End If
                    If mParent.mItems(lngItem).DataType = ucWSODataSets.DataTypes.flexDTDate Then
                        intPos = InStr(1, e.Text, " ")
                        ' For a date value whose text after the first space is exactly eight
                        ' characters, such as hh:mm:ss, the last three are dropped, leaving hh:mm.
                        If intPos > 0 AndAlso Len(e.Text) = intPos + 8 Then
                            e.Text = Strings.Left(e.Text, Len(e.Text) - 3)
                        End If
                    End If

                    ' Coded values in columns with a drop-down and IsDesc set are shown as their
                    ' description from the combo lookup.
                    If mParent.mItems(lngItem).DropDown Then
                        If mParent.mItems(lngItem).IsDesc Then _
                            e.Text = mCombos.GetDescription(mParent.mItems(lngItem).DropDown, _
                                                            e.Text)
                    End If
                    objGridItem.Cols(e.Col).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
                    objGridItem = Nothing
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Takes over header-click sorting. The clicked column and its direction are put in front of
    ''' the load-time sort, and the DataView is re-sorted. Example: clicking AMT ascending with a
    ''' saved sort of "ACC DESC, DT" gives "AMT ASC, ACC DESC, DT". Handled stops the grid's own
    ''' sort from running.
    ''' </summary>
    Private Sub fgData_BeforeSort(ByVal sender As Object, _
                                  ByVal e As C1.Win.C1FlexGrid.SortColEventArgs) Handles c1FlexGrid.BeforeSort

        Dim strSort As String

        miSortColumn = e.Col
        miSortDirection = e.Order

        strSort = c1FlexGrid.Cols(e.Col).Name
        If e.Order = C1.Win.C1FlexGrid.SortFlags.Ascending Then
            strSort = strSort & " ASC"
        Else
            strSort = strSort & " DESC"
        End If
        If mstrSort.Length > 0 Then strSort = strSort & ", " & mstrSort
        CType(c1FlexGrid.DataSource, DataView).Sort = strSort

        e.Handled = True

    End Sub

    Friend ReadOnly Property RowsFixed() As Integer
        Get
            Return Me.c1FlexGrid.Rows.Fixed
        End Get
    End Property

    Friend ReadOnly Property RowsCount() As Integer
        Get
            Return Me.c1FlexGrid.Rows.Count
        End Get
    End Property

    Friend ReadOnly Property ColsCount() As Integer
        Get
            Return Me.c1FlexGrid.Cols.Count
        End Get
    End Property

#End Region

#Region "Toolbar"

    Private Sub ContextMenuStrip_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles PopupMenu.Opening
        ' Save Profile is enabled only when the profile has changed, and Save Profile As only when
        ' the current profile has a name.
        mnuSaveProfile.Enabled = mParent.ProfileChanged
        mnuSaveProfileAs.Enabled = mParent.mProfile.ProfileName.Length > 0
    End Sub

    Private Sub mnuSaveProfile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSaveProfile.Click
        mParent.SaveProfile(False)
    End Sub

    Private Sub mnuSaveProfileAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSaveProfileAs.Click
        mParent.SaveProfile(True)
    End Sub

    Private Sub mnuExportData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExportData.Click
        ' Export is handled by the parent's export button handler, so the menu and the button
        ' behave the same way.
        mParent.btnExport_Click(Me, Nothing)
    End Sub

#End Region

End Class
