Imports System.Data.OleDb

''' <summary>
''' Builds the OLE DB commands for the FENNOFEN.CONTROL table and moves values between a dictionary and
''' a DataTable. SelectCmd must run first, because it fills the column list and value tokens that
''' InsertCmd reuses. UpdateData must run before UpdateCmd, because it builds the SET list that
''' UpdateCmd uses.
''' </summary>
Public Class clsFennofenControl

    ''' <summary>
    ''' Shared state between calls. SelectCmd rebuilds mstrColList and mstrValues on each call, and
    ''' UpdateData rebuilds mstrUpdate.
    ''' </summary>
    Private mstrColList, mstrUpdate, mstrValues As String
    ''' <summary>
    ''' This is the inclusive upper index for GetField, so the loops visit 21 columns (0 to 20) and
    ''' the values array holds 21 slots.
    ''' </summary>
    Private mintFields As Integer = 20

    Public Sub New()

        mstrColList = ""
        mstrUpdate = ""
        mstrValues = ""

    End Sub

    ''' <summary>
    ''' Returns a tilde-delimited token of the form ~parameter name, type code, size, column~. The
    ''' token is placed in the SQL text, and the finished command goes to
    ''' GenerateParamsOleDbSQLCommand. Unknown names return an empty string.
    ''' </summary>
    Private Function GetValue(ColName As String) As String

        Select Case ColName

            Case "COMPANY"
                Return "~Company," & GetOLEDBVarChar & ",3,COMPANY~"
            Case "PO_NUMBER"
                Return "~POnumber," & GetOLEDBVarChar & ",6,PO_NUMBER~"
            Case "DOCUMENT_LANGUAGE"
                Return "~DocLanguage," & OleDbType.Numeric & ",3,DOCUMENT_LANGUAGE~"
            Case "RESTRICT_EXPENSE_TYPE"
                Return "~REtype," & OleDbType.Numeric & ",1,RESTRICT_EXPENSE_TYPE~"
            Case "INVOICE_APPROVAL_PASSWORD"
                Return "~IApassword," & GetOLEDBVarChar & ",20,INVOICE_APPROVAL_PASSWORD~"
            Case "EMAIL_SUBJECT_NEW"
                Return "~SubjectNew," & GetOLEDBVarChar & ",100,EMAIL_SUBJECT_NEW~"
            Case "EMAIL_MESSAGE_NEW"
                Return "~MessageNew," & GetOLEDBVarChar & ",500,EMAIL_MESSAGE_NEW~"
            Case "EMAIL_SUBJECT_REPRINT"
                Return "~SubjectReprint," & GetOLEDBVarChar & ",100,EMAIL_SUBJECT_REPRINT~"
            Case "EMAIL_MESSAGE_REPRINT"
                Return "~MessageReprint," & GetOLEDBVarChar & ",500,EMAIL_MESSAGE_REPRINT~"
            Case "PRINT_HEADERS_AND_FOOTERS"
                Return "~HeadersFooters," & OleDbType.Numeric & ",1,PRINT_HEADERS_AND_FOOTERS~"
            Case "LEDGER1_SUPP"
                Return "~Ledger1," & OleDbType.Numeric & ",1,LEDGER1_SUPP~"
            Case "LEDGER2_SUPP"
                Return "~Ledger2," & OleDbType.Numeric & ",1,LEDGER2_SUPP~"
            Case "LEDGER3_SUPP"
                Return "~Ledger3," & OleDbType.Numeric & ",1,LEDGER3_SUPP~"
            Case "LEDGER4_SUPP"
                Return "~Ledger4," & OleDbType.Numeric & ",1,LEDGER4_SUPP~"
            Case "LEDGER5_SUPP"
                Return "~Ledger5," & OleDbType.Numeric & ",1,LEDGER5_SUPP~"
            Case "LEDGER6_SUPP"
                Return "~Ledger6," & OleDbType.Numeric & ",1,LEDGER6_SUPP~"
            Case "LEDGER7_SUPP"
                Return "~Ledger7," & OleDbType.Numeric & ",1,LEDGER7_SUPP~"
            Case "LEDGER8_SUPP"
                Return "~Ledger8," & OleDbType.Numeric & ",1,LEDGER8_SUPP~"
            Case "LEDGER9_SUPP"
                Return "~Ledger9," & OleDbType.Numeric & ",1,LEDGER9_SUPP~"
            Case "AUTO_FULFIL"
                Return "~AutoFulfil," & OleDbType.Numeric & ",1,AUTO_FULFIL~"
            Case "UPDATE_ID"
                Return "~UpdateId," & OleDbType.Numeric & ",10,UPDATE_ID~"
            Case Else
                Return ""
        End Select

    End Function
    ''' <summary>
    ''' Maps a position to a column name. This order sets both the SELECT column order and the
    ''' positional order of the row that InsertData adds.
    ''' </summary>
    Private Function GetField(Index As Integer) As String

        Select Case Index
            Case 0
                Return "COMPANY"
            Case 1
                Return "PO_NUMBER"
            Case 2
                Return "DOCUMENT_LANGUAGE"
            Case 3
                Return "RESTRICT_EXPENSE_TYPE"
            Case 4
                Return "INVOICE_APPROVAL_PASSWORD"
            Case 5
                Return "EMAIL_SUBJECT_NEW"
            Case 6
                Return "EMAIL_MESSAGE_NEW"
            Case 7
                Return "EMAIL_SUBJECT_REPRINT"
            Case 8
                Return "EMAIL_MESSAGE_REPRINT"
            Case 9
                Return "PRINT_HEADERS_AND_FOOTERS"
            Case 10
                Return "AUTO_FULFIL"
            ' Index 20 is checked before Case Else so that it does not fall into the ledger
            ' formula.
            Case 20
                Return "UPDATE_ID"
            Case Else
                ' Indices 11 to 19 reach this branch and are named by subtracting 10, for example
                ' 12 - 10 gives LEDGER2_SUPP. Any index outside 0 to 20 would also produce a LEDGER
                ' name here.
                Return "LEDGER" & Index - 10 & "_SUPP"
        End Select

    End Function
    Friend Function SelectCmd(ByVal connection As OleDbConnection, ByVal transaction As OleDbTransaction, CompanyNo As Integer) As OleDbCommand

        Dim strNewSQLText As String = ""
        Dim strFieldName As String

        ' The lists are rebuilt from empty on each call, so repeated selects do not duplicate
        ' columns. mstrUpdate is not touched here.
        mstrColList = ""
        mstrValues = ""

        For intCount = 0 To mintFields

            strFieldName = GetField(intCount)

            ' A comma goes in front of every entry except the first, so each list stays a plain
            ' comma-separated sequence with no trailing separator.
            If mstrColList.Length > 0 Then
                mstrColList += ","
                mstrValues += ","
            End If

            mstrColList += strFieldName
            mstrValues += GetValue(strFieldName)

        Next

        strNewSQLText = "SELECT " & mstrColList & " FROM FENNOFEN.CONTROL " _
                      & "WHERE COMPANY=?"

        SelectCmd = New OleDbCommand(SQLSpecificDB(strNewSQLText), connection, transaction)

        ' A positive number is zero-padded and the rightmost three characters are kept. For
        ' example, 7 becomes "0007" and then "007", and 1234 becomes "234". Zero or a negative
        ' number falls back to the current user's company number.
        If CompanyNo > 0 Then
            SelectCmd.Parameters.AddWithValue("@Company", Right("000" & CompanyNo.ToString, 3))
        Else
            SelectCmd.Parameters.AddWithValue("@Company", gApp.CurrentFMAUser.Company.Number)
        End If

        ' This call runs after the "?" parameter has been added, so @Company stays first in the
        ' Parameters collection.
        GenerateParamsOleDbSQLCommand(SelectCmd)

    End Function
    ''' <summary>
    ''' Relies on mstrColList and mstrValues as the most recent SelectCmd call left them. If
    ''' SelectCmd was never called, both are empty and the column and value lists in the INSERT are
    ''' empty.
    ''' </summary>
    Friend Function InsertCmd(ByVal connection As OleDbConnection, ByVal transaction As OleDbTransaction) As OleDbCommand

        Dim strNewSQLText As String = "INSERT INTO FENNOFEN.CONTROL" _
                                    & " (" & mstrColList & ") VALUES (" & mstrValues & ")"

        InsertCmd = New OleDbCommand(SQLSpecificDB(strNewSQLText), connection, transaction)
        GenerateParamsOleDbSQLCommand(InsertCmd)

    End Function
    ''' <summary>
    ''' The SET list comes from the fields that UpdateData has accumulated. The WHERE clause matches
    ''' on COMPANY through its own token rather than a "?".
    ''' </summary>
    Friend Function UpdateCmd(ByVal connection As OleDbConnection, ByVal transaction As OleDbTransaction) As OleDbCommand

        Dim strNewSQLText As String

        strNewSQLText = "UPDATE FENNOFEN.CONTROL SET " & mstrUpdate & " WHERE COMPANY = " & GetValue("COMPANY")

        UpdateCmd = New OleDbCommand(SQLSpecificDB(strNewSQLText), connection, transaction)
        GenerateParamsOleDbSQLCommand(UpdateCmd)

    End Function
    ''' <summary>
    ''' Builds one row in GetField order. The row is added by position, so the DataTable's columns
    ''' must follow that same order.
    ''' </summary>
    Friend Function InsertData(ByRef dt As DataTable, ByVal dict As Dictionary(Of String, Object)) As Boolean

        Dim strFieldName As String = ""
        ' Every slot starts as DBNull, so columns missing from the dictionary, or given as
        ' Nothing, are stored as nulls.
        Dim values(mintFields) As Object

        For intCount = 0 To mintFields
            strFieldName = GetField(intCount)
            values(intCount) = DBNull.Value
            ' A linear search over the dictionary for the current column name. Keys that match no
            ' column in GetField are ignored.
            For index2 = 0 To dict.Count - 1
                If strFieldName = dict.Keys(index2) Then
                    If dict.Values(index2) Is Nothing Then Exit For
                    values(intCount) = dict.Values(index2)
                    Exit For
                End If
            Next
        Next

        ' DataRowCollection.Add assigns the array values to columns by position, not by name. The
        ' method always returns True.
        dt.Rows.Add(values)
        InsertData = True

    End Function
    ''' <summary>
    ''' Changes only the first row, so the DataTable must already hold the row loaded by SelectCmd.
    ''' A key that is not a column of the table makes the Item assignment throw.
    ''' </summary>
    Friend Function UpdateData(ByRef dt As DataTable, ByVal dict As Dictionary(Of String, Object)) As Boolean

        UpdateData = False

        Dim strFieldName As String = ""
        Dim obj As Object

        mstrUpdate = ""
        For intCount = 0 To dict.Count - 1
            strFieldName = dict.Keys(intCount)
            obj = dict.Values(intCount)

            ' Nothing, DBNull and zero-length values are all stored as DBNull, so an empty string
            ' in the dictionary clears the column.
            If obj Is Nothing Then
                dt.Rows(0).Item(strFieldName) = DBNull.Value
            ElseIf IsDBNull(obj) Then
                dt.Rows(0).Item(strFieldName) = DBNull.Value
            Else
                If Len(obj) = 0 Then
                    dt.Rows(0).Item(strFieldName) = DBNull.Value
                Else
                    dt.Rows(0).Item(strFieldName) = obj
                End If
            End If

            ' Each key appends COLUMN=token to mstrUpdate for UpdateCmd. The method returns True
            ' only if the dictionary had at least one entry.
            If mstrUpdate.Length > 0 Then mstrUpdate += ", "
            mstrUpdate += strFieldName & "=" & GetValue(strFieldName)
            UpdateData = True
        Next

    End Function

