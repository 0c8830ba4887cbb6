' Calls clsLog's non-public shared WriteToLog through reflection and checks that the temp-folder
' ValmeLinLog.txt then holds the given line after a date-time stamp.
Imports System.Reflection

Public Class clsLogTests
    <Fact>
    Public Sub WriteToLog_AppendsStampedLineToTempLog()
        Dim logFile As String = Path.GetTempPath & "\ValmeLinLog.txt"
        Dim writeToLog As MethodInfo = GetType(ValmeLin.clsLog).GetMethod("WriteToLog", BindingFlags.Static Or BindingFlags.NonPublic)
        ' The fresh Guid keeps the marker unique, so a line left in the log by an earlier run
        ' cannot satisfy the match.
        Dim marker As String = "test line " & Guid.NewGuid.ToString
        writeToLog.Invoke(Nothing, New Object() {marker})
        Dim text As String = File.ReadAllText(logFile)
        Assert.Matches("\d{4}-\d{2}-\d{2} \d{2}:\d{2}:\d{2} - " & marker, text)
    End Sub
End Class
