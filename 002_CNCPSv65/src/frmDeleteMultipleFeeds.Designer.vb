<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDeleteMultipleFeeds
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents grpFarmFeeds As System.Windows.Forms.GroupBox
    Friend WithEvents chkFarmFeeds As System.Windows.Forms.CheckedListBox
    Friend WithEvents btnDeleteFeeds As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.grpFarmFeeds = New System.Windows.Forms.GroupBox
        Me.chkFarmFeeds = New System.Windows.Forms.CheckedListBox
        Me.btnDeleteFeeds = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.grpFarmFeeds.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpFarmFeeds
        '
        Me.grpFarmFeeds.Controls.Add(Me.chkFarmFeeds)
        Me.grpFarmFeeds.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpFarmFeeds.Location = New System.Drawing.Point(15, 16)
        Me.grpFarmFeeds.Name = "grpFarmFeeds"
        Me.grpFarmFeeds.Padding = New System.Windows.Forms.Padding(5)
        Me.grpFarmFeeds.Size = New System.Drawing.Size(424, 392)
        Me.grpFarmFeeds.TabIndex = 1
        Me.grpFarmFeeds.TabStop = False
        Me.grpFarmFeeds.Text = "Farm Feeds"
        '
        'chkFarmFeeds
        '
        Me.chkFarmFeeds.CheckOnClick = True
        Me.chkFarmFeeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkFarmFeeds.FormattingEnabled = True
        Me.chkFarmFeeds.Location = New System.Drawing.Point(5, 20)
        Me.chkFarmFeeds.Name = "chkFarmFeeds"
        Me.chkFarmFeeds.Size = New System.Drawing.Size(414, 361)
        Me.chkFarmFeeds.TabIndex = 0
        '
        'btnDeleteFeeds
        '
        Me.btnDeleteFeeds.Location = New System.Drawing.Point(54, 424)
        Me.btnDeleteFeeds.Name = "btnDeleteFeeds"
        Me.btnDeleteFeeds.Size = New System.Drawing.Size(144, 32)
        Me.btnDeleteFeeds.TabIndex = 2
        Me.btnDeleteFeeds.Text = "Delete Feeds"
        Me.btnDeleteFeeds.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(257, 424)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(144, 32)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmDeleteMultipleFeeds
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(454, 470)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnDeleteFeeds)
        Me.Controls.Add(Me.grpFarmFeeds)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDeleteMultipleFeeds"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Delete Multiple Feeds"
        Me.grpFarmFeeds.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region
End Class
