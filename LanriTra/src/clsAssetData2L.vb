Option Strict Off
Option Explicit On

Public Class clsAssetData2L
	
	''' <summary>
	''' Company number set by Initialise. It filters SelectCmd and fills the first column of every
	''' row that InsertData adds.
	''' </summary>
	Private mstrCompanyNo As String = ""
	''' <summary>
	''' Ledger and flex id are kept from the most recent SelectCmd call and copied into new rows by
	''' InsertData, so SelectCmd must run before InsertData.
	''' </summary>
	Private mstrLedgerNo As String = ""
	Private mstrFlexId As String = ""
	''' <summary>
	''' SelectCmd builds the column list and the matching placeholder list in the same order, and
	''' InsertCmd reuses them. An InsertCmd made before any SelectCmd has empty lists.
	''' </summary>
	Private mstrColList As String = ""
	Private mstrUpdate As String = ""
	Private mstrValues As String = ""
	
	Private mParent As clsFMAFAFlexList = Nothing
	
	
	''' <summary>
	''' Returns a tilde-delimited token holding a parameter name, an OLE DB type, a size and the
	''' column name. The token is written into SQL text where a value belongs. An unlisted column
	''' name gives an empty string.
	''' </summary>
	Private Function GetValue(ByVal ColName As String) As String
		Select Case ColName
			Case "COMPANY"
				GetValue = "~Company," & GetOLEDBVarChar & ",3,COMPANY~"
				
			Case "ASSET_LEDGER"
				GetValue = "~AssetLedger," & GetOLEDBVarChar & ",3,ASSET_LEDGER~"
				
            Case "ASSET_FLEX_ID"
                GetValue = "~FlexId," & OleDb.OleDbType.Decimal & ",9,ASSET_FLEX_ID~"

            Case "ASSET_FLEX_DATA"
				GetValue = "~FlexData," & GetOLEDBVarChar & ",50,ASSET_FLEX_DATA~"
				
            Case "ORDAT_SEQUENCE"
                GetValue = "~OrdatSequence," & OleDb.OleDbType.Decimal & ",10,ORDAT_SEQUENCE~"

            Case Else
                GetValue = ""
		End Select
	End Function
	
	''' <summary>
	''' Parent is converted to clsFMAFAFlexList on assignment. InsertData and UpdateData read the
	''' current flex data from it.
	''' </summary>
	Friend Sub Initialise(ByVal Parent As Object, ByVal CompanyNo As String)
		mParent = Parent
		mstrCompanyNo = CompanyNo
	End Sub
	
	Friend Function SelectCmd(ByVal connection As OleDb.OleDbConnection, ByVal transaction As OleDb.OleDbTransaction, ByVal LedgerNo As String, Optional ByVal FlexId As String = "") As OleDb.OleDbCommand
		Dim sSQL As String
		
		mstrLedgerNo = LedgerNo
        mstrFlexId = FlexId

        mstrColList = "COMPANY"
		mstrValues = GetValue("COMPANY")
		
		mstrColList = mstrColList & ",ASSET_LEDGER"
		mstrValues = mstrValues & "," & GetValue("ASSET_LEDGER")
		
		mstrColList = mstrColList & ",ASSET_FLEX_ID"
        mstrValues = mstrValues & "," & GetValue("ASSET_FLEX_ID")

        mstrColList = mstrColList & ",ASSET_FLEX_DATA"
		mstrValues = mstrValues & "," & GetValue("ASSET_FLEX_DATA")

        ' Val turns the flex id into a number, so an empty id gives 0 and "12A" gives 12. Single
        ' quotes in the company and ledger are doubled so they stay inside the literals.
        sSQL = "SELECT * FROM EUROBS.ASSET_DATA_2L WHERE COMPANY='" & Replace(mstrCompanyNo, "'", "''") & "' AND ASSET_LEDGER='" & Replace(mstrLedgerNo, "'", "''") & "' AND ASSET_FLEX_ID=" & Val(mstrFlexId)
		
		' The column list is not used in this query. SELECT * returns the table's columns in their
		' stored order, and InsertData relies on that order.
		SelectCmd = New OleDb.OleDbCommand(SQLSpecificDB(sSQL), connection, transaction)
		Call GenerateParamsOleDbSQLCommand(SelectCmd)
	End Function
	
	Friend Function InsertCmd(ByVal connection As OleDb.OleDbConnection, ByVal transaction As OleDb.OleDbTransaction) As OleDb.OleDbCommand
		Dim sSQL As String
		
		' Uses the lists left by the last SelectCmd. ORDAT_SEQUENCE is not in them, so the insert
		' never supplies it.
		sSQL = "INSERT INTO EUROBS.ASSET_DATA_2L (" & mstrColList & ") VALUES (" & mstrValues & ")"
		
		InsertCmd = New OleDb.OleDbCommand(SQLSpecificDB(sSQL), connection, transaction)
		Call GenerateParamsOleDbSQLCommand(InsertCmd)
	End Function
	
    Friend Function UpdateCmd(ByVal connection As OleDb.OleDbConnection, ByVal transaction As OleDb.OleDbTransaction, ByVal OrdatSequence As Integer) As OleDb.OleDbCommand
        Dim sSQL As String

        ' Only the flex data changes. The row is chosen by the sequence written in as a literal,
        ' so sequence 42 gives "WHERE ORDAT_SEQUENCE = 42".
        sSQL = "UPDATE EUROBS.ASSET_DATA_2L SET ASSET_FLEX_DATA = " & GetValue("ASSET_FLEX_DATA") & " WHERE ORDAT_SEQUENCE = " & CStr(OrdatSequence)

        UpdateCmd = New OleDb.OleDbCommand(SQLSpecificDB(sSQL), connection, transaction)
        Call GenerateParamsOleDbSQLCommand(UpdateCmd)
    End Function
	
    Friend Function DeleteCmd(ByVal connection As OleDb.OleDbConnection, ByVal transaction As OleDb.OleDbTransaction, ByVal OrdatSequence As Integer) As OleDb.OleDbCommand
        Dim sSQL As String

        sSQL = "DELETE FROM EUROBS.ASSET_DATA_2L WHERE ORDAT_SEQUENCE = " & CStr(OrdatSequence)

        DeleteCmd = New OleDb.OleDbCommand(SQLSpecificDB(sSQL), connection, transaction)
        Call GenerateParamsOleDbSQLCommand(DeleteCmd)
    End Function

    ''' <summary>
    ''' Builds one row from the state left by Initialise and SelectCmd plus the parent's current
    ''' flex data. The values are positional, so they must match the first four columns that SELECT
    ''' * returns: company, ledger, flex id, then flex data. Always returns True.
    ''' </summary>
    Friend Function InsertData(ByRef dt As DataTable, ByVal AssetFlexId As Integer) As Boolean
        'parameters passed automatically depending on SELECT statement!!!!!!!!!

        dt.Rows.Add(New Object() {mstrCompanyNo, mstrLedgerNo, mstrFlexId, mParent.GetValue("ASSET_FLEX_DATA")})

        InsertData = True
    End Function
	
    ''' <summary>
    ''' Copies the parent's flex data into the first row whose ORDAT_SEQUENCE equals the argument.
    ''' Returns False and leaves the table unchanged when no row matches.
    ''' </summary>
    Friend Function UpdateData(ByRef dt As DataTable, ByVal OrdatSequence As Integer) As Boolean
        Dim bFound As Boolean
        Dim i As Integer

        bFound = False

        With dt
            For i = 0 To .Rows.Count - 1
                If .Rows(i).RowState <> DataRowState.Deleted AndAlso .Rows(i).Item("ORDAT_SEQUENCE") = OrdatSequence Then
                    .Rows(i).Item("ASSET_FLEX_DATA") = mParent.GetValue("ASSET_FLEX_DATA")

                    bFound = True
                    Exit For
                End If
            Next
        End With

        UpdateData = bFound
    End Function

    ''' <summary>
    ''' Marks the first row with the given sequence as deleted. The loop stops straight after
    ''' Delete, so an index shift from removing an added row never affects the scan. Returns False
    ''' when nothing matches.
    ''' </summary>
    Friend Function DeleteData(ByRef dt As DataTable, ByVal OrdatSequence As Integer) As Boolean
        Dim bFound As Boolean
        Dim i As Integer

        bFound = False

        With dt
            For i = 0 To .Rows.Count - 1
                If .Rows(i).Item("ORDAT_SEQUENCE") = OrdatSequence Then
                    .Rows(i).Delete()

                    bFound = True
                    Exit For
                End If
            Next
        End With

        DeleteData = bFound
    End Function
End Class
