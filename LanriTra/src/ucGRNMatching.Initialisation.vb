Partial Public Class ucGRNMatching
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Empty means not yet fetched; see FMACompany.
    ''' </summary>
    Private mstrFMACompany As String = ""
    Private mCnn As New OleDb.OleDbConnection           'connection to the FMASYN data
    Private WithEvents mGRNHeaderDataAdapter As New OleDb.OleDbDataAdapter
    Private WithEvents mGRNDetailDataAdapter As New OleDb.OleDbDataAdapter
    Private mdsData As New DataSet
    Private mblnShowLargeDetailsGrid As Boolean = False
    ''' <summary>
    ''' Starts as a lone separator, so approval and viewing modes treat a trimmed length above 1 as
    ''' meaning at least one matched key is present.
    ''' </summary>
    Private mstrGRNKeyMatched As String = ";"
    Private mintFMAResponseTime As Integer = 0
    Private mblnLinesMatched As Boolean = False
    Private WithEvents excelExport As clsExcel = Nothing
    Private mblnShowTaxFields As Boolean = False
    ''' <summary>
    ''' Seeded with the trimmed PO number when the control is initialised.
    ''' </summary>
    Private mstrPreviousSearchText As String = ""
    Private mstrInvDocument As String = "" ' Invoice document No- to be saved in GRN Matching

    Private ExitMode As ExitType = ExitType.etNone

    ' The form caption
    Public ReadOnly Property FormCaption() As String
        Get
            Return "FMA " & LGS("litGRNMatching", "GRN Matching", FMACompany)
        End Get
    End Property

    ''' <summary>
    ''' Always returns True.
    ''' </summary>
    Public ReadOnly Property IsDotNet() As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' The control's window handle, widened to Long.
    ''' </summary>
    Public ReadOnly Property hwnd() As Long
        Get
            Return Me.Handle
        End Get
    End Property


    ' The FMA Company Number
    Public ReadOnly Property FMACompany() As String
        Get
            ' The company number is read from the current user once and cached; if that number is
            ' empty it is read again on every call.
            If mstrFMACompany.Length = 0 Then
                mstrFMACompany = gApp.CurrentFMAUser.Company.Number
            End If

            Return mstrFMACompany
        End Get
    End Property

    ' Used by the Matching Form
    Public Property InvDocument() As String
        Get
            Return mstrInvDocument
        End Get
        Set(ByVal Value As String)
            mstrInvDocument = Value
        End Set
    End Property
    ''' <summary>
    ''' Returns True only when the mode is not removal and InitialiseControl reported no errors;
    ''' otherwise the function result is left at its default False.
    ''' </summary>
    Public Function FormOpen(ByVal Parameters As String) As Boolean

        Dim strErrors As String = ""

        ' Failures come back in strErrors rather than as exceptions, because InitialiseControl
        ' catches them itself.
        Call InitialiseControl(Parameters, strErrors)

        ' Removal mode returns False whatever strErrors holds, and it shows no message.
        If mmmMode = MatchingMode.mmRemoval Then
            FormOpen = False
        Else
            If strErrors.Length > 0 Then
                MsgBoxTJ("An error occurred while initialising" & vbCrLf & vbCrLf & strErrors, _
                     MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                FormOpen = True
            End If
        End If

    End Function


    ''' <summary>
    ''' Sets the label texts before any parameters are known; InitialiseControl later appends the
    ''' currency code to the amount labels.
    ''' </summary>
    Public Sub New()

        Me.InitializeComponent()

        '-----------------------------------------------------------------------------------------------------
        '1) Add any initialization after the InitializeComponent() call.
        '

        '2) Set the language text.
        Me.lblAccount.Text = LGS("litAccount", "Account", TextSuffixes.tsColon)
        Me.lblVoucher.Text = LGS("litVoucher", "Voucher")
        Me.lblVoucherRef.Text = LGS("litReference", "Reference")
        Me.lblVoucherDate.Text = LGS("litVoucherDate", "Voucher Date")
        Me.lblBookDate.Text = LGS("litBookDate", "Book Date")
        Me.lblBookText.Text = LGS("litText", "Text")
        ' No suffix is added here because InitialiseControl appends " " plus the currency code and
        ' a colon to this text.
        Me.lblInvoiceAmount.Text = LGS("litInvoiceNet", "Invoice Amount", TextSuffixes.tsNone)
        Me.lblSelectGRNsValue.Text = LGS("litSelectedGRNsValue", "Selected GRNs Value")
        Me.lblOutstanding.Text = LGS("litDifferencePlusMinus", "Difference +/-")
        Me.lblPONumber.Text = LGS("litPONumber", "PO Number", TextSuffixes.tsNone)
        Me.btnSearch.Text = LGS("cmdlblSearch", "Search", TextSuffixes.tsNone)
        Me.chSelected.Text = LGS("cmdShowSelected", "Show ""selected"" GRNs only", TextSuffixes.tsNone)
        Me.lblDetails.Text = LGS("litDetails", "Details", TextSuffixes.tsNone)
        Me.lblExpProdCost.Text = LGS("litProductCost", "Product Cost", TextSuffixes.tsNone)
        Me.lblProdVar.Text = LGS("litVariance", "Variance", TextSuffixes.tsNone)
        Me.lblInvGRNProdCost.Text = LGS("litInvoiceLower", "Invoiced", TextSuffixes.tsNone)
        Me.lblInvOtherCharges.Text = LGS("litOtherInvoiceAmounts", "Other Invoice Amounts")
        Me.btnRegisterOnly.Text = LGS("litRegisterForApproval", "Register for Approval", TextSuffixes.tsNone)
        Me.btnInvoiceApproved.Text = LGS("litInvoiceApproved", "Invoice Approved", TextSuffixes.tsNone)
        Me.lblApprovePassword.Text = LGS("litApprovalPassword", "Approval Password")
        Me.btnExport.Text = LGS("cmdExport", "Export", TextSuffixes.tsNone)
        Me.btnCancel.Text = LGS("cmdCancel", "Cancel", TextSuffixes.tsNone)
        Me.UcTJHelpButton.HelpToolTip = LGS("litHelpFormSuffix", "Help", TextSuffixes.tsNone)
        '

        '-----------------------------------------------------------------------------------------------------

    End Sub

    ''' <summary>
    ''' Parses a fixed-width parameter string: mode at offset 3, supplier at 4 (7 characters),
    ''' voucher group at 20 (2), voucher number at 22 (6), voucher and book dates at 28 and 36
    ''' (CCYYMMDD), currency at 44 (3), gross and net at 47 and 59 (12 each), reference and text at
    ''' 71 and 83 (12 each), PO length at 95 and the PO number at 96.
    ''' </summary>
    Public Sub InitialiseControl(ByVal Parameters As String, ByRef Errors As String)

        '=============================================================================================================================================
        ' Purpose - Initialise the form with a message
        '=============================================================================================================================================

        mblnLoaded = False

        Try

            ' A string too short for any of the substrings below throws, and the Catch turns the
            ' exception into the Errors text.
            Cursor = Cursors.WaitCursor

            '=============================================================================================================================================
            'Getting Parameters from FMA
            mmmMode = Parameters.Substring(3, 1)
            ' Characters 11 to 19 of the parameter string are not read.
            mstrSupplierAccount = Parameters.Substring(4, 7)
            mstrVoucherGroup = Parameters.Substring(20, 2)
            mstrVoucherNumber = Parameters.Substring(22, 6)

            mdatVoucherDate = GetDateFromParamString(Parameters.Substring(28, 8))
            mdatBookDate = GetDateFromParamString(Parameters.Substring(36, 8))

            mstrCurrencyCode = Parameters.Substring(44, 3)

            ' Implied two decimals: a field of "000000012345" gives 12345 / 100 = 123.45.
            mdecInvoiceGross = CDbl(Parameters.Substring(47, 12)) / 100
            mdecInvoiceNet = CDbl(Parameters.Substring(59, 12)) / 100

            ' The reference and the text are each trimmed of padding.
            mstrReference = Trim(Parameters.Substring(71, 12))
            mstrText = Trim(Parameters.Substring(83, 12))

            ' A "0" gives an empty PO number. A non-digit character throws in the conversion to
            ' Integer.
            mintPONumberLength = Parameters.Substring(95, 1)
            ' For example, "5PO123" starting at offset 95 gives a length of 5 and a PO number of
            ' "PO123".
            mstrPONumber = Parameters.Substring(96, mintPONumberLength)
            mstrPreviousSearchText = mstrPONumber.Trim
            '=============================================================================================================================================

            If mmmMode = MatchingMode.mmRemoval Then
                ' Removal deletes the matching for this voucher group and number and leaves before
                ' any display setup; mblnLoaded stays False in this case.
                DeleteInvoice(mstrVoucherGroup, mstrVoucherNumber)
                Exit Sub
            End If


            ' With this format, 1234.5 is shown as "1,234.50".
            mstrDefaultNumberFormat = "#,##0.00"
            mstrDefaultIntegerFormat = "#,##0"

            'get the creditor account
            Dim dvSupplierDataView As DataView    'store the supplier details from fma here
            dvSupplierDataView = GetCreditorAccountInfo(FMACompany, mstrSupplierAccount)

            ' An unknown supplier is recorded in Errors but setup continues, so FormOpen later
            ' reports it; an exception further on replaces this message.
            If dvSupplierDataView.Count > 0 Then
                lblAccountText.Text = GetCharTrans(dvSupplierDataView(0)("ACCOUNT_FORMATTED").ToString & "  " & dvSupplierDataView(0)("ACCOUNT_NAME").ToString)
            Else
                Errors = "Supplier Account is Invalid."
            End If

            lblVoucherText.Text = mstrVoucherGroup & " - " & mstrVoucherNumber
            lblVoucherRefText.Text = GetCharTrans(mstrReference)
            lblInvoiceAmountText.Text = mdecInvoiceNet.ToString(mstrDefaultNumberFormat)
            ' The currency code is added to the base text, for example "Invoice Amount"
            ' becomes "Invoice Amount EUR:".
            lblInvoiceAmount.Text = LGS("litInvoiceNet", "Invoice Amount", TextSuffixes.tsNone) & " " & mstrCurrencyCode & ":"
            lblExpProdCost.Text = LGS("litProductCost", "Product Cost", TextSuffixes.tsNone) & " " & mstrCurrencyCode & ":"
            lblProdVar.Text = LGS("litVariance", "Variance", TextSuffixes.tsNone) & " " & mstrCurrencyCode & ":"
            lblInvGRNProdCost.Text = LGS("litInvoiceLower", "Invoiced", TextSuffixes.tsNone) & " " & mstrCurrencyCode & ":"
            ' The totals start at zero.
            lblSelGRNValText.Text = "0.00"
            lblExpProdCostText.Text = "0.00"
            lblProdVarText.Text = "0.00"
            lblInvGRNProdCostText.Text = "0.00"
            c1NumOtherAmounts.Value = 0 '- FA-1011 - Clearing other charges from last matching user
            ' Both dates use the short date pattern of the current thread's culture.
            lblVoucherDateText.Text = Format(mdatVoucherDate, Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern)
            lblBookDateText.Text = Format(mdatBookDate, Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern)
            lblBookTextText.Text = mstrText

            ' SetupData runs after the header labels are filled and before the mode-specific
            ' choices and the header refresh below.
            SetupData()

            ' Removal has no case here because it has already left the method.
            Select Case mmmMode
                Case MatchingMode.mmApproval
                    btnRegisterOnly.Text = LGS("litInvoiceNotApproved", "Invoice Not Approved", TextSuffixes.tsNone)
                    mblnShowLargeDetailsGrid = True
                    txtPONumberSearch.Text = Trim(mstrPONumber)
                    ' "Selected only" is ticked only when no PO number was passed and matched keys
                    ' are present.
                    chSelected.Checked = (txtPONumberSearch.Text.Trim.Length = 0 And mstrGRNKeyMatched.Trim.Length > 1)
                Case MatchingMode.mmNew
                    txtPONumberSearch.Text = Trim(mstrPONumber)
                    chSelected.Checked = False                      ' by default
                Case MatchingMode.mmRegistration
                    txtPONumberSearch.Text = Trim(mstrPONumber)
                    chSelected.Checked = (txtPONumberSearch.Text.Trim.Length = 0 And mstrGRNKeyMatched.Trim.Length > 1)
                    ' Registration mode cannot approve the invoice.
                    btnInvoiceApproved.Enabled = False
            End Select

            ' The second argument is True only when neither filter applies. For example, a new
            ' matching with PO "PO123" passes False because the search box is filled.
            Call RefreshHeaderData(True, Not (chSelected.Checked Or txtPONumberSearch.Text.Trim.Length > 0))

            ResizeControl()

            Cursor = Cursors.Default

        Catch ex As Exception

            ' The exception text replaces any earlier message, such as the invalid-supplier one.
            Errors = ex.Message
            Cursor = Cursors.Default
            ' After tracing, the host is sent "0" to signal the failure.
            gTrace.TraceException(ex)

            'we should notify FMA that an error occured
            gApp.SendDataToFMA("0")

        End Try

        ' Marks the control as loaded whether or not initialisation succeeded.
        mblnLoaded = True

    End Sub

    ''' <summary>
    ''' Splits the string into 4, 2 and 2 characters for year, month and day. DateSerial rolls over
    ''' out-of-range months or days, non-digits throw, and an empty string returns the default Date
    ''' value; the callers in this file always pass 8 characters.
    ''' </summary>
    Private Function GetDateFromParamString(ByVal DateString As String) As Date

        '=============================================================================================================================================
        'Purpose: to convert a date from a string in the format CCYYMMDD to a date
        '=============================================================================================================================================

        If DateString.Length > 0 Then
            GetDateFromParamString = DateSerial(CInt(DateString.Substring(0, 4)), CInt(DateString.Substring(4, 2)), CInt(DateString.Substring(6, 2)))
        End If

    End Function

End Class
