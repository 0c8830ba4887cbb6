Imports System.Data.OleDb

Public Class clsFennofenSupplierContacts

    ''' <summary>
    ''' Column list built by SelectCmd and reused by InsertCmd, so SelectCmd must run first.
    ''' </summary>
    Private mstrColList As String = ""
    ''' <summary>
    ''' SET clause built by UpdateData and read by UpdateCmd.
    ''' </summary>
    Private mstrUpdate As String = ""
    Private mstrValues As String = ""
    ''' <summary>
    ''' The range 0 To 7 inclusive covers the eight columns SUPPLIER_ID through UPDATE_ID.
    ''' </summary>
    Private mintFields As Integer = 7 '<---- First Field is the Index - Always subtract 1 from total fields

    ''' <summary>
    ''' Maps a column to its placeholder: parameter name, type value, size and column name between
    ''' tildes. Unknown names give an empty string.
    ''' </summary>
    Private Function GetValue(ByVal ColName As String) As String

        Select Case ColName
            Case "SUPPLIER_CONTACT_ID"
                Return "~SupplierContactId," & OleDbType.Numeric & ",10,SUPPLIER_CONTACT_ID~"
            Case "SUPPLIER_ID"
                Return "~SupplierId," & OleDbType.Numeric & ",10,SUPPLIER_ID~"
            Case "FULL_NAME"
                Return "~FullName," & GetOLEDBVarChar & ",50,FULL_NAME~"
            Case "PHONE"
                Return "~Phone," & GetOLEDBVarChar & ",20,PHONE~"
            Case "PHONE_EXT"
                Return "~PhoneExt," & GetOLEDBVarChar & ",6,PHONE_EXT~"
            Case "MOBILE"
                Return "~Mobile," & GetOLEDBVarChar & ",20,MOBILE~"
            Case "EMAIL"
                Return "~Email," & GetOLEDBVarChar & ",64,EMAIL~"
            Case "STATUS"
                Return "~Status," & OleDbType.Numeric & ",3,STATUS~"
            Case "UPDATE_ID"
                Return "~UpdateId," & OleDbType.Numeric & ",10,UPDATE_ID~"
            Case Else
                Return ""
        End Select

    End Function

    ''' <summary>
    ''' Sets the column order shared by SelectCmd, InsertCmd and InsertData. SUPPLIER_CONTACT_ID is
    ''' left out here, and indexes past 7 give an empty string.
    ''' </summary>
    Private Function GetField(ByVal Index As Integer) As String

        Select Case Index
            Case 0
                Return "SUPPLIER_ID"
            Case 1
                Return "FULL_NAME"
            Case 2
                Return "PHONE"
            Case 3
                Return "PHONE_EXT"
            Case 4
                Return "MOBILE"
            Case 5
                Return "EMAIL"
            Case 6
                Return "STATUS"
            Case 7
                Return "UPDATE_ID"
            Case Else
                Return ""
        End Select

    End Function

    ''' <summary>
    ''' The filter is always WHERE SUPPLIER_CONTACT_ID=?, so the default 0 only matches a row whose
    ''' id is 0. SUPPLIER_CONTACT_ID joins the column list only when the id is positive. Both lists
    ''' stay in the fields for InsertCmd.
    ''' </summary>
    Friend Function SelectCmd(ByVal connection As OleDbConnection, _
                              ByVal transaction As OleDbTransaction, _
                              Optional ByVal SupplierContactId As Integer = 0) As OleDbCommand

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

        If SupplierContactId > 0 Then
            mstrColList &= ",SUPPLIER_CONTACT_ID"
            mstrValues &= "," & GetValue("SUPPLIER_CONTACT_ID")
        End If

        strSQL = "SELECT " & mstrColList & " FROM FENNOFEN.SUPPLIER_CONTACTS WHERE SUPPLIER_CONTACT_ID=?"

        SelectCmd = New OleDbCommand(SQLSpecificDB(strSQL), connection, transaction)
        ' The name @SupplierId does not matter here, because OLE DB fills ? placeholders by
        ' position, so SupplierContactId fills the one ?.
        SelectCmd.Parameters.AddWithValue("@SupplierId", SupplierContactId)
        GenerateParamsOleDbSQLCommand(SelectCmd)

    End Function

    ''' <summary>
    ''' Uses the lists from the last SelectCmd call; if that call had a positive id,
    ''' SUPPLIER_CONTACT_ID is inserted too.
    ''' </summary>
    Friend Function InsertCmd(ByVal connection As OleDbConnection, _
                              ByVal transaction As OleDbTransaction) As OleDbCommand

        Dim strSQL As String

        strSQL = "INSERT INTO FENNOFEN.SUPPLIER_CONTACTS (" & mstrColList & ") VALUES (" & mstrValues & ")"

        ' Writes the new identity into the KeyId placeholder, so the caller can read the new
        ' SUPPLIER_CONTACT_ID after execution.
        strSQL &= "; Set ~KeyId," & OleDbType.Numeric & ",10,SUPPLIER_CONTACT_ID~ = SCOPE_IDENTITY();"

        InsertCmd = New OleDbCommand(SQLSpecificDB(strSQL), connection, transaction)

        GenerateParamsOleDbSQLCommand(InsertCmd)

        ' Change KeyId to an OuputParameter
        InsertCmd.Parameters("KeyId").Direction = ParameterDirection.Output

    End Function

    ''' <summary>
    ''' Sets only the columns that UpdateData added, and the SUPPLIER_CONTACT_ID placeholder chooses
    ''' the row.
    ''' </summary>
    Friend Function UpdateCmd(ByVal connection As OleDbConnection, _
                              ByVal transaction As OleDbTransaction) As OleDbCommand

        Dim strSQL As String

        strSQL = "UPDATE FENNOFEN.SUPPLIER_CONTACTS SET " & mstrUpdate & " WHERE SUPPLIER_CONTACT_ID = " & GetValue("SUPPLIER_CONTACT_ID")

        UpdateCmd = New OleDbCommand(SQLSpecificDB(strSQL), connection, transaction)

        GenerateParamsOleDbSQLCommand(UpdateCmd)

    End Function

    ''' <summary>
    ''' Adds one row in GetField order, so dt's columns must run SUPPLIER_ID through UPDATE_ID.
    ''' Missing keys and Nothing values stay DBNull, extra keys are ignored, and True is always
    ''' returned.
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
    ''' Writes each entry into dt's first row and appends NAME=placeholder to mstrUpdate. dt needs a
    ''' row and a column for every key. Returns True for any non-empty dict.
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
                ' An empty string has Len 0 and is stored as DBNull, while a numeric 0 has a
                ' nonzero Len and is kept.
                dt.Rows(0).Item(strName) = DBNull.Value
            Else
                dt.Rows(0).Item(strName) = objValue
            End If

            If mstrUpdate.Length > 0 Then
                mstrUpdate &= ", "
            End If
            mstrUpdate &= strName & "="
            mstrUpdate &= GetValue(strName)

            blnChgDetected = True

        Next

        Return blnChgDetected

    End Function

End Class
