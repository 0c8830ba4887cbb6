Option Explicit On

Partial Public Class frmSalesInvNewInvoice
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Builds the VAT style list with CODE, NAME and VAT_CODE columns. Each candidate row pairs a
	''' style enum value and a localised label with that style's default code from row 0 of the
	''' control table. It relies on vgtrTaxRestrictions and mstrVATFromT71 having been set by
	''' GetVATCodeFromVoucher.
	''' </summary>
	Private Function GetVATStyleDV() As DataView
		' The plain inland row carries two spaces as its VAT code instead of a control table
		' column.
		Dim dvInvInland() As Object = {CInt(VATStyles.dtInland), _
		 LGS("litVATInland", "Inland"), _
		 "  "}
		Dim dvInvInlandMulti() As Object = {CInt(VATStyles.dtInlandMulti), _
		LGS("litVATInlandMulti", "Inland Multi-rate"), _
		CNullStr(ControlsDataView(False)(0)("VAT_CODE_INLAND_MULTI"))}
		Dim dvInvEurGoods() As Object = {CInt(VATStyles.dtIntraECGoods), _
		 LGS("litVATECGoods", "EC - Goods"), _
		 CNullStr(ControlsDataView(False)(0)("VAT_CODE_EC_GOODS"))}
		Dim dvInvEurServices() As Object = {CInt(VATStyles.dtIntraECServices), _
		 LGS("litVATECServices", "EC - Services"), _
		 CNullStr(ControlsDataView(False)(0)("VAT_CODE_EC_SERVICES"))}
		Dim dvInvExport() As Object = {CInt(VATStyles.dtNonEC), _
		 LGS("litNonEC", "Non-EC"), _
		 CNullStr(ControlsDataView(False)(0)("VAT_CODE_EXPORT"))}

		' In the prompt modes, rows are added in a fixed order (inland, inland multi, EC goods, EC
		' services, non-EC), so the list always shows the styles in that order.
		Using tmpDT As New DataTable

			With tmpDT
				.Columns.Add("CODE")
				.Columns.Add("NAME")
				.Columns.Add("VAT_CODE")

				' The same view is refiltered for each check. Each RowFilter assignment replaces
				' the previous filter rather than narrowing it.
				Using TaxTypes As DataView = FMATaxTypes(False)
					' Fixed at zero offers only the plain inland style and never consults the tax
					' types.
					If vgtrTaxRestrictions = VoucherGroupTaxRestrictions.vgtrFixedAtZero Then
						' use zero from T71 and don't allow change
						' probable use is where legislation disallows VAT on this type of supply
						' overpayment of VAT is being avoided
						.Rows.Add(dvInvInland)
					Else
						' Fixed mode adds at most one row, chosen by the T91_Usage of the group's
						' own tax code. Blank usage with rate 99.999 gives inland multi and other
						' blank usage gives inland. E, F and X give EC goods, EC services and
						' non-EC.
						If vgtrTaxRestrictions = VoucherGroupTaxRestrictions.vgtrFixed Then
							' show only the VAT Code read from Table 71
							TaxTypes.RowFilter = "TAX_CODE = '" & mstrVATFromT71 & "'"
							' add just one record if there is a VAT code to add, otherwise leave the table empty
							If TaxTypes.Count > 0 Then
								Select Case TaxTypes(0).Item("T91_Usage").ToString
									Case " "
										'INLAND needs to recognise
										If CNullDec(TaxTypes(0).Item("Tax_Rate")) = 99.999 Then
											.Rows.Add(dvInvInlandMulti)
										Else
											.Rows.Add(dvInvInland)
										End If
									Case "E"
										.Rows.Add(dvInvEurGoods)
									Case "F"
										.Rows.Add(dvInvEurServices)
									Case "X"
										.Rows.Add(dvInvExport)
								End Select
								' The single row's VAT_CODE is replaced with the voucher group's
								' own code, so the list carries that code and not the control
								' table default.
								If .Rows.Count > 0 Then
									.Rows(0)("VAT_CODE") = mstrVATFromT71
								End If
							End If
						Else
							' vgtrPromptForNonZero
							'    vat is zero, and Table 71 is such that you <may> have non-zero VAT code

							' vgtrPromptIncludeZero
							'    Table 71 allows zero vat on other sites but we don't permit here
							'    There is no VAT on the original Purchase Invoice, and you are recrediting that invoice

							' so if it's a voucher entry from which you can create another voucher
							' include the Inland zero VAT code ...
							TaxTypes.RowFilter = "T91_Usage = ' ' And Tax_Rate <> 99.999"
							' Prompt including zero always offers plain inland, even with no
							' ordinary inland tax type. Prompt for non-zero offers it only when
							' such a tax type with a rate other than 99.999 exists.
							If vgtrTaxRestrictions = VoucherGroupTaxRestrictions.vgtrPromptIncludeZero OrElse _
							TaxTypes.Count > 0 Then
								.Rows.Add(dvInvInland)
							End If

							'.. and at least one inland VAT code if it exists ...
							TaxTypes.RowFilter = "T91_Usage = ' ' And Tax_Rate = 99.999"
							' Inland multi is offered only when at least one blank-usage tax type
							' has the 99.999 rate.
							If TaxTypes.Count > 0 Then
								.Rows.Add(dvInvInlandMulti)
							End If

							'... and any VAT codes for EC and non-EC purcahases ...
							If IsCountryInEC(HomeCountry(FMACompany), FMACompany) AndAlso Me.tjtxtCustVATRegNo.Text.Trim.Length > 0 Then
								' The EC styles depend on the home country being in the EC and on
								' the text currently in tjtxtCustVATRegNo, so the VAT number box
								' must be filled before this list is built to reflect the
								' customer.
								TaxTypes.RowFilter = "T91_Usage = 'E'"
								If TaxTypes.Count > 0 Then
									.Rows.Add(dvInvEurGoods)
								End If

								TaxTypes.RowFilter = "T91_Usage = 'F'"
								If TaxTypes.Count > 0 Then
									.Rows.Add(dvInvEurServices)
								End If
							End If

							' Non-EC is offered whenever a tax type with usage X exists, whatever
							' the country or the VAT number.
							TaxTypes.RowFilter = "T91_Usage = 'X'"
							If TaxTypes.Count > 0 Then
								.Rows.Add(dvInvExport)
							End If
						End If
					End If
				End Using
			End With

			' The caller receives the table's default view with no filter or sort applied.
			Return tmpDT.DefaultView

		End Using
	End Function

	''' <summary>
	''' Only the inland style looks at the customer. Every other style reads a fixed column of row 0
	''' of the control table, so for those styles the same style always yields the same code whoever
	''' the customer is.
	''' </summary>
	Private Function DefaultVATCode(VATStyle As VATStyles) As String
		'**************************************************************
		' VB          DefaultVATCode
		' Created Vrs	5.29.0 for 4.13.0.0
		' Purpose     Returns the default VAT code for the given VAT Style
		' Parameters
		' In          VATStyle
		'             if supplied does not use the current DD value
		'
		' Returns     VAT Code if available otherwise blank string
		'**************************************************************

		If VATStyle = -1 Then
			If Me.tjcboVATStyle.SelectedValue Is Nothing Then
				Return ""
			End If
			VATStyle = CType(Me.tjcboVATStyle.SelectedValue, VATStyles)
		End If

		' Example: if the customer's TAX_TYPE is a tax type with blank usage and rate 20, that
		' code is returned. A TAX_TYPE with usage E, or one with the 99.999 rate, fails the filter
		' and falls back to VAT_CODE_INLAND.
		If VATStyle = VATStyles.dtInland Then
			Dim vatDV As DataView = FMATaxTypes(False)
			' first see if we can fetch the customer VAT code that applies for that account
			' and use it if it is not a NON-EC or EC VAT Code
			If Not mdvCustomerDetails Is Nothing AndAlso mdvCustomerDetails.Count > 0 Then
				vatDV.RowFilter = "T91_USAGE = ' ' and TAX_RATE < 99.999 and TAX_CODE = '" & mdvCustomerDetails(0)("TAX_TYPE").ToString & "'"
				If vatDV.Count > 0 Then
					Return CStr(vatDV(0)("TAX_CODE"))
				End If
			End If

			Return CNullStr(ControlsDataView(False)(0)("VAT_CODE_INLAND"))

		End If

		If VATStyle = VATStyles.dtInlandMulti Then
			Return CNullStr(ControlsDataView(False)(0)("VAT_CODE_INLAND_MULTI"))
		End If

		If VATStyle = VATStyles.dtIntraECGoods Then
			Return CNullStr(ControlsDataView(False)(0)("VAT_CODE_EC_GOODS"))
		End If

		If VATStyle = VATStyles.dtIntraECServices Then
			Return CNullStr(ControlsDataView(False)(0)("VAT_CODE_EC_SERVICES"))
		End If

		If VATStyle = VATStyles.dtNonEC Then
			Return CNullStr(ControlsDataView(False)(0)("VAT_CODE_EXPORT"))
		End If

		Return ""

	End Function

	''' <summary>
	''' Maps a tax code back to a style through its tax type row. An unknown code, or an
	''' unrecognised usage, yields plain inland. Example: a code whose usage is F returns
	''' dtIntraECServices.
	''' </summary>
	Private Function DefaultVATStyleFromCode(VATCode As String) As VATStyles
		'**************************************************************
		' VB          DefaultVATStyleFromCode
		' Created     for 4.13.0.0
		' Purpose     
		' Parameters
		' In          VATCode
		'
		' Returns     
		'**************************************************************
		Dim vatDV As DataView = FMATaxTypes(False)
		' The code is put into the filter as given, with no trimming.
		vatDV.RowFilter = "Tax_Code = '" & VATCode & "'"
		If vatDV.Count = 0 Then
			Return VATStyles.dtInland
		End If

		' Blank usage is the inland family. The two rate tests together cover every blank-usage
		' row: 99.999 gives multi, any other rate gives plain inland.
		If vatDV(0)("T91_Usage").ToString.Equals(" ") And CNullDec(vatDV(0)("Tax_Rate")) = 99.999 Then
			Return VATStyles.dtInlandMulti
		End If
		If vatDV(0)("T91_Usage").ToString.Equals(" ") And CNullDec(vatDV(0)("Tax_Rate")) <> 99.999 Then
			Return VATStyles.dtInland
		End If

		Select Case vatDV(0)("T91_Usage").ToString
			Case "E"
				Return VATStyles.dtIntraECGoods
			Case "F"
				Return VATStyles.dtIntraECServices
			Case "X"
				Return VATStyles.dtNonEC
		End Select

		Return VATStyles.dtInland
	End Function

	''' <summary>
	''' Reads the group's tax type once and classifies it: "00" gives prompt for non-zero, "98"
	''' prompt including zero, "99" fixed at zero and any other value fixed. Later calls return the
	''' cached value without reclassifying. If the group has no T71 row it returns Nothing and
	''' leaves vgtrTaxRestrictions unchanged, so the next call reads the table again.
	''' </summary>
	Private Function GetVATCodeFromVoucher() As String
		' if we have already got the code ... leave
		If mstrVATFromT71 Is Nothing Then
			' get the voucher screen code from the table
			Using tmpDV As DataView = VoucherTypesDataView(False).ToTable.DefaultView
				' The voucher group is upper-cased for the match, so a Nothing mstrVoucherGroup
				' throws here.
				tmpDV.RowFilter = "T71_VOUCHER_GROUP = '" & mstrVoucherGroup.ToUpper & "'"
				If tmpDV.Count > 0 Then
					' get the VAT code for the voucher screen
					mstrVATFromT71 = CStr(tmpDV(0)("TAX_TYPE"))

					' sort out what the tax code tells you - it's ridiculous to try and patch 
					' this sort of code together
					' select for 00, 98 and 99 otherwise a tax code
					If mstrVATFromT71.Equals("00") Then
						'vgtrPromptForNonZero
						'    Table 71 allows zero vat on other sites but we don't permit here
						'    So if we don't have a VAT code and we know we could have a VAT code, don't prompt if 
						'    "Prompt: Include zero" is ticked on the input screen
						vgtrTaxRestrictions = VoucherGroupTaxRestrictions.vgtrPromptForNonZero
					ElseIf mstrVATFromT71.Equals("98") Then
						'vgtrPromptIncludeZero
						'    Table 71 allows zero vat on other sites but we don't permit here
						'    There is no VAT on the original Purchase Invoice, and you are recrediting that invoice
						vgtrTaxRestrictions = VoucherGroupTaxRestrictions.vgtrPromptIncludeZero
					ElseIf mstrVATFromT71.Equals("99") Then
						'vgtrFixedAtZero
						'    FMA assumes VAT is fixed at Zero, we will never prompt ...
						vgtrTaxRestrictions = VoucherGroupTaxRestrictions.vgtrFixedAtZero
						' Fixed at zero is stored as "00", so later filters on mstrVATFromT71 see
						' the zero code rather than "99".
						mstrVATFromT71 = "00"
					Else
						'vgtrFixed
						'    otherwise FMA code is in the table ... but is there 
						'    a VAT code set up for it?
						vgtrTaxRestrictions = VoucherGroupTaxRestrictions.vgtrFixed

						' A copy made with ToTable is filtered, so this filter does not alter the
						' view that FMATaxTypes returned.
						Using tmpDV71 As DataView = FMATaxTypes(False).ToTable.DefaultView
							tmpDV71.RowFilter = "TAX_CODE = '" & mstrVATFromT71 & "'"
							If tmpDV71.Count = 0 Then
								' if the VAT code is not available ... prompt user 
								' only do this at creation time, not subsequent reposition times
								If Not mblnFormLoaded Then
									' The message appears only before mblnFormLoaded is set.
									MsgBoxTJ(LGS("msgInvDefaultTaxUnavailable", _
									"Default Tax Code Not Available, reset in FMA Table 71"))
								End If

								' The replacement value is cached, so later calls return "__" and
								' GetVATStyleDV's fixed branch filters on it.
								mstrVATFromT71 = "__"

							End If
						End Using
					End If
				End If

				Return mstrVATFromT71

			End Using
		Else
			Return mstrVATFromT71
		End If

	End Function

	''' <summary>
	''' Picks a style for the current customer only in the prompt modes; the fixed modes keep the
	''' combo's current value. With no customer the result is inland. An account tax type that is
	''' set and not "00" wins first. After that, country decides: home country gives inland, both
	''' countries in the EC give EC goods or inland depending on the VAT number, and anything else
	''' gives non-EC.
	''' </summary>
	Private Function DefaultVATStyle() As VATStyles
		'*****************************************************************
		' VB          ::	DefaultVATStyle
		' Created     ::	Vrs 5.12.7.7
		' Purpose     ::	Automate the VAT Style selection on a Voucher
		'					Take the following sequence of checks
		'					- Customer Code
		'					- if Not available then can't decide anything so just set "Inland" (which is default)
		'						but is not really appropriate choice for UK based voucher without Customer in a Company set up as UK
		'					- if available then check it's Inland from Number and from Country
		'
		' Parameters  :: 
		' Returns     :: 
		'*****************************************************************
		Dim vatTable As Object

		If vgtrTaxRestrictions = VoucherGroupTaxRestrictions.vgtrPromptForNonZero Or vgtrTaxRestrictions = VoucherGroupTaxRestrictions.vgtrPromptIncludeZero Then
			If Not mdvCustomerDetails Is Nothing AndAlso mdvCustomerDetails.Count > 0 Then
				With mdvCustomerDetails

					' check the account VAT code
					If Not IsDBNull(.Item(0)("Tax_Type")) AndAlso .Item(0)("Tax_Type").ToString.Trim.Length > 0 AndAlso Not .Item(0)("Tax_Type").ToString.Equals("00") Then
						vatTable = DefaultVATStyleFromCode(.Item(0)("Tax_Type").ToString)
						If Not vatTable Is Nothing Then
							Return CType(vatTable, VATStyles)
						End If
					End If

					If HomeCountry(FMACompany) = .Item(0)("Country") Then
						Return VATStyles.dtInland
					Else
						If IsCountryInEC(HomeCountry(FMACompany), FMACompany) And _
						IsCountryInEC(.Item(0)("Country"), FMACompany) Then
							' The number must exceed two characters after trimming, and its last
							' two characters are compared with the home country. Example: home and
							' customer countries both in the EC with a five-character number whose
							' last two differ from home gives EC goods. A two-character number
							' gives inland.
							If CNullStr(.Item(0)("VAT_Reg_No")).Trim.Length > 2 Then
								If Strings.Right(CNullStr(.Item(0)("VAT_Reg_No")).Trim, 2) <> HomeCountry(FMACompany) Then
									Return VATStyles.dtIntraECGoods
								End If
							End If
							Return VATStyles.dtInland
						Else
							Return VATStyles.dtNonEC
						End If
					End If
				End With
			Else
				Return VATStyles.dtInland
			End If
		Else
			' Fixed modes return whatever style is already selected.
			Return CType(Me.tjcboVATStyle.SelectedValue, VATStyles)
		End If

	End Function

	''' <summary>
	''' Sets the VAT rate from the chosen code. The rate is blank when nothing valid is selected, or
	''' when the code's rate is the 99.999 value this form treats as multi-rate. Subtotals and grid
	''' colours are recalculated only on a valid selection, and only once the details grid is
	''' initialised.
	''' </summary>
	Private Sub tjtxtVATCode_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tjcboVATCode.Validated
		Dim tjDD As ucTJCombo = CType(sender, ucTJCombo)

		If tjDD.SelectedValue Is Nothing OrElse IsDBNull(tjDD.SelectedValue) OrElse Not tjDD.FMAValidated Then
			Me.tjnumVATRate.Value = System.DBNull.Value
		Else
			If CNullDec(tjDD.GetFMAValue("TAX_RATE")) = 99.999 Then
				Me.tjnumVATRate.Value = System.DBNull.Value
			Else
				Me.tjnumVATRate.Value = CDec(tjDD.GetFMAValue("TAX_RATE"))
			End If

			If Me.mblnDetailsInitialised Then
				Me.RecalculateSubtotals()
				Me.ColorGrid(Me.fgData)
				If Me.mblnPostingsInitialised Then
					Me.RecalculateSubtotalsPosting()
				End If
			End If
		End If

		tjDD = Nothing

	End Sub

	''' <summary>
	''' On a non-blank style in the prompt modes, the handler repopulates the code list and tries to
	''' keep the earlier code. It keeps it if GetVATdv lists it, else takes the only entry, else
	''' takes the style default. Example: moving from inland to EC goods, with an inland code no
	''' longer listed and two EC codes offered, selects DefaultVATCode(dtIntraECGoods).
	''' </summary>
	Private Sub tjtxtVATStyle_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tjcboVATStyle.Validated

		If Not Me.tjcboVATStyle.SelectedValue Is Nothing AndAlso _
		  Not IsDBNull(Me.tjcboVATStyle.SelectedValue) AndAlso _
		  Me.tjcboVATStyle.SelectedValue.ToString.Trim.Length <> 0 Then

			If vgtrTaxRestrictions = VoucherGroupTaxRestrictions.vgtrPromptForNonZero Or vgtrTaxRestrictions = VoucherGroupTaxRestrictions.vgtrPromptIncludeZero Then
				' Read before PopulateVATCodeDD runs, so the previous choice can be restored
				' afterwards.
				Dim strVATCode As String = CStr(Me.tjcboVATCode.SelectedValue)

				Me.PopulateVATCodeDD()

				If Me.tjcboVATCode.ListCount > 0 Then

					With GetVATdv(False)
						If strVATCode Is Nothing Then
							strVATCode = ""
						End If
						' A Nothing code is turned into an empty string first, so the filter text
						' stays well formed.
						.RowFilter = "CODE = '" & strVATCode & "'"

						If .Count > 0 Then
							Me.tjcboVATCode.SelectedValue = strVATCode
						Else
							If Me.tjcboVATCode.ListCount = 1 Then
								Me.tjcboVATCode.SelectedIndex = 0
							Else
								Me.tjcboVATCode.SelectedValue = Me.DefaultVATCode(CType(Me.tjcboVATStyle.SelectedValue, VATStyles))
							End If
						End If
					End With

				End If
			End If

			' The code combo is locked when exactly one code is offered. Outside the prompt modes
			' the list is not repopulated here, so its current count decides.
			Me.tjcboVATCode.ReadOnly = (Me.tjcboVATStyle.SelectedValue Is Nothing) Or Me.tjcboVATCode.ListCount = 1

			If Me.mblnDetailsInitialised Then
				Me.ColorGrid(Me.fgData)
			End If 'Me.mblnDetailsInitialised

		End If

	End Sub

	''' <summary>
	''' Checks run in order: blank, access range, existence, status, then currency. Each failure
	''' shows a message where one applies, drops mdvCustomerDetails and exits before any field is
	''' filled. Only a customer that passes all checks fills the contact, VAT number, address, VAT
	''' defaults, payment terms and currency, and reaches the MRU list.
	''' </summary>
	Private Sub tjtxtCustomer_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tjtxtCustomer.Validated

		If Not tjtxtCustomer.FMAValidated Then Return   'and validate it exists

		Dim strCurrentAccount As String = ""

		If Not mdvCustomerDetails Is Nothing AndAlso mdvCustomerDetails.Count > 0 Then
			strCurrentAccount = CStr(mdvCustomerDetails.Item(0)("Account_No"))
		End If

		If tjtxtCustomer.Text.Trim.Length = 0 Then
			mdvCustomerDetails = Nothing
			tsslAccount.Text = ""
			Exit Sub
		End If

		Dim dvAccounts As DataView = Nothing
		' The access check uses the text as typed, while GetAccount below receives it with dots
		' removed.
		If Not IsAccountRangeAllowed("LEDG", FMACompany, tjtxtCustomer.Text, "P", dvAccounts) Then
			' allowed account range for user
			MsgBoxTJ(LGS("litInvAccessDeniedAccount", "Account %1 : Access denied", , tjtxtCustomer.Text))
			mdvCustomerDetails = Nothing
			tjtxtCustomer.Text = ""
			tsslAccount.Text = ""
			Exit Sub
		End If

		mdvCustomerDetails = GetAccount(tjtxtCustomer.Text.Replace(".", ""), FMACompany)

		With mdvCustomerDetails
			If .Count = 0 Then
				MsgBoxTJ(LGS("msgAccountInvalid", "%1 is not a valid FMA Account.", , tjtxtCustomer.Text))
				tjtxtCustomer.Text = ""
				mdvCustomerDetails = Nothing
				Exit Sub
			End If

			' Any status numerically above stFMAActive is rejected.
			If .Item(0)("Status") > FMAStatuses.stFMAActive Then
				' allow 'stFMAOnHold' Accounts
				MsgBoxTJ(LGS("msgCustomerNotActive", "The customer account is not active."))
				tjtxtCustomer.Text = ""
				mdvCustomerDetails = Nothing
				Exit Sub
			End If

			' Check that the currency of the new account is compatible with the Voucher Group Type's currency

			Dim strAccountCurrency As String = CustomerCurrency(CStr(.Item(0)("Currency_Code")))
			' Example with home currency GBP: an account in USD on an invoice in EUR is rejected.
			' An invoice in GBP accepts any account currency, and an empty currency on either side
			' is always accepted.
			Dim strInvoiceCurrency As String = InvoiceCurrency(mstrVoucherGroup)
			If strAccountCurrency.Length > 0 AndAlso _
			 strInvoiceCurrency.Length > 0 AndAlso _
			  strInvoiceCurrency.Equals(strAccountCurrency) = False AndAlso _
			  strInvoiceCurrency.Equals(FMAHomeCompany(False)(0)("FMA_CO_CURRENCY").ToString) = False Then
				' Account not compatible
				MsgBoxTJ(LGS("msgInvAccountNotCompatibleCurrency", "Customer Account is not compatible with voucher currency"))
				tjtxtCustomer.Text = ""
				mdvCustomerDetails = Nothing
				Exit Sub
			End If


			tsslAccount.Text = tjlblAccount.Text

			tjtxtFAO.Text = GetCharTrans(CNullStr(.Item(0)("Contact_Name")), False)

			'at the moment this final check is superfluous - but it's mirroring the page ... in case the VAT NO needs to be made visible ... as did once.

			tjtxtCustVATRegNo.Text = FormatVatRegNo(GetCharTrans(CNullStr(.Item(0)("VAT_Reg_No")), False))
			' Name, postcode and country each pass through GetCharTrans before the address is
			' decoded.
			tjtxtInvoiceAddress.Text = DecodedNameAddress(GetCharTrans(CNullStr(.Item(0)("Name_Address")), False), _
			  FMACompany, _
				Nothing, _
			  GetCharTrans(CNullStr(.Item(0)("Postcode")), False), _
			  "", _
			  "", _
			  "", _
			  "", _
			  "", _
			  "", _
			  "", _
			  ":", _
			  GetCharTrans(CNullStr(.Item(0)("Country")), False))

			' new customer address clears user entered changes

			Me.tjtxtInvoiceAddress.Tag = Me.tjtxtInvoiceAddress.Text


			' Runs after tjtxtCustVATRegNo is filled, so anything built from the VAT number box
			' sees the new customer's value.
			SetupVATDropDowns()
			If vgtrTaxRestrictions = VoucherGroupTaxRestrictions.vgtrPromptForNonZero Or vgtrTaxRestrictions = VoucherGroupTaxRestrictions.vgtrPromptIncludeZero Then

				' Only the prompt modes recompute style and code for a new customer. An empty
				' default code leaves the code combo's current selection in place.
				Me.tjcboVATStyle.SelectedValue = CInt(DefaultVATStyle())

				' set the VAT CODE combo value based on VAT Style only if there is a valid code to assign
				' it should be possible to accomodate situations where there's more than one code for Inland
				' and there should be a code ...
				If Not Me.tjcboVATStyle.SelectedValue Is Nothing AndAlso _
				   Not IsDBNull(Me.tjcboVATStyle.SelectedValue) Then

					Dim strVATCode As String = DefaultVATCode(CType(Me.tjcboVATStyle.SelectedValue, VATStyles))
					If strVATCode.Length > 0 Then
						Me.tjcboVATCode.SelectedValue = strVATCode
					End If

				End If
			End If

			EnableControlsRelevantToPostings()
			Me.tjlblPosAccount.Text = Me.tjlblAccount.Text

			' set up payment terms stuff
			SetPaymentTermsData()

			' set up the default currency code
			If strInvoiceCurrency.Length = 0 Then
				' Currency is set only when the voucher group has no invoice currency. The account
				' currency is then applied and locked; without one, the currency is cleared and
				' left editable.
				If strAccountCurrency.Length > 0 Then
					Me.tjcboCurrency.SelectedValue = strAccountCurrency
					Me.tjcboCurrency.ReadOnly = True
				Else
					' need to be able to reselect it
					Me.tjcboCurrency.SelectedValue = System.DBNull.Value
					Me.tjcboCurrency.ReadOnly = False
				End If
			End If

			' This snapshot is taken after every automatic default above, so it records the
			' system-chosen values, not later user edits.
			Me.mstrInitialFAO = Me.tjtxtFAO.Text
			Me.mstrInitialVATCode = CNullStr(Me.tjcboVATCode.SelectedValue)
			Me.mstrInitialVATStyle = CNullStr(Me.tjcboVATStyle.SelectedValue)
			Me.mstrInitialCurrency = CNullStr(Me.tjcboCurrency.SelectedValue)

			' Only a customer that passed every check is recorded here.
			MostRecentlyUsed_Set(MostRecentlyUsedTypes.mruAccountDebtor, _
			  tjtxtCustomer.Text, _
			  tjtxtCustomer.FMADescription)

		End With

	End Sub

	''' <summary>
	''' A currency change resets the default rate and rewrites the captions. Example: "EUR" gives
	''' "EUR Net" and "EUR Gross" on fgData row 0. Each grid is skipped until its initialised flag
	''' is set.
	''' </summary>
	Private Sub tjtxtCurrency_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tjcboCurrency.Validated

		SetDefaultCurrencyRate()

		Me.lblPosDiscAmount.Text = CNullStr(Me.tjcboCurrency.SelectedValue) & " " & LGS("litInvDiscount", "Discount", TextSuffixes.tsColon)

		With Me.fgData
			If Me.mblnDetailsInitialised Then
				' set the account header
				'   FMACompanies.FMA_CO_CURRENCY
				'If a currency code is selected and the characters 'Wk' follow that currency code, then remove these two 
				'characters. If post-fixed with any other character, use what is 
				'entered. 
				' set column text . use the currency code to derive Net Currency and Gross Currency

				.Rows(0)("AMOUNT_NET") = Me.tjcboCurrency.SelectedValue & " " & LGS("litInvNet", "Net")
				.Rows(0)("AMOUNT_GROSS") = Me.tjcboCurrency.SelectedValue & " " & LGS("litInvGross", "Gross")

			End If

		End With

		With Me.fgPosting
			If Me.mblnPostingsInitialised Then
				.Rows(0)("AMOUNT_VAT") = Me.tjcboCurrency.SelectedValue
				' The range spans rows 0 and 1 of the AMOUNT column, and its Data is set to the
				' currency code.
				Dim tmpCR As C1.Win.C1FlexGrid.CellRange = .GetCellRange(0, .Cols("AMOUNT").Index, 1, .Cols("AMOUNT").Index)
				tmpCR.Data = Me.tjcboCurrency.SelectedValue
			End If
		End With

	End Sub

	''' <summary>
	''' A non-blank contact copies its CONTACT_TEL into our contact telephone box; a blank selection
	''' leaves the box unchanged.
	''' </summary>
	Private Sub tjtxtContacts_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tjcboContacts.Validated
		Dim tjDD As ucTJCombo = CType(sender, ucTJCombo)

		If Not tjDD.SelectedValue Is Nothing AndAlso Not tjDD.SelectedValue.Trim.Length = 0 Then

			Me.tjtxtOurContactTel.Text = CNullStr(tjDD.GetFMAValue("CONTACT_TEL"))

			tjDD = Nothing

		End If
	End Sub

End Class
