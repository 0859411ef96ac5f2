' Applies a batch of labelled input values to this cattle record, then runs its evaluation once.
' The caller passes a Hashtable whose keys are display labels and whose values are converted and
' written straight into backing fields. One entry, the animal type, goes through a property
' instead. Many labels come in unit or scale variants, such as kg and lbs, 1-9 and 1-5, or deg. C
' and deg. F, that feed the same field. Option Strict On forbids implicit narrowing from Object,
' which is why every assignment carries an explicit CStr, CSng, CInt, CBool or CType. After every
' key is applied, Evaluate(Nothing, -1) runs once. Any conversion or evaluation failure reaches
' the caller as an ApplicationException carrying only the original message.
Option Strict On

Partial Public Class clsCattle
    ''' <summary>
    ''' The result is the updated fields of this instance plus whatever Evaluate does; nothing is
    ''' returned. If Values is Nothing, reading Values.Count throws a NullReferenceException before
    ''' any Try is entered, so that error is not wrapped.
    ''' </summary>
    Sub EditMulitpleCattleValues(ByVal Values As Hashtable)
        ' An empty table skips the loop but still falls through to Evaluate below, so a call with
        ' no entries just re-evaluates the current field values.
        If Values.Count > 0 Then
            ' Hashtable enumeration order is not defined, so keys are applied in no fixed
            ' sequence. When two aliases of one field are both present, such as "BCS (1-9)" and
            ' "Current BCS (1-9)", the one that ends up stored depends on that order. Each key is
            ' cast to String in this loop header, which sits outside the Try, so a non-string key
            ' throws without the ApplicationException wrapping.
            For Each SinKey As String In Values.Keys
                Dim SinVarName As String, SinVarValue As Object
                ' The Try covers a single key, but a failure is not rolled back. Fields already
                ' assigned keep their new values, the remaining keys are not applied and Evaluate
                ' is never reached.
                Try
                    SinVarName = SinKey
                    SinVarValue = Values(SinKey)
                    ' There is no Case Else, so a misspelled or unknown label is skipped without
                    ' any error. A caller sending a wrong label gets no signal that the value was
                    ' dropped.
                    Select Case SinVarName
                        Case "Name" : _Name = CStr(SinVarValue)
                        Case "Location" : _Location = CStr(SinVarValue)
                        ' A new clsRecipe is built through its two-argument constructor from the
                        ' supplied object, so the field does not hold the caller's reference
                        ' directly. If the value is not a clsRecipe, CType throws and the error is
                        ' wrapped below.
                        Case "Recipe" : _Recipe = New clsRecipe(CType(SinVarValue, clsRecipe), "")
                        Case "TotalDMFed" : _TotalDMFed = CSng(SinVarValue)

                        ' This is the only entry that assigns a property rather than an underscore
                        ' field. Whatever the AnimalType setter does runs here, at a point in the
                        ' loop that depends on the Hashtable's order.
                        Case "Animal Type" : AnimalType = CStr(SinVarValue)
                        ' CInt rounds half to even, so 12.5 becomes 12 and 13.5 becomes 14.
                        ' Non-numeric text, or a value outside the Int32 range, throws and is
                        ' wrapped below.
                        Case "Number of Animals" : _NumAnimals = CInt(SinVarValue)
                        Case "Days In Cycle" : _DaysInCycle = CInt(SinVarValue)
                        Case "Age (months)" : _Age = CSng(SinVarValue)
                        Case "Days Pregnant" : _DaysPreg = CInt(SinVarValue)
                        Case "Days Since Calving" : _DaysSinceCalving = CInt(SinVarValue)
                        Case "Calving Interval" : _CalvingInterval = CSng(SinVarValue)
                        ' Both unit variants land in the same field with no conversion in this
                        ' method. For example, 40 under the "(kg)" label and 88 under the "(lbs)"
                        ' label are each stored unchanged in _CBW. The number therefore means
                        ' whatever unit the label named.
                        Case "Calf Birth Weight (kg)", "Calf Birth Weight (lbs)" : _CBW = CSng(SinVarValue)
                        Case "Age At First Calving (months)" : _AOFC = CSng(SinVarValue)
                        Case "Milk Production (kg/day)", "Milk Production (lbs/day)" : _MilkProduction = CSng(SinVarValue)
                        Case "Milk Fat" : _MilkFat = CSng(SinVarValue)
                        Case "Milk True Protein" : _MilkProtein = CSng(SinVarValue)
                        Case "Milk Lactose" : _MilkLactose = CSng(SinVarValue)
                        ' The value is turned into a Single first and then rounded to Integer. So
                        ' 97.6 becomes 98, 97.5 becomes 98 under half-to-even rounding, and 96.5
                        ' becomes 96.
                        Case "Relative Milk Production" : _RelativeMilkProd = CInt(CSng(SinVarValue))

                        ' The 1-9 and 1-5 scores have separate fields. Setting one scale here
                        ' leaves the other field as it was, and the "Current" label is just an
                        ' alias for the same field.
                        Case "BCS (1-9)", "Current BCS (1-9)" : _BCS9 = CSng(SinVarValue)
                        Case "BCS (1-5)", "Current BCS (1-5)" : _BCS5 = CSng(SinVarValue)
                        ' "Target" and "Prior or Target" share one field per scale. If both labels
                        ' arrive in one call, the last one enumerated wins.
                        Case "Target BCS (1-9)", "Prior or Target BCS (1-9)" : _Target_BCS9 = CSng(SinVarValue)
                        Case "Target BCS (1-5)", "Prior or Target BCS (1-5)" : _Target_BCS5 = CSng(SinVarValue)
                        ' Rounded the same way as relative milk production: 60.5 gives 60, 61.5
                        ' gives 62 and 60.4 gives 60.
                        Case "Days To Reach Target BCS" : _DaysToReachTargetBCS = CInt(CSng(SinVarValue))

                        ' The breed and additive entries are stored as plain strings with no
                        ' lookup or validation here. CType to String behaves like CStr for these
                        ' values.
                        Case "Breed Type" : _BreedType = CType(SinVarValue, String)
                        Case "Breeding System" : _BreedingSystem = CType(SinVarValue, String)
                        Case "Primary Breed" : _Breed_1 = CType(SinVarValue, String)
                        Case "Secondary Breed" : _Breed_2 = CType(SinVarValue, String)
                        Case "Tertiary Breed" : _Breed_3 = CType(SinVarValue, String)
                        Case "Additive" : _Additive = CType(SinVarValue, String)

                        ' CType to Single behaves like CSng. The centimetre and inch labels, and
                        ' each other unit pair below, share one field with no conversion.
                        Case "Hair Depth (cm)", "Hair Depth (in)" : _HairDepth = CType(SinVarValue, Single)
                        Case "Coat Condition" : _CoatCondition = CStr(SinVarValue)
                        Case "Panting" : _Panting = CType(SinVarValue, String)
                        ' Current and previous weather values have separate fields. A call can
                        ' update one without the other, and each keeps its last value until it is
                        ' named again.
                        Case "Temperature (deg. C)", "Temperature (deg. F)" : _Temp = CType(SinVarValue, Single)
                        Case "Previous Temperature (deg. C)", "Previous Temperature (deg. F)" : _Prev_Temp = CType(SinVarValue, Single)
                        Case "Relative Humidity" : _RH = CType(SinVarValue, Single)
                        Case "Previous Relative Humidity" : _Prev_RH = CType(SinVarValue, Single)
                        Case "Wind Speed (kph)", "Wind Speed (mph)" : _Wind = CType(SinVarValue, Single)
                        Case "Previous Wind Speed (kph)", "Previous Wind Speed (mph)" : _Prev_Wind = CType(SinVarValue, Single)
                        Case "Hours in Sun" : _HrsInSun = CType(SinVarValue, Single)
                        Case "Previous Hours in Sun" : _Prev_HrsInSun = CType(SinVarValue, Single)
                        ' All four spellings set the same flag. Conversion to Boolean accepts
                        ' "True" or "False" text and numbers, where 0 becomes False and any other
                        ' number becomes True. Any other text throws.
                        Case "Storm Exposure?", "StormExposure", "StormExposure?", "Storm Exposure" : _StormExposure = CType(SinVarValue, Boolean)
                        Case "Minimum Night Temperature (deg. C)", "Minimum Night Temperature (deg. F)" : _MinNightTemp = CType(SinVarValue, Single)

                        ' Unlike the position-change count, this value goes straight through CInt
                        ' without a Single step. A value of 14.5 therefore becomes 14 and 15.5
                        ' becomes 16.
                        Case "Hours Standing" : _HrsStanding = CInt(SinVarValue)
                        ' Passing through Single first, a value of 3.5 becomes 4 and 2.5 becomes 2
                        ' under half-to-even rounding.
                        Case "Number of Position Changes" : _NumPositionChanges = CInt(CSng(SinVarValue))
                        ' Distances and mud depth are stored in whichever unit the label names.
                        ' Metre and foot inputs are not reconciled here.
                        Case "Flat Distance Walked (m)", "Flat Distance Walked (ft)" : _FlatDistance = CSng(SinVarValue)
                        Case "Sloped Distance Walked (m)", "Sloped Distance Walked (ft)" : _SlopedDistance = CSng(SinVarValue)
                        Case "Mud Depth (cm)", "Mud Depth (in)" : _MudDepth = CSng(SinVarValue)

                        ' The flag and the gain-method string are stored as given. Nothing in this
                        ' method checks them against the weight and gain values that follow.
                        Case "Scale Weight?" : _Scale_Weight = CBool(SinVarValue)
                        Case "How To Compute Gain?" : _HowToComputeGain = CStr(SinVarValue)
                        ' Each weight label has a kg and a lbs form feeding one field. The SBW
                        ' fields and the FBW fields below are set independently, so supplying one
                        ' kind leaves the other unchanged.
                        Case "Mean SBW (kg)", "Mean SBW (lbs)" : _MeanSBW = CSng(SinVarValue)
                        Case "Mature SBW (kg)", "Mature SBW (lbs)" : _MatureSBW = CSng(SinVarValue)
                        Case "Period-In SBW (kg)", "Period-In SBW (lbs)" : _PeriodInSBW = CSng(SinVarValue)
                        Case "Period-Out SBW (kg)", "Period-Out SBW (lbs)" : _PeriodOutSBW = CSng(SinVarValue)
                        Case "Final SBW (kg)", "Final SBW (lbs)" : _FinalSBW = CSng(SinVarValue)

                        Case "Mean FBW (kg)", "Mean FBW (lbs)" : _MeanFBW = CSng(SinVarValue)
                        Case "Mature FBW (kg)", "Mature FBW (lbs)" : _MatureFBW = CSng(SinVarValue)
                        Case "Period-In FBW (kg)", "Period-In FBW (lbs)" : _PeriodInFBW = CSng(SinVarValue)
                        Case "Period-Out FBW (kg)", "Period-Out FBW (lbs)" : _PeriodOutFBW = CSng(SinVarValue)
                        Case "Final FBW (kg)", "Final FBW (lbs)" : _FinalFBW = CSng(SinVarValue)

                        ' The two labels are joined by a line continuation and both set
                        ' _DaysInPeriod. The value is rounded through Single, so 84.5 becomes 84
                        ' and 85.5 becomes 86.
                        Case "Days in Growth Period", _
                             "Days in Period" : _DaysInPeriod = CInt(CSng(SinVarValue))
                        ' Stored as given in either unit. No consistency check is made here
                        ' against the weights or the number of days set above.
                        Case "ADG (kg/day)", "ADG (lbs/day)" : _ADG = CSng(SinVarValue)

                        Case "Final Body Fat (%)" : _FinalBodyFat = CSng(SinVarValue)

                        ' Solution level, protein kd and passage rate equation are kept as raw
                        ' strings. Any meaning or matching of those strings happens outside this
                        ' method.
                        Case "Solution Level" : _SolutionLevel = CStr(SinVarValue)

                        ' These option flags go through CBool, so numeric or "True"/"False" input
                        ' is accepted and other text throws.
                        Case "Use Average Bacterial AA Composition?" : _Use_Avg_Bact_AA_Comp = CBool(SinVarValue)
                        Case "Use Bacterial Ash Adjustment?" : _Use_Bact_Ash_Adjust = CBool(SinVarValue)
                        Case "Use Fat Model?" : _Use_Fat_Model = CBool(SinVarValue)
                        Case "Use Version 5 Peptide Model?" : _UseVersion5PeptideModel = CBool(SinVarValue)
                        Case "Use Pitt CHO-B3-kd Adj?" : _Use_Pitt_CHO_B3_kd_Adj = CBool(SinVarValue)
                        Case "Protein-B3 kd" : _Protein_B3_kd = CStr(SinVarValue)
                        Case "Passage Rate Equation" : _PsgRateEquation = CStr(SinVarValue)


                        ' From here to the breed-table block, each label is the field name without
                        ' its leading underscore, and every value goes through CSng. Numeric text
                        ' is parsed using the current culture, and empty or non-numeric text
                        ' throws.
                        Case "AA_Digest_CW" : _AA_Digest_CW = CSng(SinVarValue)
                        Case "AA_Digest_NCW" : _AA_Digest_NCW = CSng(SinVarValue)
                        Case "ARG_Avg" : _ARG_Avg = CSng(SinVarValue)
                        Case "ARG_CW" : _ARG_CW = CSng(SinVarValue)
                        Case "ARG_Lact" : _ARG_Lact = CSng(SinVarValue)
                        Case "ARG_Maint" : _ARG_Maint = CSng(SinVarValue)
                        Case "ARG_Milk" : _ARG_Milk = CSng(SinVarValue)
                        Case "ARG_NCW" : _ARG_NCW = CSng(SinVarValue)
                        Case "ARG_Preg" : _ARG_Preg = CSng(SinVarValue)
                        Case "ARG_Tissue" : _ARG_Tissue = CSng(SinVarValue)
                        ' The 24 and 36 month adjustments are separate fields. Supplying one does
                        ' not derive or change the other.
                        Case "Beef_Milk_Adj_24mo" : _Beef_Milk_Adj_24mo = CSng(SinVarValue)
                        Case "Beef_Milk_Adj_36mo" : _Beef_Milk_Adj_36mo = CSng(SinVarValue)
                        Case "BeefNRC_Preg_NE_to_ME" : _BeefNRC_Preg_NE_to_ME = CSng(SinVarValue)
                        Case "BeefNRC_Preg_NP_to_MP" : _BeefNRC_Preg_NP_to_MP = CSng(SinVarValue)
                        Case "Bell_Preg_NE_to_ME" : _Bell_Preg_NE_to_ME = CSng(SinVarValue)
                        Case "Bell_Preg_NP_to_MP" : _Bell_Preg_NP_to_MP = CSng(SinVarValue)
                        Case "Coeff_Flat" : _Coeff_Flat = CSng(SinVarValue)
                        Case "Coeff_Position" : _Coeff_Position = CSng(SinVarValue)
                        Case "Coeff_Slope" : _Coeff_Slope = CSng(SinVarValue)
                        Case "Coeff_Standing" : _Coeff_Standing = CSng(SinVarValue)
                        Case "DE_Constant" : _DE_Constant = CSng(SinVarValue)
                        Case "Fat_TDN_Constant" : _Fat_TDN_Constant = CSng(SinVarValue)
                        Case "FC_Ash" : _FC_Ash = CSng(SinVarValue)
                        Case "FC_CHO" : _FC_CHO = CSng(SinVarValue)
                        Case "FC_CP" : _FC_CP = CSng(SinVarValue)
                        Case "FC_CW" : _FC_CW = CSng(SinVarValue)
                        Case "FC_Fat" : _FC_Fat = CSng(SinVarValue)
                        Case "FC_ID_Ash" : _FC_ID_Ash = CSng(SinVarValue)
                        Case "FC_ID_BNA" : _FC_ID_BNA = CSng(SinVarValue)
                        Case "FC_ID_CHO" : _FC_ID_CHO = CSng(SinVarValue)
                        Case "FC_ID_CW" : _FC_ID_CW = CSng(SinVarValue)
                        Case "FC_ID_Fat" : _FC_ID_Fat = CSng(SinVarValue)
                        Case "FC_ID_TP" : _FC_ID_TP = CSng(SinVarValue)
                        Case "FC_NA" : _FC_NA = CSng(SinVarValue)
                        Case "FC_StarchLike" : _FC_StarchLike = CSng(SinVarValue)
                        Case "FC_Sugar" : _FC_Sugar = CSng(SinVarValue)
                        Case "FC_TP" : _FC_TP = CSng(SinVarValue)
                        Case "Feed_ID_Ash" : _Feed_ID_Ash = CSng(SinVarValue)
                        Case "FtCHO_C_Other" : _FtCHO_C_Other = CSng(SinVarValue)
                        Case "FtCHO_C16_0" : _FtCHO_C16_0 = CSng(SinVarValue)
                        Case "FtCHO_C16_1" : _FtCHO_C16_1 = CSng(SinVarValue)
                        Case "FtCHO_C18_0" : _FtCHO_C18_0 = CSng(SinVarValue)
                        Case "HIS_Avg" : _HIS_Avg = CSng(SinVarValue)
                        Case "HIS_CW" : _HIS_CW = CSng(SinVarValue)
                        Case "HIS_Lact" : _HIS_Lact = CSng(SinVarValue)
                        Case "HIS_Maint" : _HIS_Maint = CSng(SinVarValue)
                        Case "HIS_Milk" : _HIS_Milk = CSng(SinVarValue)
                        Case "HIS_NCW" : _HIS_NCW = CSng(SinVarValue)
                        Case "HIS_Preg" : _HIS_Preg = CSng(SinVarValue)
                        Case "HIS_Tissue" : _HIS_Tissue = CSng(SinVarValue)
                        Case "ID_Ash" : _ID_Ash = CSng(SinVarValue)
                        Case "ID_BNA" : _ID_BNA = CSng(SinVarValue)
                        Case "ID_CHO" : _ID_CHO = CSng(SinVarValue)
                        Case "ID_CW" : _ID_CW = CSng(SinVarValue)
                        Case "ID_Fat" : _ID_Fat = CSng(SinVarValue)
                        Case "ID_Glycerol" : _ID_Glycerol = CSng(SinVarValue)
                        Case "ID_Pigment" : _ID_Pigment = CSng(SinVarValue)
                        Case "ID_TP" : _ID_TP = CSng(SinVarValue)
                        Case "ILE_Avg" : _ILE_Avg = CSng(SinVarValue)
                        Case "ILE_CW" : _ILE_CW = CSng(SinVarValue)
                        Case "ILE_Lact" : _ILE_Lact = CSng(SinVarValue)
                        Case "ILE_Maint" : _ILE_Maint = CSng(SinVarValue)
                        Case "ILE_Milk" : _ILE_Milk = CSng(SinVarValue)
                        Case "ILE_NCW" : _ILE_NCW = CSng(SinVarValue)
                        Case "ILE_Preg" : _ILE_Preg = CSng(SinVarValue)
                        Case "ILE_Tissue" : _ILE_Tissue = CSng(SinVarValue)
                        ' Each A and B pair is stored as two independent numbers. This method does
                        ' not check that both members of a pair are supplied together.
                        Case "Kb161_A" : _Kb161_A = CSng(SinVarValue)
                        Case "Kb161_B" : _Kb161_B = CSng(SinVarValue)
                        Case "Kb181_Cis_A" : _Kb181_Cis_A = CSng(SinVarValue)
                        Case "Kb181_Cis_B" : _Kb181_Cis_B = CSng(SinVarValue)
                        Case "Kb181_Trans_A" : _Kb181_Trans_A = CSng(SinVarValue)
                        Case "Kb181_Trans_B" : _Kb181_Trans_B = CSng(SinVarValue)
                        Case "Kb182_A" : _Kb182_A = CSng(SinVarValue)
                        Case "Kb182_B" : _Kb182_B = CSng(SinVarValue)
                        Case "Kb183_A" : _Kb183_A = CSng(SinVarValue)
                        Case "Kb183_B" : _Kb183_B = CSng(SinVarValue)
                        Case "km_FC" : _km_FC = CSng(SinVarValue)
                        Case "km_NFC" : _km_NFC = CSng(SinVarValue)
                        Case "LEU_Avg" : _LEU_Avg = CSng(SinVarValue)
                        Case "LEU_CW" : _LEU_CW = CSng(SinVarValue)
                        Case "LEU_Lact" : _LEU_Lact = CSng(SinVarValue)
                        Case "LEU_Maint" : _LEU_Maint = CSng(SinVarValue)
                        Case "LEU_Milk" : _LEU_Milk = CSng(SinVarValue)
                        Case "LEU_NCW" : _LEU_NCW = CSng(SinVarValue)
                        Case "LEU_Preg" : _LEU_Preg = CSng(SinVarValue)
                        Case "LEU_Tissue" : _LEU_Tissue = CSng(SinVarValue)
                        Case "LYS_Avg" : _LYS_Avg = CSng(SinVarValue)
                        Case "LYS_CW" : _LYS_CW = CSng(SinVarValue)
                        Case "LYS_Lact" : _LYS_Lact = CSng(SinVarValue)
                        Case "LYS_Maint" : _LYS_Maint = CSng(SinVarValue)
                        Case "LYS_Milk" : _LYS_Milk = CSng(SinVarValue)
                        Case "LYS_NCW" : _LYS_NCW = CSng(SinVarValue)
                        Case "LYS_Preg" : _LYS_Preg = CSng(SinVarValue)
                        Case "LYS_Tissue" : _LYS_Tissue = CSng(SinVarValue)
                        Case "Maint_NP_to_MP" : _Maint_NP_to_MP = CSng(SinVarValue)
                        Case "ME_Lact_Dairy_Constant" : _ME_Lact_Dairy_Constant = CSng(SinVarValue)
                        Case "ME_Lact_NonDairy_Constant" : _ME_Lact_NonDairy_Constant = CSng(SinVarValue)
                        Case "MET_Avg" : _MET_Avg = CSng(SinVarValue)
                        Case "MET_CW" : _MET_CW = CSng(SinVarValue)
                        Case "MET_Lact" : _MET_Lact = CSng(SinVarValue)
                        Case "MET_Maint" : _MET_Maint = CSng(SinVarValue)
                        Case "MET_Milk" : _MET_Milk = CSng(SinVarValue)
                        Case "MET_NCW" : _MET_NCW = CSng(SinVarValue)
                        Case "MET_Preg" : _MET_Preg = CSng(SinVarValue)
                        Case "MET_Tissue" : _MET_Tissue = CSng(SinVarValue)
                        Case "N_Feed_Constant" : _N_Feed_Constant = CSng(SinVarValue)
                        Case "N_Micro_Constant" : _N_Micro_Constant = CSng(SinVarValue)
                        Case "N_Milk_Constant" : _N_Milk_Constant = CSng(SinVarValue)
                        Case "N_Tissue_Constant" : _N_Tissue_Constant = CSng(SinVarValue)
                        Case "NE_Lact_Constant" : _NE_Lact_Constant = CSng(SinVarValue)
                        Case "NELact_to_MELact_Beef" : _NELact_to_MELact_Beef = CSng(SinVarValue)
                        Case "NFC_Ash" : _NFC_Ash = CSng(SinVarValue)
                        Case "NFC_CHO" : _NFC_CHO = CSng(SinVarValue)
                        Case "NFC_CP" : _NFC_CP = CSng(SinVarValue)
                        Case "NFC_CW" : _NFC_CW = CSng(SinVarValue)
                        Case "NFC_Fat" : _NFC_Fat = CSng(SinVarValue)
                        Case "NFC_ID_Ash" : _NFC_ID_Ash = CSng(SinVarValue)
                        Case "NFC_ID_BNA" : _NFC_ID_BNA = CSng(SinVarValue)
                        Case "NFC_ID_CHO" : _NFC_ID_CHO = CSng(SinVarValue)
                        Case "NFC_ID_CW" : _NFC_ID_CW = CSng(SinVarValue)
                        Case "NFC_ID_Fat" : _NFC_ID_Fat = CSng(SinVarValue)
                        Case "NFC_ID_TP" : _NFC_ID_TP = CSng(SinVarValue)
                        Case "NFC_NA" : _NFC_NA = CSng(SinVarValue)
                        Case "NFC_StarchLike" : _NFC_StarchLike = CSng(SinVarValue)
                        Case "NFC_Sugar" : _NFC_Sugar = CSng(SinVarValue)
                        Case "NFC_TP" : _NFC_TP = CSng(SinVarValue)
                        Case "NPLact_to_MPLact_Beef" : _NPLact_to_MPLact_Beef = CSng(SinVarValue)
                        Case "NPLact_to_MPLact_Dairy" : _NPLact_to_MPLact_Dairy = CSng(SinVarValue)
                        Case "PHE_Avg" : _PHE_Avg = CSng(SinVarValue)
                        Case "PHE_CW" : _PHE_CW = CSng(SinVarValue)
                        Case "PHE_Lact" : _PHE_Lact = CSng(SinVarValue)
                        Case "PHE_Maint" : _PHE_Maint = CSng(SinVarValue)
                        Case "PHE_Milk" : _PHE_Milk = CSng(SinVarValue)
                        Case "PHE_NCW" : _PHE_NCW = CSng(SinVarValue)
                        Case "PHE_Preg" : _PHE_Preg = CSng(SinVarValue)
                        Case "PHE_Tissue" : _PHE_Tissue = CSng(SinVarValue)
                        Case "Rumen_FFA_Digest_C_Other" : _Rumen_FFA_Digest_C_Other = CSng(SinVarValue)
                        Case "Rumen_FFA_Digest_C12" : _Rumen_FFA_Digest_C12 = CSng(SinVarValue)
                        Case "Rumen_FFA_Digest_C14" : _Rumen_FFA_Digest_C14 = CSng(SinVarValue)
                        Case "Rumen_FFA_Digest_C16_0" : _Rumen_FFA_Digest_C16_0 = CSng(SinVarValue)
                        Case "Rumen_FFA_Digest_C16_1" : _Rumen_FFA_Digest_C16_1 = CSng(SinVarValue)
                        Case "Rumen_FFA_Digest_C18_0" : _Rumen_FFA_Digest_C18_0 = CSng(SinVarValue)
                        Case "Rumen_FFA_Digest_C18_1_Cis" : _Rumen_FFA_Digest_C18_1_Cis = CSng(SinVarValue)
                        Case "Rumen_FFA_Digest_C18_1_Trans" : _Rumen_FFA_Digest_C18_1_Trans = CSng(SinVarValue)
                        Case "Rumen_FFA_Digest_C18_2" : _Rumen_FFA_Digest_C18_2 = CSng(SinVarValue)
                        Case "Rumen_FFA_Digest_C18_3" : _Rumen_FFA_Digest_C18_3 = CSng(SinVarValue)
                        Case "Rumen_kd_Glycerol" : _Rumen_kd_Glycerol = CSng(SinVarValue)
                        Case "Rumen_kd_Pigment" : _Rumen_kd_Pigment = CSng(SinVarValue)
                        Case "RumenFA_C_Other" : _RumenFA_C_Other = CSng(SinVarValue)
                        Case "RumenFA_C16_0" : _RumenFA_C16_0 = CSng(SinVarValue)
                        Case "RumenFA_C16_1" : _RumenFA_C16_1 = CSng(SinVarValue)
                        Case "RumenFA_C18_0" : _RumenFA_C18_0 = CSng(SinVarValue)
                        ' The targets for each lactation number are kept separately for beef and
                        ' dairy. Which of them gets used is not decided in this method.
                        Case "Target_1st_Lact_Beef" : _Target_1st_Lact_Beef = CSng(SinVarValue)
                        Case "Target_1st_Lact_Dairy" : _Target_1st_Lact_Dairy = CSng(SinVarValue)
                        Case "Target_2nd_Lact_Beef" : _Target_2nd_Lact_Beef = CSng(SinVarValue)
                        Case "Target_2nd_Lact_Dairy" : _Target_2nd_Lact_Dairy = CSng(SinVarValue)
                        Case "Target_3rd_Lact_Beef" : _Target_3rd_Lact_Beef = CSng(SinVarValue)
                        Case "Target_3rd_Lact_Dairy" : _Target_3rd_Lact_Dairy = CSng(SinVarValue)
                        Case "Target_gt3rd_Lact_Beef" : _Target_gt3rd_Lact_Beef = CSng(SinVarValue)
                        Case "Target_gt3rd_Lact_Dairy" : _Target_gt3rd_Lact_Dairy = CSng(SinVarValue)
                        Case "THR_Avg" : _THR_Avg = CSng(SinVarValue)
                        Case "THR_CW" : _THR_CW = CSng(SinVarValue)
                        Case "THR_Lact" : _THR_Lact = CSng(SinVarValue)
                        Case "THR_Maint" : _THR_Maint = CSng(SinVarValue)
                        Case "THR_Milk" : _THR_Milk = CSng(SinVarValue)
                        Case "THR_NCW" : _THR_NCW = CSng(SinVarValue)
                        Case "THR_Preg" : _THR_Preg = CSng(SinVarValue)
                        Case "THR_Tissue" : _THR_Tissue = CSng(SinVarValue)
                        Case "TRP_Avg" : _TRP_Avg = CSng(SinVarValue)
                        Case "TRP_CW" : _TRP_CW = CSng(SinVarValue)
                        Case "TRP_Lact" : _TRP_Lact = CSng(SinVarValue)
                        Case "TRP_Maint" : _TRP_Maint = CSng(SinVarValue)
                        Case "TRP_Milk" : _TRP_Milk = CSng(SinVarValue)
                        Case "TRP_NCW" : _TRP_NCW = CSng(SinVarValue)
                        Case "TRP_Preg" : _TRP_Preg = CSng(SinVarValue)
                        Case "TRP_Tissue" : _TRP_Tissue = CSng(SinVarValue)
                        Case "VAL_Avg" : _VAL_Avg = CSng(SinVarValue)
                        Case "VAL_CW" : _VAL_CW = CSng(SinVarValue)
                        Case "VAL_Lact" : _VAL_Lact = CSng(SinVarValue)
                        Case "VAL_Maint" : _VAL_Maint = CSng(SinVarValue)
                        Case "VAL_Milk" : _VAL_Milk = CSng(SinVarValue)
                        Case "VAL_NCW" : _VAL_NCW = CSng(SinVarValue)
                        Case "VAL_Preg" : _VAL_Preg = CSng(SinVarValue)
                        Case "VAL_Tissue" : _VAL_Tissue = CSng(SinVarValue)
                        Case "Week_of_Peak_Lact" : _Week_of_Peak_Lact = CSng(SinVarValue)
                        Case "Yld_FC" : _Yld_FC = CSng(SinVarValue)
                        Case "Yld_NFC" : _Yld_NFC = CSng(SinVarValue)
                        ' There are three parallel sets of breed-table values, one per breed slot,
                        ' each written independently. Nothing here checks them against the
                        ' Primary, Secondary or Tertiary Breed strings set earlier in the loop.
                        Case "Breed_1_Table_NEm" : _Breed_1_Table_NEm = CSng(SinVarValue)
                        Case "Breed_1_Table_BirthWt" : _Breed_1_Table_BirthWt = CSng(SinVarValue)
                        Case "Breed_1_Table_PeakMilk" : _Breed_1_Table_PeakMilk = CSng(SinVarValue)
                        Case "Breed_1_Table_MilkFat" : _Breed_1_Table_MilkFat = CSng(SinVarValue)
                        Case "Breed_1_Table_MilkProtein" : _Breed_1_Table_MilkProtein = CSng(SinVarValue)
                        Case "Breed_1_Table_Target_1st_Breeding" : _Breed_1_Table_Target_1st_Breeding = CSng(SinVarValue)
                        Case "Breed_1_Table_HideThickness" : _Breed_1_Table_HideThickness = CSng(SinVarValue)
                        Case "Breed_2_Table_NEm" : _Breed_2_Table_NEm = CSng(SinVarValue)
                        Case "Breed_2_Table_BirthWt" : _Breed_2_Table_BirthWt = CSng(SinVarValue)
                        Case "Breed_2_Table_PeakMilk" : _Breed_2_Table_PeakMilk = CSng(SinVarValue)
                        Case "Breed_2_Table_MilkFat" : _Breed_2_Table_MilkFat = CSng(SinVarValue)
                        Case "Breed_2_Table_MilkProtein" : _Breed_2_Table_MilkProtein = CSng(SinVarValue)
                        Case "Breed_2_Table_Target_1st_Breeding" : _Breed_2_Table_Target_1st_Breeding = CSng(SinVarValue)
                        Case "Breed_2_Table_HideThickness" : _Breed_2_Table_HideThickness = CSng(SinVarValue)
                        Case "Breed_3_Table_NEm" : _Breed_3_Table_NEm = CSng(SinVarValue)
                        Case "Breed_3_Table_BirthWt" : _Breed_3_Table_BirthWt = CSng(SinVarValue)
                        Case "Breed_3_Table_PeakMilk" : _Breed_3_Table_PeakMilk = CSng(SinVarValue)
                        Case "Breed_3_Table_MilkFat" : _Breed_3_Table_MilkFat = CSng(SinVarValue)
                        Case "Breed_3_Table_MilkProtein" : _Breed_3_Table_MilkProtein = CSng(SinVarValue)
                        Case "Breed_3_Table_Target_1st_Breeding" : _Breed_3_Table_Target_1st_Breeding = CSng(SinVarValue)
                        Case "Breed_3_Table_HideThickness" : _Breed_3_Table_HideThickness = CSng(SinVarValue)

                        ' This is the only Boolean in the block named after fields. It goes
                        ' through CBool, so 0 or "False" clears it and any nonzero number or
                        ' "True" sets it.
                        Case "MVA_kp_Switch" : _MVA_kp_Switch = CBool(SinVarValue)

                    End Select
                Catch ex As Exception
                    ' Only the message text is carried over. The original exception type, its
                    ' stack trace and any inner exception are not attached, and the message does
                    ' not say which key failed.
                    Throw New ApplicationException(ex.Message)
                End Try
            Next
        End If
        ' Runs once, after all keys are applied, so evaluation sees the whole batch rather than a
        ' half-updated state. It is reached only when every key converted without error.
        Try
            ' Nothing and -1 are passed straight through. How Evaluate treats them is decided
            ' inside that method.
            Evaluate(Nothing, -1)
        Catch ex As Exception
            ' Evaluation failures are wrapped the same way as conversion failures, so a caller
            ' cannot tell them apart by exception type. By this point every new field value is
            ' already stored and stays stored.
            Throw New ApplicationException(ex.Message)
        End Try
    End Sub

End Class
