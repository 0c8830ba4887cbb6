Imports System.Text.RegularExpressions

Partial Public Class ucDbtrRmdrSelection
    Inherits System.Windows.Forms.UserControl

#Region "Variables"
#End Region

#Region "Database Related"

    ''' <summary>
    ''' Each statement is appended in a fixed order, and the order matters: rows for this letter are
    ''' reset first, then re-tagged from the query, then the per-item overrides run so that they win
    ''' over the HOLD-based default. The whole batch runs as one command, so nothing is sent until
    ''' every piece has been appended.
    ''' </summary>
    Private Function UpdateData(Optional ByVal ClearData As Boolean = False) As Boolean
        'SQLs reason:  Update Table REMINDER SELECTIONS
        'Builds a SQL to be run as an ExecuteNonQuery that:
        '- Deletes data from G04
        '- Schedules to delete data from REMINDER_SELECTIONS
        '- Inserts data into REMINDER_SELECTIONS

        Dim strExcluded As String = ""
        Dim strIncluded As String = ""
        Dim strSelected As String = ""
        ' When ClearData is True the three lists stay empty. Their only use is in the override
        ' updates, which are not added in that case.
        If Not ClearData Then ReloadExcluded(strExcluded, strIncluded, strSelected)

        Dim strSQL As String

        strSQL = ""

        'Clears any previous data
        strSQL = strSQL & "UPDATE EUROBS.ESPG04D " &
                                    "SET  REM_LETTER = 0, " &
                                         "REM_SELECT = '0' " &
                            "WHERE SUBSTR(G04_DBKEY,1,3) = '" & FMACompany & "' AND REM_LETTER = " & LetterId & ";"
        ' Clearing resets the item flags above and removes every saved criterion of the letter,
        ' and adds nothing new.
        If ClearData Then
            strSQL = strSQL & "DELETE FROM EUROBS.REMINDER_SELECTIONS " &
                            " WHERE COMPANY = '" & FMACompany & "' AND LETTER_ID = " & LetterId & ";"
        Else

            'Existing letter/s need/s to be shown if a new letter is integrated on the same day
            'in this case the new letter information will not be saved until the following day

            'Saves new selection onto G04
            If modDatabase.DBIsSQLServer Then
                ' The SQL Server form tags items through a join on ORDAT_SEQUENCE with the item
                ' query, which is built with its default Letter of 0. An item whose HOLD is null
                ' or '*' gets 'Y' and any other hold gets 'N', the same rule that BuildSQL_G04
                ' uses for ON_HOLD = 0.
                strSQL = strSQL & "UPDATE g04d " &
                                        "SET  REM_LETTER = " & LetterId & ", " &
                                             "REM_SELECT = CASE " &
                                                            "WHEN HOLD IS NULL THEN 'Y' " &
                                                            "WHEN HOLD = '*' THEN 'Y' " &
                                                            "ELSE 'N' " &
                                                            "END " &
                                        "FROM EUROBS.ESPG04D g04d " &
                                        "INNER JOIN (" & BuildSQL(BuildSQL_G04) & ") sel ON g04d.ORDAT_SEQUENCE = sel.ORDAT_SEQUENCE " &
                                        " WHERE SUBSTR(G04_DBKEY,1,3) = '" & FMACompany & "' ;"

            Else
                ' The Oracle form applies the same rule with NVL and DECODE. HOLD null becomes the
                ' text 'NULL' and maps to 'Y', '*' maps to 'Y', and everything else maps to 'N'.
                strSQL = strSQL & "UPDATE EUROBS.ESPG04D " &
                                        "SET  REM_LETTER = " & LetterId & ", " &
                                             "REM_SELECT = DECODE(NVL(HOLD,'NULL'),'NULL','Y','*','Y','N') " &
                                        "WHERE SUBSTR(G04_DBKEY,1,3) = '" & FMACompany & "' " &
                                          "AND ORDAT_SEQUENCE IN (" & BuildSQL(BuildSQL_G04) & ");"
            End If

            'Saves new changes if any
            If strExcluded.Length > 0 Then
                ' Excluded entries are matched on the account part of G04_DBKEY (characters 4 to
                ' 10, the same slice that BuildSQL_G01 exposes as ACCOUNT_NUMBER). Every item of
                ' those accounts on this letter becomes 'A'.
                strSQL = strSQL & "UPDATE EUROBS.ESPG04D " &
                                        "SET REM_SELECT = 'A' " &
                                        "WHERE SUBSTR(G04_DBKEY,1,3) = '" & FMACompany & "' " &
                                          "AND SUBSTR(G04_DBKEY,4,7) IN (" & strExcluded & ") " &
                                          "AND REM_LETTER = " & LetterId & ";"
            End If
            ' Included and selected entries are matched per item on ORDAT_SEQUENCE. Because they
            ' run after the HOLD-based tagging, they override it for those items.
            If strIncluded.Length > 0 Then
                strSQL = strSQL & "UPDATE EUROBS.ESPG04D " &
                                        "SET REM_SELECT = 'N' " &
                                        "WHERE SUBSTR(G04_DBKEY,1,3) = '" & FMACompany & "' " &
                                          "AND ORDAT_SEQUENCE IN (" & strIncluded & ") " &
                                          "AND REM_LETTER = " & LetterId & ";"
            End If
            If strSelected.Length > 0 Then
                strSQL = strSQL & "UPDATE EUROBS.ESPG04D " &
                                        "SET REM_SELECT = 'Y' " &
                                        "WHERE SUBSTR(G04_DBKEY,1,3) = '" & FMACompany & "' " &
                                          "AND ORDAT_SEQUENCE IN (" & strSelected & ") " &
                                          "AND REM_LETTER = " & LetterId & ";"
            End If

            'Schedules to clear the values just saved
            strSQL = strSQL & "DELETE FROM EUROBS.REMINDER_SELECTIONS " &
                               " WHERE COMPANY = '" & FMACompany & "' " &
                                 "AND LETTER_ID = " & LetterId

            'If saving for a rerun, do not save if no items selected (the original selection criteria is preserverd)
            If rbtnZENVIVIASearch.Checked Then
                ' Without this condition every saved row of the letter would be deleted. In the
                ' rerun mode the rows with FIELD_ID 0 survive, while all others are replaced by
                ' the inserts that follow.
                strSQL = strSQL & " AND FIELD_ID <> " & 0
            End If
            strSQL = strSQL & ";"

            '** Schedules the inserts of the departure search parameters
            'Ledger
            ControlGroupInsertSQL("c1cboLedger", RemSelFields.Ledger, strSQL)
            'Credit Type
            ControlGroupInsertSQL("c1cboCreditType", RemSelFields.CrType, strSQL)
            'Reporting
            ControlGroupInsertSQL("c1cboReporting", RemSelFields.Reporting, strSQL)
            'Admin Code
            ControlGroupInsertSQL("c1cboAdminCode", RemSelFields.AdminCode, strSQL)
            'Selector A
            ControlGroupInsertSQL("c1cboSelectorA", RemSelFields.SelectorA, strSQL)
            'Selector B
            ControlGroupInsertSQL("c1cboSelectorB", RemSelFields.SelectorB, strSQL)
            'Language
            ControlGroupInsertSQL("c1cboLanguage", RemSelFields.Language, strSQL)
            'From Date
            If chkFromDate.Checked Then strSQL = strSQL & InsertSQL(RemSelFields.FromDate, Format(c1deFromDate.Value, "dd/MM/yyyy"))
            'Upto Date
            If chkUptoDate.Checked Then strSQL = strSQL & InsertSQL(RemSelFields.UptoDate, Format(c1deUptoDate.Value, "dd/MM/yyyy"))
            'Overdue Days
            If Not IsDBNull(c1cboOverdueDays.SelectedValue) Then strSQL = strSQL & InsertSQL(RemSelFields.Overdue, CStr(c1cboOverdueDays.SelectedValue))
            'Previous Reminder No
            If IsDBNull(c1cboPreviousReminderNo.SelectedValue) Then
                ' Saving "N" for no selection keeps a row for this field in every saved letter,
                ' unlike the other single-value combos.
                strSQL = strSQL & InsertSQL(RemSelFields.PrevRem, "N")
            Else
                strSQL = strSQL & InsertSQL(RemSelFields.PrevRem, CStr(c1cboPreviousReminderNo.SelectedValue))
            End If
            'Reminder days
            If Not IsDBNull(c1cboReminderDays.SelectedValue) Then strSQL = strSQL & InsertSQL(RemSelFields.RemDays, CStr(c1cboReminderDays.SelectedValue))

        End If
        ' Wrapping the statements in BEGIN ... END sends the semicolon-separated batch as a single
        ' command through UpdateSQL.
        strSQL = "BEGIN " & strSQL & " END;"

        ' The result is True when ExecuteSQL reports zero or more rows, and False after the error
        ' has already been shown to the user.
        Return UpdateSQL(strSQL)

    End Function

    ''' <summary>
    ''' Compares a combo value with PreviousReminderDefault(). Two DBNull values count as equal, and
    ''' exactly one DBNull counts as different.
    ''' </summary>
    Private Function PreviousReminderNoIsDefault(ByVal CurrentValue As Object) As Boolean
        'Returns TRUE before fully initialized or if value is numeric and the option is "NO PREVIOUS REMIDER" or a specific pre-determined reminder number have been selected
        'Returns FALSE otherwise
        Dim DefaultValue As Object = PreviousReminderDefault()
        If IsDBNull(DefaultValue) And IsDBNull(CurrentValue) Then Return True
        ' Only reached with at least one non-null value. Both non-null values are compared by
        ' value, and a mixed pair returns False.
        If (IsDBNull(DefaultValue) = False And IsDBNull(CurrentValue) = False) Then
            Return DefaultValue = CurrentValue
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Appends one INSERT for each combo in the group that has a real value, so a group of three
    ''' combos with two chosen adds two rows sharing the same FIELD_ID. strSQL is passed ByRef and
    ''' grows in place.
    ''' </summary>
    Private Sub ControlGroupInsertSQL(ByRef ControlGroupName As String, Field As RemSelFields, ByRef strSQL As String)
        Dim ctrlOBJ As String
        Dim ctrlLst As C1.Win.C1List.C1Combo

        'Iterates through all the group's elements so if new elements are added, the function doesn't need modifications
        For index As Integer = 0 To ControlGroupMaxIndex(ControlGroupName)
            'Determines the group's element name
            ctrlOBJ = ControlGroupName
            ' Index 0 uses the bare group name and later indexes add the number, for example index
            ' 2 of "c1cboLedger" looks for "c1cboLedger2".
            If index > 0 Then ctrlOBJ = ctrlOBJ & index
            ' First throws when nothing matches, so every name from 0 to ControlGroupMaxIndex must
            ' exist on the panel.
            ctrlLst = pnlSearchAccountFilters.Controls.Find(ctrlOBJ, True).First
            'Schedules an Insert SQL if the value selected is not the null value
            If IsDBNull(ctrlLst.SelectedValue) = False And ctrlLst.SelectedValue IsNot Nothing Then strSQL = strSQL & InsertSQL(Field, CStr(ctrlLst.SelectedValue))
            ctrlLst = Nothing
        Next

    End Sub

    ''' <summary>
    ''' Builds one INSERT for the current company and letter. CStr on the enum gives its numeric
    ''' value, so FIELD_ID is stored as a number. For example, Ledger with value "5" gives
    ''' VALUES('&lt;company&gt;',&lt;letter&gt;,&lt;ledger field number&gt;,'5').
    ''' </summary>
    Private Function InsertSQL(Field As RemSelFields, Value As String) As String
        Dim sql As String

        ' The value goes through DBString before it is placed inside the quoted FIELD_VALUE
        ' literal.
        Value = modDatabase.DBString(Value)
        sql = "INSERT INTO EUROBS.REMINDER_SELECTIONS (COMPANY, LETTER_ID, FIELD_ID, FIELD_VALUE) " &
                            "VALUES('" & FMACompany & "'," & LetterId & "," & CStr(Field) & ",'" & Value & "');"

        Return sql

    End Function

    ''' <summary>
    ''' Runs one statement or batch, adapting the shared Oracle-style text when the host is Windows.
    ''' </summary>
    Private Function UpdateSQL(ByVal SQL As String) As Boolean
        Dim strErrMsg As String

        Dim lngRows As Integer
        Dim strSQL As String

        strErrMsg = ""

        'Corrects any SQL union that varies from Windows to Unix/Oracle
        If (gApp.HostType = HostTypes.HOST_WINDOWS) Then
            ' The queries in this class are written with Oracle functions and operators. These
            ' plain text replacements turn SUBSTR, || concatenation and NVL( into their SQL Server
            ' forms before execution.
            SQL = Replace(SQL, "SUBSTR", "SUBSTRING")
            SQL = Replace(SQL, "||", "+")
            SQL = Replace(SQL, "NVL(", "ISNULL(")
        End If
        strSQL = SQL

        ' A negative row count is treated as failure, with strErrMsg filled in by ExecuteSQL.
        lngRows = modDatabase.ExecuteSQL(strSQL, strErrMsg, Nothing, Nothing)

        'Any errors
        If lngRows < 0 Then
            ' The error is shown here, so callers only need to check the Boolean result.
            modAppPublic.MsgBoxTJ(strErrMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, "", 0, "", Nothing, CType(-1, MessageBoxDefaultButton))
            UpdateSQL = False
        Else
            UpdateSQL = True
        End If

    End Function

    ''' <summary>
    ''' The inner SELECT computes aliased columns such as COMPANY_NUMBER, ACCOUNT_NUMBER and CREDIT.
    ''' It is wrapped in an outer SELECT so those aliases can be used in the WHERE filters added
    ''' below.
    ''' </summary>
    Private Function BuildSQL_G01(Optional ByVal AccountNo As String = "") As String
        'SQL Reason:  To return every Creditor that can be selected
        'SQL Function:  Returns every Creditor that can be selected according to the Credittype and Balance
        Dim strSQL As String

        ' The derived table is also aliased g01, which is the name BuildSQL_G04 joins against.
        strSQL = "SELECT * FROM ("

        strSQL = strSQL & "SELECT SUBSTR(g01.G01_DBKEY,1,3) AS COMPANY_NUMBER, " &
                                  "SUBSTR(g01.G01_DBKEY,4,1) AS LEDGER_NUMBER, " &
                                  "SUBSTR(g01.G01_DBKEY,4,7) AS ACCOUNT_NUMBER, " &
                                  "g01.ACCOUNT_NAME, " &
                                  "g01.POSTINGS_LCP_LY, " &
                                  "g01.REPORTING_CODE, " &
                                  "g01.ADMIN_CODE, " &
                                  "g01.SELECTOR_A, " &
                                  "g01.SELECTOR_B, " &
                                  "g01.LANGUAGE, " &
                                  "g01.G01_DBKEY, " &
                                  "T90_HOME_CURRENCY AS HOME_CURRENCY,"

        ' CREDIT is the account balance scaled by the company currency divider. When
        ' T94_LAST_YEAR_CLOSED is '0', last year's opening and cumulative figures are added to
        ' this year's. The SQL Server branch casts to DECIMAL so the division is not integer
        ' division; for example, a raw total of 12345 with a divider of 100 gives 123.45 instead
        ' of 123.
        If DBIsSQLServer() Then
            strSQL = strSQL & " CASE T94_LAST_YEAR_CLOSED " &
                                    "WHEN '0' " &
                                        "THEN (CAST((AC_OPENBAL_LY + AC_CUMUL_DR_LY - AC_CUMUL_CR_LY + AC_OPENBAL_TY + AC_CUMUL_DR_TY - AC_CUMUL_CR_TY + AC_MOVEMENT_DR - AC_MOVEMENT_CR) AS DECIMAL)/" & FMACurrencyDivider(FMACompany) & ") " &
                                        "ELSE (CAST((AC_OPENBAL_TY + AC_CUMUL_DR_TY - AC_CUMUL_CR_TY + AC_MOVEMENT_DR - AC_MOVEMENT_CR) AS DECIMAL)/" & FMACurrencyDivider(FMACompany) & ") " &
                               "END CREDIT"
        Else
            strSQL = strSQL & " CASE T94_LAST_YEAR_CLOSED " &
                                    "WHEN '0' " &
                                        "THEN ((AC_OPENBAL_LY + AC_CUMUL_DR_LY - AC_CUMUL_CR_LY + AC_OPENBAL_TY + AC_CUMUL_DR_TY - AC_CUMUL_CR_TY + AC_MOVEMENT_DR - AC_MOVEMENT_CR)/" & FMACurrencyDivider(FMACompany) & ") " &
                                        "ELSE ((AC_OPENBAL_TY + AC_CUMUL_DR_TY - AC_CUMUL_CR_TY + AC_MOVEMENT_DR - AC_MOVEMENT_CR)/" & FMACurrencyDivider(FMACompany) & ") " &
                               "END CREDIT"
        End If

        ' HP-UX uses comma joins with the join conditions in WHERE, while other hosts use ANSI
        ' JOIN. Both join the T90 and T94 views on the first three characters of G01_DBKEY.
        If (gApp.HostType = HostTypes.HOST_HPUX) Then
            strSQL = strSQL & " FROM EUROBS.ESPG01 g01, " &
                                    "FMAVIEW.T90_VIEW, " &
                                    "FMAVIEW.T94_VIEW " &
                              "WHERE SUBSTR(g01.G01_DBKEY,1,3) = T90_CO " &
                                "AND SUBSTR(g01.G01_DBKEY,1,3) = T94_CO"
        Else
            strSQL = strSQL & " FROM EUROBS.ESPG01 g01 " &
                                    "JOIN FMAVIEW.T90_VIEW ON SUBSTR(g01.G01_DBKEY,1,3) = T90_CO " &
                                    "JOIN FMAVIEW.T94_VIEW ON SUBSTR(g01.G01_DBKEY,1,3) = T94_CO"
        End If
        ' Only accounts of the current company with a CREDIT of at least 1 are kept, so zero,
        ' negative and fractional balances below 1 never reach the item list.
        strSQL = strSQL & ") g01 WHERE COMPANY_NUMBER = '" & FMACompany & "' " &
                              "AND CREDIT >= 1"

        'Filters
        If AccountNo.Length > 0 Then
            'For single account values
            strSQL = strSQL & " AND ACCOUNT_NUMBER = '" & Replace(AccountNo, "'", "''") & "'"
        ElseIf rbtnZENVIVIASearch.Checked Then
            'For FMASearch values (Include always selected items even if they fall outside of the selection parameters)
            If mstrAccounts.Length > 0 Then
                'Uses the pre-existing accounts stored in a variable so further DB calls are no longer necessary
                strSQL = strSQL & " AND ACCOUNT_NUMBER IN (" & mstrAccounts & ")"
            Else
                'No data was available in REMINDER SELECTIONS
                strSQL = strSQL & " AND 1=2"
            End If
        Else
            'Ledgers
            If Not IsDBNull(c1cboLedger.SelectedValue) Then
                ' The ledger values come back quoted and upper-cased, for example '1','2'. When
                ' the first ledger combo is DBNull, mstrDebtors is used instead, so the query
                ' always has a ledger limit.
                strSQL = strSQL & " AND LEDGER_NUMBER IN (" & ControlGroupSelectedValues("c1cboLedger") & ")"
            Else
                'If no ledger filter available, uses the ledger combo used on departments
                strSQL = strSQL & " AND LEDGER_NUMBER IN (" & mstrDebtors & ")"
            End If
            'Credit Type
            If Not IsDBNull(c1cboCreditType.SelectedValue) Then
                ' IncludeNullValues is set by ControlGroupSelectedValues when a chosen combo holds
                ' a blank value. A blank choice alone selects only null credit types, and blanks
                ' mixed with codes select nulls or those codes.
                Dim IncludeNullValues As Boolean = False
                Dim strWithValues As String = ControlGroupSelectedValues("c1cboCreditType", IncludeNullValues)
                If IncludeNullValues Then
                    If (strWithValues.Length = 0) Then
                        'Selects only empty values. The empty string is the default (or null) value of this control
                        strSQL = strSQL & " AND POSTINGS_LCP_LY IS NULL"
                    Else
                        strSQL = strSQL & " AND (POSTINGS_LCP_LY IS NULL OR POSTINGS_LCP_LY IN (" & strWithValues & "))"
                    End If
                Else
                    'No expected use
                    strSQL = strSQL & " AND POSTINGS_LCP_LY IN (" & strWithValues & ")"
                End If
            End If
            'Reporting
            If Not IsDBNull(c1cboReporting.SelectedValue) Then
                ' Like the other code groups, this filter is added only when the first combo of
                ' the group is not DBNull. The group's later combos are read only after that check
                ' passes.
                strSQL = strSQL & " AND REPORTING_CODE IN (" & ControlGroupSelectedValues("c1cboReporting") & ")"
            End If
            'Admin Code
            If Not IsDBNull(c1cboAdminCode.SelectedValue) Then
                strSQL = strSQL & " AND ADMIN_CODE IN (" & ControlGroupSelectedValues("c1cboAdminCode") & ")"
            End If
            'Selector A
            If Not IsDBNull(c1cboSelectorA.SelectedValue) Then
                strSQL = strSQL & " AND SELECTOR_A IN (" & ControlGroupSelectedValues("c1cboSelectorA") & ")"
            End If
            'Selector B
            If Not IsDBNull(c1cboSelectorB.SelectedValue) Then
                strSQL = strSQL & " AND SELECTOR_B IN (" & ControlGroupSelectedValues("c1cboSelectorB") & ")"
            End If
            'Language
            If Not IsDBNull(c1cboLanguage.SelectedValue) Then
                ' Uses the same blank-means-null rule as credit type. Here the column is
                ' upper-cased so that it matches the upper-cased values from
                ' ControlGroupSelectedValues.
                Dim IncludeNullValues As Boolean = False
                Dim strWithValues As String = ControlGroupSelectedValues("c1cboLanguage", IncludeNullValues)
                If IncludeNullValues Then
                    If (strWithValues.Length = 0) Then
                        'Selects only empty values. The empty string is the default (or null) value of this control
                        strSQL = strSQL & " AND LANGUAGE IS NULL"
                    Else
                        ' For example, choices of "en" and "" give (LANGUAGE IS NULL OR
                        ' UPPER(LANGUAGE) IN ('EN')).
                        strSQL = strSQL & " AND (LANGUAGE IS NULL OR UPPER(LANGUAGE) IN (" & strWithValues & "))"
                    End If
                Else
                    'No expected use
                    strSQL = strSQL & " AND UPPER(LANGUAGE) IN (" & strWithValues & ")"
                End If
            End If
        End If

        Return strSQL
    End Function

    ''' <summary>
    ''' Returns the chosen values of every combo in the group as a comma-separated list of quoted,
    ''' upper-cased literals with single quotes doubled. Blank choices are left out of the list and
    ''' instead set IncludeNotDefined, which the caller passes ByRef. For example, "de", "" and "en"
    ''' give 'DE','EN' and set the flag to True.
    ''' </summary>
    Private Function ControlGroupSelectedValues(ByRef ControlGroupName As String, Optional ByRef IncludeNotDefined As Boolean = False) As String
        'Purpose Returns a delimited string with the values from a selection control
        Dim SelectedValues As String = ""
        Dim ctrlOBJ As String
        Dim ctrlLst As C1.Win.C1List.C1Combo

        'Iterates through all the group's elements so if new elements are added, the function doesn't need modifications
        For index As Integer = 0 To ControlGroupMaxIndex(ControlGroupName)
            'Determines the group's element name
            ctrlOBJ = ControlGroupName
            ' Uses the same naming rule as ControlGroupInsertSQL, with a bare name for index 0 and
            ' a numeric suffix after it.
            If index > 0 Then ctrlOBJ = ctrlOBJ & index
            ' As in ControlGroupInsertSQL, First throws if a named combo is missing from the
            ' panel.
            ctrlLst = pnlSearchAccountFilters.Controls.Find(ctrlOBJ, True).First
            ' A combo with no selected row (SelectedIndex -1) adds nothing and does not set the
            ' flag.
            If ctrlLst.SelectedIndex >= 0 Then
                ' A value that is empty after trimming counts as "not defined" rather than as an
                ' empty-string literal.
                If ctrlLst.SelectedValue.ToString().Trim().Length > 0 Then
                    If SelectedValues.Length > 0 Then SelectedValues = SelectedValues & ","
                    SelectedValues = SelectedValues & "'" & ctrlLst.SelectedValue.ToString().ToUpper().Replace("'", "''") & "'"
                Else
                    'Not a defined value has been found
                    IncludeNotDefined = True
                End If
            End If
            ctrlLst = Nothing
        Next

        Return SelectedValues
    End Function


    ''' <summary>
    ''' Returns open items of the accounts chosen by BuildSQL_G01, with display columns for the
    ''' selection grid. With Letter = 0 it lists items by record type. With a non-zero Letter it
    ''' lists the items tagged with that letter in REM_LETTER, and it also keeps that query in
    ''' mstrSQL_G04.
    ''' </summary>
    Private Function BuildSQL_G04(Optional ByVal Letter As Integer = 0) As String
        'SQL Reason:  To return data on the taxpayers to display on the GUI om ucDbtrRmdrScreen3.
        'SQL Function:  Returns every Creditor's ID, Balance, Actual reminder number and date which
        'fall into the defined selection criteria.  Does not yet check if the account has been held
        'on screen 4 at this stage.

        Dim strSQL As String = ""
        ' ON_HOLD uses the same HOLD rule as UpdateData, so null or '*' is 0 (not held) and
        ' anything else is 1. COMMENTS joins the two note columns with a space, and NVL keeps a
        ' missing note from turning the whole text null.
        strSQL = "SELECT g04.ORDAT_SEQUENCE, " &
                        "g01.COMPANY_NUMBER, g01.LEDGER_NUMBER, g01.ACCOUNT_NUMBER, g01.ACCOUNT_NAME, " &
                        "SUBSTR(g04.G04_DBKEY,11,2) VOUCHER_GROUP, " &
                        "SUBSTR(g04.G04_DBKEY,13,6) VOUCHER_NUMBER, " &
                        "SUBSTR(g04.G04_DATA_1,1,12) AS TEXT, " &
                        "NVL(g04n.NOTE_1,'') || ' ' || NVL(g04n.NOTE_2,'') COMMENTS, " &
                        "CASE " &
                            "WHEN g04.HOLD IS NULL OR g04.HOLD='*' THEN 0 " &
                            "ELSE 1 " &
                        "END ON_HOLD, " &
                        "SUBSTR(g04.G04_DATA_1,25,1) REMINDER_NO,"


        ' The amounts are divided by the company currency divider. The non-HP-UX branch casts to
        ' DECIMAL for the same reason as CREDIT in BuildSQL_G01. AMOUNT_SELECTED is the amount
        ' only when REM_SELECT is 'Y', and 0 otherwise.
        If (gApp.HostType = HostTypes.HOST_HPUX) Then
            strSQL = strSQL & " (g04.OPEN_AMOUNT/" & FMACurrencyDivider(FMACompany) & ") AMOUNT, " &
                                       "CASE g04.REM_SELECT " &
                                            "WHEN 'Y' THEN  (g04.OPEN_AMOUNT/" & FMACurrencyDivider(FMACompany) & ") " &
                                            "ELSE 0 " &
                                       "END AS AMOUNT_SELECTED,"
            ' Currency code '00' means the item's own amount is used as the currency amount, while
            ' other codes use OPEN_AMOUNT_CURR.
            strSQL = strSQL & " CASE g04.CURRENCY_CODE " &
                                        "WHEN '00' THEN (g04.OPEN_AMOUNT/" & FMACurrencyDivider(FMACompany) & ") " &
                                        "ELSE (g04.OPEN_AMOUNT_CURR/" & FMACurrencyDivider(FMACompany) & ") " &
                              "END AMOUNT_CURR, " &
                              "CASE g04.REM_SELECT " &
                                   "WHEN 'Y' THEN  CASE g04.CURRENCY_CODE WHEN '00' THEN (g04.OPEN_AMOUNT/" & FMACurrencyDivider(FMACompany) & ") ELSE (g04.OPEN_AMOUNT_CURR/" & FMACurrencyDivider(FMACompany) & ") END " &
                                   "ELSE 0 " &
                              "END AS AMOUNT_SELECTED_CURR,"
        Else
            strSQL = strSQL & " (CAST(g04.OPEN_AMOUNT AS DECIMAL)/" & FMACurrencyDivider(FMACompany) & ") AMOUNT, " &
                                       "CASE g04.REM_SELECT " &
                                            "WHEN 'Y' THEN  (CAST(g04.OPEN_AMOUNT AS DECIMAL)/" & FMACurrencyDivider(FMACompany) & ") " &
                                            "ELSE 0 " &
                                       "END AS AMOUNT_SELECTED,"
            strSQL = strSQL & " CASE g04.CURRENCY_CODE " &
                                        "WHEN '00' THEN (CAST(g04.OPEN_AMOUNT AS DECIMAL)/" & FMACurrencyDivider(FMACompany) & ") " &
                                        "ELSE (CAST(g04.OPEN_AMOUNT_CURR AS DECIMAL)/" & FMACurrencyDivider(FMACompany) & ") " &
                              "END AMOUNT_CURR, " &
                              "CASE g04.REM_SELECT " &
                                   "WHEN 'Y' THEN  CASE g04.CURRENCY_CODE WHEN '00' THEN (CAST(g04.OPEN_AMOUNT AS DECIMAL)/" & FMACurrencyDivider(FMACompany) & ") ELSE (CAST(g04.OPEN_AMOUNT_CURR AS DECIMAL)/" & FMACurrencyDivider(FMACompany) & ") END " &
                                   "ELSE 0 " &
                              "END AS AMOUNT_SELECTED_CURR,"
        End If
        ' ITEM_SELECTED and ITEM_EXCLUDED are always opposites. Every REM_SELECT value other than
        ' 'Y', including 'N', 'A' and '0', counts as excluded.
        strSQL = strSQL & " CASE g04.REM_SELECT " &
                                   "WHEN 'Y' THEN  1 " &
                                   "ELSE 0 " &
                              "END AS ITEM_SELECTED, " &
                          "CASE g04.REM_SELECT " &
                                   "WHEN 'Y' THEN 0 " &
                                   "ELSE 1 " &
                              "END AS ITEM_EXCLUDED, " &
                          "g04.REM_SELECT,"

        ' Items in currency '00' show the company home currency from T90, and other items show the
        ' T55 symbol for their code.
        strSQL = strSQL & " CASE g04.CURRENCY_CODE WHEN '00' THEN g01.HOME_CURRENCY ELSE T55_SYMBOL END CURRENCY_SYMBOL, g04.CURRENCY_CODE,"

        ' The reference is read from characters 33 to 44 of G04_DATA_1 only when character 32 is
        ' 'R', and is empty otherwise.
        strSQL = strSQL & " CASE SUBSTR(G04_DATA_1,32,1) " &
                               "WHEN 'R' THEN SUBSTR(G04_DATA_1,33,12) " &
                               "ELSE '' " &
                          "END AS REFERENCE,"

        ' REMINDER_NUMBER shows the stored reminder character, except that '0' is shown as empty.
        strSQL = strSQL & " CASE SUBSTR(G04_DATA_1,25,1) " &
                              "WHEN 'E' THEN 'E' " &
                              "WHEN '0' THEN '' " &
                              "ELSE SUBSTR(G04_DATA_1,25,1) " &
                         "END AS REMINDER_NUMBER,"
        ' REMINDER_NUMBER_REPORT gives the next reminder number, capped at 8. For example, '0'
        ' gives '1' and '3' gives '4', while '7' and '8' both give '8', and 'E' or any other
        ' character is passed through.
        strSQL = strSQL & " CASE SUBSTR(G04_DATA_1,25,1) " &
                                "WHEN 'E' THEN 'E' " &
                                "WHEN '0' THEN '1' " &
                                "WHEN '1' THEN '2' " &
                                "WHEN '2' THEN '3' " &
                                "WHEN '3' THEN '4' " &
                                "WHEN '4' THEN '5' " &
                                "WHEN '5' THEN '6' " &
                                "WHEN '6' THEN '7' " &
                                "WHEN '7' THEN '8' " &
                                "WHEN '8' THEN '8' " &
                                "ELSE SUBSTR(G04_DATA_1,25,1) " &
                          "END AS REMINDER_NUMBER_REPORT,"

        If (gApp.HostType = HostTypes.HOST_HPUX) Then
            ' The first character of the six-character date picks the decade, from A to E.
            ' TRANSLATE turns it into a digit, and the RR year format places it. For example,
            ' 'B20315' becomes '120315', which is read as 15 March 2012.
            strSQL = strSQL & " TO_DATE(TRANSLATE(g04.VOUCHER_DATE,'ABCDE','01234'),'RRMMDD') AS VOUCHER_DATE,"
        Else
            ' The SQL Server branch builds an eight-character yyyymmdd string. For example,
            ' 'B20315' becomes '201' + '20315' = '20120315', and a digit-led '990315' becomes
            ' '19990315'.
            strSQL = strSQL & " CONVERT(DATETIME, CASE SUBSTR(VOUCHER_DATE, 1, 1)" '2020 Proofing Y2K+20 Remidiation
                                    strSQL = strSQL & " WHEN 'A' THEN '200' + SUBSTR(VOUCHER_DATE, 2, 5)"
                                    strSQL = strSQL & " WHEN 'B' THEN '201' + SUBSTR(VOUCHER_DATE, 2, 5)"
                                    strSQL = strSQL & " WHEN 'C' THEN '202' + SUBSTR(VOUCHER_DATE, 2, 5)"
                                    strSQL = strSQL & " WHEN 'D' THEN '203' + SUBSTR(VOUCHER_DATE, 2, 5)"
                                    strSQL = strSQL & " WHEN 'E' THEN '204' + SUBSTR(VOUCHER_DATE, 2, 5)"
                                    strSQL = strSQL & " ELSE '19' + VOUCHER_DATE"
                              strSQL = strSQL & " END) AS VOUCHER_DATE,"
        End If
        If (gApp.HostType = HostTypes.HOST_HPUX) Then
            ' An all-zero due date gives NULL instead of a conversion error, and otherwise it uses
            ' the same decade mapping as the voucher date, read from characters 19 to 24.
            strSQL = strSQL & " TO_DATE(DECODE(SUBSTR(G04_DATA_1,19,6),'000000',NULL,TRANSLATE(SUBSTR(G04_DATA_1,19,6),'ABCDE','01234')),'RRMMDD') AS DUE_DATE,"
        Else
            strSQL = strSQL & " CONVERT(DATETIME, CASE SUBSTR(G04_DATA_1,19,6)"
                                    strSQL = strSQL & " WHEN '000000' THEN NULL ELSE CASE SUBSTR(G04_DATA_1, 19, 1)"
                                        strSQL = strSQL & " WHEN 'A' THEN '200' + SUBSTR(G04_DATA_1, 20, 5)" '2020 Proofing Y2K+20 Remidiation
                                        strSQL = strSQL & " WHEN 'B' THEN '201' + SUBSTR(G04_DATA_1, 20, 5)"
                                        strSQL = strSQL & " WHEN 'C' THEN '202' + SUBSTR(G04_DATA_1, 20, 5)"
                                        strSQL = strSQL & " WHEN 'D' THEN '203' + SUBSTR(G04_DATA_1, 20, 5)"
                                        strSQL = strSQL & " WHEN 'E' THEN '204' + SUBSTR(G04_DATA_1, 20, 5)"
                                        strSQL = strSQL & " ELSE '19' + SUBSTR(G04_DATA_1,19,6)"
                                    strSQL = strSQL & " END"
                              strSQL = strSQL & " END) AS DUE_DATE,"
        End If
        If (gApp.HostType = HostTypes.HOST_HPUX) Then
            ' The reminder date uses the same all-zero-to-NULL and decade rules, read from
            ' characters 26 to 31 of G04_DATA_1.
            strSQL = strSQL & " TO_DATE((DECODE(SUBSTR(G04_DATA_1,26,6),'000000', NULL,(TRANSLATE(SUBSTR(G04_DATA_1,26,6),'ABCDE','01234')))),'RRMMDD') AS REMINDER_DATE"
        Else
            strSQL = strSQL & " CONVERT(DATETIME, CASE SUBSTR(G04_DATA_1,26,6)"
                                        strSQL = strSQL & " WHEN '000000' THEN NULL ELSE CASE SUBSTR(G04_DATA_1, 26, 1)"
                                        strSQL = strSQL & " WHEN 'A' THEN '200' + SUBSTR(G04_DATA_1, 27, 5)" '2020 Proofing Y2K+20 Remidiation
                                        strSQL = strSQL & " WHEN 'B' THEN '201' + SUBSTR(G04_DATA_1, 27, 5)"
                                        strSQL = strSQL & " WHEN 'C' THEN '202' + SUBSTR(G04_DATA_1, 27, 5)"
                                        strSQL = strSQL & " WHEN 'D' THEN '203' + SUBSTR(G04_DATA_1, 27, 5)"
                                        strSQL = strSQL & " WHEN 'E' THEN '204' + SUBSTR(G04_DATA_1, 27, 5)"
                                        strSQL = strSQL & " ELSE '19' + SUBSTR(G04_DATA_1,26,6)"
                                    strSQL = strSQL & " END"
                              strSQL = strSQL & " END) AS REMINDER_DATE"
        End If
        ' BuildSQL_G01 is called without an account number, so the account filters on the screen,
        ' or mstrAccounts in the rerun mode, decide which accounts' items appear.
        strSQL = strSQL & " FROM (" & BuildSQL_G01() & ") g01"

        If (gApp.HostType = HostTypes.HOST_HPUX) Then
            ' The (+) outer joins keep items that have no note row or no matching currency row,
            ' and those columns come back null. The trailing AND is completed by the Letter
            ' condition below.
            strSQL = strSQL & ",EUROBS.ESPG04D g04, EUROBS.ESPG04N g04n, FMAVIEW.T55_VIEW_ALL_CO WHERE g04.G01_DBKEY = g01.G01_DBKEY AND g04.G04_DBKEY = g04n.G04_DBKEY (+) AND g04.SERIAL_VOU_NO = g04n.SERIAL_VOU_NO (+) AND SUBSTR(g04.G04_DBKEY,1,3) = T55_CO (+) AND g04.CURRENCY_CODE = T55_SHORT_CODE (+) AND "
        Else
            ' The LEFT JOINs here play the same role as the Oracle (+) joins, and the trailing
            ' WHERE is completed by the Letter condition below.
            strSQL = strSQL & " JOIN EUROBS.ESPG04D g04 ON g04.G01_DBKEY = g01.G01_DBKEY LEFT JOIN FMAVIEW.T55_VIEW_ALL_CO ON SUBSTR(g04.G04_DBKEY,1,3) = T55_CO AND g04.CURRENCY_CODE = T55_SHORT_CODE LEFT JOIN EUROBS.ESPG04N g04n ON g04.G04_DBKEY = g04n.G04_DBKEY AND g04.SERIAL_VOU_NO = g04n.SERIAL_VOU_NO WHERE "
        End If

        ' With no letter, items are filtered on record type: types '98' and '99' are left out.
        If Letter = 0 Then
            strSQL = strSQL & " G04_RECORD_TYPE != '99' AND G04_RECORD_TYPE != '98'"
        Else
            ' The letter number is compared as a quoted literal, and the finished text is kept in
            ' mstrSQL_G04 only on this path.
            strSQL = strSQL & " g04.REM_LETTER = '" & Letter & "'"
            mstrSQL_G04 = strSQL
        End If


        Return strSQL
    End Function
#End Region

End Class
