' Produces debtor reminder letters for one letter definition. Accounts with selected open items
' are read together with an e-mail column built from three account records. Accounts without an
' address are printed; when the letter allows automatic e-mail, the rest are exported to signed
' PDFs and mailed. For each account sent, LogDocument copies the voucher lines into history and
' then UpdateReminderNumber stamps them; both read the per-account view the report enhancer
' exposes. Finally the letter's selection marks are cleared, with the thread culture switched to
' the letter language around each phase.
Imports System.Globalization
Imports System.Threading
Imports ValmeLin

Public Class clsDbtrRmderLettersGenerateDocs

    ''' <summary>
    ''' LogDocument writes the numeric value into REM_MAIL_METHOD, so 0 marks an e-mailed letter and
    ''' 1 a printed one.
    ''' </summary>
    Public Enum MailMethod
        eMail = 0
        PrintedDocument = 1
    End Enum

    ''' <summary>
    ''' Returns False only when the print dialog is cancelled; then nothing is e-mailed and the
    ''' selection marks stay. Otherwise it returns True after clearing them. G01SQL must contain the
    ''' text "AS ACCOUNT_NUMBER," for the e-mail column to be added. A REMINDER_LETTERS row must
    ''' exist for the letter and strLetterCompany, since row 0 of the template view is read
    ''' directly.
    ''' </summary>
    Public Function GenerateLetters(
                ByRef G01SQL As String,
                iLetterId As Integer,
                ByRef strFMACompany As String,
                Optional ByRef ProgressBar As ProgressBar = Nothing,
                Optional ByRef StatusLabelImported As Label = Nothing,
                Optional ByRef StatusLabelEmailed As Label = Nothing,
                Optional ByRef StatusLabelPrinted As Label = Nothing,
                Optional ByRef pdReminderLettersPrint As PrintDialog = Nothing,
                Optional datAdditionalDate As DateTime = #1/1/1970#,
                Optional ByVal strLetterCompany As String = ""
            ) As Boolean
        ' One enhancer serves both phases. Its DbtrRmdrDataView is what the history and
        ' reminder-number updates read after each letter is generated.
        Dim ReportEnhancer As New clsReportEnhancer

        'Get the letter language so we can set the culture...
        Dim iLetterLanguage As Integer = GetField("SELECT LETTER_LANG FROM EUROBS.REMINDER_LETTERS " & _
                                        "WHERE COMPANY = '" & strLetterCompany & "' AND LETTER_ID = " & iLetterId, False)

        'Get the view with the list of reports to be generated
        'g04n.RECORD_LINK should not be equal to 98, that is payment received voucher. so if there is certain amount paid against that particular voucher and the rest amount cannot be paid as reminder letter.

        Dim dvReportLinesDigitalSignature As DataView
        ' Both branches give one row per account and address, holding the total of its selected
        ' open items on this letter, excluding record types 98 and 99 and keeping only positive
        ' totals. The address is spliced into the caller's SQL after ACCOUNT_NUMBER by joining the
        ' data of account records 88, 89 and 90. Here each part defaults to an empty string,
        ' whereas on Oracle the bare concatenation is NULL only when all three are missing.
        If DBIsSQLServer() Then
            dvReportLinesDigitalSignature = GetView(SQLSpecificDB("SELECT ACCOUNT_NUMBER, EMAIL, SUM(g04d.OPEN_AMOUNT) TOTAL_REMINDER_AMOUNT " &
                                       "FROM (" & G01SQL.Replace("AS ACCOUNT_NUMBER,", "AS ACCOUNT_NUMBER,NVL((Select Masas_Data From EUROBS.MASAS Where MASAS_REC_NUMBER = '88' and EUROBS.MASAS.G01_DBKEY = g01.G01_DBKEY),'') || NVL((Select Masas_Data From EUROBS.MASAS Where MASAS_REC_NUMBER = '89' and EUROBS.MASAS.G01_DBKEY = g01.G01_DBKEY),'') || NVL((Select Masas_Data From EUROBS.MASAS Where MASAS_REC_NUMBER = '90' and EUROBS.MASAS.G01_DBKEY = g01.G01_DBKEY),'') AS EMAIL,") & ") g01 " &
                                       "INNER JOIN EUROBS.ESPG04D g04d ON g04d.G01_DBKEY = g01.G01_DBKEY " &
                                       "LEFT JOIN EUROBS.ESPG04N g04n ON g04d.G04_DBKEY = g04n.G04_DBKEY AND g04d.SERIAL_VOU_NO = g04n.SERIAL_VOU_NO " &
                                       "WHERE G04_RECORD_TYPE != '99' AND G04_RECORD_TYPE != '98' AND g04d.REM_SELECT = 'Y' AND g04d.REM_LETTER = " & iLetterId &
                                       " Group BY ACCOUNT_NUMBER, EMAIL HAVING SUM(g04d.OPEN_AMOUNT) > 0"), False)
        Else
            ' Oracle form of the same query, with (+) outer-join marks for the optional ESPG04N
            ' match.
            dvReportLinesDigitalSignature = GetView("SELECT ACCOUNT_NUMBER, EMAIL, SUM(g04d.OPEN_AMOUNT) TOTAL_REMINDER_AMOUNT " &
                                       "FROM (" & G01SQL.Replace("AS ACCOUNT_NUMBER,", "AS ACCOUNT_NUMBER,(Select Masas_Data From EUROBS.MASAS Where MASAS_REC_NUMBER = '88' and EUROBS.MASAS.G01_DBKEY = g01.G01_DBKEY) || (Select Masas_Data From EUROBS.MASAS Where MASAS_REC_NUMBER = '89' and EUROBS.MASAS.G01_DBKEY = g01.G01_DBKEY) || (Select Masas_Data From EUROBS.MASAS Where MASAS_REC_NUMBER = '90' and EUROBS.MASAS.G01_DBKEY = g01.G01_DBKEY) AS EMAIL,") & ") g01, EUROBS.ESPG04D g04d, EUROBS.ESPG04N g04n " &
                                       "WHERE g04d.G01_DBKEY = g01.G01_DBKEY AND g04d.G04_DBKEY = " &
                                       "g04n.G04_DBKEY (+) AND g04d.SERIAL_VOU_NO = g04n.SERIAL_VOU_NO (+) AND  G04_RECORD_TYPE != '99' AND G04_RECORD_TYPE != '98' AND g04d.REM_SELECT = 'Y' AND g04d.REM_LETTER = " & iLetterId &
                                       " Group BY ACCOUNT_NUMBER, EMAIL HAVING SUM(g04d.OPEN_AMOUNT) > 0", False)
        End If

        ' The template row supplies ALLOW_AUTO_EMAIL, EMAIL_SUBJECT and EMAIL_MESSAGE. It is
        ' looked up by the letter company, not by strFMACompany.
        Dim dvLetterTemplate As DataView = GetView("SELECT * FROM EUROBS.REMINDER_LETTERS WHERE LETTER_ID = " & iLetterId & " AND COMPANY = '" & strLetterCompany & "'", False)

        Dim objStopWatch As Stopwatch
        objStopWatch = New Stopwatch
        objStopWatch.Start()
        ' The stopwatch supplies the elapsed time printed on every trace line, formatted from its
        ' hour, minute, second and millisecond parts.
        gTrace.Trace("** Start Reminder Letter Generation", 0)
        Dim iCount As Integer

        'Set progress bar's Maximum and Minimum values
        If Not ProgressBar Is Nothing Then
            With ProgressBar
                .Minimum = 0
                .Value = 0
                ' The maximum is the count before any filter, and iLetterCount runs on across both
                ' phases. With 10 accounts of which 4 have no address, the bar reaches 4 after
                ' printing and 10 after e-mailing.
                .Maximum = dvReportLinesDigitalSignature.Count
            End With
        End If
        'Exclude records what has Email Address; those with none (NULL on the Oracle path) are printed

        If dvLetterTemplate(0)("ALLOW_AUTO_EMAIL") Then
            ' With auto e-mail on, only accounts whose address lacks an @ are printed, and ISNULL
            ' lets NULL addresses through to printing. With it off, no filter is set and every
            ' account is printed.
            dvReportLinesDigitalSignature.RowFilter = "ISNULL(EMAIL, '') NOT LIKE '%@%'"
        End If
        '**********************************************************************************************
        '* Now looping through each record to generate letters for Digital Signature
        '* 
        '**********************************************************************************************

        Dim iLetterCount As Integer = 0
        Dim iLetterCount3 As Integer = 0


        Dim intRet As clsEmail.ResponseCodes
        If dvReportLinesDigitalSignature.Count > 0 Then
            ' Sorting by account number fixes the order in which letters come out.
            dvReportLinesDigitalSignature.Sort = "ACCOUNT_NUMBER ASC"

            ' A dialog is created when the caller passes none. It is shown only when there is
            ' something to print, and cancelling it returns before anything is printed or
            ' e-mailed.
            If pdReminderLettersPrint Is Nothing Then pdReminderLettersPrint = New PrintDialog
            If pdReminderLettersPrint.ShowDialog() = DialogResult.OK Then

                'change current thread cultureinfo to reminder letter language
                'this has to be done so that the general statement dates format reflect to the reminder letter language
                'loop from this point so it matches setting it again at printing
                Thread.CurrentThread.CurrentCulture = LanguageCultureFromFMALanguageCode(iLetterLanguage)
                ' The letter language's culture is adjusted by SetFMADocsCultureFormat and put
                ' back on the thread. Its long date pattern is then reset to the language's own,
                ' so dates in the letters follow the letter language.
                Dim currentCultureInfo As CultureInfo = Thread.CurrentThread.CurrentCulture
                SetFMADocsCultureFormat(currentCultureInfo, strFMACompany)
                Thread.CurrentThread.CurrentCulture = currentCultureInfo
                Dim currentDateTimeFormatInfo As DateTimeFormatInfo = System.Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat
                currentDateTimeFormatInfo.LongDatePattern = LanguageCultureFromFMALanguageCode(iLetterLanguage).DateTimeFormat.LongDatePattern


                Dim rptReminderLetters As New C1.C1Report.C1Report
                'Both these calls are trying to Generate Dynamic Headers
                ReportEnhancer.SetDbtrRmdrBodyDataView(strFMACompany, True, "O V E R D U E    A C C O U N T", "", False, 0, "", "", "", "", False, iLetterId, G01SQL, datAdditionalDate, strLetterCompany, -1)
                ReportEnhancer.LoadReport(rptReminderLetters, My.Resources.Reports.ReminderLetters, "Debtor Reminder Letter", strFMACompany, Thread.CurrentThread.CurrentCulture)
                ReportEnhancer.SetDbtrRmdrData(rptReminderLetters)

                rptReminderLetters.Document.PrinterSettings = pdReminderLettersPrint.PrinterSettings

                For iCount = 0 To dvReportLinesDigitalSignature.Count - 1

                    ' Column 0 is ACCOUNT_NUMBER, so the filter selects one account, e.g.
                    ' ACCOUNT_NUMBER = '1234567'.
                    Dim strAccountNumberFilter As String = "ACCOUNT_NUMBER = '" & dvReportLinesDigitalSignature(iCount).Item(0).ToString() & "'"
                    iLetterCount += 1

                    gTrace.Trace("Start" & StrDup(15, vbTab) & strAccountNumberFilter & vbTab & "Total Time:- " & String.Format("{0:00}:{1:00}:{2:00}.{3:000}", objStopWatch.Elapsed.Hours, objStopWatch.Elapsed.Minutes, objStopWatch.Elapsed.Seconds, objStopWatch.Elapsed.Milliseconds), 0)
                    ReportEnhancer.GenerateReminderLetters(rptReminderLetters, clsReportEnhancer.DocRenderMode.drmPrintDirectly, strAccountNumberFilter)

                    If StatusLabelImported Is Nothing = False Then StatusLabelImported.Text = iLetterCount
                    If StatusLabelPrinted Is Nothing = False Then StatusLabelPrinted.Text = iLetterCount
                    If ProgressBar Is Nothing = False Then ProgressBar.Value = iLetterCount
                    gTrace.Trace("Finished" & StrDup(15, vbTab) & strAccountNumberFilter & vbTab & "Total Time:- " & String.Format("{0:00}:{1:00}:{2:00}.{3:000}", objStopWatch.Elapsed.Hours, objStopWatch.Elapsed.Minutes, objStopWatch.Elapsed.Seconds, objStopWatch.Elapsed.Milliseconds), 0)

                    ' DoEvents lets the labels and progress bar repaint between letters.
                    Application.DoEvents()

                    ' Logging runs before the update so the history row keeps G04_DATA_1 and the
                    ' selection marks as they were before UpdateReminderNumber rewrites them.
                    LogDocument(ReportEnhancer.DbtrRmdrDataView, clsDbtrRmderLettersGenerateDocs.MailMethod.PrintedDocument, strFMACompany)
                    UpdateReminderNumber(ReportEnhancer.DbtrRmdrDataView, strFMACompany)
                Next
                rptReminderLetters.Dispose()
                'Need to reset cultureinfo back to UI Culture setting
                currentCultureInfo = Thread.CurrentThread.CurrentCulture
                ' The culture goes through SetUICultureFormat and back onto the thread, ending the
                ' letter-language formatting for this phase.
                SetUICultureFormat(currentCultureInfo, strFMACompany)

                Thread.CurrentThread.CurrentCulture = currentCultureInfo

                gTrace.Trace("Finished Printing" & StrDup(15, vbTab) & vbTab & "Total Time:- " & String.Format("{0:00}:{1:00}:{2:00}.{3:000}", objStopWatch.Elapsed.Hours, objStopWatch.Elapsed.Minutes, objStopWatch.Elapsed.Seconds, objStopWatch.Elapsed.Milliseconds), 0)
            Else
                Return False
            End If
        End If

        '**********************************************************************************************
        '* Now looping through each record to generate letter for eMail
        '* 
        '**********************************************************************************************

        If dvLetterTemplate(0)("ALLOW_AUTO_EMAIL") Then
            ' This phase runs whether or not anything was printed. When every account has an
            ' address, the print dialog is never shown.
            Dim ValmeLin As New clsEmail
            gTrace.Trace("Email Class created" & StrDup(15, vbTab) & vbTab & "Total Time:- " & String.Format("{0:00}:{1:00}:{2:00}.{3:000}", objStopWatch.Elapsed.Hours, objStopWatch.Elapsed.Minutes, objStopWatch.Elapsed.Seconds, objStopWatch.Elapsed.Milliseconds), 0)

            ' The complementary filter keeps only addresses containing @, so with auto e-mail on
            ' each account falls into exactly one of the two phases. NULL addresses fail LIKE and
            ' stay out.
            dvReportLinesDigitalSignature.RowFilter = "EMAIL LIKE '%@%'"

            '**********************************************************************************************
            '* Now looping through each record to generate letters for this Account
            '* 
            '**********************************************************************************************
            If dvReportLinesDigitalSignature.Count > 0 Then

                dvReportLinesDigitalSignature.Sort = "ACCOUNT_NUMBER ASC"

                'change current thread cultureinfo to reminder letter language
                'this has to be done so that the general statement dates format reflect to the reminder letter language
                'loop from this point so it matches setting it again at printing
                Thread.CurrentThread.CurrentCulture = LanguageCultureFromFMALanguageCode(iLetterLanguage)
                Dim currentCultureInfo As CultureInfo = Thread.CurrentThread.CurrentCulture
                SetFMADocsCultureFormat(currentCultureInfo, strFMACompany)
                Thread.CurrentThread.CurrentCulture = currentCultureInfo
                Dim currentDateTimeFormatInfo As DateTimeFormatInfo = System.Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat
                currentDateTimeFormatInfo.LongDatePattern = LanguageCultureFromFMALanguageCode(iLetterLanguage).DateTimeFormat.LongDatePattern

                Dim rptReminderLetters As New C1.C1Report.C1Report
                'Both these calls are trying to Generate Dynamic Headers
                ReportEnhancer.SetDbtrRmdrBodyDataView(strFMACompany, True, "O V E R D U E    A C C O U N T", "", False, 0, "", "", "", "", False, iLetterId, G01SQL, datAdditionalDate, strLetterCompany, -1)
                ReportEnhancer.LoadReport(rptReminderLetters, My.Resources.Reports.ReminderLetters, "Debtor Reminder Letter", strFMACompany, Thread.CurrentThread.CurrentCulture)
                ReportEnhancer.SetDbtrRmdrData(rptReminderLetters)

                ' One exporter is reused for every account; each Export call writes the letter
                ' just generated to the file name passed in.
                Dim Pdfe As New C1.C1Preview.Export.PdfExporter
                Pdfe.Document = rptReminderLetters
                Pdfe.ShowOptions = False
                Pdfe.Preview = False

                For iCount = 0 To dvReportLinesDigitalSignature.Count - 1
                    ' Each account gets a fresh temp file, which is also put in
                    ' gstrAttachFilePath. The file is deleted once Email returns, whatever the
                    ' outcome.
                    Dim strTempFileName = IO.Path.GetTempFileName()
                    gstrAttachFilePath = strTempFileName
                    Dim strAccountNumberFilter As String = "ACCOUNT_NUMBER = '" & dvReportLinesDigitalSignature(iCount).Item(0).ToString() & "'"
                    iLetterCount += 1
                    iLetterCount3 += 1
                    gTrace.Trace("Start" & StrDup(15, vbTab) & strAccountNumberFilter & vbTab & "Total Time:- " & String.Format("{0:00}:{1:00}:{2:00}.{3:000}", objStopWatch.Elapsed.Hours, objStopWatch.Elapsed.Minutes, objStopWatch.Elapsed.Seconds, objStopWatch.Elapsed.Milliseconds), 0)
                    ReportEnhancer.GenerateReminderLetters(rptReminderLetters, clsReportEnhancer.DocRenderMode.drmToFile, strAccountNumberFilter)
                    ' Clearing the outline first means the exported PDF is built without the
                    ' document's outline entries.
                    rptReminderLetters.C1Document.Outlines.Clear()
                    Pdfe.Export(strTempFileName)

                    If StatusLabelImported Is Nothing = False Then StatusLabelImported.Text = iLetterCount
                    If StatusLabelEmailed Is Nothing = False Then StatusLabelEmailed.Text = iLetterCount3
                    If ProgressBar Is Nothing = False Then ProgressBar.Value = iLetterCount
                    gTrace.Trace("Finished" & StrDup(15, vbTab) & strAccountNumberFilter & vbTab & "Total Time:- " & String.Format("{0:00}:{1:00}:{2:00}.{3:000}", objStopWatch.Elapsed.Hours, objStopWatch.Elapsed.Minutes, objStopWatch.Elapsed.Seconds, objStopWatch.Elapsed.Milliseconds), 0)

                    ' The signature is applied to the exported file before it is attached.
                    ApplySignaturetoPDFFile(strTempFileName, strFMACompany)

                    gTrace.Trace("Sign PDF" & StrDup(15, vbTab) & strAccountNumberFilter & vbTab & "Total Time:- " & String.Format("{0:00}:{1:00}:{2:00}.{3:000}", objStopWatch.Elapsed.Hours, objStopWatch.Elapsed.Minutes, objStopWatch.Elapsed.Seconds, objStopWatch.Elapsed.Milliseconds), 0)

                    'moved here as the FMAAuditTrail took a long time due to the number of audits and the formatting of rows to be displayed.
                    Dim strAccountNumber As String = dvReportLinesDigitalSignature(iCount)("ACCOUNT_NUMBER").ToString().Substring(0, 1) & "." & dvReportLinesDigitalSignature(iCount)("ACCOUNT_NUMBER").ToString().Substring(1)
                    ' The account number in the mail gets a dot after its first character, so
                    ' "1234567" becomes "1.234567". It replaces #AccountNumber# and #Kontonummer#
                    ' in both subject and message.
                    Dim blnSent As Boolean
                    ' Reset for each account so an earlier account's response code cannot carry
                    ' over into the check below.
                    intRet = clsEmail.ResponseCodes.rcSuccess
                    ' In development mode, or when IsRunningAtTJ is true, every mail goes to
                    ' DevelopmentEmailAddress with the real address appended to the body;
                    ' otherwise it goes to the account's address. The attachment is named from the
                    ' company name, the translated "Reminder Letter" and today's date in the
                    ' current short date pattern.
                    If DevelopmentEmailReminderLetters Or IsRunningAtTJ() Then
                        blnSent = ValmeLin.Email(GetCharTrans(dvLetterTemplate(0)("EMAIL_SUBJECT").ToString, False).Replace("#AccountNumber#", strAccountNumber).Replace("#Kontonummer#", strAccountNumber), GetCharTrans(dvLetterTemplate(0)("EMAIL_MESSAGE").ToString, False).Replace("#AccountNumber#", strAccountNumber).Replace("#Kontonummer#", strAccountNumber) & vbNewLine & "Send To - " & dvReportLinesDigitalSignature(iCount)("EMAIL").ToString, GetFMACompanyName(strFMACompany) & " - " & LGS("litReminderLetter", "Reminder Letter", TextSuffixes.tsNone, "", "", False, False, Nothing) & " " & Now.ToString(Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern) & ".pdf", strTempFileName, "", DevelopmentEmailAddress, AutoSendEmailsReminderLetters, True, intRet, "")
                    Else
                        blnSent = ValmeLin.Email(GetCharTrans(dvLetterTemplate(0)("EMAIL_SUBJECT").ToString, False).Replace("#AccountNumber#", strAccountNumber).Replace("#Kontonummer#", strAccountNumber), GetCharTrans(dvLetterTemplate(0)("EMAIL_MESSAGE").ToString, False).Replace("#AccountNumber#", strAccountNumber).Replace("#Kontonummer#", strAccountNumber), GetFMACompanyName(strFMACompany) & " - " & LGS("litReminderLetter", "Reminder Letter", TextSuffixes.tsNone, "", "", False, False, Nothing) & " " & Now.ToString(Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern) & ".pdf", strTempFileName, "", dvReportLinesDigitalSignature(iCount)("EMAIL").ToString, AutoSendEmailsReminderLetters, True, intRet, "")
                    End If

                    System.IO.File.Delete(strTempFileName)

                    'Only a letter the mail program took is logged as e-mailed and moves the reminder number on
                    If blnSent And intRet = clsEmail.ResponseCodes.rcSuccess Then
                        LogDocument(ReportEnhancer.DbtrRmdrDataView, clsDbtrRmderLettersGenerateDocs.MailMethod.eMail, strFMACompany)
                        UpdateReminderNumber(ReportEnhancer.DbtrRmdrDataView, strFMACompany)
                    Else
                        ' A failed send comes off the e-mailed count but not off iLetterCount, so
                        ' the progress bar still advances. The account's lines keep their old
                        ' reminder number.
                        iLetterCount3 -= 1
                        If StatusLabelEmailed Is Nothing = False Then StatusLabelEmailed.Text = iLetterCount3
                    End If

                    Application.DoEvents()

                    gTrace.Trace("Generate Email" & StrDup(15, vbTab) & strAccountNumberFilter & vbTab & "Total Time:- " & String.Format("{0:00}:{1:00}:{2:00}.{3:000}", objStopWatch.Elapsed.Hours, objStopWatch.Elapsed.Minutes, objStopWatch.Elapsed.Seconds, objStopWatch.Elapsed.Milliseconds), 0)
                Next
                rptReminderLetters.Dispose()
                'Need to reset cultureinfo back to UI Culture setting
                currentCultureInfo = Thread.CurrentThread.CurrentCulture
                SetUICultureFormat(currentCultureInfo, strFMACompany)

                Thread.CurrentThread.CurrentCulture = currentCultureInfo

            End If
        End If

        'Reset the selection of the records that were just added for this Reminder letter
        ExecuteSQL(SQLSpecificDB("UPDATE EUROBS.ESPG04D SET REM_LETTER = 0, REM_SELECT = '0' WHERE REM_LETTER = " & iLetterId & " AND SUBSTR(G01_DBKEY, 1,3) = '" & strFMACompany & "'"), Nothing, Nothing, Nothing)
        ' By now the reset has cleared the marks for this letter on every line whose G01_DBKEY
        ' starts with strFMACompany, including accounts whose mail failed.
        Return True
    End Function

    ''' <summary>
    ''' Formats an account row for logging: a dot after the first character of column 0, and the
    ''' total divided by 100 in invariant culture. So "1234567" with a total of 12345 gives "Account
    ''' No.:-1.234567 Total Amount:- 123.45".
    ''' </summary>
    Private Function EventLogData(ByRef drAccountInfo As DataRowView, ByRef drLetterTemplate As DataRowView) As String
        Return "Account No.:-" & drAccountInfo(0).ToString().Substring(0, 1) & "." & drAccountInfo(0).ToString().Substring(1) & " Total Amount:- " & CDec(drAccountInfo("TOTAL_REMINDER_AMOUNT") / 100).ToString(Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Stamps the reminder state onto one account's voucher lines in ESPG04D and clears their
    ''' selection marks. dvReportLines needs at least one row, all for one account, since the
    ''' account number and REMINDER_NUMBER_COLUMN come from row 0. Each G04_SUB_KEY is matched
    ''' against the raw voucher date, group and number joined without separators.
    ''' </summary>
    Private Sub UpdateReminderNumber(ByRef dvReportLines As DataView, ByVal strFMACompany As String)
        Dim strVoucherLines As String = ""

        Dim strReminderLetterUpdateSQL As String
        For Each dr As DataRowView In dvReportLines
            If strVoucherLines.Length > 0 Then strVoucherLines &= ","
            strVoucherLines &= "'" & dr("VOUCHER_DATE_RAW") & dr("VOUCHER_GROUP") & dr("VOUCHER_NUMBER") & "'"
        Next

        ' G04_DATA_1 is rebuilt as follows: characters 1 to 24 are kept, character 25 becomes the
        ' reminder digit, 26 to 31 the date, and everything from 32 on is kept.
        If DBIsSQLServer() Then
            strReminderLetterUpdateSQL = "UPDATE EUROBS.ESPG04D SET G04_DATA_1 = SUBSTR(G04_DATA_1,1,24)||"
            ' A REMINDER_NUMBER_COLUMN of 0 means step the existing digit: blank becomes 1, 9
            ' stays 9 and any other digit goes up by one, so "3" becomes "4". Any other value is
            ' written as given.
            If dvReportLines(0)("REMINDER_NUMBER_COLUMN") = 0 Then
                strReminderLetterUpdateSQL &= _
                    "CASE SUBSTR(G04_DATA_1,25,1) WHEN '9' THEN '9' WHEN ' ' THEN '1' ELSE CAST(CAST(SUBSTR(G04_DATA_1,25,1) AS NUMERIC)+1 AS CHAR(1)) END "
            Else
                strReminderLetterUpdateSQL &= _
                    "'" & dvReportLines(0)("REMINDER_NUMBER_COLUMN").ToString() & "'"
            End If

            ' The date is YYMMDD with the first year digit turned into a letter, 0 to 4 as A to E;
            ' on 15 March 2024, "240315" becomes "C40315". Rows match only when the company code
            ' and account number together equal the first ten characters of G01_DBKEY.
            strReminderLetterUpdateSQL &= _
                            "+ CASE SUBSTR(CAST(YEAR(GETDATE()) AS CHAR(4)),3,1) WHEN 0 THEN 'A' WHEN 1 THEN 'B' WHEN 2 THEN 'C' WHEN 3 THEN 'D' WHEN 4 THEN 'E' ELSE SUBSTR(CAST(YEAR(GETDATE()) AS CHAR(4)),3,1) END + SUBSTR(CONVERT(CHAR(6),GETDATE(),12),2,5) + SUBSTR(G04_DATA_1,32,9999), " & _
                            "REM_LETTER = 0, REM_SELECT = '0' WHERE SUBSTR(G01_DBKEY, 1,10) = '" & strFMACompany & dvReportLines(0)("ACCOUNT_NUMBER") & "' AND G04_SUB_KEY IN (" & strVoucherLines & ")"
        Else
            strReminderLetterUpdateSQL = "UPDATE EUROBS.ESPG04D SET G04_DATA_1 = SUBSTR(G04_DATA_1,1,24)||"
            If dvReportLines(0)("REMINDER_NUMBER_COLUMN") = 0 Then
                strReminderLetterUpdateSQL &= _
                    "CASE SUBSTR(G04_DATA_1,25,1) WHEN '9' THEN '9' WHEN ' ' THEN '1' ELSE TO_CHAR(TO_NUMBER(SUBSTR(G04_DATA_1,25,1))+1) END "
            Else
                strReminderLetterUpdateSQL &= _
                    "'" & dvReportLines(0)("REMINDER_NUMBER_COLUMN").ToString() & "'"
            End If

            ' TRANSLATE maps only 0 to 4 to A to E and leaves 5 to 9 as digits, matching the SQL
            ' Server CASE.
            strReminderLetterUpdateSQL &= _
                            "||TRANSLATE(SUBSTR(TO_CHAR(SYSDATE,'RRMMDD' ),1,1),'01234','ABCDE')||SUBSTR(TO_CHAR(SYSDATE,'RRMMDD' ),2)|| SUBSTR(G04_DATA_1,32), " & _
                            "REM_LETTER = 0, REM_SELECT = '0' WHERE SUBSTR(G01_DBKEY, 1,10) = '" & strFMACompany & dvReportLines(0)("ACCOUNT_NUMBER") & "' AND G04_SUB_KEY IN (" & strVoucherLines & ")"
        End If


        ExecuteSQL(SQLSpecificDB(strReminderLetterUpdateSQL), Nothing, Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Copies the account's voucher lines from ESPG04D into the history table ESPG04R, adding
    ''' today's date, the send method and a per-line sequence number. It shares the row-0
    ''' precondition and G04_SUB_KEY matching of UpdateReminderNumber and must run before it to
    ''' capture the lines unchanged.
    ''' </summary>
    Private Sub LogDocument(ByRef dvReportLines As DataView, ByVal MailMethod As clsDbtrRmderLettersGenerateDocs.MailMethod, ByRef strFMACompany As String)

        Dim strVoucherLines As String = ""

        Dim strReminderLetterUpdateSQL As String
        For Each dr As DataRowView In dvReportLines
            If strVoucherLines.Length > 0 Then strVoucherLines &= ","
            strVoucherLines &= "'" & dr("VOUCHER_DATE_RAW") & dr("VOUCHER_GROUP") & dr("VOUCHER_NUMBER") & "'"
        Next

        ' REM_NUMBER is one more than the highest already stored for the same G01_DBKEY,
        ' G04_SUB_KEY and G04_DBKEY, so a line's first history row gets 1 and its third gets 3.
        ' MailMethod is joined into the SQL as its number, 0 or 1.
        strReminderLetterUpdateSQL = "INSERT INTO EUROBS.ESPG04R (G01_DBKEY, G04_SUB_KEY, G04_DBKEY, BOOK_DATE, VOUCHER_DATE, " & _
                                        "G04_RECORD_TYPE, OPEN_AMOUNT, G04_DATA_1, SERIAL_VOU_NO, OPEN_MATCH_FLAG, OPEN_DISC_DATE, OPEN_DISC_CODE, " & _
                                        "OPEN_DISC_PC, OPEN_DISC_AMT, HOLD, NOT_USED_1, CURRENCY_CODE, " & _
                                        "OPEN_AMOUNT_CURR, REM_LETTER, REM_SELECT, NOT_USED_3, REM_DATE, REM_NUMBER, REM_MAIL_METHOD) " & _
                                      "SELECT G01_DBKEY, G04_SUB_KEY, G04_DBKEY, BOOK_DATE, VOUCHER_DATE, " & _
                                        "G04_RECORD_TYPE, OPEN_AMOUNT, G04_DATA_1, SERIAL_VOU_NO, OPEN_MATCH_FLAG, OPEN_DISC_DATE, OPEN_DISC_CODE, " & _
                                        "OPEN_DISC_PC, OPEN_DISC_AMT, HOLD, NOT_USED_1, CURRENCY_CODE, " & _
                                        "OPEN_AMOUNT_CURR, REM_LETTER, REM_SELECT, NOT_USED_3, '" & DatetoFMADate(Now) & "' AS REM_DATE, (SELECT NVL(MAX(REM_NUMBER),0) + 1 FROM EUROBS.ESPG04R R WHERE R.G01_DBKEY = D.G01_DBKEY AND R.G04_SUB_KEY = D.G04_SUB_KEY AND R.G04_DBKEY = D.G04_DBKEY) REM_NUMBER, " & MailMethod & "  AS REM_MAIL_METHOD " & _
                                      "FROM EUROBS.ESPG04D D WHERE SUBSTR(G01_DBKEY, 1,10) = '" & strFMACompany & dvReportLines(0)("ACCOUNT_NUMBER") & "' AND G04_SUB_KEY IN (" & strVoucherLines & ")"


        ExecuteSQL(SQLSpecificDB(strReminderLetterUpdateSQL), Nothing, Nothing, Nothing)

    End Sub

End Class
