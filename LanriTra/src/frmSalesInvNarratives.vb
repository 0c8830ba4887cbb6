Imports System.Data.OleDb
Imports LanriTra.modDatabase
Imports LanriTra.modAppPublic
Imports LanriTra.modLanguage
Imports TJUI1.modFlexgrid
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Input

''' <summary>
''' Keeps the narratives for one company in a DataTable bound to the grid, and saves them through an
''' OleDbDataAdapter whenever the user leaves an edited row or deletes one. The company comes from
''' FMACompany; every query and every saved row is limited to it.
''' </summary>
Public Class frmSalesInvNarratives

    ''' <summary>
    ''' False while the Load handler runs, so the row-change handlers do nothing until the grid has
    ''' been built.
    ''' </summary>
    Private mblnLoaded As Boolean
    ''' <summary>
    ''' True while the grid is being rebound or refilled. CellIsEditable then refuses edits and
    ''' BeforeRowColChange skips validation and saving.
    ''' </summary>
    Private mblnGridRefreshing As Boolean
    ''' <summary>
    ''' One connection shared by all four adapter commands. UpdateRecords opens it only for the
    ''' length of a save.
    ''' </summary>
    Private mCnn As New OleDbConnection
    ''' <summary>
    ''' The transaction used by the adapter commands during a save. UpdateRecords starts a new one
    ''' when the current one no longer has a connection.
    ''' </summary>
    Private mdbTrans As OleDbTransaction
    Private mSQLSelectCmd As OleDbCommand
    Private mSQLUpdateCmd As OleDbCommand
    Private mSQLInsertCmd As OleDbCommand
    Private mSQLDeleteCmd As OleDbCommand
    Private WithEvents mDataAdapter As New OleDbDataAdapter
    Private mdtData As New DataTable
    ''' <summary>
    ''' Set by the RowUpdated handler when the adapter writes at least one row. UpdateRecords uses
    ''' it to decide whether to reload from the database.
    ''' </summary>
    Private mblnDataUpdated As Boolean = False
    ''' <summary>
    ''' Passed to SetStatusStripFMA when the form loads, so it must be set before the form is shown.
    ''' </summary>
    Private mstrFMAMenuNumber As String = ""
    Private mdtColWidths As DataTable
    Public Property FMAMenuNumber() As String
        Get
            Return mstrFMAMenuNumber
        End Get
        Set(ByVal value As String)
            mstrFMAMenuNumber = value
        End Set
    End Property

    ''' <summary>
    ''' Retrieves the Finance Company Code
    ''' </summary>
    ''' <value>3 chars</value>
    ''' <returns>3 chars</returns>
    Friend ReadOnly Property FMACompany() As String
        Get
            ' With no AccessibleDescription, the company is looked up for a fixed function code.
            ' Otherwise it is the first three characters of that text, so any text set there must
            ' be at least three characters long.
            If Me.AccessibleDescription Is Nothing Then
                Return FMAClient_Interface.GetFMACompanyForFMAFunction("BSINVH")
            Else
                Return Me.AccessibleDescription.Substring(0, 3)
            End If
        End Get
    End Property
    
    Private Sub FormLanguageSetup()

        SetFormCaptionsTJ5(Me, uctjFormHeader, _
        LGS("litFMASalesInvoicing_Name", "FMA Sales Invoicing"), _
        LGS("litInvStdNarratives", "Standard Narratives"), _
            FMACompany)

    End Sub
    Private Sub frmSalesInvNarratives_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        ' mblnLoaded is cleared before the grid is built. This keeps the RowColChange and
        ' BeforeRowColChange handlers idle while the DataSource changes and rows move.
        SetBackColour(Me, FMABackColour)
        mblnLoaded = False
        FormLanguageSetup()
        SetupData()
        SetStatusStripFMA(stsInfo, Me.FMAMenuNumber)
        mblnLoaded = True
    End Sub
    Private Sub SetupData()
        ' Each ~Name,type,size~ marker is turned into a named parameter by
        ' GenerateParamsOleDbSQLCommand, which is why the later code can find parameters such as
        ' "Company" by name. A fourth part, where present, names the table column the value comes
        ' from.
        Dim strSelectSQL As String = "Select * From FMA_INV.NARRATIVES " & _
            "Where Company = ~Company," & OleDbType.Char & ",3~ " & _
            "Order By Short_Code"
        mCnn = New OleDb.OleDbConnection(ConnectionString)
        mSQLSelectCmd = New OleDbCommand(strSelectSQL, mCnn)
        GenerateParamsOleDbSQLCommand(mSQLSelectCmd)

        ' The text columns are bound as Char, or as VarChar when the database is SQL Server. Key
        ' and user columns stay Char in both cases.
        Dim strText As String = CStr(OleDbType.Char)
        If DBIsSQLServer() Then
            strText = CStr(OleDbType.VarChar)
        End If

        ' The SET list changes the code and text fields and stamps the user and the time. The row
        ' is found by company and NARRATIVE_ID, never by short code, so the short code itself can
        ' be changed safely.
        strSelectSQL = "UPDATE FMA_INV.NARRATIVES " & _
            "SET SHORT_CODE = ~ShortCode," & strText & ",8,SHORT_CODE~, " & _
            "NARRATIVE = ~Narrative," & strText & ",500,NARRATIVE~, " & _
            "ACCOUNT = ~Account," & strText & ",7,ACCOUNT~, " & _
            "BOOK_TEXT = ~BookText," & strText & ",12,BOOK_TEXT~, " & _
            "UPDATED_BY = ~UpdatedBy," & OleDbType.Char & ",3~, " & _
            "UPDATED_AT = SYSDATE " & _
            "WHERE COMPANY = ~Company," & OleDbType.Char & ",3,COMPANY~ " & _
            "AND NARRATIVE_ID = ~NarrativeId," & OleDbType.Numeric & ",10,NARRATIVE_ID~"
        ' SYSDATE is replaced so the same statement text runs on SQL Server, which uses GETDATE().
        If DBIsSQLServer() Then
            strSelectSQL = strSelectSQL.Replace("SYSDATE", "GETDATE()")
        End If
        mSQLUpdateCmd = New OleDb.OleDbCommand(strSelectSQL, mCnn)
        GenerateParamsOleDbSQLCommand(mSQLUpdateCmd)
        With mSQLUpdateCmd.Parameters
            ' The WHERE parameters read the row's original values. The row is therefore found by
            ' the key it was loaded with, even if the edited copy differs.
            .Item("Company").SourceVersion = DataRowVersion.Original
            .Item("NarrativeId").SourceVersion = DataRowVersion.Original
        End With
        ' NARRATIVE_ID is not inserted. New rows get their id from the database, and RefreshData
        ' reloads the table so those ids appear before the row is next updated or deleted.
        strSelectSQL = "INSERT INTO FMA_INV.NARRATIVES " & _
            "(COMPANY, SHORT_CODE, NARRATIVE, ACCOUNT, BOOK_TEXT, " & _
            "UPDATED_BY, UPDATED_AT) " & _
            "VALUES(~Company," & OleDbType.Char & ",3,COMPANY~," & _
            "~ShortCode," & strText & ",8,SHORT_CODE~," & _
            "~Narrative," & strText & ",500,NARRATIVE~," & _
            "~Account," & strText & ",7,ACCOUNT~," & _
            "~BookText," & strText & ",12,BOOK_TEXT~," & _
            "~UpdatedBy," & OleDbType.Char & ",3~, SYSDATE)"
        If DBIsSQLServer() Then
            strSelectSQL = strSelectSQL.Replace("SYSDATE", "GETDATE()")
        End If
        mSQLInsertCmd = New OleDb.OleDbCommand(strSelectSQL, mCnn)
        GenerateParamsOleDbSQLCommand(mSQLInsertCmd)

        ' The DELETE has no UpdatedBy parameter. This is why the RowUpdating handler sets
        ' UpdatedBy only when the statement is not a delete.
        strSelectSQL = "DELETE FROM FMA_INV.NARRATIVES " & _
            "WHERE COMPANY = ~Company," & OleDbType.Char & ",3,COMPANY~ " & _
            "AND NARRATIVE_ID = ~NarrativeId," & OleDbType.Numeric & ",10,NARRATIVE_ID~"
        mSQLDeleteCmd = New OleDb.OleDbCommand(strSelectSQL, mCnn)
        GenerateParamsOleDbSQLCommand(mSQLDeleteCmd)
        With mSQLDeleteCmd.Parameters
            .Item("Company").SourceVersion = DataRowVersion.Original
            .Item("NarrativeId").SourceVersion = DataRowVersion.Original
        End With
        mdtData.Clear()
        With mDataAdapter
            .SelectCommand = mSQLSelectCmd
            .UpdateCommand = mSQLUpdateCmd
            .InsertCommand = mSQLInsertCmd
            .DeleteCommand = mSQLDeleteCmd
            ' The SELECT is filtered by company, so the grid only ever holds this company's rows,
            ' ordered by Short_Code.
            .SelectCommand.Parameters("Company").Value = FMACompany
            .Fill(mdtData)
        End With
        mblnGridRefreshing = True
        ' The DataSource is cleared and the rows are cut back to the header before rebinding. This
        ' way the columns are rebuilt from mdtData, and CustomiseGrid can then find them by field
        ' name.
        fgData.DataSource = Nothing
        fgData.Rows.Count = fgData.Rows.Fixed
        fgData.DataSource = mdtData
        CustomiseGrid()
        UpdateStatusBar()
        mblnGridRefreshing = False
    End Sub
    Private Sub CustomiseGrid()

        With fgData
            ' Blank glyphs hide the grid's cursor and new-row markers. Column 0 is instead drawn
            ' with a delete image in OwnerDrawCell.
            .Glyphs(GlyphEnum.DBCursor) = My.Resources.Blank
            .Glyphs(GlyphEnum.DBAdd) = My.Resources.Blank
            .Rows(0).AllowMerging = True

            ' The four editable columns are moved in order to the first positions after the fixed
            ' column. Every column after them, such as COMPANY and NARRATIVE_ID, is then hidden.
            Dim intCol As Integer = .Cols.Fixed
            .Cols("SHORT_CODE").Move(intCol)
            .Cols(intCol).Width = 75
            With .GetCellRange(0, intCol, 0, intCol)
                .Data = LGS("litInvNarraShortCode", "Short Code")
            End With

            intCol += 1
            .Cols("NARRATIVE").Move(intCol)
            .Cols(intCol).Visible = True
            .Cols(intCol).Style.WordWrap = True
            With .GetCellRange(0, intCol, 0, intCol)
                .Data = LGS("litInvNarraNarrative", "Narrative")
            End With

            intCol += 1
            .Cols("ACCOUNT").Move(intCol)
            .Cols(intCol).Width = 90
            With .GetCellRange(0, intCol, 0, intCol)
                .Data = LGS("litInvNarraAccount", "Account")
            End With

            intCol += 1
            .Cols("BOOK_TEXT").Move(intCol)
            .Cols(intCol).Width = 100
            With .GetCellRange(0, intCol, 0, intCol)
                .Data = LGS("litInvNarraBookText", "Book Text")
            End With

            ' Set the Book Text column DataSource (drop-down)
            Dim dv As DataView = FMABookText()
            ' Builds a pipe-separated list from the TEXT field of the FMABookText view, such as
            ' "|A|B|C". It becomes the drop-down list for the Book Text column.
            Dim strItems As String = ""
            For Each drvItem As DataRowView In dv
                strItems &= "|" & drvItem.Item("TEXT").ToString
            Next

            .Cols(intCol).ComboList = strItems

            Dim intTargetCol As Integer
            For intTargetCol = intCol + 1 To .Cols.Count - 1
                .Cols(intTargetCol).Visible = False
            Next

            .Cols(0).Width = 20
            ' The Narrative column takes the width left after the other three columns, with a
            ' minimum of 150. For example, a scrollable width of 760 gives 760 - 75 - 90 - 100 =
            ' 495. A width of 300 gives 35, so 150 is used instead.
            Dim intWidth As Integer = .ScrollableRectangle.Width - .Cols("SHORT_CODE").Width - .Cols("ACCOUNT").Width - .Cols("BOOK_TEXT").Width
            If intWidth > 150 Then
                .Cols("NARRATIVE").Width = intWidth
            Else
                .Cols("NARRATIVE").Width = 150
            End If

            ' Rows are auto-sized because the Narrative column wraps its text. The same call
            ' follows a refill and a column resize.
            .AutoSizeRows()

        End With
    End Sub
    Private Sub fgData_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgData.AfterEdit
        With fgData
            If e.Col = .Cols("SHORT_CODE").Index Or e.Col = .Cols("NARRATIVE").Index Or e.Col = .Cols("BOOK_TEXT").Index Then
                ' Text columns are stored after GetCharTrans with True and trailing spaces are
                ' trimmed. OwnerDrawCell and SetupEditor call GetCharTrans with False when showing
                ' or editing the value.
                .Rows(e.Row)(e.Col) = GetCharTrans(CNullStr(.Rows(e.Row)(e.Col).ToString), True).ToString.TrimEnd()
            Else
                If e.Col = .Cols("ACCOUNT").Index Then
                    ' Accounts are stored without the dot that OwnerDrawCell shows. A cleared
                    ' account is stored as Nothing rather than an empty string.
                    .Rows(e.Row)(e.Col) = .Rows(e.Row)(e.Col).ToString().Replace(".", "")
                    If .Rows(e.Row)(e.Col).ToString.Trim.Length = 0 Then
                        .SetData(e.Row, e.Col, Nothing)
                    End If
                End If
            End If
        End With
        ' A row whose four fields are all blank after an edit is removed, so it is never validated
        ' or saved.
        If RowIsEmpty(e.Row) Then
            fgData.Rows.Remove(e.Row)
        End If
    End Sub
    Private Sub fgData_BeforeDeleteRow(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgData.BeforeDeleteRow
        ' The prompt names the row by its short code. Any answer other than Yes cancels the
        ' delete.
        If MsgBoxTJ(LGS("msgDeleteConfirm", "Are you sure that you want to delete %1 ?", TextSuffixes.tsNone, fgData(e.Row, fgData.Cols("SHORT_CODE").Index).ToString), _
                MessageBoxButtons.YesNo, MessageBoxIcon.Warning) <> Windows.Forms.DialogResult.Yes Then
            e.Cancel = True
            Return
        End If
    End Sub
    Private Sub fgData_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgData.BeforeEdit

        If Not CellIsEditable(e.Row, e.Col) Then
            e.Cancel = True
        End If

    End Sub
    Private Sub fgData_BeforeRowColChange(sender As Object, e As C1.Win.C1FlexGrid.RangeEventArgs) Handles fgData.BeforeRowColChange
        If Not mblnGridRefreshing And mblnLoaded Then
            ' Runs only when the selection moves to another row; moving between columns of the
            ' same row does nothing. The old row must pass ValidRow, or the move is cancelled and
            ' the user stays on that row. The table is saved only once the row is valid.
            If e.OldRange.TopRow <> e.NewRange.TopRow Or e.OldRange.BottomRow <> e.NewRange.BottomRow Then
                If Not RowIsEmpty(e.OldRange.TopRow) Then
                    If Not ValidRow(e.OldRange.TopRow) Then
                        e.Cancel = True
                        Exit Sub
                    End If
                End If

                ' A row that is completely empty is neither validated nor saved.
                If Not RowIsEmpty(e.OldRange.TopRow) Then
                    UpdateRecords()
                End If

            End If
        End If
    End Sub
    Private Sub fgData_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles fgData.KeyDown

        With CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)
            If .AllowEditing Then
                ' Shift+Tab is left to the grid's default handling.
                If e.KeyCode = Keys.Tab And e.Shift = False Then
                    ' On the last row with no editable cell to the right, Tab leaves the grid.
                    ' Otherwise the focus goes to the next editable cell, wrapping to the
                    ' following row if needed. KeyDownEdit repeats this so it also works while a
                    ' cell editor is open.
                    If ((.Row = (.Rows.Count - 1)) And (.Col = .Cols.Count - 1 OrElse FindEditableCell(.Col + 1, .Cols.Count - 1, .Row) = -1)) Then
                        TabToNextControl()
                    Else
                        GridMoveToNextCell(.Col + 1, .Row)
                    End If
                    e.Handled = True
                End If
            End If
        End With

    End Sub
    Private Sub fgData_KeyDownEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles fgData.KeyDownEdit

        With CType(sender, C1FlexGrid)
            If e.KeyCode = Keys.Tab And e.Shift = False Then
                If ((.Row = (.Rows.Count - 1)) And (.Col = .Cols.Count - 1 OrElse FindEditableCell(.Col + 1, .Cols.Count - 1, .Row) = -1)) Then
                    TabToNextControl()
                Else
                    GridMoveToNextCell(.Col + 1, .Row)
                End If
                e.Handled = True
            End If
        End With
    End Sub
    ''' <summary>
    ''' Searches the row from StartCol onwards. If no editable cell is found, it starts again at
    ''' column 0 of the next row, calling itself once per row. For example, from the last column of
    ''' row 3 it reaches the first editable column of row 4. Past the last row it stops without
    ''' moving.
    ''' </summary>
    Private Sub GridMoveToNextCell(ByVal StartCol As Long, ByVal StartRow As Long)
        'Purpose: Move focus onto next editable cell in current row or next rows

        Dim Col As Long
        Dim FoundEditableCell As Boolean

        With fgData

            For Col = StartCol To .Cols.Count - 1
                If CellIsEditable(CInt(StartRow), CInt(Col)) = True Then
                    .Select(CInt(StartRow), CInt(Col))
                    .ShowCell(CInt(StartRow), CInt(Col))
                    FoundEditableCell = True
                    Exit For
                End If
            Next Col

            If FoundEditableCell = False Then
                If StartRow < .Rows.Count - 1 Then
                    GridMoveToNextCell(0, StartRow + 1)
                End If
            End If

        End With

    End Sub
    Private Sub TabToNextControl()

        ' The grid's own Tab action is switched off so the sent TAB key moves focus to the next
        ' control instead of inside the grid. RowColChange sets it back to MoveAcross.
        fgData.KeyActionTab = KeyActionEnum.None
        SendKeys.Send("{TAB}")

    End Sub
    Private Function FindEditableCell(ByVal ColFrom As Integer, ByVal ColTo As Integer, ByVal Row As Integer) As Integer
        'Purpose: Look through the grid cells from ColumnFrom to ColumnTo in order to find a cell that may be edited

        Dim intNextCol As Integer = 1
        ' The search runs backwards when ColFrom is greater than ColTo. Columns outside the grid
        ' or inside the fixed area are skipped. The result is -1 when no editable column is found.
        If ColFrom > ColTo Then
            intNextCol = -1
        End If

        For intCol As Integer = ColFrom To ColTo Step intNextCol
            If intCol < fgData.Cols.Count And intCol >= fgData.Cols.Fixed Then
                If CellIsEditable(CInt(Row), intCol) Then
                    Return intCol
                End If

            End If
        Next intCol
        Return -1
    End Function
    Private Sub fgData_OwnerDrawCell(sender As Object, e As C1.Win.C1FlexGrid.OwnerDrawCellEventArgs) Handles fgData.OwnerDrawCell
        With fgData
            If e.Row >= .Rows.Fixed Then
                If e.Col = .Cols("SHORT_CODE").Index Or e.Col = .Cols("NARRATIVE").Index Or e.Col = .Cols("BOOK_TEXT").Index Then
                    ' Only the displayed text changes. The stored value keeps the form written by
                    ' AfterEdit.
                    e.Text = GetCharTrans(CNullStr(e.Text), False).ToString.TrimEnd()
                    Exit Sub
                End If

                If e.Col = .Cols("ACCOUNT").Index Then
                    If e.Text.Length > 0 Then
                        ' Shows the stored account with a dot after its first character. For
                        ' example, "4000100" is shown as "4.000100". Text that already has a dot
                        ' there is left unchanged.
                        If Not e.Text.Substring(1, 1).Equals(".") Then
                            e.Text = e.Text.Substring(0, 1) & "." & e.Text.Substring(1)
                        End If
                    End If

                Else
                    If e.Col = 0 Then
                        ' Only rows already in the table get the delete image. The Click handler
                        ' acts on column 0 only for these rows.
                        If Not .Rows(e.Row).IsNew Then
                            e.Image = My.Resources.DeleteImage
                        End If
                    End If
                End If
            End If
        End With
    End Sub
    Private Function CellIsEditable(ByVal Row As Integer, ByVal Col As Integer) As Boolean

        If mblnGridRefreshing Then
            Return False
        End If

        With Me.fgData
            ' Hidden columns and the fixed delete-image column are never edited.
            If .Cols(Col).Visible = False OrElse Col < .Cols.Fixed Then
                Return False
            End If

            ' Short Code is always editable. The other columns open only once the row has a short
            ' code, or while the short code editor is open and already contains text.
            If Col = .Cols("SHORT_CODE").Index Then
                Return True
            End If

            If .Rows(Row)("SHORT_CODE") Is Nothing OrElse .Rows(Row)("SHORT_CODE").ToString.Trim.Length = 0 Then
                If .Col = .Cols("SHORT_CODE").Index Then
                    If .Editor Is Nothing Then Return False
                    If CType(.Editor, TextBox).Text.Length > 0 Then
                        Return True
                    Else
                        Return False
                    End If
                Else
                    Return False
                End If
            End If

            Return True
        End With

    End Function
    Private Function ValidRow(ByVal Row As Integer) As Boolean
        ' Header rows are always treated as valid, so leaving the header never blocks a row
        ' change.
        If Row < fgData.Rows.Fixed Then
            Return True
        End If

        With Me.fgData
            If .Rows(Row)("SHORT_CODE") Is Nothing OrElse .Rows(Row)("SHORT_CODE").ToString.Trim.Length = 0 Then
                MsgBoxTJ(LGS("msgFieldReqd", "%1 is required.", TextSuffixes.tsNone, """" & LGS("litInvNarraShortCode", "Short Code") & """"), _
                        MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            Dim strSQLId As String = CStr(OleDbType.Char)
            If DBIsSQLServer() Then
                strSQLId = CStr(OleDbType.VarChar)
            End If
            ' Checks for duplicates across the company's stored rows, ignoring upper or lower
            ' case. When the row already has an id, that row is excluded, so saving a row without
            ' changing its code is not counted as a duplicate.
            Dim strSQL As String = "SELECT COUNT(SHORT_CODE) FROM FMA_INV.Narratives " & _
                "WHERE COMPANY = ~Company," & OleDbType.Char & ",3,COMPANY~ " & _
                "AND UPPER(SHORT_CODE) = ~ShortCode," & strSQLId & ",8,SHORT_CODE~"
            If Not .Rows(Row)("NARRATIVE_ID") Is Nothing AndAlso .Rows(Row)("NARRATIVE_ID").ToString.Trim.Length > 0 Then
                strSQL &= " AND NARRATIVE_ID <> ~NarrativeId," & OleDbType.Numeric & ",10,NARRATIVE_ID~ "
            End If
            Dim cnn As New OleDbConnection(ConnectionString)
            Dim cmd As New OleDbCommand(strSQL, cnn)
            GenerateParamsOleDbSQLCommand(cmd)
            cmd.Parameters("Company").Value = FMACompany
            If cmd.Parameters.Contains("ShortCode") Then
                cmd.Parameters("ShortCode").Value = .Rows(Row)("SHORT_CODE").ToString.Trim.ToUpper()
            End If
            If cmd.Parameters.Contains("NarrativeId") Then
                cmd.Parameters("NarrativeId").Value = .Rows(Row)("NARRATIVE_ID").ToString
            End If
            ' GetView returns the count in its first cell. Any value above zero means the code is
            ' already used, so the row fails.
            If CInt(GetView(cmd)(0)(0)) > 0 Then
                MsgBoxTJ(LGS("msgAlreadyExists", "%1 already exists.", TextSuffixes.tsNone, """" & .Rows(Row)("SHORT_CODE").ToString.Trim & """"), _
                        MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
            ' Narrative is required. On failure the cursor is moved to that column so the user can
            ' fill it in.
            If .Rows(Row)("NARRATIVE") Is Nothing OrElse .Rows(Row)("NARRATIVE").ToString.Trim.Length = 0 Then
                MsgBoxTJ(LGS("msgFieldReqd", "%1 is required.", TextSuffixes.tsNone, """" & LGS("litInvNarraNarrative", "Narrative") & """"), _
                        MessageBoxButtons.OK, MessageBoxIcon.Warning)
                .Col = .Cols("NARRATIVE").Index
                Return False
            End If
        End With

        Return True
    End Function
    Private Function RowIsEmpty(ByVal Row As Integer) As Boolean

        ' Row numbers before the last header row are never treated as empty.
        If Row < fgData.Rows.Fixed - 1 Then Return False

        With fgData
            If .Rows(Row)("SHORT_CODE") IsNot Nothing Then
                If .Rows(Row)("SHORT_CODE").ToString.Trim.Length > 0 Then
                    Return False
                End If
            End If

            If .Rows(Row)("NARRATIVE") IsNot Nothing Then
                If .Rows(Row)("NARRATIVE").ToString.Trim.Length > 0 Then
                    Return False
                End If
            End If

            If .Rows(Row)("ACCOUNT") IsNot Nothing Then
                If .Rows(Row)("ACCOUNT").ToString.Trim.Length > 0 Then
                    Return False
                End If
            End If

            If .Rows(Row)("BOOK_TEXT") IsNot Nothing Then
                If .Rows(Row)("BOOK_TEXT").ToString.Trim.Length > 0 Then
                    Return False
                End If
            End If

            Return True
        End With

    End Function
    Private Sub fgData_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgData.RowColChange
        'Purpose: Sets the Focus Rect mode for the grid (when current cell is within the editable ranges) and set the Tab action

        If mblnLoaded Then
            With fgData

                ' The focus rectangle is shown only on editable cells in scrollable rows. It is
                ' hidden on header and frozen rows.
                If .Row > .Rows.Frozen + .Rows.Fixed - 1 Then

                    If CellIsEditable(.Row, .Col) Then
                        .FocusRect = FocusRectEnum.Solid
                    Else
                        .FocusRect = FocusRectEnum.None
                    End If

                Else
                    .FocusRect = FocusRectEnum.None
                End If

                ' The Tab action is switched off only on the very last cell, so Tab there is
                ' handled by the KeyDown handlers.
                If .Row = .Rows.Count - 1 And .Col = .Cols.Count - 1 Then
                    .KeyActionTab = KeyActionEnum.None
                Else
                    .KeyActionTab = KeyActionEnum.MoveAcross
                End If

            End With
        End If

    End Sub

    Private Sub fgData_SetupEditor(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgData.SetupEditor
        If e.Col = fgData.Cols("SHORT_CODE").Index Then
            Dim tx As TextBox = CType(fgData.Editor, TextBox)
            ' The editor lengths of 8 and 500 here, and 12 for Book Text below, match the
            ' parameter sizes used in the INSERT and UPDATE.
            tx.MaxLength = 8
            tx.Text = GetCharTrans(CNullStr(tx.Text), False).ToString.TrimEnd()
            Exit Sub
        End If
        If e.Col = fgData.Cols("NARRATIVE").Index Then
            Dim tx As TextBox = CType(fgData.Editor, TextBox)
            tx.MaxLength = 500
            tx.Text = GetCharTrans(CNullStr(tx.Text), False).ToString.TrimEnd()
            Exit Sub
        End If
        If e.Col = fgData.Cols("BOOK_TEXT").Index Then
            Dim cboBookText As ComboBox = CType(fgData.Editor, ComboBox)
            cboBookText.MaxLength = 12
            cboBookText.Text = cboBookText.Text  ' This line apparently prevents the control being null later (at runtime).  Very odd.
            cboBookText.Text = GetCharTrans(CNullStr(cboBookText.Text), False).ToString.TrimEnd()
            Exit Sub
        End If
        If e.Col = fgData.Cols("ACCOUNT").Index Then
            ' The editor created in StartEdit is given the company and the numeric flag before it
            ' opens.
            Dim tx As clstjtxtFlexgridEditor = CType(fgData.Editor, clstjtxtFlexgridEditor)
            Dim rg As C1.Win.C1FlexGrid.CellRange = fgData.GetCellRange(e.Row, e.Col)
            tx.FMACompany = FMACompany
            tx.ValueIsNumeric = True
        End If
    End Sub
    Private Sub fgData_StartEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgData.StartEdit
        ' Text columns use the grid's default editors.
        If e.Col = fgData.Cols("SHORT_CODE").Index Or e.Col = fgData.Cols("NARRATIVE").Index Or e.Col = fgData.Cols("BOOK_TEXT").Index Then
            Exit Sub
        End If

        If e.Col = fgData.Cols("ACCOUNT").Index Then
            ' A new nominal-account search editor is created each time an account cell is edited.
            ' This one has a SetupEditor and ValidateEdit specific to it.
            fgData.Editor = New clstjtxtFlexgridEditor
            Dim tx As clstjtxtFlexgridEditor = CType(fgData.Editor, clstjtxtFlexgridEditor)
            tx.Name = "tjtxtNominal"
            tx.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.SEARCH_NOMINAL_ACCOUNT
            tx.ValueIsNumeric = True
        End If
    End Sub
    Private Sub fgData_ValidateEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles fgData.ValidateEdit
        With fgData
            If e.Col = .Cols("SHORT_CODE").Index Then
                Dim tx As TextBox = CType(fgData.Editor, TextBox)
                ' Trims the short code and removes tabs and pipe characters before it is checked
                ' and stored.
                tx.Text = tx.Text.Trim
                tx.Text = tx.Text.Replace(vbTab, "")
                tx.Text = tx.Text.Replace("|", "")
                ' A blank code is refused only when the row has other data. A wholly empty row may
                ' be left blank, and AfterEdit then removes it.
                If tx.Text.Length = 0 Then
                    If Not RowIsEmpty(e.Row) Then
                        MsgBoxTJ(LGS("msgFieldReqd", "%1 is required.", TextSuffixes.tsNone, """" & LGS("litInvNarraShortCode", "Short Code") & """"), _
                                MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        e.Cancel = True
                    End If
                Else
                    Dim strSQLId As String = CStr(OleDbType.Char)
                    If DBIsSQLServer() Then
                        strSQLId = CStr(OleDbType.VarChar)
                    End If
                    ' Runs the same case-insensitive duplicate check as ValidRow, but on the text
                    ' in the editor, so a clash is caught before the cell is left.
                    Dim strSQL As String = "SELECT COUNT(SHORT_CODE) FROM FMA_INV.Narratives " & _
                        "WHERE COMPANY = ~Company," & OleDbType.Char & ",3,COMPANY~ " & _
                        "AND UPPER(SHORT_CODE) = ~ShortCode," & strSQLId & ",8,SHORT_CODE~"
                    If Not .Rows(e.Row)("NARRATIVE_ID") Is Nothing AndAlso .Rows(e.Row)("NARRATIVE_ID").ToString.Trim.Length > 0 Then
                        strSQL &= " AND NARRATIVE_ID <> ~NarrativeId," & OleDbType.Numeric & ",10,NARRATIVE_ID~ "
                    End If
                    Dim cnn As New OleDbConnection(ConnectionString)
                    Dim cmd As New OleDbCommand(strSQL, cnn)
                    GenerateParamsOleDbSQLCommand(cmd)
                    cmd.Parameters("Company").Value = FMACompany
                    If cmd.Parameters.Contains("ShortCode") Then
                        cmd.Parameters("ShortCode").Value = tx.Text.Trim.ToUpper
                    End If
                    If cmd.Parameters.Contains("NarrativeId") Then
                        cmd.Parameters("NarrativeId").Value = .Rows(e.Row)("NARRATIVE_ID")
                    End If
                    If CInt(GetView(cmd)(0)(0)) > 0 Then
                        MsgBoxTJ(LGS("msgAlreadyExists", "%1 already exists.", TextSuffixes.tsNone, """" & tx.Text & """"), _
                                MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        e.Cancel = True
                    End If
                End If
            End If
            If e.Col = .Cols("ACCOUNT").Index Then
                Dim tx As clstjtxtFlexgridEditor = CType(fgData.Editor, clstjtxtFlexgridEditor)
                ' If the search editor has not confirmed the account, the user is asked what to
                ' do. OK keeps them in the cell to correct it. Cancel calls FinishEditing(True)
                ' and closes the editor.
                If Not tx.FMAValidated Then
                    If MsgBoxTJ(LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsNone, tx.Text), _
                            MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.OK Then
                        e.Cancel = True
                    Else
                        fgData.FinishEditing(True)
                    End If
                End If

            End If
        End With
    End Sub
    Private Sub UpdateRecords()

        Dim blnLocalConnOpen As Boolean = False
        Dim blnLocalTransBegun As Boolean = False

        ' Commits any edit still open in the bound row to mdtData. Without this, the adapter would
        ' not see the last change.
        Me.BindingContext(fgData.DataSource, fgData.DataMember).EndCurrentEdit()

        mblnDataUpdated = False

        'Open Database Connection
        If mCnn.State <> ConnectionState.Open Then
            mCnn.Open()
            blnLocalConnOpen = True
            mdbTrans = mCnn.BeginTransaction
            blnLocalTransBegun = True
        Else
            If mdbTrans.Connection Is Nothing Then
                mdbTrans = mCnn.BeginTransaction
                blnLocalTransBegun = True
            End If
        End If

        'Update Database
        mDataAdapter.UpdateCommand.Connection = mCnn
        ' All three write commands must use the shared connection and the current transaction,
        ' because ADO.NET needs a command's transaction to match its connection. Update then sends
        ' every added, changed and deleted row in mdtData.
        mDataAdapter.InsertCommand.Connection = mCnn
        mDataAdapter.DeleteCommand.Connection = mCnn
        mDataAdapter.UpdateCommand.Transaction = mdbTrans
        mDataAdapter.InsertCommand.Transaction = mdbTrans
        mDataAdapter.DeleteCommand.Transaction = mdbTrans
        Try
            mDataAdapter.Update(mdtData)
        Catch
            ' A row the database rejects undoes the whole save and frees the connection before the
            ' error is passed on, so the next save starts a transaction of its own.
            If blnLocalTransBegun Then mdbTrans.Rollback()
            If blnLocalConnOpen Then mCnn.Close()
            Throw
        End Try

        If blnLocalTransBegun Then
            mdbTrans.Commit()
        End If

        If blnLocalConnOpen Then
            'Close Database Connection
            mCnn.Close()
        End If

        ' get the actual values from column AutoNumeric fields
        If mblnDataUpdated Then

            ' Reloads after any row is written, so new rows get their database ids. Until then, a
            ' later update or delete of such a row would have no NARRATIVE_ID to match.
            RefreshData()

        End If
    End Sub
    Private Sub RefreshData()
        ' The refreshing flag stops validation and editing while Fill replaces the rows.
        ' mblnDataUpdated is reset here as well.
        mblnGridRefreshing = True
        mdtData.Clear()
        mDataAdapter.Fill(mdtData)
        fgData.AutoSizeRows()
        UpdateStatusBar()
        mblnDataUpdated = False
        mblnGridRefreshing = False
    End Sub
    Private Sub UpdateStatusBar()
        ' The message gives the number of rows in mdtData.
        If mdtData.Rows.Count > 0 Then
            tsslRecordCount.Text = LGS("litSearchCompleteRecordsFound", _
            "Search completed, %1 record(s) found.", _
            TextSuffixes.tsNone, CStr(mdtData.Rows.Count))
        Else
            tsslRecordCount.Text = LGS("litSearchCompleteNoRecordsFound", _
            "No records found.")
        End If

    End Sub
    Private Sub mDataAdapter_RowUpdated(ByVal sender As Object, ByVal e As System.Data.OleDb.OleDbRowUpdatedEventArgs) Handles mDataAdapter.RowUpdated
        mblnDataUpdated = True
    End Sub
    Private Sub mDataAdapter_RowUpdating(ByVal sender As Object, ByVal e As System.Data.OleDb.OleDbRowUpdatingEventArgs) Handles mDataAdapter.RowUpdating
        ' Every saved row gets the current user's id except for deletes, whose command has no
        ' UpdatedBy parameter. Company is always set to the form's company.
        If e.StatementType <> StatementType.Delete Then
            e.Command.Parameters.Item("UpdatedBy").Value = gApp.CurrentFMAUser.UserID
        End If
        e.Command.Parameters.Item("Company").Value = FMACompany
    End Sub
    Private Sub fgData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fgData.Click
        ' Permits only one click to put a cell into edit mode
        ' Use in conjunction with property AutoEdit (= False)
        ' Also removes the need to double-click to select value from a combo

        With CType(sender, C1FlexGrid)
            ' Only existing rows react to a click; a click on the new-row line is ignored. A click
            ' in column 0 deletes after confirmation and saves straight away. A click on an
            ' editable cell opens its editor at once.
            If .MouseRow >= .Rows.Fixed Then
                If Not .Rows(.MouseRow).IsNew Then
                    If .MouseCol = 0 Then
                        ' The row clicked, not the current row, which stays where it was when the row
                        ' change was cancelled.
                        Dim intRow As Integer = .MouseRow
                        If MsgBoxTJ(LGS("msgDeleteConfirm", "Are you sure that you want to delete %1 ?", TextSuffixes.tsNone, fgData(intRow, fgData.Cols("SHORT_CODE").Index).ToString), _
                                MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                            Dim blnRedraw As Boolean = .Redraw
                            ' Redraw is saved and set back after the row is removed. UpdateRecords
                            ' then writes the delete to the database.
                            .Rows.Remove(intRow)
                            .Redraw = blnRedraw
                            UpdateRecords()
                        End If
                    Else
                        If CellIsEditable(.MouseRow, .MouseCol) Then
                            .StartEditing(.MouseRow, .MouseCol)
                        End If
                    End If
                End If
            End If

        End With
    End Sub

    Private Sub btnClose_Click(sender As System.Object, e As System.EventArgs) Handles btnClose.Click

        Me.Close()

    End Sub

    Private Sub fgData_AfterResizeColumn(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgData.AfterResizeColumn
        ' Changing a column width changes how Narrative wraps, so the row heights are
        ' recalculated.
        fgData.AutoSizeRows()
    End Sub
End Class
