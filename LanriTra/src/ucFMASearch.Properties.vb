Partial Public Class ucFMASearch
    Inherits System.Windows.Forms.UserControl

#Region "Variables"
    'store preferences in the registration database
    Const Registry_Key As String = "HKEY_CURRENT_USER\SOFTWARE\TJ Systems\FMA Apps\Searches\Search "

#End Region

    Friend Property AutoSearchNow() As Boolean
        Get
            Return mblnAutoSearchNow
        End Get
        Set(ByVal Value As Boolean)
            mblnAutoSearchNow = Value
        End Set
    End Property

    Friend Property IsCalledFromFMA() As Boolean
        Get
            Return mblnIsCalledFromFMA
        End Get
        Set(ByVal Value As Boolean)
            mblnIsCalledFromFMA = Value
        End Set
    End Property

    Friend Property MultiSelect() As Boolean
        Get
            Return mblnAllowMultiSelect
        End Get
        Set(ByVal Value As Boolean)
            mblnAllowMultiSelect = Value
        End Set
    End Property

    Friend ReadOnly Property ExpandedHeight() As Integer
        Get
            ' Sized to show eleven grid rows: a first row displayed 20 pixels high gives 220.
            Return ((fgData.Rows(0).HeightDisplay) * 11)
        End Get
    End Property

    Friend ReadOnly Property RegistryKey() As String
        Get
            ' The search type is appended to the base key, then CalledFrom, so each search type
            ' and caller keeps separate settings; it uses mSearchType, not mSubSearchType.
            Return Registry_Key & mSearchType & CalledFrom
        End Get
    End Property

    Friend Property AssetLedger() As String
        Get
            Return mstrAssetLedger
        End Get
        Set(ByVal Value As String)
            mstrAssetLedger = Value
        End Set
    End Property

    Friend Property Company() As String
        Get
            Return mstrCompany
        End Get
        Set(ByVal Value As String)
            mstrCompany = Value
            ' GetCharTrans runs each time a company is assigned, after the new value has been
            ' stored.
            Call GetCharTrans("", False)
        End Set
    End Property

    Friend Property SubLedgersAllowed() As String
        Get
            Return mstrSubLedgersAllowed
        End Get
        Set(ByVal Value As String)
            mstrSubLedgersAllowed = Value
        End Set
    End Property

    Friend Property SearchMode() As SearchModes
        Get
            Return mSearchMode
        End Get
        Set(ByVal Value As SearchModes)
            mSearchMode = Value
        End Set
    End Property

    Friend Property SearchString() As String
        Get
            ' Not backed by a field: reads and writes the search text box directly, so assigning
            ' it also changes what the user sees.
            Return tjtxtSearchString.Text
        End Get
        Set(ByVal Value As String)
            tjtxtSearchString.Text = Value
        End Set
    End Property

    Friend Property CalledFrom() As String
        Get
            Return mstrCalledFrom
        End Get
        Set(ByVal Value As String)
            mstrCalledFrom = Value
        End Set
    End Property

    Friend Property SearchType() As SearchTypes
        Get
            Return mSearchType
        End Get
        Set(ByVal Value As SearchTypes)

            ' The comment's "not zero" is a test on the stored type, not on Value: a non-zero
            ' current type is replaced, otherwise Value goes to mSubSearchType and mSearchType
            ' keeps its value.
            If mSearchType Then 'not zero (is zero for subledgers)
                mSearchType = Value
            Else
                mSubSearchType = Value
            End If

            ' Stays 0 for the account, subledger and nominal cases, which do their own layout; 1
            ' selects the shared free-code layout and 2 the fixed-asset layout after the Select.
            Dim intControlWidth As Short

            Select Case Value 'adjust the panels
                Case SearchTypes.SEARCH_TYPE_ACCOUNT
                    With pnlAccount_All
                        .SetBounds(.Left, 10, .Width, .Height)
                        .Visible = True
                    End With
                    ' The account panel loads options under SEARCH_TYPE_NONE rather than under its
                    ' own type.
                    Call RegLoadOptions(SearchTypes.SEARCH_TYPE_NONE)
                    Text = LGS("litFMASearchAccount", "FMA Account Search")

                Case SearchTypes.SEARCH_TYPE_SUBLEDGERACCOUNT, SearchTypes.SEARCH_TYPE_SUBLEDGER_DEBTORS, SearchTypes.SEARCH_TYPE_SUBLEDGER_CREDITORS
                    ' When the stored type is SEARCH_TYPE_NONE, the ledger panel goes directly
                    ' under pnlAccount_All; otherwise the title is set and the panel stays where
                    ' it is.
                    If mSearchType = SearchTypes.SEARCH_TYPE_NONE Then 'called from global search
                        With pnlAccountLedgers
                            .SetBounds(.Left, pnlAccount_All.Top + pnlAccount_All.Height, .Width, .Height)
                            .Visible = True
                        End With
                    Else
                        If mSearchType = SearchTypes.SEARCH_TYPE_SUBLEDGERACCOUNT Then
                            Text = LGS("litFMASearchAccountSubledger", "FMA Subledger Account Search")
                        ElseIf mSearchType = SearchTypes.SEARCH_TYPE_SUBLEDGER_CREDITORS Then
                            Text = LGS("litFMASearchAccountCreditorSubledger", "FMA Subledger Creditor Account Search")
                        ElseIf mSearchType = SearchTypes.SEARCH_TYPE_SUBLEDGER_DEBTORS Then
                            Text = LGS("litFMASearchAccountDebtorSubledger", "FMA Subledger Debtor Account Search")
                        End If
                        With pnlAccountLedgers
                            .SetBounds(.Left, .Top, .Width, .Height)
                            .Visible = True
                        End With
                    End If

                    ' Each panel below is placed at the bottom of the one above, so the order of
                    ' these blocks matters: a ledger panel at top 40 and 30 high puts pnlStatus at
                    ' 70.
                    With pnlStatus
                        .SetBounds(.Left, pnlAccountLedgers.Top + pnlAccountLedgers.Height, .Width, .Height)
                    End With

                    With pnlAccountSearchRange
                        ' Sits 6 pixels below the status panel, leaving room for the separator
                        ' line drawn at the status panel's bottom edge.
                        .SetBounds(.Left, pnlStatus.Top + pnlStatus.Height + 6, .Width, .Height)
                        .Visible = True
                        pnlLineSeparator.SetBounds(0, pnlStatus.Top + pnlStatus.Height, pnlLineSeparator.Width, pnlLineSeparator.Height)
                        pnlLineSeparator.Visible = True
                    End With

                    With pnlSearchString
                        .SetBounds(.Left, pnlAccountSearchRange.Top + pnlAccountSearchRange.Height, .Width, .Height)
                    End With

                    lblSearchString.Text = LGS("cmdlblFor", "&For", TextSuffixes.tsColon)

                    With pnlAccountSubLedgerPCodePhone
                        .SetBounds(.Left, pnlSearchString.Top + pnlSearchString.Height, .Width, .Height)
                        .Visible = True
                    End With

                    With pnlSearch
                        ' pnlSearch is stretched to enclose the last visible panel plus 3 pixels,
                        ' so the grid placed later starts below it.
                        .SetBounds(.Left, .Top, .Width, pnlAccountSubLedgerPCodePhone.Top + pnlAccountSubLedgerPCodePhone.Height + 3)
                    End With

                    ' Options are loaded before the checkbox rules below, so those rules are the
                    ' last to set the checkboxes.
                    Call RegLoadOptions(Value)

                    ' Or mixes a Boolean with the length, so this is true for any type other than
                    ' a general subledger account search, or whenever SubLedgersAllowed is not
                    ' empty; then the creditors and debtors boxes are locked, and the one matching
                    ' a debtor or creditor search is ticked.
                    If Value <> SearchTypes.SEARCH_TYPE_SUBLEDGERACCOUNT Or Len(mstrSubLedgersAllowed) Then
                        chkAccountCreditors.Enabled = False
                        chkAccountDebtors.Enabled = False

                        If Value = SearchTypes.SEARCH_TYPE_SUBLEDGER_DEBTORS Then
                            chkAccountDebtors.CheckState = CheckState.Checked
                        ElseIf Value = SearchTypes.SEARCH_TYPE_SUBLEDGER_CREDITORS Then
                            chkAccountCreditors.CheckState = CheckState.Checked
                        End If
                    End If

                    ' The helper is given the ledger panel and its first ledger checkbox, and the
                    ' loop then addresses ledgers by number 1 to 9.
                    Dim clsNewControl As New clsControls

                    clsNewControl.Container = pnlAccountLedgers
                    clsNewControl.Control = chkAccountLedger_1

                    'the fma nominal subledgers 3a and 3b behave exactly the same as
                    'the other subledgers 1 and 2, so they keep their user-defined
                    'subledger titles instead of being forced to 'creditors' and 'debtors'

                    Dim intLoop As Integer

                    For intLoop = 1 To 9
                        ' A ledger is disabled and cleared if the company has it unused, or if a
                        ' creditor or debtor search meets a ledger of another type.
                        If FMALedgerType(intLoop, Company) = LedgerTypes.LEDGER_TYPE_UNUSED _
                            Or (Value = SearchTypes.SEARCH_TYPE_SUBLEDGER_CREDITORS _
                            And (Not FMALedgerType(intLoop, Company) = LedgerTypes.LEDGER_TYPE_CREDITORS)) _
                            Or (Value = SearchTypes.SEARCH_TYPE_SUBLEDGER_DEBTORS _
                            And (Not FMALedgerType(intLoop, Company) = LedgerTypes.LEDGER_TYPE_DEBTORS)) Then

                            clsNewControl.Enabled(intLoop, False)
                            clsNewControl.Checked(intLoop, False)
                        Else
                            ' With an allow-list such as "13", ledgers 1 and 3 are ticked and stay
                            ' enabled while the others are disabled; with "2", ledger 2 is ticked
                            ' and disabled so it cannot be cleared.
                            If Len(mstrSubLedgersAllowed) Then
                                If InStr(mstrSubLedgersAllowed, CStr(intLoop)) = 0 Then
                                    clsNewControl.Enabled(intLoop, False)
                                    clsNewControl.Checked(intLoop, False)
                                Else
                                    clsNewControl.Checked(intLoop, True)
                                    If Len(mstrSubLedgersAllowed) = 1 Then
                                        clsNewControl.Enabled(intLoop, False)
                                    End If
                                End If
                            Else
                                ' With no allow-list, debtor and creditor searches tick every
                                ' matching ledger, while a general subledger account search leaves
                                ' the ticks as they were.
                                If Not Value = SearchTypes.SEARCH_TYPE_SUBLEDGERACCOUNT Then
                                    clsNewControl.Checked(intLoop, True)
                                End If
                            End If
                        End If
                    Next

                Case SearchTypes.SEARCH_TYPE_NOMINALACCOUNT
                    ' In a global search the subledger panels from an earlier subledger type are
                    ' hidden, and the search string moves up under pnlAccount_All.
                    If mSearchType = SearchTypes.SEARCH_TYPE_NONE Then
                        If pnlAccountLedgers.Visible Then
                            pnlAccountLedgers.Visible = False
                            pnlAccountSearchRange.Visible = False
                            pnlAccountSubLedgerPCodePhone.Visible = False
                        End If

                        With pnlSearchString
                            .SetBounds(.Left, pnlAccount_All.Top + pnlAccount_All.Height, .Width, .Height)
                        End With
                    Else
                        Text = LGS("litFMASearchAccountNominal", "FMA Nominal Account Search")

                        With pnlSearchString
                            .SetBounds(.Left, 10, .Width, .Height)
                        End With
                    End If

                    With pnlStatus
                        .SetBounds(.Left, pnlSearchString.Top + pnlSearchString.Height, .Width, .Height)
                    End With

                    With pnlSearch
                        .SetBounds(.Left, .Top, .Width, pnlStatus.Top + pnlStatus.Height + 3)
                    End With

                    lblSearchString.Text = LGS("cmdlblSearchFor", "Search &for", TextSuffixes.tsColon)
                    Call RegLoadOptions(Value)
                Case SearchTypes.SEARCH_TYPE_COSTCENTRE
                    Text = LGS("litFMASearchCostCentre", "FMA Cost Centre Search")
                    'using free code for costcentre/project searches
                    intControlWidth = 1
                Case SearchTypes.SEARCH_TYPE_PROJECT
                    Text = LGS("litFMASearchProject", "FMA Project Search")
                    'using free code for costcentre/project searches
                    intControlWidth = 1
                Case SearchTypes.SEARCH_TYPE_ACODE
                    Text = LGS("litFMASearchACode", "FMA A-Code Search")
                    'using free code for costcentre/project searches
                    intControlWidth = 1
                Case SearchTypes.SEARCH_TYPE_FIXEDASSETCODE12
                    Text = LGS("litFMASearchFixedAsset", "FMA Fixed Asset Search")
                    intControlWidth = 2
                Case SearchTypes.SEARCH_TYPE_FIXEDASSETCODE9
                    Text = LGS("litFMASearchFixedAsset", "FMA Fixed Asset Search")
                    ' The asset ledger is shown read-only, so the user cannot change which ledger
                    ' a nine-character asset search uses.
                    With tjtxtAssLedger
                        .Top = lblAssLedger.Top
                        .Text = AssetLedger
                        .ReadOnly = True
                    End With
                    Call PopulateAssetLedgerDescription()
                    intControlWidth = 2
            End Select

            ' Free-code layout: search string at the top, status under it, and pnlSearch sized to
            ' end 3 pixels below the status panel.
            If intControlWidth = 1 Then 'free search
                With pnlSearchString
                    .SetBounds(.Left, 10, .Width, .Height)
                End With

                With pnlStatus
                    .SetBounds(.Left, pnlSearchString.Top + pnlSearchString.Height, .Width, .Height)
                End With

                With pnlSearch
                    .SetBounds(.Left, .Top, .Width, pnlStatus.Top + pnlStatus.Height + 3)
                End With

                lblSearchString.Text = LGS("cmdlblSearchFor", "Search &for", TextSuffixes.tsColon)
                Call RegLoadOptions(SearchTypes.SEARCH_TYPE_NONE)

            ElseIf intControlWidth = 2 Then 'fixed asset (9 or 12)
                ' Fixed-asset layout: the asset ledger panel goes first at top 10, and the search
                ' string and status panels stack under it.
                With pnlAssLedger
                    .SetBounds(.Left, 10, .Width, .Height)
                    .Visible = True
                End With

                With pnlSearchString
                    .SetBounds(.Left, pnlAssLedger.Top + pnlAssLedger.Height, .Width, .Height)
                End With

                With pnlStatus
                    .SetBounds(.Left, pnlSearchString.Top + pnlSearchString.Height, .Width, .Height)
                End With

                With pnlSearch
                    .SetBounds(.Left, .Top, .Width, pnlStatus.Top + pnlStatus.Height + 3)
                End With

                lblSearchString.Text = LGS("cmdlblSearchFor", "Search &for", TextSuffixes.tsColon)
                Call RegLoadOptions(SearchTypes.SEARCH_TYPE_NONE)

            End If

            With pnlGridContain
                'must stay beneath other controls as required height of the form
                'is altered during the expansion and contraction of a 'group' search from it's default size.

                If pnlSearch.Height < pnlButtons.Height Then
                    pnlSearch.Height = pnlButtons.Height
                End If
                .SetBounds(.Left, pnlSearch.Top + pnlSearch.Height + 10, .Width, .Height)

                ' Tells the host the new width and the grid's top so it can resize itself around
                ' the rearranged panels.
                RaiseEvent ResizeForm(747, .Top)
            End With

            ' Runs last so Find Now reflects the checkbox states set above.
            Call EnableFind()
        End Set
    End Property

    Private Sub EnableFind()

        Dim blnEnable As Boolean

        ' Subledger searches, including an account search whose sub-type is a subledger account,
        ' need the creditors or debtors box ticked; all other types can always search.
        If ((mSearchType = SearchTypes.SEARCH_TYPE_ACCOUNT) And (mSubSearchType = SearchTypes.SEARCH_TYPE_SUBLEDGERACCOUNT)) Or (mSearchType = SearchTypes.SEARCH_TYPE_SUBLEDGERACCOUNT) Or (mSearchType = SearchTypes.SEARCH_TYPE_SUBLEDGER_CREDITORS) Or (mSearchType = SearchTypes.SEARCH_TYPE_SUBLEDGER_DEBTORS) Then
            ' Only the creditors and debtors boxes count; the numbered ledger checkboxes do not
            ' change this result.
            blnEnable = (chkAccountCreditors.Checked) Or (chkAccountDebtors.Checked)
        Else
            blnEnable = True
        End If

        btnFindNow.Enabled = blnEnable

    End Sub

    Friend Sub Activated()
        ' Focus moves only while the search box is visible; if its text is empty, the first filled
        ' box among postcode, VAT registration and phone gets focus instead.
        If tjtxtSearchString.Visible Then
            Dim tjControl As ucTJTextBox
            tjControl = tjtxtSearchString

            If Len(tjtxtSearchString.Text) = 0 Then
                If Len(tjtxtAccountPostcode.Text) > 0 Then
                    tjControl = tjtxtAccountPostcode
                ElseIf Len(tjtxtVATReg.Text) > 0 Then
                    tjControl = tjtxtVATReg
                ElseIf Len(tjtxtAccountPhone.Text) > 0 Then
                    tjControl = tjtxtAccountPhone
                End If
            End If

            tjControl.SetFocus()

            If AutoSearchNow Then
                ' The flag is cleared before the search runs, so an automatic search happens at
                ' most once per request.
                AutoSearchNow = False
                Call btnFindNow_Click(Me, Nothing)
            End If
        End If
    End Sub

    Private Sub btnNewSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewSearch.Click

        'save the positions of the columns for the next time the user searches
        Call RegSaveColumns()

        RaiseEvent StatusInfo("")

        pnlGridContain.Visible = False

        tjtxtSearchString.Text = ""

        ' The range and the postcode, VAT and phone boxes are only reset for subledger searches,
        ' either directly or as an account search's sub-type.
        If (SearchTypeIsSubledger(mSearchType)) Or ((mSearchType = SearchTypes.SEARCH_TYPE_ACCOUNT) And SearchTypeIsSubledger(mSubSearchType)) Then
            optAccountSearchWithin_0.Checked = True
            tjtxtAccountPostcode.Text = ""
            tjtxtVATReg.Text = ""
            tjtxtAccountPhone.Text = ""
        End If

        Call AutoSetFocus()

        ' Raised after the fields are cleared and focus has been set, so the host sees the blank
        ' form.
        RaiseEvent NewSearchClicked()

    End Sub

End Class
