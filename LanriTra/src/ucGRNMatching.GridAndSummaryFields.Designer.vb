Partial Class ucGRNMatching
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents fgGRNs As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents fgGRNDetail As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblDetails As System.Windows.Forms.Label
    Friend WithEvents txtApprovePassword As System.Windows.Forms.TextBox
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents pnlSummary As System.Windows.Forms.Panel
    Friend WithEvents lblSelGRNValText As System.Windows.Forms.Label
    Friend WithEvents lblInvoiceAmountText As System.Windows.Forms.Label
    Friend WithEvents lblVoucherRefText As System.Windows.Forms.Label
    Friend WithEvents lblVoucherText As System.Windows.Forms.Label
    Friend WithEvents lblAccountText As System.Windows.Forms.Label
    Friend WithEvents lblSelectGRNsValue As System.Windows.Forms.Label
    Friend WithEvents lblInvoiceAmount As System.Windows.Forms.Label
    Friend WithEvents lblVoucher As System.Windows.Forms.Label
    Friend WithEvents lblAccount As System.Windows.Forms.Label
    Friend WithEvents lblVoucherRef As System.Windows.Forms.Label
    Friend WithEvents chSelected As System.Windows.Forms.CheckBox
    Friend WithEvents lblPONumber As System.Windows.Forms.Label
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents txtPONumberSearch As System.Windows.Forms.TextBox
    Friend WithEvents lblBookDate As System.Windows.Forms.Label
    Friend WithEvents lblVoucherDate As System.Windows.Forms.Label
    Friend WithEvents lblBookTextText As System.Windows.Forms.Label
    Friend WithEvents lblBookText As System.Windows.Forms.Label
    Friend WithEvents lblBookDateText As System.Windows.Forms.Label
    Friend WithEvents lblVoucherDateText As System.Windows.Forms.Label
    Friend WithEvents lblOutstanding As System.Windows.Forms.Label
    Friend WithEvents lblOutstandingText As System.Windows.Forms.Label
    Friend WithEvents lblApprovePassword As System.Windows.Forms.Label
    Friend WithEvents btnRegisterOnly As System.Windows.Forms.Button
    Friend WithEvents btnInvoiceApproved As System.Windows.Forms.Button
    Friend WithEvents tjlnSummaryBase As TJUI1.ucTJContlsLine
    Friend WithEvents tjlnTopGridTop As TJUI1.ucTJContlsLine
    Friend WithEvents tjlnTopGridBase As TJUI1.ucTJContlsLine
    Friend WithEvents tjlnBottomGridTop As TJUI1.ucTJContlsLine
    Friend WithEvents tjlnBottomGridBase As TJUI1.ucTJContlsLine
    Friend WithEvents pnlInvoiceBreakdown As System.Windows.Forms.Panel
    Friend WithEvents tjlnScreenBase As TJUI1.ucTJContlsLine
    Friend WithEvents c1NumOtherAmounts As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents lblOK As System.Windows.Forms.Label
    Friend WithEvents lblExpProdCost As System.Windows.Forms.Label
    Friend WithEvents lblProdVar As System.Windows.Forms.Label
    Friend WithEvents lblInvGRNProdCostText As System.Windows.Forms.Label
    Friend WithEvents lblProdVarText As System.Windows.Forms.Label
    Friend WithEvents lblExpProdCostText As System.Windows.Forms.Label
    Friend WithEvents lblInvOtherCharges As System.Windows.Forms.Label
    Friend WithEvents lblInvGRNProdCost As System.Windows.Forms.Label
    Friend WithEvents UcTJHelpButton As TJUI1.ucTJHelpButton

End Class
