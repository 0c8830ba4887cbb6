''' <summary>
''' The sheet picker of the worksheet and fixed-asset imports (usWSOUpdate, ucFADataGrid): the
''' frmExcelSheets dialog, given the workbook's sheet names by Init and reporting the chosen sheet
''' by its index among them. DialogClosed comes from frmExcelSheets, raised on every close.
''' </summary>
Friend Class frmXLSheets
    Inherits frmExcelSheets

    ''' <summary>
    ''' Raised from the OK path only, with the index of the chosen name in the array given to Init.
    ''' </summary>
    Public Shadows Event SheetSelected(Sheet As Integer)

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Lists the sheet names in their order; the list's first entry is preselected when the form
    ''' loads.
    ''' </summary>
    Public Sub Init(ByVal Sheets() As String)
        lstXLSheets.Items.Clear()
        lstXLSheets.Items.AddRange(Sheets)
    End Sub

    Protected Overrides Sub OnSheetSelected()
        RaiseEvent SheetSelected(lstXLSheets.SelectedIndex)
    End Sub

End Class
