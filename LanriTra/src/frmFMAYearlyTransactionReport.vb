''' <summary>
''' Hosts the yearly transaction report control, sizes it to fill the client area on every resize,
''' and takes the window caption from its FormCaption on load. Initialise runs on Shown, after the
''' window is on screen, and the control's UserClose event closes the form.
''' </summary>
Public Class frmFMAYearlyTransactionReport

    Private Sub frmFMAYearlyTransactionReport_Load(sender As Object, e As EventArgs) Handles Me.Load
        sender.text = UcFMAYearlyTransactionReport1.FormCaption
    End Sub

    Private Sub frmFMAYearlyTransactionReport_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        UcFMAYearlyTransactionReport1.Left = 0
        UcFMAYearlyTransactionReport1.Top = 0
        UcFMAYearlyTransactionReport1.Width = Me.ClientRectangle.Width
        UcFMAYearlyTransactionReport1.Height = Me.ClientRectangle.Height
    End Sub

    Private Sub frmFMAYearlyTransactionReport_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        UcFMAYearlyTransactionReport1.Initialise()
    End Sub

    Private Sub UcDbtrRmdrLettersCopyTemplate1_UserClose() Handles UcFMAYearlyTransactionReport1.UserClose
        Me.Close()
    End Sub

    ''' <summary>
    ''' Passes straight through to the hosted control, so a value set before Show is already on the
    ''' control when Shown calls Initialise.
    ''' </summary>
    Friend Property AllowAllCompanies As Boolean
        Get
            Return UcFMAYearlyTransactionReport1.AllowAllCompanies
        End Get
        Set(value As Boolean)
            UcFMAYearlyTransactionReport1.AllowAllCompanies = value
        End Set
    End Property

End Class
