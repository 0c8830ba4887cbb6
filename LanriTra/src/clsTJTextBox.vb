' Looks up a description and other values for the code typed into a parent ucTJTextBox. It builds
' a SELECT that depends on the box's TextBoxType and caches the resulting table until the text
' changes. Initialise must be called first, because every member reads the company, text, type and
' ledger through the parent. GetFMADescription and GetFMAValue both go through GetDataTable, so
' they share one cached table, which Reset clears and CopyDataTable copies. The AssetLedger setter
' loads a ledger view once and uses it to set the parent's maximum length and numeric flag.
Option Strict Off
Option Explicit On

Public Class clsTJTextBox

	''' <summary>
	''' Set only by Initialise, and Nothing until then.
	''' </summary>
	Private mParentCtl As LanriTra.ucTJTextBox = Nothing
	''' <summary>
	''' Table from the last lookup. Nothing means the next GetDataTable call queries the database
	''' again.
	''' </summary>
	Private mdtDataTable As DataTable = Nothing
	''' <summary>
	''' Loaded on the first AssetLedger assignment for the company current at that moment, then
	''' reused with only its RowFilter changed.
	''' </summary>
	Private mdvAssetLedger As DataView = Nothing
	Private mblnFMAValidated As Boolean = False
	Private mstrSQLWhere As String = ""
	
	Private ReadOnly Property FMACompany() As String
		Get
			Return mParentCtl.FMACompany
		End Get
	End Property
	
	Private ReadOnly Property Code() As String
		Get
			' GetDataTable compares this value with the code it remembers to decide whether the
			' cached table is stale.
			Return DBString(mParentCtl.Text)
		End Get
	End Property
	
	Friend Property AssetLedger() As String
		Get
			Return mParentCtl.AssetLedger
		End Get
		Set(ByVal Value As String)
			Dim strSQL As String
			Dim drvRow As DataRowView
			
			If mdvAssetLedger Is Nothing Then
				strSQL = "SELECT * FROM FMAVIEW.TFA_VIEW_ALL_CO WHERE TFA_CO LIKE '" & FMACompany & "%'"
				mdvAssetLedger = modDatabase.GetView(SQLSpecificDB(strSQL), False)
			End If
			' The setter never stores Value; the getter returns the parent's AssetLedger instead.
			mdvAssetLedger.RowFilter = "TFA_ASSET_LEDGER='" & Value & "'"
			
			' When no row matches the ledger, the parent's MaxLength and ValueIsNumeric keep their
			' previous values.
			If mdvAssetLedger.Count > 0 Then
				drvRow = mdvAssetLedger(0)
				
				mParentCtl.txtText.MaxLength = CInt(CNullLng(drvRow("TFA_LENGTH")))
				' Numeric only when the autonumbering column is exactly "A".
				mParentCtl.ValueIsNumeric = (CNullStr(drvRow("TFA_AUTONUMBERING")) = "A")
				
				drvRow = Nothing
			End If
		End Set
	End Property
	
	Friend Property FMAValidated() As Boolean
		Get
			Return mblnFMAValidated
		End Get
		Set(ByVal Value As Boolean)
			mblnFMAValidated = Value
		End Set
	End Property
	
	Friend Property SQLWhere() As String
		Get
			Return mstrSQLWhere
		End Get
		Set(ByVal Value As String)
			' For example, "X=1" is stored as " AND X=1", "  and X=1" is kept as it is, and an
			' empty string stays empty.
			If Value.Length > 0 Then
				If Not Value.TrimStart.ToUpper.StartsWith("AND ") Then Value = " AND " & Value
			End If
			
			mstrSQLWhere = Value
		End Set
	End Property
	
	''' <summary>
	''' The copy needs a cached table, meaning a lookup made since the last Reset or text change;
	''' calling Copy on Nothing fails.
	''' </summary>
	Friend ReadOnly Property CopyDataTable() As DataTable
		Get
			'This is safer than sharing the datatable from the datasource
			Return mdtDataTable.Copy
		End Get
	End Property
	
	Friend Sub Initialise(ByVal Parent As Object)
		mParentCtl = Parent
	End Sub
	
	Friend Sub Reset()
		mdtDataTable = Nothing
	End Sub
	
	''' <summary>
	''' Takes the first column of the first row with trailing spaces removed. With no table or no
	''' rows, it clears the description and marks the code not validated.
	''' </summary>
	Friend Sub GetFMADescription()
		Dim dtView As DataTable
		
		dtView = GetDataTable
		
		If Not dtView Is Nothing Then
			With dtView
				If .Rows.Count > 0 Then
					mParentCtl.FMADescription = CNullStr(.Rows(0).Item(0)).TrimEnd
					FMAValidated = True
					Exit Sub
				End If
			End With
		End If
		
		mParentCtl.FMADescription = ""
		FMAValidated = False
	End Sub
	
	''' <summary>
	''' Returns the named column of the first row, or Nothing when there is no table or no rows.
	''' </summary>
	Friend Function GetFMAValue(ByVal ItemName As String) As Object
		Dim dtView As DataTable
		
		dtView = GetDataTable
		
		If Not dtView Is Nothing Then
			With dtView
				If .Rows.Count > 0 Then
					Return .Rows(0).Item(ItemName)
				End If
			End With
		End If
		
        Return Nothing
    End Function

    Private Function GetDataTable() As DataTable
        Dim strSQL As String = ""

        ' Static, so the value survives between calls on this instance. When the text differs from
        ' it, the cache is dropped and a fresh query runs.
        Static sCode As String = ""

        If sCode <> Code Then
            sCode = Code

            mdtDataTable = Nothing
        End If

        ' An empty code never queries the database and yields Nothing.
        If sCode.Length = 0 Then
            If Not mdtDataTable Is Nothing Then mdtDataTable = Nothing

            Return mdtDataTable
        End If

        ' Each case builds SQL only when nothing is cached. A type not listed leaves strSQL empty,
        ' so whatever is cached is returned unchanged.
        Select Case mParentCtl.TextBoxType
            ' Dots are stripped, so "12.345" becomes "12345" and is compared with characters 4 to
            ' 10 of the key. The second half of the UNION repeats ACCOUNT_NAME as NAME_ADDRESS so
            ' both halves have matching columns.
            Case ucTJTextBox.TextBoxTypes.SEARCH_ACCOUNT
                If mdtDataTable Is Nothing Then
                    strSQL = "SELECT ACCOUNT_NAME as NAME, STATUS, NAME_ADDRESS " _
                           & "FROM EUROBS.ESPG01 " _
                           & "WHERE Substring(G01_DBKEY,1,3) = '" & FMACompany & "' " _
                           & "AND Substring(G01_DBKEY,4,7) = '" & Code.Replace(".", "") & "'" _
                           & " UNION " _
                                & " SELECT ACCOUNT_NAME as NAME, STATUS, ACCOUNT_NAME as NAME_ADDRESS " _
                                & " FROM EUROBS.ESPG01N " _
                                & " WHERE Substring(G01_DBKEY,1,3) = '" & FMACompany & "' " _
                                & " AND Substring(G01_DBKEY,4,7) = '" & Code.Replace(".", "") & "'"
                End If

            Case ucTJTextBox.TextBoxTypes.SEARCH_SUBLEDGER_ACCOUNT
                If mdtDataTable Is Nothing Then
                    strSQL = "SELECT ACCOUNT_NAME as NAME, STATUS, NAME_ADDRESS " _
                           & "FROM EUROBS.ESPG01 " _
                           & "WHERE Substring(G01_DBKEY,1,3) = '" & FMACompany & "' " _
                           & "AND Substring(G01_DBKEY,4,7) = '" & Code.Replace(".", "") & "'"
                End If

            ' Creditors and debtors differ only in T95_ACCOUNT_TYPE ('2' or '1'). Each requires a
            ' T95_VIEW row for the key's company and for the key's fourth character as the ledger.
            Case ucTJTextBox.TextBoxTypes.SEARCH_SUBLEDGER_CREDITORS
                If mdtDataTable Is Nothing Then
                    strSQL = "SELECT A.ACCOUNT_NAME as NAME, A.STATUS, A.NAME_ADDRESS " _
                           & "FROM EUROBS.ESPG01 A " _
                           & "WHERE Substring(A.G01_DBKEY,1,3) = '" & FMACompany & "' " _
                           & "AND Substring(A.G01_DBKEY,4,7) = '" & Code.Replace(".", "") & "' " _
                           & "AND (SELECT COUNT(*) FROM FMAVIEW.T95_VIEW WHERE T95_CO=Substring(G01_DBKEY,1,3) AND T95_LEDGER=Substring(A.G01_DBKEY,4,1) AND T95_ACCOUNT_TYPE='2')>0"
                End If

            Case ucTJTextBox.TextBoxTypes.SEARCH_SUBLEDGER_DEBTORS
                If mdtDataTable Is Nothing Then
                    strSQL = "SELECT A.ACCOUNT_NAME as NAME, A.STATUS, A.NAME_ADDRESS " _
                           & "FROM EUROBS.ESPG01 A " _
                           & "WHERE Substring(A.G01_DBKEY,1,3) = '" & FMACompany & "' " _
                           & "AND Substring(A.G01_DBKEY,4,7) = '" & Code.Replace(".", "") & "' " _
                           & "AND (SELECT COUNT(*) FROM FMAVIEW.T95_VIEW WHERE T95_CO=Substring(G01_DBKEY,1,3) AND T95_LEDGER=Substring(A.G01_DBKEY,4,1) AND T95_ACCOUNT_TYPE='1')>0"
                End If

            ' "00" is appended to the dotless code and compared over nine characters, so "1234567"
            ' is matched as "123456700".
            Case ucTJTextBox.TextBoxTypes.SEARCH_NOMINAL_ACCOUNT
                If mdtDataTable Is Nothing Then
                    strSQL = "SELECT ACCOUNT_NAME as NAME, STATUS, ACCOUNT_NAME as NAME_ADDRESS " _
                           & "FROM EUROBS.ESPG01N " _
                           & "WHERE Substring(G01_DBKEY,1,3) = '" & FMACompany & "' " _
                           & "AND Substring(G01_DBKEY,4,9) = '" & Code.Replace(".", "") & "00'"
                End If

            ' Cost centres compare characters 12 to 16 of the key and projects compare characters
            ' 10 to 16. Both require ACCOUNT_PLUS to start with '1' and a type letter of C or P.
            Case ucTJTextBox.TextBoxTypes.SEARCH_COST_CENTRE
                If mdtDataTable Is Nothing Then
                    strSQL = "SELECT ANALYSIS_CD_NAME as NAME, SUBSTRING(ANALYSIS_TYPE_ST,2,1) STATUS " _
                           & "FROM EUROBS.ESPG03D " _
                           & "WHERE Substring(G03_DBKEY,2,3) = '" & FMACompany & "' " _
                           & "AND Substring(G03_DBKEY,12,5) = '" & Code & "' AND	SUBSTRING(ACCOUNT_PLUS,1,1) = '1' " _
                           & "AND Substring(ANALYSIS_TYPE_ST,1,1) = 'C'"
                End If

            Case ucTJTextBox.TextBoxTypes.SEARCH_PROJECT
                If mdtDataTable Is Nothing Then
                    strSQL = "SELECT ANALYSIS_CD_NAME as NAME, SUBSTRING(ANALYSIS_TYPE_ST,2,1) STATUS " _
                           & "FROM EUROBS.ESPG03D " _
                           & "WHERE Substring(G03_DBKEY,2,3) = '" & FMACompany & "' " _
                           & "AND Substring(G03_DBKEY,10,7) = '" & Code & "' AND	SUBSTRING(ACCOUNT_PLUS,1,1) = '1' " _
                           & "AND Substring(ANALYSIS_TYPE_ST,1,1) = 'P'"
                End If

            ' The compared length follows the trimmed code, so "AB" matches any key whose
            ' characters from position 5 begin with AB.
            Case ucTJTextBox.TextBoxTypes.SEARCH_ACODE
                If mdtDataTable Is Nothing Then
                    strSQL = "SELECT ANALYSIS_CD_NAME as NAME, SUBSTRING(ANALYSIS_TYPE_ST,2,1) STATUS " _
                           & "FROM EUROBS.ESPG03D " _
                           & "WHERE Substring(G03_DBKEY,2,3) = '" & FMACompany & "' " _
                           & "AND Substring(G03_DBKEY,5," & Code.Trim().Length & ") = '" & Code & "' AND	SUBSTRING(ACCOUNT_PLUS,1,1) = '1' " _
                           & "AND Substring(ANALYSIS_TYPE_ST,1,1) = 'A'"
                End If

            ' The company plus the upper-cased AssetLedger must match the first six key
            ' characters. The code is padded or cut to nine characters, so "123" is followed by
            ' six spaces.
            Case ucTJTextBox.TextBoxTypes.SEARCH_FIXED_ASSET_CODE9
                If mdtDataTable Is Nothing Then
                    strSQL = "SELECT DESCRIPTION as NAME, STATUS FROM EUROBS.ESPANS " _
                           & "WHERE Upper(Substring(ASS_KEY,1,6)) = '" & FMACompany & UCase(AssetLedger) & "' " _
                           & "AND Upper(Substring(ASS_KEY,7,9)) = '" & Left(Code & StrDup(9, " "), 9) & "'"
                End If

            ' Dots are removed, then the code is padded with spaces or truncated to twelve
            ' characters.
            Case ucTJTextBox.TextBoxTypes.SEARCH_FIXED_ASSET_CODE12
                If mdtDataTable Is Nothing Then
                    strSQL = "SELECT DESCRIPTION as NAME, STATUS FROM EUROBS.ESPANS " _
                           & "WHERE Upper(Substring(ASS_KEY,1,3)) = '" & FMACompany & "' " _
                           & "AND Upper(Substring(ASS_KEY,4,12)) = '" & Left(Code.Replace(".", "") & StrDup(12, " "), 12) & "'"
                End If
        End Select

        ' Only a newly built query replaces the cache, which holds the table behind the returned
        ' view.
        If strSQL.Length > 0 Then mdtDataTable = modDatabase.GetView(SQLSpecificDB(strSQL), True).Table

        Return mdtDataTable
    End Function
	
End Class
