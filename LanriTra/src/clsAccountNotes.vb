Imports System.Data.OleDb

Public Class clsAccountNotes
    ''' <summary>
    ''' Holds the id given to the last SelectCmd call as text; it is parsed only when the WHERE
    ''' clause is built.
    ''' </summary>
    Private mstrAccNoteId As String = ""
    Private mstrCompany As String = ""
    Private mstrUserId As String = ""
    ''' <summary>
    ''' SelectCmd builds the comma-separated column list and the matching parameter markers, and
    ''' InsertCmd reuses them. SelectCmd must therefore run first on the same instance. Both lists
    ''' keep the column order that InsertData fills its row in.
    ''' </summary>
    Private mstrColList As String = ""
    Private mstrUpdate As String = ""
    Private mstrValues As String = ""
    Private mParent As clsFMAAccountNotes = Nothing
    '------------------------Constructor-----------------------
    '
    '   input :
    '   output:
    '------------------------------------------------------------
    '
    Public Sub New()

    End Sub
    '
    '--- Function returns database parameters -------------------
    '
    '   input : column name
    '   output: returns column parameters (type, length, newvalue)
    '------------------------------------------------------------
    '
    Private Function GetValue(ByVal ColName As String) As String
        ' Maps a column to a marker of the form ~Name,type code,size,COLUMN~, which stays in the
        ' command text that GenerateParamsOleDbSQLCommand receives. An unknown column gives an
        ' empty string.
        Select Case ColName
            Case "ACCOUNT_NOTE_ID"
                Return "~AccountNoteId," & OleDbType.Numeric & ",9,ACCOUNT_NOTE_ID~"
            Case "COMPANY"
                Return "~Company," & modDatabase.GetOLEDBVarChar & ",3,COMPANY~"
            Case "ACCOUNT"
                Return "~Account," & modDatabase.GetOLEDBVarChar & ",7,ACCOUNT~"
            Case "NOTE"
                Return "~Note," & modDatabase.GetOLEDBVarChar & ",5000,NOTE~"
            Case "STATUS"
                Return "~Status," & OleDbType.Decimal & ",4,STATUS~"
            Case "CREATED_BY"
                Return "~CreatedBy," & OleDbType.Char & ",3,CREATED_BY~"
            Case "CREATED_AT"
                Return "~CreatedAt," & OleDbType.Date & ",0,CREATED_AT~"
            Case "UPDATED_BY"
                Return "~UpdatedBy," & OleDbType.Char & ",3,UPDATED_BY~"
            Case "UPDATED_AT"
                Return "~UpdatedAt," & OleDbType.Date & ",0,UPDATED_AT~"
            Case Else
                Return ""
        End Select
    End Function

    '--- Functions for generating sql: selection, insertion --
    '
    '   input : connection, transaction, source id/name/uid
    '   output: generated oleDbCommand
    '------------------------------------------------------------
    '
    Friend Sub Initialise(ByVal Parent As Object, ByVal Company As String, ByVal UserId As String)
        ' Stores the company and user for InsertData and UpdateData, so this must be called before
        ' either of them.
        mParent = Parent
        mstrCompany = Company
        mstrUserId = UserId
    End Sub

    Friend Function SelectCmd(ByVal connection As OleDbConnection,
                                     ByVal transaction As OleDbTransaction,
                                     Optional ByVal AccNoteId As String = "") _
    As OleDbCommand
        Dim strSQL As String
        Dim objCommand As OleDbCommand
        Dim lngAccNoteId As Long

        mstrAccNoteId = AccNoteId

        ' Builds both lists one column at a time in a fixed order: COMPANY, ACCOUNT, NOTE, STATUS,
        ' CREATED_BY, UPDATED_BY, and on HP-UX hosts also CREATED_AT, UPDATED_AT and
        ' ACCOUNT_NOTE_ID.
        mstrColList = "COMPANY"
        mstrValues = GetValue("COMPANY")
        mstrColList &= ",ACCOUNT"
        mstrValues &= "," & GetValue("ACCOUNT")
        mstrColList &= ",NOTE"
        mstrValues &= "," & GetValue("NOTE")
        mstrColList &= ",STATUS"
        mstrValues &= "," & GetValue("STATUS")
        mstrColList &= ",CREATED_BY"
        mstrValues &= "," & GetValue("CREATED_BY")
        mstrColList &= ",UPDATED_BY"
        mstrValues &= "," & GetValue("UPDATED_BY")

        'Not usre why Updated_At and Created_at work only on HP and not Windows!
        If modAppPublic.gApp.HostType = modAppPublic.HostTypes.HOST_HPUX Then
            mstrColList &= ",CREATED_AT"
            mstrValues &= "," & GetValue("CREATED_AT")
            mstrColList &= ",UPDATED_AT"
            mstrValues &= "," & GetValue("UPDATED_AT")

            ' ACCOUNT_NOTE_ID is selected and inserted only on HP-UX hosts; on other hosts the
            ' insert leaves it out of the column list.
            mstrColList &= ",ACCOUNT_NOTE_ID"
            mstrValues &= "," & GetValue("ACCOUNT_NOTE_ID")
        End If

        strSQL = "SELECT " & mstrColList & " FROM ACCNOTES.Account_Notes " &
                 "WHERE ACCOUNT_NOTE_ID="
        ' The id enters the SQL only as a parsed Long, so " 12" gives ACCOUNT_NOTE_ID=12 and no
        ' text from the caller is copied in directly.
        If Long.TryParse(mstrAccNoteId, lngAccNoteId) Then
            strSQL &= CStr(lngAccNoteId)
        Else
            strSQL &= "NULL"
        End If

        objCommand = New OleDbCommand(modDatabase.SQLSpecificDB(strSQL), connection, transaction)
        modDatabase.GenerateParamsOleDbSQLCommand(objCommand)
        Return objCommand
    End Function

    Friend Function InsertCmd(ByVal connection As OleDbConnection,
                               ByVal transaction As OleDbTransaction) _
    As OleDbCommand

        Dim strSQL As String
        Dim objCommand As OleDbCommand

        ' The column and value lists come from the previous SelectCmd call, so the insert writes
        ' the same columns in the same order as the row that InsertData adds.
        strSQL = "INSERT INTO ACCNOTES.Account_Notes (" & mstrColList & ")" &
                 " VALUES (" & mstrValues & ")"

        objCommand = New OleDbCommand(modDatabase.SQLSpecificDB(strSQL), connection, transaction)
        modDatabase.GenerateParamsOleDbSQLCommand(objCommand)
        Return objCommand

    End Function

    Friend Function UpdateCmd(ByVal connection As OleDbConnection,
                           ByVal transaction As OleDbTransaction, ByVal AccNoteId As Integer) _
    As OleDbCommand
        Dim strSQL As String
        Dim objCommand As OleDbCommand

        ' Marks an existing note instead of removing it. The Integer id is concatenated directly,
        ' e.g. 42 gives WHERE ACCOUNT_NOTE_ID = 42, and UPDATED_AT is set only on HP-UX hosts.
        strSQL = "UPDATE ACCNOTES.Account_Notes SET " &
                 "STATUS = " & GetValue("STATUS") &
                 ",UPDATED_BY = " & GetValue("UPDATED_BY")
        If modAppPublic.gApp.HostType = modAppPublic.HostTypes.HOST_HPUX Then
            strSQL &= ",UPDATED_AT = " & GetValue("UPDATED_AT")
        End If

        strSQL &= " WHERE ACCOUNT_NOTE_ID = " & AccNoteId

        objCommand = New OleDbCommand(modDatabase.SQLSpecificDB(strSQL), connection, transaction)
        modDatabase.GenerateParamsOleDbSQLCommand(objCommand)
        Return objCommand

    End Function
    '--- Data insertion functions --------------------------
    '
    '   input :
    '   output:
    '------------------------------------------------------------
    '
    Friend Function InsertData(ByRef dt As DataTable, ByVal Account As String, ByVal Notes As String, Optional ByVal AccNoteId As Integer = 0) As Boolean
        ' New Object(5) holds six values for the six columns used on every host. HP-UX hosts need
        ' nine, matching the extra CREATED_AT, UPDATED_AT and ACCOUNT_NOTE_ID columns in
        ' SelectCmd.
        Dim objRow() As Object = New Object(5) {}
        If modAppPublic.gApp.HostType = modAppPublic.HostTypes.HOST_HPUX Then
            objRow = New Object(8) {}
        End If

        ' The indexes follow the column order of SelectCmd, so dt must have its columns in that
        ' order for Rows.Add to place each value correctly. Creator and updater both start as the
        ' current user.
        objRow(0) = mstrCompany
        objRow(1) = Account
        objRow(2) = Notes
        objRow(3) = ucFMAAccountNotes.mStatus.Active
        objRow(4) = mstrUserId
        objRow(5) = mstrUserId
        If modAppPublic.gApp.HostType = modAppPublic.HostTypes.HOST_HPUX Then
            objRow(6) = Now
            objRow(7) = Now
            objRow(8) = AccNoteId
        End If

        dt.Rows.Add(objRow)

        ' This always returns True, so any failure surfaces as an exception from Rows.Add rather
        ' than as False.
        InsertData = True
    End Function
    '
    '--- Data update functions -----------------------------
    '
    '   input : column, value
    '   output: returns true on successful update
    '------------------------------------------------------------
    '
    Friend Function UpdateData(ByRef dt As DataTable) As Boolean

        UpdateData = False

        With dt
            ' Only a table holding exactly one row is changed; with zero or several rows nothing
            ' is touched and False is returned. The note is marked Deleted rather than removed,
            ' with the user and, on HP-UX, the time recorded.
            If .Rows.Count = 1 Then
                .Rows(0).Item("Status") = ucFMAAccountNotes.mStatus.Deleted
                .Rows(0).Item("Updated_By") = mstrUserId
                If modAppPublic.gApp.HostType = modAppPublic.HostTypes.HOST_HPUX Then
                    .Rows(0).Item("Updated_At") = Now()
                End If

                UpdateData = True
            End If
        End With
    End Function
End Class
