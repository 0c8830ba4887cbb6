Imports System.Data.OleDb

Partial Public Class frmSalesInvControls
    Inherits System.Windows.Forms.Form

    ' Variables for the Recurring Voucher Rules portion of the screen

    ''' <summary>
    ''' Builds the four SQL commands, loads the current company's rules into the grid, lays out the
    ''' grid, fills the detail controls and leaves them read-only. Returns False after showing a
    ''' message if any step raises an error.
    ''' </summary>
    Private Function InitialiseRVData() As Boolean

        ' Ensure that the grid is not redrawn until the customisation of the grid is completed - else; could get flickering of the display.
        fgData.Redraw = False

        ' Grid binding and column moves below raise grid events, so this flag is set before any of
        ' them happen.
        mblnDataRefreshing = True

        ' SELECT Command
        On Error GoTo InitialiseRVDataVbErr

        ' Parameters are written inline as tokens giving a name, an OleDbType value, a size and,
        ' in most cases, a source column. Parameters are later looked up by those names, so a
        ' renamed token must also be renamed where Parameters("...") is used.
        Dim strSQLCommand As String = "SELECT COMPANY, VOUCHER_GROUP, ACCOUNT, CONTRA_ACCOUNT, PROJECT, COST_CENTRE, A_CODE, UPDATED_BY, UPDATED_AT FROM FMA_INV.RECURRING_VOUCHER_RULES WHERE COMPANY = ~Company," & OleDbType.Char & ",3~"
        mCnn = New OleDbConnection(ConnectionString)
        mSQLSelectCmdRVRules = New OleDbCommand(strSQLCommand, mCnn)
        GenerateParamsOleDbSQLCommand(mSQLSelectCmdRVRules)

        ' UPDATE Command
        strSQLCommand = "UPDATE FMA_INV.RECURRING_VOUCHER_RULES SET CONTRA_ACCOUNT = ~ContraAccount," & OleDbType.Char & ",7,CONTRA_ACCOUNT~, PROJECT = ~Project," & OleDbType.Char & ",7,PROJECT~, COST_CENTRE = ~CostCentre," & OleDbType.Char & ",5,COST_CENTRE~, A_CODE = ~ACode," & OleDbType.Char & ",12,A_CODE~, UPDATED_BY = ~UpdatedBy," & OleDbType.Char & ",3~, UPDATED_AT = SYSDATE" & _
              " WHERE COMPANY = ~Company," & OleDbType.Char & ",3,COMPANY~ AND VOUCHER_GROUP = ~VoucherGroup," & OleDbType.Char & ",2,VOUCHER_GROUP~ AND ACCOUNT = ~Account," & OleDbType.Char & ",7,ACCOUNT~"
        ' SQL Server has no SYSDATE, so the timestamp function is swapped for GETDATE() before the
        ' command is built.
        If DBIsSQLServer() = True Then strSQLCommand = strSQLCommand.Replace("SYSDATE", "GETDATE()")
        mSQLUpdateCmdRVRules = New OleDbCommand(strSQLCommand, mCnn)
        GenerateParamsOleDbSQLCommand(mSQLUpdateCmdRVRules)
        With mSQLUpdateCmdRVRules.Parameters
            ' The key parameters read the values the row had when it was loaded, so the WHERE
            ' clause finds the stored row even if the in-memory key columns were edited.
            .Item("Company").SourceVersion = DataRowVersion.Original
            .Item("VoucherGroup").SourceVersion = DataRowVersion.Original
            .Item("Account").SourceVersion = DataRowVersion.Original
        End With

        ' INSERT Command
        strSQLCommand = "INSERT INTO FMA_INV.RECURRING_VOUCHER_RULES (COMPANY, VOUCHER_GROUP, ACCOUNT, CONTRA_ACCOUNT, PROJECT, COST_CENTRE, A_CODE, UPDATED_BY, UPDATED_AT) " & _
              "VALUES( ~Company," & OleDbType.Char & ",3,COMPANY~, ~VoucherGroup," & OleDbType.Char & ",2,VOUCHER_GROUP~, ~Account," & OleDbType.Char & ",7,ACCOUNT~, ~ContraAccount," & OleDbType.Char & ",7,CONTRA_ACCOUNT~, ~Project," & OleDbType.Char & ",7,PROJECT~, ~CostCentre," & OleDbType.Char & ",5,COST_CENTRE~, ~ACode," & OleDbType.Char & ",12,A_CODE~, ~UpdatedBy," & OleDbType.Char & ",3~, SYSDATE)"
        If DBIsSQLServer() = True Then strSQLCommand = strSQLCommand.Replace("SYSDATE", "GETDATE()")
        mSQLInsertCmdRVRules = New OleDbCommand(strSQLCommand, mCnn)
        GenerateParamsOleDbSQLCommand(mSQLInsertCmdRVRules)
        ' Company is set once here to the current company, since the rules on this screen always
        ' belong to FMACompany.
        mSQLInsertCmdRVRules.Parameters("Company").Value = FMACompany

        ' DELETE Command
        strSQLCommand = "DELETE FROM FMA_INV.RECURRING_VOUCHER_RULES WHERE COMPANY = ~Company," & OleDbType.Char & ",3,COMPANY~ AND VOUCHER_GROUP = ~VoucherGroup," & OleDbType.Char & ",2,VOUCHER_GROUP~ AND ACCOUNT = ~Account," & OleDbType.Char & ",7,ACCOUNT~"
        If DBIsSQLServer() = True Then strSQLCommand = strSQLCommand.Replace("SYSDATE", "GETDATE()")
        mSQLDeleteCmdRVRules = New OleDbCommand(strSQLCommand, mCnn)
        GenerateParamsOleDbSQLCommand(mSQLDeleteCmdRVRules)
        With mSQLDeleteCmdRVRules.Parameters
            ' As with the update, the delete matches on the originally loaded key so the right
            ' stored row is removed.
            .Item("Company").SourceVersion = DataRowVersion.Original
            .Item("VoucherGroup").SourceVersion = DataRowVersion.Original
            .Item("Account").SourceVersion = DataRowVersion.Original
        End With

        ' The adapter picks a command per row state when Update runs: added rows use the insert,
        ' modified rows use the update and deleted rows use the delete.
        mdaRVRules.SelectCommand = mSQLSelectCmdRVRules
        mdaRVRules.UpdateCommand = mSQLUpdateCmdRVRules
        mdaRVRules.InsertCommand = mSQLInsertCmdRVRules
        mdaRVRules.DeleteCommand = mSQLDeleteCmdRVRules

        ' On a Windows host, any SYSDATE still left in the update text is turned into GETDATE()
        ' here as well, whatever DBIsSQLServer returned; the insert command is not touched by this
        ' step.
        If gApp.HostType = HostTypes.HOST_WINDOWS Then
            ' modification for the WebUI - date functions are different, so is the ease of manipulating the SQL statements after they have been created
            ' and as we are using a stored procedure and automatic paramter creation for the Command objects, there is nothing to change in the web version
            mdaRVRules.UpdateCommand.CommandText = mdaRVRules.UpdateCommand.CommandText.Replace("SYSDATE", "GETDATE()")
        End If

        ' Populate the DataTable with the Key field to retrieve.
        mdtRVRules.Clear()
        With mdaRVRules
            ' The select is filtered to the current company, so the grid only ever shows and saves
            ' that company's rules.
            .SelectCommand.Parameters("Company").Value = FMACompany
            .Fill(mdtRVRules)
        End With

        ' The grid must be bound before CustomiseRVGrid runs, because that routine finds columns
        ' by their DataTable field names.
        fgData.DataSource = mdtRVRules
        CustomiseRVGrid()
        fgData.Redraw = True
        mblnDataRefreshing = False

        ' Populate the screen
        PopulateControlsFromDBRV()

        ' The screen opens read-only; edit mode is entered separately, and LeaveTab uses the save
        ' button's enabled state to tell the two modes apart.
        EnableRVEditControls(False)

        Return True

InitialiseRVDataVbErr:
        ' The message ends with Err.Description after a blank line. The False result tells the
        ' caller that initialisation did not finish.
        MsgBoxTJ(LGS("msgFailedToInitialise", "Failed To initialise") & " " & uctjFormHeader.CaptionLeft & "-" & uctjFormHeader.CaptionRight & vbNewLine & vbNewLine & Err.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me.Text)
        fgData.Redraw = True
        mblnDataRefreshing = False
        Return False

    End Function

    ''' <summary>
    ''' Sets a fixed order for the six visible columns, writes their captions into fixed row 1,
    ''' hides every other column and merges two group headings across fixed row 0. The grid needs
    ''' two fixed rows and already bound data, or the Rows and Cols lookups fail.
    ''' </summary>
    Private Sub CustomiseRVGrid()

        With fgData
            ' Merging is limited to the fixed rows and uses only the ranges added to MergedRanges
            ' below.
            .Rows(0).AllowMerging = True
            .Rows(1).AllowMerging = True
            .AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.FixedOnly
            .AllowMergingFixed = C1.Win.C1FlexGrid.AllowMergingEnum.Custom

            Dim lngColNum As Integer
            Dim strFieldName As String
            Dim objCellRange As C1.Win.C1FlexGrid.CellRange

            lngColNum = 0
            strFieldName = "VOUCHER_GROUP"
            ' Each named column is moved to the next position in turn, so the final left-to-right
            ' order is Voucher Group, Account, Contra Account, Cost Centre, Project, A-Code.
            .Cols(strFieldName).Move(lngColNum)
            .Cols(lngColNum).AllowMerging = True
            .Cols(lngColNum).Visible = True
            .Cols(lngColNum).Width = 100
            .Cols(lngColNum).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            objCellRange = .GetCellRange(1, lngColNum, 1, lngColNum)
            objCellRange.Data = LGS("litVoucherGroup", "Voucher Group")
            objCellRange.StyleDisplay.WordWrap = True

            strFieldName = "ACCOUNT"
            lngColNum += 1
            .Cols(strFieldName).Move(lngColNum)
            .Cols(lngColNum).AllowMerging = True
            .Cols(lngColNum).Visible = True
            .Cols(lngColNum).Width = 80
            .Cols(lngColNum).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            objCellRange = .GetCellRange(1, lngColNum, 1, lngColNum)
            objCellRange.Data = LGS("litAccount", "Account")
            objCellRange.StyleDisplay.WordWrap = True

            strFieldName = "CONTRA_ACCOUNT"
            lngColNum += 1
            .Cols(strFieldName).Move(lngColNum)
            .Cols(lngColNum).AllowMerging = True
            .Cols(lngColNum).Visible = True
            .Cols(lngColNum).Width = 80
            .Cols(lngColNum).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            objCellRange = .GetCellRange(1, lngColNum, 1, lngColNum)
            objCellRange.Data = LGS("litContraAccount", "Contra Account")
            objCellRange.StyleDisplay.WordWrap = True

            strFieldName = "COST_CENTRE"
            lngColNum += 1
            .Cols(strFieldName).Move(lngColNum)
            .Cols(lngColNum).AllowMerging = True
            .Cols(lngColNum).Visible = True
            .Cols(lngColNum).Width = 80
            .Cols(lngColNum).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            objCellRange = .GetCellRange(1, lngColNum, 1, lngColNum)
            objCellRange.Data = LGS("litCostCentre", "Cost Centre")
            objCellRange.StyleDisplay.WordWrap = True

            strFieldName = "PROJECT"
            lngColNum += 1
            .Cols(strFieldName).Move(lngColNum)
            .Cols(lngColNum).AllowMerging = True
            .Cols(lngColNum).Visible = True
            .Cols(lngColNum).Width = 80
            .Cols(lngColNum).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            objCellRange = .GetCellRange(1, lngColNum, 1, lngColNum)
            objCellRange.Data = LGS("litProject", "Project")
            objCellRange.StyleDisplay.WordWrap = True

            strFieldName = "A_CODE"
            lngColNum += 1
            .Cols(strFieldName).Move(lngColNum)
            .Cols(lngColNum).AllowMerging = True
            .Cols(lngColNum).Visible = True
            .Cols(lngColNum).Width = 140
            .Cols(lngColNum).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            objCellRange = .GetCellRange(1, lngColNum, 1, lngColNum)
            objCellRange.Data = LGS("litACode", "A-Code")
            objCellRange.StyleDisplay.WordWrap = True

            ' With A_CODE placed at position 5, this loop starts at 6 and hides every column after
            ' it, such as COMPANY, UPDATED_BY and UPDATED_AT.
            For lngColNum = lngColNum + 1 To .Cols.Count - 1
                .Cols(lngColNum).Visible = False
            Next

            ' Top header row
            ' Merge the physical columns that are to be merged - this will need to be done by the developer when he knows which ones are the same
            objCellRange = .GetCellRange(0, 0, 0, .Cols("ACCOUNT").Index)    ' Invoice Details
            objCellRange.Data = LGS("litInvInvoiceVoucherLine", "Invoice Voucher Line")
            objCellRange.Style = GetCellStyle("RVDebitCreditHeading", Me.fgData)
            .MergedRanges.Add(objCellRange)

            ' The second heading runs from CONTRA_ACCOUNT to the last column, so it also covers
            ' the hidden columns to the right of A_CODE.
            objCellRange = .GetCellRange(0, .Cols("CONTRA_ACCOUNT").Index, 0, .Cols.Count - 1)
            objCellRange.Data = LGS("litInvRVDefaultContraLine", "Recurring Voucher Default Contra Line")
            objCellRange.Style = GetCellStyle("RVDebitCreditHeading", Me.fgData)
            .MergedRanges.Add(objCellRange)

        End With

    End Sub

    ''' <summary>
    ''' Runs before the tab actually changes, so setting Cancel keeps the user on the current tab
    ''' while its data is unsaved or failed to save.
    ''' </summary>
    Private Sub c1tabParameters_SelectedIndexChanging(ByVal sender As Object, ByVal e As C1.Win.C1Command.SelectedIndexChangingEventArgs) Handles c1tabParameters.SelectedIndexChanging

        ' Ensure that data in the screen is accepted for processing.
        e.Cancel = Not LeaveTab()
        If e.Cancel = True Then
            Exit Sub
        End If

        ' Change the buttons depending on the tab selected
        If e.NewIndex = 0 Then
            ' Index 0 is the standard parameters tab, where Enter saves. Index 1 is the rules tab,
            ' where Enter starts editing.
            Me.AcceptButton = btnSave
            Me.CancelButton = btnClose
            tjcboDocLanguage.SetFocus()
        ElseIf e.NewIndex = 1 Then
            Me.AcceptButton = btnEdit
            Me.CancelButton = btnClose
            fgData.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Decides whether the current tab may be left, asking Yes/No/Cancel when it holds changes.
    ''' True lets the tab change go ahead; False keeps the user where they are.
    ''' </summary>
    Private Function LeaveTab() As Boolean

        Select Case c1tabParameters.SelectedTab.Name
            Case c1tpDeferredRevenue.Name
                ' The save button is enabled only while the rules are being edited; in view mode
                ' there is nothing to save, so the tab can be left at once.
                If btnSaveRVRules.Enabled = True Then
                    ' Need to check if there are any changes
                    If DataChangedRV() = True Then
                        Select Case MsgBoxTJ(LGS("msgSaveChanges", "Save Changes?"), MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation, Me.Text)
                            Case DialogResult.Yes
                                ' Answering Yes leaves the tab only if the save succeeds, and
                                ' AfterSaveRV runs only in that case.
                                If SaveRVData() = True Then
                                    AfterSaveRV()
                                    Return True
                                End If
                                Return False
                            Case DialogResult.No
                                CancelRVChanges()
                                Return True
                            Case DialogResult.Cancel
                                Return False
                        End Select
                    Else
                        ' No Changes 
                        CancelRVChanges()
                        Return True
                    End If
                Else
                    Return True
                End If

            Case c1tpStandardParameters.Name
                If DataChangedGeneral() = True Then
                    Select Case MsgBoxTJ(LGS("msgSaveChanges", "Save Changes?"), MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation, Me.Text)
                        Case DialogResult.Yes
                            ' The result of SaveData decides the move directly, so a failed save
                            ' keeps the user on this tab.
                            Return SaveData()
                        Case DialogResult.No
                            CancelChangesToGeneral()
                            Return True
                        Case DialogResult.Cancel
                            Return False
                    End Select
                Else
                    ' No Changes 	
                    Return True
                End If
        End Select

    End Function

    ''' <summary>
    ''' Validation comes first. If there are no changes it returns True without touching the
    ''' database; otherwise it copies the controls into the current row and writes the whole table.
    ''' </summary>
    Private Function SaveRVData() As Boolean

        If VaildDataRV() = True Then
            ' make sure that only save if there are changes
            If DataChangedRV() = True Then
                ' Populate Data row before saving:
                PopulateDBFromControlsRV()
                Return RVDatabaseUpdate()
            Else
                Return True
            End If
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Writes every pending row change in one transaction and rolls all of them back if any row
    ''' fails. Either way it then reloads the company's rules and closes the connection, so edits
    ''' that failed to save are replaced by the stored data.
    ''' </summary>
    Private Function RVDatabaseUpdate() As Boolean

        If mCnn.State = ConnectionState.Closed Then mCnn.Open()
        mdbTrans = mCnn.BeginTransaction

        ' Everything gets enlisted in this one transaction.  

        mdaRVRules.UpdateCommand.Transaction = mdbTrans
        mdaRVRules.InsertCommand.Transaction = mdbTrans
        mdaRVRules.DeleteCommand.Transaction = mdbTrans

        ' The result is set through the function name; it only becomes True after a successful
        ' commit.
        RVDatabaseUpdate = False
        ' Commit the individual transactions at once.
        Try
            mdaRVRules.Update(mdtRVRules)
            mdbTrans.Commit()
            RVDatabaseUpdate = True
        Catch ex As Exception
            mdbTrans.Rollback()
            MsgBoxTJ(LGS("msgFailSave", "Unable To save data"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me.Text)
            gTrace.TraceException(ex)
        End Try

        ' This reload runs after both commit and rollback, so the table then holds exactly what is
        ' in the database.
        mdtRVRules.Clear()
        With mdaRVRules
            .SelectCommand.Parameters("Company").Value = FMACompany
            .Fill(mdtRVRules)
        End With

        mCnn.Close()

    End Function

    ''' <summary>
    ''' Reports whether the first row of the standard parameters table differs from its loaded
    ''' values; an empty table counts as unchanged.
    ''' </summary>
    Private Function DataChangedGeneral() As Boolean

        ' Pending edits in bound controls are pushed into the row first; without this the
        ' comparison would miss the value being typed.
        BindingContext.Item(mdtGeneral).EndCurrentEdit()

        If mdtGeneral.Rows.Count = 0 Then
            Return False
        ElseIf mdtGeneral.Rows(0).RowState = DataRowState.Added Then
            Return True
        Else
            For intBindCount As Integer = 0 To mdtGeneral.Columns.Count - 1
                ' Each column's Current and Original values are compared after CNullStr, so a null
                ' and the string CNullStr returns for it compare as equal.
                If (CNullStr(mdtGeneral.Rows(0)(intBindCount, DataRowVersion.Current)).Equals(CNullStr(mdtGeneral.Rows(0)(intBindCount, DataRowVersion.Original))) = False) Then
                    Return True
                End If
            Next intBindCount
            Return False
        End If

    End Function

    Private Sub CancelChangesToGeneral()

        ' The pending control edit is ended first so that RejectChanges also discards it, instead
        ' of it staying in the binding.
        BindingContext.Item(mdtGeneral).EndCurrentEdit()
        mdtGeneral.RejectChanges()

    End Sub

    ''' <summary>
    ''' Compares the detail controls against the row they were loaded from; with no row shown there
    ''' is nothing to compare, so it reports no change.
    ''' </summary>
    Private Function DataChangedRV() As Boolean

        If mdrRVRules Is Nothing = True Then
            Return False
        Else
            If CNullStr(mdrRVRules.Item("VOUCHER_GROUP")) <> tjcboVoucherGroup.SelectedValue Then Return True

            ' Dots are removed from the account text before comparing, so a displayed "123.4567"
            ' matches a stored "1234567". The contra account is handled the same way; project,
            ' cost centre and A-code are compared exactly as typed.
            If CNullStr(mdrRVRules.Item("ACCOUNT")) <> tjtxtAccount.Text.Replace(".", "") Then Return True

            If CNullStr(mdrRVRules.Item("CONTRA_ACCOUNT")) <> tjtxtContra.Text.Replace(".", "") Then Return True

            If CNullStr(mdrRVRules.Item("PROJECT")) <> tjtxtProject.Text Then Return True

            If CNullStr(mdrRVRules.Item("COST_CENTRE")) <> tjtxtCostCentre.Text Then Return True

            If CNullStr(mdrRVRules.Item("A_CODE")) <> tjtxtACode.Text Then Return True

            Return False
        End If

    End Function

End Class
