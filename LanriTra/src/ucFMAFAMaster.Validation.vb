Imports System.ComponentModel
Imports C1.Win.C1Command
Imports C1.Win.C1Input

Partial Public Class ucFMAFAMaster
    Inherits System.Windows.Forms.UserControl

#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' Recalculates the end date of depreciation set Index as the life in years after the
    ''' start, less one day, and does nothing unless both life and start hold values.
    ''' </summary>
    Private Sub SetDepEndDate(ByVal Index As Integer)

        If tjnumDepLife(Index).Value IsNot System.DBNull.Value And _
            tjdatDepStart(Index).Value IsNot System.DBNull.Value Then
            ' AndAlso binds tighter than OrElse, so a new asset always gets a recalculated
            ' date, while an existing one gets it only when its life or start was edited and
            ' it is not a Linear method whose depreciation has already started, which leaves
            ' such an end date as it was.
            If mClass.NewAsset OrElse Not (tjcboDepMethod(Index).SelectedValue = mDepMethods.Linear And _
                mClass.DepreciationStarted) AndAlso (mClass.IsColChanged(tjnumDepLife(Index).Tag) Or _
                    mClass.IsColChanged(tjdatDepStart(Index).Tag)) Then
                ' The inner DateAdd adds whole years to the start and the outer steps back one
                ' day, so a life of 5 starting on the first of a month ends on the last day of
                ' the previous month five years on.
                tjdatDepEnd(Index).Value = DateAdd("d", -1, DateAdd("yyyy", _
                    tjnumDepLife(Index).Value, tjdatDepStart(Index).Value))
            End If

        End If

    End Sub

