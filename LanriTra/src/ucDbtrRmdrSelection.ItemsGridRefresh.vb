Imports C1.Win.C1FlexGrid
Partial Public Class ucDbtrRmdrSelection
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Runs the reminder selection query, binds the result to fgData and sets up its columns, row
    ''' styles and buttons. It reports progress and totals through StatusInfo and finishes by
    ''' raising FindNowClicked and resizing the grid holder. Controls are disabled first so nothing
    ''' can start a second search while Application.DoEvents lets the screen repaint.
    ''' </summary>
    Private Sub RefreshData()
        Dim strSQL As String = ""
        Dim mstrSearchResults As String = ""
        Dim lngItems As Integer = 0
        Dim lngAccounts As Integer = 0
        Dim ctlData As New LanriTra.clsControls

        'Setup error handling...
        On Error GoTo RefreshData_Error

        'Hide the grid...
        fgData.Redraw = False

        'No buttons...
        btnAbort.Enabled = False
        btnSelectItems.Enabled = False

        ' Both button panels stay disabled until rows are found; when nothing is found they are
        ' not re-enabled here.
        pnlGridButtons.Enabled = False

        pnlGridButtons2.Enabled = False

        rbtnZENVIVIASearch.Enabled = False
        rbtnSearchNow.Enabled = False

        'Set the mouse to show we're busy...
        Me.Cursor = Cursors.WaitCursor

        'Show status..."Searching..."
        RaiseEvent StatusInfo(LGS("litSearching", "Searching..."))

        'Force the display...
        Application.DoEvents()

        ' Builds one row per account and currency. ACCOUNT_NO joins the first character, a dot and
        ' the next six characters, so 1234567 shows as 1.234567. Rows without a currency symbol
        ' get a null TOTAL and ITEMS and an ACCOUNT_EXCLUDED of 2. Otherwise ACCOUNT_EXCLUDED is 1
        ' when the lowest REM_SELECT is 'A'. TOTAL uses AMOUNT_SELECTED for currency code '00' and
        ' AMOUNT_SELECTED_CURR otherwise. CREDITS is 1 when any amount is negative, and
        ' TOTAL_ITEMS counts the non-null ITEM_SELECTED values.
        strSQL = (" SELECT SUBSTR(ACCOUNT_NUMBER,1,1) || '.' || SUBSTR(ACCOUNT_NUMBER,2,6) ACCOUNT_NO," &
                      " ACCOUNT_NUMBER, ACCOUNT_NAME," &
                         " CURRENCY_SYMBOL, CURRENCY_CODE," &
                         " CASE WHEN CURRENCY_SYMBOL IS NULL THEN NULL" &
                              " ELSE CASE WHEN CURRENCY_CODE = '00' THEN SUM(AMOUNT_SELECTED)" &
                                         " ELSE SUM(AMOUNT_SELECTED_CURR)" &
                                    " END" &
            " END AS TOTAL," &
            " CASE WHEN CURRENCY_SYMBOL IS NULL THEN NULL ELSE SUM(ITEM_SELECTED) END AS ITEMS," &
            " CASE WHEN CURRENCY_SYMBOL IS NULL THEN 2 ELSE " &
                              " CASE MIN(REM_SELECT) WHEN 'A' THEN 1" &
                                " ELSE 0" &
                           " END" &
                        " END ACCOUNT_EXCLUDED," &
                         " CASE MIN(REM_SELECT) WHEN 'N' THEN 1 ELSE 0 END ITEMS_EXCLUDED," &
                         " CAST(MAX(REMINDER_NO) AS NUMBER) REMINDER_NO," &
                         " CASE WHEN MIN(AMOUNT) < 0 THEN 1 ELSE 0 END CREDITS," &
                         " MAX(ON_HOLD) ON_HOLD," &
                         " COUNT(ITEM_SELECTED) TOTAL_ITEMS")
        ' When rbtnZENVIVIASearch is checked, the item rows from BuildSQL_G04 are inner-joined to
        ' the account rows from BuildSQL_G01, so only items whose account appears there are kept.
        If rbtnZENVIVIASearch.Checked = True Then
            strSQL &= " FROM ( SELECT g01.ACCOUNT_NUMBER, g01.ACCOUNT_NAME, g04.CURRENCY_SYMBOL, g04.CURRENCY_CODE, g04.AMOUNT, " &
                                      "g04.REM_SELECT, g04.AMOUNT_SELECTED, g04.AMOUNT_SELECTED_CURR, g04.ITEM_SELECTED, g04.ON_HOLD, g04.REMINDER_NO"
            strSQL &= (" FROM (") & BuildSQL_G01("") & (") g01")
            strSQL &= (" JOIN (") & BuildSQL_G04(LetterId) & (") g04 ON g04.ACCOUNT_NUMBER = g01.ACCOUNT_NUMBER")
            ' Both branches alias the inner source as g04, so the outer SELECT and GROUP BY use
            ' the same column names either way.
            strSQL &= (") g04")
        Else
            strSQL &= (" FROM (") & BuildSQL_G04(LetterId) & (") g04")
        End If
        strSQL &= (" GROUP BY ACCOUNT_NUMBER, ACCOUNT_NAME, CURRENCY_SYMBOL, CURRENCY_CODE")
        ' On a Windows host the text is rewritten into the other SQL dialect. The replacements run
        ' over the whole statement, including the subqueries returned by BuildSQL_G01 and
        ' BuildSQL_G04.
        If gApp.HostType = HostTypes.HOST_WINDOWS Then
            strSQL = Replace(strSQL, "SUBSTR", "SUBSTRING")
            strSQL = Replace(strSQL, "||", "+")
            strSQL = Replace(strSQL, "NVL(", "ISNULL(")
            strSQL = Replace(strSQL, " AS NUMBER)", " AS NUMERIC)")
        End If

        'Get data...
        Dim dvReminders As DataView = GetView(strSQL, False)

        'Force the display...
        Application.DoEvents()

        'No data found...
        If dvReminders.Count = 0 Then
            ' With no rows, the grid holder is hidden and the preview button stays off, because
            ' there is no row to preview.
            pnlGridContain.Visible = False
            AutoSetFocus()

            RaiseEvent StatusInfo(LGS("litSearchCompleteNoRecordsFound", "No records found."))

            btnSelectItems.Enabled = True
            btnAbort.Enabled = True
            btnPreviewLetters.Enabled = False
        Else
            Dim intR As Integer
            Dim intC As Integer
            ' Walks every cell once. Account names are character-translated only on an HPUX host.
            ' The ITEMS case does nothing, so the item total shown to the user is the sum of
            ' TOTAL_ITEMS. lngAccounts counts result rows, so an account with two currencies
            ' counts twice.
            For intR = 0 To dvReminders.Count - 1
                For intC = 0 To dvReminders.Table.Columns.Count - 1
                    Select Case dvReminders.Table.Columns(intC).ColumnName
                        Case "ACCOUNT_NAME"

                            If gApp.HostType = HostTypes.HOST_HPUX Then
                                dvReminders(intR)(intC) = GetCharTrans(dvReminders(intR)(intC).ToString, False)
                            End If

                        Case "ITEMS"
                        Case "TOTAL_ITEMS"
                            lngItems += dvReminders(intR)(intC) 'Running total of all items
                        Case Else
                    End Select
                Next intC
                lngAccounts += 1
            Next intR

            'Force the display...
            Application.DoEvents()

            'Sort the dataview...
            dvReminders.Sort = "ACCOUNT_NUMBER, CURRENCY_SYMBOL"

            'Force the display...
            Application.DoEvents()

            'Populate the grid...
            fgData.DataSource = dvReminders

            'Force the display...
            Application.DoEvents()

            'Setup column captions, formats, visbility and width...
            With fgData
                ' Only the captioned columns stay visible. ACCOUNT_NUMBER, CURRENCY_CODE,
                ' ACCOUNT_EXCLUDED, ITEMS_EXCLUDED and TOTAL_ITEMS are hidden but stay bound, and
                ' CustomizeGridRows reads ACCOUNT_EXCLUDED from them.
                Dim intCol As Integer
                For intCol = 0 To .Cols.Count - 1
                    Select Case UCase(.Cols(intCol).Name)
                        Case "ACCOUNT_NO"
                            .Cols(intCol).Caption = LGS("litAccount", "Account")
                        Case "ACCOUNT_NAME"
                            .Cols(intCol).Caption = LGS("litAccountName", "Account Name")
                        Case "CURRENCY_SYMBOL"
                            .Cols(intCol).Caption = LGS("litCurrency", "Currency")
                        Case "TOTAL"
                            .Cols(intCol).Caption = LGS("litTotalFormHeading", "Total")
                            CType(.Cols(intCol), C1.Win.C1FlexGrid.Column).TextAlignFixed = TextAlignEnum.RightCenter
                            ' Negative totals are shown in parentheses, so -1234.5 appears as
                            ' (1,234.50).
                            CType(.Cols(intCol), C1.Win.C1FlexGrid.Column).Format = "###,##0.00;(###,##0.00)"
                        Case "ITEMS"
                            .Cols(intCol).Caption = LGS("litItems", "Items")
                            CType(.Cols(intCol), C1.Win.C1FlexGrid.Column).TextAlignFixed = TextAlignEnum.RightCenter
                        Case "REMINDER_NO"
                            .Cols(intCol).Caption = LGS("litLastReminderNo", "Last Reminder Number")
                            CType(.Cols(intCol), C1.Win.C1FlexGrid.Column).TextAlignFixed = TextAlignEnum.RightCenter
                        Case "CREDITS"
                            .Cols(intCol).Caption = LGS("litCreditItemsSelected", "Credit Items")
                            ' The 0/1 flag from the query is typed as Boolean so it displays as a
                            ' check box; only the header cell is coloured red.
                            CType(.Cols(intCol), C1.Win.C1FlexGrid.Column).DataType = GetType(Boolean)
                            With .GetCellRange(0, intCol)
                                .Style = .StyleNew
                                .Style.ForeColor = Color.Red
                            End With
                        Case "ON_HOLD"
                            .Cols(intCol).Caption = LGS("litOnHoldItemsSelected", "%1 On Hold", TextSuffixes.tsNone, "+")
                            CType(.Cols(intCol), C1.Win.C1FlexGrid.Column).DataType = GetType(Boolean)
                            With .GetCellRange(0, intCol)
                                .Style = .StyleNew
                                .Style.ForeColor = Color.Red
                            End With
                        Case Else
                            CType(.Cols(intCol), C1.Win.C1FlexGrid.Column).Visible = False
                    End Select
                Next intCol

                'Size columns...
                .AutoSizeCols()

                'Alternate shading...
                Dim stylAlt As CellStyle
                ' Shading is applied to column 0 only, every second row from the first data row.
                ' With one fixed row and six rows, the loop stops at 5, so rows 1, 3 and 5 are
                ' shaded.
                If .Rows.Count > .Rows.Fixed Then
                    stylAlt = .Styles.Add("altFrozen")
                    stylAlt.BackColor = Color.FromArgb(213, 255, 200)
                    Dim i As Integer
                    For i = .Rows.Fixed To .Rows.Count - 1 Step 2
                        .SetCellStyle(i, 0, stylAlt)
                    Next

                    ' Must run after the data is bound, because it reads TOTAL, ACCOUNT_EXCLUDED,
                    ' CREDITS and ON_HOLD from the rows. It must also run before the preview check
                    ' below, which looks for the Include style it sets.
                    CustomizeGridRows()

                    'Force the display...
                    Application.DoEvents()

                    .Select(.Rows.Fixed, 0)
                    .Visible = True
                    pnlGridButtons.Visible = True
                Else
                    .Select(0, 0)
                End If

                .ShowCell(.Row, .Col)
                ' Preview is allowed only when the current row has a non-null ITEMS value above
                ' zero and its selection carries the Include style. Rows without a currency symbol
                ' have a null ITEMS, so they never qualify.
                btnPreviewLetters.Enabled = Not IsDBNull(fgData(fgData.Row, fgData.Cols("ITEMS").Index)) AndAlso (fgData.Selection.Style.Name = "Include") AndAlso (fgData(fgData.Row, fgData.Cols("ITEMS").Index) > 0)
                .Redraw = True

            End With

            If pnlGridContain.Visible = False Then
                pnlGridContain.Visible = True
            End If

            ' These controls are enabled only after the grid has been fully set up.
            btnSelectItems.Enabled = True
            btnAbort.Enabled = True
            pnlGridButtons.Enabled = True
            pnlGridButtons2.Enabled = True

            ' %1 receives the row count and %2 the summed TOTAL_ITEMS.
            mstrSearchResults = LGS("litSearchCompleteAccountsFound", "Selection completed.  Accounts: %1, Items %2",
                                     TextSuffixes.tsNone, lngAccounts, lngItems)

            RaiseEvent StatusInfo(mstrSearchResults)

            If fgData.Visible Then
                fgData.Focus()
            End If

        End If

        ' Reached after both the found and the not-found branch; the error path skips the resize
        ' and FindNowClicked.
        Application.DoEvents()

        'Set the mouse back to normal...
        Me.Cursor = Cursors.Default

        'Allow caller to do any after grid populated processing..
        RaiseEvent FindNowClicked()

        'Adjust the size of the grid holder to take the remaining plot...
        pnlGridContain.Height = Me.Height - pnlGridContain.Top
        ' The holder takes all the space below its top edge, and the grid fills the holder below
        ' its own top offset.
        fgData.Height = pnlGridContain.Height - fgData.Top

        Exit Sub

