Option Explicit On

Imports System.Data
Imports System.Data.OleDb
Imports VB = Microsoft.VisualBasic

''' <summary>
''' Keeps the user and session context supplied by Initialise and stamps it on every log row, so
''' Initialise must run before SelectCmd, InsertCmd or AddToLog.
''' </summary>
Public Class clsLogANALYSIS

    Private mstrCompanyNo As String = ""
    Private mstrSession As String = ""
    Private mstrMenuNo As String = ""
    Private mstrUserId As String = ""
    Private mstrRealName As String = ""

    ''' <summary>
    ''' Built by Initialise in matching order: each column name here has one token in mstrValues,
    ''' and both follow the index order of the row array built in AddToLog.
    ''' </summary>
    Private mstrColList As String = ""
    Private mstrValues As String = ""

    ''' <summary>
    ''' Stored in the one-digit UPDATE_TYPE column, so every value must stay a single digit.
    ''' </summary>
    Enum LogTypes As Integer
        AddNew = 0
        Amendment = 1
        Deleted = 9
    End Enum

    ''' <summary>
    ''' The tens digit groups the code kind (10s, 20s, 30s) and the units digit picks the same
    ''' sub-area in each group; values must fit the two-digit DATA_FILE column.
    ''' </summary>
    Enum LogFiles As Integer
        CostCentre = 10
        CostCentre_BCU = 11
        CostCentre_BMU = 12
        CostCentre_Alloc = 13
        CostCentre_Realloc = 14
        CostCentre_ReallocRules = 15

        Project = 20
        Project_BCU = 21
        Project_BMU = 22
        Project_Alloc = 23
        Project_Realloc = 24
        Project_ReallocRules = 25

        ACode = 30
        ACode_BCU = 31
        ACode_BMU = 32
        ACode_Alloc = 33
        ACode_Realloc = 34
        ACode_ReallocRules = 35

    End Enum

    ''' <summary>
    ''' MenuNo defaults to "000", which fills the three-character UPDATE_MENU column.
    ''' </summary>
    Public Sub Initialise(ByVal CompanyNo As String, ByVal Session As String, ByVal UserId As String, ByVal RealName As String, Optional ByVal MenuNo As String = "000")

        mstrCompanyNo = CompanyNo
        mstrSession = Session
        mstrMenuNo = MenuNo
        mstrUserId = UserId
        mstrRealName = RealName

        mstrColList = "COMPANY"
        ' Each value token, between tildes, gives a parameter name, its OLE DB type, a size and
        ' its column, e.g. CompanyNo as text of size 3 for COMPANY.
        mstrValues = "~CompanyNo," & GetOLEDBVarChar & ",3,COMPANY~"

        mstrColList = mstrColList & ",DATA_KEY"
        mstrValues = mstrValues & ",~DataKey," & GetOLEDBVarChar & ",12,DATA_KEY~"

        mstrColList = mstrColList & ",DATA_FILE"
        mstrValues = mstrValues & ",~DataFile," & OleDbType.Numeric & ",2,DATA_FILE~"

        mstrColList = mstrColList & ",UPDATE_TYPE"
        mstrValues = mstrValues & ",~UpdateType," & OleDbType.Numeric & ",1,UPDATE_TYPE~"

        mstrColList = mstrColList & ",UPDATE_SESSION"
        mstrValues = mstrValues & ",~UpdateSession," & GetOLEDBVarChar & ",6,UPDATE_SESSION~"

        mstrColList = mstrColList & ",UPDATE_MENU"
        mstrValues = mstrValues & ",~UpdateMenu," & GetOLEDBVarChar & ",3,UPDATE_MENU~"

        mstrColList = mstrColList & ",UPDATED_BY_ID"
        mstrValues = mstrValues & ",~UpdateById," & GetOLEDBVarChar & ",3,UPDATED_BY_ID~"

        mstrColList = mstrColList & ",UPDATED_BY_NAME"
        mstrValues = mstrValues & ",~UpdatedByName," & GetOLEDBVarChar & ",24,UPDATED_BY_NAME~"

        mstrColList = mstrColList & ",UPDATED_AT"
        mstrValues = mstrValues & ",~UpdatedAt," & OleDbType.Date & ",8,UPDATED_AT~"

        mstrColList = mstrColList & ",UPDATED_TJ"
        mstrValues = mstrValues & ",~UpdatedTJ," & OleDbType.Numeric & ",1,UPDATED_TJ~"

        mstrColList = mstrColList & ",DATA_FIELD_KEY"
        mstrValues = mstrValues & ",~DataFieldKey," & GetOLEDBVarChar & ",24,DATA_FIELD_KEY~"

        mstrColList = mstrColList & ",FROM_DATA"
        mstrValues = mstrValues & ",~FromData," & GetOLEDBVarChar & ",50,FROM_DATA~"

        mstrColList = mstrColList & ",TO_DATA"
        mstrValues = mstrValues & ",~ToData," & GetOLEDBVarChar & ",50,TO_DATA~"

    End Sub
    Public Function SelectCmd(connection As OleDbConnection, transaction As OleDbTransaction) As OleDbCommand

        Dim strSQL As String

        ' The condition 1=2 matches no row, so the command only brings back the column layout,
        ' which can shape the DataTable that AddToLog fills.
        strSQL = "Select " & mstrColList & " FROM QUAVAREX.LOG_ANALYSIS Where 1=2"

        SelectCmd = New OleDbCommand(SQLSpecificDB(strSQL), connection, transaction)

        ' Adds the command's parameters from its SQL text, so it runs after the command is
        ' created.
        Call GenerateParamsOleDbSQLCommand(SelectCmd)

    End Function
    Public Function InsertCmd(connection As OleDbConnection, transaction As OleDbTransaction) As OleDbCommand

        Dim strSQL As String

        ' Column list and value tokens come from the same Initialise pass, which keeps each column
        ' paired with its token.
        strSQL = "Insert Into QUAVAREX.LOG_ANALYSIS (" & mstrColList & ") Values (" & mstrValues & ")"

        InsertCmd = New OleDbCommand(SQLSpecificDB(strSQL), connection, transaction)

        Call GenerateParamsOleDbSQLCommand(InsertCmd)

    End Function
    Public Sub AddToLog(ByRef dt As DataTable,
                        ByVal LogType As LogTypes,
                        ByVal DataFile As LogFiles,
                        ByVal DataKey As String,
                        ByVal UpdatedAt As Date,
                        Optional ByVal ValueFrom As Object = Nothing,
                        Optional ByVal ValueTo As Object = Nothing,
                        Optional ByVal DataFileKey As String = "")

        If UpdatedAt = Date.MinValue Then UpdatedAt = ServerDateTime

        ' Dots are removed before trimming, so "CC.100 " is stored as "CC100".
        DataKey = DataKey.Replace(".", "").Trim

        ' Holds 13 values (indexes 0 to 12), one per column in mstrColList; the row is added by
        ' position, so moving an index here means moving its column in Initialise too.
        Dim objData(12) As Object

        objData(0) = mstrCompanyNo
        objData(1) = DataKey
        objData(2) = DataFile
        objData(3) = LogType
        ' Keeps the last 6 characters of the session and the first 3 of the menu, matching the
        ' sizes declared for those columns.
        objData(4) = Microsoft.VisualBasic.Right(mstrSession, 6)
        objData(5) = Microsoft.VisualBasic.Left(mstrMenuNo, 3)
        objData(6) = mstrUserId
        objData(7) = mstrRealName
        objData(8) = UpdatedAt
        objData(9) = gApp.FMADevMode
        objData(10) = DBNull.Value
        objData(11) = DBNull.Value
        objData(12) = DBNull.Value

        ' Field name, old value and new value are filled only when a field key is given; a row
        ' with no field key keeps all three as null.
        If DataFileKey.Length > 0 Then
            ' The two analysis-code columns are saved under the short names NAME and STATUS, which
            ' GetDataField and GetValue recognise when the log is displayed.
            If DataFileKey = "ANALYSIS_CD_NAME" Then
                objData(10) = "NAME"
            ElseIf DataFileKey = "ANALYSIS_TYPE_ST" Then
                objData(10) = "STATUS"
            Else
                objData(10) = DataFileKey
            End If

            ' An old value is kept only for amendments and deletions, and a new value only for
            ' additions and amendments; empty values stay null.
            If LogType = LogTypes.Amendment Or LogType = LogTypes.Deleted Then
                If ValueFrom IsNot Nothing AndAlso Microsoft.VisualBasic.Len(CNullStr(ValueFrom)) > 0 Then objData(11) = CStr(ValueFrom)
            End If

            If LogType = LogTypes.Amendment Or LogType = LogTypes.AddNew Then
                If ValueTo IsNot Nothing AndAlso Microsoft.VisualBasic.Len(CNullStr(ValueTo)) > 0 Then objData(12) = CStr(ValueTo)
            End If

        End If

        dt.Rows.Add(objData)

    End Sub

    ''' <summary>
    ''' NAME and STATUS always use their own label keys, replacing any Key passed in; any other
    ''' field uses the caller's Key, or returns the field name unchanged when Key is empty.
    ''' </summary>
    Public Function GetDataField(ByVal DataField As String, Optional Key As String = "") As String

        Select Case DataField
            Case "NAME"
                Key = "litName"
            Case "STATUS"
                Key = "litStatus"
        End Select

        If Key.Length > 0 Then
            GetDataField = LGS(Key, DataField)
        Else
            GetDataField = DataField
        End If

    End Function

    Public Function GetValue(ByVal DataField As String, ByVal Value As String) As String

        Select Case DataField
            Case "STATUS"
                ' Only the first character is tested, so "2X" shows as Closed; any value that does
                ' not start with 1, 2 or 3 is returned as stored.
                If Mid(Value, 1, 1) = "1" Then
                    GetValue = LGS("litFMAStatusNormal", "Normal")
                ElseIf Mid(Value, 1, 1) = "2" Then
                    GetValue = LGS("litFMAStatusClosed", "Closed")
                ElseIf Mid(Value, 1, 1) = "3" Then
                    GetValue = LGS("litFMAStatusInactive", "Inactive")
                Else
                    GetValue = Value
                End If

            Case Else
                GetValue = Value
        End Select

    End Function

End Class
