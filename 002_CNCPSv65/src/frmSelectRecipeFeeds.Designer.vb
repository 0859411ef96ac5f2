<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectRecipeFeeds
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents panBottom As System.Windows.Forms.Panel
    Friend WithEvents btnViewTransferFeeds As System.Windows.Forms.Button
    Friend WithEvents btnDone As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim TipAppearance1 As FarPoint.Win.Spread.TipAppearance = New FarPoint.Win.Spread.TipAppearance
        Me.panBottom = New System.Windows.Forms.Panel
        Me.btnSelectAll = New System.Windows.Forms.Button
        Me.btnViewTransferFeeds = New System.Windows.Forms.Button
        Me.btnDone = New System.Windows.Forms.Button
        Me.fpFeeds = New FarPoint.Win.Spread.FpSpread
        Me.fpFeeds_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.panBottom.SuspendLayout()
        CType(Me.fpFeeds, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpFeeds_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panBottom
        '
        Me.panBottom.BackColor = System.Drawing.Color.WhiteSmoke
        Me.panBottom.Controls.Add(Me.btnSelectAll)
        Me.panBottom.Controls.Add(Me.btnViewTransferFeeds)
        Me.panBottom.Controls.Add(Me.btnDone)
        Me.panBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panBottom.Location = New System.Drawing.Point(5, 404)
        Me.panBottom.Name = "panBottom"
        Me.panBottom.Size = New System.Drawing.Size(485, 56)
        Me.panBottom.TabIndex = 0
        '
        'btnSelectAll
        '
        Me.btnSelectAll.Location = New System.Drawing.Point(20, 13)
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.Size = New System.Drawing.Size(134, 31)
        Me.btnSelectAll.TabIndex = 2
        Me.btnSelectAll.Text = "Select All"
        Me.btnSelectAll.UseVisualStyleBackColor = True
        '
        'btnViewTransferFeeds
        '
        Me.btnViewTransferFeeds.Location = New System.Drawing.Point(330, 13)
        Me.btnViewTransferFeeds.Name = "btnViewTransferFeeds"
        Me.btnViewTransferFeeds.Size = New System.Drawing.Size(134, 31)
        Me.btnViewTransferFeeds.TabIndex = 1
        Me.btnViewTransferFeeds.Text = "View Transfer Feeds"
        Me.btnViewTransferFeeds.UseVisualStyleBackColor = True
        '
        'btnDone
        '
        Me.btnDone.Location = New System.Drawing.Point(175, 13)
        Me.btnDone.Name = "btnDone"
        Me.btnDone.Size = New System.Drawing.Size(134, 31)
        Me.btnDone.TabIndex = 0
        Me.btnDone.Text = "Done"
        Me.btnDone.UseVisualStyleBackColor = True
        '
        'fpFeeds
        '
        Me.fpFeeds.AccessibleDescription = ""
        Me.fpFeeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpFeeds.Location = New System.Drawing.Point(5, 5)
        Me.fpFeeds.Name = "fpFeeds"
        Me.fpFeeds.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpFeeds_Sheet1})
        Me.fpFeeds.Size = New System.Drawing.Size(485, 399)
        Me.fpFeeds.TabIndex = 1
        TipAppearance1.BackColor = System.Drawing.SystemColors.Info
        TipAppearance1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TipAppearance1.ForeColor = System.Drawing.SystemColors.InfoText
        Me.fpFeeds.TextTipAppearance = TipAppearance1
        '
        'fpFeeds_Sheet1
        '
        Me.fpFeeds_Sheet1.Reset()
        Me.fpFeeds_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.fpFeeds_Sheet1.AutoUpdateNotes = True
        Me.fpFeeds_Sheet1.GrayAreaBackColor = System.Drawing.Color.White
        Me.fpFeeds_Sheet1.SheetName = "Sheet1"
        Me.fpFeeds_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'frmSelectRecipeFeeds
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.ClientSize = New System.Drawing.Size(495, 465)
        Me.Controls.Add(Me.fpFeeds)
        Me.Controls.Add(Me.panBottom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmSelectRecipeFeeds"
        Me.Padding = New System.Windows.Forms.Padding(5)
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Select Recipe Feeds"
        Me.panBottom.ResumeLayout(False)
        CType(Me.fpFeeds, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpFeeds_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btnSelectAll As System.Windows.Forms.Button
    Friend WithEvents fpFeeds As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fpFeeds_Sheet1 As FarPoint.Win.Spread.SheetView


End Class
