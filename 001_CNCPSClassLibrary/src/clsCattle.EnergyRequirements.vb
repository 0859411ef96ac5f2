' Computes this animal's energy requirements, its energy balance and its projected body condition.
' EnergyMaintenance builds the maintenance NE requirement from metabolic weight, body condition,
' previous temperature, activity, and cold or heat stress, then converts it to ME and to feed
' needed for maintenance. EnergyBalance takes ME supply and subtracts maintenance, pregnancy,
' lactation and growth in turn, then derives the milk and gain that energy and protein allow.
' ReservesBalance uses the growth balance left by EnergyBalance to project body condition at 30,
' 60 and 90 days. Each method reads fields set by the one before, so they must run in that order.
Imports System.Math
Imports CNCPS_Class_Library.StringConstants
Imports CNCPS_Class_Library.General_Equations
Imports CNCPS_Class_Library.CNCPS_Enums
Partial Public Class clsCattle

#Region "Variables, Properties and Methods"

#Region "Private Variables"
#End Region

#End Region

#Region "Methods"

    Sub EnergyMaintenance()
        _Basal_NE_Req = _MetabolicBW * _Breed_NEm

        ' Only Growing/Finishing animals get a body-composition adjustment: BCS9 5 gives 0.8+0.2-1
        ' = 0, BCS9 1 gives -0.2 and BCS9 9 gives +0.2. All other types get 0.
        If _AnimalType = "Growing/Finishing" Then _Adjust_Body_Comp = 0.8 + (_BCS9 - 1) * 0.05 - 1 Else _Adjust_Body_Comp = 0
        _Basal_NE_Req_BC_Adjusted = _MetabolicBW * ((_Adjust_Body_Comp + 1) * _Breed_NEm)

        ' Above 20 the index _PETI replaces the previous temperature in the same quadratic. At 20
        ' the result is (88.426-15.7+4.64-77)/1000 = 0.000366; at 0 it is 0.011426.
        If _Prev_Temp > 20 Then _Adjust_Prev_Temp = (88.426 - 0.785 * _PETI + 0.0116 * _PETI ^ 2 - 77) / 1000 Else _Adjust_Prev_Temp = (88.426 - 0.785 * _Prev_Temp + 0.0116 * _Prev_Temp ^ 2 - 77) / 1000
        ' Both adjustments are added to the multiplier 1, so they sum rather than compound.
        _Basal_NE_Req_BC_Temp_Adjusted = _MetabolicBW * (_Breed_NEm * (1 + _Adjust_Body_Comp + _Adjust_Prev_Temp))

        ' Each activity term scales with full body weight and is divided by 1000. The two distance
        ' terms are divided by 1000 once more.
        _Adjust_Standing = _HrsStanding * _Coeff_Standing * _FBW / 1000.0!
        _Adjust_Position_Changes = _NumPositionChanges * _Coeff_Position * _FBW / 1000.0!
        _Adjust_Flat_Dist = _FlatDistance / 1000.0! * _Coeff_Flat * _FBW / 1000.0!
        _Adjust_Sloped_Dist = _SlopedDistance / 1000.0! * _Coeff_Slope * _FBW / 1000.0!
        _Total_Activity_Energy = _Adjust_Standing + _Adjust_Position_Changes + _Adjust_Flat_Dist + _Adjust_Sloped_Dist 'This is the NE required for activity.
        _NE_Req_wo_Stress = _Basal_NE_Req_BC_Temp_Adjusted + _Total_Activity_Energy

        ' The factor is 1.12 only when an additive is named and diet EE concentration is at most
        ' 0.04. Because it multiplies diet NEm density, feed for maintenance falls by 1/1.12.
        If _Additive = "None" Then _Ionophore_Factor = 1 Else If _GIT.DietEEConc > 0.04 Then _Ionophore_Factor = 1 Else _Ionophore_Factor = 1.12

        If _Ionophore_Factor * _Diet_NEm_Conc > 0 Then _No_Stress_Feed_For_Maint = _NE_Req_wo_Stress / (_Ionophore_Factor * _Diet_NEm_Conc) Else _No_Stress_Feed_For_Maint = 0

        ' Retained NE counts growth for every type. It adds uterus for dry cows and heifers, and
        ' uterus plus mammary for the lactating types and Dual Purpose.
        Select Case _AnimalType
            Case "Lactating Dairy Cow", "Lactating Beef Cow", "Dual Purpose"
                _NE_Retained = _Growth.RE + _Uterus.NE_Req + _MG.NE_Req
            Case "Dry Cow", "Replacement Heifer"
                _NE_Retained = _Growth.RE + _Uterus.NE_Req
            Case Else
                _NE_Retained = _Growth.RE
        End Select
        ' For example, FBW 500 gives 0.14 * 500^0.57, about 4.84.
        _Surface_Area = 0.14 * _FBW ^ 0.57
        ' Heat production is ME intake less retained NE. Per unit of surface area, it drives the
        ' lower critical temperature.
        _Heat_Production = _Diet_MEng - _NE_Retained

        If _Surface_Area > 0 Then _Heat_Production_per_sq_m = _Heat_Production / _Surface_Area Else _Heat_Production_per_sq_m = 0

        _ExtInsul_Wind = 0.296 * _Wind
        _ExtInsul_HairDepth = 2.55 * _HairDepth
        ' Any coat string not listed gets the lowest factor, 0.2.
        Select Case _CoatCondition
            Case "Clean and Dry" : _ExtInsul_CoatCond = 1
            Case "Some Mud" : _ExtInsul_CoatCond = 0.8
            Case "Mud on Legs" : _ExtInsul_CoatCond = 0.6
            Case Else : _ExtInsul_CoatCond = 0.2
        End Select
        _ExtInsul_HideThickness = 0.6 + 0.2 * _Breed_HideThickness
        _Total_Ext_Insul = (7.36 - _ExtInsul_Wind + _ExtInsul_HairDepth) * _ExtInsul_CoatCond * _ExtInsul_HideThickness
        ' Age 364 and above uses the Else branch. Only animals of 184 days or more get tissue
        ' insulation that rises with BCS9.
        Select Case _Age_Days
            Case Is < 31 : _Tissue_Insul = 2.5
            Case Is < 184 : _Tissue_Insul = 6.5
            Case Is < 364 : _Tissue_Insul = 5.1875 + 0.3125 * _BCS9
            Case Else : _Tissue_Insul = 5.25 + 0.75 * _BCS9
        End Select

        _Total_Insul = _Total_Ext_Insul + _Tissue_Insul
        ' Cold stress applies only below this critical temperature. Its ME cost grows with surface
        ' area and the temperature gap, and shrinks with insulation.
        _LCT = 39 - _Total_Insul * (_Heat_Production_per_sq_m * 0.85)
        If _Temp < _LCT And _Total_Insul > 0.0! Then _Cold_Stress_ME_Req = _Surface_Area * (_LCT - _Temp) / _Total_Insul Else _Cold_Stress_ME_Req = 0

        ' km is NEm over ME density. It turns cold-stress ME into NE here and the total NE
        ' requirement back into ME below.
        If _Diet_MEng_Conc > 0 Then _km = _Diet_NEm_Conc / _Diet_MEng_Conc Else _km = 0
        _Cold_Stress_NE_Req = _Cold_Stress_ME_Req * _km
        _NE_Req_Cold_Stress = _NE_Req_wo_Stress + _Cold_Stress_NE_Req

        ' For CETI 30 the factor is 1.09857-0.4029+0.4113 = 1.10697.
        If _CETI > 20 Then _Bos_Taurus_HS_Adjust = 1.09857 - 0.01343 * _CETI + 0.000457 * _CETI ^ 2 Else _Bos_Taurus_HS_Adjust = 1
        ' A Breed_NEm below 0.069 selects the panting-based factor. Any panting value other than
        ' None or Rapid Shallow gives 1.08.
        If _Breed_NEm < 0.069 Then
            If _Panting = "None" Then _Bos_Indicus_HS_Adjust = 1 Else If _Panting = "Rapid Shallow" Then _Bos_Indicus_HS_Adjust = 1.07 Else _Bos_Indicus_HS_Adjust = 1.08
        Else
            _Bos_Indicus_HS_Adjust = 1
        End If

        If _Breed_NEm < 0.069 Then _Heat_Stress_NE_Req_Factor = _Bos_Indicus_HS_Adjust Else _Heat_Stress_NE_Req_Factor = _Bos_Taurus_HS_Adjust
        _NE_Req_Heat_Stress = _NE_Req_wo_Stress * _Heat_Stress_NE_Req_Factor

        ' Heat stress takes precedence when CETI exceeds 20. Otherwise the requirement is the
        ' larger of the unstressed and cold-stressed values, so the two stresses never combine.
        If _CETI > 20 Then _NE_Req = _NE_Req_Heat_Stress Else _NE_Req = Max(_NE_Req_wo_Stress, _NE_Req_Cold_Stress)
        If _km > 0 Then _ME_Req_wo_Urea_Cost = _NE_Req / _km Else _ME_Req_wo_Urea_Cost = 0!
        ' Urea cost is added in ME terms after the km conversion.
        _ME_Req = _ME_Req_wo_Urea_Cost + _Urea_Cost

        ' Lactating dairy cows divide by NEl density, others by NEm. In both cases urea cost is
        ' first converted to NE with km.
        If _AnimalType = "Lactating Dairy Cow" Then
            If _Diet_NEl_Conc * _Ionophore_Factor > 0 Then _Feed_for_Maintenance = (_NE_Req + _Urea_Cost * _km) / (_Diet_NEl_Conc * _Ionophore_Factor) Else _Feed_for_Maintenance = 0
        Else
            If _Diet_NEm_Conc * _Ionophore_Factor > 0 Then _Feed_for_Maintenance = (_NE_Req + _Urea_Cost * _km) / (_Diet_NEm_Conc * _Ionophore_Factor) Else _Feed_for_Maintenance = 0
        End If
    End Sub

    Sub EnergyBalance()
        If _Reserves.BCS9_Diff < 0 Then _MEng_Total_Supply = _Diet_MEng + _Reserves.Target_BCS_Loss_Energy_Diff_PerDay Else _MEng_Total_Supply = _Diet_MEng
        _MEng_Maint_Req = _ME_Req
        _MEng_Preg_Req = _Uterus.MEng_Req
        _MEng_Lact_Req = _MG.MEng_Req
        _MEng_Growth_Req = _Growth.MEng_Req
        If _Reserves.BCS9_Diff > 0 Then _MEng_Des_Reserves_Req = _Reserves.Target_BCS_Gain_Energy_Diff_PerDay Else _MEng_Des_Reserves_Req = 0
        _MEng_Total_Req = _MEng_Maint_Req + _MEng_Preg_Req + _MEng_Lact_Req + _MEng_Growth_Req + _MEng_Des_Reserves_Req

        _MEng_Total_Bal = _MEng_Total_Supply - _MEng_Total_Req

        ' The supply cascades: each stage gets the balance left by the one before. For example,
        ' supply 60, maintenance 25, pregnancy 5, lactation 35 and growth 0 leave a growth balance
        ' of -5.
        _MEng_Maint_Supply = _MEng_Total_Supply
        _MEng_Maint_Bal = _MEng_Maint_Supply - _MEng_Maint_Req
        _MEng_Preg_Supply = _MEng_Maint_Bal
        _MEng_Preg_Bal = _MEng_Preg_Supply - _MEng_Preg_Req
        _MEng_Lact_Supply = _MEng_Preg_Bal
        _MEng_Lact_Bal = _MEng_Lact_Supply - _MEng_Lact_Req
        _MEng_Growth_Supply = _MEng_Lact_Bal
        _MEng_Growth_Bal = _MEng_Growth_Supply - _MEng_Growth_Req
        ' A negative growth balance becomes a reserves requirement of the same size, 5 in that
        ' example. A positive balance passes through unchanged.
        If _MEng_Growth_Bal <= 0 Then
            _MEng_Reserves_Req = Abs(_MEng_Growth_Bal)
            _MEng_Reserves_Bal = _MEng_Growth_Bal
        Else
            _MEng_Reserves_Req = 0
            _MEng_Reserves_Bal = _MEng_Growth_Bal - _MEng_Reserves_Req
        End If



        _ME_AllowableMilk = MG.MilkProduction / MG.MEng_Req * (_MEng_Total_Supply - _MEng_Maint_Req - _MEng_Preg_Req - _MEng_Growth_Req - _MEng_Des_Reserves_Req)
        _ME_AllowableECM = _Energy_Corrected_Milk / MG.MEng_Req * (_MEng_Total_Supply - _MEng_Maint_Req - _MEng_Preg_Req - _MEng_Growth_Req - _MEng_Des_Reserves_Req)
        _ME_AllowableMilk_wo_Reserves = MG.MilkProduction / MG.MEng_Req * (_Diet_MEng - _MEng_Maint_Req - _MEng_Preg_Req - _MEng_Growth_Req)

