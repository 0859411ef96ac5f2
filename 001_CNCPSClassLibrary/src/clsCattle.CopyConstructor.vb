' Builds a new clsCattle from an existing one, so that the new animal group starts with the same
' inputs and model settings. Each nested model object the source holds (recipe, GIT, uterus,
' mammary gland, growth, reserves) is rebuilt through that type's own constructor. The clone
' therefore gets new instances of these objects instead of sharing the source's references. All
' other inputs and model constants are copied value by value into the backing fields, and the
' level-1 result hashtables are recreated empty rather than copied. Evaluate is called last, so
' whatever it computes comes from the clone's own copied state.
Option Strict Off
Option Explicit On

Imports CNCPS_Class_Library.clsEnums

Partial Public Class clsCattle

    '*******************************************************************************
    '***                      CLONED CLASS INSTANTIATION                         ***
    '*******************************************************************************
    '***  Assign the name of the recycled class to the property for this class.  ***
    '***  Some properties are Sub Procedures (I have not figured them out yet).  ***
    '***  Therefore, set THIS LAST.  Let properties fill in and use previous     ***
    '***  values as predetermined defaults of this class.                        ***
    '*******************************************************************************
    Public Sub New(ByVal ExistingCattle As clsCattle, Optional ByVal NewName As String = "N/A")
        ' In VB this must be the first statement of the constructor. It runs the base
        ' parameterless constructor before any field is set from the source.
        MyBase.New()

        Dim in_cattle As clsCattle

        Const MyMethodInfo As String = "clsCattle.New(clsCattle, String)"

        Dim My_GroupName As String

        ' ExistingCattle must not be Nothing. If it is, the first member access inside this block
        ' throws a NullReferenceException, so callers have to check before cloning.
        With ExistingCattle

            ' Each nested object is rebuilt only when the source has one. When the source's object
            ' is Nothing, the clone's field is not assigned here and keeps whatever it held after
            ' construction. The recipe is rebuilt with an empty string as its second argument.
            If Not IsNothing(.Recipe) Then
                _Recipe = New clsRecipe(.Recipe, "")
            End If
            ' TotalDMFed is taken as the source's stored value. It is not recomputed from the
            ' recipe that was just rebuilt.
            _TotalDMFed = .TotalDMFed

            If Not IsNothing(.GIT) Then
                _GIT = New clsGIT(.GIT)
            End If

            If Not IsNothing(.Uterus) Then
                _Uterus = New clsUterus(.Uterus)
            End If

            If Not IsNothing(.MG) Then
                _MG = New clsMammaryGland(.MG)
            End If

            If Not IsNothing(.Growth) Then
                _Growth = New clsGrowth(.Growth)
            End If

            If Not IsNothing(.Reserves) Then
                _Reserves = New clsReserves(.Reserves)
            End If

            ' The literal "N/A" means "keep the source name". With the default, or an explicit
            ' "N/A", the clone takes the source's name; any other text becomes the new name, even
            ' an empty string. For example, New clsCattle(herd, "Pen 2") gives a clone named "Pen
            ' 2" whose other inputs match herd's.
            If NewName = "N/A" Then
                _Name = .Name
            Else
                _Name = NewName
            End If

            ' From here on, values are written straight into the underscored backing fields. Any
            ' checks or side effects in the matching property setters therefore do not run during
            ' the copy.
            _Location = .Location

            '-------------------------------
            _SolutionLevel = .SolutionLevel
            _LocationType = .LocationType
            _FarmType = .FarmType

            '-------------------------------
            _NumAnimals = .NumAnimals
            _DaysInCycle = .DaysInCycle

            '-------------------------------
            _AnimalType = .AnimalType
            ' SetMinMaxValues runs with the source's animal type right after _AnimalType is set.
            ' It runs before age, pregnancy, lactation, weight and milk fields are copied, so
            ' values copied afterwards replace anything it may have written to those same fields.
            Call SetMinMaxValues(.AnimalType)
            _Age = .Age
            _DaysPreg = .DaysPreg
            _DaysSinceCalving = .DaysSinceCalving
            _CalvingInterval = .CalvingInterval

            '-------------------------------
            _CBW = .CBW
            _AOFC = .AOFC

            '-------------------------------
            _MilkProduction = .MilkProduction
            ' Milk yield and components are copied as stored. Nothing here checks them against the
            ' animal type or days since calving.
            _MilkFat = .MilkFat
            _MilkProtein = .MilkProtein
            _MilkLactose = .MilkLactose
            _RelativeMilkProd = .RelativeMilkProd

            '-------------------------------
            _BCS9 = .BCS9
            _BCS5 = .BCS5
            ' Body condition is held on both the 9-point and 5-point scales, current and target.
            ' All four values are copied directly, with no conversion between the two scales here.
            _Target_BCS9 = .Target_BCS9
            _Target_BCS5 = .Target_BCS5
            _DaysToReachTargetBCS = .DaysToReachTargetBCS

            '-------------------------------
            _BreedType = .BreedType
            _BreedingSystem = .BreedingSystem
            ' Up to three breed identifiers are copied along with the breeding system. The breed
            ' table values copied further down also come from the source; they are not looked up
            ' again from these breeds.
            _Breed_1 = .Breed_1
            _Breed_2 = .Breed_2
            _Breed_3 = .Breed_3

            '-------------------------------
            _Additive = .Additive

            '-------------------------------
            _HairDepth = .HairDepth
            _CoatCondition = .CoatCondition
            _Panting = .Panting

            ' Each weather input is copied together with its Prev_ counterpart, so the clone
            ' carries the same previous-period readings as the source.
            _Temp = .Temp
            _Prev_Temp = .Prev_Temp

            _RH = .RH
            _Prev_RH = .Prev_RH

            _Wind = .Wind
            _Prev_Wind = .Prev_Wind

            _HrsInSun = .HrsInSun
            _Prev_HrsInSun = .Prev_HrsInSun
            _StormExposure = .StormExposure

            _MinNightTemp = .MinNightTemp

            ' The activity inputs copied here (standing hours, position changes, flat and sloped
            ' distances, mud depth) have Coeff_ values of matching names further down. Both sets
            ' come from the source.
            _HrsStanding = .HrsStanding
            _NumPositionChanges = .NumPositionChanges
            _FlatDistance = .FlatDistance
            _SlopedDistance = .SlopedDistance
            _MudDepth = .MudDepth

            '-------------------------------
            _Scale_Weight = .Scale_Weight
            ' The gain method and period length are copied along with the mean, mature, period-in,
            ' period-out and final weights and ADG. None of these is recomputed here, only by
            ' whatever Evaluate does at the end.
            _HowToComputeGain = .HowToComputeGain
            _DaysInPeriod = .DaysInPeriod

            _MeanSBW = .MeanSBW
            _MeanFBW = .MeanFBW
            _MatureSBW = .MatureSBW
            _MatureFBW = .MatureFBW

            _PeriodInSBW = .PeriodInSBW
            _PeriodInFBW = .PeriodInFBW

            _PeriodOutSBW = .PeriodOutSBW
            _PeriodOutFBW = .PeriodOutFBW

            _FinalSBW = .FinalSBW
            _FinalFBW = .FinalFBW

            _ADG = .ADG
            _FinalBodyFat = .FinalBodyFat

            '-------------------------------
            _BatchSheet_NumAnimals = .BatchSheet_NumAnimals
            ' Batch sheet count, the forage, concentrate and mineral rounding settings, and the
            ' two display flags are copied as plain values.
            _ForageRound = .ForageRound
            _ConcRound = .ConcRound
            _MinRound = .MinRound
            _ShowBatchesGrid = .ShowBatchesGrid
            _ShowRunningTotals = .ShowRunningTotals

            '-------------------------------
            _BaseNumInGroup = .BaseNumInGroup
            _StepSize = .StepSize

            ' The four feeding fractions and TotalBatchSize are copied one by one. Nothing checks
            ' that the fractions add up to any particular total.
            _FeedingFrac1 = .FeedingFrac1
            _FeedingFrac2 = .FeedingFrac2
            _FeedingFrac3 = .FeedingFrac3
            _FeedingFrac4 = .FeedingFrac4
            _TotalBatchSize = .TotalBatchSize

            '-------------------------------
            _BatchStepSize = .BatchStepSize

            '********************************************************
            '***                                                  ***
            '***    PUT THESE WHERE THEY CAN BE SEEN BY USER      ***
            '***         INSTEAD OF HIDING IN DLL FILE            ***
            '***                                                  ***
            '********************************************************

            '-------------------------------
            _Use_Fat_Model = .Use_Fat_Model
            ' From here to the closing banner, every model switch and constant is copied, so a
            ' clone computes with its source's options rather than with defaults. A new switch or
            ' constant added to the class must also be added to this list, or the clone will carry
            ' that field's default instead.
            _UseVersion5PeptideModel = .UseVersion5PeptideModel
            _PsgRateEquation = .PsgRateEquation
            _Use_Avg_Bact_AA_Comp = .Use_Avg_Bact_AA_Comp

            _Use_Bact_Ash_Adjust = .Use_Bact_Ash_Adjust
            _Use_Pitt_CHO_B3_kd_Adj = .Use_Pitt_CHO_B3_kd_Adj

            '-------------------------------
            _km_FC = .km_FC
            ' The km, Yld and N constants and Protein_B3_kd are copied as the source holds them,
            ' not reset to the class defaults.
            _km_NFC = .km_NFC
            _Yld_FC = .Yld_FC
            _Yld_NFC = .Yld_NFC

            _N_Tissue_Constant = .N_Tissue_Constant
            _N_Milk_Constant = .N_Milk_Constant
            _N_Feed_Constant = .N_Feed_Constant
            _N_Micro_Constant = .N_Micro_Constant
            _Protein_B3_kd = .Protein_B3_kd

            _Feed_ID_Ash = .Feed_ID_Ash
            _Fat_TDN_Constant = .Fat_TDN_Constant

            '-------------------------------
            _DE_Constant = .DE_Constant

            _ME_Lact_NonDairy_Constant = .ME_Lact_NonDairy_Constant
            _ME_Lact_Dairy_Constant = .ME_Lact_Dairy_Constant

            _NE_Lact_Constant = .NE_Lact_Constant

            '-------------------------------
            _FC_CP = .FC_CP
            ' The FC_, NFC_ and ID_ values are copied in parallel sets, each field from the source
            ' property of the same name. Leaving one out would leave that field at its default in
            ' the clone.
            _FC_TP = .FC_TP
            _FC_CW = .FC_CW
            _FC_NA = .FC_NA
            _FC_Sugar = .FC_Sugar
            _FC_StarchLike = .FC_StarchLike
            _FC_CHO = .FC_CHO
            _FC_Fat = .FC_Fat
            _FC_Ash = .FC_Ash

            _FC_ID_TP = .FC_ID_TP
            _FC_ID_BNA = .FC_ID_BNA
            _FC_ID_CW = .FC_ID_CW
            _FC_ID_CHO = .FC_ID_CHO
            _FC_ID_Fat = .FC_ID_Fat
            _FC_ID_Ash = .FC_ID_Ash

            _NFC_CP = .NFC_CP
            _NFC_TP = .NFC_TP
            _NFC_CW = .NFC_CW
            _NFC_NA = .NFC_NA
            _NFC_Sugar = .NFC_Sugar
            _NFC_StarchLike = .NFC_StarchLike
            _NFC_CHO = .NFC_CHO
            _NFC_Fat = .NFC_Fat '13Jun16
            _NFC_Ash = .NFC_Ash '13Jun16
            _NFC_ID_TP = .NFC_ID_TP
            _NFC_ID_BNA = .NFC_ID_BNA
            _NFC_ID_CW = .NFC_ID_CW
            _NFC_ID_CHO = .NFC_ID_CHO
            _NFC_ID_Fat = .NFC_ID_Fat  ' 13Jun16
            _NFC_ID_Ash = .NFC_ID_Ash  ' 13Jun16

            _ID_TP = .ID_TP
            _ID_BNA = .ID_BNA
            _ID_CW = .ID_CW
            _ID_CHO = .ID_CHO
            _ID_Fat = .ID_Fat
            _ID_Ash = .ID_Ash

            '-------------------------------
            _MET_CW = .MET_CW
            ' Ten amino acids, MET through TRP, are copied in the same order in each of the CW,
            ' NCW and Avg sets.
            _LYS_CW = .LYS_CW
            _ARG_CW = .ARG_CW
            _THR_CW = .THR_CW
            _LEU_CW = .LEU_CW
            _ILE_CW = .ILE_CW
            _VAL_CW = .VAL_CW
            _HIS_CW = .HIS_CW
            _PHE_CW = .PHE_CW
            _TRP_CW = .TRP_CW

            _MET_NCW = .MET_NCW
            _LYS_NCW = .LYS_NCW
            _ARG_NCW = .ARG_NCW
            _THR_NCW = .THR_NCW
            _LEU_NCW = .LEU_NCW
            _ILE_NCW = .ILE_NCW
            _VAL_NCW = .VAL_NCW
            _HIS_NCW = .HIS_NCW
            _PHE_NCW = .PHE_NCW
            _TRP_NCW = .TRP_NCW

            _MET_Avg = .MET_Avg
            _LYS_Avg = .LYS_Avg
            _ARG_Avg = .ARG_Avg
            _THR_Avg = .THR_Avg
            _LEU_Avg = .LEU_Avg
            _ILE_Avg = .ILE_Avg
            _VAL_Avg = .VAL_Avg
            _HIS_Avg = .HIS_Avg
            _PHE_Avg = .PHE_Avg
            _TRP_Avg = .TRP_Avg

            '-------------------------------
            _AA_Digest_CW = .AA_Digest_CW
            _AA_Digest_NCW = .AA_Digest_NCW

            '********************************************************
            '***                                                  ***
            '***    END OF LIST TO PUT DLL PROPERTIES ON FORM     ***
            '***                                                  ***
            '********************************************************

            '-------------------------------
            _Breed_1_Table_NEm = .Breed_1_Table_NEm
            ' Table values are copied for all three breed slots, whether or not a breed is set in
            ' each. Slots without a breed carry whatever the source held.
            _Breed_1_Table_BirthWt = .Breed_1_Table_BirthWt
            _Breed_1_Table_PeakMilk = .Breed_1_Table_PeakMilk
            _Breed_1_Table_MilkFat = .Breed_1_Table_MilkFat
            _Breed_1_Table_MilkProtein = .Breed_1_Table_MilkProtein
            _Breed_1_Table_Target_1st_Breeding = .Breed_1_Table_Target_1st_Breeding
            _Breed_1_Table_HideThickness = .Breed_1_Table_HideThickness

            _Breed_2_Table_NEm = .Breed_2_Table_NEm
            _Breed_2_Table_BirthWt = .Breed_2_Table_BirthWt
            _Breed_2_Table_PeakMilk = .Breed_2_Table_PeakMilk
            _Breed_2_Table_MilkFat = .Breed_2_Table_MilkFat
            _Breed_2_Table_MilkProtein = .Breed_2_Table_MilkProtein
            _Breed_2_Table_Target_1st_Breeding = .Breed_2_Table_Target_1st_Breeding
            _Breed_2_Table_HideThickness = .Breed_2_Table_HideThickness

            _Breed_3_Table_NEm = .Breed_3_Table_NEm
            _Breed_3_Table_BirthWt = .Breed_3_Table_BirthWt
            _Breed_3_Table_PeakMilk = .Breed_3_Table_PeakMilk
            _Breed_3_Table_MilkFat = .Breed_3_Table_MilkFat
            _Breed_3_Table_MilkProtein = .Breed_3_Table_MilkProtein
            _Breed_3_Table_Target_1st_Breeding = .Breed_3_Table_Target_1st_Breeding
            _Breed_3_Table_HideThickness = .Breed_3_Table_HideThickness

            '-------------------------------
            _MVA_kp_Switch = .MVA_kp_Switch
            _NFC_Peptide_N_To_NFCBact_N = .NFC_Peptide_N_To_NFCBact_N

            _Coeff_Standing = .Coeff_Standing
            _Coeff_Position = .Coeff_Position
            _Coeff_Flat = .Coeff_Flat
            _Coeff_Slope = .Coeff_Slope

            ' Both the Bell and the BeefNRC pregnancy conversion pairs are copied, so either set
            ' can be used with the source's values.
            _Bell_Preg_NE_to_ME = .Bell_Preg_NE_to_ME
            _Bell_Preg_NP_to_MP = .Bell_Preg_NP_to_MP
            _BeefNRC_Preg_NE_to_ME = .BeefNRC_Preg_NE_to_ME
            _BeefNRC_Preg_NP_to_MP = .BeefNRC_Preg_NP_to_MP

            _Week_of_Peak_Lact = .Week_of_Peak_Lact
            _Beef_Milk_Adj_24mo = .Beef_Milk_Adj_24mo
            _Beef_Milk_Adj_36mo = .Beef_Milk_Adj_36mo

            _NELact_to_MELact_Beef = .NELact_to_MELact_Beef
            _NPLact_to_MPLact_Dairy = .NPLact_to_MPLact_Dairy
            _NPLact_to_MPLact_Beef = .NPLact_to_MPLact_Beef

            '-------------------------------
            _MET_Tissue = .MET_Tissue
            ' The Tissue, Milk, Maint, Preg and Lact groups follow the same ten-acid order as the
            ' earlier sets. Each of the five groups copies all ten entries.
            _LYS_Tissue = .LYS_Tissue
            _ARG_Tissue = .ARG_Tissue
            _THR_Tissue = .THR_Tissue
            _LEU_Tissue = .LEU_Tissue
            _ILE_Tissue = .ILE_Tissue
            _VAL_Tissue = .VAL_Tissue
            _HIS_Tissue = .HIS_Tissue
            _PHE_Tissue = .PHE_Tissue
            _TRP_Tissue = .TRP_Tissue

            _MET_Milk = .MET_Milk
            _LYS_Milk = .LYS_Milk
            _ARG_Milk = .ARG_Milk
            _THR_Milk = .THR_Milk
            _LEU_Milk = .LEU_Milk
            _ILE_Milk = .ILE_Milk
            _VAL_Milk = .VAL_Milk
            _HIS_Milk = .HIS_Milk
            _PHE_Milk = .PHE_Milk
            _TRP_Milk = .TRP_Milk

            _MET_Maint = .MET_Maint
            _LYS_Maint = .LYS_Maint
            _ARG_Maint = .ARG_Maint
            _THR_Maint = .THR_Maint
            _LEU_Maint = .LEU_Maint
            _ILE_Maint = .ILE_Maint
            _VAL_Maint = .VAL_Maint
            _HIS_Maint = .HIS_Maint
            _PHE_Maint = .PHE_Maint
            _TRP_Maint = .TRP_Maint

            _MET_Preg = .MET_Preg
            _LYS_Preg = .LYS_Preg
            _ARG_Preg = .ARG_Preg
            _THR_Preg = .THR_Preg
            _LEU_Preg = .LEU_Preg
            _ILE_Preg = .ILE_Preg
            _VAL_Preg = .VAL_Preg
            _HIS_Preg = .HIS_Preg
            _PHE_Preg = .PHE_Preg
            _TRP_Preg = .TRP_Preg

            _MET_Lact = .MET_Lact
            _LYS_Lact = .LYS_Lact
            _ARG_Lact = .ARG_Lact
            _THR_Lact = .THR_Lact
            _LEU_Lact = .LEU_Lact
            _ILE_Lact = .ILE_Lact
            _VAL_Lact = .VAL_Lact
            _HIS_Lact = .HIS_Lact
            _PHE_Lact = .PHE_Lact
            _TRP_Lact = .TRP_Lact

            '-------------------------------
            _Target_1st_Lact_Beef = .Target_1st_Lact_Beef
            ' Targets for first, second, third and later lactations are copied separately for beef
            ' and for dairy, eight values in all.
            _Target_2nd_Lact_Beef = .Target_2nd_Lact_Beef
            _Target_3rd_Lact_Beef = .Target_3rd_Lact_Beef
            _Target_gt3rd_Lact_Beef = .Target_gt3rd_Lact_Beef

            _Target_1st_Lact_Dairy = .Target_1st_Lact_Dairy
            _Target_2nd_Lact_Dairy = .Target_2nd_Lact_Dairy
            _Target_3rd_Lact_Dairy = .Target_3rd_Lact_Dairy
            _Target_gt3rd_Lact_Dairy = .Target_gt3rd_Lact_Dairy

            _Maint_NP_to_MP = .Maint_NP_to_MP

            '-------------------------------
            _FtCHO_C16_0 = .FtCHO_C16_0
            ' The C16_0, C16_1, C18_0 and C_Other entries are copied as a set of four for both the
            ' FtCHO_ and the RumenFA_ profiles.
            _FtCHO_C16_1 = .FtCHO_C16_1
            _FtCHO_C18_0 = .FtCHO_C18_0
            _FtCHO_C_Other = .FtCHO_C_Other

            _RumenFA_C16_0 = .RumenFA_C16_0
            _RumenFA_C16_1 = .RumenFA_C16_1
            _RumenFA_C18_0 = .RumenFA_C18_0
            _RumenFA_C_Other = .RumenFA_C_Other

            '-------------------------------
            _Rumen_FFA_Digest_C12 = .Rumen_FFA_Digest_C12
            ' The ten Rumen_FFA_Digest values are copied, followed by the kd and ID values for
            ' glycerol and pigment.
            _Rumen_FFA_Digest_C14 = .Rumen_FFA_Digest_C14
            _Rumen_FFA_Digest_C16_0 = .Rumen_FFA_Digest_C16_0
            _Rumen_FFA_Digest_C16_1 = .Rumen_FFA_Digest_C16_1
            _Rumen_FFA_Digest_C18_0 = .Rumen_FFA_Digest_C18_0
            _Rumen_FFA_Digest_C18_1_Trans = .Rumen_FFA_Digest_C18_1_Trans
            _Rumen_FFA_Digest_C18_1_Cis = .Rumen_FFA_Digest_C18_1_Cis
            _Rumen_FFA_Digest_C18_2 = .Rumen_FFA_Digest_C18_2
            _Rumen_FFA_Digest_C18_3 = .Rumen_FFA_Digest_C18_3
            _Rumen_FFA_Digest_C_Other = .Rumen_FFA_Digest_C_Other

            _Rumen_kd_Glycerol = .Rumen_kd_Glycerol
            _Rumen_kd_Pigment = .Rumen_kd_Pigment

            _ID_Glycerol = .ID_Glycerol
            _ID_Pigment = .ID_Pigment

            '-------------------------------
            _Kb161_A = .Kb161_A
            ' The Kb coefficients come in A and B pairs for five fatty acid entries. Both members
            ' of each pair are copied.
            _Kb161_B = .Kb161_B
            _Kb181_Trans_A = .Kb181_Trans_A
            _Kb181_Trans_B = .Kb181_Trans_B
            _Kb181_Cis_A = .Kb181_Cis_A
            _Kb181_Cis_B = .Kb181_Cis_B
            _Kb182_A = .Kb182_A
            _Kb182_B = .Kb182_B
            _Kb183_A = .Kb183_A
            _Kb183_B = .Kb183_B

            '-------------------------------
            _L1_per_TDN_1X = New Hashtable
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

            ' DIP_Conc lacks the L1_ prefix but is reset to a new empty table in the same way.
            _DIP_Conc = New Hashtable
            _L1_Met_Conc = New Hashtable
            _L1_Lys_Conc = New Hashtable
            _L1_MP_Conc = New Hashtable

            '-------------------------------
            in_cattle = Nothing

            ' Evaluate is called only after every input has been copied and every table recreated,
            ' so it works on the clone's complete state. Moving this call earlier would run it on
            ' partly copied fields. The arguments Nothing and -1 are passed exactly as given.
            Call Evaluate(Nothing, -1)

        End With

    End Sub

End Class
