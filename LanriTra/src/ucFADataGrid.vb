Imports C1.Win.C1FlexGrid

''' <summary>
''' Loads one worksheet of an Excel workbook into the FlexGrid and maps its header captions onto the
''' fields in mParent.mItems, building mData.mColumns. It then requires every numeric company cell
''' to match FMACompany and every numeric ledger cell to name one ledger accepted by mData.IsLedger.
''' Initialise must run first, because it creates mData and captures the default row height that
''' later resizing reuses. ImportFromExcel fills the grid. SaveData then calls ValidData, which
''' checks each row through ValidRow and GetValue, marks errors and warnings with images, styles and
''' UserData, and asks the user to confirm before mData.SaveData runs. For amendments, an extra
''' fixed row of header check boxes chooses which columns GetValue reads.
''' </summary>
Public Class ucFADataGrid

  ''' <summary>
  ''' Holds the grid column of the company caption. Zero means no company column was matched: column
  ''' 0 is the fixed status column, so no caption can map there. In that case ValidCompany skips its
  ''' check.
  ''' </summary>
  Private mintColCompany As Integer = 0
  ''' <summary>
  ''' Grid column of the ledger caption, or zero when none was matched. With zero, ValidLegder finds
  ''' no ledger and the import fails.
  ''' </summary>
  Private mintColLedger As Integer = 0
  ''' <summary>
  ''' Captured in Initialise from the designer's default row height. ResetRowHeight reapplies it
  ''' after LoadExcel, whose loaded rows may come in with other heights.
  ''' </summary>
  Private mintRowHeight As Integer = 0

  ''' <summary>
  ''' One entry per grid row, fixed rows included, so a grid row number indexes it directly. Each
  ''' entry holds that row's error or first warning text, or is empty.
  ''' </summary>
  Private mstrMessage() As String

  ''' <summary>
  ''' Index of the sheet chosen in frmXLSheets. It is set to -1 before the dialog opens, so closing
  ''' the dialog without a choice cancels the import.
  ''' </summary>
  Private miSheet As Integer = 0
  ''' <summary>
  ''' Set to Nothing by the DialogClosed handler, which is what ends the wait loop in
  ''' ImportFromExcel.
  ''' </summary>
  Private WithEvents XLSheets As frmXLSheets

  Friend mParent As ucFMAFAImport
  Friend mData As clsFMAFAImport

  ''' <summary>
  ''' Must run before any other member. mParent is assigned before mData.Initialise because that
  ''' call reads FMACompany through mParent.
  ''' </summary>
  Public Sub Initialise(ByVal Parent As Object)
    mParent = Parent
    SetBackColour(Me)
    c1FlexGrid.Styles.Alternate.BackColor = FMAGridAltColour(30)
    mData = New clsFMAFAImport
    mData.Initialise(Me, FMACompany, DecimalPlaces)
    mintRowHeight = c1FlexGrid.Rows(0).HeightDisplay
  End Sub

  ''' <summary>
  ''' ValidCompany compares this value with each numeric company cell after formatting the cell to
  ''' three digits.
  ''' </summary>
  Friend ReadOnly Property FMACompany As String
    Get
      Return mParent.FMACompany
    End Get
  End Property
  Friend ReadOnly Property DecimalPlaces As Integer
    Get
      Return gApp.CurrentFMAUser.Company.DecimalPlaces
    End Get
  End Property

  Friend ReadOnly Property Ledger() As String
    Get
      Return mData.Ledger
    End Get
  End Property

  Friend ReadOnly Property LedgerNo() As String
    Get
      Return mData.LedgerNo
    End Get
  End Property

  ''' <summary>
  ''' Counts data rows only. In amendment mode Rows.Fixed is 2, so the check-box row and the caption
  ''' row are both excluded.
  ''' </summary>
  Friend ReadOnly Property RowsCount() As Integer
    Get
      Return c1FlexGrid.Rows.Count - c1FlexGrid.Rows.Fixed
    End Get
  End Property

  Friend ReadOnly Property ShowAdditionalColumns As Boolean
    Get
      Return mParent.ShowAdditionalColumns
    End Get
  End Property

  Friend ReadOnly Property AdditionalItemsCount As Integer
    Get
      Return mParent.AdditionalItemsCount
    End Get
  End Property

  ''' <summary>
  ''' Index goes straight into mParent.mAdditionalItems, so a value outside that array raises an
  ''' error.
  ''' </summary>
  Friend Function AdditionalItem(Index As Integer) As ucFMAFAImport.mItem
    Return mParent.mAdditionalItems(Index)
  End Function


  ''' <summary>
  ''' An empty SheetName makes the method choose the sheet itself: it uses the only sheet or asks
  ''' the user when there are several. It returns False, with Msg set where a reason exists, when
  ''' there are no data rows, the company is wrong or the ledger is invalid. On success Count
  ''' receives the number of data rows.
  ''' </summary>
  Friend Function ImportFromExcel(ByVal FileName As String, Optional ByVal SheetName As String = "", Optional ByRef Msg As String = "", Optional ByRef Count As Integer = 0) As Boolean

    Dim Sheets() As String

    With c1FlexGrid
      If SheetName.Length = 0 Then
        ' Excel Macro enabled file types cause a security Exception. Use a temporary safe file type.
        If System.IO.Path.GetExtension(FileName) = ".xlsm" Or System.IO.Path.GetExtension(FileName) = ".xlsb" Or System.IO.Path.GetExtension(FileName) = ".xlsx" Then
          SaveExcelFileToTemp(FileName)
        End If
        Sheets = .LoadExcelSheetNames(FileName)
        Application.DoEvents()
        ' With several sheets, a modal dialog is emulated. The dialog is shown modeless, the
        ' parent form is disabled, and messages are pumped until DialogClosed sets XLSheets to
        ' Nothing. SheetSelected stores the choice in miSheet.
        If Sheets.Length > 1 Then
          miSheet = -1
          XLSheets = New frmXLSheets
          XLSheets.Init(Sheets)
          XLSheets.Show(mParent)
          Me.ParentForm.Enabled = False
          Do Until IsNothing(XLSheets)
            ' When the client is closing, the method returns False without loading anything.
            If FMAClient_Interface.IsFMAAutoClose Then Return False
            System.Windows.Forms.Application.DoEvents()
          Loop
          Me.ParentForm.Enabled = True
          Me.ParentForm.BringToFront()
          ' A dialog closed without a SheetSelected event leaves miSheet at -1, which cancels the
          ' import.
          If miSheet < 0 Then Return False
          SheetName = Sheets(miSheet)
        Else
          SheetName = Sheets(0)
        End If
        Application.DoEvents()
      End If

      If SheetName.Length > 0 Then

        ' load data from selected sheet
        .Redraw = False
        ' Clearing the grid down to one fixed row discards any previous import before the new
        ' sheet loads.
        .Rows.Count = 1
        .Rows.Fixed = 1
        .LoadExcel(FileName, SheetName)

        Application.DoEvents()

        ' trim empty rows from end of worksheet
        TrimEmptyRows()

        ' Headers and the column map are built only when at least one row follows the fixed row.
        ' ResetHeaders consumes one row, so a sheet holding only a caption row ends with no data
        ' rows, and the next test reports that no data was found.
        If .Rows.Count > .Rows.Fixed Then
          ResetHeaders()
          ResetColumns()
        End If

      Else
        Return False
      End If
      If .Rows.Count = .Rows.Fixed Then
        Msg = LGS("LitNoDataFound", "No data found on this spreadsheet.")
        .Redraw = True
        Return False
      Else
        ResetRowHeight()
      End If

      ' Order matters. ValidCompany and ValidLegder rely on the column positions set by
      ' ResetColumns. ValidLegder may then insert a column or the check-box row, shifting
      ' mData.mColumns. So DefaultDates and CustomiseGrid must run after it, on the final layout.
      If Not ValidCompany(Msg) OrElse Not ValidLegder(Msg) Then
        .Redraw = True
        Return False
      End If

      DefaultDates()

      CustomiseGrid()

      ' Unfreezes rows and puts the cursor on the first data row, in the status column.
      .Rows.Frozen = 0
      .Row = .Rows.Fixed
      .Col = 0

      .Font = New Font("Segoe UI", 9.75)

      Application.DoEvents()
      .AutoSizeCols()
      .Redraw = True
      .ShowCell(.Row, .Col)
      ' Excludes every fixed row, including the amendment check-box row.
      Count = .Rows.Count - .Rows.Fixed
    End With
    Application.DoEvents()
    Return True

  End Function

  ''' <summary>
  ''' Records the chosen sheet. The wait loop in ImportFromExcel reads it after the dialog closes.
  ''' </summary>
  Private Sub XLSheets_SheetSelected(ByVal Sheet As Integer) Handles XLSheets.SheetSelected
    miSheet = Sheet
  End Sub

  ''' <summary>
  ''' Clearing the reference is the signal that ends the wait loop in ImportFromExcel.
  ''' </summary>
  Private Sub XLSheets_DialogClosed() Handles XLSheets.DialogClosed
    XLSheets = Nothing
  End Sub

  ''' <summary>
  ''' Walks upward from the last row and stops at the first row with any non-empty cell outside the
  ''' fixed columns. RemoveItem with no argument drops the last row, which at each step is the blank
  ''' row just tested. Len of a Nothing cell is 0, so null cells count as empty. Example: ten data
  ''' rows with the last three blank leaves seven rows.
  ''' </summary>
  Private Sub TrimEmptyRows()

    ' trims empty rows from end of grid
    Dim iCol As Integer
    With c1FlexGrid
      For iRow As Integer = .Rows.Count - 1 To .Rows.Fixed Step -1
        For iCol = .Cols.Fixed To .Cols.Count - 1
          If Len(.Rows(iRow)(iCol)) > 0 Then Exit Sub
        Next
        .RemoveItem()
      Next
    End With


  End Sub

  ''' <summary>
  ''' Sets every row to the captured height and then doubles the caption row, so a height of 24
  ''' gives a 48 caption row. Two lines of header text then fit.
  ''' </summary>
  Private Sub ResetRowHeight()

    ' updates row heights
    With c1FlexGrid
      For iRow As Integer = 0 To .Rows.Count - 1
        .Rows(iRow).HeightDisplay = mintRowHeight
      Next
      .Rows(0).HeightDisplay = mintRowHeight * 2 ' title row height
    End With

  End Sub


  ''' <summary>
  ''' The first data row holds the worksheet's captions. Each non-empty caption is copied into the
  ''' fixed row above it. The first empty caption cuts Cols.Count at that column, dropping it and
  ''' every column to its right. Example: captions in columns 1 to 5 and an empty column 6 leave
  ''' Cols.Count = 6. The caption row is then removed, and column 0 is narrowed to hold only the
  ''' status image.
  ''' </summary>
  Private Sub ResetHeaders()

    ' moves last row of headers to empty row above data
    Dim iCol As Integer
    With c1FlexGrid
      .Cols(0).Width = 24
      For iCol = .Cols.Fixed To .Cols.Count - 1
        If Len(.Rows(.Rows.Fixed)(iCol)) > 0 Then
          .Rows(.Rows.Fixed - 1)(iCol) = .Rows(.Rows.Fixed)(iCol)
        Else
          .Cols.Count = iCol
          Exit For
        End If
      Next
      .RemoveItem(.Rows.Fixed)
    End With

  End Sub


  ''' <summary>
  ''' For each item in mParent.mItems, finds the first column whose caption equals the item text,
  ''' ignoring case, line breaks and doubled spaces. Company and ledger items only record their
  ''' column. Other fields are translated by mData.MatchWSO and kept only when mData.ValidCol
  ''' accepts them; that call also sets whether the column can be imported. RowItem holds the grid
  ''' column. Items with no matching caption add nothing.
  ''' </summary>
  Private Sub ResetColumns()

    Dim strWSOCol As String = ""
    Dim bImportCol As Boolean = False

    ' Empties the array so UBound returns -1 and the first ReDim Preserve creates index 0.
    ReDim mData.mColumns(-1)
    mintColCompany = 0
    mintColLedger = 0
    With c1FlexGrid
      For j As Integer = 0 To UBound(mParent.mItems)
        For iCol As Integer = .Cols.Fixed To .Cols.Count - 1
          ' The space replacement is a single pass, so three spaces become two rather than one.
          ' Such a caption then fails to match an item text that has a single space.
          If UCase(Replace(Replace(Replace(CNullStr(.Rows(.Rows.Fixed - 1)(iCol)), vbLf, ""), vbCr, ""), "  ", " ")) = UCase(mParent.mItems(j).Text) Then
            If mParent.mItems(j).Field = "COMPANY_NUMBER" Then
              mintColCompany = iCol
              Exit For
            ElseIf mParent.mItems(j).Field = "FIXED_ASSETS_LEDGER" Then
              mintColLedger = iCol
              Exit For
            Else
              strWSOCol = mData.MatchWSO(mParent.mItems(j).Field)
              If Not mData.ValidCol(strWSOCol, bImportCol) Then Exit For
              ReDim Preserve mData.mColumns(UBound(mData.mColumns) + 1)
              mData.mColumns(UBound(mData.mColumns)).ColName = strWSOCol
              mData.mColumns(UBound(mData.mColumns)).ColSize = mData.GetSize(strWSOCol)
              mData.mColumns(UBound(mData.mColumns)).RowItem = iCol
              ' DataType 7 marks a date field. GetValue later reformats such cells as dates, or
              ' blanks them when they are not dates.
              If mParent.mItems(j).DataType = ucFADataSets.DataTypes.flexDTDate Then
                mData.mColumns(UBound(mData.mColumns)).IsDate = True
              Else
                mData.mColumns(UBound(mData.mColumns)).IsDate = False
              End If
              mData.mColumns(UBound(mData.mColumns)).Import = bImportCol
              mData.mColumns(UBound(mData.mColumns)).isFlex = False
              Exit For
            End If
          End If
        Next iCol
      Next j
    End With
  End Sub

  ''' <summary>
  ''' Matches mAdditionalItems captions with the same normalisation as ResetColumns and appends them
  ''' after the standard columns. ColName is the item text itself rather than a MatchWSO name, and
  ''' size comes from the item's Length. These columns are always importable and flagged isFlex.
  ''' ValidLegder calls this after RefreshAdditionalColumns, so the items belong to the chosen
  ''' ledger.
  ''' </summary>
  Private Sub AddAdditionalColumns()

    Dim strWSOCol As String = ""

    With c1FlexGrid
      For j As Integer = 0 To UBound(mParent.mAdditionalItems)
        For iCol As Integer = .Cols.Fixed To .Cols.Count - 1
          If UCase(Replace(Replace(Replace(CNullStr(.Rows(.Rows.Fixed - 1)(iCol)), vbLf, ""), vbCr, ""), "  ", " ")) = UCase(mParent.mAdditionalItems(j).Text) Then
            strWSOCol = mParent.mAdditionalItems(j).Text
            ReDim Preserve mData.mColumns(UBound(mData.mColumns) + 1)
            mData.mColumns(UBound(mData.mColumns)).ColName = strWSOCol
            mData.mColumns(UBound(mData.mColumns)).ColSize = mParent.mAdditionalItems(j).Length
            mData.mColumns(UBound(mData.mColumns)).RowItem = iCol
            If mParent.mAdditionalItems(j).DataType = ucFADataSets.DataTypes.flexDTDate Then
              mData.mColumns(UBound(mData.mColumns)).IsDate = True
            Else
              mData.mColumns(UBound(mData.mColumns)).IsDate = False
            End If
            mData.mColumns(UBound(mData.mColumns)).Import = True
            mData.mColumns(UBound(mData.mColumns)).isFlex = True
            Exit For
          End If
        Next iCol
      Next j
    End With
  End Sub

  ''' <summary>
  ''' Only numeric cells are checked; blank and non-numeric cells are ignored, and the first
  ''' mismatch fails the import. Example: cell "7" is padded by FormatText to "007", and "1234" is
  ''' cut to "123". Each is then compared with FMACompany.
  ''' </summary>
  Private Function ValidCompany(ByRef Msg As String) As Boolean

    Dim strCompany As String = ""

    With c1FlexGrid
      If mintColCompany > 0 Then
        Dim j As Integer = mintColCompany
        For i As Integer = .Rows.Fixed To .Rows.Count - 1
          If Not .Rows(i)(j) Is Nothing Then
            ' check company
            strCompany = CNullStr(.Rows(i)(j).ToString)
            ' 009 spaces have been removed at this point.
            If IsNumericTJ(strCompany) Then
              strCompany = FormatText(strCompany, , "000")
              If Format(CLng(strCompany), "000") <> FMACompany Then
                Msg = LGS("FAWorksheetCompany", "The selected worksheet is not for Company %1.", 0, FMACompany)
                Return False
              End If
            End If
          End If
        Next
      End If
    End With
    Return True
  End Function

  ''' <summary>
  ''' The first numeric ledger cell must pass mData.IsLedger. Every later numeric cell must equal it
  ''' after three-digit formatting, and non-numeric cells are skipped. On success the method stores
  ''' the ledger in mData, adds any additional columns, and prepares the grid for either additions
  ''' or amendments.
  ''' </summary>
  Private Function ValidLegder(ByRef Msg As String) As Boolean

    Dim strValue As String = ""
    Dim strLedger As String = ""

    With c1FlexGrid
      If mintColLedger > 0 Then
        Dim j As Integer = mintColLedger
        For i As Integer = .Rows.Fixed To .Rows.Count - 1
          If Not .Rows(i)(j) Is Nothing Then
            ' check ledger Is unique
            strValue = CNullStr(.Rows(i)(j).ToString)
            ' 009 spaces have been removed at this point.
            If IsNumericTJ(strValue) Then
              strValue = FormatText(strValue, , "000")
              If strLedger.Length = 0 Then
                ' An unknown first ledger exits the loop with strLedger still empty, which leads
                ' to the "requires a valid Asset Ledger" message below.
                If Not mData.IsLedger(strValue) Then Exit For
                strLedger = strValue
              Else
                If strValue <> strLedger Then
                  Msg = LGS("FAWorksheetLedgers", "Worksheet includes assets for more than one ledger.")
                  Return False
                End If
              End If
            End If
          End If
        Next i
      End If
      If strLedger.Length = 0 Then
        Msg = LGS("FAWorksheetLedger", "Worksheet requires a valid Asset Ledger.")
        Return False
      Else
        ' NewAsset and LedgerNo must be set before RefreshLedger. AutoNumbering is read only after
        ' that refresh.
        mData.NewAsset = mParent.NewAsset
        mData.LedgerNo = strLedger
        mData.RefreshLedger()

        If mParent.ShowAdditionalColumns Then
          mParent.RefreshAdditionalColumns(strLedger)
          AddAdditionalColumns()
        End If

        ' For auto-numbered additions, a hidden column is inserted at position 1 to receive asset
        ' numbers. It shifts every worksheet column right by one, so every RowItem is increased to
        ' keep the column map aligned. SaveData shows the column after a successful save.
        If mData.NewAsset Then
          If mData.AutoNumbering Then
            ' add an asset number column
            .Cols.Count = .Cols.Count + 1
            .Cols.Move(.Cols.Count - 1, 1)
            .Rows(.Rows.Fixed - 1)(1) = LGS("1103", "Asset Number")
            .Cols(1).Visible = False
            ' update column row numbers
            For i As Integer = 0 To UBound(mData.mColumns)
              mData.mColumns(i).RowItem += 1
            Next
          End If
        Else
          ' For amendments, a new row is moved to the top and made a second fixed row. Row 0 then
          ' carries the column check boxes and the captions move to row 1, which is why ValidData
          ' compares captions in Rows(1).
          .Rows.Count += 1
          .Rows.Move(.Rows.Count - 1, 0)
          .Rows.Fixed = 2
          ResetAmendments()
        End If
      End If
      Return True

    End With

  End Function

  ''' <summary>
  ''' Works only when the start date, life and end date columns are all mapped. For each row with a
  ''' date start, a numeric life and a blank end date, it writes the start plus the years, less one
  ''' day, back into the grid so GetValue sees it. Example: start 01/04/2020 with life 5 gives
  ''' 31/03/2025. CInt rounds a fractional life, so "2.5" becomes 2. The three Row variables hold
  ''' grid column numbers taken from RowItem.
  ''' </summary>
  Private Sub DefaultDates()

    Dim strDate As String = ""
    Dim strYears As String = ""
    Dim strEndDate As String = ""

    Dim iDateRow As Integer = -1
    Dim iYearsRow As Integer = -1
    Dim iEndRow As Integer = -1

    With c1FlexGrid

      ' check requirement for default values
      For i As Integer = 0 To UBound(mData.mColumns)
        If mData.mColumns(i).ColName = mData.MatchWSO("DEPN_START_DATE_A") Then
          iDateRow = mData.mColumns(i).RowItem
        ElseIf mData.mColumns(i).ColName = mData.MatchWSO("ASSET_LIFE_A") Then
          iYearsRow = mData.mColumns(i).RowItem
        ElseIf mData.mColumns(i).ColName = mData.MatchWSO("DEPN_END_DATE_A") Then
          iEndRow = mData.mColumns(i).RowItem
        End If
      Next i

      If iDateRow > -1 AndAlso iYearsRow > -1 AndAlso iEndRow > -1 Then

        For iRow As Integer = .Rows.Fixed To .Rows.Count - 1
          If Not .Rows(iRow)(iDateRow) Is Nothing Then
            strDate = CNullStr(.Rows(iRow)(iDateRow).ToString)
          Else
            strDate = ""
          End If
          If Not .Rows(iRow)(iYearsRow) Is Nothing Then
            strYears = CNullStr(.Rows(iRow)(iYearsRow).ToString)
          Else
            strYears = ""
          End If
          If Not .Rows(iRow)(iEndRow) Is Nothing Then
            strEndDate = CNullStr(.Rows(iRow)(iEndRow).ToString)
          Else
            strEndDate = ""
          End If
          If IsDate(strDate) And IsNumericTJ(strYears) And strEndDate.Length = 0 Then
            ' default deprecation end date to one day before years into future then update the grid
            strEndDate = DateAdd("d", -1, DateAdd("yyyy", CInt(strYears), CDate(strDate)))
            If IsDate(strEndDate) Then
              .Rows(iRow)(iEndRow) = strEndDate
            End If
          End If
        Next iRow
      End If
    End With

  End Sub

  ''' <summary>
  ''' Centres the status image in column 0 and left-aligns header and cell text in every other
  ''' column.
  ''' </summary>
  Private Sub CustomiseGrid()

    With c1FlexGrid

      .Cols(0).ImageAlignFixed = ImageAlignEnum.CenterCenter
      .Cols(0).ImageAlign = ImageAlignEnum.CenterCenter

      For i As Integer = .Cols.Fixed To .Cols.Count - 1
        .Cols(i).ImageAlignFixed = ImageAlignEnum.LeftCenter
        .Cols(i).TextAlignFixed = TextAlignEnum.LeftCenter
        .Cols(i).TextAlign = TextAlignEnum.LeftCenter
      Next

    End With


  End Sub

  ''' <summary>
  ''' Row 0 is the row that ValidLegder inserted. Cell (0,0) gets a box that toggles every column
  ''' (see MouseDown). All data columns first lose their boxes. Only columns marked Import get an
  ''' unchecked box, so the user can pick only those. Additional columns are always marked Import.
  ''' </summary>
  Private Sub ResetAmendments()

    ' display check boxes in column headers
    ' allow user to specify which columns data is to be amended.
    With c1FlexGrid
      .Rows(0).Visible = True
      .SetCellCheck(0, 0, CheckEnum.Unchecked)
      For i As Integer = .Cols.Fixed To .Cols.Count - 1
        .SetCellCheck(0, i, CheckEnum.None)
      Next
      For i As Integer = 0 To UBound(mData.mColumns)
        If mData.mColumns(i).Import Then
          .SetCellCheck(0, mData.mColumns(i).RowItem, CheckEnum.Unchecked)
        End If
      Next
    End With

  End Sub


  ''' <summary>
  ''' Refreshes the assets and resets mData. For amendments it first requires at least one checked
  ''' column and no two checked columns with the same caption. It then validates every data row. The
  ''' method returns True only when no row has an error and the user answers Yes to the
  ''' confirmation. Any prompt or first error is shown once, and the method returns False.
  ''' </summary>
  Friend Function ValidData() As Boolean

    '' set the message colour for each grid line
    '' as error, warning or no message.
    '' status images (error/warning) will also be displayed
    ''      in the first column of the grid. The cells will be
    ''      formatted so that they are not displaying emtpy ripples
    ''      where there are legitimate blanks.


    Dim strMsg As String = ""
    Dim strWarning As String = ""
    Dim strPrompt As String = ""

    Dim iAmend As Integer = 0
    Dim iError As Integer = 0
    Dim iWarning As Integer = 0
    Dim iCol As Integer

    Dim iMsgIcon As MessageBoxIcon = MessageBoxIcon.Error

    Dim i As Integer

    mData.RefreshAssets()
    Application.DoEvents()

    With c1FlexGrid

      .Redraw = False
      ' Sized to include the fixed rows, so indexes equal grid row numbers.
      ReDim mstrMessage(.Rows.Count - 1)

      For i = 0 To UBound(mstrMessage)
        mstrMessage(i) = ""
      Next

      mData.Reset()

      If Not mData.NewAsset Then
        ' Confirm that at least one column has been selected for amendment.
        For iCol = 0 To .Cols.Count - 1
          If .GetCellCheck(0, iCol) = CheckEnum.Checked Then Exit For
          If iCol = .Cols.Count - 1 Then
            strPrompt = LGS("FASelectColumns", "Select each column from which amendments are to be imported.")
            iMsgIcon = MessageBoxIcon.Exclamation
          End If
        Next iCol

        ' Confirm that no two columns with identical headings have been selected.
        If strPrompt.Length = 0 Then
          ' Compares every pair of checked columns by their caption in row 1. Exit For leaves only
          ' the inner loop, but once the prompt is set the rows are not validated.
          For i = 0 To .Cols.Count - 1
            If .GetCellCheck(0, i) = CheckEnum.Checked Then
              For iCol = 0 To .Cols.Count - 1
                If .GetCellCheck(0, iCol) = CheckEnum.Checked And Not i = iCol Then
                  If .Rows(1)(i) = .Rows(1)(iCol) Then
                    strPrompt = LGS("FAIdenticalColumns", "You must not select columns which have identical headings.")
                    iMsgIcon = MessageBoxIcon.Exclamation
                    Exit For
                  End If
                End If
              Next iCol
            End If
          Next i
        End If
      End If

      If strPrompt.Length = 0 Then
        ' set formats for row validation
        .Styles.Add("Reset", .Styles.Normal)
        .Styles("Reset").ForeColor = Color.Black
        .Styles.Add("ResetAlt", .Styles.Normal)
        .Styles("ResetAlt").ForeColor = Color.Black
        .Styles("ResetAlt").BackColor = Color.FromArgb(255, 255, 220)
        .Styles.Add("Error", .Styles.Normal)
        .Styles("Error").ForeColor = Color.Red
        .Styles.Add("ErrorAlt", .Styles.Normal)
        .Styles("ErrorAlt").ForeColor = Color.Red
        .Styles("ErrorAlt").BackColor = Color.FromArgb(255, 255, 220)
        'validate each line
        For i = .Rows.Fixed To .Rows.Count - 1
          ' clear error image and data
          .Rows(i).UserData = 0
          .SetCellImage(i, 0, Nothing)
          For iCol = .Cols.Fixed To .Cols.Count - 1
            If i Mod 2 = 0 Then
              .SetCellStyle(i, iCol, "Reset")
            Else
              .SetCellStyle(i, iCol, "ResetAlt")
            End If
          Next

          ' ValidRow returns the error or warning column in iError. UserData stores it as a
          ' positive number for an error, a negative number for a warning, and 0 for a clean row.
          ' Example: a warning on column 4 gives -4, which the selection code below negates back
          ' to 4. The first error message becomes strPrompt, which makes the method return False.
          If Not ValidRow(i, iError, mstrMessage(i)) Then
            If strPrompt.Length = 0 Then
              strPrompt = mstrMessage(i)
            End If
            If iAmend = 0 Then
              iAmend = i
            End If
            ' save the the error column (as positive value) on the row.
            .Rows(i).UserData = iError
            ' set error image and error style
            .SetCellImage(i, 0, ImageList.Images(0))
            If i Mod 2 = 0 Then
              .SetCellStyle(i, iError, "Error")
            Else
              .SetCellStyle(i, iError, "ErrorAlt")
            End If
          Else
            If mstrMessage(i).Length > 0 Then
              If strWarning.Length = 0 Then
                strWarning = mstrMessage(i)
              End If
              If iWarning = 0 Then
                iWarning = i
              End If
              ' save the warning column (as if error 'minus' value)
              .Rows(i).UserData = iError * -1
              ' set warning image
              .SetCellImage(i, 0, ImageList.Images(1))
            End If
          End If

        Next i

      End If ' strPrompt.Length = 0

      ' select the first cell in error.
      If iAmend > 0 Then
        ' A test above zero is enough because data rows start at Rows.Fixed, which is at least 1.
        .Row = iAmend
        .Col = .Rows(.Row).UserData
      ElseIf iWarning > 0 Then
        .Row = iWarning
        .Col = .Rows(.Row).UserData * -1
      Else
        .Row = 0
        .Col = 0
      End If
      .ShowCell(.Row, .Col)
      .Redraw = True
    End With


    ' Shows the first error or selection prompt and stops. Otherwise it asks for confirmation,
    ' putting the first warning above the question.
    If strPrompt.Length > 0 Then
      MsgBoxTJ(strPrompt, , iMsgIcon, mParent.Title)
      Return False
    Else
      If mData.NewAsset Then
        strMsg = LGS("MsgConfirmAdditions", "Confirm these Fixed Asset Additions are to be imported.")
      Else
        strMsg = LGS("MsgConfirmAmendments", "Confirm these Fixed Asset Amendments are to be imported.")
      End If
      If Len(strWarning) > 0 Then
        If Len(strWarning) > 0 Then
          strMsg = strWarning & vbNewLine & vbNewLine & strMsg
        End If
        ' MessageBoxDefaultButton.Button2 is added to the button value only when a warning is
        ' shown.
        iError = MsgBoxTJ(strMsg, MessageBoxButtons.YesNo + MessageBoxDefaultButton.Button2, MessageBoxIcon.Warning, mParent.Title)
      Else
        iError = MsgBoxTJ(strMsg, MessageBoxButtons.YesNo, MessageBoxIcon.Question, mParent.Title)
      End If
      ' iError is reused here to hold the dialog result.
      Return iError = DialogResult.Yes
    End If

  End Function


  ''' <summary>
  ''' The first failing check sets Message and returns False. Only the first warning is kept in
  ''' strMsg, and it is returned through Message with True. Col ends as the grid column of the field
  ''' read most recently, which ValidData highlights. On Error Resume Next passes over any runtime
  ''' error and continues with the next statement.
  ''' </summary>
  Private Function ValidRow(ByVal Row As Integer, ByRef Col As Integer, ByRef Message As String) As Boolean

    ' this is always a full line check. For amendments all compulsary fields must be present

    Dim blnChecked As Boolean = False
    Dim lLength As Integer = 0
    Dim strMsg As String = ""
    Dim strValue As String = ""
    Dim strPrompt As String = ""

    ' work out mandatory fields and field data types.

    Dim strAcquired As String = ""
    Dim strDepnMethod As String = ""
    Dim strDepnRate As String = ""
    Dim strDepnYears As String = ""
    Dim strDepnStart As String = ""
    Dim strDepnEnd As String = ""
    Dim objValue As Object = Nothing

    On Error Resume Next

    ' Auto-numbered additions must leave the asset number blank. Otherwise it is required. A new
    ' asset's number must fit AssetLength, must not exist already and must not repeat an earlier
    ' row. An amended asset must already exist. IsAsset depends on the AssetNo just assigned.
    mData.AssetNo = GetValue("FIXED_ASSET_NUMBER", Row, Col, lLength, strPrompt, blnChecked)
    If mData.NewAsset And mData.AutoNumbering Then
      If Len(mData.AssetNo) > 0 Then
        Message = LGS("FAAutoNumbering", "Additions for this Ledger should not include Asset Numbers. They will be assigned automatically.")
        Return False
      End If
    ElseIf Len(mData.AssetNo) = 0 Then
      Message = LGS("msgFieldReqd", "%1 is required.", , strPrompt)
      Return False
    Else
      If mData.NewAsset Then
        'mandatory
        If Len(mData.AssetNo) > mData.AssetLength Then
          Message = LGS("MsgFieldRangeValues", "%1 is not within the acceptable range of values.", , strPrompt)
          Return False
        ElseIf mData.IsAsset Then
          Message = LGS("msgAlreadyExists", "%1 already exists.", , strPrompt)
          Return False
        End If
        ' check for duplicate entry in new file/ books file
        With c1FlexGrid
          ' Only earlier rows are compared, ignoring case, so the second of two equal numbers is
          ' the row flagged.
          If Row > .Rows.Fixed Then
            For i As Integer = Row - 1 To .Rows.Fixed Step -1
              If UCase(mData.AssetNo) = UCase(GetValue("FIXED_ASSET_NUMBER", i)) Then
                Message = LGS("FADuplicateNumber", "Additions contains duplicate Asset Numbers.", 0)
                Return False
              End If
            Next
          End If
        End With
      ElseIf Not mData.IsAsset Then
        Message = LGS("MsgFieldNotFound", "%1 not found.", , strPrompt)
        Return False
      End If
    End If

    ' lLength comes from the column's ColSize. An over-long description is only a warning, not an
    ' error.
    strValue = GetValue("FIXED_ASSET_DESCRIPTION", Row, Col, lLength, strPrompt, blnChecked)
    If mData.NewAsset Or blnChecked Then
      'mandatory
      If Len(strValue) = 0 Then
        Message = LGS("msgFieldReqd", "%1 is required.", , strPrompt)
        Return False
      ElseIf Len(strValue) > lLength Then
        If Len(strMsg) = 0 Then
          strMsg = LGS("MsgDataTruncated", "Warning: The data given for %1 will be truncated.", 0, strPrompt)
        End If
      End If
    End If

    ' When the acquisition date column is not checked, the stored acquisition date is read
    ' instead, so the year comparisons further down always have a value.
    strAcquired = GetValue("DATE_ACQUIRED", Row, Col, lLength, strPrompt, blnChecked)
    If mData.NewAsset Or blnChecked Then
      'mandatory
      If Len(strAcquired) = 0 Then
        Message = LGS("msgFieldReqd", "%1 is required.", , strPrompt)
        Return False
      ElseIf Not mData.ValidDate(strAcquired) Then
        Message = LGS("msgFieldInvalid", "%1 is invalid.", , strPrompt)
        Return False
      End If
    Else
      mData.DataReadFromSource("ACQUISITION_DATE", objValue)
      strAcquired = CNullStr(objValue)
    End If

    ' The asset type is required only when mData.AssetType is set. TrimValue is applied before the
    ' code lookup.
    strValue = GetValue("ASSETS_TYPE", Row, Col, lLength, strPrompt, blnChecked)
    If mData.NewAsset Or blnChecked Then
      strValue = mData.TrimValue(strValue, lLength)
      If Len(strValue) = 0 Then
        'mandatory if in use.
        If mData.AssetType Then
          Message = LGS("msgFieldReqd", "%1 is required.", , strPrompt)
          Return False
        End If
      ElseIf Not mData.ValidCode(clsFMAFAImport.mIndexes.mAssetTypes, strValue) Then
        ' must be a valid type code
        Message = LGS("MsgFieldNotRecognised", "%1 not recognised %2", , strPrompt, "(T.F2)")
        Return False
      End If
    End If

    strValue = GetValue("COST_CENTRE", Row, Col, lLength, strPrompt, blnChecked)
    If mData.NewAsset Or blnChecked Then
      strValue = mData.TrimValue(strValue, lLength)
      If Len(strValue) > 0 Then
        ' must be valid if present
        If Not mData.ValidCode(clsFMAFAImport.mIndexes.mCostCentres, strValue) Then
          Message = LGS("MsgFieldNotRecognised", "%1 not recognised %2", , strPrompt, " ")
          Return False
        End If
      ElseIf Len(strMsg) = 0 And mData.NewAsset Then
        ' missing additions check value only
        strMsg = LGS("MsgCCMissing", "Warning: Cost Centre is not included in these Additions.") ' not mandatory but usually desirable for additions
      End If
    End If

    strValue = GetValue("LOCATION_CODE", Row, Col, lLength, strPrompt, blnChecked)
    If mData.NewAsset Or blnChecked Then
      If Len(strValue) > 0 Then
        If Not mData.ValidCode(clsFMAFAImport.mIndexes.mLocations, strValue) Then
          ' must be a valid location code
          Message = LGS("MsgFieldNotRecognised", "%1 not recognised %2", , strPrompt, "(T.F3)")
          Return False
        End If
      End If
    End If

    strValue = GetValue("SUPPLIER_ACCOUNT_NUMBER", Row, Col, lLength, strPrompt, blnChecked)
    If mData.NewAsset Or blnChecked Then
      strValue = mData.TrimValue(strValue, lLength)
      If Len(strValue) > 0 Then
        If Not mData.ValidCode(clsFMAFAImport.mIndexes.mSuppliers, strValue) Then
          ' must be a valid supplier if in use
          Message = LGS("MsgFieldNotRecognised", "%1 not recognised %2", , strPrompt, " ")
          Return False
        End If
      End If
    End If

    strValue = GetValue("SUPPLIER_NAME", Row, Col, lLength, strPrompt, blnChecked)
    If mData.NewAsset Or blnChecked Then
      If Len(strValue) > lLength Then
        If Len(strMsg) = 0 Then
          strMsg = LGS("MsgDataTruncated", "Warning: The data given for %1 will be truncated.", 0, strPrompt)
        End If
      End If
    End If

    ' Must be numeric and, when the column has a size, no longer than that size.
    strValue = GetValue("CAPITAL_PROJECT_NUMBER", Row, Col, lLength, strPrompt, blnChecked) ' not mandatory
    If mData.NewAsset Or blnChecked Then
      strValue = mData.TrimValue(strValue, lLength)
      If Len(strValue) > 0 Then
        If Not IsNumericTJ(strValue) Or (Len(strValue) > lLength And lLength > 0) Then
          Message = LGS("MsgFieldRangeValues", "%1 is not within the acceptable range of values.", , strPrompt)
          Return False
        End If
      End If
    End If

    ' For amendment columns that are not checked, the sheet value is replaced by the stored value.
    ' The depreciation rules below then apply to the asset as it will be after the amendment.
    strDepnMethod = GetValue("DEPN_METHOD_A", Row, Col, lLength, strPrompt, blnChecked)
    If Not mData.NewAsset And Not blnChecked Then
      mData.DataReadFromSource("DEPN_METHOD_A", objValue)
      strDepnMethod = CNullStr(objValue)
    End If

    strDepnYears = GetValue("ASSET_LIFE_A", Row, Col, lLength, strPrompt, blnChecked)
    If Not mData.NewAsset And Not blnChecked Then
      mData.DataReadFromSource("ASSET_LIFE_A", objValue)
      strDepnYears = CNullStr(objValue)
    End If

    strDepnRate = GetValue("DEPN_PERCENTAGE_A", Row, Col, lLength, strPrompt, blnChecked)
    If Not mData.NewAsset And Not blnChecked Then
      mData.DataReadFromSource("DEPN_PERCENTAGE_A", objValue)
      strDepnRate = CNullStr(objValue)
    End If

    strDepnStart = GetValue("DEPN_START_DATE_A", Row, Col, lLength, strPrompt, blnChecked)
    If Not mData.NewAsset And Not blnChecked Then
      mData.DataReadFromSource("DEPN_START_DATE_A", objValue)
      strDepnStart = CNullStr(objValue)
    End If

    strDepnEnd = GetValue("DEPN_END_DATE_A", Row, Col, lLength, strPrompt, blnChecked)
    If Not mData.NewAsset And Not blnChecked Then
      mData.DataReadFromSource("DEPN_END_DATE_A", objValue)
      strDepnEnd = CNullStr(objValue)
    End If

    ' The method counts as present when it contains any character other than "0", so "0" and "00"
    ' skip every depreciation check. When mData.Depreciation is off, any other method is rejected.
    If Len(strDepnMethod.Replace("0", "")) > 0 Then
      If mData.Depreciation Then
        strPrompt = Me.mParent.GetText("DEPN_METHOD_A")
        ' The method passes when it occurs within "123456", so "5" passes and "7" fails.
        If InStr("123456", strDepnMethod) = 0 Then
          Message = LGS("msgFieldInvalid", "%1 is invalid.", , strPrompt, "(T.FA)")
          Return False
        End If
        If strDepnMethod <> "0" Then
          strPrompt = Me.mParent.GetText("ASSET_LIFE_A")
          ' A life is required only for method 5, and must be numeric when given.
          If Len(strDepnYears) > 0 Then
            If Not IsNumericTJ(strDepnYears) Then
              Message = LGS("msgFieldInvalid", "%1 is invalid.", , strPrompt)
              Return False
            End If
          Else
            If strDepnMethod = "5" Then
              Message = LGS("msgFieldReqd", "%1 is required.", , strPrompt)
              Return False
            End If
          End If
          strPrompt = Me.mParent.GetText("DEPN_PERCENTAGE_A")
          ' The rate must be numeric and not over 100 when given. It is required for methods 2, 3
          ' and 5, and for method 1 when no life is given. Example: method 1 with life 10 and no
          ' rate passes.
          If Len(strDepnRate) > 0 Then
            If Not IsNumericTJ(strDepnRate) Then
              Message = LGS("msgFieldInvalid", "%1 is invalid.", , strPrompt)
              Return False
            ElseIf Val(strDepnRate) > 100 Then
              Message = LGS("MsgFieldRangeValues", "%1 is not within the acceptable range of values.", , strPrompt)
              Return False
            End If
          Else
            If InStr("235", strDepnMethod) > 0 Then
              Message = LGS("msgFieldReqd", "%1 is required.", , strPrompt)
              Return False
            ElseIf strDepnMethod = "1" And Len(strDepnYears) = 0 Then
              Message = LGS("msgFieldReqd", "%1 is required.", , strPrompt)
              Return False
            End If
          End If
          ' Every method needs a valid start date. The end date is required for methods 2, 4, 5
          ' and 6; when present it must be valid and not before the start.
          strPrompt = Me.mParent.GetText("DEPN_START_DATE_A")
          If Len(strDepnStart) = 0 Then
            Message = LGS("msgFieldReqd", "%1 is required.", , strPrompt)
            Return False
          ElseIf mData.ValidDate(strDepnStart) = False Then
            Message = LGS("msgFieldInvalid", "%1 is invalid.", , strPrompt)
            Return False
          End If
          strPrompt = Me.mParent.GetText("DEPN_END_DATE_A")
          If Len(strDepnEnd) = 0 Then
            If InStr("2456", strDepnMethod) > 0 Then
              Message = LGS("msgFieldReqd", "%1 is required.", , strPrompt)
              Return False
            End If
          Else
            If Not mData.ValidDate(strDepnEnd) Then
              Message = LGS("msgFieldInvalid", "%1 is invalid.", , strPrompt)
              Return False
            ElseIf CDate(strDepnEnd) < CDate(strDepnStart) Then
              '' end date must not be earlier than start date
              Message = LGS("FAEarlierThanStart", "Date may not be earlier than start date")
              Return False
            End If
          End If
          ' check date Is compatible with the year
          If DatePart("yyyy", CDate(strDepnStart)) < (DatePart("yyyy", CDate(strAcquired)) - 1) Then
            ' Start date too early
            If Len(strMsg) = 0 And mData.NewAsset Then
              strMsg = LGS("MsgStartEarlierAcqn", "Warning: Start Date much earlier than Acqn. Date")
            End If
          End If
          ' When a stored last-depreciated date is valid, the start year is compared with that
          ' year plus 2; otherwise with the acquisition year plus 2. Example: last depreciated
          ' 2020 and start 2023 warns, since 2023 > 2022.
          mData.DataReadFromSource("DEP_DATE_A", objValue)
          strValue = CNullStr(objValue)
          If mData.ValidDate(strValue) Then
            If DatePart("yyyy", CDate(strDepnStart)) > (DatePart("yyyy", CDate(strValue)) + 2) Then
              ' Start date implausibly later than last depreciated
              If Len(strMsg) = 0 And mData.NewAsset Then
                strMsg = LGS("MsgStartLaterLastDep", "Warning: Start Date much later than Date Last Depreciated")
              End If
            End If
          ElseIf DatePart("yyyy", CDate(strDepnStart)) > (DatePart("yyyy", CDate(strAcquired)) + 2) Then
            ' start date too late
            If Len(strMsg) = 0 And mData.NewAsset Then
              strMsg = LGS("MsgStartLaterAcqn", "Warning: Start Date much later than Acqn. Date")
            End If
          End If
        End If
      Else
        strPrompt = Me.mParent.GetText("DEPN_METHOD_A")
        Message = LGS("msgFieldInvalid", "%1 is invalid.", , strPrompt, "(T.FA)")
        Return False
      End If
    End If

    ' load ALL the text on the grid.row into an FA
    For i As Integer = 1 To 6
      strValue = GetValue("ASSET_TEXT_" & i, Row, Col, lLength, strPrompt, blnChecked)
      If mData.NewAsset Or blnChecked Then
        mData.AssetNotes = True
        If Len(strValue) > lLength Then
          If Len(strMsg) = 0 Then
            strMsg = LGS("MsgDataTruncated", "Warning: The data given for %1 will be truncated.", 0, strPrompt)
          End If
        End If
      End If
    Next i

    ' DataType 14 must be numeric and within MinVal..MaxVal; for example, with a range of 0 to
    ' 100, "150" fails. DataType 7 must be a valid date. Other types only warn when longer than
    ' the item's Length.
    For i As Integer = 1 To UBound(mParent.mAdditionalItems)
      strValue = GetValue(mParent.mAdditionalItems(i).Field, Row, Col, lLength, strPrompt, blnChecked)
      If mData.NewAsset Or blnChecked Then
        If (Len(strValue)) > 0 Then
          If mParent.mAdditionalItems(i).DataType = ucFADataSets.DataTypes.flexDTDecimal Then
            If Not IsNumericTJ(strValue) Then
              Message = LGS("msgFieldInvalid", "%1 is invalid.", , strPrompt)
              Return False
            End If
            If Val(strValue) < Convert.ToDouble(mParent.mAdditionalItems(i).MinVal) Or Val(strValue) > Convert.ToDouble(mParent.mAdditionalItems(i).MaxVal) Then
              Message = LGS("MsgFieldRangeValues", "%1 is not within the acceptable range of values.", , strPrompt)
              Return False
            End If
          ElseIf mParent.mAdditionalItems(i).DataType = ucFADataSets.DataTypes.flexDTDate Then
            If Not mData.ValidDate(strValue) Then
              Message = LGS("msgFieldInvalid", "%1 is invalid.", , strPrompt)
              Return False
            End If
          Else
            If Len(strValue) > mParent.mAdditionalItems(i).Length Then
              If Len(strMsg) = 0 Then
                strMsg = LGS("MsgDataTruncated", "Warning: The data given for %1 will be truncated.", 0, strPrompt)
              End If
            End If
          End If
        End If
      End If
    Next i
    ' Returning True with a message makes ValidData mark the row as a warning.
    If Len(strMsg) > 0 Then
      Message = strMsg
    End If
    Return True

  End Function

  ''' <summary>
  ''' ColText is taken from mParent.GetText before ColName is translated by MatchWSO. The first
  ''' mapped column of that name is read. For additions it is read always; for amendments, whenever
  ''' its header is not Unchecked. Date columns come back in the UI date format, or blank when not a
  ''' date, and numeric values pass through FormatText. When the column is unmapped or unchecked,
  ''' the result is "" and RowItem stays 0.
  ''' </summary>
  Friend Function GetValue(ByVal ColName As String, ByVal Row As Integer, Optional ByRef RowItem As Integer = 0, Optional ByRef ColSize As Integer = 0, Optional ByRef ColText As String = "", Optional ByRef Checked As Boolean = False, Optional ByRef Cleared As Boolean = False) As String

    Dim strValue As String = ""

    On Error Resume Next
    RowItem = 0
    ColSize = 0
    ColText = mParent.GetText(ColName)
    ColName = mData.MatchWSO(ColName)
    Checked = False

    With c1FlexGrid
      For i As Integer = 0 To UBound(mData.mColumns)
        If mData.mColumns(i).ColName = ColName Then
          Dim iItem As Integer = mData.mColumns(i).RowItem
          ColSize = mData.mColumns(i).ColSize
          ' Columns without a box (CheckEnum.None) also pass this test, so non-importable columns
          ' are still read.
          If mData.NewAsset Or Not .GetCellCheck(0, iItem) = CheckEnum.Unchecked Then ' something has to be checked.
            If Not .Rows(Row)(iItem) Is Nothing Then
              If mData.mColumns(i).IsDate Then
                If IsDate(CNullStr(.Rows(Row)(iItem))) Then
                  strValue = CDate(.Rows(Row)(iItem)).ToString(GetUIDateFormatstr(True))
                Else
                  strValue = ""
                End If
              Else
                strValue = Trim(CNullStr(.Rows(Row)(iItem).ToString))
              End If
            End If
            If IsNumericTJ(strValue) Then
              strValue = FormatText(strValue, ColName)
            End If
            ' For amendments, a blank value takes the caller's Cleared, which defaults to False. A
            ' checked but blank cell therefore counts as unchecked, and ValidRow falls back to the
            ' stored value.
            If mData.NewAsset Then
              Checked = True
            ElseIf strValue.Length = 0 Then
              Checked = Cleared
            Else
              Checked = (.GetCellCheck(0, iItem) = CheckEnum.Checked)
            End If
            RowItem = iItem
            Return strValue
          End If
        End If
      Next i
      Return ""
    End With


  End Function

  ''' <summary>
  ''' Looks at the first mapped column with the translated name. It returns True only when that
  ''' column's header box is checked; an unmapped column gives False.
  ''' </summary>
  Friend Function IsChecked(ByVal ColName As String) As Boolean

    On Error Resume Next
    ColName = mData.MatchWSO(ColName)
    With c1FlexGrid
      For i As Integer = 0 To UBound(mData.mColumns)
        If mData.mColumns(i).ColName = ColName Then
          Dim iItem As Integer = mData.mColumns(i).RowItem
          If .GetCellCheck(0, iItem) = CheckEnum.Checked Then
            Return True
          Else
            Return False
          End If
        End If
      Next
      Return False
    End With

  End Function

  ''' <summary>
  ''' Returns "" for a Nothing cell. Errors such as an index outside the grid are passed over by On
  ''' Error Resume Next.
  ''' </summary>
  Friend Function GetItem(ByVal Row As Integer, ByVal Col As Integer) As String
    On Error Resume Next
    With c1FlexGrid
      If Not .Rows(Row)(Col) Is Nothing Then
        Return CNullStr(.Rows(Row)(Col))
      Else
        Return ""
      End If
    End With
  End Function

  Friend Sub SetItem(ByVal Row As Integer, ByVal Col As Integer, ByVal Item As String)

    On Error Resume Next
    With c1FlexGrid
      .Rows(Row)(Col) = Item
    End With

  End Sub


  ''' <summary>
  ''' ValidData runs first, which covers both validation and the user's confirmation. mData.SaveData
  ''' reports the count in iAttempts. Additions reveal the asset number column. Amendments clear
  ''' every header box, so the next save needs a new selection. Exceptions are traced, and their
  ''' description is returned in Msg.
  ''' </summary>
  Friend Function SaveData(ByRef Msg As String) As Boolean

    Dim iAttempts As Integer = 0
    Dim iFailed As Integer = 0

    SaveData = False

    Try

      If ValidData() Then
        If mData.SaveData(iAttempts, Msg) Then
          If mData.NewAsset Then
            If mData.AutoNumbering Then
              ' show asset number column
              c1FlexGrid.Cols(1).Visible = True
            End If
            Msg = LGS("FAAdditions", "Fixed Assets Additions: %1", 0, CStr(iAttempts))
          Else
            SetAllCheck(0, CheckEnum.Unchecked)
            Msg = LGS("FAAmended", "Fixed Assets Amended: %1", 0, CStr(iAttempts))
            If iFailed > 0 Then Msg &= vbNewLine & vbNewLine & LGS("FAFailed", "Fixed Assets Failed: %1", 0, CStr(iFailed))
          End If
          Return True
        End If
      End If
    Catch ex As Exception
      Msg = Err.Description
      gTrace.TraceException(ex)
      Return False
    End Try

  End Function

  ''' <summary>
  ''' Keeps the grid filling the control and the one-pixel line panel on its right edge.
  ''' </summary>
  Private Sub Me_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
    On Error Resume Next
    With c1FlexGrid
      .SetBounds(0, 0, Me.DisplayRectangle.Width, Me.DisplayRectangle.Height)
    End With
    pnlGridLineRight.SetBounds(Me.DisplayRectangle.Width - 1, 0, pnlGridLineRight.Width, Me.DisplayRectangle.Height)

  End Sub

  ''' <summary>
  ''' Only in amendment mode, a click on the check-box row toggles that column's box. Cells without
  ''' a box are ignored. Column 0 applies its new state to every data column through SetAllCheck.
  ''' </summary>
  Private Sub c1FlexGrid_MouseDown(sender As Object, e As MouseEventArgs) Handles c1FlexGrid.MouseDown
    If Not mData.NewAsset Then
      With c1FlexGrid
        If .MouseRow = 0 AndAlso .MouseCol >= 0 Then
          If .GetCellCheck(0, .MouseCol) = CheckEnum.Unchecked Then
            .SetCellCheck(0, .MouseCol, CheckEnum.Checked)
          ElseIf .GetCellCheck(0, .MouseCol) = CheckEnum.Checked Then
            .SetCellCheck(0, .MouseCol, CheckEnum.Unchecked)
          Else
            Exit Sub
          End If
          If .MouseCol = 0 Then
            SetAllCheck(.Cols.Fixed, .GetCellCheck(0, 0))
          End If
        End If
      End With
    End If
  End Sub

  ''' <summary>
  ''' Only cells that already have a box are changed, so non-importable columns never gain one.
  ''' </summary>
  Private Sub SetAllCheck(Col As Integer, check As CheckEnum)
    With c1FlexGrid
      For iColumn As Integer = Col To .Cols.Count - 1
        If .GetCellCheck(0, iColumn) <> CheckEnum.None Then
          .SetCellCheck(0, iColumn, check)
        End If
      Next
    End With
  End Sub

  ''' <summary>
  ''' Trims the value and returns it unchanged when it is not numeric. The format comes from
  ''' mData.GetFormat when none is passed. For "0.000000", dots are removed and the digits padded or
  ''' cut to seven characters before DecodeAccountNumber; a result equal to the format becomes "".
  ''' Other formats are zero-padded on the left and cut to the format's length. Example: "7" with
  ''' "000" gives "007", and "1234" gives "123".
  ''' </summary>
  Private Function FormatText(value As String,
                              Optional ColName As String = "",
                              Optional ColFormat As String = "") As String

    value = value.Trim

    If value.Length > 0 AndAlso IsNumericTJ(value) Then

      If ColFormat.Length = 0 Then
        ColFormat = mData.GetFormat(ColName)
      End If

      If ColFormat.Length > 0 Then
        If ColFormat = "0.000000" Then
          ' hide decimal if not required.
          value = Replace(value, ".", "")
          If value.Length < 7 Then
            value = Strings.Left(value & "0000000", 7)
          Else
            value = Strings.Left(value, 7)
          End If
          value = DecodeAccountNumber(value)
          If value = ColFormat Then
            value = ""
          End If
        Else
          If value.Length < ColFormat.Length Then
            value = Strings.Right("0000000" & value, ColFormat.Length)
          End If
          value = Strings.Left(value, ColFormat.Length)
        End If
      End If

    End If

    Return value

  End Function

End Class