#Region "Allowable Gain"
        Dim Df_portion As Single
        ' Dry matter is left after maintenance feed, pregnancy NE converted through 0.133 and ME
        ' density, and lactation NE over NEl density.
        Df_portion = (_GIT.TotalDMFed - _Feed_for_Maintenance - _Uterus.NE_Req / 0.133 / _GIT.ME_Conc - _MG.NE_Req / _GIT.NEl_Conc) 'lbs DM
        ' Gain follows a power equation in the NEg from that leftover DM and in equivalent shrunk
        ' body weight. It is 0 when no DM remains.
        If Df_portion > 0 Then _ME_AllowableGain = 13.91 * (Df_portion * _GIT.NEg_Conc) ^ 0.9116 * _EquivSBW ^ -0.6837 Else _ME_AllowableGain = 0

        _ME_AllowableGain_w_Conceptus = _ME_AllowableGain + _Uterus.ADG
        ' Scales energy-allowable gain by MP left over growth MP. For example, MP left 500 and
        ' growth MP 400 turn a gain of 1.0 into 1.25.
        _MP_AllowableGain = (_MP_Total_Supply - _MP_Maint_Req - _MP_Lact_Req - _MP_Preg_Req) / 1000 * (_ME_AllowableGain / (_Growth.MP_Req / 1000))
        _MP_AllowableGain_w_Conceptus = _MP_AllowableGain + _Uterus.ADG
