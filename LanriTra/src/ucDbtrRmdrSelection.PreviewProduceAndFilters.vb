Imports C1.Win.C1Command
Imports C1.Win.C1List
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Input
Imports C1.C1Excel

Partial Public Class ucDbtrRmdrSelection
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Expects a view with ID, DISPLAY and NAME columns: it hides ID and uses it as the value,
    ''' shows DISPLAY as a narrow column, and stretches NAME to the right.
    ''' </summary>
    Private Sub Arrange3ColumnDD(ByRef c1cbo As C1.Win.C1List.C1Combo, ByRef dv As DataView)
        With c1cbo
            .DataSource = dv
            .Splits(0).DisplayColumns("ID").Visible = False
            .Columns("DISPLAY").Caption = ""
            .Splits(0).DisplayColumns("DISPLAY").Width = 25
            .Columns("NAME").Caption = ""
            .DisplayMember = "DISPLAY"
            .ValueMember = "ID"
            ' Sorts on the first column, and setting SelectedValue to DBNull afterwards leaves the
            ' combo with nothing chosen.
            .Sort(0, C1.Win.C1List.SortDirEnum.Ascending)
            .ExtendRightColumn = True
            .SelectedValue = DBNull.Value
        End With
    End Sub

    ''' <summary>
    ''' Same arrangement as Arrange3ColumnDD, for views with only ID and NAME, where NAME is both
    ''' displayed and stretched.
    ''' </summary>
    Private Sub Arrange2ColumnDD(ByRef c1cbo As C1.Win.C1List.C1Combo, ByRef dv As DataView)
        With c1cbo
            .DataSource = dv
            .Splits(0).DisplayColumns("ID").Visible = False
            .Columns("NAME").Caption = ""
            .DisplayMember = "NAME"
            .ValueMember = "ID"
            .Sort(0, C1.Win.C1List.SortDirEnum.Ascending)
            .ExtendRightColumn = True
            .SelectedValue = DBNull.Value
        End With
    End Sub

    ''' <summary>
    ''' Builds one UNION of single-row SELECTs that produces ID/NAME pairs for a number drop-down,
    ''' and the HPUX host type gets FROM DUAL on every SELECT. The "All" row has a NULL ID, the
    ''' "None" row has an ID of two spaces, and each number N gets ID N padded to two digits with N
    ''' as its name.
    ''' </summary>
    Private Function DDNumberListSQL(ByVal IncludeAll As Boolean, ByVal IncludeNone As Boolean, ByVal StartNumber As Integer, ByVal EndNumber As Integer,
                                     Optional AppendZeroRange As Boolean = False, Optional TextForAll As String = "") As String
        Dim strSQL As String = ""
        Dim intIncrement As Integer
        Dim strAll As String
        Dim strNone As String


        If IncludeAll Then
            strAll = LGS("litAll", "All")
            If TextForAll.Length > 0 Then
                strAll = TextForAll
            End If
            ' Quotes in the text are doubled so that a translated caption cannot break the SQL
            ' literal.
            strSQL = "SELECT NULL AS ID, '" & Replace(strAll, "'", "''") & "' AS NAME"
            If gApp.HostType = HostTypes.HOST_HPUX Then
                strSQL &= " FROM DUAL"
            End If
        End If
        If IncludeNone Then
            strNone = ""
            strNone &= "SELECT '  ' AS ID,'" & Replace(LGS("litNone", "None"), "'", "''") & "' AS NAME"
            If gApp.HostType = HostTypes.HOST_HPUX Then
                strNone &= " FROM DUAL"
            End If
            If strSQL.Length > 0 Then strSQL &= " UNION "
            strSQL &= strNone
        End If
        intIncrement = 1
        ' A start above the end counts downward, so 5 to 1 yields 05, 04, 03, 02, 01.
        If StartNumber > EndNumber Then intIncrement = -1
        For SQLNum As Integer = StartNumber To EndNumber Step intIncrement
            Dim strSQLnum As String = ""
            strSQLnum = "SELECT '" & SQLNum.ToString("00") & "' AS ID, '" & SQLNum.ToString("#0") & "' AS NAME"
            If gApp.HostType = HostTypes.HOST_HPUX Then
                strSQLnum &= " FROM DUAL"
            End If
            If strSQL.Length > 0 Then strSQL &= " UNION "
            strSQL &= strSQLnum
        Next
        ' Adds "0 to N" ranges whose IDs continue after EndNumber. For Start 1 and End 3 the IDs
        ' are 04 "0 to 1", 05 "0 to 2" and 06 "0 to 3".
        If AppendZeroRange Then
            For SQLNum As Integer = StartNumber To EndNumber Step intIncrement
                Dim strSQLnum As String = ""
                ' The ID is EndNumber+SQLNum, so it cannot clash with the plain numbers only when
                ' StartNumber is at least 1 and counts upward.
                strSQLnum = "SELECT '" & (EndNumber + SQLNum).ToString("00") & "' AS ID, '0 " & Replace(LGS("litTo", "to"), "'", "''") & " " & SQLNum.ToString("#0") & "' AS NAME"
                If gApp.HostType = HostTypes.HOST_HPUX Then
                    strSQLnum &= " FROM DUAL"
                End If
                If strSQL.Length > 0 Then strSQL &= " UNION "
                strSQL &= strSQLnum
            Next
        End If
        Return strSQL
    End Function

    ''' <summary>
    ''' Opens a preview of the chosen letter for the current account. The button is disabled on
    ''' entry and every path ends at EnableButton, so repeated clicks cannot open duplicate forms.
    ''' </summary>
    Private Sub btnPreviewLetters_Click(sender As Object, e As EventArgs) Handles btnPreviewLetters.Click
        Dim strAccount As String
        Dim intLetter_id As Integer
        Dim strCompany As String
        Dim frmNew As frmDbtrRmdrLettersPreview

        CType(sender, Button).Enabled = False
        ' A missing additional date stops the preview here, before any form is looked up or
        ' created.
        If AdditionalDateValid() = False Then GoTo EnableButton
        With fgLetters
            If .Row >= .Rows.Fixed AndAlso .Row <= .Rows.Count - 1 Then
                intLetter_id = CType(.Rows(.Row)("LETTER_ID"), Integer)
                strCompany = CStr(.Rows(.Row)("COMPANY"))
            Else
                GoTo EnableButton
            End If
        End With
        With fgData
            If .Row >= .Rows.Fixed AndAlso .Row <= .Rows.Count - 1 Then
                strAccount = CStr(.Rows(.Row)("ACCOUNT_NUMBER"))
            Else
                GoTo EnableButton
            End If
        End With

        ' An open preview for the same letter, company and account is restored and focused instead
        ' of opening a second one.
        For Each frmOpen As Form In Application.OpenForms
            If frmOpen.Name.Equals("frmDbtrRmdrLettersPreview") Then
                If CType(frmOpen, frmDbtrRmdrLettersPreview).LetterId = intLetter_id And
                    CType(frmOpen, frmDbtrRmdrLettersPreview).LetterCo = strCompany AndAlso
                    CType(frmOpen, frmDbtrRmdrLettersPreview).Account = strAccount Then
                    If frmOpen.WindowState = FormWindowState.Minimized Then
                        frmOpen.WindowState = FormWindowState.Normal
                    End If
                    frmOpen.Focus()
                    GoTo EnableButton
                End If
            End If
        Next

        frmNew = New frmDbtrRmdrLettersPreview
        frmNew.AccessibleDescription = ParentForm.AccessibleDescription
        frmNew.LetterId = intLetter_id
        frmNew.LetterCo = strCompany
        ' The preview gets SQL built for this one account only.
        frmNew.G01SQL = BuildSQL_G01(strAccount)
        frmNew.Account = strAccount
        ' The additional date is passed only while its editor is visible; otherwise the preview
        ' keeps its own default.
        If c1deAdditionalDate.Visible Then
            frmNew.AdditionalDate = CDate(c1deAdditionalDate.Value)
        End If
        frmNew.Show(Me)

