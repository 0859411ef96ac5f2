<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Class frmReorderFarmFeeds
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
        Dim TipAppearance1 As FarPoint.Win.Spread.TipAppearance = New FarPoint.Win.Spread.TipAppearance()
        Me.panReorderFeeds = New System.Windows.Forms.Panel()
        Me.fpFeeds = New FarPoint.Win.Spread.FpSpread()
        Me.fpFeeds_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.panBottom = New System.Windows.Forms.Panel()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.panReorderFeeds.SuspendLayout()
        CType(Me.fpFeeds, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpFeeds_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'panReorderFeeds
        '
        Me.panReorderFeeds.BackColor = System.Drawing.Color.WhiteSmoke
        Me.panReorderFeeds.Controls.Add(Me.fpFeeds)
        Me.panReorderFeeds.Controls.Add(Me.panBottom)
        Me.panReorderFeeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panReorderFeeds.Location = New System.Drawing.Point(5, 5)
        Me.panReorderFeeds.Name = "panReorderFeeds"
        Me.panReorderFeeds.Size = New System.Drawing.Size(430, 454)
        Me.panReorderFeeds.TabIndex = 0
        '
        'fpFeeds
        '
        Me.fpFeeds.About = "2.5.2005.2005"
        Me.fpFeeds.AccessibleDescription = "fpFeeds"
        Me.fpFeeds.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fpFeeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpFeeds.EditModePermanent = True
        Me.fpFeeds.EditModeReplace = True
        Me.fpFeeds.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.fpFeeds.Location = New System.Drawing.Point(0, 0)
        Me.fpFeeds.Name = "fpFeeds"
        Me.fpFeeds.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpFeeds_Sheet1})
        Me.fpFeeds.Size = New System.Drawing.Size(430, 402)
        Me.fpFeeds.TabIndex = 1
        TipAppearance1.BackColor = System.Drawing.SystemColors.Info
        TipAppearance1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TipAppearance1.ForeColor = System.Drawing.SystemColors.InfoText
        Me.fpFeeds.TextTipAppearance = TipAppearance1
        Me.fpFeeds.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
        '
        'fpFeeds_Sheet1
        '
        Me.fpFeeds_Sheet1.Reset()
        Me.fpFeeds_Sheet1.SheetName = "Sheet1"
        '
        'Formulas and custom names must be loaded with R1C1 reference style
        Me.fpFeeds_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.fpFeeds_Sheet1.ColumnCount = 2
        Me.fpFeeds_Sheet1.AutoUpdateNotes = True
        Me.fpFeeds_Sheet1.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fpFeeds_Sheet1.ColumnHeader.DefaultStyle.Locked = False
        Me.fpFeeds_Sheet1.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.fpFeeds_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.fpFeeds_Sheet1.Columns.Get(0).Width = 330.0!
        Me.fpFeeds_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.fpFeeds_Sheet1.GrayAreaBackColor = System.Drawing.Color.White
        Me.fpFeeds_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.fpFeeds_Sheet1.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fpFeeds_Sheet1.RowHeader.DefaultStyle.Locked = False
        Me.fpFeeds_Sheet1.RowHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.fpFeeds_Sheet1.RowHeader.Visible = False
        Me.fpFeeds_Sheet1.SheetCornerStyle.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fpFeeds_Sheet1.SheetCornerStyle.Locked = False
        Me.fpFeeds_Sheet1.SheetCornerStyle.Parent = "HeaderDefault"
        Me.fpFeeds_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'panBottom
        '
        Me.panBottom.Controls.Add(Me.btnCancel)
        Me.panBottom.Controls.Add(Me.btnOK)
        Me.panBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panBottom.Location = New System.Drawing.Point(0, 402)
        Me.panBottom.Name = "panBottom"
        Me.panBottom.Size = New System.Drawing.Size(430, 52)
        Me.panBottom.TabIndex = 0
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(233, 12)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(165, 29)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(29, 12)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(165, 29)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "Set Feeds Order"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'frmReorderFarmFeeds
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.ClientSize = New System.Drawing.Size(440, 464)
        Me.Controls.Add(Me.panReorderFeeds)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(450, 200)
        Me.Name = "frmReorderFarmFeeds"
        Me.Padding = New System.Windows.Forms.Padding(5)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Reorder Farm Feeds"
        Me.panReorderFeeds.ResumeLayout(False)
        CType(Me.fpFeeds, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpFeeds_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panBottom.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panReorderFeeds As System.Windows.Forms.Panel
    Friend WithEvents panBottom As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents fpFeeds As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fpFeeds_Sheet1 As FarPoint.Win.Spread.SheetView
End Class
