' Computes a diet's energy, protein, mineral, vitamin and additive summaries from the results of
' the rumen, lower-tract and fecal sub-models. Evaluate calls ClearHashtables and PoolCalcs, then
' evaluates _Rumen, _LowerTract and _Fecal in turn. It derives apparent TDN and DE as intake minus
' fecal output, and when _UseFatModel is set it replaces the DE parts with values built from
' absorbed nutrients. ME, NEl, NEg and NEm follow from DE, and either the lactating or the
' other-animal set is published depending on _IsLactating. Per-feed mineral, vitamin and additive
' amounts are then scaled by each feed's dry matter, summed and turned into diet concentrations,
' with most divisions by _TotalDMFed guarded so they fall back to zero.
Option Strict Off
Option Explicit On

Partial Public Class clsGIT

    Public Sub Evaluate()

        ' Runs before any compartment is evaluated. The rest of this method only reads
        ' _TotalDMFed, the intake totals and the per-feed intake tables, and never assigns them.
        ClearHashtables()


        PoolCalcs()


        ' The three compartments are evaluated in this sequence. Every compartment value read
        ' further down (fecal totals, absorbed fatty acids, RUP pools, amino acid flows) is read
        ' only after all three have run.
        _Rumen.Evaluate()

        _LowerTract.Evaluate()

        _Fecal.Evaluate()

        'Protein, CHO and EE intakes
        _ProteinIntake = _Total_CP_Intake * 1000
        ' Intakes are multiplied by 1000, and the later divisions by 1000 turn the sums back into
        ' kg TDN per kg DM (see the unit comment on _perTotalAppTDN). Protein uses the urea-free
        ' crude protein, so urea nitrogen never counts as digestible energy.
        _UreaFree_ProteinIntake = _Total_UreaFree_CP_Intake * 1000

        _CHOIntake = _Total_CHO_Intake * 1000
        _Fat_Intake = _Total_EE_Intake

        'Protein, CHO, EE Outputs
        _FecalProtein = _Fecal.TotalFecalProtein

        _FecalCHO = _Fecal.TotalFecalCHO

        _FecalFat = _Fecal.TotalFecalFat

        'Differences
        _ProteinDiff = _UreaFree_ProteinIntake - _FecalProtein
        ' Apparent digestion of each fraction is intake minus the matching fecal output. A
        ' negative difference is kept here and is only clamped to zero later, on the final energy
        ' values.
        _CHODiff = _CHOIntake - _FecalCHO
        _FatDiff = _Fat_Intake - _FecalFat

        'Applied energy
        _AdjustedFatDiff = _Fat_TDN_Constant * _FatDiff 'Adjusted for diet fermentability
        ' Fat is weighted by _Fat_TDN_Constant before being added, so apparent TDN is protein +
        ' CHO + weighted fat.
        _TotalAppTDN = _ProteinDiff + _CHODiff + _AdjustedFatDiff

        ' Worked example: _TotalAppTDN = 14000 and _TotalDMFed = 20 gives (14000 / 1000) / 20 =
        ' 0.7 kg TDN per kg DM. With no dry matter fed the value is 0 rather than a division by
        ' zero.
        If _TotalDMFed > 0.0 Then
            _perTotalAppTDN = (_TotalAppTDN / 1000) / _TotalDMFed 'kg TDN/kg DM
        Else
            _perTotalAppTDN = 0.0
        End If

        ' Each fraction's DE concentration is its digested amount converted back by /1000, times
        ' _DE_Constant, divided by dry matter. Example: _ProteinDiff = 2000, _DE_Constant = 4.4,
        ' DM = 20 gives 2 * 4.4 / 20 = 0.44.
        If _TotalDMFed > 0.0 Then
            _Protein_DE_Conc = (_ProteinDiff / 1000) * _DE_Constant / _TotalDMFed
            _CHO_DE_Conc = (_CHODiff / 1000) * _DE_Constant / _TotalDMFed
            _FA_DE_Conc = (_AdjustedFatDiff / 1000) * _DE_Constant / _TotalDMFed
        Else
            _Protein_DE_Conc = 0.0
            _CHO_DE_Conc = 0.0
            _FA_DE_Conc = 0.0
        End If

        ' This total uses the apparent-digestion values just computed. The fat-model branch below
        ' overwrites the three part concentrations but does not recompute this sum.
        _Total_DE_Conc = _Protein_DE_Conc + _CHO_DE_Conc + _FA_DE_Conc

        'This is a simplified version (i.e. no adjustment for amount of dietary fat.
        _Total_DE_wo_FatModel = (_TotalAppTDN / 1000) * _DE_Constant

        ' The fat model rebuilds protein, CHO and fatty-acid DE from what the compartments report
        ' as absorbed or digested, instead of from intake minus total fecal output.
        If _UseFatModel Then
            ' Feed, microbial and endogenous fecal protein are all taken off the urea-free intake,
            ' so protein DE is intake net of the three fecal protein sources.
            Dim Total_Protein_Digested As Single = _Fecal.FeedFecalProtein + _Fecal.MicroFecalProtein + _Fecal.EndoFecalProtein
            Dim Total_ProteinDE As Single = _UreaFree_ProteinIntake - Total_Protein_Digested

            ' Fatty-acid DE is the absorbed fatty acids from the lower tract, weighted by the same
            ' fat constant used for apparent TDN.
            Dim Total_FA_DE As Single = _Fat_TDN_Constant * _LowerTract.Total_Absorbed_FA


            'Total_CHO_DE includes the bacterial de novo CHO synthesis because we are assuming
            '    feed fatty acids can replace denovo synthesis on an energy basis
            Dim Total_Microbial_Denovo As Single = _Rumen.Total_Denovo_C16_0 + _Rumen.Total_Denovo_C16_1 + _Rumen.Total_Denovo_C18_0 + _Rumen.Total_Denovo_Other

            'should account for  the fatty acids that come from bacteria.
            Dim Total_Abs_CHO As Single = _Fecal.FeedAbsCHO + _LowerTract.Micro_Abs_CHO
            ' CHO DE is fermented CHO minus the microbial CHO term, plus CHO absorbed from feed
            ' and microbes, plus absorbed glycerol. It then subtracts the energy-weighted
            ' microbial de novo fatty acids, so those are not counted again through the fatty-acid
            ' DE.
            Dim Total_CHO_DE As Single = (_Rumen.Total_FermentableCHO - Rumen.Micro_RE_CHO + Total_Abs_CHO + _Fecal.Glycerol_Abs) - (_Fat_TDN_Constant * Total_Microbial_Denovo)

            Dim Total_DE As Single = ((Total_ProteinDE + Total_CHO_DE + Total_FA_DE) / 1000) / _TotalDMFed

            ' These overwrite the apparent-digestion concentrations from above with the fat-model
            ' values. The conversion is the same (/1000, times _DE_Constant, over dry matter).
            If _TotalDMFed > 0.0 Then
                _Protein_DE_Conc = (Total_ProteinDE / 1000) * _DE_Constant / _TotalDMFed
                _CHO_DE_Conc = (Total_CHO_DE / 1000) * _DE_Constant / _TotalDMFed
                _FA_DE_Conc = (Total_FA_DE / 1000) * _DE_Constant / _TotalDMFed
            Else
                _Protein_DE_Conc = 0.0
                _CHO_DE_Conc = 0.0
                _FA_DE_Conc = 0.0
            End If

            ' At or below 5% dietary ether extract no fat correction is applied. Above it,
            ' fatty-acid DE is weighted by 1.23 and the lactating equation adds 0.0046 per
            ' percentage point of EE over 3. Example: _DietEEConc = 0.06 adds 0.0046 * (6 - 3) =
            ' 0.0138 before scaling by DM.
            If _DietEEConc <= 0.05 Then
                ' The concentrations are multiplied back by _TotalDMFed, so _ME_LactCows and
                ' _ME_Other are daily totals, not concentrations.
                _ME_LactCows = (_ME_LactDairy_Constant * (_Protein_DE_Conc + _CHO_DE_Conc + _FA_DE_Conc) - 0.45) * _TotalDMFed
                _ME_Other = _ME_LactNonDairy_Constant * (_Protein_DE_Conc + _CHO_DE_Conc + _FA_DE_Conc) * _TotalDMFed
            Else
                _ME_LactCows = (_ME_LactDairy_Constant * (_Protein_DE_Conc + _CHO_DE_Conc + 1.23 * _FA_DE_Conc) - 0.45 + 0.0046 * ((_DietEEConc * 100.0) - 3.0)) * _TotalDMFed
                _ME_Other = (_ME_LactNonDairy_Constant * (_Protein_DE_Conc + _CHO_DE_Conc + 1.23 * _FA_DE_Conc) * _TotalDMFed)
            End If


        Else
            ' The simplified path guards the division by DM itself. Its EE threshold is 0.03, and
            ' at exactly 3% EE the correction term 0.0046 * (3 - 3) is zero, so the two branches
            ' only differ above 3%. Example: 4% EE adds 0.0046 * 1 = 0.0046.
            If _TotalDMFed > 0.0 Then
                If _DietEEConc <= 0.03 Then
                    _ME_LactCows = (((_Total_DE_wo_FatModel / _TotalDMFed) * _ME_LactDairy_Constant) - 0.45) * _TotalDMFed
                Else
                    _ME_LactCows = (((_Total_DE_wo_FatModel / _TotalDMFed) * _ME_LactDairy_Constant) - 0.45 + 0.0046 * ((_DietEEConc * 100.0) - 3.0)) * _TotalDMFed
                End If
            Else
                _ME_LactCows = 0.0
            End If
            ' This path has no fat correction for non-lactating ME. It is a plain multiple of the
            ' total DE and needs no dry-matter guard.
            _ME_Other = _ME_LactNonDairy_Constant * _Total_DE_wo_FatModel
        End If

        ' Converts the daily ME totals back to per-kg-DM concentrations, which drive the NEg and
        ' NEm polynomials below.
        If _TotalDMFed > 0.0 Then
            _ME_LactCows_Conc = _ME_LactCows / _TotalDMFed
            _ME_Other_Conc = _ME_Other / _TotalDMFed
        Else
            _ME_LactCows_Conc = 0.0
            _ME_Other_Conc = 0.0
        End If

        ' NEl is a fixed fraction of ME for both equation sets, and each total gets a guarded
        ' per-kg-DM concentration.
        _NEl_LactCows = _NE_Lact_Constant * _ME_LactCows

        If _TotalDMFed > 0.0 Then
            _NEl_LactCows_Conc = _NEl_LactCows / _TotalDMFed
        Else
            _NEl_LactCows_Conc = 0.0
        End If

        _NEl_Other = _NE_Lact_Constant * _ME_Other

        If _TotalDMFed > 0.0 Then
            _NEl_Other_Conc = _NEl_Other / _TotalDMFed
        Else
            _NEl_Other_Conc = 0.0
        End If

        ' NEg concentration is a cubic in ME concentration. Example: ME 2.5 gives 3.55 - 1.0875 +
        ' 0.1906 - 1.65 = 1.003. With ME 0 (for example no DM fed) the result is -1.65, which the
        ' clamping below turns into 0.
        _NEg_LactCows_Conc = 1.42 * _ME_LactCows_Conc - 0.174 * (_ME_LactCows_Conc ^ 2) + 0.0122 * (_ME_LactCows_Conc ^ 3) - 1.65
        _NEg_LactCows = _NEg_LactCows_Conc * _TotalDMFed

        _NEg_Other_Conc = 1.42 * _ME_Other_Conc - 0.174 * (_ME_Other_Conc ^ 2) + 0.0122 * (_ME_Other_Conc ^ 3) - 1.65
        _NEg_Other = _NEg_Other_Conc * _TotalDMFed

        ' NEm uses a different cubic. Example: ME 2.5 gives 3.425 - 0.8625 + 0.1641 - 1.12 =
        ' 1.607. At ME 0 it is -1.12 before clamping.
        _NEm_LactCows_Conc = 1.37 * _ME_LactCows_Conc - 0.138 * (_ME_LactCows_Conc ^ 2) + 0.0105 * (_ME_LactCows_Conc ^ 3) - 1.12
        _NEm_LactCows = _NEm_LactCows_Conc * _TotalDMFed

        _NEm_Other_Conc = 1.37 * _ME_Other_Conc - 0.138 * (_ME_Other_Conc ^ 2) + 0.0105 * (_ME_Other_Conc ^ 3) - 1.12
        _NEm_Other = _NEm_Other_Conc * _TotalDMFed

        ' Only one equation set is published, chosen by _IsLactating. Every published energy total
        ' and concentration is clamped at zero, so negative digestion differences or polynomial
        ' offsets never show up as negative energy.
        If _IsLactating = True Then
            _Total_ME = Math.Max(_ME_LactCows, 0.0)
            _Total_NEl = Math.Max(_NEl_LactCows, 0.0)
            _Total_NEg = Math.Max(_NEg_LactCows, 0.0)
            _Total_NEm = Math.Max(_NEm_LactCows, 0.0)
            _ME_Conc = Math.Max(_ME_LactCows_Conc, 0.0)
            _NEl_Conc = Math.Max(_NEl_LactCows_Conc, 0.0)
            _NEg_Conc = Math.Max(_NEg_LactCows_Conc, 0.0)
            _NEm_Conc = Math.Max(_NEm_LactCows_Conc, 0.0)
        Else
            _Total_ME = Math.Max(_ME_Other, 0.0)
            _Total_NEl = Math.Max(_NEl_Other, 0.0)
            _Total_NEg = Math.Max(_NEg_Other, 0.0)
            _Total_NEm = Math.Max(_NEm_Other, 0.0)
            _ME_Conc = Math.Max(_ME_Other_Conc, 0.0)
            _NEl_Conc = Math.Max(_NEl_Other_Conc, 0.0)
            _NEg_Conc = Math.Max(_NEg_Other_Conc, 0.0)
            _NEm_Conc = Math.Max(_NEm_Other_Conc, 0.0)
        End If

        'Protein - MP, RUP
        _MP_Feed = 0.0
        ' Declared outside the loop and reassigned on each pass, so it holds only the current
        ' feed's value. _MP_Feed, reset to zero just above, carries the running sum.
        Dim FeedMP As Single

        ' With no ration, _MP_Feed stays 0 and the per-feed _RUP and _MP entries are not written.
        ' The pooled RUP figures below still come from _Rumen.
        If Not IsNothing(_Ration) Then
            For Each aFeed As clsFeed In _Ration.SingletonFeeds
                Dim FeedID As String = aFeed.ID
                Dim RUPA As Single = _Rumen.RUPA(FeedID)
                Dim RUPB1 As Single = _Rumen.RUPB1(FeedID)
                Dim RUPB2 As Single = _Rumen.RUPB2(FeedID)
                Dim RUPB3 As Single = _Rumen.RUPB3(FeedID)
                Dim RUPC As Single = _Rumen.RUPC(FeedID)

                Dim FID_RUPA As Single = _LowerTract.FID_RUPA(FeedID)
                Dim FID_RUPB1 As Single = _LowerTract.FID_RUPB1(FeedID)
                Dim FID_RUPB2 As Single = _LowerTract.FID_RUPB2(FeedID)
                Dim FID_RUPB3 As Single = _LowerTract.FID_RUPB3(FeedID)
                Dim FID_RUPC As Single = _LowerTract.FID_RUPC(FeedID)

                Dim FeedFrac_of_CP As Single
                ' A feed with zero CP intake gets a RUP fraction of 0 instead of a division by
                ' zero. Otherwise the five rumen RUP pools over CP * 1000 give the fraction.
                ' Example: pools summing to 1200 and CP intake 3 give 1200 / 3000 = 0.4.
                If _CP_Intake(FeedID) = 0 Then
                    FeedFrac_of_CP = 0.0
                Else
                    FeedFrac_of_CP = (RUPA + RUPB1 + RUPB2 + RUPB3 + RUPC) / (_CP_Intake(FeedID) * 1000)
                End If

                ' Feed MP adds the lower-tract values for B1, B2, B3 and C only. The A value read
                ' above is not part of the sum.
                FeedMP = FID_RUPB1 + FID_RUPB2 + FID_RUPB3 + FID_RUPC

                _MP_Feed += FeedMP

                _RUP(FeedID) = FeedFrac_of_CP
                _MP(FeedID) = FeedMP
            Next
        End If

        ' Diet-level RUP uses the rumen's pooled totals directly rather than summing the per-feed
        ' values from the loop, so it is filled even when _Ration is Nothing.
        Dim Total_RUPA As Single = _Rumen.TotalRUPA
        Dim Total_RUPB1 As Single = _Rumen.TotalRUPB1
        Dim Total_RUPB2 As Single = _Rumen.TotalRUPB2
        Dim Total_RUPB3 As Single = _Rumen.TotalRUPB3
        Dim Total_RUPC As Single = _Rumen.TotalRUPC


        ' Example: pooled RUP 2400 with CP intake 6 gives 2400 / 6000 = 0.4 of CP. With 20 kg DM
        ' the next block gives 2400 / 20000 = 0.12 of DM.
        If _Total_CP_Intake > 0.0 Then
            _per_RUP_of_CP = (Total_RUPA + Total_RUPB1 + Total_RUPB2 + Total_RUPB3 + Total_RUPC) / (_Total_CP_Intake * 1000)
        Else
            _per_RUP_of_CP = 0.0
        End If

        If _TotalDMFed > 0.0 Then
            _per_RUP_of_DM = (Total_RUPA + Total_RUPB1 + Total_RUPB2 + Total_RUPB3 + Total_RUPC) / (_TotalDMFed * 1000)
        Else
            _per_RUP_of_DM = 0.0
        End If


        ' RDP is the complement of RUP. When CP intake is zero, RUP is set to 0, so RDP comes out
        ' as 1.0, not 0.
        _per_RDP_of_CP = 1.0 - _per_RUP_of_CP

        If _TotalDMFed > 0.0 Then
            ' Converts RDP from a share of CP to a share of DM through the diet CP fraction.
            ' Example: 0.6 * (6 / 20) = 0.18.
            _per_RDP_of_DM = _per_RDP_of_CP * (_Total_CP_Intake / _TotalDMFed)
        Else
            _per_RDP_of_DM = 0.0
        End If
        ' Total MP is feed MP from the loop plus the absorbed true protein of microbial origin
        ' from the lower tract. The two shares below add up to 1 whenever the total is positive.
        _MP_Bact = _LowerTract.Micro_Abs_TP
        _MP_Total = _MP_Feed + _MP_Bact

        If _MP_Total > 0.0 Then
            _per_MP_Feed = _MP_Feed / _MP_Total
            _per_MP_Bact = _MP_Bact / _MP_Total
        Else
            _per_MP_Feed = 0.0
            _per_MP_Bact = 0.0
        End If

        ' Fills ten amino-acid entries, so _AA_to_MP, _AA_to_EAA, AA_Abs and AA_Flow must each
        ' hold at least indexes 0 to 9. Each entry is a percentage: absorbed amount over total MP,
        ' and flow over total amino acid flow. Both fall back to 0 when the divisor is not
        ' positive.
        For k As Integer = 0 To 9

            If _MP_Total > 0.0 Then
                _AA_to_MP(k) = 100.0 * (_LowerTract.AA_Abs(k) / _MP_Total)
            Else
                _AA_to_MP(k) = 0.0
            End If

            If _LowerTract.AA_Total_Flow > 0.0 Then
                _AA_to_EAA(k) = 100.0 * (_LowerTract.AA_Flow(k) / _LowerTract.AA_Total_Flow)
            Else
                _AA_to_EAA(k) = 0.0
            End If


        Next


        'Vitamins and Minerals
        _Ca_Total = 0.0
        ' The mineral and vitamin totals are built with += in the feed loop below, so they are
        ' zeroed first. Without this, a second Evaluate call would add onto the previous run's
        ' sums.
        _P_Total = 0.0
        _Mg_Total = 0.0
        _K_Total = 0.0
        _S_Total = 0.0
        _Na_Total = 0.0
        _Cl_Total = 0.0
        _Fe_Total = 0.0
        _Zn_Total = 0.0
        _Cu_Total = 0.0
        _Mn_Total = 0.0
        _Se_Total = 0.0
        _Co_Total = 0.0
        _I_Total = 0.0
        _VitA_Total = 0.0
        _VitD_Total = 0.0
        _VitE_Total = 0.0

        _Ca_Total_Avail = 0.0
        _P_Total_Avail = 0.0
        _Mg_Total_Avail = 0.0
        _K_Total_Avail = 0.0
        _S_Total_Avail = 0.0
        _Na_Total_Avail = 0.0
        _Cl_Total_Avail = 0.0
        _Fe_Total_Avail = 0.0
        _Zn_Total_Avail = 0.0
        _Cu_Total_Avail = 0.0
        _Mn_Total_Avail = 0.0
        _Se_Total_Avail = 0.0
        _Co_Total_Avail = 0.0
        _I_Total_Avail = 0.0
        _VitA_Total_Avail = 0.0
        _VitD_Total_Avail = 0.0
        _VitE_Total_Avail = 0.0

        _Ca_Total_Avail_NASEM = 0.0
        _P_Total_Avail_NASEM = 0.0
        _Mg_Total_Avail_NASEM = 0.0
        _K_Total_Avail_NASEM = 0.0
        _S_Total_Avail_NASEM = 0.0
        _Na_Total_Avail_NASEM = 0.0
        _Cl_Total_Avail_NASEM = 0.0
        _Fe_Total_Avail_NASEM = 0.0
        _Zn_Total_Avail_NASEM = 0.0
        _Cu_Total_Avail_NASEM = 0.0
        _Mn_Total_Avail_NASEM = 0.0
        _Se_Total_Avail_NASEM = 0.0
        _Co_Total_Avail_NASEM = 0.0
        _I_Total_Avail_NASEM = 0.0
        _VitA_Total_Avail_NASEM = 0.0
        _VitD_Total_Avail_NASEM = 0.0
        _VitE_Total_Avail_NASEM = 0.0

        'Myco extracts and feed additives
        _Monensin_Total = 0.0
        ' Additive totals are likewise accumulated in the loop and must start from zero on each
        ' call.
        _Lasalocid_Total = 0.0
        _Decoquinate_Total = 0.0
        _Yeast_Total = 0.0
        _Beta_Agonist_Total = 0.0
        _Virginiamycin_Total = 0.0
        _Aureomycin_Total = 0.0
        _Chlortetracycline_Total = 0.0
        _Oxytetracycline_Total = 0.0
        _Salinomycin_Total = 0.0
        _Zinc_Bacitracin_Total = 0.0
        _Enzymes_Total = 0.0
        _Toxin_Binders_Total = 0.0
        _Flavor_Total = 0.0

        'Misc
        _Niacin_Total = 0.0
        ' Niacin, biotin and choline totals accumulate in the loop, so they are reset here.
        _Biotin_Total = 0.0
        _Choline_Total = 0.0

        'Chromium and organic trace minerals
        _Chromium_Total = 0.0
        ' Chromium and the organic trace-mineral totals accumulate in the loop and feed the
        ' organic-share percentages at the end.
        _Org_Chromium_Total = 0.0
        _Org_Zinc_Total = 0.0
        _Org_Copper_Total = 0.0
        _Org_Manganese_Total = 0.0
        _Org_Selenium_Total = 0.0
        _Org_Cobalt_Total = 0.0


        ' When _Ration is Nothing, every total stays at the zero set above, and the diet
        ' concentrations below come out as 0 or divide a zero total.
        If Not IsNothing(_Ration) Then
            For Each aFeed As clsFeed In _Ration.SingletonFeeds
                Dim FeedID As String = aFeed.ID

                ' Macrominerals are stored in feeds as percent of DM and become amounts here
                ' through /100, times the kg DM fed, times 1000. Example: Ca 0.8% and 10 kg DM
                ' gives 0.008 * 10 * 1000 = 80.
                _Ca(FeedID) = (aFeed.Ca / 100.0) * _DMFed(FeedID) * 1000
                _P(FeedID) = (aFeed.P / 100.0) * _DMFed(FeedID) * 1000
                _Mg(FeedID) = (aFeed.Mg / 100.0) * _DMFed(FeedID) * 1000
                _K(FeedID) = (aFeed.K / 100.0) * _DMFed(FeedID) * 1000
                _S(FeedID) = (aFeed.S / 100.0) * _DMFed(FeedID) * 1000
                _Na(FeedID) = (aFeed.Na / 100.0) * _DMFed(FeedID) * 1000
                _Cl(FeedID) = (aFeed.Cl / 100.0) * _DMFed(FeedID) * 1000
                ' Trace minerals and vitamins are per-kg-DM values multiplied only by kg DM fed,
                ' with no /100 or *1000. So their diet concentrations later come back by dividing
                ' by DM alone.
                _Fe(FeedID) = aFeed.Fe * _DMFed(FeedID)
                _Zn(FeedID) = aFeed.Zn * _DMFed(FeedID)
                _Cu(FeedID) = aFeed.Cu * _DMFed(FeedID)
                _Mn(FeedID) = aFeed.Mn * _DMFed(FeedID)
                _Se(FeedID) = aFeed.Se * _DMFed(FeedID)
                _Co(FeedID) = aFeed.Co * _DMFed(FeedID)
                _I(FeedID) = aFeed.I * _DMFed(FeedID)
                _VitA(FeedID) = aFeed.VitA * _DMFed(FeedID)
                _VitD(FeedID) = aFeed.VitD * _DMFed(FeedID)
                _VitE(FeedID) = aFeed.VitE * _DMFed(FeedID)

                ' Each additive total is the sum of the feed's inclusion times its DM fed.
                ' Dividing by total DM later gives a DM-weighted diet average.
                _Monensin_Total += aFeed.Monensin * _DMFed(FeedID)
                _Lasalocid_Total += aFeed.Lasalocid * _DMFed(FeedID)
                _Decoquinate_Total += aFeed.Decoquinate * _DMFed(FeedID)
                _Yeast_Total += aFeed.Yeast * _DMFed(FeedID)
                _Beta_Agonist_Total += aFeed.Beta_Agonist * _DMFed(FeedID)
                _Virginiamycin_Total += aFeed.Virginiamycin * _DMFed(FeedID)
                _Aureomycin_Total += aFeed.Aureomycin * _DMFed(FeedID)
                _Chlortetracycline_Total += aFeed.Chlortetracycline * _DMFed(FeedID)
                _Oxytetracycline_Total += aFeed.Oxytetracycline * _DMFed(FeedID)
                _Salinomycin_Total += aFeed.Salinomycin * _DMFed(FeedID)
                _Zinc_Bacitracin_Total += aFeed.Zinc_Bacitracin * _DMFed(FeedID)
                _Enzymes_Total += aFeed.Enzymes * _DMFed(FeedID)
                _Toxin_Binders_Total += aFeed.Toxin_Binders * _DMFed(FeedID)
                ' Flavor, niacin, biotin and choline are percent values, so they are divided by
                ' 100 before weighting by DM.
                _Flavor_Total += (aFeed.Flavor / 100.0) * _DMFed(FeedID)

                _Niacin_Total += (aFeed.Niacin / 100.0) * _DMFed(FeedID)
                _Biotin_Total += (aFeed.Biotin / 100.0) * _DMFed(FeedID)
                _Choline_Total += (aFeed.Choline / 100.0) * _DMFed(FeedID)

                _Chromium_Total += aFeed.Chromium * _DMFed(FeedID)
                ' The organic part of each trace mineral is the feed's organic percentage of that
                ' mineral times its concentration times DM fed. Example: 25% organic Zn at 60 ppm
                ' and 10 kg DM gives 0.25 * 60 * 10 = 150.
                _Org_Chromium_Total += (aFeed.Org_Chromium / 100.0 * aFeed.Chromium) * _DMFed(FeedID)
                _Org_Zinc_Total += (aFeed.Org_Zinc / 100.0 * aFeed.Zn) * _DMFed(FeedID)
                _Org_Copper_Total += (aFeed.Org_Copper / 100.0 * aFeed.Cu) * _DMFed(FeedID)
                _Org_Manganese_Total += (aFeed.Org_Manganese / 100.0 * aFeed.Mn) * _DMFed(FeedID)
                _Org_Selenium_Total += (aFeed.Org_Selenium / 100.0 * aFeed.Se) * _DMFed(FeedID)
                _Org_Cobalt_Total += (aFeed.Org_Cobalt / 100.0 * aFeed.Co) * _DMFed(FeedID)

                ' Only dairy breeds apply per-feed bioavailability factors, with separate factors
                ' for the standard and the NASEM tables. For other breeds the available amounts
                ' equal the totals.
                If _IsDairyBreed Then
                    _Ca_Avail(FeedID) = _Ca(FeedID) * aFeed.Ca_BioAvail
                    _P_Avail(FeedID) = _P(FeedID) * aFeed.P_BioAvail
                    _Mg_Avail(FeedID) = _Mg(FeedID) * aFeed.Mg_BioAvail
                    _K_Avail(FeedID) = _K(FeedID) * aFeed.K_BioAvail
                    _S_Avail(FeedID) = _S(FeedID) * aFeed.S_BioAvail
                    _Na_Avail(FeedID) = _Na(FeedID) * aFeed.Na_BioAvail
                    _Cl_Avail(FeedID) = _Cl(FeedID) * aFeed.Cl_BioAvail
                    _Fe_Avail(FeedID) = _Fe(FeedID) * aFeed.Fe_BioAvail
                    _Zn_Avail(FeedID) = _Zn(FeedID) * aFeed.Zn_BioAvail
                    _Cu_Avail(FeedID) = _Cu(FeedID) * aFeed.Cu_BioAvail
                    _Mn_Avail(FeedID) = _Mn(FeedID) * aFeed.Mn_BioAvail
                    _Se_Avail(FeedID) = _Se(FeedID) * aFeed.Se_BioAvail
                    _Co_Avail(FeedID) = _Co(FeedID) * aFeed.Co_BioAvail
                    _I_Avail(FeedID) = _I(FeedID) * aFeed.I_BioAvail
                    _VitA_Avail(FeedID) = _VitA(FeedID) * aFeed.VitA_BioAvail
                    _VitD_Avail(FeedID) = _VitD(FeedID) * aFeed.VitD_BioAvail
                    _VitE_Avail(FeedID) = _VitE(FeedID) * aFeed.VitE_BioAvail

                    _Ca_Avail_NASEM(FeedID) = _Ca(FeedID) * aFeed.Ca_BioAvail_NASEM
                    _P_Avail_NASEM(FeedID) = _P(FeedID) * aFeed.P_BioAvail_NASEM
                    _Mg_Avail_NASEM(FeedID) = _Mg(FeedID) * aFeed.Mg_BioAvail_NASEM
                    _K_Avail_NASEM(FeedID) = _K(FeedID) * aFeed.K_BioAvail_NASEM
                    _S_Avail_NASEM(FeedID) = _S(FeedID) * aFeed.S_BioAvail_NASEM
                    _Na_Avail_NASEM(FeedID) = _Na(FeedID) * aFeed.Na_BioAvail_NASEM
                    _Cl_Avail_NASEM(FeedID) = _Cl(FeedID) * aFeed.Cl_BioAvail_NASEM
                    _Fe_Avail_NASEM(FeedID) = _Fe(FeedID) * aFeed.Fe_BioAvail_NASEM
                    _Zn_Avail_NASEM(FeedID) = _Zn(FeedID) * aFeed.Zn_BioAvail_NASEM
                    _Cu_Avail_NASEM(FeedID) = _Cu(FeedID) * aFeed.Cu_BioAvail_NASEM
                    _Mn_Avail_NASEM(FeedID) = _Mn(FeedID) * aFeed.Mn_BioAvail_NASEM
                    _Se_Avail_NASEM(FeedID) = _Se(FeedID) * aFeed.Se_BioAvail_NASEM
                    _Co_Avail_NASEM(FeedID) = _Co(FeedID) * aFeed.Co_BioAvail_NASEM
                    _I_Avail_NASEM(FeedID) = _I(FeedID) * aFeed.I_BioAvail_NASEM
                    _VitA_Avail_NASEM(FeedID) = _VitA(FeedID) * aFeed.VitA_BioAvail_NASEM
                    _VitD_Avail_NASEM(FeedID) = _VitD(FeedID) * aFeed.VitD_BioAvail_NASEM
                    _VitE_Avail_NASEM(FeedID) = _VitE(FeedID) * aFeed.VitE_BioAvail_NASEM

                Else
                    _Ca_Avail(FeedID) = _Ca(FeedID)
                    _P_Avail(FeedID) = _P(FeedID)
                    _Mg_Avail(FeedID) = _Mg(FeedID)
                    _K_Avail(FeedID) = _K(FeedID)
                    _S_Avail(FeedID) = _S(FeedID)
                    _Na_Avail(FeedID) = _Na(FeedID)
                    _Cl_Avail(FeedID) = _Cl(FeedID)
                    _Fe_Avail(FeedID) = _Fe(FeedID)
                    _Zn_Avail(FeedID) = _Zn(FeedID)
                    _Cu_Avail(FeedID) = _Cu(FeedID)
                    _Mn_Avail(FeedID) = _Mn(FeedID)
                    _Se_Avail(FeedID) = _Se(FeedID)
                    _Co_Avail(FeedID) = _Co(FeedID)
                    _I_Avail(FeedID) = _I(FeedID)
                    _VitA_Avail(FeedID) = _VitA(FeedID)
                    _VitD_Avail(FeedID) = _VitD(FeedID)
                    _VitE_Avail(FeedID) = _VitE(FeedID)


                    _Ca_Avail_NASEM(FeedID) = _Ca(FeedID)
                    _P_Avail_NASEM(FeedID) = _P(FeedID)
                    _Mg_Avail_NASEM(FeedID) = _Mg(FeedID)
                    _K_Avail_NASEM(FeedID) = _K(FeedID)
                    _S_Avail_NASEM(FeedID) = _S(FeedID)
                    _Na_Avail_NASEM(FeedID) = _Na(FeedID)
                    _Cl_Avail_NASEM(FeedID) = _Cl(FeedID)
                    _Fe_Avail_NASEM(FeedID) = _Fe(FeedID)
                    _Zn_Avail_NASEM(FeedID) = _Zn(FeedID)
                    _Cu_Avail_NASEM(FeedID) = _Cu(FeedID)
                    _Mn_Avail_NASEM(FeedID) = _Mn(FeedID)
                    _Se_Avail_NASEM(FeedID) = _Se(FeedID)
                    _Co_Avail_NASEM(FeedID) = _Co(FeedID)
                    _I_Avail_NASEM(FeedID) = _I(FeedID)
                    _VitA_Avail_NASEM(FeedID) = _VitA(FeedID)
                    _VitD_Avail_NASEM(FeedID) = _VitD(FeedID)
                    _VitE_Avail_NASEM(FeedID) = _VitE(FeedID)

                End If


                ' Totals are summed from the per-feed tables just written, so every table entry
                ' for this feed must be set before these lines.
                _Ca_Total += _Ca(FeedID)
                _P_Total += _P(FeedID)
                _Mg_Total += _Mg(FeedID)
                _K_Total += _K(FeedID)
                _S_Total += _S(FeedID)
                _Na_Total += _Na(FeedID)
                _Cl_Total += _Cl(FeedID)
                _Fe_Total += _Fe(FeedID)
                _Zn_Total += _Zn(FeedID)
                _Cu_Total += _Cu(FeedID)
                _Mn_Total += _Mn(FeedID)
                _Se_Total += _Se(FeedID)
                _Co_Total += _Co(FeedID)
                _I_Total += _I(FeedID)
                _VitA_Total += _VitA(FeedID)
                _VitD_Total += _VitD(FeedID)
                _VitE_Total += _VitE(FeedID)

                _Ca_Total_Avail += _Ca_Avail(FeedID)
                _P_Total_Avail += _P_Avail(FeedID)
                _Mg_Total_Avail += _Mg_Avail(FeedID)
                _K_Total_Avail += _K_Avail(FeedID)
                _S_Total_Avail += _S_Avail(FeedID)
                _Na_Total_Avail += _Na_Avail(FeedID)
                _Cl_Total_Avail += _Cl_Avail(FeedID)
                _Fe_Total_Avail += _Fe_Avail(FeedID)
                _Zn_Total_Avail += _Zn_Avail(FeedID)
                _Cu_Total_Avail += _Cu_Avail(FeedID)
                _Mn_Total_Avail += _Mn_Avail(FeedID)
                _Se_Total_Avail += _Se_Avail(FeedID)
                _Co_Total_Avail += _Co_Avail(FeedID)
                _I_Total_Avail += _I_Avail(FeedID)
                _VitA_Total_Avail += _VitA_Avail(FeedID)
                _VitD_Total_Avail += _VitD_Avail(FeedID)
                _VitE_Total_Avail += _VitE_Avail(FeedID)

                _Ca_Total_Avail_NASEM += _Ca_Avail_NASEM(FeedID)
                _P_Total_Avail_NASEM += _P_Avail_NASEM(FeedID)
                _Mg_Total_Avail_NASEM += _Mg_Avail_NASEM(FeedID)
                _K_Total_Avail_NASEM += _K_Avail_NASEM(FeedID)
                _S_Total_Avail_NASEM += _S_Avail_NASEM(FeedID)
                _Na_Total_Avail_NASEM += _Na_Avail_NASEM(FeedID)
                _Cl_Total_Avail_NASEM += _Cl_Avail_NASEM(FeedID)
                _Fe_Total_Avail_NASEM += _Fe_Avail_NASEM(FeedID)
                _Zn_Total_Avail_NASEM += _Zn_Avail_NASEM(FeedID)
                _Cu_Total_Avail_NASEM += _Cu_Avail_NASEM(FeedID)
                _Mn_Total_Avail_NASEM += _Mn_Avail_NASEM(FeedID)
                _Se_Total_Avail_NASEM += _Se_Avail_NASEM(FeedID)
                _Co_Total_Avail_NASEM += _Co_Avail_NASEM(FeedID)
                _I_Total_Avail_NASEM += _I_Avail_NASEM(FeedID)
                _VitA_Total_Avail_NASEM += _VitA_Avail_NASEM(FeedID)
                _VitD_Total_Avail_NASEM += _VitD_Avail_NASEM(FeedID)
                _VitE_Total_Avail_NASEM += _VitE_Avail_NASEM(FeedID)
            Next
        End If


        ' Concentrations use dry matter, and with no DM fed the Else branch zeroes the mineral,
        ' vitamin, niacin, biotin, choline and chromium concentrations. Example: 80 Ca over 10 kg
        ' DM gives 80 / 10000 * 100 = 0.8, the percent the feed amounts started from.
        If _TotalDMFed > 0.0 Then
            _per_Ca_Total = _Ca_Total / (_TotalDMFed * 1000) * 100
            _per_P_Total = _P_Total / (_TotalDMFed * 1000) * 100
            _per_Mg_Total = _Mg_Total / (_TotalDMFed * 1000) * 100
            _per_K_Total = _K_Total / (_TotalDMFed * 1000) * 100
            _per_S_Total = _S_Total / (_TotalDMFed * 1000) * 100
            _per_Na_Total = _Na_Total / (_TotalDMFed * 1000) * 100
            _per_Cl_Total = _Cl_Total / (_TotalDMFed * 1000) * 100
            _ppm_Fe_Total = _Fe_Total / (_TotalDMFed)
            _ppm_Zn_Total = _Zn_Total / (_TotalDMFed)
            _ppm_Cu_Total = _Cu_Total / (_TotalDMFed)
            _ppm_Mn_Total = _Mn_Total / (_TotalDMFed)
            _ppm_Se_Total = _Se_Total / (_TotalDMFed)
            _ppm_Co_Total = _Co_Total / (_TotalDMFed)
            _ppm_I_Total = _I_Total / (_TotalDMFed)
            _KIU_kg_VitA_Total = _VitA_Total / (_TotalDMFed)
            _KIU_kg_VitD_Total = _VitD_Total / (_TotalDMFed)
            _IU_kg_VitE_Total = _VitE_Total / (_TotalDMFed)

            ' Available amounts are divided by DM only, without the *1000 and *100 used for the
            ' totals above. Example: 80 available Ca over 10 kg DM gives 8 here, compared with 0.8
            ' for the total.
            _per_Ca_Total_Avail = _Ca_Total_Avail / (_TotalDMFed)
            _per_P_Total_Avail = _P_Total_Avail / (_TotalDMFed)
            _per_Mg_Total_Avail = _Mg_Total_Avail / (_TotalDMFed)
            _per_K_Total_Avail = _K_Total_Avail / (_TotalDMFed)
            _per_S_Total_Avail = _S_Total_Avail / (_TotalDMFed)
            _per_Na_Total_Avail = _Na_Total_Avail / (_TotalDMFed)
            _per_Cl_Total_Avail = _Cl_Total_Avail / (_TotalDMFed)
            _ppm_Fe_Total_Avail = _Fe_Total_Avail / (_TotalDMFed)
            _ppm_Zn_Total_Avail = _Zn_Total_Avail / (_TotalDMFed)
            _ppm_Cu_Total_Avail = _Cu_Total_Avail / (_TotalDMFed)
            _ppm_Mn_Total_Avail = _Mn_Total_Avail / (_TotalDMFed)
            _ppm_Se_Total_Avail = _Se_Total_Avail / (_TotalDMFed)
            _ppm_Co_Total_Avail = _Co_Total_Avail / (_TotalDMFed)
            _ppm_I_Total_Avail = _I_Total_Avail / (_TotalDMFed)
            _KIU_kg_VitA_Total_Avail = _VitA_Total_Avail / (_TotalDMFed)
            _KIU_kg_VitD_Total_Avail = _VitD_Total_Avail / (_TotalDMFed)
            _IU_kg_VitE_Total_Avail = _VitE_Total_Avail / (_TotalDMFed)

            _per_Ca_Total_Avail_NASEM = _Ca_Total_Avail_NASEM / (_TotalDMFed)
            _per_P_Total_Avail_NASEM = _P_Total_Avail_NASEM / (_TotalDMFed)
            _per_Mg_Total_Avail_NASEM = _Mg_Total_Avail_NASEM / (_TotalDMFed)
            _per_K_Total_Avail_NASEM = _K_Total_Avail_NASEM / (_TotalDMFed)
            _per_S_Total_Avail_NASEM = _S_Total_Avail_NASEM / (_TotalDMFed)
            _per_Na_Total_Avail_NASEM = _Na_Total_Avail_NASEM / (_TotalDMFed)
            _per_Cl_Total_Avail_NASEM = _Cl_Total_Avail_NASEM / (_TotalDMFed)
            _ppm_Fe_Total_Avail_NASEM = _Fe_Total_Avail_NASEM / (_TotalDMFed)
            _ppm_Zn_Total_Avail_NASEM = _Zn_Total_Avail_NASEM / (_TotalDMFed)
            _ppm_Cu_Total_Avail_NASEM = _Cu_Total_Avail_NASEM / (_TotalDMFed)
            _ppm_Mn_Total_Avail_NASEM = _Mn_Total_Avail_NASEM / (_TotalDMFed)
            _ppm_Se_Total_Avail_NASEM = _Se_Total_Avail_NASEM / (_TotalDMFed)
            _ppm_Co_Total_Avail_NASEM = _Co_Total_Avail_NASEM / (_TotalDMFed)
            _ppm_I_Total_Avail_NASEM = _I_Total_Avail_NASEM / (_TotalDMFed)
            _KIU_kg_VitA_Total_Avail_NASEM = _VitA_Total_Avail_NASEM / (_TotalDMFed)
            _KIU_kg_VitD_Total_Avail_NASEM = _VitD_Total_Avail_NASEM / (_TotalDMFed)
            _IU_kg_VitE_Total_Avail_NASEM = _VitE_Total_Avail_NASEM / (_TotalDMFed)

            ' Additive diet concentrations are DM-weighted averages of each feed's inclusion.
            ' Example: feeds at 20 and 40 with 5 kg DM each give (100 + 200) / 10 = 30.
            _Monensin_DietConc = _Monensin_Total / _TotalDMFed
            _Lasalocid_DietConc = _Lasalocid_Total / _TotalDMFed
            _Decoquinate_DietConc = _Decoquinate_Total / _TotalDMFed
            _Yeast_DietConc = _Yeast_Total / _TotalDMFed
            _Beta_Agonist_DietConc = _Beta_Agonist_Total / _TotalDMFed
            _Virginiamycin_DietConc = _Virginiamycin_Total / _TotalDMFed
            _Aureomycin_DietConc = _Aureomycin_Total / _TotalDMFed
            _Chlortetracycline_DietConc = _Chlortetracycline_Total / _TotalDMFed
            _Oxytetracycline_DietConc = _Oxytetracycline_Total / _TotalDMFed
            _Salinomycin_DietConc = _Salinomycin_Total / _TotalDMFed
            _Zinc_Bacitracin_DietConc = _Zinc_Bacitracin_Total / _TotalDMFed
            _Enzymes_DietConc = _Enzymes_Total / _TotalDMFed
            _Toxin_Binders_DietConc = _Toxin_Binders_Total / _TotalDMFed
            _Flavor_DietConc = _Flavor_Total / _TotalDMFed


            ' Because the feed values were divided by 100 in the loop, multiplying by 100 here
            ' gives a DM-weighted average percent. Example: 1% and 3% with 5 kg each give (0.05 +
            ' 0.15) / 10 * 100 = 2.
            _per_Niacin_Total = _Niacin_Total / _TotalDMFed * 100
            _per_Biotin_Total = _Biotin_Total / _TotalDMFed * 100
            _per_Choline_Total = _Choline_Total / _TotalDMFed * 100

            _Chromium_DietConc = _Chromium_Total / _TotalDMFed

        Else
            _per_Ca_Total = 0.0
            _per_P_Total = 0.0
            _per_Mg_Total = 0.0
            _per_K_Total = 0.0
            _per_S_Total = 0.0
            _per_Na_Total = 0.0
            _per_Cl_Total = 0.0
            _ppm_Fe_Total = 0.0
            _ppm_Zn_Total = 0.0
            _ppm_Cu_Total = 0.0
            _ppm_Mn_Total = 0.0
            _ppm_Se_Total = 0.0
            _ppm_Co_Total = 0.0
            _ppm_I_Total = 0.0
            _KIU_kg_VitA_Total = 0.0
            _KIU_kg_VitD_Total = 0.0
            _IU_kg_VitE_Total = 0.0


            _per_Ca_Total_Avail = 0.0
            _per_P_Total_Avail = 0.0
            _per_Mg_Total_Avail = 0.0
            _per_K_Total_Avail = 0.0
            _per_S_Total_Avail = 0.0
            _per_Na_Total_Avail = 0.0
            _per_Cl_Total_Avail = 0.0
            _ppm_Fe_Total_Avail = 0.0
            _ppm_Zn_Total_Avail = 0.0
            _ppm_Cu_Total_Avail = 0.0
            _ppm_Mn_Total_Avail = 0.0
            _ppm_Se_Total_Avail = 0.0
            _ppm_Co_Total_Avail = 0.0
            _ppm_I_Total_Avail = 0.0
            _KIU_kg_VitA_Total_Avail = 0.0
            _KIU_kg_VitD_Total_Avail = 0.0
            _IU_kg_VitE_Total_Avail = 0.0


            _per_Ca_Total_Avail_NASEM = 0.0
            _per_P_Total_Avail_NASEM = 0.0
            _per_Mg_Total_Avail_NASEM = 0.0
            _per_K_Total_Avail_NASEM = 0.0
            _per_S_Total_Avail_NASEM = 0.0
            _per_Na_Total_Avail_NASEM = 0.0
            _per_Cl_Total_Avail_NASEM = 0.0
            _ppm_Fe_Total_Avail_NASEM = 0.0
            _ppm_Zn_Total_Avail_NASEM = 0.0
            _ppm_Cu_Total_Avail_NASEM = 0.0
            _ppm_Mn_Total_Avail_NASEM = 0.0
            _ppm_Se_Total_Avail_NASEM = 0.0
            _ppm_Co_Total_Avail_NASEM = 0.0
            _ppm_I_Total_Avail_NASEM = 0.0
            _KIU_kg_VitA_Total_Avail_NASEM = 0.0
            _KIU_kg_VitD_Total_Avail_NASEM = 0.0
            _IU_kg_VitE_Total_Avail_NASEM = 0.0

            _per_Niacin_Total = 0.0
            _per_Biotin_Total = 0.0
            _per_Choline_Total = 0.0


            _Chromium_DietConc = 0.0
        End If


        ' Each organic share is the organic amount as a percent of that mineral's total, and it is
        ' 0 when the diet has none of the mineral. Example: organic Zn 300 of total Zn 1200 gives
        ' 25.
        If _Chromium_Total > 0.0 Then
            _per_Org_Chromium = _Org_Chromium_Total / _Chromium_Total * 100
        Else
            _per_Org_Chromium = 0.0
        End If

        If _Zn_Total > 0.0 Then
            _per_Org_Zinc = _Org_Zinc_Total / _Zn_Total * 100
        Else
            _per_Org_Zinc = 0.0
        End If

        If _Cu_Total > 0.0 Then
            _per_Org_Copper = _Org_Copper_Total / _Cu_Total * 100
        Else
            _per_Org_Copper = 0.0
        End If

        If _Mn_Total > 0.0 Then
            _per_Org_Manganese = _Org_Manganese_Total / _Mn_Total * 100
        Else
            _per_Org_Manganese = 0.0
        End If

        If _Se_Total > 0.0 Then
            _per_Org_Selenium = _Org_Selenium_Total / _Se_Total * 100
        Else
            _per_Org_Selenium = 0.0
        End If

        If _Co_Total > 0.0 Then
            _per_Org_Cobalt = _Org_Cobalt_Total / _Co_Total * 100
        Else
            _per_Org_Cobalt = 0.0
        End If

    End Sub

End Class
