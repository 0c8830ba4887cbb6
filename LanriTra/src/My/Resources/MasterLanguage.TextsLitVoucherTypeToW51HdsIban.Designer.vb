Namespace My.Resources

    Partial Public Class MasterLanguage

        Public Shared ReadOnly Property litVoucherType() As String
            Get
                Return ResourceManager.GetString("litVoucherType", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litWarning() As String
            Get
                Return ResourceManager.GetString("litWarning", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litWhichData() As String
            Get
                Return ResourceManager.GetString("litWhichData", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litWorksheetColsSeq() As String
            Get
                Return ResourceManager.GetString("litWorksheetColsSeq", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litWorksheetColumns() As String
            Get
                Return ResourceManager.GetString("litWorksheetColumns", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litWorksheetColumnsAndOptions() As String
            Get
                Return ResourceManager.GetString("litWorksheetColumnsAndOptions", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litWorksheetData() As String
            Get
                Return ResourceManager.GetString("litWorksheetData", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litWorksheetRows() As String
            Get
                Return ResourceManager.GetString("litWorksheetRows", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litWSOAlreadyOpen() As String
            Get
                Return ResourceManager.GetString("litWSOAlreadyOpen", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litYear() As String
            Get
                Return ResourceManager.GetString("litYear", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litYearEndException() As String
            Get
                Return ResourceManager.GetString("litYearEndException", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgAccessDeniedToAccountsOrItems() As String
            Get
                Return ResourceManager.GetString("msgAccessDeniedToAccountsOrItems", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgAccountACodeCombinationInvalid() As String
            Get
                Return ResourceManager.GetString("msgAccountACodeCombinationInvalid", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgAccountAlreadySelected() As String
            Get
                Return ResourceManager.GetString("msgAccountAlreadySelected", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgAccountFromMustBeLessThanTo() As String
            Get
                Return ResourceManager.GetString("msgAccountFromMustBeLessThanTo", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgAccountHasCreditBalance() As String
            Get
                Return ResourceManager.GetString("msgAccountHasCreditBalance", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgAccountHasNoOpenItems() As String
            Get
                Return ResourceManager.GetString("msgAccountHasNoOpenItems", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgAccountInvalid() As String
            Get
                Return ResourceManager.GetString("msgAccountInvalid", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgAccountInvalidNominal() As String
            Get
                Return ResourceManager.GetString("msgAccountInvalidNominal", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgAccountNonexistent() As String
            Get
                Return ResourceManager.GetString("msgAccountNonexistent", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgAccountNumberRangeSpecified() As String
            Get
                Return ResourceManager.GetString("msgAccountNumberRangeSpecified", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgAccountNumberRequired() As String
            Get
                Return ResourceManager.GetString("msgAccountNumberRequired", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgAccountNumberSevenDigits() As String
            Get
                Return ResourceManager.GetString("msgAccountNumberSevenDigits", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgAllAccountsWillBeDeselected() As String
            Get
                Return ResourceManager.GetString("msgAllAccountsWillBeDeselected", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgAlreadyExists() As String
            Get
                Return ResourceManager.GetString("msgAlreadyExists", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgAppNotAvailableInAnotherCompany() As String
            Get
                Return ResourceManager.GetString("msgAppNotAvailableInAnotherCompany", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgApprovalLimitWarning() As String
            Get
                Return ResourceManager.GetString("msgApprovalLimitWarning", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgApproverAlreadySelected() As String
            Get
                Return ResourceManager.GetString("msgApproverAlreadySelected", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgCancelConfirm() As String
            Get
                Return ResourceManager.GetString("msgCancelConfirm", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MsgCCMissing() As String
            Get
                Return ResourceManager.GetString("MsgCCMissing", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MsgCCRequired() As String
            Get
                Return ResourceManager.GetString("MsgCCRequired", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgCloseOpenWindows() As String
            Get
                Return ResourceManager.GetString("msgCloseOpenWindows", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MsgConfirmAdditions() As String
            Get
                Return ResourceManager.GetString("MsgConfirmAdditions", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MsgConfirmAmendments() As String
            Get
                Return ResourceManager.GetString("MsgConfirmAmendments", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgConfirmDeactivateRow() As String
            Get
                Return ResourceManager.GetString("msgConfirmDeactivateRow", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgConfirmUserRemoval() As String
            Get
                Return ResourceManager.GetString("msgConfirmUserRemoval", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgContinueWithoutADocument() As String
            Get
                Return ResourceManager.GetString("msgContinueWithoutADocument", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgContraAccountNotValidWithCurrency() As String
            Get
                Return ResourceManager.GetString("msgContraAccountNotValidWithCurrency", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgControlsParametersNotSetup() As String
            Get
                Return ResourceManager.GetString("msgControlsParametersNotSetup", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgCustomerNotActive() As String
            Get
                Return ResourceManager.GetString("msgCustomerNotActive", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MsgDataTruncated() As String
            Get
                Return ResourceManager.GetString("MsgDataTruncated", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgDefaultVATRateNotFound() As String
            Get
                Return ResourceManager.GetString("msgDefaultVATRateNotFound", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgDeferredRevenueCreditsNotEqualToDebits() As String
            Get
                Return ResourceManager.GetString("msgDeferredRevenueCreditsNotEqualToDebits", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgDeferredRevenueDayOfPeriodNotValid() As String
            Get
                Return ResourceManager.GetString("msgDeferredRevenueDayOfPeriodNotValid", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgDeferredRevenueOccurrencesNotValid() As String
            Get
                Return ResourceManager.GetString("msgDeferredRevenueOccurrencesNotValid", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgDeferredRevenueStartDateRequired() As String
            Get
                Return ResourceManager.GetString("msgDeferredRevenueStartDateRequired", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MsgDeleteAccount() As String
            Get
                Return ResourceManager.GetString("MsgDeleteAccount", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MsgDeleteAnalysisCode() As String
            Get
                Return ResourceManager.GetString("MsgDeleteAnalysisCode", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MsgDeleteAsset() As String
            Get
                Return ResourceManager.GetString("MsgDeleteAsset", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgDeleteConfirm() As String
            Get
                Return ResourceManager.GetString("msgDeleteConfirm", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgDeleteItemConfirm() As String
            Get
                Return ResourceManager.GetString("msgDeleteItemConfirm", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgDocNotFound() As String
            Get
                Return ResourceManager.GetString("msgDocNotFound", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MsgEraseEmptyCells() As String
            Get
                Return ResourceManager.GetString("MsgEraseEmptyCells", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgErrorExclusiveUse() As String
            Get
                Return ResourceManager.GetString("msgErrorExclusiveUse", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgErrorSaving() As String
            Get
                Return ResourceManager.GetString("msgErrorSaving", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgErrorSearching() As String
            Get
                Return ResourceManager.GetString("msgErrorSearching", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgExitWithoutGeneratingStatements() As String
            Get
                Return ResourceManager.GetString("msgExitWithoutGeneratingStatements", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgFailedToInitialise() As String
            Get
                Return ResourceManager.GetString("msgFailedToInitialise", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgFailSave() As String
            Get
                Return ResourceManager.GetString("msgFailSave", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgField1CannotBeGreaterThanField2() As String
            Get
                Return ResourceManager.GetString("msgField1CannotBeGreaterThanField2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgField1NotAllowedWithField2() As String
            Get
                Return ResourceManager.GetString("msgField1NotAllowedWithField2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgFieldInvalid() As String
            Get
                Return ResourceManager.GetString("msgFieldInvalid", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgFieldNonexistent() As String
            Get
                Return ResourceManager.GetString("msgFieldNonexistent", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgFieldNotAllowed() As String
            Get
                Return ResourceManager.GetString("msgFieldNotAllowed", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MsgFieldNotFound() As String
            Get
                Return ResourceManager.GetString("MsgFieldNotFound", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MsgFieldNotRecognised() As String
            Get
                Return ResourceManager.GetString("MsgFieldNotRecognised", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MsgFieldRangeValues() As String
            Get
                Return ResourceManager.GetString("MsgFieldRangeValues", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgFieldReqd() As String
            Get
                Return ResourceManager.GetString("msgFieldReqd", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgFieldSumToMatchFieldValue() As String
            Get
                Return ResourceManager.GetString("msgFieldSumToMatchFieldValue", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgFieldTooManyLines() As String
            Get
                Return ResourceManager.GetString("msgFieldTooManyLines", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgFieldUnique() As String
            Get
                Return ResourceManager.GetString("msgFieldUnique", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgFMAUserOrApproverRequired() As String
            Get
                Return ResourceManager.GetString("msgFMAUserOrApproverRequired", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MsgImportAdditions() As String
            Get
                Return ResourceManager.GetString("MsgImportAdditions", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MsgImportAmendments() As String
            Get
                Return ResourceManager.GetString("MsgImportAmendments", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgInvAccountNotCompatibleCurrency() As String
            Get
                Return ResourceManager.GetString("msgInvAccountNotCompatibleCurrency", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgInvAccountNotCompatibleVAT() As String
            Get
                Return ResourceManager.GetString("msgInvAccountNotCompatibleVAT", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgInvalidAssetLedger() As String
            Get
                Return ResourceManager.GetString("msgInvalidAssetLedger", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MsgInvalidData() As String
            Get
                Return ResourceManager.GetString("MsgInvalidData", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgInvCancelRV() As String
            Get
                Return ResourceManager.GetString("msgInvCancelRV", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgInvChangeOccurrencesLoseChanges() As String
            Get
                Return ResourceManager.GetString("msgInvChangeOccurrencesLoseChanges", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgInvContradictoryAmount() As String
            Get
                Return ResourceManager.GetString("msgInvContradictoryAmount", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgInvControlParamsNotDefined() As String
            Get
                Return ResourceManager.GetString("msgInvControlParamsNotDefined", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgInvDateOutsideRange() As String
            Get
                Return ResourceManager.GetString("msgInvDateOutsideRange", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgInvDatePast() As String
            Get
                Return ResourceManager.GetString("msgInvDatePast", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgInvDatePastNotAllowed() As String
            Get
                Return ResourceManager.GetString("msgInvDatePastNotAllowed", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgInvDateTooEarly() As String
            Get
                Return ResourceManager.GetString("msgInvDateTooEarly", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgInvDefaultTaxUnavailable() As String
            Get
                Return ResourceManager.GetString("msgInvDefaultTaxUnavailable", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgInvExpenseAccount() As String
            Get
                Return ResourceManager.GetString("msgInvExpenseAccount", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgInvParamsInvalid() As String
            Get
                Return ResourceManager.GetString("msgInvParamsInvalid", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgInvRecurringAmountsWillBeAmended() As String
            Get
                Return ResourceManager.GetString("msgInvRecurringAmountsWillBeAmended", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgInvTJPDFPrinterNotValidForMainInvoiceCopy() As String
            Get
                Return ResourceManager.GetString("msgInvTJPDFPrinterNotValidForMainInvoiceCopy", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgInvVGInvalid() As String
            Get
                Return ResourceManager.GetString("msgInvVGInvalid", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgItemsForAccountReselected() As String
            Get
                Return ResourceManager.GetString("msgItemsForAccountReselected", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgMustSelectApprover() As String
            Get
                Return ResourceManager.GetString("msgMustSelectApprover", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgNoDeferredRevenueRecords() As String
            Get
                Return ResourceManager.GetString("msgNoDeferredRevenueRecords", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgNoGRNs() As String
            Get
                Return ResourceManager.GetString("msgNoGRNs", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgNoInvoiceSelected() As String
            Get
                Return ResourceManager.GetString("msgNoInvoiceSelected", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgNoItemsSelected() As String
            Get
                Return ResourceManager.GetString("msgNoItemsSelected", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MsgNoReport() As String
            Get
                Return ResourceManager.GetString("MsgNoReport", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgPasswordInvalid() As String
            Get
                Return ResourceManager.GetString("msgPasswordInvalid", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgPasswordNoMatch() As String
            Get
                Return ResourceManager.GetString("msgPasswordNoMatch", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgPDFSplitCannotBeEntireDocument() As String
            Get
                Return ResourceManager.GetString("msgPDFSplitCannotBeEntireDocument", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgPDFSplitConfirm() As String
            Get
                Return ResourceManager.GetString("msgPDFSplitConfirm", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MsgPleaseWait() As String
            Get
                Return ResourceManager.GetString("MsgPleaseWait", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgPreviousUploadSuccessful() As String
            Get
                Return ResourceManager.GetString("msgPreviousUploadSuccessful", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgSaveChanges() As String
            Get
                Return ResourceManager.GetString("msgSaveChanges", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgSelectFolder() As String
            Get
                Return ResourceManager.GetString("msgSelectFolder", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgSignReason() As String
            Get
                Return ResourceManager.GetString("msgSignReason", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MsgStartEarlierAcqn() As String
            Get
                Return ResourceManager.GetString("MsgStartEarlierAcqn", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MsgStartLaterAcqn() As String
            Get
                Return ResourceManager.GetString("MsgStartLaterAcqn", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MsgStartLaterLastDep() As String
            Get
                Return ResourceManager.GetString("MsgStartLaterLastDep", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgTemplateInProgressCannotBeDeleted() As String
            Get
                Return ResourceManager.GetString("msgTemplateInProgressCannotBeDeleted", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgTemplateInProgressInCompanies() As String
            Get
                Return ResourceManager.GetString("msgTemplateInProgressInCompanies", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgThisTemplateAlreadyExists() As String
            Get
                Return ResourceManager.GetString("msgThisTemplateAlreadyExists", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgUnableToPopulateAssetLedger() As String
            Get
                Return ResourceManager.GetString("msgUnableToPopulateAssetLedger", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgVarianceTooLarge() As String
            Get
                Return ResourceManager.GetString("msgVarianceTooLarge", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msgVATReconciliationConfirmNet() As String
            Get
                Return ResourceManager.GetString("msgVATReconciliationConfirmNet", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property taskClose() As String
            Get
                Return ResourceManager.GetString("taskClose", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property taskCols() As String
            Get
                Return ResourceManager.GetString("taskCols", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property taskData() As String
            Get
                Return ResourceManager.GetString("taskData", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property taskFilters() As String
            Get
                Return ResourceManager.GetString("taskFilters", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property taskSelect() As String
            Get
                Return ResourceManager.GetString("taskSelect", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property taskSort() As String
            Get
                Return ResourceManager.GetString("taskSort", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property taskWSO() As String
            Get
                Return ResourceManager.GetString("taskWSO", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W40_COORDINATION_UNIT() As String
            Get
                Return ResourceManager.GetString("W40-COORDINATION-UNIT", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W40_COST_CENTRE_R() As String
            Get
                Return ResourceManager.GetString("W40-COST-CENTRE-R", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W40_MANAGEMENT_UNIT() As String
            Get
                Return ResourceManager.GetString("W40-MANAGEMENT-UNIT", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W40_ORDER_NUMBER_R() As String
            Get
                Return ResourceManager.GetString("W40-ORDER-NUMBER-R", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W40_PROJECT_CODE_R() As String
            Get
                Return ResourceManager.GetString("W40-PROJECT-CODE-R", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W50_COPY_TEXT_() As String
            Get
                Return ResourceManager.GetString("W50-COPY-TEXT.", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_A_CODE_CC() As String
            Get
                Return ResourceManager.GetString("W51-A-CODE-CC", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_A_CODE_ERR() As String
            Get
                Return ResourceManager.GetString("W51-A-CODE-ERR", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_ABANDON_CHANGES() As String
            Get
                Return ResourceManager.GetString("W51-ABANDON-CHANGES", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_ABANDON_NEW() As String
            Get
                Return ResourceManager.GetString("W51-ABANDON-NEW", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_AC_CLOSED() As String
            Get
                Return ResourceManager.GetString("W51-AC-CLOSED", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_AC_INACTIVE() As String
            Get
                Return ResourceManager.GetString("W51-AC-INACTIVE", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_ACC_CLOSED() As String
            Get
                Return ResourceManager.GetString("W51-ACC-CLOSED", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_ACC_TYPE_ERROR() As String
            Get
                Return ResourceManager.GetString("W51-ACC-TYPE-ERROR", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_ACC_WARN() As String
            Get
                Return ResourceManager.GetString("W51-ACC-WARN", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_ACCT_CREDITOR() As String
            Get
                Return ResourceManager.GetString("W51-ACCT_CREDITOR", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_ACCT_DEBTOR() As String
            Get
                Return ResourceManager.GetString("W51-ACCT_DEBTOR", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_ACCT_MASTER() As String
            Get
                Return ResourceManager.GetString("W51-ACCT_MASTER", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_ACCT_NAME() As String
            Get
                Return ResourceManager.GetString("W51-ACCT-NAME", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_ACCT_NOMINAL() As String
            Get
                Return ResourceManager.GetString("W51-ACCT-NOMINAL", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_ACCT_NUMBER() As String
            Get
                Return ResourceManager.GetString("W51-ACCT_NUMBER", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_ACCT_SUBLEDGER() As String
            Get
                Return ResourceManager.GetString("W51-ACCT_SUBLEDGER", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_ALL() As String
            Get
                Return ResourceManager.GetString("W51-ALL", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_ALLOWED_MESSAGE() As String
            Get
                Return ResourceManager.GetString("W51-ALLOWED-MESSAGE", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_ASSET_CLOSED_INAC() As String
            Get
                Return ResourceManager.GetString("W51-ASSET-CLOSED-INAC", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_ASSIGNED_ERROR() As String
            Get
                Return ResourceManager.GetString("W51-ASSIGNED-ERROR", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_BAL_ERR() As String
            Get
                Return ResourceManager.GetString("W51-BAL-ERR", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_BALANA_ERROR() As String
            Get
                Return ResourceManager.GetString("W51-BALANA-ERROR", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_BALANA_FOUND() As String
            Get
                Return ResourceManager.GetString("W51-BALANA-FOUND", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_BANK_FIELD_LENGTH_ERR() As String
            Get
                Return ResourceManager.GetString("W51-BANK-FIELD-LENGTH-ERR", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_BANK_STRUCTURE_ERR() As String
            Get
                Return ResourceManager.GetString("W51-BANK-STRUCTURE-ERR", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_BEEN_DELETED() As String
            Get
                Return ResourceManager.GetString("W51-BEEN-DELETED", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_CC_CLOSED() As String
            Get
                Return ResourceManager.GetString("W51-CC-CLOSED", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_CC_INACTIVE() As String
            Get
                Return ResourceManager.GetString("W51-CC-INACTIVE", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_CHECK_CC() As String
            Get
                Return ResourceManager.GetString("W51-CHECK-CC", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_CHECK_NOM() As String
            Get
                Return ResourceManager.GetString("W51-CHECK-NOM", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_CHECK_ORD() As String
            Get
                Return ResourceManager.GetString("W51-CHECK-ORD", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_CHECK_PROJ() As String
            Get
                Return ResourceManager.GetString("W51-CHECK-PROJ", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_CHECK_TYPE() As String
            Get
                Return ResourceManager.GetString("W51-CHECK-TYPE", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_CLASS_A_RULE() As String
            Get
                Return ResourceManager.GetString("W51-CLASS-A-RULE", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_COMBINATION_FIELDS_() As String
            Get
                Return ResourceManager.GetString("W51-COMBINATION-FIELDS.", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_CONTROL_ACC() As String
            Get
                Return ResourceManager.GetString("W51-CONTROL-ACC", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_CREATE_ACCRUAL() As String
            Get
                Return ResourceManager.GetString("W51-CREATE-ACCRUAL", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_CREDA() As String
            Get
                Return ResourceManager.GetString("W51-CREDA", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_CREDE() As String
            Get
                Return ResourceManager.GetString("W51-CREDE", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_DEBTA() As String
            Get
                Return ResourceManager.GetString("W51-DEBTA", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_DEBTE() As String
            Get
                Return ResourceManager.GetString("W51-DEBTE", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_DEF_POSTCODE() As String
            Get
                Return ResourceManager.GetString("W51-DEF-POSTCODE", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_DELETE() As String
            Get
                Return ResourceManager.GetString("W51-DELETE", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_DELETE_YN() As String
            Get
                Return ResourceManager.GetString("W51-DELETE-YN", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_DELETED() As String
            Get
                Return ResourceManager.GetString("W51-DELETED", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_DELETED_ERROR() As String
            Get
                Return ResourceManager.GetString("W51-DELETED-ERROR", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_EDAYB_FOUND() As String
            Get
                Return ResourceManager.GetString("W51-EDAYB-FOUND", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_EMAIL_ADDR_INVALID() As String
            Get
                Return ResourceManager.GetString("W51-EMAIL-ADDR-INVALID", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_EMAIL_ADDR_TOO_LONG() As String
            Get
                Return ResourceManager.GetString("W51-EMAIL-ADDR-TOO-LONG", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_ERR_NO_AMEND() As String
            Get
                Return ResourceManager.GetString("W51-ERR-NO-AMEND", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_ERROR_MESS_1() As String
            Get
                Return ResourceManager.GetString("W51-ERROR-MESS-1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_ERROR_T94() As String
            Get
                Return ResourceManager.GetString("W51-ERROR-T94", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_ESC_TO_CLEAR() As String
            Get
                Return ResourceManager.GetString("W51-ESC-TO-CLEAR", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_EXISTS_ERROR() As String
            Get
                Return ResourceManager.GetString("W51-EXISTS-ERROR", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_FMA_COMPANY() As String
            Get
                Return ResourceManager.GetString("W51-FMA-COMPANY", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_HDS_ACCOUNT() As String
            Get
                Return ResourceManager.GetString("W51-HDS-ACCOUNT", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_HDS_ACCRUAL() As String
            Get
                Return ResourceManager.GetString("W51-HDS-ACCRUAL", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_HDS_ADDRESS() As String
            Get
                Return ResourceManager.GetString("W51-HDS-ADDRESS", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_HDS_ADMIN_CODE() As String
            Get
                Return ResourceManager.GetString("W51-HDS-ADMIN-CODE", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_HDS_ALT_ACCT() As String
            Get
                Return ResourceManager.GetString("W51-HDS-ALT-ACCT", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_HDS_BANK_ACC_SCR2() As String
            Get
                Return ResourceManager.GetString("W51-HDS-BANK-ACC-SCR2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_HDS_BANK_SCR2() As String
            Get
                Return ResourceManager.GetString("W51-HDS-BANK-SCR2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_HDS_BANK_STYLE() As String
            Get
                Return ResourceManager.GetString("W51-HDS-BANK-STYLE", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_HDS_BIC() As String
            Get
                Return ResourceManager.GetString("W51-HDS-BIC", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_HDS_BUDG_REP_CODE() As String
            Get
                Return ResourceManager.GetString("W51-HDS-BUDG-REP-CODE", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_HDS_CONTACT() As String
            Get
                Return ResourceManager.GetString("W51-HDS-CONTACT", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_HDS_CONTROL() As String
            Get
                Return ResourceManager.GetString("W51-HDS-CONTROL", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_HDS_COST_CENTRE() As String
            Get
                Return ResourceManager.GetString("W51-HDS-COST-CENTRE", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_HDS_COUNTRY() As String
            Get
                Return ResourceManager.GetString("W51-HDS-COUNTRY", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_HDS_COUNTRY_SCR2() As String
            Get
                Return ResourceManager.GetString("W51-HDS-COUNTRY-SCR2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_HDS_CRED_LIMIT() As String
            Get
                Return ResourceManager.GetString("W51-HDS-CRED-LIMIT", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_HDS_CURR_CODE() As String
            Get
                Return ResourceManager.GetString("W51-HDS-CURR-CODE", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_HDS_CURR_REV() As String
            Get
                Return ResourceManager.GetString("W51-HDS-CURR-REV", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_HDS_DEBTOR() As String
            Get
                Return ResourceManager.GetString("W51-HDS-DEBTOR", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_HDS_DIV_HEAD() As String
            Get
                Return ResourceManager.GetString("W51-HDS-DIV-HEAD", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_HDS_EMAIL_SCR2() As String
            Get
                Return ResourceManager.GetString("W51-HDS-EMAIL-SCR2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_HDS_FAX_SCR2() As String
            Get
                Return ResourceManager.GetString("W51-HDS-FAX-SCR2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_HDS_FIELDNO() As String
            Get
                Return ResourceManager.GetString("W51-HDS-FIELDNO", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_HDS_FORM_1099_SCR2() As String
            Get
                Return ResourceManager.GetString("W51-HDS-FORM-1099-SCR2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property W51_HDS_IBAN() As String
            Get
                Return ResourceManager.GetString("W51-HDS-IBAN", resourceCulture)
            End Get
        End Property

    End Class
End Namespace
