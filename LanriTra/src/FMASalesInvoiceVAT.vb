Imports System.Globalization
Imports GrapeCity.ActiveReports

''' <summary>
''' Localizes the column headings and sets the number formats when the report's data initializes,
''' while the layout groups rows by VAT_RATE and subtotals net and VAT amounts in each group footer.
''' </summary>
Class FMASalesInvoiceVAT

	Private Sub FMASalesInvoiceVAT_DataInitialize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DataInitialize

		' Language and company come from the first row only, so the data source must hold at least
		' one row.
		Dim DV As DataView = Me.DataSource
		Dim LanguageCode As String
		Dim Culture As CultureInfo

		' Set language of the report.
		LanguageCode = CStr(DV(0)("INVOICE_LANGUAGE"))
		Culture = LanguageCultureFromFMALanguageCode(LanguageCode)
		DV(0)("INVOICE_LANGUAGE") = LanguageCode

		lblAmountNet.Text = LGS("litInvDocNetAmount", "Net Amount", , , , , , Culture)
		lblAmountVAT.Text = LGS("litInvDocSubtotalVAT", "VAT", , , , , , Culture)

		Call GetFMADocsNumberFormat(CStr(DV(0)("COMPANY")))

		Me.txtAmountNet.OutputFormat = "#,##0.00;(#,##0.00);#,##0.00"
		Me.txtAmountVAT.OutputFormat = txtAmountNet.OutputFormat

		' If any VAT rate has more than two decimals, adjust the OutputFormat of the group footer.
		Me.txtVATRate.OutputFormat = txtAmountNet.OutputFormat
		For D As Integer = 0 To DV.Count - 1
			' 21.5 rounds to 21.50 and keeps two decimals, while 5.125 rounds to 5.13, differs,
			' and switches the rate column to three decimals.
			If CNullDec(DV(D)("VAT_RATE")) <> Math.Round(CNullDec(DV(D)("VAT_RATE")), 2, MidpointRounding.AwayFromZero) Then
				Me.txtVATRate.OutputFormat = "#,##0.000;(#,##0.000);#,##0.000"
				Exit For
			End If
		Next D

	End Sub

	Private Sub GroupFooter1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooter1.Format

	End Sub

End Class
