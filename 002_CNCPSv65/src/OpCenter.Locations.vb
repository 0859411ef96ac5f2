Imports CNCPS_Class_Library

Partial Module OpCenter

    ''' <summary>
    ''' Applies one named input to a location in three places in turn: the in-memory Farm model, the
    ''' farm database, and any cattle housed there. It then refreshes the open forms. ChangingType
    ''' is True only for the nested calls this method makes to itself after a Location Type change.
    ''' Those calls store one value each and leave cattle propagation and form refresh to the outer
    ''' call.
    ''' </summary>
    Sub EditLocation(ByVal LocationName As String, ByVal Variable As String, ByVal Value As Object, Optional ByVal ChangingType As Boolean = False)
        ' Every unit label of a quantity is sent through the same Retrieve helper before storage.
        ' The class and the database therefore receive the identical converted value. Labels not
        ' listed here pass through unchanged.
        Select Case Variable
            Case "Temperature (deg. C)", "Temperature (deg. F)", "Previous Temperature (deg. C)", "Previous Temperature (deg. F)", _
                "Minimum Night Temperature (deg. C)", "Minimum Night Temperature (deg. F)"
                Value = RetrieveTemp(CSng(Value))
            Case "Wind Speed (kph)", "Wind Speed (mph)", "Previous Wind Speed (kph)", "Previous Wind Speed (mph)"
                Value = RetrieveWindSpeed(CSng(Value))
            Case "Flat Distance Walked (m)", "Flat Distance Walked (ft)", "Sloped Distance Walked (m)", "Sloped Distance Walked (ft)"
                Value = RetrieveDistance(CSng(Value))
            Case "Mud Depth (cm)", "Mud Depth (in)"
                Value = RetrieveSmDepth(CSng(Value))
        End Select

        ' The class is edited before the database. If the database write then fails, the in-memory
        ' model already holds the new value. Both failures are rethrown as ApplicationException
        ' carrying only the original message.
        Try
            Farm.EditLocation(LocationName, Variable, Value)           'edit the location using the location class
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try

        Try
            FarmDB_Edit_Location(LocationName, Variable, Value)         'edit the location in the database
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try

        ' A new housing type rewrites four activity values. SetLocationDefaultsOnType sets them on
        ' the Farm object only. The four nested calls below then push each value through this
        ' method again so the database receives them too. If the type string matches no case, the
        ' existing values are simply written back.
        If Variable = "Location Type" Then
            SetLocationDefaultsOnType(LocationName, Value)
            ' ChangingType True keeps each nested call from propagating to cattle or refreshing
            ' forms. The outer call does both once, after all four values are stored.
            EditLocation(LocationName, "Hours Standing", Farm.Locations(LocationName).HrsStanding, True)
            EditLocation(LocationName, "Number of Position Changes", Farm.Locations(LocationName).NumPositionChanges, True)
            EditLocation(LocationName, "Flat Distance Walked (m)", Farm.Locations(LocationName).FlatDistance, True)
            EditLocation(LocationName, "Sloped Distance Walked (m)", Farm.Locations(LocationName).SlopedDistance, True)
        End If

        ' On a normal edit the change reaches cattle only when the location has at least one
        ' group. Otherwise just the Locations form is redrawn.
        If ChangingType = False Then
            If Farm.Locations(LocationName).Cattle.Count > 0 Then
                ' Cattle are updated in memory first and then in the database, the same order as
                ' the location edit above.
                Farm.ApplyLocationInputsToCattle(LocationName)      'apply the current location inputs to any cattle assigned to that location in the class memory
                Try
                    FarmDB_ApplyLocationToCattle(LocationName)      'apply the current location inputs to any cattle assigned to that location in the database
                Catch ex As Exception
                    Throw New ApplicationException(ex.Message)
                End Try

                If LocationsForm IsNot Nothing Then
                    LocationsForm.SetUp()                           'update Locations' Form
                End If

                If CattleInputsForm IsNot Nothing Then
                    ' SetUp rebuilds the cattle sheets. The active sheet index is saved before it
                    ' and restored after, so the user stays on the same tab.
                    Dim idx As Integer = CattleInputsForm.fpCattleInputs.ActiveSheetIndex
                    CattleInputsForm.SetUp()                        'update CattleInputs' Form
                    CattleInputsForm.fpCattleInputs.ActiveSheetIndex = idx
                End If

                If RecipesForm IsNot Nothing Then
                    ' Recipe output is refreshed for the module's current selection, which need
                    ' not be the location just edited.
                    RecipesForm.UpdateOutput(curLocation, curCattle)         'update Recipes' output sheets
                End If
            Else
                If LocationsForm IsNot Nothing Then
                    LocationsForm.SetUp()                           'update Locations' Form
                End If
            End If
        Else
            ' During a nested call the variable is one of the four activity inputs, never Location
            ' Type. Nested calls made by this method therefore refresh nothing.
            If Variable = "Location Type" Then
                If LocationsForm IsNot Nothing Then
                    LocationsForm.SetUp()                           'update Locations' Form
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Removes a location from the class and then the database, and moves the current selection to
    ''' surviving data. It then rebuilds every open form. Progress advances by 40, 40, 5 and 5
    ''' before EndProgress closes the bar.
    ''' </summary>
    Sub DeleteLocation(ByVal LocationName As String)

        ' If either delete below throws, the exception leaves the method before EndProgress is
        ' reached.
        MainForm.StartProgress("Deleting Location")
        Try
            Farm.DeleteLocation(LocationName)      'delete the location in the class
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try
        MainForm.IncrementProgress(40)
        Try
            FarmDB_Delete_Location(LocationName)    'delete the location in the database
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try
        MainForm.IncrementProgress(40)

        ' The first remaining location becomes current. When none remain, curLocation is set to an
        ' empty string.
        If Farm.Locations IsNot Nothing Then
            If Farm.LocationNames.Count > 0 Then
                curLocation = Farm.LocationNames(0)
            Else
                curLocation = ""
            End If
        End If

        ' The current cattle group becomes the first group of the new current location. A missing
        ' or empty name list gives an empty string.
        If curLocation <> "" AndAlso Farm.Locations(curLocation).CattleNames IsNot Nothing Then
            If Farm.Locations(curLocation).CattleNames.Count > 0 Then
                curCattle = Farm.Locations(curLocation).CattleNames(0)
            Else
                curCattle = ""
            End If
        Else
            curCattle = ""
        End If

        ' curRecipe is only updated when a cattle group is selected. It takes the group's
        ' RecipeName when the group has a Recipe object, and an empty string otherwise.
        If curCattle <> "" Then
            If Farm.Locations(curLocation).Cattle(curCattle).Recipe IsNot Nothing Then
                curRecipe = Farm.Locations(curLocation).Cattle(curCattle).RecipeName
            Else
                curRecipe = ""
            End If
        End If

        If LocationsForm IsNot Nothing Then
            LocationsForm.SetUp()                           'update Locations Form
        End If
        MainForm.IncrementProgress(5)

        If CattleInputsForm IsNot Nothing Then
            ' The cattle sheets are named after locations. If the user was viewing the deleted
            ' location's sheet, the index falls back to 0 after the rebuild. For example, with the
            ' active sheet "Barn A" at index 2, deleting "Barn A" restores index 0, while deleting
            ' another location restores index 2.
            Dim idx As Integer = CattleInputsForm.fpCattleInputs.ActiveSheetIndex
            Dim CurLocationName As String = CattleInputsForm.fpCattleInputs.ActiveSheet.SheetName
            If CurLocationName = LocationName Then
                idx = 0
            End If
            CattleInputsForm.SetUp()                        'update CattleInputs' Form
            CattleInputsForm.fpCattleInputs.ActiveSheetIndex = idx
        End If
        MainForm.IncrementProgress(5)

        If RecipesForm IsNot Nothing Then
            ' The Recipes form is fully rebuilt here, whereas EditLocation only refreshes its
            ' output sheets.
            RecipesForm.SetUp("")                             'update Recipes' Form
        End If

        MainForm.EndProgress("")

    End Sub

    ''' <summary>
    ''' Writes standing hours, position changes, and flat and sloped walking distance on the Farm
    ''' object for a named housing type. It never touches the database; EditLocation stores the
    ''' values afterwards.
    ''' </summary>
    Sub SetLocationDefaultsOnType(ByVal Location As String, ByVal LocationType As String)
        ' An unknown location name makes this a no-op instead of a failed lookup.
        If Not Farm.LocationNames.Contains(Location) Then
            Exit Sub
        End If

        With Farm.Locations(Location)
            ' Matching is by exact string, including case and punctuation. A type not listed
            ' leaves all four values as they were. For example, "Small Free-Stall" gives 12 hours
            ' standing, 9 position changes, 500 flat and 1 sloped.
            Select Case LocationType
                Case "Tie-Stall"
                    .HrsStanding = 12
                    .NumPositionChanges = 6
                    .FlatDistance = 0
                    .SlopedDistance = 0
                Case "Small Free-Stall"
                    .HrsStanding = 12
                    .NumPositionChanges = 9
                    .FlatDistance = 500
                    .SlopedDistance = 1
                Case "Large Free-Stall (Close Parlor)"
                    .HrsStanding = 15
                    .NumPositionChanges = 9
                    .FlatDistance = 1000
                    .SlopedDistance = 1
                Case "Large Free-Stall (Far Parlor)"
                    .HrsStanding = 15
                    .NumPositionChanges = 9
                    .FlatDistance = 1500
                    .SlopedDistance = 1
                Case "Dry Lots"
                    .HrsStanding = 18
                    .NumPositionChanges = 6
                    .FlatDistance = 1500
                    .SlopedDistance = 1
                Case "Intensive Grazing"
                    .HrsStanding = 16
                    .NumPositionChanges = 6
                    .FlatDistance = 1000
                    .SlopedDistance = 0
                Case "Continuous Grazing"
                    .HrsStanding = 18
                    .NumPositionChanges = 6
                    .FlatDistance = 2000
                    .SlopedDistance = 0


                ' This second group of types is named by pen space per head rather than by stall
                ' or grazing system. It sets the same four fields.
                Case "Confinement Location"
                    .HrsStanding = 12
                    .NumPositionChanges = 6
                    .FlatDistance = 0
                    .SlopedDistance = 0
                Case "Confinement Location (30-50 sq. ft)"
                    .HrsStanding = 12
                    .NumPositionChanges = 9
                    .FlatDistance = 500
                    .SlopedDistance = 1
                Case "Dry Lot (50-100 sq. ft/hd)"
                    .HrsStanding = 15
                    .NumPositionChanges = 9
                    .FlatDistance = 1000
                    .SlopedDistance = 1
                Case "Dry Lot (100-200 sq. ft/hd)"
                    .HrsStanding = 15
                    .NumPositionChanges = 9
                    .FlatDistance = 1500
                    .SlopedDistance = 1
                Case "Dry Lot (> 200 sq. ft/hd)"
                    .HrsStanding = 18
                    .NumPositionChanges = 6
                    .FlatDistance = 1500
                    .SlopedDistance = 1
            End Select
        End With

    End Sub

    'Shows Locations' Form
    Sub ShowLocationsForm()
        ' Only one Locations window exists. It is created as an MDI child of MainForm on first use
        ' and reused after that.
        If IsNothing(LocationsForm) = True Then
            LocationsForm = New frmLocations
            LocationsForm.MdiParent = MainForm
            LocationsForm.Show()
        ElseIf LocationsForm.WindowState = FormWindowState.Minimized Then
            LocationsForm.Show()
            LocationsForm.WindowState = FormWindowState.Normal
        End If
        ' Runs in every branch, so the window is brought forward even when it was already open.
        LocationsForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Builds a cattle group from the defaults stored for AnimalType. It combines those defaults
    ''' with the target location's current environment and activity values, the global model
    ''' settings, and three breed records. The group is then added to the class and the database,
    ''' becomes the current selection, and the forms are refreshed. Progress advances 95 in total
    ''' before EndProgress.
    ''' </summary>
    Sub CreateNewCattle(ByVal LocationName As String, ByVal CattleName As String, ByVal AnimalType As String)

        Dim LocationType As String

        MainForm.StartProgress("Creating New Cattle Group")
        'create a new cleared instance of cattle inputs defaults and copy the appropriate cattle
        'group into the instance
        Dim CID As clsCattleInputsDefaults = Settings.CattleInputsDefaults(AnimalType)
        ' The three breed records are looked up by the breed names held in the animal-type
        ' defaults.
        Dim b1 As clsBreedDefaults = Settings.Breed(CID.Breed_1)
        Dim b2 As clsBreedDefaults = Settings.Breed(CID.Breed_2)
        Dim b3 As clsBreedDefaults = Settings.Breed(CID.Breed_3)


        'get the location type of the location to add the cattle group to
        LocationType = Farm.Locations(LocationName).LocationType

        ' Any breed lookup that returns Nothing falls back to the "Holstein" entry, so the
        ' constructor below receives three breed records.
        If IsNothing(b1) = True Then
            b1 = Settings.Breed("Holstein")
        End If
        MainForm.IncrementProgress(5)
        If IsNothing(b2) = True Then
            b2 = Settings.Breed("Holstein")
        End If
        MainForm.IncrementProgress(5)
        If IsNothing(b3) = True Then
            b3 = Settings.Breed("Holstein")
        End If
        MainForm.IncrementProgress(5)

        Dim NewCattle As clsCattle
        Try
            ' The arguments are positional and many share a type, so they must keep exactly the
            ' constructor's order; a swapped pair would still compile. Location values such as
            ' temperature, wind, standing hours and distances are copied at creation. Later
            ' location edits reach this group through ApplyLocationInputsToCattle in EditLocation.
            NewCattle = New clsCattle(CattleName, LocationName, CID.SolutionLevel, LocationType, Farm.FarmType, 1, _
                                      Farm.Locations(LocationName).DaysInCycle, AnimalType, _
                                      CID.Age, CID.DaysPreg, CID.DaysSinceCalving, CID.CalvingInterval, CID.CBW, _
                                      CID.AOFC, CID.MilkProduction, CID.MilkFat, CID.MilkProtein, CID.MilkLactose, _
                                      CSng(CID.RelativeMilkProduction), CID.BCS9, CID.BCS5, CID.Target_BCS9, CID.Target_BCS5, _
                                      CID.DaysToReachTargetBCS, CID.BreedType, CID.BreedingSystem, CID.Breed_1, CID.Breed_2, CID.Breed_3, _
                                      CID.Additive, CID.HairDepth, CID.CoatCondition, CID.Panting, _
                                      Farm.Locations(LocationName).Temp, _
                                      Farm.Locations(LocationName).Prev_Temp, Farm.Locations(LocationName).RH, Farm.Locations(LocationName).Prev_RH, _
                                      Farm.Locations(LocationName).Wind, Farm.Locations(LocationName).Prev_Wind, Farm.Locations(LocationName).HrsInSun, _
                                      Farm.Locations(LocationName).Prev_HrsInSun, Farm.Locations(LocationName).StormExposure, Farm.Locations(LocationName).MinNightTemp, _
                                      Farm.Locations(LocationName).HrsStanding, Farm.Locations(LocationName).NumPositionChanges, Farm.Locations(LocationName).FlatDistance, _
                                      Farm.Locations(LocationName).SlopedDistance, Farm.Locations(LocationName).MudDepth, CID.ScaleWeight, _
                                      CID.HowToComputeGain, CID.MeanSBW, CID.MeanFBW, CID.MatureSBW, CID.MatureFBW, _
                                      CID.PeriodInSBW, CID.PeriodInFBW, CID.PeriodOutSBW, CID.PeriodOutFBW, _
                                      CID.FinalSBW, CID.FinalFBW, CID.DaysInPeriod, CID.ADG, CID.FinalBodyFat, _
                                      Settings.Use_Fat_Model, Settings.UseVersion5PeptideModel, Settings.PsgRateEquation, Settings.Use_Bact_Ash_Adjust, _
                                      Settings.Use_Avg_Bact_AA_Comp, Settings.Use_Pitt_CHO_B3_kd_Adj, _
                                      Settings.km_FC, Settings.km_NFC, Settings.Yld_FC, Settings.Yld_NFC, Settings.N_Tissue_Constant, _
                                      Settings.N_Milk_Constant, Settings.N_Feed_Constant, Settings.N_Micro_Constant, Settings.Protein_B3_kd, Settings.Feed_ID_Ash, _
                                      Settings.Fat_TDN_Constant, Settings.DE_Constant, Settings.ME_Lact_NonDairy_Constant, _
                                      Settings.ME_Lact_Dairy_Constant, Settings.NE_Lact_Constant, Settings.FC_CP, Settings.FC_TP, Settings.FC_CW, _
                                      Settings.FC_NA, Settings.FC_Sugar, Settings.FC_StarchLike, Settings.FC_CHO, Settings.FC_Fat, Settings.FC_Ash, _
                                      Settings.FC_ID_TP, Settings.FC_ID_BNA, Settings.FC_ID_CW, Settings.FC_ID_CHO, Settings.FC_ID_Fat, Settings.FC_ID_Ash, _
                                      Settings.NFC_CP, Settings.NFC_TP, Settings.NFC_CW, Settings.NFC_NA, Settings.NFC_Sugar, Settings.NFC_StarchLike, _
                                      Settings.NFC_CHO, Settings.NFC_Fat, Settings.NFC_Ash, Settings.NFC_ID_TP, Settings.NFC_ID_BNA, Settings.NFC_ID_CW, _
                                      Settings.NFC_ID_CHO, Settings.NFC_ID_Fat, Settings.NFC_ID_Ash, Settings.ID_TP, Settings.ID_BNA, Settings.ID_CW, _
                                      Settings.ID_CHO, Settings.ID_Fat, Settings.ID_Ash, _
                                      Settings.MET_CW, Settings.LYS_CW, Settings.ARG_CW, Settings.THR_CW, Settings.LEU_CW, Settings.ILE_CW, Settings.VAL_CW, _
                                      Settings.HIS_CW, Settings.PHE_CW, Settings.TRP_CW, _
                                      Settings.MET_NCW, Settings.LYS_NCW, Settings.ARG_NCW, Settings.THR_NCW, Settings.LEU_NCW, Settings.ILE_NCW, _
                                      Settings.VAL_NCW, Settings.HIS_NCW, Settings.PHE_NCW, Settings.TRP_NCW, _
                                      Settings.MET_Avg, Settings.LYS_Avg, Settings.ARG_Avg, Settings.THR_Avg, Settings.LEU_Avg, Settings.ILE_Avg, Settings.VAL_Avg, _
                                      Settings.HIS_Avg, Settings.PHE_Avg, Settings.TRP_Avg, _
                                      Settings.AA_Digest_CW, Settings.AA_Digest_NCW, _
                                      b1.NEm, b1.BirthWt, b1.PeakMilk, b1.MilkFat, b1.MilkProtein, b1.Target_1st_Breeding, b1.HideThickness, _
                                      b2.NEm, b2.BirthWt, b2.PeakMilk, b2.MilkFat, b2.MilkProtein, b2.Target_1st_Breeding, b2.HideThickness, _
                                      b3.NEm, b3.BirthWt, b3.PeakMilk, b3.MilkFat, b3.MilkProtein, b3.Target_1st_Breeding, b3.HideThickness, _
                                      Settings.MVA_kp_Switch, Settings.NFC_Peptide_N_To_NFCBact_N, _
                                      Settings.Coeff_Standing, Settings.Coeff_Position, Settings.Coeff_Flat, Settings.Coeff_Slope, _
                                      Settings.Bell_Preg_NE_to_ME, Settings.Bell_Preg_NP_to_MP, Settings.BeefNRC_Preg_NE_to_ME, _
                                      Settings.BeefNRC_Preg_NP_to_MP, Settings.Week_of_Peak_Lact, Settings.Beef_Milk_Adj_24mo, Settings.Beef_Milk_Adj_36mo, _
                                      Settings.NELact_to_MELact_Beef, Settings.NPLact_to_MPLact_Dairy, Settings.NPLact_to_MPLact_Beef, _
                                      Settings.MET_Tissue, Settings.LYS_Tissue, Settings.ARG_Tissue, _
                                      Settings.THR_Tissue, Settings.LEU_Tissue, Settings.ILE_Tissue, Settings.VAL_Tissue, Settings.HIS_Tissue, _
                                      Settings.PHE_Tissue, Settings.TRP_Tissue, _
                                      Settings.MET_Milk, Settings.LYS_Milk, Settings.ARG_Milk, _
                                      Settings.THR_Milk, Settings.LEU_Milk, Settings.ILE_Milk, Settings.VAL_Milk, Settings.HIS_Milk, Settings.PHE_Milk, _
                                      Settings.TRP_Milk, _
                                      Settings.MET_Maint, Settings.LYS_Maint, Settings.ARG_Maint, Settings.THR_Maint, Settings.LEU_Maint, Settings.ILE_Maint, _
                                      Settings.VAL_Maint, Settings.HIS_Maint, Settings.PHE_Maint, Settings.TRP_Maint, _
                                      Settings.MET_Preg, Settings.LYS_Preg, Settings.ARG_Preg, Settings.THR_Preg, Settings.LEU_Preg, Settings.ILE_Preg, _
                                      Settings.VAL_Preg, Settings.HIS_Preg, Settings.PHE_Preg, Settings.TRP_Preg, _
                                      Settings.MET_Lact, Settings.LYS_Lact, Settings.ARG_Lact, Settings.THR_Lact, Settings.LEU_Lact, Settings.ILE_Lact, _
                                      Settings.VAL_Lact, Settings.HIS_Lact, Settings.PHE_Lact, Settings.TRP_Lact, _
                                      Settings.Target_1st_Lact_Beef, Settings.Target_2nd_Lact_Beef, Settings.Target_3rd_Lact_Beef, Settings.Target_gt3rd_Lact_Beef, _
                                      Settings.Target_1st_Lact_Dairy, Settings.Target_2nd_Lact_Dairy, Settings.Target_3rd_Lact_Dairy, Settings.Target_gt3rd_Lact_Dairy, _
                                      Settings.Maint_NP_to_MP, Settings.FtCHO_C16_0, Settings.FtCHO_C16_1, Settings.FtCHO_C18_0, Settings.FtCHO_C_Other, _
                                      Settings.RumenFA_C16_0, Settings.RumenFA_C16_1, Settings.RumenFA_C18_0, Settings.RumenFA_C_Other, Settings.Rumen_FFA_Digest_C12, _
                                      Settings.Rumen_FFA_Digest_C14, Settings.Rumen_FFA_Digest_C16_0, Settings.Rumen_FFA_Digest_C16_1, Settings.Rumen_FFA_Digest_C18_0, _
                                      Settings.Rumen_FFA_Digest_C18_1_Trans, Settings.Rumen_FFA_Digest_C18_1_Cis, Settings.Rumen_FFA_Digest_C18_2, Settings.Rumen_FFA_Digest_C18_3, _
                                      Settings.Rumen_FFA_Digest_C_Other, Settings.Rumen_kd_Glycerol, Settings.Rumen_kd_Pigment, Settings.ID_Glycerol, Settings.ID_Pigment, _
                                      Settings.Kb161_A, Settings.Kb161_B, Settings.Kb181_Trans_A, Settings.Kb181_Trans_B, Settings.Kb181_Cis_A, Settings.Kb181_Cis_B, _
                                      Settings.Kb182_A, Settings.Kb182_B, Settings.Kb183_A, Settings.Kb183_B, Nothing, -1)  'create the new cattle grouping
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try
        MainForm.IncrementProgress(20)

        Try
            ' The group is added to the in-memory location before the database. If the database
            ' insert fails, the model already contains it.
            Farm.AddCattle(LocationName, NewCattle, -1)  'add the cattle group to the appropriate location
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try
        MainForm.IncrementProgress(25)
        Try
            FarmDB_Add_Cattle(NewCattle)    'add the cattle group to the farm database
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try
        MainForm.IncrementProgress(25)

        ' The new group becomes the current selection. curRecipe is left unchanged.
        curLocation = LocationName
        curCattle = NewCattle.Name

        If CattleInputsForm IsNot Nothing Then
            ' As in EditLocation, the active sheet index is saved before SetUp and restored after
            ' it.
            Dim idx As Integer = CattleInputsForm.fpCattleInputs.ActiveSheetIndex
            CattleInputsForm.SetUp()                        'update the Inputs Form
            CattleInputsForm.fpCattleInputs.ActiveSheetIndex = idx
        End If
        MainForm.IncrementProgress(10)

        If RecipesForm IsNot Nothing Then
            ' Unlike DeleteLocation, this rebuilds the Recipes form through its background setup.
            RecipesForm.SetUp_in_Background("")                             'update the Recipes Form
        End If

        MainForm.EndProgress("")

    End Sub

End Module
