<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCattleInputs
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
        Dim TipAppearance2 As FarPoint.Win.Spread.TipAppearance = New FarPoint.Win.Spread.TipAppearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCattleInputs))
        Me.fpCattleInputs = New FarPoint.Win.Spread.FpSpread
        Me.CIContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.con_tsmCreateNewCattleGroup = New System.Windows.Forms.ToolStripMenuItem
        Me.con_tsmRenameCattleGroup = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.con_tsmCutCattleGroup = New System.Windows.Forms.ToolStripMenuItem
        Me.con_tsmCopyCattleGroup = New System.Windows.Forms.ToolStripMenuItem
        Me.con_tsmPasteCattleGroup = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.con_tsmDeleteCattleGroup = New System.Windows.Forms.ToolStripMenuItem
        Me.fpCattleInputs_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.MenuStrip = New System.Windows.Forms.MenuStrip
        Me.CIOptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmCreateNewCattleGroup = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmRenameCattleGroup = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmCutCattleGroup = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmCopyCattleGroup = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmPasteCattleGroup = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmDeleteCattleGroup = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmCloseForm = New System.Windows.Forms.ToolStripMenuItem
        CType(Me.fpCattleInputs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CIContextMenuStrip.SuspendLayout()
        CType(Me.fpCattleInputs_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'fpCattleInputs
        '
        Me.fpCattleInputs.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.fpCattleInputs.ContextMenuStrip = Me.CIContextMenuStrip
        Me.fpCattleInputs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpCattleInputs.EditModePermanent = True
        Me.fpCattleInputs.EditModeReplace = True
        Me.fpCattleInputs.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.fpCattleInputs.Location = New System.Drawing.Point(5, 5)
        Me.fpCattleInputs.Margin = New System.Windows.Forms.Padding(0)
        Me.fpCattleInputs.Name = "fpCattleInputs"
        Me.fpCattleInputs.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpCattleInputs_Sheet1})
        Me.fpCattleInputs.Size = New System.Drawing.Size(637, 411)
        Me.fpCattleInputs.TabIndex = 0
        TipAppearance2.BackColor = System.Drawing.SystemColors.Info
        TipAppearance2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TipAppearance2.ForeColor = System.Drawing.SystemColors.InfoText
        Me.fpCattleInputs.TextTipAppearance = TipAppearance2
        Me.fpCattleInputs.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.fpCattleInputs.VisualStyles = FarPoint.Win.VisualStyles.ON
        '
        'CIContextMenuStrip
        '
        Me.CIContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.con_tsmCreateNewCattleGroup, Me.con_tsmRenameCattleGroup, Me.ToolStripSeparator2, Me.con_tsmCutCattleGroup, Me.con_tsmCopyCattleGroup, Me.con_tsmPasteCattleGroup, Me.ToolStripSeparator1, Me.con_tsmDeleteCattleGroup})
        Me.CIContextMenuStrip.Name = "LocationsContextMenuStrip"
        Me.CIContextMenuStrip.Size = New System.Drawing.Size(246, 148)
        '
        'con_tsmCreateNewCattleGroup
        '
        Me.con_tsmCreateNewCattleGroup.Image = CType(resources.GetObject("con_tsmCreateNewCattleGroup.Image"), System.Drawing.Image)
        Me.con_tsmCreateNewCattleGroup.ImageTransparentColor = System.Drawing.Color.Black
        Me.con_tsmCreateNewCattleGroup.MergeIndex = 0
        Me.con_tsmCreateNewCattleGroup.Name = "con_tsmCreateNewCattleGroup"
        Me.con_tsmCreateNewCattleGroup.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.con_tsmCreateNewCattleGroup.Size = New System.Drawing.Size(245, 22)
        Me.con_tsmCreateNewCattleGroup.Text = "&Create New Cattle Group"
        '
        'con_tsmRenameCattleGroup
        '
        Me.con_tsmRenameCattleGroup.Name = "con_tsmRenameCattleGroup"
        Me.con_tsmRenameCattleGroup.Size = New System.Drawing.Size(245, 22)
        Me.con_tsmRenameCattleGroup.Text = "Rename Cattle Group"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(242, 6)
        '
        'con_tsmCutCattleGroup
        '
        Me.con_tsmCutCattleGroup.Image = CType(resources.GetObject("con_tsmCutCattleGroup.Image"), System.Drawing.Image)
        Me.con_tsmCutCattleGroup.ImageTransparentColor = System.Drawing.Color.Black
        Me.con_tsmCutCattleGroup.Name = "con_tsmCutCattleGroup"
        Me.con_tsmCutCattleGroup.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.con_tsmCutCattleGroup.Size = New System.Drawing.Size(245, 22)
        Me.con_tsmCutCattleGroup.Text = "Cu&t Cattle Group"
        '
        'con_tsmCopyCattleGroup
        '
        Me.con_tsmCopyCattleGroup.Image = CType(resources.GetObject("con_tsmCopyCattleGroup.Image"), System.Drawing.Image)
        Me.con_tsmCopyCattleGroup.ImageTransparentColor = System.Drawing.Color.Black
        Me.con_tsmCopyCattleGroup.Name = "con_tsmCopyCattleGroup"
        Me.con_tsmCopyCattleGroup.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.con_tsmCopyCattleGroup.Size = New System.Drawing.Size(245, 22)
        Me.con_tsmCopyCattleGroup.Text = "&Copy Cattle Group"
        '
        'con_tsmPasteCattleGroup
        '
        Me.con_tsmPasteCattleGroup.Image = CType(resources.GetObject("con_tsmPasteCattleGroup.Image"), System.Drawing.Image)
        Me.con_tsmPasteCattleGroup.ImageTransparentColor = System.Drawing.Color.Black
        Me.con_tsmPasteCattleGroup.Name = "con_tsmPasteCattleGroup"
        Me.con_tsmPasteCattleGroup.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.con_tsmPasteCattleGroup.Size = New System.Drawing.Size(245, 22)
        Me.con_tsmPasteCattleGroup.Text = "&Paste Cattle Group"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(242, 6)
        '
        'con_tsmDeleteCattleGroup
        '
        Me.con_tsmDeleteCattleGroup.Image = CType(resources.GetObject("con_tsmDeleteCattleGroup.Image"), System.Drawing.Image)
        Me.con_tsmDeleteCattleGroup.Name = "con_tsmDeleteCattleGroup"
        Me.con_tsmDeleteCattleGroup.Size = New System.Drawing.Size(245, 22)
        Me.con_tsmDeleteCattleGroup.Text = "Delete Cattle Group"
        '
        'fpCattleInputs_Sheet1
        '
        Me.fpCattleInputs_Sheet1.Reset()
        Me.fpCattleInputs_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.fpCattleInputs_Sheet1.ActiveSkin = New FarPoint.Win.Spread.SheetSkin("dotCattleSkin", System.Drawing.Color.White, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.LightGray, FarPoint.Win.Spread.GridLines.Both, System.Drawing.Color.WhiteSmoke, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.Empty, False, False, False, True, True)
        Me.fpCattleInputs_Sheet1.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fpCattleInputs_Sheet1.ColumnHeader.DefaultStyle.Locked = False
        Me.fpCattleInputs_Sheet1.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.fpCattleInputs_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.fpCattleInputs_Sheet1.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fpCattleInputs_Sheet1.RowHeader.DefaultStyle.Locked = False
        Me.fpCattleInputs_Sheet1.RowHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.fpCattleInputs_Sheet1.SheetCornerStyle.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fpCattleInputs_Sheet1.SheetCornerStyle.Locked = False
        Me.fpCattleInputs_Sheet1.SheetCornerStyle.Parent = "HeaderDefault"
        Me.fpCattleInputs_Sheet1.SheetName = "Sheet1"
        Me.fpCattleInputs_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'MenuStrip
        '
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CIOptionsToolStripMenuItem})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(647, 24)
        Me.MenuStrip.TabIndex = 6
        Me.MenuStrip.Text = "MenuStrip"
        Me.MenuStrip.Visible = False
        '
        'CIOptionsToolStripMenuItem
        '
        Me.CIOptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmCreateNewCattleGroup, Me.tsmRenameCattleGroup, Me.ToolStripSeparator5, Me.tsmCutCattleGroup, Me.tsmCopyCattleGroup, Me.tsmPasteCattleGroup, Me.ToolStripSeparator3, Me.tsmDeleteCattleGroup, Me.ToolStripSeparator4, Me.tsmCloseForm})
        Me.CIOptionsToolStripMenuItem.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.CIOptionsToolStripMenuItem.MergeIndex = 3
        Me.CIOptionsToolStripMenuItem.Name = "CIOptionsToolStripMenuItem"
        Me.CIOptionsToolStripMenuItem.Size = New System.Drawing.Size(122, 20)
        Me.CIOptionsToolStripMenuItem.Text = "Cattle Inputs Options"
        '
        'tsmCreateNewCattleGroup
        '
        Me.tsmCreateNewCattleGroup.Image = CType(resources.GetObject("tsmCreateNewCattleGroup.Image"), System.Drawing.Image)
        Me.tsmCreateNewCattleGroup.ImageTransparentColor = System.Drawing.Color.Black
        Me.tsmCreateNewCattleGroup.MergeIndex = 0
        Me.tsmCreateNewCattleGroup.Name = "tsmCreateNewCattleGroup"
        Me.tsmCreateNewCattleGroup.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.tsmCreateNewCattleGroup.Size = New System.Drawing.Size(245, 22)
        Me.tsmCreateNewCattleGroup.Text = "&Create New Cattle Group"
        '
        'tsmRenameCattleGroup
        '
        Me.tsmRenameCattleGroup.Name = "tsmRenameCattleGroup"
        Me.tsmRenameCattleGroup.Size = New System.Drawing.Size(245, 22)
        Me.tsmRenameCattleGroup.Text = "Rename Cattle Group"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(242, 6)
        '
        'tsmCutCattleGroup
        '
        Me.tsmCutCattleGroup.Image = CType(resources.GetObject("tsmCutCattleGroup.Image"), System.Drawing.Image)
        Me.tsmCutCattleGroup.ImageTransparentColor = System.Drawing.Color.Black
        Me.tsmCutCattleGroup.Name = "tsmCutCattleGroup"
        Me.tsmCutCattleGroup.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.tsmCutCattleGroup.Size = New System.Drawing.Size(245, 22)
        Me.tsmCutCattleGroup.Text = "Cu&t Cattle Group"
        '
        'tsmCopyCattleGroup
        '
        Me.tsmCopyCattleGroup.Image = CType(resources.GetObject("tsmCopyCattleGroup.Image"), System.Drawing.Image)
        Me.tsmCopyCattleGroup.ImageTransparentColor = System.Drawing.Color.Black
        Me.tsmCopyCattleGroup.Name = "tsmCopyCattleGroup"
        Me.tsmCopyCattleGroup.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.tsmCopyCattleGroup.Size = New System.Drawing.Size(245, 22)
        Me.tsmCopyCattleGroup.Text = "&Copy Cattle Group"
        '
        'tsmPasteCattleGroup
        '
        Me.tsmPasteCattleGroup.Image = CType(resources.GetObject("tsmPasteCattleGroup.Image"), System.Drawing.Image)
        Me.tsmPasteCattleGroup.ImageTransparentColor = System.Drawing.Color.Black
        Me.tsmPasteCattleGroup.Name = "tsmPasteCattleGroup"
        Me.tsmPasteCattleGroup.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.tsmPasteCattleGroup.Size = New System.Drawing.Size(245, 22)
        Me.tsmPasteCattleGroup.Text = "&Paste Cattle Group"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(242, 6)
        '
        'tsmDeleteCattleGroup
        '
        Me.tsmDeleteCattleGroup.Image = CType(resources.GetObject("tsmDeleteCattleGroup.Image"), System.Drawing.Image)
        Me.tsmDeleteCattleGroup.Name = "tsmDeleteCattleGroup"
        Me.tsmDeleteCattleGroup.Size = New System.Drawing.Size(245, 22)
        Me.tsmDeleteCattleGroup.Text = "Delete Cattle Group"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(242, 6)
        '
        'tsmCloseForm
        '
        Me.tsmCloseForm.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.tsmCloseForm.MergeIndex = 3
        Me.tsmCloseForm.Name = "tsmCloseForm"
        Me.tsmCloseForm.Size = New System.Drawing.Size(245, 22)
        Me.tsmCloseForm.Text = "Close Cattle Inputs"
        '
        'frmCattleInputs
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.ClientSize = New System.Drawing.Size(647, 421)
        Me.Controls.Add(Me.MenuStrip)
        Me.Controls.Add(Me.fpCattleInputs)
        Me.Name = "frmCattleInputs"
        Me.Padding = New System.Windows.Forms.Padding(5)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.Text = "Cattle Inputs"
        CType(Me.fpCattleInputs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CIContextMenuStrip.ResumeLayout(False)
        CType(Me.fpCattleInputs_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FpSpread1 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fpCattleInputs_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents fpSpread As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fps As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fpFarm As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fpLocations As FarPoint.Win.Spread.FpSpread
    Friend WithEvents CIContextMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents CIOptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmRenameCattleGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmCloseForm As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents fpCattleInputs As FarPoint.Win.Spread.FpSpread
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents con_tsmRenameCattleGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents con_tsmCutCattleGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents con_tsmCopyCattleGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents con_tsmPasteCattleGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmCutCattleGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmCopyCattleGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPasteCattleGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents con_tsmCreateNewCattleGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmCreateNewCattleGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmDeleteCattleGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents con_tsmDeleteCattleGroup As System.Windows.Forms.ToolStripMenuItem
End Class
