''' <summary>
''' Wraps the module-level export so the caller gets an event once the spreadsheet is built, and any
''' failure is shown to the user instead of being thrown.
''' </summary>
Friend Class clsExcel

    ''' <summary>
    ''' Raised only after a successful export; ExcelApp is passed by reference, so a handler can
    ''' replace the object that row 1 is then selected on and that Finally releases.
    ''' </summary>
    Public Event SpreadSheetComplete(ByRef ExcelApp As Object)

    Public Sub SendFlexGridToExcel(ByRef fg() As C1.Win.C1FlexGrid.C1FlexGrid, ByRef headings(,) As String, Optional ByRef IncHeadings As Boolean = True, Optional ByRef IncIndents As Boolean = False, Optional ByRef IncHeadingsOnFirstSheetOnly As Boolean = False)
        ' Starts as Nothing and is handed to the export call; the late-bound Range call below
        ' relies on that call having set it, and any failure lands in the Catch.
        Dim ExcelApp As Object = Nothing
        Try

            modExcel.SendFlexGridToExcel(fg,
                                         headings,
                                         IncHeadings,
                                         IncIndents,
                                         IncHeadingsOnFirstSheetOnly,
                                         ExcelApp,
                                         "",
                                         "",
                                         "",
                                         Nothing,
                                         True,
                                         False,
                                         False,
                                         True,
                                         False,
                                         True,
                                         False,
                                         False,
                                         False)

            RaiseEvent SpreadSheetComplete(ExcelApp)
            ExcelApp.Range("1:1").Select()

        Catch ex As Exception
            modAppPublic.gTrace.TraceException(ex)
            modAppPublic.MsgBoxTJ("Failed to export. " & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, "", 0L, "", Nothing, CType(-1, MessageBoxDefaultButton))
        Finally
            ' Runs on success and on failure, so the Excel object is always released.
            releaseObject(ExcelApp)
        End Try
    End Sub

End Class
