<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ucFMAAccountMaster
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblAnalysisCodes As System.Windows.Forms.Label
    Friend WithEvents lblYearEndException As System.Windows.Forms.Label
    Friend WithEvents lblAnalysisRuleException As System.Windows.Forms.Label
    Friend WithEvents lblReporting As System.Windows.Forms.Label
    Friend WithEvents lblAnalysisCodePolicies As System.Windows.Forms.Label
    Friend WithEvents lblAccrualAccount As System.Windows.Forms.Label
    Friend WithEvents lblRelatedAccount As System.Windows.Forms.Label
    Friend WithEvents lblRelatedAccounts As System.Windows.Forms.Label
    Friend WithEvents lblCurrency_2 As System.Windows.Forms.Label
    Friend WithEvents lblCountry_2 As System.Windows.Forms.Label
    Friend WithEvents lblStatus_2 As System.Windows.Forms.Label
    Friend WithEvents lblPostcode_2 As System.Windows.Forms.Label
    Friend WithEvents lblName_2 As System.Windows.Forms.Label
    Friend WithEvents lblAccountName_2 As System.Windows.Forms.Label
    Friend WithEvents lblInvoiceContra As System.Windows.Forms.Label
    Friend WithEvents lblCreditLimit As System.Windows.Forms.Label
    Friend WithEvents lblPayAccount As System.Windows.Forms.Label
    Friend WithEvents lblPaymentMethod As System.Windows.Forms.Label
    Friend WithEvents lblBankDetails As System.Windows.Forms.Label
    Friend WithEvents lblPaymentTerms As System.Windows.Forms.Label
    Friend WithEvents lblVATNumber_2 As System.Windows.Forms.Label
    Friend WithEvents lblVatCountry_2 As System.Windows.Forms.Label
    Friend WithEvents lblVatType As System.Windows.Forms.Label
    Friend WithEvents lblBankCode_1 As System.Windows.Forms.Label
    Friend WithEvents lblBankCode_4 As System.Windows.Forms.Label
    Friend WithEvents lblBankCode_3 As System.Windows.Forms.Label
    Friend WithEvents lblBankCode_2 As System.Windows.Forms.Label
    Friend WithEvents lblEmail_2 As System.Windows.Forms.Label
    Friend WithEvents lblFax_2 As System.Windows.Forms.Label
    Friend WithEvents lblTelephone_2 As System.Windows.Forms.Label
    Friend WithEvents lblContact_2 As System.Windows.Forms.Label
    Friend WithEvents lblReference_2 As System.Windows.Forms.Label
    Friend WithEvents lblCertificateReference As System.Windows.Forms.Label
    Friend WithEvents lblSelectorB As System.Windows.Forms.Label
    Friend WithEvents lblAdminCode As System.Windows.Forms.Label
    Friend WithEvents lblCertificate As System.Windows.Forms.Label
    Friend WithEvents lblSelectorA As System.Windows.Forms.Label
    Friend WithEvents lblReportingCode As System.Windows.Forms.Label
    Friend WithEvents lblAddress_0 As System.Windows.Forms.Label
    Friend WithEvents lblAddress_2 As System.Windows.Forms.Label
    Friend WithEvents lblLanguage As System.Windows.Forms.Label
    Friend WithEvents lblAccountNo As System.Windows.Forms.Label
    Friend WithEvents lblLedger As System.Windows.Forms.Label
    Friend WithEvents tjlblAccount As ucTJLabel
    Friend WithEvents tjtxtAddressLine_6 As ucTJTextBox
    Friend WithEvents pnlAccNotes As System.Windows.Forms.Panel
    Friend WithEvents linAccNotes As TJUI1.ucTJContlsLine
    Friend WithEvents lblAccNotes As System.Windows.Forms.Label
    ''' <summary>
    ''' txtAccNotes is a RichTextBox, so it can hold formatted content through its Rtf property as
    ''' well as plain text through Text.
    ''' </summary>
    Friend WithEvents txtAccNotes As System.Windows.Forms.RichTextBox
    ''' <summary>
    ''' lblVewAccountNotes is a LinkLabel, which reports clicks on its link area through the
    ''' LinkClicked event as well as the ordinary Click event.
    ''' </summary>
    Friend WithEvents lblVewAccountNotes As System.Windows.Forms.LinkLabel

    ' Event to handle the AcceptButton click event

    ' Event to handle the CancelButton click event

    ' Event to handle the Header Change event

    ' object to hold the procceses mode the program is in
    Private mProcess As mProcesses 'Is the process variable
    ' flag used to 'detect' the first time in
    Private mblnActivated As Boolean 'Is the first time variable
    ''' <summary>
    ''' mblnIsEnquiry starts as False when the control is created and stays False until code in the
    ''' class sets it.
    ''' </summary>
    Private mblnIsEnquiry As Boolean 'enquiry mode variable
    ''' <summary>
    ''' mblnEditMode is a separate Boolean from mblnIsEnquiry, so the two can both be True at once
    ''' unless the code that writes them keeps them apart. It also starts as False.
    ''' </summary>
    Private mblnEditMode As Boolean
    'flag indicating whether the record has been updated
    Private mblnUpdated As Boolean
    ''' <summary>
    ''' The account in the selector; empty until one is chosen (the company record is "0000000").
    ''' </summary>
    Private mstrAccountNo As String = ""
    ''' <summary>
    ''' mstrSwitch is also Nothing until assigned, and because it is a String rather than an
    ''' enumeration, the compiler does not limit what values it can hold.
    ''' </summary>
    Private mstrSwitch As String
    ''' <summary>
    ''' mEx holds an Exception at class level, so a caught exception can outlive the Catch block
    ''' that stored it. It is Nothing until assigned, so its Message or other members can be read
    ''' only after a check that it is not Nothing.
    ''' </summary>
    Private mEx As Exception
#Region "Private Instance Declarations"

    ''' <summary>
    ''' mClass holds a clsFMAAccountMaster instance and is Nothing until assigned, so reaching any
    ''' of its members before then throws NullReferenceException.
    ''' </summary>
    Private mClass As clsFMAAccountMaster

#End Region

End Class
