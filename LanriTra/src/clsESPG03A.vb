Option Strict Off
Option Explicit On

Public Class clsESPG03A
    'base file name: ESPG03A
    'maintains accounting flex code details

    Private mstrCompanyNo As String = ""
    ''' <summary>
    ''' SelectCmd fills these lists and InsertCmd reuses them. ORDAT_SEQUENCE is kept out of them,
    ''' so inserts never supply it.
    ''' </summary>
    Private mstrColList As String = ""
    Private mstrUpdate As String = ""
    Private mstrValues As String = ""

    ''' <summary>
    ''' Raised for each addition, amendment and deletion. DBKey2 is the row's ACCOUNT_PLUS, trimmed
    ''' on amend and delete. The values are percentage strings, and the side that does not exist is
    ''' empty.
    ''' </summary>
    Public Event AddToLog(ByVal LogType As clsLogANALYSIS.LogTypes, ByVal DBKey2 As String, ByVal ValueFrom As Object, ByVal ValueTo As Object)

    ''' <summary>
    ''' Returns the analysis split rows for one G03_DBKEY, with readable account and analysis fields
    ''' placed ahead of the raw columns. An empty key gives an empty view that still has the same
    ''' columns.
    ''' </summary>
    Public Function GetDataView(Optional ByVal DBKey As String = "", Optional ByVal IsEnquiry As Boolean = True) As DataView
        Dim sSQL As String
        Dim dv As DataView
        Dim dt As DataTable
        Dim pRow As Integer

        ' ACCOUNT_PLUS holds the account in characters 1–7 and the analysis code in characters
        ' 8–19. The account is shown as its first digit, a dot, then the next six, so "1234567"
        ' becomes "1.234567". TO_PERCENTAGE is divided by 1000, so 25000 gives 25. TOTAL_PERCENT
        ' is always returned as 0.
        sSQL = "SELECT SUBSTRING(A.ACCOUNT_PLUS,1,1) @@ '.' @@ SUBSTRING(A.ACCOUNT_PLUS,2,6) as ACCOUNT_NO," & _
                " G01.ACCOUNT_NAME as ACCOUNT_NAME," & _
                " LTRIM(SUBSTRING(A.ACCOUNT_PLUS,8,12)) as ANALYSIS_CODE," & _
                " G03.ANALYSIS_CD_NAME as ANALYSIS_CODE_NAME," & _
                " CAST(A.TO_PERCENTAGE AS DECIMAL)/1000 as TO_PERCENT," & _
                " CAST(0 AS DECIMAL) as TOTAL_PERCENT, A.*"
        sSQL = sSQL & " FROM EUROBS.ESPG03A A"
        ' The LEFT JOIN keeps rows with no matching account, and their ACCOUNT_NAME comes back
        ' null. The match compares characters 2–4 of the row key with the first three of
        ' G01_DBKEY, and the seven account characters with characters 4–10. It also needs "00" in
        ' characters 11–12.
        sSQL = sSQL & " LEFT JOIN EUROBS.ESPG01N G01 ON SUBSTRING(G01_DBKEY,1,3)=SUBSTRING(A.G03_DBKEY,2,3) AND SUBSTRING(G01_DBKEY,4,7)=SUBSTRING(A.ACCOUNT_PLUS,1,7) AND SUBSTRING(G01_DBKEY,11,2)='00'"
        ' Analysis code names are matched on key characters 2–4 and the 12 analysis characters.
        ' Only G03 rows whose ACCOUNT_PLUS starts with "1" are used. Unmatched rows keep a null
        ' name.
        sSQL = sSQL & " LEFT JOIN EUROBS.ESPG03D G03 ON SUBSTRING(G03.G03_DBKEY,2,3)=SUBSTRING(A.G03_DBKEY,2,3) AND SUBSTRING(G03.G03_DBKEY,5,12)=SUBSTRING(A.ACCOUNT_PLUS,8,12) AND SUBSTRING(G03.ACCOUNT_PLUS,1,1) = '1'"

        If DBKey.Length > 0 Then
            ' Rows whose account part is "9999999" sort as "0000000", so they come before normal
            ' accounts.
            sSQL = sSQL & " WHERE A.G03_DBKEY='" & Replace(DBKey, "'", "''") & "' ORDER BY CASE SUBSTRING(A.ACCOUNT_PLUS,1,7) WHEN '9999999' THEN '0000000' ELSE A.ACCOUNT_PLUS END"

        Else
            ' 1=2 matches nothing, so the query returns no rows but keeps the column layout.
            sSQL = sSQL & " WHERE 1=2"
        End If
        dv = New DataView
        dv = GetView(SQLSpecificDB(sSQL), True)
        If dv.Count > 0 Then
            dt = dv.Table
            With dt
                For pRow = 0 To .Rows.Count - 1
                    ' "9.999999" is what the ACCOUNT_NO expression makes from account "9999999".
                    ' It is shown as "ALL" for enquiries and blank otherwise. The change is made
                    ' to the table behind the view, after the fetch.
                    If .Rows(pRow)("ACCOUNT_NO").ToString = "9.999999" Then
                        If IsEnquiry = True Then
                            .Rows(pRow)("ACCOUNT_NO") = "ALL"
                        Else
                            .Rows(pRow)("ACCOUNT_NO") = ""
                        End If
                    End If
                Next
            End With
        End If
        GetDataView = dv
    End Function

    ''' <summary>
    ''' Builds the tilde-delimited token (name, OLE DB type, size, column) for a column. Unknown
    ''' names give an empty string.
    ''' </summary>
    Private Function GetValue(ByVal ColName As String) As String
        Select Case ColName
            Case "G03_DBKEY"
                GetValue = "~Key," & GetOLEDBVarChar & ",16,G03_DBKEY~"

            Case "ACCOUNT_PLUS"
                GetValue = "~AccPlus," & GetOLEDBVarChar & ",20,ACCOUNT_PLUS~"

            Case "TO_PERCENTAGE"
                GetValue = "~PctTY," & GetOLEDBVarChar & ",6,TO_PERCENTAGE~"

            Case "ORDAT_SEQUENCE"
                GetValue = "~OrdatSequence," & OleDb.OleDbType.Decimal & ",10,ORDAT_SEQUENCE~"

            Case Else
                GetValue = ""
        End Select
    End Function

    Public Sub Initialise(ByVal CompanyNo As String)
        mstrCompanyNo = CompanyNo
    End Sub

    ''' <summary>
    ''' Must run before InsertCmd because it fills the shared lists. ORDAT_SEQUENCE is selected
    ''' after the three listed columns, so rows that InsertData adds leave it null.
    ''' </summary>
    Public Function SelectCmd(ByVal connection As OleDb.OleDbConnection, ByVal transaction As OleDb.OleDbTransaction, Optional ByVal DBKey As String = "") As OleDb.OleDbCommand
        Dim sSQL As String

        mstrColList = "G03_DBKEY"
        mstrValues = GetValue("G03_DBKEY")

        mstrColList = mstrColList & ",ACCOUNT_PLUS"
        mstrValues = mstrValues & "," & GetValue("ACCOUNT_PLUS")

        mstrColList = mstrColList & ",TO_PERCENTAGE"
        mstrValues = mstrValues & "," & GetValue("TO_PERCENTAGE")

        sSQL = "SELECT " & mstrColList & ", ORDAT_SEQUENCE" & _
              " FROM EUROBS.ESPG03A"

        If DBKey.Length > 0 Then
            ' Single quotes in the key are doubled so the literal cannot be cut short.
            sSQL = sSQL & " WHERE G03_DBKEY='" & Replace(DBKey, "'", "''") & "'"
        Else
            sSQL = sSQL & " WHERE 1=2"
        End If

        SelectCmd = New OleDb.OleDbCommand(SQLSpecificDB(sSQL), connection, transaction)
        Call GenerateParamsOleDbSQLCommand(SelectCmd)
    End Function

    Public Function InsertCmd(ByVal connection As OleDb.OleDbConnection, ByVal transaction As OleDb.OleDbTransaction) As OleDb.OleDbCommand
        Dim sSQL As String

        ' Inserts only the three listed columns, in SelectCmd's order.
        sSQL = "INSERT INTO EUROBS.ESPG03A (" & mstrColList & ") VALUES (" & mstrValues & ")"

        InsertCmd = New OleDb.OleDbCommand(SQLSpecificDB(sSQL), connection, transaction)
        Call GenerateParamsOleDbSQLCommand(InsertCmd)
    End Function

    Public Function UpdateCmd(ByVal connection As OleDb.OleDbConnection, ByVal transaction As OleDb.OleDbTransaction) As OleDb.OleDbCommand
        Dim sSQL As String

        ' Both the new percentage and the row's sequence are tokens here, whereas the SELECT key
        ' is written in as a literal.
        sSQL = "UPDATE EUROBS.ESPG03A SET TO_PERCENTAGE = " & _
                GetValue("TO_PERCENTAGE") & " WHERE ORDAT_SEQUENCE = " & GetValue("ORDAT_SEQUENCE")

        UpdateCmd = New OleDb.OleDbCommand(SQLSpecificDB(sSQL), connection, transaction)
        Call GenerateParamsOleDbSQLCommand(UpdateCmd)
    End Function

    Public Function DeleteCmd(ByVal connection As OleDb.OleDbConnection, ByVal transaction As OleDb.OleDbTransaction) As OleDb.OleDbCommand
        Dim sSQL As String

        ' The row is chosen by the ORDAT_SEQUENCE token alone.
        sSQL = "DELETE FROM EUROBS.ESPG03A WHERE ORDAT_SEQUENCE = " & GetValue("ORDAT_SEQUENCE")

        DeleteCmd = New OleDb.OleDbCommand(SQLSpecificDB(sSQL), connection, transaction)
        Call GenerateParamsOleDbSQLCommand(DeleteCmd)
    End Function

    ''' <summary>
    ''' Values go in by position as G03_DBKEY, ACCOUNT_PLUS, TO_PERCENTAGE, matching SelectCmd's
    ''' column order. The new row has a null ORDAT_SEQUENCE, so UpdateData and DeleteData cannot
    ''' find it by sequence. Always returns True and logs an addition from "" to Pct.
    ''' </summary>
    Public Function InsertData(ByRef dt As DataTable, ByVal DBKey As String, ByVal DBKey2 As String, ByVal Pct As String) As Boolean
        Dim sValueTo As String
        sValueTo = ""

        'add the rows
        dt.Rows.Add(New Object() {DBKey, DBKey2, Pct})

        InsertData = True
        sValueTo = Pct
        RaiseEvent AddToLog(clsLogANALYSIS.LogTypes.AddNew, DBKey2, "", sValueTo)
    End Function

    Public Function UpdateData(ByRef dt As DataTable, ByVal OrdatSequence As Integer, ByVal Pct As String) As Boolean
        Dim bAmended As Boolean
        Dim sField As String
        Dim sDBKey2 As String
        Dim sValueFrom As String
        Dim sValueTo As String
        Dim i As Integer

        bAmended = False
        sField = ""
        sValueFrom = ""
        sDBKey2 = ""
        sValueTo = ""

        With dt
            For i = 0 To .Rows.Count - 1
                ' Deleted rows are skipped because ADO.NET throws when their current values are
                ' read. A null sequence marks a row added since the load.
                If .Rows(i).RowState <> DataRowState.Deleted Then
                    If Not IsDBNull(.Rows(i)("ORDAT_SEQUENCE")) Then
                        If .Rows(i)("ORDAT_SEQUENCE") = OrdatSequence Then
                            sDBKey2 = .Rows(i)("ACCOUNT_PLUS").ToString.Trim
                            ' The old percentage is captured before the overwrite so that the
                            ' amendment log gets both values.
                            sValueFrom = .Rows(i)("TO_PERCENTAGE").ToString
                            sField = "TO_PERCENTAGE"
                            sValueTo = Pct

                            ' Only a real change is written and logged. Setting "25000" on a row
                            ' that already holds "25000" returns False and raises no event.
                            If ValuesAreIdentical(.Rows(i)(sField).ToString, sValueTo) = False Then
                                'same as update data parameters
                                .Rows(i)(sField) = sValueTo

                                bAmended = True
                            End If

                            If bAmended = True Then
                                'log amendment
                                RaiseEvent AddToLog(clsLogANALYSIS.LogTypes.Amendment, sDBKey2, sValueFrom, sValueTo)
                            End If

                            ' Returns at the first match. Returns False when no non-deleted row
                            ' has this sequence.
                            UpdateData = bAmended
                            Exit Function
                        End If
                    End If
                End If
            Next
        End With

        UpdateData = bAmended
    End Function

    ''' <summary>
    ''' Scans from the last row back and stops at the first match. Returns False, with nothing
    ''' logged, when no row has the sequence.
    ''' </summary>
    Public Function DeleteData(ByRef dt As DataTable, ByVal OrdatSequence As Integer) As Boolean
        Dim bFound As Boolean
        Dim sDBKey2 As String
        Dim sValueFrom As String
        Dim i As Integer

        bFound = False
        sValueFrom = ""
        sDBKey2 = ""

        With dt
            For i = .Rows.Count - 1 To 0 Step -1
                If .Rows(i).RowState <> DataRowState.Deleted Then
                    If Not IsDBNull(.Rows(i)("ORDAT_SEQUENCE")) Then
                        If .Rows(i)("ORDAT_SEQUENCE") = OrdatSequence Then
                            sDBKey2 = .Rows(i)("ACCOUNT_PLUS").ToString.Trim
                            ' The event is raised before Delete because a deleted row's current
                            ' values can no longer be read.
                            sValueFrom = .Rows(i)("TO_PERCENTAGE").ToString

                            'log 'deleted' event details
                            RaiseEvent AddToLog(clsLogANALYSIS.LogTypes.Deleted, sDBKey2, sValueFrom, "")

                            .Rows(i).Delete()

                            bFound = True
                            Exit For
                        End If
                    End If
                End If
            Next
        End With

        DeleteData = bFound
    End Function
End Class
