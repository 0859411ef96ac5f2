Option Strict Off
Option Explicit On
Partial Public Class frmRecipes
    Inherits System.Windows.Forms.Form

    '-----------------------------------------------------------------------------------------------------
    'this form is the base for the feed recipes for this farm

    'farms in the CNC PS model represent geographical locations. all the cattle to be groups within
    'a farm must have the same feed  resources
    'this is a simplifying assumption in the model based on the fact that feed resources are developed
    ' on  the same base of land and are the products of crop production activities engaged in by the farm
    'however, the assumption results in the fact that all cattle within a farm must be fed the
    'same feeds. cattle groups within a farm are differentiated by breed combinations, number
    'of animals and physiological state



    'when Autofitting Column Widths


    ''' <summary>
    ''' Resets the given sheet into a blank 11 by 50 text layout with no headers or grid lines. It
    ''' then writes the sheet name in row 0 and the location, cattle name and recipe in rows 2 and
    ''' 3, leaving row 1 as a spacer. Each title row spans all columns in a bold 12 point program
    ''' font.
    ''' </summary>
    Public Sub SetUpSumResultsSheet( _
                   ByVal Sheet As FarPoint.Win.Spread.SheetView, ByVal SheetName As String, _
                   ByVal Location As String, ByVal Name As String, _
                   ByVal RecipeName As String)


        With Sheet
            ' Clears data using the sheet's current size, before the fixed size below is applied,
            ' so values from a summary shown earlier do not carry over.
            .ClearRange(0, 0, .Rows.Count, .Columns.Count, True)
        End With

        'set up form
        With Sheet
            .RowHeader.Visible = False
            .ColumnHeader.Visible = False

            .GrayAreaBackColor = Color.White

            .Columns.Count = 11
            .Rows.Count = 50
        End With
        'set grid lines
        Dim gridSolid As New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.None)
        Sheet.HorizontalGridLine = gridSolid
        Sheet.VerticalGridLine = gridSolid


        Dim TCT As New FarPoint.Win.Spread.CellType.TextCellType


        'set up controls
        Dim FontTitle As New Font(Settings.ProgramFont.Name, 12, FontStyle.Bold)
        Dim i As Integer
        Dim c As Integer
        ' All 550 cells share one TextCellType instance, so every value is shown as plain text.
        For i = 0 To Sheet.Rows.Count - 1
            For c = 0 To Sheet.Columns.Count - 1
                Sheet.Cells(i, c).CellType = TCT
            Next
        Next
        With Sheet
            .Cells(0, 0).Value = SheetName
            ' Location and Name are joined with a period, so location A and name B give "Summary
            ' For:  A.B".
            .Cells(2, 0).Value = "Summary For:  " & Location & "." & Name
            .Cells(3, 0).Value = "Recipe:  " & RecipeName

            .Cells(0, 0).ColumnSpan = .Columns.Count
            .Cells(2, 0).ColumnSpan = .Columns.Count
            .Cells(3, 0).ColumnSpan = .Columns.Count

            .Cells(0, 0).Font = FontTitle
            .Cells(2, 0).Font = FontTitle
            .Cells(3, 0).Font = FontTitle
        End With

        'make visible
        fpSumResults.Visible = True

    End Sub

    Private Sub frmRecipes_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        Try
            ' Clears the shared RecipesForm reference so later code sees that no recipe form is
            ' open; any exception here is ignored.
            RecipesForm = Nothing
        Catch ex As Exception

        End Try
    End Sub

    Private Sub tsmOptimizeRecipe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The optimizer opens only when both a current location and a current cattle group are
        ' set.
        If curLocation = "" Or curCattle = "" Then Return
        ShowOptimizerForm()
    End Sub

    ''' <summary>
    ''' One handler serves both the context menu item and the menu item for optimizing.
    ''' </summary>
    Private Sub con_tsmOptimizeRecipe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles con_tsmOptimizeRecipe.Click, _
                                        tsmOptimizeRecipe.Click
        If curLocation = "" Or curCattle = "" Then Return
        ShowOptimizerForm()
    End Sub

    ''' <summary>
    ''' Stretches column 0 to the grid's new width unless resizingGrid is set, which lets code that
    ''' resizes the grid itself skip this refit.
    ''' </summary>
    Private Sub fpRecipe_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles fpRecipe.Resize

        'exit if reseting form
        If resizingGrid Then Exit Sub

        'resize columns
        ExtendColumn(fpRecipe, 0, 0)


    End Sub

    Private Sub tsmCloseForm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmCloseForm.Click
        Me.Close()
    End Sub

    Private Sub con_tsmReorderFeeds_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles con_tsmReorderFeeds.Click, _
                                            tsmReorderRecipeFeeds.Click

        ' There is nothing to reorder without a current recipe, or when that recipe has no feeds.
        If curRecipe = "" Then Exit Sub
        If Farm.Recipes(curRecipe).Feeds.Count = 0 Then Exit Sub


        dlgReorderFeeds = New frmReorderRecipeFeeds
        Dim cFeeds As New ArrayList
        Dim c As Integer
        If Farm.Recipes(curRecipe).Feeds.Count > 0 Then
            For c = 0 To Farm.Recipes(curRecipe).Feeds.Count - 1
                ' FeedID(c) gives the key of the c-th feed, so the list passed to the dialog
                ' follows the recipe's current order.
                cFeeds.Add(Farm.Recipes(curRecipe).Feeds(Farm.Recipes(curRecipe).FeedID(c)))
            Next
        End If
        dlgReorderFeeds.RecipeName = curRecipe
        dlgReorderFeeds.RecipeFeeds = cFeeds
        ' SetUp runs after both properties are assigned and before the modal ShowDialog.
        dlgReorderFeeds.SetUp()
        dlgReorderFeeds.ShowDialog()


    End Sub

    Private Sub dlgReorderFeeds_FeedsReordered(ByVal sender As Object, ByVal e As System.EventArgs) Handles dlgReorderFeeds.FeedsReordered
        ' Refills the recipe grid for the current recipe so the new feed order is shown.
        FillRecipeGrid(curRecipe, 0)
    End Sub

    Private Sub tsm_SumResReport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsm_SumResReport.Click

        ' Print settings give a preview with no header text, headers, border or grid, and a top
        ' margin of 50.
        Dim pi As New FarPoint.Win.Spread.PrintInfo
        With pi

            .Header = ""

            .Margin.Top = 50

            .ShowColumnHeaders = False
            .ShowRowHeaders = False

            .ShowBorder = False
            .ShowGrid = False
            .Preview = True
        End With

        fpSumResults.ActiveSheet.PrintInfo = pi

        fpSumResults.PrintSheet(fpSumResults.ActiveSheet)

    End Sub

End Class