#Region " Methods "

    ''' <summary>
    ''' Panels are switched by hand: the one for the tab being left is hidden and the one for
    ''' e.NewIndex shown, with mpnlData numbered one above the tab index, so tab 0 uses panel 1.
    ''' </summary>
    Private Sub c1tabData_SelectedIndexChanging(ByVal sender As Object, ByVal e As SelectedIndexChangingEventArgs) Handles c1tabData.SelectedIndexChanging
        'user-clicked tab - hide old tab and show new one

        If c1tabData.SelectedIndex >= 0 Then 'only do it on tabs
            mpnlData(c1tabData.SelectedIndex + 1).Hide()
            ' DoEvents lets pending window messages from the hide run before the new panel is
            ' shown.
            System.Windows.Forms.Application.DoEvents()
            mpnlData(e.NewIndex + 1).Show()
        End If

    End Sub

    ''' <summary>
    ''' Returns False at the first problem, after focusing the control, moving c1tabData to its
    ''' tab and putting a localized message in Msg; confirm boxes that stop the save also return
    ''' False but leave Msg untouched. True comes back only when every hard check passes and
    ''' every warning is answered in the way that lets the save go on.
    ''' </summary>
    Private Function ValidData(ByRef Msg As String) As Boolean

        Dim DepLife As Integer = 0
        Dim DepPercent As Decimal = 0D
        Dim Name As String = ""
        Dim Val As String = ""
        ' Holds the cost-centre warning; it stays empty unless the cost centre is blank and is
        ' only shown after all hard checks have passed.
        Dim CCMsg As String = ""

        ' The key is typed by the user only for a new asset without automatic numbering, and
        ' then it must be non-blank and must not match an existing asset.
        If mClass.NewAsset And Not mClass.AutoNumbering Then
            ' Field names in messages come from the caption labels with colons stripped, so
            ' changing a label changes the message text.
            Name = lblAsset.Text.Replace(":", "")
            With tjtxtAssetKey
                Val = .Text.Trim
                If Len(Val) = 0 Then
                    .Focus()
                    Msg = LGS("msgFieldReqd", "%1 is required.", TextSuffixes.tsNone, Name)
                    Return False
                End If
                If mClass.AssetExists(Val) Then
                    .Focus()
                    Msg = LGS("msgAlreadyExists", "%1 already exists.", TextSuffixes.tsNone, Name)
                    Return False
                End If
            End With
        End If

        Name = lblDescription.Text.Replace(":", "")
        With tjtxtDescription
            If .Text.Trim.Length = 0 Then
                .Focus()
                Msg = LGS("msgFieldReqd", "%1 is required.", TextSuffixes.tsNone, Name)
                Return False
            End If
        End With

        Name = lblDateAcquired.Text.Replace(":", "")
        With tjdatAcquisition
            If .Value Is System.DBNull.Value Then
                .Focus()
                Msg = LGS("msgFieldReqd", "%1 is required.", TextSuffixes.tsNone, Name)
                Return False
            End If
        End With

        Name = lblAssetType.Text.Replace(":", "")
        With tjcboAssetType
            ' A chosen asset type must pass the combo's own validation, and an empty one is an
            ' error only when mClass.AssetType demands a type.
            If .SelectedValue IsNot Nothing Then
                If Not .FMAValidated Then
                    .Focus()
                    Msg = LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsNone, Name)
                    Return False
                End If
            ElseIf mClass.AssetType Then
                .Focus()
                Msg = LGS("msgFieldReqd", "%1 is required.", TextSuffixes.tsNone, Name)
                Return False
            End If
        End With

        Name = lblStatus.Text.Replace(":", "")
        With tjcboStatus
            ' Status is always required, and a chosen value must also be valid.
            If .SelectedValue IsNot Nothing Then
                If Not .FMAValidated Then
                    .Focus()
                    Msg = LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsNone, Name)
                    Return False
                End If
            Else
                .Focus()
                Msg = LGS("msgFieldReqd", "%1 is required.", TextSuffixes.tsNone, Name)
                Return False
            End If
        End With

        Name = lblCostCentre.Text.Replace(":", "")
        With tjtxtCostCentre
            ' A typed cost centre must validate, but a blank one is not an error here; it only
            ' fills CCMsg for a later Yes/No prompt.
            If .Text.Length > 0 Then
                If Not .FMAValidated Then
                    .Focus()
                    Msg = LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsNone, Name)
                    Return False
                End If
            ElseIf CCMsg.Length = 0 Then
                CCMsg = LGS("MsgCCRequired", "Warning: Cost Centre Required?")
            End If
        End With

        Name = lblLocation.Text.Replace(":", "")
        With tjcboLocation
            ' Location is optional; only a chosen value that fails validation is an error.
            If .SelectedValue IsNot Nothing AndAlso Not .FMAValidated Then
                .Focus()
                Msg = LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsNone, Name)
                Return False
            End If
        End With

        Name = lblSupplier.Text.Replace(":", "")
        With tjtxtAccount
            ' The supplier account is optional but must validate if typed; its control sits on
            ' tab 0, so the tab is moved back there before focusing.
            If .Text.Length > 0 AndAlso Not .FMAValidated Then
                If c1tabData.SelectedIndex > 0 Then c1tabData.SelectedIndex = 0
                .Focus()
                Msg = LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsNone, Name)
                Return False
            End If
        End With

        ' Depreciation fields are checked only when mClass.Depreciation is set, and the loop
        ' covers set 1 alone.
        If mClass.Depreciation Then
            For i As Integer = 1 To 1
                With tjcboDepMethod(i)
                    Name = lblMethod.Text.Replace(":", "")
                    If .SelectedValue IsNot Nothing Then
                        If Not .FMAValidated Then
                            If c1tabData.SelectedIndex > 0 Then c1tabData.SelectedIndex = 0
                            Msg = LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsNone, Name)
                            Return False
                        ' Methods above NoDepreciation need further figures, while
                        ' NoDepreciation itself passes with no life, percent or dates.
                        ElseIf .SelectedValue > mDepMethods.NoDepreciation Then
                            Name = lblLife.Text.Replace(":", "")
                            ' A blank life counts as 0, which is an error only for
                            ' RegressiveD.
                            If tjnumDepLife(i).Value IsNot System.DBNull.Value Then
                                DepLife = tjnumDepLife(i).Value
                            Else
                                DepLife = 0
                            End If
                            If DepLife = 0 AndAlso .SelectedValue = mDepMethods.RegressiveD Then
                                If c1tabData.SelectedIndex > 0 Then c1tabData.SelectedIndex = 0
                                tjnumDepLife(i).Focus()
                                Msg = LGS("msgFieldReqd", "%1 is required.", TextSuffixes.tsNone, Name)
                                Return False
                            End If
                            Name = lblPercent.Text.Replace(":", "")
                            ' A given percent may not exceed 100, and a blank one counts as 0.
                            If tjnumDepPercent(i).Value IsNot System.DBNull.Value Then
                                If tjnumDepPercent(i).Value > 100 Then
                                    If c1tabData.SelectedIndex > 0 Then c1tabData.SelectedIndex = 0
                                    tjnumDepPercent(i).Focus()
                                    Msg = LGS("FALimit100", "Can not be greater than 100.00", TextSuffixes.tsNone, Name)
                                    Return False
                                Else
                                    DepPercent = tjnumDepPercent(i).Value
                                End If
                            Else
                                DepPercent = 0
                            End If

                            ' ReducingBalance, Constant and RegressiveD need a non-zero
                            ' percent, while Linear accepts either a life or a percent: life 0
                            ' with percent 20 passes, life 0 with percent 0 fails. Every other
                            ' case goes on to the date checks.
                            If DepPercent = 0 AndAlso (.SelectedValue = mDepMethods.ReducingBalance Or _
                                .SelectedValue = mDepMethods.Constant Or .SelectedValue = mDepMethods.RegressiveD) Then
                                If c1tabData.SelectedIndex > 0 Then c1tabData.SelectedIndex = 0
                                tjnumDepPercent(i).Focus()
                                Msg = LGS("msgFieldReqd", "%1 is required.", TextSuffixes.tsNone, Name)
                                Return False
                            ElseIf DepLife = 0 And DepPercent = 0 AndAlso .SelectedValue = mDepMethods.Linear Then
                                If c1tabData.SelectedIndex > 0 Then c1tabData.SelectedIndex = 0
                                tjnumDepPercent(i).Focus()
                                Msg = LGS("msgFieldReqd", "%1 is required.", TextSuffixes.tsNone, Name)
                                Return False
                            Else
                                Name = lblStartDate.Text.Replace(":", "")
                                ' Every depreciating method that reaches this point needs a
                                ' start date.
                                If tjdatDepStart(i).Value Is System.DBNull.Value Then
                                    If c1tabData.SelectedIndex > 0 Then c1tabData.SelectedIndex = 0
                                    tjdatDepStart(i).Focus()
                                    Msg = LGS("msgFieldReqd", "%1 is required.", TextSuffixes.tsNone, Name)
                                    Return False
                                End If
                                Name = lblEndDate.Text.Replace(":", "")
                                ' A blank end date is an error only for ReducingBalance,
                                ' RemainingLife, RegressiveD and RemainLifeD, so other methods
                                ' may leave it empty.
                                If tjdatDepEnd(i).Value Is System.DBNull.Value Then
                                    If .SelectedValue = mDepMethods.ReducingBalance Or _
                                        .SelectedValue = mDepMethods.RemainingLife Or _
                                            .SelectedValue = mDepMethods.RegressiveD Or _
                                                    .SelectedValue = mDepMethods.RemainLifeD Then
                                        If c1tabData.SelectedIndex > 0 Then c1tabData.SelectedIndex = 0
                                        tjdatDepEnd(i).Focus()
                                        Msg = LGS("msgFieldReqd", "%1 is required.", TextSuffixes.tsNone, Name)
                                        Return False
                                    End If
                                ElseIf tjdatDepEnd(i).Value < tjdatDepStart(i).Value Then
                                    If c1tabData.SelectedIndex > 0 Then c1tabData.SelectedIndex = 0
                                    tjdatDepEnd(i).Focus()
                                    Msg = LGS("msgInvDateTooEarly", "%1 cannot be earlier than %2.", _
                                        TextSuffixes.tsNone, Name, lblStartDate.Text.Replace(":", ""))
                                    Return False
                                End If
                            End If
                        End If
                    Else
                        ' A method must be chosen when depreciation is enabled; Name still
                        ' holds the Method caption here.
                        If c1tabData.SelectedIndex > 0 Then c1tabData.SelectedIndex = 0
                        .Focus()
                        Msg = LGS("msgFieldReqd", "%1 is required.", TextSuffixes.tsNone, Name)
                        Return False
                    End If
                End With
            Next
        End If

        ' Related ledger pairs 1 and 2 live on tab 1: a pair is checked only when its ledger
        ' is chosen, and then the ledger must validate and the related asset must be both
        ' present and valid.
        For i As Integer = 1 To 2
            If tjcboRelatedLedger(i).SelectedValue IsNot Nothing Then
                Name = lblLedger.Text.Replace(":", "")
                With tjcboRelatedLedger(i)
                    If Not .FMAValidated Then
                        If c1tabData.SelectedIndex <> 1 Then c1tabData.SelectedIndex = 1
                        .Focus()
                        Msg = LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsNone, Name)
                        Return False
                    End If
                End With
                ' The related asset reuses the Asset caption for its messages.
                Name = lblAsset.Text.Replace(":", "")
                With tjtxtRelatedAsset(i)
                    If .Text.Length = 0 Then
                        If c1tabData.SelectedIndex <> 1 Then c1tabData.SelectedIndex = 1
                        .Focus()
                        Msg = LGS("msgFieldReqd", "%1 is required.", TextSuffixes.tsNone, Name)
                        Return False
                    ElseIf Not .FMAValidated Then
                        If c1tabData.SelectedIndex <> 1 Then c1tabData.SelectedIndex = 1
                        .Focus()
                        Msg = LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsNone, Name)
                        Return False
                    End If
                End With
            End If
        Next

        ' Flexible fields are validated only when panel 3, the one for tab 2, is showing, and
        ' FAFlexible.ValidData fills Msg itself.
        If mpnlData(3).Visible AndAlso Not FAFlexible.ValidData(Msg) Then
            If c1tabData.SelectedIndex < 2 Then c1tabData.SelectedIndex = 2
            FAFlexible.Focus()
            Return False
        ElseIf CCMsg.Length = 0 OrElse MsgBoxTJ(CCMsg, MessageBoxButtons.YesNo, _
                MessageBoxIcon.Exclamation, Me.Title) <> DialogResult.Yes Then
            ' Reached when there is no cost-centre warning or the user answers anything but
            ' Yes to it; a Yes means a cost centre is wanted and leads to the final Else.
            If mClass.Depreciation Then
                Dim DTax As Object
                For i As Integer = 1 To 1
                    With tjcboDepMethod(i)
                        DTax = .SelectedValue
                        ' An empty method is treated as NoDepreciation, so the comparison
                        ' below skips the set.
                        If DTax Is Nothing Then DTax = mDepMethods.NoDepreciation
                        If DTax > mDepMethods.NoDepreciation Then
                            ' Only year parts are compared: with acquisition in year Y, a
                            ' start in Y-2 warns while one in Y-1 does not. Cancel switches to
                            ' tab 1, focuses the start date and returns False; OK carries on.
                            If DatePart("yyyy", tjdatDepStart(i).Value) < _
                                DatePart("yyyy", tjdatAcquisition.Value) - 1 Then
                                If MsgBoxTJ(LGS("MsgStartEarlierAcqn", _
                                    "Warning: Start Date much earlier than Acqn. Date"), MessageBoxButtons.OKCancel, _
                                        MessageBoxIcon.Exclamation, Me.Title) = DialogResult.Cancel Then
                                    If c1tabData.SelectedIndex <> 1 Then c1tabData.SelectedIndex = 1
                                    tjdatDepStart(i).Focus()
                                    Return False
                                End If
                            End If
                            ' Mid picks the letter for set i, giving DEP_DATE_A for set 1, and
                            ' the stored original value goes through DateFromFMA before the
                            ' IsDate test.
                            Val = mClass.GetOrigValue("DEP_DATE_" & Mid("ABC", i, 1))
                            Val = DateFromFMA(Val)
                            If IsDate(Val) Then
                                ' With a previous depreciation date, a start year more than
                                ' two past it warns, so last year Y and a start in Y+3 warns.
                                ' Without one, the same two-year margin is measured from the
                                ' acquisition year instead.
                                If DatePart("yyyy", tjdatDepStart(i).Value) > _
                                    DatePart("yyyy", CDate(Val)) + 2 Then
                                    If MsgBoxTJ(LGS("MsgStartLaterLastDep", "Warning: Start Date much later than last depreciation", TextSuffixes.tsNone), _
                                            MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation, Me.Title) = DialogResult.Cancel Then
                                        If c1tabData.SelectedIndex <> 1 Then c1tabData.SelectedIndex = 1
                                        tjdatDepStart(i).Focus()
                                        Return False
                                    End If
                                End If
                            ElseIf DatePart("yyyy", tjdatDepStart(i).Value) > _
                                DatePart("yyyy", tjdatAcquisition.Value) + 2 Then
                                If MsgBoxTJ(LGS("MsgStartLaterAcqn", "Warning: Start Date much later than Acqn. Date"), _
                                    MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation, Me.Title) = DialogResult.Cancel Then
                                    If c1tabData.SelectedIndex <> 1 Then c1tabData.SelectedIndex = 1
                                    tjdatDepStart(i).Focus()
                                    Return False
                                End If
                            End If
                        End If
                    End With
                Next
            End If
            ' Every hard check passed and every warning was accepted.
            Return True
        Else
            ' The user answered Yes to the cost-centre prompt, so focus returns to that field
            ' and the save is stopped without setting Msg.
            tjtxtCostCentre.Focus()
            Return False
        End If

    End Function

#End Region

End Class
