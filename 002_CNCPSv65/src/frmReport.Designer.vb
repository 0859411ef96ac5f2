<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReport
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
        Me.Doc = New C1.C1Preview.C1PrintDocument
        Me.PrintPreview = New C1.Win.C1Preview.C1PrintPreviewControl
        Me.picLogo = New System.Windows.Forms.PictureBox
        CType(Me.PrintPreview.PreviewPane, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PrintPreview.SuspendLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Doc
        '
        Me.Doc.DocumentInfo.Author = "Alex Sample"
        Me.Doc.DocumentInfo.Comment = "This document was created with the CNCPS"
        Me.Doc.DocumentInfo.Company = "Example Research Institute"
        Me.Doc.PageLayouts.Default.PageSettings = New C1.C1Preview.C1PageSettings(System.Drawing.Printing.PaperKind.Letter, False, "1in", "1in", "1in", "1in")
        '
        'PrintPreview
        '
        Me.PrintPreview.AvailablePreviewActions = CType(1937243954, C1.Win.C1Preview.C1PreviewActionFlags)
        Me.PrintPreview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrintPreview.Location = New System.Drawing.Point(0, 0)
        Me.PrintPreview.Name = "PrintPreview"
        Me.PrintPreview.NavigationPanelVisible = False
        Me.PrintPreview.PreviewPane.Document = Me.Doc
        Me.PrintPreview.PreviewPane.ExportOptions.Content = New C1.Win.C1Preview.ExporterOptions() {New C1.Win.C1Preview.ExporterOptions("C1dExportProvider", "", False, False, False), New C1.Win.C1Preview.ExporterOptions("RtfExportProvider", "C1.C1Preview.Export.RtfOptionsForm", False, True, False), New C1.Win.C1Preview.ExporterOptions("EmfExportProvider", "C1.C1Preview.Export.EmfOptionsForm", False, True, True), New C1.Win.C1Preview.ExporterOptions("TiffExportProvider", "C1.C1Preview.Export.ImagesOptionsForm", False, True, True), New C1.Win.C1Preview.ExporterOptions("PngExportProvider", "C1.C1Preview.Export.ImagesOptionsForm", False, True, True), New C1.Win.C1Preview.ExporterOptions("JpegExportProvider", "C1.C1Preview.Export.ImagesOptionsForm", False, True, True), New C1.Win.C1Preview.ExporterOptions("GifExportProvider", "C1.C1Preview.Export.ImagesOptionsForm", False, True, True), New C1.Win.C1Preview.ExporterOptions("BmpExportProvider", "C1.C1Preview.Export.ImagesOptionsForm", False, True, True)}
        Me.PrintPreview.PreviewPane.IntegrateExternalTools = True
        Me.PrintPreview.PreviewPane.ShowRulers = C1.Win.C1Preview.ShowRulersFlags.None
        Me.PrintPreview.PreviewPane.TabIndex = 0
        Me.PrintPreview.Size = New System.Drawing.Size(672, 546)
        Me.PrintPreview.TabIndex = 0
        Me.PrintPreview.Text = "C1PrintPreviewControl1"
        '
        'picLogo
        '
        Me.picLogo.Location = New System.Drawing.Point(35, 225)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(83, 80)
        Me.picLogo.TabIndex = 5
        Me.picLogo.TabStop = False
        Me.picLogo.Visible = False
        '
        'frmReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(672, 546)
        Me.Controls.Add(Me.picLogo)
        Me.Controls.Add(Me.PrintPreview)
        Me.Name = "frmReport"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Report"
        CType(Me.PrintPreview.PreviewPane, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PrintPreview.ResumeLayout(False)
        Me.PrintPreview.PerformLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Doc As C1.C1Preview.C1PrintDocument
    Friend WithEvents PrintPreview As C1.Win.C1Preview.C1PrintPreviewControl
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
End Class
