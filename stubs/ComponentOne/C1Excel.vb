' Stand-in for ComponentOne C1.C1Excel (C1XLBook, XLSheet, XLCell): cannot be had here.
' Read-only: C1XLBook.Load reads an .xls or .xlsx workbook through the served NPOI package (the one
' the C1FlexGrid stand-in uses) and keeps each sheet's cell values (String, Double, Date, Boolean; Nothing when empty).
' Cells outside the used range read as empty. Only the members the code calls.
Imports System.ComponentModel
Imports System.IO
Imports NPOI.SS.UserModel

Namespace C1.C1Excel

    Public Class XLCell
        ''' <summary>
        ''' In this stub Value can only be read, unlike C1Excel, where XLCell.Value can also be set
        ''' to write the cell into the book.
        ''' </summary>
        Public ReadOnly Property Value As Object

        Friend Sub New(value As Object)
            Me.Value = If(TypeOf value Is DBNull, Nothing, value)
        End Sub
    End Class

    Public Class XLRowCollection
        Private ReadOnly mSheet As XLSheet

        Friend Sub New(sheet As XLSheet)
            mSheet = sheet
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return mSheet.RowList.Count
            End Get
        End Property
    End Class

    Public Class XLColumnCollection
        Private ReadOnly mSheet As XLSheet

        Friend Sub New(sheet As XLSheet)
            mSheet = sheet
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return mSheet.ColumnCount
            End Get
        End Property
    End Class

    Public Class XLSheet
        Friend ReadOnly RowList As New List(Of Object())
        Friend ColumnCount As Integer

        Public ReadOnly Property Name As String
        Public ReadOnly Property Rows As XLRowCollection
        Public ReadOnly Property Columns As XLColumnCollection

        Friend Sub New(name As String)
            Me.Name = name
            Rows = New XLRowCollection(Me)
            Columns = New XLColumnCollection(Me)
        End Sub

        ''' <summary>The cell at a zero-based row and column; outside the used range an empty cell.</summary>
        Default Public ReadOnly Property Item(row As Integer, col As Integer) As XLCell
            Get
                ' Outside the loaded range this stub returns a new empty cell that belongs to no
                ' sheet and leaves Rows.Count and Columns.Count unchanged, unlike C1Excel, where
                ' the indexer creates the missing cell and enlarges the sheet.
                If row < 0 OrElse row >= RowList.Count Then Return New XLCell(Nothing)
                Dim cells As Object() = RowList(row)
                If col < 0 OrElse col >= cells.Length Then Return New XLCell(Nothing)
                Return New XLCell(cells(col))
            End Get
        End Property
    End Class

    Public Class XLSheetCollection
        Inherits StandInCollection(Of XLSheet)

        Default Public Overloads ReadOnly Property Item(name As String) As XLSheet
            Get
                Return List.FirstOrDefault(Function(s) String.Equals(s.Name, name, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property
    End Class

    Public Class C1XLBook
        Inherits Component

        Public ReadOnly Property Sheets As New XLSheetCollection

        ''' <summary>Reads every sheet of an .xls or .xlsx file, replacing what the book held.</summary>
        Public Sub Load(fileName As String)
            Sheets.List.Clear()
            Using stream As FileStream = File.Open(fileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                Using book As IWorkbook = WorkbookFactory.Create(stream)
                    For i As Integer = 0 To book.NumberOfSheets - 1
                        Dim source As ISheet = book.GetSheetAt(i)
                        Dim sheet As New XLSheet(source.SheetName)
                        For r As Integer = 0 To source.LastRowNum
                            Dim row As IRow = source.GetRow(r)
                            Dim count As Integer = If(row Is Nothing, 0, Math.Max(0, CInt(row.LastCellNum)))
                            Dim cells(count - 1) As Object
                            For c As Integer = 0 To count - 1
                                cells(c) = CellValue(row.GetCell(c))
                            Next
                            sheet.RowList.Add(cells)
                            sheet.ColumnCount = Math.Max(sheet.ColumnCount, count)
                        Next
                        Sheets.List.Add(sheet)
                    Next
                End Using
            End Using
        End Sub

        Private Shared Function CellValue(cell As ICell) As Object
            If cell Is Nothing Then Return Nothing
            Dim kind As CellType = cell.CellType
            If kind = CellType.Formula Then kind = cell.CachedFormulaResultType
            Select Case kind
                Case CellType.String
                    Dim s As String = cell.StringCellValue
                    Return If(String.IsNullOrEmpty(s), Nothing, s)
                Case CellType.Numeric
                    If DateUtil.IsCellDateFormatted(cell) Then Return cell.DateCellValue
                    Return cell.NumericCellValue
                Case CellType.Boolean
                    Return cell.BooleanCellValue
                Case Else
                    Return Nothing
            End Select
        End Function
    End Class

End Namespace
