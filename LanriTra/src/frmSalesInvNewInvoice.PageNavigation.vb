Imports System.Data.OleDb
Imports C1.Win.C1Command

Imports LanriTra.modFormatting
Imports LanriTra.modLanguage

Partial Public Class frmSalesInvNewInvoice
    Inherits System.Windows.Forms.Form

#Region "Property Declaration"

#End Region


    ''' <summary>
    ''' Validation runs only for forward moves. It first checks the page being left, then re-checks
    ''' earlier pages the target lies beyond, and finally requires the target's preceding stage to
    ''' be initialised before InitialisePage runs for it.
    ''' </summary>
    Private Sub c1tabInvoice_SelectedIndexChanging(sender As Object, e As C1.Win.C1Command.SelectedIndexChangingEventArgs) Handles c1tabInvoice.SelectedIndexChanging


        ' Runs on every change attempt, including ones that are then cancelled, so a pending split
        ' never survives a page switch.
        CancelSplit()

        Dim c1tab As C1DockingTab = CType(sender, C1DockingTab)

        ' Moving backwards skips all validation but still passes through the initialisation gate
        ' and InitialisePage below.
        If e.NewIndex > c1tab.SelectedIndex Then
            Dim mblnCheckedGridData As Boolean = False
            Select Case c1tab.SelectedIndex
                Case InvoicePage.ipHeader
                    e.Cancel = Not ValidateHeader()
                Case InvoicePage.ipDetails
                    e.Cancel = Not ValidateDetails(False)
                    ' Records that the details were already validated, so the second-stage check
                    ' below does not run ValidateDetails twice.
                    mblnCheckedGridData = True
                Case InvoicePage.ipDocument
                    e.Cancel = Not ValidateHeader()
                    ' Leaving the preview re-checks both the header and the lines, because either
                    ' could have changed since the preview was built.
                    If Not e.Cancel Then
                        e.Cancel = Not (ValidateDetails(False))
                    End If
                Case InvoicePage.ipPostings
                    e.Cancel = Not ValidatePostings()

                    'completing editing, to invoke validation
                    e.Cancel = e.Cancel Or (fgPosting.Editor IsNot Nothing)
                Case InvoicePage.ipDeferredRevenue
                    e.Cancel = Not ValidatePostingsRV()
            End Select
            If Not e.Cancel Then
                ' A jump from any later page re-validates the header. On failure the tab is forced
                ' back to the header so the user sees the faulty fields.
                If e.NewIndex > InvoicePage.ipHeader Then
                    '2 stage validation, because of LESS THAN condition, on page 1
                    If Not ValidateHeader() Then
                        'nothing exported yet so no need to remove earlier values
                        e.Cancel = True
                        c1tab.SelectedIndex = InvoicePage.ipHeader
                        Exit Sub
                    End If
                End If
                If Not mblnCheckedGridData Then
                    If e.NewIndex > InvoicePage.ipDetails Then
                        '2 stage validation, because of LESS THAN condition, on page 2
                        If Not ValidateDetails(False) Then
                            'nothing exported yet so no need to remove earlier values
                            e.Cancel = True
                            c1tab.SelectedIndex = InvoicePage.ipDetails
                            Exit Sub
                        End If
                    End If
                End If

                ' Only a move past the postings page, to deferred revenue, re-checks the postings.
                If e.NewIndex > InvoicePage.ipPostings Then
                    If Not ValidatePostings() Then
                        'nothing exported yet so no need to remove earlier values
                        e.Cancel = True
                        c1tab.SelectedIndex = InvoicePage.ipPostings
                        Exit Sub
                    End If
                End If

            End If

        End If

        If Not e.Cancel Then
            ' Each target needs its predecessor initialised: details need the header, preview and
            ' postings need the lines, and deferred revenue needs the postings. The header tab has
            ' no gate.
            Select Case e.NewIndex
                Case InvoicePage.ipDetails
                    e.Cancel = Not mblnHeaderInitialised
                Case InvoicePage.ipDocument
                    e.Cancel = Not mblnDetailsInitialised
                Case InvoicePage.ipPostings
                    e.Cancel = Not mblnDetailsInitialised
                Case InvoicePage.ipDeferredRevenue
                    e.Cancel = Not mblnPostingsInitialised
            End Select

            If Not e.Cancel Then
                InitialisePage(e.NewIndex)
            End If
        End If

        c1tab = Nothing

    End Sub

#Region "Navigation and Form Buttons"

    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click


        'completing editing, to invoke validation
        If c1tabInvoice.SelectedIndex = InvoicePage.ipDeferredRevenue AndAlso fgPostingRV.Editor IsNot Nothing Then
            Exit Sub
        ElseIf c1tabInvoice.SelectedIndex = InvoicePage.ipPostings AndAlso fgPosting.Editor IsNot Nothing Then
            Exit Sub
        End If

        If pnlSplitValues.Visible Then
            CancelSplit()
        End If

        With c1tabInvoice
            If .SelectedIndex = InvoicePage.ipDetails Then
                'completing editing, to invoke validation
                If fgData.Editor IsNot Nothing Then Exit Sub

                ' From the lines, Next jumps two tabs, skipping the draft preview. When the
                ' postings tab is disabled because there are no lines, it only runs
                ' ValidateDetails so its messages are shown, and the page stays put.
                If c1tpPosting.Enabled Then
                    .SelectedIndex += 2
                Else
                    ValidateDetails(False)
                End If


            ' The save happens on the deferred-revenue page, or already on the postings page when
            ' no recurring vouchers were requested, because that page is then the last step.
            ElseIf .SelectedIndex = InvoicePage.ipDeferredRevenue Or (.SelectedIndex = InvoicePage.ipPostings And Not RecurringVouchersHaveBeenRequested()) Then
                'Save the data as the user has clicked on Next to complete the data 

                Dim pntrActiveControl As Control = Me.ActiveControl
                .Enabled = False
                btnNext.Enabled = False
                btnBack.Enabled = False

                If Not SaveData() Then
                    ' The control that had focus is captured and focus is put back on it, leaving
                    ' the user where they were before the failed save.
                    .Enabled = True
                    btnNext.Enabled = True
                    btnBack.Enabled = True
                    Me.ActiveControl = pntrActiveControl
                    pntrActiveControl.Focus()
                End If
            Else
                ' Every other page advances one tab. SelectedIndexChanging then validates and
                ' initialises it.
                .SelectedIndex += 1
            End If
        End With
    End Sub

    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
        If pnlSplitValues.Visible Then
            CancelSplit()
        End If

        With c1tabInvoice
            If .SelectedIndex = InvoicePage.ipPostings Then
                ' Mirrors Next skipping the preview: Back from postings returns straight to the
                ' lines.
                .SelectedIndex -= 2
            Else
                .SelectedIndex -= 1
            End If
        End With

    End Sub
#End Region

#Region "Idexing into the TabPage to load data"

    ''' <summary>
    ''' Prepares a page as it is entered. Header and postings set-up run once, guarded by their
    ''' flags. The preview is rebuilt on every visit, and the postings and deferred-revenue grids
    ''' are re-derived from earlier pages unless the user has edited them.
    ''' </summary>
    Private Sub InitialisePage(ByVal PageNumber As InvoicePage)

        Select Case PageNumber
            Case InvoicePage.ipHeader

                ' Initialising the header also builds the lines table and marks the details stage
                ' initialised. That flag is what later lets the preview and postings tabs be
                ' entered.
                If Not mblnHeaderInitialised Then
                    SetDefaultLanguage()

                    'Fill the list for the VAT Codes and Styles
                    SetupVATDropDowns()

                    'Set up the data table for grid
                    InitialiseDetailsData()
                    mblnDetailsInitialised = True

                    mblnHeaderInitialised = True

                End If
            Case InvoicePage.ipDetails
                ' Runs on every visit, so the clear link and tab availability follow the current
                ' lines.
                lbllnkClearGrid.Visible = DetailLinesCanBeDeleted()

                'enable the details tab selection if there are line on the grid
                If mdtDetails IsNot Nothing Then
                    If mdtDetails.Rows.Count > 0 Then
                        c1tpDocument.Enabled = True
                        c1tpPosting.Enabled = True
                    Else
                        c1tpDocument.Enabled = False
                        c1tpPosting.Enabled = False
                    End If
                End If

            Case InvoicePage.ipDocument
                'the header and the details data will all be required for the eventual saving of the header and detail records
                ' firstly, set up headere
                Dim dtInvoice As DataTable = mdtHeader.DefaultView.ToTable()
                dtInvoice.Merge(mdtDetails.DefaultView.ToTable())

                ' Every row, header row included, gets each header column. Most are copied from
                ' row 0; the listed ones are overridden. For example, a line row ends up with
                ' INVOICE_ID -1 and the form's voucher group and dates beside its own line values.
                For Each dtRow As DataRow In dtInvoice.Rows
                    For Each dcCol As DataColumn In mdtHeader.Columns
                        Select Case True
                            Case dcCol.ColumnName.ToUpper.Equals("INVOICE_ID")
                                dtRow(dcCol.ColumnName) = -1
                            Case dcCol.ColumnName.ToUpper.Equals("COMPANY")
                                dtRow(dcCol.ColumnName) = FMACompany
                            Case dcCol.ColumnName.ToUpper.Equals("VOUCHER_GROUP")
                                dtRow(dcCol.ColumnName) = mstrVoucherGroup
                            Case dcCol.ColumnName.ToUpper.Equals("VOUCHER_DATE")
                                dtRow(dcCol.ColumnName) = mdatVoucherDate
                            Case dcCol.ColumnName.ToUpper.Equals("BOOK_DATE")
                                dtRow(dcCol.ColumnName) = mdatBookDate
                            Case dcCol.ColumnName.ToUpper.Equals("PAYMENT_TERMS")
                                ' Payment terms text depends on the first controls row. A rule of
                                ' 0 uses its literal text. Any other rule prints the translated
                                ' due-date label in the document language, followed by the due
                                ' date in the document date format's short pattern, falling back
                                ' to the voucher date when no due date is entered.
                                If ControlsDataView(False)(0)("PAYMENT_TERMS_RULE") = 0 Then
                                    dtRow(dcCol.ColumnName) = ControlsDataView(False)(0)("PAYMENT_TERMS_LITERAL")
                                Else
                                    Dim datDueDate As Date = mdatVoucherDate
                                    If Not tjdatDueDate.ValueIsDbNull Then
                                        datDueDate = CType(tjdatDueDate.Value, Date)
                                    End If

                                    dtRow(dcCol.ColumnName) = GetCharTrans(LGS("litDueDate", "Due Date", TextSuffixes.tsNone, "", "", False, False, LanguageCultureFromFMALanguageCode(tjcboDocLanguage.SelectedValue)) & " " & datDueDate.ToString(modFormatting.GetFMADocsDateFormat(FMACompany).ShortDatePattern), True)
                                End If
                            Case dcCol.ColumnName.ToUpper.Equals("USE_GROSS_AMOUNTS")
                                If mblnGrossValues Then
                                    dtRow(dcCol.ColumnName) = 1
                                Else
                                    dtRow(dcCol.ColumnName) = 0
                                End If
                            Case Else
                                dtRow(dcCol.ColumnName) = dtInvoice.Rows(0)(dcCol.ColumnName)
                        End Select
                    Next

                Next

                ' Row 0 only carried the header values and is no longer needed. After deletion the
                ' default view holds just the line rows, each with the full header attached.
                dtInvoice.Rows(0).Delete()

                Dim DV As DataView = dtInvoice.DefaultView

                Dim RPT As New clsActiveReports(clsActiveReports.arDocument.ardFMASalesInvoice, FMACompany)

                ' Uses the same -1 id as the INVOICE_ID placed in the rows, since no invoice
                ' record exists yet.
                RPT.DocumentId = -1

                'now remove the normal print button
                RPT.RemoveReportViewerPrintButton(Me.arvInvoice)

                RPT.PrintFormHeaderCaptionLeft = "Print Draft"
                RPT.ShowMultiplePrinters = False

                Me.arvInvoice.LoadDocument(RPT.GetReportDocument(-1, False, False, DV))

            Case InvoicePage.ipPostings
                If mblnPostingsInitialised Then
                    ' Unless the user has edited postings, they are regenerated from the current
                    ' lines, so changes made on earlier pages carry through.
                    If Not mblnPostingsModified Then
                        SetPostingsGridtoDetails()
                    End If

                    ' Puts the cursor on the GL code cell of the first data row, skipping fixed
                    ' header rows, and only when such a row exists.
                    If fgPosting.Rows.Count > fgPosting.Rows.Fixed Then
                        fgPosting.Select(fgPosting.GetCellRange(fgPosting.Rows.Fixed, fgPosting.Cols("CONTRA_ACCOUNT").Index), True)
                    End If
                Else
                    'Identify the default value and assign to the line 
                    tjtxtPosBookText.Text = GetDefaultBookText()
                    ' A copy of the default book text is kept in mstrPreviousBookText alongside
                    ' the text box.
                    mstrPreviousBookText = tjtxtPosBookText.Text

                    'Set up the data table for grid
                    InitialisePostingsGrid()
                    mblnPostingsInitialised = True
                End If

            Case InvoicePage.ipDeferredRevenue

                If mblnPostingsRVInitialised Then
                    ' The schedule is re-derived from the postings only when neither its lines nor
                    ' its accounts were edited, and only when an occurrence count has been
                    ' entered.
                    If Not (mblnPostingsRVModified Or mblnPostingsRVAccountsModified) Then
                        If Not tjnumOccurrences.ValueIsDbNull Then
                            SetPostingsRVGridtoPostings(False)
                        End If
                    End If
                Else
                    'Set up the data table for grid
                    InitialisePostingGridRV()
                    ' On first entry the schedule's start date defaults to the book date, and the
                    ' controls are enabled only after the grid exists.
                    tjDatRVFromDate.Value = mdatBookDate
                    mblnPostingsRVInitialised = True
                    EnablePostingsRVControls()
                End If

            Case Else

                'all other pages do not need to be initialised
        End Select
    End Sub
