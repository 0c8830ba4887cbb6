''' <summary>
''' Shows a company's active users in a grid, with one tick-box column per maintenance right, and
''' lets permitted users edit and save those rights. RefreshData queries each user's 15 stored
''' MAINTAIN_ flags plus 15 empty display columns, hides the flags and mirrors them as checks in the
''' display column 15 places to the right. SortData, RefreshGrid, SwitchCellCheck and SaveData all
''' rely on that fixed offset. btnEdit_Click sets mblnEdit and enters edit mode, each changed row is
''' flagged in Row.UserData, and SaveData writes only flagged rows in one transaction before
''' btnCancel_Click reloads from the database. Initialised must run first because it creates mDB,
''' which every query uses.
''' </summary>
Public Class ucFennofenUserSecurity

  ''' <summary>
  ''' Key of the hidden column that carries the user id; SaveData reads it to target each UPDATE.
  ''' </summary>
  Private Const mColName_Id As String = "USER_ID"

  ''' <summary>
  ''' -1 means no header-clicked sort; otherwise it holds the grid column index last clicked, which
  ''' SortData uses.
  ''' </summary>
  Private miSortColumn As Integer = -1
  Private miSortDirection As C1.Win.C1FlexGrid.SortFlags = C1.Win.C1FlexGrid.SortFlags.Descending
  ''' <summary>
  ''' Secondary sort clause appended after any clicked column; RefreshData defaults it to FENNOFEN_USER
  ''' ascending when it is empty, and F5 clears it.
  ''' </summary>
  Private mstrSort As String = ""
  ''' <summary>
  ''' True between Edit and Save/Cancel; click and Space toggling are ignored while it is false.
  ''' </summary>
  Private mblnEdit As Boolean = False

  ''' <summary>
  ''' Created by Initialised and created again at the start of each SaveData call.
  ''' </summary>
  Private mDB As clsFennofenDBHandler

#Region "Control Properties"
  Friend ReadOnly Property ZENVIVIACompany As String
    Get
      Return gApp.CurrentFMAUser.Company.Number
    End Get
  End Property
  Friend ReadOnly Property Title As String
    Get
      Return "ZENVIVIA-Fennofen [" & Me.AccessibleDescription & "]"
    End Get
  End Property
  ''' <summary>
  ''' True for enquiry-type users and for users lacking the user-security maintenance right; either
  ''' case hides the button strip and so blocks editing.
  ''' </summary>
  Friend ReadOnly Property IsEnquiry As Boolean
    Get
      Dim blnEnquiry As Boolean
      blnEnquiry = (FennofenUser.UserType = clsFennofenUser.FENNOFENUserType.utEnquiry)
      If Not blnEnquiry Then blnEnquiry = Not FennofenUser.UserCanMaintain(clsFennofenUser.UserMaintenance.umUserSecurity)
      Return blnEnquiry
    End Get
  End Property
#End Region

#Region "Control Events"
  Public Event AcceptButton(btn As Button) 'E.g. Save button as 'Default' button on form (not on focus)
  Public Event CancelButton(btn As Button) 'E.g. Cancel button as 'Default' button on form (not on focus)
  Public Event HeaderChange(Text As String)
  Public Event StatusChange(Text As String)
#End Region

#Region "Private Methods"
  ''' <summary>
  ''' The grid fills the panel less 10-pixel margins, stopping above the button strip unless enquiry
  ''' mode has hidden it. The buttons are right-aligned: Edit and Cancel share one slot because only
  ''' one of them is visible at a time, and Save sits to its left. With a 1077-wide strip and
  ''' 90-wide buttons, Edit and Cancel land at 977 and Save at 877.
  ''' </summary>
  Private Sub Me_Resize(sender As Object, e As EventArgs) Handles Me.Resize
    On Error Resume Next
    With pnlData
      .Height = Me.Height
    End With
    With pnlData
      fgData.Width = .Width - 20
      If IsEnquiry Then
        fgData.Height = .Height - fgData.Top - 10
      Else
        fgData.Height = pnlButtons.Top - fgData.Top - 10
      End If
    End With
    With pnlButtons
      btnEdit.Left = .Width - btnEdit.Width - 10
      btnCancel.Left = btnEdit.Left
      btnSave.Left = btnCancel.Left - btnSave.Width - 10
    End With
  End Sub

  ''' <summary>
  ''' Sets the caption, which is also returned through HeaderText, creates mDB, hides the buttons in
  ''' enquiry mode and loads the grid. Returns True only when RefreshData succeeds; on any exception
  ''' it shows a message and returns False.
  ''' </summary>
  Friend Function Initialised(Optional ByRef HeaderText As String = "", Optional ByVal AccountType As String = "",
                              Optional ByVal MenuNo As String = "000", Optional ByVal Switch As String = "") As Boolean
    Try
      Call SetBackColour(Me, Drawing.Color.Empty)

      mDB = New clsFennofenDBHandler

      Me.AccessibleDescription = LGS("fennofenSecurity", "Security")
      HeaderText = Me.AccessibleDescription

      If IsEnquiry Then
        pnlButtons.Visible = False
      Else
        btnEdit.Text = LGS("cmdEdit", "Edit")
      End If

      ' Laid out once here because IsEnquiry decides the grid height.
      Me_Resize(Me, Nothing)

      If RefreshData() Then
        RaiseEvent StatusChange("")
        Return True
      End If
    Catch ex As Exception
      MsgBoxTJ(LGS("msgFailedToInitialise", "Failed to initialise"), , , Title, exMsg:=ex)
    End Try
    Return False
  End Function

  ''' <summary>
  ''' Loads the grid and builds its two-row header. iStep, iRow, iCol and sColName track progress so
  ''' that a failure reports where it happened through the exception's Data.
  ''' </summary>
  Friend Function RefreshData(Optional ByVal UserId As Integer = 0) As Boolean
    Dim blnResult As Boolean = False
    Dim iStep As Integer = 0
    Dim iCol As Integer = 0
    Dim iRow As Integer = 0
    Dim sSQLCmd As String = ""
    Dim sColName As String = ""
    Dim rgCells As C1.Win.C1FlexGrid.CellRange = Nothing
    Dim dvData As DataView

    Try
      Cursor = Cursors.WaitCursor
      RaiseEvent StatusChange(LGS("litPleaseWait", "Please wait..."))

      iStep = 1
      sSQLCmd = "SELECT PU.USER_ID, PU.FENNOFEN_USER, PU.FULL_NAME, PU.ZENVIVIA_USER_ID, "
      sSQLCmd += "MAINTAIN_ORDER_FULFILEMT, MAINTAIN_ORDER_MARK_AS_LAPSED, "
      sSQLCmd += "MAINTAIN_SUPPLIERS_EDIT, MAINTAIN_SUPPLIERS_REG, MAINTAIN_BUYERS_EDIT, MAINTAIN_BUYERS_REG, "
      sSQLCmd += "MAINTAIN_ITEMS_EDIT, MAINTAIN_ITEMS_APPROVE_PRICES, MAINTAIN_LOCATIONS_EDIT, "
      sSQLCmd += "MAINTAIN_EXPENSE_TYPES_EDIT, MAINTAIN_SPECIAL_INS_EDIT, MAINTAIN_NARRATIVES_EDIT, "
      sSQLCmd += "MAINTAIN_CONTROL_EDIT, MAINTAIN_USERS_EDIT, MAINTAIN_USERS_ADDREMOVE, "
      ' The NULL aliases give one unbound display column per stored flag, in the same order, so
      ' each display column index equals its flag column index plus 15.
      sSQLCmd += "NULL as ORDER_FULFILEMT, NULL as ORDER_MARK_AS_LAPSED, "
      sSQLCmd += "NULL as SUPPLIERS_EDIT, NULL as SUPPLIERS_REG, NULL as BUYERS_EDIT, NULL as BUYERS_REG, "
      sSQLCmd += "NULL as ITEMS_EDIT, NULL as ITEMS_APPROVE_PRICES, NULL as LOCATIONS_EDIT, "
      sSQLCmd += "NULL as EXPENSE_TYPES_EDIT, NULL as SPECIAL_INS_EDIT, NULL as NARRATIVES_EDIT, "
      sSQLCmd += "NULL as CONTROL_EDIT, NULL as USERS_EDIT, NULL as USERS_ADDREMOVE FROM FENNOFEN.USERS PU "
      sSQLCmd += "WHERE PU.Company = ? AND PU.Status = ?"

      mDB.ResetData()
      ' The placeholders are unnamed ?, so the values are set in the order they appear: company
      ' first, then active status.
      mDB.SetData("@Company", ZENVIVIACompany)
      mDB.SetData("@Status", FennofenStatuses.stFENNOFENActive)
      iStep = 2
      dvData = mDB.GetView(sSQLCmd)
      With fgData
        iStep = 3
        .Redraw = False
        .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        .DataSource = dvData

        Application.DoEvents()

        ' Both fixed rows merge equal adjacent texts, which lets one caption span two rows or a
        ' pair of columns.
        .Rows(0).AllowMerging = True
        .Rows(1).AllowMerging = True
        iStep = 4
        If mstrSort.Length = 0 Then mstrSort = "FENNOFEN_USER Asc"
        ' Sorting goes through the DataView so that rows are reordered before the checks are
        ' placed on them below.
        Call SortData()

        iStep = 5
        sColName = mColName_Id
        .Cols(sColName).Visible = False

        sColName = "FENNOFEN_USER"
        .Cols(sColName).AllowMerging = True
        ' Rows 0 and 1 of this column get the same caption, so they merge into one tall header
        ' cell.
        rgCells = .GetCellRange(0, .Cols(sColName).Index, 1, .Cols(sColName).Index)
        rgCells.Data = LGS("fennofenUserFennofen", "Fennofen User")
        sColName = "FULL_NAME"
        .Cols(sColName).AllowMerging = True
        rgCells = .GetCellRange(0, .Cols(sColName).Index, 1, .Cols(sColName).Index)
        rgCells.Data = LGS("fennofenName", "Name")
        sColName = "ZENVIVIA_USER_ID"
        .Cols(sColName).AllowMerging = True
        rgCells = .GetCellRange(0, .Cols(sColName).Index, 1, .Cols(sColName).Index)
        rgCells.Data = LGS("fennofenUserZENVIVIA", "ZENVIVIA User").Replace(" ", vbCrLf)

        sColName = ""
        iStep = 6
        With fgData
          ' Each stored flag column is hidden and its value is copied as a check into its display
          ' column. In view mode a false flag gets None, so only granted rights show a tick and no
          ' empty box is drawn.
          For iCol = .Cols("MAINTAIN_ORDER_FULFILEMT").Index To .Cols("MAINTAIN_USERS_ADDREMOVE").Index
            .Cols(iCol).Visible = False
            For iRow = .Rows.Fixed To .Rows.Count - 1
              If .Rows(iRow).Item(iCol) Then
                .SetCellCheck(iRow, iCol + 15, C1.Win.C1FlexGrid.CheckEnum.Checked)
              Else
                .SetCellCheck(iRow, iCol + 15, C1.Win.C1FlexGrid.CheckEnum.None)
              End If
            Next iRow
            iRow = 0
          Next iCol
        End With

        iCol = 0
        iStep = 7
        With fgData
          For iCol = .Cols("ORDER_FULFILEMT").Index To .Cols("USERS_ADDREMOVE").Index
            .Cols(iCol).AllowMerging = True
            .Cols(iCol).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(iCol).ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.CenterCenter
            ' Row 1 gets the sub-caption for a paired right, while a single right puts its caption
            ' in both header rows so it merges vertically.
            Select Case iCol
              Case .Cols("SUPPLIERS_EDIT").Index, .Cols("BUYERS_EDIT").Index, .Cols("ITEMS_EDIT").Index, .Cols("USERS_EDIT").Index
                rgCells = .GetCellRange(1, iCol, 1, iCol)
                rgCells.Data = LGS("fennofenEdit", "Edit")
              Case .Cols("SUPPLIERS_REG").Index, .Cols("BUYERS_REG").Index, .Cols("USERS_ADDREMOVE").Index
                rgCells = .GetCellRange(1, iCol, 1, iCol)
                rgCells.Data = LGS("fennofenRegister", "Register")
              Case .Cols("ORDER_FULFILEMT").Index
                rgCells = .GetCellRange(1, iCol, 1, iCol)
                rgCells.Data = LGS("fennofenFulfilled", "Fulfilled")
              Case .Cols("ORDER_MARK_AS_LAPSED").Index
                rgCells = .GetCellRange(1, iCol, 1, iCol)
                rgCells.Data = LGS("fennofenMatchedTerminated", "Terminated")
              Case .Cols("ITEMS_APPROVE_PRICES").Index
                rgCells = .GetCellRange(1, iCol, 1, iCol)
                rgCells.Data = LGS("fennofenPriceApproved", "Approved Price")
              Case .Cols("LOCATIONS_EDIT").Index
                rgCells = .GetCellRange(0, iCol, 1, iCol)
                rgCells.Data = LGS("fennofenLocations", "Locations")
              Case .Cols("CONTROL_EDIT").Index
                rgCells = .GetCellRange(0, iCol, 1, iCol)
                rgCells.Data = LGS("fennofenControl", "Control")
              Case .Cols("EXPENSE_TYPES_EDIT").Index
                rgCells = .GetCellRange(0, iCol, 1, iCol)
                rgCells.Data = LGS("fennofenExpenseTypes", "Expense Types").Replace(" ", vbCrLf)
              Case .Cols("SPECIAL_INS_EDIT").Index
                rgCells = .GetCellRange(0, iCol, 1, iCol)
                rgCells.Data = LGS("fennofenSpecialInstructions", "Special Instructions").Replace(" ", vbCrLf)
              Case .Cols("NARRATIVES_EDIT").Index
                rgCells = .GetCellRange(0, iCol, 1, iCol)
                rgCells.Data = LGS("fennofenNarratives", "Narratives")
              Case Else
            End Select
            rgCells.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            ' For the second column of each pair, row 0 across that column and the one to its left
            ' gets the group caption, e.g. "Suppliers" over Edit and Register; the equal text then
            ' merges into one cell.
            Select Case iCol
              Case .Cols("SUPPLIERS_REG").Index, .Cols("BUYERS_REG").Index, .Cols("ORDER_MARK_AS_LAPSED").Index, .Cols("ITEMS_APPROVE_PRICES").Index, .Cols("USERS_ADDREMOVE").Index
                rgCells = .GetCellRange(0, iCol - 1, 0, iCol)
                rgCells.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                Select Case iCol
                  Case .Cols("SUPPLIERS_REG").Index
                    rgCells.Data = LGS("fennofenSuppliers", "Suppliers")
                  Case .Cols("BUYERS_REG").Index
                    rgCells.Data = LGS("fennofenBuyers", "Buyers")
                  Case .Cols("ORDER_MARK_AS_LAPSED").Index
                    rgCells.Data = LGS("fennofenMarkOrders", "Mark Orders as")
                  Case .Cols("ITEMS_APPROVE_PRICES").Index
                    rgCells.Data = LGS("fennofenItems", "Items")
                  Case .Cols("USERS_ADDREMOVE").Index
                    rgCells.Data = LGS("fennofenUsers", "Users")
                  Case Else
                End Select
              Case Else
            End Select
          Next iCol
        End With

        iCol = 0
        iStep = 8
        ' Paints the frozen columns of every second data row, starting at the first, with the
        ' grid's alternate back colour.
        With fgData.Styles.Add("altFrozen")
          .BackColor = fgData.Styles.Alternate.BackColor
          For iRow = fgData.Rows.Fixed To fgData.Rows.Count - 1 Step 2
            For iCol = 0 To fgData.Cols.Frozen - 1
              fgData.SetCellStyle(iRow, iCol, fgData.Styles("altFrozen"))
            Next iCol
          Next iRow
        End With
        iStep = 9
        .AutoSizeRows()
        .AutoSizeCols()
        ' After auto-sizing, the name column is capped at the width of the user column.
        If .Cols(.Cols("FULL_NAME").Index).Width > .Cols(.Cols("FENNOFEN_USER").Index).Width Then
          .Cols(.Cols("FULL_NAME").Index).Width = .Cols(.Cols("FENNOFEN_USER").Index).Width
        End If
        ' No cell is selected after a load; when rows exist, the view scrolls to the first data
        ' row.
        .Row = -1
        .Col = -1
        .Redraw = True
        iStep = 10
        If dvData.ToTable.Rows.Count > 0 Then
          .ShowCell(fgData.Rows.Fixed, fgData.Col)
        Else
          .ShowCell(fgData.Row, fgData.Col)
        End If
        iStep = 11
        ' The header shows the caption with the row count, e.g. "Security (12)".
        RaiseEvent HeaderChange(Me.AccessibleDescription & " (" & dvData.ToTable.Rows.Count & ")")
        Application.DoEvents()
        .Visible = True
      End With

      blnResult = True
    Catch ex As Exception
      If iStep > 0 Then ex.Data.Add("TJ_Step", iStep)
      If iRow > 0 Then ex.Data.Add("TJ_Row", iRow)
      If iCol > 0 Then ex.Data.Add("TJ_Col", iCol)
      If sColName.Length > 0 Then ex.Data.Add("TJ_ColKey", sColName)
      MsgBoxTJ(LGS("msgErrorSearching", "An error occurred whilst searching."), , , Title, exMsg:=ex)
    End Try

    ' Runs on success and failure alike, so the wait cursor and status text are always cleared.
    Cursor = Cursors.Default
    RaiseEvent StatusChange("")

    Return blnResult
  End Function

  ''' <summary>
  ''' Enters edit mode. Save stays disabled until a check actually changes. Sorting is switched off
  ''' because SortData rebuilds checks from stored data and would discard unsaved ticks. Cell
  ''' selection lets Space toggle a single box.
  ''' </summary>
  Private Sub btnEdit_Click(sender As Object, e As EventArgs) Handles btnEdit.Click
    Try
      btnSave.Enabled = False
      btnSave.Visible = True
      btnCancel.Visible = True
      btnEdit.Visible = False
      mblnEdit = True
      ' Clears the change flags and turns hidden boxes into empty ones, so every allowed right can
      ' be ticked.
      Call RefreshGrid()
      With fgData
        .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        .FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Light
        .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        .Focus()
      End With
    Catch ex As Exception
      MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".", , , Title, exMsg:=ex)
    End Try
  End Sub

  Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
    Try
      ' Leaving edit mode through the cancel path reloads from the database, so the grid then
      ' shows what was saved; if saving fails, the grid stays in edit mode with its ticks intact.
      If SaveData() Then btnCancel_Click(Me, Nothing)
    Catch ex As Exception
      MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".", , , Title, exMsg:=ex)
    End Try
  End Sub

  ''' <summary>
  ''' Returns to view mode and reloads from the database; any unsaved ticks are lost because the
  ''' checks are rebuilt from the stored flags.
  ''' </summary>
  Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
    Try
      btnSave.Visible = False
      btnCancel.Visible = False
      btnEdit.Visible = True
      With fgData
        .AllowSorting = CType(-1, C1.Win.C1FlexGrid.AllowSortingEnum)
        .FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
      End With
      mblnEdit = False
      Call RefreshData()
    Catch ex As Exception
      MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".", , , Title, exMsg:=ex)
    End Try
  End Sub

  ''' <summary>
  ''' Builds the DataView sort string from the clicked column and its direction, then mstrSort as a
  ''' tie-breaker. A click on a display column (right of ZENVIVIA_USER_ID) sorts by its stored flag
  ''' 15 columns to the left, since the display column holds only NULL. For example, clicking
  ''' SUPPLIERS_EDIT descending with the default gives "MAINTAIN_SUPPLIERS_EDIT DESC, FENNOFEN_USER
  ''' Asc".
  ''' </summary>
  Private Sub SortData()
    Dim sSort As String = ""
    Dim iCol As Integer

    If miSortColumn > -1 Then
      If miSortColumn > fgData.Cols("ZENVIVIA_USER_ID").Index Then
        sSort += fgData.Cols(miSortColumn - 15).Name
      Else
        sSort += fgData.Cols(miSortColumn).Name
      End If
      If miSortDirection = C1.Win.C1FlexGrid.SortFlags.Ascending Then
        sSort += " ASC, "
      Else
        sSort += " DESC, "
      End If
    End If
    sSort += mstrSort

    CType(fgData.DataSource, DataView).Sort = sSort

    ' Checks belong to grid cells, not to the data, so after rows move they are re-applied from
    ' the stored flags.
    If miSortColumn > -1 Then
      With fgData
        For iCol = .Cols("MAINTAIN_ORDER_FULFILEMT").Index To .Cols("MAINTAIN_USERS_ADDREMOVE").Index
          For iRow As Integer = .Rows.Fixed To .Rows.Count - 1
            If .Rows(iRow).Item(iCol) Then
              .SetCellCheck(iRow, iCol + 15, C1.Win.C1FlexGrid.CheckEnum.Checked)
            Else
              .SetCellCheck(iRow, iCol + 15, C1.Win.C1FlexGrid.CheckEnum.None)
            End If
          Next iRow
        Next iCol
      End With
    End If
  End Sub

  ''' <summary>
  ''' Replaces the grid's own sort (Handled) with the DataView sort, so that the checks can be
  ''' re-applied afterwards.
  ''' </summary>
  Private Sub fgData_BeforeSort(sender As Object, e As C1.Win.C1FlexGrid.SortColEventArgs) Handles fgData.BeforeSort
    miSortColumn = e.Col
    miSortDirection = e.Order
    SortData()
    e.Handled = True
  End Sub

  Private Sub fgData_MouseDown(sender As Object, e As MouseEventArgs) Handles fgData.MouseDown
    With fgData
      If e.Button = Windows.Forms.MouseButtons.Left And mblnEdit Then
        SwitchCellCheck(.MouseRow, .MouseCol)
      End If
    End With
  End Sub

  Private Sub fgData_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles fgData.KeyDown
    Select Case e.KeyCode
      Case Windows.Forms.Keys.Space
        With fgData
          If mblnEdit Then
            SwitchCellCheck(.Row, .Col)
          End If
        End With
      ' In view mode, F5 discards any clicked sort and reloads with the default order.
      Case Windows.Forms.Keys.F5
        If Not mblnEdit Then
          miSortDirection = C1.Win.C1FlexGrid.SortFlags.Descending
          miSortColumn = -1
          mstrSort = ""
          Call RefreshData()
        End If
    End Select
  End Sub

  ''' <summary>
  ''' Toggles one permission box between Checked and Unchecked. Header rows and the user columns are
  ''' ignored. A box set to None (a dependent right whose Edit is off) is neither Checked nor
  ''' Unchecked, so it cannot be toggled. A change flags the row for SaveData, enables Save and
  ''' reapplies the dependency rule.
  ''' </summary>
  Private Sub SwitchCellCheck(iRow As Integer, iCol As Integer)
    Dim blnChanged As Boolean = False

    If mblnEdit Then
      With fgData
        If iRow >= .Rows.Fixed And iCol > .Cols("ZENVIVIA_USER_ID").Index Then
          If .GetCellCheck(iRow, iCol) = C1.Win.C1FlexGrid.CheckEnum.Checked Then
            .SetCellCheck(iRow, iCol, C1.Win.C1FlexGrid.CheckEnum.Unchecked)
            blnChanged = True
          ElseIf .GetCellCheck(iRow, iCol) = C1.Win.C1FlexGrid.CheckEnum.Unchecked Then
            .SetCellCheck(iRow, iCol, C1.Win.C1FlexGrid.CheckEnum.Checked)
            blnChanged = True
          End If
          If blnChanged Then
            .Rows(iRow).UserData = 1
            btnSave.Enabled = True
            Call RefreshCells(iRow, iCol)
          End If
        End If
      End With
    End If
  End Sub

  ''' <summary>
  ''' Prepares the grid for editing: resets every row's change flag, converts None to Unchecked so
  ''' empty boxes appear, then applies RefreshCells to each permission cell.
  ''' </summary>
  Private Sub RefreshGrid()
    Dim iRow As Integer
    Dim iCol As Integer

    With fgData
      For iRow = .Rows.Fixed To .Rows.Count - 1
        .Rows(iRow).UserData = 0
        For iCol = .Cols("ORDER_FULFILEMT").Index To .Cols("USERS_ADDREMOVE").Index
          If .GetCellCheck(iRow, iCol) <> C1.Win.C1FlexGrid.CheckEnum.Checked Then
            .SetCellCheck(iRow, iCol, C1.Win.C1FlexGrid.CheckEnum.Unchecked)
          End If
        Next iCol
        For iCol = .Cols("ORDER_FULFILEMT").Index To .Cols("USERS_ADDREMOVE").Index
          Call RefreshCells(iRow, iCol)
        Next iCol
      Next iRow
    End With
  End Sub

  ''' <summary>
  ''' Makes the Register, Approved Price and Add/Remove rights depend on the Edit column to their
  ''' left. With Edit checked, the dependent box is shown, Unchecked unless it is already Checked;
  ''' with Edit unchecked, it becomes None and is hidden. Because SaveData writes 1 only for
  ''' Checked, clearing Suppliers Edit for a user with Register ticked saves both as 0.
  ''' </summary>
  Private Sub RefreshCells(iRow As Integer, iCol As Integer)
    With fgData
      Select Case iCol
        Case .Cols("SUPPLIERS_EDIT").Index, .Cols("BUYERS_EDIT").Index, .Cols("ITEMS_EDIT").Index, .Cols("USERS_EDIT").Index
          If .GetCellCheck(iRow, iCol) = C1.Win.C1FlexGrid.CheckEnum.Checked Then
            If .GetCellCheck(iRow, iCol + 1) <> C1.Win.C1FlexGrid.CheckEnum.Checked Then
              .SetCellCheck(iRow, iCol + 1, C1.Win.C1FlexGrid.CheckEnum.Unchecked)
            End If
          ElseIf .GetCellCheck(iRow, iCol) = C1.Win.C1FlexGrid.CheckEnum.Unchecked Then
            .SetCellCheck(iRow, iCol + 1, C1.Win.C1FlexGrid.CheckEnum.None)
          End If
        Case Else
      End Select
    End With
  End Sub

  ''' <summary>
  ''' Writes the rights of each row flagged with UserData = 1 inside one transaction. Any failure
  ''' rolls back all rows, records the step, row and user id on the exception, and returns False.
  ''' </summary>
  Private Function SaveData() As Boolean
    Dim blnSaved As Boolean = False
    Dim sSQLCmd As String = ""
    Dim iStep As Integer = 0
    Dim iRow As Integer = 0
    Dim iUserId As Integer = 0
    Dim iUpdateId As Integer = 0

    mDB = New clsFennofenDBHandler

    Try
      iStep = 1
      mDB.Begin()
      iStep = 2
      With fgData
        For iRow = .Rows.Fixed To .Rows.Count - 1
          iStep = 3
          If .Rows(iRow).UserData = 1 Then
            iUserId = CInt(.Rows(iRow).Item(mColName_Id))
            iStep = 4
            ' Each changed user gets its own update-log id, which is written to that user's
            ' Update_Id column.
            iUpdateId = mDB.GetUpdateId("USERS", UpdateLogTypes.ultModified, iUserId)
            iStep = 5
            sSQLCmd = "Update FENNOFEN.USERS Set "
            ' Every stored flag is written from its display column 15 to the right: Checked gives
            ' 1, while Unchecked or None gives 0. Each assignment ends with a comma that the
            ' Update_Id clause completes, e.g. "...MAINTAIN_USERS_ADDREMOVE=0,Update_Id=? Where
            ' User_Id=?".
            For iCol As Integer = .Cols("MAINTAIN_ORDER_FULFILEMT").Index To .Cols("MAINTAIN_USERS_ADDREMOVE").Index
              sSQLCmd += .Cols(iCol).Name & "="
              If .GetCellCheck(iRow, iCol + 15) = C1.Win.C1FlexGrid.CheckEnum.Checked Then
                sSQLCmd += "1,"
              Else
                sSQLCmd += "0,"
              End If
            Next iCol
            sSQLCmd += "Update_Id=? Where User_Id=?"
            iStep = 6
            mDB.ResetData()
            ' Set in the order of the ? placeholders: update id first, then user id.
            mDB.SetData("@Update_Id", iUpdateId)
            mDB.SetData("@User_Id", iUserId)
            mDB.UpdateSQL(sSQLCmd)
          End If
          ' Cleared for each row so that the error data names only the user being written when a
          ' failure occurred.
          iUserId = 0
        Next iRow
        iRow = 0
      End With
      iStep = 7
      mDB.Commit()

      blnSaved = True
    Catch ex As Exception
      mDB.Rollback()
      If iUserId > 0 Then ex.Data.Add("TJ_Id", iUserId)
      If iRow > 0 Then ex.Data.Add("TJ_Row", iRow)
      If iStep > 0 Then ex.Data.Add("TJ_Step", iStep)
      If Not (mDB Is Nothing) Then mDB.SetExData(ex, "TJ", "")
      MsgBoxTJ(LGS("msgFailSave", "Unable to save data"), MessageBoxButtons.OK, MessageBoxIcon.Warning, Title, exMsg:=ex)
    End Try

    Application.DoEvents()

    Return blnSaved
  End Function

  ''' <summary>
  ''' A double-click enters edit mode only from view mode. Since Visible reads False while
  ''' pnlButtons is hidden, enquiry users cannot reach edit mode this way.
  ''' </summary>
  Private Sub fgData_DoubleClick(sender As Object, e As EventArgs) Handles fgData.DoubleClick
    If btnEdit.Visible = True Then
      If btnEdit.Enabled = True Then
        btnEdit_Click(Me, Nothing)
      End If
    End If
  End Sub
#End Region

End Class
