Option Strict Off
Option Explicit On

''' <summary>
''' Binds ComponentOne C1Combo controls to code-and-description lists. The lists are either read
''' from per-company lookup views or built from fixed code tables as literal SELECT rows joined with
''' UNION. Callers use GetCombo, which picks a list from a DropDownTypes value and a slot (1 when
''' the combo's name contains "ValueTo", otherwise 0), and GetDescription, which turns a code into
''' its text. Most lists are loaded once into a DataView kept in a per-list array indexed by that
''' slot and reused on later calls, so each instance serves only the company given to its
''' constructor. SetParent must be called before a company list is requested under filter "G", since
''' that branch reads its range from the parent control.
''' </summary>
Public Class clsWSOCombos
    ''' <summary>
    ''' Callers pass these values to GetCombo and GetDescription as plain Integers. Numbering runs
    ''' on from ddtNone = 0, so ddtCompany is 5, ddtVATCountry takes 37, and ddtCountry restarts the
    ''' run at 6 up to ddtFYProjBud = 36. ddtYearEndExcType = 38 is then followed by ddtAnalType 39,
    ''' ddtLanguage 40 and ddtUserId 41, so no two members share a value.
    ''' </summary>
    Public Enum DropDownTypes
        ddtNone
        ddtDepnMeth
        ddtStatus
        ddtOMFlag
        ddtPayMeth
        ddtCompany
        ddtVATCountry = 37
        ddtCountry = 6
        ddtCurrency
        ddtAnyCurrency
        ddtRepLine
        ddtBudgNum
        ddtAnalRule
        ddtRevKey
        ddtLedgNumDeb
        ddtLedgNumCred
        ddtTaxType
        ddtPayTerCod
        ddtCreditType
        ddtRepCode
        ddtAdminCode
        ddtSelectA
        ddtSelectB
        ddtBCU
        ddtBMU
        ddtBCUYear
        ddtFALedger
        ddtAssetType
        ddtLocation
        ddtFYNomAccPerMvmt
        ddtFYNomAccCumulBal
        ddtFYACodeBal
        ddtFYCCBal
        ddtFYCCProjBal
        ddtFYProjBal
        ddtFYACodeBud
        ddtFYCCBud
        ddtFYProjBud
        ddtYearEndExcType = 38
        ddtAnalType
        ddtLanguage
        ddtUserId
    End Enum

    ''' <summary>
    ''' Each cache array holds one DataView per combo slot: index 0 for an ordinary or "from" combo
    ''' and 1 for a combo whose name contains "ValueTo", so the two never share a view. A slot stays
    ''' Nothing until its list is first requested and is not cleared afterwards.
    ''' </summary>
    Private mdvCompanies(1) As DataView
    Private mdvCountries(1) As DataView
    ''' <summary>
    ''' Slots 0 and 1 hold the plain currency list, and slots 2 and 3 hold the list headed by a "no
    ''' specific currency" row, reached by adding 2 to the slot in CurrencyCode.
    ''' </summary>
    Private mdvCurrencies(4) As DataView
    Private mdvReportLines(1) As DataView
    Private mdvBudgNum(1) As DataView
    Private mdvTaxTypes(1) As DataView
    Private mdvPayTerCod(1) As DataView
    Private mdvCredType(1) As DataView
    Private mdvRepCodes(1) As DataView
    Private mdvAdminCodes(1) As DataView
    Private mdvSelectorA(1) As DataView
    Private mdvSelectorB(1) As DataView
    Private mdvBCU(1) As DataView
    Private mdvBMU(1) As DataView
    Private mdvBCUYear(1) As DataView
    Private mdvFALedger(1) As DataView
    Private mdvAssetType(1) As DataView
    Private mdvLocation(1) As DataView
    ''' <summary>
    ''' Debit ledgers use slots 0 and 1 and credit ledgers slots 2 and 3, as chosen in LedgNum.
    ''' </summary>
    Private mdvLedgNum(4) As DataView
    ''' <summary>
    ''' FinancialYear stores the nine year lists in slots 0 to 8 for the first combo and 10 to 18
    ''' for a "ValueTo" combo; e.g. ddtFYCCBal on a ValueTo combo lands in slot 3 + 10 = 13.
    ''' </summary>
    Private mdvFinYear(18) As DataView
    Private mdvLanguages(1) As DataView
    Private mdvUsers(1) As DataView
    ''' <summary>
    ''' Company code set by the constructor and put into every lookup query's WHERE clause; the
    ''' caches are not keyed by company, so every list of one instance belongs to this company.
    ''' </summary>
    Private mstrFMACompany As String = ""
    ''' <summary>
    ''' Parent control, read only when the company filter is "G", to get the company number range.
    ''' </summary>
    Private mParent As ucFMAWSO

    ''' <summary>
    ''' Must be assigned before a company list is built under filter "G", or CompanyNumName has no
    ''' parent to read the range from.
    ''' </summary>
    Friend WriteOnly Property SetParent() As ucFMAWSO
        Set(ByVal Value As ucFMAWSO)
            mParent = Value
        End Set
    End Property

    Private ReadOnly Property FMACompany() As String
        Get
            Return mstrFMACompany
        End Get
    End Property

    ''' <summary>
    ''' Doubles each single quote so a value can sit inside a quoted SQL literal; e.g. A'B becomes
    ''' A''B. Every company code and translated text placed in the queries of this class goes
    ''' through it.
    ''' </summary>
    Private Function QuoteSQL(ByVal Value As String) As String
        Return Replace(Value, "'", "''")
    End Function

    ''' <summary>
    ''' Maps a code to its display text for four fixed lists; DropDown is compared against
    ''' DropDownTypes values, and a code the matching helper does not know also gives "".
    ''' </summary>
    Public Function GetDescription(ByVal DropDown As Integer, ByVal Value As String) As String
        Select Case DropDown
            Case DropDownTypes.ddtDepnMeth
                GetDescription = DepnMethDesc(Value)

            Case DropDownTypes.ddtStatus
                GetDescription = StatusDesc(Value)

            Case DropDownTypes.ddtOMFlag
                GetDescription = OMFlagDesc(Value)

            Case DropDownTypes.ddtPayMeth
                GetDescription = PayMethDesc(Value)

            ' Any other type, including every database-backed list, has no description here.
            Case Else
                GetDescription = ""

        End Select
    End Function

    ''' <summary>
    ''' Codes "0" to "6" match the loop range GetDesc uses to build the depreciation method list;
    ''' any other code gives "". LGS receives a text key and an English default.
    ''' </summary>
    Private Function DepnMethDesc(ByVal Value As String) As String
        Select Case Value
            Case "0"
                DepnMethDesc = LGS("LitDepnMeth0", "No depreciation") '"No depreciation"
            Case "1"
                DepnMethDesc = LGS("LitDepnMeth1", "Linear") '"Linear"
            Case "2"
                DepnMethDesc = LGS("LitDepnMeth2", "Reducing Balance") '"Reducing Balance"
            Case "3"
                DepnMethDesc = LGS("LitDepnMeth3", "Constant") '"Constant"
            Case "4"
                DepnMethDesc = LGS("LitDepnMeth4", "Remaining Life") '"Remaining Life"
            Case "5"
                DepnMethDesc = LGS("LitDepnMeth5", "Regressive (Germany)") '"Regressive (Germany)"
            Case "6"
                DepnMethDesc = LGS("LitDepnMeth6", "Remaining Life (ex-5)") '"Remaining Life (ex-5)"
            Case Else
                DepnMethDesc = ""
        End Select
    End Function
    ''' <summary>
    ''' Codes "1" to "3", the same range GetDesc loops over for the status list.
    ''' </summary>
    Private Function StatusDesc(ByVal Value As String) As String
        Select Case Value
            Case "1"
                StatusDesc = LGS("LitActive", "Active") '"Active"
            Case "2"
                StatusDesc = LGS("LitClosed", "Closed") '"Closed"
            Case "3"
                StatusDesc = LGS("LitInactive", "Inactive") '"Inactive"
            Case Else
                StatusDesc = ""
        End Select
    End Function
    ''' <summary>
    ''' Only "N" and "P" have text, and they are the two rows GetDesc builds for ddtOMFlag.
    ''' </summary>
    Private Function OMFlagDesc(ByVal Value As String) As String
        Select Case Value
            Case "N"
                OMFlagDesc = LGS("LitOriginal", "Original") '"Original"
            Case "P"
                OMFlagDesc = LGS("LitPartMatch", "Part Match") '"Part Match"
            Case Else
                OMFlagDesc = ""
        End Select
    End Function
    ''' <summary>
    ''' Per-instance cache of the first three payment method texts; Nothing means the database has
    ''' not yet been asked for that code.
    ''' </summary>
    Dim strPayMeth1 As String
    Dim strPayMeth2 As String
    Dim strPayMeth3 As String
    ''' <summary>
    ''' Codes "1" to "3" are read from T73_VIEW for this company, codes "4" and "5" are fixed words,
    ''' and anything else gives "". Example: code "2" queries T73_KEY='21' on the first call and
    ''' returns the stored strPayMeth2 afterwards.
    ''' </summary>
    Private Function PayMethDesc(ByVal Value As String) As String
        Dim strSQL As String = ""

        ' The query ends after "T73_KEY=" so each case can append its own quoted key.
        strSQL = "SELECT RTRIM(T73_DESCRIPTION) FROM FMAVIEW.T73_VIEW WHERE T73_CO='" _
                & QuoteSQL(Me.FMACompany) & "' AND T73_KEY="

        Select Case Value
            Case "1"
                ' The query runs only while the field is Nothing; any string result, even an empty
                ' one, is kept, so later calls skip the database.
                If (strPayMeth1 Is Nothing) Then
                    strPayMeth1 = CNullStr(GetField(strSQL & "'11'"))
                End If
                PayMethDesc = strPayMeth1

            Case "2"
                If (strPayMeth2 Is Nothing) Then
                    strPayMeth2 = CNullStr(GetField(strSQL & "'21'"))
                End If
                PayMethDesc = strPayMeth2

            Case "3"
                If (strPayMeth3 Is Nothing) Then
                    strPayMeth3 = CNullStr(GetField(strSQL & "'31'"))
                End If
                PayMethDesc = strPayMeth3

            ' Codes 4 and 5 are returned without a database read or an LGS lookup.
            Case "4"
                PayMethDesc = "Manual"

            Case "5"
                PayMethDesc = "Currency"

            Case Else
                PayMethDesc = ""

        End Select
    End Function

    ''' <summary>
    ''' Codes are case-sensitive: an upper-case letter marks the mandatory form of a rule and the
    ''' lower-case letter the optional form, e.g. "C" against "c". GetDesc offers thirteen of these
    ''' codes for ddtAnalRule.
    ''' </summary>
    Private Function AnalyRuleDesc(ByVal Value As String) As String
        Select Case Value
            Case " "
                AnalyRuleDesc = LGS("LitApplyruleforAccountClass", "Apply rule for Account Class") '"Apply rule for Account Class"
            Case "5"
                AnalyRuleDesc = LGS("LitCostCentremandatoryProjectoptional", "Cost Centre mandatory, Project optional") '"Cost Centre mandatory, Project optional"
            Case "3"
                AnalyRuleDesc = LGS("LitCostCentreoptionalProjectmandatory", "Cost Centre optional, Project mandatory") '"Cost Centre optional, Project mandatory"
            Case "C"
                AnalyRuleDesc = LGS("LitCostCentremandatory", "Cost Centre mandatory") '"Cost Centre mandatory"
            Case "c"
                AnalyRuleDesc = LGS("LitCostCentreoptional", "Cost Centre optional") '"Cost Centre optional"
            Case "P"
                AnalyRuleDesc = LGS("LitProjectmandatory", "Project mandatory") '"Project mandatory"
            Case "p"
                AnalyRuleDesc = LGS("LitProjectoptional", "Project optional") '"Project optional"
            Case "B"
                AnalyRuleDesc = LGS("LitCostCentreProjectmandatory", "Cost Centre & Project mandatory") '"Cost Centre & Project mandatory"
            Case "b"
                AnalyRuleDesc = LGS("LitCostCentreProjectoptional", "Cost Centre & Project optional") '"Cost Centre & Project optional"
            Case "A"
                AnalyRuleDesc = LGS("LitACodemandatory", "A-Code mandatory") '"A-Code mandatory"
            Case "a"
                AnalyRuleDesc = LGS("LitACodeoptional", "A-Code optional") '"A-Code optional"
            Case "E"
                AnalyRuleDesc = LGS("LitCostCentreorProject", "Cost Centre or Project") '"Cost Centre or Project"
            Case "F"
                AnalyRuleDesc = LGS("LitFixedAssetsLedgercontrolaccount", "Fixed Assets Ledger control account") '"Fixed Assets Ledger control account"
            Case "-"
                AnalyRuleDesc = LGS("LitNocoderequired", "No code required") '"No code required"
            Case Else
                AnalyRuleDesc = ""
        End Select
    End Function
    ''' <summary>
    ''' Same case convention: upper case for a constant code, lower case for a default, e.g. "P"
    ''' against "p", while " " means no default. GetDesc lists all seven codes.
    ''' </summary>
    Private Function AnalType(ByVal Value As String) As String
        Select Case Value
            Case " "
                AnalType = LGS("LitNoDefault", "No default") '"No default"
            Case "C"
                AnalType = LGS("LitConstantCostCentre", "Constant Cost Centre") '"Constant Cost Centre"
            Case "c"
                AnalType = LGS("LitDefaultCostCentre", "Default Cost Centre") '"Default Cost Centre"
            Case "P"
                AnalType = LGS("LitConstantProjectNumber", "Constant Project Number") '"Constant Project Number"
            Case "p"
                AnalType = LGS("LitDefaultProjectNumber", "Default Project Number") '"Default Project Number"
            Case "B"
                AnalType = LGS("LitConstantCCAndProject", "Constant Cost Centre & Project Number") '"Constant Cost Centre & Project Number"
            Case "b"
                AnalType = LGS("LitDefaultCCAndProject", "Default Cost Centre & Project Number") '"Default Cost Centre & Project Number"
            Case Else
                AnalType = ""
        End Select
    End Function

    ''' <summary>
    ''' " " is the normal case and "P", "C", "B" and "A" are the abnormal ones.
    ''' </summary>
    Private Function YearEndExcType(ByVal Value As String) As String
        Select Case Value
            Case " "
                YearEndExcType = LGS("LitYENormal", "Normal") '"Normal"
            Case "P"
                YearEndExcType = LGS("LitAbnormalProjects", "Abnormal: Projects only") '"Abnormal: Projects only"
            Case "C"
                YearEndExcType = LGS("LitAbnormalCCs", "Abnormal: Cost Centres only") '"Abnormal: Cost Centres only"
            Case "B"
                YearEndExcType = LGS("LitAbnormalCCsAndProjects", "Abnormal: Cost Centres and Projects") '"Abnormal: Cost Centres and Projects"
            Case "A"
                YearEndExcType = LGS("LitAbnormalACodes", "Abnormal: A-codes only") '"Abnormal: A-codes only"
            ' X, Y and Z are still offered as rows by GetDesc for ddtYearEndExcType, but with an
            ' empty description.
            Case "X", "Y", "Z"
                YearEndExcType = ""
            Case Else
                YearEndExcType = ""
        End Select
    End Function

    ''' <summary>
    ''' Codes "1" to "5" share one translated label with the code appended, e.g. "3" gives "Special
    ''' Rate 3"; "N" and " " each have their own text.
    ''' </summary>
    Private Function RevKey(ByVal Value As String) As String
        Select Case Value
            Case "1", "2", "3", "4", "5"
                RevKey = LGS("LitRevSpecialRate", "Special Rate") & " " & Value '"Special Rate"
            Case "N"
                RevKey = LGS("LitRevDonotRevalue", "Do not Revalue") '"Do not Revalue"
            Case " "
                RevKey = LGS("LitRevNormal", "Normal") '"Normal"
            Case Else
                RevKey = ""
        End Select
    End Function

    ''' <summary>
    ''' Fills the company combo with number and name; the number is both shown in the box and
    ''' returned as the value.
    ''' </summary>
    Private Sub CompanyNumName(ByVal Index As Integer, ByRef cbo As C1.Win.C1List.C1Combo)
        Dim strSQL As String = ""

        ' The cache is per slot, so a "from" combo and a ValueTo combo each run this query once.
        If (mdvCompanies(Index) Is Nothing) Then
            strSQL = "SELECT COMPANY_NUMBER, COMPANY_NAME FROM FMAVIEW.COMPANY_MASTER_DATA"
            ' gstrCompanyFilter sets the scope. "D" adds no WHERE clause and lists every company,
            ' and "G" keeps numbers from the parent's CompanyRangeMin to CompanyRangeMax
            ' inclusive. Any other value lists only this instance's company.
            If Not (gstrCompanyFilter = "D") Then
                If Not (gstrCompanyFilter = "G") Then
                    strSQL = strSQL & " WHERE COMPANY_NUMBER='" & QuoteSQL(Me.FMACompany) & "'"
                Else
                    ' The bounds are quoted strings, so the range follows the text order of
                    ' COMPANY_NUMBER.
                    strSQL = strSQL & " WHERE COMPANY_NUMBER>='" _
                        & QuoteSQL(mParent.CompanyRangeMin) _
                        & "' AND COMPANY_NUMBER<='" _
                        & QuoteSQL(mParent.CompanyRangeMax) & "'"
                End If
            End If
            strSQL = strSQL & " ORDER BY COMPANY_NUMBER"

            ' SQLSpecificDB is applied to the text before GetView runs it, and the resulting view
            ' is kept for later calls on the same slot.
            mdvCompanies(Index) = GetView(SQLSpecificDB(strSQL))
        End If

        ' Captions are blanked so the drop-down shows bare values, and the display and returned
        ' value are the same column. The same binding pattern is repeated in the other list
        ' methods.
        With cbo
            .DataSource = mdvCompanies(Index)
            .Columns("COMPANY_NUMBER").Caption = ""
            .Columns("COMPANY_NAME").Caption = ""
            .DisplayMember = "COMPANY_NUMBER"
            .ValueMember = "COMPANY_NUMBER"
            .Splits(0).DisplayColumns("COMPANY_NUMBER").AutoSize()
            .Splits(0).DisplayColumns("COMPANY_NAME").AutoSize()
            ' The drop-down is made exactly wide enough for both autosized columns plus the
            ' vertical scrollbar; e.g. widths of 40 and 200 with a 17-wide scrollbar give 257.
            .DropDownWidth = .Splits(0).DisplayColumns("COMPANY_NUMBER").Width + .Splits(0).DisplayColumns("COMPANY_NAME").Width + .VScrollBar.Width
        End With
    End Sub

    ''' <summary>
    ''' Lists country codes with names for this company. TTA_EU is fetched only for filtering and is
    ''' hidden in the drop-down.
    ''' </summary>
    Private Sub CountryCode(ByVal Index As Integer, ByRef cbo As C1.Win.C1List.C1Combo, Optional ByVal EUCountriesOnly As Boolean = False)
        Dim strSQL As String = ""

        ' One query fills the cache for both ddtCountry and ddtVATCountry on a slot; only the
        ' RowFilter differs between them.
        If (mdvCountries(Index) Is Nothing) Then
            strSQL = "SELECT TTA_EU, TTA_CODE, TTA_COUNTRY FROM FMAVIEW.TTA_VIEW_ALL_CO WHERE TTA_CO = '" & QuoteSQL(Me.FMACompany) & "'"
            strSQL = strSQL & " ORDER BY TTA_CODE"

            mdvCountries(Index) = GetView(SQLSpecificDB(strSQL))
        End If

        ' The filter is set on the cached view on every call, so it is reset to "" for the full
        ' list. Each combo is bound to its own copy of the view, so the filter stays per combo.
        If EUCountriesOnly Then
            mdvCountries(Index).RowFilter = "TTA_EU = 'Y'"
        Else
            mdvCountries(Index).RowFilter = ""
        End If

        With cbo
            .DataSource = New DataView(mdvCountries(Index).Table, mdvCountries(Index).RowFilter, mdvCountries(Index).Sort, DataViewRowState.CurrentRows)
            .Columns("TTA_CODE").Caption = ""
            .Columns("TTA_COUNTRY").Caption = ""
            .DisplayMember = "TTA_CODE"
            .ValueMember = "TTA_CODE"
            .Splits(0).DisplayColumns("TTA_EU").Visible = False
            .Splits(0).DisplayColumns("TTA_CODE").AutoSize()
            .Splits(0).DisplayColumns("TTA_COUNTRY").AutoSize()
            .DropDownWidth = .Splits(0).DisplayColumns("TTA_CODE").Width + .Splits(0).DisplayColumns("TTA_COUNTRY").Width + .VScrollBar.Width
        End With
    End Sub

    ''' <summary>
    ''' Lists language keys with names for this company, cached per slot like the other lookups.
    ''' </summary>
    Private Sub LanguageCode(ByVal Index As Integer, ByRef cbo As C1.Win.C1List.C1Combo)
        Dim strSQL As String = ""

        If (mdvLanguages(Index) Is Nothing) Then
            strSQL = "SELECT TTB_KEY, TTB_NAME FROM FMAVIEW.TTB_VIEW_ALL_CO WHERE TTB_CO = '" & QuoteSQL(Me.FMACompany) & "'"
            strSQL = strSQL & " ORDER BY TTB_KEY"

            mdvLanguages(Index) = GetView(SQLSpecificDB(strSQL))
        End If

        With cbo
            .DataSource = mdvLanguages(Index)
            .Columns("TTB_KEY").Caption = ""
            .Columns("TTB_NAME").Caption = ""
            .DisplayMember = "TTB_KEY"
            .ValueMember = "TTB_KEY"
            .Splits(0).DisplayColumns("TTB_KEY").AutoSize()
            .Splits(0).DisplayColumns("TTB_NAME").AutoSize()
            .DropDownWidth = .Splits(0).DisplayColumns("TTB_KEY").Width + .Splits(0).DisplayColumns("TTB_NAME").Width + .VScrollBar.Width
        End With
    End Sub

    ''' <summary>
    ''' Lists currencies for this company with its own currency ahead of the rest, optionally headed
    ''' by a blank "no specific currency" row.
    ''' </summary>
    Private Sub CurrencyCode(ByVal Index As Integer, ByRef cbo As C1.Win.C1List.C1Combo, ByVal AnyCurrency As Boolean)
        Dim strSQL As String = ""

        ' Moving the slot up by 2 caches the lists with and without the blank row separately; e.g.
        ' a ValueTo combo with AnyCurrency uses slot 1 + 2 = 3.
        If AnyCurrency Then
            Index = Index + 2
        End If

        If (mdvCurrencies(Index) Is Nothing) Then

            ' Leading literal row with symbol ' ', the translated text, and Sequ 0 so it sorts
            ' first.
            If AnyCurrency Then
                strSQL = "SELECT ' ' T55_SYMBOL, '" & QuoteSQL(LGS("LitNoSpecCurr", "No specific currency")) & "' T55_DESCRIPTION, 0 AS Sequ"
                ' On the HOST_HPUX host type a literal SELECT gets FROM DUAL, while other hosts
                ' run it with no FROM clause. The same test appears before every literal row in
                ' this class.
                If gApp.HostType = HostTypes.HOST_HPUX Then
                    strSQL = strSQL & " FROM DUAL"
                End If
                strSQL = strSQL & " UNION "
            End If

            ' The company's own currency symbol from COMPANY_MASTER_DATA, given an empty
            ' description and Sequ 1.
            strSQL = strSQL & "SELECT CURRENCY_SYMBOL T55_SYMBOL, '' T55_DESCRIPTION, 1 AS Sequ FROM FMAVIEW.COMPANY_MASTER_DATA where COMPANY_NUMBER = '" & QuoteSQL(Me.FMACompany) & "' UNION "
            ' Every other currency defined for the company, with Sequ 2. The NOT IN keeps the
            ' company currency out of this group, because UNION would not merge its two rows,
            ' which differ in description and Sequ.
            strSQL = strSQL & "SELECT RTRIM(T55_SYMBOL) T55_SYMBOL, T55_DESCRIPTION, 2 AS Sequ FROM FMAVIEW.T55_VIEW_ALL_CO WHERE T55_SYMBOL NOT IN (SELECT CURRENCY_SYMBOL FROM FMAVIEW.COMPANY_MASTER_DATA where COMPANY_NUMBER = '" & QuoteSQL(Me.FMACompany) & "') AND T55_CO = '" & QuoteSQL(Me.FMACompany) & "'"
            ' Sorting by Sequ first fixes the group order before the symbol order. Example: with
            ' company currency EUR and EUR, GBP and USD defined, the rows are ' ', EUR (no
            ' description), GBP, USD.
            strSQL = strSQL & " ORDER BY Sequ, T55_SYMBOL"

            mdvCurrencies(Index) = GetView(strSQL)
        End If

        With cbo
            .DataSource = mdvCurrencies(Index)
            .Columns("T55_SYMBOL").Caption = ""
            .Columns("T55_DESCRIPTION").Caption = ""
            .DisplayMember = "T55_SYMBOL"
            .ValueMember = "T55_SYMBOL"
            ' Sequ only orders the rows and is hidden from the drop-down.
            .Splits(0).DisplayColumns("Sequ").Visible = False
            .Splits(0).DisplayColumns("T55_SYMBOL").AutoSize()
            .Splits(0).DisplayColumns("T55_DESCRIPTION").AutoSize()
            .DropDownWidth = .Splits(0).DisplayColumns("T55_SYMBOL").Width + .Splits(0).DisplayColumns("T55_DESCRIPTION").Width + .VScrollBar.Width
        End With
    End Sub

    ''' <summary>
    ''' Report lines for this company with codes from '001' to '999', headed by a blank ' ' row
    ''' labelled "No Code" as an empty choice.
    ''' </summary>
    Private Sub RepLine(ByVal Index As Integer, ByRef cbo As C1.Win.C1List.C1Combo)
        Dim strSQL As String = ""

        If (mdvReportLines(Index) Is Nothing) Then
            ' The literal row carries a single space as its code and the translated text, quoted
            ' because a translation may contain apostrophes.
            strSQL = "SELECT ' ' T65_REPLINE, '" & QuoteSQL(LGS("LitNoCode", "No Code")) & "' T65_REPLINE_DESC" '"No Code"
            If gApp.HostType = HostTypes.HOST_HPUX Then
                strSQL = strSQL & " FROM DUAL"
            End If
            strSQL = strSQL & " UNION "
            ' BETWEEN compares text, so only codes ordering between '001' and '999' are kept. The
            ' final ORDER BY sorts the whole UNION, including the blank row.
            strSQL = strSQL & "SELECT RTRIM(T65_REPLINE) T65_REPLINE, T65_REPLINE_DESC FROM FMAVIEW.T65_VIEW_ALL_CO WHERE T65_CO = '" & QuoteSQL(Me.FMACompany) & "' AND T65_REPLINE BETWEEN '001' AND '999' ORDER BY T65_REPLINE"

            mdvReportLines(Index) = GetView(strSQL)
        End If

        With cbo
            .DataSource = mdvReportLines(Index)
            .Columns("T65_REPLINE").Caption = ""
            .Columns("T65_REPLINE_DESC").Caption = ""
            .DisplayMember = "T65_REPLINE"
            .ValueMember = "T65_REPLINE"
            .Splits(0).DisplayColumns("T65_REPLINE").AutoSize()
            .Splits(0).DisplayColumns("T65_REPLINE_DESC").AutoSize()
            .DropDownWidth = .Splits(0).DisplayColumns("T65_REPLINE").Width + .Splits(0).DisplayColumns("T65_REPLINE_DESC").Width + .VScrollBar.Width
        End With
    End Sub

    ''' <summary>
    ''' Budget numbers for this company, with the blank "No Code" row first. The same shape (literal
    ''' row, UNION, per-company rows, cached per slot) is shared by TaxType, PayTerCod, CreditType,
    ''' ReportingCode, AdminCode, SelectA, SelectB, BCU, BMU, AssetType and Location.
    ''' </summary>
    Private Sub BudgNum(ByVal Index As Integer, ByRef cbo As C1.Win.C1List.C1Combo)
        Dim strSQL As String = ""

        If (mdvBudgNum(Index) Is Nothing) Then
            strSQL = "SELECT ' ' T63_BUDGET_CODE, '" & QuoteSQL(LGS("LitNoCode", "No Code")) & "' T63_BUDGET_NUMBER_DESC" '"No Code"
            If gApp.HostType = HostTypes.HOST_HPUX Then
                strSQL = strSQL & " FROM DUAL"
            End If
            strSQL = strSQL & " UNION "
            strSQL = strSQL & "SELECT RTRIM(T63_BUDGET_CODE) T63_BUDGET_CODE, T63_BUDGET_NUMBER_DESC FROM FMAVIEW.T63_VIEW_ALL_CO WHERE T63_CO = '" & QuoteSQL(Me.FMACompany) & "' ORDER BY T63_BUDGET_CODE"

            mdvBudgNum(Index) = GetView(strSQL)
        End If

        With cbo
            .DataSource = mdvBudgNum(Index)
            .Columns("T63_BUDGET_CODE").Caption = ""
            .Columns("T63_BUDGET_NUMBER_DESC").Caption = ""
            .DisplayMember = "T63_BUDGET_CODE"
            .ValueMember = "T63_BUDGET_CODE"
            .Splits(0).DisplayColumns("T63_BUDGET_CODE").AutoSize()
            .Splits(0).DisplayColumns("T63_BUDGET_NUMBER_DESC").AutoSize()
            .DropDownWidth = .Splits(0).DisplayColumns("T63_BUDGET_CODE").Width + .Splits(0).DisplayColumns("T63_BUDGET_NUMBER_DESC").Width + .VScrollBar.Width
        End With
    End Sub

    ''' <summary>
    ''' Ledgers from T95_VIEW for this company, narrowed by account type: '1' for ddtLedgNumDeb and
    ''' '2' for ddtLedgNumCred.
    ''' </summary>
    Private Sub LedgNum(ByVal Index As Integer, ByRef cbo As C1.Win.C1List.C1Combo, ByVal DropType As clsWSOCombos.DropDownTypes)
        Dim strSQL As String = ""

        ' Credit ledgers move to slots 2 and 3, so they are cached apart from debit ledgers on the
        ' same slot.
        If DropType = DropDownTypes.ddtLedgNumCred Then
            Index = Index + 2
        End If

        If (mdvLedgNum(Index) Is Nothing) Then
            strSQL = "SELECT RTRIM(T95_LEDGER) T95_LEDGER, T95_TITLE FROM FMAVIEW.T95_VIEW WHERE T95_CO = '" & QuoteSQL(Me.FMACompany) & "'"
            ' Any other DropType adds no account-type condition; GetCombo calls this method only
            ' with the two ledger types.
            If DropType = DropDownTypes.ddtLedgNumDeb Then
                strSQL = strSQL & " AND T95_ACCOUNT_TYPE = '1'"
            ElseIf DropType = DropDownTypes.ddtLedgNumCred Then
                strSQL = strSQL & " AND T95_ACCOUNT_TYPE = '2'"
            End If
            strSQL = strSQL & " ORDER BY T95_LEDGER"

            mdvLedgNum(Index) = GetView(SQLSpecificDB(strSQL))
        End If

        With cbo
            .DataSource = mdvLedgNum(Index)
            .Columns("T95_LEDGER").Caption = ""
            .Columns("T95_TITLE").Caption = ""
            .DisplayMember = "T95_LEDGER"
            .ValueMember = "T95_LEDGER"
            .Splits(0).DisplayColumns("T95_LEDGER").AutoSize()
            .Splits(0).DisplayColumns("T95_TITLE").AutoSize()
            .DropDownWidth = .Splits(0).DisplayColumns("T95_LEDGER").Width + .Splits(0).DisplayColumns("T95_TITLE").Width + .VScrollBar.Width
        End With
    End Sub

    ''' <summary>
    ''' Tax types for this company, in the same shape as BudgNum.
    ''' </summary>
    Private Sub TaxType(ByVal Index As Integer, ByRef cbo As C1.Win.C1List.C1Combo)
        Dim strSQL As String = ""

        If (mdvTaxTypes(Index) Is Nothing) Then
            strSQL = "SELECT ' ' T91_TAX_TYPE, '" & QuoteSQL(LGS("LitNoCode", "No Code")) & "' T91_TAX_TYPE_NAME" '"No Code"
            If gApp.HostType = HostTypes.HOST_HPUX Then
                strSQL = strSQL & " FROM DUAL"
            End If
            strSQL = strSQL & " UNION "
            strSQL = strSQL & "SELECT RTRIM(T91_TAX_TYPE) T91_TAX_TYPE, T91_TAX_TYPE_NAME FROM FMAVIEW.T91_VIEW_ALL_CO WHERE T91_CO = '" & QuoteSQL(Me.FMACompany) & "' ORDER BY T91_TAX_TYPE"

            mdvTaxTypes(Index) = GetView(strSQL)
        End If

        With cbo
            .DataSource = mdvTaxTypes(Index)
            .Columns("T91_TAX_TYPE").Caption = ""
            .Columns("T91_TAX_TYPE_NAME").Caption = ""
            .DisplayMember = "T91_TAX_TYPE"
            .ValueMember = "T91_TAX_TYPE"
            .Splits(0).DisplayColumns("T91_TAX_TYPE").AutoSize()
            .Splits(0).DisplayColumns("T91_TAX_TYPE_NAME").AutoSize()
            .DropDownWidth = .Splits(0).DisplayColumns("T91_TAX_TYPE").Width + .Splits(0).DisplayColumns("T91_TAX_TYPE_NAME").Width + .VScrollBar.Width
        End With
    End Sub

    ''' <summary>
    ''' Payment terms codes for this company, in the same shape as BudgNum.
    ''' </summary>
    Private Sub PayTerCod(ByVal Index As Integer, ByRef cbo As C1.Win.C1List.C1Combo)
        Dim strSQL As String = ""

        If (mdvPayTerCod(Index) Is Nothing) Then
            strSQL = "SELECT ' ' T93_PAY_TERMS_CODE, '" & QuoteSQL(LGS("LitNoCode", "No Code")) & "' T93_PAY_TERMS_NAME" '"No Code"
            If gApp.HostType = HostTypes.HOST_HPUX Then
                strSQL = strSQL & " FROM DUAL"
            End If
            strSQL = strSQL & " UNION "
            strSQL = strSQL & "SELECT RTRIM(T93_PAY_TERMS_CODE) T93_PAY_TERMS_CODE, T93_PAY_TERMS_NAME FROM FMAVIEW.T93_VIEW_ALL_CO WHERE T93_CO = '" & QuoteSQL(Me.FMACompany) & "' ORDER BY T93_PAY_TERMS_CODE"

            mdvPayTerCod(Index) = GetView(strSQL)
        End If

        With cbo
            .DataSource = mdvPayTerCod(Index)
            .Columns("T93_PAY_TERMS_CODE").Caption = ""
            .Columns("T93_PAY_TERMS_NAME").Caption = ""
            .DisplayMember = "T93_PAY_TERMS_CODE"
            .ValueMember = "T93_PAY_TERMS_CODE"
            .Splits(0).DisplayColumns("T93_PAY_TERMS_CODE").AutoSize()
            .Splits(0).DisplayColumns("T93_PAY_TERMS_NAME").AutoSize()
            .DropDownWidth = .Splits(0).DisplayColumns("T93_PAY_TERMS_CODE").Width + .Splits(0).DisplayColumns("T93_PAY_TERMS_NAME").Width + .VScrollBar.Width
        End With
    End Sub

    ''' <summary>
    ''' Credit types for this company, in the same shape as BudgNum.
    ''' </summary>
    Private Sub CreditType(ByVal Index As Integer, ByRef cbo As C1.Win.C1List.C1Combo)
        Dim strSQL As String = ""

        If (mdvCredType(Index) Is Nothing) Then
            strSQL = "SELECT ' ' T51_CREDIT_TYPE, '" & QuoteSQL(LGS("LitNoCode", "No Code")) & "' T51_DESCRIPTION" '"No Code"
            If gApp.HostType = HostTypes.HOST_HPUX Then
                strSQL = strSQL & " FROM DUAL"
            End If
            strSQL = strSQL & " UNION "
            strSQL = strSQL & "SELECT RTRIM(T51_CREDIT_TYPE) T51_CREDIT_TYPE, T51_DESCRIPTION FROM FMAVIEW.T51_VIEW_ALL_CO WHERE T51_CO = '" & QuoteSQL(Me.FMACompany) & "' ORDER BY T51_CREDIT_TYPE"

            mdvCredType(Index) = GetView(strSQL)
        End If

        With cbo
            .DataSource = mdvCredType(Index)
            .Columns("T51_CREDIT_TYPE").Caption = ""
            .Splits(0).DisplayColumns("T51_CREDIT_TYPE").Width = 30
            .Columns("T51_DESCRIPTION").Caption = ""
            .DisplayMember = "T51_CREDIT_TYPE"
            .ValueMember = "T51_CREDIT_TYPE"
            .Splits(0).DisplayColumns("T51_CREDIT_TYPE").AutoSize()
            .Splits(0).DisplayColumns("T51_DESCRIPTION").AutoSize()
            .DropDownWidth = .Splits(0).DisplayColumns("T51_CREDIT_TYPE").Width + .Splits(0).DisplayColumns("T51_DESCRIPTION").Width + .VScrollBar.Width
        End With
    End Sub

    ''' <summary>
    ''' Reporting codes for this company, in the same shape as BudgNum.
    ''' </summary>
    Private Sub ReportingCode(ByVal Index As Integer, ByRef cbo As C1.Win.C1List.C1Combo)
        Dim strSQL As String = ""

        If (mdvRepCodes(Index) Is Nothing) Then
            strSQL = "SELECT ' ' T76_REPORTING_CODE, '" & QuoteSQL(LGS("LitNoCode", "No Code")) & "' T76_REPORTING_NAME" '"No Code"
            If gApp.HostType = HostTypes.HOST_HPUX Then
                strSQL = strSQL & " FROM DUAL"
            End If
            strSQL = strSQL & " UNION "
            strSQL = strSQL & "SELECT RTRIM(T76_REPORTING_CODE) T76_REPORTING_CODE, T76_REPORTING_NAME FROM FMAVIEW.T76_VIEW_ALL_CO WHERE T76_CO = '" & QuoteSQL(Me.FMACompany) & "' ORDER BY T76_REPORTING_CODE"

            mdvRepCodes(Index) = GetView(strSQL)
        End If

        With cbo
            .DataSource = mdvRepCodes(Index)
            .Columns("T76_REPORTING_CODE").Caption = ""
            .Columns("T76_REPORTING_NAME").Caption = ""
            .DisplayMember = "T76_REPORTING_CODE"
            .ValueMember = "T76_REPORTING_CODE"
            .Splits(0).DisplayColumns("T76_REPORTING_CODE").AutoSize()
            .Splits(0).DisplayColumns("T76_REPORTING_NAME").AutoSize()
            .DropDownWidth = .Splits(0).DisplayColumns("T76_REPORTING_CODE").Width + .Splits(0).DisplayColumns("T76_REPORTING_NAME").Width + .VScrollBar.Width
        End With
    End Sub

    ''' <summary>
    ''' Administration codes for this company, in the same shape as BudgNum.
    ''' </summary>
    Private Sub AdminCode(ByVal Index As Integer, ByRef cbo As C1.Win.C1List.C1Combo)
        Dim strSQL As String = ""

        If (mdvAdminCodes(Index) Is Nothing) Then
            strSQL = "SELECT ' ' T77_ADMINISTRATION_CODE, '" & QuoteSQL(LGS("LitNoCode", "No Code")) & "' T77_ADMINISTRATION_CODE_NAME" '"No Code"
            If gApp.HostType = HostTypes.HOST_HPUX Then
                strSQL = strSQL & " FROM DUAL"
            End If
            strSQL = strSQL & " UNION "
            strSQL = strSQL & "SELECT RTRIM(T77_ADMINISTRATION_CODE) T77_ADMINISTRATION_CODE, T77_ADMINISTRATION_CODE_NAME FROM FMAVIEW.T77_VIEW_ALL_CO WHERE T77_CO = '" & QuoteSQL(Me.FMACompany) & "' ORDER BY T77_ADMINISTRATION_CODE"

            mdvAdminCodes(Index) = GetView(strSQL)
        End If

        With cbo
            .DataSource = mdvAdminCodes(Index)
            .Columns("T77_ADMINISTRATION_CODE").Caption = ""
            .Columns("T77_ADMINISTRATION_CODE_NAME").Caption = ""
            .DisplayMember = "T77_ADMINISTRATION_CODE"
            .ValueMember = "T77_ADMINISTRATION_CODE"
            .Splits(0).DisplayColumns("T77_ADMINISTRATION_CODE").AutoSize()
            .Splits(0).DisplayColumns("T77_ADMINISTRATION_CODE_NAME").AutoSize()
            .DropDownWidth = .Splits(0).DisplayColumns("T77_ADMINISTRATION_CODE").Width + .Splits(0).DisplayColumns("T77_ADMINISTRATION_CODE_NAME").Width + .VScrollBar.Width
        End With
    End Sub

    ''' <summary>
    ''' Selector A codes for this company, in the same shape as BudgNum.
    ''' </summary>
    Private Sub SelectA(ByVal Index As Integer, ByRef cbo As C1.Win.C1List.C1Combo)
        Dim strSQL As String = ""

        If (mdvSelectorA(Index) Is Nothing) Then
            strSQL = "SELECT ' ' T52_SELECTOR_A_ID, '" & QuoteSQL(LGS("LitNoCode", "No Code")) & "' T52_SELECTOR_A_NAME" '"No Code"
            If gApp.HostType = HostTypes.HOST_HPUX Then
                strSQL = strSQL & " FROM DUAL"
            End If
            strSQL = strSQL & " UNION "
            strSQL = strSQL & "SELECT RTRIM(T52_SELECTOR_A_ID) T52_SELECTOR_A_ID, T52_SELECTOR_A_NAME FROM FMAVIEW.T52_VIEW_ALL_CO WHERE T52_CO = '" & QuoteSQL(Me.FMACompany) & "' ORDER BY T52_SELECTOR_A_ID"

            mdvSelectorA(Index) = GetView(strSQL)
        End If

        With cbo
            .DataSource = mdvSelectorA(Index)
            .DisplayMember = "T52_SELECTOR_A_ID"
            .ValueMember = "T52_SELECTOR_A_ID"
            .Columns("T52_SELECTOR_A_ID").Caption = ""
            .Columns("T52_SELECTOR_A_NAME").Caption = ""
            .Splits(0).DisplayColumns("T52_SELECTOR_A_ID").AutoSize()
            .Splits(0).DisplayColumns("T52_SELECTOR_A_NAME").AutoSize()
            .DropDownWidth = .Splits(0).DisplayColumns("T52_SELECTOR_A_ID").Width + .Splits(0).DisplayColumns("T52_SELECTOR_A_NAME").Width + .VScrollBar.Width
        End With
    End Sub

    ''' <summary>
    ''' Selector B codes for this company, in the same shape as BudgNum.
    ''' </summary>
    Private Sub SelectB(ByVal Index As Integer, ByRef cbo As C1.Win.C1List.C1Combo)
        Dim strSQL As String = ""

        If (mdvSelectorB(Index) Is Nothing) Then
            strSQL = "SELECT ' ' T53_SELECTOR_B_ID, '" & QuoteSQL(LGS("LitNoCode", "No Code")) & "' T53_SELECTOR_B_NAME" '"No Code"
            If gApp.HostType = HostTypes.HOST_HPUX Then
                strSQL = strSQL & " FROM DUAL"
            End If
            strSQL = strSQL & " UNION "
            strSQL = strSQL & "SELECT RTRIM(T53_SELECTOR_B_ID) T53_SELECTOR_B_ID, T53_SELECTOR_B_NAME FROM FMAVIEW.T53_VIEW_ALL_CO WHERE T53_CO = '" & QuoteSQL(Me.FMACompany) & "' ORDER BY T53_SELECTOR_B_ID"

            mdvSelectorB(Index) = GetView(strSQL)
        End If

        With cbo
            .DataSource = mdvSelectorB(Index)
            .DisplayMember = "T53_SELECTOR_B_ID"
            .ValueMember = "T53_SELECTOR_B_ID"
            .Columns("T53_SELECTOR_B_ID").Caption = ""
            .Columns("T53_SELECTOR_B_NAME").Caption = ""
            .Splits(0).DisplayColumns("T53_SELECTOR_B_ID").AutoSize()
            .Splits(0).DisplayColumns("T53_SELECTOR_B_NAME").AutoSize()
            .DropDownWidth = .Splits(0).DisplayColumns("T53_SELECTOR_B_ID").Width + .Splits(0).DisplayColumns("T53_SELECTOR_B_NAME").Width + .VScrollBar.Width
        End With
    End Sub

    ''' <summary>
    ''' T67 units for this company, in the same shape as BudgNum.
    ''' </summary>
    Private Sub BCU(ByVal Index As Integer, ByRef cbo As C1.Win.C1List.C1Combo)
        Dim strSQL As String = ""

        If (mdvBCU(Index) Is Nothing) Then
            strSQL = "SELECT ' ' T67_UNIT, '" & QuoteSQL(LGS("LitNoCode", "No Code")) & "' T67_UNIT_NAME" '"No Code"
            If gApp.HostType = HostTypes.HOST_HPUX Then
                strSQL = strSQL & " FROM DUAL"
            End If
            strSQL = strSQL & " UNION "
            strSQL = strSQL & "SELECT RTRIM(T67_UNIT) T67_UNIT, T67_UNIT_NAME FROM FMAVIEW.T67_VIEW_ALL_CO WHERE T67_CO = '" & QuoteSQL(Me.FMACompany) & "' ORDER BY T67_UNIT"

            mdvBCU(Index) = GetView(strSQL)
        End If

        With cbo
            .DataSource = mdvBCU(Index)
            .DisplayMember = "T67_UNIT"
            .ValueMember = "T67_UNIT"
            .Columns("T67_UNIT").Caption = ""
            .Columns("T67_UNIT_NAME").Caption = ""
            .Splits(0).DisplayColumns("T67_UNIT").AutoSize()
            .Splits(0).DisplayColumns("T67_UNIT_NAME").AutoSize()
            .DropDownWidth = .Splits(0).DisplayColumns("T67_UNIT").Width + .Splits(0).DisplayColumns("T67_UNIT_NAME").Width + .VScrollBar.Width
        End With
    End Sub

    ''' <summary>
    ''' T68 units for this company, in the same shape as BudgNum.
    ''' </summary>
    Private Sub BMU(ByVal Index As Integer, ByRef cbo As C1.Win.C1List.C1Combo)
        Dim strSQL As String = ""

        If (mdvBMU(Index) Is Nothing) Then
            strSQL = "SELECT ' ' T68_UNIT, '" & QuoteSQL(LGS("LitNoCode", "No Code")) & "' T68_UNIT_NAME" '"No Code"
            If gApp.HostType = HostTypes.HOST_HPUX Then
                strSQL = strSQL & " FROM DUAL"
            End If
            strSQL = strSQL & " UNION "
            strSQL = strSQL & "SELECT RTRIM(T68_UNIT) T68_UNIT, T68_UNIT_NAME FROM FMAVIEW.T68_VIEW_ALL_CO WHERE T68_CO = '" & QuoteSQL(Me.FMACompany) & "' ORDER BY T68_UNIT"

            mdvBMU(Index) = GetView(strSQL)
        End If

        With cbo
            .DataSource = mdvBMU(Index)
            .DisplayMember = "T68_UNIT"
            .ValueMember = "T68_UNIT"
            .Columns("T68_UNIT").Caption = ""
            .Columns("T68_UNIT_NAME").Caption = ""
            .Splits(0).DisplayColumns("T68_UNIT").AutoSize()
            .Splits(0).DisplayColumns("T68_UNIT_NAME").AutoSize()
            .DropDownWidth = .Splits(0).DisplayColumns("T68_UNIT").Width + .Splits(0).DisplayColumns("T68_UNIT_NAME").Width + .VScrollBar.Width
        End With
    End Sub

    ''' <summary>
    ''' Fixed asset ledgers for this company. Unlike most lists it has no blank "No Code" row, so
    ''' every entry is a real ledger.
    ''' </summary>
    Private Sub FALedger(ByVal Index As Integer, ByRef cbo As C1.Win.C1List.C1Combo)
        Dim strSQL As String = ""

        If (mdvFALedger(Index) Is Nothing) Then
            strSQL = strSQL & "SELECT RTRIM(TFA_ASSET_LEDGER) TFA_ASSET_LEDGER, TFA_DESC FROM FMAVIEW.TFA_VIEW_ALL_CO WHERE TFA_CO = '" & QuoteSQL(Me.FMACompany) & "' ORDER BY TFA_ASSET_LEDGER"

            mdvFALedger(Index) = GetView(strSQL)
        End If

        With cbo
            .DataSource = mdvFALedger(Index)
            .DisplayMember = "TFA_ASSET_LEDGER"
            .ValueMember = "TFA_ASSET_LEDGER"
            .Columns("TFA_ASSET_LEDGER").Caption = ""
            .Columns("TFA_DESC").Caption = ""
            .Splits(0).DisplayColumns("TFA_ASSET_LEDGER").AutoSize()
            .Splits(0).DisplayColumns("TFA_DESC").AutoSize()
            .DropDownWidth = .Splits(0).DisplayColumns("TFA_ASSET_LEDGER").Width + .Splits(0).DisplayColumns("TFA_DESC").Width + .VScrollBar.Width
        End With
    End Sub

    ''' <summary>
    ''' User codes and names from TT4_VIEW_ALL_CO, with no blank row; the columns are aliased CODE
    ''' and NAME for binding.
    ''' </summary>
    Private Sub Users(ByVal Index As Integer, ByRef cbo As C1.Win.C1List.C1Combo)
        Dim strSQL As String = ""

        If (mdvUsers(Index) Is Nothing) Then
            ' Sorting on RTRIM(TT4_P1) orders by the trimmed code, the same value the combo
            ' returns.
            strSQL = strSQL & "SELECT RTRIM(TT4_P1) as CODE, TT4_NAME as NAME FROM FMAVIEW.TT4_VIEW_ALL_CO WHERE TT4_CO = '" & QuoteSQL(Me.FMACompany) & "' ORDER BY RTRIM(TT4_P1)"

            mdvUsers(Index) = GetView(strSQL)
        End If

        With cbo
            .DataSource = mdvUsers(Index)
            .DisplayMember = "CODE"
            .ValueMember = "CODE"
            .Columns("CODE").Caption = ""
            .Columns("NAME").Caption = ""
            .Splits(0).DisplayColumns("CODE").AutoSize()
            .Splits(0).DisplayColumns("NAME").AutoSize()
            .DropDownWidth = .Splits(0).DisplayColumns("CODE").Width + .Splits(0).DisplayColumns("NAME").Width + .VScrollBar.Width
        End With
    End Sub

    ''' <summary>
    ''' Asset types for this company, in the same shape as BudgNum.
    ''' </summary>
    Private Sub AssetType(ByVal Index As Integer, ByRef cbo As C1.Win.C1List.C1Combo)
        Dim strSQL As String = ""

        If (mdvAssetType(Index) Is Nothing) Then
            strSQL = "SELECT ' ' TF2_ASSET_TYPE, '" & QuoteSQL(LGS("LitNoCode", "No Code")) & "' TF2_ASSET_TYPE_DESCRIPTION" '"No Code"
            If gApp.HostType = HostTypes.HOST_HPUX Then
                strSQL = strSQL & " FROM DUAL"
            End If
            strSQL = strSQL & " UNION "
            strSQL = strSQL & "SELECT RTRIM(TF2_ASSET_TYPE) TF2_ASSET_TYPE, TF2_ASSET_TYPE_DESCRIPTION FROM FMAVIEW.TF2_VIEW_ALL_CO WHERE TF2_CO = '" & QuoteSQL(Me.FMACompany) & "' ORDER BY TF2_ASSET_TYPE"

            mdvAssetType(Index) = GetView(strSQL)
        End If

        With cbo
            .DataSource = mdvAssetType(Index)
            .DisplayMember = "TF2_ASSET_TYPE"
            .ValueMember = "TF2_ASSET_TYPE"
            .Columns("TF2_ASSET_TYPE").Caption = ""
            .Columns("TF2_ASSET_TYPE_DESCRIPTION").Caption = ""
            .Splits(0).DisplayColumns("TF2_ASSET_TYPE").AutoSize()
            .Splits(0).DisplayColumns("TF2_ASSET_TYPE_DESCRIPTION").AutoSize()
            .DropDownWidth = .Splits(0).DisplayColumns("TF2_ASSET_TYPE").Width + .Splits(0).DisplayColumns("TF2_ASSET_TYPE_DESCRIPTION").Width + .VScrollBar.Width
        End With
    End Sub

    ''' <summary>
    ''' Asset locations for this company, in the same shape as BudgNum.
    ''' </summary>
    Private Sub Location(ByVal Index As Integer, ByRef cbo As C1.Win.C1List.C1Combo)
        Dim strSQL As String = ""

        If (mdvLocation(Index) Is Nothing) Then
            strSQL = "SELECT ' ' TF3_LOCATION, '" & QuoteSQL(LGS("LitNoCode", "No Code")) & "' TF3_LOCATION_DESCRIPTION" '"No Code"
            If gApp.HostType = HostTypes.HOST_HPUX Then
                strSQL = strSQL & " FROM DUAL"
            End If
            strSQL = strSQL & " UNION "
            strSQL = strSQL & "SELECT RTRIM(TF3_LOCATION) TF3_LOCATION, TF3_LOCATION_DESCRIPTION FROM FMAVIEW.TF3_VIEW_ALL_CO WHERE TF3_CO = '" & QuoteSQL(Me.FMACompany) & "' ORDER BY TF3_LOCATION"

            mdvLocation(Index) = GetView(strSQL)
        End If

        With cbo
            .DataSource = mdvLocation(Index)
            .DisplayMember = "TF3_LOCATION"
            .ValueMember = "TF3_LOCATION"
            .Columns("TF3_LOCATION").Caption = ""
            .Columns("TF3_LOCATION_DESCRIPTION").Caption = ""
            .Splits(0).DisplayColumns("TF3_LOCATION").AutoSize()
            .Splits(0).DisplayColumns("TF3_LOCATION_DESCRIPTION").AutoSize()
            .DropDownWidth = .Splits(0).DisplayColumns("TF3_LOCATION").Width + .Splits(0).DisplayColumns("TF3_LOCATION_DESCRIPTION").Width + .VScrollBar.Width
        End With
    End Sub

    ''' <summary>
    ''' Offers the company's current year and the two before it as text values in a single BCUYear
    ''' column, with no description column.
    ''' </summary>
    Private Sub BCUYear(ByVal Index As Integer, ByRef cbo As C1.Win.C1List.C1Combo)
        Dim strSQL As String = ""
        Dim strThisYr As String = ""

        If (mdvBCUYear(Index) Is Nothing) Then
            ' Query for the company's current year in T94_VIEW.
            strSQL = "SELECT T94_THIS_YEAR FROM FMAVIEW.T94_VIEW WHERE T94_CO = '" & QuoteSQL(Me.FMACompany) & "' ORDER BY T94_THIS_YEAR"

            ' GetField returns the year as a string, which is used only if IsNumericTJ accepts it.
            strThisYr = GetField(strSQL)

            If IsNumericTJ(strThisYr) Then
                strSQL = "SELECT '" & strThisYr & "' BCUYear"
                If gApp.HostType = HostTypes.HOST_HPUX Then
                    strSQL = strSQL & " FROM DUAL"
                End If
                ' The string is converted with CDbl, reduced by one and stored back as text padded
                ' with zeros to the same width. Example: "7" gives rows '7', '6' and '5'.
                strThisYr = Format(CDbl(strThisYr) - 1, New String("0"c, Len(Trim(strThisYr))))
                strSQL = strSQL & " UNION SELECT '" & strThisYr & "' BCUYear"
                If gApp.HostType = HostTypes.HOST_HPUX Then
                    strSQL = strSQL & " FROM DUAL"
                End If
                strThisYr = Format(CDbl(strThisYr) - 1, New String("0"c, Len(Trim(strThisYr))))
                strSQL = strSQL & " UNION SELECT '" & strThisYr & "' BCUYear"
                If gApp.HostType = HostTypes.HOST_HPUX Then
                    strSQL = strSQL & " FROM DUAL"
                End If
                ' Orders the three literal rows descending as text, newest year first.
                strSQL = strSQL & " ORDER BY BCUYear DESC"
            Else
                ' A non-numeric year still yields one empty row, so the combo always has a BCUYear
                ' column to bind to.
                strSQL = "SELECT '' BCUYear"
                If gApp.HostType = HostTypes.HOST_HPUX Then
                    strSQL = strSQL & " FROM DUAL"
                End If
            End If

            mdvBCUYear(Index) = GetView(strSQL)
        End If

        With cbo
            .DataSource = mdvBCUYear(Index)
            .DisplayMember = "BCUYear"
            .ValueMember = "BCUYear"
        End With
    End Sub

    ''' <summary>
    ''' Lists the distinct two-character year codes for which balances or budgets exist for this
    ''' company, taken by position from packed keys in the EUROBS tables. Each DropType picks a
    ''' query and a cache slot IndexY. The query text is built on every call but run only when that
    ''' slot is empty.
    ''' </summary>
    Private Sub FinancialYear(ByVal Index As Integer, ByRef cbo As C1.Win.C1List.C1Combo, ByVal DropType As clsWSOCombos.DropDownTypes)
        Dim strSQL As String = ""
        Dim IndexY As Integer

        Select Case DropType
            Case DropDownTypes.ddtFYNomAccPerMvmt
                ' In BALNHD the company is characters 1 to 3 of BALAD_DBKEY and the year is
                ' characters 13 to 14. Only keys whose characters 15 to 18 are four blanks are
                ' kept.
                strSQL = "SELECT SUBSTR(A.BALAD_DBKEY, 13, 2) AS FINANCIAL_YEAR FROM " _
                        & "EUROBS.BALNHD A WHERE SUBSTR(A.BALAD_DBKEY, 1, 3) = '" _
                        & QuoteSQL(Me.FMACompany) & "' AND SUBSTR(A.BALAD_DBKEY, 15, 4) = '    ' GROUP " _
                        & "BY SUBSTR(A.BALAD_DBKEY, 13, 2) ORDER BY SUBSTR(A.BALAD_DBKEY, 13, 2)"
                IndexY = 0

            ' Same query text as ddtFYNomAccPerMvmt, but cached in its own slot 1.
            Case DropDownTypes.ddtFYNomAccCumulBal
                strSQL = "SELECT SUBSTR(A.BALAD_DBKEY, 13, 2) AS FINANCIAL_YEAR FROM " _
                        & "EUROBS.BALNHD A WHERE SUBSTR(A.BALAD_DBKEY, 1, 3) = '" _
                        & QuoteSQL(Me.FMACompany) & "' AND SUBSTR(A.BALAD_DBKEY, 15, 4) = '    ' GROUP BY " _
                        & "SUBSTR(A.BALAD_DBKEY, 13, 2) ORDER BY SUBSTR(A.BALAD_DBKEY, 13, 2)"
                IndexY = 1

            Case DropDownTypes.ddtFYACodeBal
                ' In BALNAD the first four key characters are the company followed by a type
                ' letter: A here, then C, B and P in the next three cases. The year sits at
                ' characters 26 to 27. Example: company "001" matches keys starting "001A".
                strSQL = "SELECT SUBSTR(A.BALNAD_DBKEY, 26, 2) AS FINANCIAL_YEAR FROM " _
                        & "EUROBS.BALNAD A WHERE SUBSTR(A.BALNAD_DBKEY, 1, 4) = '" _
                        & QuoteSQL(Me.FMACompany) & "A' GROUP BY SUBSTR(A.BALNAD_DBKEY, 26, 2) ORDER BY " _
                        & "SUBSTR(A.BALNAD_DBKEY, 26, 2)"
                IndexY = 2

            Case DropDownTypes.ddtFYCCBal
                strSQL = "SELECT SUBSTR(A.BALNAD_DBKEY, 26, 2) AS FINANCIAL_YEAR FROM " _
                        & "EUROBS.BALNAD A WHERE SUBSTR(A.BALNAD_DBKEY, 1, 4) = '" _
                        & QuoteSQL(Me.FMACompany) & "C' GROUP BY SUBSTR(A.BALNAD_DBKEY, 26, 2) ORDER BY " _
                        & "SUBSTR(A.BALNAD_DBKEY, 26, 2)"
                IndexY = 3

            Case DropDownTypes.ddtFYCCProjBal
                strSQL = "SELECT SUBSTR(A.BALNAD_DBKEY, 26, 2) AS FINANCIAL_YEAR FROM " _
                        & "EUROBS.BALNAD A WHERE SUBSTR(A.BALNAD_DBKEY, 1, 4) = '" _
                        & QuoteSQL(Me.FMACompany) & "B' GROUP BY SUBSTR(A.BALNAD_DBKEY, 26, 2) ORDER BY " _
                        & "SUBSTR(A.BALNAD_DBKEY, 26, 2)"
                IndexY = 4

            Case DropDownTypes.ddtFYProjBal
                strSQL = "SELECT SUBSTR(A.BALNAD_DBKEY, 26, 2) AS FINANCIAL_YEAR FROM " _
                        & "EUROBS.BALNAD A WHERE SUBSTR(A.BALNAD_DBKEY, 1, 4) = '" _
                        & QuoteSQL(Me.FMACompany) & "P' GROUP BY SUBSTR(A.BALNAD_DBKEY, 26, 2) ORDER BY " _
                        & "SUBSTR(A.BALNAD_DBKEY, 26, 2)"
                IndexY = 5


            ' For budgets the company is characters 2 to 4 of G03_DBKey, ACCOUNT_PLUS character 20
            ' must be '4', and the year is ACCOUNT_PLUS characters 10 to 11. A BETWEEN on
            ' characters 5 to 16 separates the three kinds; this case uses '000000000000' to
            ' '999999999999'.
            Case DropDownTypes.ddtFYACodeBud
                strSQL = "SELECT SUBSTR(ACCOUNT_PLUS, 10, 2) AS FINANCIAL_YEAR From " _
                            & "EUROBS.ESPG03B WHERE SUBSTR(G03_DBKey, 2, 3) = '" _
                            & QuoteSQL(Me.FMACompany) & "' AND SUBSTR(ACCOUNT_PLUS, 20, 1) = '4' AND " _
                            & "SUBSTR(G03_DBKEY, 5, 12) BETWEEN '000000000000' AND " _
                            & "'999999999999' GROUP BY SUBSTR(ACCOUNT_PLUS, 10, 2) ORDER BY " _
                            & "SUBSTR(ACCOUNT_PLUS, 10, 2)"
                IndexY = 6

            ' The range '       00000' to '       99999' keeps keys whose characters 5 to 16 begin
            ' with seven blanks; the project case uses five blanks with seven digit positions.
            Case DropDownTypes.ddtFYCCBud
                strSQL = "SELECT SUBSTR(ACCOUNT_PLUS, 10, 2) AS FINANCIAL_YEAR From " _
                            & "EUROBS.ESPG03B WHERE SUBSTR(G03_DBKey, 2, 3) = '" _
                            & QuoteSQL(Me.FMACompany) & "' AND SUBSTR(ACCOUNT_PLUS, 20, 1) = '4' AND " _
                            & "SUBSTR(G03_DBKEY, 5, 12) BETWEEN '       00000' AND " _
                            & "'       99999' GROUP BY SUBSTR(ACCOUNT_PLUS, 10, 2) ORDER BY " _
                            & "SUBSTR(ACCOUNT_PLUS, 10, 2)"
                IndexY = 7

            Case DropDownTypes.ddtFYProjBud
                strSQL = "SELECT SUBSTR(ACCOUNT_PLUS, 10, 2) AS FINANCIAL_YEAR From " _
                            & "EUROBS.ESPG03B WHERE SUBSTR(G03_DBKey, 2, 3) = '" _
                            & QuoteSQL(Me.FMACompany) & "' AND SUBSTR(ACCOUNT_PLUS, 20, 1) = '4' AND " _
                            & "SUBSTR(G03_DBKEY, 5, 12) BETWEEN '     0000000' AND " _
                            & "'     9999999' GROUP BY SUBSTR(ACCOUNT_PLUS, 10, 2) ORDER BY " _
                            & "SUBSTR(ACCOUNT_PLUS, 10, 2)"
                IndexY = 8

        End Select

        ' A ValueTo combo shifts to slots 10 to 18 and gets its own view of the same years.
        If Index = 1 Then IndexY = IndexY + 10

        ' An unlisted DropType would leave strSQL empty and IndexY 0; GetCombo passes only the
        ' nine year types.
        If (mdvFinYear(IndexY) Is Nothing) Then
            mdvFinYear(IndexY) = GetView(SQLSpecificDB(strSQL))
        End If

        With cbo
            .DataSource = mdvFinYear(IndexY)
            .DisplayMember = "FINANCIAL_YEAR"
            .ValueMember = "FINANCIAL_YEAR"
        End With
    End Sub

    ''' <summary>
    ''' Builds a two-column CODE/DESCRIPTION list for the fixed code tables, turning each code and
    ''' its text into a literal SELECT row joined with UNION. Unlike the lookup lists the result is
    ''' not cached but built again on every call.
    ''' </summary>
    Private Sub GetDesc(ByVal Index As Integer, ByRef cbo As C1.Win.C1List.C1Combo, ByVal DropType As clsWSOCombos.DropDownTypes)

        Dim strSQL As String = ""
        Dim strOMFlag As String = ""
        Dim dv As New DataView

        Select Case DropType

            ' Codes come from the loop counter; e.g. 1 gives " SELECT '1' CODE, 'Active'
            ' DESCRIPTION" with the translated text passed through QuoteSQL. Every row after the
            ' first is prefixed with UNION, tested by strSQL no longer being empty.
            Case DropDownTypes.ddtStatus
                For intLoop As Integer = 1 To 3
                    If Not (strSQL.Length = 0) Then
                        strSQL = strSQL & " UNION "
                    End If

                    strSQL = strSQL & " SELECT '" & intLoop & "' CODE, '" _
                            & QuoteSQL(StatusDesc(CStr(intLoop))) & "' DESCRIPTION"
                    If gApp.HostType = HostTypes.HOST_HPUX Then
                        strSQL = strSQL & " FROM DUAL"
                    End If
                Next intLoop

            Case DropDownTypes.ddtDepnMeth
                For intLoop As Integer = 0 To 6
                    If Not (strSQL.Length = 0) Then
                        strSQL = strSQL & " UNION "
                    End If

                    strSQL = strSQL & " SELECT '" & intLoop & "' CODE, '" _
                            & QuoteSQL(DepnMethDesc(CStr(intLoop))) & "' DESCRIPTION"
                    If gApp.HostType = HostTypes.HOST_HPUX Then
                        strSQL = strSQL & " FROM DUAL"
                    End If
                Next intLoop

            ' Building this list calls PayMethDesc for codes 1 to 3, which may query T73_VIEW and
            ' fills the strPayMeth cache.
            Case DropDownTypes.ddtPayMeth
                For intLoop As Integer = 1 To 5
                    If Not (strSQL.Length = 0) Then
                        strSQL = strSQL & " UNION "
                    End If

                    strSQL = strSQL & " SELECT '" & intLoop & "' CODE, '" _
                            & QuoteSQL(PayMethDesc(CStr(intLoop))) & "' DESCRIPTION"
                    If gApp.HostType = HostTypes.HOST_HPUX Then
                        strSQL = strSQL & " FROM DUAL"
                    End If
                Next intLoop

            ' The first row is written without an emptiness check, so the rows after it add UNION
            ' unconditionally: ' ', then "1" to "5", then "N".
            Case DropDownTypes.ddtRevKey
                strSQL = strSQL & " SELECT ' ' CODE, '" & QuoteSQL(RevKey(" ")) & "' DESCRIPTION"
                If gApp.HostType = HostTypes.HOST_HPUX Then
                    strSQL = strSQL & " FROM DUAL"
                End If
                For intLoop As Integer = 1 To 5
                    strSQL = strSQL & " UNION SELECT '" & intLoop & "' CODE, '" _
                            & QuoteSQL(RevKey(CStr(intLoop))) & "' DESCRIPTION"
                    If gApp.HostType = HostTypes.HOST_HPUX Then
                        strSQL = strSQL & " FROM DUAL"
                    End If
                Next intLoop

                strSQL = strSQL & " UNION SELECT 'N' CODE, '" & QuoteSQL(RevKey("N")) & "' DESCRIPTION"
                If gApp.HostType = HostTypes.HOST_HPUX Then
                    strSQL = strSQL & " FROM DUAL"
                End If

            ' strOMFlag serves as the current code for every fixed list from here on, and each
            ' loop maps its counter to a code through a Select Case.
            Case DropDownTypes.ddtOMFlag
                For intLoop As Integer = 1 To 2
                    Select Case intLoop
                        Case 1
                            strOMFlag = "N"
                        Case 2
                            strOMFlag = "P"
                    End Select
                    If Not (strSQL.Length = 0) Then
                        strSQL = strSQL & " UNION "
                    End If

                    strSQL = strSQL & " SELECT '" & strOMFlag & "' CODE, '" _
                            & QuoteSQL(OMFlagDesc(strOMFlag)) & "' DESCRIPTION"
                    If gApp.HostType = HostTypes.HOST_HPUX Then
                        strSQL = strSQL & " FROM DUAL"
                    End If
                Next intLoop

            ' Thirteen codes are offered in this order, with texts from AnalyRuleDesc.
            Case DropDownTypes.ddtAnalRule
                For intLoop As Integer = 1 To 13
                    Select Case intLoop
                        Case 1
                            strOMFlag = "-"
                        Case 2
                            strOMFlag = "3"
                        Case 3
                            strOMFlag = "5"
                        Case 4
                            strOMFlag = "A"
                        Case 5
                            strOMFlag = "B"
                        Case 6
                            strOMFlag = "C"
                        Case 7
                            strOMFlag = "E"
                        Case 8
                            strOMFlag = "F"
                        Case 9
                            strOMFlag = "P"
                        Case 10
                            strOMFlag = "a"
                        Case 11
                            strOMFlag = "b"
                        Case 12
                            strOMFlag = "c"
                        Case 13
                            strOMFlag = "p"
                    End Select
                    If Not (strSQL.Length = 0) Then
                        strSQL = strSQL & " UNION "
                    End If

                    strSQL = strSQL & " SELECT '" & strOMFlag & "' CODE, '" _
                            & QuoteSQL(AnalyRuleDesc(strOMFlag)) & "' DESCRIPTION"
                    If gApp.HostType = HostTypes.HOST_HPUX Then
                        strSQL = strSQL & " FROM DUAL"
                    End If
                Next intLoop

            Case DropDownTypes.ddtAnalType
                For intLoop As Integer = 1 To 7
                    Select Case intLoop
                        Case 1
                            strOMFlag = " "
                        Case 2
                            strOMFlag = "C"
                        Case 3
                            strOMFlag = "c"
                        Case 4
                            strOMFlag = "P"
                        Case 5
                            strOMFlag = "p"
                        Case 6
                            strOMFlag = "B"
                        Case 7
                            strOMFlag = "b"
                    End Select
                    If Not (strSQL.Length = 0) Then
                        strSQL = strSQL & " UNION "
                    End If

                    strSQL = strSQL & " SELECT '" & strOMFlag & "' CODE, '" _
                            & QuoteSQL(AnalType(strOMFlag)) & "' DESCRIPTION"
                    If gApp.HostType = HostTypes.HOST_HPUX Then
                        strSQL = strSQL & " FROM DUAL"
                    End If
                Next intLoop

            ' Eight codes, of which X, Y and Z carry an empty description from YearEndExcType.
            Case DropDownTypes.ddtYearEndExcType
                For intLoop As Integer = 1 To 8
                    Select Case intLoop
                        Case 1
                            strOMFlag = " "
                        Case 2
                            strOMFlag = "P"
                        Case 3
                            strOMFlag = "C"
                        Case 4
                            strOMFlag = "B"
                        Case 5
                            strOMFlag = "A"
                        Case 6
                            strOMFlag = "X"
                        Case 7
                            strOMFlag = "Y"
                        Case 8
                            strOMFlag = "Z"
                    End Select

                    If Not (strSQL.Length = 0) Then
                        strSQL = strSQL & " UNION "
                    End If

                    strSQL = strSQL & " SELECT '" & strOMFlag & "' CODE, '" _
                            & QuoteSQL(YearEndExcType(strOMFlag)) & "' DESCRIPTION"

                    If gApp.HostType = HostTypes.HOST_HPUX Then
                        strSQL = strSQL & " FROM DUAL"
                    End If
                Next intLoop

        End Select
        ' GetDesc is called only for the eight fixed-list types, so strSQL always holds at least
        ' one row here.
        dv = GetView(strSQL)

        With cbo
            .DataSource = dv
            .DisplayMember = "CODE"
            .ValueMember = "CODE"
            .Columns("CODE").Caption = ""
            .Columns("DESCRIPTION").Caption = ""
            .Splits(0).DisplayColumns("CODE").AutoSize()
            .Splits(0).DisplayColumns("DESCRIPTION").AutoSize()
            .DropDownWidth = .Splits(0).DisplayColumns("CODE").Width + .Splits(0).DisplayColumns("DESCRIPTION").Width + .VScrollBar.Width
        End With
    End Sub

    ''' <summary>
    ''' Single entry point for filling a combo: it picks the slot from the combo name, dispatches on
    ''' DropDown, then clears the selection. Parent is used only for ddtNone. A DropDown value not
    ''' listed binds nothing but still clears the selection.
    ''' </summary>
    Public Sub GetCombo(ByRef cbo As C1.Win.C1List.C1Combo, ByVal DropDown As Integer, Optional ByVal Parent As ucFMAWSO = Nothing)
        Dim intValue As Integer = 0

        ' InStr here is a case-sensitive substring test, so any name containing "ValueTo" uses
        ' slot 1 and gets its own cached view.
        If InStr(cbo.Name, "ValueTo") > 0 Then
            intValue = 1
        End If

        ' Each case passes the slot on; year, ledger, country and currency types also pass the
        ' type or a flag, so one method can serve several lists.
        Select Case DropDown
            Case DropDownTypes.ddtCompany
                CompanyNumName(intValue, cbo)

            Case DropDownTypes.ddtCountry
                CountryCode(intValue, cbo)

            Case DropDownTypes.ddtLanguage
                LanguageCode(intValue, cbo)

            Case DropDownTypes.ddtVATCountry
                CountryCode(intValue, cbo, True)

            Case DropDownTypes.ddtCurrency
                CurrencyCode(intValue, cbo, False)

            Case DropDownTypes.ddtAnyCurrency
                CurrencyCode(intValue, cbo, True)

            Case DropDownTypes.ddtRepLine
                RepLine(intValue, cbo)

            Case DropDownTypes.ddtBudgNum
                BudgNum(intValue, cbo)

            Case DropDownTypes.ddtFYNomAccPerMvmt, DropDownTypes.ddtFYNomAccCumulBal, _
                 DropDownTypes.ddtFYACodeBal, DropDownTypes.ddtFYCCBal, _
                 DropDownTypes.ddtFYCCProjBal, DropDownTypes.ddtFYProjBal, _
                 DropDownTypes.ddtFYACodeBud, DropDownTypes.ddtFYCCBud, _
                 DropDownTypes.ddtFYProjBud
                FinancialYear(intValue, cbo, DropDown)

            Case DropDownTypes.ddtLedgNumDeb
                LedgNum(intValue, cbo, DropDownTypes.ddtLedgNumDeb)

            Case DropDownTypes.ddtLedgNumCred
                LedgNum(intValue, cbo, DropDownTypes.ddtLedgNumCred)

            Case DropDownTypes.ddtTaxType
                TaxType(intValue, cbo)

            Case DropDownTypes.ddtPayTerCod
                PayTerCod(intValue, cbo)

            Case DropDownTypes.ddtCreditType
                CreditType(intValue, cbo)

            Case DropDownTypes.ddtRepCode
                ReportingCode(intValue, cbo)

            Case DropDownTypes.ddtAdminCode
                AdminCode(intValue, cbo)

            Case DropDownTypes.ddtSelectA
                SelectA(intValue, cbo)

            Case DropDownTypes.ddtSelectB
                SelectB(intValue, cbo)

            Case DropDownTypes.ddtBCU
                BCU(intValue, cbo)

            Case DropDownTypes.ddtBMU
                BMU(intValue, cbo)

            Case DropDownTypes.ddtBCUYear
                BCUYear(intValue, cbo)

            Case DropDownTypes.ddtFALedger
                FALedger(intValue, cbo)

            Case DropDownTypes.ddtAssetType
                AssetType(intValue, cbo)

            Case DropDownTypes.ddtLocation
                Location(intValue, cbo)

            Case DropDownTypes.ddtUserId
                Users(intValue, cbo)

            ' Fixed code lists, built fresh by GetDesc on every call.
            Case DropDownTypes.ddtDepnMeth, DropDownTypes.ddtStatus, _
                 DropDownTypes.ddtPayMeth, DropDownTypes.ddtRevKey, _
                 DropDownTypes.ddtOMFlag, DropDownTypes.ddtAnalRule, _
                 DropDownTypes.ddtAnalType, DropDownTypes.ddtYearEndExcType
                GetDesc(intValue, cbo, DropDown)

            ' Lists the parent's items; Parent must be passed for this type, because DataItems
            ' reads its mItems.
            Case DropDownTypes.ddtNone
                DataItems(cbo, Parent)
        End Select

        ' Runs for every DropDown value, so a freshly filled combo starts with no row chosen.
        cbo.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' Builds an ITEM/FIELD list from Parent.mItems: row 0 with empty text, then one row per item
    ''' from index 1. The item number is returned as the value and its Text is shown. Like GetDesc,
    ''' the list is rebuilt on each call.
    ''' </summary>
    Private Sub DataItems(ByRef cbo As C1.Win.C1List.C1Combo, ByVal Parent As ucFMAWSO)
        Dim strSQL As String
        Dim intLoop As Integer

        strSQL = "SELECT 0 AS ITEM, '' AS FIELD"
        If gApp.HostType = HostTypes.HOST_HPUX Then
            strSQL = strSQL & " FROM DUAL"
        End If

        ' Index 0 of mItems is skipped and row 0 is the empty choice instead; e.g. three items
        ' give rows 0 to 3, and if UBound is 0 only the empty row is produced.
        For intLoop = 1 To UBound(Parent.mItems)
            strSQL = strSQL & " UNION SELECT " & intLoop & " AS ITEM, '" & QuoteSQL(Parent.mItems(intLoop).Text) & "' AS FIELD"
            If gApp.HostType = HostTypes.HOST_HPUX Then
                strSQL = strSQL & " FROM DUAL"
            End If
        Next intLoop

        With cbo
            .DataSource = GetView(strSQL)
            .DisplayMember = "FIELD"
            ' The combo shows the item text but returns its number, and ITEM is hidden from the
            ' drop-down.
            .ValueMember = "ITEM"
            .Splits(0).DisplayColumns("ITEM").Visible = False
            .Splits(0).DisplayColumns("FIELD").AutoSize()
            .DropDownWidth = .Splits(0).DisplayColumns("FIELD").Width + .VScrollBar.Width
        End With
    End Sub

    ''' <summary>
    ''' The company passed here scopes every query of this instance; it is copied into
    ''' mstrFMACompany once and not changed afterwards.
    ''' </summary>
    Public Sub New(ByRef FMACompany As String)
        MyBase.New()
        mstrFMACompany = FMACompany
    End Sub
End Class
