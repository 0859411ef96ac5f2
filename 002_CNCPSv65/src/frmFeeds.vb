<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmFeeds
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The components container is Nothing when the designer added no container-managed items,
        ' so it is checked first; the disposing flag is True only for an explicit Dispose call,
        ' which keeps the finalizer path from touching managed objects that may already be gone.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' This runs whether or not components existed, so the base Form always gets to release its
        ' window handle and child controls.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents fpFeeds As FarPoint.Win.Spread.FpSpread
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FeedsContextMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents con_tsmCopyFeed As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents con_tsmRenameFeed As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents con_tsmDeleteFeed As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmTransferFeeds As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents con_tsmTransferFeedToUFL As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmTransferFeedToUFL As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ppdFeedAnalysis As C1.Win.C1Preview.C1PrintPreviewDialog
    Friend WithEvents Doc As C1.C1Preview.C1PrintDocument
    Friend WithEvents con_tsmFA As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmReorderFeeds As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents con_tsmReorderFeeds As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmDeleteMultipleFeeds As System.Windows.Forms.ToolStripMenuItem

#Region "Declarations"
    ''' <summary>
    ''' Declared As Object, so it can hold a value of any type, including Nothing, without
    ''' conversion.
    ''' </summary>
    Dim Feeds_holdVal As Object
    ''' <summary>
    ''' Dim at class level declares Private fields, visible only inside frmFeeds and its other
    ''' partial parts; these Booleans start as False until set.
    ''' </summary>
    Dim SettingUp As Boolean

    ''' <summary>
    ''' Both integers start at 0 until assigned.
    ''' </summary>
    Dim selRow As Integer
    Dim selCol As Integer
    Dim noEditing As Boolean

    ''' <summary>
    ''' Both report dialogs stay Nothing until an instance is created and assigned.
    ''' </summary>
    Private dlgFA_Report As frmFeedAnalysisReport
    Private dlgCA_Report As frmCompositeAnalysisReport

    ''' <summary>
    ''' String arrays stay Nothing until assigned.
    ''' </summary>
    Private cboBooleanstr() As String

    Private cboFeedTypestr() As String

#End Region

End Class
