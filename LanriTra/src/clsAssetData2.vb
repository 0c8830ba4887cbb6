Public Class clsAssetData2

	''' <summary>
	''' Company number set by Initialise; SelectCmd puts it at the front of every ASS_KEY it
	''' searches for.
	''' </summary>
	Private mstrCompanyNo As String = ""
	''' <summary>
	''' SelectCmd fills the column list and the matching parameter specs, and InsertCmd reuses both,
	''' so SelectCmd must run before InsertCmd or the INSERT has empty column and value lists.
	''' </summary>
	Private mstrColList As String = ""
	Private mstrUpdate As String = ""
	Private mstrValues As String = ""

	''' <summary>
	''' Whichever parent is set decides where values come from and how changes are logged; when both
	''' are set, the import parent wins in every helper below.
	''' </summary>
	Private mImport As clsFMAFAImport = Nothing
	Private mMaster As clsFMAFAMaster = Nothing

	''' <summary>
	''' Returns a tilde-delimited parameter spec (name, data type, size, source column) that is
	''' placed in the SQL text where a value belongs; GenerateParamsOleDbSQLCommand then receives
	''' the finished command. An unknown column gives an empty string.
	''' </summary>
	Private Function GetValue(ColName As String) As String

		Select Case ColName
			Case "ASS_KEY" : Return "~AssKey," & GetOLEDBVarChar & ",16,ASS_KEY~"
			Case "ASSET_FLEX_ID" : Return "~FlexId," & OleDb.OleDbType.Decimal & ",9,ASSET_FLEX_ID~"
			Case "ASSET_FLEX_DATA" : Return "~FlexData," & GetOLEDBVarChar & ",50,ASSET_FLEX_DATA~"
			Case "ASSET_FLEX_NO" : Return "~FlexNo," & OleDb.OleDbType.Decimal & ",19,ASSET_FLEX_NO~"
			Case Else : Return ""
		End Select

	End Function

	Friend Sub Initialise(CompanyNo As String)
		mstrCompanyNo = CompanyNo
	End Sub

	''' <summary>
	''' The filter is written into the SQL as a literal, not as a parameter. With no AssetNo, every
	''' row of the ledger is returned.
	''' </summary>
	Friend Function SelectCmd(connection As OleDb.OleDbConnection, transaction As OleDb.OleDbTransaction, LedgerNo As String, Optional AssetNo As String = "") As OleDb.OleDbCommand

		Dim sSQL As String
		Dim sKey As String
		Dim cmd As OleDb.OleDbCommand

		mstrColList = "ASS_KEY"
		mstrValues = GetValue("ASS_KEY")
		mstrColList &= ",ASSET_FLEX_ID" : mstrValues &= "," & GetValue("ASSET_FLEX_ID")
		mstrColList &= ",ASSET_FLEX_DATA" : mstrValues &= "," & GetValue("ASSET_FLEX_DATA")
		mstrColList &= ",ASSET_FLEX_NO" : mstrValues &= "," & GetValue("ASSET_FLEX_NO")

		sSQL = "SELECT " & mstrColList & " FROM EUROBS.ASSET_DATA_2"

		' Company and ledger form the key prefix; single quotes are doubled so the prefix stays
		' inside the SQL string literal.
		sKey = Replace(mstrCompanyNo & LedgerNo, "'", "''")
		If AssetNo.Length > 0 Then
			' Pads or cuts the asset number to exactly 9 characters before the trailing "0" is
			' added. For example "A12" becomes "A12" plus six spaces, giving '<company><ledger>A12
			' 0'.
			AssetNo = Left(AssetNo & Space(8), 9)
			sSQL &= " WHERE ASS_KEY = '" & sKey & Replace(AssetNo, "'", "''") & "0'"
		Else
			' Prefix match on company and ledger picks up every asset's rows.
			sSQL &= " WHERE ASS_KEY LIKE '" & sKey & "%'"
		End If
		cmd = New OleDb.OleDbCommand(SQLSpecificDB(sSQL), connection, transaction)
		GenerateParamsOleDbSQLCommand(cmd)
		Return cmd

	End Function

	'	*****	USE THIS AS A TEMPLATE TO CREATE THE REQUIRED COMMANDS	*****
	Friend Function InsertCmd(connection As OleDb.OleDbConnection, transaction As OleDb.OleDbTransaction) As OleDb.OleDbCommand

		Dim sSQL As String
		Dim cmd As OleDb.OleDbCommand

		' Columns and parameter specs come from the last SelectCmd call on this instance.
		sSQL = "INSERT INTO EUROBS.ASSET_DATA_2 (" & mstrColList & ") VALUES (" & mstrValues & ")"
		cmd = New OleDb.OleDbCommand(SQLSpecificDB(sSQL), connection, transaction)
		GenerateParamsOleDbSQLCommand(cmd)
		Return cmd

	End Function

	'	*****	USE THIS AS A TEMPLATE TO CREATE THE REQUIRED COMMANDS	*****
	Friend Function UpdateCmd(connection As OleDb.OleDbConnection, transaction As OleDb.OleDbTransaction) As OleDb.OleDbCommand

		Dim sSQL As String
		Dim cmd As OleDb.OleDbCommand

		' Only the data and number columns change; a row is found by its asset key and flex id,
		' which are never updated.
		sSQL = "UPDATE EUROBS.ASSET_DATA_2 SET"
		sSQL &= " ASSET_FLEX_DATA = " & GetValue("ASSET_FLEX_DATA")
		sSQL &= ", ASSET_FLEX_NO = " & GetValue("ASSET_FLEX_NO")
		sSQL &= " WHERE UPPER(ASS_KEY) = " & GetValue("ASS_KEY")
		sSQL &= " AND ASSET_FLEX_ID = " & GetValue("ASSET_FLEX_ID")
		cmd = New OleDb.OleDbCommand(SQLSpecificDB(sSQL), connection, transaction)
		GenerateParamsOleDbSQLCommand(cmd)
		Return cmd

	End Function

	'	*****	USE THIS AS A TEMPLATE TO CREATE THE REQUIRED COMMANDS	*****
	Friend Function DeleteCmd(connection As OleDb.OleDbConnection, transaction As OleDb.OleDbTransaction) As OleDb.OleDbCommand

		Dim sSQL As String
		Dim cmd As OleDb.OleDbCommand

		' Deletes the single row for one asset key and flex id, matching the UpdateCmd filter.
		sSQL = "DELETE FROM EUROBS.ASSET_DATA_2"
		sSQL &= " WHERE UPPER(ASS_KEY) = " & GetValue("ASS_KEY")
		sSQL &= " AND ASSET_FLEX_ID = " & GetValue("ASSET_FLEX_ID")
		cmd = New OleDb.OleDbCommand(SQLSpecificDB(sSQL), connection, transaction)
		GenerateParamsOleDbSQLCommand(cmd)
		Return cmd

	End Function

	''' <summary>
	''' Sets the import parent so that UpdateData reads the given import row and logs entries as
	''' imported.
	''' </summary>
	Friend Function ImportData(ByRef Parent As clsFMAFAImport, ByRef dt As DataTable, AssKey As String, Row As Integer) As Boolean
		mImport = Parent
		Return UpdateData(dt, AssKey, Row)
	End Function

	''' <summary>
	''' Sets the master parent and uses Row 0, because master values are looked up by column name
	''' only.
	''' </summary>
	Friend Function UpdateChanges(ByRef Parent As clsFMAFAMaster, ByRef dt As DataTable, AssKey As String) As Boolean
		mMaster = Parent
		Return UpdateData(dt, AssKey)
	End Function

	''' <summary>
	''' Applies each additional item to dt. A non-empty value that differs from the stored one
	''' overwrites it, an empty value deletes the row, and a value with no live row adds a new one.
	''' Returns True if dt changed.
	''' </summary>
	Private Function UpdateData(ByRef dt As DataTable, AssKey As String, Optional Row As Integer = 0) As Boolean

		Dim blnFound As Boolean = False
		Dim blnUpdated As Boolean = False
		Dim intAddItem As Integer = 0
		Dim intFlexId As Integer = 0
		Dim intLength As Integer = 0
		Dim intDecPls As Integer = 0
		Dim strName As String = ""
		Dim strValue As String = ""
		Dim strOldValue As String = ""
		Dim iRow As Integer

		With dt
			For intAddItem = 1 To AdditionalItemsCount()
				strName = GetColName(intAddItem)
				intFlexId = GetFlexId(intAddItem)
				intLength = GetLength(intAddItem)
				intDecPls = GetDecPls(intAddItem)
				' blnFound receives the Checked output, so items the source does not supply are
				' skipped and leave dt alone.
				strValue = GetValue(strName, Row, , , , blnFound, True)
				If blnFound Then
					' A length of 0 means no limit. With length 10, "ABCDEFGHIJKL" is cut to
					' "ABCDEFGHIJ".
					If strValue.Length > intLength And intLength > 0 Then
						strValue = Left(strValue, intLength)
					End If
					If GetDataType(intAddItem) = ucWSODataSets.DataTypes.flexDTDate Then
						' Both the new value and the old one go through CDate into a string, so
						' ValuesAreIdentical compares dates in the same text form.
						If strValue.Length > 0 AndAlso IsDate(strValue) Then strValue = CDate(strValue)
					End If
					For iRow = 0 To .Rows.Count - 1
						' Deleted rows are skipped because reading fields of a deleted DataRow
						' throws.
						If .Rows(iRow).RowState <> DataRowState.Deleted AndAlso (.Rows(iRow)("ASS_KEY") = AssKey And .Rows(iRow)("ASSET_FLEX_ID") = intFlexId) Then
							If strValue.Length > 0 Then
								If GetDataType(intAddItem) = ucWSODataSets.DataTypes.flexDTDecimal Then
									' Decimals are kept in ASSET_FLEX_NO and turned back into a
									' number with the item's decimal places before comparing.
									strOldValue = .Rows(iRow)("ASSET_FLEX_NO")
									If IsNumericTJ(strOldValue) Then strOldValue = CDec(NumberFromFMA(strOldValue, intDecPls))
								Else
									strOldValue = .Rows(iRow)("ASSET_FLEX_DATA").ToString
									If GetDataType(intAddItem) = ucWSODataSets.DataTypes.flexDTDate AndAlso strOldValue.Length > 0 Then
										If IsNumericTJ(strOldValue) Then
											strOldValue = DateFromFMA(strOldValue)
											' A stored date that cannot be converted counts as
											' empty, so any new date is seen as a change.
											If IsDate(strOldValue) Then strOldValue = CDate(strOldValue) Else strOldValue = ""
										Else
											strOldValue = ""
										End If
									End If
								End If
								If Not ValuesAreIdentical(strOldValue, strValue) Then
									' The old and new values are logged before the row is
									' overwritten.
									AddToLog(clsLogASSETS.LogTypes.Amendment, strName, , strOldValue, strValue)
									If GetDataType(intAddItem) = ucWSODataSets.DataTypes.flexDTDecimal Then
										.Rows(iRow)("ASSET_FLEX_NO") = NumberToFMA(strValue, intDecPls)
									ElseIf GetDataType(intAddItem) = ucWSODataSets.DataTypes.flexDTDate Then
										.Rows(iRow)("ASSET_FLEX_DATA") = DateToFMA(strValue)
									Else
										.Rows(iRow)("ASSET_FLEX_DATA") = strValue
									End If
									blnUpdated = True
								End If
							Else
								' Clearing a field removes its row rather than storing an empty
								' value.
								.Rows(iRow).Delete()
								blnUpdated = True
							End If
							' Emptying strValue marks the item as handled, so the add step below
							' is skipped.
							strValue = ""
							Exit For
						End If
					Next
					' Reached with a value only when no live row matched. The array order must
					' match the column order ASS_KEY, ASSET_FLEX_ID, ASSET_FLEX_DATA,
					' ASSET_FLEX_NO.
					If strValue.Length > 0 Then
						If GetDataType(intAddItem) = ucWSODataSets.DataTypes.flexDTDecimal Then
							.Rows.Add(New Object() {AssKey, intFlexId, DBNull.Value, NumberToFMA(strValue, intDecPls)})
						ElseIf GetDataType(intAddItem) = ucWSODataSets.DataTypes.flexDTDate Then
							.Rows.Add(New Object() {AssKey, intFlexId, DateToFMA(strValue), DBNull.Value})
						Else
							.Rows.Add(New Object() {AssKey, intFlexId, strValue, DBNull.Value})
						End If
						blnUpdated = True
					End If
				End If
			Next
		End With

		Return blnUpdated

	End Function

	''' <summary>
	''' Marks every row of the asset for deletion. The loop runs backwards because Delete removes
	''' rows that were only added, which shifts later indexes.
	''' </summary>
	Friend Function DeleteData(ByRef dt As DataTable, AssKey As String) As Boolean

		Dim blnUpdated As Boolean = False

		With dt
			For iRow As Integer = .Rows.Count - 1 To 0 Step -1
				If .Rows(iRow).RowState <> DataRowState.Deleted AndAlso .Rows(iRow)("ASS_KEY") = AssKey Then
					.Rows(iRow).Delete()
					blnUpdated = True
				End If
			Next
		End With

		Return blnUpdated

	End Function

	''' <summary>
	''' The import parent answers every output argument itself. For the master, Checked reports
	''' whether the flex name exists and the value is returned only then.
	''' </summary>
	Private Function GetValue(ColName As String, Row As Integer, Optional ByRef RowItem As Integer = 0, Optional ByRef ColSize As Integer = 0, Optional ByRef ColText As String = "", Optional ByRef [Checked] As Boolean = False, Optional ByRef Cleared As Boolean = False) As String
		If mImport IsNot Nothing Then
			Return mImport.GetValue(ColName, Row, RowItem, ColSize, ColText, [Checked], Cleared)
		ElseIf mMaster IsNot Nothing Then
			[Checked] = mMaster.GetFlexIndex(ColName) >= 0
			If [Checked] Then Return mMaster.GetFlexValue(ColName)
		End If
		Return ""
	End Function

	''' <summary>
	''' The log method records whether the change came from an import or from user entry, together
	''' with the parent's asset number.
	''' </summary>
	Private Sub AddToLog(LogType As clsLogASSETS.LogTypes, Optional DataField As String = "", Optional DataType As String = "", Optional ValueFrom As Object = Nothing, Optional ValueTo As Object = Nothing)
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

	''' <summary>
	''' The helpers below read from the import parent if it is set and otherwise from the master.
	''' Item indexes start at 1, as UpdateData loops them.
	''' </summary>
	Private Function AdditionalItemsCount() As Integer
		If mImport IsNot Nothing Then Return mImport.AdditionalItemsCount
		Return mMaster.AdditionalItemsCount()
	End Function

	Private Function GetDataType(Index As Integer) As ucWSODataSets.DataTypes
		If mImport IsNot Nothing Then
			Return mImport.AdditionalItem(Index).DataType
		End If
		Return mMaster.GetFlexType(Index)
	End Function

	Private Function GetColName(Index As Integer) As String
		If mImport IsNot Nothing Then
			Return mImport.AdditionalItem(Index).Text
		End If
		Return mMaster.GetFlexName(Index)
	End Function

	Private Function GetFlexId(Index As Integer) As Integer
		If mImport IsNot Nothing Then
			Return mImport.AdditionalItem(Index).FlexId
		End If
		Return mMaster.GetFlexId(Index)
	End Function

	Private Function GetLength(Index As Integer) As Integer
		If mImport IsNot Nothing Then
			Return mImport.AdditionalItem(Index).Length
		End If
		Return mMaster.GetLength(Index)
	End Function

	Private Function GetDecPls(Index As Integer) As Integer
		If mImport IsNot Nothing Then
			Return mImport.AdditionalItem(Index).DecPls
		End If
		Return mMaster.GetDecPls(Index)
	End Function

End Class