' Only the select and abort buttons, radio buttons, grid redraw, focus and cursor are restored here.
' The panels keep the state set at the start, and the status text is cleared.
RefreshData_Error:
        Dim lngErrNumber As Integer = 0
        Dim strErr As String = ""

        lngErrNumber = Err.Number

        strErr = Err.Description
        RaiseEvent StatusInfo("")

        MsgBoxTJ(LGS("msgErrorSearching", "An error occurred while searching.") & Me.Text & " - " & vbCrLf & vbCrLf & strErr)

        btnSelectItems.Enabled = True
        btnAbort.Enabled = True
        rbtnZENVIVIASearch.Enabled = True
        rbtnSearchNow.Enabled = True
        fgData.Redraw = True
        AutoSetFocus()
        Me.Cursor = Cursors.Default

        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' Styles every data cell as Include or Exclude and shows the CREDITS and ON_HOLD columns only
    ''' when some row needs them. It returns at once when the grid has no data rows.
    ''' </summary>
    Private Sub CustomizeGridRows()
        With fgData
            If .Rows.Count <= .Rows.Fixed Then Exit Sub

            ' Exclude draws struck-through grey text and Include plain black text, both built from
            ' the grid's Normal style.
            .Styles.Add("Exclude", .Styles.Normal)
            .Styles("Exclude").Font = New Font(.Styles.Normal.Font, FontStyle.Strikeout)
            .Styles("Exclude").ForeColor = Color.DarkGray

            .Styles.Add("Include", .Styles.Normal)
            .Styles("Include").Font = New Font(.Styles.Normal.Font, FontStyle.Regular)
            .Styles("Include").ForeColor = Color.Black

            Dim blnIncludeCredits As Boolean = False
            Dim blnIncludeHolds As Boolean = False

            Dim iRow As Integer
            Dim iCol As Integer

            For iRow = .Rows.Fixed To .Rows.Count - 1

                'Set style...
                For iCol = 0 To .Cols.Count - 1
                    ' A row is excluded when ACCOUNT_EXCLUDED is 1 or 2, or when TOTAL is under
                    ' 0.01. A null TOTAL counts as 0, so a total of 0.004 or a missing total
                    ' strikes the whole row through.
                    If .Rows(iRow)("ACCOUNT_EXCLUDED") > 0 Or IIf(IsDBNull(.Rows(iRow)("TOTAL")), 0, .Rows(iRow)("TOTAL")) < 0.01 Then
                        'Check for reminders excluded for whatever reason. if so exclude them.  Also eliminate accounts with nothing to include
                        .SetCellStyle(iRow, iCol, "Exclude")
                    Else
                        .SetCellStyle(iRow, iCol, "Include")
                    End If
                Next iCol

                'Check for credits...
                If .Rows(iRow)("CREDITS") > 0 Then
                    ' One row with a credit is enough to show the column for the whole grid.
                    blnIncludeCredits = True
                End If

                'Check for on_holds...
                If IIf(IsDBNull(.Rows(iRow)("ON_HOLD")), 0, .Rows(iRow)("ON_HOLD")) > 0 Then
                    blnIncludeHolds = True
                End If
            Next iRow

            'Don't show unused columns...
            'Removing them causes problems on requery, so unused fields are hidden instead...
            CType(.Cols("CREDITS"), C1.Win.C1FlexGrid.Column).Visible = blnIncludeCredits
            CType(.Cols("ON_HOLD"), C1.Win.C1FlexGrid.Column).Visible = blnIncludeHolds
        End With
    End Sub

End Class
