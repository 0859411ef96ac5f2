<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLocations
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
        Dim tipAppearance1 As FarPoint.Win.Spread.TipAppearance = New FarPoint.Win.Spread.TipAppearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLocations))
        Me.fpLocations = New FarPoint.Win.Spread.FpSpread
        Me.fpLocations_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.LocationsContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.con_tsmCreateNewLocation = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.con_tsmRenameLocation = New System.Windows.Forms.ToolStripMenuItem
        Me.con_tsmCopyLocation = New System.Windows.Forms.ToolStripMenuItem
        Me.con_tsmDeleteLocation = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuStrip = New System.Windows.Forms.MenuStrip
        Me.LocationOptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmCreateNewLocation = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmRenameLocation = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmCopyLocation = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmDeleteLocation = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmCloseForm = New System.Windows.Forms.ToolStripMenuItem
        CType(Me.fpLocations, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpLocations_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LocationsContextMenuStrip.SuspendLayout()
        Me.MenuStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'fpLocations
        '
        Me.fpLocations.AccessibleDescription = ""
        Me.fpLocations.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fpLocations.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpLocations.EditModePermanent = True
        Me.fpLocations.EditModeReplace = True
        Me.fpLocations.Location = New System.Drawing.Point(5, 5)
        Me.fpLocations.Margin = New System.Windows.Forms.Padding(0)
        Me.fpLocations.Name = "fpLocations"
        Me.fpLocations.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpLocations_Sheet1})
        Me.fpLocations.Size = New System.Drawing.Size(550, 358)
        Me.fpLocations.TabIndex = 0
        tipAppearance1.BackColor = System.Drawing.SystemColors.Info
        tipAppearance1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        tipAppearance1.ForeColor = System.Drawing.SystemColors.InfoText
        Me.fpLocations.TextTipAppearance = tipAppearance1
        Me.fpLocations.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.fpLocations.VisualStyles = FarPoint.Win.VisualStyles.On
        '
        'fpLocations_Sheet1
        '
        Me.fpLocations_Sheet1.Reset()
        Me.fpLocations_Sheet1.SheetName = "Sheet1"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.fpLocations_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.fpLocations_Sheet1.ActiveSkin = New FarPoint.Win.Spread.SheetSkin("dotCattleSkin", System.Drawing.Color.White, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.LightGray, FarPoint.Win.Spread.GridLines.Both, System.Drawing.Color.WhiteSmoke, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.Empty, False, False, False, True, True)
        Me.fpLocations_Sheet1.AutoUpdateNotes = True
        Me.fpLocations_Sheet1.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fpLocations_Sheet1.ColumnHeader.DefaultStyle.Locked = False
        Me.fpLocations_Sheet1.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.fpLocations_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.fpLocations_Sheet1.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fpLocations_Sheet1.RowHeader.DefaultStyle.Locked = False
        Me.fpLocations_Sheet1.RowHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.fpLocations_Sheet1.SheetCornerStyle.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fpLocations_Sheet1.SheetCornerStyle.Locked = False
        Me.fpLocations_Sheet1.SheetCornerStyle.Parent = "HeaderDefault"
        Me.fpLocations_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'LocationsContextMenuStrip
        '
        Me.LocationsContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.con_tsmCreateNewLocation, Me.ToolStripSeparator2, Me.con_tsmRenameLocation, Me.con_tsmCopyLocation, Me.con_tsmDeleteLocation})
        Me.LocationsContextMenuStrip.Name = "LocationsContextMenuStrip"
        Me.LocationsContextMenuStrip.Size = New System.Drawing.Size(186, 98)
        '
        'con_tsmCreateNewLocation
        '
        Me.con_tsmCreateNewLocation.Image = CType(resources.GetObject("con_tsmCreateNewLocation.Image"), System.Drawing.Image)
        Me.con_tsmCreateNewLocation.Name = "con_tsmCreateNewLocation"
        Me.con_tsmCreateNewLocation.Size = New System.Drawing.Size(185, 22)
        Me.con_tsmCreateNewLocation.Text = "Create New Location"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(182, 6)
        '
        'con_tsmRenameLocation
        '
        Me.con_tsmRenameLocation.Name = "con_tsmRenameLocation"
        Me.con_tsmRenameLocation.Size = New System.Drawing.Size(185, 22)
        Me.con_tsmRenameLocation.Text = "Rename Location"
        '
        'con_tsmCopyLocation
        '
        Me.con_tsmCopyLocation.Image = CType(resources.GetObject("con_tsmCopyLocation.Image"), System.Drawing.Image)
        Me.con_tsmCopyLocation.Name = "con_tsmCopyLocation"
        Me.con_tsmCopyLocation.Size = New System.Drawing.Size(185, 22)
        Me.con_tsmCopyLocation.Text = "Copy Location"
        '
        'con_tsmDeleteLocation
        '
        Me.con_tsmDeleteLocation.Image = CType(resources.GetObject("con_tsmDeleteLocation.Image"), System.Drawing.Image)
        Me.con_tsmDeleteLocation.Name = "con_tsmDeleteLocation"
        Me.con_tsmDeleteLocation.Size = New System.Drawing.Size(185, 22)
        Me.con_tsmDeleteLocation.Text = "Delete Location"
        '
        'MenuStrip
        '
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LocationOptionsToolStripMenuItem})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(560, 24)
        Me.MenuStrip.TabIndex = 6
        Me.MenuStrip.Text = "MenuStrip"
        Me.MenuStrip.Visible = False
        '
        'LocationOptionsToolStripMenuItem
        '
        Me.LocationOptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmCreateNewLocation, Me.ToolStripSeparator1, Me.tsmRenameLocation, Me.tsmCopyLocation, Me.tsmDeleteLocation, Me.ToolStripSeparator3, Me.tsmCloseForm})
        Me.LocationOptionsToolStripMenuItem.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.LocationOptionsToolStripMenuItem.MergeIndex = 3
        Me.LocationOptionsToolStripMenuItem.Name = "LocationOptionsToolStripMenuItem"
        Me.LocationOptionsToolStripMenuItem.Size = New System.Drawing.Size(99, 20)
        Me.LocationOptionsToolStripMenuItem.Text = "Location Options"
        '
        'tsmCreateNewLocation
        '
        Me.tsmCreateNewLocation.Image = CType(resources.GetObject("tsmCreateNewLocation.Image"), System.Drawing.Image)
        Me.tsmCreateNewLocation.Name = "tsmCreateNewLocation"
        Me.tsmCreateNewLocation.Size = New System.Drawing.Size(188, 22)
        Me.tsmCreateNewLocation.Text = "Create New Location"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(185, 6)
        '
        'tsmRenameLocation
        '
        Me.tsmRenameLocation.Name = "tsmRenameLocation"
        Me.tsmRenameLocation.Size = New System.Drawing.Size(188, 22)
        Me.tsmRenameLocation.Text = "Rename Location"
        '
        'tsmCopyLocation
        '
        Me.tsmCopyLocation.Image = CType(resources.GetObject("tsmCopyLocation.Image"), System.Drawing.Image)
        Me.tsmCopyLocation.Name = "tsmCopyLocation"
        Me.tsmCopyLocation.Size = New System.Drawing.Size(188, 22)
        Me.tsmCopyLocation.Text = "Copy Location"
        '
        'tsmDeleteLocation
        '
        Me.tsmDeleteLocation.Image = CType(resources.GetObject("tsmDeleteLocation.Image"), System.Drawing.Image)
        Me.tsmDeleteLocation.Name = "tsmDeleteLocation"
        Me.tsmDeleteLocation.Size = New System.Drawing.Size(188, 22)
        Me.tsmDeleteLocation.Text = "Delete Location"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(185, 6)
        '
        'tsmCloseForm
        '
        Me.tsmCloseForm.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.tsmCloseForm.MergeIndex = 3
        Me.tsmCloseForm.Name = "tsmCloseForm"
        Me.tsmCloseForm.Size = New System.Drawing.Size(188, 22)
        Me.tsmCloseForm.Text = "Close Location Inputs"
        '
        'frmLocations
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.ClientSize = New System.Drawing.Size(560, 368)
        Me.Controls.Add(Me.MenuStrip)
        Me.Controls.Add(Me.fpLocations)
        Me.Name = "frmLocations"
        Me.Padding = New System.Windows.Forms.Padding(5)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.Text = "Location Inputs"
        CType(Me.fpLocations, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpLocations_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LocationsContextMenuStrip.ResumeLayout(False)
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FpSpread1 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fpLocations_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents fpSpread As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fps As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fpFarm As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fpLocations As FarPoint.Win.Spread.FpSpread
    Friend WithEvents LocationsContextMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents LocationOptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmCreateNewLocation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmRenameLocation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmCopyLocation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmDeleteLocation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents con_tsmCreateNewLocation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents con_tsmRenameLocation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents con_tsmCopyLocation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents con_tsmDeleteLocation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmCloseForm As System.Windows.Forms.ToolStripMenuItem
End Class
