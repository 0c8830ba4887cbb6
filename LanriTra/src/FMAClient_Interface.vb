Imports System.Threading

<ComClass(FMAClient_Interface.ClassId, FMAClient_Interface.InterfaceId, FMAClient_Interface.EventsId)>
Partial Public Class FMAClient_Interface

    ''' <summary>
    ''' The ComClass attribute publishes these three GUIDs as the fixed COM identities of the class,
    ''' its interface and its event interface, so changing any of them breaks existing COM
    ''' registrations and callers.
    ''' </summary>
    Public Const ClassId As String = "9973bc6b-4e57-466d-8555-1f646f9795fc"
    Public Const InterfaceId As String = "7eb9c4c9-021d-48d8-ba05-ddd0d889e9c5"
    Public Const EventsId As String = "06f433f8-07e2-4fae-b3a3-19fe636e3290"

    ''' <summary>
    ''' Wrapped in backslashes on both sides so it can sit between a base folder and a file name in
    ''' a concatenated help path.
    ''' </summary>
    Private Const HelpPathMiddle As String = "\ElteFen\FMA Client\Help\"

    ''' <summary>
    ''' The help strings start empty rather than Nothing, so concatenating them is valid before they
    ''' are set; mstrFMAUserID has no initializer and stays Nothing until assigned.
    ''' </summary>
    Private mstrHelpPath As String = ""
    Private mstrHelpEXEPath As String = ""
    Private mstrFMAUserID As String
    Private mstrFMAMenuText As String = ""
    Private mstrFMAMenuParentText As String = ""
    Private mstrHelpLanguage As String = ""

    Private mcidCreditorInvoiceDocuments As clsCreditorInvoiceDocuments
    ''' <summary>
    ''' The upload result starts False, and the invoice stream holds nothing until one is assigned,
    ''' so readers must handle Nothing.
    ''' </summary>
    Private mblnInvoiceUploadSuccessful As Boolean = False
    Private mmsInvoiceDocument As System.IO.MemoryStream = Nothing
    Private ZUGFeRD As clsZUGFeRD = Nothing

    ''' <summary>
    ''' Handles clauses bind to whichever instance a WithEvents field currently holds, so assigning
    ''' a new window moves its handlers to that window and setting the field to Nothing detaches
    ''' them.
    ''' </summary>
    Private WithEvents fContainer As frmContainer
    Private WithEvents fContainer2 As frmContainer2
    Private WithEvents fFMAFennofen As frmFMAFennofen
    Private WithEvents fControl As frmDebtorStatementsControl
    Private WithEvents fReminder As frmDebtorRemindersSelection
    Private WithEvents fReminderControls As frmDebtorRemindersControls
    Private WithEvents fFMAEventsEnq As frmFMAEventsLogEnquiry
    Private WithEvents fFMASalesInvImport As frmSalesInvoiceIFImport
    Private WithEvents fFMASalesInvImpCorrections As frmSalesInvoiceIFCorrections
    Private WithEvents fFMASalesInvSpreadsheetImport As frmSalesInvoiceIFSpreadsheetImport
    Private WithEvents fInvPDFInvoiceSelection As frmInvPDFInvoiceSelection
    Private WithEvents fInvUserManagement As frmInvUserManagement

    Private WithEvents fFMAYearlyTransactionReport As frmFMAYearlyTransactionReport
    Private WithEvents fFMAUsers As frmFMAUsers
    Private WithEvents fPDFViewer As frmPDFView
    Private WithEvents fGRNMatching As ucGRNMatching
    Private WithEvents fImportInvoices As ucImportInvoices
    Private WithEvents fFMAAAdvancedExport As ucFMAAdvancedExport
    Private WithEvents ucpdfsInvPDFInvoiceSelection As ucInvPDFInvoiceSelection
    Private WithEvents fasApproverSelection As ucInvApproverSelection

    Private DebtorItemMatchingEnquiry As clsDebtorItemMatchingEnquiry

    Private threadGenerateStatements As Thread

    ''' <summary>
    ''' Shared fields are one value for every instance of this class in the process, unlike the
    ''' per-instance fields around them.
    ''' </summary>
    Friend Shared FocusStatementsRun As Boolean
    Friend Shared GeneratingDocuments As Boolean

    Friend Shared ProdDocsCloseForm As Boolean = False
    Friend Shared ProdDocsClosed As Boolean
    Friend Shared ProdDocsLoading As Boolean
    Friend Shared ProdDocsFormCaption As String
    Friend Shared ProdDocsCompany As String
    Friend Shared IsFMAAutoClose As Boolean = False

    ''' <summary>
    ''' Unlike the menu text fields, the menu number is Shared, so every instance sees and
    ''' overwrites the same value, which defaults to "000".
    ''' </summary>
    Private Shared mstrFMAMenuNumber As String = "000"
    Private mblnFailedToInitialise As Boolean = False

    ''' <summary>
    ''' Seven separate fields let up to seven search windows be open at once, each with its own
    ''' event handlers.
    ''' </summary>
    Private WithEvents fFMASearch_0 As frmFMASearch
    Private WithEvents fFMASearch_1 As frmFMASearch
    Private WithEvents fFMASearch_2 As frmFMASearch
    Private WithEvents fFMASearch_3 As frmFMASearch
    Private WithEvents fFMASearch_4 As frmFMASearch
    Private WithEvents fFMASearch_5 As frmFMASearch
    Private WithEvents fFMASearch_6 As frmFMASearch

    Private WithEvents fFMA_WSO As frmFMAWSO
    Private WithEvents fFMASalesInvNewInvoice As frmSalesInvNewInvoice
    Private WithEvents fFMASalesInvEnquiry As frmSalesInvEnquiry
    Private WithEvents fFMASalesInvNarratives As frmSalesInvNarratives
    Private WithEvents fFMASalesInvParameters As frmSalesInvControls
    Private WithEvents fFMASalesInvRVEnquiry As frmSalesInvRVMaintenance
    ''' <summary>
    ''' Enquiry and cancellation keep separate instances of the same form type, so both can be open
    ''' together.
    ''' </summary>
    Private WithEvents fFMASalesInvRVCancellation As frmSalesInvRVMaintenance
    Friend IsViewDocument As Boolean = False

End Class
