<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLicActivationForm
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
        Me.btnCloseForm = New System.Windows.Forms.Button
        Me.btnShowActReport = New System.Windows.Forms.Button
        Me.btnClipboard = New System.Windows.Forms.Button
        Me.lblComments = New System.Windows.Forms.Label
        Me.txtComments = New System.Windows.Forms.RichTextBox
        Me.fpActInfo = New FarPoint.Win.Spread.FpSpread
        Me.fpActInfo_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.lblTitle = New System.Windows.Forms.Label
        Me.Doc = New C1.C1Preview.C1PrintDocument
        Me.ppdActInfo = New C1.Win.C1Preview.C1PrintPreviewDialog
        Me.Panel.SuspendLayout()
        CType(Me.fpActInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpActInfo_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ppdActInfo.PrintPreviewControl.PreviewPane, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ppdActInfo.PrintPreviewControl.SuspendLayout()
        Me.ppdActInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel
        '
        Me.Panel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel.Controls.Add(Me.btnCloseForm)
        Me.Panel.Controls.Add(Me.btnShowActReport)
        Me.Panel.Controls.Add(Me.btnClipboard)
        Me.Panel.Controls.Add(Me.lblComments)
        Me.Panel.Controls.Add(Me.txtComments)
        Me.Panel.Controls.Add(Me.fpActInfo)
        Me.Panel.Controls.Add(Me.lblTitle)
        Me.Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel.Location = New System.Drawing.Point(5, 5)
        Me.Panel.Name = "Panel"
        Me.Panel.Size = New System.Drawing.Size(621, 620)
        Me.Panel.TabIndex = 0
        '
        'btnCloseForm
        '
        Me.btnCloseForm.Location = New System.Drawing.Point(327, 568)
        Me.btnCloseForm.Name = "btnCloseForm"
        Me.btnCloseForm.Size = New System.Drawing.Size(267, 32)
        Me.btnCloseForm.TabIndex = 7
        Me.btnCloseForm.Text = "Close This Form"
        Me.btnCloseForm.UseVisualStyleBackColor = True
        '
        'btnShowActReport
        '
        Me.btnShowActReport.Location = New System.Drawing.Point(26, 568)
        Me.btnShowActReport.Name = "btnShowActReport"
        Me.btnShowActReport.Size = New System.Drawing.Size(264, 32)
        Me.btnShowActReport.TabIndex = 5
        Me.btnShowActReport.Text = "Create Report"
        Me.btnShowActReport.UseVisualStyleBackColor = True
        '
        'btnClipboard
        '
        Me.btnClipboard.Location = New System.Drawing.Point(130, 360)
        Me.btnClipboard.Name = "btnClipboard"
        Me.btnClipboard.Size = New System.Drawing.Size(360, 32)
        Me.btnClipboard.TabIndex = 4
        Me.btnClipboard.Text = "Copy Info to Clipboard"
        Me.btnClipboard.UseVisualStyleBackColor = True
        '
        'lblComments
        '
        Me.lblComments.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblComments.AutoSize = True
        Me.lblComments.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComments.Location = New System.Drawing.Point(211, 424)
        Me.lblComments.Name = "lblComments"
        Me.lblComments.Size = New System.Drawing.Size(189, 20)
        Me.lblComments.TabIndex = 3
        Me.lblComments.Text = "Additional Instructions"
        '
        'txtComments
        '
        Me.txtComments.Location = New System.Drawing.Point(40, 448)
        Me.txtComments.Name = "txtComments"
        Me.txtComments.Size = New System.Drawing.Size(536, 104)
        Me.txtComments.TabIndex = 2
        Me.txtComments.Text = ""
        '
        'fpActInfo
        '
        Me.fpActInfo.About = "2.5.2005.2005"
        Me.fpActInfo.AccessibleDescription = "fpActInfo, Sheet1, Row 0, Column 0, User Name"
        Me.fpActInfo.AllowUserFormulas = True
        Me.fpActInfo.BackColor = System.Drawing.Color.White
        Me.fpActInfo.EditModePermanent = True
        Me.fpActInfo.EditModeReplace = True
        Me.fpActInfo.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.fpActInfo.Location = New System.Drawing.Point(44, 56)
        Me.fpActInfo.Name = "fpActInfo"
        Me.fpActInfo.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpActInfo_Sheet1})
        Me.fpActInfo.Size = New System.Drawing.Size(536, 296)
        Me.fpActInfo.TabIndex = 1
        Me.fpActInfo.TabStripPolicy = FarPoint.Win.Spread.TabStripPolicy.Never
        TipAppearance1.BackColor = System.Drawing.SystemColors.Info
        TipAppearance1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TipAppearance1.ForeColor = System.Drawing.SystemColors.InfoText
        Me.fpActInfo.TextTipAppearance = TipAppearance1
        '
        'fpActInfo_Sheet1
        '
        Me.fpActInfo_Sheet1.Reset()
        Me.fpActInfo_Sheet1.SheetName = "Sheet1"
        Me.fpActInfo_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.fpActInfo_Sheet1.ColumnCount = 2
        Me.fpActInfo_Sheet1.AutoUpdateNotes = True
        Me.fpActInfo_Sheet1.Cells.Get(0, 0).Value = "User Name"
        Me.fpActInfo_Sheet1.Cells.Get(1, 0).Value = "User Name"
        Me.fpActInfo_Sheet1.ColumnHeader.Visible = False
        Me.fpActInfo_Sheet1.Columns.Get(0).Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fpActInfo_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.fpActInfo_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.fpActInfo_Sheet1.Columns.Get(0).Width = 160.0!
        Me.fpActInfo_Sheet1.Columns.Get(1).Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fpActInfo_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.fpActInfo_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.fpActInfo_Sheet1.Columns.Get(1).Width = 187.0!
        Me.fpActInfo_Sheet1.GrayAreaBackColor = System.Drawing.Color.White
        Me.fpActInfo_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.fpActInfo_Sheet1.RowHeader.Visible = False
        Me.fpActInfo_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'lblTitle
        '
        Me.lblTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(33, 7)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(565, 29)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "CNCPS v. 6.5 License Activation/Renewal Form"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Doc
        '
        Me.Doc.PageLayouts.Default.PageSettings = New C1.C1Preview.C1PageSettings(System.Drawing.Printing.PaperKind.Letter, False, "1in", "1in", "1in", "1in")
        '
        'ppdActInfo
        '
        Me.ppdActInfo.ClientSize = New System.Drawing.Size(492, 666)
        Me.ppdActInfo.Name = "C1PrintPreviewDialog"
        '
        'ppdActInfo.PrintPreviewControl
        '
        Me.ppdActInfo.PrintPreviewControl.AvailablePreviewActions = CType(326127650, C1.Win.C1Preview.C1PreviewActionFlags)
        Me.ppdActInfo.PrintPreviewControl.PreviewOutlineView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ppdActInfo.PrintPreviewControl.PreviewOutlineView.LineColor = System.Drawing.Color.Empty
        Me.ppdActInfo.PrintPreviewControl.PreviewOutlineView.Location = New System.Drawing.Point(0, 0)
        Me.ppdActInfo.PrintPreviewControl.PreviewOutlineView.Name = "OutlineView"
        Me.ppdActInfo.PrintPreviewControl.PreviewOutlineView.Size = New System.Drawing.Size(162, 527)
        Me.ppdActInfo.PrintPreviewControl.PreviewOutlineView.TabIndex = 0
        Me.ppdActInfo.PrintPreviewControl.PreviewPane.Document = Me.Doc
        Me.ppdActInfo.PrintPreviewControl.PreviewPane.ExportOptions.Content = New C1.Win.C1Preview.ExporterOptions() {New C1.Win.C1Preview.ExporterOptions("C1dExportProvider", "", False, False, False), New C1.Win.C1Preview.ExporterOptions("RtfExportProvider", "C1.C1Preview.Export.RtfOptionsForm", False, True, True), New C1.Win.C1Preview.ExporterOptions("EmfExportProvider", "C1.C1Preview.Export.EmfOptionsForm", False, True, True), New C1.Win.C1Preview.ExporterOptions("TiffExportProvider", "C1.C1Preview.Export.ImagesOptionsForm", False, True, True), New C1.Win.C1Preview.ExporterOptions("PngExportProvider", "C1.C1Preview.Export.ImagesOptionsForm", False, True, True), New C1.Win.C1Preview.ExporterOptions("JpegExportProvider", "C1.C1Preview.Export.ImagesOptionsForm", False, True, True), New C1.Win.C1Preview.ExporterOptions("GifExportProvider", "C1.C1Preview.Export.ImagesOptionsForm", False, True, True), New C1.Win.C1Preview.ExporterOptions("BmpExportProvider", "C1.C1Preview.Export.ImagesOptionsForm", False, True, True)}
        Me.ppdActInfo.PrintPreviewControl.PreviewPane.IntegrateExternalTools = True
        Me.ppdActInfo.PrintPreviewControl.PreviewPane.ShowRulers = C1.Win.C1Preview.ShowRulersFlags.None
        Me.ppdActInfo.PrintPreviewControl.PreviewPane.TabIndex = 0
        Me.ppdActInfo.PrintPreviewControl.PreviewTextSearchPanel.Dock = System.Windows.Forms.DockStyle.Right
        Me.ppdActInfo.PrintPreviewControl.PreviewTextSearchPanel.Location = New System.Drawing.Point(536, 0)
        Me.ppdActInfo.PrintPreviewControl.PreviewTextSearchPanel.MinimumSize = New System.Drawing.Size(180, 240)
        Me.ppdActInfo.PrintPreviewControl.PreviewTextSearchPanel.Name = "PreviewTextSearchPanel"
        Me.ppdActInfo.PrintPreviewControl.PreviewTextSearchPanel.Size = New System.Drawing.Size(180, 496)
        Me.ppdActInfo.PrintPreviewControl.PreviewTextSearchPanel.TabIndex = 0
        Me.ppdActInfo.PrintPreviewControl.PreviewTextSearchPanel.Visible = False
        Me.ppdActInfo.PrintPreviewControl.PreviewThumbnailView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ppdActInfo.PrintPreviewControl.PreviewThumbnailView.HideSelection = False
        Me.ppdActInfo.PrintPreviewControl.PreviewThumbnailView.Location = New System.Drawing.Point(0, 0)
        Me.ppdActInfo.PrintPreviewControl.PreviewThumbnailView.Name = "ThumbnailView"
        Me.ppdActInfo.PrintPreviewControl.PreviewThumbnailView.OwnerDraw = True
        Me.ppdActInfo.PrintPreviewControl.PreviewThumbnailView.Size = New System.Drawing.Size(165, 464)
        Me.ppdActInfo.PrintPreviewControl.PreviewThumbnailView.TabIndex = 0
        Me.ppdActInfo.PrintPreviewControl.PreviewThumbnailView.ThumbnailSize = New System.Drawing.Size(96, 96)
        Me.ppdActInfo.PrintPreviewControl.PreviewThumbnailView.UseImageAsThumbnail = False
        Me.ppdActInfo.PrintPreviewControl.Text = "c1PrintPreviewControl1"
        Me.ppdActInfo.ShowIcon = False
        Me.ppdActInfo.ShowInTaskbar = False
        Me.ppdActInfo.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Auto
        Me.ppdActInfo.Text = "CNCPS License Activation Form"
        '
        'frmLicActivationForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.ClientSize = New System.Drawing.Size(631, 630)
        Me.Controls.Add(Me.Panel)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLicActivationForm"
        Me.Padding = New System.Windows.Forms.Padding(5)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CNCPS v. 6.5 License Activation Form"
        Me.Panel.ResumeLayout(False)
        Me.Panel.PerformLayout()
        CType(Me.fpActInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpActInfo_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ppdActInfo.PrintPreviewControl.PreviewPane, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ppdActInfo.PrintPreviewControl.ResumeLayout(False)
        Me.ppdActInfo.PrintPreviewControl.PerformLayout()
        Me.ppdActInfo.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel As System.Windows.Forms.Panel
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents fpActInfo As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fpActInfo_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents lblComments As System.Windows.Forms.Label
    Friend WithEvents txtComments As System.Windows.Forms.RichTextBox
    Friend WithEvents btnShowActReport As System.Windows.Forms.Button
    Friend WithEvents btnClipboard As System.Windows.Forms.Button
    Friend WithEvents btnCloseForm As System.Windows.Forms.Button
    Friend WithEvents Doc As C1.C1Preview.C1PrintDocument
    Friend WithEvents ppdActInfo As C1.Win.C1Preview.C1PrintPreviewDialog
End Class
