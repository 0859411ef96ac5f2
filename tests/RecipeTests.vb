Imports System.Windows.Forms
Imports CNCPSv65

''' <summary>
''' Recipes through the Recipes window and the program's routines behind it: a new farm with the
''' shipped library's feeds and two lactating cow groups; recipes are created, copied, renamed,
''' fed, selected and deleted from the window's menus; a recipe's feed list is built in its
''' dialogs; amounts typed into the recipe grid are evaluated by the model and shown in the summary
''' results; the Summary Results Report is previewed. Amounts in the grid are in lbs (the default
''' units), the farm holds kg.
''' </summary>
Public Class RecipeTests
    Inherits OpenFarmTestBase

#Region " Set-up "

    Friend Const Silage As String = "Corn Silage Normal-NRC2001-1"
    Friend Const Hay As String = "Alfalfa Hay Mid Maturity-NRC2001-2"
    Friend Const Corn As String = "Corn Grain Ground Dry-NRC2001-3"
    Friend Const Soy As String = "Soybean Meal Solvent 48-NRC2001-4"
    Friend Const Lime As String = "Limestone Ground-NRC2001-5"
    Friend Const Lbs As Single = 2.205F

    Public Sub New()
        ConversionFunctions.SetUpCellFormatting()
    End Sub

    ''' <summary>
    ''' A new farm holding the library's five feeds and the groups High Cows and Low Cows
    ''' (lactating dairy cows) at Location 1, with the Recipes window open.
    ''' </summary>
    Friend Shared Function NewFarmWithCows() As frmRecipes
        OpCenter.CreateFarm("Dairy One")
        Dim Sel As New ArrayList
        For Each ID As String In {Silage, Hay, Corn, Soy, Lime}
            Dim Fd As FeedInfo
            Fd.FeedLibraryPathName = CNCPS_Main.CNCPSFeedLibPathName
            Fd.FeedLibraryPassword = CNCPS_Main.FeedLibrariesPwd
            Fd.Name = CStr(OpCenter.GetFeedName(ID))
            Fd.Source = CStr(OpCenter.GetSource(ID))
            Fd.SourceID = CStr(OpCenter.GetSourceID(ID))
            Sel.Add(Fd)
        Next
        OpCenter.TransferFeedsFromLibrariesToFarm(Sel)
        OpCenter.CreateNewCattle("Location 1", "High Cows", "Lactating Dairy Cow")
        OpCenter.CreateNewCattle("Location 1", "Low Cows", "Lactating Dairy Cow")
        OpCenter.ShowRecipesForm()
        Return CNCPS_Main.RecipesForm
    End Function

    ''' <summary>
    ''' The recipe Lactation TMR fed to High Cows: corn silage, alfalfa hay, ground corn and soybean
    ''' meal at 10, 4.5, 6 and 3.5 kg DM a day, as the recipe grid sets them.
    ''' </summary>
    Friend Shared Function LactationTMR() As frmRecipes
        Dim F As frmRecipes = NewFarmWithCows()
        OpCenter.CreateRecipe("Lactation TMR")
        OpCenter.AssignRecipe("Location 1", "High Cows", "Lactation TMR")
        For Each ID As String In {Silage, Hay, Corn, Soy}
            OpCenter.AddFeedToRecipe("Lactation TMR", CNCPS_Main.Farm.Feeds(ID))
        Next
        OpCenter.EditCattle("Location 1", "High Cows", "TotalDMFed", OpCenter.EditRecipe("Lactation TMR", New ArrayList({10.0F, 4.5F, 6.0F, 3.5F})))
        F.SetUp("Lactation TMR")
        Return F
    End Function

    Friend Shared Function Cow(ByVal Name As String) As clsCattle
        Return CNCPS_Main.Farm.Locations("Location 1").Cattle(Name)
    End Function

    Friend Shared Function FeedIDs(ByVal RecipeName As String) As String()
        Dim R As clsRecipe = CNCPS_Main.Farm.Recipes(RecipeName)
        Return Enumerable.Range(0, R.Feeds.Count).Select(Function(i) R.FeedID(i)).ToArray()
    End Function

    ''' <summary>A group's daily kg DM of each feed of its recipe.</summary>
    Friend Shared Function Amounts(ByVal CattleName As String) As Single()
        Dim C As clsCattle = Cow(CattleName)
        Return C.Recipe.Get_DMamts(C.TotalDMFed).Cast(Of Single)().ToArray()
    End Function

    ''' <summary>The Location ▸ group item of one of the Recipes window's dynamic menus.</summary>
    Private Shared Function Leaf(ByVal Root As ToolStripMenuItem, ByVal Group As String) As ToolStripMenuItem
        Dim Loc As ToolStripMenuItem = Root.DropDownItems.OfType(Of ToolStripMenuItem)().First(Function(I) I.Text = "Location 1")
        Return Loc.DropDownItems.OfType(Of ToolStripMenuItem)().First(Function(I) I.Text = Group)
    End Function

    ''' <summary>Types Text (Nothing keeps what is offered) into an input box and presses OK.</summary>
    Friend Shared Sub Reply(ByVal Box As Form, ByVal Text As String)
        Dim All As List(Of Control) = AllControls(Box)
        If Text IsNot Nothing Then All.OfType(Of TextBox)().First().Text = Text
        All.OfType(Of Button)().First(Function(B) B.Text.Replace("&", "") = "OK").PerformClick()
    End Sub

    Friend Shared Function AllControls(ByVal Parent As Control) As List(Of Control)
        Dim List As New List(Of Control)
        For Each C As Control In Parent.Controls
            List.Add(C)
            List.AddRange(AllControls(C))
        Next
        Return List
    End Function

    ''' <summary>
    ''' The summary results text Offset columns right of the cell holding Label on the sheet.
    ''' </summary>
    Private Shared Function Result(ByVal F As frmRecipes, ByVal Label As String, Optional ByVal Offset As Integer = 1, Optional ByVal Sheet As Integer = 0) As String
        With F.fpSumResults.Sheets(Sheet)
            For r As Integer = 0 To .Rows.Count - 1
                For c As Integer = 0 To .Columns.Count - 1
                    If CStr(.Cells(r, c).Value) = Label Then Return CStr(.Cells(r, c + Offset).Value)
                Next
            Next
        End With
        Return Nothing
    End Function

    ''' <summary>The feed right-clicked in the recipe grid, for the feed menu's commands.</summary>
    Friend Shared Sub SelectFeed(ByVal F As frmRecipes, ByVal FeedID As String)
        GetType(frmRecipes).GetField("selFeedID", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(F, FeedID)
    End Sub

    ''' <summary>Types Value into a cell of the recipe grid and leaves the cell.</summary>
    Private Shared Sub Enter(ByVal F As frmRecipes, ByVal Row As Integer, ByVal Col As Integer, ByVal Value As Single)
        F.fpRecipe.Sheets(0).SetActiveCell(Row, Col)
        F.fpRecipe.EditMode = True
        F.fpRecipe.Sheets(0).Cells(Row, Col).Value = Value
        F.fpRecipe.EditMode = False
    End Sub

#End Region

#Region " Tests "

    ''' <summary>
    ''' A recipe is created for High Cows from the Create menu (a name without a letter is
    ''' refused with the code's message first), copied to Low Cows, renamed, then the first recipe is
    ''' fed to Low Cows as well; a recipe fed to a group cannot be deleted, the unfed copy can; the
    ''' farm file keeps what is left; Close Recipes closes the window.
    ''' </summary>
    <Fact>
    Public Sub Recipes_CreatedCopiedRenamedFedSelectedAndDeleted()
        Dim F As frmRecipes = NewFarmWithCows()
        Dim Shown As New List(Of String)

        Answer(Sub(D) Reply(D, "123"))
        Answer(Sub(D) Shown.Add(D.Text))
        Answer(Sub(D) Reply(D, "Lactation TMR"))
        Answer(Sub(D) Shown.Add(D.Text))
        Leaf(F.tsmCreateRecipe, "High Cows").PerformClick()
        Assert.Equal({"Invalid Recipe Name", "Select Recipe Feeds"}, Shown)
        Assert.Equal("Lactation TMR", Cow("High Cows").Recipe.Name)

        ' The copy is offered as "Copy of Lactation TMR" and fed to Low Cows.
        Answer(Sub(D) Reply(D, Nothing))
        Leaf(F.tsmCopyRecipe, "Low Cows").PerformClick()
        Assert.Equal("Copy of Lactation TMR", Cow("Low Cows").Recipe.Name)
        Answer(Sub(D) Reply(D, "Low TMR"))
        F.tsmRenameRecipe.PerformClick()
        Assert.Equal("Low TMR", Cow("Low Cows").Recipe.Name)

        Leaf(F.tsmSelectRecipe, "High Cows").PerformClick()
        Assert.Equal("Lactation TMR", F.cboRecipe.SelectedItem)
        Leaf(F.tsmAssignRecipe, "Low Cows").PerformClick()
        Assert.Equal("Lactation TMR", Cow("Low Cows").Recipe.Name)
        Assert.Equal({"Location 1.High Cows", "Location 1.Low Cows"}, F.cboFedTo.Items.Cast(Of String)())

        Answer(Sub(D) Shown.Add(D.Text))
        F.tsmDeleteRecipe.PerformClick()
        Assert.Equal("Cannot Delete Recipe", Shown.Last())
        F.cboRecipe.SelectedItem = "Low TMR"
        F.tsmDeleteRecipe.PerformClick()
        Assert.Equal({"Lactation TMR"}, CNCPS_Main.Farm.RecipeNames.Cast(Of String)())

        Dim Saved As String = OpCenter.currentFarm
        Restart()
        Threading.Thread.Sleep(1100)
        OpCenter.LoadFarm(Saved)
        Assert.Equal({"Lactation TMR"}, CNCPS_Main.Farm.RecipeNames.Cast(Of String)())
        Assert.Equal("Lactation TMR", Cow("Low Cows").Recipe.Name)

        OpCenter.ShowRecipesForm()
        F = CNCPS_Main.RecipesForm
        F.tsmCloseForm.PerformClick()
        Assert.True(F.IsDisposed)
    End Sub

    ''' <summary>
    ''' A recipe fed to a group and renamed is still fed to it, with its amounts, when the farm is
    ''' opened again.
    ''' </summary>
    <Fact>
    Public Sub RenamedRecipe_IsStillFedToItsGroup_WhenTheFarmIsOpenedAgain()
        Dim F As frmRecipes = LactationTMR()
        Answer(Sub(D) Reply(D, "Fresh TMR"))
        F.tsmRenameRecipe.PerformClick()

        Dim Saved As String = OpCenter.currentFarm
        Restart()
        Threading.Thread.Sleep(1100)
        OpCenter.LoadFarm(Saved)
        Assert.Equal("Fresh TMR", Cow("High Cows").Recipe?.Name)
        Assert.Equal({10.0F, 4.5F, 6.0F, 3.5F}, Amounts("High Cows"), New SingleComparer)
    End Sub

    ''' <summary>
    ''' Add/Remove Feeds with Select All brings every farm feed in at its default amount for
    ''' a lactating cow (the first one into the still empty recipe too); feeds move down and up and
    ''' are reordered in the Reorder Recipe Feeds dialog, each keeping its amount; a removed feed
    ''' takes its amount out of the day's total.
    ''' </summary>
    <Fact>
    Public Sub FeedList_AddedMovedReorderedAndRemoved_AmountsGoWithTheirFeeds()
        Dim F As frmRecipes = NewFarmWithCows()
        OpCenter.CreateRecipe("Lactation TMR")
        OpCenter.AssignRecipe("Location 1", "High Cows", "Lactation TMR")
        F.SetUp("Lactation TMR")

        Answer(Sub(D) CType(D, frmSelectRecipeFeeds).btnSelectAll.PerformClick())
        F.tsmAddFeeds.PerformClick()
        Assert.Equal({Silage, Hay, Corn, Soy, Lime}, FeedIDs("Lactation TMR"))
        Dim Defaults() As Single = FeedIDs("Lactation TMR").Select(Function(ID) CType(CNCPS_Main.Farm.Feeds(ID), clsFeed).LDC_DefaultAmt).ToArray()
        Assert.All(Defaults, Sub(A) Assert.True(A > 0))
        Assert.Equal(Defaults.Sum(), Cow("High Cows").TotalDMFed, 3)
        Assert.Equal(Defaults, Amounts("High Cows"), New SingleComparer)

        SelectFeed(F, Silage)
        F.tsmMoveRecipeFeedDown.PerformClick()
        SelectFeed(F, Lime)
        F.tsmMoveRecipeFeedUp.PerformClick()
        Assert.Equal({Hay, Silage, Corn, Lime, Soy}, FeedIDs("Lactation TMR"))

        ' Positions are given by clicking the feeds in the order wanted: Lime, Soy, Corn, then the rest.
        Answer(Sub(D)
                   Dim Grid = CType(D, frmReorderRecipeFeeds).fpFeeds.Sheets(0)
                   Grid.Cells(3, 1).Value = 1
                   Grid.Cells(4, 1).Value = 2
                   Grid.Cells(2, 1).Value = 3
                   CType(D, frmReorderRecipeFeeds).btnOK.PerformClick()
               End Sub)
        F.tsmReorderRecipeFeeds.PerformClick()
        Assert.Equal({Lime, Soy, Corn, Hay, Silage}, FeedIDs("Lactation TMR"))
        Assert.Equal({Lime, Soy, Corn, Hay, Silage}, Enumerable.Range(0, 5).Select(Function(r) CStr(F.fpRecipe.Sheets(0).Cells(r, 0).Value)))
        Assert.Equal({Defaults(4), Defaults(3), Defaults(2), Defaults(1), Defaults(0)}, Amounts("High Cows"), New SingleComparer)

        SelectFeed(F, Lime)
        F.tsmRemoveRecipeFeed.PerformClick()
        Assert.Equal({Soy, Corn, Hay, Silage}, FeedIDs("Lactation TMR"))
        Assert.Equal(Defaults.Sum() - Defaults(4), Cow("High Cows").TotalDMFed, 3)
        Assert.Equal({Defaults(3), Defaults(2), Defaults(1), Defaults(0)}, Amounts("High Cows"), New SingleComparer)

        ' Only Silage given 1 and Soy 3: place 2 goes to the first feed without a place, Soy keeps its 3.
        Answer(Sub(D)
                   Dim Grid = CType(D, frmReorderRecipeFeeds).fpFeeds.Sheets(0)
                   Grid.Cells(3, 1).Value = 1
                   Grid.Cells(0, 1).Value = 3
                   CType(D, frmReorderRecipeFeeds).btnOK.PerformClick()
               End Sub)
        F.tsmReorderRecipeFeeds.PerformClick()
        Assert.Equal({Silage, Corn, Soy, Hay}, FeedIDs("Lactation TMR"))
    End Sub

    ''' <summary>
    ''' The lactating cow (38.5 kg milk) on corn silage, alfalfa hay, ground corn and soybean
    ''' meal (24 kg DM) is evaluated by the model and the summary results show supply against
    ''' requirements in the ranges such a cow has; a kg more corn typed into the DM column raises
    ''' energy and protein supply; an as-fed amount sets the DM by the feed's DM; a DMI typed into
    ''' the total keeps the ration's proportions.
    ''' </summary>
    <Fact>
    Public Sub LactatingCowRation_IsEvaluated_AndFollowsTheAmountsTyped()
        Dim F As frmRecipes = LactationTMR()

        Assert.Equal("52.920", Result(F, "Inputted DMI (lbs/day)"))
        Dim Energy As Single = CSng(Result(F, "Supply")), Protein As Single = CSng(Result(F, "Supply", 2))
        Assert.InRange(Energy, 58.0F, 75.0F)
        Assert.InRange(Protein, 2200.0F, 2900.0F)
        Assert.InRange(CSng(Result(F, "% Required")), 95.0F, 125.0F)
        Assert.InRange(CSng(Result(F, "% Required", 2)), 90.0F, 115.0F)
        Assert.InRange(CSng(Result(F, "Lactation")), 40.0F, 45.0F)
        Assert.InRange(CSng(Result(F, "Lactation", 2)), 1700.0F, 1850.0F)
        Assert.InRange(CSng(Result(F, "CP (%DM)")), 15.0F, 18.0F)
        Assert.InRange(CSng(Result(F, "Rumen_pH")), 6.0F, 6.8F)
        Assert.InRange(CSng(Result(F, "Met", 2).TrimEnd("%"c)), 1.8F, 2.6F)
        Assert.InRange(CSng(Result(F, "Lys", 2).TrimEnd("%"c)), 5.8F, 7.2F)
        Assert.InRange(CSng(Result(F, "Ca", 1, 2).Split(" "c)(0)), 0.3F, 0.6F)
        ' N eaten (CP / 6.25) is milk, urine and fecal N; methane about 6 % of gross energy.
        Dim NIntake As Single = CSng(Result(F, "Intake (g)", 1, 3))
        Assert.InRange(NIntake, 24000 * CSng(Result(F, "CP (%DM)")) / 100 / 6.25F - 3, 24000 * CSng(Result(F, "CP (%DM)")) / 100 / 6.25F + 3)
        Assert.InRange(CSng(Result(F, "Productive (g)", 1, 3)) + CSng(Result(F, "Urine (g)", 1, 3)) + CSng(Result(F, "Fecal (g)", 1, 3)), NIntake - 2, NIntake + 2)
        Assert.InRange(CSng(Result(F, "CH4 (Mcal)", 1, 3)), 4.5F, 7.5F)

        Enter(F, 2, 1, 7.0F * Lbs)
        Assert.Equal(25.0F, Cow("High Cows").TotalDMFed, 3)
        Assert.True(CSng(Result(F, "Supply")) > Energy + 2)
        Assert.True(CSng(Result(F, "Supply", 2)) > Protein + 50)

        ' 30 kg of corn silage as fed is 30 x 35.1 % DM.
        Enter(F, 0, 2, 30.0F * Lbs)
        Assert.Equal(30.0F * CType(CNCPS_Main.Farm.Feeds(Silage), clsFeed).DM / 100, Amounts("High Cows")(0), 2)

        Enter(F, 5, 1, 24.0F * Lbs)
        Assert.Equal(24.0F, Cow("High Cows").TotalDMFed, 3)
        Assert.Equal(7.0F / 25.53F * 24, Amounts("High Cows")(2), 1)
        Assert.Equal("52.920", Result(F, "Inputted DMI (lbs/day)"))
    End Sub

    ''' <summary>
    ''' Generate Summary Results Report previews the summary sheet shown.
    ''' </summary>
    <Fact>
    Public Sub SummaryResultsReport_IsPreviewed()
        Dim F As frmRecipes = LactationTMR()
        Dim Shown As String = Nothing
        Answer(Sub(D) Shown = D.Text)
        F.tsm_SumResReport.PerformClick()
        Assert.Equal("Print Preview - " & F.fpSumResults.ActiveSheet.SheetName, Shown)
        Assert.Equal("Summary Results", CStr(F.fpSumResults.ActiveSheet.Cells(0, 0).Value))
    End Sub

#End Region

    Friend Class SingleComparer
        Implements IEqualityComparer(Of Single)
        Public Overloads Function Equals(ByVal x As Single, ByVal y As Single) As Boolean Implements IEqualityComparer(Of Single).Equals
            Return Math.Abs(x - y) < 0.001
        End Function
        Public Overloads Function GetHashCode(ByVal obj As Single) As Integer Implements IEqualityComparer(Of Single).GetHashCode
            Return 0
        End Function
    End Class

End Class
