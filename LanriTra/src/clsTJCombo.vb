Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports C1.C1Excel

''' <summary>
''' Holds the data behind one ucTJCombo. It builds or receives a DataTable of CODE and NAME rows for
''' the parent's ComboType, caches it, binds it to the parent's cboSearch list and checks the
''' entered text against it. Every member reads the parent control, so Initialise must run before
''' any other call.
''' </summary>
Public Class clsTJCombo

    ''' <summary>
    ''' Parent control that supplies ComboType, company, entered text and display options. Only
    ''' Initialise sets it, and every other member uses it without checking for Nothing.
    ''' </summary>
    Private mParentCtl As ucTJCombo = Nothing
    ''' <summary>
    ''' Cached lookup rows. GetDataTable builds SQL only while this is Nothing, so once filled the
    ''' same rows serve LoadCombo, GetFMADescription, GetFMAValue and GetRowCount. Within this class
    ''' it is cleared only when SQLWhere changes, and it is replaced when LoadCombo receives a
    ''' table.
    ''' </summary>
    Private mdtDataTable As DataTable = Nothing
    ''' <summary>
    ''' Cached home-company settings view, loaded on first use by FMAHomeCompany.
    ''' </summary>
    Private mdvHomeCompany As DataView = Nothing
    ''' <summary>
    ''' Cached shared-table view, loaded on first use by GetFMASharedTablesDataView and filtered
    ''' again by each GetSharedCompany call.
    ''' </summary>
    Private mdvSharedTables As DataView = Nothing
    ''' <summary>
    ''' Result of the last GetFMADescription call: True when the entered code matched a row.
    ''' </summary>
    Private mblnFMAValidated As Boolean = False
    ''' <summary>
    ''' LoadCombo sets this to False when a table is supplied, and so does every case whose SQL
    ''' carries its own ORDER BY. Nothing in this class sets it back to True, so it stays False for
    ''' the rest of the instance's life.
    ''' </summary>
    Private mblnSortCombo As Boolean = True         'mbln added to signify if the combo has already been sorted in the Select statement, i.e. if 'Order by ...' is at the end of the Select statement (the Order By moves back to the Union from the individual Selects)
    Private mstrSQLWhere As String = ""          'Additional criteria which will be added as a where to the end of the SQL

    ''' <summary>
    ''' Company of the parent with single quotes doubled, so it can sit inside the '...' literals of
    ''' the generated SQL. For example O'B becomes O''B.
    ''' </summary>
    Private ReadOnly Property FMACompany As String
        Get
            FMACompany = Replace(mParentCtl.FMACompany, "'", "''")
        End Get
    End Property

    ''' <summary>
    ''' Entered text of the parent passed through DBString. The lookups pass row values through
    ''' DBString as well before comparing, so both sides are in the same form.
    ''' </summary>
    Private ReadOnly Property Code As String
        Get
            Code = DBString(mParentCtl.Text)
        End Get
    End Property

    ''' <summary>
    ''' Column that LoadCombo sorts on when it sorts: NAME when the parent's mnuSort_2 item is
    ''' checked, otherwise CODE.
    ''' </summary>
    Private ReadOnly Property SortColumn() As String
        Get

            If mParentCtl.mnuSort_2.CheckState = System.Windows.Forms.CheckState.Checked Then
                SortColumn = "NAME"
            Else
                SortColumn = "CODE"
            End If

        End Get
    End Property

    ''' <summary>
    ''' Set by GetFMADescription. The Friend setter lets other code in the assembly change it as
    ''' well.
    ''' </summary>
    Friend Property FMAValidated() As Boolean
        Get
            FMAValidated = mblnFMAValidated
        End Get
        Set(ByVal Value As Boolean)
            mblnFMAValidated = Value
        End Set
    End Property

    ''' <summary>
    ''' Appended inside the inner SELECT of most database cases, so it must name the inner columns,
    ''' such as TFA_ASSET_LEDGER, not the CODE or NAME aliases. The fixed literal lists ignore it.
    ''' </summary>
    Friend Property SQLWhere() As String          'Additional criteria which will be added as a where to the end of the SQL
        Get
            Return mstrSQLWhere
        End Get
        Set(ByVal Value As String)
            ' The check is case-insensitive through ToUpper. "x = 1" becomes " AND x = 1", while "
            ' and x = 1" already begins with AND and is kept as it is. Value must not be Nothing,
            ' since its Length is read first.
            If Value.Length > 0 Then      'Add an AND if one is not at the beginning of the string (or add AND to string if does not exist at all since assume criteria)
                If Not Value.TrimStart().ToUpper().StartsWith("AND ") Then Value = " AND " & Value
            End If
            ' The comparison uses the normalised value. Setting "x = 1" after " AND x = 1" keeps
            ' the cache. An empty value after a non-empty one clears it, and the next GetDataTable
            ' call rebuilds the rows.
            If mstrSQLWhere <> Value Then       'Invalidate the cache if the SQLWhere changed
                mdtDataTable = Nothing
            End If
            mstrSQLWhere = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns DataTable.Copy of the cached rows, so changes made by the caller do not reach the
    ''' combo's data. The cache must already be filled, as Copy is called on mdtDataTable without a
    ''' Nothing check.
    ''' </summary>
    Friend ReadOnly Property CopyDataTable() As DataTable
        Get
            'Return a copy of the data table to prevent bas datatable data being used
            Return mdtDataTable.Copy
        End Get
    End Property

    ''' <summary>
    ''' Parent is declared As Object. Under Option Strict Off it is converted to ucTJCombo on
    ''' assignment, so an object of any other type fails here at run time.
    ''' </summary>
    Friend Sub Initialise(ByVal Parent As Object)
        'Assign the assoicated parent control on initialisation

        mParentCtl = Parent

    End Sub

    ''' <summary>
    ''' Binds rows to the parent's cboSearch. A supplied table becomes the cache and switches off
    ''' the extra sort, so later lookups run against it instead of a query. Without one, the rows
    ''' come from GetDataTable, either cached or newly queried. When that returns Nothing, the list
    ''' is left untouched.
    ''' </summary>
    Friend Sub LoadCombo(Optional dt As DataTable = Nothing)

        If Not IsNothing(dt) Then
            mdtDataTable = dt
            mblnSortCombo = False
        Else
            dt = GetDataTable()
        End If


        If Not IsNothing(dt) Then

            With mParentCtl.cboSearch
                .DataSource = dt
                ' Applied only while mblnSortCombo is True, using the SortColumn in effect at load
                ' time.
                If mblnSortCombo Then .Sort(SortColumn, C1.Win.C1List.SortDirEnum.ASCENDING) 'Else displayed in the order provided by the SQL
                'Set all the display properties of the combo
                .DisplayMember = "NAME"
                ' Every table bound here must expose CODE and NAME columns, since the lines below
                ' address them by name.
                .ValueMember = "CODE"
                'Make the displayed headers invisible
                .Columns("CODE").Caption = ""
                .Columns("NAME").Caption = ""

                ' Column widths are fitted to their content first, because the drop-down width is
                ' summed from them below.
                .Splits(0).DisplayColumns("CODE").AutoSize()
                .Splits(0).DisplayColumns("NAME").AutoSize()
                ' With the value hidden only NAME shows, so the width is NAME plus the scroll bar;
                ' otherwise it is CODE plus NAME plus the scroll bar. Column 0 is CODE in every
                ' query GetDataTable builds.
                If mParentCtl.ValueIsHidden Then
                    .Splits(0).DisplayColumns(0).Visible = False
                    .DropDownWidth = (.Splits(0).DisplayColumns("NAME").Width + .VScrollBar.Width)
                Else
                    .DropDownWidth = (.Splits(0).DisplayColumns("CODE").Width + .Splits(0).DisplayColumns("NAME").Width + .VScrollBar.Width)
                End If
                ' Columns after CODE and NAME, such as SHORT_CODE for currencies or POSTCODE_LINE
                ' and POSTCODE_EU for countries, are handled by DisplayAdditionalColums. Each is
                ' either fitted and added to the drop-down width, or hidden. A country table has
                ' four columns, so i runs over 2 and 3.
                If (.Splits(0).DisplayColumns.Count > 2) Then
                    For i = 2 To (.Splits(0).DisplayColumns.Count - 1)
                        If mParentCtl.DisplayAdditionalColums() Then
                            .Splits(0).DisplayColumns(i).AutoSize()
                            .DropDownWidth += .Splits(0).DisplayColumns(i).Width
                        Else
                            .Splits(0).DisplayColumns(i).Visible = False
                        End If
                    Next

                End If

            End With

        End If

    End Sub


    ''' <summary>
    ''' Also sets FMAValidated: True when a row is taken, False otherwise, including when there are
    ''' no rows or no table.
    ''' </summary>
    Friend Sub GetFMADescription()
        'Retrieve the corresponding description for the code in the combo and place it in the FMADescription of the parent control

        Dim CodeColumn As String = "CODE"
        Dim NameColumn As String = "NAME"
        ' With the value hidden the roles swap: the entered text is matched against NAME, and the
        ' row's CODE becomes the description.
        If mParentCtl.ValueIsHidden Then
            CodeColumn = "NAME"
            NameColumn = "CODE"
        End If

        Dim dt As DataTable = GetDataTable()
        If Not IsNothing(dt) Then
            With dt
                If .Rows.Count > 0 Then
                    If .Columns.Count = 1 Then 'Assume a list of ANY FMA Co ( i.e. "SELECT TTA_CODE AS CODE FROM FMAVIEW.TTA_VIEW_ALL_CO") - takes first row (should only be one) as returned value
                        ' No comparison with the entered text is made on this path, so any entry
                        ' validates when the single-column table has at least one row.
                        mParentCtl.FMADescription = CNullStr(.Rows(0)(0)).TrimEnd()
                        FMAValidated = True
                        Exit Sub
                    Else
                        ' Rows are scanned in table order and the first match wins, so with a
                        ' duplicate code the earliest row supplies the description. Equals
                        ' compares ordinally, so both DBString forms must agree exactly, case
                        ' included.
                        For g = 0 To .Rows.Count - 1
                            If (DBString(CNullStr(.Rows(g)(CodeColumn))).Equals(Code)) Then
                                If (Code.Trim().LongCount() > 0) Then
                                    mParentCtl.FMADescription = CNullStr(.Rows(g)(NameColumn)).TrimEnd()
                                Else
                                    mParentCtl.FMADescription = ""
                                End If

                                FMAValidated = True
                                Exit Sub
                            End If
                        Next g
                    End If
                End If
            End With
        End If

        'If we get to here then the code was not found
        mParentCtl.FMADescription = ""
        FMAValidated = False
    End Sub


    ''' <summary>
    ''' Returns ItemName from the first row whose CodeName column equals the entered code, or where
    ''' both that column and the entered code are blank. Returns Nothing when no row matches or
    ''' there are no rows. For COMBO_ANY_CURRENCY a blank code meets the ' ' row first, so
    ''' GetFMAValue("SHORT_CODE") returns "99".
    ''' </summary>
    Friend Function GetFMAValue(ByVal ItemName As String, Optional ByVal CodeName As String = "CODE") As Object
        'Return the value of an item from the current Data Table row which matches the code. 
        'If the ItemName = CodeName then return the current value of the combo, e.g. GetFMAValue("NAME")

        Dim dt As DataTable = GetDataTable()
        If Not IsNothing(dt) Then
            With dt
                If .Rows.Count > 0 Then
                    For g = 0 To .Rows.Count - 1
                        ' Any exception in the row check or in reading ItemName is swallowed and
                        ' the scan moves to the next row. A misspelt CodeName or ItemName
                        ' therefore makes every row fail, and the function returns Nothing instead
                        ' of raising an error.
                        Try
                            If DBString(CNullStr(.Rows(g)(CodeName))).Equals(Code) Or _
                                (CNullStr(.Rows(g)(CodeName)).Trim.Length = 0 And Code.Trim().Length = 0) Then
                                GetFMAValue = .Rows(g)(ItemName)
                                Exit Function
                            End If
                        Catch        'error on CNullStr due to non-string data - just look to next row
                        End Try
                    Next g
                End If
            End With
        End If
        GetFMAValue = Nothing
    End Function

    ''' <summary>
    ''' Returns the row count of the cached or newly built table. When there is no table, the
    ''' function ends without Return and yields the Integer default of 0.
    ''' </summary>
    Friend Function GetRowCount() As Integer
        'If a call to GetDataColumn is done then the current row is set.  This function returns the number of rows in the set.
        'This works because of the way the the datatable has been sorted and implemented in a hybrid manner.
        Dim dt As DataTable = GetDataTable()
        If Not IsNothing(dt) Then
            Return dt.Rows.Count()
        End If
    End Function

    ''' <summary>
    ''' Each case builds SQL only while the cache is empty. When the cache is filled, or the
    ''' ComboType has no case, strSQL stays empty and the cached table, possibly Nothing, is
    ''' returned. The cache is not tied to ComboType or FMACompany, so changing either does not by
    ''' itself bring new rows.
    ''' </summary>
    Private Function GetDataTable() As DataTable
        'Based on the ComboType, using the MDI select statement, form a SQL string which is able to populate the combo with the correct Codes and descriptions

        Dim strSQL As String = ""
        ' Code of the current literal row in the fixed lists. Option Strict Off lets integer
        ' assignments such as strDBKey03 = 1 convert to the string "1".
        Dim strDBKey03 As String = ""
        ' Label of the current literal row, taken from LGS with the given fallback text. Its
        ' quotes are doubled before it enters the SQL.
        Dim strDescription As String = ""

        Select Case mParentCtl.ComboType

            Case ucTJCombo.ComboTypes.COMBO_ASSET_LEDGER
                If mdtDataTable Is Nothing Then
                    ' The inner SELECT trims trailing blanks from the code and is wrapped as mdv.
                    ' The outer SELECT renames columns to CODE and NAME, while SQLWhere filters on
                    ' the inner names. Most cases below follow this pattern.
                    strSQL &= ("SELECT TFA_ASSET_LEDGER as CODE, TFA_DESC as NAME FROM ( SELECT RTRIM(TFA_ASSET_LEDGER) TFA_ASSET_LEDGER, TFA_DESC FROM FMAVIEW.TFA_VIEW_ALL_CO WHERE TFA_CO = '" & FMACompany & "' " & SQLWhere & ") mdv")
                End If

            Case ucTJCombo.ComboTypes.COMBO_ASSET_NOTE
                If mdtDataTable Is Nothing Then
                    ' The note text serves as both CODE and NAME, so the entered text is matched
                    ' against the text itself. TFT_KEY is selected inside but dropped by the outer
                    ' SELECT.
                    strSQL &= ("SELECT NOTE_TEXT as CODE, NOTE_TEXT as NAME FROM ( SELECT TFT_KEY AS NOTE_KEY, RTRIM(TFT_TEXT) AS NOTE_TEXT FROM FMAVIEW.TFT_VIEW_ALL_CO WHERE TFT_CO = '" & FMACompany & "' " & SQLWhere & ") mdv")
                End If

            Case ucTJCombo.ComboTypes.COMBO_ASSET_TYPE
                If mdtDataTable Is Nothing Then
                    strSQL &= ("SELECT TF2_ASSET_TYPE as CODE, TF2_ASSET_TYPE_DESCRIPTION as NAME FROM (")
                    strSQL &= ("SELECT RTRIM(TF2_ASSET_TYPE) TF2_ASSET_TYPE, TF2_ASSET_TYPE_DESCRIPTION FROM FMAVIEW.TF2_VIEW_ALL_CO WHERE TF2_CO = '" & FMACompany & "' " & SQLWhere & ") mdv")
                End If

            Case ucTJCombo.ComboTypes.COMBO_LOCATION
                If mdtDataTable Is Nothing Then
                    ' This case alone trims both ends of the code and filters on COMPANY_NUMBER
                    ' rather than a _CO column.
                    strSQL &= ("SELECT LOCATION as CODE, LOCATION_NAME as NAME FROM ( SELECT LTrim(RTrim(LOCATION)) as LOCATION, LOCATION_NAME FROM FMAVIEW.FIXED_ASSET_LOCATIONS WHERE COMPANY_NUMBER='" & FMACompany & "' " & SQLWhere & ") mdv")
                End If

            Case ucTJCombo.ComboTypes.COMBO_VOUCHER
                If mdtDataTable Is Nothing Then
                    strSQL &= ("SELECT T71_VOUCHER_GROUP as CODE, T71_VOUCHER_DESC as NAME FROM (")
                    strSQL &= ("SELECT RTRIM(T71_VOUCHER_GROUP) T71_VOUCHER_GROUP, T71_VOUCHER_DESC FROM FMAVIEW.T71_VIEW_ALL_CO WHERE T71_CO = '" & FMACompany & "' " & SQLWhere & ") mdv")
                End If

            Case ucTJCombo.ComboTypes.COMBO_CONTACT
                If mdtDataTable Is Nothing Then
                    ' The key pattern joins "0", the company GetSharedCompany returns for table id
                    ' "77", and "77". With current company C01 and no shared entry it is
                    ' '0C0177%'. Code, name and telephone are cut from fixed positions, and
                    ' CONTACT_TEL becomes a third column that LoadCombo shows or hides.
                    strSQL = "SELECT CONTACT_CODE as CODE, CONTACT_NAME as NAME, CONTACT_TEL FROM ( SELECT SUBSTR(PAR_DBKEY,9,2) AS CONTACT_CODE, LTRIM(RTRIM(SUBSTR(PAR_DATA,1,20))) AS CONTACT_NAME, LTRIM(RTRIM(SUBSTR(PAR_DATA, 22, 20))) As CONTACT_TEL FROM EUROBS.ESPPAR WHERE PAR_DBKEY Like '0" & GetSharedCompany("77", FMACompany) & "77%'" & SQLWhere & ") mdv"
                End If

            Case ucTJCombo.ComboTypes.COMBO_CURRENCY, ucTJCombo.ComboTypes.COMBO_ANY_CURRENCY
                If mdtDataTable Is Nothing Then
                    ' Builds up to three UNION parts ranked by SORT_CURRENCY. Rank 0 is the Any
                    ' Valid Currency row, present only for COMBO_ANY_CURRENCY. Rank 1 is the home
                    ' company's currency. Rank 2 is the currency rows from ESPPAR. The outer ORDER
                    ' BY keeps that rank, then the code, so the combo's own sort is switched off.
                    strSQL = "Select FMA_CURRENCY As CODE, FMA_CURRENCY_NAME As NAME, SHORT_CODE FROM ("

                    If mParentCtl.ComboType = ucTJCombo.ComboTypes.COMBO_ANY_CURRENCY Then
                        'Provide a dummy '<Any>' currency and place it at beginning of the list (use sort @ 0 to put it at beginning)
                        strSQL = strSQL & "Select 0 SORT_CURRENCY, ' ' AS FMA_CURRENCY, '" & Replace(LGS("litAnyValidCurrency", "Any Valid Currency"), "'", "''") & "' AS FMA_CURRENCY_NAME, '99' as SHORT_CODE"
                        If gApp.HostType = HostTypes.HOST_HPUX Then strSQL = strSQL & " FROM DUAL"
                        strSQL = strSQL & " UNION "
                    End If
                    ' FMAHomeCompany must return at least one row, since row 0 is read without a
                    ' check. Its currency code goes in as a literal with an empty name.
                    strSQL = strSQL & "Select 1 SORT_CURRENCY, '" & FMAHomeCompany()(0)("FMA_CO_CURRENCY").ToString & "' AS FMA_CURRENCY, '' AS FMA_CURRENCY_NAME, '00' as SHORT_CODE"
                    If gApp.HostType = HostTypes.HOST_HPUX Then strSQL = strSQL & " FROM DUAL"
                    ' SQLWhere applies only to this third part, so it cannot remove the Any or
                    ' home-currency rows. Table id "55" goes through GetSharedCompany as for
                    ' contacts.
                    strSQL = strSQL & " UNION SELECT 2 SORT_CURRENCY, SUBSTR(PAR_DBKEY, 8, 3) as FMA_CURRENCY, RTRIM(LTRIM(Substr(PAR_DATA,1,24))) as FMA_CURRENCY_NAME, SUBSTRING(PAR_DATA,65,2) AS SHORT_CODE FROM EUROBS.ESPPAR WHERE PAR_DBKEY Like '0" & GetSharedCompany("55", FMACompany) & "55%'" & SQLWhere
                    strSQL = strSQL & ") mdv ORDER BY SORT_CURRENCY, FMA_CURRENCY"
                    mblnSortCombo = False
                End If

            Case ucTJCombo.ComboTypes.COMBO_LANGUAGE
                If mdtDataTable Is Nothing Then
                    strSQL = strSQL & ("SELECT TTB_KEY as CODE, TTB_NAME as NAME FROM (")
                    ' SORT_LANGUAGE is the constant 2 on every row, so the outer ORDER BY in
                    ' effect sorts by TTB_NAME alone.
                    strSQL = strSQL & ("SELECT 2 SORT_LANGUAGE, TTB_KEY, RTRIM(TTB_NAME) AS TTB_NAME FROM FMAVIEW.TTB_VIEW_ALL_CO WHERE TTB_CO = '" & FMACompany & "' " & SQLWhere)
                    strSQL = strSQL & ") mdv ORDER BY SORT_LANGUAGE, TTB_NAME"
                    mblnSortCombo = False
                End If

            Case ucTJCombo.ComboTypes.COMBO_REPORTING_LINE
                If mdtDataTable Is Nothing Then
                    ' BETWEEN compares the codes as strings, so among three-character codes '000'
                    ' and '999' fall outside the range.
                    strSQL = strSQL & ("SELECT T65_REPLINE as CODE, T65_REPLINE_DESC as NAME FROM ( SELECT RTRIM(T65_REPLINE) T65_REPLINE, RTRIM(T65_REPLINE_DESC) AS T65_REPLINE_DESC FROM FMAVIEW.T65_VIEW_ALL_CO WHERE T65_REPLINE BETWEEN '001' AND '998' AND T65_CO = '" & FMACompany & "' " & SQLWhere & ") mdv")
                End If

            Case ucTJCombo.ComboTypes.COMBO_REPORTING_CODE
                If mdtDataTable Is Nothing Then
                    strSQL = strSQL & ("SELECT T76_REPORTING_CODE as CODE, T76_REPORTING_NAME as NAME FROM ( SELECT RTRIM(T76_REPORTING_CODE) T76_REPORTING_CODE, RTRIM(T76_REPORTING_NAME) AS T76_REPORTING_NAME FROM FMAVIEW.T76_VIEW_ALL_CO WHERE T76_CO = '" & FMACompany & "' " & SQLWhere & ") mdv")
                End If

            Case ucTJCombo.ComboTypes.COMBO_BUDGET_REPORT
                If mdtDataTable Is Nothing Then
                    strSQL = strSQL & ("SELECT T63_BUDGET_CODE as CODE, T63_BUDGET_NUMBER_DESC as NAME FROM ( SELECT T63_BUDGET_CODE, RTRIM(T63_BUDGET_NUMBER_DESC) AS T63_BUDGET_NUMBER_DESC FROM FMAVIEW.T63_VIEW_ALL_CO WHERE T63_CO = '" & FMACompany & "' " & SQLWhere & ") mdv")
                End If

            Case ucTJCombo.ComboTypes.COMBO_ADMIN_CODE
                If mdtDataTable Is Nothing Then
                    strSQL = strSQL & ("SELECT T77_ADMINISTRATION_CODE as CODE, T77_ADMINISTRATION_CODE_NAME as NAME FROM ( SELECT T77_ADMINISTRATION_CODE, RTRIM(T77_ADMINISTRATION_CODE_NAME) AS T77_ADMINISTRATION_CODE_NAME FROM FMAVIEW.T77_VIEW_ALL_CO WHERE T77_CO = '" & FMACompany & "' " & SQLWhere & ") mdv")
                End If

            Case ucTJCombo.ComboTypes.COMBO_SELECTOR_A
                If mdtDataTable Is Nothing Then
                    strSQL = strSQL & ("SELECT T52_SELECTOR_A_ID as CODE, T52_SELECTOR_A_NAME as NAME FROM ( SELECT RTRIM(T52_SELECTOR_A_ID) T52_SELECTOR_A_ID, RTRIM(T52_SELECTOR_A_NAME) AS T52_SELECTOR_A_NAME FROM FMAVIEW.T52_VIEW_ALL_CO WHERE T52_CO = '" & FMACompany & "' " & SQLWhere & ") mdv")
                End If

            Case ucTJCombo.ComboTypes.COMBO_SELECTOR_B
                If mdtDataTable Is Nothing Then
                    strSQL = strSQL & ("SELECT T53_SELECTOR_B_ID as CODE, T53_SELECTOR_B_NAME as NAME FROM ( SELECT RTRIM(T53_SELECTOR_B_ID) T53_SELECTOR_B_ID, RTRIM(T53_SELECTOR_B_NAME) AS T53_SELECTOR_B_NAME FROM FMAVIEW.T53_VIEW_ALL_CO WHERE T53_CO = '" & FMACompany & "' " & SQLWhere & ") mdv")
                End If

            Case ucTJCombo.ComboTypes.COMBO_LEDGER
                If mdtDataTable Is Nothing Then
                    ' Reads T95_VIEW rather than an _ALL_CO view, unlike the neighbouring cases.
                    strSQL = strSQL & ("SELECT T95_LEDGER as CODE, T95_TITLE as NAME FROM ( SELECT RTRIM(T95_LEDGER) T95_LEDGER, T95_TITLE FROM FMAVIEW.T95_VIEW WHERE T95_CO = '" & FMACompany & "' " & SQLWhere & ") mdv")
                End If

            Case ucTJCombo.ComboTypes.COMBO_COUNTRY, ucTJCombo.ComboTypes.COMBO_TAX_COUNTRY
                If mdtDataTable Is Nothing Then
                    ' POSTCODE_LINE and POSTCODE_EU follow CODE and NAME, and LoadCombo shows or
                    ' hides them. Both country types share this query. SORT_COUNTRY is constant,
                    ' so rows come out in TTA_CODE order.
                    strSQL = strSQL & ("SELECT TTA_CODE as CODE, TTA_COUNTRY as NAME, POSTCODE_LINE, POSTCODE_EU FROM (")
                    strSQL = strSQL & (" SELECT 1 SORT_COUNTRY, TTA_CODE, RTRIM(TTA_COUNTRY) AS TTA_COUNTRY, RTRIM(TTA_POSTCODE_LINE) POSTCODE_LINE, RTRIM(TTA_EU) POSTCODE_EU FROM FMAVIEW.TTA_VIEW_ALL_CO WHERE TTA_CO = '" & FMACompany & "' " & SQLWhere)
                    strSQL = strSQL & ") mdv ORDER BY SORT_COUNTRY, TTA_CODE"
                    mblnSortCombo = False
                End If

            Case ucTJCombo.ComboTypes.COMBO_TAX_TYPE
                ' USAGE is a third column beyond CODE and NAME, reachable through
                ' GetFMAValue("USAGE").
                If mdtDataTable Is Nothing Then strSQL = strSQL & ("SELECT T91_TAX_TYPE as CODE, T91_TAX_TYPE_NAME as NAME, T91_USAGE as USAGE FROM ( SELECT RTRIM(T91_TAX_TYPE) T91_TAX_TYPE, T91_TAX_TYPE_NAME, T91_USAGE FROM FMAVIEW.T91_VIEW_ALL_CO WHERE T91_CO = '" & FMACompany & "' " & SQLWhere & ") mdv")

            ' Builds the list from literal rows, not a table, and SQLWhere is not used.
            ' COMBO_STATUS_NORMAL only changes the label of code 1 from Active to Normal.
            Case ucTJCombo.ComboTypes.COMBO_STATUS, ucTJCombo.ComboTypes.COMBO_STATUS_NORMAL
                If mdtDataTable Is Nothing Then
                    ' Each pass appends a literal SELECT of SORT, CODE and NAME, joined by UNION.
                    ' With default labels the first pass gives " SELECT 1 as SORT, '1' as
                    ' CODE,'Active' as NAME". SORT fixes the order and is dropped by the outer
                    ' SELECT.
                    For g As Integer = 1 To 3
                        Select Case g
                            Case 1
                                If mParentCtl.ComboType = ucTJCombo.ComboTypes.COMBO_STATUS_NORMAL Then
                                    strDBKey03 = 1
                                    strDescription = LGS("litFMAStatusNormal", "Normal")
                                Else
                                    strDBKey03 = 1
                                    strDescription = LGS("litFMAStatusActive", "Active")
                                End If
                            Case 2
                                strDBKey03 = 2
                                strDescription = LGS("litFMAStatusClosed", "Closed")
                            Case 3
                                strDBKey03 = 3
                                strDescription = LGS("litFMAStatusInactive", "Inactive")
                        End Select

                        If strSQL.Length > 0 Then strSQL = strSQL & " UNION "
                        strSQL = strSQL & " SELECT " & g & " as SORT, '" & strDBKey03 & "' as CODE,'" & Replace(strDescription, "'", "''") & "' as NAME"
                        ' The HOST_HPUX host type gets FROM DUAL after each literal SELECT. Other
                        ' hosts run the SELECT without a FROM clause.
                        If gApp.HostType = HostTypes.HOST_HPUX Then strSQL = strSQL & " FROM DUAL"
                    Next
                    ' Wraps the UNION in mdv so that ORDER BY SORT applies to the whole list and
                    ' only CODE and NAME come back.
                    strSQL = "SELECT CODE, NAME FROM (" & strSQL & ") mdv ORDER BY SORT"
                    mblnSortCombo = False
                End If

            Case ucTJCombo.ComboTypes.COMBO_DEP_METHOD
                If mdtDataTable Is Nothing Then
                    ' Passes 1 to 6 give codes '1' to '6'. Pass 7 gives code '0' for No
                    ' depreciation, so it is listed last although its code is the lowest.
                    For g As Integer = 1 To 7
                        Select Case g
                            Case 1
                                strDBKey03 = (1)
                                strDescription = LGS("LitDepreciationMethod1", "Linear")
                            Case 2
                                strDBKey03 = (2)
                                strDescription = LGS("LitDepreciationMethod2", "Reducing Balance")
                            Case 3
                                strDBKey03 = (3)
                                strDescription = LGS("LitDepreciationMethod3", "Constant")
                            Case 4
                                strDBKey03 = (4)
                                strDescription = LGS("LitDepreciationMethod4", "Remaining Life")
                            Case 5
                                strDBKey03 = (5)
                                strDescription = LGS("LitDepreciationMethod5", "Regressive-D")
                            Case 6
                                strDBKey03 = (6)
                                strDescription = LGS("LitDepreciationMethod6", "Remain Life D")
                            Case 7
                                strDBKey03 = (0)
                                strDescription = LGS("LitDepreciationMethod0", "No depreciation")
                        End Select

                        If strSQL.Length > 0 Then strSQL = strSQL & " UNION "
                        strSQL = strSQL & " SELECT " & g & " as SORT, '" & strDBKey03 & "' as CODE,'" & Replace(strDescription, "'", "''") & "' as NAME"
                        If gApp.HostType = HostTypes.HOST_HPUX Then strSQL = strSQL & " FROM DUAL"
                    Next
                    strSQL = "SELECT CODE, NAME FROM (" & strSQL & ") mdv ORDER BY SORT"
                    mblnSortCombo = False
                End If

            Case ucTJCombo.ComboTypes.COMBO_ANALYSIS_TYPE
                If mdtDataTable Is Nothing Then
                    ' Codes are single characters and case matters: 'C' and 'c', 'P' and 'p', 'B'
                    ' and 'b' are separate entries. Pass 0 puts the blank code ' ' first.
                    For g As Integer = 0 To 6
                        Select Case g
                            Case 0
                                strDBKey03 = " "
                                strDescription = LGS("LitNoDefault", "No default")
                            Case 1
                                strDBKey03 = "C"
                                strDescription = LGS("LitConstantCostCentre", "Constant Cost Centre")
                            Case 2
                                strDBKey03 = "c"
                                strDescription = LGS("LitDefaultCostCentre", "Default Cost Centre")
                            Case 3
                                strDBKey03 = "P"
                                strDescription = LGS("LitConstantProjectNumber", "Constant Project Number")
                            Case 4
                                strDBKey03 = "p"
                                strDescription = LGS("LitDefaultProjectNumber", "Default Project Number")
                            Case 5
                                strDBKey03 = "B"
                                strDescription = LGS("LitConstantCCAndProject", "Constant Cost Centre & Project Number")
                            Case 6
                                strDBKey03 = "b"
                                strDescription = LGS("LitDefaultCCAndProject", "Default Cost Centre & Project Number")
                        End Select

                        If strSQL.Length > 0 Then strSQL = strSQL & " UNION "
                        strSQL = strSQL & " SELECT " & g & " as SORT, '" & strDBKey03 & "' as CODE,'" & Replace(strDescription, "'", "''") & "' as NAME"
                        If gApp.HostType = HostTypes.HOST_HPUX Then strSQL = strSQL & " FROM DUAL"
                    Next
                    strSQL = "SELECT CODE, NAME FROM (" & strSQL & ") mdv ORDER BY SORT"
                    mblnSortCombo = False
                End If

            Case ucTJCombo.ComboTypes.COMBO_ANALYSIS_RULE
                If mdtDataTable Is Nothing Then
                    ' Fourteen literal rows, passes 0 to 13, mix digits, letters of both cases and
                    ' '-'. Pass 0 again puts the blank code ' ' at the top.
                    For g As Integer = 0 To 13
                        Select Case g
                            Case 0
                                strDBKey03 = " "
                                strDescription = LGS("LitApplyruleforAccountClass", "Apply rule for Account Class")
                            Case 1
                                strDBKey03 = "5"
                                strDescription = LGS("LitCostCentremandatoryProjectoptional", "Cost Centre mandatory, Project optional")
                            Case 2
                                strDBKey03 = "3"
                                strDescription = LGS("LitCostCentreoptionalProjectmandatory", "Cost Centre optional, Project mandatory")
                            Case 3
                                strDBKey03 = "C"
                                strDescription = LGS("LitCostCentremandatory", "Cost Centre mandatory")
                            Case 4
                                strDBKey03 = "c"
                                strDescription = LGS("LitCostCentreoptional", "Cost Centre optional")
                            Case 5
                                strDBKey03 = "P"
                                strDescription = LGS("LitProjectmandatory", "Project mandatory")
                            Case 6
                                strDBKey03 = "p"
                                strDescription = LGS("LitProjectoptional", "Project optional")
                            Case 7
                                strDBKey03 = "B"
                                strDescription = LGS("LitCostCentreProjectmandatory", "Cost Centre & Project mandatory")
                            Case 8
                                strDBKey03 = "b"
                                strDescription = LGS("LitCostCentreProjectoptional", "Cost Centre & Project optional")
                            Case 9
                                strDBKey03 = "A"
                                strDescription = LGS("LitACodemandatory", "A-Code mandatory")
                            Case 10
                                strDBKey03 = "a"
                                strDescription = LGS("LitACodeoptional", "A-Code optional")
                            Case 11
                                strDBKey03 = "E"
                                strDescription = LGS("LitCostCentreorProject", "Cost Centre or Project")
                            Case 12
                                strDBKey03 = "F"
                                strDescription = LGS("LitFixedAssetsLedgercontrolaccount", "Fixed Assets Ledger control account")
                            Case 13
                                strDBKey03 = "-"
                                strDescription = LGS("LitNocoderequired", "No code required")
                        End Select

                        If strSQL.Length > 0 Then strSQL = strSQL & " UNION "
                        strSQL = strSQL & " SELECT " & g & " as SORT, '" & strDBKey03 & "' as CODE,'" & Replace(strDescription, "'", "''") & "' as NAME"
                        If gApp.HostType = HostTypes.HOST_HPUX Then strSQL = strSQL & " FROM DUAL"
                    Next
                    strSQL = "SELECT CODE, NAME FROM (" & strSQL & ") mdv ORDER BY SORT"
                    mblnSortCombo = False
                End If

            Case ucTJCombo.ComboTypes.COMBO_YEAREND_EXCEPT
                If mdtDataTable Is Nothing Then
                    ' Five rows: the blank ' ' for Normal first, then the letters P, C, B and A in
                    ' that order.
                    For g As Integer = 0 To 4
                        Select Case g
                            Case 0
                                strDBKey03 = " "
                                strDescription = LGS("LitYENormal", "Normal")
                            Case 1
                                strDBKey03 = "P"
                                strDescription = LGS("LitAbnormalProjects", "Abnormal: Projects only")
                            Case 2
                                strDBKey03 = "C"
                                strDescription = LGS("LitAbnormalCCs", "Abnormal: Cost Centres only")
                            Case 3
                                strDBKey03 = "B"
                                strDescription = LGS("LitAbnormalCCsAndProjects", "Abnormal: Cost Centres and Projects")
                            Case 4
                                strDBKey03 = "A"
                                strDescription = LGS("LitAbnormalACodes", "Abnormal: A-codes only")
                        End Select

                        If strSQL.Length > 0 Then strSQL = strSQL & " UNION "
                        strSQL = strSQL & " Select " & g & " As SORT, '" & strDBKey03 & "' as CODE,'" & Replace(strDescription, "'", "''") & "' as NAME"
                        If gApp.HostType = HostTypes.HOST_HPUX Then strSQL = strSQL & " FROM DUAL"
                    Next
                    strSQL = "SELECT CODE, NAME FROM (" & strSQL & ") mdv ORDER BY SORT"
                    mblnSortCombo = False
                End If

            Case ucTJCombo.ComboTypes.COMBO_REVALUATION
                If mdtDataTable Is Nothing Then
                    ' Passes 1 to 5 take their code from g and add it to the label. Pass 3 yields
                    ' CODE '3' and, with the default text, NAME 'Special Rate 3'. Pass 6 gives
                    ' 'N', listed last.
                    For g As Integer = 0 To 6
                        Select Case g
                            Case 0
                                strDBKey03 = " "
                                strDescription = LGS("LitRevNormal", "Normal")
                            Case 1, 2, 3, 4, 5
                                strDBKey03 = g.ToString
                                strDescription = LGS("LitRevSpecialRate", "Special Rate") & " " & g.ToString
                            Case 6
                                strDBKey03 = "N"
                                strDescription = LGS("LitRevDonotRevalue", "Do not Revalue")
                        End Select

                        If strSQL.Length > 0 Then strSQL = strSQL & " UNION "
                        strSQL = strSQL & " Select " & g & " As SORT, '" & strDBKey03 & "' as CODE,'" & Replace(strDescription, "'", "''") & "' as NAME"
                        If gApp.HostType = HostTypes.HOST_HPUX Then strSQL = strSQL & " FROM DUAL"
                    Next
                    strSQL = "SELECT CODE, NAME FROM (" & strSQL & ") mdv ORDER BY SORT"
                    mblnSortCombo = False
                End If

        End Select
        ' The query runs only when a case built one. Its table then replaces the cache, so later
        ' calls skip the database until the cache is cleared.
        If strSQL.Length > 0 Then mdtDataTable = GetView(SQLSpecificDB(strSQL), True).Table
        Return mdtDataTable

    End Function


    ''' <summary>
    ''' Home-company settings come from the ESPPAR row keyed "0", the company and "90000000". The
    ''' pattern holds no % wildcard. FMA_CO_CURRENCY and FMA_CO_COMPLEX are cut from fixed positions
    ''' of PAR_DATA. Nothing in this class passes Refresh, so the first result is kept.
    ''' </summary>
    Private Function FMAHomeCompany(Optional ByVal Refresh As Boolean = False) As DataView
        'System settings
        If mdvHomeCompany Is Nothing Or Refresh Then
            mdvHomeCompany = GetView(SQLSpecificDB("Select LTRIM(Substr(PAR_DATA, 50, 3)) as FMA_CO_CURRENCY, RTrim(Substr(PAR_DATA, 26, 1)) as FMA_CO_COMPLEX From EUROBS.ESPPAR Where PAR_DBKEY Like '0" & FMACompany & "90000000'"))
            ' ApplyCharTranslateToDataview runs only when the view is loaded, not on each later
            ' return of the cached view.
            ApplyCharTranslateToDataview(mdvHomeCompany)
        End If

        Return mdvHomeCompany

    End Function
    ''' <summary>
    ''' Returns the company a table id is shared from. Exactly one matching row gives its
    ''' FMA_COMPANY; no match or several matches fall back to CurrentCompany. For example, with one
    ''' row for "55" naming C02, currencies are read under C02. The RowFilter stays on the cached
    ''' view until the next call replaces it.
    ''' </summary>
    Private Function GetSharedCompany(ByVal TableId As String, Optional ByVal CurrentCompany As String = "") As String
        'Check if we need to use another FMA coy for the current table id
        Dim dvView As DataView = GetFMASharedTablesDataView()
        dvView.RowFilter = "FMA_TABLE_ID = '" & TableId & "'"
        If dvView.Count = 1 Then GetSharedCompany = CStr(dvView.Item(0).Item("FMA_COMPANY")) Else GetSharedCompany = CurrentCompany

    End Function
    ''' <summary>
    ''' Shared-table rows for the current company, with table id and company cut from fixed
    ''' positions. Nothing here passes Refresh, so the view reflects the company current at first
    ''' use.
    ''' </summary>
    Private Function GetFMASharedTablesDataView(Optional ByVal Refresh As Boolean = False) As DataView
        If mdvSharedTables Is Nothing Or Refresh Then
            mdvSharedTables = GetView(SQLSpecificDB("Select Substr(PAR_DBKEY, 9, 2) as FMA_TABLE_ID, RTrim(Substr(PAR_DATA, 1, 3)) as FMA_COMPANY From EUROBS.ESPPAR Where PAR_DBKEY Like '0" & FMACompany & "T1%' "))
        End If

        Return mdvSharedTables
    End Function

End Class
