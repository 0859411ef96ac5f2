Partial Class frmFeeds
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFeeds))
        Dim TipAppearance2 As FarPoint.Win.Spread.TipAppearance = New FarPoint.Win.Spread.TipAppearance
        Me.fpFeeds = New FarPoint.Win.Spread.FpSpread
        Me.FeedsContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.con_tsmCopyFeed = New System.Windows.Forms.ToolStripMenuItem
        Me.con_tsmRenameFeed = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.con_tsmTransferFeedToUFL = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.con_tsmFA = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        Me.con_tsmReorderFeeds = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator
        Me.con_tsmDeleteFeed = New System.Windows.Forms.ToolStripMenuItem
        Me.fpFeeds_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.MenuStrip = New System.Windows.Forms.MenuStrip
        Me.FeedsOptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmTransferFeeds = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmCopyFeed = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmRenameFeed = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmTransferFeedToUFL = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmReorderFeeds = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmDeleteFeed = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmDeleteMultipleFeeds = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmCloseForm = New System.Windows.Forms.ToolStripMenuItem
        Me.ppdFeedAnalysis = New C1.Win.C1Preview.C1PrintPreviewDialog
        Me.Doc = New C1.C1Preview.C1PrintDocument
        CType(Me.fpFeeds, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FeedsContextMenuStrip.SuspendLayout()
        CType(Me.fpFeeds_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip.SuspendLayout()
        CType(Me.ppdFeedAnalysis.PrintPreviewControl.PreviewPane, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ppdFeedAnalysis.PrintPreviewControl.SuspendLayout()
        Me.ppdFeedAnalysis.SuspendLayout()
        Me.SuspendLayout()
        '
        'fpFeeds
        '
        Me.fpFeeds.About = "2.5.2005.2005"
        Me.fpFeeds.AccessibleDescription = ""
        Me.fpFeeds.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fpFeeds.ContextMenuStrip = Me.FeedsContextMenuStrip
        Me.fpFeeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpFeeds.EditModePermanent = True
        Me.fpFeeds.EditModeReplace = True
        Me.fpFeeds.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.fpFeeds.Location = New System.Drawing.Point(5, 5)
        Me.fpFeeds.Margin = New System.Windows.Forms.Padding(0)
        Me.fpFeeds.Name = "fpFeeds"
        Me.fpFeeds.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpFeeds_Sheet1})
        Me.fpFeeds.Size = New System.Drawing.Size(681, 411)
        Me.fpFeeds.TabIndex = 0
        TipAppearance2.BackColor = System.Drawing.SystemColors.Info
        TipAppearance2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TipAppearance2.ForeColor = System.Drawing.SystemColors.InfoText
        Me.fpFeeds.TextTipAppearance = TipAppearance2
        Me.fpFeeds.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.fpFeeds.VisualStyles = FarPoint.Win.VisualStyles.On
        '
        'FeedsContextMenuStrip
        '
        Me.FeedsContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.con_tsmCopyFeed, Me.con_tsmRenameFeed, Me.ToolStripSeparator2, Me.con_tsmTransferFeedToUFL, Me.ToolStripSeparator8, Me.con_tsmFA, Me.ToolStripSeparator9, Me.con_tsmReorderFeeds, Me.ToolStripSeparator12, Me.con_tsmDeleteFeed})
        Me.FeedsContextMenuStrip.Name = "FeedsContextMenuStrip"
        Me.FeedsContextMenuStrip.Size = New System.Drawing.Size(217, 160)
        '
        'con_tsmCopyFeed
        '
        Me.con_tsmCopyFeed.Image = CType(resources.GetObject("con_tsmCopyFeed.Image"), System.Drawing.Image)
        Me.con_tsmCopyFeed.Name = "con_tsmCopyFeed"
        Me.con_tsmCopyFeed.Size = New System.Drawing.Size(216, 22)
        Me.con_tsmCopyFeed.Text = "Copy Feed"
        '
        'con_tsmRenameFeed
        '
        Me.con_tsmRenameFeed.Name = "con_tsmRenameFeed"
        Me.con_tsmRenameFeed.Size = New System.Drawing.Size(216, 22)
        Me.con_tsmRenameFeed.Text = "Rename Feed"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(213, 6)
        '
        'con_tsmTransferFeedToUFL
        '
        Me.con_tsmTransferFeedToUFL.Name = "con_tsmTransferFeedToUFL"
        Me.con_tsmTransferFeedToUFL.Size = New System.Drawing.Size(216, 22)
        Me.con_tsmTransferFeedToUFL.Text = "Transfer Feed to UFL"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(213, 6)
        '
        'con_tsmFA
        '
        Me.con_tsmFA.Name = "con_tsmFA"
        Me.con_tsmFA.Size = New System.Drawing.Size(216, 22)
        Me.con_tsmFA.Text = "Show Feed Analysis Report"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(213, 6)
        '
        'con_tsmReorderFeeds
        '
        Me.con_tsmReorderFeeds.Name = "con_tsmReorderFeeds"
        Me.con_tsmReorderFeeds.Size = New System.Drawing.Size(216, 22)
        Me.con_tsmReorderFeeds.Text = "Reorder Feeds"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(213, 6)
        '
        'con_tsmDeleteFeed
        '
        Me.con_tsmDeleteFeed.Image = CType(resources.GetObject("con_tsmDeleteFeed.Image"), System.Drawing.Image)
        Me.con_tsmDeleteFeed.Name = "con_tsmDeleteFeed"
        Me.con_tsmDeleteFeed.Size = New System.Drawing.Size(216, 22)
        Me.con_tsmDeleteFeed.Text = "Delete Feed"
        '
        'fpFeeds_Sheet1
        '
        Me.fpFeeds_Sheet1.Reset()
        Me.fpFeeds_Sheet1.SheetName = "Sheet1"
        Me.fpFeeds_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.fpFeeds_Sheet1.ActiveSkin = New FarPoint.Win.Spread.SheetSkin("dotCattleSkin", System.Drawing.Color.White, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.LightGray, FarPoint.Win.Spread.GridLines.Both, System.Drawing.Color.WhiteSmoke, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.Empty, False, False, False, True, True)
        Me.fpFeeds_Sheet1.AutoUpdateNotes = True
        Me.fpFeeds_Sheet1.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fpFeeds_Sheet1.ColumnHeader.DefaultStyle.Locked = False
        Me.fpFeeds_Sheet1.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.fpFeeds_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.fpFeeds_Sheet1.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fpFeeds_Sheet1.RowHeader.DefaultStyle.Locked = False
        Me.fpFeeds_Sheet1.RowHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.fpFeeds_Sheet1.SheetCornerStyle.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fpFeeds_Sheet1.SheetCornerStyle.Locked = False
        Me.fpFeeds_Sheet1.SheetCornerStyle.Parent = "HeaderDefault"
        Me.fpFeeds_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'MenuStrip
        '
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FeedsOptionsToolStripMenuItem})
        Me.MenuStrip.Location = New System.Drawing.Point(5, 5)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(681, 24)
        Me.MenuStrip.TabIndex = 6
        Me.MenuStrip.Text = "MenuStrip"
        Me.MenuStrip.Visible = False
        '
        'FeedsOptionsToolStripMenuItem
        '
        Me.FeedsOptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmTransferFeeds, Me.ToolStripSeparator3, Me.tsmCopyFeed, Me.tsmRenameFeed, Me.ToolStripSeparator1, Me.tsmTransferFeedToUFL, Me.ToolStripSeparator7, Me.tsmReorderFeeds, Me.ToolStripSeparator11, Me.tsmDeleteFeed, Me.tsmDeleteMultipleFeeds, Me.ToolStripSeparator4, Me.tsmCloseForm})
        Me.FeedsOptionsToolStripMenuItem.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.FeedsOptionsToolStripMenuItem.MergeIndex = 3
        Me.FeedsOptionsToolStripMenuItem.Name = "FeedsOptionsToolStripMenuItem"
        Me.FeedsOptionsToolStripMenuItem.Size = New System.Drawing.Size(88, 20)
        Me.FeedsOptionsToolStripMenuItem.Text = "Feeds Options"
        '
        'tsmTransferFeeds
        '
        Me.tsmTransferFeeds.Name = "tsmTransferFeeds"
        Me.tsmTransferFeeds.Size = New System.Drawing.Size(189, 22)
        Me.tsmTransferFeeds.Text = "Go To Transfer Feeds"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(186, 6)
        '
        'tsmCopyFeed
        '
        Me.tsmCopyFeed.Image = CType(resources.GetObject("tsmCopyFeed.Image"), System.Drawing.Image)
        Me.tsmCopyFeed.Name = "tsmCopyFeed"
        Me.tsmCopyFeed.Size = New System.Drawing.Size(189, 22)
        Me.tsmCopyFeed.Text = "Copy Feed"
        '
        'tsmRenameFeed
        '
        Me.tsmRenameFeed.Name = "tsmRenameFeed"
        Me.tsmRenameFeed.Size = New System.Drawing.Size(189, 22)
        Me.tsmRenameFeed.Text = "Rename Feed"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(186, 6)
        '
        'tsmTransferFeedToUFL
        '
        Me.tsmTransferFeedToUFL.Name = "tsmTransferFeedToUFL"
        Me.tsmTransferFeedToUFL.Size = New System.Drawing.Size(189, 22)
        Me.tsmTransferFeedToUFL.Text = "Transfer Feed to UFL"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(186, 6)
        '
        'tsmReorderFeeds
        '
        Me.tsmReorderFeeds.Name = "tsmReorderFeeds"
        Me.tsmReorderFeeds.Size = New System.Drawing.Size(189, 22)
        Me.tsmReorderFeeds.Text = "Reorder Feeds"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(186, 6)
        '
        'tsmDeleteFeed
        '
        Me.tsmDeleteFeed.Image = CType(resources.GetObject("tsmDeleteFeed.Image"), System.Drawing.Image)
        Me.tsmDeleteFeed.Name = "tsmDeleteFeed"
        Me.tsmDeleteFeed.Size = New System.Drawing.Size(189, 22)
        Me.tsmDeleteFeed.Text = "Delete Feed"
        '
        'tsmDeleteMultipleFeeds
        '
        Me.tsmDeleteMultipleFeeds.Name = "tsmDeleteMultipleFeeds"
        Me.tsmDeleteMultipleFeeds.Size = New System.Drawing.Size(189, 22)
        Me.tsmDeleteMultipleFeeds.Text = "Delete Multiple Feeds"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(186, 6)
        '
        'tsmCloseForm
        '
        Me.tsmCloseForm.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.tsmCloseForm.MergeIndex = 3
        Me.tsmCloseForm.Name = "tsmCloseForm"
        Me.tsmCloseForm.Size = New System.Drawing.Size(189, 22)
        Me.tsmCloseForm.Text = "Close Feeds"
        '
        'ppdFeedAnalysis
        '
        Me.ppdFeedAnalysis.ClientSize = New System.Drawing.Size(630, 414)
        Me.ppdFeedAnalysis.Name = "C1PrintPreviewDialog"
        '
        'ppdFeedAnalysis.PrintPreviewControl
        '
        Me.ppdFeedAnalysis.PrintPreviewControl.AvailablePreviewActions = CType(326131746, C1.Win.C1Preview.C1PreviewActionFlags)
        Me.ppdFeedAnalysis.PrintPreviewControl.NavigationPanelVisible = False
        '
        'ppdFeedAnalysis.PrintPreviewControl.PreviewOutlineView
        '
        Me.ppdFeedAnalysis.PrintPreviewControl.PreviewOutlineView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ppdFeedAnalysis.PrintPreviewControl.PreviewOutlineView.LineColor = System.Drawing.Color.Empty
        Me.ppdFeedAnalysis.PrintPreviewControl.PreviewOutlineView.Location = New System.Drawing.Point(0, 0)
        Me.ppdFeedAnalysis.PrintPreviewControl.PreviewOutlineView.Name = "OutlineView"
        Me.ppdFeedAnalysis.PrintPreviewControl.PreviewOutlineView.Size = New System.Drawing.Size(162, 527)
        Me.ppdFeedAnalysis.PrintPreviewControl.PreviewOutlineView.TabIndex = 0
        '
        'ppdFeedAnalysis.PrintPreviewControl.PreviewPane
        '
        Me.ppdFeedAnalysis.PrintPreviewControl.PreviewPane.Document = Me.Doc
        Dim ExporterOptions3 As C1.Win.C1Preview.ExporterOptions() = {New C1.Win.C1Preview.ExporterOptions("C1dExportProvider", "", False, False, False), New C1.Win.C1Preview.ExporterOptions("RtfExportProvider", "C1.C1Preview.Export.RtfOptionsForm", False, True, True), New C1.Win.C1Preview.ExporterOptions("TiffExportProvider", "C1.C1Preview.Export.ImagesOptionsForm", False, True, True), New C1.Win.C1Preview.ExporterOptions("PngExportProvider", "C1.C1Preview.Export.ImagesOptionsForm", False, True, True), New C1.Win.C1Preview.ExporterOptions("JpegExportProvider", "C1.C1Preview.Export.ImagesOptionsForm", False, True, True), New C1.Win.C1Preview.ExporterOptions("GifExportProvider", "C1.C1Preview.Export.ImagesOptionsForm", False, True, True), New C1.Win.C1Preview.ExporterOptions("BmpExportProvider", "C1.C1Preview.Export.ImagesOptionsForm", False, True, True)}
        Me.ppdFeedAnalysis.PrintPreviewControl.PreviewPane.ExportOptions.Content = ExporterOptions3
        Me.ppdFeedAnalysis.PrintPreviewControl.PreviewPane.IntegrateExternalTools = True
        Me.ppdFeedAnalysis.PrintPreviewControl.PreviewPane.ShowPageOutline = False
        Me.ppdFeedAnalysis.PrintPreviewControl.PreviewPane.ShowRulers = C1.Win.C1Preview.ShowRulersFlags.None
        Me.ppdFeedAnalysis.PrintPreviewControl.PreviewPane.TabIndex = 0
        Me.ppdFeedAnalysis.PrintPreviewControl.PreviewPane.ZoomFactor = 0.9
        Me.ppdFeedAnalysis.PrintPreviewControl.PreviewPane.ZoomMode = C1.Win.C1Preview.ZoomModeEnum.WholePage
        '
        'ppdFeedAnalysis.PrintPreviewControl.PreviewTextSearchPanel
        '
        Me.ppdFeedAnalysis.PrintPreviewControl.PreviewTextSearchPanel.Dock = System.Windows.Forms.DockStyle.Right
        Me.ppdFeedAnalysis.PrintPreviewControl.PreviewTextSearchPanel.Location = New System.Drawing.Point(536, 0)
        Me.ppdFeedAnalysis.PrintPreviewControl.PreviewTextSearchPanel.MinimumSize = New System.Drawing.Size(180, 240)
        Me.ppdFeedAnalysis.PrintPreviewControl.PreviewTextSearchPanel.Name = "PreviewTextSearchPanel"
        Me.ppdFeedAnalysis.PrintPreviewControl.PreviewTextSearchPanel.Size = New System.Drawing.Size(180, 496)
        Me.ppdFeedAnalysis.PrintPreviewControl.PreviewTextSearchPanel.TabIndex = 0
        Me.ppdFeedAnalysis.PrintPreviewControl.PreviewTextSearchPanel.Visible = False
        '
        'ppdFeedAnalysis.PrintPreviewControl.PreviewThumbnailView
        '
        Me.ppdFeedAnalysis.PrintPreviewControl.PreviewThumbnailView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ppdFeedAnalysis.PrintPreviewControl.PreviewThumbnailView.HideSelection = False
        Me.ppdFeedAnalysis.PrintPreviewControl.PreviewThumbnailView.Location = New System.Drawing.Point(0, 0)
        Me.ppdFeedAnalysis.PrintPreviewControl.PreviewThumbnailView.Name = "ThumbnailView"
        Me.ppdFeedAnalysis.PrintPreviewControl.PreviewThumbnailView.OwnerDraw = True
        Me.ppdFeedAnalysis.PrintPreviewControl.PreviewThumbnailView.Size = New System.Drawing.Size(165, 464)
        Me.ppdFeedAnalysis.PrintPreviewControl.PreviewThumbnailView.TabIndex = 0
        Me.ppdFeedAnalysis.PrintPreviewControl.PreviewThumbnailView.ThumbnailSize = New System.Drawing.Size(96, 96)
        Me.ppdFeedAnalysis.PrintPreviewControl.PreviewThumbnailView.UseImageAsThumbnail = False
        Me.ppdFeedAnalysis.PrintPreviewControl.Text = "Feed Analysis"
        Me.ppdFeedAnalysis.ShowInTaskbar = False
        Me.ppdFeedAnalysis.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Auto
        Me.ppdFeedAnalysis.Text = "Feed Analysis Report"
        '
        'Doc
        '
        Me.Doc.PageLayouts.Default.PageSettings = New C1.C1Preview.C1PageSettings(System.Drawing.Printing.PaperKind.Letter, False, "1in", "1in", "1in", "1in")
        '
        'frmFeeds
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.ClientSize = New System.Drawing.Size(691, 421)
        Me.Controls.Add(Me.MenuStrip)
        Me.Controls.Add(Me.fpFeeds)
        Me.Name = "frmFeeds"
        Me.Padding = New System.Windows.Forms.Padding(5)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.Text = "Feeds"
        CType(Me.fpFeeds, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FeedsContextMenuStrip.ResumeLayout(False)
        CType(Me.fpFeeds_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        CType(Me.ppdFeedAnalysis.PrintPreviewControl.PreviewPane, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ppdFeedAnalysis.PrintPreviewControl.ResumeLayout(False)
        Me.ppdFeedAnalysis.PrintPreviewControl.PerformLayout()
        Me.ppdFeedAnalysis.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents FpSpread1 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fpFeeds_Sheet1 As FarPoint.Win.Spread.SheetView

    Friend WithEvents fpSpread As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fps As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fpFarm As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fpLocations As FarPoint.Win.Spread.FpSpread
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents FeedsOptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmRenameFeed As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmCopyFeed As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmDeleteFeed As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmCloseForm As System.Windows.Forms.ToolStripMenuItem
End Class
