Option Strict Off
Option Explicit On

Imports System.Data.OleDb

''' <summary>
''' Hands out the next free account and fixed asset numbers for one company and parameter set. It
''' works from the PAR_DATA text of ESPPAR rows. Initialise must run first, because every key built
''' here embeds the company and parameter numbers it stores.
''' </summary>
Public Class clsESPPAR
    ''' <summary>
    ''' Company number used in ESPPAR keys. It can differ from the company passed to Initialise when
    ''' a T1 record points elsewhere.
    ''' </summary>
    Private mstrCompanyNo As String
    Private mstrParameterNo As String

    ''' <summary>
    ''' Until Initialise runs, both key parts are empty, so any key built from them would have no
    ''' company or parameter characters.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        mstrCompanyNo = ""
        mstrParameterNo = ""
    End Sub

    ''' <summary>
    ''' Doubling single quotes keeps a value inside its SQL string literal, so O'Neil becomes
    ''' O''Neil.
    ''' </summary>
    Private Function SQLQuote(Value As String) As String
        Return Replace(Value, "'", "''")
    End Function

    Public Sub Initialise(CompanyNo As String, Optional ParameterNo As String = "FD")
        Dim strSQL As String

        'May be more than one T1 ESPPAR record for a company.
        'The first T1 entry determines where the T2 parameters are stored,
        'so default to the requested CompanyNo
        'Get Company No
        strSQL = "Select Substring(PAR_DATA,1,3) From EUROBS.ESPPAR Where PAR_DBKEY='0" & SQLQuote(CompanyNo) & "T1  " & SQLQuote(ParameterNo) & "  '"
        ' The T1 key is "0", the company, "T1", two spaces, the parameter number and two spaces.
        ' The first three characters of its data name the company that holds the T2 rows.
        mstrCompanyNo = CNullStr(GetField(SQLSpecificDB(strSQL), False))

        'If not found
        If Len(mstrCompanyNo) = 0 Then
            'Default to Company
            mstrCompanyNo = CompanyNo
        End If

        'Save Parameter No
        mstrParameterNo = ParameterNo
    End Sub

    'This function does not get a DataTable for safety, so save
    'On an error it does not lock the record.
    Public Function GetData(LedgerNo As String) As String
        ' Key positions 2-4 hold the company, 5-6 the parameter and 7-10 the ledger. The ledger is
        ' left-padded to four characters, so "5" matches "0005" and "12345" matches "2345".
        GetData = GetField(SQLSpecificDB("Select PAR_DATA From EUROBS.ESPPAR Where Substring(PAR_DBKEY,2,3)='" & SQLQuote(mstrCompanyNo) & "' And Substring(PAR_DBKEY,5,2)='" & SQLQuote(mstrParameterNo) & "' And Substring(PAR_DBKEY,7,4)='" & SQLQuote(Right("000" & LedgerNo, 4)) & "'"), True)
    End Function

    Public Function SelectCmd(connection As OleDbConnection, transaction As OleDbTransaction, LedgerNo As String) As OleDbCommand
        Dim strSQL As String

        ' Same key filter as GetData, but here the command runs on the caller's connection and
        ' transaction.
        strSQL = "Select PAR_DATA From EUROBS.ESPPAR Where Substring(PAR_DBKEY,2,3)='" & SQLQuote(mstrCompanyNo) & "' And Substring(PAR_DBKEY,5,2)='" & SQLQuote(mstrParameterNo) & "' And Substring(PAR_DBKEY,7,4)='" & SQLQuote(Right("000" & LedgerNo, 4)) & "'"
        SelectCmd = New OleDbCommand(SQLSpecificDB(strSQL), connection, transaction)
        GenerateParamsOleDbSQLCommand(SelectCmd)

    End Function

    ''' <summary>
    ''' Builds two statements in one command: the first ESPPAR row for a ledger, and its matching
    ''' ESPPARD row.
    ''' </summary>
    Public Function InsertCmd(connection As OleDbConnection, transaction As OleDbTransaction, LedgerNo As String) As OleDbCommand
        Dim strValue As String
        Dim strKey As String
        Dim strData As String
        Dim strSQL As String

        ' The new row's data starts at 000000001, followed by 60 spaces and "0", which gives the
        ' 70-character width that UpdateCmd writes.
        strValue = "000000001"
        ' The ledger gets a single leading "0". A three-character ledger therefore fills positions
        ' 7-10, which is where SelectCmd and UpdateCmd look for it.
        strKey = "0" & mstrCompanyNo & mstrParameterNo & "0" & LedgerNo & "00"
        strData = "Insert Into EUROBS.ESPPAR (PAR_DBKEY,PAR_DATA) Values ('" & SQLQuote(strKey) & "','" & strValue & Space(60) & "0');"
        ' ESPPARD stores the key split into its first six and last six characters.
        strData &= "Insert Into EUROBS.ESPPARD (PAR_FIRM_TAB,PAR_SUB_KEY) Values ('" & SQLQuote(Left(strKey, 6)) & "','" & SQLQuote(Right(strKey, 6)) & "')"
        strSQL = strData

        InsertCmd = New OleDbCommand(SQLSpecificDB(strSQL), connection, transaction)
        GenerateParamsOleDbSQLCommand(InsertCmd)

    End Function

    Public Function UpdateCmd(connection As OleDbConnection, transaction As OleDbTransaction, LedgerNo As String) As OleDbCommand
        Dim strSQL As String

        ' The new PAR_DATA comes from the tilde-delimited marker, not a literal. The marker
        ' carries the GetOLEDBVarChar type, length 70 and source column PAR_DATA.
        strSQL = "Update EUROBS.ESPPAR SET PAR_DATA = ~ParData," & GetOLEDBVarChar & ",70,PAR_DATA~ Where Substring(PAR_DBKEY,2,3)='" & SQLQuote(mstrCompanyNo) & "' And Substring(PAR_DBKEY,5,2)='" & SQLQuote(mstrParameterNo) & "' And Substring(PAR_DBKEY,7,4)='" & SQLQuote(Right("000" & LedgerNo, 4)) & "'"

        UpdateCmd = New OleDbCommand(SQLSpecificDB(strSQL), connection, transaction)

        GenerateParamsOleDbSQLCommand(UpdateCmd)
    End Function

    ''' <summary>
    ''' dt must already hold the parameter row, because Rows(0) is read unguarded. The new pointer
    ''' is written only into dt, so the caller must save it, for example through UpdateCmd.
    ''' </summary>
    Public Function GetAccountNumber(ByRef dt As DataTable, LedgerNo As String, CheckDigit As String, Increment As Integer) As String
        Dim lngValue As Integer
        Dim strCurrent As String
        Dim strData As String
        Dim strPart() As String

        'Test Current Value
        ReDim strPart(3)
        strData = ""
        strCurrent = ""

        'Locate Last Account Used
        With dt
            strCurrent = CNullStr(.Rows(0).Item("PAR_DATA"))

            strPart(1) = Mid(strCurrent, 1, 32)
            strPart(2) = Mid(strCurrent, 33, 6)
            ' Characters 39-70 are kept so the record can be rebuilt at its original width around
            ' the six-character counter in 33-38.
            strPart(3) = Mid(strCurrent, 39, 32)

            'Check if there is data in the left of the array
            If IsNumericTJ(strPart(2)) = True Then
                lngValue = CInt(strPart(2))
                ' The counter is refused once the next step would pass 999999. With Increment 10,
                ' a last value of 999990 throws, while 999989 is still allowed.
                If lngValue >= (999999 - Increment) Then
                    Throw New Exception("Unable to allocate account number (T.95)")
                End If
            Else
                'Handle a no valid number being in the first position
            End If

            ' If the stored counter is not numeric, lngValue stays 0, so the first candidate
            ' equals Increment.
            strPart(2) = ""
            Do While Len(strPart(2)) <= 0
                lngValue = lngValue + Increment
                strData = Format(lngValue, "000000")
                strData = Right(strData, 6)
                If CheckDigit <> "0" Then
                    strData = CalculateCheckDigit(LedgerNo, CheckDigit, strData)
                End If
                ' For company "001", ledger "AR" and candidate "000123", the ESPG01 key probed is
                ' "001AR00012300". With a check digit, the last of the six characters is replaced
                ' first.
                strData = mstrCompanyNo & UCase(LedgerNo) & UCase(strData) & Space(6 - Len(strData)) & "00"

                If CDbl(GetField(SQLSpecificDB("Select Count(*) From EUROBS.ESPG01 Where Upper(G01_DBKEY) = '" & SQLQuote(strData) & "'"), False)) = 0 Then
                    'Available
                    strData = Format(lngValue, "000000")
                    ' A non-empty strPart(2) ends the loop. It holds the plain counter, and that
                    ' plain counter, not the check-digit form, is what gets stored and returned.
                    strPart(2) = strData
                End If
            Loop

            'Save Pointer
            strCurrent = strPart(1) & strPart(2) & strPart(3)
            .Rows(0).Item("PAR_DATA") = strCurrent
        End With

        'Get the value to return to the user
        'Get only the last 6 characters for the return string in 6 length
        GetAccountNumber = Right(strData, 6)
    End Function

    '######################################################################################
    Public Function CalculateCheckDigit(LedgerNo As String, CheckDigit As String, value As String) As String
        ' Means(i) and Factor(i) index characters from zero. Positions 1-9 are weighted by
        ' 2,9,8,7,6,5,4,3,2, and a character that is not a digit adds 0 through Val.
        Dim Means As String
        Dim Factor As String
        Means = "0" & mstrCompanyNo & LedgerNo & Left(value, 5) & "0"
        Factor = "0298765432"
        Dim i As Integer

        Dim startcount As Integer = 1
        Dim holdstring As Integer = 0
        Dim work As Integer = 0
        Dim num As Integer = 0
        Dim TotOnUnits As Integer = 11

        ' Types 1 and 3 use modulus 10; types 2 and others use modulus 11.
        If CheckDigit = "1" Or CheckDigit = "3" Then
            TotOnUnits = 10
        End If

        ' Types 1 and 2 start weighting at position 4. With a three-character company, that skips
        ' the company digits.
        If CheckDigit = "1" Or CheckDigit = "2" Then
            startcount = 4
        End If

        For i = startcount To 9
            work = (Val(Means(i))) * ((Val(Factor(i))))
            holdstring = holdstring + work
        Next

        ' For example, with modulus 10 a sum of 47 leaves remainder 7, which gives check digit 3.
        ' When the remainder is 0 the result is 10 or 11, and only its first character "1" is
        ' kept.
        num = Int(holdstring / TotOnUnits) * TotOnUnits

        holdstring = holdstring - num
        holdstring = TotOnUnits - holdstring
        value = Left(value, 5) & CStr(holdstring.ToString()(0))

        CalculateCheckDigit = value

    End Function

    ''' <summary>
    ''' Reads the stored counter directly and applies the same upper bound as GetAccountNumber.
    ''' Unlike that method, it returns False when the counter is not numeric.
    ''' </summary>
    Public Function OKToAddAccountNumber(LedgerNo As String, Increment As Integer) As Boolean
        Dim strCurrentValue As String

        'Locate Last Account Used
        strCurrentValue = Mid(GetData(LedgerNo), 33, 6)

        'Check if there is data in the left of the array
        If IsNumericTJ(strCurrentValue) = True Then
            'Test if can be incremented
            If Val(strCurrentValue) >= (999999 - Increment) Then
                OKToAddAccountNumber = False
            Else
                OKToAddAccountNumber = True
            End If
        Else
            'Handle a no valid number being in the first position
            OKToAddAccountNumber = False
        End If
    End Function

    ''' <summary>
    ''' The first nine characters of PAR_DATA hold the last asset counter. Only its rightmost Length
    ''' digits form the asset number.
    ''' </summary>
    Public Function GetFixedAssetNumber(ByRef dt As DataTable, Length As Integer, LedgerNo As String) As String
        Dim lngLast As Integer
        Dim Current As String
        Dim strData As String

        'Test Current Value
        lngLast = 0
        Current = ""
        strData = ""

        'Locate Last Account Used
        With dt
            ' For an empty table, a blank row is added and Right("000000001", Length) is returned.
            ' That number is not checked against ESPANS, and no PAR_DATA is written.
            If .Rows.Count = 0 Then
                'Add an Empty Row
                strData = "000000001"
                .Rows.Add()
            Else
                'Get Current Position
                Current = Left(CNullStr(.Rows(0).Item("PAR_DATA")), 9)
                If IsNumericTJ(Current) = True Then
                    ' With Length 4, a stored "000009999" ends as "9999" and stops allocation.
                    If Right(Current, Length) = Right("999999999", Length) Then
                        Throw New Exception("No more Assets can be added to this Ledger")
                    End If
                    lngLast = CInt(Current)
                Else
                    'Handle a no valid number being in the first position
                End If

                'Loop to locate unused account
                Current = ""
                Do While Len(Current) <= 0
                    lngLast = lngLast + 1
                    strData = Format(lngLast, "000000000")
                    strData = Right(strData, Length)

                    'Check Number is not in use
                    strData = mstrCompanyNo & UCase(LedgerNo) & UCase(strData) & Space(9 - Len(strData)) & "0"

                    'Get Balance Entry
                    If CDbl(GetField(SQLSpecificDB("Select Count(*) From EUROBS.ESPANS" & " Where Upper(ASS_KEY) = '" & SQLQuote(strData) & "'"), False)) = 0 Then
                        'Available
                        strData = Format(lngLast, "000000000")
                        ' The full nine-digit counter is saved. The write-back then replaces only
                        ' the first nine characters of PAR_DATA.
                        Current = strData
                    End If
                Loop

                'Save Pointer
                .Rows(0).Item("PAR_DATA") = Current & Mid(CStr(.Rows(0).Item("PAR_DATA")), 10)
            End If
        End With

        'Return Code
        GetFixedAssetNumber = Right(strData, Length)
    End Function

End Class
