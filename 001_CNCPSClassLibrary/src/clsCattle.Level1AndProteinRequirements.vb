' Computes Level 1 energy values for each feed in the ration, then Level 1 protein supply,
' maintenance protein and amino acid needs, and a metabolizable protein balance in which supply is
' passed through maintenance, pregnancy, lactation and growth in turn. L1_EnergyCalcs must run
' before L1_ProteinCalcs, because the protein step reads _L1_DMI_Factor, _L1_Total_TDN and the
' per-feed _L1_per_TDN values that the energy step fills. ProteinBalance reads _L1_Total_MP and
' _Total_MP_Maintenance_Req, so L1_ProteinCalcs and ProteinMaintenance must run before it for
' those values to be current. Per-feed results go into fields indexed by feed ID, and intakes are
' read per feed from _GIT.DMFed.
Imports System.Math
Partial Public Class clsCattle
#Region "Global Variables"

    'inputs

    'Objects

'Level1 protein parameters

'Thesis 2-step modifier

'Protein Maintenance Requirements

'Protein Balance
    'supply
    'reqs

#End Region

#Region "Methods"
#Region "CNCPS L1"
    ''' <summary>
    ''' Builds a new clsRecipe from newRecipe, or from Me.Recipe when none is passed, and uses
    ''' newTotalDMFed only when it is zero or more, so the default -1 selects Me.TotalDMFed. The
    ''' feeds are walked twice: first at maintenance intake (1X) to find how far intake exceeds the
    ''' NEm requirement, and then with TDN discounted by that factor.
    ''' </summary>
    Public Sub L1_EnergyCalcs(Optional ByVal newRecipe As clsRecipe = Nothing, Optional ByVal newTotalDMFed As Single = -1)

        Dim locRecipe As clsRecipe = Nothing
        If newRecipe IsNot Nothing Then
            locRecipe = New clsRecipe(newRecipe, "")
        ElseIf Me.Recipe IsNot Nothing Then
            locRecipe = New clsRecipe(Me.Recipe, "")
        End If
        Dim locTotalDMFed As Single
        If newTotalDMFed >= 0 Then
            locTotalDMFed = newTotalDMFed
        Else
            locTotalDMFed = Me.TotalDMFed
        End If

        Dim cRation As clsRation

        Select Case _AnimalType
            Case "Lactating Dairy Cow"
                ' The factor is kcal per kg of metabolic weight, and dividing by 1000 gives Mcal.
                ' For example, SBW 500 gives 500^0.75 ≈ 105.7, and 105.7 × 0.077 ≈ 8.14 Mcal/day
                ' for the default case.
                _L1_NEm_Factor = 80
            Case "Dual Purpose"
                _L1_NEm_Factor = 73
            Case Else
                _L1_NEm_Factor = 77
        End Select

        _L1_NEm_Req = _SBW ^ 0.75 * (_L1_NEm_Factor / 1000)    'Mcal/day

        ' The total is a field that persists between calls, so it is zeroed before accumulating.
        ' With no recipe, the loop is skipped, the total stays 0, and _L1_DMI_Factor becomes -1
        ' when _L1_NEm_Req is positive.
        _L1_Total_NEm_1X = 0
        cRation = Nothing
        If locRecipe IsNot Nothing Then
            cRation = New clsRation(locRecipe, locTotalDMFed)
        End If


        If cRation IsNot Nothing Then
            ' Results are stored by cFeed.ID. A second feed with the same ID overwrites the stored
            ' entries, while the totals still include both feeds.
            For Each cFeed As clsFeed In cRation.SingletonFeeds
                Dim locID As String = cFeed.ID

                ' TDN_1X arrives as a percent and is turned into a fraction, and 4.409 Mcal of DE
                ' per kg of TDN follows. For example, 70% gives 0.70 and a DE of 3.086. Dairy
                ' breeds then get an ME of 1.01 × 3.086 − 0.45 ≈ 2.67, and other breeds get 0.82 ×
                ' 3.086 ≈ 2.53.
                Dim L1_per_TDN_1X As Single = _GIT.TDN_1X(locID) / 100    'My Recipe IF(G23="",""ï¼L23/100) - .01 to 2.53 Unitless
                Dim L1_DE_1X_Conc As Single = 4.409 * L1_per_TDN_1X       'My Recipe IF(G23="",""ï¼L23*4.409) - Mcal/kg
                Dim L1_MEng_1X_Conc As Single
                ' The guards only keep feeds with no TDN at zero. A small positive ME can still
                ' give a negative NEm through the −1.12 term: for example, ME 0.5 gives about
                ' −0.47.
                If L1_DE_1X_Conc > 0 Then
                    If _BreedType = "Dairy" Then
                        L1_MEng_1X_Conc = 1.01 * L1_DE_1X_Conc - 0.45   'Mcal/kg
                    Else
                        L1_MEng_1X_Conc = 0.82 * L1_DE_1X_Conc
                    End If
                Else
                    L1_MEng_1X_Conc = 0
                End If

                Dim L1_NEm_1X_Conc As Single
                If L1_MEng_1X_Conc > 0 Then
                    ' Worked example: ME 2.667 gives 3.654 − 0.982 + 0.199 − 1.12 ≈ 1.75 Mcal NEm
                    ' per kg.
                    L1_NEm_1X_Conc = 1.37 * L1_MEng_1X_Conc - 0.138 * L1_MEng_1X_Conc ^ 2 + 0.0105 * L1_MEng_1X_Conc ^ 3 - 1.12  'My Recipe
                Else
                    L1_NEm_1X_Conc = 0  'My Recipe
                End If

                Dim L1_NEm_1X As Single = _GIT.DMFed(locID) * L1_NEm_1X_Conc    'My Recipe    Mcal/day
                _L1_Total_NEm_1X += L1_NEm_1X   'My Recipe    Mcal/day

                _L1_per_TDN_1X(locID) = L1_per_TDN_1X
                _L1_DE_1X_Conc(locID) = L1_DE_1X_Conc
                _L1_MEng_1X_Conc(locID) = L1_MEng_1X_Conc
                _L1_NEm_1X_Conc(locID) = L1_NEm_1X_Conc
                _L1_NEm_1X(locID) = L1_NEm_1X

            Next
        End If
        ' Dietary NEm at maintenance intake divided by the requirement, minus 1, expresses intake
        ' as multiples above maintenance. For example, a total of 16.28 against 8.14 gives 1.0,
        ' meaning twice maintenance. This factor drives the TDN discount below and the UIP
        ' adjustment in L1_ProteinCalcs.
        _L1_DMI_Factor = _L1_Total_NEm_1X / _L1_NEm_Req - 1            'Unitless - 'My Recipe Unit balance

        'I included the peNDF factor on a per TDN basis such that Bacterial Protein and DCaMP would be available at dif rates

        _L1_Total_TDN = 0
        ' These totals are fields and are zeroed for the same reason as the 1X total.
        _L1_Total_DE = 0
        _L1_Total_MEng = 0
        _L1_Total_NEm = 0
        _L1_Total_NEl = 0
        _L1_Total_NEg = 0

        If Not IsNothing(cRation) Then
            For Each cFeed As clsFeed In cRation.SingletonFeeds
                Dim locID As String = cFeed.ID

                ' This reads the undiscounted fraction stored by the first loop in this same call.
                Dim L1_per_TDN As Single = _L1_per_TDN_1X(locID) 'My Recipe IF(G23="",""ï¼L23/100) - .01 to 2.53 Unitless

                Dim L1_TDN_1X_Conc As Single                 'Unitless - 0.40 to 1.30
                If L1_per_TDN > 0 Then
                    ' Feeds with any concentrate share use the linear discount. For example, TDN
                    ' 80% with a factor of 1 gives (80.8 − 1.77 − 0.99)/100 = 0.7804. Feeds with
                    ' Conc of 0 or less use the NDF-dependent forage equation.
                    If cFeed.Conc > 0 Then
                        L1_TDN_1X_Conc = (1.01 * L1_per_TDN * 100 - 1.77 * _L1_DMI_Factor - 0.99) / 100
                    Else
                        ' At a DMI factor of 0, this reduces to 0.53 + 0.99·TDN − 0.009·NDF +
                        ' 0.00005·NDF·TDN, with TDN in percent. Each term carrying _L1_DMI_Factor
                        ' then adjusts for intake above maintenance.
                        L1_TDN_1X_Conc = (0.53 + 0.99 * L1_per_TDN * 100 - 0.009 * cFeed.NDF + 0.00005 * cFeed.NDF * L1_per_TDN * 100 + 8.96 * _L1_DMI_Factor - 0.1 * L1_per_TDN * 100 * _L1_DMI_Factor - 0.13 * cFeed.NDF * _L1_DMI_Factor + 0.0005 * cFeed.NDF * L1_per_TDN * 100 * _L1_DMI_Factor) / 100
                    End If
                Else
                    L1_TDN_1X_Conc = 0
                End If

                Dim L1_DE_Conc As Single                'Mcal/kg  'My Recipe -
                ' From here on, the DE, ME and NEm chain repeats the first loop, but on the
                ' intake-discounted TDN.
                L1_DE_Conc = 4.409 * L1_TDN_1X_Conc

                Dim L1_MEng_Conc As Single
                If L1_DE_Conc > 0 Then
                    If _BreedType = "Dairy" Then
                        L1_MEng_Conc = 1.01 * L1_DE_Conc - 0.45
                    Else
                        L1_MEng_Conc = 0.82 * L1_DE_Conc
                    End If
                Else
                    L1_MEng_Conc = 0
                End If

                Dim L1_NEm_Conc As Single
                If L1_MEng_Conc > 0 Then
                    L1_NEm_Conc = 1.37 * L1_MEng_Conc - 0.138 * L1_MEng_Conc ^ 2 + 0.0105 * L1_MEng_Conc ^ 3 - 1.12
                Else
                    L1_NEm_Conc = 0
                End If

                Dim L1_NEl_Conc As Single
                ' NEl is a plain 0.644 share of ME. Because NEl is positive exactly when ME is,
                ' the NEg guard behaves like the ME guard. Worked example: ME 2.667 gives 3.787 −
                ' 1.238 + 0.231 − 1.65 ≈ 1.13 Mcal NEg per kg.
                L1_NEl_Conc = 0.644 * L1_MEng_Conc

                Dim L1_NEg_Conc As Single
                If L1_NEl_Conc > 0 Then
                    L1_NEg_Conc = 1.42 * L1_MEng_Conc - 0.174 * L1_MEng_Conc ^ 2 + 0.0122 * L1_MEng_Conc ^ 3 - 1.65
                Else
                    L1_NEg_Conc = 0
                End If

                ' Only TDN is scaled by 1000, so _L1_Total_TDN is in thousandths of the DMFed
                ' unit, while the energies are per DMFed unit. L1_ProteinCalcs multiplies this TDN
                ' total by 0.13 to get bacterial CP on the same scale.
                Dim L1_TDN As Single = L1_TDN_1X_Conc * _GIT.DMFed(locID) * 1000
                Dim L1_DE As Single = L1_DE_Conc * _GIT.DMFed(locID)
                Dim L1_MEng As Single = L1_MEng_Conc * _GIT.DMFed(locID)
                Dim L1_NEm As Single = L1_NEm_Conc * _GIT.DMFed(locID)
                Dim L1_NEl As Single = L1_NEl_Conc * _GIT.DMFed(locID)
                Dim L1_NEg As Single = L1_NEg_Conc * _GIT.DMFed(locID)

                _L1_Total_TDN += L1_TDN
                _L1_Total_DE += L1_DE
                _L1_Total_MEng += L1_MEng
                _L1_Total_NEm += L1_NEm
                _L1_Total_NEl += L1_NEl
                _L1_Total_NEg += L1_NEg

                ' _L1_per_TDN receives the discounted TDN fraction, not the 1X one.
                ' L1_ProteinCalcs reads this field for the microbial terms of each feed.
                _L1_per_TDN(locID) = L1_TDN_1X_Conc
                _L1_DE_Conc(locID) = L1_DE_Conc
                _L1_MEng_Conc(locID) = L1_MEng_Conc
                _L1_NEm_Conc(locID) = L1_NEm_Conc
                _L1_NEl_Conc(locID) = L1_NEl_Conc
                _L1_NEg_Conc(locID) = L1_NEg_Conc
                _L1_TDN(locID) = L1_TDN
                _L1_DE(locID) = L1_DE
                _L1_MEng(locID) = L1_MEng
                _L1_NEm(locID) = L1_NEm
                _L1_NEl(locID) = L1_NEl
                _L1_NEg(locID) = L1_NEg

            Next
        End If

        ' Concentrations are divided by _GIT.TotalDMFed, not by locTotalDMFed. They fall to zero
        ' when no dry matter is recorded, which avoids a division by zero.
        If _GIT.TotalDMFed > 0 Then 'My Recipe
            _Total_DE_Conc = _L1_Total_DE / _GIT.TotalDMFed
            _Total_MEng_Conc = _L1_Total_MEng / _GIT.TotalDMFed
            _Total_NEm_Conc = _L1_Total_NEm / _GIT.TotalDMFed
            _Total_NEl_Conc = _L1_Total_NEl / _GIT.TotalDMFed
            _Total_NEg_Conc = _L1_Total_NEg / _GIT.TotalDMFed
        Else
            _Total_DE_Conc = 0
            _Total_MEng_Conc = 0
            _Total_NEm_Conc = 0
            _Total_NEl_Conc = 0
            _Total_NEg_Conc = 0
        End If


        ' Only a _SolutionLevel of exactly "Level 1" publishes the totals computed here. Any other
        ' level takes diet energy from _GIT: the lactating-cow set applies only to "Lactating
        ' Dairy Cow", and every other type, including "Lactating Beef Cow", gets the Other set.
        If _SolutionLevel = "Level 1" Then
            _Diet_MEng = _L1_Total_MEng 'My Recipe 359
            _Diet_NEl = _L1_Total_NEl   'My Recipe 359
            _Diet_NEg = _L1_Total_NEg   'My Recipe 359
            _Diet_NEm = _L1_Total_NEm   'My Recipe 359
            _Diet_MEng_Conc = _Total_MEng_Conc   'My Recipe 359
            _Diet_NEl_Conc = _Total_NEl_Conc   'My Recipe 359
            _Diet_NEg_Conc = _Total_NEg_Conc   'My Recipe 359
            _Diet_NEm_Conc = _Total_NEm_Conc   'My Recipe 359
        ElseIf _AnimalType = "Lactating Dairy Cow" Then    'If a Level 2+ solution is selected, the cows Energy balance will be evaluated as to whether it is lactating, dry, or non-pregnant non-lactating cow.
            _Diet_MEng = _GIT.ME_LactCows
            _Diet_NEl = _GIT.NEl_LactCows
            _Diet_NEg = _GIT.NEg_LactCows
            _Diet_NEm = _GIT.NEm_LactCows
            _Diet_MEng_Conc = _GIT.ME_LactCows_Conc
            _Diet_NEl_Conc = _GIT.NEl_LactCows_Conc
            _Diet_NEg_Conc = _GIT.NEg_LactCows_Conc
            _Diet_NEm_Conc = _GIT.NEm_LactCows_Conc
        Else
            _Diet_MEng = _GIT.ME_Other
            _Diet_NEl = _GIT.NEl_Other
            _Diet_NEg = _GIT.NEg_Other
            _Diet_NEm = _GIT.NEm_Other
            _Diet_MEng_Conc = _GIT.ME_Other_Conc
            _Diet_NEl_Conc = _GIT.NEl_Other_Conc
            _Diet_NEg_Conc = _GIT.NEg_Other_Conc
            _Diet_NEm_Conc = _GIT.NEm_Other_Conc
        End If

    End Sub

    ''' <summary>
    ''' Uses the same recipe and dry-matter selection as L1_EnergyCalcs. It depends on that method
    ''' having already set _L1_DMI_Factor, _L1_per_TDN and _L1_Total_TDN, since none of them are
    ''' recalculated here.
    ''' </summary>
    Public Sub L1_ProteinCalcs(Optional ByVal newRecipe As clsRecipe = Nothing, Optional ByVal newTotalDMFed As Single = -1)
        'This was the original effort to just put the equations into functions for basic code structure retention. This is not the best way to do this, but it works. A much better method would be to convert the energy and protein in feed_calcs, and pass these in with feeds. Then there is only one call to this function. There may be more parameters that should be predetermined that aren't, but for now just passing in the L1 feed energy and protein parameters prevents the need for recalculation.
        Dim locRecipe As clsRecipe = Nothing
        If newRecipe IsNot Nothing Then
            locRecipe = New clsRecipe(newRecipe, "")
        ElseIf Me.Recipe IsNot Nothing Then
            locRecipe = New clsRecipe(Me.Recipe, "")
        End If
        Dim locTotalDMFed As Single
        If newTotalDMFed >= 0 Then
            locTotalDMFed = newTotalDMFed
        Else
            locTotalDMFed = Me.TotalDMFed
        End If

        Dim cRation As clsRation = Nothing

        If locRecipe IsNot Nothing Then
            cRation = New clsRation(locRecipe, locTotalDMFed)
        End If

        _L1_Total_Disc_UIP_Flow = 0
        If cRation IsNot Nothing Then
            For Each cFeed As clsFeed In cRation.SingletonFeeds
                Dim locID As String = cFeed.ID

                'Prt_a_Factor
                Dim L1_Prt_a_Factor As Single
                ' All four adjustment factors are nonzero only for feeds with dry matter and Conc
                ' exactly 100. Every other feed uses the base coefficients of the discount
                ' equation.
                If cFeed.DM > 0 And cFeed.Conc = 100 Then
                    L1_Prt_a_Factor = -0.07
                Else
                    L1_Prt_a_Factor = 0
                End If

                'Prt_b_Factor
                Dim L1_Prt_b_Factor As Single
                If cFeed.DM > 0 And cFeed.Conc = 100 Then
                    L1_Prt_b_Factor = 0.01
                Else
                    L1_Prt_b_Factor = 0
                End If

                'Prt_c_Factor
                Dim L1_Prt_c_Factor As Single
                If cFeed.DM > 0 And cFeed.Conc = 100 Then
                    L1_Prt_c_Factor = 0.17
                Else
                    L1_Prt_c_Factor = 0
                End If

                'Prt_d_Factor
                Dim L1_Prt_d_Factor As Single 'Unitless - For Uncalibrated Models
                If cFeed.DM > 0 And cFeed.Conc = 100 Then
                    L1_Prt_d_Factor = 0.09
                Else
                    L1_Prt_d_Factor = 0
                End If

                Dim L1_UIP_1X As Single = cFeed.L1_RUP_1X '% of CP
                Dim L1_Disc_UIP As Single 'Unitless?

                If L1_UIP_1X > 0 Then
                    ' Worked example: UIP 30 with a DMI factor of 1 gives 0.167 + 30 + 4.3 − 0.96
                    ' = 33.507 when the factors are 0. A pure concentrate gives 0.097 + 30.3 +
                    ' 4.47 + 1.74 = 36.607.
                    L1_Disc_UIP = 0.167 + L1_Prt_a_Factor + (1 + L1_Prt_b_Factor) * L1_UIP_1X + (4.3 + L1_Prt_c_Factor) * _L1_DMI_Factor + (-0.032 + L1_Prt_d_Factor) * L1_UIP_1X * _L1_DMI_Factor
                Else
                    L1_Disc_UIP = 0
                End If

                Dim L1_Disc_UIP_Flow As Single
                ' Example: 2 units of DM fed at 18% CP with a discounted UIP of 33.5 gives 2000 ×
                ' 0.18 × 0.335 ≈ 120.6 in the thousandths scale used for TDN.
                L1_Disc_UIP_Flow = _GIT.DMFed(locID) * 1000 * (cFeed.CP / 100) * (L1_Disc_UIP / 100)  'My Recipe - 51
                _L1_Total_Disc_UIP_Flow += L1_Disc_UIP_Flow

                Dim L1_peNDF_Factor As Single
                ' peNDF below 0.2 cuts microbial yield by 0.025 per percentage unit. For example,
                ' 0.15 gives 1 − 5 × 0.025 = 0.875, and 0 gives 0.5. The value does not depend on
                ' the feed, so every feed gets the same factor.
                If _GIT.Rumen.peNDFConc < 0.2 Then
                    L1_peNDF_Factor = 1 - (20 - _GIT.Rumen.peNDFConc * 100) * 0.025
                Else
                    L1_peNDF_Factor = 1
                End If

                Dim L1_Prot_Conc As Single
                ' The degradable share is CP minus its discounted undegraded part, scaled by 1000,
                ' and is stored into _DIP_Conc.
                L1_Prot_Conc = 1000 * (cFeed.CP / 100 - cFeed.CP / 100 * (L1_Disc_UIP / 100))
                Dim L1_Met_Conc, L1_Lys_Conc, L1_MP_Conc As Single
                ' The first term is microbial: 0.13 bacterial CP per unit TDN × 0.64 reaching MP ×
                ' peNDF factor × discounted TDN fraction × the amino acid share × _NFC_ID_TP. The
                ' second term is 0.8 of the undegraded feed amino acid. _L1_MP_Conc uses the same
                ' shape, without the amino acid and _NFC_ID_TP multipliers.
                L1_Met_Conc = 1000 * ((_NFC_ID_TP * 0.13 * 0.64 * L1_peNDF_Factor) * _L1_per_TDN(locID) * _MET_NCW + (0.8 * cFeed.Met / 100 * cFeed.CP / 100 * L1_Disc_UIP / 100))
                L1_Lys_Conc = 1000 * ((_NFC_ID_TP * 0.13 * 0.64 * L1_peNDF_Factor) * _L1_per_TDN(locID) * _LYS_NCW + (0.8 * cFeed.Lys / 100 * cFeed.CP / 100 * L1_Disc_UIP / 100))
                L1_MP_Conc = 1000 * ((0.13 * 0.64 * L1_peNDF_Factor) * _L1_per_TDN(locID) + (0.8 * cFeed.CP / 100 * L1_Disc_UIP / 100))


                _L1_Prt_a_Factor(locID) = L1_Prt_a_Factor
                _L1_Prt_b_Factor(locID) = L1_Prt_b_Factor
                _L1_Prt_c_Factor(locID) = L1_Prt_c_Factor
                _L1_Prt_d_Factor(locID) = L1_Prt_d_Factor
                _L1_UIP_1X(locID) = L1_UIP_1X
                _L1_Disc_UIP(locID) = L1_Disc_UIP
                _L1_Disc_UIP_Flow(locID) = L1_Disc_UIP_Flow
                _DIP_Conc(locID) = L1_Prot_Conc
                _L1_Met_Conc(locID) = L1_Met_Conc
                _L1_Lys_Conc(locID) = L1_Lys_Conc
                _L1_MP_Conc(locID) = L1_MP_Conc
            Next
        End If

        ' This repeats the per-feed peNDF calculation into a field, so the total bacterial CP uses
        ' the same factor even when the ration has no feeds.
        If _GIT.Rumen.peNDFConc < 0.2 Then
            _L1_peNDF_Factor = 1 - (20 - _GIT.Rumen.peNDFConc * 100) * 0.025
        Else
            _L1_peNDF_Factor = 1
        End If

        _L1_CP_Intake = _GIT.Total_CP_Intake ' My Recipe # 337
        _L1_Recycled_N = _GIT.Rumen.Recycled_NH3
        ' Example: a TDN total of 12000 with a factor of 1 gives bacterial CP 1560 and bacterial
        ' MP 0.64 × 1560 = 998.4. Total MP adds 0.8 of the discounted UIP flow summed above.
        _L1_Bact_CP = 0.13 * _L1_Total_TDN * _L1_peNDF_Factor
        _L1_Bact_MP = 0.64 * _L1_Bact_CP
        _L1_RUP_MP = 0.8 * _L1_Total_Disc_UIP_Flow ' From the Small Intestine Sheet (T5)
        _L1_Total_MP = _L1_Bact_MP + _L1_RUP_MP ' From the Small Intestine Sheet (T5)

        ' Both constants must be positive to divide by. Otherwise the balance is reported as 0
        ' rather than failing.
        If _N_Feed_Constant > 0 And _N_Micro_Constant > 0 Then
            _L1_N_Balance = ((_L1_CP_Intake - _L1_Total_Disc_UIP_Flow) / _N_Feed_Constant) + _L1_Recycled_N - (_L1_Bact_CP / _N_Micro_Constant)
        Else
            _L1_N_Balance = 0
        End If

        ' Dividing recycled N by 0.16 converts it to CP (the same as × 6.25), so recycled nitrogen
        ' lowers the required degradable protein.
        _Total_DIP_Req = 0.13 * _L1_Total_TDN * _L1_peNDF_Factor - _L1_Recycled_N / 0.16  'My Recipe
    End Sub

    ''' <summary>
    ''' Net urinary and scurf protein scale with SBW minus the conceptus weight, which needs SBW
    ''' above _Uterus.CW for the fractional powers. Example: 600 − 50 = 550 gives 2.75 × 23.45 ≈
    ''' 64.5 and 0.2 × 44.1 ≈ 8.8.
    ''' </summary>
    Public Sub ProteinMaintenance()
        'Functions
        _Net_Urinary_Protein_Req = 2.75 * (_SBW - _Uterus.CW) ^ 0.5
        _Net_Scurf_Protein_Req = 0.2 * (_SBW - _Uterus.CW) ^ 0.6

        ' Net protein is divided by the efficiency to express it as metabolizable protein. A zero
        ' or negative efficiency leaves both requirements at 0.
        If _Maint_NP_to_MP > 0 Then
            _Met_Urinary_Protein_Req = _Net_Urinary_Protein_Req / _Maint_NP_to_MP      'My Recipe
            _Met_Scurf_Protein_Req = _Net_Scurf_Protein_Req / _Maint_NP_to_MP      'My Recipe
        Else
            _Met_Urinary_Protein_Req = 0
            _Met_Scurf_Protein_Req = 0
        End If

        _Metabolic_Fecal_Protein_Req = _GIT.Fecal.EndoFecalProtein       'My Recipe            Same as "..._DMI_Mx_Flow"
        _Total_MP_Maintenance_Req = _Met_Urinary_Protein_Req + _Met_Scurf_Protein_Req + _Metabolic_Fecal_Protein_Req

        Dim locMET_Maint, locLYS_Maint, locARG_Maint, locTHR_Maint, locLEU_Maint, locILE_Maint, locVAL_Maint, locHIS_Maint, locPHE_Maint, locTRP_Maint As Single
        ' Lactating dairy and lactating beef cows use the _Lact amino acid profile, and every
        ' other animal type uses the _Maint profile.
        Select Case _AnimalType
            Case "Lactating Dairy Cow", "Lactating Beef Cow"
                locMET_Maint = Me.MET_Lact
                locLYS_Maint = Me.LYS_Lact
                locARG_Maint = Me.ARG_Lact
                locTHR_Maint = Me.THR_Lact
                locLEU_Maint = Me.LEU_Lact
                locILE_Maint = Me.ILE_Lact
                locVAL_Maint = Me.VAL_Lact
                locHIS_Maint = Me.HIS_Lact
                locPHE_Maint = Me.PHE_Lact
                locTRP_Maint = Me.TRP_Lact
            Case Else
                locMET_Maint = Me.MET_Maint
                locLYS_Maint = Me.LYS_Maint
                locARG_Maint = Me.ARG_Maint
                locTHR_Maint = Me.THR_Maint
                locLEU_Maint = Me.LEU_Maint
                locILE_Maint = Me.ILE_Maint
                locVAL_Maint = Me.VAL_Maint
                locHIS_Maint = Me.HIS_Maint
                locPHE_Maint = Me.PHE_Maint
                locTRP_Maint = Me.TRP_Maint
        End Select

        ' Each amino acid takes the net maintenance protein, where fecal MP is converted back to
        ' net by multiplying by the efficiency, times the ratio of tissue content to the profile
        ' value. A profile value of zero or less gives 0 instead of dividing.
        If locMET_Maint > 0 Then
            _MET_Abs = (_Net_Urinary_Protein_Req + _Net_Scurf_Protein_Req + _Metabolic_Fecal_Protein_Req * _Maint_NP_to_MP) * (_MET_Tissue / locMET_Maint)
            'My Recipe # 417 kg/day
        Else : _MET_Abs = 0
        End If
        If locLYS_Maint > 0 Then
            _LYS_Abs = (_Net_Urinary_Protein_Req + _Net_Scurf_Protein_Req + _Metabolic_Fecal_Protein_Req * _Maint_NP_to_MP) * (_LYS_Tissue / locLYS_Maint)
            'My Recipe # 417 kg/day
        Else : _LYS_Abs = 0
        End If
        If locARG_Maint > 0 Then
            _ARG_Abs = (_Net_Urinary_Protein_Req + _Net_Scurf_Protein_Req + _Metabolic_Fecal_Protein_Req * _Maint_NP_to_MP) * (_ARG_Tissue / locARG_Maint)
            'My Recipe # 417 kg/day
        Else : _ARG_Abs = 0
        End If
        If locTHR_Maint > 0 Then
            _THR_Abs = (_Net_Urinary_Protein_Req + _Net_Scurf_Protein_Req + _Metabolic_Fecal_Protein_Req * _Maint_NP_to_MP) * (_THR_Tissue / locTHR_Maint)
            'My Recipe # 417 kg/day
        Else : _THR_Abs = 0
        End If
        If locLEU_Maint > 0 Then
            _LEU_Abs = (_Net_Urinary_Protein_Req + _Net_Scurf_Protein_Req + _Metabolic_Fecal_Protein_Req * _Maint_NP_to_MP) * (_LEU_Tissue / locLEU_Maint)
            'My Recipe # 417 kg/day
        Else : _LEU_Abs = 0
        End If
        If locILE_Maint > 0 Then
            _ILE_Abs = (_Net_Urinary_Protein_Req + _Net_Scurf_Protein_Req + _Metabolic_Fecal_Protein_Req * _Maint_NP_to_MP) * (_ILE_Tissue / locILE_Maint)
            'My Recipe # 417 kg/day
        Else : _ILE_Abs = 0
        End If
        If locVAL_Maint > 0 Then
            _VAL_Abs = (_Net_Urinary_Protein_Req + _Net_Scurf_Protein_Req + _Metabolic_Fecal_Protein_Req * _Maint_NP_to_MP) * (_VAL_Tissue / locVAL_Maint)
            'My Recipe # 417 kg/day
        Else : _VAL_Abs = 0
        End If
        If locHIS_Maint > 0 Then
            _HIS_Abs = (_Net_Urinary_Protein_Req + _Net_Scurf_Protein_Req + _Metabolic_Fecal_Protein_Req * _Maint_NP_to_MP) * (_HIS_Tissue / locHIS_Maint)
            'My Recipe # 417 kg/day
        Else : _HIS_Abs = 0
        End If
        If locPHE_Maint > 0 Then
            _PHE_Abs = (_Net_Urinary_Protein_Req + _Net_Scurf_Protein_Req + _Metabolic_Fecal_Protein_Req * _Maint_NP_to_MP) * (_PHE_Tissue / locPHE_Maint)
            'My Recipe # 417 kg/day
        Else : _PHE_Abs = 0
        End If
        If locTRP_Maint > 0 Then
            _TRP_Abs = (_Net_Urinary_Protein_Req + _Net_Scurf_Protein_Req + _Metabolic_Fecal_Protein_Req * _Maint_NP_to_MP) * (_TRP_Tissue / locTRP_Maint)
            'My Recipe # 417 kg/day
        Else : _TRP_Abs = 0
        End If

        ' Slot order is Met, Lys, Arg, Thr, Leu, Ile, Val, His, Phe, Trp, so readers of
        ' _ABS_AA_Maint_Req depend on these positions.
        _ABS_AA_Maint_Req(0) = _MET_Abs
        _ABS_AA_Maint_Req(1) = _LYS_Abs
        _ABS_AA_Maint_Req(2) = _ARG_Abs
        _ABS_AA_Maint_Req(3) = _THR_Abs
        _ABS_AA_Maint_Req(4) = _LEU_Abs
        _ABS_AA_Maint_Req(5) = _ILE_Abs
        _ABS_AA_Maint_Req(6) = _VAL_Abs
        _ABS_AA_Maint_Req(7) = _HIS_Abs
        _ABS_AA_Maint_Req(8) = _PHE_Abs
        _ABS_AA_Maint_Req(9) = _TRP_Abs

    End Sub

    ''' <summary>
    ''' Only the "Level 1" solution uses _L1_Total_MP. Other levels take _GIT.MP_Total, so the Level
    ''' 1 protein step matters here only for that level.
    ''' </summary>
    Public Sub ProteinBalance()
        'Level 1 Protein Balance - The analogous "ReqList" for the Level 2 is the "DVs_WithDef." which is the SWList

        If _SolutionLevel = "Level 1" Then
            _MP_Total_Supply = _L1_Total_MP
        Else
            _MP_Total_Supply = _GIT.MP_Total
        End If

        'Store supply spared (MP) from mobilzation to be resupplied later in the same cycle
        Dim supply_no_reserves As Single = _MP_Total_Supply
        ' supply_no_reserves keeps the pre-mobilization supply for the allowable-milk variant that
        ' ignores reserves.
        If _Reserves.BCS9_Diff < 0 Then 'The kg MP per day that can be spared from reserves mobilization
            _MP_Total_Supply += _Reserves.Target_BCS_Loss_MP_Diff_PerDay   'This is substracting the absolute value
        End If

        _MP_Maint_Req = _Total_MP_Maintenance_Req
        _MP_Preg_Req = _Uterus.MP_Req
        _MP_Lact_Req = _MG.MP_Req
        ' Pregnancy, lactation and growth requirements are read from _Uterus, _MG and _Growth as
        ' they stand, so those objects must already be current.
        _MP_Growth_Req = _Growth.MP_Req
        'Determine MP requirements for Desired reserves accretion
        If _Reserves.BCS9_Diff > 0 Then 'The kg NEg per day that must be provided by diet for desired reserves gain
            _MP_Des_Reserves_Req = _Reserves.Target_BCS_Gain_MP_Diff_PerDay
        Else
            _MP_Des_Reserves_Req = 0
        End If

        ' The desired reserves gain is part of the total requirement, but it is not one of the
        ' stages in the chain below.
        _MP_Total_Req = _MP_Maint_Req + _MP_Preg_Req + _MP_Lact_Req + _MP_Growth_Req + _MP_Des_Reserves_Req
        _MP_Total_Bal = _MP_Total_Supply - _MP_Total_Req

        ' Each stage's supply is the previous stage's balance. For example, supply 2000 with
        ' requirements of 700, 100, 1000 and 0 leaves balances of 1300, 1200, 200 and 200.
        _MP_Maint_Supply = _MP_Total_Supply
        _MP_Maint_Bal = _MP_Maint_Supply - _MP_Maint_Req

        _MP_Preg_Supply = _MP_Maint_Bal
        _MP_Preg_Bal = _MP_Preg_Supply - _MP_Preg_Req

        _MP_Lact_Supply = _MP_Preg_Bal
        _MP_Lact_Bal = _MP_Lact_Supply - _MP_Lact_Req

        _MP_Growth_Supply = _MP_Lact_Bal
        _MP_Growth_Bal = _MP_Growth_Supply - _MP_Growth_Req

        ' A deficit left after growth becomes a positive reserves requirement while the balance
        ' stays negative. A surplus passes through unchanged, because the requirement is then 0.
        If _MP_Growth_Bal <= 0 Then
            _MP_Reserves_Req = Abs(_MP_Growth_Bal)
            _MP_Reserves_Bal = _MP_Growth_Bal
        Else
            _MP_Reserves_Req = 0
            _MP_Reserves_Bal = _MP_Growth_Bal - _MP_Reserves_Req
        End If

        ' Only a positive leftover is converted to nitrogen, and a positive _N_Feed_Constant is
        ' needed before dividing by it.
        If _MP_Reserves_Bal > 0 And _N_Feed_Constant > 0 Then
            _Excess_MP_N = _MP_Reserves_Bal / _N_Feed_Constant
        Else
            _Excess_MP_N = 0
        End If

        'Level 1 Nitrogen Balance
        If _GIT.Rumen.Total_N_Balance - _GIT.Rumen.Recycled_NH3 > 0 Then
            ' The rumen nitrogen surplus, excluding recycled NH3, is counted only when it is
            ' positive. Otherwise only the excess MP nitrogen remains.
            _Total_N = _GIT.Rumen.Total_N_Balance - _GIT.Rumen.Recycled_NH3 + _Excess_MP_N
        Else : _Total_N = _Excess_MP_N
        End If

        'Level 1 Protein Cost
        _Urea_Cost = 0.0073 * _Total_N    'My Caluculation

        'Milk Protein Response Analysis with Milk True Protein

        _per_LYS_Allowable_Milk_Prt = (((-0.0003486 * ((100 * _GIT.AA_to_EAA(1)) ^ 3) + (0.301 * (100 * _GIT.AA_to_EAA(1))) - 3.33)) / 100 + MG.MilkTrueProtein / 100)
        ' AA_to_EAA slot 1 is Lys and slot 0 is Met, both as fractions turned into percents. Each
        ' curve gives a percent adjustment that is added to the entered milk true protein percent,
        ' with both converted to fractions.
        _per_MET_Allowable_Milk_Prt = (((0.001015 * ((100 * _GIT.AA_to_EAA(0)) ^ 3) - 0.1268) / 100) + MG.MilkTrueProtein / 100)  '_Milk_TP = (NRC_METase_est_TP = ((PerMet^3)*0.001015)-0.1268 ) /100 - Met with .871 g/g MP efficiency
        ' The lower of the two allowable percents is taken as the limiting one.
        _per_LYS_MET_Limited_Milk_Prt = Math.Min(_per_LYS_Allowable_Milk_Prt, _per_MET_Allowable_Milk_Prt)

        ' Each amount is milk yield times a protein fraction, so it is in the same unit as
        ' MG.MilkProduction.
        _Inputted_Milk_Protein = MG.MilkProduction * (MG.MilkTrueProtein / 100)
        _LYS_Allowable_Milk_Prt = MG.MilkProduction * _per_LYS_Allowable_Milk_Prt
        _MET_Allowable_Milk_Prt = MG.MilkProduction * _per_MET_Allowable_Milk_Prt
        _LYS_MET_Limited_Milk_Prt = MG.MilkProduction * _per_LYS_MET_Limited_Milk_Prt


        'MP used for milk production if 5.86 kg MP is used for milk production
        'NRC(2001) MPmilk = (L20 * (L40 - L19 - L15 - L17 - L34) * 1000) 
        _MP_AllowableMilk = MG.MilkProduction / ((_MP_Lact_Req / 1000)) * ((_MP_Total_Supply - _MP_Maint_Req - _MP_Preg_Req - MP_Growth_Req - _MP_Des_Reserves_Req) / 1000)
        'Variant Using Energy Corrected Milk
        _MP_AllowableECM = _Energy_Corrected_Milk / ((_MP_Lact_Req / 1000)) * ((_MP_Total_Supply - _MP_Maint_Req - _MP_Preg_Req - MP_Growth_Req - _MP_Des_Reserves_Req) / 1000)
        'Variant not accounting for Mobilized / Accreted Reserves
        _MP_AllowableMilk_wo_Reserves = MG.MilkProduction / ((_MP_Lact_Req / 1000)) * ((supply_no_reserves - _MP_Maint_Req - _MP_Preg_Req - MP_Growth_Req) / 1000)

    End Sub
#End Region
#End Region

End Class
