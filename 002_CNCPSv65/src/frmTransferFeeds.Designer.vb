<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTransferFeeds
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTransferFeeds))
        Dim TipAppearance1 As FarPoint.Win.Spread.TipAppearance = New FarPoint.Win.Spread.TipAppearance
        Me.TransferFeedsContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.con_tsmCopyFeed = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.con_tsmDeleteFeed = New System.Windows.Forms.ToolStripMenuItem
        Me.Panel = New System.Windows.Forms.Panel
        Me.panTop = New System.Windows.Forms.Panel
        Me.fpFeedLibraries = New FarPoint.Win.Spread.FpSpread
        Me.fpFeedLibraries_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.tlpSearchFor = New System.Windows.Forms.TableLayoutPanel
        Me.cboFeedType = New System.Windows.Forms.ComboBox
        Me.txtSearchFor = New System.Windows.Forms.TextBox
        Me.lblFeedType_Search = New System.Windows.Forms.Label
        Me.lblSearchFor = New System.Windows.Forms.Label
        Me.panBottom = New System.Windows.Forms.Panel
        Me.panBottomRight = New System.Windows.Forms.Panel
        Me.btnClearSelectedFeeds = New System.Windows.Forms.Button
        Me.btnTransferToUFL = New System.Windows.Forms.Button
        Me.btnTransferToFarm = New System.Windows.Forms.Button
        Me.panBottomLeft = New System.Windows.Forms.Panel
        Me.panBLtop = New System.Windows.Forms.Panel
        Me.grpSelectedFeeds = New System.Windows.Forms.GroupBox
        Me.lstSelectedFeeds = New System.Windows.Forms.ListBox
        Me.TransferFeedsContextMenuStrip.SuspendLayout()
        Me.Panel.SuspendLayout()
        Me.panTop.SuspendLayout()
        CType(Me.fpFeedLibraries, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpFeedLibraries_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlpSearchFor.SuspendLayout()
        Me.panBottom.SuspendLayout()
        Me.panBottomRight.SuspendLayout()
        Me.panBottomLeft.SuspendLayout()
        Me.panBLtop.SuspendLayout()
        Me.grpSelectedFeeds.SuspendLayout()
        Me.SuspendLayout()
        '
        'TransferFeedsContextMenuStrip
        '
        Me.TransferFeedsContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.con_tsmCopyFeed, Me.ToolStripSeparator1, Me.con_tsmDeleteFeed})
        Me.TransferFeedsContextMenuStrip.Name = "TransferFeedsContextMenuStrip"
        Me.TransferFeedsContextMenuStrip.Size = New System.Drawing.Size(178, 70)
        '
        'con_tsmCopyFeed
        '
        Me.con_tsmCopyFeed.Image = CType(resources.GetObject("con_tsmCopyFeed.Image"), System.Drawing.Image)
        Me.con_tsmCopyFeed.Name = "con_tsmCopyFeed"
        Me.con_tsmCopyFeed.Size = New System.Drawing.Size(177, 30)
        Me.con_tsmCopyFeed.Text = "Copy Feed"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(174, 6)
        '
        'con_tsmDeleteFeed
        '
        Me.con_tsmDeleteFeed.Image = CType(resources.GetObject("con_tsmDeleteFeed.Image"), System.Drawing.Image)
        Me.con_tsmDeleteFeed.Name = "con_tsmDeleteFeed"
        Me.con_tsmDeleteFeed.Size = New System.Drawing.Size(177, 30)
        Me.con_tsmDeleteFeed.Text = "Delete Feed"
        '
        'Panel
        '
        Me.Panel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel.Controls.Add(Me.panTop)
        Me.Panel.Controls.Add(Me.panBottom)
        Me.Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel.Location = New System.Drawing.Point(8, 8)
        Me.Panel.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Panel.Name = "Panel"
        Me.Panel.Size = New System.Drawing.Size(1397, 855)
        Me.Panel.TabIndex = 1
        '
        'panTop
        '
        Me.panTop.Controls.Add(Me.fpFeedLibraries)
        Me.panTop.Controls.Add(Me.tlpSearchFor)
        Me.panTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panTop.Location = New System.Drawing.Point(0, 0)
        Me.panTop.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.panTop.Name = "panTop"
        Me.panTop.Size = New System.Drawing.Size(1397, 541)
        Me.panTop.TabIndex = 21
        '
        'fpFeedLibraries
        '
        Me.fpFeedLibraries.AccessibleDescription = ""
        Me.fpFeedLibraries.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fpFeedLibraries.ContextMenuStrip = Me.TransferFeedsContextMenuStrip
        Me.fpFeedLibraries.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpFeedLibraries.EditModePermanent = True
        Me.fpFeedLibraries.EditModeReplace = True
        Me.fpFeedLibraries.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.fpFeedLibraries.Location = New System.Drawing.Point(0, 91)
        Me.fpFeedLibraries.Margin = New System.Windows.Forms.Padding(0)
        Me.fpFeedLibraries.Name = "fpFeedLibraries"
        Me.fpFeedLibraries.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpFeedLibraries_Sheet1})
        Me.fpFeedLibraries.Size = New System.Drawing.Size(1397, 450)
        Me.fpFeedLibraries.TabIndex = 9
        Me.fpFeedLibraries.TabStripInsertTab = False
        Me.fpFeedLibraries.TabStripPolicy = FarPoint.Win.Spread.TabStripPolicy.AsNeeded
        Me.fpFeedLibraries.TabStripRatio = 0.9
        TipAppearance1.BackColor = System.Drawing.SystemColors.Info
        TipAppearance1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TipAppearance1.ForeColor = System.Drawing.SystemColors.InfoText
        Me.fpFeedLibraries.TextTipAppearance = TipAppearance1
        Me.fpFeedLibraries.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.fpFeedLibraries.VisualStyles = FarPoint.Win.VisualStyles.On
        '
        'fpFeedLibraries_Sheet1
        '
        Me.fpFeedLibraries_Sheet1.Reset()
        Me.fpFeedLibraries_Sheet1.SheetName = "Sheet1"
        Me.fpFeedLibraries_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.fpFeedLibraries_Sheet1.ActiveSkin = New FarPoint.Win.Spread.SheetSkin("dotCattleSkin", System.Drawing.Color.White, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.LightGray, FarPoint.Win.Spread.GridLines.Both, System.Drawing.Color.WhiteSmoke, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.Empty, False, False, False, False, False, True, False, True, "HeaderDefault", "HeaderDefault", "HeaderDefault", "DataAreaDefault", "HeaderDefault")
        Me.fpFeedLibraries_Sheet1.ColumnFooter.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.fpFeedLibraries_Sheet1.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.fpFeedLibraries_Sheet1.ColumnFooter.DefaultStyle.Parent = "HeaderDefault"
        Me.fpFeedLibraries_Sheet1.ColumnFooter.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.fpFeedLibraries_Sheet1.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.fpFeedLibraries_Sheet1.ColumnFooterSheetCornerStyle.Parent = "HeaderDefault"
        Me.fpFeedLibraries_Sheet1.ColumnHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.fpFeedLibraries_Sheet1.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fpFeedLibraries_Sheet1.ColumnHeader.DefaultStyle.Locked = False
        Me.fpFeedLibraries_Sheet1.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.fpFeedLibraries_Sheet1.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.fpFeedLibraries_Sheet1.ColumnHeader.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.fpFeedLibraries_Sheet1.ColumnHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.fpFeedLibraries_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.fpFeedLibraries_Sheet1.RowHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.fpFeedLibraries_Sheet1.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fpFeedLibraries_Sheet1.RowHeader.DefaultStyle.Locked = False
        Me.fpFeedLibraries_Sheet1.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.fpFeedLibraries_Sheet1.RowHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.fpFeedLibraries_Sheet1.RowHeader.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.fpFeedLibraries_Sheet1.RowHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.fpFeedLibraries_Sheet1.SheetCornerStyle.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fpFeedLibraries_Sheet1.SheetCornerStyle.Locked = False
        Me.fpFeedLibraries_Sheet1.SheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.fpFeedLibraries_Sheet1.SheetCornerStyle.Parent = "HeaderDefault"
        Me.fpFeedLibraries_Sheet1.SheetCornerStyle.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.fpFeedLibraries_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'tlpSearchFor
        '
        Me.tlpSearchFor.ColumnCount = 8
        Me.tlpSearchFor.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.331666!))
        Me.tlpSearchFor.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.331666!))
        Me.tlpSearchFor.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.005!))
        Me.tlpSearchFor.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.331666!))
        Me.tlpSearchFor.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.331666!))
        Me.tlpSearchFor.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.005!))
        Me.tlpSearchFor.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.331666!))
        Me.tlpSearchFor.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.331666!))
        Me.tlpSearchFor.Controls.Add(Me.cboFeedType, 5, 1)
        Me.tlpSearchFor.Controls.Add(Me.txtSearchFor, 2, 1)
        Me.tlpSearchFor.Controls.Add(Me.lblFeedType_Search, 5, 0)
        Me.tlpSearchFor.Controls.Add(Me.lblSearchFor, 2, 0)
        Me.tlpSearchFor.Dock = System.Windows.Forms.DockStyle.Top
        Me.tlpSearchFor.Location = New System.Drawing.Point(0, 0)
        Me.tlpSearchFor.Name = "tlpSearchFor"
        Me.tlpSearchFor.RowCount = 2
        Me.tlpSearchFor.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpSearchFor.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpSearchFor.Size = New System.Drawing.Size(1397, 91)
        Me.tlpSearchFor.TabIndex = 10
        '
        'cboFeedType
        '
        Me.cboFeedType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboFeedType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFeedType.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboFeedType.FormattingEnabled = True
        Me.cboFeedType.Location = New System.Drawing.Point(819, 48)
        Me.cboFeedType.Margin = New System.Windows.Forms.Padding(6, 8, 6, 6)
        Me.cboFeedType.Name = "cboFeedType"
        Me.cboFeedType.Size = New System.Drawing.Size(337, 33)
        Me.cboFeedType.TabIndex = 5
        '
        'txtSearchFor
        '
        Me.txtSearchFor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSearchFor.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearchFor.Location = New System.Drawing.Point(238, 48)
        Me.txtSearchFor.Margin = New System.Windows.Forms.Padding(6, 8, 6, 6)
        Me.txtSearchFor.Name = "txtSearchFor"
        Me.txtSearchFor.Size = New System.Drawing.Size(337, 31)
        Me.txtSearchFor.TabIndex = 4
        '
        'lblFeedType_Search
        '
        Me.lblFeedType_Search.AutoSize = True
        Me.lblFeedType_Search.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFeedType_Search.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFeedType_Search.ForeColor = System.Drawing.Color.Black
        Me.lblFeedType_Search.Location = New System.Drawing.Point(819, 6)
        Me.lblFeedType_Search.Margin = New System.Windows.Forms.Padding(6)
        Me.lblFeedType_Search.Name = "lblFeedType_Search"
        Me.lblFeedType_Search.Size = New System.Drawing.Size(337, 28)
        Me.lblFeedType_Search.TabIndex = 3
        Me.lblFeedType_Search.Text = "Feed Type"
        Me.lblFeedType_Search.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblSearchFor
        '
        Me.lblSearchFor.AutoSize = True
        Me.lblSearchFor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSearchFor.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearchFor.ForeColor = System.Drawing.Color.Black
        Me.lblSearchFor.Location = New System.Drawing.Point(238, 6)
        Me.lblSearchFor.Margin = New System.Windows.Forms.Padding(6)
        Me.lblSearchFor.Name = "lblSearchFor"
        Me.lblSearchFor.Size = New System.Drawing.Size(337, 28)
        Me.lblSearchFor.TabIndex = 1
        Me.lblSearchFor.Text = "Search For"
        Me.lblSearchFor.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'panBottom
        '
        Me.panBottom.Controls.Add(Me.panBottomRight)
        Me.panBottom.Controls.Add(Me.panBottomLeft)
        Me.panBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panBottom.Location = New System.Drawing.Point(0, 541)
        Me.panBottom.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.panBottom.Name = "panBottom"
        Me.panBottom.Size = New System.Drawing.Size(1397, 314)
        Me.panBottom.TabIndex = 20
        '
        'panBottomRight
        '
        Me.panBottomRight.Controls.Add(Me.btnClearSelectedFeeds)
        Me.panBottomRight.Controls.Add(Me.btnTransferToUFL)
        Me.panBottomRight.Controls.Add(Me.btnTransferToFarm)
        Me.panBottomRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panBottomRight.Location = New System.Drawing.Point(696, 0)
        Me.panBottomRight.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.panBottomRight.Name = "panBottomRight"
        Me.panBottomRight.Padding = New System.Windows.Forms.Padding(8)
        Me.panBottomRight.Size = New System.Drawing.Size(701, 314)
        Me.panBottomRight.TabIndex = 1
        '
        'btnClearSelectedFeeds
        '
        Me.btnClearSelectedFeeds.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClearSelectedFeeds.Location = New System.Drawing.Point(51, 222)
        Me.btnClearSelectedFeeds.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnClearSelectedFeeds.Name = "btnClearSelectedFeeds"
        Me.btnClearSelectedFeeds.Size = New System.Drawing.Size(599, 43)
        Me.btnClearSelectedFeeds.TabIndex = 21
        Me.btnClearSelectedFeeds.Text = "Clear Selected Feeds"
        Me.btnClearSelectedFeeds.UseVisualStyleBackColor = True
        '
        'btnTransferToUFL
        '
        Me.btnTransferToUFL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTransferToUFL.Location = New System.Drawing.Point(51, 135)
        Me.btnTransferToUFL.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnTransferToUFL.Name = "btnTransferToUFL"
        Me.btnTransferToUFL.Size = New System.Drawing.Size(599, 43)
        Me.btnTransferToUFL.TabIndex = 18
        Me.btnTransferToUFL.Text = "Transfer Selected Feeds to User Feed Library"
        Me.btnTransferToUFL.UseVisualStyleBackColor = True
        '
        'btnTransferToFarm
        '
        Me.btnTransferToFarm.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTransferToFarm.Location = New System.Drawing.Point(51, 49)
        Me.btnTransferToFarm.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnTransferToFarm.Name = "btnTransferToFarm"
        Me.btnTransferToFarm.Size = New System.Drawing.Size(599, 43)
        Me.btnTransferToFarm.TabIndex = 17
        Me.btnTransferToFarm.Text = "Transfer Selected Feeds to Farm"
        Me.btnTransferToFarm.UseVisualStyleBackColor = True
        '
        'panBottomLeft
        '
        Me.panBottomLeft.Controls.Add(Me.panBLtop)
        Me.panBottomLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.panBottomLeft.Location = New System.Drawing.Point(0, 0)
        Me.panBottomLeft.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.panBottomLeft.Name = "panBottomLeft"
        Me.panBottomLeft.Size = New System.Drawing.Size(696, 314)
        Me.panBottomLeft.TabIndex = 0
        '
        'panBLtop
        '
        Me.panBLtop.Controls.Add(Me.grpSelectedFeeds)
        Me.panBLtop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panBLtop.Location = New System.Drawing.Point(0, 0)
        Me.panBLtop.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.panBLtop.Name = "panBLtop"
        Me.panBLtop.Padding = New System.Windows.Forms.Padding(8)
        Me.panBLtop.Size = New System.Drawing.Size(696, 314)
        Me.panBLtop.TabIndex = 1
        '
        'grpSelectedFeeds
        '
        Me.grpSelectedFeeds.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpSelectedFeeds.Controls.Add(Me.lstSelectedFeeds)
        Me.grpSelectedFeeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpSelectedFeeds.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpSelectedFeeds.Location = New System.Drawing.Point(8, 8)
        Me.grpSelectedFeeds.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.grpSelectedFeeds.Name = "grpSelectedFeeds"
        Me.grpSelectedFeeds.Padding = New System.Windows.Forms.Padding(12, 12, 6, 6)
        Me.grpSelectedFeeds.Size = New System.Drawing.Size(680, 298)
        Me.grpSelectedFeeds.TabIndex = 23
        Me.grpSelectedFeeds.TabStop = False
        Me.grpSelectedFeeds.Text = "Selected Feeds"
        '
        'lstSelectedFeeds
        '
        Me.lstSelectedFeeds.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lstSelectedFeeds.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lstSelectedFeeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstSelectedFeeds.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstSelectedFeeds.FormattingEnabled = True
        Me.lstSelectedFeeds.ItemHeight = 20
        Me.lstSelectedFeeds.Location = New System.Drawing.Point(12, 35)
        Me.lstSelectedFeeds.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.lstSelectedFeeds.Name = "lstSelectedFeeds"
        Me.lstSelectedFeeds.Size = New System.Drawing.Size(662, 257)
        Me.lstSelectedFeeds.TabIndex = 12
        '
        'frmTransferFeeds
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.ClientSize = New System.Drawing.Size(1413, 871)
        Me.Controls.Add(Me.Panel)
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.MaximumSize = New System.Drawing.Size(14989, 1509)
        Me.MinimumSize = New System.Drawing.Size(1294, 740)
        Me.Name = "frmTransferFeeds"
        Me.Padding = New System.Windows.Forms.Padding(8)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Transfer Feeds"
        Me.TransferFeedsContextMenuStrip.ResumeLayout(False)
        Me.Panel.ResumeLayout(False)
        Me.panTop.ResumeLayout(False)
        CType(Me.fpFeedLibraries, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpFeedLibraries_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlpSearchFor.ResumeLayout(False)
        Me.tlpSearchFor.PerformLayout()
        Me.panBottom.ResumeLayout(False)
        Me.panBottomRight.ResumeLayout(False)
        Me.panBottomLeft.ResumeLayout(False)
        Me.panBLtop.ResumeLayout(False)
        Me.grpSelectedFeeds.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents FpSpread1 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fpSpread As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fps As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fpFarm As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fpLocations As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fpFeeds As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fpFLs As FarPoint.Win.Spread.FpSpread
    Friend WithEvents TransferFeedsContextMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents con_tsmCopyFeed As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents con_tsmDeleteFeed As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel As System.Windows.Forms.Panel
    Friend WithEvents panBottom As System.Windows.Forms.Panel
    Friend WithEvents panBottomRight As System.Windows.Forms.Panel
    Friend WithEvents panBottomLeft As System.Windows.Forms.Panel
    Friend WithEvents panTop As System.Windows.Forms.Panel
    Friend WithEvents fpFeedLibraries As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fpFeedLibraries_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents panBLtop As System.Windows.Forms.Panel
    Friend WithEvents btnClearSelectedFeeds As System.Windows.Forms.Button
    Friend WithEvents btnTransferToUFL As System.Windows.Forms.Button
    Friend WithEvents btnTransferToFarm As System.Windows.Forms.Button
    Friend WithEvents grpSelectedFeeds As System.Windows.Forms.GroupBox
    Friend WithEvents lstSelectedFeeds As System.Windows.Forms.ListBox
    Friend WithEvents tlpSearchFor As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cboFeedType As System.Windows.Forms.ComboBox
    Friend WithEvents txtSearchFor As System.Windows.Forms.TextBox
    Friend WithEvents lblFeedType_Search As System.Windows.Forms.Label
    Friend WithEvents lblSearchFor As System.Windows.Forms.Label
End Class
