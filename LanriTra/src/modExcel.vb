Option Explicit On

Imports C1.Win.C1FlexGrid
Imports System.Runtime.InteropServices
Imports System.Threading
Imports System.Text

''' <summary>
''' Exports one or more FlexGrid controls into a single Excel workbook, one worksheet per grid. Each
''' grid is saved to a temporary Excel file, SendReportToExcel gathers those files into one
''' workbook, and SendFlexGridToExcel then formats every sheet. The formatting covers merged header
''' cells, number formats, indents or shading for node rows, row and column deletions, and heading
''' lines; after that it sets an optional custom property and either saves or shows Excel.
''' ExcelAvailable, ExcelVersion and GetNewExcelObject share the cached version in
''' mintExcelAvailable, so Excel is started only once to probe it. releaseObject frees the COM
''' references when the work is done.
''' </summary>
Module modExcel
	''' <summary>
	''' Cached probe result: zero until the first check, -1 when Excel could not be created,
	''' otherwise the major version number, such as 16.
	''' </summary>
	Private mintExcelAvailable As Integer

	' Excel - DO NOT CHANGE ANY bs...
	Private Const xlMaximized As Integer = -4137
	Private Const xlNormal As Integer = -4143
	Private Const xlContinuous As Integer = 1
	Private Const xlThin As Integer = 2
	Private Const xlHAlignCenter As Integer = -4108
	Public Const xlHAlignLeft As Integer = -4131
	Public Const xlHAlignRight As Integer = -4152
	Private Const xlInsideVertical As Integer = 11
	Private Const xlInsideHorizontal As Integer = 12
	Public Const xlDown As Integer = -4121
	Public Const xlToLeft As Integer = -4159
	Public Const xlToRight As Integer = -4161
	Public Const xlUp As Integer = -4162
	Private Const xlOpenXMLWorkbook As Integer = 51
	Private Const msoPropertyTypeString As Integer = 4

	Public Function ExcelAvailable() As Boolean
		Dim objExcel As Object

		' An Integer compared with Nothing is compared with zero, so this branch runs only until
		' the first probe stores a value.
		If mintExcelAvailable = Nothing Then
			' First time through - see what version is available and store
			' in mintExcelAvailable
			Try
				' Starting Excel through late binding is the only test of availability; any
				' creation failure is treated as "not installed".
				objExcel = CreateObject("Excel.Application")
			Catch ex As Exception
				objExcel = Nothing
			End Try

			If objExcel Is Nothing Then
				mintExcelAvailable = -1
				ExcelAvailable = False
			Else
				' Version text such as "16.0" becomes 16, and the probing instance is then closed
				' and released at once.
				mintExcelAvailable = CInt(Int(objExcel.Version))
				ExcelAvailable = True
				objExcel.Quit()
				releaseObject(objExcel)
			End If
		Else
			' A cached zero cannot reach this point, so one of these branches always sets the
			' result.
			If mintExcelAvailable > 0 Then
				ExcelAvailable = True
			ElseIf mintExcelAvailable = -1 Then
				ExcelAvailable = False
			End If
		End If

	End Function
	Public Function ExcelVersion(Optional ByVal SetCultureInfo As Boolean = False) As Integer
		Dim culture As System.Globalization.CultureInfo = Nothing

		' Switching to en-US only while the version is read makes a version text such as "16.0"
		' parse with the period as its decimal point, whatever the user's culture; the culture is
		' restored afterwards.
		If SetCultureInfo = True Then
			culture = System.Threading.Thread.CurrentThread.CurrentCulture
			System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
		End If

		If ExcelAvailable() Then
			ExcelVersion = mintExcelAvailable
		Else
			ExcelVersion = 0
		End If

		If SetCultureInfo = True Then
			System.Threading.Thread.CurrentThread.CurrentCulture = culture
		End If
	End Function
	''' <summary>
	''' Tries the version-specific ProgID first, then the default ProgID, and then every major
	''' version from 18 down to 8 except 13. The version that succeeds is written back into
	''' mintExcelAvailable. The result is Nothing when every attempt fails.
	''' </summary>
	Private Function GetNewExcelObject() As Object
		On Error Resume Next

		Dim objApp As Object
		Dim verMajor As Integer

		verMajor = ExcelVersion()

		If verMajor > 0 Then
			objApp = CreateObject("Excel.Application." & CStr(verMajor))
		Else
			objApp = Nothing
		End If

		' With On Error Resume Next, a failed CreateObject leaves Err set rather than throwing, so
		' both the object and Err.Number must be checked.
		If objApp Is Nothing Or Err.Number <> 0 Then
			Err.Clear()
			objApp = CreateObject("Excel.Application")
			If objApp Is Nothing Or Err.Number <> 0 Then
				Err.Clear()

				' Something went wrong, perhaps the default is set to an old version.
				' Loop through all versions until we find it or run out 
				For verMajor = 18 To 8 Step -1
					If verMajor <> 13 Then
						objApp = CreateObject("Excel.Application." & CStr(verMajor))
						If Err.Number <> 0 Then
							Err.Clear()
						Else
							mintExcelAvailable = verMajor
							Exit For
						End If
					End If
				Next verMajor
			Else
				mintExcelAvailable = CInt(Int(objApp.Version))
			End If
		End If
		GetNewExcelObject = objApp

	End Function
	''' <summary>
	''' Exports only the form's control named fgData. A hidden grid ends the search without any
	''' export.
	''' </summary>
	Public Sub ExportChildForm(ByVal f As System.Windows.Forms.Form)

		With f
			Dim i As Integer

			For i = 0 To .Controls.Count - 1
				If .Controls(i).Name = "fgData" Then
					Dim fg(0) As C1FlexGrid
					fg(0) = CType(.Controls(i), C1.Win.C1FlexGrid.C1FlexGrid)
					If Not fg(0).Visible Then Exit For
					Dim CreatedOn As Date
					' Three heading rows by one column: the form caption, an empty middle row that
					' appears as a blank line, and the creation stamp.
					Dim headings(2, 0) As String
					headings(0, 0) = f.Text
					CreatedOn = ServerDateTime
					headings(2, 0) = LGS("litCreatedOnAt", "Created on %1 at %2", TextSuffixes.tsNone, FormatDateTime(CreatedOn, DateFormat.ShortDate), FormatDateTime(CreatedOn, DateFormat.ShortTime), False, False, Nothing)
					' Sends a one-grid array with headings on, no indents, subtotals kept, and the
					' workbook shown rather than saved.
					SendFlexGridToExcel(fg, headings, True, False, False, Nothing, "", "", "", Nothing, True, False, False, False, False, True, False, False, False)

					Exit For
				End If
			Next i

		End With

	End Sub

	''' <summary>
	''' Grids and sheets are paired by position: fg(0) becomes sheet 1, and so on. Redraw is off on
	''' every grid and the thread culture is en-US for the whole export; both are restored near the
	''' end.
	''' </summary>
	Public Sub SendFlexGridToExcel(ByRef fg() As C1FlexGrid, ByRef headings(,) As String, _
	Optional ByRef IncHeadings As Boolean = True, _
	Optional ByRef IncIndents As Boolean = False, _
	Optional ByRef IncHeadingsOnFirstSheetOnly As Boolean = False, _
	Optional ByRef ExcelObject As Object = Nothing, _
	Optional Filename As String = "", _
	Optional PropName As String = "", _
	Optional PropValue As String = "", _
	Optional Comment() As String = Nothing, _
	Optional ApplyExcelStdFont As Boolean = True, _
	Optional ApplyStrikethrough As Boolean = False, _
	Optional ProtectWorkbook As Boolean = False, _
	Optional ByRef ExcelObjectRequired As Boolean = False, _
	Optional ByVal PreventAlerts As Boolean = False, _
	Optional ByVal IncSubtotals As Boolean = True, _
	Optional ByVal SubtotalsOnly As Boolean = False, _
	Optional ByVal IncShadedRows As Boolean = False, _
	Optional ByVal AllowWrap As Boolean = False)

		Dim i As Short

		Dim objApp As Object = New Object
		Dim objBook As Object = New Object
		Dim objSheet As Object = Nothing
		Dim objCell As Object = Nothing

		Dim strDiskFiles() As String
		Dim c As Integer
		Dim r As Integer
		Dim SubLevel As Integer
		Dim fg1 As C1flexGrid
		Dim Alignment As Integer
		Dim NumberFormat As String
		Dim WorksheetFormatSet As Boolean
		Dim DateFormat As String
		Dim saveculture As System.Globalization.CultureInfo
		Dim HeadingRow As Short
		Dim HeadingCol As Short

		Dim MoreThanMaxRows As Boolean = False
		Dim SaveSuccessful As Boolean = True

		' Ensure the right date format gets used.
		DateFormat = GetUIDateFormatstr(False)

		For i = 0 To UBound(fg)
			fg(i).Redraw = False
			' A single grid over 65500 rows switches every grid to OpenXml output, keeping clear
			' of the 65,536-row limit of the older .xls format.
			If fg(i).Rows.Count() > 65500 Then
				MoreThanMaxRows = True
			End If
		Next i

		' Get current culture info and set it to en-US so that the correct
		' decimal character gets saved in the file.
		saveculture = System.Threading.Thread.CurrentThread.CurrentCulture
		System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")

		' Save each flexgrid as a separate temp file.
		ReDim strDiskFiles(UBound(fg))
		For i = 0 To UBound(fg)
			strDiskFiles(i) = System.IO.Path.GetTempFileName
			'I think this allows for more rows in excel
			If MoreThanMaxRows Then
				' Only these OpenXml saves have control characters stripped from string cells
				' first; the stripping writes back into the grid itself.
				System.IO.File.Delete(strDiskFiles(i))
				strDiskFiles(i) &= ".xlsx"

				With fg(i)
					For Each row As C1.Win.C1FlexGrid.Row In .Rows
						For intCol As Integer = 0 To .Cols.Count - 1
							If row.Item(intCol) IsNot Nothing Then
								If row.Item(intCol).GetType.Equals(GetType(String)) Then
									row.Item(intCol) = RemoveIllegalXMLCharacters(CStr(row.Item(intCol)))
								End If
							End If
						Next
					Next
				End With
				fg(i).SaveGrid(strDiskFiles(i), FileFormatEnum.Excel, FileFlags.IncludeFixedCells Or FileFlags.OpenXml)
			Else
				fg(i).SaveGrid(strDiskFiles(i), FileFormatEnum.Excel, FileFlags.IncludeFixedCells)
			End If
		Next i

		' Now load the above files into a new workbook.
		SendReportToExcel(strDiskFiles, False, objApp, objBook)

		' Now format each of the sheets appropriately.
		On Error Resume Next

		' From here On Error Resume Next is active, so any failing Excel call is skipped silently
		' and formatting simply continues.
		For i = 1 To objApp.ActiveWorkbook.Sheets.Count
			fg1 = fg(i - 1)

			' Excel sheet names are limited to 31 characters. A numeric tag is never used as a
			' name, so the default sheet name stays.
			If Len(fg1.Tag) > 31 Then
				fg1.Tag = Left(fg1.Tag, 31)
			End If

			If Len(fg1.Tag) > 0 And Not IsNumeric(fg1.Tag) Then
				objApp.ActiveWorkbook.Sheets(i).Name = fg1.Tag
			End If
			objSheet = objApp.ActiveWorkbook.Sheets(i)

			' Unformat all the rows
			objSheet.Cells.ClearFormats()

			' Loop through each column, transferring its formatting to the spreadsheet
			For c = 0 To fg1.Cols.Count - 1
				' do setting of column formats *after* all values in? no, causes numbers/dates to be parsed even though no format is set - i hate xl!
				objCell = objSheet.Columns(c + 1)
				objCell.WrapText = False

				' Alignments that do not map return zero, which equals Nothing, so the column
				' keeps Excel's default alignment.
				Alignment = FGAlignToExcelAlign(fg1.Cols(c).TextAlign)
				If Alignment <> Nothing Then
					objCell.HorizontalAlignment = Alignment
				End If

				NumberFormat = fg1.Cols(c).Format
				' A format ending in "(" gets padded positives and bracketed negatives; for
				' example "#,##0(" becomes "_(#,##0_);(#,##0)".
				If Right(NumberFormat, 1) = "(" Then
					NumberFormat = "_(" & Left(NumberFormat, Len(NumberFormat) - 1) & "_)"
					NumberFormat = NumberFormat & ";" & Replace(NumberFormat, "_", "")
				ElseIf fg1.Cols(c).DataType Is GetType(System.DateTime) Then
					NumberFormat = DateFormat
				End If
				objCell.NumberFormat = NumberFormat
			Next c


			Dim NextRowStrikethrough As Boolean = False
			' Loop through each row formatting appropriately
			For r = 0 To fg1.Rows.Count - 1
				' Loop through each cell in that row
				For c = 0 To fg1.Cols.Count - 1
					objCell = Nothing
					' Only fixed header rows and columns take part in merging and comments.
					If r < fg1.Rows.Fixed Or c < fg1.Cols.Fixed Then
						objCell = objSheet.Cells(r + 1, c + 1)
						If c > 0 Then
							' A header value equal to its left neighbour is blanked and merged
							' into that neighbour, so repeated captions show as one wide cell.
							If fg1.GetData(r, c) = fg1.GetData(r, c - 1) Then
								objCell.Value = ""
								objSheet.Range(objSheet.Cells(r + 1, c), objCell).Merge() ' Dont ever die - keep bending till I get a merged cell!
								objCell.HorizontalAlignment = xlHAlignCenter
							End If
						End If

						If r > 0 Then
							' Likewise, a value equal to the cell above is merged vertically.
							' PreventAlerts suppresses Excel's prompt about merging cells that
							' hold data.
							If fg1.Rows(r).Item(c) = fg1.Rows(r - 1).Item(c) Then
								objCell.Value = ""
								If PreventAlerts Then
									objApp.DisplayAlerts = False
								End If
								objSheet.Range(objSheet.Cells(r, c + 1), objCell).Merge()

								If PreventAlerts Then
									objApp.DisplayAlerts = True
								End If
							End If
						Else
							' Comments go only on the first header row, one per grid column, so
							' Comment must have an entry for every column.
							If Not Comment Is Nothing Then
								objCell.AddComment(Comment(c))
							End If
						End If
					End If

					' Data cells only, meaning those beyond both fixed bands.
					If r > fg1.Rows.Fixed - 1 And c > fg1.Cols.Fixed - 1 Then
						If (Not fg1.Cols(c).DataType Is Nothing) Then
							Select Case fg1.Cols(c).DataType.Name
								Case "Boolean"
									objCell = objSheet.Cells(r + 1, c + 1)
									' The saved Boolean arrives as TRUE or FALSE; true becomes a
									' check mark and false becomes blank.
									If objCell.value Then
										objCell.Value = "✓"
									Else
										'Set cell text as empty where value is false - this looks nicer
										objCell.Value = ""
									End If
							End Select
						End If

						If AllowWrap Then
							If InStr(1, CStr(fg1.GetData(r, c)), vbLf) > 0 Then
								objCell = objSheet.cells(r + 1, c + 1)
								objCell.WrapText = True
							End If
						End If


						' One struck-out cell marks the whole row, and later cells in that row are
						' not checked again.
						If ApplyStrikethrough And Not NextRowStrikethrough Then
							If Not fg1.GetCellStyle(r, c) Is Nothing Then
								If fg1.GetCellStyle(r, c).Font.Strikeout Then
									NextRowStrikethrough = True
								End If
							End If
						End If
					End If
				Next c

				If NextRowStrikethrough Then
					' After the column loop, c equals Cols.Count, so the range spans every column
					' of the row.
					objCell = objSheet.Range(objSheet.Cells(r + 1, 1), objSheet.Cells(r + 1, c))
					objCell.Font.Strikethrough = True
					objCell.Font.Color = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.DarkGray)
					NextRowStrikethrough = False
				End If
			Next r

			Dim Incols As Integer = fg1.Cols.Count()

			' Columns are deleted from right to left so that the column numbers still to be
			' visited keep pointing at the same sheet columns.
			For c = fg1.Cols.Count - 1 To 0 Step -1
				Dim SubtotalAbove As Boolean = False
				If SubtotalsOnly = True Then
					For r = fg1.Rows.Count - 1 To fg1.Rows.Fixed Step -1
						If fg1.Rows(r).IsNode Then
							objCell = objSheet.Cells(r + 1, c + 1)
							If objCell.value IsNot Nothing Then
								Exit For
							End If

						End If
					Next
					' If the backward scan found no node row with a value in this column, r ends
					' at Fixed - 1 and the column is dropped.
					SubtotalAbove = r < fg1.Rows.Fixed
				End If

				' Incols tracks how many sheet columns remain; the shading and header ranges below
				' rely on it.
				If Not fg1.Cols(c).Visible Or SubtotalAbove Then
					objSheet.Columns(c + 1).Delete()
					'Remove column from visible column count if column not visisble
					Incols -= 1
				End If
			Next c

			If IncIndents Then
				SubLevel = 0
				For r = fg1.Rows.Fixed To fg1.Rows.Count - 1
					If fg1.Rows(r).IsNode Then
						objCell = objSheet.Cells(r + 1, 1)
						objCell.IndentLevel = fg1.Rows(r).Node.Level
						' SubLevel ends as the deepest node level seen, which sets the indent for
						' ordinary rows below.
						If SubLevel < fg1.Rows(r).Node.Level Then
							SubLevel = fg1.Rows(r).Node.Level
						End If
						objCell = objSheet.Range(objSheet.Cells(r + 1, 1), objSheet.Cells(r + 1, Incols))
						'Better colour scheme
						If fg1.Rows(r).Node.Level < 0 Then
							objCell.Interior.Color = RGB(212, 212, 212)
						ElseIf fg1.Rows(r).Node.Level = 0 Then
							objCell.Interior.Color = RGB(222, 222, 222)
						ElseIf fg1.Rows(r).Node.Level = 1 Then
							objCell.Interior.Color = RGB(232, 232, 232)
						ElseIf fg1.Rows(r).Node.Level = 2 Then	'For subtotal column level
							objCell.Interior.Color = RGB(242, 242, 242)
						Else
							objCell.Interior.Color = RGB(252, 252, 252)
						End If
					End If
				Next r


				' Plain rows are indented one step past the deepest node; with nodes up to level
				' 2, detail rows get indent 3.
				If SubLevel > 0 Then
					SubLevel = SubLevel + 1
					For r = fg1.Rows.Fixed To fg1.Rows.Count - 1
						If Not fg1.Rows(r).IsNode Then
							objCell = objSheet.Cells(r + 1, 1)
							objCell.IndentLevel = SubLevel
						End If
					Next r
				End If
			ElseIf IncShadedRows Then
				'For reduced level rows
				For r = fg1.Rows.Count - 1 To fg1.Rows.Fixed Step -1
					If fg1.Rows(r).IsNode Then
						'If summary row is collapsed then delete it
						If fg1.Rows(r).Node.Collapsed Then
							' Rows are deleted bottom-up so that r + 1 still addresses the same
							' sheet row. Collapsed summary rows are removed, and expanded ones are
							' shaded grey.
							objSheet.Rows(r + 1).Delete()
						Else
							objCell = objSheet.Range(objSheet.Cells(r + 1, 1), objSheet.Cells(r + 1, Incols))
							objCell.Interior.Color = RGB(192, 192, 192)
						End If
					End If
				Next

			End If


			'Delete subtotal rows when userchoice is made
			If SubtotalsOnly = True Or IncSubtotals = False Then
				' SubtotalsOnly keeps only node rows, and IncSubtotals False removes them;
				' SubtotalsOnly takes precedence when both are set.
				Dim RowsRemoved As Integer = 0
				If IncShadedRows And Not IncIndents Then
					For r = fg1.Rows.Fixed To fg1.Rows.Count - 1
						If fg1.Rows(r).IsNode AndAlso fg1.Rows(r).Node.Collapsed Then RowsRemoved += 1
					Next
				End If
				For r = fg1.Rows.Count - 1 To fg1.Rows.Fixed Step -1
					If (IncShadedRows And Not IncIndents) AndAlso fg1.Rows(r).IsNode AndAlso fg1.Rows(r).Node.Collapsed Then
						RowsRemoved -= 1
						Continue For
					End If
					'Look for any node rows
					If SubtotalsOnly = True Then
						If Not fg1.Rows(r).IsNode Then
							objSheet.Rows(r + 1 - RowsRemoved).Delete()
						End If
					ElseIf IncSubtotals = False Then
						If fg1.Rows(r).IsNode Then
							objSheet.Rows(r + 1 - RowsRemoved).Delete()
						End If
					End If
				Next
			End If

			' Puts the selection on the first data cell before the header band is styled.
			objSheet.Cells(fg1.Rows.Fixed + 1, fg1.Cols.Fixed + 1).Select()
			' The header band covers the fixed rows across only the columns that survived
			' deletion.
			objCell = objSheet.Range(objSheet.Cells(1, 1), objSheet.Cells(fg1.Rows.Fixed, Incols))
			fg1 = Nothing

			With objCell
				.WrapText = True
				.Interior.Color = RGB(128, 128, 128)
				.Font.Color = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.White)
				.BorderAround(xlContinuous, xlThin)

				' fg1 has just been cleared, so the grid is reached again through fg(i - 1).
				If fg(i - 1).Rows.Fixed > 1 Then
					.Borders(xlInsideHorizontal).LineStyle = xlContinuous
				End If

				If Incols > 1 Then
					.Borders(xlInsideVertical).LineStyle = xlContinuous
				End If
			End With

			With objSheet.Cells
				If ApplyExcelStdFont Then
					.Font.Name = objApp.StandardFont
					.Font.Size = objApp.StandardFontSize
				End If

				.Cells.EntireColumn.AutoFit()
				.Cells.EntireRow.AutoFit()
			End With

			' Headings are written on every sheet, or only on sheet 1 when
			' IncHeadingsOnFirstSheetOnly is set.
			If IncHeadings And UBound(headings) >= 0 Then
				If IncHeadingsOnFirstSheetOnly Then
					If i = 1 Then
						WorksheetFormatSet = True
					Else
						WorksheetFormatSet = False
					End If
				Else
					WorksheetFormatSet = True
				End If

				' One blank row is inserted first, then each heading row from last to first is
				' pushed in at the top. Three heading rows therefore fill rows 1 to 3, leave row 4
				' blank, and start the grid at row 5.
				If WorksheetFormatSet Then
					objSheet.Range("1:1").Select()
					objSheet.Range("1:1").Insert(Shift:=xlDown)
					For HeadingRow = UBound(headings, 1) To 0 Step -1
						objSheet.Range("1:1").Select()
						objSheet.Range("1:1").Insert(Shift:=xlDown)
						For HeadingCol = 0 To UBound(headings, 2)
							If Len(headings(HeadingRow, HeadingCol)) > 0 Then
								objSheet.Cells(1, HeadingCol + 1).Value = CNullStr(headings(HeadingRow, HeadingCol))
							End If
						Next HeadingCol
					Next HeadingRow
					' Left-aligns the heading block, whose size is taken from the bounds of the
					' headings array.
					objCell = objSheet.Range(objSheet.Cells(1, 1), objSheet.Cells(UBound(headings, 1) + 1, UBound(headings, 2) + 1))
					objCell.HorizontalAlignment = xlHAlignLeft
				End If
			End If
		Next i

		' An existing property of the same name is removed before being added again as a string
		' property.
		If PropName.Length > 0 Then
			Dim properties As Object = objApp.ActiveWorkbook.CustomDocumentProperties()

			For Each prop As Object In properties

				If prop.Name = PropName Then
					'If exists then delete - this is easier than updating it
					prop(PropName).Delete()
					Exit For
				End If
			Next

			properties.Add(Name:=PropName, LinkToContent:=False, Type:=msoPropertyTypeString, Value:=PropValue)
		End If

		If Len(Filename) > 0 Then
			' Save the workbook with the specified filename.

			If ProtectWorkbook Then
				For i = 1 To objApp.ActiveWorkbook.Sheets.Count
					objApp.ActiveWorkbook.Sheets(i).Protect()
				Next i
				objApp.ActiveWorkbook.Protect()
			End If

			' An existing target file is deleted first; if that fails, the error is shown and
			' neither the save nor the display of Excel happens.
			If Dir(Filename) <> "" Then
				Err.Clear()
				Kill(Filename)
				If Err.Number <> 0 Then
					MsgBox(Err.Description, MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, My.Application.Info.Title)
					SaveSuccessful = False
				End If
			End If

			If SaveSuccessful Then
				' Worksheet.SaveAs saves the whole workbook, using the sheet in objSheet, which
				' after the loop is the last one formatted.
				objSheet.SaveAs(Filename)
			End If
		End If

		If SaveSuccessful Then
			ShowExcelWindow(objApp)
		End If

		If ExcelObjectRequired = True Then
			ExcelObject = objApp
		End If

		' Restore the current UI Culture so that when it returns to the forms the formatting is correct.
		System.Threading.Thread.CurrentThread.CurrentCulture = saveculture

		' Re-enable redrawing for all grids
		For i = 0 To UBound(fg)
			fg(i).Redraw = True
		Next i

		' COM references are released only when no filename was given; after a save the objects
		' are left as they are.
		If Len(Filename) = 0 Then
			releaseObject(objCell)
			releaseObject(objSheet)
			releaseObject(objBook)
			If Not ExcelObjectRequired Then
				releaseObject(objApp)
			End If
			Application.DoEvents()
		End If

	End Sub

	''' <summary>
	''' Removes control characters 0 to 8, 11, 12 and 14 to 31, which XML 1.0 does not allow. Tab,
	''' line feed and carriage return are kept. Strings that are empty or only whitespace are
	''' returned unchanged.
	''' </summary>
	Private Function RemoveIllegalXMLCharacters(ByVal CellText As String) As String
		Dim sb As New StringBuilder(CellText)
		Dim i As Integer
		Dim match As String

		'Only map the characters if the string holds more than whitespace:
		If sb.ToString.Trim.Length > 0 Then
			match = ""

			For i = 0 To 8
				sb.Replace(CStr(Chr(i)), match)
			Next i

			'vert tab, form feed, shift out, shift in
			sb.Replace(Chr(11), match)
			sb.Replace(Chr(12), match)
			sb.Replace(Chr(14), match)
			sb.Replace(Chr(15), match)
			For i = 16 To 31
				'row separator, group separator, record separator, unit separator
				sb.Replace(CStr(Chr(i)), match)
			Next i
		End If

		Return sb.ToString

	End Function


	' Bring excel to top no matter what 
	Public Sub ShowExcelWindow(ByRef objExcel As Object)

		' When Excel is already maximized, stepping it to normal and back re-applies the maximized
		' state before the window is made visible.
		If objExcel.WindowState = xlMaximized Then
			objExcel.WindowState = xlNormal
			objExcel.WindowState = xlMaximized
		End If
		objExcel.Visible = True
		' UserControl hands the instance to the user, so Excel stays open after the program drops
		' its references.
		objExcel.UserControl = True

	End Sub

	''' <summary>
	''' Maps only the nine left, centre and right alignments; any other value leaves the result at
	''' zero.
	''' </summary>
	Private Function FGAlignToExcelAlign(ByVal FGAlign As C1.Win.C1FlexGrid.TextAlignEnum) As Integer

		Select Case FGAlign
			Case TextAlignEnum.CenterTop, TextAlignEnum.CenterCenter, TextAlignEnum.CenterBottom
				FGAlignToExcelAlign = xlHAlignCenter
			Case TextAlignEnum.LeftTop, TextAlignEnum.LeftCenter, TextAlignEnum.LeftBottom
				FGAlignToExcelAlign = xlHAlignLeft
			Case TextAlignEnum.RightTop, TextAlignEnum.RightCenter, TextAlignEnum.RightBottom
				FGAlignToExcelAlign = xlHAlignRight
		End Select

	End Function

	''' <summary>
	''' Each file's first worksheet is copied into a new workbook. The first copy becomes
	''' Workbooks(1), and every later copy is moved to its end, so sheet order follows the file
	''' order. The temp files are deleted afterwards.
	''' </summary>
	Public Sub SendReportToExcel(ByRef DiskFileName() As String, _
	Optional ByVal ShowExcel As Boolean = True, _
	Optional ByRef ExcelApp As Object = Nothing, _
	Optional ByRef ExcelBook As Object = Nothing)


		' Arguments:
		'	DiskFileName - array of filenames
		' Processing:
		'	Open Excel if necessary, or open a new instance
		'	Open each spreadsheet and copy it's first worksheet to Excel


		Dim objApp As Object = New Object
		Dim objBook As Object = Nothing
		Dim intSheet As Integer = 0

		objApp = GetNewExcelObject()

		If objApp Is Nothing Then
			MsgBox("Unable to open Excel.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, My.Application.Info.Title)
			Exit Sub
		End If

		For intSheet = 0 To UBound(DiskFileName)

			' From version 12 on, each file is first re-saved in OpenXml workbook format under its
			' own name, with the overwrite prompt suppressed, and then opened again.
			If ExcelVersion() >= 12 Then

				objBook = objApp.Workbooks.Open(Filename:=DiskFileName(intSheet))
				objBook.Application.DisplayAlerts = False
				objBook.SaveAs(DiskFileName(intSheet), FileFormat:=xlOpenXMLWorkbook)
				objBook.Application.DisplayAlerts = True
			End If

			objBook = objApp.Workbooks.Open(Filename:=DiskFileName(intSheet), AddToMru:=False)


			If intSheet = 0 Then
				objApp.ActiveWindow.DisplayGridlines = True
			End If

			' Copy with no destination creates a new active workbook holding just that sheet; the
			' source file is closed unsaved.
			objBook.Worksheets(1).Copy()
			objBook.Close(False)

			If intSheet > 0 Then
				' Later sheets are moved to the end of the first workbook and renamed "Sheet" plus
				' the new sheet count, so the third grid becomes "Sheet3".
				objApp.ActiveWorkbook.Sheets(1).Move(After:=objApp.Workbooks(1).Sheets(objApp.Workbooks(1).Sheets.Count))

				objApp.Workbooks(1).Sheets(intSheet + 1).Name = "Sheet" & objApp.Workbooks(1).Sheets.Count
			End If

		Next intSheet

		objApp.ActiveWorkbook.Sheets(1).Activate()

		If ShowExcel Then
			ShowExcelWindow(objApp)
		End If

		' Set return variables
		ExcelApp = objApp
		ExcelBook = objBook

		' Try to cleanup disk files
		For intSheet = 0 To UBound(DiskFileName)
			' The sheets now live in the workbook in memory, so the files on disk are no longer
			' needed.
			Kill(DiskFileName(intSheet))
		Next intSheet

	End Sub

	''' <summary>
	''' Failures during release are swallowed and the reference is cleared either way. The forced
	''' collect, wait for finalizers, and second collect let .NET drop any remaining
	''' runtime-callable wrappers.
	''' </summary>
	Public Sub releaseObject(ByRef obj As Object)

		'*********************************************************************************
		'*        SUB: releaseObject
		' DESCRIPTION: Release the com object.
		'   ARGUMENTS: obj         the object to release
		'*********************************************************************************
		' If object cannot be released (usually due to an exception within Excel) do not fail
		Try
			System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
			obj = Nothing
		Catch ex As Exception
			obj = Nothing
		Finally
			GC.GetTotalMemory(False)
			GC.Collect()
			GC.WaitForPendingFinalizers()
			GC.Collect()
			GC.GetTotalMemory(True)
		End Try
	End Sub
	''' <summary>
	''' Opens the given workbook, saves a copy in the temp folder under the same base name with a
	''' .tmp extension, and hands the new path back through FileName; for example, Report.xlsx
	''' becomes Report.tmp in the temp folder.
	''' </summary>
	Public Sub SaveExcelFileToTemp(ByRef FileName As String)
		Dim objApp As Object = New Object
		Dim objBook As Object = Nothing

		objApp = GetNewExcelObject()

		If objApp Is Nothing Then
			MsgBox("Unable to open Excel.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, My.Application.Info.Title)
			Exit Sub
		End If

		objBook = objApp.Workbooks.Open(FileName:=FileName, AddtoMru:=False)

		FileName = AddBackslash(System.IO.Path.GetTempPath) & GetFilenameWithoutExtension(GetFilenameFromPath(FileName)) & ".tmp"
		objBook.Application.DisplayAlerts = False
		' xlNormal here is the file-format argument, and overwrite prompts are suppressed while an
		' existing .tmp file is replaced.
		objBook.SaveAs(FileName, FileFormat:=xlNormal)
		objBook.Application.DisplayAlerts = True
		objBook.Close(False)

		releaseObject(objBook)
		releaseObject(objApp)
		System.Windows.Forms.Application.DoEvents()
	End Sub

End Module