#End Region

    End Sub

    Sub ReservesBalance()
        ' Growth balance is the surplus or deficit before reserves. Its sign picks the gain or
        ' loss energy table, index 2 for Dairy and 1 otherwise.
        _MEng_Balance_Pre_Reserves = _MEng_Growth_Bal
        _MEng_Balance = _MEng_Reserves_Bal

        If _BreedType = "Dairy" Then
            If _MEng_Balance_Pre_Reserves > 0 Then _BCS_Change_Energy_Req = _Reserves.BCS_Gain_Energy_Diff(2) Else _BCS_Change_Energy_Req = _Reserves.BCS_Loss_Energy_Diff(2)
        Else
            If _MEng_Balance_Pre_Reserves > 0 Then _BCS_Change_Energy_Req = _Reserves.BCS_Gain_Energy_Diff(1) Else _BCS_Change_Energy_Req = _Reserves.BCS_Loss_Energy_Diff(1)
        End If

        ' Days to change is one BCS unit of energy over the daily balance, as an absolute value. A
        ' zero balance gives 0 rather than dividing.
        If _MEng_Balance_Pre_Reserves <> 0 Then _Days_To_Change_BCS = Abs(_BCS_Change_Energy_Req / _MEng_Balance_Pre_Reserves) Else _Days_To_Change_BCS = 0

        _BCS_Proj_MEng_Current = 0
        _BCS_Proj_NE_Current = 0
        _BCS_Proj_Fat_Flux_Current = 0
        ' Current fat and empty body weight come from the BCS 5 reserves. Fat proportion /
        ' 0.037683 gives BCS9, and BCS9 5 converts to BCS5 3.
        _BCS_Proj_EB_Fat_Current = _Reserves.BCS_Gain_Fat(BCS_5_or_9.BCS_5)
        _BCS_Proj_EBW_Adj_to_BCS5_Current = _Reserves.BCS_Gain_EBW(BCS_5_or_9.BCS_5)
        If _BCS_Proj_EBW_Adj_to_BCS5_Current > 0 Then _BCS_Proj_EB_Fat_Proportion_Current = _BCS_Proj_EB_Fat_Current / _BCS_Proj_EBW_Adj_to_BCS5_Current Else _BCS_Proj_EB_Fat_Proportion_Current = 0
        _BCS_Proj_BCS9_Current = _BCS_Proj_EB_Fat_Proportion_Current / 0.037683
        _BCS_Proj_BCS5_Current = (_BCS_Proj_BCS9_Current - 1) / 2 + 1

        ' Thirty days of ME balance is converted to NE: 0.75 when gaining or 0.7853658536585366
        ' when losing for lactating dairy cows, 0.6 for others. Divided by 9.4, it is added to
        ' both fat and body weight.
        _BCS_Proj_MEng_30d = 30 * _MEng_Balance_Pre_Reserves
        If _AnimalType = "Lactating Dairy Cow" Then
            If _MEng_Balance_Pre_Reserves > 0 Then _BCS_Proj_NE_30d = 0.75 * _BCS_Proj_MEng_30d Else _BCS_Proj_NE_30d = 0.7853658536585366 * _BCS_Proj_MEng_30d
        Else
            _BCS_Proj_NE_30d = 0.6 * _BCS_Proj_MEng_30d
        End If
        _BCS_Proj_Fat_Flux_30d = _BCS_Proj_NE_30d / 9.4
        _BCS_Proj_EB_Fat_30d = _BCS_Proj_EB_Fat_Current + _BCS_Proj_Fat_Flux_30d
        _BCS_Proj_EBW_Adj_to_BCS5_30d = _BCS_Proj_EBW_Adj_to_BCS5_Current + _BCS_Proj_Fat_Flux_30d
        If _BCS_Proj_EBW_Adj_to_BCS5_30d > 0 Then _BCS_Proj_EB_Fat_Proportion_30d = _BCS_Proj_EB_Fat_30d / _BCS_Proj_EBW_Adj_to_BCS5_30d Else _BCS_Proj_EB_Fat_Proportion_30d = 0
        _BCS_Proj_BCS9_30d = _BCS_Proj_EB_Fat_Proportion_30d / 0.037683
        _BCS_Proj_BCS5_30d = (_BCS_Proj_BCS9_30d - 1) / 2 + 1

        ' The same projection is repeated with 60 days of balance.
        _BCS_Proj_MEng_60d = 60 * _MEng_Balance_Pre_Reserves
        If _AnimalType = "Lactating Dairy Cow" Then
            If _MEng_Balance_Pre_Reserves > 0 Then _BCS_Proj_NE_60d = 0.75 * _BCS_Proj_MEng_60d Else _BCS_Proj_NE_60d = 0.7853658536585366 * _BCS_Proj_MEng_60d
        Else
            _BCS_Proj_NE_60d = 0.6 * _BCS_Proj_MEng_60d
        End If
        _BCS_Proj_Fat_Flux_60d = _BCS_Proj_NE_60d / 9.4
        _BCS_Proj_EB_Fat_60d = _BCS_Proj_EB_Fat_Current + _BCS_Proj_Fat_Flux_60d
        _BCS_Proj_EBW_Adj_to_BCS5_60d = _BCS_Proj_EBW_Adj_to_BCS5_Current + _BCS_Proj_Fat_Flux_60d
        If _BCS_Proj_EBW_Adj_to_BCS5_60d > 0 Then _BCS_Proj_EB_Fat_Proportion_60d = _BCS_Proj_EB_Fat_60d / _BCS_Proj_EBW_Adj_to_BCS5_60d Else _BCS_Proj_EB_Fat_Proportion_60d = 0
        _BCS_Proj_BCS9_60d = _BCS_Proj_EB_Fat_Proportion_60d / 0.037683
        _BCS_Proj_BCS5_60d = (_BCS_Proj_BCS9_60d - 1) / 2 + 1

        ' The same projection is repeated with 90 days of balance.
        _BCS_Proj_MEng_90d = 90 * _MEng_Balance_Pre_Reserves
        If _AnimalType = "Lactating Dairy Cow" Then
            If _MEng_Balance_Pre_Reserves > 0 Then _BCS_Proj_NE_90d = 0.75 * _BCS_Proj_MEng_90d Else _BCS_Proj_NE_90d = 0.7853658536585366 * _BCS_Proj_MEng_90d
        Else
            _BCS_Proj_NE_90d = 0.6 * _BCS_Proj_MEng_90d
        End If
        _BCS_Proj_Fat_Flux_90d = _BCS_Proj_NE_90d / 9.4
        _BCS_Proj_EB_Fat_90d = _BCS_Proj_EB_Fat_Current + _BCS_Proj_Fat_Flux_90d
        _BCS_Proj_EBW_Adj_to_BCS5_90d = _BCS_Proj_EBW_Adj_to_BCS5_Current + _BCS_Proj_Fat_Flux_90d
        If _BCS_Proj_EBW_Adj_to_BCS5_90d > 0 Then _BCS_Proj_EB_Fat_Proportion_90d = _BCS_Proj_EB_Fat_90d / _BCS_Proj_EBW_Adj_to_BCS5_90d Else _BCS_Proj_EB_Fat_Proportion_90d = 0
        _BCS_Proj_BCS9_90d = _BCS_Proj_EB_Fat_Proportion_90d / 0.037683
        _BCS_Proj_BCS5_90d = (_BCS_Proj_BCS9_90d - 1) / 2 + 1
    End Sub

#End Region

End Class
