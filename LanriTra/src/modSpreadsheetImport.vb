Module modSpreadsheetImport
    Structure XLSheetInfo
        ''' <summary>
        ''' Row where this sheet's data begins, stored as given with no range check.
        ''' </summary>
        Public intStartRow As Integer
        Public XLSheet As C1.C1Excel.XLSheet
        ''' <summary>
        ''' A default instance skips this, leaving intStartRow zero and XLSheet Nothing.
        ''' </summary>
        Public Sub New(StartRow As Integer, Sheet As C1.C1Excel.XLSheet)
            intStartRow = StartRow
            XLSheet = Sheet
        End Sub
    End Structure
End Module
