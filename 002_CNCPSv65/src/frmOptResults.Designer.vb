<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOptResults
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
        Dim TipAppearance1 As FarPoint.Win.Spread.TipAppearance = New FarPoint.Win.Spread.TipAppearance
        Dim TipAppearance2 As FarPoint.Win.Spread.TipAppearance = New FarPoint.Win.Spread.TipAppearance
        Me.Panel = New System.Windows.Forms.Panel
        Me.SplitContainer = New System.Windows.Forms.SplitContainer
        Me.fpRations = New FarPoint.Win.Spread.FpSpread
        Me.fpRations_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.panLeftTop = New System.Windows.Forms.Panel
        Me.lblRations = New System.Windows.Forms.Label
        Me.fpResults = New FarPoint.Win.Spread.FpSpread
        Me.fpResults_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.panRightTop = New System.Windows.Forms.Panel
        Me.lblResults = New System.Windows.Forms.Label
        Me.panBottom = New System.Windows.Forms.Panel
        Me.panLeftBottom = New System.Windows.Forms.Panel
        Me.radAF = New System.Windows.Forms.RadioButton
        Me.radDM = New System.Windows.Forms.RadioButton
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnAcceptToOpt = New System.Windows.Forms.Button
        Me.Panel.SuspendLayout()
        Me.SplitContainer.Panel1.SuspendLayout()
        Me.SplitContainer.Panel2.SuspendLayout()
        Me.SplitContainer.SuspendLayout()
        CType(Me.fpRations, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpRations_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panLeftTop.SuspendLayout()
        CType(Me.fpResults, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpResults_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panRightTop.SuspendLayout()
        Me.panBottom.SuspendLayout()
        Me.panLeftBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel
        '
        Me.Panel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel.Controls.Add(Me.SplitContainer)
        Me.Panel.Controls.Add(Me.panBottom)
        Me.Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel.Location = New System.Drawing.Point(5, 5)
        Me.Panel.Name = "Panel"
        Me.Panel.Size = New System.Drawing.Size(973, 516)
        Me.Panel.TabIndex = 0
        '
        'SplitContainer
        '
        Me.SplitContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer.Name = "SplitContainer"
        '
        'SplitContainer.Panel1
        '
        Me.SplitContainer.Panel1.Controls.Add(Me.fpRations)
        Me.SplitContainer.Panel1.Controls.Add(Me.panLeftTop)
        '
        'SplitContainer.Panel2
        '
        Me.SplitContainer.Panel2.Controls.Add(Me.fpResults)
        Me.SplitContainer.Panel2.Controls.Add(Me.panRightTop)
        Me.SplitContainer.Size = New System.Drawing.Size(973, 458)
        Me.SplitContainer.SplitterDistance = 457
        Me.SplitContainer.TabIndex = 1
        '
        'fpRations
        '
        Me.fpRations.About = "2.5.2005.2005"
        Me.fpRations.AccessibleDescription = "fpRations"
        Me.fpRations.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpRations.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.fpRations.Location = New System.Drawing.Point(0, 32)
        Me.fpRations.Name = "fpRations"
        Me.fpRations.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpRations_Sheet1})
        Me.fpRations.Size = New System.Drawing.Size(457, 426)
        Me.fpRations.TabIndex = 20
        TipAppearance1.BackColor = System.Drawing.SystemColors.Info
        TipAppearance1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TipAppearance1.ForeColor = System.Drawing.SystemColors.InfoText
        Me.fpRations.TextTipAppearance = TipAppearance1
        Me.fpRations.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'fpRations_Sheet1
        '
        Me.fpRations_Sheet1.Reset()
        Me.fpRations_Sheet1.SheetName = "Sheet1"
        Me.fpRations_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.fpRations_Sheet1.AutoUpdateNotes = True
        Me.fpRations_Sheet1.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fpRations_Sheet1.ColumnHeader.DefaultStyle.Locked = False
        Me.fpRations_Sheet1.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.fpRations_Sheet1.FrozenTrailingRowCount = 2
        Me.fpRations_Sheet1.GrayAreaBackColor = System.Drawing.Color.White
        Me.fpRations_Sheet1.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fpRations_Sheet1.RowHeader.DefaultStyle.Locked = False
        Me.fpRations_Sheet1.RowHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.fpRations_Sheet1.SheetCornerStyle.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fpRations_Sheet1.SheetCornerStyle.Locked = False
        Me.fpRations_Sheet1.SheetCornerStyle.Parent = "HeaderDefault"
        Me.fpRations_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'panLeftTop
        '
        Me.panLeftTop.Controls.Add(Me.lblRations)
        Me.panLeftTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.panLeftTop.Location = New System.Drawing.Point(0, 0)
        Me.panLeftTop.Name = "panLeftTop"
        Me.panLeftTop.Size = New System.Drawing.Size(457, 32)
        Me.panLeftTop.TabIndex = 0
        '
        'lblRations
        '
        Me.lblRations.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblRations.AutoSize = True
        Me.lblRations.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRations.Location = New System.Drawing.Point(193, 6)
        Me.lblRations.Name = "lblRations"
        Me.lblRations.Size = New System.Drawing.Size(71, 20)
        Me.lblRations.TabIndex = 18
        Me.lblRations.Text = "Rations"
        '
        'fpResults
        '
        Me.fpResults.About = "2.5.2005.2005"
        Me.fpResults.AccessibleDescription = "fpResults"
        Me.fpResults.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpResults.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.fpResults.Location = New System.Drawing.Point(0, 32)
        Me.fpResults.Name = "fpResults"
        Me.fpResults.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpResults_Sheet1})
        Me.fpResults.Size = New System.Drawing.Size(512, 426)
        Me.fpResults.TabIndex = 12
        TipAppearance2.BackColor = System.Drawing.SystemColors.Info
        TipAppearance2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TipAppearance2.ForeColor = System.Drawing.SystemColors.InfoText
        Me.fpResults.TextTipAppearance = TipAppearance2
        '
        'fpResults_Sheet1
        '
        Me.fpResults_Sheet1.Reset()
        Me.fpResults_Sheet1.SheetName = "Sheet1"
        Me.fpResults_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.fpResults_Sheet1.ColumnCount = 3
        Me.fpResults_Sheet1.AutoUpdateNotes = True
        Me.fpResults_Sheet1.ColumnHeader.Visible = False
        Me.fpResults_Sheet1.GrayAreaBackColor = System.Drawing.Color.White
        Me.fpResults_Sheet1.RowHeader.Visible = False
        Me.fpResults_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'panRightTop
        '
        Me.panRightTop.Controls.Add(Me.lblResults)
        Me.panRightTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.panRightTop.Location = New System.Drawing.Point(0, 0)
        Me.panRightTop.Name = "panRightTop"
        Me.panRightTop.Size = New System.Drawing.Size(512, 32)
        Me.panRightTop.TabIndex = 1
        '
        'lblResults
        '
        Me.lblResults.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblResults.AutoSize = True
        Me.lblResults.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResults.Location = New System.Drawing.Point(182, 6)
        Me.lblResults.Name = "lblResults"
        Me.lblResults.Size = New System.Drawing.Size(149, 20)
        Me.lblResults.TabIndex = 17
        Me.lblResults.Text = "Summary Results"
        '
        'panBottom
        '
        Me.panBottom.Controls.Add(Me.panLeftBottom)
        Me.panBottom.Controls.Add(Me.btnCancel)
        Me.panBottom.Controls.Add(Me.btnAcceptToOpt)
        Me.panBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panBottom.Location = New System.Drawing.Point(0, 458)
        Me.panBottom.Name = "panBottom"
        Me.panBottom.Size = New System.Drawing.Size(973, 58)
        Me.panBottom.TabIndex = 0
        '
        'panLeftBottom
        '
        Me.panLeftBottom.Controls.Add(Me.radAF)
        Me.panLeftBottom.Controls.Add(Me.radDM)
        Me.panLeftBottom.Dock = System.Windows.Forms.DockStyle.Left
        Me.panLeftBottom.Location = New System.Drawing.Point(0, 0)
        Me.panLeftBottom.Name = "panLeftBottom"
        Me.panLeftBottom.Size = New System.Drawing.Size(457, 58)
        Me.panLeftBottom.TabIndex = 18
        '
        'radAF
        '
        Me.radAF.AutoSize = True
        Me.radAF.Location = New System.Drawing.Point(248, 16)
        Me.radAF.Name = "radAF"
        Me.radAF.Size = New System.Drawing.Size(175, 17)
        Me.radAF.TabIndex = 1
        Me.radAF.Text = "Show Amounts on As-Fed Basis"
        Me.radAF.UseVisualStyleBackColor = True
        '
        'radDM
        '
        Me.radDM.AutoSize = True
        Me.radDM.Checked = True
        Me.radDM.Location = New System.Drawing.Point(8, 16)
        Me.radDM.Name = "radDM"
        Me.radDM.Size = New System.Drawing.Size(191, 17)
        Me.radDM.TabIndex = 0
        Me.radDM.TabStop = True
        Me.radDM.Text = "Show Amounts on Dry Matter Basis"
        Me.radDM.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(728, 13)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(240, 33)
        Me.btnCancel.TabIndex = 17
        Me.btnCancel.Text = "Done"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnAcceptToOpt
        '
        Me.btnAcceptToOpt.Location = New System.Drawing.Point(465, 13)
        Me.btnAcceptToOpt.Name = "btnAcceptToOpt"
        Me.btnAcceptToOpt.Size = New System.Drawing.Size(240, 33)
        Me.btnAcceptToOpt.TabIndex = 16
        Me.btnAcceptToOpt.Text = "Accept Selected Ration && Return"
        Me.btnAcceptToOpt.UseVisualStyleBackColor = True
        '
        'frmOptResults
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.ClientSize = New System.Drawing.Size(983, 526)
        Me.Controls.Add(Me.Panel)
        Me.Name = "frmOptResults"
        Me.Padding = New System.Windows.Forms.Padding(5)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Optimizer"
        Me.Panel.ResumeLayout(False)
        Me.SplitContainer.Panel1.ResumeLayout(False)
        Me.SplitContainer.Panel2.ResumeLayout(False)
        Me.SplitContainer.ResumeLayout(False)
        CType(Me.fpRations, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpRations_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panLeftTop.ResumeLayout(False)
        Me.panLeftTop.PerformLayout()
        CType(Me.fpResults, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpResults_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panRightTop.ResumeLayout(False)
        Me.panRightTop.PerformLayout()
        Me.panBottom.ResumeLayout(False)
        Me.panLeftBottom.ResumeLayout(False)
        Me.panLeftBottom.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents panBottom As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnAcceptToOpt As System.Windows.Forms.Button
    Friend WithEvents panLeftTop As System.Windows.Forms.Panel
    Friend WithEvents panRightTop As System.Windows.Forms.Panel
    Friend WithEvents lblRations As System.Windows.Forms.Label
    Friend WithEvents lblResults As System.Windows.Forms.Label
    Friend WithEvents fpRations As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fpRations_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents fpResults As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fpResults_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents panLeftBottom As System.Windows.Forms.Panel
    Friend WithEvents radAF As System.Windows.Forms.RadioButton
    Friend WithEvents radDM As System.Windows.Forms.RadioButton
End Class
