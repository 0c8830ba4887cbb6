<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucDbtrStmtPreview
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucDbtrStmtPreview))
        Me.c1rDebtorStatement = New C1.C1Report.C1Report()
        Me.c1ppcDebtorStatement = New C1.Win.C1Preview.C1PrintPreviewControl()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.sstStatementsSummary = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslblPrintedSummary = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslblEmailedSummary = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslblAccountSummary = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tspbDocumentProgress = New System.Windows.Forms.ToolStripProgressBar()
        Me.tsslblProgress = New System.Windows.Forms.ToolStripStatusLabel()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.pdStatementsPrint = New System.Windows.Forms.PrintDialog()
        Me.btnPDF = New System.Windows.Forms.Button()
        CType(Me.c1rDebtorStatement, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1ppcDebtorStatement, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1ppcDebtorStatement.PreviewPane, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.c1ppcDebtorStatement.SuspendLayout()
        Me.sstStatementsSummary.SuspendLayout()
        Me.SuspendLayout()
        '
        'c1rDebtorStatement
        '
        Me.c1rDebtorStatement.ReportDefinition = resources.GetString("c1rDebtorStatement.ReportDefinition")
        Me.c1rDebtorStatement.ReportName = "C1Report1"
        '
        'c1ppcDebtorStatement
        '
        Me.c1ppcDebtorStatement.AvailablePreviewActions = CType(1937243904,C1.Win.C1Preview.C1PreviewActionFlags)
        Me.c1ppcDebtorStatement.Location = New System.Drawing.Point(0, 0)
        Me.c1ppcDebtorStatement.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1ppcDebtorStatement.Name = "c1ppcDebtorStatement"
        Me.c1ppcDebtorStatement.NavigationPanelVisible = false
        '
        '
        '
        Me.c1ppcDebtorStatement.PreviewOutlineView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.c1ppcDebtorStatement.PreviewOutlineView.Location = New System.Drawing.Point(0, 0)
        Me.c1ppcDebtorStatement.PreviewOutlineView.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1ppcDebtorStatement.PreviewOutlineView.Name = "OutlineView"
        Me.c1ppcDebtorStatement.PreviewOutlineView.Size = New System.Drawing.Size(165, 427)
        Me.c1ppcDebtorStatement.PreviewOutlineView.TabIndex = 0
        '
        'c1ppcDebtorStatement.PreviewPane
        '
        Me.c1ppcDebtorStatement.PreviewPane.Document = Me.c1rDebtorStatement
        Me.c1ppcDebtorStatement.PreviewPane.IntegrateExternalTools = true
        Me.c1ppcDebtorStatement.PreviewPane.TabIndex = 0
        Me.c1ppcDebtorStatement.PreviewPane.ZoomMode = C1.Win.C1Preview.ZoomModeEnum.PageWidth
        '
        '
        '
        Me.c1ppcDebtorStatement.PreviewTextSearchPanel.Dock = System.Windows.Forms.DockStyle.Right
        Me.c1ppcDebtorStatement.PreviewTextSearchPanel.Location = New System.Drawing.Point(618, 0)
        Me.c1ppcDebtorStatement.PreviewTextSearchPanel.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1ppcDebtorStatement.PreviewTextSearchPanel.MinimumSize = New System.Drawing.Size(233, 314)
        Me.c1ppcDebtorStatement.PreviewTextSearchPanel.Name = "PreviewTextSearchPanel"
        Me.c1ppcDebtorStatement.PreviewTextSearchPanel.Size = New System.Drawing.Size(233, 592)
        Me.c1ppcDebtorStatement.PreviewTextSearchPanel.TabIndex = 0
        Me.c1ppcDebtorStatement.PreviewTextSearchPanel.Visible = false
        '
        '
        '
        Me.c1ppcDebtorStatement.PreviewThumbnailView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.c1ppcDebtorStatement.PreviewThumbnailView.Location = New System.Drawing.Point(0, 0)
        Me.c1ppcDebtorStatement.PreviewThumbnailView.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1ppcDebtorStatement.PreviewThumbnailView.Name = "ThumbnailView"
        Me.c1ppcDebtorStatement.PreviewThumbnailView.Size = New System.Drawing.Size(165, 423)
        Me.c1ppcDebtorStatement.PreviewThumbnailView.TabIndex = 0
        Me.c1ppcDebtorStatement.PreviewThumbnailView.UseImageAsThumbnail = false
        Me.c1ppcDebtorStatement.Size = New System.Drawing.Size(730, 668)
        Me.c1ppcDebtorStatement.StatusBarVisible = false
        Me.c1ppcDebtorStatement.TabIndex = 12
        '
        'c1ppcDebtorStatement.ToolBars
        '
        Me.c1ppcDebtorStatement.ToolBars.File.Open.Image = CType(resources.GetObject("c1ppcDebtorStatement.ToolBars.File.Open.Image"),System.Drawing.Image)
        Me.c1ppcDebtorStatement.ToolBars.File.Open.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.c1ppcDebtorStatement.ToolBars.File.Open.Name = "btnFileOpen"
        Me.c1ppcDebtorStatement.ToolBars.File.Open.Size = New System.Drawing.Size(32, 22)
        Me.c1ppcDebtorStatement.ToolBars.File.Open.Tag = "C1PreviewActionEnum.FileOpen"
        Me.c1ppcDebtorStatement.ToolBars.File.Open.ToolTipText = "Open File"
        Me.c1ppcDebtorStatement.ToolBars.File.Open.Visible = false
        Me.c1ppcDebtorStatement.ToolBars.File.PageSetup.Image = CType(resources.GetObject("c1ppcDebtorStatement.ToolBars.File.PageSetup.Image"),System.Drawing.Image)
        Me.c1ppcDebtorStatement.ToolBars.File.PageSetup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.c1ppcDebtorStatement.ToolBars.File.PageSetup.Name = "btnPageSetup"
        Me.c1ppcDebtorStatement.ToolBars.File.PageSetup.Size = New System.Drawing.Size(23, 22)
        Me.c1ppcDebtorStatement.ToolBars.File.PageSetup.Tag = "C1PreviewActionEnum.PageSetup"
        Me.c1ppcDebtorStatement.ToolBars.File.PageSetup.ToolTipText = "Page Setup"
        Me.c1ppcDebtorStatement.ToolBars.File.PageSetup.Visible = false
        Me.c1ppcDebtorStatement.ToolBars.File.Print.Image = CType(resources.GetObject("c1ppcDebtorStatement.ToolBars.File.Print.Image"),System.Drawing.Image)
        Me.c1ppcDebtorStatement.ToolBars.File.Print.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.c1ppcDebtorStatement.ToolBars.File.Print.Name = "btnPrint"
        Me.c1ppcDebtorStatement.ToolBars.File.Print.Size = New System.Drawing.Size(23, 22)
        Me.c1ppcDebtorStatement.ToolBars.File.Print.Tag = "C1PreviewActionEnum.Print"
        Me.c1ppcDebtorStatement.ToolBars.File.Print.ToolTipText = "Print"
        Me.c1ppcDebtorStatement.ToolBars.File.Print.Visible = false
        Me.c1ppcDebtorStatement.ToolBars.File.Reflow.Image = CType(resources.GetObject("c1ppcDebtorStatement.ToolBars.File.Reflow.Image"),System.Drawing.Image)
        Me.c1ppcDebtorStatement.ToolBars.File.Reflow.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.c1ppcDebtorStatement.ToolBars.File.Reflow.Name = "btnReflow"
        Me.c1ppcDebtorStatement.ToolBars.File.Reflow.Size = New System.Drawing.Size(23, 22)
        Me.c1ppcDebtorStatement.ToolBars.File.Reflow.Tag = "C1PreviewActionEnum.Reflow"
        Me.c1ppcDebtorStatement.ToolBars.File.Reflow.ToolTipText = "Reflow"
        Me.c1ppcDebtorStatement.ToolBars.File.Reflow.Visible = false
        Me.c1ppcDebtorStatement.ToolBars.File.Save.Image = CType(resources.GetObject("c1ppcDebtorStatement.ToolBars.File.Save.Image"),System.Drawing.Image)
        Me.c1ppcDebtorStatement.ToolBars.File.Save.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.c1ppcDebtorStatement.ToolBars.File.Save.Name = "btnFileSave"
        Me.c1ppcDebtorStatement.ToolBars.File.Save.Size = New System.Drawing.Size(23, 22)
        Me.c1ppcDebtorStatement.ToolBars.File.Save.Tag = "C1PreviewActionEnum.FileSave"
        Me.c1ppcDebtorStatement.ToolBars.File.Save.ToolTipText = "Save File"
        Me.c1ppcDebtorStatement.ToolBars.File.Save.Visible = false
        Me.c1ppcDebtorStatement.ToolBars.Navigation.GoFirst.Image = CType(resources.GetObject("c1ppcDebtorStatement.ToolBars.Navigation.GoFirst.Image"),System.Drawing.Image)
        Me.c1ppcDebtorStatement.ToolBars.Navigation.GoFirst.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.c1ppcDebtorStatement.ToolBars.Navigation.GoFirst.Name = "btnGoFirst"
        Me.c1ppcDebtorStatement.ToolBars.Navigation.GoFirst.Size = New System.Drawing.Size(23, 22)
        Me.c1ppcDebtorStatement.ToolBars.Navigation.GoFirst.Tag = "C1PreviewActionEnum.GoFirst"
        Me.c1ppcDebtorStatement.ToolBars.Navigation.GoFirst.ToolTipText = "Go To First Page"
        Me.c1ppcDebtorStatement.ToolBars.Navigation.GoLast.Image = CType(resources.GetObject("c1ppcDebtorStatement.ToolBars.Navigation.GoLast.Image"),System.Drawing.Image)
        Me.c1ppcDebtorStatement.ToolBars.Navigation.GoLast.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.c1ppcDebtorStatement.ToolBars.Navigation.GoLast.Name = "btnGoLast"
        Me.c1ppcDebtorStatement.ToolBars.Navigation.GoLast.Size = New System.Drawing.Size(23, 22)
        Me.c1ppcDebtorStatement.ToolBars.Navigation.GoLast.Tag = "C1PreviewActionEnum.GoLast"
        Me.c1ppcDebtorStatement.ToolBars.Navigation.GoLast.ToolTipText = "Go To Last Page"
        Me.c1ppcDebtorStatement.ToolBars.Navigation.GoNext.Image = CType(resources.GetObject("c1ppcDebtorStatement.ToolBars.Navigation.GoNext.Image"),System.Drawing.Image)
        Me.c1ppcDebtorStatement.ToolBars.Navigation.GoNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.c1ppcDebtorStatement.ToolBars.Navigation.GoNext.Name = "btnGoNext"
        Me.c1ppcDebtorStatement.ToolBars.Navigation.GoNext.Size = New System.Drawing.Size(23, 22)
        Me.c1ppcDebtorStatement.ToolBars.Navigation.GoNext.Tag = "C1PreviewActionEnum.GoNext"
        Me.c1ppcDebtorStatement.ToolBars.Navigation.GoNext.ToolTipText = "Go To Next Page"
        Me.c1ppcDebtorStatement.ToolBars.Navigation.GoPrev.Image = CType(resources.GetObject("c1ppcDebtorStatement.ToolBars.Navigation.GoPrev.Image"),System.Drawing.Image)
        Me.c1ppcDebtorStatement.ToolBars.Navigation.GoPrev.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.c1ppcDebtorStatement.ToolBars.Navigation.GoPrev.Name = "btnGoPrev"
        Me.c1ppcDebtorStatement.ToolBars.Navigation.GoPrev.Size = New System.Drawing.Size(23, 22)
        Me.c1ppcDebtorStatement.ToolBars.Navigation.GoPrev.Tag = "C1PreviewActionEnum.GoPrev"
        Me.c1ppcDebtorStatement.ToolBars.Navigation.GoPrev.ToolTipText = "Go To Previous Page"
        Me.c1ppcDebtorStatement.ToolBars.Navigation.HistoryNext.Image = CType(resources.GetObject("c1ppcDebtorStatement.ToolBars.Navigation.HistoryNext.Image"),System.Drawing.Image)
        Me.c1ppcDebtorStatement.ToolBars.Navigation.HistoryNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.c1ppcDebtorStatement.ToolBars.Navigation.HistoryNext.Name = "btnHistoryNext"
        Me.c1ppcDebtorStatement.ToolBars.Navigation.HistoryNext.Size = New System.Drawing.Size(32, 22)
        Me.c1ppcDebtorStatement.ToolBars.Navigation.HistoryNext.Tag = "C1PreviewActionEnum.HistoryNext"
        Me.c1ppcDebtorStatement.ToolBars.Navigation.HistoryNext.ToolTipText = "Next View"
        Me.c1ppcDebtorStatement.ToolBars.Navigation.HistoryPrev.Image = CType(resources.GetObject("c1ppcDebtorStatement.ToolBars.Navigation.HistoryPrev.Image"),System.Drawing.Image)
        Me.c1ppcDebtorStatement.ToolBars.Navigation.HistoryPrev.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.c1ppcDebtorStatement.ToolBars.Navigation.HistoryPrev.Name = "btnHistoryPrev"
        Me.c1ppcDebtorStatement.ToolBars.Navigation.HistoryPrev.Size = New System.Drawing.Size(32, 22)
        Me.c1ppcDebtorStatement.ToolBars.Navigation.HistoryPrev.Tag = "C1PreviewActionEnum.HistoryPrev"
        Me.c1ppcDebtorStatement.ToolBars.Navigation.HistoryPrev.ToolTipText = "Previous View"
        Me.c1ppcDebtorStatement.ToolBars.Navigation.LblOfPages.Name = "lblOfPages"
        Me.c1ppcDebtorStatement.ToolBars.Navigation.LblOfPages.Size = New System.Drawing.Size(0, 22)
        Me.c1ppcDebtorStatement.ToolBars.Navigation.LblPage.Name = "lblPage"
        Me.c1ppcDebtorStatement.ToolBars.Navigation.LblPage.Size = New System.Drawing.Size(0, 22)
        Me.c1ppcDebtorStatement.ToolBars.Navigation.ToolTipPageNo = Nothing
        Me.c1ppcDebtorStatement.ToolBars.Page.Continuous.Name = "btnPageContinuous"
        Me.c1ppcDebtorStatement.ToolBars.Page.Continuous.Size = New System.Drawing.Size(23, 22)
        Me.c1ppcDebtorStatement.ToolBars.Page.Facing.Name = "btnPageFacing"
        Me.c1ppcDebtorStatement.ToolBars.Page.Facing.Size = New System.Drawing.Size(23, 22)
        Me.c1ppcDebtorStatement.ToolBars.Page.FacingContinuous.Name = "btnPageFacingContinuous"
        Me.c1ppcDebtorStatement.ToolBars.Page.FacingContinuous.Size = New System.Drawing.Size(23, 22)
        Me.c1ppcDebtorStatement.ToolBars.Page.Single.Name = "btnPageSingle"
        Me.c1ppcDebtorStatement.ToolBars.Page.Single.Size = New System.Drawing.Size(23, 22)
        Me.c1ppcDebtorStatement.ToolBars.Page.ToolTipViewContinuous = ""
        Me.c1ppcDebtorStatement.ToolBars.Page.ToolTipViewFacing = ""
        Me.c1ppcDebtorStatement.ToolBars.Page.ToolTipViewFacingContinuous = ""
        Me.c1ppcDebtorStatement.ToolBars.Page.ToolTipViewSinglePage = ""
        Me.c1ppcDebtorStatement.ToolBars.Text.Find.Image = CType(resources.GetObject("c1ppcDebtorStatement.ToolBars.Text.Find.Image"),System.Drawing.Image)
        Me.c1ppcDebtorStatement.ToolBars.Text.Find.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.c1ppcDebtorStatement.ToolBars.Text.Find.Name = "btnFind"
        Me.c1ppcDebtorStatement.ToolBars.Text.Find.Size = New System.Drawing.Size(23, 22)
        Me.c1ppcDebtorStatement.ToolBars.Text.Find.Tag = "C1PreviewActionEnum.Find"
        Me.c1ppcDebtorStatement.ToolBars.Text.Find.ToolTipText = "Find Text"
        Me.c1ppcDebtorStatement.ToolBars.Text.Hand.Checked = true
        Me.c1ppcDebtorStatement.ToolBars.Text.Hand.CheckState = System.Windows.Forms.CheckState.Checked
        Me.c1ppcDebtorStatement.ToolBars.Text.Hand.Image = CType(resources.GetObject("c1ppcDebtorStatement.ToolBars.Text.Hand.Image"),System.Drawing.Image)
        Me.c1ppcDebtorStatement.ToolBars.Text.Hand.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.c1ppcDebtorStatement.ToolBars.Text.Hand.Name = "btnHandTool"
        Me.c1ppcDebtorStatement.ToolBars.Text.Hand.Size = New System.Drawing.Size(23, 22)
        Me.c1ppcDebtorStatement.ToolBars.Text.Hand.Tag = "C1PreviewActionEnum.HandTool"
        Me.c1ppcDebtorStatement.ToolBars.Text.Hand.ToolTipText = "Hand Tool"
        Me.c1ppcDebtorStatement.ToolBars.Text.SelectText.Name = "btnSelectTextTool"
        Me.c1ppcDebtorStatement.ToolBars.Text.SelectText.Size = New System.Drawing.Size(23, 22)
        Me.c1ppcDebtorStatement.ToolBars.Text.ToolTipToolTextSelect = ""
        Me.c1ppcDebtorStatement.ToolBars.Zoom.ToolTipToolZoomIn = Nothing
        Me.c1ppcDebtorStatement.ToolBars.Zoom.ToolTipToolZoomOut = Nothing
        Me.c1ppcDebtorStatement.ToolBars.Zoom.ToolTipZoomFactor = Nothing
        Me.c1ppcDebtorStatement.ToolBars.Zoom.ToolTipZoomIn = ""
        Me.c1ppcDebtorStatement.ToolBars.Zoom.ToolTipZoomOut = ""
        Me.c1ppcDebtorStatement.ToolBars.Zoom.ToolTipZoomTool = ""
        Me.c1ppcDebtorStatement.ToolBars.Zoom.ZoomIn.Name = "btnZoomIn"
        Me.c1ppcDebtorStatement.ToolBars.Zoom.ZoomIn.Size = New System.Drawing.Size(23, 22)
        Me.c1ppcDebtorStatement.ToolBars.Zoom.ZoomInTool.Name = "itemZoomInTool"
        Me.c1ppcDebtorStatement.ToolBars.Zoom.ZoomInTool.Size = New System.Drawing.Size(67, 22)
        Me.c1ppcDebtorStatement.ToolBars.Zoom.ZoomOut.Name = "btnZoomOut"
        Me.c1ppcDebtorStatement.ToolBars.Zoom.ZoomOut.Size = New System.Drawing.Size(23, 22)
        Me.c1ppcDebtorStatement.ToolBars.Zoom.ZoomOutTool.Name = "itemZoomOutTool"
        Me.c1ppcDebtorStatement.ToolBars.Zoom.ZoomOutTool.Size = New System.Drawing.Size(67, 22)
        Me.c1ppcDebtorStatement.ToolBars.Zoom.ZoomTool.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.c1ppcDebtorStatement.ToolBars.Zoom.ZoomInTool, Me.c1ppcDebtorStatement.ToolBars.Zoom.ZoomOutTool})
        Me.c1ppcDebtorStatement.ToolBars.Zoom.ZoomTool.Name = "btnZoomTool"
        Me.c1ppcDebtorStatement.ToolBars.Zoom.ZoomTool.Size = New System.Drawing.Size(16, 22)
        '
        'btnClose
        '
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Location = New System.Drawing.Point(640, 672)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(0)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 25)
        Me.btnClose.TabIndex = 28
        Me.btnClose.Text = "End Preview"
        Me.btnClose.UseVisualStyleBackColor = true
        '
        'sstStatementsSummary
        '
        Me.sstStatementsSummary.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.tsslblPrintedSummary, Me.tsslblEmailedSummary, Me.tsslblAccountSummary, Me.tspbDocumentProgress, Me.tsslblProgress})
        Me.sstStatementsSummary.Location = New System.Drawing.Point(0, 703)
        Me.sstStatementsSummary.Name = "sstStatementsSummary"
        Me.sstStatementsSummary.Padding = New System.Windows.Forms.Padding(1, 0, 16, 0)
        Me.sstStatementsSummary.Size = New System.Drawing.Size(738, 30)
        Me.sstStatementsSummary.TabIndex = 32
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(0, 25)
        Me.ToolStripStatusLabel1.Visible = false
        '
        'tsslblPrintedSummary
        '
        Me.tsslblPrintedSummary.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.tsslblPrintedSummary.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenInner
        Me.tsslblPrintedSummary.Margin = New System.Windows.Forms.Padding(5, 3, 5, 2)
        Me.tsslblPrintedSummary.Name = "tsslblPrintedSummary"
        Me.tsslblPrintedSummary.Size = New System.Drawing.Size(212, 25)
        Me.tsslblPrintedSummary.Text = "10 - Account Statements to be Printed"
        Me.tsslblPrintedSummary.Visible = false
        '
        'tsslblEmailedSummary
        '
        Me.tsslblEmailedSummary.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.tsslblEmailedSummary.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenInner
        Me.tsslblEmailedSummary.Margin = New System.Windows.Forms.Padding(5, 3, 5, 2)
        Me.tsslblEmailedSummary.Name = "tsslblEmailedSummary"
        Me.tsslblEmailedSummary.Size = New System.Drawing.Size(296, 25)
        Me.tsslblEmailedSummary.Text = "90 - Account Statements to be Audomatically Emailed"
        Me.tsslblEmailedSummary.Visible = false
        '
        'tsslblAccountSummary
        '
        Me.tsslblAccountSummary.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.tsslblAccountSummary.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenInner
        Me.tsslblAccountSummary.Margin = New System.Windows.Forms.Padding(5, 3, 5, 2)
        Me.tsslblAccountSummary.Name = "tsslblAccountSummary"
        Me.tsslblAccountSummary.Size = New System.Drawing.Size(90, 25)
        Me.tsslblAccountSummary.Text = "100 - Accounts"
        '
        'tspbDocumentProgress
        '
        Me.tspbDocumentProgress.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tspbDocumentProgress.Name = "tspbDocumentProgress"
        Me.tspbDocumentProgress.Size = New System.Drawing.Size(117, 24)
        Me.tspbDocumentProgress.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        '
        'tsslblProgress
        '
        Me.tsslblProgress.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.tsslblProgress.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenInner
        Me.tsslblProgress.Margin = New System.Windows.Forms.Padding(5, 3, 5, 2)
        Me.tsslblProgress.Name = "tsslblProgress"
        Me.tsslblProgress.Size = New System.Drawing.Size(40, 25)
        Me.tsslblProgress.Text = "15/31"
        Me.tsslblProgress.Visible = false
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOK.Location = New System.Drawing.Point(541, 672)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(0)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(90, 25)
        Me.btnOK.TabIndex = 33
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = true
        Me.btnOK.Visible = false
        '
        'pdStatementsPrint
        '
        Me.pdStatementsPrint.AllowPrintToFile = false
        '
        'btnPDF
        '
        Me.btnPDF.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPDF.Location = New System.Drawing.Point(0, 672)
        Me.btnPDF.Margin = New System.Windows.Forms.Padding(0)
        Me.btnPDF.Name = "btnPDF"
        Me.btnPDF.Size = New System.Drawing.Size(135, 25)
        Me.btnPDF.TabIndex = 34
        Me.btnPDF.Text = "Speichern unter PDF"
        Me.btnPDF.UseVisualStyleBackColor = true
        Me.btnPDF.Visible = false
        '
        'ucDbtrStmtPreview
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7!, 17!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnPDF)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.sstStatementsSummary)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.c1ppcDebtorStatement)
        Me.DoubleBuffered = true
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "ucDbtrStmtPreview"
        Me.Size = New System.Drawing.Size(738, 733)
        CType(Me.c1rDebtorStatement, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1ppcDebtorStatement.PreviewPane, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1ppcDebtorStatement, System.ComponentModel.ISupportInitialize).EndInit()
        Me.c1ppcDebtorStatement.ResumeLayout(false)
        Me.c1ppcDebtorStatement.PerformLayout
        Me.sstStatementsSummary.ResumeLayout(false)
        Me.sstStatementsSummary.PerformLayout
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents c1rDebtorStatement As C1.C1Report.C1Report
    Friend WithEvents c1ppcDebtorStatement As C1.Win.C1Preview.C1PrintPreviewControl
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents sstStatementsSummary As System.Windows.Forms.StatusStrip
    Friend WithEvents tsslblPrintedSummary As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslblEmailedSummary As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents pdStatementsPrint As System.Windows.Forms.PrintDialog
    Friend WithEvents tsslblAccountSummary As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tspbDocumentProgress As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslblProgress As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents btnPDF As System.Windows.Forms.Button
End Class
