<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMultiGroupReport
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
        Me.panel = New System.Windows.Forms.Panel
        Me.btnCancel = New System.Windows.Forms.Button
        Me.grpWeightUnits = New System.Windows.Forms.GroupBox
        Me.rad_lgWt = New System.Windows.Forms.RadioButton
        Me.rad_smWT = New System.Windows.Forms.RadioButton
        Me.grpFeedBasis = New System.Windows.Forms.GroupBox
        Me.radAsFed = New System.Windows.Forms.RadioButton
        Me.radDM = New System.Windows.Forms.RadioButton
        Me.grpTimeIncr = New System.Windows.Forms.GroupBox
        Me.cboTimeIncr = New System.Windows.Forms.ComboBox
        Me.btnCreateReport = New System.Windows.Forms.Button
        Me.clbLocations = New System.Windows.Forms.CheckedListBox
        Me.clbGroups = New System.Windows.Forms.CheckedListBox
        Me.chkFarm = New System.Windows.Forms.CheckBox
        Me.chkLocation = New System.Windows.Forms.CheckBox
        Me.chkGroup = New System.Windows.Forms.CheckBox
        Me.cboReportType = New System.Windows.Forms.ComboBox
        Me.lblReportType = New System.Windows.Forms.Label
        Me.panel.SuspendLayout()
        Me.grpWeightUnits.SuspendLayout()
        Me.grpFeedBasis.SuspendLayout()
        Me.grpTimeIncr.SuspendLayout()
        Me.SuspendLayout()
        '
        'panel
        '
        Me.panel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.panel.Controls.Add(Me.btnCancel)
        Me.panel.Controls.Add(Me.grpWeightUnits)
        Me.panel.Controls.Add(Me.grpFeedBasis)
        Me.panel.Controls.Add(Me.grpTimeIncr)
        Me.panel.Controls.Add(Me.btnCreateReport)
        Me.panel.Controls.Add(Me.clbLocations)
        Me.panel.Controls.Add(Me.clbGroups)
        Me.panel.Controls.Add(Me.chkFarm)
        Me.panel.Controls.Add(Me.chkLocation)
        Me.panel.Controls.Add(Me.chkGroup)
        Me.panel.Controls.Add(Me.cboReportType)
        Me.panel.Controls.Add(Me.lblReportType)
        Me.panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panel.Location = New System.Drawing.Point(5, 5)
        Me.panel.Name = "panel"
        Me.panel.Size = New System.Drawing.Size(581, 542)
        Me.panel.TabIndex = 15
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(322, 480)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(208, 40)
        Me.btnCancel.TabIndex = 33
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'grpWeightUnits
        '
        Me.grpWeightUnits.Controls.Add(Me.rad_lgWt)
        Me.grpWeightUnits.Controls.Add(Me.rad_smWT)
        Me.grpWeightUnits.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpWeightUnits.Location = New System.Drawing.Point(324, 272)
        Me.grpWeightUnits.Name = "grpWeightUnits"
        Me.grpWeightUnits.Size = New System.Drawing.Size(237, 64)
        Me.grpWeightUnits.TabIndex = 32
        Me.grpWeightUnits.TabStop = False
        Me.grpWeightUnits.Text = "Weight Units"
        '
        'rad_lgWt
        '
        Me.rad_lgWt.AutoSize = True
        Me.rad_lgWt.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rad_lgWt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rad_lgWt.Location = New System.Drawing.Point(136, 32)
        Me.rad_lgWt.Name = "rad_lgWt"
        Me.rad_lgWt.Size = New System.Drawing.Size(46, 20)
        Me.rad_lgWt.TabIndex = 1
        Me.rad_lgWt.Text = "MT"
        Me.rad_lgWt.UseVisualStyleBackColor = True
        '
        'rad_smWT
        '
        Me.rad_smWT.AutoSize = True
        Me.rad_smWT.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rad_smWT.Checked = True
        Me.rad_smWT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rad_smWT.Location = New System.Drawing.Point(48, 32)
        Me.rad_smWT.Name = "rad_smWT"
        Me.rad_smWT.Size = New System.Drawing.Size(41, 20)
        Me.rad_smWT.TabIndex = 0
        Me.rad_smWT.TabStop = True
        Me.rad_smWT.Text = "kg"
        Me.rad_smWT.UseVisualStyleBackColor = True
        '
        'grpFeedBasis
        '
        Me.grpFeedBasis.Controls.Add(Me.radAsFed)
        Me.grpFeedBasis.Controls.Add(Me.radDM)
        Me.grpFeedBasis.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpFeedBasis.Location = New System.Drawing.Point(127, 360)
        Me.grpFeedBasis.Name = "grpFeedBasis"
        Me.grpFeedBasis.Size = New System.Drawing.Size(326, 64)
        Me.grpFeedBasis.TabIndex = 31
        Me.grpFeedBasis.TabStop = False
        Me.grpFeedBasis.Text = "Feed Basis"
        '
        'radAsFed
        '
        Me.radAsFed.AutoSize = True
        Me.radAsFed.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.radAsFed.Checked = True
        Me.radAsFed.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radAsFed.Location = New System.Drawing.Point(184, 24)
        Me.radAsFed.Name = "radAsFed"
        Me.radAsFed.Size = New System.Drawing.Size(70, 20)
        Me.radAsFed.TabIndex = 1
        Me.radAsFed.TabStop = True
        Me.radAsFed.Text = "As-Fed"
        Me.radAsFed.UseVisualStyleBackColor = True
        '
        'radDM
        '
        Me.radDM.AutoSize = True
        Me.radDM.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.radDM.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radDM.Location = New System.Drawing.Point(46, 24)
        Me.radDM.Name = "radDM"
        Me.radDM.Size = New System.Drawing.Size(87, 20)
        Me.radDM.TabIndex = 0
        Me.radDM.Text = "Dry Matter"
        Me.radDM.UseVisualStyleBackColor = True
        '
        'grpTimeIncr
        '
        Me.grpTimeIncr.Controls.Add(Me.cboTimeIncr)
        Me.grpTimeIncr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpTimeIncr.Location = New System.Drawing.Point(20, 272)
        Me.grpTimeIncr.Name = "grpTimeIncr"
        Me.grpTimeIncr.Size = New System.Drawing.Size(272, 64)
        Me.grpTimeIncr.TabIndex = 30
        Me.grpTimeIncr.TabStop = False
        Me.grpTimeIncr.Text = "Time Increment"
        '
        'cboTimeIncr
        '
        Me.cboTimeIncr.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTimeIncr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTimeIncr.FormattingEnabled = True
        Me.cboTimeIncr.Items.AddRange(New Object() {"per Day", "per Cycle"})
        Me.cboTimeIncr.Location = New System.Drawing.Point(30, 24)
        Me.cboTimeIncr.Name = "cboTimeIncr"
        Me.cboTimeIncr.Size = New System.Drawing.Size(212, 24)
        Me.cboTimeIncr.TabIndex = 24
        '
        'btnCreateReport
        '
        Me.btnCreateReport.Location = New System.Drawing.Point(50, 480)
        Me.btnCreateReport.Name = "btnCreateReport"
        Me.btnCreateReport.Size = New System.Drawing.Size(208, 40)
        Me.btnCreateReport.TabIndex = 27
        Me.btnCreateReport.Text = "Create Report"
        Me.btnCreateReport.UseVisualStyleBackColor = True
        '
        'clbLocations
        '
        Me.clbLocations.CheckOnClick = True
        Me.clbLocations.Enabled = False
        Me.clbLocations.FormattingEnabled = True
        Me.clbLocations.Location = New System.Drawing.Point(240, 112)
        Me.clbLocations.Name = "clbLocations"
        Me.clbLocations.Size = New System.Drawing.Size(180, 139)
        Me.clbLocations.TabIndex = 21
        Me.clbLocations.ThreeDCheckBoxes = True
        '
        'clbGroups
        '
        Me.clbGroups.CheckOnClick = True
        Me.clbGroups.Enabled = False
        Me.clbGroups.FormattingEnabled = True
        Me.clbGroups.Location = New System.Drawing.Point(24, 112)
        Me.clbGroups.Name = "clbGroups"
        Me.clbGroups.Size = New System.Drawing.Size(180, 139)
        Me.clbGroups.TabIndex = 20
        Me.clbGroups.ThreeDCheckBoxes = True
        '
        'chkFarm
        '
        Me.chkFarm.AutoSize = True
        Me.chkFarm.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkFarm.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFarm.Location = New System.Drawing.Point(480, 80)
        Me.chkFarm.Name = "chkFarm"
        Me.chkFarm.Size = New System.Drawing.Size(63, 21)
        Me.chkFarm.TabIndex = 19
        Me.chkFarm.Text = "Farm"
        Me.chkFarm.UseVisualStyleBackColor = True
        '
        'chkLocation
        '
        Me.chkLocation.AutoSize = True
        Me.chkLocation.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLocation.Location = New System.Drawing.Point(286, 80)
        Me.chkLocation.Name = "chkLocation"
        Me.chkLocation.Size = New System.Drawing.Size(89, 21)
        Me.chkLocation.TabIndex = 18
        Me.chkLocation.Text = "Location"
        Me.chkLocation.UseVisualStyleBackColor = True
        '
        'chkGroup
        '
        Me.chkGroup.AutoSize = True
        Me.chkGroup.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGroup.Location = New System.Drawing.Point(78, 80)
        Me.chkGroup.Name = "chkGroup"
        Me.chkGroup.Size = New System.Drawing.Size(72, 21)
        Me.chkGroup.TabIndex = 17
        Me.chkGroup.Text = "Group"
        Me.chkGroup.UseVisualStyleBackColor = True
        '
        'cboReportType
        '
        Me.cboReportType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboReportType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboReportType.FormattingEnabled = True
        Me.cboReportType.Items.AddRange(New Object() {"Feed Requirements", "Excretion"})
        Me.cboReportType.Location = New System.Drawing.Point(75, 32)
        Me.cboReportType.Name = "cboReportType"
        Me.cboReportType.Size = New System.Drawing.Size(408, 24)
        Me.cboReportType.TabIndex = 16
        '
        'lblReportType
        '
        Me.lblReportType.AutoSize = True
        Me.lblReportType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReportType.Location = New System.Drawing.Point(232, 8)
        Me.lblReportType.Name = "lblReportType"
        Me.lblReportType.Size = New System.Drawing.Size(95, 16)
        Me.lblReportType.TabIndex = 15
        Me.lblReportType.Text = "Report Type"
        '
        'frmMultiGroupReport
        '
        Me.AcceptButton = Me.btnCreateReport
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(591, 552)
        Me.Controls.Add(Me.panel)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMultiGroupReport"
        Me.Padding = New System.Windows.Forms.Padding(5)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Multi-Group Report"
        Me.panel.ResumeLayout(False)
        Me.panel.PerformLayout()
        Me.grpWeightUnits.ResumeLayout(False)
        Me.grpWeightUnits.PerformLayout()
        Me.grpFeedBasis.ResumeLayout(False)
        Me.grpFeedBasis.PerformLayout()
        Me.grpTimeIncr.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panel As System.Windows.Forms.Panel
    Friend WithEvents btnCreateReport As System.Windows.Forms.Button
    Friend WithEvents clbLocations As System.Windows.Forms.CheckedListBox
    Friend WithEvents clbGroups As System.Windows.Forms.CheckedListBox
    Friend WithEvents chkFarm As System.Windows.Forms.CheckBox
    Friend WithEvents chkLocation As System.Windows.Forms.CheckBox
    Friend WithEvents chkGroup As System.Windows.Forms.CheckBox
    Friend WithEvents cboReportType As System.Windows.Forms.ComboBox
    Friend WithEvents lblReportType As System.Windows.Forms.Label
    Friend WithEvents grpTimeIncr As System.Windows.Forms.GroupBox
    Friend WithEvents cboTimeIncr As System.Windows.Forms.ComboBox
    Friend WithEvents grpFeedBasis As System.Windows.Forms.GroupBox
    Friend WithEvents radAsFed As System.Windows.Forms.RadioButton
    Friend WithEvents radDM As System.Windows.Forms.RadioButton
    Friend WithEvents grpWeightUnits As System.Windows.Forms.GroupBox
    Friend WithEvents rad_lgWt As System.Windows.Forms.RadioButton
    Friend WithEvents rad_smWT As System.Windows.Forms.RadioButton
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
