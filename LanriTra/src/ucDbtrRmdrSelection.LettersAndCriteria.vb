Imports C1.Win.C1FlexGrid

Partial Public Class ucDbtrRmdrSelection
    Inherits System.Windows.Forms.UserControl

    'Controls

    'Variables

    ''' <summary>
    ''' Loads the templates into fgLetters, builds a two-row header, colours alternate rows and
    ''' enables or disables the continue button by whether any rows came back; unless
    ''' LeaveInBackground is set it then brings the letter panel to the front, and if a letter was
    ''' already chosen it clears the caption and resets the criteria.
    ''' </summary>
    Private Sub RefreshLetters(Optional ByVal LeaveInBackground As Boolean = False)
        Dim strSQL As String = ""
        Dim rngFormat As CellRange
        rngFormat = New CellRange()

        ' Templates may come from another company while the in-progress counts below still use
        ' FMACompany.
        Dim strDataSource As String = LetterSourceCompany()
        'Get Letters List
        Try
            ' IN_PROGRESS is a correlated count of ESPG04D rows for this company whose REM_LETTER
            ' equals the letter's id, and LETTER_STATUS shows the localised in-progress text only
            ' when that count is above zero.
            strSQL = "SELECT LETTER_NAME, COMPANY, LETTER_ID, IN_PROGRESS, " & _
                "CASE WHEN IN_PROGRESS > 0 THEN '" & LGS("litInProgress", "In Progress") & "' ELSE '' END LETTER_STATUS, " & _
                "SELECTED_AT, SELECTED_BY, PRODUCED_AT, PRODUCED_BY, HEADER_TEXT, FOOTER_TEXT " & _
                "FROM ( " & _
                    "SELECT COMPANY, LETTER_NAME, LETTER_ID, " & _
                    "(SELECT COUNT(*) FROM EUROBS.ESPG04D WHERE SUBSTR(G04_DBKEY,1,3) = '" & FMACompany & "' AND REM_LETTER = LETTER_ID) IN_PROGRESS, " & _
                    "SELECTED_BY, SELECTED_AT, PRODUCED_BY, PRODUCED_AT, HEADER_TEXT, FOOTER_TEXT " & _
                    "FROM EUROBS.REMINDER_LETTERS WHERE COMPANY='" & strDataSource & "'" & _
                ") rl"

            If gApp.HostType = HostTypes.HOST_WINDOWS Then
                ' Replace rewrites every SUBSTR in the statement, including the one inside the
                ' correlated subquery.
                strSQL = Replace(strSQL, "SUBSTR", "SUBSTRING")
            End If

            Dim dvwLetterList As DataView = GetView(strSQL)

            Application.DoEvents()

            ' Walks every cell but only converts the three text columns, and only on an HP-UX
            ' host; values are written back into the view before it is sorted and bound.
            For i As Integer = 0 To dvwLetterList.Count - 1
                For j As Integer = 0 To dvwLetterList.Table.Columns.Count - 1
                    Select Case dvwLetterList.Table.Columns(j).ColumnName
                        Case "LETTER_NAME", "SELECTED_BY", "PRODUCED_BY"
                            If gApp.HostType = HostTypes.HOST_HPUX Then
                                dvwLetterList(i)(j) = GetCharTrans(dvwLetterList(i)(j).ToString)
                            End If
                        Case Else
                    End Select
                Next
            Next

            Application.DoEvents()
            ' Sorting after the conversion makes the order follow the converted names.
            dvwLetterList.Sort = "LETTER_NAME"
            Application.DoEvents()

            With fgLetters
                .Redraw = False
                ' Clearing styles drops the alternate-row styling of a previous load before rows
                ' are re-coloured.
                .Clear(ClearFlags.Style)
                .DataSource = dvwLetterList

                Application.DoEvents()
                ' The header layout assumes rows 0 and 1 are both fixed header rows; merging lets
                ' equal captions in them combine.
                .Rows(0).AllowMerging = True
                .Rows(1).AllowMerging = True
                'Include columns showing info about when and by whom letters have been selected and produced
                For intColNum As Integer = 0 To .Cols.Count - 1
                    Select Case UCase(.Cols(intColNum).Name)
                        Case "LETTER_NAME"
                            .Cols(intColNum).AllowMerging = True
                            ' The same caption in both header rows of the column merges into one
                            ' tall cell.
                            rngFormat = .GetCellRange(0, intColNum, 1, intColNum)
                            rngFormat.Data = LGS("litTemplateName", "Template Name")

                        Case "LETTER_STATUS"
                            .Cols(intColNum).AllowMerging = True
                            rngFormat = .GetCellRange(0, intColNum, 1, intColNum)
                            rngFormat.Data = LGS("litStatus", "Status")

                        Case "SELECTED_AT"
                            .Cols(intColNum).AllowMerging = True
                            ' Only row 1 gets a caption here; row 0 is filled when the following
                            ' SELECTED_BY column is reached.
                            rngFormat = .GetCellRange(1, intColNum)
                            rngFormat.Data = LGS("litDate", "Date")

                        Case "SELECTED_BY"
                            .Cols(intColNum).AllowMerging = True
                            rngFormat = .GetCellRange(1, intColNum)
                            rngFormat.Data = LGS("litUser", "User")

                        '   Span the next lot of merged columns by one column
                            rngFormat = .GetCellRange(0, intColNum - 1, 0, intColNum)
                            ' The range covers row 0 of SELECTED_AT and SELECTED_BY, so this
                            ' caption spans both; the SELECT list must keep those two columns
                            ' adjacent in that order, and likewise PRODUCED_AT before PRODUCED_BY.
                            rngFormat.Data = LGS("litLastSelected", "Last Selected")
                            rngFormat.StyleNew.TextAlign = TextAlignEnum.CenterCenter

                        Case "PRODUCED_AT"
                            .Cols(intColNum).AllowMerging = True
                            rngFormat = .GetCellRange(1, intColNum)
                            rngFormat.Data = LGS("litDate", "Date")

                        Case "PRODUCED_BY"
                            .Cols(intColNum).AllowMerging = True
                            rngFormat = .GetCellRange(1, intColNum)
                            rngFormat.Data = LGS("litUser", "User")

                        '   Span the next lot of merged columns by one column
                            rngFormat = .GetCellRange(0, intColNum - 1, 0, intColNum)
                            ' Spans PRODUCED_AT and PRODUCED_BY, relying on the same column order.
                            rngFormat.Data = LGS("litLastProduced", "Last Produced")
                            rngFormat.StyleNew.TextAlign = TextAlignEnum.CenterCenter

                        Case Else
                            ' Hides every other column, including COMPANY, LETTER_ID, IN_PROGRESS,
                            ' HEADER_TEXT and FOOTER_TEXT, which stay bound for btnNext_Click.
                            .Cols(intColNum).Visible = False
                    End Select
                Next
                ' Sizing after the captions are set lets the header text count towards column
                ' widths.
                .AutoSizeCols()

                ' color every other row
                If .Rows.Count > .Rows.Fixed Then
                    Dim r As CellStyle = .Styles.Add("altFrozen")
                    r.BackColor = System.Drawing.Color.FromArgb(213, 255, 200)
                    Dim i As Integer
                    ' Starts at the first data row and steps by two, styling only column 0; for
                    ' example with 2 fixed rows and 7 rows in all, rows 2, 4 and 6 are coloured.
                    For i = .Rows.Fixed To .Rows.Count - 1 Step 2
                        .SetCellStyle(i, 0, r)
                    Next
                    ' Selecting the first data row lets the continue button work at once, since
                    ' btnNext_Click ignores a current row inside the header.
                    .Select(.Rows.Fixed, 0)
                    .Enabled = True
                    btnUseThisTemplate.Enabled = True
                    ' The record count replaces %1 in the localised text, e.g. 5 letters give "5
                    ' record(s) found.".
                    RaiseEvent StatusInfo(LGS("litRecordsFound", "%1 record(s) found.", TextSuffixes.tsNone, CStr(dvwLetterList.Count)))
                Else
                    ' With no letters the grid and button are disabled, so neither double-click
                    ' nor the button can continue.
                    .Select(0, 0)
                    .Enabled = False
                    btnUseThisTemplate.Enabled = False
                    RaiseEvent StatusInfo(LGS("litSearchCompleteNoRecordsFound", "No records found."))
                End If

                .ShowCell(.Row, .Col)
                .Redraw = True
            End With

            Application.DoEvents()

        Catch ex As Exception
            fgLetters.Redraw = True
            ' After the message the panel and caption code below still runs.
            MsgBoxTJ("An Error Occurred whilst loading Letters." & vbNewLine & vbNewLine & _
                     ex.Message,
                     MessageBoxButtons.OK, MessageBoxIcon.Exclamation, "", Err.Number, Err.Description)
            gTrace.TraceException(ex)
        End Try

        ' LeaveInBackground lets a caller reload the list without bringing the panel forward.
        If Not LeaveInBackground Then
            '   Make Replica Letter Selection Panel visible
            pnlGridLetters.TabStop = True
            pnlGridLetters.Visible = True
            pnlGridLetters.BringToFront()
        End If

        '   Ensure no letter name is displayed in the Caption Bar
        '   When selecting a letter, it will display the name of the selected letter.
        If LetterId > 0 Then
            ' Only once a letter has been chosen: the caption is cleared and the criteria reset
            ' with NewSearch left at its default of True.
            RaiseEvent CaptionRight("")

            SelectionCriteriaDefaultValues()
        End If

        ' Reached whether or not loading succeeded.
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub fgLetters_DoubleClick(sender As Object, e As System.EventArgs) Handles fgLetters.DoubleClick
        '   Call the Continue button click when double clicking
        '   on a row in the Letter Selection Panel

        With fgLetters
            '   Only process doubleclick if there are letters
            If .MouseRow >= .Rows.Fixed And .MouseCol > 0 Then 'we'll take any selection?!
                ' Header rows and column 0 are filtered by the mouse position, but btnNext_Click
                ' acts on the grid's current row rather than MouseRow.
                Call btnNext_Click(Me, Nothing)
            End If
            '   Else do nothing - user cannot 'continue' from an empty letters list
        End With
    End Sub

    ''' <summary>
    ''' Takes the current letter row, stores its id, name and in-progress flag, populates the
    ''' dropdowns on first use, resets and reloads the criteria, reloads data for an in-progress
    ''' letter, picks the search mode and hides the letter panel.
    ''' </summary>
    Private Sub btnNext_Click(sender As Object, e As System.EventArgs) Handles btnUseThisTemplate.Click
        With fgLetters
            '   Only process if a letter row is selected
            If .Row >= .Rows.Fixed AndAlso .Row <= .Rows.Count - 1 Then
                LetterId = CInt(.Rows(.Row)("LETTER_ID"))
                LetterName = .Rows(.Row)("LETTER_NAME").ToString.Trim
                ' True when at least one ESPG04D row references this letter.
                LetterInProgress = .Rows(.Row)("IN_PROGRESS") > 0
                RaiseEvent CaptionRight(LetterName)
                ' A header such as "Balance at #Datum#" makes the extra date editor and its label
                ' visible.
                c1deAdditionalDate.Visible = (CNullStr(.Rows(.Row)("HEADER_TEXT")).Contains("#Date#") Or
                                                CNullStr(.Rows(.Row)("FOOTER_TEXT")).Contains("#Date#") Or
                                                CNullStr(.Rows(.Row)("HEADER_TEXT")).Contains("#Datum#") Or
                                                CNullStr(.Rows(.Row)("FOOTER_TEXT")).Contains("#Datum#"))
                lblAdditionalDate.Visible = c1deAdditionalDate.Visible
                '   Reset selection criteria screen
                Me.Cursor = Cursors.WaitCursor 'Done in this sub as we'll already be busy if we come direct from sub Reporter, otherwise from fMain
                '   This should be done only when we selected at least 1 letter before, not the very first time
                If c1cboLedger.SelectedValue Is Nothing Then
                    ' not entered this screen before.
                    PopulateDropdowns()         'all, since we know nothing!
                    Application.DoEvents()
                End If

                ' For an in-progress letter NewSearch is False, so the status text, the results
                ' container, focus and the search form are left as they are.
                SelectionCriteriaDefaultValues(Not LetterInProgress)
                SelectionCriteriaReloadValues()
                '   Reload data from GRIS if letter is in progress
                If LetterInProgress Then
                    RefreshData()
                End If

                ' mstrAccounts must be non-Nothing here; a non-empty value returns to the FMA
                ' search mode, otherwise the immediate search mode is used.
                If mstrAccounts.Length > 0 Then
                    '   Re-activate FMA Search checkbox if applicable
                    rbtnZENVIVIASearch.Checked = True
                    rbtnFMASearch_Click(Me, Nothing)
                Else
                    rbtnSearchNow.Checked = True
                    rbtnSearchNow_Click(Me, Nothing)
                End If

                '   Proceed to the Search Criteria Screen
                pnlGridLetters.TabStop = False
                pnlGridLetters.Visible = False

                ' Set on every selection, overwriting any earlier choice with the current time
                ' less one day.
                c1deAdditionalDate.Value = Now().AddDays(-1)

                Me.Cursor = Cursors.Default
            End If
        End With
    End Sub

    ''' <summary>
    ''' After a search focus goes to the results grid at its current cell; otherwise to the letter
    ''' list if it is visible.
    ''' </summary>
    Friend Sub Activated(Optional AfterSearch As Boolean = False)
        If AfterSearch Then
            With fgData
                .ShowCell(.Row, .Col)
                .Focus()
            End With
        ElseIf fgLetters.Visible Then
            fgLetters.Focus()
        End If

    End Sub

    '   Make fgLetters re-selectable as this user control sits on its own now...
    Private Sub btnNewSearch_Click(sender As Object, e As System.EventArgs) Handles btnAbort.Click
        ' Answering No keeps the current selection and returns focus to the results grid.
        If MsgBoxTJ(LGS("msgAllAccountsWillBeDeselected", "All accounts will be deselected."), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.No Then
            fgData.Focus()
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor

        ' Criteria are reloaded and reset only when UpdateData succeeds; on failure the screen is
        ' left as it was.
        If UpdateData(True) Then
            SelectionCriteriaReloadValues()
            SelectionCriteriaDefaultValues()
        End If

        Me.Cursor = Cursors.Default

    End Sub

    '   Set defaults applying on subsequent letters in the same session
    '   WHY is this called on NEW SEARCH?????????????
    '   Defaults are actually set in SelectionCriteriaReloadValues when WE REALLY ARE DEFAULTING when selecting a letter!

    Private Sub SelectionCriteriaDefaultValues(Optional ByVal NewSearch As Boolean = True)

        ' Only a new search clears the status and hides the results.
        If NewSearch Then
            RaiseEvent StatusInfo("")
            '   Hide or show certain controls
            pnlGridContain.Visible = False
        End If

        '   Note: Previous Reminder = No Reminder number is now set automatically.
        '   Clear optional account selection criteria
        ClearDDGroup("c1cboLedger")
        ' Each group keeps its first combo visible and empty; the numbered extras are cleared and
        ' hidden.
        ClearDDGroup("c1cboCreditType")
        ClearDDGroup("c1cboReporting")
        ClearDDGroup("c1cboAdminCode")
        ClearDDGroup("c1cboSelectorA")
        ClearDDGroup("c1cboSelectorB")
        ClearDDGroup("c1cboLanguage")
        '   Due Date
        chkFromDate.Checked = False
        ' Setting Checked does not raise Click, so the handlers are called directly to update the
        ' dependent date controls.
        Call chkFromDate_Click(Me, Nothing)

        chkUptoDate.Checked = False
        Call chkUptoDate_Click(Me, Nothing)

        '   Amount criteria and reminder details
        c1cboOverdueDays.SelectedValue = DBNull.Value
        ' The previous-reminder value is derived from the chosen template rather than cleared.
        c1cboPreviousReminderNo.SelectedValue = PreviousReminderDefault()
        c1cboReminderDays.SelectedValue = DBNull.Value

        'Search Method Radio Group
        rbtnZENVIVIASearch.Enabled = True
        rbtnSearchNow.Enabled = True
        rbtnSearchNow.Checked = True
        ' Both search modes are re-enabled and the immediate search is made current, again calling
        ' the handler directly.
        rbtnSearchNow_Click(Me, Nothing)

        If NewSearch Then

            AutoSetFocus() 'moved here

            'Properties for other forms
            RaiseEvent NewSearchClicked()

            '   Close FMA Search form
            If FMASearch IsNot Nothing Then FMASearch.Close()
        End If

    End Sub

    ''' <summary>
    ''' Reads the template's reminder number: 0 gives DBNull (left blank), 1 gives two spaces, and
    ''' larger values give the previous number as two digits, e.g. 3 gives "02" and 12 gives "11".
    ''' The lookup uses the same source company RefreshLetters reads the templates from.
    ''' </summary>
    Private Function PreviousReminderDefault() As Object
        Dim intReminderNumber As Integer = CInt(CNullLng(GetField("SELECT REMINDER_NUMBER_COLUMN FROM EUROBS.REMINDER_LETTERS WHERE COMPANY = '" & LetterSourceCompany() & "' AND LETTER_ID = " & mintLetterId)))
        If intReminderNumber = 0 Then
            Return DBNull.Value
        ElseIf intReminderNumber = 1 Then
            Return "  "
        Else
            Return (intReminderNumber - 1).ToString("00") 'display what was produced last as previous reminder
        End If
    End Function

    '   Company the letter templates are read from: FMACompany, or, when a matching ESPPAR row
    '   exists, the first three characters of its PAR_DATA
    Private Function LetterSourceCompany() As String
        Dim strDataSource As String = FMACompany
        If GetField(SQLSpecificDB("SELECT count(PAR_DATA) Co FROM EUROBS.ESPPAR WHERE SUBSTR(PAR_DBKEY,2,9) = '" & FMACompany & "T1  TR'")) > 0 Then strDataSource = GetField(SQLSpecificDB("SELECT SUBSTR(PAR_DATA,1,3) Co FROM EUROBS.ESPPAR WHERE SUBSTR(PAR_DBKEY,2,9) = '" & FMACompany & "T1  TR'"))
        Return strDataSource
    End Function

    '   Routine used when leaving the screen or creating a new search
    Private Sub ClearDDGroup(ByRef ControlGroupName As String)
        ' Controls are named base, base1, base2 and so on up to ControlGroupMaxIndex; with a
        ' maximum of 2, c1cboLedger, c1cboLedger1 and c1cboLedger2 are handled. Find searches
        ' nested containers, and First throws if a name is absent.
        Dim ctl As C1.Win.C1List.C1Combo
        Dim strControlName As String

        For intCount As Integer = 0 To ControlGroupMaxIndex(ControlGroupName)
            '   Set InitialValue for dropdowns else leave dropdown blank
            strControlName = ControlGroupName
            If intCount > 0 Then strControlName &= intCount
            ctl = CType(pnlSearchAccountFilters.Controls.Find(strControlName, True).First(), C1.Win.C1List.C1Combo)
            ctl.SelectedValue = DBNull.Value

            '   Hide higher-up controls - except first one in the group
            If intCount > 0 Then ctl.Visible = False
            ctl = Nothing
        Next
    End Sub

    ''' <summary>
    ''' On success the data is reloaded and then the selection is stamped; only the failure path
    ''' resets the cursor here.
    ''' </summary>
    Private Sub btnFindNow_Click(sender As Object, e As System.EventArgs) Handles btnSelectItems.Click
        Me.Cursor = Cursors.WaitCursor
        If UpdateData() Then
            '   Record in REMINDER_LETTERS which user made the selection
            '   and when the selection was made
            RefreshData()
            UpdateSelectedByAt()
        Else
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Stamps the current user and the database clock on the chosen letter; SYSDATE becomes
    ''' GETDATE() on SQL Server. The row is matched by LetterId and the letter source company.
    ''' </summary>
    Private Sub UpdateSelectedByAt()
        Dim strSQL As String
        strSQL = "UPDATE EUROBS.REMINDER_LETTERS SET SELECTED_BY = '" & gApp.CurrentFMAUser.UserID & _
            "', SELECTED_AT = SYSDATE WHERE LETTER_ID = " & LetterId & _
            " AND COMPANY = '" & LetterSourceCompany() & "'"
        If DBIsSQLServer() Then strSQL = strSQL.Replace("SYSDATE", "GETDATE()")
        ExecuteSQL(strSQL)
    End Sub

    ''' <summary>
    ''' Same pattern as UpdateSelectedByAt, writing the produced columns instead.
    ''' </summary>
    Private Sub UpdateProducedByAt()
        Dim strSQL As String
        strSQL = "UPDATE EUROBS.REMINDER_LETTERS SET PRODUCED_BY = '" & gApp.CurrentFMAUser.UserID & _
            "', PRODUCED_AT = SYSDATE WHERE LETTER_ID = " & LetterId & _
            " AND COMPANY = '" & LetterSourceCompany() & "'"
        If DBIsSQLServer() Then strSQL = strSQL.Replace("SYSDATE", "GETDATE()")
        ExecuteSQL(strSQL)
    End Sub

End Class
