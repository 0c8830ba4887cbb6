Public Class clsREALLOCF

    ''' <summary>
    ''' Raised by InsertData, UpdateData and DeleteData. DBKey2 is the rule's CYC_FROM_ACCOUNT
    ''' value, and the before and after values are short descriptions of either the link or the
    ''' account triple. An empty string marks the side that does not exist on an add or a delete.
    ''' </summary>
    Public Event AddToLog(ByVal LogType As clsLogANALYSIS.LogTypes, ByVal DBKey2 As String, ByVal ValueFrom As Object, ByVal ValueTo As Object)

    Private mstrCompanyNo As String = ""

    ''' <summary>
    ''' SelectCmd fills the column list and the matching parameter tokens, and InsertCmd reads them.
    ''' SelectCmd must therefore run first on the same instance, or the INSERT is built from empty
    ''' lists.
    ''' </summary>
    Private mstrColList As String = ""
    Private mstrUpdate As String = ""
    Private mstrValues As String = ""

    ''' <summary>
    ''' Builds a display query over the REALLOCF rules for one G03_DBKEY. Index 0 also joins the
    ''' REALLOCT percentage rows, so a rule appears once per percentage row. Index 1 lists the same
    ''' unlinked rules without those rows. Index 2 lists only the rules whose REAL_LINK carries an
    ''' analysis code.
    ''' </summary>
    Public Function GetDataView(Optional ByVal DBKey As String = "", Optional ByVal Index As Integer = 0, Optional ByVal IsEnquiry As Boolean = True) As DataView

        Dim strSQL As String

        ' Each account value is split into one leading character and six more, so an ACCOUNT_IN_S
        ' starting "1234567" shows as "1.234567". In CYC_FROM_ACCOUNT the cycle is character 2 and
        ' the account starts at character 3.
        strSQL = "SELECT A.*, SUBSTRING(A.CYC_FROM_ACCOUNT,2,1) as CYCLE, RTRIM(T79_CYCLE_TITLE) as CYCLE_NAME," & _
                 "SUBSTRING(A.CYC_FROM_ACCOUNT,3,1) @@ '.' @@ SUBSTRING(A.CYC_FROM_ACCOUNT,4,6) as FROM_ACCOUNT," & _
                 "SUBSTRING(A.TO_ACCOUNT_S,1,1) @@ '.' @@ SUBSTRING(A.TO_ACCOUNT_S,2,6) as TO_ACCOUNT," & _
                 "SUBSTRING(A.ACCOUNT_IN_S,1,1) @@ '.' @@ SUBSTRING(A.ACCOUNT_IN_S,2,6) as ACCOUNT_IN, D.ACCOUNT_NAME as ACCOUNT_IN_NAME," & _
                 "SUBSTRING(A.ACCOUNT_OUT_S,1,1) @@ '.' @@ SUBSTRING(A.ACCOUNT_OUT_S,2,6) as ACCOUNT_OUT, E.ACCOUNT_NAME as ACCOUNT_OUT_NAME," & _
                 "LTRIM(SUBSTRING(A.REAL_LINK,4,12)) as ANALYSIS_CODE, G03.ANALYSIS_CD_NAME as ANALYSIS_CODE_NAME"

        If Index = 0 Then
            ' REAL_PERCENT_X holds a value scaled by 1000, so 12500 becomes 12.5 after the decimal
            ' division.
            strSQL &= ",CAST(T.REAL_PERCENT_X AS DECIMAL)/1000 as RULE_PERCENT,LTRIM(SUBSTRING(T.CYC_FROM_TO,13,12)) as RULE_ANALYSIS_CODE, T3.ANALYSIS_CD_NAME As RULE_ANALYSIS_CODE_NAME"
        End If

        strSQL &= " FROM EUROBS.REALLOCF A"
        ' All joins are LEFT joins, so a rule still lists when its cycle, account or analysis name
        ' is not found. Characters 2 to 4 of G03_DBKEY are matched against the leading part of
        ' each lookup key.
        strSQL &= " LEFT JOIN FMAVIEW.T79_VIEW_ALL_CO T79 ON T79_CO=SUBSTRING(A.G03_DBKEY,2,3) AND RTRIM(T79_KEY)=SUBSTRING(A.CYC_FROM_ACCOUNT,2,1)"
        ' Only ESPG01N rows whose characters 11 and 12 are '00' are joined for the account name.
        strSQL &= " LEFT JOIN EUROBS.ESPG01N D ON SUBSTRING(D.G01_DBKEY,1,3)=SUBSTRING(A.G03_DBKEY,2,3) AND SUBSTRING(D.G01_DBKEY,4,7)=SUBSTRING(A.ACCOUNT_IN_S,1,7) AND SUBSTRING(D.G01_DBKEY,11,2)='00'"
        strSQL &= " LEFT JOIN EUROBS.ESPG01N E ON SUBSTRING(E.G01_DBKEY,1,3)=SUBSTRING(A.G03_DBKEY,2,3) AND SUBSTRING(E.G01_DBKEY,4,7)=SUBSTRING(A.ACCOUNT_OUT_S,1,7) AND SUBSTRING(E.G01_DBKEY,11,2)='00'"
        strSQL &= " LEFT JOIN EUROBS.ESPG03D G03 On SUBSTRING(G03.G03_DBKEY,2,3)=SUBSTRING(A.REAL_LINK,1,3) And SUBSTRING(G03.G03_DBKEY,5,12)=SUBSTRING(A.REAL_LINK,4,12) And SUBSTRING(G03.ACCOUNT_PLUS,1,1) = '1'"

        If Index = 0 Then
            ' A percentage row belongs to a rule when it shares G03_DBKEY and the first nine
            ' characters of CYC_FROM_TO equal those of CYC_FROM_ACCOUNT. CopyRelatedData and
            ' DeleteRelatedData use the same prefix rule.
            strSQL &= " LEFT JOIN EUROBS.REALLOCT T ON T.G03_DBKEY=A.G03_DBKEY AND SUBSTRING(T.CYC_FROM_TO,1,9)=SUBSTRING(A.CYC_FROM_ACCOUNT,1,9)"
            strSQL &= " LEFT JOIN EUROBS.ESPG03D T3 ON SUBSTRING(T3.G03_DBKEY,2,3)=SUBSTRING(T.G03_DBKEY,2,3) AND SUBSTRING(T3.G03_DBKEY,5,12)=SUBSTRING(T.CYC_FROM_TO,13,12) AND SUBSTRING(T3.ACCOUNT_PLUS,1,1) = '1'"
        End If

        If DBKey.Length > 0 Then
            ' Single quotes are doubled so the key can sit inside the SQL literal.
            strSQL &= " WHERE A.G03_DBKEY='" & Replace(DBKey, "'", "''") & "'"
            ' Index 2 takes the linked rules and any other index takes the unlinked ones, so the
            ' lists split the rules on whether characters 4 to 15 of REAL_LINK are blank.
            If Index = 2 Then
                strSQL &= " AND LTRIM(SUBSTRING(A.REAL_LINK,4,12))<>''"
            Else
                strSQL &= " AND LTRIM(SUBSTRING(A.REAL_LINK,4,12))=''"
            End If
            strSQL &= " ORDER BY "

            If Index = 2 Then
                strSQL &= "REAL_LINK"
            Else
                strSQL &= "A.CYC_FROM_ACCOUNT, A.TO_ACCOUNT_S, A.ACCOUNT_IN_S, ACCOUNT_OUT_S"
                ' The rule analysis code only exists when Index 0 joined T, so only then is it
                ' used to order a rule's percentage rows.
                If Index = 0 Then
                    strSQL &= ", LTRIM(SUBSTRING(T.CYC_FROM_TO,13,12))"
                End If
            End If
        Else
            ' Without a key the query returns no rows but still gives the full column layout.
            strSQL &= " WHERE 1=2"
        End If

        Dim dvData As New DataView

        dvData = GetView(SQLSpecificDB(strSQL), True)

        ' Only Index 0 and 1 are rewritten, so the linked rules from Index 2 keep their raw
        ' values. "0.000000" and "9.999999" both count as no account. TO_ACCOUNT is always
        ' blanked. The other columns get the LGS literal in enquiry mode and a blank otherwise.
        If dvData.Count > 0 Then
            With dvData.Table
                For intRow As Integer = 0 To .Rows.Count - 1
                    If Index < 2 Then
                        If .Rows(intRow).Item("FROM_ACCOUNT").ToString = "0.000000" Or .Rows(intRow).Item("FROM_ACCOUNT").ToString = "9.999999" Then
                            If IsEnquiry Then
                                .Rows(intRow).Item("FROM_ACCOUNT") = LGS("litOthers", "OTHERS")
                            Else
                                .Rows(intRow).Item("FROM_ACCOUNT") = ""
                            End If
                        End If
                        If .Rows(intRow).Item("TO_ACCOUNT").ToString = "0.000000" Or .Rows(intRow).Item("TO_ACCOUNT").ToString = "9.999999" Then
                            .Rows(intRow).Item("TO_ACCOUNT") = ""
                        End If
                        If .Rows(intRow).Item("ACCOUNT_OUT").ToString = "0.000000" Or .Rows(intRow).Item("ACCOUNT_OUT").ToString = "9.999999" Then
                            If IsEnquiry Then
                                .Rows(intRow).Item("ACCOUNT_OUT") = LGS("litSame", "SAME")
                            Else
                                .Rows(intRow).Item("ACCOUNT_OUT") = ""
                            End If
                        End If
                        If .Rows(intRow).Item("ACCOUNT_IN").ToString = "0.000000" Or .Rows(intRow).Item("ACCOUNT_IN").ToString = "9.999999" Then
                            If IsEnquiry Then
                                .Rows(intRow).Item("ACCOUNT_IN") = LGS("litSame", "SAME")
                            Else
                                .Rows(intRow).Item("ACCOUNT_IN") = ""
                            End If
                        End If
                    End If
                Next
            End With
        End If

        Return dvData

    End Function

    ''' <summary>
    ''' Returns a token of the form ~name,type,size,column~ for one column. Every column uses
    ''' GetOLEDBVarChar as its type except ORDAT_SEQUENCE, which uses the fixed code 131. An unknown
    ''' column gives an empty string.
    ''' </summary>
    Private Function GetValue(ByVal ColName As String) As String

        Select Case ColName
            Case "G03_DBKEY" : GetValue = "~Key," & GetOLEDBVarChar & ",16,G03_DBKEY~"
            Case "CYC_FROM_ACCOUNT" : GetValue = "~FromAcc," & GetOLEDBVarChar & ",10,CYC_FROM_ACCOUNT~"
            Case "TO_ACCOUNT_S" : GetValue = "~ToAcc," & GetOLEDBVarChar & ",8,TO_ACCOUNT_S~"
            Case "ACCOUNT_IN_S" : GetValue = "~AccIn," & GetOLEDBVarChar & ",8,ACCOUNT_IN_S~"
            Case "ACCOUNT_OUT_S" : GetValue = "~AccOut," & GetOLEDBVarChar & ",8,ACCOUNT_OUT_S~"
            Case "REAL_LINK" : GetValue = "~Link," & GetOLEDBVarChar & ",16,REAL_LINK~"
            Case "TO_COMPANY_S" : GetValue = "~ToCo," & GetOLEDBVarChar & ",4,TO_COMPANY_S~"
            Case "TO_ACCOUNT_IN_S" : GetValue = "~ToAccIn," & GetOLEDBVarChar & ",8,TO_ACCOUNT_IN_S~"
            Case "TO_ACCOUNT_OUT_S" : GetValue = "~YoAccOut," & GetOLEDBVarChar & ",8,TO_ACCOUNT_OUT_S~"
            Case "AMENDED_DATE" : GetValue = "~Date," & GetOLEDBVarChar & ",8,AMENDED_DATE~"
            Case "AMENDED_TIME" : GetValue = "~Time," & GetOLEDBVarChar & ",6,AMENDED_TIME~"
            Case "AMENDED_BY_S" : GetValue = "~User," & GetOLEDBVarChar & ",4,AMENDED_BY_S~"
            Case "ORDAT_SEQUENCE" : GetValue = "~OrdatSequence," & CStr(OleDb.OleDbType.Numeric) & ",10,ORDAT_SEQUENCE~"
            Case Else : GetValue = ""
        End Select

    End Function

    Public Sub Initialise(ByVal CompanyNo As String)

        mstrCompanyNo = CompanyNo

    End Sub

    ''' <summary>
    ''' Builds the SELECT for one G03_DBKEY and, as a side effect, fills mstrColList and mstrValues
    ''' for InsertCmd. ORDAT_SEQUENCE is selected but kept out of those lists, so InsertCmd never
    ''' supplies it.
    ''' </summary>
    Public Function SelectCmd(ByVal connection As OleDb.OleDbConnection, ByVal transaction As OleDb.OleDbTransaction, _
                       Optional ByVal DBKey As String = "") As OleDb.OleDbCommand

        Dim cmdTmp As OleDb.OleDbCommand
        Dim strSQL As String

        mstrColList = "G03_DBKEY"
        mstrValues = GetValue("G03_DBKEY")

        mstrColList &= ",CYC_FROM_ACCOUNT"
        mstrValues &= "," & GetValue("CYC_FROM_ACCOUNT")

        mstrColList &= ",TO_ACCOUNT_S"
        mstrValues &= "," & GetValue("TO_ACCOUNT_S")

        mstrColList &= ",ACCOUNT_IN_S"
        mstrValues &= "," & GetValue("ACCOUNT_IN_S")

        mstrColList &= ",ACCOUNT_OUT_S"
        mstrValues &= "," & GetValue("ACCOUNT_OUT_S")

        mstrColList &= ",REAL_LINK"
        mstrValues &= "," & GetValue("REAL_LINK")

        mstrColList &= ",TO_COMPANY_S"
        mstrValues &= "," & GetValue("TO_COMPANY_S")

        mstrColList &= ",TO_ACCOUNT_IN_S"
        mstrValues &= "," & GetValue("TO_ACCOUNT_IN_S")

        mstrColList &= ",TO_ACCOUNT_OUT_S"
        mstrValues &= "," & GetValue("TO_ACCOUNT_OUT_S")

        mstrColList &= ",AMENDED_DATE"
        mstrValues &= "," & GetValue("AMENDED_DATE")

        mstrColList &= ",AMENDED_TIME"
        mstrValues &= "," & GetValue("AMENDED_TIME")

        mstrColList &= ",AMENDED_BY_S"
        mstrValues &= "," & GetValue("AMENDED_BY_S")

        ' The column order here matches value positions 0 to 11 written by InsertData, with
        ' ORDAT_SEQUENCE last at position 12.
        strSQL = "SELECT " & mstrColList & ", ORDAT_SEQUENCE FROM EUROBS.REALLOCF"

        If DBKey.Length > 0 Then
            strSQL &= " WHERE G03_DBKEY='" & Replace(DBKey, "'", "''") & "'"
        Else
            strSQL &= " WHERE 1=2"
        End If

        cmdTmp = New OleDb.OleDbCommand(SQLSpecificDB(strSQL), connection, transaction)
        GenerateParamsOleDbSQLCommand(cmdTmp)
        Return cmdTmp

    End Function

    Public Function InsertCmd(ByVal connection As OleDb.OleDbConnection, ByVal transaction As OleDb.OleDbTransaction) As OleDb.OleDbCommand

        Dim cmdTmp As OleDb.OleDbCommand
        Dim strSQL As String

        ' The column and value lists come from the most recent SelectCmd call.
        strSQL = "INSERT INTO EUROBS.REALLOCF " & _
    "(" & mstrColList & ")" & _
    " VALUES " & _
    "(" & mstrValues & ")"

        cmdTmp = New OleDb.OleDbCommand(SQLSpecificDB(strSQL), connection, transaction)
        GenerateParamsOleDbSQLCommand(cmdTmp)
        Return cmdTmp

    End Function

    Public Function UpdateCmd(ByVal connection As OleDb.OleDbConnection, ByVal transaction As OleDb.OleDbTransaction) As OleDb.OleDbCommand

        Dim cmdTmp As OleDb.OleDbCommand
        Dim strSQL As String

        ' Rewrites the editable columns of the single row found by ORDAT_SEQUENCE. G03_DBKEY,
        ' TO_COMPANY_S, TO_ACCOUNT_IN_S and TO_ACCOUNT_OUT_S are never written.
        strSQL = "UPDATE EUROBS.REALLOCF SET " & _
                 "CYC_FROM_ACCOUNT = " & GetValue("CYC_FROM_ACCOUNT") & "," & _
                 "TO_ACCOUNT_S = " & GetValue("TO_ACCOUNT_S") & "," & _
                 "ACCOUNT_IN_S = " & GetValue("ACCOUNT_IN_S") & "," & _
                 "ACCOUNT_OUT_S = " & GetValue("ACCOUNT_OUT_S") & "," & _
                 "REAL_LINK = " & GetValue("REAL_LINK") & "," & _
                 "AMENDED_DATE = " & GetValue("AMENDED_DATE") & "," & _
                 "AMENDED_TIME = " & GetValue("AMENDED_TIME") & "," & _
                 "AMENDED_BY_S = " & GetValue("AMENDED_BY_S") & _
                 " WHERE " & _
                 "ORDAT_SEQUENCE = " & GetValue("ORDAT_SEQUENCE")

        cmdTmp = New OleDb.OleDbCommand(SQLSpecificDB(strSQL), connection, transaction)
        GenerateParamsOleDbSQLCommand(cmdTmp)
        Return cmdTmp

    End Function

    Public Function DeleteCmd(ByVal connection As OleDb.OleDbConnection, ByVal transaction As OleDb.OleDbTransaction) As OleDb.OleDbCommand

        Dim cmdTmp As OleDb.OleDbCommand
        Dim strSQL As String

        ' Matches on ORDAT_SEQUENCE only. The linked REALLOCT rows are removed separately, by
        ' DeleteRelatedData through DeleteData.
        strSQL = "DELETE FROM EUROBS.REALLOCF WHERE ORDAT_SEQUENCE = " & GetValue("ORDAT_SEQUENCE")

        cmdTmp = New OleDb.OleDbCommand(SQLSpecificDB(strSQL), connection, transaction)
        GenerateParamsOleDbSQLCommand(cmdTmp)
        Return cmdTmp

    End Function

    ''' <summary>
    ''' Appends a new rule row to dt only, sends nothing to the database, logs the addition and
    ''' returns True.
    ''' </summary>
    Public Function InsertData(ByRef dt As DataTable, ByVal DBKey As String, ByVal DBKey2 As String, ByVal ToAcc As String, ByVal AccIn As String, ByVal AccOut As String, ByVal LinkTo As String, Optional ByVal FromUpdate As Boolean = False) As Boolean

        Dim blnOK As Boolean = False
        Dim strLinkToFrom As String = ""

        With dt
            ' Positions follow the SelectCmd column order. With FromUpdate a thirteenth slot is
            ' allocated and left Nothing, at the ORDAT_SEQUENCE position.
            Dim values(11) As Object

            If FromUpdate Then
                ReDim values(12)
            End If

            values(0) = DBKey
            values(1) = DBKey2
            values(2) = ToAcc
            values(3) = AccIn
            values(4) = AccOut
            values(5) = LinkTo
            ' The zero strings fill TO_COMPANY_S with 3 characters and TO_ACCOUNT_IN_S and
            ' TO_ACCOUNT_OUT_S with 7 each, all within the sizes given in GetValue.
            values(6) = StrDup(3, "0")
            values(7) = StrDup(7, "0")
            values(8) = StrDup(7, "0")
            ' The stamp is written as 8- and 6-digit strings, so 14:05:09 becomes "140509".
            values(9) = Today.ToString("yyyyMMdd")
            values(10) = TimeOfDay.ToString("HHmmss")
            values(11) = gApp.CurrentFMAUser.UserID

            .Rows.Add(values)

            blnOK = True

        End With

        ' Removing every "000" tells linked rules from unlinked ones. A REAL_LINK of "000" leaves
        ' nothing, so the account triple is logged. "001ABC" leaves text, so the part after the
        ' first three characters, "ABC", is logged.
        If LinkTo.Replace("000", "").Length > 0 Then
            strLinkToFrom = Mid(LinkTo, 4, LinkTo.Length - 3).Trim
        Else
            strLinkToFrom = ToAcc & " " & AccOut & " " & AccIn
        End If
        RaiseEvent AddToLog(clsLogANALYSIS.LogTypes.AddNew, DBKey2, "", strLinkToFrom)

        Return blnOK

    End Function

    ''' <summary>
    ''' Applies edits to the row of dt with the given ORDAT_SEQUENCE and returns True if anything
    ''' changed. Rows already marked deleted and rows with a null sequence are skipped, and the scan
    ''' stops at the first match.
    ''' </summary>
    Public Function UpdateData(ByVal connection As OleDb.OleDbConnection, ByVal transaction As OleDb.OleDbTransaction, ByRef dt As DataTable, ByVal OrdatSequence As Integer, ByVal DBKey As String, ByVal DBKey2 As String, ByVal ToAcc As String, ByVal AccIn As String, ByVal AccOut As String, ByVal LinkTo As String) As Boolean

        Dim blnChanged As Boolean = False
        Dim strCol As String = ""
        Dim strLinkFrom As String = ""
        Dim strLinkTo As String = ""
        Dim strValue As String = ""
        Dim strDBKey2Old As String = ""

        With dt
            For intRow As Integer = .Rows.Count - 1 To 0 Step -1
                If .Rows(intRow).RowState <> DataRowState.Deleted Then
                    If Not IsDBNull(.Rows(intRow).Item("ORDAT_SEQUENCE")) Then
                        If .Rows(intRow).Item("ORDAT_SEQUENCE") = OrdatSequence Then

                            ' The old key and the old link description are read before any column
                            ' is touched, so the log shows the previous state.
                            strDBKey2Old = .Rows(intRow)("CYC_FROM_ACCOUNT").ToString

                            If .Rows(intRow)("REAL_LINK").ToString.Replace("000", "").Length > 0 Then
                                strLinkFrom = .Rows(intRow)("REAL_LINK").ToString
                                strLinkFrom = Mid(strLinkFrom, 4, strLinkFrom.Length - 3).Trim
                            Else
                                strLinkFrom = .Rows(intRow)("TO_ACCOUNT_S").ToString & " " & .Rows(intRow)("ACCOUNT_OUT_S").ToString & " " & .Rows(intRow)("ACCOUNT_IN_S").ToString
                            End If

                            ' CYC_FROM_ACCOUNT is compared first, so a key change is seen before
                            ' any other column is written. The stored value is trimmed before the
                            ' comparison.
                            For intCol As Integer = 0 To 4
                                Select Case intCol
                                    Case 0 : strCol = "CYC_FROM_ACCOUNT" : strValue = DBKey2
                                    Case 1 : strCol = "TO_ACCOUNT_S" : strValue = ToAcc
                                    Case 2 : strCol = "ACCOUNT_IN_S" : strValue = AccIn
                                    Case 3 : strCol = "ACCOUNT_OUT_S" : strValue = AccOut
                                    Case 4 : strCol = "REAL_LINK" : strValue = LinkTo
                                End Select
                                If Not ValuesAreIdentical(.Rows(intRow).Item(strCol).ToString.Trim, strValue) Then
                                    ' A key change is handled as a delete plus an add. The
                                    ' percentage rows move to the new key, the old row is logged
                                    ' and marked deleted, and InsertData adds and logs a fresh row
                                    ' carrying all the new values. Its result is returned, so the
                                    ' remaining columns are not compared.
                                    If intCol = 0 Then
                                        CopyRelatedData(connection, transaction, DBKey, strDBKey2Old, DBKey2)
                                        RaiseEvent AddToLog(clsLogANALYSIS.LogTypes.Deleted, strDBKey2Old, strLinkFrom, "")
                                        .Rows(intRow).Delete()
                                        Return InsertData(dt, DBKey, DBKey2, ToAcc, AccIn, AccOut, LinkTo, True)
                                    Else
                                        ' The other columns are overwritten in place, and one
                                        ' amendment entry covering all of them is raised after the
                                        ' loop.
                                        .Rows(intRow).Item(strCol) = strValue
                                        blnChanged = True
                                    End If
                                End If
                            Next
                            If blnChanged Then
                                If LinkTo.Replace("000", "").Length > 0 Then
                                    strLinkTo = Mid(LinkTo, 4, LinkTo.Length - 3).Trim
                                Else
                                    strLinkTo = ToAcc & " " & AccOut & " " & AccIn
                                End If
                                RaiseEvent AddToLog(clsLogANALYSIS.LogTypes.Amendment, strDBKey2Old, strLinkFrom.Trim, strLinkTo)
                            End If
                            Return blnChanged
                        End If
                    End If
                End If
            Next
        End With

        Return blnChanged

    End Function

    ''' <summary>
    ''' Removes the rule with the given ORDAT_SEQUENCE. It logs the rule, deletes its REALLOCT rows
    ''' at once on the caller's transaction, then marks the table row deleted. Returns False when no
    ''' live row matches.
    ''' </summary>
    Public Function DeleteData(ByVal connection As OleDb.OleDbConnection, ByVal transaction As OleDb.OleDbTransaction, ByRef dt As DataTable, ByVal OrdatSequence As Integer) As Boolean

        Dim blnChanged As Boolean = False
        Dim strLinkFrom As String = ""
        Dim strDBKey2 As String = ""
        Dim strDBKey As String = ""

        With dt
            For intRow As Integer = .Rows.Count - 1 To 0 Step -1
                If .Rows(intRow).RowState <> DataRowState.Deleted Then
                    If Not IsDBNull(.Rows(intRow).Item("ORDAT_SEQUENCE")) Then
                        If .Rows(intRow).Item("ORDAT_SEQUENCE") = OrdatSequence Then

                            strDBKey2 = .Rows(intRow)("CYC_FROM_ACCOUNT").ToString

                            If .Rows(intRow)("REAL_LINK").ToString.Replace("000", "").Length > 0 Then
                                strLinkFrom = .Rows(intRow)("REAL_LINK").ToString
                                strLinkFrom = Mid(strLinkFrom, 4, strLinkFrom.Length - 3).Trim
                            Else
                                strLinkFrom = .Rows(intRow)("TO_ACCOUNT_S").ToString & " " & .Rows(intRow)("ACCOUNT_OUT_S").ToString & " " & .Rows(intRow)("ACCOUNT_IN_S").ToString
                            End If

                            RaiseEvent AddToLog(clsLogANALYSIS.LogTypes.Deleted, strDBKey2, strLinkFrom, "")

                            ' The key for the related delete is read from the row itself.
                            strDBKey = .Rows(intRow)("G03_DBKEY").ToString
                            DeleteRelatedData(connection, transaction, strDBKey, strDBKey2)

                            .Rows(intRow).Delete()
                            blnChanged = True
                            Exit For
                        End If
                    End If
                End If
            Next
        End With

        Return blnChanged

    End Function

    ''' <summary>
    ''' Moves one rule's percentage rows from FromKey to ToKey within DBKey. Each row is copied with
    ''' ToKey replacing the first nine characters of CYC_FROM_TO and characters 10 to 24 kept, then
    ''' the old rows are deleted. The insert must come before the delete, or nothing would be left
    ''' to copy.
    ''' </summary>
    Public Sub CopyRelatedData(ByVal connection As OleDb.OleDbConnection, ByVal transaction As OleDb.OleDbTransaction, ByVal DBKey As String, ByVal FromKey As String, ByVal ToKey As String)

        Dim strSQL As String

        ' FromKey is trimmed before it is matched against the nine-character prefix. ToKey is used
        ' untrimmed, so it needs exactly nine characters to keep the copied key layout.
        strSQL = "INSERT INTO EUROBS.REALLOCT (G03_DBKEY, CYC_FROM_TO, REAL_PERCENT_X) SELECT G03_DBKEY, '" & Replace(ToKey, "'", "''") & "' @@ SUBSTRING(CYC_FROM_TO,10,15), REAL_PERCENT_X FROM EUROBS.REALLOCT WHERE G03_DBKEY='" & Replace(DBKey, "'", "''") & "' AND SUBSTRING(CYC_FROM_TO,1,9)='" & FromKey.Trim.Replace("'", "''") & "' ORDER BY ORDAT_SEQUENCE;"
        strSQL &= "DELETE FROM EUROBS.REALLOCT WHERE G03_DBKEY='" & Replace(DBKey, "'", "''") & "' AND SUBSTRING(CYC_FROM_TO,1,9)='" & FromKey.Trim.Replace("'", "''") & "';"

        ' Both statements are wrapped in one BEGIN...END block, so a single call runs them on the
        ' caller's transaction.
        strSQL = "BEGIN " & strSQL & " END;"

        Dim strSQLTmp As String = SQLSpecificDB(strSQL)
        Dim strError As String = ""

        ExecuteSQL(strSQLTmp, strError, connection, transaction)
        If Not String.IsNullOrEmpty(strError) Then Throw New Exception(strError)

    End Sub

    ''' <summary>
    ''' Deletes the REALLOCT rows of one rule, matched by G03_DBKEY and the trimmed nine-character
    ''' prefix, on the caller's connection and transaction.
    ''' </summary>
    Public Sub DeleteRelatedData(ByVal connection As OleDb.OleDbConnection, ByVal transaction As OleDb.OleDbTransaction, ByVal DBKey As String, ByVal DBKey2 As String)

        Dim strSQL As String

        strSQL = "DELETE FROM EUROBS.REALLOCT WHERE G03_DBKEY='" & Replace(DBKey, "'", "''") & "' AND SUBSTRING(CYC_FROM_TO,1,9)='" & DBKey2.Trim.Replace("'", "''") & "'"

        Dim strSQLTmp As String = SQLSpecificDB(strSQL)
        Dim strError As String = ""

        ExecuteSQL(strSQLTmp, strError, connection, transaction)
        If Not String.IsNullOrEmpty(strError) Then Throw New Exception(strError)

    End Sub

End Class
