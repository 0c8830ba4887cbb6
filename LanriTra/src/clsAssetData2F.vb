Option Strict Off
Option Explicit On

Imports System.Data.OleDb

''' <summary>
''' Holds the column layout of EUROBS.ASSET_DATA_2F, the list of columns to be written next, and the
''' SQL fragments built from that list. Callers run Initialise, then ResetCols, then ColChanged as
''' fields are edited; after that the Data methods change a DataTable and the Cmd methods produce
''' the commands that carry those changes.
''' </summary>
Public Class clsAssetData2F

    Private Const Default_Zeroes As String = "000000000000000"

    ''' <summary>
    ''' Describes one table column: its name, its width from GetSize, its OLE DB type and the
    ''' parameter token that GetParameter builds from those three values.
    ''' </summary>
    Private Structure mColumn
        Dim ColName As String
        Dim ColSize As Integer
        Dim ColType As System.Data.OleDb.OleDbType
        Dim Parameter As String
    End Structure

    ''' <summary>
    ''' Holds every table column except ORDAT_SEQUENCE, in table order; it is filled once by
    ''' Initialise.
    ''' </summary>
    Private mColumns() As mColumn
    ''' <summary>
    ''' Lists the names of the columns tracked for the next write, in the order they were added.
    ''' That order also fixes the order of mstrColList and of the values array in InsertData.
    ''' </summary>
    Private mCols() As String

    ''' <summary>
    ''' These three fragments grow together in AddCol and are cleared only by ResetCols, so they
    ''' always name the same columns in the same order as mCols.
    ''' </summary>
    Private mstrColList As String = ""
    Private mstrValues As String = ""
    Private mstrUpdate As String = ""
    Private mstrSQL As String = ""
    Private mstrCompanyNo As String = ""
    Private mParent As clsFMAFAFlexData = Nothing
    ''' <summary>
    ''' When True, ResetCols tracks every column and SelectCmd returns an empty result with the
    ''' table's shape, ready for a new row.
    ''' </summary>
    Public mblnAddNew As Boolean = False

    Public Enum mStatus As Integer
        mActive = 1
        mInactive = 2
    End Enum

    ''' <summary>
    ''' Builds a token from the most recently added column: its name in lower case with underscores
    ''' removed, its type as a number, its size and its original name. For ASSET_FLEX_ID, with size
    ''' 9, the token is "~assetflexid,&lt;type&gt;,9,ASSET_FLEX_ID~". It only describes the last
    ''' element, so it must be called right after that element is filled.
    ''' </summary>
    Private Function GetParameter() As String
        Return "~" & mColumns(UBound(mColumns)).ColName.ToLower.Replace("_", "") & "," & CStr(mColumns(UBound(mColumns)).ColType) & "," & mColumns(UBound(mColumns)).ColSize & "," & mColumns(UBound(mColumns)).ColName & "~"
    End Function

    Friend Sub Initialise(ByVal Parent As Object, ByVal CompanyNo As String)

        mParent = Parent
        mstrCompanyNo = CompanyNo

        Dim dv As New DataView
        ' The condition is never true, so the query returns no rows but still supplies the column
        ' names and types.
        dv = GetView("Select * From EUROBS.ASSET_DATA_2F Where 1=2", False)

        With dv
            ' Starts with an empty array so that UBound is -1 and the first ReDim Preserve creates
            ' index 0.
            ReDim mColumns(-1)
            For lngColCount As Integer = 0 To .Table.Columns.Count - 1
                Select Case .Table.Columns.Item(lngColCount).ColumnName
                    ' ORDAT_SEQUENCE is left out of mColumns because the commands use it only in
                    ' their WHERE clauses and never write it.
                    Case "ORDAT_SEQUENCE"
                    Case Else
                        ReDim Preserve mColumns(UBound(mColumns) + 1)
                        mColumns(UBound(mColumns)).ColName = .Table.Columns.Item(lngColCount).ColumnName
                        mColumns(UBound(mColumns)).ColSize = GetSize(mColumns(UBound(mColumns)).ColName)

                        If .Table.Columns.Item(lngColCount).DataType Is GetType(String) Then
                            mColumns(UBound(mColumns)).ColType = GetOLEDBVarChar
                        Else
                            mColumns(UBound(mColumns)).ColType &= 131
                        End If

                        ' The type and size must be set before this call, because the token is
                        ' built from them.
                        mColumns(UBound(mColumns)).Parameter = GetParameter()
                End Select
            Next lngColCount
        End With
        dv.Dispose()

    End Sub

    ''' <summary>
    ''' Returns the stored width of each known column. Any other name gives 0.
    ''' </summary>
    Friend Function GetSize(ByVal ColName As String) As Integer

        Select Case ColName
            Case "COMPANY" : Return 3
            Case "ASSET_LEDGER" : Return 3
            Case "ASSET_FLEX_ID" : Return 9
            Case "ASSET_FLEX_SEQ" : Return 2
            Case "ASSET_FLEX_TYPE" : Return 1
            Case "ASSET_FLEX_NAME" : Return 24
            Case "ASSET_FLEX_LEN" : Return 2
            Case "ASSET_FLEX_DEC" : Return 2
            Case "ASSET_FLEX_MIN" : Return 13
            Case "ASSET_FLEX_MAX" : Return 13
            Case "ASSET_FLEX_BWZ" : Return 2
            Case "ASSET_FLEX_SLZ" : Return 2
            Case "STATUS" : Return 1
            Case Else : Return 0
        End Select

    End Function

    ''' <summary>
    ''' Appends one column to mCols and to all three fragments. After COMPANY and then ASSET_LEDGER
    ''' are added, mstrColList is "COMPANY,ASSET_LEDGER" and mstrUpdate is
    ''' "COMPANY=&lt;token&gt;,ASSET_LEDGER=&lt;token&gt;". ResetCols must run first, because UBound
    ''' fails while mCols is still unallocated.
    ''' </summary>
    Friend Sub AddCol(ByVal Col As Integer)
        ReDim Preserve mCols(UBound(mCols) + 1)
        mCols(UBound(mCols)) = mColumns(Col).ColName

        If mstrColList.Length > 0 Then mstrColList &= ","
        mstrColList &= mColumns(Col).ColName

        If mstrValues.Length > 0 Then mstrValues &= ","
        mstrValues &= mColumns(Col).Parameter

        If mstrUpdate.Length > 0 Then mstrUpdate &= ","
        mstrUpdate &= mColumns(Col).ColName & "="
        mstrUpdate &= mColumns(Col).Parameter
    End Sub

    ''' <summary>
    ''' Removes every occurrence of a run of Length zeroes, wherever it appears in Value. For
    ''' example, "000123" with Length 3 becomes "123".
    ''' </summary>
    Friend Function TrimValue(ByVal Value As String,
                              ByVal Length As Integer) As String

        Return Replace(Value, Left(Default_Zeroes, Length), "")

    End Function

    Friend Function GetColName(ByVal Col As Integer) As String

        Return mColumns(Col).ColName

    End Function

    Friend Function GetColSize(ByVal Col As Integer) As Integer

        Return mColumns(Col).ColSize

    End Function

    ''' <summary>
    ''' Returns -1 when no column has this name.
    ''' </summary>
    Friend Function GetColIndex(ByVal ColName As String) As Integer

        For intIndex As Integer = 0 To UBound(mColumns)
            If mColumns(intIndex).ColName = ColName Then Return intIndex
        Next

        Return -1

    End Function

    ''' <summary>
    ''' Adds a column only once, so editing the same field again leaves the fragments unchanged.
    ''' </summary>
    Friend Sub ColChanged(ByVal ColName As String)

        For intIndex As Integer = 0 To UBound(mCols)
            If mCols(intIndex) = ColName Then Exit Sub
        Next

        AddCol(GetColIndex(ColName))

    End Sub

    ''' <summary>
    ''' Converts a stored value to its screen form. Numeric columns go through NumberFromFMA, and
    ''' both an empty string and zero become DBNull. Ledger, type and status become Nothing when
    ''' empty. Columns that are not listed leave Value as it was.
    ''' </summary>
    Friend Sub DataReadFromSource(ByVal ColName As String,
                                   ByVal ValueIn As String,
                                   ByRef Value As Object,
                                   ByVal DecPlaces As Integer)

        Dim intLength As Integer = GetSize(ColName)

        ' If a conversion fails, that assignment is skipped and execution continues with the next
        ' statement.
        On Error Resume Next

        Select Case ColName
            Case "ASSET_FLEX_SEQ",
                 "ASSET_FLEX_LEN",
                 "ASSET_FLEX_DEC",
                 "DISPOSAL_AMOUNT",
                 "ASSET_FLEX_BWZ",
                 "ASSET_FLEX_SLZ"
                If Len(ValueIn) > 0 Then
                    Value = CDec(NumberFromFMA(ValueIn, 0))
                    If Value = 0 Then Value = System.DBNull.Value
                Else
                    Value = System.DBNull.Value
                End If

            Case "ASSET_FLEX_MIN",
                 "ASSET_FLEX_MAX"
                If Len(ValueIn) > 0 Then
                    ' Only the minimum and maximum use the caller's decimal places; the other
                    ' numeric columns are converted with 0.
                    Value = CDec(NumberFromFMA(ValueIn, DecPlaces))
                    If Value = 0 Then Value = System.DBNull.Value
                Else
                    Value = System.DBNull.Value
                End If

            Case "ASSET_FLEX_NAME"
                Value = ValueIn

            Case "ASSET_LEDGER",
                 "ASSET_FLEX_TYPE",
                 "STATUS"
                If Len(ValueIn) > 0 Then
                    Value = ValueIn
                Else
                    Value = Nothing
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Converts a screen value to its stored form, the reverse of DataReadFromSource. Here an empty
    ''' numeric value becomes 0, not DBNull. Columns that are not listed leave Value as it was.
    ''' </summary>
    Friend Sub DataSaveToSource(ByVal ColName As String,
                                ByVal ValueIn As String,
                                ByRef Value As Object,
                                ByVal DecPlaces As Integer)

        Dim intLength As Integer = GetSize(ColName)

        On Error Resume Next

        Select Case ColName
            Case "ASSET_FLEX_SEQ",
                 "ASSET_FLEX_LEN",
                 "ASSET_FLEX_DEC",
                 "DISPOSAL_AMOUNT",
                 "ASSET_FLEX_BWZ",
                 "ASSET_FLEX_SLZ"
                If Len(ValueIn) > 0 Then
                    Value = NumberToFMA(ValueIn, 0)
                Else
                    Value = 0
                End If

            Case "ASSET_FLEX_MIN",
                 "ASSET_FLEX_MAX"
                If Len(ValueIn) > 0 Then
                    Value = NumberToFMA(ValueIn, DecPlaces)
                Else
                    Value = 0
                End If

            Case "ASSET_LEDGER",
                 "ASSET_FLEX_TYPE",
                 "STATUS",
                 "ASSET_FLEX_NAME"
                ' Text longer than the column is cut to its GetSize width, so a 30-character
                ' ASSET_FLEX_NAME keeps its first 24 characters. Empty text is stored as DBNull.
                If Len(ValueIn) > 0 Then
                    If Len(ValueIn) > intLength Then
                        ValueIn = Left(ValueIn, intLength)
                    End If
                    Value = ValueIn
                Else
                    Value = System.DBNull.Value
                End If
        End Select

        ' Upper-cases ledger, type and status but not the name. The DBNull check keeps UCase away
        ' from empty values.
        Select Case ColName
            Case "ASSET_LEDGER",
                 "ASSET_FLEX_TYPE",
                 "STATUS"
                If Not IsDBNull(Value) Then
                    Value = UCase(Value)
                End If
        End Select

    End Sub

    Friend Function SelectCmd(ByVal connection As OleDbConnection,
                            ByVal transaction As OleDbTransaction,
                            ByVal OrdatSequence As Integer) As OleDbCommand

        Dim objCmd As OleDbCommand
        Dim strSQL As String = ""

        ' In add-new mode the query returns no rows but gives a table with the tracked columns,
        ' ready for InsertData. Otherwise it adds ORDAT_SEQUENCE so that UpdateData and DeleteData
        ' can find the row.
        If mblnAddNew Then
            strSQL = "SELECT " & mstrColList & " FROM EUROBS.ASSET_DATA_2F WHERE 1=2"
        Else
            strSQL = "SELECT ORDAT_SEQUENCE"
            If mstrColList.Length > 0 Then strSQL &= "," & mstrColList
            strSQL &= " FROM EUROBS.ASSET_DATA_2F WHERE ORDAT_SEQUENCE = " & OrdatSequence
        End If

        objCmd = New OleDbCommand(SQLSpecificDB(strSQL), connection, transaction)
        GenerateParamsOleDbSQLCommand(objCmd)
        Return objCmd

    End Function

    Friend Function InsertCmd(ByVal connection As OleDbConnection,
                              ByVal transaction As OleDbTransaction) As OleDbCommand

        Dim objCmd As OleDbCommand
        Dim strSQL As String

        ' Uses the column list and tokens built by AddCol, so ResetCols and any ColChanged calls
        ' must come before this.
        strSQL = "INSERT INTO EUROBS.ASSET_DATA_2F (" & mstrColList & ") VALUES (" & mstrValues & ")"

        objCmd = New OleDbCommand(SQLSpecificDB(strSQL), connection, transaction)
        GenerateParamsOleDbSQLCommand(objCmd)
        Return objCmd

    End Function

    Friend Function UpdateCmd(ByVal connection As OleDbConnection,
                              ByVal transaction As OleDbTransaction,
                              ByVal OrdatSequence As Integer) As OleDbCommand

        Dim objCmd As OleDbCommand
        Dim strSQL As String

        ' The SET list holds only the tracked columns, so unchanged columns are not written.
        strSQL = "UPDATE EUROBS.ASSET_DATA_2F SET " & mstrUpdate & " WHERE ORDAT_SEQUENCE = " & OrdatSequence

        objCmd = New OleDbCommand(SQLSpecificDB(strSQL), connection, transaction)
        GenerateParamsOleDbSQLCommand(objCmd)
        Return objCmd

    End Function

    Friend Function DeleteCmd(ByVal connection As OleDbConnection,
                              ByVal transaction As OleDbTransaction,
                              ByVal OrdatSequence As Integer) As OleDbCommand

        Dim objCmd As OleDbCommand
        Dim strSQL As String

        ' Needs no tracked columns; the row is chosen by ORDAT_SEQUENCE alone.
        strSQL = "DELETE FROM EUROBS.ASSET_DATA_2F WHERE ORDAT_SEQUENCE = " & OrdatSequence

        objCmd = New OleDbCommand(SQLSpecificDB(strSQL), connection, transaction)
        GenerateParamsOleDbSQLCommand(objCmd)
        Return objCmd

    End Function

    ''' <summary>
    ''' Clears the tracked columns. In add-new mode it then tracks every column so the insert covers
    ''' all of them; in edit mode the list stays empty until ColChanged adds columns.
    ''' </summary>
    Friend Sub ResetCols()

        mstrColList = ""
        mstrValues = ""
        mstrUpdate = ""
        ReDim mCols(-1)

        For intCol As Integer = 0 To UBound(mColumns)
            GetColName(intCol)
            If mblnAddNew Then AddCol(intCol)
        Next

    End Sub

    Friend Function InsertData(ByRef dt As DataTable, ByVal AssetFlexId As Integer) As Boolean

        Dim intValueDecimals As Integer = 0
        Dim strColName As String = ""
        Dim strValueIn As String = ""

        ' If the parent's decimal-place value is not numeric, the minimum and maximum are
        ' converted with 0 decimals.
        Dim Value2F As String = mParent.GetValue("ASSET_FLEX_DEC")
        If IsNumericTJ(Value2F) Then intValueDecimals = CInt(Value2F)

        Dim values(UBound(mCols)) As Object

        ' Position 0 always receives the company number and the loop starts at 1, so the first
        ' tracked column is expected to be COMPANY.
        values(0) = mstrCompanyNo

        For intCol As Integer = 1 To UBound(mCols)

            strColName = mCols(intCol)
            ' The ID comes from the caller, not from the parent's fields.
            If strColName = "ASSET_FLEX_ID" Then
                values(intCol) = AssetFlexId
                Continue For
            End If

            strValueIn = mParent.GetValue(strColName)
            DataSaveToSource(strColName, strValueIn, values(intCol), intValueDecimals)

        Next intCol

        ' The values are added by position, so the table's columns must follow mCols order, as the
        ' table from SelectCmd in add-new mode does.
        dt.Rows.Add(values)

        Return True

    End Function

    Friend Function UpdateData(ByRef dt As DataTable,
                                ByVal OrdatSequence As Integer,
                                Optional ByVal Row As Integer = 0) As Boolean
        Dim fChanged As Boolean = False
        Dim fChangedInner As Boolean = False

        Dim intValueDecimals As Integer = 0

        Dim strColName As String = ""
        Dim strValueIn As String = ""
        Dim strValueOut As String = ""

        Dim ValueIn As Object = Nothing
        Dim ValueOut As Object = Nothing

        With dt
            For intLoop As Integer = 0 To .Rows.Count - 1
                ' Only the first row whose ORDAT_SEQUENCE matches is updated. If no row matches,
                ' the method returns False.
                If .Rows(intLoop).Item("ORDAT_SEQUENCE") = OrdatSequence Then
                    strValueOut = GetValue("ASSET_FLEX_DEC", Row)
                    If IsNumericTJ(strValueOut) Then intValueDecimals = CInt(strValueOut)

                    For intCol As Integer = 0 To UBound(mCols)
                        strColName = mCols(intCol)

                        ValueIn = .Rows(intLoop).Item(strColName)
                        ' GetValue always sets fChangedInner to True, so every tracked column is
                        ' converted and compared.
                        strValueIn = GetValue(strColName, Row, 0, 0, "", fChangedInner, False)

                        If fChangedInner Then
                            DataSaveToSource(strColName, strValueIn, ValueOut, intValueDecimals)
                            ' Only values that actually differ are written, so the return value
                            ' shows whether the row really changed.
                            If Not ValuesAreIdentical(ValueIn, ValueOut) Then
                                .Rows(intLoop).Item(strColName) = ValueOut
                                fChanged = True
                            End If
                        End If
                    Next intCol

                    Exit For
                End If
            Next intLoop
        End With

        Return fChanged

    End Function

    ''' <summary>
    ''' Marks the first row with this ORDAT_SEQUENCE for deletion and returns whether such a row was
    ''' found.
    ''' </summary>
    Friend Function DeleteData(ByRef dt As DataTable, ByVal OrdatSequence As Integer) As Boolean

        Dim fChanged As Boolean = False

        With dt
            For intRow As Integer = 0 To .Rows.Count - 1
                If .Rows(intRow).Item("ORDAT_SEQUENCE") = OrdatSequence Then
                    .Rows(intRow).Delete()
                    fChanged = True
                    ' Leaving the loop at once matters because deleting a newly added row removes
                    ' it from the collection and shifts the later indexes.
                    Exit For
                End If
            Next intRow
        End With

        Return fChanged

    End Function

    ''' <summary>
    ''' Takes the value from the parent by column name. Row and the other optional arguments are not
    ''' used, apart from Checked, which is always set to True.
    ''' </summary>
    Friend Function GetValue(ByVal ColName As String,
                             ByVal Row As Integer,
                             Optional ByRef RowItem As Integer = 0,
                             Optional ByRef ColSize As Integer = 0,
                             Optional ByRef ColText As String = "",
                             Optional ByRef Checked As Boolean = False,
                             Optional ByRef Cleared As Boolean = False) As String

        Checked = True

        Return mParent.GetValue(ColName)

    End Function

End Class
