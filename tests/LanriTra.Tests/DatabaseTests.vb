Imports LanriTra

''' <summary>
''' modDatabase's error path, as the jobs rely on it, and modAppPublic's VAT sum and VAT country, against the database that
''' stubs/Database/start-db.sh starts, with the host stand-in's application object.
''' </summary>
<Collection("gApp")>
Public Class DatabaseTests

    Public Sub New()
        modAppPublic.gApp = New FMAClient.clsFMACApp(New FMAClient.frmFMAClient(""))
    End Sub

    <Fact>
    Public Sub ExecuteSQLReturnsMinusOneAndTheMessageWhenTheStatementFails()
        Dim message As String = ""
        Assert.Equal(-1, modDatabase.ExecuteSQL("UPDATE EUROBS.NO_SUCH_TABLE SET X = 1", message))
        Assert.Contains("NO_SUCH_TABLE", message, StringComparison.OrdinalIgnoreCase)
    End Sub

    <Fact>
    Public Sub CalcVATKeepsTheCentsOfALargeAmount()
        ' 20% of 1,234,567.89 is 246,913.578; single precision gave 246,913.60.
        Assert.Equal(246913.58D, modAppPublic.CalcVAT(1234567.89D, 20))
    End Sub

    <Fact>
    Public Sub VATCountryCodeIsTheAskedCompanys()
        modDatabase.ExecuteSQL("INSERT INTO EUROBS.ESPG01 (G01_DBKEY, COUNTRY) VALUES ('002000000000', 'DE')")
        Try
            Assert.Equal("GB", modAppPublic.GetFMACompanyVATCountryCode("001"))
            Assert.Equal("DE", modAppPublic.GetFMACompanyVATCountryCode("002"))
        Finally
            modDatabase.ExecuteSQL("DELETE FROM EUROBS.ESPG01 WHERE G01_DBKEY = '002000000000'")
        End Try
    End Sub

End Class
