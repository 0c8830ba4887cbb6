' Supplies lookup lists and single values for a purchase-ordering feature, plus helpers that fill,
' compare and lock form panels. Most query functions share one lazily created handler, mDB. Each
' call clears its parameters with ResetData, adds values with SetData in the order of the
' positional ? markers, then runs GetView or GetField. On failure it tags the exception's Data
' with its source, lets mDB add details and rethrows. Fennofen_SetControls stores each control's
' loaded value in its Tag so that Fennofen_DataChanged can compare against it, and
' GetFennofenStatus must run before GetStatus because it loads the status cache.
Imports System.Reflection
Imports ValmeLin
Module modFennofen

    ''' <summary>
    ''' Shared by every function that queries through it and created on first use by whichever runs
    ''' first. Its parameter state belongs to the current call only, so calls must not interleave.
    ''' </summary>
    Private mDB As clsFennofenDBHandler

    ''' <summary>
    ''' Cache of FENNOFEN.PO_STATUSES, loaded once by GetFennofenStatus and searched by GetStatus;
    ''' it stays Nothing until GetFennofenStatus has run.
    ''' </summary>
    Private mStatuses As DataView = Nothing

    ''' <summary>
    ''' These numbers are passed as STATUS query parameters, e.g. Active is sent as 1.
    ''' </summary>
    Enum FennofenStatuses
        stFENNOFENInactive = 0
        stFENNOFENActive = 1
    End Enum

    Enum FennofenFMAStatuses
        stFMAActive = 1
        stFMAClosed = 2
        stFMAInactive = 3
    End Enum

    ''' <summary>
    ''' Codes written straight into SQL by Fennofen_OrdersUnfulfilled and GetFennofenStatus and
    ''' looked up by STATUS_ID in the status cache. Order, line and matching codes sit in separate
    ''' ranges (tens, 200s, 300s), each with negative values alongside.
    ''' </summary>
    Enum PurchaseOrderStatuses

        posIncomplete = 0
        posDraft = 10
        posAborted = -10
        posUnauthorised = 20
        posDeclined = -20
        posUnfulfilled = 30
        posCancelled = -30
        posPartFulfilled = 40
        posFulfilled = 50

        'Line Statuses
        posLineAbandoned = -200
        posLineUnfulfilled = 200
        posLinePartFulfilled = 210
        posLineFulfilled = 220

        ' Matching Data
        posMatchingNotInvoiced = 300
        posMatchingPartInvoiced = 310
        posMatchingNA = 315
        posMatchingFullyInvoiced = 320
        posMatchingTerminated = -300


    End Enum

    Enum FennofenAddressTypes
        atCompany = 100
        atCompanyFMA = 110
        atSupplier = 200
        atSupplierFMA = 210
    End Enum

    ''' <summary>
    ''' itService takes 1 implicitly, matching CODE 1 in GetFennofenItemTypes.
    ''' </summary>
    Enum FennofenItemTypes
        itGoods = 0
        itService
    End Enum

    ''' <summary>
    ''' Members without values count on from the previous one: ntPOAuthorisation is 401,
    ''' ntPOFulfilment 402, ntPOInvoiceMatching 403 and ntPOProgress 404. The values 500, 510 and
    ''' 520 are repeated as literals in GetFennofenNotes.
    ''' </summary>
    Enum FennofenNoteTypes
        ntAddressSpecialInstructions = 100
        ntCompanySpecialInstructions = 200
        ntStandardNarrative = 300
        ntPOGeneral = 400
        ntPOAuthorisation
        ntPOFulfilment
        ntPOInvoiceMatching
        ntPOProgress
        ntSpecialAuthorisationCode_Supplier = 500
        ntSpecialAuthorisationCode_Controlling = 510
        ntSpecialAuthorisationCode_ExpenseType = 520
    End Enum

    Enum UpdateLogTypes
        ultNew = 10
        ultModified = 20
        ultDeleted = 30
    End Enum

    ''' <summary>
    ''' Implicit values 0 to 4 match the CODE rows built by GetFennofenLanguages.
    ''' </summary>
    Enum FMALanguages
        fmalangEnglish = 0
        fmalangGerman
        fmalangFrench
        fmalangAmerican
        fmalangDutch
    End Enum

    ''' <summary>
    ''' Values are 0, 1 and 2 implicitly; GetFMAUsers treats only cfomAdd differently.
    ''' </summary>
    Enum ContactFormOpenMode
        cfomAdd
        cfomEdit
        cfomEnquiry
    End Enum

    ''' <summary>
    ''' Current user; GetStatus reads its Language to choose a status name column, so it must be set
    ''' before status names are built.
    ''' </summary>
    Public FennofenUser As clsFennofenUser

    ''' <summary>
    ''' Doubles each single quote so text can sit inside a SQL string literal, e.g. O'Neil becomes
    ''' O''Neil; used for localised labels concatenated into queries.
    ''' </summary>
    Private Function SqlText(ByVal Value As String) As String

        Return Replace(Value, "'", "''")

    End Function

    ''' <summary>
    ''' Maps a table name to a fixed numeric id, case-insensitively via UCase, e.g. "purch_orders"
    ''' gives 14. A name not listed falls out of the Select and returns the Integer default 0, the
    ''' same as CONTROL.
    ''' </summary>
    Public Function DBTableId(ByVal TableName As String) As Integer

        Select Case UCase(TableName)

            Case "CONTROL"
                Return 0
            Case "ADDRESSES"
                Return 1
            Case "ADDRESS_DETAILS"
                Return 2
            Case "ADDRESS_DETAILS_FMA"
                Return 3
            Case "EXPENSE_TYPES"
                Return 4
            Case "EXPENSE_TYPE_NOMINALS"
                Return 5
            Case "NOTES"
                Return 6
            Case "SPECIAL_INSTRUCTIONS"
                Return 7
            Case "SUPPLIERS"
                Return 8
            Case "SUPPLIER_CONTACTS"
                Return 9
            Case "ITEMS"
                Return 10
            Case "ITEM_SUPPLIERS"
                Return 11
            Case "USERS"
                Return 12
            Case "BUYER_EXPENSE_TYPE_CC"
                Return 13
            Case "PURCH_ORDERS"
                Return 14
            Case "FMA_INVOICES"
                Return 15
            Case "FMA_INVOICES_PO_LINES"
                Return 16

        End Select

    End Function

    ''' <summary>
    ''' Reads the company's CONTROL row and collects the number n of each LEDGERn_SUPP column, for n
    ''' from 1 to 9, that equals 2. With SQL False the digits are simply joined, so ledgers 1 and 3
    ''' give "13". With SQL True they are comma-separated and wrapped for an IN clause, giving
    ''' "(1,3)". No row, or no ledger equal to 2, gives "" in both modes; only the first row is
    ''' read.
    ''' </summary>
    Public Function GetFennofenAccountLedgers(ByVal Company As String, Optional SQL As Boolean = False) As String

        If mDB Is Nothing Then mDB = New clsFennofenDBHandler

        Dim sSQL As String
        Dim dt As DataTable
        Dim i As Integer
        Dim sLedgers As String

        Try

            sLedgers = ""

            sSQL = "SELECT * FROM FENNOFEN.CONTROL WHERE COMPANY = ?"

            mDB.ResetData()

            mDB.SetData("@Company", Company)

            dt = mDB.GetView(sSQL).ToTable

            If dt.Rows.Count > 0 Then

                For i = 1 To 9
                    ' Column names are built from the loop counter, LEDGER1_SUPP through
                    ' LEDGER9_SUPP.
                    If dt.Rows(0).Item("LEDGER" & i & "_SUPP") = 2 Then
                        ' The comma goes in before every number but the first, and only in SQL
                        ' mode.
                        If SQL AndAlso sLedgers.Length > 0 Then sLedgers &= ","
                        sLedgers &= i
                    End If
                Next i

            End If

            dt = Nothing

            If SQL AndAlso sLedgers.Length > 0 Then sLedgers = "(" & sLedgers & ")"

            Return sLedgers

        Catch excep As Exception
            ' Tags the exception with this function's name and lets mDB add its details before
            ' rethrowing; every mDB query function repeats this pattern.
            excep.Data.Add("FENNOFEN_Source", "GetFennofenAccountLedgers")
            If mDB IsNot Nothing Then mDB.SetExData(excep, "FENNOFEN")
            Throw excep

        End Try

    End Function

    ''' <summary>
    ''' Lists active addresses of type atCompany as CODE/NAME pairs sorted by name. With IncAll, a
    ''' row with CODE 0 and the localised "[All]" text is unioned in before the outer sort. That row
    ''' therefore lands wherever its text sorts alphabetically.
    ''' </summary>
    Public Function GetFennofenAddresses(ByVal Company As String,
                                     Optional IncAll As Boolean = False) As DataView

        If mDB Is Nothing Then mDB = New clsFennofenDBHandler

        Dim sSQL As String

        Try

            sSQL = "SELECT CODE, NAME FROM (SELECT ADDRESS_ID as CODE, ADDRESS_NAME as NAME FROM FENNOFEN.ADDRESSES WHERE COMPANY = ? AND STATUS = ? AND TYPE = ?"

            If IncAll Then sSQL &= " UNION SELECT 0 as CODE,'" & SqlText(LGS("fennofenAll", "[All]")) & "' as NAME"

            sSQL &= ") fma ORDER BY NAME"

            mDB.ResetData()

            ' Values must follow the three ? markers in order: company, status, then type.
            mDB.SetData("@Company", Company)
            mDB.SetData("@Status", FennofenStatuses.stFENNOFENActive)
            mDB.SetData("@Type", FennofenAddressTypes.atCompany)

            Return mDB.GetView(sSQL)

        Catch excep As Exception
            excep.Data.Add("FENNOFEN_Source", "GetFennofenAddresses")
            If mDB IsNot Nothing Then mDB.SetExData(excep, "FENNOFEN")
            Throw excep

        End Try

    End Function

    Public Function GetFennofenCostCentres(ByVal Company As String) As DataView

        If mDB Is Nothing Then mDB = New clsFennofenDBHandler

        Dim sSQL As String

        Try

            ' COST_CENTRE is returned both as CODE and under its own name, alongside the title as
            ' NAME.
            sSQL = "SELECT COST_CENTRE as CODE, COST_CENTRE_TITLE as NAME, COST_CENTRE FROM FMAVIEW.COST_CENTRE_MASTER WHERE COMPANY_NUMBER = ? AND COST_CENTRE_STATUS = ? ORDER BY COST_CENTRE"

            mDB.ResetData()

            mDB.SetData("@Company", Company)
            mDB.SetData("@Status", FennofenStatuses.stFENNOFENActive)

            Return mDB.GetView(sSQL)

        Catch excep As Exception
            excep.Data.Add("FENNOFEN_Source", "GetFennofenCostCentres")
            If mDB IsNot Nothing Then mDB.SetExData(excep, "FENNOFEN")
            Throw excep

        End Try

    End Function

    ''' <summary>
    ''' Country list parsed from fixed positions of EUROBS.ESPPAR rows: key characters 9-10 give
    ''' CODE, data characters 1-32 the NAME and data character 36 FMA_EC_ADDRESS_FORMAT. Rows are
    ''' chosen by a key prefix of "0", then what FENNOFEN_GET_SHARED_CO returns for 'TA' and the
    ''' company, then "TA".
    ''' </summary>
    Public Function GetFennofenCountries(ByVal Company As String) As DataView

        If mDB Is Nothing Then mDB = New clsFennofenDBHandler

        Dim sSQL As String

        Try

            sSQL = "SELECT CODE, NAME, FMA_EC_ADDRESS_FORMAT FROM (SELECT RTRIM(Substring(PAR_DBKEY, 9, 2)) as CODE, RTrim(Substring(PAR_DATA, 1, 32)) As NAME, Substring(PAR_DATA,36,1) AS FMA_EC_ADDRESS_FORMAT FROM EUROBS.ESPPAR WHERE PAR_DBKEY Like '0' + FENNOFEN.FENNOFEN_GET_SHARED_CO('TA', ?) + 'TA%'"
            sSQL &= ") fma ORDER BY NAME"

            mDB.ResetData()

            mDB.SetData("@Company", Company)

            Return mDB.GetView(sSQL)

        Catch excep As Exception
            excep.Data.Add("FENNOFEN_Source", "GetFennofenCountries")
            If mDB IsNot Nothing Then mDB.SetExData(excep, "FENNOFEN")
            Throw excep

        End Try

    End Function

    ''' <summary>
    ''' Same fixed-position parsing as GetFennofenCountries under the '55' prefix: key characters
    ''' 8-10 as CODE, data 1-24 as NAME and data 65-66 as SHORT_CODE, sorted by CODE.
    ''' </summary>
    Public Function GetFennofenCurrencies(ByVal Company As String) As DataView

        If mDB Is Nothing Then mDB = New clsFennofenDBHandler

        Dim sSQL As String

        Try

            sSQL = "SELECT CODE, NAME, SHORT_CODE FROM (SELECT RTRIM(Substring(PAR_DBKEY, 8, 3)) as CODE, RTrim(Substring(PAR_DATA, 1, 24)) As NAME, RTrim(Substring(PAR_DATA, 65, 2)) As SHORT_CODE FROM EUROBS.ESPPAR WHERE PAR_DBKEY Like '0' + FENNOFEN.FENNOFEN_GET_SHARED_CO('55', ?) + '55%'"

            sSQL &= ") fma ORDER BY CODE"

            mDB.ResetData()

            mDB.SetData("@Company", Company)

            Return mDB.GetView(sSQL)

        Catch excep As Exception
            excep.Data.Add("FENNOFEN_Source", "GetFennofenCurrencies")
            If mDB IsNot Nothing Then mDB.SetExData(excep, "FENNOFEN")
            Throw excep

        End Try

    End Function

    ''' <summary>
    ''' Returns expense types that are either used on the company's purchase orders (OnOrdersOnly)
    ''' or active, in both cases limited to the company's own rows.
    ''' </summary>
    Public Function GetFennofenExpenseTypes(ByVal Company As String, Optional OnOrdersOnly As Boolean = False) As DataView

        If mDB Is Nothing Then mDB = New clsFennofenDBHandler

        Dim sSQL As String

        Try

            sSQL = "SELECT Expense_Type_Id as CODE, Expense_Type_Name as NAME FROM FENNOFEN.EXPENSE_TYPES"

            mDB.ResetData()

            ' Each branch adds one ? marker and its value. The shared AND COMPANY = ? clause
            ' follows, so its value is added after the branch to keep positional order; with
            ' OnOrdersOnly the company is passed twice.
            If OnOrdersOnly = True Then
                sSQL &= " WHERE Expense_Type_Id in (Select Expense_Type_Id From FENNOFEN.PURCH_ORDERS Where Company = ?)"
                mDB.SetData("@Company", Company)
            Else
                sSQL &= " WHERE Status = ?"
                mDB.SetData("@Status", FennofenStatuses.stFENNOFENActive)
            End If
            sSQL &= " AND COMPANY = ?
                        ORDER BY Expense_Type_Name"
            mDB.SetData("@Company2", Company)

            Return mDB.GetView(sSQL)

        Catch excep As Exception
            excep.Data.Add("FENNOFEN_Source", "GetFennofenExpenseTypes")
            If mDB IsNot Nothing Then mDB.SetExData(excep, "FENNOFEN")
            Throw excep

        End Try

    End Function

    Public Function GetFennofenItems(ByVal Company As String) As DataView

        If mDB Is Nothing Then mDB = New clsFennofenDBHandler

        Dim sSQL As String

        Try

            ' Only active items are listed, ordered by description.
            sSQL = "SELECT ITEM_ID as CODE, ITEM_DESC as NAME FROM FENNOFEN.ITEMS WHERE COMPANY = ? AND STATUS = ? ORDER BY ITEM_DESC"

            mDB.ResetData()

            mDB.SetData("@Company", Company)
            mDB.SetData("@Status", FennofenStatuses.stFENNOFENActive)

            Return mDB.GetView(sSQL)

        Catch excep As Exception
            excep.Data.Add("FENNOFEN_Source", "GetFennofenItems")
            If mDB IsNot Nothing Then mDB.SetExData(excep, "FENNOFEN")
            Throw excep

        End Try

    End Function

    ''' <summary>
    ''' Lists active notes of the given types, with the short code as CODE and the note text as
    ''' NAME. The types are joined into the IN list as numbers, e.g. ntPOGeneral and ntPOProgress
    ''' give "400,404". NOTE_TYPE_DESC carries a localised label only for types 500, 510 and 520 and
    ''' is NULL for every other type.
    ''' </summary>
    Public Function GetFennofenNotes(ByVal Company As String, ByVal ParamArray NoteTypes() As FennofenNoteTypes) As DataView

        If mDB Is Nothing Then mDB = New clsFennofenDBHandler

        Dim sSQL As String
        Dim NTList As New List(Of Integer)

        For Each NType As FennofenNoteTypes In NoteTypes
            NTList.Add(NType)
        Next

        Try

            ' Type numbers and labels are written into the SQL text, and only company and status
            ' go through parameters; the labels pass through SqlText for quoting.
            sSQL = "SELECT SHORT_CODE as CODE, NOTE as NAME, " &
                            "CASE NOTE_TYPE WHEN " & 500 & " THEN '" &
                                SqlText(LGS("fennofenSupplier", "Supplier")) & "' WHEN " & 510 & " THEN '" &
                                            SqlText(LGS("fennofenControlling", "Controlling")) & "' WHEN " & 520 & " THEN '" & SqlText(LGS("fennofenExpenseType", "Expense Type")) & "' ELSE NULL " &
                                             "END as NOTE_TYPE_DESC FROM FENNOFEN.NOTES WHERE COMPANY = ? " &
                                                " AND STATUS = ? AND NOTE_TYPE IN (" & String.Join(",", NTList) & ") ORDER BY SHORT_CODE"

            mDB.ResetData()

            mDB.SetData("@Company", Company)
            mDB.SetData("@Status", FennofenStatuses.stFENNOFENActive)

            Return mDB.GetView(sSQL)

        Catch excep As Exception
            excep.Data.Add("FENNOFEN_Source", "GetFennofenNotes")
            If mDB IsNot Nothing Then mDB.SetExData(excep, "FENNOFEN")
            Throw excep

        End Try

    End Function

    Public Function GetFennofenSubledgers(ByVal Company As String) As DataView

        If mDB Is Nothing Then mDB = New clsFennofenDBHandler

        Dim sSQL As String

        Try

            ' Returns single subledger characters (key character 10) from ESPPAR rows whose key
            ' characters 2-6 equal the shared company for '95' followed by "95", and whose data
            ' starts with '2'.
            sSQL = "SELECT SUBSTRING(PAR_DBKEY, 10, 1) As Subledger FROM EUROBS.ESPPAR WHERE SUBSTRING(PAR_DBKEY,2,5) = FENNOFEN.FENNOFEN_GET_SHARED_CO('95', ?) + '95' AND SUBSTRING(PAR_DATA,1,1) = '2'"

            mDB.ResetData()

            mDB.SetData("@Company", Company)

            Return mDB.GetView(sSQL)

        Catch excep As Exception
            excep.Data.Add("FENNOFEN_Source", "GetFennofenSubledgers")
            If mDB IsNot Nothing Then mDB.SetExData(excep, "FENNOFEN")
            Throw excep

        End Try

    End Function

    ''' <summary>
    ''' Lists suppliers as CODE/NAME plus CURRENCY_CODE. The account is shown as its first
    ''' character, a dot and the next six, e.g. 1234567 becomes 1.234567, the same shape
    ''' Fennofen_FormatAccount produces. ActiveOnly (default True) adds a status filter, with its
    ''' value set after the company.
    ''' </summary>
    Public Function GetFennofenSuppliers(ByVal Company As String, Optional ActiveOnly As Boolean = True) As DataView

        If mDB Is Nothing Then mDB = New clsFennofenDBHandler

        Dim sSQL As String

        Try

            sSQL = "SELECT SUPPLIER_ID as CODE, ACCOUNT_NAME as NAME, SUBSTRING(ACCOUNT, 1, 1) + '.' + SUBSTRING(ACCOUNT, 2, 6) as ACCOUNT, CURRENCY_CODE FROM FENNOFEN.V_SUPPLIERS WHERE COMPANY = ?"

            mDB.ResetData()

            mDB.SetData("@Company", Company)

            If ActiveOnly Then
                sSQL &= " And STATUS_FENNOFEN = ?"
                mDB.SetData("@Status", FennofenStatuses.stFENNOFENActive)
            End If

            sSQL &= " ORDER BY ACCOUNT_NAME"

            Return mDB.GetView(sSQL)

        Catch excep As Exception
            excep.Data.Add("FENNOFEN_Source", "GetFennofenSuppliers")
            If mDB IsNot Nothing Then mDB.SetExData(excep, "FENNOFEN")
            Throw excep

        End Try

    End Function

    ''' <summary>
    ''' Users are returned as CODE, with NAME formed from the full name followed by the login in
    ''' brackets. ActiveOnly adds a status parameter. BuyerOnly keeps only users with a PO_LIMIT and
    ''' adds no parameter.
    ''' </summary>
    Public Function GetFennofenUsers(ByVal Company As String, ActiveOnly As Boolean, Optional BuyerOnly As Boolean = False) As DataView

        If mDB Is Nothing Then mDB = New clsFennofenDBHandler

        Dim sSQL As String

        Try

            sSQL = "SELECT USER_ID as CODE, (FULL_NAME + ' (' + FENNOFEN_USER + ')') as NAME FROM FENNOFEN.V_USERS WHERE COMPANY = ?"

            mDB.ResetData()

            mDB.SetData("@Company", Company)

            If ActiveOnly Then
                sSQL &= " And STATUS = ?"
                mDB.SetData("@Status", FennofenStatuses.stFENNOFENActive)
            End If

            If BuyerOnly Then
                sSQL &= " And PO_LIMIT Is Not Null"
            End If

            sSQL &= " ORDER BY FULL_NAME"

            Return mDB.GetView(sSQL)

        Catch excep As Exception
            excep.Data.Add("FENNOFEN_Source", "GetFennofenUsers")
            If mDB IsNot Nothing Then mDB.SetExData(excep, "FENNOFEN")
            Throw excep

        End Try

    End Function

    Public Function GetFMAProjects(ByVal Company As String) As DataView

        If mDB Is Nothing Then mDB = New clsFennofenDBHandler

        Dim sSQL As String

        Try

            ' Only active projects for the company are listed, ordered by title.
            sSQL = "SELECT Project_Code as CODE, Project_Title as NAME, Project_Code FROM FMAView.Project_Master WHERE Company_Number = ? And PROJECT_STATUS = ? ORDER BY Project_Title"

            mDB.ResetData()

            mDB.SetData("@Company", Company)
            mDB.SetData("@Status", FennofenStatuses.stFENNOFENActive)

            Return mDB.GetView(sSQL)

        Catch excep As Exception
            excep.Data.Add("FENNOFEN_Source", "GetFennofenProjects")
            If mDB IsNot Nothing Then mDB.SetExData(excep, "FENNOFEN")
            Throw excep

        End Try

    End Function

    ''' <summary>
    ''' Lists FMA user codes (key characters 8-10) and names from ESPPAR rows under the 'T4' prefix.
    ''' In add mode, codes already linked through FMA_USER_ID to an active user of the company are
    ''' left out, so a new entry cannot pick one already taken. Edit and enquiry modes list them
    ''' all.
    ''' </summary>
    Public Function GetFMAUsers(ByVal Company As String, ByVal Mode As ContactFormOpenMode) As DataView

        If mDB Is Nothing Then mDB = New clsFennofenDBHandler

        Dim sSQL As String

        Try

            sSQL = "SELECT CODE, NAME FROM (SELECT RTRIM(Substring(PAR_DBKEY, 8, 3)) as CODE, RTrim(Substring(PAR_DATA, 1, 24)) As NAME FROM EUROBS.ESPPAR WHERE PAR_DBKEY Like '0' + FENNOFEN.FENNOFEN_GET_SHARED_CO('T4', ?) + 'T4%'"

            mDB.ResetData()

            ' The first ? is in the key prefix; the subquery's two markers come later, so their
            ' SetData calls follow.
            mDB.SetData("@CompanyT4", Company)

            If Mode = ContactFormOpenMode.cfomAdd Then
                sSQL &= " AND RTRIM(Substring(PAR_DBKEY, 8, 3)) NOT IN (Select RTRIM(FMA_USER_ID) From FENNOFEN.USERS Where Company = ? And Status = ? And FMA_USER_ID Is Not Null)"
                mDB.SetData("@Company", Company)
                mDB.SetData("@Status", FennofenStatuses.stFENNOFENActive)
            End If

            sSQL &= ") fma ORDER BY CODE"

            Return mDB.GetView(sSQL)

        Catch excep As Exception
            excep.Data.Add("FENNOFEN_Source", "GetFMAUsers")
            If mDB IsNot Nothing Then mDB.SetExData(excep, "FENNOFEN")
            Throw excep

        End Try

    End Function

    ''' <summary>
    ''' Reads the company currency from data characters 50-52 of the ESPPAR row keyed "0" + company
    ''' + "90000000", with leading spaces trimmed. The company is escaped and concatenated rather
    ''' than passed as a parameter. The query runs through modDatabase instead of mDB, with no error
    ''' tagging here.
    ''' </summary>
    Public Function GetFMACoCurrency(ByVal Company As String) As String

        Return modDatabase.GetField("Select LTRIM(Substring(PAR_DATA, 50, 3)) as FMA_CO_CURRENCY From EUROBS.ESPPAR Where PAR_DBKEY Like '0" & SqlText(Company) & "90000000'")

    End Function

    Public Function Fennofen_OrdersUnfulfilled(Company As String) As Boolean

        If mDB Is Nothing Then mDB = New clsFennofenDBHandler

        Dim sSQL As String

        Try

            ' The status codes are concatenated as numbers, giving PO_STATUS = 40 Or ... Or
            ' PO_STATUS = 0, so the result is True when any order is in Incomplete, Draft,
            ' Unauthorised, Unfulfilled or PartFulfilled status; only the company is a parameter.
            sSQL = "Select Count(Purch_Order_Id) From FENNOFEN.PURCH_ORDERS Where (PO_STATUS = " & PurchaseOrderStatuses.posPartFulfilled &
                    " Or PO_STATUS = " & PurchaseOrderStatuses.posUnfulfilled & " Or PO_STATUS = " & PurchaseOrderStatuses.posUnauthorised & " Or PO_STATUS = " & PurchaseOrderStatuses.posDraft & " Or PO_STATUS = " & PurchaseOrderStatuses.posIncomplete & ") And Company = ?"

            mDB.ResetData()
            mDB.SetData("@Company", Company)

            Return CNullLng(mDB.GetField(sSQL)) > 0

        Catch excep As Exception
            excep.Data.Add("FENNOFEN_Source", "Fennofen_OrdersUnfulfilled")
            If mDB IsNot Nothing Then mDB.SetExData(excep, "FENNOFEN")
            Throw excep

        End Try

    End Function

    ''' <summary>
    ''' Finds the latest period end on or before today from the company's '87' ESPPAR rows, whose
    ''' data starts with a ddmmyy date. A row qualifies if its two-digit year is below the current
    ''' one, or the same year with an earlier month, or the same month with a day up to today. Of
    ''' the qualifying rows, the one with the highest key is taken. CONVERT style 3 reads dd/mm/yy,
    ''' so data beginning 310324 becomes 31 March 2024. When nothing qualifies or the value is not a
    ''' date, the current date and time are returned.
    ''' </summary>
    Public Function Fennofen_LastPeriodEndDate(Company As String) As Date

        If mDB Is Nothing Then mDB = New clsFennofenDBHandler

        Dim sSQL As String
        Dim Result As Object

        Try

            ' Today's year, month and day are written into the SQL as numbers, the year cut to two
            ' digits, e.g. 2024 becomes 24.
            sSQL = "SELECT CONVERT(DateTime, SUBSTRING(PAR_DATA, 1, 2)+'/'+SUBSTRING(PAR_DATA, 3, 2)+'/'+SUBSTRING(PAR_DATA, 5, 2), 3) FROM " &
                                "(SELECT TOP 1 * FROM EUROBS.ESPPAR WHERE PAR_DBKEY Like '0' + FENNOFEN.FENNOFEN_GET_SHARED_CO('87', ?) + '87%' AND " &
                                "(SUBSTRING(PAR_DATA, 5, 2) < " & Microsoft.VisualBasic.Right(Year(Now()), 2) & " OR " &
                                "(SUBSTRING(PAR_DATA, 5, 2) = " & Microsoft.VisualBasic.Right(Year(Now()), 2) & " AND " &
                                 "SUBSTRING(PAR_DATA, 3, 2) < " & Month(Now()) & ") OR " &
                                "(SUBSTRING(PAR_DATA, 5, 2) = " & Microsoft.VisualBasic.Right(Year(Now()), 2) & " AND " &
                                 "SUBSTRING(PAR_DATA, 3, 2) = " & Month(Now()) & " AND SUBSTRING(PAR_DATA, 1, 2) <= " & Microsoft.VisualBasic.Day(Now()) & ")) " &
                            "Order by Par_DBKey Desc) dates"

            mDB.ResetData()

            mDB.SetData("@Company", Company)

            Result = mDB.GetField(sSQL)

            If IsDate(Result) Then
                Return CDate(Result)
            Else
                Return Now()
            End If

        Catch excep As Exception
            excep.Data.Add("FENNOFEN_Source", "Fennofen_LastPeriodEndDate")
            If mDB IsNot Nothing Then mDB.SetExData(excep, "FENNOFEN")
            Throw excep

        End Try

    End Function

    ''' <summary>
    ''' Returns one classification character for an account. The G01 key is company, account without
    ''' dots, then "00", so company 01 and account 1.234567 give 01123456700. The ESPPAR '94' row
    ''' sharing the first three key characters supplies PAR_DATA. The digit at key position 5 is
    ''' added to 26 to pick the character, here 2, so position 28. Accounts whose key characters
    ''' 4-10 appear at data positions 6-12 of the company's '95' rows give no row.
    ''' </summary>
    Public Function Fennofen_GetAccountClass(Company As String, Account As String) As String

        If mDB Is Nothing Then mDB = New clsFennofenDBHandler

        Dim sSQL As String

        Try

            sSQL = "SELECT Substring(A.par_data,26 + CAST(Substring(n.g01_dbkey,5,1) AS INTEGER),1) FROM EUROBS.ESPG01N n JOIN EUROBS.ESPPAR A ON " &
                   "Substring(a.PAR_DBKEY, 2, 3) = Substring(N.g01_dbkey, 1, 3) WHERE G01_DBKey = ? And " &
                   "Substring(a.par_dbkey,5,2) = '94' and not Substring(N.G01_DBKey, 4, 7) in(SELECT Substring(PAR_DATA,6,7) From " &
                   "EUROBS.ESPPAR Where PAR_DBKEY like ?)"

            mDB.ResetData()
            ' Values follow the two markers: the exact G01 key, then the LIKE pattern "0" +
            ' company + "95%".
            mDB.SetData("@DBKey", Company & Account.Replace(".", "") & "00")
            mDB.SetData("@Company", "0" & Company & "95%")

            Return CNullStr(mDB.GetField(sSQL))

        Catch excep As Exception
            excep.Data.Add("FENNOFEN_Source", "Fennofen_GetAccountClass")
            If mDB IsNot Nothing Then mDB.SetExData(excep, "FENNOFEN")
            Throw excep

        End Try

    End Function

    Public Function Fennofen_GetSupplier(Company As String, Account As String) As Integer

        If mDB Is Nothing Then mDB = New clsFennofenDBHandler

        Dim sSQL As String

        Try

            sSQL = "Select Supplier_Id From FENNOFEN.SUPPLIERS Where Company=? And Account=?"

            mDB.ResetData()
            mDB.SetData("@Company", Company)
            mDB.SetData("@Account", Account)

            ' Returns the Supplier_Id stored for this company and account, passed through
            ' CNullInt.
            Return CNullInt(mDB.GetField(sSQL))

        Catch excep As Exception
            excep.Data.Add("FENNOFEN_Source", "Fennofen_GetSupplier")
            If mDB IsNot Nothing Then mDB.SetExData(excep, "FENNOFEN")
            Throw excep

        End Try

    End Function

    Public Function Fennofen_IsSupplier(Company As String, Account As String) As Boolean

        If mDB Is Nothing Then mDB = New clsFennofenDBHandler

        Dim sSQL As String

        Try

            sSQL = "Select Count(*) From FENNOFEN.SUPPLIERS Where Company=? And Account=?"

            mDB.ResetData()
            mDB.SetData("@Company", Company)
            mDB.SetData("@Account", Account)

            ' True when at least one supplier row has this company and account; the count goes
            ' through CDbl before the comparison.
            Return CDbl(mDB.GetField(sSQL)) > 0

        Catch excep As Exception
            excep.Data.Add("FENNOFEN_Source", "Fennofen_IsSupplier")
            If mDB IsNot Nothing Then mDB.SetExData(excep, "FENNOFEN")
            Throw excep

        End Try

    End Function

    ''' <summary>
    ''' Fixed Goods/Services list whose codes 0 and 1 match FennofenItemTypes, built as a UNION of
    ''' localised literals and run through modDatabase.
    ''' </summary>
    Public Function GetFennofenItemTypes() As DataView

        Return modDatabase.GetView("SELECT 0 as CODE,'" & SqlText(LGS("litGoods", "Goods")) &
                                   "' as NAME UNION SELECT 1 as CODE,'" & SqlText(LGS("litServices", "Services")) &
                                   "' as NAME")

    End Function

    ''' <summary>
    ''' Language list whose codes 0-4 match FMALanguages, with names from resource keys lang00 to
    ''' lang04.
    ''' </summary>
    Public Function GetFennofenLanguages() As DataView

        Return modDatabase.GetView("SELECT 0 as CODE,'" & SqlText(LGS("lang00", "English")) & "' as NAME UNION SELECT 1 as CODE,'" &
                                    SqlText(LGS("lang01", "German")) & "' as NAME UNION SELECT 2 as CODE,'" &
                                    SqlText(LGS("lang02", "French")) & "' as NAME UNION SELECT 3 as CODE,'" &
                                    SqlText(LGS("lang03", "American")) & "' as NAME UNION SELECT 4 as CODE,'" &
                                    SqlText(LGS("lang04", "Dutch")) & "' as NAME")


    End Function

    ''' <summary>
    ''' Fixed filter choices for comparing invoiced amounts: code 0 is all, and codes 1-4 compare
    ''' against ordered or fulfilled amounts.
    ''' </summary>
    Public Function GetFennofenInvAmount() As DataView

        Return modDatabase.GetView("SELECT 0 as CODE,'" & SqlText(LGS("fennofenAll", "[All]")) & "' as NAME UNION SELECT 1 as CODE,'" &
                                    SqlText(LGS("fennofenInvoicedAmountGreaterThanOrdered", "Greater than Ordered Amount")) & "' as NAME UNION SELECT 2 as CODE,'" &
                                   SqlText(LGS("fennofenInvoicedAmountNotEqualToOrdered", "Not equal to Ordered Amount")) & "' as NAME UNION SELECT 3 as CODE,'" &
                                   SqlText(LGS("fennofenInvoicedAmountGreaterThanFulfilled", "Greater than Filfilled Amount")) & "' as NAME UNION SELECT 4 as CODE,'" &
                                   SqlText(LGS("fennofenInvoicedAmountNotEqualToFulfilled", "Not equal to Fulfilled Amount")) & "' as NAME")


    End Function

    ''' <summary>
    ''' Builds a CODE/NAME list chosen by Index: 0 gives Active/Inactive, 1 order statuses, 2
    ''' invoice matching statuses and 3 a first/last fulfilment choice with codes 0 and 1. Each row
    ''' carries a SORT number that the outer query orders by, so the list keeps the order written
    ''' here. HouseKeeping cuts order statuses to Fulfilled and PartFulfilled. It also drops
    ''' FullyInvoiced from the matching list, while Terminated stays.
    ''' </summary>
    Public Function GetFennofenStatus(ByVal Index As Integer, Optional ByVal HouseKeeping As Boolean = False) As DataView

        Dim sSQL As String

        Try

            ' GetStatus reads this cache, so it is loaded before any name is looked up; once set
            ' it is not reloaded.
            If mStatuses Is Nothing Then
                mStatuses = modDatabase.GetView("SELECT * FROM FENNOFEN.PO_STATUSES")
            End If

            sSQL = "SELECT CODE, NAME FROM ("

            If Index = 0 Then
                sSQL &= "SELECT 0 as SORT, " & FennofenStatuses.stFENNOFENActive & " AS CODE,'" & SqlText(LGS("fennofenStatusActive", "Active")) & "' as NAME UNION SELECT 1 as SORT, " & FennofenStatuses.stFENNOFENInactive & " AS CODE,'" & SqlText(LGS("fennofenStatusInactive", "Inactive")) & "' as NAME"

            ElseIf Index = 1 Then
                ' Names come from GetStatus in the current user's language; codes are the enum
                ' values, e.g. Fulfilled is 50.
                sSQL &= "SELECT 0 as SORT," & PurchaseOrderStatuses.posFulfilled & " AS CODE,'" & SqlText(GetStatus(PurchaseOrderStatuses.posFulfilled)) & "' as NAME UNION SELECT 1 as SORT," & PurchaseOrderStatuses.posPartFulfilled & " AS CODE,'" & SqlText(GetStatus(PurchaseOrderStatuses.posPartFulfilled)) & "' as NAME"

                If Not HouseKeeping Then
                    sSQL &= " UNION SELECT 2 as SORT," & PurchaseOrderStatuses.posUnfulfilled & " AS CODE,'" & SqlText(GetStatus(PurchaseOrderStatuses.posUnfulfilled)) & "' as NAME UNION SELECT 3 as SORT," & PurchaseOrderStatuses.posCancelled & " AS CODE,'" & SqlText(GetStatus(PurchaseOrderStatuses.posCancelled)) & "' as NAME UNION SELECT 4 as SORT," & PurchaseOrderStatuses.posUnauthorised & " AS CODE,'" & SqlText(GetStatus(PurchaseOrderStatuses.posUnauthorised)) & "' as NAME UNION SELECT 5 as SORT," & PurchaseOrderStatuses.posDeclined & " AS CODE,'" & SqlText(GetStatus(PurchaseOrderStatuses.posDeclined)) & "' as NAME UNION SELECT 6 as SORT," & PurchaseOrderStatuses.posDraft & " AS CODE,'" & SqlText(GetStatus(PurchaseOrderStatuses.posDraft)) & "' as NAME UNION SELECT 7 as SORT," & PurchaseOrderStatuses.posAborted & " AS CODE,'" & SqlText(GetStatus(PurchaseOrderStatuses.posAborted)) & "' as NAME"
                End If

            ElseIf Index = 2 Then
                sSQL &= "SELECT 0 as SORT," & PurchaseOrderStatuses.posMatchingNotInvoiced & " AS CODE,'" & SqlText(GetStatus(PurchaseOrderStatuses.posMatchingNotInvoiced)) & "' as NAME UNION SELECT 1 as SORT," & PurchaseOrderStatuses.posMatchingPartInvoiced & " AS CODE,'" & SqlText(GetStatus(PurchaseOrderStatuses.posMatchingPartInvoiced)) & "' as NAME"

                If Not HouseKeeping Then
                    sSQL &= " UNION SELECT 2 as SORT," & PurchaseOrderStatuses.posMatchingFullyInvoiced & " AS CODE,'" & SqlText(GetStatus(PurchaseOrderStatuses.posMatchingFullyInvoiced)) & "' as NAME"
                End If
                sSQL &= " UNION SELECT 3 as SORT," & PurchaseOrderStatuses.posMatchingTerminated & " AS CODE,'" & SqlText(GetStatus(PurchaseOrderStatuses.posMatchingTerminated)) & "' as NAME"

            ElseIf Index = 3 Then
                sSQL &= "SELECT 0 as SORT, 0 AS CODE,'" & SqlText(LGS("fennofenFulfilmentDateFirst", "First Fulfilment")) & "' as NAME UNION SELECT 1 as SORT, 1 AS CODE,'" & SqlText(LGS("fennofenFulfilmentDateLast", "Last Fulfilment")) & "' as NAME"
            End If

            sSQL &= ") fma ORDER BY SORT"

            Return modDatabase.GetView(sSQL)

        Catch excep As Exception
            excep.Data.Add("FENNOFEN_Source", "GetFennofenStatus")
            Throw excep
        End Try

    End Function

    ''' <summary>
    ''' Scans the cached status table for the row whose STATUS_ID equals StatusId and returns that
    ''' row's name column for the user's language, e.g. Language 2 reads STATUS_NAME_2. An unknown
    ''' id gives "". It needs mStatuses loaded by GetFennofenStatus and FennofenUser set.
    ''' </summary>
    Public Function GetStatus(ByVal StatusId As Integer) As String

        Dim iLang As Integer
        Dim dt As DataTable
        Dim i As Integer

        Try
            iLang = FennofenUser.Language
            dt = mStatuses.ToTable
            For i = 0 To dt.Rows.Count - 1
                If dt.Rows(i).Item("STATUS_ID") = StatusId Then
                    Return dt.Rows(i).Item("STATUS_NAME_" & iLang).ToString
                End If
            Next
            dt = Nothing
            Return ""
        Catch excep As Exception
            excep.Data.Add("FENNOFEN_Source", "GetStatus")
            Throw excep
        End Try

    End Function

    ''' <summary>
    ''' Inserts a dot after the first character of a seven-character account, e.g. 1234567 becomes
    ''' 1.234567; any other length comes back unchanged.
    ''' </summary>
    Public Function Fennofen_FormatAccount(ByVal Account As String) As String

        If Account.Length <> 7 Then Return Account
        Return Account.Substring(0, 1) & "." & Account.Substring(1, 6)

    End Function

    ''' <summary>
    ''' Derives a key in two steps and then XORs the input with it. Key1 is the first 17 characters
    ''' of a fixed literal, reversed, and Key2 is Key1 XORed with a second fixed literal. Because
    ''' XOR undoes itself, passing the result back through this function returns the original text.
    ''' </summary>
    Public Function Fennofen_Encryption(TextToEncrypt As String) As String

        Dim Key1 As String
        Dim Key2 As String

        Key1 = StrReverse(Mid("KEY_SEED_PLACEHOLDER", 1, 17))
        Key2 = Fennofen_EncryptPassword(Key1, "KEY_PLACEHOLDER")

        Return Fennofen_EncryptPassword(TextToEncrypt, Key2)

    End Function

    ''' <summary>
    ''' XORs each character code of the text with one character of Password, cycling through
    ''' Password. The output has the same length as the input, and empty text gives "". Password
    ''' must not be empty, since its length is the Mod divisor.
    ''' </summary>
    Private Function Fennofen_EncryptPassword(ByVal TextToEncrypt As String, ByVal Password As String) As String

        Dim aString As String
        Dim Start As Long
        Dim position As Long
        Dim Keynum As Long
        Dim keychar As Integer

        aString = Space(Len(TextToEncrypt))
        Keynum = Len(Password)

        For Start = 1 To Len(TextToEncrypt)

            ' In VB a True comparison counts as -1, so when Start is a multiple of Keynum the term
            ' adds Keynum back. With a four-character key, Start 1-4 use key positions 1-4, and
            ' Start 5 uses position 1 again.
            position = ((Start Mod Keynum) - (Keynum * ((Start Mod Keynum = 0))))
            keychar = Asc(Mid$(Password, position, 1))

            ' The Mid$ assignment overwrites one character of the space-filled buffer in place.
            Mid$(aString, Start, 1) = Chr(Asc(Mid$(TextToEncrypt, Start, 1)) Xor keychar)

        Next

        Return aString

    End Function

    ''' <summary>
    ''' Sets the text of the panel's direct child controls from the resource key in their
    ''' AccessibleDescription. Labels get the suffix (a colon by default), except the one keyed
    ''' litTo. Check boxes, buttons and link labels get plain text. Controls without a description,
    ''' and the contents of nested panels, are left alone.
    ''' </summary>
    Public Sub Fennofen_SetLabels(pnl As Panel, Optional Suffix As TextSuffixes = TextSuffixes.tsColon)

        Try

            ' ctrl is late-bound here, so AccessibleDescription and Text are resolved at run time.
            For Each ctrl In pnl.Controls

                If ctrl.AccessibleDescription IsNot Nothing Then

                    If TypeOf ctrl Is Label Then
                        'Exclude "to"
                        If ctrl.AccessibleDescription = "litTo" Then
                            ctrl.Text = LGS(ctrl.AccessibleDescription)
                        Else
                            ctrl.Text = LGS(ctrl.AccessibleDescription, , Suffix)
                        End If
                    End If

                    If TypeOf ctrl Is CheckBox Or TypeOf ctrl Is Button Or TypeOf ctrl Is LinkLabel Then
                        ctrl.Text = LGS(ctrl.AccessibleDescription)
                    End If

                End If

            Next

        Catch excep As Exception
            excep.Data.Add("FENNOFEN_Source", "Fennofen_SetLabels")
            excep.Data.Add("FENNOFEN_Panel", pnl.Name)
            Throw excep
        End Try

    End Sub

    ''' <summary>
    ''' Loads the first row of dt into the panel's direct child controls, matching each
    ''' AccessibleName to a column. The resulting value is stored in the control's Tag as the
    ''' baseline Fennofen_DataChanged compares against. Without dt, text boxes, combos and check
    ''' boxes keep their values, dates are cleared, and a Nothing numeric becomes DBNull; each Tag
    ''' is still reset to the current value. iStep and sField record what was being handled so a
    ''' failure can report them.
    ''' </summary>
    Public Sub Fennofen_SetControls(pnl As Panel, Optional dt As DataTable = Nothing)

        Dim iStep As Integer = 0
        Dim sField As String = ""

        Try

            For Each ctrl In pnl.Controls
                iStep = 1
                sField = ""
                If ctrl.AccessibleName IsNot Nothing Then

                    sField = ctrl.AccessibleName

                    If sField.Length > 0 Then

                        If TypeOf ctrl Is ucTJTextBox Then
                            iStep = 2
                            With DirectCast(ctrl, ucTJTextBox)
                                ' dt must hold a row with a column for every named control;
                                ' otherwise this read throws, and the catch records the field and
                                ' step.
                                If dt IsNot Nothing Then .Text = CNullStr(dt.Rows(0)(sField))
                                .Tag = .Text
                            End With

                        ElseIf TypeOf ctrl Is ucTJDate Then
                            iStep = 3
                            With DirectCast(ctrl, ucTJDate)
                                If dt IsNot Nothing Then
                                    If IsDate(dt.Rows(0)(sField)) Then
                                        .Value = CDate(dt.Rows(0)(sField))
                                    Else
                                        ' Non-date values, DBNull included, clear the date.
                                        .Value = DBNull.Value
                                    End If
                                Else
                                    .Value = DBNull.Value
                                End If
                                .Tag = .Value
                            End With

                        ElseIf TypeOf ctrl Is ucTJNumeric Then
                            iStep = 4
                            With DirectCast(ctrl, ucTJNumeric)
                                If dt IsNot Nothing Then
                                    ' Non-numeric values, DBNull included, become DBNull so the
                                    ' control shows empty.
                                    If IsNumeric(dt.Rows(0)(sField)) Then .Value = dt.Rows(0)(sField) Else .Value = DBNull.Value
                                Else
                                    If .Value Is Nothing Then .Value = DBNull.Value
                                End If
                                .Tag = .Value
                            End With

                        ElseIf TypeOf ctrl Is ucTJCombo Then
                            iStep = 5
                            With DirectCast(ctrl, ucTJCombo)
                                If dt IsNot Nothing Then
                                    Dim sValue As String = CNullStr(dt.Rows(0)(sField)).Trim
                                    ' Blank or whitespace-only values clear the selection instead
                                    ' of selecting an empty value.
                                    If sValue.Length > 0 Then
                                        .SelectedValue = sValue
                                    Else
                                        .SelectedValue = Nothing
                                    End If
                                End If
                                .Tag = .SelectedValue
                            End With

                        ElseIf TypeOf ctrl Is CheckBox Then
                            iStep = 6
                            With DirectCast(ctrl, CheckBox)
                                If dt IsNot Nothing Then
                                    ' Any non-zero value checks the box, e.g. 1 or -1.
                                    If CNullInt(dt.Rows(0)(sField)) = 0 Then
                                        .Checked = False
                                    Else
                                        .Checked = True
                                    End If
                                End If
                                .Tag = .Checked
                            End With

                        End If

                    End If

                End If

            Next

        Catch excep As Exception
            excep.Data.Add("FENNOFEN_Source", "Fennofen_SetControls")
            excep.Data.Add("FENNOFEN_Panel", pnl.Name)
            If sField.Length > 0 Then excep.Data.Add("FENNOFEN_Field", sField)
            ' Step numbers here: 1 is before a type matched, 2 text box, 3 date, 4 numeric, 5
            ' combo and 6 check box.
            If iStep > 0 Then excep.Data.Add("FENNOFEN_Step", iStep)
            Throw excep
        End Try

    End Sub

    ''' <summary>
    ''' Compares each named control's current value with the Tag set by Fennofen_SetControls, using
    ''' ValuesAreIdentical. With no ColName it returns True at the first changed control. With
    ''' ColName it returns the changed state of the control whose AccessibleName equals ColName. If
    ''' nothing changed, or no control has that name, it returns False; controls of other types
    ''' count as unchanged.
    ''' </summary>
    Public Function Fennofen_DataChanged(pnl As Panel, Optional ColName As String = "") As Boolean

        Dim iStep As Integer = 0
        Dim bChanged As Boolean = False
        Dim sField As String = ""

        Try

            For Each ctrl In pnl.Controls
                iStep = 1
                sField = ""
                If ctrl.AccessibleName IsNot Nothing Then
                    sField = ctrl.AccessibleName
                    If sField.Length > 0 Then
                        ' Reset for each control, so a change on an earlier control is not
                        ' reported for a later one when ColName is given.
                        bChanged = False
                        If TypeOf ctrl Is ucTJTextBox Then
                            iStep = 2
                            With DirectCast(ctrl, ucTJTextBox)
                                If Not ValuesAreIdentical(.Tag, .Text) Then bChanged = True
                            End With

                        ElseIf TypeOf ctrl Is ucTJCombo Then
                            iStep = 3
                            With DirectCast(ctrl, ucTJCombo)
                                If Not ValuesAreIdentical(.Tag, .SelectedValue) Then bChanged = True
                            End With

                        ElseIf TypeOf ctrl Is ucTJDate Then
                            iStep = 4
                            With DirectCast(ctrl, ucTJDate)
                                If Not ValuesAreIdentical(.Tag, .Value) Then bChanged = True
                            End With

                        ElseIf TypeOf ctrl Is ucTJNumeric Then
                            iStep = 5
                            With DirectCast(ctrl, ucTJNumeric)
                                If Not ValuesAreIdentical(.Tag, .Value) Then bChanged = True
                            End With

                        ElseIf TypeOf ctrl Is CheckBox Then
                            iStep = 6
                            With DirectCast(ctrl, CheckBox)
                                If Not ValuesAreIdentical(.Tag, .Checked) Then bChanged = True
                            End With

                        End If

                    End If
                    iStep = 7
                    ' A named lookup returns even when that control is unchanged, so later
                    ' controls are not examined.
                    If ColName.Length > 0 And ColName = sField Then Return bChanged
                    If bChanged AndAlso ColName.Length = 0 Then Return True

                End If

            Next

            Return False

        Catch excep As Exception
            excep.Data.Add("FENNOFEN_Source", "Fennofen_DataChanged")
            excep.Data.Add("FENNOFEN_Panel", pnl.Name)
            If sField.Length > 0 Then excep.Data.Add("FENNOFEN_Field", sField)
            ' Step numbers differ from Fennofen_SetControls: here 2 is text box, 3 combo, 4 date,
            ' 5 numeric, 6 check box and 7 the return checks.
            If iStep > 0 Then excep.Data.Add("FENNOFEN_Step", iStep)
            Throw excep
        End Try

    End Function

    ''' <summary>
    ''' Makes the control read-only and removes it from the tab order when Enabled is False, and the
    ''' reverse when True. ctrl is late-bound, so it must expose ReadOnly and TabStop.
    ''' </summary>
    Public Sub Fennofen_EnableControl(ByRef ctrl As Object, ByVal Enabled As Boolean)

        ctrl.ReadOnly = Not Enabled
        ctrl.TabStop = Enabled

    End Sub

    ''' <summary>
    ''' Applies Enabled to each control in the panel, and by recursion to nested panels. Custom
    ''' input controls go through EnableControl and check boxes set Enabled. Link labels are shown
    ''' only while Enabled is False. Other control types are left as they are.
    ''' </summary>
    Public Sub Fennofen_DisablePanel(ByRef pnl As Panel, Enabled As Boolean)

        For Each ctrl In pnl.Controls
            If TypeOf ctrl Is ucTJTextBox Or TypeOf ctrl Is ucTJCombo Or
                TypeOf ctrl Is ucTJDate Or TypeOf ctrl Is ucTJNumeric Then
                EnableControl(ctrl, Enabled)
            ElseIf TypeOf ctrl Is CheckBox Then
                ctrl.Enabled = Enabled
            ElseIf TypeOf ctrl Is LinkLabel Then
                ctrl.Visible = Not Enabled
            ElseIf TypeOf ctrl Is Panel Then
                Dim p As Panel = CType(ctrl, Panel)
                Fennofen_DisablePanel(p, Enabled)
            End If
        Next

    End Sub


End Module
