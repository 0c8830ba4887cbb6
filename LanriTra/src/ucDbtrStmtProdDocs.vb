Option Explicit On

''' <summary>
''' Lets the user choose up to four account ranges or one account, validates them, and turns them
''' into "from/to" strings that are passed, together with the company's saved STMT_CONTROL settings,
''' to the embedded preview control. Initialise must run once the control sits on a parent form,
''' because the company code comes from the first three characters of
''' ParentForm.AccessibleDescription and the form's accept and cancel buttons are reassigned. While
''' the preview is shown, those buttons belong to the preview; dsPreview_UserClose hands them back.
''' blnDocumentsHaveBeenGenerated and mblnForceClose carry state from initialisation and the preview
''' to RequestCloseForm, which the container calls before closing.
''' </summary>
Public Class ucDbtrStmtProdDocs

    ''' <summary>
    ''' UserClose is raised only by the Cancel button; ChangeViewMode is raised whenever the preview
    ''' is shown or hidden.
    ''' </summary>
    Public Event UserClose()
    Public Event ChangeViewMode()

    Private Const Registry_Key As String = "HKEY_CURRENT_USER\SOFTWARE\VELMENEX Systems\FMA Apps\DbtrStmt\ProdDocs"

    ''' <summary>
    ''' Disposed along with this control, and closed when RequestCloseForm allows the close.
    ''' </summary>
    Private WithEvents FMASearch As frmFMASearch

    Private ctlAccountSearchControl As Control

    ''' <summary>
    ''' Set when the preview closes without the user cancelling, or when Initialise fails; while it
    ''' is False, RequestCloseForm may ask for confirmation before closing.
    ''' </summary>
    Private blnDocumentsHaveBeenGenerated As Boolean = False
    ''' <summary>
    ''' RequestCloseForm checks this first, and when it is set, all prompts are skipped.
    ''' </summary>
    Private mblnForceClose As Boolean = False    ' Force this form to close in this instance (currently for non existent control parameters)

    ''' <summary>
    ''' Name of the ucTJTextBox property that Initialise binds each range box to.
    ''' </summary>
    Private Const strtjtxtBindingProperty As String = "DataBinding"

    Friend ReadOnly Property RegistryKey() As String
        Get
            Return Registry_Key
        End Get
    End Property

    ''' <summary>
    ''' True only while the Next click handler has the button disabled, that is, during the call
    ''' that builds the preview.
    ''' </summary>
    Friend ReadOnly Property GeneratingPreview() As Boolean
        Get
            Return (Not btnProduceDocuments.Enabled)
        End Get
    End Property

    ''' <summary>
    ''' Outside a parent form, such as at design time, this gives "001"; otherwise
    ''' AccessibleDescription must hold at least three characters.
    ''' </summary>
    Friend ReadOnly Property FMACompany() As String
        Get
            If Me.ParentForm Is Nothing Then
                Return "001"
            Else
                Return Me.ParentForm.AccessibleDescription.Substring(0, 3)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns False without loading anything when the company has no STMT_CONTROL row, and False
    ''' after a message on any runtime error; the steps are ordered so the connection and bindings
    ''' exist before Fill loads the row into them.
    ''' </summary>
    Public Function Initialise() As Boolean
        On Error GoTo PROC_ERR

        tjtxtAccountFrom1.FMACompany = Me.FMACompany
        tjtxtAccountTo1.FMACompany = Me.FMACompany

        tjtxtAccountFrom2.FMACompany = Me.FMACompany
        tjtxtAccountTo2.FMACompany = Me.FMACompany

        tjtxtAccountFrom3.FMACompany = Me.FMACompany
        tjtxtAccountTo3.FMACompany = Me.FMACompany

        tjtxtAccountFrom4.FMACompany = Me.FMACompany
        tjtxtAccountTo4.FMACompany = Me.FMACompany

        ' First check that control parameters have been entered
        If CNullLng(GetField("SELECT COUNT(COMPANY) FROM EUROBS.STMT_CONTROL WHERE COMPANY = '" + Me.FMACompany.Replace("'", "''") + "'", False)) = 0 Then
            ' Reached when the company has no statement control row, so there is nothing to fill
            ' the screen from; the container reads the force-close flag after this returns.
            MsgBoxTJ(LGS("msgControlsParametersNotSetup", "The documents cannot be produced because the controls parameters have not been set."), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            mblnForceClose = True 'Send a flag to the container so that it can be closed automatically after initialising
            Return False
        End If

        ' Must be set before the Fill call below, which opens this connection.
        StmT_CONTROLTableAdapter.Connection.ConnectionString = ConnectionString

        With c1cboCreditType
            ' The combo stores T51_CREDIT_TYPE as its value and shows T51_DESCRIPTION; that value
            ' is what is bound to STMT_CONTROL.CREDIT_TYPE.
            .DataSource = GetView(CreditTypeDDRowSourceSQL(Me.FMACompany), False)

            .Columns("T51_CREDIT_TYPE").Caption = ""
            .Splits(0).DisplayColumns("T51_CREDIT_TYPE").Width = 25
            .Columns("T51_DESCRIPTION").Caption = ""
            .DisplayMember = "T51_DESCRIPTION"
            .ValueMember = "T51_CREDIT_TYPE"
            .Sort(0, C1.Win.C1List.SortDirEnum.Ascending)
            .ExtendRightColumn = True
        End With

        ' Bindings are added before Fill, so the saved ranges appear in the boxes as soon as the
        ' row loads.
        tjtxtAccountFrom1.DataBindings.Add(strtjtxtBindingProperty, Me.dsDebtorStatementsControl.STMT_CONTROL, "ACCOUNTS_FROM_1")
        tjtxtAccountTo1.DataBindings.Add(strtjtxtBindingProperty, Me.dsDebtorStatementsControl.STMT_CONTROL, "ACCOUNTS_TO_1")

        tjtxtAccountFrom2.DataBindings.Add(strtjtxtBindingProperty, Me.dsDebtorStatementsControl.STMT_CONTROL, "ACCOUNTS_FROM_2")
        tjtxtAccountTo2.DataBindings.Add(strtjtxtBindingProperty, Me.dsDebtorStatementsControl.STMT_CONTROL, "ACCOUNTS_TO_2")

        tjtxtAccountFrom3.DataBindings.Add(strtjtxtBindingProperty, Me.dsDebtorStatementsControl.STMT_CONTROL, "ACCOUNTS_FROM_3")
        tjtxtAccountTo3.DataBindings.Add(strtjtxtBindingProperty, Me.dsDebtorStatementsControl.STMT_CONTROL, "ACCOUNTS_TO_3")

        tjtxtAccountFrom4.DataBindings.Add(strtjtxtBindingProperty, Me.dsDebtorStatementsControl.STMT_CONTROL, "ACCOUNTS_FROM_4")
        tjtxtAccountTo4.DataBindings.Add(strtjtxtBindingProperty, Me.dsDebtorStatementsControl.STMT_CONTROL, "ACCOUNTS_TO_4")

        ' Every To box starts locked; the From boxes' TextChanged handler unlocks one once its
        ' From box holds seven digits, and EnableControls unlocks the single-account box.
        tjtxtAccountTo1.ReadOnly = True
        tjtxtAccountTo2.ReadOnly = True
        tjtxtAccountTo3.ReadOnly = True
        tjtxtAccountTo4.ReadOnly = True
        tjtxtAccountSingle.ReadOnly = True

        ' ClearBeforeFill makes this replace any earlier row; a loaded BOOK_DATES value reaches
        ' numBookDate through its binding, which in turn recomputes the as-at date.
        Me.StmT_CONTROLTableAdapter.Fill(Me.dsDebtorStatementsControl.STMT_CONTROL, Me.FMACompany)

        ' With no saved credit type, DBNull is the "no filter" marker that the Next handler tests
        ' with IsDBNull.
        If c1cboCreditType.SelectedValue Is Nothing Then c1cboCreditType.SelectedValue = DBNull.Value

        Me.ParentForm.AcceptButton = btnProduceDocuments
        Me.ParentForm.CancelButton = btnCancel

        Me.Version.Text = String.Format(Me.Version.Text, My.Application.Info.Version.Major, My.Application.Info.Version.Minor, My.Application.Info.Version.Build, My.Application.Info.Version.Revision)

        Return True

PROC_ERR:
        MsgBoxTJ(LGS("msgFailedToInitialise", "Failed to initialise") + " " + LGS("litDebtorStatementsTitle", "Debtor Statements") + "-" + LGS("litProduceDocuments", "Produce Documents") + vbNewLine + vbNewLine + Err.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ' Marking documents as generated lets RequestCloseForm close without asking after a failed
        ' start.
        blnDocumentsHaveBeenGenerated = True
        Return False
    End Function

    ''' <summary>
    ''' Uses the same three-character company code as FMACompany, but has no fallback when there is
    ''' no parent form.
    ''' </summary>
    Friend ReadOnly Property FormCaption() As String
        Get
            Return GetFormCaption(LGS("litDebtorStatementsTitle", "Debtor Statements"), _
                                  LGS("litProduceDocuments", "Produce Documents"), _
                                  Me.ParentForm.AccessibleDescription.Substring(0, 3))
        End Get
    End Property

    Friend ReadOnly Property PreviewOpen() As Boolean
        Get
            Return Me.dsPreview.Visible
        End Get
    End Property

    ''' <summary>
    ''' numBookDate is disabled, so only its binding changes it; each change moves the as-at date to
    ''' the value AsAtDate derives for that number of book dates.
    ''' </summary>
    Private Sub numBookDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numBookDate.ValueChanged
        c1datAsAtDate.Value = AsAtDate(numBookDate.Value, Me.FMACompany)
    End Sub

    ''' <summary>
    ''' Keeps the balance box in step with the checkbox at once, alongside the Enabled binding set
    ''' up on the binding source.
    ''' </summary>
    Private Sub chkAllowAccountBalance_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAllowAccountBalance.CheckedChanged
        numAccountBalance.Enabled = CType(sender, CheckBox).Checked
    End Sub

    Private Sub ucDbtrStmtProdDocs_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        If Not (FMASearch Is Nothing) AndAlso Not FMASearch.IsDisposed Then
            FMASearch.Dispose()
            FMASearch = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Also gives the company code to the single-account box, which Initialise skips; the exact
    ''' type test leaves out any subclass of ucTJTextBox.
    ''' </summary>
    Private Sub ucDbtrStmtProdDocs_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.FormLanguageSetup()
        For Each ctlControl As Control In Me.Controls
            If ctlControl.GetType Is GetType(ucTJTextBox) Then
                DirectCast(ctlControl, ucTJTextBox).FMACompany = Me.FMACompany
            End If
        Next ctlControl
    End Sub

    ''' <summary>
    ''' The preview covers the whole area below the header, so showing it hides the selection
    ''' controls.
    ''' </summary>
    Private Sub DebtorStatementsProduceDocuments_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        dsPreview.Left = 0
        dsPreview.Top = Me.tjFormHeader.Height
        dsPreview.Width = Me.ClientRectangle.Width
        dsPreview.Height = Me.ClientRectangle.Height - dsPreview.Top
    End Sub

    ''' <summary>
    ''' In range mode each From/To pair must hold the same number of digits after dots and spaces
    ''' are removed, so a From of seven digits with an empty To is rejected; a full pair such as
    ''' 2000000 to 1000000 is out of order, and the user may swap it or abandon. Single mode needs
    ''' only a non-empty account.
    ''' </summary>
    Private Function ValidData() As Boolean
        Dim intAccountRowCount As Integer
        Dim tjtxtAccountFromTextBox As ucTJTextBox
        Dim tjtxtAccountToTextBox As ucTJTextBox
        Dim strSwapCode As String

        If rbtAccountRange.Checked Then
            For intAccountRowCount = 1 To 4
                ' Boxes are found by name, so renaming a range box breaks this lookup.
                tjtxtAccountFromTextBox = DirectCast(Me.Controls("tjtxtAccountFrom" + intAccountRowCount.ToString), ucTJTextBox)
                tjtxtAccountToTextBox = DirectCast(Me.Controls("tjtxtAccountTo" + intAccountRowCount.ToString), ucTJTextBox)

                If tjtxtAccountFromTextBox.Text.Replace(".", "").Trim.Length <> tjtxtAccountToTextBox.Text.Replace(".", "").Trim.Length Then
                    tjtxtAccountFromTextBox.Focus()
                    MsgBoxTJ(LGS("msgAccountNumberRangeSpecified", "Account number ranges must have both ""From"" and ""To"" Accout numbers set or both left clear."), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                Else
                    ' The order is only checked when both numbers are full seven-digit accounts;
                    ' both are empty whenever the From is not.
                    If tjtxtAccountFromTextBox.Text.Replace(".", "").Trim.Length = 7 Then
                        ' Both accounts numbers are specified - check the correct order is given and swap if
                        ' not
                        If CLng(tjtxtAccountFromTextBox.Text.Replace(".", "").Trim) > CLng(tjtxtAccountToTextBox.Text.Replace(".", "").Trim) Then
                            tjtxtAccountFromTextBox.Focus()
                            If MsgBoxTJ(LGS("msgAccountFromMustBeLessThanTo", "The ""From"" Account number be less than the ""To"" Account number, do you want to swap the values?"), MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> System.Windows.Forms.DialogResult.Yes Then
                                Return False
                            Else
                                ' The swap goes through the Text properties, so the bound columns
                                ' pick up the new values the same way typed values reach them.
                                strSwapCode = tjtxtAccountFromTextBox.Text
                                tjtxtAccountFromTextBox.Text = tjtxtAccountToTextBox.Text
                                tjtxtAccountToTextBox.Text = strSwapCode
                            End If
                        End If
                    End If
                End If
            Next
        Else
            If tjtxtAccountSingle.Text.Replace(".", "").Trim.Length = 0 Then
                tjtxtAccountSingle.Focus()
                MsgBoxTJ(LGS("msgAccountNumberRequired", "Account Number is Required."), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Builds four range strings (an empty string means an unused slot), adds credit-type and
    ''' balance filters in range mode only, loads the saved settings into the preview, and shows the
    ''' preview only when it reports at least one statement.
    ''' </summary>
    Private Sub btnProduceDocuments_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnProduceDocuments.Click

        Dim strSelectedCreditType As String = ""
        ' -1 is passed when no minimum-balance filter is wanted.
        Dim dblAccountBalance As Double = -1
        Dim aryAccountRange(3) As String ' Zero based for four pairs of from/to ranges
        Dim intAccountRangeIndex As Integer

        For intAccountRangeIndex = 0 To 3
            ' Set up an array of blanks (for values not specified)
            aryAccountRange(intAccountRangeIndex) = ""
        Next

        If ValidData() Then
            Me.Cursor = Cursors.AppStarting

            ' Disabling Next is what makes GeneratingPreview report True until the button is
            ' re-enabled below.
            btnProduceDocuments.Enabled = False
            btnCancel.Enabled = False
            FMAClient_Interface.GeneratingDocuments = True

            If rbtAccountRange.Checked Then
                Me.dsPreview.AllowPDF = False

                If tjtxtAccountFrom1.Text.Length > 0 Then
                    aryAccountRange(0) = tjtxtAccountFrom1.Text.Replace(".", "")
                End If
                If tjtxtAccountFrom2.Text.Length > 0 Then
                    aryAccountRange(1) = tjtxtAccountFrom2.Text.Replace(".", "")
                End If
                If tjtxtAccountFrom3.Text.Length > 0 Then
                    aryAccountRange(2) = tjtxtAccountFrom3.Text.Replace(".", "")
                End If
                If tjtxtAccountFrom4.Text.Length > 0 Then
                    aryAccountRange(3) = tjtxtAccountFrom4.Text.Replace(".", "")
                End If
                For intAccountRangeIndex = 0 To 3
                    Dim strAccountRangeSuffix As String = ""
                    Select Case intAccountRangeIndex
                        Case 0
                            strAccountRangeSuffix = tjtxtAccountTo1.Text.Replace(".", "")
                        Case 1
                            strAccountRangeSuffix = tjtxtAccountTo2.Text.Replace(".", "")
                        Case 2
                            strAccountRangeSuffix = tjtxtAccountTo3.Text.Replace(".", "")
                        Case 3
                            strAccountRangeSuffix = tjtxtAccountTo4.Text.Replace(".", "")
                    End Select
                    ' From 1000000 with To 1999999 gives "1000000/1999999"; a To without a From
                    ' gets "0000000" as its lower bound, and a From without a To stays a bare
                    ' account number.
                    If strAccountRangeSuffix.Length > 0 Then
                        If aryAccountRange(intAccountRangeIndex).Length > 0 Then
                            aryAccountRange(intAccountRangeIndex) += "/" + strAccountRangeSuffix
                        Else
                            aryAccountRange(intAccountRangeIndex) = "0000000/" + strAccountRangeSuffix
                        End If
                    End If
                Next
                ' SelectedValue is DBNull when no credit type was chosen, and
                ' strSelectedCreditType then stays an empty string.
                If Not IsDBNull(c1cboCreditType.SelectedValue) Then
                    strSelectedCreditType = c1cboCreditType.SelectedValue
                End If
                If chkAllowAccountBalance.Checked Then
                    dblAccountBalance = numAccountBalance.Value
                End If

            Else
                ' A single account becomes a range of one, e.g. "1234567/1234567", and only this
                ' mode allows PDF output.
                aryAccountRange(0) = tjtxtAccountSingle.Text.Replace(".", "") + "/" + tjtxtAccountSingle.Text.Replace(".", "") ' Single account
                Me.dsPreview.AllowPDF = True
            End If

            Me.dsPreview.PreviewMode = ucDbtrStmtPreview.StatementPreviewMode.PreviewToPrint
            ' All statement settings come from the first row of the STMT_CONTROL view, which
            ' Initialise has checked exists and has filled.
            Me.dsPreview.AllowDocumentsToBeEmailed = dsDebtorStatementsControl.Tables(0).DefaultView.Item(0).Item("ALLOW_AUTO_EMAIL")
            Me.dsPreview.EmailMessage = GetCharTrans(CNullStr(dsDebtorStatementsControl.Tables(0).DefaultView.Item(0).Item("EMAIL_MESSAGE").ToString), False)
            Me.dsPreview.EmailSubject = GetCharTrans(CNullStr(dsDebtorStatementsControl.Tables(0).DefaultView.Item(0).Item("EMAIL_SUBJECT").ToString), False)

            ' The returned count decides the outcome: above zero the preview is shown and takes
            ' over the form's Enter and Esc buttons; zero or less leaves this screen in charge.
            If dsPreview.PreviewDebtorStatements(Me.FMACompany, strSelectedCreditType, aryAccountRange(0), aryAccountRange(1), aryAccountRange(2), aryAccountRange(3), dblAccountBalance, CDate(c1datAsAtDate.Value), CBool(dsDebtorStatementsControl.Tables(0).DefaultView.Item(0).Item("PRINT_LETTERHEADS")), GetCharTrans(dsDebtorStatementsControl.Tables(0).DefaultView.Item(0).Item("OVERDUE_MARKER").ToString, False), CBool(dsDebtorStatementsControl.Tables(0).DefaultView.Item(0).Item("PRINT_ODUE_SMRY")), CBool(dsDebtorStatementsControl.Tables(0).DefaultView.Item(0).Item("PRINT_ODUE_SMRY_HOME_CURR")), CBool(dsDebtorStatementsControl.Tables(0).DefaultView.Item(0).Item("INCLUDE_PRINTED_ON_DATE")), CBool(dsDebtorStatementsControl.Tables(0).DefaultView.Item(0).Item("INCLUDE_AS_AT_DATE")), GetCharTrans(CNullStr(dsDebtorStatementsControl.Tables(0).DefaultView.Item(0).Item("HEADER_TEXT").ToString), False)) > 0 Then
                ' No Test Run so display the document
                dsPreview.Visible = True
                Me.ParentForm.AcceptButton = dsPreview.btnOK
                Me.ParentForm.CancelButton = dsPreview.btnClose
            Else
                ' Test Run, reset buttons to normal
                Me.ParentForm.AcceptButton = btnProduceDocuments
                Me.ParentForm.CancelButton = btnCancel
            End If

            btnCancel.Enabled = True
            btnProduceDocuments.Enabled = True
            Me.Cursor = System.Windows.Forms.Cursors.Default

            ' Only a preview that is actually visible changes the view, so a run that produces
            ' nothing raises no event.
            If dsPreview.Visible Then
                RaiseEvent ChangeViewMode()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns True at once when closing is forced. Otherwise, while no statements are generated or
    ''' the preview is open, it asks for confirmation if the preview's OK button is enabled and
    ''' refuses outright if it is disabled.
    ''' </summary>
    Public Function RequestCloseForm() As Boolean
        If Not mblnForceClose Then
            If Not blnDocumentsHaveBeenGenerated Or dsPreview.Visible Then
                If dsPreview.btnOK.Enabled Then
                    If MsgBoxTJ(LGS("msgExitWithoutGeneratingStatements", "Are you sure that you want to exit without generating statements?"), MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = System.Windows.Forms.DialogResult.No Then
                        Return False 'Don't close
                    End If
                Else
                    Return False 'Don't close
                End If
            End If
        End If
        RequestCloseForm = True 'Close

        If Not FMASearch Is Nothing Then
            FMASearch.Close()
            FMASearch = Nothing
        End If

    End Function

    ''' <summary>
    ''' Gives the form's Enter and Esc buttons back to this screen, and counts the documents as
    ''' generated only when the user did not cancel.
    ''' </summary>
    Private Sub dsPreview_UserClose(ByVal UserCancelled As Boolean) Handles dsPreview.UserClose
        Try
            Me.ParentForm.AcceptButton = Me.btnProduceDocuments
            Me.ParentForm.CancelButton = Me.btnCancel

            dsPreview.Visible = False
            RaiseEvent ChangeViewMode()

            blnDocumentsHaveBeenGenerated = Not UserCancelled

        Catch Ex As Exception
            MsgBoxTJ("Error Caught")
            gTrace.TraceException(Ex)
        End Try
    End Sub

    ''' <summary>
    ''' A cleared date falls back to the book-date default, and a future date is capped at the
    ''' current time; each reassignment raises this handler again, but the second pass changes
    ''' nothing.
    ''' </summary>
    Private Sub c1datAsAtDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles c1datAsAtDate.ValueChanged
        'Correct values that are out of range or null
        If sender.ValueIsDbNull Then sender.Value = AsAtDate(numBookDate.Value, Me.FMACompany)
        If sender.Value > Now Then sender.Value = Now
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        RaiseEvent UserClose()
    End Sub

    ''' <summary>
    ''' Only the first From/To labels are translated; the other three pairs copy their text so all
    ''' four stay identical.
    ''' </summary>
    Private Sub FormLanguageSetup()
        Me.lblAsAtDate.Text = LGS("litAsAtDate", """As at"" Date", TextSuffixes.tsColon)
        Me.rbtAccountRange.Text = LGS("litAccountRange", "Account Range", TextSuffixes.tsColon)
        Me.lblFrom1.Text = LGS("litFrom", "from", TextSuffixes.tsColon)
        Me.lblTo1.Text = LGS("litTo", "to", TextSuffixes.tsColon)

        Me.lblFrom2.Text = Me.lblFrom1.Text
        Me.lblTo2.Text = Me.lblTo1.Text
        Me.lblFrom3.Text = Me.lblFrom1.Text
        Me.lblTo3.Text = Me.lblTo1.Text
        Me.lblFrom4.Text = Me.lblFrom1.Text
        Me.lblTo4.Text = Me.lblTo1.Text

        ' %1 is filled with the company's home currency from T90_VIEW, replacing the fixed GBP
        ' caption.
        Me.chkAllowAccountBalance.Text = LGS("litAccountBalanceCurrency", "Account Balance (%1)", , GetField("SELECT T90_HOME_CURRENCY FROM FMAVIEW.T90_VIEW WHERE T90_CO = '" + Me.FMACompany.Replace("'", "''") + "'", False))
        Me.lblCreditType.Text = LGS("litCreditType", "Credit Type", TextSuffixes.tsColon)
        Me.rbtAccountSingle.Text = LGS("litSingleAccount", "Single Account", TextSuffixes.tsColon)
        Me.btnProduceDocuments.Text = LGS("cmdNext", "Next")
        Me.btnCancel.Text = LGS("cmdCancel", "Cancel")

        Me.tjFormHeader.HelpButton = True
        Me.tjFormHeader.HelpToolTip = LGS("litHelpFormSuffix", "Help")
        Me.tjFormHeader.CaptionLeft = LGS("litDebtorStatementsTitle", "Debtor Statements")
        Me.tjFormHeader.CaptionRight = LGS("litProduceDocuments", "Produce Documents")

    End Sub

    ''' <summary>
    ''' A To box opens only in range mode once its From holds seven digits after dots are removed;
    ''' unlike the TextChanged handler, this test does not trim spaces. Focus then goes to the first
    ''' field of the chosen mode.
    ''' </summary>
    Private Sub EnableControls()
        ' Allow the user to select odd ranges of account numbers

        Me.tjtxtAccountFrom1.ReadOnly = Not rbtAccountRange.Checked
        Me.tjtxtAccountTo1.ReadOnly = Not (rbtAccountRange.Checked And Me.tjtxtAccountFrom1.Text.Replace(".", "").Length = 7)

        Me.tjtxtAccountFrom2.ReadOnly = Not rbtAccountRange.Checked
        Me.tjtxtAccountTo2.ReadOnly = Not (rbtAccountRange.Checked And Me.tjtxtAccountFrom2.Text.Replace(".", "").Length = 7)

        Me.tjtxtAccountFrom3.ReadOnly = Not rbtAccountRange.Checked
        Me.tjtxtAccountTo3.ReadOnly = Not (rbtAccountRange.Checked And Me.tjtxtAccountFrom3.Text.Replace(".", "").Length = 7)

        Me.tjtxtAccountFrom4.ReadOnly = Not rbtAccountRange.Checked
        Me.tjtxtAccountTo4.ReadOnly = Not (rbtAccountRange.Checked And Me.tjtxtAccountFrom4.Text.Replace(".", "").Length = 7)

        Me.chkAllowAccountBalance.Enabled = rbtAccountRange.Checked
        Me.numAccountBalance.Enabled = chkAllowAccountBalance.Checked And rbtAccountRange.Checked
        Me.c1cboCreditType.Enabled = rbtAccountRange.Checked

        Me.tjtxtAccountSingle.ReadOnly = Not rbtAccountSingle.Checked

        If rbtAccountSingle.Checked Then
            tjtxtAccountSingle.Focus()
        ElseIf rbtAccountRange.Checked Then
            Me.tjtxtAccountFrom1.Focus()
        End If
    End Sub

    Private Sub rbtAccountSelection_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtAccountRange.CheckedChanged, rbtAccountSingle.CheckedChanged
        EnableControls()
    End Sub

    ''' <summary>
    ''' Formats elapsed time as mm:ss.fff, so 75 seconds gives "01:15.000"; TimeSpan.Minutes drops
    ''' whole hours, and each part reads Now separately.
    ''' </summary>
    Private Function TimeDifference(ByVal LocalTimer As DateTime) As String
        Return (Now.Subtract(LocalTimer).Minutes.ToString("00") + ":" + Now.Subtract(LocalTimer).Seconds.ToString("00") + "." + Now.Subtract(LocalTimer).Milliseconds.ToString("000"))
    End Function

    Private Sub tjFormHeader_HelpClicked() Handles tjFormHeader.HelpClicked
        ' Sends a synthetic F1 with an empty Message, which ProcessCmdKey recognises so that it
        ' does not pass it on to the base class.
        ProcessCmdKey(New Message, Keys.F1)
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' The help lookup gives two keys joined by "::"; HelpKeys(1) requires that separator to be
        ' present.
        Dim HelpKeys() As String = Split(hlpDEBSTATE.HelpKeysFromControlNames(Me.ParentForm, 0), "::")
        If Not hlpDEBSTATE.ProcessCmdKeyForHelp(keyData, Me.ParentForm, HelpKeys(0), HelpKeys(1), gApp.FMADevMode) Then
            ' Keys the help handler does not consume go to the base class, except the empty
            ' message sent by the header's Help button; in that case the function returns False.
            If msg <> Nothing Then
                Return MyBase.ProcessCmdKey(msg, keyData)
            End If
        Else
            Return True
        End If
    End Function

    ''' <summary>Form Events</summary>
    ''' <remarks>Form event handlers</remarks>
    Private Sub tjtxtAccountFrom1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tjtxtAccountFrom1.TextChanged, tjtxtAccountFrom2.TextChanged, tjtxtAccountFrom3.TextChanged, tjtxtAccountFrom4.TextChanged
        With DirectCast(sender, ucTJTextBox)
            ' "tjtxtAccountFrom" is sixteen characters long, so Substring(16) leaves the row
            ' digit: tjtxtAccountFrom3 maps to tjtxtAccountTo3.
            DirectCast(Me.Controls("tjtxtAccountTo" + .Name.Substring(16)), ucTJTextBox).ReadOnly = Not (.Text.Replace(".", "").Trim.Length = 7)
        End With
    End Sub

    Private Sub tjtxtAccountFrom1_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tjtxtAccountFrom1.Validated, tjtxtAccountFrom2.Validated, tjtxtAccountFrom3.Validated, tjtxtAccountFrom4.Validated

        With DirectCast(sender, ucTJTextBox)
            Dim tjtxtAccountToTextBox As ucTJTextBox = DirectCast(Me.Controls("tjtxtAccountTo" + .Name.Substring(16)), ucTJTextBox)
            ' Leaving a complete From with an empty To fills the To with the same first digit
            ' followed by 999999, so 3456789 gives 3999999; clearing the From clears its To.
            ' Validate then runs the To box's own checks on the new text.
            If tjtxtAccountToTextBox.Text.Trim.Length = 0 And .Text.Replace(".", "").Trim.Length = 7 Then
                tjtxtAccountToTextBox.txtText.Text = .Text.Substring(0, 1) + "999999"
            ElseIf .Text.Trim.Length = 0 Then
                tjtxtAccountToTextBox.txtText.Text = ""
            End If
            tjtxtAccountToTextBox.Validate()
        End With

    End Sub

End Class
