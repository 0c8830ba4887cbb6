Imports System.Data.OleDb

''' <summary>
''' Maps the fixed-width columns of EUROBS.ESPANS to command text and converted values. Initialise
''' must run first to build mColumns. ResetCols then chooses the working columns, from which the
''' insert, update and select text is built. The import or master parent supplies raw values, and
''' the row and change-log helpers convert and record them.
''' </summary>
Public Class clsESPANS
	''' <summary>
	''' One mapped table column: its name, its fixed width from GetSize, its OleDb type, and the
	''' placeholder text that stands for it in generated SQL.
	''' </summary>
	Private Structure mColumn
		Dim ColName As String
		Dim ColSize As Integer
		Dim ColType As OleDbType
		Dim Parameter As String
	End Structure
	''' <summary>
	''' Left(Default_Zeroes, n) gives n zeros and Right(Default_Zeroes &amp; v, n) left-pads v with
	''' zeros to n characters, so padding only works for widths up to fifteen.
	''' </summary>
	Private Const Default_Zeroes As String = "000000000000000"
	''' <summary>
	''' Status codes written to the STATUS column; DataSaveToSource stores mActive (1) for a new
	''' asset.
	''' </summary>
	Private Enum mStatus
		mActive = 1
		mClosed = 2
		mInactive = 3
	End Enum
	''' <summary>
	''' Every table column except the filler columns, in the order the schema query returned them;
	''' UpdateCmd and DeleteCmd treat element 0 as the asset key.
	''' </summary>
	Private mColumns() As mColumn
	''' <summary>
	''' Names of the columns chosen for the current operation, kept in the same order as the three
	''' comma lists below; it stays Nothing until ResetCols runs.
	''' </summary>
	Private mCols() As String
	''' <summary>
	''' mstrColList, mstrValues and mstrUpdate are built together by AddCol and emptied together by
	''' ResetCols, so the insert column list and its value list always line up.
	''' </summary>
	Private mstrColList As String = ""
	Private mstrValues As String = ""
	Private mstrUpdate As String = ""
	''' <summary>
	''' Holds extra statements, each ending in a semicolon, that UpdateData queues and UpdateNames
	''' runs ahead of its own update.
	''' </summary>
	Private mstrSQL As String = ""
	Private mstrCompanyNo As String = "" '07/08/09
	Private mintDecPlaces As Integer = 0 '07/08/09
	''' <summary>
	''' mImport and mMaster decide where GetValue and AddToLog get values and send log entries;
	''' mImport is checked first, so once set it takes precedence over mMaster.
	''' </summary>
	Private mImport As clsFMAFAImport = Nothing
	Private mMaster As clsFMAFAMaster = Nothing
	''' <summary>
	''' Read by SelectCmd, ResetCols and DataSaveToSource, so it must be set before those are called
	''' for a new asset.
	''' </summary>
	Public mblnNewAsset As Boolean = False

	'----------------------------------------------------------- PRIVATE ---------------------------------------------------------

	Private Function GetParameter() As String
		'-----------------------------------------------------------------------------------
		'Function to generate Parameter place holder for the SQL stamets
		'-----------------------------------------------------------------------------------
		Return "~" & mColumns(UBound(mColumns)).ColName.ToLower.Replace("_", "") & "," & _
			mColumns(UBound(mColumns)).ColType & "," & _
			mColumns(UBound(mColumns)).ColSize & "," & _
			mColumns(UBound(mColumns)).ColName & "~"
	End Function

	'-------------------------------------------------------- CONSTRUCTIONS ------------------------------------------------------

	Friend Sub Initialise(ByVal CompanyNo As String, ByVal DecPlaces As Integer)
		'-----------------------------------------------------------------------------------
		'Routine to initialise the object
		'[24/11/06] Return array of structures
		'-----------------------------------------------------------------------------------
		Dim DV As New DataView
		' Initialise must run before any other member, because every later lookup indexes
		' mColumns.
		Dim DT As DataTable
		Dim strColName As String

		' Kept for the key prefix in SelectCmd and UpdateNames, and for the money conversions in
		' DataReadFromSource and DataSaveToSource.
		mstrCompanyNo = CompanyNo
		mintDecPlaces = DecPlaces

		' The 1=2 condition returns no rows, so only the column schema is fetched.
		DV = GetView("Select * From EUROBS.ESPANS Where 1=2", False)

		DT = DV.Table
		' Starts as an empty array (upper bound -1), so the first ReDim Preserve below creates
		' element 0.
		ReDim mColumns(-1)

		With DT
			For i As Integer = 0 To .Columns.Count - 1
				strColName = .Columns(i).ColumnName

				' These columns are never added to mColumns, so they can never appear in any
				' generated SQL or column list.
				Select Case strColName
					'12/02/13 FA1 DDR
					Case "FILLER1", "FILLER2", "FILLER3", "FILLER4", "ORDAT_SEQUENCE" ' FILLER1, FILLER2 and FILLER3 dont make sense as import fields, display or export
						'09/08/06 Ignore extra fields required for new fields which are not yet in the system
					Case Else
						' Grows the array by one; each new entry is then always addressed as the
						' last element.
						ReDim Preserve mColumns(UBound(mColumns) + 1)
						mColumns(UBound(mColumns)).ColName = .Columns(i).ColumnName
						' Columns missing from GetSize get a width of 0.
						mColumns(UBound(mColumns)).ColSize = GetSize(mColumns(UBound(mColumns)).ColName)
						' Only string columns take the type from GetOLEDBVarChar.
						If .Columns(i).DataType Is GetType(String) Then
							mColumns(UBound(mColumns)).ColType = GetOLEDBVarChar
						Else
							mColumns(UBound(mColumns)).ColType &= 131
						End If
						' GetParameter reads the last element, so this must come after the name,
						' size and type are set; for ASS_KEY it yields "~asskey,T,16,ASS_KEY~",
						' where T is the numeric type value.
						mColumns(UBound(mColumns)).Parameter = GetParameter()
				End Select
			Next
		End With
		' Only the schema was needed, so the view is released once mColumns is built.
		DV.Dispose()
	End Sub

	'----------------------------------------------------------- FRIENDLY --------------------------------------------------------

	Friend Function GetSize(ByVal ColName As String) As Integer
		'-----------------------------------------------------------------------------------
		'Return size for specific field
		'-----------------------------------------------------------------------------------
		Select Case ColName
			' Fixed character widths of the stored fields, used to pad, truncate and strip
			' all-zero values; for example ACCOUNT is always held as 7 characters.
			Case "ASS_KEY" : Return 16
			Case "OLD_SERIAL_NO" : Return 11
			Case "CAPITAL_PROJECT" : Return 7
			Case "COST_CENTRE" : Return 5
			Case "ACCOUNT" : Return 7
			Case "ACQUISITION_DATE" : Return 8
			Case "ASSET_REFERENCE" : Return 8
			Case "TOTAL_COST" : Return 8
			Case "NET_BOOK_VALUE_A" : Return 8
			Case "DEP_METHOD_A" : Return 1
			Case "DEP_PERCENTAGE_A" : Return 5
			Case "FREQUENCY_A" : Return 1
			Case "DEP_DATE_A" : Return 8
			Case "DEP_YTD_A_TY" : Return 8
			Case "DEP_YTD_A_LY" : Return 8
			Case "DEP_START_DATE_A" : Return 8
			Case "DEP_END_DATE_A" : Return 8
			Case "ASSET_LIFE_A" : Return 2
			Case "NET_BOOK_VALUE_B" : Return 8
			Case "DEP_METHOD_B" : Return 1
			Case "DEP_PERCENTAGE_B" : Return 5
			Case "FREQUENCY_B" : Return 1
			Case "DEP_DATE_B" : Return 8
			Case "DEP_YTD_B_TY" : Return 8
			Case "DEP_YTD_B_LY" : Return 8
			Case "DEP_START_DATE_B" : Return 8
			Case "DEP_END_DATE_B" : Return 8
			Case "ASSET_LIFE_B" : Return 2
			Case "NET_BOOK_VALUE_C" : Return 8
			Case "DEP_METHOD_C" : Return 1
			Case "DEP_PERCENTAGE_C" : Return 5
			Case "FREQUENCY_C" : Return 1
			Case "DEP_DATE_C" : Return 8
			Case "DEP_YTD_C_TY" : Return 8
			Case "DEP_YTD_C_LY" : Return 8
			Case "DEP_START_DATE_C" : Return 8
			Case "DEP_END_DATE_C" : Return 8
			Case "ASSET_LIFE_C" : Return 2
			Case "STATUS" : Return 1
			Case "REPLACEMENT_COST" : Return 8
			Case "DATE_METHOD_CHGD" : Return 8
			Case "INSURANCE_VALUE" : Return 8
			Case "DATE_REVALUED" : Return 8
			Case "ASSESSMENT_VALUE" : Return 8
			Case "ASSESSMENT_DATE" : Return 8
			Case "RELATED_ASSET_1" : Return 12
			Case "RELATED_ASSET_2" : Return 12
			Case "DISPOSAL_AMOUNT" : Return 8
			Case "DISPOSAL_DATE" : Return 8
			Case "DISPOSAL_METHOD" : Return 1
			Case "DISPOSAL_REF" : Return 12
			Case "DISPOSAL_VOUCHER" : Return 8
			Case "POSTINGS_COUNT" : Return 6
			Case "FILLER1" : Return 2
			Case "DESCRIPTION" : Return 40
			Case "SUPPLIER_NAME" : Return 32
			Case "SERIAL_NUMBER" : Return 20
			Case "DATE_LAST_POST" : Return 8
			Case "FILLER2" : Return 1
			Case "ASSET_TYPE" : Return 3
			Case "FILLER3" : Return 1
			Case "LOCATION" : Return 6
			Case "FILLER4" : Return 44
			Case "ASSET_TEXT_1" : Return 50
			Case "ASSET_TEXT_2" : Return 50
			Case "ASSET_TEXT_3" : Return 50
			Case "ASSET_TEXT_4" : Return 50
			Case "ASSET_TEXT_5" : Return 50
			Case "ASSET_TEXT_6" : Return 50
			Case "FIXED_ASSET_NUMBER" : Return 9
			' A width of 0 makes the zero stripping and padding in the conversion routines work
			' with empty strings.
			Case Else : Return 0
		End Select
	End Function

	''' <summary>
	''' Gives a numeric format pattern for three columns and an empty string for all others; the
	''' ACCOUNT pattern has seven digit places, which matches its 7-character width once
	''' DataSaveToSource drops the dot.
	''' </summary>
	Friend Function GetFormat(ByVal ColName As String) As String
		'---------------------------------------------------------------------------------
		'Routine to generate format which is added back on to the field before loading 
		'to the database
		'---------------------------------------------------------------------------------
		Select Case ColName
			Case "ASSET_NUMBER" : Return "000000"
			Case "ACCOUNT" : Return "0.000000"
			Case "COST_CENTRE" : Return "00000"
			Case Else : Return ""
		End Select
	End Function

	''' <summary>
	''' Does not check for duplicates, and needs mCols to already be allocated by ResetCols, because
	''' UBound on an unallocated array raises an error.
	''' </summary>
	Friend Sub AddCol(ByVal Col As Integer)
		'-----------------------------------------------------------------------------------
		'Routine to add a column to the collection
		'-----------------------------------------------------------------------------------

		'19/08/08 Changed to fix problems with the Lease program
		ReDim Preserve mCols(UBound(mCols) + 1)
		' The name, the column list, the placeholder list and the SET list all grow in step, so
		' position n means the same column in each.
		mCols(UBound(mCols)) = mColumns(Col).ColName

		' After adding ASS_KEY and then DESCRIPTION, the column list reads "ASS_KEY,DESCRIPTION"
		' and the update list reads "ASS_KEY=~asskey,…~,DESCRIPTION=~description,…~".
		If mstrColList.Length > 0 Then mstrColList &= ","
		mstrColList &= mColumns(Col).ColName
		If mstrValues.Length > 0 Then mstrValues &= ","
		mstrValues &= mColumns(Col).Parameter
		If mstrUpdate.Length > 0 Then mstrUpdate &= ","
		mstrUpdate &= mColumns(Col).ColName & "="
		mstrUpdate &= mColumns(Col).Parameter
	End Sub

	''' <summary>
	''' Removes every run of Length zeros from Value, so an all-zero field of its full width becomes
	''' empty; for example "00" with length 2 gives "", while "12" stays "12".
	''' </summary>
	Friend Function TrimValue(ByVal Value As String, ByVal Length As Integer) As String
		'---------------------------------------------------------------------------------
		'Routine to return the default zeroes expect the length required to be incorporated
		'---------------------------------------------------------------------------------
		Return Replace(Value, Left(Default_Zeroes, Length), "")
	End Function

	''' <summary>
	''' Col is an index into mColumns, as used by the ResetCols loop.
	''' </summary>
	Friend Function GetColName(ByVal Col As Integer) As String
		Return mColumns(Col).ColName
	End Function

	Friend Function GetColSize(ByVal Col As Integer) As Integer
		Return mColumns(Col).ColSize
	End Function

	''' <summary>
	''' Finds the position by exact, case-sensitive name match and returns -1 when the name is not
	''' mapped.
	''' </summary>
	Friend Function GetColIndex(ByVal ColName As String) As Integer
		'-----------------------------------------------------------------------------------
		'Routine to return the position of the column name in the column array
		'-----------------------------------------------------------------------------------
		For i As Integer = 0 To UBound(mColumns)
			If mColumns(i).ColName = ColName Then Return i
		Next
		Return -1
	End Function

	''' <summary>
	''' Adds a column only once, so repeated calls for the same field do not duplicate it in the SQL
	''' lists; ColName must be a mapped column.
	''' </summary>
	Friend Sub ColChanged(ByVal ColName As String)
		'------------------------------------------------------------------------------------
		'If a column is not already in the collection add it
		'------------------------------------------------------------------------------------
		For i As Integer = 0 To UBound(mCols)
			If mCols(i) = ColName Then Exit Sub
		Next
		AddCol(GetColIndex(ColName))
	End Sub

	''' <summary>
	''' Answers only whether the name is in the current working set built since the last ResetCols.
	''' </summary>
	Friend Function IsColChanged(ByVal ColName As String) As Boolean
		'------------------------------------------------------------------------------------
		'Function to return whether a column has changed since last time
		'------------------------------------------------------------------------------------
		For i As Integer = 0 To UBound(mCols)
			If mCols(i) = ColName Then Return True
		Next
		Return False
	End Function

	''' <summary>
	''' Turns a raw fixed-width value into a typed database value (decimal, date, string or DBNull)
	''' and writes it to Value; columns not listed below leave Value as it was.
	''' </summary>
	Friend Sub DataReadFromSource(ByVal ColName As String, ByVal ValueIn As String, ByRef Value As Object)
		'----------------------------------------------------------------------------------
		'Function to return adjusted data for the database
		'----------------------------------------------------------------------------------
		Dim intSize As Integer = GetSize(ColName)

		' Any failing conversion is skipped, so Value keeps whatever it held before the failing
		' line.
		On Error Resume Next

		Select Case ColName
			' Money fields are converted with the stored decimal places, and zero or empty input
			' becomes DBNull rather than 0.
			Case "REPLACEMENT_COST", "INSURANCE_VALUE", "ASSESSMENT_VALUE", "DISPOSAL_AMOUNT"
				If Len(ValueIn) > 0 Then
					Value = CDec(NumberFromFMA(ValueIn, mintDecPlaces)) '07/08/09
					If Value = 0 Then Value = DBNull.Value
				Else
					Value = DBNull.Value
				End If

			' Text fields are passed through unchanged, with empty input kept as an empty string.
			Case "DESCRIPTION", "SUPPLIER_NAME", "SERIAL_NUMBER", "DISPOSAL_REF", "RELATED_ASSET_1", "RELATED_ASSET_2", "DISPOSAL_VOUCHER"
				Value = ValueIn

			' An empty type code is stored as DBNull.
			Case "ASSET_TYPE"
				If Len(ValueIn) > 0 Then
					Value = ValueIn
				Else
					Value = DBNull.Value
				End If

			' An empty location is stored as DBNull.
			Case "LOCATION"
				If Len(ValueIn) > 0 Then
					Value = ValueIn
				Else
					Value = DBNull.Value
				End If

			Case "ACQUISITION_DATE", "ASSESSMENT_DATE", "DISPOSAL_DATE", "DATE_METHOD_CHGD", "DATE_REVALUED", "DEP_START_DATE_A", "DEP_END_DATE_A", "DEP_START_DATE_B", "DEP_END_DATE_B", "DEP_START_DATE_C", "DEP_END_DATE_C"
				' An all-zero date of full width, such as "00000000", is stripped to empty so it
				' becomes DBNull instead of failing the date conversion.
				ValueIn = Replace(ValueIn, Left(Default_Zeroes, intSize), "")
				If Len(ValueIn) > 0 Then
					ValueIn = DateFromFMA(ValueIn)
					' Text that DateFromFMA returns but IsDate rejects is stored as DBNull.
					If IsDate(ValueIn) Then
						Value = CDate(ValueIn)
					Else
						Value = DBNull.Value
					End If
				Else
					Value = DBNull.Value
				End If

			' Percentages always use two decimal places, unlike the money fields, and all zeros
			' "00000" becomes DBNull.
			Case "DEP_PERCENTAGE_A", "DEP_PERCENTAGE_B", "DEP_PERCENTAGE_C"
				ValueIn = Replace(ValueIn, Left(Default_Zeroes, intSize), "")
				If Len(ValueIn) > 0 Then
					Value = CDec(NumberFromFMA(ValueIn, 2))
				Else
					Value = DBNull.Value
				End If

			'T17209 - Value = ValueIn
			Case "CAPITAL_PROJECT", "COST_CENTRE", "ACCOUNT", "STATUS", "DISPOSAL_METHOD", _
				"DEP_METHOD_A", "FREQUENCY_A", "ASSET_LIFE_A", "DEP_METHOD_B", "FREQUENCY_B", "ASSET_LIFE_B", "DEP_METHOD_C", "FREQUENCY_C", "ASSET_LIFE_C"
				ValueIn = Replace(ValueIn, Left(Default_Zeroes, intSize), "")

				' These two columns keep an empty string after stripping; for example a
				' CAPITAL_PROJECT of "0000000" is stored as "", while an all-zero ACCOUNT becomes
				' DBNull.
				If (ColName = "CAPITAL_PROJECT") Or (ColName = "DISPOSAL_METHOD") Then '08/02/13 T17209 - Value = ValueIn
					Value = ValueIn
				ElseIf Len(ValueIn) > 0 Then
					Value = ValueIn
				Else
					Value = DBNull.Value
				End If

		End Select
	End Sub

	''' <summary>
	''' Converts an entry or import value into the stored fixed-width form, writing the result to
	''' Value. It pads codes and dates with zeros, truncates text to its width, and upper-cases
	''' certain codes.
	''' </summary>
	Friend Sub DataSaveToSource(ByVal ColName As String, ByVal ValueIn As String, ByRef Value As Object)
		'----------------------------------------------------------------------------------
		'Routine to format from ESPANS to FA Master file
		'----------------------------------------------------------------------------------
		Dim intSize As Integer = GetSize(ColName)

		On Error Resume Next

		' For a new asset, system-maintained fields ignore the incoming value and get fixed
		' starting values before any other mapping.
		If mblnNewAsset = True Then
			'Initialise system fields for new assets
			Select Case ColName
				Case "NET_BOOK_VALUE_A", "DEP_YTD_A_TY", "DEP_YTD_A_LY", _
					"NET_BOOK_VALUE_B", "DEP_YTD_B_TY", "DEP_YTD_B_LY", _
					"NET_BOOK_VALUE_C", "DEP_YTD_C_TY", "DEP_YTD_C_LY", "TOTAL_COST"
					Value = 0
					Exit Sub

				Case "OLD_SERIAL_NO", "ASSET_REFERENCE", "POSTINGS_COUNT", "DATE_LAST_POST", "DEP_DATE_A", "DEP_DATE_B", "DEP_DATE_C"
					' For example POSTINGS_COUNT (width 6) becomes "000000".
					Value = Right(Default_Zeroes, intSize)
					Exit Sub

				Case "STATUS"
					' Every new asset is stored with status 1.
					Value = CInt(mStatus.mActive)
					Exit Sub

			End Select
		End If

		Select Case ColName
			' Unlike DataReadFromSource, an empty amount is saved as 0, not DBNull.
			Case "REPLACEMENT_COST", "INSURANCE_VALUE", "ASSESSMENT_VALUE", "DISPOSAL_AMOUNT"

				If Len(ValueIn) > 0 Then
					Value = NumberToFMA(ValueIn, mintDecPlaces) '07/08/09
				Else
					Value = 0
				End If

			Case "DESCRIPTION", "SUPPLIER_NAME", "LOCATION", "SERIAL_NUMBER", "DISPOSAL_REF", "ASSET_TYPE", "RELATED_ASSET_1", "RELATED_ASSET_2", "DISPOSAL_VOUCHER"
				If Len(ValueIn) > 0 Then
					' Text longer than the field is cut to its width; for example a 45-character
					' DESCRIPTION keeps its first 40 characters.
					If Len(ValueIn) > intSize Then ValueIn = Left(ValueIn, intSize)
					Value = ValueIn
				Else
					Value = DBNull.Value
				End If

			Case "ACQUISITION_DATE", "ASSESSMENT_DATE", "DISPOSAL_DATE", "DATE_METHOD_CHGD", "DATE_REVALUED", "DEP_START_DATE_A", "DEP_END_DATE_A", "DEP_START_DATE_B", "DEP_END_DATE_B", "DEP_START_DATE_C", "DEP_END_DATE_C"
				If Len(ValueIn) > 0 Then
					Value = DateToFMA(ValueIn)
				Else
					' An empty date is saved as zeros of the field width, such as "00000000".
					Value = Right(Default_Zeroes, intSize)
				End If

			Case "DEP_PERCENTAGE_A", "DEP_PERCENTAGE_B", "DEP_PERCENTAGE_C"
				'16/03/06 FA3 DDR - Change to use discriminating thousands function
				If IsNumericTJ(ValueIn) Then ValueIn = NumberToFMA(ValueIn, 2)
				' The converted value is left-padded to width 5; text that IsNumericTJ rejects is
				' padded as it is.
				Value = Right(Default_Zeroes & ValueIn, intSize)

			'08/02/13 T17209 - Applied the length as missing from original amendment
			'Previously, the length was truncated by DVM to zero due to parameter value
			Case "CAPITAL_PROJECT", "COST_CENTRE", "ACCOUNT", "STATUS", "DISPOSAL_METHOD", _
				"DEP_METHOD_A", "FREQUENCY_A", "ASSET_LIFE_A", "DEP_METHOD_B", "FREQUENCY_B", "ASSET_LIFE_B", "DEP_METHOD_C", "FREQUENCY_C", "ASSET_LIFE_C"
				' The dot is removed so a value such as "1.234567" becomes the seven digits
				' "1234567".
				If ColName = "ACCOUNT" Then
					'remove decimal place
					If Len(ValueIn) > 0 Then ValueIn = Replace(ValueIn, ".", "")
				End If

				' Keeps the rightmost characters: COST_CENTRE "123" becomes "00123", empty input
				' becomes all zeros, and an eight-digit ACCOUNT loses its first digit.
				Value = Right(Default_Zeroes & ValueIn, intSize)

		End Select
		'19/03/12 T12007 DDR
		'Upper case the codes so that imports do not bring in lowercase asset type codes
		'This affects all imports and manual entry but only when the user adds a new type code.
		'Initially this is being considered a risk as it has not been reported previously but it does affect
		'how the codes are displayed in the Type Code update screen and if not treated will affect Lease.
		'No problem reported for COST_CENTRE but is is covered here for consistency.
		Select Case ColName
			' Runs after the conversion above, so only non-null results are upper-cased, which
			' keeps these codes in one case whatever the source.
			Case "ASSET_TYPE", "COST_CENTRE", "LOCATION"    '04/10/05 T16880
				If Not IsDBNull(Value) Then Value = UCase(Value)
		End Select
	End Sub

	''' <summary>
	''' Builds the select for the working columns; a non-empty AssetNo picks one key, and an empty
	''' one picks every asset of the company and ledger.
	''' </summary>
	Friend Function SelectCmd(ByVal connection As OleDbConnection, ByVal transaction As OleDbTransaction, ByVal LedgerNo As String, Optional ByVal AssetNo As String = "") As OleDbCommand
		'---------------------------------------------------------------------------------
		'Function which returns the select command
		'---------------------------------------------------------------------------------
		Dim strSQL As String = ""

		' For a new asset the query only supplies the column layout, with no rows.
		If mblnNewAsset Then
			strSQL = "SELECT " & mstrColList & " FROM EUROBS.ESPANS WHERE 1=2"
			'01/03/06 No key is selected, as no new asset has been determined as yet
			'Fixes issue of new asset being added as active when not required.
		Else
			strSQL = "SELECT ASS_KEY"
			If mstrColList.Length > 0 Then strSQL &= "," & mstrColList
			strSQL &= " FROM EUROBS.ESPANS "

			'07/08/09 Add CompanyNo
			Dim MyCompanyLedgerSelection As String = Replace(mstrCompanyNo & LedgerNo, "'", "''")
			If AssetNo.Length > 0 Then
				' The asset number is padded with spaces or cut to 9 characters and followed by
				' "0"; for example "12345" gives "12345    0" after the company and ledger prefix.
				AssetNo = Left$(AssetNo & Space(8), 9)
				strSQL &= " WHERE ASS_KEY = '" & MyCompanyLedgerSelection & Replace(AssetNo, "'", "''") & "0'"
			Else
				' A prefix match on company plus ledger returns all of that ledger's assets.
				strSQL &= " WHERE ASS_KEY LIKE '" & MyCompanyLedgerSelection & "%'"
			End If

		End If

		'Create command
		Dim cmndSELECT As New OleDbCommand(SQLSpecificDB(strSQL), connection, transaction)
		'Return command
		GenerateParamsOleDbSQLCommand(cmndSELECT)
		Return cmndSELECT
	End Function

	''' <summary>
	''' Column and value lists come from ResetCols and AddCol, so an empty working set produces
	''' empty parentheses.
	''' </summary>
	Friend Function InsertCmd(ByVal connection As OleDbConnection, ByVal transaction As OleDbTransaction) As OleDbCommand
		'-----------------------------------------------------------------------------------
		'Function to return insert sql
		'-----------------------------------------------------------------------------------
		Dim strSQL As String = "INSERT INTO EUROBS.ESPANS (" & mstrColList & ") VALUES (" & mstrValues & ")"
		'Create command
		Dim cmndInsert As New OleDbCommand(SQLSpecificDB(strSQL), connection, transaction)
		'Return command
		GenerateParamsOleDbSQLCommand(cmndInsert)
		Return cmndInsert
	End Function

	''' <summary>
	''' Sets every working column and matches on the first mapped column's placeholder, which is
	''' taken to be ASS_KEY.
	''' </summary>
	Friend Function UpdateCmd(ByVal connection As OleDbConnection, ByVal transaction As OleDbTransaction) As OleDbCommand
		'-----------------------------------------------------------------------------------
		'Function to return update sql
		'-----------------------------------------------------------------------------------
		Dim strSQL As String = "UPDATE EUROBS.ESPANS SET " & mstrUpdate & " WHERE ASS_KEY = " & mColumns(0).Parameter
		'Create command
		Dim cmndUpdate As New OleDbCommand(SQLSpecificDB(strSQL), connection, transaction)
		'Return command
		GenerateParamsOleDbSQLCommand(cmndUpdate)
		Return cmndUpdate
	End Function

	''' <summary>
	''' Deletes by the first mapped column's placeholder only; no other working columns are
	''' involved.
	''' </summary>
	Friend Function DeleteCmd(ByVal connection As OleDbConnection, ByVal transaction As OleDbTransaction) As OleDbCommand
		'-----------------------------------------------------------------------------------
		'Function to return delete sql
		'-----------------------------------------------------------------------------------
		Dim strSQL As String = "DELETE FROM EUROBS.ESPANS WHERE ASS_KEY = " & mColumns(0).Parameter
		'Create command
		Dim cmndDelete As New OleDbCommand(SQLSpecificDB(strSQL), connection, transaction)
		'Return command
		GenerateParamsOleDbSQLCommand(cmndDelete)
		Return cmndDelete
	End Function

	''' <summary>
	''' Rebuilds the working set from scratch in mColumns order, and must run before AddCol,
	''' ColChanged, ImportAsset or InsertAsset.
	''' </summary>
	Friend Sub ResetCols(Optional ByRef Parent As clsFMAFAImport = Nothing)
		'-----------------------------------------------------------------------------------
		'Routine to reset cols array and string
		'-----------------------------------------------------------------------------------
		Dim strColName As String = ""

		mstrColList = ""
		mstrValues = ""
		mstrUpdate = ""
		' Leaves an empty but allocated array, so UBound returns -1 and the loops in ColChanged
		' and IsColChanged do nothing.
		ReDim mCols(-1)

		For i As Integer = 0 To UBound(mColumns)
			strColName = GetColName(i)

			If Parent IsNot Nothing Then
				' With a parent, a column is used when the asset is new or the column is checked;
				' depreciation imports always add the four method-A fields so UpdateData can reset
				' them together.
				If Parent.NewAsset Or Parent.IsChecked(strColName) _
					Or (Parent.Depreciation And strColName = "ASSET_LIFE_A") _
					Or (Parent.Depreciation And strColName = "DEP_PERCENTAGE_A") _
					Or (Parent.Depreciation And strColName = "DEP_START_DATE_A") _
					Or (Parent.Depreciation And strColName = "DEP_END_DATE_A") _
					Then
					AddCol(i)
				End If
			ElseIf mblnNewAsset Then
				' Without a parent, all columns are used only for a new asset; otherwise the lists
				' stay empty.
				AddCol(i)
			End If

		Next
	End Sub

	''' <summary>
	''' Builds one new row from an import row, and the object array must match dt's column order
	''' because Rows.Add fills columns by position.
	''' </summary>
	Friend Function ImportAsset(ByRef Parent As clsFMAFAImport, ByRef dt As DataTable, ByVal AssKey As String, ByVal Row As Integer) As Boolean
		'---------------------------------------------------------------------------------
		'Function to import the asset
		'---------------------------------------------------------------------------------
		Dim strColName As String = ""
		Dim strVal As String = ""
		' One slot per working column; slot 0 takes the key and the loop starts at 1, so mCols(0)
		' must be the key column.
		Dim objValue(UBound(mCols)) As Object
		objValue(0) = AssKey	'First Value is always the AssKey

		For i As Integer = 1 To UBound(mCols)
			strColName = mCols(i)
			strVal = Parent.GetValue(strColName, Row)
			DataSaveToSource(strColName, strVal, objValue(i))

			' A value is logged only if something is left after removing runs of six zeros and
			' trimming; "000000" is not logged, but "00000000" leaves "00" and is.
			If (strVal.Replace("000000", "").Trim.Length > 0) Then                 '06/03/01 changed to add new asset only if not empty
				Parent.AddToLog(clsLogASSETS.LogTypes.AddNew,
												clsLogASSETS.LogMethods.Imported,
												Parent.AssetNo,
												"0",
												strColName, "", "",
												objValue(i)
											 )
			End If
		Next
		' The row is added to the table only; nothing is written to the database here.
		dt.Rows.Add(objValue)
		Return True
	End Function

	''' <summary>
	''' Same as ImportAsset, except values come from the master entry record and log entries are
	''' marked as user entry.
	''' </summary>
	Friend Function InsertAsset(ByRef Parent As clsFMAFAMaster, ByRef dt As DataTable, ByVal AssKey As String) As Boolean
		'---------------------------------------------------------------------------------
		'Function to import the asset
		'---------------------------------------------------------------------------------
		Dim strColName As String = ""
		Dim strVal As String = ""
		Dim objValue(UBound(mCols)) As Object
		objValue(0) = AssKey	'First Value is always the AssKey

		For i As Integer = 1 To UBound(mCols)
			strColName = mCols(i)
			strVal = Parent.GetValue(strColName)
			DataSaveToSource(strColName, strVal, objValue(i))

			If (strVal.Replace("000000", "").Trim.Length > 0) Then
				Parent.AddToLog(clsLogASSETS.LogTypes.AddNew,
												clsLogASSETS.LogMethods.UserEntry,
												Parent.AssetNo,
												"0",
												strColName, "", "",
												objValue(i)
											 )
			End If
		Next
		dt.Rows.Add(objValue)
		Return True
	End Function

	''' <summary>
	''' Setting mImport routes GetValue and AddToLog through the import parent for this and later
	''' calls.
	''' </summary>
	Friend Function ImportChanges(ByRef Parent As clsFMAFAImport, ByRef dt As DataTable, ByVal AssKey As String, ByVal Row As Integer) As Boolean
		'---------------------------------------------------------------------------------
		'Function to check changes against imported data
		'---------------------------------------------------------------------------------
		mImport = Parent

		Return UpdateData(dt, AssKey, Row)
	End Function

	''' <summary>
	''' Routes through the master entry record, unless mImport was already set by an earlier import.
	''' </summary>
	Friend Function UpdateChanges(ByRef Parent As clsFMAFAMaster, ByRef dt As DataTable, ByVal AssKey As String) As Boolean
		'---------------------------------------------------------------------------------
		'Function to check changes against amendments
		'---------------------------------------------------------------------------------
		mMaster = Parent

		Return UpdateData(dt, AssKey)
	End Function

	''' <summary>
	''' Compares each working column of the row whose key matches with the new value, writes changes
	''' into dt, and logs each amendment. It returns True if anything changed, and may queue a
	''' supplier-name clear for UpdateNames.
	''' </summary>
	Private Function UpdateData(ByRef dt As DataTable, ByVal AssKey As String, Optional ByVal Row As Integer = 0) As Boolean
		'--------------------------------------------------------------------------------
		'Update data into dataset
		'---------------------------------------------------------------------------------
		Dim blnRecordExists As Boolean = False
		Dim blnUpdate As Boolean = False
		Dim blnDeleteAccount As Boolean = False
		Dim blnAddAccount As Boolean = False
		Dim strColName As String = ""
		Dim strMethodABC As String = ""
		Dim strColText As String = ""
		Dim blnDepreciation As Boolean = False
		Dim objOldValue As Object = Nothing
		Dim objNewValue As Object = Nothing

		' Only imports flagged for depreciation get the method-A rules; the master path skips them
		' all.
		If Not mImport Is Nothing Then
			blnDepreciation = mImport.Depreciation
			If blnDepreciation Then
				mImport.DataReadFromSource("DEP_METHOD_A", objNewValue)
				strMethodABC = CNullStr(objNewValue)
			End If
		End If

		With dt
			For i As Integer = 0 To .Rows.Count - 1
				' Only the first row with this key is processed.
				If .Rows(i)("ASS_KEY") = AssKey Then
					For iCol As Integer = 0 To UBound(mCols)
						strColName = mCols(iCol)
						objOldValue = .Rows(i)(strColName)

						' The last argument receives the checked flag, which controls whether this
						' column is applied at all; the master path always sets it True.
						strColText = GetValue(strColName, Row, , , , blnRecordExists)

						'07/03/12 DDR 13293 - Disable update for last two depreciation methods if method not set
						If blnDepreciation Then
							If blnRecordExists Then
								' Percentage A is ignored when method A is empty or is a method
								' found in "46", such as 4 or 6.
								If strColName = "DEP_PERCENTAGE_A" Then
									If Len(strMethodABC) = 0 Then
										blnRecordExists = False
									ElseIf InStr(1, "46", strMethodABC) > 0 Then  'percentage can be overridden by methods 4, 6 leasing only
										blnRecordExists = False
									End If
								ElseIf strColName = "ASSET_LIFE_A" Or strColName = "DEP_START_DATE_A" Or strColName = "DEP_END_DATE_A" Then
									' Life and start and end dates are ignored when method A is
									' empty.
									If Len(strMethodABC) = 0 Then blnRecordExists = False
								End If
							End If
						End If

						' The new value is converted to stored form first, so it is compared in
						' the same format as the row.
						If blnRecordExists Then
							objNewValue = objOldValue
							DataSaveToSource(strColName, strColText, objNewValue)

							' Only real differences are logged and written, and blnUpdate is
							' raised only then.
							If Not ValuesAreIdentical(objOldValue, objNewValue) Then
								'20/01/12 T13173 DDR
								AddToLog(clsLogASSETS.LogTypes.Amendment, strColName, "", objOldValue, objNewValue)
								.Rows(i)(strColName) = objNewValue
								blnUpdate = True

								'05/02/11 Task38 - Clear the supplier name when the account changes, unless a supplier name is entered
								If strColName = "ACCOUNT" Then
									' Changing to any account other than all zeros marks the
									' supplier name for clearing.
									If objNewValue.ToString <> "0000000" Then blnDeleteAccount = True

								ElseIf strColName = "SUPPLIER_NAME" Then
									' A non-blank supplier name entered in the same update cancels
									' that clearing.
									If objNewValue.ToString.Trim <> "" Then blnAddAccount = True
								End If

								'07/03/12 DDR 13293 Part A edit - Set other fields if method is blanked or dep
								If blnDepreciation Then
									If strColName = "DEP_METHOD_A" Then
										' Zeros are removed so a method of "0" counts as blank.
										strMethodABC = Replace(CNullStr(objNewValue), "0", "")
										' A blank method resets life, percentage and both dates to
										' zeros of their widths (2, 5, 8 and 8), writing the row
										' directly without a log entry.
										If Len(strMethodABC) = 0 Then
											.Rows(i)("ASSET_LIFE_A") = "00"
											.Rows(i)("DEP_PERCENTAGE_A") = "00000"
											'05/03/12 DDR 43164 - Added blanking of start/end dates if Depreciation Method A blanked
											.Rows(i)("DEP_START_DATE_A") = "00000000"
											.Rows(i)("DEP_END_DATE_A") = "00000000"
										ElseIf InStr(1, "46", strMethodABC) > 0 Then  'percentage can be overridden by methods 4, 6 leasing only
											.Rows(i)("DEP_PERCENTAGE_A") = "00000"
										End If
									ElseIf strMethodABC = "1" Then
										' Under method 1, life and percentage exclude each other:
										' a non-zero life zeroes the percentage, and a non-zero
										' percentage sets life to "00".
										If strColName = "ASSET_LIFE_A" Then
											If CNullLng(objNewValue) <> 0 Then .Rows(i)("DEP_PERCENTAGE_A") = "00000"
										ElseIf strColName = "DEP_PERCENTAGE_A" Then
											If CNullDec(objNewValue) <> 0 Then .Rows(i)("ASSET_LIFE_A") = "00"
										End If
									End If
								End If

							End If
						End If
					Next
					' Stops after the matching row, so duplicate keys further down are not
					' touched.
					Exit For
				End If
			Next
		End With

		' Queues the clear only when the account changed and no supplier name came with it,
		' doubling any quotes in the key.
		If blnUpdate And blnDeleteAccount And Not blnAddAccount Then
			mstrSQL &= "UPDATE EUROBS.ESPANS SET SUPPLIER_NAME=NULL WHERE ASS_KEY='" & Replace(AssKey, "'", "''") & "';"
		End If

		Return blnUpdate
	End Function

	''' <summary>
	''' Fills a null SUPPLIER_NAME from ESPG01's account name, matching the first 3 key characters,
	''' the 7-character account and an "00" suffix. It covers only the company's assets with a
	''' non-zero account.
	''' </summary>
	Friend Function UpdateNames(ByRef ErrorMessage As String, ByVal connection As OleDbConnection, ByVal transaction As OleDbTransaction) As Boolean
		'--------------------------------------------------------------------------------------
		'05/02/11 Task38 - Fill in missing suppplier names from pi file
		'--------------------------------------------------------------------------------------
		Dim strSQL As String = "UPDATE EUROBS.ESPANS SET SUPPLIER_NAME=" & _
		"(Select E.ACCOUNT_NAME From Eurobs.ESPG01 E Where(Substring(E.G01_DBKey, 1, 3) = Substring(ASS_KEY, 1, 3)) " & _
		"And Substring(E.G01_DBKey,4,7) = ACCOUNT And Substring(E.G01_DBKey,11,2) = '00') " & _
		"WHERE ASS_KEY LIKE '" & Replace(mstrCompanyNo, "'", "''") & "%' AND NOT ACCOUNT='0000000' AND SUPPLIER_NAME IS NULL"

		' Any clears queued by UpdateData run first in the same batch, so the names they cleared
		' can be filled again straight away.
		If mstrSQL.Length > 0 Then strSQL = mstrSQL & strSQL & ";"

		ExecuteSQL(SQLSpecificDB(strSQL), ErrorMessage, connection, transaction)

	End Function

	''' <summary>
	''' Marks the first row with this key for deletion in dt and logs it; when no row matches,
	''' nothing is logged and False is returned.
	''' </summary>
	Friend Function DeleteData(ByRef Parent As clsFMAFAMaster, ByRef dt As DataTable, ByVal AssKey As String) As Boolean
		'---------------------------------------------------------------------------------
		'Delete an asset
		'---------------------------------------------------------------------------------
		Dim blnDeleted As Boolean = False

		With dt
			For i As Integer = 0 To .Rows.Count - 1
				If .Rows(i)("ASS_KEY") = AssKey Then
					' Marks the row as deleted so it is removed when the table is written back,
					' instead of dropping it from the collection.
					.Rows(i).Delete()
					blnDeleted = True
					Exit For
				End If
			Next
		End With

		If blnDeleted Then
			Parent.AddToLog(clsLogASSETS.LogTypes.Deleted,
											clsLogASSETS.LogMethods.UserEntry,
											Parent.AssetNo,
											"0",
											"", "", Nothing, Nothing
										 )
		End If
		Return blnDeleted
	End Function

	''' <summary>
	''' Removes the history rows in ESPAI1 whose upper-cased key equals AssKey, with quotes doubled,
	''' inside the caller's transaction.
	''' </summary>
	Friend Function DeleteHistory(ByRef ErrorMessage As String, ByVal connection As OleDbConnection, ByVal transaction As OleDbTransaction, ByVal AssKey As String) As Boolean
		'---------------------------------------------------------------------------------
		'Delete an history 
		'---------------------------------------------------------------------------------

		ExecuteSQL(SQLSpecificDB("Delete From EUROBS.ESPAI1 Where Upper(ASS_KEY) = '" & Replace(AssKey, "'", "''") & "'"), ErrorMessage, connection, transaction)

	End Function

	'----------------------------------------------------------- PRIVATE ---------------------------------------------------------

	'28/09/03 T17360 - Added RowItem, ColSize, ColText & Checked for Check Box functionality
	'05/03/12 DDR 43164 - Added Cleared to return cleared flag
	Private Function GetValue(ByVal ColName As String, ByVal Row As Integer, Optional ByRef RowItem As Integer = 0, Optional ByRef ColSize As Integer = 0, Optional ByRef ColText As String = "", Optional ByRef Checked As Boolean = False, Optional ByRef Cleared As Boolean = False) As String
		'---------------------------------------------------------------------------------------
		'Function used to link whether this code gets the values from the AP class or from AU
		'Choice is determined from which class is instantiated
		'v3.01
		'---------------------------------------------------------------------------------------

		If Not mImport Is Nothing Then
			' The import parent is chosen first and receives the row number and all output
			' arguments.
			Return mImport.GetValue(ColName, Row, RowItem, ColSize, ColText, Checked, Cleared)
		ElseIf Not mMaster Is Nothing Then
			' Master entries have no check boxes, so every column counts as selected.
			Checked = True
			Return mMaster.GetValue(ColName)
		End If

		' With no parent set, an empty string is returned and the output arguments are left as
		' they were.
		Return ""

	End Function

	''' <summary>
	''' Routes an amendment entry to whichever parent is set, marking it imported or user entry and
	''' passing the current asset number with "0"; with neither set, nothing is logged.
	''' </summary>
	Private Sub AddToLog(ByVal LogType As clsLogASSETS.LogTypes, Optional ByVal DataField As String = "", Optional ByVal DataType As String = "", Optional ByVal ValueFrom As Object = Nothing, Optional ByVal ValueTo As Object = Nothing)
		'----------------------------------------------------------------------------------------------
		'Procedure used to log all the changes imported on the file
		'v3.1
		'v4.1 amended for third bank
		'----------------------------------------------------------------------------------------------

		If Not mImport Is Nothing Then
			mImport.AddToLog(LogType, clsLogASSETS.LogMethods.Imported, mImport.AssetNo, "0", DataField, DataType, ValueFrom, ValueTo)
		ElseIf Not mMaster Is Nothing Then
			mMaster.AddToLog(LogType, clsLogASSETS.LogMethods.UserEntry, mMaster.AssetNo, "0", DataField, DataType, ValueFrom, ValueTo)
		End If

	End Sub


End Class
