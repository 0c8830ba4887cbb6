Option Strict Off
Option Explicit On

Imports System.Reflection

''' <summary>
''' Reads accounting lookup values from database views and parameter tables, and turns raw column
''' codes into the enums declared here or into plain strings. Queries built as text double the
''' single quotes in every caller-supplied value before they reach GetView or GetField. The other
''' queries bind their values through SqlCommand parameters. A lookup that finds nothing or meets an
''' unrecognised code returns DBNull.Value, an empty string, False or Date.MinValue instead of
''' raising. The authorised booking dates are the only cached result: they are kept in a
''' module-level view and re-read only when none is held or gblnRefreshAuthBookDates is True.
''' </summary>
Module modFMA
    '-------------------------------------------------------------------------------------------'
    ' Constants, Enums and other Windows API Declarations
    '-------------------------------------------------------------------------------------------'
    ' Module level variables
    Private mCnn As OleDb.OleDbConnection = Nothing
    Private WithEvents mDataAdapter As New OleDb.OleDbDataAdapter

    ''' <summary>
    ''' Cached result of the booking-date query. It is reused for every later call, whatever company
    ''' is passed, until gblnRefreshAuthBookDates forces a re-read.
    ''' </summary>
    Private mdvAuthBookDates As DataView = Nothing

    ''' <summary>
    ''' Setting this to True makes the next GetAuthorisedBookDates call re-query, and that call sets
    ''' it back to False.
    ''' </summary>
    Public gblnRefreshAuthBookDates As Boolean

    '-------------------------------------------------------------------------------------------'
    ' Module specific Enums, Classes and Windows API Declarations
    '-------------------------------------------------------------------------------------------'
    Public Enum AccountStatus
        asNormal = 1
        asClosed
        asInactive
    End Enum

    ''' <summary>
    ''' acnsDeleted is 0 and acnsActive is 1. The note query embeds this numeric value directly in
    ''' its SQL text.
    ''' </summary>
    Public Enum AccNoteStatus
        acnsDeleted
        acnsActive
    End Enum

    Public Enum VoucherGroupUsage
        vguSalesInvoice = 1
        vguSalesCreditNote = 2
    End Enum

    ''' <summary>
    ''' The values are explicit and not in declaration order. tuInlandMulti has no single-letter
    ''' code in either GetVATUsage or GetMultiRateVATCode.
    ''' </summary>
    Public Enum TaxUsage
        tuInland = 0
        tuInlandMulti = 3
        tuECGoods = 4
        tuECServices = 5
        tuNonEC = 2
    End Enum

    ''' <summary>
    ''' Every matching row of the creditor view is returned. Quotes in both arguments are doubled so
    ''' they stay inside the SQL string literals.
    ''' </summary>
    Public Function GetCreditorAccountInfo(ByVal Company As String, ByVal AccountNo As String) As DataView
        Return GetView("SELECT * FROM FMAVIEW.VL_CREDITORS WHERE COMPANY = '" & Replace(Company, "'", "''") & "' AND ACCOUNT = '" & Replace(AccountNo, "'", "''") & "'", False)
    End Function

    Public Function GetCompanyHomeCurrency(ByVal Company As String) As String
        Return CNullStr(GetField("SELECT T90_HOME_CURRENCY FROM FMAVIEW.T90_VIEW WHERE T90_CO = '" & Replace(Company, "'", "''") & "'", False))
    End Function

    ''' <summary>
    ''' Returns True and fills the three ByRef arguments only when an active note row comes back;
    ''' otherwise the result is False.
    ''' </summary>
    Public Function DoesAccountHaveNotes(ByVal Company As String, ByVal Account As String, ByRef LatestNoteDate As Date, ByRef LatestNoteAuth As String, ByRef LatestNoteText As String) As Boolean
        Dim strSelect As String = ""

        ' Runtime errors inside this function are not passed on to the caller.
        On Error Resume Next

        ' Both forms pick the single most recently updated active note: the HPUX form limits an
        ' ordered subquery with ROWNUM and the Windows form uses TOP 1. Created_At, not
        ' Updated_At, is what is returned as the note date.
        If gApp.HostType = HostTypes.HOST_HPUX Then
            strSelect = "Select * From (Select 1 Record_Exists, Created_At, Created_By, Note From ACCNOTES.ACCOUNT_NOTES Where COMPANY='" & Replace(Company, "'", "''") & "' And ACCOUNT='" & Replace(Account, "'", "''") & "' And STATUS = " & AccNoteStatus.acnsActive & " Order By Updated_At Desc) Where RowNum=1"
        ElseIf gApp.HostType = HostTypes.HOST_WINDOWS Then
            strSelect = "Select TOP 1 1 Record_Exists, Created_At, Created_By, Note From ACCNOTES.ACCOUNT_NOTES Where COMPANY='" & Replace(Company, "'", "''") & "' And ACCOUNT='" & Replace(Account, "'", "''") & "' And STATUS = " & AccNoteStatus.acnsActive & " Order By Updated_At Desc"
        End If

        With GetView(strSelect, False)
            Dim dtbl As DataTable = .ToTable
            If dtbl IsNot Nothing AndAlso dtbl.Rows.Count = 1 Then
                ' Ordinals 1 to 3 skip the constant Record_Exists column at ordinal 0.
                LatestNoteDate = dtbl.Rows(0)(1)
                LatestNoteAuth = dtbl.Rows(0)(2)
                LatestNoteText = dtbl.Rows(0)(3)
                Return True
            End If
            dtbl = Nothing
        End With

        Return False
    End Function

    Public Sub GetAuthorisedBookDates(ByVal FMACompany As String, ByRef BookDateFrom As Date, ByRef BookDateTo As Date)
        If mdvAuthBookDates Is Nothing OrElse gblnRefreshAuthBookDates Then
            ' The parameter data holds a two-digit day, month and year, in that order, at
            ' positions 39 to 44 for the start and 4 to 9 for the end. These are reassembled with
            ' a '20' century prefix. The start is set to midnight and the end to 23:59:59 so the
            ' whole last day is included.
            Using cmd As New SqlClient.SqlCommand("SELECT 
                                        CONVERT(datetime, '20' + SUBSTRING(PAR_DATA, 43, 2) + SUBSTRING(PAR_DATA, 41, 2) + SUBSTRING(PAR_DATA, 39, 2) + ' 00:00:00') AS FromDate, 
                                        CONVERT(datetime, '20' + SUBSTRING(PAR_DATA, 8, 2) + SUBSTRING(PAR_DATA, 6, 2) + SUBSTRING(PAR_DATA, 4, 2) + ' 23:59:59') AS ToDate
                                        FROM [EUROBS].[ESPPAR]
                                        Where PAR_DBKEY = @ParDBKey")
                cmd.Parameters.AddWithValue("@ParDBKey", "0000800" & FMACompany & "01")
                mdvAuthBookDates = GetView(cmd, Nothing, False)
            End Using
            gblnRefreshAuthBookDates = False
        End If
        ' An empty result gives Date.MinValue for both bounds, which callers can test for.
        If mdvAuthBookDates.Count > 0 Then
            BookDateFrom = mdvAuthBookDates(0)("FromDate")
            BookDateTo = mdvAuthBookDates(0)("ToDate")
        Else
            BookDateFrom = Date.MinValue
            BookDateTo = Date.MinValue
        End If
    End Sub

    ''' <summary>
    ''' Returns a TaxUsage value boxed as Object. It returns DBNull.Value when no row matches or
    ''' when the code is not one of the four recognised characters, where a single space means
    ''' inland.
    ''' </summary>
    Public Function GetVATUsage(ByVal FMACompany As String, ByVal VATCode As String) As Object
        Using cmd As New SqlClient.SqlCommand("Select T91_USAGE From FMAVIEW.T91_VIEW_ALL_CO Where T91_CO = @Company And T91_TAX_TYPE = @VatCode")
            cmd.Parameters.AddWithValue("@Company", FMACompany)
            cmd.Parameters.AddWithValue("@VatCode", VATCode)
            Dim pVatUsage As Object = GetField(cmd, Nothing, False)
            If pVatUsage Is Nothing Then
                Return DBNull.Value
            End If
            Select Case pVatUsage
                Case " "
                    Return TaxUsage.tuInland
                Case "E"
                    Return TaxUsage.tuECGoods
                Case "F"
                    Return TaxUsage.tuECServices
                Case "X"
                    Return TaxUsage.tuNonEC
                Case Else
                    Return DBNull.Value
            End Select
        End Using
    End Function

    ''' <summary>
    ''' Finds a tax type for the usage whose percent field is made entirely of '9' characters,
    ''' marked Net, with a non-blank sales entry and a matching table 91 parameter row whose third
    ''' data character is blank. For example, a four-character T91_TAX_PERCENT matches only '9999'.
    ''' </summary>
    Public Function GetMultiRateVATCode(ByVal FMACompany As String, ByVal Usage As TaxUsage) As Object
        Using cmd As New SqlClient.SqlCommand("Select T91_TAX_TYPE From FMAVIEW.T91_VIEW_ALL_CO 
                                    INNER JOIN FMAVIEW.PAR_TABLES ON T91_CO = PAR_CO AND PAR_TABLE = '91' AND T91_TAX_TYPE = SUBSTRING(PAR_DBKEY, 9, 2) AND SUBSTRING(PAR_DATA, 3, 1) = ' '
                                    WHERE T91_CO = @Company AND T91_USAGE = @Usage
                                    AND T91_TAX_PERCENT = REPLICATE(@Rate, LEN(T91_TAX_PERCENT)) 
                                    AND T91_GROSS = @Gross AND LEN(LTRIM(RTRIM(T91_SALES))) > 0")
            Dim pVatUsage As String = ""
            cmd.Parameters.AddWithValue("@Company", FMACompany)
            cmd.Parameters.AddWithValue("@Rate", "9")
            cmd.Parameters.AddWithValue("@Gross", "Net")
            ' A Usage value with no case here, such as tuInlandMulti, leaves the usage parameter
            ' as an empty string.
            Select Case Usage
                Case TaxUsage.tuInland
                    pVatUsage = " "
                Case TaxUsage.tuECGoods
                    pVatUsage = "E"
                Case TaxUsage.tuECServices
                    pVatUsage = "F"
                Case TaxUsage.tuNonEC
                    pVatUsage = "X"
            End Select
            cmd.Parameters.AddWithValue("@Usage", pVatUsage)
            ' No matching row returns DBNull.Value rather than Nothing, as the other lookups do.
            Dim pVATCode As Object = GetField(cmd, Nothing, False)
            If pVATCode Is Nothing Then
                Return DBNull.Value
            Else
                Return pVATCode
            End If
        End Using
    End Function

    Public Function GetVoucherGroupUsage(ByVal FMACompany As String, ByVal VoucherGroup As String) As Object
        Using cmd As New SqlClient.SqlCommand("Select T71_USAGE_CODE From FMAVIEW.T71_VIEW_ALL_CO Where T71_CO = @Company And T71_VOUCHER_GROUP = @VoucherGroup")
            cmd.Parameters.AddWithValue("@Company", FMACompany)
            cmd.Parameters.AddWithValue("@VoucherGroup", VoucherGroup)
            Dim pVGUsage As Object = GetField(cmd, Nothing, False)
            If pVGUsage Is Nothing Then
                Return DBNull.Value
            End If
            ' The codes are compared with a trailing space, so a stored value held as 'ID' without
            ' padding falls through to DBNull.Value.
            Select Case pVGUsage
                Case "ID "
                    Return VoucherGroupUsage.vguSalesInvoice
                Case "CD "
                    Return VoucherGroupUsage.vguSalesCreditNote
                Case Else
                    Return DBNull.Value
            End Select
        End Using
    End Function

    Public Function GetReplyToEmailAddressFromFMA(ByVal FMACompany As String, ByVal Key As String) As String
        ' Only a negative numeric key is looked up; a blank, non-numeric, zero or positive key
        ' returns an empty string.
        If Key.Trim.Length > 0 AndAlso IsNumeric(Key) AndAlso CDbl(Key) < 0 Then
            ' The key is made positive and padded to at least four digits, and its first two
            ' digits are the table and the next two the entry. For example, '-9105' gives '9105',
            ' read as table '91' and entry '05'; any digits beyond the fourth are ignored.
            Dim TypeKey As String = Format(CInt(Key) * -1, "0000")
            Using cmd As New SqlClient.SqlCommand("SELECT SUBSTRING(PAR_DATA, 1, 60) AS REPLY_TO_EMAIL_ADDRESS FROM [FMAVIEW].[PAR_TABLES] 
                                        WHERE PAR_CO = @Company 
                                        AND PAR_TABLE = @Table
                                        AND SUBSTRING(PAR_DBKEY, 9, 2) = @Key")
                cmd.Parameters.AddWithValue("@Company", FMACompany)
                cmd.Parameters.AddWithValue("@Table", TypeKey.Substring(0, 2))
                cmd.Parameters.AddWithValue("@Key", TypeKey.Substring(2, 2))
                With GetView(cmd, Nothing, False)
                    If .Count > 0 Then
                        ' The first matching row's first 60 characters of parameter data are
                        ' trimmed and returned.
                        Return .Item(0).Item("REPLY_TO_EMAIL_ADDRESS").ToString.Trim
                    End If
                End With
            End Using
        End If
        Return ""
    End Function

End Module
