Imports C1.Win.C1FlexGrid

Partial Public Class ucDbtrRmdrSelection
  Inherits System.Windows.Forms.UserControl

  ''' <summary>
  ''' Restores the saved criteria for the current company and letter, then binds the saved accounts
  ''' to fgSelectedAccounts; UpdateAccounts calls it again after every add or delete so the grid and
  ''' mstrAccounts follow the database.
  ''' </summary>
  Private Sub SelectionCriteriaReloadValues()
    'Purpose:   Populates selection values from the database.
    Dim strSQL As String
    Dim dv As DataView
    Dim dr As DataRowView
    Dim strValue As String
    Dim n As Integer

    Try
      ' Cleared first because the loop only appends, so a second reload would otherwise repeat
      ' every account.
      mstrAccounts = ""
      strSQL = "SELECT FIELD_ID, FIELD_VALUE FROM EUROBS.REMINDER_SELECTIONS " _
             & "WHERE COMPANY = '" & FMACompany & "' " _
             & "AND LETTER_ID = " & LetterId
      ' The Windows host takes SUBSTRING and + in place of SUBSTR and ||; this query uses neither,
      ' so the rewrite only matters if the text is extended.
      If gApp.HostType = HostTypes.HOST_WINDOWS Then
        strSQL = Replace(strSQL, "SUBSTR", "SUBSTRING")
        strSQL = Replace(strSQL, "||", "+")
      End If
      dv = GetView(strSQL, False)
      For n = 0 To dv.Count - 1
        dr = dv.Item(n)
        ' Column 0 is FIELD_ID and chooses the control below; column 1 is the stored value.
        strValue = CNullStr(dr(1).ToString)

        Select Case dr(0)

          Case RemSelFields.Accounts
            If mstrAccounts.Length > 0 Then mstrAccounts &= ", "
            mstrAccounts &= strValue
            PopulateDropdowns("", RemSelFields.Accounts)

          ' A field saved several times, for example two ledgers, gives several rows, and
          ' ReloadDDGroup puts each one into the next empty combo of that group.
          Case RemSelFields.Ledger
            ReloadDDGroup("c1cboLedger", strValue, RemSelFields.Ledger)

          Case RemSelFields.CrType
            ReloadDDGroup("c1cboCreditType", strValue, RemSelFields.CrType)

          Case RemSelFields.Reporting
            ReloadDDGroup("c1cboReporting", strValue, RemSelFields.Reporting)

          Case RemSelFields.AdminCode
            ReloadDDGroup("c1cboAdminCode", strValue, RemSelFields.AdminCode)

          Case RemSelFields.SelectorA
            ReloadDDGroup("c1cboSelectorA", strValue, RemSelFields.SelectorA)

          Case RemSelFields.SelectorB
            ReloadDDGroup("c1cboSelectorB", strValue, RemSelFields.SelectorB)

          Case RemSelFields.Language
            ReloadDDGroup("c1cboLanguage", strValue, RemSelFields.Language)

          Case RemSelFields.FromDate
            If IsDate(strValue) Then
              chkFromDate.Checked = True
              ' The click handler is called directly because setting Checked in code does not
              ' raise Click, and the date editor is set only after the handler has run.
              chkFromDate_Click(Me, Nothing)
              ' Reads the stored text by position: characters 0-1 are the day, 3-4 the month and
              ' 6-9 the year, so the value must be in dd?mm?yyyy layout even when IsDate would
              ' accept another form.
              c1deFromDate.Value = DateSerial(CInt(strValue.Substring(6, 4)), CInt(strValue.Substring(3, 2)), CInt(strValue.Substring(0, 2)))
            End If

          Case RemSelFields.UptoDate
            If IsDate(strValue) Then
              chkUptoDate.Checked = True
              chkUptoDate_Click(Me, Nothing)
              c1deUptoDate.Value = DateSerial(CInt(strValue.Substring(6, 4)), CInt(strValue.Substring(3, 2)), CInt(strValue.Substring(0, 2)))
            End If

          Case RemSelFields.Overdue
            SetDropdownValue(c1cboOverdueDays, strValue, RemSelFields.Overdue)

          Case RemSelFields.PrevRem
            ' A stored "N" means no previous-reminder filter, so the combo is cleared instead of
            ' being matched.
            If strValue.Equals("N") Then
              c1cboPreviousReminderNo.SelectedValue = DBNull.Value
            Else
              SetDropdownValue(c1cboPreviousReminderNo, strValue, RemSelFields.PrevRem)
            End If

          Case RemSelFields.RemDays
            SetDropdownValue(c1cboReminderDays, strValue, RemSelFields.RemDays)

        End Select

      Next

      ' Lets pending UI work from the combo updates finish before the grid is rebound.
      Application.DoEvents()

      ' Both branches read the saved accounts (FIELD_ID 0) and format each 7-character value as
      ' first character, dot, next six, so 1234567 is shown as 1.234567; only the non-SQL Server
      ' branch passes ACCOUNT_NAME through FMA_APPS_READ_TRANSLATE.
      If DBIsSQLServer() Then
        strSQL = "SELECT SUBSTR(FIELD_VALUE,1,1) || '.' || SUBSTR(FIELD_VALUE,2,6) AS ACCOUNT, " _
               & "ACCOUNT_NAME AS ACCOUNT_NAME " _
               & "FROM EUROBS.REMINDER_SELECTIONS RS " _
               & "LEFT JOIN EUROBS.ESPG01 G01 " _
               & "ON RS.COMPANY || RS.FIELD_VALUE = SUBSTR(G01.G01_DBKEY,1,10) " _
               & "WHERE RS.FIELD_ID = 0" _
               & " AND RS.LETTER_ID = " & LetterId _
               & " AND RS.COMPANY = '" & FMACompany & "'"
      Else
        strSQL = "SELECT SUBSTR(FIELD_VALUE,1,1) || '.' || SUBSTR(FIELD_VALUE,2,6) AS ACCOUNT, " _
               & "FMA_APPS_READ_TRANSLATE(ACCOUNT_NAME) AS ACCOUNT_NAME " _
               & "FROM EUROBS.REMINDER_SELECTIONS RS " _
               & "LEFT JOIN EUROBS.ESPG01 G01 " _
               & "ON RS.COMPANY || RS.FIELD_VALUE = SUBSTR(G01.G01_DBKEY,1,10) " _
               & "WHERE RS.FIELD_ID = 0" _
               & " AND RS.LETTER_ID = " & LetterId _
               & " AND RS.COMPANY = '" & FMACompany & "'"
      End If
      ' SQLSpecificDB is applied to the query text before it is run.
      dv = GetView(SQLSpecificDB(strSQL), False)
      With fgSelectedAccounts
        .DataSource = dv
        ' Columns are found by the aliases ACCOUNT and ACCOUNT_NAME, so renaming either alias
        ' breaks this block.
        .Cols("ACCOUNT").Width = 60
        .Cols("ACCOUNT").Caption = LGS("litAccount", "Account", TextSuffixes.tsNone, "", "", False, False, Nothing)
        .Cols("ACCOUNT_NAME").Caption = LGS("litAccountName", "Account Name", TextSuffixes.tsNone, "", "", False, False, Nothing)
      End With

    Catch ex As Exception
      ' Any failure stops the reload at that point; the controls keep whatever was already set and
      ' the error is shown and traced.
      MsgBoxTJ("An Error Occurred whilst loading selection." & vbCrLf _
               & vbCrLf & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, "", Err.Number, Err.Description, Nothing, CType(-1, MessageBoxDefaultButton))
      gTrace.TraceException(ex)
    End Try

  End Sub

  ''' <summary>
  ''' Each group is a base control name plus numbered copies (name, name1, name2, ...) up to
  ''' ControlGroupMaxIndex, searched inside pnlSearchAccountFilters; the value goes into the first
  ''' one with no selection.
  ''' </summary>
  Private Sub ReloadDDGroup(ByRef ControlGroupName As String, ByRef Value As String, Field As RemSelFields)
    'Purpose:   If control is empty, selects a specified value

    Dim cboCount As C1.Win.C1List.C1Combo
    Dim n As Integer
    Dim strControlName As String

    For n = 0 To ControlGroupMaxIndex(ControlGroupName)
      strControlName = ControlGroupName
      ' Index 0 uses the bare name, so for c1cboLedger the order is c1cboLedger, c1cboLedger1,
      ' c1cboLedger2.
      If n > 0 Then strControlName &= n
      ' First throws if no control of that name exists, and the cast fails if it is not a C1Combo.
      cboCount = CType(pnlSearchAccountFilters.Controls.Find(strControlName, True).First, C1.Win.C1List.C1Combo)
      ' If every combo in the group already holds a value, the saved value is dropped without any
      ' message.
      If IsDBNull(cboCount.SelectedValue) Or cboCount.SelectedValue Is Nothing Then
        SetDropdownValue(cboCount, Value, Field)
        Exit For
      End If
    Next

  End Sub

  ''' <summary>
  ''' Tries to select the value; if the combo has no such entry, it builds a one-row query that
  ''' returns the value as ID and "value - DELETED" as NAME, hands it to PopulateDropdowns for this
  ''' field, then tries once more.
  ''' </summary>
  Private Sub SetDropdownValue(cbo As C1.Win.C1List.C1Combo, Value As String, Field As RemSelFields)

    'Purpose: Select the specified value, also catering for values within the selection criteria that
    '         may not be in the dropdown lists (e.g. if a nominal in the j/l setup has been deleted)

    Dim strSQL As String
    Dim strSafeValue As String

    With cbo
      .SelectedValue = Value
      If .SelectedValue Is Nothing Then
        strSQL = ""
        ' Single quotes are doubled so that a value such as O'Neil stays inside the SQL string
        ' literal.
        strSafeValue = Replace(Value, "'", "''")
        ' HP-UX needs FROM DUAL for a SELECT with no table; on any other host type strSQL stays
        ' empty.
        If gApp.HostType = HostTypes.HOST_HPUX Then
          strSQL = "SELECT '" & strSafeValue & "' AS ID,"
          strSQL &= "'" & strSafeValue & " - DELETED' AS NAME FROM DUAL"
        ElseIf gApp.HostType = HostTypes.HOST_WINDOWS Then
          strSQL = "SELECT '" & strSafeValue & "' AS ID,"
          strSQL &= "'" & strSafeValue & " - DELETED' AS NAME"
        End If
        PopulateDropdowns(strSQL, Field)
        Application.DoEvents()
        .SelectedValue = Value
      End If
    End With

  End Sub


  ''' <summary>
  ''' Checks a typed account and, if it is accepted, saves it and refreshes the view; it returns
  ''' True only when UpdateAccounts has been reached with no error.
  ''' </summary>
  Private Function SelectAccount(value As String) As Boolean

    Dim blnOK As Boolean
    Dim strSQL As String
    Dim strAccount As String

    Dim strTempAccount As String = value.Trim

    ' Accepts only a 7-character numeric value after trimming, such as 1234567; blank, shorter,
    ' longer or non-numeric input shows the invalid message and returns False.
    If Not (IsNumber(strTempAccount) And value.Trim.Length = 7) Or value.Trim.Length = 0 Then   ' Invalid characters
      MsgBoxTJ(LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsNone, LGS("litAccount", "Account", TextSuffixes.tsNone, "", "", False, False, Nothing), "", False, False, Nothing), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, "", 0, "", Nothing, CType(-1, MessageBoxDefaultButton))
      Exit Function
    End If

    value = strTempAccount
    strSQL = ""
    ' The display form used in messages, for example 1234567 becomes 1.234567.
    strAccount = Mid(value, 1, 1) & "." & Mid(value, 2, 6)
    'Does the account exist?
    If InStr(mstrAccounts, value, CompareMethod.Text) > 0 Then
      MsgBoxTJ(LGS("msgAccountAlreadySelected", "Account %1 already selected.", TextSuffixes.tsNone, strAccount, "", False, False, Nothing), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, "", 0, "", Nothing, CType(-1, MessageBoxDefaultButton))
    Else
      ' The account exists when an ESPG01 key starts with the company code followed by the
      ' account, the same 10-character match used when loading the grid.
      strSQL = "SELECT COUNT(*) FROM EUROBS.ESPG01 WHERE SUBSTR(G01_DBKEY,1,10) = '" & FMACompany & value & "'"
      If CNullLng(GetField(SQLSpecificDB(strSQL), False)) = 0 Then
        MsgBoxTJ(LGS("msgAccountNonexistent", "ERROR - Nonexistent account", TextSuffixes.tsNone, "", "", False, False, Nothing), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, "", 0, "", Nothing, CType(-1, MessageBoxDefaultButton))
        Exit Function
      End If

      ' The two warnings below show in order: no open items, then credit balance; OK on the first
      ' jumps straight to AddAccount and skips the credit-balance check.
      Try
        'Does the account have items to be processed?
        strSQL = "SELECT COUNT(*) FROM EUROBS.ESPG04D " _
                 & "WHERE G04_RECORD_TYPE != '99' AND G04_RECORD_TYPE != '98' " _
                 & "AND SUBSTR(G04_DBKEY,1,3) = '" & FMACompany & "' " _
                 & "AND SUBSTR(G04_DBKEY,4,7) = '" & value & "'"
        If gApp.HostType = HostTypes.HOST_WINDOWS Then
          strSQL = Replace(strSQL, "SUBSTR", "SUBSTRING")
          strSQL = Replace(strSQL, "||", "+")
        End If
        If GetField(strSQL, False) = 0 Then
          If MsgBoxTJ(LGS("msgAccountHasNoOpenItems", "Account %1 has no Open Items.", TextSuffixes.tsNone, strAccount, "", False, False, Nothing), MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation, "", 0, "", Nothing, CType(-1, MessageBoxDefaultButton)) <> DialogResult.Cancel Then GoTo AddAccount
          Exit Function
        End If

        'Does the account have a credit balance?
        strSQL = "SELECT COUNT(*) FROM (" & BuildSQL_G01(value) & ") g01"
        If gApp.HostType = HostTypes.HOST_WINDOWS Then
          strSQL = Replace(strSQL, "SUBSTR", "SUBSTRING")
          strSQL = Replace(strSQL, "||", "+")
        End If
        If GetField(strSQL, False) = 0 Then
          If MsgBoxTJ(LGS("msgAccountHasCreditBalance", "Account %1 has a Credit Balance.", TextSuffixes.tsNone, strAccount, "", False, False, Nothing), MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation, "", 0, "", Nothing, CType(-1, MessageBoxDefaultButton)) = DialogResult.Cancel Then Exit Function
        End If

AddAccount:
        ' The trimmed value is passed on, so it is the same 7 characters that were
        ' checked above.
        UpdateAccounts(value, True)

        UpdateSelectedByAt()

        blnOK = True

      Catch ex As Exception
        MsgBoxTJ("An Error Occurred whilst selecting account." & vbCrLf _
                 & vbCrLf & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, "", Err.Number, Err.Description, Nothing, CType(-1, MessageBoxDefaultButton))
        gTrace.TraceException(ex)
      End Try
    End If

    Return blnOK

  End Function

  ''' <summary>
  ''' Works only in account-search mode: it asks for confirmation, then deletes the saved selections
  ''' for the rows picked in fgData.
  ''' </summary>
  Private Sub RemoveAccounts()

    Dim Row As Row
    Dim n As Integer
    Dim strSQL As String = ""

    If rbtnZENVIVIASearch.Checked Then

      'ACCOUNT SEARCH RADIO BUTTON HAS BEEN CHOSEN - ALLOW TO SELECT/DESELECT PARTICULAR FMA'S FROM SEARCH

      If MsgBoxTJ("Do you wish to remove the selected account(s)?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, "", 0, "", Nothing, CType(-1, MessageBoxDefaultButton)) = DialogResult.No Then
        fgData.Focus()
        Exit Sub
      End If
      With fgData
        ' Starts at Rows.Fixed so header rows are skipped; each picked row is cleared of selection
        ' as it is read.
        For n = .Rows.Fixed To .Rows.Count - 1
          Row = .Rows(n)
          If Row.Selected Then
            Row.Selected = False
            If strSQL.Length > 0 Then strSQL &= ","
            ' Builds a quoted, comma-separated list such as '1234567','7654321' for the IN clause
            ' in UpdateAccounts.
            strSQL &= "'" & Replace(Row("ACCOUNT_NUMBER").ToString.Trim, "'", "''") & "'"
          End If
        Next
      End With
      If strSQL.Length > 0 Then
        Me.Cursor = Cursors.Default
        UpdateAccounts(strSQL, False)
      End If
    End If

  End Sub

  ''' <summary>
  ''' Adding takes a single 7-character account; removing takes a quoted list. On success the
  ''' selection is reloaded from the database and, when the results panel is visible, the data is
  ''' updated and refreshed.
  ''' </summary>
  Private Sub UpdateAccounts(ByVal Value As String, ByVal AddAccount As Boolean)
    'Purpose:   Adds or removes accounts for selection

    Dim strSQL As String = ""

    ' Add newly selected account
    If AddAccount Then
      ' Semicolons are stripped from the insert text given by InsertSQL before it is run.
      strSQL = Replace(InsertSQL(RemSelFields.Accounts, Value), ";", "")
    Else
      'Delete account from selected accounts
      strSQL = "DELETE FROM EUROBS.REMINDER_SELECTIONS " _
             & " WHERE COMPANY = '" & FMACompany & "'" _
             & " AND LETTER_ID = " & LetterId _
             & " AND FIELD_ID = 0" _
             & " AND FIELD_VALUE IN (" & Replace(Value, ".", "") & ")"
    End If

    If UpdateSQL(strSQL) Then
      SelectionCriteriaReloadValues()

      If AddAccount Then
        Dim n As Integer
        ' Rebuilds the grid form of the account, first character plus dot plus last six, and looks
        ' for it in column 0 of the reloaded grid so the new row can be highlighted.
        n = fgSelectedAccounts.FindRow(Value.Substring(0, 1) & "." & Value.Substring(Value.Length - 6), fgSelectedAccounts.Rows.Fixed, 0, False, False, False)
        If n > -1 Then
          ' Highlight account
          fgSelectedAccounts.Select(n, 0, n, fgSelectedAccounts.Cols.Count - 1, True)
        End If
      End If

      If pnlGridContain.Visible Then
        If UpdateData(False) Then
          RefreshData()
        End If
      End If
    End If
    ' The cursor is reset whether or not the update succeeded.
    Me.Cursor = System.Windows.Forms.Cursors.Default
  End Sub

  ''' <summary>
  ''' Adds to the three caller's strings rather than replacing them: accounts marked A, the
  ''' ORDAT_SEQUENCE of rows marked N, and the ORDAT_SEQUENCE of rows marked Y that are on hold.
  ''' Each must be a non-Nothing string, or the error is caught and reported.
  ''' </summary>
  Private Function ReloadExcluded(ByRef Select_A As String, ByRef Select_N As String, ByRef Select_Y_OnHold As String) As Boolean

    'Purpose: Collects the accounts, excluded rows and rows on hold for the letter from G04D.

    Try
      Dim strSQL As String
      Dim dv As DataView
      Dim dr As DataRowView
      Dim strREM_SELECT As String
      Dim n As Integer

      strSQL = "SELECT SUBSTR(G04_DBKEY,4,7) ACCOUNT_NUMBER, " _
             & "REM_SELECT, " _
             & "NVL(HOLD, ' ') HOLD, " _
             & "ORDAT_SEQUENCE " _
             & "FROM EUROBS.ESPG04D " _
             & "WHERE SUBSTR(G04_DBKEY,1,3) = '" & FMACompany & "' " _
             & "AND REM_LETTER = " & LetterId
      If gApp.HostType = HostTypes.HOST_WINDOWS Then
        strSQL = Replace(strSQL, "SUBSTR", "SUBSTRING")
        strSQL = Replace(strSQL, "NVL(", "ISNULL(")
      End If

      dv = GetView(strSQL, False)

      For n = 0 To dv.Count - 1

        dr = dv.Item(n)
        strREM_SELECT = CNullStr(dr("REM_SELECT").ToString)

        Select Case strREM_SELECT

          Case "A"
            ' An account has many rows, so it is added only if its number is not already in the
            ' text; sequences in N and Y are appended for every row.
            If InStr(Select_A, dr("ACCOUNT_NUMBER").ToString, CompareMethod.Text) = 0 Then
              If Select_A.Length > 0 Then Select_A &= ","
              Select_A &= dr("ACCOUNT_NUMBER").ToString
            End If

          Case "N"
            If Select_N.Length > 0 Then Select_N &= ","
            Select_N &= dr("ORDAT_SEQUENCE").ToString

          Case "Y"
            ' Only a HOLD other than a space or "*" counts as on hold.
            If Not dr("HOLD").ToString.Equals(" ") AndAlso Not dr("HOLD").ToString.Equals("*") Then
              If Select_Y_OnHold.Length > 0 Then Select_Y_OnHold &= ","
              Select_Y_OnHold &= dr("ORDAT_SEQUENCE").ToString
            End If

        End Select

      Next

    Catch ex As Exception
      MsgBoxTJ("An Error Occurred whilst loading excluded." _
               & vbCrLf & vbCrLf & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, "", Err.Number, Err.Description, Nothing, CType(-1, MessageBoxDefaultButton))
      gTrace.TraceException(ex)
    End Try

  End Function

End Class
