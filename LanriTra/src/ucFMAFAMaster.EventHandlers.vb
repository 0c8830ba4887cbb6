Imports TJCBLL
Imports CBLL
Imports FAControl
Imports FMABLL
Imports CoreTJAndDN

Partial Public Class ucFMAFAMaster
  Inherits UserControl

#Region "Private Subs"

  ''' <summary>
  ''' Drives the fixed asset screen between a browse state and an edit state. Picking a ledger opens
  ''' the asset lookup, and validating an asset, or a combined ledger-plus-asset number, loads it
  ''' through mClass and RefreshData. Add and Edit enter edit mode and show Save and Cancel; a new
  ''' asset under manual numbering first needs a unique key in tjtxtAssetKey before the other fields
  ''' unlock. While mblnEditMode is true, the change handlers pass each edited field's Tag to
  ''' mClass.ColChanged, and Cancel asks for confirmation when mClass.DataChanged is true. Save and
  ''' Delete call mClass, and Save always ends by running the Cancel handler to return to browse
  ''' state.
  ''' </summary>
  Private Sub InitialisePanel(ByRef pnl As Panel)

    ' objBLL is typed as Object, so Tag, Text, Width and Left are resolved at run time for
    ' whatever control the loop reaches.
    Dim objBLL As Object
    Dim intSuffixType As modLanguage.TextSuffixes = modLanguage.TextSuffixes.tsNone

    ' Only the panel's direct children are visited, so labels inside nested containers keep their
    ' design-time text.
    For Each objBLL In pnl.Controls
      ' Only labels with a non-empty Tag are translated; the Tag is the text key given to LGS and
      ' the current Text is passed as the fallback.
      If objBLL.tag IsNot Nothing And TypeOf objBLL Is Label Then
        If objBLL.tag.length > 0 Then

          ' A colon in the current text selects the colon suffix, e.g. "Asset:" gives tsColon and
          ' "Asset" gives tsNone; the suffix is set again for every label so one label's choice
          ' never carries to the next.
          If InStr(objBLL.text, ":") > 0 Then
            intSuffixType = modLanguage.TextSuffixes.tsColon
          Else
            intSuffixType = modLanguage.TextSuffixes.tsNone
          End If

          objBLL.Text = modLanguage.LGS(objBLL.tag, objBLL.text, intSuffixType)

          ' lblAsset is moved so its right edge sits 10 pixels left of tjtxtAsset, e.g. tjtxtAsset
          ' at Left 120 and a label Width of 50 give Left 60.
          If objBLL.Equals(lblAsset) Then
            objBLL.left = (tjtxtAsset.Left - objBLL.Width) - 10
          End If

        End If
      End If
    Next

  End Sub

  Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
    Dim strMsg As String = ""

    Try
      ' ValidToAdd returns False and fills strMsg with the reason when an asset can't be added
      ' here.
      If Not mClass.ValidToAdd(strMsg) Then
        MsgBoxTJ(strMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title)
        tjtxtAsset.SetFocus()
        Exit Sub
      End If

      ' mstrAsset keeps the asset shown before Add so Cancel can put it back.
      mstrAsset = tjtxtAsset.Text

      ' NewAsset is set and AssetNo cleared before RefreshData, so the reload runs with no asset
      ' number; the first tab is selected so entry starts there.
      mClass.NewAsset = True
      mClass.AssetNo = ""

      c1tabData.SelectedIndex = 0

      RefreshData()

      ' Passing the Add button as sender, not btnEdit, keeps NewAsset True inside btnEdit_Click.
      btnEdit_Click(sender, Nothing)

    Catch ex As Exception
      ' The message uses the clicked button's caption with the mnemonic ampersand removed, e.g.
      ' "&Add" becomes "Add".
      MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, , , ex)
    End Try

  End Sub

  Private Sub btnEdit_Click(sender As Object, e As EventArgs) Handles btnEdit.Click
    Try
      ' ResetCols is called before any ColChanged of this edit session.
      mClass.ResetCols()

      ' Only a direct Edit click marks the asset as existing; when called from Add the NewAsset
      ' value set there is kept.
      If sender.Equals(btnEdit) Then
        mstrAsset = tjtxtAsset.Text
        mClass.NewAsset = False
      End If

      ' With manual numbering a new asset needs its key first: Save is disabled, every field is
      ' locked except tjtxtAssetKey, ASS_KEY is marked changed and the key box replaces
      ' tjtxtAsset, limited to AssetLength characters; tjtxtAssetKey_Validated unlocks the rest
      ' once a unique key is entered.
      If mClass.NewAsset And Not mClass.AutoNumbering Then
        btnSave.Enabled = False

        EnableControls(False)
        EnableControl(tjtxtAssetKey, True)
        mClass.ColChanged("ASS_KEY")

        tjtxtAssetKey.Tag = "ASS_KEY"
        tjtxtAssetKey.Text = ""
        tjtxtAssetKey.Visible = True

        tjtxtAssetKey.MaxLength = mClass.AssetLength
        tjtxtAssetKey.Focus()

        tjtxtAsset.Visible = False
      Else
        ' Editing an existing asset, or adding one with auto numbering, unlocks all fields at once
        ' and clears the key box's Tag.
        btnSave.Enabled = True

        EnableControls(True)
        tjtxtAssetKey.Tag = ""
        tjtxtAssetKey.Text = ""
        tjtxtAssetKey.Visible = False

        tjtxtDescription.Focus()

        tjtxtAsset.Visible = True
      End If

      ' Ledger, asset and combined-number lookups are locked while editing so the record being
      ' edited can't be switched.
      EnableControl(tjcboLedger, False)
      EnableControl(tjtxtAsset, False)
      EnableControl(tjtxtAssetNo, False)

      btnSave.Visible = True
      btnCancel.Visible = True
      btnAdd.Visible = False
      btnEdit.Visible = False
      btnDelete.Visible = False

      ' The host gets btnCancel through CancelButton here and Nothing when browse state returns.
      RaiseEvent CancelButton(btnCancel)
      RaiseEvent StatusChange("")

      ' Set after the setup above, so handlers that check mblnEditMode don't record that setup as
      ' user changes.
      mblnEditMode = True

    Catch ex As Exception
      MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, , , ex)
    End Try
  End Sub

  Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
    Try
      ' The prompt appears only when Cancel itself was clicked and DataChanged is True; Button2
      ' makes No the default answer. Calls from Save never prompt.
      If sender.Equals(btnCancel) Then
        If mClass.DataChanged Then
          If MsgBoxTJ(modLanguage.LGS("msgCancelConfirm", "Are you sure you want to cancel these changes ?"),
                      MessageBoxButtons.YesNo + MessageBoxDefaultButton.Button2, MessageBoxIcon.Exclamation, Title) = _
            DialogResult.No Then
            Exit Sub
          End If
        End If
      End If

      ' From here the screen returns to browse state: key box hidden, lookups unlocked, data
      ' fields locked.
      mblnEditMode = False

      tjtxtAssetKey.Tag = ""
      tjtxtAssetKey.Text = ""
      tjtxtAssetKey.Visible = False
      tjtxtAsset.Visible = True

      EnableControl(tjcboLedger, True)
      EnableControl(tjtxtAsset, True)
      EnableControl(tjtxtAssetNo, True)
      EnableControls(False)

      ' Edit and Delete read NewAsset before it is cleared, so cancelling an unsaved add leaves
      ' both disabled.
      btnEdit.Enabled = Not mClass.NewAsset
      btnDelete.Enabled = Not mClass.NewAsset

      btnAdd.Visible = True
      btnEdit.Visible = True
      btnDelete.Visible = True
      btnSave.Visible = False
      btnCancel.Visible = False

      mClass.NewAsset = False

      If tjtxtAssetNo.Text.Length > 0 Then
        tjtxtAssetNo.Focus()
      Else
        tjtxtAsset.Focus()
      End If

      RaiseEvent CancelButton(Nothing)

      ' When the asset box no longer holds mstrAsset, as after Add, the saved number is put back;
      ' otherwise the record, its notes and the optional FAFlexible panel are reloaded for
      ' mClass.AssKey.
      If sender.Equals(btnCancel) Then
        If Not tjtxtAsset.Text = mstrAsset Then
          tjtxtAsset.Text = mstrAsset
        Else
          RefreshData()

          ucFANotes.RefreshData(mClass.AssKey, "")

          If Not FAFlexible Is Nothing Then
            FAFlexible.RefreshData(mClass.AssKey, "")
          End If
        End If
      End If

    Catch ex As Exception
      MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, , , ex)
    End Try

  End Sub

  Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click

    Dim strMsg As String = ""

    Try
      ' ValidDelete returns False and fills strMsg when this asset can't be deleted.
      If Not mClass.ValidDelete(strMsg) Then
        MsgBoxTJ(strMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title)
        tjtxtAsset.SetFocus()
        Exit Sub
      End If

      strMsg = modLanguage.LGS("MsgDeleteAsset", "Are you sure you want to delete this asset?")

      If MsgBoxTJ(strMsg, MessageBoxButtons.YesNo + MessageBoxDefaultButton.Button2, MessageBoxIcon.Exclamation, Title) = _
        DialogResult.No Then
        tjtxtAsset.SetFocus()
        Exit Sub
      End If

      ' Delete stays disabled after the call whether DeleteData succeeds or fails.
      btnDelete.Enabled = False

      ' DeleteData returns Nothing on success, otherwise the exception, which is kept in mEx and
      ' shown below.
      mEx = mClass.DeleteData

      If mEx Is Nothing Then
        Cursor = Cursors.WaitCursor

        ' After a delete the asset box is emptied so no asset stays selected.
        tjtxtAsset.Text = ""

        Application.DoEvents()
        Cursor = Cursors.Default
      Else
        MsgBoxTJ("An error occurred while updating " & sender.text & ".", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, , , mEx)
      End If
    Catch ex As Exception
      MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, , , ex)
    End Try

  End Sub

  Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click

    Dim strMsg As String = ""

    Try
      ' Save is disabled and DoEvents lets that show before validation; it is enabled again only
      ' when ValidData fails. A failure with an empty strMsg shows no message.
      btnSave.Enabled = False

      Application.DoEvents()

      If Not ValidData(strMsg) Then
        If strMsg.Length > 0 Then
          MsgBoxTJ(strMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title)
        End If

        btnSave.Enabled = True
        Exit Sub
      End If

      ' Edit mode ends before the save and reload, so field changes made by the reload aren't
      ' passed to ColChanged.
      mblnEditMode = False

      mEx = mClass.SaveData

      If mEx Is Nothing Then
        ' A new asset takes the number mClass.AssetNo holds after SaveData; an existing one keeps
        ' the typed number and is reloaded.
        If mClass.NewAsset Then
          mClass.NewAsset = False

          Cursor = Cursors.WaitCursor

          tjtxtAsset.Text = mClass.AssetNo

          Application.DoEvents()
          Cursor = Cursors.Default
        Else
          Cursor = Cursors.WaitCursor

          mClass.AssetNo = tjtxtAsset.Text
          Application.DoEvents()

          RefreshData()
          Cursor = Cursors.Default
        End If
      Else
        MsgBoxTJ("An error occurred while updating " & sender.text & ".", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, , , mEx)
        mblnEditMode = True
        btnSave.Enabled = True
        Exit Sub
      End If
    Catch ex As Exception
      MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, , , ex)
    End Try

    ' Runs after a successful save or an exception, outside the Try, with btnSave as sender, so there is
    ' no cancel prompt and no restore or reload of mstrAsset, since those branches test for
    ' btnCancel.
    btnCancel_Click(sender, Nothing)

  End Sub

  Private Sub tjtxtAssetKey_Validated(sender As Object, e As EventArgs) Handles tjtxtAssetKey.Validated
    ' Only an editable, non-blank key is checked.
    If Not tjtxtAssetKey.ReadOnly Then
      If tjtxtAssetKey.Text.Trim.Length > 0 Then
        ' For a key already in use, OK keeps the text for correction and Cancel clears it; the
        ' other fields stay locked either way.
        If mClass.AssetExists(tjtxtAssetKey.Text.Trim) Then
          tjtxtAssetKey.Focus()

          If MsgBoxTJ(modLanguage.LGS("msgAlreadyExists", "%1 already exists.", , "Asset"), MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation, Title) = _
               DialogResult.Cancel Then
            tjtxtAssetKey.Text = ""
            Exit Sub
          End If
        Else
          ' A unique key unlocks the fields, locks the key and raises HeaderChange as description,
          ' ledger and key, e.g. ledger ABC and key 123 give "<AccessibleDescription> ABC.123".
          btnSave.Enabled = True

          EnableControls(True)
          EnableControl(tjtxtAssetKey, False)

          RaiseEvent HeaderChange(Me.AccessibleDescription & " " & tjcboLedger.SelectedValue.ToString & "." & tjtxtAssetKey.Text.Trim)

          tjtxtDescription.SetFocus()
        End If
      End If
    End If
  End Sub

  Private Sub tjcboLedger_TextChanged(sender As Object, e As EventArgs) Handles tjcboLedger.TextChanged
    With tjcboLedger
      ' Only a validated three-character code loads the ledger, records it as most recently used,
      ' resets both asset lookups and enables Add; any other text clears LedgerNo, locks the asset
      ' box and disables Add, leaving tjtxtAssetNo as it is.
      If .text.trim.length = 3 AndAlso .FMAValidated Then
        Cursor = Cursors.WaitCursor

        mClass.LedgerNo = .Text.Trim

        modAppPublic.MostRecentlyUsed_Set(modAppPublic.MostRecentlyUsedTypes.mruAssetLedger, .Text.Trim)

        EnableControl(tjtxtAsset, True)
        tjtxtAsset.Reset()
        tjtxtAsset.AssetLedger = mClass.LedgerNo
        tjtxtAsset.Text = ""

        tjtxtAssetNo.Reset()
        tjtxtAssetNo.Text = ""

        Application.DoEvents()
        Cursor = Cursors.Default

        btnAdd.Enabled = True

        tjtxtAsset.SetFocus()

      Else
        Cursor = Cursors.WaitCursor

        mClass.LedgerNo = ""

        EnableControl(tjtxtAsset, False)
        tjtxtAsset.Reset()
        tjtxtAsset.AssetLedger = mClass.LedgerNo
        tjtxtAsset.Text = ""

        Application.DoEvents()
        Cursor = Cursors.Default

        btnAdd.Enabled = False
      End If
    End With
  End Sub

  Private Sub tjCombo_Validated(sender As Object, e As EventArgs) _
    Handles tjcboLocation.Validated, tjcboStatus.Validated, tjcboAssetType.Validated, tjcboVoucher.Validated, tjcboRelatedLedger_1.Validated, tjcboRelatedLedger_2.Validated, tjcboDepMethod_1.Validated, tjcboDepMethod_2.Validated, tjcboDepMethod_3.Validated

    Dim intTjtxtRelatedAssetIndex As Integer

    With CType(sender, ucTJCombo)
      ' The index from GetIndex selects which tjtxtRelatedAsset box is paired with this related
      ' ledger combo.
      If .Equals(tjcboRelatedLedger(1)) Or .Equals(tjcboRelatedLedger(2)) Then
        'Related asset
        intTjtxtRelatedAssetIndex = GetIndex(.Name)

        ' A chosen ledger scopes the related asset lookup and opens it only in edit mode; no
        ' ledger locks it. Its text is cleared in both cases.
        If Not .SelectedValue Is Nothing Then
          tjtxtRelatedAsset(intTjtxtRelatedAssetIndex).AssetLedger = .SelectedValue.ToString

          EnableControl(tjtxtRelatedAsset(intTjtxtRelatedAssetIndex), mblnEditMode)
        Else
          tjtxtRelatedAsset(intTjtxtRelatedAssetIndex).AssetLedger = ""

          EnableControl(tjtxtRelatedAsset(intTjtxtRelatedAssetIndex), False)
        End If

        tjtxtRelatedAsset(intTjtxtRelatedAssetIndex).Text = ""
      Else
        ' Related ledger combos are never passed to ColChanged; other combos report their Tag
        ' while editing.
        If mblnEditMode And .Tag.length > 0 Then
          mClass.ColChanged(.tag)
        End If

        ' Each method set is handled here, and an empty selection counts as NoDepreciation.
        If .Equals(tjcboDepMethod(1)) Or .Equals(tjcboDepMethod(2)) Or .Equals(tjcboDepMethod(3)) Then
          Dim intIndex As Integer = GetIndex(.Name)

          Dim intDepMethod As Object = .SelectedValue
          If intDepMethod Is Nothing Then intDepMethod = ucFMAFAMaster.mDepMethods.NoDepreciation

          ' A method above NoDepreciation opens life and dates; percent is cleared and locked for
          ' values 4 and 6, and for 1 once a life is entered, e.g. method 1 with life 5 locks
          ' percent while method 1 with no life leaves it open. Otherwise life, percent and both
          ' dates are cleared and locked.
          If intDepMethod > ucFMAFAMaster.mDepMethods.NoDepreciation Then
            If .SelectedValue = 4 Or .SelectedValue = 6 Or (.SelectedValue = 1 And Not tjnumDepLife(intIndex).Value Is System.DBNull.Value) Then
              tjnumDepPercent(intIndex).Value = System.DBNull.Value
              EnableControl(tjnumDepPercent(intIndex), False)
            Else
              EnableControl(tjnumDepPercent(intIndex), mblnEditMode)
            End If

            EnableControl(tjnumDepLife(intIndex), mblnEditMode)
            EnableControl(tjdatDepStart(intIndex), mblnEditMode)
            EnableControl(tjdatDepEnd(intIndex), mblnEditMode)
          Else
            tjnumDepLife(intIndex).Value = System.DBNull.Value
            tjnumDepPercent(intIndex).Value = System.DBNull.Value
            tjdatDepStart(intIndex).Value = System.DBNull.Value
            tjdatDepEnd(intIndex).Value = System.DBNull.Value

            EnableControl(tjnumDepLife(intIndex), False)
            EnableControl(tjnumDepPercent(intIndex), False)
            EnableControl(tjdatDepStart(intIndex), False)
            EnableControl(tjdatDepEnd(intIndex), False)
          End If
        End If

        If .Equals(tjcboVoucher) Then
          tjtxtVoucher.Text = "" 'voucher code changed so clear out voucher #

          ' The voucher number opens only in edit mode with a voucher code selected.
          If Not .SelectedValue Is Nothing Then
            EnableControl(tjtxtVoucher, mblnEditMode)
          Else
            EnableControl(tjtxtVoucher, False)
          End If
        End If

      End If

      ' The label is reset to the normal colour on every validation and set to a red "Invalid"
      ' when a value is selected but fails FMAValidated.
      If .TJLabelControl IsNot Nothing Then
        .TJLabelControl.txtLabel.ForeColor = SystemColors.ControlText

        If Not .SelectedValue Is Nothing And Not .FMAValidated Then
          'Data is invalid
          .TJLabelControl.Text = "Invalid"
          .TJLabelControl.txtLabel.ForeColor = Color.Red
        End If
      End If
    End With

  End Sub

  Private Sub tjTextBox_Validated(sender As Object, e As EventArgs) Handles tjtxtCostCentre.Validated, tjtxtAsset.Validated, tjtxtRelatedAsset_1.Validated, tjtxtRelatedAsset_2.Validated, tjtxtAccount.Validated, tjtxtAssetNo.Validated
    With CType(sender, ucTJTextBox)
      ' The asset is loaded for the current ledger even when blank; it is recorded as recently
      ' used only when validated and non-blank.
      If .Equals(tjtxtAsset) Then
        Cursor = Cursors.WaitCursor

        mClass.AssetNo = .Text.Trim

        RefreshData()

        Application.DoEvents()

        Cursor = Cursors.Default

        If .FMAValidated And .Text.Trim.Length > 0 Then
          modAppPublic.MostRecentlyUsed_Set(modAppPublic.MostRecentlyUsedTypes.mruFixedAsset, .Text.Trim, .FMADescription, mClass.LedgerNo)
        End If
      ' The first three characters are the ledger and the trimmed rest is the asset, e.g. "ABC
      ' 1234" gives ledger ABC and asset 1234; three characters or fewer are ignored.
      ElseIf .Equals(tjtxtAssetNo) Then
        Dim strTmp As String = .Text.Trim

        If strTmp.Length > 3 Then
          Cursor = Cursors.WaitCursor

          ' The ledger combo is cleared before LedgerNo is set, so if its TextChanged handler runs
          ' and clears LedgerNo, the values set next still apply.
          tjcboLedger.SelectedValue = Nothing

          mClass.LedgerNo = Strings.Left(strTmp, 3)
          mClass.AssetNo = Strings.Right(strTmp, strTmp.Length - 3).Trim

          RefreshData()

          Application.DoEvents()

          Cursor = Cursors.Default
        End If
      ElseIf mblnEditMode And .Tag.length > 0 Then
        mClass.ColChanged(.tag)

        ' The supplier name follows the account lookup's description and is blanked when the
        ' account or its description is empty.
        If .Equals(tjtxtAccount) Then
          If .Text.Trim.Length > 0 Then
            If .FMADescription.Length > 0 Then
              tjtxtSupplierName.Text = .FMADescription
            Else
              tjtxtSupplierName.Text = ""
            End If
          Else
            tjtxtSupplierName.Text = ""
          End If
        End If
      End If

      If .TJLabelControl IsNot Nothing Then
        .TJLabelControl.txtLabel.ForeColor = SystemColors.ControlText

        ' Blank text is never marked invalid.
        If .Text.Trim.Length > 0 And Not .FMAValidated Then
          'Data is invalid
          .TJLabelControl.Text = "Invalid"
          .TJLabelControl.txtLabel.ForeColor = Color.Red
        End If
      End If

    End With
  End Sub

  Private Sub tjTextBox_TextChanged(sender As Object, e As EventArgs) _
    Handles tjtxtDescription.TextChanged, tjtxtReference.TextChanged, tjtxtCapitolProject.TextChanged, tjtxtSerialNumber.TextChanged, tjtxtVoucher.TextChanged, tjtxtDisposal.TextChanged, tjtxtSupplierName.TextChanged

    If mblnEditMode Then
      ' The voucher number reports the voucher combo's Tag, so code and number are tracked under
      ' one column.
      If sender.Equals(tjtxtVoucher) Then
        mClass.ColChanged(tjcboVoucher.Tag)

      ElseIf sender.Equals(tjtxtDisposal) Then
        ' Clearing "0" raises TextChanged again, which also reports the disposal Tag before this
        ' call does.
        If tjtxtDisposal.Text = "0" Then tjtxtDisposal.Text = ""

        mClass.ColChanged(sender.tag)
      Else
        mClass.ColChanged(sender.tag)
      End If
    End If
  End Sub

  Private Sub tjdatAcquisition_Validated(sender As Object, e As EventArgs) Handles tjdatAcquisition.Validated

    ' For a new asset with depreciation, a non-blank acquisition date becomes the default start
    ' date of method set 1.
    If mClass.Depreciation And mClass.NewAsset Then
      With tjdatAcquisition
        If Not .ValueIsDbNull Then mClass.DefaultStartDate(1, .Value)
      End With
    End If

  End Sub

  Private Sub tjDate_TextChanged(sender As Object, e As EventArgs) Handles tjdatAssessment.TextChanged, tjdatAcquisition.TextChanged, tjdatDisposal.TextChanged, tjdatRevalued.TextChanged, tjdatChanged.TextChanged, tjdatDepStart_1.TextChanged, tjdatDepEnd_1.TextChanged, tjdatDepStart_2.TextChanged, tjdatDepEnd_2.TextChanged, tjdatDepStart_3.TextChanged, tjdatDepEnd_3.TextChanged
    ' Date changes are passed to ColChanged only while editing.
    If mblnEditMode Then
      mClass.ColChanged(sender.tag)
    End If
  End Sub

  Private Sub tjdDate_Validated(sender As Object, e As EventArgs) Handles tjdatDepEnd_1.Validated, tjdatDepStart_1.Validated, tjdatDepStart_2.Validated, tjdatDepEnd_2.Validated, tjdatDepStart_3.Validated, tjdatDepEnd_3.Validated
    If mblnEditMode Then
      ' Every start and end date box recalculates the end date of its own set.
      SetDepEndDate(GetIndex(CType(sender, Control).Name))
    End If
  End Sub

  Private Sub tjNumeric_TextChanged(sender As Object, e As EventArgs) Handles tjnumAssessment.TextChanged, tjnumReplacement.TextChanged, tjnumDisposal.TextChanged, tjnumInsurance.TextChanged, tjnumDepLife_1.TextChanged, tjnumDepPercent_1.TextChanged, tjnumDepLife_2.TextChanged, tjnumDepPercent_2.TextChanged, tjnumDepLife_3.TextChanged, tjnumDepPercent_3.TextChanged

    If mblnEditMode Then
      ' Numeric changes are passed to ColChanged only while editing.
      mClass.ColChanged(sender.tag)
    End If
  End Sub

  Private Sub numEdit_Validated(sender As Object, e As EventArgs) Handles tjnumDepLife_1.Validated, tjnumDepLife_2.Validated, tjnumDepLife_3.Validated
    Dim intIndex As Integer

    If mblnEditMode Then
      intIndex = GetIndex(CType(sender, Control).Name)

      ' For method 1 an entered life clears and locks percent, and a blank life opens percent
      ' again.
      If tjcboDepMethod(intIndex).SelectedValue = 1 Then
        'Only clear depreciation percent if user entered a value for life
        If tjnumDepLife(intIndex).Value IsNot System.DBNull.Value Then
          tjnumDepPercent(intIndex).Value = System.DBNull.Value
          EnableControl(tjnumDepPercent(intIndex), False)
        Else
          EnableControl(tjnumDepPercent(intIndex), True)
        End If
      End If

      ' A life of 0 is stored as blank.
      If tjnumDepLife(intIndex).Value IsNot System.DBNull.Value Then
        If tjnumDepLife(intIndex).Value = 0 Then tjnumDepLife(intIndex).Value = System.DBNull.Value
      End If

      ' The end date is recalculated after the life has been normalised.
      SetDepEndDate(intIndex)
    End If
  End Sub

#End Region


End Class
