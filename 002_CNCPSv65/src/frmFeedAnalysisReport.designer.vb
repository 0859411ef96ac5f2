<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFeedAnalysisReport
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
        Me.chkIDs = New System.Windows.Forms.CheckBox
        Me.chkMV_Bio = New System.Windows.Forms.CheckBox
        Me.chkRates = New System.Windows.Forms.CheckBox
        Me.chkFAs = New System.Windows.Forms.CheckBox
        Me.chkAA = New System.Windows.Forms.CheckBox
        Me.chkAdditives = New System.Windows.Forms.CheckBox
        Me.chkMV = New System.Windows.Forms.CheckBox
        Me.chkBA = New System.Windows.Forms.CheckBox
        Me.chkGI = New System.Windows.Forms.CheckBox
        Me.lblSelectGroups = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnCreateReport = New System.Windows.Forms.Button
        Me.Panel.SuspendLayout()
        Me.grpGroups.SuspendLayout()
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
        Me.Panel.Size = New System.Drawing.Size(666, 239)
        Me.Panel.TabIndex = 7
        '
        'grpGroups
        '
        Me.grpGroups.Controls.Add(Me.chkIDs)
        Me.grpGroups.Controls.Add(Me.chkMV_Bio)
        Me.grpGroups.Controls.Add(Me.chkRates)
        Me.grpGroups.Controls.Add(Me.chkFAs)
        Me.grpGroups.Controls.Add(Me.chkAA)
        Me.grpGroups.Controls.Add(Me.chkAdditives)
        Me.grpGroups.Controls.Add(Me.chkMV)
        Me.grpGroups.Controls.Add(Me.chkBA)
        Me.grpGroups.Controls.Add(Me.chkGI)
        Me.grpGroups.Location = New System.Drawing.Point(21, 37)
        Me.grpGroups.Name = "grpGroups"
        Me.grpGroups.Size = New System.Drawing.Size(487, 187)
        Me.grpGroups.TabIndex = 11
        Me.grpGroups.TabStop = False
        '
        'chkIDs
        '
        Me.chkIDs.AutoSize = True
        Me.chkIDs.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIDs.Location = New System.Drawing.Point(316, 135)
        Me.chkIDs.Name = "chkIDs"
        Me.chkIDs.Size = New System.Drawing.Size(162, 20)
        Me.chkIDs.TabIndex = 8
        Me.chkIDs.Text = "Intestinal Digestibilities"
        Me.chkIDs.UseVisualStyleBackColor = True
        '
        'chkMV_Bio
        '
        Me.chkMV_Bio.AutoSize = True
        Me.chkMV_Bio.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMV_Bio.Location = New System.Drawing.Point(316, 83)
        Me.chkMV_Bio.Name = "chkMV_Bio"
        Me.chkMV_Bio.Size = New System.Drawing.Size(165, 20)
        Me.chkMV_Bio.TabIndex = 7
        Me.chkMV_Bio.Text = "Min/Vit Bioavailabilities"
        Me.chkMV_Bio.UseVisualStyleBackColor = True
        '
        'chkRates
        '
        Me.chkRates.AutoSize = True
        Me.chkRates.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRates.Location = New System.Drawing.Point(316, 31)
        Me.chkRates.Name = "chkRates"
        Me.chkRates.Size = New System.Drawing.Size(63, 20)
        Me.chkRates.TabIndex = 6
        Me.chkRates.Text = "Rates"
        Me.chkRates.UseVisualStyleBackColor = True
        '
        'chkFAs
        '
        Me.chkFAs.AutoSize = True
        Me.chkFAs.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFAs.Location = New System.Drawing.Point(180, 135)
        Me.chkFAs.Name = "chkFAs"
        Me.chkFAs.Size = New System.Drawing.Size(93, 20)
        Me.chkFAs.TabIndex = 5
        Me.chkFAs.Text = "Fatty Acids"
        Me.chkFAs.UseVisualStyleBackColor = True
        '
        'chkAA
        '
        Me.chkAA.AutoSize = True
        Me.chkAA.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAA.Location = New System.Drawing.Point(180, 83)
        Me.chkAA.Name = "chkAA"
        Me.chkAA.Size = New System.Drawing.Size(102, 20)
        Me.chkAA.TabIndex = 4
        Me.chkAA.Text = "Amino Acids"
        Me.chkAA.UseVisualStyleBackColor = True
        '
        'chkAdditives
        '
        Me.chkAdditives.AutoSize = True
        Me.chkAdditives.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAdditives.Location = New System.Drawing.Point(180, 31)
        Me.chkAdditives.Name = "chkAdditives"
        Me.chkAdditives.Size = New System.Drawing.Size(83, 20)
        Me.chkAdditives.TabIndex = 3
        Me.chkAdditives.Text = "Additives"
        Me.chkAdditives.UseVisualStyleBackColor = True
        '
        'chkMV
        '
        Me.chkMV.AutoSize = True
        Me.chkMV.Checked = True
        Me.chkMV.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMV.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMV.Location = New System.Drawing.Point(15, 135)
        Me.chkMV.Name = "chkMV"
        Me.chkMV.Size = New System.Drawing.Size(144, 20)
        Me.chkMV.TabIndex = 2
        Me.chkMV.Text = "Minerals && Vitamins"
        Me.chkMV.UseVisualStyleBackColor = True
        '
        'chkBA
        '
        Me.chkBA.AutoSize = True
        Me.chkBA.Checked = True
        Me.chkBA.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBA.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBA.Location = New System.Drawing.Point(15, 83)
        Me.chkBA.Name = "chkBA"
        Me.chkBA.Size = New System.Drawing.Size(115, 20)
        Me.chkBA.TabIndex = 1
        Me.chkBA.Text = "Basic Analysis"
        Me.chkBA.UseVisualStyleBackColor = True
        '
        'chkGI
        '
        Me.chkGI.AutoSize = True
        Me.chkGI.Checked = True
        Me.chkGI.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkGI.Enabled = False
        Me.chkGI.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGI.Location = New System.Drawing.Point(15, 31)
        Me.chkGI.Name = "chkGI"
        Me.chkGI.Size = New System.Drawing.Size(99, 20)
        Me.chkGI.TabIndex = 0
        Me.chkGI.Text = "General Info"
        Me.chkGI.UseVisualStyleBackColor = True
        '
        'lblSelectGroups
        '
        Me.lblSelectGroups.AutoSize = True
        Me.lblSelectGroups.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelectGroups.Location = New System.Drawing.Point(151, 14)
        Me.lblSelectGroups.Name = "lblSelectGroups"
        Me.lblSelectGroups.Size = New System.Drawing.Size(226, 20)
        Me.lblSelectGroups.TabIndex = 10
        Me.lblSelectGroups.Text = "Select Report Components"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(524, 131)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(128, 33)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnCreateReport
        '
        Me.btnCreateReport.Location = New System.Drawing.Point(524, 68)
        Me.btnCreateReport.Name = "btnCreateReport"
        Me.btnCreateReport.Size = New System.Drawing.Size(128, 33)
        Me.btnCreateReport.TabIndex = 7
        Me.btnCreateReport.Text = "Create Report"
        Me.btnCreateReport.UseVisualStyleBackColor = True
        '
        'frmFeedAnalysisReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.ClientSize = New System.Drawing.Size(676, 249)
        Me.Controls.Add(Me.Panel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmFeedAnalysisReport"
        Me.Padding = New System.Windows.Forms.Padding(5)
        Me.ShowInTaskbar = False
        Me.Text = "  Feed Analysis Report"
        Me.Panel.ResumeLayout(False)
        Me.Panel.PerformLayout()
        Me.grpGroups.ResumeLayout(False)
        Me.grpGroups.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnCreateReport As System.Windows.Forms.Button
    Friend WithEvents lblSelectGroups As System.Windows.Forms.Label
    Friend WithEvents grpGroups As System.Windows.Forms.GroupBox
    Friend WithEvents chkGI As System.Windows.Forms.CheckBox
    Friend WithEvents chkBA As System.Windows.Forms.CheckBox
    Friend WithEvents chkMV As System.Windows.Forms.CheckBox
    Friend WithEvents chkAdditives As System.Windows.Forms.CheckBox
    Friend WithEvents chkAA As System.Windows.Forms.CheckBox
    Friend WithEvents chkFAs As System.Windows.Forms.CheckBox
    Friend WithEvents chkRates As System.Windows.Forms.CheckBox
    Friend WithEvents chkMV_Bio As System.Windows.Forms.CheckBox
    Friend WithEvents chkIDs As System.Windows.Forms.CheckBox
End Class
