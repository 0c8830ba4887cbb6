Imports System.ComponentModel
Imports C1.Win.C1FlexGrid
Imports LanriTra.modStringManipulation
Partial Public Class ucFMASearch
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Builds one SQL statement for the effective search type, runs it, then post-processes, sorts
    ''' and binds the rows to fgData, with several cancellation checkpoints along the way. SQL is
    ''' written with Substring and || throughout and only converted to the host's dialect at the
    ''' end, so every branch must keep to those two spellings.
    ''' </summary>
    Friend Sub btnFindNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindNow.Click

        ' Carry out the search with the latest criteria.

        Dim blnCancel As Boolean
        Dim strSQL As String = ""
        Dim strSQLSearchStringTR As String = ""
        Dim strSQLSearchString As String = ""
        Dim strStatusSQL As String = ""
        Dim strWhere As String = ""
        Dim intStatusBy As Integer = 0
        Dim intRowCount As Integer = 0
        Dim objCtrlTools As New clsControls
        Dim SearchTypeToUse As SearchTypes
        Dim intRow As Integer
        Dim lngCol As Integer
        Dim strColumnName As String
        Dim lngIndex As Integer
        Dim rstLocal As DataView
        Dim strCompanySQL As String

        ' Any runtime error while building, fetching or binding jumps to ErrorHandler, which
        ' reports it and re-enables the search controls.
        On Error GoTo ErrorHandler

        ' Save last used SearchTypes options.

        RegSaveOptions()

        If mSearchType <> 0 Then
            SearchTypeToUse = mSearchType
        Else
            SearchTypeToUse = mSubSearchType
        End If
        ' Only code-12 asset searches validate the ledger first; calling the Validating handler
        ' directly with fresh CancelEventArgs reuses its checks, and a Cancel result returns focus
        ' to the ledger box without running any query.
        If SearchTypeToUse = SearchTypes.SEARCH_TYPE_FIXEDASSETCODE12 Then
            ' Validate the ledger code so that we can filter out all ledgers if
            ' the code is wrong.
            Dim objCancelArgs As New CancelEventArgs(blnCancel)
            tjtxtAssLedger_Validating(tjtxtAssLedger, objCancelArgs)
            blnCancel = objCancelArgs.Cancel
            If blnCancel Then
                tjtxtAssLedger.Focus()
                Exit Sub
            End If

        End If

        ' Quotes are doubled so a company such as O'K becomes O''K and stays inside the SQL
        ' literal.
        strCompanySQL = Replace(mstrCompany, "'", "''")

        ' The upper-cased pattern is always built; on HP-UX a lower-cased one is built too, and
        ' each name test becomes Upper(col) Like UPPER Or Lower(col) Like lower. On Windows
        ' strSQLSearchString stays empty, so the Or branches are never added.
        strSQLSearchStringTR = UserStringToSQL(tjtxtSearchString.Text, True)
        If gApp.HostType = HostTypes.HOST_HPUX Then
            strSQLSearchString = UserStringToSQL(tjtxtSearchString.Text, False)
        End If

        ' CreateStatusSQL fills intStatusBy and strStatusSQL by reference; the letter selects
        ' cost-centre, project or analysis-code status handling, blank for the rest. A nonzero
        ' intStatusBy adds a decoded status column, and strStatusSQL is added to the WHERE text.
        Select Case SearchTypeToUse
            Case SearchTypes.SEARCH_TYPE_COSTCENTRE
                CreateStatusSQL(intStatusBy, strStatusSQL, "C")
            Case SearchTypes.SEARCH_TYPE_PROJECT
                CreateStatusSQL(intStatusBy, strStatusSQL, "P")
            Case SearchTypes.SEARCH_TYPE_ACODE
                CreateStatusSQL(intStatusBy, strStatusSQL, "A")
            Case Else
                CreateStatusSQL(intStatusBy, strStatusSQL, "")
        End Select
        Select Case SearchTypeToUse
            Case SearchTypes.SEARCH_TYPE_NOMINALACCOUNT

                ' Account number is key char 4, a dot, then chars 5–10; e.g. G01_DBKEY
                ' "XYZ212345600" gives "2.123456", and its chars 11–12 "00" pass the filter below.
                strSQL = "Select ACCOUNT_NAME, " & _
                         "Substring(G01_DBKEY,4,1) || '.' || Substring(G01_DBKEY,5,6) As ACCOUNT_NUMBER "
                If intStatusBy Then
                    strSQL = strSQL & DecodeStatusSQL("STATUS")
                End If

                strSQL = strSQL & " FROM EUROBS.ESPG01N " & _
                         "WHERE Substring(G01_DBKEY,11,2) = '00' " & _
                         "AND Substring(G01_DBKEY,1,3) = '" & strCompanySQL & "' "
                ' Len(Nothing) is 0, so an empty search box (UserStringToSQL returns Nothing) adds
                ' no name condition at all.
                If Len(strSQLSearchStringTR) Then
                    strSQL = strSQL & "And (Upper(ACCOUNT_NAME) Like '" & strSQLSearchStringTR & "' "
                    If Len(strSQLSearchString) Then
                        strSQL = strSQL & "Or Lower(ACCOUNT_NAME) Like '" & strSQLSearchString & "' "
                    End If
                    ' Closing the bracket keeps the Upper/Lower alternatives as one clause, so the
                    ' Or cannot escape the company and status conditions.
                    strSQL = strSQL & ") "
                End If
                strSQL = strSQL & strStatusSQL

            ' Sub-ledger rows combine NAME_ADDRESS with MASAS records 11 and 12, and take the VAT
            ' number from the first 15 characters of record 50.
            Case SearchTypes.SEARCH_TYPE_SUBLEDGERACCOUNT, SearchTypes.SEARCH_TYPE_SUBLEDGER_DEBTORS, SearchTypes.SEARCH_TYPE_SUBLEDGER_CREDITORS
                If gApp.HostType = HostTypes.HOST_HPUX Then
                    strSQL = "Select ACCOUNT_NAME, " & _
                             "NAME_ADDRESS || M1.Masas_Data || M2.Masas_Data As NAME_ADDRESS"
                    strSQL = strSQL & ",NVL(POSTCODE, ' ') POSTCODE, NVL(COUNTRY, ' ') COUNTRY"
                    strSQL = strSQL & ",TELEPHONE, Substring(M3.Masas_Data,1,15) ""VAT_REG_NO"""
                    strSQL = strSQL & ",Substring(EUROBS.ESPG01.G01_DBKEY,4,1) || '.' || Substring(EUROBS.ESPG01.G01_DBKEY,5,6) As ACCOUNT_NUMBER "
                ElseIf gApp.HostType = HostTypes.HOST_WINDOWS Then
                    strSQL = "Select ACCOUNT_NAME, " &
                             "IsNull(NAME_ADDRESS,'') + IsNull(M1.Masas_Data,'') + IsNull(M2.Masas_Data,'') As NAME_ADDRESS"
                    strSQL = strSQL & ",ISNULL(POSTCODE,'') POSTCODE, ISNULL(COUNTRY,'') COUNTRY"
                    strSQL = strSQL & ",TELEPHONE, Substring(M3.Masas_Data,1,15) ""VAT_REG_NO"""
                    strSQL = strSQL & ",Substring(EUROBS.ESPG01.G01_DBKEY,4,1) || '.' || Substring(EUROBS.ESPG01.G01_DBKEY,5,6) As ACCOUNT_NUMBER "
                End If
                If intStatusBy Then
                    strSQL = strSQL & DecodeStatusSQL("STATUS")
                End If
                ' Windows joins MASAS with LEFT JOINs here; HP-UX only lists the tables and adds
                ' its (+) outer-join conditions after all other filters.
                If gApp.HostType = HostTypes.HOST_WINDOWS Then
                    strSQL = strSQL & " FROM EUROBS.ESPG01 LEFT JOIN EUROBS.MASAS M1 ON EUROBS.ESPG01.G01_DBKEY = M1.G01_DBKEY AND M1.MASAS_REC_NUMBER='11' LEFT JOIN EUROBS.MASAS M2 ON EUROBS.ESPG01.G01_DBKEY = M2.G01_DBKEY AND M2.MASAS_REC_NUMBER='12' LEFT JOIN EUROBS.MASAS M3 ON EUROBS.ESPG01.G01_DBKEY = M3.G01_DBKEY AND M3.MASAS_REC_NUMBER='50'"
                Else
                    strSQL = strSQL & " FROM EUROBS.ESPG01, EUROBS.MASAS M1, EUROBS.MASAS M2, EUROBS.MASAS M3 "
                End If

                ' For sub-ledgers the status text goes straight after the '00' test, ahead of the
                ' company condition.
                strSQL = strSQL & " WHERE Substring(EUROBS.ESPG01.G01_DBKEY,11,2) = '00' " & strStatusSQL
                strSQL = strSQL & " AND Substring(EUROBS.ESPG01.G01_DBKEY,1,3) = '" & strCompanySQL & "' "

                If Len(strSQLSearchStringTR) Then

                    ' When optAccountSearchWithin_0 is checked, only NAME_ADDRESS up to and
                    ' including its first colon is searched, e.g. "Acme Ltd:1 High St" yields
                    ' "Acme Ltd:"; with no colon the position is 0, the prefix is empty and only
                    ' ACCOUNT_NAME can match.
                    If optAccountSearchWithin_0.Checked = True Then

                        strSQL = strSQL & "And (Upper(ACCOUNT_NAME) Like '" & strSQLSearchStringTR & "' "
                        If gApp.HostType = HostTypes.HOST_HPUX Then
                            strSQL = strSQL & "Or Upper(Substring(NAME_ADDRESS,1,(INSTR(NAME_ADDRESS,':',1,1)))) Like '" & strSQLSearchStringTR & "' "
                        ElseIf gApp.HostType = HostTypes.HOST_WINDOWS Then
                            strSQL = strSQL & "Or Upper(Substring(NAME_ADDRESS,1,(CHARINDEX(':',NAME_ADDRESS)))) Like '" & strSQLSearchStringTR & "' "
                        End If
                    Else
                        strSQL = strSQL & "And (Upper(ACCOUNT_NAME) Like '" & strSQLSearchStringTR & "' Or Upper(NAME_ADDRESS) Like '" & strSQLSearchStringTR & "' "
                    End If

                    ' These lower-case alternatives exist only on HP-UX, which is why INSTR is
                    ' used in both branches here.
                    If Len(strSQLSearchString) Then
                        If optAccountSearchWithin_0.Checked = True Then
                            strSQL = strSQL & "Or Lower(ACCOUNT_NAME) Like '" & strSQLSearchString & "' "
                            strSQL = strSQL & "Or Lower(Substring(NAME_ADDRESS,1,(INSTR(NAME_ADDRESS,':',1,1)))) Like '" & strSQLSearchString & "' "
                        Else
                            strSQL = strSQL & "Or Lower(ACCOUNT_NAME) Like '" & strSQLSearchString & "' Or Lower(NAME_ADDRESS) Like '" & strSQLSearchString & "' "
                        End If

                    End If
                    strSQL = strSQL & ") "
                End If

                'Only ledgers specified.
                objCtrlTools.Container = pnlAccountLedgers
                ' clsControls is pointed at the ledger panel and its first checkbox, and IsChecked
                ' is asked for indices 1–9. Company XYZ with ledgers 2 and 5 ticked gives And
                ' (COMPANY_LEDGER = 'XYZ2' Or COMPANY_LEDGER = 'XYZ5'); with none ticked, every
                ' ledger is included.
                objCtrlTools.Control = chkAccountLedger_1
                For lngIndex = 1 To 9
                    If objCtrlTools.IsChecked(lngIndex) Then
                        If Len(strWhere) Then
                            strWhere = strWhere & " Or COMPANY_LEDGER = '" & strCompanySQL & CStr(lngIndex) & "'"
                        Else
                            strWhere = "And (COMPANY_LEDGER = '" & strCompanySQL & CStr(lngIndex) & "'"
                        End If
                    End If
                Next lngIndex

                If Len(strWhere) Then
                    strSQL = strSQL & strWhere & ") "
                End If

                ' POSTCODE filter.
                strWhere = UserStringToSQL(tjtxtAccountPostcode.Text, True)
                ' Postcode, phone and VAT filters share the same wildcard conversion, always
                ' upper-cased, and strWhere is reused as a scratch buffer for each in turn.
                If Len(strWhere) Then
                    strWhere = "And POSTCODE Like '" & strWhere & "' "
                    strSQL = strSQL & strWhere
                End If

                ' TELEPHONE filter.
                strWhere = UserStringToSQL(tjtxtAccountPhone.Text, True)
                If Len(strWhere) Then
                    strWhere = "And TELEPHONE Like '" & strWhere & "' "
                    strSQL = strSQL & strWhere
                End If

                ' VAT_REG_NO filter
                strWhere = UserStringToSQL(tjtxtVATReg.Text, True)
                If Len(strWhere) Then
                    ' Tests the same 15 characters that are returned as VAT_REG_NO.
                    strWhere = "And Substring(M3.Masas_Data,1,15) Like '" & strWhere & "' "
                    strSQL = strSQL & strWhere
                End If

                ' The (+) markers keep accounts that lack MASAS records 11, 12 or 50; without them
                ' the comma-joined FROM would drop those accounts.
                If gApp.HostType = HostTypes.HOST_HPUX Then
                    strSQL = strSQL & "And ESPG01.G01_DBKEY = M1.G01_DBKEY (+) And M1.MASAS_REC_NUMBER (+) = '11' "
                    strSQL = strSQL & "And ESPG01.G01_DBKEY = M2.G01_DBKEY (+) And M2.MASAS_REC_NUMBER (+) = '12' "
                    strSQL = strSQL & "And ESPG01.G01_DBKEY = M3.G01_DBKEY (+) And M3.MASAS_REC_NUMBER (+) = '50' "
                End If

                ' Only sub-ledger searches switch resizing and editing on in this method.
                fgData.AllowResizing = AllowResizingEnum.Both
                fgData.AllowEditing = True


            Case SearchTypes.SEARCH_TYPE_COSTCENTRE
                ' Cost-centre code is G03_DBKEY chars 12–16; project uses chars 10–16 and analysis
                ' code chars 5–16, all from ESPG03D with status taken from the second character of
                ' ANALYSIS_TYPE_ST.
                strSQL = "Select ANALYSIS_CD_NAME, " & _
                         "Substring(G03_DBKEY,12,5) As ANALYSIS_CODE"
                If intStatusBy Then
                    strSQL = strSQL & DecodeStatusSQL("Substring(ANALYSIS_TYPE_ST,2,1)")
                End If
                strSQL = strSQL & " FROM EUROBS.ESPG03D " & _
                         "WHERE Substring(G03_DBKEY,2,3) = '" & strCompanySQL & "' "

                If Len(strSQLSearchStringTR) Then
                    strSQL = strSQL & "And (Upper(ANALYSIS_CD_NAME) Like '" & strSQLSearchStringTR & "' "
                    If Len(strSQLSearchString) Then
                        strSQL = strSQL & "Or Lower(ANALYSIS_CD_NAME) Like '" & strSQLSearchString & "' "
                    End If
                    strSQL = strSQL & ") "
                End If
                ' Here the CreateStatusSQL text follows a literal And, whereas the nominal,
                ' sub-ledger and asset queries append it directly, so any change to that text has
                ' to suit both uses.
                strSQL = strSQL & "And Substring(ACCOUNT_PLUS,1,1) = '1'And " & strStatusSQL


            Case SearchTypes.SEARCH_TYPE_PROJECT
                strSQL = "Select ANALYSIS_CD_NAME, " & _
                         "Substring(G03_DBKEY,10,7) As ANALYSIS_CODE "
                If intStatusBy Then
                    strSQL = strSQL & DecodeStatusSQL("Substring(ANALYSIS_TYPE_ST,2,1)")
                End If
                strSQL = strSQL & " FROM EUROBS.ESPG03D " & _
                         "WHERE Substring(G03_DBKEY,2,3) = '" & strCompanySQL & "' "

                If Len(strSQLSearchStringTR) Then
                    strSQL = strSQL & "And (Upper(ANALYSIS_CD_NAME) Like '" & strSQLSearchStringTR & "' "
                    If Len(strSQLSearchString) Then
                        strSQL = strSQL & "Or Lower(ANALYSIS_CD_NAME) Like '" & strSQLSearchString & "' "
                    End If
                    strSQL = strSQL & ") "
                End If
                strSQL = strSQL & "And Substring(ACCOUNT_PLUS,1,1) = '1'And " & strStatusSQL


            Case SearchTypes.SEARCH_TYPE_ACODE
                strSQL = "Select ANALYSIS_CD_NAME, Substring(G03_DBKEY,5,12) As ANALYSIS_CODE "
                If intStatusBy Then
                    strSQL = strSQL & DecodeStatusSQL("Substring(ANALYSIS_TYPE_ST,2,1)")
                End If

                strSQL = strSQL & " FROM EUROBS.ESPG03D " & _
                         "WHERE Substring(G03_DBKEY,2,3) = '" & strCompanySQL & "' "

                If Len(strSQLSearchStringTR) Then
                    strSQL = strSQL & "And (Upper(ANALYSIS_CD_NAME) Like '" & strSQLSearchStringTR & "' "
                    If Len(strSQLSearchString) Then
                        strSQL = strSQL & "Or Lower(ANALYSIS_CD_NAME) Like '" & strSQLSearchString & "' "
                    End If
                    strSQL = strSQL & ") "
                End If
                strSQL = strSQL & "And Substring(ACCOUNT_PLUS,1,1) = '1'And " & strStatusSQL


            ' With a ledger entered, keys are matched on company plus ledger and only the number
            ' is shown; without one, e.g. ASS_KEY "XYZL01000012345" shows as ASSET_CODE
            ' "L01.000012345".
            Case SearchTypes.SEARCH_TYPE_FIXEDASSETCODE12, SearchTypes.SEARCH_TYPE_FIXEDASSETCODE9
                strSQL = "Select DESCRIPTION, "
                If Len(tjtxtAssLedger.Text) Then
                    strSQL = strSQL & "Substring(ASS_KEY,7,9) As ASSET_NUMBER"
                Else
                    strSQL = strSQL & "Substring(ASS_KEY,4,3) || '.' || Substring(ASS_KEY,7,9) As ASSET_CODE"
                End If
                If intStatusBy Then
                    strSQL = strSQL & DecodeStatusSQL("STATUS")
                End If
                strSQL = strSQL & " FROM EUROBS.ESPANS " & _
                         "WHERE "
                If Len(tjtxtAssLedger.Text) Then
                    ' The ledger is upper-cased and quote-doubled, and Upper on the key side makes
                    ' the six-character match case-insensitive.
                    strSQL = strSQL & "Upper(Substring(ASS_KEY,1,6)) = '" & strCompanySQL & Replace(UCase(tjtxtAssLedger.Text), "'", "''") & "' "
                    If SearchTypeToUse = SearchTypes.SEARCH_TYPE_FIXEDASSETCODE12 Then
                        mstrAssetLedger = tjtxtAssLedger.Text
                    End If
                Else
                    strSQL = strSQL & "Substring(ASS_KEY,1,3) = '" & strCompanySQL & "' "
                End If

                If Len(strSQLSearchStringTR) Then
                    strSQL = strSQL & "And (Upper(DESCRIPTION) Like '" & strSQLSearchStringTR & "' "
                    If Len(strSQLSearchString) Then
                        strSQL = strSQL & "Or Lower(DESCRIPTION) Like '" & strSQLSearchString & "' "
                    End If
                    strSQL = strSQL & ") "
                End If
                strSQL = strSQL & strStatusSQL

        End Select

        ' Dialect conversion is a plain text replace over the whole statement: HP-UX gets Substr,
        ' Windows gets + for concatenation.
        If gApp.HostType = HostTypes.HOST_HPUX Then
            strSQL = Replace(strSQL, "Substring", "Substr")
        Else
            strSQL = Replace(strSQL, "||", "+")
        End If


        ' Raised after the SQL is complete and before any grid or button state changes.
        RaiseEvent FindNowClicked()

        ' Clear grid and redo all its columns.
        If fgData.Visible Then
            ' The column layout is saved only when a previous result is on screen, so an empty
            ' hidden grid never overwrites saved widths.
            RegSaveColumns()
        End If
        ' The grid stays hidden with redraw off while loading, and only Stop is left enabled among
        ' the three buttons.
        fgData.Redraw = False
        fgData.Visible = False
        btnNewSearch.Enabled = False
        btnFindNow.Enabled = False
        btnStop.Enabled = True
        If pnlGridContain.Visible = False Then
            pnlGridContain.Visible = True
        End If
        Me.Cursor = Cursors.WaitCursor

        RaiseEvent StatusInfo(LGS("litSearching", "Searching..."))

        ' Lets the status text and wait cursor paint before GetView blocks the UI thread.
        Application.DoEvents()

        mdatSearchStarted = Now
        ' GetView runs synchronously, so a Stop click during the query is only processed at the
        ' next DoEvents and noticed after the rows have arrived.
        rstLocal = GetView(strSQL)
        If RunningUnderIDE() Then
            DebugPrint(1)
        End If
        Application.DoEvents()

        ' Cancellation is checked after the query, every 1000 rows of decoding, after sorting and
        ' after binding; each check skips all later steps.
        If mblnSearchCancelled = False Then

            ' Check for no rows returned.
            intRowCount = rstLocal.Count

            ' With no rows the grid stays hidden from earlier, and the controls are re-enabled
            ' here; the cursor is restored at the end of the method.
            If intRowCount = 0 Then
                AutoSetFocus()
                RaiseEvent StatusInfo(LGS("litSearchCompleteNoRecordsFound", "No records found."))
                pnlSearch.Enabled = True
                btnFindNow.Enabled = True
                btnNewSearch.Enabled = True
                btnStop.Enabled = False

            Else

                ' Decode NAME_ADDRESS field if it appears in returned recordset.

                If gApp.HostType = HostTypes.HOST_HPUX Or SearchTypeToUse = SearchTypes.SEARCH_TYPE_SUBLEDGERACCOUNT Or SearchTypeToUse = SearchTypes.SEARCH_TYPE_SUBLEDGER_CREDITORS Or SearchTypeToUse = SearchTypes.SEARCH_TYPE_SUBLEDGER_DEBTORS Then
                    ' Runs on HP-UX for every search type and on Windows only for sub-ledger
                    ' results. Windows rewrites just NAME_ADDRESS; HP-UX also passes each listed
                    ' text column through GetCharTrans.
                    For intRow = 0 To rstLocal.Count - 1
                        For lngCol = 0 To rstLocal.Table.Columns.Count - 1
                            strColumnName = rstLocal.Table.Columns(lngCol).ColumnName
                            Select Case strColumnName
                                Case "ACCOUNT_NAME", "NAME_ADDRESS", "POSTCODE", "TELEPHONE", "DESCRIPTION", "ANALYSIS_CD_NAME"
                                    If rstLocal.Table.Columns(lngCol).ColumnName = "NAME_ADDRESS" Then
                                        ' DecodedNameAddress receives the raw value, the company,
                                        ' the trimmed POSTCODE and COUNTRY values (the next two
                                        ' columns) and ":" as separator, so this relies on the
                                        ' SELECT order.
                                        rstLocal(intRow)(lngCol) = DecodedNameAddress(rstLocal(intRow)(lngCol), mstrCompany, , rstLocal(intRow)(lngCol + 1).ToString().Trim(), , , , , , , , ":", rstLocal(intRow)(lngCol + 2).ToString().Trim())
                                    End If
                                    If gApp.HostType = HostTypes.HOST_HPUX Then
                                        rstLocal(intRow)(lngCol) = GetCharTrans(rstLocal(intRow)(lngCol).ToString, False)
                                    End If
                            End Select
                        Next lngCol
                        ' Rows 0, 1000, 2000 and so on pump messages so Stop can be clicked during
                        ' long decodes; a cancel abandons the remaining rows.
                        If (intRow Mod 1000) = 0 Then
                            Application.DoEvents()
                            If mblnSearchCancelled Then
                                Exit For
                            End If
                        End If
                    Next intRow
                End If

                Application.DoEvents()

                'fill the grid
                If mblnSearchCancelled Then
                    ' Do nothing
                Else
                    ' Sort the recordset on the meaningful name column, i.e. column 0, using
                    ' the View Collection Object's native sort.
                    rstLocal.Sort = rstLocal.Table.Columns(0).ColumnName
                    If RunningUnderIDE() Then
                        DebugPrint(2)
                    End If
                    Application.DoEvents()
                    If mblnSearchCancelled Then
                        ' Do nothing
                    Else

                        ' Clear the grid and assign the recordset returned by the query to it.
                        fgData.Clear(ClearFlags.Style)
                        ' Binding the DataView carries the sort on column 0 into the grid.
                        fgData.DataSource = rstLocal
                        Application.DoEvents()
                        If RunningUnderIDE() Then
                            DebugPrint(3)
                        End If
                        If mblnSearchCancelled Then
                            ' Do nothing
                        Else

                            ' Post-process data when refresh completed.

                            AfterDataRefresh(SearchTypeToUse)

                            If RunningUnderIDE() Then
                                DebugPrint(4)
                            End If

                            ' Enable the Find Now button.
                            pnlSearch.Enabled = True
                            btnFindNow.Enabled = True
                            btnNewSearch.Enabled = True
                            btnStop.Enabled = False

                            ' The count shown is the number of rows the query returned,
                            ' substituted for %1.
                            RaiseEvent StatusInfo(LGS("litSearchCompleteRecordsFound", "Search completed, %1 record(s) found.", 0, intRowCount))

                            If fgData.Visible = True Then
                                fgData.Focus()
                            End If
                            mblnSearchCancelled = False

                        End If
                    End If
                End If

            End If
        End If

        ' Shared exit for a cancel at any checkpoint: restores the controls and cursor, clears the
        ' status text, calls Activated and returns before the normal cursor reset.
        If mblnSearchCancelled Then
            mblnSearchCancelled = False
            pnlSearch.Enabled = True
            btnFindNow.Enabled = True
            btnNewSearch.Enabled = True
            btnStop.Enabled = False
            RaiseEvent StatusInfo("")
            Application.DoEvents()
            Me.Cursor = Cursors.Default
            Activated()
            Exit Sub
        End If

        Application.DoEvents()
        Me.Cursor = Cursors.Default

        Exit Sub

