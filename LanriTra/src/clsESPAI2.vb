Option Strict Off
Option Explicit On

Public Class clsESPAI2

	Private mstrCompanyNo As String = ""
	Private mstrColList As String = ""
	Private mstrValues As String = ""

	''' <summary>
	''' ImportData or UpdateChanges sets these. Whichever is set decides where UpdateData reads note
	''' text and which log method AddToLog uses. mImport is checked first.
	''' </summary>
	Private mImport As clsFMAFAImport = Nothing
	Private mMaster As clsFMAFAMaster = Nothing


	''' <summary>
	''' AI2_DATA has size 36, which matches the truncation applied in UpdateData.
	''' </summary>
	Private Function GetValue(ByVal ColName As String) As String
		Select Case ColName
			Case "ASS_KEY"
				GetValue = "~AssKey," & GetOLEDBVarChar & ",16,ASS_KEY~"
				
			Case "AI2_TABLE_POS"
				GetValue = "~TablePos," & GetOLEDBVarChar & ",2,AI2_TABLE_POS~"
				
			Case "AI2_DATA"
				GetValue = "~NotesData," & GetOLEDBVarChar & ",36,AI2_DATA~"
				
			Case Else
				GetValue = ""
		End Select
	End Function
	
	Friend Sub Initialise(ByVal CompanyNo As String)
		mstrCompanyNo = CompanyNo
	End Sub
	
    ''' <summary>
    ''' Fills the shared lists used by InsertCmd. Rows that UpdateData adds follow the same column
    ''' order.
    ''' </summary>
    Friend Function SelectCmd(ByVal connection As OleDb.OleDbConnection, ByVal transaction As OleDb.OleDbTransaction, ByVal LedgerNo As String, Optional ByVal AssetNo As String = "") As OleDb.OleDbCommand
        Dim sSQL As String
        Dim sKey As String
		
		mstrColList = "ASS_KEY"
		mstrValues = GetValue("ASS_KEY")
		
		mstrColList = mstrColList & ",AI2_TABLE_POS"
		mstrValues = mstrValues & "," & GetValue("AI2_TABLE_POS")
		
		mstrColList = mstrColList & ",AI2_DATA"
		mstrValues = mstrValues & "," & GetValue("AI2_DATA")

        sSQL = "SELECT " & mstrColList & " FROM EUROBS.ESPAI2"

        ' Note keys begin with the company number followed by the ledger number.
        sKey = mstrCompanyNo & LedgerNo

        If AssetNo.Length > 0 Then
            ' The asset number is padded with spaces and cut to 9 characters, and a trailing "0"
            ' then ends the key. For example, "A123" becomes "A123" followed by five spaces.
            AssetNo = Left(AssetNo & Space(8), 9)
            sSQL = sSQL & " WHERE ASS_KEY = '" & Replace(sKey & AssetNo, "'", "''") & "0'"

        Else
            ' Without an asset number, every key that starts with the company and ledger matches.
            sSQL = sSQL & " WHERE ASS_KEY LIKE '" & Replace(sKey, "'", "''") & "%'"
        End If
		
		SelectCmd = New OleDb.OleDbCommand(SQLSpecificDB(sSQL), connection, transaction)
		Call GenerateParamsOleDbSQLCommand(SelectCmd)
	End Function
	
	Friend Function InsertCmd(ByVal connection As OleDb.OleDbConnection, ByVal transaction As OleDb.OleDbTransaction) As OleDb.OleDbCommand
		Dim sSQL As String
		
		sSQL = "INSERT INTO EUROBS.ESPAI2 (" & mstrColList & ") VALUES (" & mstrValues & ")"
		
		InsertCmd = New OleDb.OleDbCommand(SQLSpecificDB(sSQL), connection, transaction)
		Call GenerateParamsOleDbSQLCommand(InsertCmd)
	End Function
	
	Friend Function UpdateCmd(ByVal connection As OleDb.OleDbConnection, ByVal transaction As OleDb.OleDbTransaction) As OleDb.OleDbCommand
		Dim sSQL As String
		
		' The row is identified by its key, compared in upper case, together with its table
		' position.
		sSQL = "UPDATE EUROBS.ESPAI2 SET AI2_DATA = " & _
			GetValue("AI2_DATA") & " WHERE UPPER(ASS_KEY) = " & GetValue("ASS_KEY") & " AND " & _
			"AI2_TABLE_POS = " & GetValue("AI2_TABLE_POS")
		
		UpdateCmd = New OleDb.OleDbCommand(SQLSpecificDB(sSQL), connection, transaction)
		Call GenerateParamsOleDbSQLCommand(UpdateCmd)
	End Function
	
	Friend Function DeleteCmd(ByVal connection As OleDb.OleDbConnection, ByVal transaction As OleDb.OleDbTransaction) As OleDb.OleDbCommand
		Dim sSQL As String
		
		sSQL = "DELETE FROM EUROBS.ESPAI2 WHERE UPPER(ASS_KEY) = " & GetValue("ASS_KEY") & " AND " & _
			"AI2_TABLE_POS = " & GetValue("AI2_TABLE_POS")
		
		DeleteCmd = New OleDb.OleDbCommand(SQLSpecificDB(sSQL), connection, transaction)
		Call GenerateParamsOleDbSQLCommand(DeleteCmd)
	End Function

	''' <summary>
	''' Keeps the import source for reading values and logging, then applies import row Row to the
	''' notes for AssKey.
	''' </summary>
	Friend Function ImportData(ByRef Parent As clsFMAFAImport, ByRef dt As DataTable, ByVal AssKey As String, ByVal Row As Integer) As Boolean
		mImport = Parent
		
		ImportData = UpdateData(dt, AssKey, Row)
	End Function

	''' <summary>
	''' Keeps the master source, then applies its notes to the rows for AssKey.
	''' </summary>
	Friend Function UpdateChanges(ByRef Parent As clsFMAFAMaster, ByRef dt As DataTable, ByVal AssKey As String) As Boolean
		mMaster = Parent
		UpdateChanges = UpdateData(dt, AssKey)

	End Function

	''' <summary>
	''' For each note position "01" to "06", reads the new text and cuts it to 36 characters. A
	''' matching row is amended when the text differs, and deleted when the new text is empty. A new
	''' row is added when no row matches. Only amendments are logged. Returns True if anything
	''' changed.
	''' </summary>
	Private Function UpdateData(ByRef dt As DataTable, ByVal AssKey As String, Optional ByVal Row As Integer = 0) As Boolean
		Dim blnFound As Boolean
		Dim blnChanged As Boolean

		Dim i As Integer
		Dim j As Integer
		Dim iMaxLen As Integer
		Dim field As String
		Dim value As String
		Dim newValue As String
		Dim Key As String

		blnFound = False
        blnChanged = False

        iMaxLen = 36
		field = ""
		value = ""
		newValue = ""
		Key = ""

		With dt
			For i = 1 To 6
				' The position key has two digits, so 3 gives "03". The source field is named
				' without padding, as "ASSET_TEXT_3".
				Key = Format(i, "00")

				field = "ASSET_TEXT_" & i
                If mImport IsNot Nothing Then
                    newValue = mImport.GetValue(field, Row, 0, 0, "", blnFound, True)
                Else
                    newValue = mMaster.GetNote(i)
                    ' The master path always treats the note as present, so an empty note deletes
                    ' the stored row for that position.
                    blnFound = True
                End If

                If blnFound Then
                    If (newValue.Length > iMaxLen) Then
                        newValue = Left(newValue, iMaxLen)
                    End If

                    For j = 0 To (.Rows.Count - 1)
                        If Not .Rows(j).RowState = DataRowState.Deleted Then
                            If .Rows(j)("ASS_KEY") = AssKey And .Rows(j)("AI2_TABLE_POS") = Key Then
                                If newValue.Length > 0 Then
                                    'amend with new value
                                    value = .Rows(j)("AI2_DATA").ToString

                                    If ValuesAreIdentical(value, newValue) = False Then
                                        AddToLog(clsLogASSETS.LogTypes.Amendment, field, , value, newValue)

                                        .Rows(j)("AI2_DATA") = newValue

                                        blnChanged = True
                                    End If
                                Else
                                    'delete
                                    .Rows(j).Delete()

                                    blnChanged = True
                                End If

                                ' Clearing the text marks the position as handled, so the add
                                ' below does not create a duplicate row.
                                newValue = ""

                                Exit For
                            End If
                        End If
                    Next j

                    ' The text is still non-empty only when no existing row matched. The new row's
                    ' values follow SelectCmd's column order.
                    If newValue.Length > 0 Then
                        .Rows.Add(New Object() {AssKey, Key, newValue})

                        blnChanged = True
                    End If
                End If
            Next i
        End With

        UpdateData = blnChanged
    End Function
	
	''' <summary>
	''' Marks every row with the key as deleted. Scanning from the end keeps the remaining indexes
	''' valid when Delete removes a newly added row from the collection.
	''' </summary>
	Friend Function DeleteData(ByRef dt As DataTable, ByVal AssKey As String) As Boolean
		Dim i As Integer
		Dim blnFound As Boolean
		
		blnFound = False
		
		With dt
			For i = (.Rows.Count - 1) To 0 Step -1
				If Not .Rows(i).RowState = DataRowState.Deleted Then
					If .Rows(i).Item("ASS_KEY") = AssKey Then
						.Rows(i).Delete()
						blnFound = True
					End If
				End If
			Next 
		End With
		
		DeleteData = blnFound
	End Function
	
    ''' <summary>
    ''' Passes the entry to whichever source is set, import first. It is tagged Imported or
    ''' UserEntry and carries that source's asset number. If neither source is set, nothing is
    ''' logged.
    ''' </summary>
    Private Sub AddToLog(ByVal LogType As clsLogASSETS.LogTypes, Optional ByVal DataField As String = "", Optional ByVal DataType As String = "", Optional ByVal ValueFrom As Object = Nothing, Optional ByVal ValueTo As Object = Nothing)
        If mImport IsNot Nothing Then
            With mImport
                .AddToLog(LogType, clsLogASSETS.LogMethods.Imported, .AssetNo, "0", DataField, DataType, ValueFrom, ValueTo)
            End With
        ElseIf mMaster IsNot Nothing Then
            With mMaster
                .AddToLog(LogType, clsLogASSETS.LogMethods.UserEntry, .AssetNo, "0", DataField, DataType, ValueFrom, ValueTo)
            End With
        End If
    End Sub
End Class