EnableButton:
        CType(sender, Button).Enabled = True
    End Sub

    ''' <summary>
    ''' Starts bulk production for the letter chosen in fgLetters after the user confirms the
    ''' additional date. The parent form stays disabled until RemProgress_Closed runs.
    ''' </summary>
    Private Sub btnProduce_Click(sender As Object, e As EventArgs) Handles btnProduce.Click
        If AdditionalDateValid(True) = False Then Exit Sub

        RemProgress = New frmDebtorRemindersProgress
        RemProgress.AccessibleDescription = ParentForm.AccessibleDescription
        With fgLetters
            If .Row >= .Rows.Fixed AndAlso .Row <= .Rows.Count - 1 Then
                RemProgress.LetterId = CType(.Rows(.Row)("LETTER_ID"), Integer)
                RemProgress.LetterCo = CStr(.Rows(.Row)("COMPANY"))
            Else
                Exit Sub
            End If
        End With
        ' An empty account is passed so the SQL is not limited to a single account.
        RemProgress.G01SQL = BuildSQL_G01("")
        RemProgress.UcDbtrRmdrLettersProdDocs.AdditionalDate = CDate(c1deAdditionalDate.Value)
        RemProgress.StartPosition = FormStartPosition.CenterScreen
        RemProgress.Show(Me)
        ' The parent is disabled after Show, so the progress form acts as modal while the rest of
        ' the application's forms stay usable.
        ParentForm.Enabled = False

    End Sub

    ''' <summary>
    ''' Production stamps and the return to the letter list happen only when the progress form
    ''' reports that the letters completed; a cancelled run leaves this screen as it was.
    ''' </summary>
    Private Sub RemProgress_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles RemProgress.Closing
        If RemProgress.LettersCompleted Then
            UpdateProducedByAt()
            btnBackToLetters_Click(btnBackToLetters, e)
        End If
    End Sub

    ''' <summary>
    ''' Runs after Closing for every outcome, so the parent is always enabled again and the progress
    ''' form is disposed.
    ''' </summary>
    Private Sub RemProgress_Closed(sender As Object, e As EventArgs) Handles RemProgress.Closed
        ParentForm.Enabled = True
        ParentForm.BringToFront()
        RemProgress.Dispose()
    End Sub

    ''' <summary>
    ''' Returns True when the date editor is hidden. When it is visible, an empty value shows the
    ''' required-field message and returns False, and with ConfirmDate the user must press OK on the
    ''' date shown.
    ''' </summary>
    Private Function AdditionalDateValid(Optional ByVal ConfirmDate As Boolean = False) As Boolean
        If c1deAdditionalDate.Visible And c1deAdditionalDate.ValueIsDbNull Then
            MsgBoxTJ(LGS("msgFieldReqd", "%1 is required.", , lblAdditionalDate.Text), MessageBoxButtons.OK)
            Return False
        ElseIf c1deAdditionalDate.Visible And ConfirmDate Then
            Return MsgBoxTJ(lblAdditionalDate.Text & " = " & c1deAdditionalDate.Text, MessageBoxButtons.OKCancel) = DialogResult.OK
        End If
        Return True
    End Function

    ''' <summary>
    ''' The current letter id is read before RefreshLetters reloads the grid, and is then used to
    ''' select the same letter again. This needs fgLetters.Row to be a valid data row.
    ''' </summary>
    Private Sub btnBackToLetters_Click(sender As Object, e As EventArgs) Handles btnBackToLetters.Click
        Dim LetterId As Integer

        pnlGridLetters.TabStop = True
        pnlGridLetters.Visible = True

        RaiseEvent CaptionRight("")
        RaiseEvent BackToLettersClicked()
        LetterId = CType(fgLetters.Rows(fgLetters.Row)("LETTER_ID"), Integer)
        ' LetterId is cleared before the refresh, which marks that no letter is open for
        ' selection.
        Me.LetterId = 0
        RefreshLetters(False)
        ' FindRow searches the LETTER_ID column from row 0, matching case and the full cell, and
        ' wraps around.
        fgLetters.Row = fgLetters.FindRow(LetterId, 0, fgLetters.Cols("LETTER_ID").Index, False, True, True)

    End Sub

    ''' <summary>
    ''' Records the current account before the grid reorders, so AfterSort can put the cursor back
    ''' on the same account.
    ''' </summary>
    Private Sub fgData_BeforeSort(sender As Object, e As SortColEventArgs) Handles fgData.BeforeSort
        mstrSelectedAccount = ""
        With fgData
            If .Row >= .Rows.Fixed AndAlso .Row <= .Rows.Count - 1 Then
                mstrSelectedAccount = CStr(.Rows(.Row)("ACCOUNT_NUMBER"))
            End If
        End With
    End Sub

    Private Sub fgData_AfterSort(sender As Object, e As SortColEventArgs) Handles fgData.AfterSort
        ' Row customisation is applied again after each sort.
        CustomizeGridRows()
        If mstrSelectedAccount.Length > 0 Then
            fgData.Row = fgData.FindRow(mstrSelectedAccount, 0, fgData.Cols("ACCOUNT_NUMBER").Index, False, True, True)
        End If
        ' Preview is enabled only when the selected row has a non-null ITEMS count above zero
        ' and the selection carries the "Include" style.
        btnPreviewLetters.Enabled = Not IsDBNull(fgData.Item(fgData.Row, fgData.Cols("ITEMS").Index)) AndAlso
                                   fgData.Selection.Style.Name = "Include" AndAlso
                                   fgData.Item(fgData.Row, fgData.Cols("ITEMS").Index) > 0
    End Sub
    ''' <summary>
    ''' Attached only to template previews; when one closes, the letter grid is refreshed with True
    ''' and the same letter is selected again.
    ''' </summary>
    Private Sub PreviewClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs)
        Dim intLetterId As Integer
        intLetterId = CType(sender, frmDbtrRmdrLettersPreview).LetterId
        Me.LetterId = 0
        RefreshLetters(True)
        fgLetters.Row = fgLetters.FindRow(intLetterId, 0, fgLetters.Cols("LETTER_ID").Index, False, True, True)
    End Sub
    ''' <summary>
    ''' Previews the chosen letter as a template with no account, using the same
    ''' disable-and-re-enable pattern as the account preview.
    ''' </summary>
    Private Sub btnPreviewTemplate_Click(sender As Object, e As EventArgs) Handles btnPreviewTemplate.Click
        Dim intLetter_id As Integer, strCompany As String
        Dim frmNew As frmDbtrRmdrLettersPreview

        CType(sender, Button).Enabled = False
        With fgLetters
            If .Row >= .Rows.Fixed AndAlso .Row <= .Rows.Count - 1 Then
                intLetter_id = CType(.Rows(.Row)("LETTER_ID"), Integer)
                strCompany = CStr(.Rows(.Row)("COMPANY"))
            Else
                GoTo EnableButton
            End If
        End With


        ' Template previews never set Account, so a Nothing account identifies an open template
        ' for this letter and company.
        For Each frmOpen As Form In Application.OpenForms
            If frmOpen.Name.Equals("frmDbtrRmdrLettersPreview") Then
                If CType(frmOpen, frmDbtrRmdrLettersPreview).LetterId = intLetter_id And
                    CType(frmOpen, frmDbtrRmdrLettersPreview).LetterCo = strCompany AndAlso
                    CType(frmOpen, frmDbtrRmdrLettersPreview).Account Is Nothing Then
                    If frmOpen.WindowState = FormWindowState.Minimized Then
                        frmOpen.WindowState = FormWindowState.Normal
                    End If
                    frmOpen.Focus()
                    GoTo EnableButton
                End If
            End If
        Next

        frmNew = New frmDbtrRmdrLettersPreview
        frmNew.AccessibleDescription = ParentForm.AccessibleDescription
        frmNew.LetterId = intLetter_id
        frmNew.LetterCo = strCompany
        AddHandler frmNew.FormClosed, AddressOf PreviewClosed
        frmNew.Show(Me)

EnableButton:
        CType(sender, Button).Enabled = True
    End Sub


    ''' <summary>
    ''' In the CREDITS and ON_HOLD columns the check box is drawn only when it is checked; unchecked
    ''' cells show text only, so an empty box never appears.
    ''' </summary>
    Private Sub fgData_OwnerDrawCell(sender As Object, e As C1.Win.C1FlexGrid.OwnerDrawCellEventArgs) Handles fgData.OwnerDrawCell
        Dim fg As C1FlexGrid = CType(sender, C1FlexGrid)
        If e.Row >= fg.Rows.Fixed AndAlso (e.Col = fg.Cols("CREDITS").Index Or e.Col = fg.Cols("ON_HOLD").Index) Then
            If fg.GetCellCheck(e.Row, e.Col) = C1.Win.C1FlexGrid.CheckEnum.Checked Then
                e.Style.Display = C1.Win.C1FlexGrid.DisplayEnum.Overlay
            Else
                e.Style.Display = C1.Win.C1FlexGrid.DisplayEnum.TextOnly
            End If
        End If
    End Sub

    Private Sub btnAddAccount_Click(sender As Object, e As EventArgs) Handles btnAddAccount.Click
        ' Dots are stripped before lookup, so "12.345" and "12345" select the same account. On
        ' success the box is cleared for the next entry; on failure the text is selected for
        ' retyping.
        If SelectAccount(txtAccount.Text.Replace(".", "")) Then
            txtAccount.Text = ""
        Else
            txtAccount.SelectAll()
        End If
        txtAccount.Focus()
    End Sub

    Private Sub txtAccount_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtAccount.KeyPress
        ' Enter behaves like the Add button, and it is marked handled so no beep or newline
        ' follows.
        If e.KeyChar = vbCr Then
            If SelectAccount(txtAccount.Text.Replace(".", "")) Then
                txtAccount.Text = ""
            Else
                txtAccount.SelectAll()
            End If
            txtAccount.Focus()
            e.Handled = True
        Else
            ' Any other key is dropped when ValidChar returns 0 for its code.
            e.Handled = ValidChar(AscW(e.KeyChar)) = 0
        End If
    End Sub
    ''' <summary>
    ''' Removes every selected row of fgSelectedAccounts after a Yes/No confirmation. Choosing No
    ''' returns focus to fgData and changes nothing.
    ''' </summary>
    Private Sub btnRemoveAccount_Click(sender As Object, e As EventArgs) Handles btnRemoveAccount.Click
        Dim strAccounts As String = ""

        If fgSelectedAccounts.Row >= fgSelectedAccounts.Rows.Fixed Then
            If MsgBoxTJ("Do you wish to remove the selected account(s)?", MessageBoxButtons.YesNo) = DialogResult.No Then
                fgData.Focus()
                Exit Sub
            End If
            With fgSelectedAccounts
                For intCtr As Integer = .Rows.Fixed To .Rows.Count - 1
                    If .Rows(intCtr).Selected Then
                        .Rows(intCtr).Selected = False
                        If strAccounts.Length > 0 Then
                            strAccounts &= ","
                        End If
                        ' Builds a quoted, comma-separated list such as 'A1','B2', with values
                        ' trimmed and dots removed to match the entry format.
                        strAccounts &= "'" & .Rows(intCtr)("ACCOUNT").ToString.Trim.Replace(".", "") & "'"
                    End If
                Next
                If strAccounts.Length > 0 Then
                    Me.Cursor = Cursors.Default
                    UpdateAccounts(strAccounts, False)
                End If
            End With
        End If
    End Sub
    ''' <summary>
    ''' One handler serves every filter combo. A numbered combo such as c1cboLedger3 maps to its
    ''' group "c1cboLedger", while an unnumbered master combo at index 0 or -1 clears every numbered
    ''' combo in its group.
    ''' </summary>
    Private Sub c1cboLanguage_SelectedValueChanged(sender As Object, e As EventArgs) Handles c1cboLedger.SelectedValueChanged, c1cboSelectorB.SelectedValueChanged, c1cboSelectorA.SelectedValueChanged, c1cboAdminCode.SelectedValueChanged,
        c1cboReporting.SelectedValueChanged, c1cboCreditType.SelectedValueChanged, c1cboLanguage.SelectedValueChanged,
        c1cboLanguage4.SelectedValueChanged, c1cboLanguage3.SelectedValueChanged, c1cboLanguage2.SelectedValueChanged, c1cboLanguage1.SelectedValueChanged,
        c1cboLedger4.SelectedValueChanged, c1cboLedger3.SelectedValueChanged, c1cboLedger2.SelectedValueChanged, c1cboLedger1.SelectedValueChanged,
        c1cboCreditType4.SelectedValueChanged, c1cboCreditType3.SelectedValueChanged, c1cboCreditType2.SelectedValueChanged, c1cboCreditType1.SelectedValueChanged,
        c1cboSelectorB4.SelectedValueChanged, c1cboSelectorA4.SelectedValueChanged, c1cboAdminCode4.SelectedValueChanged,
        c1cboSelectorB3.SelectedValueChanged, c1cboSelectorA3.SelectedValueChanged, c1cboAdminCode3.SelectedValueChanged, c1cboReporting3.SelectedValueChanged,
        c1cboSelectorB2.SelectedValueChanged, c1cboSelectorA2.SelectedValueChanged, c1cboAdminCode2.SelectedValueChanged, c1cboReporting2.SelectedValueChanged,
        c1cboSelectorB1.SelectedValueChanged, c1cboSelectorA1.SelectedValueChanged, c1cboAdminCode1.SelectedValueChanged, c1cboReporting1.SelectedValueChanged
        ' Changes made by the filtering code itself are ignored here.
        If mblnFilteringDropDowns Then Exit Sub
        Dim cbo As C1.Win.C1List.C1Combo = CType(sender, C1.Win.C1List.C1Combo)
        Dim strControlGroupName As String = cbo.Name

        If IsNumericTJ(strControlGroupName.Substring(strControlGroupName.Length - 1)) Then
            strControlGroupName = strControlGroupName.Substring(0, strControlGroupName.Length - 1)
        Else
            Dim blnGreaterThanZeroSelectedIndex As Boolean = cbo.SelectedIndex > 0
            mblnFilteringDropDowns = True
            ' The flag is held for the whole loop, so clearing each numbered combo does not
            ' re-enter this handler.
            For c_int As Integer = 1 To ControlGroupMaxIndex(strControlGroupName) Step 1
                Dim tmpcbo As C1.Win.C1List.C1Combo = CType(pnlSearchAccountFilters.Controls.Find(strControlGroupName & c_int, True).First, C1.Win.C1List.C1Combo)
                If Not blnGreaterThanZeroSelectedIndex Then
                    tmpcbo.SelectedIndex = -1
                End If
                tmpcbo = Nothing
            Next
            mblnFilteringDropDowns = False
        End If
        FilterLists(strControlGroupName)
        ShowHileControlGroupElements(strControlGroupName)
    End Sub

    ''' <summary>
    ''' Delete or Backspace on a numbered combo clears it without raising filtering, then refilters
    ''' and re-shows its group once. The name minus its last digit is the group.
    ''' </summary>
    Private Sub c1cboLanguage1_KeyUp(sender As Object, e As KeyEventArgs) Handles c1cboLanguage4.KeyUp, c1cboLanguage3.KeyUp, c1cboLanguage2.KeyUp, c1cboLanguage1.KeyUp,
        c1cboLedger4.KeyUp, c1cboLedger3.KeyUp, c1cboLedger2.KeyUp, c1cboLedger1.KeyUp,
        c1cboCreditType4.KeyUp, c1cboCreditType3.KeyUp, c1cboCreditType2.KeyUp, c1cboCreditType1.KeyUp,
        c1cboSelectorB4.KeyUp, c1cboSelectorA4.KeyUp, c1cboAdminCode4.KeyUp,
        c1cboSelectorB3.KeyUp, c1cboSelectorA3.KeyUp, c1cboAdminCode3.KeyUp, c1cboReporting3.KeyUp,
        c1cboSelectorB2.KeyUp, c1cboSelectorA2.KeyUp, c1cboAdminCode2.KeyUp, c1cboReporting2.KeyUp,
        c1cboSelectorB1.KeyUp, c1cboSelectorA1.KeyUp, c1cboAdminCode1.KeyUp, c1cboReporting1.KeyUp
        Dim cbo As C1.Win.C1List.C1Combo = CType(sender, C1.Win.C1List.C1Combo)
        If e.KeyCode = Keys.Delete Or e.KeyCode = Keys.Back Then
            mblnFilteringDropDowns = True
            cbo.SelectedIndex = -1
            mblnFilteringDropDowns = False
            FilterLists(cbo.Name.Substring(0, cbo.Name.Length - 1))
            ShowHileControlGroupElements(cbo.Name.Substring(0, cbo.Name.Length - 1))
        End If
    End Sub
    ''' <summary>
    ''' Keeps the values within one group distinct. A master at index 0 or below just resets its own
    ''' list. Otherwise every value chosen across the group is gathered, and each visible combo's
    ''' list is limited to the NULL row, its own value and values not chosen elsewhere.
    ''' </summary>
    Private Sub FilterLists(ByVal ControlGroupName As String)
        Dim cbFilter As C1.Win.C1List.C1Combo
        cbFilter = CType(pnlSearchAccountFilters.Controls.Find(ControlGroupName, True).First, C1.Win.C1List.C1Combo)
        If cbFilter.SelectedIndex <= 0 Then
            CType(cbFilter.DataSource, DataView).RowFilter = ""
            cbFilter.SelectedIndex = 0
        Else
            Dim intMaxIndex As Integer = ControlGroupMaxIndex(ControlGroupName)
            Dim strFilter As String = ""
            ' Index 0 is the unnumbered master, which counts only above index 0; numbered combos
            ' count at any selection. With the master on 'A', combo 1 on 'B' and combo 2 empty,
            ' the list is 'A','B'.
            For intCtr As Integer = 0 To intMaxIndex
                Dim strControlName As String = ControlGroupName
                If intCtr > 0 Then strControlName &= intCtr
                Dim cbo As C1.Win.C1List.C1Combo = CType(pnlSearchAccountFilters.Controls.Find(strControlName, True).First, C1.Win.C1List.C1Combo)
                If (cbo.SelectedIndex >= 0 And intCtr > 0) Or (intCtr = 0 And cbo.SelectedIndex > 0) Then
                    If strFilter.Length > 0 Then
                        strFilter &= ","
                    End If
                    strFilter &= "'" & cbo.SelectedValue & "'"
                End If
                cbo = Nothing
            Next
            For intCtr As Integer = 0 To intMaxIndex
                Dim strControlName As String = ControlGroupName
                If intCtr > 0 Then strControlName &= intCtr
                Dim cbo As C1.Win.C1List.C1Combo = CType(pnlSearchAccountFilters.Controls.Find(strControlName, True).First, C1.Win.C1List.C1Combo)
                If cbo.Visible Then
                    Dim dvFilter As DataView = CType(cbo.DataSource, DataView)
                    ' The selected value is saved before RowFilter changes, because changing the
                    ' filter can drop the selection; it is reapplied afterwards.
                    Dim strSelectedValue As String = ""
                    If cbo.SelectedIndex > -1 AndAlso Not IsDBNull(cbo.SelectedValue) Then
                        strSelectedValue = CStr(cbo.SelectedValue)
                    End If
                    mblnFilteringDropDowns = True
                    If cbo.SelectedIndex >= 0 Then
                        dvFilter.RowFilter = "ID IS NULL OR ID = '" & cbo.SelectedValue & "' OR ID NOT IN (" & strFilter & ")"
                    Else
                        dvFilter.RowFilter = "ID IS NULL OR ID NOT IN (" & strFilter & ")"
                    End If
                    If strSelectedValue.Length > 0 Then
                        cbo.SelectedValue = strSelectedValue
                    End If
                    ' Each combo decides whether the next numbered combo is shown. The next one
                    ' appears if this combo has a value and its filtered list still has more than
                    ' one row, or if the next combo already holds a selection, provided it has a
                    ' data source.
                    If intCtr < intMaxIndex Then
                        Dim cboNext As C1.Win.C1List.C1Combo
                        ' The + is evaluated before &, so the name gets the next index, for
                        ' example "c1cboLedger" & 3.
                        cboNext = CType(pnlSearchAccountFilters.Controls.Find(ControlGroupName & intCtr + 1, True).First, C1.Win.C1List.C1Combo)
                        If strSelectedValue.Length > 0 Then
                            cboNext.Visible = (dvFilter.Count > 1 Or cboNext.SelectedIndex >= 0) And
                                            (Not cboNext.DataSource Is Nothing)
                        Else
                            cboNext.Visible = (cboNext.SelectedIndex >= 0) And
                                            (Not cboNext.DataSource Is Nothing)
                        End If
                        cboNext = Nothing
                    End If
                    mblnFilteringDropDowns = False
                End If
                cbo = Nothing
            Next

        End If
    End Sub
    ''' <summary>
    ''' Counts how many numbered combos exist, starting at 1 and probing name &amp; index+1 until
    ''' Find returns none. Ledger1 to Ledger4 gives 4; the result is never below 1.
    ''' </summary>
    Private Function ControlGroupMaxIndex(ByVal ControlGroupName As String) As Integer
        Dim intIndex As Integer = 1
        Do While pnlSearchAccountFilters.Controls.Find(ControlGroupName & intIndex + 1, True).Count
            intIndex = intIndex + 1
        Loop
        Return intIndex
    End Function
End Class
