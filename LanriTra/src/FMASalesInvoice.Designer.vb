<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FMASalesInvoice
    Inherits GrapeCity.ActiveReports.SectionReport

    'Report overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Private WithEvents PageHeader As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents Detail As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents PageFooter As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FMASalesInvoice))
Me.PageHeader = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
Me.lblInvOrCredNote = New GrapeCity.ActiveReports.SectionReportModel.Label()
Me.txtAccountAddress = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.txtAdditionalHeading = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.lblNarrativeHeading = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.lblVATHeading = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.lblAmount = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.lblYourRef = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.txtYourRef = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.lblAccount = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.txtAccount = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.lblInvoiceNo = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.txtInvoiceNo = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.lblVoucherDate = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.txtVoucherDate = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.lblFAO = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.txtFAO = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.riPageNumber = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
    Me.picHeader = New GrapeCity.ActiveReports.SectionReportModel.Picture()
    Me.lnHeadVertRight = New GrapeCity.ActiveReports.SectionReportModel.Line()
    Me.lnHeadVertAmount = New GrapeCity.ActiveReports.SectionReportModel.Line()
    Me.lnHeadVertVAT = New GrapeCity.ActiveReports.SectionReportModel.Line()
    Me.lnHeadVertLeft = New GrapeCity.ActiveReports.SectionReportModel.Line()
    Me.riPage = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
    Me.riPageCount = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
    Me.lnGridHeadingTop = New GrapeCity.ActiveReports.SectionReportModel.Line()
    Me.lnGridHeadingUnder = New GrapeCity.ActiveReports.SectionReportModel.Line()
    Me.Detail = New GrapeCity.ActiveReports.SectionReportModel.Detail()
    Me.txtNarrative = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.txtVATRate = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.txtLineAmount = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.PageFooter = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
    Me.lnFootVertVAT = New GrapeCity.ActiveReports.SectionReportModel.Line()
    Me.lnFootVertRight = New GrapeCity.ActiveReports.SectionReportModel.Line()
    Me.lnFootVertLeft = New GrapeCity.ActiveReports.SectionReportModel.Line()
    Me.lnFootVertAmount = New GrapeCity.ActiveReports.SectionReportModel.Line()
    Me.lblOurContact = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.lblOurRef = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.lblContOnPage = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.lblDespatchDate = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.txtDespatchDate = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.txtPaymentTerms = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.picFooter = New GrapeCity.ActiveReports.SectionReportModel.Picture()
    Me.txtTotalNet = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.txtTotalVAT = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.txtTotalGross = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.lblInvoiceTotal = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.lblSubtotalNet = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.lblSubtotalVAT = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.lblVATCode = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.txtVATCode = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.srVATBreakdown = New GrapeCity.ActiveReports.SectionReportModel.SubReport()
    Me.lblExport = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.lnGradTotalBottom = New GrapeCity.ActiveReports.SectionReportModel.Line()
    Me.lnGradTotalTop = New GrapeCity.ActiveReports.SectionReportModel.Line()
    Me.lnTotalRight = New GrapeCity.ActiveReports.SectionReportModel.Line()
    Me.lnTotalLeft = New GrapeCity.ActiveReports.SectionReportModel.Line()
    Me.lnSubtotalBottom = New GrapeCity.ActiveReports.SectionReportModel.Line()
    Me.lnFooterTop = New GrapeCity.ActiveReports.SectionReportModel.Line()
    Me.GroupHeader1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
    Me.cslGridVAT = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine()
    Me.cslGridAmount = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine()
    Me.cslGridRight = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine()
    Me.cslGridLeft = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine()
    Me.GroupFooter1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
    CType(Me.lblInvOrCredNote, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtAccountAddress, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtAdditionalHeading, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblNarrativeHeading, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblVATHeading, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblAmount, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblYourRef, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtYourRef, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblAccount, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtAccount, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblInvoiceNo, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtInvoiceNo, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblVoucherDate, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtVoucherDate, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblFAO, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtFAO, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.riPageNumber, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.picHeader, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.riPage, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.riPageCount, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtNarrative, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtVATRate, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtLineAmount, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblOurContact, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblOurRef, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblContOnPage, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblDespatchDate, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtDespatchDate, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtPaymentTerms, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.picFooter, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtTotalNet, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtTotalVAT, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtTotalGross, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblInvoiceTotal, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblSubtotalNet, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblSubtotalVAT, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblVATCode, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtVATCode, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblExport, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
    '
    'PageHeader
    '
    Me.PageHeader.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.lblInvOrCredNote, Me.txtAccountAddress, Me.txtAdditionalHeading, Me.lblNarrativeHeading, Me.lblVATHeading, Me.lblAmount, Me.lblYourRef, Me.txtYourRef, Me.lblAccount, Me.txtAccount, Me.lblInvoiceNo, Me.txtInvoiceNo, Me.lblVoucherDate, Me.txtVoucherDate, Me.lblFAO, Me.txtFAO, Me.riPageNumber, Me.picHeader, Me.lnHeadVertRight, Me.lnHeadVertAmount, Me.lnHeadVertVAT, Me.lnHeadVertLeft, Me.riPage, Me.riPageCount, Me.lnGridHeadingTop, Me.lnGridHeadingUnder})
    Me.PageHeader.Height = 3.284613!
    Me.PageHeader.Name = "PageHeader"
    '
    'lblInvOrCredNote
    '
    Me.lblInvOrCredNote.Height = 0.2559055!
    Me.lblInvOrCredNote.HyperLink = Nothing
    Me.lblInvOrCredNote.Left = 0.433071!
    Me.lblInvOrCredNote.Name = "lblInvOrCredNote"
    Me.lblInvOrCredNote.Style = "color: Black; font-family: Verdana; font-size: 11.5pt; font-weight: bold; text-a" & _
    "lign: center; white-space: nowrap; ddo-wrap-mode: nowrap"
    Me.lblInvOrCredNote.Text = "Invoice"
    Me.lblInvOrCredNote.Top = 2.031496!
    Me.lblInvOrCredNote.Width = 7.381889!
    '
    'txtAccountAddress
    '
    Me.txtAccountAddress.DataField = "ACCOUNT_ADDRESS"
    Me.txtAccountAddress.Height = 0.1968504!
    Me.txtAccountAddress.Left = 0.7795275!
    Me.txtAccountAddress.Name = "txtAccountAddress"
    Me.txtAccountAddress.Style = "font-family: Verdana; font-size: 9.5pt; ddo-char-set: 1; ddo-shrink-to-fit: none"
    Me.txtAccountAddress.Text = "Account Address"
    Me.txtAccountAddress.Top = 2.204724!
    Me.txtAccountAddress.Width = 2.952756!
    '
    'txtAdditionalHeading
    '
    Me.txtAdditionalHeading.DataField = "ADDITIONAL_HEADING"
    Me.txtAdditionalHeading.Height = 0.1968504!
    Me.txtAdditionalHeading.Left = 4.665355!
    Me.txtAdditionalHeading.Name = "txtAdditionalHeading"
    Me.txtAdditionalHeading.Style = "font-family: Verdana; font-size: 9.5pt; ddo-char-set: 1; ddo-shrink-to-fit: none"
    Me.txtAdditionalHeading.Text = "Additional Heading"
    Me.txtAdditionalHeading.Top = 2.204724!
    Me.txtAdditionalHeading.Width = 2.755905!
    '
    'lblNarrativeHeading
    '
    Me.lblNarrativeHeading.Height = 0.1929134!
    Me.lblNarrativeHeading.HyperLink = Nothing
    Me.lblNarrativeHeading.Left = 0.3937008!
    Me.lblNarrativeHeading.Name = "lblNarrativeHeading"
    Me.lblNarrativeHeading.Style = "font-family: Verdana; font-size: 8.5pt; font-weight: bold; text-align: center; dd" & _
    "o-char-set: 1"
    Me.lblNarrativeHeading.Text = "[%litDescription%]"
    Me.lblNarrativeHeading.Top = 3.070866!
    Me.lblNarrativeHeading.Width = 5.4103!
    '
    'lblVATHeading
    '
    Me.lblVATHeading.Height = 0.1929134!
    Me.lblVATHeading.HyperLink = Nothing
    Me.lblVATHeading.Left = 5.804!
    Me.lblVATHeading.Name = "lblVATHeading"
    Me.lblVATHeading.Style = "font-family: Verdana; font-size: 8.5pt; font-weight: bold; text-align: center; dd" & _
    "o-char-set: 1"
    Me.lblVATHeading.Text = "[%litVATInvDoc%] %"
    Me.lblVATHeading.Top = 3.071!
    Me.lblVATHeading.Width = 0.9869999!
    '
    'lblAmount
    '
    Me.lblAmount.DataField = "CURRENCY_CODE"
    Me.lblAmount.Height = 0.1929134!
    Me.lblAmount.HyperLink = Nothing
    Me.lblAmount.Left = 6.791339!
    Me.lblAmount.Name = "lblAmount"
    Me.lblAmount.Style = "font-family: Verdana; font-size: 8.5pt; font-weight: bold; text-align: center; dd" & _
    "o-char-set: 1"
    Me.lblAmount.Text = ""
    Me.lblAmount.Top = 3.070866!
    Me.lblAmount.Width = 1.082677!
    '
    'lblYourRef
    '
    Me.lblYourRef.Height = 0.1653543!
    Me.lblYourRef.HyperLink = Nothing
    Me.lblYourRef.Left = 0.492126!
    Me.lblYourRef.Name = "lblYourRef"
    Me.lblYourRef.Style = "font-family: Verdana; font-size: 8.5pt; font-weight: bold; text-align: left"
    Me.lblYourRef.Text = "[%litInvDocYourRef%]"
    Me.lblYourRef.Top = 2.814961!
    Me.lblYourRef.Width = 0.7874016!
    '
    'txtYourRef
    '
    Me.txtYourRef.DataField = "CUSTOMER_REFERENCE"
    Me.txtYourRef.Height = 0.1653543!
    Me.txtYourRef.Left = 1.279528!
    Me.txtYourRef.Name = "txtYourRef"
    Me.txtYourRef.Style = "font-family: Verdana; font-size: 8.5pt; ddo-char-set: 1"
    Me.txtYourRef.Text = "CustomerRef"
    Me.txtYourRef.Top = 2.814961!
    Me.txtYourRef.Width = 1.082677!
    '
    'lblAccount
    '
    Me.lblAccount.Height = 0.1653543!
    Me.lblAccount.HyperLink = Nothing
    Me.lblAccount.Left = 2.507874!
    Me.lblAccount.Name = "lblAccount"
    Me.lblAccount.Style = "font-family: Verdana; font-size: 8.5pt; font-weight: bold; text-align: left"
    Me.lblAccount.Text = "[%litAccount%]"
    Me.lblAccount.Top = 2.814961!
    Me.lblAccount.Width = 0.7874014!
    '
    'txtAccount
    '
    Me.txtAccount.Height = 0.1653543!
    Me.txtAccount.Left = 3.295276!
    Me.txtAccount.Name = "txtAccount"
    Me.txtAccount.Style = "font-family: Verdana; font-size: 8.5pt; ddo-char-set: 1"
    Me.txtAccount.Text = "Account"
    Me.txtAccount.Top = 2.814961!
    Me.txtAccount.Width = 0.9330708!
    '
    'lblInvoiceNo
    '
    Me.lblInvoiceNo.Height = 0.1653543!
    Me.lblInvoiceNo.HyperLink = Nothing
    Me.lblInvoiceNo.Left = 4.228!
    Me.lblInvoiceNo.Name = "lblInvoiceNo"
    Me.lblInvoiceNo.Style = "font-family: Verdana; font-size: 8.5pt; font-weight: bold; text-align: left"
    Me.lblInvoiceNo.Text = "[%litInvoiceNo%]"
    Me.lblInvoiceNo.Top = 2.814961!
    Me.lblInvoiceNo.Width = 1.046!
    '
    'txtInvoiceNo
    '
    Me.txtInvoiceNo.Height = 0.1653543!
    Me.txtInvoiceNo.Left = 5.274!
    Me.txtInvoiceNo.Name = "txtInvoiceNo"
    Me.txtInvoiceNo.Style = "font-family: Verdana; font-size: 8.5pt; ddo-char-set: 1"
    Me.txtInvoiceNo.Text = "VG-VN"
    Me.txtInvoiceNo.Top = 2.815!
    Me.txtInvoiceNo.Width = 0.9330708!
    '
    'lblVoucherDate
    '
    Me.lblVoucherDate.Height = 0.1653543!
    Me.lblVoucherDate.HyperLink = Nothing
    Me.lblVoucherDate.Left = 6.397638!
    Me.lblVoucherDate.Name = "lblVoucherDate"
    Me.lblVoucherDate.Style = "font-family: Verdana; font-size: 8.5pt; font-weight: bold; text-align: right"
    Me.lblVoucherDate.Text = "[%litDate%]"
    Me.lblVoucherDate.Top = 2.814961!
    Me.lblVoucherDate.Width = 0.8346456!
    '
    'txtVoucherDate
    '
    Me.txtVoucherDate.DataField = "VOUCHER_DATE"
    Me.txtVoucherDate.Height = 0.1653543!
    Me.txtVoucherDate.Left = 7.283465!
    Me.txtVoucherDate.Name = "txtVoucherDate"
    Me.txtVoucherDate.OutputFormat = resources.GetString("txtVoucherDate.OutputFormat")
    Me.txtVoucherDate.Style = "font-family: Verdana; font-size: 8.5pt; text-align: right; ddo-char-set: 1"
    Me.txtVoucherDate.Text = Nothing
    Me.txtVoucherDate.Top = 2.814961!
    Me.txtVoucherDate.Width = 0.5905512!
    '
    'lblFAO
    '
    Me.lblFAO.Height = 0.1653543!
    Me.lblFAO.HyperLink = Nothing
    Me.lblFAO.Left = 0.7874016!
    Me.lblFAO.Name = "lblFAO"
    Me.lblFAO.Style = "font-family: Verdana; font-size: 8.5pt; font-weight: bold; text-align: left"
    Me.lblFAO.Text = "[%litInvDocFAO%]"
    Me.lblFAO.Top = 2.555118!
    Me.lblFAO.Width = 1.076598!
    '
    'txtFAO
    '
    Me.txtFAO.DataField = "FAO"
    Me.txtFAO.Height = 0.1653543!
    Me.txtFAO.Left = 1.864!
    Me.txtFAO.Name = "txtFAO"
    Me.txtFAO.Style = "font-family: Verdana; font-size: 8.5pt; ddo-char-set: 1"
    Me.txtFAO.Text = "FAO"
    Me.txtFAO.Top = 2.555118!
    Me.txtFAO.Width = 4.533638!
    '
    'riPageNumber
    '
    Me.riPageNumber.FormatString = "Page {PageNumber} of {PageCount}"
    Me.riPageNumber.Height = 0.2362205!
    Me.riPageNumber.Left = 6.397638!
    Me.riPageNumber.Name = "riPageNumber"
    Me.riPageNumber.Style = "font-family: Verdana; text-align: right"
    Me.riPageNumber.Top = 2.547244!
    Me.riPageNumber.Width = 1.476378!
    '
    'picHeader
    '
    Me.picHeader.Height = 1.413386!
    Me.picHeader.ImageData = Nothing
    Me.picHeader.Left = 0.4409449!
    Me.picHeader.Name = "picHeader"
    Me.picHeader.SizeMode = GrapeCity.ActiveReports.SectionReportModel.SizeModes.Zoom
    Me.picHeader.Top = 0.2362205!
    Me.picHeader.Width = 7.392388!
    '
    'lnHeadVertRight
    '
    Me.lnHeadVertRight.AnchorBottom = True
    Me.lnHeadVertRight.Height = 0.2165358!
    Me.lnHeadVertRight.Left = 7.874016!
    Me.lnHeadVertRight.LineColor = System.Drawing.Color.Silver
    Me.lnHeadVertRight.LineWeight = 3.0!
    Me.lnHeadVertRight.Name = "lnHeadVertRight"
    Me.lnHeadVertRight.Top = 3.051181!
    Me.lnHeadVertRight.Width = 0!
    Me.lnHeadVertRight.X1 = 7.874016!
    Me.lnHeadVertRight.X2 = 7.874016!
    Me.lnHeadVertRight.Y1 = 3.051181!
    Me.lnHeadVertRight.Y2 = 3.267717!
    '
    'lnHeadVertAmount
    '
    Me.lnHeadVertAmount.AnchorBottom = True
    Me.lnHeadVertAmount.Height = 0.2165358!
    Me.lnHeadVertAmount.Left = 6.791339!
    Me.lnHeadVertAmount.LineColor = System.Drawing.Color.Silver
    Me.lnHeadVertAmount.LineWeight = 3.0!
    Me.lnHeadVertAmount.Name = "lnHeadVertAmount"
    Me.lnHeadVertAmount.Top = 3.051181!
    Me.lnHeadVertAmount.Width = 0!
    Me.lnHeadVertAmount.X1 = 6.791339!
    Me.lnHeadVertAmount.X2 = 6.791339!
    Me.lnHeadVertAmount.Y1 = 3.051181!
    Me.lnHeadVertAmount.Y2 = 3.267717!
    '
    'lnHeadVertVAT
    '
    Me.lnHeadVertVAT.AnchorBottom = True
    Me.lnHeadVertVAT.Height = 0.2165358!
    Me.lnHeadVertVAT.Left = 5.804!
    Me.lnHeadVertVAT.LineColor = System.Drawing.Color.Silver
    Me.lnHeadVertVAT.LineWeight = 3.0!
    Me.lnHeadVertVAT.Name = "lnHeadVertVAT"
    Me.lnHeadVertVAT.Top = 3.051!
    Me.lnHeadVertVAT.Width = 0!
    Me.lnHeadVertVAT.X1 = 5.804!
    Me.lnHeadVertVAT.X2 = 5.804!
    Me.lnHeadVertVAT.Y1 = 3.051!
    Me.lnHeadVertVAT.Y2 = 3.267536!
    '
    'lnHeadVertLeft
    '
    Me.lnHeadVertLeft.AnchorBottom = True
    Me.lnHeadVertLeft.Height = 0.2177169!
    Me.lnHeadVertLeft.Left = 0.394!
    Me.lnHeadVertLeft.LineColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
    Me.lnHeadVertLeft.LineWeight = 3.0!
    Me.lnHeadVertLeft.Name = "lnHeadVertLeft"
    Me.lnHeadVertLeft.Top = 3.05!
    Me.lnHeadVertLeft.Width = 0!
    Me.lnHeadVertLeft.X1 = 0.394!
    Me.lnHeadVertLeft.X2 = 0.394!
    Me.lnHeadVertLeft.Y1 = 3.05!
    Me.lnHeadVertLeft.Y2 = 3.267717!
    '
    'riPage
    '
    Me.riPage.FormatString = "{PageNumber}"
    Me.riPage.Height = 0.2083333!
    Me.riPage.Left = 8.01!
    Me.riPage.Name = "riPage"
    Me.riPage.Style = ""
    Me.riPage.Top = 2.632!
    Me.riPage.Visible = False
    Me.riPage.Width = 0.1979167!
    '
    'riPageCount
    '
    Me.riPageCount.FormatString = "{PageCount}"
    Me.riPageCount.Height = 0.2083333!
    Me.riPageCount.Left = 8.012543!
    Me.riPageCount.Name = "riPageCount"
    Me.riPageCount.Style = ""
    Me.riPageCount.Top = 2.842793!
    Me.riPageCount.Visible = False
    Me.riPageCount.Width = 0.1979167!
    '
    'lnGridHeadingTop
    '
    Me.lnGridHeadingTop.Height = 0.0!
    Me.lnGridHeadingTop.Left = 0.385!
    Me.lnGridHeadingTop.LineColor = System.Drawing.Color.Gray
    Me.lnGridHeadingTop.LineWeight = 2.0!
    Me.lnGridHeadingTop.Name = "lnGridHeadingTop"
    Me.lnGridHeadingTop.Top = 3.051181!
    Me.lnGridHeadingTop.Width = 7.5!
    Me.lnGridHeadingTop.X1 = 0.385!
    Me.lnGridHeadingTop.X2 = 7.885!
    Me.lnGridHeadingTop.Y1 = 3.051181!
    Me.lnGridHeadingTop.Y2 = 3.051181!
    '
    'lnGridHeadingUnder
    '
    Me.lnGridHeadingUnder.Height = 0.0!
    Me.lnGridHeadingUnder.Left = 0.385!
    Me.lnGridHeadingUnder.LineColor = System.Drawing.Color.DimGray
    Me.lnGridHeadingUnder.LineWeight = 2.0!
    Me.lnGridHeadingUnder.Name = "lnGridHeadingUnder"
    Me.lnGridHeadingUnder.Top = 3.26378!
    Me.lnGridHeadingUnder.Width = 7.5!
    Me.lnGridHeadingUnder.X1 = 0.385!
    Me.lnGridHeadingUnder.X2 = 7.885!
    Me.lnGridHeadingUnder.Y1 = 3.26378!
    Me.lnGridHeadingUnder.Y2 = 3.26378!
    '
    'Detail
    '
    Me.Detail.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtNarrative, Me.txtVATRate, Me.txtLineAmount})
    Me.Detail.Height = 0.3019685!
    Me.Detail.KeepTogether = True
    Me.Detail.Name = "Detail"
    Me.Detail.RepeatToFill = True
    '
    'txtNarrative
    '
    Me.txtNarrative.DataField = "NARRATIVE"
    Me.txtNarrative.Height = 0.1456693!
    Me.txtNarrative.Left = 0.3937008!
    Me.txtNarrative.Name = "txtNarrative"
    Me.txtNarrative.Padding = New GrapeCity.ActiveReports.PaddingEx(4, 0, 0, 0)
    Me.txtNarrative.Style = "font-family: Verdana; font-size: 8.5pt"
    Me.txtNarrative.Text = "Narrative"
    Me.txtNarrative.Top = 0.1259843!
    Me.txtNarrative.Width = 5.4103!
    '
    'txtVATRate
    '
    Me.txtVATRate.DataField = "VAT_RATE"
    Me.txtVATRate.Height = 0.1456693!
    Me.txtVATRate.Left = 5.804!
    Me.txtVATRate.Name = "txtVATRate"
    Me.txtVATRate.Style = "font-family: Verdana; font-size: 8.5pt; text-align: right"
    Me.txtVATRate.Text = "VAT Rate"
    Me.txtVATRate.Top = 0.126!
    Me.txtVATRate.Width = 0.936!
    '
    'txtLineAmount
    '
    Me.txtLineAmount.Height = 0.1653543!
    Me.txtLineAmount.Left = 6.740158!
    Me.txtLineAmount.Name = "txtLineAmount"
    Me.txtLineAmount.OutputFormat = resources.GetString("txtLineAmount.OutputFormat")
    Me.txtLineAmount.Style = "font-family: Verdana; font-size: 8.5pt; text-align: right"
    Me.txtLineAmount.Text = "Line Amount"
    Me.txtLineAmount.Top = 0.1259843!
    Me.txtLineAmount.Width = 1.082677!
    '
    'PageFooter
    '
    Me.PageFooter.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.lnFootVertVAT, Me.lnFootVertRight, Me.lnFootVertLeft, Me.lnFootVertAmount, Me.lblOurContact, Me.lblOurRef, Me.lblContOnPage, Me.lblDespatchDate, Me.txtDespatchDate, Me.txtPaymentTerms, Me.picFooter, Me.txtTotalNet, Me.txtTotalVAT, Me.txtTotalGross, Me.lblInvoiceTotal, Me.lblSubtotalNet, Me.lblSubtotalVAT, Me.lblVATCode, Me.txtVATCode, Me.srVATBreakdown, Me.lblExport, Me.lnGradTotalBottom, Me.lnGradTotalTop, Me.lnTotalRight, Me.lnTotalLeft, Me.lnSubtotalBottom, Me.lnFooterTop})
    Me.PageFooter.Height = 3.262!
    Me.PageFooter.Name = "PageFooter"
    '
    'lnFootVertVAT
    '
    Me.lnFootVertVAT.Height = 2.937!
    Me.lnFootVertVAT.Left = 5.804!
    Me.lnFootVertVAT.LineColor = System.Drawing.Color.Silver
    Me.lnFootVertVAT.LineWeight = 3.0!
    Me.lnFootVertVAT.Name = "lnFootVertVAT"
    Me.lnFootVertVAT.Top = -2.937!
    Me.lnFootVertVAT.Width = 0!
    Me.lnFootVertVAT.X1 = 5.804!
    Me.lnFootVertVAT.X2 = 5.804!
    Me.lnFootVertVAT.Y1 = 0!
    Me.lnFootVertVAT.Y2 = -2.937!
    '
    'lnFootVertRight
    '
    Me.lnFootVertRight.Height = 2.937!
    Me.lnFootVertRight.Left = 7.874016!
    Me.lnFootVertRight.LineColor = System.Drawing.Color.Silver
    Me.lnFootVertRight.LineWeight = 3.0!
    Me.lnFootVertRight.Name = "lnFootVertRight"
    Me.lnFootVertRight.Top = -2.937!
    Me.lnFootVertRight.Width = 0!
    Me.lnFootVertRight.X1 = 7.874016!
    Me.lnFootVertRight.X2 = 7.874016!
    Me.lnFootVertRight.Y1 = -2.937!
    Me.lnFootVertRight.Y2 = 0!
    '
    'lnFootVertLeft
    '
    Me.lnFootVertLeft.Height = 2.937!
    Me.lnFootVertLeft.Left = 0.3937008!
    Me.lnFootVertLeft.LineColor = System.Drawing.Color.Silver
    Me.lnFootVertLeft.LineWeight = 3.0!
    Me.lnFootVertLeft.Name = "lnFootVertLeft"
    Me.lnFootVertLeft.Top = -2.937!
    Me.lnFootVertLeft.Width = 0!
    Me.lnFootVertLeft.X1 = 0.3937008!
    Me.lnFootVertLeft.X2 = 0.3937008!
    Me.lnFootVertLeft.Y1 = 0!
    Me.lnFootVertLeft.Y2 = -2.937!
    '
    'lnFootVertAmount
    '
    Me.lnFootVertAmount.Height = 2.937!
    Me.lnFootVertAmount.Left = 6.791339!
    Me.lnFootVertAmount.LineColor = System.Drawing.Color.Silver
    Me.lnFootVertAmount.LineWeight = 3.0!
    Me.lnFootVertAmount.Name = "lnFootVertAmount"
    Me.lnFootVertAmount.Top = -2.937!
    Me.lnFootVertAmount.Width = 0!
    Me.lnFootVertAmount.X1 = 6.791339!
    Me.lnFootVertAmount.X2 = 6.791339!
    Me.lnFootVertAmount.Y1 = 0!
    Me.lnFootVertAmount.Y2 = -2.937!
    '
    'lblOurContact
    '
    Me.lblOurContact.Height = 0.3149606!
    Me.lblOurContact.HyperLink = Nothing
    Me.lblOurContact.Left = 0.4409449!
    Me.lblOurContact.Name = "lblOurContact"
    Me.lblOurContact.Style = "font-family: Verdana; font-size: 8.5pt"
    Me.lblOurContact.Text = "Our Contact:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Our Contact Tel:"
    Me.lblOurContact.Top = 1.215!
    Me.lblOurContact.Width = 2.559055!
    '
    'lblOurRef
    '
    Me.lblOurRef.Height = 0.197!
    Me.lblOurRef.HyperLink = Nothing
    Me.lblOurRef.Left = 3.051181!
    Me.lblOurRef.Name = "lblOurRef"
    Me.lblOurRef.Style = "font-family: Verdana; font-size: 8.5pt"
    Me.lblOurRef.Text = "Our Ref"
    Me.lblOurRef.Top = 1.215!
    Me.lblOurRef.Width = 2.901575!
    '
    'lblContOnPage
    '
    Me.lblContOnPage.Height = 0.1968504!
    Me.lblContOnPage.HyperLink = Nothing
    Me.lblContOnPage.Left = 6.003937!
    Me.lblContOnPage.Name = "lblContOnPage"
    Me.lblContOnPage.Style = "font-family: Verdana; font-size: 8.5pt; text-align: right"
    Me.lblContOnPage.Text = "Continued on Page 2"
    Me.lblContOnPage.Top = 1.215!
    Me.lblContOnPage.Width = 1.870079!
    '
    'lblDespatchDate
    '
    Me.lblDespatchDate.Height = 0.197!
    Me.lblDespatchDate.HyperLink = Nothing
    Me.lblDespatchDate.Left = 0.4409449!
    Me.lblDespatchDate.Name = "lblDespatchDate"
    Me.lblDespatchDate.Style = "font-family: Verdana; font-size: 8.5pt; font-weight: normal; text-align: left"
    Me.lblDespatchDate.Text = "[%litInvDocDespatchDate%]"
    Me.lblDespatchDate.Top = 1.608!
    Me.lblDespatchDate.Width = 1.181102!
    '
    'txtDespatchDate
    '
    Me.txtDespatchDate.DataField = "DESPATCH_DATE"
    Me.txtDespatchDate.Height = 0.197!
    Me.txtDespatchDate.Left = 1.622047!
    Me.txtDespatchDate.Name = "txtDespatchDate"
    Me.txtDespatchDate.OutputFormat = resources.GetString("txtDespatchDate.OutputFormat")
    Me.txtDespatchDate.Style = "font-family: Verdana; font-size: 8.5pt; ddo-char-set: 1"
    Me.txtDespatchDate.Text = Nothing
    Me.txtDespatchDate.Top = 1.608!
    Me.txtDespatchDate.Width = 0.5905511!
    '
    'txtPaymentTerms
    '
    Me.txtPaymentTerms.DataField = "PAYMENT_TERMS"
    Me.txtPaymentTerms.Height = 0.197!
    Me.txtPaymentTerms.Left = 3.051181!
    Me.txtPaymentTerms.Name = "txtPaymentTerms"
    Me.txtPaymentTerms.Style = "font-family: Verdana; font-size: 8.5pt"
    Me.txtPaymentTerms.Text = "Payment terms"
    Me.txtPaymentTerms.Top = 1.608!
    Me.txtPaymentTerms.Width = 4.822834!
    '
    'picFooter
    '
    Me.picFooter.Height = 1.259843!
    Me.picFooter.ImageData = Nothing
    Me.picFooter.Left = 0.4429134!
    Me.picFooter.Name = "picFooter"
    Me.picFooter.SizeMode = GrapeCity.ActiveReports.SectionReportModel.SizeModes.Zoom
    Me.picFooter.Top = 1.785!
    Me.picFooter.Width = 7.38189!
    '
    'txtTotalNet
    '
    Me.txtTotalNet.DataField = "AMOUNT_NET"
    Me.txtTotalNet.Height = 0.18!
    Me.txtTotalNet.Left = 6.732284!
    Me.txtTotalNet.Name = "txtTotalNet"
    Me.txtTotalNet.OutputFormat = resources.GetString("txtTotalNet.OutputFormat")
    Me.txtTotalNet.Style = "font-family: Verdana; font-size: 8.5pt; text-align: right"
    Me.txtTotalNet.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
    Me.txtTotalNet.Text = "Line Amount"
    Me.txtTotalNet.Top = 0.07874016!
    Me.txtTotalNet.Width = 1.082677!
    '
    'txtTotalVAT
    '
    Me.txtTotalVAT.DataField = "AMOUNT_VAT"
    Me.txtTotalVAT.Height = 0.18!
    Me.txtTotalVAT.Left = 6.732284!
    Me.txtTotalVAT.Name = "txtTotalVAT"
    Me.txtTotalVAT.OutputFormat = resources.GetString("txtTotalVAT.OutputFormat")
    Me.txtTotalVAT.Style = "font-family: Verdana; font-size: 8.5pt; text-align: right"
    Me.txtTotalVAT.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
    Me.txtTotalVAT.Text = "Line Amount"
    Me.txtTotalVAT.Top = 0.2755905!
    Me.txtTotalVAT.Width = 1.082677!
    '
    'txtTotalGross
    '
    Me.txtTotalGross.DataField = "AMOUNT_GROSS"
    Me.txtTotalGross.Height = 0.2204724!
    Me.txtTotalGross.Left = 6.397638!
    Me.txtTotalGross.Name = "txtTotalGross"
    Me.txtTotalGross.OutputFormat = resources.GetString("txtTotalGross.OutputFormat")
    Me.txtTotalGross.Style = "font-family: Verdana; font-size: 10.5pt; font-weight: bold; text-align: right"
    Me.txtTotalGross.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
    Me.txtTotalGross.Text = "Line Amount"
    Me.txtTotalGross.Top = 0.5393701!
    Me.txtTotalGross.Width = 1.476378!
    '
    'lblInvoiceTotal
    '
    Me.lblInvoiceTotal.Height = 0.2211338!
    Me.lblInvoiceTotal.HyperLink = Nothing
    Me.lblInvoiceTotal.Left = 4.330709!
    Me.lblInvoiceTotal.Name = "lblInvoiceTotal"
    Me.lblInvoiceTotal.Style = "font-family: Verdana; font-size: 8.5pt; font-weight: bold; text-align: right"
    Me.lblInvoiceTotal.Text = "Invoice Total"
    Me.lblInvoiceTotal.Top = 0.5708662!
    Me.lblInvoiceTotal.Width = 2.066929!
    '
    'lblSubtotalNet
    '
    Me.lblSubtotalNet.Height = 0.1972599!
    Me.lblSubtotalNet.HyperLink = Nothing
    Me.lblSubtotalNet.Left = 5.708662!
    Me.lblSubtotalNet.Name = "lblSubtotalNet"
    Me.lblSubtotalNet.Style = "font-family: Verdana; font-size: 8.5pt; font-weight: normal; text-align: right"
    Me.lblSubtotalNet.Text = "[%litInvDocSubtotalNet%]"
    Me.lblSubtotalNet.Top = 0.07874016!
    Me.lblSubtotalNet.Width = 1.031496!
    '
    'lblSubtotalVAT
    '
    Me.lblSubtotalVAT.Height = 0.197!
    Me.lblSubtotalVAT.HyperLink = Nothing
    Me.lblSubtotalVAT.Left = 5.708662!
    Me.lblSubtotalVAT.Name = "lblSubtotalVAT"
    Me.lblSubtotalVAT.Style = "font-family: Verdana; font-size: 8.5pt; font-weight: normal; text-align: right"
    Me.lblSubtotalVAT.Text = "[%litInvDocSubtotalVAT%]"
    Me.lblSubtotalVAT.Top = 0.2755905!
    Me.lblSubtotalVAT.Width = 1.031496!
    '
    'lblVATCode
    '
    Me.lblVATCode.Height = 0.197!
    Me.lblVATCode.HyperLink = Nothing
    Me.lblVATCode.Left = 0.3937008!
    Me.lblVATCode.Name = "lblVATCode"
    Me.lblVATCode.Style = "font-family: Verdana; font-size: 8.5pt; font-weight: bold; text-align: right"
    Me.lblVATCode.Text = "[%litInvDocYourRef%]"
    Me.lblVATCode.Top = 0.07874016!
    Me.lblVATCode.Width = 3.149299!
    '
    'txtVATCode
    '
    Me.txtVATCode.DataField = "VAT_REG_NO"
    Me.txtVATCode.Height = 0.197!
    Me.txtVATCode.Left = 3.543!
    Me.txtVATCode.Name = "txtVATCode"
    Me.txtVATCode.Style = "font-family: Verdana; font-size: 8.5pt; font-weight: bold; ddo-char-set: 1"
    Me.txtVATCode.Text = "VAT Code"
    Me.txtVATCode.Top = 0.079!
    Me.txtVATCode.Width = 2.165354!
    '
    'srVATBreakdown
    '
    Me.srVATBreakdown.CloseBorder = False
    Me.srVATBreakdown.Height = 0.75!
    Me.srVATBreakdown.Left = 0.382!
    Me.srVATBreakdown.Name = "srVATBreakdown"
    Me.srVATBreakdown.Report = Nothing
    Me.srVATBreakdown.ReportName = "VAT Breakdown"
    Me.srVATBreakdown.Top = 0.04166667!
    Me.srVATBreakdown.Width = 3.038!
    '
    'lblExport
    '
    Me.lblExport.Height = 0.1968504!
    Me.lblExport.HyperLink = Nothing
    Me.lblExport.Left = 4.72441!
    Me.lblExport.Name = "lblExport"
    Me.lblExport.Style = "font-family: Verdana; font-size: 8.5pt; font-weight: bold; text-align: right"
    Me.lblExport.Text = "[%litInvDocExport%]"
    Me.lblExport.Top = 0.2440945!
    Me.lblExport.Width = 0.8858271!
    '
    'lnGradTotalBottom
    '
    Me.lnGradTotalBottom.Height = 0.0!
    Me.lnGradTotalBottom.Left = 6.397638!
    Me.lnGradTotalBottom.LineColor = System.Drawing.Color.Gray
    Me.lnGradTotalBottom.LineWeight = 2.0!
    Me.lnGradTotalBottom.Name = "lnGradTotalBottom"
    Me.lnGradTotalBottom.Top = 0.7598427!
    Me.lnGradTotalBottom.Width = 1.476377!
    Me.lnGradTotalBottom.X1 = 6.397638!
    Me.lnGradTotalBottom.X2 = 7.874015!
    Me.lnGradTotalBottom.Y1 = 0.7598427!
    Me.lnGradTotalBottom.Y2 = 0.7598427!
    '
    'lnGradTotalTop
    '
    Me.lnGradTotalTop.Height = 0.0!
    Me.lnGradTotalTop.Left = 6.397638!
    Me.lnGradTotalTop.LineColor = System.Drawing.Color.Gray
    Me.lnGradTotalTop.LineWeight = 2.0!
    Me.lnGradTotalTop.Name = "lnGradTotalTop"
    Me.lnGradTotalTop.Top = 0.73!
    Me.lnGradTotalTop.Width = 1.476377!
    Me.lnGradTotalTop.X1 = 6.397638!
    Me.lnGradTotalTop.X2 = 7.874015!
    Me.lnGradTotalTop.Y1 = 0.73!
    Me.lnGradTotalTop.Y2 = 0.73!
    '
    'lnTotalRight
    '
    Me.lnTotalRight.Height = 0.461!
    Me.lnTotalRight.Left = 7.874016!
    Me.lnTotalRight.LineColor = System.Drawing.Color.Silver
    Me.lnTotalRight.LineWeight = 3.0!
    Me.lnTotalRight.Name = "lnTotalRight"
    Me.lnTotalRight.Top = 0.0!
    Me.lnTotalRight.Width = 0!
    Me.lnTotalRight.X1 = 7.874016!
    Me.lnTotalRight.X2 = 7.874016!
    Me.lnTotalRight.Y1 = 0.0!
    Me.lnTotalRight.Y2 = 0.461!
    '
    'lnTotalLeft
    '
    Me.lnTotalLeft.Height = 0.461!
    Me.lnTotalLeft.Left = 6.791339!
    Me.lnTotalLeft.LineColor = System.Drawing.Color.Silver
    Me.lnTotalLeft.LineWeight = 3.0!
    Me.lnTotalLeft.Name = "lnTotalLeft"
    Me.lnTotalLeft.Top = 0.0!
    Me.lnTotalLeft.Width = 0!
    Me.lnTotalLeft.X1 = 6.791339!
    Me.lnTotalLeft.X2 = 6.791339!
    Me.lnTotalLeft.Y1 = 0.0!
    Me.lnTotalLeft.Y2 = 0.461!
    '
    'lnSubtotalBottom
    '
    Me.lnSubtotalBottom.Height = 0.0!
    Me.lnSubtotalBottom.Left = 6.782!
    Me.lnSubtotalBottom.LineColor = System.Drawing.Color.Gray
    Me.lnSubtotalBottom.LineWeight = 2.0!
    Me.lnSubtotalBottom.Name = "lnSubtotalBottom"
    Me.lnSubtotalBottom.Top = 0.461!
    Me.lnSubtotalBottom.Width = 1.103!
    Me.lnSubtotalBottom.X1 = 6.782!
    Me.lnSubtotalBottom.X2 = 7.885!
    Me.lnSubtotalBottom.Y1 = 0.461!
    Me.lnSubtotalBottom.Y2 = 0.461!
    '
    'lnFooterTop
    '
    Me.lnFooterTop.Height = 0.0!
    Me.lnFooterTop.Left = 0.385!
    Me.lnFooterTop.LineColor = System.Drawing.Color.Gray
    Me.lnFooterTop.LineWeight = 2.0!
    Me.lnFooterTop.Name = "lnFooterTop"
    Me.lnFooterTop.Top = 0.005!
    Me.lnFooterTop.Width = 7.5!
    Me.lnFooterTop.X1 = 0.385!
    Me.lnFooterTop.X2 = 7.885!
    Me.lnFooterTop.Y1 = 0.005!
    Me.lnFooterTop.Y2 = 0.005!
    '
    'GroupHeader1
    '
    Me.GroupHeader1.CanGrow = False
    Me.GroupHeader1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.cslGridVAT, Me.cslGridAmount, Me.cslGridRight, Me.cslGridLeft})
    Me.GroupHeader1.DataField = "INVOICE_ID"
    Me.GroupHeader1.Height = 0.001!
    Me.GroupHeader1.Name = "GroupHeader1"
    '
    'cslGridVAT
    '
    Me.cslGridVAT.Bottom = 0!
    Me.cslGridVAT.Left = 5.804!
    Me.cslGridVAT.LineColor = System.Drawing.Color.Silver
    Me.cslGridVAT.LineWeight = 3.0!
    Me.cslGridVAT.Name = "cslGridVAT"
    Me.cslGridVAT.Top = 0!
    '
    'cslGridAmount
    '
    Me.cslGridAmount.Bottom = 0!
    Me.cslGridAmount.Left = 6.791339!
    Me.cslGridAmount.LineColor = System.Drawing.Color.Silver
    Me.cslGridAmount.LineWeight = 3.0!
    Me.cslGridAmount.Name = "cslGridAmount"
    Me.cslGridAmount.Top = 0!
    '
    'cslGridRight
    '
    Me.cslGridRight.Bottom = 0!
    Me.cslGridRight.Left = 7.874016!
    Me.cslGridRight.LineColor = System.Drawing.Color.Silver
    Me.cslGridRight.LineWeight = 3.0!
    Me.cslGridRight.Name = "cslGridRight"
    Me.cslGridRight.Top = 0!
    '
    'cslGridLeft
    '
    Me.cslGridLeft.Bottom = 0!
    Me.cslGridLeft.Left = 0.3937008!
    Me.cslGridLeft.LineColor = System.Drawing.Color.Silver
    Me.cslGridLeft.LineWeight = 3.0!
    Me.cslGridLeft.Name = "cslGridLeft"
    Me.cslGridLeft.Top = 0!
    '
    'GroupFooter1
    '
    Me.GroupFooter1.Height = 0.001!
    Me.GroupFooter1.Name = "GroupFooter1"
    Me.GroupFooter1.PrintAtBottom = True
    '
    'FMASalesInvoice
    '
    Me.MasterReport = False
    Me.PageSettings.DefaultPaperSize = False
    Me.PageSettings.Margins.Bottom = 0!
    Me.PageSettings.Margins.Left = 0!
    Me.PageSettings.Margins.Right = 0!
    Me.PageSettings.Margins.Top = 0!
    Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
    Me.PageSettings.PaperHeight = 11.69291!
    Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
    Me.PageSettings.PaperWidth = 8.267716!
    Me.PrintWidth = 8.267716!
    Me.Sections.Add(Me.PageHeader)
    Me.Sections.Add(Me.GroupHeader1)
    Me.Sections.Add(Me.Detail)
    Me.Sections.Add(Me.GroupFooter1)
    Me.Sections.Add(Me.PageFooter)
    Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; fo" & _
            "nt-size: 10pt; color: Black; ddo-char-set: 204", "Normal"))
    Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
    Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ita" & _
            "lic", "Heading2", "Normal"))
    Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
    CType(Me.lblInvOrCredNote, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtAccountAddress, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtAdditionalHeading, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblNarrativeHeading, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblVATHeading, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblAmount, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblYourRef, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtYourRef, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblAccount, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtAccount, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblInvoiceNo, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtInvoiceNo, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblVoucherDate, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtVoucherDate, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblFAO, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtFAO, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.riPageNumber, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.picHeader, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.riPage, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.riPageCount, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtNarrative, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtVATRate, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtLineAmount, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblOurContact, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblOurRef, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblContOnPage, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblDespatchDate, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtDespatchDate, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtPaymentTerms, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.picFooter, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtTotalNet, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtTotalVAT, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtTotalGross, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblInvoiceTotal, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblSubtotalNet, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblSubtotalVAT, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblVATCode, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtVATCode, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblExport, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

End Sub
    Private WithEvents lblInvOrCredNote As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents txtAccountAddress As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtAdditionalHeading As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtNarrative As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtVATRate As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtLineAmount As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents lblNarrativeHeading As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblVATHeading As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblAmount As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblYourRef As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents txtYourRef As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents lblAccount As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents txtAccount As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents lblInvoiceNo As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents txtInvoiceNo As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents lblVoucherDate As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents txtVoucherDate As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents lnGridHeadingUnder As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents lnGridHeadingTop As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents lblFAO As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents txtFAO As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents riPageNumber As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents lblOurContact As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblOurRef As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents riPage As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents riPageCount As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents lblContOnPage As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblDespatchDate As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents txtDespatchDate As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtPaymentTerms As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents picHeader As GrapeCity.ActiveReports.SectionReportModel.Picture
    Private WithEvents picFooter As GrapeCity.ActiveReports.SectionReportModel.Picture
    Private WithEvents txtTotalNet As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtTotalVAT As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtTotalGross As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents lblInvoiceTotal As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblSubtotalNet As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblSubtotalVAT As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblVATCode As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents txtVATCode As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents srVATBreakdown As GrapeCity.ActiveReports.SectionReportModel.SubReport
    Private WithEvents lblExport As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lnFooterTop As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents lnGradTotalBottom As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents lnGradTotalTop As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents lnSubtotalBottom As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents lnTotalRight As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents lnTotalLeft As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents GroupHeader1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupFooter1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents lnFootVertRight As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents lnHeadVertRight As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents lnHeadVertAmount As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents lnHeadVertVAT As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents lnHeadVertLeft As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents lnFootVertAmount As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents lnFootVertVAT As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents lnFootVertLeft As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents cslGridRight As GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
    Private WithEvents cslGridVAT As GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
    Private WithEvents cslGridAmount As GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
    Private WithEvents cslGridLeft As GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
End Class
