Option Explicit On

Imports LanriTra.modDatabase
Imports LanriTra.modAppPublic

Public Class clsLogASSETS

	''' <summary>
	''' Company number written into the COMPANY column of every row that AddToLog builds; it is set
	''' only by Initialise.
	''' </summary>
	Private mstrCompanyNo As String = ""
	Private mstrLedgerNo As String = ""
	''' <summary>
	''' Session text; AddToLog keeps only its rightmost six characters, so "ABCDEFGH" is stored as
	''' "CDEFGH".
	''' </summary>
	Private mstrSession As String = ""
	Private mstrMenuNo As String = ""
	Private mstrUserId As String = ""
	Private mstrRealName As String = ""
	''' <summary>
	''' Comma-separated column names in a fixed order. InsertCmd and SelectCmd use this list, and
	''' the objValues array in AddToLog must follow the same order.
	''' </summary>
	Private mstrColList As String = ""
	''' <summary>
	''' Value tokens, one per column and in the same order as mstrColList. Each token sits between
	''' tildes and holds a name, a type code, a size and the column name. The finished command is
	''' then passed to GenerateParamsOleDbSQLCommand.
	''' </summary>
	Private mstrValues As String = ""


	''' <summary>
	''' Stored as a number in UPDATE_TYPE. It also decides which FROM and TO columns AddToLog fills.
	''' </summary>
	Enum LogTypes
		AddNew = 0
		Amendment = 1
		Deleted = 9
	End Enum
	''' <summary>
	''' Stored as a number in UPDATE_METHOD.
	''' </summary>
	Enum LogMethods
		Imported = 0
		UserEntry = 1
	End Enum

	''' <summary>
	''' Must run before SelectCmd, InsertCmd or AddToLog. It sets the user fields and builds the
	''' 18-column list that those methods rely on. MenuNo defaults to "000".
	''' </summary>
	Friend Sub Initialise(ByVal CompanyNo As String, ByVal Session As String, ByVal UserId As String, ByVal RealName As String, Optional ByVal MenuNo As String = "000")
		'---------------------------------------------------------------------------------------------------------
		mstrCompanyNo = CompanyNo
		mstrSession = Session
		mstrMenuNo = MenuNo
		mstrUserId = UserId
		mstrRealName = RealName
		'-----------------------------------------------------------
		mstrColList = "COMPANY"
		' The first token has no leading comma and each later token adds one, so the list stays a
		' valid comma-separated sequence.
		mstrValues = "~CompanyNo," & GetOLEDBVarChar & ",3,COMPANY~"
		mstrColList += ",ASSET_LEDGER" : mstrValues += ",~AssetLedger," & GetOLEDBVarChar & ",3,ASSET_LEDGER~"
		mstrColList += ",ASSET_NUMBER" : mstrValues += ",~AssetNumber," & GetOLEDBVarChar & ",9,ASSET_NUMBER~"

		mstrColList += ",UPDATE_METHOD" : mstrValues += ",~UpdateMethod," & OleDb.OleDbType.Numeric & ",1,UPDATE_METHOD~"
		mstrColList += ",UPDATE_TYPE" : mstrValues += ",~UpdateType," & OleDb.OleDbType.Numeric & ",1,UPDATE_TYPE~"
		mstrColList += ",UPDATE_SESSION" : mstrValues += ",~UpdateSession," & GetOLEDBVarChar & ",6,UPDATE_SESSION~"
		mstrColList += ",UPDATE_MENU" : mstrValues += ",~UpdateMenu," & GetOLEDBVarChar & ",3,UPDATE_MENU~"
		mstrColList += ",UPDATED_BY_ID" : mstrValues += ",~UpdateById," & GetOLEDBVarChar & ",3,UPDATED_BY_ID~"
		mstrColList += ",UPDATED_BY_NAME" : mstrValues += ",~UpdatedByName," & GetOLEDBVarChar & ",24,UPDATED_BY_NAME~"
		mstrColList += ",UPDATED_AT" : mstrValues += ",~UpdatedAt," & OleDb.OleDbType.Date & ",8,UPDATED_AT~"
		mstrColList += ",UPDATED_TJ" : mstrValues += ",~UpdatedTJ," & OleDb.OleDbType.Numeric & ",1,UPDATED_TJ~"

		mstrColList += ",DATA_OR_FLEX" : mstrValues += ",~DataOrFlex," & OleDb.OleDbType.Numeric & ",1,DATA_OR_FLEX~"
		mstrColList += ",DATA_FIELD" : mstrValues += ",~DataField," & GetOLEDBVarChar & ",24,DATA_FIELD~"
		mstrColList += ",DATA_TYPE" : mstrValues += ",~DataType," & GetOLEDBVarChar & ",1,DATA_TYPE~"
		mstrColList += ",FROM_NUMBER" : mstrValues += ",~FromNumber," & OleDb.OleDbType.Numeric & ",19,FROM_NUMBER~"
		mstrColList += ",TO_NUMBER" : mstrValues += ",~ToNumber," & OleDb.OleDbType.Numeric & ",19,TO_NUMBER~"

		mstrColList += ",FROM_DATA" : mstrValues += ",~FromData," & GetOLEDBVarChar & ",50,FROM_DATA~"
		mstrColList += ",TO_DATA" : mstrValues += ",~ToData," & GetOLEDBVarChar & ",50,TO_DATA~"

	End Sub

	''' <summary>
	''' Records LedgerNo, which AddToLog later writes to ASSET_LEDGER. If this is not called first,
	''' the ledger column stays an empty string.
	''' </summary>
	Friend Function SelectCmd(ByVal connection As OleDb.OleDbConnection, ByVal transaction As OleDb.OleDbTransaction _
	 , ByVal LedgerNo As String) As OleDb.OleDbCommand
		'----------------------------------------------------------------------
		mstrLedgerNo = LedgerNo
		' The condition 1=2 can never be true, so the query returns the column layout without any
		' rows.
		SelectCmd = New OleDb.OleDbCommand(SQLSpecificDB("Select " & mstrColList _
		 & " FROM EUROBS.LOG_ASSETS Where 1=2"), connection, transaction)
		GenerateParamsOleDbSQLCommand(SelectCmd)

	End Function

	''' <summary>
	''' The Values clause is built from the token string, so the insert matches the column list one
	''' for one.
	''' </summary>
	Friend Function InsertCmd(ByVal connection As OleDb.OleDbConnection, ByVal transaction As OleDb.OleDbTransaction) As OleDb.OleDbCommand

		InsertCmd = New OleDb.OleDbCommand(SQLSpecificDB("Insert Into EUROBS.LOG_ASSETS (" & mstrColList & ") Values (" & mstrValues & ")") _
		, connection, transaction)
		GenerateParamsOleDbSQLCommand(InsertCmd)

	End Function

	''' <summary>
	''' Appends one row to dt, whose columns must follow the order of mstrColList. If DataType is
	''' blank, it is inferred from the field name.
	''' </summary>
	Friend Sub AddToLog(ByRef dt As DataTable, LogType As clsLogASSETS.LogTypes,
			LogMethod As clsLogASSETS.LogMethods, AssetNo As String,
			Optional ByVal DataFlex As String = "0", Optional ByVal DataField As String = "",
			Optional ByVal DataType As String = "", Optional ByVal ValueFrom As Object = Nothing,
			Optional ByVal ValueTo As Object = Nothing)
		'--------------------------------------------------------------------------------------------------------------------------
		If DataType.Length = 0 Then
			DataType = GetDataType(DataField)
		End If

		' Indices 0 to 10 fill COMPANY through UPDATED_TJ. Indices 11 to 17 (DATA_OR_FLEX through
		' TO_DATA) start as DBNull, so a Deleted entry keeps only these header values. The session
		' is cut to 6 characters and the menu to 3 to fit their column sizes.
		Dim objValues() As Object = {mstrCompanyNo, mstrLedgerNo, AssetNo, LogMethod, LogType, Right(mstrSession, 6), Left(mstrMenuNo, 3),
						mstrUserId, mstrRealName, Now, gApp.FMADevMode, System.DBNull.Value, System.DBNull.Value, System.DBNull.Value,
						System.DBNull.Value, System.DBNull.Value, System.DBNull.Value, System.DBNull.Value}

		' Only AddNew and Amendment write the field name, type and values. An AddNew entry can
		' fill only the TO column, while an Amendment can fill both FROM and TO.
		If LogType = clsLogASSETS.LogTypes.Amendment Or LogType = clsLogASSETS.LogTypes.AddNew Then
			objValues(11) = DataFlex
			objValues(12) = DataField
			objValues(13) = DataType
			' Type "N" values go to FROM_NUMBER and TO_NUMBER as Double, and only when IsNumericTJ
			' accepts them. Every other type goes to FROM_DATA and TO_DATA as text.
			If DataType = "N" Then
				If (LogType = clsLogASSETS.LogTypes.Amendment Or LogType = clsLogASSETS.LogTypes.Deleted) _
				 AndAlso ValueFrom IsNot Nothing AndAlso IsNumericTJ(ValueFrom) Then
					objValues(14) = CDbl(ValueFrom)
				End If
				If (LogType = clsLogASSETS.LogTypes.Amendment Or LogType = clsLogASSETS.LogTypes.AddNew) _
				 AndAlso ValueTo IsNot Nothing AndAlso IsNumericTJ(ValueTo) Then
					objValues(15) = CDbl(ValueTo)
				End If

			Else
				' A value that is blank after CNullStr is skipped, so an empty string is stored as
				' DBNull rather than "".
				If (LogType = clsLogASSETS.LogTypes.Amendment Or LogType = clsLogASSETS.LogTypes.Deleted) _
				 AndAlso ValueFrom IsNot Nothing AndAlso Len(CNullStr(ValueFrom)) > 0 Then
					objValues(16) = CStr(ValueFrom)
				End If
				If (LogType = clsLogASSETS.LogTypes.Amendment Or LogType = clsLogASSETS.LogTypes.AddNew) _
				 AndAlso ValueTo IsNot Nothing AndAlso Len(CNullStr(ValueTo)) > 0 Then
					objValues(17) = CStr(ValueTo)
				End If
			End If

		End If

		' The array is added by position, so the column order of dt decides where each value
		' lands.
		dt.Rows.Add(objValues)
	End Sub

	''' <summary>
	''' Returns "D" for listed date fields and "N" for listed numeric fields. Any other name,
	''' including one that is misspelled, falls back to "C".
	''' </summary>
	Private Function GetDataType(ByVal DataField As String) As String
		'-------------------------------------------------------------------------

		Select Case DataField
			Case "ACQUISITION_DATE", "ASSESSMENT_DATE", "DISPOSAL_DATE", "DATE_METHOD_CHGD", "DATE_REVALUED", "DEP_START_DATE_A",
			 "DEP_END_DATE_A", "DEP_START_DATE_B", "DEP_END_DATE_B", "DEP_START_DATE_C", "DEP_END_DATE_C"
				Return "D"

			Case "TOTAL_COST", "REPLACEMENT_COST", "INSURANCE_VALUE", "ASSESSMENT_VALUE", "DISPOSAL_AMOUNT", "ASSET_LIFE_A", "DEP_PERCENTAGE_A",
			 "ASSET_LIFE_B", "DEP_PERCENTAGE_B", "ASSET_LIFE_C", "DEP_PERCENTAGE_C", "NET_BOOK_VALUE_A", "DEP_YTD_A_TY", "DEP_YTD_A_LY",
			 "NET_BOOK_VALUE_B", "DEP_YTD_B_TY", "DEP_YTD_B_LY", "NET_BOOK_VALUE_C", "DEP_YTD_C_TY", "DEP_YTD_C_LY"
				Return "N"

			Case Else
				Return "C"
		End Select

	End Function

	''' <summary>
	''' Turns a stored column name into a readable label through LGS, with the raw name as the
	''' second argument. ACCOUNT and SUPPLIER_NAME share the key litSupplier. A field that is not
	''' listed keeps any Key the caller passed in, and with no key the raw name is returned as is.
	''' </summary>
	Function GetDataField(DataField As String, Optional Key As String = "") As String
		'----------------------------------------------------------------------------------------
		Select Case DataField

			Case "CAPITAL_PROJECT"
				Key = "litCapitalProject"
			Case "COST_CENTRE"
				Key = "litCostCentre"
			Case "ACCOUNT"
				Key = "litSupplier"
			Case "ACQUISITION_DATE"
				Key = "litAcquisitionDate"
			Case "DEP_METHOD_A"
				Key = "1118"
			Case "DEP_PERCENTAGE_A"
				Key = "1119"
			Case "DEP_START_DATE_A"
				Key = "1123"
			Case "DEP_END_DATE_A"
				Key = "1124"
			Case "ASSET_LIFE_A"
				Key = "1125"
			Case "STATUS"
				Key = "litStatus"

			Case "REPLACEMENT_COST"
				Key = "litReplacementCost"
			Case "DATE_METHOD_CHGD"
				Key = "litDepreciationChanged"
			Case "INSURANCE_VALUE"
				Key = "litInsuranceValue"
			Case "DATE_REVALUED"
				Key = "litRevaluationDate"
			Case "ASSESSMENT_VALUE"
				Key = "litAssessmentValue"
			Case "ASSESSMENT_DATE"
				Key = "litAssessmentDate"
			Case "RELATED_ASSET_1"
				Key = "1150"
			Case "RELATED_ASSET_2"
				Key = "1151"
			Case "DISPOSAL_AMOUNT"
				Key = "litProceeds"
			Case "DISPOSAL_DATE"
				Key = "litDisposalDate"
			Case "DISPOSAL_METHOD"
				Key = "litDisposalMethod"
			Case "DISPOSAL_REF"
				Key = "litDisposalReference"
			Case "DISPOSAL_VOUCHER"
				Key = "litDisposalVoucher"
			Case "DESCRIPTION"
				Key = "litDescription"
			Case "SUPPLIER_NAME"
				Key = "litSupplier"
			Case "SERIAL_NUMBER"
				Key = "litSerialNumber"
			Case "ASSET_TYPE"
				Key = "litAssetType"
			Case "LOCATION"
				Key = "litLocation"

			Case Else
		End Select

		If Key.Length > 0 Then
			Return LGS(Key, DataField)
		End If

		Return DataField
	End Function

	''' <summary>
	''' Formats a stored value for display. It first blanks values that are all zeros, then applies
	''' formatting for each field.
	''' </summary>
	Public Function GetValue(DataField As String, Value As String) As String

		Dim intZeros As Integer = 0
		Select Case DataField
			Case "DEP_PERCENTAGE_A", "ASSESSMENT_VALUE", "DISPOSAL_AMOUNT", "INSURANCE_VALUE",
									"REPLACEMENT_COST"
				intZeros = 1
			Case "DEP_METHOD_A", "ASSET_LIFE_A", "DISPOSAL_METHOD"
				intZeros = 1
			Case "COST_CENTRE"
				intZeros = 5
			Case "DISPOSAL_VOUCHER"
				intZeros = 6
			Case "ACCOUNT", "CAPITAL_PROJECT"
				intZeros = 7
			Case "DISPOSAL_DATE", "DATE_REVALUED", "ASSESSMENT_DATE"
				intZeros = 8
		End Select

		' A value made only of zeros, of the length listed above, means it was never set. For
		' example, COST_CENTRE "00000" and DISPOSAL_DATE "00000000" both return "".
		If intZeros > 0 AndAlso Value.Trim = StrDup(intZeros, "0") Then
			Return ""
		End If

		Select Case DataField

			' Only the first character is checked. Any value not starting with 1, 2 or 3 falls
			' through and is returned unchanged.
			Case "STATUS"
				If Mid(Value, 1, 1) = "1" Then
					Return LGS("litFMAStatusNormal", "Normal")
				ElseIf Mid(Value, 1, 1) = "2" Then
					Return LGS("litFMAStatusClosed", "Closed")
				ElseIf Mid(Value, 1, 1) = "3" Then
					Return LGS("litFMAStatusInactive", "Inactive")
				End If


			' Converts the value with NumberFromFMA(Value, 2) and groups the result, so a
			' converted 1234.5 is shown as "1,234.50". Text that is not numeric is left as it is.
			Case "DEP_PERCENTAGE_A", "ASSESSMENT_VALUE", "DISPOSAL_AMOUNT", "INSURANCE_VALUE", "REPLACEMENT_COST"
				If IsNumericTJ(Value) Then
					Value = Format(CDec(NumberFromFMA(Value, 2)), "##,##0.00")
				End If
			Case "ACCOUNT"
				If Value.Length = 7 Then
					Value = DecodeAccountNumber(Value)
				End If
			' Puts a slash after the first two characters, so "AB1234" becomes "AB/1234". Values
			' of two characters or fewer stay as they are.
			Case "DISPOSAL_VOUCHER"
				If Value.Length > 2 Then
					Value = Left(Value, 2) & "/" & Right(Value, Value.Length - 2)
				End If
			' Puts a slash after the first three characters, so "0011234" becomes "001/1234".
			Case "RELATED_ASSET_1", "RELATED_ASSET_2"
				If Value.Length > 3 Then
					Value = Left(Value, 3) & "/" & Right(Value, Value.Length - 3)
				End If
		End Select

		Return Value
	End Function
End Class
