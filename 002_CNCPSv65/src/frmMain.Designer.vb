<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.FileMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmNewFarm = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmOpenFarm = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmImportFeeds = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator22 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmSaveFarmAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSaveCopyofFarmTo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmExitProgram = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmViewFarm = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmViewLocations = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmViewCattleInputs = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmViewFeeds = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmViewCompositeFeeds = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmViewRecipes = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmViewTransferFeeds = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmViewSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmAdvancedDefaults = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolBarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusBarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmUndo = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmRedo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReportsMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmOnePageSummary = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmDietSummary = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmMinVitReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmAAReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmFattyAcidsReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmExcretionReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmMultiGroupReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmGrpRationCompReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmBatchReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmCompositeReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator23 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmAdvRumenValuesReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.WindowsMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.CascadeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TileVerticalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TileHorizontalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CollaboratorsMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmGoToCNCPScom = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ContentsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IndexToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SearchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmViewDisclaimer = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.NewFarmToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator21 = New System.Windows.Forms.ToolStripSeparator()
        Me.OpenFarmToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ViewFarmToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.ViewLocationsToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.ViewCattleInputsToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.ViewFeedsToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ViewCompositeFeedsToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator()
        Me.ViewRecipesToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.ViewTransferFeedsToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.tssl_Status = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tssl_Message = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsProgress = New System.Windows.Forms.ToolStripProgressBar()
        Me.tssl_DateTime = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.statusTimer = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip.SuspendLayout()
        Me.ToolStrip.SuspendLayout()
        Me.StatusStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip
        '
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenu, Me.ViewMenu, Me.EditMenu, Me.ReportsMenu, Me.WindowsMenu, Me.CollaboratorsMenu, Me.HelpMenu})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.MdiWindowListItem = Me.WindowsMenu
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Padding = New System.Windows.Forms.Padding(8, 2, 0, 2)
        Me.MenuStrip.Size = New System.Drawing.Size(843, 28)
        Me.MenuStrip.TabIndex = 5
        Me.MenuStrip.Text = "MenuStrip"
        '
        'FileMenu
        '
        Me.FileMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmNewFarm, Me.tsmOpenFarm, Me.ToolStripSeparator3, Me.tsmImportFeeds, Me.ToolStripSeparator22, Me.tsmSaveFarmAs, Me.tsmSaveCopyofFarmTo, Me.ToolStripSeparator5, Me.tsmExitProgram})
        Me.FileMenu.ImageTransparentColor = System.Drawing.SystemColors.ActiveBorder
        Me.FileMenu.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.FileMenu.MergeIndex = 0
        Me.FileMenu.Name = "FileMenu"
        Me.FileMenu.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.FileMenu.Size = New System.Drawing.Size(44, 24)
        Me.FileMenu.Text = "&File"
        '
        'tsmNewFarm
        '
        Me.tsmNewFarm.Image = CType(resources.GetObject("tsmNewFarm.Image"), System.Drawing.Image)
        Me.tsmNewFarm.ImageTransparentColor = System.Drawing.Color.Black
        Me.tsmNewFarm.MergeIndex = 0
        Me.tsmNewFarm.Name = "tsmNewFarm"
        Me.tsmNewFarm.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.tsmNewFarm.Size = New System.Drawing.Size(264, 24)
        Me.tsmNewFarm.Text = "&Create New Farm"
        '
        'tsmOpenFarm
        '
        Me.tsmOpenFarm.Image = CType(resources.GetObject("tsmOpenFarm.Image"), System.Drawing.Image)
        Me.tsmOpenFarm.ImageTransparentColor = System.Drawing.Color.Black
        Me.tsmOpenFarm.MergeIndex = 1
        Me.tsmOpenFarm.Name = "tsmOpenFarm"
        Me.tsmOpenFarm.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.tsmOpenFarm.Size = New System.Drawing.Size(264, 24)
        Me.tsmOpenFarm.Text = "&Open Farm"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(261, 6)
        '
        'tsmImportFeeds
        '
        Me.tsmImportFeeds.Name = "tsmImportFeeds"
        Me.tsmImportFeeds.Size = New System.Drawing.Size(264, 24)
        Me.tsmImportFeeds.Text = "Import Feed Analyses"
        '
        'ToolStripSeparator22
        '
        Me.ToolStripSeparator22.Name = "ToolStripSeparator22"
        Me.ToolStripSeparator22.Size = New System.Drawing.Size(261, 6)
        '
        'tsmSaveFarmAs
        '
        Me.tsmSaveFarmAs.Image = CType(resources.GetObject("tsmSaveFarmAs.Image"), System.Drawing.Image)
        Me.tsmSaveFarmAs.MergeIndex = 2
        Me.tsmSaveFarmAs.Name = "tsmSaveFarmAs"
        Me.tsmSaveFarmAs.Size = New System.Drawing.Size(264, 24)
        Me.tsmSaveFarmAs.Text = "Save &As"
        '
        'tsmSaveCopyofFarmTo
        '
        Me.tsmSaveCopyofFarmTo.Name = "tsmSaveCopyofFarmTo"
        Me.tsmSaveCopyofFarmTo.Size = New System.Drawing.Size(264, 24)
        Me.tsmSaveCopyofFarmTo.Text = "Save Copy Of This Farm To..."
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(261, 6)
        '
        'tsmExitProgram
        '
        Me.tsmExitProgram.Image = CType(resources.GetObject("tsmExitProgram.Image"), System.Drawing.Image)
        Me.tsmExitProgram.MergeIndex = 4
        Me.tsmExitProgram.Name = "tsmExitProgram"
        Me.tsmExitProgram.Size = New System.Drawing.Size(264, 24)
        Me.tsmExitProgram.Text = "E&xit"
        '
        'ViewMenu
        '
        Me.ViewMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmViewFarm, Me.ToolStripSeparator14, Me.tsmViewLocations, Me.tsmViewCattleInputs, Me.tsmViewFeeds, Me.tsmViewCompositeFeeds, Me.tsmViewRecipes, Me.tsmViewTransferFeeds, Me.ToolStripSeparator15, Me.tsmViewSettings, Me.tsmAdvancedDefaults, Me.ToolStripSeparator18, Me.ToolBarToolStripMenuItem, Me.StatusBarToolStripMenuItem})
        Me.ViewMenu.MergeIndex = 2
        Me.ViewMenu.Name = "ViewMenu"
        Me.ViewMenu.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.ViewMenu.Size = New System.Drawing.Size(53, 24)
        Me.ViewMenu.Text = "&View"
        '
        'tsmViewFarm
        '
        Me.tsmViewFarm.Name = "tsmViewFarm"
        Me.tsmViewFarm.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.tsmViewFarm.Size = New System.Drawing.Size(324, 24)
        Me.tsmViewFarm.Text = "Farm"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(321, 6)
        '
        'tsmViewLocations
        '
        Me.tsmViewLocations.Name = "tsmViewLocations"
        Me.tsmViewLocations.ShortcutKeys = System.Windows.Forms.Keys.F2
        Me.tsmViewLocations.Size = New System.Drawing.Size(324, 24)
        Me.tsmViewLocations.Text = "Locations"
        '
        'tsmViewCattleInputs
        '
        Me.tsmViewCattleInputs.Name = "tsmViewCattleInputs"
        Me.tsmViewCattleInputs.ShortcutKeys = System.Windows.Forms.Keys.F3
        Me.tsmViewCattleInputs.Size = New System.Drawing.Size(324, 24)
        Me.tsmViewCattleInputs.Text = "Cattle Inputs"
        '
        'tsmViewFeeds
        '
        Me.tsmViewFeeds.Name = "tsmViewFeeds"
        Me.tsmViewFeeds.ShortcutKeys = System.Windows.Forms.Keys.F4
        Me.tsmViewFeeds.Size = New System.Drawing.Size(324, 24)
        Me.tsmViewFeeds.Text = "Feeds"
        '
        'tsmViewCompositeFeeds
        '
        Me.tsmViewCompositeFeeds.Name = "tsmViewCompositeFeeds"
        Me.tsmViewCompositeFeeds.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.tsmViewCompositeFeeds.Size = New System.Drawing.Size(324, 24)
        Me.tsmViewCompositeFeeds.Text = "Composites"
        '
        'tsmViewRecipes
        '
        Me.tsmViewRecipes.Name = "tsmViewRecipes"
        Me.tsmViewRecipes.ShortcutKeys = System.Windows.Forms.Keys.F6
        Me.tsmViewRecipes.Size = New System.Drawing.Size(324, 24)
        Me.tsmViewRecipes.Text = "Recipes"
        '
        'tsmViewTransferFeeds
        '
        Me.tsmViewTransferFeeds.Name = "tsmViewTransferFeeds"
        Me.tsmViewTransferFeeds.ShortcutKeys = System.Windows.Forms.Keys.F7
        Me.tsmViewTransferFeeds.Size = New System.Drawing.Size(324, 24)
        Me.tsmViewTransferFeeds.Text = "Transfer Feeds"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(321, 6)
        '
        'tsmViewSettings
        '
        Me.tsmViewSettings.Name = "tsmViewSettings"
        Me.tsmViewSettings.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.F1), System.Windows.Forms.Keys)
        Me.tsmViewSettings.Size = New System.Drawing.Size(324, 24)
        Me.tsmViewSettings.Text = "Settings"
        '
        'tsmAdvancedDefaults
        '
        Me.tsmAdvancedDefaults.Name = "tsmAdvancedDefaults"
        Me.tsmAdvancedDefaults.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Alt) _
            Or CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)), System.Windows.Forms.Keys)
        Me.tsmAdvancedDefaults.Size = New System.Drawing.Size(324, 24)
        Me.tsmAdvancedDefaults.Text = "Advanced Defaults"
        Me.tsmAdvancedDefaults.Visible = False
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripSeparator18.Size = New System.Drawing.Size(321, 6)
        '
        'ToolBarToolStripMenuItem
        '
        Me.ToolBarToolStripMenuItem.Checked = True
        Me.ToolBarToolStripMenuItem.CheckOnClick = True
        Me.ToolBarToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolBarToolStripMenuItem.Name = "ToolBarToolStripMenuItem"
        Me.ToolBarToolStripMenuItem.Size = New System.Drawing.Size(324, 24)
        Me.ToolBarToolStripMenuItem.Text = "&Toolbar"
        '
        'StatusBarToolStripMenuItem
        '
        Me.StatusBarToolStripMenuItem.Checked = True
        Me.StatusBarToolStripMenuItem.CheckOnClick = True
        Me.StatusBarToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.StatusBarToolStripMenuItem.Name = "StatusBarToolStripMenuItem"
        Me.StatusBarToolStripMenuItem.Size = New System.Drawing.Size(324, 24)
        Me.StatusBarToolStripMenuItem.Text = "&Status Bar"
        '
        'EditMenu
        '
        Me.EditMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmUndo, Me.tsmRedo})
        Me.EditMenu.MergeIndex = 1
        Me.EditMenu.Name = "EditMenu"
        Me.EditMenu.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.EditMenu.Size = New System.Drawing.Size(47, 24)
        Me.EditMenu.Text = "&Edit"
        Me.EditMenu.Visible = False
        '
        'tsmUndo
        '
        Me.tsmUndo.Image = CType(resources.GetObject("tsmUndo.Image"), System.Drawing.Image)
        Me.tsmUndo.ImageTransparentColor = System.Drawing.Color.Black
        Me.tsmUndo.Name = "tsmUndo"
        Me.tsmUndo.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.tsmUndo.Size = New System.Drawing.Size(165, 24)
        Me.tsmUndo.Text = "&Undo"
        '
        'tsmRedo
        '
        Me.tsmRedo.Image = CType(resources.GetObject("tsmRedo.Image"), System.Drawing.Image)
        Me.tsmRedo.ImageTransparentColor = System.Drawing.Color.Black
        Me.tsmRedo.Name = "tsmRedo"
        Me.tsmRedo.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Y), System.Windows.Forms.Keys)
        Me.tsmRedo.Size = New System.Drawing.Size(165, 24)
        Me.tsmRedo.Text = "&Redo"
        '
        'ReportsMenu
        '
        Me.ReportsMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmOnePageSummary, Me.tsmDietSummary, Me.ToolStripSeparator4, Me.tsmMinVitReport, Me.tsmAAReport, Me.tsmFattyAcidsReport, Me.tsmExcretionReport, Me.ToolStripSeparator7, Me.tsmMultiGroupReport, Me.ToolStripSeparator13, Me.tsmGrpRationCompReport, Me.ToolStripSeparator16, Me.tsmBatchReport, Me.ToolStripSeparator20, Me.tsmCompositeReport, Me.ToolStripSeparator23, Me.tsmAdvRumenValuesReport})
        Me.ReportsMenu.Name = "ReportsMenu"
        Me.ReportsMenu.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.ReportsMenu.Size = New System.Drawing.Size(72, 24)
        Me.ReportsMenu.Text = "&Reports"
        '
        'tsmOnePageSummary
        '
        Me.tsmOnePageSummary.Name = "tsmOnePageSummary"
        Me.tsmOnePageSummary.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F1), System.Windows.Forms.Keys)
        Me.tsmOnePageSummary.Size = New System.Drawing.Size(358, 24)
        Me.tsmOnePageSummary.Text = "One Page Summary"
        '
        'tsmDietSummary
        '
        Me.tsmDietSummary.Name = "tsmDietSummary"
        Me.tsmDietSummary.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F2), System.Windows.Forms.Keys)
        Me.tsmDietSummary.Size = New System.Drawing.Size(358, 24)
        Me.tsmDietSummary.Text = "Diet Summary"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(355, 6)
        '
        'tsmMinVitReport
        '
        Me.tsmMinVitReport.Name = "tsmMinVitReport"
        Me.tsmMinVitReport.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F3), System.Windows.Forms.Keys)
        Me.tsmMinVitReport.Size = New System.Drawing.Size(358, 24)
        Me.tsmMinVitReport.Text = "Min/Vit Report"
        '
        'tsmAAReport
        '
        Me.tsmAAReport.Name = "tsmAAReport"
        Me.tsmAAReport.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F4), System.Windows.Forms.Keys)
        Me.tsmAAReport.Size = New System.Drawing.Size(358, 24)
        Me.tsmAAReport.Text = "Amino Acid Report"
        '
        'tsmFattyAcidsReport
        '
        Me.tsmFattyAcidsReport.Name = "tsmFattyAcidsReport"
        Me.tsmFattyAcidsReport.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F5), System.Windows.Forms.Keys)
        Me.tsmFattyAcidsReport.Size = New System.Drawing.Size(358, 24)
        Me.tsmFattyAcidsReport.Text = "Fatty Acids Report"
        '
        'tsmExcretionReport
        '
        Me.tsmExcretionReport.Name = "tsmExcretionReport"
        Me.tsmExcretionReport.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F6), System.Windows.Forms.Keys)
        Me.tsmExcretionReport.Size = New System.Drawing.Size(358, 24)
        Me.tsmExcretionReport.Text = "Excretion Report"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(355, 6)
        '
        'tsmMultiGroupReport
        '
        Me.tsmMultiGroupReport.Name = "tsmMultiGroupReport"
        Me.tsmMultiGroupReport.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F7), System.Windows.Forms.Keys)
        Me.tsmMultiGroupReport.Size = New System.Drawing.Size(358, 24)
        Me.tsmMultiGroupReport.Text = "Multi-Group Report"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(355, 6)
        '
        'tsmGrpRationCompReport
        '
        Me.tsmGrpRationCompReport.Name = "tsmGrpRationCompReport"
        Me.tsmGrpRationCompReport.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F8), System.Windows.Forms.Keys)
        Me.tsmGrpRationCompReport.Size = New System.Drawing.Size(358, 24)
        Me.tsmGrpRationCompReport.Text = "Group/Ration Comparison Report"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(355, 6)
        '
        'tsmBatchReport
        '
        Me.tsmBatchReport.Name = "tsmBatchReport"
        Me.tsmBatchReport.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F9), System.Windows.Forms.Keys)
        Me.tsmBatchReport.Size = New System.Drawing.Size(358, 24)
        Me.tsmBatchReport.Text = "Batch Sheets Report"
        '
        'ToolStripSeparator20
        '
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        Me.ToolStripSeparator20.Size = New System.Drawing.Size(355, 6)
        '
        'tsmCompositeReport
        '
        Me.tsmCompositeReport.Name = "tsmCompositeReport"
        Me.tsmCompositeReport.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F10), System.Windows.Forms.Keys)
        Me.tsmCompositeReport.Size = New System.Drawing.Size(358, 24)
        Me.tsmCompositeReport.Text = "Composite Report"
        '
        'ToolStripSeparator23
        '
        Me.ToolStripSeparator23.Name = "ToolStripSeparator23"
        Me.ToolStripSeparator23.Size = New System.Drawing.Size(355, 6)
        '
        'tsmAdvRumenValuesReport
        '
        Me.tsmAdvRumenValuesReport.Name = "tsmAdvRumenValuesReport"
        Me.tsmAdvRumenValuesReport.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F11), System.Windows.Forms.Keys)
        Me.tsmAdvRumenValuesReport.Size = New System.Drawing.Size(358, 24)
        Me.tsmAdvRumenValuesReport.Text = "Advanced Rumen Values Report"
        '
        'WindowsMenu
        '
        Me.WindowsMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CascadeToolStripMenuItem, Me.TileVerticalToolStripMenuItem, Me.TileHorizontalToolStripMenuItem, Me.CloseAllToolStripMenuItem})
        Me.WindowsMenu.MergeIndex = 5
        Me.WindowsMenu.Name = "WindowsMenu"
        Me.WindowsMenu.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.W), System.Windows.Forms.Keys)
        Me.WindowsMenu.Size = New System.Drawing.Size(82, 24)
        Me.WindowsMenu.Text = "&Windows"
        '
        'CascadeToolStripMenuItem
        '
        Me.CascadeToolStripMenuItem.Image = CType(resources.GetObject("CascadeToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CascadeToolStripMenuItem.Name = "CascadeToolStripMenuItem"
        Me.CascadeToolStripMenuItem.Size = New System.Drawing.Size(176, 24)
        Me.CascadeToolStripMenuItem.Text = "&Cascade"
        '
        'TileVerticalToolStripMenuItem
        '
        Me.TileVerticalToolStripMenuItem.Name = "TileVerticalToolStripMenuItem"
        Me.TileVerticalToolStripMenuItem.Size = New System.Drawing.Size(176, 24)
        Me.TileVerticalToolStripMenuItem.Text = "Tile &Vertical"
        '
        'TileHorizontalToolStripMenuItem
        '
        Me.TileHorizontalToolStripMenuItem.Image = CType(resources.GetObject("TileHorizontalToolStripMenuItem.Image"), System.Drawing.Image)
        Me.TileHorizontalToolStripMenuItem.Name = "TileHorizontalToolStripMenuItem"
        Me.TileHorizontalToolStripMenuItem.Size = New System.Drawing.Size(176, 24)
        Me.TileHorizontalToolStripMenuItem.Text = "Tile &Horizontal"
        '
        'CloseAllToolStripMenuItem
        '
        Me.CloseAllToolStripMenuItem.Name = "CloseAllToolStripMenuItem"
        Me.CloseAllToolStripMenuItem.Size = New System.Drawing.Size(176, 24)
        Me.CloseAllToolStripMenuItem.Text = "C&lose All"
        '
        'CollaboratorsMenu
        '
        Me.CollaboratorsMenu.Name = "CollaboratorsMenu"
        Me.CollaboratorsMenu.Size = New System.Drawing.Size(111, 24)
        Me.CollaboratorsMenu.Text = "Collaborators"
        '
        'HelpMenu
        '
        Me.HelpMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmGoToCNCPScom, Me.ToolStripSeparator2, Me.ContentsToolStripMenuItem, Me.IndexToolStripMenuItem, Me.SearchToolStripMenuItem, Me.ToolStripSeparator8, Me.AboutToolStripMenuItem, Me.ToolStripSeparator17, Me.tsmViewDisclaimer})
        Me.HelpMenu.MergeIndex = 5
        Me.HelpMenu.Name = "HelpMenu"
        Me.HelpMenu.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.H), System.Windows.Forms.Keys)
        Me.HelpMenu.Size = New System.Drawing.Size(53, 24)
        Me.HelpMenu.Text = "&Help"
        '
        'tsmGoToCNCPScom
        '
        Me.tsmGoToCNCPScom.Name = "tsmGoToCNCPScom"
        Me.tsmGoToCNCPScom.Size = New System.Drawing.Size(275, 24)
        Me.tsmGoToCNCPScom.Text = "Link to www.cncps.example"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(272, 6)
        '
        'ContentsToolStripMenuItem
        '
        Me.ContentsToolStripMenuItem.Name = "ContentsToolStripMenuItem"
        Me.ContentsToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F1), System.Windows.Forms.Keys)
        Me.ContentsToolStripMenuItem.Size = New System.Drawing.Size(275, 24)
        Me.ContentsToolStripMenuItem.Text = "&Contents"
        Me.ContentsToolStripMenuItem.Visible = False
        '
        'IndexToolStripMenuItem
        '
        Me.IndexToolStripMenuItem.Image = CType(resources.GetObject("IndexToolStripMenuItem.Image"), System.Drawing.Image)
        Me.IndexToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.IndexToolStripMenuItem.Name = "IndexToolStripMenuItem"
        Me.IndexToolStripMenuItem.Size = New System.Drawing.Size(275, 24)
        Me.IndexToolStripMenuItem.Text = "&Index"
        Me.IndexToolStripMenuItem.Visible = False
        '
        'SearchToolStripMenuItem
        '
        Me.SearchToolStripMenuItem.Image = CType(resources.GetObject("SearchToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SearchToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.SearchToolStripMenuItem.Name = "SearchToolStripMenuItem"
        Me.SearchToolStripMenuItem.Size = New System.Drawing.Size(275, 24)
        Me.SearchToolStripMenuItem.Text = "&Search"
        Me.SearchToolStripMenuItem.Visible = False
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(272, 6)
        Me.ToolStripSeparator8.Visible = False
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(275, 24)
        Me.AboutToolStripMenuItem.Text = "&About CNCPS v. 6.5 ..."
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(272, 6)
        '
        'tsmViewDisclaimer
        '
        Me.tsmViewDisclaimer.Name = "tsmViewDisclaimer"
        Me.tsmViewDisclaimer.Size = New System.Drawing.Size(275, 24)
        Me.tsmViewDisclaimer.Text = "View CNCPS v. 6.5 Disclaimer"
        '
        'ToolStrip
        '
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewFarmToolStripButton, Me.ToolStripSeparator21, Me.OpenFarmToolStripButton, Me.ToolStripSeparator1, Me.ViewFarmToolStripButton, Me.ToolStripSeparator9, Me.ViewLocationsToolStripButton, Me.ToolStripSeparator10, Me.ViewCattleInputsToolStripButton, Me.ToolStripSeparator11, Me.ViewFeedsToolStripButton, Me.ToolStripSeparator6, Me.ViewCompositeFeedsToolStripButton, Me.ToolStripSeparator19, Me.ViewRecipesToolStripButton, Me.ToolStripSeparator12, Me.ViewTransferFeedsToolStripButton})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 28)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(843, 27)
        Me.ToolStrip.TabIndex = 6
        Me.ToolStrip.Text = "ToolStrip"
        '
        'NewFarmToolStripButton
        '
        Me.NewFarmToolStripButton.Image = CType(resources.GetObject("NewFarmToolStripButton.Image"), System.Drawing.Image)
        Me.NewFarmToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.NewFarmToolStripButton.Name = "NewFarmToolStripButton"
        Me.NewFarmToolStripButton.Size = New System.Drawing.Size(143, 24)
        Me.NewFarmToolStripButton.Text = "Create New Farm"
        '
        'ToolStripSeparator21
        '
        Me.ToolStripSeparator21.Name = "ToolStripSeparator21"
        Me.ToolStripSeparator21.Size = New System.Drawing.Size(6, 27)
        '
        'OpenFarmToolStripButton
        '
        Me.OpenFarmToolStripButton.Image = CType(resources.GetObject("OpenFarmToolStripButton.Image"), System.Drawing.Image)
        Me.OpenFarmToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.OpenFarmToolStripButton.Name = "OpenFarmToolStripButton"
        Me.OpenFarmToolStripButton.Size = New System.Drawing.Size(102, 24)
        Me.OpenFarmToolStripButton.Text = "Open Farm"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 27)
        '
        'ViewFarmToolStripButton
        '
        Me.ViewFarmToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ViewFarmToolStripButton.Image = CType(resources.GetObject("ViewFarmToolStripButton.Image"), System.Drawing.Image)
        Me.ViewFarmToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ViewFarmToolStripButton.Name = "ViewFarmToolStripButton"
        Me.ViewFarmToolStripButton.Size = New System.Drawing.Size(46, 24)
        Me.ViewFarmToolStripButton.Text = "Farm"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 27)
        '
        'ViewLocationsToolStripButton
        '
        Me.ViewLocationsToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ViewLocationsToolStripButton.Image = CType(resources.GetObject("ViewLocationsToolStripButton.Image"), System.Drawing.Image)
        Me.ViewLocationsToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ViewLocationsToolStripButton.Name = "ViewLocationsToolStripButton"
        Me.ViewLocationsToolStripButton.Size = New System.Drawing.Size(76, 24)
        Me.ViewLocationsToolStripButton.Text = "Locations"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(6, 27)
        '
        'ViewCattleInputsToolStripButton
        '
        Me.ViewCattleInputsToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ViewCattleInputsToolStripButton.Image = CType(resources.GetObject("ViewCattleInputsToolStripButton.Image"), System.Drawing.Image)
        Me.ViewCattleInputsToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ViewCattleInputsToolStripButton.Name = "ViewCattleInputsToolStripButton"
        Me.ViewCattleInputsToolStripButton.Size = New System.Drawing.Size(96, 24)
        Me.ViewCattleInputsToolStripButton.Text = "Cattle Inputs"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(6, 27)
        '
        'ViewFeedsToolStripButton
        '
        Me.ViewFeedsToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ViewFeedsToolStripButton.Image = CType(resources.GetObject("ViewFeedsToolStripButton.Image"), System.Drawing.Image)
        Me.ViewFeedsToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ViewFeedsToolStripButton.Name = "ViewFeedsToolStripButton"
        Me.ViewFeedsToolStripButton.Size = New System.Drawing.Size(51, 24)
        Me.ViewFeedsToolStripButton.Text = "Feeds"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 27)
        '
        'ViewCompositeFeedsToolStripButton
        '
        Me.ViewCompositeFeedsToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ViewCompositeFeedsToolStripButton.Image = CType(resources.GetObject("ViewCompositeFeedsToolStripButton.Image"), System.Drawing.Image)
        Me.ViewCompositeFeedsToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ViewCompositeFeedsToolStripButton.Name = "ViewCompositeFeedsToolStripButton"
        Me.ViewCompositeFeedsToolStripButton.Size = New System.Drawing.Size(91, 24)
        Me.ViewCompositeFeedsToolStripButton.Text = "Composites"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.ToolStripSeparator19.Size = New System.Drawing.Size(6, 27)
        '
        'ViewRecipesToolStripButton
        '
        Me.ViewRecipesToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ViewRecipesToolStripButton.Image = CType(resources.GetObject("ViewRecipesToolStripButton.Image"), System.Drawing.Image)
        Me.ViewRecipesToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ViewRecipesToolStripButton.Name = "ViewRecipesToolStripButton"
        Me.ViewRecipesToolStripButton.Size = New System.Drawing.Size(64, 24)
        Me.ViewRecipesToolStripButton.Text = "Recipes"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(6, 27)
        '
        'ViewTransferFeedsToolStripButton
        '
        Me.ViewTransferFeedsToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ViewTransferFeedsToolStripButton.Image = CType(resources.GetObject("ViewTransferFeedsToolStripButton.Image"), System.Drawing.Image)
        Me.ViewTransferFeedsToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ViewTransferFeedsToolStripButton.Name = "ViewTransferFeedsToolStripButton"
        Me.ViewTransferFeedsToolStripButton.Size = New System.Drawing.Size(108, 24)
        Me.ViewTransferFeedsToolStripButton.Text = "Transfer Feeds"
        '
        'StatusStrip
        '
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tssl_Status, Me.tssl_Message, Me.tsProgress, Me.tssl_DateTime})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 533)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Padding = New System.Windows.Forms.Padding(1, 0, 19, 0)
        Me.StatusStrip.Size = New System.Drawing.Size(843, 25)
        Me.StatusStrip.TabIndex = 7
        Me.StatusStrip.Text = "StatusStrip"
        '
        'tssl_Status
        '
        Me.tssl_Status.Name = "tssl_Status"
        Me.tssl_Status.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.tssl_Status.Size = New System.Drawing.Size(774, 20)
        Me.tssl_Status.Spring = True
        Me.tssl_Status.Text = "            "
        Me.tssl_Status.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tssl_Message
        '
        Me.tssl_Message.Name = "tssl_Message"
        Me.tssl_Message.Size = New System.Drawing.Size(0, 20)
        '
        'tsProgress
        '
        Me.tsProgress.Name = "tsProgress"
        Me.tsProgress.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.tsProgress.Size = New System.Drawing.Size(200, 20)
        Me.tsProgress.Visible = False
        '
        'tssl_DateTime
        '
        Me.tssl_DateTime.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tssl_DateTime.Name = "tssl_DateTime"
        Me.tssl_DateTime.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.tssl_DateTime.Size = New System.Drawing.Size(49, 20)
        Me.tssl_DateTime.Text = "          "
        Me.tssl_DateTime.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tssl_DateTime.TextDirection = System.Windows.Forms.ToolStripTextDirection.Horizontal
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.FileName = "OpenFileDialog1"
        '
        'statusTimer
        '
        Me.statusTimer.Enabled = True
        Me.statusTimer.Interval = 5000
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(843, 558)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.MenuStrip)
        Me.Controls.Add(Me.StatusStrip)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmMain"
        Me.Text = "CNCPS v. 6.5"
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ContentsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IndexToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SearchToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WindowsMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CascadeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TileVerticalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TileHorizontalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents NewFarmToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents OpenFarmToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmExitProgram As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmSaveFarmAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmNewFarm As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmOpenFarm As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents EditMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmUndo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmRedo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolBarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusBarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewFarmToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ViewLocationsToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ViewCattleInputsToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ViewFeedsToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ViewRecipesToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsmViewFarm As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmViewLocations As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents tsmViewCattleInputs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmViewFeeds As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmViewTransferFeeds As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ViewTransferFeedsToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsmGoToCNCPScom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmViewRecipes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReportsMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmOnePageSummary As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmDietSummary As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmAAReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmGrpRationCompReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmCompositeReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmViewSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator18 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator19 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ViewCompositeFeedsToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsmViewCompositeFeeds As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmBatchReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator20 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents statusTimer As System.Windows.Forms.Timer
    Friend WithEvents tsProgress As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents tssl_Status As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tssl_DateTime As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripSeparator21 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmFattyAcidsReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tssl_Message As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsmMinVitReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmImportFeeds As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator22 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmAdvancedDefaults As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmMultiGroupReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmViewDisclaimer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator17 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmAdvRumenValuesReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator23 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmSaveCopyofFarmTo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmExcretionReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CollaboratorsMenu As System.Windows.Forms.ToolStripMenuItem

End Class
