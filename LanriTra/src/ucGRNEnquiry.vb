Imports GrapeCity.ActiveReports
Imports C1.C1Excel

''' <summary>
''' Provides a search screen over goods received note headers and their product lines, driven by the
''' filter controls in the top panel and two grids on tabs. The host calls Initialised once to set
''' the mode, localise captions and reset the filters through btnNewSearch_Click; Search Now then
''' calls RefreshData(1) to fill the header grid. Moving the header grid's current row copies that
''' row into a two-row summary grid and calls RefreshData(2) to load the GRN's lines. Export sends
''' either the header grid or, for products, a joined header-and-line set that RefreshData(3) builds
''' in an off-screen grid. Grids and date boxes are reached through the fgData and tjdatDate index
''' helpers, and the row-change handlers rely on Redraw being False to ignore changes made while a
''' grid loads.
''' </summary>
Public Class ucGRNEnquiry
    ''' <summary>
    ''' Raised by btnNewSearch_Click with btnSearchNow after every reset of the filters.
    ''' </summary>
    Public Event AcceptButton(ByVal btn As Button)
    Public Event CancelButton(ByVal btn As Button)
    Public Event HeaderChange(ByVal Text As String)
    ''' <summary>
    ''' Raised with "Please wait..." at the start of a header search, and with an empty string when
    ''' any load finishes or fails.
    ''' </summary>
    Public Event StatusChange(ByVal Text As String)
    ''' <summary>
    ''' Caption for every message box this control shows, taken from AccessibleName.
    ''' </summary>
    Friend ReadOnly Property Title() As String
        Get
            Title = Me.AccessibleName
        End Get
    End Property
    ''' <summary>
    ''' Company code read late-bound from the Tag object's Number member. It prefixes every GRN, PO
    ''' and account key in the queries and is compared with the first three characters of the keys.
    ''' </summary>
    Friend ReadOnly Property FMACompany() As String
        Get
            FMACompany = Me.Tag.Number
        End Get
    End Property
    Friend ReadOnly Property DecimalPlaces() As Integer
        Get
            DecimalPlaces = Me.Tag.DecimalPlaces
        End Get
    End Property
    ''' <summary>
    ''' Mode flag exactly as passed to Initialised.
    ''' </summary>
    Friend ReadOnly Property IsEnquiry() As Boolean
        Get
            IsEnquiry = mblnIsEnquiry
        End Get
    End Property
    Public Sub New()
        InitializeComponent()
    End Sub