#End Region


    ''' <summary>
    ''' Picks a document language only when none is selected yet. It uses the first controls row's
    ''' DOCUMENT_LANGUAGE, or the current user's company language when that column is null.
    ''' </summary>
    Private Sub SetDefaultLanguage()
        Dim vntDefaultLang As Object

        vntDefaultLang = ControlsDataView(False)(0)("DOCUMENT_LANGUAGE")

        If tjcboDocLanguage.SelectedValue Is Nothing Then
            If IsDBNull(vntDefaultLang) Then
                tjcboDocLanguage.SelectedValue = CInt(gApp.CurrentFMAUser.Company.Language)
            Else
                tjcboDocLanguage.SelectedValue = vntDefaultLang
            End If
        End If

    End Sub
#Region "Header Tab During Initialisation"

    ''' <summary>
    ''' Builds the adapter, commands, bindings and the single new header row. The guard flag is set
    ''' by InitialisePage's header branch, not here.
    ''' </summary>
    Private Sub InitialiseHeaderData()
        Dim strSQL As String

        ' Only do this once
        If Not mblnHeaderInitialised Then

            'STEP 1: Set up the SQL commands to load the invoice header

            ' SELECT statement.

            strSQL = "SELECT INVOICE_ID, COMPANY, VOUCHER_GROUP, VOUCHER_NUMBER, VOUCHER_DATE, BOOK_DATE, " & _
                     "ACCOUNT, ACCOUNT_NAME, ACCOUNT_ADDRESS, FAO, ADDITIONAL_HEADING, CUSTOMER_REFERENCE, VAT_REG_NO, " & _
                     "VAT_CODE AS VAT_CODE_H, VAT_RATE AS VAT_RATE_H, " & _
                     "INVOICE_VAT_STYLE, CURRENCY_CODE, CURRENCY_CONV_RATE, OUR_REFERENCE, " & _
                     "OUR_CONTACT, OUR_CONTACT_TEL, DESPATCH_DATE, PAYMENT_TERMS, PAYMENT_DUE_DATE, " & _
                     "INVOICE_LANGUAGE, INVOICE_STATUS, USE_GROSS_AMOUNTS, UPDATED_BY, UPDATED_AT " & _
                     "FROM FMA_INV.INVOICES WHERE 1=2"

            mCnn = New OleDbConnection(modDatabase.ConnectionString)
            mSQLSelectCmdHeader = New OleDbCommand(strSQL, mCnn)

            ' Parameters are created from ~...~ tokens in the SQL text. Each token carries a
            ' parameter name, an OleDbType value, a size and the source column, as in the insert
            ' below.
            GenerateParamsOleDbSQLCommand(mSQLSelectCmdHeader)

            ' The OleDbType number is stored as text so it can be spliced into the token strings.
            ' Translated-text columns switch to VarChar on SQL Server and keep Char otherwise.
            Dim vntCharTransFmt As String = OleDbType.Char
            If DBIsSQLServer() Then vntCharTransFmt = OleDbType.VarChar


            ' INSERT statement.
            strSQL = "INSERT INTO FMA_INV.INVOICES (COMPANY, VOUCHER_GROUP, VOUCHER_NUMBER, VOUCHER_DATE, " & _
                     "BOOK_DATE, ACCOUNT, ACCOUNT_NAME, ACCOUNT_ADDRESS, FAO, ADDITIONAL_HEADING, CUSTOMER_REFERENCE, " & _
                     "VAT_REG_NO, VAT_CODE, VAT_RATE, INVOICE_VAT_STYLE, " & _
                     "CURRENCY_CODE, CURRENCY_CONV_RATE, OUR_REFERENCE, " & _
                     "OUR_CONTACT, OUR_CONTACT_TEL, DESPATCH_DATE, PAYMENT_TERMS, " & _
                     "PAYMENT_DUE_DATE, INVOICE_LANGUAGE, INVOICE_STATUS, " & _
                     "USE_GROSS_AMOUNTS, UPDATED_BY, UPDATED_AT) " & _
                     "VALUES(~Company," & OleDbType.Char & ",3,COMPANY~,~VoucherGroup," & OleDbType.Char & ",2,VOUCHER_GROUP~,~VoucherNumber," & _
                     OleDbType.Char & ",6,VOUCHER_NUMBER~,~VoucherDate," & OleDbType.Date & ",0,VOUCHER_DATE~,~BookDate," & OleDbType.Date & ",0,BOOK_DATE~,~Account," & _
                     OleDbType.Char & ",7,ACCOUNT~,~AccountName," & vntCharTransFmt & ",32,ACCOUNT_NAME~,~AccountAddress," & vntCharTransFmt & ",220,ACCOUNT_ADDRESS~,~FAO," & _
                     vntCharTransFmt & ",50,FAO~,~AdditionalHeading," & vntCharTransFmt & ",200,ADDITIONAL_HEADING~,~CustomerReference," & _
                     vntCharTransFmt & ",12,CUSTOMER_REFERENCE~,~VATRegNo," & vntCharTransFmt & ",20,VAT_REG_NO~,~VATCode," & OleDbType.Char & ",2,VAT_CODE_H~,~VATRate," & _
                     OleDbType.Numeric & ",5,VAT_RATE_H~,~VATStyle," & OleDbType.Numeric & ",1,INVOICE_VAT_STYLE~,~CurrencyCode," & _
                     OleDbType.Char & ",3,CURRENCY_CODE~,~CurrencyConvRate," & OleDbType.Double & ",1,CURRENCY_CONV_RATE~,~OurReference," & vntCharTransFmt & ",12,OUR_REFERENCE~,~OurContact," & _
                     vntCharTransFmt & ",20,OUR_CONTACT~,~OurContactTel," & vntCharTransFmt & ",20,OUR_CONTACT_TEL~,~DespatchDate," & _
                     OleDbType.Date & ",0,DESPATCH_DATE~,~PaymentTerms," & vntCharTransFmt & ",50,PAYMENT_TERMS~,~PaymentDueDate," & OleDbType.Date & ",0,PAYMENT_DUE_DATE~,~InvoiceLanguage," & _
                     OleDbType.Numeric & ",3,INVOICE_LANGUAGE~,~InvoiceStatus," & OleDbType.Numeric & ",4,INVOICE_STATUS~,~UseGrossAmounts," & _
                     OleDbType.Numeric & ",1,USE_GROSS_AMOUNTS~,~UpdatedBy," & OleDbType.Char & ",3,UPDATED_BY~,SYSDATE)"

            ' Both database variants return the new identity through the same InvoiceId token. SQL
            ' Server runs a second statement that sets it from SCOPE_IDENTITY(). The other path
            ' wraps the insert in a BEGIN...END block using RETURNING...INTO.
            If DBIsSQLServer() Then
                strSQL = strSQL.Replace("SYSDATE", "GETDATE()")
                strSQL &= "; Set ~InvoiceId," & OleDbType.Numeric & ",10,INVOICE_ID~ = SCOPE_IDENTITY();"

            Else
                strSQL = "BEGIN " & strSQL & " RETURNING INVOICE_ID INTO ~InvoiceId," & OleDbType.Numeric & ",10,INVOICE_ID~; END;"
            End If
            mSQLInsertCmdHeader = New OleDbCommand(strSQL, mCnn)

            GenerateParamsOleDbSQLCommand(mSQLInsertCmdHeader)

            ' InvoiceId must be an output parameter for the generated id to come back to the
            ' caller after the insert.
            mSQLInsertCmdHeader.Parameters("InvoiceId").Direction = ParameterDirection.Output


            'change naturally populated vat rate's scale so that it matches the fields
            mSQLInsertCmdHeader.Parameters("VATRate").Scale = 3


            ' The SELECT serves Fill, and the INSERT is what the adapter runs for Added rows when
            ' the header is updated.
            With mdaHeader
                .SelectCommand = mSQLSelectCmdHeader
                .InsertCommand = mSQLInsertCmdHeader
            End With

            'STEP 2: Processing.

            ' Fill the table with the (empty) header structure.

            mdtHeader.Clear()
            ' Clearing first means any earlier rows do not linger. Fill then supplies the columns
            ' the bindings and AddNewEntry rely on.
            mdaHeader.Fill(mdtHeader)

            ' Values are positional against the 29 SELECT columns: the INVOICE_ID slot is null and
            ' filled by the insert, COMPANY, VOUCHER_GROUP, VOUCHER_DATE and BOOK_DATE come from
            ' the form, INVOICE_STATUS (26th) is 1, and UPDATED_AT gets Now. Reordering the SELECT
            ' would misplace them.
            Dim AddNewEntry() As Object = New Object() {DBNull.Value, FMACompany, mstrVoucherGroup, DBNull.Value, mdatVoucherDate, mdatBookDate, _
                                                        DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, _
                                                        DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, _
                                                        DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, 1, DBNull.Value, "", Now}

            'Add a new record in memory
            tjtxtCustomer.DataBindings.Add("DataBinding", mdtHeader, "ACCOUNT")
            tjtxtInvoiceAddress.DataBindings.Add("DataBinding", mdtHeader, "ACCOUNT_ADDRESS")
            tjtxtAdditionalHeading.DataBindings.Add("DataBinding", mdtHeader, "ADDITIONAL_HEADING")
            tjtxtFAO.DataBindings.Add("DataBinding", mdtHeader, "FAO")
            tjtxtCustomerRef.DataBindings.Add("DataBinding", mdtHeader, "CUSTOMER_REFERENCE")
            tjtxtCustVATRegNo.DataBindings.Add("DataBinding", mdtHeader, "VAT_REG_NO")
            tjcboVATStyle.DataBindings.Add("DataBinding", mdtHeader, "INVOICE_VAT_STYLE")
            tjcboVATCode.DataBindings.Add("DataBinding", mdtHeader, "VAT_CODE_H")
            tjnumVATRate.DataBindings.Add("DataBinding", mdtHeader, "VAT_RATE_H")
            tjcboCurrency.DataBindings.Add("DataBinding", mdtHeader, "CURRENCY_CODE")
            tjnumCurrencyRate.DataBindings.Add("DataBinding", mdtHeader, "CURRENCY_CONV_RATE")
            tjcboContacts.DataBindings.Add("DataBinding", mdtHeader, "OUR_CONTACT")
            tjtxtOurContactTel.DataBindings.Add("DataBinding", mdtHeader, "OUR_CONTACT_TEL")
            tjtxtOurReference.DataBindings.Add("DataBinding", mdtHeader, "OUR_REFERENCE")

            tjdatDespatchDate.DataBindings.Add("DataBinding", mdtHeader, "DESPATCH_DATE")

            'Document doesn't exist, yet, so cannot use document language 
            tjcboDocLanguage.DataBindings.Add("DataBinding", mdtHeader, "INVOICE_LANGUAGE")
            tjdatDueDate.DataBindings.Add("DataBinding", mdtHeader, "PAYMENT_DUE_DATE")

            ' The customer account goes through its own pair of conversions in both directions.
            AddHandler tjtxtCustomer.DataBindings("DataBinding").Parse, AddressOf DataWriteAccountNos
            AddHandler tjtxtCustomer.DataBindings("DataBinding").Format, AddressOf DataReadAccountNos

            ' The free-text fields share one pair: TranslateCharsFromDB on Format and
            ' DataWriteSetBlankTextToNull on Parse. The contact combo uses its own
            ' ReadContactFromDB/WriteContactToDB pair.
            AddHandler tjtxtInvoiceAddress.DataBindings("DataBinding").Format, AddressOf TranslateCharsFromDB
            AddHandler tjtxtInvoiceAddress.DataBindings("DataBinding").Parse, AddressOf DataWriteSetBlankTextToNull
            AddHandler tjtxtAdditionalHeading.DataBindings("DataBinding").Format, AddressOf TranslateCharsFromDB
            AddHandler tjtxtAdditionalHeading.DataBindings("DataBinding").Parse, AddressOf DataWriteSetBlankTextToNull
            AddHandler tjtxtFAO.DataBindings("DataBinding").Format, AddressOf TranslateCharsFromDB
            AddHandler tjtxtFAO.DataBindings("DataBinding").Parse, AddressOf DataWriteSetBlankTextToNull
            AddHandler tjtxtCustomerRef.DataBindings("DataBinding").Format, AddressOf TranslateCharsFromDB
            AddHandler tjtxtCustomerRef.DataBindings("DataBinding").Parse, AddressOf DataWriteSetBlankTextToNull
            AddHandler tjtxtCustVATRegNo.DataBindings("DataBinding").Format, AddressOf TranslateCharsFromDB
            AddHandler tjtxtCustVATRegNo.DataBindings("DataBinding").Parse, AddressOf DataWriteSetBlankTextToNull
            AddHandler tjcboContacts.DataBindings("DataBinding").Format, AddressOf ReadContactFromDB
            AddHandler tjcboContacts.DataBindings("DataBinding").Parse, AddressOf WriteContactToDB
            AddHandler tjtxtOurContactTel.DataBindings("DataBinding").Format, AddressOf TranslateCharsFromDB
            AddHandler tjtxtOurContactTel.DataBindings("DataBinding").Parse, AddressOf DataWriteSetBlankTextToNull
            AddHandler tjtxtOurReference.DataBindings("DataBinding").Format, AddressOf TranslateCharsFromDB
            AddHandler tjtxtOurReference.DataBindings("DataBinding").Parse, AddressOf DataWriteSetBlankTextToNull

            ' The row is added only after every binding and handler is attached, so its initial
            ' values reach the controls through those handlers.
            mdtHeader.Rows.Add(AddNewEntry)

        End If
    End Sub

#End Region

End Class
