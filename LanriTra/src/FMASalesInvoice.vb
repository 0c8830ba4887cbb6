Option Explicit On
Imports GrapeCity.ActiveReports
''' <summary>
''' A section report for a single invoice or credit note. DataInitialize configures the fields from
''' the first row of the DataView data source, and ReportStart creates the VAT breakdown subreport.
''' The footer events then decide, page by page, what to show. Invoice-level columns are read only
''' from row 0, so all rows are expected to belong to one invoice.
''' </summary>
Friend Class FMASalesInvoice
    Inherits GrapeCity.ActiveReports.SectionReport
    ''' <summary>
    ''' When true, DataInitialize appends a translated reprint suffix to the title. It is read only
    ''' there, so it must be set before the report runs.
    ''' </summary>
    Private mblnReprint As Boolean = False
    ''' <summary>
    ''' When true, DataInitialize clears the header picture and returns before the letterhead query,
    ''' so neither graphic is loaded.
    ''' </summary>
    Private mblnHideLetterheads As Boolean = False
    Private mstrDateFormat As String = "dd.MM.yy"
    ''' <summary>
    ''' The culture used for every label translation. DataInitialize sets it from INVOICE_LANGUAGE,
    ''' and both footer events reuse it, so they rely on DataInitialize having run first.
    ''' </summary>
    Private mculDocumentCulture As System.Globalization.CultureInfo
    Private mblnUseGrossAmounts As Boolean = False
    Private msngVATBreakdownLeft As Single
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
    Friend Property Reprint() As Boolean
        Get
            Reprint = mblnReprint
        End Get
        Set(Value As Boolean)
            mblnReprint = Value
        End Set
    End Property
    Friend Property HideLetterheads() As Boolean
        Get
            HideLetterheads = mblnHideLetterheads
        End Get
        Set(Value As Boolean)
            mblnHideLetterheads = Value
        End Set
    End Property
    Friend Property DateFormat() As String
        Get
            DateFormat = mstrDateFormat
        End Get
        Set(Value As String)
            mstrDateFormat = Value
        End Set
    End Property
    Private Sub FMASalesInvoice_DataInitialize(sender As Object, e As EventArgs) Handles Me.DataInitialize
        Dim viewIDs As DataView = DataSource
        ' With no rows, no field is configured and the designer's placeholder texts remain.
        If viewIDs.Count = 0 Then
            Exit Sub
        End If

        'FMA-19 - If USE_GROSS_AMOUNTS = YES, there will be only one column with the gross price per unit.
        mblnUseGrossAmounts = viewIDs(0)("USE_GROSS_AMOUNTS") <> 0
        If viewIDs(0)("USE_GROSS_AMOUNTS") = 0 Then
            ' Net mode: the lines show net amounts, and the net, VAT and gross totals are all
            ' kept.
            txtLineAmount.DataField = "AMOUNT_NET"
        Else
            ' Gross mode: the lines show gross amounts, and the net and VAT subtotals are hidden
            ' here.
            txtLineAmount.DataField = "AMOUNT_GROSS"
            txtTotalVAT.Visible = False
            lblSubtotalVAT.Visible = False
            txtTotalNet.Visible = False
            lblSubtotalNet.Visible = False
        End If
        'C00190825 - Format Account No (taken from OU)
        txtAccount.Text = viewIDs(0)("ACCOUNT")
        'Add a full stop in the correct position for separators
        txtAccount.Text = txtAccount.Text.Substring(0, 1) & "." & txtAccount.Text.Substring(1)

        ' Character translation is applied to the rows of the view itself, before the report binds
        ' its fields to them.
        Call modFMASalesInvCachedData.ApplyCharTranslateToDataview(viewIDs)
        ' The FMA language code becomes a CultureInfo, which every translation below and in the
        ' footer events uses.
        mculDocumentCulture = modLanguage.LanguageCultureFromFMALanguageCode(viewIDs(0)("INVOICE_LANGUAGE"))

        ' The title depends on the voucher group and language. The final argument differs from the
        ' call that builds lblInvoiceTotal.
        lblInvOrCredNote.Text = modFMASalesInvoicing.GetVoucherTypeDescription(viewIDs(0)("VOUCHER_GROUP"), viewIDs(0)("INVOICE_LANGUAGE"), False)
        If Reprint = True Then lblInvOrCredNote.Text &= " - " & modLanguage.LGS("litReprintUpper", "REPRINT", modLanguage.TextSuffixes.tsNone, , , , , mculDocumentCulture)
        ' For credit notes ("cd"), this label is given a placeholder code. The code is only
        ' translated by the ReplaceLanguageCodesForSection calls further down, so this must stay
        ' before them.
        If modFMASalesInvoicing.GetVoucherType(viewIDs(0)("VOUCHER_GROUP")).Equals("cd") = True Then
            lblInvoiceNo.Text = "[%litCreditNo%]"
        End If
        ' For example, voucher group "VN" and number 123 give "VN-123".
        txtInvoiceNo.Text = viewIDs(0)("VOUCHER_GROUP") & "-" & viewIDs(0)("VOUCHER_NUMBER")
        lblInvoiceTotal.Text = modFMASalesInvoicing.GetVoucherTypeDescription(viewIDs(0)("VOUCHER_GROUP"), viewIDs(0)("INVOICE_LANGUAGE"), True) & " " & viewIDs(0)("CURRENCY_CODE")

        ' The translated words keep the {PageNumber} and {PageCount} tokens, which ActiveReports
        ' fills in on each page.
        riPageNumber.FormatString = modLanguage.LGS("litInvDocPage", "Page",,,,,, mculDocumentCulture) & " {PageNumber} " & modLanguage.LGS("litInvDocOf", "of",,,,,, mculDocumentCulture) & " {PageCount}"

        'FMA-1329 - Do not show Our Contact field if they are empty.
        If modDatabase.CNullStr(viewIDs(0)("OUR_CONTACT")).Trim.Length + modDatabase.CNullStr(viewIDs(0)("OUR_CONTACT_TEL")).Trim.Length = 0 Then
            ' The label is hidden only when both the contact and the telephone are blank after
            ' trimming. If either is present, both lines are printed.
            lblOurContact.Visible = False
        Else
            ' The [%...%] codes in this text are translated by the later
            ' ReplaceLanguageCodesForSection call.
            lblOurContact.Text = "[%litInvDocOurContact%]: " & modDatabase.CNullStr(viewIDs(0)("OUR_CONTACT")) & vbCrLf & "[%litInvDocOurContactTel%]: " & modDatabase.CNullStr(viewIDs(0)("OUR_CONTACT_TEL"))
        End If

        'FMA-1329 - Do not show Our Reference field it is empty.
        If modDatabase.CNullStr(viewIDs(0)("OUR_REFERENCE")).Trim.Length = 0 Then
            ' Hidden when the reference is null or blank. Otherwise the placeholder prefix is
            ' translated further down.
            lblOurRef.Visible = False
        Else
            lblOurRef.Text = "[%litInvDocOurRef%]: " & viewIDs(0)("OUR_REFERENCE")
        End If

        'FMA-1337 - Do not show Date Despatch if it is empty.
        If modDatabase.CNullStr(viewIDs(0)("DESPATCH_DATE")).Trim.Length = 0 Then
            lblDespatchDate.Visible = False
            txtDespatchDate.Text = False
        End If

        ' This runs after every label text set above, so their placeholders are translated too.
        ' Only Label controls are changed.
        Call ReplaceLanguageCodesForSection(PageHeader.Controls, mculDocumentCulture)
        Call ReplaceLanguageCodesForSection(PageFooter.Controls, mculDocumentCulture)
        Call ReplaceLanguageCodesForSection(Detail.Controls, mculDocumentCulture)

        ' Each caption is shown together with its value, and only when that value has non-blank
        ' text.
        txtYourRef.Visible = viewIDs(0)("CUSTOMER_REFERENCE").ToString.Trim.Length > 0
        lblYourRef.Visible = txtYourRef.Visible
        txtFAO.Visible = viewIDs(0)("FAO").ToString.Trim.Length > 0
        lblFAO.Visible = txtFAO.Visible

        ' Both date fields use the short date pattern of the company's document date format.
        Dim sFmtDateTime As System.Globalization.DateTimeFormatInfo = modFormatting.GetFMADocsDateFormat(viewIDs(0)("COMPANY"))
        txtVoucherDate.OutputFormat = sFmtDateTime.ShortDatePattern
        txtDespatchDate.OutputFormat = txtVoucherDate.OutputFormat
        ' The format has three parts: positive; negative in parentheses; zero. For example,
        ' -1234.5 prints as "(1,234.50)".
        txtLineAmount.OutputFormat = "#,##0.00;(#,##0.00);#,##0.00"
        txtTotalGross.OutputFormat = txtLineAmount.OutputFormat
        txtTotalNet.OutputFormat = txtLineAmount.OutputFormat
        ' A zero VAT total prints as "-".
        txtTotalVAT.OutputFormat = "#,##0.00;(#,##0.00);-"
        txtVATRate.OutputFormat = txtLineAmount.OutputFormat
        'INV-746 - Change number format on report based on VAT rate (3 decimal places)
        For i As Integer = 0 To viewIDs.Count - 1
            ' The whole VAT-rate column switches to three decimals if any rate has more than two.
            ' For example, 5.125 rounds to 5.13, which differs from 5.125, so rates then print as
            ' 5.125 and 20.000.
            If modDatabase.CNullDec(viewIDs(i)("VAT_RATE")) <> Math.Round(modDatabase.CNullDec(viewIDs(i)("VAT_RATE")), 2, MidpointRounding.AwayFromZero) Then
                txtVATRate.OutputFormat = "#,##0.000;(#,##0.000);#,##0.000"
                Exit For
            End If
        Next

        ' The footer picture keeps its design-time value.
        If mblnHideLetterheads = True Then
            picHeader.Image = Nothing
            Exit Sub
        End If

        Dim sSQL As String
        ' Single quotes are doubled because the company code is embedded in a SQL string literal.
        Dim sCompany As String = modDatabase.CNullStr(viewIDs(0)("COMPANY")).Replace("'", "''")
        'C00196037 - Both VG-VN and VG-Vx invoices exist for company 104. Adapt the template to cover both options.
        If DBIsSQLServer() Then
            ' For each graphic type (0 and 1), one letterhead row is picked for the company,
            ' preferring purpose SINV over DEFAULT. It is then joined back to fetch its GRAPHIC.
            ' INVOICE_HEADER carries the graphic type. TOP 1 here and ROWNUM < 2 in the other
            ' branch both keep only the first ordered row.
            sSQL = "SELECT CAST(LH.COMPANY AS CHAR(3)) COMPANY, CAST('  ' AS CHAR(2)) VOUCHER_GROUP, CAST(-1 AS DECIMAL(3,0)) INVOICE_LANGUAGE, CAST(LH.GRAPHIC_TYPE AS DECIMAL(1,0)) AS INVOICE_HEADER, LH.GRAPHIC GRAPHIC FROM " &
                "(SELECT * FROM (SELECT TOP 1 Company, Purpose, GRAPHIC_TYPE From EUROBS.FMA_LETTERHEADS Where PURPOSE IN ('SINV','DEFAULT') AND COMPANY = '" & sCompany & "' AND GRAPHIC_TYPE = 0" &
                " Order By CASE PURPOSE WHEN 'SINV' THEN 0 WHEN 'DEFAULT' THEN 1 ELSE NULL END ASC) HDR" &
                " UNION SELECT * FROM (SELECT TOP 1 Company, Purpose, GRAPHIC_TYPE From EUROBS.FMA_LETTERHEADS Where PURPOSE IN ('SINV','DEFAULT') AND COMPANY = '" & sCompany & "' AND GRAPHIC_TYPE = 1" &
                " Order By CASE PURPOSE WHEN 'SINV' THEN 0 WHEN 'DEFAULT' THEN 1 ELSE NULL END ASC) FTR) GRA" &
                " LEFT JOIN EUROBS.FMA_LETTERHEADS LH ON GRA.COMPANY = LH.COMPANY AND GRA.PURPOSE = LH.PURPOSE AND GRA.GRAPHIC_TYPE = LH.GRAPHIC_TYPE"
        Else
            sSQL = "SELECT CAST(LH.COMPANY AS CHAR(3)) COMPANY, CAST('  ' AS CHAR(2)) VOUCHER_GROUP, CAST(-1 AS NUMERIC(3)) INVOICE_LANGUAGE, CAST(LH.GRAPHIC_TYPE AS NUMERIC(1)) AS INVOICE_HEADER, LH.GRAPHIC GRAPHIC FROM " &
                 "(SELECT * FROM (SELECT Company, Purpose, GRAPHIC_TYPE FROM EUROBS.FMA_LETTERHEADS WHERE PURPOSE IN ('SINV','DEFAULT') AND COMPANY = '" & sCompany & "' AND GRAPHIC_TYPE = 0" &
                 " ORDER BY CASE PURPOSE WHEN 'SINV' THEN 0 WHEN 'DEFAULT' THEN 1 ELSE NULL END ASC) WHERE ROWNUM < 2" &
                 " UNION SELECT * FROM (SELECT Company, Purpose, GRAPHIC_TYPE FROM EUROBS.FMA_LETTERHEADS WHERE PURPOSE IN ('SINV','DEFAULT') AND COMPANY = '" & sCompany & "' AND GRAPHIC_TYPE = 1" &
                 " ORDER BY CASE PURPOSE WHEN 'SINV' THEN 0 WHEN 'DEFAULT' THEN 1 ELSE NULL END ASC) WHERE ROWNUM < 2) GRA" &
                 " LEFT JOIN EUROBS.FMA_LETTERHEADS LH ON GRA.COMPANY = LH.COMPANY AND GRA.PURPOSE = LH.PURPOSE AND GRA.GRAPHIC_TYPE = LH.GRAPHIC_TYPE"
        End If
        Using viewLHD As DataView = GetView(sSQL, False)
            ' Type 1 feeds the header picture and type 0 the footer. If there is no row or the
            ' GRAPHIC is null, that picture is left unchanged.
            viewLHD.RowFilter = "INVOICE_HEADER = 1"
            If viewLHD.Count > 0 Then
                If Not IsDBNull(viewLHD(0)("GRAPHIC")) Then
                    ' The stream is left open because System.Drawing requires the stream behind an
                    ' image loaded with FromStream to stay open while the image is used.
                    Dim bytData() As Byte = CType(viewLHD(0)("GRAPHIC"), Byte())
                    Dim sImage As System.IO.MemoryStream = New System.IO.MemoryStream(bytData)
                    picHeader.Image = System.Drawing.Image.FromStream(sImage)
                End If
            End If
            viewLHD.RowFilter = "INVOICE_HEADER = 0"
            If viewLHD.Count > 0 Then
                If Not IsDBNull(viewLHD(0)("GRAPHIC")) Then
                    Dim bytData() As Byte = CType(viewLHD(0)("GRAPHIC"), Byte())
                    Dim sImage As System.IO.MemoryStream = New System.IO.MemoryStream(bytData)
                    picFooter.Image = System.Drawing.Image.FromStream(sImage)
                End If
            End If
        End Using
    End Sub
    ''' <summary>
    ''' Each [%code%] in a Label's text is replaced with its LGS translation for the given culture,
    ''' with the code itself as the fallback. The loop repeats while "[%" remains, so several codes
    ''' in one label are all resolved.
    ''' </summary>
    Private Sub ReplaceLanguageCodesForSection(ByRef CtlGroup As GrapeCity.ActiveReports.SectionReportModel.ControlCollection, ByRef TranslationCulture As System.Globalization.CultureInfo)
        For Each ctl As Object In CtlGroup
            If TypeOf ctl Is GrapeCity.ActiveReports.SectionReportModel.Label Then
                Dim lblField As GrapeCity.ActiveReports.SectionReportModel.Label = CType(ctl, GrapeCity.ActiveReports.SectionReportModel.Label)
                While System.Text.RegularExpressions.Regex.Matches(lblField.Text, System.Text.RegularExpressions.Regex.Escape("[%")).Count <> 0
                    ' For "[%litVATInvDoc%] %", "%]" is at 15 and "[%" is at 1, so LocLength is
                    ' 15. Mid then takes 12 characters from position 3, giving "litVATInvDoc", and
                    ' the trailing " %" is kept.
                    Dim LocLength As Integer = InStr(1, lblField.Text, "%]") + 1 - InStr(1, lblField.Text, "[%")
                    Dim langstring As String = Mid$(lblField.Text, InStr(1, lblField.Text, "[%") + 2, LocLength - 3)
                    lblField.Text = lblField.Text.Replace("[%" & langstring & "%]", modLanguage.LGS(langstring, langstring,,,,,,
                                                                                                    TranslationCulture))
                End While
            End If
        Next ctl
    End Sub
    Private Sub ApplyCharacterTranslationToSection(ByRef CtlGroup As GrapeCity.ActiveReports.SectionReportModel.ControlCollection)
        For Each ctl As Object In CtlGroup
            If TypeOf ctl Is GrapeCity.ActiveReports.SectionReportModel.TextBox Then
                Dim txtfield As GrapeCity.ActiveReports.SectionReportModel.TextBox = CType(ctl, GrapeCity.ActiveReports.SectionReportModel.TextBox)
                If txtfield.DataField IsNot Nothing AndAlso txtfield.DataField.Length > 0 Then
                    txtfield.Text = modAppPublic.GetCharTrans(txtfield.Text, False)
                End If
            End If
        Next ctl
    End Sub
    ''' <summary>
    ''' Created anew in ReportStart and bound to data each time the page footer formats.
    ''' </summary>
    Private rptVAT As FMASalesInvoiceVAT
    Private Sub FMASalesInvoice_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart
        rptVAT = New FMASalesInvoiceVAT
        msngVATBreakdownLeft = srVATBreakdown.Left
        ' The subreport formats with the same culture as this report.
        rptVAT.Culture = MyBase.Culture
        ' The footer's vertical grid lines start at a negative Top so the columns run up into the
        ' page body. They are sent behind the other footer controls, while the top rule is drawn
        ' over them.
        lnFootVertAmount.SendToBack()
        lnFootVertLeft.SendToBack()
        lnFootVertRight.SendToBack()
        lnFootVertVAT.SendToBack()
        lnFooterTop.BringToFront()
    End Sub
    Private Sub PageFooter_BeforePrint(sender As Object, e As EventArgs) Handles PageFooter.BeforePrint
        ' The hidden page-number and page-count fields are equal only on the last page. For
        ' example, on page 1 of 3 this prints "Continued on page 2".
        If riPage.Text.Equals(riPageCount.Text) Then
            lblContOnPage.Visible = False
        Else
            lblContOnPage.Text = modLanguage.LGS("litInvDocContOnPage", "Continued on page",,,,,, mculDocumentCulture) & " " & CStr(CInt(riPage.Text) + 1)
        End If
        ' Totals and VAT details appear only on the last page. This runs after Format has turned
        ' them on.
        ShowHideTotalSummary(riPage.Text.Equals(riPageCount.Text))
        If srVATBreakdown.Visible = False Then srVATBreakdown.Left = -5 Else srVATBreakdown.Left = msngVATBreakdownLeft
    End Sub
    ''' <summary>
    ''' INVOICE_VAT_STYLE controls the VAT footer: 2 shows the export label; 1, 4 or 5 show the VAT
    ''' registration caption and number, with service wording for 5 and supply wording otherwise; 0
    ''' or 3 show the breakdown subreport.
    ''' </summary>
    Private Sub PageFooter_Format(sender As Object, e As EventArgs) Handles PageFooter.Format
        Dim data As DataView = DataSource
        If data.Count = 0 Then Exit Sub
        lblExport.Visible = CNullInt(data(0)("INVOICE_VAT_STYLE")) = 2
        lblVATCode.Visible = CNullInt(data(0)("INVOICE_VAT_STYLE")) = 1 Or CNullInt(data(0)("INVOICE_VAT_STYLE")) = 4 Or CNullInt(data(0)("INVOICE_VAT_STYLE")) = 5
        If lblVATCode.Visible = True AndAlso CNullInt(data(0)("INVOICE_VAT_STYLE")) = 5 Then
            lblVATCode.Text = modLanguage.LGS("litInvDocIntraECServices", "litInvDocIntraECServices",,,,,, mculDocumentCulture)
        Else
            lblVATCode.Text = modLanguage.LGS("litInvDocIntraECSupply", "litInvDocIntraECSupply",,,,,, mculDocumentCulture)
        End If
        txtVATCode.Visible = lblVATCode.Visible

        srVATBreakdown.Visible = CNullInt(data(0)("INVOICE_VAT_STYLE")) = 0 Or CNullInt(data(0)("INVOICE_VAT_STYLE")) = 3
        If srVATBreakdown.Visible = True Then
            ' ToTable makes a separate copy, so the zero-net filter and the sort by VAT code reach
            ' only the subreport, not the main report's rows.
            Dim vvwSource As DataView = DirectCast(Me.DataSource, DataView).ToTable.DefaultView
            vvwSource.RowFilter = "AMOUNT_NET <> 0"
            vvwSource.Sort = "VAT_CODE ASC"
            rptVAT.DataSource = vvwSource.ToTable.DefaultView

            srVATBreakdown.Report = rptVAT

            ' The subreport height is sized from the number of distinct VAT codes that have at
            ' least one non-zero net row. It is 0.315 plus 0.25 per code, so two codes give 0.815.
            Dim datSubData As DataTable = data.ToTable(True, "VAT_CODE", "VAT_RATE")
            Dim vvwBreakdown As DataView = data.ToTable.DefaultView
            Dim intRecordcounter As Integer = 0
            For Each datRow As DataRow In datSubData.Rows
                vvwBreakdown.RowFilter = "AMOUNT_NET <> 0 AND VAT_CODE = '" & datRow("VAT_CODE") & "'"
                If vvwBreakdown.Count > 0 Then
                    intRecordcounter += 1
                End If
            Next datRow

            srVATBreakdown.Size = New System.Drawing.SizeF(srVATBreakdown.Width, 0.315 + intRecordcounter * 0.25)
        End If

        Call ShowHideTotalSummary(True)
    End Sub
    ''' <summary>
    ''' The VAT-style controls are combined with And, so anything Format already hid stays hidden.
    ''' The totals block is set from Show, with the net and VAT subtotals kept hidden in gross mode.
    ''' </summary>
    Private Sub ShowHideTotalSummary(ByVal Show As Boolean)
        lblExport.Visible = lblExport.Visible And Show
        lblVATCode.Visible = lblVATCode.Visible And Show
        txtVATCode.Visible = txtVATCode.Visible And Show
        srVATBreakdown.Visible = srVATBreakdown.Visible And Show

        lblInvoiceTotal.Visible = Show
        lblSubtotalNet.Visible = Show And Not mblnUseGrossAmounts
        lblSubtotalVAT.Visible = Show And Not mblnUseGrossAmounts
        txtTotalNet.Visible = Show And Not mblnUseGrossAmounts
        txtTotalVAT.Visible = Show And Not mblnUseGrossAmounts
        txtTotalGross.Visible = Show
        lnGradTotalBottom.Visible = Show
        lnGradTotalTop.Visible = Show
        lnSubtotalBottom.Visible = Show
        lnTotalLeft.Visible = Show
        lnTotalRight.Visible = Show
    End Sub
    Private Sub PageHeader_BeforePrint(sender As Object, e As EventArgs) Handles PageHeader.BeforePrint
        ' "Page X of Y" is hidden when the document has only one page.
        riPageNumber.Visible = Not riPageCount.Text.Equals("1")
    End Sub
End Class
