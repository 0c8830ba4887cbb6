Imports System.Data.Common
Imports LanriTra

''' <summary>
''' The database stand-in (stubs/Database) through modDatabase, as the jobs use it, against the
''' MariaDB that stubs/Database/start-db.sh starts, with the host stand-in's application object. The OleDb and
''' SqlClient classes are LanriTra's own, so they are made by name here: in this assembly the
''' System.Data.dll classes of the same name would make them ambiguous.
''' </summary>
<Collection("gApp")>
Public Class DatabaseTests

    Private Shared ReadOnly LanriTraTypes As Reflection.Assembly = GetType(modDatabase).Assembly

    Public Sub New()
        modAppPublic.gApp = New FMAClient.clsFMACApp(New FMAClient.frmFMAClient(""))
    End Sub

    Private Shared Function NewDb(typeName As String, ParamArray args() As Object) As Object
        Return Activator.CreateInstance(LanriTraTypes.GetType(typeName, True), args)
    End Function

    Private Shared Sub OnEvent(target As Object, eventName As String, handler As [Delegate])
        Dim ev As Reflection.EventInfo = target.GetType().GetEvent(eventName)
        ev.AddEventHandler(target, [Delegate].CreateDelegate(ev.EventHandlerType, handler.Target, handler.Method))
    End Sub

    <Fact>
    Public Sub GetViewOfEurobsEspg01ReturnsTheRowsInserted()
        modDatabase.ExecuteSQL("DELETE FROM EUROBS.ESPG01 WHERE G01_DBKEY LIKE 'T99%'")
        Assert.Equal(1, modDatabase.ExecuteSQL("INSERT INTO EUROBS.ESPG01 (G01_DBKEY, ACCOUNT_NAME, CURRENCY_CODE) VALUES ('T990001000', 'Müller GmbH', '00')"))
        Assert.Equal(1, modDatabase.ExecuteSQL("INSERT INTO EUROBS.ESPG01 (G01_DBKEY, ACCOUNT_NAME, CURRENCY_CODE) VALUES ('T990002000', '" & modDatabase.DBString("O'Brien \ Sons") & "', '00')"))

        Dim dv As DataView = modDatabase.GetView("SELECT G01_DBKEY, ACCOUNT_NAME FROM Eurobs.Espg01 WHERE G01_DBKEY LIKE 'T99%' ORDER BY G01_DBKEY")

        Assert.Equal(2, dv.Count)
        Assert.Equal("T990001000", dv(0)("G01_DBKEY"))
        Assert.Equal("O'Brien \ Sons", dv(1)("ACCOUNT_NAME"))
        Assert.Equal("Müller GmbH", modDatabase.GetField("SELECT ACCOUNT_NAME FROM EUROBS.ESPG01 WHERE G01_DBKEY = 'T990001000'"))
        Assert.Equal(2, modDatabase.ExecuteSQL("DELETE FROM EUROBS.ESPG01 WHERE G01_DBKEY LIKE 'T99%'"))
    End Sub

    <Fact>
    Public Sub TextSavedInRoman8ReadsBackThroughFmaAppsReadTranslate()
        ' The host is HP-UX: GetCharTrans saves in Roman-8, and the reminder screens read through the SQL function.
        modDatabase.ExecuteSQL("DELETE FROM EUROBS.ESPG01 WHERE G01_DBKEY = 'T990003000'")
        Dim cnn As Object = NewDb("System.Data.OleDb.OleDbConnection", modDatabase.ConnectionString)
        cnn.Open()
        Dim insert As Object = NewDb("System.Data.OleDb.OleDbCommand", "INSERT INTO EUROBS.ESPG01 (G01_DBKEY, ACCOUNT_NAME, CURRENCY_CODE) VALUES ('T990003000', ?, '00')", cnn)
        insert.Parameters.AddWithValue("NAME", GetCharTrans("Müller Café", True))
        Assert.Equal(1, insert.ExecuteNonQuery())
        cnn.Close()
        Assert.NotEqual("Müller Café", modDatabase.GetField("SELECT ACCOUNT_NAME FROM EUROBS.ESPG01 WHERE G01_DBKEY = 'T990003000'"))
        Assert.Equal("Müller Café", modDatabase.GetField("SELECT FMA_APPS_READ_TRANSLATE(ACCOUNT_NAME) FROM EUROBS.ESPG01 WHERE G01_DBKEY = 'T990003000'"))
        modDatabase.ExecuteSQL("DELETE FROM EUROBS.ESPG01 WHERE G01_DBKEY = 'T990003000'")
    End Sub

    <Fact>
    Public Sub ExecuteSQLReturnsMinusOneAndTheMessageWhenTheStatementFails()
        Dim message As String = ""
        Assert.Equal(-1, modDatabase.ExecuteSQL("UPDATE EUROBS.NO_SUCH_TABLE SET X = 1", message))
        Assert.Contains("NO_SUCH_TABLE", message, StringComparison.OrdinalIgnoreCase)
    End Sub

    <Fact>
    Public Sub WorkInARolledBackTransactionIsUndoneAndCommittedWorkStays()
        modDatabase.ExecuteSQL("DELETE FROM EUROBS.MASAS WHERE G01_DBKEY = 'T98000100000'")
        Dim cnn As Object = NewDb("System.Data.OleDb.OleDbConnection", modDatabase.ConnectionString)
        cnn.Open()
        Dim trans As Object = cnn.BeginTransaction()
        Dim message As String = ""
        Assert.Equal(1, modDatabase.ExecuteSQL("INSERT INTO EUROBS.MASAS (G01_DBKEY, MASAS_REC_NUMBER, MASAS_DATA) VALUES ('T98000100000', '11', 'rolled back')", message, cnn, trans))
        trans.Rollback()
        Assert.Equal("0", modDatabase.GetField("SELECT COUNT(*) FROM EUROBS.MASAS WHERE G01_DBKEY = 'T98000100000'"))

        trans = cnn.BeginTransaction()
        modDatabase.ExecuteSQL("INSERT INTO EUROBS.MASAS (G01_DBKEY, MASAS_REC_NUMBER, MASAS_DATA) VALUES ('T98000100000', '12', 'committed')", message, cnn, trans)
        trans.Commit()
        cnn.Close()
        Assert.Equal("12", modDatabase.GetField("SELECT MASAS_REC_NUMBER FROM EUROBS.MASAS WHERE G01_DBKEY = 'T98000100000'"))
        modDatabase.ExecuteSQL("DELETE FROM EUROBS.MASAS WHERE G01_DBKEY = 'T98000100000'")
    End Sub

    Private mInvoiceId As Object

    Private Sub InvoiceRowUpdating(sender As Object, e As RowUpdatingEventArgs)
        ' As frmSalesInvNewInvoice/modFMASalesInvoiceImport: the company is set and the rate rounded here.
        e.Command.Parameters("Company").Value = "T97"
        modDatabase.RoundNumericParamTo3DP(e.Command.Parameters("VATRate"))
    End Sub

    Private Sub InvoiceRowUpdated(sender As Object, e As RowUpdatedEventArgs)
        mInvoiceId = e.Command.Parameters("InvoiceId").Value
    End Sub

    <Fact>
    Public Sub AdapterUpdateRunsRowUpdatingAndReturnsTheNewInvoiceId()
        ' The invoice header insert as frmSalesInvNewInvoice builds it for an Oracle host.
        Dim cnn As Object = NewDb("System.Data.OleDb.OleDbConnection", modDatabase.ConnectionString)
        Dim selectCmd As Object = NewDb("System.Data.OleDb.OleDbCommand", "SELECT INVOICE_ID, COMPANY, VOUCHER_GROUP, VOUCHER_NUMBER, VOUCHER_DATE, VAT_RATE, UPDATED_BY, UPDATED_AT FROM FMA_INV.INVOICES WHERE 1=2", cnn)
        Dim insertCmd As Object = NewDb("System.Data.OleDb.OleDbCommand", "BEGIN INSERT INTO FMA_INV.INVOICES (COMPANY, VOUCHER_GROUP, VOUCHER_NUMBER, VOUCHER_DATE, VAT_RATE, UPDATED_BY, UPDATED_AT) " &
            "VALUES(~Company,129,3,COMPANY~,~VoucherGroup,129,2,VOUCHER_GROUP~,~VoucherNumber,129,6,VOUCHER_NUMBER~,~VoucherDate,7,0,VOUCHER_DATE~,~VATRate,131,5,VAT_RATE~,~UpdatedBy,129,3,UPDATED_BY~,SYSDATE)" &
            " RETURNING INVOICE_ID INTO ~InvoiceId,131,10,INVOICE_ID~; END;", cnn)
        modDatabase.GenerateParamsOleDbSQLCommand(insertCmd)
        insertCmd.Parameters.Item("InvoiceId").Direction = ParameterDirection.Output
        insertCmd.Parameters.Item("VATRate").Scale = 3
        Dim da As Object = NewDb("System.Data.OleDb.OleDbDataAdapter")
        da.SelectCommand = selectCmd
        da.InsertCommand = insertCmd
        OnEvent(da, "RowUpdating", New Action(Of Object, RowUpdatingEventArgs)(AddressOf InvoiceRowUpdating))
        OnEvent(da, "RowUpdated", New Action(Of Object, RowUpdatedEventArgs)(AddressOf InvoiceRowUpdated))
        Dim dt As New DataTable
        da.Fill(dt)
        Dim row As DataRow = dt.NewRow()
        row("COMPANY") = "XXX"
        row("VOUCHER_GROUP") = "RL"
        row("VOUCHER_NUMBER") = "000123"
        row("VOUCHER_DATE") = #1/31/2026#
        row("VAT_RATE") = 19.12345D
        row("UPDATED_BY") = "TST"
        dt.Rows.Add(row)

        Assert.Equal(1, da.Update(dt))

        Assert.True(CLng(mInvoiceId) > 0)
        Assert.Equal(CLng(mInvoiceId), CLng(row("INVOICE_ID")))
        Assert.Equal(DataRowState.Unchanged, row.RowState)
        Dim saved As DataView = modDatabase.GetView("SELECT COMPANY, VAT_RATE, VOUCHER_DATE FROM FMA_INV.INVOICES WHERE INVOICE_ID = " & CLng(mInvoiceId))
        Assert.Equal("T97", saved(0)("COMPANY"))
        Assert.Equal(19.123D, saved(0)("VAT_RATE"))
        Assert.Equal(#1/31/2026#, saved(0)("VOUCHER_DATE"))
        modDatabase.ExecuteSQL("DELETE FROM FMA_INV.INVOICES WHERE COMPANY = 'T97'")
    End Sub

    <Fact>
    Public Sub SqlClientCommandsRunInATransactionThroughModDatabase()
        ' As the SINVIF spreadsheet import: insert, read the identity, update, read back, roll back.
        Dim conn As Object = NewDb("System.Data.SqlClient.SqlConnection", modDatabase.RemoveProviderFromConnectionString(modDatabase.ConnectionString))
        conn.Open()
        Dim trans As Object = conn.BeginTransaction()
        Dim insert As Object = NewDb("System.Data.SqlClient.SqlCommand")
        insert.Connection = conn
        insert.Parameters.AddWithValue("@COMPANY", "T96")
        insert.Parameters.AddWithValue("@ACCOUNT", "1000060")
        insert.Parameters.AddWithValue("@INVOICE_AMOUNT", DBNull.Value)
        insert.CommandText = "INSERT INTO FMAIF.SALES_INVOICES (COMPANY, ACCOUNT, INVOICE_AMOUNT) VALUES (@COMPANY, @ACCOUNT, @INVOICE_AMOUNT); SELECT SCOPE_IDENTITY();"
        Dim invoiceId As String = modDatabase.GetField(insert, trans, True)
        Assert.True(CLng(invoiceId) > 0)

        Dim update As Object = NewDb("System.Data.SqlClient.SqlCommand", "UPDATE FMAIF.SALES_INVOICES SET INVOICE_AMOUNT = @InvoiceAmount WHERE INVOICE_ID = @InvoiceId", conn)
        update.Parameters.AddWithValue("@InvoiceAmount", 12.5D)
        update.Parameters.AddWithValue("@InvoiceId", invoiceId)
        Assert.True(modDatabase.ExecuteSQL(update, trans, True))
        Dim read As Object = NewDb("System.Data.SqlClient.SqlCommand", "SELECT TOP 1 [ACCOUNT] + '/' + CONVERT(VARCHAR(40), INVOICE_AMOUNT) AS A FROM FMAIF.SALES_INVOICES WHERE INVOICE_ID = @InvoiceId", conn)
        read.Parameters.AddWithValue("@InvoiceId", invoiceId)
        Dim dv As DataView = modDatabase.GetView(read, trans, True)
        Assert.Equal("1000060/12.50", dv(0)("A"))

        trans.Rollback()
        conn.Close()
        Assert.Equal("0", modDatabase.GetField("SELECT COUNT(*) FROM FMAIF.SALES_INVOICES WHERE INVOICE_ID = " & invoiceId))
    End Sub

    <Fact>
    Public Sub SetScopeIdentityFillsTheOutputParameter()
        ' The purchasing classes' insert: "...; Set ~KeyId,131,10,NOTE_ID~ = SCOPE_IDENTITY();"
        Dim cmd As Object = NewDb("System.Data.OleDb.OleDbCommand", "INSERT INTO FENNOFEN.NOTES (COMPANY, NOTE) VALUES (~Company,129,3,COMPANY~, ~Note,200,500,NOTE~); Set ~KeyId,131,10,NOTE_ID~ = SCOPE_IDENTITY();")
        modDatabase.GenerateParamsOleDbSQLCommand(cmd)
        cmd.Parameters.Item("KeyId").Direction = ParameterDirection.Output
        cmd.Parameters.Item("Company").Value = "T95"
        cmd.Parameters.Item("Note").Value = "stand-in"
        Assert.Equal(1, modDatabase.ExecuteSQL(cmd))
        Assert.Equal("stand-in", modDatabase.GetField("SELECT NOTE FROM FENNOFEN.NOTES WHERE NOTE_ID = " & CLng(cmd.Parameters.Item("KeyId").Value)))
        modDatabase.ExecuteSQL("DELETE FROM FENNOFEN.NOTES WHERE COMPANY = 'T95'")
    End Sub

    ''' <summary>One statement for each construct the stand-in rewrites or supplies, as the code
    ''' writes it, read through GetField against the seeded company 001.</summary>
    <Theory>
    <InlineData("SELECT COUNT(*) FROM FMAVIEW.T90_VIEW T, EUROBS.MASAS M1 WHERE T.T90_CO = '001' AND T.T90_CO = M1.G01_DBKEY (+) AND M1.MASAS_REC_NUMBER (+) = '11'", "1")>
    <InlineData("SELECT NVL(MAX(T55_DESCRIPTION), 'none') FROM FMAVIEW.T90_VIEW W, FMAVIEW.T55_VIEW_ALL_CO WHERE W.T90_CO = T55_CO (+) AND '00' = T55_SHORT_CODE (+)", "Euro")>
    <InlineData("SELECT CAST(SUBSTR('X042', 2, 3) AS NUMERIC) + CAST('1' AS NUMERIC(3)) FROM DUAL", "43")>
    <InlineData("SELECT LTrim(To_Char((To_Number(Substr('000041XYZ', 1, 6)) + 1), '000000')) FROM DUAL", "000042")>
    <InlineData("SELECT TO_CHAR(NVL(TO_DATE(NULL), TO_DATE(TRANSLATE('B40131','ABCDE','01234'),'RRMMDD')), 'YYYYMMDD') FROM DUAL", "20140131")>
    <InlineData("SELECT TOP 1 [T90_COMPANY_NAME] FROM [FMAVIEW].[T90_VIEW] ORDER BY T90_CO", "Stand-in Company Ltd")>
    <InlineData("SELECT ISNULL(NULL, 'a') + '-' + SUBSTRING('xbc', 2, 2) + REPLICATE('9', LEN('ab  ')) FROM DUAL", "a-bc99")>
    <InlineData("SELECT TO_CHAR(CONVERT(datetime, '20' + SUBSTRING(PAR_DATA, 43, 2) + SUBSTRING(PAR_DATA, 41, 2) + SUBSTRING(PAR_DATA, 39, 2) + ' 00:00:00'), 'YYYYMMDD') FROM [EUROBS].[ESPPAR] WHERE PAR_DBKEY = '000080000101'", "20260101")>
    <InlineData("SELECT TO_DATE(TO_CHAR(TO_DATE('20240131','YYYYMMDD'), 'YYYYMMDD'), 'YYYYMMDD') - TO_DATE(TO_CHAR(TO_DATE('20240101','YYYYMMDD'), 'YYYYMMDD'), 'YYYYMMDD') FROM DUAL", "30")>
    <InlineData("SELECT CASE WHEN ABS(SYSDATE - DUE_DATE) BETWEEN 9000 AND 20000 THEN 'days' END FROM (SELECT TO_DATE('20000101','YYYYMMDD') AS DUE_DATE FROM DUAL) g04", "days")>
    <InlineData("SELECT COUNT(*) FROM ALL_TABLES WHERE OWNER = 'EUROBS' AND TABLE_NAME = 'FMA_LETTERHEADS'", "1")>
    Public Sub DialectRewritesRunOnMariaDB(sql As String, expected As String)
        Assert.Equal(expected, modDatabase.GetField(sql))
    End Sub

End Class
