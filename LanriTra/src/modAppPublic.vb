' Shared helpers for the finance forms. They cover string, date and number conversions, file and
' folder checks, colour and screen-placement routines for WinForms controls, company lookups run
' through GetView and GetField, account-access and analysis-combination checks, and document
' upload, download and zip routines. Several lookups are cached in module fields on first use and
' then narrowed with RowFilter, so every caller shares one view and one current filter per cache.
' Most SQL is built by concatenation and branches on DBIsSQLServer or gApp.HostType to pick SQL
' Server or Oracle syntax. Option Strict Off lets the late-bound calls on gApp and on Object-typed
' controls compile.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Module modAppPublic
	
	
	''' <summary>
	''' Late-bound application object: CurrentFMAUser, SessionNumber, HostType, FMAThemeName,
	''' MostRecentlyUsed_Set, OpenIncidentReport and TraceToFMAC are all reached through it at run
	''' time, so it must be assigned before any of these helpers run.
	''' </summary>
	Public gApp As Object
	
	''' <summary>
	''' Shared tracer that MsgBoxTJ writes every message box to, and to which it passes any
	''' exception it is given.
	''' </summary>
	Public gTrace As New clsTrace
	
	Public FMAAppsAssemblyDir As System.IO.FileInfo
	
	
	''' <summary>
	''' mruUnknown is -1, and the rest count up from 0 in the order listed. MostRecentlyUsed_Set
	''' strips dots from the value only for the five account members.
	''' </summary>
	Public Enum MostRecentlyUsedTypes
		mruUnknown = -1
		mruAccount
		mruAccountNominal
		mruAccountSubledger
		mruAccountCreditor
		mruAccountDebtor
		mruCostCentre
		mruProject
		mruACode
        mruAssetLedger
        mruFixedAsset
    End Enum
	
	Public Enum MRUListInfoTypes
		mrulitDescription
		mrulitCode
	End Enum
	
	''' <summary>
	''' SEARCH_TYPE_NONE is -1 and the others count up from 0. SearchTypeIsSubledger treats three of
	''' them as subledger searches.
	''' </summary>
	Public Enum SearchTypes
		SEARCH_TYPE_NONE = -1
		SEARCH_TYPE_ACCOUNT
		SEARCH_TYPE_SUBLEDGERACCOUNT
		SEARCH_TYPE_NOMINALACCOUNT
		SEARCH_TYPE_COSTCENTRE
		SEARCH_TYPE_PROJECT
		SEARCH_TYPE_ACODE
		SEARCH_TYPE_FIXEDASSETCODE12
		SEARCH_TYPE_FIXEDASSETCODE9
		SEARCH_TYPE_SUBLEDGER_DEBTORS
		SEARCH_TYPE_SUBLEDGER_CREDITORS
    End Enum
	
	''' <summary>
	''' FMALedgerType returns these values, with LEDGER_TYPE_UNUSED when no ledger row matches.
	''' Debtors and creditors follow on as 1 and 2, while nominal is set to 9.
	''' </summary>
	Public Enum LedgerTypes
		LEDGER_TYPE_UNUSED = 0
		LEDGER_TYPE_DEBTORS
		LEDGER_TYPE_CREDITORS
		LEDGER_TYPE_NOMINAL = 9
    End Enum

    ''' <summary>
    ''' HOST_WINDOWS selects SQL Server syntax in CreditTypeDDRowSourceSQL and GetLastPeriodEndDate.
    ''' HOST_HPUX adds FROM DUAL to the constant rows in GetPayTerms and GetPayType.
    ''' </summary>
    Public Enum HostTypes
        HOST_UNSPECIFIED = -1
        HOST_MPEIX
        HOST_HPUX
        HOST_WINDOWS
    End Enum
	
	Public Enum SearchModes
		SEARCH_MODE_SELECT
		SEARCH_MODE_SIMPLE
    End Enum
	
	''' <summary>
	''' Starts at 1, so invoice is 1 and credit note is 2.
	''' </summary>
	Public Enum FMAPostingTypes
		fmaPosting_Invoice = 1
		fmaPosting_CreditNote
	End Enum
	
	''' <summary>
	''' Each value is an index into gHelp, from 1 for helpREMINDER to 24 for helpFENNOFEN, so slot 0
	''' stays unused. A new member past 24 would index beyond the array as gHelp is now declared.
	''' </summary>
	Public Enum HelpTypes
		helpREMINDER = 1
		helpDEBSTATE
		helpEVENTLOG
		helpSINVIF
		helpGRNMATCH
		helpPINVA
		helpBWOPUNE
		helpSEARCH
		helpFMAWSO
		helpADVEXPT
		helpFRTRANS
		helpFAMAST
		helpFAMASTF
		helpFAMASTS
		helpVIEWPDF
		helpBSINVH
		helpACMAST
		helpANMAST
		helpLGMAST
		helpACCNOTES
		helpGRENQ
		helpCURRIMP
        helpHISTENQ
        helpFENNOFEN
    End Enum
	
	
	''' <summary>
	''' Every member of this holder is a String, including the dates, times and session number.
	''' </summary>
	Public Structure FMAUser
		Dim UID As String
		Dim UserName As String
		Dim PINNumber As String
		Dim SessNum As String
		Dim SignOnDate As String
		Dim SignOnTime As String
		Dim SignOnJobName As String
		Dim SignOnUser As String
		Dim SignOnAccount As String
        Dim TerminalNumber As String
    End Structure
	
	Public Const gconstHelpFilesDevPath As String = "\\fileserver.example\Company\FMA Helps Dev\"
	''' <summary>
	''' Cached exchange-rate rows for every company. They are loaded on the first call to
	''' FMAExchangeRateFromCurrency and reloaded only when a caller passes RefreshRates.
	''' </summary>
	Private dvFMAEchangeRates As DataView = Nothing
	''' <summary>
	''' The VAT country code and the company it was read for. GetFMACompanyVATCountryCode reuses the
	''' code only while the company matches, so switching company forces a new query.
	''' </summary>
	Private mstrFMACompanyVATCountryCode As String
	Private mstrFMACompanyVATCountryCodeCompany As String
	Private mstrCreditorApprovalSchema As String = ""
	''' <summary>
	''' Lazily filled views. The ledger, company master and country views are each filtered in place
	''' by their readers, so a caller must not rely on a filter it set before calling one of those
	''' readers.
	''' </summary>
	Private mdvLedgerType As DataView = Nothing
	Private mdvT90 As DataView = Nothing
	Private mdvCoMasterData As DataView = Nothing
	Private mdvGetCountryName As DataView = Nothing
	
	Public gstrCompanyFilter As String = ""
	
	''' <summary>
	''' Translator whose mode is set on the first GetCharTrans call. The flag below records that the
	''' mode has been chosen.
	''' </summary>
	Private CharTranslate As New TJCharacterTranslation.clsCharTranslation
	Private mblnCharTranslateInit As Boolean = False
	
	''' <summary>
	''' Halfway blend of the window and button-face system colours, used by GetCellStyle for the
	''' NonEditable style. It is computed once when the module is first touched.
	''' </summary>
	Private NonEditableBackcolour As System.Drawing.Color = BlendColoursInv(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ButtonFace, 50)
	Private EditableBackcolour As System.Drawing.Color = System.Drawing.SystemColors.Window
	Private AlternateBackcolour As System.Drawing.Color = System.Drawing.SystemColors.Info
	Public gFMAUsers() As FMAUser
    ''' <summary>
    ''' An upper bound of 24 gives slots 0 to 24, which exactly fits the largest HelpTypes value.
    ''' </summary>
    Public gHelp(24) As clsHelp
    ''' <summary>
    ''' Development and auto-send email flags all start True and change only through their property
    ''' setters.
    ''' </summary>
    Private mblnDevelopmentEmailStatements As Boolean = True
	Private mblnDevelopmentEmailInvoicing As Boolean = True
	Private mblnDevelopmentEmailReminderLetters As Boolean = True
	Private mblnAutoSendEmailsStatements As Boolean = True
	Private mblnAutoSendEmailsReminderLetters As Boolean = True
	Private mblnInvoicingDoNotGenerateDocs As Boolean = True
	''' <summary>
	''' Stays empty until the first read of DevelopmentEmailAddress, which fills it once and reuses
	''' it from then on.
	''' </summary>
	Private mstrDevelopmentEmailAddress As String = ""
	
	
	'-----------------------------------------------------------------------------
	'INVOICING EMAIL STATEMENT REMINDER 
	'-----------------------------------------------------------------------------
	Public Property DevelopmentEmailReminderLetters() As Boolean
		Get
            DevelopmentEmailReminderLetters = mblnDevelopmentEmailReminderLetters
        End Get
		Set(ByVal Value As Boolean)
			mblnDevelopmentEmailReminderLetters = Value
		End Set
    End Property
	
	Public Property DevelopmentEmailStatements() As Boolean
		Get
            DevelopmentEmailStatements = mblnDevelopmentEmailStatements
        End Get
		Set(ByVal Value As Boolean)
			mblnDevelopmentEmailStatements = Value
		End Set
    End Property
	
	Public Property AutoSendEmailsStatements() As Boolean
		Get
            AutoSendEmailsStatements = mblnAutoSendEmailsStatements
        End Get
		Set(ByVal Value As Boolean)
			mblnAutoSendEmailsStatements = Value
		End Set
    End Property
	
	Public Property AutoSendEmailsReminderLetters() As Boolean
		Get
            AutoSendEmailsReminderLetters = mblnAutoSendEmailsReminderLetters
        End Get
		Set(ByVal Value As Boolean)
			mblnAutoSendEmailsReminderLetters = Value
		End Set
    End Property
	
	Public Property DevelopmentEmailInvoicing() As Boolean
		Get
            DevelopmentEmailInvoicing = mblnDevelopmentEmailInvoicing
        End Get
		Set(ByVal Value As Boolean)
			mblnDevelopmentEmailInvoicing = Value
		End Set
    End Property
	
	''' <summary>
	''' Builds a test recipient on first read, then returns the cached value. On the internal domain
	''' it is a fixed address. Elsewhere it joins three company records and, if they hold an
	''' address, reuses the domain after the at sign.
	''' </summary>
	Public ReadOnly Property DevelopmentEmailAddress() As String
		Get
			
			If mstrDevelopmentEmailAddress.Length = 0 Then
				If IsRunningAtTJ() Then
					mstrDevelopmentEmailAddress = "devtest@vendor.example"
				Else
					Try
						Dim strSQLStmt2 As String
						' Three MASAS records (88, 89 and 90) for the current company's key are
						' joined with +, and NVL turns a missing record into an empty string so
						' the join still yields text.
						strSQLStmt2 = "" _
						& "Select NVL((Select Masas_Data From EUROBS.MASAS Where MASAS_REC_NUMBER = '88' and SUBSTR(G01_DBKEY,1,10) = '" & gApp.CurrentFMAUser.Company.Number & "0000000'),'')" _
						& " + NVL((Select Masas_Data From EUROBS.MASAS Where MASAS_REC_NUMBER = '89' and SUBSTR(G01_DBKEY,1,10) = '" & gApp.CurrentFMAUser.Company.Number & "0000000'),'')" _
						& " + NVL((Select Masas_Data From EUROBS.MASAS Where MASAS_REC_NUMBER = '90' and SUBSTR(G01_DBKEY,1,10) = '" & gApp.CurrentFMAUser.Company.Number & "0000000'),'')"
						' Oracle needs a FROM clause for a SELECT of expressions only, so DUAL is
						' added on every database that is not SQL Server.
						If Not DBIsSQLServer() Then
							strSQLStmt2 = strSQLStmt2 & " FROM DUAL"
						End If
						Dim strUserSMTPPop3 As String = CNullStr(GetField(SQLSpecificDB(strSQLStmt2), False))
						
						If InStr(strUserSMTPPop3, "@") > 0 Then
							mstrDevelopmentEmailAddress = "fmatest@" & strUserSMTPPop3.Substring(InStr(strUserSMTPPop3, "@"))
						Else
							mstrDevelopmentEmailAddress = "devtest@vendor.example"
						End If
					Catch ex As Exception
						mstrDevelopmentEmailAddress = "devtest@vendor.example"
						
					End Try
				End If
			End If
			DevelopmentEmailAddress = mstrDevelopmentEmailAddress
        End Get
    End Property
	
	Public Property InvoicingDoNotGenerateDocs() As Boolean
		Get
            InvoicingDoNotGenerateDocs = mblnInvoicingDoNotGenerateDocs
        End Get
		Set(ByVal Value As Boolean)
			mblnInvoicingDoNotGenerateDocs = Value
		End Set
    End Property
	
	''' <summary>
	''' True only when the Windows user domain equals one fixed domain name. DevelopmentEmailAddress
	''' uses this to skip its database lookup.
	''' </summary>
	Public Function IsRunningAtTJ() As Boolean
		If Environment.UserDomainName = "ELTEFEN" Then
			IsRunningAtTJ = True
		Else
			IsRunningAtTJ = False
		End If
	End Function
	
	''' <summary>
	''' The result is left at its default of False unless the type is one of the three subledger
	''' searches.
	''' </summary>
	Public Function SearchTypeIsSubledger(ByVal SearchType As SearchTypes) As Boolean
		If SearchType = SearchTypes.SEARCH_TYPE_SUBLEDGERACCOUNT Or SearchType = SearchTypes.SEARCH_TYPE_SUBLEDGER_CREDITORS Or SearchType = SearchTypes.SEARCH_TYPE_SUBLEDGER_DEBTORS Then
			SearchTypeIsSubledger = True
		End If
	End Function
	
	''' <summary>
	''' Digits only: any character outside codes 48 to 57 exits with the default False. An empty
	''' string skips the loop and returns True.
	''' </summary>
	Public Function IsNumber(ByRef Value As String) As Boolean
		Dim i, lngAsc As Short
		For i = 1 To Len(Value)
			lngAsc = Asc(Mid(Value, i, 1))
			If (lngAsc < 48) Or (lngAsc > 57) Then
				Exit Function
			End If
		Next 
		IsNumber = True
    End Function
	
	''' <summary>
	''' ValidChar is called with letters and digits allowed, but space, backspace and the beep
	''' turned off, so any other character gives 0 and ends the check with False. An empty string
	''' returns True.
	''' </summary>
	Public Function IsAlphaNumeric(ByRef Value As String) As Boolean
		Dim i As Short
		For i = 1 To Len(Value)
			If ValidChar(Asc(Mid(Value, i, 1)), True, True, False, False, False, False) = 0 Then Exit Function
		Next 
		IsAlphaNumeric = True
	End Function
	
	''' <summary>
	''' Returns the character code if the flags allow it, possibly shifted to upper case, or 0 if
	''' they do not. Callers test the result for 0. The beep sounds on rejection only when ErrorBeep
	''' is True.
	''' </summary>
	Public Function ValidChar(ByVal CharAscii As Short, Optional ByRef AllowLetter As Boolean = True, Optional ByRef AllowNumber As Boolean = True, Optional ByVal AllowSpace As Boolean = True, Optional ByVal AllowBackspace As Boolean = True, Optional ByVal UpshiftLetters As Boolean = False, Optional ByVal ErrorBeep As Boolean = True, Optional ByRef AllowEnter As Boolean = True) As Short
		Dim CharCode As Short
		CharCode = CharAscii
		Select Case CharCode
			' Each case value is a code And-ed with its flag. True is -1, so the code is kept;
			' False gives 0, so that case then matches only code 0. In ranges the And binds to the
			' upper bound, so 48 To 57 with AllowNumber False becomes 48 To 0, which matches
			' nothing.
			Case 8 And AllowBackspace, 13 And AllowEnter, 32 And AllowSpace
				'allow backspace, enter or space
			Case 48 To 57 And AllowNumber
				'allow numbers
			Case 65 To 90 And AllowLetter
				'allow capital letters
			Case 97 To 122 And AllowLetter
				'allow small letters
				If UpshiftLetters Then
					' Lower-case letters lie 32 above their capitals, so 97 ("a") becomes 65
					' ("A").
					CharAscii = CharAscii - 32
				End If
			' Rejected characters come back as 0.
			Case Else
                CharAscii = 0
                If ErrorBeep Then Beep()
        End Select
		ValidChar = CharAscii
	End Function
	
	''' <summary>
	''' Same return convention as ValidChar, with extra classes: PhoneNo also admits space, round
	''' brackets and plus, and the dash and slash have their own flags.
	''' </summary>
	Public Function ValidChar2(ByVal KeyAscii As Short, Optional ByVal CalledFromKeyPress As Boolean = True, Optional ByRef AllowLetter As Boolean = True, Optional ByRef AllowNumber As Boolean = True, Optional ByVal AllowSpace As Boolean = True, Optional ByRef AllowDash As Boolean = False, Optional ByRef AllowFwdSlash As Boolean = False, Optional ByVal PhoneNo As Boolean = False, Optional ByVal UpshiftLetters As Boolean = False) As Short
		Dim KeyCode As Short
		KeyCode = KeyAscii
		Select Case KeyCode
			' Or-ing in PhoneNo lets phone numbers contain spaces even when AllowSpace is False.
			Case 32 And (AllowSpace Or PhoneNo)
				'allow space
			Case 40 To 41 And PhoneNo
				'allow round brackets
			Case 43 And PhoneNo, 45 And AllowDash, 47 And AllowFwdSlash
				'allow + - /
			Case 48 To 57 And AllowNumber
				'allow numbers
			Case 65 To 90 And AllowLetter
				'allow capital letters
			Case 97 To 122 And AllowLetter
				'allow small letters
				If UpshiftLetters Then
					KeyAscii = KeyAscii - 32
				End If
			Case Else
				' In a KeyPress handler, the control codes listed below (tab, backspace, enter and
				' the clipboard and undo shortcuts) pass through silently. Outside KeyPress, every
				' unlisted character is zeroed and beeps.
				If CalledFromKeyPress Then
					Select Case KeyAscii
						Case 3
							'allow tab
						Case 8
							'allow backspace
						Case 9
							'allow tabs
						Case 13
							'allow enter
						Case 22
							'allow ctrl-v
						Case 24
							'allow ctrl-x
						Case 26
							'allow ctrl-z
						Case 27
							'allow ctrl-[
						Case Else
							KeyAscii = 0
					End Select
				Else
					KeyAscii = 0
                    Beep()
                End If
		End Select
		ValidChar2 = KeyAscii
	End Function
	
	''' <summary>
	''' Two Nothing values count as equal, and so do two DBNull values. One Nothing or DBNull
	''' against a real value counts as different. Values of different VarType are compared as
	''' strings, so the Integer 1 and the String "1" are identical.
	''' </summary>
	Public Function ValuesAreIdentical(ByVal Value1 As Object, ByVal Value2 As Object) As Boolean
        If Value1 Is Nothing Or Value2 Is Nothing Then
            'If only one of them is nothing
            If Value1 Is Nothing And Value2 IsNot Nothing Then
                Return False
            ElseIf Value2 Is Nothing And Value1 IsNot Nothing Then
                Return False
            Else
                'Both are nothing, so assume identical
                Return True
            End If
        End If
        ' This step runs only after both values are known not to be Nothing, so IsDBNull sees real
        ' objects.
        If (IsDBNull(Value1) Or IsDBNull(Value2)) Then
            'If only one or them is vbNull
            If IsDBNull(Value1) And (Not IsDBNull(Value2)) Then
                Return False
            End If

            'If the other one is vbNull
            If IsDBNull(Value2) And (Not IsDBNull(Value1)) Then
                Return False
            End If

            'Both are vbNull, so assume identical
            Return True
        End If
        ' Same-type values use late-bound equality. If they are not equal, the function falls
        ' through to its default False.
        If VarType(Value1) = VarType(Value2) Then
            If Value1 = Value2 Then
                ValuesAreIdentical = True
            End If
        Else
            If CStr(Value1) = CStr(Value2) Then
                ValuesAreIdentical = True
            End If
        End If
    End Function
	
	''' <summary>
	''' Reads a yyyyMMdd string (year in the first four characters, month in 5 and 6, day in the
	''' last two) and formats it with the UI date format. Input of two characters or fewer, or
	''' starting with "00", gives an empty string.
	''' </summary>
	Public Function DateFromFMA(ByVal DateIn As String) As String
		If Len(DateIn) > 2 Then
			' A string comparison, so any value whose first two characters sort above "00" is
			' treated as a real date.
			If Mid(DateIn, 1, 2) > "00" Then
				DateFromFMA = DateSerial(CInt(VB.Left(DateIn, 4)), CInt(Mid(DateIn, 5, 2)), CInt(VB.Right(DateIn, 2))).ToString(GetUIDateFormatstr(True))
			Else
				DateFromFMA = ""
			End If
		Else
			DateFromFMA = ""
		End If
	End Function
	
	''' <summary>
	''' Builds the reverse yyyyMMdd form by letting DatePart parse the input as a date. An empty
	''' input returns an empty string rather than failing.
	''' </summary>
	Public Function DateToFMA(ByVal DateIn As String) As String
		If Len(DateIn) > 0 Then
			DateToFMA = Format(DatePart("yyyy", DateIn), "0000") & Format(DatePart("m", DateIn), "00") & Format(DatePart("d", DateIn), "00")
		Else
			DateToFMA = ""
		End If
	End Function
	
	''' <summary>
	''' Shifts the decimal point left by Decimals places. For example, "12345" with 2 decimals gives
	''' 12345 / 100 = 123.45. With Decimals at 0 the input comes back unchanged.
	''' </summary>
	Public Function NumberFromFMA(ByVal NumberIn As String, Optional ByVal Decimals As Integer = 0) As String
		If Len(NumberIn) > 0 Then
			If Decimals > 0 Then
				NumberIn = CDbl(NumberIn) / (10 ^ (CDbl(Decimals)))
			End If
			NumberFromFMA = NumberIn
		Else
			NumberFromFMA = ""
		End If
	End Function
	
	''' <summary>
	''' Shifts the decimal point right. For example, "123.45" with 2 decimals gives 12345. An empty
	''' input stays empty.
	''' </summary>
	Public Function NumberToFMA(ByVal NumberIn As String, Optional ByVal Decimals As Integer = 0) As String
		If Len(NumberIn) > 0 Then
			If Decimals > 0 Then
				NumberIn = CDbl(NumberIn) * (10 ^ (CDbl(Decimals)))
			End If
			NumberToFMA = NumberIn
		Else
			NumberToFMA = ""
		End If
	End Function
	
	''' <summary>
	''' Turns a day code into a date: -1 reads the code from the company's statement control, 0
	''' means the end of last month, 99 means now, and any other value is a day of this month or, if
	''' that day is still ahead, of last month.
	''' </summary>
	Public Function AsAtDate(ByVal lngAsAtDate As Long, ByRef Company As String) As Date
		Dim dteTmp As Date
		
		' The stored code replaces -1 before the checks below, so it may itself be 0, 99 or a day
		' number.
		If lngAsAtDate = -1 Then
			lngAsAtDate = CLng(GetField("SELECT BOOK_DATES FROM EUROBS.STMT_CONTROL WHERE COMPANY = '" & Company & "'", False))
		End If
		
		' End of last month is built from the previous month's year, month and its number of days.
		If lngAsAtDate = 0 Then
			'End of last month
			With Now.AddMonths(-1)
				dteTmp = Date.ParseExact(.Year.ToString("0000") & Now.AddMonths(-1).Month.ToString("00") & Date.DaysInMonth(Now.AddMonths(-1).Year, Now.AddMonths(-1).Month).ToString("00"), "yyyyMMdd", Nothing)
			End With
		ElseIf lngAsAtDate = 99 Then
			'Today
			dteTmp = Now
		Else
			' A day that has already been reached this month stays in this month. For example, on
			' the 10th, code 5 gives the 5th of this month.
			If lngAsAtDate <= Now.Day Then
				'In current month
				With Now
					dteTmp = Date.ParseExact(.Year.ToString("0000") & Now.Month.ToString("00") & lngAsAtDate.ToString("00"), "yyyyMMdd", Nothing)
				End With
			Else
				'In last month
				If Date.DaysInMonth(Now.AddMonths(-1).Year, Now.AddMonths(-1).Month) <= lngAsAtDate Then
					'End of last month
					With Now.AddMonths(-1)
						' A day at or beyond the length of last month is clamped to that month's
						' last day. For example, on the 10th, code 31 after a 30-day month gives
						' the 30th.
						dteTmp = Date.ParseExact(.Year.ToString("0000") & Now.AddMonths(-1).Month.ToString("00") & Date.DaysInMonth(Now.AddMonths(-1).Year, Now.AddMonths(-1).Month).ToString("00"), "yyyyMMdd", Nothing)
					End With
				Else
					With Now.AddMonths(-1)
						dteTmp = Date.ParseExact(.Year.ToString("0000") & Now.AddMonths(-1).Month.ToString("00") & lngAsAtDate.ToString("00"), "yyyyMMdd", Nothing)
					End With
				End If
			End If
		End If
		
		AsAtDate = dteTmp
	End Function
	
	''' <summary>
	''' Returns the key unchanged, or Keys.None with a beep when the caret line index at the end of
	''' the text is already NoOfLines or more. Line indexes are 0-based, so with NoOfLines 3 keys
	''' are refused once the text reaches a fourth line.
	''' </summary>
	Public Function RestrctedTextBoxLines_KeyPress(ByVal txtTextBox As System.Windows.Forms.TextBox, ByVal NoOfLines As Long, ByVal rtblKeyAscii As Keys) As Keys
		RestrctedTextBoxLines_KeyPress = rtblKeyAscii
		If txtTextBox.GetLineFromCharIndex(txtTextBox.Text.Length) >= NoOfLines Then
			Beep()
			RestrctedTextBoxLines_KeyPress = Keys.None
		End If
	End Function
	
	''' <summary>
	''' Returns True when the text has too many lines, which a Validating handler can use to cancel.
	''' The message is shown only when a field name is given.
	''' </summary>
	Public Function RestrctedTextBoxLines_Validate(ByVal txtTextBox As System.Windows.Forms.TextBox, ByVal NoOfLines As Long, Optional ByVal FieldName As String = "") As Boolean
		If txtTextBox.GetLineFromCharIndex(txtTextBox.Text.Length) >= NoOfLines Then
			If Len(Trim(FieldName)) > 0 Then
				MsgBoxTJ(LGS("msgFieldTooManyLines", "%1 has too many lines", TextSuffixes.tsNone, FieldName, "", False, False, Nothing), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			End If
			
			' Places the caret just before the last carriage return, at the end of the line before
			' the last one.
			txtTextBox.Select(InStrRev(txtTextBox.Text, vbCr) - 1, 0)
            RestrctedTextBoxLines_Validate = True
        End If
    End Function

    ''' <summary>
    ''' Counts occurrences, including overlapping ones, because the search restarts one character
    ''' after each hit. For example, "aaa" contains "aa" twice. The default comparison is text, so
    ''' case is ignored.
    ''' </summary>
    Public Function CountString(ByVal String1 As String, ByVal String2 As String, Optional ByVal Compare As Microsoft.VisualBasic.CompareMethod = Microsoft.VisualBasic.CompareMethod.Text) As Long
        Dim lngPosn, lngCount As Long

        lngCount = 0
        For lngPosn = 1 To Len(String1)
            ' The loop variable is moved onto the hit, so Next steps one character past it. A 0
            ' from InStr ends the count.
            lngPosn = InStr(lngPosn, String1, String2, Compare)
            If lngPosn = 0 Then
                Return lngCount
            Else
                lngCount = lngCount + 1
            End If
        Next lngPosn
        Return lngCount
    End Function

    ''' <summary>
    ''' Formats "title - company number and name", with " - [form title]" added when a form title is
    ''' given. The company number is taken from the parameter only when it is exactly three
    ''' characters; otherwise the current user's company is used.
    ''' </summary>
    Public Function GetFormCaption(ByVal SubProjectTitle As String, ByVal FormTitle As String, Optional ByRef CompanyNumber As String = "") As String
        Dim strTmp As String
        Dim strFMACompanyNumber As String
        strFMACompanyNumber = gApp.CurrentFMAUser.Company.Number
        If CompanyNumber.Length = 3 Then
            strFMACompanyNumber = CompanyNumber
        End If

        Dim strFMACompanyName As String
        strFMACompanyName = GetFMACompanyName(strFMACompanyNumber)

        strTmp = SubProjectTitle & " - " & strFMACompanyNumber & " " & strFMACompanyName
        If FormTitle.Length > 0 Then
            strTmp = strTmp & " - " & "[" & FormTitle & "]"
        End If
        Return strTmp
    End Function

    ''' <summary>
    ''' Sets only the two header captions: the subtitle on the left, and the company number followed
    ''' by its name on the right.
    ''' </summary>
    Public Sub SetFormCaptionsTJ5(ByRef frm As System.Windows.Forms.Form, ByRef frmHeader As TJUI1.ucTJContlsFormHeader, ByRef FunctionTitle As String, ByRef FunctionSubTitle As String, ByRef FMACompany As String)
        frmHeader.CaptionLeft = FunctionSubTitle
        frmHeader.CaptionRight = FMACompany & " " & GetFMACompanyName(FMACompany)
    End Sub

    Public Function RunningUnderIDE() As Boolean
		RunningUnderIDE = Diagnostics.Debugger.IsAttached
	End Function
	
	''' <summary>
	''' Central message box. It picks a title from the active form, adds exception or error details
	''' to the prompt, traces every message, and returns the button pressed. An exception forces
	''' Yes/No, and Yes opens an incident report.
	''' </summary>
	Public Function MsgBoxTJ(ByVal Prompt As String, Optional ByVal Buttons As MessageBoxButtons = MessageBoxButtons.OK, Optional ByVal Icon As MessageBoxIcon = MessageBoxIcon.Exclamation, Optional ByVal Title As String = "", Optional ByVal ErrNo As Long = 0, Optional ByVal ErrDesc As String = "", Optional ByVal exMsg As System.Exception = Nothing, Optional ByVal DefaultButton As MessageBoxDefaultButton = CType(-1, MessageBoxDefaultButton)) As DialogResult
		Dim strFormName As String = ""
        Dim ctlFormObject As System.Windows.Forms.Form = Nothing

        ' An empty title falls back to the application title, then to the active form's caption.
        ' Only the matching open form is used as the owner.
        If Len(Trim(Title)) = 0 Then
            Title = My.Application.Info.Title
            If System.Windows.Forms.Application.OpenForms.Count > 0 Then
                If System.Windows.Forms.Form.ActiveForm IsNot Nothing Then
                    Dim intCtr As Integer
                    For intCtr = System.Windows.Forms.Application.OpenForms.Count - 1 To 0 Step -1
                        With System.Windows.Forms.Application.OpenForms
                            If .Item(intCtr).Handle = System.Windows.Forms.Form.ActiveForm.Handle Then
                                ctlFormObject = .Item(intCtr)
                                Exit For
                            End If
                        End With
                    Next intCtr

                    If ctlFormObject IsNot Nothing Then
                        strFormName = ctlFormObject.Name
                        ' These container and print forms keep the application title, but they are
                        ' still used as the owner window.
                        If strFormName <> "frmMDI" And strFormName <> "frmPrint" And strFormName <> "frmPrintDoc" And strFormName <> "frmPrintForm" Then
                            Title = Trim(ctlFormObject.Text)
                        End If
                    End If
                End If
            End If
        End If

        ' An exception adds its source and message and a reporting question. Under automatic close
        ' the box is never shown and No is returned at once.
        If Not exMsg Is Nothing Then
            Prompt = Prompt & vbCrLf & vbCrLf
            If exMsg.Source.ToString.Length > 0 Then
                Prompt = Prompt & exMsg.Source & ": "
            End If
            Prompt = Prompt & exMsg.Message.ToString
            Prompt = Prompt & vbCrLf & vbCrLf & "Would you like to report this to Vendor Support?"
            Buttons = MessageBoxButtons.YesNo

            Try
                gTrace.TraceException(exMsg)
                If FMAClient_Interface.IsFMAAutoClose Then
                    Return DialogResult.No
                End If
			Catch ex As Exception
				
			End Try
			
		ElseIf ErrNo <> 0 Or Len(Trim(ErrDesc)) > 0 Then 
			' Without an exception, a non-zero error number and any description are appended as
			' "Error 'n' : description".
			Prompt = Prompt & vbCrLf & vbCrLf
			If ErrNo <> 0 Then
				Prompt = Prompt & "Error '" & CStr(ErrNo) & "'"
				If Len(Trim(ErrDesc)) > 0 Then
					Prompt = Prompt & " : "
				End If
			End If
			Prompt = Prompt & ErrDesc
        End If

        ' The prompt is traced on one line, with each line break replaced by "::". A tracing
        ' failure is ignored so the box still shows.
        Try
            gTrace.Trace(strFormName & vbTab & "MsgBox" & vbTab & Chr(34) & Title & Chr(34) & vbTab & Chr(34) & Replace(Prompt, vbCrLf, "::") & Chr(34), 0)
        Catch ex As Exception

        End Try

        ' Without an owner form, MsgBox takes one combined style value, so the default-button flag
        ' is added to the buttons and then the icon. The -1 default leaves the style unchanged.
        If ctlFormObject Is Nothing Then
            If DefaultButton > 0 Then
                Buttons = Buttons + DefaultButton
            End If
            MsgBoxTJ = MsgBox(Prompt, Buttons + Icon, Title)
        Else
            ' -1 is the "no default button" value, so the overload without a default button is
            ' used.
            If DefaultButton = -1 Then
                MsgBoxTJ = System.Windows.Forms.MessageBox.Show(ctlFormObject, Prompt, Title, Buttons, Icon)
            Else
                MsgBoxTJ = System.Windows.Forms.MessageBox.Show(ctlFormObject, Prompt, Title, Buttons, Icon, DefaultButton)
            End If
        End If

        ' The incident report opens only for an exception box answered Yes. The active form's
        ' cursor is reset first so a wait cursor does not remain.
        If Not FMAClient_Interface.IsFMAAutoClose Then
            If Not exMsg Is Nothing Then
                If Buttons = MessageBoxButtons.YesNo And MsgBoxTJ = DialogResult.Yes Then
                    If System.Windows.Forms.Form.ActiveForm IsNot Nothing Then System.Windows.Forms.Form.ActiveForm.Cursor = System.Windows.Forms.Cursors.Default
                    gApp.OpenIncidentReport()
                    System.Windows.Forms.Application.DoEvents()
                End If
            End If
        End If
	End Function
	
	''' <summary>
	''' Lists credit types with two fixed rows first: a NULL code for "All" and a two-space code for
	''' accounts with no credit type. One-character codes are padded to two so they line up with
	''' that blank row.
	''' </summary>
	Public Function CreditTypeDDRowSourceSQL(ByRef FMACompany As String) As String
        If gApp.HostType = HostTypes.HOST_WINDOWS Then
            ' The SQL Server form concatenates with + and needs no DUAL. The other branch uses
            ' DUAL, DECODE and the translation function on both code and description.
            Return "SELECT NULL AS T51_CREDIT_TYPE,'" & LGS("litAll", "All", TextSuffixes.tsNone, "", "", False, False, Nothing) & "' AS T51_DESCRIPTION UNION SELECT '  ' AS T51_CREDIT_TYPE,'" & LGS("litAccountsWithNoCreditType", "Accounts With No Credit Type", TextSuffixes.tsNone, "", "", False, False, Nothing) & "' AS T51_DESCRIPTION UNION SELECT CASE WHEN LEN(T51_CREDIT_TYPE) = 1 THEN T51_CREDIT_TYPE + ' ' ELSE T51_CREDIT_TYPE END AS T51_CREDIT_TYPE,T51_DESCRIPTION FROM FMAVIEW.T51_VIEW_ALL_CO WHERE T51_CO = '" & FMACompany & "'"
        Else
            Return "SELECT NULL AS T51_CREDIT_TYPE,'" & LGS("litAll", "All", TextSuffixes.tsNone, "", "", False, False, Nothing) & "' AS T51_DESCRIPTION FROM DUAL UNION SELECT '  ' AS T51_CREDIT_TYPE,'" & LGS("litAccountsWithNoCreditType", "Accounts With No Credit Type", TextSuffixes.tsNone, "", "", False, False, Nothing) & "' AS T51_DESCRIPTION FROM DUAL UNION SELECT FMA_APPS_READ_TRANSLATE(T51_CREDIT_TYPE)||DECODE(LENGTH(FMA_APPS_READ_TRANSLATE(T51_CREDIT_TYPE)),1,' ',''),FMA_APPS_READ_TRANSLATE(T51_DESCRIPTION) FROM FMAVIEW.T51_VIEW_ALL_CO WHERE T51_CO = '" & FMACompany & "'"
        End If
    End Function

    ''' <summary>
    ''' On Error Resume Next makes any Dir failure leave the default False.
    ''' </summary>
    Public Function FileExists(ByVal File As String) As Boolean
        On Error Resume Next
        FileExists = Len(Dir(File)) <> 0
	End Function

	Public Function FolderExists(ByVal Folder As String) As Boolean
        On Error Resume Next
        FolderExists = Len(Dir(Folder, FileAttribute.Directory)) <> 0
	End Function

	''' <summary>
	''' Keeps the trailing backslash, so "C:\a\b.txt" gives "C:\a\". A path with no backslash gives
	''' an empty string.
	''' </summary>
	Public Function GetFolderFromPath(ByVal Path As String) As String
		If InStr(Path, "\") Then
			GetFolderFromPath = VB.Left(Path, InStrRev(Path, "\"))
		Else
			GetFolderFromPath = ""
		End If
	End Function
	
	''' <summary>
	''' Cuts at the last dot, so "a.b.txt" gives "a.b". With no dot, the cut point is moved past the
	''' end and the whole string comes back.
	''' </summary>
	Public Function GetFilenameWithoutExtension(ByVal File As String) As String
		Dim lngPosn As Long
		lngPosn = InStrRev(File, ".")
		If lngPosn = 0 Then
			lngPosn = Len(File) + 1
		End If
		GetFilenameWithoutExtension = VB.Left(File, lngPosn - 1)
	End Function
	
	''' <summary>
	''' Checks, and optionally creates, the folder part of a file path, including its trailing
	''' backslash.
	''' </summary>
	Public Function PathToFileExists(ByVal fileName As String, ByVal Create As Boolean) As Boolean
		PathToFileExists = DirectoryExists(VB.Left(fileName, InStrRev(fileName, "\")), Create)
	End Function
	
	''' <summary>
	''' Returns whether the folder exists. If it does not and Create is True, each missing level is
	''' made from the deepest existing one downward. Any error shows a message and returns False.
	''' </summary>
	Public Function DirectoryExists(ByVal strPath As String, Optional ByVal Create As Boolean = False) As Boolean
		On Error GoTo ErrorHandler
		Dim NumOfFolders As Long
		Dim intSlash As Long
		Dim intCtr As Long
        Dim astrFolder() As String
        Dim blnDirExists As Boolean
		
		' Existing folders, and calls without Create, return straight away with no attempt to
		' build anything.
		blnDirExists = (Len(Dir(strPath, FileAttribute.Directory)) <> 0)
		If Not Create Or blnDirExists Then
			DirectoryExists = blnDirExists
			Exit Function
		End If
		
		' Collects every path prefix ending at a backslash, starting at the third character so a
		' drive prefix is one level. For "C:\A\B" the prefixes are "C:", "C:\A" and "C:\A\B".
		For intCtr = 3 To Len(strPath)
			intCtr = InStr(CInt(intCtr), strPath, "\")
			If intCtr = 0 Then
				intCtr = Len(strPath) + 1
			End If
			NumOfFolders = NumOfFolders + 1
			ReDim Preserve astrFolder(NumOfFolders)
			astrFolder(NumOfFolders) = VB.Left(strPath, intCtr - 1)
		Next intCtr
		
		
		' Searches upward from the parent for the deepest prefix that already exists. Creation
		' starts one level below it.
		For intCtr = NumOfFolders - 1 To 1 Step -1
			If Len(Dir(astrFolder(intCtr), FileAttribute.Directory)) <> 0 Then
				intSlash = intCtr + 1
				Exit For
			End If
		Next intCtr
		
		' MkDir is called only for the missing levels, shallowest first, so each parent exists
		' before its child.
		For intCtr = intSlash To NumOfFolders
			MkDir(astrFolder(intCtr))
		Next intCtr
		DirectoryExists = True
        Exit Function
' The error handler reports the path and error, and the function keeps its default result of
' False.
ErrorHandler: 
		MsgBoxTJ("Unable to open the folder:" & vbCrLf & strPath & vbCrLf & vbCrLf & "Error '" & Err.Number & "': " & Err.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
	End Function
	
	''' <summary>
	''' Returns the text after the last dot, so "x.tar.gz" gives "gz". No dot gives an empty string.
	''' </summary>
	Public Function GetFileExtension(ByVal File As String) As String
		Dim lngPosn As Long
		
		GetFileExtension = ""
		lngPosn = InStrRev(File, ".")
		If lngPosn Then
			GetFileExtension = VB.Right(File, Len(File) - lngPosn)
		End If
	End Function
	
	''' <summary>
	''' A path with no backslash gives an empty string, not the whole input.
	''' </summary>
	Public Function GetFilenameFromPath(ByVal Path As String) As String
		GetFilenameFromPath = ""
		If InStr(Path, "\") Then
			GetFilenameFromPath = VB.Right(Path, Len(Path) - InStrRev(Path, "\"))
		End If
	End Function
	
	''' <summary>
	''' Net mode returns Amount times Rate percent. Gross mode takes the VAT contained in a gross
	''' amount. For example, 100 at 20 gives 20.00, and a gross 120 at 20 gives 120 - 120/120*100 =
	''' 20.00.
	''' </summary>
	Public Function CalcVAT(ByVal Amount As Decimal, ByVal Rate As Single, Optional ByVal GrossAmount As Boolean = False) As Decimal
		If Not GrossAmount Then
			' Format rounds to two decimals, and the string is converted back to Decimal on
			' return.
			CalcVAT = Format(Amount * (CDec(Rate) / 100), "000000000.00")
		Else
			CalcVAT = Format(Amount - (Amount / (CDec(Rate) + 100) * 100), "000000000.00")
		End If
	End Function
	
	''' <summary>
	''' Returns the rate for a company and currency in force on the voucher date, or -1 when no rows
	''' exist for the pair. The rate table is read once and then filtered in memory.
	''' </summary>
	Public Function FMAExchangeRateFromCurrency(ByVal FMACurrency As String, ByVal VoucherDate As Date, ByRef FMACompany As String, Optional ByVal RefreshRates As Boolean = False) As Double
		Dim strSQLStmt As String
		
		' Or evaluates both sides, but only the cache test and the refresh flag decide whether the
		' query runs again.
		If dvFMAEchangeRates Is Nothing Or RefreshRates Then
			strSQLStmt = ""
			If DBIsSQLServer Then
				strSQLStmt = "SELECT SUBSTRING(PAR_DBKEY,2,3) AS T56_CO,SUBSTRING(PAR_DBKEY,7,3) AS T56_SYMBOL,CAST(REPLACE(SUBSTRING(PAR_DATA,1,7),',','.') AS NUMERIC(14,7)) AS T56_RATE,CASE SUBSTRING(PAR_DATA,10,6) WHEN '      ' THEN NULL ELSE CONVERT(DATETIME,SUBSTRING(PAR_DATA,14,2) + SUBSTRING(PAR_DATA,12,2) + SUBSTRING(PAR_DATA,10,2),12) END AS T56_FROM, CAST(CASE SUBSTRING(PAR_DATA,18,7) WHEN '       ' THEN NULL ELSE REPLACE(SUBSTRING(PAR_DATA,18,7),',','.') END AS NUMERIC(14,7)) AS T56_REVALUE, CAST(CASE SUBSTRING(PAR_DATA,27,7) WHEN '       ' THEN NULL ELSE REPLACE(SUBSTRING(PAR_DATA,27,7),',','.') END AS NUMERIC(14,7)) AS T56_REVALUE_1, CAST(CASE SUBSTRING(PAR_DATA,36,7) WHEN '       ' THEN NULL ELSE REPLACE(SUBSTRING(PAR_DATA,36,7),',','.') END AS NUMERIC(14,7)) AS T56_REVALUE_2, CAST(CASE SUBSTRING(PAR_DATA,45,7) WHEN '       ' THEN NULL ELSE REPLACE(SUBSTRING(PAR_DATA,45,7),',','.') END AS NUMERIC(14,7)) AS T56_REVALUE_3, CAST(CASE SUBSTRING(PAR_DATA,54,7) WHEN '       ' THEN NULL ELSE REPLACE(SUBSTRING(PAR_DATA,54,7),',','.') END AS NUMERIC(14,7)) AS T56_REVALUE_4, CAST(CASE SUBSTRING(PAR_DATA,63,7) WHEN '       ' THEN NULL ELSE REPLACE(SUBSTRING(PAR_DATA,63,7),',','.') END AS NUMERIC(14,7)) AS T56_REVALUE_5 FROM (SELECT SUBSTRING(PARDATA.PAR_DBKEY, 2, 3) AS PAR_CO, SUBSTRING(PARDATA.PAR_DBKEY, 5, 2) AS PAR_TABLE, PARDATA.PAR_DBKEY AS PAR_DBKEY, PARDATA.PAR_DATA AS PAR_DATA FROM EUROBS.ESPPAR AS PARDATA LEFT OUTER JOIN EUROBS.ESPPAR AS T1 ON SUBSTRING(T1.PAR_DBKEY, 2, 3) = SUBSTRING(PARDATA.PAR_DBKEY, 2, 3) AND SUBSTRING(T1.PAR_DBKEY, 5, 2) = 'T1' AND SUBSTRING(T1.PAR_DBKEY, 9, 2) = '55' WHERE T1.PAR_DBKEY IS NULL AND SUBSTRING(PARDATA.PAR_DBKEY, 5, 2) = '56' UNION SELECT SUBSTRING(T1.PAR_DBKEY, 2, 3) AS PAR_CO, SUBSTRING(SHARED.PAR_DBKEY, 5, 2) AS PAR_TABLE, SUBSTRING(SHARED.PAR_DBKEY, 1, 1) + SUBSTRING(T1.PAR_DBKEY, 2, 3) + SUBSTRING(SHARED.PAR_DBKEY, 5, LEN(SHARED.PAR_DBKEY) - 4) AS PAR_DBKEY, SHARED.PAR_DATA AS PAR_DATA FROM EUROBS.ESPPAR AS T1 INNER JOIN EUROBS.ESPPAR AS SHARED ON SUBSTRING(T1.PAR_DBKEY, 9, 2) = '55' AND SUBSTRING(SHARED.PAR_DBKEY, 2, 3) = SUBSTRING(T1.PAR_DATA, 1, 3) WHERE SUBSTRING(T1.PAR_DBKEY, 5, 2) = 'T1' AND SUBSTRING(SHARED.PAR_DBKEY, 5, 2) = '56') T56"
			Else
				strSQLStmt = "SELECT * FROM ((SELECT T56_CO,T56_SYMBOL,T56_RATE,T56_FROM,T56_REVALUE,T56_REVALUE_1,T56_REVALUE_2,T56_REVALUE_3,T56_REVALUE_4,T56_REVALUE_5 FROM FMAVIEW.T56_VIEW) MINUS (SELECT T56_VIEW.* FROM FMAVIEW.T56_VIEW, FMAVIEW.T1_T55_VIEW WHERE T56_CO = T1_T55_CO) UNION (SELECT T1_T55_CO T56_CO,T56_SYMBOL,T56_RATE,T56_FROM,T56_REVALUE,T56_REVALUE_1,T56_REVALUE_2,T56_REVALUE_3,T56_REVALUE_4,T56_REVALUE_5 FROM FMAVIEW.T1_T55_VIEW, FMAVIEW.T56_VIEW WHERE T1_T55_SHARE_CO = T56_VIEW.T56_CO) ) T56_VIEW_ALL_CO"
			End If
            dvFMAEchangeRates = GetView(strSQLStmt, False)
		End If
		
		With dvFMAEchangeRates
			' Narrows the shared cached view to this company and currency. Any earlier filter on
			' it is replaced.
			.RowFilter = "T56_CO = '" & FMACompany & "' AND T56_SYMBOL = '" & FMACurrency & "'"
			If .Count = 0 Then
				FMAExchangeRateFromCurrency = -1
				Exit Function
			Else
				' Newest from-date first, so the walk below finds the most recent rate that
				' applies.
				.Sort = "T56_FROM DESC"
                Dim intCtr As Integer = 0
                ' Stops at the first row whose from-date is on or before the voucher date, or at a
                ' row with no from-date. Example: with dates D3 > D2 > D1 and a voucher between D2
                ' and D3, D3 is skipped and D2's rate is returned.
                Do Until intCtr >= .Count
                    If DBNull.Value.Equals(.Item(intCtr).Row("T56_FROM")) Then
                        Exit Do
                    End If
                    If VoucherDate.CompareTo(Date.Parse(.Item(intCtr).Row("T56_FROM"))) >= 0 Then
                        Exit Do
                    End If
                    intCtr = intCtr + 1
                Loop
                ' A voucher older than every dated row runs off the end, so the last row in the
                ' sort order is used instead.
                If intCtr >= .Count Then
                    intCtr = .Count - 1
                End If
                FMAExchangeRateFromCurrency = .Item(intCtr).Row("T56_RATE")
            End If
        End With
	End Function
	
	''' <summary>
	''' Filters the shared company master view. A company with no row returns an empty string.
	''' </summary>
	Public Function GetFMACompanyCountryCode(ByRef FMACompany As String) As String
		Dim dv As DataView
		dv = CoMasterData()
		dv.RowFilter = "COMPANY_NUMBER  = '" & FMACompany & "'"
		If dv.Count > 0 Then
			GetFMACompanyCountryCode = dv.Item(0).Item("COUNTRY_CODE")
		Else
			GetFMACompanyCountryCode = ""
		End If
	End Function
	
	''' <summary>
	''' Caches one answer for the last company asked. The code comes from characters 16 and 17 of
	''' the VAT registration number, or from the company's country when those are blank.
	''' </summary>
	Public Function GetFMACompanyVATCountryCode(ByRef FMACompany As String) As String
		Dim dvT7 As DataView
        Dim strVATCountryCode As String = ""
		' Nothing marks "never loaded". A different company also reloads and overwrites both cache
		' fields.
		If mstrFMACompanyVATCountryCode Is Nothing OrElse mstrFMACompanyVATCountryCodeCompany <> FMACompany Then
            dvT7 = GetView(SQLSpecificDB("SELECT E.Country, NVL((Select Substr(Masas_Data,1,20) From EUROBS.MASAS Where MASAS_REC_NUMBER = '50' and EUROBS.MASAS.G01_DBKEY = E.G01_DBKEY),'') AS VAT_Reg_No From EUROBS.ESPG01 E Where E.G01_DBKey = '" & FMACompany & "000000000'"), False)
            If dvT7.Count > 0 Then
                ' Padding with 17 spaces means Substring(15, 2) never runs past the end. A VAT
                ' number of 15 characters or fewer yields blanks and falls back to Country.
                strVATCountryCode = (dvT7.Item(0).Item("VAT_Reg_No").ToString & Space(17)).Substring(15, 2)
                If strVATCountryCode.Trim.Length = 0 Then
                    strVATCountryCode = dvT7.Item(0).Item("Country")
                End If
            End If
            mstrFMACompanyVATCountryCode = strVATCountryCode
            mstrFMACompanyVATCountryCodeCompany = FMACompany
        Else
            strVATCountryCode = mstrFMACompanyVATCountryCode
        End If
        Return strVATCountryCode
    End Function

    ''' <summary>
    ''' Loads the country table once. This method and GetCountryPostcodeLine share that view and
    ''' each set its filter, so the filter reflects whichever ran last.
    ''' </summary>
    Public Function GetCountryName(ByRef CountryCode As String, ByRef FMACompany As String) As String
        If mdvGetCountryName Is Nothing Then mdvGetCountryName = GetView("SELECT * FROM FMAVIEW.TTA_VIEW_ALL_CO", False)
        mdvGetCountryName.RowFilter = "TTA_CODE = '" & CountryCode & "' AND TTA_CO = '" & FMACompany & "'"
        If mdvGetCountryName.Count > 0 Then
            Return mdvGetCountryName.Item(0).Item("TTA_COUNTRY").ToString.Trim
        Else
            Return ""
        End If

    End Function

    ''' <summary>
    ''' Same cached view and filter as GetCountryName, reading the postcode-line column instead.
    ''' </summary>
    Public Function GetCountryPostcodeLine(ByRef CountryCode As String, ByRef FMACompany As String) As String
        If mdvGetCountryName Is Nothing Then mdvGetCountryName = GetView("SELECT * FROM FMAVIEW.TTA_VIEW_ALL_CO", False)
        mdvGetCountryName.RowFilter = "TTA_CODE = '" & CountryCode & "' AND TTA_CO = '" & FMACompany & "'"
        If mdvGetCountryName.Count > 0 Then
            Return mdvGetCountryName.Item(0).Item("TTA_POSTCODE_LINE").ToString.Trim
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Queries on every call rather than using the cached country view. A missing row, or any value
    ''' other than "Y" (ignoring case), returns the default False.
    ''' </summary>
    Public Function IsCountryInEC(ByRef CountryCode As String, ByRef FMACompany As String) As Boolean
        Dim dvCountries As DataView
        dvCountries = GetView(SQLSpecificDB("Select TTA_EU AS FMA_COUNTRY_IN_EU From FMAVIEW.TTA_VIEW_ALL_CO WHERE TTA_CODE = '" & CountryCode & "' And TTA_CO = '" & FMACompany & "'"), False)
        If dvCountries.Count > 0 Then
            If StrComp(dvCountries.Item(0).Item("FMA_COUNTRY_IN_EU"), "Y", CompareMethod.Text) = 0 Then
                Return True
            End If
        End If
    End Function

    ''' <summary>
    ''' Builds the usage condition for the VAT style and then checks for a matching tax code. Inland
    ''' also excludes codes whose stored percent, divided by 1000, is 99.999. Styles not listed
    ''' leave the condition empty.
    ''' </summary>
    Public Function ValidTaxType(ByVal CheckVATType As modFMASalesInvoiceImport.VATStyles, ByVal VATCode As String, ByRef FMACompany As String) As Boolean
        Dim strVATTypeFilter As String = ""
        Select Case CheckVATType
            Case modFMASalesInvoiceImport.VATStyles.dtInland
                strVATTypeFilter = " ' ' And (CAST(T91_Tax_Percent AS NUMERIC(7,2)) / 1000) <> 99.999"
            Case modFMASalesInvoiceImport.VATStyles.dtIntraECServices
                strVATTypeFilter = " 'F'"
            Case modFMASalesInvoiceImport.VATStyles.dtNonEC
                strVATTypeFilter = " 'X'"
        End Select

        ' Only the row count matters, so any match for code, usage and company returns True.
        If GetView("SELECT * FROM FMAVIEW.T91_VIEW_ALL_CO WHERE T91_USAGE = " & strVATTypeFilter & " And T91_TAX_TYPE = '" & VATCode & "' And T91_CO = '" & FMACompany & "'", False).Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' The stored percent is divided by 1000, so a stored 20000 gives 20. With no match the result
    ''' is an empty string, so callers receive either a number or "".
    ''' </summary>
    Public Function GetVATRate(ByVal VATCode As String, ByRef FMACompany As String) As Object
        Dim dvT91 As DataView
        dvT91 = GetView("SELECT CAST(T91_Tax_Percent AS NUMERIC(7,2)) / 1000 as VATRate FROM FMAVIEW.T91_VIEW_ALL_CO  WHERE T91_TAX_TYPE = '" & VATCode & "' And T91_CO = '" & FMACompany & "'", False)
        If dvT91.Count > 0 Then
            Return dvT91.Item(0).Item("VATRate")
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Reads the invoicing control row and returns the column for the requested style. A missing
    ''' row, an unlisted style or a null column gives an empty string.
    ''' </summary>
    Public Function GetDefaultVATCodes(ByVal VATType As modFMASalesInvoiceImport.VATStyles, ByRef FMACompany As String) As String
        Dim dvT76type2VAT As DataView
        Dim strVATCodeDefault As String = ""
        dvT76type2VAT = GetView("SELECT VAT_CODE_INLAND, VAT_CODE_INLAND_MULTI, VAT_CODE_EC_SERVICES, VAT_CODE_EC_GOODS, VAT_CODE_EXPORT FROM FMA_INV.CONTROL WHERE COMPANY = '" & FMACompany & "'", False)
        If dvT76type2VAT.Count > 0 Then
            Select Case VATType
                Case modFMASalesInvoiceImport.VATStyles.dtInland
                    strVATCodeDefault = CNullStr(dvT76type2VAT.Item(0).Item("VAT_CODE_INLAND"))
                Case modFMASalesInvoiceImport.VATStyles.dtInlandMulti
                    strVATCodeDefault = CNullStr(dvT76type2VAT.Item(0).Item("VAT_CODE_INLAND_MULTI"))
                Case modFMASalesInvoiceImport.VATStyles.dtIntraECGoods
                    strVATCodeDefault = CNullStr(dvT76type2VAT.Item(0).Item("VAT_CODE_EC_GOODS"))
                Case modFMASalesInvoiceImport.VATStyles.dtIntraECServices
                    strVATCodeDefault = CNullStr(dvT76type2VAT.Item(0).Item("VAT_CODE_EC_SERVICES"))
                Case modFMASalesInvoiceImport.VATStyles.dtNonEC
                    strVATCodeDefault = CNullStr(dvT76type2VAT.Item(0).Item("VAT_CODE_EXPORT"))
                Case Else
                    strVATCodeDefault = ""
            End Select
        End If
        Return strVATCodeDefault
    End Function

    ''' <summary>
    ''' Localised label for each VAT style. Both EC styles are joined as "EC - Goods" or "EC -
    ''' Services", and an unlisted style gives an empty string.
    ''' </summary>
    Public Function InvoiceVATStyleLanguage(ByRef InvoiceVATStyle As modFMASalesInvoiceImport.VATStyles) As String
        Select Case InvoiceVATStyle
            Case modFMASalesInvoiceImport.VATStyles.dtInland
                Return LGS("litVATInland", "Inland", TextSuffixes.tsNone, "", "", False, False, Nothing)
            Case modFMASalesInvoiceImport.VATStyles.dtInlandMulti
                Return LGS("litVATInlandMulti", "Inland Multi-rate", TextSuffixes.tsNone, "", "", False, False, Nothing)
            Case modFMASalesInvoiceImport.VATStyles.dtIntraECGoods
                Return LGS("litEC", "EC", TextSuffixes.tsNone, "", "", False, False, Nothing) & " - " & LGS("litGoods", "Goods", TextSuffixes.tsNone, "", "", False, False, Nothing)
            Case modFMASalesInvoiceImport.VATStyles.dtIntraECServices
                Return LGS("litEC", "EC", TextSuffixes.tsNone, "", "", False, False, Nothing) & " - " & LGS("litServices", "Services", TextSuffixes.tsNone, "", "", False, False, Nothing)
            Case modFMASalesInvoiceImport.VATStyles.dtNonEC
                Return LGS("litNonEC", "Non-EC", TextSuffixes.tsNone, "", "", False, False, Nothing)
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' For a company on the "P" processing cycle, returns the latest period end before today,
    ''' skipping period "00". Otherwise, or when no period qualifies, returns the last day of the
    ''' previous month.
    ''' </summary>
    Public Function GetLastPeriodEndDate(ByRef FMACompany As String) As Date
        Dim datCurrentDate As Date
        Dim strSQLStmt As String
        datCurrentDate = ServerDateTime.Date

        strSQLStmt = "SELECT T94_PROCESSING_CYCLE FROM FMAVIEW.T94_VIEW WHERE T94_CO = '" & FMACompany & "'"
        ' The cycle flag decides whether the period table is read at all.
        If CNullStr(GetField(strSQLStmt, False)) = "P" Then
            strSQLStmt = "SELECT * FROM (SELECT"
            If gApp.HostType = HostTypes.HOST_WINDOWS Then
                strSQLStmt = strSQLStmt & " CONVERT(DateTime, SUBSTRING(T87_PERIOD_END_DMY, 1, 2)+'/'+SUBSTRING(T87_PERIOD_END_DMY, 3, 2)+'/'+SUBSTRING(T87_PERIOD_END_DMY, 5, 2),3) As T87_PERIOD_END_DATE, SUBSTRING(T87_KEY,3,2) T87_PERIOD"
            Else
                strSQLStmt = strSQLStmt & " TO_DATE(SUBSTR(T87_PERIOD_END_DMY,1,6),'DDMMRR') AS T87_PERIOD_END_DATE, SUBSTR(T87_KEY,3,2) T87_PERIOD"
            End If
            strSQLStmt = strSQLStmt & " FROM FMAVIEW.T87_VIEW_ALL_CO WHERE T87_CO = '" & FMACompany & "'"
            strSQLStmt = strSQLStmt & ") t87"
            With GetView(strSQLStmt, False)
                ' Keeps periods that ended before the server date, excluding period "00". The
                ' descending sort makes the first row the latest.
                .RowFilter = "T87_PERIOD_END_DATE < '" & Format(datCurrentDate, "dd/MM/yyyy") & "' AND T87_PERIOD <> '00'"
                .Sort = "T87_PERIOD_END_DATE DESC"
                If .Count > 0 Then
                    Return .Item(0).Item("T87_PERIOD_END_DATE")
                End If
            End With
        End If
        ' Day 0 of the current month is the last day of the previous month. For example, in March
        ' this gives the last day of February.
        Return DateSerial(Year(datCurrentDate), Month(datCurrentDate), 0)
    End Function

    'Return the date of the last day of the curremt FMA reporting period
    Public Function GetLastDayOfCurrentReportingPeriod(ByRef FMACompany As String) As Date
        ' Reads the current reporting period's last day from the parameter table as a ddMMyy
        ' string. No row, a null value or any error returns the fixed marker date in 1970.
        Dim strSQLStmt As String = "Select "
        If DBIsSQLServer() Then
            strSQLStmt = strSQLStmt & "CASE SUBSTRING(PAR_DATA, 27, 2) WHEN '      ' THEN NULL ELSE CONVERT(DateTime, SUBSTRING(PAR_DATA, 27, 2)+'/'+SUBSTRING(PAR_DATA, 29, 2)+'/'+SUBSTRING(PAR_DATA, 31, 2),3) END As LAST_DAY_CURR_REP_PER"
        Else
            strSQLStmt = strSQLStmt & "decode(SUBSTR(PAR_DATA, 27,6),'      ',NULL,TO_DATE(SUBSTR(PAR_DATA, 27,6),'DDMMYY')) AS LAST_DAY_CURR_REP_PER"
        End If
        strSQLStmt = strSQLStmt & SQLSpecificDB(" FROM EUROBS.ESPPAR WHERE SUBSTR(PAR_DBKEY,2,5) = '00080' AND SUBSTR(PAR_DBKEY, 8, 5) = '" & FMACompany & "02'")

        Try
            Dim dv As DataView = GetView(strSQLStmt, False)
            ' OrElse keeps IsDBNull from reading a row that does not exist.
            If dv.Count = 0 OrElse IsDBNull(dv.Item(0).Item(0)) Then
                'No data
                Return #1/1/1970#
            Else
                Return dv.Item(0).Item(0)
            End If
        Catch ex As Exception
            Return #1/1/1970#
        End Try
    End Function

    ''' <summary>
    ''' Chooses the translation mode once, on the first call, from the database type, then hands
    ''' every value to the translator in that mode.
    ''' </summary>
    Public Function GetCharTrans(ByVal Data As Object, Optional ByVal SavingToDB As Boolean = False) As String
        If mblnCharTranslateInit = False Then
            If DBIsSQLServer() = True Then
                CharTranslate.SetTranslationMode(TJCharacterTranslation.clsCharTranslation.CharTranslationModes.ctmSQLServer)
            Else
                CharTranslate.SetTranslationMode(TJCharacterTranslation.clsCharTranslation.CharTranslationModes.ctmOracle)
            End If
            mblnCharTranslateInit = True
        End If
        GetCharTrans = CharTranslate.CharTranslate(Data, SavingToDB)
    End Function

    ''' <summary>
    ''' Adds a trailing backslash only when one is missing, so calling it twice is harmless.
    ''' </summary>
    Public Function AddBackslash(ByVal Path As String) As String
        If Right(Path, 1) = "\" Then
            AddBackslash = Path
        Else
            AddBackslash = Path & "\"
        End If
    End Function

    ''' <summary>
    ''' Saves position and size under the form's name, only in the normal state. A maximized form
    ''' records just state 2, keeping its last normal bounds. A minimized form writes nothing.
    ''' </summary>
    Public Sub SaveFormSize(ByVal frmAny As System.Windows.Forms.Form, ByVal HKey As String)
        With My.Computer.Registry
            If frmAny.WindowState = System.Windows.Forms.FormWindowState.Normal Then
                .SetValue(HKey, frmAny.Name & "_Top", frmAny.Top, Microsoft.Win32.RegistryValueKind.DWord)
                .SetValue(HKey, frmAny.Name & "_Left", frmAny.Left, Microsoft.Win32.RegistryValueKind.DWord)
                .SetValue(HKey, frmAny.Name & "_Height", frmAny.Height, Microsoft.Win32.RegistryValueKind.DWord)
                .SetValue(HKey, frmAny.Name & "_Width", frmAny.Width, Microsoft.Win32.RegistryValueKind.DWord)
                ' 0 and 2 are the FormWindowState values for normal and maximized, which
                ' ApplyFormSize reads back.
                .SetValue(HKey, frmAny.Name & "_WindowState", 0, Microsoft.Win32.RegistryValueKind.DWord)
            End If
            If frmAny.WindowState = System.Windows.Forms.FormWindowState.Maximized Then
                .SetValue(HKey, frmAny.Name & "_WindowState", 2, Microsoft.Win32.RegistryValueKind.DWord)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Restores the saved state. In the normal state it also applies the saved bounds and then
    ''' moves the form back onto a screen if needed. Missing values keep the form's current ones.
    ''' </summary>
    Public Sub ApplyFormSize(ByVal frmAny As System.Windows.Forms.Form, ByVal HKey As String)
        Dim varValue As Object
        With My.Computer.Registry
            varValue = .GetValue(HKey, frmAny.Name & "_WindowState", 0)
            If Not IsNothing(varValue) Then
                frmAny.WindowState = CInt(varValue)
                If frmAny.WindowState = System.Windows.Forms.FormWindowState.Normal Then
                    ' The bounds before the saved values are applied, so PositionFormOnScreen can
                    ' return to them if none of the restored corners is visible.
                    Dim rectSizeCheck As New System.Drawing.Rectangle(frmAny.Left, frmAny.Top, frmAny.Width, frmAny.Height)
                    frmAny.Top = .GetValue(HKey, frmAny.Name & "_Top", frmAny.Top)
                    frmAny.Left = .GetValue(HKey, frmAny.Name & "_Left", frmAny.Left)
                    frmAny.Height = .GetValue(HKey, frmAny.Name & "_Height", frmAny.Height)
                    frmAny.Width = .GetValue(HKey, frmAny.Name & "_Width", frmAny.Width)

                    PositionFormOnScreen(frmAny, rectSizeCheck)
                End If
            End If
        End With
    End Sub
	
	''' <summary>
	''' 65536 is the sheet row limit of the older .xls format, and 1048576 that of the newer
	''' workbook format.
	''' </summary>
	Public ReadOnly Property MaximumRows(Optional ByVal ForXLS As Boolean = False) As Integer
		Get
			If ForXLS Then
				MaximumRows = 65536
			Else
				MaximumRows = 1048576
			End If
		End Get
	End Property
	
	''' <summary>
	''' Queries on every call and trims trailing spaces. A missing company gives the result of
	''' CNullStr on the empty field.
	''' </summary>
	Public Function GetFMACompanyName(ByRef CompanyNumber As String) As String
		Return CNullStr(GetField("SELECT T90_COMPANY_NAME FROM FMAVIEW.T90_VIEW WHERE T90_CO = '" & CompanyNumber & "'", True)).TrimEnd
	End Function

    ''' <summary>
    ''' Loads the ledger table once. The fourth column (index 3) of the matching row is the ledger
    ''' type, and no match gives LEDGER_TYPE_UNUSED.
    ''' </summary>
    Public Function FMALedgerType(ByVal Ledger As Integer, ByRef FMACompany As String) As LedgerTypes
        If mdvLedgerType Is Nothing Then
            mdvLedgerType = GetView("SELECT * FROM FMAVIEW.T95_VIEW ORDER BY T95_LEDGER ASC", False)
        End If
        With mdvLedgerType
            .RowFilter = "T95_CO = '" & FMACompany & "' AND T95_LEDGER = '" & Ledger & "'"
            If .Count > 0 Then
                ' The ledger column is compared as text in the filter, and the type column is read
                ' by position rather than by name.
                Return CInt(.Item(0).Item(3))
            Else
                Return LedgerTypes.LEDGER_TYPE_UNUSED
            End If
        End With
    End Function

	''' <summary>
	''' Loaded once and handed out unfiltered. Callers share the same view object.
	''' </summary>
	Public Function T90() As DataView
        If mdvT90 Is Nothing Then
            mdvT90 = GetView("SELECT * FROM FMAVIEW.T90_VIEW", False)
        End If
        Return mdvT90
    End Function

    Public Function CoMasterData() As DataView
        If mdvCoMasterData Is Nothing Then
            mdvCoMasterData = GetView("SELECT * FROM FMAVIEW.COMPANY_MASTER_DATA", False)
        End If
        Return mdvCoMasterData
    End Function

    ''' <summary>
    ''' Picks the first existing creditor-approval schema by name. An empty result is not cached, so
    ''' the check runs again on every call until a schema is found.
    ''' </summary>
    Public Function CreditorApprovalSchema() As String
        If mstrCreditorApprovalSchema = "" Then
            If CDbl(GetField("SELECT COUNT(*) FROM sys.schemas WHERE name = N'" & "CREDAP" & "'", False)) > 0 Then
                mstrCreditorApprovalSchema = "CREDAP"
            ElseIf CDbl(GetField("SELECT COUNT(*) FROM sys.schemas WHERE name = N'" & "VDAP" & "'", False)) > 0 Then
                mstrCreditorApprovalSchema = "VDAP"
            End If
        End If
        Return mstrCreditorApprovalSchema
    End Function
	
	'Moves the form onto a screen which it doesn't hide
	Public Sub PositionFormOnScreen(ByRef frm As System.Windows.Forms.Form, ByRef formStartRectangle As System.Drawing.Rectangle)
        ' Leaves the form alone when all four corners lie on some screen. Otherwise it pulls the
        ' form in horizontally and then vertically, shrinking it to one screen's working area when
        ' moving alone is not enough, and applies the result.
        Dim rectformWasMoved As New System.Drawing.Rectangle(frm.Left, frm.Top, frm.Width, frm.Height)
        Dim MovedTopLeftOnScreen As Boolean = False
        Dim MovedTopRightOnScreen As Boolean = False
        Dim MovedBottomRightOnScreen As Boolean = False
        Dim MovedBottomLeftOnScreen As Boolean = False

        ' FormFitsScreens also sets the four corner flags that the branches below test.
        If FormFitsScreens(rectformWasMoved, MovedTopLeftOnScreen, MovedTopRightOnScreen, MovedBottomRightOnScreen, MovedBottomLeftOnScreen) = False Then
            'We didnt'move the form onto a screen using only the top left, top right, bottom left, bottom right logic
            If (MovedTopLeftOnScreen Or MovedTopRightOnScreen Or MovedBottomRightOnScreen Or MovedBottomLeftOnScreen) = False Then
                'None of the corners is on screen at all, go back to where the form was at starting
                rectformWasMoved = formStartRectangle
            End If
            'Try again, but this time don't worry about the form corners hidden under MDI child forms
            'Just make sure we don't lose all the top or bottom left and right corners off screen
            'The top might move to the left or right, the bottom may move to the left and right
            'if the form gets resized
            If ((MovedTopLeftOnScreen Or MovedBottomLeftOnScreen) = True) And ((MovedTopRightOnScreen Or MovedBottomRightOnScreen) = False) Then
                ' Left corners visible, right corners lost: the form is moved to the left edge of
                ' the screen holding its top-left (or bottom-left) corner and checked again.
                Dim screenTLBL As System.Windows.Forms.Screen = GetScreenFromCoordinates(rectformWasMoved.Left, rectformWasMoved.Top)
                If screenTLBL Is Nothing Then
                    screenTLBL = GetScreenFromCoordinates(rectformWasMoved.Left, rectformWasMoved.Bottom)
                End If
                ' Only the horizontal position changes here, and the top is kept.
                rectformWasMoved.Location = New System.Drawing.Point(screenTLBL.WorkingArea.Left, rectformWasMoved.Top)
                If FormFitsScreens(rectformWasMoved, MovedTopLeftOnScreen, MovedTopRightOnScreen, MovedBottomRightOnScreen, MovedBottomLeftOnScreen) = False Then
                    'All the top and bottom left corners are off - screen so  change the size of the form
                    If (MovedTopRightOnScreen Or MovedBottomRightOnScreen) = False Then
                        ' If neither right corner appears after the move, the width is cut to that
                        ' screen's working width.
                        rectformWasMoved.Size = New System.Drawing.Size(screenTLBL.WorkingArea.Width, rectformWasMoved.Height)
                        FormFitsScreens(rectformWasMoved, MovedTopLeftOnScreen, MovedTopRightOnScreen, MovedBottomRightOnScreen, MovedBottomLeftOnScreen)
                    End If
                End If
            ElseIf (MovedTopRightOnScreen Or MovedBottomRightOnScreen) = True And (MovedTopLeftOnScreen Or MovedBottomLeftOnScreen) = False Then
                Dim screenTRBR As System.Windows.Forms.Screen = GetScreenFromCoordinates(rectformWasMoved.Right, rectformWasMoved.Top)
                If screenTRBR Is Nothing Then
                    screenTRBR = GetScreenFromCoordinates(rectformWasMoved.Right, rectformWasMoved.Bottom)
                End If
                ' Right corners visible, left corners lost: the right edge is aligned with the
                ' screen's working right edge. If the left corners are still off, the form is made
                ' as wide as the screen and moved to its left edge.
                rectformWasMoved.Location = New System.Drawing.Point(screenTRBR.WorkingArea.Right - rectformWasMoved.Width, rectformWasMoved.Top)
                If FormFitsScreens(rectformWasMoved, MovedTopLeftOnScreen, MovedTopRightOnScreen, MovedBottomRightOnScreen, MovedBottomLeftOnScreen) = False Then
                    'All the top and bottom right corners are off screen so change the size of the form
                    If (MovedTopLeftOnScreen Or MovedBottomLeftOnScreen) = False Then
                        rectformWasMoved.Size = New System.Drawing.Size(screenTRBR.WorkingArea.Width, rectformWasMoved.Height)
                        rectformWasMoved.Location = New System.Drawing.Point(screenTRBR.WorkingArea.Left, rectformWasMoved.Top)
                        FormFitsScreens(rectformWasMoved, MovedTopLeftOnScreen, MovedTopRightOnScreen, MovedBottomRightOnScreen, MovedBottomLeftOnScreen)
                    End If
                End If
            End If
            ' The vertical pass works the same way and uses the flags left by the horizontal pass.
            ' Top corners visible pulls the form to the screen's top, and bottom corners visible
            ' aligns its bottom edge.
            If ((MovedTopLeftOnScreen Or MovedTopRightOnScreen) = True) And ((MovedBottomLeftOnScreen Or MovedBottomRightOnScreen) = False) Then
                Dim screenTLTR As System.Windows.Forms.Screen = GetScreenFromCoordinates(rectformWasMoved.Left, rectformWasMoved.Top)
                If screenTLTR Is Nothing Then
                    screenTLTR = GetScreenFromCoordinates(rectformWasMoved.Right, rectformWasMoved.Top)
                End If
                rectformWasMoved.Location = New System.Drawing.Point(rectformWasMoved.Left, screenTLTR.WorkingArea.Top)
                If FormFitsScreens(rectformWasMoved, MovedTopLeftOnScreen, MovedTopRightOnScreen, MovedBottomRightOnScreen, MovedBottomLeftOnScreen) = False Then
                    'All the left and right top corners are off -screen so change the size of the form
                    If (MovedBottomLeftOnScreen Or MovedBottomRightOnScreen) = False Then
                        rectformWasMoved.Size = New System.Drawing.Size(rectformWasMoved.Width, screenTLTR.WorkingArea.Height)
                        FormFitsScreens(rectformWasMoved, MovedTopLeftOnScreen, MovedTopRightOnScreen, MovedBottomRightOnScreen, MovedBottomLeftOnScreen)
                    End If
                End If
            ElseIf (MovedBottomLeftOnScreen Or MovedBottomRightOnScreen) = True And (MovedTopLeftOnScreen Or MovedTopRightOnScreen) = False Then
                Dim screenBLBR As System.Windows.Forms.Screen = GetScreenFromCoordinates(rectformWasMoved.Left, rectformWasMoved.Bottom)
                If screenBLBR Is Nothing Then
                    screenBLBR = GetScreenFromCoordinates(rectformWasMoved.Right, rectformWasMoved.Bottom)
                End If
                rectformWasMoved.Location = New System.Drawing.Point(rectformWasMoved.Left, screenBLBR.WorkingArea.Bottom - rectformWasMoved.Height)
                If FormFitsScreens(rectformWasMoved, MovedTopLeftOnScreen, MovedTopRightOnScreen, MovedBottomRightOnScreen, MovedBottomLeftOnScreen) = False Then
                    'All the left and right bottom corners are off-screen so change the size of the form
                    If (MovedTopLeftOnScreen Or MovedTopRightOnScreen) = False Then
                        rectformWasMoved.Size = New System.Drawing.Size(rectformWasMoved.Width, screenBLBR.WorkingArea.Height)
                        rectformWasMoved.Location = New System.Drawing.Point(rectformWasMoved.Left, screenBLBR.WorkingArea.Top)
                        FormFitsScreens(rectformWasMoved, MovedTopLeftOnScreen, MovedTopRightOnScreen, MovedBottomRightOnScreen, MovedBottomLeftOnScreen)
                    End If
                End If
            End If
            ' The adjusted rectangle is written back only on this path. A form that already fitted
            ' is never touched.
            frm.Top = rectformWasMoved.Top
            frm.Left = rectformWasMoved.Left
            frm.Width = rectformWasMoved.Width
            frm.Height = rectformWasMoved.Height
        End If
    End Sub
	
	'Returns true if form fits within a screen
    'The optional byref parameters indicate which corners are on a screen
    Public Function FormFitsScreens(ByRef formRectangle As System.Drawing.Rectangle, Optional ByRef TLOnScreen As Boolean = False, Optional ByRef TROnScreen As Boolean = False, Optional ByRef BROnScreen As Boolean = False, Optional ByRef BLOnScreen As Boolean = False) As Boolean
        ' Each corner counts as visible if it lies inside the working area of any screen, so a
        ' form spanning two monitors can still fit. Borders count as inside.
        Dim tScreen() As System.Windows.Forms.Screen = System.Windows.Forms.Screen.AllScreens
        Dim ScreenIndex As Integer = LBound(tScreen)

        TLOnScreen = False
        TROnScreen = False
        BROnScreen = False
        BLOnScreen = False

        ' Screens are scanned until all four corners are found or every screen has been tried.
        Do Until (TLOnScreen And TROnScreen And BROnScreen And BLOnScreen) = True OrElse _
                ScreenIndex > UBound(tScreen)
            ' Top-left corner: the left and top edges must both lie within this screen's working
            ' area.
            If tScreen(ScreenIndex).WorkingArea.Left <= formRectangle.Left _
                And tScreen(ScreenIndex).WorkingArea.Right >= formRectangle.Left _
                And tScreen(ScreenIndex).WorkingArea.Top <= formRectangle.Top _
                And tScreen(ScreenIndex).WorkingArea.Bottom >= formRectangle.Top Then
                TLOnScreen = True
            End If
            If tScreen(ScreenIndex).WorkingArea.Left <= formRectangle.Right _
                And tScreen(ScreenIndex).WorkingArea.Right >= formRectangle.Right _
                And tScreen(ScreenIndex).WorkingArea.Top <= formRectangle.Top _
                    And tScreen(ScreenIndex).WorkingArea.Bottom >= formRectangle.Top Then
                TROnScreen = True
            End If
            If tScreen(ScreenIndex).WorkingArea.Left <= formRectangle.Left _
                And tScreen(ScreenIndex).WorkingArea.Right >= formRectangle.Left _
                And tScreen(ScreenIndex).WorkingArea.Top <= formRectangle.Bottom _
                    And tScreen(ScreenIndex).WorkingArea.Bottom >= formRectangle.Bottom Then
                BLOnScreen = True
            End If
            If tScreen(ScreenIndex).WorkingArea.Left <= formRectangle.Right _
                And tScreen(ScreenIndex).WorkingArea.Right >= formRectangle.Right _
                And tScreen(ScreenIndex).WorkingArea.Top <= formRectangle.Bottom _
                    And tScreen(ScreenIndex).WorkingArea.Bottom >= formRectangle.Bottom Then
                BROnScreen = True
            End If
            ScreenIndex = ScreenIndex + 1
        Loop

        Return TLOnScreen And TROnScreen And BROnScreen And BLOnScreen
    End Function
    ''' <summary>
    ''' Returns the first screen whose working area contains the point, edges included, or Nothing
    ''' when none does.
    ''' </summary>
    Private Function GetScreenFromCoordinates(ByVal posLeft As Integer, ByVal posTop As Integer) As System.Windows.Forms.Screen
		Dim ScreenIndex As Integer
		Dim tScreen() As System.Windows.Forms.Screen
		
		tScreen = System.Windows.Forms.Screen.AllScreens
		For ScreenIndex = LBound(tScreen) To UBound(tScreen)
			If tScreen(ScreenIndex).WorkingArea.Left <= posLeft And tScreen(ScreenIndex).WorkingArea.Right >= posLeft And tScreen(ScreenIndex).WorkingArea.Top <= posTop And tScreen(ScreenIndex).WorkingArea.Bottom >= posTop Then
				Exit For
			End If
		Next ScreenIndex
		
		' A For loop that runs to the end leaves its counter one past the upper bound, which marks
		' "not found".
		If ScreenIndex > UBound(tScreen) Then
			GetScreenFromCoordinates = Nothing
		Else
			GetScreenFromCoordinates = tScreen(ScreenIndex)
		End If
	End Function
	
	''' <summary>
	''' Custom input controls become read-only and drop out of tab order rather than being disabled,
	''' so they can still be read. Labels only lose the tab stop. Any other type is enabled or
	''' disabled.
	''' </summary>
	Public Sub EnableControl(ByRef Ctrl As Object, ByVal EnableState As Boolean)
		' The custom controls keep their own colouring. The standard and grid inputs below also
		' switch background between window and control colour.
		If TypeOf Ctrl Is ucTJTextBox Or TypeOf Ctrl Is ucTJCombo Or TypeOf Ctrl Is ucTJDate Or TypeOf Ctrl Is ucTJNumeric Then
			Ctrl.ReadOnly = Not EnableState
			If EnableState Then
				Ctrl.TabStop = True
			Else
				Ctrl.TabStop = False
			End If
		ElseIf TypeOf Ctrl Is ucTJLabel Then 
			Ctrl.TabStop = False
		ElseIf TypeOf Ctrl Is System.Windows.Forms.TextBox Or TypeOf Ctrl Is C1.Win.C1List.C1Combo Or TypeOf Ctrl Is C1.Win.C1Input.C1DateEdit Or TypeOf Ctrl Is C1.Win.C1Input.C1NumericEdit Then 
			Ctrl.ReadOnly = Not EnableState
			If EnableState Then
				Ctrl.BackColor = System.Drawing.SystemColors.Window
				Ctrl.TabStop = True
			Else
				Ctrl.BackColor = System.Drawing.SystemColors.Control
				Ctrl.TabStop = False
			End If
		Else
			Ctrl.Enabled = EnableState
		End If
	End Sub
	
	''' <summary>
	''' Recursively colours a container and its children, defaulting to the theme background.
	''' Buttons and status strips keep system colours, labels become transparent, grids use the grid
	''' colour, and split containers colour both panels.
	''' </summary>
	Public Sub SetBackColour(ByRef Ctrl As Object, Optional ByVal Colour As System.Drawing.Color = Nothing)
		Dim intCtr As Integer
		Dim objCtr As Object
		
		' An unset Color compares equal to Nothing, so omitting the argument selects the theme
		' colour.
		If Colour = Nothing Then
			Colour = FMABackColour
		End If
		' The special cases inside this branch are reached only for controls that also match one
		' of these container types.
		If TypeOf Ctrl Is System.Windows.Forms.Form Or TypeOf Ctrl Is System.Windows.Forms.UserControl Or TypeOf Ctrl Is System.Windows.Forms.GroupBox Or TypeOf Ctrl Is System.Windows.Forms.Panel Or TypeOf Ctrl Is C1.Win.C1Command.C1DockingTab Or TypeOf Ctrl Is C1.Win.C1Command.C1DockingTabPage Then 
			
			If TypeOf Ctrl Is TJUI1.ucTJContlsFormHeader Then
				Ctrl.BackColor = System.Drawing.SystemColors.Window
				Ctrl.ForeColor = System.Drawing.Color.Black
			ElseIf TypeOf Ctrl Is TJUI1.ucTJContlsLine Then 
				Ctrl.ColourDarkLine = BlendColours(Colour, 80, System.Drawing.Color.Black)
				Ctrl.BackColor = Colour
			ElseIf TypeOf Ctrl Is ucTJLine Then 
				Ctrl.BackColor = BlendColours(Colour, 80, System.Drawing.Color.Black)
			ElseIf TypeOf Ctrl Is ucTJTextBox Or TypeOf Ctrl Is ucTJCombo Or TypeOf Ctrl Is ucTJDate Or TypeOf Ctrl Is ucTJNumeric Or TypeOf Ctrl Is ucTJLabel Then 
				Ctrl.ParentBackColor = Colour
			ElseIf TypeOf Ctrl Is TJPDFViewer.PDFViewer Then 
				' The viewer's children use the grid colour rather than the colour passed in.
				For Each objCtr In Ctrl.Controls
					SetBackColour(objCtr, FMAGridColour)
				Next 
			Else
				Ctrl.BackColor = Colour
				If TypeOf Ctrl Is C1.Win.C1Command.C1DockingTab Then
					Ctrl.TabAreaBackColor = System.Drawing.Color.Transparent
					For intCtr = 0 To Ctrl.TabPages.Count - 1
						Ctrl.TabPages(intCtr).TabBackColorSelected = Colour
					Next 
				End If
				' Recursion happens only for the container types tested again here, and each child
				' is given the same colour.
				If TypeOf Ctrl Is System.Windows.Forms.Form Or TypeOf Ctrl Is System.Windows.Forms.UserControl Or TypeOf Ctrl Is System.Windows.Forms.GroupBox Or TypeOf Ctrl Is System.Windows.Forms.Panel Or TypeOf Ctrl Is C1.Win.C1Command.C1DockingTab Or TypeOf Ctrl Is C1.Win.C1Command.C1DockingTabPage Then 
					For Each objCtr In Ctrl.Controls
						SetBackColour(objCtr, Colour)
					Next 
				End If
			End If
		ElseIf TypeOf Ctrl Is System.Windows.Forms.Button Or TypeOf Ctrl Is System.Windows.Forms.StatusStrip Then 
			Ctrl.BackColor = System.Drawing.SystemColors.Control
			Ctrl.ForeColor = System.Drawing.Color.Black
		ElseIf TypeOf Ctrl Is System.Windows.Forms.Label Or TypeOf Ctrl Is System.Windows.Forms.CheckBox Or TypeOf Ctrl Is System.Windows.Forms.RadioButton Then 
			Ctrl.BackColor = System.Drawing.Color.Transparent
			Ctrl.ForeColor = System.Drawing.Color.Black
		ElseIf TypeOf Ctrl Is C1.Win.C1FlexGrid.C1FlexGrid Then 
			Ctrl.Styles.EmptyArea.BackColor = FMAGridColour
			Ctrl.Styles.Fixed.BackColor = FMAGridColour
		ElseIf TypeOf Ctrl Is System.Windows.Forms.SplitContainer Then 
			' Each panel is coloured as its own container, which recurses into its children.
			SetBackColour(Ctrl.Panel1, Colour)
			SetBackColour(Ctrl.Panel2, Colour)
		End If
	End Sub
	
	''' <summary>
	''' Reads two hex digits per channel after dropping "#". For example, "#FF8000" gives red 255,
	''' green 128 and blue 0. Fewer than six digits leaves the missing channels at 0.
	''' </summary>
	Public Function ConvertToRbg(ByVal HexColor As String) As System.Drawing.Color
		Dim red, green, blue As String
		
		HexColor = Replace(HexColor, "#", "")
		
		red = Val("&H" & Mid(HexColor, 1, 2))
		green = Val("&H" & Mid(HexColor, 3, 2))
		blue = Val("&H" & Mid(HexColor, 5, 2))
		
		ConvertToRbg = System.Drawing.Color.FromArgb(red, green, blue)
	End Function
	
	''' <summary>
	''' Maps the upper-cased theme name to a fixed background colour. "WINDOWS SETTING" uses the
	''' system control colour, and any unknown name gets the default pale green.
	''' </summary>
	Public Function FMABackColour() As System.Drawing.Color
		Dim strTemplate As Object = gApp.FMAThemeName.ToUpper
		If strTemplate = "MUSHROOM" Then
			FMABackColour = System.Drawing.Color.FromArgb(242, 232, 213)
		ElseIf strTemplate = "CREME CARAMEL" Then 
			FMABackColour = System.Drawing.Color.FromArgb(255, 238, 198)
		ElseIf strTemplate = "PISTACHIO" Then 
			FMABackColour = System.Drawing.Color.FromArgb(201, 255, 183)
		ElseIf strTemplate = "AUBERGINE" Then 
			FMABackColour = System.Drawing.Color.FromArgb(255, 204, 255)
		ElseIf strTemplate = "CARROT" Then 
			FMABackColour = System.Drawing.Color.FromArgb(255, 195, 140)
		ElseIf strTemplate = "ORGANIC" Then 
			FMABackColour = System.Drawing.Color.FromArgb(224, 201, 157)
		ElseIf strTemplate = "SPEARMINT" Then 
			FMABackColour = System.Drawing.Color.FromArgb(215, 229, 239)
		ElseIf strTemplate = "WINDOWS SETTING" Then 
			FMABackColour = System.Drawing.SystemColors.Control
		Else
			FMABackColour = System.Drawing.Color.FromArgb(240, 255, 240)
		End If
	End Function
	
	''' <summary>
	''' Same theme names as FMABackColour, each with its own grid colour and the same fallbacks.
	''' </summary>
	Public Function FMAGridColour() As System.Drawing.Color
		Dim strTemplate As Object = gApp.FMAThemeName.ToUpper
		If strTemplate = "MUSHROOM" Then
			FMAGridColour = System.Drawing.Color.FromArgb(241, 236, 226)
		ElseIf strTemplate = "CREME CARAMEL" Then 
			FMAGridColour = System.Drawing.Color.FromArgb(248, 239, 219)
		ElseIf strTemplate = "PISTACHIO" Then 
			FMAGridColour = System.Drawing.Color.FromArgb(220, 248, 212)
		ElseIf strTemplate = "AUBERGINE" Then 
			FMAGridColour = System.Drawing.Color.FromArgb(248, 222, 248)
		ElseIf strTemplate = "CARROT" Then 
			FMAGridColour = System.Drawing.Color.FromArgb(248, 218, 190)
		ElseIf strTemplate = "ORGANIC" Then 
			FMAGridColour = System.Drawing.Color.FromArgb(232, 220, 198)
		ElseIf strTemplate = "SPEARMINT" Then 
			FMAGridColour = System.Drawing.Color.FromArgb(228, 234, 240)
		ElseIf strTemplate = "WINDOWS SETTING" Then 
			FMAGridColour = System.Drawing.SystemColors.Control
		Else
			FMAGridColour = System.Drawing.Color.FromArgb(240, 248, 240)
		End If
	End Function
	
	''' <summary>
	''' Blends the grid colour with the window colour. With the default 30, the result is 30 percent
	''' grid colour and 70 percent window colour.
	''' </summary>
	Public Function FMAGridAltColour(Optional ByVal Transparency As Integer = 30) As System.Drawing.Color
        Return BlendColours(FMAGridColour, Transparency, System.Drawing.SystemColors.Window)
    End Function

    Public Function FMAGridSubColour(Optional ByVal Transparency As Integer = 90) As System.Drawing.Color
        Return BlendColours(FMABackColour, Transparency, System.Drawing.SystemColors.Window)
    End Function

    ''' <summary>
    ''' Mixes two colours channel by channel, with Transparency as the share of the first. For
    ''' example, red 200 and 100 at 30 give (200*30 + 100*70) / 100 = 130.
    ''' </summary>
    Public Function BlendColoursRGB(ByVal iSrc1R As Byte, ByVal iSrc1G As Byte, ByVal iSrc1B As Byte, ByVal Transparency As Integer, ByVal iSrc2R As Byte, ByVal iSrc2G As Byte, ByVal iSrc2B As Byte) As System.Drawing.Color
        Dim R, G, B, OppTransparency As Long

        ' Transparency is a percentage. Values outside 0 to 100 can push a channel outside 0 to
        ' 255, which FromArgb refuses.
        OppTransparency = 100 - Transparency
        R = ((iSrc1R * Transparency) + (iSrc2R * OppTransparency)) / 100
        G = ((iSrc1G * Transparency) + (iSrc2G * OppTransparency)) / 100
        B = ((iSrc1B * Transparency) + (iSrc2B * OppTransparency)) / 100

        BlendColoursRGB = System.Drawing.Color.FromArgb(R, G, B)
    End Function
	
	''' <summary>
	''' Passes the colours' RGB channels to BlendColoursRGB. Alpha is not used, so the result is
	''' opaque.
	''' </summary>
	Public Function BlendColours(ByVal Colour1 As System.Drawing.Color, ByVal Transparency As Integer, ByVal Colour2 As System.Drawing.Color) As System.Drawing.Color
		BlendColours = BlendColoursRGB(Colour1.R, Colour1.G, Colour1.B, Transparency, Colour2.R, Colour2.G, Colour2.B)
	End Function
	
	Public Function ReadOnlyBackColour(ByVal BackColour As System.Drawing.Color) As System.Drawing.Color
		'Changes a control which will be ReadOnly to the appropriate BackColor
		ReadOnlyBackColour = BlendColours(BackColour, 60, System.Drawing.Color.White)
	End Function
	
	''' <summary>
	''' Fills status items 1 to 3 (shifted by OffsetIndex) with session, user and menu number. Item
	''' 0 is left alone.
	''' </summary>
	Public Sub SetStatusStripFMA(ByRef stsInfo As System.Windows.Forms.StatusStrip, Optional ByVal FMAMenuNumber As String = "", Optional ByVal OffsetIndex As Integer = 0)
		' The strip must hold more than 3 + OffsetIndex items, otherwise nothing is written.
		If stsInfo.Items.Count > (3 + OffsetIndex) Then
            stsInfo.Items(3 + OffsetIndex).Text = FMAMenuNumber
            stsInfo.Items(3 + OffsetIndex).ToolTipText = "FMA Function"
            stsInfo.Items(2 + OffsetIndex).Text = gApp.CurrentFMAUser.UserID & " " & gApp.CurrentFMAUser.RealName
            stsInfo.Items(2 + OffsetIndex).ToolTipText = "FMA User"
            stsInfo.Items(1 + OffsetIndex).Text = "#" & gApp.SessionNumber
            stsInfo.Items(1 + OffsetIndex).ToolTipText = "FMA Session"
        End If
    End Sub

    ''' <summary>
    ''' Creates a named cell style the first time it is asked for on a grid, setting colour or
    ''' alignment by name, and returns the existing one on later calls. A name not listed is created
    ''' with default settings.
    ''' </summary>
    Public Function GetCellStyle(ByRef StyleName As String, ByRef fg As C1.Win.C1FlexGrid.C1FlexGrid) As C1.Win.C1FlexGrid.CellStyle
		With fg
			' Because the check is by name, a style someone else already added is returned as it
			' stands and none of these settings are applied.
			If .Styles(StyleName) Is Nothing Then
				.Styles.Add(StyleName)
				Select Case StyleName
					Case "Editable"
						.Styles(StyleName).BackColor = EditableBackcolour
					Case "NonEditable"
						.Styles(StyleName).BackColor = NonEditableBackcolour
					Case "NodeHeading"
						.Styles(StyleName).BackColor = AlternateBackcolour
					Case "SubtotalRow"
                        .Styles(StyleName).Border.Direction = C1.Win.C1FlexGrid.BorderDirEnum.Vertical
                    Case "Selected"
                        .Styles(StyleName).BackColor = BlendColoursInv(System.Drawing.SystemColors.Highlight, System.Drawing.SystemColors.Window, 55)
                    Case "RVDebitCreditHeading"
                        .Styles(StyleName).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterTop
                    Case "HeadingDate"
                        .Styles(StyleName).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftTop
                    Case "HeadingCurrency"
                        .Styles(StyleName).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterTop
                    Case "HeadingNumeric"
                        .Styles(StyleName).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightTop
                    Case "HeadingText"
                        .Styles(StyleName).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftTop
                End Select
            End If
            Return .Styles.Item(StyleName)
        End With
    End Function
	
	''' <summary>
	''' Mixes every channel, alpha included, with Color2Intensity as the share of the second colour.
	''' At 50 each channel is the average of the two colours.
	''' </summary>
	Public Function BlendColoursInv(ByRef Color1 As System.Drawing.Color, ByRef Color2 As System.Drawing.Color, ByVal Color2Intensity As Integer) As System.Drawing.Color
        BlendColoursInv = System.Drawing.Color.FromArgb((Color1.A * (100 - Color2Intensity) + Color2.A * Color2Intensity) / 100, (Color1.R * (100 - Color2Intensity) + Color2.R * Color2Intensity) / 100, (Color1.G * (100 - Color2Intensity) + Color2.G * Color2Intensity) / 100, (Color1.B * (100 - Color2Intensity) + Color2.B * Color2Intensity) / 100)
    End Function
	
	''' <summary>
	''' Checks each address in a semicolon-separated list and reports the first bad one through
	''' InvalidEmail. An empty input returns the default False.
	''' </summary>
	Public Function ValidEmail2(ByVal Email As String, Optional ByRef InvalidEmail As String = "") As Boolean
		Dim aemail, ae As Object
		If Email.Length > 0 Then
			aemail = Split(Email, ";")
			For Each ae In aemail
				If Not ValidEmail(Trim(ae)) Then
					InvalidEmail = Trim(ae)
					ValidEmail2 = False
					Exit Function
				End If
			Next ae
			ValidEmail2 = True
		End If
	End Function
	
	''' <summary>
	''' Syntax checks only: exactly one at sign, not first, no leading dot, no dot just before the
	''' at sign, and at least one dot after it. For example, "a@b" fails for lack of a dot.
	''' </summary>
	Public Function ValidEmail(ByVal Email As String) As Boolean
		ValidEmail = True
		If InStr(Email, "@") = 0 Then
			ValidEmail = False
			Exit Function
		ElseIf InStr(Email, "@") = 1 Then 
			ValidEmail = False
			Exit Function
		ElseIf InStr(Email, "@") > 1 And Left(Email, 1) = "." Then 
			ValidEmail = False
			Exit Function
		ElseIf InStr(Email, "@") > 1 And Mid(Email, InStr(Email, "@") - 1, 1) = "." Then 
			ValidEmail = False
			Exit Function
		ElseIf InStr(Email, "@") > 1 Then 
			' A second at sign after the first rejects the address. Otherwise the domain part must
			' contain a dot.
			If InStr(InStr(Email, "@") + 1, Email, "@") Then
				ValidEmail = False
				Exit Function
			ElseIf InStr(InStr(Email, "@") + 1, Email, ".") = 0 Then 
				ValidEmail = False
				Exit Function
			End If
		End If
	End Function
	
	''' <summary>
	''' Returns the security rows for the current user and type: the user's group (from T4, keyed by
	''' the first three characters of the user id padded with a space) joined to that group's T5
	''' entries, in entry order.
	''' </summary>
	Public Function GetUserSecurityClassifications(ByRef Type As String, ByRef Company As String) As DataView
		Dim strSQLStmt As String
		' The type is matched at column 18 of the T5 data over its own length, so a shorter type
		' matches as a prefix.
		strSQLStmt = "SELECT SUBSTR(T5.PAR_DATA,23,2) as AccessTypes, SUBSTR(T5.PAR_DATA,26,1) as AllowedDenied, SUBSTR(T5.PAR_DATA,27,43) as AccessKeys FROM EUROBS.ESPPAR T4 JOIN EUROBS.ESPPAR T5 ON SUBSTR(T5.PAR_DBKEY,2,3) = '" & Company & "' And SUBSTR(T5.PAR_DBKEY,5,2) = 'T5' And SUBSTR(T5.PAR_DBKEY,8,2) = SUBSTR(T4.PAR_DATA,28,2) And SUBSTR(T5.PAR_DATA,18," & Len(Type) & ") = '" & Type & "' WHERE SUBSTR(T4.PAR_DBKEY,2,3) = '" & Company & "' And SUBSTR(T4.PAR_DBKEY,5,2) = 'T4' And SUBSTR(T4.PAR_DBKEY,8,3)='" & VB.Left(gApp.CurrentFMAUser.UserID & " ", 3) & "' ORDER BY SUBSTR(T5.PAR_DBKEY,11,2)"
		
		GetUserSecurityClassifications = GetView(SQLSpecificDB(strSQLStmt), False)
	End Function
	
	''' <summary>
	''' Walks the user's security entries in order and returns the verdict of the first entry that
	''' applies and covers the account. No entries means allowed. Access R needs R, P needs P or W,
	''' A needs A or W, and a blank access list applies to all.
	''' </summary>
	Public Function IsAccountRangeAllowed(ByVal Type As String, ByVal Company As String, ByVal Account As String, Optional ByVal Access As String = "A", Optional ByRef dvUserSecClassifications As DataView = Nothing) As Boolean
		Dim booEntryGranted, booAccessGranted, booEndOfDenied As Boolean
		Dim strAccessTypes As String
        Dim acodes() As String
        Dim acode() As String
        Dim dt As System.Data.DataTable
		
		' The account is padded to match how ranges are padded below. For example, BOOK "123"
		' becomes "1230000" and COST "12" becomes "0001200".
		Select Case Type
			Case "BOOK"
				Account = Account.PadRight(7, "0"c)
			Case "COST"
				Account = Account.PadLeft(5, "0"c).PadRight(7, "0"c)
			Case "PROJ"
				Account = Account.PadLeft(7, "0"c)
			Case "ACOD"
				If IsNumericTJ(Account) Then
					Account = Account.PadRight(12, "0"c)
				Else
					Account = Account.PadRight(12, " "c)
				End If
			Case Else
				Account = Account.Replace(".", "").Trim
				If Account.Length < 7 Then
					Account = Account.PadRight(7, "0"c)
				End If
		End Select
		
		booEndOfDenied = False
		' A view passed in is reused, so a caller checking many accounts queries only once.
		If dvUserSecClassifications IsNot Nothing Then
            dt = dvUserSecClassifications.ToTable
        Else
            dt = GetUserSecurityClassifications(Type, Company).ToTable
        End If
        ' With no entries for this user and type, access is not restricted.
        If dt.Rows.Count = 0 Then
            Return True
        End If
        With dt
            Dim i As Integer
            Dim key As String
            For i = 0 To .Rows.Count - 1
                strAccessTypes = .Rows(i).Item("AccessTypes").ToString
                ' An entry with no access types applies to every kind of access.
                If strAccessTypes.Trim.Length = 0 Then
                    booEntryGranted = True
                Else
                    booEntryGranted = False
                    If Access = "R" Then
                        If strAccessTypes.Contains("R") Then
                            booEntryGranted = True
                        End If
                    End If
                    If Access = "P" Then
                        If strAccessTypes.Contains("P") Or strAccessTypes.Contains("W") Then
                            booEntryGranted = True
                        End If
                    End If
                    If Access = "A" Then
                        If strAccessTypes.Contains("A") Or strAccessTypes.Contains("W") Then
                            booEntryGranted = True
                        End If
                    End If
                End If
                ' A "-" in the allowed/denied column makes the entry a denial, and anything else
                ' makes it a grant.
                If booEntryGranted Then
                    If .Rows(i).Item("AllowedDenied").ToString = "-" Then
                        booAccessGranted = False
                    Else
                        booAccessGranted = True
                    End If
                    key = .Rows(i).Item("AccessKeys").ToString
                    key = key.Replace("ALL", "").Replace("all", "").Trim
                    ' After removing "ALL", an entry with no keys covers every account and decides
                    ' at once.
                    If key.Length = 0 Then
                        IsAccountRangeAllowed = booAccessGranted
                        Exit Function
                    End If
                    ' Records whether any applicable entry was a denial. That flag becomes the
                    ' answer when no range matches.
                    If Not booEndOfDenied Then booEndOfDenied = Not booAccessGranted
                    acodes = key.Split(","c)
                    Dim j As Integer
                    For j = 0 To acodes.Count - 1
                        If acodes(j).Contains("/") Then
                            ' A "from/to" range is padded so the range covers whole codes. For
                            ' example, numeric "100/199" becomes 1000000 to 1999999, and
                            ' non-numeric bounds are padded with spaces and Z.
                            acode = acodes(j).Split("/"c)
                            If IsNumericTJ(Account) AndAlso IsNumericTJ(acode(0)) AndAlso IsNumericTJ(acode(1)) Then
                                acode(0) = acode(0).Trim.PadRight(7, "0"c)
                                acode(1) = acode(1).Trim.PadRight(7, "9"c)
                            Else
                                acode(0) = acode(0).Trim.PadRight(7, " "c)
                                acode(1) = acode(1).Trim.PadRight(7, "Z"c)
                            End If
                        Else
                            ReDim acode(1)
                            If IsNumericTJ(Account) AndAlso IsNumericTJ(acode(0)) AndAlso IsNumericTJ(acode(1)) Then
                                acode(0) = acodes(j).Trim.PadRight(7, "0"c)
                                acode(1) = acodes(j).Trim.PadRight(7, "9"c)
                            Else
                                acode(0) = acodes(j).Trim.PadRight(7, " "c)
                                acode(1) = acodes(j).Trim.PadRight(7, "Z"c)
                            End If
                        End If
                        ' Numbers are compared as numbers and everything else as strings. A hit
                        ' returns this entry's grant or denial at once.
                        If IsNumericTJ(Account) AndAlso IsNumericTJ(acode(0)) AndAlso IsNumericTJ(acode(1)) Then
                            If CLng(Account) < CLng(acode(0)) OrElse CLng(Account) > CLng(acode(1)) Then
                                Continue For
                            Else
                                Return booAccessGranted
                            End If
                        Else
                            If Account >= acode(0) AndAlso Account <= acode(1) Then
                                Return booAccessGranted
                            End If
                        End If
                    Next
                End If
            Next i
        End With
        ' No range matched, so the result is True if a denial entry was seen and False if all
        ' entries were grants.
        If Not IsNothing(booEndOfDenied) Then
            Return booEndOfDenied
        End If
        Return True
    End Function

    ''' <summary>
    ''' Passes the entry to gApp. The description is shown as "value - description", and account
    ''' values have their dots removed.
    ''' </summary>
    Public Sub MostRecentlyUsed_Set(ByVal MRUType As MostRecentlyUsedTypes, ByVal Value As String, Optional ByVal Description As String = "", Optional ByVal SubType As String = "")
        ' The description is built before dots are removed, so it keeps the value as it was
        ' entered.
        If Description.Length > 0 Then Description = Value & " - " & Description
        Select Case MRUType
            Case MostRecentlyUsedTypes.mruAccount, MostRecentlyUsedTypes.mruAccountCreditor, MostRecentlyUsedTypes.mruAccountDebtor, MostRecentlyUsedTypes.mruAccountNominal, MostRecentlyUsedTypes.mruAccountSubledger
                Value = Value.Replace(".", "")
        End Select
        gApp.MostRecentlyUsed_Set(MRUType, Value, Description, SubType)
    End Sub

    ''' <summary>
    ''' Only three-character unit codes are returned, ordered by code. The Units and Reallocation
    ''' lookups below follow the same code/name shape.
    ''' </summary>
    Public Function GetCoordinationUnits(ByVal Company As String) As System.Data.DataTable
        Return GetView(SQLSpecificDB("SELECT CODE, NAME FROM (" & _
                        "SELECT RTRIM(T67_UNIT) CODE, T67_UNIT_NAME NAME FROM FMAVIEW.T67_VIEW_ALL_CO WHERE T67_CO = '" & Company & "'" & _
                        ") mdv WHERE LEN(CODE)=3 ORDER BY CODE"), True).Table
    End Function

    Public Function GetManagementUnits(ByVal Company As String) As System.Data.DataTable
        Return GetView(SQLSpecificDB("SELECT CODE, NAME FROM (" & _
                        "SELECT RTRIM(T68_UNIT) CODE, T68_UNIT_NAME NAME FROM FMAVIEW.T68_VIEW_ALL_CO WHERE T68_CO = '" & Company & "'" & _
                        ") mdv WHERE LEN(CODE)=3 ORDER BY CODE"), True).Table
    End Function

    Public Function GetReallocationCycles(ByVal Company As String) As System.Data.DataTable
        Return GetView(SQLSpecificDB("SELECT CODE, NAME FROM (" & _
                        "SELECT RTRIM(T79_KEY) CODE, T79_CYCLE_TITLE NAME FROM FMAVIEW.T79_VIEW_ALL_CO WHERE T79_CO = '" & Company & "'" & _
                        ") mdv ORDER BY CODE"), True).Table
    End Function

    ''' <summary>
    ''' A blank code meaning immediate payment is listed first via SORT_TERMS, and the company's
    ''' terms follow, ordered by code.
    ''' </summary>
    Public Function GetPayTerms(ByVal Company As String) As System.Data.DataTable
        Dim strSQL As String = "SELECT CODE, NAME FROM ("
        strSQL &= "Select 1 SORT_TERMS, ' ' AS CODE, '" & LGS("litImmediateNet", "Immediate, net", TextSuffixes.tsNone, "", "", False, False, Nothing) & "' AS NAME"
        ' Only the HP-UX host gets FROM DUAL on the constant row.
        If gApp.HostType = HostTypes.HOST_HPUX Then
            strSQL &= " FROM DUAL"
        End If
        strSQL &= " UNION SELECT 2 SORT_TERMS, RTRIM(T93_PAY_TERMS_CODE) as CODE, T93_PAY_TERMS_NAME as NAME FROM FMAVIEW.T93_VIEW_ALL_CO WHERE T93_CO = '" & Company & "'"
        strSQL &= ") mdv ORDER BY SORT_TERMS, CODE"
        Return GetView(SQLSpecificDB(strSQL), True).Table
    End Function

    ''' <summary>
    ''' Debtors list their credit types. Other ledgers list a fixed manual type "6" first, then the
    ''' first character of each payment-type key whose second character is "1".
    ''' </summary>
    Public Function GetPayType(ByVal Company As String, ByVal LedgerDebtor As Boolean) As System.Data.DataTable
        Dim strSQL As String = "SELECT CODE, NAME FROM ("
        If LedgerDebtor Then
            strSQL &= "SELECT 2 SORT_TYPE, RTRIM(T51_CREDIT_TYPE) CODE, T51_DESCRIPTION NAME FROM FMAVIEW.T51_VIEW_ALL_CO WHERE T51_CO = '" & Company & "'"
        Else
            strSQL &= "Select 1 SORT_TYPE, '6' AS CODE, '" & LGS("litManual", "Manual", TextSuffixes.tsNone, "", "", False, False, Nothing) & "' AS NAME"
            If gApp.HostType = HostTypes.HOST_HPUX Then
                strSQL &= " FROM DUAL"
            End If
            strSQL &= " UNION SELECT 2 SORT_TYPE, SUBSTRING(RTRIM(T73_KEY),1,1) as CODE, T73_DESCRIPTION as NAME FROM FMAVIEW.T73_VIEW WHERE T73_CO = '" & Company & "' AND SUBSTRING(RTRIM(T73_KEY),2,1)='1'"
        End If
        strSQL &= ") mdv ORDER BY SORT_TYPE, CODE"
        Return GetView(SQLSpecificDB(strSQL), True).Table
    End Function

    Public Function GetBankCountry(ByVal Company As String) As System.Data.DataTable
        Return GetView(SQLSpecificDB("SELECT CODE, NAME FROM (" & _
                        " SELECT 2 SORT_COUNTRY, RTRIM(TT2_P1 @@ ' ' @@ TT2_STYLE) as CODE, RTRIM(TT2_TITLE) as NAME FROM FMAVIEW.TT2_VIEW_ALL_CO WHERE TT2_CO = '" & Company & "'" & _
                        ") mdv ORDER BY SORT_COUNTRY, CODE, NAME Desc"), True).Table
    End Function

    ''' <summary>
    ''' Every analysis code that is given must be allowed with the nominal account, and a project
    ''' and cost centre given together must also be allowed with each other. Blank codes are
    ''' skipped, and with none given the result is True.
    ''' </summary>
    Public Function IsCombinationAllowed(ByVal Company As String, ByVal Nominal As String, Optional ByVal Project As String = "", Optional ByVal CostCentre As String = "", Optional ByVal ACode As String = "", Optional ByVal SQLServer As Boolean = False) As Boolean
        Dim blnRc As Boolean = True
        Dim sSQL As String
        ' False asks the database type, so a caller that already knows it is SQL Server can skip
        ' that check.
        If Not SQLServer Then
            SQLServer = DBIsSQLServer()
        End If

        ' Counts matching project rows whose usage bytes are compatible with the nominal's. Two
        ' usage strings pass when, in any of their first four bytes, both have some bit cleared,
        ' or when either is null or all 255. For example, bytes 254 and 252 invert to 1 and 3,
        ' which share a bit.
        If Len(Trim(Project)) > 0 Then
            If SQLServer Then
                sSQL = "SELECT COUNT(SUBSTRING(PR.G03_DBKEY, 2, 3)) As COMBINATION_ALLOWED" _
                        & " FROM" _
                        & " EUROBS.ESPG03D PR" _
                        & " LEFT JOIN EUROBS.ESPG01N N ON SUBSTRING(PR.G03_DBKEY,2,3) = SUBSTRING(N.G01_DBKEY,1,3)" _
                        & " WHERE" _
                        & " SUBSTRING(PR.ACCOUNT_PLUS,1,1) = '1'" _
                        & " AND SUBSTRING(PR.ANALYSIS_TYPE_ST,1,1) = 'P'" _
                        & " AND SUBSTRING(N.G01_DBKEY,11,2) = '00'" _
                        & " AND (ISNULL(255 - ASCII(SUBSTRING(PR.AC_CC_USAGE ,1,1)),255) & ISNULL(255 - ASCII(SUBSTRING(N.T89_VALUE ,1,1)),255) > 0" _
                        & " OR ISNULL(255 - ASCII(SUBSTRING(PR.AC_CC_USAGE ,2,1)),255) & ISNULL(255 - ASCII(SUBSTRING(N.T89_VALUE ,2,1)),255) > 0" _
                        & " OR ISNULL(255 - ASCII(SUBSTRING(PR.AC_CC_USAGE ,3,1)),255) & ISNULL(255 - ASCII(SUBSTRING(N.T89_VALUE ,3,1)),255) > 0" _
                        & " OR ISNULL(255 - ASCII(SUBSTRING(PR.AC_CC_USAGE ,4,1)),255) & ISNULL(255 - ASCII(SUBSTRING(N.T89_VALUE ,4,1)),255) > 0" _
                        & " OR ISNULL(PR.AC_CC_USAGE,CHAR(255) + CHAR(255) + CHAR(255) + CHAR(255)) = CHAR(255) + CHAR(255) + CHAR(255) + CHAR(255)" _
                        & " OR ISNULL(N.T89_VALUE,CHAR(255) + CHAR(255) + CHAR(255) + CHAR(255)) = CHAR(255) + CHAR(255) + CHAR(255) + CHAR(255))" _
                        & " AND SUBSTRING(N.G01_DBKEY,1,3) = '" & Company & "'" _
                        & " AND SUBSTRING(N.G01_DBKEY,4,7) = '" & Nominal.Replace(".", "") & "'" _
                        & " AND SUBSTRING(PR.G03_DBKEY,10,7) = '" & Project & "'"
            Else
                sSQL = "SELECT COUNT(SUBSTR(PR.G03_DBKEY, 2, 3)) As COMBINATION_ALLOWED" _
                        & " FROM" _
                        & " EUROBS.ESPG03D PR," _
                        & " EUROBS.ESPG01N N" _
                        & " WHERE" _
                        & " SUBSTR(PR.ACCOUNT_PLUS,1,1) = '1'" _
                        & " AND SUBSTR(PR.ANALYSIS_TYPE_ST,1,1) = 'P'" _
                        & " AND SUBSTR(N.G01_DBKEY,11,2) = '00' " _
                        & " AND  SUBSTR(PR.G03_DBKEY(+),2,3) = SUBSTR(N.G01_DBKEY,1,3)" _
                        & " AND (BITAND(DECODE(PR.AC_CC_USAGE,NULL,255,255- ASCII(SUBSTR(PR.AC_CC_USAGE ,1,1))),DECODE(N.T89_VALUE,NULL,255,255- ASCII(SUBSTR(N.T89_VALUE ,1,1)))) > 0" _
                        & " OR BITAND(DECODE(PR.AC_CC_USAGE,NULL,255,255- ASCII(SUBSTR(PR.AC_CC_USAGE ,2,1))),DECODE(N.T89_VALUE,NULL,255,255- ASCII(SUBSTR(N.T89_VALUE ,2,1)))) > 0" _
                        & " OR BITAND(DECODE(PR.AC_CC_USAGE,NULL,255,255- ASCII(SUBSTR(PR.AC_CC_USAGE ,3,1))),DECODE(N.T89_VALUE,NULL,255,255- ASCII(SUBSTR(N.T89_VALUE ,3,1)))) > 0" _
                        & " OR BITAND(DECODE(PR.AC_CC_USAGE,NULL,255,255- ASCII(SUBSTR(PR.AC_CC_USAGE ,4,1))),DECODE(N.T89_VALUE,NULL,255,255- ASCII(SUBSTR(N.T89_VALUE ,4,1)))) > 0" _
                        & " OR NVL(PR.AC_CC_USAGE,CHR(255)||CHR(255)||CHR(255)||CHR(255)) = CHR(255)||CHR(255)||CHR(255)||CHR(255)" _
                        & " OR NVL(N.T89_VALUE,CHR(255)||CHR(255)||CHR(255)||CHR(255)) = CHR(255)||CHR(255)||CHR(255)||CHR(255))" _
                        & " AND SUBSTR(N.G01_DBKEY,1,3) = '" & Company & "'" _
                        & " AND SUBSTR(N.G01_DBKEY,4,7) = '" & Nominal.Replace(".", "") & "'" _
                        & " AND SUBSTR(PR.G03_DBKEY,10,7) = '" & Project & "'"
            End If
            ' Each check And-s into the result, so one failed dimension makes the whole answer
            ' False.
            blnRc = blnRc And CNullLng(GetField(sSQL, False)) > 0
        End If

        If Len(Trim(CostCentre)) > 0 Then
            If SQLServer Then
                sSQL = "SELECT COUNT(SUBSTRING(CC.G03_DBKEY, 2, 3)) As COMBINATION_ALLOWED" _
                        & " FROM" _
                        & " EUROBS.ESPG03D CC" _
                        & " LEFT JOIN EUROBS.ESPG01N N ON SUBSTRING(CC.G03_DBKEY,2,3) = SUBSTRING(N.G01_DBKEY,1,3)" _
                        & " WHERE" _
                        & " SUBSTRING(CC.ACCOUNT_PLUS,1,1) = '1'" _
                        & " AND SUBSTRING(CC.ANALYSIS_TYPE_ST,1,1) = 'C'" _
                        & " AND SUBSTRING(N.G01_DBKEY,11,2) = '00'" _
                        & " AND (ISNULL(255 - ASCII(SUBSTRING(CC.AC_CC_USAGE ,1,1)),255) & ISNULL(255 - ASCII(SUBSTRING(N.T89_VALUE ,1,1)),255) > 0" _
                        & " OR ISNULL(255 - ASCII(SUBSTRING(CC.AC_CC_USAGE ,2,1)),255) & ISNULL(255 - ASCII(SUBSTRING(N.T89_VALUE ,2,1)),255) > 0" _
                        & " OR ISNULL(255 - ASCII(SUBSTRING(CC.AC_CC_USAGE ,3,1)),255) & ISNULL(255 - ASCII(SUBSTRING(N.T89_VALUE ,3,1)),255) > 0" _
                        & " OR ISNULL(255 - ASCII(SUBSTRING(CC.AC_CC_USAGE ,4,1)),255) & ISNULL(255 - ASCII(SUBSTRING(N.T89_VALUE ,4,1)),255) > 0" _
                        & " OR ISNULL(CC.AC_CC_USAGE,CHAR(255) + CHAR(255) + CHAR(255) + CHAR(255)) = CHAR(255) + CHAR(255) + CHAR(255) + CHAR(255)" _
                        & " OR ISNULL(N.T89_VALUE,CHAR(255) + CHAR(255) + CHAR(255) + CHAR(255)) = CHAR(255) + CHAR(255) + CHAR(255) + CHAR(255))" _
                        & " AND SUBSTRING(N.G01_DBKEY,1,3) = '" & Company & "'" _
                        & " AND SUBSTRING(N.G01_DBKEY,4,7) = '" & Nominal.Replace(".", "") & "'" _
                        & " AND SUBSTRING(CC.G03_DBKEY,12,5) = '" & CostCentre & "'"
            Else
                sSQL = "SELECT COUNT(SUBSTR(CC.G03_DBKEY, 2, 3)) As COMBINATION_ALLOWED" _
                        & " FROM" _
                        & " EUROBS.ESPG03D CC," _
                        & " EUROBS.ESPG01N N" _
                        & " WHERE" _
                        & " SUBSTR(CC.ACCOUNT_PLUS,1,1) = '1'" _
                        & " AND SUBSTR(CC.ANALYSIS_TYPE_ST,1,1) = 'C'" _
                        & " AND SUBSTR(N.G01_DBKEY,11,2) = '00'" _
                        & " AND SUBSTR(CC.G03_DBKEY(+),2,3) = SUBSTR(N.G01_DBKEY,1,3)" _
                        & " AND (BITAND(DECODE(CC.AC_CC_USAGE,NULL,255,255- ASCII(SUBSTR(CC.AC_CC_USAGE ,1,1))),DECODE(N.T89_VALUE,NULL,255,255- ASCII(SUBSTR(N.T89_VALUE ,1,1)))) > 0" _
                        & " OR BITAND(DECODE(CC.AC_CC_USAGE,NULL,255,255- ASCII(SUBSTR(CC.AC_CC_USAGE ,2,1))),DECODE(N.T89_VALUE,NULL,255,255- ASCII(SUBSTR(N.T89_VALUE ,2,1)))) > 0" _
                        & " OR BITAND(DECODE(CC.AC_CC_USAGE,NULL,255,255- ASCII(SUBSTR(CC.AC_CC_USAGE ,3,1))),DECODE(N.T89_VALUE,NULL,255,255- ASCII(SUBSTR(N.T89_VALUE ,3,1)))) > 0" _
                        & " OR BITAND(DECODE(CC.AC_CC_USAGE,NULL,255,255- ASCII(SUBSTR(CC.AC_CC_USAGE ,4,1))),DECODE(N.T89_VALUE,NULL,255,255- ASCII(SUBSTR(N.T89_VALUE ,4,1)))) > 0" _
                        & " OR NVL(CC.AC_CC_USAGE,CHR(255)||CHR(255)||CHR(255)||CHR(255)) = CHR(255)||CHR(255)||CHR(255)||CHR(255)" _
                        & " OR NVL(N.T89_VALUE,CHR(255)||CHR(255)||CHR(255)||CHR(255)) = CHR(255)||CHR(255)||CHR(255)||CHR(255))" _
                        & " AND SUBSTR(N.G01_DBKEY,1,3) = '" & Company & "'" _
                        & " AND SUBSTR(N.G01_DBKEY,4,7) = '" & Nominal.Replace(".", "") & "'" _
                        & " AND SUBSTR(CC.G03_DBKEY,12,5) = '" & CostCentre & "'"
            End If
            blnRc = blnRc And CNullLng(GetField(sSQL, False)) > 0
        End If

        If Len(Trim(ACode)) > 0 Then
            If SQLServer Then
                sSQL = "SELECT COUNT(SUBSTRING(CC.G03_DBKEY, 2, 3)) As COMBINATION_ALLOWED" _
                        & " FROM" _
                        & " EUROBS.ESPG03D CC" _
                        & " LEFT JOIN EUROBS.ESPG01N N ON SUBSTRING(CC.G03_DBKEY,2,3) = SUBSTRING(N.G01_DBKEY,1,3)" _
                        & " WHERE" _
                        & " SUBSTRING(CC.ACCOUNT_PLUS,1,1) = '1'" _
                        & " AND SUBSTRING(CC.ANALYSIS_TYPE_ST,1,1) = 'A'" _
                        & " AND SUBSTRING(N.G01_DBKEY,11,2) = '00'" _
                        & " AND (ISNULL(255 - ASCII(SUBSTRING(CC.AC_CC_USAGE ,1,1)),255) & ISNULL(255 - ASCII(SUBSTRING(N.T89_VALUE ,1,1)),255) > 0" _
                        & " OR ISNULL(255 - ASCII(SUBSTRING(CC.AC_CC_USAGE ,2,1)),255) & ISNULL(255 - ASCII(SUBSTRING(N.T89_VALUE ,2,1)),255) > 0" _
                        & " OR ISNULL(255 - ASCII(SUBSTRING(CC.AC_CC_USAGE ,3,1)),255) & ISNULL(255 - ASCII(SUBSTRING(N.T89_VALUE ,3,1)),255) > 0" _
                        & " OR ISNULL(255 - ASCII(SUBSTRING(CC.AC_CC_USAGE ,4,1)),255) & ISNULL(255 - ASCII(SUBSTRING(N.T89_VALUE ,4,1)),255) > 0" _
                        & " OR ISNULL(CC.AC_CC_USAGE,CHAR(255) + CHAR(255) + CHAR(255) + CHAR(255)) = CHAR(255) + CHAR(255) + CHAR(255) + CHAR(255)" _
                        & " OR ISNULL(N.T89_VALUE,CHAR(255) + CHAR(255) + CHAR(255) + CHAR(255)) = CHAR(255) + CHAR(255) + CHAR(255) + CHAR(255))" _
                        & " AND SUBSTRING(N.G01_DBKEY,1,3) = '" & Company & "'" _
                        & " AND SUBSTRING(N.G01_DBKEY,4,7) = '" & Nominal.Replace(".", "") & "'" _
                        & " AND SUBSTRING(CC.G03_DBKEY,5,12) = '" & ACode & "'"
            Else
                sSQL = "SELECT COUNT(SUBSTR(CC.G03_DBKEY, 2, 3)) As COMBINATION_ALLOWED" _
                        & " FROM" _
                        & " EUROBS.ESPG03D CC," _
                        & " EUROBS.ESPG01N N" _
                        & " WHERE" _
                        & " SUBSTR(CC.ACCOUNT_PLUS,1,1) = '1'" _
                        & " AND SUBSTR(CC.ANALYSIS_TYPE_ST,1,1) = 'A'" _
                        & " AND SUBSTR(N.G01_DBKEY,11,2) = '00'" _
                        & " AND SUBSTR(CC.G03_DBKEY(+),2,3) = SUBSTR(N.G01_DBKEY,1,3)" _
                        & " AND (BITAND(DECODE(CC.AC_CC_USAGE,NULL,255,255- ASCII(SUBSTR(CC.AC_CC_USAGE ,1,1))),DECODE(N.T89_VALUE,NULL,255,255- ASCII(SUBSTR(N.T89_VALUE ,1,1)))) > 0" _
                        & " OR BITAND(DECODE(CC.AC_CC_USAGE,NULL,255,255- ASCII(SUBSTR(CC.AC_CC_USAGE ,2,1))),DECODE(N.T89_VALUE,NULL,255,255- ASCII(SUBSTR(N.T89_VALUE ,2,1)))) > 0" _
                        & " OR BITAND(DECODE(CC.AC_CC_USAGE,NULL,255,255- ASCII(SUBSTR(CC.AC_CC_USAGE ,3,1))),DECODE(N.T89_VALUE,NULL,255,255- ASCII(SUBSTR(N.T89_VALUE ,3,1)))) > 0" _
                        & " OR BITAND(DECODE(CC.AC_CC_USAGE,NULL,255,255- ASCII(SUBSTR(CC.AC_CC_USAGE ,4,1))),DECODE(N.T89_VALUE,NULL,255,255- ASCII(SUBSTR(N.T89_VALUE ,4,1)))) > 0" _
                        & " OR NVL(CC.AC_CC_USAGE,CHR(255)||CHR(255)||CHR(255)||CHR(255)) = CHR(255)||CHR(255)||CHR(255)||CHR(255)" _
                        & " OR NVL(N.T89_VALUE,CHR(255)||CHR(255)||CHR(255)||CHR(255)) = CHR(255)||CHR(255)||CHR(255)||CHR(255))" _
                        & " AND SUBSTR(N.G01_DBKEY,1,3) = '" & Company & "'" _
                        & " AND SUBSTR(N.G01_DBKEY,4,7) = '" & Nominal.Replace(".", "") & "'" _
                        & " AND SUBSTR(CC.G03_DBKEY,5,12) = '" & ACode & "'"
            End If
            blnRc = blnRc And CNullLng(GetField(sSQL, False)) > 0
        End If

        ' The pair check compares the cost centre's usage bytes with the project's in the same
        ' way, and needs both codes to be non-blank.
        If Len(Trim(CostCentre)) > 0 And Len(Trim(Project)) > 0 Then
            If SQLServer Then
                sSQL = "SELECT COUNT(SUBSTRING(PR.G03_DBKEY, 2, 3)) As COMBINATION_ALLOWED" _
                        & " FROM" _
                        & " EUROBS.ESPG03D CC" _
                        & " LEFT JOIN EUROBS.ESPG03D PR ON SUBSTRING(PR.G03_DBKEY,2,3) = SUBSTRING(CC.G03_DBKEY,2,3)" _
                        & " WHERE" _
                        & " SUBSTRING(CC.ACCOUNT_PLUS,1,1) = '1'" _
                        & " AND SUBSTRING(CC.ANALYSIS_TYPE_ST,1,1) = 'C'" _
                        & " AND SUBSTRING(PR.ACCOUNT_PLUS,1,1) = '1'" _
                        & " AND SUBSTRING(PR.ANALYSIS_TYPE_ST,1,1) = 'P'" _
                        & " AND (ISNULL(255 - ASCII(SUBSTRING(CC.AC_CC_USAGE ,1,1)),255) & ISNULL(255 - ASCII(SUBSTRING(PR.AC_CC_USAGE ,1,1)),255) > 0" _
                        & " OR ISNULL(255 - ASCII(SUBSTRING(CC.AC_CC_USAGE ,2,1)),255) & ISNULL(255 - ASCII(SUBSTRING(PR.AC_CC_USAGE ,2,1)),255) > 0" _
                        & " OR ISNULL(255 - ASCII(SUBSTRING(CC.AC_CC_USAGE ,3,1)),255) & ISNULL(255 - ASCII(SUBSTRING(PR.AC_CC_USAGE ,3,1)),255) > 0" _
                        & " OR ISNULL(255 - ASCII(SUBSTRING(CC.AC_CC_USAGE ,4,1)),255) & ISNULL(255 - ASCII(SUBSTRING(PR.AC_CC_USAGE ,4,1)),255) > 0" _
                        & " OR ISNULL(CC.AC_CC_USAGE,CHAR(255) + CHAR(255) + CHAR(255) + CHAR(255)) = CHAR(255) + CHAR(255) + CHAR(255) + CHAR(255)" _
                        & " OR ISNULL(PR.AC_CC_USAGE,CHAR(255) + CHAR(255) + CHAR(255) + CHAR(255)) = CHAR(255) + CHAR(255) + CHAR(255) + CHAR(255))" _
                        & " AND SUBSTRING(PR.G03_DBKEY,2,3) = '" & Company & "'" _
                        & "AND SUBSTRING(PR.G03_DBKEY,10,7) = '" & Project & "'" _
                        & "AND SUBSTRING(CC.G03_DBKEY,12,5) = '" & CostCentre & "'"
            Else
                sSQL = "SELECT COUNT(SUBSTR(PR.G03_DBKEY, 2, 3)) As COMBINATION_ALLOWED" _
                        & " FROM" _
                        & " EUROBS.ESPG03D CC," _
                        & " EUROBS.ESPG03D PR" _
                        & " WHERE" _
                        & " SUBSTR(CC.ACCOUNT_PLUS,1,1) = '1'" _
                        & " AND SUBSTR(CC.ANALYSIS_TYPE_ST,1,1) = 'C'" _
                        & " AND SUBSTR(PR.ACCOUNT_PLUS,1,1) = '1'" _
                        & " AND SUBSTR(PR.ANALYSIS_TYPE_ST,1,1) = 'P'" _
                        & " AND SUBSTR(PR.G03_DBKEY,2,3) = SUBSTR(CC.G03_DBKEY,2,3)" _
                        & " AND (BITAND(DECODE(CC.AC_CC_USAGE,NULL,255,255- ASCII(SUBSTR(CC.AC_CC_USAGE ,1,1))),DECODE(PR.AC_CC_USAGE,NULL,255,255- ASCII(SUBSTR(PR.AC_CC_USAGE ,1,1)))) > 0" _
                        & " OR BITAND(DECODE(CC.AC_CC_USAGE,NULL,255,255- ASCII(SUBSTR(CC.AC_CC_USAGE ,2,1))),DECODE(PR.AC_CC_USAGE,NULL,255,255- ASCII(SUBSTR(PR.AC_CC_USAGE ,2,1)))) > 0" _
                        & " OR BITAND(DECODE(CC.AC_CC_USAGE,NULL,255,255- ASCII(SUBSTR(CC.AC_CC_USAGE ,3,1))),DECODE(PR.AC_CC_USAGE,NULL,255,255- ASCII(SUBSTR(PR.AC_CC_USAGE ,3,1)))) > 0" _
                        & " OR BITAND(DECODE(CC.AC_CC_USAGE,NULL,255,255- ASCII(SUBSTR(CC.AC_CC_USAGE ,4,1))),DECODE(PR.AC_CC_USAGE,NULL,255,255- ASCII(SUBSTR(PR.AC_CC_USAGE ,4,1)))) > 0" _
                        & " OR NVL(CC.AC_CC_USAGE,CHR(255)||CHR(255)||CHR(255)||CHR(255)) = CHR(255)||CHR(255)||CHR(255)||CHR(255)" _
                        & " OR NVL(PR.AC_CC_USAGE,CHR(255)||CHR(255)||CHR(255)||CHR(255)) = CHR(255)||CHR(255)||CHR(255)||CHR(255))" _
                        & " AND SUBSTR(PR.G03_DBKEY,2,3) = '" & Company & "'" _
                        & "AND SUBSTR(PR.G03_DBKEY,10,7) = '" & Project & "'" _
                        & "AND SUBSTR(CC.G03_DBKEY,12,5) = '" & CostCentre & "'"
            End If
            blnRc = blnRc And CNullLng(GetField(sSQL, False)) > 0
        End If

        Return blnRc
    End Function

    ''' <summary>
    ''' Computes a four-byte usage string from the eligibility sets: each set 1 to 32 that applies
    ''' clears one bit of an all-ones value, and the bytes are returned as text. When no set
    ''' applies, the result is four Chr(255).
    ''' </summary>
    Public Function GetCombinationsValue(ByVal Company As String, ByVal Type As String, ByVal Value As String, Optional ByVal Rule As String = "") As String
        Dim blnCMFound As Boolean = False
        Dim strPadding As String = StrDup(4, Chr(255))
        Dim ba As New System.Collections.BitArray(33)

        ' For nominal accounts, the analysis rule comes from the company's ten-character rules
        ' string, indexed by the account's second digit. Only the listed rule letters go on to the
        ' set checks.
        If Type = "N" Then
            If Rule.Length = 0 Then
                Dim strT89AnalysysRules As String = CNullStr(GetField("SELECT T94_ANALYSIS_RULES FROM FMAVIEW.T94_VIEW WHERE T94_CO = '" & Company & "'", False))
                ' For example, a value whose second character is "3" takes the rule at index 3 of
                ' the rules string.
                If strT89AnalysysRules.Length = 10 And IsNumericTJ(Mid(Value, 2, 1)) Then Rule = strT89AnalysysRules.Chars(CInt(Mid(Value, 2, 1)))
            End If
            ' Any other rule returns the all-255 string at once.
            Select Case Rule
                Case "c", "C", "3", "B", "5", "b", "E", "p", "P", "a", "A"
                Case Else
                    Return strPadding
            End Select
        End If

        Dim intT89Set As Integer
        Dim blnProcessing As Boolean = False
        Dim strOperation As String = ""
        Dim strCheck As String = ""
        Dim strTemp As String = ""
        For intT89Set = 0 To ba.Count - 1
            ba(intT89Set) = False
        Next

        ' Reads the company's eligibility rows for this type. Set numbers outside 1 to 32 are
        ' skipped, and bit 0 of the 33-bit array stays unused.
        Dim dt As System.Data.DataTable = GetT89(Company, Type).ToTable
        With dt
            For intCtr = 0 To .Rows.Count - 1
                intT89Set = .Rows(intCtr).Item("T89_SET_NUMBER")
                If intT89Set < 1 OrElse intT89Set > 32 Then Continue For

                strOperation = CNullStr(.Rows(intCtr).Item("T89_ELIGIBILITY"))

                ' The first character of the eligibility text is the sign, with blank meaning "+".
                ' From the third character on, the text is a comma-separated list of prefixes or
                ' from/to ranges.
                If strOperation.Length <= 2 Then Continue For
                strCheck = Mid(strOperation, 1, 1).Trim
                If strCheck = "" Then strCheck = "+"

                blnProcessing = False
                ' Blanks inside the list are dropped as characters are gathered, and the last item
                ' is checked after the loop.
                strOperation = Mid(strOperation, 3, strOperation.Length - 2).Trim
                For intCtr2 = 0 To strOperation.Length - 1
                    If strOperation.Chars(intCtr2) = "," Then
                        If IsEligible(Value, strTemp) Then
                            blnProcessing = True
                        End If
                        strTemp = ""
                    Else
                        strTemp = strTemp & strOperation.Chars(intCtr2).ToString.Trim
                    End If
                Next
                If strTemp.Length > 0 Then
                    If IsEligible(Value, strTemp) Then
                        blnProcessing = True
                    End If
                    strTemp = ""
                End If

                ' A "+" set applies when any item matches the value, and a "-" set applies when
                ' none do.
                If blnProcessing Then
                    If strCheck = "+" Then
                        ba(intT89Set) = True
                        blnCMFound = True
                    End If
                ElseIf strCheck = "-" Then
                    ba(intT89Set) = True
                    blnCMFound = True
                End If
            Next
        End With

        ' Each applying set n adds 2^(32-n), so set 1 is the top bit and set 32 the lowest.
        ' Subtracting the total from 4294967295 clears those bits. For example, set 1 alone gives
        ' 2147483647.
        If blnCMFound Then
            Dim l1, l2, l3 As Long
            l1 = 0
            l2 = 0
            l3 = 0
            For intT89Set = 1 To ba.Count - 1
                If ba.Item(intT89Set) Then
                    l2 = 32 - intT89Set
                    l3 = 2 ^ l2
                    l1 += l3
                End If
            Next intT89Set
            ' 4294967295 is all 32 low bits set, so the subtraction clears exactly the bits added
            ' above.
            l1 = Convert.ToInt64(4294967295) - l1
            Dim bytes As Byte() = BitConverter.GetBytes(l1)
            ' The Int64 bytes are put into big-endian order, so the four zero high bytes come
            ' first and are dropped below.
            If BitConverter.IsLittleEndian Then Array.Reverse(bytes)

            strPadding = ""
            ' The bytes are decoded as text and zero characters are removed, leaving the usage
            ' string that IsCombinationAllowed compares byte by byte.
            strTemp = System.Text.Encoding.UTF7.GetString(bytes).ToString.Trim
            For intT89Set = 0 To strTemp.Length - 1
                If Asc(strTemp.Chars(intT89Set)) <> 0 Then strPadding = strPadding & strTemp.Chars(intT89Set)
            Next
        End If
        Return strPadding.Trim
    End Function

    ''' <summary>
    ''' A plain item matches as a prefix, so "12" matches "12345". A "from/to" item compares each
    ''' bound with the value's prefix of the same length as text. For example, for "100/199" and
    ''' "1500", "100" &lt;= "150" and "199" &gt;= "150" gives True.
    ''' </summary>
    Private Function IsEligible(ByVal Value As String, ByVal Temp As String) As Boolean
        Dim StrFrom As String = ""
        Dim StrTo As String = ""

        ' An item longer than the value can never match.
        If Not Temp.Contains("/") Then
            If Temp.Length <= Value.Length AndAlso Temp = Mid(Value, 1, Temp.Length) Then
                Return True
            End If
        Else
            ' Characters before the first slash form the lower bound and those after it the upper
            ' bound. Anything after a second slash is ignored.
            Dim intCtrSlashes As Integer = 1
            For intCtr2 = 0 To Temp.Length - 1
                If Temp.Chars(intCtr2) = "/" Then
                    intCtrSlashes += 1
                Else
                    If intCtrSlashes = 1 Then
                        StrFrom = StrFrom & Temp.Chars(intCtr2)
                    ElseIf intCtrSlashes = 2 Then
                        StrTo = StrTo & Temp.Chars(intCtr2)
                    Else
                        Exit For
                    End If
                End If
            Next
            If StrFrom.Length <= Value.Length AndAlso StrTo.Length <= Value.Length Then
                If StrFrom <= Mid(Value, 1, StrFrom.Length) AndAlso StrTo >= Mid(Value, 1, StrTo.Length) Then
                    Return True
                End If
            End If
        End If

        Return False
    End Function

    ''' <summary>
    ''' Splits the eligibility parameter rows into company, set number, type, line and text from
    ''' fixed positions, then orders them by set, type and line. A blank Type returns all types.
    ''' </summary>
    Public Function GetT89(ByVal Company As String, Optional ByVal Type As String = "") As DataView
        Dim strSQL As String
        strSQL = "SELECT " _
                            & " SubString(PAR_DBKEY,2,3) AS T89_CO," _
                            & " SubString(PAR_DBKEY,7,2) AS T89_SET_NUMBER," _
                            & " SubString(PAR_DBKEY,10,1) AS T89_TYPE," _
                            & " SubString(PAR_DBKEY,11,2) AS T89_LINE_NUMBER," _
                            & " SubString(PAR_DATA,1,69) AS T89_ELIGIBILITY" _
                            & " FROM EUROBS.ESPPAR WHERE SubString(PAR_DBKEY,5,2)='89'"
        strSQL = "SELECT * FROM (" & strSQL & ") T89 WHERE T89_CO='" & Company & "'"
        If Type.Length > 0 Then
            strSQL = strSQL & " AND T89_TYPE='" & Type & "'"
        End If
        strSQL = strSQL & " ORDER BY T89_SET_NUMBER, T89_TYPE, T89_LINE_NUMBER"
        GetT89 = GetView(SQLSpecificDB(strSQL), True)
    End Function

    ''' <summary>
    ''' Recomputes usage strings for the company's analysis codes (ACCOUNT_PLUS starting "0") and
    ''' for nominal accounts (keys ending "00"), and compares each with the value stored on the row.
    ''' </summary>
    Public Sub TestUsage(ByVal Company As String)
        Dim sAnalRules As String = ""
        Dim Value As String
        Dim Type As String
        Dim CheckCombination As String
        Dim CheckValue As String

        With GetView(SQLSpecificDB("SELECT * FROM EUROBS.ESPG03D WHERE G03_DBKEY Like '0" & Company & "%'"), True).ToTable
            For intCtr = 0 To .Rows.Count - 1
                If Left(CNullStr(.Rows(intCtr).Item("ACCOUNT_PLUS")), 1) = "0" Then
                    Value = Right(CNullStr(.Rows(intCtr).Item("G03_DBKEY")), 12).Trim
                    Type = Left(CNullStr(.Rows(intCtr).Item("ANALYSIS_TYPE_ST")), 1).Trim
                    CheckCombination = GetCombinationsValue(Company, Type, Value)
                    CheckValue = CNullStr(.Rows(intCtr).Item("AC_CC_USAGE"))

                    If CheckCombination <> CheckValue Then
                    End If
                End If
            Next
        End With

        With GetView(SQLSpecificDB("SELECT * FROM EUROBS.ESPG01N WHERE G01_DBKEY Like '" & Company & "%'"), True).ToTable
            For intCtr = 0 To .Rows.Count - 1
                If Right(CNullStr(.Rows(intCtr).Item("G01_DBKEY")), 2) = "00" Then
                    Value = Mid(CNullStr(.Rows(intCtr).Item("G01_DBKEY")), 4, 7).Trim
                    sAnalRules = CNullStr(.Rows(intCtr).Item("ANALYSIS_RULE")).Trim
                    Type = "N"
                    CheckCombination = GetCombinationsValue(Company, Type, Value, sAnalRules)
                    CheckValue = CNullStr(.Rows(intCtr).Item("T89_VALUE"))


                    If CheckCombination <> CheckValue Then
                    End If
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Removes dots and commas before testing, so "1.234,5" is tested as "12345". Non-strings are
    ''' tested unchanged.
    ''' </summary>
    Public Function IsNumericTJ(ByVal Expression As Object) As Boolean
        If TypeOf Expression Is String Then
            Expression = Expression.Replace(".", "").Replace(",", "")
        End If
        Return IsNumeric(Expression)
    End Function
	
	''' <summary>
	''' Each help property reads and writes the gHelp slot numbered by its HelpTypes member. The
	''' array is shared, so setting one here replaces it for every caller.
	''' </summary>
	Public Property hlpREMINDER() As clsHelp
		Get
			hlpREMINDER = gHelp(HelpTypes.helpREMINDER)
		End Get
		Set(ByVal Value As clsHelp)
			gHelp(HelpTypes.helpREMINDER) = Value
		End Set
    End Property

    Public Property hlpDEBSTATE() As clsHelp
        Get
            hlpDEBSTATE = gHelp(HelpTypes.helpDEBSTATE)
        End Get
        Set(ByVal Value As clsHelp)
            gHelp(HelpTypes.helpDEBSTATE) = Value
        End Set
    End Property

    Public Property hlpEVENTLOG() As clsHelp
        Get
            hlpEVENTLOG = gHelp(HelpTypes.helpEVENTLOG)
        End Get
        Set(ByVal Value As clsHelp)
            gHelp(HelpTypes.helpEVENTLOG) = Value
        End Set
    End Property

    Public Property hlpSINVIF() As clsHelp
        Get
            hlpSINVIF = gHelp(HelpTypes.helpSINVIF)
        End Get
        Set(ByVal Value As clsHelp)
            gHelp(HelpTypes.helpSINVIF) = Value
        End Set
    End Property

    Public Property hlpGRNMATCH() As clsHelp
        Get
            hlpGRNMATCH = gHelp(HelpTypes.helpGRNMATCH)
        End Get
        Set(ByVal Value As clsHelp)
            gHelp(HelpTypes.helpGRNMATCH) = Value
        End Set
    End Property

    Public Property hlpPINVA() As clsHelp
        Get
            hlpPINVA = gHelp(HelpTypes.helpPINVA)
        End Get
        Set(ByVal Value As clsHelp)
            gHelp(HelpTypes.helpPINVA) = Value
        End Set
    End Property

    Public Property hlpBWOPUNE() As clsHelp
        Get
            hlpBWOPUNE = gHelp(HelpTypes.helpBWOPUNE)
        End Get
        Set(ByVal Value As clsHelp)
            gHelp(HelpTypes.helpBWOPUNE) = Value
        End Set
    End Property

    Public Property hlpSEARCH() As clsHelp
        Get
            hlpSEARCH = gHelp(HelpTypes.helpSEARCH)
        End Get
        Set(ByVal Value As clsHelp)
            gHelp(HelpTypes.helpSEARCH) = Value
        End Set
    End Property

    Public Property hlpFMAWSO() As clsHelp
        Get
            hlpFMAWSO = gHelp(HelpTypes.helpFMAWSO)
        End Get
        Set(ByVal Value As clsHelp)
            gHelp(HelpTypes.helpFMAWSO) = Value
        End Set
    End Property

    Public Property hlpADVEXPT() As clsHelp
        Get
            hlpADVEXPT = gHelp(HelpTypes.helpADVEXPT)
        End Get
        Set(ByVal Value As clsHelp)
            gHelp(HelpTypes.helpADVEXPT) = Value
        End Set
    End Property

    Public Property hlpFRTRANS() As clsHelp
        Get
            hlpFRTRANS = gHelp(HelpTypes.helpFRTRANS)
        End Get
        Set(ByVal Value As clsHelp)
            gHelp(HelpTypes.helpFRTRANS) = Value
        End Set
    End Property

    Public Property hlpFAMAST() As clsHelp
        Get
            hlpFAMAST = gHelp(HelpTypes.helpFAMAST)
        End Get
        Set(ByVal Value As clsHelp)
            gHelp(HelpTypes.helpFAMAST) = Value
        End Set
    End Property

    Public Property hlpFAMASTF() As clsHelp
        Get
            hlpFAMASTF = gHelp(HelpTypes.helpFAMASTF)
        End Get
        Set(ByVal Value As clsHelp)
            gHelp(HelpTypes.helpFAMASTF) = Value
        End Set
    End Property

    Public Property hlpFAMASTS() As clsHelp
        Get
            hlpFAMASTS = gHelp(HelpTypes.helpFAMASTS)
        End Get
        Set(ByVal Value As clsHelp)
            gHelp(HelpTypes.helpFAMASTS) = Value
        End Set
    End Property

    Public Property hlpVIEWPDF() As clsHelp
        Get
            hlpVIEWPDF = gHelp(HelpTypes.helpVIEWPDF)
        End Get
        Set(ByVal Value As clsHelp)
            gHelp(HelpTypes.helpVIEWPDF) = Value
        End Set
    End Property

    Public Property hlpBSINVH() As clsHelp
        Get
            hlpBSINVH = gHelp(HelpTypes.helpBSINVH)
        End Get
        Set(ByVal Value As clsHelp)
            gHelp(HelpTypes.helpBSINVH) = Value
        End Set
    End Property

    Public Property hlpACMAST() As clsHelp
        Get
            hlpACMAST = gHelp(HelpTypes.helpACMAST)
        End Get
        Set(ByVal Value As clsHelp)
            gHelp(HelpTypes.helpACMAST) = Value
        End Set
    End Property

    Public Property hlpANMAST() As clsHelp
        Get
            hlpANMAST = gHelp(HelpTypes.helpANMAST)
        End Get
        Set(ByVal Value As clsHelp)
            gHelp(HelpTypes.helpANMAST) = Value
        End Set
    End Property

    Public Property hlpLGMAST() As clsHelp
        Get
            hlpLGMAST = gHelp(HelpTypes.helpLGMAST)
        End Get
        Set(ByVal Value As clsHelp)
            gHelp(HelpTypes.helpLGMAST) = Value
        End Set
    End Property

    Public Property hlpACCNOTES() As clsHelp
        Get
            hlpACCNOTES = gHelp(HelpTypes.helpACCNOTES)
        End Get
        Set(ByVal Value As clsHelp)
            gHelp(HelpTypes.helpACCNOTES) = Value
        End Set
    End Property

    Public Property hlpHISTENQ() As clsHelp
        Get
            hlpHISTENQ = gHelp(HelpTypes.helpHISTENQ)
        End Get
        Set(ByVal Value As clsHelp)
            gHelp(HelpTypes.helpHISTENQ) = Value
        End Set
    End Property

    Public Property hlpGRENQ() As clsHelp
        Get
            hlpGRENQ = gHelp(HelpTypes.helpGRENQ)
        End Get
        Set(ByVal Value As clsHelp)
            gHelp(HelpTypes.helpGRENQ) = Value
        End Set
    End Property

    Public Property hlpCURRIMP() As clsHelp
        Get
            hlpCURRIMP = gHelp(HelpTypes.helpCURRIMP)
        End Get
        Set(ByVal Value As clsHelp)
            gHelp(HelpTypes.helpCURRIMP) = Value
        End Set
    End Property

    Public Property hlpFENNOFEN() As clsHelp
        Get
            Return gHelp(HelpTypes.helpFENNOFEN)
        End Get
        Set(ByVal Value As clsHelp)
            gHelp(HelpTypes.helpFENNOFEN) = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns True when the stop flag on company 000 reads "S". If the lookup fails, it also
    ''' returns True, so callers act as if stopped.
    ''' </summary>
    Public Function STOPFMAInEffect() As Boolean
        Try
            If GetField("SELECT T90_STOPFMA FROM FMAVIEW.T90_VIEW_000_CO", False) = "S" Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return True
        End Try
    End Function

    ''' <summary>
    ''' Moves a PDF out of a "Processing" folder into its parent, choosing a name with "(n)" when
    ''' the name is taken. It returns False only when both move attempts fail, and returns True when
    ''' the file is missing or not in such a folder.
    ''' </summary>
    Public Function PDFSelectionMoveFileBack(ByRef PDFFile As String) As Boolean
        If PDFFile.Length > 0 AndAlso System.IO.File.Exists(PDFFile) Then
            Dim strPath As String = System.IO.Path.GetDirectoryName(PDFFile)
            ' The folder is matched by name, whatever the path separator, so C:\Scans\Processing\a.pdf
            ' goes back to C:\Scans\a.pdf.
            If System.IO.Path.GetFileName(strPath).Equals("Processing") Then
                ' "Processing" is 10 characters, so cutting 10 leaves the parent path with its
                ' trailing separator.
                strPath = strPath.Substring(0, strPath.Length - 10)
                Dim strFilename As String = System.IO.Path.GetFileName(PDFFile)
                If FileExists(strPath & System.IO.Path.GetFileName(PDFFile)) Then
                    Dim i As Integer = 1
                    Dim strTemp As String = System.IO.Path.GetFileNameWithoutExtension(PDFFile)
                    ' A name already ending "(n)" continues its numbering. For example, "a(2)"
                    ' becomes base "a" with the search starting at 3.
                    If strTemp.EndsWith(")") Then
                        Dim intStart As Integer = InStrRev(strTemp, "(")
                        If intStart > 0 Then
                            Dim strNum As String = strTemp.Substring(intStart, strTemp.Length - 1 - intStart)
                            If IsNumeric(strNum) Then
                                Try
                                    i = CInt(strNum) + 1
                                    strTemp = strTemp.Substring(0, intStart - 1)
                                Catch ex As Exception
                                    i = 1
                                End Try
                            End If
                        End If
                    End If
                    ' Counts up until the "(n)" name is free in the target folder.
                    Do While FileExists(strPath & strTemp & "(" & i & ")" & System.IO.Path.GetExtension(PDFFile)) = True
                        i = i + 1
                    Loop
                    strFilename = strTemp & "(" & i & ")" & System.IO.Path.GetExtension(PDFFile)
                End If
                ' One retry follows after half a second of waiting and message pumping. Both
                ' attempts and the outcome are traced.
                Try
                    System.IO.File.Move(PDFFile, strPath & strFilename)
                Catch exMove1 As Exception
                    'File may have been locked by thread, try again
                    gApp.TraceToFMAC("PINVA", "Failed to copy back, sleep and try again...")
                    System.Threading.Thread.Sleep(500)
                    System.Windows.Forms.Application.DoEvents()
                    Try
                        System.IO.File.Move(PDFFile, strPath & strFilename)
                        gApp.TraceToFMAC("PINVA", "File copied back 2nd try...")
                    Catch exMove2 As Exception
                        gApp.TraceToFMAC("PINVA", "Failed to copy file back...")
                        Return False
                    End Try
                End Try
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Posts the file with the company, file name and pass number as query values and reads the
    ''' result from the Success response header. "1" means uploaded and "6" means already present;
    ''' other codes and errors show a message and return False.
    ''' </summary>
    Public Function UploadDocument(ByVal LinkPath As String, ByVal Company As String, ByVal Filename As String, ByVal Document As String, Optional ByVal Passes As Integer = 1) As Boolean
        Dim strPostURL As String = LinkPath & "DocumentUpload.aspx"
        Using wc = New System.Net.WebClient
            wc.Headers.Add("Authorization", "Basic " & GetCredentials())
            Dim nvc As New System.Collections.Specialized.NameValueCollection
            nvc.Add("Company", Company)
            nvc.Add("Filename", Filename)
            nvc.Add("Passes", Passes)
            wc.QueryString = nvc
            Try
                wc.UploadFile(strPostURL, Document)
                If Not wc.ResponseHeaders Is Nothing Then
                    ' A missing Success header or unexpected response ends with False.
                    If wc.ResponseHeaders.Item("Success").ToString = "1" Then
                        Return True
                    ElseIf wc.ResponseHeaders.Item("Success").ToString = "6" Then
                        'File already uploaded
                        If Passes = 1 Then
                            ' On the first pass, "already present" asks before trying again with
                            ' the pass count raised. A later pass treats "6" as success.
                            If MsgBoxTJ(LGS("msgDocumentExistsReplace", "Document already uploaded. Do you want to replace it?"), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.Yes Then
                                Return UploadDocument(LinkPath, Company, Filename, Document, Passes + 1)
                            Else
                                Return False
                            End If
                        Else
                            Return True
                        End If
                    Else
                        MsgBoxTJ("An error occurred while uploading the document (" & wc.ResponseHeaders.Item("Success").ToString & ")", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                End If
                Return False
            Catch ex As Exception
                MsgBoxTJ("An error occurred while uploading the document. " & vbCrLf & vbCrLf & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End Try
        End Using
    End Function

    ''' <summary>
    ''' Requests the file with company and file name in headers and writes the body to TempFile when
    ''' Success is "1". A "5" returns False without a message, and other codes or any error show a
    ''' message and return False.
    ''' </summary>
    Public Function DownloadDocument(ByVal LinkPath As String, ByVal Company As String, ByVal Filename As String, ByVal TempFile As String) As Boolean
        Dim Stream As System.IO.Stream
        Dim WebResponse As System.Net.HttpWebResponse = Nothing
        Dim retCode = False
        Try
            If Right(LinkPath, 1) <> "/" Then LinkPath = LinkPath & "/"
            LinkPath = LinkPath & "DocumentDownload.aspx"
            Dim request As System.Net.HttpWebRequest = DirectCast(System.Net.WebRequest.Create(LinkPath), System.Net.HttpWebRequest)
            request.Headers.Add("Authorization", "Basic " & GetCredentials())
            request.Headers.Add("Param1", "Company " & Company)
            request.Headers.Add("Param2", "Filename " & Filename)
            WebResponse = DirectCast(request.GetResponse(), System.Net.HttpWebResponse)
            ' The response is closed on every path, including the catch.
            If WebResponse.Headers.Item("Success").ToString = "1" Then
                Stream = WebResponse.GetResponseStream()
                Dim FileStream As New System.IO.FileStream(TempFile, System.IO.FileMode.Create)
                Try
                    ' Copies in chunks of up to 10000001 bytes until Read returns 0, and closes
                    ' both streams even if a write fails.
                    Dim Buffer(10000000) As Byte
                    Dim Length = Stream.Read(Buffer, 0, Buffer.Length)
                    Do While Length > 0
                        FileStream.Write(Buffer, 0, Length)
                        Length = Stream.Read(Buffer, 0, Buffer.Length)
                    Loop
                Finally
                    FileStream.Close()
                    Stream.Close()
                End Try
                retCode = True
            ElseIf WebResponse.Headers.Item("Success").ToString = "5" Then
                'File isn't available
            Else
                MsgBoxTJ("An error occurred while downloading the document (" & WebResponse.Headers.Item("Success").ToString & ")", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
            WebResponse.Close()
            Return retCode
        Catch ex As Exception
            If WebResponse IsNot Nothing Then WebResponse.Close()
            MsgBoxTJ("An error occurred while downloading the document. " & vbCrLf & vbCrLf & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Function

    ''' <summary>
    ''' Base64-encodes the first 20 characters of one parameter row as the Basic authorization value
    ''' for the document service.
    ''' </summary>
    Private Function GetCredentials() As String
        Dim strCreds As String = modDatabase.GetField("SELECT SUBSTRING(PAR_DATA, 1, 20) FROM [FMAVIEW].[PAR_TABLES] WHERE PAR_DBKEY = '000090000200'", False)
        Return Convert.ToBase64String(System.Text.Encoding.ASCII.GetBytes(strCreds))
    End Function

    ''' <summary>
    ''' Zips the files directly in the source folder, with no subfolders, into the destination, with
    ''' AES-256 protection when a password is given. Any error is shown in a message box rather than
    ''' passed to the caller.
    ''' </summary>
    Public Sub ZipFileCreate(ByRef ZipSourceFolder As String, ByRef ZipDestinationZipFile As String, Optional ByRef Password As String = "")
        Try
            Dim arch As New Syncfusion.Compression.Zip.ZipArchive
            'Create DirectoryInfo
            Dim dir As New System.IO.DirectoryInfo(ZipSourceFolder)

            'Get the files
            Dim filesInfo As System.IO.FileInfo() = dir.GetFiles()
            'Create a list of streams
            Dim streamList As List(Of System.IO.Stream) = New List(Of System.IO.Stream)()
            Try
                For Each fileInfo As System.IO.FileInfo In filesInfo
                    ' Files are opened for reading with read/write sharing, so files held open
                    ' elsewhere can still be added.
                    Dim stream As System.IO.Stream = System.IO.File.Open(fileInfo.FullName, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.ReadWrite)
                    streamList.Add(stream) 'Add file stream into list
                    Dim attribute As System.IO.FileAttributes = System.IO.File.GetAttributes(fileInfo.FullName)
                    arch.AddItem(fileInfo.Name, stream, True, attribute)
                Next

                If Password.Length > 0 Then
                    arch.Protect(Password, Syncfusion.Compression.Zip.EncryptionAlgorithm.AES256)
                End If

                arch.Save(ZipDestinationZipFile)
            Finally
                ' The archive is closed before the source streams, because Save reads from the
                ' streams that were added.
                arch.Close()

                'close stream
                For Each stream As System.IO.Stream In streamList
                    stream.Close()
                Next
            End Try
        Catch ex As Exception
            MsgBoxTJ("An error occurred while creating zip file. " & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the control itself if it is a form, otherwise climbs through Owner where that
    ''' property exists and through Parent where it does not, until a form is reached. Nothing in
    ''' gives Nothing out.
    ''' </summary>
    Public Function GetControlParentForm(ByVal InputControl As Object) As System.Windows.Forms.Form
        If InputControl Is Nothing OrElse TypeOf InputControl Is System.Windows.Forms.Form Then
            Return CType(InputControl, System.Windows.Forms.Form)
        ElseIf Not InputControl.GetType().GetProperty("Owner") Is Nothing AndAlso TypeOf CObj(InputControl).Owner Is System.Windows.Forms.Form Then
            Return CType(CObj(InputControl).Owner, System.Windows.Forms.Form)
        ElseIf Not InputControl.GetType().GetProperty("Parent") Is Nothing AndAlso TypeOf CObj(InputControl).Parent Is System.Windows.Forms.Form Then
            Return CType(CObj(InputControl).Parent, System.Windows.Forms.Form)
        ElseIf Not CObj(InputControl).GetType.GetProperty("Owner") Is Nothing Then
            Return GetControlParentForm(CObj(InputControl).Owner)
        Else
            Return GetControlParentForm(CObj(InputControl).Parent)
        End If
    End Function

End Module
