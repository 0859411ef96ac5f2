' Declares the private state of clsCattle as plain fields: inputs for the group, its animals,
' weather, activity, body weights and batch-sheet options; model constants with amino-acid, fat
' and breed-table coefficients; references to six component objects; and the Singles, Hashtables
' and three arrays that hold energy, protein, mineral, intake, excretion and emission results.
' Nearly every numeric input has a pair of _MIN/_MAX fields set by initializers. Every field is
' Private, so only members of clsCattle can read or write them. Value-type fields start at 0 or
' False, while the Strings, Hashtables and component references start as Nothing until something
' assigns them.
Partial Public Class clsCattle
    ''' <summary>
    ''' No String field here has an initializer, so _Name and every other text input (location,
    ''' farm, animal and breed types, additive, coat, panting, gain method, passage equation) starts
    ''' as Nothing. None of the String or Boolean inputs has a _MIN/_MAX pair, so these declarations
    ''' give them no range at all.
    ''' </summary>
    Private _Name As String
    Private _Location As String
    ''' <summary>
    ''' Of the numeric fields from _NumAnimals to _NFC_Peptide_N_To_NFCBact_N, only a few have no
    ''' bound pair: _TotalDMFed, the batch-sheet Integers from _ForageRound to _BatchStepSize, and
    ''' _NFC_Peptide_N_To_NFCBact_N itself. Every other numeric field in that stretch has one, so
    ''' adding a bounded input means adding a matching Name_MIN and Name_MAX pair.
    ''' </summary>
    Private _TotalDMFed As Single
    Private _SolutionLevel As String
    Private _LocationType As String
    Private _FarmType As String
    ''' <summary>
    ''' _NumAnimals is bounded 0 to 10,000,000, so a group of zero animals is inside its range.
    ''' Across all bound pairs, _DaysInCycle is the only field whose minimum is above zero:
    ''' DaysInCycle_MIN is 1 and DaysInCycle_MAX is 1000. A zero-day cycle therefore falls below the
    ''' minimum, and so does a 1001-day cycle's opposite case above the maximum.
    ''' </summary>
    Private _NumAnimals As Integer
    Private _DaysInCycle As Integer
    Private _AnimalType As String
    ''' <summary>
    ''' _Age and _CalvingInterval are Singles, while _DaysPreg and _DaysSinceCalving are Integers.
    ''' All four have the same 0 to 10,000,000 bounds, so a fractional value fits only the two
    ''' Singles.
    ''' </summary>
    Private _Age As Single
    Private _DaysPreg As Integer
    Private _DaysSinceCalving As Integer
    Private _CalvingInterval As Single
    Private _CBW As Single
    Private _AOFC As Single
    ''' <summary>
    ''' The four milk inputs (production, fat, protein, lactose) share the generic 0 to 10,000,000
    ''' bounds. _RelativeMilkProd is an Integer rather than a Single, so it holds whole numbers
    ''' only.
    ''' </summary>
    Private _MilkProduction As Single
    Private _MilkFat As Single
    Private _MilkProtein As Single
    Private _MilkLactose As Single
    Private _RelativeMilkProd As Integer
    ''' <summary>
    ''' _BCS9, _BCS5 and their two _Target_ counterparts are Singles with the generic 0 to
    ''' 10,000,000 bounds, so any non-negative value up to ten million lies inside their pairs.
    ''' _DaysToReachTargetBCS is an Integer, unlike the Single _Days_To_Change_BCS among the
    ''' results, so only the result field can carry a fraction of a day.
    ''' </summary>
    Private _BCS9 As Single
    Private _BCS5 As Single
    Private _Target_BCS9 As Single
    Private _Target_BCS5 As Single
    Private _DaysToReachTargetBCS As Integer
    ''' <summary>
    ''' The three _Breed_ names are Strings. The numeric table values for each breed slot sit in the
    ''' _Breed_1_Table_ to _Breed_3_Table_ fields, seven per slot and in the same column order for
    ''' each slot.
    ''' </summary>
    Private _BreedType As String
    Private _BreedingSystem As String
    Private _Breed_1 As String
    Private _Breed_2 As String
    Private _Breed_3 As String
    Private _Additive As String
    ''' <summary>
    ''' _HairDepth is bounded 0 to 10,000,000, while _CoatCondition and _Panting are unbounded
    ''' Strings. Four _ExtInsul_ results carry the suffixes Wind, HairDepth, CoatCond and
    ''' HideThickness, matching these inputs and the breed hide-thickness columns by name.
    ''' </summary>
    Private _HairDepth As Single
    Private _CoatCondition As String
    Private _Panting As String
    ''' <summary>
    ''' Each current weather input has a _Prev_ twin with identical bounds: temperature -50 to 50,
    ''' _RH and _Wind 0 to 100, and hours in sun 0 to 24. For example, a reading of 60 lies above
    ''' both Temp_MAX and Prev_Temp_MAX, yet the same 60 still fits inside RH_MAX and Wind_MAX. A
    ''' change to a current range should be matched in its twin to keep the pairs equal.
    ''' </summary>
    Private _Temp As Single
    Private _Prev_Temp As Single
    Private _RH As Single
    Private _Prev_RH As Single
    Private _Wind As Single
    Private _Prev_Wind As Single
    Private _HrsInSun As Single
    Private _Prev_HrsInSun As Single
    ''' <summary>
    ''' _StormExposure is a Boolean and starts False until set. _MinNightTemp shares the -50 to 50
    ''' range of _Temp and _Prev_Temp.
    ''' </summary>
    Private _StormExposure As Boolean
    Private _MinNightTemp As Single
    ''' <summary>
    ''' The five activity inputs have their own limits: hours standing 0 to 24, position changes 0
    ''' to 25, flat and sloped distance 0 to 20,000 each, and mud depth 0 to 61. _Coeff_Standing,
    ''' _Coeff_Position, _Coeff_Flat and _Coeff_Slope, and the four _Adjust_ fields for standing,
    ''' position changes, flat and sloped distance, are named after four of these inputs. No
    ''' coefficient or adjustment field is named for mud depth.
    ''' </summary>
    Private _HrsStanding As Single
    Private _NumPositionChanges As Integer
    Private _FlatDistance As Single
    Private _SlopedDistance As Single
    Private _MudDepth As Single
    ''' <summary>
    ''' _Scale_Weight starts False and _HowToComputeGain starts as Nothing. Neither has a bound
    ''' pair, so any value of the right type is accepted as far as these declarations go.
    ''' </summary>
    Private _Scale_Weight As Boolean
    Private _HowToComputeGain As String
    ''' <summary>
    ''' The weights come in SBW/FBW pairs for mean, mature, period-in, period-out and final: ten
    ''' Singles, all bounded 0 to 10,000,000. _DaysInPeriod is an Integer with the same bounds. _ADG
    ''' and _FinalBodyFat complete the block with the generic range, so a negative gain falls
    ''' outside ADG_MIN.
    ''' </summary>
    Private _MeanSBW As Single
    Private _MeanFBW As Single
    Private _MatureSBW As Single
    Private _MatureFBW As Single
    Private _PeriodInSBW As Single
    Private _PeriodOutSBW As Single
    Private _PeriodInFBW As Single
    Private _PeriodOutFBW As Single
    Private _FinalSBW As Single
    Private _FinalFBW As Single
    Private _DaysInPeriod As Integer
    Private _ADG As Single
    Private _FinalBodyFat As Single
    ''' <summary>
    ''' The batch-sheet options mix two Booleans that start False with Integers for the three
    ''' rounding settings, the base group size, two step sizes, the total batch size and four
    ''' feeding fractions. Being Integers, the feeding fractions hold whole numbers only. For
    ''' example, a split of a day's feed into quarters would be stored as whole values such as 25,
    ''' not as 0.25.
    ''' </summary>
    Private _BatchSheet_NumAnimals As Boolean
    Private _ForageRound As Integer
    Private _ConcRound As Integer
    Private _MinRound As Integer
    Private _ShowBatchesGrid As Boolean
    Private _ShowRunningTotals As Boolean
    Private _BaseNumInGroup As Integer
    Private _StepSize As Integer
    Private _FeedingFrac1 As Integer
    Private _FeedingFrac2 As Integer
    Private _FeedingFrac3 As Integer
    Private _FeedingFrac4 As Integer
    Private _TotalBatchSize As Integer
    Private _BatchStepSize As Integer
    ''' <summary>
    ''' The model switches from _Use_Fat_Model to _Use_Pitt_CHO_B3_kd_Adj, and _MVA_kp_Switch, are
    ''' Booleans, so each starts False until set. _PsgRateEquation and _Protein_B3_kd are Strings
    ''' rather than numbers and start as Nothing.
    ''' </summary>
    Private _Use_Fat_Model As Boolean
    Private _UseVersion5PeptideModel As Boolean
    Private _PsgRateEquation As String
    Private _Use_Avg_Bact_AA_Comp As Boolean
    Private _Use_Bact_Ash_Adjust As Boolean
    Private _Use_Pitt_CHO_B3_kd_Adj As Boolean
    ''' <summary>
    ''' The constants from _km_FC through _NE_Lact_Constant are Singles, and every one of their
    ''' bound pairs is 0 to 10,000,000. Within those pairs, a negative constant is the only value
    ''' out of range.
    ''' </summary>
    Private _km_FC As Single
    Private _km_NFC As Single
    Private _Yld_FC As Single
    Private _Yld_NFC As Single
    Private _N_Tissue_Constant As Single
    Private _N_Milk_Constant As Single
    Private _N_Feed_Constant As Single
    Private _N_Micro_Constant As Single
    Private _Protein_B3_kd As String
    Private _Feed_ID_Ash As Single
    Private _Fat_TDN_Constant As Single
    Private _DE_Constant As Single
    Private _ME_Lact_NonDairy_Constant As Single
    Private _ME_Lact_Dairy_Constant As Single
    Private _NE_Lact_Constant As Single
    ''' <summary>
    ''' _FC_ and _NFC_ are two parallel blocks of fifteen Singles with the same suffix order: nine
    ''' composition fields from CP to Ash, then six ID_ fields TP, BNA, CW, CHO, Fat and Ash. The
    ''' six unprefixed _ID_ fields after them repeat that ID_ suffix list once more. A new component
    ''' should be added at the same position in all three blocks and given its bound pairs.
    ''' </summary>
    Private _FC_CP As Single
    Private _FC_TP As Single
    Private _FC_CW As Single
    Private _FC_NA As Single
    Private _FC_Sugar As Single
    Private _FC_StarchLike As Single
    Private _FC_CHO As Single
    Private _FC_Fat As Single
    Private _FC_Ash As Single
    Private _FC_ID_TP As Single
    Private _FC_ID_BNA As Single
    Private _FC_ID_CW As Single
    Private _FC_ID_CHO As Single
    Private _FC_ID_Fat As Single
    Private _FC_ID_Ash As Single
    Private _NFC_CP As Single
    Private _NFC_TP As Single
    Private _NFC_CW As Single
    Private _NFC_NA As Single
    Private _NFC_Sugar As Single
    Private _NFC_StarchLike As Single
    Private _NFC_CHO As Single
    Private _NFC_Fat As Single
    Private _NFC_Ash As Single
    Private _NFC_ID_TP As Single
    Private _NFC_ID_BNA As Single
    Private _NFC_ID_CW As Single
    Private _NFC_ID_CHO As Single
    Private _NFC_ID_Fat As Single
    Private _NFC_ID_Ash As Single
    Private _ID_TP As Single
    Private _ID_BNA As Single
    Private _ID_CW As Single
    Private _ID_CHO As Single
    Private _ID_Fat As Single
    Private _ID_Ash As Single
    ''' <summary>
    ''' The amino-acid fields use one ten-name order throughout: MET, LYS, ARG, THR, LEU, ILE, VAL,
    ''' HIS, PHE, TRP. That order repeats across the _CW, _NCW and _Avg blocks here, the _Tissue,
    ''' _Milk, _Maint, _Preg and _Lact blocks below, and the _Abs results, so a value can be matched
    ''' across blocks by its position.
    ''' </summary>
    Private _MET_CW As Single
    Private _LYS_CW As Single
    Private _ARG_CW As Single
    Private _THR_CW As Single
    Private _LEU_CW As Single
    Private _ILE_CW As Single
    Private _VAL_CW As Single
    Private _HIS_CW As Single
    Private _PHE_CW As Single
    Private _TRP_CW As Single
    Private _MET_NCW As Single
    Private _LYS_NCW As Single
    Private _ARG_NCW As Single
    Private _THR_NCW As Single
    Private _LEU_NCW As Single
    Private _ILE_NCW As Single
    Private _VAL_NCW As Single
    Private _HIS_NCW As Single
    Private _PHE_NCW As Single
    Private _TRP_NCW As Single
    Private _MET_Avg As Single
    Private _LYS_Avg As Single
    Private _ARG_Avg As Single
    Private _THR_Avg As Single
    Private _LEU_Avg As Single
    Private _ILE_Avg As Single
    Private _VAL_Avg As Single
    Private _HIS_Avg As Single
    Private _PHE_Avg As Single
    Private _TRP_Avg As Single
    ''' <summary>
    ''' _AA_Digest_CW and _AA_Digest_NCW carry the same CW and NCW suffixes as the two amino-acid
    ''' blocks above them. They are single Singles, one per suffix, rather than ten per amino acid.
    ''' </summary>
    Private _AA_Digest_CW As Single
    Private _AA_Digest_NCW As Single
    Private _Coeff_Standing As Single
    Private _Coeff_Position As Single
    Private _Coeff_Flat As Single
    Private _Coeff_Slope As Single
    ''' <summary>
    ''' The _Bell_ and _BeefNRC_ prefixes each name the same pair of pregnancy ratios, NE_to_ME and
    ''' NP_to_MP, so there are four Singles for two ratios under two labels. All four have the
    ''' generic non-negative bounds.
    ''' </summary>
    Private _Bell_Preg_NE_to_ME As Single
    Private _Bell_Preg_NP_to_MP As Single
    Private _BeefNRC_Preg_NE_to_ME As Single
    Private _BeefNRC_Preg_NP_to_MP As Single
    Private _Week_of_Peak_Lact As Single
    Private _Beef_Milk_Adj_24mo As Single
    Private _Beef_Milk_Adj_36mo As Single
    Private _NELact_to_MELact_Beef As Single
    Private _NPLact_to_MPLact_Dairy As Single
    Private _NPLact_to_MPLact_Beef As Single
    ''' <summary>
    ''' There are five ten-field amino-acid blocks, _Tissue, _Milk, _Maint, _Preg and _Lact, each
    ''' following the MET-to-TRP order. All fifty fields share the 0 to 10,000,000 bounds.
    ''' </summary>
    Private _MET_Tissue As Single
    Private _LYS_Tissue As Single
    Private _ARG_Tissue As Single
    Private _THR_Tissue As Single
    Private _LEU_Tissue As Single
    Private _ILE_Tissue As Single
    Private _VAL_Tissue As Single
    Private _HIS_Tissue As Single
    Private _PHE_Tissue As Single
    Private _TRP_Tissue As Single
    Private _MET_Milk As Single
    Private _LYS_Milk As Single
    Private _ARG_Milk As Single
    Private _THR_Milk As Single
    Private _LEU_Milk As Single
    Private _ILE_Milk As Single
    Private _VAL_Milk As Single
    Private _HIS_Milk As Single
    Private _PHE_Milk As Single
    Private _TRP_Milk As Single
    Private _MET_Maint As Single
    Private _LYS_Maint As Single
    Private _ARG_Maint As Single
    Private _THR_Maint As Single
    Private _LEU_Maint As Single
    Private _ILE_Maint As Single
    Private _VAL_Maint As Single
    Private _HIS_Maint As Single
    Private _PHE_Maint As Single
    Private _TRP_Maint As Single
    Private _MET_Preg As Single
    Private _LYS_Preg As Single
    Private _ARG_Preg As Single
    Private _THR_Preg As Single
    Private _LEU_Preg As Single
    Private _ILE_Preg As Single
    Private _VAL_Preg As Single
    Private _HIS_Preg As Single
    Private _PHE_Preg As Single
    Private _TRP_Preg As Single
    Private _MET_Lact As Single
    Private _LYS_Lact As Single
    Private _ARG_Lact As Single
    Private _THR_Lact As Single
    Private _LEU_Lact As Single
    Private _ILE_Lact As Single
    Private _VAL_Lact As Single
    Private _HIS_Lact As Single
    Private _PHE_Lact As Single
    Private _TRP_Lact As Single
    ''' <summary>
    ''' Each of beef and dairy has four target slots: 1st, 2nd, 3rd and gt3rd. The fourth slot is
    ''' named gt3rd rather than 4th, so no slot exists for any single lactation beyond the third.
    ''' _LactNum, an Integer among the results, is the field holding a lactation count.
    ''' </summary>
    Private _Target_1st_Lact_Beef As Single
    Private _Target_2nd_Lact_Beef As Single
    Private _Target_3rd_Lact_Beef As Single
    Private _Target_gt3rd_Lact_Beef As Single
    Private _Target_1st_Lact_Dairy As Single
    Private _Target_2nd_Lact_Dairy As Single
    Private _Target_3rd_Lact_Dairy As Single
    Private _Target_gt3rd_Lact_Dairy As Single
    Private _Maint_NP_to_MP As Single
    ''' <summary>
    ''' _FtCHO_ and _RumenFA_ each have four fields: C16_0, C16_1, C18_0 and C_Other.
    ''' _Rumen_FFA_Digest_ splits further into ten, adding C12, C14, the trans and cis C18_1, C18_2
    ''' and C18_3. A new fatty-acid name therefore means adding fields to up to three blocks, each
    ''' with its own bound pair.
    ''' </summary>
    Private _FtCHO_C16_0 As Single
    Private _FtCHO_C16_1 As Single
    Private _FtCHO_C18_0 As Single
    Private _FtCHO_C_Other As Single
    Private _RumenFA_C16_0 As Single
    Private _RumenFA_C16_1 As Single
    Private _RumenFA_C18_0 As Single
    Private _RumenFA_C_Other As Single
    Private _Rumen_FFA_Digest_C12 As Single
    Private _Rumen_FFA_Digest_C14 As Single
    Private _Rumen_FFA_Digest_C16_0 As Single
    Private _Rumen_FFA_Digest_C16_1 As Single
    Private _Rumen_FFA_Digest_C18_0 As Single
    Private _Rumen_FFA_Digest_C18_1_Trans As Single
    Private _Rumen_FFA_Digest_C18_1_Cis As Single
    Private _Rumen_FFA_Digest_C18_2 As Single
    Private _Rumen_FFA_Digest_C18_3 As Single
    Private _Rumen_FFA_Digest_C_Other As Single
    ''' <summary>
    ''' _Rumen_kd_ and _ID_ each cover Glycerol and Pigment, two Singles apiece, all with the
    ''' generic non-negative bounds.
    ''' </summary>
    Private _Rumen_kd_Glycerol As Single
    Private _Rumen_kd_Pigment As Single
    Private _ID_Glycerol As Single
    Private _ID_Pigment As Single
    ''' <summary>
    ''' The Kb fields are A/B pairs for five names, 161, 181_Trans, 181_Cis, 182 and 183, making ten
    ''' Singles that follow the C16_1 and C18 names of the fat digestibility block.
    ''' </summary>
    Private _Kb161_A As Single
    Private _Kb161_B As Single
    Private _Kb181_Trans_A As Single
    Private _Kb181_Trans_B As Single
    Private _Kb181_Cis_A As Single
    Private _Kb181_Cis_B As Single
    Private _Kb182_A As Single
    Private _Kb182_B As Single
    Private _Kb183_A As Single
    Private _Kb183_B As Single
    ''' <summary>
    ''' Each of the three breed slots has the same seven table columns: NEm, BirthWt, PeakMilk,
    ''' MilkFat, MilkProtein, Target_1st_Breeding and HideThickness. The unnumbered _Breed_NEm to
    ''' _Breed_HideThickness results hold one Single per column in that order, next to
    ''' _Breed_Target1stBreeding, whose name has no underscores inside it.
    ''' </summary>
    Private _Breed_1_Table_NEm As Single
    Private _Breed_1_Table_BirthWt As Single
    Private _Breed_1_Table_PeakMilk As Single
    Private _Breed_1_Table_MilkFat As Single
    Private _Breed_1_Table_MilkProtein As Single
    Private _Breed_1_Table_Target_1st_Breeding As Single
    Private _Breed_1_Table_HideThickness As Single
    Private _Breed_2_Table_NEm As Single
    Private _Breed_2_Table_BirthWt As Single
    Private _Breed_2_Table_PeakMilk As Single
    Private _Breed_2_Table_MilkFat As Single
    Private _Breed_2_Table_MilkProtein As Single
    Private _Breed_2_Table_Target_1st_Breeding As Single
    Private _Breed_2_Table_HideThickness As Single
    Private _Breed_3_Table_NEm As Single
    Private _Breed_3_Table_BirthWt As Single
    Private _Breed_3_Table_PeakMilk As Single
    Private _Breed_3_Table_MilkFat As Single
    Private _Breed_3_Table_MilkProtein As Single
    Private _Breed_3_Table_Target_1st_Breeding As Single
    Private _Breed_3_Table_HideThickness As Single
    Private _MVA_kp_Switch As Boolean
    Private _NFC_Peptide_N_To_NFCBact_N As Single

    ''' <summary>
    ''' The six component references are declared without New, so each is Nothing until assigned.
    ''' Any member access through one before that raises NullReferenceException. The class keeps one
    ''' reference per component type, so assigning a new object replaces the earlier one for this
    ''' animal.
    ''' </summary>
    Private _Recipe As clsRecipe
    Private _GIT As clsGIT
    Private _Uterus As clsUterus
    Private _MG As clsMammaryGland
    Private _Growth As clsGrowth
    Private _Reserves As clsReserves

    ''' <summary>
    ''' _Age_Days, _CI_Days and _AOFC_Days are Integers placed beside the Single inputs _Age,
    ''' _CalvingInterval and _AOFC. CInt rounds halves to the even neighbour, so 2.5 becomes 2 and
    ''' 3.5 becomes 4, and it raises OverflowException for a Single beyond the Integer range.
    ''' </summary>
    Private _Age_Days As Integer
    Private _CI_Days As Integer
    Private _AOFC_Days As Integer
    ''' <summary>
    ''' None of the results from here down has a bound pair; limits apply only to the inputs. _SBW,
    ''' _FBW, _MSBW and _MFBW follow the SBW/FBW naming of the weight inputs. _Target_Days is the
    ''' only Integer among the weight, gain and target results.
    ''' </summary>
    Private _SBW As Single
    Private _FBW As Single
    Private _MSBW As Single
    Private _MFBW As Single
    Private _MetabolicBW As Single
    Private _EBW As Single
    Private _SRW As Single
    Private _EquivSBW As Single
    Private _EquivEBW As Single
    Private _Target_SBW As Single
    Private _Target_SWG As Single
    Private _Target_Days As Integer
    Private _SWG As Single
    Private _EBG As Single
    Private _Breed_NEm As Single
    Private _Breed_BirthWt As Single
    Private _Breed_PeakMilk As Single
    Private _Breed_MilkFat As Single
    Private _Breed_MilkProtein As Single
    Private _Breed_Target1stBreeding As Single
    Private _Breed_HideThickness As Single
    ''' <summary>
    ''' _CETI, _PETI, _WOL and _DaysAt1stBreeding are Singles. _LactNum is an Integer, one of five
    ''' in this stretch together with the three _Days fields and _Target_Days.
    ''' </summary>
    Private _CETI As Single
    Private _PETI As Single
    Private _WOL As Single
    Private _LactNum As Integer
    Private _Fat_Corrected_Milk As Single
    Private _Energy_Corrected_Milk As Single
    Private _DaysAt1stBreeding As Single

    ''' <summary>
    ''' _NELact_to_MELact_Dairy is declared as an unbounded result, while its beef counterpart and
    ''' both NPLact ratios are bounded inputs. _NELact_to_MELact and _NPLact_to_MPLact carry no Beef
    ''' or Dairy suffix, one Single each.
    ''' </summary>
    Private _NELact_to_MELact_Dairy As Single
    Private _NELact_to_MELact As Single
    Private _NPLact_to_MPLact As Single
    Private _peNDF_Req As Single
    Private _peNDF_Capacity As Single
    Private _peNDF_Balance As Single
    Private _per_peNDF_Req As Single

    ''' <summary>
    ''' The 1X block holds five Hashtables, for per_TDN through NEm, and one _L1_Total_NEm_1X
    ''' Single. A Hashtable keeps values as Object, so reading one back needs a conversion such as
    ''' CSng. Its indexer returns Nothing for a key never added, and CSng(Nothing) gives 0, so a
    ''' missing key reads as zero, whereas using the table itself while it is still Nothing throws.
    ''' </summary>
    Private _L1_NEm_Factor As Single
    Private _L1_NEm_Req As Single
    Private _L1_per_TDN_1X As Hashtable
    Private _L1_DE_1X_Conc As Hashtable
    Private _L1_MEng_1X_Conc As Hashtable
    Private _L1_NEm_1X_Conc As Hashtable
    Private _L1_NEm_1X As Hashtable
    Private _L1_Total_NEm_1X As Single

    ''' <summary>
    ''' The second level-one block has twelve Hashtables: six concentration tables (per_TDN, DE,
    ''' MEng, NEm, NEl, NEg) and six amount tables (TDN, DE, MEng, NEm, NEl, NEg). Beside them are
    ''' six _L1_Total_ Singles, one per amount table. NEl and NEg appear only here and not in the 1X
    ''' block.
    ''' </summary>
    Private _L1_DMI_Factor As Single
    Private _L1_per_TDN As Hashtable
    Private _L1_DE_Conc As Hashtable
    Private _L1_MEng_Conc As Hashtable
    Private _L1_NEm_Conc As Hashtable
    Private _L1_NEl_Conc As Hashtable
    Private _L1_NEg_Conc As Hashtable
    Private _L1_TDN As Hashtable
    Private _L1_DE As Hashtable
    Private _L1_MEng As Hashtable
    Private _L1_NEm As Hashtable
    Private _L1_NEl As Hashtable
    Private _L1_NEg As Hashtable
    Private _L1_Total_TDN As Single
    Private _L1_Total_DE As Single
    Private _L1_Total_MEng As Single
    Private _L1_Total_NEm As Single
    Private _L1_Total_NEl As Single
    Private _L1_Total_NEg As Single

    ''' <summary>
    ''' The _Total_ concentrations and the _Diet_ amounts and concentrations cover MEng, NEm, NEl
    ''' and NEg. _Total_DE_Conc adds DE, which the _Diet_ fields lack. All of these are single
    ''' Singles rather than per-key tables.
    ''' </summary>
    Private _Total_DE_Conc As Single
    Private _Total_MEng_Conc As Single
    Private _Total_NEm_Conc As Single
    Private _Total_NEl_Conc As Single
    Private _Total_NEg_Conc As Single

    Private _Diet_MEng As Single
    Private _Diet_NEl As Single
    Private _Diet_NEg As Single
    Private _Diet_NEm As Single
    Private _Diet_MEng_Conc As Single
    Private _Diet_NEl_Conc As Single
    Private _Diet_NEg_Conc As Single
    Private _Diet_NEm_Conc As Single

    ''' <summary>
    ''' The protein Hashtables are four lettered a to d, the UIP_1X, Disc_UIP and Disc_UIP_Flow
    ''' tables, and the Met, Lys and MP concentration tables. Next to the flow table sits one
    ''' _L1_Total_Disc_UIP_Flow Single. _DIP_Conc is the only Hashtable in the class without the L1
    ''' prefix, and like the others it starts as Nothing.
    ''' </summary>
    Private _L1_Prt_a_Factor As Hashtable
    Private _L1_Prt_b_Factor As Hashtable
    Private _L1_Prt_c_Factor As Hashtable
    Private _L1_Prt_d_Factor As Hashtable
    Private _L1_UIP_1X As Hashtable
    Private _L1_Disc_UIP As Hashtable
    Private _L1_Disc_UIP_Flow As Hashtable
    Private _L1_Total_Disc_UIP_Flow As Single
    Private _DIP_Conc As Hashtable
    Private _L1_Met_Conc As Hashtable
    Private _L1_Lys_Conc As Hashtable
    Private _L1_MP_Conc As Hashtable
    Private _L1_peNDF_Factor As Single
    Private _L1_CP_Intake As Single
    Private _L1_Recycled_N As Single
    Private _L1_Bact_CP As Single
    Private _L1_Bact_MP As Single
    Private _L1_RUP_MP As Single
    Private _L1_Total_MP As Single
    Private _L1_N_Balance As Single
    Private _Total_DIP_Req As Single
    ''' <summary>
    ''' The urinary and scurf requirements each come as a Net_ and a Met_ pair, with one
    ''' _Metabolic_Fecal_Protein_Req beside them. _Total_MP_Maintenance_Req follows as a separate
    ''' Single from _MP_Maint_Req in the balance block.
    ''' </summary>
    Private _Net_Urinary_Protein_Req As Single
    Private _Met_Urinary_Protein_Req As Single
    Private _Net_Scurf_Protein_Req As Single
    Private _Met_Scurf_Protein_Req As Single
    Private _Metabolic_Fecal_Protein_Req As Single
    Private _Total_MP_Maintenance_Req As Single
    Private _MET_Abs As Single
    Private _LYS_Abs As Single
    Private _ARG_Abs As Single
    Private _THR_Abs As Single
    Private _LEU_Abs As Single
    Private _ILE_Abs As Single
    Private _VAL_Abs As Single
    Private _HIS_Abs As Single
    Private _PHE_Abs As Single
    Private _TRP_Abs As Single
    ''' <summary>
    ''' The MP and MEng results share one layout: Supply, Req and Bal triples for Total, Maint,
    ''' Preg, Lact and Growth. On the MP side, reserves have Req and Bal but no Supply, plus
    ''' _MP_Des_Reserves_Req. On the MEng side, reserves have Des_Reserves_Req, Supply, Req and Bal,
    ''' so the two reserve sections are not the same shape.
    ''' </summary>
    Private _MP_Total_Supply As Single
    Private _MP_Total_Req As Single
    Private _MP_Total_Bal As Single
    Private _MP_Maint_Supply As Single
    Private _MP_Maint_Req As Single
    Private _MP_Maint_Bal As Single
    Private _MP_Preg_Supply As Single
    Private _MP_Preg_Req As Single
    Private _MP_Preg_Bal As Single
    Private _MP_Lact_Supply As Single
    Private _MP_Lact_Req As Single
    Private _MP_Lact_Bal As Single
    Private _MP_Growth_Supply As Single
    Private _MP_Growth_Req As Single
    Private _MP_Growth_Bal As Single
    Private _MP_Reserves_Req As Single
    Private _MP_Reserves_Bal As Single
    Private _MP_Des_Reserves_Req As Single
    Private _Excess_MP_N As Single
    Private _Total_N As Single
    Private _Urea_Cost As Single
    ''' <summary>
    ''' The milk-protein limits come three ways, LYS, MET and LYS_MET_Limited. Each is stored both
    ''' as a per_ value and as an unprefixed value, with _Inputted_Milk_Protein placed between the
    ''' two sets.
    ''' </summary>
    Private _per_LYS_Allowable_Milk_Prt As Single
    Private _per_MET_Allowable_Milk_Prt As Single
    Private _per_LYS_MET_Limited_Milk_Prt As Single
    Private _Inputted_Milk_Protein As Single
    Private _LYS_Allowable_Milk_Prt As Single
    Private _MET_Allowable_Milk_Prt As Single
    Private _LYS_MET_Limited_Milk_Prt As Single
    ''' <summary>
    ''' The allowable results form two parallel sets of five, _MP_ and _ME_, each with Milk, ECM,
    ''' Milk_wo_Reserves, Gain and Gain_w_Conceptus. A field added to one set has its matching slot
    ''' in the other.
    ''' </summary>
    Private _MP_AllowableMilk As Single
    Private _MP_AllowableECM As Single
    Private _MP_AllowableMilk_wo_Reserves As Single
    Private _MP_AllowableGain As Single
    Private _MP_AllowableGain_w_Conceptus As Single
    ''' <summary>
    ''' The maintenance fields run in this order: a basal value with its BC_Adjusted and
    ''' BC_Temp_Adjusted forms, with _Adjust_Body_Comp and _Adjust_Prev_Temp between them. Then come
    ''' four activity adjustments and _Total_Activity_Energy, the no-stress and ionophore fields,
    ''' and the cold- and heat-stress parts. The list ends with _NE_Req, _ME_Req_wo_Urea_Cost,
    ''' _ME_Req and _Feed_for_Maintenance.
    ''' </summary>
    Private _Basal_NE_Req As Single
    Private _Adjust_Body_Comp As Single
    Private _Basal_NE_Req_BC_Adjusted As Single
    Private _Adjust_Prev_Temp As Single
    Private _Basal_NE_Req_BC_Temp_Adjusted As Single
    Private _Adjust_Standing As Single
    Private _Adjust_Position_Changes As Single
    Private _Adjust_Flat_Dist As Single
    Private _Adjust_Sloped_Dist As Single
    Private _Total_Activity_Energy As Single
    Private _NE_Req_wo_Stress As Single
    Private _Ionophore_Factor As Single
    Private _No_Stress_Feed_For_Maint As Single
    Private _NE_Retained As Single
    ''' <summary>
    ''' _Surface_Area, the two heat-production figures, the four _ExtInsul_ parts, _Total_Ext_Insul,
    ''' _Tissue_Insul, _Total_Insul and _LCT are all Singles. _km here is one Single placed between
    ''' the two cold-stress requirement fields, separate from the bounded _km_FC and _km_NFC
    ''' constants.
    ''' </summary>
    Private _Surface_Area As Single
    Private _Heat_Production As Single
    Private _Heat_Production_per_sq_m As Single
    Private _ExtInsul_Wind As Single
    Private _ExtInsul_HairDepth As Single
    Private _ExtInsul_CoatCond As Single
    Private _ExtInsul_HideThickness As Single
    Private _Total_Ext_Insul As Single
    Private _Tissue_Insul As Single
    Private _Total_Insul As Single
    Private _LCT As Single
    Private _Cold_Stress_ME_Req As Single
    Private _km As Single
    Private _Cold_Stress_NE_Req As Single
    Private _NE_Req_Cold_Stress As Single
    ''' <summary>
    ''' The Bos_Taurus and Bos_Indicus heat-stress adjustments are two separate Singles placed
    ''' before _Heat_Stress_NE_Req_Factor and _NE_Req_Heat_Stress. Beef or dairy type does not split
    ''' them further.
    ''' </summary>
    Private _Bos_Taurus_HS_Adjust As Single
    Private _Bos_Indicus_HS_Adjust As Single
    Private _Heat_Stress_NE_Req_Factor As Single
    Private _NE_Req_Heat_Stress As Single
    Private _NE_Req As Single
    Private _ME_Req_wo_Urea_Cost As Single
    Private _ME_Req As Single
    Private _Feed_for_Maintenance As Single
    Private _MEng_Total_Supply As Single
    Private _MEng_Total_Req As Single
    Private _MEng_Total_Bal As Single
    Private _MEng_Maint_Supply As Single
    Private _MEng_Maint_Req As Single
    Private _MEng_Maint_Bal As Single
    Private _MEng_Preg_Supply As Single
    Private _MEng_Preg_Req As Single
    Private _MEng_Preg_Bal As Single
    Private _MEng_Lact_Supply As Single
    Private _MEng_Lact_Req As Single
    Private _MEng_Lact_Bal As Single
    Private _MEng_Growth_Supply As Single
    Private _MEng_Growth_Req As Single
    Private _MEng_Growth_Bal As Single
    Private _MEng_Des_Reserves_Req As Single
    Private _MEng_Reserves_Supply As Single
    Private _MEng_Reserves_Req As Single
    Private _MEng_Reserves_Bal As Single
    Private _ME_AllowableMilk As Single
    Private _ME_AllowableECM As Single
    Private _ME_AllowableMilk_wo_Reserves As Single
    Private _ME_AllowableGain As Single
    Private _ME_AllowableGain_w_Conceptus As Single
    Private _MEng_Balance_Pre_Reserves As Single
    Private _MEng_Balance As Single
    ''' <summary>
    ''' _Days_To_Change_BCS is a Single, whereas the input _DaysToReachTargetBCS is an Integer. A
    ''' fractional count such as 42.5 days fits only the former.
    ''' </summary>
    Private _BCS_Change_Energy_Req As Single
    Private _Days_To_Change_BCS As Single
    ''' <summary>
    ''' The BCS projections repeat eight fields, MEng, NE, Fat_Flux, EB_Fat, EBW_Adj_to_BCS5,
    ''' EB_Fat_Proportion, BCS9 and BCS5, for four horizons: Current, 30d, 60d and 90d. That makes
    ''' thirty-two Singles. Adding a horizon means adding all eight with the same suffix order.
    ''' </summary>
    Private _BCS_Proj_MEng_Current As Single
    Private _BCS_Proj_NE_Current As Single
    Private _BCS_Proj_Fat_Flux_Current As Single
    Private _BCS_Proj_EB_Fat_Current As Single
    Private _BCS_Proj_EBW_Adj_to_BCS5_Current As Single
    Private _BCS_Proj_EB_Fat_Proportion_Current As Single
    Private _BCS_Proj_BCS9_Current As Single
    Private _BCS_Proj_BCS5_Current As Single
    Private _BCS_Proj_MEng_30d As Single
    Private _BCS_Proj_NE_30d As Single
    Private _BCS_Proj_Fat_Flux_30d As Single
    Private _BCS_Proj_EB_Fat_30d As Single
    Private _BCS_Proj_EBW_Adj_to_BCS5_30d As Single
    Private _BCS_Proj_EB_Fat_Proportion_30d As Single
    Private _BCS_Proj_BCS9_30d As Single
    Private _BCS_Proj_BCS5_30d As Single
    Private _BCS_Proj_MEng_60d As Single
    Private _BCS_Proj_NE_60d As Single
    Private _BCS_Proj_Fat_Flux_60d As Single
    Private _BCS_Proj_EB_Fat_60d As Single
    Private _BCS_Proj_EBW_Adj_to_BCS5_60d As Single
    Private _BCS_Proj_EB_Fat_Proportion_60d As Single
    Private _BCS_Proj_BCS9_60d As Single
    Private _BCS_Proj_BCS5_60d As Single
    Private _BCS_Proj_MEng_90d As Single
    Private _BCS_Proj_NE_90d As Single
    Private _BCS_Proj_Fat_Flux_90d As Single
    Private _BCS_Proj_EB_Fat_90d As Single
    Private _BCS_Proj_EBW_Adj_to_BCS5_90d As Single
    Private _BCS_Proj_EB_Fat_Proportion_90d As Single
    Private _BCS_Proj_BCS9_90d As Single
    Private _BCS_Proj_BCS5_90d As Single
    ''' <summary>
    ''' The mineral and vitamin requirements use one seventeen-name order: Ca, P, Mg, K, S, Na, Cl,
    ''' Fe, Zn, Cu, Mn, Se, Co, I, VitA, VitD, VitE. That order repeats for the _Fecal_, _Urine_,
    ''' _Misc_, _Sweat_ and _Maint_ parts, the _Total_ requirement, the _Balance and the _per_
    ''' value, giving eight blocks and 136 Singles.
    ''' </summary>
    Private _Ca_Fecal_Req As Single
    Private _P_Fecal_Req As Single
    Private _Mg_Fecal_Req As Single
    Private _K_Fecal_Req As Single
    Private _S_Fecal_Req As Single
    Private _Na_Fecal_Req As Single
    Private _Cl_Fecal_Req As Single
    Private _Fe_Fecal_Req As Single
    Private _Zn_Fecal_Req As Single
    Private _Cu_Fecal_Req As Single
    Private _Mn_Fecal_Req As Single
    Private _Se_Fecal_Req As Single
    Private _Co_Fecal_Req As Single
    Private _I_Fecal_Req As Single
    Private _VitA_Fecal_Req As Single
    Private _VitD_Fecal_Req As Single
    Private _VitE_Fecal_Req As Single
    Private _Ca_Urine_Req As Single
    Private _P_Urine_Req As Single
    Private _Mg_Urine_Req As Single
    Private _K_Urine_Req As Single
    Private _S_Urine_Req As Single
    Private _Na_Urine_Req As Single
    Private _Cl_Urine_Req As Single
    Private _Fe_Urine_Req As Single
    Private _Zn_Urine_Req As Single
    Private _Cu_Urine_Req As Single
    Private _Mn_Urine_Req As Single
    Private _Se_Urine_Req As Single
    Private _Co_Urine_Req As Single
    Private _I_Urine_Req As Single
    Private _VitA_Urine_Req As Single
    Private _VitD_Urine_Req As Single
    Private _VitE_Urine_Req As Single
    Private _Ca_Misc_Req As Single
    Private _P_Misc_Req As Single
    Private _Mg_Misc_Req As Single
    Private _K_Misc_Req As Single
    Private _S_Misc_Req As Single
    Private _Na_Misc_Req As Single
    Private _Cl_Misc_Req As Single
    Private _Fe_Misc_Req As Single
    Private _Zn_Misc_Req As Single
    Private _Cu_Misc_Req As Single
    Private _Mn_Misc_Req As Single
    Private _Se_Misc_Req As Single
    Private _Co_Misc_Req As Single
    Private _I_Misc_Req As Single
    Private _VitA_Misc_Req As Single
    Private _VitD_Misc_Req As Single
    Private _VitE_Misc_Req As Single
    Private _Ca_Sweat_Req As Single
    Private _P_Sweat_Req As Single
    Private _Mg_Sweat_Req As Single
    Private _K_Sweat_Req As Single
    Private _S_Sweat_Req As Single
    Private _Na_Sweat_Req As Single
    Private _Cl_Sweat_Req As Single
    Private _Fe_Sweat_Req As Single
    Private _Zn_Sweat_Req As Single
    Private _Cu_Sweat_Req As Single
    Private _Mn_Sweat_Req As Single
    Private _Se_Sweat_Req As Single
    Private _Co_Sweat_Req As Single
    Private _I_Sweat_Req As Single
    Private _VitA_Sweat_Req As Single
    Private _VitD_Sweat_Req As Single
    Private _VitE_Sweat_Req As Single
    Private _Ca_Maint_Req As Single
    Private _P_Maint_Req As Single
    Private _Mg_Maint_Req As Single
    Private _K_Maint_Req As Single
    Private _S_Maint_Req As Single
    Private _Na_Maint_Req As Single
    Private _Cl_Maint_Req As Single
    Private _Fe_Maint_Req As Single
    Private _Zn_Maint_Req As Single
    Private _Cu_Maint_Req As Single
    Private _Mn_Maint_Req As Single
    Private _Se_Maint_Req As Single
    Private _Co_Maint_Req As Single
    Private _I_Maint_Req As Single
    Private _VitA_Maint_Req As Single
    Private _VitD_Maint_Req As Single
    Private _VitE_Maint_Req As Single
    Private _Total_Ca_Req As Single
    Private _Total_P_Req As Single
    Private _Total_Mg_Req As Single
    Private _Total_K_Req As Single
    Private _Total_S_Req As Single
    Private _Total_Na_Req As Single
    Private _Total_Cl_Req As Single
    Private _Total_Fe_Req As Single
    Private _Total_Zn_Req As Single
    Private _Total_Cu_Req As Single
    Private _Total_Mn_Req As Single
    Private _Total_Se_Req As Single
    Private _Total_Co_Req As Single
    Private _Total_I_Req As Single
    Private _Total_VitA_Req As Single
    Private _Total_VitD_Req As Single
    Private _Total_VitE_Req As Single
    Private _Ca_Balance As Single
    Private _P_Balance As Single
    Private _Mg_Balance As Single
    Private _K_Balance As Single
    Private _S_Balance As Single
    Private _Na_Balance As Single
    Private _Cl_Balance As Single
    Private _Fe_Balance As Single
    Private _Zn_Balance As Single
    Private _Cu_Balance As Single
    Private _Mn_Balance As Single
    Private _Se_Balance As Single
    Private _Co_Balance As Single
    Private _I_Balance As Single
    Private _VitA_Balance As Single
    Private _VitD_Balance As Single
    Private _VitE_Balance As Single
    ''' <summary>
    ''' _DCAD1 and _DCAD2 sit between the balance block and the per_ block, and no per-mineral
    ''' fields are named for them.
    ''' </summary>
    Private _DCAD1 As Single
    Private _DCAD2 As Single
    Private _per_Ca_Req As Single
    Private _per_P_Req As Single
    Private _per_Mg_Req As Single
    Private _per_K_Req As Single
    Private _per_S_Req As Single
    Private _per_Na_Req As Single
    Private _per_Cl_Req As Single
    Private _per_Fe_Req As Single
    Private _per_Zn_Req As Single
    Private _per_Cu_Req As Single
    Private _per_Mn_Req As Single
    Private _per_Se_Req As Single
    Private _per_Co_Req As Single
    Private _per_I_Req As Single
    Private _per_VitA_Req As Single
    Private _per_VitD_Req As Single
    Private _per_VitE_Req As Single

    ''' <summary>
    ''' The _NASEM copies cover the same seventeen names for the fecal, urine, misc and sweat parts
    ''' only. There is no _Maint_ NASEM block. _Total_ and _Balance NASEM fields exist for VitA,
    ''' VitD and VitE alone, so no mineral has a NASEM total or balance.
    ''' </summary>
    Private _Ca_Fecal_Req_NASEM As Single
    Private _P_Fecal_Req_NASEM As Single
    Private _Mg_Fecal_Req_NASEM As Single
    Private _K_Fecal_Req_NASEM As Single
    Private _S_Fecal_Req_NASEM As Single
    Private _Na_Fecal_Req_NASEM As Single
    Private _Cl_Fecal_Req_NASEM As Single
    Private _Fe_Fecal_Req_NASEM As Single
    Private _Zn_Fecal_Req_NASEM As Single
    Private _Cu_Fecal_Req_NASEM As Single
    Private _Mn_Fecal_Req_NASEM As Single
    Private _Se_Fecal_Req_NASEM As Single
    Private _Co_Fecal_Req_NASEM As Single
    Private _I_Fecal_Req_NASEM As Single
    Private _VitA_Fecal_Req_NASEM As Single
    Private _VitD_Fecal_Req_NASEM As Single
    Private _VitE_Fecal_Req_NASEM As Single
    Private _Ca_Urine_Req_NASEM As Single
    Private _P_Urine_Req_NASEM As Single
    Private _Mg_Urine_Req_NASEM As Single
    Private _K_Urine_Req_NASEM As Single
    Private _S_Urine_Req_NASEM As Single
    Private _Na_Urine_Req_NASEM As Single
    Private _Cl_Urine_Req_NASEM As Single
    Private _Fe_Urine_Req_NASEM As Single
    Private _Zn_Urine_Req_NASEM As Single
    Private _Cu_Urine_Req_NASEM As Single
    Private _Mn_Urine_Req_NASEM As Single
    Private _Se_Urine_Req_NASEM As Single
    Private _Co_Urine_Req_NASEM As Single
    Private _I_Urine_Req_NASEM As Single
    Private _VitA_Urine_Req_NASEM As Single
    Private _VitD_Urine_Req_NASEM As Single
    Private _VitE_Urine_Req_NASEM As Single
    Private _Ca_Misc_Req_NASEM As Single
    Private _P_Misc_Req_NASEM As Single
    Private _Mg_Misc_Req_NASEM As Single
    Private _K_Misc_Req_NASEM As Single
    Private _S_Misc_Req_NASEM As Single
    Private _Na_Misc_Req_NASEM As Single
    Private _Cl_Misc_Req_NASEM As Single
    Private _Fe_Misc_Req_NASEM As Single
    Private _Zn_Misc_Req_NASEM As Single
    Private _Cu_Misc_Req_NASEM As Single
    Private _Mn_Misc_Req_NASEM As Single
    Private _Se_Misc_Req_NASEM As Single
    Private _Co_Misc_Req_NASEM As Single
    Private _I_Misc_Req_NASEM As Single
    Private _VitA_Misc_Req_NASEM As Single
    Private _VitD_Misc_Req_NASEM As Single
    Private _VitE_Misc_Req_NASEM As Single
    Private _Ca_Sweat_Req_NASEM As Single
    Private _P_Sweat_Req_NASEM As Single
    Private _Mg_Sweat_Req_NASEM As Single
    Private _K_Sweat_Req_NASEM As Single
    Private _S_Sweat_Req_NASEM As Single
    Private _Na_Sweat_Req_NASEM As Single
    Private _Cl_Sweat_Req_NASEM As Single
    Private _Fe_Sweat_Req_NASEM As Single
    Private _Zn_Sweat_Req_NASEM As Single
    Private _Cu_Sweat_Req_NASEM As Single
    Private _Mn_Sweat_Req_NASEM As Single
    Private _Se_Sweat_Req_NASEM As Single
    Private _Co_Sweat_Req_NASEM As Single
    Private _I_Sweat_Req_NASEM As Single
    Private _VitA_Sweat_Req_NASEM As Single
    Private _VitD_Sweat_Req_NASEM As Single
    Private _VitE_Sweat_Req_NASEM As Single
    Private _Total_VitA_Req_NASEM As Single
    Private _Total_VitD_Req_NASEM As Single
    Private _Total_VitE_Req_NASEM As Single
    Private _VitA_Balance_NASEM As Single
    Private _VitD_Balance_NASEM As Single
    Private _VitE_Balance_NASEM As Single


    ''' <summary>
    ''' The six DMI predictions are Singles: _PredDMI, the _Base and _Corrected forms of
    ''' _PredDMI_LactDairy_NRC, _PredDMI_NRC, and two _PredDMI_NASEM_Animal fields, one with a
    ''' _Fiber suffix.
    ''' </summary>
    Private _PredDMI_LactDairy_NRC_Base As Single
    Private _PredDMI_LactDairy_NRC_Corrected As Single
    Private _PredDMI As Single
    Private _PredDMI_NRC As Single
    Private _PredDMI_NASEM_Animal As Single
    Private _PredDMI_NASEM_Animal_Fiber As Single

    ''' <summary>
    ''' _Productive_N with _Total_N_Intake, and _Productive_P with _Total_P_Intake, are parallel N
    ''' and P pairs. Dividing one Single by a zero Single gives Infinity or NaN instead of throwing,
    ''' so a ratio of productive to intake with zero intake would not raise an error.
    ''' </summary>
    Private _Productive_N As Single
    Private _Total_N_Intake As Single
    Private _Productive_P As Single
    Private _Total_P_Intake As Single

    ''' <summary>
    ''' The excretion fields are wet and dry fecal production, _au with three Urine_ parts for DMI,
    ''' CPI and Milk, then urine and manure production. The fecal N fields split into Milk, Growth,
    ''' Preg and Reserves parts plus _Fecal_Productive_N, with _Fecal_N and two _Marini_ variants
    ''' beside them, followed by _Urinary_N, _Manure_N and _MUN.
    ''' </summary>
    Private _WetFecalProduction As Single
    Private _DryFecalProduction As Single
    Private _au As Single
    Private _Urine_DMI_au As Single
    Private _Urine_CPI_au As Single
    Private _Urine_Milk_au As Single
    Private _UrineProduction As Single
    Private _ManureProduction As Single
    Private _Fecal_Milk_N As Single
    Private _Fecal_Growth_N As Single
    Private _Fecal_Preg_N As Single
    Private _Fecal_Reserves_N As Single
    Private _Fecal_Productive_N As Single
    Private _Fecal_N As Single
    Private _Fecal_N_Marini_1 As Single
    Private _Fecal_N_Marini_2 As Single
    Private _Urinary_N As Single
    Private _Manure_N As Single
    Private _MUN As Single
    ''' <summary>
    ''' The phosphorus fields run from _Intake_P through the Urine, Lact, Preg and Growth
    ''' requirements and _Net_P_Req to _Fecal_P and _Manure_P. The eleven _Grp fields after them
    ''' cover feces, urine, manure, fecal N with both _Marini_ variants, urine and manure N, and
    ''' fecal, urine and manure P.
    ''' </summary>
    Private _Intake_P As Single
    Private _Urine_P_Req As Single
    Private _Lact_P_Req As Single
    Private _Preg_P_Req As Single
    Private _Growth_P_Req As Single
    Private _Net_P_Req As Single
    Private _Fecal_P As Single
    Private _Manure_P As Single
    Private _GrpWetFeces As Single
    Private _GrpUrine As Single
    Private _GrpManure As Single
    Private _GrpFecal_N As Single
    Private _GrpFecal_N_Marini_1 As Single
    Private _GrpFecal_N_Marini_2 As Single
    Private _GrpUrine_N As Single
    Private _GrpManure_N As Single
    Private _GrpFecal_P As Single
    Private _GrpUrine_P As Single
    Private _GrpManure_P As Single

    ''' <summary>
    ''' One entry for each amino acid, MET to TRP (indexes 0 to 9). They are separate storage.
    ''' </summary>
    Private _AA_MP_Req(UMPTot.MaxIndex) As Single
    ''' <summary>
    ''' _AA_MP_Balance and _AA_per_Req use the same UMPTot.MaxIndex upper bound as _AA_MP_Req. A VB
    ''' array declared with an upper bound gets that bound plus one elements, so all three have
    ''' equal length and an index valid in one is valid in all. An index above MaxIndex raises
    ''' IndexOutOfRangeException.
    ''' </summary>
    Private _AA_MP_Balance(UMPTot.MaxIndex) As Single
    Private _AA_per_Req(UMPTot.MaxIndex) As Single

    ''' <summary>
    ''' The emission results are _CO2 with a per-unit figure, CH4 in four unit fields (MJ, Mcal, L
    ''' and g), a per-unit CH4 figure and a per-unit CO2 gram equivalent. All are Singles starting
    ''' at 0.
    ''' </summary>
    Private _CO2 As Single
    Private _CO2_per_Unit As Single
    Private _CH4_MJ As Single
    Private _CH4_Mcal As Single
    Private _CH4_L As Single
    Private _CH4_g As Single
    Private _CH4_per_Unit As Single
    Private _CO2_g_Equiv_per_Unit As Single

    ''' <summary>
    ''' Bound fields have no leading underscore, which sets them apart from the backing fields. They
    ''' are field initializers, in place before a constructor calls the setters: the location inputs
    ''' take the ranges clsLocation checks, every other input 0 to 10,000,000; SetMinMaxValues then
    ''' sets the limits of each animal type.
    ''' </summary>
    Private NumAnimals_MIN As Integer = 0
    Private NumAnimals_MAX As Integer = 10000000
    Private DaysInCycle_MIN As Integer = 1
    Private DaysInCycle_MAX As Integer = 1000
    Private Age_MIN As Single = 0
    ''' <summary>
    ''' The 10,000,000 limit used by most pairs is exactly representable as a Single. At that
    ''' magnitude, though, adjacent Single values are 1 apart, so a fraction such as 9,999,999.5
    ''' cannot be stored exactly and values near the limit keep only whole units.
    ''' </summary>
    Private Age_MAX As Single = 10000000
    Private DaysPreg_MIN As Integer = 0
    Private DaysPreg_MAX As Integer = 10000000
    Private DaysSinceCalving_MIN As Integer = 0
    Private DaysSinceCalving_MAX As Integer = 10000000
    Private CalvingInterval_MIN As Integer = 0
    Private CalvingInterval_MAX As Integer = 10000000
    Private CBW_MIN As Single = 0
    Private CBW_MAX As Single = 10000000
    Private AOFC_MIN As Single = 0
    Private AOFC_MAX As Single = 10000000
    Private MilkProduction_MIN As Single = 0
    Private MilkProduction_MAX As Single = 10000000
    Private MilkFat_MIN As Single = 0
    Private MilkFat_MAX As Single = 10000000
    Private MilkProtein_MIN As Single = 0
    Private MilkProtein_MAX As Single = 10000000
    Private MilkLactose_MIN As Single = 0
    Private MilkLactose_MAX As Single = 10000000
    Private RelativeMilkProd_MIN As Integer = 0
    Private RelativeMilkProd_MAX As Integer = 10000000
    Private BCS9_MIN As Single = 0
    Private BCS9_MAX As Single = 10000000
    Private BCS5_MIN As Single = 0
    Private BCS5_MAX As Single = 10000000
    Private Target_BCS9_MIN As Single = 0
    Private Target_BCS9_MAX As Single = 10000000
    Private Target_BCS5_MIN As Single = 0
    Private Target_BCS5_MAX As Single = 10000000
    Private DaysToReachTargetBCS_MIN = 0
    Private DaysToReachTargetBCS_MAX = 10000000
    Private HairDepth_MIN As Single = 0
    Private HairDepth_MAX As Single = 10000000
    ''' <summary>
    ''' The three temperature pairs hold the only negative minimums among all bounds, -50 for
    ''' current, previous and minimum night temperature. Every other minimum is 0, apart from
    ''' DaysInCycle_MIN.
    ''' </summary>
    Private Temp_MIN As Single = -50.0
    Private Temp_MAX As Single = 50.0
    Private Prev_Temp_MIN As Single = -50.0
    Private Prev_Temp_MAX As Single = 50.0
    Private RH_MIN As Single = 0.0
    Private RH_MAX As Single = 100.0
    Private Prev_RH_MIN As Single = 0.0
    Private Prev_RH_MAX As Single = 100.0
    Private Wind_MIN As Single = 0.0
    Private Wind_MAX As Single = 100.0
    Private Prev_Wind_MIN As Single = 0.0
    Private Prev_Wind_MAX As Single = 100.0
    Private HrsInSun_MIN As Single = 0.0
    Private HrsInSun_MAX As Single = 24.0
    Private Prev_HrsInSun_MIN As Single = 0.0
    Private Prev_HrsInSun_MAX As Single = 24.0
    Private MinNightTemp_MIN As Single = -50.0
    Private MinNightTemp_MAX As Single = 50.0
    Private MeanSBW_MIN As Single = 0
    Private MeanSBW_MAX As Single = 10000000
    Private MeanFBW_MIN As Single = 0
    Private MeanFBW_MAX As Single = 10000000
    Private MatureSBW_MIN As Single = 0
    Private MatureSBW_MAX As Single = 10000000
    Private MatureFBW_MIN As Single = 0
    Private MatureFBW_MAX As Single = 10000000
    Private PeriodInSBW_MIN As Single = 0
    Private PeriodInSBW_MAX As Single = 10000000
    Private PeriodOutSBW_MIN As Single = 0
    Private PeriodOutSBW_MAX As Single = 10000000
    Private PeriodInFBW_MIN As Single = 0
    Private PeriodInFBW_MAX As Single = 10000000
    Private PeriodOutFBW_MIN As Single = 0
    Private PeriodOutFBW_MAX As Single = 10000000
    Private FinalSBW_MIN As Single = 0
    Private FinalSBW_MAX As Single = 10000000
    Private FinalFBW_MIN As Single = 0
    Private FinalFBW_MAX As Single = 10000000
    Private DaysInPeriod_MIN As Integer = 0
    Private DaysInPeriod_MAX As Integer = 10000000
    Private ADG_MIN As Single = 0
    Private ADG_MAX As Single = 10000000
    Private FinalBodyFat_MIN As Single = 0
    Private FinalBodyFat_MAX As Single = 10000000
    Private HrsStanding_MIN = 0
    Private HrsStanding_MAX = 24
    Private NumPositionChanges_MIN = 0
    Private NumPositionChanges_MAX = 25
    Private FlatDistance_MIN = 0
    Private FlatDistance_MAX = 20000
    Private SlopedDistance_MIN = 0
    Private SlopedDistance_MAX = 20000
    Private MudDepth_MIN = 0
    Private MudDepth_MAX = 61
    Private km_FC_MIN As Single = 0
    Private km_FC_MAX As Single = 10000000
    Private km_NFC_MIN As Single = 0
    Private km_NFC_MAX As Single = 10000000
    Private Yld_FC_MIN As Single = 0
    Private Yld_FC_MAX As Single = 10000000
    Private Yld_NFC_MIN As Single = 0
    Private Yld_NFC_MAX As Single = 10000000
    Private N_Tissue_Constant_MIN As Single = 0
    Private N_Tissue_Constant_MAX As Single = 10000000
    Private N_Milk_Constant_MIN As Single = 0
    Private N_Milk_Constant_MAX As Single = 10000000
    Private N_Feed_Constant_MIN As Single = 0
    Private N_Feed_Constant_MAX As Single = 10000000
    Private N_Micro_Constant_MIN As Single = 0
    Private N_Micro_Constant_MAX As Single = 10000000
    Private Feed_ID_Ash_MIN As Single = 0
    Private Feed_ID_Ash_MAX As Single = 10000000
    Private Fat_TDN_Constant_MIN As Single = 0
    Private Fat_TDN_Constant_MAX As Single = 10000000
    Private DE_Constant_MIN As Single = 0
    Private DE_Constant_MAX As Single = 10000000
    Private ME_Lact_Dairy_Constant_MIN As Single = 0
    Private ME_Lact_Dairy_Constant_MAX As Single = 10000000
    Private ME_Lact_NonDairy_Constant_MIN As Single = 0
    Private ME_Lact_NonDairy_Constant_MAX As Single = 10000000
    Private NE_Lact_Constant_MIN As Single = 0
    Private NE_Lact_Constant_MAX As Single = 10000000
    Private FC_CP_MIN As Single = 0
    Private FC_CP_MAX As Single = 10000000
    Private FC_TP_MIN As Single = 0
    Private FC_TP_MAX As Single = 10000000
    Private FC_CW_MIN As Single = 0
    Private FC_CW_MAX As Single = 10000000
    Private FC_NA_MIN As Single = 0
    Private FC_NA_MAX As Single = 10000000
    Private FC_Sugar_MIN As Single = 0
    Private FC_Sugar_MAX As Single = 10000000
    Private FC_StarchLike_MIN As Single = 0
    Private FC_StarchLike_MAX As Single = 10000000
    Private FC_CHO_MIN As Single = 0
    Private FC_CHO_MAX As Single = 10000000
    Private FC_Fat_MIN As Single = 0
    Private FC_Fat_MAX As Single = 10000000
    Private FC_Ash_MIN As Single = 0
    Private FC_Ash_MAX As Single = 10000000
    Private FC_ID_TP_MIN As Single = 0
    Private FC_ID_TP_MAX As Single = 10000000
    Private FC_ID_BNA_MIN As Single = 0
    Private FC_ID_BNA_MAX As Single = 10000000
    Private FC_ID_CW_MIN As Single = 0
    Private FC_ID_CW_MAX As Single = 10000000
    Private FC_ID_CHO_MIN As Single = 0
    Private FC_ID_CHO_MAX As Single = 10000000
    Private FC_ID_Fat_MIN As Single = 0
    Private FC_ID_Fat_MAX As Single = 10000000
    Private FC_ID_Ash_MIN As Single = 0
    Private FC_ID_Ash_MAX As Single = 10000000
    Private NFC_CP_MIN As Single = 0
    Private NFC_CP_MAX As Single = 10000000
    Private NFC_TP_MIN As Single = 0
    Private NFC_TP_MAX As Single = 10000000
    Private NFC_CW_MIN As Single = 0
    Private NFC_CW_MAX As Single = 10000000
    Private NFC_NA_MIN As Single = 0
    Private NFC_NA_MAX As Single = 10000000
    Private NFC_Sugar_MIN As Single = 0
    Private NFC_Sugar_MAX As Single = 10000000
    Private NFC_StarchLike_MIN As Single = 0
    Private NFC_StarchLike_MAX As Single = 10000000
    Private NFC_CHO_MIN As Single = 0
    Private NFC_CHO_MAX As Single = 10000000
    Private NFC_Fat_MIN As Single = 0
    Private NFC_Fat_MAX As Single = 10000000
    Private NFC_Ash_MIN As Single = 0
    Private NFC_Ash_MAX As Single = 10000000
    Private NFC_ID_TP_MIN As Single = 0
    Private NFC_ID_TP_MAX As Single = 10000000
    Private NFC_ID_BNA_MIN As Single = 0
    Private NFC_ID_BNA_MAX As Single = 10000000
    Private NFC_ID_CW_MIN As Single = 0
    Private NFC_ID_CW_MAX As Single = 10000000
    Private NFC_ID_CHO_MIN As Single = 0
    Private NFC_ID_CHO_MAX As Single = 10000000
    Private NFC_ID_Fat_MIN As Single = 0
    Private NFC_ID_Fat_MAX As Single = 10000000
    Private NFC_ID_Ash_MIN As Single = 0
    Private NFC_ID_Ash_MAX As Single = 10000000
    Private ID_TP_MIN As Single = 0
    Private ID_TP_MAX As Single = 10000000
    Private ID_BNA_MIN As Single = 0
    Private ID_BNA_MAX As Single = 10000000
    Private ID_CW_MIN As Single = 0
    Private ID_CW_MAX As Single = 10000000
    Private ID_CHO_MIN As Single = 0
    Private ID_CHO_MAX As Single = 10000000
    Private ID_Fat_MIN As Single = 0
    Private ID_Fat_MAX As Single = 10000000
    Private ID_Ash_MIN As Single = 0
    Private ID_Ash_MAX As Single = 10000000
    Private MET_CW_MIN As Single = 0
    Private MET_CW_MAX As Single = 10000000
    Private LYS_CW_MIN As Single = 0
    Private LYS_CW_MAX As Single = 10000000
    Private ARG_CW_MIN As Single = 0
    Private ARG_CW_MAX As Single = 10000000
    Private THR_CW_MIN As Single = 0
    Private THR_CW_MAX As Single = 10000000
    Private LEU_CW_MIN As Single = 0
    Private LEU_CW_MAX As Single = 10000000
    Private ILE_CW_MIN As Single = 0
    Private ILE_CW_MAX As Single = 10000000
    Private VAL_CW_MIN As Single = 0
    Private VAL_CW_MAX As Single = 10000000
    Private HIS_CW_MIN As Single = 0
    Private HIS_CW_MAX As Single = 10000000
    Private PHE_CW_MIN As Single = 0
    Private PHE_CW_MAX As Single = 10000000
    Private TRP_CW_MIN As Single = 0
    Private TRP_CW_MAX As Single = 10000000
    Private MET_NCW_MIN As Single = 0
    Private MET_NCW_MAX As Single = 10000000
    Private LYS_NCW_MIN As Single = 0
    Private LYS_NCW_MAX As Single = 10000000
    Private ARG_NCW_MIN As Single = 0
    Private ARG_NCW_MAX As Single = 10000000
    Private THR_NCW_MIN As Single = 0
    Private THR_NCW_MAX As Single = 10000000
    Private LEU_NCW_MIN As Single = 0
    Private LEU_NCW_MAX As Single = 10000000
    Private ILE_NCW_MIN As Single = 0
    Private ILE_NCW_MAX As Single = 10000000
    Private VAL_NCW_MIN As Single = 0
    Private VAL_NCW_MAX As Single = 10000000
    Private HIS_NCW_MIN As Single = 0
    Private HIS_NCW_MAX As Single = 10000000
    Private PHE_NCW_MIN As Single = 0
    Private PHE_NCW_MAX As Single = 10000000
    Private TRP_NCW_MIN As Single = 0
    Private TRP_NCW_MAX As Single = 10000000
    Private MET_Avg_MIN As Single = 0
    Private MET_Avg_MAX As Single = 10000000
    Private LYS_Avg_MIN As Single = 0
    Private LYS_Avg_MAX As Single = 10000000
    Private ARG_Avg_MIN As Single = 0
    Private ARG_Avg_MAX As Single = 10000000
    Private THR_Avg_MIN As Single = 0
    Private THR_Avg_MAX As Single = 10000000
    Private LEU_Avg_MIN As Single = 0
    Private LEU_Avg_MAX As Single = 10000000
    Private ILE_Avg_MIN As Single = 0
    Private ILE_Avg_MAX As Single = 10000000
    Private VAL_Avg_MIN As Single = 0
    Private VAL_Avg_MAX As Single = 10000000
    Private HIS_Avg_MIN As Single = 0
    Private HIS_Avg_MAX As Single = 10000000
    Private PHE_Avg_MIN As Single = 0
    Private PHE_Avg_MAX As Single = 10000000
    Private TRP_Avg_MIN As Single = 0
    Private TRP_Avg_MAX As Single = 10000000
    Private AA_Digest_CW_MIN As Single = 0
    Private AA_Digest_CW_MAX As Single = 10000000
    Private AA_Digest_NCW_MIN As Single = 0
    Private AA_Digest_NCW_MAX As Single = 10000000
    Private Coeff_Standing_MIN As Single = 0
    Private Coeff_Standing_MAX As Single = 10000000
    Private Coeff_Position_MIN As Single = 0
    Private Coeff_Position_MAX As Single = 10000000
    Private Coeff_Flat_MIN As Single = 0
    Private Coeff_Flat_MAX As Single = 10000000
    Private Coeff_Slope_MIN As Single = 0
    Private Coeff_Slope_MAX As Single = 10000000
    Private Bell_Preg_NE_to_ME_MIN As Single = 0
    Private Bell_Preg_NE_to_ME_MAX As Single = 10000000
    Private Bell_Preg_NP_to_MP_MIN As Single = 0
    Private Bell_Preg_NP_to_MP_MAX As Single = 10000000
    Private BeefNRC_Preg_NE_to_ME_MIN As Single = 0
    Private BeefNRC_Preg_NE_to_ME_MAX As Single = 10000000
    Private BeefNRC_Preg_NP_to_MP_MIN As Single = 0
    Private BeefNRC_Preg_NP_to_MP_MAX As Single = 10000000
    Private Week_of_Peak_Lact_MIN As Single = 0
    Private Week_of_Peak_Lact_MAX As Single = 10000000
    Private Beef_Milk_Adj_24mo_MIN As Single = 0
    Private Beef_Milk_Adj_24mo_MAX As Single = 10000000
    Private Beef_Milk_Adj_36mo_MIN As Single = 0
    Private Beef_Milk_Adj_36mo_MAX As Single = 10000000
    Private NELact_to_MELact_Beef_MIN As Single = 0
    Private NELact_to_MELact_Beef_MAX As Single = 10000000
    Private NPLact_to_MPLact_Dairy_MIN As Single = 0
    Private NPLact_to_MPLact_Dairy_MAX As Single = 10000000
    Private NPLact_to_MPLact_Beef_MIN As Single = 0
    Private NPLact_to_MPLact_Beef_MAX As Single = 10000000
    Private MET_Tissue_MIN As Single = 0
    Private MET_Tissue_MAX As Single = 10000000
    Private LYS_Tissue_MIN As Single = 0
    Private LYS_Tissue_MAX As Single = 10000000
    Private ARG_Tissue_MIN As Single = 0
    Private ARG_Tissue_MAX As Single = 10000000
    Private THR_Tissue_MIN As Single = 0
    Private THR_Tissue_MAX As Single = 10000000
    Private LEU_Tissue_MIN As Single = 0
    Private LEU_Tissue_MAX As Single = 10000000
    Private ILE_Tissue_MIN As Single = 0
    Private ILE_Tissue_MAX As Single = 10000000
    Private VAL_Tissue_MIN As Single = 0
    Private VAL_Tissue_MAX As Single = 10000000
    Private HIS_Tissue_MIN As Single = 0
    Private HIS_Tissue_MAX As Single = 10000000
    Private PHE_Tissue_MIN As Single = 0
    Private PHE_Tissue_MAX As Single = 10000000
    Private TRP_Tissue_MIN As Single = 0
    Private TRP_Tissue_MAX As Single = 10000000
    Private MET_Milk_MIN As Single = 0
    Private MET_Milk_MAX As Single = 10000000
    Private LYS_Milk_MIN As Single = 0
    Private LYS_Milk_MAX As Single = 10000000
    Private ARG_Milk_MIN As Single = 0
    Private ARG_Milk_MAX As Single = 10000000
    Private THR_Milk_MIN As Single = 0
    Private THR_Milk_MAX As Single = 10000000
    Private LEU_Milk_MIN As Single = 0
    Private LEU_Milk_MAX As Single = 10000000
    Private ILE_Milk_MIN As Single = 0
    Private ILE_Milk_MAX As Single = 10000000
    Private VAL_Milk_MIN As Single = 0
    Private VAL_Milk_MAX As Single = 10000000
    Private HIS_Milk_MIN As Single = 0
    Private HIS_Milk_MAX As Single = 10000000
    Private PHE_Milk_MIN As Single = 0
    Private PHE_Milk_MAX As Single = 10000000
    Private TRP_Milk_MIN As Single = 0
    Private TRP_Milk_MAX As Single = 10000000
    Private MET_Maint_MIN As Single = 0
    Private MET_Maint_MAX As Single = 10000000
    Private LYS_Maint_MIN As Single = 0
    Private LYS_Maint_MAX As Single = 10000000
    Private ARG_Maint_MIN As Single = 0
    Private ARG_Maint_MAX As Single = 10000000
    Private THR_Maint_MIN As Single = 0
    Private THR_Maint_MAX As Single = 10000000
    Private LEU_Maint_MIN As Single = 0
    Private LEU_Maint_MAX As Single = 10000000
    Private ILE_Maint_MIN As Single = 0
    Private ILE_Maint_MAX As Single = 10000000
    Private VAL_Maint_MIN As Single = 0
    Private VAL_Maint_MAX As Single = 10000000
    Private HIS_Maint_MIN As Single = 0
    Private HIS_Maint_MAX As Single = 10000000
    Private PHE_Maint_MIN As Single = 0
    Private PHE_Maint_MAX As Single = 10000000
    Private TRP_Maint_MIN As Single = 0
    Private TRP_Maint_MAX As Single = 10000000
    Private MET_Preg_MIN As Single = 0
    Private MET_Preg_MAX As Single = 10000000
    Private LYS_Preg_MIN As Single = 0
    Private LYS_Preg_MAX As Single = 10000000
    Private ARG_Preg_MIN As Single = 0
    Private ARG_Preg_MAX As Single = 10000000
    Private THR_Preg_MIN As Single = 0
    Private THR_Preg_MAX As Single = 10000000
    Private LEU_Preg_MIN As Single = 0
    Private LEU_Preg_MAX As Single = 10000000
    Private ILE_Preg_MIN As Single = 0
    Private ILE_Preg_MAX As Single = 10000000
    Private VAL_Preg_MIN As Single = 0
    Private VAL_Preg_MAX As Single = 10000000
    Private HIS_Preg_MIN As Single = 0
    Private HIS_Preg_MAX As Single = 10000000
    Private PHE_Preg_MIN As Single = 0
    Private PHE_Preg_MAX As Single = 10000000
    Private TRP_Preg_MIN As Single = 0
    Private TRP_Preg_MAX As Single = 10000000
    Private MET_Lact_MIN As Single = 0
    Private MET_Lact_MAX As Single = 10000000
    Private LYS_Lact_MIN As Single = 0
    Private LYS_Lact_MAX As Single = 10000000
    Private ARG_Lact_MIN As Single = 0
    Private ARG_Lact_MAX As Single = 10000000
    Private THR_Lact_MIN As Single = 0
    Private THR_Lact_MAX As Single = 10000000
    Private LEU_Lact_MIN As Single = 0
    Private LEU_Lact_MAX As Single = 10000000
    Private ILE_Lact_MIN As Single = 0
    Private ILE_Lact_MAX As Single = 10000000
    Private VAL_Lact_MIN As Single = 0
    Private VAL_Lact_MAX As Single = 10000000
    Private HIS_Lact_MIN As Single = 0
    Private HIS_Lact_MAX As Single = 10000000
    Private PHE_Lact_MIN As Single = 0
    Private PHE_Lact_MAX As Single = 10000000
    Private TRP_Lact_MIN As Single = 0
    Private TRP_Lact_MAX As Single = 10000000
    Private Target_1st_Lact_Beef_MIN As Single = 0
    Private Target_1st_Lact_Beef_MAX As Single = 10000000
    Private Target_2nd_Lact_Beef_MIN As Single = 0
    Private Target_2nd_Lact_Beef_MAX As Single = 10000000
    Private Target_3rd_Lact_Beef_MIN As Single = 0
    Private Target_3rd_Lact_Beef_MAX As Single = 10000000
    Private Target_gt3rd_Lact_Beef_MIN As Single = 0
    Private Target_gt3rd_Lact_Beef_MAX As Single = 10000000
    Private Target_1st_Lact_Dairy_MIN As Single = 0
    Private Target_1st_Lact_Dairy_MAX As Single = 10000000
    Private Target_2nd_Lact_Dairy_MIN As Single = 0
    Private Target_2nd_Lact_Dairy_MAX As Single = 10000000
    Private Target_3rd_Lact_Dairy_MIN As Single = 0
    Private Target_3rd_Lact_Dairy_MAX As Single = 10000000
    Private Target_gt3rd_Lact_Dairy_MIN As Single = 0
    Private Target_gt3rd_Lact_Dairy_MAX As Single = 10000000
    Private Maint_NP_to_MP_MIN As Single = 0
    Private Maint_NP_to_MP_MAX As Single = 10000000
    Private FtCHO_C16_0_MIN As Single = 0
    Private FtCHO_C16_0_MAX As Single = 10000000
    Private FtCHO_C16_1_MIN As Single = 0
    Private FtCHO_C16_1_MAX As Single = 10000000
    Private FtCHO_C18_0_MIN As Single = 0
    Private FtCHO_C18_0_MAX As Single = 10000000
    Private FtCHO_C_Other_MIN As Single = 0
    Private FtCHO_C_Other_MAX As Single = 10000000
    Private RumenFA_C16_0_MIN As Single = 0
    Private RumenFA_C16_0_MAX As Single = 10000000
    Private RumenFA_C16_1_MIN As Single = 0
    Private RumenFA_C16_1_MAX As Single = 10000000
    Private RumenFA_C18_0_MIN As Single = 0
    Private RumenFA_C18_0_MAX As Single = 10000000
    Private RumenFA_C_Other_MIN As Single = 0
    Private RumenFA_C_Other_MAX As Single = 10000000
    Private Rumen_FFA_Digest_C12_MIN As Single = 0
    Private Rumen_FFA_Digest_C12_MAX As Single = 10000000
    Private Rumen_FFA_Digest_C14_MIN As Single = 0
    Private Rumen_FFA_Digest_C14_MAX As Single = 10000000
    Private Rumen_FFA_Digest_C16_0_MIN As Single = 0
    Private Rumen_FFA_Digest_C16_0_MAX As Single = 10000000
    Private Rumen_FFA_Digest_C16_1_MIN As Single = 0
    Private Rumen_FFA_Digest_C16_1_MAX As Single = 10000000
    Private Rumen_FFA_Digest_C18_0_MIN As Single = 0
    Private Rumen_FFA_Digest_C18_0_MAX As Single = 10000000
    Private Rumen_FFA_Digest_C18_1_Trans_MIN As Single = 0
    Private Rumen_FFA_Digest_C18_1_Trans_MAX As Single = 10000000
    Private Rumen_FFA_Digest_C18_1_Cis_MIN As Single = 0
    Private Rumen_FFA_Digest_C18_1_Cis_MAX As Single = 10000000
    Private Rumen_FFA_Digest_C18_2_MIN As Single = 0
    Private Rumen_FFA_Digest_C18_2_MAX As Single = 10000000
    Private Rumen_FFA_Digest_C18_3_MIN As Single = 0
    Private Rumen_FFA_Digest_C18_3_MAX As Single = 10000000
    Private Rumen_FFA_Digest_C_Other_MIN As Single = 0
    Private Rumen_FFA_Digest_C_Other_MAX As Single = 10000000
    Private Rumen_kd_Glycerol_MIN As Single = 0
    Private Rumen_kd_Glycerol_MAX As Single = 10000000
    Private Rumen_kd_Pigment_MIN As Single = 0
    Private Rumen_kd_Pigment_MAX As Single = 10000000
    Private ID_Glycerol_MIN As Single = 0
    Private ID_Glycerol_MAX As Single = 10000000
    Private ID_Pigment_MIN As Single = 0
    Private ID_Pigment_MAX As Single = 10000000
    Private Kb161_A_MIN As Single = 0
    Private Kb161_A_MAX As Single = 10000000
    Private Kb161_B_MIN As Single = 0
    Private Kb161_B_MAX As Single = 10000000
    Private Kb181_Trans_A_MIN As Single = 0
    Private Kb181_Trans_A_MAX As Single = 10000000
    Private Kb181_Trans_B_MIN As Single = 0
    Private Kb181_Trans_B_MAX As Single = 10000000
    Private Kb181_Cis_A_MIN As Single = 0
    Private Kb181_Cis_A_MAX As Single = 10000000
    Private Kb181_Cis_B_MIN As Single = 0
    Private Kb181_Cis_B_MAX As Single = 10000000
    Private Kb182_A_MIN As Single = 0
    Private Kb182_A_MAX As Single = 10000000
    Private Kb182_B_MIN As Single = 0
    Private Kb182_B_MAX As Single = 10000000
    Private Kb183_A_MIN As Single = 0
    Private Kb183_A_MAX As Single = 10000000
    Private Kb183_B_MIN As Single = 0
    Private Kb183_B_MAX As Single = 10000000
    ''' <summary>
    ''' The breed-table bound pairs leave the slot number out of their names, so a single
    ''' Table_Breed_ pair per column is the only bound named for all three slots. For example,
    ''' Table_Breed_NEm_MIN and Table_Breed_NEm_MAX are the only bounds that match
    ''' _Breed_1_Table_NEm, _Breed_2_Table_NEm and _Breed_3_Table_NEm.
    ''' </summary>
    Private Table_Breed_NEm_MIN As Single = 0
    Private Table_Breed_NEm_MAX As Single = 10000000
    Private Table_Breed_BirthWt_MIN As Single = 0
    Private Table_Breed_BirthWt_MAX As Single = 10000000
    Private Table_Breed_PeakMilk_MIN As Single = 0
    Private Table_Breed_PeakMilk_MAX As Single = 10000000
    Private Table_Breed_MilkFat_MIN As Single = 0
    Private Table_Breed_MilkFat_MAX As Single = 10000000
    Private Table_Breed_MilkProtein_MIN As Single = 0
    Private Table_Breed_MilkProtein_MAX As Single = 10000000
    Private Table_Breed_Target_1st_Breeding_MIN As Single = 0
    Private Table_Breed_Target_1st_Breeding_MAX As Single = 10000000
    Private Table_Breed_HideThickness_MIN As Single = 0
    Private Table_Breed_HideThickness_MAX As Single = 10000000

    ''' <summary>
    ''' ErrorMsg is a String with no initializer, so it starts as Nothing. It is the only field
    ''' named without a leading underscore that is not a _MIN or _MAX bound.
    ''' </summary>
    Private ErrorMsg As String
End Class
