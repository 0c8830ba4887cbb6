Imports System.Data.Odbc
<Collection("gApp")>
Public Class DebugOdbc
    <Fact>
    Public Sub Run()
        Dim c As New OdbcConnection("Driver={MariaDB Unicode};Server=127.0.0.1;Port=3306;Database=FMA;Uid=<DB_USER_HPUX>;Pwd=<DB_PASSWORD>;OPTION=67108866;")
        c.Open()
        Dim cmd As New OdbcCommand("START TRANSACTION;" & vbLf & " UPDATE FMAIF.SALES_INVOICES SET STATUS = ? WHERE INVOICE_ID IN (9001);" & vbLf & " UPDATE FMAIF.SALES_INVOICE_LINES SET STATUS = ? WHERE INVOICE_ID IN (9001);" & vbLf & " COMMIT" & vbLf, c)
        cmd.Parameters.AddWithValue("@a", 7)
        cmd.Parameters.AddWithValue("@b", 7)
        Dim n As Integer = 0
        Dim v = 7
        Using r = cmd.ExecuteReader()
            n = 1
            While r.NextResult() : n += 1 : End While
            Console.WriteLine("results " & n & " affected " & r.RecordsAffected)
        End Using
        Dim c2 As New OdbcConnection("Driver={MariaDB Unicode};Server=127.0.0.1;Port=3306;Database=FMA;Uid=<DB_USER_HPUX>;Pwd=<DB_PASSWORD>;OPTION=67108866;") : c2.Open()
        Console.WriteLine("trx " & New OdbcCommand("SELECT COUNT(*) FROM information_schema.innodb_trx", c2).ExecuteScalar())
        Console.WriteLine("status " & New OdbcCommand("SELECT STATUS FROM FMAIF.SALES_INVOICES WHERE INVOICE_ID=9001", c2).ExecuteScalar())
    End Sub
End Class
