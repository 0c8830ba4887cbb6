Option Strict On
Option Explicit On

Public Class clsFennofenUsers
    ''' <summary>
    ''' Comma-separated column list that SelectCmd rebuilds on each call; InsertCmd reuses it, so
    ''' SelectCmd must run before InsertCmd.
    ''' </summary>
    Private mstrColList As String = ""

    ''' <summary>
    ''' SET list of "COLUMN=token" pairs. UpdateData rebuilds it on each call and UpdateCmd reads it.
    ''' </summary>
    Private mstrUpdate As String = ""
    ''' <summary>
    ''' Parameter tokens for mstrColList, in the same order. SelectCmd rebuilds them together and
    ''' InsertCmd uses them as the VALUES list.
    ''' </summary>
    Private mstrValues As String = ""

    ''' <summary>
    ''' The three counts are added to give an inclusive upper loop index. 11 + 5 = 16 covers indexes
    ''' 0 to 16 of GetField (17 columns, ending at SA_CODE); adding 15 gives 31, which takes in
    ''' every MAINTAIN_ flag.
    ''' </summary>
    Private mintFields As Integer = 11
    Private mintBuyer As Integer = 5
    Private mintMaint As Integer = 15

    ''' <summary>
    ''' Maps a column name to a tilde-delimited token holding a parameter name, a type code, a size
    ''' and the column name. The token is written into SQL text in place of a value and handed with
    ''' the command to GenerateParamsOleDbSQLCommand. Unknown names give an empty string, so the
    ''' caller gets no token.
    ''' </summary>
    Private Function GetValue(ColName As String) As String

        Select Case ColName
            Case "USER_ID" : Return "~UserId," & CStr(OleDb.OleDbType.Numeric) & ",10,USER_ID~"
            Case "COMPANY" : Return "~Company," & LanriTra.modDatabase.GetOLEDBVarChar & ",3,COMPANY~"
            Case "ZENVIVIA_USER_ID" : Return "~ZENVIVIAUserId," & LanriTra.modDatabase.GetOLEDBVarChar & ",3,ZENVIVIA_USER_ID~"
            Case "BASED_AT_ADDRESS_ID" : Return "~BasedAt," & CStr(OleDb.OleDbType.Numeric) & ",10,BASED_AT_ADDRESS_ID~"
            Case "FENNOFEN_USER" : Return "~FennofenUser," & LanriTra.modDatabase.GetOLEDBVarChar & ",50,FENNOFEN_USER~"
            Case "FENNOFEN_PASSWORD" : Return "~Password," & LanriTra.modDatabase.GetOLEDBVarChar & ",10,FENNOFEN_PASSWORD~"
            Case "FULL_NAME" : Return "~FullNme," & LanriTra.modDatabase.GetOLEDBVarChar & ",50,FULL_NAME~"
            Case "PHONE" : Return "~Phone," & LanriTra.modDatabase.GetOLEDBVarChar & ",20,PHONE~"
            Case "PHONE_EXT" : Return "~PhoneExt," & LanriTra.modDatabase.GetOLEDBVarChar & ",6,PHONE_EXT~"
            Case "MOBILE" : Return "~Mobile," & LanriTra.modDatabase.GetOLEDBVarChar & ",20,MOBILE~"
            Case "EMAIL" : Return "~Email," & LanriTra.modDatabase.GetOLEDBVarChar & ",64,EMAIL~"
            Case "COST_CENTRE" : Return "~CostCentre," & LanriTra.modDatabase.GetOLEDBVarChar & ",5,COST_CENTRE~"
            Case "BUYS_FOR_ADDRESS_ID" : Return "~BuysFor," & CStr(OleDb.OleDbType.Numeric) & ",10,BUYS_FOR_ADDRESS_ID~"

            Case "PO_LIMIT" : Return "~POLimit," & CStr(OleDb.OleDbType.Decimal) & ",13,PO_LIMIT~"
            Case "AUTHORISER" : Return "~Authoriser," & CStr(OleDb.OleDbType.Numeric) & ",10,AUTHORISER~"
            Case "SA_CODE" : Return "~SACode," & LanriTra.modDatabase.GetOLEDBVarChar & ",1,SA_CODE~"

            Case "MAINTAIN_SUPPLIERS_EDIT" : Return "~Maintain_01," & CStr(OleDb.OleDbType.Numeric) & ",1,MAINTAIN_SUPPLIERS_EDIT~"
            Case "MAINTAIN_SUPPLIERS_REG" : Return "~Maintain_02," & CStr(OleDb.OleDbType.Numeric) & ",1,MAINTAIN_SUPPLIERS_REG~"
            Case "MAINTAIN_BUYERS_EDIT" : Return "~Maintain_03," & CStr(OleDb.OleDbType.Numeric) & ",1,MAINTAIN_BUYERS_EDIT~"
            Case "MAINTAIN_BUYERS_REG" : Return "~Maintain_04," & CStr(OleDb.OleDbType.Numeric) & ",1,MAINTAIN_BUYERS_REG~"
            Case "MAINTAIN_ORDER_FULFILEMT" : Return "~Maintain_05," & CStr(OleDb.OleDbType.Numeric) & ",1,MAINTAIN_ORDER_FULFILEMT~"
            Case "MAINTAIN_ORDER_MARK_AS_LAPSED" : Return "~Maintain_06," & CStr(OleDb.OleDbType.Numeric) & ",1,MAINTAIN_ORDER_MARK_AS_LAPSED~"
            Case "MAINTAIN_ITEMS_EDIT" : Return "~Maintain_07," & CStr(OleDb.OleDbType.Numeric) & ",1,MAINTAIN_ITEMS_EDIT~"
            Case "MAINTAIN_ITEMS_APPROVE_PRICES" : Return "~Maintain_08," & CStr(OleDb.OleDbType.Numeric) & ",1,MAINTAIN_ITEMS_APPROVE_PRICES~"
            Case "MAINTAIN_LOCATIONS_EDIT" : Return "~Maintain_09," & CStr(OleDb.OleDbType.Numeric) & ",1,MAINTAIN_LOCATIONS_EDIT~"
            Case "MAINTAIN_CONTROL_EDIT" : Return "~Maintain_10," & CStr(OleDb.OleDbType.Numeric) & ",1,MAINTAIN_CONTROL_EDIT~"
            Case "MAINTAIN_EXPENSE_TYPES_EDIT" : Return "~Maintain_11," & CStr(OleDb.OleDbType.Numeric) & ",1,MAINTAIN_EXPENSE_TYPES_EDIT~"
            Case "MAINTAIN_SPECIAL_INS_EDIT" : Return "~Maintain_12," & CStr(OleDb.OleDbType.Numeric) & ",1,MAINTAIN_SPECIAL_INS_EDIT~"
            Case "MAINTAIN_NARRATIVES_EDIT" : Return "~Maintain_13," & CStr(OleDb.OleDbType.Numeric) & ",1,MAINTAIN_NARRATIVES_EDIT~"
            Case "MAINTAIN_USERS_EDIT" : Return "~Maintain_14," & CStr(OleDb.OleDbType.Numeric) & ",1,MAINTAIN_USERS_EDIT~"
            Case "MAINTAIN_USERS_ADDREMOVE" : Return "~Maintain_15," & CStr(OleDb.OleDbType.Numeric) & ",1,MAINTAIN_USERS_ADDREMOVE~"

            Case "STATUS" : Return "~Status," & CStr(OleDb.OleDbType.Numeric) & ",3,STATUS~"

            Case "UPDATE_ID" : Return "~UpdateId," & CStr(OleDb.OleDbType.Numeric) & ",10,UPDATE_ID~"

            Case Else : Return ""
        End Select

    End Function

    ''' <summary>
    ''' The index order here sets the column order for SelectCmd and the positional layout for
    ''' InsertData. Indexes 0 to 11 end at UPDATE_ID, 12 to 16 hold the buying fields and 17 to 31
    ''' hold the maintenance flags. Any index outside 0 to 31 returns an empty string.
    ''' </summary>
    Private Function GetField(Index As Integer) As String

        Select Case Index

            Case 0 : Return "COMPANY"
            Case 1 : Return "ZENVIVIA_USER_ID"
            Case 2 : Return "BASED_AT_ADDRESS_ID"
            Case 3 : Return "FENNOFEN_USER"
            Case 4 : Return "FENNOFEN_PASSWORD"
            Case 5 : Return "FULL_NAME"
            Case 6 : Return "PHONE"
            Case 7 : Return "PHONE_EXT"
            Case 8 : Return "MOBILE"
            Case 9 : Return "EMAIL"

            Case 10 : Return "STATUS"

            Case 11 : Return "UPDATE_ID"

            Case 12 : Return "COST_CENTRE"
            Case 13 : Return "BUYS_FOR_ADDRESS_ID"

            Case 14 : Return "PO_LIMIT"
            Case 15 : Return "AUTHORISER"
            Case 16 : Return "SA_CODE"

            Case 17 : Return "MAINTAIN_SUPPLIERS_EDIT"
            Case 18 : Return "MAINTAIN_SUPPLIERS_REG"
            Case 19 : Return "MAINTAIN_BUYERS_EDIT"
            Case 20 : Return "MAINTAIN_BUYERS_REG"
            Case 21 : Return "MAINTAIN_ORDER_FULFILEMT"
            Case 22 : Return "MAINTAIN_ORDER_MARK_AS_LAPSED"
            Case 23 : Return "MAINTAIN_ITEMS_EDIT"
            Case 24 : Return "MAINTAIN_ITEMS_APPROVE_PRICES"
            Case 25 : Return "MAINTAIN_LOCATIONS_EDIT"
            Case 26 : Return "MAINTAIN_CONTROL_EDIT"
            Case 27 : Return "MAINTAIN_EXPENSE_TYPES_EDIT"
            Case 28 : Return "MAINTAIN_SPECIAL_INS_EDIT"
            Case 29 : Return "MAINTAIN_NARRATIVES_EDIT"
            Case 30 : Return "MAINTAIN_USERS_EDIT"
            Case 31 : Return "MAINTAIN_USERS_ADDREMOVE"

            Case Else : Return ""
        End Select

    End Function

#Region "Enquiry"

    Friend Function SelectCmd(connection As OleDb.OleDbConnection,
                              transaction As OleDb.OleDbTransaction,
                              Optional UserId As Integer = 0,
                              Optional Security As Boolean = False) As OleDb.OleDbCommand

        Dim strSQL As String
        Dim strParamName As String = ""
        Dim intLastField As Integer

        ' Clearing both lists first stops columns from an earlier call piling up, and keeps the
        ' two lists the same length.
        mstrColList = ""
        mstrValues = ""

        ' With Security False the loop runs 0 to 16. With Security True it runs 0 to 31.
        intLastField = mintFields + mintBuyer
        If Security Then intLastField += mintMaint
        'load the collections
        For ColIndex As Integer = 0 To intLastField
            strParamName = GetField(ColIndex)
            ' A comma goes in only after the first column, so neither list starts with a
            ' separator.
            If mstrColList.Length > 0 Then
                mstrColList &= ","
                mstrValues &= ","
            End If
            mstrColList &= strParamName
            mstrValues &= GetValue(strParamName)
        Next

        ' USER_ID is added to the select list, and so to the INSERT lists, only for a positive id.
        ' For example, UserId 7 without Security gives 17 + 1 = 18 columns.
        If UserId > 0 Then
            mstrColList &= ",USER_ID"
            mstrValues &= "," & GetValue("USER_ID")
        End If

        ' The WHERE clause is always present. With the default UserId of 0, the query asks for
        ' USER_ID = 0.
        strSQL = "SELECT " & mstrColList & " FROM FENNOFEN.USERS " & "WHERE USER_ID=?"

        SelectCmd = New OleDb.OleDbCommand(SQLSpecificDB(strSQL), connection, transaction)

        ' Fills the single "?" placeholder. It is added before the generated parameters, which
        ' keeps it first in positional order.
        SelectCmd.Parameters.AddWithValue("@UserId", UserId)

        GenerateParamsOleDbSQLCommand(SelectCmd)
    End Function

#End Region

#Region "Add"

    ''' <summary>
    ''' Builds an INSERT from the column and token lists left by the last SelectCmd call, so the
    ''' inserted columns are exactly the ones last selected.
    ''' </summary>
    Friend Function InsertCmd(connection As OleDb.OleDbConnection, transaction As OleDb.OleDbTransaction) As OleDb.OleDbCommand

        Dim strSQL As String

        strSQL = "INSERT INTO FENNOFEN.USERS (" & mstrColList & ") " & "VALUES (" & mstrValues & ")"
        ' A second statement assigns SCOPE_IDENTITY() to a KeyId token, so the new row's identity
        ' can come back from the same command.
        strSQL &= "; Set ~KeyId," & CStr(OleDb.OleDbType.Numeric) & ",10,USER_ID~ = SCOPE_IDENTITY();"

        InsertCmd = New OleDb.OleDbCommand(SQLSpecificDB(strSQL), connection, transaction)

        GenerateParamsOleDbSQLCommand(InsertCmd)

        ' The KeyId parameter becomes an output, so the caller reads the new USER_ID from it after
        ' execution. Indexing by "KeyId" throws unless a parameter with that name exists on the
        ' command.
        InsertCmd.Parameters("KeyId").Direction = ParameterDirection.Output

    End Function

#End Region

#Region "Update"

    Friend Function UpdateCmd(connection As OleDb.OleDbConnection, transaction As OleDb.OleDbTransaction) As OleDb.OleDbCommand

        Dim strSQL As String = ""

        ' Uses the SET list collected by UpdateData, so UpdateData must run first or the SET
        ' clause is empty. The USER_ID token supplies the key in the WHERE clause.
        strSQL = "UPDATE FENNOFEN.USERS SET " & mstrUpdate & " WHERE USER_ID = " & GetValue("USER_ID")

        UpdateCmd = New OleDb.OleDbCommand(SQLSpecificDB(strSQL), connection, transaction)

        GenerateParamsOleDbSQLCommand(UpdateCmd)

    End Function

#End Region

    ''' <summary>
    ''' Builds one new row by position. The array has one slot per table column, and each slot is
    ''' filled from the dictionary entry named like that column.
    ''' Each slot starts as DBNull; a matching key with a Nothing value leaves it DBNull.
    ''' </summary>
    Friend Function InsertData(ByRef dt As DataTable, dict As Dictionary(Of String, Object)) As Boolean

        Dim strColumnName As String = ""
        Dim arrNewRow(dt.Columns.Count - 1) As Object

        For intIndex As Integer = 0 To dt.Columns.Count - 1
            strColumnName = dt.Columns(intIndex).ColumnName
            arrNewRow(intIndex) = DBNull.Value
            ' Linear search of the dictionary for each column. Keys that match no table column
            ' are ignored.
            For intDictIndex As Integer = 0 To dict.Count - 1
                If strColumnName = dict.Keys(intDictIndex) Then
                    If dict.Values(intDictIndex) Is Nothing Then
                        Exit For
                    Else
                        arrNewRow(intIndex) = dict.Values(intDictIndex)
                    End If
                    Exit For
                End If
            Next
        Next
        dt.Rows.Add(arrNewRow)

        ' Always returns True, so a failure shows up only as an exception from Rows.Add.
        Return True

    End Function
    ''' <summary>
    ''' Writes each supplied value into the first row only, which throws if the table is empty or a
    ''' key is not a column name. It also records each key in mstrUpdate for UpdateCmd.
    ''' </summary>
    Friend Function UpdateData(ByRef dt As DataTable,
                               dict As Dictionary(Of String, Object)) As Boolean

        Dim blnResult As Boolean = False
        Dim strKey As String = ""

        Dim value As Object
        mstrUpdate = ""
        For intIndex = 0 To dict.Count - 1
            strKey = dict.Keys(intIndex)
            value = dict.Values(intIndex)
            ' Nothing, DBNull and zero-length values such as an empty string are all stored as
            ' DBNull.
            If value Is Nothing Then
                dt.Rows(0)(strKey) = DBNull.Value
            Else
                If IsDBNull(value) Then
                    dt.Rows(0)(strKey) = DBNull.Value
                Else
                    If Len(value) = 0 Then
                        dt.Rows(0)(strKey) = DBNull.Value
                    Else
                        dt.Rows(0)(strKey) = value
                    End If
                End If
            End If

            If mstrUpdate.Length > 0 Then
                mstrUpdate &= ", "
            End If
            ' The key is appended whether or not GetValue knows it. An unknown key gives "KEY="
            ' with no token after it.
            mstrUpdate &= strKey & "="
            mstrUpdate &= GetValue(strKey)

            blnResult = True
        Next

        ' True only if the dictionary had at least one entry.
        Return blnResult

    End Function

End Class
