Imports System.Data.OleDb
Imports CETable
Imports FMDataSet
Partial Public Class ucGRNMatching
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Builds the header and detail select and update commands for the two adapters and, in
    ''' approval mode, collects the GRN keys that already carry the current voucher. The adapters
    ''' fetch nothing here; filling and updating happen elsewhere through the commands set up below.
    ''' </summary>
    Private Sub SetupData()

        Dim strSelect As String
        Dim CmdHead As OleDbCommand
        Dim CmdDetl As OleDbCommand

        Dim strDetlSelect As String
        Dim strHeadUpdate As String
        Dim strDetlUpdate As String

        Dim dvGRNKeyMatched As DataView
        Dim drvGRNKeyMatched As DataRowView

        Dim strVoucherGroupSql As String
        Dim strVoucherNumberSql As String

        ' Single quotes are doubled because the voucher values are placed inside quoted string
        ' literals in several statements rather than passed as parameters.
        strVoucherGroupSql = Replace(mstrVoucherGroup, "'", "''")
        strVoucherNumberSql = Replace(mstrVoucherNumber, "'", "''")

        ' Keys are split by position: the first three characters of GRN_KEY are the company and
        ' characters 4 to 10 are the GRN number, which is why the update statements rebuild
        ' GRN_KEY as COMPANY joined to GRN_NUMBER.
        strSelect = "SELECT DISTINCT SUBSTR(H.GRN_KEY,4,7) AS GRN_NUMBER," & vbNewLine
        ' The date key is text in YYYYMMDD form, as the Oracle format mask shows; each database
        ' gets its own conversion to a date.
        If DBIsSQLServer() Then
            strSelect = strSelect & " CONVERT(DATETIME, H.GRN_DATE_KEY) AS GRN_DATE_KEY," & vbNewLine
        Else
            strSelect = strSelect & " TO_DATE(H.GRN_DATE_KEY, 'YYYYMMDD') AS GRN_DATE_KEY," & vbNewLine
        End If

        ' Money columns are stored as whole hundredths and divided by 100 for display, e.g. 12345
        ' reads as 123.45. The header VARIANCE, only in approval mode, is the invoiced total minus
        ' the line-cost total of lines provisionally matched to this voucher, e.g. 110.00 - 100.00
        ' = 10.00, and is 0 when that line total is 0 or missing.
        strSelect = strSelect & " SUBSTR(H.PO_KEY, 4, 8) AS PO_NUMBER," & vbNewLine _
            & " BUYER," & vbNewLine _
            & " (CAST(H.ORIGINAL_AMT AS NUMERIC(18, 2)) / 100) AS ORIGINAL_AMT," & vbNewLine _
            & " (CAST(H.OUTSTANDING_AMT AS NUMERIC(18, 2)) / 100) AS OUTSTANDING_AMT," & vbNewLine _
            & " (CAST(H.STOPPED_AMT AS NUMERIC(18, 2)) / 100) AS STOPPED_AMT," & vbNewLine _
            & " SUBSTR(H.GRN_KEY,1,3) AS COMPANY," & vbNewLine _
            & " SUBSTR(H.ACCOUNT_KEY,4,7) AS ACCOUNT," & vbNewLine _
            & " (CASE " & mmmMode & " WHEN " & MatchingMode.mmApproval & " THEN CASE WHEN NVL(DT.LinesTotal, 0) <> 0 THEN NVL(DT.InvTotal, 0) - NVL(DT.LinesTotal, 0) ELSE 0 END ELSE 0 END) AS VARIANCE," & vbNewLine

        ' PROV_MATCH_TEXT is empty when nothing is provisionally matched, "Some Lines" when the
        ' header's voucher group is blank, and otherwise the group followed by the number, with a
        ' number of 000000 left off. PROV_MATCH is 1 when any line of the GRN carries this
        ' voucher; the two values that follow then come from the provisional-match subtotals.
        If DBIsSQLServer() Then
            strSelect = strSelect & " (CASE H.PROV_MATCH_AMT WHEN 0 THEN ''" & vbNewLine _
                & " ELSE CASE H.MATCH_V_GROUP WHEN '  ' THEN 'Some Lines'" & vbNewLine _
                & " ELSE H.MATCH_V_GROUP + CASE H.MATCH_V_NUMBER WHEN '000000' THEN '' ELSE H.MATCH_V_NUMBER END END END) AS PROV_MATCH_TEXT," & vbNewLine _
                & " (CASE " & mmmMode & " WHEN " & MatchingMode.mmApproval & " THEN CASE ISNULL(PM.GRN_KEY, '-1') WHEN '-1' THEN 0 ELSE 1 END ELSE 0 END) AS PROV_MATCH," & vbNewLine _
                & " (CASE " & mmmMode & " WHEN " & MatchingMode.mmApproval & " THEN CASE ISNULL(PM.GRN_KEY, '-1') WHEN '-1' THEN 0 ELSE ISNULL(DT.InvTotal, 0) END ELSE 0 END) AS VALUE_PROV_MATCHED," & vbNewLine _
                & " (CASE " & mmmMode & " WHEN " & MatchingMode.mmApproval & " THEN CASE ISNULL(PM.GRN_KEY, '-1') WHEN '-1' THEN 0 ELSE ISNULL(DT.LinesTotal, 0) END ELSE 0 END) AS VALUE_EXPECTED," & vbNewLine
        Else
            strSelect = strSelect & " DECODE(H.PROV_MATCH_AMT, 0, '', " & vbNewLine _
                & " DECODE(H.MATCH_V_GROUP, '  ', 'Some Lines', H.MATCH_V_GROUP || DECODE(H.MATCH_V_NUMBER, '000000', '', H.MATCH_V_NUMBER))) AS PROV_MATCH_TEXT," & vbNewLine _
                & " DECODE(" & mmmMode & ", " & MatchingMode.mmApproval & ", DECODE(NVL(PM.GRN_KEY, '-1'),'-1',0,1), 0) AS PROV_MATCH," & vbNewLine _
                & " DECODE(" & mmmMode & ", " & MatchingMode.mmApproval & ", DECODE(NVL(PM.GRN_KEY, '-1'),'-1',0,NVL(DT.InvTotal, 0)), 0) AS VALUE_PROV_MATCHED," & vbNewLine _
                & " DECODE(" & mmmMode & ", " & MatchingMode.mmApproval & ", DECODE(NVL(PM.GRN_KEY, '-1'),'-1',0, NVL(DT.LinesTotal, 0)), 0) AS VALUE_EXPECTED," & vbNewLine
        End If
        ' The header select runs from the lines, so DISTINCT collapses a GRN to one row. A GRN is
        ' listed when it has outstanding value and at least one line not flagged M or S, with a
        ' null flag counting as a blank. DT totals only lines flagged P for this voucher, while PM
        ' lists GRNs with any line carrying the voucher whatever its flag. CHANGED starts every
        ' row at 0.
        strSelect = strSelect & " (CAST(H.PROV_MATCH_AMT AS NUMERIC(18, 2)) / 100) AS PROV_MATCH_AMT," & vbNewLine _
            & " (CAST(H.INVOICED_AMT AS NUMERIC(18, 2)) / 100) AS INVOICED_AMT," & vbNewLine _
            & " H.GRN_KEY," & vbNewLine _
            & " 0 AS CHANGED" & vbNewLine _
            & " FROM EGRN.PRODSD D" & vbNewLine _
            & " LEFT JOIN EGRN.PRODSH H ON H.GRN_KEY = D.GRN_KEY" & vbNewLine _
            & " LEFT JOIN (SELECT GRN_KEY, SUM(CAST(LINE_COST AS NUMERIC(18, 2)) / 100) AS LinesTotal, SUM(CAST(INVOICED_AMT AS NUMERIC(18, 2)) / 100) AS InvTotal FROM EGRN.PRODSD WHERE MATCH_FLAG = 'P' AND MATCH_V_GROUP = '" & strVoucherGroupSql & "' AND MATCH_V_NUMBER = '" & strVoucherNumberSql & "' GROUP BY GRN_KEY) DT ON H.GRN_KEY = DT.GRN_KEY" & vbNewLine _
            & " LEFT JOIN (SELECT DISTINCT GRN_KEY FROM EGRN.PRODSD WHERE MATCH_V_GROUP = '" & strVoucherGroupSql & "' AND MATCH_V_NUMBER = '" & strVoucherNumberSql & "') PM ON PM.GRN_KEY = H.GRN_KEY" & vbNewLine _
            & " WHERE NVL(D.MATCH_FLAG, ' ') NOT IN ('M', 'S') AND H.OUTSTANDING_AMT <> 0 AND SUBSTR(D.GRN_KEY,1,3) = ~Company," & OleDbType.Char & ",3~" & vbNewLine _
            & " AND SUBSTR(D.ACCOUNT_KEY,4,7) = ~Account," & OleDbType.Char & ",7~"

        ' ConnectionString is read once here; the connection is not opened in this method.
        mCnn = New OleDbConnection(ConnectionString)
        CmdHead = New OleDbCommand(SQLSpecificDB(strSelect), mCnn)
        ' Each ~...~ token gives a parameter name, a numeric OleDbType and a size, and in the
        ' update statements also the column of the row that supplies the value; the text passes
        ' through SQLSpecificDB before the command is handed to GenerateParamsOleDbSQLCommand.
        GenerateParamsOleDbSQLCommand(CmdHead)
        ' Amounts are multiplied back by 100 and cast to whole numbers before storing, the reverse
        ' of the select, so 123.45 is written as 12345. The row is found by joining its COMPANY
        ' and GRN_NUMBER columns back into GRN_KEY.
        strHeadUpdate = "UPDATE EGRN.PRODSH SET" _
                & " OUTSTANDING_AMT = CAST( ~OustandingAmount," & OleDbType.Decimal & ",18,OUTSTANDING_AMT~ * 100 AS Numeric(18,0))," _
                & " INVOICED_AMT = CAST( ~InvoicedAmount," & OleDbType.Decimal & ",18,INVOICED_AMT~ * 100 AS Numeric(18,0))," _
                & " PROV_MATCH_AMT = CAST( ~ProvMatchAmount," & OleDbType.Decimal & ",18,PROV_MATCH_AMT~ * 100 AS Numeric(18,0))," _
                & " MATCH_V_GROUP = ~MatchVoucherGroup," & OleDbType.Char & ",2,MATCH_V_GROUP~," _
                & " MATCH_V_NUMBER = ~MatchVoucherNumber," & OleDbType.Char & ",6,MATCH_V_NUMBER~," _
                & " MATCH_DATE = ~MatchDate," & OleDbType.Char & ",8,MATCH_DATE~," _
                & " MATCH_USER = ~MatchUser," & OleDbType.Char & ",3,MATCH_USER~," _
                & " DATE_LAST_CHANGE = ~LastChangedDate," & OleDbType.Char & ",8,DATE_LAST_CHANGE~," _
                & " TIME_LAST_CHANGE = ~LastChangedTime," & OleDbType.Char & ",4,TIME_LAST_CHANGE~" _
                & " WHERE GRN_KEY = ~Company," & OleDbType.Char & ",3,COMPANY~ || ~GRNNumber," & OleDbType.Char & ",7,GRN_NUMBER~"

        ' CmdDetl first holds the header update; the variable is reused for the detail update once
        ' this command is attached to the header adapter.
        CmdDetl = New OleDbCommand(SQLSpecificDB(strHeadUpdate), mCnn)
        GenerateParamsOleDbSQLCommand(CmdDetl)

        With mGRNHeaderDataAdapter
            .SelectCommand = CmdHead
            .UpdateCommand = CmdDetl
        End With

        ' ------------------------------------------------------------------
        ' Detail Data Adapter
        ' ------------------------------------------------------------------
        strDetlSelect = "SELECT" & vbNewLine _
                & " SUBSTR(D.GRN_KEY,1,3) AS COMPANY," & vbNewLine _
                & " D.PRODUCT_CODE," & vbNewLine _
                & " D.DESCRIPTION," & vbNewLine _
                & " SUBSTR(D.ANALYSIS_CODES, 8, 5) AS COST_CENTRE," & vbNewLine _
                & " (CAST(D.QUANTITY AS NUMERIC(18, 4)) / 10000) AS QUANTITY," & vbNewLine _
                & " (CAST(D.UNIT_PRICE_OURS AS NUMERIC(18, 4)) / 10000) AS UNIT_PRICE_OURS," & vbNewLine _
                & " (CAST(D.LINE_COST AS NUMERIC(18, 2)) / 100) AS LINE_COST," & vbNewLine

        ' Unlike the header select, matched lines are kept and labelled Matched; only lines
        ' flagged S are left out. In approval mode, PROV_MATCH on a line is 1 when both its
        ' voucher group and its voucher number equal the current voucher.
        If DBIsSQLServer() Then
            strDetlSelect = strDetlSelect & " (CASE D.MATCH_V_GROUP WHEN '  ' THEN '' ELSE D.MATCH_V_GROUP + CASE D.MATCH_V_NUMBER WHEN '000000' THEN '' ELSE D.MATCH_V_NUMBER END END) AS INVOICE_VOUCHER," & vbNewLine _
                    & " (CASE D.MATCH_FLAG WHEN 'M' THEN 'Matched' WHEN 'P' THEN 'Prov-Matched' ELSE '' END) AS MATCH_TEXT," & vbNewLine _
                    & " (CASE " & mmmMode & " WHEN " & MatchingMode.mmApproval & " THEN CASE D.MATCH_V_GROUP WHEN '" & strVoucherGroupSql & "' THEN CASE D.MATCH_V_NUMBER WHEN '" & strVoucherNumberSql & "' THEN 1 ELSE 0 END ELSE 0 END ELSE 0 END) AS PROV_MATCH," & vbNewLine _
                    & " (CASE D.WARNING WHEN '00' THEN '' END) AS WARNING," & vbNewLine
        Else
            strDetlSelect = strDetlSelect & " DECODE(D.MATCH_V_GROUP, '  ', '',D.MATCH_V_GROUP || DECODE(D.MATCH_V_NUMBER, '000000', '', D.MATCH_V_NUMBER)) AS INVOICE_VOUCHER," & vbNewLine _
                    & " DECODE(D.MATCH_FLAG, 'M', 'Matched', 'P', 'Prov-Matched', '') AS MATCH_TEXT," & vbNewLine _
                    & " DECODE(" & mmmMode & ", " & MatchingMode.mmApproval & ", DECODE(D.MATCH_V_GROUP,'" & strVoucherGroupSql & "',DECODE(D.MATCH_V_NUMBER, '" & strVoucherNumberSql & "', 1, 0),0), 0) AS PROV_MATCH," & vbNewLine _
                    & " DECODE(D.WARNING, '00', '') AS WARNING," & vbNewLine
        End If
        ' In approval mode the quantity and value to match start at the line's current quantity
        ' and invoiced amount. The line VARIANCE is the invoiced amount minus the line cost when
        ' something has been invoiced, e.g. 52.00 - 50.00 = 2.00; outside approval mode these are
        ' 0. Quantities and unit prices use ten-thousandths, so 25000 reads as 2.5.
        strDetlSelect = strDetlSelect & " D.MATCH_FLAG," & vbNewLine _
            & " SUBSTR(H.GRN_KEY,4,7) AS GRNNumber," & vbNewLine _
            & " GENERATION_COUNT, " & vbNewLine _
            & " D.GRN_LINE_KEY," & vbNewLine _
            & " U_O_M_OURS," & vbNewLine _
            & " U_O_M_SUPPLIER," & vbNewLine _
            & " (CASE " & mmmMode & " WHEN " & MatchingMode.mmApproval & " THEN (CAST(D.QUANTITY AS NUMERIC(18, 4)) / 10000) ELSE 0 END) AS QUANTITY_TO_MATCH," & vbNewLine _
            & " (CASE " & mmmMode & " WHEN " & MatchingMode.mmApproval & " THEN (CAST(D.INVOICED_AMT AS NUMERIC(18, 2)) / 100) ELSE 0 END) AS VALUE_TO_MATCH," & vbNewLine _
            & " D.MATCH_V_GROUP || D.MATCH_V_NUMBER AS VOUCHER," & vbNewLine _
            & " (CASE " & mmmMode & " WHEN " & MatchingMode.mmApproval & " THEN CASE WHEN D.INVOICED_AMT <> 0 THEN ((CAST(D.INVOICED_AMT AS NUMERIC(18, 2)) / 100) - (CAST(D.LINE_COST AS NUMERIC(18, 2)) / 100)) ELSE 0 END ELSE 0 END) AS VARIANCE," & vbNewLine _
            & " H.VARIANCE_ACCOUNT AS VARIANCE_ACCOUNT_H," & vbNewLine _
            & " H.ACCRUAL_ACCOUNT AS ACCRUAL_ACCOUNT_H," & vbNewLine _
            & " D.VARIANCE_ACCOUNT AS VARIANCE_ACCOUNT_D," & vbNewLine _
            & " D.ACCRUAL_ACCOUNT AS ACCRUAL_ACCOUNT_D," & vbNewLine _
            & " D.ANALYSIS_TYPE," & vbNewLine _
            & " D.ANALYSIS_CODES," & vbNewLine _
            & " H.BUYER," & vbNewLine _
            & " 0 AS CHANGED" & vbNewLine _
            & " FROM EGRN.PRODSD D " & vbNewLine _
            & " INNER JOIN EGRN.PRODSH H ON H.ACCOUNT_KEY = D.ACCOUNT_KEY AND H.GRN_KEY = D.GRN_KEY" & vbNewLine _
            & " WHERE NVL(D.MATCH_FLAG, ' ') <> 'S' AND H.OUTSTANDING_AMT <> 0 AND H.GRN_KEY = ~Company," & OleDbType.Char & ",3~ || ~GRNNumber," & OleDbType.Char & ",7~" & vbNewLine _
            & " AND SUBSTR(H.ACCOUNT_KEY,4,7) = ~Account," & OleDbType.Char & ",7~ ORDER BY D.GRN_LINE_KEY"
        ' CmdHead now takes the detail select, while the header adapter keeps its own reference to
        ' the earlier command. The Company, GRNNumber and Account parameters limit the result to
        ' the lines of one GRN, ordered by GRN_LINE_KEY.
        CmdHead = New OleDbCommand(SQLSpecificDB(strDetlSelect), mCnn)
        GenerateParamsOleDbSQLCommand(CmdHead)

        ' Each line is identified by the rebuilt GRN_KEY plus GRN_LINE_KEY; quantity is scaled
        ' back by 10000 and amounts by 100, matching the select.
        strDetlUpdate = "UPDATE EGRN.PRODSD SET" _
                & " INVOICED_AMT = CAST( ~InvoicedAmount," & OleDbType.Decimal & ",18~ * 100 AS Numeric(18,0)) ," _
                & " QUANTITY = CAST( ~Quantity," & OleDbType.Numeric & ",18,QUANTITY~ * 10000 AS Numeric(18,0))," _
                & " LINE_COST = CAST( ~LineCost," & OleDbType.Decimal & ",18,LINE_COST~ * 100 AS Numeric(18,0))," _
                & " MATCH_FLAG = ~MatchFlag," & OleDbType.Char & ",1,MATCH_FLAG~," _
                & " MATCH_V_GROUP = ~MatchVoucherGroup," & OleDbType.Char & ",2,MATCH_V_GROUP~," _
                & " MATCH_V_NUMBER = ~MatchVoucherNumber," & OleDbType.Char & ",6,MATCH_V_NUMBER~," _
                & " MATCH_DATE = ~MatchDate," & OleDbType.Char & ",8,MATCH_DATE~," _
                & " MATCH_USER = ~MatchUser," & OleDbType.Char & ",3,MATCH_USER~," _
                & " GENERATION_COUNT = ~GenCount," & OleDbType.Char & ",1,GENERATION_COUNT~" _
            & " WHERE GRN_KEY = ~Company," & OleDbType.Char & ",3,COMPANY~ || ~GRNNumber," & OleDbType.Char & ",7,GRNNumber~" _
                & " AND GRN_LINE_KEY = ~GRNLine," & OleDbType.Char & ",6,GRN_LINE_KEY~"
        CmdDetl = New OleDbCommand(SQLSpecificDB(strDetlUpdate), mCnn)
        GenerateParamsOleDbSQLCommand(CmdDetl)

        With mGRNDetailDataAdapter
            .SelectCommand = CmdHead
            .UpdateCommand = CmdDetl
        End With

        ' Only approval mode needs the list of GRNs that already carry this voucher.
        If mmmMode = MatchingMode.mmApproval Then
            ' This select produces a list of GRN refs that have had part of them matched
            dvGRNKeyMatched = GetView("SELECT DISTINCT GRN_KEY FROM EGRN.PRODSD WHERE MATCH_V_GROUP = '" & strVoucherGroupSql & "' AND MATCH_V_NUMBER = '" & strVoucherNumberSql & "'", False)
            ' Item(0) is the single GRN_KEY column of each returned row.
            For Each drvGRNKeyMatched In dvGRNKeyMatched
                mstrGRNKeyMatched &= drvGRNKeyMatched.Item(0) & ";"
            Next drvGRNKeyMatched
        End If
    End Sub

End Class
