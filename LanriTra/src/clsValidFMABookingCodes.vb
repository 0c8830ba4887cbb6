Public Class clsValidFMABookingCodes
    ''' <summary>
    ''' Company number used by every lookup below. Each cached view is built for the company set
    ''' when that view is first read, and it is not rebuilt if the property changes later.
    ''' </summary>
    Dim mstrFMACompany As String = ""
    Private mdvFMACostCentres As DataView
    Private mdvFMAProjects As DataView
    Private mdvFMAFixedAssets As DataView
    Private mdvFMAFixedAssetLedgers As DataView
    Private mdvFMAACodes As DataView

    ''' <summary>
    ''' The argument is copied into FMACompany only when it is non-empty. Otherwise the company
    ''' stays empty until the property is set.
    ''' </summary>
    Public Sub New(Optional ByRef FMACompany As String = "")
        If FMACompany.Length > 0 Then Me.FMACompany = FMACompany
    End Sub

    Public Property FMACompany As String
        Get
            Return mstrFMACompany
        End Get
        Set(value As String)
            mstrFMACompany = value
        End Set
    End Property

    ''' <summary>
    ''' Loads the company's active cost centres (status 1) on first use and caches them for the life
    ''' of the object. Single quotes in the company are doubled so the SQL literal stays intact. The
    ''' columns are aliased TITLE and CODE, so AnalysisCodeValid can filter every code type on
    ''' "Code" in the same way.
    ''' </summary>
    Private ReadOnly Property dvFMACostCentres As DataView
        Get
            If mdvFMACostCentres Is Nothing Then
                Dim strSQL As String = "Select COST_CENTRE_TITLE TITLE, COST_CENTRE CODE, COST_CENTRE_STATUS STATUS " &
                                       "From FMAVIEW.COST_CENTRE_MASTER " &
                                       "Where COST_CENTRE_STATUS = 1 and COMPANY_NUMBER = '" & Replace(FMACompany, "'", "''") & "'"
                mdvFMACostCentres = GetView(SQLSpecificDB(strSQL), False)
            End If
            Return mdvFMACostCentres
        End Get
    End Property
    ''' <summary>
    ''' Same lazy, cached load as the cost centres, for the company's active projects (status 1),
    ''' with the same TITLE/CODE aliases.
    ''' </summary>
    Private ReadOnly Property dvFMAProjects As DataView
        Get
            If mdvFMAProjects Is Nothing Then
                Dim strSQL As String = "Select PROJECT_TITLE TITLE, PROJECT_CODE CODE, PROJECT_STATUS STATUS " &
                                        "From FMAVIEW.PROJECT_MASTER " &
                                        "Where PROJECT_STATUS = 1 and COMPANY_NUMBER = '" & Replace(FMACompany, "'", "''") & "'"
                mdvFMAProjects = GetView(SQLSpecificDB(strSQL), False)
            End If
            Return mdvFMAProjects
        End Get
    End Property
    ''' <summary>
    ''' Splits each active asset key into parts. Characters 1–3 are the company. Characters 4–6 are
    ''' the ledger and 7–15 the asset number, joined with a dot and right-trimmed. For example, key
    ''' "001ABC123" gives Company_Number "001" and F_Code "ABC.123". The LIKE pattern keeps keys
    ''' that start with the company, and pipes are stripped from descriptions.
    ''' </summary>
    Private ReadOnly Property dvFMAFixedAssets As DataView
        Get
            If mdvFMAFixedAssets Is Nothing Then
                Dim strSQL As String = "Select SUBSTR(ASS_KEY,1,3) AS Company_Number, " &
                                    "SUBSTR(ASS_KEY,4,3) || '.' || RTRIM(SUBSTR(ASS_KEY,7,9)) AS F_Code, " &
                                    "COST_CENTRE AS Cost_Centre, " &
                                    "Replace(DESCRIPTION,'|','') AS Description, " &
                                    "STATUS AS Fixed_Asset_Status " &
                                    "From EUROBS.ESPANS " &
                                    "Where STATUS = 1 and ASS_KEY Like '" & Replace(FMACompany, "'", "''") & "%'"
                mdvFMAFixedAssets = GetView(SQLSpecificDB(strSQL), False)
            End If
            Return mdvFMAFixedAssets
        End Get
    End Property

    ''' <summary>
    ''' Lists the company's asset ledgers and exposes each cost control account as TFA_Contra.
    ''' AnalysisCodeValid uses it to check that a fixed-asset code's ledger belongs to the contra
    ''' account being booked.
    ''' </summary>
    Private ReadOnly Property dvFMAFixedAssetLedgers As DataView
        Get
            If mdvFMAFixedAssetLedgers Is Nothing Then
                Dim strSQL As String = "Select TFA_ASSET_LEDGER, TFA_DESC, " &
                                   "TFA_ASSET_COST_CONTROL_ACCOUNT AS TFA_Contra, " &
                                   "TFA_BALANCE_SHEET_DEP_ACCOUNT AS TFA_Control " &
                                   "From FMAVIEW.TFA_VIEW_ALL_CO Where TFA_CO = '" & Replace(FMACompany, "'", "''") & "'"
                mdvFMAFixedAssetLedgers = GetView(SQLSpecificDB(strSQL), False)
            End If
            Return mdvFMAFixedAssetLedgers
        End Get
    End Property

    ''' <summary>
    ''' Reads analysis codes from the key G03_DBKEY. Characters 2–4 must equal the company and
    ''' characters 5–16 become CODE. Only rows whose ACCOUNT_PLUS starts with '1' and whose
    ''' ANALYSIS_TYPE_ST starts with "A1" are kept.
    ''' </summary>
    Private ReadOnly Property dvFMAACodes As DataView
        Get
            If mdvFMAACodes Is Nothing Then
                Dim strSql As String = "SELECT ANALYSIS_CD_NAME AS TITLE ,SUBSTR(G03_DBKEY,5,12) AS CODE ,SUBSTR(ANALYSIS_TYPE_ST, 2, 1) As A_CODE_STATUS " &
                                        "From EUROBS.ESPG03D " &
                                        "Where SUBSTR(ACCOUNT_PLUS,1,1) = '1' AND SUBSTR(ANALYSIS_TYPE_ST,1,1) = 'A' AND SUBSTR(ANALYSIS_TYPE_ST, 2, 1) = '1' and SUBSTR(G03_DBKEY,2,3) = '" & Replace(FMACompany, "'", "''") & "'"
                mdvFMAACodes = GetView(SQLSpecificDB(strSql), False)
            End If
            Return mdvFMAACodes
        End Get
    End Property

    Enum AnalysisCodeType
        fmaacCostCentre
        fmaacProject
        fmaacACode
        fmaacFixedAsset
    End Enum

    ''' <summary>
    ''' Dots are removed, so "7000.10" matches the stored "700010", and only accounts with status 1
    ''' count. ToTable makes a copy, so setting RowFilter here never filters the view returned by
    ''' FMANominalNames.
    ''' </summary>
    Public Function ValidContraAccount(ContraAccount As String) As Boolean
        Using dv As DataView = FMANominalNames(False).ToTable.DefaultView
            dv.RowFilter = "Account = '" & CNullStr(ContraAccount).Replace(".", "") & "' And Status = 1"
            Return dv.Count > 0
        End Using
    End Function

    ''' <summary>
    ''' Returns False for an unknown account, and True when the account's currency is "00", whatever
    ''' the invoice currency. A two-character invoice code is compared as it is. Any other code is
    ''' looked up as a T55 symbol to get its short code. If no row is found, the short code stays ""
    ''' and matches only an account whose currency is empty.
    ''' </summary>
    Public Function ValidContraAccountCurrency(ContraAccount As String, InvoiceCurrencyCode As String) As Boolean
        Using dvAccts As DataView = FMANominalNames(False).ToTable.DefaultView
            dvAccts.RowFilter = "Account = '" & CNullStr(ContraAccount).Replace(".", "") & "'"
            If dvAccts.Count = 0 Then Return False
            If dvAccts.Item(0).Item("CURRENCY_CODE").ToString.Equals("00") Then Return True
            Dim strNominalCurrencyCode = ""
            If InvoiceCurrencyCode.Length = 2 Then
                strNominalCurrencyCode = InvoiceCurrencyCode
            Else
                Using dvCurrency As DataView = GetView("Select T55_SHORT_CODE From FMAVIEW.T55_VIEW_ALL_CO Where T55_CO = '" & Replace(FMACompany, "'", "''") & "' And T55_SYMBOL = '" & Replace(InvoiceCurrencyCode, "'", "''") & "'", False)
                    If dvCurrency.Count > 0 Then strNominalCurrencyCode = dvCurrency.Item(0).Item("T55_SHORT_CODE")
                End Using
            End If

            If dvAccts.Item(0).Item("CURRENCY_CODE").ToString.Equals(strNominalCurrencyCode) Then Return True Else Return False
        End Using
    End Function

    ''' <summary>
    ''' Returns the account's Analysis_Rule letter, or "" when no account matches after dots are
    ''' removed. That letter is the rule the AnalysisCodeAllowed and AnalysisCodeRequired functions
    ''' expect.
    ''' </summary>
    Public Function FMAAnalysisRule(Nominal As String) As String
        Using dv As DataView = FMANominalNames(False).ToTable.DefaultView
            dv.RowFilter = "ACCOUNT = '" & Nominal.Replace(".", "") & "'"
            If dv.Count > 0 Then Return dv.Item(0).Item("Analysis_Rule").ToString Else Return ""
        End Using
    End Function
    ''' <summary>
    ''' A fixed-asset code passes two checks. First, its first three characters must name a ledger
    ''' whose TFA_Contra is the account. Then the whole code must be an active asset. For example,
    ''' "ABC.123" booked to "7000.10" needs ledger "ABC" with contra "700010" and asset F_Code
    ''' "ABC.123". For the other types ContraAccount is ignored and only the code's existence is
    ''' checked.
    ''' </summary>
    Public Function AnalysisCodeValid(actCodeType As AnalysisCodeType, strAnalysisCode As String, ContraAccount As String) As Boolean

        If actCodeType = AnalysisCodeType.fmaacFixedAsset Then
            Using dv As DataView = Me.dvFMAFixedAssetLedgers.ToTable.DefaultView
                dv.RowFilter = "TFA_Contra = '" & ContraAccount.Replace(".", "") & "' and TFA_ASSET_LEDGER = '" & Microsoft.VisualBasic.Left(strAnalysisCode, 3) & "'"
                If dv.Count = 0 Then Return False
                Using dvFA As DataView = Me.dvFMAFixedAssets.ToTable.DefaultView
                    dvFA.RowFilter = "F_Code = '" & strAnalysisCode & "'"
                    Return dvFA.Count > 0
                End Using
            End Using
        End If
        Select Case actCodeType
            Case AnalysisCodeType.fmaacCostCentre
                Using dv As DataView = Me.dvFMACostCentres.ToTable.DefaultView
                    dv.RowFilter = "Code = '" & strAnalysisCode & "'"
                    Return dv.Count > 0
                End Using
            Case AnalysisCodeType.fmaacProject
                Using dv As DataView = Me.dvFMAProjects.ToTable.DefaultView
                    dv.RowFilter = "Code = '" & strAnalysisCode & "'"
                    Return dv.Count > 0
                End Using

            Case AnalysisCodeType.fmaacACode
                Using dv As DataView = Me.dvFMAACodes.ToTable.DefaultView
                    dv.RowFilter = "Code = '" & strAnalysisCode & "'"
                    Return dv.Count > 0
                End Using
        End Select
        Return False
    End Function

    ''' <summary>
    ''' Allowing accepts rule letters in either case, while AnalysisCodeRequired accepts only upper
    ''' case. So rule "b" allows a project without requiring one. Rule "3" allows both code types
    ''' but requires only a project, and "5" requires only a cost centre. With rule "E" a code is
    ''' allowed only while str2ndCode, the other code, is blank.
    ''' </summary>
    Function AnalysisCodeAllowed(actCodeType As AnalysisCodeType, strAnalysisRule As String, Optional str2ndCode As String = "") As Boolean
        If actCodeType = AnalysisCodeType.fmaacProject Then
            Select Case strAnalysisRule
                Case "P", "p", "B", "b", "3", "5"
                    Return True
                Case "E"
                    Return str2ndCode.Trim.Length = 0
                Case Else
                    Return False
            End Select
        ElseIf actCodeType = AnalysisCodeType.fmaacCostCentre Then
            Select Case strAnalysisRule
                Case "C", "c", "B", "b", "3", "5"
                    Return True
                Case "E"
                    Return str2ndCode.Trim.Length = 0
                Case Else
                    Return False
            End Select

        ElseIf actCodeType = AnalysisCodeType.fmaacFixedAsset Then
            Return strAnalysisRule.ToUpper = "F"
        ElseIf actCodeType = AnalysisCodeType.fmaacACode Then
            Return strAnalysisRule.ToUpper = "A"
        End If
    End Function

    ''' <summary>
    ''' Mirrors AnalysisCodeAllowed but is case-sensitive. For example, rule "B" requires both a
    ''' project and a cost centre, while "b" requires neither. With "E" the code is required only
    ''' when str2ndCode is blank, so exactly one of the two ends up needed.
    ''' </summary>
    Function AnalysisCodeRequired(actCodeType As AnalysisCodeType, strAnalysisRule As String, Optional str2ndCode As String = "") As Boolean
        If actCodeType = AnalysisCodeType.fmaacProject Then
            Select Case strAnalysisRule
                Case "P", "B", "3"
                    Return True
                Case "E"
                    Return str2ndCode.Trim.Length = 0
                Case Else
                    Return False
            End Select
        ElseIf actCodeType = AnalysisCodeType.fmaacCostCentre Then
            Select Case strAnalysisRule
                Case "C", "B", "5"
                    Return True
                Case "E"
                    Return str2ndCode.Trim.Length = 0
                Case Else
                    Return False
            End Select

        ElseIf actCodeType = AnalysisCodeType.fmaacFixedAsset Then
            Return strAnalysisRule = "F"
        ElseIf actCodeType = AnalysisCodeType.fmaacACode Then
            Return strAnalysisRule = "A"
        End If

    End Function

    ''' <summary>
    ''' Maps a code-type name to the enum by its prefix. "PROJECT" becomes a project and
    ''' "COST_CENTRE" a cost centre. "F_CODE" and any name starting with "ASS" become a fixed asset,
    ''' and "A_CODE" an A code. "ASS" is tested before "A_", so "ASSET" is never taken as an A code.
    ''' </summary>
    Function GetAnalysisTypeEnum(ByRef AnalysisType As String) As AnalysisCodeType
        If AnalysisType.ToUpper.StartsWith("P") Then
            Return AnalysisCodeType.fmaacProject
        ElseIf AnalysisType.ToUpper.StartsWith("C") Then
            Return AnalysisCodeType.fmaacCostCentre
        ElseIf AnalysisType.ToUpper.StartsWith("F_") Or AnalysisType.ToUpper.StartsWith("ASS") Then
            Return AnalysisCodeType.fmaacFixedAsset
        ElseIf AnalysisType.ToUpper.StartsWith("A_") Then
            Return AnalysisCodeType.fmaacACode
        End If
    End Function

    ''' <summary>
    ''' Passes this object's company to IsCombinationAllowed together with the other codes.
    ''' </summary>
    Function FMAPostingAllowed(Nominal As String, Project As String, CostCentre As String, AnalysisCode As String, SQLServer As Boolean) As Boolean
        Return IsCombinationAllowed(FMACompany, Nominal, Project, CostCentre, AnalysisCode, SQLServer)
    End Function

    ''' <summary>
    ''' With no code type, the account's whole ANALYSIS_CODE is returned. Otherwise a default is
    ''' given only when the rule/type pair fits: rule B/3/5 with type C/B/P, rule C/P/A/F equal to
    ''' the type, or rule E with type C/P. Project and cost centre share one code. For example,
    ''' "PRJ0001CC123" gives project "PRJ0001" (first 7 characters) and cost centre "CC123"
    ''' (characters 8–12).
    ''' </summary>
    Public Function ContraAccountDefaultACode(strContraAccount As String, Optional strCodeType As String = "") As String
        Using dv As DataView = FMANominalNames(False).ToTable.DefaultView
            With dv
                .RowFilter = "ACCOUNT = '" & strContraAccount.Replace(".", "") & "'"
                If .Count = 0 Then Return ""
                If strCodeType.Trim.Length = 0 Then Return .Item(0).Item("ANALYSIS_CODE")
                If Not AnalysisCodeAllowed(GetAnalysisTypeEnum(strCodeType), .Item(0).Item("ANALYSIS_TYPE")) Then Return ""
                If ("B35".Contains(.Item(0).Item("ANALYSIS_RULE").ToString.ToUpper) And "CBP".Contains(.Item(0).Item("ANALYSIS_TYPE").ToString.ToUpper)) _
                Or ("CPAF".Contains(.Item(0).Item("ANALYSIS_RULE").ToString.ToUpper) And .Item(0).Item("ANALYSIS_RULE").ToString.ToUpper.Equals(.Item(0).Item("ANALYSIS_TYPE").ToString.ToUpper)) _
                Or (.Item(0).Item("ANALYSIS_RULE").ToString.ToUpper.Equals("E") And ("CP".Contains(.Item(0).Item("ANALYSIS_TYPE").ToString.ToUpper))) Then
                    Select Case strCodeType.ToUpper
                        Case "PROJECT"
                            If "BP".Contains(.Item(0).Item("ANALYSIS_TYPE").ToString.ToUpper) Then
                                Return .Item(0).Item("Analysis_Code").ToString.Substring(0, 7)
                            End If
                        Case "COST_CENTRE"
                            If "CB".Contains(.Item(0).Item("ANALYSIS_TYPE").ToString.ToUpper) Then
                                Return .Item(0).Item("Analysis_Code").ToString.Substring(7, 5)
                            End If
                        Case "F_CODE"
                            If .Item(0).Item("ANALYSIS_TYPE").ToString.ToUpper.Equals("F") Then
                                Return .Item(0).Item("Analysis_Code").ToString
                            End If
                        Case "A_CODE"
                            If .Item(0).Item("ANALYSIS_TYPE").ToString.ToUpper.Equals("A") Then
                                Return .Item(0).Item("Analysis_Code").ToString
                            End If
                    End Select
                End If
            End With
        End Using
        Return ""
    End Function

    ''' <summary>
    ''' A code counts as fixed only when the account's ANALYSIS_TYPE is non-blank and upper case, so
    ''' a lower-case type means not fixed. With no code type any such account is True. Type "B"
    ''' fixes both project and cost centre. Otherwise the first letter of the code type must equal
    ''' the type, for example "COST_CENTRE" against "C".
    ''' </summary>
    Public Function ContraAccountIsACodeFixed(strContraAccount As String, Optional strCodeType As String = "") As Boolean
        Using dv As DataView = FMANominalNames(False).ToTable.DefaultView
            With dv
                .RowFilter = "Account = '" & strContraAccount.Replace(".", "") & "'"
                If .Count = 0 Then Return False
                If .Item(0).Item("ANALYSIS_TYPE").ToString.Trim.Length = 0 Then Return False
                If .Item(0).Item("ANALYSIS_TYPE").ToString.Equals(.Item(0).Item("ANALYSIS_TYPE").ToString.ToUpper) Then
                    If strCodeType.Length = 0 Then Return True
                    If .Item(0).Item("ANALYSIS_TYPE").ToString.Equals("B") Then
                        If "PC".Contains(strCodeType.Substring(0, 1).ToUpper) Then Return True
                    Else
                        If .Item(0).Item("ANALYSIS_TYPE").ToString.ToUpper.Equals(strCodeType.Substring(0, 1).ToUpper) Then Return True
                    End If
                End If
            End With
        End Using
        Return False
    End Function

    Function ValidContraWithVoucherType(strContraAccount As String, strVoucherGroup As String) As Boolean
        Dim boolIDTransaction As Boolean = False

        If InStr(1, ";ID;CC;", ";" & GetVoucherType(strVoucherGroup), CompareMethod.Text) > 0 Then
            boolIDTransaction = True
        End If

        Using dv As DataView = FMANominalNames(False).ToTable.DefaultView
            With dv
                .RowFilter = "ACCOUNT = '" & strContraAccount.Replace(".", "") & "'"
                If .Count = 0 Then Return False

                If .Item(0).Item("ACCOUNT_CLASS").ToString.Equals("E") And boolIDTransaction Then Return False
                If .Item(0).Item("ACCOUNT_CLASS").ToString.Equals("I") And Not boolIDTransaction Then Return False
            End With
        End Using

        Return True
    End Function

End Class
