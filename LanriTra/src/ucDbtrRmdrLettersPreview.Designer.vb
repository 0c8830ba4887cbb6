<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucDbtrRmdrLettersPreview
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucDbtrRmdrLettersPreview))
        Me.c1rReminderLetters = New C1.C1Report.C1Report
        Me.btnClose = New System.Windows.Forms.Button
        Me.c1ppcReminderLetters = New C1.Win.C1Preview.C1PrintPreviewControl
        Me.btnPDF = New System.Windows.Forms.Button
        Me.UcTJContlsLine1 = New TJUI1.ucTJContlsLine
        CType(Me.c1rReminderLetters, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1ppcReminderLetters, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1ppcReminderLetters.PreviewPane, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.c1ppcReminderLetters.SuspendLayout()
        Me.SuspendLayout()
        '
        'c1rReminderLetters
        '
        Me.c1rReminderLetters.ReportDefinition = resources.GetString("c1rReminderLetters.ReportDefinition")
        Me.c1rReminderLetters.ReportName = "Debtor Reminder Letter"
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Location = New System.Drawing.Point(665, 670)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(0)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 25)
        Me.btnClose.TabIndex = 28
        Me.btnClose.Text = "End Preview"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'c1ppcReminderLetters
        '
        Me.c1ppcReminderLetters.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c1ppcReminderLetters.AvailablePreviewActions = CType(((((((((C1.Win.C1Preview.C1PreviewActionFlags.NavigationGoToFirstPage Or C1.Win.C1Preview.C1PreviewActionFlags.NavigationGoToPrevPage) _
                    Or C1.Win.C1Preview.C1PreviewActionFlags.NavigationGoToNextPage) _
                    Or C1.Win.C1Preview.C1PreviewActionFlags.NavigationGoToLastPage) _
                    Or C1.Win.C1Preview.C1PreviewActionFlags.ZoomMinimum) _
                    Or C1.Win.C1Preview.C1PreviewActionFlags.ZoomMaximum) _
                    Or C1.Win.C1Preview.C1PreviewActionFlags.ZoomIn) _
                    Or C1.Win.C1Preview.C1PreviewActionFlags.ZoomOut) _
                    Or C1.Win.C1Preview.C1PreviewActionFlags.ZoomCustom), C1.Win.C1Preview.C1PreviewActionFlags)
        Me.c1ppcReminderLetters.Location = New System.Drawing.Point(0, 0)
        Me.c1ppcReminderLetters.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1ppcReminderLetters.Name = "c1ppcReminderLetters"
        Me.c1ppcReminderLetters.NavigationPanelVisible = False
        '
        '
        '
        Me.c1ppcReminderLetters.PreviewOutlineView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.c1ppcReminderLetters.PreviewOutlineView.Location = New System.Drawing.Point(0, 0)
        Me.c1ppcReminderLetters.PreviewOutlineView.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1ppcReminderLetters.PreviewOutlineView.Name = "OutlineView"
        Me.c1ppcReminderLetters.PreviewOutlineView.Size = New System.Drawing.Size(165, 427)
        Me.c1ppcReminderLetters.PreviewOutlineView.TabIndex = 0
        Me.c1ppcReminderLetters.PreviewOutlineView.Visible = False
        Me.c1ppcReminderLetters.PreviewPane.Document = Me.c1rReminderLetters
        Me.c1ppcReminderLetters.PreviewPane.IntegrateExternalTools = True
        Me.c1ppcReminderLetters.PreviewPane.ShowRulers = C1.Win.C1Preview.ShowRulersFlags.None
        Me.c1ppcReminderLetters.PreviewPane.TabIndex = 0
        Me.c1ppcReminderLetters.PreviewPane.ZoomMode = C1.Win.C1Preview.ZoomModeEnum.ActualSize
        '
        '
        '
        Me.c1ppcReminderLetters.PreviewTextSearchPanel.Dock = System.Windows.Forms.DockStyle.Right
        Me.c1ppcReminderLetters.PreviewTextSearchPanel.Location = New System.Drawing.Point(618, 0)
        Me.c1ppcReminderLetters.PreviewTextSearchPanel.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1ppcReminderLetters.PreviewTextSearchPanel.MinimumSize = New System.Drawing.Size(233, 314)
        Me.c1ppcReminderLetters.PreviewTextSearchPanel.Name = "PreviewTextSearchPanel"
        Me.c1ppcReminderLetters.PreviewTextSearchPanel.Size = New System.Drawing.Size(233, 592)
        Me.c1ppcReminderLetters.PreviewTextSearchPanel.TabIndex = 0
        Me.c1ppcReminderLetters.PreviewTextSearchPanel.Visible = False
        '
        '
        '
        Me.c1ppcReminderLetters.PreviewThumbnailView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.c1ppcReminderLetters.PreviewThumbnailView.Location = New System.Drawing.Point(0, 0)
        Me.c1ppcReminderLetters.PreviewThumbnailView.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1ppcReminderLetters.PreviewThumbnailView.Name = "ThumbnailView"
        Me.c1ppcReminderLetters.PreviewThumbnailView.Size = New System.Drawing.Size(165, 423)
        Me.c1ppcReminderLetters.PreviewThumbnailView.TabIndex = 0
        Me.c1ppcReminderLetters.PreviewThumbnailView.UseImageAsThumbnail = False
        Me.c1ppcReminderLetters.Size = New System.Drawing.Size(765, 650)
        Me.c1ppcReminderLetters.TabIndex = 34
        '
        'c1ppcReminderLetters.ToolBars
        '
        Me.c1ppcReminderLetters.ToolBars.File.Open.Image = CType(resources.GetObject("c1ppcReminderLetters.ToolBars.File.Open.Image"), System.Drawing.Image)
        Me.c1ppcReminderLetters.ToolBars.File.Open.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.c1ppcReminderLetters.ToolBars.File.Open.Name = "btnFileOpen"
        Me.c1ppcReminderLetters.ToolBars.File.Open.Size = New System.Drawing.Size(32, 22)
        Me.c1ppcReminderLetters.ToolBars.File.Open.Tag = "C1PreviewActionEnum.FileOpen"
        Me.c1ppcReminderLetters.ToolBars.File.Open.ToolTipText = "Open File"
        Me.c1ppcReminderLetters.ToolBars.File.Open.Visible = False
        Me.c1ppcReminderLetters.ToolBars.File.PageSetup.Image = CType(resources.GetObject("c1ppcReminderLetters.ToolBars.File.PageSetup.Image"), System.Drawing.Image)
        Me.c1ppcReminderLetters.ToolBars.File.PageSetup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.c1ppcReminderLetters.ToolBars.File.PageSetup.Name = "btnPageSetup"
        Me.c1ppcReminderLetters.ToolBars.File.PageSetup.Size = New System.Drawing.Size(23, 22)
        Me.c1ppcReminderLetters.ToolBars.File.PageSetup.Tag = "C1PreviewActionEnum.PageSetup"
        Me.c1ppcReminderLetters.ToolBars.File.PageSetup.ToolTipText = "Page Setup"
        Me.c1ppcReminderLetters.ToolBars.File.PageSetup.Visible = False
        Me.c1ppcReminderLetters.ToolBars.File.Print.Image = CType(resources.GetObject("c1ppcReminderLetters.ToolBars.File.Print.Image"), System.Drawing.Image)
        Me.c1ppcReminderLetters.ToolBars.File.Print.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.c1ppcReminderLetters.ToolBars.File.Print.Name = "btnPrint"
        Me.c1ppcReminderLetters.ToolBars.File.Print.Size = New System.Drawing.Size(23, 22)
        Me.c1ppcReminderLetters.ToolBars.File.Print.Tag = "C1PreviewActionEnum.Print"
        Me.c1ppcReminderLetters.ToolBars.File.Print.ToolTipText = "Print"
        Me.c1ppcReminderLetters.ToolBars.File.Print.Visible = False
        Me.c1ppcReminderLetters.ToolBars.File.Reflow.Image = CType(resources.GetObject("c1ppcReminderLetters.ToolBars.File.Reflow.Image"), System.Drawing.Image)
        Me.c1ppcReminderLetters.ToolBars.File.Reflow.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.c1ppcReminderLetters.ToolBars.File.Reflow.Name = "btnReflow"
        Me.c1ppcReminderLetters.ToolBars.File.Reflow.Size = New System.Drawing.Size(23, 22)
        Me.c1ppcReminderLetters.ToolBars.File.Reflow.Tag = "C1PreviewActionEnum.Reflow"
        Me.c1ppcReminderLetters.ToolBars.File.Reflow.ToolTipText = "Reflow"
        Me.c1ppcReminderLetters.ToolBars.File.Reflow.Visible = False
        Me.c1ppcReminderLetters.ToolBars.File.Save.Image = CType(resources.GetObject("c1ppcReminderLetters.ToolBars.File.Save.Image"), System.Drawing.Image)
        Me.c1ppcReminderLetters.ToolBars.File.Save.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.c1ppcReminderLetters.ToolBars.File.Save.Name = "btnFileSave"
        Me.c1ppcReminderLetters.ToolBars.File.Save.Size = New System.Drawing.Size(23, 22)
        Me.c1ppcReminderLetters.ToolBars.File.Save.Tag = "C1PreviewActionEnum.FileSave"
        Me.c1ppcReminderLetters.ToolBars.File.Save.ToolTipText = "Save File"
        Me.c1ppcReminderLetters.ToolBars.File.Save.Visible = False
        '
        'c1ppcReminderLetters.ToolBars.Navigation
        '
        Me.c1ppcReminderLetters.ToolBars.Navigation.GoFirst.Name = "btnGoFirst"
        Me.c1ppcReminderLetters.ToolBars.Navigation.GoFirst.Size = New System.Drawing.Size(23, 22)
        Me.c1ppcReminderLetters.ToolBars.Navigation.GoLast.Name = "btnGoLast"
        Me.c1ppcReminderLetters.ToolBars.Navigation.GoLast.Size = New System.Drawing.Size(23, 22)
        Me.c1ppcReminderLetters.ToolBars.Navigation.GoNext.Name = "btnGoNext"
        Me.c1ppcReminderLetters.ToolBars.Navigation.GoNext.Size = New System.Drawing.Size(23, 22)
        Me.c1ppcReminderLetters.ToolBars.Navigation.GoPrev.Name = "btnGoPrev"
        Me.c1ppcReminderLetters.ToolBars.Navigation.GoPrev.Size = New System.Drawing.Size(23, 22)
        Me.c1ppcReminderLetters.ToolBars.Navigation.HistoryNext.Name = "btnHistoryNext"
        Me.c1ppcReminderLetters.ToolBars.Navigation.HistoryNext.Size = New System.Drawing.Size(16, 22)
        Me.c1ppcReminderLetters.ToolBars.Navigation.HistoryPrev.Name = "btnHistoryPrev"
        Me.c1ppcReminderLetters.ToolBars.Navigation.HistoryPrev.Size = New System.Drawing.Size(16, 22)
        Me.c1ppcReminderLetters.ToolBars.Navigation.LblOfPages.Name = "lblOfPages"
        Me.c1ppcReminderLetters.ToolBars.Navigation.LblOfPages.Size = New System.Drawing.Size(0, 22)
        Me.c1ppcReminderLetters.ToolBars.Navigation.LblPage.Name = "lblPage"
        Me.c1ppcReminderLetters.ToolBars.Navigation.LblPage.Size = New System.Drawing.Size(0, 22)
        Me.c1ppcReminderLetters.ToolBars.Navigation.ToolTipGoToFirstPage = ""
        Me.c1ppcReminderLetters.ToolBars.Navigation.ToolTipGoToLastPage = ""
        Me.c1ppcReminderLetters.ToolBars.Navigation.ToolTipGoToNextPage = ""
        Me.c1ppcReminderLetters.ToolBars.Navigation.ToolTipGoToPrevPage = ""
        Me.c1ppcReminderLetters.ToolBars.Navigation.ToolTipHistoryNext = ""
        Me.c1ppcReminderLetters.ToolBars.Navigation.ToolTipHistoryPrev = ""
        Me.c1ppcReminderLetters.ToolBars.Navigation.ToolTipPageNo = Nothing
        '
        'c1ppcReminderLetters.ToolBars.Page
        '
        Me.c1ppcReminderLetters.ToolBars.Page.Continuous.Name = "btnPageContinuous"
        Me.c1ppcReminderLetters.ToolBars.Page.Continuous.Size = New System.Drawing.Size(23, 22)
        Me.c1ppcReminderLetters.ToolBars.Page.Facing.Name = "btnPageFacing"
        Me.c1ppcReminderLetters.ToolBars.Page.Facing.Size = New System.Drawing.Size(23, 22)
        Me.c1ppcReminderLetters.ToolBars.Page.FacingContinuous.Name = "btnPageFacingContinuous"
        Me.c1ppcReminderLetters.ToolBars.Page.FacingContinuous.Size = New System.Drawing.Size(23, 22)
        Me.c1ppcReminderLetters.ToolBars.Page.Single.Name = "btnPageSingle"
        Me.c1ppcReminderLetters.ToolBars.Page.Single.Size = New System.Drawing.Size(23, 22)
        Me.c1ppcReminderLetters.ToolBars.Page.ToolTipViewContinuous = ""
        Me.c1ppcReminderLetters.ToolBars.Page.ToolTipViewFacing = ""
        Me.c1ppcReminderLetters.ToolBars.Page.ToolTipViewFacingContinuous = ""
        Me.c1ppcReminderLetters.ToolBars.Page.ToolTipViewSinglePage = ""
        '
        'c1ppcReminderLetters.ToolBars.Text
        '
        Me.c1ppcReminderLetters.ToolBars.Text.Find.Name = "btnFind"
        Me.c1ppcReminderLetters.ToolBars.Text.Find.Size = New System.Drawing.Size(23, 22)
        Me.c1ppcReminderLetters.ToolBars.Text.Hand.Name = "btnHandTool"
        Me.c1ppcReminderLetters.ToolBars.Text.Hand.Size = New System.Drawing.Size(23, 22)
        Me.c1ppcReminderLetters.ToolBars.Text.SelectText.Name = "btnSelectTextTool"
        Me.c1ppcReminderLetters.ToolBars.Text.SelectText.Size = New System.Drawing.Size(23, 22)
        Me.c1ppcReminderLetters.ToolBars.Text.ToolTipFind = ""
        Me.c1ppcReminderLetters.ToolBars.Text.ToolTipToolHand = ""
        Me.c1ppcReminderLetters.ToolBars.Text.ToolTipToolTextSelect = ""
        '
        'c1ppcReminderLetters.ToolBars.Zoom
        '
        Me.c1ppcReminderLetters.ToolBars.Zoom.ToolTipToolZoomIn = Nothing
        Me.c1ppcReminderLetters.ToolBars.Zoom.ToolTipToolZoomOut = Nothing
        Me.c1ppcReminderLetters.ToolBars.Zoom.ToolTipZoomFactor = Nothing
        Me.c1ppcReminderLetters.ToolBars.Zoom.ToolTipZoomIn = ""
        Me.c1ppcReminderLetters.ToolBars.Zoom.ToolTipZoomOut = ""
        Me.c1ppcReminderLetters.ToolBars.Zoom.ToolTipZoomTool = ""
        Me.c1ppcReminderLetters.ToolBars.Zoom.ZoomIn.Name = "btnZoomIn"
        Me.c1ppcReminderLetters.ToolBars.Zoom.ZoomIn.Size = New System.Drawing.Size(23, 22)
        Me.c1ppcReminderLetters.ToolBars.Zoom.ZoomInTool.Name = "itemZoomInTool"
        Me.c1ppcReminderLetters.ToolBars.Zoom.ZoomInTool.Size = New System.Drawing.Size(67, 22)
        Me.c1ppcReminderLetters.ToolBars.Zoom.ZoomOut.Name = "btnZoomOut"
        Me.c1ppcReminderLetters.ToolBars.Zoom.ZoomOut.Size = New System.Drawing.Size(23, 22)
        Me.c1ppcReminderLetters.ToolBars.Zoom.ZoomOutTool.Name = "itemZoomOutTool"
        Me.c1ppcReminderLetters.ToolBars.Zoom.ZoomOutTool.Size = New System.Drawing.Size(67, 22)
        Me.c1ppcReminderLetters.ToolBars.Zoom.ZoomTool.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.c1ppcReminderLetters.ToolBars.Zoom.ZoomInTool, Me.c1ppcReminderLetters.ToolBars.Zoom.ZoomOutTool})
        Me.c1ppcReminderLetters.ToolBars.Zoom.ZoomTool.Name = "btnZoomTool"
        Me.c1ppcReminderLetters.ToolBars.Zoom.ZoomTool.Size = New System.Drawing.Size(16, 22)
        '
        'btnPDF
        '
        Me.btnPDF.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPDF.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPDF.Location = New System.Drawing.Point(9, 670)
        Me.btnPDF.Margin = New System.Windows.Forms.Padding(0)
        Me.btnPDF.Name = "btnPDF"
        Me.btnPDF.Size = New System.Drawing.Size(140, 25)
        Me.btnPDF.TabIndex = 35
        Me.btnPDF.Text = "Speichern unter PDF"
        Me.btnPDF.UseVisualStyleBackColor = True
        '
        'UcTJContlsLine1
        '
        Me.UcTJContlsLine1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UcTJContlsLine1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.UcTJContlsLine1.ColourDarkLine = System.Drawing.SystemColors.ButtonShadow
        Me.UcTJContlsLine1.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.UcTJContlsLine1.FlatLineSize = 3
        Me.UcTJContlsLine1.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.UcTJContlsLine1.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.tjlsFlat
        Me.UcTJContlsLine1.Location = New System.Drawing.Point(0, 659)
        Me.UcTJContlsLine1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.UcTJContlsLine1.Name = "UcTJContlsLine1"
        Me.UcTJContlsLine1.Size = New System.Drawing.Size(765, 3)
        Me.UcTJContlsLine1.TabIndex = 36
        '
        'ucDbtrRmdrLettersPreview
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.UcTJContlsLine1)
        Me.Controls.Add(Me.btnPDF)
        Me.Controls.Add(Me.c1ppcReminderLetters)
        Me.Controls.Add(Me.btnClose)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "ucDbtrRmdrLettersPreview"
        Me.Size = New System.Drawing.Size(765, 704)
        CType(Me.c1rReminderLetters, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1ppcReminderLetters.PreviewPane, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1ppcReminderLetters, System.ComponentModel.ISupportInitialize).EndInit()
        Me.c1ppcReminderLetters.ResumeLayout(False)
        Me.c1ppcReminderLetters.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents c1rReminderLetters As C1.C1Report.C1Report
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents c1ppcReminderLetters As C1.Win.C1Preview.C1PrintPreviewControl
    Friend WithEvents btnPDF As System.Windows.Forms.Button
    Friend WithEvents UcTJContlsLine1 As TJUI1.ucTJContlsLine

End Class
