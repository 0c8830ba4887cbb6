Imports System.Data.OleDb

Public Class clsFennofenSuppliers
    ''' <summary>
    ''' Holds the column list that the last SelectCmd call built. InsertCmd reuses it, so SelectCmd
    ''' must run first on the same instance.
    ''' </summary>
    Dim mstrColList As String = ""
    ''' <summary>
    ''' Holds the SET clause that UpdateData builds anew on each call and UpdateCmd uses.
    ''' </summary>
    Dim mstrUpdate As String = ""
    Dim mstrValues As String = ""
    ''' <summary>
    ''' The loops run 0 To mintFields, so 8 gives nine columns, COMPANY through UPDATE_ID. The same
    ''' value sizes the row array in InsertData.
    ''' </summary>
    Dim mintFields As Integer = 8 ' Number of fields EXCLUDING the ID field

    ''' <summary>
    ''' Maps a column to a placeholder token of the form ~name,type,size,column~. The name part
    ''' becomes the parameter name after GenerateParamsOleDbSQLCommand runs, which is why InsertCmd
    ''' can look up "KeyId". Unknown columns give an empty string.
    ''' </summary>
    Private Function GetValue(ColName As String) As String
        Select Case ColName
            Case "SUPPLIER_ID"
                GetValue = "~SupplierId," & OleDbType.Numeric & ",10,SUPPLIER_ID~"
            Case "COMPANY"
                GetValue = "~Company," & GetOLEDBVarChar & ",3,COMPANY~"
            Case "ACCOUNT"
                GetValue = "~Account," & GetOLEDBVarChar & ",7,ACCOUNT~"
            Case "SA_CODE"
                GetValue = "~SACode," & GetOLEDBVarChar & ",1,SA_CODE~"
            Case "ADDRESS_ID"
                GetValue = "~Address," & OleDbType.Numeric & ",10,ADDRESS_ID~"
            Case "ADDRESS_ID_ZENVIVIA"
                GetValue = "~AddressZENVIVIA," & OleDbType.Numeric & ",10,ADDRESS_ID_ZENVIVIA~"
            Case "RESTRICT_ITEMS_ONLY"
                GetValue = "~RestrictItemsOnly," & OleDbType.Numeric & ",1,RESTRICT_ITEMS_ONLY~"
            Case "EXPENSE_TYPE_ID"
                GetValue = "~ExpenseType," & OleDbType.Numeric & ",10,EXPENSE_TYPE_ID~"
            Case "STATUS"
                GetValue = "~Status," & OleDbType.Numeric & ",3,STATUS~"
            Case "UPDATE_ID"
                GetValue = "~UpdateId," & OleDbType.Numeric & ",10,UPDATE_ID~"
            Case Else
                GetValue = ""
        End Select
    End Function

    ''' <summary>
    ''' Sets the fixed column order 0 to 8. SelectCmd and InsertData both depend on it, so
    ''' reordering it changes both the SQL column list and the row layout.
    ''' </summary>
    Private Function GetField(Index As Integer) As String
        Select Case Index
            Case 0
                GetField = "COMPANY"
            Case 1
                GetField = "ACCOUNT"
            Case 2
                GetField = "SA_CODE"
            Case 3
                GetField = "ADDRESS_ID"
            Case 4
                GetField = "ADDRESS_ID_ZENVIVIA"
            Case 5
                GetField = "RESTRICT_ITEMS_ONLY"
            Case 6
                GetField = "EXPENSE_TYPE_ID"
            Case 7
                GetField = "STATUS"
            Case 8
                GetField = "UPDATE_ID"
            Case Else
                GetField = ""
        End Select
    End Function

    ''' <summary>
    ''' With the default SupplierId of 0, the query matches SUPPLIER_ID=0. It also rebuilds the
    ''' shared column and value lists that InsertCmd needs.
    ''' </summary>
    Friend Function SelectCmd(ByVal connection As OleDbConnection, ByVal transaction As OleDbTransaction, Optional ByVal SupplierId As Integer = 0) As OleDbCommand
        Dim strField As String = ""
        Dim strSQL As String

        ' The lists are cleared before rebuilding, so calling this twice does not duplicate
        ' columns.
        mstrColList = ""
        mstrValues = ""
        For intLoop As Integer = 0 To mintFields
            strField = GetField(intLoop)
            If mstrColList.Length > 0 Then
                mstrColList &= ","
                mstrValues &= ","
            End If
            mstrColList &= strField
            mstrValues &= GetValue(strField)
        Next

        ' SUPPLIER_ID is appended only for a positive id. After SelectCmd(conn, tx, 5), InsertCmd
        ' would also insert SUPPLIER_ID.
        If SupplierId > 0 Then
            mstrColList &= ",SUPPLIER_ID"
            mstrValues &= "," & GetValue("SUPPLIER_ID")
        End If

        strSQL = "SELECT " & mstrColList & " FROM FENNOFEN.SUPPLIERS WHERE SUPPLIER_ID=?"
        SelectCmd = New OleDbCommand(modDatabase.SQLSpecificDB(strSQL), connection, transaction)
        ' This binds the single positional ? in the WHERE clause. It is added before the
        ' placeholder parameters are generated.
        SelectCmd.Parameters.AddWithValue("@SupplierId", SupplierId)

        modDatabase.GenerateParamsOleDbSQLCommand(SelectCmd)
    End Function

    Friend Function InsertCmd(ByVal connection As OleDbConnection, ByVal transaction As OleDbTransaction) As OleDbCommand
        Dim strSQL As String

        ' Before any SelectCmd call, both lists are empty and this builds "()" on each side.
        strSQL = "INSERT INTO FENNOFEN.SUPPLIERS (" & mstrColList & ") VALUES (" & mstrValues & ")"
        strSQL &= "; Set ~KeyId," & OleDbType.Numeric & ",10,SUPPLIER_ID~ = SCOPE_IDENTITY();"

        InsertCmd = New OleDbCommand(modDatabase.SQLSpecificDB(strSQL), connection, transaction)
        modDatabase.GenerateParamsOleDbSQLCommand(InsertCmd)
        InsertCmd.Parameters("KeyId").Direction = ParameterDirection.Output
    End Function

    Friend Function UpdateCmd(ByVal connection As OleDbConnection, ByVal transaction As OleDbTransaction) As OleDbCommand
        Dim strSQL As String

        ' The key is bound through a SUPPLIER_ID placeholder. The SET list comes only from earlier
        ' UpdateData calls.
        strSQL = "UPDATE FENNOFEN.SUPPLIERS SET " & mstrUpdate & " WHERE SUPPLIER_ID = " & GetValue("SUPPLIER_ID")

        UpdateCmd = New OleDbCommand(modDatabase.SQLSpecificDB(strSQL), connection, transaction)
        modDatabase.GenerateParamsOleDbSQLCommand(UpdateCmd)
    End Function

    ''' <summary>
    ''' Builds one row in GetField order and leaves any column missing from dict as DBNull. Keys
    ''' that GetField does not produce are ignored. The result is always True.
    ''' </summary>
    Friend Function InsertData(ByRef dt As DataTable, dict As Dictionary(Of String, Object)) As Boolean

        Dim strField As String = ""
        ' Index 0 to mintFields gives nine slots, one for each column from GetField.
        Dim objValues(mintFields) As Object

        For intLoop As Integer = 0 To mintFields
            strField = GetField(intLoop)
            objValues(intLoop) = DBNull.Value
            For intCount As Integer = 0 To dict.Count - 1
                If strField = dict.Keys(intCount) Then
                    ' A key whose value is Nothing leaves the DBNull already set.
                    If dict.Values(intCount) Is Nothing Then
                        Exit For
                    End If
                    objValues(intLoop) = dict.Values(intCount)
                    Exit For
                End If
            Next
        Next

        ' The row is added positionally, so dt's columns must be in GetField order.
        dt.Rows.Add(objValues)

        Return True

    End Function

    ''' <summary>
    ''' Writes only to row 0 of dt. Returns True when dict has at least one entry, and False for an
    ''' empty dict.
    ''' </summary>
    Friend Function UpdateData(ByRef dt As DataTable, dict As Dictionary(Of String, Object)) As Boolean

        Dim strField As String = ""
        Dim objValue As Object
        UpdateData = False

        mstrUpdate = ""
        For intLoop As Integer = 0 To dict.Count - 1
            strField = dict.Keys(intLoop)
            objValue = dict.Values(intLoop)
            If objValue Is Nothing Then
                dt.Rows(0)(strField) = DBNull.Value
            Else
                If IsDBNull(objValue) Then
                    dt.Rows(0)(strField) = DBNull.Value
                Else
                    ' An empty string is stored as DBNull, the same as Nothing and DBNull.
                    If Len(objValue) = 0 Then
                        dt.Rows(0)(strField) = DBNull.Value
                    Else
                        dt.Rows(0)(strField) = objValue
                    End If
                End If
            End If

            ' Each entry adds "COL=token". For example, keys ACCOUNT and STATUS give
            ' "ACCOUNT=~Account,...~, STATUS=~Status,...~".
            If mstrUpdate.Length > 0 Then mstrUpdate &= ", "
            mstrUpdate &= strField & "="
            mstrUpdate &= GetValue(strField)

            UpdateData = True
        Next

    End Function
