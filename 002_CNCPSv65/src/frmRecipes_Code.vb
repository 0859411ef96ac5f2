#Region " Imports "

Imports NMath
Imports NMath.Functions
Imports NMath.Arrays
Imports NMath.Operators
Imports CNCPS_RationModel
Imports ConversionFunctions
Imports System.Drawing.Printing ' For printing

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType



#End Region

Partial Public Class frmRecipes
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

#Region " Menu Events "

    ''' <summary>
    ''' These location/cattle handlers rely on a nested menu: the parent item's text is the location
    ''' and the clicked item's text is the cattle group.
    ''' </summary>
    Public Sub tsmCreateRecipeLocations_Cattle_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim curLocation As String = CType(sender, ToolStripMenuItem).OwnerItem.Text
        Dim curCattle As String = CType(sender, ToolStripMenuItem).Text

        ' Creates an empty recipe for the group, with no source recipe and the flag True, unlike
        ' the copy handler, which passes the source name and False.
        CreateNewRecipe(curLocation, curCattle, "", True)
    End Sub

    Public Sub tsmAssignRecipeLocations_Cattle_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim curLocation As String = CType(sender, ToolStripMenuItem).OwnerItem.Text
        Dim curCattle As String = CType(sender, ToolStripMenuItem).Text

        ' Assigns the window's current recipe to the chosen group, then reloads the window for
        ' that group so the assignment shows.
        OpCenter.AssignRecipe(curLocation, curCattle, OpCenter.curRecipe)
        SetUpForCattle(curLocation, curCattle)
    End Sub

    Public Sub tsmSelectRecipeLocations_Cattle_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim curLocation As String = CType(sender, ToolStripMenuItem).OwnerItem.Text
        Dim curCattle As String = CType(sender, ToolStripMenuItem).Text

        SetUpForCattle(curLocation, curCattle)
    End Sub

    Public Sub tsmCopyRecipeLocations_Cattle_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim curLocation As String = CType(sender, ToolStripMenuItem).OwnerItem.Text
        Dim curCattle As String = CType(sender, ToolStripMenuItem).Text
        ' With no combo selection CStr gives Nothing, which VB compares equal to "", so this is
        ' treated as no recipe to copy.
        Dim oldRecipe As String = CStr(cboRecipe.SelectedItem)
        Dim strMsg As String
        Dim Hold As MsgBoxResult

        If oldRecipe = "" Then
            strMsg = "There is currently no selected recipe to copy." & _
                     "  Would you like to create a new recipe for this Cattle Group?"
            ' Only OK goes on to create a blank recipe; Cancel leaves everything unchanged.
            Hold = MsgBox(strMsg, MsgBoxStyle.OkCancel Or MsgBoxStyle.Information, "Create New Recipe")
            If Hold = MsgBoxResult.Ok Then
                CreateNewRecipe(curLocation, curCattle, "", True)
            End If
        Else
            CreateNewRecipe(curLocation, curCattle, oldRecipe, False)
        End If
    End Sub

    Public Sub tsmRenameRecipeLocations_Cattle_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim curLocation As String = CType(sender, ToolStripMenuItem).OwnerItem.Text
        Dim curCattle As String = CType(sender, ToolStripMenuItem).Text

        ' Only switches the window to the chosen cattle group, the same as the select handler.
        SetUpForCattle(curLocation, curCattle)
    End Sub

    Private Sub tsmRenameRecipe_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmRenameRecipe.Click, con_tsmRenameRecipe.Click
        ' Renaming needs a current recipe; otherwise the click is ignored.
        If OpCenter.curRecipe = "" Then Exit Sub

        Recipe_Rename(OpCenter.curRecipe)
    End Sub

    Private Sub tsmDeleteRecipe_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmDeleteRecipe.Click, con_tsmDeleteRecipe.Click
        If OpCenter.curRecipe = "" Then Exit Sub

        Recipe_Delete(OpCenter.curRecipe)
    End Sub

    Private Sub tsmMoveRecipeFeedUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmMoveRecipeFeedUp.Click
        Dim selRecipe As String = CStr(cboRecipe.SelectedItem)

        If selRecipe = "" Then Exit Sub
        If selFeedID = "" Then Exit Sub

        ' Any failure is rethrown as an ApplicationException carrying only the original message.
        Try
            OpCenter.MoveRecipeFeedUp(selRecipe, selFeedID)
        Catch ex As Exception
            Throw New System.ApplicationException(ex.Message)
        End Try
    End Sub

    Private Sub tsmMoveRecipeFeedDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmMoveRecipeFeedDown.Click
        Dim selRecipe As String = CStr(cboRecipe.SelectedItem)

        If selRecipe = "" Then Exit Sub
        If selFeedID = "" Then Exit Sub

        ' Mirrors the move-up handler with the same guards and the same rethrow.
        Try
            OpCenter.MoveRecipeFeedDown(selRecipe, selFeedID)
        Catch ex As Exception
            Throw New System.ApplicationException(ex.Message)
        End Try
    End Sub

    Private Sub tsmDecomposeComposite_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmDecomposeComposite.Click
        Dim selRecipe As String

        ' Ends any cell edit in progress before the recipe's feeds are changed.
        fpRecipe.EditMode = False
        selRecipe = CStr(cboRecipe.SelectedItem)

        OpCenter.DecomposeCompositeInRecipe(selRecipe, selFeedID)
    End Sub

    Private Sub tsmRemoveRecipeFeed_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmRemoveRecipeFeed.Click
        Dim selRecipe As String
        Dim feedIndex, i As Integer
        Dim totDMFed As Single
        Dim ingredients As New ArrayList

        ' feedIndex stays -1 until the selected feed's row is found, which marks it as not found.
        totDMFed = 0 : feedIndex = -1
        fpRecipe.EditMode = False

        selRecipe = CStr(cboRecipe.SelectedItem)
        If selRecipe = "" Then Exit Sub
        If selFeedID = "" Then Exit Sub

        ' Assumes grid row i shows the recipe's feed i, so the row index also serves as the feed's
        ' position in the recipe.
        For i = 0 To CNCPS_Main.Farm.Recipes(selRecipe).Feeds.Count - 1
            If CStr(fpRecipe.Sheets(0).Cells(i, 0).Value) = selFeedID Then
                feedIndex = i : Exit For
            End If
        Next
        ' If the feed is not in the grid, the amounts are not recalculated, but the feed is still
        ' removed below.
        If feedIndex < 0 Then GoTo RecipeError

        ' Builds one amount per feed with the removed feed set to 0; for rows of 10, 5 and 3 with
        ' the second removed, the list is [10, 0, 3] and the sum is 13.
        For i = 0 To CNCPS_Main.Farm.Recipes(selRecipe).Feeds.Count - 1
            If i <> feedIndex Then
                ingredients.Add(RetrieveWeight(CSng(fpRecipe.Sheets(0).Cells(i, 1).Value)))
                totDMFed += RetrieveWeight(CSng(fpRecipe.Sheets(0).Cells(i, 1).Value))
            Else
                ingredients.Add(0)
                totDMFed += 0
            End If
        Next
        ' The sum built above is replaced by the total returned from EditRecipe, and that returned
        ' value is the one stored on the cattle group.
        totDMFed = OpCenter.EditRecipe(selRecipe, ingredients, True)

        ' The cattle group's TotalDMFed is updated only when both a location and a cattle group
        ' are current; any error is discarded, so the removal below still runs.
        If Not OpCenter.curLocation = "" And Not OpCenter.curCattle = "" Then
            Try
                OpCenter.EditCattle(OpCenter.curLocation, OpCenter.curCattle, "TotalDMFed", totDMFed)
            Catch ex As Exception
            End Try
        End If

