Partial Class ucFMAFAMaster
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents tjtxtRelatedAsset_2 As ucTJTextBox
    Friend WithEvents tjcboRelatedLedger_2 As ucTJCombo
    Friend WithEvents tjtxtRelatedAsset_1 As ucTJTextBox
    Friend WithEvents tjcboRelatedLedger_1 As ucTJCombo
    Friend WithEvents lblRelatedAsset_2 As System.Windows.Forms.Label
    Friend WithEvents lblRelatedAsset_1 As System.Windows.Forms.Label
    Friend WithEvents tjnumAssessment As ucTJNumeric
    Friend WithEvents tjnumInsurance As ucTJNumeric
    Friend WithEvents tjnumReplacement As ucTJNumeric
    Friend WithEvents tjnumDisposal As ucTJNumeric
    Friend WithEvents tjdatAssessment As ucTJDate
    Friend WithEvents tjdatRevalued As ucTJDate
    Friend WithEvents tjdatChanged As ucTJDate
    Friend WithEvents tjdatDisposal As ucTJDate
    Friend WithEvents tjtxtReference As ucTJTextBox
    Friend WithEvents tjtxtVoucher As ucTJTextBox
    Friend WithEvents tjtxtDisposal As ucTJTextBox
    Friend WithEvents tjcboVoucher As ucTJCombo

    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents lblReference As System.Windows.Forms.Label
    Friend WithEvents lblVoucher As System.Windows.Forms.Label
    Friend WithEvents lblProceeds As System.Windows.Forms.Label
    Friend WithEvents lblDisposalMethod As System.Windows.Forms.Label
    Friend WithEvents lblAssessmentDate As System.Windows.Forms.Label
    Friend WithEvents lblRevaluationDate As System.Windows.Forms.Label
    Friend WithEvents lblDepreciationChanged As System.Windows.Forms.Label
    Friend WithEvents lblAssessmentValue As System.Windows.Forms.Label
    Friend WithEvents lblInsuranceValue As System.Windows.Forms.Label
    Friend WithEvents lblReplacementCost As System.Windows.Forms.Label
    Friend WithEvents linData_40 As TJUI1.ucTJContlsLine
    Friend WithEvents c1tabData As C1.Win.C1Command.C1DockingTab
    Friend WithEvents c1tabDataPage_1 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents c1tabDataPage_2 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents c1tabDataPage_3 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents pnlData_1 As System.Windows.Forms.Panel
    Friend WithEvents lblDepChannel_1 As System.Windows.Forms.Label
    Friend WithEvents tjlblAccount As ucTJLabel
    Friend WithEvents tjtxtSupplierName As ucTJTextBox
    Friend WithEvents lblSupplier As System.Windows.Forms.Label
    Friend WithEvents lblDepreciation As System.Windows.Forms.Label
    Friend WithEvents tjtxtAccount As ucTJTextBox
    Friend WithEvents lblNotes As System.Windows.Forms.Label
    Friend WithEvents linData_60 As TJUI1.ucTJContlsLine
    Friend WithEvents linData_25 As TJUI1.ucTJContlsLine
    Friend WithEvents tjnumDepPercent_1 As ucTJNumeric
    Friend WithEvents tjnumDepLife_1 As ucTJNumeric
    Friend WithEvents tjdatDepEnd_1 As ucTJDate
    Friend WithEvents tjdatDepStart_1 As ucTJDate
    Friend WithEvents tjlblDepMethod_1 As ucTJLabel
    Friend WithEvents tjcboDepMethod_1 As ucTJCombo

    Friend WithEvents lblEndDate As System.Windows.Forms.Label
    Friend WithEvents lblStartDate As System.Windows.Forms.Label
    Friend WithEvents lblPercent As System.Windows.Forms.Label
End Class
