Module modFMASalesInvCachedData
    ''' <summary>
    ''' Each cached view stays Nothing until its loader first runs, and RefreshAllDataViews uses
    ''' that Nothing to decide which views to reload.
    ''' </summary>
    Private mdvFMASharedTables As DataView = Nothing
    Private mdvVoucherTypes As DataView = Nothing
    Private mdvVoucherNoControl As DataView = Nothing
    Private mdvControls As DataView = Nothing
    ''' <summary>
    ''' The two lists built from language strings (this one and mdvControlPaymentTermsDDList) do not
    ''' depend on the company, and RefreshAllDataViews never reloads them.
    ''' </summary>
    Private mdvInvDocLanguages As DataView = Nothing
    Private mdvFMATaxTypes As DataView = Nothing
    Private mdvControlPaymentTermsDDList As DataView = Nothing
    Private mdvFMABookText As DataView = Nothing
    Private mdvFMAFixedAssetLedgers As DataView = Nothing
    Private mdvFMACurrenciesDD As DataView = Nothing
    Private mdvFMACurrencies As DataView = Nothing
    Private mdvFMAExchangeRates As DataView = Nothing
    Private mdvFMAHomeCompany As DataView = Nothing
    Private mdvFMANominalNames As DataView = Nothing
    Private mdvInvRVRules As DataView = Nothing
    Private mdvFMAContacts As DataView = Nothing
    Private mdvFMAPaymentTerms As DataView = Nothing
    Private mdvNarratives As DataView = Nothing

    ''' <summary>
    ''' Holds the company the cached views were loaded for. It is empty until FMACompany is first
    ''' read.
    ''' </summary>
    Private mstrFMACompany As String = ""
    ''' <summary>
    ''' Reloads only the views that have already been loaded, so views nobody has asked for stay
    ''' unloaded. It is called from FMACompany when the company changes, and each loader's Refresh
    ''' flag forces a requery.
    ''' </summary>
    Public Sub RefreshAllDataViews()
        ' The shared-tables view goes first because the later loaders resolve their source company
        ' through GetSharedCompany, which reads this cached view without refreshing it.
        If Not mdvFMASharedTables Is Nothing Then
            GetFMASharedTablesDataView(True)
        End If

        If Not mdvVoucherTypes Is Nothing Then
            VoucherTypesDataView(True)
        End If

        If Not mdvVoucherNoControl Is Nothing Then
            VoucherNoControlDataView(True)
        End If

        If Not mdvControls Is Nothing Then
            ControlsDataView(True)
        End If

        If Not mdvFMATaxTypes Is Nothing Then
            FMATaxTypes(True)
        End If

        If Not mdvFMABookText Is Nothing Then
            FMABookText(True)
        End If

        If Not mdvFMAFixedAssetLedgers Is Nothing Then
            FMAFixedAssetLedgers(True)
        End If

        If Not mdvFMAHomeCompany Is Nothing Then
            FMAHomeCompany(True)
        End If

        If Not mdvFMACurrenciesDD Is Nothing Then
            FMACurrenciesDD(True)
        End If

        If Not mdvFMACurrencies Is Nothing Then
            FMACurrencies(True)
        End If

        If Not mdvFMAExchangeRates Is Nothing Then
            FMAExchangeRates(True)
        End If

        If Not mdvFMANominalNames Is Nothing Then
            FMANominalNames(True)
        End If

        If Not mdvInvRVRules Is Nothing Then
            InvRVRules(True)
        End If

        If Not mdvFMAContacts Is Nothing Then
            FMAContacts(True)
        End If

        If Not mdvFMAPaymentTerms Is Nothing Then
            FMAPaymentTerms(True)
        End If

        If Not mdvNarratives Is Nothing Then
            Narratives(True)
        End If
    End Sub

    ''' <summary>
    ''' Every loader reads this property while building its SQL, so a company change is caught on
    ''' the next load of any view. When a change is seen, all loaded views are reloaded before the
    ''' caller's own query runs.
    ''' </summary>
    Private ReadOnly Property FMACompany() As String
        Get
            Dim strCompany As String = FMAClient_Interface.GetFMACompanyForFMAFunction("BSINVH")

            ' The first read only records the company, so it does not trigger a refresh of views
            ' that are still empty.
            If mstrFMACompany.Length = 0 Then
                mstrFMACompany = strCompany
            End If

            ' The new value is stored before RefreshAllDataViews is called. The loaders it calls
            ' read this property again, and they then see no difference, which stops the property
            ' from calling itself without end.
            If Not strCompany.Equals(mstrFMACompany) Then
                mstrFMACompany = strCompany
                RefreshAllDataViews()
            End If

            Return mstrFMACompany
        End Get
    End Property

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a '...' SQL literal, for example
    ''' O'Neil becomes O''Neil.
    ''' </summary>
    Private Function QuoteSQL(ByVal Value As String) As String
        Return Replace(Value, "'", "''")
    End Function

    ''' <summary>
    ''' Walks every row index of the underlying table and every String column. Each non-null value
    ''' is replaced by GetCharTrans(value, False). Columns of other types and DBNull cells are left
    ''' unchanged.
    ''' </summary>
    Friend Sub ApplyCharTranslateToDataview(ByRef dv As DataView)
        Dim intRow As Integer
        Dim intCol As Integer
        For intRow = 0 To dv.Table.Rows.Count - 1
            For intCol = 0 To dv.Table.Columns.Count - 1
                If dv.Table.Columns(intCol).DataType.ToString.Equals("System.String") Then
                    If Not IsDBNull(dv(intRow)(intCol)) Then
                        dv(intRow)(intCol) = GetCharTrans(dv(intRow)(intCol), False)
                    End If
                End If
            Next
        Next
    End Sub

    Friend Function GetSharedCompany(ByVal TableId As String, Optional ByVal CurrentCompany As String = "") As String
        ' Parameters
        '   TableId                 Table Id of Shared ESPPAR table
        '   CurrentCompany          If the table Id is for the current company then return this value
        '                           as there would be no entry in the shared table setup

        ' Returns
        '   Company ID              If found in Shared table setup, else the passed value
        '                           of CurrentCompany

        Dim dv As DataView = GetFMASharedTablesDataView()
        ' TableId is put into the filter as it is, without QuoteSQL.
        dv.RowFilter = "FMA_TABLE_ID = '" & TableId & "'"
        ' Only a single match counts. With no rows, or with more than one row for the id, the
        ' passed CurrentCompany is returned, which is an empty string when the caller omits it.
        If dv.Count = 1 Then
            Return dv(0)("FMA_COMPANY")
        Else
            Return CurrentCompany
        End If
    End Function

    Friend Function GetFMASharedTablesDataView(Optional ByVal Refresh As Boolean = False) As DataView
        If mdvFMASharedTables Is Nothing Or Refresh Then

            Dim strSQL As String
            ' Selects the rows keyed '0' + company + 'T1'. For company ABC the pattern is
            ' '0ABCT1%'. Key characters 9-10 become the table id, and the first three data
            ' characters, right-trimmed, become the company that owns that table.
            strSQL = "Select Substr(PAR_DBKEY, 9, 2) as FMA_TABLE_ID, RTrim(Substr(PAR_DATA, 1, 3)) as FMA_COMPANY" _
                & " From EUROBS.ESPPAR" _
                & " Where PAR_DBKEY Like '0" & QuoteSQL(FMACompany) & "T1%' "
            mdvFMASharedTables = GetView(SQLSpecificDB(strSQL))
        End If
        Return mdvFMASharedTables
    End Function
    Friend Function VoucherTypesDataView(Optional ByVal Refresh As Boolean = False) As DataView
        If mdvVoucherTypes Is Nothing Or Refresh Then
            Dim strSQL As String
            ' T71_CO is always the current company as a literal, even when the rows are read under
            ' the shared company returned by GetSharedCompany("71"). Every other column is cut
            ' from fixed positions in PAR_DATA.
            strSQL = "Select '" & QuoteSQL(FMACompany) & "' AS T71_CO, Substr(PAR_DBKEY,9,2) AS T71_VOUCHER_GROUP, Substr(PAR_DATA,1,20) AS T71_VOUCHER_DESC, Substr(PAR_DATA,22,3) AS MENU_KEY, Substr(PAR_DATA,26,3) AS T71_USAGE_CODE, Substr(PAR_DATA,30,1) AS BATCH_TOTALS_REQD, Substr(PAR_DATA,31,1) AS VOUCHER_CONTROL, Substr(PAR_DATA,33,2) AS Text_Key, Substr(PAR_DATA,36,2) AS TAX_TYPE, Substr(PAR_DATA,39,2) AS CURRENCY_CODE, Substr(PAR_DATA,42,1) AS Extra_REF, Substr(PAR_DATA,44,1) AS SIGN, Substr(PAR_DATA,46,2) AS REF_VOU_GRP, Substr(PAR_DATA,49,1) AS Match_Flag, Substr(PAR_DATA,50,3) AS CONTRA, Substr(PAR_DATA,54,1) AS AUTO_LINE, Substr(PAR_DATA,56,7) AS Auto_Account, Substr(PAR_DATA,64,2) AS SECURITY, Substr(PAR_DATA, 67, 3) As MENU" _
                & " From EUROBS.ESPPAR" _
                & " Where PAR_DBKEY Like '0" & QuoteSQL(GetSharedCompany("71", FMACompany)) & "71%'"

            mdvVoucherTypes = GetView(SQLSpecificDB(strSQL))
            ApplyCharTranslateToDataview(mdvVoucherTypes)
        End If
        Return mdvVoucherTypes
    End Function
    Friend Function VoucherNoControlDataView(Optional ByVal Refresh As Boolean = False) As DataView
        If mdvVoucherNoControl Is Nothing Or Refresh Then
            Dim strSQL As String
            ' Uses the same key scheme as the voucher types, with table id 72 and its shared
            ' company. T72_CO is again the current company literal.
            strSQL = "Select '" & QuoteSQL(FMACompany) & "' AS T72_CO, SUBSTR(PAR_DBKEY,9,2) AS T72_KEY, SUBSTR(PAR_DATA,1,6) AS T72_VNC, SUBSTR(PAR_DATA,10,6) AS T72_HIGHEST, SUBSTR(PAR_DATA,22,3) AS T72_BNR_THIS, SUBSTR(PAR_DATA,31,3) AS T72_BNR_LAST" _
                & " From EUROBS.ESPPAR" _
                & " Where PAR_DBKEY Like '0" & QuoteSQL(GetSharedCompany("72", FMACompany)) & "72%'"

            mdvVoucherNoControl = GetView(SQLSpecificDB(strSQL))
            ApplyCharTranslateToDataview(mdvVoucherNoControl)
        End If
        Return mdvVoucherNoControl
    End Function
    Friend Function ControlsDataView(Optional ByVal Refresh As Boolean = False) As DataView
        If mdvControls Is Nothing Or Refresh Then
            Dim strSQL As String
            ' This query goes to GetView directly, unlike the ESPPAR queries, which pass through
            ' SQLSpecificDB first.
            strSQL = "Select * From FMA_INV.CONTROL Where COMPANY = '" & QuoteSQL(FMACompany) & "'"
            mdvControls = GetView(strSQL)
            ApplyCharTranslateToDataview(mdvControls)
        End If
        Return mdvControls
    End Function
    ''' <summary>
    ''' Built once from language strings and not tied to the company, so the company-change refresh
    ''' leaves it as it is.
    ''' </summary>
    Friend Function InvDocLanguageDataView() As DataView
        If mdvInvDocLanguages Is Nothing Then
            Dim dt As New DataTable
            dt.Columns.Add("CODE")
            dt.Columns.Add("NAME")

            Dim intCount As Integer = 0
            ' Keys run litInvLang00, litInvLang01 and so on, formatted as two-digit numbers.
            Dim strLang As String = LGS("litInvLang" & intCount.ToString("D2"))
            ' Stops at the first key whose text is empty or contains MISSING. If 00 and 01 resolve
            ' and 02 comes back empty, the list holds codes 0 and 1. CODE is the loop counter,
            ' stored as text because the columns have no type.
            While Not (strLang.Length = 0 Or strLang.Contains("MISSING"))
                dt.Rows.Add({intCount, strLang})
                intCount += 1
                strLang = LGS("litInvLang" & intCount.ToString("D2"))
            End While

            mdvInvDocLanguages = dt.DefaultView
        End If

        Return mdvInvDocLanguages
    End Function
    ''' <summary>
    ''' A fixed two-row list with code 0 for our text and code 1 for the due date. The labels come
    ''' from LGS, with the literal passed as a second argument.
    ''' </summary>
    Friend Function ControlPaymentTermsDDList() As DataView
        If mdvControlPaymentTermsDDList Is Nothing Then
            Dim dt As New DataTable
            dt.Columns.Add("CODE")
            dt.Columns.Add("NAME")
            dt.Rows.Add({0, LGS("litInvOurText", "Our Text")})
            dt.Rows.Add({1, LGS("litDueDate", "Due Date")})

            mdvControlPaymentTermsDDList = dt.DefaultView
        End If

        Return mdvControlPaymentTermsDDList
    End Function
    Friend Function FMAPaymentTerms(Optional ByVal Refresh As Boolean = False) As DataView
        If mdvFMAPaymentTerms Is Nothing Or Refresh Then
            Dim strSQL As String
            ' The code comes from key characters 8-10, trimmed. FMA_D1_DISCOUNT is NULL when its
            ' four characters are blank; otherwise the value is divided by 100, so 0250 becomes
            ' 2.50.
            strSQL = "Select LTrim(RTRIM(Substr(PAR_DBKEY, 8, 3))) as FMA_PAY_TERMS_CODE, RTRIM(LTRIM(Substr(PAR_DATA, 22, 3))) as FMA_PAY_TERMS_DAYS, SUBSTR(PAR_DATA,1,20) FMA_PAY_TERMS_NAME, Substr(PAR_DATA, 26, 1) as FMA_PAY_TERMS_MONTHS, SUBSTR(PAR_DATA,32,3) as FMA_D1_DAYS, SUBSTR(PAR_DATA,36,1) as FMA_D1_METHOD, CASE SUBSTR(PAR_DATA,38,4) WHEN ' ' THEN NULL WHEN '    ' THEN NULL ELSE CAST(SUBSTR(PAR_DATA,38,4)/100 AS NUMERIC(4,2)) END as FMA_D1_DISCOUNT" _
                & " From EUROBS.ESPPAR" _
                & " Where PAR_DBKEY Like '0" & QuoteSQL(GetSharedCompany("93", FMACompany)) & "93%'"

            mdvFMAPaymentTerms = GetView(SQLSpecificDB(strSQL))
            ApplyCharTranslateToDataview(mdvFMAPaymentTerms)
        End If
        Return mdvFMAPaymentTerms
    End Function
    Friend Function FMATaxTypes(Optional ByVal Refresh As Boolean = False) As DataView
        If mdvFMATaxTypes Is Nothing Or Refresh Then
            Dim strSQL As String
            ' Keeps only tax types of the current company that are Net, have a non-blank sales
            ' field and have a usage other than N. TAX_RATE is the stored percent divided by 1000,
            ' so 17500 becomes 17.5. TAX_DISPLAY is the code and the name joined by a space.
            strSQL = "Select T91_TAX_TYPE as TAX_CODE, T91_TAX_TYPE_NAME as TAX_NAME, CAST(T91_TAX_PERCENT AS NUMERIC(7,2)) / 1000 as TAX_RATE, T91_USAGE, T91_TAX_TYPE || ' ' || T91_TAX_TYPE_NAME as TAX_DISPLAY" _
                & " From FMAVIEW.T91_VIEW_ALL_CO" _
                & " Where T91_SALES <> '       ' And T91_USAGE <> 'N' And T91_GROSS = 'Net' And T91_CO = '" & QuoteSQL(FMACompany) & "'"

            mdvFMATaxTypes = GetView(SQLSpecificDB(strSQL))

            ApplyCharTranslateToDataview(mdvFMATaxTypes)
        End If
        ' ToTable builds a new table on each call, so callers can filter or sort the returned view
        ' without changing the cached one or each other's copies.
        Return mdvFMATaxTypes.ToTable.DefaultView
    End Function
    Friend Function InvRVRules(Optional ByVal Refresh As Boolean = False) As DataView
        If mdvInvRVRules Is Nothing Or Refresh Then
            Dim strSQL As String
            strSQL = "Select * From FMA_INV.RECURRING_VOUCHER_RULES Where COMPANY = '" & QuoteSQL(FMACompany) & "'"

            mdvInvRVRules = GetView(SQLSpecificDB(strSQL))

            ApplyCharTranslateToDataview(mdvInvRVRules)
        End If
        ' Returns a fresh copy for the same reason as FMATaxTypes, so the cached rules are never
        ' filtered by callers.
        Return mdvInvRVRules.ToTable.DefaultView
    End Function
    Friend Function FMABookText(Optional ByVal Refresh As Boolean = False) As DataView
        If mdvFMABookText Is Nothing Or Refresh Then
            Dim strSQL As String
            ' Key characters 9-10 give the text key, and the first 34 data characters, trimmed,
            ' give the text. The source company comes from GetSharedCompany with table id 92.
            strSQL = "Select Substr(PAR_DBKEY,9,2) AS DBKey, RTRIM(LTRIM(Substr(PAR_DATA, 1, 34))) As Text" _
                & " From EUROBS.ESPPAR" _
                & " Where PAR_DBKEY Like '0" & QuoteSQL(GetSharedCompany("92", FMACompany)) & "92%'"

            mdvFMABookText = GetView(SQLSpecificDB(strSQL))

            ApplyCharTranslateToDataview(mdvFMABookText)
        End If
        Return mdvFMABookText
    End Function
    Friend Function FMAFixedAssetLedgers(Optional ByVal Refresh As Boolean = False) As DataView
        If mdvFMAFixedAssetLedgers Is Nothing Or Refresh Then
            Dim strSQL As String
            ' The ledger code comes from key characters 8-10. This view is not passed through
            ' ApplyCharTranslateToDataview.
            strSQL = "Select SUBSTR(PAR_DBKEY,8,3) AS TFA_ASSET_LEDGER, SUBSTR(PAR_DATA,50,20) AS TFA_DESC, Substr(Par_Data,1,7) AS TFA_Contra, Substr(Par_Data,9,7) AS TFA_Control" _
                & " From EUROBS.ESPPAR" _
                & " Where PAR_DBKEY Like '0" & QuoteSQL(GetSharedCompany("FA", FMACompany)) & "FA%'"

            mdvFMAFixedAssetLedgers = GetView(SQLSpecificDB(strSQL))
        End If
        Return mdvFMAFixedAssetLedgers
    End Function
    Friend Function FMACurrenciesDD(Optional ByVal Refresh As Boolean = False) As DataView
        If mdvFMACurrenciesDD Is Nothing Or Refresh Then
            Dim strSQL As String
            ' The first row has a NULL currency and uses the home company's currency for both its
            ' name and its description. It needs at least one FMAHomeCompany row, because the code
            ' indexes row 0 directly.
            strSQL = "SELECT NULL AS FMA_CURRENCY, '" & QuoteSQL(FMAHomeCompany(False)(0)("FMA_CO_CURRENCY").ToString) & "' AS FMA_CURRENCY_NAME, '" & QuoteSQL(FMAHomeCompany(False)(0)("FMA_CO_CURRENCY").ToString) & "' AS DESCRIPTION"
            ' A SELECT without a table needs FROM DUAL on databases other than SQL Server.
            If Not DBIsSQLServer() Then
                strSQL &= " FROM DUAL"
            End If
            ' The remaining rows come from the shared currency table (55), with descriptions such
            ' as EUR - Euro. UNION also removes duplicate rows.
            strSQL &= " UNION" _
                & " SELECT SUBSTR(PAR_DBKEY, 8, 3) as FMA_CURRENCY, RTRIM(LTRIM(Substr(PAR_DATA,1,24))) as FMA_CURRENCY_NAME, Substr(PAR_DBKEY, 8, 3) || ' - ' || RTRIM(LTRIM(Substr(PAR_DATA,1,24))) as DESCRIPTION" _
                & " From EUROBS.ESPPAR" _
                & " Where PAR_DBKEY Like '0" & QuoteSQL(GetSharedCompany("55", FMACompany)) & "55%'"

            mdvFMACurrenciesDD = GetView(SQLSpecificDB(strSQL))

            ApplyCharTranslateToDataview(mdvFMACurrenciesDD)

            ' A DataView sort places DBNull before any value, so the home-currency row with its
            ' NULL code is listed first.
            mdvFMACurrenciesDD.Sort = "FMA_CURRENCY ASC"


        End If
        Return mdvFMACurrenciesDD
    End Function
    Friend Function FMACurrencies(Optional ByVal Refresh As Boolean = False) As DataView
        If mdvFMACurrencies Is Nothing Or Refresh Then
            Dim strSQL As String
            ' Reads the same table-55 rows as FMACurrenciesDD, adding the code at data characters
            ' 65-66 and the single-character conversion factor at character 26.
            strSQL = "Select Substr(PAR_DBKEY, 8, 3) as FMA_CURRENCY, RTRIM(LTRIM(Substr(PAR_DATA,1,24))) as FMA_CURRENCY_NAME, RTRIM(LTRIM(Substr(PAR_DATA, 65, 2))) as FMA_CURRENCY_CODE, Substr(PAR_DATA, 26, 1) as FMA_CURRENCY_CONV_FACTOR" _
                & " From EUROBS.ESPPAR" _
                & " Where PAR_DBKEY Like '0" & QuoteSQL(GetSharedCompany("55", FMACompany)) & "55%'"

            mdvFMACurrencies = GetView(SQLSpecificDB(strSQL))

            ApplyCharTranslateToDataview(mdvFMACurrencies)

        End If
        Return mdvFMACurrencies
    End Function
    Friend Function FMAExchangeRates(Optional ByVal Refresh As Boolean = False) As DataView
        If mdvFMAExchangeRates Is Nothing Or Refresh Then
            Dim strSQL As String
            ' Rows are keyed '0' + the company shared for table 55 + '56'. Here the currency sits
            ' at key characters 7-9 and the entry code at 11-12. The rate and the start date are
            ' kept as trimmed text with no conversion.
            strSQL = "Select Substr(PAR_DBKEY, 7, 3) as FMA_CURRENCY, RTRIM(LTRIM(Substr(PAR_DATA, 1, 7))) as FMA_EXCHANGE_RATE, RTRIM(LTRIM(Substr(PAR_DATA, 10, 6))) as FMA_START_DATE, RTRIM(LTRIM(Substr(PAR_DBKEY, 11, 2))) as FMA_ENTRY_CODE" _
                & " From EUROBS.ESPPAR" _
                & " Where PAR_DBKEY Like '0" & QuoteSQL(GetSharedCompany("55", FMACompany)) & "56%'"

            mdvFMAExchangeRates = GetView(SQLSpecificDB(strSQL))

            ApplyCharTranslateToDataview(mdvFMAExchangeRates)

        End If
        Return mdvFMAExchangeRates
    End Function
    Friend Function FMAHomeCompany(Optional ByVal Refresh As Boolean = False) As DataView
        If mdvFMAHomeCompany Is Nothing Or Refresh Then
            Dim strSQL As String
            ' The pattern has no wildcard, so it matches only the single key '0' + company +
            ' '90000000'. The company is not resolved through GetSharedCompany. FMA_CO_CURRENCY is
            ' left-trimmed, while FMA_CO_CURRENCY_ALL keeps the raw three characters.
            strSQL = "Select LTRIM(Substr(PAR_DATA, 50, 3)) as FMA_CO_CURRENCY, Substr(PAR_DATA, 50, 3) as FMA_CO_CURRENCY_ALL, RTrim(Substr(PAR_DATA, 26, 1)) as FMA_CO_COMPLEX" _
                & " From EUROBS.ESPPAR" _
                & " Where PAR_DBKEY Like '0" & QuoteSQL(FMACompany) & "90000000'"

            mdvFMAHomeCompany = GetView(SQLSpecificDB(strSQL))

            ApplyCharTranslateToDataview(mdvFMAHomeCompany)
        End If
        Return mdvFMAHomeCompany
    End Function
    Friend Function FMAContacts(Optional ByVal Refresh As Boolean = False) As DataView
        If mdvFMAContacts Is Nothing Or Refresh Then
            Dim strSQL As String
            strSQL = "Select SUBSTR(PAR_DBKEY,9,2) AS CONTACT_CODE, LTRIM(RTRIM(SUBSTR(PAR_DATA,1,20))) AS CONTACT_NAME, LTRIM(RTRIM(SUBSTR(PAR_DATA, 22, 20))) As CONTACT_TEL" _
                & " From EUROBS.ESPPAR" _
                & " Where PAR_DBKEY Like '0" & QuoteSQL(GetSharedCompany("77", FMACompany)) & "77%'"

            mdvFMAContacts = GetView(SQLSpecificDB(strSQL))

            ApplyCharTranslateToDataview(mdvFMAContacts)
        End If
        Return mdvFMAContacts
    End Function
    Friend Function FMANominalNames(Optional ByVal Refresh As Boolean = False) As DataView
        If mdvFMANominalNames Is Nothing Or Refresh Then
            Dim strSQL As String
            ' Lists the company's nominal accounts whose key is the company, then the
            ' seven-character account, then 00. Each account is joined to its company's table-94
            ' row, where par key characters 2-4 equal nominal key characters 1-3. Accounts listed
            ' at data characters 6-12 of the company's table-95 rows are excluded.
            strSQL = "Select n.Account_Name as ACCOUNT_NAME, SUBSTR(N.G01_DBKey, 4, 7) as ACCOUNT, " _
                & "N.Status as STATUS, " _
                & "Case WHEN LTrim(RTrim(NVL(N.Analysis_Rule,''))) IS NULL " _
                & "THEN SUBSTR(A.par_data,15 + CAST(SUBSTR(n.g01_dbkey,5,1) AS INTEGER),1) " _
                & "WHEN LTrim(RTrim(NVL(N.Analysis_Rule,''))) = '' " _
                & "THEN SUBSTR(A.par_data,15 + CAST(SUBSTR(n.g01_dbkey,5,1) AS INTEGER),1) " _
                & "ELSE N.Analysis_Rule END as ANALYSIS_RULE, CASE SUBSTR(A.par_data,26 + CAST(SUBSTR(n.g01_dbkey,5,1) AS INTEGER),1) WHEN '3' THEN 'I' WHEN '6' THEN 'E' Else ' ' END as ACCOUNT_CLASS, NVL(n.Analysis_Type,' ') as ANALYSIS_TYPE, NVL(n.Analysis_Code, ' ') as ANALYSIS_CODE, " _
                & "n.CURRENCY_CODE FROM EUROBS.ESPG01N n JOIN EUROBS.ESPPAR A ON SUBSTR(a.PAR_DBKEY, 2, 3) = SUBSTR(N.g01_dbkey, 1, 3) " _
                & "WHERE G01_DBKey Like '" & QuoteSQL(FMACompany) & "_______00' " _
                & "And substr(a.par_dbkey,5,2) = '94' and not Substr(N.G01_DBKey, 4, 7) in" _
                & "(SELECT SUBSTR(PAR_DATA,6,7) From EUROBS.ESPPAR Where PAR_DBKEY like '0" & QuoteSQL(FMACompany) & "95%')"

            mdvFMANominalNames = GetView(SQLSpecificDB(strSQL))

            ApplyCharTranslateToDataview(mdvFMANominalNames)
        End If
        Return mdvFMANominalNames
    End Function
    Friend Function Narratives(Optional ByVal Refresh As Boolean = False) As DataView
        If mdvNarratives Is Nothing Or Refresh Then
            Dim strSQL As String
            ' Short codes are trimmed both in the result and in the ORDER BY, so the list order
            ' matches the trimmed values that callers see.
            strSQL = "SELECT LTRIM(RTRIM(SHORT_CODE)) AS SHORT_CODE, NARRATIVE, NARRATIVE_ID, ACCOUNT, BOOK_TEXT, COMPANY FROM FMA_INV.NARRATIVES Where COMPANY = '" & QuoteSQL(FMACompany) & "' ORDER BY LTRIM(RTRIM(SHORT_CODE)) ASC"

            mdvNarratives = GetView(SQLSpecificDB(strSQL))

            ApplyCharTranslateToDataview(mdvNarratives)
        End If
        Return mdvNarratives
    End Function
End Module