' Both the normal path and the not-found jump reach this label, so the feed is always removed.
RecipeError:
        OpCenter.RemoveFeedFromRecipe(selRecipe, selFeedID)
    End Sub

    Private Sub tsmAddFeeds_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmAddFeeds.Click, con_tsmAddFeeds.Click
        ' The dialog needs a current recipe and at least one farm feed to choose from.
        If OpCenter.curRecipe = "" Then Exit Sub
        If CNCPS_Main.Farm.Feeds.Count = 0 Then Exit Sub

        Dim i, j As Integer

        dlgRF = New frmSelectRecipeFeeds()

        ' Set the Farm and Recipe Feeds in the dialog's collections
        Dim farm_tmp As New ArrayList
        Dim recipe_tmp As New ArrayList

        ' Farm feeds are listed in FeedIDs order.
        If CNCPS_Main.Farm.FeedIDs.Count > 0 Then
            For i = 0 To CNCPS_Main.Farm.FeedIDs.Count - 1
                farm_tmp.Add(CNCPS_Main.Farm.Feeds(CNCPS_Main.Farm.FeedIDs(i)))
            Next
        End If

        If CNCPS_Main.Farm.Recipes(OpCenter.curRecipe).Feeds.Count > 0 Then
            For j = 0 To CNCPS_Main.Farm.Recipes(OpCenter.curRecipe).Feeds.Count - 1
                ' Recipe feeds are looked up through FeedID(j), so they keep the recipe's own
                ' order.
                recipe_tmp.Add(CNCPS_Main.Farm.Recipes(OpCenter.curRecipe).Feeds(CNCPS_Main.Farm.Recipes(OpCenter.curRecipe).FeedID(j)))
            Next
        End If

        dlgRF.FarmFeeds = farm_tmp
        dlgRF.RecipeFeeds = recipe_tmp

        ' SetUp is called only after both collections have been assigned, and before the dialog is
        ' shown.
        dlgRF.SetUp()
        ' Shown modally, so this handler returns only after the dialog closes.
        dlgRF.ShowDialog()
    End Sub

    Private Sub tsmCreateComposite_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmCreateComposite.Click, con_tsmCreateComposite.Click
        Dim dlgCC As New frmCreateComposite

        dlgCC.ShowDialog()
    End Sub

#End Region

#Region " Summary Result Setups "


    ''' <summary>
    ''' With a current recipe the summary results are rebuilt; without one, the results sheets are
    ''' blanked.
    ''' </summary>
    Public Sub SetUpResults(ByVal LocationName As String, ByVal CattleName As String)
        If OpCenter.curRecipe <> "" Then
            CNCPS_Main.MainForm.StartProgress("Generating Summary Results")
            ' Removing the preview's document and hiding it lets the results panel fill the area.
            PrntPreview.Document = Nothing
            PrntPreview.Visible = False
            panSumResults.Dock = DockStyle.Fill
            panSumResults.Visible = True
            fpSumResults.Visible = True

            ' The progress messages surround only the step that builds the spread results.
            SetUpResults_w_Spread(LocationName, CattleName)

            CNCPS_Main.MainForm.EndProgress("")
        Else
            Dim i As Integer

            PrntPreview.Document = Nothing
            PrntPreview.Visible = False
            panSumResults.Dock = DockStyle.Fill
            panSumResults.Visible = True

            ' Clears each results sheet starting from its first cell, formatting included because
            ' the last argument is False.
            For i = 0 To fpSumResults.Sheets.Count - 1
                With fpSumResults.Sheets(i)
                    .ClearRange(0, 0, .Rows.Count, .Columns.Count, False)
                End With
            Next
            fpSumResults.Visible = True
        End If
    End Sub


#End Region

End Class
