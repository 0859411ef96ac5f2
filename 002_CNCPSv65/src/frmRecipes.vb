Imports System.ComponentModel
Imports System.Data.OleDb
Imports FarPoint.Win.Spread

Imports C1.Win.C1Preview
Imports C1.C1Preview

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmRecipes
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The designer's non-visual components are released only when disposing is True, meaning
        ' Dispose was called explicitly rather than from the finalizer; components stays Nothing
        ' if the designer added no such components, so the check avoids a null reference.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call must run on both paths so the form's window handle and child controls are
        ' released even when there is no component container.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Controls declared WithEvents can be wired to handlers with Handles clauses; assigning a new
    ''' instance to one of these fields unhooks the old object's handlers and hooks up the new one.
    ''' </summary>
    Friend WithEvents panRecipe As DevComponents.DotNetBar.PanelEx
    Friend WithEvents expSplitter As DevComponents.DotNetBar.ExpandableSplitter
    Friend WithEvents panResults As DevComponents.DotNetBar.PanelEx
    ''' <summary>
    ''' The items on this context menu repeat the commands listed under
    ''' RecipeOptionsToolStripMenuItem on the menu strip, so a command added or removed on one menu
    ''' is not reflected on the other automatically.
    ''' </summary>
    Friend WithEvents RecipesContextMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents con_tsmCreateRecipe As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents con_tsmAddFeeds As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents con_tsmCreateComposite As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents con_tsmAssignRecipe As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents con_tsmSelectRecipe As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents con_tsmCopyRecipe As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents con_tsmRenameRecipe As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents con_tsmReorderFeeds As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents con_tsmOptimizeRecipe As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents con_tsmDeleteRecipe As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' This menu carries the commands for a single feed row in the recipe grid (move up, move down,
    ''' decompose, remove), separate from the recipe-level menus above.
    ''' </summary>
    Friend WithEvents RecipeFeedsContextMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmMoveRecipeFeedUp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmMoveRecipeFeedDown As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmDCsep As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmDecomposeComposite As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmRemoveRecipeFeed As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents panTopLeft As System.Windows.Forms.Panel
    Friend WithEvents cboFedTo As System.Windows.Forms.ComboBox
    Friend WithEvents cboRecipe As System.Windows.Forms.ComboBox
    Friend WithEvents lblCattle As System.Windows.Forms.Label
    Friend WithEvents lblRecipe As System.Windows.Forms.Label
    ''' <summary>
    ''' fpRecipe is the grid that the selection fields selRow, selCol and selFeedID and the holdVal
    ''' value further down refer to.
    ''' </summary>
    Friend WithEvents fpRecipe As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fpRecipe_Sheet1 As FarPoint.Win.Spread.SheetView
    ''' <summary>
    ''' Doc is the print document, and both ppdSumResults here and the embedded PrntPreview control
    ''' further down are C1 preview types.
    ''' </summary>
    Friend WithEvents Doc As C1.C1Preview.C1PrintDocument
    Friend WithEvents ppdSumResults As C1.Win.C1Preview.C1PrintPreviewDialog
    Friend WithEvents fpSumResultsContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsm_SumResReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PP_ContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsm_QuickTabsMode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RecipesOptionsMenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents RecipeOptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmCreateRecipe As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmAddFeeds As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmCreateComposite As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmAssignRecipe As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmSelectRecipe As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmCopyRecipe As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmRenameRecipe As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmOptimizeRecipe As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmDeleteRecipe As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmCloseForm As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents panSumResults As DevComponents.DotNetBar.PanelEx
    ''' <summary>
    ''' The summary results grid has three sheet fields of its own, fpSumResults_Sheet1 to
    ''' fpSumResults_Sheet3; FpSpread1_Sheet1 is declared separately from them.
    ''' </summary>
    Friend WithEvents fpSumResults As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpread1_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents fpSumResults_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents fpSumResults_Sheet2 As FarPoint.Win.Spread.SheetView
    Friend WithEvents fpSumResults_Sheet3 As FarPoint.Win.Spread.SheetView
    Friend WithEvents tsmReorderRecipeFeeds As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PrntPreview As C1.Win.C1Preview.C1PrintPreviewControl
    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator

#Region "Variables"
    ''' <summary>
    ''' Both values start at 0 until assigned, so row 0 and column 0 are also what the fields read
    ''' before any cell has been recorded.
    ''' </summary>
    Private selRow, selCol As Integer 'holds selected cell in recipe feed grid
    Private selFeedID As String 'holds selected feeds ID
    ''' <summary>
    ''' The type is Single, so a value held here carries single-precision accuracy rather than
    ''' Double.
    ''' </summary>
    Private holdVal As Single 'hold value in feed being altered in recipe feed grid

    Private SettingUp As Boolean 'prevents changing of select recipe amounts when program is changing amounts in the recipe feed grid
    ''' <summary>
    ''' This flag is Public and Boolean, so code outside the form can read and set it; it defaults
    ''' to False.
    ''' </summary>
    Public addingFeed As Boolean
    ''' <summary>
    ''' Like addingFeed, this flag is Public and starts as False, so it can be raised from outside
    ''' the form.
    ''' </summary>
    Public resizingGrid As Boolean

    ''' <summary>
    ''' An ArrayList stores its elements as Object, so reading an entry needs a cast to its real
    ''' type, and a wrong cast fails only at run time. The field stays Nothing until a list is
    ''' assigned to it.
    ''' </summary>
    Private FedToLocation As ArrayList
    Private FedToCattle As ArrayList

#End Region

End Class
