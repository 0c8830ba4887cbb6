<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSalesInvNewInvoice
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents c1tabInvoice As C1.Win.C1Command.C1DockingTab
    Friend WithEvents c1tpNewInvoice As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents c1tpHeader As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents c1tpDetails As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents c1tpDocument As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents c1tpPosting As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents c1tpRecurringVouchers As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents uctjFormHeader As TJUI1.ucTJContlsFormHeader
    Friend WithEvents pnlSummary As System.Windows.Forms.Panel
    Friend WithEvents lblHdrVoucherGroup As System.Windows.Forms.Label
    Friend WithEvents lblHdrTtlVoucherGroup As System.Windows.Forms.Label
    Friend WithEvents lblHdrBookDate As System.Windows.Forms.Label
    Friend WithEvents lblHdrTtlBookDate As System.Windows.Forms.Label
    Friend WithEvents lblHdrVoucherDate As System.Windows.Forms.Label
    Friend WithEvents lblHdrTtlVoucherDate As System.Windows.Forms.Label
    Friend WithEvents pnlInvoiceHeader As System.Windows.Forms.Panel
    Friend WithEvents pnlFindVoucher As System.Windows.Forms.Panel
    Friend WithEvents tjcboVoucherGroup As ucTJCombo
    Friend WithEvents lblVoucher As System.Windows.Forms.Label
    Friend WithEvents lblHdrCopyInvoice As System.Windows.Forms.Label
    Friend WithEvents lblHdrInvoiceAddress As System.Windows.Forms.Label
    Friend WithEvents tjtxtCustomer As ucTJTextBox
    Friend WithEvents lblHdrCustomer As System.Windows.Forms.Label
    Friend WithEvents tjlnSummaryBaseBorder As TJUI1.ucTJContlsLine
    Friend WithEvents tjtxtVoucherNumber As ucTJTextBox
    Friend WithEvents btnFind As System.Windows.Forms.Button
    Friend WithEvents lblCustomerReference As System.Windows.Forms.Label
    Friend WithEvents lblHdrFAO As System.Windows.Forms.Label
    Friend WithEvents lblAdditioanlHeading As System.Windows.Forms.Label
    Friend WithEvents lblHdrVATRegNo As System.Windows.Forms.Label
    Friend WithEvents tjlnHdrCustInfo As TJUI1.ucTJContlsLine
    Friend WithEvents lblVATStyle As System.Windows.Forms.Label
    Friend WithEvents lblVATCode As System.Windows.Forms.Label
    Friend WithEvents lblCurrencyRate As System.Windows.Forms.Label
    Friend WithEvents lblCurrency As System.Windows.Forms.Label
    Friend WithEvents lblVATRate As System.Windows.Forms.Label
    Friend WithEvents tjlnHdrVATCurr As TJUI1.ucTJContlsLine
    Friend WithEvents lblOurContact As System.Windows.Forms.Label
    Friend WithEvents lblOurReference As System.Windows.Forms.Label
    Friend WithEvents lblOurContactTel As System.Windows.Forms.Label
    Friend WithEvents lblDespatchDate As System.Windows.Forms.Label
    Friend WithEvents tjdatDespatchDate As ucTJDate
    Friend WithEvents tjlnHdrOurInfo As TJUI1.ucTJContlsLine
    Friend WithEvents lblDocLanguage As System.Windows.Forms.Label
    Friend WithEvents pnlNavButtons As System.Windows.Forms.Panel
    Friend WithEvents tjlnFootSeparator As TJUI1.ucTJContlsLine
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents pnlDetails As System.Windows.Forms.Panel
    Friend WithEvents tjlnDetGridBase As TJUI1.ucTJContlsLine
    Friend WithEvents fgData As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents tjlnDetGridLeft As TJUI1.ucTJContlsLine
    Friend WithEvents lbllnkClearGrid As System.Windows.Forms.LinkLabel
    Friend WithEvents pnlDocument As System.Windows.Forms.Panel
    Friend WithEvents arvInvoice As GrapeCity.ActiveReports.Viewer.Win.Viewer
    Friend WithEvents pnlPosingsRVHeading As System.Windows.Forms.Panel
    Friend WithEvents tjlblPosAccount As ucTJLabel
    Friend WithEvents lblPosAccount As System.Windows.Forms.Label
    Friend WithEvents pnlPostings As System.Windows.Forms.Panel
    Friend WithEvents pnlPostingsTop As System.Windows.Forms.Panel
    Friend WithEvents lblPosDiscAmount As System.Windows.Forms.Label
    Friend WithEvents lblPosDisc As System.Windows.Forms.Label
    Friend WithEvents lblPosBookText As System.Windows.Forms.Label
    Friend WithEvents tjlnPosRVHderBase As TJUI1.ucTJContlsLine
    Friend WithEvents tjdatDueDate As ucTJDate
    Friend WithEvents lblPosDueDate As System.Windows.Forms.Label
    Friend WithEvents tjdatDiscDate As ucTJDate
    Friend WithEvents lblPosDiscDate As System.Windows.Forms.Label
    Friend WithEvents btnPostingSplit As System.Windows.Forms.Button
    Friend WithEvents btnPostingRefresh As System.Windows.Forms.Button
    Friend WithEvents btnPostingReset As System.Windows.Forms.Button
    Friend WithEvents btnPostingMerge As System.Windows.Forms.Button
    Friend WithEvents tjlblAccount As ucTJLabel
    Friend WithEvents pnlSplitValues As System.Windows.Forms.Panel
    Friend WithEvents lblSplitAdded As System.Windows.Forms.Label
    Friend WithEvents lblSplitOriginal As System.Windows.Forms.Label
    Friend WithEvents btnSplitOK As System.Windows.Forms.Button
    Friend WithEvents btnSplitCancel As System.Windows.Forms.Button
    Friend WithEvents tjlnSplitRight As TJUI1.ucTJContlsLine
    Friend WithEvents tjlnSplitLeft As TJUI1.ucTJContlsLine
    Friend WithEvents tjlnSplitBase As TJUI1.ucTJContlsLine
    Friend WithEvents tjlnSplitTop As TJUI1.ucTJContlsLine
    Friend WithEvents tjlnPosGridTop As TJUI1.ucTJContlsLine
    Friend WithEvents tjlnPosGridBase As TJUI1.ucTJContlsLine
    Friend WithEvents fgPosting As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pnlPostingsRV As System.Windows.Forms.Panel
    Friend WithEvents tjDatRVFromDate As ucTJDate
    Friend WithEvents lblOccurences As System.Windows.Forms.Label
    Friend WithEvents lnlRVFromDate As System.Windows.Forms.Label
    Friend WithEvents lblRRRVHeading As System.Windows.Forms.Label
    Friend WithEvents tjlnPosRVGridBase As TJUI1.ucTJContlsLine
    Friend WithEvents tjlnPosRVGridTop As TJUI1.ucTJContlsLine
    Friend WithEvents tjlnPostingRVGridBase As TJUI1.ucTJContlsLine
    Friend WithEvents fgPostingRV As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnPostingRVRefresh As System.Windows.Forms.Button
    Friend WithEvents btnPostingRVReset As System.Windows.Forms.Button
    Friend WithEvents btnPostingRVMerge As System.Windows.Forms.Button
    Friend WithEvents btnPostingRVSplit As System.Windows.Forms.Button
    Friend WithEvents btnCalculate As System.Windows.Forms.Button
    Friend WithEvents optRVDaynnOfPeriod As System.Windows.Forms.RadioButton
    Friend WithEvents optRVLastDayOfPeriod As System.Windows.Forms.RadioButton
    Friend WithEvents lblCurrentOccurrences As System.Windows.Forms.Label
    Friend WithEvents lblRVFrequency As System.Windows.Forms.Label
    Friend WithEvents tjlnPosRVHeadBase As TJUI1.ucTJContlsLine
    Friend WithEvents tjnumVATRate As ucTJNumeric
    Friend WithEvents tjnumCurrencyRate As ucTJNumeric
    Friend WithEvents tjnumSplitAdded As ucTJNumeric
    Friend WithEvents tjnumSplitCurrent As ucTJNumeric
    Friend WithEvents tjnumDiscPerc As ucTJNumeric
    Friend WithEvents tjnumDiscount As ucTJNumeric
    Friend WithEvents tjnumOccurrences As ucTJNumeric
    Friend WithEvents tjnumRVDaynnOfPeriod As ucTJNumeric
    Friend WithEvents tjcboContacts As ucTJCombo
    Friend WithEvents tjcboCurrency As ucTJCombo
    Friend WithEvents tjcboDocLanguage As ucTJCombo
    Friend WithEvents tjcboVATCode As ucTJCombo
    Friend WithEvents tjcboVATStyle As ucTJCombo
    Friend WithEvents tjlblVATCodeHdr As ucTJLabel
    Friend WithEvents tjlblCurrency As ucTJLabel
    Friend WithEvents tjlblContact As ucTJLabel
    Friend WithEvents tjtxtCustVATRegNo As ucTJTextBox
    Friend WithEvents tjtxtFAO As ucTJTextBox
    Friend WithEvents tjtxtCustomerRef As ucTJTextBox
    Friend WithEvents tjtxtOurContactTel As ucTJTextBox
    Friend WithEvents tjtxtOurReference As ucTJTextBox
    Friend WithEvents tjtxtInvoiceAddress As ucTJTextBox
    Friend WithEvents tjtxtAdditionalHeading As ucTJTextBox
    Friend WithEvents tjtxtPosBookText As ucTJTextBox
    Friend WithEvents stsInfo As System.Windows.Forms.StatusStrip
    Friend WithEvents tsslAccount As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslSeparator As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslFMAMenuNo As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslFMAUser As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslFMASession As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblHdrVAT As System.Windows.Forms.Label
    Friend WithEvents lblHdrTtlInvoiceVAT As System.Windows.Forms.Label
    Friend WithEvents lblHdrInvoiceNet As System.Windows.Forms.Label
    Friend WithEvents lblHdrTtlInvoiceNet As System.Windows.Forms.Label
    Friend WithEvents lblHdrHome As System.Windows.Forms.Label
    Friend WithEvents lblHdrTtlHome As System.Windows.Forms.Label
    Friend WithEvents lblHdrGross As System.Windows.Forms.Label
    Friend WithEvents lblHdrTtlGross As System.Windows.Forms.Label
    Friend WithEvents lblHdrInvoiceNo As System.Windows.Forms.Label
    Friend WithEvents lblHdrTtlInvoiceNo As System.Windows.Forms.Label

    Private mdbTrans As OleDb.OleDbTransaction
    Private mSQLSelectCmdHeader As OleDb.OleDbCommand
    Private mSQLInsertCmdHeader As OleDb.OleDbCommand

    Private mSQLSelectCmdDetails As OleDb.OleDbCommand
    Private mSQLInsertCmdDetails As OleDb.OleDbCommand

    Private mSQLSelectCmdPostingsHeader As OleDb.OleDbCommand
    Private mSQLInsertCmdPostingsHeader As OleDb.OleDbCommand

    Private mSQLSelectCmdPostingsLines As OleDb.OleDbCommand
    Private mSQLInsertCmdPostingsLines As OleDb.OleDbCommand

    Private mSQLSelectCmdPostingsTotals As OleDb.OleDbCommand
    Private mSQLInsertCmdPostingsTotals As OleDb.OleDbCommand

    Private mSQLSelectCmdPostingsHeaderRV As OleDb.OleDbCommand
    Private mSQLInsertCmdPostingsHeaderRV As OleDb.OleDbCommand

    Private mSQLSelectCmdPostingsLinesRV As OleDb.OleDbCommand
    Private mSQLInsertCmdPostingsLinesRV As OleDb.OleDbCommand

    Const strtjtxtBindingProperty As String = "DataBinding"
    Const strtjdatBindingProperty As String = "DataBinding"
    Const strc1numBindingProperty As String = "Value"
    Const strtjnumBindingProperty As String = "DataBinding"

    Private mlngTemplateId As Long
    Private mstrTemplateVoucherGroup As String
    Private mstrTemplateVoucherNumber As String
    Private mdatTemplateDate As Date
    Private mlLastAppliedOccurrences As Long
    Private mblnPostingsModified As Boolean
    Private mblnPostingsRVModified As Boolean
    Private mblnPostingsRVAccountsModified As Boolean
    Private mblnAutoChangingRVGridCell As Boolean
    Private mblnClearDetailLineValue As Boolean

    Private mblnReportLoading As Boolean
    Private mstrInitialAccount As String
    Private mstrInitialFAO As String
    Private mstrInitialInvAddress As String
    Private mstrInitialAddHeading As String
    Private mstrInitialCustRef As String
    Private mstrInitialVATCode As String
    Private mstrInitialVATStyle As String
    Private mstrInitialCurrency As String
    Private mstrInitialOurRef As String
    Private mstrInitialOurContact As String
    Private mstrInitialOurConTel As String
    Private mdatInitialDespDate As Date
    Private mstrInitialInvLang As String
    Private mstrVoucherGroup As String
    Private mstrVoucherVATCode As String
    Private mdatVoucherDate As Date
    Private mdatBookDate As Date

    Private mstrParameters As String
    Private mblnForceNextButtonDisabled As Boolean
    Private mdvCustomerDetails As DataView
    Private mdvNarratives As DataView
    Private mstrVATFromT71 As String

    Private vgtrTaxRestrictions As VoucherGroupTaxRestrictions

    Private mdecCurrencyConversion As Decimal

    Friend Const fmaDebit = "D"
    Friend Const fmaCredit = "C"

    Friend Const fmaVCode_BothCCAndProject As String = "B"
    Friend Const fmaVCode_CC As String = "C"
    Friend Const fmaVCode_Project As String = "P"
    Friend Const fmaVCode_A_Code As String = "A"
    Friend Const fmaVCode_FixedAsset As String = "F"

    Private iInvoiceId As Integer

    Private WithEvents ActiveReports As clsActiveReports
    Private mdecTotalHome As Decimal?
    Private mstrFMAMenuNumber As String = ""
    Private mstrVoucherNo As String
    Private _OpenNew As Boolean
End Class
