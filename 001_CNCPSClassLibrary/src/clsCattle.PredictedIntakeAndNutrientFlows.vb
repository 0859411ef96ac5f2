Imports System.Math
Imports System

Partial Public Class clsCattle

#Region "Predicted Intake"


    Public Sub PredictedDryMatterIntake()

        Dim PBW, EquivSBW_for_PredDMI As Single 'Pregnant Body Weight

        'Predicts Dry Matter Intake
        'Reference: NRC2001 Pg. 104

        Dim DP As Integer = _DaysPreg 'NRC2001, Pg: 104
        ' Capping at 280 keeps the late-gestation exponential terms at or below Exp(0) = 1. At DP
        ' = 280 the dry cow base is (1.97 - 0.75)/100 = 1.22% of body weight.
        If DP > 280 Then DP = 280

        'For Dry Cows and Replacement Heifers - if you are using scale weights on the farm in late gestation, 
        'you need to account for the Uterine Contents
        If (_AnimalType = "Dry Cow") Or (_AnimalType = "Replacement Heifer") Then
            ' With scale weights, _Uterus.CW is added so the intake equations see pregnant weight.
            ' Without them, PBW is SBW unchanged.
            If _Scale_Weight Then
                PBW = SBW + _Uterus.CW
                EquivSBW_for_PredDMI = FBW + _Uterus.CW
            Else
                PBW = SBW
                EquivSBW_for_PredDMI = FBW
            End If
        Else
            PBW = SBW
            EquivSBW_for_PredDMI = FBW
        End If

        '***Effect of Temp
        If Temp <= 20.0# Then
            If Temp < -20.0# Then
                _PredDMI_LT_20_Factor = 1.160000000000000F
            ElseIf Temp < 13.0# Then
                If _StormExposure = True Then
                    _PredDMI_LT_20_Factor = 1.0F
                Else
                    ' This is used only for -20 <= Temp < 13 without storm exposure. At Temp = 0
                    ' the factor is 1.0433. At 12.9 it is about 1.003, so it nearly meets the flat
                    ' 1.0 above 13.
                    _PredDMI_LT_20_Factor = 1.0433 - (0.0044 * Temp) + (0.0001 * Pow(Temp, 2.0#))
                End If
            Else
                _PredDMI_LT_20_Factor = 1.0F
            End If
            _PredDMI_GT_20_w_NightCooling_Factor = 1.0F
            _PredDMI_GT_20_wo_NightCooling_Factor = 1.0F
        Else 'Daily temp > 20
            _PredDMI_LT_20_Factor = 1.0F
            'Check to see if night cooling would be most beneficial
            If MinNightTemp > 20.0# Then 'Night cooling is NOT an option
                ' This is the intake fraction under heat stress. For example, CETI = 30 gives
                ' (119.62 - 29.12)/100 = 0.905.
                _PredDMI_GT_20_wo_NightCooling_Factor = ((119.62 + (-0.9708 * CETI)) / 100.0)
                _PredDMI_GT_20_w_NightCooling_Factor = 1.0F
            Else 'Night Cooling is an option
                _PredDMI_GT_20_wo_NightCooling_Factor = 1.0F
                ' Cooling recovers 75% of the heat-stress loss. For CETI = 30, 0.905 + (1 - 0.905)
                ' * 0.75 = 0.976.
                _PredDMI_GT_20_w_NightCooling_Factor = (1.0 - ((119.62 + (-0.9708 * CETI)) / 100.0)) * 0.75 + ((119.62 + (-0.9708 * CETI)) / 100.0) 'Note that Cooling facilities are only 75% efficient
            End If
        End If

        '*** Effect of Mud Depth
        _PredDMI_MudDepth_Factor = 1.0 - 0.01 * _MudDepth

        '*** Effect of Age
        If Age < 12 Then
            _PredDMI_Age_Factor = 0.1128F
        Else
            _PredDMI_Age_Factor = 0.0869F
        End If

        '*** Effect of NEm Level - Dry Cows lower maintenance requirement per Mertens.
        If _GIT.NEm_Conc <= 1.0 Then
            _PredDMI_NE_Factor = 1.0F
        Else
            _PredDMI_NE_Factor = _GIT.NEm_Conc
        End If

        ' This lag rises with week of lactation. WOL = 0 gives 1 - Exp(-0.758) = 0.53, and WOL =
        ' 10 gives about 0.98.
        _PredDMI_Lact_Dairy_Lag_Factor = CSng(1.0# - Exp(-0.32119999999999993 * (WOL + 2.36D)))

        Select Case _BreedType
            Case "Dairy"
                _PredDMI_Breed_Factor = 1.08F
            Case "Beef"
                _PredDMI_Breed_Factor = 1.0F
            Case Else
                _PredDMI_Breed_Factor = 1.04F
        End Select

        ' This is a quadratic in EquivSBW. At 400 it gives 0.7714 + 0.784 - 0.5936 = 0.962.
        _PredDMI_BodyFat_Factor = 0.7714 + 0.00196 * EquivSBW - 0.00000371 * EquivSBW ^ 2

        ' An _Additive value outside these three cases leaves _PredDMI_Implant_Factor at whatever
        ' it held before.
        Select Case _Additive
            Case "None"
                _PredDMI_Implant_Factor = 0.94F
            Case "Ionophore"
                _PredDMI_Implant_Factor = 0.96F
            Case "Ionophore + Implant"
                _PredDMI_Implant_Factor = 1.0F
        End Select
        _PredDMI_Feedlot_Factor = (_PredDMI_Breed_Factor * _PredDMI_BodyFat_Factor * _PredDMI_Implant_Factor)

        '***Beef Heifers (non-lactating) less than 210 days of gestation - accounts for pregnancy
        _PredDMI_BeefHeifers_LT_210_Base = CSng(((PBW ^ 0.75D) * ((0.2435D * _GIT.NEm_Conc) - (0.0466D * (_GIT.NEm_Conc ^ 2)) - _PredDMI_Age_Factor)) / _PredDMI_NE_Factor)
        ' Only Growing/Finishing animals get the breed, body fat and implant adjustment.
        If _AnimalType = "Growing/Finishing" Then
            _PredDMI_BeefHeifers_LT_210_Corrected = _PredDMI_BeefHeifers_LT_210_Base * _PredDMI_LT_20_Factor * _PredDMI_GT_20_wo_NightCooling_Factor * _PredDMI_GT_20_w_NightCooling_Factor * _PredDMI_MudDepth_Factor _
                                                     * _PredDMI_Feedlot_Factor
        Else
            _PredDMI_BeefHeifers_LT_210_Corrected = _PredDMI_BeefHeifers_LT_210_Base * _PredDMI_LT_20_Factor * _PredDMI_GT_20_wo_NightCooling_Factor * _PredDMI_GT_20_w_NightCooling_Factor * _PredDMI_MudDepth_Factor
        End If

        '***Beef Heifers (non-lactating) Greater than 210 days of gestation - accounts for PregEffect after 210 days.
        If DP < 210 Then
            _PredDMI_BeefHeifers_GT_210_Base = _PredDMI_BeefHeifers_LT_210_Base
        ElseIf DP < 259 Then
            ' Because (210 - DP) is negative here, intake falls 0.25% per day past 210. For
            ' example, DP = 240 gives a factor of 1 - 30 * 0.0025 = 0.925.
            _PredDMI_BeefHeifers_GT_210_Base = _PredDMI_BeefHeifers_LT_210_Base * (1.0 + (210 - DP) * 0.0025)
        Else
            ' Applies from day 259 up to the 280 cap. At DP = 280 the base is (1.71 - 0.69)/100 =
            ' 1.02% of EquivSBW_for_PredDMI and no longer depends on NEm.
            _PredDMI_BeefHeifers_GT_210_Base = CSng((((1.71D - (0.69D * Exp(0.35D * (DP - 280)))) / 100.0D) * EquivSBW_for_PredDMI))
        End If
        _PredDMI_BeefHeifers_GT_210_Corrected = _PredDMI_BeefHeifers_GT_210_Base * _PredDMI_LT_20_Factor * _PredDMI_GT_20_wo_NightCooling_Factor * _PredDMI_GT_20_w_NightCooling_Factor * _PredDMI_MudDepth_Factor

        '***1st third of gestation for Lactating Beef Cows
        'NOTE: Both NRC equations use Pregnant BW. NRC 2000 pg.105.
        _PredDMI_BeefCows_1stThird_Base = CSng((PBW ^ 0.75D) * ((0.04997D * (_GIT.NEm_Conc ^ 2)) + 0.0384D) / _PredDMI_NE_Factor)
        _PredDMI_BeefCows_1stThird_Corrected = CSng(_PredDMI_BeefCows_1stThird_Base * _PredDMI_LT_20_Factor * _PredDMI_GT_20_wo_NightCooling_Factor * _PredDMI_GT_20_w_NightCooling_Factor * _PredDMI_MudDepth_Factor + (0.2D * _MilkProduction))

        '***2nd and 3rd third of gestation for Lactating Beef Cows
        _PredDMI_BeefCows_2ndThird_Base = CSng((PBW ^ 0.75D) * ((0.04997D * (_GIT.NEm_Conc ^ 2)) + 0.04631D) / _PredDMI_NE_Factor)
        _PredDMI_BeefCows_2ndThird_Corrected = CSng(_PredDMI_BeefCows_2ndThird_Base * _PredDMI_LT_20_Factor * _PredDMI_GT_20_wo_NightCooling_Factor * _PredDMI_GT_20_w_NightCooling_Factor * _PredDMI_MudDepth_Factor + (0.2D * _MilkProduction))

        '***Dairy Heifers (non-lactating) less than 210 days of gestation - accounts for pregnancy
        _PredDMI_DairyHeifers_LT_210_Base = CSng(((PBW ^ 0.75D) * ((0.2435D * _GIT.NEm_Conc) - (0.0466D * (_GIT.NEm_Conc ^ 2)) - _PredDMI_Age_Factor)) / _PredDMI_NE_Factor)
        _PredDMI_DairyHeifers_LT_210_Corrected = _PredDMI_DairyHeifers_LT_210_Base * _PredDMI_LT_20_Factor * _PredDMI_GT_20_wo_NightCooling_Factor * _PredDMI_GT_20_w_NightCooling_Factor * _PredDMI_MudDepth_Factor

        '***Beef/Dairy Heifers (non-lactating) Greater than 210 days of gestation - accounts for PregEffect after 210 days.
        If DP < 210 Then
            _PredDMI_DairyHeifers_GT_210_Base = _PredDMI_DairyHeifers_LT_210_Base
        ElseIf DP < 259 Then
            _PredDMI_DairyHeifers_GT_210_Base = _PredDMI_DairyHeifers_LT_210_Base * (1.0 + (210 - DP) * 0.0025)
        Else
            _PredDMI_DairyHeifers_GT_210_Base = CSng((((1.71D - (0.69D * Exp(0.35D * (DP - 280)))) / 100.0D) * EquivSBW_for_PredDMI))
        End If
        _PredDMI_DairyHeifers_GT_210_Corrected = _PredDMI_DairyHeifers_GT_210_Base * _PredDMI_LT_20_Factor * _PredDMI_GT_20_wo_NightCooling_Factor * _PredDMI_GT_20_w_NightCooling_Factor * _PredDMI_MudDepth_Factor

        '***Dairy Lactating - Note that Lact Factor doesn't vary.  Pg 108, NRC 2001.
        _PredDMI_LactDairy_Base = CSng((0.0185D * EquivSBW_for_PredDMI) + (0.305 * _Fat_Corrected_Milk))
        _PredDMI_LactDairy_NRC_Base = CSng(((FBW ^ 0.75D) * (0.0968D) + (0.372D * _Fat_Corrected_Milk) - 0.293D))
        _PredDMI_LactDairy_Corrected = _PredDMI_LactDairy_Base * _PredDMI_Lact_Dairy_Lag_Factor * _PredDMI_LT_20_Factor * _PredDMI_GT_20_wo_NightCooling_Factor * _PredDMI_GT_20_w_NightCooling_Factor * _PredDMI_MudDepth_Factor
        _PredDMI_LactDairy_NRC_Corrected = _PredDMI_LactDairy_NRC_Base * _PredDMI_Lact_Dairy_Lag_Factor * _PredDMI_LT_20_Factor * _PredDMI_GT_20_wo_NightCooling_Factor * _PredDMI_GT_20_w_NightCooling_Factor * _PredDMI_MudDepth_Factor

        '***Dry Cows
        _PredDMI_LactDry_Base = CSng(((1.97D - (0.75D * Exp(0.16D * (DP - 280)))) / 100.0D) * EquivSBW_for_PredDMI)
        _PredDMI_LactDry_Corrected = _PredDMI_LactDry_Base * _PredDMI_LT_20_Factor * _PredDMI_GT_20_wo_NightCooling_Factor * _PredDMI_GT_20_w_NightCooling_Factor * _PredDMI_MudDepth_Factor

        '***Lactating Beef/Dairy Cross Cows
        'Source: http://www.asas.org/jas/symposia/proceedings/0921.pdf
        _PredDMI_LactCross_Base = CSng(((EquivSBW_for_PredDMI ^ 0.75D) * ((0.1462D * _GIT.NEm_Conc) - (0.0517D * (_GIT.NEm_Conc ^ 2)) - 0.0074D) + (0.305D * _Fat_Corrected_Milk)))
        ' Adds a flat 1.7 kg/d when milk production is above 15 kg/d.
        If (MG.MilkProduction > 15) Then 'breastfeeding
            _PredDMI_LactCross_Corrected = _PredDMI_LactCross_Base + 1.7 'Add 1.7
        Else 'no breastfeeding
            _PredDMI_LactCross_Corrected = _PredDMI_LactCross_Base
        End If

        'Return appropriate predicted DMI back to parent model.
        If _BreedType = "Dairy" Then
            If _AnimalType = "Lactating Dairy Cow" Then
                _PredDMI = _PredDMI_LactDairy_Corrected
            ElseIf _AnimalType = "Dry Cow" Then
                _PredDMI = _PredDMI_LactDry_Corrected
            ElseIf _AnimalType = "Growing/Finishing" Then
                _PredDMI = _PredDMI_BeefHeifers_LT_210_Corrected
            ElseIf DP < 210 Then
                _PredDMI = _PredDMI_DairyHeifers_LT_210_Corrected
            Else
                _PredDMI = _PredDMI_DairyHeifers_GT_210_Corrected
            End If
        ElseIf (_BreedType = "Dairy x Beef") And (_AnimalType = "Dual Purpose") Then
            _PredDMI = _PredDMI_LactCross_Corrected
        ElseIf (_AnimalType = "Lactating Beef Cow") And DP < 90 Then
            _PredDMI = _PredDMI_BeefCows_1stThird_Corrected
        ElseIf (DP >= 90) And ((_AnimalType = "Lactating Beef Cow") Or (_AnimalType = "Dry Cow")) Then
            _PredDMI = _PredDMI_BeefCows_2ndThird_Corrected
        ElseIf _AnimalType = "Growing/Finishing" Then
            _PredDMI = _PredDMI_BeefHeifers_LT_210_Corrected
        ElseIf DP < 210 Then
            _PredDMI = _PredDMI_BeefHeifers_LT_210_Corrected
        Else
            _PredDMI = _PredDMI_BeefHeifers_GT_210_Corrected
        End If

        ' The NRC prediction is filled only for lactating dairy cows and is zero for every other
        ' type.
        If _AnimalType = "Lactating Dairy Cow" Then
            _PredDMI_NRC = _PredDMI_LactDairy_NRC_Corrected
        Else
            _PredDMI_NRC = 0.0F
        End If

        'Now call the new approach to DMI
        Call PredictedDryMatterIntakeNASEM()

    End Sub

    Public Sub PredictedDryMatterIntakeNASEM()

        Dim Parity, NEm_kg, EquivSBW, BCS, [DIM] As Single

        'Per NASEM (2021) Equation 16-1
        'Note that in the ration override. This value is overridden by the LN2 summation if greater.
        If _AnimalType = "Lactating Dairy Cow" Then
            ' For first lactation, Parity - 1 is zero, so all parity terms drop out. At DIM = 0
            ' the lag term is then 1 - 0.212 = 0.788.
            Parity = LactNum
            NEm_kg = MG.NE_Req
            EquivSBW = FBW
            BCS = BCS5
            [DIM] = DaysSinceCalving
            _PredDMI_NASEM_Animal = CSng(((3.7D + 5.7D * (Parity - 1) + 0.305D * NEm_kg + 0.022D * EquivSBW + (-0.689D - 1.87D * (Parity - 1)) * BCS) * (1 - (0.212D + 0.136D * (Parity - 1)) * Exp(-0.053D * [DIM]))))
        Else
            ' Non-lactating animals get zero for both NASEM predictions, and the fiber equation is
            ' never reached.
            _PredDMI_NASEM_Animal = 0.0!
            _PredDMI_NASEM_Animal_Fiber = 0.0!
            Exit Sub
        End If

        'Per NASEM (2021) Equation 16-2.
        'Note that this equation uses units of % of animal live body weight & %, so we are converting.
        If IsNothing(_Recipe) = False AndAlso _Recipe.Feeds.Count > 0 AndAlso _TotalDMFed > 0 AndAlso GIT.Total_Forage_Intake <> 0 Then
            Dim TestRation As clsRation = New clsRation(_Recipe, _TotalDMFed)
            If IsNothing(TestRation) = False Then
                Dim PartFeed As clsFeed = Nothing
                Dim PartFeed_ID As String = ""
                Dim PartFeed_DMFed As Single = 0.0!, PartFeed_DMFed_CHO_B3 As Single = 0.0!
                Dim PartFeed_DMFed_CHO_A As Single = 0.0!, Part_ForageNDF As Single = 0.0!
                Dim Part_ForagePDMI As Single = 0.0! 'kg/d
                Dim Part_ForagePDMI_BW As Single = 0.0! 'kg/d
                Dim Part_ForagePDMI_BW_100 As Single = 0.0! 'kg/d
                Dim ForageNDFIntakeBW As Single = 0.0!, Total_PartForageNDF As Single = 0.0!
                Dim ForageTermADF As Single = 0.0!
                For Each PartFeed In TestRation.SingletonFeeds 'contains common CHO B1,B2,B3,C & B3kd
                    ' Only feeds recorded as 100% forage count toward forage NDF.
                    If PartFeed.Forage = 100 Then
                        With PartFeed
                            PartFeed_DMFed = TestRation.SingletonDMFed(.ID)
                            ' This is the fraction of B3 left undigested after 48 hours at kd
                            ' percent per hour. For example, kd = 5 gives 0.95^48 = 0.085 of
                            ' CHO_B3.
                            PartFeed_DMFed_CHO_B3 = CSng((1.0F - .CHO_B3_kd / 100.0F) ^ 48.0F * .CHO_B3) 'As per Van Soest 2008 as cited In NASEM 2021 Section 16.1.4.1 which uses 48 hours of retention time
                            PartFeed_DMFed_CHO_A = .CHO_C + PartFeed_DMFed_CHO_B3 'Per NASEM 2021 Table 16.1
                            ' This is the percent of the feed's NDF not counted as indigestible.
                            ' For example, CHO_A = 10 and NDF = 40 give 75.
                            Part_ForageNDF = (1.0F - PartFeed_DMFed_CHO_A / .NDF) * 100.0F 'Per NASEM Equation 16-2
                            ' This is the feed's share of total forage intake. Summed over all
                            ' forages, the shares add to 1.
                            Part_ForagePDMI_BW = PartFeed_DMFed / GIT.Total_Forage_Intake 'Per NASEM Equation 16-3
                            Part_ForagePDMI_BW_100 = Part_ForageNDF * Part_ForagePDMI_BW 'this converts % numerator to decimal for division
                            ' The running total ends as a forage-intake-weighted average percent
                            ' that can be compared with the 48.3 centering value.
                            Total_PartForageNDF += Part_ForagePDMI_BW_100
                        End With
                    End If
                Next
                ForageTermADF = GIT.ADFConc / GIT.NDFConc
                'Per NASEM Equation 16-2. Note that the 0.00253 is just Eq 16-4 pre-multiplied.
                _PredDMI_NASEM_Animal_Fiber = CSng(12.0 - 0.107 * GIT.ForageNDFConc * 100 + 8.17 * ForageTermADF + 0.0253 * Total_PartForageNDF - 0.328 * (ForageTermADF - 0.602) * (Total_PartForageNDF - 48.3) + 0.225 * MilkProduction + 0.0039 * (Total_PartForageNDF - 48.3) * (MilkProduction - 33.1))
            Else
                _PredDMI_NASEM_Animal_Fiber = 0.0!
                Exit Sub
            End If
        Else
            _PredDMI_NASEM_Animal_Fiber = 0.0!
            Exit Sub
        End If

    End Sub


#End Region


    Public Sub NutrientFlowsAndBalances()
        'Note that all of the values in this segment of the cattle code is in terms of animal not pen.

        'Productive N from allowable milk and allowable gain
        _Productive_N = (_Net_Urinary_Protein_Req + _Net_Scurf_Protein_Req + _Uterus.NP_Req + _Growth.NP_Req + _MP_Des_Reserves_Req) / _N_Tissue_Constant _
                        + _MG.NP_Req / _N_Milk_Constant

        'Total N intake.
        _Total_N_Intake = GIT.Total_CP_Intake * 1000.0! / _N_Feed_Constant

        'Productive P
        If _BreedType = "Dairy" Then
            _Productive_P = _Uterus.P_Req + _MG.P_Req + _Growth.P_Req
        Else
            _Productive_P = 0.68 * (_Uterus.P_Req + _MG.P_Req + _Growth.P_Req) 'Source: NRC Fourth Revised Edition of Nutrient Requirements of Beef Cattle, 2000.
        End If

        'Total P intake
        _Total_P_Intake = GIT.P_Total

        ' At 45.5 kg milk the formula gives 16.85%, so the two branches meet there.
        If MG.MilkProduction < 45.5 Then
            ' Fecal dry matter percent falls as milk rises. At 30 kg milk it is 21.487 - 3.06 =
            ' 18.43%, so 8000 g of dry feces gives 43.4 kg wet.
            _WetFecalProduction = GIT.Fecal.TotalFecalDM / (((-0.102D * MG.MilkProduction) + 21.487D) / 100.0D) / 1000.0 'Note that multiple dry fecal by multiple by 100 then add a decimal place to put in percent form.
        Else
            _WetFecalProduction = GIT.Fecal.TotalFecalDM / 0.1685 / 1000.0 'Assumes in 16.85% or lower range for 45.5 or maybe 50 kg/d
        End If

        _DryFecalProduction = GIT.Fecal.TotalFecalDM / 1000.0!
        ' Expresses body weight in thousands of pounds. For example, 600 kg gives 1.32.
        _au = (SBW * 2.204) / 1000.0  'kg to lb
        _Urine_DMI_au = GIT.TotalDMFed / _au 'kg/d.
        _Urine_CPI_au = GIT.Total_CP_Intake / _au 'kg/d.
        _Urine_Milk_au = MG.MilkProduction / _au 'kg/d.
        ' The regression works per 1000 lb of body weight, and the result is multiplied back by
        ' _au to give per-animal urine.
        _UrineProduction = (3.55 + (0.16 * _Urine_DMI_au) + (6.73 * _Urine_CPI_au) - (0.35 * _Urine_Milk_au)) * _au 'kg/d

        _ManureProduction = _WetFecalProduction + _UrineProduction

        _Fecal_Milk_N = _MG.NP_Req / _N_Milk_Constant
        _Fecal_Growth_N = _Growth.NP_Req / _N_Tissue_Constant
        _Fecal_Preg_N = _Uterus.NP_Req / _N_Tissue_Constant
        _Fecal_Reserves_N = _MP_Des_Reserves_Req / _N_Tissue_Constant
        _Fecal_Productive_N = _Fecal_Milk_N + _Fecal_Growth_N + _Fecal_Preg_N + _Fecal_Reserves_N
        _Fecal_N = GIT.Fecal.TotalFecalProtein / _N_Feed_Constant

        ' Urinary N is found by difference, so it absorbs any error in intake, fecal or productive
        ' N. It goes negative when those two exceed intake.
        _Urinary_N = _Total_N_Intake - _Fecal_N - _Productive_N
        _Manure_N = _Fecal_N + _Urinary_N

        ' MUN is taken from urinary N, so it carries the same by-difference error.
        _MUN = 0.83 * (_Urinary_N / 12.54) - 1.84

        '*** Calculate P Balance
        _Intake_P = GIT.P_Total
        _Urine_P_Req = _P_Urine_Req
        _Lact_P_Req = _MG.P_Req
        _Preg_P_Req = _Uterus.P_Req
        _Growth_P_Req = _Growth.P_Req
        _Net_P_Req = _Lact_P_Req + _Preg_P_Req + _Growth_P_Req
        ' Fecal P is also by difference. Manure P below equals fecal P plus urine P.
        _Fecal_P = _Intake_P - _Net_P_Req - _Urine_P_Req
        _Manure_P = _Intake_P - _Net_P_Req

        _GrpWetFeces = _NumAnimals * _WetFecalProduction
        _GrpUrine = _NumAnimals * _UrineProduction
        _GrpManure = _NumAnimals * _ManureProduction

        ' Per-animal N and P are divided by 1000, undoing the * 1000 applied to intake, before
        ' being scaled by group size.
        _GrpFecal_N = _NumAnimals * (_Fecal_N / 1000)
        _GrpFecal_N_Marini_1 = _NumAnimals * (_Fecal_N_Marini_1 / 1000)
        _GrpFecal_N_Marini_2 = _NumAnimals * (_Fecal_N_Marini_2 / 1000)
        _GrpUrine_N = _NumAnimals * (_Urinary_N / 1000)
        _GrpManure_N = _NumAnimals * (_Manure_N / 1000)
        _GrpFecal_P = _NumAnimals * (_Fecal_P / 1000)
        _GrpUrine_P = _NumAnimals * (_Urine_P_Req / 1000)
        _GrpManure_P = _NumAnimals * (_Manure_P / 1000)

    End Sub

    Public Sub AminoAcidReqAndBalances()

        Dim AA As Integer

        'Predicted Target AA Uptake
        For AA = 0 To 9
            ' Indices 0 to 9 cover ten amino acids, so every AA array used here must hold at least
            ' ten entries.
            _AA_MP_Req(AA) = _Uterus.ABS_AA_Req(AA) + _MG.ABS_AA_Req(AA) + _Growth.Abs_AA_Req(AA) + _ABS_AA_Maint_Req(AA) _
                     + _Reserves.Target_BCS_Gain_Abs_AA(AA)
            ' Amino acids released from body reserves count as supply alongside lower-tract
            ' absorption.
            _AA_MP_Balance(AA) = _GIT.LowerTract.AA_Abs(AA) + _Reserves.Target_BCS_Loss_Rel_AA(AA) - _AA_MP_Req(AA)
            _AA_per_Req(AA) = (_GIT.LowerTract.AA_Abs(AA) + _Reserves.Target_BCS_Loss_Rel_AA(AA)) / _AA_MP_Req(AA) * 100.0F
        Next

    End Sub


    Public Sub Predicted_CO2_and_CH4()

        Dim cat_GEI_ME As Single
        Dim percentage_of_ADF_from_cellulose As Single

        ' Converts Mcal to MJ with 4.184, because the methane equations expect MJ.
        cat_GEI_ME = CSng(4.184 * GIT.Total_ME) ' this cat_GEI_ME must be in MJ for the cat_GEI_CH4_dairy_cows_& cat_GEI_CH4_other_cattle_categories
        If (GIT.Total_ADF_Intake > 0) Then 'kg/animal/d
            percentage_of_ADF_from_cellulose = (GIT.Total_Starch_Intake) / (GIT.Total_ADF_Intake)
        Else
            percentage_of_ADF_from_cellulose = 0
        End If

        '---- 1) production of carbon dioxide (CO2, g/animal per day)
        Select Case AnimalType
            Case "Lactating Dairy Cow", "Lactating Beef Cow"
                'cited in S.S. Martin et al.(2010) eq.2
                _CO2 = CSng((821.3 + 126 * _TotalDMFed - 1.18 * _MilkProduction) / 0.27) '>> predicted CO2 produced by a lactating dairy cow (g/animal per day)
            Case Else
                'cited in S.S. Martin et al.(2010) eq.3
                _CO2 = ((-1.4 + 0.42 * _TotalDMFed + 0.045 * (_SBW ^ 0.75)) / 0.27)   '>> predicted CO2 produced by other categories of cattle (g/animal per day)
        End Select

        '---- 2) production of methane (CH4, MJ/animal per day)
        'S. S. Martin et al.(2010)

        Dim cat_GEI_CH4 As Single
        Select Case _AnimalType
            Case "Lactating Dairy Cow", "Dry Cow"
                'cited in S.S. Martin et al.(2010) eq.7 
                cat_GEI_CH4 = CSng(45.98 - 45.98 * Exp(-1 * ((-0.0011 * (percentage_of_ADF_from_cellulose) + 0.0045) * cat_GEI_ME))) '>> predicted CH4 for dairy cows (MJ/animal per day)
            Case Else
                'cited in S.S. Martin et al.(2010) eq.8
                ' Total_Lignin_Intake weighs lignin in percent of NDF; NDFConc brings it to kg of lignin, as the reports' Lignin (%DM).
                cat_GEI_CH4 = CSng(2.94 + 0.0585 * cat_GEI_ME + 1.44 * GIT.Total_ADF_Intake - 4.16 * GIT.Total_Lignin_Intake * GIT.NDFConc) '>> predicted CH4 for all other cattle (MJ/animal per day)
        End Select
        _CH4_MJ = cat_GEI_CH4
        _CH4_Mcal = cat_GEI_CH4 / 4.184
        _CH4_L = cat_GEI_CH4 / 0.0383
        ' Goes from Mcal to grams. For example, 20 MJ = 4.78 Mcal, and 4.78 / 13.3007 * 1000 = 359
        ' g.
        _CH4_g = CSng((CH4_Mcal / 13.3007) * 1000)

        '-- Emission Per Unit
        Select Case AnimalType
            ' Lactating animals are scored per kg of milk, and all others per unit of ADG.
            Case "Lactating Dairy Cow", "Lactating Beef Cow"
                _CO2_per_Unit = _CO2 / _MilkProduction
                _CH4_per_Unit = _CH4_g / _MilkProduction
            Case Else
                _CO2_per_Unit = _CO2 / _ADG
                _CH4_per_Unit = _CH4_g / _ADG
        End Select
        ' Methane is weighted at 21 times CO2 to give CO2 equivalents.
        _CO2_g_Equiv_per_Unit = _CO2_per_Unit + (21 * _CH4_per_Unit)   'CO2 equival. (greenhouse warming potential of CH4 = 21)

    End Sub
#Region "Income Over Feed Cost"
    ''' <summary>
    ''' This function computes the Income Over Feed Cost (IOFC).  It figures the sale value of animals in the cattle type selected
    ''' and multiplies that with the allowable production (after energy or protein has met requirements) reported by CNCPS. This is
    ''' then compared to the total cost to feed that animal.  The difference is the IOFC.  Note that what is actually produced can
    ''' exceed that reported in the following equation if the dietary nutrients are supplied in excess of the requirements reported
    ''' by CNCPS.
    ''' </summary>
    ''' <value></value>
    ''' <returns> IOFC = Income Over Feed Cost (i.e. $/head)</returns>
    ''' <remarks>If no feed is present in the ration, this function merely returns the sales or costs made by the animal.</remarks>
    Public Function IOFC(ByVal NetMilkPrice As Single, ByVal NetAnimalValue As Single) As Single
        Dim FeedCost As Single = 0.0!
        Dim ProdVal As Single = 0.0!
        ' With no recipe, both FeedCost and ProdVal stay zero, so the result is 0.
        If IsNothing(_Recipe) = False Then
            FeedCost = _Recipe.TotalCost(_TotalDMFed)
            Select Case _AnimalType
                Case "Lactating Dairy Cow" 'MilkVal is the return between milk price and cost to produce
                    ' Income is taken on the lesser of energy-allowable and protein-allowable
                    ' milk, the one that actually limits production.
                    ProdVal = NetMilkPrice * Min(_ME_AllowableMilk, _MP_AllowableMilk)
                Case "Replacement Heifer", "Growing/Finishing" 'SaleVal is value of sold Animal
                    ' Gain is valued on the lesser of energy-allowable and protein-allowable gain.
                    ProdVal = NetAnimalValue * Min(_ME_AllowableGain, _MP_AllowableGain)
                Case Else
                    'If there is no milk or meat produced, there is no production value.
                    ProdVal = 0.0!
            End Select
        End If
        'Note: the following are on a /head/d basis, if you would like a /pen basis, change your time interval, const.SimStep(units: d) to the desired pen weight 
        '(4 wks or 1wk or 1d), then with each step, select drop first animal in recipe button which removes it from the recipe and total feed cost.  Also makes 
        'animals go away in management module.
        Return ProdVal - FeedCost
    End Function
    ''' <summary>
    ''' This function computes the Income Over Feed Cost (IOFC).  It figures the sale value of animals in the cattle type selected
    ''' and multiplies that with the allowable production (after energy or protein has met requirements) reported by CNCPS. This is
    ''' then compared to the total cost to feed that animal.  The difference is the IOFC.  Note that what is actually produced can
    ''' exceed that reported in the following equation if the dietary nutrients are supplied in excess of the requirements reported
    ''' by CNCPS.
    ''' </summary>
    ''' <value></value>
    ''' <returns> IOpurFC = Income Over Purchased Feed Cost (i.e. $/head)</returns>
    ''' <remarks>If no feed is present in the ration, this function merely returns the sales or costs made by the animal.</remarks>
    Public Function IOpurFC(ByVal NetMilkPrice As Single, ByVal NetAnimalValue As Single) As Single
        Dim FeedCost As Single = 0.0!
        Dim ProdVal As Single = 0.0!
        If IsNothing(_Recipe) = False Then
            ' The only difference from IOFC is that just purchased feed cost is subtracted.
            FeedCost = _Recipe.TotalPurchasedCost(_TotalDMFed)
            Select Case _AnimalType
                Case "Lactating Dairy Cow" 'MilkVal is the return between milk price and cost to produce
                    ProdVal = NetMilkPrice * Min(_ME_AllowableMilk, _MP_AllowableMilk)
                Case "Replacement Heifer", "Growing/Finishing" 'SaleVal is value of sold Animal
                    ProdVal = NetAnimalValue * Min(_ME_AllowableGain, _MP_AllowableGain)
                Case Else
                    'If there is no milk or meat produced, there is no production value.
                    ProdVal = 0.0!
            End Select
        End If
        'Note: the following are on a /head/d basis, if you would like a /pen basis, change your time interval, const.SimStep(units: d) to the desired pen weight 
        '(4 wks or 1wk or 1d), then with each step, select drop first animal in recipe button which removes it from the recipe and total feed cost.  Also makes 
        'animals go away in management module.
        Return ProdVal - FeedCost
    End Function
#End Region  'Finished

    Public Sub ClearHashtables()

        'Physically clear the hash tables when called by the destructor of the OBJ module.
        _L1_per_TDN_1X.Clear()
        _L1_DE_1X_Conc.Clear()
        _L1_MEng_1X_Conc.Clear()
        _L1_NEm_1X_Conc.Clear()
        _L1_NEm_1X.Clear()
        _L1_per_TDN.Clear()
        _L1_DE_Conc.Clear()
        _L1_MEng_Conc.Clear()
        _L1_NEm_Conc.Clear()
        _L1_NEl_Conc.Clear()
        _L1_NEg_Conc.Clear()
        _L1_TDN.Clear()
        _L1_DE.Clear()
        _L1_MEng.Clear()
        _L1_NEm.Clear()
        _L1_NEl.Clear()
        _L1_NEg.Clear()
        _L1_Prt_a_Factor.Clear()
        _L1_Prt_b_Factor.Clear()
        _L1_Prt_c_Factor.Clear()
        _L1_Prt_d_Factor.Clear()
        _L1_UIP_1X.Clear()
        _L1_Disc_UIP.Clear()
        _L1_Disc_UIP_Flow.Clear()
        _DIP_Conc.Clear()
        _L1_Met_Conc.Clear()
        _L1_Lys_Conc.Clear()
        _L1_MP_Conc.Clear()

    End Sub

End Class
