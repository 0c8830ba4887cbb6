''' <summary>
''' Hosts the invoice-corrections user control. PreventAmountEdit and ImportAllInvoices pass
''' straight through to that control, while OnlyPrintInvoices, AutoSendEmails and FMAMenuNumber are
''' kept on the form itself. Load sets colour, captions and the status strip and logs the form
''' start; Shown then calls InitialiseControl, and FormClosing logs the close. When the control
''' raises CloseWindow with ReSubmit true, a new import form receives all these settings plus this
''' form's text and description, is shown, and ImportInvoices runs. Otherwise close help is
''' displayed. The flag is set before Close, so the Disposed handler shows close help only when the
''' form closes some other way.
''' </summary>
Public Class frmSalesInvoiceIFCorrections

    Private mblnOnlyPrintInvoices As Boolean
    Private mstrFMAMenuNumber As String = ""
    Private blnClosedBy_uciicInvCorrections As Boolean = False
    Private mblnAutoSendEmails As Boolean

    Public Property FMAMenuNumber() As String
        Get
            Return mstrFMAMenuNumber
        End Get
        Set(ByVal value As String)
            mstrFMAMenuNumber = value
        End Set
    End Property

    Public Property OnlyPrintInvoices() As Boolean
        Get
            Return mblnOnlyPrintInvoices
        End Get
        Set(ByVal value As Boolean)
            mblnOnlyPrintInvoices = value
        End Set
    End Property

    Public Property PreventAmountEdit() As Boolean
        Get
            Return uciicInvCorrections.PreventAmountEdit
        End Get
        Set(ByVal value As Boolean)
            uciicInvCorrections.PreventAmountEdit = value
        End Set
    End Property

    Public Property ImportAllInvoices() As Boolean
        Get
            Return uciicInvCorrections.ImportAllInvoices
        End Get
        Set(ByVal value As Boolean)
            uciicInvCorrections.ImportAllInvoices = value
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

    Private Sub frmSalesInvoiceIFCorrections_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        If Not blnClosedBy_uciicInvCorrections Then
            hlpSINVIF.DisplayHelp(hlpSINVIF.TJHelpArguments("CloseHelp"))
        End If
    End Sub

    Private Sub frmSalesInvoiceIFCorrections_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        AddToEventsLog(gApp.SessionNumber, gApp.CurrentFMAUser.UserID, "APPS", EventsRecType.ertFunctionStartOrEnd, "SINVIF-Corrections " & Me.Handle.ToString, EventsStartEnd.eseEnd)
    End Sub

    Private Sub frmInvImpCorrections_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetBackColour(Me, FMABackColour)

        SetFormCaptionsTJ5(sender, uciicInvCorrections.UcTJContlsFormHeader, LGS("litFMASalesInvoiceInterface", "FMA Sales Invoice Interface"), LGS("litCorrections", "Corrections"), uciicInvCorrections.FMACompany)

        SetStatusStripFMA(stsInfo, FMAMenuNumber)
        AddToEventsLog(gApp.SessionNumber, gApp.CurrentFMAUser.UserID, "APPS", EventsRecType.ertFunctionStartOrEnd, "SINVIF-Corrections " & Me.Handle.ToString, EventsStartEnd.eseStart)
    End Sub

    Private Sub frmInvImpCorrections_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        uciicInvCorrections.InitialiseControl()
    End Sub

    Private Sub uciicInvCorrections_CloseWindow(ByVal ReSubmit As Boolean) Handles uciicInvCorrections.CloseWindow
        If ReSubmit Then
            Dim frmIF As New frmSalesInvoiceIFImport
            frmIF.AccessibleDescription = AccessibleDescription
            frmIF.OnlyPrintInvoices = OnlyPrintInvoices
            frmIF.PreventAmountEdit = PreventAmountEdit
            frmIF.ImportAllInvoices = ImportAllInvoices
            frmIF.AutoSendEmails = AutoSendEmails
            frmIF.Text = Text
            frmIF.FMAMenuNumber = FMAMenuNumber

            frmIF.Show()
            frmIF.ImportInvoices()
        Else
            hlpSINVIF.DisplayHelp(hlpSINVIF.TJHelpArguments("CloseHelp"))
        End If

        blnClosedBy_uciicInvCorrections = True
        Me.Close()
    End Sub

    Private Sub uciicInvCorrections_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uciicInvCorrections.Load

    End Sub
End Class