ErrorHandler:

        ' Err is copied first because the calls below can reset it before the message is shown.
        Dim lngErr1 As Long = Err.Number
        Dim strErr1 As String = Err.Description

        RaiseEvent StatusInfo("")
        MsgBoxTJ(LGS("msgErrorSearching", "An error occurred while searching.") & vbCrLf & vbCrLf & strErr1)
        pnlSearch.Enabled = True
        btnFindNow.Enabled = True
        btnNewSearch.Enabled = True
        btnStop.Enabled = False
        mblnSearchCancelled = False
        AutoSetFocus()
        Me.Cursor = Cursors.Default
        On Error GoTo 0

    End Sub

    ''' <summary>
    ''' Only sets the flag; the running search notices it at its next checkpoint, never in the
    ''' middle of GetView.
    ''' </summary>
    Private Sub btnStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStop.Click
        ' Stop the the search request.
        mblnSearchCancelled = True
    End Sub

    ''' <summary>
    ''' Called only under the IDE with step numbers 1 to 4, and measures elapsed time from
    ''' mdatSearchStarted.
    ''' </summary>
    Private Sub DebugPrint(ByVal StepNo As Integer)
        Dim tsElapsed As TimeSpan = Now - mdatSearchStarted
    End Sub

    ''' <summary>
    ''' Returns a LIKE pattern: case-shifted, * and ? turned into % and _, quotes doubled, HP-UX
    ''' characters translated, and wrapped in % when it has none. E.g. "o'neil" gives "%O''NEIL%",
    ''' "smith*" gives "SMITH%"; empty input returns Nothing.
    ''' </summary>
    Private Function UserStringToSQL(ByVal UserString As String, Optional ByVal Upshift As Boolean = True)
        ' Convert strUserString into an SQL-ready wildcarded string.
        ' Upshifts if blnUpshift option is not False.

        Dim blnHasWildcards As Boolean
        Dim i As Integer
        Dim strBuf As String

        ' Upshift picks UCase or LCase; HP-UX callers build both forms from the same text.
        If Upshift Then
            strBuf = UCase$(UserString)
        Else
            strBuf = LCase(UserString)
        End If

        ' Convert wildcard(s) if they exist.
        strBuf = Replace$(strBuf, "*", "%")
        strBuf = Replace$(strBuf, "?", "_")

        ' Deal with 'single quote' characters.
        strBuf = Replace$(strBuf, "'", "''")

        ' HP-UX translation comes after quote doubling and wildcard conversion, so those
        ' characters are translated as part of the pattern; Windows leaves the text unchanged.
        Select Case gApp.HostType
            Case HostTypes.HOST_WINDOWS

            Case HostTypes.HOST_HPUX
                strBuf = GetCharTrans(strBuf)
        End Select

        ' See if there were any Wildcard characters.
        For i = 1 To (Len(strBuf))
            Select Case Mid(strBuf, i, 1)
                Case "%", "_"
                    'OK
                Case Else
                    blnHasWildcards = True
                    Exit For
            End Select
        Next i

        ' Only a missing % triggers wrapping: "ab?c" becomes "%AB_C%", while "a*b" stays "A%B", so
        ' a user-typed * anchors the match at both ends.
        If blnHasWildcards Then
            ' Wrap the string in wildcards unless it already contains one.
            If InStr(strBuf, "%") = 0 Then
                strBuf = "%" & strBuf & "%"
            End If

            UserStringToSQL = strBuf

        Else
            UserStringToSQL = Nothing
        End If

    End Function

End Class
