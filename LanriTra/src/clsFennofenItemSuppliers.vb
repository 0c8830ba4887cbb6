Imports System.Data.OleDb

''' <summary>
''' Builds the commands for FENNOFEN.ITEM_SUPPLIERS, whose rows are identified by ITEM_ID and
''' SUPPLIER_ID together. SelectCmd fills the column and value lists that InsertCmd reuses, and
''' UpdateData fills the SET text that UpdateCmd reuses. Each pair must therefore run in that order
''' on the same instance.
''' </summary>
Public Class clsFennofenItemSuppliers
    Private mstrItemId As String = ""
    Private mstrSupplierId As String = ""
    ''' <summary>
    ''' Column list in GetField order. SelectCmd rebuilds it and InsertCmd reuses it.
    ''' </summary>
    Private mstrColList As String = ""
    ''' <summary>
    ''' Accumulated COLUMN=token pairs from UpdateData, embedded by UpdateCmd.
    ''' </summary>
    Private mstrUpdate As String = ""
    ''' <summary>
    ''' Tokens matching mstrColList position for position, used as the INSERT VALUES list.
    ''' </summary>
    Private mstrValues As String = ""
    ''' <summary>
    ''' Highest GetField index, so loops running 0 To mintFields cover six columns, ITEM_ID through
    ''' UPDATE_ID.
    ''' </summary>
    Private mintFields As Integer = 5
    ''' <summary>
    ''' Maps a column name, ignoring case, to its tilde-wrapped token of parameter name, type
    ''' number, size and column. An unknown name returns an empty string.
    ''' </summary>
    Private Function GetValue(ByVal ColName As String) As String
        Select Case ColName.ToUpper
            Case "ITEM_ID"
                Return "~ItemId," & OleDbType.Numeric & ",10,ITEM_ID~"
            Case "SUPPLIER_ID"
                Return "~SupplierId," & OleDbType.Numeric & ",10,SUPPLIER_ID~"
            Case "SUPPLIER_CODE"
                Return "~SupplierCode," & GetOLEDBVarChar & ",20,SUPPLIER_CODE~"
            Case "APPROVED_CURRENCY"
                Return "~ApprovedCurrency," & GetOLEDBVarChar & ",3,APPROVED_CURRENCY~"
            Case "APPROVED_PRICE"
                Return "~ApprovedPrice," & OleDbType.Decimal & ",13,APPROVED_PRICE~"
            Case "UPDATE_ID"
                Return "~UpdateId," & OleDbType.Numeric & ",10,UPDATE_ID~"
            Case Else
                Return ""
        End Select
    End Function
    ''' <summary>
    ''' Both key columns come first, so the INSERT always carries the full key from the row and the
    ''' database assigns nothing.
    ''' </summary>
    Private Function GetField(ByVal Index As Integer) As String
        Select Case Index
            Case 0
                Return "ITEM_ID"
            Case 1
                Return "SUPPLIER_ID"
            Case 2
                Return "SUPPLIER_CODE"
            Case 3
                Return "APPROVED_CURRENCY"
            Case 4
                Return "APPROVED_PRICE"
            Case 5
                Return "UPDATE_ID"
            Case Else
                Return ""
        End Select
    End Function
    Friend Function SelectCmd(ByVal connection As OleDbConnection, ByVal transaction As OleDbTransaction, ByVal ItemId As Integer, ByVal SupplierId As Integer) As OleDbCommand
        Dim strColName As String = ""
        Dim strSQL As String
        Dim cmd As OleDbCommand

        mstrItemId = ItemId.ToString
        mstrSupplierId = SupplierId.ToString
        ' The lists are rebuilt from empty on every call. They always include ITEM_ID and
        ' SUPPLIER_ID.
        mstrColList = ""
        mstrValues = ""
        For intCount As Integer = 0 To mintFields
            strColName = GetField(intCount)
            If mstrColList.Length > 0 Then
                mstrColList &= ","
                mstrValues &= ","
            End If
            mstrColList &= strColName
            mstrValues &= GetValue(strColName)
        Next

        ' The two ? placeholders are filled by position: ItemId first, then SupplierId, matching
        ' the order the parameters are added below. Swapping the two AddWithValue calls would swap
        ' the values.
        strSQL = "SELECT " & mstrColList & " FROM FENNOFEN.ITEM_SUPPLIERS WHERE ITEM_ID=? AND SUPPLIER_ID=?"
        cmd = New OleDbCommand(SQLSpecificDB(strSQL), connection, transaction)
        cmd.Parameters.AddWithValue("@ItemId", ItemId)
        cmd.Parameters.AddWithValue("@SupplierId", SupplierId)
        GenerateParamsOleDbSQLCommand(cmd)
        Return cmd
    End Function
    Friend Function InsertCmd(ByVal connection As OleDbConnection, ByVal transaction As OleDbTransaction) As OleDbCommand
        Dim strSQL As String
        Dim cmd As OleDbCommand

        ' Unlike the items insert, no identity value is read back, because both key values are
        ' already in the VALUES tokens.
        strSQL = "INSERT INTO FENNOFEN.ITEM_SUPPLIERS (" & mstrColList & ") " & _
            "VALUES (" & mstrValues & ")"
        cmd = New OleDbCommand(SQLSpecificDB(strSQL), connection, transaction)
        GenerateParamsOleDbSQLCommand(cmd)
        Return cmd
    End Function
    Friend Function UpdateCmd(ByVal connection As OleDbConnection, ByVal transaction As OleDbTransaction) As OleDbCommand
        Dim strSQL As String
        Dim cmd As OleDbCommand

        ' Both key tokens must match, so only the single row for that item and supplier pair is
        ' changed.
        strSQL = "UPDATE FENNOFEN.ITEM_SUPPLIERS SET " & _
                  mstrUpdate & _
                  " WHERE ITEM_ID = " & GetValue("ITEM_ID") & " AND SUPPLIER_ID = " & GetValue("SUPPLIER_ID")
        cmd = New OleDbCommand(SQLSpecificDB(strSQL), connection, transaction)
        GenerateParamsOleDbSQLCommand(cmd)
        Return cmd
    End Function
    Friend Function DeleteCmd(ByVal connection As OleDbConnection, ByVal transaction As OleDbTransaction) As OleDbCommand
        Dim strSQL As String
        Dim cmd As OleDbCommand

        ' Deletes by the same two key tokens as UpdateCmd. It does not depend on SelectCmd or
        ' UpdateData having run.
        strSQL = "DELETE FROM FENNOFEN.ITEM_SUPPLIERS WHERE ITEM_ID = " & GetValue("ITEM_ID") & " AND SUPPLIER_ID = " & GetValue("SUPPLIER_ID")
        cmd = New OleDbCommand(SQLSpecificDB(strSQL), connection, transaction)
        GenerateParamsOleDbSQLCommand(cmd)
        Return cmd
    End Function
    ''' <summary>
    ''' Fills a six-value row by GetField position, leaving missing or Nothing entries as DBNull.
    ''' For example, {ITEM_ID: 5, SUPPLIER_ID: 12, APPROVED_PRICE: 9.5} gives [5, 12, DBNull,
    ''' DBNull, 9.5, DBNull]. Key matching is case-sensitive and the result is always True.
    ''' </summary>
    Friend Function InsertData(ByRef dt As DataTable, ByVal dict As Dictionary(Of String, Object)) As Boolean
        Dim strFieldName As String = ""
        Dim data As Object()

        ReDim data(mintFields)
        For intIdx As Integer = 0 To mintFields
            strFieldName = GetField(intIdx)
            data(intIdx) = DBNull.Value
            For i As Integer = 0 To dict.Count - 1
                If strFieldName = dict.Keys(i) Then
                    If dict.Values(i) Is Nothing Then
                    Else
                        data(intIdx) = dict.Values(i)
                    End If
                    Exit For
                End If
            Next
        Next
        dt.Rows.Add(data)
        Return True
    End Function
    ''' <summary>
    ''' Sets each dict entry on the first row of dt and adds every key to the SET clause, changed or
    ''' not. Returns False only when dict is empty.
    ''' </summary>
    Friend Function UpdateData(ByRef dt As DataTable, ByVal dict As Dictionary(Of String, Object)) As Boolean
        Dim blnChanges As Boolean = False
        Dim strFieldname As String = ""
        Dim objValue As Object

        mstrUpdate = ""
        For i As Integer = 0 To dict.Count - 1
            strFieldname = dict.Keys(i)
            objValue = dict.Values(i)
            ' Nothing, DBNull and zero-length values such as an empty string are all written as
            ' DBNull.
            If objValue Is Nothing Then
                dt.Rows(0)(strFieldname) = DBNull.Value
            ElseIf IsDBNull(objValue) Then
                dt.Rows(0)(strFieldname) = DBNull.Value
            ElseIf Len(objValue) = 0 Then
                dt.Rows(0)(strFieldname) = DBNull.Value
            Else
                dt.Rows(0)(strFieldname) = objValue
            End If

            If mstrUpdate.Length > 0 Then
                mstrUpdate &= ", "
            End If
            ' A key unknown to GetValue still adds "COLUMN=" here, with an empty token after it.
            mstrUpdate += strFieldname & "="
            mstrUpdate += GetValue(strFieldname)

            blnChanges = True
        Next
        Return blnChanges
    End Function
End Class
