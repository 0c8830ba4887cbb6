Imports System.Data.OleDb
Public Class clsFennofenItems

    ''' <summary>
    ''' Comma-separated column names in GetField order. SelectCmd rebuilds this list and InsertCmd
    ''' reuses it as the INSERT column list.
    ''' </summary>
    Private mstrColList As String = ""
    ''' <summary>
    ''' SET clause text made of COLUMN=token pairs. UpdateData rebuilds it and UpdateCmd embeds
    ''' it, so UpdateData must run before UpdateCmd on the same instance.
    ''' </summary>
    Private mstrUpdate As String = ""
    ''' <summary>
    ''' Tokens that line up position for position with mstrColList. InsertCmd uses them as the
    ''' VALUES list, so SelectCmd must have run first on this instance.
    ''' </summary>
    Private mstrValues As String = ""
    ''' <summary>
    ''' Highest index GetField answers for, so loops running 0 To mintFields cover ten columns,
    ''' COMPANY through UPDATE_ID.
    ''' </summary>
    Private mintFields As Integer = 9
    ''' <summary>
    ''' Returns a tilde-wrapped token holding a parameter name, a type number, a size and the column
    ''' name, placed in SQL text where a value belongs. The column match ignores case, and an
    ''' unknown column gives an empty string.
    ''' </summary>
    Private Function GetValue(ByVal ColName As String) As String
        Select Case ColName.ToUpper
            Case "ITEM_ID"
                Return "~ItemId," & OleDbType.Numeric & ",10,ITEM_ID~"
            Case "COMPANY"
                Return "~Company," & GetOLEDBVarChar & ",3,COMPANY~"
            Case "ITEM_CODE"
                Return "~ItemCode," & GetOLEDBVarChar & ",20,ITEM_CODE~"
            Case "ITEM_DESC"
                Return "~ItemDesc," & GetOLEDBVarChar & ",200,ITEM_DESC~"
            Case "ITEM_TYPE"
                Return "~ItemType," & OleDbType.Numeric & ",3,ITEM_TYPE~"
            Case "APPROVED_CURRENCY"
                Return "~ApprovedCurrency," & GetOLEDBVarChar & ",3,APPROVED_CURRENCY~"
            Case "APPROVED_PRICE"
                Return "~ApprovedPrice," & OleDbType.Decimal & ",13,APPROVED_PRICE~"
            Case "EXPENSE_TYPE_ID"
                Return "~ExpenseTypeId," & OleDbType.Numeric & ",10,EXPENSE_TYPE_ID~"
            Case "STYLE"
                Return "~Style," & GetOLEDBVarChar & ",20,STYLE~"
            Case "STATUS"
                Return "~Status," & OleDbType.Numeric & ",3,STATUS~"
            Case "UPDATE_ID"
                Return "~UpdateId," & OleDbType.Numeric & ",10,UPDATE_ID~"
            Case Else
                Return ""
        End Select
    End Function
    ''' <summary>
    ''' Fixed column order shared by the SELECT list, the INSERT lists and the InsertData array.
    ''' ITEM_ID is not part of it.
    ''' </summary>
    Private Function GetField(ByVal Index As Integer) As String
        Select Case Index
            Case 0
                Return "COMPANY"
            Case 1
                Return "ITEM_CODE"
            Case 2
                Return "ITEM_DESC"
            Case 3
                Return "ITEM_TYPE"
            Case 4
                Return "APPROVED_CURRENCY"
            Case 5
                Return "APPROVED_PRICE"
            Case 6
                Return "EXPENSE_TYPE_ID"
            Case 7
                Return "STYLE"
            Case 8
                Return "STATUS"
            Case 9
                Return "UPDATE_ID"
            Case Else
                Return ""
        End Select
    End Function
    ''' <summary>
    ''' With the default ItemId of 0 the select list leaves out ITEM_ID, so the lists kept for
    ''' InsertCmd leave the key to the database. With a positive ItemId, ITEM_ID is appended last to
    ''' both lists.
    ''' </summary>
    Friend Function SelectCmd(ByVal connection As OleDbConnection, ByVal transaction As OleDbTransaction, Optional ByVal ItemId As Integer = 0) As OleDbCommand
        Dim strColName As String = ""
        Dim strSQL As String
        Dim cmd As OleDbCommand

        ' Both lists are rebuilt from empty, so calling this again replaces them rather than
        ' extending them.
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
        If ItemId > 0 Then
            mstrColList &= ",ITEM_ID"
            mstrValues &= "," & GetValue("ITEM_ID")
        End If

        ' The single ? placeholder is filled by position from the parameter added next, even when
        ' ItemId is 0.
        strSQL = "SELECT " & mstrColList & " FROM FENNOFEN.ITEMS WHERE ITEM_ID=?"
        cmd = New OleDbCommand(SQLSpecificDB(strSQL), connection, transaction)
        cmd.Parameters.AddWithValue("@ItemId", ItemId)
        GenerateParamsOleDbSQLCommand(cmd)
        Return cmd
    End Function
    Friend Function InsertCmd(ByVal connection As OleDbConnection, ByVal transaction As OleDbTransaction) As OleDbCommand
        Dim strSQL As String
        Dim cmd As OleDbCommand

        strSQL = "INSERT INTO FENNOFEN.ITEMS (" & mstrColList & ") " & _
            "VALUES (" & mstrValues & ")"
        ' SCOPE_IDENTITY returns the identity value the INSERT just created in this scope. It is
        ' assigned to the KeyId token so the new ITEM_ID can be read back.
        strSQL &= "; Set ~KeyId," & OleDbType.Numeric & ",10,ITEM_ID~ = SCOPE_IDENTITY();"
        cmd = New OleDbCommand(SQLSpecificDB(strSQL), connection, transaction)
        GenerateParamsOleDbSQLCommand(cmd)
        ' Relies on GenerateParamsOleDbSQLCommand having produced a parameter named KeyId from the
        ' token above; looking it up otherwise throws.
        cmd.Parameters("KeyId").Direction = ParameterDirection.Output
        Return cmd
    End Function
    Friend Function UpdateCmd(ByVal connection As OleDbConnection, ByVal transaction As OleDbTransaction) As OleDbCommand
        Dim strSQL As String
        Dim cmd As OleDbCommand

        ' The key is matched through an ITEM_ID token in the same form as the SET values, not a
        ' literal number.
        strSQL = "UPDATE FENNOFEN.ITEMS SET " & _
                  mstrUpdate & _
                  " WHERE ITEM_ID = " & GetValue("ITEM_ID")
        cmd = New OleDbCommand(SQLSpecificDB(strSQL), connection, transaction)
        GenerateParamsOleDbSQLCommand(cmd)
        Return cmd
    End Function
    ''' <summary>
    ''' Builds one row in GetField order and always returns True. A field missing from dict, or
    ''' present with Nothing, stays DBNull, and key comparison is case-sensitive. Values are placed
    ''' by position, so the table's columns must start in the SELECT order.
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
    ''' Writes each dict entry into the first row of dt and adds every key to the SET clause,
    ''' changed or not. For example, {STATUS: 1, UPDATE_ID: 7} gives "STATUS=~Status,131,3,STATUS~,
    ''' UPDATE_ID=~UpdateId,131,10,UPDATE_ID~". Returns True for any non-empty dict.
    ''' </summary>
    Friend Function UpdateData(ByRef dt As DataTable, ByVal dict As Dictionary(Of String, Object)) As Boolean
        Dim blnChanges As Boolean = False
        Dim strFieldname As String = ""
        Dim objValue As Object

        mstrUpdate = ""
        For i As Integer = 0 To dict.Count - 1
            strFieldname = dict.Keys(i)
            objValue = dict.Values(i)
            ' Nothing, DBNull and zero-length values such as an empty string are all stored as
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
