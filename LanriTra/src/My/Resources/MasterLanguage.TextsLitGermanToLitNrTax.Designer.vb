Namespace My.Resources

    Partial Public Class MasterLanguage

        Public Shared ReadOnly Property litGerman() As String
            Get
                Return ResourceManager.GetString("litGerman", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litGoods() As String
            Get
                Return ResourceManager.GetString("litGoods", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litGRN() As String
            Get
                Return ResourceManager.GetString("litGRN", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litGRNIValue() As String
            Get
                Return ResourceManager.GetString("litGRNIValue", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litGRNMatching() As String
            Get
                Return ResourceManager.GetString("litGRNMatching", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litGRNNumber() As String
            Get
                Return ResourceManager.GetString("litGRNNumber", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litGRNValue() As String
            Get
                Return ResourceManager.GetString("litGRNValue", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litGrossAmount() As String
            Get
                Return ResourceManager.GetString("litGrossAmount", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litGroupShort() As String
            Get
                Return ResourceManager.GetString("litGroupShort", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litHelpFormSuffix() As String
            Get
                Return ResourceManager.GetString("litHelpFormSuffix", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LitInactive() As String
            Get
                Return ResourceManager.GetString("LitInactive", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInclRecords() As String
            Get
                Return ResourceManager.GetString("litInclRecords", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litIncludeAsAtDate() As String
            Get
                Return ResourceManager.GetString("litIncludeAsAtDate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litIncludeMultiCurrencySummary() As String
            Get
                Return ResourceManager.GetString("litIncludeMultiCurrencySummary", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litIncludeOverdueSummary() As String
            Get
                Return ResourceManager.GetString("litIncludeOverdueSummary", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litIncludeStatementDate() As String
            Get
                Return ResourceManager.GetString("litIncludeStatementDate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInProgress() As String
            Get
                Return ResourceManager.GetString("litInProgress", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInsuranceValue() As String
            Get
                Return ResourceManager.GetString("litInsuranceValue", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvAccessDeniedAccount() As String
            Get
                Return ResourceManager.GetString("litInvAccessDeniedAccount", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvAccessDeniedACode() As String
            Get
                Return ResourceManager.GetString("litInvAccessDeniedACode", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvAccessDeniedCostCentre() As String
            Get
                Return ResourceManager.GetString("litInvAccessDeniedCostCentre", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvAccessDeniedNominal() As String
            Get
                Return ResourceManager.GetString("litInvAccessDeniedNominal", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvAccessDeniedProject() As String
            Get
                Return ResourceManager.GetString("litInvAccessDeniedProject", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvAccessDeniedVoucherGroup() As String
            Get
                Return ResourceManager.GetString("litInvAccessDeniedVoucherGroup", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvAdditionalHeading() As String
            Get
                Return ResourceManager.GetString("litInvAdditionalHeading", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvAdditionalTooManyLines() As String
            Get
                Return ResourceManager.GetString("litInvAdditionalTooManyLines", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvAnalysisCode() As String
            Get
                Return ResourceManager.GetString("litInvAnalysisCode", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvBtnExportDetails() As String
            Get
                Return ResourceManager.GetString("litInvBtnExportDetails", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvBtnExportSummary() As String
            Get
                Return ResourceManager.GetString("litInvBtnExportSummary", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvBtnFind() As String
            Get
                Return ResourceManager.GetString("litInvBtnFind", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvBtnMerge() As String
            Get
                Return ResourceManager.GetString("litInvBtnMerge", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvBtnRefresh() As String
            Get
                Return ResourceManager.GetString("litInvBtnRefresh", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvBtnReset() As String
            Get
                Return ResourceManager.GetString("litInvBtnReset", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvBtnSplit() As String
            Get
                Return ResourceManager.GetString("litInvBtnSplit", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvBtnTerminateVoucher() As String
            Get
                Return ResourceManager.GetString("litInvBtnTerminateVoucher", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvBtnViewInvoice() As String
            Get
                Return ResourceManager.GetString("litInvBtnViewInvoice", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvCalculate() As String
            Get
                Return ResourceManager.GetString("litInvCalculate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvContraAccount() As String
            Get
                Return ResourceManager.GetString("litInvContraAccount", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvControlParameters() As String
            Get
                Return ResourceManager.GetString("litInvControlParameters", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvCopyConfirm() As String
            Get
                Return ResourceManager.GetString("litInvCopyConfirm", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvCostCentreCodeShort() As String
            Get
                Return ResourceManager.GetString("litInvCostCentreCodeShort", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvCreditInRespectOfInvoice() As String
            Get
                Return ResourceManager.GetString("litInvCreditInRespectOfInvoice", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvCurrencyShort() As String
            Get
                Return ResourceManager.GetString("litInvCurrencyShort", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvCustomerReference() As String
            Get
                Return ResourceManager.GetString("litInvCustomerReference", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvDateRange() As String
            Get
                Return ResourceManager.GetString("litInvDateRange", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvDay() As String
            Get
                Return ResourceManager.GetString("litInvDay", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvDaynnOfPeriod() As String
            Get
                Return ResourceManager.GetString("litInvDaynnOfPeriod", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvDays() As String
            Get
                Return ResourceManager.GetString("litInvDays", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvDebits() As String
            Get
                Return ResourceManager.GetString("litInvDebits", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvDefaultDocLanguage() As String
            Get
                Return ResourceManager.GetString("litInvDefaultDocLanguage", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvDefaultVATCodes() As String
            Get
                Return ResourceManager.GetString("litInvDefaultVATCodes", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvDeferredRevenue() As String
            Get
                Return ResourceManager.GetString("litInvDeferredRevenue", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litinvDeleteAllDetails() As String
            Get
                Return ResourceManager.GetString("litinvDeleteAllDetails", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvDespatchDate() As String
            Get
                Return ResourceManager.GetString("litInvDespatchDate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvDetailLinesRequired() As String
            Get
                Return ResourceManager.GetString("litInvDetailLinesRequired", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvDiscount() As String
            Get
                Return ResourceManager.GetString("litInvDiscount", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvDiscountDate() As String
            Get
                Return ResourceManager.GetString("litInvDiscountDate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvDiscPerc() As String
            Get
                Return ResourceManager.GetString("litInvDiscPerc", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvDocContOnPage() As String
            Get
                Return ResourceManager.GetString("litInvDocContOnPage", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvDocCreditNote() As String
            Get
                Return ResourceManager.GetString("litInvDocCreditNote", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvDocDebitNote() As String
            Get
                Return ResourceManager.GetString("litInvDocDebitNote", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvDocDespatchDate() As String
            Get
                Return ResourceManager.GetString("litInvDocDespatchDate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvDocExport() As String
            Get
                Return ResourceManager.GetString("litInvDocExport", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvDocFAO() As String
            Get
                Return ResourceManager.GetString("litInvDocFAO", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvDocIntraECServices() As String
            Get
                Return ResourceManager.GetString("litInvDocIntraECServices", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvDocIntraECSupply() As String
            Get
                Return ResourceManager.GetString("litInvDocIntraECSupply", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvDocInvoice() As String
            Get
                Return ResourceManager.GetString("litInvDocInvoice", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvDocNetAmount() As String
            Get
                Return ResourceManager.GetString("litInvDocNetAmount", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvDocOf() As String
            Get
                Return ResourceManager.GetString("litInvDocOf", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvDocOurContact() As String
            Get
                Return ResourceManager.GetString("litInvDocOurContact", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvDocOurContactTel() As String
            Get
                Return ResourceManager.GetString("litInvDocOurContactTel", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvDocOurRef() As String
            Get
                Return ResourceManager.GetString("litInvDocOurRef", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvDocPage() As String
            Get
                Return ResourceManager.GetString("litInvDocPage", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvDocSubtotalNet() As String
            Get
                Return ResourceManager.GetString("litInvDocSubtotalNet", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvDocSubtotalVAT() As String
            Get
                Return ResourceManager.GetString("litInvDocSubtotalVAT", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvDocTotalCreditNote() As String
            Get
                Return ResourceManager.GetString("litInvDocTotalCreditNote", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvDocTotalDebitNote() As String
            Get
                Return ResourceManager.GetString("litInvDocTotalDebitNote", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvDocTotalInvoice() As String
            Get
                Return ResourceManager.GetString("litInvDocTotalInvoice", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvDocYourRef() As String
            Get
                Return ResourceManager.GetString("litInvDocYourRef", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvDraft() As String
            Get
                Return ResourceManager.GetString("litInvDraft", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvDraftUpper() As String
            Get
                Return ResourceManager.GetString("litInvDraftUpper", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvEmailInvoiceCopy() As String
            Get
                Return ResourceManager.GetString("litInvEmailInvoiceCopy", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvEmailMessage() As String
            Get
                Return ResourceManager.GetString("litInvEmailMessage", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvEmailNewInvoice() As String
            Get
                Return ResourceManager.GetString("litInvEmailNewInvoice", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvEmailSubject() As String
            Get
                Return ResourceManager.GetString("litInvEmailSubject", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvEvery() As String
            Get
                Return ResourceManager.GetString("litInvEvery", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvFieldsNotApplied() As String
            Get
                Return ResourceManager.GetString("litInvFieldsNotApplied", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvFinal() As String
            Get
                Return ResourceManager.GetString("litInvFinal", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvFirst() As String
            Get
                Return ResourceManager.GetString("litInvFirst", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvForTheAttentionOf() As String
            Get
                Return ResourceManager.GetString("litInvForTheAttentionOf", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvFrequency() As String
            Get
                Return ResourceManager.GetString("litInvFrequency", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvGross() As String
            Get
                Return ResourceManager.GetString("litInvGross", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvInvoiceAddress() As String
            Get
                Return ResourceManager.GetString("litInvInvoiceAddress", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvInvoiceDate() As String
            Get
                Return ResourceManager.GetString("litInvInvoiceDate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvInvoiceDetails() As String
            Get
                Return ResourceManager.GetString("litInvInvoiceDetails", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvInvoiceHeader() As String
            Get
                Return ResourceManager.GetString("litInvInvoiceHeader", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvInvoiceLanguage() As String
            Get
                Return ResourceManager.GetString("litInvInvoiceLanguage", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvInvoiceNew() As String
            Get
                Return ResourceManager.GetString("litInvInvoiceNew", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvInvoicePosting() As String
            Get
                Return ResourceManager.GetString("litInvInvoicePosting", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvInvoiceVoucherLine() As String
            Get
                Return ResourceManager.GetString("litInvInvoiceVoucherLine", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvLang00() As String
            Get
                Return ResourceManager.GetString("litInvLang00", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvLang01() As String
            Get
                Return ResourceManager.GetString("litInvLang01", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvLang02() As String
            Get
                Return ResourceManager.GetString("litInvLang02", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvLang03() As String
            Get
                Return ResourceManager.GetString("litInvLang03", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvLang04() As String
            Get
                Return ResourceManager.GetString("litInvLang04", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvLastDayOfPeriod() As String
            Get
                Return ResourceManager.GetString("litInvLastDayOfPeriod", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvLatest() As String
            Get
                Return ResourceManager.GetString("litInvLatest", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvmsgGridNotSetToOcc() As String
            Get
                Return ResourceManager.GetString("litInvmsgGridNotSetToOcc", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvmsgNoNonVATLinesAllowed() As String
            Get
                Return ResourceManager.GetString("litInvmsgNoNonVATLinesAllowed", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvmsgOneAmountSpecified() As String
            Get
                Return ResourceManager.GetString("litInvmsgOneAmountSpecified", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvmsgVATCodeIncorrect() As String
            Get
                Return ResourceManager.GetString("litInvmsgVATCodeIncorrect", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvNarraAccount() As String
            Get
                Return ResourceManager.GetString("litInvNarraAccount", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvNarraBookText() As String
            Get
                Return ResourceManager.GetString("litInvNarraBookText", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvNarraNarrative() As String
            Get
                Return ResourceManager.GetString("litInvNarraNarrative", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvNarraShortCode() As String
            Get
                Return ResourceManager.GetString("litInvNarraShortCode", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvNegateAnInvoice() As String
            Get
                Return ResourceManager.GetString("litInvNegateAnInvoice", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvNet() As String
            Get
                Return ResourceManager.GetString("litInvNet", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvNewInvoice() As String
            Get
                Return ResourceManager.GetString("litInvNewInvoice", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvNext() As String
            Get
                Return ResourceManager.GetString("litInvNext", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvNormal() As String
            Get
                Return ResourceManager.GetString("litInvNormal", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvNotSubjectToVAT() As String
            Get
                Return ResourceManager.GetString("litInvNotSubjectToVAT", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvNumberOfPeriods() As String
            Get
                Return ResourceManager.GetString("litInvNumberOfPeriods", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvOccurrences() As String
            Get
                Return ResourceManager.GetString("litInvOccurrences", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvOfPeriod() As String
            Get
                Return ResourceManager.GetString("litInvOfPeriod", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvoice() As String
            Get
                Return ResourceManager.GetString("litInvoice", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvoiceAmount() As String
            Get
                Return ResourceManager.GetString("litInvoiceAmount", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvoiceApproval() As String
            Get
                Return ResourceManager.GetString("litInvoiceApproval", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvoiceApproved() As String
            Get
                Return ResourceManager.GetString("litInvoiceApproved", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvoiceBreakdown() As String
            Get
                Return ResourceManager.GetString("litInvoiceBreakdown", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvoiceContra() As String
            Get
                Return ResourceManager.GetString("litInvoiceContra", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvoiced() As String
            Get
                Return ResourceManager.GetString("litInvoiced", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvoiceDate() As String
            Get
                Return ResourceManager.GetString("litInvoiceDate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvoiceDateHeader() As String
            Get
                Return ResourceManager.GetString("litInvoiceDateHeader", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvoiceDateUpto() As String
            Get
                Return ResourceManager.GetString("litInvoiceDateUpto", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvoiceDetails() As String
            Get
                Return ResourceManager.GetString("litInvoiceDetails", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvoicedProdCost() As String
            Get
                Return ResourceManager.GetString("litInvoicedProdCost", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvoiceLanguage() As String
            Get
                Return ResourceManager.GetString("litInvoiceLanguage", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvoiceLineAmount() As String
            Get
                Return ResourceManager.GetString("litInvoiceLineAmount", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvoiceLower() As String
            Get
                Return ResourceManager.GetString("litInvoiceLower", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvoiceNet() As String
            Get
                Return ResourceManager.GetString("litInvoiceNet", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvoiceNetTotal() As String
            Get
                Return ResourceManager.GetString("litInvoiceNetTotal", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvoiceNo() As String
            Get
                Return ResourceManager.GetString("litInvoiceNo", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvoiceNotApproved() As String
            Get
                Return ResourceManager.GetString("litInvoiceNotApproved", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvoicePostings() As String
            Get
                Return ResourceManager.GetString("litInvoicePostings", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvoiceRef() As String
            Get
                Return ResourceManager.GetString("litInvoiceRef", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvoiceText() As String
            Get
                Return ResourceManager.GetString("litInvoiceText", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvoiceUpper() As String
            Get
                Return ResourceManager.GetString("litInvoiceUpper", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvOurContact() As String
            Get
                Return ResourceManager.GetString("litInvOurContact", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvOurContactTel() As String
            Get
                Return ResourceManager.GetString("litInvOurContactTel", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvOurReference() As String
            Get
                Return ResourceManager.GetString("litInvOurReference", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvOurText() As String
            Get
                Return ResourceManager.GetString("litInvOurText", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvPaymentTerms() As String
            Get
                Return ResourceManager.GetString("litInvPaymentTerms", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvPayTermaPrintOnInv() As String
            Get
                Return ResourceManager.GetString("litInvPayTermaPrintOnInv", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvPeriods() As String
            Get
                Return ResourceManager.GetString("litInvPeriods", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvPlan() As String
            Get
                Return ResourceManager.GetString("litInvPlan", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvPrintLetterhead() As String
            Get
                Return ResourceManager.GetString("litInvPrintLetterhead", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvRecalculate() As String
            Get
                Return ResourceManager.GetString("litInvRecalculate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvRecurringVoucher() As String
            Get
                Return ResourceManager.GetString("litInvRecurringVoucher", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvRecurringVouchers() As String
            Get
                Return ResourceManager.GetString("litInvRecurringVouchers", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvRevenueRecognition() As String
            Get
                Return ResourceManager.GetString("litInvRevenueRecognition", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvRevenueStart() As String
            Get
                Return ResourceManager.GetString("litInvRevenueStart", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvRevRecVouEnq() As String
            Get
                Return ResourceManager.GetString("litInvRevRecVouEnq", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvRevRecVouTerm() As String
            Get
                Return ResourceManager.GetString("litInvRevRecVouTerm", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvRVDefaultContraLine() As String
            Get
                Return ResourceManager.GetString("litInvRVDefaultContraLine", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvSearchCompleteRV() As String
            Get
                Return ResourceManager.GetString("litInvSearchCompleteRV", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvSplitInto() As String
            Get
                Return ResourceManager.GetString("litInvSplitInto", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvStandardParmeters() As String
            Get
                Return ResourceManager.GetString("litInvStandardParmeters", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvStdNarratives() As String
            Get
                Return ResourceManager.GetString("litInvStdNarratives", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvTax() As String
            Get
                Return ResourceManager.GetString("litInvTax", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvTerminated() As String
            Get
                Return ResourceManager.GetString("litInvTerminated", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvToDate() As String
            Get
                Return ResourceManager.GetString("litInvToDate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvTotalNet() As String
            Get
                Return ResourceManager.GetString("litInvTotalNet", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvUseExistingInvoice() As String
            Get
                Return ResourceManager.GetString("litInvUseExistingInvoice", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvVATCode() As String
            Get
                Return ResourceManager.GetString("litInvVATCode", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvVATNo() As String
            Get
                Return ResourceManager.GetString("litInvVATNo", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvVATRate() As String
            Get
                Return ResourceManager.GetString("litInvVATRate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litInvVATStyle() As String
            Get
                Return ResourceManager.GetString("litInvVATStyle", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litItemFilters() As String
            Get
                Return ResourceManager.GetString("litItemFilters", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litItems() As String
            Get
                Return ResourceManager.GetString("litItems", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litItemsSelected() As String
            Get
                Return ResourceManager.GetString("litItemsSelected", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litLanguage() As String
            Get
                Return ResourceManager.GetString("litLanguage", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litLanguageCode() As String
            Get
                Return ResourceManager.GetString("litLanguageCode", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litLastProduced() As String
            Get
                Return ResourceManager.GetString("litLastProduced", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litLastReminderNo() As String
            Get
                Return ResourceManager.GetString("litLastReminderNo", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litLastSelected() As String
            Get
                Return ResourceManager.GetString("litLastSelected", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litLedger() As String
            Get
                Return ResourceManager.GetString("litLedger", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litLedgers() As String
            Get
                Return ResourceManager.GetString("litLedgers", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litLetterTitle() As String
            Get
                Return ResourceManager.GetString("litLetterTitle", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litLife() As String
            Get
                Return ResourceManager.GetString("litLife", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litLimit() As String
            Get
                Return ResourceManager.GetString("litLimit", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litLinesUsedOfMax() As String
            Get
                Return ResourceManager.GetString("litLinesUsedOfMax", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litLocation() As String
            Get
                Return ResourceManager.GetString("litLocation", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litMarkOverdueLine() As String
            Get
                Return ResourceManager.GetString("litMarkOverdueLine", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litMasterAccount() As String
            Get
                Return ResourceManager.GetString("litMasterAccount", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litMatch() As String
            Get
                Return ResourceManager.GetString("litMatch", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litMatched() As String
            Get
                Return ResourceManager.GetString("litMatched", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litMatchedGRNs() As String
            Get
                Return ResourceManager.GetString("litMatchedGRNs", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litMatchedHeader() As String
            Get
                Return ResourceManager.GetString("litMatchedHeader", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litMatchedInvoice() As String
            Get
                Return ResourceManager.GetString("litMatchedInvoice", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litMatchedQuantity() As String
            Get
                Return ResourceManager.GetString("litMatchedQuantity", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litMatches() As String
            Get
                Return ResourceManager.GetString("litMatches", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litMethod() As String
            Get
                Return ResourceManager.GetString("litMethod", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litMoreThanOneCompany() As String
            Get
                Return ResourceManager.GetString("litMoreThanOneCompany", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litMoveAll() As String
            Get
                Return ResourceManager.GetString("litMoveAll", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litMoveBottom() As String
            Get
                Return ResourceManager.GetString("litMoveBottom", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litMoveDown() As String
            Get
                Return ResourceManager.GetString("litMoveDown", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litMoveTop() As String
            Get
                Return ResourceManager.GetString("litMoveTop", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litMoveToWorksheet() As String
            Get
                Return ResourceManager.GetString("litMoveToWorksheet", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litMoveUp() As String
            Get
                Return ResourceManager.GetString("litMoveUp", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litName() As String
            Get
                Return ResourceManager.GetString("litName", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litNameAnd() As String
            Get
                Return ResourceManager.GetString("litNameAnd", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litNameAndAddress() As String
            Get
                Return ResourceManager.GetString("litNameAndAddress", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litNarrative() As String
            Get
                Return ResourceManager.GetString("litNarrative", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litNarrativeFooter() As String
            Get
                Return ResourceManager.GetString("litNarrativeFooter", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litNarrativeHeading() As String
            Get
                Return ResourceManager.GetString("litNarrativeHeading", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litNetAmount() As String
            Get
                Return ResourceManager.GetString("litNetAmount", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litNetTotal() As String
            Get
                Return ResourceManager.GetString("litNetTotal", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litNew() As String
            Get
                Return ResourceManager.GetString("litNew", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litNewInvoices() As String
            Get
                Return ResourceManager.GetString("litNewInvoices", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litNewProfile() As String
            Get
                Return ResourceManager.GetString("litNewProfile", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LitNoCode() As String
            Get
                Return ResourceManager.GetString("LitNoCode", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LitNocoderequired() As String
            Get
                Return ResourceManager.GetString("LitNocoderequired", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LitNoDataFound() As String
            Get
                Return ResourceManager.GetString("LitNoDataFound", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LitNoDefault() As String
            Get
                Return ResourceManager.GetString("LitNoDefault", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litNoItemsSelected() As String
            Get
                Return ResourceManager.GetString("litNoItemsSelected", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litNoLimit() As String
            Get
                Return ResourceManager.GetString("litNoLimit", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litNominal() As String
            Get
                Return ResourceManager.GetString("litNominal", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litNone() As String
            Get
                Return ResourceManager.GetString("litNone", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litNonEC() As String
            Get
                Return ResourceManager.GetString("litNonEC", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LitNoSpecCurr() As String
            Get
                Return ResourceManager.GetString("LitNoSpecCurr", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litNotDynamicBalances() As String
            Get
                Return ResourceManager.GetString("litNotDynamicBalances", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litNotes() As String
            Get
                Return ResourceManager.GetString("litNotes", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litNotFound() As String
            Get
                Return ResourceManager.GetString("litNotFound", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litNoTransactionsFound() As String
            Get
                Return ResourceManager.GetString("litNoTransactionsFound", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litNotRequired() As String
            Get
                Return ResourceManager.GetString("litNotRequired", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litNoWorksheetData() As String
            Get
                Return ResourceManager.GetString("litNoWorksheetData", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litNrTax() As String
            Get
                Return ResourceManager.GetString("litNrTax", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
