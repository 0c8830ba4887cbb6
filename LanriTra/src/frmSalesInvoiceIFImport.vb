Public Class frmSalesInvoiceIFImport

    ''' <summary>
    ''' This is set only by ImportComplete when rejections are reported and is never cleared. Once
    ''' any import reports a rejected invoice, closing the form opens the corrections screen instead
    ''' of help.
    ''' </summary>
    Private mblnShowCorrections As Boolean = False
    ''' <summary>
    ''' This is true only while ImportInvoices is inside Initialise; a second call waits on it.
    ''' </summary>
    Private mblnImporting As Boolean = False
    ''' <summary>
    ''' This is held here rather than in the panel, and its only use is being copied to the
    ''' corrections form on close.
    ''' </summary>
    Private mblnPreventAmountEdit As Boolean = False
    Private mstrZENVIVIAMenuNumber As String = ""
    Public Property FMAMenuNumber() As String
        Get
            Return mstrZENVIVIAMenuNumber
        End Get
        Set(ByVal value As String)
            mstrZENVIVIAMenuNumber = value
        End Set
    End Property

    ''' <summary>
    ''' OnlyPrintInvoices, ImportAllInvoices and AutoSendEmails keep no state of their own; they
    ''' read and write the panel directly.
    ''' </summary>
    Public Property OnlyPrintInvoices() As Boolean
        Get
            Return ucSalesInvoiceImport.OnlyPrintInvoices
        End Get
        Set(ByVal value As Boolean)
            ucSalesInvoiceImport.OnlyPrintInvoices = value
        End Set
    End Property

    Public Property PreventAmountEdit() As Boolean
        Get
            Return mblnPreventAmountEdit
        End Get
        Set(ByVal value As Boolean)
            mblnPreventAmountEdit = value
        End Set
    End Property

    Public Property ImportAllInvoices() As Boolean
        Get
            Return ucSalesInvoiceImport.ImportAllInvoices
        End Get
        Set(ByVal value As Boolean)
            ucSalesInvoiceImport.ImportAllInvoices = value
        End Set
    End Property

    ''' <summary>
    ''' AutoSendEmails is among the values copied to the corrections form.
    ''' </summary>
    Public Property AutoSendEmails() As Boolean
        Get
            Return ucSalesInvoiceImport.AutoSendEmails
        End Get
        Set(ByVal value As Boolean)
            ucSalesInvoiceImport.AutoSendEmails = value
        End Set
    End Property

    Private Sub frmSalesInvoiceIFImport_Disposed(sender As Object, e As System.EventArgs) Handles Me.Disposed

    End Sub

    ''' <summary>
    ''' FormClosed runs after FormClosing has written the end log entry. The corrections form
    ''' receives copies of this form's settings, caption and AccessibleDescription, then opens
    ''' modeless. Without rejections, the close help is shown instead.
    ''' </summary>
    Private Sub frmSalesInvoiceIFImport_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If mblnShowCorrections Then
            Dim frmCorrections As New frmSalesInvoiceIFCorrections
            frmCorrections.AccessibleDescription = Me.AccessibleDescription
            frmCorrections.OnlyPrintInvoices = Me.OnlyPrintInvoices
            frmCorrections.PreventAmountEdit = Me.PreventAmountEdit
            frmCorrections.ImportAllInvoices = Me.ImportAllInvoices
            frmCorrections.AutoSendEmails = Me.AutoSendEmails
            frmCorrections.FMAMenuNumber = Me.FMAMenuNumber
            frmCorrections.Text = Me.Text
            frmCorrections.Show()
        Else
            hlpSINVIF.DisplayHelp(hlpSINVIF.TJHelpArguments("CloseHelp"))
        End If
    End Sub

    Private Sub frmSalesInvoiceIFImport_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The text includes the window handle, which matches the start entry written in Load, so
        ' both entries for one window carry the same text.
        AddToEventsLog(gApp.SessionNumber, gApp.CurrentFMAUser.UserID, "APPS", EventsRecType.ertFunctionStartOrEnd, "SINVIF-Import " & Me.Handle.ToString, EventsStartEnd.eseEnd)
    End Sub

    Private Sub frmZENVIVIASalesInvoiceImport_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        SetBackColour(Me, FMABackColour())
        SetFormCaptionsTJ5(sender, Me.ucSalesInvoiceImport.ucFormHeader, LGS("litZENVIVIASalesInvoiceInterface", "ZENVIVIA Sales Invoice Interface"), _
                           LGS("litProcess", "Process"), Me.ucSalesInvoiceImport.FMACompany)

        SetStatusStripFMA(stsInfo, FMAMenuNumber)
        ' The start entry is written last, after captions and the status strip are set.
        AddToEventsLog(gApp.SessionNumber, gApp.CurrentFMAUser.UserID, "APPS", EventsRecType.ertFunctionStartOrEnd, "SINVIF-Import " & Me.Handle.ToString, EventsStartEnd.eseStart)
    End Sub

    Private Sub frmZENVIVIASalesInvoiceImport_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        ' The panel is not anchored in the designer, so this handler keeps it filling the whole
        ' client area.
        Me.ucSalesInvoiceImport.SetBounds(0, 0, Me.ClientRectangle.Width, Me.ClientRectangle.Height)
    End Sub

    Friend Sub ImportInvoices()
        ' Another call may already be running. Messages are pumped and the thread sleeps in 50 ms
        ' steps until the flag clears, then the flag is held around Initialise.
        Do While mblnImporting
            Application.DoEvents()
            System.Threading.Thread.Sleep(50)
        Loop
        mblnImporting = True
        Me.ucSalesInvoiceImport.Initialise()
        mblnImporting = False
    End Sub

    Private Sub ucSalesInvoiceImport_ImportComplete(RejectedInvoices As Integer) Handles ucSalesInvoiceImport.ImportComplete
        ' A count of zero leaves the flag unchanged, so a clean later import does not cancel an
        ' earlier rejection.
        If RejectedInvoices > 0 Then mblnShowCorrections = True
    End Sub

    Private Sub frmSalesInvoiceIFImport_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown

        gTrace.Trace("** Invoice Import Shown")

    End Sub

End Class
