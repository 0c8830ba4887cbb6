Public Class clsESPG01
    ''' <summary>
    ''' Describes one stored column of the account table as Initialise works it out: its width from
    ''' GetSize, its OLE DB type, the parameter token placed in generated SQL, and whether the
    ''' stored value is zero-padded.
    ''' </summary>
    Private Structure mColumn
        Public ColName As String
        Public ColSize As Integer
        Public ColType As System.Data.OleDb.OleDbType
        Public Parameter As String
        Public DefaultZero As Boolean
    End Structure
    ''' <summary>
    ''' Every writable column from the account query schema, in schema order; UpdateCmd and
    ''' DeleteCmd use entry 0's parameter as the key, so the first column kept must be G01_DBKEY.
    ''' </summary>
    Private mColumns() As mColumn
    ''' <summary>
    ''' Columns chosen for the current save. ResetCols clears this list and AddCol builds it;
    ''' InsertAccount and UpdateData walk it in order, and InsertAccount puts the key in slot 0.
    ''' </summary>
    Private mCols() As String
    ''' <summary>
    ''' Fifteen zeros. Left of this gives a run of n zeros, used to pad or strip default-zero
    ''' columns, so a width above 15 cannot be fully padded.
    ''' </summary>
    Private Const Default_Zeroes As String = "000000000000000"
    ''' <summary>
    ''' AddCol builds these three comma lists side by side: column names for INSERT, their parameter
    ''' tokens for VALUES, and "NAME=token" pairs for UPDATE SET.
    ''' </summary>
    Private mstrColList As String = ""
    Private mstrValues As String = ""
    Private mstrUpdate As String = ""
    Private mstrSQL As String = ""
    ''' <summary>
    ''' Key of the account being inserted. InsertAccount sets it and DataSaveToSource reads it to
    ''' derive COMPANY_LEDGER and ACCOUNT_2_7.
    ''' </summary>
    Private mstrG01_DBKey As String = ""
    ''' <summary>
    ''' Company prefix of every key; Initialise sets it and it is used to build and filter keys.
    ''' </summary>
    Private mstrCompanyNo As String = ""
    Private mintDecPlaces As Integer = 0
    ''' <summary>
    ''' Late-bound screen object. This class reads old and new values, currency codes and the IBAN
    ''' position from it, and sends MASAS record writes and log entries to it.
    ''' </summary>
    Private mParent As Object = Nothing
    Private Enum mStatus
        mNormal = 1
        mClosed = 2
        mInactive = 3
    End Enum
    ''' <summary>
    ''' ResetCols copies this from the parent; when True, SelectCmd returns no rows and
    ''' DataSaveToSource fills defaults before converting.
    ''' </summary>
    Public mblnNewAccount As Boolean = False

    ''' <summary>
    ''' Doubles single quotes so a value can sit inside a quoted SQL literal; Nothing becomes an
    ''' empty string.
    ''' </summary>
    Private Function QuoteSQL(ByVal Value As String) As String
        If Value Is Nothing Then Return ""
        Return Value.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Reads one account with its master-view extras, bank fields and the three e-mail records 88,
    ''' 89 and 90 joined end to end. With no key, the WHERE 1=2 branch returns no rows but still
    ''' gives the full column schema, which Initialise depends on.
    ''' </summary>
    Public Function GetDataView(Optional ByVal DBKey As String = "") As DataView
        Dim strFull_Name_Address As String = ""
        Dim strSQL As String = "SELECT g01.*"
        ' The five ADDRESS_LINE columns are blank 32-character placeholders, so the returned rows
        ' have columns to hold the split address.
        strSQL = strSQL & ", ISNULL(g01.NAME_ADDRESS,'') @@ ISNULL(mm.ADDRESS_LINE_4,'') @@ ISNULL(mm.ADDRESS_LINE_5,'') as FULL_NAME_ADDRESS, CAST(' ' as varchar(32)) as ADDRESS_LINE_1, CAST(' ' as varchar(32)) as ADDRESS_LINE_2, CAST(' ' as varchar(32)) as ADDRESS_LINE_3, CAST(' ' as varchar(32)) as ADDRESS_LINE_4, CAST(' ' as varchar(32)) as ADDRESS_LINE_5"
        strSQL = strSQL & ", RTRIM(mm.INVOICE_CONTRA_1) INVOICE_CONTRA_1, RTRIM(mm.INVOICE_CONTRA_2) INVOICE_CONTRA_2, RTRIM(mm.INVOICE_CONTRA_3) INVOICE_CONTRA_3, RTRIM(mm.INVOICE_CONTRA_4) INVOICE_CONTRA_4, RTRIM(mm.VAT_REG_NO) VAT_REG_NO, RTRIM(mm.VAT_COUNTRY) VAT_COUNTRY, RTRIM(mm.RELATED_ACCOUNT) RELATED_ACCOUNT, RTRIM(mm.ACCRUAL_ACCOUNT) ACCRUAL_ACCOUNT, RTRIM(mm.IDENT) IDENT, RTRIM(mm.FAX) FAX"
        strSQL = strSQL & ", ISNULL(RTRIM(m88.MASAS_DATA),'') @@ ISNULL(RTRIM(m89.MASAS_DATA),'') @@ ISNULL(RTRIM(m90.MASAS_DATA),'') as EMAIL"
        strSQL = strSQL & ", RTRIM(mb.BANK_CODE_1) as BANK_CODE_1, RTRIM(mb.BANK_CODE_2) as BANK_CODE_2, RTRIM(mb.BANK_CODE_3) as BANK_CODE_3, RTRIM(mb.BANK_CODE_4) as BANK_CODE_4, RTRIM(mb.BANK_COUNTRY @@ ' ' @@ mb.BANK_STYLE) as BANK_COUNTRY"
        strSQL = strSQL & " FROM EUROBS.ESPG01 g01 LEFT JOIN FMAVIEW.MASAS_MASTER_VIEW mm ON mm.M_G01_DBKEY = g01.G01_DBKEY LEFT JOIN FMAVIEW.MASAS_BANK mb ON mb.COMPANY_NUMBER = Substring(g01.G01_DBKEY,1,3) And mb.ACCOUNT_NUMBER = Substring(g01.G01_DBKEY,4,7) LEFT JOIN EUROBS.MASAS m88 ON m88.G01_DBKEY = g01.G01_DBKEY And m88.MASAS_REC_NUMBER = '88' LEFT JOIN EUROBS.MASAS m89 ON m89.G01_DBKEY = g01.G01_DBKEY AND m89.MASAS_REC_NUMBER = '89' LEFT JOIN EUROBS.MASAS m90 ON m90.G01_DBKEY = g01.G01_DBKEY AND m90.MASAS_REC_NUMBER = '90'"
        If DBKey.Length > 0 Then
            strSQL &= " WHERE g01.G01_DBKEY='" & QuoteSQL(DBKey) & "'"
        Else
            strSQL &= " WHERE 1=2"
        End If
        Dim dv As New DataView
        dv = GetView(SQLSpecificDB(strSQL), True)
        ' Only the first row is post-processed: the combined address is passed to SplitNameAddress
        ' with the five line columns, then FULL_NAME_ADDRESS is replaced by its decoded form,
        ' built from the postcode and country with ":" as separator.
        If dv.Count > 0 Then
            With dv.Item(0)
                strFull_Name_Address = CNullStr(.Item("FULL_NAME_ADDRESS").ToString)
                If strFull_Name_Address.Length > 0 Then
                    SplitNameAddress(strFull_Name_Address, .Item("ADDRESS_LINE_1"), .Item("ADDRESS_LINE_2"), .Item("ADDRESS_LINE_3"), .Item("ADDRESS_LINE_4"), .Item("ADDRESS_LINE_5"))
                    .Item("FULL_NAME_ADDRESS") = DecodedNameAddress(GetCharTrans(CNullStr(.Item("FULL_NAME_ADDRESS")), False), mstrCompanyNo, Nothing, GetCharTrans(CNullStr(.Item("POSTCODE")), False), "", "", "", "", "", "", "", ":", GetCharTrans(CNullStr(.Item("COUNTRY")), False))
                End If
            End With
        End If
        Return dv
    End Function

    ''' <summary>
    ''' Must run before any call that uses mColumns, because it builds the column list from the
    ''' empty-schema query.
    ''' </summary>
    Public Sub Initialise(ByVal CompanyNo As String, ByVal DecPlaces As Integer, Optional ByVal Parent As Object = Nothing)
        Dim view As New DataView
        Dim table As DataTable

        mstrCompanyNo = CompanyNo
        mintDecPlaces = DecPlaces
        ' A Nothing parent leaves any earlier parent in place.
        If Parent IsNot Nothing Then mParent = Parent

        view = GetDataView("")
        With view
            table = .Table

            ' Starts from an empty array, so repeated calls rebuild the list instead of appending
            ' to it.
            ReDim mColumns(-1)
            For i As Integer = 0 To table.Columns.Count - 1
                Select Case table.Columns(i).ColumnName
                    ' This class never reads or writes these columns.
                    Case "NOT_USED_2", "NOT_USED_16", "NOT_USED_6A", "NOT_USED_2A", "NOT_USED_1", "NOT_USED_8", "NOT_USED_4", "NOT_USED_3", "ORDAT_SEQUENCE"
                        Continue For
                    Case Else
                        ReDim Preserve mColumns(UBound(mColumns) + 1)
                        mColumns(UBound(mColumns)).ColName = table.Columns(i).ColumnName
                        mColumns(UBound(mColumns)).ColSize = GetSize(mColumns(UBound(mColumns)).ColName)
                        ' String columns take the VARCHAR type from GetOLEDBVarChar; every other
                        ' column gets the same fixed type number.
                        If table.Columns(i).DataType Is Type.GetType("System.String") Then
                            mColumns(UBound(mColumns)).ColType = GetOLEDBVarChar
                        Else
                            mColumns(UBound(mColumns)).ColType = mColumns(UBound(mColumns)).ColType & 131
                        End If
                        ' GetParameter reads the last entry, so it must be called after the name,
                        ' size and type are set.
                        mColumns(UBound(mColumns)).Parameter = GetParameter()
                        mColumns(UBound(mColumns)).DefaultZero = GetDefaultZero(mColumns(UBound(mColumns)).ColName)
                End Select
            Next i
        End With

        view.Dispose()
    End Sub

    ''' <summary>
    ''' Stored widths, used for parameters and for padding or truncating in DataSaveToSource. Any
    ''' unlisted name, including the derived address, bank and e-mail columns, gets 0.
    ''' </summary>
    Public Function GetSize(ByVal ColName As String) As Integer
        Select Case ColName
            Case "G01_DBKEY" : Return 12
            Case "REC_NUMBER" : Return 2
            Case "DAY_FIRST" : Return 5
            Case "DAY_COUNT" : Return 5
            Case "TAX_TYPE" : Return 2
                'XF_SWITCH_FMA
            Case "AC_OPENBAL_LY" : Return 8
            Case "AC_CUMUL_DR_LY" : Return 8
            Case "AC_CUMUL_CR_LY" : Return 8
            Case "AC_OPENBAL_TY" : Return 8
            Case "AC_CUMUL_DR_TY" : Return 8
            Case "AC_CUMUL_CR_TY" : Return 8
            Case "AC_MOVEMENT_DR" : Return 8
            Case "AC_MOVEMENT_CR" : Return 8
            Case "LEDGER_PAGE_LY" : Return 8
            Case "LEDGER_PAGE_TY" : Return 8
            Case "LEDGER_PERIOD_LY" : Return 4
            Case "LEDGER_PERIOD_TY" : Return 4
            Case "CURRENCY_CODE" : Return 2
            Case "STATUS" : Return 1
            Case "PAYMENT_TERMS" : Return 3
            Case "CREDIT_LIMIT" : Return 8
            Case "REPORTING_CODE" : Return 4
            Case "ADMIN_CODE" : Return 2
                'XF_SWITCH_FMA
            Case "PAY_TO_ACCOUNT" : Return 8
            Case "COUNTRY" : Return 2
            Case "POSTCODE" : Return 10
            Case "NAME_ADDRESS" : Return 100
            Case "CONTACT_NAME" : Return 20
            Case "TELEPHONE" : Return 20
            Case "SELECTOR_B" : Return 2
            Case "MASAS_ADDR" : Return 1
            Case "POSTCODE_LINE" : Return 1
            Case "SELECTOR_A" : Return 2
            Case "SERIAL_VOU_NO" : Return 8
            Case "LANGUAGE" : Return 2
            Case "ACCOUNT_NAME" : Return 32
            Case "AC_REFERENCE" : Return 12
                'XF_SWITCH_FMA
            Case "DEP_DATE_CO" : Return 8
            Case "DATE_ACC_AMENDED" : Return 8
            Case "FORM_1099_REQD" : Return 1
            Case "POSTINGS_LCP_LY" : Return 1
                'XF_SWITCH_FMA
            Case "COMPANY_LEDGER" : Return 4
            Case "ACCOUNT_2_7" : Return 6
            Case Else : Return 0
        End Select
    End Function

    ''' <summary>
    ''' Columns kept as fixed-width zero-filled strings: DataReadFromSource strips the zero run and
    ''' DataSaveToSource pads back to full width.
    ''' </summary>
    Public Function GetDefaultZero(ByVal ColName As String) As Boolean
        Select Case ColName
            Case "REC_NUMBER", "TAX_TYPE", "LEDGER_PERIOD_LY", "LEDGER_PERIOD_TY", "STATUS", "SERIAL_VOU_NO", "DEP_DATE_CO"
                'XF_SWITCH_FMA
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Builds the placeholder token for the newest mColumns entry; for example, G01_DBKEY with size
    ''' 12 gives "~g01dbkey,&lt;type number&gt;,12,G01_DBKEY~". The commands pass SQL containing
    ''' these tokens to GenerateParamsOleDbSQLCommand.
    ''' </summary>
    Private Function GetParameter() As String
        Return "~" & mColumns(UBound(mColumns)).ColName.ToLower.Replace("_", "") & "," & CStr(mColumns(UBound(mColumns)).ColType) & "," & mColumns(UBound(mColumns)).ColSize & "," & mColumns(UBound(mColumns)).ColName & "~"
    End Function

    ''' <summary>
    ''' Adds a column to the save list once. It first maps a screen column to the stored column or
    ''' MASAS record group that holds it; for example, ADDRESS_LINE_3 becomes NAME_ADDRESS.
    ''' </summary>
    Public Sub AddCol(ByVal ColName As String, Optional ByVal Parameter As String = Nothing)
        Select Case ColName
            Case "ADDRESS_LINE_1", "ADDRESS_LINE_2", "ADDRESS_LINE_3", "ADDRESS_LINE_4", "ADDRESS_LINE_5", "FULL_NAME_ADDRESS"
                ColName = "NAME_ADDRESS"
            Case "INVOICE_CONTRA_1", "INVOICE_CONTRA_2", "INVOICE_CONTRA_3", "INVOICE_CONTRA_4"
                ColName = "MASAS_DATA_20"
            Case "BANK_CODE_1", "BANK_CODE_2", "BANK_CODE_3", "BANK_CODE_4", "BANK_COUNTRY"
                ColName = "MASAS_DATA_30"
            Case "VAT_REG_NO", "VAT_COUNTRY"
                ColName = "MASAS_DATA_50"
            Case "RELATED_ACCOUNT", "ACCRUAL_ACCOUNT"
                ColName = "MASAS_DATA_60"
        End Select

        Dim i As Integer

        ' A name already in the list ends the call, which also stops the recursive calls below
        ' from repeating.
        If UBound(mCols) >= 0 Then
            For i = 0 To UBound(mCols)
                If mCols(i) = ColName Then Exit Sub
            Next i
        End If

        ReDim Preserve mCols(UBound(mCols) + 1)
        mCols(UBound(mCols)) = ColName
        ' MASAS groups and IDENT, FAX and EMAIL stay in mCols so GetValue processes them. They are
        ' left out of the SQL lists because GetValue writes them through the parent's UpdateMasas.
        Select Case ColName
            Case "MASAS_DATA_20", "MASAS_DATA_30", "MASAS_DATA_50", "MASAS_DATA_60", "IDENT", "FAX", "EMAIL"
                'Do nothing
            Case Else
                ' Without an explicit token, the column's own mColumns token is used, so the
                ' column must exist in the schema list.
                If Parameter Is Nothing Then Parameter = mColumns(GetColIndex(ColName)).Parameter
                If mstrColList.Length > 0 Then mstrColList &= ", "
                mstrColList &= ColName
                If mstrValues.Length > 0 Then mstrValues &= ", "
                mstrValues &= Parameter
                If mstrUpdate.Length > 0 Then mstrUpdate &= ", "
                mstrUpdate &= ColName & "="
                mstrUpdate &= Parameter
        End Select

        ' MASAS_ADDR is appended after NAME_ADDRESS, so in UpdateData the flag set while
        ' processing NAME_ADDRESS is already known when MASAS_ADDR is reached.
        If ColName = "NAME_ADDRESS" Then
            AddCol("MASAS_ADDR")
        End If

        ' Any change to the address, postcode or country also saves POSTCODE_LINE, which depends
        ' on all three.
        Dim blnDone As Boolean = False
        If (ColName = "NAME_ADDRESS" Or _
            ColName = "POSTCODE" Or _
            ColName = "COUNTRY") And Not blnDone Then
            AddCol("POSTCODE_LINE")
            blnDone = True
        End If

    End Sub

    ''' <summary>
    ''' Removes every run of Length zeros; for example, "00000123" with length 5 becomes "123". Runs
    ''' inside the value are removed too.
    ''' </summary>
    Public Function TrimValue(ByVal Value As String, ByVal Length As Integer) As String
        Return Value.Replace(Left(Default_Zeroes, Length), "")
    End Function

    Public Function GetColName(ByVal Col As Integer) As String
        Return mColumns(Col).ColName
    End Function

    Public Function GetColSize(ByVal Col As Integer) As Integer
        Return mColumns(Col).ColSize
    End Function

    ''' <summary>
    ''' Linear search by exact name; returns -1 when the name is absent.
    ''' </summary>
    Public Function GetColIndex(ByVal ColName As String) As Integer
        Dim i As Integer
        For i = 0 To UBound(mColumns)
            If mColumns(i).ColName = ColName Then Return i
        Next
        Return -1
    End Function

    Public Function GetColType(ByVal ColName As String) As System.Data.OleDb.OleDbType
        Dim i As Integer = GetColIndex(ColName)
        If i >= 0 Then
            Return mColumns(i).ColType
        Else
            Return System.Data.OleDb.OleDbType.Empty
        End If
    End Function

    ''' <summary>
    ''' Turns a stored value into the form shown for editing. On Error Resume Next means a failed
    ''' step is skipped and Value keeps what it had.
    ''' </summary>
    Public Sub DataReadFromSource(ByVal ColName As String, ByVal ValueIn As String, ByRef Value As Object)
        Dim intColSize As Integer = GetSize(ColName)
        Dim blnDefaultZero As Boolean = GetDefaultZero(ColName)
        On Error Resume Next
        If GetColType(ColName) = OleDb.OleDbType.Numeric Then
            Select Case ColName
                Case "PAY_TO_ACCOUNT"
                    ' Positive numbers are shown as seven digits; for example, 1234 becomes
                    ' "0001234". Zero, negative or non-numeric input leaves Value unchanged.
                    If IsNumericTJ(ValueIn) Then If CDbl(ValueIn) > 0 Then Value = Right(Default_Zeroes & ValueIn, 7)
                Case "CREDIT_LIMIT"
                    If IsNumericTJ(ValueIn) Then
                        If CDbl(ValueIn) >= 0 Then
                            ' For example, a stored 12.5 is shown as 1250; negatives and
                            ' non-numbers show 0. DataSaveToSource divides by 100 again.
                            Value = CDbl(ValueIn) * 100
                        Else
                            Value = 0
                        End If
                    Else
                        Value = 0
                    End If
            End Select
        Else
            If blnDefaultZero Then
                ' Strips the column's zero run, so a STATUS of "0" or a REC_NUMBER of "00" shows
                ' as empty.
                Value = ValueIn.Replace(Left(Default_Zeroes, intColSize), "")
            Else
                Value = ValueIn
            End If
            Select Case ColName
                Case "CURRENCY_CODE"
                    ' "99" is the stored code for no currency and shows as a single space; the
                    ' parent translates all other codes.
                    If Value = "99" Then
                        Value = " "
                    Else
                        Value = mParent.GetCurrencyCode(Value)
                    End If
                Case "PAYMENT_TERMS", "VAT_DETAILS_2", "BANK_DETAILS_5", "BANK_DETAILS_6"
                    ' Empty values become a single space.
                    If Value.Length = 0 Then Value = " "
                Case "AC_REFERENCE"
                    ' AC_REFERENCE is not a default-zero column but still has its 12-zero run
                    ' removed.
                    Value = ValueIn.Replace(Left(Default_Zeroes, intColSize), "")
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Turns an edited value into the stored form and puts the result in Value.
    ''' </summary>
    Public Sub DataSaveToSource(ByVal ColName As String, ByVal ValueIn As String, ByRef Value As Object)
        Dim intColSize As Integer = GetSize(ColName)
        Dim blnDefaultZero As Boolean = GetDefaultZero(ColName)
        On Error Resume Next
        If ValueIn Is Nothing Then ValueIn = ""
        ' For a new account, each column first gets a default: 0 for numeric columns, and a
        ' full-width zero-filled string for default-zero columns.
        If mblnNewAccount Then
            If GetColType(ColName) = OleDb.OleDbType.Numeric Then
                Value = 0
            Else
                If blnDefaultZero Then Value = Right(Default_Zeroes, intColSize)
                Select Case ColName
                    Case "COMPANY_LEDGER"
                        ' The two key-derived columns ignore the edited value; for example, key
                        ' "001123456700" gives COMPANY_LEDGER "0011" and ACCOUNT_2_7 "234567".
                        ' This needs InsertAccount to have set mstrG01_DBKey.
                        Value = Mid(mstrG01_DBKey, 1, 4)
                        Exit Sub
                    Case "ACCOUNT_2_7"
                        Value = Mid(mstrG01_DBKey, 5, 6)
                        Exit Sub
                End Select
            End If
        End If
        If GetColType(ColName) = OleDb.OleDbType.Numeric Then
            Select Case ColName
                Case "PAY_TO_ACCOUNT"
                    ' Dots from the account display are removed and the rest is padded to seven;
                    ' for example, "12.345" becomes "0012345". Empty input stores 0.
                    ValueIn = ValueIn.Replace(".", "")
                    If Len(ValueIn) > 0 Then
                        Value = Right(Default_Zeroes & ValueIn, 7)
                    Else
                        Value = 0
                    End If
                Case "CREDIT_LIMIT"
                    If IsNumericTJ(ValueIn) Then
                        ' Reverses the display scaling; for example, 1250 stores 12.5. Anything
                        ' below 100, negative or non-numeric stores 0.
                        If CDbl(ValueIn) >= 100 Then
                            Value = CDbl(ValueIn) / 100
                        Else
                            Value = 0
                        End If
                    Else
                        Value = 0
                    End If
                Case "DATE_ACC_AMENDED"
                    Value = ValueIn
            End Select
        Else
            Select Case ColName
                Case "CURRENCY_CODE"
                    ' A single space means no currency and is stored as "99"; the parent converts
                    ' other values back to a code.
                    If ValueIn = " " Then
                        ValueIn = "99"
                    Else
                        ValueIn = mParent.GetCurrencyCode(ValueIn, "CODE")
                    End If
                Case "LANGUAGE", "PAYMENT_TERMS"
                    ValueIn = ValueIn.Trim
            End Select
            ' Default-zero values are left-padded and cut to width keeping the right end; for
            ' example, TAX_TYPE "5" becomes "05". Other strings keep their first ColSize
            ' characters.
            If blnDefaultZero Then
                Value = Right(Default_Zeroes & ValueIn, intColSize)
            Else
                If Len(ValueIn) > intColSize Then ValueIn = Left(ValueIn, intColSize)
                Value = ValueIn
            End If
            ' An empty result is stored as DBNull rather than an empty string.
            If Len(Value) = 0 Then Value = DBNull.Value
        End If
    End Sub

    ''' <summary>
    ''' Builds the SELECT that fills the DataTable the save methods edit; it lists G01_DBKEY and the
    ''' columns in mstrColList.
    ''' </summary>
    Public Function SelectCmd(ByVal connection As System.Data.OleDb.OleDbConnection, ByVal transaction As System.Data.OleDb.OleDbTransaction, Optional ByVal AccountNo As String = "") As System.Data.OleDb.OleDbCommand
        Dim strSQL As String = ""
        If mblnNewAccount Then
            ' A new account needs only the columns being inserted, and no rows.
            strSQL = "SELECT " & mstrColList & " FROM EUROBS.ESPG01 WHERE 1=2"
        Else
            strSQL = "SELECT G01_DBKEY"
            If mstrColList.Length > 0 Then
                strSQL &= "," & mstrColList
            End If
            strSQL &= " FROM EUROBS.ESPG01 "
            If AccountNo.Length > 0 Then
                ' A key is the company prefix, the account without dots, then "00"; for example,
                ' company "001" and account "123.4567" give "001123456700". With no account, every
                ' key starting with the company is selected.
                AccountNo = AccountNo.Replace(".", "")
                strSQL &= " WHERE G01_DBKEY = '" & QuoteSQL(mstrCompanyNo & AccountNo) & "00'"
            Else
                strSQL &= " WHERE G01_DBKEY LIKE '" & QuoteSQL(mstrCompanyNo) & "%'"
            End If
        End If
        Dim cmd As New System.Data.OleDb.OleDbCommand(SQLSpecificDB(strSQL), connection, transaction)
        GenerateParamsOleDbSQLCommand(cmd)
        Return cmd
    End Function

    Public Function InsertCmd(ByVal connection As System.Data.OleDb.OleDbConnection, ByVal transaction As System.Data.OleDb.OleDbTransaction) As System.Data.OleDb.OleDbCommand
        ' The column and value lists come from AddCol, so ResetCols must have run for the current
        ' change.
        Dim strSQL As String = "INSERT INTO EUROBS.ESPG01 (" & mstrColList & ") VALUES (" & mstrValues & ")"
        Dim cmd As New System.Data.OleDb.OleDbCommand(SQLSpecificDB(strSQL), connection, transaction)
        GenerateParamsOleDbSQLCommand(cmd)
        Return cmd
    End Function

    Public Function UpdateCmd(ByVal connection As System.Data.OleDb.OleDbConnection, ByVal transaction As System.Data.OleDb.OleDbTransaction) As System.Data.OleDb.OleDbCommand
        ' The key is matched through the token of mColumns entry 0.
        Dim strSQL As String = "UPDATE EUROBS.ESPG01 SET " & mstrUpdate & " WHERE G01_DBKEY = " & mColumns(0).Parameter
        Dim cmd As New System.Data.OleDb.OleDbCommand(SQLSpecificDB(strSQL), connection, transaction)
        GenerateParamsOleDbSQLCommand(cmd)
        Return cmd
    End Function

    Public Function DeleteCmd(ByVal connection As System.Data.OleDb.OleDbConnection, ByVal transaction As System.Data.OleDb.OleDbTransaction) As System.Data.OleDb.OleDbCommand
        Dim strSQL As String = "DELETE FROM EUROBS.ESPG01 WHERE G01_DBKEY = " & mColumns(0).Parameter
        Dim cmd As New System.Data.OleDb.OleDbCommand(SQLSpecificDB(strSQL), connection, transaction)
        GenerateParamsOleDbSQLCommand(cmd)
        Return cmd
    End Function

    ''' <summary>
    ''' Rebuilds the save lists for the next change. With a parent, a new account gets every column,
    ''' otherwise only the columns the parent reports changed plus DATE_ACC_AMENDED. Without a
    ''' parent, all columns are added when mblnNewAccount is already True, and none otherwise.
    ''' </summary>
    Public Sub ResetCols(Optional ByRef Parent As Object = Nothing)
        Dim strColName As String = ""
        mstrColList = ""
        mstrValues = ""
        mstrUpdate = ""
        ReDim mCols(-1)
        For i As Integer = 0 To UBound(mColumns)
            strColName = GetColName(i)
            If Not (Parent Is Nothing) Then
                ' The new-account flag is copied from the parent on each pass.
                mblnNewAccount = Parent.NewAccount
                If Parent.DataChanged(strColName) Or Parent.NewAccount Then
                    ' Schema order is kept, so for a new account mCols starts with the first
                    ' schema column.
                    AddCol(strColName)
                ElseIf strColName = "DATE_ACC_AMENDED" Then
                    'Always update these columns
                    AddCol(strColName)
                End If
            Else
                If mblnNewAccount Then
                    AddCol(strColName)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Keeps the parent for GetValue and logging, then writes the changed columns into the row
    ''' whose key matches.
    ''' </summary>
    Public Function UpdateChanges(ByRef Parent As Object, ByRef dt As DataTable, ByVal DBKey As String) As Boolean
        mParent = Parent
        Return UpdateData(dt, DBKey)
    End Function

    ''' <summary>
    ''' Builds a new DataTable row: slot 0 holds the key and slot n holds the converted value of
    ''' mCols(n), so slot order follows mCols. Slots past the listed columns stay Nothing.
    ''' </summary>
    Public Function InsertAccount(ByRef Parent As Object, ByRef dt As DataTable, ByVal DBKey As String) As Boolean
        Dim strColName As String = ""
        Dim strColValue As String = ""
        Dim lngValues(42) As Object

        mstrG01_DBKey = DBKey
        lngValues(0) = DBKey

        'Formats the new account row in the ESPG01 DataTable
        For I1 As Integer = 1 To UBound(mCols)
            strColName = mCols(I1)
            ' Values are logged as additions. On AddNew, GetValue also succeeds when the parent
            ' holds no value, so such columns get their new-account defaults.
            If GetValue(strColName, strColValue, , , clsLogACCOUNTS.LogTypes.AddNew) Then
                DataSaveToSource(strColName, strColValue, lngValues(I1))
            End If
        Next I1

        'Adds new account details to the ESPG01 DataTable
        dt.Rows.Add(lngValues)

        ' Always True; the row is only staged in the DataTable.
        Return True
    End Function

    ''' <summary>
    ''' Updates only the first row whose G01_DBKEY equals DBKey. Returns True when a column was
    ''' written or a MASAS record reported a change.
    ''' </summary>
    Private Function UpdateData(ByRef dt As DataTable, ByVal DBKey As String, Optional ByVal Row As Integer = 0) As Boolean
        'Masas record found so writes data to this Row
        Dim blnUpdated As Boolean = False
        ' Set while NAME_ADDRESS is processed, and read when MASAS_ADDR comes next in mCols.
        Dim blnMasas11 As Boolean = False
        Dim strColName As String = ""
        Dim strColValue As String = ""
        Dim Value As Object = Nothing

        With dt
            For row1 As Integer = 0 To .Rows.Count - 1
                If .Rows(row1).Item("G01_DBKEY") = DBKey Then
                    For I1 As Integer = 0 To UBound(mCols)
                        strColName = mCols(I1)
                        ' MASAS groups and IDENT, FAX and EMAIL return False here, so they never
                        ' touch the row; their changes show only through blnUpdated.
                        If GetValue(strColName, strColValue, blnUpdated, blnMasas11) Then
                            DataSaveToSource(strColName, strColValue, Value)
                            .Rows(row1).Item(strColName) = Value
                            If Not blnUpdated Then blnUpdated = True
                        End If
                    Next I1
                    Exit For
                End If
            Next
        End With
        Return blnUpdated
    End Function

    ''' <summary>
    ''' Marks the first row with the key as deleted for a later DeleteCmd, and logs the deletion
    ''' only when a row was found.
    ''' </summary>
    Public Function DeleteData(ByRef Parent As Object, ByRef dt As DataTable, ByVal DBKey As String) As Boolean
        'Masas record not found so deletes this
        Dim blnUpdated As Boolean = False

        With dt
            For row1 As Integer = 0 To .Rows.Count - 1
                If .Rows(row1).Item("G01_DBKEY") = DBKey Then
                    'The following 2 lines throw masses of errors if the record is already deleted
                    .Rows(row1).Delete()
                    blnUpdated = True
                    Exit For
                End If
            Next
        End With

        If blnUpdated Then AddToLog(clsLogACCOUNTS.LogTypes.Deleted)

        Return blnUpdated
    End Function

    ''' <summary>
    ''' Fetches the new value of one save-list column from the parent, logs any difference from the
    ''' old value and, for MASAS groups, writes the packed record through the parent. The parent's
    ''' GetValue fills its second argument with the old value and its third with the new. Locally,
    ''' the Out strings collect old values and the In strings new ones, and strValueIn returns the
    ''' new value. Returns True only when the value should be written to the row.
    ''' </summary>
    Private Function GetValue(ByVal ColName As String, ByRef strValueIn As String, Optional ByRef blnUpdated As Boolean = False, Optional ByRef blnMasas11 As Boolean = False, Optional ByVal LogType As clsLogACCOUNTS.LogTypes = clsLogACCOUNTS.LogTypes.Amendment) As Boolean
        '*** This function encodes the field names
        GetValue = False
        Dim i As Integer
        Dim strValueOut As String = ""
        Dim strValueIn1 As String = ""
        Dim strValueOut1 As String = ""
        Dim strColName1 As String = ""
        strValueIn = ""

        'Establish whether a Masas record exists and if not starts it off
        Select Case ColName

            Case "MASAS_DATA_20"
                'INVOICE_CONTRA_1-4
                For i = 1 To 4
                    ' Each of the four contra accounts loses its dots and is padded or cut to 8,
                    ' giving a fixed 32-character record 20; for example, "12.34" becomes "1234"
                    ' plus four spaces.
                    strColName1 = "INVOICE_CONTRA_" & i
                    mParent.GetValue(strColName1, strValueIn1, strValueOut1)
                    strValueIn1 = strValueIn1.Replace(".", "") : strValueOut1 = strValueOut1.Replace(".", "")
                    strValueOut = strValueOut & Left(strValueIn1 & StrDup(8, " "), 8)
                    strValueIn = strValueIn & Left(strValueOut1 & StrDup(8, " "), 8)
                Next
                If Not ValuesAreIdentical(strValueOut, strValueIn) Then
                    strColName1 = "INVOICE_CONTRA"
                    AddToLog(LogType, strColName1, , strValueOut, strValueIn)
                End If
                ' Trailing spaces are trimmed before record 20 is stored.
                If mParent.UpdateMasas(20, strValueIn.TrimEnd) Then blnUpdated = True
            Case "MASAS_DATA_30"
                'BANK_CODE_1-4 and BANK_COUNTRY 
                For i = 1 To 4
                    ' Non-empty bank codes are joined in order with ";", and empty ones are
                    ' dropped.
                    strColName1 = "BANK_CODE_" & i
                    mParent.GetValue(strColName1, strValueIn1, strValueOut1)
                    If strValueOut1.Length > 0 Then
                        If strValueIn.Length > 0 Then strValueIn &= ";"
                        strValueIn &= strValueOut1
                    End If
                    If strValueIn1.Length > 0 Then
                        If strValueOut.Length > 0 Then strValueOut &= ";"
                        strValueOut &= strValueIn1
                    End If
                Next
                If Not ValuesAreIdentical(strValueOut, strValueIn) Then
                    strColName1 = "BANK_CODE"
                    AddToLog(LogType, strColName1, , strValueOut, strValueIn)
                End If
                ' When the parent names one code slot as IBAN, that code is stored alone in record
                ' 31 and shows as "IBAN" in the list. Otherwise record 31 is cleared, without
                ' affecting the updated flag.
                If mParent.BankCodeIBAN > 0 Then
                    strValueIn = ""
                    For i = 1 To 4
                        strColName1 = "BANK_CODE_" & i
                        mParent.GetValue(strColName1, strValueIn1, strValueOut1)
                        If mParent.BankCodeIBAN = i Then
                            If mParent.UpdateMasas(31, strValueOut1.TrimEnd) Then blnUpdated = True
                            strValueOut1 = "IBAN"
                        End If
                        If strValueOut1.Length > 0 Then
                            If strValueIn.Length > 0 Then strValueIn &= ";"
                            strValueIn &= strValueOut1
                        End If
                    Next
                Else
                    mParent.UpdateMasas(31, "")
                End If
                strColName1 = "BANK_COUNTRY"
                mParent.GetValue(strColName1, strValueIn1, strValueOut1)
                If Not ValuesAreIdentical(strValueIn1, strValueOut1) Then
                    AddToLog(LogType, strColName1, , strValueIn1, strValueOut1)
                End If
                ' Record 30 is the list padded or cut to 29 characters, followed by the bank
                ' country with its spaces removed; for example, "12;34" and "XX Y" give "12;34",
                ' 24 spaces, then "XXY".
                strValueIn = Left(strValueIn & StrDup(29, " "), 29) & strValueOut1.Replace(" ", "")
                If mParent.UpdateMasas(30, strValueIn.TrimEnd) Then blnUpdated = True
            Case "MASAS_DATA_50"
                'VAT_REG_NO & VAT_COUNTRY
                strColName1 = "VAT_REG_NO"
                mParent.GetValue(strColName1, strValueIn1, strValueOut1)
                If Not ValuesAreIdentical(strValueIn1, strValueOut1) Then AddToLog(LogType, strColName1, , strValueIn1, strValueOut1)
                strValueIn = strValueOut1
                strColName1 = "VAT_COUNTRY"
                mParent.GetValue(strColName1, strValueIn1, strValueOut1)
                If Not ValuesAreIdentical(strValueIn1, strValueOut1) Then AddToLog(LogType, strColName1, , strValueIn1, strValueOut1)
                If strValueOut1.Length > 0 Then
                    ' Record 50 holds the VAT number padded to 15, then the VAT country; for
                    ' example, "123" and "XX" give "123", 12 spaces, "XX". With no country, only
                    ' the number is stored.
                    strValueIn = Left(strValueIn & StrDup(15, " "), 15)
                    strValueIn &= strValueOut1
                End If
                If mParent.UpdateMasas(50, strValueIn) Then
                    blnUpdated = True
                End If
            Case "MASAS_DATA_60"
                'RELATED_ACCOUNT & ACCRUAL_ACCOUNT
                strColName1 = "RELATED_ACCOUNT"
                mParent.GetValue(strColName1, strValueIn1, strValueOut1)
                ' Dots are removed before comparing, so formatting alone is not logged as a
                ' change.
                strValueIn1 = strValueIn1.Replace(".", "") : strValueOut1 = strValueOut1.Replace(".", "")
                If Not ValuesAreIdentical(strValueIn1, strValueOut1) Then AddToLog(LogType, strColName1, , strValueIn1, strValueOut1)
                strValueIn = strValueOut1
                strColName1 = "ACCRUAL_ACCOUNT"
                mParent.GetValue(strColName1, strValueIn1, strValueOut1)
                strValueIn1 = strValueIn1.Replace(".", "") : strValueOut1 = strValueOut1.Replace(".", "")
                If Not ValuesAreIdentical(strValueIn1, strValueOut1) Then AddToLog(LogType, strColName1, , strValueIn1, strValueOut1)
                If strValueOut1.Length > 0 Then
                    ' Record 60 is the related account padded to 8, then the accrual account; with
                    ' no accrual account, only the related account is stored.
                    strValueIn = Left(strValueIn & StrDup(8, " "), 8)
                    strValueIn &= strValueOut1
                End If
                If mParent.UpdateMasas(60, strValueIn) Then
                    blnUpdated = True
                End If
            Case "IDENT", "FAX", "EMAIL"
                Dim intType As Integer = 0
                mParent.GetValue(ColName, strValueIn1, strValueOut1)
                If Not ValuesAreIdentical(strValueIn1, strValueOut1) Then AddToLog(LogType, ColName, , strValueIn1, strValueOut1)
                strValueIn = strValueOut1
                Select Case ColName
                    ' IDENT and FAX go to records 70 and 80 unchanged.
                    Case "IDENT" : intType = 70
                    Case "FAX" : intType = 80
                    Case "EMAIL"
                        intType = 88
                        ' The e-mail is split into 32-character pieces: text beyond 64 goes to
                        ' record 90, characters 33 to 64 to record 89, and the first 32 to record
                        ' 88. For example, a 70-character address stores 6, 32 and 32 characters.
                        ' Empty pieces are still written, to clear old records.
                        If strValueIn.Trim.Length > 64 Then
                            strValueOut = Right(strValueIn, strValueIn.Length - 64)
                            strValueIn = Left(strValueIn.Trim, 64)
                        Else
                            strValueOut = ""
                        End If
                        If mParent.UpdateMasas(90, strValueOut) Then blnUpdated = True

                        If strValueIn.Trim.Length > 32 Then
                            strValueOut = Right(strValueIn, strValueIn.Length - 32)
                            strValueIn = Left(strValueIn.Trim, 32)
                        Else
                            strValueOut = ""
                        End If
                        If mParent.UpdateMasas(89, strValueOut) Then blnUpdated = True
                End Select
                If mParent.UpdateMasas(intType, strValueIn) Then blnUpdated = True
            Case "NAME_ADDRESS"
                For i = 1 To 5
                    strColName1 = "ADDRESS_LINE_" & i
                    mParent.GetValue(strColName1, strValueIn1, strValueOut1)
                    If i > 1 Then
                        strValueOut &= ":"
                        strValueIn &= ":"
                    End If
                    If strValueIn1.Length > 0 Then strValueOut &= strValueIn1
                    If strValueOut1.Length > 0 Then strValueIn &= strValueOut1
                Next
                If Not ValuesAreIdentical(strValueOut, strValueIn) Then
                    strColName1 = "NAME_ADDRESS"
                    AddToLog(LogType, strColName1, , strValueOut, strValueIn)
                End If
                ' Text past 132 characters goes to record 12 and characters 101 to 132 go to
                ' record 11. The first 100 are returned for the NAME_ADDRESS column, whose width
                ' is 100.
                If strValueIn.Trim.Length > 132 Then
                    strValueOut = Right(strValueIn, strValueIn.Length - 132)
                    strValueIn = Left(strValueIn.Trim, 132)
                Else
                    strValueOut = ""
                End If
                If mParent.UpdateMasas(12, strValueOut) Then blnUpdated = True

                If strValueIn.Trim.Length > 100 Then
                    strValueOut = Right(strValueIn, strValueIn.Length - 100)
                    strValueIn = Left(strValueIn.Trim, 100)
                Else
                    strValueOut = ""
                End If
                If mParent.UpdateMasas(11, strValueOut) Then
                    blnUpdated = True
                    ' Tells MASAS_ADDR, processed later in the same UpdateData pass, to store "Y".
                    blnMasas11 = True
                End If
                ' Unlike the other MASAS groups, the address also writes its first 100 characters
                ' into the row.
                Return True
            Case "MASAS_ADDR"
                If blnMasas11 Then
                    strValueIn = "Y"
                Else
                    strValueIn = ""
                End If
                Return True
            Case "POSTCODE_LINE"
                'Line where postcode should be placed
                strValueIn = GetPostcodeLine()
                Return True
            Case "DATE_ACC_AMENDED"
                ' Stamps the amendment date with the last six characters of DateToFMA's result for
                ' the current time.
                strValueIn = Right(DateToFMA(Now), 6)
                Return True
            Case "PAY_TO_ACCOUNT"
                ' Returns False when the parent has no value, so the column is skipped.
                If mParent.GetValue(ColName, strValueIn1, strValueOut1) Then
                    strValueIn1 = strValueIn1.Replace(".", "")
                    strValueOut1 = strValueOut1.Replace(".", "")
                    If Not ValuesAreIdentical(strValueIn1, strValueOut1) Then AddToLog(LogType, ColName, , strValueIn1, strValueOut1)
                    strValueIn = strValueOut1
                    Return True
                End If
            Case Else
                If mParent.GetValue(ColName, strValueIn1, strValueOut1) Then
                    If Not ValuesAreIdentical(strValueIn1, strValueOut1) Then AddToLog(LogType, ColName, , strValueIn1, strValueOut1)
                    strValueIn = strValueOut1
                    Return True
                Else
                    ' With no parent value, only an insert still writes the column, using its
                    ' new-account default; amendments skip it.
                    Select Case LogType
                        Case clsLogACCOUNTS.LogTypes.AddNew
                            Return True
                    End Select
                End If
        End Select
    End Function

    Private Function GetPostcodeLine() As String
        Dim strPostcode As String = ""
        Dim strPostcode_current As String = ""
        Dim strAddress_Line As String = ""
        Dim strAddress_current As String = ""

        ' strPostcode holds the country here; only the third argument receives a value.
        mParent.GetValue("COUNTRY", "", strPostcode)
        Select Case strPostcode.Length
            Case 0
                Return ""
            Case Else
                If GetCountryPostcodeLine(strPostcode, mstrCompanyNo) = "0" Then Return "0"
        End Select
        mParent.GetValue("POSTCODE", "", strPostcode_current)

        If strPostcode_current.Length > 0 Then
            For i As Integer = 1 To 5
                strAddress_Line = "ADDRESS_LINE_" & i
                mParent.GetValue(strAddress_Line, "", strAddress_current)
                If Left(strAddress_current, Len(strPostcode_current)).ToUpper = strPostcode_current.ToUpper Then
                    Return i
                End If
            Next
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Copies one account to key DBKey2 inside the given transaction: first the ESPG01 row with all
    ''' stored columns, then every MASAS record under the new key.
    ''' </summary>
    Public Function CopyData(ByRef ErrorMessage As String, ByVal connection As System.Data.OleDb.OleDbConnection, ByVal transaction As System.Data.OleDb.OleDbTransaction, ByVal DBKey As String, ByVal DBKey2 As String) As Boolean
        Dim strColList As String = ""
        Dim strColName As String = ""
        ' Starts at 1 to skip the key in entry 0, and leaves out columns that exist only in the
        ' query, so the column list matches the stored table.
        For i As Integer = 1 To UBound(mColumns)
            strColName = GetColName(i)
            Select Case strColName
                Case "ADDRESS_LINE_1", "ADDRESS_LINE_2", "ADDRESS_LINE_3", "ADDRESS_LINE_4", "ADDRESS_LINE_5", _
                     "FULL_NAME_ADDRESS", _
                     "INVOICE_CONTRA_1", "INVOICE_CONTRA_2", "INVOICE_CONTRA_3", "INVOICE_CONTRA_4", _
                     "BANK_CODE_1", "BANK_CODE_2", "BANK_CODE_3", "BANK_CODE_4", "BANK_COUNTRY", _
                     "VAT_REG_NO", "VAT_COUNTRY", _
                     "RELATED_ACCOUNT", "ACCRUAL_ACCOUNT", _
                     "IDENT", "FAX", "EMAIL"
                    'Do nothing
                Case Else
                    strColList &= "," & strColName
            End Select
        Next
        ' A ten-character key gets the "00" suffix to make the full twelve-character key.
        If DBKey2.Length = 10 Then DBKey2 = DBKey2 & "00"
        Dim strSQL As String = "INSERT INTO EUROBS.ESPG01 (G01_DBKEY" & strColList & ") SELECT '" & QuoteSQL(DBKey2) & "'" & strColList & " FROM EUROBS.ESPG01 WHERE G01_DBKEY = '" & QuoteSQL(DBKey) & "';"
        strSQL &= " INSERT INTO EUROBS.MASAS (G01_DBKEY, MASAS_REC_NUMBER, MASAS_DATA) SELECT '" & QuoteSQL(DBKey2) & "', MASAS_REC_NUMBER, MASAS_DATA FROM EUROBS.MASAS WHERE G01_DBKEY = '" & QuoteSQL(DBKey) & "';"

        ' Both INSERTs are sent to ExecuteSQL as one BEGIN ... END batch.
        strSQL = "BEGIN " & strSQL & " END;"
        ExecuteSQL(SQLSpecificDB(strSQL), ErrorMessage, connection, transaction)
        Return String.IsNullOrEmpty(ErrorMessage)
    End Function

    ''' <summary>
    ''' Forwards a log entry to the parent. Callers in this class pass the old value as ValueFrom
    ''' and the new one as ValueTo, and never pass a DataType.
    ''' </summary>
    Private Sub AddToLog(ByVal LogType As clsLogACCOUNTS.LogTypes, _
                         Optional ByVal DataField As String = "", _
                         Optional ByVal DataType As String = "", _
                         Optional ByVal ValueFrom As Object = Nothing, _
                         Optional ByVal ValueTo As Object = Nothing)

        mParent.AddToLog(LogType, DataField, DataType, ValueFrom, ValueTo)
    End Sub

End Class
