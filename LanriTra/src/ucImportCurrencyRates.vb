''' <summary>
''' Lets the user load new currency rates for one company from an Excel workbook, check them against
''' the stored rates and write them to the EUROBS.ESPPAR parameter table. RefreshData fills fgData
''' with one row per open currency. ImportWorksheet loads the workbook into fgImport, trims it,
''' finds the CURRENCY and NEW_RATE columns and copies each rounded rate into fgData, marking
''' out-of-range values, rounded values and large changes. btnUpdate_Click then has UpdateData build
''' and run a single SQL batch and reloads the grid, while btnExport_Click copies the grid into
''' fgExport and sends it to Excel. When the company's T90 flag is "X", complex-rate mode shows only
''' history slot 00, requires a start date and shifts older slots up before each update. Initialised
''' must run first, because it sets that mode and the rate format that RefreshData and ImportRate
''' read.
''' </summary>
Public Class ucImportCurrencyRates

    'Signatures to TabControl
    Public Event AcceptButton(ByVal btn As Button)
    Public Event CancelButton(ByVal btn As Button)
    Public Event HeaderChange(ByVal Text As String)
    Public Event StatusChange(ByVal Text As String)

    ''' <summary>
    ''' Base registry key; RegLoadPathForProfile and RegSavePathForProfile append a profile name as
    ''' a subkey and keep the last import folder in its default value.
    ''' </summary>
    Const mRegistry_Key As String = "HKEY_CURRENT_USER\SOFTWARE\ElteFen\FMA Apps\FMA Currency Rates Import"
    ''' <summary>
    ''' Column indexes in fgImport of the CURRENCY and NEW_RATE headings, set by ImportFromExcel
    ''' through GetColumn and read by ImportData; -1 means the heading was not found, and the import
    ''' stops before ImportData runs.
    ''' </summary>
    Dim mintColCurrency As Integer
    Dim mintColNewRate As Integer
    ''' <summary>
    ''' Display format for rate columns; Initialised replaces the six decimals with the count given
    ''' in Parameters, and ImportRate strips the # signs to format imported values, e.g. "0.000000".
    ''' </summary>
    Dim mstrFormat As String = "######0.000000"
    ''' <summary>
    ''' Set only in Initialised; switches the whole control to dated, multi-slot rate history.
    ''' </summary>
    Dim mblnComplexRates As Boolean

    Friend ReadOnly Property Title As String
        Get
            Return AccessibleName
        End Get
    End Property
    Friend ReadOnly Property FMACompany As String
        Get
            ' Tag.Number is late-bound, so Tag must hold an object exposing Number before any
            ' query runs; the value is spliced into every SQL string as the company code in
            ' PAR_DBKEY characters 2 to 4.
            Return Tag.Number
        End Get
    End Property

    Friend ReadOnly Property ComplexRates As Boolean
        Get
            Return mblnComplexRates
        End Get
    End Property

    'Construct the complex SQL statement that is necessary to record a new currency rate (EUROBS.ESPPAR)
    'The implied rule here is that the 'UPDATE' record (SL in INT files) is used as the master record
    ' to which all other records (SA in INT files) are relative.
    '
    'With complex rates, each currency is allowed to have up to 100 rates.  ie. DBKEY 011USD 00 - 99
    '                    Earliest rate is    DBKEY 011USD 00 (associated with highest SEQUENCE number)
    '                    Latest rate is      DBKEY 011USD 99 (associated with lowest SEQUENCE number)
    '                    DBKEY 011USD xx contains the RATE and START DATE
    '
    'DBKEY ---- PAR_DATA ---- ORDAT_SEQUENCE
    '011USD 00 1.002769 24/03/00      9520
    '011USD 01 0.989561 02/03/00      9519   
    '011USD 02 1.002890 15/02/00      9518   
    '011USD 03 1.003199 06/02/00      9517   
    Friend ReadOnly Property MaxRecord(Currency As String) As Integer
        Get
            ' Finds the highest two-digit slot (PAR_DBKEY characters 11-12) for this company,
            ' table code 56 and currency; ISNULL makes it -1 when the currency has no rows, so
            ' ComplexSQL then inserts slot 00.
            Dim strSQL As String = "SELECT ISNULL(MAX(SUBSTRING(PAR_DBKEY,11,2)),-1) FROM EUROBS.ESPPAR 
              WHERE SUBSTRING(PAR_DBKEY,2,3) ='" & FMACompany & "' AND SUBSTRING(PAR_DBKEY,5,2) = '56' AND SUBSTRING(PAR_DBKEY,7,3) = '" & Currency & "'"
            MaxRecord = GetField(strSQL, False)
        End Get
    End Property

    ''' <summary>
    ''' Pads a slot number to two digits for PAR_DBKEY: 5 gives "05", 12 gives "12"; ComplexSQL only
    ''' passes slots 0 to 99.
    ''' </summary>
    Private Function DBRecord(Record As Integer) As String
        If Record >= 10 Then
            Return Record.ToString
        Else
            Return ("0" & Record).ToString
        End If
    End Function

    ''' <summary>
    ''' Builds the SQL that frees slot 00 of a currency by moving every stored rate up one slot;
    ''' UpdateData appends it before the UPDATE that writes the new rate into the 00 row, so the
    ''' previous rate survives in slot 01.
    ''' </summary>
    Default Friend ReadOnly Property ComplexSQL(Currency As String) As String
        Get
            Dim Max As Integer
            Dim strSQL As String
            Dim strCurrentDBKEY As String
            Dim strNewDBKEY As String

            strSQL = ""
            strCurrentDBKEY = ""
            strNewDBKEY = ""

            ' The key is "0", company, "56", currency, a space and the two-digit slot, which
            ' matches the SUBSTRING positions used by the queries.
            Max = MaxRecord(Currency)
            ' Example: slots 00-03 exist, so Max is 3 and an empty row with slot 04 is inserted
            ' for the shift below to fill. When slot 99 is already used no row is added and slot
            ' 98's data overwrites slot 99, so at most 100 slots are kept.
            If Max < 99 Then
                'SQL to Add a record to allow new insertion at current(0)
                Max += 1
                strNewDBKEY = "0" & FMACompany & "56" & Currency & " " & DBRecord(Max)
                strSQL += "INSERT INTO EUROBS.ESPPAR (PAR_DBKEY) VALUES ('" & strNewDBKEY & "');" & vbNewLine
            End If

            'Now update all records from the highest down to the latest.
            If Max > 0 Then
                ' Runs from the top slot down so each slot's data is copied before it is itself
                ' overwritten: with Max 4 the order is 04<-03, 03<-02, 02<-01, 01<-00. Going
                ' upward would copy slot 00 into every slot.
                For i As Integer = Max To 1 Step -1
                    strNewDBKEY = "0" & FMACompany & "56" & Currency & " " & DBRecord(i)
                    strCurrentDBKEY = "0" & FMACompany & "56" & Currency & " " & DBRecord(i - 1)
                    strSQL += "UPDATE EUROBS.ESPPAR SET PAR_DATA = (Select PAR_DATA From EUROBS.ESPPAR Where PAR_DBKEY='" & strCurrentDBKEY & "') WHERE PAR_DBKEY='" & strNewDBKEY & "';"
                Next
            End If

            ComplexSQL = strSQL
        End Get
    End Property

    ''' <summary>
    ''' Returns the latest start date among this company's rate rows; the date sits in PAR_DATA
    ''' characters 10-15 as ddMMyy and is reassembled as yyMMdd for CONVERT. btnUpdate_Click
    ''' requires the new start date to be later than it.
    ''' </summary>
    Friend ReadOnly Property MaxStartDate As Object
        Get
            Dim strSQL As String
            Dim strSeq As String = ""

            strSQL = "SELECT MAX(CONVERT(DATETIME,SUBSTRING(PAR_DATA,14,2)+SUBSTRING(PAR_DATA,12,2)+SUBSTRING(PAR_DATA,10,2))) FROM EUROBS.ESPPAR
              WHERE SUBSTRING(PAR_DBKEY, 2, 3) ='" & FMACompany & "' AND SUBSTRING(PAR_DBKEY,5,2) = '56'"

            'Build a string containing the SEQUENCE numbers of the rows that will be updated
            With fgData
                ' Only rows with a new rate restrict the query; when none has one, strSeq stays
                ' empty and the maximum covers every rate row of the company. In complex mode
                ' these are the sequences of the slot 00 rows loaded by RefreshData.
                For iRow As Integer = .Rows.Fixed To (.Rows.Count - 1)
                    If CNullStr(.Rows.Item(iRow).Item(.Cols.Item("NEW_RATE").Index)).Length > 0 Then
                        If strSeq.Length > 0 Then strSeq += ","
                        strSeq &= .Rows.Item(iRow).Item(.Cols.Item("ORDAT_SEQUENCE").Index)
                    End If
                Next
            End With

            If strSeq.Length > 0 Then
                strSQL += " AND ORDAT_SEQUENCE IN (" & strSeq & ")"
            End If

            ' Returned as Object because MAX is NULL when no row matches, so the caller checks
            ' IsDate before comparing.
            MaxStartDate = GetField(strSQL, False)
        End Get
    End Property

    'Methods
    Public Sub New()
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Keeps the grid's right edge 10 pixels left of the button panel and pins btnExport 10 pixels
    ''' above the panel's bottom; any error in this layout is ignored.
    ''' </summary>
    Private Sub Me_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        On Error Resume Next
        fgData.Width = pnlButtons.Left - 10
        btnExport.Top = pnlButtons.Height - 10 - btnExport.Height
    End Sub

    ''' <summary>
    ''' Returns True once mode, captions, format and data are set; on any exception it shows a
    ''' message and returns False. HeaderText is ByRef so the caller receives the header text.
    ''' </summary>
    Friend Function Initialised(ByVal Enquiry As Boolean, Optional ByRef HeaderText As String = "", Optional ByVal Parameters As String = "", Optional ByVal MenuNo As String = "000") As Boolean
        'Return a flag indicating the initialisation of the menu has been completed successfully
        Try
            SetBackColour(Me, Nothing)

            ' A T90_CURRENCY_RATES value of "X" turns on complex rates; the start date is cleared
            ' so btnUpdate_Click forces the user to pick one.
            If GetField("SELECT T90_CURRENCY_RATES FROM FMAVIEW.T90_VIEW WHERE T90_CO = '" & FMACompany & "'", False) = "X" Then
                mblnComplexRates = True
                c1deStartDate.Value = DBNull.Value
                pnlStartDate.Visible = True
            End If

            AccessibleDescription = "FMA Currency Rates"

            HeaderText = AccessibleDescription
            fgData.Tag = AccessibleDescription

            btnImport.Text = LGS("cmdImport", "Import", TextSuffixes.tsNone, "", "", False, False, Nothing)
            btnExport.Text = LGS("cmdExport", "Export", TextSuffixes.tsNone, "", "", False, False, Nothing)
            btnUpdate.Text = "Update"

            ' A numeric Parameters value sets the decimal places, e.g. "4" gives "######0.0000";
            ' this must happen before RefreshData, which applies mstrFormat to the Current Rate
            ' column.
            If IsNumber(Parameters) Then
                mstrFormat = "######0." & StrDup(CInt(Parameters), "0")
            End If

            RefreshData()
            Me_Resize(Me, Nothing)

            Return True 'Menu is loaded and can be displayed

        Catch ex As Exception
            MsgBoxTJ("An error occurred while loading tab.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0, "", ex, CType(-1, MessageBoxDefaultButton))
        End Try
    End Function
    ''' <summary>
    ''' Reloads fgData from the database, discarding imported new rates and advisories, and disables
    ''' btnUpdate until a later import succeeds; returns False after showing a message if loading
    ''' fails.
    ''' </summary>
    Private Function RefreshData() As Boolean
        'Selects and retrieves previously stored values for the current company
        Try
            With fgData
                .Redraw = False
                .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
                Dim strSQL As String
                ' The column order here fixes the indexes used below: 0 sequence, 1 currency, 2
                ' description, 3 start date, 4 current rate, 5 new rate, 6 advisory. Blank rate or
                ' date fields become NULL, and a comma in the stored rate becomes a point before
                ' the cast. NEW_RATE and ADVISORY start as NULL text for ImportRate to fill.
                strSQL = "SELECT ORDAT_SEQUENCE, 
            SUBSTRING(T56.PAR_DBKEY,7,3) as [CURRENCY], T55.T55_DESCRIPTION,
            CASE SUBSTRING(T56.PAR_DATA,10,6) WHEN '      ' THEN NULL ELSE CONVERT(DATETIME,SUBSTRING(T56.PAR_DATA,14,2)+SUBSTRING(T56.PAR_DATA,12,2)+SUBSTRING(T56.PAR_DATA,10,2)) END AS START_DATE,
            CAST(CASE SUBSTRING(T56.PAR_DATA,1,7) WHEN '       ' THEN NULL ELSE REPLACE(SUBSTRING(T56.PAR_DATA,1,7),',','.') END AS NUMERIC(14,7)) as CURR_RATE, 
            CAST(NULL as VARCHAR) as [NEW_RATE], CAST(NULL as VARCHAR) as [ADVISORY]
            FROM EUROBS.ESPPAR as T56 
            JOIN FMAVIEW.T55_VIEW_ALL_CO as T55 ON T55.T55_CO=SUBSTRING(T56.PAR_DBKEY,2,3) AND T55.T55_SYMBOL=SUBSTRING(T56.PAR_DBKEY,7,3) AND NOT T55.T55_STATUS = 'CLOSED' 
            WHERE SUBSTRING(T56.PAR_DBKEY,2,3)=" & FMACompany & " AND SUBSTRING(T56.PAR_DBKEY,5,2) = '56'"

                ' In complex mode each currency has many slot rows; only slot 00, the one
                ' UpdateData overwrites, is listed.
                If ComplexRates Then
                    strSQL += " AND SUBSTRING(PAR_DBKEY,11,2) = '00'"
                End If

                strSQL += " ORDER BY SUBSTRING(T56.PAR_DBKEY,7,3)"


                .DataSource = GetView(strSQL, False)
                Application.DoEvents()
                'Format the column headers.
                Dim rng As C1.Win.C1FlexGrid.CellRange
                Dim Col As Integer = 0

                ' Column 0 is ORDAT_SEQUENCE: hidden, but read by MaxStartDate and UpdateData to
                ' address each row's record.
                .Cols.Item(Col).Visible = False
                Col += 1

                .Cols.Item(Col).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                rng = .GetCellRange(0, Col, .Rows.Fixed - 1, Col)
                rng.Data = LGS("litCurrency", "Currency", TextSuffixes.tsNone, "", "", False, False, Nothing)
                rng.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

                Col += 1

                .Cols.Item(Col).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
                rng = .GetCellRange(0, Col, .Rows.Fixed - 1, Col)
                rng.Data = LGS("litDescription", "Description", TextSuffixes.tsNone, "", "", False, False, Nothing)
                rng.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter

                Col += 1

                If ComplexRates Then
                    .Cols.Item(Col).DataType = GetType(DateTime)
                    .Cols.Item(Col).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                    rng = .GetCellRange(0, Col, .Rows.Fixed - 1, Col)
                    rng.Data = "Start Date"
                    rng.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                Else
                    ' Without complex rates the start date column is hidden.
                    .Cols.Item(Col).Visible = False
                End If

                Col += 1

                .Cols.Item(Col).Format = mstrFormat
                .Cols.Item(Col).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                rng = .GetCellRange(0, Col, .Rows.Fixed - 1, Col)
                rng.Data = "Current Rate"
                rng.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter

                Col += 1

                .Cols.Item(Col).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                .Cols.Item(Col).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                rng = .GetCellRange(0, Col, .Rows.Fixed - 1, Col)
                rng.Data = "New Rate"
                rng.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter

                Col += 1

                .Cols.Item(Col).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
                rng = .GetCellRange(0, Col, .Rows.Fixed - 1, Col)
                rng.Data = ""
                rng.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter

                .AutoSizeCols()
                ' New Rate is sized like Current Rate because it is still empty when AutoSizeCols
                ' runs.
                .Cols.Item(.Cols("NEW_RATE").Index).Width = .Cols.Item(.Cols("CURR_RATE").Index).Width
                .Col = 0
                ' With no data rows the cursor goes to the last fixed row, so no row index beyond
                ' the grid is set.
                If .Rows.Count > .Rows.Fixed Then
                    .Row = .Rows.Fixed
                Else
                    .Row = .Rows.Fixed - 1
                End If

                .Redraw = True
            End With
            btnUpdate.Enabled = False

            Return True

        Catch ex As Exception
            MsgBoxTJ("An error occurred while loading data.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0, "", ex, CType(-1, MessageBoxDefaultButton))
        End Try
    End Function
    ''' <summary>
    ''' Builds a separate grid for Excel from a fresh query and copies the imported new rates and
    ''' advisories into it by currency, so fgData keeps its own layout and hidden sequence column.
    ''' The button and cursor are restored after the Try, so they recover even when the export
    ''' fails.
    ''' </summary>
    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click
        'Copy grid information to fgExport and send the information to Excel
        Dim strSQL As String
        Dim dblNewValue As Decimal

        Me.Cursor = Cursors.WaitCursor
        btnExport.Enabled = False
        Try
            Dim FontSizes(0, 0) As String

            ' Same query as RefreshData without ORDAT_SEQUENCE, so CURRENCY is column 0 here;
            ' NEW_RATE is numeric rather than text so the rate format below applies to it.
            strSQL = "SELECT SUBSTRING(T56.PAR_DBKEY,7,3) as [CURRENCY], T55.T55_DESCRIPTION,
            CASE SUBSTRING(T56.PAR_DATA,10,6) WHEN '      ' THEN NULL ELSE CONVERT(DATETIME,SUBSTRING(T56.PAR_DATA,14,2)+SUBSTRING(T56.PAR_DATA,12,2)+SUBSTRING(T56.PAR_DATA,10,2)) END AS START_DATE,
            CAST(CASE SUBSTRING(T56.PAR_DATA,1,7) WHEN '       ' THEN NULL ELSE REPLACE(SUBSTRING(T56.PAR_DATA,1,7),',','.') END AS NUMERIC(14,7)) as CURR_RATE, 
            CAST(NULL as NUMERIC(14,7)) as [NEW_RATE], CAST(NULL as VARCHAR) as [ADVISORY]
            FROM EUROBS.ESPPAR as T56 
            JOIN FMAVIEW.T55_VIEW_ALL_CO as T55 ON T55.T55_CO=SUBSTRING(T56.PAR_DBKEY,2,3) AND T55.T55_SYMBOL=SUBSTRING(T56.PAR_DBKEY,7,3) AND NOT T55.T55_STATUS = 'CLOSED' 
            WHERE SUBSTRING(T56.PAR_DBKEY,2,3)=" & FMACompany & " AND SUBSTRING(T56.PAR_DBKEY,5,2) = '56'"

            If ComplexRates Then
                strSQL += " AND SUBSTRING(PAR_DBKEY,11,2) = '00'"
            End If

            strSQL += " ORDER BY SUBSTRING(T56.PAR_DBKEY,7,3)"

            fgExport.DataSource = GetView(strSQL, False)
            Application.DoEvents()

            Dim arrGrid() As C1.Win.C1FlexGrid.C1FlexGrid
            With Me.fgExport
                Dim rng As C1.Win.C1FlexGrid.CellRange
                Dim Col As Integer = 0

                dblNewValue = 0

                .Cols.Item(Col).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                rng = .GetCellRange(0, Col, .Rows.Fixed - 1, Col)
                rng.Data = LGS("litCurrency", "Currency", TextSuffixes.tsNone, "", "", False, False, Nothing)
                rng.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

                Col += 1

                .Cols.Item(Col).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
                rng = .GetCellRange(0, Col, .Rows.Fixed - 1, Col)
                rng.Data = LGS("litDescription", "Description", TextSuffixes.tsNone, "", "", False, False, Nothing)
                rng.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter

                Col += 1

                If ComplexRates Then
                    .Cols.Item(Col).DataType = GetType(DateTime)
                    .Cols.Item(Col).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                    rng = .GetCellRange(0, Col, .Rows.Fixed - 1, Col)
                    rng.Data = "Start Date"
                    rng.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                Else
                    .Cols.Item(Col).Visible = False
                End If

                Col += 1

                .Cols.Item(Col).Format = mstrFormat
                .Cols.Item(Col).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                rng = .GetCellRange(0, Col, .Rows.Fixed - 1, Col)
                rng.Data = "Current Rate"
                rng.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter

                Col += 1

                .Cols.Item(Col).Format = mstrFormat
                .Cols.Item(Col).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                rng = .GetCellRange(0, Col, .Rows.Fixed - 1, Col)
                rng.Data = "New Rate"
                rng.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter

                Col += 1

                .Cols.Item(Col).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
                rng = .GetCellRange(0, Col, .Rows.Fixed - 1, Col)
                rng.Data = ""
                rng.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter

                ' A missing or zero rate, which GetValue returns as 0, leaves NEW_RATE NULL;
                ' advisories are copied whatever the rate.
                For iRow As Integer = .Rows.Fixed To .Rows.Count - 1
                    dblNewValue = GetValue(.Rows.Item(iRow).Item(.Cols.Item("CURRENCY").Index))
                    If dblNewValue > 0 Then .Rows.Item(iRow).Item(.Cols.Item("NEW_RATE").Index) = dblNewValue
                    .Rows.Item(iRow).Item(.Cols.Item("ADVISORY").Index) = GetText(.Rows.Item(iRow).Item(.Cols.Item("CURRENCY").Index))
                Next

                .AutoSizeCols()
                .Cols.Item(.Cols("NEW_RATE").Index).Width = .Cols.Item(.Cols("CURR_RATE").Index).Width
                ' Row and Col of -1 clear the grid's selection before the export.
                .Row = -1
                .Col = -1
                .Select(.Row, .Col)
                Application.DoEvents()
            End With

            arrGrid = {Me.fgExport}
            SendFlexGridToExcel(arrGrid, FontSizes, False, False, False, Nothing, "", "", "", Nothing, True, False, False, False, False, True, False, False, False)

        Catch ex As Exception
            MsgBoxTJ("An error occurred while exporting data.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0, "", ex, CType(-1, MessageBoxDefaultButton))
        End Try
        btnExport.Enabled = True
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Returns the NEW_RATE of the first fgData row whose currency matches exactly, or 0 when there
    ''' is no match or the value is not numeric, since the Decimal result is never assigned on those
    ''' paths.
    ''' </summary>
    Private Function GetValue(ByVal Currency As String) As Decimal
        With fgData
            For iRow As Integer = .Rows.Fixed To (.Rows.Count - 1)
                If CNullStr(.Rows.Item(iRow).Item(.Cols.Item("CURRENCY").Index)).Equals(Currency) Then
                    If Not IsNumeric(CNullStr(.Rows.Item(iRow).Item(.Cols.Item("NEW_RATE").Index))) Then
                        Exit For
                    Else
                        GetValue = .Rows.Item(iRow).Item(.Cols.Item("NEW_RATE").Index)
                        Exit Function
                    End If
                End If
            Next
        End With
    End Function
    ''' <summary>
    ''' Returns the ADVISORY text of the first fgData row whose currency matches exactly, or an
    ''' empty string.
    ''' </summary>
    Private Function GetText(ByVal Currency As String) As String
        With fgData
            For iRow As Integer = .Rows.Fixed To (.Rows.Count - 1)
                If CNullStr(.Rows.Item(iRow).Item(.Cols.Item("CURRENCY").Index)).Equals(Currency) Then
                    GetText = CNullStr(.Rows.Item(iRow).Item(.Cols.Item("ADVISORY").Index))
                    Exit Function
                End If
            Next
        End With
        Return ""
    End Function

    ''' <summary>
    ''' In complex mode it refuses to save without a start date, or with one not later than the
    ''' latest start date of the rows being changed; UpdateData runs only after both checks, and the
    ''' grid reloads only when it succeeds.
    ''' </summary>
    Private Sub btnUpdate_Click(sender As Object, e As EventArgs) Handles btnUpdate.Click
        If ComplexRates Then
            If c1deStartDate.ValueIsDbNull Then
                MsgBoxTJ("New Start Date is required", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, "", 0, "", Nothing, CType(-1, MessageBoxDefaultButton))
                c1deStartDate.Focus()
                Exit Sub
            End If

            Dim Max As Object = MaxStartDate
            If IsDate(Max) Then
                ' Only the date part of the picker is compared, so a start date equal to the
                ' latest stored date is rejected.
                If CType(c1deStartDate.Value, Date).Date <= CType(Max, Date) Then
                    MsgBoxTJ("New Start Date must be later than all current Start Dates", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, "", 0, "", Nothing, CType(-1, MessageBoxDefaultButton))
                    c1deStartDate.Focus()
                    Exit Sub
                End If
            End If
        End If

        Me.Cursor = Cursors.WaitCursor

        If UpdateData() Then
            RefreshData()
        End If
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Builds one SQL batch covering every fgData row with a new rate and runs it with a single
    ''' ExecuteSQL call; returns True after running, or False after showing a message if an
    ''' exception occurs.
    ''' </summary>
    Friend Function UpdateData() As Boolean
        'Updates and stores the grid
        Try
            Dim strSQL As String = ""
            Dim strRate As String = ""
            Dim strRateRev As String = ""
            Dim strSpace As String = ""
            Dim strDecimalPoint As String = ""

            strSpace = Space(2)
            ' The current culture's separator is used because strRate comes from the implicit
            ' Decimal-to-String conversion, which follows that culture.
            strDecimalPoint = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator

            With fgData
                'LOOP THROUGH ALL THE CHANGED RATES
                For iRow As Integer = .Rows.Fixed To (.Rows.Count - 1)
                    If CNullStr(.Rows.Item(iRow).Item(.Cols.Item("NEW_RATE").Index)).Length > 0 Then

                        ' strRate is text, so the comparisons below convert it back to a number.
                        ' Values above 999999 keep only their first 7 characters and values above
                        ' 99999 their first 6, e.g. "123456.000000" becomes "123456".
                        strRate = CDec(.Rows.Item(iRow).Item(.Cols.Item("NEW_RATE").Index))
                        If strRate > 999999 Then
                            strRate = Strings.Left(strRate, 7)
                        ElseIf strRate > 99999 Then
                            strRate = Strings.Left(strRate, 6)
                        End If

                        'If the number is 0.xxx then accept it as is
                        'If the number is > than 1.xxx then...
                        '   Remove the leading zeros and
                        '   If the units number is 9 (max) then 1.xxx has to truncate the xxx to get unit value into the units position
                        '   If the units number is 8 (max) then 10.xx has to truncate the xx to get unit value into the units position
                        '   If the units number is 5 (max) then 100.x has to truncate the x to get unit value into the units position
                        strRate = strRate.TrimStart("0")

                        '   Check that there are no trailing zeros, and any trailing decimal point
                        If strRate.Contains(strDecimalPoint) Then
                            ' Example: a grid value "0.500000" loses its leading zero to become
                            ' ".500000", then ".5" here; "1.234500" becomes "1.2345".
                            strRate = strRate.TrimEnd("0")
                            strRate = strRate.TrimEnd(strDecimalPoint)
                        End If

                        ' The rate field in PAR_DATA is 7 characters, so shorter values are
                        ' right-padded with spaces: ".5" is stored followed by five spaces.
                        If strRate.Length < 7 Then
                            strRate &= StrDup(7 - strRate.Length, " ")
                        End If

                        ' Complex mode first adds the slot shift for the currency, then writes the
                        ' rate, two spaces and the start date as ddMMyy into characters 1-15 of
                        ' the slot 00 row, keeping characters 16-70. Simple mode replaces only
                        ' characters 1-7 and keeps characters 8-70.
                        If ComplexRates Then
                            strSQL += ComplexSQL(.Rows.Item(iRow).Item(.Cols.Item("CURRENCY").Index))
                            strRateRev = strRate & strSpace & CType(c1deStartDate.Value, Date).ToString("ddMMyy")
                            strSQL &= "UPDATE EUROBS.ESPPAR SET PAR_DATA = '" & strRateRev & "' + SUBSTRING(PAR_DATA,16,55) WHERE ORDAT_SEQUENCE=" & .Rows.Item(iRow).Item(.Cols.Item("ORDAT_SEQUENCE").Index) & ";" & vbNewLine
                        Else
                            strSQL &= "UPDATE EUROBS.ESPPAR SET PAR_DATA = '" & strRate & "' + SUBSTRING(PAR_DATA,8,63) WHERE ORDAT_SEQUENCE=" & .Rows.Item(iRow).Item(.Cols.Item("ORDAT_SEQUENCE").Index) & ";" & vbNewLine
                        End If
                    End If
                Next
            End With

            ' Nothing is sent when no row has a new rate.
            If strSQL.Length > 0 Then ExecuteSQL(strSQL, Nothing, Nothing, Nothing)

            Return True

        Catch ex As Exception
            MsgBoxTJ("An error occurred while updating data.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0, "", ex, CType(-1, MessageBoxDefaultButton))
        End Try
    End Function

#Region "Import From Excel"
    ''' <summary>
    ''' Focus returns to the Import button whatever the import's outcome.
    ''' </summary>
    Private Sub btnImport_Click(sender As Object, e As EventArgs) Handles btnImport.Click
        ImportWorksheet()
        btnImport.Focus()
    End Sub

    ''' <summary>
    ''' Asks for a workbook, clears the grid, loads the rates and enables Update only when
    ''' ImportFromExcel reports success; intStep records how far it got and is appended to any error
    ''' message.
    ''' </summary>
    Friend Sub ImportWorksheet()
        Dim Msg As String = ""
        Dim Count As Integer = 0
        Dim intStep As Integer = 0

        'Import rates
        Try
            intStep = 1
            Dim OpenFileDialog As New OpenFileDialog

            intStep = 2
            OpenFileDialog.Title = Title
            ' Starts in the folder saved after the last successful import; when none is stored the
            ' empty string leaves the dialog's default.
            OpenFileDialog.InitialDirectory = RegLoadPathForProfile("Import Data")
            OpenFileDialog.Filter = "Microsoft Excel Workbook (*.xlsx;*.xls)|*.xlsx;*.xls"
            OpenFileDialog.FileName = ""
            OpenFileDialog.AddExtension = True

            intStep = 4
            If OpenFileDialog.ShowDialog(ParentForm) = DialogResult.Cancel Then
                Exit Sub
            End If

            intStep = 5
            If OpenFileDialog.FileName.Length > 0 Then
                Application.DoEvents()
                Me.Cursor = Cursors.WaitCursor

                ' RefreshData reloads fgData so rates from an earlier import do not remain.
                intStep = 6
                'Delete any items in Grid
                RefreshData()
                Application.DoEvents()

                intStep = 7
                ' On success the folder is saved and Update enabled; the early Exit Sub skips the
                ' reset below that would disable it again.
                If ImportFromExcel(OpenFileDialog.FileName, "", Msg, Count) Then
                    Application.DoEvents()

                    intStep = 8
                    RegSavePathForProfile("Import Data", System.IO.Path.GetDirectoryName(OpenFileDialog.FileName))

                    Me.Cursor = Cursors.Default
                    btnUpdate.Enabled = True
                    Exit Sub
                Else
                    If Msg.Length > 0 Then
                        MsgBoxTJ(Msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, "", 0, "", Nothing, CType(-1, MessageBoxDefaultButton))
                    End If
                End If

            End If

            intStep = 9
            Me.Cursor = Cursors.Default
            ' Any path that reaches here, whether no file name or a failed import, leaves Update
            ' disabled.
            btnUpdate.Enabled = False
            OpenFileDialog = Nothing

        Catch ex As Exception
            MsgBoxTJ(Err.Description & " (" & intStep & ")", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, "", 0, "", Nothing, CType(-1, MessageBoxDefaultButton))
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Loads the workbook into fgImport, removes trailing blank rows, turns the first data row into
    ''' the header, checks that the CURRENCY and NEW_RATE headings exist, then fills fgData through
    ''' ImportData. Msg is set only for the failures found here; problems with single rates show in
    ''' the grid instead.
    ''' </summary>
    Friend Function ImportFromExcel(ByVal FileName As String, Optional SheetName As String = "", Optional ByRef Msg As String = "", Optional ByRef Count As Integer = 0) As Boolean
        With fgImport
            .Redraw = False
            ' ResetHeaders and GetColumn rely on a single fixed row: the heading row is copied
            ' into row Fixed - 1 and searched in row 0.
            .Rows.Count = 1
            .Rows.Fixed = 1
            .LoadExcel(FileName)

            Application.DoEvents()
            'Trim the grid of empty rows and columns
            TrimEmptyRows()

            'Trim the header row of empty cells and adjust the number of columns
            If .Rows.Count > .Rows.Fixed Then ResetHeaders()

            ' Only the fixed row remains when the sheet held nothing, or held only a heading row
            ' that ResetHeaders moved into the fixed row.
            If .Rows.Count = .Rows.Fixed Then
                Msg = LGS("LitNoDataFound", "No data found on this spreadsheet.", TextSuffixes.tsNone, "", "", False, False, Nothing)
                ImportFromExcel = False
                Exit Function
            End If

            ' Headings are matched ignoring case, spaces and underscores, so "New Rate" or
            ' "new_rate" both find NEW_RATE.
            mintColCurrency = GetColumn("CURRENCY", 0)
            mintColNewRate = GetColumn("NEW_RATE", 0)

            If mintColCurrency < 0 Then
                Msg = "CURRENCY not found on this spreadsheet."
                ImportFromExcel = False
                Exit Function
            ElseIf mintColNewRate < 0 Then
                Msg = "NEW RATE not found on this spreadsheet."
                ImportFromExcel = False
                Exit Function
            End If

            Dim blnOK As Boolean = ImportData()
            .Rows.Frozen = 0
            .Redraw = True

            Application.DoEvents()

            ImportFromExcel = blnOK
        End With
    End Function

    ''' <summary>
    ''' Clears all previous new rates, advisories and saved originals in fgData, then passes each
    ''' fgImport row that has a currency and a numeric rate to ImportRate. It returns False if any
    ''' rate was rejected, but still processes every row so all problems are marked.
    ''' </summary>
    Private Function ImportData() As Boolean
        'LOAD THE RECEIVED DATA INTO THE DATAGRID
        Dim blnOK As Boolean = True
        With Me.fgData
            .Redraw = False

            ' The styles are removed so ImportRate can add them again; errors are ignored when
            ' they do not exist yet, as on the first import.
            On Error Resume Next
            .Styles.Remove("Invalid")
            .Styles.Remove("Altered")
            On Error GoTo 0

            For iRow As Integer = .Rows.Fixed To (.Rows.Count - 1)
                'Clear previous set values
                .SetData(iRow, .Cols.Item("NEW_RATE").Index, DBNull.Value)
                .SetData(iRow, .Cols.Item("ADVISORY").Index, DBNull.Value)
                .Rows.Item(iRow).UserData = Nothing
            Next
        End With

        With Me.fgImport
            'Import from fgImport:Currency and New rate
            'Set new rate value into fgData:New rate
            For iRow As Integer = .Rows.Fixed To (.Rows.Count - 1)
                ' Rows without a currency, without a rate, or with non-numeric text are skipped
                ' silently and leave the matching fgData row empty.
                If Not IsNothing(.Rows.Item(iRow).Item(mintColCurrency)) Then
                    'Grid not currently sorted - the row numbers are identical.
                    If Not IsNothing(.Rows.Item(iRow).Item(mintColNewRate)) Then
                        If IsNumeric(.Rows.Item(iRow).Item(mintColNewRate)) Then
                            If Not ImportRate(.Rows.Item(iRow).Item(mintColCurrency), .Rows.Item(iRow).Item(mintColNewRate)) Then
                                blnOK = False 'Dont exit - allow check of the remaining rows
                            End If
                        End If
                    End If
                End If
            Next
        End With

        'Display the imported values
        With fgData
            ' Scrolling to the last column and then clearing the selection brings the New Rate and
            ' advisory columns into view without leaving a cell selected.
            .AutoSizeCol(.Cols("NEW_RATE").Index)
            .Row = .Rows.Fixed
            .Col = .Cols.Count - 1
            .Select(.Row, .Col)
            .ShowCell(.Row, .Col)
            .Row = -1
            .Col = -1
            .Select(.Row, .Col)

            .Redraw = True
        End With

        Return blnOK
    End Function

    ''' <summary>
    ''' Finds the first fgData row whose currency matches ignoring case, keeps the raw rate in
    ''' UserData, writes the rounded rate into NEW_RATE and flags it. Values above 9999999 get a red
    ''' background and return False, rounded values get red text, and a change of more than 10% from
    ''' the current rate adds an advisory. Returns True when no row matches.
    ''' </summary>
    Private Function ImportRate(ByVal Currency As String, ByVal NewRate As Object) As Boolean
        Dim CurrentRate As Decimal = 0.0
        Dim iDifference As Long = 0
        Dim strError As String = ""
        ' Custom format ".000000" rounds to six decimals and drops the integer zero, so 0.5
        ' becomes ".500000" and 1.2345678 becomes "1.234568".
        Dim Separator As String = System.Globalization.CultureInfo.InvariantCulture.NumberFormat.NumberDecimalSeparator & StrDup(6, "0")

        With fgData
            .Styles.Add("Invalid", .Styles.Normal)
            .Styles("Invalid").BackColor = Color.Red
            .Styles("Invalid").ForeColor = Color.White

            .Styles.Add("Altered", .Styles.Normal)
            .Styles("Altered").ForeColor = Color.Red

            'ITERATE THROUGH THE GRID LOOKING FOR A MATCH
            For iRow As Integer = .Rows.Fixed To (.Rows.Count - 1)
                ' Currencies with no matching row change nothing.
                If .Rows.Item(iRow).Item(.Cols.Item("CURRENCY").Index).ToString.ToUpper = Currency.ToUpper Then
                    .Rows.Item(iRow).UserData = CDec(NewRate)
                    'FOUND MATCHING CURRENCY

                    'Check for exceptionally large numbers
                    If CDec(NewRate) > 9999999 Then
                        .SetData(iRow, .Cols.Item("NEW_RATE").Index, CDec(NewRate))
                        .SetCellStyle(iRow, .Cols.Item("NEW_RATE").Index, "Invalid")
                        strError = "Cannot be greater than 9999999"
                        .SetData(iRow, .Cols.Item("ADVISORY").Index, strError)
                        ImportRate = False
                        Exit Function
                    End If

                    'Number must be max of 7 digits with a fixed 6 decimal places. 
                    'If number is greater than 999999 then truncate to 6 digits.
                    'Otherwise round it to six decimal places then truncate the resultant leading zero
                    If CDec(NewRate) > 999999 Then
                        'If number is sort of 100000 or larger then keep the unit value and the first 6 decimal places
                        NewRate = CLng(Strings.Left(NewRate.ToString, 7))
                    ElseIf CDec(NewRate) > 99999 Then
                        'If number is exactly 100000 then keep the value, up to 10 thousands, and the first 5 decimal places.
                        NewRate = CLng(Strings.Left(NewRate.ToString, 6))
                    Else
                        'Round to 6 decimal points and truncate leading zero.
                        NewRate = CDec(CDec(NewRate).ToString(Separator))
                        ' Keeps at most 7 characters including the point: "1.234568" becomes
                        ' 1.23456, "12.345678" becomes 12.3456 and ".500000" stays 0.5. The
                        ' branches above cut 1234567.89 to 1234567 and 123456.78 to 123456.
                        NewRate = CDec(Strings.Left(NewRate.ToString.TrimStart("0"), 7))
                    End If

                    ' Stored as text in the display format without # signs, e.g. "1.234560";
                    ' UpdateData parses this text back.
                    .SetData(iRow, .Cols.Item("NEW_RATE").Index, Format(CDec(NewRate), mstrFormat.Replace("#", "")))

                    ' The raw value in UserData is compared with the rounded one, so 1.2345678 is
                    ' shown in red while 1.5 is not.
                    If Not CDec(.Rows.Item(iRow).UserData).Equals(CDec(NewRate)) Then
                        .SetCellStyle(iRow, .Cols.Item("NEW_RATE").Index, "Altered")
                    End If

                    'COMPARE IMPORTED RATES WITH EXISTING RATES AND CHECK FOR POSSIBLE ERRORS
                    CurrentRate = CNullDec(.Rows.Item(iRow).Item(.Cols.Item("CURR_RATE").Index))
                    ' A missing or zero current rate skips the comparison, which would otherwise
                    ' divide by zero.
                    If CurrentRate = 0 Then Exit For

                    ' Percentage change relative to the current rate, rounded to a whole number: a
                    ' current rate of 1.0 and a new rate of 1.2 give 20, and the advisory reads
                    ' "Excessive difference: 20%". A change that rounds to 10 or less passes.
                    iDifference = Convert.ToInt64(Math.Abs(((CurrentRate - CDec(NewRate)) / CurrentRate) * 100))

                    If iDifference > 10 Then
                        strError = "Excessive difference: " & iDifference & "%"
                        .SetData(iRow, .Cols.Item("ADVISORY").Index, strError)
                    End If

                    Exit For
                End If
            Next
        End With
        ImportRate = True
    End Function

    ''' <summary>
    ''' Works upward from the last row and stops at the first row holding any non-empty cell;
    ''' RemoveItem without an index drops the last row, the one just checked, so only trailing blank
    ''' rows go and blank rows between data stay.
    ''' </summary>
    Private Sub TrimEmptyRows()
        'REMOVE THE EMPTY ROWS AT THE END OF THE GRID (maybe from the spreadsheet)
        With fgImport
            For intRow As Integer = .Rows.Count - 1 To .Rows.Fixed Step -1
                For intCol As Integer = .Cols.Fixed To (.Cols.Count - 1)
                    If Not IsNothing(.Rows.Item(intRow).Item(intCol)) AndAlso Len(.Rows.Item(intRow).Item(intCol)) > 0 Then Exit Sub
                Next
                'REMOVE THE ROW IF NO VALUES WERE FOUND
                .RemoveItem()
            Next
        End With
    End Sub
    ''' <summary>
    ''' Treats the first non-fixed row as the sheet's heading row: drops columns right of its last
    ''' non-empty cell, copies its cells into the fixed header row and deletes it, so data starts at
    ''' the first non-fixed row.
    ''' </summary>
    Private Sub ResetHeaders()
        'CHECK FOR VALUES IN THE HEADER ROW. CHANGE GRID NUMBER OF COLUMNS
        'TO COMPARE AND DEAL WITH GRID VALUES PROPERLY.
        With fgImport
            For intCol As Integer = .Cols.Count - 1 To .Cols.Fixed Step -1
                If Not IsNothing(.Rows.Item(.Rows.Fixed).Item(intCol)) Then
                    If Len(.Rows.Item(.Rows.Fixed).Item(intCol)) > 0 Then
                        ' E.g. headings in columns 1 to 3 with nothing beyond give a column count
                        ' of 4; if no heading is found the count is left unchanged.
                        .Cols.Count = intCol + 1
                        Exit For
                    End If
                End If
            Next

            .Cols.Item(0).Width = 24

            For intCol As Integer = .Cols.Fixed To (.Cols.Count - 1)
                If Not IsNothing(.Rows.Item(.Rows.Fixed).Item(intCol)) Then
                    .Rows.Item(.Rows.Fixed - 1).Item(intCol) = .Rows.Item(.Rows.Fixed).Item(intCol)
                Else
                    .Rows.Item(.Rows.Fixed - 1).Item(intCol) = ""
                End If
            Next
            .RemoveItem(.Rows.Fixed)
        End With
    End Sub

    ''' <summary>
    ''' Returns the first column whose header cell in row 0 equals Key once spaces and underscores
    ''' are removed and case is ignored, or -1.
    ''' </summary>
    Private Function GetColumn(ByVal Key As String, Optional ByVal Row As Integer = 0) As Integer
        'SEARCH FOR THE APPROPRIATE COLUMN - ASSUME THE KEY IS ALWAYS IN THE FIRST ROW
        Dim strValue As String
        Dim strKey As String = Key.Replace(" ", "").Replace("_", "")

        With fgImport
            For intCol As Integer = 0 To .Cols.Count - 1
                If Not IsNothing(.Rows.Item(0).Item(intCol)) Then
                    strValue = .Rows.Item(0).Item(intCol).ToString.Trim
                    strValue = strValue.Replace(" ", "").Replace("_", "")
                    If strKey.ToUpper = strValue.ToUpper Then
                        GetColumn = intCol
                        Exit Function
                    End If
                End If
            Next
        End With
        Return -1 'Not found
    End Function
#End Region

#Region "Registry"
    ''' <summary>
    ''' Reads the default value of the profile subkey; a missing key or value gives an empty string.
    ''' </summary>
    Private Function RegLoadPathForProfile(ProfileName As String) As String
        'RETRIEVES THE PATH FROM THE REGISTRY SETTINGS
        Dim strValue As String   'Variable to store the returned value
        Dim strPath As String = ""   'Variable to contain the returned path

        strPath = mRegistry_Key & "\" & ProfileName

        strValue = My.Computer.Registry.GetValue(strPath, "", "")
        If strValue Is Nothing Then
            strValue = ""
        End If
        RegLoadPathForProfile = strValue
    End Function

    ''' <summary>
    ''' Writes the folder as the default value of the profile subkey, which SetValue creates when
    ''' needed; an empty path leaves the stored folder unchanged.
    ''' </summary>
    Private Sub RegSavePathForProfile(ProfileName As String, Path As String)
        Dim strValue As String   'Variable to store the returned value
        Dim strPath As String = ""   'Variable to contain the returned path

        If Len(Path) = 0 Then Exit Sub

        strPath = mRegistry_Key & "\" & ProfileName
        strValue = My.Computer.Registry.GetValue(strPath, "", "")
        My.Computer.Registry.SetValue(strPath, "", Path)
    End Sub
#End Region

End Class
