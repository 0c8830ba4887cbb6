' Stand-in for ComponentOne C1FlexGrid: the Designer's ColumnInfo/StyleInfo strings, and loading and
' saving the grid as a spreadsheet (LoadExcel, LoadExcelSheetNames, SaveGrid) through NPOI (.xls and
' .xlsx) or as tab-separated text (see C1FlexGrid.vb). Written from the callers; see the README.
Imports System.IO
Imports NPOI.SS.UserModel

Namespace C1.Win.C1FlexGrid

    Partial Public Class C1FlexGrid

#Region " Designer strings "
        Private mColumnInfo As String = ""
        Private mStyleInfo As String = ""

        ''' <summary>
        ''' The Designer's column layout: "count,fixed,...,Columns:" then, tab-separated, "index{Width:72;Name:"x";
        ''' Caption:"y";Visible:False;DataType:System.String;TextAlign:LeftCenter;Style:"...";StyleFixed:"...";}".
        ''' </summary>
        Public Property ColumnInfo As String
            Get
                ' In this stub the getter returns the last string assigned, so columns added,
                ' resized or renamed later are not reflected, unlike C1FlexGrid, whose ColumnInfo
                ' describes the grid's current column layout.
                Return mColumnInfo
            End Get
            Set(value As String)
                mColumnInfo = If(value, "")
                Dim at As Integer = mColumnInfo.IndexOf("Columns:", StringComparison.Ordinal)
                Dim head() As String = If(at >= 0, mColumnInfo.Substring(0, at), mColumnInfo).Split(","c)
                Dim n As Integer
                If head.Length > 0 AndAlso Integer.TryParse(head(0), n) Then SetColCount(n)
                If head.Length > 1 AndAlso Integer.TryParse(head(1), n) Then mCols.Fixed = n
                If at < 0 Then Return
                For Each entry As String In mColumnInfo.Substring(at + 8).Split(ControlChars.Tab)
                    Dim brace As Integer = entry.IndexOf("{"c)
                    Dim index As Integer
                    If brace <= 0 OrElse Not Integer.TryParse(entry.Substring(0, brace), index) OrElse index >= mCols.Count Then Continue For
                    Dim body As String = entry.Substring(brace + 1).TrimEnd("}"c)
                    Dim c As Column = mCols(index)
                    For Each kv In SplitDefinition(body)
                        Try
                            Select Case kv.Key.ToLowerInvariant
                                Case "width" : c.Width = CInt(kv.Value)
                                Case "name" : c.Name = kv.Value
                                Case "caption" : c.Caption = kv.Value
                                Case "visible" : c.Visible = CBool(kv.Value)
                                Case "allowediting" : c.AllowEditing = CBool(kv.Value)
                                Case "allowsorting" : c.AllowSorting = CBool(kv.Value)
                                Case "allowmerging" : c.AllowMerging = CBool(kv.Value)
                                Case "format" : c.Format = kv.Value
                                Case "combolist" : c.ComboList = kv.Value
                                Case "datatype" : c.DataType = Type.GetType(kv.Value)
                                Case "textalign" : c.TextAlign = CType([Enum].Parse(GetType(TextAlignEnum), kv.Value, True), TextAlignEnum)
                                Case "textalignfixed" : c.TextAlignFixed = CType([Enum].Parse(GetType(TextAlignEnum), kv.Value, True), TextAlignEnum)
                                Case "style" : c.Style.ParseDefinition(kv.Value)
                                Case "stylefixed" : c.StyleFixed.ParseDefinition(kv.Value)
                            End Select
                        Catch ex As Exception
                            ' A setting this stand-in cannot read is left as it was.
                        End Try
                    Next
                Next
            End Set
        End Property

        ''' <summary>The Designer's styles: tab-separated "Name{BackColor:...;Font:...;TextAlign:...;}" entries.</summary>
        Public Property StyleInfo As String
            Get
                ' In this stub the getter returns the last string assigned, so styles added or
                ' changed later through the grid are not reflected, unlike C1FlexGrid, whose
                ' StyleInfo describes the grid's current styles.
                Return mStyleInfo
            End Get
            Set(value As String)
                mStyleInfo = If(value, "")
                For Each entry As String In mStyleInfo.Split(ControlChars.Tab)
                    Dim brace As Integer = entry.IndexOf("{"c)
                    If brace <= 0 Then Continue For
                    Dim name As String = entry.Substring(0, brace).Trim
                    Dim st As CellStyle = If(mStyles(name), mStyles.Add(name))
                    st.ParseDefinition(entry.Substring(brace + 1).TrimEnd("}"c, ControlChars.Cr, ControlChars.Lf))
                Next
                Invalidate()
            End Set
        End Property

        ''' <summary>Splits "Key:Value;Key:"quoted; value";" into pairs.</summary>
        Friend Shared Function SplitDefinition(body As String) As List(Of KeyValuePair(Of String, String))
            Dim result As New List(Of KeyValuePair(Of String, String))
            Dim i As Integer = 0
            While i < body.Length
                Dim colon As Integer = body.IndexOf(":"c, i)
                If colon < 0 Then Exit While
                Dim key As String = body.Substring(i, colon - i).Trim
                Dim value As String
                Dim j As Integer = colon + 1
                If j < body.Length AndAlso body(j) = """"c Then
                    Dim close As Integer = body.IndexOf(""""c, j + 1)
                    If close < 0 Then close = body.Length
                    value = body.Substring(j + 1, close - j - 1)
                    i = body.IndexOf(";"c, Math.Min(close, body.Length))
                    i = If(i < 0, body.Length, i + 1)
                Else
                    Dim semi As Integer = body.IndexOf(";"c, j)
                    If semi < 0 Then semi = body.Length
                    value = body.Substring(j, semi - j)
                    i = semi + 1
                End If
                If key.Length > 0 Then result.Add(New KeyValuePair(Of String, String)(key, value.Trim))
            End While
            Return result
        End Function
