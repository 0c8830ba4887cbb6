Imports VB = Microsoft.VisualBasic
Imports LanriTra.modAppPublic
Imports LanriTra.modFennofen

Public Class frmFennofenParameters
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Table name passed to both GetUpdateId and UpdateData in SaveData, so the update log and the
	''' row write always name the same table.
	''' </summary>
	Private Const Table_Name As String = "CONTROL"
	''' <summary>
	''' Set by DataChanged to whether any general setting in pnlData differs from its loaded value;
	''' SaveData writes those columns only when it is True.
	''' </summary>
	Private mblnChanged As Boolean = False
	''' <summary>
	''' Set by DataChanged to whether any subledger check box differs from the state saved in its
	''' Tag; SaveData writes the nine LEDGERn_SUPP columns only when it is True.
	''' </summary>
	Private mblnChanged2 As Boolean = False
    ''' <summary>
    ''' Set by btnOK just before it closes the form, so Me_FormClosing skips the discard-changes
    ''' prompt on that path.
    ''' </summary>
    Private mblnUpdated As Boolean = False
    Private mblnSaving As Boolean = False
	''' <summary>
	''' Chosen in Updated. Add when the company has no CONTROL row, Edit or Enquiry when it has one;
	''' SaveData uses it to choose between inserting and updating.
	''' </summary>
	Private mMode As ContactFormOpenMode

    Private mDB As clsFennofenDBHandler

