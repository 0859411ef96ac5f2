Imports CNCPSv65

''' <summary>
''' The optimiser windows on a farm file made through the program's own routines (library feeds,
''' a lactating cow group and its recipe): constraints edited in the optimiser are saved when it
''' closes and come back when it is opened again, also after the farm is opened again; an optimised
''' ration accepted in the results window replaces the recipe's amounts and the group is evaluated
''' on it. Grid edits and the ration pick are made by calling the windows' own handlers.
''' </summary>
Public Class OptimizerFormTests
    Inherits OpenFarmTestBase

#Region " Set-up "

    Private Const LocationName As String = "Location 1"
    Private Const CattleName As String = "High Cows"
    Private Const RecipeName As String = "High TMR"

    ''' <summary>
    ''' A new farm with four library feeds and a lactating cow group fed a recipe of them at
    ''' 24 kg DM/d.
    ''' </summary>
    Public Sub New()
        OpCenter.CreateFarm("Optimiser Farm")
        Dim Names() As String = {"Corn Silage Normal", "Alfalfa Hay Mid Maturity", "Corn Grain Ground Dry", "Soybean Meal Solvent 48"}
        For i As Integer = 0 To Names.Length - 1
            OpCenter.TransferFeedFromLibraryToFarm(CNCPS_Main.CNCPSFeedLibPathName, CNCPS_Main.FeedLibrariesPwd, "NRC2001", CStr(i + 1), Names(i))
        Next
        OpCenter.CreateNewCattle(LocationName, CattleName, "Lactating Dairy Cow")
        OpCenter.CreateRecipe(RecipeName)
        For Each ID As String In CNCPS_Main.Farm.FeedIDs
            OpCenter.AddFeedToRecipe(RecipeName, CNCPS_Main.Farm.Feeds(ID))
        Next
        Dim Total As Single = OpCenter.EditRecipe(RecipeName, New ArrayList(New Single() {11, 4.5, 6, 2.5}))
        OpCenter.AssignRecipe(LocationName, CattleName, RecipeName)
        OpCenter.EditCattle(LocationName, CattleName, "TotalDMFed", Total)
    End Sub

    Private Const Members As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance

    ''' <summary>
    ''' A value typed into a constraints cell: edit mode on, the new value, edit mode off.
    ''' </summary>
    Private Shared Sub TypeIntoCell(ByVal F As frmOptimizer, ByVal Sheet As Integer, ByVal Row As Integer, ByVal Col As Integer, ByVal Value As Object)
        F.fpConstraints.ActiveSheetIndex = Sheet
        F.fpConstraints.Sheets(Sheet).SetActiveCell(Row, Col)
        GetType(frmOptimizer).GetMethod("fpConstraints_EditModeOn", Members).Invoke(F, New Object() {F.fpConstraints, EventArgs.Empty})
        F.fpConstraints.Sheets(Sheet).Cells(Row, Col).Value = Value
        GetType(frmOptimizer).GetMethod("fpConstraints_EditModeOff", Members).Invoke(F, New Object() {F.fpConstraints, EventArgs.Empty})
    End Sub

    ''' <summary>Row of a nutrient on the constraints sheet.</summary>
    Private Shared Function NutrientRow(ByVal F As frmOptimizer, ByVal Name As String) As Integer
        For Row As Integer = 0 To F.fpConstraints.Sheets(0).Rows.Count - 1
            If CStr(F.fpConstraints.Sheets(0).Cells(Row, 1).Value) = Name Then Return Row
        Next
        Return -1
    End Function

#End Region

#Region " Tests "

    <Fact>
    Public Sub OptimizerConstraints_SavedOnClose_ComeBackWhenReopened_AndAfterTheFarmIsOpenedAgain()
        Dim F As New frmOptimizer
        F.Show()
        Dim NFC As Integer = NutrientRow(F, "NFC (%DM)")
        ' NFC at most 37 % of DM (40 by default) and corn grain at $150/ton.
        TypeIntoCell(F, 0, NFC, 5, 37.0)
        TypeIntoCell(F, 1, 2, 2, 150.0)
        F.Close()

        F = New frmOptimizer
        Assert.Equal(37.0, CDbl(F.fpConstraints.Sheets(0).Cells(NFC, 5).Value))
        Assert.Equal(150.0, CDbl(F.fpConstraints.Sheets(1).Cells(2, 2).Value), 3)
        F.Dispose()

        ' The program is closed and started again, and the farm is opened. Opening writes a working
        ' copy stamped to the second; a stamp equal to the file's own would copy the file onto itself.
        Dim FarmFile As String = OpCenter.currentFarm
        TestWindows.CloseFarm()
        CNCPS_Main.CattleOpts = Nothing
        Threading.Thread.Sleep(1100)
        OpCenter.LoadFarm(FarmFile)
        OpCenter.curLocation = LocationName
        OpCenter.curCattle = CattleName
        F = New frmOptimizer
        Assert.Equal(37.0, CDbl(F.fpConstraints.Sheets(0).Cells(NFC, 5).Value))
        Assert.Equal(150.0, CDbl(F.fpConstraints.Sheets(1).Cells(2, 2).Value), 3)
        F.Dispose()
    End Sub

    <Fact>
    Public Sub OptimizedRation_Accepted_ReplacesTheRecipeAmounts_AndTheGroupIsEvaluatedOnIt()
        OpCenter.ShowRecipesForm()
        Dim Group As clsCattle = CNCPS_Main.Farm.Locations(LocationName).Cattle(CattleName)
        Group.Evaluate()
        Dim OldME As Single = Group.MEng_Total_Supply
        Dim TotalDMFed As Single = Group.TotalDMFed

        ' The optimiser as its window builds it for the current group, run with its defaults.
        Dim Opt As New clsOptimizer(New clsCattle(Group, "N/A"), New ArrayList(CNCPS_Main.Farm.Recipes(RecipeName).Feeds))
        Opt.Optimize()
        Assert.True(Opt.OptRations.Count >= 2)

        Dim R As New frmOptResults
        R.SetUp(Group, Opt)
        R.Show()
        R.radAF.Checked = True
        ' The second optimised ration is picked (a click on its column) and accepted.
        GetType(frmOptResults).GetField("selRecipe", Members).SetValue(R, 1)
        R.btnAcceptToOpt.PerformClick()

        ' The farm's recipe and the group's copy of it hold the picked ration's shares; the group
        ' keeps its own intake and has been evaluated on the new recipe.
        Dim Picked As clsRecipe = CType(Opt.OptRecipes(1), clsRecipe)
        For j As Integer = 0 To Picked.Feeds.Count - 1
            Assert.Equal(CDbl(Picked.perDM(j)), CDbl(CNCPS_Main.Farm.Recipes(RecipeName).perDM(j)), 2)
            Assert.Equal(CDbl(Picked.perDM(j)), CDbl(Group.Recipe.perDM(j)), 2)
        Next
        Assert.Equal(TotalDMFed, Group.TotalDMFed)
        Dim Check As New clsCattle(Group, "N/A")
        Check.Evaluate()
        Assert.NotEqual(OldME, Check.MEng_Total_Supply)
        Assert.Equal(Check.MEng_Total_Supply, Group.MEng_Total_Supply)
    End Sub

#End Region

End Class
