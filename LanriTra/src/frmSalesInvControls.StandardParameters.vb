Option Strict Off
Option Explicit On


Imports LanriTra.modAppPublic
Imports System.Data.OleDb
Imports LanriTra.modLanguage


Partial Public Class frmSalesInvControls
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the select, update and insert commands, binds the controls and makes sure a row
    ''' exists for FMACompany. It must run only once per form instance, because calling
    ''' DataBindings.Add again for the same property raises an exception in Windows Forms. It always
    ''' returns True; errors surface as exceptions instead.
    ''' </summary>
    Private Function InitialiseData() As Boolean

        Dim strSelect As String
        Dim strUpdate As String
        Dim strInsert As String

        InitialiseData = False

        ' Each ~...~ marker carries a parameter name, an OleDbType number, a size and, where a
        ' fourth part is given, the DataTable column it reads from. The command is passed to
        ' GenerateParamsOleDbSQLCommand, and its parameters are afterwards found by those names,
        ' e.g. "Company". The column order of this SELECT fixes the order of the columns in
        ' mdtGeneral.
        strSelect = "SELECT COMPANY, PAYMENT_TERMS_RULE, PAYMENT_TERMS_LITERAL, " &
                    "VAT_CODE_INLAND, VAT_CODE_INLAND_MULTI, " &
                    "VAT_CODE_EC_GOODS, VAT_CODE_EC_SERVICES, " &
                    "VAT_CODE_EXPORT, " &
                    "DOCUMENT_LANGUAGE, " &
                    "EMAIL_SUBJECT_NEW, EMAIL_MESSAGE_NEW, EMAIL_SUBJECT_REPRINT, EMAIL_MESSAGE_REPRINT, " &
                    "PRINT_HEADERS_AND_FOOTERS, ZUGFERD_INVOICES, UPDATED_BY, UPDATED_AT " &
                    "FROM FMA_INV.CONTROL WHERE COMPANY = ~Company," & OleDbType.Char & ",3~"

        ' Without the ZUGFeRD option, the column is removed from the select list. mdtGeneral then
        ' has 16 columns instead of 17, and the default row below must match that count.
        If Not ZUGFeRDOption Then

            strSelect = strSelect.Replace(", ZUGFERD_INVOICES", "")

        End If

        mCnn = New OleDbConnection(ConnectionString)
        mSQLSelectCmdGeneral = New OleDbCommand(strSelect, mCnn)

        GenerateParamsOleDbSQLCommand(mSQLSelectCmdGeneral)

        ' Text columns use VarChar on SQL Server and Char otherwise. The VAT codes, the company
        ' and the user stay Char either way.
        Dim strFieldType As String
        strFieldType = CStr(OleDbType.Char)
        If DBIsSQLServer() Then
            strFieldType = CStr(OleDbType.VarChar)
        End If

        ' Every segment ends in a comma, so the optional ZUGFERD segment and the UPDATED_BY
        ' segment can be appended in turn. Their order has to stay as it is to keep the SQL valid.
        strUpdate = "UPDATE FMA_INV.CONTROL SET PAYMENT_TERMS_RULE = ~PaymentTermsRule," & OleDbType.Numeric & ",1,PAYMENT_TERMS_RULE~, " &
                    "PAYMENT_TERMS_LITERAL = ~PaymentTermsLiteral," & strFieldType & ",3000,PAYMENT_TERMS_LITERAL~, " &
                    "VAT_CODE_INLAND = ~VATCodeInland," & OleDbType.Char & ",2,VAT_CODE_INLAND~, " &
                    "VAT_CODE_INLAND_MULTI = ~VATCodeInlandMulti," & OleDbType.Char & ",2,VAT_CODE_INLAND_MULTI~, " &
                    "VAT_CODE_EC_GOODS = ~VATCodeECGoods," & OleDbType.Char & ",2,VAT_CODE_EC_GOODS~, " &
                    "VAT_CODE_EC_SERVICES = ~VATCodeECServices," & OleDbType.Char & ",2,VAT_CODE_EC_SERVICES~, " &
                    "VAT_CODE_EXPORT = ~VATCodeExport," & OleDbType.Char & ",2,VAT_CODE_EXPORT~, " &
                    "DOCUMENT_LANGUAGE = ~DocumentLanguage," & OleDbType.Numeric & ",3,DOCUMENT_LANGUAGE~, " &
                    "EMAIL_SUBJECT_NEW = ~EmailSubjectNew," & strFieldType & ",100,EMAIL_SUBJECT_NEW~, " &
                    "EMAIL_MESSAGE_NEW = ~EmailMessageNew," & strFieldType & ",500,EMAIL_MESSAGE_NEW~, " &
                    "EMAIL_SUBJECT_REPRINT = ~EmailSubjectReprint," & strFieldType & ",100,EMAIL_SUBJECT_REPRINT~, " &
                    "EMAIL_MESSAGE_REPRINT = ~EmailMessageReprint," & strFieldType & ",500,EMAIL_MESSAGE_REPRINT~, " &
                    "PRINT_HEADERS_AND_FOOTERS = ~PrintHeadersAndFooters," & OleDbType.Numeric & ",1,PRINT_HEADERS_AND_FOOTERS~,"

        If ZUGFeRDOption Then

            strUpdate &= " ZUGFERD_INVOICES = ~ZUGFeRDInvoices," & OleDbType.Numeric & ",1,ZUGFERD_INVOICES~,"

        End If

        ' UpdatedBy has no source column, so the adapter never fills it from the row;
        ' mDataAdapter_RowUpdating sets it. UPDATED_AT is stamped by the database clock, with
        ' SYSDATE as the default and GETDATE() on SQL Server.
        strUpdate &= " UPDATED_BY = ~UpdatedBy," & OleDbType.Char & ",3~, UPDATED_AT = SYSDATE " &
                     "WHERE COMPANY = ~Company," & OleDbType.Char & ",3,COMPANY~"

        If DBIsSQLServer() Then
            strUpdate = strUpdate.Replace("SYSDATE", "GETDATE()")
        End If

        mSQLUpdateCmdGeneral = New OleDbCommand(strUpdate, mCnn)
        GenerateParamsOleDbSQLCommand(mSQLUpdateCmdGeneral)
        ' The WHERE clause matches the key value as it was loaded. It therefore still finds the
        ' stored row even if the row's COMPANY value had been changed.
        mSQLUpdateCmdGeneral.Parameters("Company").SourceVersion = DataRowVersion.Original

        ' The column list and the VALUES list below must follow the same order and the same
        ' ZUGFeRD condition, or the values land in the wrong columns.
        strInsert = "INSERT INTO FMA_INV.CONTROL (COMPANY, PAYMENT_TERMS_RULE, PAYMENT_TERMS_LITERAL, " &
                              "VAT_CODE_INLAND, VAT_CODE_INLAND_MULTI, " &
                              "VAT_CODE_EC_GOODS, VAT_CODE_EC_SERVICES, " &
                              "VAT_CODE_EXPORT, " &
                              "DOCUMENT_LANGUAGE, " &
                              "EMAIL_SUBJECT_NEW, EMAIL_MESSAGE_NEW, EMAIL_SUBJECT_REPRINT, EMAIL_MESSAGE_REPRINT, " &
                              "PRINT_HEADERS_AND_FOOTERS"

        If ZUGFeRDOption Then
            strInsert &= ", ZUGFERD_INVOICES"
        End If

        strInsert &= ", UPDATED_BY, UPDATED_AT) VALUES( " &
                    "~Company," & OleDbType.Char & ",3,COMPANY~, " &
                    "~PaymentTermsRule," & OleDbType.Numeric & ",1,PAYMENT_TERMS_RULE~, " &
                    "~PaymentTermsLiteral," & strFieldType & ",3000,PAYMENT_TERMS_LITERAL~, " &
                    "~VATCodeInland," & OleDbType.Char & ",2,VAT_CODE_INLAND~, " &
                    "~VATCodeInlandMulti," & OleDbType.Char & ",2,VAT_CODE_INLAND_MULTI~, " &
                    "~VATCodeECGoods," & OleDbType.Char & ",2,VAT_CODE_EC_GOODS~, " &
                    "~VATCodeECServices," & OleDbType.Char & ",2,VAT_CODE_EC_SERVICES~, " &
                    "~VATCodeExport," & OleDbType.Char & ",2,VAT_CODE_EXPORT~, " &
                    "~DocumentLanguage," & OleDbType.Numeric & ",3,DOCUMENT_LANGUAGE~, " &
                    "~EmailSubjectNew," & strFieldType & ",100,EMAIL_SUBJECT_NEW~, " &
                    "~EmailMessageNew," & strFieldType & ",500,EMAIL_MESSAGE_NEW~, " &
                    "~EmailSubjectReprint," & strFieldType & ",100,EMAIL_SUBJECT_REPRINT~, " &
                    "~EmailMessageReprint," & strFieldType & ",500,EMAIL_MESSAGE_REPRINT~, " &
                    "~PrintHeadersAndFooters," & OleDbType.Numeric & ",1,PRINT_HEADERS_AND_FOOTERS~,"

        If ZUGFeRDOption Then

            strInsert &= " ~ZUGFeRDInvoices," & OleDbType.Numeric & ",1,ZUGFERD_INVOICES~,"

        End If

        ' As in the update, UpdatedBy is set in mDataAdapter_RowUpdating. Company is also
        ' overwritten there, with FMACompany.
        strInsert &= " ~UpdatedBy," & OleDbType.Char & ",3~, SYSDATE)"

        If DBIsSQLServer() Then
            strInsert = strInsert.Replace("SYSDATE", "GETDATE()")
        End If

        mSQLInsertCmdGeneral = New OleDbCommand(strInsert, mCnn)
        GenerateParamsOleDbSQLCommand(mSQLInsertCmdGeneral)

        With mdaGeneral
            .SelectCommand = mSQLSelectCmdGeneral
            .UpdateCommand = mSQLUpdateCmdGeneral
            .InsertCommand = mSQLInsertCmdGeneral
        End With

        ' This is keyed on the host type rather than on DBIsSQLServer, and it touches only the
        ' update command's text.
        If gApp.HostType = HostTypes.HOST_WINDOWS Then
            mdaGeneral.UpdateCommand.CommandText = mdaGeneral.UpdateCommand.CommandText.Replace("SYSDATE", "GETDATE()")
        End If

        ' The first Fill gives mdtGeneral its columns. The bindings below refer to those columns
        ' by name.
        mdtGeneral.Clear()
        With mdaGeneral

            .SelectCommand.Parameters("Company").Value = FMACompany

            .Fill(mdtGeneral)
            ' The language and payment-terms combos and the checkboxes are bound directly, with no
            ' Format/Parse handlers.
            tjcboDocLanguage.DataBindings.Add(strtjtxtBindingProperty, mdtGeneral, "DOCUMENT_LANGUAGE")
            chkPrintHeadersAndFooters.DataBindings.Add("Checked", mdtGeneral, "PRINT_HEADERS_AND_FOOTERS")

            If ZUGFeRDOption Then

                ' Without the option this checkbox stays unbound, because the column does not
                ' exist in mdtGeneral.
                chkZUGFeRDElectronicInvoices.DataBindings.Add("Checked", mdtGeneral, "ZUGFERD_INVOICES")

            End If


            tjcboPaymentTerms.DataBindings.Add(strtjtxtBindingProperty, mdtGeneral, "PAYMENT_TERMS_RULE")
            tjtxtPayTermsLit.DataBindings.Add(strtjtxtBindingProperty, mdtGeneral, "PAYMENT_TERMS_LITERAL")
            tjtxtEmailSubjectNew.DataBindings.Add(strtjtxtBindingProperty, mdtGeneral, "EMAIL_SUBJECT_NEW")
            tjtxtEmailMessageNew.DataBindings.Add(strtjtxtBindingProperty, mdtGeneral, "EMAIL_MESSAGE_NEW")
            tjtxtEmailSubjectReprint.DataBindings.Add(strtjtxtBindingProperty, mdtGeneral, "EMAIL_SUBJECT_REPRINT")
            tjtxtEmailMessageReprint.DataBindings.Add(strtjtxtBindingProperty, mdtGeneral, "EMAIL_MESSAGE_REPRINT")

            ' Format runs when a column value is shown in the control, and Parse runs when the
            ' control's value is written back to the row. The same pair is attached to every text
            ' field and VAT-code combo.
            AddHandler tjtxtPayTermsLit.DataBindings(strtjtxtBindingProperty).Format, AddressOf TranslateCharsFromDB
            AddHandler tjtxtPayTermsLit.DataBindings(strtjtxtBindingProperty).Parse, AddressOf DataWriteSetBlankTextToNull

            AddHandler tjtxtEmailSubjectNew.DataBindings(strtjtxtBindingProperty).Format, AddressOf TranslateCharsFromDB
            AddHandler tjtxtEmailSubjectNew.DataBindings(strtjtxtBindingProperty).Parse, AddressOf DataWriteSetBlankTextToNull

            AddHandler tjtxtEmailMessageNew.DataBindings(strtjtxtBindingProperty).Format, AddressOf TranslateCharsFromDB
            AddHandler tjtxtEmailMessageNew.DataBindings(strtjtxtBindingProperty).Parse, AddressOf DataWriteSetBlankTextToNull

            AddHandler tjtxtEmailSubjectReprint.DataBindings(strtjtxtBindingProperty).Format, AddressOf TranslateCharsFromDB
            AddHandler tjtxtEmailSubjectReprint.DataBindings(strtjtxtBindingProperty).Parse, AddressOf DataWriteSetBlankTextToNull

            AddHandler tjtxtEmailMessageReprint.DataBindings(strtjtxtBindingProperty).Format, AddressOf TranslateCharsFromDB
            AddHandler tjtxtEmailMessageReprint.DataBindings(strtjtxtBindingProperty).Parse, AddressOf DataWriteSetBlankTextToNull

            tjcboVATInlandDefault.DataBindings.Add(strtjtxtBindingProperty, mdtGeneral, "VAT_CODE_INLAND")
            tjcboVATInlandMulti.DataBindings.Add(strtjtxtBindingProperty, mdtGeneral, "VAT_CODE_INLAND_MULTI")
            tjcboVATIntraECGoods.DataBindings.Add(strtjtxtBindingProperty, mdtGeneral, "VAT_CODE_EC_GOODS")
            tjcboVATIntraECServices.DataBindings.Add(strtjtxtBindingProperty, mdtGeneral, "VAT_CODE_EC_SERVICES")
            tjcboVATExport.DataBindings.Add(strtjtxtBindingProperty, mdtGeneral, "VAT_CODE_EXPORT")

            AddHandler tjcboVATInlandDefault.DataBindings(strtjtxtBindingProperty).Format, AddressOf TranslateCharsFromDB
            AddHandler tjcboVATInlandDefault.DataBindings(strtjtxtBindingProperty).Parse, AddressOf DataWriteSetBlankTextToNull

            AddHandler tjcboVATInlandMulti.DataBindings(strtjtxtBindingProperty).Format, AddressOf TranslateCharsFromDB
            AddHandler tjcboVATInlandMulti.DataBindings(strtjtxtBindingProperty).Parse, AddressOf DataWriteSetBlankTextToNull

            AddHandler tjcboVATIntraECGoods.DataBindings(strtjtxtBindingProperty).Format, AddressOf TranslateCharsFromDB
            AddHandler tjcboVATIntraECGoods.DataBindings(strtjtxtBindingProperty).Parse, AddressOf DataWriteSetBlankTextToNull

            AddHandler tjcboVATIntraECServices.DataBindings(strtjtxtBindingProperty).Format, AddressOf TranslateCharsFromDB
            AddHandler tjcboVATIntraECServices.DataBindings(strtjtxtBindingProperty).Parse, AddressOf DataWriteSetBlankTextToNull

            AddHandler tjcboVATExport.DataBindings(strtjtxtBindingProperty).Format, AddressOf TranslateCharsFromDB
            AddHandler tjcboVATExport.DataBindings(strtjtxtBindingProperty).Parse, AddressOf DataWriteSetBlankTextToNull

        End With

        ' When the option is off, the checkbox is hidden as well as unbound.
        chkZUGFeRDElectronicInvoices.Visible = ZUGFeRDOption

        ' Add a row if it is not there
        mdtGeneral.Clear()
        With mdaGeneral
            ' The table is refilled after binding. The bindings stay attached to mdtGeneral, so
            ' they show whatever rows this Fill returns.
            .SelectCommand.Parameters("Company").Value = FMACompany

            .Fill(mdtGeneral)

            ' With no stored row, a default row is built. Its RowState becomes Added, so the first
            ' successful SaveData inserts it instead of updating.
            If mdtGeneral.Rows.Count = 0 Then

                Dim strLanguage As String

                ' Single quotes in the company code are doubled so the literal stays valid. For
                ' example, a code of O'K becomes 'O''K'.
                strLanguage = CNullStr(GetField("SELECT T90_LANGUAGE FROM FMAVIEW.T90_VIEW " &
                                   "WHERE T90_CO = '" & Replace(FMACompany, "'", "''") & "'", False))

                Dim intDocLanguage As Integer = 0
                ' The company's language letter is trimmed and then mapped to a number. For
                ' example, " D " becomes "D" and gives 1. An unmatched or empty value gives 0, the
                ' same result as "E".
                Select Case strLanguage.Trim()
                    Case "E"
                        intDocLanguage = 0
                    Case "D"
                        intDocLanguage = 1
                    Case "F"
                        intDocLanguage = 2
                    Case "A"
                        intDocLanguage = 3
                    Case Else
                        intDocLanguage = 0
                End Select

                Dim vNewRowArray As Object()

                If ZUGFeRDOption Then

                    ' Values are placed by position in the SELECT column order. The defaults are
                    ' payment rule 1, headers and footers on (1), ZUGFeRD off (0), an empty
                    ' UPDATED_BY and the local time. The array holds 17 values here and 16 in the
                    ' branch without ZUGFeRD.
                    vNewRowArray = {FMACompany, 1, DBNull.Value, DBNull.Value,
                                    DBNull.Value, DBNull.Value, DBNull.Value,
                                    DBNull.Value, intDocLanguage, DBNull.Value,
                                    DBNull.Value, DBNull.Value, DBNull.Value,
                                    1, 0, "", Now}
                Else

                    vNewRowArray = {FMACompany, 1, DBNull.Value, DBNull.Value,
                                    DBNull.Value, DBNull.Value, DBNull.Value,
                                    DBNull.Value, intDocLanguage, DBNull.Value,
                                    DBNull.Value, DBNull.Value, DBNull.Value,
                                    1, "", Now}

                End If

                mdtGeneral.Rows.Add(vNewRowArray)
            End If

        End With

        InitialiseData = True

    End Function

    ''' <summary>
    ''' The adapter raises this event for each row after copying the row's values into the command's
    ''' parameters, and just before running the command. Values set here therefore replace those
    ''' copied values. Deleted rows and other row states pass through unchanged.
    ''' </summary>
    Private Sub mDataAdapter_RowUpdating(sender As Object, e As OleDbRowUpdatingEventArgs) Handles mdaGeneral.RowUpdating

        If e.Row.RowState = DataRowState.Added Then

            With DirectCast(sender, OleDbDataAdapter)

                ' The insert always uses FMACompany, whatever the row's COMPANY column holds.
                .InsertCommand.Parameters("Company").Value = FMACompany
                .InsertCommand.Parameters("UpdatedBy").Value = gApp.CurrentFMAUser.UserID

            End With

        ElseIf e.Row.RowState = DataRowState.Modified Then

            With DirectCast(sender, OleDbDataAdapter)

                ' Only the user is set on modification. The key comes from the row's original
                ' value, as set up in InitialiseData.
                .UpdateCommand.Parameters("UpdatedBy").Value = gApp.CurrentFMAUser.UserID

            End With

        End If

    End Sub

    ''' <summary>
    ''' Writes mdtGeneral back in a single transaction and returns True after a commit. On any
    ''' exception during Update it rolls back, tells the user, traces the exception, reloads the
    ''' stored row and returns False. Exceptions from Commit are not caught here.
    ''' </summary>
    Private Function SaveData() As Boolean

        ' Pushes any edit still pending in a bound control into the row, which runs the Parse
        ' handlers. Without this step, the last field typed in might not be saved.
        BindingContext(mdtGeneral).EndCurrentEdit()

        If mCnn.State = ConnectionState.Closed Then
            mCnn.Open()
        End If
        mdbTrans = mCnn.BeginTransaction()

        ' OleDb requires a command's Transaction to match the transaction pending on its
        ' connection. Both commands are therefore attached each time, because every call starts a
        ' new transaction.
        mdaGeneral.UpdateCommand.Connection = mCnn
        mdaGeneral.InsertCommand.Connection = mCnn
        mdaGeneral.UpdateCommand.Transaction = mdbTrans
        mdaGeneral.InsertCommand.Transaction = mdbTrans

        'Save Main Table
        Try
            ' Added rows go through InsertCommand and modified rows through UpdateCommand. An
            ' unchanged row sends nothing to the database.
            mdaGeneral.Update(mdtGeneral)
        Catch exp As Exception
            mdbTrans.Rollback()
            mCnn.Close()
            Call MsgBoxTJ(LGS("msgFailSave", "Unable To save data"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Text)
            gTrace.TraceException(exp)
            ' The user's edits are discarded, and the table is refilled from the database. Fill
            ' opens and closes the closed connection itself.
            mdtGeneral.Clear()
            With mdaGeneral
                .SelectCommand.Parameters("Company").Value = FMACompany
                .Fill(mdtGeneral)
            End With
            Return False

        End Try

        mdbTrans.Commit()
        mCnn.Close()

        Return True

    End Function

    ''' <summary>
    ''' The form closes only after both validation and the save succeed. On either failure it stays
    ''' open with the entered values.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click

        If Not ValidData() Then
            Exit Sub
        End If

        If SaveData() Then

            ' Called with True only after a committed save.
            ControlsDataView(True)
            Me.Close()

        End If

    End Sub

    ''' <summary>
    ''' The fields are checked in screen order, and the check stops at the first failure: that
    ''' control gets focus and a message naming its label. No return type is declared, so the
    ''' function returns Object. With Option Strict Off, Not ValidData() converts that result at run
    ''' time.
    ''' </summary>
    Private Function ValidData()

        If Not tjcboDocLanguage.FMAValidated Then
            tjcboDocLanguage.Focus()
            Call MsgBoxTJ(LGS("msgFieldInvalid", "%1 Is invalid.", TextSuffixes.tsNone, lblDefaultDocLanguage.Text),
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Text)

            Return False
        End If

        If Not tjcboPaymentTerms.FMAValidated Then
            tjcboPaymentTerms.Focus()

            Call MsgBoxTJ(LGS("msgFieldInvalid", "%1 Is invalid.", TextSuffixes.tsNone, lblPaymentTerms.Text),
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Text)

            Return False

        Else
            ' Payment terms is the only field that must also be filled in: Nothing, DBNull and
            ' blank text are all refused. The language and VAT combos pass as long as FMAValidated
            ' is True.
            If tjcboPaymentTerms.SelectedValue Is Nothing OrElse IsDBNull(tjcboPaymentTerms.SelectedValue) OrElse
               tjcboPaymentTerms.SelectedValue.ToString().Trim().Length = 0 Then
                tjcboPaymentTerms.Focus()

                Call MsgBoxTJ(LGS("msgFieldReqd", "%1 Is required.", TextSuffixes.tsNone, lblPaymentTerms.Text),
                                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Text)

                Return False

            End If
        End If

        ' The VAT-code checks differ only in the control checked and the label named in the
        ' message.
        If Not tjcboVATInlandDefault.FMAValidated Then
            tjcboVATInlandDefault.Focus()

            Call MsgBoxTJ(LGS("msgFieldInvalid", "%1 Is invalid.", TextSuffixes.tsNone, lblVATInland.Text),
                              MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Text)
            Return False

        End If

        If Not tjcboVATInlandMulti.FMAValidated Then
            tjcboVATInlandMulti.Focus()

            Call MsgBoxTJ(LGS("msgFieldInvalid", "%1 Is invalid.", TextSuffixes.tsNone, lblVATInlandMulti.Text),
                              MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Text)
            Return False

        End If

        If Not tjcboVATIntraECGoods.FMAValidated Then
            tjcboVATIntraECGoods.Focus()

            Call MsgBoxTJ(LGS("msgFieldInvalid", "%1 Is invalid.", TextSuffixes.tsNone, lblVATIntraECGoods.Text),
                              MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Text)
            Return False

        End If

        If Not tjcboVATIntraECServices.FMAValidated Then
            tjcboVATIntraECServices.Focus()

            Call MsgBoxTJ(LGS("msgFieldInvalid", "%1 Is invalid.", TextSuffixes.tsNone, lblVATIntraECServices.Text),
                              MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Text)
            Return False

        End If

        If Not tjcboVATExport.FMAValidated Then
            tjcboVATExport.Focus()

            Call MsgBoxTJ(LGS("msgFieldInvalid", "%1 Is invalid.", TextSuffixes.tsNone, lblVATExport.Text),
                              MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Text)
            Return False

        End If

        ' Reached only when every control checked above passed.
        Return True

    End Function

End Class
