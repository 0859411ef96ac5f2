#Region " Imports "

Imports CNCPS_Class_Library
Imports CenterSpace.NMath.Core
Imports CenterSpace.NMath.Analysis
Imports FarPoint.Win.Spread

#End Region

Partial Public Class clsOptimizer

#Region " Properties "

#End Region

#Region " Methods "

#Region " Get BaseRation "

    ''' <summary>
    ''' Returns a ration built from a fixed table: AT picks the table, Conc_BW picks the row, and
    ''' the row sets the amounts of the standard feeds. Every amount starts at zero, so an AT
    ''' outside the listed names, or a negative Conc_BW that matches no row, gives nine feeds all at
    ''' zero and, by default, a total of zero. A TotalDMFed passed in replaces the table sum, and -1
    ''' means none was given.
    ''' </summary>
    Public Function GetBaseRation(ByVal AT As String, ByVal Conc_BW As Single, Optional ByVal TotalDMFed As Single = -1) As clsRation

        Dim tmpFds As New ArrayList
        Dim tmpAmts As New ArrayList
        ' Amounts are Single, so the Double literals here and in the table are narrowed to Single
        ' when assigned.
        Dim CGAmount As Single = 0.0#
        Dim GHAmount As Single = 0.0#
        Dim SoyBrAmount As Single = 0.0#
        Dim CaCO3Amount As Single = 0.0#
        Dim SaltAmount As Single = 0.0#
        Dim CaPhosDiAmount As Single = 0.0#
        ' The AltSoyBr and AltCG amounts go to SoyPLUS and Urea, not to soybean meal or corn
        ' grain; see the pairing after the table.
        Dim AltSoyBrAmount As Single = 0.0#
        Dim AltCGAmount As Single = 0.0#
        Dim FatVegBlndAmount As Single = 0.0#


        ' AT is matched as an exact string, so any difference in case or spelling leaves every
        ' amount at zero.
        Select Case AT
            Case "Lactating Dairy Cow", "Lactating Beef Cow", "Dry Cow", "Dual Purpose"
                ' Rows are tested top to bottom and the first Case Is >= that holds wins, so each
                ' row covers Conc_BW from its own threshold up to the one above it. For example,
                ' 2.5 fails 2.94, 2.84, 2.7 and 2.58 and lands on the 2.45 row: 12.9 corn, 10.8
                ' hay, 1.5 soy meal, 0.14 CaCO3, 0.06 salt, 0.07 CaPhosDi and 1.9 SoyPLUS.
                Select Case CDec(Conc_BW)
                    ' Every Conc_BW above 2.94 also lands on this row, so these are the largest
                    ' amounts the table gives.
                    Case Is >= 2.94 : CGAmount = 15.8 : GHAmount = 9.8 : SoyBrAmount = 1.5 : CaCO3Amount = 0.16 : SaltAmount = 0.08 : CaPhosDiAmount = 0.09 : AltSoyBrAmount = 2.3
                    Case Is >= 2.84 : CGAmount = 15.2 : GHAmount = 9.8 : SoyBrAmount = 1.5 : CaCO3Amount = 0.16 : SaltAmount = 0.08 : CaPhosDiAmount = 0.08 : AltSoyBrAmount = 2.2
                    Case Is >= 2.7 : CGAmount = 14.4 : GHAmount = 10.2 : SoyBrAmount = 1.5 : CaCO3Amount = 0.15 : SaltAmount = 0.08 : CaPhosDiAmount = 0.08 : AltSoyBrAmount = 2.1
                    Case Is >= 2.58 : CGAmount = 13.7 : GHAmount = 10.4 : SoyBrAmount = 1.5 : CaCO3Amount = 0.15 : SaltAmount = 0.07 : CaPhosDiAmount = 0.07 : AltSoyBrAmount = 2.0
                    Case Is >= 2.45 : CGAmount = 12.9 : GHAmount = 10.8 : SoyBrAmount = 1.5 : CaCO3Amount = 0.14 : SaltAmount = 0.06 : CaPhosDiAmount = 0.07 : AltSoyBrAmount = 1.9
                    Case Is >= 2.33 : CGAmount = 12.2 : GHAmount = 11.0 : SoyBrAmount = 1.5 : CaCO3Amount = 0.14 : SaltAmount = 0.06 : CaPhosDiAmount = 0.06 : AltSoyBrAmount = 1.8
                    Case Is >= 2.23 : CGAmount = 11.6 : GHAmount = 11.1 : SoyBrAmount = 1.5 : CaCO3Amount = 0.13 : SaltAmount = 0.06 : CaPhosDiAmount = 0.06 : AltSoyBrAmount = 1.7
                    Case Is >= 2.06 : CGAmount = 10.6 : GHAmount = 11.7 : SoyBrAmount = 1.5 : CaCO3Amount = 0.13 : SaltAmount = 0.06 : CaPhosDiAmount = 0.05 : AltSoyBrAmount = 1.6
                    Case Is >= 1.95 : CGAmount = 10.0 : GHAmount = 11.8 : SoyBrAmount = 1.5 : CaCO3Amount = 0.12 : SaltAmount = 0.04 : CaPhosDiAmount = 0.05 : AltSoyBrAmount = 1.5
                    Case Is >= 1.85 : CGAmount = 9.4 : GHAmount = 12.0 : SoyBrAmount = 1.5 : CaCO3Amount = 0.11 : SaltAmount = 0.04 : CaPhosDiAmount = 0.05 : AltSoyBrAmount = 1.4
                    Case Is >= 1.68 : CGAmount = 8.4 : GHAmount = 12.5 : SoyBrAmount = 1.5 : CaCO3Amount = 0.11 : SaltAmount = 0.04 : CaPhosDiAmount = 0.03 : AltSoyBrAmount = 1.3
                    Case Is >= 1.58 : CGAmount = 7.8 : GHAmount = 12.6 : SoyBrAmount = 1.5 : CaCO3Amount = 0.1 : SaltAmount = 0.04 : CaPhosDiAmount = 0.05 : AltSoyBrAmount = 1.2
                    Case Is >= 1.47 : CGAmount = 7.2 : GHAmount = 12.8 : SoyBrAmount = 1.5 : CaCO3Amount = 0.1 : SaltAmount = 0.04 : CaPhosDiAmount = 0.02 : AltSoyBrAmount = 1.1
                    Case Is >= 1.35 : CGAmount = 6.6 : GHAmount = 13.0 : SoyBrAmount = 1.5 : CaCO3Amount = 0.09 : SaltAmount = 0.04 : CaPhosDiAmount = 0.02 : AltSoyBrAmount = 0.9
                    ' The rows from 1.26 down set no CaPhosDi.
                    Case Is >= 1.26 : CGAmount = 6.1 : GHAmount = 13.0 : SoyBrAmount = 1.5 : CaCO3Amount = 0.1 : SaltAmount = 0.03 : CaPhosDiAmount = 0.0 : AltSoyBrAmount = 0.8
                    Case Is >= 1.19 : CGAmount = 5.4 : GHAmount = 13.0 : SoyBrAmount = 1.5 : CaCO3Amount = 0.1 : SaltAmount = 0.03 : CaPhosDiAmount = 0.0 : AltSoyBrAmount = 1.0
                    Case Is >= 1.05 : CGAmount = 4.6 : GHAmount = 13.3 : SoyBrAmount = 1.5 : CaCO3Amount = 0.1 : SaltAmount = 0.02 : CaPhosDiAmount = 0.0 : AltSoyBrAmount = 0.9
                    Case Is >= 0.93 : CGAmount = 3.9 : GHAmount = 13.5 : SoyBrAmount = 1.5 : CaCO3Amount = 0.1 : SaltAmount = 0.02 : CaPhosDiAmount = 0.0 : AltSoyBrAmount = 0.8
                    Case Is >= 0.78 : CGAmount = 3.0 : GHAmount = 14.0 : SoyBrAmount = 1.5 : CaCO3Amount = 0.1 : SaltAmount = 0.0 : CaPhosDiAmount = 0.0 : AltSoyBrAmount = 0.7
                    Case Is >= 0.69 : CGAmount = 2.6 : GHAmount = 14.0 : SoyBrAmount = 1.5 : CaCO3Amount = 0.1 : SaltAmount = 0.0 : CaPhosDiAmount = 0.0 : AltSoyBrAmount = 0.5
                    ' From 0.55 down, no SoyPLUS is added.
                    Case Is >= 0.55 : CGAmount = 2.1 : GHAmount = 14.5 : SoyBrAmount = 1.5 : CaCO3Amount = 0.1 : SaltAmount = 0.0 : CaPhosDiAmount = 0.0 : AltSoyBrAmount = 0.0
                    Case Is >= 0.46 : CGAmount = 1.6 : GHAmount = 14.5 : SoyBrAmount = 1.4 : CaCO3Amount = 0.1 : SaltAmount = 0.0 : CaPhosDiAmount = 0.0 : AltSoyBrAmount = 0.0
                    Case Is >= 0.37 : CGAmount = 1.0 : GHAmount = 14.5 : SoyBrAmount = 1.4 : CaCO3Amount = 0.1 : SaltAmount = 0.0 : CaPhosDiAmount = 0.0 : AltSoyBrAmount = 0.0
                    Case Is >= 0.28 : CGAmount = 0.8 : GHAmount = 14.5 : SoyBrAmount = 1.0 : CaCO3Amount = 0.1 : SaltAmount = 0.0 : CaPhosDiAmount = 0.0 : AltSoyBrAmount = 0.0
                    Case Is >= 0.13 : CGAmount = 0.5 : GHAmount = 15.0 : SoyBrAmount = 0.3 : CaCO3Amount = 0.1 : SaltAmount = 0.0 : CaPhosDiAmount = 0.0 : AltSoyBrAmount = 0.0
                    ' A Conc_BW of exactly zero lands here and gets hay only.
                    Case Is >= 0.0 : CGAmount = 0.0# : GHAmount = 15.2 : SoyBrAmount = 0.0 : CaCO3Amount = 0.0# : SaltAmount = 0.0 : CaPhosDiAmount = 0.0 : AltSoyBrAmount = 0.0

                End Select
            ' Heifer rows leave AltSoyBr, AltCG and FatVegBlnd at zero, and only the top row adds
            ' CaPhosDi.
            Case "Replacement Heifer"
                Select Case CDec(Conc_BW)
                    ' Any Conc_BW of 0.95 or more gets this row.
                    Case Is >= 0.95 : CGAmount = 2.21 : GHAmount = 3.7 : SoyBrAmount = 0.2 : CaCO3Amount = 0.03 : SaltAmount = 0.0 : CaPhosDiAmount = 0.02 : AltSoyBrAmount = 0.0
                    Case Is >= 0.78 : CGAmount = 1.8 : GHAmount = 4.1 : SoyBrAmount = 0.2 : CaCO3Amount = 0.03 : SaltAmount = 0.0 : CaPhosDiAmount = 0.0 : AltSoyBrAmount = 0.0
                    Case Is >= 0.63 : CGAmount = 1.5 : GHAmount = 4.5 : SoyBrAmount = 0.1 : CaCO3Amount = 0.03 : SaltAmount = 0.0 : CaPhosDiAmount = 0.0 : AltSoyBrAmount = 0.0
                    Case Is >= 0.43 : CGAmount = 1.11 : GHAmount = 5.0 : SoyBrAmount = 0.0 : CaCO3Amount = 0.01 : SaltAmount = 0.0 : CaPhosDiAmount = 0.0 : AltSoyBrAmount = 0.0
                    Case Is >= 0.31 : CGAmount = 0.81 : GHAmount = 5.2 : SoyBrAmount = 0.0 : CaCO3Amount = 0.01 : SaltAmount = 0.0 : CaPhosDiAmount = 0.0 : AltSoyBrAmount = 0.0
                    Case Is >= 0.15 : CGAmount = 0.4 : GHAmount = 5.6 : SoyBrAmount = 0.0 : CaCO3Amount = 0.0 : SaltAmount = 0.0 : CaPhosDiAmount = 0.0 : AltSoyBrAmount = 0.0
                    Case Is >= 0.0 : CGAmount = 0.0 : GHAmount = 5.9 : SoyBrAmount = 0.0 : CaCO3Amount = 0.0 : SaltAmount = 0.0 : CaPhosDiAmount = 0.0 : AltSoyBrAmount = 0.0

                End Select
            ' Growing/Finishing rows never set CaPhosDi or AltSoyBr, so those stay at zero; these
            ' rows fill AltCG, which goes to Urea, instead.
            Case "Growing/Finishing"
                Select Case CDec(Conc_BW)
                    ' Only this row sets FatVegBlnd, and every lower row leaves it at its initial
                    ' zero.
                    Case Is >= 2.14
                        CGAmount = 6.5 : GHAmount = 1.0 : SoyBrAmount = 0.7 : AltCGAmount = 0.0 : CaCO3Amount = 0.13 : SaltAmount = 0.02 : FatVegBlndAmount = 0.16
                    Case Is >= 2.05
                        CGAmount = 6.85 : GHAmount = 1.5 : SoyBrAmount = 0.15 : AltCGAmount = 0.04 : CaCO3Amount = 0.11 : SaltAmount = 0.02
                    ' For example, a Conc_BW of 2.0 fails 2.14 and 2.05 and lands here, giving 6.4
                    ' + 2.3 + 0.09 + 0.09 + 0.01 = 8.89 as the total when TotalDMFed is not
                    ' passed.
                    Case Is >= 1.88
                        CGAmount = 6.4 : GHAmount = 2.3 : SoyBrAmount = 0.0 : AltCGAmount = 0.09 : CaCO3Amount = 0.09 : SaltAmount = 0.01
                    Case Is >= 1.67
                        CGAmount = 5.7 : GHAmount = 3.2 : SoyBrAmount = 0.0 : AltCGAmount = 0.08 : CaCO3Amount = 0.07 : SaltAmount = 0.01
                    Case Is >= 1.49
                        CGAmount = 5.1 : GHAmount = 3.9 : SoyBrAmount = 0.0 : AltCGAmount = 0.06 : CaCO3Amount = 0.05 : SaltAmount = 0.01
                    Case Is >= 1.32
                        CGAmount = 4.5 : GHAmount = 4.7 : SoyBrAmount = 0.0 : AltCGAmount = 0.05 : CaCO3Amount = 0.04 : SaltAmount = 0.01
                    Case Is >= 1.14
                        CGAmount = 3.9 : GHAmount = 5.3 : SoyBrAmount = 0.0 : AltCGAmount = 0.04 : CaCO3Amount = 0.03 : SaltAmount = 0.01
                    Case Is >= 0.96
                        ' From 0.96 down, CaCO3 drops to zero.
                        CGAmount = 3.34 : GHAmount = 6.0 : SoyBrAmount = 0.0 : AltCGAmount = 0.03 : CaCO3Amount = 0.0 : SaltAmount = 0.01
                    Case Is >= 0.81
                        CGAmount = 2.8 : GHAmount = 6.6 : SoyBrAmount = 0.0 : AltCGAmount = 0.02 : CaCO3Amount = 0.0 : SaltAmount = 0.01
                    Case Is >= 0.64
                        CGAmount = 2.2 : GHAmount = 7.2 : SoyBrAmount = 0.0 : AltCGAmount = 0.01 : CaCO3Amount = 0.0 : SaltAmount = 0.01
                    Case Is >= 0.49
                        ' From 0.49 down, neither AltCG nor salt is added.
                        CGAmount = 1.7 : GHAmount = 7.7 : SoyBrAmount = 0.0 : AltCGAmount = 0.0 : CaCO3Amount = 0.0 : SaltAmount = 0.0
                    Case Is >= 0.34
                        CGAmount = 1.2 : GHAmount = 8.2 : SoyBrAmount = 0.0 : AltCGAmount = 0.0 : CaCO3Amount = 0.0 : SaltAmount = 0.0
                    Case Is >= 0.2
                        CGAmount = 0.7 : GHAmount = 8.7 : SoyBrAmount = 0.0 : AltCGAmount = 0.0 : CaCO3Amount = 0.0 : SaltAmount = 0.0
                    ' Values below 0.2, down to zero, get hay only.
                    Case Is >= 0.0
                        CGAmount = 0.0 : GHAmount = 9.3 : SoyBrAmount = 0.0 : AltCGAmount = 0.0 : CaCO3Amount = 0.0 : SaltAmount = 0.0

                End Select
        End Select

        ' Feeds and amounts are matched by position, so the two lists must keep the same order:
        ' corn, hay, soy meal, CaCO3, salt, CaPhosDi, SoyPLUS, urea, fat blend. Adding a feed
        ' means adding it to both lists at the same index.
        tmpFds.Add(CornGrn) : tmpFds.Add(GrassHay) : tmpFds.Add(SoyML) : tmpFds.Add(CaCO3) : tmpFds.Add(Salt) : tmpFds.Add(CaPhosDi)
        tmpFds.Add(SoyPLUS) : tmpFds.Add(Urea) : tmpFds.Add(FatVegBlnd)
        tmpAmts.Add(CGAmount) : tmpAmts.Add(GHAmount) : tmpAmts.Add(SoyBrAmount) : tmpAmts.Add(CaCO3Amount) : tmpAmts.Add(SaltAmount) : tmpAmts.Add(CaPhosDiAmount)
        tmpAmts.Add(AltSoyBrAmount) : tmpAmts.Add(AltCGAmount) : tmpAmts.Add(FatVegBlndAmount)
        ' The recipe keeps all nine feeds, even those with a zero amount.
        Dim tmpR As New clsRecipe("BaseRecipe", tmpFds, tmpAmts, "")
        ' The default total is the sum of the chosen row, for example 27.37 for the 2.5 dairy
        ' case. The test is an exact equality with -1, so only that value triggers the sum.
        If TotalDMFed = -1 Then TotalDMFed = CGAmount + GHAmount + SoyBrAmount + CaCO3Amount + SaltAmount + CaPhosDiAmount + AltSoyBrAmount + AltCGAmount + FatVegBlndAmount
        Dim t As New clsRation(tmpR, TotalDMFed)
        Return t

    End Function

#End Region
    ''' <summary>
    ''' Replaces _NCs with a new list of sixteen limits. Each limit comes from the current animal
    ''' type's saved settings (min, max, safe min and safe max as percentages, plus a Selected flag)
    ''' and a base value read from _C. %Rqd limits use the matching requirement as their base; DMI
    ''' and the %DM limits use predicted intake. _C must already be evaluated for the bases to be
    ''' current.
    ''' </summary>
    Public Sub CreateNCs()
        'This method should be called each time the optimization is run
        _NCs = New ArrayList

        ' Dry Matter Intake
        Dim DMI_perMin, DMI_perMax, DMI_perSafeMin, DMI_perSafeMax As Single
        Dim DMI_Selected As Boolean
        ' Settings are looked up first by animal type and then by nutrient key. The keys differ
        ' from the constraint names given below, for instance "DMI" against "DMI (%Rqd)".
        With CNCPS_Main.Settings.OptNutrientConstraints(_C.AnimalType)("DMI")
            DMI_perMin = .perMin : DMI_perSafeMin = .perSafeMin : DMI_perMax = .perMax : DMI_perSafeMax = .perSafeMax
            DMI_Selected = .Selected
        End With

        'Metabolizable Energy
        Dim MEng_perMin, MEng_perMax, MEng_perSafeMin, MEng_perSafeMax As Single
        Dim MEng_Selected As Boolean
        With CNCPS_Main.Settings.OptNutrientConstraints(_C.AnimalType)("ME")
            MEng_perMin = .perMin : MEng_perSafeMin = .perSafeMin : MEng_perMax = .perMax : MEng_perSafeMax = .perSafeMax
            MEng_Selected = .Selected
        End With

        'MP
        Dim MP_perMin, MP_perMax, MP_perSafeMin, MP_perSafeMax As Single
        Dim MP_Selected As Boolean
        With CNCPS_Main.Settings.OptNutrientConstraints(_C.AnimalType)("MP")
            MP_perMin = .perMin : MP_perSafeMin = .perSafeMin : MP_perMax = .perMax : MP_perSafeMax = .perSafeMax
            MP_Selected = .Selected
        End With

        'minNDF
        Dim minNDF_perMin, minNDF_perMax, minNDF_perSafeMin, minNDF_perSafeMax As Single
        Dim minNDF_Selected As Boolean
        With CNCPS_Main.Settings.OptNutrientConstraints(_C.AnimalType)("NDF")
            minNDF_perMin = .perMin : minNDF_perSafeMin = .perSafeMin : minNDF_perMax = .perMax : minNDF_perSafeMax = .perSafeMax
            minNDF_Selected = .Selected
        End With

        'minpeNDF
        Dim minpeNDF_perMin, minpeNDF_perMax, minpeNDF_perSafeMin, minpeNDF_perSafeMax As Single
        Dim minpeNDF_Selected As Boolean
        With CNCPS_Main.Settings.OptNutrientConstraints(_C.AnimalType)("peNDF")
            minpeNDF_perMin = .perMin : minpeNDF_perSafeMin = .perSafeMin : minpeNDF_perMax = .perMax : minpeNDF_perSafeMax = .perSafeMax
            minpeNDF_Selected = .Selected
        End With

        'minNFC
        Dim minNFC_perMin, minNFC_perMax, minNFC_perSafeMin, minNFC_perSafeMax As Single
        Dim minNFC_Selected As Boolean
        With CNCPS_Main.Settings.OptNutrientConstraints(_C.AnimalType)("NFC")
            minNFC_perMin = .perMin : minNFC_perSafeMin = .perSafeMin : minNFC_perMax = .perMax : minNFC_perSafeMax = .perSafeMax
            minNFC_Selected = .Selected
        End With

        'minStarch
        Dim minStarch_perMin, minStarch_perMax, minStarch_perSafeMin, minStarch_perSafeMax As Single
        Dim minStarch_Selected As Boolean
        With CNCPS_Main.Settings.OptNutrientConstraints(_C.AnimalType)("Starch")
            minStarch_perMin = .perMin : minStarch_perSafeMin = .perSafeMin : minStarch_perMax = .perMax : minStarch_perSafeMax = .perSafeMax
            minStarch_Selected = .Selected
        End With

        'minSugar
        Dim minSugar_perMin, minSugar_perMax, minSugar_perSafeMin, minSugar_perSafeMax As Single
        Dim minSugar_Selected As Boolean
        With CNCPS_Main.Settings.OptNutrientConstraints(_C.AnimalType)("Sugar")
            minSugar_perMin = .perMin : minSugar_perSafeMin = .perSafeMin : minSugar_perMax = .perMax : minSugar_perSafeMax = .perSafeMax
            minSugar_Selected = .Selected
        End With

        'minF
        Dim minForage_perMin, minForage_perMax, minForage_perSafeMin, minForage_perSafeMax As Single
        Dim minForage_Selected As Boolean
        With CNCPS_Main.Settings.OptNutrientConstraints(_C.AnimalType)("Forage")
            minForage_perMin = .perMin : minForage_perSafeMin = .perSafeMin : minForage_perMax = .perMax : minForage_perSafeMax = .perSafeMax
            minForage_Selected = .Selected
        End With

        'maxEE
        Dim maxEE_perMin, maxEE_perMax, maxEE_perSafeMin, maxEE_perSafeMax As Single
        Dim maxEE_Selected As Boolean
        With CNCPS_Main.Settings.OptNutrientConstraints(_C.AnimalType)("EE")
            maxEE_perMin = .perMin : maxEE_perSafeMin = .perSafeMin : maxEE_perMax = .perMax : maxEE_perSafeMax = .perSafeMax
            maxEE_Selected = .Selected
        End With

        'Pept_Req
        Dim Pept_perMin, Pept_perMax, Pept_perSafeMin, Pept_perSafeMax As Single
        Dim Pept_Selected As Boolean
        With CNCPS_Main.Settings.OptNutrientConstraints(_C.AnimalType)("Pept")
            Pept_perMin = .perMin : Pept_perSafeMin = .perSafeMin : Pept_perMax = .perMax : Pept_perSafeMax = .perSafeMax
            Pept_Selected = .Selected
        End With

        'N_NH3_Req
        Dim NNH3_perMin, NNH3_perMax, NNH3_perSafeMin, NNH3_perSafeMax As Single
        Dim NNH3_Selected As Boolean
        ' The "Rumen-N" settings fill the NNH3 values, whose base is the rumen NH3 requirement.
        With CNCPS_Main.Settings.OptNutrientConstraints(_C.AnimalType)("Rumen-N")
            NNH3_perMin = .perMin : NNH3_perSafeMin = .perSafeMin : NNH3_perMax = .perMax : NNH3_perSafeMax = .perSafeMax
            NNH3_Selected = .Selected
        End With

        'NH3_Req
        Dim NH3_perMin, NH3_perMax, NH3_perSafeMin, NH3_perSafeMax As Single
        Dim NH3_Selected As Boolean
        With CNCPS_Main.Settings.OptNutrientConstraints(_C.AnimalType)("NH3")
            NH3_perMin = .perMin : NH3_perSafeMin = .perSafeMin : NH3_perMax = .perMax : NH3_perSafeMax = .perSafeMax
            NH3_Selected = .Selected
        End With

        'Met_Req
        Dim Met_perMin, Met_perMax, Met_perSafeMin, Met_perSafeMax As Single
        Dim Met_Selected As Boolean
        With CNCPS_Main.Settings.OptNutrientConstraints(_C.AnimalType)("Met")
            Met_perMin = .perMin : Met_perSafeMin = .perSafeMin : Met_perMax = .perMax : Met_perSafeMax = .perSafeMax
            Met_Selected = .Selected
        End With

        'Lys_Req
        Dim Lys_perMin, Lys_perMax, Lys_perSafeMin, Lys_perSafeMax As Single
        Dim Lys_Selected As Boolean
        With CNCPS_Main.Settings.OptNutrientConstraints(_C.AnimalType)("Lys")
            Lys_perMin = .perMin : Lys_perSafeMin = .perSafeMin : Lys_perMax = .perMax : Lys_perSafeMax = .perSafeMax
            Lys_Selected = .Selected
        End With

        'Ca
        Dim Ca_perMin, Ca_perMax, Ca_perSafeMin, Ca_perSafeMax As Single
        Dim Ca_Selected As Boolean
        With CNCPS_Main.Settings.OptNutrientConstraints(_C.AnimalType)("Ca")
            Ca_perMin = .perMin : Ca_perSafeMin = .perSafeMin : Ca_perMax = .perMax : Ca_perSafeMax = .perSafeMax
            Ca_Selected = .Selected
        End With

        'maxP
        Dim P_perMin, P_perMax, P_perSafeMin, P_perSafeMax As Single
        Dim P_Selected As Boolean
        With CNCPS_Main.Settings.OptNutrientConstraints(_C.AnimalType)("P")
            P_perMin = .perMin : P_perSafeMin = .perSafeMin : P_perMax = .perMax : P_perSafeMax = .perSafeMax
            P_Selected = .Selected
        End With

        ' The order of these adds fixes each limit's position in the list; SetNCs rebuilds in this
        ' same order, so a new nutrient must be added in both places.
        _NCs.Add(NewNC("DMI (%Rqd)", DMI_Selected, DMI_perMin, DMI_perMax, DMI_perSafeMin, DMI_perSafeMax, _C.PredDMI))
        _NCs.Add(NewNC("ME (%Rqd)", MEng_Selected, MEng_perMin, MEng_perMax, MEng_perSafeMin, MEng_perSafeMax, _C.MEng_Total_Req))
        _NCs.Add(NewNC("MP (%Rqd)", MP_Selected, MP_perMin, MP_perMax, MP_perSafeMin, MP_perSafeMax, _C.MP_Total_Req))
        ' Every %DM limit takes predicted DMI as its base, the same base DMI itself uses.
        _NCs.Add(NewNC("NDF (%DM)", minNDF_Selected, minNDF_perMin, minNDF_perMax, minNDF_perSafeMin, minNDF_perSafeMax, _C.PredDMI))
        _NCs.Add(NewNC("peNDF (%DM)", minpeNDF_Selected, minpeNDF_perMin, minpeNDF_perMax, minpeNDF_perSafeMin, minpeNDF_perSafeMax, _C.PredDMI))
        _NCs.Add(NewNC("NFC (%DM)", minNFC_Selected, minNFC_perMin, minNFC_perMax, minNFC_perSafeMin, minNFC_perSafeMax, _C.PredDMI))
        _NCs.Add(NewNC("Starch (%DM)", minStarch_Selected, minStarch_perMin, minStarch_perMax, minStarch_perSafeMin, minStarch_perSafeMax, _C.PredDMI))
        _NCs.Add(NewNC("Sugar (%DM)", minSugar_Selected, minSugar_perMin, minSugar_perMax, minSugar_perSafeMin, minSugar_perSafeMax, _C.PredDMI))
        _NCs.Add(NewNC("Forage (%DM)", minForage_Selected, minForage_perMin, minForage_perMax, minForage_perSafeMin, minForage_perSafeMax, _C.PredDMI))
        _NCs.Add(NewNC("EE (%DM)", maxEE_Selected, maxEE_perMin, maxEE_perMax, maxEE_perSafeMin, maxEE_perSafeMax, _C.PredDMI))
        _NCs.Add(NewNC("Pept (%Rqd)", Pept_Selected, Pept_perMin, Pept_perMax, Pept_perSafeMin, Pept_perSafeMax, _C.GIT.Rumen.PepRequired))
        _NCs.Add(NewNC("Rumen-N (%Rqd)", NNH3_Selected, NNH3_perMin, NNH3_perMax, NNH3_perSafeMin, NNH3_perSafeMax, _C.GIT.Rumen.NH3_Required))
        ' Index 0 of AA_MP_Req is the base for Met and index 1 the base for Lys; UpdateNCs uses
        ' the same indexes.
        _NCs.Add(NewNC("Met (%Rqd)", Met_Selected, Met_perMin, Met_perMax, Met_perSafeMin, Met_perSafeMax, _C.AA_MP_Req(0)))
        _NCs.Add(NewNC("Lys (%Rqd)", Lys_Selected, Lys_perMin, Lys_perMax, Lys_perSafeMin, Lys_perSafeMax, _C.AA_MP_Req(1)))
        _NCs.Add(NewNC("Ca (%Rqd)", Ca_Selected, Ca_perMin, Ca_perMax, Ca_perSafeMin, Ca_perSafeMax, _C.Total_Ca_Req))
        _NCs.Add(NewNC("P (%Rqd)", P_Selected, P_perMin, P_perMax, P_perSafeMin, P_perSafeMax, _C.Total_P_Req))

    End Sub

    ''' <summary>
    ''' Rebuilds _NCs from saved limits keyed by constraint name. Each limit keeps its stored Base
    ''' instead of reading one from _C, so the restored bases stand until UpdateNCs refreshes them.
    ''' An empty table leaves the current list untouched. The list is cleared here, not created, so
    ''' CreateNCs must have run first. All sixteen names are looked up.
    ''' </summary>
    Public Sub SetNCs(ByVal NCs As System.Collections.Hashtable)
        Dim tNC As New NutrientConstraint
        If NCs.Count > 0 Then
            ' Limits are added in the fixed CreateNCs order, because a Hashtable has no order of
            ' its own.
            _NCs.Clear()
            tNC = NCs("DMI (%Rqd)") : _NCs.Add(NewNC("DMI (%Rqd)", tNC.Selected, tNC.perMin, tNC.perMax, tNC.perSafeMin, tNC.perSafeMax, tNC.Base))
            tNC = NCs("ME (%Rqd)") : _NCs.Add(NewNC("ME (%Rqd)", tNC.Selected, tNC.perMin, tNC.perMax, tNC.perSafeMin, tNC.perSafeMax, tNC.Base))
            tNC = NCs("MP (%Rqd)") : _NCs.Add(NewNC("MP (%Rqd)", tNC.Selected, tNC.perMin, tNC.perMax, tNC.perSafeMin, tNC.perSafeMax, tNC.Base))
            tNC = NCs("NDF (%DM)") : _NCs.Add(NewNC("NDF (%DM)", tNC.Selected, tNC.perMin, tNC.perMax, tNC.perSafeMin, tNC.perSafeMax, tNC.Base))
            tNC = NCs("peNDF (%DM)") : _NCs.Add(NewNC("peNDF (%DM)", tNC.Selected, tNC.perMin, tNC.perMax, tNC.perSafeMin, tNC.perSafeMax, tNC.Base))
            tNC = NCs("NFC (%DM)") : _NCs.Add(NewNC("NFC (%DM)", tNC.Selected, tNC.perMin, tNC.perMax, tNC.perSafeMin, tNC.perSafeMax, tNC.Base))
            tNC = NCs("Starch (%DM)") : _NCs.Add(NewNC("Starch (%DM)", tNC.Selected, tNC.perMin, tNC.perMax, tNC.perSafeMin, tNC.perSafeMax, tNC.Base))
            tNC = NCs("Sugar (%DM)") : _NCs.Add(NewNC("Sugar (%DM)", tNC.Selected, tNC.perMin, tNC.perMax, tNC.perSafeMin, tNC.perSafeMax, tNC.Base))
            tNC = NCs("Forage (%DM)") : _NCs.Add(NewNC("Forage (%DM)", tNC.Selected, tNC.perMin, tNC.perMax, tNC.perSafeMin, tNC.perSafeMax, tNC.Base))
            tNC = NCs("EE (%DM)") : _NCs.Add(NewNC("EE (%DM)", tNC.Selected, tNC.perMin, tNC.perMax, tNC.perSafeMin, tNC.perSafeMax, tNC.Base))
            tNC = NCs("Pept (%Rqd)") : _NCs.Add(NewNC("Pept (%Rqd)", tNC.Selected, tNC.perMin, tNC.perMax, tNC.perSafeMin, tNC.perSafeMax, tNC.Base))
            tNC = NCs("Rumen-N (%Rqd)") : _NCs.Add(NewNC("Rumen-N (%Rqd)", tNC.Selected, tNC.perMin, tNC.perMax, tNC.perSafeMin, tNC.perSafeMax, tNC.Base))
            tNC = NCs("Met (%Rqd)") : _NCs.Add(NewNC("Met (%Rqd)", tNC.Selected, tNC.perMin, tNC.perMax, tNC.perSafeMin, tNC.perSafeMax, tNC.Base))
            tNC = NCs("Lys (%Rqd)") : _NCs.Add(NewNC("Lys (%Rqd)", tNC.Selected, tNC.perMin, tNC.perMax, tNC.perSafeMin, tNC.perSafeMax, tNC.Base))
            tNC = NCs("Ca (%Rqd)") : _NCs.Add(NewNC("Ca (%Rqd)", tNC.Selected, tNC.perMin, tNC.perMax, tNC.perSafeMin, tNC.perSafeMax, tNC.Base))
            tNC = NCs("P (%Rqd)") : _NCs.Add(NewNC("P (%Rqd)", tNC.Selected, tNC.perMin, tNC.perMax, tNC.perSafeMin, tNC.perSafeMax, tNC.Base))
        End If
    End Sub

    ''' <summary>
    ''' Replaces the contents of _FCs with the elements of FCs, in the same order; an empty FCs
    ''' leaves _FCs as it was. The list is cleared rather than created, so CreateFCs must have run
    ''' first.
    ''' </summary>
    Public Sub SetFCs(ByVal FCs As ArrayList)
        Dim tFC As New FeedConstraint
        If FCs.Count > 0 Then
            _FCs.Clear()
            For i As Integer = 0 To FCs.Count - 1
                _FCs.Add(FCs(i))
            Next
        End If
    End Sub

    ''' <summary>
    ''' Sets the animal's recipe and total dry matter, re-evaluates it, then resets each limit's
    ''' Base from the new results by matching the limit's name. Evaluate must run before these
    ''' reads, or the bases would come from the previous recipe. Percentages and Selected flags are
    ''' left unchanged.
    ''' </summary>
    Public Sub UpdateNCs(ByVal Recipe As clsRecipe, ByVal TotalDMFed As Single)
        _C.Recipe = Recipe : _C.TotalDMFed = TotalDMFed : _C.Evaluate()
        For i As Integer = 0 To NCs.Count - 1
            Dim tNC As NutrientConstraint = NCs(i)
            Select Case tNC.Name
                ' DMI keeps the Base it was created or restored with; the new evaluation does not
                ' refresh it.
                Case "DMI (%Rqd)"
                Case "ME (%Rqd)" : tNC.Base = _C.MEng_Total_Req
                Case "MP (%Rqd)" : tNC.Base = _C.MP_Total_Req
                ' The other NDF names share the predicted DMI base, and a name that matches no
                ' case keeps its old Base.
                Case "NDF (%DM)", "aNDF (%DM)", "aNDFom (%DM)" : tNC.Base = _C.PredDMI
                Case "peNDF (%DM)" : tNC.Base = _C.PredDMI
                Case "NFC (%DM)" : tNC.Base = _C.PredDMI
                Case "Starch (%DM)" : tNC.Base = _C.PredDMI
                Case "Sugar (%DM)" : tNC.Base = _C.PredDMI
                Case "Forage (%DM)" : tNC.Base = _C.PredDMI
                Case "EE (%DM)" : tNC.Base = _C.PredDMI
                Case "Pept (%Rqd)" : tNC.Base = _C.GIT.Rumen.PepRequired
                Case "Rumen-N (%Rqd)" : tNC.Base = _C.GIT.Rumen.NH3_Required
                Case "Met (%Rqd)" : tNC.Base = _C.AA_MP_Req(0)
                Case "Lys (%Rqd)" : tNC.Base = _C.AA_MP_Req(1)
                Case "Ca (%Rqd)" : tNC.Base = _C.Total_Ca_Req
                Case "P (%Rqd)" : tNC.Base = _C.Total_P_Req
            End Select
            ' Writing tNC back stores the updated Base at the same position in the list.
            NCs(i) = tNC
        Next
    End Sub

    ''' <summary>
    ''' Replaces _FCs with one feed limit per entry in _Fds, in the same order, so index i of _FCs
    ''' belongs to feed i of _Fds. An empty _Fds gives an empty list.
    ''' </summary>
    Public Sub CreateFCs()
        'This method should be called each time the optimization is run
        _FCs = New ArrayList
        For i As Integer = 0 To _Fds.Count - 1
            _FCs.Add(NewFC(_Fds(i)))
        Next
    End Sub

#End Region

End Class
