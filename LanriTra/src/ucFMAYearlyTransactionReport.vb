Imports C1.Win.C1FlexGrid
Imports C1.Win.C1List
Imports System.IO
''' <summary>
''' Lets a user pick a company, year and start and end period, then runs one generated query over
''' ledger history. The rows are either written as an 18-field tab-separated tax-audit text file or
''' bound to a hidden grid that is pushed to Excel. Initialise must run first: it fills the four
''' drop-downs and restores remembered filter values from the current-user registry branch, keyed
''' per company with a shared fallback. Both output buttons first call ValidFilters, then SelectSQL,
''' which reads the combo selections directly and maps the chosen year to the ledger's year code.
''' Year and periods are saved on Close, and the text-file folder after each save.
''' </summary>
Public Class ucFMAYearlyTransactionReport

    ''' <summary>
    ''' Root registry key for everything this screen remembers; each setting is a subkey whose
    ''' default (unnamed) value holds the data, as read and written by RegLoad and RegSave.
    ''' </summary>
    Const mRegistry_Key As String = "HKEY_CURRENT_USER\SOFTWARE\Example Vendor\FMA Apps\FMA Yearly Transaction Report"
    ''' <summary>
    ''' Path of the last tax-audit file saved in this session, without extension; when set it
    ''' prefills the next save dialog's folder and file name instead of the registry folder.
    ''' </summary>
    Private mstrProfileName As String = ""
    ''' <summary>
    ''' Held in a field so the setting survives being assigned before Initialise fills the company
    ''' list; Initialise applies it to the combo.
    ''' </summary>
    Private mblnAllowAllCompanies As Boolean = False

    ''' <summary>
    ''' Raised after the filters are saved when Close is clicked; the host decides what closing
    ''' means.
    ''' </summary>
    Public Event UserClose()

    ''' <summary>
    ''' Company code for the screen: the first three characters of the parent form's
    ''' AccessibleDescription when a parent with a description exists, otherwise the company looked
    ''' up for the FRTRANS function.
    ''' </summary>
    Friend ReadOnly Property FMACompany As String
        Get
            If Me.ParentForm Is Nothing OrElse Me.ParentForm.AccessibleDescription Is Nothing Then
                Return FMAClient_Interface.GetFMACompanyForFMAFunction("FRTRANS")
            Else
                Return Me.ParentForm.AccessibleDescription.Substring(0, 3)
            End If
        End Get
    End Property

    Friend Property AllowAllCompanies As Boolean
        Get
            Return mblnAllowAllCompanies
        End Get
        Set(value As Boolean)
            mblnAllowAllCompanies = value

            ' Only touches the combo once Initialise has loaded it; before that, Initialise reads
            ' the field itself. When restricted, the combo is forced back to the screen's own
            ' company and locked.
            If c1cboCompany.ListCount > 0 Then
                If mblnAllowAllCompanies = True Then
                    c1cboCompany.ReadOnly = False
                Else
                    c1cboCompany.SelectedValue = Me.FMACompany
                    c1cboCompany.ReadOnly = True
                End If
            End If
        End Set
    End Property


    ''' <summary>
    ''' Caption built from the localized report title, the File Generation label and the current
    ''' company.
    ''' </summary>
    Friend ReadOnly Property FormCaption() As String
        Get
            FormCaption = GetFormCaption(LGS("litFMAYearlyTransactioReport", "FMA Yearly Transaction Report"), LGS("litFileGeneration", "File Generation"), Me.FMACompany)
        End Get
    End Property

    ''' <summary>
    ''' Loads the company list first because LoadDefaultFilterValue keys its registry lookup on the
    ''' selected company text. It then fills and defaults the year and periods, then localizes the
    ''' captions.
    ''' </summary>
    Public Sub Initialise()

        ' Returns the three-character company codes from ESPPAR 'T4' rows keyed to the current
        ' user. These are the screen's own company, companies whose PAR_DATA characters 31 to 33
        ' point to it, the company it points to, and companies sharing its pointer, with an 'M' at
        ' position 31 gating the first and last cases. Single quotes in the user ID and company
        ' are doubled before going into the literals.
        Dim strSQL As String = "SELECT SUBSTR(PAR_DBKEY,2,3) USER_CO " & _
                               "FROM EUROBS.ESPPAR " & _
                               "WHERE SUBSTR(PAR_DBKEY,5,2) = 'T4' AND RTRIM(SUBSTR(PAR_DBKEY,8,3)) = RTRIM('" & Replace(gApp.CurrentFMAUser.UserID, "'", "''") & "') " & _
                               " AND (SUBSTR(PAR_DBKEY,2,3) = '" & Replace(Me.FMACompany, "'", "''") & "' " & _
                               "OR SUBSTR(PAR_DATA,31,3) = (SELECT SUBSTR(PAR_DBKEY, 2, 3) FROM EUROBS.ESPPAR WHERE SUBSTR(PAR_DBKEY,5,2) = 'T4' AND RTRIM(SUBSTR(PAR_DBKEY,8,3)) = RTRIM('" & Replace(gApp.CurrentFMAUser.UserID, "'", "''") & "')" & vbTab & "AND SUBSTR(PAR_DBKEY,2,3) = '" & Replace(Me.FMACompany, "'", "''") & "' AND SUBSTR(PAR_DATA,31,1) = 'M')" & _
                               " OR SUBSTR(PAR_DBKEY,2,3) = (SELECT SUBSTR(PAR_DATA, 31, 3) FROM EUROBS.ESPPAR WHERE SUBSTR(PAR_DBKEY,5,2) = 'T4' AND RTRIM(SUBSTR(PAR_DBKEY,8,3)) = RTRIM('" & Replace(gApp.CurrentFMAUser.UserID, "'", "''") & "') AND SUBSTR(PAR_DBKEY,2,3) = '" & Replace(Me.FMACompany, "'", "''") & "')" & _
                               " OR (SUBSTR(PAR_DATA,31,3) = (SELECT SUBSTR(PAR_DATA, 31, 3) FROM EUROBS.ESPPAR WHERE SUBSTR(PAR_DBKEY,5,2) = 'T4' AND RTRIM(SUBSTR(PAR_DBKEY,8,3)) = RTRIM('" & Replace(gApp.CurrentFMAUser.UserID, "'", "''") & "') AND SUBSTR(PAR_DBKEY,2,3) = '" & Replace(Me.FMACompany, "'", "''") & "')" & _
                               " AND (SELECT SUBSTR(PAR_DATA, 31, 1) FROM EUROBS.ESPPAR WHERE SUBSTR(PAR_DBKEY,5,2) = 'T4' AND RTRIM(SUBSTR(PAR_DBKEY,8,3)) = RTRIM('" & Replace(gApp.CurrentFMAUser.UserID, "'", "''") & "') AND SUBSTR(PAR_DBKEY,2,3) = (SELECT SUBSTR(PAR_DATA, 31, 3) FROM EUROBS.ESPPAR WHERE SUBSTR(PAR_DBKEY,5,2) = 'T4' AND RTRIM(SUBSTR(PAR_DBKEY,8,3)) = RTRIM('" & Replace(gApp.CurrentFMAUser.UserID, "'", "''") & "') AND SUBSTR(PAR_DBKEY,2,3) = '" & Replace(Me.FMACompany, "'", "''") & "')) = 'M'))"

        With c1cboCompany
            .DataSource = GetView(SQLSpecificDB(strSQL), False)

            .Columns("USER_CO").Caption = ""
            .DisplayMember = "USER_CO"
            .ValueMember = "USER_CO"
            ' Sorting on the combo keeps the list order independent of the database's row order.
            .Sort(Column:=0, Direction:=SortDirEnum.Ascending)
            .ExtendRightColumn = True

            ' Selects the screen's company and locks the combo unless AllowAllCompanies was set to
            ' True.
            .SelectedValue = Me.FMACompany
            .ReadOnly = mblnAllowAllCompanies = False
        End With

        ' Current year down to ten years back, eleven entries. The descending sort puts the
        ' current year at index 0, the fallback when no year was saved or the saved one is no
        ' longer listed.
        strSQL = DDNumberListSQL(False, False, Now.Year, Now.Year - 10, False)
        Arrange2ColumnDD(c1cboYear, GetView(strSQL, False), SortDirEnum.Descending)
        If LoadDefaultFilterValue("Year").Length > 0 Then
            ' A saved value that is not in the list leaves SelectedIndex at -1, which the next
            ' line turns into the first entry.
            c1cboYear.SelectedValue = LoadDefaultFilterValue("Year")
            If c1cboYear.SelectedIndex < 0 Then c1cboYear.SelectedIndex = 0
        Else
            c1cboYear.SelectedIndex = 0
        End If

        ' Start periods 1 to 12 in ascending order, so index 0 defaults the start to period 1.
        strSQL = DDNumberListSQL(False, False, 1, 12, False)
        Arrange2ColumnDD(c1cboStartPeriod, GetView(strSQL, False), SortDirEnum.Ascending)

        ' End periods listed from 12 down, so index 0 defaults the end to period 12 and a fresh
        ' screen covers the whole year.
        strSQL = DDNumberListSQL(False, False, 12, 1, False)
        Arrange2ColumnDD(c1cboEndPeriod, GetView(strSQL, False), SortDirEnum.Descending)

        If LoadDefaultFilterValue("Start Period").Length > 0 Then
            c1cboStartPeriod.SelectedValue = LoadDefaultFilterValue("Start Period")
            If c1cboStartPeriod.SelectedIndex < 0 Then c1cboStartPeriod.SelectedIndex = 0
        Else
            c1cboStartPeriod.SelectedIndex = 0
        End If

        If LoadDefaultFilterValue("End Period").Length > 0 Then
            c1cboEndPeriod.SelectedValue = LoadDefaultFilterValue("End Period")
            If c1cboEndPeriod.SelectedIndex < 0 Then c1cboEndPeriod.SelectedIndex = 0
        Else
            c1cboEndPeriod.SelectedIndex = 0
        End If

        lblCompany.Text = LGS("litCompany", "Company")
        lblYear.Text = LGS("litYear", "Year")
        lblStartPeriod.Text = LGS("litStartPeriod", "Start Period")
        lblEndPeriod.Text = LGS("litEndPeriod", "End Period")
        lblVoucherSelection.Text = LGS("litPeriodSelection", "Period Selection")

        UcTJContlsFormHeader.HelpButton = True
        UcTJContlsFormHeader.HelpToolTip = LGS("litHelpFormSuffix", "Help")
        UcTJContlsFormHeader.CaptionLeft = LGS("litTransactionSelection", "Transaction Selection")
        UcTJContlsFormHeader.CaptionRight = LGS("litFileGeneration", "File Generation")

        ' Button captions are localized here, replacing the designer text.
        btnExport.Text = LGS("cmdExcel", "Excel")
        btnCreateTaxAudit.Text = LGS("cmdTxt", "txt")
        btnClose.Text = LGS("cmdClose", "Close")

    End Sub

    ''' <summary>
    ''' Binds a list built by DDNumberListSQL, with the ID column as the hidden value and NAME as
    ''' the shown text. Selection is cleared to DBNull, so callers must set SelectedIndex or
    ''' SelectedValue afterwards.
    ''' </summary>
    Private Sub Arrange2ColumnDD(ByRef c1cbo As C1Combo, ByRef dv As DataView, Optional ByVal SortDirection As SortDirEnum = SortDirEnum.Ascending)

        With c1cbo
            .DataSource = dv
            .Splits(0).DisplayColumns("ID").Visible = False
            .Columns("NAME").Caption = ""
            .DisplayMember = "NAME"
            .ValueMember = "ID"
            ' Sorts by column 0, which for these queries is ID. IDs are zero-padded to two digits,
            ' so text order matches numeric order for 1 to 12.
            .Sort(Column:=0, Direction:=SortDirection)
            .ExtendRightColumn = True
            .SelectedValue = DBNull.Value
        End With

    End Sub

    ''' <summary>
    ''' Builds one UNION of constant single-row SELECTs, one per number, each giving a
    ''' two-digit-padded ID and an unpadded NAME. Example: 1 to 3 gives SELECT '01' AS ID, '1' AS
    ''' NAME UNION SELECT '02' AS ID, '2' AS NAME UNION SELECT '03' AS ID, '3' AS NAME. Years pass
    ''' through unchanged because "00" only pads, so 2015 stays '2015'.
    ''' </summary>
    Private Function DDNumberListSQL(ByVal IncludeAll As Boolean, ByVal IncludeNone As Boolean, ByVal StartNumber As Integer, ByVal EndNumber As Integer, Optional ByVal AppendZeroRange As Boolean = False) As String

        'builds strSQL to get dataset containing all numbers between StartNumber and EndNumber

        'when AppendZeroRange is true this will append "0 to n" ranges at end of results

        Dim strSQL As String = "", strNone As String
        Dim IncrementValue As Integer
        Dim i As Integer

        If IncludeAll Then
            ' Optional leading All row with a NULL ID.
            strSQL = "SELECT NULL AS ID, '" & LGS("litAll", "All") & "' AS NAME"

            'hpux 10.20 Oracle7 doesn't like the select first row with no table having
            'extra clause here
            If gApp.HostType = HostTypes.HOST_HPUX Then strSQL = strSQL & " FROM DUAL"
        End If

        If IncludeNone Then
            ' Optional None row whose ID is two spaces, placed after All when both are requested.
            strNone = "SELECT '  ' AS ID,'" & LGS("litNone", "None") & "' AS NAME"

            'hpux 10.20 Oracle7 doesn't like the select first row with no table having
            'extra clause here
            If gApp.HostType = HostTypes.HOST_HPUX Then strNone = strNone & " FROM DUAL"

            ' UNION is inserted only between rows, so whichever row comes first starts the
            ' statement.
            If strSQL.Length > 0 Then strSQL = strSQL & " UNION "
            strSQL = strSQL & strNone
        End If


        'Increment by 1 if start less than end or decrement by 1 if greater
        IncrementValue = 1
        ' A reversed range steps down, so 12 to 1 runs 12, 11 and on to 1; equal bounds give a
        ' single row.
        If StartNumber > EndNumber Then IncrementValue = -1

        For i = StartNumber To EndNumber Step IncrementValue
            Dim strNumber As String = ""
            strNumber = "SELECT '" & i.ToString("00") & "' AS ID, '" & i.ToString("#0") & "' AS NAME"

            'hpux 10.20 Oracle7 doesn't like the select first row with no table having
            'extra clause here
            If gApp.HostType = HostTypes.HOST_HPUX Then strNumber = strNumber & " FROM DUAL"

            If strSQL.Length > 0 Then strSQL = strSQL & " UNION "
            strSQL = strSQL & strNumber
        Next i

        ' Adds '0 to n' rows whose ID is EndNumber + i, keeping them apart from the plain IDs. For
        ' 1 to 12, '0 to 3' gets ID '15'.
        If AppendZeroRange Then
            For i = StartNumber To EndNumber Step IncrementValue
                Dim strNumber As String = ""
                strNumber = "SELECT '" & (EndNumber + i).ToString("00") & "' AS ID, '0 " & LGS("litTo", "to") & " " & i.ToString("#0") & "' AS NAME"

                'hpux 10.20 Oracle7 doesn't like the select first row with no table having
                'extra clause here
                If gApp.HostType = HostTypes.HOST_HPUX Then strNumber = strNumber & " FROM DUAL"

                If strSQL.Length > 0 Then strSQL = strSQL & " UNION "
                strSQL = strSQL & strNumber
            Next
        End If

        Return strSQL

    End Function

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        ' Filters are only persisted here, so values chosen before an export are remembered only
        ' when the screen is closed through this button.
        SaveFilters()
        RaiseEvent UserClose()

    End Sub

    ''' <summary>
    ''' Writes the tax-audit text file. It asks for a target file, runs SelectSQL, writes a header
    ''' line and one tab-separated line per row in query order, then records the folder in the
    ''' registry. Nothing is written when the query returns no rows, though the chosen name is
    ''' already kept in mstrProfileName.
    ''' </summary>
    Private Sub btnCreateTaxAudit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCreateTaxAudit.Click
        'case e-tax
        Dim strSaveFileName As String = ""

        If ValidFilters() Then
            Try
                Dim SaveFileDialog As New SaveFileDialog
                With SaveFileDialog
                    .Title = LGS("litSaveETaxAudit", "Save E-Tax Audit")
                    ' A file saved earlier in this session takes precedence over the registry
                    ' folder; its name is reused with .txt added back.
                    If mstrProfileName.Length > 0 Then
                        .InitialDirectory = Path.GetDirectoryName(mstrProfileName)
                        .FileName = GetFilenameFromPath(mstrProfileName) & ".txt"
                    Else
                        .InitialDirectory = RegLoad("E Tax Audit")
                        .FileName = ""
                    End If

                    .AddExtension = True
                    .OverwritePrompt = True
                    .Filter = "Text (*.txt)|*.txt"

                    ' Cancel or an empty file name returns before anything changes, including the
                    ' registry.
                    If .ShowDialog(Me.ParentForm) = Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    End If

                    strSaveFileName = SaveFileDialog.FileName
                    If strSaveFileName.Length = 0 Then
                        Exit Sub
                    End If

                    ' Kept for the next save dialog; the write below runs only when it is
                    ' non-empty.
                    mstrProfileName = GetFilenameWithoutExtension(.FileName)
                    If mstrProfileName.Length > 0 Then
                        Me.Cursor = Cursors.WaitCursor

                        Dim dv As DataView = GetView(SelectSQL(), False)

                        ' An empty result shows a message and returns before the file is opened,
                        ' so an existing file at that path is left as it was.
                        If dv.Count = 0 Then
                            MsgBoxTJ(LGS("litNoTransactionsFound", "No Transactions Found."), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End If

                        ' Opening the writer replaces any existing file, which the dialog has
                        ' already confirmed; the Finally below closes it.
                        Dim strm As New StreamWriter(strSaveFileName)

                        ' The current culture's decimal separator is switched to a comma for
                        ' FormatNumber below, and restored in the Finally block even when a write
                        ' fails.
                        Dim strDecimalSeparator As String = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
                        System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = ","
                        'Write the column header line:

                        Try

                            ' Header names must stay in this order. Each data line writes the same
                            ' 18 fields in the same order, tab-separated, with no tab after the
                            ' last field.
                            strm.WriteLine("JournalCode" & Chr(9) &
                                       "JournalLib" & Chr(9) &
                                       "EcritureNum" & Chr(9) &
                                       "EcritureDate" & Chr(9) &
                                       "CompteNum" & Chr(9) &
                                       "CompteLib" & Chr(9) &
                                       "CompAuxNum" & Chr(9) &
                                       "CompAuxLib" & Chr(9) &
                                       "PieceRef" & Chr(9) &
                                       "PieceDate" & Chr(9) &
                                       "EcritureLib" & Chr(9) &
                                       "Debit" & Chr(9) &
                                       "Credit" & Chr(9) &
                                       "EcritureLet" & Chr(9) &
                                       "DateLet" & Chr(9) &
                                       "ValidDate" & Chr(9) &
                                       "Montantdevise" & Chr(9) &
                                       "IDevise"
                                       )

                            For Each drv As DataRowView In dv

                                ' Text fields go through GetCharTrans, the same conversion the
                                ' grid applies when drawing. Some are also trimmed, and CompAuxNum
                                ' loses its dot, so '1.234567' becomes '1234567'. FormatNumber
                                ' uses two decimals, a leading zero and no grouping, so with the
                                ' comma separator a Debit of 1234.5 is written as 1234,50 and 0.5
                                ' as 0,50.
                                Dim strLine As String = ""
                                'journal code field 1
                                strLine = strLine & GetCharTrans(drv("JournalCode").ToString, False) & Chr(9)
                                'journal lib field 2
                                strLine = strLine & GetCharTrans(drv("JournalLib").ToString, False).Trim & Chr(9)
                                'ecriture num field 3
                                strLine = strLine & drv("EcritureNum").ToString & Chr(9)
                                'ecriture date field 4
                                strLine = strLine & drv("EcritureDate").ToString & Chr(9)
                                'compte num field 5
                                strLine = strLine & drv("CompteNum").ToString & Chr(9)
                                'compte lib field  6
                                strLine = strLine & GetCharTrans(drv("CompteLib").ToString, False).Trim & Chr(9)
                                'compaux num field 7
                                strLine = strLine & drv("CompAuxNum").ToString.Replace(".", "") & Chr(9)
                                'compaux lib field 8
                                strLine = strLine & GetCharTrans(drv("CompAuxLib").ToString, False) & Chr(9)
                                'piece ref field 9
                                strLine = strLine & GetCharTrans(drv("PieceRef").ToString, False) & Chr(9)
                                'piece date field 10
                                strLine = strLine & drv("PieceDate").ToString & Chr(9)
                                'ecriture lib field 11
                                strLine = strLine & GetCharTrans(drv("EcritureLib").ToString, False) & Chr(9)
                                'debit field 12
                                strLine = strLine & FormatNumber(drv("Debit"), 2, True, , False) & Chr(9)
                                'credit field 13
                                strLine = strLine & FormatNumber(drv("Credit"), 2, True, , False) & Chr(9)
                                'EcritureLet field 14
                                strLine = strLine & drv("EcritureLet").ToString & Chr(9)
                                'datelet field 15
                                strLine = strLine & drv("DateLet").ToString & Chr(9)
                                'validdate field 16
                                strLine = strLine & drv("ValidDate").ToString & Chr(9)
                                'Montantdevise field 17
                                If IsDBNull(drv("Montantdevise")) OrElse drv("Montantdevise") = 0 Then
                                    ' A null or zero currency amount leaves field 17 empty but
                                    ' still writes its tab, so IDevise stays in field 18.
                                    strLine = strLine & Chr(9)
                                Else
                                    strLine = strLine & FormatNumber(drv("Montantdevise"), 2, True, , False) & Chr(9)
                                End If


                                'IDevise field 18
                                strLine = strLine & drv("IDevise").ToString

                                ' WriteLine ends each row with the platform newline.
                                strm.WriteLine(strLine)

                            Next
                        Catch ex As Exception
                            ' Rows written before the error stay in the file. The message is
                            ' shown, and the Finally still closes the file and restores the
                            ' separator.
                            MsgBoxTJ(Err.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Finally
                            strm.Close()
                            System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = strDecimalSeparator
                        End Try
                    End If
                    ' Reached after a write, including one that stopped on an error, so the folder
                    ' is offered by the dialog in a later session.
                    RegSave("E Tax Audit", Path.GetDirectoryName(.FileName))
                    Me.Cursor = Cursors.Default

                End With

            Catch ex As Exception
                ' Handles failures outside the write loop, such as the query itself, and resets
                ' the wait cursor.
                MsgBoxTJ(Err.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me.ParentForm.Text)
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Builds one SELECT over ACCOUNT_HISTORY whose column aliases are the names the text writer
    ''' and the grid formatting look up. Windows hosts get CASE, ISNULL and + while other hosts get
    ''' DECODE, NVL and ||. The result is passed through SQLSpecificDB before it is returned.
    ''' </summary>
    Private Function SelectSQL() As String

        Dim strSQL As String = "SELECT" & _
            vbNewLine & vbTab & "AH.VOUCHER_GROUP ""JournalCode"","

        If gApp.HostType = HostTypes.HOST_WINDOWS Then
            strSQL = strSQL & vbNewLine & vbTab &
                "CASE AH.VOUCHER_GROUP WHEN '00' THEN 'Brought/Fwd' ELSE CASE LEN(ISNULL(T71.T71_VOUCHER_DESC,'')) WHEN 0 THEN 'N/A' ELSE T71.T71_VOUCHER_DESC END END ""JournalLib""," &
                vbNewLine & vbTab & "AH.VOUCHER_NUMBER ""EcritureNum"","

            ' Dates are rebuilt from a six-character stored form: a leading letter A to E becomes
            ' 200 to 204, and anything else is prefixed with 19. Example: 'B50312' becomes '201' +
            ' '50312' = '20150312', and '980312' becomes '19980312'. This uses the same letters as
            ' GetFMAYearCodeFromYear.
            strSQL = strSQL & vbNewLine & vbTab &
                "CASE SUBSTR(AH.BOOK_DATE, 1, 1) WHEN 'A' THEN '200' + SUBSTR(AH.BOOK_DATE, 2, 5) WHEN 'B' THEN '201' + SUBSTR(AH.BOOK_DATE, 2, 5) WHEN 'C' THEN '202' + SUBSTR(AH.BOOK_DATE, 2, 5) WHEN 'D' THEN '203' + SUBSTR(AH.BOOK_DATE, 2, 5) WHEN 'E' THEN '204' + SUBSTR(AH.BOOK_DATE, 2, 5) ELSE '19' + AH.BOOK_DATE END EcritureDate,"
        Else
            strSQL = strSQL & vbNewLine & vbTab &
                "DECODE(AH.VOUCHER_GROUP, '00', 'Brought/Fwd', NVL(T71.T71_VOUCHER_DESC, 'N/A')) ""JournalLib""," &
                vbNewLine & vbTab & "AH.VOUCHER_NUMBER ""EcritureNum"","


            strSQL = strSQL & vbNewLine & vbTab &
                "DECODE( SUBSTR(AH.BOOK_DATE, 1, 1) , 'A' , '200' || SUBSTR(AH.BOOK_DATE, 2, 5) , 'B' , '201' || SUBSTR(AH.BOOK_DATE, 2, 5) , 'C' , '202' || SUBSTR(AH.BOOK_DATE, 2, 5) , 'D' , '203' || SUBSTR(AH.BOOK_DATE, 2, 5) , 'E' , '204' || SUBSTR(AH.BOOK_DATE, 2, 5) , '19'||AH.BOOK_DATE) ""EcritureDate"","
        End If

        ' GL Account appears only in the Excel export; the text writer does not read it.
        strSQL = strSQL & vbNewLine & vbTab &
            "SUBSTR(AH.COMPANY_ACCOUNT,4,1)||'.'||SUBSTR(AH.COMPANY_ACCOUNT,5,6)  ""GL Account"","

        If gApp.HostType = HostTypes.HOST_WINDOWS Then
            ' The fourth account character selects the ledger. '0' takes characters 2 to 7 of the
            ' account's own budget code, and any other value takes them from the ledger's control
            ' account found through T95; '00' is then appended.
            strSQL = strSQL & vbNewLine & vbTab &
        "CASE SUBSTR(AH.COMPANY_ACCOUNT,4,1) WHEN '0' THEN SUBSTR(G01N.BUDGET_CODE,2,6)||'00' ELSE SUBSTR(G01NC.BUDGET_CODE,2,6)||'00' END ""CompteNum"","
        Else
            strSQL = strSQL & vbNewLine & vbTab &
        "DECODE(SUBSTR(AH.COMPANY_ACCOUNT,4,1),'0',SUBSTR(G01N.BUDGET_CODE,2,6)||'00',SUBSTR(G01NC.BUDGET_CODE,2,6)||'00') ""CompteNum"","
        End If

        strSQL = strSQL & vbNewLine & vbTab &
            "T63.T63_BUDGET_NUMBER_DESC ""CompteLib"","

        If gApp.HostType = HostTypes.HOST_WINDOWS Then
            ' The auxiliary account is filled only for non-zero ledgers, as ledger, a dot, then
            ' six account characters, e.g. '1.234567'.
            strSQL = strSQL & vbNewLine & vbTab &
        "CASE SUBSTR(AH.COMPANY_ACCOUNT,4,1) WHEN '0' THEN NULL ELSE SUBSTR(AH.COMPANY_ACCOUNT,4,1)||'.'||SUBSTR(AH.COMPANY_ACCOUNT,5,6) END ""CompAuxNum"","
        Else
            strSQL = strSQL & vbNewLine & vbTab &
        "DECODE(SUBSTR(AH.COMPANY_ACCOUNT,4,1),'0',NULL,SUBSTR(AH.COMPANY_ACCOUNT,4,1)||'.'||SUBSTR(AH.COMPANY_ACCOUNT,5,6)) ""CompAuxNum"","
        End If

        strSQL = strSQL & vbNewLine & vbTab &
            "G01.ACCOUNT_NAME ""CompAuxLib"","

        If gApp.HostType = HostTypes.HOST_WINDOWS Then
            ' PieceRef is the analysis code only for analysis type 'R', otherwise 'N/A'.
            strSQL = strSQL & vbNewLine & vbTab &
                            "CASE AH.ANALYSIS_TYPE WHEN 'R' THEN ISNULL(AH.ANALYSIS_CODE,'N/A') ELSE 'N/A' END ""PieceRef"","

            strSQL = strSQL & vbNewLine & vbTab &
                "CASE SUBSTR(AH.VOUCHER_DATE, 1, 1) WHEN 'A' THEN '200' + SUBSTR(AH.VOUCHER_DATE, 2, 5) WHEN 'B' THEN '201' + SUBSTR(AH.VOUCHER_DATE, 2, 5) WHEN 'C' THEN '202' + SUBSTR(AH.VOUCHER_DATE, 2, 5) WHEN 'D' THEN '203' + SUBSTR(AH.VOUCHER_DATE, 2, 5) WHEN 'E' THEN '204' + SUBSTR(AH.VOUCHER_DATE, 2, 5) ELSE '19' + AH.VOUCHER_DATE END ""PieceDate"","


            strSQL = strSQL & vbNewLine & vbTab &
                "ISNULL(AH.TEXT,'N/A') ""EcritureLib"","

            ' Book types 1 and 2 go to Debit and 3 and 4 to Credit, with 0 in the other column.
            ' Amounts are divided by 100, so 12345 becomes 123.45.
            strSQL = strSQL & vbNewLine & vbTab &
                "CAST(CASE AH.BOOK_TYPE WHEN 1 THEN AH.AMOUNT WHEN 2 THEN AH.AMOUNT ELSE 0 END AS DECIMAL(13,2))/100 ""Debit"","

            strSQL = strSQL & vbNewLine & vbTab &
                "CAST(CASE AH.BOOK_TYPE WHEN 3 THEN AH.AMOUNT WHEN 4 THEN AH.AMOUNT ELSE 0 END AS DECIMAL(13,2))/100 ""Credit"","
            strSQL = strSQL & vbNewLine & vbTab &
                "NULL AS ""EcritureLet"","
            strSQL = strSQL & vbNewLine & vbTab &
                "NULL AS ""DateLet"","

            strSQL = strSQL & vbNewLine & vbTab &
                "CASE SUBSTR(AH.BOOK_DATE, 1, 1) WHEN 'A' THEN '200' + SUBSTR(AH.BOOK_DATE, 2, 5) WHEN 'B' THEN '201' + SUBSTR(AH.BOOK_DATE, 2, 5) WHEN 'C' THEN '202' + SUBSTR(AH.BOOK_DATE, 2, 5) WHEN 'D' THEN '203' + SUBSTR(AH.BOOK_DATE, 2, 5) WHEN 'E' THEN '204' + SUBSTR(AH.BOOK_DATE, 2, 5) ELSE '19' + AH.BOOK_DATE END AS ""ValidDate"","

            ' The currency amount is made positive and scaled the same way, so -5000 becomes
            ' 50.00.
            strSQL = strSQL & vbNewLine & vbTab &
                "CAST(ABS(AH.CURRENCY_AMOUNT) AS DECIMAL(13,2))/100 ""MontantDevise"","
        Else
            strSQL = strSQL & vbNewLine & vbTab &
                                            "DECODE(AH.ANALYSIS_TYPE,'R',NVL(AH.ANALYSIS_CODE,'N/A'), 'N/A') ""PieceRef"","

            strSQL = strSQL & vbNewLine & vbTab &
                "DECODE( SUBSTR(AH.VOUCHER_DATE, 1, 1) , 'A' , '200' || SUBSTR(AH.VOUCHER_DATE, 2, 5) , 'B' , '201' || SUBSTR(AH.VOUCHER_DATE, 2, 5) , 'C' , '202' || SUBSTR(AH.VOUCHER_DATE, 2, 5) , 'D' , '203' || SUBSTR(AH.VOUCHER_DATE, 2, 5) , 'E' , '204' || SUBSTR(AH.VOUCHER_DATE, 2, 5) , '19'||AH.VOUCHER_DATE) ""PieceDate"","

            strSQL = strSQL & vbNewLine & vbTab &
                "NVL(AH.TEXT,'N/A') ""EcritureLib"","

            strSQL = strSQL & vbNewLine & vbTab &
                "DECODE(AH.BOOK_TYPE,1,AH.AMOUNT,2,AH.AMOUNT,0)/100 ""Debit"","

            strSQL = strSQL & vbNewLine & vbTab &
                "DECODE(AH.BOOK_TYPE,3,AH.AMOUNT,4,AH.AMOUNT,0)/100 ""Credit"","
            strSQL = strSQL & vbNewLine & vbTab &
                "NULL AS ""EcritureLet"","
            strSQL = strSQL & vbNewLine & vbTab &
                "NULL AS ""DateLet"","

            strSQL = strSQL & vbNewLine & vbTab &
                "DECODE( SUBSTR(AH.BOOK_DATE, 1, 1) , 'A' , '200' || SUBSTR(AH.BOOK_DATE, 2, 5) , 'B' , '201' || SUBSTR(AH.BOOK_DATE, 2, 5) , 'C' , '202' || SUBSTR(AH.BOOK_DATE, 2, 5) , 'D' , '203' || SUBSTR(AH.BOOK_DATE, 2, 5) , 'E' , '204' || SUBSTR(AH.BOOK_DATE, 2, 5) , '19'||AH.BOOK_DATE) AS ""ValidDate"","

            strSQL = strSQL & vbNewLine & vbTab &
                "ABS(AH.CURRENCY_AMOUNT)/100 ""MontantDevise"","
        End If

        strSQL = strSQL & vbNewLine & vbTab &
            "T55.T55_SYMBOL ""IDevise"""
        ' Every join is a LEFT JOIN, so a history row is kept even when its voucher description,
        ' budget text, account name or currency symbol has no match; those columns then come back
        ' null.
        strSQL = strSQL & vbNewLine & "FROM EUROBS.ACCOUNT_HISTORY AH" & _
            vbNewLine & vbTab & "LEFT JOIN FMAVIEW.T71_VIEW_ALL_CO T71 ON AH.VOUCHER_GROUP = T71.T71_VOUCHER_GROUP AND T71.T71_CO = SUBSTR(AH.COMPANY_ACCOUNT,1,3)" & _
            vbNewLine & vbTab & "LEFT JOIN EUROBS.ESPG01N G01N ON AH.COMPANY_ACCOUNT||'00' = G01N.G01_DBKEY" & _
            vbNewLine & vbTab & "LEFT JOIN FMAVIEW.T95_VIEW T95 ON SUBSTR(AH.COMPANY_ACCOUNT,1,3) = T95.T95_CO AND SUBSTR(AH.COMPANY_ACCOUNT,4,1) = T95.T95_LEDGER" & _
            vbNewLine & vbTab & "LEFT JOIN EUROBS.ESPG01N G01NC ON T95.T95_CO || T95.T95_CONTROL_ACCOUNT||'00' = G01NC.G01_DBKEY"

        If gApp.HostType = HostTypes.HOST_WINDOWS Then
            ' T63 joins on the same budget-code choice as CompteNum, so CompteLib describes the
            ' code written next to it.
            strSQL = strSQL & vbNewLine & vbTab & "LEFT JOIN FMAVIEW.T63_VIEW_ALL_CO T63 ON CASE SUBSTR(AH.COMPANY_ACCOUNT,4,1) WHEN '0' THEN SUBSTR(G01N.BUDGET_CODE,2,6) ELSE SUBSTR(G01NC.BUDGET_CODE,2,6) END = T63.T63_BUDGET_CODE AND SUBSTR(AH.COMPANY_ACCOUNT,1,3) = T63.T63_CO"
            ' G01 only matches for non-zero ledgers, so CompAuxLib is null whenever CompAuxNum is
            ' null.
            strSQL = strSQL & vbNewLine & vbTab & "LEFT JOIN EUROBS.ESPG01 G01 ON CASE SUBSTR(AH.COMPANY_ACCOUNT,4,1) WHEN '0' THEN NULL ELSE AH.COMPANY_ACCOUNT||'00' END = G01.G01_DBKEY"

        Else
            strSQL = strSQL & vbNewLine & vbTab & "LEFT JOIN FMAVIEW.T63_VIEW_ALL_CO T63 ON DECODE(SUBSTR(AH.COMPANY_ACCOUNT,4,1),'0',SUBSTR(G01N.BUDGET_CODE,2,6),SUBSTR(G01NC.BUDGET_CODE,2,6)) = T63.T63_BUDGET_CODE AND SUBSTR(AH.COMPANY_ACCOUNT,1,3) = T63.T63_CO"
            strSQL = strSQL & vbNewLine & vbTab & "LEFT JOIN EUROBS.ESPG01 G01 ON DECODE(SUBSTR(AH.COMPANY_ACCOUNT,4,1),'0',NULL,AH.COMPANY_ACCOUNT||'00') = G01.G01_DBKEY"

        End If
        strSQL = strSQL & vbNewLine & vbTab & "LEFT JOIN FMAVIEW.T55_VIEW_ALL_CO T55 ON SUBSTR(AH.COMPANY_ACCOUNT,1,3) = T55.T55_CO AND AH.CURRENCY_CODE = T55.T55_SHORT_CODE"
        If gApp.HostType = HostTypes.HOST_WINDOWS Then
            ' Filters on the company (first three account characters), the year code (first two
            ' PERIOD characters) and the numeric period (characters 3 and 4) between start and
            ' end. Example: 2015 with periods 01 to 03 keeps PERIOD values 'B501' to 'B503'. The
            ' combo values are read directly, so ValidFilters must have passed first.
            strSQL = strSQL & " WHERE SUBSTR(AH.COMPANY_ACCOUNT,1,3) = '" & Convert.ToString(c1cboCompany.SelectedValue).Replace("'", "''") & "' AND SUBSTR(AH.PERIOD,1,2) = '" & GetFMAYearCodeFromYear(c1cboYear.SelectedValue) & "' AND CAST(SUBSTR(AH.PERIOD,3,2) AS DECIMAL(2,0)) >= " & c1cboStartPeriod.SelectedValue.ToString & " AND CAST(SUBSTR(AH.PERIOD,3,2) AS DECIMAL(2,0)) <= " & c1cboEndPeriod.SelectedValue.ToString
        Else
            strSQL = strSQL & " WHERE SUBSTR(AH.COMPANY_ACCOUNT,1,3) = '" & Convert.ToString(c1cboCompany.SelectedValue).Replace("'", "''") & "' AND SUBSTR(AH.PERIOD,1,2) = '" & GetFMAYearCodeFromYear(c1cboYear.SelectedValue) & "' AND CAST(SUBSTR(AH.PERIOD,3,2) AS NUMBER(2,0)) >= " & c1cboStartPeriod.SelectedValue.ToString & " AND CAST(SUBSTR(AH.PERIOD,3,2) AS NUMBER(2,0)) <= " & c1cboEndPeriod.SelectedValue.ToString
        End If
        ' Drops rows whose ledger-and-account part equals a control account of any ledger above 0
        ' in T95 for the chosen company.
        strSQL = strSQL & " AND SUBSTR(AH.COMPANY_ACCOUNT,4,7) NOT IN (SELECT T95_CONTROL_ACCOUNT FROM FMAVIEW.T95_VIEW WHERE T95_CO = '" & Convert.ToString(c1cboCompany.SelectedValue).Replace("'", "''") & "' AND T95_LEDGER > 0)"

        ' Rows come out by voucher group, then voucher number, which is the order written to the
        ' file and the grid.
        strSQL = strSQL & " ORDER BY AH.VOUCHER_GROUP ASC, AH.VOUCHER_NUMBER ASC"
        Return SQLSpecificDB(strSQL)

    End Function


    ''' <summary>
    ''' Maps a four-digit year to the two-character code in PERIOD. Before 2000 it is the last two
    ''' digits, so 1998 gives '98'. From 2000 to 2049 it is a decade letter A to E plus the last
    ''' digit, so 2015 gives 'B5'. From 2050 on it is an empty string.
    ''' </summary>
    Private Function GetFMAYearCodeFromYear(ByVal iYear As Integer) As String

        'two digits before 2000, A = 2000-2009, B = 2010-2019, C = 2020-2029
        If iYear > 1999 Then
            If iYear < 2010 Then
                GetFMAYearCodeFromYear = "A" & iYear.ToString("0000").Substring(3)
            ElseIf iYear < 2020 Then
                GetFMAYearCodeFromYear = "B" & iYear.ToString("0000").Substring(3)
            ElseIf iYear < 2030 Then
                GetFMAYearCodeFromYear = "C" & iYear.ToString("0000").Substring(3)
            ElseIf iYear < 2040 Then
                GetFMAYearCodeFromYear = "D" & iYear.ToString("0000").Substring(3)
            ElseIf iYear < 2050 Then
                GetFMAYearCodeFromYear = "E" & iYear.ToString("0000").Substring(3)
            Else
                GetFMAYearCodeFromYear = ""
            End If

        Else
            GetFMAYearCodeFromYear = iYear.ToString("0000").Substring(2)
        End If

    End Function

    ''' <summary>
    ''' Returns the saved tax-audit folder, or My Documents when the registry key does not exist.
    ''' </summary>
    Private Function LoadEAuditPath() As String

        LoadEAuditPath = RegLoad("E Tax Audit")
        If LoadEAuditPath Is Nothing Then LoadEAuditPath = My.Computer.FileSystem.SpecialDirectories.MyDocuments

    End Function


    ''' <summary>
    ''' Looks up the value saved for this company first (filter name plus the company combo's
    ''' SelectedText), then the value saved under Last, then empty. Registry.GetValue returns
    ''' Nothing only when the key itself is absent, and that is what moves the lookup to the next
    ''' step.
    ''' </summary>
    Private Function LoadDefaultFilterValue(ByRef FilterName As String) As String

        LoadDefaultFilterValue = RegLoad(FilterName & c1cboCompany.SelectedText)
        If LoadDefaultFilterValue Is Nothing Then LoadDefaultFilterValue = RegLoad(FilterName & "Last")
        If LoadDefaultFilterValue Is Nothing Then LoadDefaultFilterValue = ""

    End Function
    ''' <summary>
    ''' Writes the value under both the company-specific subkey and the shared Last subkey, so a
    ''' company with no saved value of its own starts from the most recent one.
    ''' </summary>
    Private Sub SaveDefaultFilterValue(ByRef FilterName As String, ByRef Value As String)

        RegSave(FilterName & c1cboCompany.SelectedText, Value)
        RegSave(FilterName & "Last", Value)

    End Sub

    Private Sub SaveEAuditPath(ByVal Path As String)

        RegSave("E Tax Audit", Path)

    End Sub

    ''' <summary>
    ''' Reads the default value of the subkey: an existing key without that value yields the empty
    ''' default, and a missing key yields Nothing.
    ''' </summary>
    Private Function RegLoad(ByVal SubKey As String) As String
        Dim strKey As String = mRegistry_Key & "\" & SubKey
        Return CStr(My.Computer.Registry.GetValue(strKey, "", ""))
    End Function

    Private Sub RegSave(ByVal SubKey As String, ByVal Value As String)
        Dim strKey As String = mRegistry_Key & "\" & SubKey

        ' Any non-empty value is written, while an empty or Nothing value is skipped, so an empty
        ' selection never erases a saved one.
        If Len(Value) Then
            Dim strReturn As String = CStr(My.Computer.Registry.GetValue(strKey, "", ""))
            My.Computer.Registry.SetValue(strKey, "", Value)
        End If

    End Sub


    ''' <summary>
    ''' Sends the same query result to Excel through the hidden fgData grid.
    ''' </summary>
    Private Sub cmdExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExport.Click

        If ValidFilters() = False Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        Dim objfgs(0) As C1.Win.C1FlexGrid.C1FlexGrid
        Dim sSheets(0, 0) As String

        Dim dv As DataView = GetView(SelectSQL(), False)

        If dv.Count = 0 Then
            MsgBoxTJ(LGS("litNoTransactionsFound", "No Transactions Found."), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        With fgData
            ' Unbinding and resetting rows and columns first clears any earlier export before the
            ' new view is bound.
            .DataSource = Nothing
            .Rows.Fixed = 1
            .Rows.Count = 1
            .Cols.Fixed = 0
            .Cols.Count = 2
            .DataSource = dv
            ' Amount columns are shown with two decimals and digit grouping in the grid sent to
            ' Excel.
            .Cols("Debit").Format = "#,##0.00"
            .Cols("Credit").Format = "#,##0.00"
            .Cols("Montantdevise").Format = "#,##0.00"

            ' A one-element grid array and one blank sheet name produce a single sheet.
            objfgs(0) = fgData
            sSheets(0, 0) = ""

            SendFlexGridToExcel(objfgs, sSheets, False, False, False, Nothing, , , , , True, False, False, , False, True)
        End With

        Me.Cursor = Cursors.Default

    End Sub


    ''' <summary>
    ''' Called only from Close; year and periods are saved, the company is not.
    ''' </summary>
    Private Sub SaveFilters()
        Dim strFilterText As String

        strFilterText = "Year"
        SaveDefaultFilterValue(strFilterText, c1cboYear.SelectedValue)

        strFilterText = "Start Period"
        SaveDefaultFilterValue(strFilterText, c1cboStartPeriod.SelectedValue)

        strFilterText = "End Period"
        SaveDefaultFilterValue(strFilterText, c1cboEndPeriod.SelectedValue)

    End Sub


    ''' <summary>
    ''' Applies the same GetCharTrans conversion as the text file to every drawn cell, headers
    ''' included.
    ''' </summary>
    Private Sub fgData_OwnerDrawCell(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.OwnerDrawCellEventArgs) Handles fgData.OwnerDrawCell

        e.Text = GetCharTrans(e.Text, False)

    End Sub


    ''' <summary>
    ''' Stops at the first empty combo in screen order and names its label in the message, then
    ''' rejects a start period after the end period. The period values are zero-padded text such as
    ''' '03' and '10', so comparing them keeps numeric order.
    ''' </summary>
    Private Function ValidFilters() As Boolean
        If c1cboCompany.SelectedIndex < 0 Then
            MsgBoxTJ(LGS("msgFieldReqd", "%1 is required.", , lblCompany.Text), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ValidFilters = False
        ElseIf c1cboYear.SelectedIndex < 0 Then
            MsgBoxTJ(LGS("msgFieldReqd", "%1 is required.", , lblYear.Text), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ValidFilters = False
        ElseIf c1cboStartPeriod.SelectedIndex < 0 Then
            MsgBoxTJ(LGS("msgFieldReqd", "%1 is required.", , lblStartPeriod.Text), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ValidFilters = False
        ElseIf c1cboEndPeriod.SelectedIndex < 0 Then
            MsgBoxTJ(LGS("msgFieldReqd", "%1 is required.", , lblEndPeriod.Text), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ValidFilters = False
        ElseIf c1cboStartPeriod.SelectedValue > c1cboEndPeriod.SelectedValue Then
            MsgBoxTJ(LGS("msgField1CannotBeGreaterThanField2", "%1 is required.", , lblStartPeriod.Text, lblEndPeriod.Text), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ValidFilters = False
        Else
            ValidFilters = True
        End If

    End Function


    Private Sub UcTJContlsFormHeader_HelpClicked() Handles UcTJContlsFormHeader.HelpClicked

        ' Sends F1 through the key handler, so the header's help button and the F1 key reach the
        ' same help lookup.
        Me.ProcessCmdKey(Nothing, Keys.F1)

    End Sub
    ''' <summary>
    ''' Lets the help module handle the key first, using two keys split on '::' from the help string
    ''' built for the parent form. Keys it does not take fall through to normal processing. When
    ''' called from the help button msg is Nothing, so the base handler is skipped and False is
    ''' returned.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Dim blnHandled As Boolean
        Dim varHelpKeys As String()

        varHelpKeys = Strings.Split(hlpFRTRANS.HelpKeysFromControlNames(Me.ParentForm), "::")

        If Not hlpFRTRANS.ProcessCmdKeyForHelp(keyData, Me.ParentForm, varHelpKeys(0), varHelpKeys(1), gApp.FMADevMode) Then
            If Not msg = Nothing Then blnHandled = MyBase.ProcessCmdKey(msg, keyData)
        Else
            blnHandled = True
        End If

        Return blnHandled

    End Function

End Class
