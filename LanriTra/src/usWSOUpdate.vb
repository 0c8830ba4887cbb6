Option Strict Off
Option Explicit On

Imports System.Threading
Imports System.Globalization

''' <summary>
''' Grid-backed control that keeps each row's state in UserData: -1 marks an excluded row (struck
''' through, skipped by UpdateBalances), 1 marks an active imported row, and 0 is the only state
''' that can be deleted; import assigns only -1 or 1. Export is enabled only after UpdateBalances,
''' and every edit that changes keys, amounts or row state disables it again.
''' </summary>
Public Class usWSOUpdate

  ''' <summary>
  ''' The owning control; supplies mCols (one entry per grid column, with Item, KeyField and Index),
  ''' mItems, the data set id, the column and filter pickers and the Export button.
  ''' </summary>
  Private mParent As ucFMAWSO

  Private mCombos As clsWSOCombos
  ''' <summary>
  ''' Comma-separated key field names that BuildSQL builds in grid column order; UpdateBalances uses
  ''' it as the DataView sort so Find can take the key values in that same order.
  ''' </summary>
  Private mstrSort As String = ""
  ''' <summary>
  ''' Summary query text built by BuildSQL and handed out by GetSQL.
  ''' </summary>
  Private mstrSQL As String = ""
  ''' <summary>
  ''' Index chosen in the sheet picker; set to -1 while the picker is open and left at -1 if it
  ''' closes with no choice.
  ''' </summary>
  Private miSheet As Int32 = 0

  ''' <summary>
  ''' Set by RequiredField as headings are recognised and checked by RequiredFields; which flag a
  ''' field sets depends on the parent's DataSetId.
  ''' </summary>
  Private mblnKey1 As Boolean = False
  Private mblnKey2 As Boolean = False
  Private mblnKey3 As Boolean = False
  Private mblnYear As Boolean = False

  ''' <summary>
  ''' Enables Undo in the context menu; cleared after an undo reload and set again by a year or
  ''' period shift.
  ''' </summary>
  Private mblnUndo As Boolean = True
  ''' <summary>
  ''' Number of heading rows below the fixed row that still hold data. It is 1 while the sheet's own
  ''' heading row sits in row 1 during validation, and 0 once the headings move into row 0. GetValue
  ''' skips these rows.
  ''' </summary>
  Private mintTopRow As Integer = 1
  ''' <summary>
  ''' Grid column whose item Index is 1089, set by BuildSQL; stays 0 if there is no such column.
  ''' </summary>
  Private mintYearCol As Integer = 0
  Private mstrColFormat As String = ""

  ''' <summary>
  ''' File and sheet of the last successful import, reused by Undo to reload.
  ''' </summary>
  Private mstrFileName As String = ""
  Private mstrSheetName As String = ""

  ''' <summary>
  ''' Add-row dialog; its DialogClosed event re-enables the parent form that mnuAddRow_Click
  ''' disabled.
  ''' </summary>
  Private WithEvents mfrmAddRow As frmFMAWSOAddRow
  ''' <summary>
  ''' Sheet picker; DialogClosed sets this to Nothing, which ends the wait loop in ImportFromExcel.
  ''' </summary>
  Private WithEvents XLSheets As frmXLSheets

  ''' <summary>
  ''' Company code used for access checks and the default company filter. It is the first three
  ''' characters of the parent form's AccessibleDescription, or the FMAWSO function's company when
  ''' there is no parent form or description.
  ''' </summary>
  Friend ReadOnly Property FMACompany As String
    Get
      If Me.ParentForm Is Nothing OrElse Me.ParentForm.AccessibleDescription Is Nothing Then
        Return FMAClient_Interface.GetFMACompanyForFMAFunction("FMAWSO")
      Else
        Return Me.ParentForm.AccessibleDescription.Substring(0, 3)
      End If
    End Get
  End Property

  ''' <summary>
  ''' Must run before any import: stores the parent (converted implicitly, as Option Strict is off),
  ''' builds the combos for the current company and sets the localised menu texts.
  ''' </summary>
  Public Sub Initialise(ByVal Parent As Object)

    mParent = Parent

    mCombos = New clsWSOCombos(Me.FMACompany)

    c1FlexGrid.Font = New Font("Calibri", 11)

    mnuUpdateBalances.Text = LGS("litUpdateBalances", "Update Balances")

    mnuUpdateYear.Text = LGS("litAmendYear", "Financial Year +/-")
    mnuUpdatePeriod.Text = LGS("litAmendPeriod", "Period +/-")

    mnuQuickFind.Text = LGS("litQuickFind", "Quick Find")
    mnuDeactivate.Text = LGS("litDeactivateRow", "Deactivate this Row")
    mnuReactivate.Text = LGS("litReactivateRow", "Reactivate this Row")
    mnuAddRow.Text = LGS("litAddRow", "Add a Row")
    mnuDeleteRow.Text = LGS("litDeleteRow", "Delete this Row")

    mnuUndo.Text = LGS("litUndoChanges", "Undo All Changes")

    mnuExportData.Text = LGS("litSaveData", "Save Data")

    ' Keeps the localised period caption in Tag.
    mnuUpdatePeriod.Tag = mnuUpdatePeriod.Text

  End Sub

  ''' <summary>
  ''' Loads a sheet into the grid, then validates headings, builds the summary SQL and checks
  ''' company access before reshaping the grid. Any failed step returns False; Msg holds the reason
  ''' from AccessDenied, or Nothing when the sheet picker is cancelled. On success the amount cells
  ''' still hold the sheet's values until UpdateBalances runs.
  ''' </summary>
  Friend Function ImportFromExcel(ByVal FileName As String, Optional ByVal SheetName As String = "", Optional ByRef Msg As String = "") As Boolean

    Dim strColName As String
    Dim iItem As Int32
    Dim astrSheets() As String

    Dim strFileName As String = FileName

    ' Redraw stays off through loading and reshaping; the RowColChange handler relies on this to
    ' skip status updates.
    c1FlexGrid.Redraw = False
    ' Newer workbook formats go through SaveExcelFileToTemp with strFileName, which is the path
    ' actually loaded; FileName itself is kept for Undo.
    If System.IO.Path.GetExtension(FileName) = ".xlsm" Or System.IO.Path.GetExtension(FileName) = ".xlsb" Or System.IO.Path.GetExtension(FileName) = ".xlsx" Then
      SaveExcelFileToTemp(strFileName)
    End If

    ' With no sheet named, the workbook's sheet list decides: a single sheet is used directly,
    ' while several open the picker.
    If SheetName.Length = 0 Then

      ' get all worksheets
      '
      astrSheets = c1FlexGrid.LoadExcelSheetNames(strFileName)
      Application.DoEvents()

      If astrSheets.Length > 1 Then

        ' select 1 sheet to import as grid (user selects then XLSheets_SheetSelected is called)
        '
        miSheet = -1
        ' The picker is shown modeless with the parent form disabled, and this loop pumps messages
        ' until DialogClosed clears XLSheets; SheetSelected sets miSheet in the meantime. If the
        ' application is auto-closing, the import stops with False.
        XLSheets = New frmXLSheets
        XLSheets.Init(astrSheets)
        XLSheets.Show(mParent)
        Me.ParentForm.Enabled = False
        While IsNothing(XLSheets) = False
          If FMAClient_Interface.IsFMAAutoClose Then
            EndFailedImport(strFileName)
            Return False
          End If
          Application.DoEvents()
        End While
        Me.ParentForm.Enabled = True
        Me.ParentForm.BringToFront()

        ' If miSheet is still -1, the picker closed without a choice, and Msg is set to Nothing
        ' instead of a message.
        If miSheet < 0 Then
          Msg = Nothing
          EndFailedImport(strFileName)
          Return False

        Else
          SheetName = astrSheets(miSheet)

        End If

      Else
        ' if no worksheet was defined, and there is only 1 worksheet, specify this 1
        '
        SheetName = astrSheets(0)

      End If

      Application.DoEvents()
    End If

    If SheetName.Length > 0 Then

      ' The sheet name must pass the parent's data set check for slot 0; otherwise nothing is
      ' loaded.
      If mParent.tjfgDataSets.IsValid(0, SheetName) Then

        Application.DoEvents()
        c1FlexGrid.LoadExcel(strFileName, SheetName)
        ' The temporary copy is deleted once loaded.
        DeleteTempCopy(strFileName)

        ' Row 1 now holds the sheet's heading text, so the value scans in BuildSQL, which IsValid
        ' calls, must start one row lower.
        mintTopRow = 1

        ' IsValid cuts the grid to its recognised columns and builds the SQL before AccessDenied
        ' scans those columns for the company field.
        If Not IsValid() Then
          EndFailedImport(strFileName)
          Return False
        End If

        If AccessDenied(Msg) Then
          EndFailedImport(strFileName)
          Return False
        End If

        ' Empty rows at the bottom are dropped before the headings move, so trailing blank lines
        ' in the sheet do not become data rows.
        TrimGrid()

      Else
        EndFailedImport(strFileName)
        Return False
      End If

    Else
      EndFailedImport(strFileName)
      Return False
    End If


    ' Row 0 becomes the heading row. Each column takes its caption from row 1, and the first
    ' column whose row-1 text is empty ends the grid there.
    c1FlexGrid.Rows(0).Height = 72

    For iCol As Integer = 0 To c1FlexGrid.Cols.Count - 1
      If Len(c1FlexGrid.Rows(1).Item(iCol)) > 0 Then
        c1FlexGrid.Rows(0).Item(iCol) = c1FlexGrid.Rows(1).Item(iCol)
      Else
        c1FlexGrid.Cols.Count = iCol
        Exit For
      End If
    Next

    ' With the captions copied, the sheet's heading row is removed, and mintTopRow drops to 0 so
    ' later scans start at the first data row.
    c1FlexGrid.RemoveItem(1)

    ' col headings are already set from import
    '
    mintTopRow = 0

    ' as this is imported load the budget and balance amounts
    '
    For lRow As Integer = c1FlexGrid.Rows.Fixed To c1FlexGrid.Rows.Count - 1

      ' Each row starts excluded and becomes 1 as soon as any summed column holds a number. A row
      ' stays -1 only when every summed column is empty or non-numeric; for example, amounts 12.5
      ' and n/a give 1, while an empty amount and n/a give -1.
      c1FlexGrid.Rows(lRow).UserData = -1

      For lCol As Integer = 0 To c1FlexGrid.Cols.Count - 1

        ' set the balance amounts
        '
        iItem = mParent.mCols(lCol).Item

        If mParent.mItems(iItem).SumTotal Then

          ' if not all digits then don't update, but we need to "exclude" it if there
          ' is a non-numeric amount in any of the budgets
          '
          If IsNumericTJ(c1FlexGrid.Rows(lRow).Item(lCol)) Then
            c1FlexGrid.Rows(lRow).UserData = 1

          Else
            strColName = c1FlexGrid.Rows(lRow).Item(lCol)

          End If

        End If

      Next

      c1FlexGrid.Rows(lRow).HeightDisplay = 24

    Next

    ' Excluded rows are drawn struck through in dark grey. Passing a Nothing style for the other
    ' rows clears any style left from an earlier load.
    c1FlexGrid.Styles.Add("Exclude", c1FlexGrid.Styles.Normal)
    c1FlexGrid.Styles("Exclude").Font = New System.Drawing.Font(c1FlexGrid.Styles.Normal.Font, System.Drawing.FontStyle.Strikeout)
    c1FlexGrid.Styles("Exclude").ForeColor = Color.DarkGray

    ' set all the invalid cells to exclude
    '
    Dim defaultCS As C1.Win.C1FlexGrid.CellStyle = Nothing
    For iRow As Integer = c1FlexGrid.Rows.Fixed To c1FlexGrid.Rows.Count - 1

      For iCol As Integer = 0 To c1FlexGrid.Cols.Count - 1

        If c1FlexGrid.Rows(iRow).UserData = -1 Then
          c1FlexGrid.SetCellStyle(iRow, iCol, "Exclude")

        Else
          c1FlexGrid.SetCellStyle(iRow, iCol, defaultCS)

        End If

      Next

    Next

    ' Columns are sized, no rows are frozen, and the first data cell is selected and scrolled into
    ' view before redrawing resumes.
    c1FlexGrid.AutoSizeCols()
    c1FlexGrid.Rows.Frozen = 0

    c1FlexGrid.Row = c1FlexGrid.Rows.Fixed
    c1FlexGrid.Col = 0

    Application.DoEvents()
    c1FlexGrid.Redraw = True
    c1FlexGrid.ShowCell(c1FlexGrid.Row, c1FlexGrid.Col)
    Application.DoEvents()

    ' Remembered for Undo; export stays disabled until UpdateBalances fills in the balances.
    mstrFileName = FileName
    mstrSheetName = SheetName
    mnuExportData.Enabled = False
    mParent.btnExport.Enabled = False

    Return True

  End Function

  ''' <summary>
  ''' Turns redraw back on and deletes the temporary copy, if any, when an import stops early.
  ''' </summary>
  Private Sub EndFailedImport(ByVal TempFile As String)

    c1FlexGrid.Redraw = True
    DeleteTempCopy(TempFile)

  End Sub

  ''' <summary>
  ''' A path ending in .tmp is the temporary copy and is deleted; any error while deleting is
  ''' ignored.
  ''' </summary>
  Private Sub DeleteTempCopy(ByVal TempFile As String)

    If System.IO.Path.GetExtension(TempFile) = ".tmp" Then
      On Error Resume Next
      Kill(TempFile)
      On Error GoTo 0
    End If

  End Sub

  ''' <summary>
  ''' Records the picked sheet's index in the list that was passed to Init.
  ''' </summary>
  Private Sub XLSheets_SheetSelected(ByVal Sheet As Integer) Handles XLSheets.SheetSelected

    miSheet = Sheet

  End Sub

  ''' <summary>
  ''' Clearing the reference ends the wait loop in ImportFromExcel.
  ''' </summary>
  Private Sub XLSheets_DialogClosed() Handles XLSheets.DialogClosed

    XLSheets = Nothing

  End Sub

  ''' <summary>
  ''' Reads the headings from row 1. A heading whose trimmed text is longer than four characters and
  ''' begins with four digits is matched by GetItem; for example, "0123 Name" looks up the item with
  ''' Index 123. Recognised columns go to the column picker and set the required-key flags. If all
  ''' required keys are present, the filters and sort are cleared and BuildSQL runs.
  ''' </summary>
  Private Function IsValid() As Boolean

    Dim strHeading As String = ""
    Dim iItem As Int32 = 0

    ' Called with no field to reset all key flags before the columns are scanned.
    RequiredField()

    ' add to column selector
    '
    mParent.tjfgColumns(1).Clear()

    With c1FlexGrid
      For iCol As Integer = 0 To .Cols.Count - 1

        iItem = -1

        If .Rows(1).Item(iCol) IsNot Nothing Then
          strHeading = CType(.Rows(1).Item(iCol), String)

          If strHeading.Trim.Length > 4 Then
            strHeading = Strings.Left(strHeading.Trim, 4)

            If IsNumericTJ(strHeading) Then
              iItem = GetItem(CInt(strHeading))

            End If

          End If

        End If

        If iItem >= 0 Then

          mParent.tjfgColumns(1).AddItem(strHeading, iItem, False, 0)
          RequiredField(mParent.mItems(iItem).Field)

        Else
          ' Cutting Cols.Count here drops this column and every later one, so a gap or an unknown
          ' heading hides all columns to its right.
          .Cols.Count = iCol
          Exit For

        End If

      Next

    End With

    Application.DoEvents()

    Dim msg As String = ""

    ' Msg is local here, so a missing key only makes IsValid return False, with no message for the
    ' caller.
    If RequiredFields(msg) Then
      mParent.tjfgColumns(1).ResetCols()
      mParent.tjfgFilters(0).Clear()
      mParent.tjfgFilters(1).Clear()
      mParent.tjfgSort.Clear()
      Return BuildSQL()
    Else
      Return False
    End If

  End Function

  ''' <summary>
  ''' Returns True with Msg set when a company in the sheet is outside the user's access. Only the
  ''' first column whose field is COMPANY_NUMBER is checked. A filter of "D" skips the check, and
  ''' "G" allows any company between the parent's CompanyRangeMin and CompanyRangeMax. Any other
  ''' filter denies every numeric company that differs from FMACompany; non-numeric values are never
  ''' denied.
  ''' </summary>
  Private Function AccessDenied(ByRef Msg As String) As Boolean

    Dim strValue As String = ""
    Dim iItem As Int32 = 0

    ' company filter
    '
    With c1FlexGrid
      For iCol As Integer = 0 To .Cols.Count - 1

        iItem = mParent.mCols(iCol).Item

        If mParent.mItems(iItem).Field = "COMPANY_NUMBER" Then

          For lRow As Integer = .Rows.Fixed To .Rows.Count - 1

            strValue = CType(.Rows(lRow).Item(iCol), String)

            If strValue <> FMACompany And IsNumericTJ(strValue) AndAlso gstrCompanyFilter <> "D" Then

              If gstrCompanyFilter <> "G" Then

                Msg = LGS("litCompanyAccessDenied", "Company %1 : Access Denied", , strValue)
                Return True

              Else
                If CInt(strValue) < CInt(mParent.CompanyRangeMin) Or CInt(strValue) > CInt(mParent.CompanyRangeMax) Then
                  Msg = LGS("litCompanyAccessDenied", "Company %1 : Access Denied", , strValue)
                  Return True

                End If

              End If

            End If

          Next

          Return False

        End If

      Next

    End With

    Return False

  End Function

  ''' <summary>
  ''' Linear search of mItems from index 1 for the item whose Index matches; returns -1 when none
  ''' does, which IsValid treats as an unrecognised heading.
  ''' </summary>
  Private Function GetItem(ByVal Index As Integer) As Integer

    For iCount As Integer = 1 To UBound(mParent.mItems)
      If mParent.mItems(iCount).Index = Index Then
        Return iCount
      End If
    Next

    Return -1

  End Function

  ''' <summary>
  ''' Works upward from the last row, removing rows whose cells are all empty, and stops at the
  ''' first row that holds any text; rows above it are never removed, even blank ones.
  ''' </summary>
  Private Sub TrimGrid()

    With c1FlexGrid

      For lRow As Integer = .Rows.Count - 1 To .Rows.Fixed Step -1


        For lCol As Integer = 0 To .Cols.Count - 1

          If Len(.Rows(lRow).Item(lCol)) > 0 Then
            Exit Sub

          End If

        Next

        .RemoveItem()

      Next

    End With

  End Sub

  ''' <summary>
  ''' Builds a grouped query over the grid's key columns. Each key column adds its field to SELECT,
  ''' GROUP BY and the sort, plus a BETWEEN filter from its smallest to its largest grid value with
  ''' dots removed. Each summed column adds SUM(field) AS BALANCE_&lt;Index&gt; and stores that
  ''' Index in mCols so UpdateBalances can find it. Example: key values 001 and 003 give
  ''' (T.COMPANY_NUMBER BETWEEN '001' AND '003'). Always returns True.
  ''' </summary>
  Friend Function BuildSQL() As Boolean

    Dim blnBudgets = False
    Dim blnProjectCode As Boolean = False
    Dim strCompanyMin As String = ""
    Dim strCompanyMax As String = ""
    Dim strTable As String = ""
    Dim strFields As String = ""
    Dim strKnowField As String = ""
    Dim strBudgetField As String = ""
    Dim strBalanceField As String = ""
    Dim strGroupBy As String = ""
    Dim strWhere As String = ""
    Dim strYearMin As String = ""
    Dim strYearMax As String = ""
    Dim strPeriodMin As String = ""
    Dim strPeriodMax As String = ""
    Dim iItem As Integer = 0

    mstrSort = ""
    With c1FlexGrid

      ' get a "know" key field 1st
      '
      For iCol As Integer = 0 To .Cols.Count - 1

        iItem = mParent.mCols(iCol).Item

        If iItem > 0 Then
          If mParent.mItems(iItem).Field = "ACCOUNT_NUMBER" Then
            strKnowField = mParent.mItems(iItem).Field
            Exit For
          End If

        End If

      Next

      If strKnowField.Length = 0 Then
        For iCol As Integer = 0 To .Cols.Count - 1

          iItem = mParent.mCols(iCol).Item

          If iItem > 0 Then
            If mParent.mItems(iItem).Field = "REPORTING_LINE" Then
              strKnowField = mParent.mItems(iItem).Field
              Exit For
            End If

          End If

        Next

      End If

      If strKnowField.Length = 0 Then
        strKnowField = "BUDGET_NUMBER"

      End If

      For iCol As Integer = 0 To .Cols.Count - 1

        ' KeyField and Index are reset for every column, so stale values from an earlier load or
        ' period shift do not leave extra keys or balance columns.
        mParent.mCols(iCol).KeyField = ""
        mParent.mCols(iCol).Index = 0

        iItem = mParent.mCols(iCol).Item

        If iItem > 0 Then
          Select Case mParent.mItems(iItem).Field
            ' A column is a key when its field is one of these or the chosen matching field; the
            ' table is taken from the first key column met.
            Case "COMPANY_NUMBER", "FINANCIAL_YEAR", "COST_CENTRE", "PROJECT_CODE", "A_CODE", strKnowField

              ' The column whose item Index is 1001 sets blnProjectCode, which suppresses the
              ' default company filter below, and also supplies strCompanyMin and strCompanyMax.
              ' The column with Index 1089 becomes the year column and supplies strYearMin and
              ' strYearMax.
              If mParent.mItems(iItem).Index = 1001 Then
                blnProjectCode = True
              End If

              If mParent.mItems(iItem).Index = 1089 Then
                mintYearCol = iCol
              End If

              If strTable.Length = 0 Then
                strTable = mParent.tjfgDataSets.FMATable(mParent.mItems(iItem).Table)

              End If

              mParent.mCols(iCol).KeyField = mParent.mItems(iItem).Field

              If mstrSort.Length > 0 Then
                mstrSort &= ", "
              End If
              mstrSort &= mParent.mItems(iItem).Field

              If strFields.Length > 0 Then
                strFields &= ", "
              End If
              strFields &= strTable & "." & mParent.mItems(iItem).Field & vbNewLine

              If strGroupBy.Length > 0 Then
                strGroupBy &= ", "
              End If
              strGroupBy &= strTable & "." & mParent.mItems(iItem).Field & vbNewLine

              If strWhere.Length > 0 Then
                strWhere &= " AND "
              End If
              strWhere &= "(" & strTable & "." & mParent.mItems(iItem).Field & " BETWEEN "
              ' GetValue has already doubled any single quote, so the value can sit inside the
              ' quoted literal.
              strWhere &= "'" & GetValue(iCol, True).Replace(".", "") & "' AND "
              strWhere &= "'" & GetValue(iCol, False).Replace(".", "") & "')" & vbNewLine

              ' get min and max values
              '
              If mParent.mItems(iItem).Index = 1001 Then
                strCompanyMin = GetValue(iCol, True).Replace(".", "")
                strCompanyMax = GetValue(iCol, False).Replace(".", "")
              ElseIf mParent.mItems(iItem).Index = 1089 Then
                strYearMin = GetValue(iCol, True).Replace(".", "")
                strYearMax = GetValue(iCol, False).Replace(".", "")
              End If

          End Select

          If mParent.mItems(iItem).SumTotal Then

            If mParent.mItems(iItem).Budgets Then
              blnBudgets = True

            End If

            mParent.mCols(iCol).Index = mParent.mItems(iItem).Index

            Select Case mParent.mItems(iItem).Field
              ' The two full-year budget totals are summed from the period 13 cumulative fields,
              ' and other summed fields are summed as named; either way the alias keeps the item
              ' Index.
              Case "FY_TOTAL_BUDGET_A"
                strBalanceField = "BUDGET_A_P13_CUMULATIVE"

              Case "FY_TOTAL_BUDGET_B"
                strBalanceField = "BUDGET_B_P13_CUMULATIVE"

              Case Else
                strBalanceField = mParent.mItems(iItem).Field

            End Select

            If strFields.Length > 0 Then
              strFields &= ", "

            End If
            strFields &= " SUM(" & strTable & "." & strBalanceField & ") AS BALANCE_" & mParent.mItems(iItem).Index & vbNewLine

          End If

        End If

      Next

    End With

    If strTable.Length > 0 Then

      ' if no key value then add something to check against
      '
      If Not blnProjectCode Then
        If strWhere.Length > 0 Then
          strWhere &= " AND "
        End If
        strWhere &= "(" & strTable & ".COMPANY_NUMBER = '" & Me.FMACompany & "')" & vbNewLine
        strCompanyMin = Me.FMACompany
      End If

      mstrSQL = "SELECT " & strFields & " FROM " & strTable & vbNewLine
      mstrSQL &= " WHERE " & strWhere
      mstrSQL &= " GROUP BY " & strGroupBy

      ' replace parameter with values
      '
      If blnBudgets Then

        Dim strValue As String

        ' must be created in the same order as the pills param in usWSOCostCentreBudgets.vb & usWSOProjectBudgets.vb
        '
        strValue = "'" & strCompanyMin & "','" & strCompanyMax & "','" & strYearMin & "','" & strYearMax & "'"

        If mParent.DataSetId = 201 Then
          If DBIsSQLServer() Then
            mstrSQL = mstrSQL.Replace("FMAVIEW.WSO_NOMINAL_ACCOUNT_BALANCES.", "")
            mstrSQL = mstrSQL.Replace("FMAVIEW.WSO_NOMINAL_ACCOUNT_BALANCES", "FMAVIEW.GET_WSO_NOMINAL_ACCOUNT_BUDGETS2(" & strValue & ")")
          Else
            mstrSQL = mstrSQL.Replace("WSO_NOMINAL_ACCOUNT_BALANCES", "WSO_NOMINAL_ACCOUNT_BUDGETS")
          End If
        ElseIf mParent.DataSetId = 452 Then
          If DBIsSQLServer() Then
            mstrSQL = mstrSQL.Replace("FMAVIEW.WSO_COST_CENTRE_BALANCES.", "")
            mstrSQL = mstrSQL.Replace("FMAVIEW.WSO_COST_CENTRE_BALANCES", "FMAVIEW.GET_WSO_COST_CENTRE_BUDGETS2(" & strValue & ")")
          Else
            mstrSQL = mstrSQL.Replace("WSO_COST_CENTRE_BALANCES", "WSO_COST_CENTRE_BUDGETS")
          End If
        ElseIf mParent.DataSetId = 456 Then
          ' must be created in the same order as the pills param in usWSOProjectBudgets.vb
          '
          If DBIsSQLServer() Then
            mstrSQL = mstrSQL.Replace("FMAVIEW.WSO_PROJECT_BALANCES.", "")
            mstrSQL = mstrSQL.Replace("FMAVIEW.WSO_PROJECT_BALANCES", "FMAVIEW.GET_WSO_PROJECT_BUDGETS2(" & strValue & ")")
          Else
            mstrSQL = mstrSQL.Replace("WSO_PROJECT_BALANCES", "WSO_PROJECT_BUDGETS")
          End If
        ElseIf mParent.DataSetId = 459 Then
          If DBIsSQLServer() Then
            mstrSQL = mstrSQL.Replace("FMAVIEW.WSO_A_CODE_BALANCES.", "")
            mstrSQL = mstrSQL.Replace("FMAVIEW.WSO_A_CODE_BALANCES", "FMAVIEW.GET_WSO_A_CODE_BUDGETS2(" & strValue & ")")
          Else
            mstrSQL = mstrSQL.Replace("WSO_A_CODE_BALANCES", "WSO_A_CODE_BUDGETS")
          End If
        End If

      End If

    End If

    Return True

  End Function

  ''' <summary>
  ''' Scans the data rows, skipping mintTopRow heading rows, for the smallest or largest cell text
  ''' by string comparison, so keys of equal width order like numbers. For example, 0042, 0105 and
  ''' 0099 give a minimum of 0042 and a maximum of 0105. A Nothing cell counts as a single space,
  ''' which sorts before digits and letters and so becomes the minimum. With no data rows the result
  ''' is empty.
  ''' </summary>
  Private Function GetValue(ByVal Col As Integer, ByVal Min As Boolean) As String

    Dim strValue As String = ""
    Dim strCell As String = ""

    With c1FlexGrid
      For lRow As Integer = .Rows.Fixed + mintTopRow To .Rows.Count - 1

        strCell = .Rows(lRow).Item(Col)

        If strCell Is Nothing Then
          strCell = " "
        End If

        If strValue.Length = 0 Then
          strValue = strCell

        ElseIf strCell < strValue And Min Then
          strValue = strCell

        ElseIf strCell > strValue And Not Min Then
          strValue = strCell

        End If

      Next

    End With

    ' the value is placed inside a quoted SQL literal
    Return strValue.Replace("'", "''")

  End Function

  Friend Function GetSQL() As String

    Return mstrSQL

  End Function

  ''' <summary>
  ''' Fills each active row's summed columns from dvData's BALANCE_&lt;Index&gt; columns, as named
  ''' by BuildSQL; rows marked -1 are skipped. The key is built from the KeyField columns in grid
  ''' order, matching mstrSort, with dots and dashes removed. A row with no matching record gets 0
  ''' in every summed column, as does a DBNull balance. Export is enabled afterwards.
  ''' </summary>
  Friend Sub UpdateBalances(ByVal dvData As DataView)

    Dim strKey() As String
    Dim lItem As Integer = 0
    Dim dec As Decimal = 0

    ' init as no balances
    Dim drv As System.Data.DataRowView = Nothing

    ' DataView.Find searches by the Sort columns, so the key array must hold one value per sort
    ' field, in the same order.
    dvData.Sort = mstrSort
    Application.DoEvents()

    With c1FlexGrid

      For iRow As Integer = .Rows.Fixed To .Rows.Count - 1

        ' balance only valid rows
        If .Rows(iRow).UserData > -1 Then

          ' construct key
          '
          strKey = New String() {}

          For iCol As Integer = 0 To .Cols.Count - 1

            If mParent.mCols(iCol).KeyField.Length > 0 Then
              ReDim Preserve strKey(UBound(strKey) + 1)
              If .Rows(iRow).Item(iCol) IsNot Nothing Then
                strKey(UBound(strKey)) = (.Rows(iRow).Item(iCol)).ToString().Replace(".", "").Replace("-", "")
              Else
                strKey(UBound(strKey)) = ""
              End If

            End If

          Next

          ' find the balance
          '
          lItem = dvData.Find(strKey)
          If lItem >= 0 Then
            drv = dvData.Item(lItem)
          Else
            drv = Nothing
          End If

          ' fill in row with balance values
          For iCol As Integer = 0 To .Cols.Count - 1
            If mParent.mCols(iCol).Index > 0 Then
              dec = 0
              If Not drv Is Nothing Then
                If Not IsDBNull(drv.Item("BALANCE_" & mParent.mCols(iCol).Index)) Then
                  dec = CType(drv.Item("BALANCE_" & mParent.mCols(iCol).Index), Decimal)
                End If
              End If
              .Rows(iRow).Item(iCol) = dec
            End If
          Next

          Application.DoEvents()

        End If

      Next

    End With

    mnuExportData.Enabled = True
    mParent.btnExport.Enabled = True

  End Sub

  ''' <summary>
  ''' Sets the grid's Tag to "(&lt;DataSetId&gt;) &lt;Text&gt;" with slashes turned into spaces,
  ''' then hands the grid to SendFlexGridToExcel with the given file name.
  ''' </summary>
  Public Sub ExportToExcel(ByVal Text As String, Optional ByVal Filename As String = "")

    c1FlexGrid.Tag = "(" & mParent.DataSetId & ") " & Text.Replace("/", " ")

    SendFlexGridToExcel({c1FlexGrid}, New String(0, 0) {{""}}, False, False, False, Nothing, Filename, "", "", Nothing, False, True, True, False, False, True, False, False, False)

    Application.DoEvents()

  End Sub

  ''' <summary>
  ''' The grid fills the control, and the hidden one-pixel panel is kept at the right edge at full
  ''' height.
  ''' </summary>
  Private Sub Me_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize

    c1FlexGrid.SetBounds(0, 0, Me.DisplayRectangle.Width, Me.DisplayRectangle.Height)
    pnlGridLineRight.SetBounds(Me.DisplayRectangle.Width - 1, 0, pnlGridLineRight.Width, Me.DisplayRectangle.Height)

  End Sub

  ''' <summary>
  ''' The year and period submenus are built on first open only; HasDropDownItems guards against
  ''' adding the items and click handlers twice. Period +1 needs a highest period from 1 to 12, and
  ''' -1 needs a lowest period above 1, so shifts stay within 1 to 13. For example, periods 3 to 12
  ''' allow both, while periods 1 to 13 allow neither.
  ''' </summary>
  Private Sub ContextMenuStrip_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles PopupMenu.Opening

    ' do year
    '
    With mnuUpdateYear
      If Not .HasDropDownItems Then
        AddHandler .DropDownItemClicked, AddressOf mnuUpdateYear_Click
        .DropDownItems.Add("+1")
        .DropDownItems.Add("-1")
      End If

    End With

    ' do period
    '
    With mnuUpdatePeriod
      If Not .HasDropDownItems Then
        AddHandler .DropDownItemClicked, AddressOf mnuUpdatePeriod_Click
        .DropDownItems.Add("+1")
        .DropDownItems.Add("-1")
      End If
      .DropDownItems(0).Enabled = CDbl(MaxPeriod()) > 0 And CDbl(MaxPeriod()) < 13
      .DropDownItems(1).Enabled = CDbl(MinPeriod()) > 1
      .Enabled = .DropDownItems(0).Enabled Or .DropDownItems(1).Enabled

    End With

    ' Row actions follow the current row's UserData: delete for 0, deactivate for 1 and reactivate
    ' for -1. None applies on the heading row, and Quick Find is always disabled here.
    mnuDeactivate.Enabled = False
    mnuReactivate.Enabled = False
    mnuAddRow.Enabled = True
    mnuDeleteRow.Enabled = False
    mnuUndo.Enabled = mblnUndo
    mnuQuickFind.Enabled = False

    With c1FlexGrid
      If .Row >= .Rows.Fixed Then
        mnuDeleteRow.Enabled = (.Rows(.Row).UserData = 0)
        mnuDeactivate.Enabled = (.Rows(.Row).UserData = 1)
        mnuReactivate.Enabled = (.Rows(.Row).UserData = -1)
      End If

    End With

  End Sub

  ''' <summary>
  ''' The menu item delegates to the parent's button handler.
  ''' </summary>
  Private Sub mnuUpdateBalances_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUpdateBalances.Click

    mParent.btnUpdate_Click(Me, Nothing)

  End Sub

  Private Sub mnuExportData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExportData.Click

    mParent.btnExport_Click(Me, Nothing)

  End Sub

  ''' <summary>
  ''' Opens the add-row dialog with one field per grid column, each prefilled from the last grid
  ''' row. The dialog is shown modeless while the parent form is disabled, and
  ''' mfrmAddRow_DialogClosed re-enables it.
  ''' </summary>
  Friend Sub mnuAddRow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAddRow.Click

    Dim iItem As Int32

    Me.Cursor = Cursors.WaitCursor

    mfrmAddRow = New frmFMAWSOAddRow
    mfrmAddRow.DialogParent = mParent
    mfrmAddRow.DialogUpdate = Me

    With c1FlexGrid

      For iCol As Integer = 0 To .Cols.Count - 1

        iItem = mParent.mCols(iCol).Item

        mfrmAddRow.ShowItem(iItem, mParent.mItems(iItem).Text, mParent.mItems(iItem).Field, CNullStr(.Rows(.Rows.Count - 1).Item(iCol)))

      Next

    End With

    mfrmAddRow.ResizeForm()
    Application.DoEvents()

    Me.Cursor = Cursors.Default
    mfrmAddRow.StartPosition = Windows.Forms.FormStartPosition.CenterScreen
    mfrmAddRow.Show(Me.ParentForm)
    Me.ParentForm.Enabled = False

  End Sub

  Private Sub mfrmAddRow_DialogClosed() Handles mfrmAddRow.DialogClosed

    Me.ParentForm.Enabled = True
    Me.ParentForm.BringToFront()

  End Sub

  ''' <summary>
  ''' Only rows with UserData 0 can be removed; imported rows are deactivated instead. The Delete
  ''' key reaches this handler too.
  ''' </summary>
  Private Sub mnuDeleteRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeleteRow.Click

    With c1FlexGrid
      If .Row >= .Rows.Fixed Then
        If .Rows(.Row).UserData = 0 Then
          .RemoveItem(.Row)
        End If
      End If

    End With

  End Sub

  ''' <summary>
  ''' After confirmation, marks the row -1, strikes it through and clears its summed amounts, so
  ''' UpdateBalances skips it; export is disabled until balances are refreshed. Rows already at -1
  ''' or 0 are ignored.
  ''' </summary>
  Private Sub mnuDeactivate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeactivate.Click

    Dim lItem As Integer = 0
    With c1FlexGrid
      If .Row >= .Rows.Fixed Then
        If .Rows(.Row).UserData >= 1 Then
          .ShowCell(.Row, 0)
          If MsgBoxTJ(LGS("msgConfirmDeactivateRow", "Are you sure you want to Deactivate this row?"), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, mParent.Title + " - " + mnuDeactivate.Text) = DialogResult.Yes Then

            .Styles.Add("Exclude", .Styles.Normal)
            .Styles("Exclude").Font = New System.Drawing.Font(.Styles.Normal.Font, System.Drawing.FontStyle.Strikeout)
            .Styles("Exclude").ForeColor = Color.DarkGray
            .Rows(.Row).UserData = -1

            For iCol As Integer = 0 To .Cols.Count - 1
              .SetCellStyle(.Row, iCol, "Exclude")
              ' clear the amounts
              '
              lItem = mParent.mCols(iCol).Item
              If lItem > 0 Then
                If mParent.mItems(lItem).SumTotal Then
                  .Rows(.Row).Item(iCol) = Nothing
                End If
              End If
            Next

            mnuExportData.Enabled = False
            mParent.btnExport.Enabled = False

          End If
        End If

      End If

    End With

  End Sub

  ''' <summary>
  ''' Sets the row back to 1 with the default style and zeros its summed amounts. Real balances come
  ''' only from the next UpdateBalances, so export is disabled until then.
  ''' </summary>
  Private Sub mnuReactivate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuReactivate.Click

    Dim lItem As Integer = 0
    With c1FlexGrid
      If .Row >= .Rows.Fixed Then
        If .Rows(.Row).UserData <= -1 Then
          .ShowCell(.Row, 0)
          Dim style As C1.Win.C1FlexGrid.CellStyle = Nothing
          .Rows(.Row).UserData = 1
          For iCol As Integer = 0 To .Cols.Count - 1
            .SetCellStyle(.Row, iCol, style)
            ' set the amounts
            '
            lItem = mParent.mCols(iCol).Item
            If lItem > 0 Then
              If mParent.mItems(lItem).SumTotal Then
                .Rows(.Row).Item(iCol) = 0
              End If
            End If
          Next

          mnuExportData.Enabled = False
          mParent.btnExport.Enabled = False

        End If

      End If

    End With

  End Sub

  ''' <summary>
  ''' Shifts every numeric value in the year column by one while keeping two digits. The text is
  ''' widened to four digits with the current culture's calendar, adjusted, and its last two digits
  ''' written back. Example: where the calendar maps 99 to 1999, +1 gives 2000 and the cell becomes
  ''' 00. Non-numeric cells, including empty ones, are left unchanged.
  ''' </summary>
  Private Sub mnuUpdateYear_Click(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs)

    ' + or -
    '
    Dim strValue As String = e.ClickedItem.Text
    Dim blnInc As Boolean = True

    ' The clicked item's text is "+1" or "-1", so a minus sign selects a decrement.
    If InStr(strValue, "-") > 0 Then
      blnInc = False
    End If

    ' need to do this 1st (i.e. solve pop up linger on screen)
    '
    PopupMenu.Close()
    Application.DoEvents()

    ' Any answer other than No goes ahead.
    If MsgBoxTJ(LGS("litUpdateYear", "Update Financial Year") & " " & e.ClickedItem.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) <> DialogResult.No Then

      With c1FlexGrid

        .Redraw = False
        For iRow As Integer = .Rows.Fixed To .Rows.Count - 1

          strValue = CType(.Rows(iRow).Item(mintYearCol), String)
          If IsNumericTJ(strValue) Then
            strValue = Thread.CurrentThread.CurrentCulture.Calendar.ToFourDigitYear(CInt(strValue))
            If blnInc Then
              strValue = CDbl(strValue) + 1
            Else
              strValue = CDbl(strValue) - 1
            End If
            .Rows(iRow).Item(mintYearCol) = strValue.Substring(2, 2)
          End If

        Next
        .Redraw = True

      End With

      mnuExportData.Enabled = False
      mParent.btnExport.Enabled = False
      mblnUndo = True

    End If

  End Sub

  ''' <summary>
  ''' Moves every period column to the neighbouring period. The period number is read from the
  ''' item's field name, and the parent's data set maps the current item Index and the new period to
  ''' a new Index; the column's heading, Item and Index are then updated. Grid values are not
  ''' changed, and export is disabled until balances are refreshed.
  ''' </summary>
  Private Sub mnuUpdatePeriod_Click(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs)

    ' + or -
    '
    Dim blnInc As Boolean = True
    Dim strOldValue As String = ""
    Dim strNewValue As String = ""
    Dim strHeading As String = ""

    If InStr(e.ClickedItem.Text, "-") > 0 Then
      blnInc = False
    End If

    ' need to do this 1st (i.e. solve pop up linger on screen)
    '
    PopupMenu.Close()
    Application.DoEvents()

    If MsgBoxTJ(LGS("litUpdatePeriod", "Update Periods") & " " & e.ClickedItem.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) <> DialogResult.No Then

      Dim lFindItem As Integer = 0
      Dim lItem As Integer = 0

      With c1FlexGrid

        .Redraw = False
        For iCol As Integer = 0 To .Cols.Count - 1

          lItem = mParent.mCols(iCol).Item
          strOldValue = GetPeriod(mParent.mItems(lItem).Field)
          If IsNumericTJ(strOldValue) Then

            strNewValue = strOldValue
            If blnInc Then
              strNewValue = CDbl(strNewValue) + 1
            Else
              strNewValue = CDbl(strNewValue) - 1
            End If

            lFindItem = mParent.tjfgDataSets.GetIndex(mParent.mItems(lItem).Index, CInt(strNewValue))
            lItem = GetItem(lFindItem)

            ' change the items to new value (must replace with space as we might
            ' get a numeric clash)
            '
            strOldValue = " " & strOldValue & " "
            strNewValue = " " & strNewValue & " "

            ' The spaces added around both period numbers mean only an occurrence surrounded by
            ' spaces is replaced, so period 1 does not match inside 11.
            strHeading = .Rows(0).Item(iCol)
            ' The heading first has its old item Index replaced by the new one, and then its
            ' spaced period number.
            strHeading = strHeading.Replace(mParent.mCols(iCol).Index, lFindItem)
            strHeading = strHeading.Replace(strOldValue, strNewValue)

            .Rows(0).Item(iCol) = strHeading
            mParent.mCols(iCol).Item = lItem
            mParent.mCols(iCol).Index = lFindItem

          End If

        Next
        .Redraw = True

      End With

      mnuExportData.Enabled = False
      mParent.btnExport.Enabled = False
      mblnUndo = True

    End If

  End Sub

  ''' <summary>
  ''' Collects every digit in the text, in order: a field such as P_03 gives 03, and text without
  ''' digits gives an empty string.
  ''' </summary>
  Private Function GetPeriod(ByVal Value As String) As String

    Dim strPeriod As String = ""

    For iCount As Integer = 1 To Value.Length
      If IsNumericTJ(Mid(Value, iCount, 1)) Then
        strPeriod &= Mid(Value, iCount, 1)
      End If
    Next

    Return strPeriod

  End Function

  ''' <summary>
  ''' Undo reloads the remembered file and sheet from scratch rather than reversing edits,
  ''' discarding added, deleted, deactivated and reactivated rows as well as shifts. Undo is then
  ''' disabled until the next year or period shift.
  ''' </summary>
  Private Sub mnuUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUndo.Click

    ' need to reload as we could confuse the control on call back
    '
    If MsgBoxTJ(LGS("litCancelConfirm", "Are you sure you want to cancel these changes?"), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, mParent.Title) <> DialogResult.No Then

      ImportFromExcel(mstrFileName, mstrSheetName)
      mblnUndo = False

    End If

  End Sub

  ''' <summary>
  ''' Searches the cells row by row from the first data row for text that starts with the entered
  ''' value, ignoring case. The first hit is selected and scrolled into view, and the status line
  ''' reports whether the value was found; a blank entry does nothing.
  ''' </summary>
  Private Sub mnuQuickFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuQuickFind.Click

    Dim strWhere As String = ""
    Dim strValue As String = ""

    strWhere = InputBox(LGS("litFindWhat", "Find what", modLanguage.TextSuffixes.tsColon), mnuQuickFind.Text)

    If strWhere.Trim().Length = 0 Then
      Exit Sub

    End If

    With c1FlexGrid
      For lRow As Integer = .Rows.Fixed To .Rows.Count - 1
        For lCol As Integer = 0 To .Cols.Count - 1

          If .Rows(lRow).Item(lCol) IsNot Nothing Then
            strValue = CType(.Rows(lRow).Item(lCol), String)

            If strValue.Length >= strWhere.Length Then
              strValue = Strings.Left(strValue, strWhere.Length)

              If strValue.ToUpper = strWhere.ToUpper Then

                .Row = lRow
                .Col = lCol

                .ShowCell(.Row, .Col)

                mParent.RefreshStatus(LGS("litFind", "Find", modLanguage.TextSuffixes.tsColon) & " " & strWhere)

                Exit Sub

              End If
            End If
          End If

        Next
      Next

    End With

    ' not found
    '
    mParent.RefreshStatus(LGS("litNotFound", "The following was not found", modLanguage.TextSuffixes.tsColon) & " " & strWhere)

  End Sub

  ''' <summary>
  ''' Exposes the grid's current column to callers outside the control.
  ''' </summary>
  Friend ReadOnly Property Col() As Integer
    Get
      Return c1FlexGrid.Col
    End Get
  End Property

  Friend ReadOnly Property Row() As Integer
    Get
      Return c1FlexGrid.Row
    End Get
  End Property

  Friend ReadOnly Property RowsFixed() As Integer
    Get
      Return c1FlexGrid.Rows.Fixed
    End Get
  End Property

  Friend ReadOnly Property RowsCount() As Integer
    Get
      Return c1FlexGrid.Rows.Count
    End Get
  End Property

  Friend ReadOnly Property ColsCount() As Integer
    Get
      Return c1FlexGrid.Cols.Count
    End Get
  End Property

  ''' <summary>
  ''' With no field, resets all flags; otherwise sets the flag for the recognised field. The
  ''' matching fields set key 1, COST_CENTRE sets key 2 for data sets 452 and 453, PROJECT_CODE sets
  ''' key 2 for 456 and key 3 for 453, A_CODE sets key 2 for 459, and FINANCIAL_YEAR sets the year
  ''' flag. Other fields change nothing.
  ''' </summary>
  Friend Sub RequiredField(Optional ByVal Field As String = "")

    If Field.Length = 0 Then
      mblnKey1 = False
      mblnKey2 = False
      mblnKey3 = False
      mblnYear = False

    Else
      Select Case Field
        Case "ACCOUNT_NUMBER", "REPORTING_LINE", "BUDGET_NUMBER"
          mblnKey1 = True
        Case "COST_CENTRE"
          If mParent.DataSetId = 452 Or mParent.DataSetId = 453 Then
            mblnKey2 = True
          End If
        Case "PROJECT_CODE"
          If mParent.DataSetId = 456 Then
            mblnKey2 = True
          ElseIf mParent.DataSetId = 453 Then
            mblnKey3 = True
          End If
        Case "A_CODE"
          If mParent.DataSetId = 459 Then
            mblnKey2 = True
          End If
        Case "FINANCIAL_YEAR"
          mblnYear = True
      End Select

    End If

  End Sub

  ''' <summary>
  ''' Checks the flags for the parent's data set and fills Msg with the first missing field; every
  ''' data set also needs the year. Any data set id not listed falls into the last branch and needs
  ''' key 2.
  ''' </summary>
  Friend Function RequiredFields(ByRef Msg As String) As Boolean

    If mParent.DataSetId = 201 Then
      If mblnKey1 = False Then
        Msg = LGS("msgFieldReqd", "%1 is required.", , LGS(1004, "Account Number"))
        Return False
      End If
    ElseIf mParent.DataSetId = 452 Then
      If mblnKey2 = False Then
        Msg = LGS("msgFieldReqd", "%1 is required.", , LGS(1096, "Cost Centre"))
        Return False
      End If
    ElseIf mParent.DataSetId = 453 Then
      If mblnKey2 = False Then
        Msg = LGS("msgFieldReqd", "%1 is required.", , LGS(1096, "Cost Centre"))
        Return False
      End If
      If mblnKey3 = False Then
        Msg = LGS("msgFieldReqd", "%1 is required.", , LGS(1087, "Project"))
        Return False
      End If
    ElseIf mParent.DataSetId = 456 Then
      If mblnKey2 = False Then
        Msg = LGS("msgFieldReqd", "%1 is required.", , LGS(1087, "Project"))
        Return False
      End If
    Else
      If mblnKey2 = False Then
        Msg = LGS("msgFieldReqd", "%1 is required.", , LGS(1099, "A-Code"))
        Return False
      End If
    End If

    If mblnYear = False Then
      Msg = LGS("msgFieldReqd", "%1 is required.", , LGS(1089, "Finanical Year"))
      Return False
    Else
      Return True
    End If
  End Function

  Private Function IsYear(ByVal Year As String) As Boolean

    With c1FlexGrid
      For lRow As Integer = .Rows.Fixed To .Rows.Count - 1
        If .Rows(lRow).Item(mintYearCol) = Year Then
          Return True
        End If
      Next

    End With

    Return False

  End Function

  ''' <summary>
  ''' Returns the lowest period number found in the columns' field names, compared as integers, or
  ''' "0" when no field carries digits. MaxPeriod works the same way for the highest.
  ''' </summary>
  Private Function MinPeriod() As String

    Dim strMin As String = ""
    Dim strPeriod As String = ""

    With c1FlexGrid
      For iCol As Integer = 0 To .Cols.Count - 1

        strPeriod = GetPeriod(mParent.mItems(mParent.mCols(iCol).Item).Field)
        If IsNumericTJ(strPeriod) Then
          If strMin.Length = 0 Then
            strMin = strPeriod

          ElseIf CInt(strPeriod) < CInt(strMin) Then
            strMin = strPeriod

          End If

        End If

      Next

    End With

    ' if none selected then default is 0
    '
    If strMin.Length = 0 Then
      strMin = 0
    End If

    Return strMin

  End Function

  Private Function MaxPeriod() As String

    Dim strMax As String = ""
    Dim strPeriod As String = ""

    With c1FlexGrid
      For iCol As Integer = 0 To .Cols.Count - 1

        strPeriod = GetPeriod(mParent.mItems(mParent.mCols(iCol).Item).Field)
        If IsNumericTJ(strPeriod) Then
          If strMax.Length = 0 Then
            strMax = strPeriod

          ElseIf CInt(strPeriod) > CInt(strMax) Then
            strMax = strPeriod

          End If

        End If

      Next

    End With

    If strMax.Length = 0 Then
      strMax = 0
    End If

    Return strMax

  End Function

  ''' <summary>
  ''' True when any imported row (UserData -1 or 1) has exactly Value in column Col; rows with
  ''' UserData 0 are not checked.
  ''' </summary>
  Friend Function IsValue(ByVal Col As Integer, ByVal Value As String) As Boolean

    With c1FlexGrid
      For lRow As Integer = .Rows.Fixed To .Rows.Count - 1
        If .Rows(lRow).UserData <> 0 Then
          If .Rows(lRow).Item(Col) IsNot Nothing Then
            If .Rows(lRow).Item(Col) = Value Then
              Return True
            End If
          End If
        End If
      Next

    End With

    Return False

  End Function

  ''' <summary>
  ''' The Delete key routes to the same handler as the menu, so only rows with UserData 0 are
  ''' removed.
  ''' </summary>
  Private Sub c1FlexGrid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles c1FlexGrid.KeyDown

    If e.KeyCode = Keys.Delete Then
      mnuDeleteRow_Click(Me, Nothing)
    End If

  End Sub

  ''' <summary>
  ''' The status line is cleared on each move only while Redraw is on, so cursor moves made during
  ''' bulk updates do not refresh it.
  ''' </summary>
  Private Sub c1FlexGrid_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles c1FlexGrid.RowColChange

    If c1FlexGrid.Redraw Then
      mParent.RefreshStatus("")
    End If

  End Sub

End Class
