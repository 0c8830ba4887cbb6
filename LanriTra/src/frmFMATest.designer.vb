Partial Class frmFMATest
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFMATest))
        Me.grpSimple = New System.Windows.Forms.GroupBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnSimple = New System.Windows.Forms.Button()
        Me.rbtnSimple_6 = New System.Windows.Forms.RadioButton()
        Me.rbtnSimple_5 = New System.Windows.Forms.RadioButton()
        Me.rbtnSimple_4 = New System.Windows.Forms.RadioButton()
        Me.rbtnSimple_3 = New System.Windows.Forms.RadioButton()
        Me.rbtnSimple_2 = New System.Windows.Forms.RadioButton()
        Me.rbtnSimple_1 = New System.Windows.Forms.RadioButton()
        Me.grpFMADebtorStatements = New System.Windows.Forms.GroupBox()
        Me.rbtnDebtorItemMatching = New System.Windows.Forms.RadioButton()
        Me.rbtnViewEvents = New System.Windows.Forms.RadioButton()
        Me.rbtnLoadDebtorStatementsForm = New System.Windows.Forms.Button()
        Me.rbtnDebtorStatementsProduceDocs = New System.Windows.Forms.RadioButton()
        Me.rbtnDebtorStatementsControls = New System.Windows.Forms.RadioButton()
        Me.grpSelect = New System.Windows.Forms.GroupBox()
        Me.txtSearchString = New System.Windows.Forms.TextBox()
        Me.txtSubLedgers = New System.Windows.Forms.TextBox()
        Me.rbtnSelect_9 = New System.Windows.Forms.RadioButton()
        Me.rbtnSelect_8 = New System.Windows.Forms.RadioButton()
        Me.rbtnSelect_0 = New System.Windows.Forms.RadioButton()
        Me.btnSelect = New System.Windows.Forms.Button()
        Me.txtAssetLedger = New System.Windows.Forms.TextBox()
        Me.rbtnSelect_7 = New System.Windows.Forms.RadioButton()
        Me.rbtnSelect_5 = New System.Windows.Forms.RadioButton()
        Me.rbtnSelect_4 = New System.Windows.Forms.RadioButton()
        Me.rbtnSelect_3 = New System.Windows.Forms.RadioButton()
        Me.rbtnSelect_2 = New System.Windows.Forms.RadioButton()
        Me.rbtnSelect_1 = New System.Windows.Forms.RadioButton()
        Me.btnFormsList = New System.Windows.Forms.Button()
        Me.grbFMASalesInvoicingImport = New System.Windows.Forms.GroupBox()
        Me.rbtSpreadsheetImport = New System.Windows.Forms.RadioButton()
        Me.rbtCorrections = New System.Windows.Forms.RadioButton()
        Me.btnLoadFMASalesInvoicing = New System.Windows.Forms.Button()
        Me.rbtFMASalesInvImport = New System.Windows.Forms.RadioButton()
        Me.grpFMADebtorReminders = New System.Windows.Forms.GroupBox()
        Me.rbtnDbtrRmdrLtrsSelection = New System.Windows.Forms.RadioButton()
        Me.rbtnDbtrRmdrLtrsControls = New System.Windows.Forms.RadioButton()
        Me.btnLoadDebtorReminders = New System.Windows.Forms.Button()
        Me.grpFMAGRNMatching = New System.Windows.Forms.GroupBox()
        Me.radDelete = New System.Windows.Forms.RadioButton()
        Me.radRegisterOnly = New System.Windows.Forms.RadioButton()
        Me.radApproval = New System.Windows.Forms.RadioButton()
        Me.radNew = New System.Windows.Forms.RadioButton()
        Me.btnGRNMatching = New System.Windows.Forms.Button()
        Me.gbCREDAP = New System.Windows.Forms.GroupBox()
        Me.rbtnWebDown = New System.Windows.Forms.RadioButton()
        Me.rbtnWebUp = New System.Windows.Forms.RadioButton()
        Me.rbtnGetApprovalStatus = New System.Windows.Forms.RadioButton()
        Me.rbtnApproverEnquiry = New System.Windows.Forms.RadioButton()
        Me.rbtnViewEnquiry_5 = New System.Windows.Forms.RadioButton()
        Me.radApproverSelectionNew = New System.Windows.Forms.RadioButton()
        Me.radApproverSelectionAmend = New System.Windows.Forms.RadioButton()
        Me.rbtnUserMaintenance = New System.Windows.Forms.RadioButton()
        Me.rbtnInvPDFCancelSelection = New System.Windows.Forms.RadioButton()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.rbtnInvPDFViewInvoice = New System.Windows.Forms.RadioButton()
        Me.rbtnInvPDFUploadFile = New System.Windows.Forms.RadioButton()
        Me.rbtnInvPDFSelection = New System.Windows.Forms.RadioButton()
        Me.rbtnFMAMoveInvoice = New System.Windows.Forms.RadioButton()
        Me.grpFMAExpenseAccruals = New System.Windows.Forms.GroupBox()
        Me.btnLoadExpenseAccruals = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.grpWSO = New System.Windows.Forms.GroupBox()
        Me.rbtnWSO_2 = New System.Windows.Forms.RadioButton()
        Me.rbtnWSO_1 = New System.Windows.Forms.RadioButton()
        Me.btnWSO = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rbtnErrorTest = New System.Windows.Forms.RadioButton()
        Me.rbtnADVEXPTNominals = New System.Windows.Forms.RadioButton()
        Me.rbtnADVEXPTSubledger = New System.Windows.Forms.RadioButton()
        Me.rbtnADVEXPTAll = New System.Windows.Forms.RadioButton()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.grpFMAFixedAssets = New System.Windows.Forms.GroupBox()
        Me.rbtnFixedAssets_4 = New System.Windows.Forms.RadioButton()
        Me.rbtnFixedAssets_3 = New System.Windows.Forms.RadioButton()
        Me.rbtnFixedAssets_2 = New System.Windows.Forms.RadioButton()
        Me.btnFixedAssets = New System.Windows.Forms.Button()
        Me.rbtnFixedAssets_1 = New System.Windows.Forms.RadioButton()
        Me.btnTestTJControls = New System.Windows.Forms.Button()
        Me.btnFMAUsers = New System.Windows.Forms.Button()
        Me.gbFMASalesInvoicing = New System.Windows.Forms.GroupBox()
        Me.rbtnInvDeferredRevenueMaintenance = New System.Windows.Forms.RadioButton()
        Me.rbtnInvDeferredRevenueEnquiry = New System.Windows.Forms.RadioButton()
        Me.rbtnInvControls = New System.Windows.Forms.RadioButton()
        Me.rbtnInvNarratives = New System.Windows.Forms.RadioButton()
        Me.rbtnInvoiceEnquiry = New System.Windows.Forms.RadioButton()
        Me.rbtnNewInvoice = New System.Windows.Forms.RadioButton()
        Me.btnFMASalesInv = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.tjcboTest = New LanriTra.ucTJCombo()
        Me.grpAccountEnquiries = New System.Windows.Forms.GroupBox()
        Me.rbtnAccNotes = New System.Windows.Forms.RadioButton()
        Me.btnAccountEnquiries = New System.Windows.Forms.Button()
        Me.rbtnACodeHistory = New System.Windows.Forms.RadioButton()
        Me.grpFMATheme = New System.Windows.Forms.GroupBox()
        Me.tjtxtReadOnly = New LanriTra.ucTJTextBox()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.grpFMAMasterData = New System.Windows.Forms.GroupBox()
        Me.rbtn_MasterData_17 = New System.Windows.Forms.RadioButton()
        Me.rbtn_MasterData_8 = New System.Windows.Forms.RadioButton()
        Me.rbtn_MasterData_7 = New System.Windows.Forms.RadioButton()
        Me.rbtn_MasterData_6 = New System.Windows.Forms.RadioButton()
        Me.rbtn_MasterData_5 = New System.Windows.Forms.RadioButton()
        Me.rbtn_MasterData_10 = New System.Windows.Forms.RadioButton()
        Me.rbtn_MasterData_4 = New System.Windows.Forms.RadioButton()
        Me.rbtn_MasterData_3 = New System.Windows.Forms.RadioButton()
        Me.rbtn_MasterData_16 = New System.Windows.Forms.RadioButton()
        Me.rbtn_MasterData_15 = New System.Windows.Forms.RadioButton()
        Me.rbtn_MasterData_14 = New System.Windows.Forms.RadioButton()
        Me.rbtn_MasterData_13 = New System.Windows.Forms.RadioButton()
        Me.rbtn_MasterData_12 = New System.Windows.Forms.RadioButton()
        Me.btnAccountMaster = New System.Windows.Forms.Button()
        Me.rbtn_MasterData_2 = New System.Windows.Forms.RadioButton()
        Me.rbtn_MasterData_1 = New System.Windows.Forms.RadioButton()
        Me.rbtn_MasterData_11 = New System.Windows.Forms.RadioButton()
        Me.btnImportInvoices = New System.Windows.Forms.Button()
        Me.btnAutoClose = New System.Windows.Forms.Button()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.btnGRENQ = New System.Windows.Forms.Button()
        Me.btnFENNOFEN = New System.Windows.Forms.Button()
        Me.btnFMAServer = New System.Windows.Forms.Button()
        Me.grpHistEnq = New System.Windows.Forms.GroupBox()
        Me.txtAccount = New System.Windows.Forms.TextBox()
        Me.rbtnHistEnq_8 = New System.Windows.Forms.RadioButton()
        Me.rbtnHistEnq_7 = New System.Windows.Forms.RadioButton()
        Me.rbtnHistEnq_6 = New System.Windows.Forms.RadioButton()
        Me.rbtnHistEnq_5 = New System.Windows.Forms.RadioButton()
        Me.rbtnHistEnq_4 = New System.Windows.Forms.RadioButton()
        Me.rbtnHistEnq_3 = New System.Windows.Forms.RadioButton()
        Me.rbtnHistEnq_2 = New System.Windows.Forms.RadioButton()
        Me.rbtnHistEnq_1 = New System.Windows.Forms.RadioButton()
        Me.btnHISTENQ = New System.Windows.Forms.Button()
        Me.btnCURRIMP = New System.Windows.Forms.Button()
        Me.btnFMADS = New System.Windows.Forms.Button()
        Me.btnZipTest = New System.Windows.Forms.Button()
        Me.grpSimple.SuspendLayout()
        Me.grpFMADebtorStatements.SuspendLayout()
        Me.grpSelect.SuspendLayout()
        Me.grbFMASalesInvoicingImport.SuspendLayout()
        Me.grpFMADebtorReminders.SuspendLayout()
        Me.grpFMAGRNMatching.SuspendLayout()
        Me.gbCREDAP.SuspendLayout()
        Me.grpFMAExpenseAccruals.SuspendLayout()
        Me.grpWSO.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.grpFMAFixedAssets.SuspendLayout()
        Me.gbFMASalesInvoicing.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.grpAccountEnquiries.SuspendLayout()
        Me.grpFMATheme.SuspendLayout()
        Me.grpFMAMasterData.SuspendLayout()
        Me.grpHistEnq.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpSimple
        '
        Me.grpSimple.Controls.Add(Me.btnClose)
        Me.grpSimple.Controls.Add(Me.btnSimple)
        Me.grpSimple.Controls.Add(Me.rbtnSimple_6)
        Me.grpSimple.Controls.Add(Me.rbtnSimple_5)
        Me.grpSimple.Controls.Add(Me.rbtnSimple_4)
        Me.grpSimple.Controls.Add(Me.rbtnSimple_3)
        Me.grpSimple.Controls.Add(Me.rbtnSimple_2)
        Me.grpSimple.Controls.Add(Me.rbtnSimple_1)
        Me.grpSimple.Location = New System.Drawing.Point(12, 12)
        Me.grpSimple.Name = "grpSimple"
        Me.grpSimple.Size = New System.Drawing.Size(216, 194)
        Me.grpSimple.TabIndex = 1
        Me.grpSimple.TabStop = False
        Me.grpSimple.Text = "FMA Search (Simple)"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(99, 159)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(65, 26)
        Me.btnClose.TabIndex = 9
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnSimple
        '
        Me.btnSimple.Location = New System.Drawing.Point(19, 159)
        Me.btnSimple.Name = "btnSimple"
        Me.btnSimple.Size = New System.Drawing.Size(65, 26)
        Me.btnSimple.TabIndex = 8
        Me.btnSimple.Text = "Load..."
        Me.btnSimple.UseVisualStyleBackColor = True
        '
        'rbtnSimple_6
        '
        Me.rbtnSimple_6.AutoSize = True
        Me.rbtnSimple_6.Location = New System.Drawing.Point(21, 136)
        Me.rbtnSimple_6.Name = "rbtnSimple_6"
        Me.rbtnSimple_6.Size = New System.Drawing.Size(133, 17)
        Me.rbtnSimple_6.TabIndex = 7
        Me.rbtnSimple_6.TabStop = True
        Me.rbtnSimple_6.Text = "FIXEDASSETCODE12"
        Me.rbtnSimple_6.UseVisualStyleBackColor = True
        '
        'rbtnSimple_5
        '
        Me.rbtnSimple_5.AutoSize = True
        Me.rbtnSimple_5.Location = New System.Drawing.Point(21, 113)
        Me.rbtnSimple_5.Name = "rbtnSimple_5"
        Me.rbtnSimple_5.Size = New System.Drawing.Size(62, 17)
        Me.rbtnSimple_5.TabIndex = 6
        Me.rbtnSimple_5.TabStop = True
        Me.rbtnSimple_5.Text = "ACODE"
        Me.rbtnSimple_5.UseVisualStyleBackColor = True
        '
        'rbtnSimple_4
        '
        Me.rbtnSimple_4.AutoSize = True
        Me.rbtnSimple_4.Location = New System.Drawing.Point(21, 90)
        Me.rbtnSimple_4.Name = "rbtnSimple_4"
        Me.rbtnSimple_4.Size = New System.Drawing.Size(74, 17)
        Me.rbtnSimple_4.TabIndex = 5
        Me.rbtnSimple_4.TabStop = True
        Me.rbtnSimple_4.Text = "PROJECT"
        Me.rbtnSimple_4.UseVisualStyleBackColor = True
        '
        'rbtnSimple_3
        '
        Me.rbtnSimple_3.AutoSize = True
        Me.rbtnSimple_3.Location = New System.Drawing.Point(21, 67)
        Me.rbtnSimple_3.Name = "rbtnSimple_3"
        Me.rbtnSimple_3.Size = New System.Drawing.Size(98, 17)
        Me.rbtnSimple_3.TabIndex = 4
        Me.rbtnSimple_3.TabStop = True
        Me.rbtnSimple_3.Text = "COSTCENTRE"
        Me.rbtnSimple_3.UseVisualStyleBackColor = True
        '
        'rbtnSimple_2
        '
        Me.rbtnSimple_2.AutoSize = True
        Me.rbtnSimple_2.Location = New System.Drawing.Point(21, 44)
        Me.rbtnSimple_2.Name = "rbtnSimple_2"
        Me.rbtnSimple_2.Size = New System.Drawing.Size(126, 17)
        Me.rbtnSimple_2.TabIndex = 3
        Me.rbtnSimple_2.TabStop = True
        Me.rbtnSimple_2.Text = "NOMINALACCOUNT"
        Me.rbtnSimple_2.UseVisualStyleBackColor = True
        '
        'rbtnSimple_1
        '
        Me.rbtnSimple_1.AutoSize = True
        Me.rbtnSimple_1.Checked = True
        Me.rbtnSimple_1.Location = New System.Drawing.Point(21, 21)
        Me.rbtnSimple_1.Name = "rbtnSimple_1"
        Me.rbtnSimple_1.Size = New System.Drawing.Size(143, 17)
        Me.rbtnSimple_1.TabIndex = 2
        Me.rbtnSimple_1.TabStop = True
        Me.rbtnSimple_1.Text = "SUBLEDGERACCOUNT"
        Me.rbtnSimple_1.UseVisualStyleBackColor = True
        '
        'grpFMADebtorStatements
        '
        Me.grpFMADebtorStatements.Controls.Add(Me.rbtnDebtorItemMatching)
        Me.grpFMADebtorStatements.Controls.Add(Me.rbtnViewEvents)
        Me.grpFMADebtorStatements.Controls.Add(Me.rbtnLoadDebtorStatementsForm)
        Me.grpFMADebtorStatements.Controls.Add(Me.rbtnDebtorStatementsProduceDocs)
        Me.grpFMADebtorStatements.Controls.Add(Me.rbtnDebtorStatementsControls)
        Me.grpFMADebtorStatements.Location = New System.Drawing.Point(252, 18)
        Me.grpFMADebtorStatements.Name = "grpFMADebtorStatements"
        Me.grpFMADebtorStatements.Size = New System.Drawing.Size(194, 146)
        Me.grpFMADebtorStatements.TabIndex = 2
        Me.grpFMADebtorStatements.TabStop = False
        Me.grpFMADebtorStatements.Text = "Debtor Statements"
        '
        'rbtnDebtorItemMatching
        '
        Me.rbtnDebtorItemMatching.AutoSize = True
        Me.rbtnDebtorItemMatching.Location = New System.Drawing.Point(21, 91)
        Me.rbtnDebtorItemMatching.Name = "rbtnDebtorItemMatching"
        Me.rbtnDebtorItemMatching.Size = New System.Drawing.Size(127, 17)
        Me.rbtnDebtorItemMatching.TabIndex = 4
        Me.rbtnDebtorItemMatching.TabStop = True
        Me.rbtnDebtorItemMatching.Text = "Debtor Item Matching"
        Me.rbtnDebtorItemMatching.UseVisualStyleBackColor = True
        '
        'rbtnViewEvents
        '
        Me.rbtnViewEvents.AutoSize = True
        Me.rbtnViewEvents.Location = New System.Drawing.Point(20, 68)
        Me.rbtnViewEvents.Name = "rbtnViewEvents"
        Me.rbtnViewEvents.Size = New System.Drawing.Size(84, 17)
        Me.rbtnViewEvents.TabIndex = 3
        Me.rbtnViewEvents.TabStop = True
        Me.rbtnViewEvents.Text = "View Events"
        Me.rbtnViewEvents.UseVisualStyleBackColor = True
        '
        'rbtnLoadDebtorStatementsForm
        '
        Me.rbtnLoadDebtorStatementsForm.Location = New System.Drawing.Point(15, 114)
        Me.rbtnLoadDebtorStatementsForm.Name = "rbtnLoadDebtorStatementsForm"
        Me.rbtnLoadDebtorStatementsForm.Size = New System.Drawing.Size(65, 26)
        Me.rbtnLoadDebtorStatementsForm.TabIndex = 2
        Me.rbtnLoadDebtorStatementsForm.Text = "Load..."
        Me.rbtnLoadDebtorStatementsForm.UseVisualStyleBackColor = True
        '
        'rbtnDebtorStatementsProduceDocs
        '
        Me.rbtnDebtorStatementsProduceDocs.AutoSize = True
        Me.rbtnDebtorStatementsProduceDocs.Location = New System.Drawing.Point(21, 44)
        Me.rbtnDebtorStatementsProduceDocs.Name = "rbtnDebtorStatementsProduceDocs"
        Me.rbtnDebtorStatementsProduceDocs.Size = New System.Drawing.Size(121, 17)
        Me.rbtnDebtorStatementsProduceDocs.TabIndex = 1
        Me.rbtnDebtorStatementsProduceDocs.TabStop = True
        Me.rbtnDebtorStatementsProduceDocs.Text = "Produce Statements"
        Me.rbtnDebtorStatementsProduceDocs.UseVisualStyleBackColor = True
        '
        'rbtnDebtorStatementsControls
        '
        Me.rbtnDebtorStatementsControls.AutoSize = True
        Me.rbtnDebtorStatementsControls.Checked = True
        Me.rbtnDebtorStatementsControls.Location = New System.Drawing.Point(21, 21)
        Me.rbtnDebtorStatementsControls.Name = "rbtnDebtorStatementsControls"
        Me.rbtnDebtorStatementsControls.Size = New System.Drawing.Size(63, 17)
        Me.rbtnDebtorStatementsControls.TabIndex = 0
        Me.rbtnDebtorStatementsControls.TabStop = True
        Me.rbtnDebtorStatementsControls.Text = "Controls"
        Me.rbtnDebtorStatementsControls.UseVisualStyleBackColor = True
        '
        'grpSelect
        '
        Me.grpSelect.Controls.Add(Me.txtSearchString)
        Me.grpSelect.Controls.Add(Me.txtSubLedgers)
        Me.grpSelect.Controls.Add(Me.rbtnSelect_9)
        Me.grpSelect.Controls.Add(Me.rbtnSelect_8)
        Me.grpSelect.Controls.Add(Me.rbtnSelect_0)
        Me.grpSelect.Controls.Add(Me.btnSelect)
        Me.grpSelect.Controls.Add(Me.txtAssetLedger)
        Me.grpSelect.Controls.Add(Me.rbtnSelect_7)
        Me.grpSelect.Controls.Add(Me.rbtnSelect_5)
        Me.grpSelect.Controls.Add(Me.rbtnSelect_4)
        Me.grpSelect.Controls.Add(Me.rbtnSelect_3)
        Me.grpSelect.Controls.Add(Me.rbtnSelect_2)
        Me.grpSelect.Controls.Add(Me.rbtnSelect_1)
        Me.grpSelect.Location = New System.Drawing.Point(10, 216)
        Me.grpSelect.Name = "grpSelect"
        Me.grpSelect.Size = New System.Drawing.Size(218, 267)
        Me.grpSelect.TabIndex = 4
        Me.grpSelect.TabStop = False
        Me.grpSelect.Text = "FMA Search (Select)"
        '
        'txtSearchString
        '
        Me.txtSearchString.AcceptsReturn = True
        Me.txtSearchString.BackColor = System.Drawing.SystemColors.Window
        Me.txtSearchString.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSearchString.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSearchString.Location = New System.Drawing.Point(107, 16)
        Me.txtSearchString.MaxLength = 0
        Me.txtSearchString.Name = "txtSearchString"
        Me.txtSearchString.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSearchString.Size = New System.Drawing.Size(94, 20)
        Me.txtSearchString.TabIndex = 38
        '
        'txtSubLedgers
        '
        Me.txtSubLedgers.AcceptsReturn = True
        Me.txtSubLedgers.BackColor = System.Drawing.SystemColors.Window
        Me.txtSubLedgers.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSubLedgers.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSubLedgers.Location = New System.Drawing.Point(102, 234)
        Me.txtSubLedgers.MaxLength = 9
        Me.txtSubLedgers.Name = "txtSubLedgers"
        Me.txtSubLedgers.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSubLedgers.Size = New System.Drawing.Size(99, 20)
        Me.txtSubLedgers.TabIndex = 37
        '
        'rbtnSelect_9
        '
        Me.rbtnSelect_9.AutoSize = True
        Me.rbtnSelect_9.Location = New System.Drawing.Point(19, 203)
        Me.rbtnSelect_9.Name = "rbtnSelect_9"
        Me.rbtnSelect_9.Size = New System.Drawing.Size(160, 17)
        Me.rbtnSelect_9.TabIndex = 36
        Me.rbtnSelect_9.Text = "SUBLEDGER_CREDITORS"
        Me.rbtnSelect_9.UseVisualStyleBackColor = True
        '
        'rbtnSelect_8
        '
        Me.rbtnSelect_8.AutoSize = True
        Me.rbtnSelect_8.Checked = True
        Me.rbtnSelect_8.Location = New System.Drawing.Point(19, 180)
        Me.rbtnSelect_8.Name = "rbtnSelect_8"
        Me.rbtnSelect_8.Size = New System.Drawing.Size(149, 17)
        Me.rbtnSelect_8.TabIndex = 35
        Me.rbtnSelect_8.TabStop = True
        Me.rbtnSelect_8.Text = "SUBLEDGER_DEBTORS"
        Me.rbtnSelect_8.UseVisualStyleBackColor = True
        '
        'rbtnSelect_0
        '
        Me.rbtnSelect_0.AutoSize = True
        Me.rbtnSelect_0.Location = New System.Drawing.Point(19, 19)
        Me.rbtnSelect_0.Name = "rbtnSelect_0"
        Me.rbtnSelect_0.Size = New System.Drawing.Size(77, 17)
        Me.rbtnSelect_0.TabIndex = 34
        Me.rbtnSelect_0.Text = "ACCOUNT"
        Me.rbtnSelect_0.UseVisualStyleBackColor = True
        '
        'btnSelect
        '
        Me.btnSelect.Location = New System.Drawing.Point(19, 230)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(65, 26)
        Me.btnSelect.TabIndex = 33
        Me.btnSelect.Text = "Load..."
        Me.btnSelect.UseVisualStyleBackColor = True
        '
        'txtAssetLedger
        '
        Me.txtAssetLedger.AcceptsReturn = True
        Me.txtAssetLedger.BackColor = System.Drawing.SystemColors.Window
        Me.txtAssetLedger.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAssetLedger.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAssetLedger.Location = New System.Drawing.Point(154, 157)
        Me.txtAssetLedger.MaxLength = 3
        Me.txtAssetLedger.Name = "txtAssetLedger"
        Me.txtAssetLedger.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAssetLedger.Size = New System.Drawing.Size(47, 20)
        Me.txtAssetLedger.TabIndex = 32
        '
        'rbtnSelect_7
        '
        Me.rbtnSelect_7.AutoSize = True
        Me.rbtnSelect_7.Location = New System.Drawing.Point(19, 157)
        Me.rbtnSelect_7.Name = "rbtnSelect_7"
        Me.rbtnSelect_7.Size = New System.Drawing.Size(130, 17)
        Me.rbtnSelect_7.TabIndex = 7
        Me.rbtnSelect_7.Text = "FIXEDASSETCODE9:"
        Me.rbtnSelect_7.UseVisualStyleBackColor = True
        '
        'rbtnSelect_5
        '
        Me.rbtnSelect_5.AutoSize = True
        Me.rbtnSelect_5.Location = New System.Drawing.Point(19, 134)
        Me.rbtnSelect_5.Name = "rbtnSelect_5"
        Me.rbtnSelect_5.Size = New System.Drawing.Size(62, 17)
        Me.rbtnSelect_5.TabIndex = 6
        Me.rbtnSelect_5.Text = "ACODE"
        Me.rbtnSelect_5.UseVisualStyleBackColor = True
        '
        'rbtnSelect_4
        '
        Me.rbtnSelect_4.AutoSize = True
        Me.rbtnSelect_4.Location = New System.Drawing.Point(19, 111)
        Me.rbtnSelect_4.Name = "rbtnSelect_4"
        Me.rbtnSelect_4.Size = New System.Drawing.Size(74, 17)
        Me.rbtnSelect_4.TabIndex = 5
        Me.rbtnSelect_4.Text = "PROJECT"
        Me.rbtnSelect_4.UseVisualStyleBackColor = True
        '
        'rbtnSelect_3
        '
        Me.rbtnSelect_3.AutoSize = True
        Me.rbtnSelect_3.Location = New System.Drawing.Point(19, 88)
        Me.rbtnSelect_3.Name = "rbtnSelect_3"
        Me.rbtnSelect_3.Size = New System.Drawing.Size(98, 17)
        Me.rbtnSelect_3.TabIndex = 4
        Me.rbtnSelect_3.Text = "COSTCENTRE"
        Me.rbtnSelect_3.UseVisualStyleBackColor = True
        '
        'rbtnSelect_2
        '
        Me.rbtnSelect_2.AutoSize = True
        Me.rbtnSelect_2.Location = New System.Drawing.Point(19, 65)
        Me.rbtnSelect_2.Name = "rbtnSelect_2"
        Me.rbtnSelect_2.Size = New System.Drawing.Size(126, 17)
        Me.rbtnSelect_2.TabIndex = 3
        Me.rbtnSelect_2.Text = "NOMINALACCOUNT"
        Me.rbtnSelect_2.UseVisualStyleBackColor = True
        '
        'rbtnSelect_1
        '
        Me.rbtnSelect_1.AutoSize = True
        Me.rbtnSelect_1.Location = New System.Drawing.Point(19, 42)
        Me.rbtnSelect_1.Name = "rbtnSelect_1"
        Me.rbtnSelect_1.Size = New System.Drawing.Size(143, 17)
        Me.rbtnSelect_1.TabIndex = 2
        Me.rbtnSelect_1.Text = "SUBLEDGERACCOUNT"
        Me.rbtnSelect_1.UseVisualStyleBackColor = True
        '
        'btnFormsList
        '
        Me.btnFormsList.Location = New System.Drawing.Point(137, 725)
        Me.btnFormsList.Name = "btnFormsList"
        Me.btnFormsList.Size = New System.Drawing.Size(91, 26)
        Me.btnFormsList.TabIndex = 5
        Me.btnFormsList.Text = "Active Forms"
        Me.btnFormsList.UseVisualStyleBackColor = True
        '
        'grbFMASalesInvoicingImport
        '
        Me.grbFMASalesInvoicingImport.Controls.Add(Me.rbtSpreadsheetImport)
        Me.grbFMASalesInvoicingImport.Controls.Add(Me.rbtCorrections)
        Me.grbFMASalesInvoicingImport.Controls.Add(Me.btnLoadFMASalesInvoicing)
        Me.grbFMASalesInvoicingImport.Controls.Add(Me.rbtFMASalesInvImport)
        Me.grbFMASalesInvoicingImport.Location = New System.Drawing.Point(245, 298)
        Me.grbFMASalesInvoicingImport.Name = "grbFMASalesInvoicingImport"
        Me.grbFMASalesInvoicingImport.Size = New System.Drawing.Size(197, 128)
        Me.grbFMASalesInvoicingImport.TabIndex = 6
        Me.grbFMASalesInvoicingImport.TabStop = False
        Me.grbFMASalesInvoicingImport.Text = "FMA Sales Invoicing Import"
        '
        'rbtSpreadsheetImport
        '
        Me.rbtSpreadsheetImport.AutoSize = True
        Me.rbtSpreadsheetImport.Location = New System.Drawing.Point(28, 66)
        Me.rbtSpreadsheetImport.Name = "rbtSpreadsheetImport"
        Me.rbtSpreadsheetImport.Size = New System.Drawing.Size(117, 17)
        Me.rbtSpreadsheetImport.TabIndex = 5
        Me.rbtSpreadsheetImport.Text = "Spreadsheet Import"
        Me.rbtSpreadsheetImport.UseVisualStyleBackColor = True
        '
        'rbtCorrections
        '
        Me.rbtCorrections.AutoSize = True
        Me.rbtCorrections.Location = New System.Drawing.Point(28, 43)
        Me.rbtCorrections.Name = "rbtCorrections"
        Me.rbtCorrections.Size = New System.Drawing.Size(78, 17)
        Me.rbtCorrections.TabIndex = 4
        Me.rbtCorrections.Text = "Corrections"
        Me.rbtCorrections.UseVisualStyleBackColor = True
        '
        'btnLoadFMASalesInvoicing
        '
        Me.btnLoadFMASalesInvoicing.Location = New System.Drawing.Point(113, 89)
        Me.btnLoadFMASalesInvoicing.Name = "btnLoadFMASalesInvoicing"
        Me.btnLoadFMASalesInvoicing.Size = New System.Drawing.Size(65, 26)
        Me.btnLoadFMASalesInvoicing.TabIndex = 3
        Me.btnLoadFMASalesInvoicing.Text = "Load..."
        Me.btnLoadFMASalesInvoicing.UseVisualStyleBackColor = True
        '
        'rbtFMASalesInvImport
        '
        Me.rbtFMASalesInvImport.AutoSize = True
        Me.rbtFMASalesInvImport.Checked = True
        Me.rbtFMASalesInvImport.Location = New System.Drawing.Point(28, 20)
        Me.rbtFMASalesInvImport.Name = "rbtFMASalesInvImport"
        Me.rbtFMASalesInvImport.Size = New System.Drawing.Size(54, 17)
        Me.rbtFMASalesInvImport.TabIndex = 0
        Me.rbtFMASalesInvImport.TabStop = True
        Me.rbtFMASalesInvImport.Text = "Import"
        Me.rbtFMASalesInvImport.UseVisualStyleBackColor = True
        '
        'grpFMADebtorReminders
        '
        Me.grpFMADebtorReminders.Controls.Add(Me.rbtnDbtrRmdrLtrsSelection)
        Me.grpFMADebtorReminders.Controls.Add(Me.rbtnDbtrRmdrLtrsControls)
        Me.grpFMADebtorReminders.Controls.Add(Me.btnLoadDebtorReminders)
        Me.grpFMADebtorReminders.Location = New System.Drawing.Point(252, 171)
        Me.grpFMADebtorReminders.Name = "grpFMADebtorReminders"
        Me.grpFMADebtorReminders.Size = New System.Drawing.Size(190, 118)
        Me.grpFMADebtorReminders.TabIndex = 7
        Me.grpFMADebtorReminders.TabStop = False
        Me.grpFMADebtorReminders.Text = "Debtor Reminders"
        '
        'rbtnDbtrRmdrLtrsSelection
        '
        Me.rbtnDbtrRmdrLtrsSelection.AutoSize = True
        Me.rbtnDbtrRmdrLtrsSelection.Location = New System.Drawing.Point(11, 42)
        Me.rbtnDbtrRmdrLtrsSelection.Name = "rbtnDbtrRmdrLtrsSelection"
        Me.rbtnDbtrRmdrLtrsSelection.Size = New System.Drawing.Size(74, 17)
        Me.rbtnDbtrRmdrLtrsSelection.TabIndex = 6
        Me.rbtnDbtrRmdrLtrsSelection.TabStop = True
        Me.rbtnDbtrRmdrLtrsSelection.Text = "Selections"
        Me.rbtnDbtrRmdrLtrsSelection.UseVisualStyleBackColor = True
        '
        'rbtnDbtrRmdrLtrsControls
        '
        Me.rbtnDbtrRmdrLtrsControls.AutoSize = True
        Me.rbtnDbtrRmdrLtrsControls.Checked = True
        Me.rbtnDbtrRmdrLtrsControls.Location = New System.Drawing.Point(11, 19)
        Me.rbtnDbtrRmdrLtrsControls.Name = "rbtnDbtrRmdrLtrsControls"
        Me.rbtnDbtrRmdrLtrsControls.Size = New System.Drawing.Size(63, 17)
        Me.rbtnDbtrRmdrLtrsControls.TabIndex = 5
        Me.rbtnDbtrRmdrLtrsControls.TabStop = True
        Me.rbtnDbtrRmdrLtrsControls.Text = "Controls"
        Me.rbtnDbtrRmdrLtrsControls.UseVisualStyleBackColor = True
        '
        'btnLoadDebtorReminders
        '
        Me.btnLoadDebtorReminders.Location = New System.Drawing.Point(11, 79)
        Me.btnLoadDebtorReminders.Name = "btnLoadDebtorReminders"
        Me.btnLoadDebtorReminders.Size = New System.Drawing.Size(65, 26)
        Me.btnLoadDebtorReminders.TabIndex = 4
        Me.btnLoadDebtorReminders.Text = "Load..."
        Me.btnLoadDebtorReminders.UseVisualStyleBackColor = True
        '
        'grpFMAGRNMatching
        '
        Me.grpFMAGRNMatching.Controls.Add(Me.radDelete)
        Me.grpFMAGRNMatching.Controls.Add(Me.radRegisterOnly)
        Me.grpFMAGRNMatching.Controls.Add(Me.radApproval)
        Me.grpFMAGRNMatching.Controls.Add(Me.radNew)
        Me.grpFMAGRNMatching.Controls.Add(Me.btnGRNMatching)
        Me.grpFMAGRNMatching.Location = New System.Drawing.Point(12, 599)
        Me.grpFMAGRNMatching.Name = "grpFMAGRNMatching"
        Me.grpFMAGRNMatching.Size = New System.Drawing.Size(216, 120)
        Me.grpFMAGRNMatching.TabIndex = 9
        Me.grpFMAGRNMatching.TabStop = False
        Me.grpFMAGRNMatching.Text = "GRN Matching"
        '
        'radDelete
        '
        Me.radDelete.AutoSize = True
        Me.radDelete.Location = New System.Drawing.Point(132, 47)
        Me.radDelete.Name = "radDelete"
        Me.radDelete.Size = New System.Drawing.Size(56, 17)
        Me.radDelete.TabIndex = 8
        Me.radDelete.TabStop = True
        Me.radDelete.Text = "Delete"
        Me.radDelete.UseVisualStyleBackColor = True
        '
        'radRegisterOnly
        '
        Me.radRegisterOnly.AutoSize = True
        Me.radRegisterOnly.Location = New System.Drawing.Point(19, 47)
        Me.radRegisterOnly.Name = "radRegisterOnly"
        Me.radRegisterOnly.Size = New System.Drawing.Size(88, 17)
        Me.radRegisterOnly.TabIndex = 7
        Me.radRegisterOnly.Text = "Register Only"
        Me.radRegisterOnly.UseVisualStyleBackColor = True
        '
        'radApproval
        '
        Me.radApproval.AutoSize = True
        Me.radApproval.Location = New System.Drawing.Point(132, 22)
        Me.radApproval.Name = "radApproval"
        Me.radApproval.Size = New System.Drawing.Size(67, 17)
        Me.radApproval.TabIndex = 6
        Me.radApproval.Text = "Approval"
        Me.radApproval.UseVisualStyleBackColor = True
        '
        'radNew
        '
        Me.radNew.AutoSize = True
        Me.radNew.Checked = True
        Me.radNew.Location = New System.Drawing.Point(18, 24)
        Me.radNew.Name = "radNew"
        Me.radNew.Size = New System.Drawing.Size(47, 17)
        Me.radNew.TabIndex = 5
        Me.radNew.TabStop = True
        Me.radNew.Text = "New"
        Me.radNew.UseVisualStyleBackColor = True
        '
        'btnGRNMatching
        '
        Me.btnGRNMatching.Location = New System.Drawing.Point(18, 70)
        Me.btnGRNMatching.Name = "btnGRNMatching"
        Me.btnGRNMatching.Size = New System.Drawing.Size(65, 26)
        Me.btnGRNMatching.TabIndex = 4
        Me.btnGRNMatching.Text = "Load..."
        Me.btnGRNMatching.UseVisualStyleBackColor = True
        '
        'gbCREDAP
        '
        Me.gbCREDAP.Controls.Add(Me.rbtnWebDown)
        Me.gbCREDAP.Controls.Add(Me.rbtnWebUp)
        Me.gbCREDAP.Controls.Add(Me.rbtnGetApprovalStatus)
        Me.gbCREDAP.Controls.Add(Me.rbtnApproverEnquiry)
        Me.gbCREDAP.Controls.Add(Me.rbtnViewEnquiry_5)
        Me.gbCREDAP.Controls.Add(Me.radApproverSelectionNew)
        Me.gbCREDAP.Controls.Add(Me.radApproverSelectionAmend)
        Me.gbCREDAP.Controls.Add(Me.rbtnUserMaintenance)
        Me.gbCREDAP.Controls.Add(Me.rbtnInvPDFCancelSelection)
        Me.gbCREDAP.Controls.Add(Me.Button1)
        Me.gbCREDAP.Controls.Add(Me.rbtnInvPDFViewInvoice)
        Me.gbCREDAP.Controls.Add(Me.rbtnInvPDFUploadFile)
        Me.gbCREDAP.Controls.Add(Me.rbtnInvPDFSelection)
        Me.gbCREDAP.Location = New System.Drawing.Point(245, 432)
        Me.gbCREDAP.Name = "gbCREDAP"
        Me.gbCREDAP.Size = New System.Drawing.Size(197, 297)
        Me.gbCREDAP.TabIndex = 10
        Me.gbCREDAP.TabStop = False
        Me.gbCREDAP.Text = "Creditor Invoice Approval"
        '
        'rbtnWebDown
        '
        Me.rbtnWebDown.AutoSize = True
        Me.rbtnWebDown.Location = New System.Drawing.Point(18, 274)
        Me.rbtnWebDown.Name = "rbtnWebDown"
        Me.rbtnWebDown.Size = New System.Drawing.Size(79, 17)
        Me.rbtnWebDown.TabIndex = 17
        Me.rbtnWebDown.Text = "Web Down"
        Me.rbtnWebDown.UseVisualStyleBackColor = True
        '
        'rbtnWebUp
        '
        Me.rbtnWebUp.AutoSize = True
        Me.rbtnWebUp.Location = New System.Drawing.Point(18, 257)
        Me.rbtnWebUp.Name = "rbtnWebUp"
        Me.rbtnWebUp.Size = New System.Drawing.Size(65, 17)
        Me.rbtnWebUp.TabIndex = 16
        Me.rbtnWebUp.Text = "Web Up"
        Me.rbtnWebUp.UseVisualStyleBackColor = True
        '
        'rbtnGetApprovalStatus
        '
        Me.rbtnGetApprovalStatus.AutoSize = True
        Me.rbtnGetApprovalStatus.Location = New System.Drawing.Point(18, 234)
        Me.rbtnGetApprovalStatus.Name = "rbtnGetApprovalStatus"
        Me.rbtnGetApprovalStatus.Size = New System.Drawing.Size(120, 17)
        Me.rbtnGetApprovalStatus.TabIndex = 15
        Me.rbtnGetApprovalStatus.Text = "Get Approval Status"
        Me.rbtnGetApprovalStatus.UseVisualStyleBackColor = True
        '
        'rbtnApproverEnquiry
        '
        Me.rbtnApproverEnquiry.AutoSize = True
        Me.rbtnApproverEnquiry.Checked = True
        Me.rbtnApproverEnquiry.Location = New System.Drawing.Point(18, 211)
        Me.rbtnApproverEnquiry.Name = "rbtnApproverEnquiry"
        Me.rbtnApproverEnquiry.Size = New System.Drawing.Size(106, 17)
        Me.rbtnApproverEnquiry.TabIndex = 14
        Me.rbtnApproverEnquiry.TabStop = True
        Me.rbtnApproverEnquiry.Text = "Approver Enquiry"
        Me.rbtnApproverEnquiry.UseVisualStyleBackColor = True
        '
        'rbtnViewEnquiry_5
        '
        Me.rbtnViewEnquiry_5.AutoSize = True
        Me.rbtnViewEnquiry_5.Location = New System.Drawing.Point(18, 188)
        Me.rbtnViewEnquiry_5.Name = "rbtnViewEnquiry_5"
        Me.rbtnViewEnquiry_5.Size = New System.Drawing.Size(103, 17)
        Me.rbtnViewEnquiry_5.TabIndex = 13
        Me.rbtnViewEnquiry_5.Text = "Invoices Enquiry"
        Me.rbtnViewEnquiry_5.UseVisualStyleBackColor = True
        '
        'radApproverSelectionNew
        '
        Me.radApproverSelectionNew.AutoSize = True
        Me.radApproverSelectionNew.Location = New System.Drawing.Point(18, 18)
        Me.radApproverSelectionNew.Name = "radApproverSelectionNew"
        Me.radApproverSelectionNew.Size = New System.Drawing.Size(140, 17)
        Me.radApproverSelectionNew.TabIndex = 12
        Me.radApproverSelectionNew.Text = "Approver Selection New"
        Me.radApproverSelectionNew.UseVisualStyleBackColor = True
        '
        'radApproverSelectionAmend
        '
        Me.radApproverSelectionAmend.AutoSize = True
        Me.radApproverSelectionAmend.Location = New System.Drawing.Point(18, 42)
        Me.radApproverSelectionAmend.Name = "radApproverSelectionAmend"
        Me.radApproverSelectionAmend.Size = New System.Drawing.Size(151, 17)
        Me.radApproverSelectionAmend.TabIndex = 11
        Me.radApproverSelectionAmend.Text = "Approver Selection Amend"
        Me.radApproverSelectionAmend.UseVisualStyleBackColor = True
        '
        'rbtnUserMaintenance
        '
        Me.rbtnUserMaintenance.AutoSize = True
        Me.rbtnUserMaintenance.Location = New System.Drawing.Point(18, 161)
        Me.rbtnUserMaintenance.Name = "rbtnUserMaintenance"
        Me.rbtnUserMaintenance.Size = New System.Drawing.Size(112, 17)
        Me.rbtnUserMaintenance.TabIndex = 10
        Me.rbtnUserMaintenance.Text = "User Maintenance"
        Me.rbtnUserMaintenance.UseVisualStyleBackColor = True
        '
        'rbtnInvPDFCancelSelection
        '
        Me.rbtnInvPDFCancelSelection.AutoSize = True
        Me.rbtnInvPDFCancelSelection.Location = New System.Drawing.Point(18, 89)
        Me.rbtnInvPDFCancelSelection.Name = "rbtnInvPDFCancelSelection"
        Me.rbtnInvPDFCancelSelection.Size = New System.Drawing.Size(129, 17)
        Me.rbtnInvPDFCancelSelection.TabIndex = 9
        Me.rbtnInvPDFCancelSelection.Text = "Cancel PDF Selection"
        Me.rbtnInvPDFCancelSelection.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(96, 261)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(65, 26)
        Me.Button1.TabIndex = 8
        Me.Button1.Text = "Load..."
        Me.Button1.UseVisualStyleBackColor = True
        '
        'rbtnInvPDFViewInvoice
        '
        Me.rbtnInvPDFViewInvoice.AutoSize = True
        Me.rbtnInvPDFViewInvoice.Location = New System.Drawing.Point(18, 135)
        Me.rbtnInvPDFViewInvoice.Name = "rbtnInvPDFViewInvoice"
        Me.rbtnInvPDFViewInvoice.Size = New System.Drawing.Size(100, 17)
        Me.rbtnInvPDFViewInvoice.TabIndex = 7
        Me.rbtnInvPDFViewInvoice.Text = "View Document"
        Me.rbtnInvPDFViewInvoice.UseVisualStyleBackColor = True
        '
        'rbtnInvPDFUploadFile
        '
        Me.rbtnInvPDFUploadFile.AutoSize = True
        Me.rbtnInvPDFUploadFile.Location = New System.Drawing.Point(18, 112)
        Me.rbtnInvPDFUploadFile.Name = "rbtnInvPDFUploadFile"
        Me.rbtnInvPDFUploadFile.Size = New System.Drawing.Size(125, 17)
        Me.rbtnInvPDFUploadFile.TabIndex = 6
        Me.rbtnInvPDFUploadFile.Text = "Post Booking Upload"
        Me.rbtnInvPDFUploadFile.UseVisualStyleBackColor = True
        '
        'rbtnInvPDFSelection
        '
        Me.rbtnInvPDFSelection.AutoSize = True
        Me.rbtnInvPDFSelection.Location = New System.Drawing.Point(18, 66)
        Me.rbtnInvPDFSelection.Name = "rbtnInvPDFSelection"
        Me.rbtnInvPDFSelection.Size = New System.Drawing.Size(93, 17)
        Me.rbtnInvPDFSelection.TabIndex = 5
        Me.rbtnInvPDFSelection.Text = "PDF Selection"
        Me.rbtnInvPDFSelection.UseVisualStyleBackColor = True
        '
        'rbtnFMAMoveInvoice
        '
        Me.rbtnFMAMoveInvoice.AutoSize = True
        Me.rbtnFMAMoveInvoice.Location = New System.Drawing.Point(18, 234)
        Me.rbtnFMAMoveInvoice.Name = "rbtnFMAMoveInvoice"
        Me.rbtnFMAMoveInvoice.Size = New System.Drawing.Size(115, 17)
        Me.rbtnFMAMoveInvoice.TabIndex = 14
        Me.rbtnFMAMoveInvoice.Text = "FMA Move Invoice"
        Me.rbtnFMAMoveInvoice.UseVisualStyleBackColor = True
        '
        'grpFMAExpenseAccruals
        '
        Me.grpFMAExpenseAccruals.Controls.Add(Me.btnLoadExpenseAccruals)
        Me.grpFMAExpenseAccruals.Location = New System.Drawing.Point(467, 588)
        Me.grpFMAExpenseAccruals.Name = "grpFMAExpenseAccruals"
        Me.grpFMAExpenseAccruals.Size = New System.Drawing.Size(190, 54)
        Me.grpFMAExpenseAccruals.TabIndex = 11
        Me.grpFMAExpenseAccruals.TabStop = False
        Me.grpFMAExpenseAccruals.Text = "FMA Expense Accruals"
        '
        'btnLoadExpenseAccruals
        '
        Me.btnLoadExpenseAccruals.Location = New System.Drawing.Point(15, 22)
        Me.btnLoadExpenseAccruals.Name = "btnLoadExpenseAccruals"
        Me.btnLoadExpenseAccruals.Size = New System.Drawing.Size(65, 26)
        Me.btnLoadExpenseAccruals.TabIndex = 4
        Me.btnLoadExpenseAccruals.Text = "Load..."
        Me.btnLoadExpenseAccruals.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        Me.Timer1.Interval = 10000
        '
        'grpWSO
        '
        Me.grpWSO.Controls.Add(Me.rbtnWSO_2)
        Me.grpWSO.Controls.Add(Me.rbtnWSO_1)
        Me.grpWSO.Controls.Add(Me.btnWSO)
        Me.grpWSO.Location = New System.Drawing.Point(12, 500)
        Me.grpWSO.Name = "grpWSO"
        Me.grpWSO.Size = New System.Drawing.Size(216, 84)
        Me.grpWSO.TabIndex = 12
        Me.grpWSO.TabStop = False
        Me.grpWSO.Text = "FMA WsO"
        '
        'rbtnWSO_2
        '
        Me.rbtnWSO_2.AutoSize = True
        Me.rbtnWSO_2.Location = New System.Drawing.Point(99, 19)
        Me.rbtnWSO_2.Name = "rbtnWSO_2"
        Me.rbtnWSO_2.Size = New System.Drawing.Size(69, 17)
        Me.rbtnWSO_2.TabIndex = 6
        Me.rbtnWSO_2.Text = "Balances"
        Me.rbtnWSO_2.UseVisualStyleBackColor = True
        '
        'rbtnWSO_1
        '
        Me.rbtnWSO_1.AutoSize = True
        Me.rbtnWSO_1.Checked = True
        Me.rbtnWSO_1.Location = New System.Drawing.Point(17, 21)
        Me.rbtnWSO_1.Name = "rbtnWSO_1"
        Me.rbtnWSO_1.Size = New System.Drawing.Size(58, 17)
        Me.rbtnWSO_1.TabIndex = 5
        Me.rbtnWSO_1.TabStop = True
        Me.rbtnWSO_1.Text = "Normal"
        Me.rbtnWSO_1.UseVisualStyleBackColor = True
        '
        'btnWSO
        '
        Me.btnWSO.Location = New System.Drawing.Point(10, 44)
        Me.btnWSO.Name = "btnWSO"
        Me.btnWSO.Size = New System.Drawing.Size(65, 26)
        Me.btnWSO.TabIndex = 4
        Me.btnWSO.Text = "Load..."
        Me.btnWSO.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rbtnErrorTest)
        Me.GroupBox1.Controls.Add(Me.rbtnADVEXPTNominals)
        Me.GroupBox1.Controls.Add(Me.rbtnADVEXPTSubledger)
        Me.GroupBox1.Controls.Add(Me.rbtnADVEXPTAll)
        Me.GroupBox1.Controls.Add(Me.Button2)
        Me.GroupBox1.Location = New System.Drawing.Point(464, 18)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(236, 153)
        Me.GroupBox1.TabIndex = 13
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "FMA CHISTA Advanced Export"
        '
        'rbtnErrorTest
        '
        Me.rbtnErrorTest.AutoSize = True
        Me.rbtnErrorTest.Location = New System.Drawing.Point(17, 90)
        Me.rbtnErrorTest.Name = "rbtnErrorTest"
        Me.rbtnErrorTest.Size = New System.Drawing.Size(71, 17)
        Me.rbtnErrorTest.TabIndex = 6
        Me.rbtnErrorTest.Text = "Error Test"
        Me.rbtnErrorTest.UseVisualStyleBackColor = True
        '
        'rbtnADVEXPTNominals
        '
        Me.rbtnADVEXPTNominals.AutoSize = True
        Me.rbtnADVEXPTNominals.Location = New System.Drawing.Point(17, 67)
        Me.rbtnADVEXPTNominals.Name = "rbtnADVEXPTNominals"
        Me.rbtnADVEXPTNominals.Size = New System.Drawing.Size(68, 17)
        Me.rbtnADVEXPTNominals.TabIndex = 6
        Me.rbtnADVEXPTNominals.Text = "Nominals"
        Me.rbtnADVEXPTNominals.UseVisualStyleBackColor = True
        '
        'rbtnADVEXPTSubledger
        '
        Me.rbtnADVEXPTSubledger.AutoSize = True
        Me.rbtnADVEXPTSubledger.Location = New System.Drawing.Point(17, 44)
        Me.rbtnADVEXPTSubledger.Name = "rbtnADVEXPTSubledger"
        Me.rbtnADVEXPTSubledger.Size = New System.Drawing.Size(73, 17)
        Me.rbtnADVEXPTSubledger.TabIndex = 6
        Me.rbtnADVEXPTSubledger.Text = "Subledger"
        Me.rbtnADVEXPTSubledger.UseVisualStyleBackColor = True
        '
        'rbtnADVEXPTAll
        '
        Me.rbtnADVEXPTAll.AutoSize = True
        Me.rbtnADVEXPTAll.Checked = True
        Me.rbtnADVEXPTAll.Location = New System.Drawing.Point(17, 21)
        Me.rbtnADVEXPTAll.Name = "rbtnADVEXPTAll"
        Me.rbtnADVEXPTAll.Size = New System.Drawing.Size(36, 17)
        Me.rbtnADVEXPTAll.TabIndex = 5
        Me.rbtnADVEXPTAll.TabStop = True
        Me.rbtnADVEXPTAll.Text = "All"
        Me.rbtnADVEXPTAll.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(17, 113)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(65, 26)
        Me.Button2.TabIndex = 4
        Me.Button2.Text = "Load..."
        Me.Button2.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.RadioButton1)
        Me.GroupBox2.Controls.Add(Me.Button3)
        Me.GroupBox2.Controls.Add(Me.RadioButton4)
        Me.GroupBox2.Location = New System.Drawing.Point(464, 184)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(238, 110)
        Me.GroupBox2.TabIndex = 14
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Other FMA"
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(20, 43)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(216, 17)
        Me.RadioButton1.TabIndex = 3
        Me.RadioButton1.Text = "FMA Yearly Transaction Report (Any Co)"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(17, 66)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(65, 26)
        Me.Button3.TabIndex = 2
        Me.Button3.Text = "Load..."
        Me.Button3.UseVisualStyleBackColor = True
        '
        'RadioButton4
        '
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.Checked = True
        Me.RadioButton4.Location = New System.Drawing.Point(21, 21)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(173, 17)
        Me.RadioButton4.TabIndex = 0
        Me.RadioButton4.TabStop = True
        Me.RadioButton4.Text = "FMA Yearly Transaction Report"
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'grpFMAFixedAssets
        '
        Me.grpFMAFixedAssets.Controls.Add(Me.rbtnFixedAssets_4)
        Me.grpFMAFixedAssets.Controls.Add(Me.rbtnFixedAssets_3)
        Me.grpFMAFixedAssets.Controls.Add(Me.rbtnFixedAssets_2)
        Me.grpFMAFixedAssets.Controls.Add(Me.btnFixedAssets)
        Me.grpFMAFixedAssets.Controls.Add(Me.rbtnFixedAssets_1)
        Me.grpFMAFixedAssets.Location = New System.Drawing.Point(711, 85)
        Me.grpFMAFixedAssets.Name = "grpFMAFixedAssets"
        Me.grpFMAFixedAssets.Size = New System.Drawing.Size(207, 157)
        Me.grpFMAFixedAssets.TabIndex = 15
        Me.grpFMAFixedAssets.TabStop = False
        Me.grpFMAFixedAssets.Text = "Fixed Assets Control"
        '
        'rbtnFixedAssets_4
        '
        Me.rbtnFixedAssets_4.AutoSize = True
        Me.rbtnFixedAssets_4.Location = New System.Drawing.Point(12, 43)
        Me.rbtnFixedAssets_4.Name = "rbtnFixedAssets_4"
        Me.rbtnFixedAssets_4.Size = New System.Drawing.Size(183, 17)
        Me.rbtnFixedAssets_4.TabIndex = 6
        Me.rbtnFixedAssets_4.Text = "Fixed Assets Master Data Enquriy"
        Me.rbtnFixedAssets_4.UseVisualStyleBackColor = True
        '
        'rbtnFixedAssets_3
        '
        Me.rbtnFixedAssets_3.AutoSize = True
        Me.rbtnFixedAssets_3.Location = New System.Drawing.Point(11, 66)
        Me.rbtnFixedAssets_3.Name = "rbtnFixedAssets_3"
        Me.rbtnFixedAssets_3.Size = New System.Drawing.Size(155, 17)
        Me.rbtnFixedAssets_3.TabIndex = 5
        Me.rbtnFixedAssets_3.Text = "F.A. Additional Data Control"
        Me.rbtnFixedAssets_3.UseVisualStyleBackColor = True
        '
        'rbtnFixedAssets_2
        '
        Me.rbtnFixedAssets_2.AutoSize = True
        Me.rbtnFixedAssets_2.Location = New System.Drawing.Point(12, 92)
        Me.rbtnFixedAssets_2.Name = "rbtnFixedAssets_2"
        Me.rbtnFixedAssets_2.Size = New System.Drawing.Size(172, 17)
        Me.rbtnFixedAssets_2.TabIndex = 4
        Me.rbtnFixedAssets_2.Text = "Import Fixed Asset Master Data"
        Me.rbtnFixedAssets_2.UseVisualStyleBackColor = True
        '
        'btnFixedAssets
        '
        Me.btnFixedAssets.Location = New System.Drawing.Point(18, 123)
        Me.btnFixedAssets.Name = "btnFixedAssets"
        Me.btnFixedAssets.Size = New System.Drawing.Size(65, 26)
        Me.btnFixedAssets.TabIndex = 3
        Me.btnFixedAssets.Text = "Load..."
        Me.btnFixedAssets.UseVisualStyleBackColor = True
        '
        'rbtnFixedAssets_1
        '
        Me.rbtnFixedAssets_1.AutoSize = True
        Me.rbtnFixedAssets_1.Checked = True
        Me.rbtnFixedAssets_1.Location = New System.Drawing.Point(12, 19)
        Me.rbtnFixedAssets_1.Name = "rbtnFixedAssets_1"
        Me.rbtnFixedAssets_1.Size = New System.Drawing.Size(182, 17)
        Me.rbtnFixedAssets_1.TabIndex = 1
        Me.rbtnFixedAssets_1.TabStop = True
        Me.rbtnFixedAssets_1.Text = "Add or Amend Asset Master Data"
        Me.rbtnFixedAssets_1.UseVisualStyleBackColor = True
        '
        'btnTestTJControls
        '
        Me.btnTestTJControls.Location = New System.Drawing.Point(345, 767)
        Me.btnTestTJControls.Name = "btnTestTJControls"
        Me.btnTestTJControls.Size = New System.Drawing.Size(101, 28)
        Me.btnTestTJControls.TabIndex = 16
        Me.btnTestTJControls.Text = "Test VELMENEX Controls"
        Me.btnTestTJControls.UseVisualStyleBackColor = True
        Me.btnTestTJControls.Visible = False
        '
        'btnFMAUsers
        '
        Me.btnFMAUsers.Location = New System.Drawing.Point(239, 735)
        Me.btnFMAUsers.Name = "btnFMAUsers"
        Me.btnFMAUsers.Size = New System.Drawing.Size(98, 26)
        Me.btnFMAUsers.TabIndex = 16
        Me.btnFMAUsers.Text = "FMA Users (992)"
        Me.btnFMAUsers.UseVisualStyleBackColor = True
        '
        'gbFMASalesInvoicing
        '
        Me.gbFMASalesInvoicing.Controls.Add(Me.rbtnInvDeferredRevenueMaintenance)
        Me.gbFMASalesInvoicing.Controls.Add(Me.rbtnInvDeferredRevenueEnquiry)
        Me.gbFMASalesInvoicing.Controls.Add(Me.rbtnInvControls)
        Me.gbFMASalesInvoicing.Controls.Add(Me.rbtnInvNarratives)
        Me.gbFMASalesInvoicing.Controls.Add(Me.rbtnInvoiceEnquiry)
        Me.gbFMASalesInvoicing.Controls.Add(Me.rbtnNewInvoice)
        Me.gbFMASalesInvoicing.Controls.Add(Me.btnFMASalesInv)
        Me.gbFMASalesInvoicing.Location = New System.Drawing.Point(468, 304)
        Me.gbFMASalesInvoicing.Name = "gbFMASalesInvoicing"
        Me.gbFMASalesInvoicing.Size = New System.Drawing.Size(234, 199)
        Me.gbFMASalesInvoicing.TabIndex = 17
        Me.gbFMASalesInvoicing.TabStop = False
        Me.gbFMASalesInvoicing.Text = "FMA Sales Invoicing"
        '
        'rbtnInvDeferredRevenueMaintenance
        '
        Me.rbtnInvDeferredRevenueMaintenance.AutoSize = True
        Me.rbtnInvDeferredRevenueMaintenance.Location = New System.Drawing.Point(17, 138)
        Me.rbtnInvDeferredRevenueMaintenance.Name = "rbtnInvDeferredRevenueMaintenance"
        Me.rbtnInvDeferredRevenueMaintenance.Size = New System.Drawing.Size(178, 17)
        Me.rbtnInvDeferredRevenueMaintenance.TabIndex = 7
        Me.rbtnInvDeferredRevenueMaintenance.Text = "Deferred Revenue Maintenance"
        Me.rbtnInvDeferredRevenueMaintenance.UseVisualStyleBackColor = True
        '
        'rbtnInvDeferredRevenueEnquiry
        '
        Me.rbtnInvDeferredRevenueEnquiry.AutoSize = True
        Me.rbtnInvDeferredRevenueEnquiry.Location = New System.Drawing.Point(17, 115)
        Me.rbtnInvDeferredRevenueEnquiry.Name = "rbtnInvDeferredRevenueEnquiry"
        Me.rbtnInvDeferredRevenueEnquiry.Size = New System.Drawing.Size(151, 17)
        Me.rbtnInvDeferredRevenueEnquiry.TabIndex = 7
        Me.rbtnInvDeferredRevenueEnquiry.Text = "Deferred Revenue Enquiry"
        Me.rbtnInvDeferredRevenueEnquiry.UseVisualStyleBackColor = True
        '
        'rbtnInvControls
        '
        Me.rbtnInvControls.AutoSize = True
        Me.rbtnInvControls.Location = New System.Drawing.Point(17, 90)
        Me.rbtnInvControls.Name = "rbtnInvControls"
        Me.rbtnInvControls.Size = New System.Drawing.Size(114, 17)
        Me.rbtnInvControls.TabIndex = 6
        Me.rbtnInvControls.Text = "Control Parameters"
        Me.rbtnInvControls.UseVisualStyleBackColor = True
        '
        'rbtnInvNarratives
        '
        Me.rbtnInvNarratives.AutoSize = True
        Me.rbtnInvNarratives.Location = New System.Drawing.Point(17, 67)
        Me.rbtnInvNarratives.Name = "rbtnInvNarratives"
        Me.rbtnInvNarratives.Size = New System.Drawing.Size(119, 17)
        Me.rbtnInvNarratives.TabIndex = 6
        Me.rbtnInvNarratives.Text = "Standard Narratives"
        Me.rbtnInvNarratives.UseVisualStyleBackColor = True
        '
        'rbtnInvoiceEnquiry
        '
        Me.rbtnInvoiceEnquiry.AutoSize = True
        Me.rbtnInvoiceEnquiry.Location = New System.Drawing.Point(17, 44)
        Me.rbtnInvoiceEnquiry.Name = "rbtnInvoiceEnquiry"
        Me.rbtnInvoiceEnquiry.Size = New System.Drawing.Size(98, 17)
        Me.rbtnInvoiceEnquiry.TabIndex = 6
        Me.rbtnInvoiceEnquiry.Text = "Invoice Enquiry"
        Me.rbtnInvoiceEnquiry.UseVisualStyleBackColor = True
        '
        'rbtnNewInvoice
        '
        Me.rbtnNewInvoice.AutoSize = True
        Me.rbtnNewInvoice.Checked = True
        Me.rbtnNewInvoice.Location = New System.Drawing.Point(17, 21)
        Me.rbtnNewInvoice.Name = "rbtnNewInvoice"
        Me.rbtnNewInvoice.Size = New System.Drawing.Size(85, 17)
        Me.rbtnNewInvoice.TabIndex = 5
        Me.rbtnNewInvoice.TabStop = True
        Me.rbtnNewInvoice.Text = "New Invoice"
        Me.rbtnNewInvoice.UseVisualStyleBackColor = True
        '
        'btnFMASalesInv
        '
        Me.btnFMASalesInv.Location = New System.Drawing.Point(17, 161)
        Me.btnFMASalesInv.Name = "btnFMASalesInv"
        Me.btnFMASalesInv.Size = New System.Drawing.Size(65, 26)
        Me.btnFMASalesInv.TabIndex = 4
        Me.btnFMASalesInv.Text = "Load..."
        Me.btnFMASalesInv.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Button4)
        Me.GroupBox3.Controls.Add(Me.tjcboTest)
        Me.GroupBox3.Location = New System.Drawing.Point(468, 653)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(205, 74)
        Me.GroupBox3.TabIndex = 18
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "VELMENEX User Controls"
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(17, 19)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(65, 26)
        Me.Button4.TabIndex = 6
        Me.Button4.Text = "Load..."
        Me.Button4.UseVisualStyleBackColor = True
        '
        'tjcboTest
        '
        Me.tjcboTest.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboTest.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboTest.ComboType = LanriTra.ucTJCombo.ComboTypes.COMBO_STATUS
        Me.tjcboTest.ComboUsage = LanriTra.ucTJCombo.ComboUsages.COMBO_VALIDATION
        Me.tjcboTest.DataBinding = ""
        Me.tjcboTest.DelayValidation = False
        Me.tjcboTest.DisplayAdditionalColums = False
        Me.tjcboTest.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboTest.Location = New System.Drawing.Point(89, 23)
        Me.tjcboTest.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboTest.MaxLength = 1
        Me.tjcboTest.Name = "tjcboTest"
        Me.tjcboTest.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboTest.ReadOnly = False
        Me.tjcboTest.Size = New System.Drawing.Size(100, 22)
        Me.tjcboTest.TabIndex = 5
        Me.tjcboTest.Tag = "STATUS"
        Me.tjcboTest.TJLabelControl = Nothing
        Me.tjcboTest.ValueIsHidden = True
        Me.tjcboTest.ValueIsNumeric = True
        '
        'grpAccountEnquiries
        '
        Me.grpAccountEnquiries.Controls.Add(Me.rbtnAccNotes)
        Me.grpAccountEnquiries.Controls.Add(Me.btnAccountEnquiries)
        Me.grpAccountEnquiries.Controls.Add(Me.rbtnACodeHistory)
        Me.grpAccountEnquiries.Location = New System.Drawing.Point(468, 509)
        Me.grpAccountEnquiries.Name = "grpAccountEnquiries"
        Me.grpAccountEnquiries.Size = New System.Drawing.Size(190, 73)
        Me.grpAccountEnquiries.TabIndex = 19
        Me.grpAccountEnquiries.TabStop = False
        Me.grpAccountEnquiries.Text = "Account Enquiries/Notes"
        '
        'rbtnAccNotes
        '
        Me.rbtnAccNotes.AutoSize = True
        Me.rbtnAccNotes.Checked = True
        Me.rbtnAccNotes.Location = New System.Drawing.Point(83, 47)
        Me.rbtnAccNotes.Name = "rbtnAccNotes"
        Me.rbtnAccNotes.Size = New System.Drawing.Size(74, 17)
        Me.rbtnAccNotes.TabIndex = 5
        Me.rbtnAccNotes.TabStop = True
        Me.rbtnAccNotes.Text = "A/c Notes"
        Me.rbtnAccNotes.UseVisualStyleBackColor = True
        '
        'btnAccountEnquiries
        '
        Me.btnAccountEnquiries.Location = New System.Drawing.Point(7, 42)
        Me.btnAccountEnquiries.Name = "btnAccountEnquiries"
        Me.btnAccountEnquiries.Size = New System.Drawing.Size(65, 26)
        Me.btnAccountEnquiries.TabIndex = 4
        Me.btnAccountEnquiries.Text = "Load..."
        Me.btnAccountEnquiries.UseVisualStyleBackColor = True
        '
        'rbtnACodeHistory
        '
        Me.rbtnACodeHistory.AutoSize = True
        Me.rbtnACodeHistory.Enabled = False
        Me.rbtnACodeHistory.Location = New System.Drawing.Point(7, 19)
        Me.rbtnACodeHistory.Name = "rbtnACodeHistory"
        Me.rbtnACodeHistory.Size = New System.Drawing.Size(126, 17)
        Me.rbtnACodeHistory.TabIndex = 2
        Me.rbtnACodeHistory.Text = "Analysis Code History"
        Me.rbtnACodeHistory.UseVisualStyleBackColor = True
        '
        'grpFMATheme
        '
        Me.grpFMATheme.Controls.Add(Me.tjtxtReadOnly)
        Me.grpFMATheme.Controls.Add(Me.ComboBox1)
        Me.grpFMATheme.Location = New System.Drawing.Point(711, 18)
        Me.grpFMATheme.Name = "grpFMATheme"
        Me.grpFMATheme.Size = New System.Drawing.Size(222, 55)
        Me.grpFMATheme.TabIndex = 20
        Me.grpFMATheme.TabStop = False
        Me.grpFMATheme.Text = "FMA Theme"
        '
        'tjtxtReadOnly
        '
        Me.tjtxtReadOnly.AcceptsReturn = False
        Me.tjtxtReadOnly.AccessibleName = ""
        Me.tjtxtReadOnly.AllowPopup = False
        Me.tjtxtReadOnly.AllowSpaces = False
        Me.tjtxtReadOnly.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtReadOnly.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtReadOnly.DataBinding = ""
        Me.tjtxtReadOnly.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtReadOnly.IsAlphaNum = False
        Me.tjtxtReadOnly.IsAlphaNumSpaces = False
        Me.tjtxtReadOnly.IsAssetNo = False
        Me.tjtxtReadOnly.IsPassword = False
        Me.tjtxtReadOnly.IsPhoneNo = False
        Me.tjtxtReadOnly.Location = New System.Drawing.Point(138, 20)
        Me.tjtxtReadOnly.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtReadOnly.MaximumSize = New System.Drawing.Size(9999, 22)
        Me.tjtxtReadOnly.MaxLength = 100
        Me.tjtxtReadOnly.MinimumSize = New System.Drawing.Size(0, 22)
        Me.tjtxtReadOnly.Name = "tjtxtReadOnly"
        Me.tjtxtReadOnly.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtReadOnly.ReadOnly = True
        Me.tjtxtReadOnly.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtReadOnly.Size = New System.Drawing.Size(66, 22)
        Me.tjtxtReadOnly.TabIndex = 1069
        Me.tjtxtReadOnly.TabStop = False
        Me.tjtxtReadOnly.Tag = ""
        Me.tjtxtReadOnly.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtReadOnly.TextBoxUsage = LanriTra.ucTJTextBox.TextBoxUsages.TEXTBOX_RANGE_FILTER
        Me.tjtxtReadOnly.TJLabelControl = Nothing
        Me.tjtxtReadOnly.ValueIsNumeric = False
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"FMA STANDARD", "WINDOWS SETTING", "MUSHROOM", "CREME CARAMEL", "PISTACHIO", "AUBERGINE", "CARROT", "ORGANIC", "SPEARMINT"})
        Me.ComboBox1.Location = New System.Drawing.Point(6, 21)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox1.TabIndex = 8
        '
        'grpFMAMasterData
        '
        Me.grpFMAMasterData.Controls.Add(Me.rbtn_MasterData_17)
        Me.grpFMAMasterData.Controls.Add(Me.rbtn_MasterData_8)
        Me.grpFMAMasterData.Controls.Add(Me.rbtn_MasterData_7)
        Me.grpFMAMasterData.Controls.Add(Me.rbtn_MasterData_6)
        Me.grpFMAMasterData.Controls.Add(Me.rbtn_MasterData_5)
        Me.grpFMAMasterData.Controls.Add(Me.rbtn_MasterData_10)
        Me.grpFMAMasterData.Controls.Add(Me.rbtn_MasterData_4)
        Me.grpFMAMasterData.Controls.Add(Me.rbtn_MasterData_3)
        Me.grpFMAMasterData.Controls.Add(Me.rbtn_MasterData_16)
        Me.grpFMAMasterData.Controls.Add(Me.rbtn_MasterData_15)
        Me.grpFMAMasterData.Controls.Add(Me.rbtn_MasterData_14)
        Me.grpFMAMasterData.Controls.Add(Me.rbtn_MasterData_13)
        Me.grpFMAMasterData.Controls.Add(Me.rbtn_MasterData_12)
        Me.grpFMAMasterData.Controls.Add(Me.btnAccountMaster)
        Me.grpFMAMasterData.Controls.Add(Me.rbtn_MasterData_2)
        Me.grpFMAMasterData.Controls.Add(Me.rbtn_MasterData_1)
        Me.grpFMAMasterData.Controls.Add(Me.rbtn_MasterData_11)
        Me.grpFMAMasterData.Location = New System.Drawing.Point(711, 250)
        Me.grpFMAMasterData.Name = "grpFMAMasterData"
        Me.grpFMAMasterData.Size = New System.Drawing.Size(209, 477)
        Me.grpFMAMasterData.TabIndex = 21
        Me.grpFMAMasterData.TabStop = False
        Me.grpFMAMasterData.Text = "Master Data Amendments"
        '
        'rbtn_MasterData_17
        '
        Me.rbtn_MasterData_17.AutoSize = True
        Me.rbtn_MasterData_17.Checked = True
        Me.rbtn_MasterData_17.Location = New System.Drawing.Point(10, 399)
        Me.rbtn_MasterData_17.Name = "rbtn_MasterData_17"
        Me.rbtn_MasterData_17.Size = New System.Drawing.Size(168, 17)
        Me.rbtn_MasterData_17.TabIndex = 18
        Me.rbtn_MasterData_17.TabStop = True
        Me.rbtn_MasterData_17.Text = "Master Data Amendment Logs"
        Me.rbtn_MasterData_17.UseVisualStyleBackColor = True
        '
        'rbtn_MasterData_8
        '
        Me.rbtn_MasterData_8.AutoSize = True
        Me.rbtn_MasterData_8.Location = New System.Drawing.Point(10, 190)
        Me.rbtn_MasterData_8.Name = "rbtn_MasterData_8"
        Me.rbtn_MasterData_8.Size = New System.Drawing.Size(164, 17)
        Me.rbtn_MasterData_8.TabIndex = 17
        Me.rbtn_MasterData_8.Text = "Debtor Account Data Enquriy"
        Me.rbtn_MasterData_8.UseVisualStyleBackColor = True
        '
        'rbtn_MasterData_7
        '
        Me.rbtn_MasterData_7.AutoSize = True
        Me.rbtn_MasterData_7.Location = New System.Drawing.Point(10, 168)
        Me.rbtn_MasterData_7.Name = "rbtn_MasterData_7"
        Me.rbtn_MasterData_7.Size = New System.Drawing.Size(162, 17)
        Me.rbtn_MasterData_7.TabIndex = 16
        Me.rbtn_MasterData_7.Text = "Amend Debtor Account Data"
        Me.rbtn_MasterData_7.UseVisualStyleBackColor = True
        '
        'rbtn_MasterData_6
        '
        Me.rbtn_MasterData_6.AutoSize = True
        Me.rbtn_MasterData_6.Location = New System.Drawing.Point(10, 140)
        Me.rbtn_MasterData_6.Name = "rbtn_MasterData_6"
        Me.rbtn_MasterData_6.Size = New System.Drawing.Size(168, 17)
        Me.rbtn_MasterData_6.TabIndex = 15
        Me.rbtn_MasterData_6.Text = "Creditor Account Data Enquriy"
        Me.rbtn_MasterData_6.UseVisualStyleBackColor = True
        '
        'rbtn_MasterData_5
        '
        Me.rbtn_MasterData_5.AutoSize = True
        Me.rbtn_MasterData_5.Location = New System.Drawing.Point(10, 118)
        Me.rbtn_MasterData_5.Name = "rbtn_MasterData_5"
        Me.rbtn_MasterData_5.Size = New System.Drawing.Size(166, 17)
        Me.rbtn_MasterData_5.TabIndex = 14
        Me.rbtn_MasterData_5.Text = "Amend Creditor Account Data"
        Me.rbtn_MasterData_5.UseVisualStyleBackColor = True
        '
        'rbtn_MasterData_10
        '
        Me.rbtn_MasterData_10.AutoSize = True
        Me.rbtn_MasterData_10.Location = New System.Drawing.Point(10, 219)
        Me.rbtn_MasterData_10.Name = "rbtn_MasterData_10"
        Me.rbtn_MasterData_10.Size = New System.Drawing.Size(166, 17)
        Me.rbtn_MasterData_10.TabIndex = 13
        Me.rbtn_MasterData_10.Text = "Amend Company Master Data"
        Me.rbtn_MasterData_10.UseVisualStyleBackColor = True
        '
        'rbtn_MasterData_4
        '
        Me.rbtn_MasterData_4.AutoSize = True
        Me.rbtn_MasterData_4.Location = New System.Drawing.Point(10, 91)
        Me.rbtn_MasterData_4.Name = "rbtn_MasterData_4"
        Me.rbtn_MasterData_4.Size = New System.Drawing.Size(180, 17)
        Me.rbtn_MasterData_4.TabIndex = 12
        Me.rbtn_MasterData_4.Text = "Subledger Account Data Enquriy"
        Me.rbtn_MasterData_4.UseVisualStyleBackColor = True
        '
        'rbtn_MasterData_3
        '
        Me.rbtn_MasterData_3.AutoSize = True
        Me.rbtn_MasterData_3.Location = New System.Drawing.Point(10, 69)
        Me.rbtn_MasterData_3.Name = "rbtn_MasterData_3"
        Me.rbtn_MasterData_3.Size = New System.Drawing.Size(178, 17)
        Me.rbtn_MasterData_3.TabIndex = 11
        Me.rbtn_MasterData_3.Text = "Amend Subledger Account Data"
        Me.rbtn_MasterData_3.UseVisualStyleBackColor = True
        '
        'rbtn_MasterData_16
        '
        Me.rbtn_MasterData_16.AutoSize = True
        Me.rbtn_MasterData_16.Location = New System.Drawing.Point(10, 370)
        Me.rbtn_MasterData_16.Name = "rbtn_MasterData_16"
        Me.rbtn_MasterData_16.Size = New System.Drawing.Size(124, 17)
        Me.rbtn_MasterData_16.TabIndex = 10
        Me.rbtn_MasterData_16.Text = "A-Code Data Enquiry"
        Me.rbtn_MasterData_16.UseVisualStyleBackColor = True
        '
        'rbtn_MasterData_15
        '
        Me.rbtn_MasterData_15.AutoSize = True
        Me.rbtn_MasterData_15.Location = New System.Drawing.Point(10, 347)
        Me.rbtn_MasterData_15.Name = "rbtn_MasterData_15"
        Me.rbtn_MasterData_15.Size = New System.Drawing.Size(122, 17)
        Me.rbtn_MasterData_15.TabIndex = 9
        Me.rbtn_MasterData_15.Text = "Amend A-Code Data"
        Me.rbtn_MasterData_15.UseVisualStyleBackColor = True
        '
        'rbtn_MasterData_14
        '
        Me.rbtn_MasterData_14.AutoSize = True
        Me.rbtn_MasterData_14.Location = New System.Drawing.Point(10, 319)
        Me.rbtn_MasterData_14.Name = "rbtn_MasterData_14"
        Me.rbtn_MasterData_14.Size = New System.Drawing.Size(122, 17)
        Me.rbtn_MasterData_14.TabIndex = 8
        Me.rbtn_MasterData_14.Text = "Project Data Enquiry"
        Me.rbtn_MasterData_14.UseVisualStyleBackColor = True
        '
        'rbtn_MasterData_13
        '
        Me.rbtn_MasterData_13.AutoSize = True
        Me.rbtn_MasterData_13.Location = New System.Drawing.Point(10, 298)
        Me.rbtn_MasterData_13.Name = "rbtn_MasterData_13"
        Me.rbtn_MasterData_13.Size = New System.Drawing.Size(120, 17)
        Me.rbtn_MasterData_13.TabIndex = 7
        Me.rbtn_MasterData_13.Text = "Amend Project Data"
        Me.rbtn_MasterData_13.UseVisualStyleBackColor = True
        '
        'rbtn_MasterData_12
        '
        Me.rbtn_MasterData_12.AutoSize = True
        Me.rbtn_MasterData_12.Location = New System.Drawing.Point(10, 272)
        Me.rbtn_MasterData_12.Name = "rbtn_MasterData_12"
        Me.rbtn_MasterData_12.Size = New System.Drawing.Size(144, 17)
        Me.rbtn_MasterData_12.TabIndex = 6
        Me.rbtn_MasterData_12.Text = "Cost Centre Data Enquiry"
        Me.rbtn_MasterData_12.UseVisualStyleBackColor = True
        '
        'btnAccountMaster
        '
        Me.btnAccountMaster.Location = New System.Drawing.Point(11, 422)
        Me.btnAccountMaster.Name = "btnAccountMaster"
        Me.btnAccountMaster.Size = New System.Drawing.Size(65, 26)
        Me.btnAccountMaster.TabIndex = 4
        Me.btnAccountMaster.Text = "Load..."
        Me.btnAccountMaster.UseVisualStyleBackColor = True
        '
        'rbtn_MasterData_2
        '
        Me.rbtn_MasterData_2.AutoSize = True
        Me.rbtn_MasterData_2.Location = New System.Drawing.Point(10, 41)
        Me.rbtn_MasterData_2.Name = "rbtn_MasterData_2"
        Me.rbtn_MasterData_2.Size = New System.Drawing.Size(170, 17)
        Me.rbtn_MasterData_2.TabIndex = 3
        Me.rbtn_MasterData_2.Text = "Nominal Account Data Enquriy"
        Me.rbtn_MasterData_2.UseVisualStyleBackColor = True
        '
        'rbtn_MasterData_1
        '
        Me.rbtn_MasterData_1.AutoSize = True
        Me.rbtn_MasterData_1.Location = New System.Drawing.Point(10, 19)
        Me.rbtn_MasterData_1.Name = "rbtn_MasterData_1"
        Me.rbtn_MasterData_1.Size = New System.Drawing.Size(168, 17)
        Me.rbtn_MasterData_1.TabIndex = 2
        Me.rbtn_MasterData_1.Text = "Amend Nominal Account Data"
        Me.rbtn_MasterData_1.UseVisualStyleBackColor = True
        '
        'rbtn_MasterData_11
        '
        Me.rbtn_MasterData_11.AutoSize = True
        Me.rbtn_MasterData_11.Location = New System.Drawing.Point(10, 249)
        Me.rbtn_MasterData_11.Name = "rbtn_MasterData_11"
        Me.rbtn_MasterData_11.Size = New System.Drawing.Size(142, 17)
        Me.rbtn_MasterData_11.TabIndex = 5
        Me.rbtn_MasterData_11.Text = "Amend Cost Centre Data"
        Me.rbtn_MasterData_11.UseVisualStyleBackColor = True
        '
        'btnImportInvoices
        '
        Me.btnImportInvoices.Location = New System.Drawing.Point(12, 757)
        Me.btnImportInvoices.Name = "btnImportInvoices"
        Me.btnImportInvoices.Size = New System.Drawing.Size(113, 26)
        Me.btnImportInvoices.TabIndex = 22
        Me.btnImportInvoices.Text = "Import Invoices"
        Me.btnImportInvoices.UseVisualStyleBackColor = True
        '
        'btnAutoClose
        '
        Me.btnAutoClose.Location = New System.Drawing.Point(827, 735)
        Me.btnAutoClose.Name = "btnAutoClose"
        Me.btnAutoClose.Size = New System.Drawing.Size(91, 26)
        Me.btnAutoClose.TabIndex = 23
        Me.btnAutoClose.Text = "Auto Close"
        Me.btnAutoClose.UseVisualStyleBackColor = True
        '
        'Timer2
        '
        Me.Timer2.Interval = 10000
        '
        'btnGRENQ
        '
        Me.btnGRENQ.Location = New System.Drawing.Point(466, 733)
        Me.btnGRENQ.Name = "btnGRENQ"
        Me.btnGRENQ.Size = New System.Drawing.Size(86, 26)
        Me.btnGRENQ.TabIndex = 24
        Me.btnGRENQ.Text = "GRN Enquiry"
        Me.btnGRENQ.UseVisualStyleBackColor = True
        '
        'btnFENNOFEN
        '
        Me.btnFENNOFEN.Location = New System.Drawing.Point(587, 733)
        Me.btnFENNOFEN.Name = "btnFENNOFEN"
        Me.btnFENNOFEN.Size = New System.Drawing.Size(86, 26)
        Me.btnFENNOFEN.TabIndex = 25
        Me.btnFENNOFEN.Text = "FENNOFEN"
        Me.btnFENNOFEN.UseVisualStyleBackColor = True
        '
        'btnFMAServer
        '
        Me.btnFMAServer.Location = New System.Drawing.Point(339, 735)
        Me.btnFMAServer.Name = "btnFMAServer"
        Me.btnFMAServer.Size = New System.Drawing.Size(107, 26)
        Me.btnFMAServer.TabIndex = 26
        Me.btnFMAServer.Text = "FMA Server (993)"
        Me.btnFMAServer.UseVisualStyleBackColor = True
        '
        'grpHistEnq
        '
        Me.grpHistEnq.Controls.Add(Me.txtAccount)
        Me.grpHistEnq.Controls.Add(Me.rbtnHistEnq_8)
        Me.grpHistEnq.Controls.Add(Me.rbtnHistEnq_7)
        Me.grpHistEnq.Controls.Add(Me.rbtnHistEnq_6)
        Me.grpHistEnq.Controls.Add(Me.rbtnHistEnq_5)
        Me.grpHistEnq.Controls.Add(Me.rbtnHistEnq_4)
        Me.grpHistEnq.Controls.Add(Me.rbtnHistEnq_3)
        Me.grpHistEnq.Controls.Add(Me.rbtnHistEnq_2)
        Me.grpHistEnq.Controls.Add(Me.rbtnHistEnq_1)
        Me.grpHistEnq.Controls.Add(Me.btnHISTENQ)
        Me.grpHistEnq.Location = New System.Drawing.Point(935, 80)
        Me.grpHistEnq.Name = "grpHistEnq"
        Me.grpHistEnq.Size = New System.Drawing.Size(100, 287)
        Me.grpHistEnq.TabIndex = 28
        Me.grpHistEnq.TabStop = False
        Me.grpHistEnq.Text = "History Enquiry"
        Me.grpHistEnq.Visible = False
        '
        'txtAccount
        '
        Me.txtAccount.AcceptsReturn = True
        Me.txtAccount.BackColor = System.Drawing.SystemColors.Window
        Me.txtAccount.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAccount.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAccount.Location = New System.Drawing.Point(7, 216)
        Me.txtAccount.MaxLength = 0
        Me.txtAccount.Name = "txtAccount"
        Me.txtAccount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAccount.Size = New System.Drawing.Size(70, 20)
        Me.txtAccount.TabIndex = 39
        Me.txtAccount.Text = "0850104"
        '
        'rbtnHistEnq_8
        '
        Me.rbtnHistEnq_8.AutoSize = True
        Me.rbtnHistEnq_8.Location = New System.Drawing.Point(7, 189)
        Me.rbtnHistEnq_8.Name = "rbtnHistEnq_8"
        Me.rbtnHistEnq_8.Size = New System.Drawing.Size(69, 17)
        Me.rbtnHistEnq_8.TabIndex = 36
        Me.rbtnHistEnq_8.Text = "drill to AC"
        Me.rbtnHistEnq_8.UseVisualStyleBackColor = True
        '
        'rbtnHistEnq_7
        '
        Me.rbtnHistEnq_7.AutoSize = True
        Me.rbtnHistEnq_7.Location = New System.Drawing.Point(7, 168)
        Me.rbtnHistEnq_7.Name = "rbtnHistEnq_7"
        Me.rbtnHistEnq_7.Size = New System.Drawing.Size(70, 17)
        Me.rbtnHistEnq_7.TabIndex = 35
        Me.rbtnHistEnq_7.Text = "drill to PR"
        Me.rbtnHistEnq_7.UseVisualStyleBackColor = True
        '
        'rbtnHistEnq_6
        '
        Me.rbtnHistEnq_6.AutoSize = True
        Me.rbtnHistEnq_6.Location = New System.Drawing.Point(7, 145)
        Me.rbtnHistEnq_6.Name = "rbtnHistEnq_6"
        Me.rbtnHistEnq_6.Size = New System.Drawing.Size(69, 17)
        Me.rbtnHistEnq_6.TabIndex = 34
        Me.rbtnHistEnq_6.Text = "drill to CC"
        Me.rbtnHistEnq_6.UseVisualStyleBackColor = True
        '
        'rbtnHistEnq_5
        '
        Me.rbtnHistEnq_5.AutoSize = True
        Me.rbtnHistEnq_5.Location = New System.Drawing.Point(7, 111)
        Me.rbtnHistEnq_5.Name = "rbtnHistEnq_5"
        Me.rbtnHistEnq_5.Size = New System.Drawing.Size(61, 17)
        Me.rbtnHistEnq_5.TabIndex = 33
        Me.rbtnHistEnq_5.Text = "AC only"
        Me.rbtnHistEnq_5.UseVisualStyleBackColor = True
        '
        'rbtnHistEnq_4
        '
        Me.rbtnHistEnq_4.AutoSize = True
        Me.rbtnHistEnq_4.Location = New System.Drawing.Point(7, 88)
        Me.rbtnHistEnq_4.Name = "rbtnHistEnq_4"
        Me.rbtnHistEnq_4.Size = New System.Drawing.Size(62, 17)
        Me.rbtnHistEnq_4.TabIndex = 32
        Me.rbtnHistEnq_4.Text = "PR only"
        Me.rbtnHistEnq_4.UseVisualStyleBackColor = True
        '
        'rbtnHistEnq_3
        '
        Me.rbtnHistEnq_3.AutoSize = True
        Me.rbtnHistEnq_3.Location = New System.Drawing.Point(7, 65)
        Me.rbtnHistEnq_3.Name = "rbtnHistEnq_3"
        Me.rbtnHistEnq_3.Size = New System.Drawing.Size(61, 17)
        Me.rbtnHistEnq_3.TabIndex = 31
        Me.rbtnHistEnq_3.Text = "CC only"
        Me.rbtnHistEnq_3.UseVisualStyleBackColor = True
        '
        'rbtnHistEnq_2
        '
        Me.rbtnHistEnq_2.AutoSize = True
        Me.rbtnHistEnq_2.Location = New System.Drawing.Point(7, 42)
        Me.rbtnHistEnq_2.Name = "rbtnHistEnq_2"
        Me.rbtnHistEnq_2.Size = New System.Drawing.Size(66, 17)
        Me.rbtnHistEnq_2.TabIndex = 30
        Me.rbtnHistEnq_2.Text = "CC && PR"
        Me.rbtnHistEnq_2.UseVisualStyleBackColor = True
        '
        'rbtnHistEnq_1
        '
        Me.rbtnHistEnq_1.AutoSize = True
        Me.rbtnHistEnq_1.Checked = True
        Me.rbtnHistEnq_1.Location = New System.Drawing.Point(7, 19)
        Me.rbtnHistEnq_1.Name = "rbtnHistEnq_1"
        Me.rbtnHistEnq_1.Size = New System.Drawing.Size(63, 17)
        Me.rbtnHistEnq_1.TabIndex = 29
        Me.rbtnHistEnq_1.TabStop = True
        Me.rbtnHistEnq_1.Text = "Nominal"
        Me.rbtnHistEnq_1.UseVisualStyleBackColor = True
        '
        'btnHISTENQ
        '
        Me.btnHISTENQ.Location = New System.Drawing.Point(8, 242)
        Me.btnHISTENQ.Name = "btnHISTENQ"
        Me.btnHISTENQ.Size = New System.Drawing.Size(69, 26)
        Me.btnHISTENQ.TabIndex = 28
        Me.btnHISTENQ.Text = "HISTENQ"
        Me.btnHISTENQ.UseVisualStyleBackColor = True
        '
        'btnCURRIMP
        '
        Me.btnCURRIMP.Location = New System.Drawing.Point(587, 765)
        Me.btnCURRIMP.Name = "btnCURRIMP"
        Me.btnCURRIMP.Size = New System.Drawing.Size(86, 26)
        Me.btnCURRIMP.TabIndex = 25
        Me.btnCURRIMP.Text = "CURRIMP"
        Me.btnCURRIMP.UseVisualStyleBackColor = True
        '
        'btnFMADS
        '
        Me.btnFMADS.Location = New System.Drawing.Point(12, 725)
        Me.btnFMADS.Name = "btnFMADS"
        Me.btnFMADS.Size = New System.Drawing.Size(107, 26)
        Me.btnFMADS.TabIndex = 30
        Me.btnFMADS.Text = "FMADS Test"
        Me.btnFMADS.UseVisualStyleBackColor = True
        '
        'btnZipTest
        '
        Me.btnZipTest.Location = New System.Drawing.Point(701, 733)
        Me.btnZipTest.Name = "btnZipTest"
        Me.btnZipTest.Size = New System.Drawing.Size(86, 26)
        Me.btnZipTest.TabIndex = 25
        Me.btnZipTest.Text = "Zip Test"
        Me.btnZipTest.UseVisualStyleBackColor = True
        '
        'frmFMATest
        '
        Me.AcceptButton = Me.btnAccountMaster
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1103, 807)
        Me.Controls.Add(Me.btnFMADS)
        Me.Controls.Add(Me.btnCURRIMP)
        Me.Controls.Add(Me.grpHistEnq)
        Me.Controls.Add(Me.btnFMAServer)
        Me.Controls.Add(Me.btnZipTest)
        Me.Controls.Add(Me.btnFENNOFEN)
        Me.Controls.Add(Me.btnGRENQ)
        Me.Controls.Add(Me.btnAutoClose)
        Me.Controls.Add(Me.btnImportInvoices)
        Me.Controls.Add(Me.grpFMAMasterData)
        Me.Controls.Add(Me.grpFMATheme)
        Me.Controls.Add(Me.grpAccountEnquiries)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.gbFMASalesInvoicing)
        Me.Controls.Add(Me.btnFMAUsers)
        Me.Controls.Add(Me.btnTestTJControls)
        Me.Controls.Add(Me.grpFMAFixedAssets)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.grpWSO)
        Me.Controls.Add(Me.grpFMAExpenseAccruals)
        Me.Controls.Add(Me.gbCREDAP)
        Me.Controls.Add(Me.grpFMAGRNMatching)
        Me.Controls.Add(Me.grpFMADebtorReminders)
        Me.Controls.Add(Me.grbFMASalesInvoicingImport)
        Me.Controls.Add(Me.btnFormsList)
        Me.Controls.Add(Me.grpSelect)
        Me.Controls.Add(Me.grpSimple)
        Me.Controls.Add(Me.grpFMADebtorStatements)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmFMATest"
        Me.Text = "FMA Apps Test"
        Me.grpSimple.ResumeLayout(False)
        Me.grpSimple.PerformLayout()
        Me.grpFMADebtorStatements.ResumeLayout(False)
        Me.grpFMADebtorStatements.PerformLayout()
        Me.grpSelect.ResumeLayout(False)
        Me.grpSelect.PerformLayout()
        Me.grbFMASalesInvoicingImport.ResumeLayout(False)
        Me.grbFMASalesInvoicingImport.PerformLayout()
        Me.grpFMADebtorReminders.ResumeLayout(False)
        Me.grpFMADebtorReminders.PerformLayout()
        Me.grpFMAGRNMatching.ResumeLayout(False)
        Me.grpFMAGRNMatching.PerformLayout()
        Me.gbCREDAP.ResumeLayout(False)
        Me.gbCREDAP.PerformLayout()
        Me.grpFMAExpenseAccruals.ResumeLayout(False)
        Me.grpWSO.ResumeLayout(False)
        Me.grpWSO.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.grpFMAFixedAssets.ResumeLayout(False)
        Me.grpFMAFixedAssets.PerformLayout()
        Me.gbFMASalesInvoicing.ResumeLayout(False)
        Me.gbFMASalesInvoicing.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.grpAccountEnquiries.ResumeLayout(False)
        Me.grpAccountEnquiries.PerformLayout()
        Me.grpFMATheme.ResumeLayout(False)
        Me.grpFMAMasterData.ResumeLayout(False)
        Me.grpFMAMasterData.PerformLayout()
        Me.grpHistEnq.ResumeLayout(False)
        Me.grpHistEnq.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
