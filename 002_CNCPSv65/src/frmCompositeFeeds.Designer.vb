<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCompositeFeeds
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
        Dim TipAppearance1 As FarPoint.Win.Spread.TipAppearance = New FarPoint.Win.Spread.TipAppearance
        Dim TipAppearance2 As FarPoint.Win.Spread.TipAppearance = New FarPoint.Win.Spread.TipAppearance
        Me.panComposites = New System.Windows.Forms.Panel
        Me.grpCompWeightedAvgs = New System.Windows.Forms.GroupBox
        Me.fpWeightedAvgs = New FarPoint.Win.Spread.FpSpread
        Me.ContxtMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmPrintWAs = New System.Windows.Forms.ToolStripMenuItem
        Me.fpWeightedAvgs_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.grpComponentFeeds = New System.Windows.Forms.GroupBox
        Me.lblCompLocked1 = New System.Windows.Forms.Label
        Me.btnAdjustAFs = New System.Windows.Forms.Button
        Me.btnAdjustDMs = New System.Windows.Forms.Button
        Me.fpFeeds = New FarPoint.Win.Spread.FpSpread
        Me.ContxtMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmRemoveFeedID = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmSep1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmPrintComposite = New System.Windows.Forms.ToolStripMenuItem
        Me.fpFeeds_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.grpFarmFeeds = New System.Windows.Forms.GroupBox
        Me.lblCompLocked2 = New System.Windows.Forms.Label
        Me.chkFarmFeeds = New System.Windows.Forms.CheckedListBox
        Me.grpComposites = New System.Windows.Forms.GroupBox
        Me.btnDeleteCompFeed = New System.Windows.Forms.Button
        Me.btnCreateCompFeed = New System.Windows.Forms.Button
        Me.lstCompFeeds = New System.Windows.Forms.ListBox
        Me.grpCompDesignAmt = New System.Windows.Forms.GroupBox
        Me.nudAFAmt = New System.Windows.Forms.NumericUpDown
        Me.lblAFAmt = New System.Windows.Forms.Label
        Me.btnTransferToUFL = New System.Windows.Forms.Button
        Me.panComposites.SuspendLayout()
        Me.grpCompWeightedAvgs.SuspendLayout()
        CType(Me.fpWeightedAvgs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContxtMenuStrip.SuspendLayout()
        CType(Me.fpWeightedAvgs_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpComponentFeeds.SuspendLayout()
        CType(Me.fpFeeds, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContxtMenuStrip2.SuspendLayout()
        CType(Me.fpFeeds_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpFarmFeeds.SuspendLayout()
        Me.grpComposites.SuspendLayout()
        Me.grpCompDesignAmt.SuspendLayout()
        CType(Me.nudAFAmt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panComposites
        '
        Me.panComposites.BackColor = System.Drawing.Color.WhiteSmoke
        Me.panComposites.Controls.Add(Me.grpCompWeightedAvgs)
        Me.panComposites.Controls.Add(Me.grpComponentFeeds)
        Me.panComposites.Controls.Add(Me.grpFarmFeeds)
        Me.panComposites.Controls.Add(Me.grpComposites)
        Me.panComposites.Controls.Add(Me.grpCompDesignAmt)
        Me.panComposites.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panComposites.Location = New System.Drawing.Point(8, 8)
        Me.panComposites.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.panComposites.Name = "panComposites"
        Me.panComposites.Size = New System.Drawing.Size(1400, 842)
        Me.panComposites.TabIndex = 0
        '
        'grpCompWeightedAvgs
        '
        Me.grpCompWeightedAvgs.Controls.Add(Me.fpWeightedAvgs)
        Me.grpCompWeightedAvgs.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpCompWeightedAvgs.Location = New System.Drawing.Point(636, 505)
        Me.grpCompWeightedAvgs.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.grpCompWeightedAvgs.Name = "grpCompWeightedAvgs"
        Me.grpCompWeightedAvgs.Padding = New System.Windows.Forms.Padding(12, 12, 12, 6)
        Me.grpCompWeightedAvgs.Size = New System.Drawing.Size(748, 322)
        Me.grpCompWeightedAvgs.TabIndex = 13
        Me.grpCompWeightedAvgs.TabStop = False
        Me.grpCompWeightedAvgs.Text = "Composite Weighted Averages"
        '
        'fpWeightedAvgs
        '
        Me.fpWeightedAvgs.AccessibleDescription = "fpWeightedAvgs"
        Me.fpWeightedAvgs.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fpWeightedAvgs.ContextMenuStrip = Me.ContxtMenuStrip
        Me.fpWeightedAvgs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpWeightedAvgs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fpWeightedAvgs.Location = New System.Drawing.Point(12, 35)
        Me.fpWeightedAvgs.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.fpWeightedAvgs.Name = "fpWeightedAvgs"
        Me.fpWeightedAvgs.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpWeightedAvgs_Sheet1})
        Me.fpWeightedAvgs.Size = New System.Drawing.Size(724, 281)
        Me.fpWeightedAvgs.TabIndex = 0
        TipAppearance1.BackColor = System.Drawing.SystemColors.Info
        TipAppearance1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TipAppearance1.ForeColor = System.Drawing.SystemColors.InfoText
        Me.fpWeightedAvgs.TextTipAppearance = TipAppearance1
        '
        'ContxtMenuStrip
        '
        Me.ContxtMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmPrintWAs})
        Me.ContxtMenuStrip.Name = "ContextMenuStrip"
        Me.ContxtMenuStrip.Size = New System.Drawing.Size(280, 34)
        '
        'tsmPrintWAs
        '
        Me.tsmPrintWAs.Name = "tsmPrintWAs"
        Me.tsmPrintWAs.Size = New System.Drawing.Size(279, 30)
        Me.tsmPrintWAs.Text = "Print Weighted Averages"
        '
        'fpWeightedAvgs_Sheet1
        '
        Me.fpWeightedAvgs_Sheet1.Reset()
        Me.fpWeightedAvgs_Sheet1.SheetName = "Sheet1"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.fpWeightedAvgs_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.fpWeightedAvgs_Sheet1.ColumnCount = 2
        Me.fpWeightedAvgs_Sheet1.ColumnHeader.Visible = False
        Me.fpWeightedAvgs_Sheet1.GrayAreaBackColor = System.Drawing.Color.White
        Me.fpWeightedAvgs_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.fpWeightedAvgs_Sheet1.RowHeader.Visible = False
        Me.fpWeightedAvgs_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'grpComponentFeeds
        '
        Me.grpComponentFeeds.Controls.Add(Me.lblCompLocked1)
        Me.grpComponentFeeds.Controls.Add(Me.btnAdjustAFs)
        Me.grpComponentFeeds.Controls.Add(Me.btnAdjustDMs)
        Me.grpComponentFeeds.Controls.Add(Me.fpFeeds)
        Me.grpComponentFeeds.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpComponentFeeds.Location = New System.Drawing.Point(456, 11)
        Me.grpComponentFeeds.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.grpComponentFeeds.Name = "grpComponentFeeds"
        Me.grpComponentFeeds.Padding = New System.Windows.Forms.Padding(12, 12, 12, 12)
        Me.grpComponentFeeds.Size = New System.Drawing.Size(928, 477)
        Me.grpComponentFeeds.TabIndex = 12
        Me.grpComponentFeeds.TabStop = False
        Me.grpComponentFeeds.Text = "Component Feeds"
        '
        'lblCompLocked1
        '
        Me.lblCompLocked1.AutoSize = True
        Me.lblCompLocked1.BackColor = System.Drawing.Color.White
        Me.lblCompLocked1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCompLocked1.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompLocked1.Location = New System.Drawing.Point(213, 172)
        Me.lblCompLocked1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCompLocked1.Name = "lblCompLocked1"
        Me.lblCompLocked1.Size = New System.Drawing.Size(496, 54)
        Me.lblCompLocked1.TabIndex = 15
        Me.lblCompLocked1.Text = "COMPOSITE LOCKED"
        Me.lblCompLocked1.Visible = False
        '
        'btnAdjustAFs
        '
        Me.btnAdjustAFs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdjustAFs.Location = New System.Drawing.Point(486, 418)
        Me.btnAdjustAFs.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnAdjustAFs.Name = "btnAdjustAFs"
        Me.btnAdjustAFs.Size = New System.Drawing.Size(412, 40)
        Me.btnAdjustAFs.TabIndex = 7
        Me.btnAdjustAFs.Text = "Set As-Fed Amounts"
        Me.btnAdjustAFs.UseVisualStyleBackColor = True
        '
        'btnAdjustDMs
        '
        Me.btnAdjustDMs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdjustDMs.Location = New System.Drawing.Point(30, 418)
        Me.btnAdjustDMs.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnAdjustDMs.Name = "btnAdjustDMs"
        Me.btnAdjustDMs.Size = New System.Drawing.Size(400, 40)
        Me.btnAdjustDMs.TabIndex = 6
        Me.btnAdjustDMs.Text = "Set Dry Matter Amounts"
        Me.btnAdjustDMs.UseVisualStyleBackColor = True
        '
        'fpFeeds
        '
        Me.fpFeeds.AccessibleDescription = "fpFeeds, Sheet1, Row 0, Column 0, "
        Me.fpFeeds.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fpFeeds.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fpFeeds.ContextMenuStrip = Me.ContxtMenuStrip2
        Me.fpFeeds.EditModePermanent = True
        Me.fpFeeds.EditModeReplace = True
        Me.fpFeeds.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fpFeeds.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.fpFeeds.Location = New System.Drawing.Point(12, 38)
        Me.fpFeeds.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.fpFeeds.Name = "fpFeeds"
        Me.fpFeeds.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpFeeds_Sheet1})
        Me.fpFeeds.Size = New System.Drawing.Size(902, 356)
        Me.fpFeeds.TabIndex = 0
        TipAppearance2.BackColor = System.Drawing.SystemColors.Info
        TipAppearance2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TipAppearance2.ForeColor = System.Drawing.SystemColors.InfoText
        Me.fpFeeds.TextTipAppearance = TipAppearance2
        Me.fpFeeds.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'ContxtMenuStrip2
        '
        Me.ContxtMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmRemoveFeedID, Me.tsmSep1, Me.tsmPrintComposite})
        Me.ContxtMenuStrip2.Name = "ContextMenuStrip"
        Me.ContxtMenuStrip2.Size = New System.Drawing.Size(306, 70)
        '
        'tsmRemoveFeedID
        '
        Me.tsmRemoveFeedID.Name = "tsmRemoveFeedID"
        Me.tsmRemoveFeedID.Size = New System.Drawing.Size(305, 30)
        '
        'tsmSep1
        '
        Me.tsmSep1.Name = "tsmSep1"
        Me.tsmSep1.Size = New System.Drawing.Size(302, 6)
        '
        'tsmPrintComposite
        '
        Me.tsmPrintComposite.Name = "tsmPrintComposite"
        Me.tsmPrintComposite.Size = New System.Drawing.Size(305, 30)
        Me.tsmPrintComposite.Text = "Print Composite Breakdown"
        '
        'fpFeeds_Sheet1
        '
        Me.fpFeeds_Sheet1.Reset()
        Me.fpFeeds_Sheet1.SheetName = "Sheet1"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.fpFeeds_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.fpFeeds_Sheet1.ColumnCount = 5
        Me.fpFeeds_Sheet1.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fpFeeds_Sheet1.ColumnHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.fpFeeds_Sheet1.ColumnHeader.DefaultStyle.Locked = False
        Me.fpFeeds_Sheet1.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.fpFeeds_Sheet1.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.fpFeeds_Sheet1.ColumnHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.fpFeeds_Sheet1.ColumnHeader.Visible = False
        Me.fpFeeds_Sheet1.GrayAreaBackColor = System.Drawing.Color.White
        Me.fpFeeds_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.fpFeeds_Sheet1.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fpFeeds_Sheet1.RowHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.fpFeeds_Sheet1.RowHeader.DefaultStyle.Locked = False
        Me.fpFeeds_Sheet1.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.fpFeeds_Sheet1.RowHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.fpFeeds_Sheet1.RowHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.fpFeeds_Sheet1.RowHeader.Visible = False
        Me.fpFeeds_Sheet1.SheetCornerStyle.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fpFeeds_Sheet1.SheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.fpFeeds_Sheet1.SheetCornerStyle.Locked = False
        Me.fpFeeds_Sheet1.SheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.fpFeeds_Sheet1.SheetCornerStyle.Parent = "HeaderDefault"
        Me.fpFeeds_Sheet1.SheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.fpFeeds_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'grpFarmFeeds
        '
        Me.grpFarmFeeds.Controls.Add(Me.lblCompLocked2)
        Me.grpFarmFeeds.Controls.Add(Me.chkFarmFeeds)
        Me.grpFarmFeeds.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpFarmFeeds.Location = New System.Drawing.Point(22, 505)
        Me.grpFarmFeeds.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.grpFarmFeeds.Name = "grpFarmFeeds"
        Me.grpFarmFeeds.Padding = New System.Windows.Forms.Padding(12, 12, 12, 6)
        Me.grpFarmFeeds.Size = New System.Drawing.Size(590, 322)
        Me.grpFarmFeeds.TabIndex = 11
        Me.grpFarmFeeds.TabStop = False
        Me.grpFarmFeeds.Text = "Farm Feeds"
        '
        'lblCompLocked2
        '
        Me.lblCompLocked2.AutoSize = True
        Me.lblCompLocked2.BackColor = System.Drawing.Color.White
        Me.lblCompLocked2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCompLocked2.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompLocked2.Location = New System.Drawing.Point(84, 137)
        Me.lblCompLocked2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCompLocked2.Name = "lblCompLocked2"
        Me.lblCompLocked2.Size = New System.Drawing.Size(408, 42)
        Me.lblCompLocked2.TabIndex = 18
        Me.lblCompLocked2.Text = "COMPOSITE LOCKED"
        Me.lblCompLocked2.Visible = False
        '
        'chkFarmFeeds
        '
        Me.chkFarmFeeds.CheckOnClick = True
        Me.chkFarmFeeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkFarmFeeds.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFarmFeeds.FormattingEnabled = True
        Me.chkFarmFeeds.Location = New System.Drawing.Point(12, 35)
        Me.chkFarmFeeds.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chkFarmFeeds.Name = "chkFarmFeeds"
        Me.chkFarmFeeds.Size = New System.Drawing.Size(566, 281)
        Me.chkFarmFeeds.TabIndex = 9
        Me.chkFarmFeeds.ThreeDCheckBoxes = True
        '
        'grpComposites
        '
        Me.grpComposites.Controls.Add(Me.btnTransferToUFL)
        Me.grpComposites.Controls.Add(Me.btnDeleteCompFeed)
        Me.grpComposites.Controls.Add(Me.btnCreateCompFeed)
        Me.grpComposites.Controls.Add(Me.lstCompFeeds)
        Me.grpComposites.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpComposites.Location = New System.Drawing.Point(22, 11)
        Me.grpComposites.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.grpComposites.Name = "grpComposites"
        Me.grpComposites.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.grpComposites.Size = New System.Drawing.Size(422, 371)
        Me.grpComposites.TabIndex = 10
        Me.grpComposites.TabStop = False
        Me.grpComposites.Text = "Composites"
        '
        'btnDeleteCompFeed
        '
        Me.btnDeleteCompFeed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeleteCompFeed.Location = New System.Drawing.Point(230, 280)
        Me.btnDeleteCompFeed.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnDeleteCompFeed.Name = "btnDeleteCompFeed"
        Me.btnDeleteCompFeed.Size = New System.Drawing.Size(166, 40)
        Me.btnDeleteCompFeed.TabIndex = 6
        Me.btnDeleteCompFeed.Text = "Delete Composite"
        Me.btnDeleteCompFeed.UseVisualStyleBackColor = True
        '
        'btnCreateCompFeed
        '
        Me.btnCreateCompFeed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCreateCompFeed.Location = New System.Drawing.Point(24, 280)
        Me.btnCreateCompFeed.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnCreateCompFeed.Name = "btnCreateCompFeed"
        Me.btnCreateCompFeed.Size = New System.Drawing.Size(166, 40)
        Me.btnCreateCompFeed.TabIndex = 5
        Me.btnCreateCompFeed.Text = "Create Composite"
        Me.btnCreateCompFeed.UseVisualStyleBackColor = True
        '
        'lstCompFeeds
        '
        Me.lstCompFeeds.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstCompFeeds.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstCompFeeds.FormattingEnabled = True
        Me.lstCompFeeds.ItemHeight = 20
        Me.lstCompFeeds.Location = New System.Drawing.Point(14, 30)
        Me.lstCompFeeds.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.lstCompFeeds.Name = "lstCompFeeds"
        Me.lstCompFeeds.Size = New System.Drawing.Size(391, 244)
        Me.lstCompFeeds.TabIndex = 4
        '
        'grpCompDesignAmt
        '
        Me.grpCompDesignAmt.Controls.Add(Me.nudAFAmt)
        Me.grpCompDesignAmt.Controls.Add(Me.lblAFAmt)
        Me.grpCompDesignAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpCompDesignAmt.Location = New System.Drawing.Point(22, 394)
        Me.grpCompDesignAmt.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.grpCompDesignAmt.Name = "grpCompDesignAmt"
        Me.grpCompDesignAmt.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.grpCompDesignAmt.Size = New System.Drawing.Size(422, 94)
        Me.grpCompDesignAmt.TabIndex = 9
        Me.grpCompDesignAmt.TabStop = False
        Me.grpCompDesignAmt.Text = "Composite Design Amount"
        '
        'nudAFAmt
        '
        Me.nudAFAmt.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.nudAFAmt.Location = New System.Drawing.Point(184, 38)
        Me.nudAFAmt.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.nudAFAmt.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.nudAFAmt.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudAFAmt.Name = "nudAFAmt"
        Me.nudAFAmt.Size = New System.Drawing.Size(168, 30)
        Me.nudAFAmt.TabIndex = 9
        Me.nudAFAmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudAFAmt.Value = New Decimal(New Integer() {1000, 0, 0, 0})
        '
        'lblAFAmt
        '
        Me.lblAFAmt.AutoSize = True
        Me.lblAFAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAFAmt.Location = New System.Drawing.Point(69, 46)
        Me.lblAFAmt.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblAFAmt.Name = "lblAFAmt"
        Me.lblAFAmt.Size = New System.Drawing.Size(94, 20)
        Me.lblAFAmt.TabIndex = 7
        Me.lblAFAmt.Text = "kg As-Fed"
        '
        'btnTransferToUFL
        '
        Me.btnTransferToUFL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTransferToUFL.Location = New System.Drawing.Point(96, 326)
        Me.btnTransferToUFL.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnTransferToUFL.Name = "btnTransferToUFL"
        Me.btnTransferToUFL.Size = New System.Drawing.Size(230, 40)
        Me.btnTransferToUFL.TabIndex = 7
        Me.btnTransferToUFL.Text = "Transfer Composite to UFL"
        Me.btnTransferToUFL.UseVisualStyleBackColor = True
        '
        'frmCompositeFeeds
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.ClientSize = New System.Drawing.Size(1416, 858)
        Me.Controls.Add(Me.panComposites)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCompositeFeeds"
        Me.Padding = New System.Windows.Forms.Padding(8, 8, 8, 8)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Composite Feeds"
        Me.panComposites.ResumeLayout(False)
        Me.grpCompWeightedAvgs.ResumeLayout(False)
        CType(Me.fpWeightedAvgs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContxtMenuStrip.ResumeLayout(False)
        CType(Me.fpWeightedAvgs_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpComponentFeeds.ResumeLayout(False)
        Me.grpComponentFeeds.PerformLayout()
        CType(Me.fpFeeds, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContxtMenuStrip2.ResumeLayout(False)
        CType(Me.fpFeeds_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpFarmFeeds.ResumeLayout(False)
        Me.grpFarmFeeds.PerformLayout()
        Me.grpComposites.ResumeLayout(False)
        Me.grpCompDesignAmt.ResumeLayout(False)
        Me.grpCompDesignAmt.PerformLayout()
        CType(Me.nudAFAmt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panComposites As System.Windows.Forms.Panel
    Friend WithEvents grpCompDesignAmt As System.Windows.Forms.GroupBox
    Friend WithEvents grpFarmFeeds As System.Windows.Forms.GroupBox
    Friend WithEvents chkFarmFeeds As System.Windows.Forms.CheckedListBox
    Friend WithEvents grpComposites As System.Windows.Forms.GroupBox
    Friend WithEvents btnDeleteCompFeed As System.Windows.Forms.Button
    Friend WithEvents btnCreateCompFeed As System.Windows.Forms.Button
    Friend WithEvents lstCompFeeds As System.Windows.Forms.ListBox
    Friend WithEvents lblAFAmt As System.Windows.Forms.Label
    Friend WithEvents grpComponentFeeds As System.Windows.Forms.GroupBox
    Friend WithEvents grpCompWeightedAvgs As System.Windows.Forms.GroupBox
    Friend WithEvents fpWeightedAvgs As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fpWeightedAvgs_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents fpFeeds As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fpFeeds_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents ContxtMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmPrintWAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContxtMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmPrintComposite As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnAdjustDMs As System.Windows.Forms.Button
    Friend WithEvents btnAdjustAFs As System.Windows.Forms.Button
    Friend WithEvents tsmSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmRemoveFeedID As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblCompLocked1 As System.Windows.Forms.Label
    Friend WithEvents lblCompLocked2 As System.Windows.Forms.Label
    Friend WithEvents nudAFAmt As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnTransferToUFL As System.Windows.Forms.Button
End Class
