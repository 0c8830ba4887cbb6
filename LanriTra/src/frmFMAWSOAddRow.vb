''' <summary>
''' Collects the identifying values for one new worksheet row and appends that row to the host's
''' grid. The host sets DialogParent and DialogUpdate, calls ShowItem for each field to show, then
''' calls ResizeForm; DialogParent must come first because ShowItem reads mParent and fills combos
''' through mCombos. Control Tags carry the shared state: a label's Tag holds the item index and
''' marks its field as shown, a text box's Tag holds the column format, and a panel's Tag receives
''' the description found in the database. On OK, DataIsValid checks and looks up every value, and
''' btnOK_Click then writes the codes and those descriptions into a new grid row. The four search
''' buttons share one frmFMASearch, whose picked value comes back through ReturnField and is routed
''' by mstrSender.
''' </summary>
Public Class frmFMAWSOAddRow

    ' Raised when the form is closed
    Public Event DialogClosed()

    ' incoming values
    Private mCombos As clsWSOCombos
    ''' <summary>
    ''' Supplies the item and column metadata (mItems, mCols), the default company, the status
    ''' refresh and the export button.
    ''' </summary>
    Private mParent As ucFMAWSO
    ''' <summary>
    ''' Owns the grid that receives the new row and the export menu item; it must be set before OK
    ''' is clicked.
    ''' </summary>
    Private mUpdate As usWSOUpdate

    ' internal variables
    Private mstr1stField As String = ""
    ''' <summary>
    ''' Name of the last search button clicked. ReturnField uses it to choose the target text box,
    ''' so it has to stay unchanged until the search answers.
    ''' </summary>
    Private mstrSender As String = ""

    ''' <summary>
    ''' Kept between clicks so that a search of the same type can be shown again. It is cleared
    ''' whenever the company text changes.
    ''' </summary>
    Private WithEvents FMASearch As frmFMASearch

    ''' <summary>
    ''' ShowItem stores a numeric index in lblCompany.Tag only when the company field is shown, so
    ''' the combo text is used then, and the parent's company otherwise. This value filters the
    ''' lookups in DataIsValid and seeds each new search.
    ''' </summary>
    Private ReadOnly Property CompanyNumber() As String
        Get
            If IsNumericTJ(lblCompany.Tag) Then
                Return cboCompany.Text
            Else
                Return mParent.FMACompany
            End If
        End Get
    End Property

    ''' <summary>
    ''' Builds mCombos for the parent's company. ShowItem depends on it, so this must be set first.
    ''' </summary>
    Friend WriteOnly Property DialogParent() As ucFMAWSO
        Set(ByVal Value As ucFMAWSO)
            mParent = Value
            mCombos = New clsWSOCombos(mParent.FMACompany)
        End Set
    End Property

    Friend WriteOnly Property DialogUpdate() As usWSOUpdate
        Set(ByVal Value As usWSOUpdate)
            mUpdate = Value
        End Set
    End Property

    ''' <summary>
    ''' Shows the panel for a recognised field name; any other name exits without changing anything.
    ''' Storing iItem in the label Tag is what makes ResizeForm and CompanyNumber treat the field as
    ''' present.
    ''' </summary>
    Friend Sub ShowItem(ByVal iItem As Integer, ByVal Text As String, ByVal Field As String, ByVal DefaultText As String)

        Text &= ":"
        If Field = "COMPANY_NUMBER" Then
            lblCompany.Tag = iItem
            lblCompany.Text = Text
            ' Company and financial year get a fixed Tag here instead of the item's ColFormat.
            cboCompany.Tag = "000"
            mCombos.GetCombo(cboCompany, mParent.mItems(iItem).DropDown, Nothing)
            ' A default text is applied only to company and financial year, after their lists are
            ' filled.
            cboCompany.Text = DefaultText
            pnlCompany.Visible = True
        ElseIf Field = "COST_CENTRE" Then
            lblCCentre.Tag = iItem
            lblCCentre.Text = Text
            ' The text box Tag takes the column format. A non-empty format makes KeyPress filter
            ' keys and makes Validated pad the value through FormatText.
            txtCCentre.Tag = mParent.mItems(iItem).ColFormat
            pnlCCentre.Visible = True
        ElseIf Field = "PROJECT_CODE" Then
            lblProject.Tag = iItem
            lblProject.Text = Text
            txtProject.Tag = mParent.mItems(iItem).ColFormat
            pnlProject.Visible = True
        ElseIf Field = "A_CODE" Then
            lblACode.Tag = iItem
            lblACode.Text = Text
            txtACode.Tag = mParent.mItems(iItem).ColFormat
            pnlACode.Visible = True
        ElseIf Field = "ACCOUNT_NUMBER" Then
            lblAccount.Tag = iItem
            lblAccount.Text = Text
            txtAccount.Tag = mParent.mItems(iItem).ColFormat
            pnlAccount.Visible = True
        ElseIf Field = "REPORTING_LINE" Then
            lblRepLine.Tag = iItem
            lblRepLine.Text = Text
            cboRepLine.Tag = mParent.mItems(iItem).ColFormat
            mCombos.GetCombo(cboRepLine, mParent.mItems(iItem).DropDown, Nothing)
            pnlRepLine.Visible = True
        ElseIf Field = "BUDGET_NUMBER" Then
            lblBudget.Tag = iItem
            lblBudget.Text = Text
            cboBudget.Tag = mParent.mItems(iItem).ColFormat
            mCombos.GetCombo(cboBudget, mParent.mItems(iItem).DropDown, Nothing)
            pnlBudget.Visible = True
        ElseIf Field = "FINANCIAL_YEAR" Then
            lblFinYear.Tag = iItem
            lblFinYear.Text = Text
            cboFinYear.Tag = "00"
            mCombos.GetCombo(cboFinYear, mParent.mItems(iItem).DropDown, Nothing)
            cboFinYear.Text = DefaultText
            pnlFinYear.Visible = True
        Else
            Exit Sub
        End If

        ' Only the first recognised field is kept; later calls leave it unchanged.
        If mstr1stField.Length = 0 Then mstr1stField = Field

    End Sub

    ''' <summary>
    ''' Stacks the shown panels in a fixed order, 35 pixels apart, from a top of 10. For example,
    ''' with company, account and year shown, they go to 10, 45 and 80, iTop ends at 115, and the
    ''' buttons sit at 120.
    ''' </summary>
    Friend Sub ResizeForm()

        '   Positions each panel containing an item field
        '   Any not used should be excluded from this, and panel visibility set to FALSE
        Dim iTop As Integer = 10

        If IsNumericTJ(lblCompany.Tag) Then
            pnlCompany.Top = iTop
            iTop += 35
        End If

        If IsNumericTJ(lblCCentre.Tag) Then
            pnlCCentre.Top = iTop
            iTop += 35
        End If

        If IsNumericTJ(lblProject.Tag) Then
            pnlProject.Top = iTop
            iTop += 35
        End If

        If IsNumericTJ(lblACode.Tag) Then
            pnlACode.Top = iTop
            iTop += 35
        End If

        If IsNumericTJ(lblAccount.Tag) Then
            pnlAccount.Top = iTop
            iTop += 35
        End If

        If IsNumericTJ(lblRepLine.Tag) Then
            pnlRepLine.Top = iTop
            iTop += 35
        End If

        If IsNumericTJ(lblBudget.Tag) Then
            pnlBudget.Top = iTop
            iTop += 35
        End If

        If IsNumericTJ(lblFinYear.Tag) Then
            pnlFinYear.Top = iTop
            iTop += 35
        End If

        pnlButtons.Top = iTop + 5

        '   Set the height to the bottom of the buttons panel + the height of the status panel
        Dim iHeight As Integer = Me.Height - Me.DisplayRectangle.Height
        iHeight += pnlButtons.Top + pnlButtons.Height + stsInfo.Height
        Me.Height = iHeight

    End Sub

    ''' <summary>
    ''' DialogClosed is raised before disposal, so the host hears of the close while the form still
    ''' exists.
    ''' </summary>
    Private Sub frmFMAWSOAddRow_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        RaiseEvent DialogClosed()

        ' call the dispose method
        MyBase.Dispose()
    End Sub

    Private Sub frmFMAWSOAddRow_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        SetBackColour(Me, FMABackColour)
        ' Captions come from LGS, with the English text as the default.
        btnOK.Text = LGS("cmdOK", "OK", , "", "", False, False, Nothing)
        btnCancel.Text = LGS("cmdCancel", "Cancel", , "", "", False, False, Nothing)

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Validation runs first. On failure the dialog stays open, with the message in the status
    ''' strip and focus on the failing field.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Dim iCol As Integer = 0
        Dim iItem As Integer = 0

        Me.Cursor = Cursors.WaitCursor
        stsInfo.Items(0).Text = ""

        ' validation of the data
        If DataIsValid() = False Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If


        '   First, add a blank row
        With mUpdate.c1FlexGrid
            .Redraw = False
            ' Adds one row at the end and selects it; every later write targets .Row.
            .Rows.Count = .Rows.Count + 1
            .Row = .Rows.Count - 1
            .Rows(.Row).HeightDisplay = 24
            .Col = 0
            For iCol = 0 To .Cols.Count - 1
                iItem = mParent.mCols(iCol).Item
                ' Columns whose item index is 0 are left blank.
                If iItem > 0 Then
                    If mParent.mItems(iItem).Field = "COMPANY_NUMBER" Then
                        .Rows(.Row).Item(iCol) = cboCompany.Text
                    ElseIf mParent.mItems(iItem).Field = "ACCOUNT_NUMBER" Then
                        .Rows(.Row).Item(iCol) = txtAccount.Text
                    ElseIf mParent.mItems(iItem).Field = "REPORTING_LINE" Then
                        .Rows(.Row).Item(iCol) = cboRepLine.Text
                    ElseIf mParent.mItems(iItem).Field = "BUDGET_NUMBER" Then
                        .Rows(.Row).Item(iCol) = cboBudget.Text
                    ElseIf mParent.mItems(iItem).Field = "PROJECT_CODE" Then
                        .Rows(.Row).Item(iCol) = txtProject.Text
                    ElseIf mParent.mItems(iItem).Field = "COST_CENTRE" Then
                        .Rows(.Row).Item(iCol) = txtCCentre.Text
                    ElseIf mParent.mItems(iItem).Field = "A_CODE" Then
                        .Rows(.Row).Item(iCol) = txtACode.Text
                    ElseIf mParent.mItems(iItem).Field = "FINANCIAL_YEAR" Then
                        .Rows(.Row).Item(iCol) = cboFinYear.Text
                    End If
                    ' This chain is separate from the one above, so a description column is filled
                    ' as well. It reads the panel Tags that DataIsValid set during this same
                    ' click, which is why validation has to run before these writes.
                    If mParent.mItems(iItem).Field = "COMPANY_NAME" Then
                        .Rows(.Row).Item(iCol) = pnlCompany.Tag
                    ElseIf mParent.mItems(iItem).Field = "ACCOUNT_NAME" Then
                        .Rows(.Row).Item(iCol) = pnlAccount.Tag
                    ElseIf mParent.mItems(iItem).Field = "REPORTING_LINE_DESCRIPTION" Then
                        .Rows(.Row).Item(iCol) = pnlRepLine.Tag
                    ElseIf mParent.mItems(iItem).Field = "BUDGET_NUMBER_DESCRIPTION" Then
                        .Rows(.Row).Item(iCol) = pnlBudget.Tag
                    ElseIf mParent.mItems(iItem).Field = "PROJECT_TITLE" Then
                        .Rows(.Row).Item(iCol) = pnlProject.Tag
                    ElseIf mParent.mItems(iItem).Field = "COST_CENTRE_TITLE" Then
                        .Rows(.Row).Item(iCol) = pnlCCentre.Tag
                    ElseIf mParent.mItems(iItem).Field = "A_CODE_TITLE" Then
                        .Rows(.Row).Item(iCol) = pnlACode.Tag
                    End If
                End If
            Next
            ' Application.DoEvents allows the set statement to filter the grid
            Application.DoEvents()
            .Redraw = True

            ' Scrolls the new row into view, and then the parent status is refreshed.
            .ShowCell(.Row, .Col)
            Application.DoEvents()
            mParent.RefreshStatus("")
        End With

        'remove update data file as we have changed data
        mUpdate.mnuExportData.Enabled = False
        mParent.btnExport.Enabled = False
        Me.Cursor = Cursors.Default
        btnCancel_Click(btnOK, Nothing)

    End Sub

    ''' <summary>
    ''' Walks every grid column and maps each input field to its control's text; all other fields
    ''' set Field to empty and are skipped. The loop stops at the first failure, so Field still
    ''' names the failing field when focus is chosen after the loop. Returns True only if no message
    ''' was set.
    ''' </summary>
    Friend Function DataIsValid() As Boolean

        '   Performs extensive validation on the data, including checking it against the database to ensure there are no nonexistent entries
        Dim iCol As Integer = 0
        Dim iItem As Integer = 0
        Dim Message As String = ""
        Dim SQLChk As String = ""
        Dim SQLResult As String = ""
        Dim NewValue As String = ""
        Dim Field As String = ""

        For iCol = 0 To mUpdate.c1FlexGrid.Cols.Count - 1
            iItem = mParent.mCols(iCol).Item
            Field = mParent.mItems(iItem).Field
            If Field = "COMPANY_NUMBER" Then
                NewValue = cboCompany.Text
            ElseIf mParent.mItems(iItem).Field = "ACCOUNT_NUMBER" Then
                NewValue = txtAccount.Text
            ElseIf mParent.mItems(iItem).Field = "REPORTING_LINE" Then
                NewValue = cboRepLine.Text
            ElseIf mParent.mItems(iItem).Field = "BUDGET_NUMBER" Then
                NewValue = cboBudget.Text
            ElseIf mParent.mItems(iItem).Field = "PROJECT_CODE" Then
                NewValue = txtProject.Text
            ElseIf mParent.mItems(iItem).Field = "COST_CENTRE" Then
                NewValue = txtCCentre.Text
            ElseIf mParent.mItems(iItem).Field = "A_CODE" Then
                NewValue = txtACode.Text
            ElseIf mParent.mItems(iItem).Field = "FINANCIAL_YEAR" Then
                NewValue = cboFinYear.Text
            Else
                Field = ""
            End If
            If Field.Length > 0 Then
                ' Reporting line and budget are not required. They are still looked up when a
                ' value is entered.
                If Field = "COMPANY_NUMBER" OrElse Field = "ACCOUNT_NUMBER" OrElse Field = "COST_CENTRE" OrElse Field = "PROJECT_CODE" OrElse Field = "A_CODE" OrElse Field = "FINANCIAL_YEAR" Then
                    If NewValue.Length = 0 Then
                        Message = LGS("msgFieldReqd", "%1 is required.", , mParent.mItems(iItem).Text, "", False, False, Nothing)
                        Exit For
                    End If
                End If
                If Field = "ACCOUNT_NUMBER" Then
                    ' The account text must start with "0.". For example, "0.123456" passes and
                    ' "123456" fails.
                    If Strings.Left(NewValue, 2) <> "0." Then
                        Message = LGS("msgFieldInvalid", "%1 is invalid.", , mParent.mItems(iItem).Text, "", False, False, Nothing)
                        Exit For
                    End If
                End If

                ' Every value has its quotes doubled before it goes into the query. The account
                ' lookup also strips periods. The company is looked up without a company filter,
                ' and financial year has no lookup, so once present it passes.
                If NewValue.Length = 0 Then
                    If Field = "REPORTING_LINE" Then pnlRepLine.Tag = Nothing
                    If Field = "BUDGET_NUMBER" Then pnlBudget.Tag = Nothing
                End If
                If NewValue.Length > 0 Then
                    'check value against the database
                    Dim SQLValue As String = Replace(NewValue, "'", "''")
                    Dim SQLCompany As String = Replace(CompanyNumber, "'", "''")
                    SQLChk = ""
                    If Field = "COMPANY_NUMBER" Then
                        SQLChk = "SELECT COMPANY_NAME FROM FMAVIEW.COMPANY_MASTER_DATA WHERE COMPANY_NUMBER='" & SQLValue & "'"
                    ElseIf Field = "ACCOUNT_NUMBER" Then
                        SQLChk = "SELECT ACCOUNT_NAME FROM FMAVIEW.NOMINAL_ACCOUNT_MASTER_VIEW WHERE ACCOUNT_NUMBER='" & SQLValue.Replace(".", "") & "' AND COMPANY_NUMBER='" & SQLCompany & "'"
                    ElseIf Field = "REPORTING_LINE" Then
                        SQLChk = "SELECT T65_REPLINE_DESC FROM FMAVIEW.T65_VIEW_ALL_CO WHERE T65_REPLINE='" & SQLValue & "' AND T65_CO='" & SQLCompany & "'"
                    ElseIf Field = "BUDGET_NUMBER" Then
                        SQLChk = "SELECT T63_BUDGET_NUMBER_DESC FROM FMAVIEW.T63_VIEW_ALL_CO WHERE T63_BUDGET_CODE='" & SQLValue & "' AND T63_CO='" & SQLCompany & "'"
                    ElseIf Field = "COST_CENTRE" Then
                        SQLChk = "SELECT COST_CENTRE_TITLE FROM FMAVIEW.COST_CENTRE_MASTER WHERE COST_CENTRE='" & SQLValue & "' AND COMPANY_NUMBER='" & SQLCompany & "'"
                    ElseIf Field = "PROJECT_CODE" Then
                        SQLChk = "SELECT PROJECT_TITLE FROM FMAVIEW.PROJECT_MASTER WHERE PROJECT_CODE='" & SQLValue & "' AND COMPANY_NUMBER='" & SQLCompany & "'"
                    ElseIf Field = "A_CODE" Then
                        SQLChk = "SELECT A_CODE_TITLE FROM FMAVIEW.A_CODE_MASTER WHERE A_CODE='" & SQLValue & "' AND COMPANY_NUMBER='" & SQLCompany & "'"
                    End If
                    If SQLChk.Length > 0 Then
                        ' An empty or null result counts as a nonexistent entry. A found
                        ' description is stored in the panel Tag for btnOK_Click to write.
                        SQLResult = CNullStr(GetField(SQLChk, False))
                        If SQLResult.Length = 0 Then
                            Message = LGS("msgFieldNonexistent", "Nonexistent %1.", , mParent.mItems(iItem).Text, "", False, False, Nothing)
                            Exit For
                        Else
                            If Field = "COMPANY_NUMBER" Then
                                pnlCompany.Tag = SQLResult
                            ElseIf Field = "ACCOUNT_NUMBER" Then
                                pnlAccount.Tag = SQLResult
                            ElseIf Field = "REPORTING_LINE" Then
                                pnlRepLine.Tag = SQLResult
                            ElseIf Field = "BUDGET_NUMBER" Then
                                pnlBudget.Tag = SQLResult
                            ElseIf Field = "PROJECT_CODE" Then
                                pnlProject.Tag = SQLResult
                            ElseIf Field = "COST_CENTRE" Then
                                pnlCCentre.Tag = SQLResult
                            ElseIf Field = "A_CODE" Then
                                pnlACode.Tag = SQLResult
                            End If
                        End If
                    End If
                End If
            End If
        Next
        If Message.Length = 0 Then Return True

        ' Exit For left Field on the failing field, so focus goes to its control.
        If Field = "COMPANY_NUMBER" Then
            cboCompany.Focus()
        ElseIf Field = "ACCOUNT_NUMBER" Then
            txtAccount.Focus()
        ElseIf Field = "REPORTING_LINE" Then
            cboRepLine.Focus()
        ElseIf Field = "BUDGET_NUMBER" Then
            cboBudget.Focus()
        ElseIf Field = "PROJECT_CODE" Then
            txtProject.Focus()
        ElseIf Field = "COST_CENTRE" Then
            txtCCentre.Focus()
        ElseIf Field = "A_CODE" Then
            txtACode.Focus()
        ElseIf Field = "FINANCIAL_YEAR" Then
            cboFinYear.Focus()
        End If
        stsInfo.Items(0).Text = Message
        Return False

    End Function

    ''' <summary>
    ''' sender is late-bound, so SelectAll is resolved at run time on the text box.
    ''' </summary>
    Private Sub txtBox_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtAccount.GotFocus, txtACode.GotFocus, txtCCentre.GotFocus, txtProject.GotFocus
        ' Highlights the contents of a textbox when it is entered

        sender.Selectall()

    End Sub

    Private Sub txtBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAccount.KeyPress, txtACode.KeyPress, txtCCentre.KeyPress, txtProject.KeyPress

        'Check that the key pressed is valid for the field - numeric or alphanumeric
        If sender.tag.Length > 0 Then
            ' This runs only when the box has a format Tag. A zero from ValidChar marks the key as
            ' rejected, and setting Handled drops the character.
            e.Handled = (ValidChar(AscW(e.KeyChar), False, True, False, True, False, False, False) = 0)
        End If

    End Sub

    Private Sub txtBox_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAccount.Validated, txtACode.Validated, txtCCentre.Validated, txtProject.Validated

        ' Leaving a box trims its text, and a box with a format is then reformatted by FormatText.
        If sender.Text IsNot Nothing Then
            ' Get general values
            If sender.tag.Length > 0 Then
                sender.text = FormatText(sender.Text.Trim, sender.tag)
            Else
                sender.text = sender.Text.Trim
            End If
        End If

    End Sub

    Private Sub cboCompany_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboCompany.TextChanged

        ' Dropping the cached search makes the next search button open a new search for the new
        ' company.
        FMASearch = Nothing

    End Sub

    ''' <summary>
    ''' Shared by the four search buttons. The existing search is reused only if it has not been
    ''' disposed and its type matches the button; otherwise a new single-select search is built for
    ''' the current company. This form stays disabled until LogEnd turns it back on.
    ''' </summary>
    Private Sub btnAccount_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAccount.Click, btnCCentre.Click, btnProject.Click, btnACode.Click

        mstrSender = sender.name
        Dim bNewSearch As Boolean = FMASearch Is Nothing OrElse FMASearch.IsDisposed
        If Not bNewSearch Then
            If mstrSender = "btnAccount" Then
                If FMASearch.SearchType <> SearchTypes.SEARCH_TYPE_NOMINALACCOUNT Then
                    bNewSearch = True
                End If
            ElseIf mstrSender = "btnCCentre" Then
                If FMASearch.SearchType <> SearchTypes.SEARCH_TYPE_COSTCENTRE Then
                    bNewSearch = True
                End If
            ElseIf mstrSender = "btnProject" Then
                If FMASearch.SearchType <> SearchTypes.SEARCH_TYPE_PROJECT Then
                    bNewSearch = True
                End If
            ElseIf mstrSender = "btnACode" Then
                If FMASearch.SearchType <> SearchTypes.SEARCH_TYPE_ACODE Then
                    bNewSearch = True
                End If
            End If
        End If
        If bNewSearch Then
            FMASearch = New frmFMASearch
            FMASearch.Company = CompanyNumber
            FMASearch.SearchMode = SearchModes.SEARCH_MODE_SELECT
            If mstrSender = "btnAccount" Then
                FMASearch.SearchType = SearchTypes.SEARCH_TYPE_NOMINALACCOUNT
            ElseIf mstrSender = "btnCCentre" Then
                FMASearch.SearchType = SearchTypes.SEARCH_TYPE_COSTCENTRE
            ElseIf mstrSender = "btnProject" Then
                FMASearch.SearchType = SearchTypes.SEARCH_TYPE_PROJECT
            ElseIf mstrSender = "btnACode" Then
                FMASearch.SearchType = SearchTypes.SEARCH_TYPE_ACODE
            End If
            FMASearch.MultiSelect = False
        End If
        FMASearch.IsModal = True
        FMASearch.Show(mParent)
        Me.Enabled = False
    End Sub

    ''' <summary>
    ''' Re-enables this form when the search ends and brings it back in front.
    ''' </summary>
    Private Sub FMASearch_LogEnd(ByVal SearchMode As String, ByVal SearchType As String) Handles FMASearch.LogEnd
        Me.Enabled = True
        Me.BringToFront()
    End Sub

    Private Sub FMASearch_ReturnField(ByVal value As String) Handles FMASearch.ReturnField
        '   Receives the selected value from FMA and puts it in the matching text box

        If mstrSender = "btnAccount" Then
            ' Only account values go through DecodeAccountNumber. Each box then takes focus, so
            ' leaving it later runs Validated formatting.
            value = DecodeAccountNumber(value)
            txtAccount.Text = value
            txtAccount.Focus()
        ElseIf mstrSender = "btnCCentre" Then
            txtCCentre.Text = value
            txtCCentre.Focus()
        ElseIf mstrSender = "btnProject" Then
            txtProject.Text = value
            txtProject.Focus()
        ElseIf mstrSender = "btnACode" Then
            txtACode.Text = value
            txtACode.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Only numeric text is reformatted; any other text comes back trimmed. With format "0.000000",
    ''' the periods are removed, the value is zero-padded on the left to 7 or cut to its first 7
    ''' characters, and then DecodeAccountNumber is applied; for example, "12.34" becomes "0001234"
    ''' before decoding. Any other format sets the length: with "00000", "42" becomes "00042" and
    ''' "1234567" becomes "12345".
    ''' </summary>
    Private Function FormatText(ByVal value As String, ByVal ColFormat As String) As String

        'Applies the correct formatting to the text box value
        value = value.Trim
        If value.Length > 0 Then
            If IsNumericTJ(value) Then
                If ColFormat = "0.000000" Then
                    '   If the value is an account number remove all the periods and then pad or truncate to 7 characters
                    '   then re-insert the periods
                    value = Replace(value, ".", "")
                    If value.Length < 7 Then
                        value = Strings.Right("0000000" & value, 7)
                    Else
                        value = Strings.Left(value, 7)
                    End If
                    value = DecodeAccountNumber(value)
                Else
                    '   Otherwise, pad or truncate to the correct length
                    If value.Length < ColFormat.Length Then value = Strings.Right("0000000" & value, ColFormat.Length)
                    value = Strings.Left(value, ColFormat.Length)
                End If
            End If
        End If
        Return value
    End Function

End Class
