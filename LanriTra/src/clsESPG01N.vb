Option Explicit On


Imports System.Data
Imports System.Data.OleDb
Public Class clsESPG01N

	''' <summary>
	''' Run of zeros that pads default-zero fields on save and is stripped from them on load; the
	''' Left or Right slice taken from it is as long as the field, so field sizes stay at or below
	''' 15.
	''' </summary>
	Const Default_Zeroes As String = "000000000000000"


	''' <summary>
	''' Every usable column of the table, in table order, filled by Initialise; UpdateCmd and
	''' DeleteCmd take mColumns(0) as the key parameter, so the table's first column must stay
	''' G01_DBKEY.
	''' </summary>
	Private mColumns() As mColumn
	''' <summary>
	''' Names of the columns chosen for the current save; it stays in step, position for position,
	''' with mstrColList, mstrValues and mstrUpdate, which AddCol extends together.
	''' </summary>
	Private mCols() As String
	Private mstrColList As String = ""
	Private mstrValues As String = ""
	Private mstrUpdate As String = ""
	Private mstrSQL As String = ""
	''' <summary>
	''' Key, account number and analysis rule of the account being inserted, set by InsertAccount
	''' and read by DataSaveToSource to derive COMPANY_LEDGER, ACCOUNT_2_7 and T89_VALUE.
	''' </summary>
	Private mstrG01_DBKey As String = ""
	Private mstrCompanyNo As String = ""
	Private mstrAccountNo As String = ""
	Private mstrAnalysisRule As String = ""
	Private mintDecPlaces As Integer = 0
	Private mParent As Object = Nothing

	Private Enum mStatus
		mNormal = 1
		mClosed = 2
		mInactive = 3
	End Enum

	Private Structure mColumn
		Dim ColName As String
		Dim ColSize As Integer
		Dim ColType As OleDbType
		Dim Parameter As String
		Dim DefaultZero As Boolean
	End Structure

	''' <summary>
	''' Switches SelectCmd to an empty result, makes ResetCols take every column, and makes
	''' DataSaveToSource write defaults in place of the entered values.
	''' </summary>
	Public mblnNewAccount As Boolean = False

	''' <summary>
	''' With no key the WHERE 1=2 filter returns the schema and no rows, which Initialise uses to
	''' learn the columns; with a key, the one row's ANALYSIS_CODE is split into the four empty
	''' analysis columns added to the select.
	''' </summary>
	Public Function GetDataView(Optional DBKey As String = "") As DataView
		Dim strAnalysisCode As String = ""

		Dim strSQL As String = "SELECT g01.*"
		'ANALYSIS code!
		strSQL &= ", CAST('' as varchar(12)) as PROJECT, CAST('' as varchar(12)) as COST_CENTRE, CAST('' as varchar(12)) as A_CODE, CAST('' as varchar(12)) as FIXED_ASSET"
		strSQL &= " FROM EUROBS.ESPG01N g01"
		If DBKey.Length > 0 Then
			strSQL &= " WHERE g01.G01_DBKEY='" & Replace(DBKey, "'", "''") & "'"
		Else
			strSQL &= " WHERE 1=2"
		End If
		Dim objView As New DataView
		objView = GetView(SQLSpecificDB(strSQL), True)

		If objView.Count > 0 Then
			' Which analysis columns are filled depends on the parent's reading of ANALYSIS_TYPE,
			' so mParent must be set before a keyed call. A project takes characters 1 to 7; a
			' cost centre takes characters 8 to 12 and only when the code is at least 12 long.
			With objView.Item(0)
				'ANALYSIS code!
				strAnalysisCode = CNullStr(.Item("ANALYSIS_CODE").ToString)
				If mParent.IsProject(CNullStr(.Item("ANALYSIS_TYPE").ToString)) Then
					If strAnalysisCode.Length >= 7 Then .Item("PROJECT") = Mid(strAnalysisCode, 1, 7).Trim
				End If
				If mParent.IsCostCentre(CNullStr(.Item("ANALYSIS_TYPE").ToString)) Then
					If strAnalysisCode.Length >= 12 Then .Item("COST_CENTRE") = Mid(strAnalysisCode, 8, 5).Trim
				End If
				If mParent.IsACode(CNullStr(.Item("ANALYSIS_TYPE").ToString)) Then
					If strAnalysisCode.Length > 0 Then .Item("A_CODE") = strAnalysisCode.Trim
				End If
				If mParent.IsFixedAsset(CNullStr(.Item("ANALYSIS_TYPE").ToString)) Then
					If strAnalysisCode.Length > 0 Then .Item("FIXED_ASSET") = strAnalysisCode.Trim
				End If
			End With
		End If
		Return objView
	End Function

	''' <summary>
	''' Must run before any other member, since the rest index into mColumns and call through
	''' mParent; a later call without Parent keeps the earlier parent.
	''' </summary>
	Sub Initialise(CompanyNo As String, DecPlaces As Integer, Optional Parent As Object = Nothing)
		Dim objView As DataView
		mstrCompanyNo = CompanyNo
		mintDecPlaces = DecPlaces
		If Parent IsNot Nothing Then mParent = Parent

		objView = New DataView
		objView = GetDataView()

		With objView
			ReDim mColumns(-1)
			For X = 0 To .Table.Columns.Count - 1
				Select Case .Table.Columns(X).ColumnName
					' These columns are never added to mColumns, so they are never selected,
					' inserted, updated or copied to a currency account.
					Case "NOT_USED_2", "NOT_USED_3", "NOT_USED_1", "NOT_USED_1A", "NOT_USED_7", "ORDAT_SEQUENCE"
					Case Else
						ReDim Preserve mColumns(UBound(mColumns) + 1)
						mColumns(UBound(mColumns)).ColName = .Table.Columns(X).ColumnName
						mColumns(UBound(mColumns)).ColSize = GetSize(mColumns(UBound(mColumns)).ColName)
						If .Table.Columns(X).DataType Is GetType(String) Then
							mColumns(UBound(mColumns)).ColType = CInt(GetOLEDBVarChar)
						Else
							mColumns(UBound(mColumns)).ColType = CStr(mColumns(UBound(mColumns)).ColType) & OleDbType.Numeric
						End If
						' GetParameter reads the last element of mColumns, so ColName, ColType and
						' ColSize must already be set when it runs.
						mColumns(UBound(mColumns)).Parameter = GetParameter()
						mColumns(UBound(mColumns)).DefaultZero = GetDefaultZero(mColumns(UBound(mColumns)).ColName)
				End Select
			Next
		End With
		objView.Dispose()
	End Sub

	''' <summary>
	''' Field widths used for padding and truncation; a column not listed gets 0, so any
	''' default-zero padding of it would produce an empty string.
	''' </summary>
	Function GetSize(ColName As String) As Integer
		Select Case ColName
			Case "G01_DBKEY" : Return 12
			Case "REC_NUMBER" : Return 2
			Case "DAY_FIRST" : Return 5
			Case "DAY_COUNT" : Return 5
			Case "TAX_TYPE" : Return 2
			Case "AC_OPENBAL_LY" : Return 8
			Case "AC_CUMUL_DR_LY" : Return 8
			Case "AC_CUMUL_CR_LY" : Return 8
			Case "AC_OPENBAL_TY" : Return 8
			Case "AC_CUMUL_DR_TY" : Return 8
			Case "AC_CUMUL_CR_TY" : Return 8
			Case "AC_MOVEMENT_DR" : Return 8
			Case "AC_MOVEMENT_CR" : Return 8
			Case "LEDGER_PAGE_LY" : Return 8
			Case "LEDGER_PAGE_TY" : Return 8
			Case "LEDGER_PERIOD_LY" : Return 4
			Case "LEDGER_PERIOD_TY" : Return 4
			Case "CURRENCY_CODE" : Return 2
			Case "STATUS" : Return 1
			Case "TAX_LINE" : Return 2
			Case "REPORTING_LINE" : Return 3
			Case "ACCOUNT_NAME" : Return 32
			Case "AC_GROUP_NAME" : Return 32
			Case "AC_CLOSE_BAL_PY" : Return 8
			Case "BUDGET_CODE" : Return 7
			Case "ANALYSIS_RULE" : Return 1
			Case "ANALYSIS_TYPE" : Return 1
			Case "ANALYSIS_CODE" : Return 12
			Case "REVAL_KEY" : Return 1
			Case "ALT_ACCOUNT" : Return 7
			Case "ANALYSIS_RULE_2" : Return 1
			Case "YE_EXCEPT" : Return 1
			Case "T89_VALUE" : Return 4
			Case "COMPANY_LEDGER" : Return 4
			Case "ACCOUNT_2_7" : Return 6
			Case Else : Return 0
		End Select
	End Function

	''' <summary>
	''' Each listed name falls out of the Select to the final Return True; every other column
	''' returns False.
	''' </summary>
	Function GetDefaultZero(ColName As String) As Boolean
		Select Case ColName
			Case "REC_NUMBER"
			Case "TAX_TYPE"
			Case "LEDGER_PERIOD_LY"
			Case "LEDGER_PERIOD_TY"
			Case "CURRENCY_CODE"
			Case "STATUS"
			Case "TAX_LINE"
			Case "REPORTING_LINE"
			Case "BUDGET_CODE"
			Case "ALT_ACCOUNT"
			Case Else : Return False
		End Select
		Return True
	End Function

	''' <summary>
	''' Builds a token such as "~g01dbkey,&lt;type&gt;,12,G01_DBKEY~" from the newest column. The
	''' built commands carry these tokens, and GenerateParamsOleDbSQLCommand runs on every command
	''' after its text is set.
	''' </summary>
	Private Function GetParameter() As String
		Return "~" & mColumns(UBound(mColumns)).ColName.ToLower.Replace("_", "") & "," & mColumns(UBound(mColumns)).ColType & "," & mColumns(UBound(mColumns)).ColSize & "," & mColumns(UBound(mColumns)).ColName & "~"
	End Function

	''' <summary>
	''' The four analysis columns are all stored in ANALYSIS_CODE, so they collapse onto that one
	''' column, and a column already in mCols is skipped. ResetCols must have sized mCols first.
	''' Without a Parameter the name must exist in mColumns, because an index of -1 would fail.
	''' </summary>
	Sub AddCol(ColName As String, Optional Parameter As String = Nothing)
		Select Case ColName
			Case "PROJECT", "COST_CENTRE", "A_CODE", "FIXED_ASSET"
				ColName = "ANALYSIS_CODE"
		End Select

		If UBound(mCols) >= 0 Then
			For X As Integer = 0 To UBound(mCols)
				If mCols(X) = ColName Then Exit Sub
			Next
		End If
		ReDim Preserve mCols(UBound(mCols) + 1)
		mCols(UBound(mCols)) = ColName
		If Parameter Is Nothing Then Parameter = mColumns(GetColIndex(ColName)).Parameter
		If mstrColList.Length > 0 Then mstrColList &= ", "
		mstrColList &= ColName
		If mstrValues.Length > 0 Then mstrValues &= ", "
		mstrValues &= Parameter
		If mstrUpdate.Length > 0 Then mstrUpdate &= ", "
		mstrUpdate &= ColName & "="
		mstrUpdate &= Parameter
	End Sub

	''' <summary>
	''' Removes every run of Length zeros anywhere in Value, not only leading ones; for example
	''' "0005" with Length 2 gives "05".
	''' </summary>
	Function TrimValue(Value As String, Length As Integer) As String
		Return Value.Replace(Left(Default_Zeroes, Length), "")
	End Function

	Function GetColName(Col As Integer) As String
		Return mColumns(Col).ColName
	End Function

	Function GetColSize(Col As Integer) As Integer
		Return mColumns(Col).ColSize
	End Function

	Function GetColIndex(ColName As String) As Integer
		For X As Integer = 0 To UBound(mColumns)
			If mColumns(X).ColName = ColName Then Return X
		Next
		Return -1
	End Function

	Function GetColType(ColName As String) As OleDbType
		Dim Col As Integer = GetColIndex(ColName)
		If Col >= 0 Then
			Return mColumns(Col).ColType
		Else
			Return OleDbType.Empty
		End If
	End Function

	''' <summary>
	''' Numeric columns return with Value untouched. For default-zero fields only a run of zeros as
	''' long as the field is removed, so TAX_TYPE "00" becomes "" while "05" stays "05".
	''' </summary>
	Sub DataReadFromSource(ColName As String, ValueIn As String, ByRef Value As Object)
		Dim iSize As Integer = GetSize(ColName)
		Dim blnDefaultZero = GetDefaultZero(ColName)
		'On Error Resume Next to skip through fields not on older databases
		On Error Resume Next
		If ValueIn Is Nothing Then ValueIn = ""
		If GetColType(ColName) = OleDbType.Numeric Then Exit Sub
		If blnDefaultZero Then
			If ValueIn.Length > 0 Then
				Value = ValueIn.Replace(Left(Default_Zeroes, iSize), "")
			Else
				Value = ""
			End If
		Else
			Value = ValueIn
		End If

		Select Case ColName
			Case "CURRENCY_CODE"
				Value = mParent.GetCurrencyCode(Value)
			Case "REVAL_KEY", "ANALYSIS_RULE", "ANALYSIS_TYPE", "YE_EXCEPT"
				' Single-character flags read as blank become one space.
				If Value.Length = 0 Then Value = " "
			Case "BUDGET_CODE"
				' A stored seven-character budget code is shown as its last six characters;
				' DataSaveToSource adds the leading zero back.
				If Value.length = 7 Then Value = Right(Value, 6)

		End Select
	End Sub

	''' <summary>
	''' For a new account numeric columns first get 0 and default-zero columns all zeros, and the
	''' three derived columns are built from the stored key; the other columns take the entered value.
	''' </summary>
	Sub DataSaveToSource(ColName As String, ValueIn As String, ByRef Value As Object)
		Dim iSize As Integer = GetSize(ColName)
		Dim blnDefaultZero = GetDefaultZero(ColName)
		'On Error Resume Next to skip through fields not on older databases
		On Error Resume Next

		If ValueIn Is Nothing Then ValueIn = ""

		If mblnNewAccount Then
			If GetColType(ColName) = OleDbType.Numeric Then
				Value = 0
			ElseIf blnDefaultZero Then
				Value = Right(Default_Zeroes, iSize)
			End If
			Select Case ColName
				Case "COMPANY_LEDGER"
					' Characters 1 to 4 and 5 to 10 of the key passed to InsertAccount.
					Value = Mid(mstrG01_DBKey, 1, 4)
					Exit Sub
				Case "ACCOUNT_2_7"
					Value = Mid(mstrG01_DBKey, 5, 6)
					Exit Sub
				Case "T89_VALUE"
					Value = GetCombinationsValue(mstrCompanyNo, "N", mstrAccountNo, mstrAnalysisRule)
					Exit Sub
			End Select
		End If

		If GetColType(ColName) = OleDbType.Numeric Then Exit Sub

		Select Case ColName
			Case "CURRENCY_CODE"
				ValueIn = mParent.GetCurrencyCode(ValueIn, "CODE")
			Case "REVAL_KEY", "ANALYSIS_RULE", "ANALYSIS_TYPE", "YE_EXCEPT"
				ValueIn = ValueIn.Trim

			Case "BUDGET_CODE"
				' Restores the digit that DataReadFromSource drops, so "123456" is saved as
				' "0123456".
				If ValueIn.Length = 6 Then ValueIn = "0" & ValueIn
		End Select

		' Left-pads to the field width, so TAX_LINE "5" becomes "05" and an empty value becomes
		' "00". Other text is cut to the field size, and empty text is stored as DBNull.
		If blnDefaultZero Then
			Value = Right(Default_Zeroes & ValueIn, iSize)
		Else
			If Len(ValueIn) > iSize Then ValueIn = Left(ValueIn, iSize)
			Value = ValueIn
			If Len(Value) = 0 Then Value = DBNull.Value
		End If
	End Sub

	''' <summary>
	''' With mblnNewAccount the select returns no rows but keeps the chosen columns. Otherwise
	''' G01_DBKEY always comes first. A given account has its full stops removed and becomes company
	''' + account + "00", and no account selects every key starting with the company number.
	''' </summary>
	Function SelectCmd(ByVal connection As OleDbConnection, ByVal transaction As OleDbTransaction, Optional ByVal AccountNo As String = "") As OleDbCommand
		Dim strSQL As String = ""
		'when adding a new account hide the details.
		If (mblnNewAccount) Then
			strSQL = "SELECT " & mstrColList & " FROM EUROBS.ESPG01N WHERE 1=2"
		Else
			strSQL = "SELECT G01_DBKEY"
			If mstrColList.Length > 0 Then
				strSQL &= "," & mstrColList
			End If
			strSQL &= " FROM EUROBS.ESPG01N "
			If AccountNo.Length > 0 Then
				AccountNo = AccountNo.Replace(".", "") ' Remove Full Stops
				strSQL &= " WHERE G01_DBKEY = '" & Replace(mstrCompanyNo & AccountNo, "'", "''") & "00'"
			Else
				strSQL &= " WHERE G01_DBKEY LIKE '" & Replace(mstrCompanyNo, "'", "''") & "%'"
			End If


		End If
		Dim cmd As New OleDbCommand(SQLSpecificDB(strSQL), connection, transaction)
		GenerateParamsOleDbSQLCommand(cmd)
		Return cmd
	End Function

	Function InsertCmd(ByVal connection As OleDbConnection, ByVal transaction As OleDbTransaction) As OleDbCommand
		Dim strSQL As String = "INSERT INTO EUROBS.ESPG01N (" & mstrColList & ") VALUES (" & mstrValues & ")"
		Dim cmd As New OleDbCommand(SQLSpecificDB(strSQL), connection, transaction)
		GenerateParamsOleDbSQLCommand(cmd)
		Return cmd
	End Function

	Function UpdateCmd(ByVal connection As OleDbConnection, ByVal transaction As OleDbTransaction) As OleDbCommand
		' The SET list comes from the columns ResetCols picked; an empty list would produce
		' invalid SQL, so at least one changed column is needed before this command is used.
		Dim strSQL As String = "UPDATE EUROBS.ESPG01N SET " & mstrUpdate & " WHERE G01_DBKEY = " & mColumns(0).Parameter
		Dim cmd As New OleDbCommand(SQLSpecificDB(strSQL), connection, transaction)
		GenerateParamsOleDbSQLCommand(cmd)
		Return cmd
	End Function

	Function DeleteCmd(ByVal connection As OleDbConnection, ByVal transaction As OleDbTransaction) As OleDbCommand
		Dim strSQL As String = "DELETE FROM EUROBS.ESPG01N WHERE G01_DBKEY = " & mColumns(0).Parameter
		Dim cmd As New OleDbCommand(SQLSpecificDB(strSQL), connection, transaction)
		GenerateParamsOleDbSQLCommand(cmd)
		Return cmd
	End Function

	''' <summary>
	''' Rebuilds the column lists from nothing for each save. With a parent, its NewAccount flag
	''' overwrites mblnNewAccount and only changed columns are added, or all of them for a new
	''' account. Without a parent, columns are added only when mblnNewAccount is already set.
	''' </summary>
	Sub ResetCols(Optional ByRef Parent As Object = Nothing)
		Dim strColName As String = ""
		mstrColList = ""
		mstrValues = ""
		mstrUpdate = ""
		ReDim mCols(-1)
		For X As Integer = 0 To UBound(mColumns)
			strColName = GetColName(X)
			If Parent IsNot Nothing Then
				mblnNewAccount = Parent.NewAccount
				If (Parent.DataChanged(strColName) Or Parent.NewAccount) Then
					AddCol(strColName)
				End If
			Else
				'if adding a new account then add all the columns
				If (mblnNewAccount) Then
					AddCol(strColName)
				End If
			End If
		Next
	End Sub

	''' <summary>
	''' Used if saving one account detail
	''' </summary>
	Function UpdateChanges(ByRef Parent As Object, ByRef dt As DataTable, ByVal DBKey As String) As Boolean
		mParent = Parent
		Return UpdateData(dt, DBKey)
	End Function

	''' <summary>
	''' Values(0) takes the key, which relies on mCols(0) being G01_DBKEY, as it is when ResetCols
	''' adds every column in mColumns order. Log type AddNew makes GetValue accept columns the
	''' parent has no value for, so each of them still gets a default.
	''' </summary>
	Function InsertAccount(ByRef Parent As Object, ByRef dt As DataTable, DBKey As String, Optional ByVal AnalysisRule As String = "") As Boolean
		Dim ColName As String = ""
		Dim ColValue As Object = Nothing
		Dim Values(UBound(mCols)) As Object

		' Characters 4 to 10 of the key, which GetCombinationsValue receives when T89_VALUE is
		' derived.
		mstrAccountNo = Mid(DBKey, 4, 7).Trim
		mstrAnalysisRule = AnalysisRule

		mstrG01_DBKey = DBKey

		Values(0) = DBKey
		For X As Integer = 1 To UBound(mCols)
			ColName = mCols(X)
			If GetValue(ColName, ColValue, , clsLogACCOUNTS.LogTypes.AddNew) Then

				DataSaveToSource(ColName, ColValue, Values(X))

			End If
		Next
		dt.Rows.Add(Values)
		Return True
	End Function


	''' <summary>
	''' Used if saving one account detail
	''' </summary>
	Private Function UpdateData(ByRef dt As DataTable, DBKey As String, Optional ByVal Row As Integer = 0) As Boolean
		Dim blnUpdated As Boolean = False
		Dim strColName As String = ""
		Dim ColValue As String = ""
		Dim value As Object = Nothing

		With dt
			For X = 0 To dt.Rows.Count - 1

				If .Rows(X).Item("G01_DBKEY") = DBKey Then

					For C As Integer = 0 To UBound(mCols)

						strColName = mCols(C)

						If GetValue(strColName, ColValue, blnUpdated, clsLogACCOUNTS.LogTypes.Amendment) Then

							value = ColValue
							DataSaveToSource(strColName, ColValue, value)

							.Rows(X).Item(strColName) = value
							If blnUpdated = False Then
								blnUpdated = True
							End If
						End If
					Next
					Exit For
				End If
			Next
		End With
		Return blnUpdated
	End Function


	''' <summary>
	''' Used if saving one account detail
	''' </summary>
	Function DeleteData(ByRef Parent As Object, ByRef dt As DataTable, ByVal DBKey As String) As Boolean
		Dim blnChanged As Boolean = False
		With dt
			For X = 0 To dt.Rows.Count - 1
				If .Rows(X).Item("G01_DBKEY") = DBKey Then
					.Rows(X).Delete()
					blnChanged = True
					Exit For
				End If
			Next
		End With
		If blnChanged Then
			AddToLog(clsLogACCOUNTS.LogTypes.Deleted)
		End If
		Return blnChanged
	End Function

	''' <summary>
	''' Asks the parent for the old value (strValueOut) and the new value (ColValue) of a column,
	''' logs any difference, and returns the new value in strValueIn. Returns True when the parent
	''' supplied a value, always for ANALYSIS_CODE, and always for AddNew.
	''' </summary>
	Private Function GetValue(ColName As String, ByRef strValueIn As String, Optional ByRef blnUpdated As Boolean = False, Optional LogType As clsLogACCOUNTS.LogTypes = clsLogACCOUNTS.LogTypes.Amendment) As Boolean
		Dim ColValue As String = ""
		Dim strValueOut As String = ""
		Dim strLogFieldName As String = ""
		Dim strAnalysisType As String = ""

		strValueIn = ""

		Select Case ColName
			Case "ANALYSIS_CODE"
				mParent.GetValue("ANALYSIS_TYPE", "", strAnalysisType)
				'update sub fields as well for the log
				If mParent.IsProject(strAnalysisType) Then
					strLogFieldName = "PROJECT"
					mParent.GetValue(strLogFieldName, strValueOut, ColValue)
					If Not ValuesAreIdentical(strValueOut, ColValue) Then AddToLog(LogType, strLogFieldName, , strValueOut, ColValue)
					strValueIn = ColValue
				End If
				If mParent.IsCostCentre(strAnalysisType) Then
					strLogFieldName = "COST_CENTRE"
					mParent.GetValue(strLogFieldName, strValueOut, ColValue)
					If Not ValuesAreIdentical(strValueOut, ColValue) Then AddToLog(LogType, strLogFieldName, , strValueOut, ColValue)
					strValueIn = Left(strValueIn & StrDup(7, " "), 7) & ColValue
				End If
				If mParent.IsACode(strAnalysisType) Then
					strLogFieldName = "A_CODE"
					mParent.GetValue(strLogFieldName, strValueOut, ColValue)
					If Not ValuesAreIdentical(strValueOut, ColValue) Then AddToLog(LogType, strLogFieldName, , strValueOut, ColValue)
					strValueIn = ColValue
				End If
				If mParent.IsFixedAsset(strAnalysisType) Then
					strLogFieldName = "FIXED_ASSET"
					mParent.GetValue(strLogFieldName, strValueOut, ColValue)
					If Not ValuesAreIdentical(strValueOut, ColValue) Then AddToLog(LogType, strLogFieldName, , strValueOut, ColValue)
					strValueIn = ColValue
				End If
				GetValue = True

			Case Else
				If mParent.GetValue(ColName, strValueOut, ColValue) Then
					' Trimmed comparison keeps differences in trailing spaces only out of the log.
					If Not ValuesAreIdentical(strValueOut.Trim, ColValue.Trim) Then AddToLog(LogType, ColName, , strValueOut, ColValue)
					strValueIn = ColValue
					GetValue = True
				Else
					If LogType = clsLogACCOUNTS.LogTypes.AddNew Then
						GetValue = True
					End If
				End If
		End Select
	End Function

	''' <summary>
	''' The currency account key is the first 10 characters of DBKey followed by "98". One
	''' BEGIN...END batch runs both statements, and their Count conditions let only one act: an
	''' existing currency account gets the listed editable fields copied from DBKey's row, while a
	''' missing one is inserted as a full copy of that row.
	''' </summary>
	Function UpdateCurrencyAccount(ByRef ErrorMessage As String, ByVal connection As OleDbConnection, ByVal transaction As OleDbTransaction, DBKey As String) As Boolean
		Dim currDBKey As String = Replace(Left(DBKey, 10) & "98", "'", "''")
		Dim ColumnNames As String = ""
		Dim Assignments As String = ""
		Dim strSQL As String
		Dim ColName As String = ""

		'Remove non-editable columns.
		For X As Integer = 1 To UBound(mColumns)

			ColName = GetColName(X)

			Select Case ColName
				Case "PROJECT", "COST_CENTRE", "A_CODE", "FIXED_ASSET"
					Continue For
			End Select

			ColumnNames &= "," & ColName

			Select Case ColName
				Case "CURRENCY_CODE", "STATUS", "TAX_LINE", "REPORTING_LINE", "ACCOUNT_NAME", "AC_GROUP_NAME", "BUDGET_CODE", "ANALYSIS_RULE", "ANALYSIS_TYPE", "ANALYSIS_CODE", "REVAL_KEY", "ALT_ACCOUNT", "YE_EXCEPT", "T89_VALUE"

					If Assignments.Length > 0 Then Assignments &= ","
					Assignments &= ColName & "=(Select " & ColName & " From EUROBS.ESPG01N Where G01_DBKEY = '" & Replace(DBKey, "'", "''") & "')"

			End Select

		Next

		strSQL = "UPDATE EUROBS.ESPG01N SET " & Assignments & " WHERE G01_DBKEY = '" & currDBKey & "' AND (Select Count(*) From EUROBS.ESPG01N Where G01_DBKEY = '" & currDBKey & "')>0;"
		strSQL &= " INSERT INTO EUROBS.ESPG01N (G01_DBKEY" & ColumnNames & ") SELECT '" & currDBKey & "'" & ColumnNames & " FROM EUROBS.ESPG01N WHERE G01_DBKEY = '" & Replace(DBKey, "'", "''") & "' AND (Select Count(*) From EUROBS.ESPG01N Where G01_DBKEY = '" & currDBKey & "')=0;"
		strSQL = "BEGIN " & strSQL & " END;"

		ExecuteSQL(SQLSpecificDB(strSQL), ErrorMessage, connection, transaction)

	End Function

	Function DeleteCurrencyAccount(ByRef ErrorMessage As String, ByVal connection As OleDbConnection, ByVal transaction As OleDbTransaction, DBKey As String) As Boolean
		Dim currDBKey As String = Replace(Left(DBKey, 10) & "98", "'", "''")
		Dim strSQL As String

		' The Count condition makes the statement do nothing when no currency account exists.
		strSQL = "DELETE FROM EUROBS.ESPG01N WHERE G01_DBKEY = '" & currDBKey & "' AND (Select Count(*) From EUROBS.ESPG01N Where G01_DBKEY = '" & currDBKey & "')>0"

		ExecuteSQL(SQLSpecificDB(strSQL), ErrorMessage, connection, transaction)

	End Function

	''' <summary>
	''' Forwards to the parent's log. This class never passes a DataType, so it always goes as an
	''' empty string.
	''' </summary>
	Private Sub AddToLog(ByVal LogType As clsLogACCOUNTS.LogTypes,
			  Optional ByVal DataField As String = "",
			  Optional ByVal DataType As String = "",
			  Optional ByVal ValueFrom As Object = Nothing,
			  Optional ByVal ValueTo As Object = Nothing)
		mParent.AddToLog(LogType, DataField, DataType, ValueFrom, ValueTo)
	End Sub

End Class
