Imports System.Drawing
Imports C1.Win.C1FlexGrid
Imports TJUI1

''' <summary>
''' Code-behind for the screen. The grid lists fields from ASSET_DATA_2F grouped under ledger node
''' rows. pnlData holds one input per column, and each input is matched to a column name through its
''' Tag. mClass holds the save mode and the record being worked on: RefreshData pushes its values
''' into the controls and GetValue reads them back by column name. Data entry always runs Add or
''' Edit, then Save or Cancel; both Save and Cancel set SaveMode back to None and call
''' EnableControls(False).
''' </summary>
Public Class ucFMAFAFlexData

#Region "Form Specific Properties"

    Public Event AcceptButton(ByVal btn As System.Windows.Forms.Button)
    ''' <summary>
    ''' Raised with btnCancel during data entry, with the list control's close button while the list
    ''' overlay is open, and with Nothing otherwise, so the host knows which button, if any,
    ''' currently acts as cancel.
    ''' </summary>
    Public Event CancelButton(ByVal btn As System.Windows.Forms.Button)


    Public Event HeaderChange(ByVal Text As String)
    ''' <summary>
    ''' Raised with the row count after each grid load and with an empty string whenever the current
    ''' grid row changes.
    ''' </summary>
    Public Event StatusChange(ByVal Text As String)

#End Region

#Region "Member Variables "

    ''' <summary>
    ''' Set on the first Activated call. Until then the filter's Validated handler does not reload
    ''' the grid.
    ''' </summary>
    Private mblnActivated As Boolean = False

    ''' <summary>
    ''' ORDAT_SEQUENCE of the record to reselect after the next RefreshGrid. Edit sets it, and so
    ''' does Save after an add; it goes back to 0 once the grid has been reloaded.
    ''' </summary>
    Private mintOrdatSequ As Integer = 0
    ''' <summary>
    ''' Grid row index to reselect after the next RefreshGrid when mintOrdatSequ is 0. Delete sets
    ''' it, and RefreshGrid clamps it to the last row and then clears it.
    ''' </summary>
    Private mintSelectRow As Integer = 0

    ''' <summary>
    ''' Largest magnitude a Number field's limits may hold. SetMaxMinValues computes it from length
    ''' and decimals, and ValidData checks the minimum and maximum against it.
    ''' </summary>
    Private mdblLargestNumber As Double = 0

    ''' <summary>
    ''' Holds the exception returned by mClass.SaveData; Nothing means the save succeeded.
    ''' </summary>
    Private mEx As Exception = Nothing
    ''' <summary>
    ''' Receives this control in Initialise and keeps the save mode, the record keys and the column
    ''' change flags used throughout the screen.
    ''' </summary>
    Friend mClass As clsFMAFAFlexData

#End Region

