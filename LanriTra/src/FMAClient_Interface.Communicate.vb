Option Strict Off
Option Explicit On

Imports System.Globalization
Imports System.Threading
Imports System.Runtime.InteropServices
Imports LanriTra.modFennofen
Imports LanriTra.modAppPublic
Imports System.IO

Partial Public Class FMAClient_Interface

    ''' <summary>
    ''' Executes the given command.
    ''' </summary>
    ''' <param name="ResponseReqd">Determines whether a synchronous response is expected.</param>
    ''' <param name="Parameters">The function name.</param>
    ''' <param name="TestMode">Executes in test mode. Otherwise executes normally.</param>
    ''' <returns>Either a return confirmation or an error message.</returns>
    Public Function Communicate(ByVal ResponseReqd As Boolean, ByVal Parameters As String, Optional TestMode As Boolean = False) As String
        ' 20041105 Fault 9792
        ' All calls from the Communicate Method now Open and State "new" Forms
        '   These calls that Open Forms will now have the TimerToAutoClose set
        gApp.SetFMAClientTimerToAutoClose()
        ' 20041105 End

        ' 20050823 Fault 10805 - Debtor Statements won't run in production
        Dim ReturnMsg As String = ""
        ' SendResponse starts True and is cleared by the subcommands the host does not wait on.
        ' Once it is False, Communicate returns an empty string even when ResponseReqd is True,
        ' whatever ReturnMsg holds at that point.
        Dim SendResponse As Boolean = True
        ' The first eight characters carry the function code and everything from the ninth
        ' character onward is its argument. For example, "PINVA   0001" gives strFunction "PINVA"
        ' and strExtraInfo "0001", and "SEARCH13" gives "SEARCH13" with an empty strExtraInfo.
        ' Left and Mid do not fail on short input, so a four-character Parameters yields those
        ' four characters trimmed and an empty strExtraInfo.
        Dim strFunction As String = Left(Parameters, 8).Trim()
        Dim strExtraInfo As String = Mid(Parameters, 9)
        ' 20050823 - END

        On Error GoTo Communicate_Error
        ' The search help object is built lazily on the first command of any kind and kept in a
        ' shared field, so later calls reuse it. Every help object below follows the same
        ' create-once pattern: the help executable path, a file path made from the help folder
        ' plus the function code, localised titles and the help language.
        If hlpSEARCH Is Nothing Then
            hlpSEARCH = New clsHelp(mstrHelpEXEPath, _
                            mstrHelpPath & "SEARCH", _
                            LGS("cmdSearchFMA", "FMA Search") & " " & LGS("litHelpFormSuffix", "Help"), _
                            LGS("litSearchHelp", "Search Help"), _
                            mstrHelpLanguage)
        End If
        ' Select Case True runs only the first branch whose test is True, so the order matters.
        ' The exact codes are tested before the SEARCH prefix, the BSINVH test and the catch-all
        ' Case Else.
        Select Case True
            Case strFunction.Equals("DEBSTATE")
                ' 20050823 Fault 10805 - Debtor Statements won't run in production
                ' 20091116 Fault 12209 - create object instead of calling method

                If hlpDEBSTATE Is Nothing Then
                    ' The statements help is created before the company check, so it exists even
                    ' when that check refuses to start statements.
                    hlpDEBSTATE = New clsHelp(mstrHelpEXEPath, _
                            mstrHelpPath & strFunction, _
                            LGS("litDebtorStatementsTitle", "Debtor Statements") & " " & LGS("litHelpFormSuffix", "Help"), _
                            LGS("litSearchHelp", "Search Help"), _
                            mstrHelpLanguage)
                End If

                '20110913 12528    Store the company number that the Debtor Statement Generation Thread has started with.
                '                  If an attempt to run this by a different FMA Company, then alert the user and do not start the Thread.
                If OKToOpenFunctionInCurrentCompany(strFunction) Then
                    ' The options are single characters found anywhere in strExtraInfo: a "7" sets
                    ' the development e-mail mode and any "6" turns automatic sending off. They
                    ' are stored in shared fields before the branch below, so the generation
                    ' thread and the controls form both read the values from this call.
                    DevelopmentEmailStatements = strExtraInfo.Contains("7")
                    AutoSendEmailsStatements = strExtraInfo.Contains("6") = False

                    ' A blank or empty first character selects statement generation and "C" or "c"
                    ' selects the controls form. Any other first character only sets the flags
                    ' above and opens nothing. For example, "67" leaves statements untouched,
                    ' while " 7" starts generation in development e-mail mode.
                    If Len(Trim(Left(strExtraInfo, 1))) = 0 Then

                        ' 20010403 Fault 3416
                        ' Must sit in a thread directly from start because Closing docViewer/Document takes control, not a .Net
                        ' process
                        If threadGenerateStatements Is Nothing Or ProdDocsClosed Then


                            '*****************************************
                            ' 20110622 Fault 17229
                            If ProdDocsClosed = True Then
                                ' A finished run (ProdDocsClosed) lets a new thread be created
                                ' even though the old Thread reference is still set. The flag is
                                ' cleared here so that a later call with no completed run goes to
                                ' FocusStatementsRun instead of starting a second thread.
                                threadGenerateStatements = Nothing
                                ProdDocsClosed = False
                            End If
                            '*****************************************

                            threadGenerateStatements = New System.Threading.Thread(AddressOf StartDocumentGeneration)
                            ' The apartment state has to be set before Start. Windows Forms
                            ' windows and COM objects created on this thread expect a
                            ' single-threaded apartment.
                            threadGenerateStatements.SetApartmentState(ApartmentState.STA)
                            '20110908 12559   Ensure Thread uses FMA Language for message text and Culture settings
                            With threadGenerateStatements
                                ' The thread's culture object is passed, with the current company
                                ' number, to InitialiseCultureFormatting. It is then assigned back
                                ' as the thread's CurrentCulture before Start, so messages and
                                ' currency on the generation thread follow the company's settings.
                                Dim tempCulture As CultureInfo = .CurrentCulture
                                '20121206 13658    Format currency properly in some screens (see 13457)
                                ' Use Thread's current culture...

                                With gApp.CurrentFMAUser.Company
                                    InitialiseCultureFormatting(tempCulture, .Number)
                                End With

                                .CurrentCulture = tempCulture
                            End With
                            threadGenerateStatements.Name = "Statement Generation Thread"
                            threadGenerateStatements.Priority = ThreadPriority.Normal
                            ' ProdDocsLoading is raised before Start so that commands arriving
                            ' while statements load spin in their wait loops until it is cleared
                            ' elsewhere. This covers the controls form, event log, reminders,
                            ' invoicing and the other waiting branches. Raising it after Start
                            ' would leave a gap in which those screens could open too early.
                            ProdDocsLoading = True
                            threadGenerateStatements.Start()

                        Else
                            ' When a generation thread is already alive and no run has completed,
                            ' no second thread is started. The shared FocusStatementsRun flag is
                            ' raised instead, for the running statements to act on.
                            FocusStatementsRun = True    ' Jan 9 2002, fault 2703
                        End If
                    ElseIf Left(strExtraInfo, 1).ToUpper.Equals("C") = True Then
                        ' Controls Form
                        ' If the statement thread is processing then wait here until
                        ' complete
                        ' --------------------------------------------------------------------
                        Do While ProdDocsLoading = True
                            ' DoEvents keeps this thread's window messages flowing while it waits
                            ' for the statement thread. The loop has no timeout, so the call
                            ' continues only once ProdDocsLoading is cleared. The same wait
                            ' appears in most branches below.
                            Application.DoEvents()
                        Loop

                        ' 20040110 Keep this out of the 'ShowForm'
                        ' 'frmDebtorStatementsControl.Show' causes problems
                        ' ------------------------------------------------
                        Dim blnNewForm As Boolean = False
                        ' The controls form is kept in a shared field and reused. blnNewForm tells
                        ' ShowForm whether this call created the form; it is False when an earlier
                        ' controls window is shown again.
                        If fControl Is Nothing Then
                            fControl = New frmDebtorStatementsControl
                            blnNewForm = True
                        End If
                        Call ShowForm(fControl, strFunction, , "-CONTROLS", blnNewForm)
                        ' ------------------------------------------------

                        ' 20050823 - End

                    End If
                Else
                    ' This message appears when OKToOpenFunctionInCurrentCompany refuses. %1
                    ' becomes the localised function title and %2 the trimmed code and name of the
                    ' company the function is already open in, followed by advice to close windows
                    ' first. No ReturnMsg is set, so a waiting host still receives "1".
                    MsgBoxTJ(LGS("msgAppNotAvailableInAnotherCompany", "%1 is not available in another Company whilst it remains open in %2.", , LGS("litDebtorStatementsTitle", "Debtor Statements"), GetFMACompanyForFMAFunction(strFunction).TrimEnd & " " & GetFMACompanyName(GetFMACompanyForFMAFunction(strFunction)).TrimEnd) & vbNewLine & vbNewLine & LGS("msgCloseOpenWindows", "Please close any open windows before switching to a new Company."), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If

            Case strFunction.Equals("EVENTLOG")
                ' 20110222    Fault 17229
                ' Do not allow event log to be opened while Statements are being generated
                ' -----------------------------------------------------------------------------
                Do While ProdDocsLoading = True
                    ' The event log window never opens while statements are loading; the call
                    ' waits here until ProdDocsLoading is cleared.
                    Application.DoEvents()
                Loop
                ' -----------------------------------------------------------------------------

                ' 20051208 remove ability to open while statements are being generated
                '            because the forms have to be switched off. fault 12113
                ' -----------------------------------------------------------------------------

                If hlpEVENTLOG Is Nothing Then
                    hlpEVENTLOG = New clsHelp(mstrHelpEXEPath, _
                            mstrHelpPath & strFunction, _
                            "Event Log Help", _
                            LGS("litSearchHelp", "Search Help"), _
                            mstrHelpLanguage)
                End If

                ' 20080521 Fault 12950
                ' Not modal so only open in one thread
                Dim blnNewForm As Boolean = False
                ' Only one event log enquiry window exists. A repeated command shows the existing
                ' window, with blnNewForm False.
                If fFMAEventsEnq Is Nothing Then
                    fFMAEventsEnq = New frmFMAEventsLogEnquiry
                    blnNewForm = True
                End If

                mstrFMAMenuNumber = "000"
                Call ShowForm(fFMAEventsEnq, strFunction, , , blnNewForm)

            Case strFunction.Equals("DEBTORIM")
                ' Debtor Item Matching

                ' Everytime open create new object if not the same debtor as last time...
                AddToEventsLog(CStr(gApp.SessionNumber), mstrFMAUserID, "APPS", EventsRecType.ertFunctionStartOrEnd, strFunction, EventsStartEnd.eseStart, "000")
                ' The cached enquiry is reused only when its account number equals the whole,
                ' untrimmed strExtraInfo and its company equals the current company; otherwise a
                ' new one is built and loaded. For example, asking twice for "12345" in one
                ' company loads the data once, while switching company or adding a trailing space
                ' reloads it.
                Dim DebtorItemMatchingAlreadyOpen As Boolean = False
                If Not DebtorItemMatchingEnquiry Is Nothing Then DebtorItemMatchingAlreadyOpen = (DebtorItemMatchingEnquiry.AccountNo = strExtraInfo) And (DebtorItemMatchingEnquiry.CompanyNo = gApp.CurrentFMAUser.Company.Number)
                If Not DebtorItemMatchingAlreadyOpen Then
                    DebtorItemMatchingEnquiry = New clsDebtorItemMatchingEnquiry
                    DebtorItemMatchingEnquiry.InitialiseData(strExtraInfo, gApp.CurrentFMAUser.Company.Number)
                End If
                ' The enquiry's grid text is written back through the terminal stream rather than
                ' as the return value, so Communicate itself returns the default "1". Start and
                ' end events in the event log bracket this work.
                gApp.AccessTerminalStream(DebtorItemMatchingEnquiry.GridDisplayString)  ' Send across the (DebtorAccount, CompanyNo, AccountBalance) as well
                AddToEventsLog(CStr(gApp.SessionNumber), mstrFMAUserID, "APPS", EventsRecType.ertFunctionStartOrEnd, strFunction, EventsStartEnd.eseEnd, "000")

            Case strFunction.Equals("SINVIF")
                ' FMA : Sales invoice interface
                AddToEventsLog(CStr(gApp.SessionNumber), mstrFMAUserID, "APPS", EventsRecType.ertFunctionStartOrEnd, Parameters, EventsStartEnd.eseStart, "000")
                If hlpSINVIF Is Nothing Then
                    hlpSINVIF = New clsHelp(mstrHelpEXEPath, _
                            mstrHelpPath & strFunction, _
                            LGS("litFMASalesInvoiceInterface", "FMA Sales Invoice Interface") & " " & LGS("litHelpFormSuffix", "Help"), _
                            LGS("litSearchHelp", "Search Help"), _
                            mstrHelpLanguage)
                End If

                '20110913 12528    Store the company number that staring Fault with Term SINVIF.
                '                  If an attempt to run this by a different FMA Company, then alert the user and do not start Fault.
                If OKToOpenFunctionInCurrentCompany(strFunction) Then
                    ' Invoicing options are single characters found anywhere in strExtraInfo. "7"
                    ' selects development e-mail and "N" stops document generation. Then "C" opens
                    ' the corrections screen, "S" the spreadsheet import, and anything else the
                    ' standard import. "C" is tested first, so "CS" opens corrections. Contains is
                    ' case-sensitive, so lower-case letters are not recognised here.
                    DevelopmentEmailInvoicing = strExtraInfo.Contains("7")
                    InvoicingDoNotGenerateDocs = strExtraInfo.Contains("N")
                    If strExtraInfo.Contains("C") Then
                        ' Initialise a new screen - wait for any previous ones from this app still running to unload
                        Do While ProdDocsLoading = True
                            Application.DoEvents()
                        Loop
                        ' The "1", "3" and "6" options are copied only when the form is first
                        ' created. An existing corrections form keeps the options of the call that
                        ' created it, so a later command with different flags does not change
                        ' them.
                        If fFMASalesInvImpCorrections Is Nothing Then
                            fFMASalesInvImpCorrections = New frmSalesInvoiceIFCorrections
                            fFMASalesInvImpCorrections.OnlyPrintInvoices = strExtraInfo.Contains("1")
                            fFMASalesInvImpCorrections.PreventAmountEdit = strExtraInfo.Contains("3")
                            fFMASalesInvImpCorrections.AutoSendEmails = strExtraInfo.Contains("6") = False
                        End If
                        ShowForm(fFMASalesInvImpCorrections, strFunction, , , , True)
                    ElseIf strExtraInfo.Contains("S") Then
                        ' A spreadsheet batch file is to be loaded
                        ' ----------------------------------------
                        Do While ProdDocsLoading = True
                            Application.DoEvents()
                        Loop
                        ' As with corrections, the options are applied only to a newly created
                        ' spreadsheet form, including the "8" continue-processing prompt that only
                        ' this screen takes.
                        If fFMASalesInvSpreadsheetImport Is Nothing Then
                            fFMASalesInvSpreadsheetImport = New frmSalesInvoiceIFSpreadsheetImport
                            ' Set option values...
                            fFMASalesInvSpreadsheetImport.OnlyPrintInvoices = strExtraInfo.Contains("1")
                            fFMASalesInvSpreadsheetImport.PreventAmountEdit = strExtraInfo.Contains("3")
                            fFMASalesInvSpreadsheetImport.AutoSendEmails = strExtraInfo.Contains("6") = False
                            fFMASalesInvSpreadsheetImport.EnableContinueProcessingPrompt = strExtraInfo.Contains("8")
                        End If
                        ShowForm(fFMASalesInvSpreadsheetImport, strFunction)

                    Else
                        Do While ProdDocsLoading = True
                            Application.DoEvents()
                        Loop
                        ' The standard import form also takes its options only at creation; a
                        ' reused form keeps the earlier values.
                        If fFMASalesInvImport Is Nothing Then
                            fFMASalesInvImport = New frmSalesInvoiceIFImport
                            fFMASalesInvImport.OnlyPrintInvoices = strExtraInfo.Contains("1")
                            fFMASalesInvImport.PreventAmountEdit = strExtraInfo.Contains("3")
                            fFMASalesInvImport.AutoSendEmails = strExtraInfo.Contains("6") = False
                        End If
                        ShowForm(fFMASalesInvImport, strFunction, , , , True)
                        ' The import starts straight after the form is shown, on this thread, so
                        ' Communicate returns only after ImportInvoices returns.
                        fFMASalesInvImport.ImportInvoices()
                    End If
                Else
                    ' This is the same refusal message as for statements, with the sales invoice
                    ' interface title; a waiting host still receives "1".
                    MsgBoxTJ(LGS("msgAppNotAvailableInAnotherCompany", "%1 is not available in another Company whilst it remains open in %2.", , LGS("litFMASalesInvoiceInterface", "FMA Sales Invoice Interface"), GetFMACompanyForFMAFunction(strFunction).TrimEnd & " " & GetFMACompanyName(GetFMACompanyForFMAFunction(strFunction)).TrimEnd) & vbNewLine & vbNewLine & LGS("msgCloseOpenWindows", "Please close any open windows before switching to a new Company."), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If

            Case strFunction.Equals("REMINDER")

                '20110913 12528    Store the company number that Fault with Term REMINDER was started with.
                '                  If an attempt to run this by a different FMA Company, then alert the user and do not start Fault.
                If OKToOpenFunctionInCurrentCompany(strFunction) Then
                    ' Unlike statements and invoicing, the reminder help is created only after the
                    ' company check has passed.
                    If hlpREMINDER Is Nothing Then
                        hlpREMINDER = New clsHelp(mstrHelpEXEPath, _
                                mstrHelpPath & strFunction, _
                                LGS("litReminderLetters", "Reminder Letters") & " " & LGS("litHelpFormSuffix", "Help"), _
                                LGS("litSearchHelp", "Search Help"), _
                                mstrHelpLanguage)
                    End If
                    ' The "7" and "6" options are stored in shared fields for whichever reminder
                    ' form opens below.
                    DevelopmentEmailReminderLetters = strExtraInfo.Contains("7")
                    AutoSendEmailsReminderLetters = strExtraInfo.Contains("6") = False
                    Dim NewForm As Boolean = False
                    ' ToUpper lets a lower-case "c" select the controls form as well. Any other
                    ' text, including an empty string, opens the selection form.
                    If strExtraInfo.ToUpper().Contains("C") = True Then
                        ' Initialise a new screen - wait for any previous one from this app to unload
                        Do While ProdDocsLoading = True
                            Application.DoEvents()
                        Loop
                        ' Both reminder forms are cached in shared fields, and NewForm tells
                        ' ShowForm whether this call created the one being shown.
                        If fReminderControls Is Nothing Then
                            fReminderControls = New frmDebtorRemindersControls
                            NewForm = True
                        End If
                        Call ShowForm(fReminderControls, strFunction, , "-CONTROLS", NewForm)
                    Else
                        ' Initialise a new screen - wait for any previous one from this app to unload
                        Do While ProdDocsLoading = True
                            Application.DoEvents()
                        Loop
                        If fReminder Is Nothing Then
                            fReminder = New frmDebtorRemindersSelection
                            NewForm = True
                        End If
                        Call ShowForm(fReminder, strFunction, , , NewForm)

                    End If
                Else
                    ' Refusal message for reminders, shown when the function is already open in
                    ' another company.
                    MsgBoxTJ(LGS("msgAppNotAvailableInAnotherCompany", "%1 is not available in another Company whilst it remains open in %2.", , LGS("litReminderLetters", "Reminder Letters"), GetFMACompanyForFMAFunction(strFunction).TrimEnd & " " & GetFMACompanyName(GetFMACompanyForFMAFunction(strFunction)).TrimEnd) & vbNewLine & vbNewLine & LGS("msgCloseOpenWindows", "Please close any open windows before switching to a new Company."), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If

            Case strFunction.Equals("GRNMATCH")
                ' GRN matching waits for statement loading to finish before doing anything,
                ' including creating its cached control.
                Do While ProdDocsLoading = True
                    Application.DoEvents()
                Loop
                '20070308    Fault 13322
                '               Add new help file for GRNMATCH
                If hlpGRNMATCH Is Nothing Then
                    hlpGRNMATCH = New clsHelp(mstrHelpEXEPath, _
                            mstrHelpPath & strFunction, _
                            LGS("litGRNMatching", "GRN Matching") & " " & LGS("litHelpFormSuffix", "Help"), _
                            LGS("litSearchHelp", "Search Help"), _
                            mstrHelpLanguage)
                End If
                ' The matching control is created once and then kept, and the start event is
                ' logged only when it is created. Parameters.Substring(8) is the same text as
                ' strExtraInfo whenever Parameters has at least eight characters.
                If fGRNMatching Is Nothing Then
                    fGRNMatching = New ucGRNMatching
                    AddToEventsLog(CStr(gApp.SessionNumber), mstrFMAUserID, "APPS", EventsRecType.ertFunctionStartOrEnd, "GRNMATCH - " & Parameters.Substring(8), EventsStartEnd.eseStart, "000")
                End If

                ' The first three characters of strExtraInfo select the subcommand, so
                ' strExtraInfo must hold at least three characters. Shorter text makes Substring
                ' raise an error, and control jumps to Communicate_Error.
                Select Case (strExtraInfo.Substring(0, 3))
                    ' "001" opens or clears the matching screen. The host does not wait for a
                    ' reply, so the response is suppressed and any ReturnMsg set in this case is
                    ' not returned.
                    Case "001" ' Returns GRN number that is matching or GRN no Invoice is to be matched to
                        '20070419 Flag client so that it does not wait for result
                        SendResponse = False
                        ' A fourth character of "3" deletes the invoice. Its two keys are read
                        ' from positions 21–22 and 23–28, so this form of the command needs at
                        ' least 28 characters. The control is then disposed and "9" is sent to the
                        ' host directly.
                        If strExtraInfo.Substring(3, 1).Equals("3") = True Then
                            'Delete the invoice from the GRN screen
                            fGRNMatching.DeleteInvoice(strExtraInfo.Substring(20, 2), strExtraInfo.Substring(22, 6))

                            ' Dispose of Form
                            '----------------
                            fGRNMatching.Dispose()

                            ' Remove control
                            ' --------------
                            gApp.SendDataToFMA("9")
                            ' Return that reset is to occur
                            '------------------------------
                            ReturnMsg = "0"
                        Else
                            ' This is messy but using the Embedded form method it doesn't work for GRN Matching as
                            ' the windows some how reference Containers.....?
                            '----------------------------------------------
                            gApp.EmbeddedForms_Add(fGRNMatching)
                            'Add the handling of an attempted import
                            If Not (mcidCreditorInvoiceDocuments Is Nothing) Then
                                ' When an invoice document is active from the PINVA flow, its file
                                ' name is handed to the matching control before the control opens.
                                fGRNMatching.InvDocument = mcidCreditorInvoiceDocuments.DocumentFilename
                            End If
                            ' Initialise control in a hidden mode
                            ' -----------------------------------

                            fGRNMatching.Hide()
                            ' The control is added hidden and shown only once FormOpen succeeds
                            ' with the full strExtraInfo. On failure it is removed from the
                            ' embedded forms and disposed, so a half-initialised screen never
                            ' becomes visible.
                            fGRNMatching.Refresh()

                            If fGRNMatching.FormOpen(strExtraInfo) = False Then
                                ' Failed to intialise form, so close it
                                gApp.EmbeddedForms_Remove(fGRNMatching)
                                fGRNMatching.Dispose()

                                ' Return that reset is to occur
                                '------------------------------
                                ReturnMsg = "0"
                            Else
                                ' Now that form has initialised
                                ' Make it visible
                                fGRNMatching.Show()
                            End If
                        End If

                    Case "002" 'Ascertains whether GRN is being stored or matched.
                        ' "002" returns the postings chosen on the screen as the reply text, then
                        ' takes the control out of the embedded forms and disposes it.
                        ReturnMsg = fGRNMatching.ReturnPostings()
                        gApp.EmbeddedForms_Remove(fGRNMatching)

                        fGRNMatching.Dispose()
                    Case Else
                        ' Any other subcommand only removes the control from the embedded forms
                        ' and answers "0".
                        gApp.EmbeddedForms_Remove(fGRNMatching)
                        ReturnMsg = "0"
                End Select
            Case strFunction.Equals("FMAIFINV")
                Do While ProdDocsLoading = True
                    Application.DoEvents()
                Loop
                ' The import control is created once and added to the embedded forms on every
                ' call. With no ReturnMsg set, a waiting host receives "1".
                If fImportInvoices Is Nothing Then
                    fImportInvoices = New ucImportInvoices
                End If
                gApp.EmbeddedForms_Add(fImportInvoices)

            Case strFunction.TrimEnd.Equals("PINVA")
                '*****Patch in the other Purchase Invoice Functions
                '20060112 Fault 11086
                '           This is new help for the PINVA parameter.
                If hlpPINVA Is Nothing Then
                    hlpPINVA = New clsHelp(mstrHelpEXEPath, _
                        mstrHelpPath & strFunction.TrimEnd, _
                        LGS("litFMAInvoiceApprovalProcesses", "FMA Invoice Approval Processes") & " " & LGS("litHelpFormSuffix", "Help"), _
                        LGS("litSearchHelp", "Search Help"), _
                        mstrHelpLanguage)
                End If

                '20070608 Fault 13597 add autologging for PINVA code
                Dim hlpkey As String = "PINVA"
                ' The start event is logged only when no window of this function is open, so
                ' repeated subcommands within one session do not log repeated starts. hlpkey holds
                ' the function name for this test and is then reused for the subcommand.
                If Not FMAFunctionHasOpenForms(hlpkey) Then
                    AddToEventsLog(CStr(gApp.SessionNumber), mstrFMAUserID, "APPS", EventsRecType.ertFunctionStartOrEnd, "PINVA", EventsStartEnd.eseStart, "000")
                End If

                ' When no document holder exists, one is created with an empty name, so the
                ' subcommands below can use mcidCreditorInvoiceDocuments without a null check. The
                ' holder is set to Nothing after a finished upload or move, and the next command
                ' starts a fresh one.
                If mcidCreditorInvoiceDocuments Is Nothing Then mcidCreditorInvoiceDocuments = New clsCreditorInvoiceDocuments("")
                ' The subcommand is the first three characters of strExtraInfo, with the same
                ' minimum-length rule as GRN matching; the "000" branch traces four characters, so
                ' it needs at least four.
                hlpkey = strExtraInfo.Substring(0, 3)
                Select Case hlpkey
                    Case "000" ' Selects the invoice to be uploaded and passes the user to the fPDFSelection

                        '20130807   Replace previous code with traces so that search is possible for 'PINVA000'
                        gApp.TraceToFMAC(strFunction, strExtraInfo.Substring(0, 4))
                        ' "000" with a fourth character of "1" opens the embedded selection
                        ' control and sends no reply. Any other fourth character closes an open
                        ' selection window and returns its file.
                        If strExtraInfo.Substring(3, 1).Equals("1") Then
                            ' Only a document has been selected from the Enterprise user interface
                            ' The PDF document is found by referencing the enterprise files directly

                            SendResponse = False

                            '******************************************************************************
                            ' 20100219
                            ' Call user control to store and download a PDF file
                            If ucpdfsInvPDFInvoiceSelection Is Nothing Then
                                '20130807   Replace previous code with traces so that search is possible for 'PINVA000'
                                gApp.TraceToFMAC(strFunction, strExtraInfo.Substring(0, 4) & " - Create new user control...")
                                ucpdfsInvPDFInvoiceSelection = New ucInvPDFInvoiceSelection
                            End If
                            '20150908   Change for 22954 meant the 6th and 7th positions of the message would contain 'No File Selected' if no
                            '           file was selected, in which case ucpdfsInvPDFInvoiceSelection.HeaderLeft needs setting to Blank.
                            If strExtraInfo.Length > 4 Then
                                ucpdfsInvPDFInvoiceSelection.HeaderLeft = strExtraInfo.Substring(4).Trim
                            Else
                                ucpdfsInvPDFInvoiceSelection.HeaderLeft = ""
                            End If
                            gApp.TraceToFMAC(strFunction, strExtraInfo.Substring(0, 4) & " - Add embedded form...")
                            ' The control is added to the embedded forms while hidden. The
                            ' previous upload result in mblnInvoiceUploadSuccessful is passed to
                            ' Initialise, and the control is shown only when Initialise returns
                            ' True. A False result leaves it added but hidden.
                            gApp.EmbeddedForms_Add(ucpdfsInvPDFInvoiceSelection)

                            ucpdfsInvPDFInvoiceSelection.Hide()
                            ucpdfsInvPDFInvoiceSelection.Refresh()
                            gApp.TraceToFMAC(strFunction, strExtraInfo.Substring(0, 4) & " - Initialise user control in embedded form mode...")
                            If ucpdfsInvPDFInvoiceSelection.Initialise(ucInvPDFInvoiceSelection.ScreenMode.smEmbedded, , mblnInvoiceUploadSuccessful) Then
                                gApp.TraceToFMAC(strFunction, strExtraInfo.Substring(0, 4) & " - Show user control...")
                                ' Now that form has initialised
                                ' Make it visible
                                ucpdfsInvPDFInvoiceSelection.Show()
                            End If

                            ' 20100219 Replacement method of setting up user control ENDS
                            '******************************************************************************

                        Else

                            ' Nothing happens here when no selection window is open. Otherwise the
                            ' file name is read before CloseForm, because the form reference is
                            ' dropped right afterwards. DoEvents lets the close finish before the
                            ' file is moved back by PDFSelectionMoveFileBack, and a failed move is
                            ' only traced.
                            If Not (fInvPDFInvoiceSelection Is Nothing) Then
                                gApp.TraceToFMAC(strFunction, strExtraInfo.Substring(0, 4) & " - Close PDF Selection Screen...")
                                Dim strTempFileName As String = fInvPDFInvoiceSelection.PDFFile
                                fInvPDFInvoiceSelection.CloseForm(False)
                                System.Windows.Forms.Application.DoEvents()
                                fInvPDFInvoiceSelection = Nothing
                                GC.Collect()
                                ' Save the PDF back to the A drive
                                If PDFSelectionMoveFileBack(strTempFileName) = False Then
                                    ' Failed to copy the file back to the A drive.
                                    gApp.TraceToFMAC(strFunction, strExtraInfo.Substring(0, 4) & " - Failed to copy PDF file back...")
                                End If

                                ' The holder is discarded even when the move back failed, so the
                                ' next PINVA command starts with a new, empty document.
                                mcidCreditorInvoiceDocuments = Nothing    ' 04/10/2006

                            End If
                        End If

                    Case "001" 'The record of whether an invoice is approved and accepted by FMA is returned
                        ' An empty document file name means no document is pending, for example
                        ' after the file has been moved back. The reply is "0" and nothing else is
                        ' done.
                        If mcidCreditorInvoiceDocuments.DocumentFilename.Length = 0 Then
                            ' 20/09/2006 fault 11118
                            ' the file moved back to A:\ and the user is no longer able to select a file.
                            ' Make sure that the response is sent, but do not do anything else.
                            ReturnMsg = "0"
                        Else
                            ' First set screen to closed
                            mcidCreditorInvoiceDocuments.VoucherInfo = strExtraInfo
                            ' With a document pending, the host's voucher data is stored, the
                            ' viewer window is closed and the upload is tried;
                            ' fInvPDFInvoiceSelection must be set at this point. Success replies
                            ' "1", records the result for the next selection control and drops the
                            ' holder. Failure replies "0" and keeps the holder, so the same
                            ' document can be tried again.
                            gApp.TraceToFMAC(strFunction, strExtraInfo & " - Close invoice viewer...")
                            fInvPDFInvoiceSelection.CloseForm(True)
                            gApp.TraceToFMAC(strFunction, strExtraInfo & " - Upload invoice...")
                            If mcidCreditorInvoiceDocuments.UploadInvoice Then
                                mcidCreditorInvoiceDocuments = Nothing    ' 04/10/2006
                                mblnInvoiceUploadSuccessful = True
                                ReturnMsg = "1"
                                gApp.TraceToFMAC(strFunction, strExtraInfo & " - Invoice upload complete.")
                            Else
                                mblnInvoiceUploadSuccessful = False
                                ReturnMsg = "0"
                                gApp.TraceToFMAC(strFunction, strExtraInfo & " - Invoice upload failed.")
                            End If
                        End If

                    ' "011" and "012" both store the voucher data and call UploadInvoice with its
                    ' second argument True, and the result is not checked. Only "012" sends a
                    ' reply, which defaults to "1".
                    Case "011", "012" 'Parameters for the other invoice viewing screens are sent to this screen
                        If strExtraInfo.Substring(0, 3) = "011" Then
                            SendResponse = False
                        End If
                        mcidCreditorInvoiceDocuments.VoucherInfo = strExtraInfo
                        mcidCreditorInvoiceDocuments.UploadInvoice(, True)

                    ' "002" stores the voucher data and displays the matching invoice; the reply
                    ' defaults to "1".
                    Case "002"
                        mcidCreditorInvoiceDocuments.VoucherInfo = strExtraInfo
                        mcidCreditorInvoiceDocuments.DisplayInvoice()

                    ' This case matches only when strExtraInfo starts with "3" followed by two
                    ' spaces. It opens the shared user maintenance form, creating it on first use.
                    Case "3  " ' 20070319 Fault 13314 - User Maintenance Screen
                        '*******************************************************************************
                        ' 20130905   Add user maintenance screen for Invoice approval procedure
                        '*******************************************************************************
                        If (fInvUserManagement Is Nothing) Then
                            fInvUserManagement = New frmInvUserManagement
                        End If
                        Call ShowForm(fInvUserManagement, strFunction)

                    ' In "004" the fourth character picks the action. "3" replies with the
                    ' approvers and comment, then removes and disposes the control. "4" hides it,
                    ' "5" shows and focuses it, and "6" removes and disposes it. Anything else
                    ' initialises it. Only "3" sends a reply.
                    Case "004"
                        If strExtraInfo.Substring(3, 1).Equals("3") = True Then 'Approver selection is to be run
                            ReturnMsg = fasApproverSelection.ReturnApproversAndComment()
                            Call gApp.FMAAppsControlWindow_Remove()

                            fasApproverSelection.Dispose()
                        ElseIf strExtraInfo.Substring(3, 1).Equals("4") = True Then
                            ' An attempt is being made to hide the approver selection screen
                            SendResponse = False
                            Call gApp.FMAAppsControlWindow_Hide()

                        ElseIf strExtraInfo.Substring(3, 1).Equals("5") = True Then
                            ' Make the Hidden Approver Selection screen visible
                            SendResponse = False
                            fasApproverSelection.Refresh()
                            Call gApp.FMAAppsControlWindow_Show()
                            fasApproverSelection.Focus()

                        ElseIf strExtraInfo.Substring(3, 1).Equals("6") = True Then
                            ' Remove the control from the container
                            ' to allow for quicker shutdown and avoid the dispose hang
                            SendResponse = False
                            Call gApp.FMAAppsControlWindow_Remove()
                            fasApproverSelection.Dispose()

                        Else
                            SendResponse = False
                            ' Default process - initialise the control
                            If fasApproverSelection Is Nothing Then
                                ' The approver control is created with the current company number,
                                ' and added to the control window under its own caption, only when
                                ' the field is Nothing. Later initialising commands reuse the same
                                ' instance.
                                fasApproverSelection = New ucInvApproverSelection(gApp.CurrentFMAUser.Company.Number)
                                Call gApp.FMAAppsControlWindow_Add(fasApproverSelection, fasApproverSelection.FormCaption)
                            End If
                            fasApproverSelection.Hide()
                            fasApproverSelection.Refresh()

                            ' FormOpen receives the full strExtraInfo, and the control stays
                            ' hidden if it fails. The selection made here is read later by the "3"
                            ' action.
                            If fasApproverSelection.FormOpen(strExtraInfo) = True Then
                                ' Successfully initialised
                                fasApproverSelection.Show()
                                fasApproverSelection.Focus()
                                ' result is now calculated fasApproverSelection.ReturnApproversAndComment
                            End If
                        End If

                    Case "5  " ' 20070411 Fault 13314 - User Maintenance Screen
                        ' "5  " opens the document enquiry in mode 1; "EM2" below opens the same
                        ' enquiry in mode 2.
                        mcidCreditorInvoiceDocuments.DisplayEnquiry(1)

                    Case "100"
                        ' "100" follows the same empty-name rule as "001". Otherwise the viewer
                        ' closes and the document is moved to the location given from the fourth
                        ' character onward, trimmed; for example, "100 X" passes "X". Success
                        ' replies "1" and drops the holder.
                        If mcidCreditorInvoiceDocuments.DocumentFilename.Length = 0 Then
                            ' 20/09/2006 Fault 11118
                            ' the file moved back to A:\ and the user is no longer able to select a file.
                            ' Make sure that the response is sent, but do not do anything else.
                            ReturnMsg = "0"
                        Else
                            fInvPDFInvoiceSelection.CloseForm(True)
                            If mcidCreditorInvoiceDocuments.MoveInvoiceToFMALocation(strExtraInfo.Substring(3).Trim()) Then
                                ReturnMsg = "1"
                                mcidCreditorInvoiceDocuments = Nothing    ' 04/10/2006
                            End If
                        End If

                    Case "EM2"
                        mcidCreditorInvoiceDocuments.DisplayEnquiry(2)

                    Case "006"
                        ' 29/05/2007 Fault 13527 Allow the possibility to select different line of approval from the posting screen.
                        mcidCreditorInvoiceDocuments.VoucherInfo = strExtraInfo
                        ' "006" stores the voucher data and replies with the approval status
                        ' computed from it.
                        ReturnMsg = mcidCreditorInvoiceDocuments.ReturnInvoiceApprovalStatus()

                End Select

            ' For any function starting with SEARCH, the seventh character is the scope and the
            ' eighth the number. For example, "SEARCH13" gives scope "1" and number "3", which
            ' loads fFMASearch_3. Scope "0" uses one cached form whatever the number, and scope
            ' "1" has a separate cached form for each of the numbers "1" to "6". Other
            ' combinations open nothing and reply "1".
            Case Left(strFunction.TrimEnd, 6) = "SEARCH"
                ' Handle cached searches
                ' Get the scope number
                Dim strScope As String = Mid$(strFunction, 7, 1)
                Dim strNumber As String = Mid$(strFunction, 8, 1)

                ' The scope is a String compared against Integer cases. With Option Strict Off the
                ' text is converted for the comparison, so "0" matches Case 0.
                Select Case strScope
                    Case 0
                        LoadSearch(fFMASearch_0, strScope, strNumber, strExtraInfo)
                    Case 1
                        Select Case strNumber
                            Case "1"
                                LoadSearch(fFMASearch_1, strScope, strNumber, strExtraInfo)
                            Case "2"
                                LoadSearch(fFMASearch_2, strScope, strNumber, strExtraInfo)
                            Case "3"
                                LoadSearch(fFMASearch_3, strScope, strNumber, strExtraInfo)
                            Case "4"
                                LoadSearch(fFMASearch_4, strScope, strNumber, strExtraInfo)
                            Case "5"
                                LoadSearch(fFMASearch_5, strScope, strNumber, strExtraInfo)
                            Case "6"
                                LoadSearch(fFMASearch_6, strScope, strNumber, strExtraInfo)
                        End Select

                End Select

            Case strFunction.TrimEnd.Equals("FMAWSO")
                ' FMA Worksheet Organiser
                If hlpFMAWSO Is Nothing Then
                    hlpFMAWSO = New clsHelp(mstrHelpEXEPath, _
                            mstrHelpPath & strFunction, _
                            LGS("litAppProdName", "FMA Worksheet Organiser") & " " & LGS("litHelpFormSuffix", "Help"), _
                            LGS("litSearchHelp", "Search Help"), _
                            mstrHelpLanguage)
                End If

                ' Only one worksheet organiser window exists. When it is already open and
                ' strExtraInfo is longer than one character, IsForBalances decides what happens.
                ' False shows the "already open" message and sets ReturnMsg to "1", which skips
                ' ShowForm below. True lets the existing window take the new switches.
                If fFMA_WSO Is Nothing Then
                    fFMA_WSO = New frmFMAWSO
                ElseIf strExtraInfo.Length > 1 AndAlso fFMA_WSO.IsForBalances(strExtraInfo) = False Then
                    MsgBoxTJ(LGS("litWSOAlreadyOpen", "FMA Worksheet Organiser is already open"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    ReturnMsg = "1"   ' stops errors
                End If

                ' ReturnMsg is still empty here unless the refusal above set it, so this test
                ' means "not refused". A single-character strExtraInfo always reaches ShowForm.
                If ReturnMsg.Length = 0 Then
                    ' Allow Parameters.Length = 1 now that we can get default formats
                    ' and the function of F should be obvious. 20110309
                    fFMA_WSO.FMASwitches = strExtraInfo
                    Call ShowForm(fFMA_WSO, strFunction)
                End If

            Case strFunction.Equals("ADVEXPT")

                ' 20060214 Fault 11086 moved within '000' case statement
                If hlpADVEXPT Is Nothing Then
                    hlpADVEXPT = New clsHelp(mstrHelpEXEPath, _
                            mstrHelpPath & strFunction, _
                            "FMA " & _
                            LGS("litAdvancedExport", "Advanced Export") & " " & LGS("litHelpFormSuffix", "Help"), _
                            LGS("litSearchHelp", "Search Help"), _
                            mstrHelpLanguage)
                End If


                ' Advanced export waits for statement loading to finish before creating or using
                ' its control.
                Do While ProdDocsLoading = True
                    Application.DoEvents()
                Loop
                ' The export control is created once, and its start event is logged only on
                ' creation.
                If fFMAAAdvancedExport Is Nothing Then
                    fFMAAAdvancedExport = New ucFMAAdvancedExport
                    AddToEventsLog(CStr(gApp.SessionNumber), mstrFMAUserID, "APPS", EventsRecType.ertFunctionStartOrEnd, "ADVEXPT", EventsStartEnd.eseStart, "000")
                End If

                ' The first three characters select the subcommand, so strExtraInfo must hold at
                ' least three characters.
                Select Case (strExtraInfo.Substring(0, 3))
                    Case "001" ' Display the form so the user can enter data
                        '20081107    Fault 13215
                        SendResponse = False
                        gApp.EmbeddedForms_Add(fFMAAAdvancedExport)

                        fFMAAAdvancedExport.Hide()
                        fFMAAAdvancedExport.Refresh()
                        ' This uses the same hidden initialisation as GRN matching. The control is
                        ' shown only when FormOpen succeeds; otherwise it is removed and disposed
                        ' and ReturnMsg is set to "0", though this subcommand sends no reply.
                        If fFMAAAdvancedExport.FormOpen(strExtraInfo) = False Then
                            ' Failed to intialise form, so close it
                            gApp.EmbeddedForms_Remove(fFMAAAdvancedExport)
                            fFMAAAdvancedExport.Dispose()

                            ' Return that reset is to occur
                            '------------------------------
                            ReturnMsg = "0"
                        Else
                            ' Now that form has initialised
                            ' Make it visible
                            fFMAAAdvancedExport.Show()
                        End If
                    Case "002" ' Continue code to read response from window, send back response, close window
                        ' "002" reads the user's selection and sends it to the host directly, in
                        ' lines of up to 60 characters each ended by CR LF, rather than as the
                        ' return value. For example, a 130-character selection becomes lines of
                        ' 60, 60 and 10 characters, 136 characters in all; an empty selection
                        ' sends an empty string. ReturnMsg is then cleared, so the reply defaults
                        ' to "1".
                        ReturnMsg = fFMAAAdvancedExport.ReturnUserSelection()
                        '20060810 Fault 10345 Chop up data sent back to smaller chunks
                        'otherwise COM data is lost.
                        '20130225 Fault 19920    Send back ReturnMsg in chunks for other packages
                        Dim FMAMessage As String = ""
                        ' Step 60 gives start positions 0, 60, 120 and so on; the last chunk takes
                        ' the remainder when fewer than 60 characters are left.
                        For intStartPosition As Integer = 0 To (ReturnMsg.Length - 1) Step 60
                            If (intStartPosition + 60) > ReturnMsg.Length Then
                                FMAMessage += ReturnMsg.Substring(intStartPosition) + vbCrLf
                            Else
                                FMAMessage += ReturnMsg.Substring(intStartPosition, 60) + vbCrLf
                            End If
                        Next intStartPosition
                        gApp.SendDataToFMA(FMAMessage)
                        ReturnMsg = ""
                        gApp.EmbeddedForms_Remove(fFMAAAdvancedExport)
                        fFMAAAdvancedExport.Dispose()
                    Case Else
                        ' Any other subcommand removes the control and answers "0", so a waiting
                        ' host always gets a reply here.
                        gApp.EmbeddedForms_Remove(fFMAAAdvancedExport)
                        '20081107    Fault 13215
                        '        No response is ever sent back to a 'command' which has no response expected
                        '        This leads to unforeseen problems in the code so default to expecting a response
                        ReturnMsg = "0"

                End Select

            Case strFunction.Equals("FRTRANS")
                '******* FMA Yearly Transaction Report ****************
                ' 20070412    Fault 13452
                ' Create new FMA Yearly Transaction Report

                If hlpFRTRANS Is Nothing Then
                    hlpFRTRANS = New clsHelp(mstrHelpEXEPath, _
                        mstrHelpPath & strFunction, _
                        LGS("litFMAYearlyTransactioReport", "FMA Yearly Transaction Report") & " " & LGS("litHelpFormSuffix", "Help"), _
                        LGS("litSearchHelp", "Search Help"), _
                        mstrHelpLanguage)
                End If

                Do While ProdDocsLoading = True
                    Application.DoEvents()
                Loop
                If fFMAYearlyTransactionReport Is Nothing Then
                    fFMAYearlyTransactionReport = New frmFMAYearlyTransactionReport
                End If
                ' AllowAllCompanies tests the whole Parameters string, not just strExtraInfo. The
                ' code "FRTRANS" holds no "D", so only an upper-case "D" in the extra information
                ' turns it on.
                fFMAYearlyTransactionReport.AllowAllCompanies = Parameters.Contains("D")
                Call ShowForm(fFMAYearlyTransactionReport, strFunction)

            Case strFunction.Equals("VIEWPDF")
                ' Open a document on the document server,
                ' incoming parameters are 
                '   P001<type>P002<reference>P003<ledger>
                ' or
                '   <type><Ledger><Reference number>
                ' or the 000 command
                '   0001<type>
                ' or the 001 command
                '   0011<type>

                If hlpVIEWPDF Is Nothing Then
                    hlpVIEWPDF = New clsHelp(mstrHelpEXEPath, _
                            mstrHelpPath & strFunction, _
                            LGS("litViewDocument", "View Document") & " " & LGS("litHelpFormSuffix", "Help"), _
                            LGS("litSearchHelp", "Search Help"), _
                            mstrHelpLanguage)
                End If

                ' PDF Opening changed to accept a string rather than an integer
                ' this will allow different key fields to be used. 2/8/05

                Dim blnViewerAlreadyOpen As Boolean = False
                Dim blnSearchKeysAlreadyProcessed As Boolean = True
                ' OpenPDF receives the raw key text in one of the formats listed above and returns
                ' a temporary file path, or an empty string when no document is ready. The two
                ' flags start as False and True and are read after the call.
                Dim filepath As String = modFMAPDF.OpenPDF(strExtraInfo, blnViewerAlreadyOpen, blnSearchKeysAlreadyProcessed)
                If filepath.Length > 0 Then
                    ' Initialised ok
                    If fPDFViewer Is Nothing Then
                        fPDFViewer = New frmPDFView
                    Else
                        fPDFViewer.DeleteTempFile()
                    End If
                    ' Initialise opens the file in the viewer's own-window mode. Only on success
                    ' are the control and the form shown and brought forward. When the viewer was
                    ' already open, the new file is also registered for deletion by the window.
                    If fPDFViewer.ucFMAPDFViewer.Initialise(ucFMAPDFViewer.ScreenMode.smOwnWindow, filepath) Then
                        ' Add file to be deleted by the window
                        If blnViewerAlreadyOpen Then
                            'Changed so it deletes the temp file after it has been loaded into the viewer.
                            fPDFViewer.DeleteFile = filepath
                        End If
                        ' Initialised ok
                        fPDFViewer.ucFMAPDFViewer.Show()
                        fPDFViewer.Show()
                        fPDFViewer.BringToFront()
                    End If
                    ' Whenever a path was found, a waiting host gets "1", whether or not
                    ' Initialise succeeded.
                    If ResponseReqd Then
                        ReturnMsg = "1"
                    End If
                Else
                    ' With no path, a waiting host gets "0" and no message is shown.
                    If ResponseReqd Then
                        ReturnMsg = "0"
                    Else
                        ' When no reply is expected, a finished search tells the user that nothing
                        ' was found and clears the shared viewer reference, so the next VIEWPDF
                        ' builds a new viewer. A search still running instead brings any existing
                        ' viewer forward.
                        If blnSearchKeysAlreadyProcessed Then
                            ' 24/06/2004 Fault 7901
                            MsgBoxTJ(LGS("msgDocNotFound", "No electronic document found for this voucher."), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                            ' Close form
                            fPDFViewer = Nothing
                        Else
                            ' Document hasn't been found yet. Search is still being carried out in the background.
                            ' Bring the Viewer to the front.
                            If fPDFViewer IsNot Nothing Then
                                fPDFViewer.BringToFront()
                            End If
                        End If
                    End If
                End If


            ' This matches "BSINVH" itself, or a one-character prefix followed by "BSINVH", such
            ' as "2BSINVH"; the prefix chooses the screen. Or does not short-circuit, so
            ' Substring(1) is evaluated even when the first test is True.
            Case strFunction.Equals("BSINVH") Or strFunction.Substring(1).Equals("BSINVH")
                ' FMA : Sales Invoicing selection and parameters

                ' 20060412 Fault 11086
                ' Put in help calls for Sales Invoicing
                If hlpBSINVH Is Nothing Then
                    hlpBSINVH = New clsHelp(mstrHelpEXEPath, _
                        mstrHelpPath & strFunction, _
                        LGS("litFMASalesInvoicing_Name", "FMA Sales Invoicing") & " " & LGS("litHelpFormSuffix", "Help"), _
                        LGS("litSearchHelp", "Search Help"), _
                        mstrHelpLanguage)
                End If
                '20060620 Fault 11661
                '           Check to see whether controls exist before allowing an invoice or other functions
                Dim blnControlExists As Boolean = False

                ' Prefix "4" opens the parameters screen, which is allowed before any controls
                ' exist so that they can be defined. Every other prefix first needs at least one
                ' row in the controls view.
                If strFunction.StartsWith("4") Then
                    blnControlExists = True
                Else

                    ' 20070716 Fault 13749
                    Using dvControls As DataView = ControlsDataView(True).ToTable.DefaultView
                        ' ControlsDataView(True) is copied to a table and its default view is
                        ' counted; the Using block disposes the view after the count.
                        blnControlExists = (dvControls.Count > 0)
                    End Using
                End If


                If blnControlExists Then
                    Select Case True
                        ' 20050503 Fault 9750
                        ' Made Period an Integer so if using as string must format
                        ' If Period is Nothing, form will raise error and be aborted

                        Case strExtraInfo.StartsWith("1")
                            ' Open new invoice screen, objRecord = Invoice Type

                            ' 20180524 BUG 23978
                            dim frm as new frmSalesInvNewInvoice

                            ' A new invoice form is built on every request, unlike the other
                            ' screens. Its Disposed and Closed events are wired to the shared
                            ' handlers, and strExtraInfo from its second character is passed to
                            ' ShowForm. This case tests strExtraInfo rather than the prefix and
                            ' comes first, so an argument starting with "1" opens a new invoice
                            ' whatever the prefix.
                            AddHandler frm.Disposed, AddressOf fFMASalesInvNewInvoice_Disposed
                            AddHandler frm.Closed, AddressOf fFMASalesInvNewInvoice_Closed

                            '*********************************************************
                            ' 20090427    Fault 12582
                            ' Problem with detecting if a form has been closed on a 
                            ' different thread
                            '*********************************************************
                            ShowForm(frm, strFunction, strExtraInfo.Substring(1))
                            '*********************************************************
                            ' 20090427    Fault 12582
                            '*********************************************************
                        Case strFunction.StartsWith("2") Or strFunction.StartsWith("7")


                            ' Invoice enquiry
                            If fFMASalesInvEnquiry Is Nothing Then
                                ' The enquiry form is cached and replaced only when it has been
                                ' disposed. Prefix "7" opens it with EditInvHeader True and prefix
                                ' "2" with False, and the value is set again on every call.
                                fFMASalesInvEnquiry = New frmSalesInvEnquiry
                            End If

                            ' 20180524 BUG 23978
                            If fFMASalesInvEnquiry.IsDisposed Then fFMASalesInvEnquiry = new frmSalesInvEnquiry

                            '20050926 Fault 9946
                            ' Equate stored variable value for editing invoice header
                            If strFunction.StartsWith("7") Then
                                fFMASalesInvEnquiry.EditInvHeader = True
                            Else
                                fFMASalesInvEnquiry.EditInvHeader = False
                            End If

                            '*********************************************************
                            ' 20090427    Fault 12582
                            ' Problem with detecting if a form has been closed on a 
                            ' different thread
                            '*********************************************************
                            ShowForm(fFMASalesInvEnquiry, strFunction)
                            '*********************************************************
                            ' 20090427    Fault 12582
                            '*********************************************************

                        Case strFunction.StartsWith("3")

                            ' Narrative enquiry and amendment
                            If fFMASalesInvNarratives Is Nothing Then fFMASalesInvNarratives = New frmSalesInvNarratives

                            '*********************************************************
                            ' 20090427    Fault 12582
                            ' Problem with detecting if a form has been closed on a 
                            ' different thread
                            '*********************************************************
                            ShowForm(fFMASalesInvNarratives, strFunction)
                            '*********************************************************
                            ' 20090427    Fault 12582
                            '*********************************************************

                        Case strFunction.StartsWith("4")

                            ' Parameters
                            If fFMASalesInvParameters Is Nothing Then fFMASalesInvParameters = New frmSalesInvControls

                            '*********************************************************
                            ' 20090427    Fault 12582
                            ' Problem with detecting if a form has been closed on a 
                            ' different thread
                            '*********************************************************
                            ShowForm(fFMASalesInvParameters, strFunction)
                            '*********************************************************
                            ' 20090427    Fault 12582
                            '*********************************************************

                        Case strFunction.StartsWith("5")

                            ' RV Register maintenance
                            If fFMASalesInvRVEnquiry Is Nothing Then
                                ' Prefixes "5" and "6" use separate cached instances of the same
                                ' maintenance form class. Maintenance passes " " as the third
                                ' ShowForm argument.
                                fFMASalesInvRVEnquiry = New frmSalesInvRVMaintenance
                            End If
                            ShowForm(fFMASalesInvRVEnquiry, strFunction, " ")

                        Case strFunction.StartsWith("6")

                            ' RV Register cancellation
                            If fFMASalesInvRVCancellation Is Nothing Then
                                ' The cancellation instance is kept apart from the maintenance one
                                ' and opened with "C", so both screens can be open at once.
                                fFMASalesInvRVCancellation = New frmSalesInvRVMaintenance
                            End If
                            ShowForm(fFMASalesInvRVCancellation, strFunction, "C")

                    End Select
                Else
                    ' Disallow functions other than controls until this exists
                    MsgBoxTJ(LGS("litFMASalesInvoicing_Name", "FMA Sales Invoicing") & " " & LGS("msgInvControlParamsNotDefined", "Control Parameters have not been defined for this Company."), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                End If

            Case strFunction.Equals("USERSFMA") Or strFunction.Equals("USERSALL")
                ' FMA Users enquiry screen
                If fFMAUsers Is Nothing Then
                    ' Both user codes share one form. Its caption is reset from the shared menu
                    ' text on every call, and it is brought to the front before Show.
                    fFMAUsers = New frmFMAUsers
                End If
                fFMAUsers.Text = mstrFMAMenuText
                fFMAUsers.BringToFront()
                fFMAUsers.Show()

            Case Else
                ' hlp stays Nothing for an unknown code, a refused company check or a failed FENNOFEN
                ' user; in those cases nothing opens and a waiting host receives "1". init picks
                ' the window: 0 for the default container, 2 for the second container, 3 for the
                ' FENNOFEN form.
                Dim hlp As clsHelp = Nothing
                Dim init As Integer = 0
                Select Case strFunction.TrimEnd()
                    Case "BWOPUNE"

                        '20110913 12528    Store the company number that staring ProductionWindow is inherited from with Term BWOPUNE
                        '                  If an attempt to run this by a different FMA Company, then alert the user and do not start Productionwindow.

                        If OKToOpenFunctionInCurrentCompany(strFunction) Then

                            ' The BWOPUNE help is created only after the company check passes; on
                            ' refusal hlp stays Nothing and no window opens.
                            If hlpBWOPUNE Is Nothing Then
                                hlpBWOPUNE = New clsHelp(mstrHelpEXEPath, _
                                    mstrHelpPath & strFunction, _
                                    LGS("litUnapprovedInvoiceVouchers", "Unapproved Invoice Vouchers") & " " & LGS("litHelpFormSuffix", "Help"), _
                                    LGS("litSearchHelp", "Search Help"), _
                                    mstrHelpLanguage)
                            End If
                            hlp = hlpBWOPUNE
                        Else
                            MsgBoxTJ(LGS("msgAppNotAvailableInAnotherCompany", "%1 is not available in another Company whilst it remains open in %2.", , LGS("litUnapprovedInvoiceVouchers", "Unapproved Invoice Vouchers"), GetFMACompanyForFMAFunction("BWOPUNE").TrimEnd & " " & GetFMACompanyName(GetFMACompanyForFMAFunction("BWOPUNE")).TrimEnd) & vbNewLine & vbNewLine & LGS("msgCloseOpenWindows", "Please close any open windows before switching to a new Company."), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        End If

                    Case "FAMAST"
                        If hlpFAMAST Is Nothing Then
                            hlpFAMAST = New clsHelp(mstrHelpEXEPath, _
                                mstrHelpPath & strFunction, _
                                LGS("LitFMAFixedAssets", "FMA Fixed Assets") & " " & LGS("litHelpFormSuffix", "Help"), _
                                LGS("litSearchHelp", "Search Help"), _
                                mstrHelpLanguage)
                        End If
                        hlp = hlpFAMAST

                    Case "FAMASTF"
                        If hlpFAMASTF Is Nothing Then
                            hlpFAMASTF = New clsHelp(mstrHelpEXEPath, _
                                mstrHelpPath & strFunction, _
                                "FMA Fixed Assets Flex Data " & LGS("litHelpFormSuffix", "Help"), _
                                LGS("litSearchHelp", "Search Help"), _
                                mstrHelpLanguage)
                        End If
                        hlp = hlpFAMASTF
                    Case "FAMASTS"
                        If hlpFAMASTS Is Nothing Then
                            hlpFAMASTS = New clsHelp(mstrHelpEXEPath, _
                                mstrHelpPath & strFunction, _
                                LGS("litFMAFixedAssetImport", "FMA Import Fixed Assets Master Data") & " " & LGS("litHelpFormSuffix", "Help"), _
                                LGS("litSearchHelp", "Search Help"), _
                                mstrHelpLanguage)
                        End If
                        hlp = hlpFAMASTS

                    Case "ACMAST"
                        If hlpACMAST Is Nothing Then
                            hlpACMAST = New clsHelp(mstrHelpEXEPath, _
                                mstrHelpPath & strFunction, _
                                "FMA Account Master " & LGS("litHelpFormSuffix", "Help"), _
                                LGS("litSearchHelp", "Search Help"), _
                                mstrHelpLanguage)
                        End If
                        hlp = hlpACMAST

                        ' ACMAST also prepares the ACCNOTES help, while the window itself is
                        ' opened with the ACMAST help.
                        If hlpACCNOTES Is Nothing Then
                            hlpACCNOTES = New clsHelp(mstrHelpEXEPath, _
                                mstrHelpPath & "ACCNOTES", _
                                "FMA Account Notes " & LGS("litHelpFormSuffix", "Help"), _
                                LGS("litSearchHelp", "Search Help"), _
                                mstrHelpLanguage)
                        End If

                    Case "ANMAST"
                        If hlpANMAST Is Nothing Then
                            hlpANMAST = New clsHelp(mstrHelpEXEPath, _
                                mstrHelpPath & strFunction, _
                                "FMA Analysis Codes " & LGS("litHelpFormSuffix", "Help"), _
                                LGS("litSearchHelp", "Search Help"), _
                                mstrHelpLanguage)
                        End If
                        hlp = hlpANMAST
                    Case "LGMAST"
                        If hlpLGMAST Is Nothing Then
                            hlpLGMAST = New clsHelp(mstrHelpEXEPath, _
                                mstrHelpPath & strFunction, _
                                "FMA Master Data Amendments " & LGS("litHelpFormSuffix", "Help"), _
                                LGS("litSearchHelp", "Search Help"), _
                                mstrHelpLanguage)
                        End If
                        hlp = hlpLGMAST
                    Case "ACCNOTES"
                        If hlpACCNOTES Is Nothing Then
                            hlpACCNOTES = New clsHelp(mstrHelpEXEPath, _
                                mstrHelpPath & strFunction, _
                                "FMA Account Notes " & LGS("litHelpFormSuffix", "Help"), _
                                LGS("litSearchHelp", "Search Help"), _
                                mstrHelpLanguage)
                        End If
                        hlp = hlpACCNOTES
                    Case "GRENQ"
                        If hlpGRENQ Is Nothing Then
                            hlpGRENQ = New clsHelp(mstrHelpEXEPath, _
                                mstrHelpPath & strFunction, _
                                "GRN Enquiry " & LGS("litHelpFormSuffix", "Help"), _
                                LGS("litSearchHelp", "Search Help"), _
                                mstrHelpLanguage)
                        End If
                        ' GRENQ uses the same help pattern but sets init to 2, so it opens in the
                        ' second container instead of the default one.
                        hlp = hlpGRENQ

                        ' We have to know whether this is going in the standard
                        ' FMA Function Window or the new container.
                        init = 2

                    Case "FENNOFEN"
                        If hlpFENNOFEN Is Nothing Then
                            hlpFENNOFEN = New clsHelp(mstrHelpEXEPath, _
                                mstrHelpPath & strFunction, _
                                "FENNOFEN " & LGS("litHelpFormSuffix", "Help"), _
                                LGS("litSearchHelp", "Search Help"), _
                                mstrHelpLanguage)
                        End If
                        hlp = hlpFENNOFEN

                        init = 3

                        ' The FENNOFEN user is built once per session from the current user's company
                        ' number, name and language. If SetUser fails, the user, the help and init
                        ' are reset so nothing opens, and the next FENNOFEN command tries again. An
                        ' existing user is not rebuilt when the company changes.
                        If FennofenUser Is Nothing Then
                            FennofenUser = New clsFennofenUser
                            With gApp.CurrentFMAUser
                                FennofenUser.SetCompany(.Company.Number, .Company.Name)
                                FennofenUser.SetLanguage(.Company.Language)
                                If Not FennofenUser.SetUser(.UserId, CStr(.RealName), "") Then
                                    FennofenUser = Nothing
                                    hlp = Nothing
                                    init = -1
                                End If
                            End With
                        End If
                    Case "CURRIMP" '20081008    Fault 13300 New Function
                        If hlpCURRIMP Is Nothing Then
                            hlpCURRIMP = New clsHelp(mstrHelpEXEPath, _
                                mstrHelpPath & strFunction, _
                                "Import Currency Rates " & LGS("litHelpFormSuffix", "Help"), _
                                LGS("litSearchHelp", "Search Help"), _
                                mstrHelpLanguage)
                        End If
                        hlp = hlpCURRIMP
                        ' End of Fault 13300
                End Select

                ' A program window is opened only when a help object was chosen above; the help is
                ' passed to the window along with the menu texts and the company.
                If Not hlp Is Nothing Then

                    Select Case init

                        Case 0
                            ' ***** Default fMax *************************
                            If fContainer Is Nothing Then
                                fContainer = New frmContainer
                                fContainer.Show()
                            Else
                                If fContainer.WindowState = FormWindowState.Minimized Then
                                    fContainer.WindowState = FormWindowState.Normal
                                End If
                            End If

                            If Not fContainer Is Nothing Then
                                'Changed 2/5/04 to launch standard FMA Functions in their own windows
                                fContainer.BringToFront()
                                Application.DoEvents()
                                ' The field is tested again after DoEvents, because pending
                                ' messages handled there run other code before OpenProgram is
                                ' called.
                                If Not fContainer Is Nothing Then
                                    If fContainer.OpenProgram(strFunction, strExtraInfo, mstrFMAMenuText, mstrFMAMenuNumber, mstrFMAMenuParentText, gApp.CurrentFMAUser.Company, hlp) Then
                                        Application.DoEvents()
                                    End If
                                End If
                            End If


                        Case 2
                            ' ***** Windows Explorer Style ***************
                            If fContainer2 Is Nothing Then
                                fContainer2 = New frmContainer2
                                fContainer2.Show()
                            Else
                                If fContainer2.WindowState = FormWindowState.Minimized Then
                                    fContainer2.WindowState = FormWindowState.Normal
                                End If
                            End If
                            If Not fContainer2 Is Nothing Then
                                fContainer2.BringToFront()
                                Application.DoEvents()
                                If Not fContainer2 Is Nothing Then
                                    If fContainer2.OpenProgram(strFunction, strExtraInfo, mstrFMAMenuText, mstrFMAMenuNumber, mstrFMAMenuParentText, gApp.CurrentFMAUser.Company, hlp) Then
                                        Application.DoEvents()
                                    End If
                                End If
                            End If

                        Case 3
                            ' ***** FENNOFEN *********************************
                            If fFMAFennofen Is Nothing Then
                                fFMAFennofen = New frmFMAFennofen
                                fFMAFennofen.Show()
                            Else
                                If fFMAFennofen.WindowState = FormWindowState.Minimized Then
                                    fFMAFennofen.WindowState = FormWindowState.Maximized
                                End If
                            End If
                            If Not fFMAFennofen Is Nothing Then
                                fFMAFennofen.BringToFront()
                                Application.DoEvents()
                                If Not fFMAFennofen Is Nothing Then
                                    If fFMAFennofen.SetParameters(strFunction, strExtraInfo, mstrFMAMenuText, mstrFMAMenuNumber, mstrFMAMenuParentText, gApp.CurrentFMAUser.Company, hlp) Then
                                        Application.DoEvents()
                                    End If
                                End If
                            End If

                    End Select

                    End If

        End Select

' Every branch falls out of the Select to this label; errors go straight to Communicate_Error and
' skip it.
Communicate_Send:
        ' An empty ReturnMsg becomes "1", so every branch that sets no reply reports success.
        If Err.Number = 0 And Len(ReturnMsg) = 0 Then
            ReturnMsg = "1"
        End If
        ' A reply is returned only when the host asked for one and the branch did not suppress it.
        If ResponseReqd = True And SendResponse = True Then
            If Len(ReturnMsg) = 0 Then
                ReturnMsg = "0"
            End If
            Communicate = ReturnMsg
            Exit Function
        End If

        ' When no reply is requested, or the branch suppressed it, the caller receives an empty
        ' string.
        Return ""

Communicate_Error:

        ' Any runtime error in the branches lands here. The user sees the function code and the
        ' error description, and mblnFailedToInitialise is set. Communicate is not assigned on
        ' this path, so the caller receives Nothing rather than a reply code.
        MsgBoxTJ("An error occurred while communicating with the FMA Apps module " & strFunction & "." & vbNewLine & vbNewLine & Err.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        mblnFailedToInitialise = True

    End Function


End Class