#End Region

#Region " Spreadsheets "
        Private Shared Function OpenWorkbook(fileName As String) As IWorkbook
            Using fs As New FileStream(fileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                Return WorkbookFactory.Create(fs)
            End Using
        End Function

        ''' <summary>The names of the workbook's sheets.</summary>
        Public Function LoadExcelSheetNames(fileName As String) As String()
            Dim wb As IWorkbook = OpenWorkbook(fileName)
            Dim names(wb.NumberOfSheets - 1) As String
            For i As Integer = 0 To wb.NumberOfSheets - 1
                names(i) = wb.GetSheetName(i)
            Next
            Return names
        End Function

        Public Sub LoadExcel(fileName As String)
            LoadExcel(fileName, Nothing)
        End Sub
        ''' <summary>
        ''' Loads a sheet (the first when none is named) into the grid's scrollable cells: the fixed rows and
        ''' columns stay, sheet cell (0,0) lands in the first scrollable cell, and the grid is sized to the sheet.
        ''' </summary>
        Public Sub LoadExcel(fileName As String, sheetName As String)
            FinishEditing(True)
            If mView IsNot Nothing Then DataSource = Nothing
            Dim wb As IWorkbook = OpenWorkbook(fileName)
            Dim sh As ISheet = If(String.IsNullOrEmpty(sheetName), wb.GetSheetAt(0), wb.GetSheet(sheetName))
            If sh Is Nothing Then Throw New ArgumentException("Sheet '" & sheetName & "' not found.", NameOf(sheetName))
            Dim lastRow As Integer = -1, lastCol As Integer = -1
            For r As Integer = 0 To sh.LastRowNum
                Dim xr As IRow = sh.GetRow(r)
                If xr Is Nothing OrElse xr.LastCellNum <= 0 Then Continue For
                lastRow = r
                lastCol = Math.Max(lastCol, xr.LastCellNum - 1)
            Next
            Dim fr As Integer = mRows.Fixed, fc As Integer = mCols.Fixed
            ' The scrollable cells are emptied, then sized to the sheet.
            SetRowCount(fr)
            SetRowCount(fr + lastRow + 1)
            SetColCount(fc + lastCol + 1)
            For Each c As Column In mCols.List
                c.Field = Nothing
            Next
            Dim fmt As New DataFormatter
            For r As Integer = 0 To lastRow
                Dim xr As IRow = sh.GetRow(r)
                If xr Is Nothing Then Continue For
                For c As Integer = 0 To lastCol
                    Dim cell As ICell = xr.GetCell(c)
                    If cell Is Nothing Then Continue For
                    Dim v As Object = CellValue(cell, cell.CellType, fmt)
                    If v IsNot Nothing Then mRows(fr + r).Values(mCols(fc + c)) = v
                Next
            Next
            mRow = If(mRows.Count > fr, fr, -1) : mRowSel = mRow
            LayoutChanged()
        End Sub
        Private Shared Function CellValue(cell As ICell, type As CellType, fmt As DataFormatter) As Object
            Select Case type
                Case CellType.Numeric
                    If DateUtil.IsCellDateFormatted(cell) Then Return cell.DateCellValue
                    Return cell.NumericCellValue
                Case CellType.String
                    Dim s As String = cell.StringCellValue
                    Return If(String.IsNullOrEmpty(s), Nothing, s)
                Case CellType.Boolean
                    Return cell.BooleanCellValue
                Case CellType.Formula
                    Return CellValue(cell, cell.CachedFormulaResultType, fmt)
                Case CellType.Blank
                    Return Nothing
            End Select
            Return fmt.FormatCellValue(cell)
        End Function

        Public Sub SaveGrid(fileName As String, format As FileFormatEnum)
            SaveGrid(fileName, format, FileFlags.None)
        End Sub
        ''' <summary>
        ''' Saves the grid's cells (the fixed ones too with IncludeFixedCells): Excel as .xls, or .xlsx with
        ''' OpenXml; the text formats (and Binary, which this stand-in writes as tab-separated text) one line a row,
        ''' TextCustom with the first character of ClipSeparators between the cells.
        ''' </summary>
        Public Sub SaveGrid(fileName As String, format As FileFormatEnum, flags As FileFlags)
            FinishEditing(False)
            Dim r0 As Integer = If((flags And FileFlags.IncludeFixedCells) <> 0, 0, mRows.Fixed)
            Dim c0 As Integer = If((flags And FileFlags.IncludeFixedCells) <> 0, 0, mCols.Fixed)
            Dim visibleOnly As Boolean = (flags And FileFlags.VisibleOnly) <> 0
            If format = FileFormatEnum.Excel Then
                Dim wb As IWorkbook
                If (flags And FileFlags.OpenXml) <> 0 OrElse fileName.EndsWith(".xlsx", StringComparison.OrdinalIgnoreCase) Then
                    wb = New NPOI.XSSF.UserModel.XSSFWorkbook()
                Else
                    wb = New NPOI.HSSF.UserModel.HSSFWorkbook()
                End If
                Dim sh As ISheet = wb.CreateSheet(If(String.IsNullOrEmpty(Name), "Sheet1", Name))
                Dim dateStyle As ICellStyle = wb.CreateCellStyle()
                dateStyle.DataFormat = wb.CreateDataFormat().GetFormat("dd/mm/yyyy")
                Dim xr As Integer = 0
                For r As Integer = r0 To mRows.Count - 1
                    If visibleOnly AndAlso Not mRows(r).IsShown Then Continue For
                    If mRows(r).mIsNew Then Continue For
                    Dim row As IRow = sh.CreateRow(xr)
                    Dim xc As Integer = 0
                    For c As Integer = c0 To mCols.Count - 1
                        If visibleOnly AndAlso Not mCols(c).Visible Then Continue For
                        Dim v As Object = GetData(r, c)
                        If v IsNot Nothing AndAlso Not IsDBNull(v) Then
                            Dim cell As ICell = row.CreateCell(xc)
                            If IsNumber(v) Then
                                cell.SetCellValue(Convert.ToDouble(v))
                            ElseIf TypeOf v Is Date Then
                                cell.SetCellValue(DirectCast(v, Date))
                                cell.CellStyle = dateStyle
                            ElseIf TypeOf v Is Boolean Then
                                cell.SetCellValue(CBool(v))
                            Else
                                cell.SetCellValue(v.ToString)
                            End If
                        End If
                        xc += 1
                    Next
                    xr += 1
                Next
                Using fs As New FileStream(fileName, FileMode.Create, FileAccess.Write)
                    wb.Write(fs)
                End Using
                Return
            End If
            Dim sep As String = If(format = FileFormatEnum.TextComma, ",", vbTab)
            If format = FileFormatEnum.TextCustom AndAlso Not String.IsNullOrEmpty(ClipSeparators) Then sep = ClipSeparators.Substring(0, 1)
            Using w As New StreamWriter(fileName, False, System.Text.Encoding.UTF8)
                For r As Integer = r0 To mRows.Count - 1
                    If (visibleOnly AndAlso Not mRows(r).IsShown) OrElse mRows(r).mIsNew Then Continue For
                    Dim parts As New List(Of String)
                    For c As Integer = c0 To mCols.Count - 1
                        If visibleOnly AndAlso Not mCols(c).Visible Then Continue For
                        parts.Add(GetDataDisplay(r, c).Replace(sep, " ").Replace(vbCrLf, " ").Replace(vbLf, " "))
                    Next
                    w.WriteLine(String.Join(sep, parts))
                Next
            End Using
        End Sub
#End Region

    End Class

End Namespace
