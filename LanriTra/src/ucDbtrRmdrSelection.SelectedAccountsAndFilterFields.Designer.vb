Partial Class ucDbtrRmdrSelection
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents pnlSelectedAccounts As System.Windows.Forms.Panel
    Friend WithEvents fgSelectedAccounts As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents txtAccount As System.Windows.Forms.TextBox
    Friend WithEvents btnRemoveAccount As System.Windows.Forms.Button
    Friend WithEvents tjlnAccountsVert As TJUI1.ucTJContlsLine
    Friend WithEvents tjlnAccountsSection As TJUI1.ucTJContlsLine
    Friend WithEvents lblSelectedAccounts As System.Windows.Forms.Label
    Friend WithEvents tjlnAccountFiltersVert As TJUI1.ucTJContlsLine
    Friend WithEvents tjlnAccountFilters As TJUI1.ucTJContlsLine
    Friend WithEvents lblAccountFilters As System.Windows.Forms.Label
    Friend WithEvents tjlnItemFilterVert As TJUI1.ucTJContlsLine
    Friend WithEvents tjlnItemFilters As TJUI1.ucTJContlsLine
    Friend WithEvents lblItemFilters As System.Windows.Forms.Label
    Friend WithEvents tjlnLettersGridTop As TJUI1.ucTJContlsLine
    Friend WithEvents tjlnLettersGridRight As TJUI1.ucTJContlsLine
    Friend WithEvents tjlnSelectedAccountsGridRight As TJUI1.ucTJContlsLine
    Friend WithEvents tjlnSelectedAccountsGrid As TJUI1.ucTJContlsLine
    Friend WithEvents tjlnFilterAccountGridRight As TJUI1.ucTJContlsLine
    Friend WithEvents tjlnFilterAccountGrid As TJUI1.ucTJContlsLine
    Friend WithEvents tjlnFilterAccountGridBase As TJUI1.ucTJContlsLine
    Friend WithEvents tjlnFilterAccountGridLeft As TJUI1.ucTJContlsLine
    Friend WithEvents c1cboLanguage4 As C1.Win.C1List.C1Combo
    Friend WithEvents c1cboLanguage3 As C1.Win.C1List.C1Combo
    Friend WithEvents c1cboLanguage2 As C1.Win.C1List.C1Combo
    Friend WithEvents c1cboLanguage1 As C1.Win.C1List.C1Combo
    Friend WithEvents c1cboLedger4 As C1.Win.C1List.C1Combo
    Friend WithEvents c1cboLedger3 As C1.Win.C1List.C1Combo
    Friend WithEvents c1cboLedger2 As C1.Win.C1List.C1Combo
    Friend WithEvents c1cboLedger1 As C1.Win.C1List.C1Combo
    Friend WithEvents c1cboCreditType4 As C1.Win.C1List.C1Combo
    Friend WithEvents c1cboCreditType3 As C1.Win.C1List.C1Combo
    Friend WithEvents c1cboCreditType2 As C1.Win.C1List.C1Combo
    Friend WithEvents c1cboCreditType1 As C1.Win.C1List.C1Combo
    Friend WithEvents c1cboSelectorB4 As C1.Win.C1List.C1Combo
    Friend WithEvents c1cboSelectorA4 As C1.Win.C1List.C1Combo
    Friend WithEvents c1cboAdminCode4 As C1.Win.C1List.C1Combo
    Friend WithEvents c1cboSelectorB3 As C1.Win.C1List.C1Combo
    Friend WithEvents c1cboSelectorA3 As C1.Win.C1List.C1Combo
    Friend WithEvents c1cboAdminCode3 As C1.Win.C1List.C1Combo
    Friend WithEvents c1cboReporting3 As C1.Win.C1List.C1Combo
End Class