#Region "COMMON FORM CODE - Class and Form Event LOGIC and FUNCTIONS"
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Friend ReadOnly Property FMACompany() As String
        Get
            Return CStr(gApp.CurrentFMAUser.Company.Number)
        End Get
    End Property

    Friend ReadOnly Property Title() As String
        Get
            Return "FMA-Fennofen [" & Me.AccessibleName & "]"
        End Get
    End Property

    Friend ReadOnly Property IsEnquiry() As Boolean
        Get
            ' Read-only if the user is an enquiry user, or if the user may not maintain control
            ' settings; either condition alone is enough.
            Return FennofenUser.UserType = clsFennofenUser.FENNOFENUserType.utEnquiry OrElse Not FennofenUser.UserCanMaintain(clsFennofenUser.UserMaintenance.umControl)
        End Get
    End Property

    Friend Function Updated() As Boolean
        ' PURPOSE: This function is used to initialise the form with the current user data
        Const mThisProcedure As String = "Updated"
        ' Raised before each stage so the failure message and the exception's TJ_Step entry show
        ' how far set-up got, for example "(4)" when reading the subledgers fails.
        Dim lStep As Integer = 0
        Dim strStatement As String = ""
        Dim I As Integer
        Dim dt As DataTable

        Try
            SetBackColour(Me)

            mDB = New clsFennofenDBHandler
            lStep = 1
            Fennofen_SetLabels(pnlData, TextSuffixes.tsColon)
            Fennofen_SetLabels(pnlButtons, TextSuffixes.tsColon)
            lStep = 2
            Text = LGS("fennofenParameters", "Parameters")
            If IsEnquiry Then
                Text = Me.Text & " - " & LGS("fennofenEnquiry", "Enquiry")
                AcceptButton = Nothing
                btnOK.Visible = False
                btnCancel.Text = LGS("cmdClose", "Close")
                Fennofen_DisablePanel(pnlData, False)
            Else
                lStep = 3
                ' Restricting orders to one expense type can be switched only while the company
                ' has no unfulfilled orders. Otherwise the box keeps its designer-disabled state.
                chkRestrictExpenseType.Enabled = Not Fennofen_OrdersUnfulfilled(FMACompany)
                chkPrintHeadersAndFooters.Enabled = True
                lStep = 4
                ' All nine subledger boxes start disabled in the designer; only those whose
                ' numbers come back here are enabled. A number outside 1 to 9 gets Nothing from
                ' chkFMASubledger and throws, which is reported as step 4.
                dt = GetFennofenSubledgers(FMACompany).ToTable
                If dt IsNot Nothing Then
                    For I = 0 To dt.Rows.Count - 1
                        chkFMASubledger(CInt(dt.Rows(I).Item(0))).Enabled = True
                    Next
                End If
            End If
            lStep = 5
            ' The combo is filled before Fennofen_SetControls runs, so the stored DOCUMENT_LANGUAGE
            ' value has items to match.
            tjcboDocLanguage.LoadCombo(FMACompany, "", GetFennofenLanguages.ToTable)

            lStep = 6
            ' The subquery returns the company's own AUTO_FULFIL, or the value from the company
            ' '000' row when the company's value is null. The single ? placeholder is filled by
            ' the @Company value set below.
            strStatement = "SELECT COMPANY, PO_NUMBER, DOCUMENT_LANGUAGE, RESTRICT_EXPENSE_TYPE, INVOICE_APPROVAL_PASSWORD, EMAIL_SUBJECT_NEW, EMAIL_MESSAGE_NEW, EMAIL_SUBJECT_REPRINT, 
                        EMAIL_MESSAGE_REPRINT, PRINT_HEADERS_AND_FOOTERS, LEDGER1_SUPP, LEDGER2_SUPP, LEDGER3_SUPP, LEDGER4_SUPP, LEDGER5_SUPP, LEDGER6_SUPP, LEDGER7_SUPP, LEDGER8_SUPP,
                        LEDGER9_SUPP, UPDATE_ID,
                  (Select isNull(C.AUTO_FULFIL, AUTO_FULFIL) FROM FENNOFEN.CONTROL C0 WHERE COMPANY = '000') AS AUTO_FULFIL FROM FENNOFEN.CONTROL C WHERE Company = ?"
            mDB.ResetData()
            mDB.SetData("@Company", FMACompany)
            dt = mDB.GetView(strStatement).ToTable
            If dt IsNot Nothing Then
                If dt.Rows.Count > 0 Then
                    lStep = 7
                    Fennofen_SetControls(pnlData, dt)
                    lStep = 8
                    For I = 1 To 9
                        With chkFMASubledger(I)
                            ' A stored value of 2 means the subledger is selected; any other value
                            ' leaves the box unchecked.
                            If dt.Rows(0).Item("LEDGER" & CStr(I) & "_SUPP") = 2 Then .Checked = True
                            ' Keeps the loaded state as a boxed Boolean so DataChanged can compare
                            ' against it later.
                            .Tag = .Checked
                        End With
                    Next
                    If IsEnquiry Then
                        mMode = ContactFormOpenMode.cfomEnquiry
                    Else
                        mMode = ContactFormOpenMode.cfomEdit
                    End If
                Else  ' No data in the database
                    If IsEnquiry Then
                        ' An enquiry user cannot create the settings row, so the form reports that
                        ' it could not be initialised.
                        Return False
                    Else
                        mMode = ContactFormOpenMode.cfomAdd
                    End If
                End If
            Else  ' No data in the database
                If IsEnquiry Then
                    Return False
                Else
                    mMode = ContactFormOpenMode.cfomAdd
                End If
            End If
            Return True
        Catch excep As Exception
            If lStep > 0 Then excep.Data.Add("TJ_Step", lStep)
            If mDB IsNot Nothing Then mDB.SetExData(excep)
            MsgBoxTJ(LGS("msgFailedToInitialise", "Failed to initialise") & " (" & lStep & ")", MessageBoxButtons.OK, MessageBoxIcon.Warning, Title, , , excep)
        End Try
    End Function

	Private Sub Me_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		' PURPOSE: This routine called when the user requests to close the window, either through the control panel, through a call to
		'          Form.Close(), or through Application.Exit causing all forms to close. 
		' NOTE:    If this routine does not set the Cancal property of the FormClosingEventArgs to TRUE then the FormClosed event is raised and the form closes.

		If Not mblnUpdated Then
            If DataChanged() Then
                ' Yes and No buttons with No as the default. Answering No cancels the close and
                ' keeps the user's edits on screen.
                If MsgBoxTJ(LGS("msgCancelConfirm", "Are you sure you want to cancel these changes ?"), CType(MessageBoxButtons.YesNo + MsgBoxStyle.DefaultButton2, MessageBoxButtons), MessageBoxIcon.Warning, Title) = DialogResult.No Then
                    e.Cancel = True
                End If
            End If
        End If
	End Sub
