Imports LanriTra.modFMASalesInvoiceImport
Imports TJUI1
Public Class ucSalesInvoiceIFImport
    ' This form is a duplication of frmSalesInvoiceImport, but in a companion layout.
    ' KR2-390 8/12/2016

    Private lRejectedInvoices As Long = 0 'If at least one invoice is unposted on a run, then  sub menus corresponding to the tasks subsequent to posting are disabled
    ''' <summary>
    ''' These flags are read only in Initialise, which hands them to ImportInvoice, so the host must
    ''' set them before calling it.
    ''' </summary>
    Private mblnOnlyPrintInvoices As Boolean = False
    Private mblnImportAllInvoices As Boolean = False
    Private mblnAutoSendEmails As Boolean = False

    ''' <summary>
    ''' Raised only at the end of a run that threw no exception; a failed run raises nothing, so the
    ''' host cannot rely on it after an error.
    ''' </summary>
    Public Event ImportComplete(ByVal RejectedInvoices As Integer)

    ''' <summary>
    ''' Takes the first three characters of the parent form's AccessibleDescription as the company
    ''' code, e.g. "ABC-North" gives "ABC"; a description shorter than three characters makes
    ''' Substring throw. With no parent form or description, the company is looked up for the
    ''' function code "SINVIF".
    ''' </summary>
    Friend ReadOnly Property FMACompany() As String
        Get
            If (Me.ParentForm Is Nothing OrElse Me.ParentForm.AccessibleDescription Is Nothing) Then
                Return FMAClient_Interface.GetFMACompanyForFMAFunction("SINVIF")
            Else
                Return Me.ParentForm.AccessibleDescription.Substring(0, 3)
            End If
        End Get
    End Property

    Public ReadOnly Property FormCaption() As String
        Get
            ' Built on each read, so a change in the resolved company shows up in the next
            ' caption.
            Return GetFormCaption(
                LGS("litFMASalesInvoiceInterface", "FMA Sales Invoice Interface"), LGS("litProcess", "Process"), FMACompany)
        End Get
    End Property

    Public Property OnlyPrintInvoices() As Boolean
        Get
            Return mblnOnlyPrintInvoices
        End Get
        Set(ByVal value As Boolean)
            mblnOnlyPrintInvoices = value
        End Set
    End Property

    Public Property ImportAllInvoices() As Boolean
        Get
            Return mblnImportAllInvoices
        End Get
        Set(ByVal value As Boolean)
            mblnImportAllInvoices = value
        End Set
    End Property

    Public Property AutoSendEmails() As Boolean
        Get
            Return mblnAutoSendEmails
        End Get
        Set(ByVal value As Boolean)
            mblnAutoSendEmails = value
        End Set
    End Property

    ''' <summary>
    ''' Runs the whole import synchronously on the calling thread, passing the labels, progress bar
    ''' and print dialog so ImportInvoice can update the counts as it goes. Close stays disabled
    ''' until the run ends.
    ''' </summary>
    Public Sub Initialise()
        btnClose.Enabled = False

        Me.Cursor = Cursors.AppStarting
        Try
            '--------------------------------------------------------------------------------
            ' Call function for the selected Accounting Company
            '--------------------------------------------------------------------------------
            ImportInvoice(FMACompany, -1, Me.pbImportProgress, Me.pdInvoice, Nothing, Me.lblInvoicestoImportNo,
                Me.lblImportedNo, Me.lblEmailedNo, Me.lblPrintedNo, Me.lblRejectedNo, Me.lRejectedInvoices,
                Me.OnlyPrintInvoices, Me.ImportAllInvoices, mblnAutoSendEmails)

        Catch ex As Exception
            ' On failure the cursor and Close button are restored here too, and the method exits
            ' before ImportComplete or the auto-close below.
            gTrace.TraceException(ex)
            MsgBoxTJ("An Error Occurred whilst generating Invoices." & vbNewLine & vbNewLine &
                     ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, "", Err.Number, Err.Description,
                     Nothing, CType(-1, MessageBoxDefaultButton))
            Me.Cursor = Cursors.Default
            btnClose.Enabled = True
            Exit Sub
        End Try

        Me.Cursor = Cursors.Default
        btnClose.Enabled = True
        ' The rejected count is narrowed from Long with CInt for the event.
        RaiseEvent ImportComplete(CInt(lRejectedInvoices))

        ' This is a text comparison on the label, so the host form closes itself only when that
        ' label reads exactly "1".
        If Me.lblInvoicestoImportNo.Text = "1" Then
            ParentForm.Close()
        End If
    End Sub

    ''' <summary>
    ''' Replaces the designer's fixed captions with localized text, falling back to the given
    ''' English defaults.
    ''' </summary>
    Private Sub ucSalesInvoiceImport_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ucFormHeader.HelpButton = True
        ucFormHeader.HelpToolTip = LGS("litHelpFormSuffix", "Help")
        ucFormHeader.CaptionLeft = LGS("litFMASalesInvoiceInterface", "FMA Sales Invoice Interface")
        ucFormHeader.CaptionRight = LGS("litProcess", "Process")

        Me.lblInvoicestoImportText.Text = LGS("litAvailable", "Available", TextSuffixes.tsColon)
        Me.lblImportedText.Text = LGS("litCompleted", "Completed", TextSuffixes.tsColon)
        Me.lblRejectedText.Text = LGS("litRejected", "Rejected", TextSuffixes.tsColon)
        Me.lblEmailedText.Text = LGS("litEmailed", "E-mailed", TextSuffixes.tsColon)
        Me.lblPrintedText.Text = LGS("litPrinted", "Printed", TextSuffixes.tsColon)
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        ParentForm.Close()
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' The help-key string is split on "::" and both parts are indexed, so it must contain that
        ' separator.
        Dim strHelpKeys() As String = Split(hlpSINVIF.HelpKeysFromControlNames(Me.ParentForm, 0), "::")
        If Not hlpSINVIF.ProcessCmdKeyForHelp(keyData, Me.ParentForm, strHelpKeys(0), strHelpKeys(1),
                                                CBool(gApp.FMADevMode)) Then
            ' A default Message, as sent by the help button, is not forwarded to the base handler.
            If Not msg = Nothing Then
                Return MyBase.ProcessCmdKey(msg, keyData)
            End If
        Else
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Passes F1 with an empty message so the help path in ProcessCmdKey runs without base key
    ''' processing.
    ''' </summary>
    Private Sub ucFormHeader_HelpClicked() Handles ucFormHeader.HelpClicked
        ' Show Form Help by calling ProcessCmdKey against the Parent Form (e.g. mdiForm)
        Call Me.ProcessCmdKey(Nothing, Keys.F1)
    End Sub
End Class
