Option Compare Text

Imports System.Data.OleDb
Imports LanriTra.modAppPublic
Imports LanriTra.modDatabase
Imports LanriTra.modFormatting
Imports LanriTra.modLanguage
Imports LanriTra.modFMASalesInvoicing
Imports LanriTra.modFMASalesInvCachedData


Partial Public Class frmSalesInvNewInvoice
    Inherits System.Windows.Forms.Form

    'rogram flow to avoid displaying default VAT Code, which is from Table 71 and may not be appropriate

    ''' <summary>
    ''' Usage-code prefix that marks a voucher group as a credit note.
    ''' </summary>
    Private Const VT_CD As String = "CD"

    Public Property FMAMenuNumber() As String
        Get
            Return mstrFMAMenuNumber
        End Get
        Set(ByVal value As String)
            mstrFMAMenuNumber = value
        End Set
    End Property

    Friend ReadOnly Property FMACompany() As String
        Get
            ' The company code is the first three characters of AccessibleDescription when that is
            ' set, otherwise the company returned for the "BSINVH" function; a description shorter
            ' than three characters makes Substring throw.
            If Me.AccessibleDescription Is Nothing Then
                Return FMAClient_Interface.GetFMACompanyForFMAFunction("BSINVH")
            Else
                Return Me.AccessibleDescription.Substring(0, 3)
            End If
        End Get
    End Property

    Friend Property StartParameters() As String
        Get
            Return mstrParameters
        End Get
        Set(ByVal value As String)
            mstrParameters = value
        End Set
    End Property

    Friend Property OpenNew() As Boolean
        Get
            Return _OpenNew
        End Get
        Set(ByVal value As Boolean)
            _OpenNew = value
        End Set
    End Property

    ''' <summary>
    ''' Binding Format handler: a value read from the database that has non-blank text is passed
    ''' through GetCharTrans and loses trailing spaces; a value that is blank or only spaces is
    ''' trimmed instead of translated.
    ''' </summary>
    Private Sub TranslateCharsFromDB(ByVal sender As Object, ByVal cevent As System.Windows.Forms.ConvertEventArgs)

        'General routine to convert accented or special characters read from FMA
        If CNullStr(cevent.Value).Trim().Length > 0 Then

            cevent.Value = GetCharTrans(CNullStr(cevent.Value)).TrimEnd()

        Else

            cevent.Value = CNullStr(cevent.Value).Trim

        End If

    End Sub

    ''' <summary>
    ''' Binding Parse handler: only non-blank values are translated, with the True flag for the
    ''' database direction; blank values are written unchanged.
    ''' </summary>
    Private Sub TranslateCharsToDB(ByVal sender As Object, ByVal cevent As System.Windows.Forms.ConvertEventArgs)

        'General routine to convert accented or special characters to FMA compatible format
        If CNullStr(cevent.Value).TrimEnd().Length > 0 Then

            cevent.Value = GetCharTrans(cevent.Value, True).TrimEnd()

        End If

    End Sub

    Private Sub DataWriteSetBlankTextToNull(ByVal sender As Object, ByVal cevent As System.Windows.Forms.ConvertEventArgs)

        'For database fields with a format mask, zero length strings will not be written.
        'This routine sets values to null if the value is an empty string to avoid some validation
        'issues in the FMA.

        cevent.Value = CStrToNull(cevent.Value)

        If Not IsDBNull(cevent.Value) Then
            If CNullStr(cevent.Value).TrimEnd().Length > 0 Then

                cevent.Value = GetCharTrans(cevent.Value, True).TrimEnd()

            End If
        End If

    End Sub

    ''' <summary>
    ''' Reverses DataReadAccountNos by removing every dot, so "1.234567" is written as "1234567";
    ''' blank input becomes a null.
    ''' </summary>
    Private Sub DataWriteAccountNos(ByVal sender As Object, ByVal cevent As System.Windows.Forms.ConvertEventArgs)

        cevent.Value = CStrToNull(cevent.Value)

        If Not IsDBNull(cevent.Value) Then
            cevent.Value = CNullStr(cevent.Value).Replace(".", "")
        End If
    End Sub
    Private Sub DataReadAccountNos(ByVal sender As Object, ByVal cevent As System.Windows.Forms.ConvertEventArgs)

        ' N.B. strings shown as "CCcccccc" in the database, where "CC" is any leading zeros, which must be retained.

        If CNullStr(cevent.Value).Trim.Length > 0 Then

            ' Puts a dot after the first character, so "1234567" shows as "1.234567". The value is
            ' handled as a string, so leading zeros survive.
            cevent.Value = cevent.Value.ToString.Substring(0, 1) + "." + cevent.Value.ToString.Substring(1)

        End If

    End Sub

    ''' <summary>
    ''' The database holds a contact name, but the control shows a contact code. The name is
    ''' translated and looked up in the contacts list. A null value is left alone, and a name with
    ''' no match is kept as the translated name.
    ''' </summary>
    Private Sub ReadContactFromDB(ByVal sender As Object, ByVal cevent As System.Windows.Forms.ConvertEventArgs)

        If IsDBNull(cevent.Value) Then
            'Leave this alone
        Else
            If CNullStr(cevent.Value).Trim.Length > 0 Then
                Dim dvContacts As DataView

                cevent.Value = GetCharTrans(CNullStr(cevent.Value))

                ' ToTable makes a new table, so setting RowFilter here does not change the filter
                ' on the shared contacts view.
                dvContacts = FMAContacts().ToTable.DefaultView
                ' Single quotes are doubled so that a name with an apostrophe stays a valid
                ' RowFilter string literal.
                dvContacts.RowFilter = "CONTACT_NAME = '" & CNullStr(cevent.Value).Replace("'", "''") & "'"
                If dvContacts.Count > 0 Then
                    cevent.Value = dvContacts(0)("CONTACT_CODE")
                End If

            Else
                cevent.Value = CNullStr(cevent.Value).Trim
            End If
        End If

    End Sub

    ''' <summary>
    ''' Reverse of ReadContactFromDB: the chosen contact code is swapped for that contact's name in
    ''' database character form. If the code is not found, the code itself is written, and blank
    ''' input becomes a null.
    ''' </summary>
    Private Sub WriteContactToDB(ByVal sender As Object, ByVal cevent As System.Windows.Forms.ConvertEventArgs)

        cevent.Value = CStrToNull(cevent.Value)

        If Not IsDBNull(cevent.Value) Then
            If CNullStr(cevent.Value).TrimEnd().Length > 0 Then
                Dim dvContacts As DataView

                dvContacts = FMAContacts().ToTable.DefaultView
                dvContacts.RowFilter = "CONTACT_CODE = '" & cevent.Value & "'"
                If dvContacts.Count > 0 Then
                    cevent.Value = GetCharTrans(dvContacts(0)("CONTACT_NAME"), True).TrimEnd
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' FormOpen reads the voucher group, checks it, works out tax handling, decodes both dates and
    ''' sets up the header. It returns True only on the path that reaches Return True. Every other
    ''' path falls into ErrorHandler and returns the default False.
    ''' </summary>
    Public Function FormOpen(ByVal strParameters As String) As Boolean

        'Open form for action with FMA Voucher Group strParameters (1st 2 letters of parameter string):
        ' strParameters:

        'nn = Voucher Group -
        ' FMA Voucher Groups to be recognised corresp to the FMA Sales Invoicing book type SL,
        '   i.e. whose Applicatio field (3rd letter of Usage Code) in FMA Table T71 are "G" or "N"
        '   (for 'Sales Ledger' or 'Lite', not POS or Inventory Control).

        'yyyymmdd = Effective (voucher) Date

        'yyyymmdd = Book (posting) Date

        On Error GoTo ErrorHandler

        mstrVoucherGroup = Mid(strParameters, 1, 2)

        ' When ValidVoucherGroup fails, nothing else runs and control drops into ErrorHandler with
        ' no error set, which shows the invalid-voucher-group message.
        If ValidVoucherGroup(mstrVoucherGroup) Then

            'Check that we are permitted access to this Voucher Group

            If Not IsAccountRangeAllowed("BOOK", FMACompany, mstrVoucherGroup, "P") Then
                ' An account range check on "BOOK" with mode "P" refused this group, so the form
                ' is not opened.
                MsgBoxTJ((LGS("litInvAccessDeniedVoucherGroup", "Voucher Group %1 : Access denied", , mstrVoucherGroup)))
                FormOpen = False
                Exit Function

            End If

            'Set format of Tax Rate display
            tjnumVATRate.CustomFormat = "#0.00#;(#0.00#)"

            'Ascertain the default Tax Code for each Voucher Group
            Using dvVoucherType As DataView = VoucherTypesDataView().ToTable.DefaultView

                ' If no voucher type row matches, row 0 below does not exist; the error that
                ' follows sends control to ErrorHandler.
                dvVoucherType.RowFilter = "T71_VOUCHER_GROUP = '" & mstrVoucherGroup.ToUpper & "'"

                ' The tax type chooses the restriction. "00" prompts for a non-zero rate and "98"
                ' prompts with zero allowed. "99" fixes the rate at zero and is stored as "00".
                ' Any other code is a fixed rate that must exist in the tax types list.
                mstrVATFromT71 = dvVoucherType(0)("TAX_TYPE")

                'Check valid - set taxcode to string containing "__" if not

                Select Case mstrVATFromT71
                    Case "00" ' N =Sales rate
                        vgtrTaxRestrictions = VoucherGroupTaxRestrictions.vgtrPromptForNonZero
                    Case "98" ' B =Zero rated purchases w/accrual
                        vgtrTaxRestrictions = VoucherGroupTaxRestrictions.vgtrPromptIncludeZero
                    Case "99" ' Z = Zero rated sales
                        vgtrTaxRestrictions = VoucherGroupTaxRestrictions.vgtrFixedAtZero
                        mstrVATFromT71 = "00"
                    Case Else
                        vgtrTaxRestrictions = VoucherGroupTaxRestrictions.vgtrFixed

                        Using dvVATCodes As DataView = FMATaxTypes().ToTable.DefaultView

                            dvVATCodes.RowFilter = "TAX_CODE = '" & mstrVATFromT71 & "'"
                            If dvVATCodes.Count = 0 Then

                                ' The warning is shown only before the Load handler has finished;
                                ' later calls replace the code silently.
                                If Not mblnFormLoaded Then
                                    MsgBoxTJ(LGS("MsgDefaultTaxUnavailable", _
                                                       "Default Tax Code Not Available, reset in FMA Table 71"))
                                End If

                                ' Per the earlier comment, "__" marks the default tax code as
                                ' invalid so that it is not offered.
                                mstrVATFromT71 = "__"

                            End If

                        End Using
                End Select
            End Using

            'Decode Effective Date Parameter
            Dim strVoucherDate As String = Mid$(strParameters, 3, 8)

            ' Characters 3 to 10 hold the voucher date as yyyymmdd. If the parameters end after
            ' the group there is nothing to decode. A section shorter than eight characters makes
            ' Substring throw, which leads to the "Parameters are not valid" message.
            If Len(strVoucherDate) <> 0 Then
                mdatVoucherDate = DateSerial(CInt(strVoucherDate.Substring(0, 4)), _
                                             CInt(strVoucherDate.Substring(4, 2)), _
                                             CInt(strVoucherDate.Substring(6, 2)))
            End If

            'Decode Book Date Parameter
            Dim strBookDate As String = Mid$(strParameters, 11, 8)

            If Len(strBookDate) <> 0 Then
                ' Characters 11 to 18 hold the book date, decoded in the same way as the voucher
                ' date.
                mdatBookDate = DateSerial(CInt(strBookDate.Substring(0, 4)), _
                                          CInt(strBookDate.Substring(4, 2)), _
                                          CInt(strBookDate.Substring(6, 2)))

            End If

            lblHdrVoucherGroup.Text = mstrVoucherGroup
            lblHdrVoucherDate.Text = Format(mdatVoucherDate, GetUIDateFormatstr)
            lblHdrBookDate.Text = Format(mdatBookDate, GetUIDateFormatstr)

            'Set whether invoice prices are gross or net for the selected voucher group

            Dim dvVoucherGroupUsageCode As DataView = VoucherTypesDataView(True)
            dvVoucherGroupUsageCode.RowFilter = "T71_VOUCHER_GROUP = '" & mstrVoucherGroup & "'"

            'Check whether Voucher Group has right usage - should be OK beacuse Voucher Group dropdown 
            ' takes its info from Table 71 anyway.

            If dvVoucherGroupUsageCode.Count = 0 Then
                'Not found, something wrong somewhere...
            Else
                ' Voucher_Control must be "U" or "V". Any other control value, including an empty
                ' one, means the form is
                ' not opened and ErrorHandler reports an invalid voucher group.
                If dvVoucherGroupUsageCode(0)("Voucher_Control").ToString = "U" OrElse dvVoucherGroupUsageCode(0)("Voucher_Control").ToString = "V" Then
                    uctjFormHeader.CaptionRight = dvVoucherGroupUsageCode(0)("T71_VOUCHER_DESC").ToString

                    mblnGrossValues = dvVoucherGroupUsageCode(0)("T71_USAGE_CODE").ToString.EndsWith("G")
                    mblnVoucherGroupIsCReditNote = dvVoucherGroupUsageCode(0)("T71_USAGE_CODE").ToString.StartsWith(VT_CD)

                    ' Kept so the parameters can be read back later through StartParameters.
                    StartParameters = strParameters

                    Call InitialiseHeaderData() ' load df values and supplier details in adEdit

                    ' The customer VAT registration fields are hidden unless the company's home
                    ' country is in the EC.
                    If Not IsCountryInEC(HomeCountry(FMACompany), FMACompany) Then
                        lblHdrVATRegNo.Visible = False
                        tjtxtCustVATRegNo.Visible = False
                    End If

                    lblHdrCopyInvoice.Text = If(mblnVoucherGroupIsCReditNote, _
                                               LGS("litInvNegateAnInvoice", "Negate an invoice"), _
                                               LGS("litInvUseExistingInvoice", "Use an existing invoice as a template"))

                    PopulateVoucherGroupDD()

                    ' list of customers per voucher group
                    tjtxtCustomer.FMACompany = FMACompany


                    FormLanguageSetup()

                    SetStatusStripFMA(stsInfo, FMAMenuNumber, 1)

                    ' Marks the form as opened for the voucher group, just before the successful
                    ' return.
                    mblnFormOpen = True

                    Return True

                End If
            End If

        End If

ErrorHandler:
        If Err.Number = 0 Then
            MsgBoxTJ(LGS("msgInvVGInvalid", _
                                       "Voucher Group Parameters are not valid for FMA Sales Invoicing (T.71)") & vbCrLf & vbCrLf & Err.Description)
        Else
            MsgBoxTJ(LGS("msgInvParamsInvalid", _
                                   "Parameters are not valid for FMA Sales Invoicing.") & vbCrLf & vbCrLf & Err.Description)
        End If

        'End, unable to open form
        Exit Function

    End Function

    ''' <summary>
    ''' Loads the cached data views and applies the colours. It then picks the currency from the
    ''' voucher group held in mstrVoucherGroup, fills the combos and sets up the tabs.
    ''' </summary>
    Private Sub frmSalesInvNewInvoice_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim strCurCode As String

        ' Load data cache

        RefreshAllDataViews()

        'Set background colour
        SetBackColour(Me, FMABackColour())

        'BUTTON COLOURS
        btnPostingSplit.BackColor = FMABackColour()
        btnPostingMerge.BackColor = FMABackColour()
        btnPostingReset.BackColor = FMABackColour()

        btnPostingRVSplit.BackColor = FMABackColour()
        btnPostingRVMerge.BackColor = FMABackColour()
        btnPostingRVReset.BackColor = FMABackColour()


        'SET CURRENCY: The invoice currency based on the voucher group default currency
        ' 1. For voucher groups set up with default currency (T71_CURR_CODE), set to that currency ; 
        ' 2. otherwise, if voucher group is blank, default to reporting currency for entity.

        'Now controls for Currency Combo and Rate default to all fields enabled, 
        'so here just switch some off according to case

        strCurCode = InvoiceCurrency(mstrVoucherGroup)

        ' The voucher group has its own currency. The combo is filtered on characters 8 to 10 of
        ' PAR_DBKEY so that it offers only that code, and it is locked; only the exchange rate
        ' stays editable.
        If strCurCode.Trim().Length > 0 Then
            ' Quotes are doubled so the currency code is a valid string literal in the filter.
            tjcboCurrency.LoadCombo(FMACompany, "SUBSTR(PAR_DBKEY, 8, 3) = '" & strCurCode.Replace("'", "''") & "'")
            tjcboCurrency.SelectedValue = strCurCode
            tjcboCurrency.ReadOnly = True
            tjnumCurrencyRate.ReadOnly = False

        Else

            ' No group currency is set, so all currencies are offered and the first home-company
            ' row's currency is the default. The rate box stays read-only.
            tjcboCurrency.LoadCombo(FMACompany)
            tjcboCurrency.SelectedValue = FMAHomeCompany()(0)("FMA_CO_CURRENCY").ToString
            tjcboCurrency.ReadOnly = False
            tjnumCurrencyRate.ReadOnly = True

        End If

        tjcboContacts.LoadCombo(FMACompany)
        tjcboDocLanguage.LoadCombo(FMACompany, , InvDocLanguageDataView().ToTable)

        ' Opens on tab index 1 and hides the new-invoice page, so that page can be reached only
        ' from code.
        c1tabInvoice.SelectedIndex = InvoicePage.ipHeader
        c1tpNewInvoice.TabVisible = False

        ' Disable tabbing on header detail tabs to avoid tabbing issues
        c1tpHeader.TabStop = False
        c1tpDetails.TabStop = False
        c1tpDocument.TabStop = False
        c1tpPosting.TabStop = False
        c1tpRecurringVouchers.TabStop = False

        ' From now on a repeated FormOpen will not show the missing tax code warning again.
        mblnFormLoaded = True

    End Sub


End Class