End Class
''' <summary>
''' The same command and row pattern as the class above, applied to FENNOFEN.EXPENSE_TYPES.
''' EXPENSE_TYPE_ID is kept out of the regular field list and handled separately.
''' </summary>
Public Class clsFennofenExpenseTypes

    Private mstrColList, mstrUpdate, mstrValues As String
    ''' <summary>
    ''' An upper index of 5 gives six regular columns; EXPENSE_TYPE_ID is not among them.
    ''' </summary>
    Private mintFields As Integer = 5

    Public Sub New()

        mstrColList = ""
        mstrUpdate = ""
        mstrValues = ""

    End Sub

    Private Function GetValue(ColName As String) As String

        Select Case ColName

            Case "EXPENSE_TYPE_ID"
                Return "~ExpenseTypeId," & OleDbType.Numeric & ",10,EXPENSE_TYPE_ID~"
            Case "COMPANY"
                Return "~Company," & GetOLEDBVarChar & ",3,COMPANY~"
            Case "EXPENSE_TYPE_NAME"
                Return "~ExpenseTypeName," & GetOLEDBVarChar & ",50,EXPENSE_TYPE_NAME~"
            Case "PRIMARY_ACCOUNT"
                Return "~PrimaryAccount," & GetOLEDBVarChar & ",7,PRIMARY_ACCOUNT~"
            Case "SA_CODE"
                Return "~SACode," & OleDbType.Char & ",1,SA_CODE~"
            Case "STATUS"
                Return "~Status," & OleDbType.Numeric & ",3,STATUS~"
            Case "UPDATE_ID"
                Return "~UpdateId," & OleDbType.Numeric & ",10,UPDATE_ID~"
            Case Else
                Return ""
        End Select

    End Function
    ''' <summary>
    ''' Returns an empty string past index 5, but the loops never go beyond mintFields.
    ''' </summary>
    Private Function GetField(Index As Integer) As String

        Select Case Index
            Case 0
                Return "COMPANY"
            Case 1
                Return "EXPENSE_TYPE_NAME"
            Case 2
                Return "PRIMARY_ACCOUNT"
            Case 3
                Return "SA_CODE"
            Case 4
                Return "STATUS"
            Case 5
                Return "UPDATE_ID"
            Case Else
                Return ""
        End Select

    End Function
    ''' <summary>
    ''' An omitted ExpenseTypeId becomes 0. The "?" in the WHERE clause is still bound to that 0.
    ''' </summary>
    Friend Function SelectCmd(ByVal connection As OleDbConnection, ByVal transaction As OleDbTransaction,
                              Optional ExpenseTypeId As Integer = Nothing) As OleDbCommand

        Dim strNewSQLText As String = ""
        Dim strFieldName As String

        mstrColList = ""
        mstrValues = ""

        For intCount = 0 To mintFields

            strFieldName = GetField(intCount)

            If mstrColList.Length > 0 Then
                mstrColList += ","
                mstrValues += ","
            End If

            mstrColList += strFieldName
            mstrValues += GetValue(strFieldName)

        Next

        ' EXPENSE_TYPE_ID is added as the last column only for a positive id. That column then
        ' also appears in mstrColList and mstrValues, which InsertCmd reuses later.
        If ExpenseTypeId > 0 Then
            mstrColList += ",EXPENSE_TYPE_ID"
            mstrValues += "," & GetValue("EXPENSE_TYPE_ID")
        End If

        strNewSQLText = "SELECT " & mstrColList & " FROM FENNOFEN.EXPENSE_TYPES " _
                      & "WHERE EXPENSE_TYPE_ID=?"

        SelectCmd = New OleDbCommand(SQLSpecificDB(strNewSQLText), connection, transaction)
        ' The id is added before GenerateParamsOleDbSQLCommand runs, matching the order used by
        ' the CONTROL select.
        SelectCmd.Parameters.AddWithValue("@ExpenseTypeId", ExpenseTypeId)
        GenerateParamsOleDbSQLCommand(SelectCmd)

    End Function
    Friend Function InsertCmd(ByVal connection As OleDbConnection, ByVal transaction As OleDbTransaction) As OleDbCommand

        Dim strNewSQLText As String = "INSERT INTO FENNOFEN.EXPENSE_TYPES" _
                                    & " (" & mstrColList & ") VALUES (" & mstrValues & ")"

        ' A second statement stores SCOPE_IDENTITY() into a KeyId token, so the identity value
        ' generated by the insert can be read back after execution.
        strNewSQLText += "; Set ~KeyId," & OleDbType.Numeric & ",10,EXPENSE_TYPE_ID~ = SCOPE_IDENTITY();"

        InsertCmd = New OleDbCommand(SQLSpecificDB(strNewSQLText), connection, transaction)
        GenerateParamsOleDbSQLCommand(InsertCmd)
        ' Looks up the parameter by the name "KeyId", so GenerateParamsOleDbSQLCommand must
        ' already have created it from the token. Setting it as Output lets the caller read the
        ' new id.
        InsertCmd.Parameters("KeyId").Direction = ParameterDirection.Output

    End Function
    Friend Function UpdateCmd(ByVal connection As OleDbConnection, ByVal transaction As OleDbTransaction) As OleDbCommand

        Dim strNewSQLText As String

        ' The WHERE clause uses the EXPENSE_TYPE_ID token, so the id must reach the command
        ' through the parameter built from that token.
        strNewSQLText = "UPDATE FENNOFEN.EXPENSE_TYPES SET " & mstrUpdate & " WHERE EXPENSE_TYPE_ID = " & GetValue("EXPENSE_TYPE_ID")

        UpdateCmd = New OleDbCommand(SQLSpecificDB(strNewSQLText), connection, transaction)
        GenerateParamsOleDbSQLCommand(UpdateCmd)

    End Function
    ''' <summary>
    ''' Fills only the six GetField columns by position. If a trailing EXPENSE_TYPE_ID column was
    ''' selected, Rows.Add leaves it at its default value.
    ''' </summary>
    Friend Function InsertData(ByRef dt As DataTable, ByVal dict As Dictionary(Of String, Object)) As Boolean

        Dim strFieldName As String = ""
        Dim values(mintFields) As Object

        For intCount = 0 To mintFields
            strFieldName = GetField(intCount)
            values(intCount) = DBNull.Value
            For index2 = 0 To dict.Count - 1
                If strFieldName = dict.Keys(index2) Then
                    If dict.Values(index2) Is Nothing Then Exit For
                    values(intCount) = dict.Values(index2)
                    Exit For
                End If
            Next
        Next

        dt.Rows.Add(values)
        InsertData = True

    End Function
    ''' <summary>
    ''' Updates row 0 and rebuilds mstrUpdate in the same way as the CONTROL version.
    ''' </summary>
    Friend Function UpdateData(ByRef dt As DataTable, ByVal dict As Dictionary(Of String, Object)) As Boolean

        UpdateData = False

        Dim strFieldName As String = ""
        Dim obj As Object

        mstrUpdate = ""
        For intCount = 0 To dict.Count - 1
            strFieldName = dict.Keys(intCount)
            obj = dict.Values(intCount)

            If obj Is Nothing Then
                dt.Rows(0).Item(strFieldName) = DBNull.Value
            ElseIf IsDBNull(obj) Then
                dt.Rows(0).Item(strFieldName) = DBNull.Value
            Else
                If Len(obj) = 0 Then
                    dt.Rows(0).Item(strFieldName) = DBNull.Value
                Else
                    dt.Rows(0).Item(strFieldName) = obj
                End If
            End If

            If mstrUpdate.Length > 0 Then mstrUpdate += ", "
            mstrUpdate += strFieldName & "=" & GetValue(strFieldName)
            UpdateData = True

        Next

    End Function

End Class
