<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdvancedDefaults
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents fpAdvDefaults As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fpAdvDefaults_Sheet1 As FarPoint.Win.Spread.SheetView

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim TipAppearance1 As FarPoint.Win.Spread.TipAppearance = New FarPoint.Win.Spread.TipAppearance
        Me.fpAdvDefaults = New FarPoint.Win.Spread.FpSpread
        Me.fpAdvDefaults_Sheet1 = New FarPoint.Win.Spread.SheetView
        CType(Me.fpAdvDefaults, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpAdvDefaults_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fpAdvDefaults
        '
        Me.fpAdvDefaults.About = "2.5.2005.2005"
        Me.fpAdvDefaults.AccessibleDescription = ""
        Me.fpAdvDefaults.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpAdvDefaults.EditModePermanent = True
        Me.fpAdvDefaults.EditModeReplace = True
        Me.fpAdvDefaults.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.fpAdvDefaults.Location = New System.Drawing.Point(0, 0)
        Me.fpAdvDefaults.Name = "fpAdvDefaults"
        Me.fpAdvDefaults.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpAdvDefaults_Sheet1})
        Me.fpAdvDefaults.Size = New System.Drawing.Size(392, 416)
        Me.fpAdvDefaults.TabIndex = 0
        Me.fpAdvDefaults.TabStripRatio = 1
        TipAppearance1.BackColor = System.Drawing.SystemColors.Info
        TipAppearance1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TipAppearance1.ForeColor = System.Drawing.SystemColors.InfoText
        Me.fpAdvDefaults.TextTipAppearance = TipAppearance1
        '
        'fpAdvDefaults_Sheet1
        '
        Me.fpAdvDefaults_Sheet1.Reset()
        Me.fpAdvDefaults_Sheet1.SheetName = "Sheet1"
        Me.fpAdvDefaults_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.fpAdvDefaults_Sheet1.AutoUpdateNotes = True
        Me.fpAdvDefaults_Sheet1.GrayAreaBackColor = System.Drawing.Color.WhiteSmoke
        Me.fpAdvDefaults_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.fpAdvDefaults_Sheet1.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fpAdvDefaults_Sheet1.RowHeader.DefaultStyle.Locked = False
        Me.fpAdvDefaults_Sheet1.RowHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.fpAdvDefaults_Sheet1.SheetCornerStyle.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fpAdvDefaults_Sheet1.SheetCornerStyle.Locked = False
        Me.fpAdvDefaults_Sheet1.SheetCornerStyle.Parent = "HeaderDefault"
        Me.fpAdvDefaults_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'frmAdvancedDefaults
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(392, 416)
        Me.Controls.Add(Me.fpAdvDefaults)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAdvancedDefaults"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Advanced Defaults"
        CType(Me.fpAdvDefaults, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpAdvDefaults_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
