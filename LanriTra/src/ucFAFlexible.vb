Option Explicit On

''' <summary>
''' Panel with twenty numbered slots, each owning one label and four inputs, of which at most one is
''' shown. ReloadData must run first, because it fills the per-slot arrays that RefreshData,
''' ValidData, DataChanged, GetValue and the Get accessors read. Called before it, they see an empty
''' type in every slot and skip it.
''' </summary>
Public Class ucFAFlexible

#Region "Declares"

    ''' <summary>
    ''' Type codes as stored in ASSET_FLEX_TYPE. Several methods below test the same letters written
    ''' as literals, so a change here must be repeated there.
    ''' </summary>
    Private Const FieldTypeChar As String = "C"
    Private Const FieldTypeDate As String = "D"
    Private Const FieldTypeList As String = "L"
    Private Const FieldTypeNum As String = "N"

    ''' <summary>
    ''' Per-slot definition arrays, indexed 1 to 20 by ASSET_FLEX_SEQ; element 0 is never written or
    ''' read. A slot whose type is "" has no definition and fails every type test below.
    ''' </summary>
    Private mstrFlexName(20) As String
    Private mstrFlexType(20) As String
    ''' <summary>
    ''' Range bounds for numeric slots, already converted by NumberFromFMA with the slot's decimal
    ''' places.
    ''' </summary>
    Private mdblFlexMax(20) As Double
    Private mdblFlexMin(20) As Double
    Private mintFlexId(20) As Integer
    Private mintDecPls(20) As Integer

    ''' <summary>
    ''' Maps a slot number to its fixed designer control so loops can address the twenty controls by
    ''' index. Any index outside 1 to 20 returns Nothing. The four functions below follow the same
    ''' pattern for the other input kinds.
    ''' </summary>
    Friend Function lblData(ByVal Index As Integer) As Label
        Select Case Index
            Case 1
                lblData = lblData_1
            Case 2
                lblData = lblData_2
            Case 3
                lblData = lblData_3
            Case 4
                lblData = lblData_4
            Case 5
                lblData = lblData_5
            Case 6
                lblData = lblData_6
            Case 7
                lblData = lblData_7
            Case 8
                lblData = lblData_8
            Case 9
                lblData = lblData_9
            Case 10
                lblData = lblData_10
            Case 11
                lblData = lblData_11
            Case 12
                lblData = lblData_12
            Case 13
                lblData = lblData_13
            Case 14
                lblData = lblData_14
            Case 15
                lblData = lblData_15
            Case 16
                lblData = lblData_16
            Case 17
                lblData = lblData_17
            Case 18
                lblData = lblData_18
            Case 19
                lblData = lblData_19
            Case 20
                lblData = lblData_20
            Case Else
                lblData = Nothing
        End Select
    End Function

    Friend Function tjcboData(ByVal Index As Integer) As ucTJCombo
        Select Case Index
            Case 1
                tjcboData = tjcboData_1
            Case 2
                tjcboData = tjcboData_2
            Case 3
                tjcboData = tjcboData_3
            Case 4
                tjcboData = tjcboData_4
            Case 5
                tjcboData = tjcboData_5
            Case 6
                tjcboData = tjcboData_6
            Case 7
                tjcboData = tjcboData_7
            Case 8
                tjcboData = tjcboData_8
            Case 9
                tjcboData = tjcboData_9
            Case 10
                tjcboData = tjcboData_10
            Case 11
                tjcboData = tjcboData_11
            Case 12
                tjcboData = tjcboData_12
            Case 13
                tjcboData = tjcboData_13
            Case 14
                tjcboData = tjcboData_14
            Case 15
                tjcboData = tjcboData_15
            Case 16
                tjcboData = tjcboData_16
            Case 17
                tjcboData = tjcboData_17
            Case 18
                tjcboData = tjcboData_18
            Case 19
                tjcboData = tjcboData_19
            Case 20
                tjcboData = tjcboData_20
            Case Else
                tjcboData = Nothing
        End Select
    End Function

    Friend Function tjdatData(ByVal Index As Integer) As ucTJDate
        Select Case Index
            Case 1
                tjdatData = tjdatData_1
            Case 2
                tjdatData = tjdatData_2
            Case 3
                tjdatData = tjdatData_3
            Case 4
                tjdatData = tjdatData_4
            Case 5
                tjdatData = tjdatData_5
            Case 6
                tjdatData = tjdatData_6
            Case 7
                tjdatData = tjdatData_7
            Case 8
                tjdatData = tjdatData_8
            Case 9
                tjdatData = tjdatData_9
            Case 10
                tjdatData = tjdatData_10
            Case 11
                tjdatData = tjdatData_11
            Case 12
                tjdatData = tjdatData_12
            Case 13
                tjdatData = tjdatData_13
            Case 14
                tjdatData = tjdatData_14
            Case 15
                tjdatData = tjdatData_15
            Case 16
                tjdatData = tjdatData_16
            Case 17
                tjdatData = tjdatData_17
            Case 18
                tjdatData = tjdatData_18
            Case 19
                tjdatData = tjdatData_19
            Case 20
                tjdatData = tjdatData_20
            Case Else
                tjdatData = Nothing
        End Select
    End Function

    Friend Function tjnumData(ByVal Index As Integer) As ucTJNumeric
        Select Case Index
            Case 1
                tjnumData = tjnumData_1
            Case 2
                tjnumData = tjnumData_2
            Case 3
                tjnumData = tjnumData_3
            Case 4
                tjnumData = tjnumData_4
            Case 5
                tjnumData = tjnumData_5
            Case 6
                tjnumData = tjnumData_6
            Case 7
                tjnumData = tjnumData_7
            Case 8
                tjnumData = tjnumData_8
            Case 9
                tjnumData = tjnumData_9
            Case 10
                tjnumData = tjnumData_10
            Case 11
                tjnumData = tjnumData_11
            Case 12
                tjnumData = tjnumData_12
            Case 13
                tjnumData = tjnumData_13
            Case 14
                tjnumData = tjnumData_14
            Case 15
                tjnumData = tjnumData_15
            Case 16
                tjnumData = tjnumData_16
            Case 17
                tjnumData = tjnumData_17
            Case 18
                tjnumData = tjnumData_18
            Case 19
                tjnumData = tjnumData_19
            Case 20
                tjnumData = tjnumData_20
            Case Else
                tjnumData = Nothing
        End Select
    End Function

    Friend Function tjtxtData(ByVal Index As Integer) As ucTJTextBox
        Select Case Index
            Case 1
                tjtxtData = tjtxtData_1
            Case 2
                tjtxtData = tjtxtData_2
            Case 3
                tjtxtData = tjtxtData_3
            Case 4
                tjtxtData = tjtxtData_4
            Case 5
                tjtxtData = tjtxtData_5
            Case 6
                tjtxtData = tjtxtData_6
            Case 7
                tjtxtData = tjtxtData_7
            Case 8
                tjtxtData = tjtxtData_8
            Case 9
                tjtxtData = tjtxtData_9
            Case 10
                tjtxtData = tjtxtData_10
            Case 11
                tjtxtData = tjtxtData_11
            Case 12
                tjtxtData = tjtxtData_12
            Case 13
                tjtxtData = tjtxtData_13
            Case 14
                tjtxtData = tjtxtData_14
            Case 15
                tjtxtData = tjtxtData_15
            Case 16
                tjtxtData = tjtxtData_16
            Case 17
                tjtxtData = tjtxtData_17
            Case 18
                tjtxtData = tjtxtData_18
            Case 19
                tjtxtData = tjtxtData_19
            Case 20
                tjtxtData = tjtxtData_20
            Case Else
                tjtxtData = Nothing
        End Select
    End Function

#End Region

    ''' <summary>
    ''' Loads the field definitions for a company and ledger and lays out the slots. Returns True
    ''' only when at least one definition row comes back; with no rows or a Nothing view the result
    ''' stays False and every slot stays hidden and empty. SQL returns the last statement issued,
    ''' which is a list query if a list-type slot ran ReloadList.
    ''' </summary>
    Friend Function ReloadData(ByVal Company As String, ByVal LedgerNo As String, ByRef SQL As String) As Boolean

        Dim lngFlexSeq As Integer
        Dim strFormat As String
        Dim iCount As Integer
        Dim dvCDNV As DataView

        strFormat = ""

        ' --- Reset the Data
        For iCount = 1 To 20
            ' Every slot is reset first, so definitions from an earlier company or ledger do not
            ' survive when the new one has fewer fields.
            mstrFlexName(iCount) = ""
            mstrFlexType(iCount) = ""
            mdblFlexMax(iCount) = 0
            mdblFlexMin(iCount) = 0
            mintFlexId(iCount) = 0
            mintDecPls(iCount) = 0
            lblData(iCount).Visible = False
            tjcboData(iCount).Visible = False
            tjcboData(iCount).SelectedValue = DBNull.Value
            tjdatData(iCount).Visible = False
            tjdatData(iCount).Value = DBNull.Value
            tjnumData(iCount).Visible = False
            tjnumData(iCount).Value = DBNull.Value
            tjtxtData(iCount).Visible = False
            tjtxtData(iCount).Text = ""
        Next

        ' Single quotes in company and ledger are doubled so the values stay inside the SQL string
        ' literals. Only sequences above zero are read, and the ORDER BY fills the slots in
        ' sequence order.
        SQL = "SELECT * FROM QUAVAREX.ASSET_DATA_2F WHERE COMPANY='" & Replace(Company, "'", "''") & "' AND ASSET_LEDGER='" & Replace(LedgerNo, "'", "''") & "' AND ASSET_FLEX_SEQ>0"
        SQL = SQL & " ORDER BY ASSET_FLEX_SEQ"

        ' GetView can return Nothing, which the check below treats like an empty result.
        dvCDNV = GetView(SQLSpecificDB(SQL), True)

        If Not dvCDNV Is Nothing Then

            If dvCDNV.Count > 0 Then

                lngFlexSeq = 0
                For iCount = 0 To dvCDNV.Count - 1

                    With dvCDNV(iCount)

                        ' The sequence number itself picks the slot, so a row with sequence 3
                        ' fills slot 3 whatever its position in the result. Sequences must lie in
                        ' 1 to 20 to fit the arrays and accessors.
                        lngFlexSeq = CNullLng(.Item("ASSET_FLEX_SEQ"))
                        mintFlexId(lngFlexSeq) = CNullLng(.Item("ASSET_FLEX_ID"))
                        mstrFlexName(lngFlexSeq) = CNullStr(.Item("ASSET_FLEX_NAME")).Trim
                        mstrFlexType(lngFlexSeq) = CNullStr(.Item("ASSET_FLEX_TYPE")).Trim

                        ' The label's Tag keeps the bare name and its Text adds a colon, so
                        ' "Colour" displays as "Colour:".
                        lblData(lngFlexSeq).Tag = mstrFlexName(lngFlexSeq)
                        lblData(lngFlexSeq).Text = CStr(lblData(lngFlexSeq).Tag & ":")
                        lblData(lngFlexSeq).Visible = True
                        ' Exactly one input becomes visible per defined slot; an unrecognised type
                        ' code shows only the label.
                        tjtxtData(lngFlexSeq).Visible = (mstrFlexType(lngFlexSeq) = "C")
                        tjdatData(lngFlexSeq).Visible = (mstrFlexType(lngFlexSeq) = "D")
                        tjnumData(lngFlexSeq).Visible = (mstrFlexType(lngFlexSeq) = "N")
                        tjcboData(lngFlexSeq).Visible = (mstrFlexType(lngFlexSeq) = "L")

                        If mstrFlexType(lngFlexSeq) = FieldTypeChar Then

                            tjtxtData(lngFlexSeq).MaxLength = CInt(CNullLng(.Item("ASSET_FLEX_LEN")))
                            ' Width is ten pixels per allowed character, capped at 300. A length
                            ' of 20 gives 200; a length of 40 would give 400 and is cut back to
                            ' 300.
                            tjtxtData(lngFlexSeq).Width = tjtxtData(lngFlexSeq).MaxLength * 10

                            If tjtxtData(lngFlexSeq).Width < 0 Or tjtxtData(lngFlexSeq).Width > 300 Then tjtxtData(lngFlexSeq).Width = 300

                        ElseIf mstrFlexType(lngFlexSeq) = FieldTypeDate Then
                            ' --- Do Nothing

                        ElseIf mstrFlexType(lngFlexSeq) = FieldTypeNum Then

                            mintDecPls(lngFlexSeq) = CInt(CNullLng(.Item("ASSET_FLEX_DEC")))
                            ' Builds the display mask from ASSET_FLEX_LEN and ASSET_FLEX_DEC. With
                            ' length 7 and 2 decimals, "#######" loses two characters to "#####",
                            ' gains ".00" to "#####.00", and the replace turns it into "####0.00"
                            ' so values below one show a leading zero. Lengths above 13 are cut to
                            ' 13 by the source string.
                            strFormat = Strings.Left("#############", CInt(CNullLng(.Item("ASSET_FLEX_LEN"))))
                            If mintDecPls(lngFlexSeq) > 0 Then
                                strFormat = Strings.Left(strFormat, Len(strFormat) - mintDecPls(lngFlexSeq))
                                strFormat = strFormat & "." & Strings.Left("000000000", mintDecPls(lngFlexSeq))
                                strFormat = strFormat.Replace("#.", "0.")
                            End If
                            With tjnumData(lngFlexSeq)
                                ' Ten pixels per mask character, e.g. 80 for "####0.00" or 70 for
                                ' a whole-number mask of seven.
                                .Width = strFormat.Length * 10
                                ' Slots with decimals hold Decimal values; whole-number slots hold
                                ' Long.
                                If mintDecPls(lngFlexSeq) > 0 Then
                                    .DataType = GetType(Decimal)
                                Else
                                    .DataType = GetType(Long)
                                End If
                                .CustomFormat = strFormat
                            End With

                            ' Max and min are stored as text and converted with the slot's decimal
                            ' places, the same function RefreshData applies to stored numbers, so
                            ' ValidData compares values built the same way.
                            strFormat = CNullStr(.Item("ASSET_FLEX_MAX"))
                            mdblFlexMax(lngFlexSeq) = CDbl(NumberFromFMA(strFormat, mintDecPls(lngFlexSeq)))
                            strFormat = CNullStr(.Item("ASSET_FLEX_MIN"))
                            mdblFlexMin(lngFlexSeq) = CDbl(NumberFromFMA(strFormat, mintDecPls(lngFlexSeq)))

                        ElseIf mstrFlexType(lngFlexSeq) = FieldTypeList Then

                            ' SQL is passed on, so after this call the caller's SQL holds the list
                            ' query.
                            ReloadList(Company, LedgerNo, lngFlexSeq, SQL)

                        End If

                    End With
                Next

                ReloadData = True
            End If

        End If

    End Function

    ''' <summary>
    ''' Fills one list slot's combo with the values stored for that field's ASSET_FLEX_ID, sorted.
    ''' It relies on mintFlexId(Index) being set, which ReloadData does before calling it.
    ''' </summary>
    Private Sub ReloadList(ByVal Company As String, ByVal LedgerNo As String, ByVal Index As Integer, ByRef SQL As String)

        Dim dvListData As DataView

        SQL = "SELECT * FROM QUAVAREX.ASSET_DATA_2L WHERE COMPANY='" & Replace(Company, "'", "''") & "' AND ASSET_LEDGER='" & Replace(LedgerNo, "'", "''") & "' AND ASSET_FLEX_ID=" & mintFlexId(Index)

        ' The query is wrapped so one column appears as both CODE and NAME. The combo's value and
        ' displayed text are therefore the same, which lets RefreshData select an entry by stored
        ' text and lets GetValue and DataChanged read it back from Text.
        SQL = "SELECT ASSET_FLEX_DATA as CODE, ASSET_FLEX_DATA as NAME FROM (" & SQL & ") AD2L ORDER BY ASSET_FLEX_DATA"
        dvListData = GetView(SQLSpecificDB(SQL), True)
        If Not dvListData Is Nothing Then
            Call tjcboData(Index).LoadCombo(Company, "", dvListData.ToTable)
        End If

    End Sub

    ''' <summary>
    ''' Fills the defined slots with one asset's stored values. Each input's Tag keeps the value as
    ''' read from the database, and DataChanged later compares against it. An empty AssKey leaves
    ''' every defined slot cleared with an empty Tag.
    ''' </summary>
    Friend Sub RefreshData(ByVal AssKey As String, ByRef SQL As String)

        Dim dvNLDL As DataView
        Dim iCount As Integer
        Dim jCount As Integer

        ' Only slots with a type are cleared here; undefined slots keep whatever ReloadData left.
        For jCount = 1 To 20
            If mstrFlexType(jCount) = "C" Then
                tjtxtData(jCount).Text = ""
                tjtxtData(jCount).Tag = ""
            ElseIf mstrFlexType(jCount) = "D" Then
                tjdatData(jCount).Value = DBNull.Value
                tjdatData(jCount).Tag = ""
            ElseIf mstrFlexType(jCount) = "N" Then
                tjnumData(jCount).Value = DBNull.Value
                tjnumData(jCount).Tag = ""
            ElseIf mstrFlexType(jCount) = "L" Then
                tjcboData(jCount).SelectedValue = DBNull.Value
                tjcboData(jCount).Tag = ""
            End If
        Next

        If AssKey.Length > 0 Then
            SQL = "SELECT * FROM QUAVAREX.ASSET_DATA_2 WHERE ASS_KEY='" & Replace(AssKey, "'", "''") & "' ORDER BY ASSET_FLEX_ID"
            dvNLDL = GetView(SQLSpecificDB(SQL), True)

            If Not dvNLDL Is Nothing Then
                If dvNLDL.Count > 0 Then

                    For iCount = 0 To dvNLDL.Count - 1

                        With dvNLDL(iCount)

                            For jCount = 1 To 20
                                ' Rows are matched to slots by ASSET_FLEX_ID, not by position. A
                                ' row whose ID matches no slot is ignored, and Exit For stops at
                                ' the first matching slot.
                                If mintFlexId(jCount) = CNullLng(.Item("ASSET_FLEX_ID")) Then

                                    If mstrFlexType(jCount) = "C" Then
                                        ' Loaded text passes through GetCharTrans with False;
                                        ' GetValue passes True on the way out.
                                        tjtxtData(jCount).Tag = GetCharTrans(CNullStr(.Item("ASSET_FLEX_DATA")), False)
                                        tjtxtData(jCount).Text = CStr(tjtxtData(jCount).Tag)

                                    ElseIf mstrFlexType(jCount) = "D" Then
                                        tjdatData(jCount).Tag = CNullStr(.Item("ASSET_FLEX_DATA"))
                                        ' An empty stored date leaves the control at DBNull while
                                        ' its Tag stays "".
                                        If Len(tjdatData(jCount).Tag) > 0 Then
                                            tjdatData(jCount).Value = CDate(DateFromFMA(CStr(tjdatData(jCount).Tag)))
                                        End If

                                    ElseIf mstrFlexType(jCount) = "N" Then
                                        ' Numbers come from ASSET_FLEX_NO, not ASSET_FLEX_DATA.
                                        ' The control is set only when IsNumericTJ accepts the
                                        ' stored text; otherwise it stays DBNull while Tag keeps
                                        ' the raw text.
                                        tjnumData(jCount).Tag = CNullStr(.Item("ASSET_FLEX_NO"))
                                        If IsNumericTJ(tjnumData(jCount).Tag) Then
                                            tjnumData(jCount).Value = CDbl(NumberFromFMA(CStr(tjnumData(jCount).Tag), mintDecPls(jCount)))
                                        End If

                                    ElseIf mstrFlexType(jCount) = "L" Then
                                        tjcboData(jCount).Tag = CNullStr(.Item("ASSET_FLEX_DATA"))
                                        If Len(tjcboData(jCount).Tag) > 0 Then
                                            ' Selecting by value works because the combo's CODE
                                            ' column equals the stored text.
                                            tjcboData(jCount).SelectedValue = tjcboData(jCount).Tag
                                        End If

                                    End If

                                    Exit For

                                End If
                            Next

                        End With

                    Next

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Applies to all twenty slots and all four input kinds, shown or hidden. Read-only inputs are
    ''' also taken out of the tab order.
    ''' </summary>
    Friend Sub EnableControls(ByVal Enabled As Boolean)

        Dim iCount As Integer

        For iCount = 1 To 20
            If Enabled Then
                tjcboData(iCount).ReadOnly = False
                tjcboData(iCount).TabStop = True
                tjdatData(iCount).ReadOnly = False
                tjdatData(iCount).TabStop = True
                tjnumData(iCount).ReadOnly = False
                tjnumData(iCount).TabStop = True
                tjtxtData(iCount).ReadOnly = False
                tjtxtData(iCount).TabStop = True
            Else
                tjcboData(iCount).ReadOnly = True
                tjcboData(iCount).TabStop = False
                tjdatData(iCount).ReadOnly = True
                tjdatData(iCount).TabStop = False
                tjnumData(iCount).ReadOnly = True
                tjnumData(iCount).TabStop = False
                tjtxtData(iCount).ReadOnly = True
                tjtxtData(iCount).TabStop = False
            End If
        Next

    End Sub

    ''' <summary>
    ''' Checks only numeric slots that hold a value; empty ones pass. The range is inclusive: with
    ''' min 0 and max 100, 100 passes and 100.5 fails. A slot whose max and min both loaded as 0
    ''' accepts only 0. On the first failure, focus moves to that input, Msg gets a message naming
    ''' the field, and False returns without checking later slots.
    ''' </summary>
    Friend Function ValidData(ByRef Msg As String) As Boolean

        Dim iCount As Integer

        For iCount = 1 To 20
            If mstrFlexType(iCount) = FieldTypeNum Then
                If tjnumData(iCount).Value IsNot DBNull.Value Then
                    If tjnumData(iCount).Value > mdblFlexMax(iCount) Or tjnumData(iCount).Value < mdblFlexMin(iCount) Then
                        tjnumData(iCount).Focus()
                        Msg = LGS("MsgFieldRangeValues", "%1 is not within the acceptable range of values.", TextSuffixes.tsNone, mstrFlexName(iCount), "", False, False, Nothing)
                        Return False
                    End If
                End If
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' Reports whether one slot differs from what RefreshData loaded. ValueFrom is the Tag set at
    ''' load time. ValueTo is the current value as text, or "" for an empty date, number or list.
    ''' Both are handed back to the caller. For an undefined slot both stay "". The result is the
    ''' negation of ValuesAreIdentical.
    ''' </summary>
    Friend Function DataChanged(ByVal Index As Integer, Optional ByRef ValueFrom As String = "", Optional ByRef ValueTo As String = "") As Boolean

        ValueFrom = ""
        ValueTo = ""

        If mstrFlexType(Index) = "C" Then
            ValueFrom = CStr(tjtxtData(Index).Tag)
            ValueTo = (tjtxtData(Index).Text).Trim

        ElseIf mstrFlexType(Index) = "D" Then
            ValueFrom = CStr(tjdatData(Index).Tag)
            If tjdatData(Index).Value IsNot DBNull.Value Then
                ValueTo = CStr(tjdatData(Index).Value)
            End If

        ElseIf mstrFlexType(Index) = "N" Then
            ValueFrom = CStr(tjnumData(Index).Tag)
            If tjnumData(Index).Value IsNot DBNull.Value Then
                ValueTo = CStr(tjnumData(Index).Value)
            End If

        ElseIf mstrFlexType(Index) = "L" Then
            ValueFrom = CStr(tjcboData(Index).Tag)
            ' The displayed text equals the code here because ReloadList loads both from the same
            ' column.
            If tjcboData(Index).Text.Length > 0 Then
                ValueTo = (tjcboData(Index).Text).Trim
            End If

        End If

        Return Not ValuesAreIdentical(ValueFrom, ValueTo)

    End Function

    ''' <summary>
    ''' Slots are numbered 1 to this fixed count, matching the arrays and accessor functions.
    ''' </summary>
    Friend Function AdditionalItemsCount() As Integer

        Return 20

    End Function

    Friend Function GetFlexName(ByVal Index As Integer) As String

        Return mstrFlexName(Index)

    End Function

    ''' <summary>
    ''' Text and list slots both report the string type; only "D" and "N" map to date and decimal.
    ''' </summary>
    Friend Function GetFlexType(ByVal Index As Integer) As ucWSODataSets.DataTypes

        If mstrFlexType(Index) = "D" Then
            Return ucWSODataSets.DataTypes.flexDTDate
        ElseIf mstrFlexType(Index) = "N" Then
            Return ucWSODataSets.DataTypes.flexDTDecimal
        Else
            Return ucWSODataSets.DataTypes.flexDTString
        End If

    End Function

    Friend Function GetFlexId(ByVal Index As Integer) As Integer

        Return mintFlexId(Index)

    End Function

    ''' <summary>
    ''' Reads the text box's MaxLength whatever the slot's type. For a non-text slot this is the
    ''' designer value of 32 or a length set by an earlier load.
    ''' </summary>
    Friend Function GetLength(ByVal Index As Integer) As Integer

        Return tjtxtData(Index).MaxLength

    End Function

    Friend Function GetDecPls(ByVal Index As Integer) As Integer

        Return mintDecPls(Index)

    End Function

    ''' <summary>
    ''' Returns a slot's current value by field name. It returns "" when no slot has that name or
    ''' the input is empty. Text passes through GetCharTrans with True, whereas DataChanged reports
    ''' the raw trimmed text.
    ''' </summary>
    Friend Function GetValue(ByVal ColName As String) As String

        Dim iIndex As Integer
        Dim strValue As String

        iIndex = GetIndex(ColName)

        If iIndex < 0 Then
            Return ""
        End If

        strValue = ""

        If mstrFlexType(iIndex) = "C" Then
            strValue = GetCharTrans(tjtxtData(iIndex).Text.Trim, True)
        ElseIf mstrFlexType(iIndex) = "D" Then
            If Not (tjdatData(iIndex).Value Is DBNull.Value) Then
                strValue = CStr(tjdatData(iIndex).Value)
            End If
        ElseIf mstrFlexType(iIndex) = "N" Then
            If Not (tjnumData(iIndex).Value Is DBNull.Value) Then
                strValue = CStr(tjnumData(iIndex).Value)
            End If
        ElseIf mstrFlexType(iIndex) = "L" Then
            If tjcboData(iIndex).Text.Length > 0 Then
                strValue = (tjcboData(iIndex).Text).Trim
            End If
        End If

        Return strValue

    End Function

    ''' <summary>
    ''' Case-sensitive exact match against the trimmed names stored by ReloadData; returns the first
    ''' matching slot or -1. Undefined slots are named "", so asking for "" returns the first
    ''' undefined slot.
    ''' </summary>
    Friend Function GetIndex(ByVal ColName As String) As Integer

        Dim iCount As Integer

        For iCount = 1 To 20
            If mstrFlexName(iCount) = ColName Then
                Return iCount
            End If
        Next

        Return -1

    End Function

End Class
