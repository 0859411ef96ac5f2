Imports C1.C1Preview
Imports CNCPSv65

''' <summary>
''' Reports through the program's own routines on a farm built as a user builds it: library
''' feeds transferred, two recipes with amounts, two locations each with a cattle group fed one
''' recipe. Each report is made into its report window, and the document is read back for the
''' values the model computed for the group.
''' </summary>
Public Class ReportTests
    Inherits OpenFarmTestBase

#Region " Set-up "

    Public Sub New()
        ' Weights shown in kg, as the model keeps them.
        CNCPS_Main.Settings.Metric = True
        BuildFarm()
    End Sub

    ''' <summary>
    ''' Location 1 holds 100 "High Cows" (lactating) fed "Lactation TMR"; "Dry Pen" holds 40
    ''' "Dry Cows" fed "Dry TMR".
    ''' </summary>
    Private Sub BuildFarm()
        OpCenter.CreateFarm("Report Farm")
        Dim LibPath As String = CNCPS_Main.CNCPSFeedLibPathName
        Dim Names() As String = {"Corn Silage Normal", "Alfalfa Hay Mid Maturity", "Corn Grain Ground Dry", "Soybean Meal Solvent 48", "Limestone Ground"}
        For i As Integer = 0 To Names.Length - 1
            OpCenter.TransferFeedFromLibraryToFarm(LibPath, CNCPS_Main.FeedLibrariesPwd, "NRC2001", CStr(i + 1), Names(i))
        Next
        OpCenter.CreateRecipe("Lactation TMR")
        OpCenter.CreateRecipe("Dry TMR")
        For Each ID As String In CNCPS_Main.Farm.FeedIDs
            OpCenter.AddFeedToRecipe("Lactation TMR", CNCPS_Main.Farm.Feeds(ID))
            OpCenter.AddFeedToRecipe("Dry TMR", CNCPS_Main.Farm.Feeds(ID))
        Next

        OpCenter.CreateNewCattle("Location 1", "High Cows", "Lactating Dairy Cow")
        FeedGroup("Location 1", "High Cows", 100, "Lactation TMR", {10.0F, 4.5F, 6.0F, 3.5F, 0.2F})
        OpCenter.CreateLocation("Dry Pen")
        OpCenter.CreateNewCattle("Dry Pen", "Dry Cows", "Dry Cow")
        FeedGroup("Dry Pen", "Dry Cows", 40, "Dry TMR", {5.0F, 6.0F, 1.0F, 0.5F, 0.1F})
    End Sub

    ''' <summary>
    ''' Gives the group the recipe, the recipe its kg DM amounts, and the group the recipe's total
    ''' as its intake, as the recipes form does.
    ''' </summary>
    Private Sub FeedGroup(ByVal Location As String, ByVal Cattle As String, ByVal NumAnimals As Integer, ByVal Recipe As String, ByVal DMAmounts() As Single)
        OpCenter.AssignRecipe(Location, Cattle, Recipe)
        OpCenter.EditCattle(Location, Cattle, "Number of Animals", NumAnimals)
        OpCenter.EditCattle(Location, Cattle, "TotalDMFed", OpCenter.EditRecipe(Recipe, New ArrayList(DMAmounts)))
    End Sub

    ''' <summary>The report window last opened.</summary>
    Private Function LastReport() As frmReport
        Return CNCPS_Main.MainForm.MdiChildren.OfType(Of frmReport)().Last()
    End Function

    ''' <summary>Every text in the document body, tables cell by cell.</summary>
    Private Shared Function Texts(ByVal Doc As C1PrintDocument) As List(Of String)
        Dim L As New List(Of String)
        For Each O As RenderObject In Doc.Body.Children
            If TypeOf O Is RenderText Then
                L.Add(DirectCast(O, RenderText).Text)
            ElseIf TypeOf O Is RenderTable Then
                Dim T As RenderTable = DirectCast(O, RenderTable)
                For r As Integer = 0 To T.Rows.Count - 1
                    For c As Integer = 0 To T.Cols.Count - 1
                        L.Add(T.Cells(r, c).Text)
                    Next
                Next
            End If
        Next
        Return L
    End Function

    ''' <summary>The row whose first cell holds Text.</summary>
    Private Shared Function RowOf(ByVal T As RenderTable, ByVal Text As String) As Integer
        Return Enumerable.Range(0, T.Rows.Count).First(Function(r) T.Cells(r, 0).Text = Text)
    End Function

#End Region

#Region " Tests "

    ''' <summary>
    ''' Each single-group report of the Reports menu, for the lactating group, opens in its report
    ''' window with the header, disclaimer and zoom from the settings, and holds a value the model
    ''' computed for that group.
    ''' </summary>
    <Theory>
    <InlineData("One Page Summary")>
    <InlineData("Diet Summary")>
    <InlineData("Min/Vit Report")>
    <InlineData("Amino Acid Report")>
    <InlineData("Fatty Acids Report")>
    <InlineData("Excretion Report")>
    <InlineData("Advanced Rumen Values")>
    Public Sub SingleGroupReport_ShowsTheGroupsModelValues(ByVal ReportName As String)
        With CNCPS_Main.Settings
            .ReportHeader = "Valley Dairy Nutrition"
            .UseDisclaimer = True
            .Disclaimer = "Estimates only."
            .DefaultZoom = 150
        End With
        OpCenter.curLocation = "Location 1"
        OpCenter.curCattle = "High Cows"

        ReportsCode.CreateReport(ReportName)

        Dim R As frmReport = LastReport()
        Dim C As clsCattle = CNCPS_Main.Farm.Locations("Location 1").Cattle("High Cows")
        Dim Expected As String = ""
        Select Case ReportName
            Case "One Page Summary" : Expected = Format(C.MEng_Total_Bal, "0.0") & " Mcal"
            Case "Diet Summary" : Expected = Format(C.GIT.per_Ca_Total, "0.00")
            Case "Min/Vit Report" : Expected = Format(C.GIT.Ca_Total, "0.00")
            Case "Amino Acid Report" : Expected = Format(C.GIT.LowerTract.AA_Abs(0) + C.Reserves.Target_BCS_Loss_Rel_AA(0), "0.0")
            Case "Fatty Acids Report" : Expected = Format(C.GIT.LowerTract.Total_Duodenal_C18_0, "0.00")
            Case "Excretion Report" : Expected = Format(C.GrpWetFeces, "#,##0")
            Case "Advanced Rumen Values" : Expected = Format(C.GIT.Rumen.N_Intake, "0.00") & " g"
        End Select
        Assert.EndsWith("(Location 1:High Cows)", R.Text)
        Assert.Contains(Expected, Texts(R.Doc))
        Assert.Equal("Valley Dairy Nutrition", DirectCast(R.Doc.PageLayout.PageHeader, RenderTable).Cells(0, 0).Text)
        Assert.Equal("Estimates only.", DirectCast(R.Doc.PageLayout.PageFooter, RenderText).Text)
        Assert.Equal(1.5, R.PrintPreview.PreviewPane.ZoomFactor)
    End Sub

    ''' <summary>
    ''' A new farm has its first location but no cattle group yet: a single-group report opens
    ''' nothing.
    ''' </summary>
    <Fact>
    Public Sub SingleGroupReport_OnAFarmWithNoCattleGroup_OpensNoWindow()
        TestWindows.CloseFarm()
        OpCenter.CreateFarm("Empty Farm")

        ReportsCode.CreateReport("One Page Summary")

        Assert.Empty(CNCPS_Main.MainForm.MdiChildren.OfType(Of frmReport)())
    End Sub

    ''' <summary>
    ''' The feed requirements of both groups per month, as fed, by group, location and farm: the
    ''' group and location tables hold the lactating group's monthly silage, and the farm table
    ''' counts the animals of both groups.
    ''' </summary>
    <Fact>
    Public Sub MultiGroupReport_FeedRequirementsPerMonth_ByGroupLocationAndFarm()
        CNCPS_Main.Settings.ReportFooter = "Prepared for Report Farm"

        ReportsCode.CreateMultiGroupReport("Feed Requirements Report", True, True, True,
                                           New ArrayList({"Location 1.High Cows", "Dry Pen.Dry Cows"}),
                                           New ArrayList({"Location 1", "Dry Pen"}), "per Month", "As-Fed Basis", True)

        Dim R As frmReport = LastReport()
        Dim Tables As List(Of RenderTable) = R.Doc.Body.Children.OfType(Of RenderTable)().ToList()
        Dim C As clsCattle = CNCPS_Main.Farm.Locations("Location 1").Cattle("High Cows")
        Dim Silage As Single = C.Recipe.Get_AFamt(RecipeTests.Silage, C.TotalDMFed)
        Silage = Silage * 30 * C.NumAnimals
        Assert.Equal("Feed Requirements Report", R.Text)
        Assert.Equal("Prepared for Report Farm", DirectCast(R.Doc.PageLayout.PageFooter, RenderText).Text)
        Assert.Equal(4, Tables.Count)
        Assert.Equal("Location 1.High Cows", Tables(1).Cells(0, 1).Text)
        Assert.Equal(Format(Silage, "0.0"), Tables(1).Cells(RowOf(Tables(1), RecipeTests.Silage), 1).Text)
        Assert.Equal("Location 1", Tables(2).Cells(0, 1).Text)
        Assert.Equal(Format(Silage, "0.0"), Tables(2).Cells(RowOf(Tables(2), RecipeTests.Silage), 1).Text)
        Assert.Equal("140", Tables(3).Cells(RowOf(Tables(3), "# Animals"), 1).Text)
    End Sub

    ''' <summary>
    ''' At the location level each feed row holds the sum over the location's groups, and a
    ''' location without groups, listed first, holds 0 in its own column.
    ''' </summary>
    <Fact>
    Public Sub MultiGroupReport_ByLocation_SumsTheLocationsGroups()
        OpCenter.CreateLocation("Empty Pen")
        OpCenter.CreateNewCattle("Location 1", "Fresh Cows", "Lactating Dairy Cow")
        FeedGroup("Location 1", "Fresh Cows", 20, "Dry TMR", {5.0F, 6.0F, 1.0F, 0.5F, 0.1F})

        ReportsCode.CreateMultiGroupReport("Feed Requirements Report", False, True, False, New ArrayList,
                                           New ArrayList({"Empty Pen", "Location 1"}), "per Month", "As-Fed Basis", True)

        Dim T As RenderTable = LastReport().Doc.Body.Children.OfType(Of RenderTable)().Last()
        Dim Silage As Single = 0
        For Each C As clsCattle In {CNCPS_Main.Farm.Locations("Location 1").Cattle("High Cows"), CNCPS_Main.Farm.Locations("Location 1").Cattle("Fresh Cows")}
            Silage = Silage + C.Recipe.Get_AFamt(RecipeTests.Silage, C.TotalDMFed) * 30 * C.NumAnimals
        Next
        Assert.Equal("0.0", T.Cells(RowOf(T, RecipeTests.Silage), 1).Text)
        Assert.Equal(Format(Silage, "0.0"), T.Cells(RowOf(T, RecipeTests.Silage), 2).Text)
    End Sub

    ''' <summary>
    ''' Per cycle by location, with two groups of 300 and 200 days in the first location: its days
    ''' cell lists both cycles, and each location's column holds its own groups' amounts.
    ''' </summary>
    <Fact>
    Public Sub MultiGroupReport_PerCycle_ByLocation_ShowsEachGroupsCycle()
        OpCenter.CreateNewCattle("Location 1", "Fresh Cows", "Lactating Dairy Cow")
        FeedGroup("Location 1", "Fresh Cows", 20, "Dry TMR", {5.0F, 6.0F, 1.0F, 0.5F, 0.1F})
        OpCenter.EditCattle("Location 1", "High Cows", "Days In Cycle", 300)
        OpCenter.EditCattle("Location 1", "Fresh Cows", "Days In Cycle", 200)

        ReportsCode.CreateMultiGroupReport("Feed Requirements Report", False, True, False, New ArrayList,
                                           New ArrayList({"Location 1", "Dry Pen"}), "per Cycle", "As-Fed Basis", True)

        Dim T As RenderTable = LastReport().Doc.Body.Children.OfType(Of RenderTable)().Last()
        Assert.Equal("300/200", T.Cells(2, 1).Text)
        Dim Col As Integer = 1
        For Each Loc As String In {"Location 1", "Dry Pen"}
            Dim Silage As Single = 0
            For Each Name As String In CNCPS_Main.Farm.Locations(Loc).CattleNames
                Dim C As clsCattle = CNCPS_Main.Farm.Locations(Loc).Cattle(Name)
                Silage = Silage + C.Recipe.Get_AFamt(RecipeTests.Silage, C.TotalDMFed) * C.DaysInCycle * C.NumAnimals
            Next
            Assert.Equal(Format(Silage, "0.0"), T.Cells(RowOf(T, RecipeTests.Silage), Col).Text)
            Col += 1
        Next
    End Sub

    ''' <summary>
    ''' The two groups side by side, each with its own ration, intake and ME supply.
    ''' </summary>
    <Fact>
    Public Sub GroupRationComparison_ShowsEachGroupsValues()
        ReportsCode.CreateReport("Group/Ration Comparison Report", New ArrayList({"Location 1", "Dry Pen"}), New ArrayList({"High Cows", "Dry Cows"}))

        Dim R As frmReport = LastReport()
        Dim T As RenderTable = R.Doc.Body.Children.OfType(Of RenderTable)().ElementAt(1)
        Assert.Equal("Group/Ration Comparison Report", R.Text)
        Dim Col As Integer = 1
        For Each C As clsCattle In {CNCPS_Main.Farm.Locations("Location 1").Cattle("High Cows"), CNCPS_Main.Farm.Locations("Dry Pen").Cattle("Dry Cows")}
            Assert.Equal(C.Name, T.Cells(0, Col).Text)
            Assert.Equal(C.Recipe.Name, T.Cells(RowOf(T, "Ration"), Col).Text)
            Assert.Equal(Format(C.GIT.TotalDMFed, "0.000"), T.Cells(RowOf(T, "Inputted DMI"), Col).Text)
            Assert.Equal(Format(C.GIT.Total_ME / C.MEng_Total_Req * 100, "0.0"), T.Cells(RowOf(T, "ME (%Req)"), Col).Text)
            Col += 1
        Next
    End Sub

    ''' <summary>
    ''' Batch sheets on head count for two feedings of 70 and 30 %, forage rounded to 20 kg: one
    ''' sheet per feeding, columns two steps either side of the base number, each forage amount
    ''' the feeding's share of the ration as fed, rounded.
    ''' </summary>
    <Fact>
    Public Sub BatchSheets_PerFeeding_RoundedToTheForageStep()
        Dim C As clsCattle = CNCPS_Main.Farm.Locations("Location 1").Cattle("High Cows")
        C.BatchSheet_NumAnimals = True
        C.BaseNumInGroup = 100
        C.StepSize = 10
        C.FeedingFrac1 = 70
        C.FeedingFrac2 = 30
        C.ForageRound = 20
        C.ShowBatchesGrid = True
        C.ShowRunningTotals = False

        ReportsCode.CreateReport("Batch Report", Nothing, Nothing, "Location 1", "High Cows")

        Dim R As frmReport = LastReport()
        Dim Tables As List(Of RenderTable) = R.Doc.Body.Children.OfType(Of RenderTable)().ToList()
        Dim AsFed As Single = New clsRation(C.Recipe, C.TotalDMFed).AsFed(RecipeTests.Silage)
        Assert.Equal("Batch Report (Location 1:High Cows)", R.Text)
        Assert.Equal(4, Tables.Count)
        Assert.Equal("High Cows Batch Sheet - Feeding #1 (70%)", Tables(0).Cells(0, 0).Text)
        Assert.Equal("High Cows Batch Sheet - Feeding #2 (30%)", Tables(2).Cells(0, 0).Text)
        Assert.Equal({"80", "90", "100", "110", "120"}, Enumerable.Range(2, 5).Select(Function(i) Tables(1).Cells(1, i).Text).ToArray())
        Dim Share As Single = 0.7F
        For Each Sheet As RenderTable In {Tables(1), Tables(3)}
            Dim Expected As Double = Math.Round(AsFed * 100 * Share / 20, 0) * 20
            Assert.Equal(Format(Expected, "0"), Sheet.Cells(RowOf(Sheet, RecipeTests.Silage), 4).Text)
            Share = 0.3F
        Next
    End Sub

    ''' <summary>
    ''' A batch sheet on head count with the silage's DM varying and no running total: each
    ''' column's total is the sum of the fixed feeds' rows and the silage's row at its own DM.
    ''' </summary>
    <Fact>
    Public Sub BatchSheets_VaryingDMFeed_TotalsTakeItsOwnDMRow()
        Dim C As clsCattle = CNCPS_Main.Farm.Locations("Location 1").Cattle("High Cows")
        C.BatchSheet_NumAnimals = True
        C.BaseNumInGroup = 100
        C.StepSize = 10
        C.ShowRunningTotals = False
        CType(CNCPS_Main.Farm.Recipes(C.RecipeName).Feeds(RecipeTests.Silage), clsFeed).VaryDM = True

        ReportsCode.CreateReport("Batch Report", Nothing, Nothing, "Location 1", "High Cows")

        Dim T As RenderTable = LastReport().Doc.Body.Children.OfType(Of RenderTable)().Last()
        Dim SilageRow As Integer = RowOf(T, RecipeTests.Silage)
        Dim TotalRow As Integer = RowOf(T, "Total")
        For Col As Integer = 2 To 6
            Dim Sum As Double = CDbl(T.Cells(SilageRow + 2, Col).Text)
            For r As Integer = 2 To TotalRow - 1
                If T.Cells(r, 0).Text <> "" AndAlso r <> SilageRow Then Sum += CDbl(T.Cells(r, Col).Text)
            Next
            Assert.Equal(Format(Sum, "0"), T.Cells(TotalRow, Col).Text)
        Next
    End Sub

    ''' <summary>
    ''' A location with no cattle group picked in the batch window drops the group picked before,
    ''' so View Batch Sheet opens nothing and later reports do not pair that group with it.
    ''' </summary>
    <Fact>
    Public Sub BatchSheets_LocationWithNoGroup_DropsTheOldGroup()
        OpCenter.CreateLocation("Empty Pen")
        Dim F As New frmBatchReport
        F.Show()
        F.cboLocations.SelectedItem = "Empty Pen"

        F.btnViewBatchSheet.PerformClick()

        Assert.Equal("", OpCenter.curCattle)
        Assert.Empty(CNCPS_Main.MainForm.MdiChildren.OfType(Of frmReport)())
    End Sub

#End Region

End Class
