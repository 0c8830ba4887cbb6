Option Strict Off
Option Explicit On

Imports System.Globalization

Module modFormatting

#Region "Variables"

    Private mCurrencyNoOfDP As Long = -1
    ''' <summary>
    ''' Each of these is filled on its first use and then kept for the life of the module.
    ''' </summary>
    Private mGetUINumberFormat As NumberFormatInfo
    Private mGetFMADocNumberFormat As NumberFormatInfo
    Private mGetCurrentFMANumberFormat As NumberFormatInfo
    Private mGetUIDateFormat As DateTimeFormatInfo
    Private mGetFMADocDateFormat As DateTimeFormatInfo
    Private mstrT90_DateCode As String = ""
    Private miT90_DecimalPointType As Integer = -1

#End Region

#Region "Number formats"

    ''' <summary>
    ''' Reads T90_NO_DEC_PLACES from the first T90 row whose T90_CO matches the company, or returns
    ''' 0 when no row matches.
    ''' </summary>
    Public ReadOnly Property GetCurrencyNoOfDP(ByVal FMACompany As String) As Long
        Get
            Dim iRow As System.Data.DataRowView
            Dim dvFMACurrPeriod As System.Data.DataView
            dvFMACurrPeriod = T90()
            dvFMACurrPeriod.RowFilter = "T90_CO = '" & FMACompany & "'"
            If dvFMACurrPeriod.Count > 0 Then
                iRow = dvFMACurrPeriod.Item(0)
                GetCurrencyNoOfDP = CLng(CNullStr(iRow.Item("T90_NO_DEC_PLACES")))
            Else
                GetCurrencyNoOfDP = 0
            End If
        End Get
    End Property

    ''' <summary>
    ''' The result is 10 raised to the company's decimal places. For example, 2 places gives 100 and
    ''' 0 places gives 1.
    ''' </summary>
    Public ReadOnly Property FMACurrencyDivider(ByVal FMACompany As String) As Long
        Get
            Return CLng(10 ^ GetCurrencyNoOfDP(FMACompany))
        End Get
    End Property

    ''' <summary>
    ''' Culture is replaced by a clone of the application culture, so the object the caller passed
    ''' in is left untouched.
    ''' </summary>
    Public Sub InitialiseCultureFormatting(ByRef Culture As CultureInfo, ByRef FMACompany As String)
        Culture = CType(System.Windows.Forms.Application.CurrentCulture.Clone, CultureInfo)
        Culture.NumberFormat = GetUINumberFormat(FMACompany)
        Culture.DateTimeFormat = GetUIDateFormat()
    End Sub


    ''' <summary>
    ''' Unlike InitialiseCultureFormatting, this changes the caller's culture object in place.
    ''' </summary>
    Public Sub SetUICultureFormat(ByRef Culture As CultureInfo, ByRef FMACompany As String)
        Culture.NumberFormat = GetUINumberFormat(FMACompany)
        Culture.DateTimeFormat = GetUIDateFormat()
    End Sub

    Public Sub SetFMADocsCultureFormat(ByRef Culture As CultureInfo, ByRef FMACompany As String)
        Culture.NumberFormat = GetFMADocsNumberFormat(FMACompany)
        Culture.DateTimeFormat = GetFMADocsDateFormat(FMACompany)
    End Sub



    ''' <summary>
    ''' The pattern is built once and cached. The short and long date patterns are set to the same
    ''' two-digit-field string.
    ''' </summary>
    Private Function GetUIDateFormat() As DateTimeFormatInfo
        If mGetUIDateFormat Is Nothing Then
            mGetUIDateFormat = CType(System.Windows.Forms.Application.CurrentCulture.DateTimeFormat.Clone, DateTimeFormatInfo)
            mGetUIDateFormat.ShortDatePattern = GetUIDateFormatstr()
            mGetUIDateFormat.LongDatePattern = GetUIDateFormatstr()
        End If
        Return mGetUIDateFormat
    End Function

    ''' <summary>
    ''' This is rebuilt on every call. Code "A" gives MM.dd.yy and "S" gives yy.MM.dd. Any other
    ''' code, including the empty one returned when the company has no T90 row, gives dd.MM.yy.
    ''' </summary>
    Public Function GetFMADocsDateFormat(ByRef FMACompany As String) As DateTimeFormatInfo

        Dim strDateFormatCode As String
        mGetFMADocDateFormat = CType(System.Windows.Forms.Application.CurrentCulture.DateTimeFormat.Clone, DateTimeFormatInfo)
        strDateFormatCode = GetFMADateFormatCode(FMACompany, True)

        If strDateFormatCode = "A" Then
            mGetFMADocDateFormat.ShortDatePattern = "MM.dd.yy"

        ElseIf strDateFormatCode = "S" Then
            mGetFMADocDateFormat.ShortDatePattern = "yy.MM.dd"
        Else
            mGetFMADocDateFormat.ShortDatePattern = "dd.MM.yy"
        End If

        Return mGetFMADocDateFormat

    End Function

    ''' <summary>
    ''' Returns the raw T90_DATE_FORMAT value for the company's first row, without any check.
    ''' </summary>
    Public Function GetFMADateFormatCode(ByRef FMACompany As String, Optional ByVal Refresh As Boolean = False) As String

        Dim dvFMACurrPeriod As DataView
        dvFMACurrPeriod = T90()
        dvFMACurrPeriod.RowFilter = "T90_CO = '" & FMACompany & "'"
        If dvFMACurrPeriod.Count > 0 Then
            GetFMADateFormatCode = CNullStr(dvFMACurrPeriod.Item(0).Item("T90_DATE_FORMAT"))
        Else
            GetFMADateFormatCode = "" ' No default DATE_FORMAT FROM FMA
        End If
    End Function

    ''' <summary>
    ''' Only the field order is taken from the culture. For example, "M/d/yyyy" with separator "/"
    ''' becomes "MM/dd/yy", or "MM/dd/yyyy" when IncludeCentury is set.
    ''' </summary>
    Public Function GetUIDateFormatstr(Optional ByVal IncludeCentury As Boolean = False) As String
        Dim strShortDatePattern As String
        Dim strDateSeparator As String
        strShortDatePattern = System.Windows.Forms.Application.CurrentCulture.DateTimeFormat.ShortDatePattern
        ' Weekday names are removed first so that a leading weekday is not read as the day field.
        ' Only the first remaining character then decides the order.
        strShortDatePattern = strShortDatePattern.Replace("dddd", "").Replace("ddd", "")
        strDateSeparator = GetDateSeparator()
        If strShortDatePattern.StartsWith("M") Then
            GetUIDateFormatstr = "MM" & strDateSeparator & "dd" & strDateSeparator & "yy"
        ElseIf strShortDatePattern.StartsWith("y") Then
            GetUIDateFormatstr = "yy" & strDateSeparator & "MM" & strDateSeparator & "dd"
        Else
            GetUIDateFormatstr = "dd" & strDateSeparator & "MM" & strDateSeparator & "yy"
        End If
        If IncludeCentury = True Then GetUIDateFormatstr = GetUIDateFormatstr.Replace("yy", "yyyy")
    End Function

    ''' <summary>
    ''' The culture's separator is reduced to "/", "." or "-". Any other separator falls back to
    ''' "/".
    ''' </summary>
    Private Function GetDateSeparator() As String
        Dim strSeparator As String
        strSeparator = System.Windows.Forms.Application.CurrentCulture.DateTimeFormat.DateSeparator

        If strSeparator.Contains("/") Then
            GetDateSeparator = "/"
        ElseIf strSeparator.Contains(".") Then
            GetDateSeparator = "."
        ElseIf strSeparator.Contains("-") Then
            GetDateSeparator = "-"
        Else
            GetDateSeparator = "/"
        End If
    End Function

    ''' <summary>
    ''' The format is cached from the company passed on the first call. Later calls return that same
    ''' object whatever company they pass.
    ''' </summary>
    Public Function GetUINumberFormat(ByVal FMACompany As String) As NumberFormatInfo
        If mGetUINumberFormat Is Nothing Then
            With CType(System.Windows.Forms.Application.CurrentCulture.NumberFormat.Clone, NumberFormatInfo)
                ' With pattern 0 a negative number is shown in parentheses. The currency pattern
                ' with an empty symbol does the same.
                .NumberNegativePattern = 0
                .CurrencyDecimalDigits = CInt(GetCurrencyNoOfDP(FMACompany))
                .CurrencyNegativePattern = 0
                .CurrencySymbol = ""
                mGetUINumberFormat = .Clone
            End With
        End If
        Return mGetUINumberFormat
    End Function

    ''' <summary>
    ''' Reads T90_DECIMAL_POINT for the company's first row, or returns 0 when no row matches.
    ''' </summary>
    Public Function GetFMADecimalPointType(ByVal FMACompany As String, Optional ByVal Refresh As Boolean = False) As Integer

        Dim iRow As DataRowView
        Dim dvFMACurrPeriod As DataView

        dvFMACurrPeriod = T90()
        dvFMACurrPeriod.RowFilter = "T90_CO = '" & FMACompany & "'"
        If dvFMACurrPeriod.Count > 0 Then
            iRow = dvFMACurrPeriod.Item(0)
            GetFMADecimalPointType = CInt(CNullStr(iRow.Item("T90_DECIMAL_POINT")))
        Else
            GetFMADecimalPointType = 0
        End If
    End Function

    ''' <summary>
    ''' This format is built once and rebuilt when the company's decimal point type changes. Its defaults are a "." decimal
    ''' and a "," group, two currency digits, no symbol and a trailing minus for numbers.
    ''' </summary>
    Public Function GetFMADocsNumberFormat(ByVal FMACompany As String) As NumberFormatInfo
        Dim iDecimalPointType As Integer = GetFMADecimalPointType(FMACompany)
        If mGetFMADocNumberFormat Is Nothing OrElse iDecimalPointType <> miT90_DecimalPointType Then
            miT90_DecimalPointType = iDecimalPointType

            mGetFMADocNumberFormat = CType(System.Windows.Forms.Application.CurrentCulture.NumberFormat.Clone, NumberFormatInfo)
            With mGetFMADocNumberFormat
                .NegativeSign = "-"
                .PositiveSign = ""
                .NumberNegativePattern = 3
                .CurrencyNegativePattern = 1
                .CurrencyPositivePattern = 0
                .CurrencyDecimalDigits = 2
                .CurrencySymbol = ""
                .CurrencyDecimalSeparator = "."
                .CurrencyGroupSeparator = ","
                ' Type 1 swaps the separators to "," and ".". Type 2 keeps "." with a space group,
                ' and type 3 uses "," with a space group. With type 1 and three-digit grouping,
                ' -1234.5 as currency reads "-1.234,50". Any other type, including 0, keeps the
                ' defaults.
                Select Case iDecimalPointType
                    Case 1
                        .CurrencyDecimalSeparator = ","
                        .CurrencyGroupSeparator = "."
                    Case 2
                        .CurrencyDecimalSeparator = "."
                        .CurrencyGroupSeparator = " "
                    Case 3
                        .CurrencyDecimalSeparator = ","
                        .CurrencyGroupSeparator = " "
                End Select
                ' The number separators copy the currency ones, so both kinds of format agree.
                .NumberDecimalSeparator = .CurrencyDecimalSeparator
                .NumberGroupSeparator = .CurrencyGroupSeparator
            End With
        End If
        Return mGetFMADocNumberFormat
    End Function

    ''' <summary>
    ''' The sign and pattern settings are set once. The separators are read from the current company
    ''' on every call.
    ''' </summary>
    Public Function GetCurrentFMANumberFormat() As NumberFormatInfo
        If mGetCurrentFMANumberFormat Is Nothing Then

            mGetCurrentFMANumberFormat = CType(System.Windows.Forms.Application.CurrentCulture.NumberFormat.Clone, NumberFormatInfo)
            With mGetCurrentFMANumberFormat
                .NegativeSign = "-"
                .PositiveSign = ""
                .NumberNegativePattern = 3
                .CurrencyNegativePattern = 1
                .CurrencyPositivePattern = 0
                .CurrencyDecimalDigits = 2
                .CurrencySymbol = ""
            End With
        End If
        With mGetCurrentFMANumberFormat
            ' The same cached instance is changed here, so anyone still holding an earlier result
            ' sees the new separators.
            .CurrencyDecimalSeparator = CStr(gApp.CurrentFMAUser.Company.DecimalSep)
            .CurrencyGroupSeparator = CStr(gApp.CurrentFMAUser.Company.ThousandSep)
            .NumberDecimalSeparator = .CurrencyDecimalSeparator
            .NumberGroupSeparator = .CurrencyGroupSeparator

        End With

        Return mGetCurrentFMANumberFormat
    End Function

#End Region

End Module
