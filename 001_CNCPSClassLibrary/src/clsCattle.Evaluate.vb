Option Strict Off
Option Explicit On

Imports System.Math
Partial Public Class clsCattle

#Region "Cattle Class Methods"
    ''' <summary>
    ''' Perform Evalution of Cattle Class
    ''' </summary>
    ''' <param name="newRecipe"></param>
    ''' <param name="newTotalDMFed"></param>
    ''' <remarks></remarks>
    Public Sub Evaluate(Optional ByVal newRecipe As clsRecipe = Nothing, Optional ByVal newTotalDMFed As Single = -1)

        ' All seven arrays keep the same amino-acid order, so position i names the same acid in
        ' each. Keep the order identical if one is changed.
        Dim AA_Uptake_CW() As Single = {_MET_CW, _LYS_CW, _ARG_CW, _THR_CW, _LEU_CW, _ILE_CW, _VAL_CW, _HIS_CW, _PHE_CW, _TRP_CW}
        Dim AA_Uptake_NCW() As Single = {_MET_NCW, _LYS_NCW, _ARG_NCW, _THR_NCW, _LEU_NCW, _ILE_NCW, _VAL_NCW, _HIS_NCW, _PHE_NCW, _TRP_NCW}
        Dim AA_Uptake_Avg() As Single = {_MET_Avg, _LYS_Avg, _ARG_Avg, _THR_Avg, _LEU_Avg, _ILE_Avg, _VAL_Avg, _HIS_Avg, _PHE_Avg, _TRP_Avg}
        Dim AA_Milk() As Single = {_MET_Milk, _LYS_Milk, _ARG_Milk, _THR_Milk, _LEU_Milk, _ILE_Milk, _VAL_Milk, _HIS_Milk, _PHE_Milk, _TRP_Milk}
        Dim AA_Lact() As Single = {_MET_Lact, _LYS_Lact, _ARG_Lact, _THR_Lact, _LEU_Lact, _ILE_Lact, _VAL_Lact, _HIS_Lact, _PHE_Lact, _TRP_Lact}
        Dim AA_Tissue() As Single = {_MET_Tissue, _LYS_Tissue, _ARG_Tissue, _THR_Tissue, _LEU_Tissue, _ILE_Tissue, _VAL_Tissue, _HIS_Tissue, _PHE_Tissue, _TRP_Tissue}
        Dim AA_Preg() As Single = {_MET_Preg, _LYS_Preg, _ARG_Preg, _THR_Preg, _LEU_Preg, _ILE_Preg, _VAL_Preg, _HIS_Preg, _PHE_Preg, _TRP_Preg}

        Dim Lactating As Boolean
        Dim DairyCattle As Boolean

        Dim TempRecipe As clsRecipe = Nothing

        ' A passed recipe takes precedence over the stored one. If neither exists, TempRecipe
        ' stays Nothing and that is what the GIT step receives.
        If newRecipe IsNot Nothing Then
            TempRecipe = New clsRecipe(newRecipe, "")
        ElseIf Recipe IsNot Nothing Then
            TempRecipe = New clsRecipe(Recipe, "")
        End If

        Dim theTotalDMFed As Single
        ' The default of -1 means "use TotalDMFed". A passed zero is taken as a real intake.
        If newTotalDMFed >= 0 Then
            theTotalDMFed = newTotalDMFed
        Else
            theTotalDMFed = TotalDMFed
        End If

        If _BreedType = "Dairy" Then DairyCattle = True Else DairyCattle = False

        ClearHashtables()

        '* **********BEGIN RUMINANT EVALUATION*************
        '* ************************************************
        '* Step 1.  Set Breed Values Used for the Evaluation.
        '* ************************************************
        SetBreedValues()


        '* ************************************************
        '* Step 2.  Compute Milk production and Composition
        '* ************************************************
        _MG.Update(_Breed_1, DairyCattle, _FBW, _MilkProduction, _MilkFat, _MilkProtein, _MilkLactose, _Week_of_Peak_Lact, _RelativeMilkProd, _Breed_PeakMilk, _Breed_MilkFat, _Breed_MilkProtein, _WOL, _Age, _NELact_to_MELact, _NPLact_to_MPLact, AA_Milk, AA_Lact, _Beef_Milk_Adj_24mo, _Beef_Milk_Adj_36mo)
        _MG.Evaluate()
        ' Lactating comes from the milk model's output, so it is only valid after _MG.Evaluate.
        ' The GIT step needs it.
        If MG.MilkProduction > 0 Then Lactating = True Else Lactating = False

        '* ************************************************
        '* Step 3.  Compute Uterus Contents
        '* ************************************************
        _Uterus.Update(DairyCattle, _CBW, _FBW, _DaysPreg, _Bell_Preg_NE_to_ME, _Bell_Preg_NP_to_MP, _BeefNRC_Preg_NE_to_ME, _BeefNRC_Preg_NP_to_MP, AA_Tissue, AA_Preg)
        ' TargetWeightsAndGain evaluates the uterus itself, so _Uterus.Update must come first. It
        ' also sets _SBW, _FBW, _ADG, _SWG and _EBG, which the growth model reads below.
        TargetWeightsAndGain()

        '* *************************************************
        '* Step 4.  Compute Gastrointestinal Fill & Digestion
        '* *************************************************
        _GIT.Update(TempRecipe, theTotalDMFed, _UseVersion5PeptideModel, _Use_Pitt_CHO_B3_kd_Adj, _FBW, _PsgRateEquation, _Additive, _km_FC, _km_NFC, _Yld_FC, _Yld_NFC, _Protein_B3_kd, _N_Feed_Constant, _N_Micro_Constant, _FC_CP, _NFC_CP, _FtCHO_C16_0, _RumenFA_C16_0, _FtCHO_C16_1, _RumenFA_C16_1, _FtCHO_C18_0, _RumenFA_C18_0, _FtCHO_C_Other, _RumenFA_C_Other, _Kb161_A, _Kb161_B, _Kb181_Trans_A, _Kb181_Trans_B, _Kb181_Cis_A, _Kb181_Cis_B, _Kb182_A, _Kb182_B, _Kb183_A, _Kb183_B, _Rumen_kd_Glycerol, _Rumen_kd_Pigment, _MVA_kp_Switch, _NFC_Peptide_N_To_NFCBact_N, _Use_Bact_Ash_Adjust, _Use_Avg_Bact_AA_Comp, AA_Uptake_CW, AA_Uptake_NCW, AA_Uptake_Avg, AA_Digest_CW, AA_Digest_NCW, _Rumen_FFA_Digest_C12, _Rumen_FFA_Digest_C14, _Rumen_FFA_Digest_C16_0, _Rumen_FFA_Digest_C16_1, _Rumen_FFA_Digest_C18_0, _Rumen_FFA_Digest_C18_1_Trans, _Rumen_FFA_Digest_C18_1_Cis, _Rumen_FFA_Digest_C18_2, _Rumen_FFA_Digest_C18_3, _Rumen_FFA_Digest_C_Other, _ID_Glycerol, _ID_Pigment, _FC_TP, _NFC_TP, _FC_CW, _NFC_CW, _FC_NA, _NFC_NA, _FC_Sugar, _NFC_Sugar, _FC_StarchLike, _NFC_StarchLike, _FC_CHO, _NFC_CHO, _FC_Fat, _NFC_Fat, _FC_Ash, _NFC_Ash, _FC_ID_TP, _NFC_ID_TP, _FC_ID_BNA, _NFC_ID_BNA, _FC_ID_CW, _NFC_ID_CW, _FC_ID_CHO, _NFC_ID_CHO, _FC_ID_Fat, _NFC_ID_Fat, _FC_ID_Ash, _NFC_ID_Ash, _Feed_ID_Ash, _Use_Fat_Model, Lactating, _Fat_TDN_Constant, _DE_Constant, _ME_Lact_Dairy_Constant, _ME_Lact_NonDairy_Constant, _NE_Lact_Constant, DairyCattle)
        _GIT.Evaluate()
        ' GeneralCalcs reads _GIT.TotalDMFed and _GIT.Total_peNDF_Intake, so it must follow
        ' _GIT.Evaluate.
        GeneralCalcs()
        '* ****************************************************************
        '* Step 5.  Determine Mature Weights of Animal at 1st & 2nd Calvings
        '* ****************************************************************
        '* Above occurs in the UPDATE & EVALUATE sub of Growth Class.

        '* ***********************************************************
        '* Step 6.  Determine Mature Body Weight of Reference Male Breed
        '* ***********************************************************
        '* This is done in the Evaluate Sub of the Growth class.

        '* ***************************************************************
        '* Step 7.  Computes Empty Body Weight (EBW) from Shrunk Body Weight (SBW)
        '* ****************************************************************
        '* Done in the Evaluate Sub of the Growth class.

        '* *****************************************************************
        '* Step 8.  Compute Size of Reference Weasaned Calf (RWC) at s given SBW
        '* ****************************************************************
        '* Done in the Evaluate Sub of the Growth class.

        '* *****************************************************************
        '* Step 9.  Compute Fat-Free Empty Body Weight (FFEBW)
        '* ****************************************************************
        '* Done in the Evaluate Sub of the Growth class.

        '* ************************************************
        '* Step 10.  Reserves Update
        '* ************************************************
        _Growth.Update(DairyCattle, _MatureSBW, _FBW, _EquivEBW, _EquivSBW, _EBG, _SWG, _ADG, _DaysSinceCalving, _DaysPreg, _GIT.NEg_Conc, _GIT.ME_Conc, AA_Tissue)
        ' Growth reads _GIT.NEg_Conc and _GIT.ME_Conc, so it must follow _GIT.Evaluate.
        _Growth.Evaluate()

        ' Reserves reads _Growth.NP_to_MP, so it must follow _Growth.Evaluate.
        _Reserves.Update(_BCS9, _EBW, _Target_BCS9, _DaysToReachTargetBCS, _Growth.NP_to_MP, AA_Tissue)
        _Reserves.Evaluate()

        '* ************************************************
        '* Step 11.  Compute Lactation Energy and Protein Requirements
        '* ************************************************
        L1_EnergyCalcs(Nothing, -1)
        L1_ProteinCalcs(Nothing, -1)

        '* ***********************************************************
        '* Step 13.  Compute Amount Of Maintenance Energy & Protein Required
        '* ***********************************************************
        ProteinMaintenance()

        '* ***************************************************
        '* Step 14.  Compute Net Protein Allowable Balances
        '* ***************************************************
        ProteinBalance()

        '* ***************************************************
        '* Step 15.  Compute Energy Requirements 
        '* ***************************************************
        EnergyMaintenance()
        EnergyBalance()

        ReservesBalance()

        '* ***************************************************
        '* Step 16.  Compute Amount of Each Mineral Required 
        '* ***************************************************
        MineralReqsAndBalances()

        '* ***************************************************
        '* Step 17.  Predict Dry Matter Intake
        '* ***************************************************
        PredictedDryMatterIntake()

        NutrientFlowsAndBalances()

        AminoAcidReqAndBalances()

        Predicted_CO2_and_CH4()
    End Sub

    ''' <summary>
    ''' Set breed values
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetBreedValues()
        ' InStr matches substrings, and the branches are tried in order. Any name containing "Str"
        ' is straightbred before "Two" or "2" is checked. If nothing matches, the breed values
        ' keep whatever they held before.
        If InStr(_BreedingSystem, "Str") > 0 Then
            _Breed_NEm = _Breed_1_Table_NEm
            _Breed_BirthWt = _Breed_1_Table_BirthWt
            _Breed_PeakMilk = _Breed_1_Table_PeakMilk
            _Breed_MilkFat = _Breed_1_Table_MilkFat
            _Breed_MilkProtein = _Breed_1_Table_MilkProtein
            _Breed_Target1stBreeding = _Breed_1_Table_Target_1st_Breeding
            _Breed_HideThickness = _Breed_1_Table_HideThickness
        ElseIf (InStr(_BreedingSystem, "Two") > 0) Or (InStr(_BreedingSystem, "2") > 0) Then
            _Breed_NEm = (_Breed_1_Table_NEm + _Breed_2_Table_NEm) / 2
            _Breed_BirthWt = (_Breed_1_Table_BirthWt + _Breed_2_Table_BirthWt) / 2
            _Breed_PeakMilk = (_Breed_1_Table_PeakMilk + _Breed_2_Table_PeakMilk) / 2
            _Breed_MilkFat = (_Breed_1_Table_MilkFat + _Breed_2_Table_MilkFat) / 2
            _Breed_MilkProtein = (_Breed_1_Table_MilkProtein + _Breed_2_Table_MilkProtein) / 2
            _Breed_Target1stBreeding = (_Breed_1_Table_Target_1st_Breeding + _Breed_2_Table_Target_1st_Breeding) / 2
            _Breed_HideThickness = (_Breed_1_Table_HideThickness + _Breed_2_Table_HideThickness) / 2
        ElseIf (InStr(_BreedingSystem, "Three") > 0) Or (InStr(_BreedingSystem, "3") > 0) Then
            ' Breed 1 is weighted one half, and breeds 2 and 3 one quarter each. NEm values of
            ' 0.08, 0.07 and 0.06 give 0.04 + 0.0325 = 0.0725.
            _Breed_NEm = _Breed_1_Table_NEm / 2 + (_Breed_2_Table_NEm + _Breed_3_Table_NEm) / 4
            _Breed_BirthWt = _Breed_1_Table_BirthWt / 2 + (_Breed_2_Table_BirthWt + _Breed_3_Table_BirthWt) / 4
            _Breed_PeakMilk = _Breed_1_Table_PeakMilk / 2 + (_Breed_2_Table_PeakMilk + _Breed_3_Table_PeakMilk) / 4
            _Breed_MilkFat = _Breed_1_Table_MilkFat / 2 + (_Breed_2_Table_MilkFat + _Breed_3_Table_MilkFat) / 4
            _Breed_MilkProtein = _Breed_1_Table_MilkProtein / 2 + (_Breed_2_Table_MilkProtein + _Breed_3_Table_MilkProtein) / 4
            _Breed_Target1stBreeding = _Breed_1_Table_Target_1st_Breeding / 2 + (_Breed_2_Table_Target_1st_Breeding + _Breed_3_Table_Target_1st_Breeding) / 4
            _Breed_HideThickness = _Breed_1_Table_HideThickness / 2 + (_Breed_2_Table_HideThickness + _Breed_3_Table_HideThickness) / 4
        End If
    End Sub

    ''' <summary>
    ''' Compute target weights
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub TargetWeightsAndGain()
        _Uterus.Evaluate()
        ' Called again because this sub is public, so _Breed_Target1stBreeding is current even
        ' when it runs on its own.
        SetBreedValues()

        Dim TempTargetWeights As clsCattle.TargetWeights

        ' The loop below indexes these arrays with TargetWeights values from Breeding to
        ' FifthPlusCalving. Those values must stay within 0 to 5.
        Dim Target_BS9_b(0 To 5) As Single
        Dim Target_BS9_d(0 To 5) As Single

        Dim DairyCattle As Boolean


        '***Beef cow Target body Weights (0) Breed with the dam, (1) at 1st LactNum, (2) 2nd LactNum (3) 3rd LactNum, 
        '****(4) 4th lactnum & (5) for all cows 5+ years old. 
        Target_BS9_b(0) = _Breed_Target1stBreeding
        Target_BS9_b(1) = Target_1st_Lact_Beef
        Target_BS9_b(2) = Target_2nd_Lact_Beef
        Target_BS9_b(3) = Target_3rd_Lact_Beef
        ' Slots 4 and 5 both use the greater-than-third-lactation target.
        Target_BS9_b(4) = Target_gt3rd_Lact_Beef
        Target_BS9_b(5) = Target_gt3rd_Lact_Beef

        '***Dairy cow Target body Weights (0) Breed with the dam, (1) at 1st LactNum, (2) 2nd LactNum (3) 3rd LactNum, 
        '***(4) 4th lactnum & (5) for all cows 5+ years old
        Target_BS9_d(0) = _Breed_Target1stBreeding
        Target_BS9_d(1) = Target_1st_Lact_Dairy
        Target_BS9_d(2) = Target_2nd_Lact_Dairy
        Target_BS9_d(3) = Target_3rd_Lact_Dairy
        Target_BS9_d(4) = Target_gt3rd_Lact_Dairy
        Target_BS9_d(5) = Target_gt3rd_Lact_Dairy


        '***Animal Age in Days***
        '*AOFC is Age when cow is defined as producing a calf. The first calf is usually at AOFC.
        '***********************
        _Age_Days = CInt(_Age * 30.4)
        '***if inputing an arbetrary calving interval to ensure a 1 year generation interval, modify the following line to CalvingInterval = 365
        _CI_Days = CInt(_CalvingInterval * 30.4)  '***Calving Interval in days
        _AOFC_Days = CInt(_AOFC * 30.4)   '***Age when cow produces a calf in days is age of first calving in days

        '****Target Heifer Calving age minus 280 days (9.2 months)
        _DaysAt1stBreeding = CSng(Math.Max((_AOFC * 30.4) - 280, 0))


        '****************************************************
        '**** Compute Week of Lactation Using Days Since Calving
        _WOL = _DaysSinceCalving / 7

        '****************************************************
        '****Compute Current Lactation Number****
        '*** Assumes AOFC stays constant, and CalvInt may be used to control the generation interval
        '*** Rounded Down. 
        If _Age < _AOFC Then
            _LactNum = 0
        ElseIf (_CalvingInterval > 0) Then
            ' A new lactation starts at first calving and after every calving interval, rounded
            ' down. Age 50, AOFC 24 and an interval of 13 give 1 + floor(26 / 13) = 3. A zero
            ' interval gives 0, which avoids a division by zero.
            _LactNum = CInt(1 + Math.Floor((_Age - _AOFC) / _CalvingInterval))
        Else
            _LactNum = 0
        End If

        If _BreedType = "Dairy" Then DairyCattle = True Else DairyCattle = False

        '****************************************************
        Select Case _AnimalType
            Case "Lactating Dairy Cow", "Lactating Beef Cow", "Dry Cow", "Dual Purpose"
                If _Scale_Weight = True Then
                    'If scale weight is calves off, then the scale reading doesn't include the uterus or calf
                    _SBW = _MeanSBW - _Uterus.CW
                    _FBW = _MeanFBW - _Uterus.CW
                Else
                    _SBW = _MeanSBW
                    _FBW = _MeanFBW
                End If

                _MSBW = _MatureSBW
                _MFBW = _MatureFBW
                _FinalSBW = _MatureSBW
                _FinalFBW = _MatureFBW
            Case "Growing/Finishing"
                '1st Stage: Input Final SBW & FBW instead of a Gain:

                _Scale_Weight = False
                If _HowToComputeGain = "Use Inputted ADG" Then
                    _SBW = _MeanSBW
                    _FBW = _MeanFBW
                Else
                    _SBW = (_PeriodInSBW + _PeriodOutSBW) / 2
                    _FBW = (_PeriodInFBW + _PeriodOutFBW) / 2
                End If

                _MSBW = _FinalSBW 'ugly? shrunk?
                _MFBW = _FinalFBW 'ugly? shrunk?

                '***In growing animals
                '***the Final body weights describe a change in the animal status and as such they are used
                '***as the Mature Weights

                _MatureSBW = _FinalSBW 'ugly? shrunk?
                _MatureFBW = _FinalFBW 'ugly? shrunk?
            Case "Replacement Heifer"
                '2nd Stage: Input MaxSBW & MaxFBW
                Select Case _HowToComputeGain
                    Case Is = "Use Target SWG"
                        If _Scale_Weight = True Then
                            'If scale weight is calves off, then the scale reading doesn't include the uterus or calf
                            _SBW = MeanSBW - _Uterus.CW
                            _FBW = MeanFBW - _Uterus.CW
                        Else
                            _SBW = MeanSBW
                            _FBW = MeanFBW
                        End If
                        '****Use Scale Weights (SBW) as Final Empty Body Gains  
                        _FinalSBW = _MatureSBW
                        _FinalFBW = _MatureFBW
                    Case Is = "Use Inputted ADG"

                        If _Scale_Weight = True Then
                            'If scale weight is calves off, then the scale reading doesn't include the uterus or calf
                            _SBW = MeanSBW - _Uterus.CW
                            _FBW = MeanFBW - _Uterus.CW
                        Else
                            _SBW = MeanSBW
                            _FBW = MeanFBW
                        End If

                        '****Use Scale Weights (SBW) as Final Empty Body Gains  
                        _FinalSBW = _MatureSBW
                        _FinalFBW = _MatureFBW
                    Case Else
                        '****Use 2 Scales Weighings at M-SBW & D-SBW to Estimate 
                        '****Mature Body Weight.

                        '*** Note: MaxSBW is the animal's maximum size at the 
                        '*** time of the 2nd (or 3rd) scale weighing. If the animal 
                        '*** is nursing a calf during this time then its weight loss 
                        '*** per day will bias the estimate of Mature body weight -
                        '*** Therefore, make sure the scale weights are taken when
                        '*** the animal is off of the calf and NOT pregnant. ****
                        '************************
                        If _Scale_Weight = True Then
                            '*** When calves are off cows are away from their calves - cows are lighter. ***
                            '*** Scale_Weight adjust the weight loss for calf,uterus & uterus content weights***
                            '*** The uterus content and weight & calf weight are substracted from SBW or FBW ***
                            '*** creating the equivalent empty body weights (SBW & FBW) at the target time. ***
                            _SBW = (_PeriodInSBW - _Uterus.Compute_CW(DairyCattle, _DaysPreg, _CBW) + (_PeriodOutSBW - _Uterus.Compute_CW(DairyCattle, _DaysPreg + _DaysInPeriod, _CBW))) / 2 'UGLY
                            _FBW = (_PeriodInFBW - _Uterus.Compute_CW(DairyCattle, _DaysPreg, _CBW) + (_PeriodOutFBW - _Uterus.Compute_CW(DairyCattle, _DaysPreg + _DaysInPeriod, _CBW))) / 2 'UGLY
                        Else
                            _SBW = (_PeriodInSBW + _PeriodOutSBW) / 2
                            _FBW = (_PeriodInFBW + _PeriodOutFBW) / 2

                        End If

                        _FinalSBW = _MatureSBW
                        _FinalFBW = _MatureFBW

                End Select


                _MSBW = _FinalSBW 'ugly?
                _MFBW = _FinalFBW 'ugly?
        End Select

        ' At 600 kg, 600 ^ 0.75 is about 121.2.
        _MetabolicBW = CType(_SBW, Single) ^ 0.75

        '****Compute Empty Body Weight from Shrunk Body Weight *****
        Select Case _AnimalType
            Case "Growing/Finishing"
                ' Growing animals and heifers use 0.891 and all others 0.851. 500 kg SBW gives
                ' 445.5 or 425.5 kg EBW.
                _EBW = 0.891 * _SBW 'ugly
            Case "Replacement Heifer"
                _EBW = 0.891 * _SBW
            Case Else
                _EBW = 0.851 * _SBW 'ugly
        End Select

        '****Compute Size of Reference Weasaned Calf (RWC) at the animal's SBW 
        If _AnimalType = "Growing/Finishing" Then
            ' Final body fat is a percent. At 28 % this gives 399.89 - 284.45 + 362.29 = 477.7,
            ' close to the 478 used for other animal types.
            _SRW = 399.89 - 1015.9 * (_FinalBodyFat / 100) + 4621.1 * (_FinalBodyFat / 100) ^ 2
        Else
            _SRW = 478
        End If

        '****Compute Mature Body Weight of Reference Weaned Calf at current SBW ***
        If _MSBW > 0 Then
            _EquivSBW = _SBW * (_SRW / _MSBW) 'ugly
        Else
            _EquivSBW = _SBW
        End If
        _EquivEBW = 0.891 * _EquivSBW

        '****Compute Target Shrunk Body Weights & Gains*****

        For TempTargetWeights = clsCattle.TargetWeights.Breeding To clsCattle.TargetWeights.FifthPlusCalving
            '****Compute target Shrunk body weights

            Select Case _BreedType 'UGLY?
                Case "Dairy"
                    ' Each target is a fraction of mature weight. A fraction of 0.55 on 650 kg
                    ' gives 357.5 kg.
                    _TargetSBW(TempTargetWeights) = _MSBW * Target_BS9_d(TempTargetWeights)
                    _TargetFBW(TempTargetWeights) = _MFBW * Target_BS9_d(TempTargetWeights)
                Case Else
                    _TargetSBW(TempTargetWeights) = _MSBW * Target_BS9_b(TempTargetWeights)
                    _TargetFBW(TempTargetWeights) = _MFBW * Target_BS9_b(TempTargetWeights)
            End Select
        Next

        '**Compute Target Shrunk Weight Gain
        _TargetSWG(TargetWeights.Breeding) = _TargetSBW(TargetWeights.Breeding) - _CBW
        _TargetSWG(TargetWeights.FirstCalving) = _TargetSBW(TargetWeights.FirstCalving) - _TargetSBW(TargetWeights.Breeding)
        _TargetSWG(TargetWeights.SecondCalving) = _TargetSBW(TargetWeights.SecondCalving) - _TargetSBW(TargetWeights.FirstCalving)
        _TargetSWG(TargetWeights.ThirdCalving) = _TargetSBW(TargetWeights.ThirdCalving) - _TargetSBW(TargetWeights.SecondCalving)
        _TargetSWG(TargetWeights.FourthCalving) = _TargetSBW(TargetWeights.FourthCalving) - _TargetSBW(TargetWeights.ThirdCalving)
        _TargetSWG(TargetWeights.FifthPlusCalving) = _TargetSBW(TargetWeights.FifthPlusCalving) - _TargetSBW(TargetWeights.FourthCalving)

        '****Compute Target ADGs*****
        If (_AOFC_Days - 280) > 0 Then
            _TargetADG(TargetWeights.Breeding) = _TargetSWG(TargetWeights.Breeding) / (_AOFC_Days - 280)
            _TargetADG(TargetWeights.FirstCalving) = _TargetSWG(TargetWeights.FirstCalving) / (280)
            _TargetADG(TargetWeights.SecondCalving) = _TargetSWG(TargetWeights.SecondCalving) / _CI_Days
            _TargetADG(TargetWeights.ThirdCalving) = _TargetSWG(TargetWeights.ThirdCalving) / _CI_Days
            _TargetADG(TargetWeights.FourthCalving) = _TargetSWG(TargetWeights.FourthCalving) / _CI_Days
            _TargetADG(TargetWeights.FifthPlusCalving) = _TargetSWG(TargetWeights.FifthPlusCalving) / _CI_Days
        Else
            _TargetADG(TargetWeights.Breeding) = 0 'UGLY
            _TargetADG(TargetWeights.FirstCalving) = 0
            _TargetADG(TargetWeights.SecondCalving) = 0
            _TargetADG(TargetWeights.ThirdCalving) = 0
            _TargetADG(TargetWeights.FourthCalving) = 0
            _TargetADG(TargetWeights.FifthPlusCalving) = 0
        End If

        '*** Target Body Weights/Gains for Growth:
        If _LactNum = 0 And _DaysPreg = 0 Then
            _Target_SBW = _TargetSBW(TargetWeights.Breeding)
        Else
            Select Case _LactNum
                Case 0
                    _Target_SBW = _TargetSBW(TargetWeights.FirstCalving)
                Case 1
                    _Target_SBW = _TargetSBW(TargetWeights.SecondCalving)
                Case 2
                    _Target_SBW = _TargetSBW(TargetWeights.ThirdCalving)
                Case 3
                    _Target_SBW = _TargetSBW(TargetWeights.FourthCalving)
                Case Else
                    _Target_SBW = _TargetSBW(TargetWeights.FifthPlusCalving)
            End Select
        End If

        ' The target is never below the current weight, so the computed gain cannot go negative.
        If _Target_SBW < _SBW Then
            _Target_SBW = _SBW
        End If

        If _LactNum = 0 And _DaysPreg = 0 Then

            If _DaysAt1stBreeding - _Age_Days > 0 Then
                _Target_SWG = (_Target_SBW - _SBW) / (_DaysAt1stBreeding - _Age_Days)
            Else
                _Target_SWG = 0
            End If

        ElseIf _LactNum = 0 Then 'First Calf Cow

            If _AOFC_Days - _Age_Days > 0 Then
                _Target_SWG = (_Target_SBW - _SBW) / (_AOFC_Days - _Age_Days)
            Else
                _Target_SWG = 0
            End If

        Else
            ' These are the days left to the next calving. Age 50 months (1520 days), AOFC 730,
            ' interval 395 and lactation 3 give 730 + 1185 - 1520 = 395.
            If (_LactNum * _CI_Days + _AOFC_Days - _Age_Days > 0) Then
                _Target_SWG = (_Target_SBW - _SBW) / (_LactNum * _CI_Days + _AOFC_Days - _Age_Days)
            Else
                _Target_SWG = 0
            End If
        End If

        ' A zero gain is kept when the target date is already past.
        If _Target_SWG < 0 Then
            _Target_SWG = 0
        End If

        If _LactNum = 0 And _DaysPreg = 0 Then 'non-pregnant heifer
            _Target_Days = CInt(_DaysAt1stBreeding - _Age_Days)
        ElseIf _LactNum = 0 Then 'pregnant heifer
            _Target_Days = _AOFC_Days - _Age_Days
        Else
            _Target_Days = _LactNum * _CI_Days + _AOFC_Days - _Age_Days
        End If

        ' Target_Days is at least 1 and is 1 whenever no gain is wanted. This keeps the period
        ' length passed on as DaysInPeriod non-zero.
        If _Target_Days < 1 Then
            _Target_Days = 1
        End If
        If _Target_SWG = 0 Then
            _Target_Days = 1
        End If

        Select Case _AnimalType 'UGLY?
            Case "Lactating Dairy Cow", "Lactating Beef Cow", "Dry Cow", "Dual Purpose"
                'ugly - the next statement is a setting for the growth equation
                If _HowToComputeGain = "Use Target SWG" Then
                    DaysInPeriod = _Target_Days
                    PeriodInSBW = _SBW
                    PeriodOutSBW = _Target_SBW
                    ADG = _Target_SWG
                Else
                    PeriodInSBW = _SBW
                    PeriodOutSBW = _SBW + _ADG
                    DaysInPeriod = 1
                End If
            Case Is = "Growing/Finishing"
                'ugly - the next statement is a setting for the growth equation
                If _HowToComputeGain = "Use Inputted ADG" Then
                    PeriodInSBW = _SBW
                    PeriodOutSBW = _SBW + _ADG
                    DaysInPeriod = 1
                Else
                    ' ADG comes from the two weighings. A zero-length period gives zero gain
                    ' rather than a division by zero.
                    If DaysInPeriod > 0 Then
                        ADG = (PeriodOutSBW - PeriodInSBW) / DaysInPeriod
                    Else
                        ADG = 0
                    End If
                    MeanSBW = _SBW
                End If
            Case Is = "Replacement Heifer"
                'ugly - the next statement is a setting for the growth equation
                If _HowToComputeGain = "Use Target SWG" Then
                    DaysInPeriod = _Target_Days
                    PeriodInSBW = _SBW
                    PeriodOutSBW = _Target_SBW
                    ADG = _Target_SWG
                ElseIf _HowToComputeGain = "Use Inputted ADG" Then
                    PeriodInSBW = _SBW
                    PeriodOutSBW = _SBW + _ADG
                    DaysInPeriod = 1
                Else
                    If DaysInPeriod > 0 Then
                        ADG = (PeriodOutSBW - PeriodInSBW) / DaysInPeriod
                    Else
                        ADG = 0
                    End If
                    MeanSBW = _SBW
                End If
        End Select

        _SWG = _ADG
        ' A shrunk gain of 1.0 kg/d gives 0.956 kg/d empty-body gain.
        _EBG = 0.956 * _SWG

    End Sub

    ''' <summary>
    ''' Compute temperature indexes, corrected milk and peNDF values
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub GeneralCalcs()

        ' Below 20 the index is fixed at 10. In the formula, 0.2778 converts wind from km/h to
        ' m/s.
        If _Temp < 20 Then
            _CETI = 10
        Else
            _CETI = 27.88 - 0.456 * _Temp + 0.010754 * _Temp ^ 2 - 0.4905 * _RH + 0.00088 * _RH ^ 2 + 1.1507 * (0.2778 * _Wind) - 0.126447 * (0.2778 * _Wind) ^ 2 + 0.019876 * _Temp * _RH - 0.046313 * _Temp * (0.2778 * _Wind) + 0.4167 * _HrsInSun
        End If

        ' The same index is computed from the previous weather values.
        If _Prev_Temp < 20 Then
            _PETI = 10
        Else
            _PETI = 27.88 - 0.456 * _Prev_Temp + 0.010754 * _Prev_Temp ^ 2 - 0.4905 * _Prev_RH + 0.00088 * _Prev_RH ^ 2 + 1.1507 * (0.2778 * _Prev_Wind) - 0.126447 * (0.2778 * _Prev_Wind) ^ 2 + 0.019876 * _Prev_Temp * _Prev_RH - 0.046313 * _Prev_Temp * (0.2778 * _Prev_Wind) + 0.4167 * _Prev_HrsInSun
        End If


        ' This is 4 % fat-corrected milk. 30 kg at 3.5 % fat gives 12 + 15.75 = 27.75 kg.
        _Fat_Corrected_Milk = CType(0.4 * MG.MilkProduction + 15 * MG.MilkProduction * (MG.MilkFat / 100), Single)

        ' 30 kg at 3.2 % true protein and 3.5 % fat gives 30 * (0.327 + 0.2304 + 0.4533) = 30.3
        ' kg.
        _Energy_Corrected_Milk = CType(MG.MilkProduction * (0.327 + 7.2 * (MG.MilkTrueProtein / 100) + 12.95 * (MG.MilkFat / 100)), Single)

        ' The dairy ratio is reset from _NE_Lact_Constant on every call, so a direct assignment
        ' does not persist past the next evaluation.
        _NELact_to_MELact_Dairy = _NE_Lact_Constant
        If _BreedType = "Dairy" Then
            _NELact_to_MELact = _NELact_to_MELact_Dairy
            _NPLact_to_MPLact = _NPLact_to_MPLact_Dairy
        Else
            _NELact_to_MELact = _NELact_to_MELact_Beef
            _NPLact_to_MPLact = _NPLact_to_MPLact_Beef
        End If

        ' The peNDF requirement is 10 % of dry matter fed for growing cattle and 23 % for all
        ' others. Capacity is 25 % in every case.
        If _AnimalType = "Growing/Finishing" Then
            _peNDF_Req = CType(0.1 * _GIT.TotalDMFed, Single)
        Else
            _peNDF_Req = CType(0.23 * _GIT.TotalDMFed, Single)
        End If
        _peNDF_Capacity = CType(0.25 * _GIT.TotalDMFed, Single)
        _peNDF_Balance = _GIT.Total_peNDF_Intake - _peNDF_Req
        ' With zero dry matter fed, the requirement is zero. The floating-point division then
        ' yields Infinity or NaN rather than raising an error.
        _per_peNDF_Req = CType(_GIT.Total_peNDF_Intake / _peNDF_Req * 100, Single)

    End Sub

#End Region

End Class
