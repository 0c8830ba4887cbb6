Option Strict Off
Option Explicit On

Imports System.Data
Imports System.Data.OleDb
Public Class clsESPG03D

    '**********************************************************************
    ' Processing Properties and Methods
    '**********************************************************************
    Private mstrAnalysisType As String = ""
    ''' <summary>
    ''' Set by Initialise and read only by InsertData, where it feeds GetCombinationsValue together
    ''' with the analysis type.
    ''' </summary>
    Private mstrCompanyNo As String = ""

    ''' <summary>
    ''' Raised once for each change made to the in-memory table, so the audit log gets one entry per
    ''' changed header field, new code or deletion.
    ''' </summary>
    Public Event AddToLog(ByVal LogType As clsLogANALYSIS.LogTypes, ByVal ColName As String, ByVal ValueFrom As Object, ByVal ValueTo As Object)

    '**********************************************************************

    Public Function GetDataView(Optional ByVal DBKey As String = "", Optional ByVal AnalysisType As String = "") As DataView

        ' The analysis type is kept because CodeExists, InsertData and UpdateData read it.
        ' GetDataView must therefore run before them on the same instance, or they use an empty
        ' type.
        mstrAnalysisType = AnalysisType

        ' ANALYSIS_TYPE_ST holds the analysis type in its first character and the status in its
        ' second, so "A2" gives a STATUS of "2".
        Dim strSQL As String = "SELECT A.*, " & _
                               "SUBSTRING(ANALYSIS_TYPE_ST,2,1) as STATUS " & _
                               "FROM EUROBS.ESPG03D A"
        If DBKey.Length > 0 Then
            ' Quotes in the key and type are doubled before being placed in the SQL text. Only
            ' rows whose ACCOUNT_PLUS starts with '1' count as headers.
            strSQL = strSQL & " WHERE G03_DBKEY='" & Replace(DBKey, "'", "''") & "' AND	" & _
                              "SUBSTRING(ACCOUNT_PLUS,1,1) = '1' AND " & _
                              "SUBSTRING(ANALYSIS_TYPE_ST, 1, 1) = '" & Replace(AnalysisType, "'", "''") & "'"
        Else
            ' With an empty key, 1=2 matches no row, so the view comes back empty.
            strSQL = strSQL & " WHERE 1=2"
        End If

        Dim dv As New DataView
        dv = GetView(SQLSpecificDB(strSQL), True)

        GetDataView = dv

    End Function

    ' Check whether code exists
    Public Function CodeExists(ByVal DBKey As String) As Boolean
        ' Uses the same filters as GetDataView with the analysis type stored there. A count of 0
        ' gives False, and any duplicate header gives True.
        CodeExists = CDbl(GetField(SQLSpecificDB("SELECT COUNT(*) FROM EUROBS.ESPG03D WHERE G03_DBKEY='" & _
                                                    Replace(DBKey, "'", "''") & _
                                                    "' AND	" & _
                                                    "SUBSTRING(ACCOUNT_PLUS,1,1) = '1' AND " & _
                                                    "SUBSTRING(ANALYSIS_TYPE_ST, 1, 1) = '" & Replace(mstrAnalysisType, "'", "''") & "'"), False)) > 0
    End Function

    '**********************************************************************
    ' Updates
    '**********************************************************************
    Private mstrColList As String = ""
    Private mstrUpdate As String = ""
    ''' <summary>
    ''' mstrColList and mstrValues are filled by SelectCmd and read by InsertCmd. SelectCmd must be
    ''' called first, or the INSERT is built with an empty column list.
    ''' </summary>
    Private mstrValues As String = ""

    Private Enum mStatus
        mNormal = 1
        mClosed = 2
        mInactive = 3
    End Enum

    ''' <summary>
    ''' Returns a tilde-delimited token holding a parameter name, OLE DB type, size and column,
    ''' which is placed in the SQL text that is passed to GenerateParamsOleDbSQLCommand. An unknown
    ''' column name returns an empty string.
    ''' </summary>
    Private Function GetValue(ByVal ColName As String) As String
        Select Case ColName
            Case "G03_DBKEY"
                GetValue = "~Key," & GetOLEDBVarChar & ",16,G03_DBKEY~"
            Case "ACCOUNT_PLUS"
                GetValue = "~AccPlus," & GetOLEDBVarChar & ",20,ACCOUNT_PLUS~"
            Case "ANALYSIS_CD_NAME"
                GetValue = "~Name," & GetOLEDBVarChar & ",32,ANALYSIS_CD_NAME~"
            Case "ANALYSIS_TYPE_ST"
                GetValue = "~Status," & GetOLEDBVarChar & ",2,ANALYSIS_TYPE_ST~"
            Case "AC_CC_USAGE"
                GetValue = "~Usage," & GetOLEDBVarChar & ",4,AC_CC_USAGE~"
            Case "ORGANISATION_CD"
                GetValue = "~OrgCode," & GetOLEDBVarChar & ",6,ORGANISATION_CD~"
            Case "ORDAT_SEQUENCE"
                ' ORDAT_SEQUENCE is the only numeric column and is what UpdateCmd and DeleteCmd
                ' match rows on.
                GetValue = "~OrdatSequence," & OleDbType.Numeric & ",10,ORDAT_SEQUENCE~"
            Case Else
                GetValue = ""
        End Select
    End Function

    Public Sub Initialise(ByVal CompanyNo As String)
        ' Initialise table.
        mstrCompanyNo = CompanyNo
    End Sub

    ''' <summary>
    ''' Rebuilds the shared column list and parameter tokens on every call. ORDAT_SEQUENCE is left
    ''' out of that list, so inserts never supply it.
    ''' </summary>
    Public Function SelectCmd(ByVal connection As OleDbConnection, ByVal transaction As OleDbTransaction, Optional ByVal OrdatSequence As Integer = -1) As OleDbCommand
        Dim strSQL As String

        ' Get the structure for the main table
        mstrColList = "G03_DBKEY"
        mstrValues = GetValue("G03_DBKEY")
        mstrColList &= ",ACCOUNT_PLUS"
        mstrValues &= "," & GetValue("ACCOUNT_PLUS")
        mstrColList &= ",ANALYSIS_CD_NAME"
        mstrValues &= "," & GetValue("ANALYSIS_CD_NAME")
        mstrColList &= ",ANALYSIS_TYPE_ST"
        mstrValues &= "," & GetValue("ANALYSIS_TYPE_ST")
        mstrColList &= ",AC_CC_USAGE"
        mstrValues &= "," & GetValue("AC_CC_USAGE")

        strSQL = "SELECT "
        ' ORDAT_SEQUENCE is selected only for a positive sequence. With the default of -1 the
        ' query becomes WHERE ORDAT_SEQUENCE = -1.
        If OrdatSequence > 0 Then
            strSQL = strSQL & "ORDAT_SEQUENCE,"
        End If
        strSQL = strSQL & mstrColList & " FROM EUROBS.ESPG03D WHERE ORDAT_SEQUENCE = " & OrdatSequence

        SelectCmd = New OleDbCommand(SQLSpecificDB(strSQL), connection, transaction)
        GenerateParamsOleDbSQLCommand(SelectCmd)

    End Function

    Public Function InsertCmd(ByVal connection As OleDbConnection, ByVal transaction As OleDbTransaction) As OleDbCommand
        Dim strSQL As String
        strSQL = "INSERT INTO EUROBS.ESPG03D (" & mstrColList & ") " & _
                 "VALUES (" & mstrValues & ")"
        InsertCmd = New OleDbCommand(SQLSpecificDB(strSQL), connection, transaction)
        GenerateParamsOleDbSQLCommand(InsertCmd)
    End Function

    Public Function UpdateCmd(ByVal connection As OleDbConnection, ByVal transaction As OleDbTransaction) As OleDbCommand
        Dim strSQL As String
        ' Update the header table

        strSQL = "UPDATE EUROBS.ESPG03D " & _
                 "SET ANALYSIS_CD_NAME = " & GetValue("ANALYSIS_CD_NAME") & "," & _
                 "ANALYSIS_TYPE_ST = " & GetValue("ANALYSIS_TYPE_ST") & " WHERE ORDAT_SEQUENCE = " & GetValue("ORDAT_SEQUENCE")
        UpdateCmd = New OleDbCommand(SQLSpecificDB(strSQL), connection, transaction)
        GenerateParamsOleDbSQLCommand(UpdateCmd)
    End Function

    Public Function DeleteCmd(ByVal connection As OleDbConnection, ByVal transaction As OleDbTransaction) As OleDbCommand
        Dim strSQL As String
        strSQL = "DELETE FROM EUROBS.ESPG03D WHERE ORDAT_SEQUENCE = " & GetValue("ORDAT_SEQUENCE")
        DeleteCmd = New OleDbCommand(SQLSpecificDB(strSQL), connection, transaction)
        GenerateParamsOleDbSQLCommand(DeleteCmd)
    End Function

    ''' <summary>
    ''' The values passed to Rows.Add follow the column order set in SelectCmd: key, ACCOUNT_PLUS,
    ''' name, type and status, then the usage value.
    ''' </summary>
    Public Function InsertData(ByRef dt As DataTable, ByVal DBKey As String, ByVal Name As String, _
                               ByVal Status As String) As Boolean
        InsertData = True
        Dim fieldFullName As String = "NAME"
        Dim valueFrom As String = ""
        Dim valueTo As String = Name

        'Insert record to data table
        Dim cc As String = GetCombinationsValue(mstrCompanyNo, mstrAnalysisType, Mid(DBKey, 5, 11).Trim, "")
        ' ACCOUNT_PLUS is "10000000" plus 12 spaces, which is 20 characters to match its size. Its
        ' leading '1' lets GetDataView and CodeExists find the row. Mid takes characters 5 to 15
        ' of the key.
        dt.Rows.Add({DBKey, "10000000" & StrDup(12, " "), Name, _
                     mstrAnalysisType & Status, cc})
        ' Add to the log
        RaiseEvent AddToLog(clsLogANALYSIS.LogTypes.AddNew, fieldFullName, valueFrom, valueTo)

    End Function

    ''' <summary>
    ''' Compares the new name and status with row 0 and writes only the values that differ. It
    ''' returns True if either one changed, and False for an empty table.
    ''' </summary>
    Public Function UpdateData(ByRef dt As DataTable, ByVal Name As String, _
                                ByVal Status As String) As Boolean
        UpdateData = False
        Dim blnUpdate As Boolean = False
        Dim fieldName As String = ""
        Dim fieldFullName As String = ""
        Dim valueFrom As String = ""
        Dim valueTo As String = ""
        With dt
            If .Rows.Count > 0 Then
                For i As Integer = 0 To 1
                    Select Case i
                        Case 0
                            fieldName = "ANALYSIS_CD_NAME"
                            valueTo = Name
                            valueFrom = .Rows(0)("ANALYSIS_CD_NAME").ToString()
                            fieldFullName = Name
                        Case 1
                            fieldName = "ANALYSIS_TYPE_ST"
                            ' The stored value is the type plus the status, for example type "A"
                            ' and status "1" give "A1".
                            valueTo = mstrAnalysisType & Status
                            valueFrom = .Rows(0)("ANALYSIS_TYPE_ST").ToString.Substring(1, 1)
                            fieldFullName = Status
                    End Select
                    ' Each changed field raises its own Amendment event, so changing both name and
                    ' status logs two entries.
                    If Not ValuesAreIdentical(.Rows(0).Item(fieldName).ToString(), valueTo) Then
                        .Rows(0).Item(fieldName) = valueTo
                        blnUpdate = True
                        ' Add to the log
                        RaiseEvent AddToLog(clsLogANALYSIS.LogTypes.Amendment, fieldName, valueFrom, fieldFullName)
                    End If
                Next
                UpdateData = blnUpdate
            Else
                UpdateData = blnUpdate
            End If
        End With
    End Function

    ''' <summary>
    ''' Only row 0 is affected. Delete on a row loaded from the database marks it Deleted until
    ''' changes are accepted, while a newly added row is removed at once.
    ''' </summary>
    Public Function DeleteData(ByRef dt As DataTable) As Boolean
        DeleteData = False
        Dim valueFrom As String = ""
        Dim valueTo As String = ""

        With dt
            If .Rows.Count > 0 Then
                RaiseEvent AddToLog(clsLogANALYSIS.LogTypes.Deleted, valueFrom, valueTo, "")
                .Rows(0).Delete()
                DeleteData = True
            End If
        End With

    End Function

    ''' <summary>
    ''' Deletes the rows under this key in four related tables. The stored key is upper-cased before
    ''' comparison, so the caller's key must already be upper case to match.
    ''' </summary>
    Public Sub DeleteRelatedData(ByRef ErrorMessage As String, ByVal connection As OleDbConnection, _
                                 ByVal transaction As OleDbTransaction, ByVal DBKey As String)
        Dim strSQL As String
        Dim safeKey As String = Replace(DBKey, "'", "''")
        strSQL = "DELETE FROM EUROBS.ESPG03U WHERE UPPER(G03_DBKEY) = '" & safeKey & "';" & _
                    "DELETE FROM EUROBS.ESPG03A WHERE UPPER(G03_DBKEY) = '" & safeKey & "';" & _
                    "DELETE FROM EUROBS.REALLOCT WHERE UPPER(G03_DBKEY) = '" & safeKey & "';" & _
                    "DELETE FROM EUROBS.REALLOCF WHERE UPPER(G03_DBKEY) = '" & safeKey & "';"

        ' The four DELETE statements are wrapped in one BEGIN…END block and sent as a single
        ' command inside the caller's transaction. Any error is returned through ErrorMessage.
        strSQL = "BEGIN " & strSQL & " END;"

        ExecuteSQL(SQLSpecificDB(strSQL), ErrorMessage, connection, transaction)

    End Sub

End Class
