Partial Public Class ucSalesInvoiceIFCorrections
    Inherits System.Windows.Forms.UserControl

#Region " Form Variables "

#End Region

    'This is fugly I know, but I originally wrote this happy to code for a 100% MDI application with a single company,
    'and then it grew to have multiple companies, so just at the top of the screen and then you can just read the company
    'from that at run time.  However they have dozens of tabs for different parts of the document and one those tabs is 
    'a tab control (or something similar).  That is a seperate application window so whoops the current FMA company 
    'variable just went out the window!
    Friend ReadOnly Property FMACompany() As String
        Get
            ' OrElse stops before AccessibleDescription is read when there is no parent form; in
            ' either missing case the company comes from FMAClient_Interface, looked up by the
            ' function code "SINVIF".
            If Me.ParentForm Is Nothing OrElse Me.ParentForm.AccessibleDescription Is Nothing Then
                Return FMAClient_Interface.GetFMACompanyForFMAFunction("SINVIF")
            Else
                ' The company is the first three characters of the parent form's
                ' AccessibleDescription, so "ABC Sales" gives "ABC"; a description shorter than
                ' three characters, including an empty one, makes Substring throw
                ' ArgumentOutOfRangeException.
                Return Me.ParentForm.AccessibleDescription.Substring(0, 3)
            End If
        End Get
    End Property

    Public Property PreventAmountEdit() As Boolean
        Get
            Return mblnPreventAmountEdit
        End Get
        Set(ByVal Value As Boolean)
            mblnPreventAmountEdit = Value
        End Set
    End Property

    Public Property ImportAllInvoices() As Boolean
        Get
            Return mblnImportAllInvoices
        End Get
        Set(ByVal value As Boolean)
            Dim blnRefresh As Boolean
            ' A reload happens only when the value really changes and the control is visible:
            ' false to true while shown reloads, but setting the same value, or any value while
            ' hidden, only stores it.
            blnRefresh = (mblnImportAllInvoices <> value) And Me.Visible
            ' The field is stored before the reload, so anything that reads ImportAllInvoices
            ' during PopulateInvoices gets the new value.
            mblnImportAllInvoices = value
            If blnRefresh Then
                PopulateInvoices()
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is the shown way to load the invoices outside a visible ImportAllInvoices change, so a
    ''' host that sets ImportAllInvoices while the control is hidden needs this call to load the
    ''' grid.
    ''' </summary>
    Public Sub InitialiseControl()
        'Populate the invoices grid with what might be affected by the integration error messages
        PopulateInvoices()
    End Sub

End Class
