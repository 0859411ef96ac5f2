''' <summary>
''' Shared test helper: a lactating Holstein cow (the program's default inputs for a "Lactating Dairy
''' Cow" group) fed 24 kg DM/d of corn silage, alfalfa hay, ground corn and soybean meal, built the way
''' the program builds it: feeds from library rows (clsFeed from a column/value table), a farm with the
''' feeds, a recipe and a location, a cattle group made with the default settings and the recipe, then
''' evaluated as the program does after an edit (Evaluate(Nothing, -1)).
''' Feed values are typical table values (NRC 2001 Nutrient Requirements of Dairy Cattle, table 15-1,
''' and common CNCPS feed-library rates and digestibilities), rounded.
''' </summary>
Public Class TestRation

    Public Const RecipeName As String = "Lactation TMR"
    Public Const LocationName As String = "Free Stall"
    Public Const CattleName As String = "High Group"

    ''' <summary>kg DM/d of each feed, in the order of Feeds().</summary>
    Public Shared ReadOnly DMAmounts() As Single = {10.0F, 4.5F, 6.0F, 3.5F}

    ''' <summary>
    ''' The four feeds. SolFiber is set so that the carbohydrate fractions add up to CHO
    ''' (100 - CP - EE - Ash), which keeps the ration's DM fully accounted for.
    ''' </summary>
    Public Shared Function Feeds() As ArrayList
        Dim List As New ArrayList

        ' name, source id, forage?, DM, CP, SP(%CP), NPN(%SP), NDIP(%CP), ADIP(%CP), NDF, ADF, lignin(%NDF), peNDF(%NDF),
        ' starch, sugar, acetic, lactic, other OA, EE, TFA(%EE), glycerol, ash
        List.Add(MakeFeed("Corn Silage", "1", True, 35, 8.8, 50, 90, 15, 8, 45, 28, 6, 80, 30, 1.5, 1.5, 5, 0.5, 3.2, 60, 0.2, 4.3,
                          {0, 7, 5, 40, 25, 20, 4.5, 0, 10000, 130, 10, 1, 0},
                          {100, 100, 100, 100, 75, 75, 20, 0, 100, 100, 100, 80, 0},
                          {0.3, 0.5, 17, 0.3, 2.5, 0, 20, 50, 7, 2.4}, 500,
                          {1.5, 2.51, 2.02, 3.05, 8.57, 3.31, 4.4, 1.8, 3.91, 0.44},
                          {0.28, 0.26, 0.17, 1.2, 0.14, 0.01, 0.29}))
        List.Add(MakeFeed("Alfalfa Hay", "2", True, 89, 19.2, 35, 75, 18, 8, 41.6, 32, 17, 92, 2, 5, 0, 0, 3, 2.5, 40, 0.1, 9.1,
                          {0, 7, 5, 40, 10, 30, 5, 0, 10000, 135, 11, 1.2, 0},
                          {100, 100, 100, 100, 75, 75, 20, 0, 100, 100, 100, 80, 0},
                          {0.5, 0.8, 22, 1, 3.5, 0, 4, 18, 40, 10.2}, 100,
                          {1.43, 4.4, 4.38, 4.12, 7.08, 4.06, 5.11, 1.85, 4.63, 1.38},
                          {1.37, 0.24, 0.27, 2.37, 0.26, 0.1, 0.51}))
        List.Add(MakeFeed("Corn Grain Ground", "3", False, 88, 9.4, 12, 40, 10, 3, 9.5, 3.4, 10, 30, 72, 2, 0, 0, 0, 4.2, 80, 0.35, 1.5,
                          {0, 7, 5, 40, 20, 20, 6, 0, 10000, 135, 6, 0.5, 0},
                          {100, 100, 100, 100, 92, 75, 20, 0, 100, 100, 100, 80, 0},
                          {0, 0.1, 13, 0.2, 2, 0, 27, 55, 1.5, 1.2}, 10,
                          {2.06, 2.83, 4.54, 3.57, 12.18, 3.33, 4.72, 3.09, 4.81, 0.73},
                          {0.04, 0.3, 0.12, 0.42, 0.1, 0.02, 0.08}))
        List.Add(MakeFeed("Soybean Meal 48", "4", False, 90, 53.8, 20, 10, 6, 1.8, 9.8, 6.2, 5, 23, 2, 9, 0, 0, 0, 1.1, 70, 0.08, 7.2,
                          {0, 7, 5, 40, 30, 30, 6, 0, 10000, 135, 9, 0.3, 0},
                          {100, 100, 100, 100, 90, 75, 20, 0, 100, 100, 100, 80, 0},
                          {0, 0.2, 16, 0.2, 4, 0, 17, 54, 7.5, 1.1}, 20,
                          {1.44, 6.29, 7.31, 3.96, 7.78, 4.62, 4.87, 2.72, 5.25, 1.38},
                          {0.4, 0.71, 0.31, 2.22, 0.46, 0.01, 0.13}))
        Return List
    End Function

    ''' <summary>
    ''' A farm holding the feeds, the recipe and one location, as the program keeps them.
    ''' </summary>
    Public Shared Function Farm() As clsFarm
        Dim F As New clsFarm("Test Farm")
        Dim FeedList As ArrayList = Feeds()
        For Each Fd As clsFeed In FeedList
            F.AddFeed(Fd)
        Next
        F.AddRecipe(New clsRecipe(RecipeName, FeedList, New ArrayList(DMAmounts)))
        F.AddLocation(New clsLocation(LocationName))
        Return F
    End Function

    ''' <summary>
    ''' Adds the default lactating dairy cow group, on the recipe at the ration's total DM, to the
    ''' farm's location and evaluates it; returns the group.
    ''' </summary>
    Public Shared Function LactatingCow(Optional ByVal UseFatModel As Boolean = False) As clsCattle
        Dim F As clsFarm = Farm()
        Dim L As clsLocation = F.Locations(LocationName)
        Dim TotalDMFed As Single = 0
        For Each Amt As Single In DMAmounts
            TotalDMFed += Amt
        Next

        ' Arguments as OpCenter.AddCattle passes them, with the values of clsCattleInputsDefaults
        ' ("Lactating Dairy Cow"), clsSettings.CreateGeneralDefaults and the Holstein breed row.
        Dim C As New clsCattle(CattleName, LocationName, "Level 2", L.LocationType, F.FarmType, 1, L.DaysInCycle, "Lactating Dairy Cow",
                               60, 0, 80, 13, 42,
                               24, 38.5, 3.7, 3.1, 4.78,
                               3, 5, 3, 5, 3,
                               100, "Dairy", "Straightbred", "Holstein", "-", "-",
                               "None", 0.6, "Clean and Dry", "None",
                               L.Temp, L.Prev_Temp, L.RH, L.Prev_RH, L.Wind, L.Prev_Wind, L.HrsInSun,
                               L.Prev_HrsInSun, L.StormExposure, L.MinNightTemp,
                               L.HrsStanding, L.NumPositionChanges, L.FlatDistance,
                               L.SlopedDistance, L.MudDepth, True,
                               "Use Inputted ADG", 675, 703, 718, 748,
                               650, 677, 650, 677,
                               650, 677, 1, 0, 25,
                               UseFatModel, True, "Seo", True,
                               False, True,
                               0.05, 0.15, 0.4, 0.4, 6.25,
                               6.38, 6.25, 6.25, "Protein-B3", 0.5,
                               2.25, 4.409, 0.82,
                               1.01, 0.644, 0.625, 0.6, 0.25,
                               0.15, 0.8, 0.2, 0.211, 0.12, 0.044,
                               1, 1, 0, 0.95, 0.8, 0.5,
                               0.625, 0.6, 0.25, 0.15, 0.8, 0.2,
                               0.211, 0.12, 0.044, 1, 1, 0,
                               0.95, 0.8, 0.5, 1, 1, 0,
                               0.95, 0.95, 0.5,
                               0.024, 0.056, 0.0382, 0.033, 0.059, 0.04, 0.047,
                               0.0174, 0.042, 0.0163,
                               0.0268, 0.082, 0.0696, 0.0559, 0.0751, 0.0588,
                               0.0616, 0.0269, 0.0516, 0.0163,
                               0.026, 0.079, 0.051, 0.058, 0.081, 0.057, 0.062,
                               0.02, 0.051, 0.0163,
                               0, 1,
                               0.073, 43, 43, 3.5, 3.3, 0.55, 1,
                               0.073, 43, 43, 3.5, 3.3, 0.55, 1,
                               0.073, 43, 43, 3.5, 3.3, 0.55, 1,
                               True, 2 / 3,
                               0.1, 0.062, 0.621, 6.69,
                               0.14, 0.33, 0.13,
                               0.5, 8.5, 0.74, 0.88,
                               0.644, 0.67, 0.65,
                               0.0182, 0.0629, 0.0665,
                               0.0383, 0.0696, 0.0294, 0.0428, 0.0245,
                               0.0365, 0.0118,
                               0.0271, 0.0762, 0.034,
                               0.0372, 0.0918, 0.0579, 0.0589, 0.0274, 0.0475,
                               0.0151,
                               1, 1, 1, 1, 1, 1,
                               1, 1, 1, 1,
                               0.35, 0.53, 0.38, 0.57, 0.42, 0.32,
                               0.32, 0.32, 0.48, 0.85,
                               0.66, 0.69, 0.58, 0.66, 0.61, 0.67,
                               0.66, 0.76, 0.57, 0.65,
                               0.8, 0.92, 0.96, 1.0,
                               0.85, 0.92, 0.96, 1.0,
                               0.67, 5.76, 0.62, 27.26, 5.02,
                               0.27, 1.23, 0.12, 0.33, 0.9539496,
                               0.7505667, 0.724821, 0.6400394, 0.72801644,
                               0.7855862, 0.8925269, 0.83, 0.7754679,
                               0.5871027, 0, 0, 1, 0,
                               300, 0.35, 54.46, 0.23, 27.34, 0,
                               87.56242, 0.0, 500, 0.19, F.Recipes(RecipeName), TotalDMFed)
        F.AddCattle(LocationName, C, -1)
        C = F.Locations(LocationName).Cattle(CattleName)
        C.Evaluate(Nothing, -1)
        Return C
    End Function

    Private Shared Function MakeFeed(ByVal Name As String, ByVal SourceID As String, ByVal IsForage As Boolean,
                                     ByVal DM As Single, ByVal CP As Single, ByVal SP As Single, ByVal NPN As Single,
                                     ByVal NDIP As Single, ByVal ADIP As Single, ByVal NDF As Single, ByVal ADF As Single,
                                     ByVal Lignin As Single, ByVal peNDF As Single, ByVal Starch As Single, ByVal Sugar As Single,
                                     ByVal Acetic As Single, ByVal Lactic As Single, ByVal OtherOas As Single,
                                     ByVal EE As Single, ByVal TFA_EE As Single, ByVal Glycerol As Single, ByVal Ash As Single,
                                     ByVal kd() As Single, ByVal IDs() As Single, ByVal FA() As Single, ByVal LipolysisRate As Single,
                                     ByVal AA() As Single, ByVal Minerals() As Single) As clsFeed
        Dim Row As New Hashtable
        Row("Source") = "Library"
        Row("SourceID") = SourceID
        Row("FeedName") = Name
        Row("FeedType") = If(IsForage, "Forage", "Concentrate")
        Row("DM") = DM
        Row("Forage") = If(IsForage, 100.0F, 0.0F)
        Row("Conc") = If(IsForage, 0.0F, 100.0F)
        Row("CP") = CP
        Row("SP") = SP
        Row("NPN") = NPN
        Row("NDIP") = NDIP
        Row("ADIP") = ADIP
        Row("NDF") = NDF
        Row("ADF") = ADF
        Row("Lignin") = Lignin
        Row("peNDF") = peNDF
        Row("Starch") = Starch
        Row("Sugar") = Sugar
        Row("Acetic") = Acetic
        Row("Lactic") = Lactic
        Row("OtherOas") = OtherOas
        Row("SolFiber") = 100 - CP - EE - Ash - NDF - Starch - Sugar - Acetic - Lactic - OtherOas
        Row("EE") = EE
        Row("TFA_EE") = TFA_EE
        Row("TFA_DM") = EE * TFA_EE / 100
        Row("Glycerol") = Glycerol
        Row("Pigment") = EE - EE * TFA_EE / 100 - Glycerol
        Row("Ash") = Ash

        Dim Pools() As String = {"CHO_A1", "CHO_A2", "CHO_A3", "CHO_A4", "CHO_B1", "CHO_B2", "CHO_B3", "CHO_C",
                                 "Prot_A", "Prot_B1", "Prot_B2", "Prot_B3", "Prot_C"}
        For i As Integer = 0 To Pools.Length - 1
            Row(Pools(i) & "_kd") = kd(i)
            Row(Pools(i) & "_ID") = IDs(i)
        Next
        Dim Acids() As String = {"C12_0", "C14_0", "C16_0", "C16_1", "C18_0", "C18_1_Trans", "C18_1_Cis", "C18_2", "C18_3", "OtherLipid"}
        For i As Integer = 0 To Acids.Length - 1
            Row(Acids(i)) = FA(i)
            Row(Acids(i) & "_ID") = 80.0F
        Next
        Row("LipolysisRate") = LipolysisRate
        Dim Amino() As String = {"Met", "Lys", "Arg", "Thr", "Leu", "Ile", "Val", "His", "Phe", "Trp"}
        For i As Integer = 0 To Amino.Length - 1
            Row(Amino(i)) = AA(i)
        Next
        Dim Mineral() As String = {"Ca", "P", "Mg", "K", "S", "Na", "Cl"}
        For i As Integer = 0 To Mineral.Length - 1
            Row(Mineral(i)) = Minerals(i)
        Next
        Return New clsFeed(Row)
    End Function

End Class
