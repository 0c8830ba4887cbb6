Imports Microsoft.VisualBasic
Imports System.IO

Public Class clsLog
	Friend Shared Sub WriteToLog(ByVal LogText As String)
		Dim LogFileName As String = Path.GetTempPath & "\ValmeLinLog.txt"
		' Prefixes each entry with a sortable 24-hour timestamp, such as 2024-01-05 14:03:09 -
		' text.
		LogText = Format(Now(), "yyyy-MM-dd HH:mm:ss") & " - " & LogText

		If File.Exists(LogFileName) = True Then
			Dim dtCreationTime As Date = File.GetCreationTime(LogFileName)
			' A log created over three months ago is deleted, so this entry starts a fresh file.
			If dtCreationTime < DateAdd(DateInterval.Month, -3, Now) Then
				File.Delete(LogFileName)
			Else
				' The separator goes before the entry, so the file never begins or ends with an
				' empty line.
				LogText = vbCrLf & LogText
			End If
		End If

		My.Computer.FileSystem.WriteAllText(LogFileName, LogText, True)
	End Sub
End Class
