Option Strict On
Option Explicit On

Imports System.Collections.Generic

''' <summary>
''' Builds commands and rows for FENNOFEN.ADDRESS_DETAILS. SelectCmd must run first on an instance,
''' because it fills the column list and value markers that InsertCmd reads.
''' </summary>
Public Class clsFennofenAddressDetails

    ''' <summary>
    ''' Comma-separated column names in GetField order. SelectCmd rebuilds this list and InsertCmd
    ''' reuses it unchanged.
    ''' </summary>
    Private mstrColList As String = ""
    Private mstrUpdate As String = ""
    ''' <summary>
    ''' Comma-separated "~...~" markers, one per column and in the same order as mstrColList, so in
    ''' the INSERT the Nth marker lines up with the Nth column.
    ''' </summary>
    Private mstrValues As String = ""
    ''' <summary>
    ''' Highest field index, not a count. Loops run 0 To 9 and the row array is declared (9), which
    ''' gives ten slots for ADDRESS_ID through UPDATE_ID.
    ''' </summary>
    Private mintFields As Integer = 9

    ''' <summary>
    ''' Maps a column name to a marker of the form "~ParamName,type,size,COLUMN~". Names not listed
    ''' return an empty string.
    ''' </summary>
    Private Function GetValue(ByVal ColName As String) As String
        Select Case ColName
            Case "ADDRESS_ID"
                ' The marker's first field names the parameter. clsFennofenAddresses.InsertCmd later
                ' looks up "KeyId" by this name in Parameters, after GenerateParamsOleDbSQLCommand
                ' has run.
                GetValue = "~AddressId," & OleDb.OleDbType.Numeric & ",10,ADDRESS_ID~"
            Case "VERSION"
                GetValue = "~Version," & OleDb.OleDbType.Numeric & ",5,VERSION~"
            Case "ADDRESS_1"
                GetValue = "~Address1," & GetOLEDBVarChar & ",50,ADDRESS_1~"
            Case "ADDRESS_2"
                GetValue = "~Address2," & GetOLEDBVarChar & ",50,ADDRESS_2~"
            Case "ADDRESS_3"
                GetValue = "~Address3," & GetOLEDBVarChar & ",50,ADDRESS_3~"
            Case "ADDRESS_4"
                GetValue = "~Address4," & GetOLEDBVarChar & ",50,ADDRESS_4~"
            Case "POSTCODE"
                GetValue = "~Postcode," & GetOLEDBVarChar & ",10,POSTCODE~"
            Case "TOWN"
                GetValue = "~Town," & GetOLEDBVarChar & ",50,TOWN~"
            Case "COUNTRY_CODE"
                GetValue = "~CountryCode," & GetOLEDBVarChar & ",2,COUNTRY_CODE~"
            Case "UPDATE_ID"
                GetValue = "~UpdateId," & OleDb.OleDbType.Numeric & ",10,UPDATE_ID~"
            Case Else
                GetValue = ""
        End Select
    End Function

    ''' <summary>
    ''' Fixes the column order used by the SELECT list, the INSERT list and the positional row array
    ''' in InsertData. Any index outside 0 to 9 returns "".
    ''' </summary>
    Private Function GetField(ByVal Index As Integer) As String
        Select Case Index
            Case 0
                GetField = "ADDRESS_ID"
            Case 1
                GetField = "VERSION"
            Case 2
                GetField = "ADDRESS_1"
            Case 3
                GetField = "ADDRESS_2"
            Case 4
                GetField = "ADDRESS_3"
            Case 5
                GetField = "ADDRESS_4"
            Case 6
                GetField = "POSTCODE"
            Case 7
                GetField = "TOWN"
            Case 8
                GetField = "COUNTRY_CODE"
            Case 9
                GetField = "UPDATE_ID"
            Case Else
                GetField = ""
        End Select
    End Function

    Friend Function SelectCmd(ByVal connection As System.Data.OleDb.OleDbConnection, ByVal transaction As System.Data.OleDb.OleDbTransaction, Optional ByVal AddressId As Integer = 0) As System.Data.OleDb.OleDbCommand
        ' Purpose : This function creates the select (query) command
        Dim strSQL As String = ""
        Dim xField As String = ""
        Dim intCount As Integer
        Dim cmdTemp As System.Data.OleDb.OleDbCommand

        ' Column list
        mstrColList = ""
        mstrValues = ""
        ' Inclusive bound, so there are ten passes, producing
        ' "ADDRESS_ID,VERSION,ADDRESS_1,...,COUNTRY_CODE,UPDATE_ID".
        For intCount = 0 To mintFields
            xField = GetField(intCount)
            ' A comma goes before every entry except the first. The test uses mstrColList alone,
            ' so both strings gain a comma together and stay in step.
            If mstrColList.Length > 0 Then
                mstrColList &= ","
                mstrValues &= ","
            End If
            mstrColList &= xField
            mstrValues &= GetValue(xField)
        Next

        ' SQL Statement
        strSQL = "SELECT " & mstrColList & " FROM FENNOFEN.ADDRESS_DETAILS D WHERE D.ADDRESS_ID=" & AddressId & " AND D.VERSION = (Select Max(VERSION) From FENNOFEN.ADDRESS_DETAILS Where ADDRESS_ID = D.ADDRESS_ID)"
        ' The correlated subquery keeps only the row whose VERSION equals the highest VERSION for
        ' that ADDRESS_ID. For example, if versions 1, 2 and 3 are stored for address 42, only
        ' version 3 comes back. With the default AddressId of 0 the filter is ADDRESS_ID=0.
        cmdTemp = New System.Data.OleDb.OleDbCommand(SQLSpecificDB(strSQL), connection, transaction)
        cmdTemp.Parameters.AddWithValue("@AddressId", AddressId)
        GenerateParamsOleDbSQLCommand(cmdTemp)

        SelectCmd = cmdTemp

    End Function

    ''' <summary>
    ''' Reads mstrColList and mstrValues as the last SelectCmd on this instance left them. If
    ''' SelectCmd has not run, both are empty and the statement reads "INSERT INTO
    ''' FENNOFEN.ADDRESS_DETAILS () VALUES ()".
    ''' </summary>
    Friend Function InsertCmd(ByVal connection As System.Data.OleDb.OleDbConnection, ByVal transaction As System.Data.OleDb.OleDbTransaction) As System.Data.OleDb.OleDbCommand
        Dim strSQL As String
        Dim cmdTemp As System.Data.OleDb.OleDbCommand

        ' SQL statement
        strSQL = "INSERT INTO FENNOFEN.ADDRESS_DETAILS (" & mstrColList & ") VALUES (" & mstrValues & ")"

        ' Command
        cmdTemp = New System.Data.OleDb.OleDbCommand(SQLSpecificDB(strSQL), connection, transaction)
        ' Note: Do not set setPrimaryKey = True when adding
        GenerateParamsOleDbSQLCommand(cmdTemp)

        ' Return
        InsertCmd = cmdTemp

    End Function

    ''' <summary>
    ''' Values are placed by position, because DataRowCollection.Add takes an array in column order.
    ''' So dt's columns must follow GetField order, with ADDRESS_ID first and UPDATE_ID tenth.
    ''' </summary>
    Friend Function InsertData(ByRef dt As System.Data.DataTable, ByVal dict As Dictionary(Of String, Object)) As Boolean
        ' Purpose : This function adds a row to a table with the contents of a dictionary.

        ' Notes : If the dictionary has keys not in the table then they are ignored
        '         If the table has columns not in the dictionary then they are set to null
        '         Table columns filled are those common to both table and dictionary

        Dim strColName As String = ""
        Dim intCount As Integer
        Dim intCount2 As Integer
        ' Declared with upper bound mintFields, so it holds mintFields + 1 values, one per
        ' GetField index.
        Dim vntNewRow(mintFields) As Object
        Dim strDictKey As String

        ' Create a new row
        For intCount = 0 To mintFields
            strColName = GetField(intCount)
            ' Every slot starts as DBNull, so a column with no matching key, or with an unusable
            ' value, is stored as null.
            vntNewRow(intCount) = DBNull.Value

            ' Find the column in the dictionary
            For intCount2 = 0 To dict.Count - 1
                ' Keys and Values are read at the same position, which pairs each key with its own
                ' value.
                strDictKey = CStr(dict.Keys(intCount2))

                If strColName = strDictKey Then
                    ' Nothing, and values whose ToString is empty or only whitespace after Trim,
                    ' stay DBNull. For example, "  " gives DBNull, while the number 0 becomes "0",
                    ' length 1, and is stored.
                    If Not dict.Values(intCount2) Is Nothing AndAlso dict.Values(intCount2).ToString.Trim.Length > 0 Then
                        vntNewRow(intCount) = dict.Values(intCount2)
                    End If
                    ' Stops at the first match; dictionary keys are unique, so no later entry
                    ' could match.
                    Exit For
                End If
            Next
        Next

        ' Update the data table
        dt.Rows.Add(vntNewRow)

        ' Always returns True. A failure in Rows.Add surfaces as an exception rather than as
        ' False.
        Return True

    End Function

End Class
''' <summary>
''' Builds commands for FENNOFEN.ADDRESSES. SelectCmd fills the column and marker lists that InsertCmd
''' reads, and UpdateData fills the SET list that UpdateCmd reads, so each builder must follow its
''' filler on the same instance.
''' </summary>
Public Class clsFennofenAddresses

    Private mstrColList As String = ""
    ''' <summary>
    ''' Holds "COL=marker" pairs joined by ", ". UpdateData rebuilds it on each call that has entries
    ''' and UpdateCmd reads it.
    ''' </summary>
    Private mstrUpdate As String = ""
    Private mstrValues As String = ""
    ''' <summary>
    ''' Highest GetField index, giving six fields from COMPANY through UPDATE_ID; ADDRESS_ID is not
    ''' among them.
    ''' </summary>
    Private mintFields As Integer = 5

    Private Function GetValue(ByVal ColName As String) As String
        Select Case ColName
            Case "ADDRESS_ID"
                GetValue = "~AddressId," & OleDb.OleDbType.Numeric & ",10,ADDRESS_ID~"
            Case "COMPANY"
                GetValue = "~Company," & GetOLEDBVarChar & ",3,COMPANY~"
            Case "TYPE"
                GetValue = "~Type," & OleDb.OleDbType.Numeric & ",3,TYPE~"
            Case "STATUS"
                GetValue = "~Status," & OleDb.OleDbType.Numeric & ",3,STATUS~"
            Case "ADDRESS_NAME"
                GetValue = "~Name," & GetOLEDBVarChar & ",50,ADDRESS_NAME~"
            Case "NOTES"
                GetValue = "~Notes," & GetOLEDBVarChar & ",200,NOTES~"
            Case "UPDATE_ID"
                GetValue = "~UpdateId," & OleDb.OleDbType.Numeric & ",10,UPDATE_ID~"
            Case Else
                GetValue = ""
        End Select
    End Function

    ''' <summary>
    ''' ADDRESS_ID has no index here, so InsertData never fills it and SelectCmd adds it separately.
    ''' </summary>
    Private Function GetField(ByVal Index As Integer) As String
        Select Case Index
            Case 0
                GetField = "COMPANY"
            Case 1
                GetField = "TYPE"
            Case 2
                GetField = "STATUS"
            Case 3
                GetField = "ADDRESS_NAME"
            Case 4
                GetField = "NOTES"
            Case 5
                GetField = "UPDATE_ID"
            Case Else
                GetField = ""
        End Select
    End Function

    Friend Function SelectCmd(ByVal connection As System.Data.OleDb.OleDbConnection, ByVal transaction As System.Data.OleDb.OleDbTransaction, Optional ByVal AddressId As Integer = 0) As System.Data.OleDb.OleDbCommand
        ' Purpose : This function creates the select (query) command
        Dim strSQL As String = ""
        Dim xField As String = ""
        Dim intCount As Integer
        Dim cmdTemp As System.Data.OleDb.OleDbCommand

        ' Column list
        mstrColList = ""
        mstrValues = ""
        For intCount = 0 To mintFields
            xField = GetField(intCount)
            If mstrColList.Length > 0 Then
                mstrColList &= ","
                mstrValues &= ","
            End If
            mstrColList &= xField
            mstrValues &= GetValue(xField)
        Next

        ' Only a positive id appends ADDRESS_ID as a seventh column and marker. For example,
        ' SelectCmd(..., 7) lists "COMPANY,TYPE,STATUS,ADDRESS_NAME,NOTES,UPDATE_ID,ADDRESS_ID",
        ' while the default 0 lists six columns and filters on ADDRESS_ID=0.
        If AddressId > 0 Then
            mstrColList &= ",ADDRESS_ID"
            mstrValues &= "," & GetValue("ADDRESS_ID")
        End If

        strSQL = "SELECT " & mstrColList & " FROM FENNOFEN.ADDRESSES WHERE ADDRESS_ID=" & AddressId
        cmdTemp = New System.Data.OleDb.OleDbCommand(SQLSpecificDB(strSQL), connection, transaction)
        GenerateParamsOleDbSQLCommand(cmdTemp)

        Return cmdTemp
    End Function

    Friend Function InsertCmd(ByVal connection As System.Data.OleDb.OleDbConnection, ByVal transaction As System.Data.OleDb.OleDbTransaction) As System.Data.OleDb.OleDbCommand
        Dim strSQL As String
        Dim cmdTemp As System.Data.OleDb.OleDbCommand

        ' SQL statement
        strSQL = "INSERT INTO FENNOFEN.ADDRESSES (" & mstrColList & ") VALUES (" & mstrValues & ")"
        ' A second statement assigns SCOPE_IDENTITY(), the identity generated by the insert, to
        ' the KeyId marker. The command then marks KeyId as an output parameter so the caller can
        ' read the new ADDRESS_ID after execution. Looking up Parameters("KeyId") throws if no
        ' parameter of that name was created.
        strSQL &= "; Set ~KeyId," & OleDb.OleDbType.Numeric & ",10,ADDRESS_ID~ = SCOPE_IDENTITY();"


        ' Command
        cmdTemp = New System.Data.OleDb.OleDbCommand(SQLSpecificDB(strSQL), connection, transaction)
        ' Note: Do not set setPrimaryKey = True when adding
        GenerateParamsOleDbSQLCommand(cmdTemp)

        ' Return
        cmdTemp.Parameters("KeyId").Direction = ParameterDirection.Output
        InsertCmd = cmdTemp

    End Function

    ''' <summary>
    ''' The SET list comes from mstrUpdate as UpdateData built it, so UpdateData must run first;
    ''' otherwise SET is empty. The WHERE clause takes the key through the ADDRESS_ID marker, like
    ''' the other values.
    ''' </summary>
    Friend Function UpdateCmd(ByVal connection As System.Data.OleDb.OleDbConnection, ByVal transaction As System.Data.OleDb.OleDbTransaction) As System.Data.OleDb.OleDbCommand
        Dim strSQL As String
        Dim cmdTemp As System.Data.OleDb.OleDbCommand

        ' SQL statement
        strSQL = "UPDATE FENNOFEN.ADDRESSES SET " & mstrUpdate & " WHERE ADDRESS_ID = " & GetValue("ADDRESS_ID")

        ' Command
        cmdTemp = New System.Data.OleDb.OleDbCommand(SQLSpecificDB(strSQL), connection, transaction)
        GenerateParamsOleDbSQLCommand(cmdTemp)

        ' Return
        UpdateCmd = cmdTemp

    End Function

    ''' <summary>
    ''' Fills positionally like clsFennofenAddressDetails.InsertData, but over six fields. Only Nothing
    ''' is left as DBNull here; empty or whitespace strings are copied as they are.
    ''' </summary>
    Friend Function InsertData(ByRef dt As System.Data.DataTable, ByVal dict As Dictionary(Of String, Object)) As Boolean
        ' Purpose : This function adds a row to a table with the contents of a dictionary.

        ' Notes : If the dictionary has keys not in the table then they are ignored
        '         If the table has columns not in the dictionary then they are set to null
        '         Table columns filled are those common to both table and dictionary

        Dim strColName As String = ""
        Dim intCount As Integer
        Dim intCount2 As Integer
        Dim vntNewRow(mintFields) As Object
        Dim strDictKey As String

        ' Create a new row
        For intCount = 0 To mintFields
            strColName = GetField(intCount)
            vntNewRow(intCount) = DBNull.Value

            ' Find the column in the dictionary
            For intCount2 = 0 To dict.Count - 1
                strDictKey = CStr(dict.Keys(intCount2))

                If strColName = strDictKey Then
                    ' The empty Then branch leaves the DBNull set above in place when the value is
                    ' Nothing.
                    If dict.Values(intCount2) Is Nothing Then
                    Else
                        vntNewRow(intCount) = dict.Values(intCount2)
                    End If
                    Exit For
                End If
            Next
        Next

        ' Update the data table
        dt.Rows.Add(vntNewRow)

        Return True

    End Function

    ''' <summary>
    ''' Writes into the first row of dt only, so dt must already hold the row to change. Every
    ''' dictionary key must name a column of dt, or the Item setter throws.
    ''' </summary>
    Friend Function UpdateData(ByRef dt As System.Data.DataTable, ByVal dict As Dictionary(Of String, Object)) As Boolean
        ' Purpose : This function updates a table in a database with the contents of a dictionary.

        ' Notes : If the dictionary has keys in the table then they are updated
        '         If the table has columns not in the dictionary then their value is kept
        '         All key columns must be present in the dictionary

        Dim strColName As String = ""
        Dim intCount As Integer
        Dim vntNewValue As Object

        ' Turns True once any entry is processed. An empty dictionary returns False and leaves
        ' mstrUpdate unchanged.
        UpdateData = False
        For intCount = 0 To dict.Count - 1
            strColName = CStr(dict.Keys(intCount))
            vntNewValue = dict.Values(intCount)

            ' Nothing, DBNull and zero-length values all become DBNull. For example, {"NOTES": "",
            ' "STATUS": 2} sets NOTES to DBNull and STATUS to 2.
            If vntNewValue Is Nothing Then
                dt.Rows(0).Item(strColName) = DBNull.Value
            ElseIf IsDBNull(vntNewValue) Then
                dt.Rows(0).Item(strColName) = DBNull.Value
            ElseIf Len(vntNewValue) = 0 Then
                dt.Rows(0).Item(strColName) = DBNull.Value
            Else
                dt.Rows(0).Item(strColName) = vntNewValue
            End If

            ' Save update data
            If intCount = 0 Then mstrUpdate = ""
            If mstrUpdate.Length > 0 Then mstrUpdate &= ", "
            mstrUpdate &= strColName & "="
            mstrUpdate &= GetValue(strColName)
            UpdateData = True
        Next

    End Function

End Class
