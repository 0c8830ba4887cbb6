Option Explicit On

''' <summary>
''' Holds the reallocation percentage rows of EUROBS.REALLOCT: GetDataView reads them for display,
''' the four command builders give OLE DB commands for loading and saving, and the Data routines
''' change a loaded DataTable in memory and raise AddToLog for each change.
''' </summary>
Public Class clsREALLOCT
	''' <summary>
	''' Raised by InsertData, UpdateData and DeleteData; DBKey2 carries the row's CYC_FROM_TO value
	''' and ValueFrom/ValueTo the percentage before and after, with an empty string on the side that
	''' does not exist.
	''' </summary>
	Public Event AddToLog(ByVal LogType As clsLogANALYSIS.LogTypes, ByVal DBKey2 As String, ByVal ValueFrom As Object, ByVal ValueTo As Object)
	Private mstrCompanyNo As String = ""
	''' <summary>
	''' Column list and matching value descriptors are filled by SelectCmd and reused by InsertCmd,
	''' so SelectCmd must be built first or the INSERT has an empty column list.
	''' </summary>
	Private mstrColList As String = ""
	Private mstrUpdate As String = ""
	Private mstrValues As String = ""
	
	Public Function GetDataView(Optional ByVal DBKey As String = "", Optional ByVal Cycle As String = "", Optional ByVal FromAccount As String = "") As DataView
		Dim strSQL As String
		' REAL_PERCENT_X is divided by 1000 for display, so a stored 12500 shows as 12.5; the
		' analysis code is characters 13-24 of CYC_FROM_TO with leading spaces removed.
		strSQL = "SELECT A.*, CAST(A.REAL_PERCENT_X AS DECIMAL)/1000 as REAL_PERCENT,LTRIM(SUBSTRING(A.CYC_FROM_TO,13,12)) as ANALYSIS_CODE, G03.ANALYSIS_CD_NAME as ANALYSIS_CODE_NAME"
		' Each REALLOCF account is split into its first character and the next six, joined by a
		' dot, giving the "0.000000" style text that the loop below tests.
		strSQL &= ",SUBSTRING(F.CYC_FROM_ACCOUNT,2,1) as CYCLE,SUBSTRING(F.CYC_FROM_ACCOUNT,3,1) @@ '.' @@ SUBSTRING(F.CYC_FROM_ACCOUNT,4,6) as FROM_ACCOUNT,SUBSTRING(F.TO_ACCOUNT_S,1,1) @@ '.' @@ SUBSTRING(F.TO_ACCOUNT_S,2,6) as TO_ACCOUNT,SUBSTRING(F.ACCOUNT_IN_S,1,1) @@ '.' @@ SUBSTRING(F.ACCOUNT_IN_S,2,6) as ACCOUNT_IN,SUBSTRING(F.ACCOUNT_OUT_S,1,1) @@ '.' @@ SUBSTRING(F.ACCOUNT_OUT_S,2,6) as ACCOUNT_OUT"
		strSQL &= " FROM EUROBS.REALLOCT A"
		' The name lookup matches characters 2-4 of the key and the analysis code, and only takes
		' ESPG03D rows whose ACCOUNT_PLUS starts with '1'; a missing match leaves the name null.
		strSQL &= " LEFT JOIN EUROBS.ESPG03D G03 ON SUBSTRING(G03.G03_DBKEY,2,3)=SUBSTRING(A.G03_DBKEY,2,3) AND SUBSTRING(G03.G03_DBKEY,5,12)=SUBSTRING(A.CYC_FROM_TO,13,12) AND SUBSTRING(G03.ACCOUNT_PLUS,1,1) = '1'"
		' REALLOCF is matched on the same key and the first nine characters of CYC_FROM_TO, the
		' two-character cycle plus the seven-character from-account.
		strSQL &= " LEFT JOIN EUROBS.REALLOCF F ON A.G03_DBKEY=F.G03_DBKEY AND SUBSTRING(A.CYC_FROM_TO,1,9)=SUBSTRING(F.CYC_FROM_ACCOUNT,1,9)"
    ' Filters nest, so Cycle is applied only with a DBKey and FromAccount only with a Cycle;
    ' single quotes are doubled before being placed in the SQL text.
    If DBKey.Length > 0 Then
      strSQL = strSQL & " WHERE A.G03_DBKEY='" & DBKey.Replace("'", "''") & "'"
      If Cycle.Length > 0 Then
        strSQL = strSQL & " AND SUBSTRING(A.CYC_FROM_TO,1,2)='" & Cycle.Replace("'", "''") & "'"
        If FromAccount.Length > 0 Then
          strSQL = strSQL & " AND SUBSTRING(A.CYC_FROM_TO,3,7)='" & FromAccount.Replace("'", "''") & "'"
        End If
      End If
      strSQL &= " ORDER BY A.CYC_FROM_TO"
    Else
      ' With no key the query returns no rows but still gives the column layout.
      strSQL &= " WHERE 1=2"
    End If
    Dim view As DataView = New DataView
		view = GetView(SQLSpecificDB(strSQL), True)
    If view.Count > 0 Then
			Dim table As DataTable = view.Table
      For intRowLoop = 0 To table.Rows.Count - 1
        ' Account values of all zeros or all nines are blanked for display; nulls from the left
        ' join already give an empty string and are left as they are.
        If table.Rows(intRowLoop)("FROM_ACCOUNT").ToString = "0.000000" Or table.Rows(intRowLoop)("FROM_ACCOUNT").ToString = "9.999999" Then
          table.Rows(intRowLoop)("FROM_ACCOUNT") = ""
        End If
        If table.Rows(intRowLoop)("TO_ACCOUNT").ToString = "0.000000" Or table.Rows(intRowLoop)("TO_ACCOUNT").ToString = "9.999999" Then
          table.Rows(intRowLoop)("TO_ACCOUNT") = ""
        End If
        If table.Rows(intRowLoop)("ACCOUNT_OUT").ToString = "0.000000" Or table.Rows(intRowLoop)("ACCOUNT_OUT").ToString = "9.999999" Then
          table.Rows(intRowLoop)("ACCOUNT_OUT") = ""
        End If
        If table.Rows(intRowLoop)("ACCOUNT_IN").ToString = "0.000000" Or table.Rows(intRowLoop)("ACCOUNT_IN").ToString = "9.999999" Then
          table.Rows(intRowLoop)("ACCOUNT_IN") = ""
        End If
      Next intRowLoop
		End If
    Return view
	End Function
	
	''' <summary>
	''' Returns a descriptor delimited by ~ (name, OLE DB type, size, column) that is embedded in
	''' the SQL text before the command is passed to GenerateParamsOleDbSQLCommand; an unknown
	''' column gives "".
	''' </summary>
	Private Function GetValue(ByVal ColName As String) As String
		Select Case ColName
      'Key
      Case "G03_DBKEY" : GetValue = "~Key," & GetOLEDBVarChar & ",16,G03_DBKEY~"
      Case "CYC_FROM_TO" : GetValue = "~CycFromTo," & GetOLEDBVarChar & ",24,CYC_FROM_TO~"
			'Standard items
      Case "REAL_PERCENT_X" : GetValue = "~RealPercent," & GetOLEDBVarChar & ",6,REAL_PERCENT_X~"
      Case "ORDAT_SEQUENCE" : GetValue = "~OrdatSequence," & CStr(OleDb.OleDbType.Numeric) & ",10,ORDAT_SEQUENCE~"
      Case Else : GetValue = ""
    End Select
  End Function
  Public Sub Initialise(ByVal CompanyNo As String)
    mstrCompanyNo = CompanyNo
  End Sub

  Public Function SelectCmd(ByVal connection As OleDb.OleDbConnection, ByVal transaction As OleDb.OleDbTransaction, Optional ByVal DBKey As String = "", Optional ByVal Cycle As String = "", Optional ByVal FromAccount As String = "") As OleDb.OleDbCommand
    Dim sqlCmd As OleDb.OleDbCommand
    Dim strSQL As String

    ' Only these three columns go into mstrColList, so ORDAT_SEQUENCE is read by the SELECT below
    ' but never written by InsertCmd.
    mstrColList = "G03_DBKEY"
    mstrValues = GetValue("G03_DBKEY")
    mstrColList &= ",CYC_FROM_TO"
    mstrValues &= "," & GetValue("CYC_FROM_TO")
    mstrColList &= ",REAL_PERCENT_X"
    mstrValues &= "," & GetValue("REAL_PERCENT_X")

    strSQL = "SELECT " & mstrColList & ", ORDAT_SEQUENCE FROM EUROBS.REALLOCT"
    If DBKey.Length > 0 Then
      strSQL = strSQL & " WHERE G03_DBKEY='" & DBKey.Replace("'", "''") & "'"
      If Cycle.Length > 0 Then
        strSQL = strSQL & " AND SUBSTRING(CYC_FROM_TO,1,2)='" & Cycle.Replace("'", "''") & "'"
        If FromAccount.Length > 0 Then
          strSQL = strSQL & " AND SUBSTRING(CYC_FROM_TO,3,7)='" & FromAccount.Replace("'", "''") & "'"
        End If
      End If
    Else
      strSQL &= " WHERE 1=2"
    End If
    sqlCmd = New OleDb.OleDbCommand(SQLSpecificDB(strSQL), connection, transaction)

    GenerateParamsOleDbSQLCommand(sqlCmd)
    Return sqlCmd
  End Function

  Public Function InsertCmd(ByVal connection As OleDb.OleDbConnection, ByVal transaction As OleDb.OleDbTransaction) As OleDb.OleDbCommand
    Dim sqlCmd As OleDb.OleDbCommand
    Dim strSQL As String

    ' Uses the column list and descriptors left by the last SelectCmd call.
    strSQL = "INSERT INTO EUROBS.REALLOCT (" & mstrColList & ") VALUES (" & mstrValues & ")"
    sqlCmd = New OleDb.OleDbCommand(SQLSpecificDB(strSQL), connection, transaction)

    GenerateParamsOleDbSQLCommand(sqlCmd)
    Return sqlCmd
  End Function

  Public Function UpdateCmd(ByVal connection As OleDb.OleDbConnection, ByVal transaction As OleDb.OleDbTransaction) As OleDb.OleDbCommand
    Dim sqlCmd As OleDb.OleDbCommand
    Dim strSQL As String

    ' Only the percentage can change; the row is found by ORDAT_SEQUENCE, not by key and cycle.
    strSQL = "UPDATE EUROBS.REALLOCT SET REAL_PERCENT_X = " & GetValue("REAL_PERCENT_X") & " WHERE ORDAT_SEQUENCE = " & GetValue("ORDAT_SEQUENCE")
    sqlCmd = New OleDb.OleDbCommand(SQLSpecificDB(strSQL), connection, transaction)

    GenerateParamsOleDbSQLCommand(sqlCmd)
    Return sqlCmd
  End Function

  Public Function DeleteCmd(ByVal connection As OleDb.OleDbConnection, ByVal transaction As OleDb.OleDbTransaction) As OleDb.OleDbCommand
    Dim sqlCmd As OleDb.OleDbCommand
    Dim strSQL As String

    strSQL = "DELETE FROM EUROBS.REALLOCT WHERE ORDAT_SEQUENCE = " & GetValue("ORDAT_SEQUENCE")
    sqlCmd = New OleDb.OleDbCommand(SQLSpecificDB(strSQL), connection, transaction)

    GenerateParamsOleDbSQLCommand(sqlCmd)
    Return sqlCmd
  End Function

  'DataTable Modification Routines
  Public Function InsertData(ByRef dt As DataTable, ByVal DBKey As String, ByVal DBKey2 As String, ByVal Pct As String) As Boolean
    Dim strValueTo As String = ""

    ' Values are placed by position, so the table's first three columns must be G03_DBKEY,
    ' CYC_FROM_TO and REAL_PERCENT_X, the order SelectCmd selects them.
    dt.Rows.Add(New Object() {DBKey, DBKey2, Pct})
    InsertData = True
    strValueTo = Pct
    RaiseEvent AddToLog(clsLogANALYSIS.LogTypes.AddNew, DBKey2, "", strValueTo)
  End Function

  Public Function UpdateData(ByRef dt As DataTable, ByVal OrdatSequence As Integer, ByVal Pct As String) As Boolean
    Dim strCol As String = ""
    Dim strValueFrom As String = ""
    Dim strValueTo As String = ""
    Dim blnUpdate As Boolean = False
    Dim strValueFrom2 As String = ""
    Dim strValueTo2 As String = ""

    'Table update
    With dt
      ' Added and Deleted rows are skipped, so only rows that came from the database can match;
      ' reading a Deleted row's values would throw.
      For intRowLoop = .Rows.Count - 1 To 0 Step -1
        With .Rows(intRowLoop)
          If .RowState <> DataRowState.Added And .RowState <> DataRowState.Deleted Then
            If .Item("ORDAT_SEQUENCE") = OrdatSequence Then
              strValueTo2 = .Item("CYC_FROM_TO").ToString
              strValueFrom2 = .Item("REAL_PERCENT_X").ToString

              strCol = "REAL_PERCENT_X"
              strValueTo = Pct
              ' An unchanged percentage leaves the row untouched, raises no log entry and returns
              ' False.
              If ValuesAreIdentical(.Item(strCol).ToString, strValueTo) = False Then
                .Item(strCol) = strValueTo
                blnUpdate = True
              End If

              'Log change
              If blnUpdate Then
                ' The log gets the CYC_FROM_TO value, the old percentage read before the change
                ' and the new one.
                strValueFrom = Pct
                RaiseEvent AddToLog(clsLogANALYSIS.LogTypes.Amendment, strValueTo2, strValueFrom2, strValueFrom)
              End If

              ' Only the first matching row is handled; if none matches, the function returns its
              ' default of False.
              UpdateData = blnUpdate
              Exit Function
            End If
          End If
        End With
      Next
		End With
  End Function

  Public Function DeleteData(ByRef dt As DataTable, ByVal OrdatSequence As Integer) As Boolean
    Dim strValue As String = ""
    Dim strValue2 As String = ""

    ' Returns True only when a matching loaded row was found and marked for deletion.
    DeleteData = False
    'Table update
    With dt
      For intRowLoop = .Rows.Count - 1 To 0 Step -1
        With .Rows(intRowLoop)
          If .RowState <> DataRowState.Added And .RowState <> DataRowState.Deleted Then
            If .Item("ORDAT_SEQUENCE") = OrdatSequence Then
              strValue2 = .Item("CYC_FROM_TO").ToString
              strValue = .Item("REAL_PERCENT_X").ToString
              ' Logged before Delete because the row's current values can no longer be read once
              ' it is marked Deleted.
              RaiseEvent AddToLog(clsLogANALYSIS.LogTypes.Deleted, strValue2, strValue, "")
              ' This only marks the row; it is removed from the database when DeleteCmd runs
              ' during the save.
              .Delete()
              DeleteData = True
              Exit For
            End If
          End If
        End With
      Next
		End With
  End Function
End Class
