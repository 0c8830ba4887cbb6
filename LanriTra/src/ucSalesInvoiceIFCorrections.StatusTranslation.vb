Partial Public Class ucSalesInvoiceIFCorrections
  Inherits UserControl

  ''' <summary>
  ''' Builds a SQL CASE expression that maps each numeric STATUS code to its message text. It is
  ''' meant to be placed in a query's select list, where the resulting column keeps the name STATUS.
  ''' The string is built on the first call, stored in mstrTranslateStatusCodes, and returned
  ''' unchanged on later calls, so message texts are looked up only once while that field holds a
  ''' value.
  ''' </summary>
  Private Function TranslateStatusCodes() As String

    ' The expression is rebuilt only while the cached field is Nothing. Setting the field back to
    ' Nothing is the only way shown here to make the next call look up the LGS texts again.
    If mstrTranslateStatusCodes Is Nothing Then

      ' The timer is started only on the path that builds the string, so the trace below measures
      ' just the LGS lookups and the concatenation, not calls that return the cached value.
      Dim swElapsed As Stopwatch = Stopwatch.StartNew()

      ' Each WHEN clause is written as WHEN, the code from CStr, THEN, and the message in single
      ' quotes. For example, status 121 yields WHEN 121 THEN followed by the quoted text LGS
      ' returns for msgFieldInvalid with the Account label passed in. Every message goes through
      ' Replace, which doubles any single quote so the text cannot end the SQL literal early: a
      ' translation such as Can't becomes 'Can''t' in the SQL. The codes are all distinct, so the
      ' order of the WHEN clauses does not change which message a row gets, even where they are
      ' not in numeric order. The CASE has no ELSE, so by standard SQL a STATUS value not listed
      ' here gives NULL. Messages that take two field labels, such as code 131, pass both labels
      ' to LGS after the empty argument. The code-211 branch places the literal 1 and a space
      ' inside the quotes before the looked-up text. Any change to the set of status codes must be
      ' made here, and on an instance whose cached string is already built it takes effect only
      ' after that cache is cleared.
      mstrTranslateStatusCodes = "(CASE STATUS WHEN " & CStr(FMASalesInvoiceImportStatusCode.VoucherGroupIsRequired) & " THEN '" _
       & Replace(LGS("msgFieldReqd", "%1 is required.", , LGS("litVoucherGroup", "Voucher Group")), "'", "''") _
       & "' WHEN " & CStr(FMASalesInvoiceImportStatusCode.VoucherGroupIsInvalid) & " THEN '" _
       & Replace(LGS("msgFieldInvalid", "%1 is invalid.", , LGS("litVoucherGroup", "Voucher Group")), "'", "''") _
       & "' WHEN " & CStr(FMASalesInvoiceImportStatusCode.VoucherNumberNotAllowed) & " THEN '" _
       & Replace(LGS("msgFieldNotAllowed", "%1 is not allowed.", , LGS("litVoucherNumber", "Voucher Number")), "'", "''") _
       & "' WHEN " & CStr(FMASalesInvoiceImportStatusCode.VoucherBookTextIsRequired) & " THEN '" _
       & Replace(LGS("msgFieldReqd", "%1 is required.", , LGS("litBookText", "Book Text")), "'", "''") _
       & "' WHEN " & CStr(FMASalesInvoiceImportStatusCode.CustomerAccountNotFound) & " THEN '" _
       & Replace(LGS("msgFieldInvalid", "%1 is invalid.", , LGS("litAccount", "Account")), "'", "''") _
       & "' WHEN " & CStr(FMASalesInvoiceImportStatusCode.CustomerAccountRequired) & " THEN '" _
       & Replace(LGS("msgFieldReqd", "%1 is required.", , LGS("litAccount", "Account")), "'", "''") _
       & "' WHEN " & CStr(FMASalesInvoiceImportStatusCode.VATCodeIsRequired) & " THEN '" _
       & Replace(LGS("msgFieldReqd", "%1 is required.", , LGS("litVATCode", "VAT Code")), "'", "''") _
       & "' WHEN " & CStr(FMASalesInvoiceImportStatusCode.VATCodeNotAllowedWithVoucherGroup) & " THEN '" _
       & Replace(LGS("msgField1NotAllowedWithField2", "%1 is not allowed with %2.", _
         , LGS("litVATCode", "VAT Code"), LGS("litVoucherGroup", "Voucher Group")), "'", "''") _
       & "' WHEN " & CStr(FMASalesInvoiceImportStatusCode.VATCodeDefaultNotAvailable) & " THEN '" _
       & Replace(LGS("msgDefaultVATRateNotFound", "A default VAT Rate could not be found the selected account."), "'", "''") _
       & "' WHEN " & CStr(FMASalesInvoiceImportStatusCode.CurrencyIsRequired) & " THEN '" _
       & Replace(LGS("msgFieldReqd", "%1 is required.", , LGS("litCurrency", "Currency")), "'", "''") _
       & "' WHEN " & CStr(FMASalesInvoiceImportStatusCode.CurrencyIsNotAValidFMACurrency) & " THEN '" _
       & Replace(LGS("msgFieldInvalid", "%1 is invalid.", , LGS("litCurrency", "Currency")), "'", "''") _
       & "' WHEN " & CStr(FMASalesInvoiceImportStatusCode.CurrencyIsNotAllowedWithCustomer) & " THEN '" _
       & Replace(LGS("msgField1NotAllowedWithField2", "%1 is not allowed with %2.", _
         , LGS("litCurrency", "Currency"), LGS("litAccount", "Account")), "'", "''") _
       & "' WHEN " & CStr(FMASalesInvoiceImportStatusCode.CurrencyConversionRateIsRequired) & " THEN '" _
       & Replace(LGS("msgFieldReqd", "%1 is required.", , LGS("litCurrencyRate", "Currency Rate")), "'", "''") _
       & "' WHEN " & CStr(FMASalesInvoiceImportStatusCode.CurrencyConversionRateMustBeGreaterThanZero) & " THEN '" _
       & Replace(LGS("msgFieldInvalid", "%1 is invalid.", , LGS("litCurrencyRate", "Currency Rate")), "'", "''") _
       & "' WHEN " & CStr(FMASalesInvoiceImportStatusCode.InvoiceLanguageIsRequired) & " THEN '" _
       & Replace(LGS("msgFieldReqd", "%1 is required.", , LGS("litInvoiceLanguage", "Invoice Language")), "'", "''") _
       & "' WHEN " & CStr(FMASalesInvoiceImportStatusCode.InvoiceLanguageIsInvalid) & " THEN '" _
       & Replace(LGS("msgFieldInvalid", "%1 is invalid.", , LGS("litInvoiceLanguage", "Invoice Language")), "'", "''") _
       & "' WHEN " & CStr(FMASalesInvoiceImportStatusCode.InvoiceAmountTotalIsRequired) & " THEN '" _
       & Replace(LGS("msgFieldReqd", "%1 is required.", , LGS("litNetTotal", "Net Total")), "'", "''") _
       & "' WHEN " & CStr(FMASalesInvoiceImportStatusCode.NarrativeIsRequired) & " THEN '" _
       & Replace(LGS("msgFieldReqd", "%1 is required.", , LGS("litNarrative", "Narrative")), "'", "''") _
       & "' WHEN " & CStr(FMASalesInvoiceImportStatusCode.LineTotalNotEqualToInvoiceTotal) & " THEN '" _
       & Replace(LGS("msgFieldSumToMatchFieldValue", "The sum of the %1 must equal the %2 value.", _
         , LGS("litInvoiceLineAmount", "Invoice Line Amount"), LGS("litInvoiceAmount", "Invoice Amount")), "'", "''") _
       & "' WHEN " & CStr(FMASalesInvoiceImportStatusCode.LinesMustIncludeAtLeastOneAmount) & " THEN '1 " _
       & Replace(LGS("msgFieldReqd", "%1 is required.", , LGS("litInvoiceLineAmount", "Invoice Line Amount")), "'", "''") _
       & "' WHEN " & CStr(FMASalesInvoiceImportStatusCode.LineAmountsAreIncorrect) & " THEN '" _
       & Replace(LGS("msgVATReconciliationConfirmNet", "VAT reconciliation - confirm Net Amount."), "'", "''") _
       & "' WHEN " & CStr(FMASalesInvoiceImportStatusCode.PostingTotalNotEqualToInvoiceValue) & " THEN '" _
       & Replace(LGS("msgFieldSumToMatchFieldValue", "The sum of the %1 must equal the %2 value.", _
         , LGS("litPostingLineAmount", "Posting Line Amount"), LGS("litInvoiceAmount", "Invoice Amount")), "'", "''") _
       & "' WHEN " & CStr(FMASalesInvoiceImportStatusCode.PostingLineAmountRequired) & " THEN '" _
       & Replace(LGS("msgFieldReqd", "%1 is required.", , LGS("litPostingLineAmount", "Posting Line Amount")), "'", "''") _
       & "' WHEN " & CStr(FMASalesInvoiceImportStatusCode.AccountCodeDoesNotExist) & " THEN '" _
       & Replace(LGS("MsgFieldNotFound", "%1 not found.", , LGS("litContraAccount", "Contra Account")), "'", "''") _
       & "' WHEN " & CStr(FMASalesInvoiceImportStatusCode.AccountCodeInvalidFormat) & " THEN '" _
       & Replace(LGS("msgFieldInvalid", "%1 is invalid.", , LGS("litContraAccount", "Contra Account")), "'", "''") _
       & "' WHEN " & CStr(FMASalesInvoiceImportStatusCode.AccountCodeNotSpecified) & " THEN '" _
       & Replace(LGS("msgFieldReqd", "%1 is required.", , LGS("litContraAccount", "Contra Account")), "'", "''") _
       & "' WHEN " & CStr(FMASalesInvoiceImportStatusCode.AccountCodeNotValidWithCurrency) & " THEN '" _
       & Replace(LGS("msgContraAccountNotValidWithCurrency", "The Account is not valid with the currency."), "'", "''") _
       & "' WHEN " & CStr(FMASalesInvoiceImportStatusCode.BookingCodeInvalidCostCentre) & " THEN '" _
       & Replace(LGS("msgFieldInvalid", "%1 is invalid.", , LGS("litCostCentre", "Cost Centre")), "'", "''") _
       & "' WHEN " & CStr(FMASalesInvoiceImportStatusCode.BookingCodeInvalidProject) & " THEN '" _
       & Replace(LGS("msgFieldInvalid", "%1 is invalid.", , LGS("litProject", "Project")), "'", "''") _
       & "' WHEN " & CStr(FMASalesInvoiceImportStatusCode.BookingCodeInvalidFixedAsset) & " THEN '" _
       & Replace(LGS("msgFieldInvalid", "%1 is invalid.", , LGS("litFixedAsset", "Fixed Asset")), "'", "''") _
       & "' WHEN " & CStr(FMASalesInvoiceImportStatusCode.BookingCodeInvalidACode) & " THEN '" _
       & Replace(LGS("msgFieldInvalid", "%1 is invalid.", , LGS("litAnalysisCode", "Analysis Code")), "'", "''") _
       & "' WHEN " & CStr(FMASalesInvoiceImportStatusCode.BookingCodeRequiredCostCentre) & " THEN '" _
       & Replace(LGS("msgFieldReqd", "%1 is required.", , LGS("litCostCentre", "Cost Centre")), "'", "''") _
       & "' WHEN " & CStr(FMASalesInvoiceImportStatusCode.BookingCodeRequiredProject) & " THEN '" _
       & Replace(LGS("msgFieldReqd", "%1 is required.", , LGS("litProject", "Project")), "'", "''") _
       & "' WHEN " & CStr(FMASalesInvoiceImportStatusCode.BookingCodeRequiredFixedAsset) & " THEN '" _
       & Replace(LGS("msgFieldReqd", "%1 is required.", , LGS("litFixedAsset", "Fixed Asset")), "'", "''") _
       & "' WHEN " & CStr(FMASalesInvoiceImportStatusCode.BookingCodeRequiredACode) & " THEN '" _
       & Replace(LGS("msgFieldReqd", "%1 is required.", , LGS("litAnalysisCode", "Analysis Code")), "'", "''") _
       & "' WHEN " & CStr(FMASalesInvoiceImportStatusCode.BookingCodesInvalidAgainstContra) & " THEN '" _
       & Replace(LGS("msgAccountACodeCombinationInvalid", "Account / Analysis Code combination is invalid (T.89)."), "'", "''") _
       & "' WHEN " & CStr(FMASalesInvoiceImportStatusCode.DeferredRevenueNoRecords) & " THEN '" _
       & Replace(LGS("msgNoDeferredRevenueRecords", "There are no deferred revenue records to import."), "'", "''") _
       & "' WHEN " & CStr(FMASalesInvoiceImportStatusCode.DeferredRevenueStartDateRequired) & " THEN '" _
       & Replace(LGS("msgDeferredRevenueStartDateRequired", "Deferred Revenue Start Date is required."), "'", "''") _
       & "' WHEN " & CStr(FMASalesInvoiceImportStatusCode.DeferredRevenueOccurrencesNotValid) & " THEN '" _
       & Replace(LGS("msgDeferredRevenueOccurrencesNotValid", "Deferred Revenue Occurrences is not valid."), "'", "''") _
       & "' WHEN " & CStr(FMASalesInvoiceImportStatusCode.DeferredRevenueDayOfPeriodNotValid) & " THEN '" _
       & Replace(LGS("msgDeferredRevenueDayOfPeriodNotValid", "Deferred Revenue Day of Period is not valid."), "'", "''") _
       & "' WHEN " & CStr(FMASalesInvoiceImportStatusCode.DeferredRevenueCreditDoNotEqualDebits) & " THEN '" _
       & Replace(LGS("msgDeferredRevenueCreditsNotEqualToDebits", "Deferred Revenue Credits to equal Debits."), "'", "''") _
       & "' END) AS STATUS"

      ' Writes the build time to the trace log, formatted by TraceTimeString from the stopwatch's
      ' elapsed time. This runs only when the string was just built, so there is one trace line
      ' for each time the cache is filled.
      gTrace.Trace("Get Languages 53 translations - - - - - -" & gTrace.TraceTimeString("", swElapsed.Elapsed))
    End If

    ' Returns the same cached string on every call after the first build, so callers should not
    ' rely on it picking up a language change made after that point.
    Return mstrTranslateStatusCodes

  End Function

End Class
