Public Class clsLogEnquiry
    ''' <summary>
    ''' The numeric values must match the CODE strings returned by GetMasterData, because LogData
    ''' converts the selected code straight into this enum.
    ''' </summary>
    Public Enum mLogData
        Nominals = 1
        Subledgers = 2
        FixedAssets = 3
        CostCentres = 4
        Projects = 5
        A_Codes = 6
        Company = 7
    End Enum
    Private mstrCompany As String = ""
    ''' <summary>
    ''' The enquiry control whose combos, text boxes and date pickers supply every filter and choice
    ''' that GetLogData reads.
    ''' </summary>
    Private mParent As ucLogEnquiry
    ''' <summary>
    ''' Decoders for stored field codes and values: accounts are used for Nominals, Subledgers and
    ''' Company, assets for FixedAssets, and analysis for the remaining types.
    ''' </summary>
    Private mLogAccounts As clsLogACCOUNTS
    Private mLogAnalysis As clsLogANALYSIS
    Private mLogAssets As clsLogASSETS
    ''' <summary>
    ''' The master-data combo must hold one of the codes from GetMasterData; a Nothing SelectedValue
    ''' makes ToString throw.
    ''' </summary>
    Public ReadOnly Property LogData As mLogData
        Get
            Return CInt(mParent.tjcboMasterData.SelectedValue.ToString)
        End Get
    End Property
    ''' <summary>
    ''' Must be called before GetLogData or GetUsers, which read mParent and mstrCompany and use the
    ''' three decoders created here. Parent is taken as Object and converted to ucLogEnquiry when it
    ''' is assigned.
    ''' </summary>
    Public Sub Initialise(ByVal Parent As Object, ByVal Company As String)
        mParent = Parent
        mstrCompany = Company
        mLogAccounts = New clsLogACCOUNTS
        mLogAnalysis = New clsLogANALYSIS
        mLogAssets = New clsLogASSETS
    End Sub
    ''' <summary>
    ''' Builds one SQL query for the selected master-data type and filters, fetches it, then
    ''' rewrites the table's rows in place so that the raw keys, codes and values become display
    ''' text. The returned view shares that edited table.
    ''' </summary>
    Public Function GetLogData() As DataView
        Dim strSQL As String
        Dim strLogType As String
        Dim strFieldData As String
        Dim strLog As String

        Dim dvLog As DataView
        ' Kept so that, during post-processing, rows whose UPDATE_TYPE equals this text can be
        ' recognised as additions. This only works because the CASE below builds its text from the
        ' same LGS call.
        strLogType = LGS("litAdded", "Added")
        ' UPDATE_AT is a null text column that is filled with the formatted timestamp for every
        ' row. UPDATE_TYPE codes 0, 1 and 9 become readable text, and any other code yields NULL.
        strSQL = "SELECT LA.UPDATED_AT,CAST(NULL as varchar) as UPDATE_AT,LA.UPDATED_BY_ID,LA.UPDATED_BY_NAME," & _
                "CASE LA.UPDATE_TYPE WHEN 0 THEN '" & LGS("litAdded", "Added") & "' WHEN 1 Then '" & LGS("litAmended", "Amended") & _
                "' WHEN 9 THEN '" & LGS("litDeleted", "Deleted") & "' END as UPDATE_TYPE"
        With mParent
            Select Case LogData
                Case mLogData.FixedAssets
                    ' DATA_TYPE and the FROM_NUMBER and TO_NUMBER columns are only selected here,
                    ' and post-processing needs them to turn asset values into dates or numbers.
                    strSQL = strSQL & ",LA.ASSET_LEDGER, LA.ASSET_NUMBER, LA.DATA_FIELD,LA.DATA_TYPE, LA.FROM_DATA, LA.FROM_NUMBER, LA.TO_DATA, LA.TO_NUMBER"
                    strSQL = strSQL & " FROM EUROBS.LOG_ASSETS LA" & _
                    " WHERE COMPANY='" & mstrCompany.Replace("'", "''") & "'"

                    ' The asset-number filter is applied only when a ledger is also chosen, so a
                    ' typed asset number with no ledger is ignored.
                    If .tjcboLedger.SelectedValue IsNot Nothing Then
                        strSQL = strSQL & " AND LA.ASSET_LEDGER='" & .tjcboLedger.SelectedValue.ToString.Trim.Replace("'", "''") & "'"
                        If .tjtxtAsset.Text.Trim.Length > 0 Then
                            strSQL = strSQL & " AND LA.ASSET_NUMBER='" & .tjtxtAsset.Text.Trim.Replace("'", "''") & "'"
                        End If
                    End If

                ' These three types share one log table. Company gets no ACCOUNT_NO column, so
                ' post-processing decodes ACCOUNT_NO only for Nominals and Subledgers.
                Case mLogData.Nominals, mLogData.Subledgers, mLogData.Company
                    If LogData <> mLogData.Company Then
                        strSQL = strSQL & ",LA.DATA_KEY as ACCOUNT_NO"
                    End If
                    ' DATA_FIELD is cast to text so the column can later be overwritten with the
                    ' field description rather than keep its stored code.
                    strSQL = strSQL & ",LA.DATA_FILE, CAST(LA.DATA_FIELD as varchar) as DATA_FIELD, LA.FROM_DATA, LA.TO_DATA"

                    strSQL = strSQL & " FROM EUROBS.LOG_ACCOUNTS LA" & _
                        " WHERE COMPANY='" & mstrCompany.Replace("'", "''") & "'"

                    If LogData = mLogData.Company Then
                        strSQL = strSQL & " AND LA.DATA_FILE=4"

                    ElseIf LogData = mLogData.Nominals Then
                        strSQL = strSQL & " AND LA.DATA_FILE=1"
                        If .tjtxtNominal.Text.Trim.Length > 0 Then
                            ' Dots are removed from the entered account before it is compared with
                            ' the first seven characters of the key, so "123.4567" matches a key
                            ' that starts with "1234567".
                            strSQL = strSQL & " AND SUBSTR(LA.DATA_KEY, 1, 7)='" & .tjtxtNominal.Text.Trim.Replace(".", "").Replace("'", "''") & "'"
                        End If
                    Else
                        strSQL = strSQL & " AND LA.DATA_FILE IN (2,3)"
                        If .tjtxtSubledger.Text.Trim.Length > 0 Then
                            strSQL = strSQL & " AND SUBSTR(LA.DATA_KEY, 1, 7)='" & .tjtxtSubledger.Text.Trim.Replace(".", "").Replace("'", "''") & "'"
                        End If
                    End If

                Case mLogData.CostCentres, mLogData.Projects, mLogData.A_Codes
                    ' The data file number is a per-type base of 10, 20 or 30, plus the numeric
                    ' tab value when one is chosen. For example, Projects with tab 4 queries
                    ' DATA_FILE 24.
                    Dim intDataFile As Integer = 0
                    If LogData = mLogData.CostCentres Then
                        strSQL = strSQL & ",LA.DATA_KEY as COST_CENTRE"
                        intDataFile = clsLogANALYSIS.LogFiles.CostCentre
                    ElseIf LogData = mLogData.Projects Then
                        strSQL = strSQL & ",LA.DATA_KEY as PROJECT"
                        intDataFile = clsLogANALYSIS.LogFiles.Project
                    ElseIf LogData = mLogData.A_Codes Then
                        strSQL = strSQL & ",LA.DATA_KEY as A_CODE"
                        intDataFile = clsLogANALYSIS.LogFiles.ACode
                    End If

                    ' With no tab chosen, the generic field, from and to layout is used. Each tab
                    ' instead renames the key column and adds NULL text placeholder columns that
                    ' post-processing fills after it splits the key.
                    If .tjcboTabbedData.SelectedValue Is Nothing Then
                        strSQL = strSQL & ",LA.DATA_FIELD_KEY as DATA_FIELD, LA.FROM_DATA, LA.TO_DATA"
                    Else
                        If IsNumericTJ(.tjcboTabbedData.SelectedValue) Then
                            intDataFile = intDataFile + CInt(.tjcboTabbedData.SelectedValue)
                            If CInt(.tjcboTabbedData.SelectedValue) = 3 Then
                                strSQL = strSQL & ",LA.DATA_FIELD_KEY as ACCOUNT_NO,CAST(NULL as varchar) TO_CODE,LA.FROM_DATA, LA.TO_DATA"
                            ElseIf CInt(.tjcboTabbedData.SelectedValue) = 4 Then
                                strSQL = strSQL & ",LA.DATA_FIELD_KEY as CYCLE,CAST(NULL as varchar) FROM_ACCOUNT,LA.FROM_DATA, LA.TO_DATA"
                            ElseIf CInt(.tjcboTabbedData.SelectedValue) = 5 Then
                                strSQL = strSQL & ",LA.DATA_FIELD_KEY as CYCLE,CAST(NULL as varchar) FROM_ACCOUNT,CAST(NULL as varchar) ANALYSIS_CODE,LA.FROM_DATA, LA.TO_DATA"
                            ElseIf CInt(.tjcboTabbedData.SelectedValue) = 2 Then
                                ' The BMU tab selects only the key, with no FROM_DATA or TO_DATA,
                                ' and no post-processing branch handles tab 2.
                                strSQL = strSQL & ",LA.DATA_FIELD_KEY as BMU"
                            ElseIf CInt(.tjcboTabbedData.SelectedValue) = 1 Then
                                strSQL = strSQL & ",LA.DATA_FIELD_KEY as BCU, LA.FROM_DATA, LA.TO_DATA"
                            End If
                        End If
                    End If
                    strSQL = strSQL & " FROM EUROBS.LOG_ANALYSIS LA" & _
                        " WHERE COMPANY='" & mstrCompany.Replace("'", "''") & "' AND LA.DATA_FILE=" & intDataFile

                    If LogData = mLogData.CostCentres Then
                        If .tjtxtCostCentre.Text.Trim.Length > 0 Then
                            strSQL = strSQL & " AND LA.DATA_KEY='" & .tjtxtCostCentre.Text.Trim.Replace("'", "''") & "'"
                        End If
                    ElseIf LogData = mLogData.Projects Then
                        If .tjtxtProject.Text.Trim.Length > 0 Then
                            strSQL = strSQL & " AND LA.DATA_KEY='" & .tjtxtProject.Text.Trim.Replace("'", "''") & "'"
                        End If
                    ElseIf LogData = mLogData.A_Codes Then
                        If .tjtxtACode.Text.Trim.Length > 0 Then
                            strSQL = strSQL & " AND LA.DATA_KEY='" & .tjtxtACode.Text.Trim.Replace("'", "''") & "'"
                        End If
                    End If
            End Select
            ' The from date is inclusive. The to date is moved one day later and compared with
            ' less-than, so every change made during the whole to day is included: a to date of
            ' the 31st keeps rows before the 1st of the next month.
            If .tjdatFromDate.ValueIsDbNull = False Then
                strSQL = strSQL & " AND LA.UPDATED_AT>=" & CDateSQL(.tjdatFromDate.Value, True)
            End If
            If .tjdatToDate.ValueIsDbNull = False Then
                strSQL = strSQL & " AND LA.UPDATED_AT<" & CDateSQL(DateAdd(DateInterval.Day, 1, .tjdatToDate.Value), True)
            End If
            If .tjcboUser.SelectedValue IsNot Nothing Then
                strSQL = strSQL & " AND LA.UPDATED_BY_ID='" & .tjcboUser.SelectedValue.ToString.Trim.Replace("'", "''") & "'"
            End If

            ' When FMADevMode is 0, only rows with UPDATED_TJ equal to 0 are returned.
            If gApp.FMADevMode = 0 Then
                strSQL = strSQL & " AND LA.UPDATED_TJ=0"
            End If

            ' Newest changes come first. The post-processing loop below keeps this order because
            ' it walks the table rows by index.
            strSQL = strSQL & " ORDER BY LA.UPDATED_AT DESC"
        End With

        dvLog = GetView(SQLSpecificDB(strSQL))

        If dvLog.Count > 0 Then
            Dim dt As DataTable

            dt = dvLog.Table
            ' Rows are edited through the underlying table. Values written here replace the
            ' fetched ones, so each column written must accept text.
            For intRow As Integer = 0 To dt.Rows.Count - 1
                ' For assets, type "D" values are converted with DateFromFMA and empty values
                ' become "". For other types, when either number column has content, the numbers
                ' are copied into FROM_DATA and TO_DATA so the generic decoding below works on
                ' them.
                If LogData = mLogData.FixedAssets Then
                    If CNullStr(dt.Rows(intRow)("DATA_TYPE")) = "D" Then
                        If CNullStr(dt.Rows(intRow)("FROM_DATA")).Length > 0 Then
                            dt.Rows(intRow)("FROM_DATA") = DateFromFMA(dt.Rows(intRow)("FROM_DATA"))
                        Else
                            dt.Rows(intRow)("FROM_DATA") = ""
                        End If
                        If CNullStr(dt.Rows(intRow)("TO_DATA")).Length > 0 Then
                            dt.Rows(intRow)("TO_DATA") = DateFromFMA(dt.Rows(intRow)("TO_DATA"))
                        Else
                            dt.Rows(intRow)("TO_DATA") = ""
                        End If
                    ElseIf CNullStr(dt.Rows(intRow)("FROM_NUMBER")).Length > 0 Or CNullStr(dt.Rows(intRow)("TO_NUMBER")).Length > 0 Then
                        dt.Rows(intRow)("FROM_DATA") = CNullStr(dt.Rows(intRow)("FROM_NUMBER"))
                        dt.Rows(intRow)("TO_DATA") = CNullStr(dt.Rows(intRow)("TO_NUMBER"))
                    End If
                End If
                ' Generic path: every account and asset type, plus the analysis types when no tab
                ' is chosen. Analysis rows with a tab fall through to the layout-specific branches
                ' further down.
                If LogData = mLogData.FixedAssets Or LogData = mLogData.Nominals Or LogData = mLogData.Subledgers Or LogData = mLogData.Company Or _
                    (LogData = mLogData.CostCentres AndAlso mParent.tjcboTabbedData.SelectedValue Is Nothing) Or _
                    (LogData = mLogData.Projects AndAlso mParent.tjcboTabbedData.SelectedValue Is Nothing) Or _
                    (LogData = mLogData.A_Codes AndAlso mParent.tjcboTabbedData.SelectedValue Is Nothing) Then
                    If LogData = mLogData.Nominals Or LogData = mLogData.Subledgers Then
                        dt.Rows(intRow)("ACCOUNT_NO") = DecodeAccountNumber(CNullStr(dt.Rows(intRow)("ACCOUNT_NO")))
                    End If
                    ' Rows with no DATA_FIELD show "-" in the field, from and to columns instead
                    ' of being decoded.
                    If CNullStr(dt.Rows(intRow)("DATA_FIELD")).Length > 0 Then
                        ' From and to values are decoded by the type's GetValue using the raw
                        ' DATA_FIELD code. This must happen before DATA_FIELD is replaced with its
                        ' description a few steps later, or GetValue would receive the
                        ' description.
                        For I = 1 To 2
                            If I = 1 Then
                                strFieldData = CNullStr(dt.Rows(intRow)("FROM_DATA"))
                            Else
                                strFieldData = CNullStr(dt.Rows(intRow)("TO_DATA"))
                            End If
                            If strFieldData.Length > 0 Then
                                If LogData = mLogData.FixedAssets Then
                                    strFieldData = mLogAssets.GetValue(dt.Rows(intRow)("DATA_FIELD"), strFieldData)
                                ElseIf LogData = mLogData.Nominals Or LogData = mLogData.Subledgers Or LogData = mLogData.Company Then
                                    strFieldData = mLogAccounts.GetValue(dt.Rows(intRow)("DATA_FIELD"), strFieldData)
                                Else
                                    strFieldData = mLogAnalysis.GetValue(dt.Rows(intRow)("DATA_FIELD"), strFieldData)
                                End If
                                If I = 1 Then
                                    dt.Rows(intRow)("FROM_DATA") = strFieldData
                                Else
                                    dt.Rows(intRow)("TO_DATA") = strFieldData
                                End If
                            End If
                        Next
                        If LogData = mLogData.FixedAssets Then
                            strFieldData = mLogAssets.GetDataField(dt.Rows(intRow)("DATA_FIELD"))
                        ElseIf LogData = mLogData.Nominals Or LogData = mLogData.Subledgers Or LogData = mLogData.Company Then
                            ' The accounts decoder also takes DATA_FILE, because the same
                            ' DATA_FIELD code is looked up together with the file it came from.
                            strFieldData = mLogAccounts.GetDataField(dt.Rows(intRow)("DATA_FILE"), dt.Rows(intRow)("DATA_FIELD"))
                        Else
                            strFieldData = mLogAnalysis.GetDataField(dt.Rows(intRow)("DATA_FIELD"))
                        End If
                        dt.Rows(intRow)("DATA_FIELD") = strFieldData
                        ' For additions there is no previous value, so FROM_DATA shows "-"
                        ' whatever the decoder returned.
                        If dt.Rows(intRow)("UPDATE_TYPE") = strLogType Then
                            dt.Rows(intRow)("FROM_DATA") = "-"
                        End If
                    Else
                        dt.Rows(intRow)("DATA_FIELD") = "-"
                        dt.Rows(intRow)("FROM_DATA") = "-"
                        dt.Rows(intRow)("TO_DATA") = "-"
                    End If
                ElseIf LogData = mLogData.CostCentres Or LogData = mLogData.Projects Or LogData = mLogData.A_Codes Then
                    ' Tab 3 keys start with a seven-character account, where "9999999" is shown as
                    ' ALL, and the rest, trimmed, goes to TO_CODE. Keys of seven characters or
                    ' fewer are left as they are. Numeric from and to values pass through
                    ' NumberFromFMA with 3 and are shown with three decimals.
                    If CInt(mParent.tjcboTabbedData.SelectedValue) = 3 Then
                        strFieldData = CNullStr(dt.Rows(intRow)("ACCOUNT_NO"))
                        If strFieldData.Length > 7 Then
                            If Mid(strFieldData, 1, 7) = "9999999" Then
                                dt.Rows(intRow)("ACCOUNT_NO") = "ALL"
                            Else
                                dt.Rows(intRow)("ACCOUNT_NO") = DecodeAccountNumber(Mid(strFieldData, 1, 7))
                            End If
                            dt.Rows(intRow)("TO_CODE") = Mid(strFieldData, 8, Len(strFieldData) - 7).Trim
                        End If
                        strFieldData = CNullStr(dt.Rows(intRow)("FROM_DATA"))
                        If IsNumericTJ(strFieldData) Then
                            dt.Rows(intRow)("FROM_DATA") = Format(CDec(NumberFromFMA(strFieldData, 3)), "0.000")
                        End If
                        strFieldData = CNullStr(dt.Rows(intRow)("TO_DATA"))
                        If IsNumericTJ(strFieldData) Then
                            dt.Rows(intRow)("TO_DATA") = Format(CDec(NumberFromFMA(strFieldData, 3)), "0.000")
                        End If
                    ElseIf CInt(mParent.tjcboTabbedData.SelectedValue) = 4 Then
                        strFieldData = CNullStr(dt.Rows(intRow)("CYCLE"))
                        ' Tab 4 keys need at least nine characters: character 2 becomes CYCLE and
                        ' characters 3 to 9 are the from-account. When that account is "0000000",
                        ' FROM_ACCOUNT shows "-" and the first three characters are dropped from
                        ' the from and to values.
                        If strFieldData.Length >= 9 Then
                            dt.Rows(intRow)("CYCLE") = Mid(strFieldData, 2, 1)
                            If Mid(strFieldData, 3, 7) = "0000000" Then
                                dt.Rows(intRow)("FROM_ACCOUNT") = "-"
                                strFieldData = CNullStr(dt.Rows(intRow)("FROM_DATA"))
                                If strFieldData.Length > 3 Then
                                    dt.Rows(intRow)("FROM_DATA") = Mid(strFieldData, 4, Len(strFieldData) - 3).Trim
                                End If
                                strFieldData = CNullStr(dt.Rows(intRow)("TO_DATA"))
                                If strFieldData.Length > 3 Then
                                    dt.Rows(intRow)("TO_DATA") = Mid(strFieldData, 4, Len(strFieldData) - 3).Trim
                                End If
                            Else
                                If Mid(strFieldData, 3, 7) = "9999999" Then
                                    dt.Rows(intRow)("FROM_ACCOUNT") = LGS("litOthers", "OTHERS")
                                Else
                                    dt.Rows(intRow)("FROM_ACCOUNT") = DecodeAccountNumber(Mid(strFieldData, 3, 7))
                                End If
                                ' Otherwise each value holds three seven-character accounts at
                                ' positions 1, 9 and 17. For example, "1234567 7654321 0000000"
                                ' becomes the first two decoded accounts followed by SAME.
                                ' "9999999" in the first slot shows OTHERS, and "0000000" in the
                                ' other two shows SAME.
                                For I = 1 To 2
                                    strLog = ""
                                    If I = 1 Then
                                        strFieldData = CNullStr(dt.Rows(intRow)("FROM_DATA"))
                                    Else
                                        strFieldData = CNullStr(dt.Rows(intRow)("TO_DATA"))
                                    End If
                                    If strFieldData.Length > 0 Then
                                        If Mid(strFieldData, 1, 7) = "9999999" Then
                                            strLog = LGS("litOthers", "OTHERS") & ", "
                                        Else
                                            strLog = DecodeAccountNumber(Mid(strFieldData, 1, 7)) & ", "
                                        End If
                                        If Mid(strFieldData, 9, 7) = "0000000" Then
                                            strLog = strLog & LGS("litSame", "SAME") & ", "
                                        Else
                                            strLog = strLog & DecodeAccountNumber(Mid(strFieldData, 9, 7)) & ", "
                                        End If
                                        If Mid(strFieldData, 17, 7) = "0000000" Then
                                            strLog = strLog & LGS("litSame", "SAME")
                                        Else
                                            strLog = strLog & DecodeAccountNumber(Mid(strFieldData, 17, 7))
                                        End If
                                        If I = 1 Then
                                            dt.Rows(intRow)("FROM_DATA") = strLog
                                        Else
                                            dt.Rows(intRow)("TO_DATA") = strLog
                                        End If
                                    End If
                                Next
                            End If
                        End If
                    ElseIf CInt(mParent.tjcboTabbedData.SelectedValue) = 5 Then
                        strFieldData = CNullStr(dt.Rows(intRow)("CYCLE"))
                        ' Tab 5 keys need at least twelve characters: character 2 is CYCLE,
                        ' characters 3 to 9 are the account, and a "9999999" or non-numeric
                        ' account shows OTHERS. Everything from position 13, trimmed, is the
                        ' analysis code, because Mid returns only what remains when the count runs
                        ' past the end.
                        If strFieldData.Length >= 12 Then
                            dt.Rows(intRow)("CYCLE") = Mid(strFieldData, 2, 1)
                            If Mid(strFieldData, 3, 7) = "9999999" Or Not IsNumericTJ(Mid(strFieldData, 3, 7)) Then
                                dt.Rows(intRow)("FROM_ACCOUNT") = LGS("litOthers", "OTHERS")
                            Else
                                dt.Rows(intRow)("FROM_ACCOUNT") = DecodeAccountNumber(Mid(strFieldData, 3, 7))
                            End If
                            dt.Rows(intRow)("ANALYSIS_CODE") = Mid(strFieldData, 13, Len(strFieldData)).Trim
                        End If
                        strFieldData = CNullStr(dt.Rows(intRow)("FROM_DATA"))
                        If IsNumericTJ(strFieldData) Then
                            dt.Rows(intRow)("FROM_DATA") = Format(CDec(NumberFromFMA(strFieldData, 3)), "0.000")
                        End If
                        strFieldData = CNullStr(dt.Rows(intRow)("TO_DATA"))
                        If IsNumericTJ(strFieldData) Then
                            dt.Rows(intRow)("TO_DATA") = Format(CDec(NumberFromFMA(strFieldData, 3)), "0.000")
                        End If
                    ElseIf CInt(mParent.tjcboTabbedData.SelectedValue) = 1 Then
                        ' Tab 1 values hold three six-character numbers at positions 1, 8 and 15.
                        ' Each one passes through NumberFromFMA with 3 and is shown as 0.000, and
                        ' the three are joined with commas.
                        For I = 1 To 2
                            strLog = ""
                            If I = 1 Then
                                strFieldData = CNullStr(dt.Rows(intRow)("FROM_DATA"))
                            Else
                                strFieldData = CNullStr(dt.Rows(intRow)("TO_DATA"))
                            End If
                            If strFieldData.Length > 0 Then
                                strLog = Format(CDec(NumberFromFMA(Mid(strFieldData, 1, 6), 3)), "0.000") & ", "
                                strLog = strLog & Format(CDec(NumberFromFMA(Mid(strFieldData, 8, 6), 3)), "0.000") & ", "
                                strLog = strLog & Format(CDec(NumberFromFMA(Mid(strFieldData, 15, 6), 3)), "0.000")
                                If I = 1 Then
                                    dt.Rows(intRow)("FROM_DATA") = strLog
                                Else
                                    dt.Rows(intRow)("TO_DATA") = strLog
                                End If
                            End If
                        Next
                    End If
                End If
                ' Runs for every row, whatever the type, and fills the placeholder column with the
                ' UI date format plus hours and minutes.
                dt.Rows(intRow)("UPDATE_AT") = Format(dt.Rows(intRow)("UPDATED_AT"), GetUIDateFormatstr() & " HH:mm")
            Next
            dt = Nothing
        End If
        Return dvLog
    End Function
    ''' <summary>
    ''' Only the first character is examined: 1, 2 and 3 map to status text, and any other value,
    ''' including an empty string, is returned unchanged.
    ''' </summary>
    Private Function GetStatus(ByVal Status As String) As String
        If Mid(Status, 1, 1) = "1" Then
            Return LGS("litFMAStatusNormal", "Normal")
        ElseIf Mid(Status, 1, 1) = "2" Then
            Return LGS("litFMAStatusClosed", "Closed")
        ElseIf Mid(Status, 1, 1) = "3" Then
            Return LGS("litFMAStatusInactive", "Inactive")
        Else
            Return Status
        End If
    End Function
    ''' <summary>
    ''' Supplies the master-data combo, whose CODE strings 1 to 7 are converted into mLogData by
    ''' LogData. Each literal row is unioned, and the union is wrapped in the derived table mdv so a
    ''' single ORDER BY sorts all of it.
    ''' </summary>
    Public Function GetMasterData() As DataTable
        Dim strSQL As String

        strSQL = "SELECT CODE, NAME FROM ("
        strSQL = strSQL & "SELECT '1' as CODE,'" & LGS("litNominalAccount", "Nominal Account") & "' as NAME"
        ' On the HOST_HPUX host type every literal SELECT gets FROM DUAL; on other hosts the
        ' SELECT has no FROM clause.
        If gApp.HostType = HostTypes.HOST_HPUX Then
            strSQL = strSQL & " FROM DUAL"
        End If
        strSQL = strSQL & " UNION SELECT '2' as CODE,'" & LGS("litSubledgerAccount", "Subledger Account") & "' as NAME"
        If gApp.HostType = HostTypes.HOST_HPUX Then
            strSQL = strSQL & " FROM DUAL"
        End If
        strSQL = strSQL & " UNION SELECT '3' as CODE,'" & LGS("litFixedAsset", "Fixed Asset") & "' as NAME"
        If gApp.HostType = HostTypes.HOST_HPUX Then
            strSQL = strSQL & " FROM DUAL"
        End If
        strSQL = strSQL & " UNION SELECT '4' as CODE,'" & LGS("litCostCentre", "Cost Centre") & "' as NAME"
        If gApp.HostType = HostTypes.HOST_HPUX Then
            strSQL = strSQL & " FROM DUAL"
        End If
        strSQL = strSQL & " UNION SELECT '5' as CODE,'" & LGS("litProject", "Project") & "' as NAME"
        If gApp.HostType = HostTypes.HOST_HPUX Then
            strSQL = strSQL & " FROM DUAL"
        End If
        strSQL = strSQL & " UNION SELECT '6' as CODE,'" & LGS("litACode", "A-Code") & "' as NAME"
        If gApp.HostType = HostTypes.HOST_HPUX Then
            strSQL = strSQL & " FROM DUAL"
        End If
        strSQL = strSQL & " UNION SELECT '7' as CODE,'" & LGS("litFMACompany", "FMA Company") & "' as NAME"
        If gApp.HostType = HostTypes.HOST_HPUX Then
            strSQL = strSQL & " FROM DUAL"
        End If
        strSQL = strSQL & ") mdv ORDER BY CODE"

        Return GetView(SQLSpecificDB(strSQL)).Table
    End Function
    ''' <summary>
    ''' Supplies the tab combo for the analysis types. CODE is the tab value that GetLogData adds to
    ''' the data file base and uses to choose the column layout, while SORT_TYPE fixes the display
    ''' order as 3, 4, 5, 2, 1, independent of CODE.
    ''' </summary>
    Public Function GetACodeData() As DataTable
        Dim strSQL As String

        strSQL = "SELECT CODE, NAME FROM ("
        strSQL = strSQL & "SELECT 1 as SORT_TYPE, '3' as CODE,'" & LGS("litAutoAllocations", "Auto Allocations") & "' as NAME"
        If gApp.HostType = HostTypes.HOST_HPUX Then
            strSQL = strSQL & " FROM DUAL"
        End If
        strSQL = strSQL & " UNION SELECT 2 as SORT_TYPE, '4' as CODE,'" & LGS("litReallocations", "Reallocations") & "' as NAME"
        If gApp.HostType = HostTypes.HOST_HPUX Then
            strSQL = strSQL & " FROM DUAL"
        End If
        ' This row shares the Reallocations text with code 4, but the " %" suffix and its own code
        ' keep UNION from merging the two rows.
        strSQL = strSQL & " UNION SELECT 3 as SORT_TYPE, '5' as CODE,'" & LGS("litReallocations", "Reallocations") & " %' as NAME"
        If gApp.HostType = HostTypes.HOST_HPUX Then
            strSQL = strSQL & " FROM DUAL"
        End If
        strSQL = strSQL & " UNION SELECT 4 as SORT_TYPE, '2' as CODE,'" & LGS("litBMUReporting", "BMU Reporting") & "' as NAME"
        If gApp.HostType = HostTypes.HOST_HPUX Then
            strSQL = strSQL & " FROM DUAL"
        End If
        strSQL = strSQL & " UNION SELECT 5 as SORT_TYPE, '1' as CODE,'" & LGS("litBCUReporting", "BCU Reporting") & "' as NAME"
        If gApp.HostType = HostTypes.HOST_HPUX Then
            strSQL = strSQL & " FROM DUAL"
        End If
        strSQL = strSQL & ") mdv ORDER BY SORT_TYPE, CODE"

        Return GetView(SQLSpecificDB(strSQL)).Table
    End Function
    ''' <summary>
    ''' Supplies the user combo for the current company, ordered by code. The trimmed CODE is the
    ''' value GetLogData compares with UPDATED_BY_ID, so Initialise must have set the company first.
    ''' </summary>
    Public Function GetUsers() As DataTable
        Dim strSQL As String

        strSQL = "SELECT CODE, NAME FROM ("
        strSQL = strSQL & "SELECT RTRIM(TT4_P1) as CODE, TT4_NAME as NAME" & _
                          " FROM FMAVIEW.TT4_VIEW_ALL_CO WHERE TT4_CO='" & mstrCompany.Replace("'", "''") & "'"
        strSQL = strSQL & ") mdv ORDER BY CODE"

        Return GetView(SQLSpecificDB(strSQL)).Table
    End Function
End Class
