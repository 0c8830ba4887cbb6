Imports C1.Win.C1FlexGrid
Imports C1.Win.C1List
Imports C1.Win.C1Input
Imports System.Threading

Public Class ucEventLogEnq

    ''' <summary>
    ''' Raised only by the Close button; the hosting form is expected to handle it, because the
    ''' control does not close itself.
    ''' </summary>
    Public Event UserClose()

    ''' <summary>
    ''' Stays False while InitialiseControl sets the date editors, so the ValueChanged handler
    ''' ignores those programmatic changes and does not clear the filter lists mid-setup.
    ''' </summary>
    Private mblnLoaded As Boolean
    Private mbln
    ''' <summary>
    ''' Set after the first completed search; nothing in this file reads it back.
    ''' </summary>
    Private mblnGridHasBeenShown As Boolean
    ''' <summary>
    ''' Rebuilt by SetFilterSummary after every search and used as the second subtitle line of the
    ''' Excel export, so the export describes the filters of the last search, not the current
    ''' screen.
    ''' </summary>
    Private mstrFilterSummary As String = ""
    ''' <summary>
    ''' Sort state captured in fgData_BeforeSort; defaults to descending to match the ORDAT_SEQUENCE
    ''' DESC sort that RefreshData applies.
    ''' </summary>
    Private miSortColumn As Integer = 0
    Private miSortDirection As SortFlags = SortFlags.Descending

    ''' <summary>
    ''' One cached view per filter field holding only the "All" row; EmptyDDdv builds each on first
    ''' use, so clearing the lists queries the database once per field for the life of the control.
    ''' </summary>
    Private mdvEmptySessionNo As DataView
    Private mdvEmptyUserId As DataView
    Private mdvEmptyTerminal As DataView
    Private mdvEmptyMenuKey As DataView
    Private mdvEmptyP81Level As DataView
    Private mdvEmptyProgName As DataView
    Private mdvEmptyProcessType As DataView
    Private mdvEmptySwitches As DataView
    Private mdvEmptyVGP As DataView
    Private mdvEmptySuspLevel As DataView
    Private mdvEmptyJobName As DataView
    Private mdvEmptyStartEnd As DataView
    Private mdvEmptyRecType As DataView
    Private mdvEmptyReason As DataView

    ''' <summary>
    ''' Company language used to look up the localised "All" literal, which must match exactly
    ''' between the drop-down rows and the check in AddSQLWhereFromC1Combo.
    ''' </summary>
    Private mLanguage As modLanguage.Languages = modLanguage.Languages.langEnglish

    ''' <summary>
    ''' Widths for the 16 columns in the order CustomizeGrid places them, from UPDATED_AT at index 0
    ''' to DATA at index 15; resizing a column overwrites its entry.
    ''' </summary>
    Private miColumnSize() As Integer = {110, 50, 37, 60, 40, 55, 70, 85, 55, 25, 40, 65, 60, 60, 50, 500}


    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Also used as the first subtitle line of the Excel export.
    ''' </summary>
    Public ReadOnly Property FormCaption As String
        Get
            Return "FMA Events Log"
        End Get
    End Property
    ''' <summary>
    ''' Resets the search screen to its starting state and is also reused by New Search; ParentForm
    ''' must already be set, because AcceptButton and CancelButton are assigned on it below.
    ''' </summary>
    Public Sub InitialiseControl()

        ' Cleared first so that setting both date values to Now does not fire RefreshFilters.
        mblnLoaded = False
        btnExport.Enabled = False
        chkWeekStarting.Checked = True
        chkWeekEnding.Checked = True
        c1deWeekStarting.Enabled = True
        c1deWeekStarting.ReadOnly = False
        c1deWeekEnding.Enabled = True
        c1deWeekEnding.ReadOnly = False
        c1deWeekStarting.Value = Now()
        c1deWeekEnding.Value = Now()
        ' Must be False before the call below, otherwise PopulateAllFilterDropDowns(True) would
        ' return straight away and leave stale lists.
        btnUpdateLists.Enabled = False

        mLanguage = gApp.CurrentFMAUser.Company.Language

        'populate all fields
        PopulateAllFilterDropDowns(True)

        ' Enter runs a search and Escape triggers Close from anywhere on the hosting form.
        Me.ParentForm.AcceptButton = btnRefresh
        Me.ParentForm.CancelButton = btnClose

        mblnLoaded = True

    End Sub
    ''' <summary>
    ''' Refills all fourteen filter combos. With ClearList True, each combo gets only its cached
    ''' "All" view. Otherwise each gets the distinct values logged within the current date range.
    ''' btnUpdateLists.Enabled records which state the lists are in: True means the lists are
    ''' placeholders that need updating.
    ''' </summary>
    Private Sub PopulateAllFilterDropDowns(Optional ClearList As Boolean = False)

        ' Lists already cleared and not yet updated, so a second clear (for example from another
        ' date change) is skipped.
        If btnUpdateLists.Enabled And ClearList Then Exit Sub

        Me.Cursor = Cursors.WaitCursor

        PopulateFilterDropDown(c1cboSessionNo, "SESSION_NO", ClearList)
        PopulateFilterDropDown(c1cboUserId, "USER_ID", ClearList)
        PopulateFilterDropDown(c1cboTerminal, "TERMINAL", ClearList)
        PopulateFilterDropDown(c1cboMenuKey, "MENU_KEY", ClearList)
        PopulateFilterDropDown(c1cboP81Level, "P81_LEVEL", ClearList)
        PopulateFilterDropDown(c1cboProgName, "PROGNAME", ClearList)
        PopulateFilterDropDown(c1cboProcessType, "PROCESS_TYPE", ClearList)
        PopulateFilterDropDown(c1cboSwitches, "SWITCHES", ClearList)
        PopulateFilterDropDown(c1cboVGP, "VGP", ClearList)
        PopulateFilterDropDown(c1cboSuspLevel, "SUSP_LEVEL", ClearList)
        PopulateFilterDropDown(c1cboJobName, "JOBNAME", ClearList)
        PopulateFilterDropDown(c1cboStartEnd, "START_END", ClearList)
        PopulateFilterDropDown(c1cboRecType, "REC_TYPE", ClearList)
        PopulateFilterDropDown(c1cboReason, "REASON", ClearList)

        ' After a clear the button is enabled to invite an update; after a full load it is
        ' disabled until the dates change again.
        btnUpdateLists.Enabled = ClearList
        Me.Cursor = Cursors.Default

    End Sub
    ''' <summary>
    ''' Binds one combo either to the cached "All" view or to a query of the distinct values of
    ''' FieldName within the date range. The query has two columns: FieldName_ORDER, hidden and used
    ''' for sorting, and FieldName, displayed and used as the value. The user's current text is kept
    ''' across the rebind.
    ''' </summary>
    Private Sub PopulateFilterDropDown(ByRef C1Combo As C1Combo, ByRef FieldName As String, Optional ClearList As Boolean = False)

        ' The date range limits which values are offered, so the lists must be rebuilt whenever
        ' the dates or their checkboxes change.
        Dim strFromWhere As String = WhereSQLFromDates()
        Dim dv As DataView
        Dim strSQL As String

        If strFromWhere.Length > 0 Then
            strFromWhere = " WHERE " & strFromWhere
        End If
        With C1Combo
            Dim strPrevious As String = ""

            ' Saved so the user's selection or typed wildcard survives the rebinding below.
            strPrevious = .Text
            ' A combo with no rows yet has never been populated, so its text defaults to the
            ' localised "All".
            If .ListCount = 0 Then strPrevious = LGS("litAll", "All", , , , , , LanguageCultureFromFMALanguageCode(mLanguage))
            If ClearList Then
                .DataSource = EmptyDDdv(FieldName)
            Else
                strSQL = ""
                If gApp.HostType = HostTypes.HOST_WINDOWS Then
                    ' The "All" row gets order key '0   ' and every real value gets '1' prefixed
                    ' to it. Because '0' sorts before '1', the ascending sort always puts "All"
                    ' first, followed by the values in their own order.
                    strSQL = "SELECT '0   ' AS " & FieldName & "_ORDER, " &
                             "CAST('" & LGS("litAll", "All", , , , , , LanguageCultureFromFMALanguageCode(mLanguage)) & "' AS VARCHAR) AS " & FieldName
                    ' Null values are listed as the text 'NULL', which AddSQLWhereFromC1Combo
                    ' later turns back into an IS NULL test.
                    If Not ClearList Then strSQL = strSQL &
                             " UNION " &
                             "SELECT DISTINCT '1' + " & FieldName & " AS " &
                                     FieldName & "_ORDER, " &
                             "ISNULL(CAST(" & FieldName & " AS VARCHAR),'NULL') AS " & FieldName &
                             " FROM LOGS.EVENTS" & strFromWhere
                Else
                    ' Non-Windows hosts use the DUAL, || and NVL dialect, with GROUP BY in place
                    ' of DISTINCT; the result columns are the same as in the Windows branch.
                    strSQL = "SELECT '0   ' AS " & FieldName & "_ORDER, '" &
                              LGS("litAll", "All", , , , , , LanguageCultureFromFMALanguageCode(mLanguage)) & "' AS " & FieldName & " FROM DUAL"
                    If Not ClearList Then strSQL = strSQL &
                             " UNION " &
                             "SELECT '1'||" & FieldName & " AS " &
                                     FieldName & "_ORDER, " &
                             "NVL(" & FieldName & ",'NULL') FROM LOGS.EVENTS" & strFromWhere &
                             " GROUP BY " & FieldName
                End If
                .DataSource = GetView(strSQL)
            End If

            ' Column names must match the SQL aliases above; a field name with no matching column
            ' would fail here.
            .Splits(0).DisplayColumns(FieldName).Width = 25
            .Splits(0).DisplayColumns(FieldName & "_ORDER").Visible = False

            .DisplayMember = FieldName
            .ValueMember = FieldName
            ' Sorts on column 0, the hidden order key, so row 0 is always "All"; New Search
            ' depends on this when it sets SelectedIndex to 0.
            .Sort(0, SortDirEnum.Ascending)

            .ExtendRightColumn = True
            ' Restoring the text after the rebind lets a value that is no longer listed still be
            ' used as a filter.
            .Text = strPrevious

        End With

    End Sub
    ''' <summary>
    ''' Returns the cached "All"-only view for a field and builds it on first request. An
    ''' unrecognised field name returns Nothing, which would leave the combo unbound.
    ''' </summary>
    Private Function EmptyDDdv(ByRef FieldName As String) As DataView

        Select Case FieldName
            Case "SESSION_NO"
                If mdvEmptySessionNo Is Nothing Then _
                    mdvEmptySessionNo = GetView(ClearListSQL(FieldName))
                Return Me.mdvEmptySessionNo
            Case "USER_ID"
                If mdvEmptyUserId Is Nothing Then _
                    mdvEmptyUserId = GetView(ClearListSQL(FieldName))
                Return Me.mdvEmptyUserId
            Case "TERMINAL"
                If mdvEmptyTerminal Is Nothing Then _
                    mdvEmptyTerminal = GetView(ClearListSQL(FieldName))
                Return Me.mdvEmptyTerminal
            Case "MENU_KEY"
                If mdvEmptyMenuKey Is Nothing Then _
                    mdvEmptyMenuKey = GetView(ClearListSQL(FieldName))
                Return Me.mdvEmptyMenuKey
            Case "P81_LEVEL"
                If mdvEmptyP81Level Is Nothing Then _
                    mdvEmptyP81Level = GetView(ClearListSQL(FieldName))
                Return Me.mdvEmptyP81Level
            Case "PROGNAME"
                If mdvEmptyProgName Is Nothing Then _
                    mdvEmptyProgName = GetView(ClearListSQL(FieldName))
                Return Me.mdvEmptyProgName
            Case "PROCESS_TYPE"
                If mdvEmptyProcessType Is Nothing Then _
                    mdvEmptyProcessType = GetView(ClearListSQL(FieldName))
                Return Me.mdvEmptyProcessType
            Case "SWITCHES"
                If mdvEmptySwitches Is Nothing Then _
                    mdvEmptySwitches = GetView(ClearListSQL(FieldName))
                Return Me.mdvEmptySwitches
            Case "VGP"
                If mdvEmptyVGP Is Nothing Then _
                    mdvEmptyVGP = GetView(ClearListSQL(FieldName))
                Return Me.mdvEmptyVGP
            Case "SUSP_LEVEL"
                If mdvEmptySuspLevel Is Nothing Then _
                    mdvEmptySuspLevel = GetView(ClearListSQL(FieldName))
                Return Me.mdvEmptySuspLevel
            Case "JOBNAME"
                If mdvEmptyJobName Is Nothing Then _
                    mdvEmptyJobName = GetView(ClearListSQL(FieldName))
                Return Me.mdvEmptyJobName
            Case "START_END"
                If mdvEmptyStartEnd Is Nothing Then _
                    mdvEmptyStartEnd = GetView(ClearListSQL(FieldName))
                Return Me.mdvEmptyStartEnd
            Case "REC_TYPE"
                If mdvEmptyRecType Is Nothing Then _
                    mdvEmptyRecType = GetView(ClearListSQL(FieldName))
                Return Me.mdvEmptyRecType
            Case "REASON"
                If mdvEmptyReason Is Nothing Then _
                    mdvEmptyReason = GetView(ClearListSQL(FieldName))
                Return Me.mdvEmptyReason
        End Select

        Return Nothing

    End Function
    ''' <summary>
    ''' Same SQL as the "All" half of the full list query, so the cleared and full lists share
    ''' column names and order keys.
    ''' </summary>
    Private Function ClearListSQL(ByRef FieldName As String) As String

        If gApp.HostType = HostTypes.HOST_WINDOWS Then
            Return "SELECT '0   ' AS " & FieldName & "_ORDER, " &
                   "CAST('" & LGS("litAll", "All", , , , , , LanguageCultureFromFMALanguageCode(mLanguage)) &
                   "' AS VARCHAR) AS " & FieldName
        Else
            Return "SELECT '0   ' AS " & FieldName & "_ORDER, '" &
                   LGS("litAll", "All", , , , , , LanguageCultureFromFMALanguageCode(mLanguage)) & "' AS " & FieldName & " FROM DUAL"
        End If

    End Function
    ''' <summary>
    ''' Runs a search with the current filters. The buttons are disabled during the search, and the
    ''' Enabled check at the top rejects a re-entrant click, which the DoEvents calls could
    ''' otherwise deliver.
    ''' </summary>
    Private Sub btnRefresh_Click(sender As Object, e As System.EventArgs) Handles btnRefresh.Click

        If Not Me.pnlSearch.Enabled Then Exit Sub

        Me.pnlSearch.Enabled = False
        Me.pnlClose.Enabled = False
        Me.Cursor = Cursors.WaitCursor

        RefreshData()

        Me.Cursor = Cursors.Default
        ' Lets pending paints run before the grid is shown for the first time.
        Application.DoEvents()
        Me.fgData.Visible = True
        Me.pnlSearch.Enabled = True
        Me.pnlClose.Enabled = True
        mblnGridHasBeenShown = True
        Me.fgData.Focus()

    End Sub
    Private Sub btnClose_Click(sender As Object, e As System.EventArgs) Handles btnClose.Click
        RaiseEvent UserClose()
    End Sub
    ''' <summary>
    ''' Builds SELECT * FROM LOGS.EVENTS plus a WHERE clause from the dates, each combo and the Data
    ''' text, binds the result to the grid, lays the grid out and records the filter summary.
    ''' Returns False after showing a message if any step raises an error.
    ''' </summary>
    Private Function RefreshData() As Boolean
        Dim strSQLFrom As String = "SELECT * FROM LOGS.EVENTS"
        Dim strWhere As String = WhereSQLFromDates()
        ' Length of the bare SELECT. While the SQL is still this long no condition has been added,
        ' so the next condition must start with WHERE rather than AND.
        Dim iOrgLength As Long = strSQLFrom.Length

        On Error GoTo ErrTrap

        fgData.Redraw = False

        If strWhere.Length > 0 Then
            strSQLFrom = strSQLFrom & " WHERE " & strWhere
        End If
        ' Each call recomputes the flag, so only the first condition actually added gets WHERE.
        ' For example, with no dates and only Terminal set, TERMINAL starts the clause.
        AddSQLWhereFromC1Combo(c1cboSessionNo, strSQLFrom, "SESSION_NO", (iOrgLength = strSQLFrom.Length))
        AddSQLWhereFromC1Combo(c1cboUserId, strSQLFrom, "USER_ID", (iOrgLength = strSQLFrom.Length))
        AddSQLWhereFromC1Combo(c1cboTerminal, strSQLFrom, "TERMINAL", (iOrgLength = strSQLFrom.Length))
        AddSQLWhereFromC1Combo(c1cboMenuKey, strSQLFrom, "MENU_KEY", (iOrgLength = strSQLFrom.Length))
        AddSQLWhereFromC1Combo(c1cboP81Level, strSQLFrom, "P81_LEVEL", (iOrgLength = strSQLFrom.Length))
        AddSQLWhereFromC1Combo(c1cboProgName, strSQLFrom, "PROGNAME", (iOrgLength = strSQLFrom.Length))
        AddSQLWhereFromC1Combo(c1cboProcessType, strSQLFrom, "PROCESS_TYPE", (iOrgLength = strSQLFrom.Length))
        AddSQLWhereFromC1Combo(c1cboSwitches, strSQLFrom, "SWITCHES", (iOrgLength = strSQLFrom.Length))
        AddSQLWhereFromC1Combo(c1cboVGP, strSQLFrom, "VGP", (iOrgLength = strSQLFrom.Length))
        AddSQLWhereFromC1Combo(c1cboSuspLevel, strSQLFrom, "SUSP_LEVEL", (iOrgLength = strSQLFrom.Length))
        AddSQLWhereFromC1Combo(c1cboJobName, strSQLFrom, "JOBNAME", (iOrgLength = strSQLFrom.Length))
        AddSQLWhereFromC1Combo(c1cboStartEnd, strSQLFrom, "START_END", (iOrgLength = strSQLFrom.Length))
        AddSQLWhereFromC1Combo(c1cboRecType, strSQLFrom, "REC_TYPE", (iOrgLength = strSQLFrom.Length))
        AddSQLWhereFromC1Combo(c1cboReason, strSQLFrom, "REASON", (iOrgLength = strSQLFrom.Length))

        ' Free text is a case-insensitive contains match on DATA. Single quotes are doubled so the
        ' text stays inside the literal.
        If txtData.Text.Length > 0 Then
            If (iOrgLength = strSQLFrom.Length) Then
                strSQLFrom &= " Where"
            Else
                strSQLFrom &= " And"
            End If
            strSQLFrom &= " UPPER(DATA) LIKE '%" & txtData.Text.ToUpper.Replace("'", "''") & "%'"
        End If

        ' Rebinding replaces the grid's columns, so CustomizeGrid must run again after every
        ' search.
        Me.fgData.DataSource = GetView(strSQLFrom)
        Application.DoEvents()

        CustomizeGrid()

        With fgData
            .Col = 0
            ' Selects the first data row if there is one; otherwise the cursor goes to the last
            ' fixed row.
            If .Rows.Count > .Rows.Fixed Then
                .Row = .Rows.Fixed
            Else
                .Row = .Rows.Fixed - 1
            End If
            ' Newest events first by default; the sort is on the bound DataView, not on the grid
            ' rows.
            CType(.DataSource, DataView).Sort = "ORDAT_SEQUENCE DESC"
            .Redraw = True
        End With

        SetFilterSummary()

        ' Export is allowed only when the grid's total row count, including the two fixed rows, is
        ' below 65534.
        btnExport.Enabled = (fgData.Rows.Count < 65534)

        Return True

ErrTrap:
        fgData.Redraw = True
        MsgBoxTJ("Unable to display list." & vbNewLine & vbNewLine &
                 Err.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me.Tag)

        Return False
    End Function
    ''' <summary>
    ''' Builds the date part of the WHERE clause without a leading keyword. Returns "" when neither
    ''' box is checked or neither date has a value.
    ''' </summary>
    Private Function WhereSQLFromDates() As String
        'checks the date checkbox options to construct the required
        'SQL WHERE

        'assume start date is FromDate and End Date is ToDate
        Dim strSQL As String = ""

        'FromDate
        If Me.chkWeekStarting.Checked Then
            If Not c1deWeekStarting.ValueIsDbNull Then
                If gApp.HostType = HostTypes.HOST_WINDOWS Then
                    ' Windows hosts compare UPDATED_AT with a yyyyMMdd string; other hosts convert
                    ' the date with TO_DATE using yyMMdd.
                    strSQL = " UPDATED_AT >= '" & Format(c1deWeekStarting.Value, "yyyyMMdd") & "'"
                Else
                    strSQL = " UPDATED_AT >= TO_DATE('" & Format(c1deWeekStarting.Value, "yyMMdd") & "','yyMMdd')"
                End If
            End If
        End If

        'ToDate
        If Me.chkWeekEnding.Checked Then
            If Not c1deWeekEnding.ValueIsDbNull Then
                If strSQL.Length > 0 Then strSQL = strSQL & " AND "
                If gApp.HostType = HostTypes.HOST_WINDOWS Then
                    ' Adding a day and using < makes the To Date inclusive: every event logged on
                    ' that day falls before midnight of the following day.
                    strSQL = strSQL & " UPDATED_AT < '" & Format(CDate(c1deWeekEnding.Value).AddDays(1), "yyyyMMdd") & "'"
                Else
                    strSQL = strSQL & " UPDATED_AT < TO_DATE('" & Format(CDate(c1deWeekEnding.Value).AddDays(1), "yyMMdd") & "','yyMMdd')"
                End If
            End If
        End If

        Return strSQL

    End Function
    ''' <summary>
    ''' Appends one condition for the combo's text to SQL, or nothing when the text is blank or the
    ''' localised "All". The same routine produces the readable filter summary: in Summary mode
    ''' conditions are joined with "  -  " rather than AND.
    ''' </summary>
    Private Sub AddSQLWhereFromC1Combo(ByRef c1Combo As C1Combo,
                                   ByRef SQL As String,
                                   ByRef FieldName As String,
                                   ByVal AddWhereStatement As Boolean,
                                   Optional Summary As Boolean = False)
        'this will add a where statement to the SQL based on contents of the C1Combo
        'Sometimes it will start with " WHERE " and sometimes with " AND "
        'However, if the list is blank or has the text "All" then the text will be ignored

        With c1Combo
            If Not (.Text.Equals(LGS("litAll", "All", , , , , , LanguageCultureFromFMALanguageCode(mLanguage))) _
            Or (.Text.Length = 0)) Then
                If AddWhereStatement Then
                    SQL = SQL & " WHERE "
                Else
                    If Not Summary Then
                        SQL = SQL & " AND "
                    Else
                        SQL = SQL & "  -  "
                    End If
                End If

                ' The 'NULL' entry the lists show for null values becomes an IS NULL test.
                If .Text.Equals("NULL") Then
                    SQL = SQL & FieldName & " IS NULL"
                Else

                    Dim blnWildCard As Boolean = False
                    ' A leading or trailing * means a wildcard only when it was typed. If the text
                    ' equals the selected list value, it is a real stored value and is matched
                    ' literally.
                    If .SelectedValue Is Nothing Then
                        blnWildCard = (.Text.StartsWith("*") Or .Text.EndsWith("*"))
                    Else
                        blnWildCard = (.Text.StartsWith("*") Or
                                   .Text.EndsWith("*")) And
                                   .Text.Equals(.SelectedValue.ToString) = False
                    End If

                    If blnWildCard Then

                        Dim strLike As String = .Text

                        ' For example, "*ABC" becomes "%ABC" and "ab*" becomes "ab%". The whole
                        ' pattern is then upper-cased and quote-doubled, giving UPPER(FIELD) LIKE
                        ' 'AB%'.
                        If strLike.StartsWith("*") Then strLike = "%" & strLike.Substring(1)
                        If strLike.EndsWith("*") Then strLike = strLike.Substring(0, strLike.Length - 1) & "%"

                        SQL = SQL & "UPPER(" & FieldName &
                              ") LIKE '" & strLike.ToUpper.Replace("'", "''") & "'"

                    Else

                        ' Numeric text is compared exactly without UPPER; any other text is
                        ' compared case-insensitively.
                        If IsNumericTJ(.Text) Then
                            SQL = SQL & FieldName & " = '" & DBString(.Text) & "'"
                        Else
                            SQL = SQL & "UPPER(" & FieldName &
                                  ") = '" & DBString(.Text).ToUpper & "'"
                        End If

                    End If

                End If

            End If
        End With

    End Sub
    ''' <summary>
    ''' Places the known columns in a fixed order from position 0, whatever column order the query
    ''' returned. It sets a caption across both fixed header rows of each column, applies the saved
    ''' widths and hides every column after DATA, such as ORDAT_SEQUENCE.
    ''' </summary>
    Private Sub CustomizeGrid()

        With Me.fgData

            ' Both fixed rows must allow merging for the two-row header ranges below to show as a
            ' single cell.
            .Rows(0).AllowMerging = True
            .Rows(1).AllowMerging = True

            Dim iPos As Integer = 0
            Dim rng As CellRange

            ' Move shifts the named column to the given index. Each later column is then moved to
            ' the next index, so the order of these blocks is the display order.
            .Cols("UPDATED_AT").Move(iPos)
            .Cols(iPos).AllowMerging = True
            .Cols(iPos).Visible = True
            ' Shows date and time using the current thread culture's short date and long time
            ' patterns.
            .Cols(iPos).Format = _
                Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern _
                & " " & Thread.CurrentThread.CurrentCulture.DateTimeFormat.LongTimePattern
            rng = .GetCellRange(0, iPos, 1, iPos)
            rng.Data = "Date/Time"

            iPos += 1
            .Cols("SESSION_NO").Move(iPos)
            .Cols(iPos).AllowMerging = True
            rng = .GetCellRange(0, iPos, 1, iPos)
            rng.Data = "Session"

            iPos += 1
            .Cols("USER_ID").Move(iPos)
            .Cols(iPos).AllowMerging = True
            rng = .GetCellRange(0, iPos, 1, iPos)
            rng.Data = "User"

            iPos += 1
            .Cols("TERMINAL").Move(iPos)
            .Cols(iPos).AllowMerging = True
            rng = .GetCellRange(0, iPos, 1, iPos)
            rng.Data = "Terminal"

            iPos += 1
            .Cols("MENU_KEY").Move(iPos)
            .Cols(iPos).AllowMerging = True
            rng = .GetCellRange(0, iPos, 1, iPos)
            rng.Data = "Menu"

            iPos += 1
            .Cols("P81_LEVEL").Move(iPos)
            .Cols(iPos).AllowMerging = True
            rng = .GetCellRange(0, iPos, 1, iPos)
            rng.Data = "Variants"

            iPos += 1
            .Cols("PROGNAME").Move(iPos)
            .Cols(iPos).AllowMerging = True
            rng = .GetCellRange(0, iPos, 1, iPos)
            rng.Data = "Program"

            iPos += 1
            .Cols("PROCESS_TYPE").Move(iPos)
            .Cols(iPos).AllowMerging = True
            rng = .GetCellRange(0, iPos, 1, iPos)
            rng.Data = "Process Type"

            iPos += 1
            .Cols("SWITCHES").Move(iPos)
            .Cols(iPos).AllowMerging = True
            rng = .GetCellRange(0, iPos, 1, iPos)
            rng.Data = "Switches"

            iPos += 1
            .Cols("VGP").Move(iPos)
            .Cols(iPos).AllowMerging = True
            rng = .GetCellRange(0, iPos, 1, iPos)
            rng.Data = "VG"

            iPos += 1
            .Cols("SUSP_LEVEL").Move(iPos)
            .Cols(iPos).AllowMerging = True
            rng = .GetCellRange(0, iPos, 1, iPos)
            rng.Data = "Susp."

            iPos += 1
            .Cols("JOBNAME").Move(iPos)
            .Cols(iPos).AllowMerging = True
            rng = .GetCellRange(0, iPos, 1, iPos)
            rng.Data = "Job Name"

            iPos += 1
            .Cols("START_END").Move(iPos)
            .Cols(iPos).AllowMerging = True
            rng = .GetCellRange(0, iPos, 1, iPos)
            rng.Data = "Start End"

            iPos += 1
            .Cols("REC_TYPE").Move(iPos)
            .Cols(iPos).AllowMerging = True
            rng = .GetCellRange(0, iPos, 1, iPos)
            rng.Data = "Rec Type"

            iPos += 1
            .Cols("REASON").Move(iPos)
            .Cols(iPos).AllowMerging = True
            rng = .GetCellRange(0, iPos, 1, iPos)
            rng.Data = "Reason"

            iPos += 1
            .Cols("DATA").Move(iPos)
            .Cols(iPos).AllowMerging = True
            rng = .GetCellRange(0, iPos, 1, iPos)
            rng.Data = "Data"


            ' Called after all sixteen moves so each width lands on the column at its final
            ' position.
            SetGridColumnWidths()

            ' Continues from the position after DATA and hides every remaining bound column.
            For iPos = iPos + 1 To .Cols.Count - 1
                .Cols(iPos).Visible = False
            Next

        End With

    End Sub
    ''' <summary>
    ''' Applies miColumnSize by position; the array's order must stay in step with the column order
    ''' in CustomizeGrid.
    ''' </summary>
    Private Sub SetGridColumnWidths()

        Dim i As Integer

        With fgData
            For i = 0 To UBound(miColumnSize)
                .Cols(i).Width = miColumnSize(i)
            Next
        End With

    End Sub
    ''' <summary>
    ''' Sends the grid to Excel with three subtitle lines: the caption, the filter summary of the
    ''' last search and the server date and time.
    ''' </summary>
    Private Sub btnExport_Click(sender As System.Object, e As System.EventArgs) Handles btnExport.Click

        Dim dtmSvr As DateTime
        Dim strSubTitles(2, 0) As String
        strSubTitles(0, 0) = FormCaption
        strSubTitles(1, 0) = mstrFilterSummary
        dtmSvr = ServerDateTime
        strSubTitles(2, 0) = "Created on " & FormatDateTime(dtmSvr, DateFormat.ShortDate) &
                                 " at " & FormatDateTime(dtmSvr, DateFormat.ShortTime)

        With Me.fgData
            .Focus()

            .Redraw = False
            ' The alternate row style is cleared for the export and restored afterwards, so
            ' exported rows carry no alternate shading.
            .Styles.Alternate.Clear()

            Try
                SendFlexGridToExcel(New C1.Win.C1FlexGrid.C1FlexGrid() {Me.fgData},
                                    strSubTitles,
                                    True,
                                    False,
                                    False)
            Finally
                .Styles.Alternate.BackColor = Color.FromArgb(&HFF, &HFF, &HDC)
                .Redraw = True
            End Try
        End With

    End Sub
    ''' <summary>
    ''' Builds a readable description of the last search. The dates use the editors' display text,
    ''' then each active combo adds its condition after "  -  ". For example, From only plus User Id
    ''' ABC gives "Events later than &lt;date&gt;  -  UPPER(USER_ID) = 'ABC'". With no date filter
    ''' the summary begins with the separator.
    ''' </summary>
    Private Sub SetFilterSummary()

        'Date filter
        If Me.chkWeekStarting.Checked And Me.chkWeekEnding.Checked Then
            mstrFilterSummary = "Events From " & Me.c1deWeekStarting.Text & _
                                        " To " & Me.c1deWeekEnding.Text
        ElseIf Me.chkWeekStarting.Checked Then
            mstrFilterSummary = "Events later than " & Me.c1deWeekStarting.Text
        ElseIf Me.chkWeekEnding.Checked Then
            mstrFilterSummary = "Events earlier than " & Me.c1deWeekEnding.Text
        Else
            mstrFilterSummary = ""
        End If

        ' AddWhereStatement is False so no WHERE is ever added, and Summary True selects the dash
        ' separator.
        AddSQLWhereFromC1Combo(c1cboSessionNo, mstrFilterSummary, "SESSION_NO", False, True)
        AddSQLWhereFromC1Combo(c1cboUserId, mstrFilterSummary, "USER_ID", False, True)
        AddSQLWhereFromC1Combo(c1cboTerminal, mstrFilterSummary, "TERMINAL", False, True)
        AddSQLWhereFromC1Combo(c1cboMenuKey, mstrFilterSummary, "MENU_KEY", False, True)
        AddSQLWhereFromC1Combo(c1cboP81Level, mstrFilterSummary, "P81_LEVEL", False, True)
        AddSQLWhereFromC1Combo(c1cboProgName, mstrFilterSummary, "PROGNAME", False, True)
        AddSQLWhereFromC1Combo(c1cboProcessType, mstrFilterSummary, "PROCESS_TYPE", False, True)
        AddSQLWhereFromC1Combo(c1cboSwitches, mstrFilterSummary, "SWITCHES", False, True)
        AddSQLWhereFromC1Combo(c1cboVGP, mstrFilterSummary, "VGP", False, True)
        AddSQLWhereFromC1Combo(c1cboSuspLevel, mstrFilterSummary, "SUSP_LEVEL", False, True)
        AddSQLWhereFromC1Combo(c1cboJobName, mstrFilterSummary, "JOBNAME", False, True)
        AddSQLWhereFromC1Combo(c1cboStartEnd, mstrFilterSummary, "START_END", False, True)
        AddSQLWhereFromC1Combo(c1cboRecType, mstrFilterSummary, "REC_TYPE", False, True)
        AddSQLWhereFromC1Combo(c1cboReason, mstrFilterSummary, "REASON", False, True)

    End Sub
    ''' <summary>
    ''' Toggling a date bound changes which values exist in range, so the lists are reset to "All"
    ''' until Update Filters is pressed.
    ''' </summary>
    Private Sub chkWeekStarting_Click(sender As System.Object, e As System.EventArgs) Handles chkWeekStarting.Click

        With Me.c1deWeekStarting
            ' The editor's value is left in place; it is ignored by WhereSQLFromDates while the
            ' box is unchecked.
            .Enabled = Me.chkWeekStarting.Checked
            .ReadOnly = Not Me.chkWeekStarting.Checked
        End With
        PopulateAllFilterDropDowns(True)

    End Sub
    Private Sub chkWeekEnding_Click(sender As System.Object, e As System.EventArgs) Handles chkWeekEnding.Click

        With Me.c1deWeekEnding
            .Enabled = Me.chkWeekEnding.Checked
            .ReadOnly = Not Me.chkWeekEnding.Checked
        End With
        PopulateAllFilterDropDowns(True)

    End Sub

    ''' <summary>
    ''' Loads the distinct values for the current date range and disables the button again.
    ''' </summary>
    Private Sub btnUpdateLists_Click(sender As System.Object, e As System.EventArgs) Handles btnUpdateLists.Click

        PopulateAllFilterDropDowns()

    End Sub
    ''' <summary>
    ''' Shared handler for both date editors; the guard keeps InitialiseControl's own value changes
    ''' from triggering it.
    ''' </summary>
    Private Sub RefreshFilters(sender As System.Object, e As System.EventArgs) Handles c1deWeekStarting.ValueChanged, c1deWeekEnding.ValueChanged
        If mblnLoaded Then
            PopulateAllFilterDropDowns(True)
        End If
    End Sub

    ''' <summary>
    ''' Empties the grid, resets dates and lists through InitialiseControl, then selects row 0 of
    ''' each combo. Row 0 is "All" because the lists sort on the order key.
    ''' </summary>
    Private Sub btnRestart_Click(sender As System.Object, e As System.EventArgs) Handles btnRestart.Click

        fgData.Clear(ClearFlags.Content)
        fgData.Visible = False
        InitialiseControl()
        c1cboSessionNo.SelectedIndex = 0
        c1cboUserId.SelectedIndex = 0
        c1cboTerminal.SelectedIndex = 0
        c1cboMenuKey.SelectedIndex = 0
        c1cboP81Level.SelectedIndex = 0
        c1cboProgName.SelectedIndex = 0
        c1cboProcessType.SelectedIndex = 0
        c1cboSwitches.SelectedIndex = 0
        c1cboVGP.SelectedIndex = 0
        c1cboSuspLevel.SelectedIndex = 0
        c1cboJobName.SelectedIndex = 0
        c1cboStartEnd.SelectedIndex = 0
        c1cboRecType.SelectedIndex = 0
        c1cboReason.SelectedIndex = 0
        txtData.Text = ""

    End Sub

    ''' <summary>
    ''' Runs only from a button that is hidden at design time. It deletes every row in LOGS.EVENTS,
    ''' then inserts one event per fixed-width line read from a text file.
    ''' </summary>
    Private Sub btnLoadTestData_Click(sender As Object, e As EventArgs) Handles btnLoadTestData.Click
        'this is to load a test file into the database - assumes line lengths standing at 170 v1.0
        Dim strFileNameIn As String = "Sample_Live_Events.txt"
        Dim strDirName As String = "\\nas.example\work\"
        Dim ds As New DataSet
        Dim strLine As String = ""
        Dim strTimeStamp As String = Now()
        ' The Jet OLE DB text driver reads the file with no header row; column 0 of each row holds
        ' the whole line.
        Dim provider As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strDirName & ";Extended Properties=""Text;HDR=No;FMT=Delimited\"""
        Dim connection As New System.Data.OleDb.OleDbConnection(provider)
        Dim adapter As New System.Data.OleDb.OleDbDataAdapter("Select * from " & strFileNameIn, connection)
        adapter.Fill(ds, strFileNameIn)
        Dim strSQL As String = "DELETE FROM LOGS.EVENTS"
        ExecuteSQL(strSQL)
        For iCount As Integer = 0 To ds.Tables(strFileNameIn).Rows.Count - 1
            strLine = ds.Tables(strFileNameIn).Rows(iCount).Item(0).ToString
            ' Fixed-width slices: characters 0 to 13 are the timestamp and characters 14 to 61
            ' hold the fourteen coded fields. Everything from character 62 onward is DATA. A line
            ' shorter than 62 characters makes Substring throw.
            strSQL = "INSERT INTO LOGS.EVENTS (" &
                    " SESSION_NO, " &
                    "USER_ID, " &
                    "TERMINAL, " &
                    "MENU_KEY, " &
                    "P81_LEVEL, " &
                    "PROGNAME, " &
                    "PROCESS_TYPE, " &
                    "SWITCHES, " &
                    "VGP, " &
                    "SUSP_LEVEL, " &
                    "JOBNAME, " &
                    "START_END, " &
                    "REC_TYPE, " &
                    "REASON, " &
                    "DATA" &
                    ") VALUES(" &
                    "'" & strLine.Substring(14, 6).Trim.Replace("'", "''") & "', " &
                    "'" & strLine.Substring(20, 3).Trim.Replace("'", "''") & "', " &
                    "'" & strLine.Substring(23, 3).Trim.Replace("'", "''") & "', " &
                    "'" & strLine.Substring(26, 3).Trim.Replace("'", "''") & "', " &
                    "'" & strLine.Substring(29, 2).Trim.Replace("'", "''") & "', " &
                    "'" & strLine.Substring(31, 8).Trim.Replace("'", "''") & "', " &
                    "'" & strLine.Substring(39, 1).Trim.Replace("'", "''") & "', " &
                    "'" & strLine.Substring(40, 4).Trim.Replace("'", "''") & "', " &
                    "'" & strLine.Substring(44, 2).Trim.Replace("'", "''") & "', " &
                    "'" & strLine.Substring(46, 1).Trim.Replace("'", "''") & "', " &
                    "'" & strLine.Substring(47, 8).Trim.Replace("'", "''") & "', " &
                    "'" & strLine.Substring(55, 1).Trim.Replace("'", "''") & "', " &
                    "'" & strLine.Substring(56, 3).Trim.Replace("'", "''") & "', " &
                    "'" & strLine.Substring(59, 3).Trim.Replace("'", "''") & "', " &
                    "'" & strLine.Substring(62).Trim.Replace("'", "''") & "')"
            ExecuteSQL(strSQL)
            ' The timestamp is applied after the insert, to the row with the highest
            ' ORDAT_SEQUENCE, on the assumption that this is the row just inserted. TO_TIMESTAMP
            ' parses it with the mask shown.
            strSQL = "UPDATE LOGS.EVENTS " &
                     "SET UPDATED_AT = TO_TIMESTAMP (" &
                                                    "'" & strLine.Substring(0, 14).Replace("'", "''") & "'" &
                                                    ",'yyMMddhh24missff2') " &
                      "WHERE ORDAT_SEQUENCE = " &
                      "(SELECT MAX(ORDAT_SEQUENCE) FROM LOGS.EVENTS)"
            ExecuteSQL(strSQL)
        Next
    End Sub

    ''' <summary>
    ''' Keeps the user's width so the next search reapplies it through SetGridColumnWidths.
    ''' </summary>
    Private Sub fgData_AfterResizeColumn(sender As Object, e As RowColEventArgs) Handles fgData.AfterResizeColumn

        miColumnSize(e.Col) = fgData.Cols(e.Col).Width

    End Sub
    ''' <summary>
    ''' Replaces the grid's own sort with a sort on the bound DataView. The clicked column's name is
    ''' the primary key and ORDAT_SEQUENCE breaks ties in the same direction, so equal values stay
    ''' in logged order. Setting Handled stops the grid from sorting again.
    ''' </summary>
    Private Sub fgData_BeforeSort(sender As Object, e As SortColEventArgs) Handles fgData.BeforeSort

        miSortColumn = e.Col
        miSortDirection = e.Order
        Dim strSort As String = fgData.Cols(e.Col).Name
        If e.Order = SortFlags.Ascending Then
            strSort = strSort & " ASC, " & "ORDAT_SEQUENCE ASC"
        Else
            strSort = strSort & " DESC, " & "ORDAT_SEQUENCE DESC"
        End If
        CType(fgData.DataSource, DataView).Sort = strSort
        e.Handled = True

    End Sub
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        ' The help keys come back as two parts joined by "::" and both are used below, so the
        ' string must contain the separator.
        Dim strHelpKeys As String() = Strings.Split(hlpEVENTLOG.HelpKeysFromControlNames(Me.ParentForm), "::")

        ' Keys the help handler does not consume fall through to normal command-key processing.
        If Not hlpEVENTLOG.ProcessCmdKeyForHelp(keyData, Me.ParentForm, strHelpKeys(0), strHelpKeys(1), gApp.FMADevMode) Then
            ProcessCmdKey = MyBase.ProcessCmdKey(msg, keyData)
        Else
            ProcessCmdKey = True
        End If

    End Function

End Class
