' Stand-in for Microsoft Excel (ProgId "Excel.Application"), which cannot be had here. Only the members
' the code calls (LanriTra modExcel). Workbooks are read and written with NPOI (.xls and .xlsx); a sheet
' keeps cell values, merged areas and its name, while formatting (fonts, colours, borders, widths) is
' accepted and not kept. Excel counts as installed when the setting COMSERVERS_EXCEL_DIR names a folder;
' a workbook that is only shown to the user (Visible = True) is written there as an .xlsx file.
Imports System.IO
Imports System.Runtime.InteropServices
Imports NPOI.SS.UserModel
Imports NPOI.SS.Util

Namespace Excel

	<ProgId("Excel.Application")>
	Public Class Application
		Private ReadOnly mstrShowFolder As String
		Friend ReadOnly OpenBooks As New List(Of Workbook)
		Private mobjActive As Workbook
		Private mblnVisible As Boolean

		Public Property DisplayAlerts As Boolean = True
		Public Property WindowState As Integer = -4143
		Public Property UserControl As Boolean
		''' <summary>
		''' Both values are fixed and read-only in this stub, unlike Excel, where they follow the
		''' application's standard font setting and can be changed.
		''' </summary>
		Public ReadOnly Property StandardFont As String = "Calibri"
		Public ReadOnly Property StandardFontSize As Double = 11
		Public ReadOnly Property ActiveWindow As New Window

		Public Sub New()
			mstrShowFolder = MailFile.MailFolder("COMSERVERS_EXCEL_DIR")
			If mstrShowFolder Is Nothing Then Throw New COMException("Excel is not installed (COMSERVERS_EXCEL_DIR is not set).")
		End Sub

		Public ReadOnly Property Version As String
			Get
				' Always "16.0" in this stub, whatever is installed, unlike Excel, which reports
				' its own version.
				Return "16.0"
			End Get
		End Property

		''' <summary>The open workbooks, or with Index the one at that place (from 1) or of that name.</summary>
		Public ReadOnly Property Workbooks(Optional ByVal Index As Object = Nothing) As Object
			Get
				If Index Is Nothing Then Return New Global.Excel.Workbooks(Me)
				Return New Global.Excel.Workbooks(Me).Item(Index)
			End Get
		End Property

		Public Property ActiveWorkbook As Workbook
			Get
				Return mobjActive
			End Get
			Friend Set(value As Workbook)
				mobjActive = value
			End Set
		End Property

		''' <summary>Showing Excel hands the active workbook to the user: it is written to the folder of the setting.</summary>
		Public Property Visible As Boolean
			Get
				Return mblnVisible
			End Get
			Set(value As Boolean)
				mblnVisible = value
				If value AndAlso mobjActive IsNot Nothing Then
					Directory.CreateDirectory(mstrShowFolder)
					mobjActive.Write(Path.Combine(mstrShowFolder, Format(Now, "yyyyMMdd-HHmmss") & "-" & Guid.NewGuid.ToString("N").Substring(0, 6) & ".xlsx"), 51)
				End If
			End Set
		End Property

		Friend Sub Closed(ByVal Book As Workbook)
			OpenBooks.Remove(Book)
			If mobjActive Is Book Then mobjActive = OpenBooks.LastOrDefault
		End Sub

		Friend Sub Added(ByVal Book As Workbook)
			OpenBooks.Add(Book)
			mobjActive = Book
		End Sub

		Public Sub Quit()
			' In this stub every open workbook is dropped unsaved and without a prompt, unlike
			' Excel, which asks about unsaved changes while DisplayAlerts is True.
			OpenBooks.Clear()
			mobjActive = Nothing
		End Sub
	End Class

	Public Class Window
		Public Property DisplayGridlines As Boolean = True
	End Class

	Public Class Workbooks
		Private ReadOnly mobjApp As Application

		Friend Sub New(ByVal App As Application)
			mobjApp = App
		End Sub

		Public ReadOnly Property Count As Integer
			Get
				Return mobjApp.OpenBooks.Count
			End Get
		End Property

		Default Public ReadOnly Property Item(ByVal Index As Object) As Workbook
			Get
				If TypeOf Index Is String Then Return mobjApp.OpenBooks.First(Function(b) String.Equals(b.Name, CStr(Index), StringComparison.OrdinalIgnoreCase))
				Return mobjApp.OpenBooks(CInt(Index) - 1)
			End Get
		End Property

		''' <summary>Opens a workbook file; a file that is open already gives that workbook again.</summary>
		Public Function Open(ByVal Filename As String, Optional ByVal AddToMru As Object = Nothing) As Workbook
			Dim strFull As String = Path.GetFullPath(Filename)
			Dim objBook As Workbook = mobjApp.OpenBooks.FirstOrDefault(Function(b) b.FullName = strFull)
			If objBook Is Nothing Then
				objBook = Workbook.Read(mobjApp, strFull)
				mobjApp.Added(objBook)
			Else
				mobjApp.ActiveWorkbook = objBook
			End If
			Return objBook
		End Function
	End Class

	Public Class Workbook
		Public ReadOnly Property Application As Application
		Public Property FullName As String = ""
		Friend ReadOnly SheetList As New List(Of Worksheet)
		Private ReadOnly mobjProperties As New DocumentProperties

		Friend Sub New(ByVal App As Application)
			Application = App
		End Sub

		Public ReadOnly Property Name As String
			Get
				' An unsaved workbook is named after its place in the open list in this stub,
				' unlike Excel, whose BookN number counts up for each new workbook in the session.
				Return If(FullName.Length = 0, "Book" & (Application.OpenBooks.IndexOf(Me) + 1), Path.GetFileName(FullName))
			End Get
		End Property

		''' <summary>The sheets, or with Index the one at that place (from 1) or of that name.</summary>
		Public ReadOnly Property Sheets(Optional ByVal Index As Object = Nothing) As Object
			Get
				If Index Is Nothing Then Return New Global.Excel.Sheets(Me)
				Return New Global.Excel.Sheets(Me).Item(Index)
			End Get
		End Property

		Public ReadOnly Property Worksheets(Optional ByVal Index As Object = Nothing) As Object
			Get
				Return Sheets(Index)
			End Get
		End Property

		Public Function CustomDocumentProperties() As DocumentProperties
			Return mobjProperties
		End Function

		Public Sub Activate()
			Application.ActiveWorkbook = Me
		End Sub

		''' <summary>
		''' Empty in this stub: the workbook is not protected, unlike Excel, which locks its
		''' structure.
		''' </summary>
		Public Sub Protect()
		End Sub

		''' <summary>FileFormat 51 (xlOpenXMLWorkbook) writes .xlsx, -4143 (xlNormal) or 56 .xls; without it the
		''' extension decides.</summary>
		Public Sub SaveAs(ByVal Filename As String, Optional ByVal FileFormat As Object = Nothing)
			Dim intFormat As Integer = If(FileFormat Is Nothing, If(Filename.EndsWith(".xls", StringComparison.OrdinalIgnoreCase), 56, 51), CInt(FileFormat))
			Write(Filename, intFormat)
			FullName = Path.GetFullPath(Filename)
		End Sub

		Public Sub Close(Optional ByVal SaveChanges As Object = Nothing)
			' Without SaveChanges the workbook is closed unsaved and without a prompt in this
			' stub, unlike Excel, which asks about unsaved changes while DisplayAlerts is True.
			If SaveChanges IsNot Nothing AndAlso CBool(SaveChanges) AndAlso FullName.Length > 0 Then SaveAs(FullName)
			Application.Closed(Me)
		End Sub

		Friend Shared Function Read(ByVal App As Application, ByVal Filename As String) As Workbook
			Dim objBook As New Workbook(App) With {.FullName = Filename}
			Using fs As New FileStream(Filename, FileMode.Open, FileAccess.Read)
				Dim wb As IWorkbook = WorkbookFactory.Create(fs)
				For s As Integer = 0 To wb.NumberOfSheets - 1
					Dim ws As ISheet = wb.GetSheetAt(s)
					Dim objSheet As New Worksheet(objBook, ws.SheetName)
					For Each row As IRow In ws
						For Each cell As ICell In row.Cells
							objSheet.SetValue(cell.RowIndex + 1, cell.ColumnIndex + 1, CellValue(cell, cell.CellType))
						Next
					Next
					For m As Integer = 0 To ws.NumMergedRegions - 1
						Dim a As CellRangeAddress = ws.GetMergedRegion(m)
						objSheet.Merged.Add(New Rectangle(a.FirstColumn + 1, a.FirstRow + 1, a.LastColumn - a.FirstColumn + 1, a.LastRow - a.FirstRow + 1))
					Next
					objBook.SheetList.Add(objSheet)
				Next
			End Using
			Return objBook
		End Function

		Private Shared Function CellValue(ByVal Cell As ICell, ByVal Type As CellType) As Object
			Select Case Type
				Case CellType.Numeric
					If DateUtil.IsCellDateFormatted(Cell) Then Return Cell.DateCellValue
					Return Cell.NumericCellValue
				Case CellType.String
					Return Cell.StringCellValue
				Case CellType.Boolean
					Return Cell.BooleanCellValue
				Case CellType.Formula
					' Only the cached result of a formula is read in this stub, so a file that is
					' read and written again loses its formulas, unlike Excel, which keeps them.
					Return CellValue(Cell, Cell.CachedFormulaResultType)
				Case Else
					Return Nothing
			End Select
		End Function

		Friend Sub Write(ByVal Filename As String, ByVal FileFormat As Integer)
			' Any FileFormat other than 51, such as a CSV or PDF code, writes an .xls workbook in
			' this stub, unlike Excel, which writes the format asked for.
			Dim wb As IWorkbook = If(FileFormat = 51, CType(New NPOI.XSSF.UserModel.XSSFWorkbook, IWorkbook), New NPOI.HSSF.UserModel.HSSFWorkbook)
			Dim objDateStyle As ICellStyle = wb.CreateCellStyle
			objDateStyle.DataFormat = wb.CreateDataFormat.GetFormat("yyyy-mm-dd hh:mm")
			For Each objSheet As Worksheet In SheetList
				Dim ws As ISheet = wb.CreateSheet(objSheet.Name)
				For Each kv As KeyValuePair(Of Long, Object) In objSheet.Values.OrderBy(Function(v) v.Key)
					If kv.Value Is Nothing Then Continue For
					Dim intRow As Integer = CInt(kv.Key >> 16) - 1
					Dim cell As ICell = If(ws.GetRow(intRow), ws.CreateRow(intRow)).CreateCell(CInt(kv.Key And &HFFFF) - 1)
					Select Case True
						Case TypeOf kv.Value Is Boolean
							cell.SetCellValue(CBool(kv.Value))
						Case TypeOf kv.Value Is Date
							cell.SetCellValue(CDate(kv.Value))
							cell.CellStyle = objDateStyle
						Case TypeOf kv.Value Is String
							cell.SetCellValue(CStr(kv.Value))
						Case IsNumeric(kv.Value)
							cell.SetCellValue(CDbl(kv.Value))
						Case Else
							cell.SetCellValue(CStr(kv.Value))
					End Select
				Next
				For Each r As Rectangle In objSheet.Merged
					If r.Width > 1 OrElse r.Height > 1 Then ws.AddMergedRegion(New CellRangeAddress(r.Top - 1, r.Bottom - 2, r.Left - 1, r.Right - 2))
				Next
			Next
			' Custom document properties are written only to .xlsx in this stub and are lost in
			' .xls, unlike Excel, which keeps them in both.
			If FileFormat = 51 Then
				For Each objProperty As DocumentProperty In mobjProperties.List
					CType(wb, NPOI.XSSF.UserModel.XSSFWorkbook).GetProperties.CustomProperties.AddProperty(objProperty.Name, CStr(objProperty.Value))
				Next
			End If
			If wb.NumberOfSheets = 0 Then wb.CreateSheet("Sheet1")
			Using fs As New FileStream(Filename, FileMode.Create, FileAccess.Write)
				wb.Write(fs)
			End Using
		End Sub
	End Class

	Public Class Sheets
		Private ReadOnly mobjBook As Workbook

		Friend Sub New(ByVal Book As Workbook)
			mobjBook = Book
		End Sub

		Public ReadOnly Property Count As Integer
			Get
				Return mobjBook.SheetList.Count
			End Get
		End Property

		Default Public ReadOnly Property Item(ByVal Index As Object) As Worksheet
			Get
				If TypeOf Index Is String Then Return mobjBook.SheetList.First(Function(s) String.Equals(s.Name, CStr(Index), StringComparison.OrdinalIgnoreCase))
				Return mobjBook.SheetList(CInt(Index) - 1)
			End Get
		End Property
	End Class

	Public Class DocumentProperties
		Implements IEnumerable
		Friend ReadOnly List As New List(Of DocumentProperty)

		Public Sub Add(ByVal Name As String, ByVal LinkToContent As Boolean, Optional ByVal Type As Object = Nothing, Optional ByVal Value As Object = Nothing)
			List.Add(New DocumentProperty(Me) With {.Name = Name, .Value = Value})
		End Sub

		Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
			Return List.ToList.GetEnumerator
		End Function
	End Class

	Public Class DocumentProperty
		Private ReadOnly mobjOwner As DocumentProperties
		Public Property Name As String
		Public Property Value As Object

		Friend Sub New(ByVal Owner As DocumentProperties)
			mobjOwner = Owner
		End Sub

		Public Sub Delete()
			mobjOwner.List.Remove(Me)
		End Sub
	End Class

	Public Class Worksheet
		Private mobjBook As Workbook
		Public Property Name As String
		''' <summary>Cell values by (row &lt;&lt; 16) + column, both from 1.</summary>
		Friend Values As New Dictionary(Of Long, Object)
		Friend Merged As New List(Of Rectangle)

		Friend Sub New(ByVal Book As Workbook, ByVal SheetName As String)
			mobjBook = Book
			Name = SheetName
		End Sub

		Public ReadOnly Property Parent As Workbook
			Get
				Return mobjBook
			End Get
		End Property

		Friend Function GetValue(ByVal Row As Integer, ByVal Col As Integer) As Object
			Dim objValue As Object = Nothing
			Values.TryGetValue((CLng(Row) << 16) + Col, objValue)
			Return objValue
		End Function

		Friend Sub SetValue(ByVal Row As Integer, ByVal Col As Integer, ByVal Value As Object)
			If Value Is Nothing OrElse (TypeOf Value Is String AndAlso CStr(Value).Length = 0) Then
				Values.Remove((CLng(Row) << 16) + Col)
			Else
				Values((CLng(Row) << 16) + Col) = Value
			End If
		End Sub

		''' <summary>All cells, or with Row and Col the one cell.</summary>
		Public ReadOnly Property Cells(Optional ByVal Row As Object = Nothing, Optional ByVal Col As Object = Nothing) As Range
			Get
				If Row Is Nothing Then Return New Range(Me, 1, 1, Global.Excel.Range.MAX_ROW, Global.Excel.Range.MAX_COL)
				Return New Range(Me, CInt(Row), CInt(Col), CInt(Row), CInt(Col))
			End Get
		End Property

		Public ReadOnly Property Columns(Optional ByVal Col As Object = Nothing) As Range
			Get
				If Col Is Nothing Then Return Cells
				Return New Range(Me, 1, CInt(Col), Global.Excel.Range.MAX_ROW, CInt(Col))
			End Get
		End Property

		Public ReadOnly Property Rows(Optional ByVal Row As Object = Nothing) As Range
			Get
				If Row Is Nothing Then Return Cells
				Return New Range(Me, CInt(Row), 1, CInt(Row), Global.Excel.Range.MAX_COL)
			End Get
		End Property

		''' <summary>Range(first cell, last cell), or Range("1:3") for whole rows, or Range("A1:B2").</summary>
		Public ReadOnly Property Range(ByVal Cell1 As Object, Optional ByVal Cell2 As Object = Nothing) As Range
			Get
				If TypeOf Cell1 Is String Then
					Dim strParts() As String = CStr(Cell1).Split(":"c)
					If IsNumeric(strParts(0)) Then Return New Range(Me, CInt(strParts(0)), 1, CInt(strParts(strParts.Length - 1)), Global.Excel.Range.MAX_COL)
					Dim objFirst As New CellReference(strParts(0))
					Dim objLast As New CellReference(strParts(strParts.Length - 1))
					Return New Range(Me, objFirst.Row + 1, objFirst.Col + 1, objLast.Row + 1, objLast.Col + 1)
				End If
				Dim a As Range = CType(Cell1, Range)
				Dim b As Range = If(Cell2 Is Nothing, a, CType(Cell2, Range))
				Return New Range(Me, Math.Min(a.Row, b.Row), Math.Min(a.Column, b.Column), Math.Max(a.LastRow, b.LastRow), Math.Max(a.LastColumn, b.LastColumn))
			End Get
		End Property

		''' <summary>Without a place, the copy becomes a new workbook of its own, which is then active.</summary>
		Public Sub Copy(Optional ByVal Before As Object = Nothing, Optional ByVal After As Object = Nothing)
			Dim objTarget As Worksheet = If(CType(After, Worksheet), CType(Before, Worksheet))
			Dim objBook As Workbook = If(objTarget Is Nothing, New Workbook(mobjBook.Application), objTarget.Parent)
			Dim objCopy As New Worksheet(objBook, Name) With {.Values = New Dictionary(Of Long, Object)(Values), .Merged = New List(Of Rectangle)(Merged)}
			PlaceIn(objCopy, objBook, Before, After)
			If objTarget Is Nothing Then mobjBook.Application.Added(objBook)
		End Sub

		''' <summary>Moves the sheet before or after a sheet of (perhaps) another workbook; a workbook left with
		''' no sheet is closed.</summary>
		Public Sub Move(Optional ByVal Before As Object = Nothing, Optional ByVal After As Object = Nothing)
			Dim objOld As Workbook = mobjBook
			objOld.SheetList.Remove(Me)
			mobjBook = CType(If(After, Before), Worksheet).Parent
			PlaceIn(Me, mobjBook, Before, After)
			If objOld.SheetList.Count = 0 Then objOld.Application.Closed(objOld)
			mobjBook.Activate()
		End Sub

		Private Shared Sub PlaceIn(ByVal Sheet As Worksheet, ByVal Book As Workbook, ByVal Before As Object, ByVal After As Object)
			If After IsNot Nothing Then
				Book.SheetList.Insert(Book.SheetList.IndexOf(CType(After, Worksheet)) + 1, Sheet)
			ElseIf Before IsNot Nothing Then
				Book.SheetList.Insert(Book.SheetList.IndexOf(CType(Before, Worksheet)), Sheet)
			Else
				Book.SheetList.Add(Sheet)
			End If
		End Sub

		Public Sub Activate()
			mobjBook.Activate()
		End Sub

		''' <summary>
		''' Empty in this stub: no sheet is selected or activated, unlike Excel.
		''' </summary>
		Public Sub [Select]()
		End Sub

		Public Sub Protect()
		End Sub

		''' <summary>Saves the whole workbook of the sheet.</summary>
		Public Sub SaveAs(ByVal Filename As String, Optional ByVal FileFormat As Object = Nothing)
			mobjBook.SaveAs(Filename, FileFormat)
		End Sub
	End Class

	''' <summary>A block of cells, rows and columns from 1. Formatting is accepted and not kept.</summary>
	Public Class Range
		Friend Const MAX_ROW As Integer = 1048576
		Friend Const MAX_COL As Integer = 16384
		Private ReadOnly mobjSheet As Worksheet
		Public ReadOnly Row As Integer
		Public ReadOnly Column As Integer
		Friend ReadOnly LastRow As Integer
		Friend ReadOnly LastColumn As Integer

		Public Property WrapText As Object
		Public Property HorizontalAlignment As Object
		Public Property NumberFormat As Object
		Public Property IndentLevel As Object
		Public ReadOnly Property Font As New Font
		Public ReadOnly Property Interior As New Interior

		Friend Sub New(ByVal Sheet As Worksheet, ByVal Row1 As Integer, ByVal Col1 As Integer, ByVal Row2 As Integer, ByVal Col2 As Integer)
			mobjSheet = Sheet
			Row = Row1
			Column = Col1
			LastRow = Row2
			LastColumn = Col2
		End Sub

		''' <summary>The value of the first cell; setting it fills every cell of the block.</summary>
		Public Property Value As Object
			Get
				' Only the first cell's value is returned in this stub, even for a block of many
				' cells, unlike Excel, which returns a two-dimensional array for such a range.
				Return mobjSheet.GetValue(Row, Column)
			End Get
			Set(value As Object)
				For r As Integer = Row To LastRow
					For c As Integer = Column To LastColumn
						mobjSheet.SetValue(r, c, value)
					Next
				Next
			End Set
		End Property

		Public ReadOnly Property Cells As Range
			Get
				Return Me
			End Get
		End Property

		Public ReadOnly Property EntireColumn As Range
			Get
				Return New Range(mobjSheet, 1, Column, MAX_ROW, LastColumn)
			End Get
		End Property

		Public ReadOnly Property EntireRow As Range
			Get
				Return New Range(mobjSheet, Row, 1, LastRow, MAX_COL)
			End Get
		End Property

		Public ReadOnly Property Borders(Optional ByVal Index As Object = Nothing) As Border
			Get
				Return New Border
			End Get
		End Property

		''' <summary>Merges the block with any merged area it overlaps; only the first cell keeps its value.</summary>
		Public Sub Merge()
			Dim objArea As New Rectangle(Column, Row, LastColumn - Column + 1, LastRow - Row + 1)
			Dim objOverlap As Rectangle
			Do
				objOverlap = mobjSheet.Merged.FirstOrDefault(Function(m) m.IntersectsWith(objArea))
				If objOverlap.IsEmpty Then Exit Do
				mobjSheet.Merged.Remove(objOverlap)
				objArea = Rectangle.Union(objArea, objOverlap)
			Loop
			For Each lngKey As Long In mobjSheet.Values.Keys.ToList
				Dim r As Integer = CInt(lngKey >> 16), c As Integer = CInt(lngKey And &HFFFF)
				If objArea.Contains(c, r) AndAlso Not (r = objArea.Top AndAlso c = objArea.Left) Then mobjSheet.Values.Remove(lngKey)
			Next
			mobjSheet.Merged.Add(objArea)
		End Sub

		''' <summary>Deletes whole columns (shifting left) or else whole rows (shifting up).</summary>
		Public Sub Delete(Optional ByVal Shift As Object = Nothing)
			' Shift is ignored in this stub: a block covering every row deletes whole columns and
			' any other block deletes its whole rows, unlike Excel, which can shift only the
			' block's own cells.
			If Row = 1 AndAlso LastRow = MAX_ROW Then
				ShiftCells(False, Column, -(LastColumn - Column + 1))
			Else
				ShiftCells(True, Row, -(LastRow - Row + 1))
			End If
		End Sub

		''' <summary>Inserts as many whole rows as the block has, pushing the rows below down (xlDown).</summary>
		Public Sub Insert(Optional ByVal Shift As Object = Nothing, Optional ByVal CopyOrigin As Object = Nothing)
			' Shift and CopyOrigin are ignored in this stub, and whole rows are always inserted,
			' unlike Excel, which can shift only the block's own cells down or to the right.
			ShiftCells(True, Row, LastRow - Row + 1)
		End Sub

		''' <summary>Moves the cells at or past From by Count rows (or columns); a deletion drops the cells it covers.</summary>
		Private Sub ShiftCells(ByVal Rows As Boolean, ByVal From As Integer, ByVal Count As Integer)
			Dim objMoved As New Dictionary(Of Long, Object)
			For Each kv As KeyValuePair(Of Long, Object) In mobjSheet.Values
				Dim r As Integer = CInt(kv.Key >> 16), c As Integer = CInt(kv.Key And &HFFFF)
				Dim n As Integer = If(Rows, r, c)
				If n >= From Then
					If Count < 0 AndAlso n < From - Count Then Continue For
					n += Count
				End If
				objMoved((CLng(If(Rows, n, r)) << 16) + If(Rows, c, n)) = kv.Value
			Next
			mobjSheet.Values = objMoved
			Dim objAreas As New List(Of Rectangle)
			For Each m As Rectangle In mobjSheet.Merged
				Dim intStart As Integer = If(Rows, m.Top, m.Left)
				If Count < 0 AndAlso intStart >= From AndAlso intStart < From - Count Then Continue For
				If intStart >= From Then
					If Rows Then m.Offset(0, Count) Else m.Offset(Count, 0)
				End If
				objAreas.Add(m)
			Next
			mobjSheet.Merged = objAreas
		End Sub

		Public Sub ClearFormats()
		End Sub

		Public Sub AutoFit()
		End Sub

		Public Sub [Select]()
		End Sub

		Public Sub BorderAround(Optional ByVal LineStyle As Object = Nothing, Optional ByVal Weight As Object = Nothing)
		End Sub

		''' <summary>
		''' Empty in this stub: no cell comment is added, unlike Excel.
		''' </summary>
		Public Sub AddComment(Optional ByVal Text As Object = Nothing)
		End Sub
	End Class

	Public Class Font
		Public Property Name As Object
		Public Property Size As Object
		Public Property Color As Object
		Public Property Strikethrough As Object
	End Class

	Public Class Interior
		Public Property Color As Object
	End Class

	Public Class Border
		Public Property LineStyle As Object
	End Class

End Namespace
