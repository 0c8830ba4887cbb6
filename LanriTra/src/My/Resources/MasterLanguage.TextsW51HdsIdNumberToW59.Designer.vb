Namespace My.Resources
    
    Partial Public Class MasterLanguage
        
        Public Shared ReadOnly Property W51_HDS_ID_NUMBER_SCR2() As String
            Get
                Return ResourceManager.GetString("W51-HDS-ID-NUMBER-SCR2", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_HDS_INS_LIMIT() As String
            Get
                Return ResourceManager.GetString("W51-HDS-INS-LIMIT", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_HDS_INV_CONTRA() As String
            Get
                Return ResourceManager.GetString("W51-HDS-INV-CONTRA", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_HDS_LANGUAGE() As String
            Get
                Return ResourceManager.GetString("W51-HDS-LANGUAGE", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_HDS_LEDGER() As String
            Get
                Return ResourceManager.GetString("W51-HDS-LEDGER", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_HDS_MASTER_ACC() As String
            Get
                Return ResourceManager.GetString("W51-HDS-MASTER-ACC", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_HDS_NAME() As String
            Get
                Return ResourceManager.GetString("W51-HDS-NAME", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_HDS_NOM_NAME() As String
            Get
                Return ResourceManager.GetString("W51-HDS-NOM-NAME", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_HDS_PAYMT_ACC() As String
            Get
                Return ResourceManager.GetString("W51-HDS-PAYMT-ACC", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_HDS_PAYMT_COND() As String
            Get
                Return ResourceManager.GetString("W51-HDS-PAYMT-COND", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_HDS_PAYMT_METHOD() As String
            Get
                Return ResourceManager.GetString("W51-HDS-PAYMT-METHOD", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_HDS_PAYMT_TERMS() As String
            Get
                Return ResourceManager.GetString("W51-HDS-PAYMT-TERMS", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_HDS_PL_REP_CODE() As String
            Get
                Return ResourceManager.GetString("W51-HDS-PL-REP-CODE", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_HDS_POSTCODE() As String
            Get
                Return ResourceManager.GetString("W51-HDS-POSTCODE", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_HDS_REF() As String
            Get
                Return ResourceManager.GetString("W51-HDS-REF", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_HDS_RELATED_ACC() As String
            Get
                Return ResourceManager.GetString("W51-HDS-RELATED-ACC", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_HDS_RELATED_ACC_1() As String
            Get
                Return ResourceManager.GetString("W51-HDS-RELATED-ACC-1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_HDS_RELATED_ACC_2() As String
            Get
                Return ResourceManager.GetString("W51-HDS-RELATED-ACC-2", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_HDS_REM_TYPE() As String
            Get
                Return ResourceManager.GetString("W51-HDS-REM-TYPE", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_HDS_REP_CODE() As String
            Get
                Return ResourceManager.GetString("W51-HDS-REP-CODE", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_HDS_SEL_A() As String
            Get
                Return ResourceManager.GetString("W51-HDS-SEL-A", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_HDS_SEL_B() As String
            Get
                Return ResourceManager.GetString("W51-HDS-SEL-B", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_HDS_STATUS() As String
            Get
                Return ResourceManager.GetString("W51-HDS-STATUS", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_HDS_STATUS2() As String
            Get
                Return ResourceManager.GetString("W51-HDS-STATUS2", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_HDS_STATUS3() As String
            Get
                Return ResourceManager.GetString("W51-HDS-STATUS3", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_HDS_STD_COST_CENTRE() As String
            Get
                Return ResourceManager.GetString("W51-HDS-STD-COST-CENTRE", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_HDS_TELEPHONE() As String
            Get
                Return ResourceManager.GetString("W51-HDS-TELEPHONE", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_HDS_VAT() As String
            Get
                Return ResourceManager.GetString("W51-HDS-VAT", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_HDS_VAT_COUNTRY() As String
            Get
                Return ResourceManager.GetString("W51-HDS-VAT-COUNTRY", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_HDS_VAT_LN_NO() As String
            Get
                Return ResourceManager.GetString("W51-HDS-VAT-LN-NO", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_HDS_VAT_TYPE() As String
            Get
                Return ResourceManager.GetString("W51-HDS-VAT-TYPE", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_HDS_YR_END_EX() As String
            Get
                Return ResourceManager.GetString("W51-HDS-YR-END-EX", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_HIS_ERR() As String
            Get
                Return ResourceManager.GetString("W51-HIS-ERR", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_INVALID_BANK_DATA() As String
            Get
                Return ResourceManager.GetString("W51-INVALID-BANK-DATA", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_INVALID_TAX_TYPE() As String
            Get
                Return ResourceManager.GetString("W51-INVALID-TAX-TYPE", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_K_HEAD7A() As String
            Get
                Return ResourceManager.GetString("W51-K-HEAD7A", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_K_HEAD9() As String
            Get
                Return ResourceManager.GetString("W51-K-HEAD9", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_K1_ANALH() As String
            Get
                Return ResourceManager.GetString("W51-K1-ANALH", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_K1_DESCLIT() As String
            Get
                Return ResourceManager.GetString("W51-K1-DESCLIT", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_K1_HEAD1() As String
            Get
                Return ResourceManager.GetString("W51-K1-HEAD1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_K1_HEAD6_ACCT() As String
            Get
                Return ResourceManager.GetString("W51-K1-HEAD6-ACCT", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_K1_HEAD6_ACODE() As String
            Get
                Return ResourceManager.GetString("W51-K1-HEAD6-ACODE", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_K1_HEAD6_ALLOC() As String
            Get
                Return ResourceManager.GetString("W51-K1-HEAD6-ALLOC", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_K1_HEAD6_ANAL() As String
            Get
                Return ResourceManager.GetString("W51-K1-HEAD6-ANAL", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_K1_HEAD6_COST() As String
            Get
                Return ResourceManager.GetString("W51-K1-HEAD6-COST", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_K1_HEAD6_PROJ() As String
            Get
                Return ResourceManager.GetString("W51-K1-HEAD6-PROJ", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_K1_HEAD6_TOTAL() As String
            Get
                Return ResourceManager.GetString("W51-K1-HEAD6-TOTAL", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_K1_HEAD7() As String
            Get
                Return ResourceManager.GetString("W51-K1-HEAD7", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_K1_KOSTH() As String
            Get
                Return ResourceManager.GetString("W51-K1-KOSTH", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_K1_MESS_1() As String
            Get
                Return ResourceManager.GetString("W51-K1-MESS-1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_K1_MESS_5() As String
            Get
                Return ResourceManager.GetString("W51-K1-MESS-5", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_K1_MESS_6() As String
            Get
                Return ResourceManager.GetString("W51-K1-MESS-6", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_K1_PROJH() As String
            Get
                Return ResourceManager.GetString("W51-K1-PROJH", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_K1_TITLE() As String
            Get
                Return ResourceManager.GetString("W51-K1-TITLE", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_KOSTLIT_A() As String
            Get
                Return ResourceManager.GetString("W51-KOSTLIT-A", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_KOSTLIT_C() As String
            Get
                Return ResourceManager.GetString("W51-KOSTLIT-C", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_KOSTLIT_P() As String
            Get
                Return ResourceManager.GetString("W51-KOSTLIT-P", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_LEDGER_REQUIRED() As String
            Get
                Return ResourceManager.GetString("W51-LEDGER-REQUIRED", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_LINK_BCU_LIT() As String
            Get
                Return ResourceManager.GetString("W51-LINK-BCU-LIT", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_LINK_BMU_LIT() As String
            Get
                Return ResourceManager.GetString("W51-LINK-BMU-LIT", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_LINKS_FOUND() As String
            Get
                Return ResourceManager.GetString("W51-LINKS-FOUND", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_LOESCH() As String
            Get
                Return ResourceManager.GetString("W51-LOESCH", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_M_HEAD7A() As String
            Get
                Return ResourceManager.GetString("W51-M-HEAD7A", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_M_HEAD9() As String
            Get
                Return ResourceManager.GetString("W51-M-HEAD9", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_MESS_DUP_ACC() As String
            Get
                Return ResourceManager.GetString("W51-MESS-DUP-ACC", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_MORE() As String
            Get
                Return ResourceManager.GetString("W51-MORE", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_MPH_ERR() As String
            Get
                Return ResourceManager.GetString("W51-MPH-ERR", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_NO() As String
            Get
                Return ResourceManager.GetString("W51-NO", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_NO_A_REQT() As String
            Get
                Return ResourceManager.GetString("W51-NO-A-REQT", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_NO_ACC_ACCESS() As String
            Get
                Return ResourceManager.GetString("W51-NO-ACC-ACCESS", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_NO_CC_REQT() As String
            Get
                Return ResourceManager.GetString("W51-NO-CC-REQT", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_NO_CC_RESTRICT() As String
            Get
                Return ResourceManager.GetString("W51-NO-CC-RESTRICT", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_NO_N_RESTRICT() As String
            Get
                Return ResourceManager.GetString("W51-NO-N-RESTRICT", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_NO_NOMINAL() As String
            Get
                Return ResourceManager.GetString("W51-NO-NOMINAL", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_NO_P_REQT() As String
            Get
                Return ResourceManager.GetString("W51-NO-P-REQT", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_NO_P_RESTRICT() As String
            Get
                Return ResourceManager.GetString("W51-NO-P-RESTRICT", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_NO_ROOM_MESS() As String
            Get
                Return ResourceManager.GetString("W51-NO-ROOM-MESS", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_NOM_ERR() As String
            Get
                Return ResourceManager.GetString("W51-NOM-ERR", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_NOMA() As String
            Get
                Return ResourceManager.GetString("W51-NOMA", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_NOME() As String
            Get
                Return ResourceManager.GetString("W51-NOME", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_NONE() As String
            Get
                Return ResourceManager.GetString("W51-NONE", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_NORMAL_STATUS() As String
            Get
                Return ResourceManager.GetString("W51-NORMAL-STATUS", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_NOT_ALLOWED() As String
            Get
                Return ResourceManager.GetString("W51-NOT-ALLOWED", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_NOT_DELETED() As String
            Get
                Return ResourceManager.GetString("W51-NOT-DELETED", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_OP_ERR() As String
            Get
                Return ResourceManager.GetString("W51-OP-ERR", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_OTHERS() As String
            Get
                Return ResourceManager.GetString("W51-OTHERS", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_PR_CLOSED() As String
            Get
                Return ResourceManager.GetString("W51-PR-CLOSED", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_PR_INACTIVE() As String
            Get
                Return ResourceManager.GetString("W51-PR-INACTIVE", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_REALLOC_ALL_FOUND() As String
            Get
                Return ResourceManager.GetString("W51-REALLOC-ALL-FOUND", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_REALLOC_FOUND() As String
            Get
                Return ResourceManager.GetString("W51-REALLOC-FOUND", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_RULE_2() As String
            Get
                Return ResourceManager.GetString("W51-RULE-2", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_STATUS_LIT() As String
            Get
                Return ResourceManager.GetString("W51-STATUS-LIT", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_STATUS_NOT_2() As String
            Get
                Return ResourceManager.GetString("W51-STATUS-NOT-2", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_T95_ACCNO_ALLOC_ERR() As String
            Get
                Return ResourceManager.GetString("W51-T95-ACCNO-ALLOC-ERR", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_T95_CD_ERR() As String
            Get
                Return ResourceManager.GetString("W51-T95-CD-ERR", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_TOT_SEND() As String
            Get
                Return ResourceManager.GetString("W51-TOT-SEND", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_TOTAL() As String
            Get
                Return ResourceManager.GetString("W51-TOTAL", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_TYPE_HELP_A() As String
            Get
                Return ResourceManager.GetString("W51-TYPE-HELP-A", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_TYPE_HELP_C() As String
            Get
                Return ResourceManager.GetString("W51-TYPE-HELP-C", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_TYPE_HELP_P() As String
            Get
                Return ResourceManager.GetString("W51-TYPE-HELP-P", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_UPDATE_ERR_G() As String
            Get
                Return ResourceManager.GetString("W51-UPDATE-ERR-G", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_UPDATE_ERR_MASAS() As String
            Get
                Return ResourceManager.GetString("W51-UPDATE-ERR-MASAS", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W51_VAT_RANGE_ERROR() As String
            Get
                Return ResourceManager.GetString("W51-VAT-RANGE-ERROR", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W53_ACCOUNTS() As String
            Get
                Return ResourceManager.GetString("W53-ACCOUNTS", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W53_ALL() As String
            Get
                Return ResourceManager.GetString("W53-ALL", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W53_ALREADY_ASSIGNED() As String
            Get
                Return ResourceManager.GetString("W53-ALREADY-ASSIGNED", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W53_AMEND() As String
            Get
                Return ResourceManager.GetString("W53-AMEND", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W53_AMENDED() As String
            Get
                Return ResourceManager.GetString("W53-AMENDED", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W53_ANY_VALID_CURR() As String
            Get
                Return ResourceManager.GetString("W53-ANY-VALID-CURR", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W53_BANK_NOTE() As String
            Get
                Return ResourceManager.GetString("W53-BANK-NOTE", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W53_BUDGET_NOTE() As String
            Get
                Return ResourceManager.GetString("W53-BUDGET-NOTE", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W53_CC_TYPE() As String
            Get
                Return ResourceManager.GetString("W53-CC-TYPE", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W53_CC_TYPE_HD() As String
            Get
                Return ResourceManager.GetString("W53-CC-TYPE-HD", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W53_CCENTRE() As String
            Get
                Return ResourceManager.GetString("W53-CCENTRE", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W53_CCENTRE_2() As String
            Get
                Return ResourceManager.GetString("W53-CCENTRE-2", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W53_CLASS_NOT_IN_USE() As String
            Get
                Return ResourceManager.GetString("W53-CLASS-NOT-IN-USE", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W53_CYCLE() As String
            Get
                Return ResourceManager.GetString("W53-CYCLE", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W53_CYCLE_HEAD() As String
            Get
                Return ResourceManager.GetString("W53-CYCLE-HEAD", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W53_DELETE_ALL() As String
            Get
                Return ResourceManager.GetString("W53-DELETE-ALL", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W53_DELETE_LINK() As String
            Get
                Return ResourceManager.GetString("W53-DELETE-LINK", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W53_DELETE_RANGE() As String
            Get
                Return ResourceManager.GetString("W53-DELETE-RANGE", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W53_DELETE_YN() As String
            Get
                Return ResourceManager.GetString("W53-DELETE-YN", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W53_ENQUIRY() As String
            Get
                Return ResourceManager.GetString("W53-ENQUIRY", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W53_ENTER_ALL() As String
            Get
                Return ResourceManager.GetString("W53-ENTER-ALL", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W53_ENTER_OTHERS() As String
            Get
                Return ResourceManager.GetString("W53-ENTER-OTHERS", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W53_ERR_AUTO_PAY() As String
            Get
                Return ResourceManager.GetString("W53-ERR-AUTO-PAY", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W53_ESC_TO_CLEAR() As String
            Get
                Return ResourceManager.GetString("W53-ESC-TO-CLEAR", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W53_FROM() As String
            Get
                Return ResourceManager.GetString("W53-FROM", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W53_HOME_CURR_ACCOUNT() As String
            Get
                Return ResourceManager.GetString("W53-HOME-CURR-ACCOUNT", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W53_INWARD() As String
            Get
                Return ResourceManager.GetString("W53-INWARD", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W53_NO_C_G_NAME() As String
            Get
                Return ResourceManager.GetString("W53-NO-C-G-NAME", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W53_NOTE_BANK() As String
            Get
                Return ResourceManager.GetString("W53-NOTE-BANK", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W53_ORDER() As String
            Get
                Return ResourceManager.GetString("W53-ORDER", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W53_ORDER_2() As String
            Get
                Return ResourceManager.GetString("W53-ORDER-2", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W53_OTHERS() As String
            Get
                Return ResourceManager.GetString("W53-OTHERS", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W53_OUTWARD() As String
            Get
                Return ResourceManager.GetString("W53-OUTWARD", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W53_PC_IMMEDIATE() As String
            Get
                Return ResourceManager.GetString("W53-PC-IMMEDIATE", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W53_PROJECT() As String
            Get
                Return ResourceManager.GetString("W53-PROJECT", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W53_PROJECT_2() As String
            Get
                Return ResourceManager.GetString("W53-PROJECT-2", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W53_REALLOC_RULES() As String
            Get
                Return ResourceManager.GetString("W53-REALLOC-RULES", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W53_REALLOCATION() As String
            Get
                Return ResourceManager.GetString("W53-REALLOCATION", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W53_REP_BUDG_NOTE() As String
            Get
                Return ResourceManager.GetString("W53-REP-BUDG-NOTE", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W53_REP_LINE_NOTE() As String
            Get
                Return ResourceManager.GetString("W53-REP-LINE-NOTE", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W53_SCREEN_HEAD() As String
            Get
                Return ResourceManager.GetString("W53-SCREEN-HEAD", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W53_SCREEN_LITERALS_() As String
            Get
                Return ResourceManager.GetString("W53-SCREEN-LITERALS.", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W53_SEL_FUNCTION() As String
            Get
                Return ResourceManager.GetString("W53-SEL-FUNCTION", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W53_SELECT_1() As String
            Get
                Return ResourceManager.GetString("W53-SELECT-1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W53_SELECT_2() As String
            Get
                Return ResourceManager.GetString("W53-SELECT-2", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W53_TO() As String
            Get
                Return ResourceManager.GetString("W53-TO", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W53_TO_CODE() As String
            Get
                Return ResourceManager.GetString("W53-TO-CODE", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W53_WARN_NO_VAT() As String
            Get
                Return ResourceManager.GetString("W53-WARN-NO-VAT", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W55_CLOSED() As String
            Get
                Return ResourceManager.GetString("W55-CLOSED", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W55_INACTIVE() As String
            Get
                Return ResourceManager.GetString("W55-INACTIVE", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W55_LITERALS_() As String
            Get
                Return ResourceManager.GetString("W55-LITERALS.", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W55_SAME() As String
            Get
                Return ResourceManager.GetString("W55-SAME", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W57_CC_CLOSED() As String
            Get
                Return ResourceManager.GetString("W57-CC-CLOSED", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W57_CC_INACTIVE() As String
            Get
                Return ResourceManager.GetString("W57-CC-INACTIVE", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W57_CC_INWARD_ERR() As String
            Get
                Return ResourceManager.GetString("W57-CC-INWARD-ERR", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W57_CC_TYPE() As String
            Get
                Return ResourceManager.GetString("W57-CC-TYPE", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W57_G03_NOT_FOUND() As String
            Get
                Return ResourceManager.GetString("W57-G03-NOT-FOUND", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W57_IS_CLOSED() As String
            Get
                Return ResourceManager.GetString("W57-IS-CLOSED", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W57_MESSAGES_() As String
            Get
                Return ResourceManager.GetString("W57-MESSAGES.", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W57_NO_DATA() As String
            Get
                Return ResourceManager.GetString("W57-NO-DATA", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W57_NO_REALLOCS() As String
            Get
                Return ResourceManager.GetString("W57-NO-REALLOCS", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W57_TOTAL_PERC_NOTE() As String
            Get
                Return ResourceManager.GetString("W57-TOTAL-PERC-NOTE", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W57_WARNING() As String
            Get
                Return ResourceManager.GetString("W57-WARNING", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W59_ACC_STATUS_ERR() As String
            Get
                Return ResourceManager.GetString("W59-ACC-STATUS-ERR", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W59_ALLOCATE_ACC() As String
            Get
                Return ResourceManager.GetString("W59-ALLOCATE-ACC", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W59_ALLOCATE_RNG() As String
            Get
                Return ResourceManager.GetString("W59-ALLOCATE-RNG", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W59_ALREADY_LINKED() As String
            Get
                Return ResourceManager.GetString("W59-ALREADY-LINKED", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W59_DATA_CHANGED() As String
            Get
                Return ResourceManager.GetString("W59-DATA-CHANGED", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W59_DUP_RANGE() As String
            Get
                Return ResourceManager.GetString("W59-DUP-RANGE", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W59_DUPLICATE_TO_CODE() As String
            Get
                Return ResourceManager.GetString("W59-DUPLICATE-TO-CODE", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W59_ERR_LINK_TO_SAME() As String
            Get
                Return ResourceManager.GetString("W59-ERR-LINK-TO-SAME", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W59_ERROR_MESSAGES_() As String
            Get
                Return ResourceManager.GetString("W59-ERROR-MESSAGES.", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W59_LINK_ERROR() As String
            Get
                Return ResourceManager.GetString("W59-LINK-ERROR", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W59_LOCK_ERR() As String
            Get
                Return ResourceManager.GetString("W59-LOCK-ERR", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W59_NO_T79() As String
            Get
                Return ResourceManager.GetString("W59-NO-T79", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W59_NOM_N() As String
            Get
                Return ResourceManager.GetString("W59-NOM-N", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W59_NOMINAL_ERROR() As String
            Get
                Return ResourceManager.GetString("W59-NOMINAL-ERROR", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W59_RANGE_ERR() As String
            Get
                Return ResourceManager.GetString("W59-RANGE-ERR", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W59_REALF_MAX() As String
            Get
                Return ResourceManager.GetString("W59-REALF-MAX", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property W59_TOT_PERC_EXCEEDED() As String
            Get
                Return ResourceManager.GetString("W59-TOT-PERC-EXCEEDED", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
