<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFarm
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
        Me.fpFarm = New FarPoint.Win.Spread.FpSpread()
        Me.fpFarm_Sheet1 = New FarPoint.Win.Spread.SheetView()
        CType(Me.fpFarm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpFarm_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fpFarm
        '
        Me.fpFarm.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fpFarm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpFarm.EditModePermanent = True
        Me.fpFarm.EditModeReplace = True
        Me.fpFarm.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.fpFarm.Location = New System.Drawing.Point(5, 5)
        Me.fpFarm.Margin = New System.Windows.Forms.Padding(0)
        Me.fpFarm.Name = "fpFarm"
        Me.fpFarm.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpFarm_Sheet1})
        Me.fpFarm.Size = New System.Drawing.Size(423, 445)
        Me.fpFarm.TabIndex = 0
        TipAppearance1.BackColor = System.Drawing.SystemColors.Info
        TipAppearance1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TipAppearance1.ForeColor = System.Drawing.SystemColors.InfoText
        Me.fpFarm.TextTipAppearance = TipAppearance1
        Me.fpFarm.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.fpFarm.VisualStyles = FarPoint.Win.VisualStyles.[On]
        '
        'fpFarm_Sheet1
        '
        Me.fpFarm_Sheet1.Reset()
        Me.fpFarm_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.fpFarm_Sheet1.ActiveSkin = New FarPoint.Win.Spread.SheetSkin("dotCattleSkin", System.Drawing.Color.White, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.LightGray, FarPoint.Win.Spread.GridLines.Both, System.Drawing.Color.WhiteSmoke, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.Empty, False, False, False, True, True)
        Me.fpFarm_Sheet1.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fpFarm_Sheet1.ColumnHeader.DefaultStyle.Locked = False
        Me.fpFarm_Sheet1.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        CType(Me.fpFarm_Sheet1.RowHeader.Columns.Default, FarPoint.Win.Spread.Column).Resizable = False
        Me.fpFarm_Sheet1.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fpFarm_Sheet1.RowHeader.DefaultStyle.Locked = False
        Me.fpFarm_Sheet1.RowHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.fpFarm_Sheet1.SheetCornerStyle.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fpFarm_Sheet1.SheetCornerStyle.Locked = False
        Me.fpFarm_Sheet1.SheetCornerStyle.Parent = "HeaderDefault"
        Me.fpFarm_Sheet1.SheetName = "Sheet1"
        Me.fpFarm_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'frmFarm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.ClientSize = New System.Drawing.Size(433, 455)
        Me.Controls.Add(Me.fpFarm)
        Me.MaximizeBox = False
        Me.Name = "frmFarm"
        Me.Padding = New System.Windows.Forms.Padding(5)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.Text = "Farm Inputs"
        CType(Me.fpFarm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpFarm_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents FpSpread1 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fpFarm_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents fpSpread As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fps As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fpFarm As FarPoint.Win.Spread.FpSpread
End Class
