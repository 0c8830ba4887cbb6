Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid
Imports System.Windows.Forms

Module modFMASalesInvoicing
    Public Const TJApp_NameInternalShort = "FMAI"
    Public Const TJApp_NameShort = "ZENVIVIA Sales Invoicing"
    Public Const TJApp_NameLong = "ZENVIVIA Sales Invoicing"
    ''' <summary>
    ''' Every value read or written by RegGetKey and RegSetKey lives directly under this one
    ''' per-user key, so value names must be unique across all forms and controls; the callers below
    ''' build them from form names, captions and control names.
    ''' </summary>
    Public Const constRegistoryKeyLocation As String = "HKEY_CURRENT_USER\SOFTWARE\ElteFen\ZENVIVIA Apps\ZENVIVIA Sales Invoicing"

    Private mdvVoucherTypes As DataView = Nothing
    ''' <summary>
    ''' Cache for HomeCountry: Nothing means the country has not been looked up yet. Once it is set,
    ''' it is returned on every later call, whatever company code is passed.
    ''' </summary>
    Private mstrHomeCountry As String = Nothing

    Public Enum InvoiceDocumentLanguage
        English = 0
        German = 1
        French = 2
        American = 3
        Dutch = 4
    End Enum

    Public Enum PaymentTermsRules
        ptrLiteral
        ptrDueDate
    End Enum

    Public Enum SortOrders
        soAscending = 1
        soDescending = 2
    End Enum

    ''' <summary>
    ''' Autosizes columns Col1 through Col2, then clamps each one to MinWidth and MaxWidth where
    ''' those are positive. A Col2 below Col1, including the default -1, narrows the range to Col1
    ''' alone. Example: with MinWidth 50 and MaxWidth 0, a 30-wide column becomes 50 and a 120-wide
    ''' column stays 120.
    ''' </summary>
    Public Sub FGAutoSizeEx(ByRef fg As C1FlexGrid, _
                      ByVal Col1 As Integer, _
                       Optional ByVal Col2 As Integer = -1, _
                       Optional ByVal Equal As Boolean = False, _
                       Optional ByVal ExtraSpace As Integer = 0, _
                       Optional ByVal MinWidth As Integer = 0, _
                       Optional ByVal MaxWidth As Integer = 0)
        Dim c As Integer
        If Col2 < Col1 Then
            Col2 = Col1
        End If
        With fg
            ' Measures from row 0 to the last row, so fixed header captions count toward the
            ' width; ExtraSpace is added to each measured width by the grid.
            .AutoSizeCols(0, Col1, .Rows.Count - 1, Col2, ExtraSpace, AutoSizeFlags.None)
            ' A zero limit means no limit, so a positive sum is enough to enter the clamping loop;
            ' with both limits zero the autosized widths stand.
            If MinWidth + MaxWidth > 0 Then
                For c = Col1 To Col2
                    If MinWidth > 0 AndAlso .Cols(c).Width < MinWidth Then
                        .Cols(c).Width = MinWidth
                    End If
                    If MaxWidth > 0 AndAlso .Cols(c).Width > MaxWidth Then
                        .Cols(c).Width = MaxWidth
                    End If
                Next
            End If
        End With
    End Sub

    ''' <summary>
    ''' Keeps one remembered width per column name in dt (ColKey, ColWidth). Normally every column
    ''' is visited and the wider of the grid width and the stored width wins, both in dt and on the
    ''' grid, so widths only grow over repeated calls. With Resize, only ResizeColIndex is visited,
    ''' and its grid width overwrites the stored one, which lets a column shrink. Example: stored 80
    ''' and grid 60 sets the grid to 80; grid 100 stores 100.
    ''' </summary>
    Public Sub FGColWidths(ByRef fg As C1FlexGrid, _
                         ByVal dt As DataTable, _
                         Optional ByVal Resize As Boolean = False, _
                         Optional ByVal ResizeColIndex As Integer = 0)
        Dim c As Integer
        Dim f As Integer
        Dim af As Integer
        With fg
            ' dt is ByVal, so a table created here exists only for this call and is not handed
            ' back to the caller.
            If dt Is Nothing Then
                dt = New DataTable
                dt.Columns.Add("ColKey", GetType(String))
                dt.Columns.Add("ColWidth", GetType(Integer))
            End If
            If Resize Then
                f = ResizeColIndex
                af = ResizeColIndex
            Else
                f = 0
                af = .Cols.Count - 1
            End If
            For c = f To af
                ' The DefaultView filter serves as a lookup, so Item(0) below is the stored row
                ' for this column when one exists.
                dt.DefaultView.RowFilter = "ColKey = '" & .Cols(c).Name & "'"
                If dt.DefaultView.Count = 0 Then
                    ' Unknown column names are appended with their current width and the grid is
                    ' left as it is.
                    dt.Rows.Add(.Cols(c).Name, .Cols(c).Width)
                Else
                    If Resize Or .Cols(c).Width >= dt.DefaultView.Item(0)("ColWidth") Then
                        dt.DefaultView.Item(0)("ColWidth") = .Cols(c).Width
                    Else
                        .Cols(c).Width = dt.DefaultView.Item(0)("ColWidth")
                    End If
                End If
            Next
            ' Clears the filter so that dt.DefaultView shows every row to the caller again.
            dt.DefaultView.RowFilter = ""
        End With
    End Sub

    ''' <summary>
    ''' Registry.GetValue returns DefaultValue when the value name is missing and Nothing when the
    ''' key itself does not exist; both cases end up as DefaultValue. Stored numbers and booleans
    ''' come back as text, and callers rely on implicit conversion.
    ''' </summary>
    Public Function RegGetKey(ByVal Keyname As String, _
                              Optional ByVal DefaultValue As String = Nothing) As String
        Dim objValue As Object
        objValue = My.Computer.Registry.GetValue(constRegistoryKeyLocation, Keyname, DefaultValue)
        If objValue Is Nothing Then
            Return DefaultValue
        Else
            Return objValue
        End If
    End Function

    ''' <summary>
    ''' SetValue creates the key when needed. The stored kind follows the runtime type of value: an
    ''' Integer is stored as a number, while a String or a Boolean is stored as text.
    ''' </summary>
    Public Sub RegSetKey(ByVal Keyname As String, _
                         ByVal value As Object)
        My.Computer.Registry.SetValue(constRegistoryKeyLocation, Keyname, value)
    End Sub

    ''' <summary>
    ''' Only the form name forms the prefix, so every instance of the same form shares one stored
    ''' size and state.
    ''' </summary>
    Private Function GetFormKeyName(ByRef frm As Form) As String
        Return frm.Name
    End Function

    ''' <summary>
    ''' Only the Normal and Maximized states are recorded, and a minimized form leaves every stored
    ''' value unchanged. Maximizing stores only the state, so the last normal size is kept for the
    ''' next restore.
    ''' </summary>
    Public Sub RegSaveFormSize(ByRef frm As Form)
        If frm.WindowState.ToString = "Normal" Then
            RegSetKey(GetFormKeyName(frm) & "_Height", frm.Height.ToString)
            RegSetKey(GetFormKeyName(frm) & "_Width", frm.Width.ToString)
            ' 0 and 2 are the FormWindowState values for Normal and Maximized, which
            ' RegLoadFormSize converts back implicitly.
            RegSetKey(GetFormKeyName(frm) & "_WindowState", 0)
        End If
        If frm.WindowState.ToString = "Maximized" Then
            RegSetKey(GetFormKeyName(frm) & "_WindowState", 2)
        End If
    End Sub

    ''' <summary>
    ''' The current size and state serve as fallbacks, so on a first run the form keeps its designer
    ''' values.
    ''' </summary>
    Public Sub RegLoadFormSize(ByRef frm As Form)
        frm.Height = RegGetKey(GetFormKeyName(frm) & "_Height", frm.Height)
        frm.Width = RegGetKey(GetFormKeyName(frm) & "_Width", frm.Width)
        ' frmOrder gets only its size restored, never its window state.
        If Not frm.Name.Equals("frmOrder") Then
            frm.WindowState = RegGetKey(GetFormKeyName(frm) & "_WindowState", frm.WindowState)
        End If
    End Sub

    ''' <summary>
    ''' Each value name joins the parent form's caption with the control name. The same control on
    ''' different forms therefore keeps separate choices, and a changed caption finds none of the
    ''' earlier values.
    ''' </summary>
    Public Sub RegSaveDocGenDefaults(ByRef frm As uctjProduceDocument)
        RegSetKey(frm.ParentForm.Text & frm.Name & "DocGenEmail", frm.rbtEmail.Checked)
        RegSetKey(frm.ParentForm.Text & frm.Name & "DocGenPDF", frm.rbtSaveAsPDF.Checked)
        RegSetKey(frm.ParentForm.Text & frm.Name & "DocGenPDFFolder", frm.txtFolder.Text)
        RegSetKey(frm.ParentForm.Text & frm.Name & "DocPrint", frm.rbtPrint.Checked)
        ' Printer settings are written to a file rather than to the registry, under the same name
        ' prefix.
        SavePrinterSettings(frm.SelPrinterSettings, frm.ParentForm.Text & frm.Name & "DocPrinterSettings")
        RegSetKey(frm.ParentForm.Text & frm.Name & "InternalPrint", frm.chkPrint.Checked)
    End Sub

    ''' <summary>
    ''' Must run after the control has a parent form, because ParentForm.Text is part of every name;
    ''' each control's current value is the fallback when its entry is missing.
    ''' </summary>
    Public Sub RegLoadDocGenDefaults(ByRef frm As uctjProduceDocument)
        frm.rbtEmail.Checked = RegGetKey(frm.ParentForm.Text & frm.Name & "DocGenEmail", frm.rbtEmail.Checked)
        frm.rbtSaveAsPDF.Checked = RegGetKey(frm.ParentForm.Text & frm.Name & "DocGenPDF", frm.rbtSaveAsPDF.Checked)
        frm.txtFolder.Text = RegGetKey(frm.ParentForm.Text & frm.Name & "DocGenPDFFolder", frm.txtFolder.Text)
        ' An empty remembered folder falls back to DocGenPDFLastFolder, a value name shared by all
        ' forms and carrying no form or control prefix.
        If frm.txtFolder.Text.Trim.Length = 0 Then
            frm.txtFolder.Text = RegGetKey("DocGenPDFLastFolder", frm.txtFolder.Text)
        End If
        frm.rbtPrint.Checked = RegGetKey(frm.ParentForm.Text & frm.Name & "DocPrint", frm.rbtPrint.Checked)
        frm.SelPrinterSettings = LoadPrinterSettings(frm.ParentForm.Text & frm.Name & "DocPrinterSettings", frm.SelPrinterSettings)
        frm.chkPrint.Checked = RegGetKey(frm.ParentForm.Text & frm.Name & "InternalPrint", frm.chkPrint.Checked)
    End Sub


    ''' <summary>
    ''' Writes the settings with BinaryFormatter to FileName plus .txt, in a folder named after the
    ''' application title under the user's roaming AppData. The folder is created on first use.
    ''' </summary>
    Private Sub SavePrinterSettings(ByRef obj As Printing.PrinterSettings, _
                                    ByRef FileName As String)
        Dim strFolder As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), My.Application.Info.Title)
        If Not IO.Directory.Exists(strFolder) Then
            IO.Directory.CreateDirectory(strFolder)
        End If
        Dim strFile As String = IO.Path.Combine(strFolder, FileName & ".txt")
        Dim ws As New IO.MemoryStream
        Dim Seri As New Runtime.Serialization.Formatters.Binary.BinaryFormatter
        Try
            Seri.Serialize(ws, obj)
        Catch ex As Runtime.Serialization.SerializationException
            ' Mono's PrinterSettings hold their printer's paper and resolution lists, which cannot
            ' be serialized: there the printer chosen is not remembered.
            Return
        End Try
        IO.File.WriteAllBytes(strFile, ws.ToArray)
    End Sub

    ''' <summary>
    ''' Returns DefaultSettings unchanged when the folder or the file does not exist. Otherwise it
    ''' returns the object read from the file, restricted to the types PrinterSettingsBinder allows.
    ''' </summary>
    Private Function LoadPrinterSettings(ByRef FileName As String, _
                                         ByRef DefaultSettings As Printing.PrinterSettings) As Printing.PrinterSettings
        Dim objTemp As Printing.PrinterSettings = DefaultSettings
        Dim strFolder As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), My.Application.Info.Title)
        If IO.Directory.Exists(strFolder) Then
            Dim strFile As String = IO.Path.Combine(strFolder, FileName & ".txt")
            If IO.File.Exists(strFile) Then
                Dim rs As New IO.FileStream(strFile, IO.FileMode.Open)
                Dim Seri As New Runtime.Serialization.Formatters.Binary.BinaryFormatter
                ' The binder must be set before Deserialize is called. Any type outside its list
                ' raises SerializationException, which this function does not catch.
                Seri.Binder = New PrinterSettingsBinder
                objTemp = Seri.Deserialize(rs)
                rs.Close()
            End If
        End If
        Return objTemp
    End Function

    ' Only lets the printer settings types and plain values be read back from a settings file.
    Private Class PrinterSettingsBinder
        Inherits Runtime.Serialization.SerializationBinder

        ''' <summary>
        ''' Compares simple assembly names only, so any version of System.Drawing or mscorlib
        ''' matches. Printing types are resolved in the assembly that holds PrinterSettings, and
        ''' GetType with True throws if the name is not there. Example:
        ''' System.Drawing.Printing.PaperSize and System.Int32 bind, while System.Double throws.
        ''' </summary>
        Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
            Dim strAssembly As String = New Reflection.AssemblyName(assemblyName).Name
            If strAssembly = "System.Drawing" AndAlso typeName.StartsWith("System.Drawing.Printing.") Then
                Return GetType(Printing.PrinterSettings).Assembly.GetType(typeName, True)
            End If
            If strAssembly = "mscorlib" Then
                Select Case typeName
                    Case "System.String", "System.Boolean", "System.Byte", "System.Byte[]", "System.Int16", "System.Int32", "System.Int64"
                        Return Type.GetType(typeName, True)
                End Select
            End If
            Throw New Runtime.Serialization.SerializationException("Unexpected type in printer settings file: " & typeName)
        End Function
    End Class

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a SQL string literal, and turns
    ''' Nothing into an empty string. Example: O'Neil becomes O''Neil.
    ''' </summary>
    Private Function SQLQuote(ByVal Value As String) As String
        If Value Is Nothing Then
            Return ""
        End If
        Return Value.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Returns the first two characters of the usage code only when exactly one row has this
    ''' voucher group; zero or several matches give an empty string. A usage code shorter than two
    ''' characters makes Substring throw.
    ''' </summary>
    Public Function GetVoucherType(ByVal VoucherGroup As String) As String
        Dim dv As DataView = VoucherTypesDataView(False)
        dv.RowFilter = "T71_VOUCHER_GROUP = '" & VoucherGroup & "'"
        If dv.Count = 1 Then
            Return dv.Item(0)("T71_USAGE_CODE").ToString.Substring(0, 2)
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Total changes the resource key prefix, so litInvDocInvoice becomes litInvDocTotalInvoice,
    ''' and the English text is passed as the fallback. ID and CC both give the invoice caption, IC
    ''' the debit note, CD the credit note, and any other code or unknown group an empty string.
    ''' </summary>
    Public Function GetVoucherTypeDescription(ByVal VoucherGroup As String, _
                                              Optional ByVal LanguageCode As modLanguage.Languages = modLanguage.Languages.langDefault, _
                                              Optional ByVal Total As Boolean = False) As String
        Dim strValue As String
        Dim s As String = "litInvDoc"
        If Total Then
            s = s & "Total"
        End If
        Select Case GetVoucherType(VoucherGroup)
            Case "ID"
                strValue = LGS(s & "Invoice", "INVOICE", TextSuffixes.tsNone, "", "", False, False, LanguageCultureFromFMALanguageCode(LanguageCode))
            Case "CD"
                strValue = LGS(s & "CreditNote", "CREDIT NOTE", TextSuffixes.tsNone, "", "", False, False, LanguageCultureFromFMALanguageCode(LanguageCode))
            Case "IC"
                strValue = LGS(s & "DebitNote", "DEBIT NOTE", TextSuffixes.tsNone, "", "", False, False, LanguageCultureFromFMALanguageCode(LanguageCode))
            Case "CC"
                strValue = LGS(s & "Invoice", "INVOICE", TextSuffixes.tsNone, "", "", False, False, LanguageCultureFromFMALanguageCode(LanguageCode))
            Case Else
                strValue = ""
        End Select
        Return strValue
    End Function

    ''' <summary>
    ''' Binds a copy of dv made by ToTable, so later filtering of dv does not affect the list, and
    ''' FilterText filters only the copy. When DisplayCol equals DescriptionCol the value column is
    ''' hidden. Otherwise DisplayCol is hidden and the value column is shown 35 wide beside the
    ''' description.
    ''' </summary>
    Friend Sub PopulateDropDown(ByRef dd As C1.Win.C1List.C1Combo, _
                         ByRef dv As DataView, _
                         ByRef DisplayCol As String, _
                         ByRef ValueCol As String, _
                         ByRef DescriptionCol As String, _
                         Optional ByRef FilterText As String = "")
        With dd
            If FilterText.Length > 0 Then
                Dim dvFiltered As DataView = dv.ToTable.DefaultView
                dvFiltered.RowFilter = FilterText
                .DataSource = dvFiltered
            Else
                .DataSource = dv.ToTable.DefaultView
            End If
            If DisplayCol.Equals(DescriptionCol) Then
                .Splits(0).DisplayColumns(ValueCol).Visible = False
            Else
                .Splits(0).DisplayColumns(ValueCol).Width = 35
                .Splits(0).DisplayColumns(DisplayCol).Visible = False
            End If
            Dim dc As C1.Win.C1List.C1DisplayColumn
            For Each dc In .Splits(0).DisplayColumns
                ' Wrapping each name in :: delimiters makes Contains match whole column names,
                ' ignoring case. Example: with ::CODE::NAME::DESC:: a column named COD is hidden.
                If Not ("::" & DisplayCol.ToUpper & "::" & ValueCol.ToUpper & "::" & DescriptionCol.ToUpper & "::").Contains("::" & dc.Name.ToUpper & "::") Then
                    dc.Visible = False
                End If
            Next
            .Columns(ValueCol).Caption = ""
            .Columns(DescriptionCol).Caption = ""
            .DisplayMember = DisplayCol
            .ValueMember = ValueCol
            .ExtendRightColumn = True
            ' An empty list has no index 0, so the first row is selected only when rows exist.
            If .ListCount > 0 Then
                .SelectedIndex = 0
            End If
            .MatchCol = 5
            .MatchEntry = C1.Win.C1List.MatchEntryEnum.Extended
            .MatchEntryTimeout = 1500
        End With
    End Sub

    ''' <summary>
    ''' Unlike GetVoucherType, the first matching row is used even when several rows share the
    ''' group. Only usage codes starting with ID, IC, CD or CC pass, in any letter case. The
    ''' semicolons force a whole two-character match, so a code such as DI is rejected even though
    ''' it appears across IC;CD.
    ''' </summary>
    Public Function ValidVoucherGroup(ByVal VoucherGroup As String) As Boolean
        Dim dv As DataView = VoucherTypesDataView(False)
        dv.RowFilter = "T71_VOUCHER_GROUP = '" & VoucherGroup & "'"
        If dv.Count = 0 Then
            Return False
        Else
            If InStr(1, ";ID;IC;CD;CC;", ";" & dv.Item(0)("T71_USAGE_CODE").ToString.Substring(0, 2) & ";", vbTextCompare) <= 0 Then
                Return False
            Else
                Return True
            End If
        End If
    End Function

    ''' <summary>
    ''' Looks the company up once, with the company code followed by nine zeros as the key, then
    ''' keeps the result for later calls. The two characters at offset 15 of the VAT field become
    ''' the country; if they are blank, the company's Country column is used instead.
    ''' </summary>
    Public Function HomeCountry(ByRef ZENVIVIACompany As String) As String
        Dim strSQLStatement As String
        Dim dv As DataView
        If mstrHomeCountry Is Nothing Then
            strSQLStatement = "SELECT E.Country, " & _
                                "NVL((Select Substr(Masas_Data,1,20) From EUROBS.MASAS Where MASAS_REC_NUMBER = '50' " & _
                                    "and EUROBS.MASAS.G01_DBKEY = E.G01_DBKEY),'') AS VAT_Reg_No " & _
                                "From EUROBS.ESPG01 E Where E.G01_DBKey = '" & SQLQuote(ZENVIVIACompany) & "000000000'"
            dv = GetView(SQLSpecificDB(strSQLStatement), False)
            Dim strVAT As String = dv.Item(0)("VAT_Reg_No").ToString
            If strVAT.Length >= 17 Then
                mstrHomeCountry = strVAT.Substring(15, 2)
            End If
            If VB.Len(VB.Trim(mstrHomeCountry)) = 0 Then
                mstrHomeCountry = dv.Item(0)("Country").ToString
            End If
        End If
        Return mstrHomeCountry
    End Function

    ''' <summary>
    ''' True when at least one recurring-voucher rule row exists for the group.
    ''' </summary>
    Public Function RecurringVoucherAllowedForVG(ByRef VG As String) As Boolean
        Using dv As DataView = InvRVRules(False)
            dv.RowFilter = "VOUCHER_GROUP = '" & VG & "'"
            Return dv.Count >= 1
        End Using
    End Function

    ''' <summary>
    ''' Allowed only when a rule exists for this group and account, and the account is neither the
    ''' contra nor the control account of any fixed-asset ledger. The rule match removes dots from
    ''' the account, while the ledger checks use it as given. Example: 1200.00 matches rule account
    ''' 120000.
    ''' </summary>
    Public Function RecurringVoucherAllowedForAccountVG(ByRef Account As String, _
                                               ByRef VG As String) As Boolean
        Using dv As DataView = InvRVRules(False)
            dv.RowFilter = "VOUCHER_GROUP = '" & VG & "' AND ACCOUNT = '" & Account.Replace(".", "") & "'"
            If dv.Count > 0 Then
                ' Works on a ToTable copy, so setting RowFilter here does not change any view held
                ' elsewhere.
                Using dvFixedAssetLedgers As DataView = FMAFixedAssetLedgers(False).ToTable.DefaultView
                    dvFixedAssetLedgers.RowFilter = "TFA_Contra = '" & Account & "'"
                    If dvFixedAssetLedgers.Count > 0 Then
                        Return False
                    Else
                        dvFixedAssetLedgers.RowFilter = "TFA_Control = '" & Account & "'"
                        If dvFixedAssetLedgers.Count > 0 Then
                            Return False
                        Else
                            Return True
                        End If
                    End If
                End Using
            Else
                Return False
            End If
        End Using
    End Function

    ''' <summary>
    ''' Looks up one row under the key made by joining the company code, the account and '00'; the
    ''' account number in the result is the value passed in, not read from the table. MASAS records
    ''' joined on G01_DBKEY add fields: 11 and 12 extend Name_Address, 50 gives VAT_Reg_No, the
    ''' first seven characters of 60 give the accrual account, 80 gives Fax, and 88 to 90 are joined
    ''' into Email_ZENVIVIA. NVL turns missing optional columns into a single space.
    ''' </summary>
    Public Function GetAccount(ByVal Account As String, _
                               ByVal ZENVIVIACompany As String) As DataView
        Return GetView(SQLSpecificDB("SELECT '" & SQLQuote(Account) & "' AS Account_No, " & _
                           "E.Account_Name, " & _
                           "NVL(E.Postcode,' ') as Postcode, " & _
                           "E.Country, " & _
                           "NVL(E.Contact_Name,' ') as Contact_Name, " & _
                           "NVL(E.Telephone,' ') as Telephone, " & _
                           "E.Status, " & _
                           "E.Currency_Code, " & _
                           "NVL(E.Payment_Terms,' ') as Payment_Terms, " & _
                           "E.Tax_Type, " & _
                           "E.AC_REFERENCE, " & _
                           "E.Name_Address || " & _
                            " NVL((Select Masas_Data From EUROBS.MASAS Where MASAS_REC_NUMBER = '11' " & _
                                    "and EUROBS.MASAS.G01_DBKEY = E.G01_DBKEY),'') || " & _
                           " NVL((Select Masas_Data From EUROBS.MASAS Where MASAS_REC_NUMBER = '12' " & _
                                    "and EUROBS.MASAS.G01_DBKEY = E.G01_DBKEY),'') AS Name_Address, " & _
                           "NVL((Select Substr(Masas_Data,1,20) From EUROBS.MASAS Where MASAS_REC_NUMBER = '50' " & _
                                    "and EUROBS.MASAS.G01_DBKEY = E.G01_DBKEY),'') AS VAT_Reg_No, " & _
                           "NVL((Select Substr(Masas_Data,1,7) From EUROBS.MASAS Where MASAS_REC_NUMBER = '60' " & _
                                    "and EUROBS.MASAS.G01_DBKEY = E.G01_DBKEY),'') AS ZENVIVIA_Accrual_Account, " & _
                           "NVL((Select Substr(Masas_Data,1,20) From EUROBS.MASAS Where MASAS_REC_NUMBER = '80' " & _
                                    "and EUROBS.MASAS.G01_DBKEY = E.G01_DBKEY),'') AS Fax, " & _
                           "NVL((Select Masas_Data From EUROBS.MASAS Where MASAS_REC_NUMBER = '88' " & _
                                    "and EUROBS.MASAS.G01_DBKEY = E.G01_DBKEY),'') || " & _
                           " NVL((Select Masas_Data From EUROBS.MASAS Where MASAS_REC_NUMBER = '89' " & _
                                    "and EUROBS.MASAS.G01_DBKEY = E.G01_DBKEY),'') || " & _
                           " NVL((Select Masas_Data From EUROBS.MASAS Where MASAS_REC_NUMBER = '90' " & _
                                    "and EUROBS.MASAS.G01_DBKEY = E.G01_DBKEY),'') AS Email_ZENVIVIA " & _
                      "From EUROBS.ESPG01 E " & _
                      "Where E.G01_DBKey = '" & SQLQuote(ZENVIVIACompany) & "'" & _
                        " || '" & SQLQuote(Account) & "' || '00'"), False)

    End Function
End Module