#End Region

#Region "COMMON FORM CODE - Dialogue Specific LOGIC and FUNCTIONS"
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' In Add mode the row is saved even when nothing was edited, so the company's CONTROL
            ' row gets created. Calling DataChanged here also sets the two flags that SaveData
            ' relies on.
            If DataChanged() Or mMode = ContactFormOpenMode.cfomAdd Then
                If ValidData() Then
                    If Not SaveData() Then Exit Sub
                Else
                    ' Leaves the form open with focus on the offending combo so the user can
                    ' correct it.
                    Exit Sub
                End If
            End If
            mblnUpdated = True
            Me.Close()
        Catch ex As Exception
            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".",
                            MessageBoxButtons.OK, MessageBoxIcon.Warning, Title, , , ex)
        End Try
    End Sub

    Private Function ValidData() As Boolean
        ' Two checks: empty text fails as required, and text the combo has not validated against
        ' its list fails as invalid.
        If tjcboDocLanguage.Text.Trim.Length = 0 Then
            MsgBoxTJ(LGS("msgFieldReqd", "%1 Is required.", , lblDocLanguage.Text.Replace(":", "")), MessageBoxButtons.OK, MessageBoxIcon.Warning, Title)
            tjcboDocLanguage.SetFocus()
            Return False
        ElseIf tjcboDocLanguage.FMAValidated = False Then
            MsgBoxTJ(LGS("msgFieldInvalid", "%1 Is invalid.", , lblDocLanguage.Text.Replace(":", "")), MessageBoxButtons.OK, MessageBoxIcon.Warning, Title)
            tjcboDocLanguage.SetFocus()
            Return False
        Else
            Return True
        End If
    End Function

    Private Function SaveData() As Boolean
        ' PURPOSE: This function is used to save data controls in the form to the database. 
        ' NOTE:    If the form is in ADD mode, a new record is added with the next program specific ID. If the form is in EDIT mode, 
        '          the record is updated for the ID (which existing when the form was loaded).

        Const mThisProcedure As String = "SaveData"
        Dim lStep As Integer = 0
        Dim intID As Integer = 0
        Dim intUpdateId As Integer = 0
        Dim Ledger As Int32

        If mblnSaving Then Return False
        mblnSaving = True
        ' A fresh handler is used so the save runs in its own transaction, separate from the one
        ' used for loading.
        mDB = New clsFennofenDBHandler
        Try
            lStep = 1
            mDB.Begin()
            lStep = 2
            mDB.ResetData()
            ' Columns are keyed by each control's AccessibleName, which the designer sets to the
            ' matching column name, for example INVOICE_APPROVAL_PASSWORD.
            If mblnChanged Then
                lStep = 3
                With tjcboDocLanguage
                    mDB.SetData(.AccessibleName, .SelectedValue)
                End With

                lStep = 4
                With tjtxtInvoiceApprovalPassword
                    ' Text that is empty or only spaces is stored as DBNull rather than as an
                    ' empty string. The same rule applies to the four e-mail fields.
                    If .Text.Trim.Length > 0 Then mDB.SetData(.AccessibleName, .Text) Else mDB.SetData(.AccessibleName, DBNull.Value)
                End With
                lStep = 5
                With tjtxtEmailSubjectNew
                    If .Text.Trim.Length > 0 Then mDB.SetData(.AccessibleName, .Text) Else mDB.SetData(.AccessibleName, DBNull.Value)
                End With
                lStep = 6
                With tjtxtEmailMessageNew
                    If .Text.Trim.Length > 0 Then mDB.SetData(.AccessibleName, .Text) Else mDB.SetData(.AccessibleName, DBNull.Value)
                End With
                lStep = 7
                With tjtxtEmailSubjectReprint
                    If .Text.Trim.Length > 0 Then mDB.SetData(.AccessibleName, .Text) Else mDB.SetData(.AccessibleName, DBNull.Value)
                End With
                lStep = 8
                With tjtxtEmailMessageReprint
                    If .Text.Trim.Length > 0 Then mDB.SetData(.AccessibleName, .Text) Else mDB.SetData(.AccessibleName, DBNull.Value)
                End With

                lStep = 9
                With chkRestrictExpenseType
                    mDB.SetData(.AccessibleName, .Checked)
                End With
                lStep = 10
                With chkPrintHeadersAndFooters
                    mDB.SetData(.AccessibleName, .Checked)
                End With
                lStep = 11
                With chkAutofulfilment
                    mDB.SetData(.AccessibleName, .Checked)
                End With
            End If

            If mblnChanged2 Then
                lStep = 12
                Ledger = 0
                For i As Int32 = 1 To 9
                    If chkFMASubledger(i).Checked Then
                        ' Mirrors the load rule: checked becomes 2 and unchecked becomes 0, so a
                        ' reload shows the same state.
                        Ledger = 2
                    Else
                        Ledger = 0
                    End If
                    mDB.SetData("LEDGER" & CStr(i) & "_SUPP", Ledger)
                Next
            End If

            lStep = 13
            If mMode = ContactFormOpenMode.cfomAdd Then
                ' Key columns for the new row: the company, plus an order number starting at
                ' "000000".
                mDB.SetData("COMPANY", FMACompany) 'PK
                mDB.SetData("PO_NUMBER", "000000") 'PK                            
                intID = -1
                intUpdateId = mDB.GetUpdateId(Table_Name, UpdateLogTypes.ultNew, intID, FMACompany)
            Else
                lStep = 14
                ' In Edit mode the row is identified by the company number converted to an
                ' integer, for example "12" becomes 12.
                intID = CInt(FMACompany)
                intUpdateId = mDB.GetUpdateId(Table_Name, UpdateLogTypes.ultModified, -1, FMACompany)
            End If

            mDB.SetData("UPDATE_ID", intUpdateId)
            lStep = 15
            mDB.UpdateData(Table_Name, intID, 0, UpdateLogTypes.ultModified)
            Application.DoEvents()
            lStep = 16
            mDB.Commit()
            SaveData = True
        Catch excep As Exception
            ' Any failure from step 1 onwards undoes every column written in this transaction, so
            ' no partial set of settings is committed.
            mDB.Rollback()
            If lStep > 0 Then excep.Data.Add("TJ_Step", lStep)
            If mDB IsNot Nothing Then mDB.SetExData(excep)
            MsgBoxTJ(LGS("msgFailSave", "Unable to save data"), MessageBoxButtons.OK, MessageBoxIcon.Warning, Title, , , excep)
        Finally
            mblnSaving = False
        End Try
        Application.DoEvents()
    End Function

    Private Function DataChanged() As Boolean
        Dim I As Integer
        mblnChanged = Fennofen_DataChanged(pnlData)
        mblnChanged2 = False
        For I = 1 To 9
            ' A box that was never loaded has Tag Nothing. False.Equals(Nothing) is False, so in
            ' Add mode this flag always turns True and all nine ledger columns are written.
            If chkFMASubledger(I).Checked.Equals(chkFMASubledger(I).Tag) = False Then
                mblnChanged2 = True
                Exit For
            End If
        Next
        If mblnChanged = True Then
            Return True
        Else
            Return mblnChanged2
        End If
    End Function

    ''' <summary>
    ''' Maps a subledger number from 1 to 9 to its check box and returns Nothing for any other
    ''' number. Updated, SaveData and DataChanged all reach the boxes through this function.
    ''' </summary>
    Private Function chkFMASubledger(Index As Integer) As CheckBox
        Select Case Index
            Case 1
                Return chkFMASubledger_1
            Case 2
                Return chkFMASubledger_2
            Case 3
                Return chkFMASubledger_3
            Case 4
                Return chkFMASubledger_4
            Case 5
                Return chkFMASubledger_5
            Case 6
                Return chkFMASubledger_6
            Case 7
                Return chkFMASubledger_7
            Case 8
                Return chkFMASubledger_8
            Case 9
                Return chkFMASubledger_9
        End Select
        Return Nothing
    End Function

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closing goes through Me_FormClosing, which asks before discarding changed settings.
        Me.Close()
    End Sub
#End Region
End Class
