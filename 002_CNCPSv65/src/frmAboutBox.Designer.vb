<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAboutBox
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAboutBox))
        Me.btnDone = New System.Windows.Forms.Button
        Me.btnLicenseDetails = New System.Windows.Forms.Button
        Me.btnViewDisclaimer = New System.Windows.Forms.Button
        Me.lblVersion = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'btnDone
        '
        Me.btnDone.Location = New System.Drawing.Point(788, 714)
        Me.btnDone.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnDone.Name = "btnDone"
        Me.btnDone.Size = New System.Drawing.Size(180, 38)
        Me.btnDone.TabIndex = 6
        Me.btnDone.Text = "Done"
        Me.btnDone.UseVisualStyleBackColor = True
        '
        'btnLicenseDetails
        '
        Me.btnLicenseDetails.Location = New System.Drawing.Point(35, 641)
        Me.btnLicenseDetails.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnLicenseDetails.Name = "btnLicenseDetails"
        Me.btnLicenseDetails.Size = New System.Drawing.Size(181, 38)
        Me.btnLicenseDetails.TabIndex = 8
        Me.btnLicenseDetails.Text = "View License Details"
        Me.btnLicenseDetails.UseVisualStyleBackColor = True
        '
        'btnViewDisclaimer
        '
        Me.btnViewDisclaimer.Location = New System.Drawing.Point(35, 708)
        Me.btnViewDisclaimer.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnViewDisclaimer.Name = "btnViewDisclaimer"
        Me.btnViewDisclaimer.Size = New System.Drawing.Size(181, 38)
        Me.btnViewDisclaimer.TabIndex = 10
        Me.btnViewDisclaimer.Text = "View Disclaimer"
        Me.btnViewDisclaimer.UseVisualStyleBackColor = True
        '
        'lblVersion
        '
        Me.lblVersion.BackColor = System.Drawing.Color.Transparent
        Me.lblVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersion.ForeColor = System.Drawing.Color.White
        Me.lblVersion.Location = New System.Drawing.Point(330, 708)
        Me.lblVersion.Margin = New System.Windows.Forms.Padding(0)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(348, 25)
        Me.lblVersion.TabIndex = 9
        Me.lblVersion.Text = "Version"
        Me.lblVersion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmAboutBox
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1008, 761)
        Me.Controls.Add(Me.btnViewDisclaimer)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.btnLicenseDetails)
        Me.Controls.Add(Me.btnDone)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAboutBox"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "About CNCPS v. 6.5"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnDone As System.Windows.Forms.Button
    Friend WithEvents btnLicenseDetails As System.Windows.Forms.Button
    Friend WithEvents btnViewDisclaimer As System.Windows.Forms.Button
    Friend WithEvents lblVersion As System.Windows.Forms.Label

End Class