#Region "Form Variable Declarations"
    ''' <summary>
    ''' Set from Initialised's Enquiry argument and False until then.
    ''' </summary>
    Private mblnIsEnquiry As Boolean = False
    Private mstrSwitch As String = ""
    Private mEx As Exception = Nothing
    ''' <summary>
    ''' Created on the first View Document click and reused afterwards; only VoucherInfo changes
    ''' between calls.
    ''' </summary>
    Private mcidCreditorInvoiceDocuments As clsCreditorInvoiceDocuments
#End Region
#Region "Form Functions"
    ''' <summary>
    ''' Keeps the button panel 10 pixels from the top panel's right edge and stretches the data
    ''' panel and tab control over the rest of the control. On Error Resume Next drops any layout
    ''' error, so a resize never raises.
    ''' </summary>
    Private Sub Me_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        On Error Resume Next
        With pnlTop
            pnlButtons.Left = .Width - pnlButtons.Width - 10
        End With
        With pnlData
            .Height = Me.Height - .Top
            ' The tab control keeps its current top offset and leaves a 5 pixel margin at the
            ' bottom of the data panel.
            c1tabData.SetBounds(0, c1tabData.Top, .DisplayRectangle.Width, .DisplayRectangle.Height - c1tabData.Top - 5)
            System.Windows.Forms.Application.DoEvents()
        End With
    End Sub

    ''' <summary>
    ''' Shared by both tab panels. It places Export 10 pixels in from the bottom-right corner, puts
    ''' View Document on the same row, and stretches the page's grid above the buttons with 10 pixel
    ''' side margins. Example: a 1052 by 258 panel with 90 by 26 buttons gives Export at left 952
    ''' and top 222, and a grid 1032 wide.
    ''' </summary>
    Private Sub pnlData_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pnlData_1.Resize, pnlData_2.Resize
        On Error Resume Next
        Dim pnlData As Panel = CType(sender, Panel)
        If pnlData.Equals(pnlData_1) Then
            btnExport_1.Left = pnlData.Width - btnExport_1.Width - 10
            btnExport_1.Top = pnlData.Height - btnExport_1.Height - 10
            btnDocument_1.Top = btnExport_1.Top

            With fgData(1)
                .Width = pnlData.Width - 20
                .Height = btnExport_1.Top - .Top - 10
            End With
        ElseIf pnlData.Equals(pnlData_2) Then
            btnExport_2.Left = pnlData.Width - btnExport_2.Width - 10
            btnExport_2.Top = pnlData.Height - btnExport_2.Height - 10
            btnDocument_2.Top = btnExport_2.Top

            ' On the products page the lines grid starts below the summary grid, so its height
            ' runs to 5 pixels above the buttons. The summary grid (fgData(4)) is kept the same
            ' width so its columns stay in line.
            With fgData(2)
                .Width = pnlData.Width - 20
                .Height = btnExport_2.Top - .Top - 5
                fgData(4).Width = .Width
            End With
        End If
    End Sub
    ''' <summary>
    ''' Must be called once after construction, before the control is used. It returns True when
    ''' set-up completes and False, the function's default, after any exception, which is reported
    ''' in a message box. HeaderText is ByRef and receives the localised heading.
    ''' </summary>
    Friend Function Initialised(ByVal Enquiry As Boolean, Optional ByRef HeaderText As String = "",
                                Optional AccountType As String = "", Optional MenuNo As String = "000",
                                Optional Switch As String = "") As Boolean
        Dim strSQL As String
        Try
            mblnIsEnquiry = Enquiry
            mstrSwitch = Switch

            SetBackColour(Me, Nothing)

            Me.AccessibleDescription = LGS("litGRNEnquiry", "GRN Enquiry")
            HeaderText = Me.AccessibleDescription
            ' The supplier box gets the company code before it is used to validate supplier
            ' accounts.
            tjtxtAccount.FMACompany = Me.FMACompany

            lblPO.Text = LGS("litPurchaseOrder", "PurchaseOrder", TextSuffixes.tsColon)
            lblGRN.Text = LGS("litGRN", "GRN", TextSuffixes.tsColon)
            lblAccount.Text = LGS("litSupplier", "Supplier", TextSuffixes.tsColon)
            lblBuyer.Text = LGS("litBuyer", "Buyer", TextSuffixes.tsColon)
            chkGRNDate.Text = LGS("litGRNDate", "GRN Date", TextSuffixes.tsColon)
            lblTo.Text = LGS("litTo", "To")
            ' Builds the status list as a query of literal rows with codes 1 to 5. Each localised
            ' name has its apostrophes doubled, so a translation containing one stays a valid SQL
            ' literal. RefreshData depends on these codes: 1 adds no status filter, and 2 to 5
            ' each add one condition.
            strSQL = "SELECT 1 as CODE,'" & LGS("litAll", "[All]").Replace("'", "''") _
                    & "' as NAME UNION SELECT 2 as CODE,'" & LGS("litOutstanding", "Outstanding").Replace("'", "''") _
                    & "' as NAME UNION SELECT 3 as CODE,'" & LGS("litCompleted", "Completed").Replace("'", "''") _
                    & "' as NAME UNION SELECT 4 as CODE,'" & LGS("litStopped", "Stopped").Replace("'", "''") _
                    & "' as NAME UNION SELECT 5 as CODE,'" & LGS("litProvMatched", "Prov. Matched").Replace("'", "''") _
                    & "' as NAME"
            tjcboStatus.LoadCombo(FMACompany, "", GetView(strSQL, False).ToTable)
            lblStatus.Text = LGS("litStatus", "Status", TextSuffixes.tsColon)

            btnSearchNow.Text = LGS("cmdSearchNow", "Search Now")
            btnNewSearch.Text = LGS("cmdSearchNew", "New Search")
            btnDocument_1.Text = LGS("litViewDocument", "View Document")
            btnDocument_2.Text = LGS("litViewDocument", "View Document")
            btnExport_1.Text = LGS("cmdExport", "Export")
            btnExport_2.Text = LGS("cmdExport", "Export")

            ' Each tab's plain caption is kept in its Tag so searches can append a row count, e.g.
            ' "GRN (12)", and New Search can restore the plain text.
            With c1tabData
                .TabPages(0).Text = LGS("litGRN", "GRN")
                .TabPages(0).Tag = .TabPages(0).Text
                .TabPages(1).Text = LGS("litProduct", "Product")
                .TabPages(1).Tag = .TabPages(1).Text
            End With

            ' Lays out once and resets every filter, so the control starts in the same state as
            ' after New Search.
            Me_Resize(Me, Nothing)
            Call btnNewSearch_Click(Me, Nothing)

            Initialised = True
        Catch Ex As Exception
            MsgBoxTJ("An error occurred while loading tab.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0, "", Ex, CType(-1, MessageBoxDefaultButton))
        End Try
    End Function
    ''' <summary>
    ''' Both date boxes follow the check box. Checking it enables them and sets both to now;
    ''' unchecking disables them and clears them to DBNull, which RefreshData treats as no date
    ''' bound. Only the date part counts, because RefreshData formats the value as a date string.
    ''' </summary>
    Private Sub chkDate_CheckedChanged(sender As Object, e As EventArgs) Handles chkGRNDate.CheckedChanged
        For Index As Integer = 1 To 2
            With tjdatDate(Index)
                .Enabled = chkGRNDate.Checked
                .ReadOnly = Not chkGRNDate.Checked
                If chkGRNDate.Checked Then
                    .Value = Now()
                Else
                    .Value = System.DBNull.Value
                End If
            End With
        Next
    End Sub
    ''' <summary>
    ''' Only a non-empty supplier is validated; an empty one means no supplier filter. On failure,
    ''' %1 in the message becomes the Supplier label text without its colon, no search runs, and
    ''' focus returns to the supplier box.
    ''' </summary>
    Private Sub btnSearchNow_Click(sender As Object, e As EventArgs) Handles btnSearchNow.Click
        Dim strWarning As String = ""

        If tjtxtAccount.Text.Trim.Length > 0 Then
            If Not tjtxtAccount.FMAValidated Then
                strWarning = LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsNone, lblAccount.Text.Replace(":", ""))
            End If
        End If
        If strWarning.Length = 0 Then
            ' Index 1 loads the header grid from the current filter controls; the key arguments
            ' are not used in that mode.
            RefreshData(1, "", "")
        Else
            MsgBoxTJ(strWarning, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0, "", Nothing, CType(-1, MessageBoxDefaultButton))
            If tjtxtAccount.Text.Trim.Length > 0 Then
                tjtxtAccount.SetFocus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Resets every filter to an empty, editable state, defaults status to 2 (Outstanding) and
    ''' hides the results until the next search.
    ''' </summary>
    Private Sub btnNewSearch_Click(sender As Object, e As EventArgs) Handles btnNewSearch.Click
        tjtxtPO.Text = ""
        tjtxtPO.ReadOnly = False
        tjtxtPO.Enabled = True
        tjtxtPO.SetFocus()
        tjtxtGRN.Text = ""
        tjtxtGRN.ReadOnly = False
        tjtxtGRN.Enabled = True
        tjtxtAccount.Text = ""
        tjtxtAccount.ReadOnly = False
        tjtxtAccount.Enabled = True
        tjtxtBuyer.Text = ""
        tjtxtBuyer.ReadOnly = False
        tjtxtBuyer.Enabled = True
        ' Setting Checked to False raises no event if it is already False, so the handler is
        ' called directly to make sure both dates are cleared and disabled.
        chkGRNDate.Checked = False
        chkGRNDate.Enabled = True
        chkDate_CheckedChanged(Me, Nothing)
        tjcboStatus.SelectedValue = 2
        tjcboStatus.ReadOnly = False
        tjcboStatus.Enabled = True
        ' Both tab captions lose their counts and the products tab is disabled. RefreshData(1)
        ' shows the tab control again.
        With c1tabData
            .TabPages(0).Text = .TabPages(0).Tag
            .TabPages(1).Text = .TabPages(1).Tag
            .TabPages(1).Enabled = False
            .SelectedIndex = 0
            .Visible = False
        End With
        RaiseEvent StatusChange("")
        RaiseEvent AcceptButton(btnSearchNow)
    End Sub
    ''' <summary>
    ''' Both Export buttons share this handler. GRN export sends the header grid as shown. Product
    ''' export first rebuilds the hidden fgData_3 with one row per line of the header grid's current
    ''' GRN, then sends that grid. During export the alternate row style is cleared, and afterwards
    ''' it is set back to pale yellow (255, 255, 220).
    ''' </summary>
    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport_1.Click, btnExport_2.Click
        Try
            Dim dtmToday As DateTime
            ' A two-row, one-column array: row 0 holds the title and row 1 the creation line.
            Dim asHeaderText(1, 0) As String
            Dim fWithStyles As Boolean = True
            Dim lngHeaderRow As Integer = 1
            Dim fgdData(0) As C1.Win.C1FlexGrid.C1FlexGrid
            Dim blnSuccessful As Boolean = False

            Cursor = Cursors.WaitCursor
            pnlButtons.Enabled = False

            If sender.Equals(btnExport_2) Then
                Dim fgdSource As C1.Win.C1FlexGrid.C1FlexGrid = fgData(1)
                ' lngHeaderRow is also the grid index passed to fgData, so 3 selects the
                ' off-screen joined grid. Keys come from the header grid's current row, so the
                ' export matches the GRN whose lines are on the products tab.
                lngHeaderRow = 3
                RefreshData(lngHeaderRow, CNullStr(fgdSource.Rows(fgdSource.Row).Item("ACCOUNT_KEY")), CNullStr(fgdSource.Rows(fgdSource.Row).Item("GRN_KEY")))
                System.Windows.Forms.Application.DoEvents()
            End If

            'Set the header
            asHeaderText(0, 0) = AccessibleDescription
            ' The "Created on ... at ..." line uses the server's clock, formatted with the short
            ' date and short time patterns.
            dtmToday = ServerDateTime
            asHeaderText(1, 0) = LGS("litCreatedOnAt", "Created on %1 at %2", TextSuffixes.tsNone,
                                     FormatDateTime(dtmToday, DateFormat.ShortDate), FormatDateTime(dtmToday, DateFormat.ShortTime))

            With fgData(lngHeaderRow)
                .Focus()
                .Redraw = False
                .Styles.Alternate.Clear()
                ' SendFlexGridToExcel takes an array of grids; only one grid is passed here.
                fgdData(0) = fgData(lngHeaderRow)
                Call SendFlexGridToExcel(fgdData, asHeaderText, fWithStyles, False, False, Nothing,
                                         "", "", "", Nothing, True, False, False, blnSuccessful,
                                         False, True, False, False, False)
                .Styles.Alternate.BackColor = Color.FromArgb(255, 255, 220)
                .Redraw = True
            End With
            System.Windows.Forms.Application.DoEvents()
            pnlButtons.Enabled = True
            Cursor = Cursors.Default
        Catch Ex As Exception
            fgData(1).Styles.Alternate.BackColor = Color.FromArgb(255, 255, 220)
            fgData(1).Redraw = True
            fgData(3).Redraw = True
            pnlButtons.Enabled = True
            Cursor = Cursors.Default
            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0, "", Ex, CType(-1, MessageBoxDefaultButton))
        End Try
    End Sub
    ''' <summary>
    ''' Builds the voucher reference of the matched invoice from hidden columns of the current
    ''' header row and asks clsCreditorInvoiceDocuments to display it. The reference is, with no
    ''' separators: the fixed prefix "002", the trimmed ACCOUNT_1 value, nine spaces, then the
    ''' trimmed match voucher group, voucher number and match date. Nothing happens when no data row
    ''' is current or the row has no match voucher group.
    ''' </summary>
    Private Sub btnDocument_Click(sender As Object, e As EventArgs) Handles btnDocument_1.Click, btnDocument_2.Click
        Try
            Dim strDocument As String = "002"
            Dim strTemp As String = ""
            ' lngIndex picks the grid and the "_1" or "_2" suffix of the hidden column names read below.
            Dim lngIndex As Integer = If(sender.Equals(btnDocument_2), 2, 1)

            With fgData(lngIndex)
                If .Row >= .Rows.Fixed Then
                    strTemp = CNullStr(.Rows(.Row).Item("ACCOUNT_" & lngIndex)).Trim
                    strDocument &= strTemp
                    strTemp = Space(9)
                    strDocument &= strTemp
                    strTemp = CNullStr(.Rows(.Row).Item("MATCH_V_GROUP_" & lngIndex)).Trim
                    If strTemp.Length = 0 Then Exit Sub
                    strDocument &= strTemp
                    strTemp = CNullStr(.Rows(.Row).Item("MATCH_V_NUMBER_" & lngIndex)).Trim
                    strDocument &= strTemp
                    strTemp = CNullStr(.Rows(.Row).Item("MATCH_DATE_" & lngIndex)).Trim
                    strDocument &= strTemp
                Else
                    Exit Sub
                End If
            End With

            ' Created lazily on first use and kept for later clicks.
            If mcidCreditorInvoiceDocuments Is Nothing Then
                mcidCreditorInvoiceDocuments = New clsCreditorInvoiceDocuments("")
            End If
            mcidCreditorInvoiceDocuments.VoucherInfo = strDocument
            mcidCreditorInvoiceDocuments.DisplayInvoice()
        Catch Ex As Exception
            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0, "", Ex, CType(-1, MessageBoxDefaultButton))
        End Try
    End Sub
    ''' <summary>
    ''' One query builder and grid loader with three modes. Index 1 selects headers from EGRN.PRODSH
    ''' using the filter controls. Index 2 selects lines from EGRN.PRODSD for one account key and
    ''' GRN key. Index 3 joins both for one key pair, giving one row per line. The select list and
    ''' FROM clause are appended in pieces, and "SELECT DISTINCT" is added in front at the end. It
    ''' returns True on success and False after a reported error; in both cases the cursor, button
    ''' panel and status text are restored.
    ''' </summary>
    Private Function RefreshData(ByVal Index As Integer, Optional ByVal Account_Key As String = "", Optional ByVal GRN_Key As String = "") As Boolean
        Dim strSQL As String
        Dim vueData As DataView
        Try
            Cursor = Cursors.WaitCursor
            pnlButtons.Enabled = False
            If Index = 1 Then
                RaiseEvent StatusChange("Please wait...")
            End If

            strSQL = ""
            ' The hidden *_1 columns repeat the raw account and match fields so View Document can
            ' rebuild a voucher reference. The visible columns decode stored keys and scale stored
            ' integers.
            If Index = 1 Or Index = 3 Then
                strSQL &= " SUBSTR(H.ACCOUNT_KEY,4,7) AS ACCOUNT_1, H.MATCH_V_GROUP AS MATCH_V_GROUP_1, H.MATCH_V_NUMBER AS MATCH_V_NUMBER_1, H.MATCH_DATE as MATCH_DATE_1,"
                ' Amounts are stored in hundredths, so an ORIGINAL_AMT of 123456 shows as
                ' 1,234.56. The sentinels '000000' and '00000000' become NULL, so unmatched GRNs
                ' show blank voucher and date cells. Keys carry the company code in their first
                ' three characters, so an account key of the company code plus 1234567 displays as
                ' 1.234567. ISNULL falls back to the home currency when the left join finds no
                ' currency row.
                strSQL &= " H.ACCOUNT_KEY, H.GRN_KEY, SUBSTR(H.ACCOUNT_KEY,4,1) || '.' || SUBSTR(H.ACCOUNT_KEY,5,6) AS ACCOUNT, ACCOUNT_NAME, SUBSTR(H.GRN_KEY,4,7) AS GRN_NUMBER, H.ACCRUAL_V_GROUP, CONVERT(DATETIME, H.GRN_DATE_KEY) AS GRN_DATE, SUBSTR(H.PO_KEY, 4, 8) AS PO_NUMBER, H.REFERENCE, H.BUYER, ISNULL(T55_SYMBOL, T90_HOME_CURRENCY) AS CURR_CODE, (CAST(H.ORIGINAL_AMT AS NUMERIC(18, 2)) / 100) AS ORIGINAL_AMT, (CAST(H.OUTSTANDING_AMT AS NUMERIC(18, 2)) / 100) AS OUTSTANDING_AMT, (CAST(H.INVOICED_AMT AS NUMERIC(18, 2)) / 100) AS INVOICED_AMT, CASE H.MATCH_V_NUMBER WHEN '000000' THEN NULL ELSE H.MATCH_V_GROUP + '-' + H.MATCH_V_NUMBER END AS MATCH_VOUCHER, CASE H.MATCH_DATE WHEN '00000000' THEN NULL ELSE CONVERT(DATETIME, H.MATCH_DATE) END AS MATCH_DATE, H.MATCH_USER, CASE H.PROV_MATCH_AMT WHEN '0' THEN NULL ELSE (CAST(H.PROV_MATCH_AMT AS NUMERIC(18, 2)) / 100) END AS PROV_MATCH_AMT, CASE H.STOPPED_AMT WHEN '0' THEN NULL ELSE (CAST(H.STOPPED_AMT AS NUMERIC(18, 2)) / 100) END AS STOPPED_AMT, SUBSTRING(H.ACCRUAL_ACCOUNT,1,1) + '.' + SUBSTRING(H.ACCRUAL_ACCOUNT,2,6) AS ACCRUAL_ACCOUNT"
            End If
            If Index = 2 Or Index = 3 Then
                ' In mode 3 both select lists are used, so a comma joins them.
                If Index = 3 Then
                    strSQL &= ","
                End If
                strSQL &= " SUBSTR(D.ACCOUNT_KEY,4,7) AS ACCOUNT_2, D.MATCH_V_GROUP AS MATCH_V_GROUP_2, D.MATCH_V_NUMBER AS MATCH_V_NUMBER_2, D.MATCH_DATE as MATCH_DATE_2,"
                strSQL &= " D.PRODUCT_CODE, D.DESCRIPTION,"
                ' Quantities and unit prices are stored in ten-thousandths (25000 gives 2.5), and
                ' line costs in hundredths.
                strSQL &= " (CAST(D.QUANTITY AS NUMERIC(18, 4)) / 10000) AS QUANTITY,"
                strSQL &= " (CAST(D.UNIT_PRICE_OURS AS NUMERIC(18, 4)) / 10000) AS UNIT_PRICE_OURS,"
                strSQL &= " (CAST(D.LINE_COST AS NUMERIC(18, 2)) / 100) AS LINE_COST,"
                ' MATCH_FLAG sorts each line into columns. M fills the invoiced column, and P the
                ' provisionally matched column. S fills the stopped cost, date and user columns.
                ' Any non-null flag other than S, M or P puts the line cost in the unmatched column.
                strSQL &= " CASE WHEN D.MATCH_FLAG <> 'S' AND D.MATCH_FLAG <> 'M' AND D.MATCH_FLAG <> 'P' THEN (CAST(D.LINE_COST AS NUMERIC(18, 2)) / 100) ELSE NULL END AS UNMATCHED_COST,"
                strSQL &= " CASE WHEN D.MATCH_FLAG = 'M' THEN (CAST(D.INVOICED_AMT AS NUMERIC(18, 2)) / 100) ELSE NULL END AS INVOICED_AMT_D,"
                strSQL &= " CASE D.MATCH_V_NUMBER WHEN '000000' THEN NULL ELSE D.MATCH_V_GROUP + '-' + D.MATCH_V_NUMBER END AS MATCH_VOUCHER_D,"
                strSQL &= " CASE D.MATCH_DATE WHEN '00000000' THEN NULL ELSE CONVERT(DATETIME, D.MATCH_DATE) END AS MATCH_DATE_D, D.MATCH_USER AS MATCH_USER_D,"
                strSQL &= " CASE WHEN D.MATCH_FLAG = 'P' THEN (CAST(D.INVOICED_AMT AS NUMERIC(18, 2)) / 100) ELSE NULL END AS PROV_MATCHED,"
                strSQL &= " CASE WHEN D.MATCH_FLAG = 'S' THEN (CAST(D.LINE_COST AS NUMERIC(18, 2)) / 100) ELSE NULL END AS STOPPED_COST,"
                strSQL &= " CASE WHEN D.MATCH_FLAG = 'S' THEN CASE D.STOPPED_DATE WHEN '00000000' THEN NULL ELSE CONVERT(DATETIME, D.STOPPED_DATE) END ELSE NULL END AS STOPPED_DATE,"
                strSQL &= " CASE WHEN D.MATCH_FLAG = 'S' THEN D.STOPPED_USER ELSE NULL END STOPPED_USER,"
                strSQL &= " SUBSTRING(D.VARIANCE_ACCOUNT,1,1) + '.' + SUBSTRING(D.VARIANCE_ACCOUNT,2,6) AS VARIANCE_ACCOUNT,"
                ' COST_CENTRE is the five characters starting at position 8 of ANALYSIS_CODES.
                strSQL &= " SUBSTR(D.ANALYSIS_CODES, 8, 5) AS COST_CENTRE, D.MATCH_FLAG"
            End If

            If Index = 1 Or Index = 3 Then
                ' Joins ESPG01 on the three-character prefix and seven-character account of the
                ' key to get the supplier name, and joins T90 for the company's home currency. T55
                ' is left-joined for the GRN's currency symbol.
                strSQL &= " FROM EGRN.PRODSH H JOIN EUROBS.ESPG01 ON Substring(G01_DBKEY,1,3)=SUBSTR(H.ACCOUNT_KEY,1,3) AND Substring(G01_DBKEY,4,7)=SUBSTR(H.ACCOUNT_KEY,4,7) JOIN FMAVIEW.T90_VIEW ON T90_CO = '" & FMACompany & "' LEFT JOIN FMAVIEW.T55_VIEW_ALL_CO T55 ON T55_CO = '" & FMACompany & "' AND H.CURR_CODE = T55_SHORT_CODE"
                If Index = 3 Then
                    ' Mode 3 inner-joins the lines, so a GRN with no lines yields no rows. All
                    ' filter controls are ignored in this mode.
                    strSQL &= " JOIN EGRN.PRODSD D ON D.ACCOUNT_KEY = H.ACCOUNT_KEY AND D.GRN_KEY = H.GRN_KEY"
                    strSQL &= " WHERE H.ACCOUNT_KEY = '" & Replace(Account_Key, "'", "''") & "' AND H.GRN_KEY = '" & Replace(GRN_Key, "'", "''") & "'"
                Else
                    ' Filters are exclusive, in priority order: a GRN number alone, else a PO
                    ' number alone, else a supplier (or the whole company) narrowed by buyer,
                    ' dates and status. The GRN or PO key is the company code followed by the
                    ' typed number.
                    If tjtxtGRN.Text.Trim.Length > 0 Then
                        strSQL &= " WHERE H.GRN_KEY = '" & FMACompany & tjtxtGRN.Text.Trim.Replace("'", "''") & "'"
                    ElseIf tjtxtPO.Text.Trim.Length > 0 Then
                        strSQL &= " WHERE H.PO_KEY = '" & FMACompany & tjtxtPO.Text.Trim.Replace("'", "''") & "'"
                    Else
                        If tjtxtAccount.Text.Trim.Length > 0 Then
                            ' Dots are removed from the typed supplier, so "1.234567" matches the
                            ' key made of the company code and "1234567".
                            strSQL &= " WHERE H.ACCOUNT_KEY = '" & FMACompany & tjtxtAccount.Text.Replace(".", "").Trim.Replace("'", "''") & "'"
                        Else
                            strSQL &= " WHERE SUBSTR(H.GRN_KEY,1,3) = '" & FMACompany & "'"
                        End If
                        If tjtxtBuyer.Text.Trim.Length > 0 Then
                            strSQL &= " AND H.BUYER = '" & tjtxtBuyer.Text.Trim.Replace("'", "''") & "'"
                        End If
                        ' The range includes both end dates. The lower bound uses >= the start
                        ' date, and the upper bound uses < the day after the end date, so an end
                        ' date of 31 March becomes < 1 April and keeps GRNs dated the 31st. A
                        ' Windows host compares the key with a yyyyMMdd string; any other host
                        ' builds the bound with TO_DATE from a yyMMdd string.
                        If Not tjdatDate(1).ValueIsDbNull Then
                            If gApp.HostType = HostTypes.HOST_WINDOWS Then
                                strSQL &= " AND H.GRN_DATE_KEY >= '" & Format(tjdatDate(1).Value, "yyyyMMdd") & "'"
                            Else
                                strSQL &= " AND H.GRN_DATE_KEY >= TO_DATE('" & Format(tjdatDate(1).Value, "yyMMdd") & "','yyMMdd')"
                            End If
                        End If
                        If Not tjdatDate(2).ValueIsDbNull Then
                            If gApp.HostType = HostTypes.HOST_WINDOWS Then
                                strSQL &= " AND H.GRN_DATE_KEY < '" & Format(CDate(tjdatDate(2).Value).AddDays(1), "yyyyMMdd") & "'"
                            Else
                                strSQL &= " AND H.GRN_DATE_KEY < TO_DATE('" & Format(CDate(tjdatDate(2).Value).AddDays(1), "yyMMdd") & "','yyMMdd')"
                            End If
                        End If
                        ' 2 keeps GRNs with an outstanding amount not covered by stopped amounts,
                        ' and 3 those where outstanding equals stopped. 4 keeps any GRN with a
                        ' stopped amount, and 5 any with a provisional match amount.
                        If tjcboStatus.SelectedValue = 2 Then
                            strSQL &= " AND (H.OUTSTANDING_AMT - H.STOPPED_AMT)<>0"
                        ElseIf tjcboStatus.SelectedValue = 3 Then
                            strSQL &= " AND (H.OUTSTANDING_AMT - H.STOPPED_AMT)=0"
                        ElseIf tjcboStatus.SelectedValue = 4 Then
                            strSQL &= " AND H.STOPPED_AMT<>0"
                        ElseIf tjcboStatus.SelectedValue = 5 Then
                            strSQL &= " AND  H.PROV_MATCH_AMT<>0"
                        End If
                    End If
                End If
                ' Mode 3 also orders by product code within each GRN, the same order the products
                ' tab uses.
                strSQL &= " ORDER BY H.ACCOUNT_KEY, H.GRN_KEY"
                If Index = 3 Then
                    strSQL &= ", D.PRODUCT_CODE"
                End If
            End If

            If Index = 2 Then
                strSQL &= " FROM EGRN.PRODSD D WHERE D.ACCOUNT_KEY = '" & Replace(Account_Key, "'", "''") & "' AND D.GRN_KEY = '" & Replace(GRN_Key, "'", "''") & "' ORDER BY D.PRODUCT_CODE"
            End If

            strSQL = "SELECT DISTINCT " & strSQL
            ' The DataView is bound directly, so the grid's columns and their names come from the
            ' select list aliases.
            vueData = GetView(SQLSpecificDB(strSQL), True)
            System.Windows.Forms.Application.DoEvents()

            With fgData(Index)
                Dim strColumn As String = ""
                Dim rngRange As C1.Win.C1FlexGrid.CellRange = Nothing

                ' Redraw stays False until the columns are set up. The row-change handlers exit
                ' while it is False, so binding the new source and the Row = -1 below never
                ' trigger a line reload.
                .Redraw = False
                .DataSource = vueData
                System.Windows.Forms.Application.DoEvents()

                ' Columns are found by alias, and a missing alias throws into the Catch and shows
                ' as a search error. Any alias renamed in the SQL must be renamed here too.
                If Index = 1 Or Index = 3 Then
                    strColumn = "GRN_KEY"
                    .Cols(strColumn).Visible = False
                    strColumn = "ACCOUNT_KEY"
                    .Cols(strColumn).Visible = False
                    strColumn = "ACCOUNT_1"
                    .Cols(strColumn).Visible = False
                    strColumn = "MATCH_V_GROUP_1"
                    .Cols(strColumn).Visible = False
                    strColumn = "MATCH_V_NUMBER_1"
                    .Cols(strColumn).Visible = False
                    strColumn = "MATCH_DATE_1"
                    .Cols(strColumn).Visible = False
                    strColumn = "ACCOUNT"
                    ' Row 0 is the caption row. Later captions have their spaces replaced by line
                    ' breaks, so "Purchase Order" takes two header lines and AutoSizeCols can keep
                    ' the column narrower.
                    rngRange = .GetCellRange(0, .Cols(strColumn).Index, 0, .Cols(strColumn).Index)
                    rngRange.Data = LGS("litSupplier", "Supplier")
                    strColumn = "ACCOUNT_NAME"
                    rngRange = .GetCellRange(0, .Cols(strColumn).Index, 0, .Cols(strColumn).Index)
                    rngRange.Data = LGS("litName", "Name")
                    strColumn = "GRN_NUMBER"
                    rngRange = .GetCellRange(0, .Cols(strColumn).Index, 0, .Cols(strColumn).Index)
                    rngRange.Data = LGS("litGRN", "GRN")
                    strColumn = "ACCRUAL_V_GROUP"
                    rngRange = .GetCellRange(0, .Cols(strColumn).Index, 0, .Cols(strColumn).Index)
                    rngRange.Data = LGS("litVoucherGroupAbrev", "VG")
                    strColumn = "GRN_DATE"
                    ' Date columns use the current culture's short date pattern and are centred.
                    .Cols(.Cols(strColumn).Index).Format = Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern
                    .Cols(.Cols(strColumn).Index).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                    rngRange = .GetCellRange(0, .Cols(strColumn).Index, 0, .Cols(strColumn).Index)
                    rngRange.Data = LGS("litDate", "Date")
                    strColumn = "PO_NUMBER"
                    rngRange = .GetCellRange(0, .Cols(strColumn).Index, 0, .Cols(strColumn).Index)
                    rngRange.Data = LGS("litPurchaseOrder", "Purchase Order").Replace(" ", vbCrLf)
                    strColumn = "REFERENCE"
                    rngRange = .GetCellRange(0, .Cols(strColumn).Index, 0, .Cols(strColumn).Index)
                    rngRange.Data = LGS("litReference", "Reference").Replace(" ", vbCrLf)
                    strColumn = "BUYER"
                    rngRange = .GetCellRange(0, .Cols(strColumn).Index, 0, .Cols(strColumn).Index)
                    rngRange.Data = LGS("litBuyer", "Buyer").Replace(" ", vbCrLf)
                    strColumn = "CURR_CODE"
                    rngRange = .GetCellRange(0, .Cols(strColumn).Index, 0, .Cols(strColumn).Index)
                    rngRange.Data = LGS("litCurrency", "Currency").Replace(" ", vbCrLf)
                    strColumn = "ORIGINAL_AMT"
                    ' Money format: two decimals, thousands separators, negatives in brackets, so
                    ' -1234.5 shows as (1,234.50).
                    .Cols(.Cols(strColumn).Index).Format = "###,##0.00;(###,##0.00)"
                    .Cols(.Cols(strColumn).Index).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                    rngRange = .GetCellRange(0, .Cols(strColumn).Index, 0, .Cols(strColumn).Index)
                    rngRange.Data = LGS("litExpected", "Expected").Replace(" ", vbCrLf)
                    strColumn = "OUTSTANDING_AMT"
                    .Cols(.Cols(strColumn).Index).Format = "###,##0.00;(###,##0.00)"
                    .Cols(.Cols(strColumn).Index).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                    rngRange = .GetCellRange(0, .Cols(strColumn).Index, 0, .Cols(strColumn).Index)
                    rngRange.Data = LGS("litUnmatched", "Unmatched").Replace(" ", vbCrLf)
                    strColumn = "INVOICED_AMT"
                    .Cols(.Cols(strColumn).Index).Format = "###,##0.00;(###,##0.00)"
                    .Cols(.Cols(strColumn).Index).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                    rngRange = .GetCellRange(0, .Cols(strColumn).Index, 0, .Cols(strColumn).Index)
                    rngRange.Data = LGS("litInvoiced", "Invoiced").Replace(" ", vbCrLf)
                    strColumn = "MATCH_VOUCHER"
                    rngRange = .GetCellRange(0, .Cols(strColumn).Index, 0, .Cols(strColumn).Index)
                    rngRange.Data = LGS("litMatchingVoucher", "Matching Voucher").Replace(" ", vbCrLf)
                    strColumn = "MATCH_DATE"
                    .Cols(.Cols(strColumn).Index).Format = Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern
                    .Cols(.Cols(strColumn).Index).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                    rngRange = .GetCellRange(0, .Cols(strColumn).Index, 0, .Cols(strColumn).Index)
                    rngRange.Data = LGS("litMatchedDate", "Matched Date").Replace(" ", vbCrLf)
                    strColumn = "MATCH_USER"
                    rngRange = .GetCellRange(0, .Cols(strColumn).Index, 0, .Cols(strColumn).Index)
                    rngRange.Data = LGS("litMatchedBy", "Matched By").Replace(" ", vbCrLf)
                    strColumn = "PROV_MATCH_AMT"
                    .Cols(.Cols(strColumn).Index).Format = "###,##0.00;(###,##0.00)"
                    .Cols(.Cols(strColumn).Index).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                    rngRange = .GetCellRange(0, .Cols(strColumn).Index, 0, .Cols(strColumn).Index)
                    rngRange.Data = LGS("litProvMatched", "Prov. Matched").Replace(" ", vbCrLf)
                    strColumn = "STOPPED_AMT"
                    .Cols(.Cols(strColumn).Index).Format = "###,##0.00;(###,##0.00)"
                    .Cols(.Cols(strColumn).Index).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                    rngRange = .GetCellRange(0, .Cols(strColumn).Index, 0, .Cols(strColumn).Index)
                    rngRange.Data = LGS("litStopped", "Stopped").Replace(" ", vbCrLf)
                    strColumn = "ACCRUAL_ACCOUNT"
                    rngRange = .GetCellRange(0, .Cols(strColumn).Index, 0, .Cols(strColumn).Index)
                    rngRange.Data = LGS("litAccrual", "Accrual")
                End If

                If Index = 2 Or Index = 3 Then
                    strColumn = "ACCOUNT_2"
                    .Cols(strColumn).Visible = False
                    strColumn = "MATCH_V_GROUP_2"
                    .Cols(strColumn).Visible = False
                    strColumn = "MATCH_V_NUMBER_2"
                    .Cols(strColumn).Visible = False
                    strColumn = "MATCH_DATE_2"
                    .Cols(strColumn).Visible = False
                    strColumn = "PRODUCT_CODE"
                    rngRange = .GetCellRange(0, .Cols(strColumn).Index, 0, .Cols(strColumn).Index)
                    rngRange.Data = LGS("litProduct", "Product")
                    strColumn = "DESCRIPTION"
                    rngRange = .GetCellRange(0, .Cols(strColumn).Index, 0, .Cols(strColumn).Index)
                    rngRange.Data = LGS("litDescription", "Description")
                    strColumn = "QUANTITY"
                    ' This format has no decimal places, so a fractional quantity shows rounded to
                    ' a whole number.
                    .Cols(.Cols(strColumn).Index).Format = "###,##0;(###,##0)"
                    .Cols(.Cols(strColumn).Index).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                    rngRange = .GetCellRange(0, .Cols(strColumn).Index, 0, .Cols(strColumn).Index)
                    rngRange.Data = LGS("litQuantity", "Quantity")
                    strColumn = "UNIT_PRICE_OURS"
                    .Cols(.Cols(strColumn).Index).Format = "###,##0.00;(###,##0.00)"
                    .Cols(.Cols(strColumn).Index).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                    rngRange = .GetCellRange(0, .Cols(strColumn).Index, 0, .Cols(strColumn).Index)
                    rngRange.Data = LGS("litUnitPrice", "Unit Price").Replace(" ", vbCrLf)
                    strColumn = "LINE_COST"
                    .Cols(.Cols(strColumn).Index).Format = "###,##0.00;(###,##0.00)"
                    .Cols(.Cols(strColumn).Index).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                    rngRange = .GetCellRange(0, .Cols(strColumn).Index, 0, .Cols(strColumn).Index)
                    rngRange.Data = LGS("litLineCost", "Line Cost").Replace(" ", vbCrLf)
                    strColumn = "UNMATCHED_COST"
                    .Cols(.Cols(strColumn).Index).Format = "###,##0.00;(###,##0.00)"
                    .Cols(.Cols(strColumn).Index).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                    rngRange = .GetCellRange(0, .Cols(strColumn).Index, 0, .Cols(strColumn).Index)
                    rngRange.Data = LGS("litUnmatched", "Unmatched").Replace(" ", vbCrLf)
                    strColumn = "INVOICED_AMT_D"
                    .Cols(.Cols(strColumn).Index).Format = "###,##0.00;(###,##0.00)"
                    .Cols(.Cols(strColumn).Index).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                    rngRange = .GetCellRange(0, .Cols(strColumn).Index, 0, .Cols(strColumn).Index)
                    rngRange.Data = LGS("litInvoiced", "Invoiced").Replace(" ", vbCrLf)
                    strColumn = "MATCH_VOUCHER_D"
                    rngRange = .GetCellRange(0, .Cols(strColumn).Index, 0, .Cols(strColumn).Index)
                    rngRange.Data = LGS("litMatchingVoucher", "Matching Voucher").Replace(" ", vbCrLf)
                    strColumn = "MATCH_DATE_D"
                    .Cols(.Cols(strColumn).Index).Format = Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern
                    .Cols(.Cols(strColumn).Index).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                    rngRange = .GetCellRange(0, .Cols(strColumn).Index, 0, .Cols(strColumn).Index)
                    rngRange.Data = LGS("litMatchedDate", "Matched Date").Replace(" ", vbCrLf)
                    strColumn = "MATCH_USER_D"
                    rngRange = .GetCellRange(0, .Cols(strColumn).Index, 0, .Cols(strColumn).Index)
                    rngRange.Data = LGS("litMatchedBy", "Matched By").Replace(" ", vbCrLf)
                    strColumn = "PROV_MATCHED"
                    .Cols(.Cols(strColumn).Index).Format = "###,##0.00;(###,##0.00)"
                    .Cols(.Cols(strColumn).Index).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                    rngRange = .GetCellRange(0, .Cols(strColumn).Index, 0, .Cols(strColumn).Index)
                    rngRange.Data = LGS("litProvMatched", "Prov. Matched").Replace(" ", vbCrLf)
                    strColumn = "STOPPED_COST"
                    .Cols(.Cols(strColumn).Index).Format = "###,##0.00;(###,##0.00)"
                    .Cols(.Cols(strColumn).Index).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                    rngRange = .GetCellRange(0, .Cols(strColumn).Index, 0, .Cols(strColumn).Index)
                    rngRange.Data = LGS("litStopped", "Stopped").Replace(" ", vbCrLf)
                    strColumn = "STOPPED_DATE"
                    .Cols(.Cols(strColumn).Index).Format = Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern
                    .Cols(.Cols(strColumn).Index).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                    rngRange = .GetCellRange(0, .Cols(strColumn).Index, 0, .Cols(strColumn).Index)
                    rngRange.Data = LGS("litStoppedDate", "Stopped Date").Replace(" ", vbCrLf)
                    strColumn = "STOPPED_USER"
                    rngRange = .GetCellRange(0, .Cols(strColumn).Index, 0, .Cols(strColumn).Index)
                    rngRange.Data = LGS("litStoppedBy", "Stopped By").Replace(" ", vbCrLf)
                    strColumn = "VARIANCE_ACCOUNT"
                    rngRange = .GetCellRange(0, .Cols(strColumn).Index, 0, .Cols(strColumn).Index)
                    rngRange.Data = LGS("litVariance", "Variance").Replace(" ", vbCrLf)
                    strColumn = "COST_CENTRE"
                    rngRange = .GetCellRange(0, .Cols(strColumn).Index, 0, .Cols(strColumn).Index)
                    rngRange.Data = LGS("litCostCentre", "Cost Centre").Replace(" ", vbCrLf)
                    strColumn = "MATCH_FLAG"
                    .Cols(.Cols(strColumn).Index).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                    rngRange = .GetCellRange(0, .Cols(strColumn).Index, 0, .Cols(strColumn).Index)
                    ' The MATCH_FLAG caption is the literal "M", not a localised caption.
                    rngRange.Data = "M"
                End If

                .AutoSizeRows()
                .AutoSizeCols()
                If Index = 1 Then
                    ' After auto-sizing, the header grid's supplier name column is fixed at 100
                    ' pixels, so long names cannot widen it.
                    .Cols(.Cols("ACCOUNT_NAME").Index).Width = 100
                End If
                ' Clearing the current cell leaves no row selected, so View Document stays
                ' disabled until the user picks a row.
                .Row = -1
                .Col = -1
                .Redraw = True

                ' Scrolls to the first data row when there are results, otherwise to the caption
                ' row.
                If vueData.ToTable().Rows.Count > 0 Then
                    .ShowCell(.Rows.Fixed, .Col)
                Else
                    .ShowCell(.Row, .Col)
                End If

                System.Windows.Forms.Application.DoEvents()
                ' In mode 3 the grid becomes Visible but keeps its designer position above the
                ' control's top edge, so it stays off screen.
                .Visible = True

                ' Mode 1 sets the products tab to "(0)" and disables it, since no GRN's lines are
                ' loaded until a header row is chosen.
                If Index = 1 Then
                    btnDocument_1.Enabled = False
                    ' Export is enabled only when the search returned rows.
                    btnExport_1.Enabled = vueData.ToTable.Rows.Count > 0
                    With c1tabData
                        .TabPages(0).Text = .TabPages(0).Tag & " (" & vueData.ToTable.Rows.Count & ")"
                        .TabPages(1).Text = .TabPages(1).Tag & " (0)"
                        .TabPages(1).Enabled = False
                        .SelectedIndex = 0
                        .Visible = True
                    End With
                    ' After a GRN or PO search the first data row is made current. With Redraw now
                    ' True, this raises RowColChange and loads that GRN's lines at once.
                    If btnExport_1.Enabled AndAlso (tjtxtGRN.Text.Trim.Length > 0 Or tjtxtPO.Text.Trim.Length > 0) Then
                        fgData(1).Row = fgData(1).Rows.Fixed
                    End If
                Else
                    btnDocument_2.Enabled = False
                    btnExport_2.Enabled = vueData.ToTable.Rows.Count > 0
                    With c1tabData
                        .TabPages(1).Text = .TabPages(1).Tag & " (" & vueData.ToTable.Rows.Count & ")"
                        .TabPages(1).Enabled = True
                    End With
                End If
            End With

            RaiseEvent StatusChange("")
            pnlButtons.Enabled = True
            Cursor = Cursors.Default
            Return True
        Catch Ex As Exception
            ' The message includes the mode number, so the failing query can be told apart.
            MsgBoxTJ("An error occurred while searching for GRNs (" & Index & ")", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0, "", Ex, CType(-1, MessageBoxDefaultButton))
            RaiseEvent StatusChange("")
            pnlButtons.Enabled = True
            Cursor = Cursors.Default
        End Try
    End Function
    ''' <summary>
    ''' Runs on each current-row change of the header grid, except while it is loading. Column by
    ''' column, it copies the caption row and current row into the two-row summary grid fgData(4),
    ''' keeping visibility, alignment and format. It then loads that GRN's lines with
    ''' RefreshData(2).
    ''' </summary>
    Private Sub fgData_1_RowColChange(sender As Object, e As EventArgs) Handles fgData_1.RowColChange
        Try
            With fgData(1)
                If Not .Redraw Then Exit Sub
                If .Rows.Count > .Rows.Fixed Then
                    ' View Document is offered only when the row has a match voucher group, the
                    ' same test btnDocument_Click uses before building a reference.
                    If CNullStr(.Rows(.Row).Item("MATCH_V_GROUP_1")).Trim.Length > 0 Then
                        btnDocument_1.Enabled = True
                    Else
                        btnDocument_1.Enabled = False
                    End If
                    ' The summary grid's column count is reset on every row change to match the
                    ' header grid's columns.
                    fgData(4).Cols.Count = .Cols.Count
                    For lngColumn As Integer = 0 To .Cols.Count - 1
                        fgData(4).Cols(lngColumn).Visible = .Cols(lngColumn).Visible
                        fgData(4).Cols(lngColumn).TextAlign = .Cols(lngColumn).TextAlign
                        fgData(4).Cols(lngColumn).Format = .Cols(lngColumn).Format
                        fgData(4).Rows(0).Item(lngColumn) = .Rows(0).Item(lngColumn)
                        ' Right-aligned columns are the numeric ones, so their raw values are kept
                        ' for the number format to apply. All other columns are copied as strings
                        ' through CNullStr.
                        If .Cols(lngColumn).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter Then
                            fgData(4).Rows(1).Item(lngColumn) = .Rows(.Row).Item(lngColumn)
                        Else
                            fgData(4).Rows(1).Item(lngColumn) = CNullStr(.Rows(.Row).Item(lngColumn))
                        End If
                    Next
                    fgData(4).AutoSizeRows()
                    fgData(4).AutoSizeCols()
                    ' Row -1 leaves the summary grid with no current row.
                    fgData(4).Row = -1

                    RefreshData(2, CNullStr(.Rows(.Row).Item("ACCOUNT_KEY")), CNullStr(.Rows(.Row).Item("GRN_KEY")))
                    System.Windows.Forms.Application.DoEvents()
                End If
            End With
        Catch Ex As Exception
            MsgBoxTJ("An error occurred while loading Header row.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0, "", Ex, CType(-1, MessageBoxDefaultButton))
        End Try
    End Sub
    ''' <summary>
    ''' Enables View Document on the products tab only when the current line has a match voucher
    ''' group.
    ''' </summary>
    Private Sub fgData_2_RowColChange(sender As Object, e As EventArgs) Handles fgData_2.RowColChange
        Try
            With fgData(2)
                If Not .Redraw Then Exit Sub
                If .Rows.Count > .Rows.Fixed Then
                    If CNullStr(.Rows(.Row).Item("MATCH_V_GROUP_2")).Trim.Length > 0 Then
                        btnDocument_2.Enabled = True
                    Else
                        btnDocument_2.Enabled = False
                    End If
                End If
            End With
        Catch Ex As Exception
            MsgBoxTJ("An error occurred while loading Detail row.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0, "", Ex, CType(-1, MessageBoxDefaultButton))
        End Try
    End Sub
    ''' <summary>
    ''' Index 1 gives the start date box; any other index gives the end date box.
    ''' </summary>
    Private Function tjdatDate(ByVal Index As Integer) As ucTJDate
        If Index = 1 Then
            tjdatDate = tjdatDate_1
        Else
            tjdatDate = tjdatDate_2
        End If
    End Function
    ''' <summary>
    ''' 1 gives the header grid, 2 the lines grid and 3 the off-screen export grid. Any other index,
    ''' in practice 4, gives the summary grid.
    ''' </summary>
    Private Function fgData(ByVal Index As Integer) As C1.Win.C1FlexGrid.C1FlexGrid
        If Index = 1 Then
            fgData = fgData_1
        ElseIf Index = 2 Then
            fgData = fgData_2
        ElseIf Index = 3 Then
            fgData = fgData_3
        Else
            fgData = fgData_4
        End If
    End Function
#End Region
    ''' <summary>
    ''' Shared by the GRN and PO boxes, matching RefreshData, where either number overrides every
    ''' other filter. Typing into one disables the other box and all other filters and clears the
    ''' supplier; emptying it enables them again. Buyer, date and status values are left as they
    ''' are, but no search reads them while a GRN or PO number is present.
    ''' </summary>
    Private Sub tjtxtGRN_TextChanged(sender As Object, e As EventArgs) Handles tjtxtGRN.TextChanged, tjtxtPO.TextChanged
        If CType(sender, ucTJTextBox).Text.Trim.Length > 0 Then
            If sender.Equals(tjtxtGRN) Then
                tjtxtPO.ReadOnly = True
                tjtxtPO.Enabled = False
            Else
                tjtxtGRN.ReadOnly = True
                tjtxtGRN.Enabled = False
            End If
            tjtxtAccount.Text = ""
            tjtxtAccount.ReadOnly = True
            tjtxtAccount.Enabled = False
            tjtxtBuyer.ReadOnly = True
            tjtxtBuyer.Enabled = False
            tjdatDate_1.ReadOnly = True
            tjdatDate_1.Enabled = False
            tjdatDate_2.ReadOnly = True
            tjdatDate_2.Enabled = False
            tjcboStatus.ReadOnly = True
            tjcboStatus.Enabled = False
            chkGRNDate.Enabled = False
        Else
            If sender.Equals(tjtxtGRN) Then
                tjtxtPO.ReadOnly = False
                tjtxtPO.Enabled = True
            Else
                tjtxtGRN.ReadOnly = False
                tjtxtGRN.Enabled = True
            End If
            tjtxtAccount.ReadOnly = False
            tjtxtAccount.Enabled = True
            tjtxtBuyer.ReadOnly = False
            tjtxtBuyer.Enabled = True
            tjdatDate_1.ReadOnly = False
            tjdatDate_1.Enabled = True
            tjdatDate_2.ReadOnly = False
            tjdatDate_2.Enabled = True
            tjcboStatus.ReadOnly = False
            tjcboStatus.Enabled = True
            chkGRNDate.Enabled = True
        End If
    End Sub
End Class
