Imports C1.Win.C1FlexGrid

''' <summary>
''' Shows a debtor's open items that are waiting for a reminder in a FlexGrid with two header rows,
''' and lets staff switch items between included and excluded. The host form sets AccountNo and
''' Currency, then calls RefreshData with a base query. RefreshData wraps and filters that query and
''' binds the resulting view, then calls CustomizeGrid to order the columns and write the headers
''' and CustomizeGridRows to apply strike-through styling and raise Total. The Include and Exclude
''' buttons write REM_SELECT for the selected rows' ORDAT_SEQUENCE values, update ITEM_EXCLUDED in
''' the grid and rerun CustomizeGridRows. Sort and selection handlers keep the button state, the
''' styling and the current account in step, and results reach the host through the StatusInfo,
''' Total and EscapeClicked events.
''' </summary>
Public Class ucDbtrRmdrPending
  Inherits System.Windows.Forms.UserControl

  'Setting up Events and Calling Form to catch them 
  Friend Event EscapeClicked()
  Friend Event EscapeAllowed(ByVal value As Boolean)
  Friend Event StatusInfo(ByRef text As String, ByRef Total As String)
  Friend Event ResizeForm(ByVal width As Integer, ByVal height As Integer)
  ''' <summary>
  ''' Carries the sum of AMOUNT_CURR and the row count for rows whose ITEM_EXCLUDED is not 1; it is
  ''' raised only from CustomizeGridRows and only when the grid has data rows.
  ''' </summary>
  Friend Event Total(ByVal Total As Decimal, ByVal Items As Integer)


  'constants
  Private Const Registry_Key As String = "HKEY_CURRENT_USER\SOFTWARE\TJ Systems\FMA Apps\DbtrRmdr\OpenItems"


#Region "Control Values"

  'local variables to hold property values
  Private mstrAccountName As String = ""
  Private mstrAccountNo As String = ""
  Private mstrCurrency As String = ""
  ''' <summary>
  ''' Set in BeforeSort to the current row's ACCOUNT_NUMBER and read in AfterSort to find that
  ''' account again; it stays empty when the cursor was on a header row.
  ''' </summary>
  Private mstrSelectedAccount As String = "" 'the account number that the user selects to perform an action on

#End Region

#Region "Properties and Events"

  Friend ReadOnly Property RegistryKey() As String
    Get
      Return Registry_Key
    End Get
  End Property

  'Setting AccountExcluded to True disables the Include and Exclude buttons
  Friend WriteOnly Property AccountExcluded() As Boolean
    Set(ByVal value As Boolean)
      ' True disables both buttons and False enables them, as a new window has them; later row or
      ' selection changes set them again through EnableDisableIncludeExcludeButtons.
      If value Then
        btnInclude.Enabled = False
        btnExclude.Enabled = False
      Else
        btnInclude.Enabled = True
        btnExclude.Enabled = True
      End If
    End Set
  End Property

  Friend Property AccountName() As String
    Get
      AccountName = mstrAccountName
    End Get
    Set(ByVal Value As String)
      mstrAccountName = Value
    End Set
  End Property


  Friend Property AccountNo() As String
    Get
      AccountNo = mstrAccountNo
    End Get
    Set(ByVal Value As String)
      mstrAccountNo = Value
    End Set
  End Property


  Friend Property [Currency]() As String
    Get
      Currency = mstrCurrency
    End Get
    Set(ByVal Value As String)
      mstrCurrency = Value
    End Set
  End Property

  Friend ReadOnly Property FMACompany() As String
    Get
      ' Without a parent form the company comes from the REMINDER lookup; with one it is the first
      ' three characters of the form's AccessibleDescription, so that description must be at least
      ' three characters long.
      If MyBase.ParentForm Is Nothing Then
        Return FMAClient_Interface.GetFMACompanyForFMAFunction("REMINDER")
      Else
        Return MyBase.ParentForm.AccessibleDescription.Substring(0, 3)
      End If
    End Get
  End Property
#End Region

#Region "Refreshing Data"
  'Refresh data, get required records from database query
  Friend Function RefreshData(ByVal SQL As String, Optional ByRef ExcludedAccounts As String = Nothing) As Boolean
    Dim strSQL As String = ""
    Dim strMessage As String = ""
    Dim strItem As String

    ' Any error jumps to ErrorHandler, which exits without setting the result, so the function
    ' returns False; only the normal path returns True.
    On Error GoTo ErrorHandler

    ' Format query to show what we need
    strSQL = "SELECT SUBSTR(ACCOUNT_NUMBER,1,1) || '.' || SUBSTR(ACCOUNT_NUMBER,2,6) As ACCOUNT_NO, g04.* FROM (" & SQL & ") g04"

    ' The wrapped query adds ACCOUNT_NO, so ACCOUNT_NUMBER 1234567 shows as 1.234567. With an
    ' account number set, rows are limited to that account and to the currency whose stored symbol
    ' matches after trimming, and single quotes are doubled inside both literals.
    If AccountNo.Length > 0 Then
      strSQL += " WHERE ACCOUNT_NUMBER='" & Replace(AccountNo, "'", "''") & "' AND LTRIM(RTRIM(CURRENCY_SYMBOL))='" & Replace(Currency, "'", "''") & "'"
    End If

    With gApp
      If .HostType = HostTypes.HOST_WINDOWS Then
        ' On a Windows host SUBSTR, || and NVL( are rewritten to SUBSTRING, + and ISNULL(, and
        ' this also rewrites any such text inside the caller's SQL.
        strSQL = Replace(strSQL, "SUBSTR", "SUBSTRING")
        strSQL = Replace(strSQL, "||", "+")
        strSQL = Replace(strSQL, "NVL(", "ISNULL(")
      End If
    End With

    Dim objView As DataView = modDatabase.GetView(strSQL)
    ' Lets the form repaint and handle pending input after the query returns.
    System.Windows.Forms.Application.DoEvents()

    ' On an HP-UX host the four free-text columns of every row are passed through GetCharTrans and
    ' written back into the view before it is bound.
    If gApp.HostType = modAppPublic.HostTypes.HOST_HPUX Then
      For intRowCount As Integer = 0 To objView.Count - 1
        For intColumnCount As Integer = 0 To objView.Table.Columns.Count - 1
          strItem = objView.Table.Columns(intColumnCount).ColumnName
          If strItem = "ACCOUNT_NAME" Or strItem = "TEXT" Or strItem = "REFERENCE" Or strItem = "COMMENTS" Then
            If gApp.HostType = modAppPublic.HostTypes.HOST_HPUX Then
              objView(intRowCount)(intColumnCount) = modAppPublic.GetCharTrans(objView(intRowCount)(intColumnCount).ToString)
            End If
          End If
        Next
      Next
    End If

    'sort ascending 
    objView.Sort = "ACCOUNT_NUMBER, CURRENCY_SYMBOL, VOUCHER_DATE, VOUCHER_GROUP, VOUCHER_NUMBER"

    'Set the flexgrid data to the dataview
    With fgData
      ' Painting is suspended while old cell styles are cleared, the view is bound and columns and
      ' rows are reformatted; CustomizeGrid runs after binding because it finds columns by their
      ' field names.
      .Redraw = False
      .Clear(ClearFlags.Style)
      .DataSource = objView
      System.Windows.Forms.Application.DoEvents()

      .AutoSizeCols()
      CustomizeGrid()
      ' ExcludedAccounts is passed only here; restyles after sorting or a button click pass no
      ' list, so only ITEM_EXCLUDED decides the style then.
      CustomizeGridRows(ExcludedAccounts)

      .Redraw = True
    End With
    ' Reports the record count through StatusInfo and sends no total text.
    strMessage = LGS("litSearchCompleteRecordsFound", "Search completed, %1 record(s) found.", , objView.Count)
    RaiseEvent StatusInfo(strMessage, Nothing)
    Return True

ErrorHandler:
    Dim lngError As Integer = Err.Number
    Dim strError As String = Err.Description
    RaiseEvent StatusInfo("", Nothing)
    fgData.Redraw = True
    ' Shows the error, returns focus to the grid and restores the default cursor.
    MsgBoxTJ(LGS("msgErrorSearching", "An error occurred while searching.") & vbCrLf & vbCrLf & Me.Text & " - " & strError, MessageBoxButtons.OK, MessageBoxIcon.Warning)
    AutoSetFocus()
    Me.Cursor = System.Windows.Forms.Cursors.Default
    On Error GoTo 0
    Exit Function
  End Function

#End Region

#Region "Customizing Flex Grid"

  'Format the flexgrid -------------------------------------------------------------------------------------------
  Private Sub CustomizeGrid()
    ' intColumn starts at -1 and is incremented before each placement, so the first placed column
    ' lands at index 0.
    Dim intColumn As Integer = -1
    Dim strColumn As String = ""

    With fgData
      'set merge rows
      .Rows(0).AllowMerging = True
      .Rows(1).AllowMerging = True

      'set the column data                    
      If AccountNo.Length = 0 Then 'Only show Account and currency if we search for all entries
        ' With no account filter, Account, Account Name and Currency take columns 0 to 2 and Date
        ' starts at 3; with a filter, Date is column 0.
        intColumn += 1
        strColumn = "ACCOUNT_NO"
        .Cols(strColumn).Move(intColumn)
        .Cols(intColumn).AllowMerging = True
        .Cols(intColumn).Width = 60
        ' Headers with one level fill both fixed rows, so merging shows them as one tall cell.
        .GetCellRange(0, intColumn, 1, intColumn).Data = LGS("litAccount", "Account")

        intColumn += 1
        strColumn = "ACCOUNT_NAME"
        .Cols(strColumn).Move(intColumn)
        .Cols(intColumn).AllowMerging = True
        .GetCellRange(0, intColumn, 1, intColumn).Data = LGS("litAccountName", "Account Name")

        intColumn += 1
        strColumn = "CURRENCY_SYMBOL"
        .Cols(strColumn).Move(intColumn)
        .Cols(intColumn).AllowMerging = True
        .Cols(intColumn).Width = 60
        .GetCellRange(0, intColumn, 1, intColumn).Data = LGS("litCurrency", "Currency")

      End If

      'Transaction Date
      intColumn += 1
      strColumn = "VOUCHER_DATE"
      .Cols(strColumn).Move(intColumn)
      .Cols(intColumn).AllowMerging = True
      .Cols(intColumn).Visible = True
      .Cols(intColumn).Format = Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern
      .Cols(intColumn).Width = 60
      ' Date, Gr and Number write only the second header row; row 0 above them is filled by the
      ' Voucher span.
      .GetCellRange(1, intColumn).Data = LGS("litDate", "Date")

      'VOUCHER_GROUP
      intColumn += 1
      strColumn = "VOUCHER_GROUP"
      .Cols(strColumn).Move(intColumn)
      .Cols(intColumn).AllowMerging = True
      .Cols(intColumn).Width = 30
      .GetCellRange(1, intColumn).Data = LGS("litGroupShort", "Gr")

      'VOUCHER_NUMBER
      intColumn += 1
      strColumn = "VOUCHER_NUMBER"
      .Cols(strColumn).Move(intColumn)
      .Cols(intColumn).AllowMerging = True
      .Cols(intColumn).Width = 60
      .GetCellRange(1, intColumn).Data = LGS("litNumber", "Number")
      ' Spans the three voucher columns, date, group and number, which are columns 0 to 2 when
      ' filtering by account.
      With .GetCellRange(0, intColumn - 2, 0, intColumn) 'merge Voucher text
        .Data = LGS("litVoucher", "Voucher")
        .StyleNew.TextAlign = TextAlignEnum.CenterCenter
      End With

      'DUE_DATE
      intColumn += 1
      strColumn = "DUE_DATE"
      .Cols(strColumn).Move(intColumn)
      .Cols(intColumn).AllowMerging = True
      .Cols(intColumn).Format = Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern
      .Cols(intColumn).Width = 60
      .GetCellRange(0, intColumn, 1, intColumn).Data = LGS("litDueDateShort", "Due Date")

      'REMINDER_NUMBER
      intColumn += 1
      strColumn = "REMINDER_NUMBER"
      .Cols(strColumn).Move(intColumn)
      .Cols(intColumn).AllowMerging = True
      .Cols(intColumn).Width = 30
      .GetCellRange(1, intColumn).Data = LGS("litNumberShort", "No")

      'REMINDER_DATE
      intColumn += 1
      strColumn = "REMINDER_DATE"
      .Cols(strColumn).Move(intColumn)
      .Cols(intColumn).AllowMerging = True
      .Cols(intColumn).Format = Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern
      .Cols(intColumn).Width = 60
      .GetCellRange(1, intColumn).Data = LGS("litDate", "Date")
      ' Spans the reminder number and reminder date columns.
      With .GetCellRange(0, intColumn - 1, 0, intColumn) 'merge Reminder text
        .Data = LGS("litReminder", "Reminder")
        .StyleNew.TextAlign = TextAlignEnum.CenterCenter
      End With

      'AMOUNT_CURR
      intColumn += 1
      strColumn = "AMOUNT_CURR"
      .Cols(strColumn).Move(intColumn)
      .Cols(intColumn).AllowMerging = True
      .Cols(intColumn).TextAlignFixed = TextAlignEnum.RightCenter
      ' Negative amounts are shown in parentheses, so -1234.5 appears as (1,234.50).
      .Cols(intColumn).Format = "###,##0.00;(###,##0.00)"
      With .GetCellRange(0, intColumn, 1, intColumn)
        ' With a currency set, its symbol appears on a second header line under Amount.
        If Currency.Length > 0 Then
          .Data = LGS("litAmount", "Amount") + vbLf + Currency
        Else
          .Data = LGS("litAmount", "Amount")
        End If
      End With

      'TEXT
      intColumn += 1
      strColumn = "TEXT"
      .Cols(strColumn).Move(intColumn)
      .Cols(intColumn).AllowMerging = True
      .GetCellRange(0, intColumn, 1, intColumn).Data = LGS("litText", "Text")

      'REFERENCE 
      intColumn += 1
      strColumn = "REFERENCE"
      .Cols(strColumn).Move(intColumn)
      .Cols(intColumn).AllowMerging = True
      .GetCellRange(0, intColumn, 1, intColumn).Data = LGS("litReference", "Reference")

      'COMMENTS 
      intColumn += 1
      strColumn = "COMMENTS"
      .Cols(strColumn).Move(intColumn)
      .Cols(intColumn).AllowMerging = True
      .GetCellRange(0, intColumn, 1, intColumn).Data = LGS("litComments", "Comments")

      ' Every remaining column is hidden, including ACCOUNT_NUMBER, ITEM_EXCLUDED and
      ' ORDAT_SEQUENCE, which other methods read; with an account filter the ten shown columns are
      ' 0 to 9 and hiding starts at 10.
      intColumn += 1
      For innerLoopCounter As Integer = intColumn To .Cols.Count - 1
        .Cols(innerLoopCounter).Visible = False
      Next
    End With
  End Sub

  Private Sub CustomizeGridRows(Optional ByVal ExcludedAccounts As String = Nothing)
    Dim decRowTotal As Decimal = 0
    Dim intTotalRowsCount As Integer = 0
    With fgData
      ' The Exclude and Include styles are built, the rows styled and Total raised only when there
      ' are data rows, so an empty result raises no Total.
      If .Rows.Count > .Rows.Fixed Then 'make sure we have grid rows
        ' Both styles copy Normal and differ only in strike-through and colour.
        .Styles.Add("Exclude", .Styles.Normal)
        .Styles("Exclude").Font = New Font(.Styles.Normal.Font, FontStyle.Strikeout)
        .Styles("Exclude").ForeColor = Color.DarkGray
        .Styles.Add("Include", .Styles.Normal)
        .Styles("Include").Font = New Font(.Styles.Normal.Font, FontStyle.Regular)
        .Styles("Include").ForeColor = Color.Black


        ' A row is struck through if its ITEM_EXCLUDED is 1, or if ExcludedAccounts contains a
        ' double quote followed by its account with the dot removed; for example ACCOUNT_NO
        ' 1.234567 matches "1234567 in the list.
        For intRow As Integer = .Rows.Fixed To .Rows.Count - 1
          For intColumn As Integer = 0 To .Cols.Count - 1
            'show "excluded" accounts with strikethrough font 
            'allows user to see which Accounts were excluded but will be included next month
            If .Rows(intRow)("ITEM_EXCLUDED") = 1 Or (ExcludedAccounts IsNot Nothing AndAlso ExcludedAccounts.Contains("""" & .Rows(intRow)("ACCOUNT_NO").ToString.Replace(".", ""))) Then
              .SetCellStyle(intRow, intColumn, "Exclude")
            Else
              .SetCellStyle(intRow, intColumn, "Include")
            End If
          Next
          ' Only ITEM_EXCLUDED keeps a row out of the total, so rows struck through because of
          ' ExcludedAccounts still count; for example amounts 100, 50 (flag 1) and -20 give a
          ' total of 80 over 2 items.
          If .Rows(intRow)("ITEM_EXCLUDED") <> 1 Then
            decRowTotal = decRowTotal + .Rows(intRow)("AMOUNT_CURR")
            intTotalRowsCount += 1
          End If
        Next
        RaiseEvent Total(decRowTotal, intTotalRowsCount)
      End If
    End With
  End Sub

#End Region

  Private Sub btnExclude_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExclude.Click, btnInclude.Click
    Dim strAccounts As String = ""
    ' REM_SELECT gets 'Y' for Include and 'N' for Exclude; both buttons share this handler and are
    ' told apart by control name.
    Dim strExclude As String = "'Y'"
    If sender.name = "btnExclude" Then
      strExclude = "'N'"
    End If
    With fgData
      .Redraw = False
      ' Builds a comma list of the selected rows' ORDAT_SEQUENCE values, such as 101,102; with no
      ' selection nothing is written to the database.
      For intRow As Integer = .Rows.Fixed To .Rows.Count - 1
        If .Rows(intRow).Selected Then
          If strAccounts.Length > 0 Then strAccounts += ","
          strAccounts += CStr(.Rows(intRow)("ORDAT_SEQUENCE"))
        End If
      Next
      If strAccounts.Length > 0 Then
        ' The update touches only records whose G04_DBKEY starts with the three-character
        ' FMACompany code.
        Dim strSQL As String = "UPDATE EUROBS.ESPG04D SET REM_SELECT = " & strExclude & " WHERE SUBSTR(G04_DBKEY,1,3) = '" & Replace(FMACompany, "'", "''") & "' AND ORDAT_SEQUENCE IN (" & strAccounts & ")"
        ' The grid rows are deselected and their ITEM_EXCLUDED changed in place only after a
        ' successful update, with no re-query; a failed update leaves the grid flags unchanged.
        If UpdateSQL(strSQL) Then
          'data is refreshed now change the item flag in the grid
          For intRow As Integer = .Rows.Fixed To .Rows.Count - 1
            If .Rows(intRow).Selected Then
              .Rows(intRow).Selected = False
              If sender.name = "btnExclude" Then
                .Rows(intRow)("ITEM_EXCLUDED") = 1
              Else
                .Rows(intRow)("ITEM_EXCLUDED") = 0
              End If
            End If
          Next
        End If
      End If
    End With
    System.Windows.Forms.Application.DoEvents()
    ' Restyles the rows and raises Total again from the current flags, whether or not anything was
    ' updated.
    CustomizeGridRows()

    System.Windows.Forms.Application.DoEvents()
    fgData.Redraw = True
    fgData.Focus()
  End Sub

  Private Sub btnEscape_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEscape.Click
    RaiseEvent EscapeClicked()
  End Sub

  Friend Sub FormClosed()
  End Sub

  Friend Sub Activated()
    If fgData.Visible Then
      fgData.Focus()
    End If
  End Sub

  Public Sub New()
    MyBase.New()

    ' This call is required by the designer.
    InitializeComponent()

    ' Replaces the designer captions with the LGS texts, including the access-key ampersands.
    btnExclude.Text = LGS("cmdExclude", "&Exclude")
    btnInclude.Text = LGS("cmdInclude", "&Include")
    btnEscape.Text = LGS("cmdClose", "Close")
  End Sub

  Private Sub Me_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
  End Sub

  Private Sub AutoSetFocus()
    If fgData.Visible Then
      fgData.Focus()
    End If
  End Sub
  ''' <summary>
  ''' Applies the same Windows rewrite as RefreshData except NVL, counts a non-negative ExecuteSQL
  ''' result as success, and otherwise shows the returned error text and returns False.
  ''' </summary>
  Private Function UpdateSQL(ByVal SQL As String) As Boolean
    With gApp
      If .HostType = HostTypes.HOST_WINDOWS Then
        SQL = Replace(SQL, "SUBSTR", "SUBSTRING")
        SQL = Replace(SQL, "||", "+")
      End If

      Dim strError As String = ""
      If modDatabase.ExecuteSQL(SQL, strError) >= 0 Then
        Return True
      Else
        modAppPublic.MsgBoxTJ(strError, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Return False
      End If
    End With
  End Function

#Region "Grid Events, AfterRowColChange, AfterSelChange, AfterSort"
  'The Buttons are enabled if the current row is selected, they are disabled on the fixed rows
  Private Sub fgData_AfterRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles fgData.AfterRowColChange
    EnableDisableIncludeExcludeButtons(CType(sender, C1.Win.C1FlexGrid.C1FlexGrid))
  End Sub

  Private Sub fgData_AfterSelChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles fgData.AfterSelChange
    EnableDisableIncludeExcludeButtons(CType(sender, C1.Win.C1FlexGrid.C1FlexGrid))
  End Sub

  Private Sub fgData_AfterSort(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.SortColEventArgs) Handles fgData.AfterSort
    ' Sorting reorders the rows, so styling and the total are reapplied before the cursor moves.
    CustomizeGridRows()
    'if the user was viewing a selected account - move the cell selection to the next similar account after sort
    If mstrSelectedAccount.Length > 0 Then
      ' Searches the hidden ACCOUNT_NUMBER column from row 0 for a whole, case-insensitive match
      ' with wrap-around, so the cursor lands on the first row of the remembered account.
      fgData.Row = fgData.FindRow(mstrSelectedAccount, 0, _
            fgData.Cols("ACCOUNT_NUMBER").Index, False, True, True)
    End If
    EnableDisableIncludeExcludeButtons(CType(sender, C1.Win.C1FlexGrid.C1FlexGrid))
  End Sub

  Private Sub fgData_BeforeSort(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.SortColEventArgs) Handles fgData.BeforeSort
    mstrSelectedAccount = ""
    With fgData
      ' Only a data row within the grid's bounds is remembered; on a header row the account stays
      ' empty and AfterSort leaves the cursor where it is.
      If .Row >= .Rows.Fixed AndAlso .Row <= .Rows.Count - 1 Then
        mstrSelectedAccount = CType(.Rows(.Row)("ACCOUNT_NUMBER"), String)
      End If
    End With
  End Sub

#End Region

  Private Sub EnableDisableIncludeExcludeButtons(ByVal Grid As C1.Win.C1FlexGrid.C1FlexGrid)
    ' Both buttons are enabled only when the cursor row is a data row that is also selected; on
    ' the header rows they are disabled.
    If Grid.Row >= Grid.Rows.Fixed Then
      'selecting an account
      btnExclude.Enabled = Grid.Rows(Grid.Row).Selected
    Else
      'The user is on a fixed row - disable the buttons
      btnExclude.Enabled = False
    End If
    btnInclude.Enabled = btnExclude.Enabled
  End Sub
End Class
