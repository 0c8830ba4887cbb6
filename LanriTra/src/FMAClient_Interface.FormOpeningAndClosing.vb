Partial Public Class FMAClient_Interface

    ''' <summary>
    ''' The form is late bound (Object), so FormOpen and FMAMenuNumber resolve at run time; ByRef
    ''' lets the caller's variable receive the same instance.
    ''' </summary>
    Private Sub ShowForm(ByRef fAcutal As Object, ByRef ProgramName As String, Optional ByVal ProgramParams As String = "", Optional ByVal ProgramSuffix As String = "", Optional ByVal ForceStartLog As Boolean = False, Optional ByVal DoNotLogStart As Boolean = False)

        With fAcutal
            If Not .Visible Then

                If Not DoNotLogStart Then
                    ' A start is logged only when forced or when no other window of this function
                    ' is open, so a second window of the same function adds no second start entry.
                    If ForceStartLog OrElse Not FMAFunctionHasOpenForms(ProgramName) Then
                        AddToEventsLog(gApp.SessionNumber, mstrFMAUserID, "APPS", EventsRecType.ertFunctionStartOrEnd, ProgramName & ProgramSuffix, EventsStartEnd.eseStart, mstrFMAMenuNumber)
                    End If
                End If
                ' Tags the window with company number plus program name; for example, company 12
                ' with "EVENTLOG" gives "12EVENTLOG".
                .AccessibleDescription = gApp.CurrentFMAUser.Company.Number.ToString & ProgramName
                If Not String.IsNullOrEmpty(mstrFMAMenuText) Then .Text = mstrFMAMenuText
                ' Not every form has FMAMenuNumber, and a late-bound call to a missing property
                ' would fail, so reflection checks for it first; an existing value is never
                ' overwritten.
                If .GetType().GetProperty("FMAMenuNumber") IsNot Nothing Then
                    If .FMAMenuNumber.Length = 0 Then .FMAMenuNumber = mstrFMAMenuNumber.Replace("000", "")
                End If
                If ProgramParams.Length > 0 Then

                    ' With parameters, the form's FormOpen decides whether it can open; on False
                    ' the window is closed without being shown, although its start may already be
                    ' logged.
                    If Not .FormOpen(ProgramParams) Then
                        .Close()
                    Else
                        .Show()
                    End If
                Else

                    .Show()
                End If

            Else
                ' An already visible window is only focused, with no logging and no reapplied
                ' settings.
                .Focus()
            End If
        End With
    End Sub
    ''' <summary>
    ''' Production debtor statements hosted Window thread
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub StartDocumentGeneration()
        ' Opens the statements run window and keeps this method running until that window is
        ' disposed; the shared flags are the only way other code steers it meanwhile.
        Dim fDebStatmentsControl = New frmDebtorStatementsRun

        AddToEventsLog(gApp.SessionNumber, mstrFMAUserID, "APPS", EventsRecType.ertFunctionStartOrEnd, "DEBSTATE-RUN", EventsStartEnd.eseStart, mstrFMAMenuNumber)
        fDebStatmentsControl.AccessibleDescription = gApp.CurrentFMAUser.Company.Number.ToString & "DEBSTATE"
        fDebStatmentsControl.FMAMenuNumber = mstrFMAMenuNumber.Replace("000", "")
        ProdDocsFormCaption = fDebStatmentsControl.Text
        fDebStatmentsControl.Name = "StatementGenerationThread"
        fDebStatmentsControl.Show()
        ProdDocsLoading = False
        ProdDocsFormCaption = fDebStatmentsControl.Text
        ProdDocsCompany = gApp.CurrentFMAUser.Company.Number.ToString
        ' Pumps window messages with DoEvents every 50 ms; the window's own events run inside this
        ' loop, and the shared flags are checked on each pass.
        Do Until fDebStatmentsControl.IsDisposed
            System.Windows.Forms.Application.DoEvents()
            System.Threading.Thread.Sleep(50)
            If FMAClient_Interface.FocusStatementsRun Then
                fDebStatmentsControl.Activate()
                FMAClient_Interface.FocusStatementsRun = False
            End If
            If ProdDocsCloseForm Then
                fDebStatmentsControl.Close()
                System.Windows.Forms.Application.DoEvents()
            End If
            If GeneratingDocuments Then
                AddToEventsLog(gApp.SessionNumber, mstrFMAUserID, "APPS", EventsRecType.ertFunctionStartOrEnd, "DEBSTATE-RUN Generate documents - Switch to Lowest Priority", EventsStartEnd.eseOther, "000")
                System.Threading.Thread.CurrentThread.Priority = Threading.ThreadPriority.Lowest
                GeneratingDocuments = False
            End If
        Loop
        ' ProdDocsClosed and the cleared company tell other code that the run has ended.
        ProdDocsClosed = True
        ProdDocsCompany = ""
        ' Failures while logging the end or closing help are only traced, so they never escape
        ' this method.
        Try

            AddToEventsLog(gApp.SessionNumber, mstrFMAUserID, "APPS", EventsRecType.ertFunctionStartOrEnd, "DEBSTATE-RUN", EventsStartEnd.eseEnd, mstrFMAMenuNumber)
            ' Help is closed only when no other DEBSTATE window remains open.
            If Not FMAFunctionHasOpenForms("DEBSTATE") Then
                hlpDEBSTATE.DisplayHelp(hlpDEBSTATE.TJHelpArguments("CloseHelp", Nothing, False), False)
            End If
        Catch ex As Exception
            gApp.TraceToFMAC("FMA Apps Error", ex.Message)
        End Try
    End Sub
    Public Sub Test_Communicate(Optional ByVal Parameters As String = "")
        Dim ftst As New frmFMATest
        ftst.FMAInterface = Me
        ' Application.Run starts a message loop for the test form and blocks until that form
        ' closes.
        System.Windows.Forms.Application.Run(ftst)
    End Sub

    ''' <summary>
    ''' Parameters is fixed width: characters 1-3 are the company, 4-6 the asset ledger, 7-15 the
    ''' allowed subledgers and the rest a default search string; for example "012FA1D        ACME"
    ''' gives company "012", ledger "FA1", subledgers "D" and default "ACME".
    ''' </summary>
    Private Sub LoadSearch(ByRef fFMASearch As frmFMASearch, ByVal SearchMode As String,
                           ByVal SearchType As String,
                           ByVal Parameters As String)
        Dim Company As String = ""
        Dim AssetLedger As String = ""
        Dim SubLedgersAllowed As String = ""
        Dim SearchDefault As String = ""
        Dim bTypeChange As Boolean = False
        ' Get the extra parameters.
        Company = Mid(Parameters, 1, 3).Trim()
        ' A blank company falls back to the current user's company.
        If Company.Length = 0 Then
            Company = gApp.CurrentFMAUser.Company.Number
        End If
        ' SearchMode arrives as a string and is converted for this test; only mode 0 reads the
        ' ledger, subledger and default fields, so other modes leave them empty.
        If SearchMode = 0 Then
            AssetLedger = Mid(Parameters, 4, 3).Trim()
            SubLedgersAllowed = Mid(Parameters, 7, 9).Trim()
            Parameters = RTrim(Parameters)
            If Len(Parameters) > 15 Then
                SearchDefault = Right(Parameters, Len(Parameters) - 15)
            End If
        End If
        ' ByRef lets the caller's field keep the reused or newly created search form.
        If fFMASearch Is Nothing OrElse fFMASearch.IsDisposed Then
            fFMASearch = New frmFMASearch
            bTypeChange = True
        Else
            ' The open form is kept only when type, company and, where they apply, asset ledger or
            ' allowed subledgers all match; otherwise it is disposed and replaced.
            If CStr(fFMASearch.SearchType) <> SearchType Or _
                fFMASearch.Company <> Company Or _
                (fFMASearch.SearchType = SearchTypes.SEARCH_TYPE_FIXEDASSETCODE9 And _
                fFMASearch.AssetLedger <> AssetLedger) Or _
                (SearchTypeIsSubledger(fFMASearch.SearchType) And _
                fFMASearch.SubLedgersAllowed <> SubLedgersAllowed) Then
                ' Ensure that the right search form is shown.
                fFMASearch.Dispose()
                fFMASearch = New frmFMASearch
                bTypeChange = True
            End If
        End If

        With fFMASearch
            .SearchMode = CInt(SearchMode)
            .Company = Company
            .AssetLedger = AssetLedger
            .SubLedgersAllowed = SubLedgersAllowed
            ' A default search string is entered and searched at once.
            If SearchDefault.Length > 0 Then
                .ucFMASearch.SearchString = SearchDefault
                .ucFMASearch.AutoSearchNow = True
            End If
            ' SearchType is set only on a new form, because a kept form already has the matching
            ' type.
            If bTypeChange Then
                .SearchType = CInt(SearchType)
            End If
            .IsCalledFromFMA = True
            .SetFMAColour()
            ' Mode 0 marks the form modal, but it is still opened with Show, not ShowDialog.
            If SearchMode = 0 Then .IsModal = True
            If Not .Visible Then
                If SearchMode = 0 Then .IsModal = True : .Show() Else Call .Show()
                ' The start entry is written only when the form is newly shown, not when an open
                ' one is refocused.
                AddToEventsLog(gApp.SessionNumber, mstrFMAUserID, "APPS", EventsRecType.ertFunctionStartOrEnd, "FMASearch Type=" & CInt(.SearchType) & " Mode=" & CInt(.SearchMode), EventsStartEnd.eseStart, "000")
            Else
                .Focus()
            End If
        End With
    End Sub
    ''' <summary>
    ''' True for the three subledger search types; any other type falls through and returns the
    ''' default False.
    ''' </summary>
    Private Function SearchTypeIsSubledger(ByVal SearchType As SearchTypes) As Boolean
        If SearchType = SearchTypes.SEARCH_TYPE_SUBLEDGERACCOUNT Or _
                SearchType = SearchTypes.SEARCH_TYPE_SUBLEDGER_CREDITORS Or _
                SearchType = SearchTypes.SEARCH_TYPE_SUBLEDGER_DEBTORS Then
            Return True
        End If
    End Function
    ''' <summary>
    ''' One handler serves all seven search form fields; it logs the end with the type and mode the
    ''' form reports and closes search help.
    ''' </summary>
    Private Sub fFMASearch_LogEnd(ByVal SearchMode As String, SearchType As String) Handles fFMASearch_0.LogEnd, fFMASearch_1.LogEnd, fFMASearch_2.LogEnd, fFMASearch_3.LogEnd, fFMASearch_4.LogEnd, fFMASearch_5.LogEnd, fFMASearch_6.LogEnd
        AddToEventsLog(gApp.SessionNumber, mstrFMAUserID, "APPS", EventsRecType.ertFunctionStartOrEnd, "FMASearch Type=" & SearchType & " Mode=" & SearchMode, EventsStartEnd.eseEnd, "000")
        hlpSEARCH.DisplayHelp(hlpSEARCH.TJHelpArguments("CloseHelp", Nothing, False), False)
    End Sub
    Private Sub fControl_Disposed(sender As Object, e As EventArgs) Handles fControl.Disposed
        ' Clearing the field makes the next open create a fresh form instead of touching a
        ' disposed one.
        fControl = Nothing
        If Not FMAFunctionHasOpenForms("DEBSTATE") Then
            hlpDEBSTATE.DisplayHelp(hlpDEBSTATE.TJHelpArguments("CloseHelp", Nothing, False), False)
        End If
        AddToEventsLog(gApp.SessionNumber, mstrFMAUserID, "APPS", EventsRecType.ertFunctionStartOrEnd, "DEBSTATE-CONTROLS", EventsStartEnd.eseEnd, "000")
    End Sub
    Private Sub fReminder_Disposed(sender As Object, e As EventArgs) Handles fReminder.Disposed
        ' Selection and controls windows share the REMINDER help, so it closes only when neither
        ' remains open.
        fReminder = Nothing
        If Not FMAFunctionHasOpenForms("REMINDER") Then
            hlpREMINDER.DisplayHelp(hlpREMINDER.TJHelpArguments("CloseHelp", Nothing, False), False)
        End If
        AddToEventsLog(gApp.SessionNumber, mstrFMAUserID, "APPS", EventsRecType.ertFunctionStartOrEnd, "REMINDER", EventsStartEnd.eseEnd, "000")
    End Sub
    Private Sub fReminderControls_Disposed(sender As Object, e As EventArgs) Handles fReminderControls.Disposed
        fReminderControls = Nothing
        If Not FMAFunctionHasOpenForms("REMINDER") Then
            hlpREMINDER.DisplayHelp(hlpREMINDER.TJHelpArguments("CloseHelp", Nothing, False), False)
        End If
        AddToEventsLog(gApp.SessionNumber, mstrFMAUserID, "APPS", EventsRecType.ertFunctionStartOrEnd, "REMINDER-CONTROLS", EventsStartEnd.eseEnd, "000")
    End Sub
    Private Sub fFMAEventsEnq_Disposed(sender As Object, e As EventArgs) Handles fFMAEventsEnq.Disposed
        fFMAEventsEnq = Nothing
        If Not FMAFunctionHasOpenForms("EVENTLOG") Then
            hlpEVENTLOG.DisplayHelp(hlpEVENTLOG.TJHelpArguments("CloseHelp", Nothing, False), False)
        End If
        AddToEventsLog(gApp.SessionNumber, mstrFMAUserID, "APPS", EventsRecType.ertFunctionStartOrEnd, "EVENTLOG", EventsStartEnd.eseEnd, "000")
    End Sub

    Private Sub fFMAYearlyTransactionReport_Disposed(sender As Object, e As EventArgs) Handles fFMAYearlyTransactionReport.Disposed
        fFMAYearlyTransactionReport = Nothing
        ' Help is closed and the end logged on every disposal, without checking for other open
        ' windows.
        hlpFRTRANS.DisplayHelp(hlpFRTRANS.TJHelpArguments("CloseHelp", Nothing, False), False)
        AddToEventsLog(gApp.SessionNumber, mstrFMAUserID, "APPS", EventsRecType.ertFunctionStartOrEnd, "FRTRANS", EventsStartEnd.eseEnd, "000")
    End Sub


    ''' <summary>
    ''' The import screens only clear their fields; no end entry is logged and no help is closed.
    ''' </summary>
    Public Sub fFMASalesInvImport_Disposed(sender As Object, e As EventArgs) Handles fFMASalesInvImport.Disposed
        fFMASalesInvImport = Nothing
    End Sub
    Private Sub fFMASalesInvImpCorrections_Disposed(sender As Object, e As EventArgs) Handles fFMASalesInvImpCorrections.Disposed
        fFMASalesInvImpCorrections = Nothing
    End Sub
    Private Sub fGRNMatching_Disposed(sender As Object, e As EventArgs) Handles fGRNMatching.Disposed
        fGRNMatching = Nothing
        hlpGRNMATCH.DisplayHelp(hlpGRNMATCH.TJHelpArguments("CloseHelp", Nothing, False), False)
        AddToEventsLog(gApp.SessionNumber, mstrFMAUserID, "APPS", EventsRecType.ertFunctionStartOrEnd, "GRNMATCH", EventsStartEnd.eseEnd, "000")
    End Sub
    Private Sub fInvPDFInvoiceSelection_Disposed(sender As Object, e As EventArgs) Handles fInvPDFInvoiceSelection.Disposed
        fInvPDFInvoiceSelection = Nothing
        ' Three screens share the PINVA function, so help is closed and the end logged only when
        ' the last of them closes, matching the single start entry ShowForm writes.
        If Not FMAFunctionHasOpenForms("PINVA") Then
            hlpPINVA.DisplayHelp(hlpPINVA.TJHelpArguments("CloseHelp", Nothing, False), False)
            AddToEventsLog(gApp.SessionNumber, mstrFMAUserID, "APPS", EventsRecType.ertFunctionStartOrEnd, "PINVA", EventsStartEnd.eseEnd, "000")
        End If
    End Sub
    Private Sub fInvUserManagement_Disposed(sender As Object, e As EventArgs) Handles fInvUserManagement.Disposed
        fInvUserManagement = Nothing
        If Not FMAFunctionHasOpenForms("PINVA") Then
            hlpPINVA.DisplayHelp(hlpPINVA.TJHelpArguments("CloseHelp", Nothing, False), False)
            AddToEventsLog(gApp.SessionNumber, mstrFMAUserID, "APPS", EventsRecType.ertFunctionStartOrEnd, "PINVA", EventsStartEnd.eseEnd, "000")
        End If
    End Sub
    Private Sub ucpdfsInvPDFInvoiceSelection_Disposed(sender As Object, e As EventArgs) Handles ucpdfsInvPDFInvoiceSelection.Disposed
        ucpdfsInvPDFInvoiceSelection = Nothing
        If Not FMAFunctionHasOpenForms("PINVA") Then
            hlpPINVA.DisplayHelp(hlpPINVA.TJHelpArguments("CloseHelp", Nothing, False), False)
            AddToEventsLog(gApp.SessionNumber, mstrFMAUserID, "APPS", EventsRecType.ertFunctionStartOrEnd, "PINVA", EventsStartEnd.eseEnd, "000")
        End If
    End Sub
End Class
