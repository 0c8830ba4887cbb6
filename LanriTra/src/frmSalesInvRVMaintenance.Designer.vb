<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSalesInvRVMaintenance
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSalesInvRVMaintenance))
        Me.stsInfo = New System.Windows.Forms.StatusStrip()
        Me.tsslRecordCount = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslFMASession = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslFMAUser = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslFMAFunction = New System.Windows.Forms.ToolStripStatusLabel()
        Me.uctjFormHeader = New TJUI1.ucTJContlsFormHeader()
        Me.pnlFilters = New System.Windows.Forms.Panel()
        Me.tjtxtVoucherNumber = New LanriTra.ucTJTextBox()
        Me.lblVoucherNumber = New System.Windows.Forms.Label()
        Me.btnTerminate = New System.Windows.Forms.Button()
        Me.btnViewInvoice = New System.Windows.Forms.Button()
        Me.btnExportAll = New System.Windows.Forms.Button()
        Me.tjcboStatus = New LanriTra.ucTJCombo()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.tjlnSummaryBaseBorder = New TJUI1.ucTJContlsLine()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.btnClearFilters = New System.Windows.Forms.Button()
        Me.tjdatTo = New LanriTra.ucTJDate()
        Me.tjdatFrom = New LanriTra.ucTJDate()
        Me.tjcboUser = New LanriTra.ucTJCombo()
        Me.tjcboVoucherGroup = New LanriTra.ucTJCombo()
        Me.tjcboCurrency = New LanriTra.ucTJCombo()
        Me.tjtxtCustomer = New LanriTra.ucTJTextBox()
        Me.lblCustomer = New System.Windows.Forms.Label()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.lblCurrency = New System.Windows.Forms.Label()
        Me.lblUser = New System.Windows.Forms.Label()
        Me.lblVoucherGroup = New System.Windows.Forms.Label()
        Me.lblFrom = New System.Windows.Forms.Label()
        Me.lblDateTo = New System.Windows.Forms.Label()
        Me.chkDates = New System.Windows.Forms.CheckBox()
        Me.fgData = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.stsInfo.SuspendLayout()
        Me.pnlFilters.SuspendLayout()
        CType(Me.fgData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'stsInfo
        '
        Me.stsInfo.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.stsInfo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsslRecordCount, Me.tsslFMASession, Me.tsslFMAUser, Me.tsslFMAFunction})
        Me.stsInfo.Location = New System.Drawing.Point(0, 397)
        Me.stsInfo.Name = "stsInfo"
        Me.stsInfo.Size = New System.Drawing.Size(1139, 26)
        Me.stsInfo.TabIndex = 111
        '
        'tsslRecordCount
        '
        Me.tsslRecordCount.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.tsslRecordCount.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.tsslRecordCount.Name = "tsslRecordCount"
        Me.tsslRecordCount.Size = New System.Drawing.Size(1112, 21)
        Me.tsslRecordCount.Spring = True
        Me.tsslRecordCount.Text = "175 Invoices"
        Me.tsslRecordCount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tsslFMASession
        '
        Me.tsslFMASession.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.tsslFMASession.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.tsslFMASession.Name = "tsslFMASession"
        Me.tsslFMASession.Size = New System.Drawing.Size(4, 21)
        '
        'tsslFMAUser
        '
        Me.tsslFMAUser.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.tsslFMAUser.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.tsslFMAUser.Name = "tsslFMAUser"
        Me.tsslFMAUser.Size = New System.Drawing.Size(4, 21)
        '
        'tsslFMAFunction
        '
        Me.tsslFMAFunction.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.tsslFMAFunction.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.tsslFMAFunction.Name = "tsslFMAFunction"
        Me.tsslFMAFunction.Size = New System.Drawing.Size(4, 21)
        '
        'uctjFormHeader
        '
        Me.uctjFormHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uctjFormHeader.BackColor = System.Drawing.SystemColors.Window
        Me.uctjFormHeader.CaptionLeft = "HeaderLeft"
        Me.uctjFormHeader.CaptionRight = "HeaderRight"
        Me.uctjFormHeader.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!)
        Me.uctjFormHeader.HelpButton = False
        Me.uctjFormHeader.Location = New System.Drawing.Point(0, 0)
        Me.uctjFormHeader.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.uctjFormHeader.Name = "uctjFormHeader"
        Me.uctjFormHeader.Size = New System.Drawing.Size(1139, 29)
        Me.uctjFormHeader.TabIndex = 110
        Me.uctjFormHeader.TabStop = False
        '
        'pnlFilters
        '
        Me.pnlFilters.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlFilters.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.pnlFilters.Controls.Add(Me.tjtxtVoucherNumber)
        Me.pnlFilters.Controls.Add(Me.lblVoucherNumber)
        Me.pnlFilters.Controls.Add(Me.btnTerminate)
        Me.pnlFilters.Controls.Add(Me.btnViewInvoice)
        Me.pnlFilters.Controls.Add(Me.btnExportAll)
        Me.pnlFilters.Controls.Add(Me.tjcboStatus)
        Me.pnlFilters.Controls.Add(Me.lblStatus)
        Me.pnlFilters.Controls.Add(Me.tjlnSummaryBaseBorder)
        Me.pnlFilters.Controls.Add(Me.btnExport)
        Me.pnlFilters.Controls.Add(Me.btnClearFilters)
        Me.pnlFilters.Controls.Add(Me.tjdatTo)
        Me.pnlFilters.Controls.Add(Me.tjdatFrom)
        Me.pnlFilters.Controls.Add(Me.tjcboUser)
        Me.pnlFilters.Controls.Add(Me.tjcboVoucherGroup)
        Me.pnlFilters.Controls.Add(Me.tjcboCurrency)
        Me.pnlFilters.Controls.Add(Me.tjtxtCustomer)
        Me.pnlFilters.Controls.Add(Me.lblCustomer)
        Me.pnlFilters.Controls.Add(Me.btnSearch)
        Me.pnlFilters.Controls.Add(Me.lblCurrency)
        Me.pnlFilters.Controls.Add(Me.lblUser)
        Me.pnlFilters.Controls.Add(Me.lblVoucherGroup)
        Me.pnlFilters.Controls.Add(Me.lblFrom)
        Me.pnlFilters.Controls.Add(Me.lblDateTo)
        Me.pnlFilters.Controls.Add(Me.chkDates)
        Me.pnlFilters.Location = New System.Drawing.Point(0, 29)
        Me.pnlFilters.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.pnlFilters.Name = "pnlFilters"
        Me.pnlFilters.Size = New System.Drawing.Size(1139, 87)
        Me.pnlFilters.TabIndex = 109
        '
        'tjtxtVoucherNumber
        '
        Me.tjtxtVoucherNumber.AcceptsReturn = False
        Me.tjtxtVoucherNumber.AllowPopup = False
        Me.tjtxtVoucherNumber.AllowSpaces = False
        Me.tjtxtVoucherNumber.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtVoucherNumber.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtVoucherNumber.DataBinding = ""
        Me.tjtxtVoucherNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtVoucherNumber.Location = New System.Drawing.Point(243, 51)
        Me.tjtxtVoucherNumber.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtVoucherNumber.MaxLength = 6
        Me.tjtxtVoucherNumber.Name = "tjtxtVoucherNumber"
        Me.tjtxtVoucherNumber.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtVoucherNumber.ReadOnly = False
        Me.tjtxtVoucherNumber.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtVoucherNumber.Size = New System.Drawing.Size(49, 22)
        Me.tjtxtVoucherNumber.TabIndex = 4
        Me.tjtxtVoucherNumber.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.TEXTBOX_NUMERIC
        Me.tjtxtVoucherNumber.TJLabelControl = Nothing
        Me.tjtxtVoucherNumber.ValueIsNumeric = False
        '
        'lblVoucherNumber
        '
        Me.lblVoucherNumber.AutoSize = True
        Me.lblVoucherNumber.Location = New System.Drawing.Point(132, 51)
        Me.lblVoucherNumber.Margin = New System.Windows.Forms.Padding(0)
        Me.lblVoucherNumber.Name = "lblVoucherNumber"
        Me.lblVoucherNumber.Size = New System.Drawing.Size(83, 17)
        Me.lblVoucherNumber.TabIndex = 377
        Me.lblVoucherNumber.Text = "Voucher No.:"
        '
        'btnTerminate
        '
        Me.btnTerminate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTerminate.BackColor = System.Drawing.SystemColors.ControlLight
        Me.btnTerminate.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnTerminate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTerminate.Location = New System.Drawing.Point(740, 48)
        Me.btnTerminate.Margin = New System.Windows.Forms.Padding(2)
        Me.btnTerminate.Name = "btnTerminate"
        Me.btnTerminate.Size = New System.Drawing.Size(128, 25)
        Me.btnTerminate.TabIndex = 12
        Me.btnTerminate.Text = "&Terminate Voucher"
        Me.btnTerminate.UseVisualStyleBackColor = False
        '
        'btnViewInvoice
        '
        Me.btnViewInvoice.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnViewInvoice.BackColor = System.Drawing.SystemColors.ControlLight
        Me.btnViewInvoice.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnViewInvoice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnViewInvoice.Location = New System.Drawing.Point(1004, 13)
        Me.btnViewInvoice.Margin = New System.Windows.Forms.Padding(2)
        Me.btnViewInvoice.Name = "btnViewInvoice"
        Me.btnViewInvoice.Size = New System.Drawing.Size(128, 25)
        Me.btnViewInvoice.TabIndex = 11
        Me.btnViewInvoice.Text = "&View Invoice"
        Me.btnViewInvoice.UseVisualStyleBackColor = False
        '
        'btnExportAll
        '
        Me.btnExportAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExportAll.BackColor = System.Drawing.SystemColors.ControlLight
        Me.btnExportAll.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnExportAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExportAll.Location = New System.Drawing.Point(1004, 48)
        Me.btnExportAll.Margin = New System.Windows.Forms.Padding(2)
        Me.btnExportAll.Name = "btnExportAll"
        Me.btnExportAll.Size = New System.Drawing.Size(128, 25)
        Me.btnExportAll.TabIndex = 14
        Me.btnExportAll.Text = "Export &All"
        Me.btnExportAll.UseVisualStyleBackColor = False
        '
        'tjcboStatus
        '
        Me.tjcboStatus.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboStatus.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjcboStatus.ComboType = LanriTra.ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboStatus.DataBinding = Nothing
        Me.tjcboStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboStatus.Location = New System.Drawing.Point(671, 22)
        Me.tjcboStatus.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboStatus.MaxLength = 12
        Me.tjcboStatus.Name = "tjcboStatus"
        Me.tjcboStatus.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboStatus.ReadOnly = False
        Me.tjcboStatus.Size = New System.Drawing.Size(60, 22)
        Me.tjcboStatus.TabIndex = 8
        Me.tjcboStatus.TJLabelControl = Nothing
        Me.tjcboStatus.ValueIsHidden = True
        Me.tjcboStatus.ValueIsNumeric = False
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Location = New System.Drawing.Point(617, 23)
        Me.lblStatus.Margin = New System.Windows.Forms.Padding(0)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(46, 17)
        Me.lblStatus.TabIndex = 372
        Me.lblStatus.Text = "Status:"
        '
        'tjlnSummaryBaseBorder
        '
        Me.tjlnSummaryBaseBorder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tjlnSummaryBaseBorder.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnSummaryBaseBorder.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnSummaryBaseBorder.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnSummaryBaseBorder.FlatLineSize = 1
        Me.tjlnSummaryBaseBorder.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnSummaryBaseBorder.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.LineFlat
        Me.tjlnSummaryBaseBorder.Location = New System.Drawing.Point(1, 85)
        Me.tjlnSummaryBaseBorder.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tjlnSummaryBaseBorder.Name = "tjlnSummaryBaseBorder"
        Me.tjlnSummaryBaseBorder.Size = New System.Drawing.Size(1136, 1)
        Me.tjlnSummaryBaseBorder.TabIndex = 370
        Me.tjlnSummaryBaseBorder.TabStop = False
        '
        'btnExport
        '
        Me.btnExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExport.BackColor = System.Drawing.SystemColors.ControlLight
        Me.btnExport.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnExport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExport.Location = New System.Drawing.Point(872, 48)
        Me.btnExport.Margin = New System.Windows.Forms.Padding(2)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(128, 25)
        Me.btnExport.TabIndex = 13
        Me.btnExport.Text = "&Export Summmary"
        Me.btnExport.UseVisualStyleBackColor = False
        '
        'btnClearFilters
        '
        Me.btnClearFilters.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClearFilters.BackColor = System.Drawing.SystemColors.ControlLight
        Me.btnClearFilters.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnClearFilters.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClearFilters.Location = New System.Drawing.Point(872, 13)
        Me.btnClearFilters.Margin = New System.Windows.Forms.Padding(2)
        Me.btnClearFilters.Name = "btnClearFilters"
        Me.btnClearFilters.Size = New System.Drawing.Size(128, 25)
        Me.btnClearFilters.TabIndex = 10
        Me.btnClearFilters.Text = "&Clear Filters"
        Me.btnClearFilters.UseVisualStyleBackColor = False
        '
        'tjdatTo
        '
        Me.tjdatTo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjdatTo.DataBinding = CType(resources.GetObject("tjdatTo.DataBinding"), Object)
        Me.tjdatTo.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjdatTo.IncludeCentury = False
        Me.tjdatTo.Location = New System.Drawing.Point(44, 51)
        Me.tjdatTo.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjdatTo.Name = "tjdatTo"
        Me.tjdatTo.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjdatTo.ReadOnly = False
        Me.tjdatTo.Size = New System.Drawing.Size(77, 22)
        Me.tjdatTo.TabIndex = 2
        Me.tjdatTo.Value = CType(resources.GetObject("tjdatTo.Value"), Object)
        '
        'tjdatFrom
        '
        Me.tjdatFrom.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjdatFrom.DataBinding = CType(resources.GetObject("tjdatFrom.DataBinding"), Object)
        Me.tjdatFrom.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjdatFrom.IncludeCentury = False
        Me.tjdatFrom.Location = New System.Drawing.Point(44, 22)
        Me.tjdatFrom.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjdatFrom.Name = "tjdatFrom"
        Me.tjdatFrom.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjdatFrom.ReadOnly = False
        Me.tjdatFrom.Size = New System.Drawing.Size(77, 22)
        Me.tjdatFrom.TabIndex = 1
        Me.tjdatFrom.Value = CType(resources.GetObject("tjdatFrom.Value"), Object)
        '
        'tjcboUser
        '
        Me.tjcboUser.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboUser.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tjcboUser.ComboType = LanriTra.ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboUser.DataBinding = ""
        Me.tjcboUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboUser.Location = New System.Drawing.Point(560, 52)
        Me.tjcboUser.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboUser.MaxLength = 3
        Me.tjcboUser.Name = "tjcboUser"
        Me.tjcboUser.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboUser.ReadOnly = False
        Me.tjcboUser.Size = New System.Drawing.Size(48, 22)
        Me.tjcboUser.TabIndex = 7
        Me.tjcboUser.TJLabelControl = Nothing
        Me.tjcboUser.ValueIsHidden = False
        Me.tjcboUser.ValueIsNumeric = False
        '
        'tjcboVoucherGroup
        '
        Me.tjcboVoucherGroup.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboVoucherGroup.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tjcboVoucherGroup.ComboType = LanriTra.ucTJCombo.ComboTypes.COMBO_VOUCHER
        Me.tjcboVoucherGroup.DataBinding = ""
        Me.tjcboVoucherGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboVoucherGroup.Location = New System.Drawing.Point(243, 23)
        Me.tjcboVoucherGroup.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboVoucherGroup.MaxLength = 2
        Me.tjcboVoucherGroup.Name = "tjcboVoucherGroup"
        Me.tjcboVoucherGroup.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboVoucherGroup.ReadOnly = False
        Me.tjcboVoucherGroup.Size = New System.Drawing.Size(49, 22)
        Me.tjcboVoucherGroup.TabIndex = 3
        Me.tjcboVoucherGroup.TJLabelControl = Nothing
        Me.tjcboVoucherGroup.ValueIsHidden = False
        Me.tjcboVoucherGroup.ValueIsNumeric = False
        '
        'tjcboCurrency
        '
        Me.tjcboCurrency.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboCurrency.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tjcboCurrency.ComboType = LanriTra.ucTJCombo.ComboTypes.COMBO_CURRENCY
        Me.tjcboCurrency.DataBinding = ""
        Me.tjcboCurrency.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboCurrency.Location = New System.Drawing.Point(560, 22)
        Me.tjcboCurrency.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboCurrency.MaxLength = 3
        Me.tjcboCurrency.Name = "tjcboCurrency"
        Me.tjcboCurrency.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjcboCurrency.ReadOnly = False
        Me.tjcboCurrency.Size = New System.Drawing.Size(47, 22)
        Me.tjcboCurrency.TabIndex = 6
        Me.tjcboCurrency.TJLabelControl = Nothing
        Me.tjcboCurrency.ValueIsHidden = False
        Me.tjcboCurrency.ValueIsNumeric = False
        '
        'tjtxtCustomer
        '
        Me.tjtxtCustomer.AcceptsReturn = False
        Me.tjtxtCustomer.AllowPopup = True
        Me.tjtxtCustomer.AllowSpaces = False
        Me.tjtxtCustomer.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtCustomer.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tjtxtCustomer.DataBinding = ""
        Me.tjtxtCustomer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtCustomer.Location = New System.Drawing.Point(379, 22)
        Me.tjtxtCustomer.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtCustomer.MaxLength = 8
        Me.tjtxtCustomer.Name = "tjtxtCustomer"
        Me.tjtxtCustomer.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjtxtCustomer.ReadOnly = False
        Me.tjtxtCustomer.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tjtxtCustomer.Size = New System.Drawing.Size(100, 22)
        Me.tjtxtCustomer.TabIndex = 5
        Me.tjtxtCustomer.TextBoxType = LanriTra.ucTJTextBox.TextBoxTypes.SEARCH_SUBLEDGER_DEBTORS
        Me.tjtxtCustomer.TJLabelControl = Nothing
        Me.tjtxtCustomer.ValueIsNumeric = True
        '
        'lblCustomer
        '
        Me.lblCustomer.AutoSize = True
        Me.lblCustomer.Location = New System.Drawing.Point(303, 23)
        Me.lblCustomer.Margin = New System.Windows.Forms.Padding(0)
        Me.lblCustomer.Name = "lblCustomer"
        Me.lblCustomer.Size = New System.Drawing.Size(67, 17)
        Me.lblCustomer.TabIndex = 25
        Me.lblCustomer.Text = "Customer:"
        '
        'btnSearch
        '
        Me.btnSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSearch.BackColor = System.Drawing.SystemColors.ControlLight
        Me.btnSearch.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSearch.Location = New System.Drawing.Point(740, 13)
        Me.btnSearch.Margin = New System.Windows.Forms.Padding(2)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(128, 25)
        Me.btnSearch.TabIndex = 9
        Me.btnSearch.Text = "&Search Now"
        Me.btnSearch.UseVisualStyleBackColor = False
        '
        'lblCurrency
        '
        Me.lblCurrency.AutoSize = True
        Me.lblCurrency.Location = New System.Drawing.Point(485, 23)
        Me.lblCurrency.Margin = New System.Windows.Forms.Padding(0)
        Me.lblCurrency.Name = "lblCurrency"
        Me.lblCurrency.Size = New System.Drawing.Size(62, 17)
        Me.lblCurrency.TabIndex = 13
        Me.lblCurrency.Text = "Currency:"
        '
        'lblUser
        '
        Me.lblUser.AutoSize = True
        Me.lblUser.Location = New System.Drawing.Point(485, 52)
        Me.lblUser.Margin = New System.Windows.Forms.Padding(0)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(38, 17)
        Me.lblUser.TabIndex = 9
        Me.lblUser.Text = "User:"
        '
        'lblVoucherGroup
        '
        Me.lblVoucherGroup.AutoSize = True
        Me.lblVoucherGroup.Location = New System.Drawing.Point(132, 23)
        Me.lblVoucherGroup.Margin = New System.Windows.Forms.Padding(0)
        Me.lblVoucherGroup.Name = "lblVoucherGroup"
        Me.lblVoucherGroup.Size = New System.Drawing.Size(99, 17)
        Me.lblVoucherGroup.TabIndex = 7
        Me.lblVoucherGroup.Text = "Voucher Group:"
        '
        'lblFrom
        '
        Me.lblFrom.AutoSize = True
        Me.lblFrom.Location = New System.Drawing.Point(4, 23)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Size = New System.Drawing.Size(36, 17)
        Me.lblFrom.TabIndex = 4
        Me.lblFrom.Text = "from"
        '
        'lblDateTo
        '
        Me.lblDateTo.AutoSize = True
        Me.lblDateTo.Location = New System.Drawing.Point(4, 52)
        Me.lblDateTo.Name = "lblDateTo"
        Me.lblDateTo.Size = New System.Drawing.Size(20, 17)
        Me.lblDateTo.TabIndex = 4
        Me.lblDateTo.Text = "to"
        '
        'chkDates
        '
        Me.chkDates.AutoSize = True
        Me.chkDates.Location = New System.Drawing.Point(6, 2)
        Me.chkDates.Name = "chkDates"
        Me.chkDates.Size = New System.Drawing.Size(105, 21)
        Me.chkDates.TabIndex = 0
        Me.chkDates.Text = "Voucher Date"
        Me.chkDates.UseVisualStyleBackColor = True
        '
        'fgData
        '
        Me.fgData.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgData.AllowEditing = False
        Me.fgData.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.RestrictRows
        Me.fgData.AllowMergingFixed = C1.Win.C1FlexGrid.AllowMergingEnum.RestrictRows
        Me.fgData.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fgData.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.fgData.ColumnInfo = "2,0,0,0,0,120,Columns:"
        Me.fgData.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.fgData.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.fgData.Location = New System.Drawing.Point(0, 115)
        Me.fgData.Name = "fgData"
        Me.fgData.Rows.Count = 2
        Me.fgData.Rows.DefaultSize = 24
        Me.fgData.Rows.Fixed = 2
        Me.fgData.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgData.Size = New System.Drawing.Size(1139, 282)
        Me.fgData.StyleInfo = resources.GetString("fgData.StyleInfo")
        Me.fgData.TabIndex = 15
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.White
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Location = New System.Drawing.Point(985, 5)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(19, 17)
        Me.btnClose.TabIndex = 113
        Me.btnClose.TabStop = False
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'frmSalesInvRVMaintenance
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(1139, 423)
        Me.Controls.Add(Me.fgData)
        Me.Controls.Add(Me.stsInfo)
        Me.Controls.Add(Me.uctjFormHeader)
        Me.Controls.Add(Me.pnlFilters)
        Me.Controls.Add(Me.btnClose)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MinimumSize = New System.Drawing.Size(1155, 450)
        Me.Name = "frmSalesInvRVMaintenance"
        Me.Text = "frmSalesInvRVMaintenance"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.stsInfo.ResumeLayout(False)
        Me.stsInfo.PerformLayout()
        Me.pnlFilters.ResumeLayout(False)
        Me.pnlFilters.PerformLayout()
        CType(Me.fgData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents stsInfo As System.Windows.Forms.StatusStrip
    Friend WithEvents tsslRecordCount As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslFMASession As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslFMAUser As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslFMAFunction As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents uctjFormHeader As TJUI1.ucTJContlsFormHeader
    Friend WithEvents pnlFilters As System.Windows.Forms.Panel
    Friend WithEvents tjlnSummaryBaseBorder As TJUI1.ucTJContlsLine
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents btnClearFilters As System.Windows.Forms.Button
    Friend WithEvents tjdatTo As ucTJDate
    Friend WithEvents tjdatFrom As ucTJDate
    Friend WithEvents tjcboUser As ucTJCombo
    Friend WithEvents tjcboVoucherGroup As ucTJCombo
    Friend WithEvents tjcboCurrency As ucTJCombo
    Friend WithEvents tjtxtCustomer As ucTJTextBox
    Friend WithEvents lblCustomer As System.Windows.Forms.Label
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents lblCurrency As System.Windows.Forms.Label
    Friend WithEvents lblUser As System.Windows.Forms.Label
    Friend WithEvents lblVoucherGroup As System.Windows.Forms.Label
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents lblDateTo As System.Windows.Forms.Label
    Friend WithEvents chkDates As System.Windows.Forms.CheckBox
    Friend WithEvents fgData As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnViewInvoice As System.Windows.Forms.Button
    Friend WithEvents btnExportAll As System.Windows.Forms.Button
    Friend WithEvents tjcboStatus As ucTJCombo
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnTerminate As System.Windows.Forms.Button
    Friend WithEvents tjtxtVoucherNumber As ucTJTextBox
    Friend WithEvents lblVoucherNumber As System.Windows.Forms.Label
End Class
