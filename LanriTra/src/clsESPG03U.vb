Option Strict Off
Option Explicit On

Imports System.Data
Imports System.Data.OleDb
Public Class clsESPG03U
    '**********************************************************************
    ' Processing Properties and Methods
    '**********************************************************************

    Public Event AddToLog(ByVal LogType As clsLogANALYSIS.LogTypes, ByVal DBKey2 As String, ByVal ValueFrom As Object, ByVal ValueTo As Object)

    ''' <summary>
    ''' Set by Initialise. The record type decides the sub-key, the joined unit table and whether
    ''' percentages are handled.
    ''' </summary>
    Private mstrCompanyNo As String = ""
    Private mstrRecordType As String = ""
    ''' <summary>
    ''' K rows carry three percentages and are joined to T67. M rows carry none and are joined to
    ''' T68.
    ''' </summary>
    Public Const RecordTypeBCU As String = "K"
    Public Const RecordTypeBMU As String = "M"

    ''' <summary>
    ''' Prefixes "000" to the upper-cased record type to give the four-character sub-key, for
    ''' example "000K".
    ''' </summary>
    Public ReadOnly Property SubKey() As String
        Get
            Return "000" & mstrRecordType.ToUpper
        End Get
    End Property

    '**********************************************************************

    Public Function GetDataView(Optional ByVal DBKey As String = "") As DataView

        ' Every query is limited to one key and the current sub-key, so K and M rows under the
        ' same code never mix.
        Dim strSQL As String = "SELECT g03.*"
        If mstrRecordType = RecordTypeBCU Then
            ' The percentages are stored scaled by 1000, so a stored value of 12500 is shown as
            ' 12.5.
            strSQL &= ", T67_UNIT_NAME As UNIT_NAME" & _
                      ", CAST(PERCENT_TY_X AS DECIMAL)/1000 As PERCENT_TY" & _
                      ", CAST(PERCENT_LY_X As DECIMAL)/1000 As PERCENT_LY" & _
                      ", CAST(PERCENT_PY_X AS DECIMAL)/1000 As PERCENT_PY"
        Else
            strSQL &= ", T68_UNIT_NAME As UNIT_NAME"
        End If
        strSQL &= " FROM EUROBS.ESPG03U g03"
        If mstrRecordType = RecordTypeBCU Then
            ' The company is characters 2 to 4 of the code key and the unit is the first three
            ' characters of G03U_UNIT. LEFT JOIN keeps units that have no name row.
            strSQL &= " LEFT JOIN FMAVIEW.T67_VIEW_ALL_CO ON T67_CO=SUBSTRING(G03_DBKEY,2,3) AND T67_UNIT=SUBSTRING(G03U_UNIT,1,3)"
        Else
            strSQL &= " LEFT JOIN FMAVIEW.T68_VIEW_ALL_CO ON T68_CO=SUBSTRING(G03_DBKEY,2,3) AND T68_UNIT=SUBSTRING(G03U_UNIT,1,3)"
        End If

        If DBKey.Length > 0 Then
            ' Rows are sorted by unit. An empty key hits 1=2 and returns no rows.
            strSQL &= " WHERE g03.G03_DBKEY='" & Replace(DBKey, "'", "''") & "' AND G03U_SUB_KEY='" & Me.SubKey & "' ORDER BY G03U_UNIT"
        Else
            strSQL &= " WHERE 1=2"
        End If

        Dim dv As New DataView
        dv = GetView(SQLSpecificDB(strSQL), True)

        GetDataView = dv

    End Function


    '**********************************************************************
    ' Updates
    '**********************************************************************
    Private mstrColList As String = ""
    Private mstrUpdate As String = ""
    Private mstrValues As String = ""

    ''' <summary>
    ''' Same token format as the header class, with two extra columns for the sub-key and the
    ''' combined row key.
    ''' </summary>
    Private Function GetValue(ByVal ColName As String) As String
        Select Case ColName
            Case "G03_DBKEY"
                GetValue = "~Key," & GetOLEDBVarChar & ",16,G03_DBKEY~"
            Case "G03U_SUB_KEY"
                GetValue = "~SubKey," & GetOLEDBVarChar & ",4,G03U_SUB_KEY~"
            Case "G03U_UNIT"
                GetValue = "~Unit," & GetOLEDBVarChar & ",4,G03U_UNIT~"
            Case "PERCENT_TY_X"
                GetValue = "~PctTY," & GetOLEDBVarChar & ",6,PERCENT_TY_X~"
            Case "PERCENT_LY_X"
                GetValue = "~PctLY," & GetOLEDBVarChar & ",6,PERCENT_LY_X~"
            Case "PERCENT_PY_X"
                GetValue = "~PctPY," & GetOLEDBVarChar & ",6,PERCENT_PY_X~"
            Case "G03U_DBKEY"
                ' G03U_DBKEY is 20 characters, which fits a 16-character code key followed by the
                ' 4-character sub-key.
                GetValue = "~UKey," & GetOLEDBVarChar & ",20,G03U_DBKEY~"
            Case "ORDAT_SEQUENCE"
                GetValue = "~OrdatSequence," & OleDbType.Numeric & ",10,ORDAT_SEQUENCE~"
            Case Else
                GetValue = ""
        End Select
    End Function

    ''' <summary>
    ''' Must be called before GetDataView, InsertData, UpdateData and DeleteData, since all of them
    ''' branch on the record type.
    ''' </summary>
    Public Sub Initialise(ByVal CompanyNo As String, ByVal RecordType As String)
        ' Initialise table.
        mstrCompanyNo = CompanyNo
        mstrRecordType = RecordType
    End Sub

    ''' <summary>
    ''' Fills the shared column list and tokens that InsertCmd reuses, so it must run first.
    ''' ORDAT_SEQUENCE is selected separately and stays out of the insert list.
    ''' </summary>
    Public Function SelectCmd(ByVal connection As OleDbConnection, ByVal transaction As OleDbTransaction, Optional ByVal DBKey As String = "") As OleDbCommand
        Dim strSQL As String

        ' Get the structure for the main table
        mstrColList = "G03_DBKEY"
        mstrValues = GetValue("G03_DBKEY")
        mstrColList &= ",G03U_SUB_KEY"
        mstrValues &= "," & GetValue("G03U_SUB_KEY")
        mstrColList &= ",G03U_UNIT"
        mstrValues &= "," & GetValue("G03U_UNIT")
        mstrColList &= ",PERCENT_TY_X"
        mstrValues &= "," & GetValue("PERCENT_TY_X")
        mstrColList &= ",PERCENT_LY_X"
        mstrValues &= "," & GetValue("PERCENT_LY_X")
        mstrColList &= ",PERCENT_PY_X"
        mstrValues &= "," & GetValue("PERCENT_PY_X")
        mstrColList &= ",G03U_DBKEY"
        mstrValues &= "," & GetValue("G03U_DBKEY")

        strSQL = "SELECT " & mstrColList & ", ORDAT_SEQUENCE FROM EUROBS.ESPG03U"
        If DBKey.Length > 0 Then
            strSQL = strSQL & " WHERE G03_DBKEY='" & Replace(DBKey, "'", "''") & "'"

        Else
            strSQL = strSQL & " WHERE 1=2"
        End If

        SelectCmd = New OleDbCommand(SQLSpecificDB(strSQL), connection, transaction)
        GenerateParamsOleDbSQLCommand(SelectCmd)

    End Function

    Public Function InsertCmd(ByVal connection As OleDbConnection, ByVal transaction As OleDbTransaction) As OleDbCommand
        Dim strSQL As String
        strSQL = "INSERT INTO EUROBS.ESPG03U (" & mstrColList & ") " & _
                 "VALUES (" & mstrValues & ")"
        InsertCmd = New OleDbCommand(SQLSpecificDB(strSQL), connection, transaction)
        GenerateParamsOleDbSQLCommand(InsertCmd)
    End Function

    ''' <summary>
    ''' Only the three percentages can change. A unit is changed by deleting its row and adding a
    ''' new one.
    ''' </summary>
    Public Function UpdateCmd(ByVal connection As OleDbConnection, ByVal transaction As OleDbTransaction) As OleDbCommand
        Dim strSQL As String
        ' Update the header table

        strSQL = "UPDATE EUROBS.ESPG03U " & _
                 "SET PERCENT_TY_X = " & GetValue("PERCENT_TY_X") & ", " & _
                     "PERCENT_LY_X = " & GetValue("PERCENT_LY_X") & ", " & _
                     "PERCENT_PY_X = " & GetValue("PERCENT_PY_X") & " " & _
                 "WHERE ORDAT_SEQUENCE = " & GetValue("ORDAT_SEQUENCE")

        UpdateCmd = New OleDbCommand(SQLSpecificDB(strSQL), connection, transaction)
        GenerateParamsOleDbSQLCommand(UpdateCmd)
    End Function

    Public Function DeleteCmd(ByVal connection As OleDbConnection, ByVal transaction As OleDbTransaction) As OleDbCommand
        Dim strSQL As String
        strSQL = "DELETE FROM EUROBS.ESPG03U WHERE ORDAT_SEQUENCE = " & GetValue("ORDAT_SEQUENCE")
        DeleteCmd = New OleDbCommand(SQLSpecificDB(strSQL), connection, transaction)
        GenerateParamsOleDbSQLCommand(DeleteCmd)
    End Function

    ''' <summary>
    ''' The values follow the column order in SelectCmd. The last value joins the key and sub-key to
    ''' fill G03U_DBKEY.
    ''' </summary>
    Public Function InsertData(ByRef dt As DataTable, ByVal DBKey As String, ByVal Unit As String, _
                               ByVal TY As String, ByVal LY As String, ByVal PY As String) As Boolean
        Dim fieldFullName As String = ""

        'Insert record to data table
        dt.Rows.Add(DBKey, Me.SubKey, Unit, TY, LY, PY, DBKey & Me.SubKey)

        ' M rows have no percentages, so their AddNew entry records only the unit.
        If mstrRecordType = RecordTypeBCU Then
            fieldFullName = TY & " " & LY & " " & PY
        End If

        ' Add to the log
        RaiseEvent AddToLog(clsLogANALYSIS.LogTypes.AddNew, Unit, "", fieldFullName)
        InsertData = True

    End Function

    ''' <summary>
    ''' Finds the row with the given ORDAT_SEQUENCE, applies the new percentages and returns True
    ''' only if at least one of them changed.
    ''' </summary>
    Public Function UpdateData(ByRef dt As DataTable, ByVal OrdatSequence As Integer, _
                               ByVal TY As String, ByVal LY As String, ByVal PY As String) As Boolean
        Dim blnUpdate As Boolean = False
        Dim fieldName As String = ""
        Dim valueFromAll As String = ""
        Dim valueTo As String = ""
        Dim fieldFullName As String = ""
        Dim unit As String = ""

        With dt
            For i As Integer = 0 To (.Rows.Count - 1)
                With .Rows(i)
                    ' Deleted rows are skipped because reading their fields throws. Rows added but
                    ' not yet saved have a null sequence and cannot match.
                    If .RowState <> DataRowState.Deleted AndAlso Not IsDBNull(.Item("ORDAT_SEQUENCE")) AndAlso .Item("ORDAT_SEQUENCE") = OrdatSequence Then
                        unit = .Item("G03U_UNIT").ToString
                        ' For M rows the matching row is found but nothing is changed, so the
                        ' result is False.
                        If mstrRecordType = RecordTypeBCU Then
                            valueFromAll = .Item("PERCENT_TY_X").ToString & " " & .Item("PERCENT_LY_X").ToString & " " & .Item("PERCENT_PY_X").ToString

                            For i2 As Integer = 1 To 3
                                Select Case i2
                                    Case 1
                                        fieldName = "PERCENT_TY_X"
                                        valueTo = TY
                                    Case 2
                                        fieldName = "PERCENT_LY_X"
                                        valueTo = LY
                                    Case 3
                                        fieldName = "PERCENT_PY_X"
                                        valueTo = PY
                                End Select
                                If Not ValuesAreIdentical(.Item(fieldName).ToString, valueTo) Then
                                    .Item(fieldName) = valueTo
                                    blnUpdate = True
                                End If
                            Next
                            ' Writes a single Amendment entry per row, holding all three old and
                            ' new percentages joined by spaces, even when only one of them
                            ' changed.
                            If blnUpdate Then
                                fieldFullName = TY & " " & LY & " " & PY
                                RaiseEvent AddToLog(clsLogANALYSIS.LogTypes.Amendment, unit, valueFromAll.Trim, fieldFullName)
                            End If
                        End If
                        ' Stops at the first matching row. If no row matches, the loop ends and
                        ' the result is False.
                        UpdateData = blnUpdate
                        Exit Function
                    End If
                End With
            Next i
        End With

        'If record not found
        UpdateData = blnUpdate

    End Function

    Public Function DeleteData(ByRef dt As DataTable, ByVal OrdatSequence As Integer) As Boolean
        Dim fieldFullName As String = ""
        Dim unit As String = ""
        Dim valueFrom As String = ""

        With dt
            ' The loop runs from the last row to the first and stops after the first match, so
            ' only one row is deleted for each call.
            For i As Integer = (.Rows.Count - 1) To 0 Step -1
                With .Rows(i)
                    If .RowState <> DataRowState.Deleted AndAlso Not IsDBNull(.Item("ORDAT_SEQUENCE")) AndAlso .Item("ORDAT_SEQUENCE") = OrdatSequence Then
                        unit = .Item("G03U_UNIT").ToString
                        ' For K rows the old percentages are logged with the deletion. For M rows
                        ' the logged value stays empty.
                        If mstrRecordType = RecordTypeBCU Then
                            valueFrom = .Item("PERCENT_TY_X").ToString & " " & .Item("PERCENT_LY_X").ToString & " " & .Item("PERCENT_PY_X").ToString
                        End If

                        ' Add to the log
                        RaiseEvent AddToLog(clsLogANALYSIS.LogTypes.Deleted, unit, valueFrom, "")
                        ' Delete record in view ESPG03U
                        .Delete()
                        DeleteData = True
                        Exit For
                    End If
                End With
            Next i
        End With

    End Function
End Class
