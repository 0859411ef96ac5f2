<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCompositeAnalysisReport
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
        Me.Panel = New System.Windows.Forms.Panel
        Me.grpGroups = New System.Windows.Forms.GroupBox
        Me.nudAFAmt = New System.Windows.Forms.NumericUpDown
        Me.lblAFAmt = New System.Windows.Forms.Label
        Me.lblCompDesignAmt = New System.Windows.Forms.Label
        Me.cboOrder = New System.Windows.Forms.ComboBox
        Me.lblOrder = New System.Windows.Forms.Label
        Me.cboSortBy = New System.Windows.Forms.ComboBox
        Me.lblSortBy = New System.Windows.Forms.Label
        Me.chkCF = New System.Windows.Forms.CheckBox
        Me.chkWA = New System.Windows.Forms.CheckBox
        Me.lblSelectGroups = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnCreateReport = New System.Windows.Forms.Button
        Me.Panel.SuspendLayout()
        Me.grpGroups.SuspendLayout()
        CType(Me.nudAFAmt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel
        '
        Me.Panel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel.Controls.Add(Me.grpGroups)
        Me.Panel.Controls.Add(Me.lblSelectGroups)
        Me.Panel.Controls.Add(Me.btnCancel)
        Me.Panel.Controls.Add(Me.btnCreateReport)
        Me.Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel.Location = New System.Drawing.Point(5, 5)
        Me.Panel.Name = "Panel"
        Me.Panel.Size = New System.Drawing.Size(514, 350)
        Me.Panel.TabIndex = 7
        '
        'grpGroups
        '
        Me.grpGroups.Controls.Add(Me.nudAFAmt)
        Me.grpGroups.Controls.Add(Me.lblAFAmt)
        Me.grpGroups.Controls.Add(Me.lblCompDesignAmt)
        Me.grpGroups.Controls.Add(Me.cboOrder)
        Me.grpGroups.Controls.Add(Me.lblOrder)
        Me.grpGroups.Controls.Add(Me.cboSortBy)
        Me.grpGroups.Controls.Add(Me.lblSortBy)
        Me.grpGroups.Controls.Add(Me.chkCF)
        Me.grpGroups.Controls.Add(Me.chkWA)
        Me.grpGroups.Location = New System.Drawing.Point(24, 37)
        Me.grpGroups.Name = "grpGroups"
        Me.grpGroups.Size = New System.Drawing.Size(466, 227)
        Me.grpGroups.TabIndex = 11
        Me.grpGroups.TabStop = False
        '
        'nudAFAmt
        '
        Me.nudAFAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudAFAmt.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.nudAFAmt.Location = New System.Drawing.Point(320, 176)
        Me.nudAFAmt.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.nudAFAmt.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudAFAmt.Name = "nudAFAmt"
        Me.nudAFAmt.Size = New System.Drawing.Size(112, 22)
        Me.nudAFAmt.TabIndex = 13
        Me.nudAFAmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudAFAmt.Value = New Decimal(New Integer() {1000, 0, 0, 0})
        '
        'lblAFAmt
        '
        Me.lblAFAmt.AutoSize = True
        Me.lblAFAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAFAmt.Location = New System.Drawing.Point(243, 181)
        Me.lblAFAmt.Name = "lblAFAmt"
        Me.lblAFAmt.Size = New System.Drawing.Size(70, 16)
        Me.lblAFAmt.TabIndex = 12
        Me.lblAFAmt.Text = "kg As-Fed"
        '
        'lblCompDesignAmt
        '
        Me.lblCompDesignAmt.AutoSize = True
        Me.lblCompDesignAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompDesignAmt.Location = New System.Drawing.Point(248, 152)
        Me.lblCompDesignAmt.Name = "lblCompDesignAmt"
        Me.lblCompDesignAmt.Size = New System.Drawing.Size(167, 16)
        Me.lblCompDesignAmt.TabIndex = 11
        Me.lblCompDesignAmt.Text = "Composite Design Amount"
        '
        'cboOrder
        '
        Me.cboOrder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOrder.Enabled = False
        Me.cboOrder.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboOrder.FormattingEnabled = True
        Me.cboOrder.Items.AddRange(New Object() {"Ascending", "Descending"})
        Me.cboOrder.Location = New System.Drawing.Point(272, 112)
        Me.cboOrder.Name = "cboOrder"
        Me.cboOrder.Size = New System.Drawing.Size(176, 24)
        Me.cboOrder.TabIndex = 5
        '
        'lblOrder
        '
        Me.lblOrder.AutoSize = True
        Me.lblOrder.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOrder.Location = New System.Drawing.Point(208, 116)
        Me.lblOrder.Name = "lblOrder"
        Me.lblOrder.Size = New System.Drawing.Size(42, 16)
        Me.lblOrder.TabIndex = 4
        Me.lblOrder.Text = "Order"
        '
        'cboSortBy
        '
        Me.cboSortBy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSortBy.Enabled = False
        Me.cboSortBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSortBy.FormattingEnabled = True
        Me.cboSortBy.Items.AddRange(New Object() {"Feed Name", "Dry Matter Amount", "As-Fed Amount"})
        Me.cboSortBy.Location = New System.Drawing.Point(272, 72)
        Me.cboSortBy.Name = "cboSortBy"
        Me.cboSortBy.Size = New System.Drawing.Size(176, 24)
        Me.cboSortBy.TabIndex = 3
        '
        'lblSortBy
        '
        Me.lblSortBy.AutoSize = True
        Me.lblSortBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSortBy.Location = New System.Drawing.Point(208, 76)
        Me.lblSortBy.Name = "lblSortBy"
        Me.lblSortBy.Size = New System.Drawing.Size(51, 16)
        Me.lblSortBy.TabIndex = 2
        Me.lblSortBy.Text = "Sort By"
        '
        'chkCF
        '
        Me.chkCF.AutoSize = True
        Me.chkCF.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCF.Location = New System.Drawing.Point(264, 24)
        Me.chkCF.Name = "chkCF"
        Me.chkCF.Size = New System.Drawing.Size(134, 20)
        Me.chkCF.TabIndex = 1
        Me.chkCF.Text = "Constituent Feeds"
        Me.chkCF.UseVisualStyleBackColor = True
        '
        'chkWA
        '
        Me.chkWA.AutoSize = True
        Me.chkWA.Checked = True
        Me.chkWA.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkWA.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkWA.Location = New System.Drawing.Point(24, 88)
        Me.chkWA.Name = "chkWA"
        Me.chkWA.Size = New System.Drawing.Size(147, 20)
        Me.chkWA.TabIndex = 0
        Me.chkWA.Text = "Weighted Averages"
        Me.chkWA.UseVisualStyleBackColor = True
        '
        'lblSelectGroups
        '
        Me.lblSelectGroups.AutoSize = True
        Me.lblSelectGroups.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelectGroups.Location = New System.Drawing.Point(144, 14)
        Me.lblSelectGroups.Name = "lblSelectGroups"
        Me.lblSelectGroups.Size = New System.Drawing.Size(226, 20)
        Me.lblSelectGroups.TabIndex = 10
        Me.lblSelectGroups.Text = "Select Report Components"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(275, 288)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(157, 33)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnCreateReport
        '
        Me.btnCreateReport.Location = New System.Drawing.Point(82, 288)
        Me.btnCreateReport.Name = "btnCreateReport"
        Me.btnCreateReport.Size = New System.Drawing.Size(157, 33)
        Me.btnCreateReport.TabIndex = 7
        Me.btnCreateReport.Text = "Create Report"
        Me.btnCreateReport.UseVisualStyleBackColor = True
        '
        'frmCompositeAnalysisReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.ClientSize = New System.Drawing.Size(524, 360)
        Me.Controls.Add(Me.Panel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmCompositeAnalysisReport"
        Me.Padding = New System.Windows.Forms.Padding(5)
        Me.ShowInTaskbar = False
        Me.Text = "  Composite Analysis Report"
        Me.Panel.ResumeLayout(False)
        Me.Panel.PerformLayout()
        Me.grpGroups.ResumeLayout(False)
        Me.grpGroups.PerformLayout()
        CType(Me.nudAFAmt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnCreateReport As System.Windows.Forms.Button
    Friend WithEvents lblSelectGroups As System.Windows.Forms.Label
    Friend WithEvents grpGroups As System.Windows.Forms.GroupBox
    Friend WithEvents chkWA As System.Windows.Forms.CheckBox
    Friend WithEvents chkCF As System.Windows.Forms.CheckBox
    Friend WithEvents lblSortBy As System.Windows.Forms.Label
    Friend WithEvents cboOrder As System.Windows.Forms.ComboBox
    Friend WithEvents lblOrder As System.Windows.Forms.Label
    Friend WithEvents cboSortBy As System.Windows.Forms.ComboBox
    Friend WithEvents nudAFAmt As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblAFAmt As System.Windows.Forms.Label
    Friend WithEvents lblCompDesignAmt As System.Windows.Forms.Label
End Class
