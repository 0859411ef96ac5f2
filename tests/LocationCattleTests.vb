' Tests that drive the program's own routines on an open farm: locations and cattle groups are
' created, edited, copied, cut, pasted and deleted, and the results are checked in memory and on
' the open grids. Each test then pauses a little over a second, takes the current farm file name,
' restarts and loads that file again, so that every later check reads what the file held rather
' than what was still in memory. The last test works on a single evaluated cow and needs no farm
' file.
Imports CNCPSv65

''' <summary>
''' Locations and cattle groups of an open farm through the program's own routines, with the
''' Locations and Cattle Inputs windows open as the user has them: each change goes to the farm
''' file, which is then opened again to read it back.
''' </summary>
Public Class LocationCattleTests
    Inherits OpenFarmTestBase

    ''' <summary>The six animal types of the program's cattle defaults, with their breed.</summary>
    Private Shared ReadOnly AnimalTypes(,) As String = {{"Lactating Dairy Cow", "Holstein"}, {"Lactating Beef Cow", "Angus"},
        {"Dry Cow", "Holstein"}, {"Replacement Heifer", "Holstein"}, {"Growing/Finishing", "Angus"}, {"Dual Purpose", "Holstein"}}

    <Fact>
    Public Sub Locations_CreatedRenamedCopiedDeletedAndEdited_ReachTheFileAndTheirCattle()
        OpCenter.CreateFarm("Dairy North")
        OpCenter.ShowLocationsForm()
        OpCenter.CreateLocation("Heifer Barn")
        OpCenter.CreateNewCattle("Heifer Barn", "Heifers", "Replacement Heifer")
        ' Passing an existing location makes this one a copy of Location 1; it is deleted again
        ' below, which leaves two locations (Location 1 and Dry Lot Pen).
        OpCenter.CreateLocation("Copy of Location 1", CNCPS_Main.Farm.Locations("Location 1"))
        OpCenter.RenameLocation("Heifer Barn", "Dry Lot Pen")
        OpCenter.DeleteLocation("Copy of Location 1")
        ' Edits are entered in the grid's imperial units and stored in metric; after reloading, 41
        ' deg F reads back as 5.0 C, 5 mph as 8.05 and 2 in as 5.08.
        OpCenter.EditLocation("Dry Lot Pen", "Temperature (deg. F)", 41)
        OpCenter.EditLocation("Dry Lot Pen", "Wind Speed (mph)", 5)
        OpCenter.EditLocation("Dry Lot Pen", "Mud Depth (in)", 2)
        OpCenter.EditLocation("Dry Lot Pen", "Location Type", "Dry Lots")
        ' The largest dry lot walks as far as Dry Lots.
        OpCenter.EditLocation("Location 1", "Location Type", "Dry Lot (> 200 sq. ft/hd)")
        Assert.Equal(CNCPS_Main.Farm.Locations("Dry Lot Pen").FlatDistance, CNCPS_Main.Farm.Locations("Location 1").FlatDistance)
        ' A humidity of 150 is outside 0 to 100 and is refused with an ApplicationException;
        ' ThrowsAny also accepts a type derived from it.
        Dim Refused As Exception = Assert.ThrowsAny(Of ApplicationException)(Sub() OpCenter.EditLocation("Dry Lot Pen", "Relative Humidity (%)", 150))
        Assert.Equal("Invalid RH Value" & vbNewLine & "RH must be between 0 and 100.", Refused.Message)
        With CNCPS_Main.LocationsForm.fpLocations.Sheets(0)
            ' The grid has one column per location, in this order, after the copy was deleted and
            ' Heifer Barn was renamed.
            Assert.Equal(New String() {"Location 1", "Dry Lot Pen"}, Enumerable.Range(0, .ColumnCount).Select(Function(c) .Columns(c).Label).ToArray())
        End With

        Threading.Thread.Sleep(1100)
        Dim Saved As String = OpCenter.currentFarm
        Restart()
        OpCenter.LoadFarm(Saved)

        Dim Pen As clsLocation = CNCPS_Main.Farm.Locations("Dry Lot Pen")
        Assert.Equal(2, CNCPS_Main.Farm.LocationNames.Count)
        Assert.Equal(5.0F, Pen.Temp, 3)
        Assert.Equal(8.05F, Pen.Wind, 2)
        Assert.Equal(5.08F, Pen.MudDepth, 2)
        Assert.Equal("Dry Lots", Pen.LocationType)
        ' A Dry Lots location stands its cattle 18 hours, and the group placed in the pen carries
        ' the location's converted inputs.
        Assert.Equal(18.0F, Pen.HrsStanding)
        ' The location's inputs reach its cattle.
        Dim Heifers As clsCattle = Pen.Cattle("Heifers")
        Assert.Equal("Dry Lot Pen", Heifers.Location)
        Assert.Equal(5.0F, Heifers.Temp, 3)
        Assert.Equal(5.08F, Heifers.MudDepth, 2)
        Assert.Equal(18.0F, Heifers.HrsStanding)

        ' A name of digits stays the same text in the file.
        OpCenter.RenameLocation("Dry Lot Pen", "007")
        Threading.Thread.Sleep(1100)
        Saved = OpCenter.currentFarm
        Restart()
        OpCenter.LoadFarm(Saved)
        Assert.Equal("007", CNCPS_Main.Farm.Locations("007").Cattle("Heifers").Location)
    End Sub

    <Fact>
    Public Sub CattleGroups_OfEachAnimalType_CreatedRenamedCutCopiedPastedDeleted_ReachTheFile()
        OpCenter.CreateFarm("Dairy North")
        OpCenter.CreateLocation("Dry Cow Barn")
        OpCenter.ShowCattleInputsForm()
        Dim Inputs As frmCattleInputs = CNCPS_Main.CattleInputsForm
        ' Creates Group 0 to Group 5 in Location 1, one group for each animal type row.
        For i As Integer = 0 To AnimalTypes.GetUpperBound(0)
            OpCenter.CreateNewCattle("Location 1", "Group " & i, AnimalTypes(i, 0))
        Next
        OpCenter.RenameCattle("Location 1", "Group 0", "Fresh Cows")
        Inputs.Cattle_Copy("Location 1", "Fresh Cows")
        ' Sheet 2 is taken as Dry Cow Barn and sheet 1 as Location 1, so one paste goes to the
        ' other location and one goes back to the same location.
        Inputs.fpCattleInputs.ActiveSheetIndex = 2
        Inputs.Cattle_Paste()
        Inputs.fpCattleInputs.ActiveSheetIndex = 1
        Inputs.Cattle_Paste()
        ' Cut then paste moves Group 2 to Dry Cow Barn, where it keeps its Dry Cow type.
        Inputs.Cattle_Cut("Location 1", "Group 2")
        Inputs.fpCattleInputs.ActiveSheetIndex = 2
        Inputs.Cattle_Paste()
        Inputs.Cattle_Delete("Location 1", "Group 5")

        ' One column per group on the All Locations sheet.
        Assert.Equal(7, Enumerable.Range(0, Inputs.fpCattleInputs.Sheets(0).ColumnCount).Count(Function(c) CStr(Inputs.fpCattleInputs.Sheets(0).Cells(0, c).Value) <> ""))

        Threading.Thread.Sleep(1100)
        Dim Saved As String = OpCenter.currentFarm
        Restart()
        OpCenter.LoadFarm(Saved)

        Dim Barn As clsLocation = CNCPS_Main.Farm.Locations("Location 1")
        ' Both sides are sorted so that the order in the file does not matter; a copy pasted into
        ' its own location is named with two spaces after "Copy of".
        Assert.Equal(New String() {"Fresh Cows", "Group 1", "Group 3", "Group 4", "Copy of  Fresh Cows"}.OrderBy(Function(n) n), Barn.CattleNames.Cast(Of String).OrderBy(Function(n) n))
        Assert.Equal(New String() {"Fresh Cows", "Group 2"}.OrderBy(Function(n) n), CNCPS_Main.Farm.Locations("Dry Cow Barn").CattleNames.Cast(Of String).OrderBy(Function(n) n))
        For Each i As Integer In {1, 3, 4}
            Assert.Equal(AnimalTypes(i, 0), Barn.Cattle("Group " & i).AnimalType)
            Assert.Equal(AnimalTypes(i, 1), Barn.Cattle("Group " & i).Breed_1)
        Next
        Assert.Equal("Dry Cow", CNCPS_Main.Farm.Locations("Dry Cow Barn").Cattle("Group 2").AnimalType)
        Assert.Equal("Lactating Dairy Cow", Barn.Cattle("Fresh Cows").AnimalType)
    End Sub

    <Fact>
    Public Sub CattleInputs_Edited_AreSavedAndShown_AndABreedOfDashTakesHolstein()
        OpCenter.CreateFarm("Dairy North")
        OpCenter.CreateNewCattle("Location 1", "Fresh Cows", "Lactating Dairy Cow")
        OpCenter.CreateNewCattle("Location 1", "Dry Cows", "Dry Cow")
        OpCenter.ShowCattleInputsForm()
        OpCenter.EditCattle("Location 1", "Fresh Cows", "Mean SBW (lbs)", 1400)
        OpCenter.EditCattle("Location 1", "Fresh Cows", "Days Since Calving", 120)
        OpCenter.EditCattle("Location 1", "Fresh Cows", "Milk Production (lbs/day)", 90)
        OpCenter.EditCattle("Location 1", "Fresh Cows", "Milk Fat", 3.9)
        OpCenter.EditCattle("Location 1", "Fresh Cows", "Milk True Protein", 3.2)
        OpCenter.EditCattle("Location 1", "Fresh Cows", "Primary Breed", "Jersey")
        OpCenter.EditCattle("Location 1", "Fresh Cows", "Breeding System", "2-Way Cross")
        ' A secondary breed of "-" is kept as "-" but takes Holstein's NEm table value, as the
        ' check below shows.
        OpCenter.EditCattle("Location 1", "Fresh Cows", "Secondary Breed", "-")
        OpCenter.EditCattle("Location 1", "Dry Cows", "Primary Breed", "-")
        ' 400 days pregnant is outside 0 to 290 and is refused.
        Dim Refused As Exception = Assert.ThrowsAny(Of ApplicationException)(Sub() OpCenter.EditCattle("Location 1", "Fresh Cows", "Days Pregnant", 400))
        Assert.Equal("Invalid DaysPreg Value" & vbNewLine & "DaysPreg must be between 0 and 290.", Refused.Message)

        Dim Cows As clsCattle = CNCPS_Main.Farm.Locations("Location 1").Cattle("Fresh Cows")
        Assert.Equal(CNCPS_Main.Settings.Breed("Jersey").NEm, Cows.Breed_1_Table_NEm)
        Assert.Equal(CNCPS_Main.Settings.Breed("Holstein").NEm, Cows.Breed_2_Table_NEm)
        ' The grid shows the saved values, in pounds.
        With CNCPS_Main.CattleInputsForm.fpCattleInputs.Sheets(0)
            ' Finds the row whose header carries the label and reads column 0, the first group
            ' column, which here is Fresh Cows.
            Dim Row As Func(Of String, Object) = Function(Label) .Cells(Enumerable.Range(0, .RowCount).First(Function(r) .RowHeader.Rows(r).Label = Label), 0).Value
            Assert.Equal(90.0, CDbl(Row("Milk Production (lbs/day)")), 1)
            Assert.Equal(1400.0, CDbl(Row("Mean SBW (lbs)")), 1)
            Assert.Equal("Jersey", Row("Primary Breed"))
        End With

        Threading.Thread.Sleep(1100)
        Dim Saved As String = OpCenter.currentFarm
        Restart()
        OpCenter.LoadFarm(Saved)

        Cows = CNCPS_Main.Farm.Locations("Location 1").Cattle("Fresh Cows")
        Assert.Equal(120, Cows.DaysSinceCalving)
        ' Pound inputs come back in kilograms: 90 lbs/day is 40.82 and 1400 lbs is about 635.
        Assert.Equal(40.82F, Cows.MilkProduction, 2)
        Assert.Equal(635.0F, Cows.MeanSBW, 0)
        Assert.Equal(3.9F, Cows.MilkFat, 3)
        Assert.Equal(3.2F, Cows.MilkProtein, 3)
        Assert.Equal("Jersey", Cows.Breed_1)
        Assert.Equal("-", Cows.Breed_2)
        ' A farm whose group was given no primary breed still opens, the group as Holstein.
        Assert.Equal("Holstein", CNCPS_Main.Farm.Locations("Location 1").Cattle("Dry Cows").Breed_1)
    End Sub

    ''' <summary>
    ''' A group's age sets its tissue insulation against cold: at the same body condition a
    ''' 10-month-old heifer has more than a young calf's 6.5 and less than the grown cow's.
    ''' </summary>
    <Fact>
    Public Sub CattleAge_OfTenMonths_GivesTissueInsulationBetweenCalfAndGrownCow()
        Dim Cow As clsCattle = TestRation.LactatingCow()
        ' Tissue insulation of the grown lactating cow is read before the animal type and age are
        ' changed, and serves as the upper bound.
        Dim Grown As Single = Cow.Tissue_Insul
        Cow.AnimalType = "Replacement Heifer"
        Cow.Age = 10
        ' Evaluate must run again before the new type and age of 10 months change Tissue_Insul;
        ' InRange counts both bounds as inside.
        Cow.Evaluate(Nothing, -1)
        Assert.InRange(Cow.Tissue_Insul, 6.5F, Grown)
    End Sub

End Class
