Namespace My.Resources

    Partial Public Class MasterLanguage

        Public Shared ReadOnly Property litNumber() As String
            Get
                Return ResourceManager.GetString("litNumber", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litNumberShort() As String
            Get
                Return ResourceManager.GetString("litNumberShort", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litOccurrences() As String
            Get
                Return ResourceManager.GetString("litOccurrences", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litOfMonth() As String
            Get
                Return ResourceManager.GetString("litOfMonth", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litOnDateTime() As String
            Get
                Return ResourceManager.GetString("litOnDateTime", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litOnHoldItems() As String
            Get
                Return ResourceManager.GetString("litOnHoldItems", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litOnHoldItemsSelected() As String
            Get
                Return ResourceManager.GetString("litOnHoldItemsSelected", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litOnlyOneLedger() As String
            Get
                Return ResourceManager.GetString("litOnlyOneLedger", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litOpen() As String
            Get
                Return ResourceManager.GetString("litOpen", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litOpenAdvancedExportProfile() As String
            Get
                Return ResourceManager.GetString("litOpenAdvancedExportProfile", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litOpenExistingProfile() As String
            Get
                Return ResourceManager.GetString("litOpenExistingProfile", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litOpenExistingWorkbook() As String
            Get
                Return ResourceManager.GetString("litOpenExistingWorkbook", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litOpeningDBConnection() As String
            Get
                Return ResourceManager.GetString("litOpeningDBConnection", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litOpenProfile() As String
            Get
                Return ResourceManager.GetString("litOpenProfile", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litOpenWorkbook() As String
            Get
                Return ResourceManager.GetString("litOpenWorkbook", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litOpenWorksheet() As String
            Get
                Return ResourceManager.GetString("litOpenWorksheet", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litOptions() As String
            Get
                Return ResourceManager.GetString("litOptions", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litOptRecNext() As String
            Get
                Return ResourceManager.GetString("litOptRecNext", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LitOriginal() As String
            Get
                Return ResourceManager.GetString("LitOriginal", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litOther() As String
            Get
                Return ResourceManager.GetString("litOther", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litOtherCurrencies() As String
            Get
                Return ResourceManager.GetString("litOtherCurrencies", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litOtherCurrency() As String
            Get
                Return ResourceManager.GetString("litOtherCurrency", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litOtherInvoiceAmounts() As String
            Get
                Return ResourceManager.GetString("litOtherInvoiceAmounts", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litOurs() As String
            Get
                Return ResourceManager.GetString("litOurs", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litOurUnitPrice() As String
            Get
                Return ResourceManager.GetString("litOurUnitPrice", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litOutstanding() As String
            Get
                Return ResourceManager.GetString("litOutstanding", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litOverdue() As String
            Get
                Return ResourceManager.GetString("litOverdue", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litOverdueDays() As String
            Get
                Return ResourceManager.GetString("litOverdueDays", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litOverdueStmtNote() As String
            Get
                Return ResourceManager.GetString("litOverdueStmtNote", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litPage() As String
            Get
                Return ResourceManager.GetString("litPage", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litPageContinuedOn() As String
            Get
                Return ResourceManager.GetString("litPageContinuedOn", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LitPartMatch() As String
            Get
                Return ResourceManager.GetString("LitPartMatch", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litPartMatchDateSplit() As String
            Get
                Return ResourceManager.GetString("litPartMatchDateSplit", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litPassword() As String
            Get
                Return ResourceManager.GetString("litPassword", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litPayeeAccount() As String
            Get
                Return ResourceManager.GetString("litPayeeAccount", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litPayment() As String
            Get
                Return ResourceManager.GetString("litPayment", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litPaymentTerms() As String
            Get
                Return ResourceManager.GetString("litPaymentTerms", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litPDF() As String
            Get
                Return ResourceManager.GetString("litPDF", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litPDFInvoices() As String
            Get
                Return ResourceManager.GetString("litPDFInvoices", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litPDFSaveAsDialogTitle() As String
            Get
                Return ResourceManager.GetString("litPDFSaveAsDialogTitle", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litPeriodSelection() As String
            Get
                Return ResourceManager.GetString("litPeriodSelection", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litPONumber() As String
            Get
                Return ResourceManager.GetString("litPONumber", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litPostcode() As String
            Get
                Return ResourceManager.GetString("litPostcode", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litPostingLineAmount() As String
            Get
                Return ResourceManager.GetString("litPostingLineAmount", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litPressEscape() As String
            Get
                Return ResourceManager.GetString("litPressEscape", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litPreview() As String
            Get
                Return ResourceManager.GetString("litPreview", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litPrevious() As String
            Get
                Return ResourceManager.GetString("litPrevious", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litPreviousReminderNo() As String
            Get
                Return ResourceManager.GetString("litPreviousReminderNo", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litPrint() As String
            Get
                Return ResourceManager.GetString("litPrint", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litPrinted() As String
            Get
                Return ResourceManager.GetString("litPrinted", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litPrinter() As String
            Get
                Return ResourceManager.GetString("litPrinter", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litPrinterTray() As String
            Get
                Return ResourceManager.GetString("litPrinterTray", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litPrintInternalCopy() As String
            Get
                Return ResourceManager.GetString("litPrintInternalCopy", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litPrintLetterhead() As String
            Get
                Return ResourceManager.GetString("litPrintLetterhead", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litPrintMasterCopy() As String
            Get
                Return ResourceManager.GetString("litPrintMasterCopy", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litProceeds() As String
            Get
                Return ResourceManager.GetString("litProceeds", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litProcess() As String
            Get
                Return ResourceManager.GetString("litProcess", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litProduceDocuments() As String
            Get
                Return ResourceManager.GetString("litProduceDocuments", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litProductCode() As String
            Get
                Return ResourceManager.GetString("litProductCode", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litProductCost() As String
            Get
                Return ResourceManager.GetString("litProductCost", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litProductPriceVariance() As String
            Get
                Return ResourceManager.GetString("litProductPriceVariance", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litProfile() As String
            Get
                Return ResourceManager.GetString("litProfile", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litProject() As String
            Get
                Return ResourceManager.GetString("litProject", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LitProjectmandatory() As String
            Get
                Return ResourceManager.GetString("LitProjectmandatory", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litProjectNumber() As String
            Get
                Return ResourceManager.GetString("litProjectNumber", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LitProjectoptional() As String
            Get
                Return ResourceManager.GetString("LitProjectoptional", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litProjectTitle() As String
            Get
                Return ResourceManager.GetString("litProjectTitle", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litPromptAmendFinancialYear() As String
            Get
                Return ResourceManager.GetString("litPromptAmendFinancialYear", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litProvMatch() As String
            Get
                Return ResourceManager.GetString("litProvMatch", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litQuantity() As String
            Get
                Return ResourceManager.GetString("litQuantity", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litQuickFind() As String
            Get
                Return ResourceManager.GetString("litQuickFind", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litReactivateRow() As String
            Get
                Return ResourceManager.GetString("litReactivateRow", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litReadOnly() As String
            Get
                Return ResourceManager.GetString("litReadOnly", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litReallocations() As String
            Get
                Return ResourceManager.GetString("litReallocations", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litReasonForRejection() As String
            Get
                Return ResourceManager.GetString("litReasonForRejection", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litRecordsCount() As String
            Get
                Return ResourceManager.GetString("litRecordsCount", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litRecordsFound() As String
            Get
                Return ResourceManager.GetString("litRecordsFound", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litReference() As String
            Get
                Return ResourceManager.GetString("litReference", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litReferenceOurShort() As String
            Get
                Return ResourceManager.GetString("litReferenceOurShort", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litRegistered() As String
            Get
                Return ResourceManager.GetString("litRegistered", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litRegisterForApproval() As String
            Get
                Return ResourceManager.GetString("litRegisterForApproval", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litRejected() As String
            Get
                Return ResourceManager.GetString("litRejected", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litRelatedAccount() As String
            Get
                Return ResourceManager.GetString("litRelatedAccount", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litRelatedAccounts() As String
            Get
                Return ResourceManager.GetString("litRelatedAccounts", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litRelatedAssets() As String
            Get
                Return ResourceManager.GetString("litRelatedAssets", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litReminder() As String
            Get
                Return ResourceManager.GetString("litReminder", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litReminderLetter() As String
            Get
                Return ResourceManager.GetString("litReminderLetter", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litReminderLetters() As String
            Get
                Return ResourceManager.GetString("litReminderLetters", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litReminderLettersGenerateDocs() As String
            Get
                Return ResourceManager.GetString("litReminderLettersGenerateDocs", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litReminderNumber() As String
            Get
                Return ResourceManager.GetString("litReminderNumber", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litReminderNumberDocHeader() As String
            Get
                Return ResourceManager.GetString("litReminderNumberDocHeader", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litRemindersPendingList() As String
            Get
                Return ResourceManager.GetString("litRemindersPendingList", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litRemindersSelection() As String
            Get
                Return ResourceManager.GetString("litRemindersSelection", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litReminderTemplate() As String
            Get
                Return ResourceManager.GetString("litReminderTemplate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litReminderTemplateName() As String
            Get
                Return ResourceManager.GetString("litReminderTemplateName", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litRemoveAll() As String
            Get
                Return ResourceManager.GetString("litRemoveAll", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litRemoveColumn() As String
            Get
                Return ResourceManager.GetString("litRemoveColumn", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litRemoveFromWorksheet() As String
            Get
                Return ResourceManager.GetString("litRemoveFromWorksheet", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litReplacementCost() As String
            Get
                Return ResourceManager.GetString("litReplacementCost", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litReporting() As String
            Get
                Return ResourceManager.GetString("litReporting", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litReportingCode() As String
            Get
                Return ResourceManager.GetString("litReportingCode", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litReportingContact() As String
            Get
                Return ResourceManager.GetString("litReportingContact", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litReportingLine() As String
            Get
                Return ResourceManager.GetString("litReportingLine", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litReprintUpper() As String
            Get
                Return ResourceManager.GetString("litReprintUpper", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litRestrictedData() As String
            Get
                Return ResourceManager.GetString("litRestrictedData", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litRevaluation() As String
            Get
                Return ResourceManager.GetString("litRevaluation", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litRevaluationDate() As String
            Get
                Return ResourceManager.GetString("litRevaluationDate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LitRevDonotRevalue() As String
            Get
                Return ResourceManager.GetString("LitRevDonotRevalue", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LitRevNormal() As String
            Get
                Return ResourceManager.GetString("LitRevNormal", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LitRevSpecialRate() As String
            Get
                Return ResourceManager.GetString("LitRevSpecialRate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litRowOf() As String
            Get
                Return ResourceManager.GetString("litRowOf", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litRows() As String
            Get
                Return ResourceManager.GetString("litRows", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litRowSequence() As String
            Get
                Return ResourceManager.GetString("litRowSequence", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litSaveAdvancedExportProfile() As String
            Get
                Return ResourceManager.GetString("litSaveAdvancedExportProfile", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litSaveAdvancedExportProfileAs() As String
            Get
                Return ResourceManager.GetString("litSaveAdvancedExportProfileAs", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litSaveChanges() As String
            Get
                Return ResourceManager.GetString("litSaveChanges", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litSaveData() As String
            Get
                Return ResourceManager.GetString("litSaveData", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litSaveETaxAudit() As String
            Get
                Return ResourceManager.GetString("litSaveETaxAudit", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litSaveProfile() As String
            Get
                Return ResourceManager.GetString("litSaveProfile", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litSaveProfileAs() As String
            Get
                Return ResourceManager.GetString("litSaveProfileAs", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litSaveWorksheet() As String
            Get
                Return ResourceManager.GetString("litSaveWorksheet", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litSaveWorksheetAs() As String
            Get
                Return ResourceManager.GetString("litSaveWorksheetAs", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litSavingWorksheetData() As String
            Get
                Return ResourceManager.GetString("litSavingWorksheetData", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litSearchCancelledRecordsFound() As String
            Get
                Return ResourceManager.GetString("litSearchCancelledRecordsFound", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litSearchCompleteAccountsFound() As String
            Get
                Return ResourceManager.GetString("litSearchCompleteAccountsFound", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litSearchCompleteNoRecordsFound() As String
            Get
                Return ResourceManager.GetString("litSearchCompleteNoRecordsFound", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litSearchCompleteRecordsFound() As String
            Get
                Return ResourceManager.GetString("litSearchCompleteRecordsFound", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litSearchHelp() As String
            Get
                Return ResourceManager.GetString("litSearchHelp", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litSearching() As String
            Get
                Return ResourceManager.GetString("litSearching", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litSearchingNoRecordsFound() As String
            Get
                Return ResourceManager.GetString("litSearchingNoRecordsFound", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litSearchingRecordsFound() As String
            Get
                Return ResourceManager.GetString("litSearchingRecordsFound", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litSeconds() As String
            Get
                Return ResourceManager.GetString("litSeconds", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litSelectAccounts() As String
            Get
                Return ResourceManager.GetString("litSelectAccounts", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litSelectAll() As String
            Get
                Return ResourceManager.GetString("litSelectAll", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litSelected() As String
            Get
                Return ResourceManager.GetString("litSelected", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litSelectedAccounts() As String
            Get
                Return ResourceManager.GetString("litSelectedAccounts", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litSelectedGRNLinesValue() As String
            Get
                Return ResourceManager.GetString("litSelectedGRNLinesValue", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litSelectedGRNsValue() As String
            Get
                Return ResourceManager.GetString("litSelectedGRNsValue", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litSelectFolder() As String
            Get
                Return ResourceManager.GetString("litSelectFolder", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litSelectIndividualAccounts() As String
            Get
                Return ResourceManager.GetString("litSelectIndividualAccounts", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litSelection() As String
            Get
                Return ResourceManager.GetString("litSelection", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litSelectItems() As String
            Get
                Return ResourceManager.GetString("litSelectItems", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litSelectorA() As String
            Get
                Return ResourceManager.GetString("litSelectorA", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litSelectorB() As String
            Get
                Return ResourceManager.GetString("litSelectorB", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litSelectPrinter() As String
            Get
                Return ResourceManager.GetString("litSelectPrinter", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litSerialNumber() As String
            Get
                Return ResourceManager.GetString("litSerialNumber", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litServices() As String
            Get
                Return ResourceManager.GetString("litServices", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litSetDataItems() As String
            Get
                Return ResourceManager.GetString("litSetDataItems", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litSettings() As String
            Get
                Return ResourceManager.GetString("litSettings", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litShowReminderNoColumn() As String
            Get
                Return ResourceManager.GetString("litShowReminderNoColumn", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litSingleAccount() As String
            Get
                Return ResourceManager.GetString("litSingleAccount", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litSingleAmountColumn() As String
            Get
                Return ResourceManager.GetString("litSingleAmountColumn", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litSpecialFeatures() As String
            Get
                Return ResourceManager.GetString("litSpecialFeatures", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litStartDate() As String
            Get
                Return ResourceManager.GetString("litStartDate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litStartPeriod() As String
            Get
                Return ResourceManager.GetString("litStartPeriod", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litStatement() As String
            Get
                Return ResourceManager.GetString("litStatement", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litStatementDate() As String
            Get
                Return ResourceManager.GetString("litStatementDate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litStatementFor() As String
            Get
                Return ResourceManager.GetString("litStatementFor", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litStatementFormat() As String
            Get
                Return ResourceManager.GetString("litStatementFormat", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litStatements() As String
            Get
                Return ResourceManager.GetString("litStatements", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litStatementsToBeEmailed() As String
            Get
                Return ResourceManager.GetString("litStatementsToBeEmailed", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litStatementsToBePrinted() As String
            Get
                Return ResourceManager.GetString("litStatementsToBePrinted", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litStatementToBeEmailed() As String
            Get
                Return ResourceManager.GetString("litStatementToBeEmailed", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litStatementToBePrinted() As String
            Get
                Return ResourceManager.GetString("litStatementToBePrinted", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litStatus() As String
            Get
                Return ResourceManager.GetString("litStatus", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litSubledgerAccount() As String
            Get
                Return ResourceManager.GetString("litSubledgerAccount", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litSubledgerCreditor() As String
            Get
                Return ResourceManager.GetString("litSubledgerCreditor", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litSubledgerDebtor() As String
            Get
                Return ResourceManager.GetString("litSubledgerDebtor", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litSubledgers() As String
            Get
                Return ResourceManager.GetString("litSubledgers", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litSubtotalNarrativeAboveGrid() As String
            Get
                Return ResourceManager.GetString("litSubtotalNarrativeAboveGrid", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litSubtotalNarrativeBelowGrid() As String
            Get
                Return ResourceManager.GetString("litSubtotalNarrativeBelowGrid", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litSupplier() As String
            Get
                Return ResourceManager.GetString("litSupplier", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litSupplierInvoice() As String
            Get
                Return ResourceManager.GetString("litSupplierInvoice", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litSuppliers() As String
            Get
                Return ResourceManager.GetString("litSuppliers", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LitTabAdditionalData() As String
            Get
                Return ResourceManager.GetString("LitTabAdditionalData", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LitTabDisposalInformation() As String
            Get
                Return ResourceManager.GetString("LitTabDisposalInformation", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LitTabOtherValuations() As String
            Get
                Return ResourceManager.GetString("LitTabOtherValuations", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LitTabPrimaryData() As String
            Get
                Return ResourceManager.GetString("LitTabPrimaryData", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litTaxLineNumber() As String
            Get
                Return ResourceManager.GetString("litTaxLineNumber", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litTelephone() As String
            Get
                Return ResourceManager.GetString("litTelephone", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litTemplate() As String
            Get
                Return ResourceManager.GetString("litTemplate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litTemplateCopy() As String
            Get
                Return ResourceManager.GetString("litTemplateCopy", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litTemplateEdit() As String
            Get
                Return ResourceManager.GetString("litTemplateEdit", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litTemplateName() As String
            Get
                Return ResourceManager.GetString("litTemplateName", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litTemplateNew() As String
            Get
                Return ResourceManager.GetString("litTemplateNew", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litTemplates() As String
            Get
                Return ResourceManager.GetString("litTemplates", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litTemplatesLibrary() As String
            Get
                Return ResourceManager.GetString("litTemplatesLibrary", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litText() As String
            Get
                Return ResourceManager.GetString("litText", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litTickDescending() As String
            Get
                Return ResourceManager.GetString("litTickDescending", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litTickRequiredColumns() As String
            Get
                Return ResourceManager.GetString("litTickRequiredColumns", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litTickTotals() As String
            Get
                Return ResourceManager.GetString("litTickTotals", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litTitle() As String
            Get
                Return ResourceManager.GetString("litTitle", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litTo() As String
            Get
                Return ResourceManager.GetString("litTo", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litToACode() As String
            Get
                Return ResourceManager.GetString("litToACode", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litToAnalysisCode() As String
            Get
                Return ResourceManager.GetString("litToAnalysisCode", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litToCostCentre() As String
            Get
                Return ResourceManager.GetString("litToCostCentre", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litTooManyRows() As String
            Get
                Return ResourceManager.GetString("litTooManyRows", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litToProject() As String
            Get
                Return ResourceManager.GetString("litToProject", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litTotal() As String
            Get
                Return ResourceManager.GetString("litTotal", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litTotalFormHeading() As String
            Get
                Return ResourceManager.GetString("litTotalFormHeading", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litTotalNumberItemSelected() As String
            Get
                Return ResourceManager.GetString("litTotalNumberItemSelected", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litTotalPct() As String
            Get
                Return ResourceManager.GetString("litTotalPct", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litTotalsPerCurrency() As String
            Get
                Return ResourceManager.GetString("litTotalsPerCurrency", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litTotalTax() As String
            Get
                Return ResourceManager.GetString("litTotalTax", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litTransactionSelection() As String
            Get
                Return ResourceManager.GetString("litTransactionSelection", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litUnapprovedInvoiceVouchers() As String
            Get
                Return ResourceManager.GetString("litUnapprovedInvoiceVouchers", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litUndoChanges() As String
            Get
                Return ResourceManager.GetString("litUndoChanges", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litUnitOfMeasure() As String
            Get
                Return ResourceManager.GetString("litUnitOfMeasure", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litUpdateBalances() As String
            Get
                Return ResourceManager.GetString("litUpdateBalances", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litUpdatePeriod() As String
            Get
                Return ResourceManager.GetString("litUpdatePeriod", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litUpdateYear() As String
            Get
                Return ResourceManager.GetString("litUpdateYear", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litUpdatingBalances() As String
            Get
                Return ResourceManager.GetString("litUpdatingBalances", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litUser() As String
            Get
                Return ResourceManager.GetString("litUser", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litUsersAndApprovers() As String
            Get
                Return ResourceManager.GetString("litUsersAndApprovers", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litUserShort() As String
            Get
                Return ResourceManager.GetString("litUserShort", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litValue() As String
            Get
                Return ResourceManager.GetString("litValue", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litVariance() As String
            Get
                Return ResourceManager.GetString("litVariance", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litVAT() As String
            Get
                Return ResourceManager.GetString("litVAT", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litVATCode() As String
            Get
                Return ResourceManager.GetString("litVATCode", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litVATCountry() As String
            Get
                Return ResourceManager.GetString("litVATCountry", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litVATECGoods() As String
            Get
                Return ResourceManager.GetString("litVATECGoods", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litVATECServices() As String
            Get
                Return ResourceManager.GetString("litVATECServices", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litVATInland() As String
            Get
                Return ResourceManager.GetString("litVATInland", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litVATInlandMulti() As String
            Get
                Return ResourceManager.GetString("litVATInlandMulti", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litVATInvDoc() As String
            Get
                Return ResourceManager.GetString("litVATInvDoc", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litVATMultiRate() As String
            Get
                Return ResourceManager.GetString("litVATMultiRate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litVATPct() As String
            Get
                Return ResourceManager.GetString("litVATPct", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litVATRate() As String
            Get
                Return ResourceManager.GetString("litVATRate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litVATRegNo() As String
            Get
                Return ResourceManager.GetString("litVATRegNo", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litVATRegNoShort() As String
            Get
                Return ResourceManager.GetString("litVATRegNoShort", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litVATStyle() As String
            Get
                Return ResourceManager.GetString("litVATStyle", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litVATType() As String
            Get
                Return ResourceManager.GetString("litVATType", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litViewDocument() As String
            Get
                Return ResourceManager.GetString("litViewDocument", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litVoucher() As String
            Get
                Return ResourceManager.GetString("litVoucher", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litVoucherDate() As String
            Get
                Return ResourceManager.GetString("litVoucherDate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litVoucherDateFrom() As String
            Get
                Return ResourceManager.GetString("litVoucherDateFrom", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litVoucherDateSplit() As String
            Get
                Return ResourceManager.GetString("litVoucherDateSplit", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litVoucherDateUpto() As String
            Get
                Return ResourceManager.GetString("litVoucherDateUpto", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litVoucherGroup() As String
            Get
                Return ResourceManager.GetString("litVoucherGroup", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litVoucherGroupAbrev() As String
            Get
                Return ResourceManager.GetString("litVoucherGroupAbrev", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litVoucherGroupGroup() As String
            Get
                Return ResourceManager.GetString("litVoucherGroupGroup", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litVoucherGroupInitials() As String
            Get
                Return ResourceManager.GetString("litVoucherGroupInitials", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litVoucherGroupShort() As String
            Get
                Return ResourceManager.GetString("litVoucherGroupShort", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litVoucherNumber() As String
            Get
                Return ResourceManager.GetString("litVoucherNumber", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litVoucherNumberHeader() As String
            Get
                Return ResourceManager.GetString("litVoucherNumberHeader", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litVoucherNumberShort() As String
            Get
                Return ResourceManager.GetString("litVoucherNumberShort", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
