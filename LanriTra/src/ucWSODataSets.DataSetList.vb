Imports C1.Win.C1FlexGrid

Partial Public Class ucWSODataSets
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Casts the parent to ucFMAWSO, so any other parent type makes the CType fail. Then sets the
    ''' header text of both grids and the menu captions, and adjusts the grids for balances mode.
    ''' </summary>
    Public Sub Initialise(ByVal Parent As Object)

        ' Save the passing parent form object

        mParent = CType(Parent, ucFMAWSO)

        With fgDataSets
            .Rows(0).Height = 28
            .Rows(0).Item(0) = LGS("litFMAData", "FMA Data")
            ' In balances mode the data-set grid draws no tree lines and both grids lose their
            ' context menu.
            If mParent.ForBalances Then .Tree.Style = TreeStyleFlags.None
            If mParent.ForBalances Then .ContextMenuStrip = Nothing
        End With

        With fgDataItems
            .Rows(0).Height = 28
            .Rows(0).Item(0) = LGS("litSetDataItems", "This Set comprises these Data Items")
            If mParent.ForBalances Then .ContextMenuStrip = Nothing
        End With

        mnuOpenProfile.Text = LGS("litOpenProfile", "Open Profile")
        mnuSaveProfile.Text = LGS("litSaveProfile", "Save Profile")
        mnuSaveProfileAs.Text = LGS("litSaveProfileAs", "Save Profile As", TextSuffixes.tsEllipsis)
    End Sub

    ''' <summary>
    ''' Builds the data-set list as group headers, each followed by its permitted sets. In balances
    ''' mode only the Company Balances group is built.
    ''' </summary>
    Public Sub LoadDataSets()

        ' Runs before any row is added, ahead of the IsAllowed checks made in LoadSubSets.
        SetRestrictions()

        If Not mParent.ForBalances Then
            AddItem(LGS(FMA_101, "Corporate Master Data"), 0)
            LoadSubSets(FMA_101)
        End If

        AddItem(LGS(FMA_105, "Company Balances"), 0)
        LoadSubSets(FMA_105)

        If Not mParent.ForBalances Then

            AddItem(LGS(FMA_103, "Debtor Subledgers"), 0)
            LoadSubSets(FMA_103)

            AddItem(LGS(FMA_104, "Creditor Subledgers"), 0)
            LoadSubSets(FMA_104)

            AddItem(LGS(FMA_107, "Fixed Assets"), 0)
            LoadSubSets(FMA_107)

            ' Row 0 is the fixed caption row, so a count above 1 means at least one group
            ' survived. Row 1 is then that group's header.
            CloseUp(-1)

            If fgDataSets.Rows.Count > 1 Then
                fgDataSets.Row = 1
            End If

        Else

            If fgDataSets.Rows.Count > 1 Then
                fgDataSets.Row = 1
                ' Balances mode has only one group, so its header row is kept but hidden with zero
                ' height. Only its data sets stay visible.
                fgDataSets.Rows(1).Height = 0 ' Make the single entry invisible
            End If

        End If


    End Sub

    ''' <summary>
    ''' Adds the data-set rows for one group header id. Each set needs both the module code (such as
    ''' "NL") and that set's own code (such as "NL2"). For DR, CR and FA the module check is in the
    ''' outer condition.
    ''' </summary>
    Private Sub LoadSubSets(ByVal UserData As Integer)
        If UserData = FMA_101 Then
            If IsAllowed("CM") And IsAllowed("CM1") Then AddItem(LGS(FMA_150, "FMA Company Master Data"), FMA_150)
            If IsAllowed("NL") And IsAllowed("NL1") Then AddItem(LGS(FMA_200, "Nominal Account Master Data"), FMA_200)

            If IsAllowed("CC") And IsAllowed("CC1") Then AddItem(LGS(FMA_450, "Cost Centre Master Data"), FMA_450)
            If IsAllowed("PR") And IsAllowed("PR1") Then AddItem(LGS(FMA_454, "Project Master Data"), FMA_454)
            If IsAllowed("AA") And IsAllowed("AA1") Then AddItem(LGS(FMA_457, "A-code Master Data"), FMA_457)
        End If

        If UserData = FMA_105 Then
            ' The label is looked up with key 205, but the row's value is FMA_201, and
            ' LoadDataItems dispatches on that value.
            If IsAllowed("NL") And IsAllowed("NL2") Then AddItem(LGS(205, "Nominal Account Balances"), FMA_201)

            If IsAllowed("CC") And IsAllowed("CC3") Then AddItem(LGS(FMA_452, "Cost Centre/Account Balances"), FMA_452)
            If IsAllowed("PR") And IsAllowed("PR3") Then AddItem(LGS(FMA_456, "Project/Account Balances"), FMA_456)
            If IsAllowed("CC") And IsAllowed("CC4") Then AddItem(LGS(FMA_453, "Cost Centre/Project/Account Balances"), FMA_453)
            If IsAllowed("AA") And IsAllowed("AA3") Then AddItem(LGS(FMA_459, "A-code/Account Balances"), FMA_459)
        End If

        If UserData = FMA_103 And IsAllowed("DR") Then
            If IsAllowed("DR1") Then AddItem(LGS(FMA_300, "Debtor Account Master Data"), FMA_300)
            If IsAllowed("DR2") Then AddItem(LGS(FMA_301, "Debtor Account Balances"), FMA_301)
            If IsAllowed("DR3") Then AddItem(LGS(FMA_303, "Debtor Account Open Items"), FMA_303)
            If IsAllowed("DR4") Then AddItem(LGS(FMA_304, "Debtor Account Matched Items"), FMA_304)
        End If

        If UserData = FMA_104 And IsAllowed("CR") Then
            If IsAllowed("CR1") Then AddItem(LGS(FMA_350, "Creditor Account Master Data"), FMA_350)
            If IsAllowed("CR2") Then AddItem(LGS(FMA_351, "Creditor Account Balances"), FMA_351)
            If IsAllowed("CR3") Then AddItem(LGS(FMA_353, "Creditor Account Open Items"), FMA_353)
            If IsAllowed("CR4") Then AddItem(LGS(FMA_354, "Creditor Unapproved Invoices"), FMA_354)
            If IsAllowed("CR5") Then AddItem(LGS(FMA_355, "Creditor Account Matched Items"), FMA_355)
        End If

        If UserData = FMA_107 And IsAllowed("FA") Then

            If IsAllowed("FA1") Then AddItem(LGS(FMA_500, "Fixed Asset Master Data"), FMA_500)
            If IsAllowed("FA1") Then AddItem(LGS(FMA_503, "Fixed Asset Master Data (including Notes)"), FMA_503)
            ' The variant with additional data is offered only when the parent reports the extra
            ' columns available, and FA1 is allowed.
            If mParent.FixedAssetAdditionalColumnsAvailable() AndAlso IsAllowed("FA1") Then AddItem(LGS(FMA_504, "Fixed Asset Master Data (including Notes & Additional Data)"), FMA_504)
            If IsAllowed("FA2") Then AddItem(LGS(FMA_501, "Fixed Asset Balances"), FMA_501)
            If IsAllowed("FA3") Then AddItem(LGS(FMA_502, "Fixed Asset History"), FMA_502)

        End If

        With fgDataSets
            ' If the last row still has value 0, it is the header just added with no permitted set
            ' under it, so that row is removed. Example: with "DR" denied, the Debtor Subledgers
            ' header is dropped and no empty group is shown.
            If .Rows.Item(.Rows.Count - 1).UserData = 0 Then .RemoveItem()
        End With

    End Sub

    ''' <summary>
    ''' Loads the data items for the chosen set and resets the parent's editing state. A value of 0,
    ''' a group header, matches no Case. Nothing loads, the items grid and Next button are disabled,
    ''' and the prompt status is shown instead.
    ''' </summary>
    Private Sub LoadDataItems(ByVal UserData As Integer, ByVal DataSet As String)

        ' ReDim to 0 leaves one slot. The status line later reports UBound as the item count, so
        ' slot 0 is not counted.
        ReDim mParent.mItems(0) ' Remove all items

        mParent.DataSetId = UserData
        mParent.DataSetName = DataSet

        ReDim mParent.mAdditionalItems(0)
        mParent.AdditionalItemsCount = 0
        ' Only FMA_504 turns on the additional columns. FMA_503 and FMA_504 both load master data
        ' with notes (True).
        mParent.ShowAdditionalColumns = UserData = FMA_504


        With mParent
            .tjfgSort.Clear()
            .tjfgColumns(0).Clear()
            .tjfgColumns(1).Clear()
            With fgDataItems
                ' Redraw stays off while the loaders add rows and is turned back on after loading.
                ' Setting Rows.Count to Rows.Fixed drops every data row but keeps the caption row.
                .Redraw = False
                .Rows.Count = .Rows.Fixed
            End With
        End With


        Select Case UserData
            Case FMA_150 : LoadCompanyMasterData()

            Case FMA_200 : LoadNominalAccountMasterData()
            Case FMA_201 : LoadNominalAccountBalances()

            Case FMA_300 : LoadDebtorAccountMasterData()
            Case FMA_301 : LoadDebtorAccountBalances()
            Case FMA_303 : LoadDebtorAccountOpenItems()
            Case FMA_304 : LoadDebtorAccountMatchedItems()

            Case FMA_350 : LoadCreditorAccountMasterData()
            Case FMA_351 : LoadCreditorAccountBalances()
            Case FMA_353 : LoadCreditorAccountOpenItems()
            Case FMA_354 : LoadCreditorUnapprovedInvoices()
            Case FMA_355 : LoadCreditorAccountMatchedItems()

            Case FMA_450 : LoadCostCentreMasterData()
            Case FMA_452 : LoadCostCentreBalances()
            Case FMA_453 : LoadCostCentreProjectBalances()
            Case FMA_454 : LoadProjectMasterData()
            Case FMA_456 : LoadProjectBalances()
            Case FMA_457 : LoadACodeMasterData()
            Case FMA_459 : LoadACodeBalances()

            Case FMA_500 : LoadFixedAssetMasterData(False)
            Case FMA_503 : LoadFixedAssetMasterData(True)
            Case FMA_504 : LoadFixedAssetMasterData(True)

            Case FMA_501 : LoadFixedAssetBalances()
            Case FMA_502 : LoadFixedAssetHistory()

        End Select

        ' Lets pending window messages run before the grid is redrawn.
        Call Application.DoEvents()

        With fgDataItems
            ' Row -1 clears the selection. ShowCell scrolls the first data row into view when any
            ' rows were loaded.
            .Row = -1
            .Redraw = True
            .Enabled = (UserData > 0)
            If .Rows.Count > 1 Then .ShowCell(1, 0)
        End With

        With mParent
            ' Profile and both filters are reset and ProfileChanged is cleared, so a newly chosen
            ' set starts as an unmodified profile.
            .mProfile.Reset()
            .tjfgFilters(1).Reset()
            .tjfgFilters(0).Reset()
            .ProfileChanged = False
            .btnNext.Enabled = (UserData > 0)

            If UserData = 0 Then
                If .ForBalances Then
                    .ChangeStatus(LGS("litOpenExistingWorkbook", "Open an existing Workbook to Update Balances or select one Data Set to create a new Workbook"))
                Else
                    .ChangeStatus(LGS("litOpenExistingProfile", "Open an existing Profile, or explore an FMA Data Group and select one Data Set; right click for a full list of options"))
                End If
                .ChangeTitle("")
                .HeaderStatus("")
            Else
                ' Example: a set named "Fixed Asset History" whose loader filled mItems up to
                ' index 12 shows "Fixed Asset History - 12 Data Items".
                .ChangeStatus(DataSet + " - " + CStr(UBound(mParent.mItems)) + " " + LGS("litDataItems", "Data Items"))
                If .ForBalances Then
                    .ChangeTitle(LGS("litDynamicBalances", "Dynamic Balances"))
                Else
                    .ChangeTitle(LGS("litNewProfile", "New Profile"))
                End If
                .HeaderStatus("")
            End If

        End With
    End Sub

End Class
