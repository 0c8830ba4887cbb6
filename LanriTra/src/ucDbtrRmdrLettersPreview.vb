''' <summary>
''' Previews debtor reminder letters, either for a letter template or for one account, and lets the
''' user save them as a signed PDF. Callers set LetterId, LetterCo and AdditionalDate, and for an
''' account also G01SQL and Account, then call Preview. Preview builds the letter data through
''' ReportEnhancer, switches the thread culture to the letter language and generates
''' c1rReminderLetters, which the designer binds to the preview pane. The PDF button works only
''' after a successful Preview, because it renders that generated report. UserClose reports True for
''' End Preview and False after a saved and signed PDF.
''' </summary>
Public Class ucDbtrRmdrLettersPreview
    Public Event UserClose(ByVal UserCancelled As Boolean)

    ''' <summary>
    ''' Stays -1 until a caller sets it; used in every letter lookup and passed to the body data
    ''' view.
    ''' </summary>
    Private mLetterId As Integer = -1
    Private mLetterCo As String = ""
    Private mdatAdditionalDate As Date = #1/1/1970#
    Private Const Registry_Key As String = "HKEY_CURRENT_USER\SOFTWARE\ElteFen\FMA Apps\DbtrRmdr\Preview"
    Private mdvAccounts As DataView

    Friend Property LetterId() As Integer
        Get
            Return mLetterId
        End Get
        Set(ByVal value As Integer)
            mLetterId = value
        End Set
    End Property
    Friend Property LetterCo() As String
        Get
            Return mLetterCo
        End Get
        Set(ByVal value As String)
            mLetterCo = value
        End Set
    End Property
    Friend WriteOnly Property AdditionalDate() As Date
        Set(ByVal value As Date)
            mdatAdditionalDate = value
        End Set
    End Property

    ''' <summary>
    ''' Any assignment, even an empty string, switches the control to account mode for Preview and
    ''' FormCaption, and also shows the PDF button.
    ''' </summary>
    Friend Property G01SQL() As String
        Get
            Return mstrG01SQL
        End Get
        Set(ByVal value As String)
            mstrG01SQL = value
            btnPDF.Visible = True
        End Set
    End Property
    ''' <summary>
    ''' Set this after G01SQL, because assigning G01SQL makes the button visible again.
    ''' </summary>
    Public Property ShowPDF() As Boolean
        Get
            Return btnPDF.Visible
        End Get
        Set(value As Boolean)
            btnPDF.Visible = value
        End Set
    End Property
    ''' <summary>
    ''' Caption and file name split off the first character with a dot, so "12345" shows as
    ''' "1.2345". An empty value would make Substring throw.
    ''' </summary>
    Friend Property Account As String
        Get
            Return mstrAccount
        End Get
        Set(ByVal value As String)
            mstrAccount = value
        End Set
    End Property

    ''' <summary>
    ''' With a parent form, this takes the first three characters of its AccessibleDescription, so
    ''' "ABCDEF" gives "ABC"; without one, it uses the company set for the REMINDER function.
    ''' </summary>
    Friend ReadOnly Property FMACompany As String
        Get
            If Me.ParentForm Is Nothing Then
                Return FMAClient_Interface.GetFMACompanyForFMAFunction("REMINDER")
            Else
                Return ParentForm.AccessibleDescription.Substring(0, 3)
            End If
        End Get
    End Property
    ''' <summary>
    ''' In template mode the caption quotes the trimmed letter name, looked up by LetterCo and
    ''' LetterId; otherwise it shows the dotted account.
    ''' </summary>
    Friend ReadOnly Property FormCaption(Optional ByVal CompanyNumber As String = "") As String
        Get
            If G01SQL Is Nothing Then
                Return GetFormCaption(LGS("litReminderLetters", "Reminder Letters"), LGS("litPreview", "Preview") & " - " & LGS("litTemplate", "Template") & " """ & _
                    CNullStr(GetField("SELECT LETTER_NAME FROM EUROBS.REMINDER_LETTERS WHERE COMPANY = '" & SqlText(LetterCo) & "' AND LETTER_ID = " & LetterId, False)).Trim & """", CompanyNumber)
            Else
                Return GetFormCaption(LGS("litReminderLetters", "Reminder Letters"), LGS("litPreview", "Preview") & " - " & LGS("litAccount", "Account") & " " & Account.Substring(0, 1) & "." & Account.Substring(1), CompanyNumber)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Doubles single quotes so the value can sit inside an SQL literal, so O'Neil becomes O''Neil;
    ''' Nothing is returned unchanged.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        If value Is Nothing Then
            Return value
        End If
        Return value.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Returns 0 when the letter data has no rows, which leaves the report untouched, and 1 once
    ''' the letters have been generated.
    ''' </summary>
    Public Function Preview(Optional ByVal blnPrintLetterheads As Boolean = True, Optional ByVal iLanguage As Integer = -1, _
           Optional ByRef strTitle As String = "O V E R D U E    A C C O U N T", Optional ByRef strDatePrefix As String = "", _
           Optional ByVal blnSingleAmountColumn As Boolean = False, Optional ByVal iReminderNumber As Integer = 0, _
           Optional ByVal strHeaderText As String = "Header Text", Optional ByVal strFooterText As String = "Footer Text", _
           Optional ByVal strTotalAboveLinesText As String = "", Optional ByVal strTotalBelowLinesText As String = "") As Long

        ' Template mode passes True with an empty SQL string; account mode passes False with
        ' G01SQL.
        If G01SQL Is Nothing Then
            ReportEnhancer.SetDbtrRmdrBodyDataView(FMACompany, blnPrintLetterheads, strTitle, strDatePrefix, blnSingleAmountColumn, iReminderNumber, strHeaderText, strFooterText, strTotalAboveLinesText, strTotalBelowLinesText, _
                                                   True, LetterId, "", mdatAdditionalDate, LetterCo, iLanguage)
        Else
            ReportEnhancer.SetDbtrRmdrBodyDataView(FMACompany, blnPrintLetterheads, strTitle, strDatePrefix, blnSingleAmountColumn, iReminderNumber, strHeaderText, strFooterText, strTotalAboveLinesText, strTotalBelowLinesText, _
                                                   False, LetterId, G01SQL, mdatAdditionalDate, LetterCo, iLanguage)
        End If

        ' Checked before any culture change, so an early exit leaves the thread culture as it was.
        If ReportEnhancer.NoRecordsInReminderLetters Then
            Preview = 0
            Exit Function
        End If

        ' -1 means use the language stored on the letter itself.
        If iLanguage = -1 Then
            iLanguage = CNullInt(GetField("SELECT LETTER_LANG FROM EUROBS.REMINDER_LETTERS WHERE COMPANY = '" & SqlText(LetterCo) & "' AND LETTER_ID = " & LetterId, False))
        End If

        ' Dates and numbers in the report follow this culture. The long date pattern is set again
        ' after SetFMADocsCultureFormat, so the letter language's pattern is the one used.
        System.Threading.Thread.CurrentThread.CurrentCulture = LanguageCultureFromFMALanguageCode(iLanguage)
        SetFMADocsCultureFormat(System.Threading.Thread.CurrentThread.CurrentCulture, FMACompany)
        System.Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.LongDatePattern = _
            LanguageCultureFromFMALanguageCode(iLanguage).DateTimeFormat.LongDatePattern

        ' Order matters: load the definition, bind the data, then generate. Afterwards the UI
        ' format settings are applied to the current culture again.
        ReportEnhancer.LoadReport(c1rReminderLetters, My.Resources.Reports.ReminderLetters, "Debtor Reminder Letter", FMACompany, System.Threading.Thread.CurrentThread.CurrentCulture)
        ReportEnhancer.SetDbtrRmdrData(c1rReminderLetters)
        ReportEnhancer.GenerateReminderLetters(c1rReminderLetters, clsReportEnhancer.DocRenderMode.drmShowPDF)
        SetUICultureFormat(Threading.Thread.CurrentThread.CurrentCulture, FMACompany)

        Return 1
    End Function

    Private mblnPrintLetterheads As Boolean = True
    Private mstrTitle As String = "O V E R D U E    A C C O U N T"
    Private mblnSingleAmountColumn As Boolean = False
    Private mblnReminderNumberColumn As Boolean = False
    Private mstrHeaderText As String = "Header Text"
    Private mstrFooterText As String = "Footer Text"
    Private mstrTotalAboveLinesText As String = ""
    Private mstrTotalBelowLinesText As String = ""

    Private mstrEmailSubject As String
    Private mstrEmailMessage As String
    Private mblnFirstView As Boolean = True
    ''' <summary>
    ''' One instance per control; it keeps the data built by SetDbtrRmdrBodyDataView for the
    ''' NoRecords check and for SetDbtrRmdrData.
    ''' </summary>
    Private ReportEnhancer As New clsReportEnhancer
    Private mstrG01SQL As String
    Private mstrAccount As String

    Private Sub ucDbtrRmdrLettersPreview_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        btnPDF.Text = LGS("cmdSaveAsPDF", "Save as PDF")
        btnClose.Text = LGS("cmdEndPreview", "End Preview")
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        RaiseEvent UserClose(True)
    End Sub
    ''' <summary>
    ''' Renders whatever Preview last generated, so Preview must have returned 1 first.
    ''' </summary>
    Private Sub btnPDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPDF.Click
        Using sf As New SaveFileDialog
        Dim strPDFPath As String
        Dim strFilePath As String

        With sf
            .Title = LGS("litPDFSaveAsDialogTitle", "Save PDF file as:")
            .Filter = "PDF (*.PDF)|*.pdf|" & LGS("litAll", "[All]") & " (*.*)|*.pdf;*.*"

            ' The last folder used is remembered per Windows user under Registry_Key.
            strPDFPath = My.Computer.Registry.GetValue(Registry_Key, "PDF_Path", "")
            If strPDFPath IsNot Nothing Then
                .InitialDirectory = strPDFPath
            End If

            ' The suggested name depends on whether an Account was set: the template name if not,
            ' the dotted account if so.
            If mstrAccount Is Nothing Then
                .FileName = LGS("litReminderLetter", "Reminder Letter") & " " & LGS("litTemplate", "Template") & " - " & CNullStr(GetField("SELECT LETTER_NAME FROM EUROBS.REMINDER_LETTERS WHERE COMPANY = '" & SqlText(LetterCo) & "' AND LETTER_ID = " & LetterId, False)).Trim
            Else
                .FileName = LGS("litReminderLetter", "Reminder Letter") & "-" & LGS("litAccount", "Account") & " " & mstrAccount.Substring(0, 1) & "." & mstrAccount.Substring(1)
            End If

            .AddExtension = True

            ' Any result other than Cancel goes on to save.
            If .ShowDialog(ParentForm) <> Windows.Forms.DialogResult.Cancel Then

                strFilePath = sf.FileName
                ' Adds the extension, compared without regard to case: "Letters" becomes
                ' "Letters.pdf" and "A.PDF" is kept as it is.
                If Not strFilePath.ToLower.EndsWith(".pdf") Then
                    strFilePath &= ".pdf"
                End If
                My.Computer.Registry.SetValue(Registry_Key, "PDF_Path", GetFolderFromPath(strFilePath))

                ' Clearing the outlines leaves the PDF without bookmarks.
                c1rReminderLetters.C1Document.Outlines.Clear()
                c1rReminderLetters.RenderToFile(strFilePath, C1.C1Report.FileFormatEnum.PDF)

                ' The signature is applied to the finished file, and only then does the host hear
                ' that the preview ended with a save.
                ApplySignaturetoPDFFile(strFilePath, FMACompany)

                RaiseEvent UserClose(False)
            End If
        End With
        End Using

    End Sub

End Class
