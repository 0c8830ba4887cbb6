Option Explicit On

Imports System.Threading
Imports ValmeLin.clsEmail

Public Class ucDbtrStmtPreview
    ''' <summary>
    ''' Registry location under the current user where btnPDF_Click remembers the folder of the last
    ''' saved PDF, so the next save dialog opens there.
    ''' </summary>
    Private Const Registry_Key As String = "HKEY_CURRENT_USER\SOFTWARE\TJ Systems\FMA Apps\DbtrStmt\Preview"

    ''' <summary>
    ''' ViewOnly shows one statement with an End Preview button; PreviewToPrint adds the OK button
    ''' that runs RunStatements over every selected account.
    ''' </summary>
    Public Enum StatementPreviewMode
        ViewOnly
        PreviewToPrint
    End Enum

    ''' <summary>
    ''' Raised with True only from the close button; printing, emailing or saving a PDF raise it
    ''' with False, so the host can tell a cancel from a finished run.
    ''' </summary>
    Public Event UserClose(ByVal UserCancelled As Boolean)

    ''' <summary>
    ''' Read by SetStatusLabels and PreviewDebtorStatements, so it must be set before
    ''' PreviewDebtorStatements is called.
    ''' </summary>
    Private mPreviewMode As StatementPreviewMode = StatementPreviewMode.ViewOnly
    ''' <summary>
    ''' When True, accounts whose EMAIL contains an '@' are emailed as PDFs and only the rest are
    ''' printed; when False, every account is printed.
    ''' </summary>
    Private mblnAllowDocumentsToBeEmailed As Boolean = False
    ''' <summary>
    ''' Filled by PreviewDebtorStatements and reused by RunStatements and btnPDF_Click; RowFilter is
    ''' switched between the email and non-email subsets, so each caller sets or clears it first.
    ''' </summary>
    Private mdvAccounts As DataView
    ''' <summary>
    ''' Only the as-at date is read again later, to name the emailed PDF attachment.
    ''' </summary>
    Private mdatAsAtDate As Date = #1/1/1900#
    Private mblnPrintLetterheads As Boolean = True
    Private mstrOverdueMarker As String = ""
    Private mblnPrintOdueSumry As Boolean = True
    Private mblnPrintOdueSmryInHC As Boolean = True
    Private mblnHidePrintedOnDate As Boolean = False
    Private mblnHideAsAtDate As Boolean = False
    Private mstrHeaderText As String = ""
    ''' <summary>
    ''' Stays Nothing until the property setter runs, and RunStatements calls Replace on it, so
    ''' EmailSubject must be assigned before statements are emailed.
    ''' </summary>
    Private mstrEmailSubject As String
    Private mstrEmailMessage As String
    ''' <summary>
    ''' True until the first successful body load; only the ViewOnly path passes it on, and
    ''' afterwards it stays False for this control.
    ''' </summary>
    Private mblnFirstView As Boolean = True

    ''' <summary>
    ''' One enhancer serves both the preview report and the separate report instances built in
    ''' RunStatements.
    ''' </summary>
    Private ReportEnhancer As New clsReportEnhancer

    ''' <summary>
    ''' Aliases of the designer's status labels, assigned in the constructor and used by all later
    ''' text updates.
    ''' </summary>
    Friend tsslEmailed As ToolStripStatusLabel
    Friend tsslPrinted As ToolStripStatusLabel
    Friend tsslSummary As ToolStripStatusLabel

    Public Sub New()
        MyBase.New()

        'this call is required by the windows form designer.
        InitializeComponent()

        'add any initialization after the initializecomponent() call
        tsslEmailed = tsslblEmailedSummary
        tsslPrinted = tsslblPrintedSummary
        tsslSummary = tsslblAccountSummary
    End Sub

    ''' <summary>
    ''' Called from the PreviewMode and AllowDocumentsToBeEmailed setters. The e-mailed count shows
    ''' only when printing with email allowed, the printed count only when printing, and the plain
    ''' total only in ViewOnly mode. Each LGS call gets a key and its default English text.
    ''' </summary>
    Private Sub SetStatusLabels()
        tsslEmailed.Visible = (mPreviewMode <> StatementPreviewMode.ViewOnly) And mblnAllowDocumentsToBeEmailed
        tsslPrinted.Visible = (mPreviewMode <> StatementPreviewMode.ViewOnly)
        tsslSummary.Visible = (mPreviewMode = StatementPreviewMode.ViewOnly)

        btnOK.Visible = (mPreviewMode <> StatementPreviewMode.ViewOnly)

        If mPreviewMode = StatementPreviewMode.ViewOnly Then
            btnClose.Text = LGS("cmdEndPreview", "End Preview")
        Else
            btnClose.Text = LGS("cmdCancel", "Cancel")
        End If

        ' This resets btnOK to OK. Setting PreviewMode or AllowDocumentsToBeEmailed after
        ' PreviewDebtorStatements would overwrite the Send or Print caption chosen there.
        btnOK.Text = LGS("cmdOK", "OK")
        ' Replaces the caption set in the designer.
        btnPDF.Text = LGS("cmdSaveAsPDF", "Save as PDF")
    End Sub

    Public Property PreviewMode() As StatementPreviewMode
        Get
            Return mPreviewMode
        End Get
        Set(ByVal Value As StatementPreviewMode)
            mPreviewMode = Value
            SetStatusLabels()
        End Set
    End Property

    Public Property AllowDocumentsToBeEmailed() As Boolean
        Get
            Return mblnAllowDocumentsToBeEmailed
        End Get
        Set(ByVal blnNewValue As Boolean)
            mblnAllowDocumentsToBeEmailed = blnNewValue
            SetStatusLabels()
        End Set
    End Property

    Public Property EmailSubject() As String
        Get
            Return mstrEmailSubject
        End Get
        Set(ByVal strNewValue As String)
            ' A Nothing value is stored as an empty string, so later string calls on the subject
            ' work once it has been set.
            If strNewValue Is Nothing Then strNewValue = ""
            mstrEmailSubject = strNewValue
        End Set
    End Property

    Public Property EmailMessage() As String
        Get
            Return mstrEmailMessage
        End Get
        Set(ByVal strNewValue As String)
            If strNewValue Is Nothing Then strNewValue = ""
            mstrEmailMessage = strNewValue
        End Set
    End Property

    ''' <summary>
    ''' Has no field of its own; the button's visibility is the stored value.
    ''' </summary>
    Public Property AllowPDF() As Boolean
        Get
            Return btnPDF.Visible
        End Get
        Set(ByVal blnNewValue As Boolean)
            btnPDF.Visible = blnNewValue
        End Set
    End Property

    ''' <summary>
    ''' Company code of this control. Without a parent form it is looked up for the DEBSTATE
    ''' function; otherwise it is the first three characters of the parent form's
    ''' AccessibleDescription.
    ''' </summary>
    Friend ReadOnly Property FMACompany() As String
        Get
            If Me.ParentForm Is Nothing Then
                Return FMAClient_Interface.GetFMACompanyForFMAFunction("DEBSTATE")
            Else
                Return Me.ParentForm.AccessibleDescription.Substring(0, 3)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns the number of qualifying accounts. It returns 0 when none qualify or access to the
    ''' statement body is denied. The preview control shows only the first account's statement in
    ''' account-key order.
    ''' </summary>
    Public Function PreviewDebtorStatements(ByRef strCompany As String, _
                                            Optional ByRef strCreditType As String = "", _
                                            Optional ByRef strAccounts_1 As String = "", _
                                            Optional ByRef strAccounts_2 As String = "", _
                                            Optional ByRef strAccounts_3 As String = "", _
                                            Optional ByRef strAccounts_4 As String = "", _
                                            Optional ByVal dblAccountBalance As Double = -1, _
                                            Optional ByVal datAsAtDate As Date = #1/1/1900#, _
                                            Optional ByVal blnPrintLetterheads As Boolean = True, _
                                            Optional ByRef strOverdueMarker As String = "", _
                                            Optional ByVal blnPrintOdueSumry As Boolean = True, _
                                            Optional ByVal blnPrintOdueSmryInHC As Boolean = True, _
                                            Optional ByVal blnHidePrintedOnDate As Boolean = False, _
                                            Optional ByVal blnHideAsAtDate As Boolean = False, _
                                            Optional ByRef strHeaderText As String = "") As Long
        ' -------------------------------------------------------------------------
        ' Description   :   Presents details of the Selection Criteria.
        '                   Organises the listing of Accounts meeting those criteria.
        '                   If no accounts meet the Criteria then
        '                       an appropriate message is displayed
        '                   otherwise the accounts display is shown
        ' -------------------------------------------------------------------------
        ' Created       :   02-05-2003
        ' -------------------------------------------------------------------------
        Dim strSelectClause As String
        Dim strAccountNo As String = ""
        Dim strHavingClause As String
        Dim lngNumAccountsToReturn As Long = 0
        ' The options are kept in fields; RunStatements later reads mblnPrintLetterheads and
        ' mdatAsAtDate from them.
        mdatAsAtDate = datAsAtDate
        mblnPrintLetterheads = blnPrintLetterheads
        mstrOverdueMarker = strOverdueMarker
        mblnPrintOdueSumry = blnPrintOdueSumry
        mblnPrintOdueSmryInHC = blnPrintOdueSmryInHC
        mblnHidePrintedOnDate = blnHidePrintedOnDate
        mblnHideAsAtDate = blnHideAsAtDate
        mstrHeaderText = strHeaderText

        ' The final argument tells the enhancer whether this is a print run. The result is then
        ' rewritten for the current database dialect.
        strSelectClause = ReportEnhancer.DebtorStatementsWhere(strCompany, strCreditType, strAccounts_1, strAccounts_2, strAccounts_3, strAccounts_4, dblAccountBalance, datAsAtDate, (PreviewMode = StatementPreviewMode.PreviewToPrint))
        strSelectClause = modDatabase.SQLSpecificDB(strSelectClause)

        strHavingClause = ""
        ' The default of -1 means no balance test. Any zero or positive value adds a HAVING clause
        ' on the summed open amount divided by 100. For example, 250 keeps an account whose
        ' OPEN_AMOUNT rows total 25000 or more.
        If dblAccountBalance >= 0 Then
            ' The invariant culture keeps a '.' decimal separator in the SQL, so 12.5 is never
            ' written as 12,5 under a comma culture.
            strHavingClause = "HAVING SUM(OPEN_AMOUNT / 100) >= " & dblAccountBalance.ToString(Globalization.CultureInfo.InvariantCulture)
        End If

        lngNumAccountsToReturn = 0

        ' Both branches run the same query in two SQL dialects: SUBSTRING, ISNULL and + here,
        ' SUBSTR and || below. The account number is the 7 characters from position 4 of
        ' G01_DBKEY. EMAIL joins the MASAS data of records 88, 89 and 90 for the key.
        If gApp.HostType = modAppPublic.HostTypes.HOST_WINDOWS Then
            mdvAccounts = modDatabase.GetView("SELECT SUBSTRING(G01_DBKEY,4,7) AS ACCOUNT_NUMBER, SUM(OPEN_AMOUNT) AS TOTAL_OPEN, " & _
                                              "ISNULL((Select Masas_Data From EUROBS.MASAS Where MASAS_REC_NUMBER = '88' and EUROBS.MASAS.G01_DBKEY = A.G01_DBKEY),'') + ISNULL((Select Masas_Data From EUROBS.MASAS Where MASAS_REC_NUMBER = '89' and EUROBS.MASAS.G01_DBKEY = A.G01_DBKEY),'') + ISNULL((Select Masas_Data From EUROBS.MASAS Where MASAS_REC_NUMBER = '90' and EUROBS.MASAS.G01_DBKEY = A.G01_DBKEY),'') AS EMAIL " & _
                                              "FROM (" & clsDebtorG04AndMPH.GetG04AndMPHSQL(datAsAtDate, strCompany) & ") A " & _
                                              "WHERE " & strSelectClause & " " & _
                                              "GROUP BY A.G01_DBKEY " & strHavingClause & " " & _
                                              "ORDER BY A.G01_DBKEY", False)
        Else
            mdvAccounts = modDatabase.GetView("SELECT SUBSTR(G01_DBKEY,4,7) AS ACCOUNT_NUMBER, SUM(OPEN_AMOUNT) AS TOTAL_OPEN, " & _
                                              "(Select Masas_Data From EUROBS.MASAS Where MASAS_REC_NUMBER = '88' and EUROBS.MASAS.G01_DBKEY = A.G01_DBKEY) || (Select Masas_Data From EUROBS.MASAS Where MASAS_REC_NUMBER = '89' and EUROBS.MASAS.G01_DBKEY = A.G01_DBKEY) || (Select Masas_Data From EUROBS.MASAS Where MASAS_REC_NUMBER = '90' and EUROBS.MASAS.G01_DBKEY = A.G01_DBKEY) AS EMAIL " & _
                                              "FROM (" & clsDebtorG04AndMPH.GetG04AndMPHSQL(datAsAtDate, strCompany) & ") A " & _
                                              "WHERE " & strSelectClause & " " & _
                                              "GROUP BY A.G01_DBKEY " & strHavingClause & " " & _
                                              "ORDER BY A.G01_DBKEY", False)
        End If

        ' If there are no account that fit the criteria...
        If mdvAccounts.Count = 0 Then
            ' Nothing is loaded into the preview in this case.
            MsgBoxTJ("No Accounts qualify", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            PreviewDebtorStatements = CType(0, Long)
        Else
            ' Holds the unfiltered total before RowFilter narrows the view to emailable accounts.
            lngNumAccountsToReturn = mdvAccounts.Count
            If mdvAccounts.Count = 1 Then
                tsslSummary.Text = mdvAccounts.Count & " " & LGS("litStatement", "Statement")
            Else
                tsslSummary.Text = mdvAccounts.Count & " " & LGS("litStatements", "Statements")
            End If

            If mblnAllowDocumentsToBeEmailed Then
                ' Rows count as emailable only if their joined EMAIL contains an '@'.
                mdvAccounts.RowFilter = "EMAIL LIKE '%@%'"
                ' The caption is Send when every account will be emailed, Print when none will,
                ' and OK when mixed. For example, 100 accounts with 90 addresses give OK, "90
                ' Statements to be e-mailed" and "10 Statements to be printed".
                If mdvAccounts.Count = lngNumAccountsToReturn Then
                    btnOK.Text = LGS("cmdSend", "Send")
                ElseIf mdvAccounts.Count = 0 Then
                    btnOK.Text = LGS("cmdPrint", "Print")
                Else
                    btnOK.Text = LGS("cmdOK", "OK")
                End If
                If mdvAccounts.Count = 1 Then
                    tsslEmailed.Text = mdvAccounts.Count & " " & LGS("litStatementToBeEmailed", "Statement to be e-mailed")
                Else
                    tsslEmailed.Text = mdvAccounts.Count & " " & LGS("litStatementsToBeEmailed", "Statements to be e-mailed")
                End If
                If (lngNumAccountsToReturn - mdvAccounts.Count) = 1 Then
                    tsslPrinted.Text = (lngNumAccountsToReturn - mdvAccounts.Count) & " " & LGS("litStatementToBePrinted", "Statement to be printed")
                Else
                    tsslPrinted.Text = (lngNumAccountsToReturn - mdvAccounts.Count) & " " & LGS("litStatementsToBePrinted", "Statements to be printed")
                End If
            Else
                btnOK.Text = LGS("cmdPrint", "Print")
                If mdvAccounts.Count = 1 Then
                    tsslPrinted.Text = mdvAccounts.Count & " " & LGS("litStatementToBePrinted", "Statement to be printed")
                Else
                    tsslPrinted.Text = mdvAccounts.Count & " " & LGS("litStatementsToBePrinted", "Statements to be printed")
                End If
            End If
            ' The filter is cleared so row 0 is the first account overall and the later Count is
            ' the full total.
            mdvAccounts.RowFilter = ""
            ' A non-empty view is certain here, so row 0 always exists.
            strAccountNo = mdvAccounts(0)("ACCOUNT_NUMBER").ToString

            If PreviewMode = StatementPreviewMode.ViewOnly Then
                ' In view-only mode the body data is loaded for the first account alone. Its
                ' number is quote-escaped and the condition is rewritten for the dialect.
                If Not ReportEnhancer.SetDbtrStmtBodyDataView(strCompany, datAsAtDate, True, strOverdueMarker, _
                                                            blnPrintOdueSumry, blnPrintOdueSmryInHC, blnHidePrintedOnDate, blnHideAsAtDate, _
                                                            strHeaderText, _
                                                            modDatabase.SQLSpecificDB(" SUBSTR(A.G01_DBKEY,4,7) = '" & strAccountNo.Replace("'", "''") & "'"), strHavingClause, mblnFirstView) Then
                    MsgBoxTJ(LGS("msgAccessDeniedToAccountsOrItems", "Access denied to one or more accounts or items"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return 0
                End If
            Else
                ' A print run loads the body for the whole selection, because RunStatements later
                ' generates reports for every account from this data.
                If Not ReportEnhancer.SetDbtrStmtBodyDataView(strCompany, datAsAtDate, True, strOverdueMarker, _
                                                            blnPrintOdueSumry, blnPrintOdueSmryInHC, blnHidePrintedOnDate, blnHideAsAtDate, _
                                                            strHeaderText, _
                                                            strSelectClause, strHavingClause, True) Then
                    MsgBoxTJ(LGS("msgAccessDeniedToAccountsOrItems", "Access denied to one or more accounts or items"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return 0
                End If
            End If

            ' Later calls pass False into the view-only load.
            mblnFirstView = False

            Dim myCI As Globalization.CultureInfo

            ' The thread culture is switched to the company's document format while the report
            ' renders. It is switched back to the UI format afterwards, so other screens keep
            ' their own date and number formats.
            myCI = Thread.CurrentThread.CurrentCulture
            SetFMADocsCultureFormat(myCI, FMACompany)
            Thread.CurrentThread.CurrentCulture = myCI

            ' The report definition comes from the embedded resource, and generation is filtered
            ' to the first account.
            ReportEnhancer.LoadReport(c1rDebtorStatement, My.Resources.Reports.DebtorStatement, "Debtor Statement", strCompany)
            ReportEnhancer.GenerateReport(c1rDebtorStatement, clsReportEnhancer.DocRenderMode.drmShowPDF, strCompany, "ACC_NO = '" & strAccountNo & "'", True)

            myCI = Thread.CurrentThread.CurrentCulture
            SetUICultureFormat(myCI, FMACompany)
            Thread.CurrentThread.CurrentCulture = myCI

            ' RowFilter is empty here, so this is the full count, the same as
            ' lngNumAccountsToReturn.
            Return CType(mdvAccounts.Count, Long)
        End If

    End Function

    ''' <summary>
    ''' The preview fills the width and the space above the button row. With the designer size
    ''' (client 738×733, buttons 25 high, status strip 30), the preview height is 733−25−16−30=662,
    ''' btnClose sits at 640,670 and btnOK at left 542. btnPDF keeps its left edge and only follows
    ''' the row's top.
    ''' </summary>
    Private Sub DebtorStatementPreview_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        c1ppcDebtorStatement.Width = Me.ClientRectangle.Width
        c1ppcDebtorStatement.Height = Me.ClientRectangle.Height - btnClose.Height - 16
        If sstStatementsSummary.Visible Then
            c1ppcDebtorStatement.Height = c1ppcDebtorStatement.Height - sstStatementsSummary.Height
        End If

        btnClose.Left = Me.ClientRectangle.Width - btnClose.Width - 8
        btnClose.Top = Me.ClientRectangle.Height - btnClose.Height - 8
        If sstStatementsSummary.Visible Then
            btnClose.Top = btnClose.Top - sstStatementsSummary.Height
        End If
        btnOK.Left = btnClose.Left - 8 - btnOK.Width
        btnOK.Top = btnClose.Top
        btnPDF.Top = btnClose.Top
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        RaiseEvent UserClose(True)
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' RunStatements disables btnOK while it works, so a second click is ignored.
        RunStatements()
    End Sub

    ''' <summary>
    ''' Runs in two phases. First it prints the accounts without an '@' address, or all of them when
    ''' email is off, in batches of up to 10. Then it exports each emailable account to its own
    ''' signed temporary PDF, emails it and deletes it. Both phases advance one progress bar.
    ''' </summary>
    Private Sub RunStatements()
        Dim lngUpperBound As Long
        Dim strSelectClause As String
        Dim datStart As Date = Now
        Dim datEnd As Date = Now

        ' Re-entry guard: btnOK stays disabled until a run finishes or the print dialog is
        ' cancelled.
        If Not btnOK.Enabled Then Exit Sub
        Me.Cursor = Cursors.AppStarting
        btnOK.Enabled = False
        btnClose.Enabled = False
        mdvAccounts.RowFilter = ""
        tspbDocumentProgress.Value = 0
        ' The maximum is the unfiltered total, so the print phase and the email phase together
        ' fill the bar.
        tspbDocumentProgress.Maximum = mdvAccounts.Count
        tspbDocumentProgress.Alignment = ToolStripItemAlignment.Right
        tspbDocumentProgress.Visible = True
        tsslblProgress.Text = "0/" & tspbDocumentProgress.Maximum
        tsslblProgress.Visible = True
        If mblnAllowDocumentsToBeEmailed Then
            ' With email allowed, only accounts without an '@' go to the printer, those with no
            ' address at all (NULL on the Oracle path) too, as the preview counts them.
            mdvAccounts.RowFilter = "ISNULL(EMAIL, '') NOT LIKE '%@%'"
        End If
        datEnd = Now

        Dim ndxAccount As Long = 0
        Dim ndxAccount2 As Long
        If mdvAccounts.Count > 0 Then
            ' Cancelling the print dialog restores the buttons and cursor without raising
            ' UserClose, so the preview stays open. When every account is emailable the dialog is
            ' not shown at all.
            If pdStatementsPrint.ShowDialog <> Windows.Forms.DialogResult.OK Then
                mdvAccounts.RowFilter = ""
                tspbDocumentProgress.Visible = False
                tsslblProgress.Visible = False
                btnOK.Enabled = True
                btnClose.Enabled = True
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
            Dim myCI As Globalization.CultureInfo
            myCI = Thread.CurrentThread.CurrentCulture
            SetFMADocsCultureFormat(myCI, FMACompany)
            Thread.CurrentThread.CurrentCulture = myCI

            datEnd = Now
            datStart = Now
            datEnd = Now

            ' A separate report instance is used so printing never disturbs the statement shown in
            ' the preview control; it is disposed after the batches.
            Dim c1rStatements As New C1.C1Report.C1Report
            ReportEnhancer.LoadReport(c1rStatements, My.Resources.Reports.DebtorStatement, "Debtor Statement", FMACompany)
            ReportEnhancer.SetDbtrStmtData(c1rStatements)

            ' -------------------------------------------------------------------------
            ' Get the prints of the statements ready for printing and display it
            ' -------------------------------------------------------------------------
            lngUpperBound = mdvAccounts.Count - 1
            ' The printer and options chosen in the dialog apply to every batch.
            c1rStatements.Document.PrinterSettings = pdStatementsPrint.PrinterSettings

            ' Each pass prints up to 10 accounts in one report, joined with OR. With 23 printable
            ' accounts the passes start at 0, 10 and 20 and cover 10, 10 and 3 accounts.
            ' ndxAccount2 ends at 10, 20 and 23, which becomes the progress value.
            For ndxAccount = 0 To lngUpperBound Step 10

                ndxAccount2 = ndxAccount + 1
                strSelectClause = "ACC_NO = '" & mdvAccounts(CInt(ndxAccount))("ACCOUNT_NUMBER").ToString & "'"
                Do While Not ((ndxAccount2 - ndxAccount >= 10) Or (ndxAccount2 > (mdvAccounts.Count - 1)))
                    strSelectClause = strSelectClause & " OR ACC_NO = '" & mdvAccounts(CInt(ndxAccount2))("ACCOUNT_NUMBER").ToString & "'"
                    ndxAccount2 = ndxAccount2 + 1
                Loop
                ReportEnhancer.GenerateReport(c1rStatements, clsReportEnhancer.DocRenderMode.drmPrintDirectly, FMACompany, strSelectClause, mblnPrintLetterheads)
                ' ndxAccount2 is one past the last printed index, so it equals the number of
                ' accounts printed so far.
                tspbDocumentProgress.Value = CInt(ndxAccount2)
                tsslblProgress.Text = tspbDocumentProgress.Value & "/" & tspbDocumentProgress.Maximum
                datEnd = Now
            Next

            c1rStatements.Dispose()

            myCI = Thread.CurrentThread.CurrentCulture
            SetUICultureFormat(myCI, FMACompany)
            Thread.CurrentThread.CurrentCulture = myCI
            datEnd = Now
        End If

        ' Without email the run ends here and reports completion to the host.
        If Not mblnAllowDocumentsToBeEmailed Then
            tspbDocumentProgress.Visible = False
            tsslblProgress.Visible = False
            btnOK.Enabled = True
            btnClose.Enabled = True
            Me.Cursor = Cursors.Default
            RaiseEvent UserClose(False)
            Exit Sub
        End If

        ' -------------------------------------------------------------------------
        ' Then email the prints of the statements as appropriate
        ' -------------------------------------------------------------------------

        Dim MyEmail As New ValmeLin.clsEmail
        datEnd = Now
        datStart = Now
        ' The second phase works only on accounts whose address contains an '@'.
        mdvAccounts.RowFilter = "EMAIL LIKE '%@%'"
        If mdvAccounts.Count > 0 Then
            Dim myCI As Globalization.CultureInfo
            myCI = Thread.CurrentThread.CurrentCulture
            SetFMADocsCultureFormat(myCI, FMACompany)
            Thread.CurrentThread.CurrentCulture = myCI

            Dim c1rStatements As New C1.C1Report.C1Report
            ReportEnhancer.LoadReport(c1rStatements, My.Resources.Reports.DebtorStatement, "Debtor Statement", FMACompany)
            ReportEnhancer.SetDbtrStmtData(c1rStatements)

            ' The exporter is bound once to the reusable report. The options dialog and the viewer
            ' after export are turned off, so the loop needs no user input.
            Dim oExport As New C1.C1Preview.Export.PdfExporter
            oExport.Document = c1rStatements
            oExport.ShowOptions = False
            oExport.Preview = False

            ' -------------------------------------------------------------------------
            ' Save the prints of the statements as PDF files
            ' -------------------------------------------------------------------------
            lngUpperBound = mdvAccounts.Count - 1
            Try
            ' Each emailable account gets its own PDF and message; progress continues from the
            ' printed count, for example 10/100 then 11/100.
            For ndxAccount = 0 To lngUpperBound
                ' GetTempFileName creates an empty uniquely named file. The export overwrites it,
                ' and it is deleted once the email call returns.
                Dim strOutputFile As String = System.IO.Path.GetTempFileName
                Try
                gstrAttachFilePath = strOutputFile
                ReportEnhancer.GenerateReport(c1rStatements, clsReportEnhancer.DocRenderMode.drmShowPDF, FMACompany, "ACC_NO = '" & mdvAccounts(CInt(ndxAccount))("ACCOUNT_NUMBER").ToString & "'", True)

                ' The outline built during generation is cleared before export, as in
                ' btnPDF_Click.
                c1rStatements.C1Document.Outlines.Clear()

                oExport.Export(strOutputFile)
                tspbDocumentProgress.Value += 1
                tsslblProgress.Text = tspbDocumentProgress.Value & "/" & tspbDocumentProgress.Maximum

                datEnd = Now

                ' The signature is applied before emailing, so the attachment sent is the signed
                ' file.
                ApplySignaturetoPDFFile(strOutputFile, FMACompany)

                ' This branch sends to DevelopmentEmailAddress and adds the customer address to
                ' the body under "Send To - ". The other branch sends to the customer's EMAIL
                ' value.
                If DevelopmentEmailStatements Or IsRunningAtTJ() Then
                    ' The subject's "Account #" becomes the account number with a dot after its
                    ' first digit, for example 1234567 becomes "Account 1.234567". The attachment
                    ' is named from the company name, "Statement" and the as-at date in the
                    ' document culture's short date pattern.
                    MyEmail.Email(mstrEmailSubject.Replace(LGS("litAccount", "Account", TextSuffixes.tsNone, "", "", False, True) & " #", LGS("litAccount", "Account", TextSuffixes.tsNone, "", "", False, True) & " " & mdvAccounts(CInt(ndxAccount))("ACCOUNT_NUMBER").ToString.Substring(0, 1) & "." & mdvAccounts(CInt(ndxAccount))("ACCOUNT_NUMBER").ToString.Substring(1)), _
                                  mstrEmailMessage & vbCrLf & "Send To - " & mdvAccounts(CInt(ndxAccount))("EMAIL").ToString, _
                                  GetFMACompanyName(FMACompany) & " - " & LGS("litStatement", "Statement") & " " & mdatAsAtDate.ToString(Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern) & ".pdf", _
                                  strOutputFile, _
                                  "", DevelopmentEmailAddress, AutoSendEmailsStatements, True)
                Else
                    MyEmail.Email(mstrEmailSubject.Replace(LGS("litAccount", "Account", TextSuffixes.tsNone, "", "", False, True) & " #", LGS("litAccount", "Account", TextSuffixes.tsNone, "", "", False, True) & " " & mdvAccounts(CInt(ndxAccount))("ACCOUNT_NUMBER").ToString.Substring(0, 1) & "." & mdvAccounts(CInt(ndxAccount))("ACCOUNT_NUMBER").ToString.Substring(1)), _
                                  mstrEmailMessage, _
                                  GetFMACompanyName(FMACompany) & " - " & LGS("litStatement", "Statement") & " " & mdatAsAtDate.ToString(Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern) & ".pdf", _
                                  strOutputFile, _
                                  "", mdvAccounts(CInt(ndxAccount))("EMAIL").ToString, AutoSendEmailsStatements, True)
                End If


                Finally
                ' The temporary file is removed after each account, even when a step fails.
                System.IO.File.Delete(strOutputFile)
                End Try
                datEnd = Now
            Next
            Finally
            c1rStatements.Dispose()

            myCI = Thread.CurrentThread.CurrentCulture
            SetUICultureFormat(myCI, FMACompany)
            Thread.CurrentThread.CurrentCulture = myCI
            btnOK.Enabled = True
            btnClose.Enabled = True
            Me.Cursor = Cursors.Default
            tspbDocumentProgress.Visible = False
            tsslblProgress.Visible = False
            End Try
        End If
        ' Controls, cursor and progress display are restored before the host is told the run
        ' completed.
        btnOK.Enabled = True
        btnClose.Enabled = True
        Me.Cursor = Cursors.Default
        tspbDocumentProgress.Visible = False
        tsslblProgress.Visible = False
        RaiseEvent UserClose(False)
    End Sub

    ''' <summary>
    ''' Saves the statement currently in the preview control, the first account's, as a signed PDF.
    ''' It remembers the chosen folder and then signals completion to the host.
    ''' </summary>
    Private Sub btnPDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPDF.Click
        Dim strFileName As String
        Dim dlgTemp As Windows.Forms.SaveFileDialog
        dlgTemp = New Windows.Forms.SaveFileDialog
        With dlgTemp
            .Title = LGS("litPDFSaveAsDialogTitle", "Save PDF file as:")
            .Filter = "PDF (*.PDF)|*.pdf|" & LGS("litAll", "[All]") & " (*.*)|*.pdf;*.*"
            Dim strPDFPath As String
            ' Registry GetValue returns Nothing when the key does not exist yet and the "" default
            ' when only the value is missing, so both cases are handled.
            strPDFPath = CType(My.Computer.Registry.GetValue(Registry_Key, "PDF_Path", ""), String)
            If strPDFPath IsNot Nothing Then
                .InitialDirectory = strPDFPath
            End If

            ' Column 0 is ACCOUNT_NUMBER of the first account. For account 1234567 the suggested
            ' name is "Statement-Account 1.234567".
            mdvAccounts.RowFilter = ""
            .FileName = LGS("litStatement", "Statement") & "-" & LGS("litAccount", "Account") & " " & mdvAccounts(0)(0).ToString.Substring(0, 1) & "." & mdvAccounts(0)(0).ToString.Substring(1)
            .AddExtension = True
            ' If the user selects cancel then abort the process.
            If .ShowDialog(Me.ParentForm) = Windows.Forms.DialogResult.Cancel Then
                ' On cancel nothing is saved and UserClose is not raised.
                Exit Sub
            End If
        End With

        strFileName = dlgTemp.FileName
        dlgTemp = Nothing

        ' The lower-case comparison means names such as X.PDF are not given a second extension.
        If Not strFileName.ToLower.EndsWith(".pdf") Then
            strFileName &= ".pdf"
        End If
        ' Only the folder is stored, to become InitialDirectory next time.
        My.Computer.Registry.SetValue(Registry_Key, "PDF_Path", GetFolderFromPath(strFileName))

        c1rDebtorStatement.C1Document.Outlines.Clear()
        ' This renders the preview control's own report, not the batch instances from
        ' RunStatements.
        c1rDebtorStatement.RenderToFile(strFileName, C1.C1Report.FileFormatEnum.PDF)

        ' The signature is applied to the finished file on disk after rendering.
        ApplySignaturetoPDFFile(strFileName, FMACompany)

        tspbDocumentProgress.Visible = False
        tsslblProgress.Visible = False
        RaiseEvent UserClose(False)
    End Sub

    Private Sub ucDbtrStmtPreview_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub
End Class
