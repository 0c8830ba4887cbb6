<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucFennofenViewDoc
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucFennofenViewDoc))
        Me.c1ppcFennofenDoc = New C1.Win.C1Preview.C1PrintPreviewControl()
        CType(Me.c1ppcFennofenDoc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1ppcFennofenDoc.PreviewPane, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.c1ppcFennofenDoc.SuspendLayout()
        Me.SuspendLayout()
        '
        'c1ppcFennofenDoc
        '
        Me.c1ppcFennofenDoc.AvailablePreviewActions = CType(1937243912, C1.Win.C1Preview.C1PreviewActionFlags)
        Me.c1ppcFennofenDoc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.c1ppcFennofenDoc.Location = New System.Drawing.Point(0, 0)
        Me.c1ppcFennofenDoc.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1ppcFennofenDoc.Name = "c1ppcFennofenDoc"
        Me.c1ppcFennofenDoc.NavigationPanelVisible = False
        '
        'c1ppcFennofenDoc.PreviewOutlineView
        '
        Me.c1ppcFennofenDoc.PreviewOutlineView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.c1ppcFennofenDoc.PreviewOutlineView.Location = New System.Drawing.Point(0, 0)
        Me.c1ppcFennofenDoc.PreviewOutlineView.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1ppcFennofenDoc.PreviewOutlineView.Name = "OutlineView"
        Me.c1ppcFennofenDoc.PreviewOutlineView.Size = New System.Drawing.Size(165, 427)
        Me.c1ppcFennofenDoc.PreviewOutlineView.TabIndex = 0
        Me.c1ppcFennofenDoc.PreviewOutlineView.Visible = False
        Me.c1ppcFennofenDoc.PreviewPane.IntegrateExternalTools = True
        Me.c1ppcFennofenDoc.PreviewPane.ShowRulers = C1.Win.C1Preview.ShowRulersFlags.None
        Me.c1ppcFennofenDoc.PreviewPane.TabIndex = 0
        Me.c1ppcFennofenDoc.PreviewPane.ZoomMode = CType(1, C1.Win.C1Preview.ZoomModeEnum)
        '
        'c1ppcFennofenDoc.PreviewTextSearchPanel
        '
        Me.c1ppcFennofenDoc.PreviewTextSearchPanel.Dock = System.Windows.Forms.DockStyle.Right
        Me.c1ppcFennofenDoc.PreviewTextSearchPanel.Location = New System.Drawing.Point(618, 0)
        Me.c1ppcFennofenDoc.PreviewTextSearchPanel.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1ppcFennofenDoc.PreviewTextSearchPanel.MinimumSize = New System.Drawing.Size(233, 314)
        Me.c1ppcFennofenDoc.PreviewTextSearchPanel.Name = "PreviewTextSearchPanel"
        Me.c1ppcFennofenDoc.PreviewTextSearchPanel.Size = New System.Drawing.Size(233, 592)
        Me.c1ppcFennofenDoc.PreviewTextSearchPanel.TabIndex = 0
        Me.c1ppcFennofenDoc.PreviewTextSearchPanel.Visible = False
        '
        'c1ppcFennofenDoc.PreviewThumbnailView
        '
        Me.c1ppcFennofenDoc.PreviewThumbnailView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.c1ppcFennofenDoc.PreviewThumbnailView.Location = New System.Drawing.Point(0, 0)
        Me.c1ppcFennofenDoc.PreviewThumbnailView.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1ppcFennofenDoc.PreviewThumbnailView.Name = "ThumbnailView"
        Me.c1ppcFennofenDoc.PreviewThumbnailView.Size = New System.Drawing.Size(165, 423)
        Me.c1ppcFennofenDoc.PreviewThumbnailView.TabIndex = 0
        Me.c1ppcFennofenDoc.PreviewThumbnailView.UseImageAsThumbnail = False
        Me.c1ppcFennofenDoc.Size = New System.Drawing.Size(765, 704)
        Me.c1ppcFennofenDoc.StatusBarVisible = False
        Me.c1ppcFennofenDoc.TabIndex = 38
        '
        'c1ppcFennofenDoc.ToolBars.File.Open
        '
        Me.c1ppcFennofenDoc.ToolBars.File.Open.Image = CType(resources.GetObject("c1ppcFennofenDoc.ToolBars.File.Open.Image"), System.Drawing.Image)
        Me.c1ppcFennofenDoc.ToolBars.File.Open.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.c1ppcFennofenDoc.ToolBars.File.Open.Name = "btnFileOpen"
        Me.c1ppcFennofenDoc.ToolBars.File.Open.Size = New System.Drawing.Size(32, 22)
        Me.c1ppcFennofenDoc.ToolBars.File.Open.Tag = "C1PreviewActionEnum.FileOpen"
        Me.c1ppcFennofenDoc.ToolBars.File.Open.ToolTipText = "Open File"
        Me.c1ppcFennofenDoc.ToolBars.File.Open.Visible = False
        '
        'c1ppcFennofenDoc.ToolBars.File.PageSetup
        '
        Me.c1ppcFennofenDoc.ToolBars.File.PageSetup.Image = CType(resources.GetObject("c1ppcFennofenDoc.ToolBars.File.PageSetup.Image"), System.Drawing.Image)
        Me.c1ppcFennofenDoc.ToolBars.File.PageSetup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.c1ppcFennofenDoc.ToolBars.File.PageSetup.Name = "btnPageSetup"
        Me.c1ppcFennofenDoc.ToolBars.File.PageSetup.Size = New System.Drawing.Size(23, 22)
        Me.c1ppcFennofenDoc.ToolBars.File.PageSetup.Tag = "C1PreviewActionEnum.PageSetup"
        Me.c1ppcFennofenDoc.ToolBars.File.PageSetup.ToolTipText = "Page Setup"
        Me.c1ppcFennofenDoc.ToolBars.File.PageSetup.Visible = False
        '
        'c1ppcFennofenDoc.ToolBars.File.Print
        '
        Me.c1ppcFennofenDoc.ToolBars.File.Print.Image = CType(resources.GetObject("c1ppcFennofenDoc.ToolBars.File.Print.Image"), System.Drawing.Image)
        Me.c1ppcFennofenDoc.ToolBars.File.Print.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.c1ppcFennofenDoc.ToolBars.File.Print.Name = "btnPrint"
        Me.c1ppcFennofenDoc.ToolBars.File.Print.Size = New System.Drawing.Size(23, 22)
        Me.c1ppcFennofenDoc.ToolBars.File.Print.Tag = "C1PreviewActionEnum.Print"
        Me.c1ppcFennofenDoc.ToolBars.File.Print.ToolTipText = "Print"
        '
        'c1ppcFennofenDoc.ToolBars.File.Reflow
        '
        Me.c1ppcFennofenDoc.ToolBars.File.Reflow.Image = CType(resources.GetObject("c1ppcFennofenDoc.ToolBars.File.Reflow.Image"), System.Drawing.Image)
        Me.c1ppcFennofenDoc.ToolBars.File.Reflow.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.c1ppcFennofenDoc.ToolBars.File.Reflow.Name = "btnReflow"
        Me.c1ppcFennofenDoc.ToolBars.File.Reflow.Size = New System.Drawing.Size(23, 22)
        Me.c1ppcFennofenDoc.ToolBars.File.Reflow.Tag = "C1PreviewActionEnum.Reflow"
        Me.c1ppcFennofenDoc.ToolBars.File.Reflow.ToolTipText = "Reflow"
        Me.c1ppcFennofenDoc.ToolBars.File.Reflow.Visible = False
        '
        'c1ppcFennofenDoc.ToolBars.File.Save
        '
        Me.c1ppcFennofenDoc.ToolBars.File.Save.Image = CType(resources.GetObject("c1ppcFennofenDoc.ToolBars.File.Save.Image"), System.Drawing.Image)
        Me.c1ppcFennofenDoc.ToolBars.File.Save.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.c1ppcFennofenDoc.ToolBars.File.Save.Name = "btnFileSave"
        Me.c1ppcFennofenDoc.ToolBars.File.Save.Size = New System.Drawing.Size(23, 22)
        Me.c1ppcFennofenDoc.ToolBars.File.Save.Tag = "C1PreviewActionEnum.FileSave"
        Me.c1ppcFennofenDoc.ToolBars.File.Save.ToolTipText = "Save File"
        Me.c1ppcFennofenDoc.ToolBars.File.Save.Visible = False
        '
        'c1ppcFennofenDoc.ToolBars.Navigation.GoFirst
        '
        Me.c1ppcFennofenDoc.ToolBars.Navigation.GoFirst.Name = "btnGoFirst"
        Me.c1ppcFennofenDoc.ToolBars.Navigation.GoFirst.Size = New System.Drawing.Size(23, 22)
        '
        'c1ppcFennofenDoc.ToolBars.Navigation.GoLast
        '
        Me.c1ppcFennofenDoc.ToolBars.Navigation.GoLast.Name = "btnGoLast"
        Me.c1ppcFennofenDoc.ToolBars.Navigation.GoLast.Size = New System.Drawing.Size(23, 22)
        '
        'c1ppcFennofenDoc.ToolBars.Navigation.GoNext
        '
        Me.c1ppcFennofenDoc.ToolBars.Navigation.GoNext.Name = "btnGoNext"
        Me.c1ppcFennofenDoc.ToolBars.Navigation.GoNext.Size = New System.Drawing.Size(23, 22)
        '
        'c1ppcFennofenDoc.ToolBars.Navigation.GoPrev
        '
        Me.c1ppcFennofenDoc.ToolBars.Navigation.GoPrev.Name = "btnGoPrev"
        Me.c1ppcFennofenDoc.ToolBars.Navigation.GoPrev.Size = New System.Drawing.Size(23, 22)
        '
        'c1ppcFennofenDoc.ToolBars.Navigation.HistoryNext
        '
        Me.c1ppcFennofenDoc.ToolBars.Navigation.HistoryNext.Name = "btnHistoryNext"
        Me.c1ppcFennofenDoc.ToolBars.Navigation.HistoryNext.Size = New System.Drawing.Size(16, 22)
        '
        'c1ppcFennofenDoc.ToolBars.Navigation.HistoryPrev
        '
        Me.c1ppcFennofenDoc.ToolBars.Navigation.HistoryPrev.Name = "btnHistoryPrev"
        Me.c1ppcFennofenDoc.ToolBars.Navigation.HistoryPrev.Size = New System.Drawing.Size(16, 22)
        '
        'c1ppcFennofenDoc.ToolBars.Navigation.LblOfPages
        '
        Me.c1ppcFennofenDoc.ToolBars.Navigation.LblOfPages.Name = "lblOfPages"
        Me.c1ppcFennofenDoc.ToolBars.Navigation.LblOfPages.Size = New System.Drawing.Size(0, 22)
        '
        'c1ppcFennofenDoc.ToolBars.Navigation.LblPage
        '
        Me.c1ppcFennofenDoc.ToolBars.Navigation.LblPage.Name = "lblPage"
        Me.c1ppcFennofenDoc.ToolBars.Navigation.LblPage.Size = New System.Drawing.Size(0, 22)
        Me.c1ppcFennofenDoc.ToolBars.Navigation.ToolTipGoToFirstPage = ""
        Me.c1ppcFennofenDoc.ToolBars.Navigation.ToolTipGoToLastPage = ""
        Me.c1ppcFennofenDoc.ToolBars.Navigation.ToolTipGoToNextPage = ""
        Me.c1ppcFennofenDoc.ToolBars.Navigation.ToolTipGoToPrevPage = ""
        Me.c1ppcFennofenDoc.ToolBars.Navigation.ToolTipHistoryNext = ""
        Me.c1ppcFennofenDoc.ToolBars.Navigation.ToolTipHistoryPrev = ""
        Me.c1ppcFennofenDoc.ToolBars.Navigation.ToolTipPageNo = Nothing
        '
        'c1ppcFennofenDoc.ToolBars.Page.Continuous
        '
        Me.c1ppcFennofenDoc.ToolBars.Page.Continuous.Name = "btnPageContinuous"
        Me.c1ppcFennofenDoc.ToolBars.Page.Continuous.Size = New System.Drawing.Size(23, 22)
        '
        'c1ppcFennofenDoc.ToolBars.Page.Facing
        '
        Me.c1ppcFennofenDoc.ToolBars.Page.Facing.Name = "btnPageFacing"
        Me.c1ppcFennofenDoc.ToolBars.Page.Facing.Size = New System.Drawing.Size(23, 22)
        '
        'c1ppcFennofenDoc.ToolBars.Page.FacingContinuous
        '
        Me.c1ppcFennofenDoc.ToolBars.Page.FacingContinuous.Name = "btnPageFacingContinuous"
        Me.c1ppcFennofenDoc.ToolBars.Page.FacingContinuous.Size = New System.Drawing.Size(23, 22)
        '
        'c1ppcFennofenDoc.ToolBars.Page.Single
        '
        Me.c1ppcFennofenDoc.ToolBars.Page.Single.Name = "btnPageSingle"
        Me.c1ppcFennofenDoc.ToolBars.Page.Single.Size = New System.Drawing.Size(23, 22)
        Me.c1ppcFennofenDoc.ToolBars.Page.ToolTipViewContinuous = ""
        Me.c1ppcFennofenDoc.ToolBars.Page.ToolTipViewFacing = ""
        Me.c1ppcFennofenDoc.ToolBars.Page.ToolTipViewFacingContinuous = ""
        Me.c1ppcFennofenDoc.ToolBars.Page.ToolTipViewSinglePage = ""
        '
        'c1ppcFennofenDoc.ToolBars.Text.Find
        '
        Me.c1ppcFennofenDoc.ToolBars.Text.Find.Name = "btnFind"
        Me.c1ppcFennofenDoc.ToolBars.Text.Find.Size = New System.Drawing.Size(23, 22)
        '
        'c1ppcFennofenDoc.ToolBars.Text.Hand
        '
        Me.c1ppcFennofenDoc.ToolBars.Text.Hand.Name = "btnHandTool"
        Me.c1ppcFennofenDoc.ToolBars.Text.Hand.Size = New System.Drawing.Size(23, 22)
        '
        'c1ppcFennofenDoc.ToolBars.Text.SelectText
        '
        Me.c1ppcFennofenDoc.ToolBars.Text.SelectText.Name = "btnSelectTextTool"
        Me.c1ppcFennofenDoc.ToolBars.Text.SelectText.Size = New System.Drawing.Size(23, 22)
        Me.c1ppcFennofenDoc.ToolBars.Text.ToolTipFind = ""
        Me.c1ppcFennofenDoc.ToolBars.Text.ToolTipToolHand = ""
        Me.c1ppcFennofenDoc.ToolBars.Text.ToolTipToolTextSelect = ""
        Me.c1ppcFennofenDoc.ToolBars.Zoom.ToolTipToolZoomIn = Nothing
        Me.c1ppcFennofenDoc.ToolBars.Zoom.ToolTipToolZoomOut = Nothing
        Me.c1ppcFennofenDoc.ToolBars.Zoom.ToolTipZoomFactor = Nothing
        Me.c1ppcFennofenDoc.ToolBars.Zoom.ToolTipZoomIn = ""
        Me.c1ppcFennofenDoc.ToolBars.Zoom.ToolTipZoomOut = ""
        Me.c1ppcFennofenDoc.ToolBars.Zoom.ToolTipZoomTool = ""
        '
        'c1ppcFennofenDoc.ToolBars.Zoom.ZoomIn
        '
        Me.c1ppcFennofenDoc.ToolBars.Zoom.ZoomIn.Name = "btnZoomIn"
        Me.c1ppcFennofenDoc.ToolBars.Zoom.ZoomIn.Size = New System.Drawing.Size(23, 22)
        '
        'c1ppcFennofenDoc.ToolBars.Zoom.ZoomInTool
        '
        Me.c1ppcFennofenDoc.ToolBars.Zoom.ZoomInTool.Name = "itemZoomInTool"
        Me.c1ppcFennofenDoc.ToolBars.Zoom.ZoomInTool.Size = New System.Drawing.Size(67, 22)
        '
        'c1ppcFennofenDoc.ToolBars.Zoom.ZoomOut
        '
        Me.c1ppcFennofenDoc.ToolBars.Zoom.ZoomOut.Name = "btnZoomOut"
        Me.c1ppcFennofenDoc.ToolBars.Zoom.ZoomOut.Size = New System.Drawing.Size(23, 22)
        '
        'c1ppcFennofenDoc.ToolBars.Zoom.ZoomOutTool
        '
        Me.c1ppcFennofenDoc.ToolBars.Zoom.ZoomOutTool.Name = "itemZoomOutTool"
        Me.c1ppcFennofenDoc.ToolBars.Zoom.ZoomOutTool.Size = New System.Drawing.Size(67, 22)
        '
        'c1ppcFennofenDoc.ToolBars.Zoom.ZoomTool
        '
        Me.c1ppcFennofenDoc.ToolBars.Zoom.ZoomTool.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.c1ppcFennofenDoc.ToolBars.Zoom.ZoomInTool, Me.c1ppcFennofenDoc.ToolBars.Zoom.ZoomOutTool})
        Me.c1ppcFennofenDoc.ToolBars.Zoom.ZoomTool.Name = "btnZoomTool"
        Me.c1ppcFennofenDoc.ToolBars.Zoom.ZoomTool.Size = New System.Drawing.Size(16, 22)
        '
        'ucFennofenViewDoc
        '
        Me.AccessibleDescription = "View Document"
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.c1ppcFennofenDoc)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "ucFennofenViewDoc"
        Me.Size = New System.Drawing.Size(765, 704)
        CType(Me.c1ppcFennofenDoc.PreviewPane, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1ppcFennofenDoc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.c1ppcFennofenDoc.ResumeLayout(False)
        Me.c1ppcFennofenDoc.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents c1ppcFennofenDoc As C1.Win.C1Preview.C1PrintPreviewControl

End Class
