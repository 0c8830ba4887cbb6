Partial Public Class ucFMAFAMaster
    Inherits System.Windows.Forms.UserControl

    ' EVENTS ****************************************************************************************

    ''' <summary>
    ''' Both button events pass the Button itself, so the handler gets the control rather than a
    ''' text.
    ''' </summary>
    Public Delegate Sub AcceptButtonEventHandler(ByVal btn As Button)
    Public Delegate Sub CancelButtonEventHandler(ByVal btn As Button)
    Public Delegate Sub HeaderChangeEventHandler(ByVal Text As String)
    ''' <summary>
    ''' StatusChange carries either the invalid-data warning or an empty string, which clears the
    ''' previous message after a clean load.
    ''' </summary>
    Public Delegate Sub StatusChangeEventHandler(ByVal Text As String)

    ''' <summary>
    ''' The numbers double as the depreciation method values compared in EnableControls, where 4
    ''' (RemainingLife) and 6 (RemainLifeD) keep the percentage field disabled.
    ''' </summary>
    Public Enum mDepMethods As Integer
        NoDepreciation = 0
        Linear = 1
        ReducingBalance = 2
        Constant = 3
        RemainingLife = 4
        RegressiveD = 5
        RemainLifeD = 6
    End Enum

    ''' <summary>
    ''' Active = 1 matches the status that RefreshData selects by default for a new asset.
    ''' </summary>
    Public Enum mStatus As Integer
        Active = 1
        Closed = 2
        Inactive = 3
    End Enum

    ''' <summary>
    ''' Copies the stored values from mClass into every tagged control on panels 0 to 2, normalising
    ''' empty codes first, then sets the header, new-asset defaults, Edit/Delete availability and
    ''' the status line. A control's Tag is the column name passed to mClass.GetOrigValue and later
    ''' to GetValue, so the two methods must agree on tags and on the packed formats below.
    ''' </summary>
    Private Sub RefreshData(Optional ByVal HeaderText As String = "")
        ' Set when a loaded control reports FMAValidated as False, meaning the stored code is no
        ' longer an accepted choice; it only drives the warning at the end.
        Dim MissingFlag As Boolean = False
        Dim OrigValue As String = ""
        Try
            ' The incoming argument is replaced here, so the header always starts from
            ' AccessibleDescription; e.g. "Asset", ledger "FA1" and asset "00012" give "Asset
            ' FA1.00012".
            HeaderText = AccessibleDescription
            If mClass.LedgerNo.Length > 0 Then HeaderText = HeaderText & " " & mClass.LedgerNo
            If mClass.NewAsset Then
                ' A new asset has no number yet, so the asset field is blanked instead of showing
                ' the last record's number.
                tjtxtAsset.Text = ""
            Else
                tjtxtAsset.Refresh()
                If mClass.AssetNo.Length > 0 Then HeaderText = HeaderText & "." & mClass.AssetNo
            End If

            RaiseEvent HeaderChange(HeaderText)
            For A As Integer = 0 To 2
                With mpnlData(A)
                    For Each ctl In .Controls

                        ' Labels and untagged controls are skipped; only tagged entry controls map
                        ' to stored columns.
                        If ctl.tag IsNot Nothing And TypeOf ctl IsNot Label Then
                            If ctl.tag.length > 0 Then
                                OrigValue = mClass.GetOrigValue(ctl.tag)
                                Select Case ctl.tag
                                    ' These code columns store zeros when unset, so an all-zero
                                    ' value such as "000" becomes "" and the control shows blank
                                    ' instead of a bogus code. An empty value compares equal to
                                    ' StrDup(0, "0") and stays empty.
                                    Case "CAPITAL_PROJECT", "COST_CENTRE", "ACCOUNT", "STATUS",
                                            "DISPOSAL_METHOD",
                                            "FREQUENCY_A", "ASSET_LIFE_A",
                                            "FREQUENCY_B", "ASSET_LIFE_B",
                                            "FREQUENCY_C", "ASSET_LIFE_C"
                                        If OrigValue = StrDup(OrigValue.Length, "0") Then
                                            OrigValue = ""
                                        End If
                                    Case "DISPOSAL_VOUCHER"
                                        ' "  000000" is exactly what GetValue writes when neither
                                        ' a voucher prefix nor a number was entered, so it is
                                        ' loaded back as empty.
                                        If OrigValue = "  000000" Then OrigValue = ""
                                    Case "ASSET_TYPE"
                                        OrigValue = OrigValue.Trim
                                End Select

                                ' Each control type is filled differently: text boxes by Text,
                                ' combos by SelectedValue, dates and numerics by Value with
                                ' DBNull.Value meaning empty.
                                If TypeOf ctl Is ucTJTextBox Then
                                    With CType(ctl, ucTJTextBox)
                                        If .IsTextBox Then
                                            ' Plain text boxes go through FormatText so numeric
                                            ' codes are padded or cut to the column's format from
                                            ' mClass.GetFormat.
                                            .Text = FormatText(OrigValue, CStr(.Tag))
                                        Else     'its a text and a combo
                                            If Len(OrigValue) > 0 Then
                                                ' Related assets are stored packed: the first 3
                                                ' characters select the related ledger combo and the
                                                ' rest is the asset number, e.g. "FA1000123" gives
                                                ' ledger "FA1" and text "000123".
                                                If .Tag = "RELATED_ASSET_1" Or .Tag = "RELATED_ASSET_2" Then
                                                    ' GetIndex reads the trailing digit of the tag, so
                                                    ' RELATED_ASSET_1 uses ledger combo 1 and
                                                    ' RELATED_ASSET_2 uses combo 2.
                                                    Dim Index As Integer = GetIndex(CStr(.Tag))
                                                    tjcboRelatedLedger(Index).SelectedValue = Strings.Left(OrigValue, 3)
                                                    .Text = Strings.Right(OrigValue, Len(OrigValue) - 3)
                                                ElseIf .Tag = "DISPOSAL_VOUCHER" Then
                                                    ' A disposal voucher splits into a 2-character
                                                    ' prefix in this control and the remaining number in
                                                    ' tjtxtVoucher, the reverse of how GetValue joins
                                                    ' them.
                                                    .Text = Strings.Left(OrigValue, 2)
                                                    tjtxtVoucher.Text = Strings.Right(OrigValue, Len(OrigValue) - 2)
                                                Else
                                                    .Text = OrigValue
                                                End If
                                                ' Checked after assignment, so it reflects whether
                                                ' the loaded value is accepted by the control.
                                                If Not .FMAValidated Then
                                                    MissingFlag = True
                                                End If
                                            Else
                                                If .Tag = "RELATED_ASSET_1" Or .Tag = "RELATED_ASSET_2" Then
                                                    Dim Index As Integer = GetIndex(CStr(.Tag))
                                                    ' An empty related asset also clears its ledger
                                                    ' combo, so nothing from the previously shown asset
                                                    ' remains.
                                                    tjcboRelatedLedger(Index).SelectedValue = Nothing
                                                End If
                                                .Text = ""
                                            End If
                                        End If
                                    End With
                                ElseIf TypeOf ctl Is ucTJCombo Then
                                    With CType(ctl, ucTJCombo)
                                        If Len(OrigValue) > 0 Then
                                            If .Tag = "RELATED_ASSET_1" Or .Tag = "RELATED_ASSET_2" Then
                                                Dim Index As Integer = GetIndex(CStr(.Tag))
                                                tjcboRelatedLedger(Index).SelectedValue = Strings.Left(OrigValue, 3)
                                                ' Same packing as the text-and-combo case: ledger
                                                ' prefix to the ledger combo, the rest to this
                                                ' combo's SelectedValue.
                                                .SelectedValue = Strings.Right(OrigValue, Len(OrigValue) - 3)
                                            ElseIf .Tag = "DISPOSAL_VOUCHER" Then
                                                .SelectedValue = Strings.Left(OrigValue, 2)
                                                tjtxtVoucher.Text = Strings.Right(OrigValue, Len(OrigValue) - 2)
                                            Else
                                                .SelectedValue = OrigValue
                                            End If
                                            If Not .FMAValidated Then MissingFlag = True
                                        Else
                                            If .Tag = "RELATED_ASSET_1" Or .Tag = "RELATED_ASSET_2" Then
                                                Dim Index As Integer = GetIndex(CStr(.Tag))
                                                tjcboRelatedLedger(Index).SelectedValue = Nothing
                                            End If
                                            ' DBNull.Value, not Nothing, is what this combo is
                                            ' given to show no selection.
                                            .SelectedValue = DBNull.Value
                                        End If
                                    End With
                                ElseIf TypeOf ctl Is ucTJDate Then
                                    With CType(ctl, ucTJDate)
                                        ' An all-zero date marks an unset date and is treated as
                                        ' empty.
                                        If OrigValue = "00000000" Then OrigValue = ""
                                        If Len(OrigValue) > 0 Then
                                            ' DateFromFMA turns the stored form into text that
                                            ' IsDate can test; text it rejects clears the control
                                            ' instead of failing the whole load.
                                            OrigValue = modAppPublic.DateFromFMA(OrigValue)
                                            If IsDate(OrigValue) Then
                                                .Value = CDate(OrigValue)
                                            Else
                                                .Value = DBNull.Value
                                            End If
                                        Else
                                            .Value = DBNull.Value
                                        End If
                                    End With

                                ElseIf TypeOf ctl Is ucTJNumeric Then
                                    With CType(ctl, ucTJNumeric)
                                        If Len(OrigValue) > 0 Then
                                            ' Asset lives are whole numbers and are converted with
                                            ' 0 decimals; other numerics use DecimalPlaces.
                                            If ctl.tag = "ASSET_LIFE_A" Or
                                                    ctl.tag = "ASSET_LIFE_B" Or
                                                    ctl.tag = "ASSET_LIFE_C" Then
                                                OrigValue = modAppPublic.NumberFromFMA(OrigValue, 0)
                                            Else
                                                OrigValue = modAppPublic.NumberFromFMA(OrigValue, DecimalPlaces)
                                            End If

                                            ' Anything that does not convert to a number is shown
                                            ' as empty rather than raising an error.
                                            If modAppPublic.IsNumericTJ(OrigValue) Then
                                                .Value = CDec(OrigValue)
                                            Else
                                                .Value = DBNull.Value
                                            End If
                                        Else
                                            .Value = DBNull.Value
                                        End If
                                    End With
                                End If
                            End If
                        End If

                    Next
                End With
            Next
            ' A new asset starts as Active and, when depreciation applies, takes the default
            ' method from mClass for channel 1. A numeric life is preferred, and the percentage is
            ' used only when no numeric life exists.
            If mClass.NewAsset Then
                tjcboStatus.SelectedValue = 1
                If mClass.Depreciation Then
                    If modAppPublic.IsNumericTJ(mClass.Method) Then
                        tjcboDepMethod(1).SelectedValue = mClass.Method
                        If modAppPublic.IsNumericTJ(mClass.Life) Then
                            tjnumDepLife(1).Value = mClass.Life
                        ElseIf modAppPublic.IsNumericTJ(mClass.Percent) Then
                            tjnumDepPercent(1).Value = mClass.Percent
                        End If
                    End If
                End If
                ' Edit and Delete need a stored asset, so they are off for a new asset and for a
                ' stored one without an asset number.
                btnEdit.Enabled = False
                btnDelete.Enabled = False
            Else
                If mClass.AssetNo.Length > 0 Then
                    btnEdit.Enabled = True
                    btnDelete.Enabled = True
                Else
                    btnEdit.Enabled = False
                    btnDelete.Enabled = False
                End If
            End If
            ' One warning covers all invalid fields; otherwise an empty status clears any earlier
            ' message.
            If MissingFlag Then
                RaiseEvent StatusChange(LGS("MsgInvalidData",
                    "Warning: Asset contains data which is no longer valid."))
            Else
                RaiseEvent StatusChange("")
            End If
        Catch ex As Exception
            ' Any failure while loading is shown in a message box instead of being passed to the
            ' caller, so controls may be partly filled.
            MsgBoxTJ("An error occurred while Loading Data.", MessageBoxButtons.OK,
                MessageBoxIcon.Exclamation, Title,,, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the save value for one column by finding the control whose Tag equals ColName on
    ''' panels 0 to 2. It returns "" when no control matches or the control is empty. Related assets
    ''' and the disposal voucher are packed in the same layout that RefreshData splits.
    ''' </summary>
    Friend Function GetValue(ByVal ColName As String) As String
        Dim mValue As String = ""
        For A As Integer = 0 To 2
            With mpnlData(A)
                For Each ctl In .Controls
                    ' Same filter as RefreshData, so only the controls it fills can be read back.
                    If ctl.tag IsNot Nothing And TypeOf ctl IsNot Label Then
                        If ctl.tag = ColName Then
                            If TypeOf ctl Is ucTJTextBox Then
                                With CType(ctl, ucTJTextBox)
                                    If .IsTextBox Then
                                        ' Plain text boxes return their trimmed text; padding to
                                        ' the column format happens only when the value is loaded.
                                        mValue = .Text.Trim
                                    Else
                                        ' An empty related-asset text yields "" and the ledger
                                        ' combo is then ignored, so a ledger alone is never saved.
                                        If .Text.Length > 0 Then
                                            mValue = .Text
                                            If .Tag = "RELATED_ASSET_1" Or .Tag = "RELATED_ASSET_2" Then
                                                Dim Index As Integer = GetIndex(CStr(.Tag))
                                                ' Prepends the 3-character ledger code, e.g. ledger
                                                ' "FA1" and text "000123" give "FA1000123".
                                                ' With no ledger selected, the stored prefix (or
                                                ' three spaces) keeps the number at position 4.
                                                If tjcboRelatedLedger(Index).SelectedValue IsNot Nothing Then
                                                    mValue = tjcboRelatedLedger(Index).SelectedValue.ToString & mValue
                                                Else
                                                    mValue = Strings.Left(mClass.GetOrigValue(.Tag) & "   ", 3) & mValue
                                                End If
                                            End If
                                        End If
                                        If .Tag = "DISPOSAL_VOUCHER" Then

                                            ' A missing prefix becomes two spaces so the number
                                            ' always starts at position 3. Combo "AB" with voucher
                                            ' "42" gives "AB000042"; nothing entered gives "
                                            ' 000000".
                                            If mValue.Length = 0 Then mValue = "  "
                                            If tjtxtVoucher.Text.Trim.Length > 0 Then
                                                ' FormatText with "000000" left-pads a numeric
                                                ' voucher to 6 digits and cuts longer ones to 6;
                                                ' non-numeric text is only trimmed.
                                                mValue = mValue & FormatText(tjtxtVoucher.Text.Trim, "", "000000")
                                            Else
                                                mValue = mValue & "000000"
                                            End If
                                        End If
                                    End If
                                End With
                            ElseIf TypeOf ctl Is ucTJCombo Then
                                With CType(ctl, ucTJCombo)
                                    ' A combo with no selection leaves mValue empty except for the
                                    ' voucher padding below.
                                    If .SelectedValue IsNot Nothing Then
                                        mValue = .SelectedValue.ToString
                                        If .Tag = "RELATED_ASSET_1" Or .Tag = "RELATED_ASSET_2" Then
                                            Dim Index As Integer = GetIndex(CStr(.Tag))
                                            mValue = tjcboRelatedLedger(Index).SelectedValue.ToString & mValue
                                        End If
                                    End If
                                    If .Tag = "DISPOSAL_VOUCHER" Then

                                        If mValue.Length = 0 Then mValue = "  "
                                        If tjtxtVoucher.Text.Trim.Length > 0 Then
                                            mValue = mValue & FormatText(tjtxtVoucher.Text.Trim, "", "000000")
                                        Else
                                            mValue = mValue & "000000"
                                        End If
                                    End If
                                End With
                            ElseIf TypeOf ctl Is ucTJDate Then
                                With CType(ctl, ucTJDate)
                                    If .Value IsNot DBNull.Value Then
                                        Dim mDate As Date = CDate(.Value)
                                        ' Dates are written as text in the format from
                                        ' GetUIDateFormatstr(True), not as a Date.
                                        mValue = mDate.ToString(GetUIDateFormatstr(True))
                                    End If
                                End With
                            ElseIf TypeOf ctl Is ucTJNumeric Then
                                With CType(ctl, ucTJNumeric)
                                    If .Value IsNot DBNull.Value Then
                                        mValue = .Value.ToString
                                    End If
                                End With
                            Else

                                ' Both Exit For statements leave only the loop over one panel's
                                ' controls; the loop over panels goes on, so a control with the
                                ' same tag on a later panel would replace mValue.
                                Exit For
                            End If
                            Exit For
                        End If
                    End If


                Next
            End With
        Next
        Return mValue
    End Function

    ''' <summary>
    ''' Normalises a numeric code to its column format; non-numeric or empty input comes back
    ''' trimmed and otherwise unchanged. The format comes from ColFormat or, when that is empty,
    ''' from mClass.GetFormat(ColName); an empty format leaves the value as is.
    ''' </summary>
    Private Function FormatText(ByVal value As String, ByVal ColName As String, Optional ByVal ColFormat As String = "") As String

        value = value.Trim
        If value.Length > 0 Then

            If IsNumericTJ(value) Then
                If ColFormat.Length = 0 Then ColFormat = mClass.GetFormat(ColName)
                If ColFormat.Length > 0 Then
                    ' This format is handled as an account number: the dot is removed, the digits
                    ' are padded with zeros or cut to 7, e.g. "1.2345" becomes "1234500", and the
                    ' result is passed to DecodeAccountNumber.
                    If ColFormat = "0.000000" Then
                        value = Replace(value, ".", "")
                        If value.Length < 7 Then
                            value = Strings.Left(value & "0000000", 7)
                        Else
                            value = Strings.Left(value, 7)
                        End If
                        value = DecodeAccountNumber(value)
                        ' A decoded value equal to the format itself is returned as "".
                        If value = ColFormat Then value = ""
                    Else
                        ' Other formats are zero-padded on the left and cut on the right to the
                        ' format length, e.g. "42" with "0000" gives "0042" and "123456" gives
                        ' "1234".
                        If value.Length < ColFormat.Length Then
                            value = Strings.Right("0000000" & value, ColFormat.Length)
                        End If
                        value = Strings.Left(value, ColFormat.Length)
                    End If
                End If
            End If
        End If
        Return value

    End Function
    ''' <summary>
    ''' Takes the tag's last character as the index, e.g. "RELATED_ASSET_2" gives 2. A tag ending in
    ''' a non-digit gives -1, for which tjcboRelatedLedger returns Nothing.
    ''' </summary>
    Private Function GetIndex(ByVal ColName As String) As Integer
        Dim mIndex As Integer
        If modAppPublic.IsNumericTJ(Strings.Right(ColName, 1)) Then
            mIndex = CInt(Strings.Right(ColName, 1))
        Else
            mIndex = -1
        End If
        Return mIndex

    End Function
    ''' <summary>
    ''' Shows or hides the depreciation controls for channel 1 only; the loop runs from 1 to 1, so
    ''' channels 2 and 3 keep their visibility.
    ''' </summary>
    Friend Sub ShowDeprication(ByVal Visible As Boolean)
        For A As Integer = 1 To 1
            lblDepChannel(A).Visible = Visible
            tjcboDepMethod(A).Visible = Visible
            tjlblDepMethod(A).Visible = Visible
            tjnumDepLife(A).Visible = Visible
            tjnumDepPercent(A).Visible = Visible
            tjdatDepStart(A).Visible = Visible
            tjdatDepEnd(A).Visible = Visible
        Next


    End Sub

    ' SUBROUTINES ***********************************************************************************
    Private Sub EnableControls(ByVal Enabled As Boolean)
        ' DisablePanel switches every tagged entry control on each data panel; pnlData_3 is not
        ' included.
        For A As Integer = 0 To 2
            DisablePanel(mpnlData(A), Enabled)
        Next

        For A As Integer = 1 To 2
            EnableControl(tjcboRelatedLedger(A), Enabled)
            ' A related asset number can be edited only while a ledger is chosen for it, which
            ' keeps GetValue from packing a number without its ledger prefix.
            EnableControl(tjtxtRelatedAsset(A), (Enabled And tjcboRelatedLedger(A).SelectedValue IsNot Nothing))
        Next
        ' The voucher number likewise needs a selected voucher prefix.
        EnableControl(tjtxtVoucher, (Enabled And tjcboVoucher.SelectedValue IsNot Nothing))
        ' Runs after the panels are enabled, so for methods 4 and 6 it turns the percentage field
        ' off again even though DisablePanel just enabled it.
        If Enabled _
                    AndAlso (tjcboDepMethod(1).SelectedValue = 4 Or
                        tjcboDepMethod(1).SelectedValue = 6) Then
            EnableControl(tjnumDepPercent(1), False)
        End If

        ucFANotes.EnableControls(Enabled)
        ucFANotes.TabStop = Enabled
        ' FAFlexible can be Nothing, so it is switched only when present; the notes control is
        ' always switched.
        If FAFlexible IsNot Nothing Then
            FAFlexible.EnableControls(Enabled)
            FAFlexible.TabStop = Enabled
        End If

    End Sub
    ''' <summary>
    ''' Enables or disables, according to Enabled, every control that has a non-empty tag and is not
    ''' a Label.
    ''' </summary>
    Private Sub DisablePanel(ByRef pnl As Panel, ByVal Enabled As Boolean)
        With pnl
            For Each ctl In .Controls
                If ctl.tag IsNot Nothing And TypeOf ctl IsNot Label Then
                    If ctl.tag.length > 0 Then
                        EnableControl(ctl, Enabled)
                    End If
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Gives indexed access to the data panels; 0 to 3 are mapped and any other index returns
    ''' Nothing. The loops in this class use only 0 to 2.
    ''' </summary>
    Friend Function mpnlData(Index As Integer) As Panel
        Select Case Index
            Case 0
                Return pnlData_0
            Case 1
                Return pnlData_1
            Case 2
                Return pnlData_2
            Case 3
                Return pnlData_3
            Case Else
                Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' The depreciation accessors below map indexes 1 to 3 to their channel controls and return
    ''' Nothing for 0 or any other value.
    ''' </summary>
    Friend Function lblDepChannel(Index As Integer) As Label
        Select Case Index
            Case 1
                Return lblDepChannel_1
            Case 2
                Return lblDepChannel_2
            Case 3
                Return lblDepChannel_3
            Case Else
                Return Nothing
        End Select
    End Function
    Friend Function tjcboDepMethod(Index As Integer) As ucTJCombo
        Select Case Index
            Case 1
                Return tjcboDepMethod_1
            Case 2
                Return tjcboDepMethod_2
            Case 3
                Return tjcboDepMethod_3
            Case Else
                Return Nothing
        End Select
    End Function
    Friend Function tjlblDepMethod(Index As Integer) As ucTJLabel
        Select Case Index
            Case 1
                Return tjlblDepMethod_1
            Case 2
                Return tjlblDepMethod_2
            Case 3
                Return tjlblDepMethod_3
            Case Else
                Return Nothing
        End Select
    End Function
    Friend Function tjnumDepLife(Index As Integer) As ucTJNumeric
        Select Case Index
            Case 1
                Return tjnumDepLife_1
            Case 2
                Return tjnumDepLife_2
            Case 3
                Return tjnumDepLife_3
            Case Else
                Return Nothing
        End Select
    End Function
    Friend Function tjnumDepPercent(Index As Integer) As ucTJNumeric
        Select Case Index
            Case 1
                Return tjnumDepPercent_1
            Case 2
                Return tjnumDepPercent_2
            Case 3
                Return tjnumDepPercent_3
            Case Else
                Return Nothing
        End Select
    End Function
    Friend Function tjdatDepStart(Index As Integer) As ucTJDate
        Select Case Index
            Case 1
                Return tjdatDepStart_1
            Case 2
                Return tjdatDepStart_2
            Case 3
                Return tjdatDepStart_3
            Case Else
                Return Nothing
        End Select
    End Function
    Friend Function tjdatDepEnd(Index As Integer) As ucTJDate
        Select Case Index
            Case 1
                Return tjdatDepEnd_1
            Case 2
                Return tjdatDepEnd_2
            Case 3
                Return tjdatDepEnd_3
            Case Else
                Return Nothing
        End Select
    End Function
    ''' <summary>
    ''' Only two related-asset slots exist, matching the 1 to 2 loop in EnableControls and the
    ''' suffixes that GetIndex reads.
    ''' </summary>
    Friend Function tjcboRelatedLedger(Index As Integer) As ucTJCombo
        Select Case Index
            Case 1
                Return tjcboRelatedLedger_1
            Case 2
                Return tjcboRelatedLedger_2
            Case Else
                Return Nothing
        End Select
    End Function
    ''' <summary>
    ''' Returns the related-asset number box paired with the ledger combo of the same index.
    ''' </summary>
    Friend Function tjtxtRelatedAsset(Index As Integer) As ucTJTextBox
        Select Case Index
            Case 1
                Return tjtxtRelatedAsset_1
            Case 2
                Return tjtxtRelatedAsset_2
            Case Else
                Return Nothing
        End Select
    End Function
    ''' <summary>
    ''' Returns the label for the related-asset slot of the same index, 1 or 2.
    ''' </summary>
    Friend Function lblRelatedAsset(Index As Integer) As Label
        Select Case Index
            Case 1
                Return lblRelatedAsset_1
            Case 2
                Return lblRelatedAsset_2
            Case Else
                Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' Tab pages are indexed from 1 to 3, unlike the data panels, which start at 0.
    ''' </summary>
    Friend Function c1TabDataPage(Index As Integer) As C1.Win.C1Command.C1DockingTabPage
        Select Case Index
            Case 1
                Return c1tabDataPage_1
            Case 2
                Return c1tabDataPage_2
            Case 3
                Return c1tabDataPage_3
            Case Else
                Return Nothing
        End Select
    End Function


End Class
