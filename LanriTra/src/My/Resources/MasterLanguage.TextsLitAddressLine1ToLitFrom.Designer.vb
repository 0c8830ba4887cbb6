Namespace My.Resources

    Partial Public Class MasterLanguage

        Public Shared ReadOnly Property litAddressLine1() As String
            Get
                Return ResourceManager.GetString("litAddressLine1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litAddRow() As String
            Get
                Return ResourceManager.GetString("litAddRow", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litAdminCode() As String
            Get
                Return ResourceManager.GetString("litAdminCode", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litAdvancedExport() As String
            Get
                Return ResourceManager.GetString("litAdvancedExport", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litAll() As String
            Get
                Return ResourceManager.GetString("litAll", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litAllocPct() As String
            Get
                Return ResourceManager.GetString("litAllocPct", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litAllowAccountsInCredit() As String
            Get
                Return ResourceManager.GetString("litAllowAccountsInCredit", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litAllowDocsEmailedAutomatically() As String
            Get
                Return ResourceManager.GetString("litAllowDocsEmailedAutomatically", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litAlternativeAccount() As String
            Get
                Return ResourceManager.GetString("litAlternativeAccount", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LitAmendments() As String
            Get
                Return ResourceManager.GetString("LitAmendments", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litAmendPeriod() As String
            Get
                Return ResourceManager.GetString("litAmendPeriod", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litAmendYear() As String
            Get
                Return ResourceManager.GetString("litAmendYear", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litAmerican() As String
            Get
                Return ResourceManager.GetString("litAmerican", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litAmount() As String
            Get
                Return ResourceManager.GetString("litAmount", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litAmountCreditAbbreviated() As String
            Get
                Return ResourceManager.GetString("litAmountCreditAbbreviated", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litAmountDebitAbbreviated() As String
            Get
                Return ResourceManager.GetString("litAmountDebitAbbreviated", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litAnalysisCode() As String
            Get
                Return ResourceManager.GetString("litAnalysisCode", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litAnalysisCodeMaster() As String
            Get
                Return ResourceManager.GetString("litAnalysisCodeMaster", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litAnalysisCodePolicies() As String
            Get
                Return ResourceManager.GetString("litAnalysisCodePolicies", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litAnalysisCodes() As String
            Get
                Return ResourceManager.GetString("litAnalysisCodes", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litAnalysisRuleException() As String
            Get
                Return ResourceManager.GetString("litAnalysisRuleException", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litAnalysisRuleForClass() As String
            Get
                Return ResourceManager.GetString("litAnalysisRuleForClass", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litAnd() As String
            Get
                Return ResourceManager.GetString("litAnd", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litAnyValidCurrency() As String
            Get
                Return ResourceManager.GetString("litAnyValidCurrency", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LitApplyruleforAccountClass() As String
            Get
                Return ResourceManager.GetString("LitApplyruleforAccountClass", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litAppNameLong() As String
            Get
                Return ResourceManager.GetString("litAppNameLong", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litAppProdName() As String
            Get
                Return ResourceManager.GetString("litAppProdName", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litApprovalLimit() As String
            Get
                Return ResourceManager.GetString("litApprovalLimit", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litApprovalPassword() As String
            Get
                Return ResourceManager.GetString("litApprovalPassword", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litApprovalTrack() As String
            Get
                Return ResourceManager.GetString("litApprovalTrack", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litApprover() As String
            Get
                Return ResourceManager.GetString("litApprover", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litAsAtDate() As String
            Get
                Return ResourceManager.GetString("litAsAtDate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litAssessmentDate() As String
            Get
                Return ResourceManager.GetString("litAssessmentDate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litAssessmentValue() As String
            Get
                Return ResourceManager.GetString("litAssessmentValue", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litAsset() As String
            Get
                Return ResourceManager.GetString("litAsset", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litAssetDescription() As String
            Get
                Return ResourceManager.GetString("litAssetDescription", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litAssetLedger() As String
            Get
                Return ResourceManager.GetString("litAssetLedger", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LitAssetMasterData() As String
            Get
                Return ResourceManager.GetString("LitAssetMasterData", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litAssetNumber() As String
            Get
                Return ResourceManager.GetString("litAssetNumber", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litAssetsMasterData() As String
            Get
                Return ResourceManager.GetString("litAssetsMasterData", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litAssetType() As String
            Get
                Return ResourceManager.GetString("litAssetType", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litAt() As String
            Get
                Return ResourceManager.GetString("litAt", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litAuthorisedUsers() As String
            Get
                Return ResourceManager.GetString("litAuthorisedUsers", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litAuto() As String
            Get
                Return ResourceManager.GetString("litAuto", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litAutoAllocations() As String
            Get
                Return ResourceManager.GetString("litAutoAllocations", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litAutoEmailing() As String
            Get
                Return ResourceManager.GetString("litAutoEmailing", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litAvailableForProcessing() As String
            Get
                Return ResourceManager.GetString("litAvailableForProcessing", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litAvailData() As String
            Get
                Return ResourceManager.GetString("litAvailData", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litBalance() As String
            Get
                Return ResourceManager.GetString("litBalance", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litBalancesUpdated() As String
            Get
                Return ResourceManager.GetString("litBalancesUpdated", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litBankCountry() As String
            Get
                Return ResourceManager.GetString("litBankCountry", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litBankDetails() As String
            Get
                Return ResourceManager.GetString("litBankDetails", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litBCUReporting() As String
            Get
                Return ResourceManager.GetString("litBCUReporting", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litBMUReporting() As String
            Get
                Return ResourceManager.GetString("litBMUReporting", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litBookDate() As String
            Get
                Return ResourceManager.GetString("litBookDate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litBookDateSplit() As String
            Get
                Return ResourceManager.GetString("litBookDateSplit", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litBookText() As String
            Get
                Return ResourceManager.GetString("litBookText", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litBudgetReportCode() As String
            Get
                Return ResourceManager.GetString("litBudgetReportCode", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litBuildingWorksheet() As String
            Get
                Return ResourceManager.GetString("litBuildingWorksheet", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litBusinessCoordination() As String
            Get
                Return ResourceManager.GetString("litBusinessCoordination", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litBusinessManagement() As String
            Get
                Return ResourceManager.GetString("litBusinessManagement", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litBuyer() As String
            Get
                Return ResourceManager.GetString("litBuyer", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litCalcAmount() As String
            Get
                Return ResourceManager.GetString("litCalcAmount", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litCancelConfirm() As String
            Get
                Return ResourceManager.GetString("litCancelConfirm", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litCapitalProject() As String
            Get
                Return ResourceManager.GetString("litCapitalProject", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litCertificate() As String
            Get
                Return ResourceManager.GetString("litCertificate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litCertificateReference() As String
            Get
                Return ResourceManager.GetString("litCertificateReference", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litChannel() As String
            Get
                Return ResourceManager.GetString("litChannel", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LitClosed() As String
            Get
                Return ResourceManager.GetString("LitClosed", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litCode() As String
            Get
                Return ResourceManager.GetString("litCode", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litColumns() As String
            Get
                Return ResourceManager.GetString("litColumns", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litComment() As String
            Get
                Return ResourceManager.GetString("litComment", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litComments() As String
            Get
                Return ResourceManager.GetString("litComments", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litCompany() As String
            Get
                Return ResourceManager.GetString("litCompany", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litCompanyAccessDenied() As String
            Get
                Return ResourceManager.GetString("litCompanyAccessDenied", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litCompanyHeader() As String
            Get
                Return ResourceManager.GetString("litCompanyHeader", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litCompanyLockedTo() As String
            Get
                Return ResourceManager.GetString("litCompanyLockedTo", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litCompanyOutsideGroup() As String
            Get
                Return ResourceManager.GetString("litCompanyOutsideGroup", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litCompanyRange() As String
            Get
                Return ResourceManager.GetString("litCompanyRange", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litConfirmPassword() As String
            Get
                Return ResourceManager.GetString("litConfirmPassword", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LitConstantACode() As String
            Get
                Return ResourceManager.GetString("LitConstantACode", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LitConstantCCAndProject() As String
            Get
                Return ResourceManager.GetString("LitConstantCCAndProject", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LitConstantCostCentre() As String
            Get
                Return ResourceManager.GetString("LitConstantCostCentre", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LitConstantFixedAsset() As String
            Get
                Return ResourceManager.GetString("LitConstantFixedAsset", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LitConstantProjectNumber() As String
            Get
                Return ResourceManager.GetString("LitConstantProjectNumber", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litContact() As String
            Get
                Return ResourceManager.GetString("litContact", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litContinueWithoutADocument() As String
            Get
                Return ResourceManager.GetString("litContinueWithoutADocument", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litContra() As String
            Get
                Return ResourceManager.GetString("litContra", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litContraAccount() As String
            Get
                Return ResourceManager.GetString("litContraAccount", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litContraName() As String
            Get
                Return ResourceManager.GetString("litContraName", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litControlParameters() As String
            Get
                Return ResourceManager.GetString("litControlParameters", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litCopyTo() As String
            Get
                Return ResourceManager.GetString("litCopyTo", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litCorrections() As String
            Get
                Return ResourceManager.GetString("litCorrections", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litCostCentre() As String
            Get
                Return ResourceManager.GetString("litCostCentre", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litCostCentreHeader() As String
            Get
                Return ResourceManager.GetString("litCostCentreHeader", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LitCostCentremandatory() As String
            Get
                Return ResourceManager.GetString("LitCostCentremandatory", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LitCostCentremandatoryProjectoptional() As String
            Get
                Return ResourceManager.GetString("LitCostCentremandatoryProjectoptional", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LitCostCentreoptional() As String
            Get
                Return ResourceManager.GetString("LitCostCentreoptional", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LitCostCentreoptionalProjectmandatory() As String
            Get
                Return ResourceManager.GetString("LitCostCentreoptionalProjectmandatory", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LitCostCentreorProject() As String
            Get
                Return ResourceManager.GetString("LitCostCentreorProject", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LitCostCentreProjectmandatory() As String
            Get
                Return ResourceManager.GetString("LitCostCentreProjectmandatory", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LitCostCentreProjectoptional() As String
            Get
                Return ResourceManager.GetString("LitCostCentreProjectoptional", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litCostCentreTitle() As String
            Get
                Return ResourceManager.GetString("litCostCentreTitle", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litCostCurrency() As String
            Get
                Return ResourceManager.GetString("litCostCurrency", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litCountry() As String
            Get
                Return ResourceManager.GetString("litCountry", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litCR() As String
            Get
                Return ResourceManager.GetString("litCR", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litCreateDocuments() As String
            Get
                Return ResourceManager.GetString("litCreateDocuments", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litCreatedOnAt() As String
            Get
                Return ResourceManager.GetString("litCreatedOnAt", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litCreateTemplate() As String
            Get
                Return ResourceManager.GetString("litCreateTemplate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litCredit() As String
            Get
                Return ResourceManager.GetString("litCredit", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litCreditInitial() As String
            Get
                Return ResourceManager.GetString("litCreditInitial", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litCreditItemsSelected() As String
            Get
                Return ResourceManager.GetString("litCreditItemsSelected", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litCreditLimit() As String
            Get
                Return ResourceManager.GetString("litCreditLimit", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litCreditNo() As String
            Get
                Return ResourceManager.GetString("litCreditNo", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litCreditNote() As String
            Get
                Return ResourceManager.GetString("litCreditNote", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litCreditNoteDate() As String
            Get
                Return ResourceManager.GetString("litCreditNoteDate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litCreditNoteDetails() As String
            Get
                Return ResourceManager.GetString("litCreditNoteDetails", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litCreditNoteHeader() As String
            Get
                Return ResourceManager.GetString("litCreditNoteHeader", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litCreditNoteNew() As String
            Get
                Return ResourceManager.GetString("litCreditNoteNew", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litCreditNotePostings() As String
            Get
                Return ResourceManager.GetString("litCreditNotePostings", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litCreditNoteUpper() As String
            Get
                Return ResourceManager.GetString("litCreditNoteUpper", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litCreditor() As String
            Get
                Return ResourceManager.GetString("litCreditor", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litCreditorInvoice() As String
            Get
                Return ResourceManager.GetString("litCreditorInvoice", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litCreditorInvoiceDocPath() As String
            Get
                Return ResourceManager.GetString("litCreditorInvoiceDocPath", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litCreditorInvoiceSelectDoc() As String
            Get
                Return ResourceManager.GetString("litCreditorInvoiceSelectDoc", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litCreditorName() As String
            Get
                Return ResourceManager.GetString("litCreditorName", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litCreditType() As String
            Get
                Return ResourceManager.GetString("litCreditType", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litCurrency() As String
            Get
                Return ResourceManager.GetString("litCurrency", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litCurrencyGross() As String
            Get
                Return ResourceManager.GetString("litCurrencyGross", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litCurrencyRate() As String
            Get
                Return ResourceManager.GetString("litCurrencyRate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litCurrencyShort() As String
            Get
                Return ResourceManager.GetString("litCurrencyShort", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litCurrent() As String
            Get
                Return ResourceManager.GetString("litCurrent", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litCustomer() As String
            Get
                Return ResourceManager.GetString("litCustomer", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litCustomerAccount() As String
            Get
                Return ResourceManager.GetString("litCustomerAccount", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litCustomerName() As String
            Get
                Return ResourceManager.GetString("litCustomerName", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litCustomerReference() As String
            Get
                Return ResourceManager.GetString("litCustomerReference", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litDataItems() As String
            Get
                Return ResourceManager.GetString("litDataItems", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litDate() As String
            Get
                Return ResourceManager.GetString("litDate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litDateAcquired() As String
            Get
                Return ResourceManager.GetString("litDateAcquired", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litDated() As String
            Get
                Return ResourceManager.GetString("litDated", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litDatePrefix() As String
            Get
                Return ResourceManager.GetString("litDatePrefix", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litDay() As String
            Get
                Return ResourceManager.GetString("litDay", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litDayOfPeriod() As String
            Get
                Return ResourceManager.GetString("litDayOfPeriod", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litDays() As String
            Get
                Return ResourceManager.GetString("litDays", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litDaysLate() As String
            Get
                Return ResourceManager.GetString("litDaysLate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litDaysSinceReminder() As String
            Get
                Return ResourceManager.GetString("litDaysSinceReminder", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litDeactivateRow() As String
            Get
                Return ResourceManager.GetString("litDeactivateRow", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litDebit() As String
            Get
                Return ResourceManager.GetString("litDebit", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litDebitInitial() As String
            Get
                Return ResourceManager.GetString("litDebitInitial", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litDebtor() As String
            Get
                Return ResourceManager.GetString("litDebtor", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litDebtorStatementsTitle() As String
            Get
                Return ResourceManager.GetString("litDebtorStatementsTitle", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LitDefaultACode() As String
            Get
                Return ResourceManager.GetString("LitDefaultACode", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LitDefaultCCAndProject() As String
            Get
                Return ResourceManager.GetString("LitDefaultCCAndProject", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LitDefaultCostCentre() As String
            Get
                Return ResourceManager.GetString("LitDefaultCostCentre", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LitDefaultFixedAsset() As String
            Get
                Return ResourceManager.GetString("LitDefaultFixedAsset", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LitDefaultProjectNumber() As String
            Get
                Return ResourceManager.GetString("LitDefaultProjectNumber", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litDefaultSelection() As String
            Get
                Return ResourceManager.GetString("litDefaultSelection", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litDeferredRevenueAbr() As String
            Get
                Return ResourceManager.GetString("litDeferredRevenueAbr", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litDefineFilters() As String
            Get
                Return ResourceManager.GetString("litDefineFilters", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litDelete() As String
            Get
                Return ResourceManager.GetString("litDelete", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litDeleteRow() As String
            Get
                Return ResourceManager.GetString("litDeleteRow", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LitDepnMeth0() As String
            Get
                Return ResourceManager.GetString("LitDepnMeth0", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LitDepnMeth1() As String
            Get
                Return ResourceManager.GetString("LitDepnMeth1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LitDepnMeth2() As String
            Get
                Return ResourceManager.GetString("LitDepnMeth2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LitDepnMeth3() As String
            Get
                Return ResourceManager.GetString("LitDepnMeth3", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LitDepnMeth4() As String
            Get
                Return ResourceManager.GetString("LitDepnMeth4", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LitDepnMeth5() As String
            Get
                Return ResourceManager.GetString("LitDepnMeth5", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LitDepnMeth6() As String
            Get
                Return ResourceManager.GetString("LitDepnMeth6", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litDepreciation() As String
            Get
                Return ResourceManager.GetString("litDepreciation", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litDepreciationChanged() As String
            Get
                Return ResourceManager.GetString("litDepreciationChanged", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LitDepreciationMethod0() As String
            Get
                Return ResourceManager.GetString("LitDepreciationMethod0", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LitDepreciationMethod1() As String
            Get
                Return ResourceManager.GetString("LitDepreciationMethod1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LitDepreciationMethod2() As String
            Get
                Return ResourceManager.GetString("LitDepreciationMethod2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LitDepreciationMethod3() As String
            Get
                Return ResourceManager.GetString("LitDepreciationMethod3", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LitDepreciationMethod4() As String
            Get
                Return ResourceManager.GetString("LitDepreciationMethod4", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LitDepreciationMethod5() As String
            Get
                Return ResourceManager.GetString("LitDepreciationMethod5", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LitDepreciationMethod6() As String
            Get
                Return ResourceManager.GetString("LitDepreciationMethod6", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litDescription() As String
            Get
                Return ResourceManager.GetString("litDescription", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litDespatchDate() As String
            Get
                Return ResourceManager.GetString("litDespatchDate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litDetails() As String
            Get
                Return ResourceManager.GetString("litDetails", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litDiff() As String
            Get
                Return ResourceManager.GetString("litDiff", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litDifferencePlusMinus() As String
            Get
                Return ResourceManager.GetString("litDifferencePlusMinus", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litDiscDateSplit() As String
            Get
                Return ResourceManager.GetString("litDiscDateSplit", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litDisposalMethod() As String
            Get
                Return ResourceManager.GetString("litDisposalMethod", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litDocumentsCreated() As String
            Get
                Return ResourceManager.GetString("litDocumentsCreated", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litDueDate() As String
            Get
                Return ResourceManager.GetString("litDueDate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litDueDateShort() As String
            Get
                Return ResourceManager.GetString("litDueDateShort", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litDueDateSplit() As String
            Get
                Return ResourceManager.GetString("litDueDateSplit", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litDutch() As String
            Get
                Return ResourceManager.GetString("litDutch", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litDynamicBalances() As String
            Get
                Return ResourceManager.GetString("litDynamicBalances", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litEC() As String
            Get
                Return ResourceManager.GetString("litEC", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litEmail() As String
            Get
                Return ResourceManager.GetString("litEmail", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litEmailed() As String
            Get
                Return ResourceManager.GetString("litEmailed", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litEmailMessage() As String
            Get
                Return ResourceManager.GetString("litEmailMessage", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litEmailSubject() As String
            Get
                Return ResourceManager.GetString("litEmailSubject", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litEmployeeCount() As String
            Get
                Return ResourceManager.GetString("litEmployeeCount", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litEndDate() As String
            Get
                Return ResourceManager.GetString("litEndDate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litEndOfPrecedingMonth() As String
            Get
                Return ResourceManager.GetString("litEndOfPrecedingMonth", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litEndPeriod() As String
            Get
                Return ResourceManager.GetString("litEndPeriod", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litEnglish() As String
            Get
                Return ResourceManager.GetString("litEnglish", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litEnquiry() As String
            Get
                Return ResourceManager.GetString("litEnquiry", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litEntryDate() As String
            Get
                Return ResourceManager.GetString("litEntryDate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litEntryDateHeader() As String
            Get
                Return ResourceManager.GetString("litEntryDateHeader", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litExcelWorksheets() As String
            Get
                Return ResourceManager.GetString("litExcelWorksheets", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litExclRecords() As String
            Get
                Return ResourceManager.GetString("litExclRecords", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litExpected() As String
            Get
                Return ResourceManager.GetString("litExpected", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litFax() As String
            Get
                Return ResourceManager.GetString("litFax", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litFileFolder() As String
            Get
                Return ResourceManager.GetString("litFileFolder", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litFileGeneration() As String
            Get
                Return ResourceManager.GetString("litFileGeneration", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litFiltFromTo() As String
            Get
                Return ResourceManager.GetString("litFiltFromTo", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litFiltInvalid() As String
            Get
                Return ResourceManager.GetString("litFiltInvalid", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litFiltToGEFrom() As String
            Get
                Return ResourceManager.GetString("litFiltToGEFrom", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litFind() As String
            Get
                Return ResourceManager.GetString("litFind", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litFindWhat() As String
            Get
                Return ResourceManager.GetString("litFindWhat", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litFixedAsset() As String
            Get
                Return ResourceManager.GetString("litFixedAsset", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LitFixedAssetsLedgercontrolaccount() As String
            Get
                Return ResourceManager.GetString("LitFixedAssetsLedgercontrolaccount", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litFMAApprover() As String
            Get
                Return ResourceManager.GetString("litFMAApprover", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litFMACompany() As String
            Get
                Return ResourceManager.GetString("litFMACompany", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litFMAData() As String
            Get
                Return ResourceManager.GetString("litFMAData", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litFMAExpenseAccruals() As String
            Get
                Return ResourceManager.GetString("litFMAExpenseAccruals", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litFMAFixedAssetImport() As String
            Get
                Return ResourceManager.GetString("litFMAFixedAssetImport", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LitFMAFixedAssets() As String
            Get
                Return ResourceManager.GetString("LitFMAFixedAssets", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LitFMAFixedAssetsEnq() As String
            Get
                Return ResourceManager.GetString("LitFMAFixedAssetsEnq", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litFMAInvoiceApprovalProcesses() As String
            Get
                Return ResourceManager.GetString("litFMAInvoiceApprovalProcesses", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litFMASalesInvoiceInterface() As String
            Get
                Return ResourceManager.GetString("litFMASalesInvoiceInterface", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litFMASalesInvoicing_Name() As String
            Get
                Return ResourceManager.GetString("litFMASalesInvoicing_Name", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litFMASearchAccount() As String
            Get
                Return ResourceManager.GetString("litFMASearchAccount", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litFMASearchAccountCreditorSubledger() As String
            Get
                Return ResourceManager.GetString("litFMASearchAccountCreditorSubledger", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litFMASearchAccountDebtorSubledger() As String
            Get
                Return ResourceManager.GetString("litFMASearchAccountDebtorSubledger", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litFMASearchAccountNominal() As String
            Get
                Return ResourceManager.GetString("litFMASearchAccountNominal", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litFMASearchAccountSubledger() As String
            Get
                Return ResourceManager.GetString("litFMASearchAccountSubledger", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litFMASearchACode() As String
            Get
                Return ResourceManager.GetString("litFMASearchACode", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litFMASearchCostCentre() As String
            Get
                Return ResourceManager.GetString("litFMASearchCostCentre", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litFMASearchFixedAsset() As String
            Get
                Return ResourceManager.GetString("litFMASearchFixedAsset", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litFMASearchProject() As String
            Get
                Return ResourceManager.GetString("litFMASearchProject", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litFMAStatusActive() As String
            Get
                Return ResourceManager.GetString("litFMAStatusActive", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litFMAStatusClosed() As String
            Get
                Return ResourceManager.GetString("litFMAStatusClosed", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litFMAStatusInactive() As String
            Get
                Return ResourceManager.GetString("litFMAStatusInactive", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litFMAStatusNormal() As String
            Get
                Return ResourceManager.GetString("litFMAStatusNormal", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litFMAUser() As String
            Get
                Return ResourceManager.GetString("litFMAUser", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litFMAYearlyTransactioReport() As String
            Get
                Return ResourceManager.GetString("litFMAYearlyTransactioReport", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litFrench() As String
            Get
                Return ResourceManager.GetString("litFrench", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litFrom() As String
            Get
                Return ResourceManager.GetString("litFrom", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
