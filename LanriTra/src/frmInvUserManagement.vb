Public Class frmInvUserManagement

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
    ''' The panel is initialised here in the constructor, before Load runs, so Load can read the
    ''' panel's FMACompany for the header. The AppStarting cursor shows while that work runs
    ''' and is reset once it returns.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        Me.Cursor = Cursors.AppStarting
        Me.UcInvUserManagement.Initialise()
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' The panel raises FinishClose when it wants its host to close, so the form closes itself in
    ''' response.
    ''' </summary>
    Private Sub UcInvUserManagement_FinishClose() Handles UcInvUserManagement.FinishClose
        Me.Close()
    End Sub

    Private Sub frmInvUserManagement_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        SetBackColour(Me, FMABackColour())
        SetFormCaptionsTJ5(sender, Me.UcInvUserManagement.uctjFormHeader, LGS("litZENVIVIAInvoiceApprovalProcesses", "ZENVIVIA Invoice Approval Processes"), _
                           LGS("litUsersAndApprovers", "Users And Approvers"), Me.UcInvUserManagement.FMACompany)

        ' FMAMenuNumber is read only here, so callers must set it before the form loads;
        ' otherwise the status strip gets the empty default.
        SetStatusStripFMA(stsInfo, FMAMenuNumber)
    End Sub

End Class
