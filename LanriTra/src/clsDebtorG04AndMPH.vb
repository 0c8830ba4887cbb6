''' <summary>
''' Holds only shared functions, so callers use it without an instance. The public function builds
''' the SQL, and the two private helpers supply the ledger list and the date literal it embeds.
''' </summary>
Friend Class clsDebtorG04AndMPH

    ''' <summary>
    ''' Builds one statement of three UNION ALL parts with the same column order: G04 entries booked
    ''' up to AsAt, then the left side and the right side of MPH pairs where only that side was
    ''' booked by AsAt. Result column names come from the first part, so later aliases such as
    ''' DISC_PERCENT_L rename nothing. Neither ByRef argument is changed.
    ''' </summary>
    Public Shared Function GetG04AndMPHSQL(ByRef AsAt As Date, ByRef ZENVIVIACompany As String) As String
        'Returns a open item detailed listing SQL for the G04 & MPH as at a date.

        Dim lsSQL As String = ""
        ' lsRemSelect holds a SQL CASE for the matched amount in local currency. With both
        ' currency codes '00' it is MATCH_AMOUNT + DISC_APPLIED. With only the right code '00' it
        ' is OPEN_AMOUNT_L when MATCH_FLAG_L is 'O' or 'L', else the match. Otherwise it is the
        ' match scaled by OPEN_AMOUNT_L / OPEN_AMT_CURR_L: for example 100 with 1500 / 1000 gives
        ' ROUND(100 * 1.5) = 150. The vbTab pieces are the only separators between keywords, so
        ' dropping one fuses tokens.
        Dim lsRemSelect As String = ""

        'Set it's logic
        lsRemSelect = "CASE " & _
                        "WHEN CURRENCY_CODE_L = '00' AND CURRENCY_CODE_R = '00' THEN " & _
                        vbTab & "    (MATCH_AMOUNT + DISC_APPLIED)" & _
                        vbTab & "ELSE" & _
                        vbTab & vbTab & "CASE WHEN CURRENCY_CODE_R = '00' THEN" & _
                        vbTab & vbTab & vbTab & "CASE WHEN MATCH_FLAG_L = 'O' OR MATCH_FLAG_L = 'L' THEN" & _
                        vbTab & vbTab & vbTab & vbTab & "OPEN_AMOUNT_L" & _
                        vbTab & vbTab & vbTab & "ELSE" & _
                        vbTab & vbTab & vbTab & vbTab & "MATCH_AMOUNT + DISC_APPLIED " & _
                        vbTab & "    END" & _
                        vbTab & vbTab & "ELSE"

        ' The Windows host uses ROUND with a third argument of 0, which in SQL Server rounds
        ' rather than truncates; other hosts use the two-argument form. The CAST to DECIMAL(19, 2)
        ' makes the division decimal.
        If gApp.HostType = modAppPublic.HostTypes.HOST_WINDOWS Then
            lsRemSelect = lsRemSelect & "   ROUND((MATCH_AMOUNT + DISC_APPLIED) * ((CAST(OPEN_AMOUNT_L AS DECIMAL(19, 2))) / OPEN_AMT_CURR_L), 0, 0)"

        Else
            lsRemSelect = lsRemSelect & vbTab & "ROUND((MATCH_AMOUNT + DISC_APPLIED) * ((CAST(OPEN_AMOUNT_L AS DECIMAL(19, 2))) / OPEN_AMT_CURR_L), 0)"
        End If

        ' The first END closes the test on CURRENCY_CODE_R and the second closes the outer test on
        ' both codes; the END inside the opening string closed the MATCH_FLAG_L test.
        lsRemSelect = lsRemSelect & vbTab & "END " & _
                    "END"

        ' OPEN_AMOUNT and OPEN_AMOUNT_CURR are cast to BIGINT to line up with the BIGINT casts in
        ' the MPH parts, since UNION ALL needs the same column count and compatible types in every
        ' part.
        lsSQL = "SELECT G01_DBKEY,G04_SUB_KEY,G04_DBKEY"
        ' The company is matched on the first three characters of G01_DBKEY and the ledger on the
        ' fourth. Single quotes in the company value are doubled so it stays inside one string
        ' literal.
        lsSQL = lsSQL & ",BOOK_DATE,VOUCHER_DATE,G04_RECORD_TYPE,CAST(OPEN_AMOUNT AS BIGINT) AS OPEN_AMOUNT,G04_DATA_1,SERIAL_VOU_NO,OPEN_MATCH_FLAG,OPEN_DISC_DATE,OPEN_DISC_CODE,OPEN_DISC_PC,OPEN_DISC_AMT,HOLD,NOT_USED_1,CURRENCY_CODE,CAST(OPEN_AMOUNT_CURR AS BIGINT) AS OPEN_AMOUNT_CURR,REM_LETTER,REM_SELECT,NOT_USED_3, ORDAT_SEQUENCE FROM EUROBS.ESPG04D G04 WHERE SUBSTR(G01_DBKEY, 1, 3) = '" & Replace(ZENVIVIACompany, "'", "''") & "' AND SUBSTR(G01_DBKEY, 4, 1) IN (" & GetLedgers(ZENVIVIACompany) & ") AND "
        ' Record types 97, 98 and 99 are left out. The date is compared as the six-character text
        ' from DateToOracleText.
        lsSQL = lsSQL & " BOOK_DATE <= '" & DateToOracleText(AsAt) & "' AND G04_RECORD_TYPE NOT IN ('97', '98', '99')"

        ' Second part: MPH rows whose left side was booked by AsAt and whose right side was booked
        ' after it. The left item is rebuilt as a G04-shaped row from the _L columns.
        lsSQL = lsSQL & " UNION ALL SELECT " & _
                    vbTab & vbTab & vbTab & "G01_DBKEY, "
        ' G04_SUB_KEY and G04_DBKEY are assembled from the voucher date, group and number plus the
        ' first ten characters of G01_DBKEY, so these rows carry keys in the G04 layout.
        lsSQL = lsSQL & vbTab & vbTab & vbTab & "VOUCHER_DATE_L || VOUCHER_GROUP_L || VOUCHER_NUMBER_L AS G04_SUB_KEY," & _
                    vbTab & vbTab & vbTab & "SUBSTR(G01_DBKEY, 1, 10) || VOUCHER_GROUP_L || VOUCHER_NUMBER_L AS G04_DBKEY, "
        ' Record type is fixed at '0'. The remainder is negated here and left unsigned in the
        ' third part.
        lsSQL = lsSQL & "         BOOK_DATE_L," & _
                    vbTab & vbTab & vbTab & "VOUCHER_DATE_L," & _
                    vbTab & vbTab & vbTab & "'0' AS G04_RECORD_TYPE," & _
                    vbTab & vbTab & vbTab & "-CAST(" & lsRemSelect & " AS BIGINT) AS OPEN_AMOUNT,"

        ' G04_DATA_1 gets a fixed layout: text padded or cut to 12 characters, the user key to 3,
        ' three spaces, the due date, '0000000R' and the reference. Windows uses + with LEFT and
        ' space; other hosts use || with RPAD.
        If gApp.HostType = modAppPublic.HostTypes.HOST_WINDOWS Then
            lsSQL = lsSQL & vbTab & vbTab & vbTab & "LEFT(ISNULL(TEXT_L, '') + space(12), 12) + LEFT(USER_KEY_L + space(3), 3) + space(3) + DUE_DATE_L + '0000000R' + ISNULL(REFERENCE_L, '') AS G04_DATA_1,"
        Else
            lsSQL = lsSQL & vbTab & vbTab & vbTab & "RPAD(NVL(TEXT_L, ''), 12) || RPAD(USER_KEY_L, 3) || '   ' || DUE_DATE_L || '0000000R' || NVL(REFERENCE_L, '') AS G04_DATA_1,"
        End If

        ' MATCH_FLAG_L 'F' or 'O' gives 'N'; every other value, NULL included, falls to ELSE and
        ' gives 'P'.
        lsSQL = lsSQL & vbTab & vbTab & vbTab & "SERIAL_VOU_NO_L," _
            & vbTab & vbTab & vbTab & "CASE WHEN MATCH_FLAG_L = 'F' OR MATCH_FLAG_L = 'O' THEN 'N' ELSE 'P' END AS OPEN_MATCH_FLAG," _
            & vbTab & vbTab & vbTab & "DISC_DATE_L,"

        ' Windows keeps NOT_USED_2_L when IsNumeric accepts it. The other host keeps it when
        ' TRANSLATE and TRIM leave nothing, so that LENGTH is NULL. Anything else becomes '00'.
        If gApp.HostType = modAppPublic.HostTypes.HOST_WINDOWS Then
            lsSQL = lsSQL & vbTab & vbTab & vbTab & "CASE WHEN IsNumeric(NOT_USED_2_L) = 1 THEN NOT_USED_2_L ELSE '00' END AS OPEN_DISC_CODE,"
        Else
            lsSQL = lsSQL & vbTab & vbTab & vbTab & "CASE WHEN LENGTH(TRIM(TRANSLATE(NOT_USED_2_L, '0123456789', ' '))) IS NULL THEN NOT_USED_2_L ELSE '00' END AS OPEN_DISC_CODE,"
        End If

        ' The percent is returned as text of at most four characters in the OPEN_DISC_PC position.
        ' HOLD is always empty for rebuilt rows.
        lsSQL = lsSQL & vbTab & vbTab & vbTab & "CAST(DISC_PERCENT_L AS VARCHAR(4)) AS DISC_PERCENT_L," _
            & vbTab & vbTab & vbTab & "DISC_AMOUNT_L, " _
            & "            '' AS HOLD,"

        If gApp.HostType = modAppPublic.HostTypes.HOST_WINDOWS Then
            lsSQL = lsSQL & vbTab & vbTab & vbTab & "space(1) AS NOT_USED_1,"
        Else
            lsSQL = lsSQL & vbTab & vbTab & vbTab & "' ' AS NOT_USED_1,"
        End If

        ' OPEN_AMOUNT_CURR for the left side is 0 when both codes are '00'. When only the right
        ' code is '00', it is -OPEN_AMT_CURR_L for flag 'O' or 'L', and otherwise the local
        ' remainder divided back by the rate. If OPEN_AMT_CURR_L is 0, that inner CASE has no ELSE
        ' and yields NULL. When the right code is not '00', it is -(MATCH_AMOUNT + DISC_APPLIED).
        lsSQL = lsSQL & vbTab & vbTab & vbTab & "CURRENCY_CODE_L," _
            & vbTab & vbTab & vbTab & "CAST(" _
                & "CASE WHEN CURRENCY_CODE_L = '00' AND CURRENCY_CODE_R = '00' THEN " _
                    & vbTab & vbTab & vbTab & vbTab & "0" _
                & vbTab & vbTab & vbTab & "ELSE" _
                    & vbTab & vbTab & vbTab & vbTab & "CASE WHEN CURRENCY_CODE_R = '00' THEN" _
                        & vbTab & vbTab & vbTab & vbTab & vbTab & "CASE WHEN MATCH_FLAG_L = 'O' OR MATCH_FLAG_L = 'L' THEN" _
                            & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "-OPEN_AMT_CURR_L" _
                        & vbTab & vbTab & vbTab & vbTab & vbTab & "ELSE" _
                            & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "CASE WHEN OPEN_AMT_CURR_L <> 0 THEN" _
                                & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "CASE WHEN (CAST(OPEN_AMOUNT_L AS DECIMAL(19, 2)) / OPEN_AMT_CURR_L) = 0 THEN" _
                                    & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "0" _
                                & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "ELSE"

        ' The zero-rate test just before this keeps the divisor nonzero. A match of 150 with
        ' OPEN_AMOUNT_L 1500 and OPEN_AMT_CURR_L 1000 gives -ROUND(150 / 1.5) = -100.
        If gApp.HostType = modAppPublic.HostTypes.HOST_WINDOWS Then
            lsSQL = lsSQL & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "-ROUND((" & lsRemSelect & ") / ((CAST(OPEN_AMOUNT_L AS DECIMAL(19, 2))) / OPEN_AMT_CURR_L), 0, 0)"

        Else
            lsSQL = lsSQL & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "-ROUND((" & lsRemSelect & ") / ((CAST(OPEN_AMOUNT_L AS DECIMAL(19, 2))) / OPEN_AMT_CURR_L), 0)"
        End If

        ' These three ENDs close the rate, OPEN_AMT_CURR_L and MATCH_FLAG_L tests in turn; the
        ' ELSE after them belongs to the CURRENCY_CODE_R test.
        lsSQL = lsSQL & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "    END" & _
                                    vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "END" & _
                                vbTab & vbTab & vbTab & vbTab & vbTab & "END" & _
                            vbTab & vbTab & vbTab & vbTab & "ELSE" & _
                            vbTab & vbTab & vbTab & vbTab & vbTab & "-(MATCH_AMOUNT + DISC_APPLIED)" & _
                        vbTab & vbTab & vbTab & vbTab & "END" & _
                    vbTab & vbTab & vbTab & "END AS BIGINT) AS OPEN_AMOUNT_CURR,"

        ' Windows fills REM_LETTER with a space and other hosts with NULL, so that column differs
        ' by host.
        If gApp.HostType = modAppPublic.HostTypes.HOST_WINDOWS Then
            lsSQL = lsSQL & vbTab & vbTab & "space(1) AS REM_LETTER," _
            & vbTab & vbTab & vbTab & "space(1) AS REM_SELECT," _
            & vbTab & vbTab & vbTab & "space(3) AS NOT_USED_3, ORDAT_SEQUENCE"

        Else
            lsSQL = lsSQL & vbTab & vbTab & "NULL AS REM_LETTER," _
            & vbTab & vbTab & vbTab & "' ' AS REM_SELECT," _
            & vbTab & vbTab & vbTab & "'   ' AS NOT_USED_3, ORDAT_SEQUENCE"
        End If

        ' The company and debtor-ledger filter is the same as in the first part, and GetLedgers
        ' runs again.
        lsSQL = lsSQL & vbTab & vbTab & "  FROM EUROBS.MPH L" _
            & vbTab & vbTab & "  WHERE SUBSTR(G01_DBKEY, 1, 3) = '" & Replace(ZENVIVIACompany, "'", "''") & "' AND SUBSTR(G01_DBKEY, 4, 1) IN (" & GetLedgers(ZENVIVIACompany) & ") AND "
        lsSQL = lsSQL & "         BOOK_DATE_L <= '" & DateToOracleText(AsAt) & "'       AND BOOK_DATE_R > '" & DateToOracleText(AsAt) & "'"

        ' The third part mirrors the second for the right side with the _R columns, and builds its
        ' keys from the right voucher fields.
        lsSQL = lsSQL & " UNION ALL SELECT " & _
                    vbTab & vbTab & vbTab & "G01_DBKEY, "
        lsSQL = lsSQL & vbTab & vbTab & vbTab & "VOUCHER_DATE_R || VOUCHER_GROUP_R || VOUCHER_NUMBER_R AS G04_SUB_KEY," & _
                    vbTab & vbTab & vbTab & "SUBSTR(G01_DBKEY, 1, 10) || VOUCHER_GROUP_R || VOUCHER_NUMBER_R AS G04_DBKEY, "
        ' OPEN_AMOUNT is lsRemSelect unsigned. A pair can reach only one of the two MPH parts for
        ' a given AsAt, because one requires BOOK_DATE_R after AsAt and the other requires it on
        ' or before.
        lsSQL = lsSQL & "         BOOK_DATE_R," & _
                    vbTab & vbTab & vbTab & "VOUCHER_DATE_R," & _
                    vbTab & vbTab & vbTab & "'0' AS G04_RECORD_TYPE," & _
                    vbTab & vbTab & vbTab & "CAST(" & lsRemSelect & " AS BIGINT) AS OPEN_AMOUNT,"

        If gApp.HostType = modAppPublic.HostTypes.HOST_WINDOWS Then
            lsSQL = lsSQL & vbTab & vbTab & vbTab & "LEFT(ISNULL(TEXT_R, '') + space(12), 12) + LEFT(USER_KEY_R + space(3), 3) + space(3) + DUE_DATE_R + '0000000R' + ISNULL(REFERENCE_R, '') AS G04_DATA_1,"
        Else
            lsSQL = lsSQL & vbTab & vbTab & vbTab & "RPAD(NVL(TEXT_R, ''), 12) || RPAD(USER_KEY_R, 3) || '   ' || DUE_DATE_R || '0000000R' || NVL(REFERENCE_R, '') AS G04_DATA_1,"
        End If

        lsSQL = lsSQL & vbTab & vbTab & vbTab & "SERIAL_VOU_NO_R," _
            & vbTab & vbTab & vbTab & "CASE WHEN MATCH_FLAG_R = 'F' OR MATCH_FLAG_R = 'O' THEN 'N' ELSE 'P' END AS OPEN_MATCH_FLAG," _
            & vbTab & vbTab & vbTab & "DISC_DATE_R,"

        If gApp.HostType = modAppPublic.HostTypes.HOST_WINDOWS Then
            lsSQL = lsSQL & vbTab & vbTab & vbTab & "CASE WHEN IsNumeric(NOT_USED_2_R) = 1 THEN NOT_USED_2_R ELSE '00' END AS OPEN_DISC_CODE,"
        Else
            lsSQL = lsSQL & vbTab & vbTab & vbTab & "CASE WHEN LENGTH(TRIM(TRANSLATE(NOT_USED_2_R, '0123456789', ' '))) IS NULL THEN NOT_USED_2_R ELSE '00' END AS OPEN_DISC_CODE,"
        End If

        lsSQL = lsSQL & vbTab & vbTab & vbTab & "CAST(DISC_PERCENT_R AS VARCHAR(4)) AS DISC_PERCENT_R," _
            & vbTab & vbTab & vbTab & "DISC_AMOUNT_R, " _
            & "        '' AS HOLD,"

        If gApp.HostType = modAppPublic.HostTypes.HOST_WINDOWS Then
            lsSQL = lsSQL & vbTab & vbTab & vbTab & "space(1) AS NOT_USED_1,"
        Else
            lsSQL = lsSQL & vbTab & vbTab & vbTab & "' ' AS NOT_USED_1,"
        End If

        ' This repeats the left-side currency logic without negation; the flag test still reads
        ' MATCH_FLAG_L.
        lsSQL = lsSQL & vbTab & vbTab & vbTab & "CURRENCY_CODE_R," _
            & vbTab & vbTab & vbTab & "CAST(" _
                & "CASE WHEN CURRENCY_CODE_L = '00' AND CURRENCY_CODE_R = '00' THEN " _
                    & vbTab & vbTab & vbTab & vbTab & "0" _
                & vbTab & vbTab & vbTab & "ELSE" _
                    & vbTab & vbTab & vbTab & vbTab & "CASE WHEN CURRENCY_CODE_R = '00' THEN" _
                        & vbTab & vbTab & vbTab & vbTab & vbTab & "CASE WHEN MATCH_FLAG_L = 'O' OR MATCH_FLAG_L = 'L' THEN" _
                            & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "OPEN_AMT_CURR_L" _
                        & vbTab & vbTab & vbTab & vbTab & vbTab & "ELSE" _
                            & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "CASE WHEN OPEN_AMT_CURR_L <> 0 THEN" _
                                & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "CASE WHEN (CAST(OPEN_AMOUNT_L AS DECIMAL(19, 2)) / OPEN_AMT_CURR_L) = 0 THEN" _
                                    & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "0" _
                                & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "    ELSE"
        ' The rounding form is split by host as in lsRemSelect.
        If gApp.HostType = modAppPublic.HostTypes.HOST_WINDOWS Then
            lsSQL = lsSQL & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "ROUND((" & lsRemSelect & ") / ((CAST(OPEN_AMOUNT_L AS DECIMAL(19, 2))) / OPEN_AMT_CURR_L), 0, 0)"

        Else
            lsSQL = lsSQL & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "ROUND((" & lsRemSelect & ") / ((CAST(OPEN_AMOUNT_L AS DECIMAL(19, 2))) / OPEN_AMT_CURR_L), 0)"
        End If

        lsSQL = lsSQL & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "END" & _
                                    vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "END" & _
                                vbTab & vbTab & vbTab & vbTab & vbTab & "END" & _
                            vbTab & vbTab & vbTab & vbTab & "ELSE" & _
                            vbTab & vbTab & vbTab & vbTab & vbTab & "(MATCH_AMOUNT + DISC_APPLIED)" & _
                        vbTab & vbTab & vbTab & vbTab & "END" & _
                    vbTab & vbTab & vbTab & "END AS BIGINT) AS OPEN_AMOUNT_CURR,"

        ' The placeholders match the second part so that all three parts keep the same columns.
        If gApp.HostType = modAppPublic.HostTypes.HOST_WINDOWS Then
            lsSQL = lsSQL & vbTab & vbTab & "space(1) AS REM_LETTER," _
            & vbTab & vbTab & vbTab & "space(1) AS REM_SELECT," _
            & vbTab & vbTab & vbTab & "space(3) AS NOT_USED_3, ORDAT_SEQUENCE"

        Else
            lsSQL = lsSQL & vbTab & vbTab & "NULL AS REM_LETTER," _
            & vbTab & vbTab & vbTab & "' ' AS REM_SELECT," _
            & vbTab & vbTab & vbTab & "'   ' AS NOT_USED_3, ORDAT_SEQUENCE"
        End If

        lsSQL = lsSQL & vbTab & vbTab & "  FROM EUROBS.MPH R" _
            & vbTab & vbTab & "  WHERE SUBSTR(G01_DBKEY, 1, 3) = '" & Replace(ZENVIVIACompany, "'", "''") & "' AND SUBSTR(G01_DBKEY, 4, 1) IN (" & GetLedgers(ZENVIVIACompany) & ") AND "
        lsSQL = lsSQL & "         BOOK_DATE_R <= '" & DateToOracleText(AsAt) & "'       AND BOOK_DATE_L > '" & DateToOracleText(AsAt) & "'"

        ' The assembled statement is passed through SQLSpecificDB, and its result is returned.
        Return SQLSpecificDB(lsSQL)

    End Function
    ''' <summary>
    ''' Tests ledger numbers 1 to 9 for the company and returns the debtor ones as quoted,
    ''' comma-separated text for an IN list; ledgers 1 and 3 give '1','3'. It returns an empty
    ''' string when none match.
    ''' </summary>
    Private Shared Function GetLedgers(ByRef ZENVIVIACompany As String) As String
        'Return debtor ledgers

        Dim liCounter As Integer
        Dim lsReturn As String = ""

        For liCounter = 1 To 9
            If FMALedgerType(liCounter, ZENVIVIACompany) = LedgerTypes.LEDGER_TYPE_DEBTORS Then
                ' The first match is written without a leading comma, and later ones are added
                ' after a comma.
                If lsReturn.Length = 0 Then
                    lsReturn = "'" & liCounter.ToString & "'"
                Else
                    lsReturn = lsReturn & "," & "'" & liCounter.ToString & "'"
                End If
            End If
        Next

        Return lsReturn
    End Function
    ''' <summary>
    ''' Encodes a date as six characters: a year-group character, the last digit of the year, then a
    ''' two-digit month and day. Year 2023, month 4, day 5 gives "202" to C, then 3, 04 and 05,
    ''' which is C30405. Year 1999, month 12, day 31 gives 991231.
    ''' </summary>
    Private Shared Function DateToOracleText(ByRef DateToConvert As Date) As String

        Dim lsReturn As String
        Dim lsYear As String

        ' The "0000" format pads years below 1000, so every Substring call has four digits to
        ' read.
        lsYear = DateToConvert.Year.ToString("0000").Substring(0, 3)

        Select Case lsYear
            Case "200"
                lsReturn = "A"
            Case "201"
                lsReturn = "B"
            Case "202"
                lsReturn = "C"
            Case "203"
                lsReturn = "D"
            Case "204"
                lsReturn = "E"
            Case Else
                ' Outside 2000 to 2049 only the tens digit of the year is kept, so the century is
                ' not encoded there.
                lsReturn = DateToConvert.Year.ToString("0000").Substring(2, 1)
        End Select

        ' The last digit of the year, the month and the day are appended, each padded to a fixed
        ' width.
        lsReturn = lsReturn & DateToConvert.Year.ToString("0000").Substring(3) & DateToConvert.Month.ToString("00") & DateToConvert.Day.ToString("00")

        Return lsReturn
    End Function
End Class
