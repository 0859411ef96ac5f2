<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportFeedAnalyses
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
        Dim TipAppearance1 As FarPoint.Win.Spread.TipAppearance = New FarPoint.Win.Spread.TipAppearance
        Me.Panel = New System.Windows.Forms.Panel
        Me.btnExit = New System.Windows.Forms.Button
        Me.btnTransferAnalysis = New System.Windows.Forms.Button
        Me.lblFarmFeed = New System.Windows.Forms.Label
        Me.cboFarmFeed = New System.Windows.Forms.ComboBox
        Me.fpFeedData = New FarPoint.Win.Spread.FpSpread
        Me.fpFeedData_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.lblLabFeed = New System.Windows.Forms.Label
        Me.cboLabFeed = New System.Windows.Forms.ComboBox
        Me.lblLabSampleInfo = New System.Windows.Forms.Label
        Me.Panel.SuspendLayout()
        CType(Me.fpFeedData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpFeedData_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel
        '
        Me.Panel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel.Controls.Add(Me.lblLabSampleInfo)
        Me.Panel.Controls.Add(Me.btnExit)
        Me.Panel.Controls.Add(Me.btnTransferAnalysis)
        Me.Panel.Controls.Add(Me.lblFarmFeed)
        Me.Panel.Controls.Add(Me.cboFarmFeed)
        Me.Panel.Controls.Add(Me.fpFeedData)
        Me.Panel.Controls.Add(Me.lblLabFeed)
        Me.Panel.Controls.Add(Me.cboLabFeed)
        Me.Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel.Location = New System.Drawing.Point(5, 5)
        Me.Panel.Name = "Panel"
        Me.Panel.Size = New System.Drawing.Size(782, 510)
        Me.Panel.TabIndex = 0
        '
        'btnExit
        '
        Me.btnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExit.Location = New System.Drawing.Point(648, 464)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(120, 32)
        Me.btnExit.TabIndex = 9
        Me.btnExit.Text = "Exit"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'btnTransferAnalysis
        '
        Me.btnTransferAnalysis.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTransferAnalysis.Location = New System.Drawing.Point(104, 464)
        Me.btnTransferAnalysis.Name = "btnTransferAnalysis"
        Me.btnTransferAnalysis.Size = New System.Drawing.Size(320, 32)
        Me.btnTransferAnalysis.TabIndex = 8
        Me.btnTransferAnalysis.Text = "Transfer Lab Analysis Values"
        Me.btnTransferAnalysis.UseVisualStyleBackColor = True
        '
        'lblFarmFeed
        '
        Me.lblFarmFeed.AutoSize = True
        Me.lblFarmFeed.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFarmFeed.Location = New System.Drawing.Point(531, 8)
        Me.lblFarmFeed.Name = "lblFarmFeed"
        Me.lblFarmFeed.Size = New System.Drawing.Size(83, 16)
        Me.lblFarmFeed.TabIndex = 4
        Me.lblFarmFeed.Text = "Farm Feed"
        '
        'cboFarmFeed
        '
        Me.cboFarmFeed.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFarmFeed.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboFarmFeed.FormattingEnabled = True
        Me.cboFarmFeed.Location = New System.Drawing.Point(403, 32)
        Me.cboFarmFeed.Name = "cboFarmFeed"
        Me.cboFarmFeed.Size = New System.Drawing.Size(360, 24)
        Me.cboFarmFeed.TabIndex = 3
        '
        'fpFeedData
        '
        Me.fpFeedData.About = "2.5.2005.2005"
        Me.fpFeedData.AccessibleDescription = "fpFeedData"
        Me.fpFeedData.AllowUserFormulas = True
        Me.fpFeedData.BackColor = System.Drawing.SystemColors.Control
        Me.fpFeedData.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.fpFeedData.Location = New System.Drawing.Point(10, 88)
        Me.fpFeedData.Name = "fpFeedData"
        Me.fpFeedData.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpFeedData_Sheet1})
        Me.fpFeedData.Size = New System.Drawing.Size(502, 360)
        Me.fpFeedData.TabIndex = 2
        Me.fpFeedData.TabStripPolicy = FarPoint.Win.Spread.TabStripPolicy.Always
        TipAppearance1.BackColor = System.Drawing.SystemColors.Info
        TipAppearance1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TipAppearance1.ForeColor = System.Drawing.SystemColors.InfoText
        Me.fpFeedData.TextTipAppearance = TipAppearance1
        Me.fpFeedData.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'fpFeedData_Sheet1
        '
        Me.fpFeedData_Sheet1.Reset()
        Me.fpFeedData_Sheet1.SheetName = "Sheet1"
        Me.fpFeedData_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        '
        'fpFeedData_Sheet1
        '
        Me.fpFeedData_Sheet1.ColumnCount = 3
        Me.fpFeedData_Sheet1.AutoUpdateNotes = True
        Me.fpFeedData_Sheet1.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fpFeedData_Sheet1.ColumnHeader.DefaultStyle.Locked = False
        Me.fpFeedData_Sheet1.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.fpFeedData_Sheet1.GrayAreaBackColor = System.Drawing.Color.White
        Me.fpFeedData_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.fpFeedData_Sheet1.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fpFeedData_Sheet1.RowHeader.DefaultStyle.Locked = False
        Me.fpFeedData_Sheet1.RowHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.fpFeedData_Sheet1.SheetCornerStyle.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fpFeedData_Sheet1.SheetCornerStyle.Locked = False
        Me.fpFeedData_Sheet1.SheetCornerStyle.Parent = "HeaderDefault"
        Me.fpFeedData_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'lblLabFeed
        '
        Me.lblLabFeed.AutoSize = True
        Me.lblLabFeed.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabFeed.Location = New System.Drawing.Point(168, 8)
        Me.lblLabFeed.Name = "lblLabFeed"
        Me.lblLabFeed.Size = New System.Drawing.Size(137, 16)
        Me.lblLabFeed.TabIndex = 1
        Me.lblLabFeed.Text = "Lab Feed Analysis"
        '
        'cboLabFeed
        '
        Me.cboLabFeed.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLabFeed.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboLabFeed.FormattingEnabled = True
        Me.cboLabFeed.Location = New System.Drawing.Point(19, 32)
        Me.cboLabFeed.Name = "cboLabFeed"
        Me.cboLabFeed.Size = New System.Drawing.Size(360, 24)
        Me.cboLabFeed.TabIndex = 0
        '
        'lblLabSampleInfo
        '
        Me.lblLabSampleInfo.AutoSize = True
        Me.lblLabSampleInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabSampleInfo.Location = New System.Drawing.Point(528, 88)
        Me.lblLabSampleInfo.Name = "lblLabSampleInfo"
        Me.lblLabSampleInfo.Size = New System.Drawing.Size(54, 13)
        Me.lblLabSampleInfo.TabIndex = 10
        Me.lblLabSampleInfo.Text = "Lab Info"
        '
        'frmImportFeedAnalyses
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.ClientSize = New System.Drawing.Size(792, 520)
        Me.Controls.Add(Me.Panel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImportFeedAnalyses"
        Me.Padding = New System.Windows.Forms.Padding(5)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Import Feed Analyses"
        Me.Panel.ResumeLayout(False)
        Me.Panel.PerformLayout()
        CType(Me.fpFeedData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpFeedData_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel As System.Windows.Forms.Panel
    Friend WithEvents fpLabFeed As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fpFeedData_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents lblLabFeed As System.Windows.Forms.Label
    Friend WithEvents cboLabFeed As System.Windows.Forms.ComboBox
    Friend WithEvents lblFarmFeed As System.Windows.Forms.Label
    Friend WithEvents cboFarmFeed As System.Windows.Forms.ComboBox
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnTransferAnalysis As System.Windows.Forms.Button
    Friend WithEvents fpFeedData As FarPoint.Win.Spread.FpSpread
    Friend WithEvents lblLabSampleInfo As System.Windows.Forms.Label
End Class
