Imports System.Data.SqlClient
''' <summary>
''' Basic class encapsulating information about a Database field.
''' </summary>
''' <remarks>Multiple instances of the class exist, each one
''' representing information about separate and distinct database fields.
''' </remarks>
Public Class clsColumnInfo

    ''' <summary>
    ''' The different field types supported
    ''' </summary>
    Public Enum FieldTypes
        ''' <summary>
        ''' FieldType decides which format or lookup branch ValueIsValid runs; ftString has no case
        ''' of its own, so a string column only gets the required and length checks.
        ''' </summary>
        ftVoucherGroup = 1
        ftZENVIVIAAccount = 2
        ftDigits = 3
        ftAmount = 4
        ftString = 5
        ftDate = 6
        ftNumber = 7
    End Enum

    ''' <summary>
    ''' These codes reach the caller through ValueIsValid's ByRef argument; veNone is never assigned
    ''' there, so on success the caller's variable keeps whatever it held before.
    ''' </summary>
    Public Enum ValidationExceptions
        veNone = 0
        veRequiredField = 1
        veInvalidFormat = 2
        veExceededMaxLength = 3
        veSkipTable = 10

        veZENVIVIAAccountNotFound = 20
        veZENVIVIAAccountNotActive = 22

        veBookDateNotAuthorised = 30
        veVoucherDateTooFarInPast = 40
        veVoucherDateTooFarInFuture = 42

        veVoucherGroupInvalid = 50

    End Enum

    ''' <summary>
    ''' Every lookup in ValueIsValid (book dates, account info, voucher group) receives this
    ''' company; the second constructor never sets it, so it stays Nothing for entity columns.
    ''' </summary>
    Public Property ZENVIVIACompany As String
    Public Property DBField As String
    Public Property FieldType As FieldTypes
    Public Property FirstFieldForTable As Boolean
    ''' <summary>
    ''' Both constructors start this at -1, and nothing in this class assigns or reads it
    ''' afterwards.
    ''' </summary>
    Public Property FieldIndex As Integer
    Public Property DBTable As String
    Public Property Entity As String
    Public Property Required As Boolean
    ''' <summary>
    ''' Zero means no length limit, because the length check only runs when MaxLength is positive.
    ''' </summary>
    Public Property MaxLength As Int32
    Public Property IgnoreFieldFromDBInsertCreation As Boolean

    ''' <summary>
    ''' Builds a column bound to a database table and field; Entity is set empty and FieldIndex to
    ''' -1.
    ''' </summary>
    Public Sub New(ZENVIVIACo As String, Field As String, [Type] As FieldTypes, Table As String, Optional Req As Boolean = False, Optional MaxLen As Integer = 0,
                   Optional FirstField As Boolean = False, Optional IgnoreField As Boolean = False)
        ZENVIVIACompany = ZENVIVIACo
        DBField = Field
        DBTable = Table
        Required = Req
        MaxLength = MaxLen
        FieldType = [Type]
        FirstFieldForTable = FirstField
        Entity = ""
        FieldIndex = -1
        IgnoreFieldFromDBInsertCreation = IgnoreField
    End Sub

    ''' <summary>
    ''' Builds a column for a named entity with no table; MaxLength stays 0, so no length check
    ''' applies, and DBField stays Nothing.
    ''' </summary>
    Public Sub New([Type] As FieldTypes, EntityName As String, Optional Req As Boolean = False, Optional FirstField As Boolean = False)
        FieldType = [Type]
        Required = Req
        FirstFieldForTable = FirstField
        Entity = EntityName
        DBTable = ""
        FieldIndex = -1
    End Sub

    ''' <summary>
    ''' Checks run in a fixed order (required, then length, then the type-specific test), and the
    ''' first failure sets ex and returns False. A blank value that passed the required check skips
    ''' every later test and returns True.
    ''' </summary>
    Public Function ValueIsValid(Value As Object, ByRef ex As ValidationExceptions, Optional trans As SqlTransaction = Nothing) As Boolean
        If Required = True Then
            ' The required test trims, but the later tests do not: a value of " " in an optional
            ' ftAmount column passes here, then fails IsNumeric as veInvalidFormat.
            If Value Is Nothing OrElse Value.ToString().Trim().Length = 0 Then
                ' A blank first field of a table reports veSkipTable instead of veRequiredField,
                ' which separates it from blanks in the table's other required fields.
                If FirstFieldForTable = True Then
                    ex = ValidationExceptions.veSkipTable
                Else
                    ex = ValidationExceptions.veRequiredField
                End If
                Return False
            End If
        End If

        If Value IsNot Nothing AndAlso Value.ToString.Length > 0 Then
            ' Length is counted on the untrimmed text: with MaxLength 10, an 11-character value
            ' gives veExceededMaxLength before any format check.
            If MaxLength > 0 AndAlso Value.ToString.Length > MaxLength Then
                ex = ValidationExceptions.veExceededMaxLength
                Return False
            End If

            Select Case FieldType
                Case FieldTypes.ftAmount, FieldTypes.ftNumber
                    If IsNumeric(Value) = False Then
                        ex = ValidationExceptions.veInvalidFormat
                        Return False
                    End If
                Case FieldTypes.ftDate
                    If IsDate(Value) = False Then
                        ex = ValidationExceptions.veInvalidFormat
                        Return False
                    Else
                        ' Only BOOK_DATE and VOUCHER_DATE get a date window; any other date field
                        ' only has to parse.
                        If DBField.Equals("BOOK_DATE") Then
                            Dim DateA As Date
                            Dim DateB As Date
                            ' DateA and DateB are filled by reference, and the value must lie
                            ' between them, both ends included.
                            GetAuthorisedBookDates(ZENVIVIACompany, DateA, DateB)

                            If Value < DateA OrElse Value > DateB Then
                                ex = ValidationExceptions.veBookDateNotAuthorised
                                Return False
                            End If
                        ElseIf DBField.Equals("VOUCHER_DATE") Then
                            ' The window runs from midnight one year before today, so that instant
                            ' itself passes and one second earlier fails.
                            Dim Start As Date = DateSerial(Now.Year, Now.Month, Now.Day)  'Set to the start of today
                            If Value < DateAdd(DateInterval.Year, -1, Start) Then
                                ex = ValidationExceptions.veVoucherDateTooFarInPast
                                Return False
                            End If

                            ' DateAdd clamps to the month's end: from the 31st, with a 30-day
                            ' month following, it lands on the 30th, and adding a day minus a
                            ' second gives 23:59:59 on the 30th.
                            Dim EOInterval As Date = DateAdd(DateInterval.Month, 1, Start).AddDays(1).AddSeconds(-1) 'set to the end of the day one month from today
                            If Value > EOInterval Then
                                ex = ValidationExceptions.veVoucherDateTooFarInFuture
                                Return False
                            End If
                        End If
                    End If
                Case FieldTypes.ftDigits
                    If IsNumber(Value) = False Then
                        ex = ValidationExceptions.veInvalidFormat
                        Return False
                    End If
                Case FieldTypes.ftZENVIVIAAccount
                    Dim Status As AccountStatus = Nothing

                    ' Only the first seven characters must be digits, so a longer value such as
                    ' seven digits followed by a letter passes this format test.
                    If Value.ToString.Length < 7 OrElse IsNumber(Value.ToString.Substring(0, 7)) = False Then
                        ex = ValidationExceptions.veInvalidFormat
                        Return False
                    Else
                        ' The first character picks the lookup: a non-zero first digit searches
                        ' customer accounts, and a zero searches income accounts. Both calls fill
                        ' Status by reference.
                        If Value.ToString.Substring(0, 1).Equals("0") = False Then
                            If modFMASalesInvoiceImport.GetCustomerAccountInfo(CStr(Value), ZENVIVIACompany, "", "", "", "", "", Status, False) = False Then
                                ex = ValidationExceptions.veZENVIVIAAccountNotFound
                                Return False
                            End If
                        ElseIf Value.ToString.Substring(0, 1).Equals("0") = True Then
                            If modFMASalesInvoiceImport.GetIncomeAccount(CStr(Value), ZENVIVIACompany, Status) = False Then
                                ex = ValidationExceptions.veZENVIVIAAccountNotFound
                                Return False
                            End If
                        End If

                        ' An account that is found must also have the status asNormal; any other
                        ' status gives veZENVIVIAAccountNotActive.
                        If Status <> AccountStatus.asNormal Then
                            ex = ValidationExceptions.veZENVIVIAAccountNotActive
                            Return False
                        End If
                    End If
                Case FieldTypes.ftVoucherGroup
                    ' A voucher group must be exactly two characters before it is looked up for
                    ' the company.
                    If Value.ToString.Length <> 2 Then
                        ex = ValidationExceptions.veInvalidFormat
                        Return False
                    End If
                    If GetVoucherGroupUsage(ZENVIVIACompany, CStr(Value)) = DBNull.Value Then
                        ex = ValidationExceptions.veVoucherGroupInvalid
                        Return False
                    End If
            End Select
        End If

        Return True
    End Function

End Class
