Option Strict Off
Option Explicit On

Imports C1.Win.C1List

Partial Public Class ucDbtrRmdrSelection
    Inherits System.Windows.Forms.UserControl

    'Populates all dropdowns in the form
    Private Sub PopulateDropdowns(Optional ByVal SQL As String = "", Optional ByVal Field As RemSelFields = -1)
        ' Fills the payment-reminder filter dropdowns for the current company, either all of them
        ' in one pass or a single one when the caller passes its own query and field. With no
        ' query given, each section builds its default query for the host type and sets Field to
        ' its own member, which makes the fill block just below it run, so control falls through
        ' every section in turn. Each fill block binds the main combo to a list that starts with
        ' an "All" row. It then copies a list without that row into the numbered combos of the
        ' same group on pnlSearchAccountFilters and hides the ones left over. During a full pass
        ' the ledger IDs are also gathered into mstrDebtors.
        Dim strSQL As String = SQL

        Try
            ' In full mode the Field passed in is ignored, because each section overwrites it
            ' before its fill block tests it. With a caller query, Field picks the one section
            ' that runs; the default of -1 runs no section unless it matches a member of
            ' RemSelFields.
            If SQL.Length = 0 Then
                If gApp.HostType = HostTypes.HOST_HPUX Then
                    ' HPUX needs FROM DUAL for the constant "All" row and passes text columns
                    ' through FMA_APPS_READ_TRANSLATE. The Windows branch selects the same ID,
                    ' DISPLAY and NAME columns directly. The "All" row's ID is NULL.
                    strSQL = "SELECT NULL AS ID,'" & LGS("litAll", "All") & "' AS DISPLAY,'" & LGS("litAll", "All") & "' AS NAME FROM DUAL UNION SELECT T95_LEDGER AS ID, T95_LEDGER AS DISPLAY, FMA_APPS_READ_TRANSLATE(T95_TITLE) AS NAME"
                ElseIf gApp.HostType = HostTypes.HOST_WINDOWS Then
                    strSQL = "SELECT NULL AS ID,'" & LGS("litAll", "All") & "' AS DISPLAY,'" & LGS("litAll", "All") & "' AS NAME UNION SELECT T95_LEDGER AS ID,  T95_LEDGER AS DISPLAY, T95_TITLE AS NAME"
                End If
                ' Only this company's ledgers with account type 1 are listed; the copies below use
                ' the same filter.
                strSQL = strSQL & " FROM FMAVIEW.T95_VIEW WHERE T95_CO='" & FMACompany & "' AND T95_ACCOUNT_TYPE='" & 1 & "'"
                Field = RemSelFields.Ledger
            End If

            ' Full mode reaches this block because of the assignment above; a caller reaches it by
            ' passing RemSelFields.Ledger.
            If Field = RemSelFields.Ledger Then
                ' The main ledger combo gets whatever strSQL holds: the default list with "All",
                ' or the caller's own query.
                Arrange3ColumnDD(c1cboLedger, GetView(strSQL))

                ' The numbered copies always use this fixed query without the "All" row, even when
                ' the caller supplied SQL, so only the main combo reflects a custom query.
                If gApp.HostType = HostTypes.HOST_HPUX Then
                    strSQL = "SELECT T95_LEDGER AS ID, T95_LEDGER AS DISPLAY, FMA_APPS_READ_TRANSLATE(T95_TITLE) AS NAME"
                ElseIf gApp.HostType = HostTypes.HOST_WINDOWS Then
                    strSQL = "SELECT T95_LEDGER AS ID, T95_LEDGER AS DISPLAY, T95_TITLE AS NAME"
                End If
                strSQL = strSQL & " FROM FMAVIEW.T95_VIEW WHERE T95_CO='" & FMACompany & "' AND T95_ACCOUNT_TYPE='" & 1 & "'"

                'duplicate list to the cmb's
                Dim dvFinal As DataView = GetView(strSQL)
                ' Copy i is shown only when the list has more than i rows. With 3 ledgers, copies
                ' 1 and 2 are filled and copy 3 onward is hidden, so the visible copies are one
                ' fewer than the rows. Nothing here sets Visible back to True.
                For i = 1 To ControlGroupMaxIndex("c1cboLedger")
                    ' Find searches child controls recursively for an exact name such as
                    ' "c1cboLedger2". First throws when no control has that name, which jumps to
                    ' the Catch and leaves the remaining dropdowns unfilled.
                    Dim c As C1Combo = pnlSearchAccountFilters.Controls.Find("c1cboLedger" & i, True).First
                    ' ToTable builds a separate table for each combo, so the copies are not bound
                    ' to one shared view.
                    If dvFinal.Count > i Then Arrange3ColumnDD(c, dvFinal.ToTable().AsDataView) Else c.Visible = False
                Next
            End If

            ' Runs only in full mode, right after the main ledger combo was bound, so DataSource
            ' holds the default ledger list including the "All" row.
            If SQL.Length = 0 Then
                'debtors
                With c1cboLedger.DataSource
                    ' Each row's ID is quoted and comma-joined onto mstrDebtors. The NULL ID of
                    ' the "All" row becomes an empty string, so rows NULL, 01, 02 give
                    ' '','01','02'. mstrDebtors is only appended to here and never reset.
                    For iRow As Integer = 0 To .Count - 1
                        For iCol As Integer = 0 To .Table.Columns.Count - 1
                            ' The ID column is located by name for every row rather than by a
                            ' fixed position.
                            If .Table.Columns(iCol).ColumnName = "ID" Then
                                If mstrDebtors.Length > 0 Then mstrDebtors &= ","
                                mstrDebtors &= "'" & .Item(iRow).Item(iCol).ToString & "'"
                            End If
                        Next
                    Next
                End With
            End If

            If SQL.Length = 0 Then
                If gApp.HostType = HostTypes.HOST_HPUX Then
                    ' The credit-type list adds a second constant row after "All": ID two spaces,
                    ' shown as "__", for accounts with no credit type. One-character codes get a
                    ' trailing space so every ID is two characters wide. For example, 'A' becomes
                    ' 'A ' while 'AB' is unchanged; DECODE adds the space only when the length is
                    ' 1.
                    strSQL = "SELECT NULL AS ID,'" & LGS("litAll", "All") & "' AS DISPLAY,'" & LGS("litAll", "All") & "' AS NAME FROM DUAL UNION " _
                    & " SELECT '  ' AS ID, '__' AS DISPLAY,'" & LGS("litAccountsWithNoCreditType", "Accounts With No Credit Type") & "' AS NAME FROM DUAL UNION " _
                    & " SELECT FMA_APPS_READ_TRANSLATE(T51_CREDIT_TYPE)||DECODE(LENGTH(FMA_APPS_READ_TRANSLATE(T51_CREDIT_TYPE)),1,' ','') AS ID,FMA_APPS_READ_TRANSLATE(T51_CREDIT_TYPE)||DECODE(LENGTH(FMA_APPS_READ_TRANSLATE(T51_CREDIT_TYPE)),1,' ','') AS DISPLAY,FMA_APPS_READ_TRANSLATE(T51_DESCRIPTION) AS NAME"
                Else
                    ' This is an Else rather than an ElseIf, so every host type other than HPUX
                    ' gets this syntax. CASE on LEN pads exactly as the DECODE above does.
                    strSQL = "SELECT NULL AS ID,'" & LGS("litAll", "All") & "' AS DISPLAY,'" & LGS("litAll", "All") & "' AS NAME UNION " _
                    & "SELECT '  ' AS ID,'__' AS DISPLAY,'" & LGS("litAccountsWithNoCreditType", "Accounts With No Credit Type") & "' AS NAME UNION " _
                    & "SELECT CASE WHEN LEN(T51_CREDIT_TYPE) = 1 THEN T51_CREDIT_TYPE + ' ' ELSE T51_CREDIT_TYPE END AS ID,CASE WHEN LEN(T51_CREDIT_TYPE) = 1 THEN T51_CREDIT_TYPE + ' ' ELSE T51_CREDIT_TYPE END AS DISPLAY,T51_DESCRIPTION AS NAME"
                End If
                ' Credit types are read from the all-company view and filtered to FMACompany.
                strSQL = strSQL & " FROM FMAVIEW.T51_VIEW_ALL_CO WHERE T51_CO = '" & FMACompany & "'"
                Field = RemSelFields.CrType
            End If

            ' In full mode this block always runs, since the section above set Field to CrType.
            If Field = RemSelFields.CrType Then
                Arrange3ColumnDD(c1cboCreditType, GetView(strSQL))

                If gApp.HostType = HostTypes.HOST_HPUX Then
                    ' The copies keep the no-credit-type row but drop "All", so a copy can pick
                    ' blank-type accounts but not every type.
                    strSQL = "SELECT '  ' AS ID, '__' AS DISPLAY,'" & LGS("litAccountsWithNoCreditType", "Accounts With No Credit Type") & "' AS NAME FROM DUAL UNION " _
                    & " SELECT FMA_APPS_READ_TRANSLATE(T51_CREDIT_TYPE)||DECODE(LENGTH(FMA_APPS_READ_TRANSLATE(T51_CREDIT_TYPE)),1,' ','') AS ID,FMA_APPS_READ_TRANSLATE(T51_CREDIT_TYPE)||DECODE(LENGTH(FMA_APPS_READ_TRANSLATE(T51_CREDIT_TYPE)),1,' ','') AS DISPLAY,FMA_APPS_READ_TRANSLATE(T51_DESCRIPTION) AS NAME"
                Else
                    strSQL = "SELECT '  ' AS ID,'__' AS DISPLAY,'" & LGS("litAccountsWithNoCreditType", "Accounts With No Credit Type") & "' AS NAME UNION " _
                    & "SELECT CASE WHEN LEN(T51_CREDIT_TYPE) = 1 THEN T51_CREDIT_TYPE + ' ' ELSE T51_CREDIT_TYPE END AS ID,CASE WHEN LEN(T51_CREDIT_TYPE) = 1 THEN T51_CREDIT_TYPE + ' ' ELSE T51_CREDIT_TYPE END AS DISPLAY,T51_DESCRIPTION AS NAME"
                End If
                strSQL = strSQL & " FROM FMAVIEW.T51_VIEW_ALL_CO WHERE T51_CO = '" & FMACompany & "'"

                'duplicate list to the cmb's
                Dim dvFinal As DataView = GetView(strSQL)
                ' The count rule matches the ledger group: with the blank row plus two codes,
                ' copies 1 and 2 are shown.
                For i = 1 To ControlGroupMaxIndex("c1cboCreditType")
                    Dim c As C1Combo = pnlSearchAccountFilters.Controls.Find("c1cboCreditType" & i, True).First
                    If dvFinal.Count > i Then Arrange3ColumnDD(c, dvFinal.ToTable().AsDataView) Else c.Visible = False
                Next
            End If

            If SQL.Length = 0 Then
                If gApp.HostType = HostTypes.HOST_HPUX Then
                    ' Reporting codes follow the ledger pattern: an "All" row, then code and name,
                    ' translated on HPUX.
                    strSQL = "SELECT NULL AS ID,'" & LGS("litAll", "All") & "' AS DISPLAY,'" & LGS("litAll", "All") & "' AS NAME FROM DUAL UNION " _
                    & "SELECT FMA_APPS_READ_TRANSLATE(T76_REPORTING_CODE) AS ID, FMA_APPS_READ_TRANSLATE(T76_REPORTING_CODE) AS DISPLAY, FMA_APPS_READ_TRANSLATE(T76_REPORTING_NAME) AS NAME"
                ElseIf gApp.HostType = HostTypes.HOST_WINDOWS Then
                    strSQL = "SELECT NULL AS ID,'" & LGS("litAll", "All") & "' AS DISPLAY,'" & LGS("litAll", "All") & "' AS NAME UNION " _
                    & "SELECT T76_REPORTING_CODE AS ID, T76_REPORTING_CODE AS DISPLAY, T76_REPORTING_NAME AS NAME"
                End If
                ' Unlike ledgers, no account-type filter applies; only the company restricts the
                ' list.
                strSQL = strSQL & " FROM FMAVIEW.T76_VIEW_ALL_CO WHERE T76_CO = '" & FMACompany & "'"
                Field = RemSelFields.Reporting
            End If

            If Field = RemSelFields.Reporting Then
                ' When a caller passes SQL with Field Reporting, only this block and its copies
                ' run.
                Arrange3ColumnDD(c1cboReporting, GetView(strSQL))

                If gApp.HostType = HostTypes.HOST_HPUX Then
                    ' The copies again drop the "All" row and use this fixed query regardless of
                    ' any caller SQL.
                    strSQL = "SELECT FMA_APPS_READ_TRANSLATE(T76_REPORTING_CODE) AS ID, FMA_APPS_READ_TRANSLATE(T76_REPORTING_CODE) AS DISPLAY, FMA_APPS_READ_TRANSLATE(T76_REPORTING_NAME) AS NAME"
                ElseIf gApp.HostType = HostTypes.HOST_WINDOWS Then
                    strSQL = "SELECT T76_REPORTING_CODE AS ID, T76_REPORTING_CODE AS DISPLAY, T76_REPORTING_NAME AS NAME"
                End If
                strSQL = strSQL & " FROM FMAVIEW.T76_VIEW_ALL_CO WHERE T76_CO = '" & FMACompany & "'"

                'duplicate list to the cmb's
                Dim dvFinal As DataView = GetView(strSQL)
                For i = 1 To ControlGroupMaxIndex("c1cboReporting")
                    Dim c As C1Combo = pnlSearchAccountFilters.Controls.Find("c1cboReporting" & i, True).First
                    If dvFinal.Count > i Then Arrange3ColumnDD(c, dvFinal.ToTable().AsDataView) Else c.Visible = False
                Next
            End If

            If SQL.Length = 0 Then
                If gApp.HostType = HostTypes.HOST_HPUX Then
                    ' Admin codes use the same "All" plus code/name shape with the same host
                    ' split.
                    strSQL = "SELECT NULL AS ID,'" & LGS("litAll", "All") & "' AS DISPLAY,'" & LGS("litAll", "All") & "' AS NAME FROM DUAL UNION " _
                    & "SELECT FMA_APPS_READ_TRANSLATE(T77_ADMINISTRATION_CODE) AS ID, FMA_APPS_READ_TRANSLATE(T77_ADMINISTRATION_CODE) AS DISPLAY, FMA_APPS_READ_TRANSLATE(T77_ADMINISTRATION_CODE_NAME) AS NAME"
                ElseIf gApp.HostType = HostTypes.HOST_WINDOWS Then
                    strSQL = "SELECT NULL AS ID,'" & LGS("litAll", "All") & "' AS DISPLAY,'" & LGS("litAll", "All") & "' AS NAME UNION " _
                    & "SELECT T77_ADMINISTRATION_CODE AS ID, T77_ADMINISTRATION_CODE AS DISPLAY, T77_ADMINISTRATION_CODE_NAME AS NAME"
                End If
                strSQL = strSQL & " FROM FMAVIEW.T77_VIEW_ALL_CO WHERE T77_CO = '" & FMACompany & "'"
                Field = RemSelFields.AdminCode
            End If

            If Field = RemSelFields.AdminCode Then
                ' The main admin-code combo keeps "All"; the copies below do not.
                Arrange3ColumnDD(c1cboAdminCode, GetView(strSQL))

                If gApp.HostType = HostTypes.HOST_HPUX Then
                    strSQL = "SELECT FMA_APPS_READ_TRANSLATE(T77_ADMINISTRATION_CODE) AS ID, FMA_APPS_READ_TRANSLATE(T77_ADMINISTRATION_CODE) AS DISPLAY, FMA_APPS_READ_TRANSLATE(T77_ADMINISTRATION_CODE_NAME) AS NAME"
                ElseIf gApp.HostType = HostTypes.HOST_WINDOWS Then
                    strSQL = "SELECT T77_ADMINISTRATION_CODE AS ID, T77_ADMINISTRATION_CODE AS DISPLAY, T77_ADMINISTRATION_CODE_NAME AS NAME"
                End If
                strSQL = strSQL & " FROM FMAVIEW.T77_VIEW_ALL_CO WHERE T77_CO = '" & FMACompany & "'"

                'duplicate list to the cmb's
                Dim dvFinal As DataView = GetView(strSQL)
                ' Copies are filled or hidden by the same row-count rule as the other groups.
                For i = 1 To ControlGroupMaxIndex("c1cboAdminCode")
                    Dim c As C1Combo = pnlSearchAccountFilters.Controls.Find("c1cboAdminCode" & i, True).First
                    If dvFinal.Count > i Then Arrange3ColumnDD(c, dvFinal.ToTable().AsDataView) Else c.Visible = False
                Next
            End If

            If SQL.Length = 0 Then
                If gApp.HostType = HostTypes.HOST_HPUX Then
                    ' Selector A follows the same "All" plus ID/name pattern as the code lists
                    ' above.
                    strSQL = "SELECT NULL AS ID,'" & LGS("litAll", "All") & "' AS DISPLAY,'" & LGS("litAll", "All") & "' AS NAME FROM DUAL UNION " _
                    & "SELECT FMA_APPS_READ_TRANSLATE(T52_SELECTOR_A_ID) AS ID, FMA_APPS_READ_TRANSLATE(T52_SELECTOR_A_ID) AS DISPLAY, FMA_APPS_READ_TRANSLATE(T52_SELECTOR_A_NAME) AS NAME"
                ElseIf gApp.HostType = HostTypes.HOST_WINDOWS Then
                    strSQL = "SELECT NULL AS ID,'" & LGS("litAll", "All") & "' AS DISPLAY,'" & LGS("litAll", "All") & "' AS NAME UNION " _
                    & "SELECT T52_SELECTOR_A_ID AS ID, T52_SELECTOR_A_ID AS DISPLAY, T52_SELECTOR_A_NAME AS NAME"
                End If
                strSQL = strSQL & " FROM FMAVIEW.T52_VIEW_ALL_CO WHERE T52_CO = '" & FMACompany & "'"
                Field = RemSelFields.SelectorA
            End If

            If Field = RemSelFields.SelectorA Then
                Arrange3ColumnDD(c1cboSelectorA, GetView(strSQL))

                If gApp.HostType = HostTypes.HOST_HPUX Then
                    strSQL = "SELECT FMA_APPS_READ_TRANSLATE(T52_SELECTOR_A_ID) AS ID, FMA_APPS_READ_TRANSLATE(T52_SELECTOR_A_ID) AS DISPLAY, FMA_APPS_READ_TRANSLATE(T52_SELECTOR_A_NAME) AS NAME"
                ElseIf gApp.HostType = HostTypes.HOST_WINDOWS Then
                    strSQL = "SELECT T52_SELECTOR_A_ID AS ID, T52_SELECTOR_A_ID AS DISPLAY, T52_SELECTOR_A_NAME AS NAME"
                End If
                strSQL = strSQL & " FROM FMAVIEW.T52_VIEW_ALL_CO WHERE T52_CO = '" & FMACompany & "'"

                'duplicate list to the cmb's
                Dim dvFinal As DataView = GetView(strSQL)
                ' Copies for Selector A use the count rule, so an empty selector table hides every
                ' copy.
                For i = 1 To ControlGroupMaxIndex("c1cboSelectorA")
                    Dim c As C1Combo = pnlSearchAccountFilters.Controls.Find("c1cboSelectorA" & i, True).First
                    If dvFinal.Count > i Then Arrange3ColumnDD(c, dvFinal.ToTable().AsDataView) Else c.Visible = False
                Next
            End If

            If SQL.Length = 0 Then
                If gApp.HostType = HostTypes.HOST_HPUX Then
                    ' Selector B mirrors Selector A, reading its own view and columns.
                    strSQL = "SELECT NULL AS ID,'" & LGS("litAll", "All") & "' AS DISPLAY,'" & LGS("litAll", "All") & "' AS NAME FROM DUAL UNION " _
                    & "SELECT FMA_APPS_READ_TRANSLATE(T53_SELECTOR_B_ID) AS ID, FMA_APPS_READ_TRANSLATE(T53_SELECTOR_B_ID) AS DISPLAY, FMA_APPS_READ_TRANSLATE(T53_SELECTOR_B_NAME) AS NAME"
                ElseIf gApp.HostType = HostTypes.HOST_WINDOWS Then
                    strSQL = "SELECT NULL AS ID,'" & LGS("litAll", "All") & "' AS DISPLAY,'" & LGS("litAll", "All") & "' AS NAME UNION " _
                    & "SELECT T53_SELECTOR_B_ID AS ID, T53_SELECTOR_B_ID AS DISPLAY, T53_SELECTOR_B_NAME AS NAME"
                End If
                strSQL = strSQL & " FROM FMAVIEW.T53_VIEW_ALL_CO WHERE T53_CO = '" & FMACompany & "'"
                Field = RemSelFields.SelectorB
            End If

            If Field = RemSelFields.SelectorB Then
                Arrange3ColumnDD(c1cboSelectorB, GetView(strSQL))

                If gApp.HostType = HostTypes.HOST_HPUX Then
                    strSQL = "SELECT FMA_APPS_READ_TRANSLATE(T53_SELECTOR_B_ID) AS ID, FMA_APPS_READ_TRANSLATE(T53_SELECTOR_B_ID) AS DISPLAY, FMA_APPS_READ_TRANSLATE(T53_SELECTOR_B_NAME) AS NAME"
                ElseIf gApp.HostType = HostTypes.HOST_WINDOWS Then
                    strSQL = "SELECT T53_SELECTOR_B_ID AS ID, T53_SELECTOR_B_ID AS DISPLAY, T53_SELECTOR_B_NAME AS NAME"
                End If
                strSQL = strSQL & " FROM FMAVIEW.T53_VIEW_ALL_CO WHERE T53_CO = '" & FMACompany & "'"

                'duplicate list to the cmb's
                Dim dvFinal As DataView = GetView(strSQL)
                ' As for Selector A, copy i needs more than i rows to stay visible.
                For i = 1 To ControlGroupMaxIndex("c1cboSelectorB")
                    Dim c As C1Combo = pnlSearchAccountFilters.Controls.Find("c1cboSelectorB" & i, True).First
                    If dvFinal.Count > i Then Arrange3ColumnDD(c, dvFinal.ToTable().AsDataView) Else c.Visible = False
                Next
            End If

            'AVD-PHASE 4-768
            If SQL.Length = 0 Then
                If gApp.HostType = HostTypes.HOST_HPUX Then
                    ' The language list mirrors the credit-type list. It holds "All", then a
                    ' two-space blank ID shown as "__" for accounts without a language code, then
                    ' the keys with their names right-trimmed. Here the FROM clause is appended
                    ' inside each host branch.
                    strSQL = "SELECT NULL AS ID,'" & LGS("litAll", "All") & "' AS DISPLAY,'" & LGS("litAll", "All") & "' AS NAME FROM DUAL UNION " _
                    & "SELECT '  ' AS ID, '__' AS DISPLAY,'" & LGS("litAccountsWithNoLanguageCode", "Accounts without a Language Code") & "' AS NAME FROM DUAL UNION " _
                    & "SELECT FMA_APPS_READ_TRANSLATE(TTB_KEY) AS ID, FMA_APPS_READ_TRANSLATE(TTB_KEY) AS DISPLAY, FMA_APPS_READ_TRANSLATE(RTRIM(TTB_NAME)) AS NAME"
                    strSQL = strSQL & " FROM FMAVIEW.TTB_VIEW_ALL_CO WHERE TTB_CO = '" & FMACompany & "'"
                ElseIf gApp.HostType = HostTypes.HOST_WINDOWS Then
                    ' The key rows alias their second column DIAPLAY, but a UNION takes its column
                    ' names from its first SELECT, so the result column is still DISPLAY.
                    strSQL = "SELECT NULL AS ID,'" & LGS("litAll", "All") & "' AS DISPLAY,'" & LGS("litAll", "All") & "' AS NAME UNION " _
                    & "SELECT '  ' AS ID,'__' AS DISPLAY,'" & LGS("litAccountsWithNoLanguageCode", "Accounts without a Language Code") & "' AS NAME UNION " _
                    & "SELECT TTB_KEY ID, TTB_KEY DIAPLAY, RTRIM(TTB_NAME) NAME"
                    strSQL = strSQL & " FROM FMAVIEW.TTB_VIEW_ALL_CO WHERE TTB_CO = '" & FMACompany & "'"
                End If
                Field = RemSelFields.Language
            End If

            If Field = RemSelFields.Language Then
                Arrange3ColumnDD(c1cboLanguage, GetView(strSQL))

                If gApp.HostType = HostTypes.HOST_HPUX Then
                    ' The copies keep the blank-language row and drop "All", as the credit-type
                    ' copies do.
                    strSQL = "SELECT '  ' AS ID, '__' AS DISPLAY,'" & LGS("litAccountsWithNoLanguageCode", "Accounts without a Language Code") & "' AS NAME FROM DUAL UNION " _
                    & "SELECT FMA_APPS_READ_TRANSLATE(TTB_KEY) AS ID, FMA_APPS_READ_TRANSLATE(TTB_KEY) AS DISPLAY, FMA_APPS_READ_TRANSLATE(RTRIM(TTB_NAME)) AS NAME"
                    strSQL = strSQL & " FROM FMAVIEW.TTB_VIEW_ALL_CO WHERE TTB_CO = '" & FMACompany & "'"
                ElseIf gApp.HostType = HostTypes.HOST_WINDOWS Then
                    strSQL = "SELECT '  ' AS ID,'__' AS DISPLAY,'" & LGS("litAccountsWithNoLanguageCode", "Accounts without a Language Code") & "' AS NAME UNION " _
                    & "SELECT TTB_KEY ID, TTB_KEY DIAPLAY, RTRIM(TTB_NAME) NAME"
                    strSQL = strSQL & " FROM FMAVIEW.TTB_VIEW_ALL_CO WHERE TTB_CO = '" & FMACompany & "'"
                End If

                Dim dvFinal As DataView = GetView(strSQL)
                ' The same count rule applies: a blank row plus two keys shows copies 1 and 2.
                For i = 1 To ControlGroupMaxIndex("c1cboLanguage")
                    Dim c As C1Combo = pnlSearchAccountFilters.Controls.Find("c1cboLanguage" & i, True).First
                    If dvFinal.Count > i Then Arrange3ColumnDD(c, dvFinal.ToTable().AsDataView) Else c.Visible = False
                Next
            End If

            If SQL.Length = 0 Then
                ' The number lists come from DDNumberListSQL. Overdue days uses bounds 1 and 99,
                ' with the litIgnoreDueDate label passed as the extra entry. These lists bind two
                ' columns and have no numbered copies.
                strSQL = DDNumberListSQL(True, False, 1, 99, False, LGS("litIgnoreDueDate", "Ignore Due Date"))
                Field = RemSelFields.Overdue
            End If

            If Field = RemSelFields.Overdue Then
                ' A caller can refill only this combo by passing SQL with Field Overdue.
                Arrange2ColumnDD(c1cboOverdueDays, GetView(strSQL))
            End If

            If SQL.Length = 0 Then
                ' The previous reminder number list uses bounds 1 and 4, different flags and no
                ' extra label.
                strSQL = DDNumberListSQL(True, True, 1, 4, True, "")
                Field = RemSelFields.PrevRem
            End If

            If Field = RemSelFields.PrevRem Then
                Arrange2ColumnDD(c1cboPreviousReminderNo, GetView(strSQL))
            End If

            If SQL.Length = 0 Then
                ' Reminder days uses bounds 1 and 30, the same flags as overdue days and no extra
                ' label.
                strSQL = DDNumberListSQL(True, False, 1, 30, False, "")
                Field = RemSelFields.RemDays
            End If

            If Field = RemSelFields.RemDays Then
                Arrange2ColumnDD(c1cboReminderDays, GetView(strSQL))
            End If

        Catch ex As Exception
            ' Any failure shows this message and is traced. Dropdowns filled before the failure
            ' keep their lists, and later ones stay unfilled.
            MsgBoxTJ("An Error Occurred whilst populating dropdowns." & vbCrLf & vbCrLf & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, "", Err.Number, Err.Description, Nothing, CType(-1, MessageBoxDefaultButton))
            gTrace.TraceException(ex)
        End Try

    End Sub

End Class
