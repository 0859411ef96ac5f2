' Computes the diet's intake pools from the feeds of the current ration. PoolCalcs resets the
' running totals and then walks each singleton feed in _Ration. For each feed it scales the
' composition percents by that feed's dry matter fed, adds the results into the ration totals, and
' stores them under Feed.ID, together with a few derived protein and fibre values and TDN_1X.
' After the loop it sums the fatty acid totals into an LCFA total. It then divides the totals by
' total DM fed to give diet concentrations as fractions, or zeroes those concentrations when no DM
' is fed. Several pools are kept at 1000 times the DM unit and are divided by 1000 again when
' their concentrations are taken.
Imports System.Math
Partial Public Class clsGIT
#Region " Pools "
    '*---------------------------------------------------------------------------------------------------------------------*
    '* Pools * Pools * Pools * Pools * Pools * Pools * Pools * Pools * Pools *  Pools * Pools * Pools * Pools * Pools  *
    '*---------------------------------------------------------------------------------------------------------------------*


    Public Sub PoolCalcs()
        Call ClearHashtables()

        ' The loop builds these totals with +=, so they must be zeroed here first; without this, a
        ' second call would add the ration on top of the previous result. If _Ration is Nothing
        ' they stay at zero.
        _TotalDMFed = 0
        _Total_CP_Intake = 0
        _Total_UreaFree_CP_Intake = 0
        _Total_SP_Intake = 0
        _Total_CHO_Intake = 0
        _Total_NFC_Intake = 0

        _Total_NDF_Intake = 0
        _Total_Forage_Intake = 0
        _Total_Conc_Intake = 0
        _Total_ADF_Intake = 0
        _Total_peNDF_Intake = 0
        _Total_peNDF_Intake = 0
        _Total_ForageNDF_Intake = 0
        _Total_ForageADF_Intake = 0
        _Total_NDIP_Intake = 0
        _Total_ADIP_Intake = 0
        _Total_EE_Intake = 0
        _Total_Ash_Intake = 0
        _Total_Lignin_Intake = 0
        _Total_Lactic_Intake = 0
        _Total_SilAcid_Intake = 0
        _Total_OtherOAs_Intake = 0
        _Total_Sugar_Intake = 0
        _Total_Starch_Intake = 0
        _Total_SolFiber_Intake = 0
        _Total_CHO_A1_Intake = 0
        _Total_CHO_A2_Intake = 0
        _Total_CHO_A3_Intake = 0
        _Total_CHO_A4_Intake = 0
        _Total_CHO_B1_Intake = 0
        _Total_CHO_B2_Intake = 0
        _Total_CHO_B3_Intake = 0
        _Total_CHO_C_Intake = 0
        _Total_Prot_A_Intake = 0
        _Total_Prot_B1_Intake = 0
        _Total_Prot_B2_Intake = 0
        _Total_Prot_B3_Intake = 0
        _Total_Prot_C_Intake = 0
        _Total_EE_Intake = 0
        _Total_Ash_Intake = 0
        _Total_C12_0_Intake = 0
        _Total_C14_0_Intake = 0
        _Total_C16_0_Intake = 0
        _Total_C16_1_Intake = 0
        _Total_C18_0_Intake = 0
        _Total_C18_1_Trans_Intake = 0
        _Total_C18_1_Cis_Intake = 0
        _Total_C18_2_Intake = 0
        _Total_C18_3_Intake = 0
        _Total_OtherLipid_Intake = 0
        _Total_IntTFA = 0
        _Total_Glycerol_Intake = 0
        _Total_Pigment_Intake = 0
        _Total_uNDF_Intake = 0

        ' With no ration the loop is skipped, the totals remain zero, and the Else branch further
        ' down zeroes the concentrations.
        If Not IsNothing(_Ration) Then
            Dim Feed As clsFeed
            For Each Feed In _Ration.SingletonFeeds
                ' Dry matter fed for this feed is looked up in the ration by feed ID. Every intake
                ' below scales linearly with it, so a feed with zero DM adds nothing to the totals
                ' but still gets its per-feed entries.
                Dim DMFed As Single = _Ration.SingletonDMFed(Feed.ID)
                ' Composition fields are percents of DM, so each intake is DMFed times the percent
                ' over 100. DMFed 20 and CP 16 give 3.2, in the same unit as DMFed.
                Dim CP_Intake As Single = DMFed * (Feed.CP / 100)
                Dim UreaFree_CP_Intake As Single
                ' A feed whose CP exceeds 100 adds nothing to the UreaFree total, although its
                ' full CP still counts in CP_Intake.
                If Feed.CP <= 100 Then
                    UreaFree_CP_Intake = CP_Intake
                Else
                    UreaFree_CP_Intake = 0
                End If
                ' SP is taken as a percent of CP rather than of DM, so it scales CP_Intake: a CP
                ' intake of 3.2 with SP 30 gives 0.96.
                Dim SP_Intake As Single = CP_Intake * (Feed.SP / 100)
                Dim CHO_Intake As Single = DMFed * (Feed.CHO / 100)
                Dim Frg_Intake As Single = DMFed * (Feed.Forage / 100)
                Dim Conc_Intake As Single = DMFed * (Feed.Conc / 100)
                Dim NDF_Intake As Single = DMFed * (Feed.NDF / 100)
                Dim ADF_Intake As Single = DMFed * (Feed.ADF / 100)
                ' peNDF is applied as a percent of NDF, hence the two factors: DMFed 20, peNDF 80
                ' and NDF 40 give 20 × 0.8 × 0.4 = 6.4. The forage NDF and ADF pools likewise take
                ' NDF and ADF within the forage share.
                Dim peNDF_Intake As Single = DMFed * (Feed.peNDF / 100) * (Feed.NDF / 100)
                Dim ForageNDF_Intake As Single = DMFed * (Feed.Forage / 100) * (Feed.NDF / 100)
                Dim ForageADF_Intake As Single = DMFed * (Feed.Forage / 100) * (Feed.ADF / 100)
                ' NDIP and ADIP are percents of CP, as NDFICP below takes them.
                Dim NDIP_Intake As Single = DMFed * (Feed.CP / 100) * (Feed.NDIP / 100)
                Dim ADIP_Intake As Single = DMFed * (Feed.CP / 100) * (Feed.ADIP / 100)
                ' EE and Ash here, and the CHO and protein fractions, glycerol, pigment and uNDF
                ' below, carry an extra ×1000, which the concentration comments call grams. DMFed
                ' 20 with EE 3 gives 600, and the concentration step divides by 1000 again.
                Dim EE_Intake As Single = DMFed * (Feed.EE / 100) * 1000
                Dim Ash_Intake As Single = DMFed * (Feed.Ash / 100) * 1000
                Dim Lignin_Intake As Single = DMFed * (Feed.Lignin / 100)
                Dim Lactic_Intake As Single = DMFed * (Feed.Lactic / 100)
                ' The acetic, propionic and butyric percents are pooled into one intake.
                Dim SilAcid_Intake As Single = DMFed * ((Feed.Acetic + Feed.Propionic + Feed.Butyric) / 100)
                Dim OtherOAs_Intake As Single = DMFed * (Feed.OtherOas / 100)
                Dim Sugar_Intake As Single = DMFed * (Feed.Sugar / 100)
                Dim Starch_Intake As Single = DMFed * (Feed.Starch / 100)
                Dim SolFiber_Intake As Single = DMFed * (Feed.SolFiber / 100)
                Dim CHO_A1_Intake As Single = DMFed * (Feed.CHO_A1 / 100) * 1000
                Dim CHO_A2_Intake As Single = DMFed * (Feed.CHO_A2 / 100) * 1000
                Dim CHO_A3_Intake As Single = DMFed * (Feed.CHO_A3 / 100) * 1000
                Dim CHO_A4_Intake As Single = DMFed * (Feed.CHO_A4 / 100) * 1000
                Dim CHO_B1_Intake As Single = DMFed * (Feed.CHO_B1 / 100) * 1000
                Dim CHO_B2_Intake As Single = DMFed * (Feed.CHO_B2 / 100) * 1000
                Dim CHO_B3_Intake As Single = DMFed * (Feed.CHO_B3 / 100) * 1000
                Dim CHO_C_Intake As Single = DMFed * (Feed.CHO_C / 100) * 1000
                Dim Prot_A_Intake As Single = DMFed * (Feed.Prot_A / 100) * 1000
                Dim Prot_B1_Intake As Single = DMFed * (Feed.Prot_B1 / 100) * 1000
                Dim Prot_B2_Intake As Single = DMFed * (Feed.Prot_B2 / 100) * 1000
                Dim Prot_B3_Intake As Single = DMFed * (Feed.Prot_B3 / 100) * 1000
                Dim Prot_C_Intake As Single = DMFed * (Feed.Prot_C / 100) * 1000
                ' Each fatty acid is a percent of total fatty acids and TFA_DM is a percent of DM,
                ' so both apply before the ×1000: C16_0 25, TFA_DM 4 and DMFed 20 give 0.25 × 0.04
                ' × 20000 = 200.
                Dim C12_0_Intake As Single = (Feed.C12_0 / 100) * (Feed.TFA_DM / 100) * (DMFed * 1000)
                Dim C14_0_Intake As Single = (Feed.C14_0 / 100) * (Feed.TFA_DM / 100) * (DMFed * 1000)
                Dim C16_0_Intake As Single = (Feed.C16_0 / 100) * (Feed.TFA_DM / 100) * (DMFed * 1000)
                Dim C16_1_Intake As Single = (Feed.C16_1 / 100) * (Feed.TFA_DM / 100) * (DMFed * 1000)
                Dim C18_0_Intake As Single = (Feed.C18_0 / 100) * (Feed.TFA_DM / 100) * (DMFed * 1000)
                Dim C18_1_Trans_Intake As Single = (Feed.C18_1_Trans / 100) * (Feed.TFA_DM / 100) * (DMFed * 1000)
                Dim C18_1_Cis_Intake As Single = (Feed.C18_1_Cis / 100) * (Feed.TFA_DM / 100) * (DMFed * 1000)
                Dim C18_2_Intake As Single = (Feed.C18_2 / 100) * (Feed.TFA_DM / 100) * (DMFed * 1000)
                Dim C18_3_Intake As Single = (Feed.C18_3 / 100) * (Feed.TFA_DM / 100) * (DMFed * 1000)
                Dim OtherLipid_Intake As Single = (Feed.OtherLipid / 100) * (Feed.TFA_DM / 100) * (DMFed * 1000)
                ' Sum of the ten fatty acid intakes for this feed; when the ten percents add to
                ' 100 it equals TFA_DM/100 × DMFed × 1000.
                Dim IntTFA As Single = C12_0_Intake + C14_0_Intake + C16_0_Intake + C16_1_Intake + C18_0_Intake + C18_1_Trans_Intake + C18_1_Cis_Intake + C18_2_Intake + C18_3_Intake + OtherLipid_Intake

                Dim Glycerol_Intake As Single = DMFed * (Feed.Glycerol / 100) * 1000
                Dim Pigment_Intake As Single = DMFed * (Feed.Pigment / 100) * 1000
                Dim uNDF_Intake As Single = (DMFed) * (Feed.uNDF / 100) * 1000


                ' Unlike Lignin_Intake above, which treats Feed.Lignin as a percent of DM, this
                ' local scales Feed.Lignin by NDF. It feeds the lignin ratio in TDN_1X and is
                ' stored in _Lig; NDF 40 with Lignin 10 gives 4.
                Dim Lignin As Single = (Feed.Lignin / 100) * (Feed.NDF)
                ' Here NDIP is taken as a percent of CP, so CP 16 and NDIP 20 give 3.2.
                Dim NDFICP As Single = (Feed.NDIP / 100) * (Feed.CP)
                Dim IADICP As Single
                ' Any positive forage percent selects the 0.7 factor: ADIP 10 gives 7 for such a
                ' feed and 4 otherwise.
                If Feed.Forage > 0 Then
                    IADICP = 0.7 * Feed.ADIP
                Else
                    IADICP = 0.4 * Feed.ADIP
                End If
                Dim KDcp As Single
                ' This test is Forage > 1, not > 0, so a feed with forage above 0 but at most 1
                ' gets the 0.7 IADICP factor yet the linear KDcp. For ADIP 10 the exponential
                ' gives about 0.988 and the linear form 0.96; the linear form reaches zero at ADIP
                ' 250.
                If Feed.Forage > 1 Then
                    KDcp = Exp(-0.0012 * Feed.ADIP)
                Else
                    KDcp = 1 - 0.004 * Feed.ADIP
                End If

                ' NDF minus the NDF-bound protein plus IADICP: NDF 40, NDFICP 3.2 and IADICP 7
                ' give 43.8.
                Dim NDFn As Single = Feed.NDF - NDFICP + IADICP
                Dim OmaCP As Single
                ' Same cutoff at 100 as the UreaFree intake, so a feed with CP above 100 enters
                ' TDN_1X with no protein term.
                If Feed.CP <= 100 Then
                    OmaCP = Feed.CP
                Else
                    OmaCP = 0
                End If

                Dim TDN_1X As Single
                ' Feeds with Ash of 90 or more skip the formula and get TDN_1X of zero.
                If Feed.Ash < 90 Then
                    If Lignin > 0 Then
                        ' The residue left after NDFn, OmaCP, ash and EE (plus IADICP) is weighted
                        ' by 0.98, protein by KDcp, and EE at 2.7 per point above 1. The NDFn left
                        ' after lignin is weighted by 0.75 times one minus the lignin/NDFn ratio
                        ' to the power 2/3, then 7 is subtracted. Worked: NDFn 43.8, OmaCP 16, Ash
                        ' 8, EE 3, IADICP 7, KDcp 0.988 and Lignin 4 give 35.48 + 15.81 + 5.4 +
                        ' 23.80 − 7 ≈ 73.5. In VB, 2/3 is floating division, so the exponent is
                        ' about 0.667.
                        TDN_1X = 0.98 * (100 - NDFn - OmaCP - Feed.Ash - Feed.EE + IADICP) + OmaCP * KDcp + 2.7 * (Feed.EE - 1) + 0.75 * (NDFn - Lignin) * (1 - ((Lignin / NDFn) ^ (2 / 3))) - 7
                    Else 'Lignin <=0
                        ' With no positive lignin the fibre term is dropped, so NDFn counts only
                        ' through the first residue term.
                        TDN_1X = 0.98 * (100 - NDFn - OmaCP - Feed.Ash - Feed.EE + IADICP) + OmaCP * KDcp + 2.7 * (Feed.EE - 1) - 7
                    End If
                Else ' Ash>=90
                    TDN_1X = 0.0
                End If

                ' Each feed's intakes are added into the ration totals, and the same values are
                ' stored per feed below.
                _TotalDMFed += DMFed
                _Total_CP_Intake += CP_Intake
                _Total_UreaFree_CP_Intake += UreaFree_CP_Intake
                _Total_SP_Intake += SP_Intake
                _Total_CHO_Intake += CHO_Intake
                ' The NFC total is the sum of the A1 to B2 carbohydrate fractions, leaving out B3
                ' and C, so it is in the ×1000 unit.
                _Total_NFC_Intake += CHO_A1_Intake + CHO_A2_Intake + CHO_A3_Intake + CHO_A4_Intake + CHO_B1_Intake + CHO_B2_Intake
                _Total_Forage_Intake += Frg_Intake
                _Total_Conc_Intake += Conc_Intake
                _Total_NDF_Intake += NDF_Intake
                _Total_ADF_Intake += ADF_Intake
                _Total_peNDF_Intake += peNDF_Intake
                _Total_ForageNDF_Intake += ForageNDF_Intake
                _Total_ForageADF_Intake += ForageADF_Intake
                _Total_NDIP_Intake += NDIP_Intake
                _Total_ADIP_Intake += ADIP_Intake
                _Total_EE_Intake += EE_Intake
                _Total_Ash_Intake += Ash_Intake
                _Total_Lignin_Intake += Lignin_Intake
                _Total_Lactic_Intake += Lactic_Intake
                _Total_SilAcid_Intake += SilAcid_Intake
                _Total_OtherOAs_Intake += OtherOAs_Intake
                _Total_Sugar_Intake += Sugar_Intake
                _Total_Starch_Intake += Starch_Intake
                _Total_SolFiber_Intake += SolFiber_Intake
                _Total_CHO_A1_Intake += CHO_A1_Intake
                _Total_CHO_A2_Intake += CHO_A2_Intake
                _Total_CHO_A3_Intake += CHO_A3_Intake
                _Total_CHO_A4_Intake += CHO_A4_Intake
                _Total_CHO_B1_Intake += CHO_B1_Intake
                _Total_CHO_B2_Intake += CHO_B2_Intake
                _Total_CHO_B3_Intake += CHO_B3_Intake
                _Total_CHO_C_Intake += CHO_C_Intake
                _Total_Prot_A_Intake += Prot_A_Intake
                _Total_Prot_B1_Intake += Prot_B1_Intake
                _Total_Prot_B2_Intake += Prot_B2_Intake
                _Total_Prot_B3_Intake += Prot_B3_Intake
                _Total_Prot_C_Intake += Prot_C_Intake
                _Total_C12_0_Intake += C12_0_Intake
                _Total_C14_0_Intake += C14_0_Intake
                _Total_C16_0_Intake += C16_0_Intake
                _Total_C16_1_Intake += C16_1_Intake
                _Total_C18_0_Intake += C18_0_Intake
                _Total_C18_1_Trans_Intake += C18_1_Trans_Intake
                _Total_C18_1_Cis_Intake += C18_1_Cis_Intake
                _Total_C18_2_Intake += C18_2_Intake
                _Total_C18_3_Intake += C18_3_Intake
                _Total_OtherLipid_Intake += OtherLipid_Intake
                _Total_IntTFA += IntTFA
                _Total_Glycerol_Intake += Glycerol_Intake
                _Total_Pigment_Intake += Pigment_Intake
                _Total_uNDF_Intake += uNDF_Intake

                Dim FatEx As Single

                ' Per-feed values are stored under Feed.ID, the same key used to look up DMFed.
                ' TDN_1X, NDFn, KDcp, IADICP, NDFICP and the lignin value depend only on
                ' composition, not on DMFed.
                _DMFed(Feed.ID) = DMFed
                _CP_Intake(Feed.ID) = CP_Intake
                _SP_Intake(Feed.ID) = SP_Intake
                _CHO_Intake(Feed.ID) = CHO_Intake
                _Forage_Intake(Feed.ID) = Frg_Intake
                _Conc_Intake(Feed.ID) = Conc_Intake
                _NDF_Intake(Feed.ID) = NDF_Intake
                _ADF_Intake(Feed.ID) = ADF_Intake
                _peNDF_Intake(Feed.ID) = peNDF_Intake
                _ForageNDF_Intake(Feed.ID) = ForageNDF_Intake
                _ForageADF_Intake(Feed.ID) = ForageADF_Intake
                _NDIP_Intake(Feed.ID) = NDIP_Intake
                _ADIP_Intake(Feed.ID) = ADIP_Intake
                _EE_Intake(Feed.ID) = EE_Intake
                _Ash_Intake(Feed.ID) = Ash_Intake
                _Fat_kd(Feed.ID) = FatEx
                _CHO_A1_Intake(Feed.ID) = CHO_A1_Intake
                _CHO_A2_Intake(Feed.ID) = CHO_A2_Intake
                _CHO_A3_Intake(Feed.ID) = CHO_A3_Intake
                _CHO_A4_Intake(Feed.ID) = CHO_A4_Intake
                _CHO_B1_Intake(Feed.ID) = CHO_B1_Intake
                _CHO_B2_Intake(Feed.ID) = CHO_B2_Intake
                _CHO_B3_Intake(Feed.ID) = CHO_B3_Intake
                _CHO_C_Intake(Feed.ID) = CHO_C_Intake
                _Prot_A_Intake(Feed.ID) = Prot_A_Intake
                _Prot_B1_Intake(Feed.ID) = Prot_B1_Intake
                _Prot_B2_Intake(Feed.ID) = Prot_B2_Intake
                _Prot_B3_Intake(Feed.ID) = Prot_B3_Intake
                _Prot_C_Intake(Feed.ID) = Prot_C_Intake
                _C12_0_Intake(Feed.ID) = C12_0_Intake
                _C14_0_Intake(Feed.ID) = C14_0_Intake
                _C16_0_Intake(Feed.ID) = C16_0_Intake
                _C16_1_Intake(Feed.ID) = C16_1_Intake
                _C18_0_Intake(Feed.ID) = C18_0_Intake
                _C18_1_Trans_Intake(Feed.ID) = C18_1_Trans_Intake
                _C18_1_Cis_Intake(Feed.ID) = C18_1_Cis_Intake
                _C18_2_Intake(Feed.ID) = C18_2_Intake
                _C18_3_Intake(Feed.ID) = C18_3_Intake
                _OtherLipid_Intake(Feed.ID) = OtherLipid_Intake
                _IntTFA(Feed.ID) = IntTFA
                _Glycerol_Intake(Feed.ID) = Glycerol_Intake
                _Pigment_Intake(Feed.ID) = Pigment_Intake
                _uNDF_Intake(Feed.ID) = uNDF_Intake
                _Lig(Feed.ID) = Lignin
                _NDFICP(Feed.ID) = NDFICP
                _IADICP(Feed.ID) = IADICP
                _KDcp(Feed.ID) = KDcp
                _NDFn(Feed.ID) = NDFn
                _TDN_1X(Feed.ID) = TDN_1X
            Next Feed
        End If

        ' Built from the fatty acid totals after the loop, so it matches _Total_IntTFA up to
        ' Single rounding.
        _Total_LCFA_Intake = _Total_C12_0_Intake + _Total_C14_0_Intake + _Total_C16_0_Intake + _Total_C16_1_Intake + _Total_C18_0_Intake + _
            _Total_C18_1_Trans_Intake + _Total_C18_1_Cis_Intake + _Total_C18_2_Intake + _Total_C18_3_Intake + _Total_OtherLipid_Intake
        ' When no DM is fed, the concentrations are zeroed in the Else branch.
        If _TotalDMFed > 0 Then
            ' Concentrations are fractions of DM, not percents, because the percents were already
            ' divided by 100: a total CP of 3.2 over DM 20 gives 0.16.
            _peNDFConc = _Total_peNDF_Intake / _TotalDMFed
            _ForageConc = _Total_Forage_Intake / _TotalDMFed
            _ConcConc = _Total_Conc_Intake / _TotalDMFed
            _DietCPConc = _Total_CP_Intake / _TotalDMFed
            _DietSPConc = _Total_SP_Intake / _TotalDMFed
            ' This ratio divides by CP intake rather than DM. Single division does not throw, so a
            ' ration with DM but no CP yields NaN here, and the same holds for the forage share of
            ' NDF when NDF intake is zero.
            _per_SP_of_CP = _Total_SP_Intake / _Total_CP_Intake
            ' The ×1000 pools are divided by 1000 before dividing by DM: an EE total of 600 over
            ' DM 20 gives 0.03.
            _DietEEConc = _Total_EE_Intake / 1000 / _TotalDMFed 'EE in grams
            _DietNFCConc = (_Total_NFC_Intake) / 1000 / _TotalDMFed 'NFC in grams
            _ADFConc = _Total_ADF_Intake / _TotalDMFed
            _NDFConc = _Total_NDF_Intake / _TotalDMFed
            _ForageNDFConc = _Total_ForageNDF_Intake / _TotalDMFed
            _ForageADFConc = _Total_ForageADF_Intake / _TotalDMFed
            _per_Forage_of_NDF = _Total_ForageNDF_Intake / _Total_NDF_Intake
            ' The divisor is the _FBW field, not DM, so this value depends on _FBW being set
            ' before the call.
            _per_Forage_of_BW = _Total_ForageNDF_Intake / _FBW
            _LigninConc = _Total_Lignin_Intake / _TotalDMFed
            _LacticConc = _Total_Lactic_Intake / _TotalDMFed
            _SilAcidConc = _Total_SilAcid_Intake / _TotalDMFed
            _OtherOAsConc = _Total_OtherOAs_Intake / _TotalDMFed
            _SugarConc = _Total_Sugar_Intake / _TotalDMFed
            _StarchConc = _Total_Starch_Intake / _TotalDMFed
            _SolFiberConc = _Total_SolFiber_Intake / _TotalDMFed
            _LCFAConc = _Total_LCFA_Intake / 1000 / _TotalDMFed 'LCFA in grams
            _AshConc = _Total_Ash_Intake / 1000 / _TotalDMFed 'Ash in grams
            _CHO_A1_Conc = _Total_CHO_A1_Intake / 1000 / _TotalDMFed 'CHO_A1 in grams
            _CHO_A2_Conc = _Total_CHO_A2_Intake / 1000 / _TotalDMFed 'CHO_A2 in grams
            _CHO_A3_Conc = _Total_CHO_A3_Intake / 1000 / _TotalDMFed 'CHO_A3 in grams
            _CHO_A4_Conc = _Total_CHO_A4_Intake / 1000 / _TotalDMFed 'CHO_A4 in grams
            _CHO_B1_Conc = _Total_CHO_B1_Intake / 1000 / _TotalDMFed 'CHO_B1 in grams
            _CHO_B2_Conc = _Total_CHO_B2_Intake / 1000 / _TotalDMFed 'CHO_B2 in grams
            _CHO_B3_Conc = _Total_CHO_B3_Intake / 1000 / _TotalDMFed 'CHO_B3 in grams
            _CHO_C_Conc = _Total_CHO_C_Intake / 1000 / _TotalDMFed 'CHO_C in grams
            _Prot_A_Conc = _Total_Prot_A_Intake / 1000 / _TotalDMFed 'Prot_A in grams
            _Prot_B1_Conc = _Total_Prot_B1_Intake / 1000 / _TotalDMFed 'Prot_B1 in grams
            _Prot_B2_Conc = _Total_Prot_B2_Intake / 1000 / _TotalDMFed 'Prot_B2 in grams
            _Prot_B3_Conc = _Total_Prot_B3_Intake / 1000 / _TotalDMFed 'Prot_B3 in grams
            _Prot_C_Conc = _Total_Prot_C_Intake / 1000 / _TotalDMFed 'Prot_C in grams
        Else
            ' can't calc conc, set to 0
            _peNDFConc = 0
            ' Only the concentrations are reset in this branch; the intake totals and per-feed
            ' tables keep what the loop produced.
            _ForageConc = 0
            _DietCPConc = 0
            _DietEEConc = 0
            _DietNFCConc = 0
            _CHO_A1_Conc = 0
            _CHO_A2_Conc = 0
            _CHO_A3_Conc = 0
            _CHO_A4_Conc = 0
            _CHO_B1_Conc = 0
            _CHO_B2_Conc = 0
            _CHO_B3_Conc = 0
            _CHO_C_Conc = 0
            _Prot_A_Conc = 0
            _Prot_B1_Conc = 0
            _Prot_B2_Conc = 0
            _Prot_B3_Conc = 0
            _Prot_C_Conc = 0
            _ConcConc = 0
            _DietSPConc = 0
            _per_SP_of_CP = 0
            _ADFConc = 0
            _NDFConc = 0
            _ForageNDFConc = 0
            _ForageADFConc = 0
            _per_Forage_of_NDF = 0
            _per_Forage_of_BW = 0
            _LigninConc = 0
            _LacticConc = 0
            _SilAcidConc = 0
            _OtherOAsConc = 0
            _SugarConc = 0
            _StarchConc = 0
            _SolFiberConc = 0
            _LCFAConc = 0
            _AshConc = 0

        End If

    End Sub

#End Region 'Pools 
#Region " Properties "
    '*---------------------------------------------------------------------------------------------------------------------*
    '* Properties * Properties * Properties * Properties * Properties * Properties * Properties * Properties * Properties *
    '*---------------------------------------------------------------------------------------------------------------------*

#Region "Public Pools - NREL - Table 14 / or Appendix 4)"
    '*                                Intakes
    '*---------------------------------------------------------------------------------------------------------------------*

#Region "Concentration Conc (Appenix 4) used on clsGIT only"


#End Region

#End Region

#End Region 'Properties 
#Region " Local Variables "
    '*-----------------------------------------------------------------------------------------------------------------------*
    '* Local Variables * Local Variables * Local Variables * Local Variables * Local Variables * Local Variables * Local  *
    '*-----------------------------------------------------------------------------------------------------------------------*

#Region "Local Variables - NREL - Table 14 / or Appendix 4)"

#End Region

#Region "Local Variables - Pools on Constituent Basis"

#End Region


#End Region 'Local Variables
#Region " Lignin Model "


#End Region 'Lignin Model


End Class ' clsGIT
