<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOptimizer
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
        Me.Panel = New System.Windows.Forms.Panel
        Me.btnResetFeedCosts = New System.Windows.Forms.Button
        Me.btnResetConstraints = New System.Windows.Forms.Button
        Me.lblOptProgress = New System.Windows.Forms.Label
        Me.btnViewResults = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnReset = New System.Windows.Forms.Button
        Me.btnOptimize = New System.Windows.Forms.Button
        Me.grpDMI = New System.Windows.Forms.GroupBox
        Me.txtUserDMI = New System.Windows.Forms.TextBox
        Me.radUserDMI = New System.Windows.Forms.RadioButton
        Me.radMaxDMI = New System.Windows.Forms.RadioButton
        Me.radMinDMI = New System.Windows.Forms.RadioButton
        Me.lblConstraints = New System.Windows.Forms.Label
        Me.fpConstraints = New FarPoint.Win.Spread.FpSpread
        Me.fpConstraints_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.fpConstraints_Sheet2 = New FarPoint.Win.Spread.SheetView
        Me.panBottom = New System.Windows.Forms.Panel
        Me.prgOpt = New System.Windows.Forms.ProgressBar
        Me.Panel.SuspendLayout()
        Me.grpDMI.SuspendLayout()
        CType(Me.fpConstraints, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpConstraints_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpConstraints_Sheet2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel
        '
        Me.Panel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel.Controls.Add(Me.btnResetFeedCosts)
        Me.Panel.Controls.Add(Me.btnResetConstraints)
        Me.Panel.Controls.Add(Me.lblOptProgress)
        Me.Panel.Controls.Add(Me.btnViewResults)
        Me.Panel.Controls.Add(Me.btnCancel)
        Me.Panel.Controls.Add(Me.btnReset)
        Me.Panel.Controls.Add(Me.btnOptimize)
        Me.Panel.Controls.Add(Me.grpDMI)
        Me.Panel.Controls.Add(Me.lblConstraints)
        Me.Panel.Controls.Add(Me.fpConstraints)
        Me.Panel.Controls.Add(Me.panBottom)
        Me.Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel.Location = New System.Drawing.Point(7, 6)
        Me.Panel.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Panel.Name = "Panel"
        Me.Panel.Size = New System.Drawing.Size(1135, 611)
        Me.Panel.TabIndex = 0
        '
        'btnResetFeedCosts
        '
        Me.btnResetFeedCosts.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnResetFeedCosts.Location = New System.Drawing.Point(824, 369)
        Me.btnResetFeedCosts.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnResetFeedCosts.Name = "btnResetFeedCosts"
        Me.btnResetFeedCosts.Size = New System.Drawing.Size(237, 34)
        Me.btnResetFeedCosts.TabIndex = 29
        Me.btnResetFeedCosts.Text = "Reset Feed Costs"
        Me.btnResetFeedCosts.UseVisualStyleBackColor = True
        '
        'btnResetConstraints
        '
        Me.btnResetConstraints.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnResetConstraints.Location = New System.Drawing.Point(824, 322)
        Me.btnResetConstraints.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnResetConstraints.Name = "btnResetConstraints"
        Me.btnResetConstraints.Size = New System.Drawing.Size(237, 34)
        Me.btnResetConstraints.TabIndex = 28
        Me.btnResetConstraints.Text = "Reset All Constraints"
        Me.btnResetConstraints.UseVisualStyleBackColor = True
        '
        'lblOptProgress
        '
        Me.lblOptProgress.AutoSize = True
        Me.lblOptProgress.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOptProgress.Location = New System.Drawing.Point(780, 540)
        Me.lblOptProgress.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblOptProgress.Name = "lblOptProgress"
        Me.lblOptProgress.Size = New System.Drawing.Size(0, 20)
        Me.lblOptProgress.TabIndex = 27
        '
        'btnViewResults
        '
        Me.btnViewResults.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnViewResults.Location = New System.Drawing.Point(823, 276)
        Me.btnViewResults.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnViewResults.Name = "btnViewResults"
        Me.btnViewResults.Size = New System.Drawing.Size(237, 34)
        Me.btnViewResults.TabIndex = 26
        Me.btnViewResults.Text = "View Results"
        Me.btnViewResults.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(823, 463)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(237, 34)
        Me.btnCancel.TabIndex = 25
        Me.btnCancel.Text = "Done"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnReset
        '
        Me.btnReset.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnReset.Location = New System.Drawing.Point(823, 416)
        Me.btnReset.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(237, 34)
        Me.btnReset.TabIndex = 24
        Me.btnReset.Text = "Reset To Original Recipe"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'btnOptimize
        '
        Me.btnOptimize.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOptimize.Location = New System.Drawing.Point(823, 229)
        Me.btnOptimize.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnOptimize.Name = "btnOptimize"
        Me.btnOptimize.Size = New System.Drawing.Size(237, 34)
        Me.btnOptimize.TabIndex = 23
        Me.btnOptimize.Text = "Optimize"
        Me.btnOptimize.UseVisualStyleBackColor = True
        '
        'grpDMI
        '
        Me.grpDMI.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpDMI.Controls.Add(Me.txtUserDMI)
        Me.grpDMI.Controls.Add(Me.radUserDMI)
        Me.grpDMI.Controls.Add(Me.radMaxDMI)
        Me.grpDMI.Controls.Add(Me.radMinDMI)
        Me.grpDMI.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpDMI.Location = New System.Drawing.Point(767, 39)
        Me.grpDMI.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.grpDMI.Name = "grpDMI"
        Me.grpDMI.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.grpDMI.Size = New System.Drawing.Size(351, 162)
        Me.grpDMI.TabIndex = 22
        Me.grpDMI.TabStop = False
        Me.grpDMI.Text = "Dry Matter Intake"
        '
        'txtUserDMI
        '
        Me.txtUserDMI.Location = New System.Drawing.Point(188, 122)
        Me.txtUserDMI.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtUserDMI.Name = "txtUserDMI"
        Me.txtUserDMI.Size = New System.Drawing.Size(133, 26)
        Me.txtUserDMI.TabIndex = 3
        Me.txtUserDMI.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'radUserDMI
        '
        Me.radUserDMI.AutoSize = True
        Me.radUserDMI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radUserDMI.Location = New System.Drawing.Point(13, 126)
        Me.radUserDMI.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.radUserDMI.Name = "radUserDMI"
        Me.radUserDMI.Size = New System.Drawing.Size(151, 26)
        Me.radUserDMI.TabIndex = 2
        Me.radUserDMI.Text = "User-Defined"
        Me.radUserDMI.UseVisualStyleBackColor = True
        '
        'radMaxDMI
        '
        Me.radMaxDMI.AutoSize = True
        Me.radMaxDMI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radMaxDMI.Location = New System.Drawing.Point(13, 82)
        Me.radMaxDMI.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.radMaxDMI.Name = "radMaxDMI"
        Me.radMaxDMI.Size = New System.Drawing.Size(155, 26)
        Me.radMaxDMI.TabIndex = 1
        Me.radMaxDMI.Text = "Expected Max"
        Me.radMaxDMI.UseVisualStyleBackColor = True
        '
        'radMinDMI
        '
        Me.radMinDMI.AutoSize = True
        Me.radMinDMI.Checked = True
        Me.radMinDMI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radMinDMI.Location = New System.Drawing.Point(13, 42)
        Me.radMinDMI.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.radMinDMI.Name = "radMinDMI"
        Me.radMinDMI.Size = New System.Drawing.Size(151, 26)
        Me.radMinDMI.TabIndex = 0
        Me.radMinDMI.TabStop = True
        Me.radMinDMI.Text = "Expected Min"
        Me.radMinDMI.UseVisualStyleBackColor = True
        '
        'lblConstraints
        '
        Me.lblConstraints.AutoSize = True
        Me.lblConstraints.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConstraints.Location = New System.Drawing.Point(315, 9)
        Me.lblConstraints.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblConstraints.Name = "lblConstraints"
        Me.lblConstraints.Size = New System.Drawing.Size(122, 25)
        Me.lblConstraints.TabIndex = 21
        Me.lblConstraints.Text = "Constraints"
        '
        'fpConstraints
        '
        Me.fpConstraints.AccessibleDescription = "fpConstraints"
        Me.fpConstraints.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.fpConstraints.EditModePermanent = True
        Me.fpConstraints.EditModeReplace = True
        Me.fpConstraints.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.fpConstraints.Location = New System.Drawing.Point(17, 41)
        Me.fpConstraints.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.fpConstraints.Name = "fpConstraints"
        Me.fpConstraints.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpConstraints_Sheet1, Me.fpConstraints_Sheet2})
        Me.fpConstraints.Size = New System.Drawing.Size(727, 519)
        Me.fpConstraints.TabIndex = 19
        TipAppearance1.BackColor = System.Drawing.SystemColors.Info
        TipAppearance1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TipAppearance1.ForeColor = System.Drawing.SystemColors.InfoText
        Me.fpConstraints.TextTipAppearance = TipAppearance1
        Me.fpConstraints.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        '
        'fpConstraints_Sheet1
        '
        Me.fpConstraints_Sheet1.Reset()
        Me.fpConstraints_Sheet1.SheetName = "Nutrient Constraints"
        Me.fpConstraints_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.fpConstraints_Sheet1.AutoCalculation = False
        Me.fpConstraints_Sheet1.ColumnHeader.Visible = False
        Me.fpConstraints_Sheet1.GrayAreaBackColor = System.Drawing.Color.White
        Me.fpConstraints_Sheet1.RowHeader.Visible = False
        Me.fpConstraints_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'fpConstraints_Sheet2
        '
        Me.fpConstraints_Sheet2.Reset()
        Me.fpConstraints_Sheet2.SheetName = "Feed Constraints"
        Me.fpConstraints_Sheet2.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.fpConstraints_Sheet2.AutoCalculation = False
        Me.fpConstraints_Sheet2.GrayAreaBackColor = System.Drawing.Color.White
        Me.fpConstraints_Sheet2.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'panBottom
        '
        Me.panBottom.Controls.Add(Me.prgOpt)
        Me.panBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panBottom.Location = New System.Drawing.Point(0, 577)
        Me.panBottom.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.panBottom.Name = "panBottom"
        Me.panBottom.Size = New System.Drawing.Size(1135, 34)
        Me.panBottom.TabIndex = 0
        '
        'prgOpt
        '
        Me.prgOpt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.prgOpt.Location = New System.Drawing.Point(13, 11)
        Me.prgOpt.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.prgOpt.Maximum = 1000
        Me.prgOpt.Name = "prgOpt"
        Me.prgOpt.Size = New System.Drawing.Size(1108, 12)
        Me.prgOpt.TabIndex = 17
        '
        'frmOptimizer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.ClientSize = New System.Drawing.Size(1149, 623)
        Me.Controls.Add(Me.Panel)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOptimizer"
        Me.Padding = New System.Windows.Forms.Padding(7, 6, 7, 6)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Optimizer"
        Me.Panel.ResumeLayout(False)
        Me.Panel.PerformLayout()
        Me.grpDMI.ResumeLayout(False)
        Me.grpDMI.PerformLayout()
        CType(Me.fpConstraints, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpConstraints_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpConstraints_Sheet2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panBottom.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel As System.Windows.Forms.Panel
    Friend WithEvents panBottom As System.Windows.Forms.Panel
    Friend WithEvents prgOpt As System.Windows.Forms.ProgressBar
    Friend WithEvents lblConstraints As System.Windows.Forms.Label
    Friend WithEvents fpConstraints As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fpConstraints_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents fpConstraints_Sheet2 As FarPoint.Win.Spread.SheetView
    Friend WithEvents grpDMI As System.Windows.Forms.GroupBox
    Friend WithEvents txtUserDMI As System.Windows.Forms.TextBox
    Friend WithEvents radUserDMI As System.Windows.Forms.RadioButton
    Friend WithEvents radMaxDMI As System.Windows.Forms.RadioButton
    Friend WithEvents radMinDMI As System.Windows.Forms.RadioButton
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents btnOptimize As System.Windows.Forms.Button
    Friend WithEvents btnViewResults As System.Windows.Forms.Button
    Friend WithEvents lblOptProgress As System.Windows.Forms.Label
    Friend WithEvents btnResetConstraints As System.Windows.Forms.Button
    Friend WithEvents btnResetFeedCosts As System.Windows.Forms.Button
End Class
