Namespace My.Resources

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "15.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Partial Public Class MasterLanguage

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Sub New()
            MyBase.New()
        End Sub

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Public Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("LanriTra.MasterLanguage", GetType(MasterLanguage).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Public Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Public Shared ReadOnly Property cmdAbort() As String
            Get
                Return ResourceManager.GetString("cmdAbort", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdAdd() As String
            Get
                Return ResourceManager.GetString("cmdAdd", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdAddAccount() As String
            Get
                Return ResourceManager.GetString("cmdAddAccount", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdAmend() As String
            Get
                Return ResourceManager.GetString("cmdAmend", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdBack() As String
            Get
                Return ResourceManager.GetString("cmdBack", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdBackAlt() As String
            Get
                Return ResourceManager.GetString("cmdBackAlt", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdBackWSO() As String
            Get
                Return ResourceManager.GetString("cmdBackWSO", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdBrowse() As String
            Get
                Return ResourceManager.GetString("cmdBrowse", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdCancel() As String
            Get
                Return ResourceManager.GetString("cmdCancel", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdCancelWSO() As String
            Get
                Return ResourceManager.GetString("cmdCancelWSO", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdchkCreditors() As String
            Get
                Return ResourceManager.GetString("cmdchkCreditors", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdchkDebtors() As String
            Get
                Return ResourceManager.GetString("cmdchkDebtors", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdClearGrid() As String
            Get
                Return ResourceManager.GetString("cmdClearGrid", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdClose() As String
            Get
                Return ResourceManager.GetString("cmdClose", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdCloseWSO() As String
            Get
                Return ResourceManager.GetString("cmdCloseWSO", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdCopy() As String
            Get
                Return ResourceManager.GetString("cmdCopy", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdCopyFrom() As String
            Get
                Return ResourceManager.GetString("cmdCopyFrom", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdCreate() As String
            Get
                Return ResourceManager.GetString("cmdCreate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdCreateDocuments() As String
            Get
                Return ResourceManager.GetString("cmdCreateDocuments", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdCreateNewInvoice() As String
            Get
                Return ResourceManager.GetString("cmdCreateNewInvoice", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdDelete() As String
            Get
                Return ResourceManager.GetString("cmdDelete", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdDeleteTemplate() As String
            Get
                Return ResourceManager.GetString("cmdDeleteTemplate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdEdit() As String
            Get
                Return ResourceManager.GetString("cmdEdit", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdEditTemplate() As String
            Get
                Return ResourceManager.GetString("cmdEditTemplate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdEndPreview() As String
            Get
                Return ResourceManager.GetString("cmdEndPreview", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdEscape() As String
            Get
                Return ResourceManager.GetString("cmdEscape", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdExcel() As String
            Get
                Return ResourceManager.GetString("cmdExcel", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdExclude() As String
            Get
                Return ResourceManager.GetString("cmdExclude", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdExport() As String
            Get
                Return ResourceManager.GetString("cmdExport", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdExportList() As String
            Get
                Return ResourceManager.GetString("cmdExportList", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdFinish() As String
            Get
                Return ResourceManager.GetString("cmdFinish", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdFinishAlt() As String
            Get
                Return ResourceManager.GetString("cmdFinishAlt", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdHelp() As String
            Get
                Return ResourceManager.GetString("cmdHelp", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdImport() As String
            Get
                Return ResourceManager.GetString("cmdImport", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdInclude() As String
            Get
                Return ResourceManager.GetString("cmdInclude", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdlblAssetLedger() As String
            Get
                Return ResourceManager.GetString("cmdlblAssetLedger", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdlblFor() As String
            Get
                Return ResourceManager.GetString("cmdlblFor", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdlblName() As String
            Get
                Return ResourceManager.GetString("cmdlblName", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdlblNameAndAddress() As String
            Get
                Return ResourceManager.GetString("cmdlblNameAndAddress", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdlblNominalLedger() As String
            Get
                Return ResourceManager.GetString("cmdlblNominalLedger", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdlblPostcode() As String
            Get
                Return ResourceManager.GetString("cmdlblPostcode", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdlblSearch() As String
            Get
                Return ResourceManager.GetString("cmdlblSearch", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdlblSearchFor() As String
            Get
                Return ResourceManager.GetString("cmdlblSearchFor", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdlblStatus() As String
            Get
                Return ResourceManager.GetString("cmdlblStatus", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdlblSubledger() As String
            Get
                Return ResourceManager.GetString("cmdlblSubledger", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdlblTelephone() As String
            Get
                Return ResourceManager.GetString("cmdlblTelephone", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdlblVATNo() As String
            Get
                Return ResourceManager.GetString("cmdlblVATNo", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdNewAccount() As String
            Get
                Return ResourceManager.GetString("cmdNewAccount", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdNewCode() As String
            Get
                Return ResourceManager.GetString("cmdNewCode", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdNewSearch() As String
            Get
                Return ResourceManager.GetString("cmdNewSearch", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdNewTemplate() As String
            Get
                Return ResourceManager.GetString("cmdNewTemplate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdNext() As String
            Get
                Return ResourceManager.GetString("cmdNext", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdNextAlt() As String
            Get
                Return ResourceManager.GetString("cmdNextAlt", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdNextWSO() As String
            Get
                Return ResourceManager.GetString("cmdNextWSO", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdOK() As String
            Get
                Return ResourceManager.GetString("cmdOK", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdOpenProfile() As String
            Get
                Return ResourceManager.GetString("cmdOpenProfile", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdOpenWorkbook() As String
            Get
                Return ResourceManager.GetString("cmdOpenWorkbook", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdPreview() As String
            Get
                Return ResourceManager.GetString("cmdPreview", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdPreviewTemplate() As String
            Get
                Return ResourceManager.GetString("cmdPreviewTemplate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdPrint() As String
            Get
                Return ResourceManager.GetString("cmdPrint", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdRemoveAccount() As String
            Get
                Return ResourceManager.GetString("cmdRemoveAccount", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdSave() As String
            Get
                Return ResourceManager.GetString("cmdSave", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdSaveAsPDF() As String
            Get
                Return ResourceManager.GetString("cmdSaveAsPDF", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdSaveData() As String
            Get
                Return ResourceManager.GetString("cmdSaveData", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdSaveProfile() As String
            Get
                Return ResourceManager.GetString("cmdSaveProfile", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdSearchZENVIVIA() As String
            Get
                Return ResourceManager.GetString("cmdSearchZENVIVIA", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdSearchNew() As String
            Get
                Return ResourceManager.GetString("cmdSearchNew", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdSearchNow() As String
            Get
                Return ResourceManager.GetString("cmdSearchNow", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdSearchStop() As String
            Get
                Return ResourceManager.GetString("cmdSearchStop", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdSelectItems() As String
            Get
                Return ResourceManager.GetString("cmdSelectItems", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdSend() As String
            Get
                Return ResourceManager.GetString("cmdSend", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdShowAll() As String
            Get
                Return ResourceManager.GetString("cmdShowAll", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdShowSelected() As String
            Get
                Return ResourceManager.GetString("cmdShowSelected", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdSplit() As String
            Get
                Return ResourceManager.GetString("cmdSplit", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdTxt() As String
            Get
                Return ResourceManager.GetString("cmdTxt", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdUpdateBalances() As String
            Get
                Return ResourceManager.GetString("cmdUpdateBalances", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cmdUseThisTemplate() As String
            Get
                Return ResourceManager.GetString("cmdUseThisTemplate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FAAdditions() As String
            Get
                Return ResourceManager.GetString("FAAdditions", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FAAdditionsImport() As String
            Get
                Return ResourceManager.GetString("FAAdditionsImport", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FAAmended() As String
            Get
                Return ResourceManager.GetString("FAAmended", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FAAmendmentsImport() As String
            Get
                Return ResourceManager.GetString("FAAmendmentsImport", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FAAssets() As String
            Get
                Return ResourceManager.GetString("FAAssets", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FAAutoNumbering() As String
            Get
                Return ResourceManager.GetString("FAAutoNumbering", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FAAvailData() As String
            Get
                Return ResourceManager.GetString("FAAvailData", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FABlankWhenZero() As String
            Get
                Return ResourceManager.GetString("FABlankWhenZero", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FACapLeft() As String
            Get
                Return ResourceManager.GetString("FACapLeft", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FACreateTemplate() As String
            Get
                Return ResourceManager.GetString("FACreateTemplate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FACreateTemplateImportWorksheet() As String
            Get
                Return ResourceManager.GetString("FACreateTemplateImportWorksheet", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FADuplicateNumber() As String
            Get
                Return ResourceManager.GetString("FADuplicateNumber", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FAEarlierThanStart() As String
            Get
                Return ResourceManager.GetString("FAEarlierThanStart", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FAFailed() As String
            Get
                Return ResourceManager.GetString("FAFailed", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FAFieldLabel() As String
            Get
                Return ResourceManager.GetString("FAFieldLabel", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FAFormCap() As String
            Get
                Return ResourceManager.GetString("FAFormCap", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FAFormCapEnq() As String
            Get
                Return ResourceManager.GetString("FAFormCapEnq", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FAIdenticalColumns() As String
            Get
                Return ResourceManager.GetString("FAIdenticalColumns", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FALifeRequired() As String
            Get
                Return ResourceManager.GetString("FALifeRequired", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FALimit100() As String
            Get
                Return ResourceManager.GetString("FALimit100", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FAListFormCap() As String
            Get
                Return ResourceManager.GetString("FAListFormCap", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FAListFormCapEnq() As String
            Get
                Return ResourceManager.GetString("FAListFormCapEnq", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FASelectColumns() As String
            Get
                Return ResourceManager.GetString("FASelectColumns", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FAStatusFilter() As String
            Get
                Return ResourceManager.GetString("FAStatusFilter", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FASupressLeasdingZeros() As String
            Get
                Return ResourceManager.GetString("FASupressLeasdingZeros", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FAWorksheetColumns() As String
            Get
                Return ResourceManager.GetString("FAWorksheetColumns", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FAWorksheetCompany() As String
            Get
                Return ResourceManager.GetString("FAWorksheetCompany", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FAWorksheetLedger() As String
            Get
                Return ResourceManager.GetString("FAWorksheetLedger", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FAWorksheetLedgers() As String
            Get
                Return ResourceManager.GetString("FAWorksheetLedgers", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1001() As String
            Get
                Return ResourceManager.GetString("Id1001", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1002() As String
            Get
                Return ResourceManager.GetString("Id1002", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1003() As String
            Get
                Return ResourceManager.GetString("Id1003", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1004() As String
            Get
                Return ResourceManager.GetString("Id1004", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1005() As String
            Get
                Return ResourceManager.GetString("Id1005", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1006() As String
            Get
                Return ResourceManager.GetString("Id1006", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1007() As String
            Get
                Return ResourceManager.GetString("Id1007", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1008() As String
            Get
                Return ResourceManager.GetString("Id1008", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1009() As String
            Get
                Return ResourceManager.GetString("Id1009", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id101() As String
            Get
                Return ResourceManager.GetString("Id101", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1010() As String
            Get
                Return ResourceManager.GetString("Id1010", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1011() As String
            Get
                Return ResourceManager.GetString("Id1011", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1012() As String
            Get
                Return ResourceManager.GetString("Id1012", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1013() As String
            Get
                Return ResourceManager.GetString("Id1013", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1014() As String
            Get
                Return ResourceManager.GetString("Id1014", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1015() As String
            Get
                Return ResourceManager.GetString("Id1015", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1016() As String
            Get
                Return ResourceManager.GetString("Id1016", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1017() As String
            Get
                Return ResourceManager.GetString("Id1017", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1018() As String
            Get
                Return ResourceManager.GetString("Id1018", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1019() As String
            Get
                Return ResourceManager.GetString("Id1019", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id102() As String
            Get
                Return ResourceManager.GetString("Id102", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1020() As String
            Get
                Return ResourceManager.GetString("Id1020", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1021() As String
            Get
                Return ResourceManager.GetString("Id1021", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1022() As String
            Get
                Return ResourceManager.GetString("Id1022", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1023() As String
            Get
                Return ResourceManager.GetString("Id1023", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1024() As String
            Get
                Return ResourceManager.GetString("Id1024", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1025() As String
            Get
                Return ResourceManager.GetString("Id1025", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1026() As String
            Get
                Return ResourceManager.GetString("Id1026", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1027() As String
            Get
                Return ResourceManager.GetString("Id1027", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1028() As String
            Get
                Return ResourceManager.GetString("Id1028", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1029() As String
            Get
                Return ResourceManager.GetString("Id1029", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id103() As String
            Get
                Return ResourceManager.GetString("Id103", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1030() As String
            Get
                Return ResourceManager.GetString("Id1030", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1031() As String
            Get
                Return ResourceManager.GetString("Id1031", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1032() As String
            Get
                Return ResourceManager.GetString("Id1032", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1033() As String
            Get
                Return ResourceManager.GetString("Id1033", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1034() As String
            Get
                Return ResourceManager.GetString("Id1034", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1035() As String
            Get
                Return ResourceManager.GetString("Id1035", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1036() As String
            Get
                Return ResourceManager.GetString("Id1036", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1037() As String
            Get
                Return ResourceManager.GetString("Id1037", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1038() As String
            Get
                Return ResourceManager.GetString("Id1038", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1039() As String
            Get
                Return ResourceManager.GetString("Id1039", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id104() As String
            Get
                Return ResourceManager.GetString("Id104", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1040() As String
            Get
                Return ResourceManager.GetString("Id1040", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1041() As String
            Get
                Return ResourceManager.GetString("Id1041", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1042() As String
            Get
                Return ResourceManager.GetString("Id1042", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1043() As String
            Get
                Return ResourceManager.GetString("Id1043", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1044() As String
            Get
                Return ResourceManager.GetString("Id1044", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1045() As String
            Get
                Return ResourceManager.GetString("Id1045", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1046() As String
            Get
                Return ResourceManager.GetString("Id1046", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1047() As String
            Get
                Return ResourceManager.GetString("Id1047", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1048() As String
            Get
                Return ResourceManager.GetString("Id1048", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1049() As String
            Get
                Return ResourceManager.GetString("Id1049", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id105() As String
            Get
                Return ResourceManager.GetString("Id105", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1050() As String
            Get
                Return ResourceManager.GetString("Id1050", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1051() As String
            Get
                Return ResourceManager.GetString("Id1051", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1052() As String
            Get
                Return ResourceManager.GetString("Id1052", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1053() As String
            Get
                Return ResourceManager.GetString("Id1053", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1054() As String
            Get
                Return ResourceManager.GetString("Id1054", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1055() As String
            Get
                Return ResourceManager.GetString("Id1055", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1056() As String
            Get
                Return ResourceManager.GetString("Id1056", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1057() As String
            Get
                Return ResourceManager.GetString("Id1057", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1058() As String
            Get
                Return ResourceManager.GetString("Id1058", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id106() As String
            Get
                Return ResourceManager.GetString("Id106", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1060() As String
            Get
                Return ResourceManager.GetString("Id1060", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1061() As String
            Get
                Return ResourceManager.GetString("Id1061", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1062() As String
            Get
                Return ResourceManager.GetString("Id1062", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1063() As String
            Get
                Return ResourceManager.GetString("Id1063", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1064() As String
            Get
                Return ResourceManager.GetString("Id1064", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1066() As String
            Get
                Return ResourceManager.GetString("Id1066", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1067() As String
            Get
                Return ResourceManager.GetString("Id1067", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1068() As String
            Get
                Return ResourceManager.GetString("Id1068", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1069() As String
            Get
                Return ResourceManager.GetString("Id1069", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id107() As String
            Get
                Return ResourceManager.GetString("Id107", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1071() As String
            Get
                Return ResourceManager.GetString("Id1071", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1072() As String
            Get
                Return ResourceManager.GetString("Id1072", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1073() As String
            Get
                Return ResourceManager.GetString("Id1073", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1074() As String
            Get
                Return ResourceManager.GetString("Id1074", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1075() As String
            Get
                Return ResourceManager.GetString("Id1075", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1077() As String
            Get
                Return ResourceManager.GetString("Id1077", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1078() As String
            Get
                Return ResourceManager.GetString("Id1078", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1079() As String
            Get
                Return ResourceManager.GetString("Id1079", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1080() As String
            Get
                Return ResourceManager.GetString("Id1080", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1081() As String
            Get
                Return ResourceManager.GetString("Id1081", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1082() As String
            Get
                Return ResourceManager.GetString("Id1082", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1083() As String
            Get
                Return ResourceManager.GetString("Id1083", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1084() As String
            Get
                Return ResourceManager.GetString("Id1084", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1085() As String
            Get
                Return ResourceManager.GetString("Id1085", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1086() As String
            Get
                Return ResourceManager.GetString("Id1086", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1087() As String
            Get
                Return ResourceManager.GetString("Id1087", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1088() As String
            Get
                Return ResourceManager.GetString("Id1088", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1089() As String
            Get
                Return ResourceManager.GetString("Id1089", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id109() As String
            Get
                Return ResourceManager.GetString("Id109", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1090() As String
            Get
                Return ResourceManager.GetString("Id1090", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1091() As String
            Get
                Return ResourceManager.GetString("Id1091", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1092() As String
            Get
                Return ResourceManager.GetString("Id1092", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1093() As String
            Get
                Return ResourceManager.GetString("Id1093", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1094() As String
            Get
                Return ResourceManager.GetString("Id1094", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1095() As String
            Get
                Return ResourceManager.GetString("Id1095", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1096() As String
            Get
                Return ResourceManager.GetString("Id1096", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1097() As String
            Get
                Return ResourceManager.GetString("Id1097", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1098() As String
            Get
                Return ResourceManager.GetString("Id1098", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1099() As String
            Get
                Return ResourceManager.GetString("Id1099", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1100() As String
            Get
                Return ResourceManager.GetString("Id1100", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1101() As String
            Get
                Return ResourceManager.GetString("Id1101", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1102() As String
            Get
                Return ResourceManager.GetString("Id1102", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1103() As String
            Get
                Return ResourceManager.GetString("Id1103", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1106() As String
            Get
                Return ResourceManager.GetString("Id1106", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1107() As String
            Get
                Return ResourceManager.GetString("Id1107", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1108() As String
            Get
                Return ResourceManager.GetString("Id1108", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1109() As String
            Get
                Return ResourceManager.GetString("Id1109", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1111() As String
            Get
                Return ResourceManager.GetString("Id1111", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1112() As String
            Get
                Return ResourceManager.GetString("Id1112", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1113() As String
            Get
                Return ResourceManager.GetString("Id1113", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1114() As String
            Get
                Return ResourceManager.GetString("Id1114", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1115() As String
            Get
                Return ResourceManager.GetString("Id1115", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1116() As String
            Get
                Return ResourceManager.GetString("Id1116", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1117() As String
            Get
                Return ResourceManager.GetString("Id1117", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1118() As String
            Get
                Return ResourceManager.GetString("Id1118", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1119() As String
            Get
                Return ResourceManager.GetString("Id1119", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1120() As String
            Get
                Return ResourceManager.GetString("Id1120", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1121() As String
            Get
                Return ResourceManager.GetString("Id1121", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1122() As String
            Get
                Return ResourceManager.GetString("Id1122", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1123() As String
            Get
                Return ResourceManager.GetString("Id1123", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1124() As String
            Get
                Return ResourceManager.GetString("Id1124", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1125() As String
            Get
                Return ResourceManager.GetString("Id1125", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1144() As String
            Get
                Return ResourceManager.GetString("Id1144", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1148() As String
            Get
                Return ResourceManager.GetString("Id1148", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1149() As String
            Get
                Return ResourceManager.GetString("Id1149", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1150() As String
            Get
                Return ResourceManager.GetString("Id1150", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1151() As String
            Get
                Return ResourceManager.GetString("Id1151", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1158() As String
            Get
                Return ResourceManager.GetString("Id1158", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1159() As String
            Get
                Return ResourceManager.GetString("Id1159", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1160() As String
            Get
                Return ResourceManager.GetString("Id1160", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1162() As String
            Get
                Return ResourceManager.GetString("Id1162", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1163() As String
            Get
                Return ResourceManager.GetString("Id1163", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1164() As String
            Get
                Return ResourceManager.GetString("Id1164", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1167() As String
            Get
                Return ResourceManager.GetString("Id1167", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1168() As String
            Get
                Return ResourceManager.GetString("Id1168", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1169() As String
            Get
                Return ResourceManager.GetString("Id1169", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1170() As String
            Get
                Return ResourceManager.GetString("Id1170", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1171() As String
            Get
                Return ResourceManager.GetString("Id1171", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1172() As String
            Get
                Return ResourceManager.GetString("Id1172", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1173() As String
            Get
                Return ResourceManager.GetString("Id1173", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1174() As String
            Get
                Return ResourceManager.GetString("Id1174", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1175() As String
            Get
                Return ResourceManager.GetString("Id1175", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1176() As String
            Get
                Return ResourceManager.GetString("Id1176", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1177() As String
            Get
                Return ResourceManager.GetString("Id1177", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1178() As String
            Get
                Return ResourceManager.GetString("Id1178", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1179() As String
            Get
                Return ResourceManager.GetString("Id1179", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1180() As String
            Get
                Return ResourceManager.GetString("Id1180", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
