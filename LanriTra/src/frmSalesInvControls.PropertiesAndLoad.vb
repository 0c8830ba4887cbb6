Imports VELMENEX
Imports VELMENEX.AppPublic
Imports System.Data.OleDb

Partial Public Class frmSalesInvControls
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Backed by mstrFMAMenuNumber; Load passes it to SetStatusStripFMA, so set it before the form
    ''' is shown.
    ''' </summary>
    Public Property FMAMenuNumber() As String
        Get
            Return mstrFMAMenuNumber
        End Get
        Set(ByVal Value As String)
            mstrFMAMenuNumber = Value
        End Set
    End Property

    ''' <summary>
    ''' When AccessibleDescription is set, its first three characters are the company, so it must
    ''' hold at least three characters; otherwise the company is looked up for the BSINVH function.
    ''' </summary>
    Friend ReadOnly Property FMACompany() As String
        Get
            If Me.AccessibleDescription Is Nothing Then
                Return FMAClient_Interface.GetFMACompanyForFMAFunction("BSINVH")
            Else
                Return Me.AccessibleDescription.Substring(0, 3)
            End If
        End Get
    End Property

    ''' <summary>
    ''' True only when the table copied from ControlsDataView(False) has a ZUGFERD_INVOICES column,
    ''' so the option follows the table's schema rather than a stored value.
    ''' </summary>
    Private ReadOnly Property ZUGFeRDOption As Boolean
        Get
            Return ControlsDataView(False).ToTable.Columns.Contains("ZUGFERD_INVOICES")
        End Get
    End Property

#End Region