#Region "Form Specific Functions"

    ''' <summary>
    ''' AccessibleName serves as the caption of every message box on this screen.
    ''' </summary>
    Friend ReadOnly Property Title() As String
        Get
            Return Me.AccessibleName
        End Get
    End Property

    ''' <summary>
    ''' Read late-bound from the Number member of whatever object the host put in Tag, so Tag must
    ''' be set before Initialised runs. The value keys every query and lookup to one company.
    ''' </summary>
    Friend ReadOnly Property FMACompany() As String
        Get
            Return Me.Tag.Number
        End Get
    End Property

    ''' <summary>
    ''' An enquiry call returns False at once. Otherwise the screen is prepared once, and the result
    ''' is True only when the first grid load succeeds. The order matters: mClass must exist with
    ''' SaveMode None before EnableControls reads it, and the filter combo must be loaded before
    ''' RefreshGrid reads its value. HeaderText receives the screen description for the caller's
    ''' header.
    ''' </summary>
    Friend Function Initialised(ByVal IsEnquiry As Boolean, Optional ByRef HeaderText As String = "") As Boolean

        Try
            If IsEnquiry Then
                Return (False)
            End If

            SetBackColour(Me)
            fgData.Styles.Alternate.BackColor = FMAGridAltColour(30)

            Me.AccessibleDescription = "Fixed Asset Additional Master Data"

            HeaderText = Me.AccessibleDescription

            mClass = New clsFMAFAFlexData
            mClass.Initialise(Me, FMACompany)
            ' Starting in no mode makes EnableControls hide the data panel and show Add, Edit and
            ' Delete.
            mClass.SaveMode = clsFMAFAFlexData.mSaveModes.None
            mClass.LoadCombo(tjcboFlexType)
            mClass.LoadCombo(tjcboStatus)
            tjcboAssetLedger.FMACompany = FMACompany

            ' Fills the status filter from LoadFilter's three rows. Value 0 is the [All] entry,
            ' which matches neither filter test in RefreshGrid, so the first load is unfiltered.
            tjcboFilter.LoadCombo(FMACompany, "", LoadFilter)
            tjcboFilter.SelectedValue = 0

            If IsEnquiry Then
                btnAdd.Enabled = False
                btnEdit.Enabled = False
                btnDelete.Enabled = False
                pnlBottom.Visible = False
                pnlBottom.Height = 0
            Else
                btnAdd.Text = LGS("cmdAdd", "Add")
                btnEdit.Text = LGS("cmdEdit", "Edit")
                btnDelete.Text = LGS("cmdDelete", "Delete")
                btnSave.Text = LGS("cmdSave", "Save")
                btnCancel.Text = LGS("cmdCancel", "Cancel")
            End If

            ' The list editor gets the same company and stays hidden until Amend List is used.
            ucFlexList.Intialise(FMACompany, IsEnquiry)

            ' With SaveMode None every input is disabled whatever the flag, and the Add, Edit and
            ' Delete buttons are shown.
            EnableControls(False)

            If Not RefreshGrid() Then
                Return (False)
            End If

            Return (True)

        Catch ex As Exception
            MsgBoxTJ("An error occurred while opening """ & Me.AccessibleName & """", , , , , , ex)
            gTrace.TraceException(ex)
        End Try

    End Function

    ''' <summary>
    ''' Only the first call does anything. It lays the controls out through Me_Resize, focuses the
    ''' status filter, and sets mblnActivated so later filter changes reload the grid.
    ''' </summary>
    Public Sub Activated()
        If Not mblnActivated Then
            mblnActivated = True
            Call Me_Resize(Me, Nothing)
            tjcboFilter.SetFocus()
        End If
    End Sub

    ''' <summary>
    ''' Lays controls out against pnlBottom, placing buttons from the right edge. Cancel shares
    ''' Delete's slot and Save shares Edit's, which works because EnableControls never shows both of
    ''' a pair at once. Example: pnlBottom 908 wide with 90-wide buttons puts Delete and Cancel at
    ''' 808, Edit and Save at 708, and Add at 608.
    ''' </summary>
    Private Sub Me_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' To prevent crashing when control is reinitialised during May be caused by the resize event occuring
        ' after a control has been deleted
        On Error Resume Next

        With Me.pnlBottom

            Me.btnDelete.Left = .Width - Me.btnDelete.Width - 10
            Me.btnCancel.Left = Me.btnDelete.Left
            Me.btnEdit.Left = Me.btnDelete.Left - Me.btnEdit.Width - 10
            Me.btnSave.Left = Me.btnEdit.Left
            Me.btnAdd.Left = Me.btnEdit.Left - Me.btnAdd.Width - 10

            ' The grid panel stretches from its top down to the button bar.
            Me.pnlGrid.Height = .Top - Me.pnlGrid.Top

            ' The data panel is right-aligned. It sits in front of pnlGrid in z-order, so it
            ' covers the grid's right side during data entry.
            Me.pnlData.Left = .Width - Me.pnlData.Width
            Me.pnlData.Height = .Top - Me.pnlData.Top

            Me.pnlFlexList.Left = .Width - Me.pnlFlexList.Width
            ' The list overlay reaches the bottom of pnlBottom and covers the buttons as well;
            ' AmendFlexList disables the bar while it is open.
            Me.pnlFlexList.Height = .Top + .Height - Me.pnlFlexList.Top

        End With

        ' fgData is not docked, so it is sized by hand to fill pnlGrid below the one-pixel line
        ' control.
        With Me.fgData
            .Width = pnlGrid.Width
            .Height = Me.pnlGrid.Height - .Top
        End With

    End Sub

    ''' <summary>
    ''' Reloads only once the screen is activated. Edit and Delete are disabled because the reload
    ''' clears the grid selection.
    ''' </summary>
    Private Sub tjcboFilter_Validated(sender As Object, e As EventArgs) Handles tjcboFilter.Validated
        If mblnActivated Then
            Call RefreshGrid()
            btnEdit.Enabled = False
            btnDelete.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Builds the filter list from literals (code 0 [All], 1 Active, 2 Inactive), joined with UNION
    ''' and wrapped as sf. For the HOST_HPUX host type each SELECT gets FROM DUAL, the one-row table
    ''' that dialect needs for a SELECT with no table.
    ''' </summary>
    Private Function LoadFilter() As DataTable
        Dim strSQL As String = ""

        strSQL = "SELECT STATUS as CODE, STATUS_NAME as NAME FROM ("
        strSQL = strSQL & "SELECT 0 as STATUS,'[All]' as STATUS_NAME"
        If gApp.HostType = HostTypes.HOST_HPUX Then strSQL = strSQL & " FROM DUAL"
        strSQL = strSQL & " UNION SELECT 1 as STATUS,'Active' as STATUS_NAME"
        If gApp.HostType = HostTypes.HOST_HPUX Then strSQL = strSQL & " FROM DUAL"
        strSQL = strSQL & " UNION SELECT 2 as STATUS,'Inactive' as STATUS_NAME"
        If gApp.HostType = HostTypes.HOST_HPUX Then strSQL = strSQL & " FROM DUAL"
        strSQL = strSQL & ") sf"

        LoadFilter = GetView(SQLSpecificDB(strSQL), True).Table

    End Function

    ''' <summary>
    ''' Rebuilds the grid from the database and returns False only when an exception is caught,
    ''' after showing it. Redraw stays off during the rebuild, and fgData_AfterRowColChange exits
    ''' while Redraw is False. As a result, the many row changes made here touch neither mClass nor
    ''' the buttons until a final row is chosen.
    ''' </summary>
    Friend Function RefreshGrid() As Boolean
        Dim strSQL As String = ""
        Dim strCol As String = ""

        RefreshGrid = True

        If Me.Cursor <> Cursors.WaitCursor Then Me.Cursor = Cursors.WaitCursor

        fgData.Redraw = False
        fgData.Clear(ClearFlags.Style)

        Try

            ' Turns the one-letter type code into the word shown in the Data Type column; any
            ' other code shows blank.
            strCol = " CASE AD.ASSET_FLEX_TYPE"
            strCol = strCol & " WHEN 'C' THEN 'Text'"
            strCol = strCol & " WHEN 'N' THEN 'Number'"
            strCol = strCol & " WHEN 'D' THEN 'Date'"
            strCol = strCol & " WHEN 'L' THEN 'List'"
            strCol = strCol & " Else '' END as TYPE_DISPLAY,"

            strSQL = "SELECT * FROM ("
            strSQL = strSQL & "SELECT TFA_ASSET_LEDGER||' - '||TFA_DESC AS LEDGER_DISPLAY, AD.ASSET_FLEX_NAME as ASSET_DISPLAY," & strCol
            ' The display columns are cast as NULL varchars so the DataTable has text columns the
            ' loop below can fill. AD.* follows so every raw column can still be read by name.
            strSQL = strSQL & " CAST(NULL as varchar(10)) LEN_DISPLAY, CAST(NULL as varchar(10)) DEC_DISPLAY, CAST(NULL as varchar(20)) MIN_DISPLAY, CAST(NULL as varchar(20)) MAX_DISPLAY, NULL STATUS_DISPLAY, NULL SLZ_DISPLAY, NULL BWZ_DISPLAY, AD.*"
            strSQL = strSQL & " FROM EUROBS.ASSET_DATA_2F AD JOIN FMAVIEW.TFA_VIEW_ALL_CO TFA ON TFA.TFA_CO=AD.COMPANY AND TFA_ASSET_LEDGER=AD.ASSET_LEDGER"
            ' Doubles quote characters in the company code so it stays inside the SQL string
            ' literal.
            strSQL = strSQL & " WHERE AD.COMPANY = '" & Replace(FMACompany, "'", "''") & "'"

            ' Filter value 1 keeps STATUS '1' rows and value 2 keeps STATUS '0' rows. Value 0
            ' ([All]), or anything else, adds no condition.
            If tjcboFilter.SelectedValue IsNot Nothing Then

                If tjcboFilter.SelectedValue = "1" Then
                    strSQL = strSQL & " AND AD.STATUS = '1'"
                ElseIf tjcboFilter.SelectedValue = "2" Then
                    strSQL = strSQL & " AND AD.STATUS = '0'"
                End If

            End If

            ' Sorting by ledger first is what Subtotal needs, because it starts a new node each
            ' time the ledger text changes. Within a ledger, status 1 rows come before status 0,
            ' then rows follow position order.
            strSQL = strSQL & " ) fa ORDER BY LEDGER_DISPLAY Asc, STATUS Desc, ASSET_FLEX_SEQ Asc"

            Dim dv As DataView = GetView(SQLSpecificDB(strSQL), True)

            System.Windows.Forms.Application.DoEvents()

            With dv.Table

                ' Display values go into the DataTable rows before binding. Text and Number fields
                ' get a length, Number fields also get decimals and scaled limits, and Date and
                ' List fields leave these blank.
                For Each row As DataRow In .Rows

                    Select Case True

                        Case row("ASSET_FLEX_TYPE") = "C", row("ASSET_FLEX_TYPE") = "N"

                            row("LEN_DISPLAY") = row("ASSET_FLEX_LEN")

                            If row("ASSET_FLEX_TYPE") = "N" Then

                                row("DEC_DISPLAY") = row("ASSET_FLEX_DEC")

                                ' Limits are stored as whole numbers with the decimals implied.
                                ' Example: ASSET_FLEX_MIN 12345 with ASSET_FLEX_DEC 2 displays as
                                ' 123.45. A stored 0 is left blank rather than shown as 0.
                                If CNullInt64(row("ASSET_FLEX_MIN")) <> 0 Then
                                    If CNullInt(row("ASSET_FLEX_DEC")) = 0 Then
                                        row("MIN_DISPLAY") = row("ASSET_FLEX_MIN")
                                    Else
                                        row("MIN_DISPLAY") = CDbl(row("ASSET_FLEX_MIN") / 10 ^ CInt(row("ASSET_FLEX_DEC")))
                                    End If
                                End If

                                If CNullInt64(row("ASSET_FLEX_MAX")) <> 0 Then
                                    If CNullInt(row("ASSET_FLEX_DEC")) = 0 Then
                                        row("MAX_DISPLAY") = row("ASSET_FLEX_MAX")
                                    Else
                                        row("MAX_DISPLAY") = CDbl(row("ASSET_FLEX_MAX") / 10 ^ CInt(row("ASSET_FLEX_DEC")))
                                    End If
                                End If

                            End If

                        Case row("ASSET_FLEX_TYPE") = "L"

                    End Select

                Next

            End With

            System.Windows.Forms.Application.DoEvents()

            With Me.fgData

                ' Binding the view creates one grid column per DataTable column, named after it;
                ' the Cols(name) lookups below rely on those names.
                .DataSource = dv

                System.Windows.Forms.Application.DoEvents()

                Dim rg As CellRange = New CellRange

                Dim i As Integer = 0

                ' Both fixed header rows allow merging, so each heading written across rows 0 and
                ' 1 below shows as a single two-line cell.
                .Rows(0).AllowMerging = True
                .Rows(1).AllowMerging = True

                ' Move Ledger column
                strCol = "LEDGER_DISPLAY"
                ' Each Move(i) puts the named column at position i, so after these blocks the
                ' display columns run in order from 0. LEDGER_DISPLAY goes first and is hidden,
                ' because Subtotal groups on column 0 and node rows read their text from it.
                .Cols(strCol).Move(i)
                .Cols(i).AllowMerging = True
                .Cols(i).Visible = False

                strCol = "ASSET_DISPLAY"
                i = i + 1
                .Cols(strCol).Move(i)
                .Cols(i).AllowMerging = True
                .Cols(i).Visible = True
                .Cols(i).TextAlign = TextAlignEnum.LeftCenter

                ' The range spans header rows 0 and 1 of this column, so setting Data writes the
                ' heading into both and merging shows it once.
                rg = .GetCellRange(0, i, 1, i)
                rg.Data = "Asset Ledger/Field Label"
                rg.StyleDisplay.WordWrap = True

                ' Move Flex sequence column
                strCol = "ASSET_FLEX_SEQ"
                i = i + 1
                .Cols(strCol).Move(i)
                .Cols(i).AllowMerging = True
                .Cols(i).Visible = True
                .Cols(i).TextAlign = TextAlignEnum.RightCenter

                rg = .GetCellRange(0, i, 1, i)
                rg.Data = "Posn"
                rg.StyleDisplay.WordWrap = True
                rg.StyleNew.TextAlign = TextAlignEnum.RightCenter

                ' Move Active column
                strCol = "STATUS_DISPLAY"
                i = i + 1
                .Cols(strCol).Move(i)
                .Cols(i).AllowMerging = True
                .Cols(i).Visible = True
                .Cols(i).TextAlign = TextAlignEnum.LeftCenter

                rg = .GetCellRange(0, i, 1, i)
                rg.Data = "Active"
                rg.StyleDisplay.WordWrap = True
                rg.StyleNew.TextAlign = TextAlignEnum.CenterCenter

                .Cols(i).TextAlign = TextAlignEnum.CenterCenter
                .Cols(i).ImageAlign = ImageAlignEnum.CenterCenter

                ' Move Data type column
                strCol = "TYPE_DISPLAY"
                i = i + 1
                .Cols(strCol).Move(i)
                .Cols(i).AllowMerging = True
                .Cols(i).Visible = True
                .Cols(i).TextAlign = TextAlignEnum.LeftCenter

                rg = .GetCellRange(0, i, 1, i)
                rg.Data = "Data" & vbNewLine & "Type"
                rg.StyleDisplay.WordWrap = True

                ' Move Data length column
                strCol = "LEN_DISPLAY"
                i = i + 1
                .Cols(strCol).Move(i)
                .Cols(i).AllowMerging = True
                .Cols(i).Visible = True
                .Cols(i).TextAlign = TextAlignEnum.RightCenter

                rg = .GetCellRange(0, i, 1, i)
                rg.Data = "Data" & vbNewLine & "Len."
                rg.StyleDisplay.WordWrap = True
                rg.StyleNew.TextAlign = TextAlignEnum.RightCenter

                ' Move Decimals column
                strCol = "DEC_DISPLAY"
                i = i + 1
                .Cols(strCol).Move(i)
                .Cols(i).AllowMerging = True
                .Cols(i).Visible = True
                .Cols(i).TextAlign = TextAlignEnum.RightCenter

                rg = .GetCellRange(0, i, 1, i)
                rg.Data = "Dec."
                rg.StyleDisplay.WordWrap = True
                rg.StyleNew.TextAlign = TextAlignEnum.RightCenter

                ' Move Minimum column
                strCol = "MIN_DISPLAY"
                i = i + 1
                .Cols(strCol).Move(i)
                .Cols(i).AllowMerging = True
                .Cols(i).Visible = True
                .Cols(i).TextAlign = TextAlignEnum.RightCenter

                rg = .GetCellRange(0, i, 1, i)
                rg.Data = "Min."
                rg.StyleDisplay.WordWrap = True
                rg.StyleNew.TextAlign = TextAlignEnum.RightCenter

                ' Move Maximum column
                strCol = "MAX_DISPLAY"
                i = i + 1
                .Cols(strCol).Move(i)
                .Cols(i).AllowMerging = True
                .Cols(i).Visible = True
                .Cols(i).TextAlign = TextAlignEnum.RightCenter

                rg = .GetCellRange(0, i, 1, i)
                rg.Data = "Max."
                rg.StyleDisplay.WordWrap = True
                rg.StyleNew.TextAlign = TextAlignEnum.RightCenter

                ' Move Zero suppress column
                strCol = "SLZ_DISPLAY"
                i = i + 1
                .Cols(strCol).Move(i)
                .Cols(i).AllowMerging = True
                .Cols(i).Visible = True
                .Cols(i).Width = 20
                .Cols(i).TextAlign = TextAlignEnum.LeftCenter

                rg = .GetCellRange(0, i, 1, i)
                rg.Data = "Zero" & vbNewLine & "Suppress"
                rg.StyleDisplay.WordWrap = True
                rg.StyleNew.TextAlign = TextAlignEnum.CenterCenter

                .Cols(i).TextAlign = TextAlignEnum.CenterCenter
                .Cols(i).ImageAlign = ImageAlignEnum.CenterCenter

                ' Move Blank when zero column
                strCol = "BWZ_DISPLAY"
                i = i + 1
                .Cols(strCol).Move(i)
                .Cols(i).AllowMerging = True
                .Cols(i).Visible = True
                .Cols(i).Width = 20
                .Cols(i).TextAlign = TextAlignEnum.LeftCenter

                rg = .GetCellRange(0, i, 1, i)
                rg.Data = "Blank" & vbNewLine & "when zero"
                rg.StyleDisplay.WordWrap = True
                rg.StyleNew.TextAlign = TextAlignEnum.CenterCenter

                .Cols(i).TextAlign = TextAlignEnum.CenterCenter
                .Cols(i).ImageAlign = ImageAlignEnum.CenterCenter

                ' Every column after the display set is hidden, including STATUS, ASSET_LEDGER,
                ' ASSET_FLEX_ID and ORDAT_SEQUENCE from AD.*. They can still be read through
                ' Rows(i).Item by name.
                For i = i + 1 To .Cols.Count - 1
                    .Cols(i).Visible = False
                Next

                ' Tree lines and expand symbols are drawn in the label column, since the ledger
                ' column is hidden.
                .Tree.Column = .Cols("ASSET_DISPLAY").Index
                .Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.Lines Or C1.Win.C1FlexGrid.TreeStyleFlags.Symbols Or C1.Win.C1FlexGrid.TreeStyleFlags.Leaf

                .SubtotalPosition = SubtotalPositionEnum.AboveData
                ' Removes any existing node rows, then inserts a level 0 node above each run of
                ' rows that share a value in column 0 (LEDGER_DISPLAY). With AggregateEnum.None,
                ' no totals are computed.
                .Subtotal(AggregateEnum.Clear)
                .Subtotal(AggregateEnum.None, 0, 0, 1)

                With .Styles(CellStyleEnum.Subtotal0)
                    .BackColor = FMAGridSubColour(90)
                    .ForeColor = Color.Black
                End With

                ' Node rows have no data of their own, so each one copies the ledger text from the
                ' data row just below it into the visible label column. Data rows instead get
                ' check marks in the three flag columns wherever the stored value is 1.
                For i = .Rows.Fixed To .Rows.Count - 1
                    If .Rows(i).IsNode Then
                        .Rows(i).Item("ASSET_DISPLAY") = .Rows(i + 1).Item("LEDGER_DISPLAY")
                    Else
                        If CNullInt(.Rows(i).Item("STATUS")) = 1 Then .SetCellCheck(i, .Cols("STATUS_DISPLAY").Index, CheckEnum.Checked)
                        If CNullInt(.Rows(i).Item("ASSET_FLEX_SLZ")) = 1 Then .SetCellCheck(i, .Cols("SLZ_DISPLAY").Index, CheckEnum.Checked)
                        If CNullInt(.Rows(i).Item("ASSET_FLEX_BWZ")) = 1 Then .SetCellCheck(i, .Cols("BWZ_DISPLAY").Index, CheckEnum.Checked)
                    End If

                Next i

                .AutoSizeCols()

                ' Expand nodes
                For i = .Rows.Fixed To .Rows.Count - 1
                    If .Rows(i).IsNode Then .Rows(i).Node.Expanded = True
                Next i

                ' Clears the selection. Redraw is switched back on next, so any row chosen after
                ' that fires AfterRowColChange and sets the buttons.
                .Row = -1
                .Col = -1

                .Redraw = True

                ' Reselects by record key after Save or Edit, otherwise by row position after
                ' Delete. Node rows are skipped because they carry no ORDAT_SEQUENCE.
                If mintOrdatSequ > 0 Then

                    ' Seek row containing matching transaction
                    For i = .Rows.Fixed To .Rows.Count - 1
                        If Not .Rows(i).IsNode Then
                            If CNullInt(.Rows(i).Item("ORDAT_SEQUENCE")) = mintOrdatSequ Then
                                .Row = i
                                Exit For
                            End If
                        End If
                    Next i

                ElseIf mintSelectRow > 0 Then

                    ' Example: mintSelectRow 9 with Rows.Count now 9 selects row 8, the last row.
                    If mintSelectRow > .Rows.Count - 1 Then
                        .Row = .Rows.Count - 1
                    Else
                        .Row = mintSelectRow
                    End If

                End If

                ' Both are cleared so a later reload, such as one from the filter, does not jump
                ' back to an old row.
                mintOrdatSequ = 0
                mintSelectRow = 0

                .ShowCell(.Row, .Col)

                System.Windows.Forms.Application.DoEvents()

                ' Let user know what's happened
                RaiseEvent StatusChange(CType(dv.Table.Rows.Count, String) & " found.")

                If Not .Visible Then .Visible = True

            End With


        Catch ex As Exception

            fgData.Redraw = True
            MsgBoxTJ("An error occurred while Loading Data.", , , Me.Title, , , ex)
            RefreshGrid = False

        End Try

        ' Runs after the Try block, so the cursor is restored on failure as well as on success.
        Me.Cursor = Cursors.Default

    End Function

    ''' <summary>
    ''' Add shares the Edit handler, which tells the two apart by sender.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Call btnEdit_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Puts the screen into data entry. Add clears the record keys and every input. Edit loads the
    ''' selected record by ORDAT_SEQUENCE and copies its stored values into the controls, and
    ''' mintOrdatSequ keeps that key so the grid returns to the record after Save.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click

        Try

            With fgData

                If sender.Equals(btnAdd) Then
                    '---------------
                    ' On Clicking ADD
                    '---------------

                    mintOrdatSequ = 0
                    mClass.OrdatSequence = 0
                    mClass.AssetFlexId = 0

                    ' Set Save Mode
                    mClass.SaveMode = clsFMAFAFlexData.mSaveModes.Add
                    mClass.ResetCols()

                    tjcboAssetLedger.SelectedValue = Nothing
                    tjcboFlexType.SelectedValue = Nothing
                    ' New fields start with status 1, which is also the value that opens the
                    ' position input in EnableControls.
                    tjcboStatus.SelectedValue = 1
                    tjtxtFlexName.Text = ""
                    tjnumSequence.Value = Nothing
                    tjnumDataLength.Value = Nothing
                    tjnumDecimals.Value = Nothing
                    tjnumMaxValue.Value = Nothing
                    tjnumMinValue.Value = Nothing
                    chkAssetBWZ.Checked = False
                    chkAssetSLZ.Checked = False

                    mClass.ResetCols()

                    ' A new field has no stored values, so no input is locked.
                    EnableControls(False)

                ElseIf sender.Equals(btnEdit) Then
                    '---------------
                    ' On Clicking EDIT
                    '---------------

                    If .Row < .Rows.Fixed Then Exit Sub
                    ' Node rows are ledger headings rather than records, so Edit does nothing on
                    ' them.
                    If .Rows(.Row).IsNode Then Exit Sub

                    mintOrdatSequ = CNullInt(.Rows(.Row).Item("ORDAT_SEQUENCE"))

                    mClass.OrdatSequence = CNullInt(.Rows(.Row).Item("ORDAT_SEQUENCE"))
                    ' Set Save Mode
                    mClass.SaveMode = clsFMAFAFlexData.mSaveModes.Edit

                    mClass.ResetCols()
                    ' LoadData fills mClass with the stored record; RefreshData then copies those
                    ' values into the pnlData controls.
                    mClass.LoadData()

                    Application.DoEvents()

                    RefreshData()

                    ' RefreshData changes control values while SaveMode is Edit, so the change
                    ' handlers call ColChanged during the copy. ResetCols is repeated afterwards,
                    ' after those calls have been made.
                    mClass.ResetCols()
                    ' Once a field holds stored data, its type, label, length, limits and flags
                    ' are locked, and only status and position stay editable. The argument passed
                    ' tells FlexibleAssetHasData whether the field is a List.
                    EnableControls(mClass.FlexibleAssetHasData(tjcboFlexType.SelectedValue.ToString = "L"))

                End If

            End With

            ' Add starts at the ledger, which is only open in Add mode; Edit starts at status,
            ' which is open in every entry mode.
            If mClass.SaveMode = clsFMAFAFlexData.mSaveModes.Add Then
                tjcboAssetLedger.SetFocus()
            Else
                tjcboStatus.SetFocus()
            End If

        Catch ex As Exception
            MsgBoxTJ("An error occurred in " & sender.text & ".", , , Me.Title, , , ex)
        End Try

    End Sub

    ''' <summary>
    ''' Delete is enabled only for rows where FlexibleAssetHasData(True) is False, as set in
    ''' fgData_AfterRowColChange. After confirmation the mode becomes Delete and SaveData runs at
    ''' once. The row index is kept so the reload selects whatever row is now in that position.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        Try

            With fgData

                If .Row < .Rows.Fixed Then Exit Sub
                If .Rows(.Row).IsNode Then Exit Sub

                mintSelectRow = .Row
                mClass.OrdatSequence = CNullInt(.Rows(.Row).Item("ORDAT_SEQUENCE"))
                mClass.AssetLedger = CNullStr(.Rows(.Row).Item("ASSET_LEDGER"))
                mClass.AssetFlexId = CNullInt(.Rows(.Row).Item("ASSET_FLEX_ID"))

                ' Exits with nothing changed if the user answers No; the quoted name comes from
                ' the row's ASSET_DISPLAY cell.
                If MsgBoxTJ(LGS("msgDeleteConfirm", "Are you sure you want To delete this item?", , """" & CNullStr(.Rows(.Row).Item("ASSET_DISPLAY").ToString.Trim) & """"), MessageBoxButtons.YesNo Or MessageBoxDefaultButton.Button2, MessageBoxIcon.Exclamation, Me.Title) = Windows.Forms.DialogResult.No Then Exit Sub

                ' Set Save Mode
                mClass.SaveMode = clsFMAFAFlexData.mSaveModes.Delete

                mClass.ResetCols()

                mEx = mClass.SaveData

                If mEx Is Nothing Then
                    Call RefreshGrid()
                Else
                    MsgBoxTJ("An error occurred while updating " & sender.text & ".", , , Me.Title, , , mEx)
                End If

            End With

        Catch ex As Exception
            MsgBoxTJ("An error occurred in " & sender.text & ".", , , Me.Title, , , ex)
        End Try

    End Sub

    ''' <summary>
    ''' Asks for confirmation only when mClass reports changed data, then leaves data entry without
    ''' saving. The grid keeps its current selection.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        If mClass.DataChanged Then
            If MsgBoxTJ(LGS("msgCancelConfirm", "Are you sure you want To cancel these changes ?"), MessageBoxButtons.YesNo Or MessageBoxDefaultButton.Button2, MessageBoxIcon.Exclamation, Me.Title) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        End If

        mClass.SaveMode = clsFMAFAFlexData.mSaveModes.None

        EnableControls(False)
        ' Set the focus off the column to ensure that the column changed boolean is set, should the user be tabbing through
        ' the controls.
        fgData.Focus()

    End Sub

    ''' <summary>
    ''' Validates first and stays in entry mode when validation fails. Once SaveData has been tried,
    ''' the mode goes back to None whether or not it worked, and any error is shown.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim strErrMsg As String = ""

        Try

            If Not ValidData(strErrMsg) Then
                MsgBoxTJ(strErrMsg, , , Me.Title)
                Exit Sub
            End If

            mEx = mClass.SaveData
            If mEx Is Nothing Then

                ' For an add mintOrdatSequ is 0, so the new record's key is fetched for the reload
                ' to select it. An edit already set the key in btnEdit_Click.
                If mintOrdatSequ = 0 Then
                    mintOrdatSequ = mClass.GetOrdatSequence
                End If

                Call RefreshGrid()
            Else
                MsgBoxTJ("An error occurred while updating " & sender.text & ".", , , Me.Title, , , mEx)
            End If
        Catch ex As Exception
            MsgBoxTJ("An error occurred in " & sender.text & ".", , , Me.Title, , , ex)
        End Try

        mClass.SaveMode = clsFMAFAFlexData.mSaveModes.None
        EnableControls(False)
        ' Set the focus off the column to ensure that the column changed boolean is set, should the user be tabbing through
        ' the controls.
        fgData.Focus()

    End Sub

    ''' <summary>
    ''' Sets Amend List, Edit and Delete for the new current row and tells mClass which ledger and
    ''' field id it is on. List fields ('L') can open the list editor, and Delete is offered only
    ''' when FlexibleAssetHasData(True) is False. Node rows and an empty grid leave all three
    ''' buttons disabled.
    ''' </summary>
    Private Sub fgData_AfterRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles fgData.AfterRowColChange
        Try
            Dim blnExpand As Boolean = False
            Dim blnEdit As Boolean = False
            Dim blnDelete As Boolean = False

            With fgData
                ' Ignores the many row changes RefreshGrid makes while Redraw is off.
                If Not .Redraw Then Exit Sub
                If .Rows.Count > .Rows.Fixed Then
                    If Not .Rows(.Row).IsNode Then
                        mClass.AssetLedger = CNullStr(.Rows(.Row).Item("ASSET_LEDGER"))
                        mClass.AssetFlexId = CNullInt(.Rows(.Row).Item("ASSET_FLEX_ID"))

                        If CNullStr(.Rows(.Row).Item("ASSET_FLEX_TYPE")) = "L" Then
                            blnExpand = True
                        End If

                        blnEdit = True
                        If Not mClass.FlexibleAssetHasData(True) Then
                            blnDelete = True
                        End If
                    End If
                End If

            End With

            btnList.Enabled = blnExpand
            btnEdit.Enabled = blnEdit
            btnDelete.Enabled = blnDelete

            RaiseEvent StatusChange("")

            System.Windows.Forms.Application.DoEvents()

        Catch ex As Exception
            MsgBoxTJ("An error occurred while Loading Row.", , , Me.Title, , , ex)
        End Try

    End Sub

    ''' <summary>
    ''' A double click on a data row edits it when Edit is enabled, and on a node row opens or
    ''' closes that ledger. A double click on a header row expands or collapses every ledger. The
    ''' grid Tag ("0" from the designer) remembers which way the last header click went, with "1"
    ''' meaning all expanded.
    ''' </summary>
    Private Sub fgData_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgData.DoubleClick

        With fgData

            If .MouseRow >= .Rows.Fixed Then
                If .Rows(.MouseRow).IsNode Then
                    If .Rows(.MouseRow).Node.Collapsed Then
                        .Rows(.MouseRow).Node.Expanded = True
                    Else
                        .Rows(.MouseRow).Node.Collapsed = True
                    End If
                Else
                    If .MouseCol > -1 Then
                        If btnEdit.Enabled Then btnEdit_Click(btnEdit, Nothing)
                    End If
                End If
            ElseIf .MouseRow >= 0 Then
                ' Expand all 
                If .Tag = "0" Then
                    .Tag = "1"
                Else
                    .Tag = "0"
                End If
                For ref As Integer = .Rows.Fixed To .Rows.Count - 1
                    If .Rows(ref).IsNode Then
                        If .Tag = "1" Then
                            .Rows(ref).Node.Expanded = True
                        Else
                            .Rows(ref).Node.Collapsed = True
                        End If
                    End If
                Next ref
            End If

        End With


    End Sub

    Private Sub fgData_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles fgData.KeyDown

        With fgData

            Select Case e.KeyData

                Case System.Windows.Forms.Keys.Delete
                    ' The Delete key follows the same rules as the button: it does nothing unless
                    ' the button is enabled.
                    If btnDelete.Enabled Then Call btnDelete_Click(btnDelete, Nothing)

            End Select

        End With

    End Sub

    ''' <summary>
    ''' Cancels in-cell editing on data rows in every column except 0, so changes only come through
    ''' the data panel.
    ''' </summary>
    Private Sub fgData_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgData.BeforeEdit
        With fgData
            If e.Col > 0 AndAlso e.Row >= .Rows.Fixed Then
                e.Cancel = True
            End If
        End With
    End Sub

    ''' <summary>
    ''' Copies mClass's stored values into the pnlData controls, matching each control's Tag to a
    ''' column name. The loop follows Controls order: type and data length come before decimals, and
    ''' decimals before maximum and minimum. This order matters because filling decimals calls
    ''' SetMaxMinValues, which zeroes both limits just before they receive their stored values.
    ''' </summary>
    Private Sub RefreshData()
        Dim strData As String = ""

        With pnlData
            ' Within data panel, look for any data controls and refresh them.
            For Each obj As Object In .Controls
                ' Labels and controls without a Tag are skipped; only Tags naming a column are
                ' looked up.
                If Not obj.tag Is Nothing And Not (TypeOf obj Is Label) Then
                    If obj.tag.length > 0 Then
                        strData = mClass.GetOrigValue(obj.tag)
                        If TypeOf obj Is ucTJTextBox Then
                            ' Pairs with the GetCharTrans(..., True) call in GetValue, which
                            ' converts in the other direction.
                            CType(obj, ucTJTextBox).Text = GetCharTrans(strData, False)
                        ElseIf TypeOf obj Is ucTJCombo Then
                            With CType(obj, ucTJCombo)
                                If Len(strData) > 0 Then
                                    .SelectedValue = strData
                                    If Not obj.FMAValidated Then
                                    End If
                                Else
                                    .SelectedValue = Nothing
                                End If
                            End With
                        ElseIf TypeOf obj Is ucTJNumeric Then
                            With CType(obj, ucTJNumeric)
                                If Len(strData) > 0 Then
                                    If IsNumericTJ(strData) Then
                                        If .Tag = "ASSET_FLEX_MIN" Or .Tag = "ASSET_FLEX_MAX" Then
                                            If CNullInt(Me.tjnumDecimals.Value) <> 0 Then
                                                ' Limits are stored as whole numbers with the
                                                ' decimals implied, and decimals are already filled
                                                ' at this point. Example: stored 12345 with 2
                                                ' decimals becomes 123.45.
                                                .Value = CDbl(strData) / (10 ^ CNullInt(Me.tjnumDecimals.Value))
                                            Else
                                                .Value = CDbl(strData)
                                            End If
                                        Else
                                            ' Position, length and decimals are whole numbers. A
                                            ' non-numeric or empty stored value becomes 0.
                                            .Value = CInt(strData)
                                        End If
                                    Else
                                        .Value = 0
                                    End If
                                Else
                                    .Value = 0
                                End If
                                ' Only Number fields get a limit range. For other types, min and
                                ' max stay hidden.
                                If .Tag = "ASSET_FLEX_DEC" Then
                                    If tjcboFlexType.SelectedValue.ToString = "N" Then
                                        SetMaxMinValues(CNullInt(Me.tjnumDataLength.Value), CNullInt(Me.tjnumDecimals.Value))
                                    End If
                                End If

                            End With
                        ElseIf TypeOf obj Is CheckBox Then
                            With CType(obj, CheckBox)
                                ' A stored "1" means checked; anything else, including empty,
                                ' means unchecked.
                                If strData = "1" Then
                                    .Checked = True
                                Else
                                    .Checked = False
                                End If
                            End With
                        End If

                    End If
                End If
            Next

        End With

    End Sub

    ''' <summary>
    ''' Sets which inputs are open for the current SaveMode. The ledger opens only when adding, and
    ''' status opens in any entry mode. Position also opens in any entry mode, but only while status
    ''' is 1. The remaining inputs open only when FieldHasExistingData is False. Outside entry mode,
    ''' the filter and grid are enabled, the data panel is hidden, and Add, Edit and Delete replace
    ''' Save and Cancel.
    ''' </summary>
    Private Sub EnableControls(ByVal FieldHasExistingData As Boolean)

        EnableControl(tjcboAssetLedger, mClass.SaveMode = clsFMAFAFlexData.mSaveModes.Add)
        EnableControl(tjcboStatus, mClass.SaveMode > 0)
        EnableControl(tjcboFlexType, mClass.SaveMode > 0 And Not FieldHasExistingData)
        EnableControl(tjtxtFlexName, mClass.SaveMode > 0 And Not FieldHasExistingData)
        ' Uses the status value at the time of the call, so status 1 set by Add opens position,
        ' and an inactive record loaded by Edit keeps it closed.
        EnableControl(tjnumSequence, mClass.SaveMode > 0 And tjcboStatus.SelectedValue = 1)
        EnableControl(tjnumDataLength, mClass.SaveMode > 0 And Not FieldHasExistingData)
        EnableControl(tjnumDecimals, mClass.SaveMode > 0 And Not FieldHasExistingData)
        EnableControl(tjnumMinValue, mClass.SaveMode > 0 And Not FieldHasExistingData)
        EnableControl(tjnumMaxValue, mClass.SaveMode > 0 And Not FieldHasExistingData)
        EnableControl(chkAssetBWZ, mClass.SaveMode > 0 And Not FieldHasExistingData)
        EnableControl(chkAssetSLZ, mClass.SaveMode > 0 And Not FieldHasExistingData)

        pnlTop.Enabled = mClass.SaveMode = clsFMAFAFlexData.mSaveModes.None
        pnlGrid.Enabled = mClass.SaveMode = clsFMAFAFlexData.mSaveModes.None
        pnlData.Visible = mClass.SaveMode > 0
        btnAdd.Visible = mClass.SaveMode = clsFMAFAFlexData.mSaveModes.None
        btnEdit.Visible = mClass.SaveMode = clsFMAFAFlexData.mSaveModes.None
        btnDelete.Visible = mClass.SaveMode = clsFMAFAFlexData.mSaveModes.None
        btnSave.Visible = mClass.SaveMode > 0
        btnCancel.Visible = mClass.SaveMode > 0
        ' Amend List stays disabled until fgData_AfterRowColChange enables it again for a List
        ' row.
        btnList.Enabled = False

        ' Identify the cancel button, if we are in data entry, return cancel button, otherwise, return a null
        If mClass.SaveMode > 0 Then
            RaiseEvent CancelButton(btnCancel)
        Else
            RaiseEvent CancelButton(Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Sets the limit range for a Number field from its length and decimals. The largest value is
    ''' all nines, with DataLength minus Decimals digits before the point (never fewer than 0) and
    ''' Decimals digits after it. Example: length 5 and decimals 2 give 999.99, so both inputs
    ''' accept -999.99 to 999.99; length 2 with decimals 3 gives .999. Both values are reset to 0
    ''' and the range collapsed to 0 before the new format and range are applied.
    ''' </summary>
    Private Sub SetMaxMinValues(ByVal DataLength As Integer, ByVal Decimals As Integer)
        mdblLargestNumber = Val(StrDup(Math.Max(DataLength - Decimals, 0), "9") & "." & StrDup(Decimals, "9"))
        tjnumMaxValue.Value = 0
        tjnumMaxValue.Maximum = 0
        tjnumMaxValue.Minimum = 0
        tjnumMaxValue.DataLength = CNullInt(DataLength)
        tjnumMaxValue.DecimalPlaces = CNullInt(Decimals)
        tjnumMaxValue.Maximum = mdblLargestNumber
        tjnumMaxValue.Minimum = -mdblLargestNumber
        tjnumMaxValue.Refresh()
        tjnumMinValue.Value = 0
        tjnumMinValue.Maximum = 0
        tjnumMinValue.Minimum = 0
        tjnumMinValue.DataLength = CNullInt(DataLength)
        tjnumMinValue.DecimalPlaces = CNullInt(Decimals)
        tjnumMinValue.Maximum = mdblLargestNumber
        tjnumMinValue.Minimum = -mdblLargestNumber
        tjnumMinValue.Refresh()

    End Sub

    ''' <summary>
    ''' Checks inputs in screen order and stops at the first failure, focusing that control and
    ''' returning its message in Msg. Text and Number fields need a length, at most 50 for Text and
    ''' 13 for Number. For Number, decimals must be at most 9 and no more than the length. Both
    ''' limits must also lie within plus or minus mdblLargestNumber, with the maximum not below the
    ''' minimum.
    ''' </summary>
    Private Function ValidData(ByRef Msg As String) As Boolean
        ' To check if the user has done all desired inputs and validated
        ' them successfully before clicking on the save - button

        Dim strLabel As String = ""

#Region "Asset Ledger"

        strLabel = lblAssetLedger.Text.Replace(":", "")

        With tjcboAssetLedger

            If .SelectedValue Is Nothing Then

                .Focus()
                Msg = LGS("msgFieldReqd", "%1 is required.", , strLabel)
                Return (False)

            ElseIf Not .FMAValidated Then

                .Focus()
                Msg = LGS("msgFieldInvalid", "%1 is invalid.", , strLabel)
                Return (False)

            End If

        End With

#End Region

#Region "Field Type"

        strLabel = lblFlexType.Text.Replace(":", "")

        With tjcboFlexType

            If .SelectedValue Is Nothing Then

                .Focus()
                Msg = LGS("msgFieldReqd", "%1 is required.", , strLabel)
                Return (False)

            ElseIf Not .FMAValidated Then

                .Focus()
                Msg = LGS("msgFieldInvalid", "%1 is invalid.", , strLabel)
                Return (False)

            End If

        End With

#End Region

#Region "Active Status"

        strLabel = lblStatus.Text.Replace(":", "")

        With tjcboStatus
            If .SelectedValue Is Nothing Then
                .Focus()
                Msg = LGS("msgFieldReqd", "%1 is required.", , strLabel)
                Return (False)
            ElseIf Not .FMAValidated Then
                .Focus()
                Msg = LGS("msgFieldInvalid", "%1 is invalid.", , strLabel)
                Return (False)
            End If
        End With

#End Region

#Region "Field Sequence"

        strLabel = lblSequence.Text.Replace(":", "")

        With tjnumSequence
            ' A position of 0 counts as missing.
            If CNullInt(.Value) = 0 Then
                .Focus()
                Msg = LGS("msgFieldReqd", "%1 is required.", , strLabel)
                Return (False)
            End If
        End With

#End Region

#Region "Field Label"

        strLabel = lblFlexName.Text.Replace(":", "")

        With tjtxtFlexName
            If .Text.Trim.Length = 0 Then
                .Focus()
                Msg = LGS("msgFieldReqd", "%1 is required.", , strLabel)
                Return (False)
            End If
        End With

#End Region

        If tjcboFlexType.SelectedValue.ToString = "C" Or tjcboFlexType.SelectedValue.ToString = "N" Then

            strLabel = lblDataLength.Text.Replace(":", "")

            With tjnumDataLength
                If CNullInt(.Value) = 0 Then
                    .Focus()
                    Msg = LGS("msgFieldReqd", "%1 is required.", , strLabel)
                    Return (False)
                End If
                If tjcboFlexType.SelectedValue.ToString = "C" Then
                    If .Value > 50 Then
                        .Focus()
                        Msg = strLabel & " beyond acceptable range."
                        Return (False)
                    End If
                ElseIf tjcboFlexType.SelectedValue.ToString = "N" Then
                    If .Value > 13 Then
                        .Focus()
                        Msg = strLabel & " beyond acceptable range."
                        Return (False)
                    End If

                    strLabel = lblDecimals.Text.Replace(":", "")
                    ' Example: length 5 with decimals 6 fails because decimals exceed the length,
                    ' and length 13 with decimals 10 fails the limit of 9.
                    If CNullInt(Me.tjnumDecimals.Value) > 9 Or CNullInt(Me.tjnumDecimals.Value) > .Value Then
                        Me.tjnumDecimals.Focus()
                        Msg = strLabel & " beyond acceptable range."
                        Return (False)
                    End If

                    strLabel = lblMinValue.Text.Replace(":", "")
                    ' mdblLargestNumber comes from the last SetMaxMinValues call, made when length
                    ' or decimals were validated, the type was chosen or the record was loaded.
                    ' Example: length 5 with decimals 2 accepts -999.99 to 999.99.
                    If CNullDbl(Me.tjnumMinValue.Value) > mdblLargestNumber Or CNullDbl(Me.tjnumMinValue.Value) < mdblLargestNumber * -1 Then
                        Me.tjnumMinValue.Focus()
                        Msg = strLabel & " beyond acceptable range."
                        Return (False)
                    End If

                    strLabel = lblMaxValue.Text.Replace(":", "")
                    If CNullDbl(Me.tjnumMaxValue.Value) > mdblLargestNumber Or CNullDbl(Me.tjnumMaxValue.Value) < mdblLargestNumber * -1 Or CNullDbl(Me.tjnumMaxValue.Value) < CNullDbl(Me.tjnumMinValue.Value) Then
                        Me.tjnumMaxValue.Focus()
                        Msg = strLabel & " beyond acceptable range."
                        Return (False)
                    End If

                End If

            End With

        End If

        Return (True)

    End Function

    ''' <summary>
    ''' Acts only in entry mode. Choosing a ledger while adding stores it in mClass and proposes the
    ''' next position for that ledger. Choosing a type shows length for Text and Number, and
    ''' decimals, limits and the two zero flags only for Number. Switching away from a type resets
    ''' the now hidden inputs to 0 or unchecked, so they keep no value from an earlier choice.
    ''' </summary>
    Private Sub tjCombo_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tjcboAssetLedger.Validated, tjcboStatus.Validated, tjcboFlexType.Validated
        Dim blnDataLength As Boolean = False
        Dim blnDecimals As Boolean = False

        If mClass Is Nothing Then Exit Sub

        If mClass.SaveMode = clsFMAFAFlexData.mSaveModes.None Then Exit Sub

        With CType(sender, ucTJCombo)

            If .Equals(Me.tjcboAssetLedger) AndAlso .SelectedValue IsNot Nothing Then
                If mClass.SaveMode = clsFMAFAFlexData.mSaveModes.Add Then
                    mClass.AssetLedger = .SelectedValue.ToString
                    tjnumSequence.Value = mClass.GetNextSequence
                End If
            End If

            If .Equals(Me.tjcboFlexType) AndAlso .SelectedValue IsNot Nothing Then

                If .SelectedValue = "C" Or .SelectedValue = "N" Then
                    blnDataLength = True
                Else
                    blnDataLength = False
                    Me.tjnumDataLength.Value = 0
                End If
                lblDataLength.Visible = blnDataLength
                tjnumDataLength.Visible = blnDataLength

                If .SelectedValue = "N" Then
                    ' Recomputes the range so the limit inputs match the current length and
                    ' decimals; this also resets both limits to 0.
                    SetMaxMinValues(CNullInt(Me.tjnumDataLength.Value), CNullInt(Me.tjnumDecimals.Value))
                    blnDecimals = True
                Else
                    blnDecimals = False
                    Me.tjnumDecimals.Value = 0
                    Me.tjnumMinValue.Value = 0
                    Me.tjnumMaxValue.Value = 0
                    Me.chkAssetBWZ.Checked = False
                    Me.chkAssetSLZ.Checked = False
                End If
                Me.lblDecimals.Visible = blnDecimals
                Me.tjnumDecimals.Visible = blnDecimals

                Me.lblMinValue.Visible = blnDecimals
                Me.tjnumMinValue.Visible = blnDecimals
                Me.lblMaxValue.Visible = blnDecimals
                Me.tjnumMaxValue.Visible = blnDecimals
                Me.chkAssetBWZ.Visible = blnDecimals
                Me.chkAssetSLZ.Visible = blnDecimals
            End If
        End With

    End Sub

    ''' <summary>
    ''' Tells mClass which column changed, named by the control's Tag. This happens only during data
    ''' entry, so changes made outside it mark nothing.
    ''' </summary>
    Private Sub tjTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tjtxtFlexName.TextChanged, tjcboAssetLedger.TextChanged, tjcboStatus.TextChanged, tjcboFlexType.TextChanged
        If mClass Is Nothing Then Exit Sub

        If mClass.SaveMode = clsFMAFAFlexData.mSaveModes.None Then Exit Sub

        mClass.ColChanged(CType(sender.tag, String))

    End Sub

    Private Sub tjNumeric_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tjnumSequence.TextChanged, tjnumDataLength.TextChanged, tjnumDecimals.TextChanged, tjnumMinValue.TextChanged, tjnumMaxValue.TextChanged
        If mClass Is Nothing Then Exit Sub

        If mClass.SaveMode = clsFMAFAFlexData.mSaveModes.None Then Exit Sub

        mClass.ColChanged(CType(sender.tag, String))

    End Sub

    ''' <summary>
    ''' Any change to length or decimals recomputes the limit range and resets both limits to 0, so
    ''' the limits have to be entered after those two.
    ''' </summary>
    Private Sub tjNumeric_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tjnumDataLength.Validated, tjnumDecimals.Validated
        SetMaxMinValues(CNullInt(Me.tjnumDataLength.Value), CNullInt(Me.tjnumDecimals.Value))
    End Sub

    Private Sub chkCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAssetSLZ.CheckedChanged, chkAssetBWZ.CheckedChanged
        If mClass Is Nothing Then Exit Sub

        If mClass.SaveMode = clsFMAFAFlexData.mSaveModes.None Then Exit Sub

        mClass.ColChanged(CType(sender.tag, String))

    End Sub

    ''' <summary>
    ''' Returns the current input for a column name, reversing RefreshData: it finds the pnlData
    ''' control whose Tag equals ColName and reads that control. The result is "" when no control
    ''' matches or a combo has no selection. Check boxes give "1" or "0", and numeric inputs give
    ''' their value converted to text.
    ''' </summary>
    Friend Function GetValue(ByVal ColName As String) As String
        GetValue = ""

        With pnlData
            ' Within data panel, look for the data control whose tag matches the column name and return its value.
            For Each obj As Object In .Controls
                If Not obj.tag Is Nothing And Not (TypeOf obj Is Label) Then
                    If obj.tag = ColName Then
                        If TypeOf obj Is ucTJTextBox Then
                            GetValue = GetCharTrans(CType(obj, ucTJTextBox).Text.Trim, True)
                        ElseIf TypeOf obj Is ucTJCombo Then
                            With CType(obj, ucTJCombo)
                                If .SelectedValue IsNot Nothing Then
                                    GetValue = .SelectedValue.ToString
                                End If
                            End With
                        ElseIf TypeOf obj Is ucTJNumeric Then
                            With CType(obj, ucTJNumeric)
                                If (TypeOf .Value Is DBNull) = False Then
                                    GetValue = .Value.ToString
                                End If
                            End With
                        ElseIf TypeOf obj Is CheckBox Then
                            If CType(obj, CheckBox).Checked Then
                                GetValue = "1"
                            Else
                                GetValue = "0"
                            End If
                        End If
                        ' Stops at the first control whose Tag matches, so each column name needs
                        ' exactly one control.
                        Exit For
                    End If
                End If
            Next

        End With

    End Function

    ''' <summary>
    ''' Opens the list editor for the selected field, passing it the label, ledger and field id from
    ''' the grid row. Its panel is brought in front of the data panel.
    ''' </summary>
    Private Sub btnList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnList.Click

        With fgData
            If .Row >= .Rows.Fixed Then
                If Not .Rows(.Row).IsNode Then

                    ucFlexList.FlexText = CNullStr(.Rows(.Row).Item("ASSET_DISPLAY"))
                    ucFlexList.AssetLedger = CNullStr(.Rows(.Row).Item("ASSET_LEDGER"))
                    ucFlexList.AssetFlexId = CNullStr(.Rows(.Row).Item("ASSET_FLEX_ID"))

                    pnlFlexList.BringToFront()
                    AmendFlexList(True)

                End If
            End If
        End With

    End Sub

    ''' <summary>
    ''' Raised by the list control when the user closes it; the rest of the screen is restored.
    ''' </summary>
    Private Sub ucFlexList_Closed() Handles ucFlexList.Closed
        Call AmendFlexList(False)
    End Sub

    ''' <summary>
    ''' Switches the list overlay on or off. While it is shown, the filter, grid and button bar are
    ''' disabled, the grid text is greyed, and the list's close button is reported as the cancel
    ''' button. Turning it off restores the colours and reports no cancel button.
    ''' </summary>
    Private Sub AmendFlexList(ByVal Amend As Boolean)

        pnlTop.Enabled = Not Amend
        pnlGrid.Enabled = Not Amend
        pnlBottom.Enabled = Not Amend

        If Amend Then
            fgData.ForeColor = SystemColors.GrayText
            fgData.Styles.Fixed.ForeColor = SystemColors.GrayText
            RaiseEvent CancelButton(ucFlexList.btnClose)
        Else
            fgData.ForeColor = SystemColors.WindowText
            fgData.Styles.Fixed.ForeColor = SystemColors.WindowText
            RaiseEvent CancelButton(Nothing)
        End If

        pnlFlexList.Visible = Amend

    End Sub


#End Region

End Class
