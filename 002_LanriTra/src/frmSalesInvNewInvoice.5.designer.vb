Partial Class frmSalesInvNewInvoice
    Inherits System.Windows.Forms.Form

End Class
