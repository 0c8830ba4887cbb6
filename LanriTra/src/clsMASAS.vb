Imports System.Data.OleDb

Public Class clsMASAS
  Private mstrCompanyNo As String = ""
  Private mstrColList As String = ""
  Private mstrValues As String = ""
  Private mParent As Object = Nothing

  ''' <summary>
  ''' Returns a "~name,type,size,column~" token that the command builders place in the SQL text
  ''' where a column value goes; an unknown column name gives "".
  ''' </summary>
  Private Function GetValue(ByVal ColName As String) As String
    Select Case ColName
      Case "G01_DBKEY" : Return "~Key," & GetOLEDBVarChar & ",12,G01_DBKEY~"
      Case "MASAS_REC_NUMBER" : Return "~RecNo," & GetOLEDBVarChar & ",2,MASAS_REC_NUMBER~"
      Case "MASAS_DATA" : Return "~Data," & GetOLEDBVarChar & ",32,MASAS_DATA~"
      Case Else : Return ""
    End Select
  End Function

  Public Sub Initialise(ByVal CompanyNo As String)
    Me.mstrCompanyNo = CompanyNo
  End Sub

  Public Function SelectCmd(ByVal connection As OleDbConnection, ByVal transaction As OleDbTransaction, Optional ByVal AccountNo As String = "") As OleDbCommand

    ' Rebuilds the column list and matching token list on each call; InsertCmd reads both fields,
    ' so SelectCmd must run first on this instance or the INSERT has empty lists.
    mstrColList = "G01_DBKEY"
    mstrValues = GetValue("G01_DBKEY")
    mstrColList += ",MASAS_REC_NUMBER" : mstrValues += ("," & GetValue("MASAS_REC_NUMBER"))
    mstrColList += ",MASAS_DATA" : mstrValues += ("," & GetValue("MASAS_DATA"))

    Dim sSQL As String = "SELECT " & mstrColList & " FROM EUROBS.MASAS"
    ' A Nothing company number becomes "", and single quotes are doubled so the value stays inside
    ' the SQL literal.
    Dim sCompanyNo As String = If(Me.mstrCompanyNo, "").Replace("'", "''")
    If AccountNo.Length > 0 Then
      ' Dots are stripped and "00" is appended to form the key, e.g. company "A1" with account
      ' "12.34" gives G01_DBKEY = 'A1123400'.
      AccountNo = AccountNo.Replace(".", "")
      sSQL &= " WHERE G01_DBKEY = '" & sCompanyNo & AccountNo.Replace("'", "''") & "00'"
    Else
      ' With no account, every key that starts with the company number matches.
      sSQL &= " WHERE G01_DBKEY LIKE '" & sCompanyNo & "%'"
    End If

    Dim cmdToExecute As OleDbCommand = New OleDbCommand(modDatabase.SQLSpecificDB(sSQL), connection, transaction)
    modDatabase.GenerateParamsOleDbSQLCommand(cmdToExecute)
    Return cmdToExecute

  End Function
  Public Function InsertCmd(ByVal connection As OleDbConnection, ByVal transaction As OleDbTransaction) As OleDbCommand
    Dim sSQL As String = "INSERT INTO EUROBS.MASAS (" & mstrColList & ") VALUES (" & mstrValues & ")"

    Dim cmdToExecute As OleDbCommand = New OleDbCommand(modDatabase.SQLSpecificDB(sSQL), connection, transaction)
    modDatabase.GenerateParamsOleDbSQLCommand(cmdToExecute)
    Return cmdToExecute

  End Function

  Public Function UpdateCmd(ByVal connection As OleDbConnection, ByVal transaction As OleDbTransaction) As OleDbCommand
    ' Changes only MASAS_DATA for the row whose upper-cased key and record number match the
    ' tokens.
    Dim sSQL As String = "UPDATE EUROBS.MASAS" &
     " SET MASAS_DATA = " & GetValue("MASAS_DATA") &
     " WHERE UPPER(G01_DBKEY) = " & GetValue("G01_DBKEY") &
     " AND MASAS_REC_NUMBER = " & GetValue("MASAS_REC_NUMBER")

    Dim cmdToExecute As OleDbCommand = New OleDbCommand(modDatabase.SQLSpecificDB(sSQL), connection, transaction)
    modDatabase.GenerateParamsOleDbSQLCommand(cmdToExecute)
    Return cmdToExecute

  End Function

  Public Function DeleteCmd(ByVal connection As OleDbConnection, ByVal transaction As OleDbTransaction) As OleDbCommand
    ' Deletes one line, matched by upper-cased key and record number.
    Dim sSQL As String = "DELETE FROM EUROBS.MASAS WHERE UPPER(G01_DBKEY) = " & GetValue("G01_DBKEY") & " AND MASAS_REC_NUMBER = " & GetValue("MASAS_REC_NUMBER")

    Dim cmdToExecute As OleDbCommand = New OleDbCommand(modDatabase.SQLSpecificDB(sSQL), connection, transaction)
    modDatabase.GenerateParamsOleDbSQLCommand(cmdToExecute)
    Return cmdToExecute

  End Function

  ''' <summary>
  ''' Stores Parent in mParent, then passes the integer record number on to UpdateData, whose RecNo
  ''' is a String.
  ''' </summary>
  Public Function UpdateChanges(ByRef Parent As Object, ByRef dt As DataTable, ByVal DBKey As String, ByVal RecNo As Integer, ByVal Value As String) As Boolean
    mParent = Parent
    Return UpdateData(dt, DBKey, RecNo, Value)
  End Function

  Private Function UpdateData(ByRef dt As DataTable, ByVal DBKey As String, ByVal RecNo As String, ByVal Value As String) As Boolean
    Dim bOK As Boolean = False
    With dt
      'Now find and update/delete the row
      Dim iLoop As Integer
      For iLoop = 0 To .Rows.Count - 1
        ' Rows already marked deleted are skipped because reading their values throws
        ' DeletedRowInaccessibleException.
        If .Rows(iLoop).RowState <> DataRowState.Deleted _
        AndAlso .Rows(iLoop).Item("G01_DBKEY") = DBKey _
        AndAlso .Rows(iLoop).Item("MASAS_REC_NUMBER") = RecNo Then
          ' A non-empty value overwrites the data, while an empty value removes the line instead.
          If Value.Length > 0 Then
            .Rows(iLoop).Item("MASAS_DATA") = Value
          Else
            .Rows(iLoop).Delete()
          End If
          bOK = True
          ' Only the first live row matching key and record number is changed.
          Exit For
        End If
      Next iLoop
    End With

    ' When no row matched, a non-empty value adds a row, with values given in column order key,
    ' record number, data; an empty value that matched nothing returns False.
    If Not bOK AndAlso Value.Length > 0 Then
      With dt
        .Rows.Add(DBKey, RecNo, Value)
        bOK = True
      End With
    End If

    Return bOK

  End Function

  Public Function DeleteData(ByRef dt As DataTable, ByVal DBKey As String) As Boolean
    Dim bOK As Boolean = False
    With dt
      'Now find and update/delete the rows
      Dim iLoop As Integer
      ' Walks backwards because deleting a newly added row removes it from Rows, which shifts the
      ' indices of the rows after it.
      For iLoop = .Rows.Count - 1 To 0 Step -1
        If .Rows(iLoop).RowState <> DataRowState.Deleted _
        AndAlso .Rows(iLoop).Item("G01_DBKEY") = DBKey Then
          .Rows(iLoop).Delete()
          bOK = True
        End If
      Next iLoop
    End With

    ' True when at least one row with the key was deleted.
    Return bOK

  End Function

End Class
