' Builds a cattle object from a long list of animal, environment, breed and model-constant inputs,
' then runs the whole evaluation chain so every result is computed by the time the constructor
' returns. Inputs are assigned through Me properties, while later steps read underscore-prefixed
' members such as _FBW, _Recipe and _TotalDMFed. Sub-models are created in a fixed order: mammary
' gland, uterus, digestive tract (GIT), growth and reserves. Each later part takes results of
' earlier parts as arguments. When a recipe is present, intake handling builds and evaluates the
' GIT twice: once to predict intake and once with that intake. Errors from any sub-model
' constructor are rethrown as ApplicationException naming the animal and the failing part.
Imports CNCPS_Class_Library.clsFeed
Imports CNCPS_Class_Library.clsRecipe
Imports CNCPS_Class_Library.clsPen
Imports System.Math

Partial Public Class clsCattle

#Region " New "

    ''' <summary>
    ''' Every argument is passed by position, and nearly all of them are Single. Inserting or
    ''' reordering a parameter therefore shifts every later value at each call site and usually
    ''' still compiles. Only Recipe and TotalDMFed are optional. TotalDMFed defaults to -1, and any
    ''' negative value means the caller supplied no intake.
    ''' </summary>
    Sub New(ByVal Name As String, _
            ByVal Location As String, _
            ByVal SolutionLevel As String, _
            ByVal LocationType As String, _
            ByVal FarmType As String, _
            ByVal NumAnimals As Integer, _
            ByVal DaysInCycle As Integer, _
            ByVal AnimalType As String, _
            ByVal Age As Single, _
            ByVal DaysPreg As Integer, _
            ByVal DaysSinceCalving As Integer, _
            ByVal CalvingInterval As Integer, _
            ByVal CBW As Single, _
            ByVal AOFC As Single, _
            ByVal MilkProduction As Single, _
            ByVal MilkFat As Single, _
            ByVal MilkProtein As Single, _
            ByVal MilkLactose As Single, _
            ByVal RelativeMilkProd As Single, _
            ByVal BCS9 As Single, _
            ByVal BCS5 As Single, _
            ByVal Target_BCS9 As Single, _
            ByVal Target_BCS5 As Single, _
            ByVal DaysToReachTargetBCS As Integer, _
            ByVal BreedType As String, _
            ByVal BreedingSystem As String, _
            ByVal Breed_1 As String, _
            ByVal Breed_2 As String, _
            ByVal Breed_3 As String, _
            ByVal Additive As String, _
            ByVal HairDepth As Single, _
            ByVal CoatCondition As String, _
            ByVal Panting As String, _
            ByVal Temp As Single, _
            ByVal Prev_Temp As Single, _
            ByVal RH As Single, _
            ByVal Prev_RH As Single, _
            ByVal Wind As Single, _
            ByVal Prev_Wind As Single, _
            ByVal HrsInSun As Single, _
            ByVal Prev_HrsInSun As Single, _
            ByVal StormExposure As Boolean, _
            ByVal MinNightTemp As Single, _
            ByVal HrsStanding As Single, _
            ByVal NumPositionChanges As Integer, _
            ByVal FlatDistance As Single, _
            ByVal SlopedDistance As Single, _
            ByVal MudDepth As Single, _
            ByVal Scale_Weight As Boolean, _
            ByVal HowToComputeGain As String, _
            ByVal MeanSBW As Single, _
            ByVal MeanFBW As Single, _
            ByVal MatureSBW As Single, _
            ByVal MatureFBW As Single, _
            ByVal PeriodInSBW As Single, _
            ByVal PeriodInFBW As Single, _
            ByVal PeriodOutSBW As Single, _
            ByVal PeriodOutFBW As Single, _
            ByVal FinalSBW As Single, _
            ByVal FinalFBW As Single, _
            ByVal DaysInPeriod As Integer, _
            ByVal ADG As Single, _
            ByVal FinalBodyFat As Single, _
            ByVal Use_Fat_Model As Boolean, _
            ByVal UseVersion5PeptideModel As Boolean, _
            ByVal PsgRateEquation As String, _
            ByVal UseBactAshAdjust As Boolean, _
            ByVal Use_Avg_Bact_AA_Comp As Boolean, _
            ByVal Use_Pitt_CHO_B3_kd_Adj As Boolean, _
            ByVal km_FC As Single, _
            ByVal km_NFC As Single, _
            ByVal Yld_FC As Single, _
            ByVal Yld_NFC As Single, _
            ByVal N_Tissue_Constant As Single, _
            ByVal N_Milk_Constant As Single, _
            ByVal N_Feed_Constant As Single, _
            ByVal N_Micro_Constant As Single, _
            ByVal Protein_B3_kd As String, _
            ByVal Feed_ID_Ash As Single, _
            ByVal Fat_TDN_Constant As Single, _
            ByVal DE_Constant As Single, _
            ByVal ME_Lact_NonDairy_Constant As Single, _
            ByVal ME_Lact_Dairy_Constant As Single, _
            ByVal NE_Lact_Constant As Single, _
            ByVal FC_CP As Single, _
            ByVal FC_TP As Single, _
            ByVal FC_CW As Single, _
            ByVal FC_NA As Single, _
            ByVal FC_Sugar As Single, _
            ByVal FC_StarchLike As Single, _
            ByVal FC_CHO As Single, _
            ByVal FC_Fat As Single, _
            ByVal FC_Ash As Single, _
            ByVal FC_ID_TP As Single, _
            ByVal FC_ID_BNA As Single, _
            ByVal FC_ID_CW As Single, _
            ByVal FC_ID_CHO As Single, _
            ByVal FC_ID_Fat As Single, _
            ByVal FC_ID_Ash As Single, _
            ByVal NFC_CP As Single, _
            ByVal NFC_TP As Single, _
            ByVal NFC_CW As Single, _
            ByVal NFC_NA As Single, _
            ByVal NFC_Sugar As Single, _
            ByVal NFC_StarchLike As Single, _
            ByVal NFC_CHO As Single, _
            ByVal NFC_Fat As Single, _
            ByVal NFC_Ash As Single, _
            ByVal NFC_ID_TP As Single, _
            ByVal NFC_ID_BNA As Single, _
            ByVal NFC_ID_CW As Single, _
            ByVal NFC_ID_CHO As Single, _
            ByVal NFC_ID_Fat As Single, _
            ByVal NFC_ID_Ash As Single, _
            ByVal ID_TP As Single, _
            ByVal ID_BNA As Single, _
            ByVal ID_CW As Single, _
            ByVal ID_CHO As Single, _
            ByVal ID_Fat As Single, _
            ByVal ID_Ash As Single, _
            ByVal MET_CW As Single, _
            ByVal LYS_CW As Single, _
            ByVal ARG_CW As Single, _
            ByVal THR_CW As Single, _
            ByVal LEU_CW As Single, _
            ByVal ILE_CW As Single, _
            ByVal VAL_CW As Single, _
            ByVal HIS_CW As Single, _
            ByVal PHE_CW As Single, _
            ByVal TRP_CW As Single, _
            ByVal MET_NCW As Single, _
            ByVal LYS_NCW As Single, _
            ByVal ARG_NCW As Single, _
            ByVal THR_NCW As Single, _
            ByVal LEU_NCW As Single, _
            ByVal ILE_NCW As Single, _
            ByVal VAL_NCW As Single, _
            ByVal HIS_NCW As Single, _
            ByVal PHE_NCW As Single, _
            ByVal TRP_NCW As Single, _
            ByVal MET_Avg As Single, _
            ByVal LYS_Avg As Single, _
            ByVal ARG_Avg As Single, _
            ByVal THR_Avg As Single, _
            ByVal LEU_Avg As Single, _
            ByVal ILE_Avg As Single, _
            ByVal VAL_Avg As Single, _
            ByVal HIS_Avg As Single, _
            ByVal PHE_Avg As Single, _
            ByVal TRP_Avg As Single, _
            ByVal AA_Digest_CW As Single, _
            ByVal AA_Digest_NCW As Single, _
            ByVal Breed_1_Table_NEm As Single, _
            ByVal Breed_1_Table_BirthWt As Single, _
            ByVal Breed_1_Table_PeakMilk As Single, _
            ByVal Breed_1_Table_MilkFat As Single, _
            ByVal Breed_1_Table_MilkProtein As Single, _
            ByVal Breed_1_Table_Target_1st_Breeding As Single, _
            ByVal Breed_1_Table_HideThickness As Single, _
            ByVal Breed_2_Table_NEm As Single, _
            ByVal Breed_2_Table_BirthWt As Single, _
            ByVal Breed_2_Table_PeakMilk As Single, _
            ByVal Breed_2_Table_MilkFat As Single, _
            ByVal Breed_2_Table_MilkProtein As Single, _
            ByVal Breed_2_Table_Target_1st_Breeding As Single, _
            ByVal Breed_2_Table_HideThickness As Single, _
            ByVal Breed_3_Table_NEm As Single, _
            ByVal Breed_3_Table_BirthWt As Single, _
            ByVal Breed_3_Table_PeakMilk As Single, _
            ByVal Breed_3_Table_MilkFat As Single, _
            ByVal Breed_3_Table_MilkProtein As Single, _
            ByVal Breed_3_Table_Target_1st_Breeding As Single, _
            ByVal Breed_3_Table_HideThickness As Single, _
            ByVal MVA_kp_Switch As Boolean, _
            ByVal NFC_Peptide_N_To_NFCBact_N As Single, _
            ByVal Coeff_Standing As Single, _
            ByVal Coeff_Position As Single, _
            ByVal Coeff_Flat As Single, _
            ByVal Coeff_Slope As Single, _
            ByVal Bell_Preg_NE_to_ME As Single, _
            ByVal Bell_Preg_NP_to_MP As Single, _
            ByVal BeefNRC_NE_to_ME As Single, _
            ByVal BeefNRC_NP_to_MP As Single, _
            ByVal Week_of_Peak_Lact As Single, _
            ByVal Beef_Milk_Adj_24mo As Single, _
            ByVal Beef_Milk_Adj_36mo As Single, _
            ByVal NELact_to_MELact_Beef As Single, _
            ByVal NPLact_to_MPLact_Dairy As Single, _
            ByVal NPLact_to_MPLact_Beef As Single, _
            ByVal MET_Tissue As Single, _
            ByVal LYS_Tissue As Single, _
            ByVal ARG_Tissue As Single, _
            ByVal THR_Tissue As Single, _
            ByVal LEU_Tissue As Single, _
            ByVal ILE_Tissue As Single, _
            ByVal VAL_Tissue As Single, _
            ByVal HIS_Tissue As Single, _
            ByVal PHE_Tissue As Single, _
            ByVal TRP_Tissue As Single, _
            ByVal MET_Milk As Single, _
            ByVal LYS_Milk As Single, _
            ByVal ARG_Milk As Single, _
            ByVal THR_Milk As Single, _
            ByVal LEU_Milk As Single, _
            ByVal ILE_Milk As Single, _
            ByVal VAL_Milk As Single, _
            ByVal HIS_Milk As Single, _
            ByVal PHE_Milk As Single, _
            ByVal TRP_Milk As Single, _
            ByVal MET_Maint As Single, _
            ByVal LYS_Maint As Single, _
            ByVal ARG_Maint As Single, _
            ByVal THR_Maint As Single, _
            ByVal LEU_Maint As Single, _
            ByVal ILE_Maint As Single, _
            ByVal VAL_Maint As Single, _
            ByVal HIS_Maint As Single, _
            ByVal PHE_Maint As Single, _
            ByVal TRP_Maint As Single, _
            ByVal MET_Preg As Single, _
            ByVal LYS_Preg As Single, _
            ByVal ARG_Preg As Single, _
            ByVal THR_Preg As Single, _
            ByVal LEU_Preg As Single, _
            ByVal ILE_Preg As Single, _
            ByVal VAL_Preg As Single, _
            ByVal HIS_Preg As Single, _
            ByVal PHE_Preg As Single, _
            ByVal TRP_Preg As Single, _
            ByVal MET_Lact As Single, _
            ByVal LYS_Lact As Single, _
            ByVal ARG_Lact As Single, _
            ByVal THR_Lact As Single, _
            ByVal LEU_Lact As Single, _
            ByVal ILE_Lact As Single, _
            ByVal VAL_Lact As Single, _
            ByVal HIS_Lact As Single, _
            ByVal PHE_Lact As Single, _
            ByVal TRP_Lact As Single, _
            ByVal Target_1st_Lact_Beef As Single, _
            ByVal Target_2nd_Lact_Beef As Single, _
            ByVal Target_3rd_Lact_Beef As Single, _
            ByVal Target_gt3rd_Lact_Beef As Single, _
            ByVal Target_1st_Lact_Dairy As Single, _
            ByVal Target_2nd_Lact_Dairy As Single, _
            ByVal Target_3rd_Lact_Dairy As Single, _
            ByVal Target_gt3rd_Lact_Dairy As Single, _
            ByVal Maint_NP_to_MP As Single, _
            ByVal FtCHO_C16_0 As Single, _
            ByVal FtCHO_C16_1 As Single, _
            ByVal FtCHO_C18_0 As Single, _
            ByVal FtCHO_C_Other As Single, _
            ByVal RumenFA_C16_0 As Single, _
            ByVal RumenFA_C16_1 As Single, _
            ByVal RumenFA_C18_0 As Single, _
            ByVal RumenFA_C_Other As Single, _
            ByVal Rumen_FFA_Digest_C12 As Single, _
            ByVal Rumen_FFA_Digest_C14 As Single, _
            ByVal Rumen_FFA_Digest_C16_0 As Single, _
            ByVal Rumen_FFA_Digest_C16_1 As Single, _
            ByVal Rumen_FFA_Digest_C18_0 As Single, _
            ByVal Rumen_FFA_Digest_C18_1_Trans As Single, _
            ByVal Rumen_FFA_Digest_C18_1_Cis As Single, _
            ByVal Rumen_FFA_Digest_C18_2 As Single, _
            ByVal Rumen_FFA_Digest_C18_3 As Single, _
            ByVal Rumen_FFA_Digest_C_Other As Single, _
            ByVal Rumen_kd_Glycerol As Single, _
            ByVal Rumen_kd_Pigment As Single, _
            ByVal ID_Glycerol As Single, _
            ByVal ID_Pigment As Single, _
            ByVal Kb161_A As Single, _
            ByVal Kb161_B As Single, _
            ByVal Kb181_Trans_A As Single, _
            ByVal Kb181_Trans_B As Single, _
            ByVal Kb181_Cis_A As Single, _
            ByVal Kb181_Cis_B As Single, _
            ByVal Kb182_A As Single, _
            ByVal Kb182_B As Single, _
            ByVal Kb183_A As Single, _
            ByVal Kb183_B As Single, _
            Optional ByVal Recipe As clsRecipe = Nothing, _
            Optional ByVal TotalDMFed As Single = -1.0F)

        ' i records whether the evaluated mammary gland produces milk and is handed to both GIT
        ' constructions. IsDairy is derived from BreedType further down and goes to the mammary
        ' gland, uterus, GIT and growth constructors.
        Dim i As Boolean, IsDairy As Boolean
        ' Each amino acid array holds ten values in the fixed order MET, LYS, ARG, THR, LEU, ILE,
        ' VAL, HIS, PHE, TRP. The sub-models receive the arrays, not the separate arguments, so
        ' index 0 is always MET and index 9 is always TRP. Any new array must keep this order.
        Dim MET_CW_Array() As Single = {MET_CW, LYS_CW, ARG_CW, THR_CW, LEU_CW, _
                                        ILE_CW, VAL_CW, HIS_CW, PHE_CW, TRP_CW}
        ' The CW, NCW and Avg arrays are passed together to the GIT, along with AA_Digest_CW and
        ' AA_Digest_NCW.
        Dim MET_NCW_Array() As Single = {MET_NCW, LYS_NCW, ARG_NCW, THR_NCW, LEU_NCW, _
                                         ILE_NCW, VAL_NCW, HIS_NCW, PHE_NCW, TRP_NCW}
        Dim MET_Avg_Array() As Single = {MET_Avg, LYS_Avg, ARG_Avg, THR_Avg, LEU_Avg, _
                                         ILE_Avg, VAL_Avg, HIS_Avg, PHE_Avg, TRP_Avg}
        ' The Milk and Lact arrays go only to the mammary gland constructor.
        Dim MET_Milk_Array() As Single = {MET_Milk, LYS_Milk, ARG_Milk, THR_Milk, LEU_Milk, _
                                          ILE_Milk, VAL_Milk, HIS_Milk, PHE_Milk, TRP_Milk}
        Dim MET_Lact_Array() As Single = {MET_Lact, LYS_Lact, ARG_Lact, THR_Lact, LEU_Lact, _
                                          ILE_Lact, VAL_Lact, HIS_Lact, PHE_Lact, TRP_Lact}
        ' The Tissue array is shared by the uterus, growth and reserves constructors, while the
        ' Preg array goes only to the uterus. The Maint values are stored as separate properties
        ' below and are not grouped into an array here.
        Dim MET_Tissue_Array() As Single = {MET_Tissue, LYS_Tissue, ARG_Tissue, THR_Tissue, LEU_Tissue, _
                                            ILE_Tissue, VAL_Tissue, HIS_Tissue, PHE_Tissue, TRP_Tissue}
        Dim MET_Preg_Array() As Single = {MET_Preg, LYS_Preg, ARG_Preg, THR_Preg, LEU_Preg, _
                                          ILE_Preg, VAL_Preg, HIS_Preg, PHE_Preg, TRP_Preg}

        '-------------------------------------------
        SetMinMaxValues(AnimalType)
        '-------------------------------------------
        Me.Name = Name
        ' Because each parameter has the same name as its property, a bare name inside this
        ' constructor refers to the argument. Reaching the property requires Me.
        Me.Location = Location
        Me.SolutionLevel = SolutionLevel
        Me.LocationType = LocationType
        Me.FarmType = FarmType
        Me.NumAnimals = NumAnimals
        Me.DaysInCycle = DaysInCycle
        ' AnimalType is stored only here, after SetMinMaxValues has already received the same
        ' argument. The Select Case blocks further down read the stored _AnimalType.
        Me.AnimalType = AnimalType
        Me.Age = Age
        Me.DaysPreg = DaysPreg
        Me.DaysSinceCalving = DaysSinceCalving
        Me.CalvingInterval = CalvingInterval
        Me.CBW = CBW
        Me.AOFC = AOFC
        Me.MilkProduction = MilkProduction
        Me.MilkFat = MilkFat
        Me.MilkProtein = MilkProtein
        Me.MilkLactose = MilkLactose
        ' CInt rounds to the nearest whole number, and halves go to the even neighbour. For
        ' example, 1.4 becomes 1, 2.5 becomes 2 and 3.5 becomes 4, so a fractional relative milk
        ' production is never kept.
        Me.RelativeMilkProd = CInt(RelativeMilkProd)
        Me.BCS9 = BCS9
        Me.BCS5 = BCS5
        Me.Target_BCS9 = Target_BCS9
        Me.Target_BCS5 = Target_BCS5
        Me.DaysToReachTargetBCS = DaysToReachTargetBCS
        Me.BreedType = BreedType
        Me.BreedingSystem = BreedingSystem
        Me.Breed_1 = Breed_1
        Me.Breed_2 = Breed_2
        Me.Breed_3 = Breed_3
        Me.Additive = Additive
        Me.HairDepth = HairDepth
        Me.CoatCondition = CoatCondition
        Me.Panting = Panting
        Me.Temp = Temp
        Me.Prev_Temp = Prev_Temp
        Me.RH = RH
        Me.Prev_RH = Prev_RH
        Me.Wind = Wind
        Me.Prev_Wind = Prev_Wind
        Me.HrsInSun = HrsInSun
        Me.Prev_HrsInSun = Prev_HrsInSun
        Me.StormExposure = StormExposure
        Me.MinNightTemp = MinNightTemp
        Me.HrsStanding = HrsStanding
        Me.NumPositionChanges = NumPositionChanges
        Me.FlatDistance = FlatDistance
        Me.SlopedDistance = SlopedDistance
        Me.MudDepth = MudDepth
        Me.Scale_Weight = Scale_Weight
        Me.HowToComputeGain = HowToComputeGain
        Me.DaysInPeriod = DaysInPeriod
        Me.MeanSBW = MeanSBW
        Me.MeanFBW = MeanFBW
        Me.MatureSBW = MatureSBW
        Me.MatureFBW = MatureFBW
        Me.PeriodInSBW = PeriodInSBW
        Me.PeriodInFBW = PeriodInFBW
        Me.PeriodOutSBW = PeriodOutSBW
        Me.PeriodOutFBW = PeriodOutFBW
        Me.FinalSBW = FinalSBW
        Me.FinalFBW = FinalFBW
        Me.ADG = ADG
        Me.FinalBodyFat = FinalBodyFat

        '--- set tabs defaults
        _BatchSheet_NumAnimals = True
        ' The batch-sheet rounding and step settings are fixed starting values, not arguments.
        ' Every new object starts with them whatever the inputs are.
        _ForageRound = 10
        _ConcRound = 5
        _MinRound = 1
        _ShowBatchesGrid = True
        _ShowRunningTotals = False
        ' _BaseNumInGroup reads Me.NumAnimals, so it must stay after the NumAnimals assignment
        ' above. If moved earlier, it would pick up the member's value before this constructor set
        ' it.
        _BaseNumInGroup = Me.NumAnimals
        _StepSize = 5
        ' The four feeding fractions start at 50, 50, 0 and 0. They add to 100, split evenly
        ' between the first two.
        _FeedingFrac1 = 50
        _FeedingFrac2 = 50
        _FeedingFrac3 = 0
        _FeedingFrac4 = 0
        _TotalBatchSize = 5000
        _BatchStepSize = 100

        ' These model switches and constants are only stored at this point. Most are read back
        ' through their underscore members as GIT constructor arguments, identically in both GIT
        ' constructions.
        Me.Use_Fat_Model = Use_Fat_Model
        Me.UseVersion5PeptideModel = UseVersion5PeptideModel
        Me.PsgRateEquation = PsgRateEquation
        Me.Use_Avg_Bact_AA_Comp = Use_Avg_Bact_AA_Comp
        ' The parameter UseBactAshAdjust feeds the property Use_Bact_Ash_Adjust. The names differ
        ' here, unlike most assignments, and the GIT receives _Use_Bact_Ash_Adjust.
        Me.Use_Bact_Ash_Adjust = UseBactAshAdjust
        Me.Use_Pitt_CHO_B3_kd_Adj = Use_Pitt_CHO_B3_kd_Adj
        Me.km_FC = km_FC
        Me.km_NFC = km_NFC
        Me.Yld_FC = Yld_FC
        Me.Yld_NFC = Yld_NFC
        Me.N_Tissue_Constant = N_Tissue_Constant
        Me.N_Milk_Constant = N_Milk_Constant
        Me.N_Feed_Constant = N_Feed_Constant
        Me.N_Micro_Constant = N_Micro_Constant
        Me.Protein_B3_kd = Protein_B3_kd
        Me.Feed_ID_Ash = Feed_ID_Ash
        Me.Fat_TDN_Constant = Fat_TDN_Constant
        Me.DE_Constant = DE_Constant
        Me.ME_Lact_NonDairy_Constant = ME_Lact_NonDairy_Constant
        Me.ME_Lact_Dairy_Constant = ME_Lact_Dairy_Constant
        Me.NE_Lact_Constant = NE_Lact_Constant
        Me.FC_CP = FC_CP
        Me.FC_TP = FC_TP
        Me.FC_CW = FC_CW
        Me.FC_NA = FC_NA
        Me.FC_Sugar = FC_Sugar
        Me.FC_StarchLike = FC_StarchLike
        Me.FC_CHO = FC_CHO
        Me.FC_Fat = FC_Fat
        Me.FC_Ash = FC_Ash
        Me.FC_ID_TP = FC_ID_TP
        Me.FC_ID_BNA = FC_ID_BNA
        Me.FC_ID_CW = FC_ID_CW
        Me.FC_ID_CHO = FC_ID_CHO
        Me.FC_ID_Fat = FC_ID_Fat
        Me.FC_ID_Ash = FC_ID_Ash
        Me.NFC_CP = NFC_CP
        Me.NFC_TP = NFC_TP
        Me.NFC_CW = NFC_CW
        Me.NFC_NA = NFC_NA
        Me.NFC_Sugar = NFC_Sugar
        Me.NFC_StarchLike = NFC_StarchLike
        Me.NFC_CHO = NFC_CHO
        Me.NFC_Fat = NFC_Fat
        Me.NFC_Ash = NFC_Ash
        Me.NFC_ID_TP = NFC_ID_TP
        Me.NFC_ID_BNA = NFC_ID_BNA
        Me.NFC_ID_CW = NFC_ID_CW
        Me.NFC_ID_CHO = NFC_ID_CHO
        Me.NFC_ID_Fat = NFC_ID_Fat
        Me.NFC_ID_Ash = NFC_ID_Ash
        Me.ID_TP = ID_TP
        Me.ID_BNA = ID_BNA
        Me.ID_CW = ID_CW
        Me.ID_CHO = ID_CHO
        Me.ID_Fat = ID_Fat
        Me.ID_Ash = ID_Ash
        ' The per-amino-acid values are stored one by one as well as in the arrays built above.
        ' Those arrays were filled from the Single arguments, so changing one of these properties
        ' later does not alter what the sub-models were given.
        Me.MET_CW = MET_CW
        Me.LYS_CW = LYS_CW
        Me.ARG_CW = ARG_CW
        Me.THR_CW = THR_CW
        Me.LEU_CW = LEU_CW
        Me.ILE_CW = ILE_CW
        Me.VAL_CW = VAL_CW
        Me.HIS_CW = HIS_CW
        Me.PHE_CW = PHE_CW
        Me.TRP_CW = TRP_CW
        Me.MET_NCW = MET_NCW
        Me.LYS_NCW = LYS_NCW
        Me.ARG_NCW = ARG_NCW
        Me.THR_NCW = THR_NCW
        Me.LEU_NCW = LEU_NCW
        Me.ILE_NCW = ILE_NCW
        Me.VAL_NCW = VAL_NCW
        Me.HIS_NCW = HIS_NCW
        Me.PHE_NCW = PHE_NCW
        Me.TRP_NCW = TRP_NCW
        Me.MET_Avg = MET_Avg
        Me.LYS_Avg = LYS_Avg
        Me.ARG_Avg = ARG_Avg
        Me.THR_Avg = THR_Avg
        Me.LEU_Avg = LEU_Avg
        Me.ILE_Avg = ILE_Avg
        Me.VAL_Avg = VAL_Avg
        Me.HIS_Avg = HIS_Avg
        Me.PHE_Avg = PHE_Avg
        Me.TRP_Avg = TRP_Avg
        Me.AA_Digest_CW = AA_Digest_CW
        Me.AA_Digest_NCW = AA_Digest_NCW
        ' The breed-table values for up to three breeds are stored before SetBreedValues runs
        ' further down.
        Me.Breed_1_Table_NEm = Breed_1_Table_NEm
        Me.Breed_1_Table_BirthWt = Breed_1_Table_BirthWt
        Me.Breed_1_Table_PeakMilk = Breed_1_Table_PeakMilk
        Me.Breed_1_Table_MilkFat = Breed_1_Table_MilkFat
        Me.Breed_1_Table_MilkProtein = Breed_1_Table_MilkProtein
        Me.Breed_1_Table_Target_1st_Breeding = Breed_1_Table_Target_1st_Breeding
        Me.Breed_1_Table_HideThickness = Breed_1_Table_HideThickness
        Me.Breed_2_Table_NEm = Breed_2_Table_NEm
        Me.Breed_2_Table_BirthWt = Breed_2_Table_BirthWt
        Me.Breed_2_Table_PeakMilk = Breed_2_Table_PeakMilk
        Me.Breed_2_Table_MilkFat = Breed_2_Table_MilkFat
        Me.Breed_2_Table_MilkProtein = Breed_2_Table_MilkProtein
        Me.Breed_2_Table_Target_1st_Breeding = Breed_2_Table_Target_1st_Breeding
        Me.Breed_2_Table_HideThickness = Breed_2_Table_HideThickness
        Me.Breed_3_Table_NEm = Breed_3_Table_NEm
        Me.Breed_3_Table_BirthWt = Breed_3_Table_BirthWt
        Me.Breed_3_Table_PeakMilk = Breed_3_Table_PeakMilk
        Me.Breed_3_Table_MilkFat = Breed_3_Table_MilkFat
        Me.Breed_3_Table_MilkProtein = Breed_3_Table_MilkProtein
        Me.Breed_3_Table_Target_1st_Breeding = Breed_3_Table_Target_1st_Breeding
        Me.Breed_3_Table_HideThickness = Breed_3_Table_HideThickness
        Me.MVA_kp_Switch = MVA_kp_Switch
        Me.NFC_Peptide_N_To_NFCBact_N = NFC_Peptide_N_To_NFCBact_N
        Me.Coeff_Standing = Coeff_Standing
        Me.Coeff_Position = Coeff_Position
        Me.Coeff_Flat = Coeff_Flat
        Me.Coeff_Slope = Coeff_Slope
        Me.Bell_Preg_NE_to_ME = Bell_Preg_NE_to_ME
        Me.Bell_Preg_NP_to_MP = Bell_Preg_NP_to_MP
        ' The parameters BeefNRC_NE_to_ME and BeefNRC_NP_to_MP are stored under Preg-named
        ' properties. The uterus constructor then reads them as _BeefNRC_Preg_NE_to_ME and
        ' _BeefNRC_Preg_NP_to_MP.
        Me.BeefNRC_Preg_NE_to_ME = BeefNRC_NE_to_ME
        Me.BeefNRC_Preg_NP_to_MP = BeefNRC_NP_to_MP
        Me.Week_of_Peak_Lact = Week_of_Peak_Lact
        Me.Beef_Milk_Adj_24mo = Beef_Milk_Adj_24mo
        Me.Beef_Milk_Adj_36mo = Beef_Milk_Adj_36mo
        Me.NELact_to_MELact_Beef = NELact_to_MELact_Beef
        Me.NPLact_to_MPLact_Dairy = NPLact_to_MPLact_Dairy
        Me.NPLact_to_MPLact_Beef = NPLact_to_MPLact_Beef
        Me.MET_Tissue = MET_Tissue
        Me.LYS_Tissue = LYS_Tissue
        Me.ARG_Tissue = ARG_Tissue
        Me.THR_Tissue = THR_Tissue
        Me.LEU_Tissue = LEU_Tissue
        Me.ILE_Tissue = ILE_Tissue
        Me.VAL_Tissue = VAL_Tissue
        Me.HIS_Tissue = HIS_Tissue
        Me.PHE_Tissue = PHE_Tissue
        Me.TRP_Tissue = TRP_Tissue
        Me.MET_Milk = MET_Milk
        Me.LYS_Milk = LYS_Milk
        Me.ARG_Milk = ARG_Milk
        Me.THR_Milk = THR_Milk
        Me.LEU_Milk = LEU_Milk
        Me.ILE_Milk = ILE_Milk
        Me.VAL_Milk = VAL_Milk
        Me.HIS_Milk = HIS_Milk
        Me.PHE_Milk = PHE_Milk
        Me.TRP_Milk = TRP_Milk
        Me.MET_Maint = MET_Maint
        Me.LYS_Maint = LYS_Maint
        Me.ARG_Maint = ARG_Maint
        Me.THR_Maint = THR_Maint
        Me.LEU_Maint = LEU_Maint
        Me.ILE_Maint = ILE_Maint
        Me.VAL_Maint = VAL_Maint
        Me.HIS_Maint = HIS_Maint
        Me.PHE_Maint = PHE_Maint
        Me.TRP_Maint = TRP_Maint
        Me.MET_Preg = MET_Preg
        Me.LYS_Preg = LYS_Preg
        Me.ARG_Preg = ARG_Preg
        Me.THR_Preg = THR_Preg
        Me.LEU_Preg = LEU_Preg
        Me.ILE_Preg = ILE_Preg
        Me.VAL_Preg = VAL_Preg
        Me.HIS_Preg = HIS_Preg
        Me.PHE_Preg = PHE_Preg
        Me.TRP_Preg = TRP_Preg
        Me.MET_Lact = MET_Lact
        Me.LYS_Lact = LYS_Lact
        Me.ARG_Lact = ARG_Lact
        Me.THR_Lact = THR_Lact
        Me.LEU_Lact = LEU_Lact
        Me.ILE_Lact = ILE_Lact
        Me.VAL_Lact = VAL_Lact
        Me.HIS_Lact = HIS_Lact
        Me.PHE_Lact = PHE_Lact
        Me.TRP_Lact = TRP_Lact
        ' The lactation targets for beef and dairy are stored for four lactation groups each:
        ' first, second, third and later ones. Nothing in this constructor reads them again.
        Me.Target_1st_Lact_Beef = Target_1st_Lact_Beef
        Me.Target_2nd_Lact_Beef = Target_2nd_Lact_Beef
        Me.Target_3rd_Lact_Beef = Target_3rd_Lact_Beef
        Me.Target_gt3rd_Lact_Beef = Target_gt3rd_Lact_Beef
        Me.Target_1st_Lact_Dairy = Target_1st_Lact_Dairy
        Me.Target_2nd_Lact_Dairy = Target_2nd_Lact_Dairy
        Me.Target_3rd_Lact_Dairy = Target_3rd_Lact_Dairy
        Me.Target_gt3rd_Lact_Dairy = Target_gt3rd_Lact_Dairy
        Me.Maint_NP_to_MP = Maint_NP_to_MP
        Me.FtCHO_C16_0 = FtCHO_C16_0
        Me.FtCHO_C16_1 = FtCHO_C16_1
        Me.FtCHO_C18_0 = FtCHO_C18_0
        Me.FtCHO_C_Other = FtCHO_C_Other
        Me.RumenFA_C16_0 = RumenFA_C16_0
        Me.RumenFA_C16_1 = RumenFA_C16_1
        Me.RumenFA_C18_0 = RumenFA_C18_0
        Me.RumenFA_C_Other = RumenFA_C_Other
        Me.Rumen_FFA_Digest_C12 = Rumen_FFA_Digest_C12
        Me.Rumen_FFA_Digest_C14 = Rumen_FFA_Digest_C14
        Me.Rumen_FFA_Digest_C16_0 = Rumen_FFA_Digest_C16_0
        Me.Rumen_FFA_Digest_C16_1 = Rumen_FFA_Digest_C16_1
        Me.Rumen_FFA_Digest_C18_0 = Rumen_FFA_Digest_C18_0
        Me.Rumen_FFA_Digest_C18_1_Trans = Rumen_FFA_Digest_C18_1_Trans
        Me.Rumen_FFA_Digest_C18_1_Cis = Rumen_FFA_Digest_C18_1_Cis
        Me.Rumen_FFA_Digest_C18_2 = Rumen_FFA_Digest_C18_2
        Me.Rumen_FFA_Digest_C18_3 = Rumen_FFA_Digest_C18_3
        Me.Rumen_FFA_Digest_C_Other = Rumen_FFA_Digest_C_Other
        Me.Rumen_kd_Glycerol = Rumen_kd_Glycerol
        Me.Rumen_kd_Pigment = Rumen_kd_Pigment
        Me.ID_Glycerol = ID_Glycerol
        Me.ID_Pigment = ID_Pigment
        ' Each Kb pair, A and B, is passed to the GIT next to the matching FtCHO and RumenFA
        ' values.
        Me.Kb161_A = Kb161_A
        Me.Kb161_B = Kb161_B
        Me.Kb181_Trans_A = Kb181_Trans_A
        Me.Kb181_Trans_B = Kb181_Trans_B
        Me.Kb181_Cis_A = Kb181_Cis_A
        Me.Kb181_Cis_B = Kb181_Cis_B
        Me.Kb182_A = Kb182_A
        Me.Kb182_B = Kb182_B
        Me.Kb183_A = Kb183_A
        Me.Kb183_B = Kb183_B

        ' A passed recipe is not stored by reference. A new clsRecipe is built from it with an
        ' empty string as the second argument. With no recipe, Me.Recipe is not assigned here, and
        ' the second GIT pass later checks it.
        If Not Recipe Is Nothing Then
            Me.Recipe = New clsRecipe(Recipe, "")
        End If
        ' An intake of exactly 0 counts as supplied and is kept. Any negative value, including the
        ' default -1, stores 0 for now, and the intake checks after the GIT may replace that with
        ' a prediction.
        If TotalDMFed >= 0.0! Then
            Me.TotalDMFed = TotalDMFed
        Else
            Me.TotalDMFed = 0.0
        End If

        '--- tables for level 1 equations
        _L1_per_TDN_1X = New Hashtable
        ' The level 1 hashtables are created new and empty for every instance, so no entries are
        ' shared with another animal. They already exist when L1_EnergyCalcs and L1_ProteinCalcs
        ' run at the end of the constructor.
        _L1_DE_1X_Conc = New Hashtable
        _L1_MEng_1X_Conc = New Hashtable
        _L1_NEm_1X_Conc = New Hashtable
        _L1_NEm_1X = New Hashtable
        _L1_per_TDN = New Hashtable
        _L1_DE_Conc = New Hashtable
        _L1_MEng_Conc = New Hashtable
        _L1_NEm_Conc = New Hashtable
        _L1_NEl_Conc = New Hashtable
        _L1_NEg_Conc = New Hashtable
        _L1_TDN = New Hashtable
        _L1_DE = New Hashtable
        _L1_MEng = New Hashtable
        _L1_NEm = New Hashtable
        _L1_NEl = New Hashtable
        _L1_NEg = New Hashtable
        _L1_Prt_a_Factor = New Hashtable
        _L1_Prt_b_Factor = New Hashtable
        _L1_Prt_c_Factor = New Hashtable
        _L1_Prt_d_Factor = New Hashtable
        _L1_UIP_1X = New Hashtable
        _L1_Disc_UIP = New Hashtable
        _L1_Disc_UIP_Flow = New Hashtable
        _DIP_Conc = New Hashtable
        _L1_Met_Conc = New Hashtable
        _L1_Lys_Conc = New Hashtable
        _L1_MP_Conc = New Hashtable

        ' Only the BreedType text "Dairy" yields a dairy animal. Any other value, including an
        ' empty string, takes the non-dairy path in every sub-model that receives IsDairy.
        If _BreedType = "Dairy" Then
            IsDairy = True
        Else
            IsDairy = False
        End If
        SetBreedValues()            '--- moved here on 3/30/2011 to be sure that breed numbers are selected before MG and Uterus are set
        '----------------------------------------------------------------------
        '*** Mammary Gland
        Try
            ' The mammary gland is built first among the sub-models because its evaluated milk
            ' production sets i, which both GIT constructions require. It also receives the Milk
            ' and Lact amino acid arrays and the beef milk adjustments for 24 and 36 months.
            _MG = New clsMammaryGland(_Breed_1, IsDairy, _FBW, _MilkProduction, _MilkFat, _MilkProtein, _
                                      _MilkLactose, _Week_of_Peak_Lact, _RelativeMilkProd, _Breed_PeakMilk, _Breed_MilkFat, _
                                      _Breed_MilkProtein, _WOL, _Age, NELact_to_MELact, _NPLact_to_MPLact, MET_Milk_Array, _
                                      MET_Lact_Array, _Beef_Milk_Adj_24mo, _Beef_Milk_Adj_36mo)
        Catch ex As ApplicationException
            ' An ApplicationException from the part's constructor keeps its message, prefixed with
            ' the animal name and the part name on a separate line. ErrorMsg is not declared
            ' locally, so the text stays set on the object after the throw.
            ErrorMsg = "Error(s) creating " & Me.Name & ".Mammary Gland object:" & vbCrLf & _
                       ex.Message
            Throw New ApplicationException(ErrorMsg)
        Catch ex As Exception
            ' Any other exception type is replaced by a generic message for the same part. The
            ' original exception's own message is not carried into the new ApplicationException.
            ErrorMsg = "Unknown error creating " & Me.Name & ".Mammary Gland object."
            Throw New ApplicationException(ErrorMsg)
        End Try
        ' Evaluate runs outside the Try block. An exception raised while evaluating therefore
        ' propagates as raised, without the animal-name prefix the constructor errors get.
        _MG.Evaluate()
        ' i becomes True only when the evaluated milk production is above zero. A production of 0,
        ' or a negative value, gives False, and that flag is passed to the GIT unchanged.
        If MG.MilkProduction > 0.0 Then
            i = True
        Else
            i = False
        End If

        '**** Uterus
        Try
            ' The uterus receives the calf birth weight, days pregnant, both sets of pregnancy
            ' conversion factors and the Tissue and Preg arrays. Unlike the other parts, no
            ' Evaluate call follows its creation in this constructor.
            _Uterus = New clsUterus(IsDairy, _CBW, _FBW, _DaysPreg, _Bell_Preg_NE_to_ME, _Bell_Preg_NP_to_MP, _
                                    _BeefNRC_Preg_NE_to_ME, _BeefNRC_Preg_NP_to_MP, MET_Tissue_Array, MET_Preg_Array)
        Catch ex As ApplicationException
            ErrorMsg = "Error(s) creating " & Me.Name & ".Uterus object:" & vbCrLf & _
                       ex.Message
            Throw New ApplicationException(ErrorMsg)
        Catch ex As Exception
            ErrorMsg = "Unknown error creating " & Me.Name & ".Uterus object."
            Throw New ApplicationException(ErrorMsg)
        End Try

        ' TargetWeightsAndGain runs after the mammary gland and uterus and before the GIT, whose
        ' constructor takes _FBW. Growth later takes _EquivEBW, _EquivSBW, _EBG and _SWG, none of
        ' which this constructor assigns directly.
        TargetWeightsAndGain()
        '----------------------------------------------------------------------
        '*** 1. GIT
        Try
            ' The first GIT pass uses _TotalDMFed as it stands: the supplied intake, or 0 when
            ' none was given. Without a recipe, this is the only GIT object the animal keeps.
            _GIT = New clsGIT(_Recipe, _TotalDMFed, _UseVersion5PeptideModel, _Use_Pitt_CHO_B3_kd_Adj, _FBW, _PsgRateEquation, _
                                  _Additive, _km_FC, _km_NFC, _Yld_FC, _Yld_NFC, _Protein_B3_kd, _N_Feed_Constant, _N_Micro_Constant, _FC_CP, _
                                  _NFC_CP, _FtCHO_C16_0, _RumenFA_C16_0, _FtCHO_C16_1, _RumenFA_C16_1, _FtCHO_C18_0, _RumenFA_C18_0, _FtCHO_C_Other, _
                                  _RumenFA_C_Other, _Kb161_A, _Kb161_B, _Kb181_Trans_A, _Kb181_Trans_B, _Kb181_Cis_A, _
                                  _Kb181_Cis_B, _Kb182_A, _Kb182_B, _Kb183_A, _Kb183_B, _Rumen_kd_Glycerol, _Rumen_kd_Pigment, _
                                  _MVA_kp_Switch, _NFC_Peptide_N_To_NFCBact_N, _Use_Bact_Ash_Adjust, _Use_Avg_Bact_AA_Comp, MET_CW_Array, MET_NCW_Array, MET_Avg_Array, _
                                  AA_Digest_CW, AA_Digest_NCW, _Rumen_FFA_Digest_C12, _Rumen_FFA_Digest_C14, _Rumen_FFA_Digest_C16_0, _
                                  _Rumen_FFA_Digest_C16_1, _Rumen_FFA_Digest_C18_0, _Rumen_FFA_Digest_C18_1_Trans, _Rumen_FFA_Digest_C18_1_Cis, _
                                  _Rumen_FFA_Digest_C18_2, _Rumen_FFA_Digest_C18_3, _Rumen_FFA_Digest_C_Other, _ID_Glycerol, _ID_Pigment, _FC_TP, _NFC_TP, _
                                  _FC_CW, _NFC_CW, _FC_NA, _NFC_NA, _FC_Sugar, _NFC_Sugar, _FC_StarchLike, _NFC_StarchLike, _FC_CHO, _NFC_CHO, _
                                  _FC_Fat, _NFC_Fat, _FC_Ash, _NFC_Ash, _FC_ID_TP, _NFC_ID_TP, _FC_ID_BNA, _NFC_ID_BNA, _FC_ID_CW, _NFC_ID_CW, _
                                  _FC_ID_CHO, _NFC_ID_CHO, _FC_ID_Fat, _NFC_ID_Fat, _FC_ID_Ash, _NFC_ID_Ash, _Feed_ID_Ash, _Use_Fat_Model, i, _Fat_TDN_Constant, _
                                  _DE_Constant, _ME_Lact_Dairy_Constant, _ME_Lact_NonDairy_Constant, _NE_Lact_Constant, IsDairy)
        Catch ex As ApplicationException
            ErrorMsg = "Error(s) creating " & Me.Name & ".GIT object:" & vbCrLf & _
                       ex.Message
            Throw New ApplicationException(ErrorMsg)
        Catch ex As Exception
            ErrorMsg = "Unknown error creating " & Me.Name & ".GIT object."
            Throw New ApplicationException(ErrorMsg)
        End Try
        ' The GIT is evaluated before intake is predicted, and _PredDMI is read right after that
        ' prediction call.
        _GIT.Evaluate()
        PredictedDryMatterIntake()

        ' TotalDMFed here is the negative-or-not argument, not the property. This branch therefore
        ' runs only when no intake was supplied, even though _TotalDMFed was already set to 0. For
        ' example, with _PredDMI at 22, an animal type outside the two listed gets _TotalDMFed =
        ' 22, while "Growing/Finishing" stays at 0.
        If TotalDMFed < 0.0 Then
            Select Case _AnimalType
                Case "Replacement Heifer", "Growing/Finishing"
                    _TotalDMFed = 0.0
                Case Else
                    _TotalDMFed = _PredDMI
            End Select
        End If

        ' With a recipe, the GIT is rebuilt with arguments identical to the first pass except the
        ' updated _TotalDMFed, and the new object replaces the first. For example: a first pass at
        ' 0, a prediction of 22, then a second pass at 22. Without a recipe, _TotalDMFed may still
        ' be set from the prediction, but the GIT results remain those of the first pass.
        If Not Me.Recipe Is Nothing Then
            Try
                _GIT = New clsGIT(_Recipe, _TotalDMFed, _UseVersion5PeptideModel, _Use_Pitt_CHO_B3_kd_Adj, _FBW, _PsgRateEquation, _
                                      _Additive, _km_FC, _km_NFC, _Yld_FC, _Yld_NFC, _Protein_B3_kd, _N_Feed_Constant, _N_Micro_Constant, _FC_CP, _
                                      _NFC_CP, _FtCHO_C16_0, _RumenFA_C16_0, _FtCHO_C16_1, _RumenFA_C16_1, _FtCHO_C18_0, _RumenFA_C18_0, _FtCHO_C_Other, _
                                      _RumenFA_C_Other, _Kb161_A, _Kb161_B, _Kb181_Trans_A, _Kb181_Trans_B, _Kb181_Cis_A, _
                                      _Kb181_Cis_B, _Kb182_A, _Kb182_B, _Kb183_A, _Kb183_B, _Rumen_kd_Glycerol, _Rumen_kd_Pigment, _
                                      _MVA_kp_Switch, _NFC_Peptide_N_To_NFCBact_N, _Use_Bact_Ash_Adjust, _Use_Avg_Bact_AA_Comp, MET_CW_Array, MET_NCW_Array, MET_Avg_Array, _
                                      AA_Digest_CW, AA_Digest_NCW, _Rumen_FFA_Digest_C12, _Rumen_FFA_Digest_C14, _Rumen_FFA_Digest_C16_0, _
                                      _Rumen_FFA_Digest_C16_1, _Rumen_FFA_Digest_C18_0, _Rumen_FFA_Digest_C18_1_Trans, _Rumen_FFA_Digest_C18_1_Cis, _
                                      _Rumen_FFA_Digest_C18_2, _Rumen_FFA_Digest_C18_3, _Rumen_FFA_Digest_C_Other, _ID_Glycerol, _ID_Pigment, _FC_TP, _NFC_TP, _
                                      _FC_CW, _NFC_CW, _FC_NA, _NFC_NA, _FC_Sugar, _NFC_Sugar, _FC_StarchLike, _NFC_StarchLike, _FC_CHO, _NFC_CHO, _
                                      _FC_Fat, _NFC_Fat, _FC_Ash, _NFC_Ash, _FC_ID_TP, _NFC_ID_TP, _FC_ID_BNA, _NFC_ID_BNA, _FC_ID_CW, _NFC_ID_CW, _
                                      _FC_ID_CHO, _NFC_ID_CHO, _FC_ID_Fat, _NFC_ID_Fat, _FC_ID_Ash, _NFC_ID_Ash, _Feed_ID_Ash, _Use_Fat_Model, i, _Fat_TDN_Constant, _
                                      _DE_Constant, _ME_Lact_Dairy_Constant, _ME_Lact_NonDairy_Constant, _NE_Lact_Constant, IsDairy)
            Catch ex As ApplicationException
                ErrorMsg = "Error(s) creating " & Me.Name & ".GIT object:" & vbCrLf & _
                           ex.Message
                Throw New ApplicationException(ErrorMsg)
            Catch ex As Exception
                ErrorMsg = "Unknown error creating " & Me.Name & ".GIT object."
                Throw New ApplicationException(ErrorMsg)
            End Try
            ' Evaluating again and repeating the prediction lets _PredDMI change once the GIT is
            ' built with the new intake.
            _GIT.Evaluate()
            PredictedDryMatterIntake()

            ' The same rule is applied a second time, so _TotalDMFed follows the second
            ' prediction. The GIT just evaluated was built with the earlier value, and no third
            ' pass runs.
            If TotalDMFed < 0.0 Then
                Select Case _AnimalType
                    Case "Replacement Heifer", "Growing/Finishing"
                        _TotalDMFed = 0.0
                    Case Else
                        _TotalDMFed = _PredDMI
                End Select
            End If


        End If

        ' GeneralCalcs runs once the final GIT and intake are settled, and before Growth is built
        ' from _EquivEBW, _EquivSBW, _EBG and _SWG.
        GeneralCalcs()

        '----------------------------------------------------------------------
        '*** 2. Growth
        Try
            ' Growth takes NEg_Conc and ME_Conc from the last GIT object built. It must therefore
            ' come after the final GIT evaluation, or it would see concentrations from a replaced
            ' object.
            _Growth = New clsGrowth(IsDairy, _MatureSBW, _FBW, _EquivEBW, _EquivSBW, _
                                    _EBG, _SWG, _ADG, _DaysSinceCalving, _DaysPreg, _
                                    _GIT.NEg_Conc, _GIT.ME_Conc, MET_Tissue_Array)
        Catch ex As ApplicationException
            ErrorMsg = "Error(s) creating " & Me.Name & ".Growth object:" & vbCrLf & _
                       ex.Message
            Throw New ApplicationException(ErrorMsg)
        Catch ex As Exception
            ErrorMsg = "Unknown error creating " & Me.Name & ".Growth object."
            Throw New ApplicationException(ErrorMsg)
        End Try
        _Growth.Evaluate()

        '----------------------------------------------------------------------
        '*** 3. Reserves
        Try
            ' Reserves takes _Growth.NP_to_MP, so it has to follow _Growth.Evaluate. It also takes
            ' the current and target BCS9 and the days allowed to reach the target.
            _Reserves = New clsReserves(_BCS9, _
                                        _EBW, _
                                        _Target_BCS9, _
                                        _DaysToReachTargetBCS, _
                                        _Growth.NP_to_MP, _
                                        MET_Tissue_Array)
        Catch ex As ApplicationException
            ErrorMsg = "Error(s) creating " & Me.Name & ".Reserves object:" & vbCrLf & _
                       ex.Message
            Throw New ApplicationException(ErrorMsg)
        Catch ex As Exception
            ErrorMsg = "Unknown error creating " & Me.Name & ".Reserves object."
            Throw New ApplicationException(ErrorMsg)
        End Try
        _Reserves.Evaluate()

        '----------------------------------------------------------------------
        '*** Energy & Protein Balance
        L1_EnergyCalcs(Nothing, -1.0F)
        ' Both level 1 calls pass Nothing and -1. That is the same pair the constructor itself
        ' uses for "no recipe" and "no intake supplied".
        L1_ProteinCalcs(Nothing, -1.0F)
        ' Each maintenance call comes before its balance call, protein before energy, with the
        ' reserves balance last. New steps should keep that sequence.
        ProteinMaintenance()
        ProteinBalance()
        EnergyMaintenance()
        EnergyBalance()
        ReservesBalance()

        ' Mineral requirements and nutrient flows run last, after every energy, protein and
        ' reserves step has completed.
        MineralReqsAndBalances()
        NutrientFlowsAndBalances()

    End Sub

#End Region

End Class
