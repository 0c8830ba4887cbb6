Imports System.Globalization
Imports LanriTra.modDatabase
Imports LanriTra.modFMASalesInvCachedData
Imports LanriTra.modLanguage
Imports LanriTra.modFormatting
Imports LanriTra.modFMASalesInvoiceImport

Partial Public Class frmSalesInvNewInvoice
	Inherits System.Windows.Forms.Form


	''' <summary>
	''' Check the Header details for validity
	''' </summary>
	''' <returns>Returns True if OK, False otherwise</returns>
	Private Function ValidateHeader() As Boolean

		Dim strVATUsage As String

		' Pushes every control's value into mdtHeader before the checks read or write its row. Each
		' binding writes its value first, since Mono's EndCurrentEdit writes none.
		For Each b As Binding In Me.BindingContext(mdtHeader).Bindings
			b.WriteValue()
		Next
		Me.BindingContext(mdtHeader).EndCurrentEdit()

		' Each failed check shows its message, focuses the offending control and returns False, so
		' only the first problem is reported.
		If tjtxtCustomer.Text.Trim.Length = 0 Then
			MsgBoxTJ(LGS("msgFieldReqd", "%1 is required.", TextSuffixes.tsNone, lblHdrCustomer.Text), MessageBoxButtons.OK, MessageBoxIcon.Warning)
			tjtxtCustomer.Focus()
			Return False

		ElseIf Not tjtxtCustomer.FMAValidated Then
			MsgBoxTJ(LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsNone, lblHdrCustomer.Text), MessageBoxButtons.OK, MessageBoxIcon.Warning)
			tjtxtCustomer.Focus()
			Return False

		Else
			' Written before the remaining checks, so the header keeps the customer name even if a
			' later check fails.
			mdtHeader.Rows(0)("Account_Name") = mdvCustomerDetails(0)("Account_Name")

			If tjcboVATStyle.SelectedValue Is Nothing Then
				MsgBoxTJ(LGS("msgFieldReqd", "%1 is required.", TextSuffixes.tsNone, lblVATStyle.Text), MessageBoxButtons.OK, MessageBoxIcon.Warning)
				tjcboVATStyle.Focus()
				Return False

			ElseIf Not tjcboVATStyle.FMAValidated Then
				MsgBoxTJ(LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsNone, lblVATStyle.Text), MessageBoxButtons.OK, MessageBoxIcon.Warning)
				tjcboVATStyle.Focus()
				Return False

			ElseIf tjcboVATCode.SelectedValue Is Nothing Then
				MsgBoxTJ(LGS("msgFieldReqd", "%1 is required.", TextSuffixes.tsNone, lblVATCode.Text), MessageBoxButtons.OK, MessageBoxIcon.Warning)
				tjcboVATCode.Focus()
				Return False

			ElseIf Not tjcboVATCode.FMAValidated Then
				MsgBoxTJ(LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsNone, lblVATCode.Text), MessageBoxButtons.OK, MessageBoxIcon.Warning)
				tjcboVATCode.Focus()
				Return False

			ElseIf tjcboCurrency.SelectedValue Is Nothing Then
				MsgBoxTJ(LGS("msgFieldReqd", "%1 is required.", TextSuffixes.tsNone, lblCurrency.Text), MessageBoxButtons.OK, MessageBoxIcon.Warning)
				tjcboCurrency.Focus()
				Return False

			ElseIf Not tjcboCurrency.FMAValidated Then
				MsgBoxTJ(LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsNone, lblCurrency.Text), MessageBoxButtons.OK, MessageBoxIcon.Warning)
				tjcboCurrency.Focus()
				Return False

			ElseIf tjcboDocLanguage.SelectedValue Is Nothing Then
				MsgBoxTJ(LGS("msgFieldReqd", "%1 is required.", TextSuffixes.tsNone, lblDocLanguage.Text), MessageBoxButtons.OK, MessageBoxIcon.Warning)
				tjcboDocLanguage.Focus()
				Return False

			ElseIf Not tjcboDocLanguage.FMAValidated Then
				MsgBoxTJ(LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsNone, lblDocLanguage.Text), MessageBoxButtons.OK, MessageBoxIcon.Warning)
				tjcboDocLanguage.Focus()
				Return False

			Else
				' A cross-border VAT style needs a matching usage letter on the VAT code: intra-EC
				' goods needs "E", intra-EC services needs "F", and non-EC needs "X". Example:
				' intra-EC goods with usage "F" is rejected. Other styles skip this check.
				strVATUsage = tjcboVATCode.GetFMAValue("T91_USAGE")
				If (tjcboVATStyle.SelectedValue = VATStyles.dtIntraECGoods And Not strVATUsage.Equals("E")) Or _
					 (tjcboVATStyle.SelectedValue = VATStyles.dtIntraECServices And Not strVATUsage.Equals("F")) Or _
					 (tjcboVATStyle.SelectedValue = VATStyles.dtNonEC And Not strVATUsage.Equals("X")) Then
					MsgBoxTJ(LGS("litInvmsgVATCodeIncorrect", "VAT Code does match Account Location - EC VAT code must only be used for EC accounts"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
					tjcboVATStyle.Focus()
					Return False

				ElseIf (tjtxtCustVATRegNo.Text.Trim.Length = 0 And CNullLng(tjcboVATStyle.SelectedValue) = 1) Then
					MsgBoxTJ(LGS("msgInvAccountNotCompatibleVAT", "Customer Account is not compatible with VAT Style"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
					tjtxtCustomer.Focus()
					Return False

				ElseIf tjnumCurrencyRate.ValueIsDbNull AndAlso Not FMAHomeCompany(False)(0)("FMA_CO_CURRENCY").ToString.Equals(tjcboCurrency.SelectedValue) Then
					MsgBoxTJ(LGS("msgFieldReqd", "%1 is required.", TextSuffixes.tsNone, LGS("litCurrencyRate", "Currency Rate")), MessageBoxButtons.OK, MessageBoxIcon.Warning)
					SetDefaultCurrencyRate()
					tjnumCurrencyRate.Focus()
					Return False

				ElseIf tjtxtInvoiceAddress.Text.Trim.Length = 0 Then
					MsgBoxTJ(LGS("msgFieldReqd", "%1 is required.", TextSuffixes.tsNone, lblHdrInvoiceAddress.Text), MessageBoxButtons.OK, MessageBoxIcon.Warning)
					tjtxtInvoiceAddress.Focus()
					Return False

				ElseIf CountString(tjtxtInvoiceAddress.Text, vbCr) > 7 Then
					MsgBoxTJ(LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsNone, lblHdrInvoiceAddress.Text), MessageBoxButtons.OK, MessageBoxIcon.Warning)
					tjtxtInvoiceAddress.Focus()
					Return False

				ElseIf CountString(tjtxtAdditionalHeading.Text, vbCr) > 7 Then
					MsgBoxTJ(LGS("litInvAdditionalTooManyLines", "Additional heading has too many lines"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
					' Puts the caret at the last line break so the user lands on the surplus line.
					tjtxtAdditionalHeading.txtText.SelectionStart = InStrRev(tjtxtAdditionalHeading.Text, vbCr)
					tjtxtAdditionalHeading.Focus()
					Return False

				ElseIf Not tjcboContacts.FMAValidated Then
					MsgBoxTJ(LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsNone, lblOurContact.Text), MessageBoxButtons.OK, MessageBoxIcon.Warning)
					tjcboContacts.Focus()
					Return False

				Else
					Return True
				End If
			End If
		End If


	End Function

	''' <summary>
	''' Initialise the Details Recordset
	''' </summary>
	Private Sub InitialiseDetailsData()

		Dim strSQL As String
		Dim strNarrativeParamType As String

		' WHERE 1=2 returns no rows, so Fill only supplies the column schema and the grid starts
		' empty.
		strSQL = "SELECT INVOICE_ID, INVOICE_LINE_ID, NARRATIVE, AMOUNT_GROSS, VAT_RATE, VAT_CODE, AMOUNT_NET, AMOUNT_VAT, NARRATIVE_ID FROM FMA_INV.INVOICE_LINES WHERE 1=2"

		mCnn = New OleDb.OleDbConnection(ConnectionString)

		mSQLSelectCmdDetails = New OleDb.OleDbCommand(strSQL, mCnn)
		GenerateParamsOleDbSQLCommand(mSQLSelectCmdDetails)

		' The enum value is written into the token as a number; the narrative column is sent as
		' Char, or as VarChar on SQL Server.
		strNarrativeParamType = CStr(OleDb.OleDbType.Char)
		If DBIsSQLServer() Then
			strNarrativeParamType = CStr(OleDb.OleDbType.VarChar)
		End If

		' Each "~Name,type,size,COLUMN~" token gives the parameter name, OLE DB type, size and
		' source column; after GenerateParamsOleDbSQLCommand the parameters can be looked up by
		' those names.
		strSQL = "INSERT INTO FMA_INV.INVOICE_LINES (" & _
						"INVOICE_ID, INVOICE_LINE_ID, NARRATIVE, AMOUNT_GROSS, VAT_RATE, VAT_CODE, AMOUNT_NET, AMOUNT_VAT, NARRATIVE_ID) " & _
							"VALUES(" & _
								"~InvoiceId," & _
								CStr(OleDb.OleDbType.Numeric) & ",10,INVOICE_ID~," & _
								"~InvoiceLineId," & _
								CStr(OleDb.OleDbType.Numeric) & ",6,INVOICE_LINE_ID~," & _
								"~Narrative," & _
								strNarrativeParamType & ",500,NARRATIVE~," & _
								"~AmountGross," & _
								CStr(OleDb.OleDbType.Numeric) & ",11,AMOUNT_GROSS~," & _
								"~VATRate," & _
								CStr(OleDb.OleDbType.Decimal) & ",6,VAT_RATE~," & _
								"~VATCode," & _
								CStr(OleDb.OleDbType.Char) & ",2,VAT_CODE~," & _
								"~AmountNet," & _
								CStr(OleDb.OleDbType.Numeric) & ",11,AMOUNT_NET~," & _
								"~AmountVAT," & _
								CStr(OleDb.OleDbType.Numeric) & ",11,AMOUNT_VAT~," & _
								"~NarrativeId," & _
								CStr(OleDb.OleDbType.Numeric) & ",10,NARRATIVE_ID~)"
		If DBIsSQLServer() Then
			strSQL = strSQL.Replace("SYSDATE", "GETDATE()")
		End If

		mSQLInsertCmdDetails = New OleDb.OleDbCommand(strSQL, mCnn)
		GenerateParamsOleDbSQLCommand(mSQLInsertCmdDetails)
		' Scale is set after the parameters exist: two decimals for amounts and three for the VAT
		' rate.
		mSQLInsertCmdDetails.Parameters("AmountGross").Scale = 2
		mSQLInsertCmdDetails.Parameters("VATRate").Scale = 3
		mSQLInsertCmdDetails.Parameters("AmountNet").Scale = 2
		mSQLInsertCmdDetails.Parameters("AmountVAT").Scale = 2

		With mdaDetails
			.SelectCommand = mSQLSelectCmdDetails
			.InsertCommand = mSQLInsertCmdDetails
		End With

		' Clear followed by a fill that returns no rows leaves mdtDetails with its columns but no
		' lines.
		mdtDetails.Clear()
		mdaDetails.Fill(mdtDetails)
		fgData.DataSource = mdtDetails

		' Grid layout is applied after binding, because the grid's columns come from mdtDetails.
		CustomiseGridDetails()

	End Sub

	Private Sub PopulateDataFromTemplateInvoice(Optional ByRef InvalidFieldList As String = "")
		Dim dv As DataView
		Dim lngLineOffset As Integer

		Dim strInvalidFieldList As String = ""

		' The template invoice is assumed to exist, since row 0 is read without a count check.
		dv = GetView("SELECT * FROM FMA_INV.INVOICES WHERE INVOICE_ID = " & mlngTemplateId, False)

		' The user is asked only if the current invoice has changes. The account is shown as its
		' first character, a dot, then the rest; for example "C1234" becomes "C.1234".
		If InvoiceHasChanged(False) Then
			If MsgBoxTJ(LGS("litInvCopyConfirm", "Copy the Invoice Header and Details from Invoice %1, Customer %2", TextSuffixes.tsNone, GetCharTrans(dv(0)("VOUCHER_GROUP"), False) & "-" & dv(0)("VOUCHER_NUMBER"), dv(0)("ACCOUNT").ToString.Substring(0, 1) & "." & dv(0)("ACCOUNT").ToString.Substring(1)), MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then
				mlngTemplateId = -1
				Exit Sub
			End If
		End If

		mstrTemplateVoucherGroup = GetCharTrans(dv(0)("VOUCHER_GROUP"), False)
		mstrTemplateVoucherNumber = dv(0)("VOUCHER_NUMBER")
		mdatTemplateDate = dv(0)("VOUCHER_DATE")

		tjtxtCustomer.Text = dv(0)("Account")
		' If the copied customer fails validation, it is blanked along with the customer-specific
		' texts, and its label is added to the invalid list.
		If Not tjtxtCustomer.FMAValidated Then
			tjtxtCustomer.Text = ""
			strInvalidFieldList &= ControlChars.NewLine & lblHdrCustomer.Text
			tjtxtAdditionalHeading.Text = ""
			tjtxtFAO.Text = ""
			tjtxtCustomerRef.Text = ""
		Else
			tjtxtAdditionalHeading.Text = GetCharTrans(CNullStr(dv(0)("ADDITIONAL_HEADING")), False)
			tjtxtFAO.Text = GetCharTrans(CNullStr(dv(0)("FAO")), False)
			tjtxtCustomerRef.Text = GetCharTrans(CNullStr(dv(0)("CUSTOMER_REFERENCE")), False)
		End If

		If mblnVoucherGroupIsCReditNote Or tjcboVATStyle.ReadOnly = False Then
			Dim strCurrentVATCode As String
			Dim intCurrentVATStyle As Integer

			If Not IsDBNull(tjcboVATCode.SelectedValue) Then strCurrentVATCode = tjcboVATCode.SelectedValue
			If Not IsDBNull(tjcboVATStyle.SelectedValue) Then intCurrentVATStyle = tjcboVATStyle.SelectedValue
			' Both VAT combos are cleared first, so a template value missing from the lookup
			' leaves the combo blank instead of keeping the old choice.
			tjcboVATCode.SelectedValue = DBNull.Value
			tjcboVATStyle.SelectedValue = DBNull.Value
			Using dvSub As DataView = GetVATStyleDV().ToTable.DefaultView
				' The style code is numeric, so the filter is unquoted; the VAT code below is a
				' string and is quoted.
				dvSub.RowFilter = "CODE = " & dv(0)("INVOICE_VAT_STYLE")
				If dvSub.Count > 0 Then
					tjcboVATStyle.SelectedValue = dv(0)("INVOICE_VAT_STYLE")
				Else
					strInvalidFieldList &= ControlChars.NewLine & lblVATStyle.Text
				End If
			End Using

			Using dvSub As DataView = GetVATdv(False).ToTable.DefaultView
				dvSub.RowFilter = "CODE = '" & dv(0)("VAT_CODE") & "'"
				If dvSub.Count > 0 Then
					tjcboVATCode.SelectedValue = dv(0)("VAT_CODE")
				Else
					strInvalidFieldList &= ControlChars.NewLine & lblVATCode.Text
				End If
			End Using

		End If

		' Currency follows the same rule as VAT: it is copied only for a credit note or an
		' editable combo, and only if the code still exists.
		If mblnVoucherGroupIsCReditNote Or Not tjcboCurrency.ReadOnly Then
			Using dvSub As DataView = FMACurrenciesDD(False).ToTable.DefaultView
				dvSub.RowFilter = "FMA_CURRENCY = '" & dv(0)("CURRENCY_CODE") & "'"
				If dvSub.Count > 0 Then
					tjcboCurrency.SelectedValue = dv(0)("CURRENCY_CODE")
				Else
					strInvalidFieldList &= ControlChars.NewLine & lblCurrency.Text
				End If
			End Using
		End If

		' The contact is copied only when the combo is editable and the template has a contact.
		If Not tjcboContacts.ReadOnly Then
			If Not IsDBNull(dv(0)("OUR_CONTACT")) Then
				Using dvSub As DataView = FMAContacts(False).ToTable.DefaultView
					dvSub.RowFilter = "CONTACT_CODE = '" & dv(0)("OUR_CONTACT") & "'"
					If dvSub.Count > 0 Then
						tjcboContacts.SelectedValue = dv(0)("OUR_CONTACT")
					Else
						strInvalidFieldList &= ControlChars.NewLine & lblOurContact.Text
					End If
				End Using
			End If
		End If

		' The language is set before the lines are built, because the credit-note text uses its
		' culture.
		tjcboDocLanguage.SelectedValue = dv(0)("INVOICE_LANGUAGE")
		tjtxtOurReference.Text = GetCharTrans(CNullStr(dv(0)("OUR_REFERENCE")), False)
		If mblnVoucherGroupIsCReditNote Then mblnGrossValues = dv(0)("USE_GROSS_AMOUNTS")

		' Removing rows this way leaves no rows in mdtDetails while its columns and binding stay
		' in place.
		While mdtDetails.Rows.Count <> 0
			mdtDetails.Rows.RemoveAt(0)
		End While

		Using dvLines As DataView = GetView("Select * From FMA_INV.INVOICE_LINES Where INVOICE_ID = " & mlngTemplateId.ToString(CultureInfo.InvariantCulture), False)
			lngLineOffset = 0
			If mblnVoucherGroupIsCReditNote Then
				mdtDetails.Rows.Add(DBNull.Value, 1, LGS("litInvCreditInRespectOfInvoice", "Credit in respect of our Invoice %1 dated %2", TextSuffixes.tsNone, mstrTemplateVoucherGroup & "-" & mstrTemplateVoucherNumber, mdatTemplateDate.ToString(GetFMADocsDateFormat(FMACompany).ShortDatePattern), False, False, LanguageCultureFromFMALanguageCode(tjcboDocLanguage.SelectedValue)), DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value)
				lngLineOffset = 1
			End If
			For Each dr As DataRowView In dvLines
				Dim lngNarrId As Object = dr("NARRATIVE_ID")
				' A narrative id is kept only if it still exists in Narratives; otherwise it
				' becomes DBNull, and the line keeps its text but loses the link.
				If Not IsDBNull(lngNarrId) Then
					Using dvSub As DataView = Narratives(False).ToTable.DefaultView
						dvSub.RowFilter = "NARRATIVE_ID = " & CInt(lngNarrId).ToString(CultureInfo.InvariantCulture)
						If dvSub.Count = 0 Then
							lngNarrId = DBNull.Value
						End If
					End Using
				End If

				' INVOICE_ID is left DBNull on every copied line.
				mdtDetails.Rows.Add(DBNull.Value, dr("INVOICE_LINE_ID") + lngLineOffset, dr("NARRATIVE"), dr("AMOUNT_GROSS"), dr("VAT_RATE"), dr("VAT_CODE"), dr("AMOUNT_NET"), dr("AMOUNT_VAT"), lngNarrId)
			Next
		End Using

		' Subtotals are recalculated from the rebuilt lines.
		RecalculateSubtotals()

		InvalidFieldList = strInvalidFieldList

	End Sub

End Class
