Public Class clsWSOProfile

    Private Const DELIMITER As String = "|"

    ''' <summary>
    ''' One profile entry. Index 0 or 1 means a row of filter grid 0 or 1, 2 means a selected column
    ''' and 3 means a sort column. RowData is the item number in mParent.mItems. Checked is used
    ''' only for sort entries, where Checked means descending.
    ''' </summary>
    Private Structure mSave
        Public Index As Integer
        Public RowData As Integer
        Public FromValue As String
        Public ToValue As String
        Public Checked As C1.Win.C1FlexGrid.CheckEnum
    End Structure

    ''' <summary>
    ''' Element 0 is never filled, so entries run from 1 to UBound and ReDim mSaves(0) means an
    ''' empty profile.
    ''' </summary>
    Private mSaves() As mSave
    ''' <summary>
    ''' Set only by ValidProfile, when the profile's data set is 504 and the parent reports fixed
    ''' asset additional columns as available.
    ''' </summary>
    Private mblnAddAdditionalFields As Boolean
    Private mblnIsOpened As Boolean
    Private mblnReadOnly As Boolean
    Private mstrFileName As String
    Private mstrProfileName As String
    ''' <summary>
    ''' Opened, ValidProfile, Saved and Output all dereference this, so SetParent must be called
    ''' before any of them.
    ''' </summary>
    Private mParent As ucFMAWSO

    Friend WriteOnly Property SetParent() As ucFMAWSO
        Set(ByVal value As ucFMAWSO)
            mParent = value
        End Set
    End Property

    Friend Property IsOpened() As Boolean
        Get
            Return mblnIsOpened
        End Get
        Set(ByVal Value As Boolean)
            mblnIsOpened = Value
        End Set
    End Property

    Friend Property IsReadOnly() As Boolean
        Get
            Return mblnReadOnly
        End Get
        Set(ByVal Value As Boolean)
            mblnReadOnly = Value
        End Set
    End Property

    Friend Property FileName() As String
        Get
            Return mstrFileName
        End Get
        Set(ByVal Value As String)
            mstrFileName = Value
        End Set
    End Property

    Friend Property ProfileName() As String
        Get
            Return mstrProfileName
        End Get
        Set(ByVal Value As String)
            mstrProfileName = Value
        End Set
    End Property

    ''' <summary>
    ''' Drops all loaded entries and clears the file and profile state.
    ''' </summary>
    Friend Sub Reset()
        ReDim mSaves(0)
        Me.FileName = ""
        Me.ProfileName = ""
        Me.IsOpened = False
        Me.IsReadOnly = False
    End Sub

    ''' <summary>
    ''' Returns True only when it runs to the end. Each early Exit Function leaves the result False
    ''' and puts the reason in Msg. With Undo set, mSaves is not reloaded, so the entries from the
    ''' previous load are checked and applied again.
    ''' </summary>
    Friend Function Opened(Optional ByVal Filename As String = "", Optional ByVal Undo As Boolean = False,
                           Optional ByRef Msg As String = "") As Boolean

        Dim i As Integer
        Dim iCount As Integer
        Dim iRow As Integer
        Dim iShowCheck As Integer = 1

        If Undo = False Then
            ' Entries are cleared before ValidProfile appends to them, so a rejected file leaves
            ' no entries behind.
            ReDim mSaves(0)
            If Len(Filename) > 0 Then
                If Not ValidProfile(Filename) Then
                    Msg = LGS("litRestrictedData", "The requested Profile is for a non-accessible Data Set.")
                    Exit Function
                End If
            Else
                Me.FileName = ""
                Me.ProfileName = ""
                Me.IsOpened = False
                Me.IsReadOnly = False
            End If
        End If
        ' A non-empty Filename acts as True here, so the company checks run only when a file name
        ' is passed.
        If Len(Filename) Then
            ' Counts the companies in filter grid 1, meaning its entries for item 1. A single
            ' value (From = To) counts 1 and a range counts 2. For example, one row from 3 to 3
            ' passes, but one row from 3 to 5 gives iCount 2 and is checked further.
            For i = 1 To UBound(mSaves)
                If mSaves(i).Index = 1 Then
                    If mSaves(i).RowData = 1 Then
                        iCount += 1
                        If mSaves(i).FromValue <> mSaves(i).ToValue Then
                            iCount += 1
                        End If
                    End If
                End If
            Next i
            If iCount > 1 Then
                ' Only company filter modes D and G accept more than one company. Mode D skips the
                ' range check below, so only mode G is bounded by the parent's company range.
                If gstrCompanyFilter <> "D" And gstrCompanyFilter <> "G" Then
                    Msg = LGS("litMoreThanOneCompany", "The requested Profile includes more than one Company.")
                    Exit Function
                End If
                If gstrCompanyFilter <> "D" Then
                    For i = 1 To UBound(mSaves)
                        If mSaves(i).Index = 1 Then
                            If mSaves(i).RowData = 1 Then
                                ' Both bounds go through CInt, so a non-numeric company value here
                                ' throws instead of setting Msg.
                                If CInt(mSaves(i).FromValue) < CInt(mParent.CompanyRangeMin) Or CInt(mSaves(i).ToValue) > CInt(mParent.CompanyRangeMax) Then
                                    Msg = LGS("litCompanyOutsideGroup", "The requested Profile includes Companies which are outside your Group.")
                                    Exit Function
                                End If
                            End If
                        End If
                    Next i
                End If
            End If
        End If

        If UBound(mSaves) > 0 Then
            ' Only filter grid 1 is cleared before loading. Grid 0 entries are appended to
            ' whatever that grid already holds.
            mParent.tjfgFilters(1).Clear()
            For i = 1 To UBound(mSaves)
                iRow = mSaves(i).RowData
                ' Moves each saved column from the available list to the selected list. Saved
                ' writes all column entries before sort entries, so clearing the sort grid here on
                ' every column entry does not wipe the sort rows restored later.
                If mSaves(i).Index = 2 Then
                    mParent.tjfgColumns(1).AddItem(mParent.mItems(iRow).Text, iRow, False, 0)
                    mParent.tjfgColumns(0).RemoveItem(iRow)
                    mParent.tjfgSort.Clear()
                ElseIf mSaves(i).Index = 3 Then
                    mParent.tjfgSort.AddItem(mParent.mItems(iRow).Text, iRow, mSaves(i).Checked = C1.Win.C1FlexGrid.CheckEnum.Checked)
                ElseIf mSaves(i).Index = 1 Then
                    ' iShowCheck starts at 1 and stays 1 only through item 1 rows and, when
                    ' ShowAdditionalColumns is on, an item 4 row. For the sequence item 1, item 4,
                    ' item 2, the flags are 1, 1, 0. If item 2 comes first, every row gets 0.
                    If iRow <> 1 Then
                        If Not (mParent.ShowAdditionalColumns And iRow = 4 And iShowCheck = 1) Then iShowCheck = 0
                    End If
                    mParent.tjfgFilters(1).AddItem(mParent.mItems(iRow).Text, mSaves(i).FromValue, mSaves(i).ToValue, iRow, iShowCheck, -1)
                    If iRow > 1 Then iShowCheck = 0
                ElseIf mSaves(i).Index < 1 Then
                    ' Entries from filter grid 0 never get the show check.
                    mParent.tjfgFilters(0).AddItem(mParent.mItems(iRow).Text, mSaves(i).FromValue, mSaves(i).ToValue, iRow, 0, -1)
                End If
            Next i
            mParent.tjfgFilters(1).Redraw()
        End If
        Opened = True

    End Function

    ''' <summary>
    ''' Reads the profile file into mSaves and returns True only if the data-set line names a data
    ''' set the user may access. An empty file returns False. A line that can't be parsed makes CInt
    ''' or Mid throw. The StreamReader is opened outside the Try, so a missing file throws to the
    ''' caller.
    ''' </summary>
    Private Function ValidProfile(ByVal Filename As String) As Boolean

        Dim strConn As String = ""
        Dim strConnTo As String = ""
        Dim strTemp As String = ""
        Dim lPos As Integer
        Dim lIndex As Integer
        Dim lSection As Integer
        Dim s As IO.StreamReader

        s = New IO.StreamReader(Filename)
        Try
            Do While s.Peek() >= 0
                strTemp = s.ReadLine()
                If Len(strTemp) > 0 Then
                    ' The first character of each line is the section number, which matches the
                    ' Index written by Output.
                    If lSection <> Left(strTemp, 1) Then
                        lSection = CInt(Left(strTemp, 1))
                    End If
                    ' Drops the section digit so the rest of the line starts with its first field.
                    strTemp = Right(strTemp, Len(strTemp) - 1)
                    If lSection = 0 Then
                        'standard section
                        lPos = InStr(1, strTemp, DELIMITER)
                        ' Splits the line into the data-set ID and the two format markers that
                        ' Output writes. Only whether each marker is non-empty matters below.
                        If lPos > 0 Then
                            lPos = InStr(1, strTemp, DELIMITER)
                            strConn = Mid(strTemp, lPos + 1)
                            strTemp = Mid(strTemp, 1, lPos - 1)
                            lPos = InStr(1, strConn, DELIMITER)
                            If lPos > 0 Then
                                strConnTo = Mid(strConn, lPos + 1)
                                strConn = Mid(strConn, 1, lPos - 1)
                            End If
                        End If
                        ' On any data-set line for a data set outside the user's list, it stops
                        ' reading at once and returns False.
                        If mParent.tjfgDataSets.IsUserData(CInt(Trim(strTemp))) Then
                            Application.DoEvents()
                            mblnAddAdditionalFields = ("504" = Trim(strTemp)) And (mParent.FixedAssetAdditionalColumnsAvailable() = True)
                            ValidProfile = True
                        Else
                            ValidProfile = False
                            Exit Function
                        End If
                    Else
                        lPos = InStr(1, strTemp, DELIMITER)
                        ' A negative item number marks filter grid 0. The absolute value is used
                        ' for the visibility test.
                        lIndex = CInt(Mid(strTemp, 1, lPos - 1))
                        If lIndex < 0 Then
                            lIndex = lIndex * -1
                        End If
                        ' Entries for items that are not visible are skipped without any message.
                        If mParent.mItems(lIndex).Visible Then
                            ReDim Preserve mSaves(UBound(mSaves) + 1)
                            mSaves(UBound(mSaves)).Index = lSection
                            mSaves(UBound(mSaves)).RowData = CInt(Mid(strTemp, 1, lPos - 1))
                            strTemp = Right(strTemp, Len(strTemp) - lPos)
                            ' A negative RowData turns the entry into Index 0, which is how grid 0
                            ' filters come back from section 1 lines.
                            If mSaves(UBound(mSaves)).RowData < 0 Then
                                mSaves(UBound(mSaves)).RowData = mSaves(UBound(mSaves)).RowData * -1
                                mSaves(UBound(mSaves)).Index = 0
                            End If
                            If mSaves(UBound(mSaves)).Index <= 1 Then
                                ' Numeric values are rescaled only when the numeric marker was
                                ' present. Otherwise the stored text is used as is. The same
                                ' applies to dates and the date marker.
                                If (mParent.mItems(mSaves(UBound(mSaves)).RowData).DataType = ucWSODataSets.DataTypes.flexDTCurrency Or mParent.mItems(mSaves(UBound(mSaves)).RowData).DataType = ucWSODataSets.DataTypes.flexDTDecimal) And Len(strConn) > 0 Then
                                    lPos = InStr(1, strTemp, DELIMITER)
                                    mSaves(UBound(mSaves)).FromValue = FormatNumericOpen(Mid(strTemp, 1, lPos - 1))
                                    strTemp = Right(strTemp, Len(strTemp) - lPos)
                                    lPos = InStr(1, strTemp, DELIMITER)
                                    mSaves(UBound(mSaves)).ToValue = FormatNumericOpen(Mid(strTemp, 1, lPos - 1))
                                ElseIf mParent.mItems(mSaves(UBound(mSaves)).RowData).DataType = ucWSODataSets.DataTypes.flexDTDate And Len(strConnTo) > 0 Then
                                    lPos = InStr(1, strTemp, DELIMITER)
                                    mSaves(UBound(mSaves)).FromValue = FormatDateOpen(Mid(strTemp, 1, lPos - 1))
                                    strTemp = Right(strTemp, Len(strTemp) - lPos)
                                    lPos = InStr(1, strTemp, DELIMITER)
                                    mSaves(UBound(mSaves)).ToValue = FormatDateOpen(Mid(strTemp, 1, lPos - 1))
                                Else
                                    lPos = InStr(1, strTemp, DELIMITER)
                                    mSaves(UBound(mSaves)).FromValue = Mid(strTemp, 1, lPos - 1)
                                    strTemp = Right(strTemp, Len(strTemp) - lPos)
                                    lPos = InStr(1, strTemp, DELIMITER)
                                    mSaves(UBound(mSaves)).ToValue = Mid(strTemp, 1, lPos - 1)
                                End If
                            Else
                                ' For column and sort entries, the first character after the item
                                ' number is the stored CheckEnum value.
                                mSaves(UBound(mSaves)).Checked = CInt(Left(strTemp, 1))
                            End If
                        End If
                    End If
                End If
            Loop
        Finally
            s.Close()
        End Try

    End Function

    ''' <summary>
    ''' Rebuilds mSaves from the current screen and writes it out. The order is filters, then
    ''' columns, then sort, and Opened relies on that order.
    ''' </summary>
    Friend Function Saved(ByVal Filename As String) As Boolean

        Dim i As Integer
        Dim iRow As Integer
        Dim c1FG As C1.Win.C1FlexGrid.C1FlexGrid
        Dim tjfgFilter As ucWSOFilters

        ReDim mSaves(0)
        ' Only filter rows with a non-empty column 1 are saved. Both grids are written as Index 1,
        ' and grid 0 is marked by negating its item number.
        For iRow = 0 To 1
            tjfgFilter = mParent.tjfgFilters(iRow)
            With tjfgFilter
                For i = .RowsFixed To .RowsCount - 1
                    If Len(.Item(i, 1)) > 0 Then
                        ReDim Preserve mSaves(UBound(mSaves) + 1)
                        If iRow < 1 Then
                            mSaves(UBound(mSaves)).Index = 1
                            mSaves(UBound(mSaves)).RowData = .UserData(i) * -1
                        Else
                            mSaves(UBound(mSaves)).Index = iRow
                            mSaves(UBound(mSaves)).RowData = .UserData(i)
                        End If
                        ' Any delimiter inside a value becomes a space so it can't split the
                        ' fields on reload.
                        mSaves(UBound(mSaves)).FromValue = Replace(.Item(i, 1), DELIMITER, " ")
                        mSaves(UBound(mSaves)).ToValue = Replace(.Item(i, 2), DELIMITER, " ")
                    End If
                Next i
            End With
        Next iRow
        c1FG = mParent.tjfgColumns(1).c1FlexGrid
        With c1FG
            For i = .Rows.Fixed To .Rows.Count - 1
                ReDim Preserve mSaves(UBound(mSaves) + 1)
                mSaves(UBound(mSaves)).Index = 2
                mSaves(UBound(mSaves)).RowData = .Rows(i).UserData
                mSaves(UBound(mSaves)).Checked = C1.Win.C1FlexGrid.CheckEnum.None
            Next i
        End With
        c1FG = mParent.tjfgSort.c1FlexGrid
        With c1FG
            For i = .Rows.Fixed To .Rows.Count - 1
                ReDim Preserve mSaves(UBound(mSaves) + 1)
                mSaves(UBound(mSaves)).Index = 3
                mSaves(UBound(mSaves)).RowData = .Rows(i).UserData
                ' A row counts as descending only when its cell image is the very same object as
                ' the descending button's image.
                If .GetCellImage(i, 1) Is mParent.tjfgSort.btnDescending.Image Then
                    mSaves(UBound(mSaves)).Checked = C1.Win.C1FlexGrid.CheckEnum.Checked
                Else
                    mSaves(UBound(mSaves)).Checked = C1.Win.C1FlexGrid.CheckEnum.Unchecked
                End If
            Next i
        End With
        Saved = Output(Filename, mParent.DataSetId)

    End Function

    ''' <summary>
    ''' Writes one data-set line, then one line per entry. For example, a grid 0 text filter on item
    ''' 5 from A to B is written as 1-5|A|B|. Returns False after showing the error if writing
    ''' fails. A failure to open the file is thrown to the caller.
    ''' </summary>
    Private Function Output(ByVal Filename As String, ByVal ID As Integer) As Boolean

        Dim strTemp As String = ""
        Dim s As IO.StreamWriter
        Dim i As Integer
        Dim iCol As Integer

        s = New IO.StreamWriter(Filename)
        Try
            ' The data-set line is section 0 followed by the ID and the two markers that
            ' ValidProfile checks.
            strTemp = 0 & ID & "|###000|YYYYMMDD"
            s.WriteLine(strTemp)
            For i = 1 To UBound(mSaves)
                strTemp = mSaves(i).RowData & DELIMITER
                iCol = mSaves(i).RowData
                If iCol < 0 Then
                    iCol = iCol * -1
                End If
                If mSaves(i).Index = 1 Then
                    If mParent.mItems(iCol).DataType = ucWSODataSets.DataTypes.flexDTDate Then
                        strTemp &= FormatDateSave(mSaves(i).FromValue) & DELIMITER & FormatDateSave(mSaves(i).ToValue) & DELIMITER
                    ElseIf mParent.mItems(iCol).DataType = ucWSODataSets.DataTypes.flexDTCurrency Or mParent.mItems(iCol).DataType = ucWSODataSets.DataTypes.flexDTDecimal Then
                        strTemp &= FormatNumericSave(mSaves(i).FromValue) & DELIMITER & FormatNumericSave(mSaves(i).ToValue) & DELIMITER
                    Else
                        strTemp &= mSaves(i).FromValue & DELIMITER & mSaves(i).ToValue & DELIMITER
                    End If
                Else
                    ' Column and sort entries store only the CheckEnum value as an integer.
                    strTemp &= mSaves(i).Checked & DELIMITER
                End If
                ' The Index digit goes in front of the line last, after the item number, so it
                ' becomes the section number read back by ValidProfile.
                strTemp = mSaves(i).Index & strTemp
                s.WriteLine(strTemp)
            Next i
            Output = True
        Catch ex As Exception
            MsgBoxTJ(Err.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Output = False
        Finally
            s.Close()
        End Try

    End Function

    ''' <summary>
    ''' Parses the date with the current culture and writes it as a four-digit year followed by a
    ''' two-digit month and day, which FormatDateOpen reads by position.
    ''' </summary>
    Private Function FormatDateSave(ByRef DateString As String) As String
        Dim dt As Date = CDate(DateString)
        FormatDateSave = Year(dt) & Format(Month(dt), "00") & Format(DateAndTime.Day(dt), "00")
    End Function

    ''' <summary>
    ''' Expects exactly that eight-digit layout and returns the date in the current culture's short
    ''' date format.
    ''' </summary>
    Private Function FormatDateOpen(ByRef DateString As String) As String
        FormatDateOpen = Format(DateSerial(CInt(Mid(DateString, 1, 4)), CInt(Mid(DateString, 5, 2)), CInt(Mid(DateString, 7, 2))), "Short Date")
    End Function

    ''' <summary>
    ''' Stores the value as hundredths, so 1,234.56 becomes 123456. Values whose hundredths exceed
    ''' the Int32 range make CInt throw.
    ''' </summary>
    Private Function FormatNumericSave(ByVal NumberString As String) As String
        FormatNumericSave = Format(CInt(CType((CDec(NumberString) * 100), Int64)), "0")
    End Function

    ''' <summary>
    ''' Reverses FormatNumericSave, so 123456 becomes 1,234.56 with grouping and two decimals.
    ''' </summary>
    Private Function FormatNumericOpen(ByRef NumberString As String) As String
        FormatNumericOpen = Format(CDec(NumberString) / 100, "#,##0.00")
    End Function

End Class
