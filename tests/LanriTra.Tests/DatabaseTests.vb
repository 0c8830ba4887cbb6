Imports LanriTra

''' <summary>
''' modDatabase's error path, as the jobs rely on it, against the database that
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

End Class
