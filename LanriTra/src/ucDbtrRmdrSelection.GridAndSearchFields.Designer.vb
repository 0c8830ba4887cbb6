Partial Public Class ucDbtrRmdrSelection
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents pnlGridContain As System.Windows.Forms.Panel
    Friend WithEvents fgData As C1.Win.C1FlexGrid.C1FlexGrid
    Public WithEvents btnEscape As System.Windows.Forms.Button
    Public WithEvents pnlButtons As System.Windows.Forms.Panel
    Public WithEvents btnSelectItems As System.Windows.Forms.Button
    Public WithEvents btnAbort As System.Windows.Forms.Button
    Friend WithEvents pnlGridButtons As System.Windows.Forms.Panel
    Friend WithEvents btnExclude As System.Windows.Forms.Button
    Friend WithEvents btnInclude As System.Windows.Forms.Button
    Friend WithEvents pnlGridLetters As System.Windows.Forms.Panel
    Friend WithEvents pnlGridButtons3 As System.Windows.Forms.Panel
    Friend WithEvents btnUseThisTemplate As System.Windows.Forms.Button
    Friend WithEvents fgLetters As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pnlSearch2 As System.Windows.Forms.Panel
    Friend WithEvents pnlSearchAccountFilters As System.Windows.Forms.Panel
    Friend WithEvents lblReminderDays As System.Windows.Forms.Label
    Friend WithEvents lblPrevReminder As System.Windows.Forms.Label
    Friend WithEvents lblOverdueDays As System.Windows.Forms.Label
    Friend WithEvents c1deUptoDate As C1.Win.C1Input.C1DateEdit
    Friend WithEvents c1deFromDate As C1.Win.C1Input.C1DateEdit
    Friend WithEvents chkUptoDate As System.Windows.Forms.CheckBox
    Friend WithEvents chkFromDate As System.Windows.Forms.CheckBox
    Friend WithEvents c1cboLedger As C1.Win.C1List.C1Combo
    Friend WithEvents lblLedger As System.Windows.Forms.Label
    Friend WithEvents c1cboSelectorB As C1.Win.C1List.C1Combo
    Friend WithEvents c1cboSelectorA As C1.Win.C1List.C1Combo
    Friend WithEvents c1cboAdminCode As C1.Win.C1List.C1Combo
    Friend WithEvents c1cboReporting As C1.Win.C1List.C1Combo
    Friend WithEvents lblLanguage As System.Windows.Forms.Label
    Friend WithEvents c1cboCreditType As C1.Win.C1List.C1Combo
    Friend WithEvents lblReportingCode As System.Windows.Forms.Label
    Friend WithEvents lblSelectorA As System.Windows.Forms.Label
    Friend WithEvents lblCreditType As System.Windows.Forms.Label
    Friend WithEvents lblAdminCode As System.Windows.Forms.Label
    Friend WithEvents lblSelectorB As System.Windows.Forms.Label
    Friend WithEvents rbtnSearchNow As System.Windows.Forms.RadioButton
    Friend WithEvents lblSelectItems As System.Windows.Forms.Label
    Friend WithEvents rbtnZENVIVIASearch As System.Windows.Forms.RadioButton
    Friend WithEvents btnZENVIVIASearch As System.Windows.Forms.Button
    Friend WithEvents btnPreviewLetters As System.Windows.Forms.Button
    Friend WithEvents lblAdditionalDate As System.Windows.Forms.Label
    Public WithEvents pnlBackToLetters As System.Windows.Forms.Panel
    Public WithEvents Button1 As System.Windows.Forms.Button
    Public WithEvents btnBackToLetters As System.Windows.Forms.Button
    Friend WithEvents c1deAdditionalDate As C1.Win.C1Input.C1DateEdit
    Friend WithEvents pnlGridButtons2 As System.Windows.Forms.Panel
    Friend WithEvents btnProduce As System.Windows.Forms.Button
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents c1cboLanguage As C1.Win.C1List.C1Combo
    Friend WithEvents btnAddAccount As System.Windows.Forms.Button
    Friend WithEvents btnPreviewTemplate As System.Windows.Forms.Button

End Class
