<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmResetLicense
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmResetLicense))
        Me.tlpResetLicense = New System.Windows.Forms.TableLayoutPanel
        Me.lblResetCode = New System.Windows.Forms.Label
        Me.lblIntroMessage = New System.Windows.Forms.Label
        Me.lblResetRequestCode = New System.Windows.Forms.Label
        Me.txtResetCode = New System.Windows.Forms.TextBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnPasteResetCode = New System.Windows.Forms.Button
        Me.tlpResetLicense.SuspendLayout()
        Me.SuspendLayout()
        '
        'tlpResetLicense
        '
        Me.tlpResetLicense.ColumnCount = 6
        Me.tlpResetLicense.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpResetLicense.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpResetLicense.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpResetLicense.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpResetLicense.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpResetLicense.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpResetLicense.Controls.Add(Me.lblResetCode, 0, 4)
        Me.tlpResetLicense.Controls.Add(Me.lblIntroMessage, 0, 0)
        Me.tlpResetLicense.Controls.Add(Me.lblResetRequestCode, 0, 2)
        Me.tlpResetLicense.Controls.Add(Me.txtResetCode, 0, 5)
        Me.tlpResetLicense.Controls.Add(Me.btnOK, 0, 7)
        Me.tlpResetLicense.Controls.Add(Me.btnCancel, 3, 7)
        Me.tlpResetLicense.Controls.Add(Me.btnPasteResetCode, 4, 4)
        Me.tlpResetLicense.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpResetLicense.Location = New System.Drawing.Point(0, 0)
        Me.tlpResetLicense.Name = "tlpResetLicense"
        Me.tlpResetLicense.RowCount = 9
        Me.tlpResetLicense.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.tlpResetLicense.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
        Me.tlpResetLicense.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.tlpResetLicense.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpResetLicense.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpResetLicense.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpResetLicense.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpResetLicense.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.tlpResetLicense.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpResetLicense.Size = New System.Drawing.Size(697, 437)
        Me.tlpResetLicense.TabIndex = 0
        '
        'lblResetCode
        '
        Me.lblResetCode.AutoSize = True
        Me.tlpResetLicense.SetColumnSpan(Me.lblResetCode, 4)
        Me.lblResetCode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblResetCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResetCode.Location = New System.Drawing.Point(10, 270)
        Me.lblResetCode.Margin = New System.Windows.Forms.Padding(10, 15, 10, 5)
        Me.lblResetCode.Name = "lblResetCode"
        Me.lblResetCode.Size = New System.Drawing.Size(444, 20)
        Me.lblResetCode.TabIndex = 2
        Me.lblResetCode.Text = "Reset Code"
        Me.lblResetCode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblIntroMessage
        '
        Me.lblIntroMessage.AutoSize = True
        Me.tlpResetLicense.SetColumnSpan(Me.lblIntroMessage, 6)
        Me.lblIntroMessage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblIntroMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIntroMessage.Location = New System.Drawing.Point(5, 5)
        Me.lblIntroMessage.Margin = New System.Windows.Forms.Padding(5)
        Me.lblIntroMessage.Name = "lblIntroMessage"
        Me.lblIntroMessage.Size = New System.Drawing.Size(687, 140)
        Me.lblIntroMessage.TabIndex = 0
        Me.lblIntroMessage.Text = resources.GetString("lblIntroMessage.Text")
        '
        'lblResetRequestCode
        '
        Me.lblResetRequestCode.AutoSize = True
        Me.tlpResetLicense.SetColumnSpan(Me.lblResetRequestCode, 6)
        Me.lblResetRequestCode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblResetRequestCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResetRequestCode.Location = New System.Drawing.Point(5, 170)
        Me.lblResetRequestCode.Margin = New System.Windows.Forms.Padding(5)
        Me.lblResetRequestCode.Name = "lblResetRequestCode"
        Me.lblResetRequestCode.Size = New System.Drawing.Size(687, 50)
        Me.lblResetRequestCode.TabIndex = 1
        Me.lblResetRequestCode.Text = "Reset Request Code:  12345"
        Me.lblResetRequestCode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtResetCode
        '
        Me.tlpResetLicense.SetColumnSpan(Me.txtResetCode, 4)
        Me.txtResetCode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtResetCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtResetCode.Location = New System.Drawing.Point(10, 300)
        Me.txtResetCode.Margin = New System.Windows.Forms.Padding(10, 5, 10, 10)
        Me.txtResetCode.Name = "txtResetCode"
        Me.txtResetCode.Size = New System.Drawing.Size(444, 27)
        Me.txtResetCode.TabIndex = 3
        Me.txtResetCode.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnOK
        '
        Me.tlpResetLicense.SetColumnSpan(Me.btnOK, 3)
        Me.btnOK.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Location = New System.Drawing.Point(40, 375)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(40, 10, 40, 10)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(268, 40)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.tlpResetLicense.SetColumnSpan(Me.btnCancel, 3)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(388, 375)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(40, 10, 40, 10)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(269, 40)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnPasteResetCode
        '
        Me.tlpResetLicense.SetColumnSpan(Me.btnPasteResetCode, 2)
        Me.btnPasteResetCode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnPasteResetCode.Location = New System.Drawing.Point(484, 280)
        Me.btnPasteResetCode.Margin = New System.Windows.Forms.Padding(20, 25, 20, 10)
        Me.btnPasteResetCode.Name = "btnPasteResetCode"
        Me.tlpResetLicense.SetRowSpan(Me.btnPasteResetCode, 2)
        Me.btnPasteResetCode.Size = New System.Drawing.Size(193, 45)
        Me.btnPasteResetCode.TabIndex = 6
        Me.btnPasteResetCode.Text = "Paste Reset Code from Clipboard"
        Me.btnPasteResetCode.UseVisualStyleBackColor = True
        '
        'frmResetLicense
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(697, 437)
        Me.Controls.Add(Me.tlpResetLicense)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmResetLicense"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Reset CNCPS License"
        Me.tlpResetLicense.ResumeLayout(False)
        Me.tlpResetLicense.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tlpResetLicense As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblResetCode As System.Windows.Forms.Label
    Friend WithEvents lblIntroMessage As System.Windows.Forms.Label
    Friend WithEvents lblResetRequestCode As System.Windows.Forms.Label
    Friend WithEvents txtResetCode As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnPasteResetCode As System.Windows.Forms.Button
End Class