End Class

''' <summary>
''' Column order here must match the six slots AddToLog fills. UPDATE_ID is left out because the
''' insert returns it.
''' </summary>
Public Class clsFennofenUpdateLog
    Dim mstrColList As String = ""
    Dim mstrValues As String = ""

    Private Function GetValue(ColName As String) As String
        Select Case ColName
            Case "UPDATE_ID"
                GetValue = "~UpdateId," & OleDbType.Numeric & ",10,UPDATE_ID~"
            Case "TABLE_ID"
                GetValue = "~TableId," & OleDbType.Numeric & ",2,TABLE_ID~"
            Case "TYPE"
                GetValue = "~LogType," & OleDbType.Numeric & ",4,TYPE~"
            Case "KEY_ID"
                GetValue = "~KeyId," & OleDbType.Numeric & ",10,KEY_ID~"
            Case "COMMENT"
                GetValue = "~LogComment," & GetOLEDBVarChar & ",80,COMMENT~"
            Case "UPDATED_BY"
                GetValue = "~UpdatedBy," & OleDbType.Numeric & ",10,UPDATED_BY~"
            Case "UPDATED_AT"
                GetValue = "~UpdatedAt," & OleDbType.Date & ",0,UPDATED_AT~"
            Case Else
                GetValue = ""
        End Select
    End Function

    ''' <summary>
    ''' WHERE 1=2 returns no rows, so filling from this gives only the table layout. Calling it sets
    ''' the column and value lists that InsertCmd uses.
    ''' </summary>
    Friend Function SelectCmd(ByVal connection As OleDbConnection, ByVal transaction As OleDbTransaction) As OleDbCommand
        Dim strSQL As String

        ' The order is TABLE_ID, TYPE, KEY_ID, COMMENT, UPDATED_BY, UPDATED_AT, which matches
        ' dr(0) to dr(5) in AddToLog.
        mstrColList = "TABLE_ID"
        mstrValues = GetValue("TABLE_ID")
        mstrColList &= ",TYPE"
        mstrValues &= "," & GetValue("TYPE")
        mstrColList &= ",KEY_ID"
        mstrValues &= "," & GetValue("KEY_ID")
        mstrColList &= ",COMMENT"
        mstrValues &= "," & GetValue("COMMENT")
        mstrColList &= ",UPDATED_BY"
        mstrValues &= "," & GetValue("UPDATED_BY")
        mstrColList &= ",UPDATED_AT"
        mstrValues &= "," & GetValue("UPDATED_AT")

        strSQL = "SELECT " & mstrColList & " FROM FENNOFEN.UPDATE_LOG WHERE 1=2"
        SelectCmd = New OleDbCommand(modDatabase.SQLSpecificDB(strSQL), connection, transaction)
        modDatabase.GenerateParamsOleDbSQLCommand(SelectCmd)
    End Function

    Friend Function InsertCmd(ByVal connection As OleDbConnection, ByVal transaction As OleDbTransaction) As OleDbCommand
        Dim strSQL As String

        strSQL = "INSERT INTO FENNOFEN.UPDATE_LOG (" & mstrColList & ") VALUES (" & mstrValues & ")"
        strSQL &= "; Set " & GetValue("UPDATE_ID") & " = SCOPE_IDENTITY();"

        InsertCmd = New OleDbCommand(modDatabase.SQLSpecificDB(strSQL), connection, transaction)
        modDatabase.GenerateParamsOleDbSQLCommand(InsertCmd)
        InsertCmd.Parameters("UpdateId").Direction = ParameterDirection.Output
    End Function

    ''' <summary>
    ''' Adds one log row to dt. The row is not saved here.
    ''' </summary>
    Friend Sub AddToLog(ByRef dt As DataTable, Table As String, LogType As UpdateLogTypes, Optional Key As Integer = -1, Optional Comments As String = "")
        Dim dr(5) As Object

        dr(0) = DBTableId(Table)
        dr(1) = LogType
        ' The default Key of -1, or any negative key, is stored as DBNull. A key of 0 is kept.
        If Key >= 0 Then
            dr(2) = Key
        Else
            dr(2) = DBNull.Value
        End If
        ' An empty comment is stored as DBNull.
        If Comments.Length > 0 Then
            dr(3) = Comments
        Else
            dr(3) = DBNull.Value
        End If
        dr(4) = FennofenUser.Id
        ' Now gives the local machine time when the row is built, not the time the insert runs.
        dr(5) = Now
        dt.Rows.Add(dr)

    End Sub

End Class
