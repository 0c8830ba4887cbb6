Imports TJCharacterTranslation
''' <summary>
''' The host sets LetterId, LetterCo, G01SQL and AdditionalDate, then calls Initialise, which runs
''' generation to the end before returning and reports through CreationComplete.
''' </summary>
Public Class ucDbtrRmdrLettersProdDocs

    ''' <summary>
    ''' Carries the Boolean returned by GenerateLetters; it is not raised when generation throws.
    ''' </summary>
    Event CreationComplete(ByVal Completed As Boolean)

    Private mstrG01SQL As String

    ''' <summary>
    ''' Stays -1 and is passed to GenerateLetters as is if the host never sets it.
    ''' </summary>
    Private mLetterId As Integer = -1
    Friend Property LetterId() As Integer
        Get
            Return mLetterId
        End Get
        Set(ByVal value As Integer)
            mLetterId = value
        End Set
    End Property

    Private mLetterCo As String = ""
    Friend Property LetterCo() As String
        Get
            Return mLetterCo
        End Get
        Set(ByVal value As String)
            mLetterCo = value
        End Set
    End Property

    ''' <summary>
    ''' Takes the first three characters of the parent form's AccessibleDescription, so "ABC Ltd"
    ''' gives "ABC". It falls back to the "REMINDER" lookup when there is no parent form or no
    ''' description.
    ''' </summary>
    Friend ReadOnly Property FMACompany() As String
        Get
            If Me.ParentForm Is Nothing OrElse Me.ParentForm.AccessibleDescription Is Nothing Then
                Return FMAClient_Interface.GetFMACompanyForFMAFunction("REMINDER")
            Else
                ' A description shorter than three characters makes Substring throw.
                Return Me.ParentForm.AccessibleDescription.Substring(0, 3)
            End If
        End Get
    End Property

    Friend Property G01SQL() As String
        Get
            Return mstrG01SQL
        End Get
        Set(ByVal value As String)
            mstrG01SQL = value
        End Set
    End Property
    '***********************************************************
    'Code added 06/05/2015 to incorporate Additional Date on letters
    '***********************************************************
    Private mdatAdditionalDate As Date = #1/1/1970#
    ''' <summary>
    ''' Write-only; if never set, 1/1/1970 is what reaches GenerateLetters.
    ''' </summary>
    Friend WriteOnly Property AdditionalDate() As Date
        Set(ByVal value As Date)
            mdatAdditionalDate = value
        End Set
    End Property
    '***********************************************************
    '***********************************************************

    Friend ReadOnly Property FormCaption() As String
        Get
            Return GetFormCaption(LGS("litReminderLetters", "Reminder Letters", TextSuffixes.tsNone, "", "", False, False, Nothing), LGS("litReminderLettersGenerateDocs", "Generate Documents", TextSuffixes.tsNone, "", "", False, False, Nothing), Me.FMACompany)
        End Get
    End Property

    ''' <summary>
    ''' Replaces the designer's fixed captions with localised text each time the control loads.
    ''' </summary>
    Private Sub ucDbtrRmdrLettersProdDocs_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        'Localisation
        ucFormHeader.CaptionLeft = LGS("litReminderLetters", "Reminder Letters", TextSuffixes.tsNone, "", "", False, False, Nothing)
        ucFormHeader.CaptionRight = LGS("litReminderLettersGenerateDocs", "Generate Documents", TextSuffixes.tsNone, "", "", False, False, Nothing)
        lblImportedText.Text = LGS("litDocumentsCreated", "Documents Created", TextSuffixes.tsColon, "", "", False, False, Nothing)
        lblEmailedText.Text = LGS("litEmailed", "E-mailed", TextSuffixes.tsColon, "", "", False, False, Nothing)
        lblPrintedText.Text = LGS("litPrinted", "Printed", TextSuffixes.tsColon, "", "", False, False, Nothing)
        btnClose.Text = LGS("cmdClose", "Close", TextSuffixes.tsNone, "", "", False, False, Nothing)
    End Sub

    Public Sub Initialise()

        Dim objReminderLetters As New clsDbtrRmderLettersGenerateDocs
        Dim blnCreated As Boolean = False

        ' Kept disabled for the whole run so the window cannot be closed part-way through.
        btnClose.Enabled = False
        Me.Cursor = Cursors.AppStarting
        Try
            ' The progress bar, count labels and print dialog are handed to the generator, which
            ' updates them itself. This call blocks until all letters are done.
            blnCreated = objReminderLetters.GenerateLetters(G01SQL, Me.LetterId, Me.FMACompany, pbImportProgress, lblImportedNo, lblEmailedNo, lblPrintedNo, pdPrintLetters, mdatAdditionalDate, mLetterCo)

        Catch ex As Exception
            ' This path restores the cursor and button, then returns early, so the host gets no
            ' CreationComplete event.
            gTrace.TraceException(ex)
            MsgBoxTJ("An Error Occurred whilst generating Invoices." & vbNewLine & vbNewLine & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, "", Err.Number, Err.Description, Nothing, CType(-1, MessageBoxDefaultButton))
            Me.Cursor = Cursors.Default
            btnClose.Enabled = True
            Return
        End Try

        Me.Cursor = Cursors.Default
        btnClose.Enabled = True

        ' Raised with False when GenerateLetters finished without throwing but returned False.
        RaiseEvent CreationComplete(blnCreated)

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Closes the whole hosting form, not just this control.
        Me.ParentForm.Close()
    End Sub

End Class
