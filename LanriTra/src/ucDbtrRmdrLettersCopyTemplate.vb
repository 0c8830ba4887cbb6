Public Class ucDbtrRmdrLettersCopyTemplate
    Public Event UserClose()
    Public Event CopyToNewTemplate(ByRef strCompany As String, ByVal strLetterId As String)

    ''' <summary>
    ''' Outside a form the company comes from the "REMINDER" function lookup; inside one it is the
    ''' first three characters of the host form's AccessibleDescription, so the host must place the
    ''' company code there.
    ''' </summary>
    Friend ReadOnly Property FMACompany As String
        Get
            If Me.ParentForm Is Nothing Then
                Return FMAClient_Interface.GetFMACompanyForFMAFunction("REMINDER")
            Else
                Return Me.ParentForm.AccessibleDescription.Substring(0, 3)
            End If
        End Get
    End Property

    ''' <summary>
    ''' The host must call this before the panel is used. The template list is filled only by
    ''' c1cboCompany_SelectedValueChanged, so it depends on the SelectedValue assignment below
    ''' raising that event.
    ''' </summary>
    Public Sub Initialise()
        ' Reads the current user's rows, with the company in key characters 2-4 and a linked code
        ' in data characters 31-33. For current company ABC whose row links to XYZ, it returns ABC
        ' and XYZ. If ABC's data starts with 'M' at 31, it adds companies linked to ABC. If XYZ's
        ' does, it adds companies linked to XYZ.
        Dim strSQL As String = "SELECT SUBSTR(PAR_DBKEY,2,3) USER_CO FROM EUROBS.ESPPAR WHERE SUBSTR(PAR_DBKEY,5,2) = 'T4' AND RTRIM(SUBSTR(PAR_DBKEY,8,3)) = RTRIM('" & SQLText(gApp.CurrentFMAUser.UserID) & "') " &
                               " AND (SUBSTR(PAR_DBKEY,2,3) = '" & SQLText(FMACompany) & "' OR SUBSTR(PAR_DATA,31,3) = (SELECT SUBSTR(PAR_DBKEY, 2, 3) FROM EUROBS.ESPPAR WHERE SUBSTR(PAR_DBKEY,5,2) = 'T4' AND RTRIM(SUBSTR(PAR_DBKEY,8,3)) = RTRIM('" & SQLText(gApp.CurrentFMAUser.UserID) & "')	AND SUBSTR(PAR_DBKEY,2,3) = '" & SQLText(FMACompany) & "' AND SUBSTR(PAR_DATA,31,1) = 'M')" &
                               " OR SUBSTR(PAR_DBKEY,2,3) = (SELECT SUBSTR(PAR_DATA, 31, 3) FROM EUROBS.ESPPAR WHERE SUBSTR(PAR_DBKEY,5,2) = 'T4' AND RTRIM(SUBSTR(PAR_DBKEY,8,3)) = RTRIM('" & SQLText(gApp.CurrentFMAUser.UserID) & "') AND SUBSTR(PAR_DBKEY,2,3) = '" & SQLText(FMACompany) & "')" &
                               " OR (SUBSTR(PAR_DATA,31,3) = (SELECT SUBSTR(PAR_DATA, 31, 3) FROM EUROBS.ESPPAR WHERE SUBSTR(PAR_DBKEY,5,2) = 'T4' AND RTRIM(SUBSTR(PAR_DBKEY,8,3)) = RTRIM('" & SQLText(gApp.CurrentFMAUser.UserID) & "') AND SUBSTR(PAR_DBKEY,2,3) = '" & SQLText(FMACompany) & "')" &
                               " AND (SELECT SUBSTR(PAR_DATA, 31, 1) FROM EUROBS.ESPPAR WHERE SUBSTR(PAR_DBKEY,5,2) = 'T4' AND RTRIM(SUBSTR(PAR_DBKEY,8,3)) = RTRIM('" & SQLText(gApp.CurrentFMAUser.UserID) & "') AND SUBSTR(PAR_DBKEY,2,3) = (SELECT SUBSTR(PAR_DATA, 31, 3) FROM EUROBS.ESPPAR WHERE SUBSTR(PAR_DBKEY,5,2) = 'T4' AND RTRIM(SUBSTR(PAR_DBKEY,8,3)) = RTRIM('" & SQLText(gApp.CurrentFMAUser.UserID) & "') AND SUBSTR(PAR_DBKEY,2,3) = '" & SQLText(FMACompany) & "')) = 'M'))"

        With c1cboCompany
            .DataSource = GetView(SQLSpecificDB(strSQL), False)
            .Columns.Item("USER_CO").Caption = ""
            .DisplayMember = "USER_CO"
            .ValueMember = "USER_CO"
            .Sort(0, C1.Win.C1List.SortDirEnum.Ascending)
            .ExtendRightColumn = True
            ' Preselects the current company, which must be one of the rows the query returned.
            .SelectedValue = Me.FMACompany
        End With

        ' Captions are replaced through LGS with English fallbacks, so btnCreate reads "Copy"
        ' rather than the designer's "Create" only after Initialise.
        lblCompany.Text = LGS("litCompany", "Company", modLanguage.TextSuffixes.tsNone, "", "", False, False, Nothing)
        lblTemplate.Text = LGS("litTemplate", "Template", modLanguage.TextSuffixes.tsNone, "", "", False, False, Nothing)
        lblSelectTemplate.Text = LGS("cmdCopyFrom", "Copy From", modLanguage.TextSuffixes.tsNone, "", "", False, False, Nothing)
        btnCreate.Text = LGS("cmdCopy", "Copy", modLanguage.TextSuffixes.tsNone, "", "", False, False, Nothing)
        btnCancel.Text = LGS("cmdCancel", "Cancel", modLanguage.TextSuffixes.tsNone, "", "", False, False, Nothing)

    End Sub


    Private Sub PopulateLetters()
        ' SQLText also accepts Nothing, so this query still runs when no company is selected.
        Dim strBaseSQL As String = "SELECT LETTER_ID, LETTER_NAME FROM EUROBS.REMINDER_LETTERS WHERE COMPANY = '" & SQLText(c1cboCompany.SelectedValue) & "'"
        If Not DBIsSQLServer() Then
            ' Keeps the LETTER_NAME alias so the bindings below work for either database.
            strBaseSQL = "SELECT LETTER_ID, FMA_APPS_READ_TRANSLATE(LETTER_NAME) LETTER_NAME FROM EUROBS.REMINDER_LETTERS WHERE COMPANY = '" & SQLText(c1cboCompany.SelectedValue) & "'"
        End If

        With c1cboTemplate
            .DataSource = GetView(SQLSpecificDB(strBaseSQL), False)
            .Columns.Item("LETTER_ID").Caption = ""
            ' The hidden LETTER_ID stays the ValueMember, so SelectedValue yields the id while
            ' users see names.
            .Splits(0).DisplayColumns.Item("LETTER_ID").Visible = False
            .Columns.Item("LETTER_NAME").Caption = ""
            .DisplayMember = "LETTER_NAME"
            .ValueMember = "LETTER_ID"
            ' Column 1 is LETTER_NAME.
            .Sort(1, C1.Win.C1List.SortDirEnum.Ascending)
            .ExtendRightColumn = True
            ' Disables an empty list and otherwise preselects the first template, so Create
            ' normally has a template to send.
            .Enabled = (.ListCount > 0)
            If .ListCount > 0 Then
                .SelectedIndex = 0
            End If
        End With
    End Sub

    ''' <summary>
    ''' Doubles single quotes so a value can sit inside an SQL string literal, for example O'Brien
    ''' becomes O''Brien. Nothing and DBNull become an empty string.
    ''' </summary>
    Private Function SQLText(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Return CStr(value).Replace("'", "''")
    End Function

    Private Sub c1cboCompany_SelectedValueChanged(sender As System.Object, e As System.EventArgs) Handles c1cboCompany.SelectedValueChanged
        PopulateLetters()
    End Sub

    Private Sub btnCreate_Click(sender As System.Object, e As System.EventArgs) Handles btnCreate.Click
        ' Company is checked before template, and each message names the field by its translated
        ' label text.
        If c1cboCompany.SelectedIndex = -1 Then
            MsgBoxTJ(LGS("msgFieldReqd", "%1 is required.", modLanguage.TextSuffixes.tsNone, lblCompany.Text, "", False, False, Nothing), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, "", 0, "", Nothing, CType(-1, MessageBoxDefaultButton))
        ElseIf c1cboTemplate.SelectedIndex = -1 Then
            MsgBoxTJ(LGS("msgFieldReqd", "%1 is required.", modLanguage.TextSuffixes.tsNone, lblTemplate.Text, "", False, False, Nothing), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, "", 0, "", Nothing, CType(-1, MessageBoxDefaultButton))
        Else
            ' Passes the company code and LETTER_ID; the copying itself is left to the host.
            RaiseEvent CopyToNewTemplate(c1cboCompany.SelectedValue, c1cboTemplate.SelectedValue)
        End If
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        ' The panel never closes itself; the host handles this event.
        RaiseEvent UserClose()
    End Sub
End Class
