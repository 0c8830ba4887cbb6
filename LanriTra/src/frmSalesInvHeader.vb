''' <summary>
''' Edits one sales invoice's header row. Initialised must be called first: it reads the row by id,
''' fills the read-only labels and the editable fields, and copies each loaded value into the
''' control's Tag as a baseline. On Save, ValidData checks the input, and SaveData compares every
''' control with its Tag and writes one UPDATE holding only the changed columns plus the audit
''' columns. On success the form raises SaveSuccessful and closes; Updated tells the caller
''' afterwards whether any row was actually written.
''' </summary>
Public Class frmSalesInvHeader

#Region "Class Level Declarations"

    ''' <summary>
    ''' Set by Initialised and used in the WHERE clause of both the load query and the update; it is
    ''' 0 until then.
    ''' </summary>
    Private mlInvoiceId As Long = 0
    ''' <summary>
    ''' Becomes True only after an UPDATE has been executed, so a save with no edits leaves it
    ''' False.
    ''' </summary>
    Private mblnUpdated As Boolean = False

#End Region

#Region "Events"

    ''' <summary>
    ''' Raised whenever SaveData returns True, including when nothing had changed.
    ''' </summary>
    Event SaveSuccessful()

#End Region

#Region "Properties"

    Friend ReadOnly Property Updated As Boolean
        Get
            Return mblnUpdated
        End Get
    End Property

    ''' <summary>
    ''' When AccessibleDescription is set, the company is its first three characters, so it must be
    ''' at least that long; otherwise it is looked up for the "BSINVH" function.
    ''' </summary>
    Friend ReadOnly Property FMACompany As String
        Get
            If Me.AccessibleDescription Is Nothing Then
                Return FMAClient_Interface.GetFMACompanyForFMAFunction("BSINVH")
            Else
                Return Me.AccessibleDescription.Substring(0, 3)
            End If
        End Get
    End Property

#End Region

#Region "Functions"

    ''' <summary>
    ''' Returns True once the form is filled. Any exception, including an id that matches no row,
    ''' shows a message and falls through, so the function returns False and the form should not be
    ''' shown.
    ''' </summary>
    Friend Function Initialised(ByVal InvoiceId As Long) As Boolean

        Try

            Dim strSQL As String
            Dim dvBS As DataView


            mlInvoiceId = InvoiceId

            ' The query formats the display values. For example, voucher number 42 becomes
            ' "000042" and account "C123456" becomes "C.123456". Line feeds in ADDITIONAL_HEADING
            ' become CR+LF, and any doubled CR is collapsed, so both "A\nB" and "A\r\nB" come back
            ' as "A\r\nB" for the multiline box.
            strSQL = "SELECT HD.VOUCHER_DATE," _
                    & " REPLICATE('0', (6 - LEN(CAST(HD.VOUCHER_NUMBER AS VARCHAR)))) + CAST(HD.VOUCHER_NUMBER AS VARCHAR) as VOUCHER_NUMBER, SUBSTRING(HD.ACCOUNT,1,1) + '.' + SUBSTRING(HD.ACCOUNT,2,6) AS ACCOUNT," _
                    & " REPLACE(REPLACE(ADDITIONAL_HEADING, CHAR(10),CHAR(13)+CHAR(10)), CHAR(13)+CHAR(13),CHAR(13)) AS ADDITIONAL_HEADING," _
                    & " VOUCHER_GROUP, VOUCHER_DATE, ACCOUNT_NAME, ACCOUNT_ADDRESS, ADDITIONAL_HEADING, FAO, CUSTOMER_REFERENCE, OUR_CONTACT, OUR_CONTACT_TEL, OUR_REFERENCE, DESPATCH_DATE" _
                    & " FROM FMA_INV.INVOICES HD" _
                    & " WHERE INVOICE_ID=" & mlInvoiceId
            dvBS = GetView(SQLSpecificDB(strSQL), True)

            Text = LGS("litInvInvoiceHeader", "Invoice Header")

            tjlblCustomer.Text = dvBS(0).Item("ACCOUNT") & " " & GetCharTrans(CNullStr(dvBS.Item(0).Item("ACCOUNT_NAME")), False)
            tjlblNumber.Text = dvBS(0).Item("VOUCHER_GROUP") & "-" & dvBS(0).Item("VOUCHER_NUMBER")
            tjlblDate.Text = CDate(dvBS(0).Item("VOUCHER_DATE")).ToString(GetUIDateFormatstr(True))

            tjtxtInvoiceAddress.Text = GetCharTrans(CNullStr(dvBS.Item(0).Item("ACCOUNT_ADDRESS")), False)
            ' Each Tag is set right after its Text, so the baseline matches what is displayed.
            ' SaveData relies on these Tags and would fail if they were never set.
            tjtxtInvoiceAddress.Tag = tjtxtInvoiceAddress.Text

            tjtxtAdditionalHeading.Text = GetCharTrans(CNullStr(dvBS.Item(0).Item("ADDITIONAL_HEADING")), False)
            tjtxtAdditionalHeading.Tag = tjtxtAdditionalHeading.Text

            tjtxtFAO.Text = GetCharTrans(CNullStr(dvBS.Item(0).Item("FAO")), False)
            tjtxtFAO.Tag = tjtxtFAO.Text

            tjtxtCustomerRef.Text = GetCharTrans(CNullStr(dvBS.Item(0).Item("CUSTOMER_REFERENCE")), False)
            tjtxtCustomerRef.Tag = tjtxtCustomerRef.Text

            tjcboContacts.LoadCombo(Me.FMACompany, "", Nothing)
            ' The empty selection is the baseline when the invoice has no contact, or when its
            ' contact is not in the list.
            tjcboContacts.Tag = tjcboContacts.SelectedValue

            ' The stored contact is selected only if its code exists in the contacts list;
            ' otherwise the combo stays unselected.
            If Not IsDBNull(dvBS.Item(0).Item("OUR_CONTACT")) Then
                Using dv As DataView = FMAContacts(False).ToTable.DefaultView
                    dv.RowFilter = "CONTACT_CODE = '" & dvBS.Item(0).Item("OUR_CONTACT") & "'"
                    If dv.Count > 0 Then
                        tjcboContacts.SelectedValue = dvBS(0).Item("OUR_CONTACT")
                        tjcboContacts.Tag = tjcboContacts.SelectedValue
                    End If
                End Using
            End If

            tjtxtOurContactTel.Text = GetCharTrans(CNullStr(dvBS.Item(0).Item("OUR_CONTACT_TEL")), False)
            tjtxtOurContactTel.Tag = tjtxtOurContactTel.Text

            tjtxtOurReference.Text = GetCharTrans(CNullStr(dvBS.Item(0).Item("OUR_REFERENCE")), False)
            tjtxtOurReference.Tag = tjtxtOurReference.Text

            ' When there is no valid despatch date, the control keeps its designer value and the
            ' baseline is DBNull.
            If IsDate(dvBS.Item(0).Item("DESPATCH_DATE")) Then
                tjdatDespatchDate.Value = CDate(dvBS(0).Item("DESPATCH_DATE"))
                tjdatDespatchDate.Tag = tjdatDespatchDate.Value
            Else
                tjdatDespatchDate.Tag = DBNull.Value
            End If

            dvBS = Nothing


            'LABELS
            lblCustomer.Text = LGS("litCustomer", "Customer", modLanguage.TextSuffixes.tsColon)
            lblNumber.Text = LGS("litNumber", "Number", modLanguage.TextSuffixes.tsColon)
            lblDate.Text = LGS("litDate", "Date", modLanguage.TextSuffixes.tsColon)

            lblHdrInvoiceAddress.Text = LGS("litInvInvoiceAddress", "Invoice Address", modLanguage.TextSuffixes.tsColon)
            lblAdditioanlHeading.Text = LGS("litInvAdditionalHeading", "Additional Heading", modLanguage.TextSuffixes.tsColon)
            lblHdrFAO.Text = LGS("litInvForTheAttentionOf", "For the Attention of", modLanguage.TextSuffixes.tsColon)
            lblCustomerReference.Text = LGS("litInvCustomerReference", "Customer Reference", modLanguage.TextSuffixes.tsColon)
            lblOurContact.Text = LGS("litInvOurContact", "Our Contact", modLanguage.TextSuffixes.tsColon)
            lblOurContactTel.Text = LGS("litInvOurContactTel", "Our Contact Tel.")
            lblOurReference.Text = LGS("litInvOurReference", "Our Reference", modLanguage.TextSuffixes.tsColon)
            lblDespatchDate.Text = LGS("litInvDespatchDate", "Despatch Date", modLanguage.TextSuffixes.tsColon)

            'BUTTONS
            btnSave.Text = LGS("cmdSave", "Save")
            btnCancel.Text = LGS("cmdCancel", "Cancel")


            Return True

        Catch ex As Exception
            MsgBoxTJ("An error occurred while loading.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me.Text, , , ex)
        End Try

    End Function

    ''' <summary>
    ''' The checks run in order and stop at the first failure, which focuses the offending control.
    ''' Lines are counted by CR characters: 7 CRs (8 lines) pass, 8 CRs (9 lines) fail. The address
    ''' must also be non-blank after trimming.
    ''' </summary>
    Private Function ValidData() As Boolean

        If tjtxtInvoiceAddress.Text.Trim.Length = 0 Then
            MsgBoxTJ(LGS("msgFieldReqd", "%1 is required.", , lblHdrInvoiceAddress.Text.Replace(":", "")))
            tjtxtInvoiceAddress.Focus()
            Return False

        ElseIf CountString(tjtxtInvoiceAddress.Text, vbCr, CompareMethod.Text) > 7 Then
            'Validate to show error if more than 8 lines entered
            MsgBoxTJ(LGS("msgFieldInvalid", "%1 is invalid.", , lblHdrInvoiceAddress.Text.Replace(":", "")))
            tjtxtInvoiceAddress.Focus()
            Return False

        ElseIf CountString(tjtxtAdditionalHeading.Text, vbCr, CompareMethod.Text) > 7 Then
            'Validate to show error if more than 8 lines entered
            MsgBoxTJ(LGS("litInvAdditionalTooManyLines", "Additional heading has too many lines"))
            ' InStrRev gives the 1-based position of the last CR; used as the zero-based caret
            ' position, it puts the caret just after that CR.
            tjtxtAdditionalHeading.txtText.SelectionStart = InStrRev(tjtxtAdditionalHeading.Text, vbCr)
            tjtxtAdditionalHeading.Focus()
            Return False

        ElseIf tjcboContacts.FMAValidated = False Then
            MsgBoxTJ(LGS("msgFieldInvalid", "%1 is invalid.", , lblOurContact.Text))
            tjcboContacts.Focus()
            Return False

        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Builds a comma-ended SET fragment for each changed field. Text is compared untrimmed but
    ''' written trimmed, and blank text is written as NULL. For example, Tag "1 High St" with text
    ''' "1 High St " counts as changed and writes '1 High St'. Returns True even when nothing
    ''' changed; on an exception it shows a message and returns False, so the form stays open.
    ''' </summary>
    Private Function SaveData() As Boolean

        Try

            Dim strUpdate As String = ""

            If tjtxtInvoiceAddress.Tag.Equals(tjtxtInvoiceAddress.Text) = False Then

                strUpdate += "ACCOUNT_ADDRESS="

                If tjtxtInvoiceAddress.Text.Trim.Length > 0 Then
                    strUpdate += "'" & DBString(tjtxtInvoiceAddress.Text.Trim) & "',"
                Else
                    strUpdate += "NULL,"
                End If

            End If


            If tjtxtAdditionalHeading.Tag.Equals(tjtxtAdditionalHeading.Text) = False Then

                strUpdate += "ADDITIONAL_HEADING="

                If tjtxtAdditionalHeading.Text.Trim.Length > 0 Then
                    strUpdate += "'" & DBString(tjtxtAdditionalHeading.Text.Trim) & "',"
                Else
                    strUpdate += "NULL,"
                End If

            End If

            If tjtxtFAO.Tag.Equals(tjtxtFAO.Text) = False Then

                strUpdate += "FAO="

                If tjtxtFAO.Text.Trim.Length > 0 Then
                    strUpdate += "'" & DBString(tjtxtFAO.Text.Trim) & "',"
                Else
                    strUpdate += "NULL,"
                End If

            End If


            If tjtxtCustomerRef.Tag.Equals(tjtxtCustomerRef.Text) = False Then

                strUpdate += "CUSTOMER_REFERENCE="

                If tjtxtCustomerRef.Text.Trim.Length > 0 Then
                    strUpdate += "'" & DBString(tjtxtCustomerRef.Text.Trim) & "',"
                Else
                    strUpdate += "NULL,"
                End If

            End If

            ' Compared by SelectedValue; no selection writes NULL.
            If Object.Equals(tjcboContacts.Tag, tjcboContacts.SelectedValue) = False Then

                strUpdate += "OUR_CONTACT="

                If Not tjcboContacts.SelectedValue Is Nothing Then
                    strUpdate += "'" & DBString(CStr(tjcboContacts.SelectedValue)) & "',"
                Else
                    strUpdate += "NULL,"
                End If

            End If

            If tjtxtOurContactTel.Tag.Equals(tjtxtOurContactTel.Text) = False Then

                strUpdate += "OUR_CONTACT_TEL="
                If tjtxtOurContactTel.Text.Trim.Length > 0 Then

                    strUpdate += "'" & DBString(tjtxtOurContactTel.Text.Trim) & "',"
                Else
                    strUpdate += "NULL,"
                End If

            End If

            If tjtxtOurReference.Tag.Equals(tjtxtOurReference.Text) = False Then

                strUpdate += "OUR_REFERENCE="

                If tjtxtOurReference.Text.Trim.Length > 0 Then
                    strUpdate += "'" & DBString(tjtxtOurReference.Text.Trim) & "',"
                Else
                    strUpdate += "NULL,"
                End If

            End If

            ' Compared by Value, so a date that is cleared or changed is written, either through
            ' CDateSQL or as NULL.
            If tjdatDespatchDate.Tag.Equals(tjdatDespatchDate.Value) = False Then
                strUpdate += "DESPATCH_DATE="
                If tjdatDespatchDate.ValueIsDbNull = False Then
                    strUpdate += CDateSQL(CDate(tjdatDespatchDate.Value), True) & ","
                Else
                    strUpdate += "NULL,"
                End If
            End If

            ' The audit columns come last with no trailing comma; this closes the list, since
            ' every earlier fragment ends in a comma. They are added only when at least one field
            ' changed.
            If strUpdate.Length > 0 Then
                strUpdate += "UPDATED_AT = GetDate()," _
                        & "UPDATED_BY = '" & DBString(CStr(gApp.CurrentFMAUser.UserID)) & "'"

                strUpdate = "UPDATE FMA_INV.INVOICES" _
                            & " SET " & strUpdate _
                            & " WHERE INVOICE_ID=" & mlInvoiceId
                Debug.Print(strUpdate)

                ExecuteSQL(strUpdate)

                ' Set after ExecuteSQL, so a failing update leaves Updated False.
                mblnUpdated = True
            End If

            Return True

        Catch ex As Exception
            MsgBoxTJ("An error occurred while saving.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me.Text, , , ex)
        End Try

    End Function

#End Region

#Region "Form Control"

#Region "Buttons"

    ''' <summary>
    ''' Saving runs only after validation passes. The event is raised before Close, so handlers run
    ''' while the form is still open.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        If ValidData() Then
            If SaveData() Then
                RaiseEvent SaveSuccessful()
                Me.Close()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Closes without writing; Escape does the same because this button is the form's CancelButton.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub


#End Region


    Private Sub frmSalesInvHeader_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Applies the shared background colour to the form and its controls when it loads.
        SetBackColour(Me, FMABackColour)

    End Sub

#End Region

End Class
