' Works out one animal's daily mineral and vitamin requirements and compares them with what the
' diet supplies. The single routine first fills maintenance fields for each loss route (fecal,
' urinary, miscellaneous, sweat) and their sums. For the "Dairy" breed type it fills two parallel
' sets, one unsuffixed and one suffixed _NASEM; any other breed type gets zeros there except Ca
' and P maintenance, which come from _SBW. It then builds totals, subtracts them from the _GIT
' supply properties to get balances, computes two cation-anion differences and divides supply by
' requirement. It reads _GIT, _Uterus, _MG and _Growth as they stand when called, so those values
' must be current first.
Imports System.Math

Partial Public Class clsCattle

    ''' <summary>
    ''' Reads body weights, temperature, milk yield, days since calving, days pregnant and the
    ''' animal and breed type strings, and writes only class fields. Both Select Case blocks on
    ''' _BreedType match the exact text "Dairy", so any other text takes the non-dairy path. Animal
    ''' types are also matched as exact strings, such as "Lactating Dairy Cow", "Dry Cow" and
    ''' "Replacement Heifer"; an unlisted type falls to the default branch of each test.
    ''' </summary>
    Sub MineralReqsAndBalances()

        ' First stage: maintenance for each loss route. Each branch assigns every route field for
        ' every nutrient, so no field keeps a value from an earlier call made with another breed
        ' type.
        Select Case _BreedType
            Case "Dairy"
                ' Fecal Ca depends on whether the cow has calved. With _FBW 600 it is 3.1 * 6 =
                ' 18.6 g after calving, and 1.54 * 6 = 9.24 g when _DaysSinceCalving is zero or
                ' negative. The 100! literal is a Single, so the division stays in single
                ' precision.
                If _DaysSinceCalving > 0 Then
                    _Ca_Fecal_Req = (3.1 * (_FBW / 100!))     'g, NRC (2001)-Table 2-8
                Else
                    _Ca_Fecal_Req = (1.54 * (_FBW / 100!))     'g, NRC (2001)-Table 2-8
                End If

                ' Only the exact text "Lactating Dairy Cow" takes the higher rates; heifers, dry
                ' cows and any other type get the lower ones. With 20 kg of dry matter fed and
                ' _FBW 600, fecal P is 20 g against 16 g, K is 122 g against 52 g, and Na is 22.8
                ' g against 9 g.
                If _AnimalType = "Lactating Dairy Cow" Then
                    _P_Fecal_Req = _GIT.TotalDMFed   'g, NRC (2001)-Table 2-8
                    _K_Fecal_Req = 6.1 * _GIT.TotalDMFed
                    _Na_Fecal_Req = (0.038 * _FBW)        'g, NRC (2001)-Table 2-8
                Else
                    _P_Fecal_Req = (0.8 * _GIT.TotalDMFed)   'g, NRC (2001)-Table 2-8
                    _K_Fecal_Req = 2.6 * _GIT.TotalDMFed
                    _Na_Fecal_Req = (0.015 * _FBW)        'g, NRC (2001)-Table 2-8
                End If

                _Mg_Fecal_Req = (0.003 * _FBW)      'g, NRC (2001)-Table 2-8
                _S_Fecal_Req = 0
                _Cl_Fecal_Req = (2.25 * (_FBW / 100!))    'NRC (2001)-Table 2-8
                _Fe_Fecal_Req = 0
                _Zn_Fecal_Req = (0.033 * _FBW)
                _Cu_Fecal_Req = (0.0071 * _FBW)
                _Mn_Fecal_Req = (0.002 * _FBW)
                _Se_Fecal_Req = 0
                _Co_Fecal_Req = 0
                _I_Fecal_Req = 0
                _VitA_Fecal_Req = 0
                _VitD_Fecal_Req = 0
                _VitE_Fecal_Req = 0

                'Urinary Requirements'
                _Ca_Urine_Req = 0.08 * (_FBW / 100!)      'g, NRC (2001)-Table 2-8
                ' For _FBW 600 the urinary terms are Ca 0.48 from the line above, P 1.2, K 22.8
                ' and Zn 7.2; every other urinary field is zero.
                _P_Urine_Req = 0.002 * _FBW         'Ponce (2003) - 19 mg/day/kg BW for lean adult males. Betweent 15-25 mg/dag/kg BW
                _Mg_Urine_Req = 0
                _K_Urine_Req = 0.038 * _FBW         'g, NRC (2001)-Table 2-8
                _S_Urine_Req = 0
                _Na_Urine_Req = 0
                _Cl_Urine_Req = 0
                _Fe_Urine_Req = 0
                _Zn_Urine_Req = 0.012 * _FBW        'NRC 1985
                _Cu_Urine_Req = 0
                _Mn_Urine_Req = 0
                _Se_Urine_Req = 0
                _Co_Urine_Req = 0
                _I_Urine_Req = 0
                _VitA_Urine_Req = 0
                _VitD_Urine_Req = 0
                _VitE_Urine_Req = 0

                'Miscellaneous Mineral Requirements'
                _Ca_Misc_Req = 0
                _P_Misc_Req = 0
                _Mg_Misc_Req = 0
                _K_Misc_Req = 0
                _S_Misc_Req = 0
                _Na_Misc_Req = 0
                _Cl_Misc_Req = 0
                _Fe_Misc_Req = 0
                _Zn_Misc_Req = 0
                _Cu_Misc_Req = 0
                _Mn_Misc_Req = 0
                _Se_Misc_Req = 0
                _Co_Misc_Req = 0
                ' Iodine is the only miscellaneous term that can be non-zero. It applies only when
                ' there is no milk production and _FBW is positive: 600 kg gives 0.6 * 6 = 3.6.
                ' Any non-zero _MilkProduction, or a zero or negative weight, gives 0.
                If _MilkProduction = 0 Then
                    If _FBW > 0 Then _I_Misc_Req = (0.6 * (_FBW / 100!)) Else _I_Misc_Req = 0 'Based on Iodine-Kappa Caseinate (NRC-1996-Table 22-2)
                Else
                    _I_Misc_Req = 0
                End If
                _VitA_Misc_Req = 0
                _VitD_Misc_Req = 0
                _VitE_Misc_Req = 0

                'Sweat Requirements'
                _Ca_Sweat_Req = 0
                _P_Sweat_Req = 0
                _Mg_Sweat_Req = 0
                _S_Sweat_Req = 0
                _Cl_Sweat_Req = 0

                ' Sweat losses of K and Na step up in three temperature bands, tested in order, so
                ' each Case sees only values the earlier ones let through. Below 25 there are
                ' none. From 25 up to but not including 30, _FBW 600 gives K 0.24 and Na 0.6. At
                ' 30 and above it gives K 2.4 and Na 3.0. A value of exactly 25 or 30 falls in the
                ' higher band.
                Select Case _Temp
                    Case Is < 25
                        _K_Sweat_Req = 0
                        _Na_Sweat_Req = 0
                    Case Is < 30
                        _K_Sweat_Req = 0.04 * (_FBW / 100!)
                        _Na_Sweat_Req = 0.1 * (_FBW / 100!)
                    Case Else
                        _K_Sweat_Req = 0.4 * (_FBW / 100!)
                        _Na_Sweat_Req = 0.5 * (_FBW / 100!)
                End Select

                _Fe_Sweat_Req = 0
                _Zn_Sweat_Req = 0
                _Cu_Sweat_Req = 0
                _Mn_Sweat_Req = 0
                _Se_Sweat_Req = 0
                _Co_Sweat_Req = 0
                _I_Sweat_Req = 0
                _VitA_Sweat_Req = 0
                _VitD_Sweat_Req = 0
                _VitE_Sweat_Req = 0

                '________________________'
                'Total Maintenance Requirements
                _Ca_Maint_Req = _Ca_Fecal_Req + _Ca_Urine_Req + _Ca_Misc_Req + _Ca_Sweat_Req
                ' Each maintenance total is the plain sum of its four route fields, as for Ca just
                ' above. For a calved lactating cow of 600 kg eating 20 kg DM at _Temp 27: Ca is
                ' 18.6 + 0.48 = 19.08, P is 20 + 1.2 = 21.2 and K is 122 + 22.8 + 0.24 = 145.04.
                _P_Maint_Req = _P_Fecal_Req + _P_Urine_Req + _P_Misc_Req + _P_Sweat_Req
                _Mg_Maint_Req = _Mg_Fecal_Req + _Mg_Urine_Req + _Mg_Misc_Req + _Mg_Sweat_Req
                _K_Maint_Req = _K_Fecal_Req + _K_Urine_Req + _K_Misc_Req + _K_Sweat_Req
                _S_Maint_Req = _S_Fecal_Req + _S_Urine_Req + _S_Misc_Req + _S_Sweat_Req
                _Na_Maint_Req = _Na_Fecal_Req + _Na_Urine_Req + _Na_Misc_Req + _Na_Sweat_Req
                _Cl_Maint_Req = _Cl_Fecal_Req + _Cl_Urine_Req + _Cl_Misc_Req + _Cl_Sweat_Req
                _Fe_Maint_Req = _Fe_Fecal_Req + _Fe_Urine_Req + _Fe_Misc_Req + _Fe_Sweat_Req
                _Zn_Maint_Req = _Zn_Fecal_Req + _Zn_Urine_Req + _Zn_Misc_Req + _Zn_Sweat_Req
                _Cu_Maint_Req = _Cu_Fecal_Req + _Cu_Urine_Req + _Cu_Misc_Req + _Cu_Sweat_Req
                _Mn_Maint_Req = _Mn_Fecal_Req + _Mn_Urine_Req + _Mn_Misc_Req + _Mn_Sweat_Req
                _Se_Maint_Req = _Se_Fecal_Req + _Se_Urine_Req + _Se_Misc_Req + _Se_Sweat_Req
                _Co_Maint_Req = _Co_Fecal_Req + _Co_Urine_Req + _Co_Misc_Req + _Co_Sweat_Req
                _I_Maint_Req = _I_Fecal_Req + _I_Urine_Req + _I_Misc_Req + _I_Sweat_Req
                _VitA_Maint_Req = _VitA_Fecal_Req + _VitA_Urine_Req + _VitA_Misc_Req + _VitA_Sweat_Req
                _VitD_Maint_Req = _VitD_Fecal_Req + _VitD_Urine_Req + _VitD_Misc_Req + _VitD_Sweat_Req
                _VitE_Maint_Req = _VitE_Fecal_Req + _VitE_Urine_Req + _VitE_Misc_Req + _VitE_Sweat_Req


                '______________________________________________________________________
                'NASEM 2021 - Mineral Requirements
                'Fecal Requirements - mineral requirements in mg
                _Ca_Fecal_Req_NASEM = 0.9 * _TotalDMFed
                ' The _NASEM set is built the same way but mostly from dry matter fed, read from
                ' the class field _TotalDMFed rather than through _GIT. Lactating and dry cows
                ' share the higher fecal P rate: with 20 kg DM that is 20, against 16 for other
                ' types.
                If _AnimalType = "Lactating Dairy Cow" Or AnimalType = "Dry Cow" Then
                    _P_Fecal_Req_NASEM = _TotalDMFed   'NASEM 2021 requirements
                Else
                    _P_Fecal_Req_NASEM = 0.8 * _TotalDMFed
                End If

                ' With 20 kg DM this gives K 50, Na 29, Mg 6, Cl 22.2 and Zn 100. Cu and Mn follow
                ' _FBW instead, giving 8.7 and 1.56 for 600 kg.
                _K_Fecal_Req_NASEM = 2.5 * _TotalDMFed
                _Na_Fecal_Req_NASEM = 1.45 * _TotalDMFed
                _Mg_Fecal_Req_NASEM = 0.3 * _TotalDMFed
                _S_Fecal_Req_NASEM = 0
                _Cl_Fecal_Req_NASEM = 1.11 * _TotalDMFed
                _Fe_Fecal_Req_NASEM = 0
                _Zn_Fecal_Req_NASEM = 5 * _TotalDMFed
                _Cu_Fecal_Req_NASEM = 0.0145 * _FBW
                _Mn_Fecal_Req_NASEM = 0.0026 * _FBW
                _Se_Fecal_Req_NASEM = 0
                _Co_Fecal_Req_NASEM = 0
                ' Iodine scales with body weight raised to 0.528. The ^ operator works in Double
                ' before the result is stored: 600 kg gives 0.216 * 29.30, about 6.33. A zero
                ' weight gives 0.
                _I_Fecal_Req_NASEM = 0.216 * (_FBW ^ 0.528)
                _VitA_Fecal_Req_NASEM = 0
                _VitD_Fecal_Req_NASEM = 0
                _VitE_Fecal_Req_NASEM = 0

                'Urinary Requirements'
                _Ca_Urine_Req_NASEM = 0
                ' For 600 kg, urinary P is 0.36 and Mg is 0.42; Ca has no urinary term in this
                ' set.
                _P_Urine_Req_NASEM = 0.0006 * _FBW
                _Mg_Urine_Req_NASEM = 0.0007 * _FBW

                ' Any positive _MilkProduction gives 0.2 * 600 = 120, and zero or less gives 0.07
                ' * 600 = 42.
                If _MilkProduction > 0 Then
                    _K_Urine_Req_NASEM = 0.2 * _FBW
                Else
                    _K_Urine_Req_NASEM = 0.07 * _FBW
                End If

                _S_Urine_Req_NASEM = 0
                _Na_Urine_Req_NASEM = 0
                _Cl_Urine_Req_NASEM = 0
                _Fe_Urine_Req_NASEM = 0
                _Zn_Urine_Req_NASEM = 0
                _Cu_Urine_Req_NASEM = 0
                _Mn_Urine_Req_NASEM = 0
                _Se_Urine_Req_NASEM = 0
                _Co_Urine_Req_NASEM = 0
                _I_Urine_Req_NASEM = 0
                _VitA_Urine_Req_NASEM = 0
                _VitD_Urine_Req_NASEM = 0
                _VitE_Urine_Req_NASEM = 0

                'Miscellaneous Mineral Requirements'
                _Ca_Misc_Req_NASEM = 0
                ' This set has no miscellaneous or sweat term, including iodine and the
                ' temperature-driven K and Na. So the _NASEM maintenance totals never depend on
                ' _Temp, and milk yield enters them only through urinary K.
                _P_Misc_Req_NASEM = 0
                _Mg_Misc_Req_NASEM = 0
                _K_Misc_Req_NASEM = 0
                _S_Misc_Req_NASEM = 0
                _Na_Misc_Req_NASEM = 0
                _Cl_Misc_Req_NASEM = 0
                _Fe_Misc_Req_NASEM = 0
                _Zn_Misc_Req_NASEM = 0
                _Cu_Misc_Req_NASEM = 0
                _Mn_Misc_Req_NASEM = 0
                _Se_Misc_Req_NASEM = 0
                _Co_Misc_Req_NASEM = 0
                _I_Misc_Req_NASEM = 0
                _VitA_Misc_Req_NASEM = 0
                _VitD_Misc_Req_NASEM = 0
                _VitE_Misc_Req_NASEM = 0

                'Sweat Requirements'
                _Ca_Sweat_Req_NASEM = 0
                _P_Sweat_Req_NASEM = 0
                _Mg_Sweat_Req_NASEM = 0
                _S_Sweat_Req_NASEM = 0
                _Cl_Sweat_Req_NASEM = 0
                _K_Sweat_Req_NASEM = 0
                _Na_Sweat_Req_NASEM = 0
                _Fe_Sweat_Req_NASEM = 0
                _Zn_Sweat_Req_NASEM = 0
                _Cu_Sweat_Req_NASEM = 0
                _Mn_Sweat_Req_NASEM = 0
                _Se_Sweat_Req_NASEM = 0
                _Co_Sweat_Req_NASEM = 0
                _I_Sweat_Req_NASEM = 0
                _VitA_Sweat_Req_NASEM = 0
                _VitD_Sweat_Req_NASEM = 0
                _VitE_Sweat_Req_NASEM = 0

                '________________________'
                'Total Maintenance Requirements
                _Ca_Maint_Req_NASEM = _Ca_Fecal_Req_NASEM + _Ca_Urine_Req_NASEM + _Ca_Misc_Req_NASEM + _Ca_Sweat_Req_NASEM
                ' As before, each total sums its four route fields. With 20 kg DM and 600 kg, Ca
                ' is 0.9 * 20 = 18, and P for a lactating cow is 20 + 0.36 = 20.36.
                _P_Maint_Req_NASEM = _P_Fecal_Req_NASEM + _P_Urine_Req_NASEM + _P_Misc_Req_NASEM + _P_Sweat_Req_NASEM
                _Mg_Maint_Req_NASEM = _Mg_Fecal_Req_NASEM + _Mg_Urine_Req_NASEM + _Mg_Misc_Req_NASEM + _Mg_Sweat_Req_NASEM
                _K_Maint_Req_NASEM = _K_Fecal_Req_NASEM + _K_Urine_Req_NASEM + _K_Misc_Req_NASEM + _K_Sweat_Req_NASEM
                _S_Maint_Req_NASEM = _S_Fecal_Req_NASEM + _S_Urine_Req_NASEM + _S_Misc_Req_NASEM + _S_Sweat_Req_NASEM
                _Na_Maint_Req_NASEM = _Na_Fecal_Req_NASEM + _Na_Urine_Req_NASEM + _Na_Misc_Req_NASEM + _Na_Sweat_Req_NASEM
                _Cl_Maint_Req_NASEM = _Cl_Fecal_Req_NASEM + _Cl_Urine_Req_NASEM + _Cl_Misc_Req_NASEM + _Cl_Sweat_Req_NASEM
                _Fe_Maint_Req_NASEM = _Fe_Fecal_Req_NASEM + _Fe_Urine_Req_NASEM + _Fe_Misc_Req_NASEM + _Fe_Sweat_Req_NASEM
                _Zn_Maint_Req_NASEM = _Zn_Fecal_Req_NASEM + _Zn_Urine_Req_NASEM + _Zn_Misc_Req_NASEM + _Zn_Sweat_Req_NASEM
                _Cu_Maint_Req_NASEM = _Cu_Fecal_Req_NASEM + _Cu_Urine_Req_NASEM + _Cu_Misc_Req_NASEM + _Cu_Sweat_Req_NASEM
                _Mn_Maint_Req_NASEM = _Mn_Fecal_Req_NASEM + _Mn_Urine_Req_NASEM + _Mn_Misc_Req_NASEM + _Mn_Sweat_Req_NASEM
                _Se_Maint_Req_NASEM = _Se_Fecal_Req_NASEM + _Se_Urine_Req_NASEM + _Se_Misc_Req_NASEM + _Se_Sweat_Req_NASEM
                _Co_Maint_Req_NASEM = _Co_Fecal_Req_NASEM + _Co_Urine_Req_NASEM + _Co_Misc_Req_NASEM + _Co_Sweat_Req_NASEM
                _I_Maint_Req_NASEM = _I_Fecal_Req_NASEM + _I_Urine_Req_NASEM + _I_Misc_Req_NASEM + _I_Sweat_Req_NASEM
                _VitA_Maint_Req_NASEM = _VitA_Fecal_Req_NASEM + _VitA_Urine_Req_NASEM + _VitA_Misc_Req_NASEM + _VitA_Sweat_Req_NASEM
                _VitD_Maint_Req_NASEM = _VitD_Fecal_Req_NASEM + _VitD_Urine_Req_NASEM + _VitD_Misc_Req_NASEM + _VitD_Sweat_Req_NASEM
                _VitE_Maint_Req_NASEM = _VitE_Fecal_Req_NASEM + _VitE_Urine_Req_NASEM + _VitE_Misc_Req_NASEM + _VitE_Sweat_Req_NASEM


            ' Every breed type other than "Dairy" lands here. All route fields in both sets are
            ' set to zero. Only Ca and P maintenance are derived, from _SBW rather than _FBW, just
            ' below.
            Case Else 'Beef, Dual Purpose, and Growing/Finishing
                _Ca_Fecal_Req = 0
                _P_Fecal_Req = 0
                _Mg_Fecal_Req = 0
                _K_Fecal_Req = 0
                _S_Fecal_Req = 0
                _Na_Fecal_Req = 0
                _Cl_Fecal_Req = 0
                _Fe_Fecal_Req = 0
                _Zn_Fecal_Req = 0
                _Cu_Fecal_Req = 0
                _Mn_Fecal_Req = 0
                _Se_Fecal_Req = 0
                _Co_Fecal_Req = 0
                _I_Fecal_Req = 0
                _VitA_Fecal_Req = 0
                _VitD_Fecal_Req = 0
                _VitE_Fecal_Req = 0

                'Urinary Requirements'
                _Ca_Urine_Req = 0
                _P_Urine_Req = 0
                _Mg_Urine_Req = 0
                _K_Urine_Req = 0
                _S_Urine_Req = 0
                _Na_Urine_Req = 0
                _Cl_Urine_Req = 0
                _Fe_Urine_Req = 0
                _Zn_Urine_Req = 0
                _Cu_Urine_Req = 0
                _Mn_Urine_Req = 0
                _Se_Urine_Req = 0
                _Co_Urine_Req = 0
                _I_Urine_Req = 0
                _VitA_Urine_Req = 0
                _VitD_Urine_Req = 0
                _VitE_Urine_Req = 0

                'Miscellaneous Mineral Requirements'
                _Ca_Misc_Req = 0
                _P_Misc_Req = 0
                _Mg_Misc_Req = 0
                _K_Misc_Req = 0
                _S_Misc_Req = 0
                _Na_Misc_Req = 0
                _Cl_Misc_Req = 0
                _Fe_Misc_Req = 0
                _Zn_Misc_Req = 0
                _Cu_Misc_Req = 0
                _Mn_Misc_Req = 0
                _Se_Misc_Req = 0
                _Co_Misc_Req = 0
                _I_Misc_Req = 0
                _VitA_Misc_Req = 0
                _VitD_Misc_Req = 0
                _VitE_Misc_Req = 0

                'Sweat Requirements'
                _Ca_Sweat_Req = 0
                _P_Sweat_Req = 0
                _Mg_Sweat_Req = 0
                _K_Sweat_Req = 0
                _S_Sweat_Req = 0
                _Na_Sweat_Req = 0
                _Cl_Sweat_Req = 0
                _Fe_Sweat_Req = 0
                _Zn_Sweat_Req = 0
                _Cu_Sweat_Req = 0
                _Mn_Sweat_Req = 0
                _Se_Sweat_Req = 0
                _Co_Sweat_Req = 0
                _I_Sweat_Req = 0
                _VitA_Sweat_Req = 0
                _VitD_Sweat_Req = 0
                _VitE_Sweat_Req = 0

                '________________________'
                'Total Maintenance Requirements
                _Ca_Maint_Req = (0.0154 * _SBW) / 0.5       'NASEM 2021 - Table 5-17
                ' With _SBW 500, Ca maintenance is 0.0154 * 500 / 0.5 = 15.4 and P is 0.016 * 500
                ' / 0.68, about 11.76. Every other maintenance total, and every _NASEM total, is
                ' zero on this path.
                _P_Maint_Req = (0.016 * _SBW) / 0.68        'NASEM 2021 - Table 5-15

                _Mg_Maint_Req = 0
                _K_Maint_Req = 0
                _S_Maint_Req = 0
                _Na_Maint_Req = 0
                _Cl_Maint_Req = 0
                _Fe_Maint_Req = 0
                _Zn_Maint_Req = 0
                _Cu_Maint_Req = 0
                _Mn_Maint_Req = 0
                _Se_Maint_Req = 0
                _Co_Maint_Req = 0
                _I_Maint_Req = 0
                _VitA_Maint_Req = 0
                _VitD_Maint_Req = 0
                _VitE_Maint_Req = 0

                'NASEM 2021 - Mineral Requirements
                'Fecal Requirements - mineral requirements in mg'
                _Ca_Fecal_Req_NASEM = 0
                _P_Fecal_Req_NASEM = 0
                _Mg_Fecal_Req_NASEM = 0
                _K_Fecal_Req_NASEM = 0
                _S_Fecal_Req_NASEM = 0
                _Na_Fecal_Req_NASEM = 0
                _Cl_Fecal_Req_NASEM = 0
                _Fe_Fecal_Req_NASEM = 0
                _Zn_Fecal_Req_NASEM = 0
                _Cu_Fecal_Req_NASEM = 0
                _Mn_Fecal_Req_NASEM = 0
                _Se_Fecal_Req_NASEM = 0
                _Co_Fecal_Req_NASEM = 0
                _I_Fecal_Req_NASEM = 0
                _VitA_Fecal_Req_NASEM = 0
                _VitD_Fecal_Req_NASEM = 0
                _VitE_Fecal_Req_NASEM = 0

                'Urinary Requirements'
                _Ca_Urine_Req_NASEM = 0
                _P_Urine_Req_NASEM = 0
                _Mg_Urine_Req_NASEM = 0
                _K_Urine_Req_NASEM = 0
                _S_Urine_Req_NASEM = 0
                _Na_Urine_Req_NASEM = 0
                _Cl_Urine_Req_NASEM = 0
                _Fe_Urine_Req_NASEM = 0
                _Zn_Urine_Req_NASEM = 0
                _Cu_Urine_Req_NASEM = 0
                _Mn_Urine_Req_NASEM = 0
                _Se_Urine_Req_NASEM = 0
                _Co_Urine_Req_NASEM = 0
                _I_Urine_Req_NASEM = 0
                _VitA_Urine_Req_NASEM = 0
                _VitD_Urine_Req_NASEM = 0
                _VitE_Urine_Req_NASEM = 0

                'Miscellaneous Mineral Requirements'
                _Ca_Misc_Req_NASEM = 0
                _P_Misc_Req_NASEM = 0
                _Mg_Misc_Req_NASEM = 0
                _K_Misc_Req_NASEM = 0
                _S_Misc_Req_NASEM = 0
                _Na_Misc_Req_NASEM = 0
                _Cl_Misc_Req_NASEM = 0
                _Fe_Misc_Req_NASEM = 0
                _Zn_Misc_Req_NASEM = 0
                _Cu_Misc_Req_NASEM = 0
                _Mn_Misc_Req_NASEM = 0
                _Se_Misc_Req_NASEM = 0
                _Co_Misc_Req_NASEM = 0
                _I_Misc_Req_NASEM = 0
                _VitA_Misc_Req_NASEM = 0
                _VitD_Misc_Req_NASEM = 0
                _VitE_Misc_Req_NASEM = 0

                'Sweat Requirements'
                _Ca_Sweat_Req_NASEM = 0
                _P_Sweat_Req_NASEM = 0
                _Mg_Sweat_Req_NASEM = 0
                _K_Sweat_Req_NASEM = 0
                _S_Sweat_Req_NASEM = 0
                _Na_Sweat_Req_NASEM = 0
                _Cl_Sweat_Req_NASEM = 0
                _Fe_Sweat_Req_NASEM = 0
                _Zn_Sweat_Req_NASEM = 0
                _Cu_Sweat_Req_NASEM = 0
                _Mn_Sweat_Req_NASEM = 0
                _Se_Sweat_Req_NASEM = 0
                _Co_Sweat_Req_NASEM = 0
                _I_Sweat_Req_NASEM = 0
                _VitA_Sweat_Req_NASEM = 0
                _VitD_Sweat_Req_NASEM = 0
                _VitE_Sweat_Req_NASEM = 0

                '________________________'
                'Total Maintenance Requirements
                _Ca_Maint_Req_NASEM = 0
                _P_Maint_Req_NASEM = 0
                _Mg_Maint_Req_NASEM = 0
                _K_Maint_Req_NASEM = 0
                _S_Maint_Req_NASEM = 0
                _Na_Maint_Req_NASEM = 0
                _Cl_Maint_Req_NASEM = 0
                _Fe_Maint_Req_NASEM = 0
                _Zn_Maint_Req_NASEM = 0
                _Cu_Maint_Req_NASEM = 0
                _Mn_Maint_Req_NASEM = 0
                _Se_Maint_Req_NASEM = 0
                _Co_Maint_Req_NASEM = 0
                _I_Maint_Req_NASEM = 0
                _VitA_Maint_Req_NASEM = 0
                _VitD_Maint_Req_NASEM = 0
                _VitE_Maint_Req_NASEM = 0
        End Select

        ' Second stage: totals. Ca and P are summed the same way for every breed type, adding the
        ' Ca_Req and P_Req properties of _Uterus, _MG and _Growth to maintenance. For non-dairy
        ' cattle the maintenance part is the _SBW figure, such as 15.4 plus whatever those three
        ' report.
        _Total_Ca_Req = _Ca_Maint_Req + _Uterus.Ca_Req + _MG.Ca_Req + _Growth.Ca_Req
        _Total_P_Req = _P_Maint_Req + _Uterus.P_Req + _MG.P_Req + _Growth.P_Req

        ' The other nutrients split by breed type again. Dairy adds the same three requirement
        ' sources to maintenance, while other breeds use fixed rates per kg of dry matter and do
        ' not read those sources for these nutrients.
        Select Case _BreedType
            Case "Dairy"
                _Total_Mg_Req = _Mg_Maint_Req + _Uterus.Mg_Req + _MG.Mg_Req + _Growth.Mg_Req
                _Total_K_Req = _K_Maint_Req + _Uterus.K_Req + _MG.K_Req + _Growth.K_Req
                _Total_Na_Req = _Na_Maint_Req + _Uterus.Na_Req + _MG.Na_Req + _Growth.Na_Req
                _Total_Cl_Req = _Cl_Maint_Req + _Uterus.Cl_Req + _MG.Cl_Req + _Growth.Cl_Req
                _Total_Fe_Req = _Fe_Maint_Req + _Uterus.Fe_Req + _MG.Fe_Req + _Growth.Fe_Req
                _Total_Zn_Req = _Zn_Maint_Req + _Uterus.Zn_Req + _MG.Zn_Req + _Growth.Zn_Req
                _Total_Cu_Req = _Cu_Maint_Req + _Uterus.Cu_Req + _MG.Cu_Req + _Growth.Cu_Req
                _Total_Mn_Req = _Mn_Maint_Req + _Uterus.Mn_Req + _MG.Mn_Req + _Growth.Mn_Req
                _Total_I_Req = _I_Maint_Req + _Uterus.I_Req + _MG.I_Req + _Growth.I_Req 'NRC (1994)

                ' For dairy, the S, Se and Co totals come from dry matter alone and skip
                ' maintenance and the other sources; 20 kg DM gives S 40, Se 6 and Co 2.2.
                _Total_S_Req = 2 * _GIT.TotalDMFed        'NRC (1994)-Page 212
                _Total_Se_Req = 0.3 * _GIT.TotalDMFed
                _Total_Co_Req = (0.11 * _GIT.TotalDMFed)

                ' Vitamin A uses the lower 0.08 rate only for a "Replacement Heifer" under 259
                ' days pregnant, so a 400 kg heifer at 200 days needs 32 IU/d. At 259 days or
                ' more, or for any other type, it is 0.11 * _FBW, which is 44 for the same weight.
                If _AnimalType = "Replacement Heifer" And _DaysPreg < 259 Then
                    _Total_VitA_Req = (0.08 * _FBW)        ' IU/d- The Model of Cattle and Sheep Growth, Repro, and Lact ver 1.3 (2013)
                Else
                    _Total_VitA_Req = (0.11 * _FBW)        ' IU/d- 330 IU * 396/1000*(Milk yield/15.9 kg/d) - NRC (1994)-Page 213, Overiding NRC (2000) since number is too high
                End If
                ' Vitamin D is 0.03 per kg for every dairy animal, 18 for 600 kg. Unsuffixed
                ' vitamin E is not set in this Select; it is assigned for all breeds after it.
                _Total_VitD_Req = (0.03 * _FBW)        'IU/d- The Model of Cattle and Sheep Growth, Repro, and Lact ver 1.3 (2013)

                'Total NASEM Requirements
                _Total_Ca_Req_NASEM = _Ca_Maint_Req_NASEM + _Uterus.Ca_Req_NASEM + _MG.Ca_Req_NASEM + _Growth.Ca_Req_NASEM
                ' The _NASEM totals mirror the unsuffixed ones, adding the _NASEM properties of
                ' _Uterus, _MG and _Growth to the _NASEM maintenance fields. In the lactating
                ' example, Ca starts from 18 and P from 20.36 before those sources are added.
                _Total_P_Req_NASEM = _P_Maint_Req_NASEM + _Uterus.P_Req_NASEM + _MG.P_Req_NASEM + _Growth.P_Req_NASEM
                _Total_Mg_Req_NASEM = _Mg_Maint_Req_NASEM + _Uterus.Mg_Req_NASEM + _MG.Mg_Req_NASEM + _Growth.Mg_Req_NASEM
                _Total_K_Req_NASEM = _K_Maint_Req_NASEM + _Uterus.K_Req_NASEM + _MG.K_Req_NASEM + _Growth.K_Req_NASEM
                _Total_Na_Req_NASEM = _Na_Maint_Req_NASEM + _Uterus.Na_Req_NASEM + _MG.Na_Req_NASEM + _Growth.Na_Req_NASEM
                _Total_Cl_Req_NASEM = _Cl_Maint_Req_NASEM + _Uterus.Cl_Req_NASEM + _MG.Cl_Req_NASEM + _Growth.Cl_Req_NASEM
                _Total_Fe_Req_NASEM = _Fe_Maint_Req_NASEM + _Uterus.Fe_Req_NASEM + _MG.Fe_Req_NASEM + _Growth.Fe_Req_NASEM
                _Total_Zn_Req_NASEM = _Zn_Maint_Req_NASEM + _Uterus.Zn_Req_NASEM + _MG.Zn_Req_NASEM + _Growth.Zn_Req_NASEM
                _Total_Cu_Req_NASEM = _Cu_Maint_Req_NASEM + _Uterus.Cu_Req_NASEM + _MG.Cu_Req_NASEM + _Growth.Cu_Req_NASEM
                _Total_Mn_Req_NASEM = _Mn_Maint_Req_NASEM + _Uterus.Mn_Req_NASEM + _MG.Mn_Req_NASEM + _Growth.Mn_Req_NASEM
                _Total_I_Req_NASEM = _I_Maint_Req_NASEM + _Uterus.I_Req_NASEM + _MG.I_Req_NASEM + _Growth.I_Req_NASEM 'NRC (1994)

                ' S and Se keep the same dry-matter rates as the unsuffixed set, while Co rises to
                ' 0.2 per kg, 4 for 20 kg DM.
                _Total_S_Req_NASEM = 2 * _TotalDMFed        'NRC (1994)-Page 212
                _Total_Se_Req_NASEM = 0.3 * _TotalDMFed
                _Total_Co_Req_NASEM = 0.2 * _TotalDMFed

                ' A lactating cow producing more than 35 of milk gets 0.1 more vitamin A per unit
                ' above 35: 600 kg and 40 of milk give 66 + 5 * 0.1 = 66.5. At 35 or below, and
                ' for other types, it is 0.11 * _FBW.
                If _AnimalType = "Lactating Dairy Cow" And _MilkProduction > 35 Then
                    _Total_VitA_Req_NASEM = 0.11 * FBW + (_MilkProduction - 35) * 0.1 'IU/d 
                Else
                    _Total_VitA_Req_NASEM = (0.11 * _FBW)        ' IU/d- 330 IU * 396/1000*(Milk yield/15.9 kg/d) - NRC (1994)-Page 213, Overiding NRC (2000) since number is too high
                End If
                ' Vitamin D rises to 0.04 per kg only while a lactating cow is producing milk, 24
                ' for 600 kg; otherwise it is 0.032 * _FBW, 19.2.
                If _AnimalType = "Lactating Dairy Cow" And _MilkProduction > 0 Then
                    _Total_VitD_Req_NASEM = (0.04 * _FBW)        'IU/d
                Else
                    _Total_VitD_Req_NASEM = (0.032 * _FBW)
                End If
                ' Dry cows step up vitamin E at 259 days pregnant, from 2 to 3 per kg of _FBW,
                ' which is 1200 then 1800 for 600 kg. Every other type gets 0.8 per kg, 480.
                If _AnimalType = "Dry Cow" Then
                    If _DaysPreg < 259 Then
                        _Total_VitE_Req_NASEM = (2 * _FBW)
                    Else
                        _Total_VitE_Req_NASEM = (3 * _FBW)
                    End If
                Else
                    _Total_VitE_Req_NASEM = (0.8 * _FBW)
                End If


            Case Else 'Beef, Dual Purpose, and Growing/Finishing
                ' Non-dairy animals strictly between 0 and 90 days after calving get the higher
                ' Mg, K, Na and vitamin A rates: 10 kg DM gives Mg 20, K 70, Na 10 and vitamin A
                ' 39. Day 0, and day 90 onward, use the branch below.
                If _DaysSinceCalving > 0 And _DaysSinceCalving < 90 Then        'Only see needed for this in the 1st 90 days of lactation
                    _Total_Mg_Req = (2 * _GIT.TotalDMFed)
                    _Total_K_Req = (7 * _GIT.TotalDMFed)
                    _Total_Na_Req = (1 * _GIT.TotalDMFed)
                    _Total_VitA_Req = (3.9 * _GIT.TotalDMFed)
                Else
                    ' Outside that window, the three listed types get lower Mg and vitamin A rates
                    ' than any other type, for example 10 against 12 and 22 against 28 for 10 kg
                    ' DM. K and Na use one rate for all types.
                    Select Case _AnimalType
                        Case "Replacement Heifer", "Dual Purpose", "Growing/Finishing"
                            _Total_Mg_Req = 1 * _GIT.TotalDMFed 'NRC (2000)-Page 286 
                            _Total_VitA_Req = (2.2 * _GIT.TotalDMFed) 'Updated based on NRC (1996 - pg 237) factors for for NRC (1994-Page 213)
                        Case Else
                            _Total_Mg_Req = 1.2 * _GIT.TotalDMFed 'Corrected to match value in NRC (2000)-Page 286
                            _Total_VitA_Req = (2.8 * _GIT.TotalDMFed) 'Updated based on NRC (1996 - pg 237) factors for for NRC (1994-Page 213)
                    End Select
                    _Total_K_Req = (6 * _GIT.TotalDMFed)  'NRC (2000)-Page 286
                    _Total_Na_Req = 0.7 * _GIT.TotalDMFed 'Corrected to match value in NRC (2000)-Page 286
                End If
                ' The rest are flat rates per kg of dry matter for all non-dairy cattle. For 10 kg
                ' DM that is S 15, Fe 500, Zn 300, Cu 100, Se 1, Co 1, I 0.5 and vitamin D 2.75,
                ' with Cl fixed at zero.
                _Total_S_Req = 1.5 * _GIT.TotalDMFed 'NRC (1994)-Page 212
                _Total_Cl_Req = 0
                _Total_Fe_Req = 50 * _GIT.TotalDMFed
                _Total_Zn_Req = 30 * _GIT.TotalDMFed
                _Total_Cu_Req = 10 * _GIT.TotalDMFed
                ' Mn is 20 per kg for "Replacement Heifer" and "Growing/Finishing" and 40 for any
                ' other type, so 200 or 400 for 10 kg DM.
                If _AnimalType = "Replacement Heifer" Or _AnimalType = "Growing/Finishing" Then 'NRC (2000)
                    _Total_Mn_Req = 20 * _GIT.TotalDMFed
                Else
                    _Total_Mn_Req = 40 * _GIT.TotalDMFed 'NRC (1994)-Page 212
                End If
                _Total_Se_Req = 0.1 * _GIT.TotalDMFed
                _Total_Co_Req = (0.1 * _GIT.TotalDMFed)
                _Total_I_Req = (0.05 * _GIT.TotalDMFed)
                _Total_VitD_Req = (0.275 * _GIT.TotalDMFed) 'NRC (2000)-Page 286
        End Select

        ' Unsuffixed vitamin E is set here for every breed type, after both branches: 1.6 per kg
        ' of _FBW for "Dry Cow" and 0.8 otherwise, so 960 or 480 at 600 kg.
        Select Case _AnimalType
            Case "Dry Cow"
                _Total_VitE_Req = (1.6 * _FBW)
            Case Else
                _Total_VitE_Req = (0.8 * _FBW)
        End Select

        ' Third stage: each balance is supply minus total requirement, so a negative value is a
        ' shortfall. Dairy takes supply from the _GIT *_Total_Avail properties and their _NASEM
        ' counterparts; for example, 25 available against a total of 22 gives 3, and 18 against 22
        ' gives -4.
        If _BreedType = "Dairy" Then
            'Calcuate Balance
            _Ca_Balance = _GIT.Ca_Total_Avail - _Total_Ca_Req
            _P_Balance = _GIT.P_Total_Avail - _Total_P_Req
            _Mg_Balance = _GIT.Mg_Total_Avail - _Total_Mg_Req
            _K_Balance = _GIT.K_Total_Avail - _Total_K_Req
            _S_Balance = _GIT.S_Total_Avail - _Total_S_Req
            _Na_Balance = _GIT.Na_Total_Avail - _Total_Na_Req
            _Cl_Balance = _GIT.Cl_Total_Avail - _Total_Cl_Req
            _Fe_Balance = _GIT.Fe_Total_Avail - _Total_Fe_Req
            _Zn_Balance = _GIT.Zn_Total_Avail - _Total_Zn_Req
            _Cu_Balance = _GIT.Cu_Total_Avail - _Total_Cu_Req
            _Mn_Balance = _GIT.Mn_Total_Avail - _Total_Mn_Req
            _Se_Balance = _GIT.Se_Total_Avail - _Total_Se_Req
            _Co_Balance = _GIT.Co_Total_Avail - _Total_Co_Req
            _I_Balance = _GIT.I_Total_Avail - _Total_I_Req
            _VitA_Balance = _GIT.VitA_Total_Avail - _Total_VitA_Req
            _VitD_Balance = _GIT.VitD_Total_Avail - _Total_VitD_Req
            _VitE_Balance = _GIT.VitE_Total_Avail - _Total_VitE_Req

            'Calcuate NASEM Balance
            _Ca_Balance_NASEM = _GIT.Ca_Total_Avail_NASEM - _Total_Ca_Req_NASEM
            _P_Balance_NASEM = _GIT.P_Total_Avail_NASEM - _Total_P_Req_NASEM
            _Mg_Balance_NASEM = _GIT.Mg_Total_Avail_NASEM - _Total_Mg_Req_NASEM
            _K_Balance_NASEM = _GIT.K_Total_Avail_NASEM - _Total_K_Req_NASEM
            _S_Balance_NASEM = _GIT.S_Total_Avail_NASEM - _Total_S_Req_NASEM
            _Na_Balance_NASEM = _GIT.Na_Total_Avail_NASEM - _Total_Na_Req_NASEM
            _Cl_Balance_NASEM = _GIT.Cl_Total_Avail_NASEM - _Total_Cl_Req_NASEM
            _Fe_Balance_NASEM = _GIT.Fe_Total_Avail_NASEM - _Total_Fe_Req_NASEM
            _Zn_Balance_NASEM = _GIT.Zn_Total_Avail_NASEM - _Total_Zn_Req_NASEM
            _Cu_Balance_NASEM = _GIT.Cu_Total_Avail_NASEM - _Total_Cu_Req_NASEM
            _Mn_Balance_NASEM = _GIT.Mn_Total_Avail_NASEM - _Total_Mn_Req_NASEM
            _Se_Balance_NASEM = _GIT.Se_Total_Avail_NASEM - _Total_Se_Req_NASEM
            _Co_Balance_NASEM = _GIT.Co_Total_Avail_NASEM - _Total_Co_Req_NASEM
            _I_Balance_NASEM = _GIT.I_Total_Avail_NASEM - _Total_I_Req_NASEM
            _VitA_Balance_NASEM = _GIT.VitA_Total_Avail_NASEM - _Total_VitA_Req_NASEM
            _VitD_Balance_NASEM = _GIT.VitD_Total_Avail_NASEM - _Total_VitD_Req_NASEM
            _VitE_Balance_NASEM = _GIT.VitE_Total_Avail_NASEM - _Total_VitE_Req_NASEM

        Else
            ' Other breeds subtract from the _GIT *_Total properties instead of *_Total_Avail.
            ' They have no _NASEM requirements, so their _NASEM balances are set to zero.
            _Ca_Balance = _GIT.Ca_Total - _Total_Ca_Req
            _P_Balance = _GIT.P_Total - _Total_P_Req
            _Mg_Balance = _GIT.Mg_Total - _Total_Mg_Req
            _K_Balance = _GIT.K_Total - _Total_K_Req
            _S_Balance = _GIT.S_Total - _Total_S_Req
            _Na_Balance = _GIT.Na_Total - _Total_Na_Req
            _Cl_Balance = _GIT.Cl_Total - _Total_Cl_Req
            _Fe_Balance = _GIT.Fe_Total - _Total_Fe_Req
            _Zn_Balance = _GIT.Zn_Total - _Total_Zn_Req
            _Cu_Balance = _GIT.Cu_Total - _Total_Cu_Req
            _Mn_Balance = _GIT.Mn_Total - _Total_Mn_Req
            _Se_Balance = _GIT.Se_Total - _Total_Se_Req
            _Co_Balance = _GIT.Co_Total - _Total_Co_Req
            _I_Balance = _GIT.I_Total - _Total_I_Req
            _VitA_Balance = _GIT.VitA_Total - _Total_VitA_Req
            _VitD_Balance = _GIT.VitD_Total - _Total_VitD_Req
            _VitE_Balance = _GIT.VitE_Total - _Total_VitE_Req

            _Ca_Balance_NASEM = 0
            _P_Balance_NASEM = 0
            _Mg_Balance_NASEM = 0
            _K_Balance_NASEM = 0
            _S_Balance_NASEM = 0
            _Na_Balance_NASEM = 0
            _Cl_Balance_NASEM = 0
            _Fe_Balance_NASEM = 0
            _Zn_Balance_NASEM = 0
            _Cu_Balance_NASEM = 0
            _Mn_Balance_NASEM = 0
            _Se_Balance_NASEM = 0
            _Co_Balance_NASEM = 0
            _I_Balance_NASEM = 0
            _VitA_Balance_NASEM = 0
            _VitD_Balance_NASEM = 0
            _VitE_Balance_NASEM = 0
        End If
        '______________DCAD________________________
        Dim nNa As Single = _GIT.Na_Total / 1000 / _GIT.TotalDMFed * 100
        ' Each nX, like nNa above, turns a dietary amount from _GIT into a percent of dry matter:
        ' divide by 1000, divide by kg of DM, multiply by 100. 40 of Na in 20 kg DM gives 40 /
        ' 1000 / 20 * 100 = 0.2. These use the *_Total properties for every breed type, not the
        ' available amounts.
        Dim nK As Single = _GIT.K_Total / 1000 / _GIT.TotalDMFed * 100
        Dim nCl As Single = _GIT.Cl_Total / 1000 / _GIT.TotalDMFed * 100
        Dim nCa As Single = _GIT.Ca_Total / 1000 / _GIT.TotalDMFed * 100
        Dim nMg As Single = _GIT.Mg_Total / 1000 / _GIT.TotalDMFed * 100
        Dim nS As Single = _GIT.S_Total / 1000 / _GIT.TotalDMFed * 100
        Dim nP As Single = _GIT.P_Total / 1000 / _GIT.TotalDMFed * 100

        ' Two weighted cation-minus-anion sums over those percentages. The first uses only Na, K,
        ' Cl and S: with Na 0.2, K 1.2, Cl 0.3 and S 0.2 it is 87 + 307.2 - (84.6 + 124.8) =
        ' 184.8. The second also adds Ca and Mg, subtracts P and uses a smaller weight for S.
        _DCAD1 = (435 * nNa + 256 * nK - (282 * nCl + 624 * nS))
        _DCAD2 = (75.0 * nCa + 123.45 * nMg + 435 * nNa + 256 * nK - (282 * nCl + 374.4 * nS + 484.0 * nP))

        '******************************************************************
        'Calculating Percent of Requirements Met
        _per_Ca_Req = _GIT.Ca_Total_Avail / _Total_Ca_Req
        ' Despite the per_ prefix, these are plain ratios of available supply to total
        ' requirement, not multiplied by 100. 95 available against 100 required gives 0.95, and 1
        ' or more means the requirement is met. The ratios are computed for every breed type,
        ' always from the *_Total_Avail properties, including for breeds whose balances used
        ' *_Total.
        _per_P_Req = _GIT.P_Total_Avail / _Total_P_Req
        _per_Mg_Req = _GIT.Mg_Total_Avail / _Total_Mg_Req
        _per_K_Req = _GIT.K_Total_Avail / _Total_K_Req
        _per_S_Req = _GIT.S_Total_Avail / _Total_S_Req
        _per_Na_Req = _GIT.Na_Total_Avail / _Total_Na_Req
        _per_Cl_Req = _GIT.Cl_Total_Avail / _Total_Cl_Req
        _per_Fe_Req = _GIT.Fe_Total_Avail / _Total_Fe_Req
        _per_Zn_Req = _GIT.Zn_Total_Avail / _Total_Zn_Req
        _per_Cu_Req = _GIT.Cu_Total_Avail / _Total_Cu_Req
        _per_Mn_Req = _GIT.Mn_Total_Avail / _Total_Mn_Req
        _per_Se_Req = _GIT.Se_Total_Avail / _Total_Se_Req
        _per_Co_Req = _GIT.Co_Total_Avail / _Total_Co_Req
        _per_I_Req = _GIT.I_Total_Avail / _Total_I_Req
        _per_VitA_Req = _GIT.VitA_Total_Avail / _Total_VitA_Req
        _per_VitD_Req = _GIT.VitD_Total_Avail / _Total_VitD_Req
        _per_VitE_Req = _GIT.VitE_Total_Avail / _Total_VitE_Req

        ' The NASEM ratios run only for "Dairy", and they read the _Total_*_Req_NASEM fields as
        ' they stand when this line is reached. Other breeds get zero, as with their balances.
        If _BreedType = "Dairy" Then
        ' These ratios are read the same way as the unsuffixed ones: 18.9 available Ca against a
        ' _NASEM total of 21 gives 0.9.
        _per_Ca_Req_NASEM = _GIT.Ca_Total_Avail_NASEM / _Total_Ca_Req_NASEM
        _per_P_Req_NASEM = _GIT.P_Total_Avail_NASEM / _Total_P_Req_NASEM
        _per_Mg_Req_NASEM = _GIT.Mg_Total_Avail_NASEM / _Total_Mg_Req_NASEM
        _per_K_Req_NASEM = _GIT.K_Total_Avail_NASEM / _Total_K_Req_NASEM
        _per_S_Req_NASEM = _GIT.S_Total_Avail_NASEM / _Total_S_Req_NASEM
        _per_Na_Req_NASEM = _GIT.Na_Total_Avail_NASEM / _Total_Na_Req_NASEM
        _per_Cl_Req_NASEM = _GIT.Cl_Total_Avail_NASEM / _Total_Cl_Req_NASEM
        _per_Fe_Req_NASEM = _GIT.Fe_Total_Avail_NASEM / _Total_Fe_Req_NASEM
        _per_Zn_Req_NASEM = _GIT.Zn_Total_Avail_NASEM / _Total_Zn_Req_NASEM
        _per_Cu_Req_NASEM = _GIT.Cu_Total_Avail_NASEM / _Total_Cu_Req_NASEM
        _per_Mn_Req_NASEM = _GIT.Mn_Total_Avail_NASEM / _Total_Mn_Req_NASEM
        _per_Se_Req_NASEM = _GIT.Se_Total_Avail_NASEM / _Total_Se_Req_NASEM
        _per_Co_Req_NASEM = _GIT.Co_Total_Avail_NASEM / _Total_Co_Req_NASEM
        _per_I_Req_NASEM = _GIT.I_Total_Avail_NASEM / _Total_I_Req_NASEM
        _per_VitA_Req_NASEM = _GIT.VitA_Total_Avail_NASEM / _Total_VitA_Req_NASEM
        _per_VitD_Req_NASEM = _GIT.VitD_Total_Avail_NASEM / _Total_VitD_Req_NASEM
        _per_VitE_Req_NASEM = _GIT.VitE_Total_Avail_NASEM / _Total_VitE_Req_NASEM
        Else
            _per_Ca_Req_NASEM = 0
            _per_P_Req_NASEM = 0
            _per_Mg_Req_NASEM = 0
            _per_K_Req_NASEM = 0
            _per_S_Req_NASEM = 0
            _per_Na_Req_NASEM = 0
            _per_Cl_Req_NASEM = 0
            _per_Fe_Req_NASEM = 0
            _per_Zn_Req_NASEM = 0
            _per_Cu_Req_NASEM = 0
            _per_Mn_Req_NASEM = 0
            _per_Se_Req_NASEM = 0
            _per_Co_Req_NASEM = 0
            _per_I_Req_NASEM = 0
            _per_VitA_Req_NASEM = 0
            _per_VitD_Req_NASEM = 0
            _per_VitE_Req_NASEM = 0
        End If


    End Sub

End Class
