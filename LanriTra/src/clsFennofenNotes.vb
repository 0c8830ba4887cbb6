Imports System.Data.OleDb

Public Class clsFennofenNotes

    ''' <summary>
    ''' Column list built by SelectCmd and reused by InsertCmd, so SelectCmd must run on this
    ''' instance before InsertCmd.
    ''' </summary>
    Private mstrColList As String = ""
    ''' <summary>
    ''' SET clause built by UpdateData for each dictionary entry and read by UpdateCmd, so
    ''' UpdateData must run first.
    ''' </summary>
    Private mstrUpdate As String = ""
    Private mstrValues As String = ""
    ''' <summary>
    ''' Loops run 0 To mintFields inclusive, so 5 covers the six columns COMPANY through UPDATE_ID.
    ''' </summary>
    Private mintFields As Integer = 5 '<---- Note First Field is the Index - Always subtract 1 from total fields

    Private ReadOnly Property ZENVIVIACompany() As String
        Get
            'Get the Company to Match the Employee Address Book Record for both Employee Id and Compary as most times users
            'Enter their HourlyEmployee.xls file with their Company Name and NOT the Company Number........
            Return gApp.CurrentFMAUser.Company.Number
        End Get
    End Property

    ''' <summary>
    ''' Maps a column name to a tilde-delimited placeholder with four comma-separated parts: the
    ''' parameter name, a type value, a size and the column name. GenerateParamsOleDbSQLCommand runs
    ''' on every command built from these placeholders. An unknown name gives an empty string, which
    ''' adds nothing to a statement.
    ''' </summary>
    Private Function GetValue(ByVal ColName As String) As String

        Select Case ColName
            Case "NOTE_ID"
                Return "~NoteId," & OleDbType.Numeric & ",10,NOTE_ID~"
            Case "COMPANY"
                Return "~Company," & GetOLEDBVarChar & ",3,COMPANY~"
            Case "NOTE_TYPE"
                Return "~NoteType," & OleDbType.Numeric & ",3,NOTE_TYPE~"
            Case "SHORT_CODE"
                Return "~ShortCode," & GetOLEDBVarChar & ",8,SHORT_CODE~"
            Case "NOTE"
                Return "~Note," & GetOLEDBVarChar & ",500,NOTE~"
            Case "STATUS"
                Return "~Status," & OleDbType.Numeric & ",3,STATUS~"
            Case "UPDATE_ID"
                Return "~UpdateId," & OleDbType.Numeric & ",10,UPDATE_ID~"
            Case Else
                Return ""
        End Select

    End Function

    ''' <summary>
    ''' Sets the column order shared by SelectCmd, InsertCmd and InsertData. NOTE_ID is left out
    ''' here and is added only by SelectCmd when a note id is given. Any index past 5 gives an empty
    ''' string.
    ''' </summary>
    Private Function GetField(ByVal Index As Integer) As String

        Select Case Index
            Case 0
                Return "COMPANY"
            Case 1
                Return "NOTE_TYPE"
            Case 2
                Return "SHORT_CODE"
            Case 3
                Return "NOTE"
            Case 4
                Return "STATUS"
            Case 5
                Return "UPDATE_ID"
            Case Else
                Return ""
        End Select

    End Function

    ''' <summary>
    ''' With NoteId 0 it selects every note of the user's company through WHERE COMPANY=?. With
    ''' NoteId 42 it adds NOTE_ID to the column list and filters on WHERE NOTE_ID=? with 42. Both
    ''' lists stay in the fields for InsertCmd.
    ''' </summary>
    Friend Function SelectCmd(ByVal connection As OleDbConnection, ByVal transaction As OleDbTransaction, Optional ByVal NoteId As Integer = 0) As OleDbCommand

        Dim strField As String = ""
        Dim strSQL As String

        mstrColList = ""
        mstrValues = ""

        For intFields As Integer = 0 To mintFields
            strField = GetField(intFields)
            'Col List for the Select Statement
            If mstrColList.Length > 0 Then
                mstrColList &= ","
                mstrValues &= ","
            End If
            mstrColList &= strField

            'ValueList for the Insert Statement
            mstrValues &= GetValue(strField)
        Next

        ' Only a positive id adds NOTE_ID, so in that case a later InsertCmd also lists NOTE_ID.
        If NoteId > 0 Then
            mstrColList &= ",NOTE_ID"
            mstrValues &= "," & GetValue("NOTE_ID")
        End If

        strSQL = "SELECT " & mstrColList & " FROM FENNOFEN.NOTES"
        If NoteId > 0 Then
            strSQL &= " WHERE NOTE_ID=?"
        Else
            strSQL &= " WHERE COMPANY=?"
        End If

        SelectCmd = New OleDbCommand(SQLSpecificDB(strSQL), connection, transaction)

        ' OLE DB fills ? placeholders by position, so this single parameter fills the one ? in the
        ' WHERE clause.
        If NoteId > 0 Then
            SelectCmd.Parameters.AddWithValue("@NoteId", NoteId)
        Else
            SelectCmd.Parameters.AddWithValue("@Company", ZENVIVIACompany)
        End If

        GenerateParamsOleDbSQLCommand(SelectCmd)

    End Function

    ''' <summary>
    ''' Inserts the columns and placeholders left by the last SelectCmd call; before any SelectCmd
    ''' call both lists are empty.
    ''' </summary>
    Friend Function InsertCmd(ByVal connection As OleDbConnection, ByVal transaction As OleDbTransaction) As OleDbCommand

        Dim strSQL As String

        strSQL = "INSERT INTO FENNOFEN.NOTES (" & mstrColList & ") VALUES (" & mstrValues & ")"

        ' A second statement writes the new identity into the KeyId placeholder, which the caller
        ' can read after execution.
        strSQL &= "; Set ~KeyId," & OleDbType.Numeric & ",10,NOTE_ID~ = SCOPE_IDENTITY();"

        InsertCmd = New OleDbCommand(SQLSpecificDB(strSQL), connection, transaction)

        GenerateParamsOleDbSQLCommand(InsertCmd)

        ' Change KeyId to an OuputParameter
        InsertCmd.Parameters("KeyId").Direction = ParameterDirection.Output

    End Function

    ''' <summary>
    ''' Sets only the columns that UpdateData added, and the NOTE_ID placeholder picks the row.
    ''' </summary>
    Friend Function UpdateCmd(ByVal connection As OleDbConnection, ByVal transaction As OleDbTransaction) As OleDbCommand

        Dim strSQL As String

        strSQL = "UPDATE FENNOFEN.NOTES SET " & mstrUpdate & " WHERE NOTE_ID = " & GetValue("NOTE_ID")

        UpdateCmd = New OleDbCommand(SQLSpecificDB(strSQL), connection, transaction)

        GenerateParamsOleDbSQLCommand(UpdateCmd)

    End Function

    ''' <summary>
    ''' Adds one row whose values follow GetField order, so dt's columns must run COMPANY through
    ''' UPDATE_ID. A missing key or a Nothing value leaves DBNull, keys that are not fields are
    ''' ignored, and True is always returned.
    ''' </summary>
    Friend Function InsertData(ByRef dt As DataTable, ByVal dict As Dictionary(Of String, Object)) As Boolean
        Dim strName As String = ""
        'Add all columns to the table
        Dim objArray(mintFields) As Object
        For intCols As Integer = 0 To mintFields
            strName = GetField(intCols)
            objArray(intCols) = DBNull.Value
            For inDict As Integer = 0 To dict.Count - 1
                If strName = dict.Keys(inDict) Then
                    If dict.Values(inDict) Is Nothing Then Exit For
                    objArray(intCols) = dict.Values(inDict)
                    Exit For
                End If
            Next

        Next

        dt.Rows.Add(objArray)

        Return True

    End Function

    ''' <summary>
    ''' Writes each entry into dt's first row, so dt needs a row and a column for every key. Returns
    ''' True for any non-empty dict and False for an empty one.
    ''' </summary>
    Friend Function UpdateData(ByRef dt As DataTable, ByVal dict As Dictionary(Of String, Object)) As Boolean
        Dim blnChgDetected As Boolean = False

        Dim strName As String = ""

        mstrUpdate = ""
        For intCols As Integer = 0 To dict.Count - 1

            strName = dict.Keys(intCols)
            Dim objValue As Object = dict.Values(intCols)

            'Update the Row
            If objValue Is Nothing Then
                dt.Rows(0).Item(strName) = DBNull.Value
            ElseIf IsDBNull(objValue) Then
                dt.Rows(0).Item(strName) = DBNull.Value
            ElseIf Len(objValue) = 0 Then
                ' An empty string has Len 0 and becomes DBNull; an Integer 0 has Len 4 and is
                ' stored as 0.
                dt.Rows(0).Item(strName) = DBNull.Value
            Else
                dt.Rows(0).Item(strName) = objValue
            End If

            If mstrUpdate.Length > 0 Then
                mstrUpdate &= ", "
            End If
            mstrUpdate &= strName & "="
            ' A key unknown to GetValue leaves NAME= with nothing after it.
            mstrUpdate &= GetValue(strName)

            blnChgDetected = True

        Next

        Return blnChgDetected

    End Function

    ''' <summary>
    ''' Ids are concatenated into the SQL as integer text. Any LogType other than ultNew or
    ''' ultDeleted returns False with no SQL run. Otherwise True means only that the statement went
    ''' to ExecuteSQL.
    ''' </summary>
    Friend Function OtherData(ByRef ErrorMessage As String, _
                              ByVal connection As OleDbConnection, _
                              ByVal transaction As OleDbTransaction, _
                              ByVal Note_Id As Integer, _
                              ByVal Address_Id As Integer, _
                              ByVal Update_Id As Integer, _
                              ByVal LogType As UpdateLogTypes) As Boolean

        Dim strSQL As String

        If LogType = UpdateLogTypes.ultNew Then
            strSQL = "Insert Into FENNOFEN.SPECIAL_INSTRUCTIONS (Note_Id,Address_Id,Update_Id) Values (" & Note_Id & "," & Address_Id & "," & Update_Id & ")"
        ElseIf LogType = UpdateLogTypes.ultDeleted Then
            ' Matches both ids, so the note's links to other addresses stay.
            strSQL = "Delete From FENNOFEN.SPECIAL_INSTRUCTIONS Where Note_Id = " & Note_Id & " And Address_Id = " & Address_Id
        Else
            Return False
        End If
        'Now update ZENVIVIA Table
        ExecuteSQL(SQLSpecificDB(strSQL), ErrorMessage, connection, transaction)

        Return True

    End Function

End Class