#Region " General Event Handlers "
    ''' <summary>
    ''' Text with visible characters goes through GetCharTrans and loses its trailing spaces;
    ''' whitespace-only or DBNull values skip translation and are just trimmed.
    ''' </summary>
    Private Sub TranslateCharsFromDB(ByVal sender As Object, ByVal cevent As System.Windows.Forms.ConvertEventArgs)
        If CNullStr(cevent.Value).Trim.Length > 0 Then
            cevent.Value = GetCharTrans(CNullStr(cevent.Value), False).TrimEnd
        Else
            cevent.Value = CNullStr(cevent.Value).Trim
        End If
    End Sub

    ''' <summary>
    ''' Unlike DataWriteSetBlankTextToNull, blank values are left as they are rather than turned
    ''' into DBNull.
    ''' </summary>
    Private Sub TranslateCharsToDB(ByVal sender As Object, ByVal cevent As System.Windows.Forms.ConvertEventArgs)
        'If DBNull value, nothing to translate.
        If CNullStr(cevent.Value).TrimEnd.Length > 0 Then
            cevent.Value = GetCharTrans(cevent.Value, True).TrimEnd
        End If
    End Sub
    Private Sub DataWriteSetBlankTextToNull(ByVal sender As Object, ByVal cevent As System.Windows.Forms.ConvertEventArgs)

        ' DataWriteSetBlankTextToNull is in EVERY form with Databinding
        ' Is called on formatting of data for DB (ie writing to db)
        ' Ensures no trailing spaces saved to DB and Set Blank Text to NULL

        cevent.Value = CStrToNull(cevent.Value)                    'renders blank text same as DBNull
        ' CStrToNull has already turned blank text into DBNull, so only values with visible
        ' characters reach GetCharTrans.
        If Not IsDBNull(cevent.Value) Then
            If CNullStr(cevent.Value).TrimEnd.Length > 0 Then
                cevent.Value = GetCharTrans(cevent.Value, True).TrimEnd
            End If
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Each caption is fetched from LGS by key, with an English text passed alongside; tab, button
    ''' and label captions all depend on this running after the controls exist.
    ''' </summary>
    Private Sub FormLanguageSetup()
        btnSave.Text = LGS("cmdSave", "OK")
        btnCancel.Text = LGS("cmdCancel", "Cancel")
        SetFormCaptionsTJ5(Me, Me.uctjFormHeader, LGS("litFMASalesInvoicing_Name", "FMA Sales Invoicing"), LGS("litInvControlParameters", "Control Parameters"), Me.FMACompany)
        c1tpDeferredRevenue.Text = LGS("litInvDeferredRevenue", "Deferred Revenue")
        c1tpStandardParameters.Text = LGS("litInvStandardParmeters", "Standard Parmeters")

        lblTitleInvoice.Text = LGS("litInvoice", "Invoice")
        lblDefaultDocLanguage.Text = LGS("litInvDefaultDocLanguage", "Invoice Language")
        lblPaymentTerms.Text = LGS("litInvPaymentTerms", "Payment Terms")
        lblPayTerms0.Text = LGS("litInvPayTermaPrintOnInv", "Print on Invoice")
        lblPayTermsLit.Text = LGS("litInvOurText", "Our Text")
        lblTitleDefaultVATCodes.Text = LGS("litInvDefaultVATCodes", "Default VAT Codes")
        lblVATInland.Text = LGS("litVATInland", "Inland")
        lblVATInlandMulti.Text = LGS("litVATInlandMulti", "Inland Multi-rate")
        lblVATIntraECGoods.Text = LGS("litVATECGoods", "EC - Goods")
        lblVATIntraECServices.Text = LGS("litVATECServices", "EC - Services")
        lblVATExport.Text = LGS("litNonEC", "Non-EC")

        lblTitleEmail.Text = LGS("litEmail", "E-mail")
        lblEmailNewInvoice.Text = LGS("litInvEmailNewInvoice", "E-mail - New Invoice")
        lblEmailSubjectNew.Text = LGS("litInvEmailSubject", "Subject")
        lblEmailMessageNew.Text = LGS("litInvEmailMessage", "Message")
        lblEmailReprint.Text = LGS("litInvEmailInvoiceCopy", "E-mail - Invoice Copy")
        ' The same keys as the new-invoice labels, so one translation serves both subject and
        ' message pairs.
        lblEmailSubjectReprint.Text = LGS("litInvEmailSubject", "Subject")
        lblEmailMessageReprint.Text = LGS("litInvEmailMessage", "Message")

        chkPrintHeadersAndFooters.Text = LGS("litInvPrintLetterhead", "Printing: Include FMA Company Letterhead")
        chkZUGFeRDElectronicInvoices.Text = LGS("litInvPDFZUGFeRD", "Electronic Invoices: ZUGFeRD/Factur-X Compliant")

        lblVoucherGroup.Text = LGS("litVoucherGroup", "Voucher Group")
        lblAccount.Text = LGS("litAccount", "Account")
        lblContra.Text = LGS("litContraAccount", "Contra Account")
        lblCostCentre.Text = LGS("litCostCentre", "Cost Centre")
        lblProject.Text = LGS("litProject", "Project")
        lblACode.Text = LGS("litACode", "A-Code")

        btnAdd.Text = LGS("cmdAdd", "&Add")
        btnEdit.Text = LGS("cmdEdit", "&Edit")
        btnDelete.Text = LGS("cmdDelete", "Delete")
        btnSaveRVRules.Text = LGS("cmdSave", "OK")
        btnCancelRVRules.Text = LGS("cmdCancel", "Cancel")

    End Sub

    ''' <summary>
    ''' Order matters: combos are filled and captions set before InitialiseData and InitialiseRVData
    ''' run, and the final focus and default-button setup is reached only if both succeed.
    ''' </summary>
    Private Sub frmSalesInvControls_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strFilter As String
        Dim oTaxCodesDV As DataView

        SetBackColour(Me, FMABackColour())

        tjcboDocLanguage.LoadCombo(Me.FMACompany, "", InvDocLanguageDataView.ToTable)
        tjcboPaymentTerms.LoadCombo(Me.FMACompany, "", ControlPaymentTermsDDList.ToTable)

        'Special handling for VAT rates - need to translate system tax name to standard VAT tax names.
        oTaxCodesDV = FMATaxTypes(True)
        ' The renames change the view's underlying table, so every later ToTable copy carries CODE
        ' and NAME columns for LoadCombo.
        oTaxCodesDV.Table.Columns("TAX_CODE").ColumnName = "CODE"
        oTaxCodesDV.Table.Columns("TAX_NAME").ColumnName = "NAME"

        ' RowFilter is reassigned before each combo and ToTable copies only the rows it passes, so
        ' each combo gets its own subset; for example, a row with a blank usage and rate 99.999
        ' lands only in the multi-rate combo.
        oTaxCodesDV.RowFilter = "T91_Usage = ' ' And TAX_RATE <> 99.999"
        tjcboVATInlandDefault.LoadCombo(Me.FMACompany, "", oTaxCodesDV.ToTable)
        ' A combo with no matching tax codes becomes read-only rather than offering an empty list.
        tjcboVATInlandDefault.ReadOnly = (oTaxCodesDV.Count = 0)

        oTaxCodesDV.RowFilter = "T91_Usage = ' ' And TAX_RATE = 99.999"
        tjcboVATInlandMulti.LoadCombo(Me.FMACompany, "", oTaxCodesDV.ToTable)
        tjcboVATInlandMulti.ReadOnly = (oTaxCodesDV.Count = 0)

        oTaxCodesDV.RowFilter = "T91_Usage = 'E'"
        tjcboVATIntraECGoods.LoadCombo(Me.FMACompany, "", oTaxCodesDV.ToTable)
        tjcboVATIntraECGoods.ReadOnly = (oTaxCodesDV.Count = 0)

        oTaxCodesDV.RowFilter = "T91_Usage = 'F'"
        tjcboVATIntraECServices.LoadCombo(Me.FMACompany, "", oTaxCodesDV.ToTable)
        tjcboVATIntraECServices.ReadOnly = (oTaxCodesDV.Count = 0)

        oTaxCodesDV.RowFilter = "T91_Usage = 'X'"
        tjcboVATExport.LoadCombo(Me.FMACompany, "", oTaxCodesDV.ToTable)
        tjcboVATExport.ReadOnly = (oTaxCodesDV.Count = 0)

        FormLanguageSetup()

        'Setup combo tjcboVoucherGroup...
        strFilter = "(T71_USAGE_CODE LIKE 'ID%' OR T71_USAGE_CODE LIKE 'CD%')"
        ' Only voucher groups whose usage code starts with ID or CD are offered.
        tjcboVoucherGroup.LoadCombo(Me.FMACompany, strFilter, Nothing)
        tjcboVoucherGroup.FMACompany = Me.FMACompany
        tjtxtAccount.FMACompany = Me.FMACompany
        tjtxtContra.FMACompany = Me.FMACompany
        tjtxtCostCentre.FMACompany = Me.FMACompany
        tjtxtProject.FMACompany = Me.FMACompany
        tjtxtACode.FMACompany = Me.FMACompany

        ' If InitialiseData fails the form closes and Exit Sub stops the rest of Load, so the
        ' deferred-revenue data is never loaded.
        If InitialiseData() = False Then
            Me.Close()
            Exit Sub
        End If
        If InitialiseRVData() = False Then
            Me.Close()
            Exit Sub
        End If


        Me.AcceptButton = btnSave
        ' Escape triggers btnClose, not btnCancel.
        Me.CancelButton = btnClose

        SetStatusStripFMA(stsInfo, FMAMenuNumber, 0)

        ' The first tab is selected before focusing the language combo so that the control is on
        ' the visible page.
        c1tabParameters.SelectedIndex = 0
        tjcboDocLanguage.SetFocus()

    End Sub

End Class
