Partial Class frmRecipes
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRecipes))
        Dim TipAppearance1 As FarPoint.Win.Spread.TipAppearance = New FarPoint.Win.Spread.TipAppearance
        Dim TipAppearance2 As FarPoint.Win.Spread.TipAppearance = New FarPoint.Win.Spread.TipAppearance
        Me.panRecipe = New DevComponents.DotNetBar.PanelEx
        Me.fpRecipe = New FarPoint.Win.Spread.FpSpread
        Me.RecipeFeedsContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmMoveRecipeFeedUp = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmMoveRecipeFeedDown = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmDCsep = New System.Windows.Forms.ToolStripSeparator
        Me.tsmDecomposeComposite = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmRemoveRecipeFeed = New System.Windows.Forms.ToolStripMenuItem
        Me.fpRecipe_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.panTopLeft = New System.Windows.Forms.Panel
        Me.RecipesContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.con_tsmCreateRecipe = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.con_tsmAddFeeds = New System.Windows.Forms.ToolStripMenuItem
        Me.con_tsmCreateComposite = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator
        Me.con_tsmAssignRecipe = New System.Windows.Forms.ToolStripMenuItem
        Me.con_tsmSelectRecipe = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.con_tsmCopyRecipe = New System.Windows.Forms.ToolStripMenuItem
        Me.con_tsmRenameRecipe = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator
        Me.con_tsmReorderFeeds = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.con_tsmOptimizeRecipe = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator
        Me.con_tsmDeleteRecipe = New System.Windows.Forms.ToolStripMenuItem
        Me.cboFedTo = New System.Windows.Forms.ComboBox
        Me.cboRecipe = New System.Windows.Forms.ComboBox
        Me.lblCattle = New System.Windows.Forms.Label
        Me.lblRecipe = New System.Windows.Forms.Label
        Me.expSplitter = New DevComponents.DotNetBar.ExpandableSplitter
        Me.panResults = New DevComponents.DotNetBar.PanelEx
        Me.panSumResults = New DevComponents.DotNetBar.PanelEx
        Me.fpSumResults = New FarPoint.Win.Spread.FpSpread
        Me.fpSumResultsContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsm_SumResReport = New System.Windows.Forms.ToolStripMenuItem
        Me.FpSpread1_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.fpSumResults_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.fpSumResults_Sheet2 = New FarPoint.Win.Spread.SheetView
        Me.fpSumResults_Sheet3 = New FarPoint.Win.Spread.SheetView
        Me.PrntPreview = New C1.Win.C1Preview.C1PrintPreviewControl
        Me.PP_ContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsm_QuickTabsMode = New System.Windows.Forms.ToolStripMenuItem
        Me.Doc = New C1.C1Preview.C1PrintDocument
        Me.ppdSumResults = New C1.Win.C1Preview.C1PrintPreviewDialog
        Me.RecipesOptionsMenuStrip = New System.Windows.Forms.MenuStrip
        Me.RecipeOptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmCreateRecipe = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmAddFeeds = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmCreateComposite = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmAssignRecipe = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmSelectRecipe = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmCopyRecipe = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmRenameRecipe = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmReorderRecipeFeeds = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmOptimizeRecipe = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmDeleteRecipe = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmCloseForm = New System.Windows.Forms.ToolStripMenuItem
        Me.panRecipe.SuspendLayout()
        CType(Me.fpRecipe, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RecipeFeedsContextMenuStrip.SuspendLayout()
        CType(Me.fpRecipe_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panTopLeft.SuspendLayout()
        Me.RecipesContextMenuStrip.SuspendLayout()
        Me.panResults.SuspendLayout()
        Me.panSumResults.SuspendLayout()
        CType(Me.fpSumResults, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fpSumResultsContextMenu.SuspendLayout()
        CType(Me.FpSpread1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpSumResults_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpSumResults_Sheet2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpSumResults_Sheet3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PrntPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PrntPreview.SuspendLayout()
        Me.PP_ContextMenu.SuspendLayout()
        Me.ppdSumResults.PrintPreviewControl.SuspendLayout()
        Me.ppdSumResults.SuspendLayout()
        Me.RecipesOptionsMenuStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'panRecipe
        '
        Me.panRecipe.CanvasColor = System.Drawing.SystemColors.Control
        Me.panRecipe.Controls.Add(Me.fpRecipe)
        Me.panRecipe.Controls.Add(Me.panTopLeft)
        Me.panRecipe.Dock = System.Windows.Forms.DockStyle.Left
        Me.panRecipe.Location = New System.Drawing.Point(0, 0)
        Me.panRecipe.Margin = New System.Windows.Forms.Padding(4)
        Me.panRecipe.Name = "panRecipe"
        Me.panRecipe.Size = New System.Drawing.Size(400, 697)
        Me.panRecipe.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.panRecipe.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.panRecipe.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.panRecipe.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.panRecipe.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.panRecipe.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.panRecipe.Style.GradientAngle = 90
        Me.panRecipe.TabIndex = 0
        Me.panRecipe.Text = "Recipe"
        '
        'fpRecipe
        '
        Me.fpRecipe.AccessibleDescription = "fpRecipe"
        Me.fpRecipe.ContextMenuStrip = Me.RecipeFeedsContextMenuStrip
        Me.fpRecipe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpRecipe.EditModePermanent = True
        Me.fpRecipe.EditModeReplace = True
        Me.fpRecipe.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.fpRecipe.Location = New System.Drawing.Point(0, 95)
        Me.fpRecipe.Margin = New System.Windows.Forms.Padding(4)
        Me.fpRecipe.Name = "fpRecipe"
        Me.fpRecipe.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpRecipe_Sheet1})
        Me.fpRecipe.Size = New System.Drawing.Size(400, 602)
        Me.fpRecipe.TabIndex = 9
        TipAppearance1.BackColor = System.Drawing.SystemColors.Info
        TipAppearance1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TipAppearance1.ForeColor = System.Drawing.SystemColors.InfoText
        Me.fpRecipe.TextTipAppearance = TipAppearance1
        Me.fpRecipe.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'RecipeFeedsContextMenuStrip
        '
        Me.RecipeFeedsContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmMoveRecipeFeedUp, Me.tsmMoveRecipeFeedDown, Me.tsmDCsep, Me.tsmDecomposeComposite, Me.ToolStripSeparator9, Me.tsmRemoveRecipeFeed})
        Me.RecipeFeedsContextMenuStrip.Name = "RationFeedsContextMenuStrip"
        Me.RecipeFeedsContextMenuStrip.Size = New System.Drawing.Size(256, 112)
        '
        'tsmMoveRecipeFeedUp
        '
        Me.tsmMoveRecipeFeedUp.Name = "tsmMoveRecipeFeedUp"
        Me.tsmMoveRecipeFeedUp.Size = New System.Drawing.Size(255, 24)
        Me.tsmMoveRecipeFeedUp.Text = "Move Feed Up"
        '
        'tsmMoveRecipeFeedDown
        '
        Me.tsmMoveRecipeFeedDown.Name = "tsmMoveRecipeFeedDown"
        Me.tsmMoveRecipeFeedDown.Size = New System.Drawing.Size(255, 24)
        Me.tsmMoveRecipeFeedDown.Text = "Move Feed Down"
        '
        'tsmDCsep
        '
        Me.tsmDCsep.Name = "tsmDCsep"
        Me.tsmDCsep.Size = New System.Drawing.Size(252, 6)
        '
        'tsmDecomposeComposite
        '
        Me.tsmDecomposeComposite.Name = "tsmDecomposeComposite"
        Me.tsmDecomposeComposite.Size = New System.Drawing.Size(255, 24)
        Me.tsmDecomposeComposite.Text = "Decompose Composite"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(252, 6)
        '
        'tsmRemoveRecipeFeed
        '
        Me.tsmRemoveRecipeFeed.Name = "tsmRemoveRecipeFeed"
        Me.tsmRemoveRecipeFeed.Size = New System.Drawing.Size(255, 24)
        Me.tsmRemoveRecipeFeed.Text = "Remove Feed From Recipe"
        '
        'fpRecipe_Sheet1
        '
        Me.fpRecipe_Sheet1.Reset()
        Me.fpRecipe_Sheet1.SheetName = "Sheet1"
        Me.fpRecipe_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.fpRecipe_Sheet1.GrayAreaBackColor = System.Drawing.Color.White
        Me.fpRecipe_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'panTopLeft
        '
        Me.panTopLeft.BackColor = System.Drawing.Color.WhiteSmoke
        Me.panTopLeft.ContextMenuStrip = Me.RecipesContextMenuStrip
        Me.panTopLeft.Controls.Add(Me.cboFedTo)
        Me.panTopLeft.Controls.Add(Me.cboRecipe)
        Me.panTopLeft.Controls.Add(Me.lblCattle)
        Me.panTopLeft.Controls.Add(Me.lblRecipe)
        Me.panTopLeft.Dock = System.Windows.Forms.DockStyle.Top
        Me.panTopLeft.Location = New System.Drawing.Point(0, 0)
        Me.panTopLeft.Margin = New System.Windows.Forms.Padding(4)
        Me.panTopLeft.Name = "panTopLeft"
        Me.panTopLeft.Size = New System.Drawing.Size(400, 95)
        Me.panTopLeft.TabIndex = 8
        '
        'RecipesContextMenuStrip
        '
        Me.RecipesContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.con_tsmCreateRecipe, Me.ToolStripSeparator5, Me.con_tsmAddFeeds, Me.con_tsmCreateComposite, Me.ToolStripSeparator10, Me.con_tsmAssignRecipe, Me.con_tsmSelectRecipe, Me.ToolStripSeparator6, Me.con_tsmCopyRecipe, Me.con_tsmRenameRecipe, Me.ToolStripSeparator14, Me.con_tsmReorderFeeds, Me.ToolStripSeparator7, Me.con_tsmOptimizeRecipe, Me.ToolStripSeparator16, Me.con_tsmDeleteRecipe})
        Me.RecipesContextMenuStrip.Name = "LocationsContextMenuStrip"
        Me.RecipesContextMenuStrip.Size = New System.Drawing.Size(315, 280)
        '
        'con_tsmCreateRecipe
        '
        Me.con_tsmCreateRecipe.Image = CType(resources.GetObject("con_tsmCreateRecipe.Image"), System.Drawing.Image)
        Me.con_tsmCreateRecipe.Name = "con_tsmCreateRecipe"
        Me.con_tsmCreateRecipe.Size = New System.Drawing.Size(314, 24)
        Me.con_tsmCreateRecipe.Text = "Create New Recipe For ..."
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(311, 6)
        '
        'con_tsmAddFeeds
        '
        Me.con_tsmAddFeeds.Name = "con_tsmAddFeeds"
        Me.con_tsmAddFeeds.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.con_tsmAddFeeds.Size = New System.Drawing.Size(314, 24)
        Me.con_tsmAddFeeds.Text = "Add/Remove Feeds"
        '
        'con_tsmCreateComposite
        '
        Me.con_tsmCreateComposite.Name = "con_tsmCreateComposite"
        Me.con_tsmCreateComposite.Size = New System.Drawing.Size(314, 24)
        Me.con_tsmCreateComposite.Text = "Create Composite From This Recipe"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(311, 6)
        '
        'con_tsmAssignRecipe
        '
        Me.con_tsmAssignRecipe.Name = "con_tsmAssignRecipe"
        Me.con_tsmAssignRecipe.Size = New System.Drawing.Size(314, 24)
        Me.con_tsmAssignRecipe.Text = "Feed This Recipe To ..."
        '
        'con_tsmSelectRecipe
        '
        Me.con_tsmSelectRecipe.Name = "con_tsmSelectRecipe"
        Me.con_tsmSelectRecipe.Size = New System.Drawing.Size(314, 24)
        Me.con_tsmSelectRecipe.Text = "Go To Recipe For ..."
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(311, 6)
        '
        'con_tsmCopyRecipe
        '
        Me.con_tsmCopyRecipe.Image = CType(resources.GetObject("con_tsmCopyRecipe.Image"), System.Drawing.Image)
        Me.con_tsmCopyRecipe.Name = "con_tsmCopyRecipe"
        Me.con_tsmCopyRecipe.Size = New System.Drawing.Size(314, 24)
        Me.con_tsmCopyRecipe.Text = "Copy This Recipe and Feed To ..."
        '
        'con_tsmRenameRecipe
        '
        Me.con_tsmRenameRecipe.Name = "con_tsmRenameRecipe"
        Me.con_tsmRenameRecipe.Size = New System.Drawing.Size(314, 24)
        Me.con_tsmRenameRecipe.Text = "Rename This Recipe"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(311, 6)
        '
        'con_tsmReorderFeeds
        '
        Me.con_tsmReorderFeeds.Name = "con_tsmReorderFeeds"
        Me.con_tsmReorderFeeds.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.con_tsmReorderFeeds.Size = New System.Drawing.Size(314, 24)
        Me.con_tsmReorderFeeds.Text = "Reorder Recipe Feeds"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(311, 6)
        '
        'con_tsmOptimizeRecipe
        '
        Me.con_tsmOptimizeRecipe.Name = "con_tsmOptimizeRecipe"
        Me.con_tsmOptimizeRecipe.Size = New System.Drawing.Size(314, 24)
        Me.con_tsmOptimizeRecipe.Text = "Optimize This Recipe"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(311, 6)
        '
        'con_tsmDeleteRecipe
        '
        Me.con_tsmDeleteRecipe.Image = CType(resources.GetObject("con_tsmDeleteRecipe.Image"), System.Drawing.Image)
        Me.con_tsmDeleteRecipe.Name = "con_tsmDeleteRecipe"
        Me.con_tsmDeleteRecipe.Size = New System.Drawing.Size(314, 24)
        Me.con_tsmDeleteRecipe.Text = "Delete This Recipe"
        '
        'cboFedTo
        '
        Me.cboFedTo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboFedTo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFedTo.FormattingEnabled = True
        Me.cboFedTo.Location = New System.Drawing.Point(104, 50)
        Me.cboFedTo.Margin = New System.Windows.Forms.Padding(4)
        Me.cboFedTo.Name = "cboFedTo"
        Me.cboFedTo.Size = New System.Drawing.Size(264, 24)
        Me.cboFedTo.TabIndex = 4
        '
        'cboRecipe
        '
        Me.cboRecipe.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboRecipe.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRecipe.FormattingEnabled = True
        Me.cboRecipe.Location = New System.Drawing.Point(104, 17)
        Me.cboRecipe.Margin = New System.Windows.Forms.Padding(4)
        Me.cboRecipe.Name = "cboRecipe"
        Me.cboRecipe.Size = New System.Drawing.Size(264, 24)
        Me.cboRecipe.TabIndex = 3
        '
        'lblCattle
        '
        Me.lblCattle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCattle.AutoSize = True
        Me.lblCattle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCattle.Location = New System.Drawing.Point(31, 54)
        Me.lblCattle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCattle.Name = "lblCattle"
        Me.lblCattle.Size = New System.Drawing.Size(50, 17)
        Me.lblCattle.TabIndex = 2
        Me.lblCattle.Text = "Cattle"
        '
        'lblRecipe
        '
        Me.lblRecipe.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRecipe.AutoSize = True
        Me.lblRecipe.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRecipe.Location = New System.Drawing.Point(31, 20)
        Me.lblRecipe.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRecipe.Name = "lblRecipe"
        Me.lblRecipe.Size = New System.Drawing.Size(58, 17)
        Me.lblRecipe.TabIndex = 0
        Me.lblRecipe.Text = "Recipe"
        '
        'expSplitter
        '
        Me.expSplitter.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.expSplitter.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.expSplitter.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.expSplitter.ExpandableControl = Me.panRecipe
        Me.expSplitter.ExpandFillColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.expSplitter.ExpandFillColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.expSplitter.ExpandLineColor = System.Drawing.SystemColors.ControlText
        Me.expSplitter.ExpandLineColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.expSplitter.GripDarkColor = System.Drawing.SystemColors.ControlText
        Me.expSplitter.GripDarkColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.expSplitter.GripLightColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.expSplitter.GripLightColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.expSplitter.HotBackColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.expSplitter.HotBackColor2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(207, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.expSplitter.HotBackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBackground2
        Me.expSplitter.HotBackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBackground
        Me.expSplitter.HotExpandFillColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.expSplitter.HotExpandFillColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.expSplitter.HotExpandLineColor = System.Drawing.SystemColors.ControlText
        Me.expSplitter.HotExpandLineColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.expSplitter.HotGripDarkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.expSplitter.HotGripDarkColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.expSplitter.HotGripLightColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.expSplitter.HotGripLightColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.expSplitter.Location = New System.Drawing.Point(400, 0)
        Me.expSplitter.Margin = New System.Windows.Forms.Padding(4)
        Me.expSplitter.Name = "expSplitter"
        Me.expSplitter.Size = New System.Drawing.Size(13, 697)
        Me.expSplitter.TabIndex = 1
        Me.expSplitter.TabStop = False
        '
        'panResults
        '
        Me.panResults.CanvasColor = System.Drawing.SystemColors.Control
        Me.panResults.Controls.Add(Me.panSumResults)
        Me.panResults.Controls.Add(Me.PrntPreview)
        Me.panResults.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panResults.Location = New System.Drawing.Point(413, 0)
        Me.panResults.Margin = New System.Windows.Forms.Padding(4)
        Me.panResults.Name = "panResults"
        Me.panResults.Padding = New System.Windows.Forms.Padding(13, 12, 13, 12)
        Me.panResults.Size = New System.Drawing.Size(643, 697)
        Me.panResults.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.panResults.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.panResults.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.panResults.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.panResults.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.panResults.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.panResults.Style.GradientAngle = 90
        Me.panResults.TabIndex = 2
        Me.panResults.Text = "Results"
        '
        'panSumResults
        '
        Me.panSumResults.CanvasColor = System.Drawing.SystemColors.Control
        Me.panSumResults.Controls.Add(Me.fpSumResults)
        Me.panSumResults.Location = New System.Drawing.Point(85, 75)
        Me.panSumResults.Margin = New System.Windows.Forms.Padding(4)
        Me.panSumResults.Name = "panSumResults"
        Me.panSumResults.Padding = New System.Windows.Forms.Padding(7, 6, 7, 6)
        Me.panSumResults.Size = New System.Drawing.Size(467, 548)
        Me.panSumResults.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.panSumResults.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.panSumResults.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.panSumResults.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.panSumResults.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.panSumResults.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.panSumResults.Style.GradientAngle = 90
        Me.panSumResults.TabIndex = 5
        '
        'fpSumResults
        '
        Me.fpSumResults.AccessibleDescription = "fpSumResults, Summary, Row 0, Column 0, "
        Me.fpSumResults.BackColor = System.Drawing.Color.Transparent
        Me.fpSumResults.ContextMenuStrip = Me.fpSumResultsContextMenu
        Me.fpSumResults.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpSumResults.Location = New System.Drawing.Point(7, 6)
        Me.fpSumResults.Margin = New System.Windows.Forms.Padding(4)
        Me.fpSumResults.Name = "fpSumResults"
        Me.fpSumResults.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread1_Sheet1, Me.fpSumResults_Sheet1, Me.fpSumResults_Sheet2, Me.fpSumResults_Sheet3})
        Me.fpSumResults.Size = New System.Drawing.Size(453, 536)
        Me.fpSumResults.TabIndex = 1
        Me.fpSumResults.TabStripInsertTab = False
        TipAppearance2.BackColor = System.Drawing.SystemColors.Info
        TipAppearance2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TipAppearance2.ForeColor = System.Drawing.SystemColors.InfoText
        Me.fpSumResults.TextTipAppearance = TipAppearance2
        '
        'fpSumResultsContextMenu
        '
        Me.fpSumResultsContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsm_SumResReport})
        Me.fpSumResultsContextMenu.Name = "fpSumResultsContextMenu"
        Me.fpSumResultsContextMenu.Size = New System.Drawing.Size(304, 28)
        '
        'tsm_SumResReport
        '
        Me.tsm_SumResReport.Name = "tsm_SumResReport"
        Me.tsm_SumResReport.Size = New System.Drawing.Size(303, 24)
        Me.tsm_SumResReport.Text = "Generate Summary Results Report"
        '
        'FpSpread1_Sheet1
        '
        Me.FpSpread1_Sheet1.Reset()
        Me.FpSpread1_Sheet1.SheetName = "Summary"
        Me.FpSpread1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread1_Sheet1.AutoCalculation = False
        Me.FpSpread1_Sheet1.ColumnHeader.Visible = False
        Me.FpSpread1_Sheet1.HorizontalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.None)
        Me.FpSpread1_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread1_Sheet1.RowHeader.Visible = False
        Me.FpSpread1_Sheet1.VerticalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.None)
        Me.FpSpread1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'fpSumResults_Sheet1
        '
        Me.fpSumResults_Sheet1.Reset()
        Me.fpSumResults_Sheet1.SheetName = "Pools"
        Me.fpSumResults_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.fpSumResults_Sheet1.ActiveColumnIndex = 16
        Me.fpSumResults_Sheet1.ActiveRowIndex = 6
        Me.fpSumResults_Sheet1.AutoCalculation = False
        Me.fpSumResults_Sheet1.ColumnHeader.Visible = False
        Me.fpSumResults_Sheet1.HorizontalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.None)
        Me.fpSumResults_Sheet1.RowHeader.Columns.Default.Resizable = True
        Me.fpSumResults_Sheet1.RowHeader.Visible = False
        Me.fpSumResults_Sheet1.VerticalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.None)
        Me.fpSumResults_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'fpSumResults_Sheet2
        '
        Me.fpSumResults_Sheet2.Reset()
        Me.fpSumResults_Sheet2.SheetName = "Min/Vit"
        Me.fpSumResults_Sheet2.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.fpSumResults_Sheet2.AutoCalculation = False
        Me.fpSumResults_Sheet2.ColumnHeader.Visible = False
        Me.fpSumResults_Sheet2.HorizontalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.None)
        Me.fpSumResults_Sheet2.RowHeader.Columns.Default.Resizable = True
        Me.fpSumResults_Sheet2.RowHeader.Visible = False
        Me.fpSumResults_Sheet2.VerticalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.None)
        Me.fpSumResults_Sheet2.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'fpSumResults_Sheet3
        '
        Me.fpSumResults_Sheet3.Reset()
        Me.fpSumResults_Sheet3.SheetName = "Excretion"
        Me.fpSumResults_Sheet3.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.fpSumResults_Sheet3.AutoCalculation = False
        Me.fpSumResults_Sheet3.ColumnHeader.Visible = False
        Me.fpSumResults_Sheet3.HorizontalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.None)
        Me.fpSumResults_Sheet3.RowHeader.Columns.Default.Resizable = True
        Me.fpSumResults_Sheet3.RowHeader.Visible = False
        Me.fpSumResults_Sheet3.VerticalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.None)
        Me.fpSumResults_Sheet3.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'PrntPreview
        '
        Me.PrntPreview.AvailablePreviewActions = CType(1936746290, C1.Win.C1Preview.C1PreviewActionFlags)
        Me.PrntPreview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrntPreview.Location = New System.Drawing.Point(13, 12)
        Me.PrntPreview.Margin = New System.Windows.Forms.Padding(4)
        Me.PrntPreview.Name = "PrntPreview"
        Me.PrntPreview.NavigationPanelVisible = False
        '
        'PrntPreview.PreviewOutlineView
        '
        Me.PrntPreview.PreviewOutlineView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrntPreview.PreviewOutlineView.Location = New System.Drawing.Point(0, 0)
        Me.PrntPreview.PreviewOutlineView.Margin = New System.Windows.Forms.Padding(4)
        Me.PrntPreview.PreviewOutlineView.Name = "OutlineView"
        Me.PrntPreview.PreviewOutlineView.Size = New System.Drawing.Size(165, 422)
        Me.PrntPreview.PreviewOutlineView.TabIndex = 0
        '
        'PrntPreview.PreviewPane
        '
        Me.PrntPreview.PreviewPane.ContextMenuStrip = Me.PP_ContextMenu
        Me.PrntPreview.PreviewPane.Document = Me.Doc
        Me.PrntPreview.PreviewPane.ExportOptions.Content = New C1.Win.C1Preview.ExporterOptions() {New C1.Win.C1Preview.ExporterOptions("C1dExportProvider", "C1.C1Preview.Export.C1dOptionsForm", False, False, False), New C1.Win.C1Preview.ExporterOptions("RtfExportProvider", "C1.C1Preview.Export.RtfOptionsForm", False, True, True), New C1.Win.C1Preview.ExporterOptions("EmfExportProvider", "C1.C1Preview.Export.EmfOptionsForm", False, True, True), New C1.Win.C1Preview.ExporterOptions("TiffExportProvider", "C1.C1Preview.Export.ImagesOptionsForm", False, True, True), New C1.Win.C1Preview.ExporterOptions("PngExportProvider", "C1.C1Preview.Export.ImagesOptionsForm", False, True, True), New C1.Win.C1Preview.ExporterOptions("JpegExportProvider", "C1.C1Preview.Export.ImagesOptionsForm", False, True, True), New C1.Win.C1Preview.ExporterOptions("GifExportProvider", "C1.C1Preview.Export.ImagesOptionsForm", False, True, True), New C1.Win.C1Preview.ExporterOptions("BmpExportProvider", "C1.C1Preview.Export.ImagesOptionsForm", False, True, True)}
        Me.PrntPreview.PreviewPane.IntegrateExternalTools = True
        Me.PrntPreview.PreviewPane.ShowRulers = CType(0, C1.Win.C1Preview.ShowRulersFlags)
        Me.PrntPreview.PreviewPane.TabIndex = 0
        '
        'PrntPreview.PreviewTextSearchPanel
        '
        Me.PrntPreview.PreviewTextSearchPanel.Dock = System.Windows.Forms.DockStyle.Right
        Me.PrntPreview.PreviewTextSearchPanel.Location = New System.Drawing.Point(733, 0)
        Me.PrntPreview.PreviewTextSearchPanel.Margin = New System.Windows.Forms.Padding(4)
        Me.PrntPreview.PreviewTextSearchPanel.MinimumSize = New System.Drawing.Size(240, 295)
        Me.PrntPreview.PreviewTextSearchPanel.Name = "PreviewTextSearchPanel"
        Me.PrntPreview.PreviewTextSearchPanel.Size = New System.Drawing.Size(240, 558)
        Me.PrntPreview.PreviewTextSearchPanel.TabIndex = 0
        Me.PrntPreview.PreviewTextSearchPanel.Visible = False
        '
        'PrntPreview.PreviewThumbnailView
        '
        Me.PrntPreview.PreviewThumbnailView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrntPreview.PreviewThumbnailView.Location = New System.Drawing.Point(0, 0)
        Me.PrntPreview.PreviewThumbnailView.Margin = New System.Windows.Forms.Padding(4)
        Me.PrntPreview.PreviewThumbnailView.Name = "ThumbnailView"
        Me.PrntPreview.PreviewThumbnailView.Size = New System.Drawing.Size(165, 422)
        Me.PrntPreview.PreviewThumbnailView.TabIndex = 0
        Me.PrntPreview.PreviewThumbnailView.UseImageAsThumbnail = False
        Me.PrntPreview.Size = New System.Drawing.Size(617, 673)
        Me.PrntPreview.TabIndex = 6
        Me.PrntPreview.Text = "C1PrintPreviewControl1"
        Me.PrntPreview.ToolBars.File.Open.Image = CType(resources.GetObject("PrntPreview.ToolBars.File.Open.Image"), System.Drawing.Image)
        Me.PrntPreview.ToolBars.File.Open.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrntPreview.ToolBars.File.Open.Name = "btnFileOpen"
        Me.PrntPreview.ToolBars.File.Open.Size = New System.Drawing.Size(32, 22)
        Me.PrntPreview.ToolBars.File.Open.Tag = "C1PreviewActionEnum.FileOpen"
        Me.PrntPreview.ToolBars.File.Open.ToolTipText = "Open File"
        Me.PrntPreview.ToolBars.File.Open.Visible = False
        Me.PrntPreview.ToolBars.File.PageSetup.Image = CType(resources.GetObject("PrntPreview.ToolBars.File.PageSetup.Image"), System.Drawing.Image)
        Me.PrntPreview.ToolBars.File.PageSetup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrntPreview.ToolBars.File.PageSetup.Name = "btnPageSetup"
        Me.PrntPreview.ToolBars.File.PageSetup.Size = New System.Drawing.Size(23, 22)
        Me.PrntPreview.ToolBars.File.PageSetup.Tag = "C1PreviewActionEnum.PageSetup"
        Me.PrntPreview.ToolBars.File.PageSetup.ToolTipText = "Page Setup"
        Me.PrntPreview.ToolBars.File.Print.Image = CType(resources.GetObject("PrntPreview.ToolBars.File.Print.Image"), System.Drawing.Image)
        Me.PrntPreview.ToolBars.File.Print.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrntPreview.ToolBars.File.Print.Name = "btnPrint"
        Me.PrntPreview.ToolBars.File.Print.Size = New System.Drawing.Size(23, 22)
        Me.PrntPreview.ToolBars.File.Print.Tag = "C1PreviewActionEnum.Print"
        Me.PrntPreview.ToolBars.File.Print.ToolTipText = "Print"
        Me.PrntPreview.ToolBars.File.Reflow.Image = CType(resources.GetObject("PrntPreview.ToolBars.File.Reflow.Image"), System.Drawing.Image)
        Me.PrntPreview.ToolBars.File.Reflow.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrntPreview.ToolBars.File.Reflow.Name = "btnReflow"
        Me.PrntPreview.ToolBars.File.Reflow.Size = New System.Drawing.Size(23, 22)
        Me.PrntPreview.ToolBars.File.Reflow.Tag = "C1PreviewActionEnum.Reflow"
        Me.PrntPreview.ToolBars.File.Reflow.ToolTipText = "Reflow"
        Me.PrntPreview.ToolBars.File.Reflow.Visible = False
        Me.PrntPreview.ToolBars.File.Save.Image = CType(resources.GetObject("PrntPreview.ToolBars.File.Save.Image"), System.Drawing.Image)
        Me.PrntPreview.ToolBars.File.Save.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrntPreview.ToolBars.File.Save.Name = "btnFileSave"
        Me.PrntPreview.ToolBars.File.Save.Size = New System.Drawing.Size(23, 22)
        Me.PrntPreview.ToolBars.File.Save.Tag = "C1PreviewActionEnum.FileSave"
        Me.PrntPreview.ToolBars.File.Save.ToolTipText = "Save File"
        Me.PrntPreview.ToolBars.Navigation.GoFirst.Image = CType(resources.GetObject("PrntPreview.ToolBars.Navigation.GoFirst.Image"), System.Drawing.Image)
        Me.PrntPreview.ToolBars.Navigation.GoFirst.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrntPreview.ToolBars.Navigation.GoFirst.Name = "btnGoFirst"
        Me.PrntPreview.ToolBars.Navigation.GoFirst.Size = New System.Drawing.Size(23, 22)
        Me.PrntPreview.ToolBars.Navigation.GoFirst.Tag = "C1PreviewActionEnum.GoFirst"
        Me.PrntPreview.ToolBars.Navigation.GoFirst.ToolTipText = "Go To First Page"
        Me.PrntPreview.ToolBars.Navigation.GoFirst.Visible = False
        Me.PrntPreview.ToolBars.Navigation.GoLast.Image = CType(resources.GetObject("PrntPreview.ToolBars.Navigation.GoLast.Image"), System.Drawing.Image)
        Me.PrntPreview.ToolBars.Navigation.GoLast.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrntPreview.ToolBars.Navigation.GoLast.Name = "btnGoLast"
        Me.PrntPreview.ToolBars.Navigation.GoLast.Size = New System.Drawing.Size(23, 22)
        Me.PrntPreview.ToolBars.Navigation.GoLast.Tag = "C1PreviewActionEnum.GoLast"
        Me.PrntPreview.ToolBars.Navigation.GoLast.ToolTipText = "Go To Last Page"
        Me.PrntPreview.ToolBars.Navigation.GoLast.Visible = False
        Me.PrntPreview.ToolBars.Navigation.GoNext.Image = CType(resources.GetObject("PrntPreview.ToolBars.Navigation.GoNext.Image"), System.Drawing.Image)
        Me.PrntPreview.ToolBars.Navigation.GoNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrntPreview.ToolBars.Navigation.GoNext.Name = "btnGoNext"
        Me.PrntPreview.ToolBars.Navigation.GoNext.Size = New System.Drawing.Size(23, 22)
        Me.PrntPreview.ToolBars.Navigation.GoNext.Tag = "C1PreviewActionEnum.GoNext"
        Me.PrntPreview.ToolBars.Navigation.GoNext.ToolTipText = "Go To Next Page"
        Me.PrntPreview.ToolBars.Navigation.GoPrev.Image = CType(resources.GetObject("PrntPreview.ToolBars.Navigation.GoPrev.Image"), System.Drawing.Image)
        Me.PrntPreview.ToolBars.Navigation.GoPrev.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrntPreview.ToolBars.Navigation.GoPrev.Name = "btnGoPrev"
        Me.PrntPreview.ToolBars.Navigation.GoPrev.Size = New System.Drawing.Size(23, 22)
        Me.PrntPreview.ToolBars.Navigation.GoPrev.Tag = "C1PreviewActionEnum.GoPrev"
        Me.PrntPreview.ToolBars.Navigation.GoPrev.ToolTipText = "Go To Previous Page"
        Me.PrntPreview.ToolBars.Navigation.HistoryNext.Image = CType(resources.GetObject("PrntPreview.ToolBars.Navigation.HistoryNext.Image"), System.Drawing.Image)
        Me.PrntPreview.ToolBars.Navigation.HistoryNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrntPreview.ToolBars.Navigation.HistoryNext.Name = "btnHistoryNext"
        Me.PrntPreview.ToolBars.Navigation.HistoryNext.Size = New System.Drawing.Size(32, 22)
        Me.PrntPreview.ToolBars.Navigation.HistoryNext.Tag = "C1PreviewActionEnum.HistoryNext"
        Me.PrntPreview.ToolBars.Navigation.HistoryNext.ToolTipText = "Next View"
        Me.PrntPreview.ToolBars.Navigation.HistoryNext.Visible = False
        Me.PrntPreview.ToolBars.Navigation.HistoryPrev.Image = CType(resources.GetObject("PrntPreview.ToolBars.Navigation.HistoryPrev.Image"), System.Drawing.Image)
        Me.PrntPreview.ToolBars.Navigation.HistoryPrev.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrntPreview.ToolBars.Navigation.HistoryPrev.Name = "btnHistoryPrev"
        Me.PrntPreview.ToolBars.Navigation.HistoryPrev.Size = New System.Drawing.Size(32, 22)
        Me.PrntPreview.ToolBars.Navigation.HistoryPrev.Tag = "C1PreviewActionEnum.HistoryPrev"
        Me.PrntPreview.ToolBars.Navigation.HistoryPrev.ToolTipText = "Previous View"
        Me.PrntPreview.ToolBars.Navigation.HistoryPrev.Visible = False
        Me.PrntPreview.ToolBars.Navigation.LblOfPages.Name = "lblOfPages"
        Me.PrntPreview.ToolBars.Navigation.LblOfPages.Size = New System.Drawing.Size(26, 22)
        Me.PrntPreview.ToolBars.Navigation.LblOfPages.Tag = "C1PreviewActionEnum.GoPageCount"
        Me.PrntPreview.ToolBars.Navigation.LblOfPages.Text = "of 0"
        Me.PrntPreview.ToolBars.Navigation.LblOfPages.Visible = False
        Me.PrntPreview.ToolBars.Navigation.LblPage.Name = "lblPage"
        Me.PrntPreview.ToolBars.Navigation.LblPage.Size = New System.Drawing.Size(31, 22)
        Me.PrntPreview.ToolBars.Navigation.LblPage.Tag = "C1PreviewActionEnum.GoPageLabel"
        Me.PrntPreview.ToolBars.Navigation.LblPage.Text = "Page"
        Me.PrntPreview.ToolBars.Navigation.LblPage.Visible = False
        Me.PrntPreview.ToolBars.Navigation.PageNo.Name = "txtPageNo"
        Me.PrntPreview.ToolBars.Navigation.PageNo.Size = New System.Drawing.Size(34, 27)
        Me.PrntPreview.ToolBars.Navigation.PageNo.Tag = "C1PreviewActionEnum.GoPageNumber"
        Me.PrntPreview.ToolBars.Navigation.PageNo.Text = "1"
        Me.PrntPreview.ToolBars.Navigation.PageNo.Visible = False
        Me.PrntPreview.ToolBars.Navigation.ToolTipPageNo = Nothing
        Me.PrntPreview.ToolBars.Page.Continuous.Checked = True
        Me.PrntPreview.ToolBars.Page.Continuous.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PrntPreview.ToolBars.Page.Continuous.Image = CType(resources.GetObject("PrntPreview.ToolBars.Page.Continuous.Image"), System.Drawing.Image)
        Me.PrntPreview.ToolBars.Page.Continuous.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrntPreview.ToolBars.Page.Continuous.Name = "btnPageContinuous"
        Me.PrntPreview.ToolBars.Page.Continuous.Size = New System.Drawing.Size(23, 22)
        Me.PrntPreview.ToolBars.Page.Continuous.Tag = "C1PreviewActionEnum.PageContinuous"
        Me.PrntPreview.ToolBars.Page.Continuous.ToolTipText = "Continuous View"
        Me.PrntPreview.ToolBars.Page.Facing.Image = CType(resources.GetObject("PrntPreview.ToolBars.Page.Facing.Image"), System.Drawing.Image)
        Me.PrntPreview.ToolBars.Page.Facing.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrntPreview.ToolBars.Page.Facing.Name = "btnPageFacing"
        Me.PrntPreview.ToolBars.Page.Facing.Size = New System.Drawing.Size(23, 22)
        Me.PrntPreview.ToolBars.Page.Facing.Tag = "C1PreviewActionEnum.PageFacing"
        Me.PrntPreview.ToolBars.Page.Facing.ToolTipText = "Pages Facing View"
        Me.PrntPreview.ToolBars.Page.FacingContinuous.Image = CType(resources.GetObject("PrntPreview.ToolBars.Page.FacingContinuous.Image"), System.Drawing.Image)
        Me.PrntPreview.ToolBars.Page.FacingContinuous.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrntPreview.ToolBars.Page.FacingContinuous.Name = "btnPageFacingContinuous"
        Me.PrntPreview.ToolBars.Page.FacingContinuous.Size = New System.Drawing.Size(23, 22)
        Me.PrntPreview.ToolBars.Page.FacingContinuous.Tag = "C1PreviewActionEnum.PageFacingContinuous"
        Me.PrntPreview.ToolBars.Page.FacingContinuous.ToolTipText = "Pages Facing Continuous View"
        Me.PrntPreview.ToolBars.Page.FacingContinuous.Visible = False
        Me.PrntPreview.ToolBars.Page.Single.Image = CType(resources.GetObject("PrntPreview.ToolBars.Page.Single.Image"), System.Drawing.Image)
        Me.PrntPreview.ToolBars.Page.Single.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrntPreview.ToolBars.Page.Single.Name = "btnPageSingle"
        Me.PrntPreview.ToolBars.Page.Single.Size = New System.Drawing.Size(23, 22)
        Me.PrntPreview.ToolBars.Page.Single.Tag = "C1PreviewActionEnum.PageSingle"
        Me.PrntPreview.ToolBars.Page.Single.ToolTipText = "Single Page View"
        Me.PrntPreview.ToolBars.Text.Find.Image = CType(resources.GetObject("PrntPreview.ToolBars.Text.Find.Image"), System.Drawing.Image)
        Me.PrntPreview.ToolBars.Text.Find.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrntPreview.ToolBars.Text.Find.Name = "btnFind"
        Me.PrntPreview.ToolBars.Text.Find.Size = New System.Drawing.Size(23, 22)
        Me.PrntPreview.ToolBars.Text.Find.Tag = "C1PreviewActionEnum.Find"
        Me.PrntPreview.ToolBars.Text.Find.ToolTipText = "Find Text"
        Me.PrntPreview.ToolBars.Text.Hand.Checked = True
        Me.PrntPreview.ToolBars.Text.Hand.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PrntPreview.ToolBars.Text.Hand.Image = CType(resources.GetObject("PrntPreview.ToolBars.Text.Hand.Image"), System.Drawing.Image)
        Me.PrntPreview.ToolBars.Text.Hand.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrntPreview.ToolBars.Text.Hand.Name = "btnHandTool"
        Me.PrntPreview.ToolBars.Text.Hand.Size = New System.Drawing.Size(23, 22)
        Me.PrntPreview.ToolBars.Text.Hand.Tag = "C1PreviewActionEnum.HandTool"
        Me.PrntPreview.ToolBars.Text.Hand.ToolTipText = "Hand Tool"
        Me.PrntPreview.ToolBars.Text.SelectText.Image = CType(resources.GetObject("PrntPreview.ToolBars.Text.SelectText.Image"), System.Drawing.Image)
        Me.PrntPreview.ToolBars.Text.SelectText.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrntPreview.ToolBars.Text.SelectText.Name = "btnSelectTextTool"
        Me.PrntPreview.ToolBars.Text.SelectText.Size = New System.Drawing.Size(23, 22)
        Me.PrntPreview.ToolBars.Text.SelectText.Tag = "C1PreviewActionEnum.SelectTextTool"
        Me.PrntPreview.ToolBars.Text.SelectText.ToolTipText = "Text Select Tool"
        Me.PrntPreview.ToolBars.Zoom.DropZoomFactor.Name = "dropZoomFactor"
        Me.PrntPreview.ToolBars.Zoom.DropZoomFactor.Size = New System.Drawing.Size(13, 24)
        Me.PrntPreview.ToolBars.Zoom.DropZoomFactor.Tag = "C1PreviewActionEnum.ZoomFactor"
        Me.PrntPreview.ToolBars.Zoom.ToolTipZoomFactor = Nothing
        Me.PrntPreview.ToolBars.Zoom.ZoomIn.Image = CType(resources.GetObject("PrntPreview.ToolBars.Zoom.ZoomIn.Image"), System.Drawing.Image)
        Me.PrntPreview.ToolBars.Zoom.ZoomIn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrntPreview.ToolBars.Zoom.ZoomIn.Name = "btnZoomIn"
        Me.PrntPreview.ToolBars.Zoom.ZoomIn.Size = New System.Drawing.Size(23, 24)
        Me.PrntPreview.ToolBars.Zoom.ZoomIn.Tag = "C1PreviewActionEnum.ZoomIn"
        Me.PrntPreview.ToolBars.Zoom.ZoomIn.ToolTipText = "Zoom In"
        Me.PrntPreview.ToolBars.Zoom.ZoomOut.Image = CType(resources.GetObject("PrntPreview.ToolBars.Zoom.ZoomOut.Image"), System.Drawing.Image)
        Me.PrntPreview.ToolBars.Zoom.ZoomOut.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrntPreview.ToolBars.Zoom.ZoomOut.Name = "btnZoomOut"
        Me.PrntPreview.ToolBars.Zoom.ZoomOut.Size = New System.Drawing.Size(23, 24)
        Me.PrntPreview.ToolBars.Zoom.ZoomOut.Tag = "C1PreviewActionEnum.ZoomOut"
        Me.PrntPreview.ToolBars.Zoom.ZoomOut.ToolTipText = "Zoom Out"
        Me.PrntPreview.ToolBars.Zoom.ZoomTool.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PrntPreview.ToolBars.Zoom.ZoomInTool, Me.PrntPreview.ToolBars.Zoom.ZoomOutTool})
        Me.PrntPreview.ToolBars.Zoom.ZoomTool.Image = CType(resources.GetObject("PrntPreview.ToolBars.Zoom.ZoomTool.Image"), System.Drawing.Image)
        Me.PrntPreview.ToolBars.Zoom.ZoomTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrntPreview.ToolBars.Zoom.ZoomTool.Name = "btnZoomTool"
        Me.PrntPreview.ToolBars.Zoom.ZoomTool.Size = New System.Drawing.Size(32, 24)
        Me.PrntPreview.ToolBars.Zoom.ZoomTool.Tag = "C1PreviewActionEnum.ZoomInTool"
        Me.PrntPreview.ToolBars.Zoom.ZoomTool.ToolTipText = "Zoom In Tool"
        '
        'PP_ContextMenu
        '
        Me.PP_ContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsm_QuickTabsMode})
        Me.PP_ContextMenu.Name = "fpSumResultsContextMenu"
        Me.PP_ContextMenu.Size = New System.Drawing.Size(362, 28)
        '
        'tsm_QuickTabsMode
        '
        Me.tsm_QuickTabsMode.Name = "tsm_QuickTabsMode"
        Me.tsm_QuickTabsMode.Size = New System.Drawing.Size(361, 24)
        Me.tsm_QuickTabsMode.Text = "View Summary Results in Quick Tabs Mode"
        '
        'Doc
        '
        Me.Doc.DocumentInfo.Creator = "C1Reports Engine version 2.6.20111.54306"
        Me.Doc.PageLayouts.Default.PageSettings = New C1.C1Preview.C1PageSettings(False, System.Drawing.Printing.PaperKind.Letter, False, "1in", "1in", "1in", "1in", System.Drawing.Printing.PaperSourceKind.Upper, 0, Nothing, System.Drawing.Printing.PrinterResolutionKind.Custom, 0, 0)
        Me.Doc.TagsInputDialogClass = Nothing
        '
        'ppdSumResults
        '
        Me.ppdSumResults.ClientSize = New System.Drawing.Size(716, 543)
        Me.ppdSumResults.Icon = CType(resources.GetObject("ppdSumResults.Icon"), System.Drawing.Icon)
        Me.ppdSumResults.Name = "C1PrintPreviewDialog"
        '
        'ppdSumResults.PrintPreviewControl
        '
        Me.ppdSumResults.PrintPreviewControl.AvailablePreviewActions = CType(326127650, C1.Win.C1Preview.C1PreviewActionFlags)
        '
        'ppdSumResults.PrintPreviewControl.PreviewOutlineView
        '
        Me.ppdSumResults.PrintPreviewControl.PreviewOutlineView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ppdSumResults.PrintPreviewControl.PreviewOutlineView.LineColor = System.Drawing.Color.Empty
        Me.ppdSumResults.PrintPreviewControl.PreviewOutlineView.Location = New System.Drawing.Point(0, 0)
        Me.ppdSumResults.PrintPreviewControl.PreviewOutlineView.Name = "OutlineView"
        Me.ppdSumResults.PrintPreviewControl.PreviewOutlineView.Size = New System.Drawing.Size(162, 527)
        Me.ppdSumResults.PrintPreviewControl.PreviewOutlineView.TabIndex = 0
        '
        'ppdSumResults.PrintPreviewControl.PreviewPane
        '
        Me.ppdSumResults.PrintPreviewControl.PreviewPane.Document = Me.Doc
        Me.ppdSumResults.PrintPreviewControl.PreviewPane.ExportOptions.Content = New C1.Win.C1Preview.ExporterOptions() {New C1.Win.C1Preview.ExporterOptions("C1dExportProvider", "C1.C1Preview.Export.C1dOptionsForm", False, False, False), New C1.Win.C1Preview.ExporterOptions("EmfExportProvider", "C1.C1Preview.Export.EmfOptionsForm", False, True, True), New C1.Win.C1Preview.ExporterOptions("TiffExportProvider", "C1.C1Preview.Export.ImagesOptionsForm", False, True, True), New C1.Win.C1Preview.ExporterOptions("PngExportProvider", "C1.C1Preview.Export.ImagesOptionsForm", False, True, True), New C1.Win.C1Preview.ExporterOptions("JpegExportProvider", "C1.C1Preview.Export.ImagesOptionsForm", False, True, True), New C1.Win.C1Preview.ExporterOptions("GifExportProvider", "C1.C1Preview.Export.ImagesOptionsForm", False, True, True), New C1.Win.C1Preview.ExporterOptions("BmpExportProvider", "C1.C1Preview.Export.ImagesOptionsForm", False, True, True)}
        Me.ppdSumResults.PrintPreviewControl.PreviewPane.IntegrateExternalTools = True
        Me.ppdSumResults.PrintPreviewControl.PreviewPane.TabIndex = 0
        '
        'ppdSumResults.PrintPreviewControl.PreviewTextSearchPanel
        '
        Me.ppdSumResults.PrintPreviewControl.PreviewTextSearchPanel.Dock = System.Windows.Forms.DockStyle.Right
        Me.ppdSumResults.PrintPreviewControl.PreviewTextSearchPanel.Location = New System.Drawing.Point(536, 0)
        Me.ppdSumResults.PrintPreviewControl.PreviewTextSearchPanel.MinimumSize = New System.Drawing.Size(180, 240)
        Me.ppdSumResults.PrintPreviewControl.PreviewTextSearchPanel.Name = "PreviewTextSearchPanel"
        Me.ppdSumResults.PrintPreviewControl.PreviewTextSearchPanel.Size = New System.Drawing.Size(180, 496)
        Me.ppdSumResults.PrintPreviewControl.PreviewTextSearchPanel.TabIndex = 0
        Me.ppdSumResults.PrintPreviewControl.PreviewTextSearchPanel.Visible = False
        '
        'ppdSumResults.PrintPreviewControl.PreviewThumbnailView
        '
        Me.ppdSumResults.PrintPreviewControl.PreviewThumbnailView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ppdSumResults.PrintPreviewControl.PreviewThumbnailView.Location = New System.Drawing.Point(0, 0)
        Me.ppdSumResults.PrintPreviewControl.PreviewThumbnailView.Name = "ThumbnailView"
        Me.ppdSumResults.PrintPreviewControl.PreviewThumbnailView.Size = New System.Drawing.Size(165, 464)
        Me.ppdSumResults.PrintPreviewControl.PreviewThumbnailView.TabIndex = 0
        Me.ppdSumResults.PrintPreviewControl.PreviewThumbnailView.UseImageAsThumbnail = False
        Me.ppdSumResults.PrintPreviewControl.Text = "c1PrintPreviewControl1"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.File.Open.Image = CType(resources.GetObject("ppdSumResults.PrintPreviewControl.ToolBars.File.Open.Image"), System.Drawing.Image)
        Me.ppdSumResults.PrintPreviewControl.ToolBars.File.Open.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdSumResults.PrintPreviewControl.ToolBars.File.Open.Name = "btnFileOpen"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.File.Open.Size = New System.Drawing.Size(32, 22)
        Me.ppdSumResults.PrintPreviewControl.ToolBars.File.Open.Tag = "C1PreviewActionEnum.FileOpen"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.File.Open.ToolTipText = "Open File"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.File.Open.Visible = False
        Me.ppdSumResults.PrintPreviewControl.ToolBars.File.PageSetup.Image = CType(resources.GetObject("ppdSumResults.PrintPreviewControl.ToolBars.File.PageSetup.Image"), System.Drawing.Image)
        Me.ppdSumResults.PrintPreviewControl.ToolBars.File.PageSetup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdSumResults.PrintPreviewControl.ToolBars.File.PageSetup.Name = "btnPageSetup"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.File.PageSetup.Size = New System.Drawing.Size(23, 22)
        Me.ppdSumResults.PrintPreviewControl.ToolBars.File.PageSetup.Tag = "C1PreviewActionEnum.PageSetup"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.File.PageSetup.ToolTipText = "Page Setup"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.File.PageSetup.Visible = False
        Me.ppdSumResults.PrintPreviewControl.ToolBars.File.Print.Image = CType(resources.GetObject("ppdSumResults.PrintPreviewControl.ToolBars.File.Print.Image"), System.Drawing.Image)
        Me.ppdSumResults.PrintPreviewControl.ToolBars.File.Print.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdSumResults.PrintPreviewControl.ToolBars.File.Print.Name = "btnPrint"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.File.Print.Size = New System.Drawing.Size(23, 22)
        Me.ppdSumResults.PrintPreviewControl.ToolBars.File.Print.Tag = "C1PreviewActionEnum.Print"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.File.Print.ToolTipText = "Print"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.File.Reflow.Image = CType(resources.GetObject("ppdSumResults.PrintPreviewControl.ToolBars.File.Reflow.Image"), System.Drawing.Image)
        Me.ppdSumResults.PrintPreviewControl.ToolBars.File.Reflow.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdSumResults.PrintPreviewControl.ToolBars.File.Reflow.Name = "btnReflow"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.File.Reflow.Size = New System.Drawing.Size(23, 22)
        Me.ppdSumResults.PrintPreviewControl.ToolBars.File.Reflow.Tag = "C1PreviewActionEnum.Reflow"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.File.Reflow.ToolTipText = "Reflow"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.File.Reflow.Visible = False
        Me.ppdSumResults.PrintPreviewControl.ToolBars.File.Save.Image = CType(resources.GetObject("ppdSumResults.PrintPreviewControl.ToolBars.File.Save.Image"), System.Drawing.Image)
        Me.ppdSumResults.PrintPreviewControl.ToolBars.File.Save.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdSumResults.PrintPreviewControl.ToolBars.File.Save.Name = "btnFileSave"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.File.Save.Size = New System.Drawing.Size(23, 22)
        Me.ppdSumResults.PrintPreviewControl.ToolBars.File.Save.Tag = "C1PreviewActionEnum.FileSave"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.File.Save.ToolTipText = "Save File"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Navigation.GoFirst.Image = CType(resources.GetObject("ppdSumResults.PrintPreviewControl.ToolBars.Navigation.GoFirst.Image"), System.Drawing.Image)
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Navigation.GoFirst.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Navigation.GoFirst.Name = "btnGoFirst"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Navigation.GoFirst.Size = New System.Drawing.Size(23, 22)
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Navigation.GoFirst.Tag = "C1PreviewActionEnum.GoFirst"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Navigation.GoFirst.ToolTipText = "Go To First Page"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Navigation.GoLast.Image = CType(resources.GetObject("ppdSumResults.PrintPreviewControl.ToolBars.Navigation.GoLast.Image"), System.Drawing.Image)
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Navigation.GoLast.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Navigation.GoLast.Name = "btnGoLast"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Navigation.GoLast.Size = New System.Drawing.Size(23, 24)
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Navigation.GoLast.Tag = "C1PreviewActionEnum.GoLast"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Navigation.GoLast.ToolTipText = "Go To Last Page"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Navigation.GoLast.Visible = False
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Navigation.GoNext.Image = CType(resources.GetObject("ppdSumResults.PrintPreviewControl.ToolBars.Navigation.GoNext.Image"), System.Drawing.Image)
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Navigation.GoNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Navigation.GoNext.Name = "btnGoNext"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Navigation.GoNext.Size = New System.Drawing.Size(23, 22)
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Navigation.GoNext.Tag = "C1PreviewActionEnum.GoNext"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Navigation.GoNext.ToolTipText = "Go To Next Page"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Navigation.GoPrev.Image = CType(resources.GetObject("ppdSumResults.PrintPreviewControl.ToolBars.Navigation.GoPrev.Image"), System.Drawing.Image)
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Navigation.GoPrev.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Navigation.GoPrev.Name = "btnGoPrev"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Navigation.GoPrev.Size = New System.Drawing.Size(23, 24)
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Navigation.GoPrev.Tag = "C1PreviewActionEnum.GoPrev"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Navigation.GoPrev.ToolTipText = "Go To Previous Page"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Navigation.GoPrev.Visible = False
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Navigation.HistoryNext.Image = CType(resources.GetObject("ppdSumResults.PrintPreviewControl.ToolBars.Navigation.HistoryNext.Image"), System.Drawing.Image)
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Navigation.HistoryNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Navigation.HistoryNext.Name = "btnHistoryNext"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Navigation.HistoryNext.Size = New System.Drawing.Size(32, 24)
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Navigation.HistoryNext.Tag = "C1PreviewActionEnum.HistoryNext"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Navigation.HistoryNext.ToolTipText = "Next View"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Navigation.HistoryNext.Visible = False
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Navigation.HistoryPrev.Image = CType(resources.GetObject("ppdSumResults.PrintPreviewControl.ToolBars.Navigation.HistoryPrev.Image"), System.Drawing.Image)
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Navigation.HistoryPrev.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Navigation.HistoryPrev.Name = "btnHistoryPrev"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Navigation.HistoryPrev.Size = New System.Drawing.Size(32, 24)
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Navigation.HistoryPrev.Tag = "C1PreviewActionEnum.HistoryPrev"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Navigation.HistoryPrev.ToolTipText = "Previous View"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Navigation.HistoryPrev.Visible = False
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Navigation.LblOfPages.Name = "lblOfPages"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Navigation.LblOfPages.Size = New System.Drawing.Size(35, 24)
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Navigation.LblOfPages.Tag = "C1PreviewActionEnum.GoPageCount"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Navigation.LblOfPages.Text = "of 0"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Navigation.LblOfPages.Visible = False
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Navigation.LblPage.Name = "lblPage"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Navigation.LblPage.Size = New System.Drawing.Size(42, 24)
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Navigation.LblPage.Tag = "C1PreviewActionEnum.GoPageLabel"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Navigation.LblPage.Text = "Page"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Navigation.LblPage.Visible = False
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Navigation.PageNo.Name = "txtPageNo"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Navigation.PageNo.Size = New System.Drawing.Size(34, 27)
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Navigation.PageNo.Tag = "C1PreviewActionEnum.GoPageNumber"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Navigation.PageNo.Text = "1"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Navigation.PageNo.Visible = False
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Navigation.ToolTipPageNo = Nothing
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Page.Continuous.Checked = True
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Page.Continuous.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Page.Continuous.Image = CType(resources.GetObject("ppdSumResults.PrintPreviewControl.ToolBars.Page.Continuous.Image"), System.Drawing.Image)
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Page.Continuous.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Page.Continuous.Name = "btnPageContinuous"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Page.Continuous.Size = New System.Drawing.Size(23, 22)
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Page.Continuous.Tag = "C1PreviewActionEnum.PageContinuous"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Page.Continuous.ToolTipText = "Continuous View"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Page.Continuous.Visible = False
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Page.Facing.Image = CType(resources.GetObject("ppdSumResults.PrintPreviewControl.ToolBars.Page.Facing.Image"), System.Drawing.Image)
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Page.Facing.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Page.Facing.Name = "btnPageFacing"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Page.Facing.Size = New System.Drawing.Size(23, 22)
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Page.Facing.Tag = "C1PreviewActionEnum.PageFacing"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Page.Facing.ToolTipText = "Pages Facing View"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Page.Facing.Visible = False
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Page.FacingContinuous.Image = CType(resources.GetObject("ppdSumResults.PrintPreviewControl.ToolBars.Page.FacingContinuous.Image"), System.Drawing.Image)
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Page.FacingContinuous.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Page.FacingContinuous.Name = "btnPageFacingContinuous"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Page.FacingContinuous.Size = New System.Drawing.Size(23, 22)
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Page.FacingContinuous.Tag = "C1PreviewActionEnum.PageFacingContinuous"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Page.FacingContinuous.ToolTipText = "Pages Facing Continuous View"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Page.FacingContinuous.Visible = False
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Page.Single.Image = CType(resources.GetObject("ppdSumResults.PrintPreviewControl.ToolBars.Page.Single.Image"), System.Drawing.Image)
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Page.Single.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Page.Single.Name = "btnPageSingle"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Page.Single.Size = New System.Drawing.Size(23, 22)
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Page.Single.Tag = "C1PreviewActionEnum.PageSingle"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Page.Single.ToolTipText = "Single Page View"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Page.Single.Visible = False
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Text.Hand.Checked = True
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Text.Hand.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Text.Hand.Image = CType(resources.GetObject("ppdSumResults.PrintPreviewControl.ToolBars.Text.Hand.Image"), System.Drawing.Image)
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Text.Hand.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Text.Hand.Name = "btnHandTool"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Text.Hand.Size = New System.Drawing.Size(23, 22)
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Text.Hand.Tag = "C1PreviewActionEnum.HandTool"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Text.Hand.ToolTipText = "Hand Tool"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Zoom.DropZoomFactor.Name = "dropZoomFactor"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Zoom.DropZoomFactor.Size = New System.Drawing.Size(13, 24)
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Zoom.DropZoomFactor.Tag = "C1PreviewActionEnum.ZoomFactor"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Zoom.ToolTipZoomFactor = Nothing
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Zoom.ZoomFactor.Name = "txtZoomFactor"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Zoom.ZoomFactor.Size = New System.Drawing.Size(34, 27)
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Zoom.ZoomFactor.Tag = "C1PreviewActionEnum.ZoomFactor"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Zoom.ZoomFactor.Text = "100%"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Zoom.ZoomIn.Image = CType(resources.GetObject("ppdSumResults.PrintPreviewControl.ToolBars.Zoom.ZoomIn.Image"), System.Drawing.Image)
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Zoom.ZoomIn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Zoom.ZoomIn.Name = "btnZoomIn"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Zoom.ZoomIn.Size = New System.Drawing.Size(23, 24)
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Zoom.ZoomIn.Tag = "C1PreviewActionEnum.ZoomIn"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Zoom.ZoomIn.ToolTipText = "Zoom In"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Zoom.ZoomOut.Image = CType(resources.GetObject("ppdSumResults.PrintPreviewControl.ToolBars.Zoom.ZoomOut.Image"), System.Drawing.Image)
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Zoom.ZoomOut.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Zoom.ZoomOut.Name = "btnZoomOut"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Zoom.ZoomOut.Size = New System.Drawing.Size(23, 24)
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Zoom.ZoomOut.Tag = "C1PreviewActionEnum.ZoomOut"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Zoom.ZoomOut.ToolTipText = "Zoom Out"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Zoom.ZoomTool.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ppdSumResults.PrintPreviewControl.ToolBars.Zoom.ZoomInTool, Me.ppdSumResults.PrintPreviewControl.ToolBars.Zoom.ZoomOutTool})
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Zoom.ZoomTool.Image = CType(resources.GetObject("ppdSumResults.PrintPreviewControl.ToolBars.Zoom.ZoomTool.Image"), System.Drawing.Image)
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Zoom.ZoomTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Zoom.ZoomTool.Name = "btnZoomTool"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Zoom.ZoomTool.Size = New System.Drawing.Size(32, 24)
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Zoom.ZoomTool.Tag = "C1PreviewActionEnum.ZoomInTool"
        Me.ppdSumResults.PrintPreviewControl.ToolBars.Zoom.ZoomTool.ToolTipText = "Zoom In Tool"
        Me.ppdSumResults.ShowInTaskbar = False
        Me.ppdSumResults.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Auto
        Me.ppdSumResults.Text = "Summary Results"
        '
        'RecipesOptionsMenuStrip
        '
        Me.RecipesOptionsMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RecipeOptionsToolStripMenuItem})
        Me.RecipesOptionsMenuStrip.Location = New System.Drawing.Point(417, 0)
        Me.RecipesOptionsMenuStrip.Name = "RecipesOptionsMenuStrip"
        Me.RecipesOptionsMenuStrip.Padding = New System.Windows.Forms.Padding(8, 2, 0, 2)
        Me.RecipesOptionsMenuStrip.Size = New System.Drawing.Size(639, 30)
        Me.RecipesOptionsMenuStrip.TabIndex = 11
        Me.RecipesOptionsMenuStrip.Text = "MenuStrip"
        Me.RecipesOptionsMenuStrip.Visible = False
        '
        'RecipeOptionsToolStripMenuItem
        '
        Me.RecipeOptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmCreateRecipe, Me.ToolStripSeparator1, Me.tsmAddFeeds, Me.tsmCreateComposite, Me.ToolStripSeparator8, Me.tsmAssignRecipe, Me.tsmSelectRecipe, Me.ToolStripSeparator2, Me.tsmCopyRecipe, Me.tsmRenameRecipe, Me.ToolStripSeparator4, Me.tsmReorderRecipeFeeds, Me.ToolStripSeparator13, Me.tsmOptimizeRecipe, Me.ToolStripSeparator15, Me.tsmDeleteRecipe, Me.ToolStripSeparator3, Me.tsmCloseForm})
        Me.RecipeOptionsToolStripMenuItem.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.RecipeOptionsToolStripMenuItem.MergeIndex = 3
        Me.RecipeOptionsToolStripMenuItem.Name = "RecipeOptionsToolStripMenuItem"
        Me.RecipeOptionsToolStripMenuItem.Size = New System.Drawing.Size(122, 26)
        Me.RecipeOptionsToolStripMenuItem.Text = "Recipe Options"
        '
        'tsmCreateRecipe
        '
        Me.tsmCreateRecipe.Image = CType(resources.GetObject("tsmCreateRecipe.Image"), System.Drawing.Image)
        Me.tsmCreateRecipe.Name = "tsmCreateRecipe"
        Me.tsmCreateRecipe.Size = New System.Drawing.Size(314, 24)
        Me.tsmCreateRecipe.Text = "Create New Recipe For ..."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(311, 6)
        '
        'tsmAddFeeds
        '
        Me.tsmAddFeeds.Name = "tsmAddFeeds"
        Me.tsmAddFeeds.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.tsmAddFeeds.Size = New System.Drawing.Size(314, 24)
        Me.tsmAddFeeds.Text = "Add/Remove Feeds"
        '
        'tsmCreateComposite
        '
        Me.tsmCreateComposite.Name = "tsmCreateComposite"
        Me.tsmCreateComposite.Size = New System.Drawing.Size(314, 24)
        Me.tsmCreateComposite.Text = "Create Composite From This Recipe"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(311, 6)
        '
        'tsmAssignRecipe
        '
        Me.tsmAssignRecipe.Name = "tsmAssignRecipe"
        Me.tsmAssignRecipe.Size = New System.Drawing.Size(314, 24)
        Me.tsmAssignRecipe.Text = "Feed This Recipe To ..."
        '
        'tsmSelectRecipe
        '
        Me.tsmSelectRecipe.Name = "tsmSelectRecipe"
        Me.tsmSelectRecipe.Size = New System.Drawing.Size(314, 24)
        Me.tsmSelectRecipe.Text = "Go To Recipe For ..."
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(311, 6)
        '
        'tsmCopyRecipe
        '
        Me.tsmCopyRecipe.Image = CType(resources.GetObject("tsmCopyRecipe.Image"), System.Drawing.Image)
        Me.tsmCopyRecipe.Name = "tsmCopyRecipe"
        Me.tsmCopyRecipe.Size = New System.Drawing.Size(314, 24)
        Me.tsmCopyRecipe.Text = "Copy This  Recipe and Feed To ..."
        '
        'tsmRenameRecipe
        '
        Me.tsmRenameRecipe.Name = "tsmRenameRecipe"
        Me.tsmRenameRecipe.Size = New System.Drawing.Size(314, 24)
        Me.tsmRenameRecipe.Text = "Rename This Recipe"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(311, 6)
        '
        'tsmReorderRecipeFeeds
        '
        Me.tsmReorderRecipeFeeds.Name = "tsmReorderRecipeFeeds"
        Me.tsmReorderRecipeFeeds.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.tsmReorderRecipeFeeds.Size = New System.Drawing.Size(314, 24)
        Me.tsmReorderRecipeFeeds.Text = "Reorder Recipe Feeds"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(311, 6)
        '
        'tsmOptimizeRecipe
        '
        Me.tsmOptimizeRecipe.Name = "tsmOptimizeRecipe"
        Me.tsmOptimizeRecipe.Size = New System.Drawing.Size(314, 24)
        Me.tsmOptimizeRecipe.Text = "Optimize This Recipe"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(311, 6)
        '
        'tsmDeleteRecipe
        '
        Me.tsmDeleteRecipe.Image = CType(resources.GetObject("tsmDeleteRecipe.Image"), System.Drawing.Image)
        Me.tsmDeleteRecipe.Name = "tsmDeleteRecipe"
        Me.tsmDeleteRecipe.Size = New System.Drawing.Size(314, 24)
        Me.tsmDeleteRecipe.Text = "DeleteThis Recipe"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(311, 6)
        '
        'tsmCloseForm
        '
        Me.tsmCloseForm.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.tsmCloseForm.MergeIndex = 3
        Me.tsmCloseForm.Name = "tsmCloseForm"
        Me.tsmCloseForm.Size = New System.Drawing.Size(314, 24)
        Me.tsmCloseForm.Text = "Close Recipes"
        '
        'frmRecipes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(1056, 697)
        Me.Controls.Add(Me.RecipesOptionsMenuStrip)
        Me.Controls.Add(Me.panResults)
        Me.Controls.Add(Me.expSplitter)
        Me.Controls.Add(Me.panRecipe)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmRecipes"
        Me.Text = "Recipes"
        Me.panRecipe.ResumeLayout(False)
        CType(Me.fpRecipe, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RecipeFeedsContextMenuStrip.ResumeLayout(False)
        CType(Me.fpRecipe_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panTopLeft.ResumeLayout(False)
        Me.panTopLeft.PerformLayout()
        Me.RecipesContextMenuStrip.ResumeLayout(False)
        Me.panResults.ResumeLayout(False)
        Me.panSumResults.ResumeLayout(False)
        CType(Me.fpSumResults, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fpSumResultsContextMenu.ResumeLayout(False)
        CType(Me.FpSpread1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpSumResults_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpSumResults_Sheet2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpSumResults_Sheet3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PrntPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PrntPreview.ResumeLayout(False)
        Me.PrntPreview.PerformLayout()
        Me.PP_ContextMenu.ResumeLayout(False)
        Me.ppdSumResults.PrintPreviewControl.ResumeLayout(False)
        Me.ppdSumResults.PrintPreviewControl.PerformLayout()
        Me.ppdSumResults.ResumeLayout(False)
        Me.RecipesOptionsMenuStrip.ResumeLayout(False)
        Me.RecipesOptionsMenuStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
