Imports CNCPSv65.CNCPS_Main
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Partial Public Class frmFeeds
    Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Fills column col of the first sheet of fpFeeds with one feed, from the name row down,
        ''' then sets the column's lock state and colour. Feed must be a clsFeed or a clsComposite.
        ''' Two flags, IsComposite and FeedLocked, pick one of four ways to gather the values, and
        ''' the same two flags later pick how each row is written. ConstituentFeed affects only the
        ''' type, purchased and CHO_B3_kd button rows and the final colour. The base price row is
        ''' explicitly unlocked on every path.
        ''' </summary>
        Public Sub SetUpFeedCol(ByVal col As Integer, ByVal Feed As Object, Optional ByVal ConstituentFeed As Boolean = False)

            ' Every value is held as a String, numeric or not, so one variable can carry a number,
            ' the "N_A" marker for composites or the "PROTECTED" marker for locked feeds. The
            ' grid-writing half converts back with CType(…, Single) only on paths where the
            ' variable holds a number. A marker reaching one of those CType calls would raise
            ' InvalidCastException, so any new field must keep its markers and its conversions on
            ' separate paths.
            Dim FeedName As String, FeedSource As String, FeedSourceID As String, FeedBasePrice As String, _
                FeedType As String, FeedPurchased As String, FeedOnFarm As String, FeedAvailable As String, _
                FeedDM As String, FeedConc As String, FeedForage As String, FeedCP As String, _
                FeedSP As String, FeedEE As String, FeedCHO_B3_kd As String, FeedNPN As String, _
                FeedADIP As String, FeedNDIP As String, FeedIUN_Ross As String, FeedNFC As String, _
                FeedAcetic As String, FeedPropionic As String, FeedButyric As String, FeedLactic As String, _
                FeedOtherOas As String, FeedSugar As String, FeedStarch As String, FeedSolFiber As String, _
                FeedADF As String, FeedNDF As String, FeedpeNDF As String, FeedLignin As String, _
                FeedAsh As String, FeedADIP_dm As String, FeedNDIP_dm As String, FeedLignin_dm As String, _
                FeedSumFA As String, FeedCa As String, FeedP As String, FeedMg As String, _
                FeedK As String, FeedS As String, FeedNa As String, FeedCl As String, _
                FeedFe As String, FeedZn As String, FeedCu As String, FeedMn As String, _
                FeedSe As String, FeedCo As String, FeedI As String, FeedVitA As String, _
                FeedVitD As String, FeedVitE As String, FeedMonessen As String, _
                FeedChromium As String, FeedMet As String, FeedLys As String, FeedArg As String, _
                FeedThr As String, FeedLeu As String, FeedIle As String, FeedVal As String, _
                FeedHis As String, FeedPhe As String, FeedTrp As String, FeedTFA_EE As String, _
                FeedTFA_DM As String, FeedGlycerol As String, FeedPigment As String, FeedC12_0 As String, _
                FeedC14_0 As String, FeedC16_0 As String, FeedC16_1 As String, FeedC18_0 As String, _
                FeedC18_1_Trans As String, FeedC18_1_Cis As String, FeedC18_2 As String, FeedC18_3 As String, _
                FeedOtherLipid As String, FeedCHO_A1_kd As String, FeedCHO_A2_kd As String, FeedCHO_A3_kd As String, _
                FeedCHO_A4_kd As String, FeedCHO_B1_kd As String, FeedCHO_B2_kd As String, FeedCHO_C_kd As String, _
                FeedProt_A_kd As String, FeedProt_B1_kd As String, FeedProt_B2_kd As String, FeedProt_B3_kd As String, _
                FeedProt_C_kd As String, FeedCa_BioAvail As String, FeedP_BioAvail As String, FeedMg_BioAvail As String, _
                FeedK_BioAvail As String, FeedS_BioAvail As String, FeedNa_BioAvail As String, FeedCl_BioAvail As String, _
                FeedFe_BioAvail As String, FeedZn_BioAvail As String, FeedCu_BioAvail As String, FeedMn_BioAvail As String, _
                FeedSe_BioAvail As String, FeedCo_BioAvail As String, FeedI_BioAvail As String, FeedVitA_BioAvail As String, _
                FeedVitD_BioAvail As String, FeedVitE_BioAvail As String, FeedCHO_A1_ID As String, FeedCHO_A2_ID As String, _
                FeedCHO_A3_ID As String, FeedCHO_A4_ID As String, FeedCHO_B1_ID As String, FeedCHO_B2_ID As String, _
                FeedCHO_B3_ID As String, FeedCHO_C_ID As String, FeedProt_A_ID As String, FeedProt_B1_ID As String, _
                FeedProt_B2_ID As String, FeedProt_B3_ID As String, FeedProt_C_ID As String, FeedFat_ID As String, _
                FeedAsh_ID As String, FeedC12_0_ID As String, FeedC14_0_ID As String, FeedC16_0_ID As String, _
                FeedC16_1_ID As String, FeedC18_0_ID As String, FeedC18_1_Trans_ID As String, FeedC18_1_Cis_ID As String, _
                FeedC18_2_ID As String, FeedC18_3_ID As String, FeedOtherLipid_ID As String, _
                FeedLipolysisRate As String, FeedAdjFactor As String
            ' Exactly one of these two is set, matching the runtime type of Feed. Every later read
            ' goes through whichever one IsComposite selects, never through the passed object
            ' itself.
            Dim tmpFeed As CNCPS_Class_Library.clsFeed = Nothing
            Dim tmpFeedC As CNCPS_Class_Library.clsComposite = Nothing
            ' FeedLocked and IsComposite together give four paths: unlocked single feed, unlocked
            ' composite, locked single feed and locked composite. The value-gathering If below and
            ' the grid-writing If further down both split on FeedLocked first and then on
            ' IsComposite.
            Dim FeedLocked As Boolean
            Dim IsComposite As Boolean = False

            ' TypeOf tests the runtime type. Any other object, or Nothing, matches neither test.
            ' Both locals then stay Nothing, IsComposite stays False, and the Locked read below
            ' fails on tmpFeed, so callers must pass one of the two types.
            If TypeOf (Feed) Is CNCPS_Class_Library.clsFeed Then
                ' A new instance is built from the passed feed through the clsFeed constructor,
                ' and all values below are read from that instance.
                tmpFeed = New CNCPS_Class_Library.clsFeed(CType(Feed, CNCPS_Class_Library.clsFeed))
                IsComposite = False
            ElseIf TypeOf (Feed) Is CNCPS_Class_Library.clsComposite Then
                ' A composite takes the same route through the clsComposite constructor.
                ' IsComposite becomes True, and the composite-only branches below are used from
                ' here on.
                tmpFeedC = New CNCPS_Class_Library.clsComposite(CType(Feed, CNCPS_Class_Library.clsComposite))
                IsComposite = True
            End If

            ' The lock flag comes from whichever object was built above. It decides whether most
            ' composition values are shown as numbers or replaced by "PROTECTED".
            If Not IsComposite Then
                FeedLocked = tmpFeed.Locked
            Else
                FeedLocked = tmpFeedC.Locked
            End If

            '=================Taking Values from Composite and Populating Columns==============================

            If Not FeedLocked Then
                ' Unlocked single feed. Every field is read from the feed as it is, so this is the
                ' only path where kd rates, bioavailabilities, ID values, lipolysis rate and
                ' adjustment factor carry real numbers into the grid.
                If Not IsComposite Then
                    FeedSource = tmpFeed.Source
                    FeedSourceID = tmpFeed.SourceID
                    FeedName = tmpFeed.Name
                    FeedBasePrice = tmpFeed.BasePrice
                    ' FeedType and FeedPurchased later fill rows 4 and 5, either as combo cells or
                    ' as read-only text, depending on ConstituentFeed.
                    FeedType = tmpFeed.FeedType
                    FeedPurchased = tmpFeed.Purchased
                    FeedOnFarm = tmpFeed.OnFarm
                    FeedAvailable = tmpFeed.Available
                    ' Assigning the numeric properties to these String locals turns them into text
                    ' here. The grid half parses them back with CType(…, Single) under the same
                    ' culture, so a DM of 88.5 is written to the sheet as 88.5.
                    FeedDM = tmpFeed.DM
                    FeedConc = tmpFeed.Conc
                    FeedForage = tmpFeed.Forage
                    FeedCP = tmpFeed.CP
                    FeedSP = tmpFeed.SP
                    FeedEE = tmpFeed.EE
                    ' CHO_B3_kd is read here, next to the fibre values, because it fills the row
                    ' directly after NDF in the grid, ahead of the other eleven kd rates.
                    FeedCHO_B3_kd = tmpFeed.CHO_B3_kd
                    FeedNPN = tmpFeed.NPN
                    FeedADIP = tmpFeed.ADIP
                    FeedNDIP = tmpFeed.NDIP
                    FeedIUN_Ross = tmpFeed.IUN_Ross
                    FeedNFC = tmpFeed.NFC
                    FeedAcetic = tmpFeed.Acetic
                    FeedPropionic = tmpFeed.Propionic
                    FeedButyric = tmpFeed.Butyric
                    FeedLactic = tmpFeed.Lactic
                    FeedOtherOas = tmpFeed.OtherOas
                    FeedSugar = tmpFeed.Sugar
                    FeedStarch = tmpFeed.Starch
                    FeedSolFiber = tmpFeed.SolFiber
                    FeedADF = tmpFeed.ADF
                    FeedNDF = tmpFeed.NDF
                    FeedpeNDF = tmpFeed.peNDF
                    FeedLignin = tmpFeed.Lignin
                    FeedAsh = tmpFeed.Ash
                    ' For single feeds the three _dm values are taken from the feed's own
                    ' properties. The composite branch below calculates them instead.
                    FeedADIP_dm = tmpFeed.ADIP_DM
                    FeedNDIP_dm = tmpFeed.NDIP_DM
                    FeedLignin_dm = tmpFeed.Lignin_DM
                    ' The sum covers CP, EE, the five organic acid fields, sugar, starch, soluble
                    ' fibre, NDF and ash, and Format fixes two decimals. Example: CP 18, EE 4,
                    ' sugar 5, starch 25, SolFiber 6, NDF 35 and ash 7, with all acids 0, gives
                    ' "100.00".
                    FeedSumFA = Format(tmpFeed.CP + tmpFeed.EE + tmpFeed.Acetic + tmpFeed.Propionic + _
                        tmpFeed.Butyric + tmpFeed.Lactic + tmpFeed.OtherOas + tmpFeed.Sugar + tmpFeed.Starch + _
                        tmpFeed.SolFiber + tmpFeed.NDF + tmpFeed.Ash, "0.00")
                    FeedCa = tmpFeed.Ca
                    FeedP = tmpFeed.P
                    FeedMg = tmpFeed.Mg
                    FeedK = tmpFeed.K
                    FeedS = tmpFeed.S
                    FeedNa = tmpFeed.Na
                    FeedCl = tmpFeed.Cl
                    FeedFe = tmpFeed.Fe
                    FeedZn = tmpFeed.Zn
                    FeedCu = tmpFeed.Cu
                    FeedMn = tmpFeed.Mn
                    FeedSe = tmpFeed.Se
                    FeedCo = tmpFeed.Co
                    FeedI = tmpFeed.I
                    FeedVitA = tmpFeed.VitA
                    FeedVitD = tmpFeed.VitD
                    FeedVitE = tmpFeed.VitE
                    ' The property is Monensin while the local is FeedMonessen. The value is later
                    ' written to its row as stored text, without CType.
                    FeedMonessen = tmpFeed.Monensin
                    FeedChromium = tmpFeed.Chromium
                    FeedMet = tmpFeed.Met
                    FeedLys = tmpFeed.Lys
                    FeedArg = tmpFeed.Arg
                    FeedThr = tmpFeed.Thr
                    FeedLeu = tmpFeed.Leu
                    FeedIle = tmpFeed.Ile
                    FeedVal = tmpFeed.Val
                    FeedHis = tmpFeed.His
                    FeedPhe = tmpFeed.Phe
                    FeedTrp = tmpFeed.Trp
                    FeedTFA_EE = tmpFeed.TFA_EE
                    FeedTFA_DM = tmpFeed.TFA_DM
                    FeedGlycerol = tmpFeed.Glycerol
                    FeedPigment = tmpFeed.Pigment
                    FeedC12_0 = tmpFeed.C12_0
                    FeedC14_0 = tmpFeed.C14_0
                    FeedC16_0 = tmpFeed.C16_0
                    FeedC16_1 = tmpFeed.C16_1
                    FeedC18_0 = tmpFeed.C18_0
                    FeedC18_1_Trans = tmpFeed.C18_1_Trans
                    FeedC18_1_Cis = tmpFeed.C18_1_Cis
                    FeedC18_2 = tmpFeed.C18_2
                    FeedC18_3 = tmpFeed.C18_3
                    FeedOtherLipid = tmpFeed.OtherLipid
                    ' The kd values for the carbohydrate and protein fractions. They fill a block
                    ' of twelve consecutive rows after the fatty acid rows, starting with
                    ' CHO_A1_kd and ending with Prot_C_kd.
                    FeedCHO_A1_kd = tmpFeed.CHO_A1_kd
                    FeedCHO_A2_kd = tmpFeed.CHO_A2_kd
                    FeedCHO_A3_kd = tmpFeed.CHO_A3_kd
                    FeedCHO_A4_kd = tmpFeed.CHO_A4_kd
                    FeedCHO_B1_kd = tmpFeed.CHO_B1_kd
                    FeedCHO_B2_kd = tmpFeed.CHO_B2_kd
                    FeedCHO_C_kd = tmpFeed.CHO_C_kd
                    FeedProt_A_kd = tmpFeed.Prot_A_kd
                    FeedProt_B1_kd = tmpFeed.Prot_B1_kd
                    FeedProt_B2_kd = tmpFeed.Prot_B2_kd
                    FeedProt_B3_kd = tmpFeed.Prot_B3_kd
                    FeedProt_C_kd = tmpFeed.Prot_C_kd
                    ' Seventeen bioavailability values, in the order the grid writes them: the
                    ' minerals Ca through I, then vitamins A, D and E.
                    FeedCa_BioAvail = tmpFeed.Ca_BioAvail
                    FeedP_BioAvail = tmpFeed.P_BioAvail
                    FeedMg_BioAvail = tmpFeed.Mg_BioAvail
                    FeedK_BioAvail = tmpFeed.K_BioAvail
                    FeedS_BioAvail = tmpFeed.S_BioAvail
                    FeedNa_BioAvail = tmpFeed.Na_BioAvail
                    FeedCl_BioAvail = tmpFeed.Cl_BioAvail
                    FeedFe_BioAvail = tmpFeed.Fe_BioAvail
                    FeedZn_BioAvail = tmpFeed.Zn_BioAvail
                    FeedCu_BioAvail = tmpFeed.Cu_BioAvail
                    FeedMn_BioAvail = tmpFeed.Mn_BioAvail
                    FeedSe_BioAvail = tmpFeed.Se_BioAvail
                    FeedCo_BioAvail = tmpFeed.Co_BioAvail
                    FeedI_BioAvail = tmpFeed.I_BioAvail
                    FeedVitA_BioAvail = tmpFeed.VitA_BioAvail
                    FeedVitD_BioAvail = tmpFeed.VitD_BioAvail
                    FeedVitE_BioAvail = tmpFeed.VitE_BioAvail
                    ' ID values for the carbohydrate and protein fractions, fat and the fatty
                    ' acids. The grid writes them as one block after the bioavailability rows.
                    FeedCHO_A1_ID = tmpFeed.CHO_A1_ID
                    FeedCHO_A2_ID = tmpFeed.CHO_A2_ID
                    FeedCHO_A3_ID = tmpFeed.CHO_A3_ID
                    FeedCHO_A4_ID = tmpFeed.CHO_A4_ID
                    FeedCHO_B1_ID = tmpFeed.CHO_B1_ID
                    FeedCHO_B2_ID = tmpFeed.CHO_B2_ID
                    FeedCHO_B3_ID = tmpFeed.CHO_B3_ID
                    FeedCHO_C_ID = tmpFeed.CHO_C_ID
                    FeedProt_A_ID = tmpFeed.Prot_A_ID
                    FeedProt_B1_ID = tmpFeed.Prot_B1_ID
                    FeedProt_B2_ID = tmpFeed.Prot_B2_ID
                    FeedProt_B3_ID = tmpFeed.Prot_B3_ID
                    FeedProt_C_ID = tmpFeed.Prot_C_ID
                    FeedFat_ID = tmpFeed.Fat_ID
                    FeedAsh_ID = tmpFeed.Ash_ID
                    FeedC12_0_ID = tmpFeed.C12_0_ID
                    FeedC14_0_ID = tmpFeed.C14_0_ID
                    FeedC16_0_ID = tmpFeed.C16_0_ID
                    FeedC16_1_ID = tmpFeed.C16_1_ID
                    FeedC18_0_ID = tmpFeed.C18_0_ID
                    FeedC18_1_Trans_ID = tmpFeed.C18_1_Trans_ID
                    FeedC18_1_Cis_ID = tmpFeed.C18_1_Cis_ID
                    FeedC18_2_ID = tmpFeed.C18_2_ID
                    FeedC18_3_ID = tmpFeed.C18_3_ID
                    FeedOtherLipid_ID = tmpFeed.OtherLipid_ID
                    ' These two values become the last two rows of the column on every path.
                    FeedLipolysisRate = tmpFeed.LipolysisRate
                    FeedAdjFactor = tmpFeed.AdjFactor
                Else
                    ' Unlocked composite. Composition values come from tmpFeedC. Fields the
                    ' composite does not carry itself are set to "N_A", and the grid writes these
                    ' as text instead of parsing them.
                    FeedSource = tmpFeedC.Source
                    FeedSourceID = tmpFeedC.SourceID
                    FeedName = tmpFeedC.Name
                    FeedBasePrice = tmpFeedC.BasePrice
                    ' The type is fixed text and the three farm flags are "N_A". The grid later
                    ' writes the literal "Composite" into the type row, and FeedPurchased shows
                    ' "N_A" on row 5.
                    FeedType = "Composite"
                    FeedPurchased = "N_A"
                    FeedOnFarm = "N_A"
                    FeedAvailable = "N_A"
                    ' DM, concentrate and forage shares, and CP through ash are read from the
                    ' composite, so on this path they reach the grid as parsed numbers, just as
                    ' for a single feed.
                    FeedDM = tmpFeedC.DM
                    FeedConc = tmpFeedC.Conc
                    FeedForage = tmpFeedC.Forage
                    FeedCP = tmpFeedC.CP
                    FeedSP = tmpFeedC.SP
                    FeedEE = tmpFeedC.EE
                    ' CHO_B3_kd is "N_A" for composites. That is why the grid writes it into a
                    ' locked GeneralType cell on row 26 instead of passing it through CType.
                    FeedCHO_B3_kd = "N_A"
                    FeedNPN = tmpFeedC.NPN
                    FeedADIP = tmpFeedC.ADIP
                    FeedNDIP = tmpFeedC.NDIP
                    FeedIUN_Ross = tmpFeedC.IUN_Ross
                    FeedNFC = tmpFeedC.NFC
                    FeedAcetic = tmpFeedC.Acetic
                    FeedPropionic = tmpFeedC.Propionic
                    FeedButyric = tmpFeedC.Butyric
                    FeedLactic = tmpFeedC.Lactic
                    FeedOtherOas = tmpFeedC.OtherOas
                    FeedSugar = tmpFeedC.Sugar
                    FeedStarch = tmpFeedC.Starch
                    FeedSolFiber = tmpFeedC.SolFiber
                    FeedADF = tmpFeedC.ADF
                    FeedNDF = tmpFeedC.NDF
                    FeedpeNDF = tmpFeedC.peNDF
                    FeedLignin = tmpFeedC.Lignin
                    FeedAsh = tmpFeedC.Ash
                    '5/22/06 changed this to a percentage of CP and myn any chnage in CP, Composite CP is sum of component CP so 
                    'any change in CP will affect the composite CP number.  If this is the way they want it, then we need recalc button that will redo the column.
                    FeedADIP_dm = tmpFeedC.ADIP * (tmpFeedC.CP / 100)
                    ' Both protein _dm values are their own stored percentage scaled by the
                    ' composite CP fraction. Example: NDIP 30 with CP 20 gives 30 × 0.20 = 6. If
                    ' CP is 0, both come out as 0.
                    FeedNDIP_dm = tmpFeedC.NDIP * (tmpFeedC.CP / 100)
                    ' Lignin is a percentage of NDF, so Lignin_dm is scaled by the NDF fraction. A
                    ' lignin of 5 with NDF 20 shows as 1.
                    FeedLignin_dm = tmpFeedC.Lignin * (tmpFeedC.NDF / 100)
                    ' The same twelve-term sum as for single feeds, read from the composite's own
                    ' values and formatted to two decimals.
                    FeedSumFA = Format(tmpFeedC.CP + tmpFeedC.EE + tmpFeedC.Acetic + tmpFeedC.Propionic + _
                        tmpFeedC.Butyric + tmpFeedC.Lactic + tmpFeedC.OtherOas + tmpFeedC.Sugar + tmpFeedC.Starch + _
                        tmpFeedC.SolFiber + tmpFeedC.NDF + tmpFeedC.Ash, "0.00")
                    ' Minerals, vitamins, additives, amino acids and fatty acids come straight
                    ' from the composite, so they reach the grid as numbers on this path.
                    FeedCa = tmpFeedC.Ca
                    FeedP = tmpFeedC.P
                    FeedMg = tmpFeedC.Mg
                    FeedK = tmpFeedC.K
                    FeedS = tmpFeedC.S
                    FeedNa = tmpFeedC.Na
                    FeedCl = tmpFeedC.Cl
                    FeedFe = tmpFeedC.Fe
                    FeedZn = tmpFeedC.Zn
                    FeedCu = tmpFeedC.Cu
                    FeedMn = tmpFeedC.Mn
                    FeedSe = tmpFeedC.Se
                    FeedCo = tmpFeedC.Co
                    FeedI = tmpFeedC.I
                    FeedVitA = tmpFeedC.VitA
                    FeedVitD = tmpFeedC.VitD
                    FeedVitE = tmpFeedC.VitE
                    FeedMonessen = tmpFeedC.Monensin
                    FeedChromium = tmpFeedC.Chromium
                    FeedMet = tmpFeedC.Met
                    FeedLys = tmpFeedC.Lys
                    FeedArg = tmpFeedC.Arg
                    FeedThr = tmpFeedC.Thr
                    FeedLeu = tmpFeedC.Leu
                    FeedIle = tmpFeedC.Ile
                    FeedVal = tmpFeedC.Val
                    FeedHis = tmpFeedC.His
                    FeedPhe = tmpFeedC.Phe
                    FeedTrp = tmpFeedC.Trp
                    FeedTFA_EE = tmpFeedC.TFA_EE
                    FeedTFA_DM = tmpFeedC.TFA_DM
                    FeedGlycerol = tmpFeedC.Glycerol
                    FeedPigment = tmpFeedC.Pigment
                    FeedC12_0 = tmpFeedC.C12_0
                    FeedC14_0 = tmpFeedC.C14_0
                    FeedC16_0 = tmpFeedC.C16_0
                    FeedC16_1 = tmpFeedC.C16_1
                    FeedC18_0 = tmpFeedC.C18_0
                    FeedC18_1_Trans = tmpFeedC.C18_1_Trans
                    FeedC18_1_Cis = tmpFeedC.C18_1_Cis
                    FeedC18_2 = tmpFeedC.C18_2
                    FeedC18_3 = tmpFeedC.C18_3
                    FeedOtherLipid = tmpFeedC.OtherLipid
                    ' The twelve kd rates, seventeen bioavailabilities, the ID values, lipolysis
                    ' rate and adjustment factor are all "N_A" for composites. In the grid they go
                    ' into locked GeneralType cells or are written raw, never through CType.
                    FeedCHO_A1_kd = "N_A"
                    FeedCHO_A2_kd = "N_A"
                    FeedCHO_A3_kd = "N_A"
                    FeedCHO_A4_kd = "N_A"
                    FeedCHO_B1_kd = "N_A"
                    FeedCHO_B2_kd = "N_A"
                    FeedCHO_C_kd = "N_A"
                    FeedProt_A_kd = "N_A"
                    FeedProt_B1_kd = "N_A"
                    FeedProt_B2_kd = "N_A"
                    FeedProt_B3_kd = "N_A"
                    FeedProt_C_kd = "N_A"
                    FeedCa_BioAvail = "N_A"
                    FeedP_BioAvail = "N_A"
                    FeedMg_BioAvail = "N_A"
                    FeedK_BioAvail = "N_A"
                    FeedS_BioAvail = "N_A"
                    FeedNa_BioAvail = "N_A"
                    FeedCl_BioAvail = "N_A"
                    FeedFe_BioAvail = "N_A"
                    FeedZn_BioAvail = "N_A"
                    FeedCu_BioAvail = "N_A"
                    FeedMn_BioAvail = "N_A"
                    FeedSe_BioAvail = "N_A"
                    FeedCo_BioAvail = "N_A"
                    FeedI_BioAvail = "N_A"
                    FeedVitA_BioAvail = "N_A"
                    FeedVitD_BioAvail = "N_A"
                    FeedVitE_BioAvail = "N_A"
                    FeedCHO_A1_ID = "N_A"
                    FeedCHO_A2_ID = "N_A"
                    FeedCHO_A3_ID = "N_A"
                    FeedCHO_A4_ID = "N_A"
                    FeedCHO_B1_ID = "N_A"
                    FeedCHO_B2_ID = "N_A"
                    FeedCHO_B3_ID = "N_A"
                    FeedCHO_C_ID = "N_A"
                    FeedProt_A_ID = "N_A"
                    FeedProt_B1_ID = "N_A"
                    FeedProt_B2_ID = "N_A"
                    FeedProt_B3_ID = "N_A"
                    FeedProt_C_ID = "N_A"
                    FeedFat_ID = "N_A"
                    FeedAsh_ID = "N_A"
                    FeedC12_0_ID = "N_A"
                    FeedC14_0_ID = "N_A"
                    FeedC16_0_ID = "N_A"
                    FeedC16_1_ID = "N_A"
                    FeedC18_0_ID = "N_A"
                    FeedC18_1_Trans_ID = "N_A"
                    FeedC18_1_Cis_ID = "N_A"
                    FeedC18_2_ID = "N_A"
                    FeedC18_3_ID = "N_A"
                    FeedOtherLipid_ID = "N_A"
                    FeedLipolysisRate = "N_A"
                    FeedAdjFactor = "N_A"
                End If
                '================================================================================================
            ElseIf Not IsComposite Then
                ' Locked single feed. Identity, price, type, the farm flags, DM, CP, EE, NDF and
                ' ash keep real values, and everything else becomes "PROTECTED". Apart from price,
                ' only these five values get Decimal2Cell cells on the locked grid path.
                FeedSource = tmpFeed.Source
                FeedSourceID = tmpFeed.SourceID
                FeedName = tmpFeed.Name
                FeedBasePrice = tmpFeed.BasePrice
                FeedType = tmpFeed.FeedType
                FeedPurchased = tmpFeed.Purchased
                FeedOnFarm = tmpFeed.OnFarm
                FeedAvailable = tmpFeed.Available
                ' DM is the only locked value the grid parses with CType, so it must stay numeric
                ' here.
                FeedDM = tmpFeed.DM
                ' Conc and Forage are masked. The Prot_B3_kd lock rule that parses FeedForage runs
                ' only on the unlocked path, so this "PROTECTED" text never reaches that CType(…,
                ' Double).
                FeedConc = "PROTECTED"
                FeedForage = "PROTECTED"
                ' CP and EE stay visible and are written into Decimal2Cell cells as their stored
                ' text.
                FeedCP = tmpFeed.CP
                FeedSP = "PROTECTED"
                FeedEE = tmpFeed.EE
                FeedCHO_B3_kd = "PROTECTED"
                FeedNPN = "PROTECTED"
                FeedADIP = "PROTECTED"
                FeedNDIP = "PROTECTED"
                FeedIUN_Ross = "PROTECTED"
                FeedNFC = "PROTECTED"
                FeedAcetic = "PROTECTED"
                FeedPropionic = "PROTECTED"
                FeedButyric = "PROTECTED"
                FeedLactic = "PROTECTED"
                FeedOtherOas = "PROTECTED"
                FeedSugar = "PROTECTED"
                FeedStarch = "PROTECTED"
                FeedSolFiber = "PROTECTED"
                FeedADF = "PROTECTED"
                ' NDF and ash are the other two composition values left visible on locked feeds.
                FeedNDF = tmpFeed.NDF
                FeedpeNDF = "PROTECTED"
                FeedLignin = "PROTECTED"
                FeedAsh = tmpFeed.Ash
                FeedADIP_dm = "PROTECTED"
                FeedNDIP_dm = "PROTECTED"
                FeedLignin_dm = "PROTECTED"
                ' SumFA is masked along with all the minerals, vitamins, amino acids and fatty
                ' acids that follow.
                FeedSumFA = "PROTECTED"
                FeedCa = "PROTECTED"
                FeedP = "PROTECTED"
                FeedMg = "PROTECTED"
                FeedK = "PROTECTED"
                FeedS = "PROTECTED"
                FeedNa = "PROTECTED"
                FeedCl = "PROTECTED"
                FeedFe = "PROTECTED"
                FeedZn = "PROTECTED"
                FeedCu = "PROTECTED"
                FeedMn = "PROTECTED"
                FeedSe = "PROTECTED"
                FeedCo = "PROTECTED"
                FeedI = "PROTECTED"
                FeedVitA = "PROTECTED"
                FeedVitD = "PROTECTED"
                FeedVitE = "PROTECTED"
                FeedMonessen = "PROTECTED"
                FeedChromium = "PROTECTED"
                FeedMet = "PROTECTED"
                FeedLys = "PROTECTED"
                FeedArg = "PROTECTED"
                FeedThr = "PROTECTED"
                FeedLeu = "PROTECTED"
                FeedIle = "PROTECTED"
                FeedVal = "PROTECTED"
                FeedHis = "PROTECTED"
                FeedPhe = "PROTECTED"
                FeedTrp = "PROTECTED"
                FeedTFA_EE = "PROTECTED"
                FeedTFA_DM = "PROTECTED"
                FeedGlycerol = "PROTECTED"
                FeedPigment = "PROTECTED"
                FeedC12_0 = "PROTECTED"
                FeedC14_0 = "PROTECTED"
                FeedC16_0 = "PROTECTED"
                FeedC16_1 = "PROTECTED"
                FeedC18_0 = "PROTECTED"
                FeedC18_1_Trans = "PROTECTED"
                FeedC18_1_Cis = "PROTECTED"
                FeedC18_2 = "PROTECTED"
                FeedC18_3 = "PROTECTED"
                FeedOtherLipid = "PROTECTED"
                FeedCHO_A1_kd = "PROTECTED"
                FeedCHO_A2_kd = "PROTECTED"
                FeedCHO_A3_kd = "PROTECTED"
                FeedCHO_A4_kd = "PROTECTED"
                FeedCHO_B1_kd = "PROTECTED"
                FeedCHO_B2_kd = "PROTECTED"
                FeedCHO_C_kd = "PROTECTED"
                FeedProt_A_kd = "PROTECTED"
                FeedProt_B1_kd = "PROTECTED"
                FeedProt_B2_kd = "PROTECTED"
                FeedProt_B3_kd = "PROTECTED"
                FeedProt_C_kd = "PROTECTED"
                ' On a locked single feed the bioavailability, ID, lipolysis and adjustment values
                ' are "PROTECTED", even though an unlocked single feed would show numbers in the
                ' same rows.
                FeedCa_BioAvail = "PROTECTED"
                FeedP_BioAvail = "PROTECTED"
                FeedMg_BioAvail = "PROTECTED"
                FeedK_BioAvail = "PROTECTED"
                FeedS_BioAvail = "PROTECTED"
                FeedNa_BioAvail = "PROTECTED"
                FeedCl_BioAvail = "PROTECTED"
                FeedFe_BioAvail = "PROTECTED"
                FeedZn_BioAvail = "PROTECTED"
                FeedCu_BioAvail = "PROTECTED"
                FeedMn_BioAvail = "PROTECTED"
                FeedSe_BioAvail = "PROTECTED"
                FeedCo_BioAvail = "PROTECTED"
                FeedI_BioAvail = "PROTECTED"
                FeedVitA_BioAvail = "PROTECTED"
                FeedVitD_BioAvail = "PROTECTED"
                FeedVitE_BioAvail = "PROTECTED"
                FeedCHO_A1_ID = "PROTECTED"
                FeedCHO_A2_ID = "PROTECTED"
                FeedCHO_A3_ID = "PROTECTED"
                FeedCHO_A4_ID = "PROTECTED"
                FeedCHO_B1_ID = "PROTECTED"
                FeedCHO_B2_ID = "PROTECTED"
                FeedCHO_B3_ID = "PROTECTED"
                FeedCHO_C_ID = "PROTECTED"
                FeedProt_A_ID = "PROTECTED"
                FeedProt_B1_ID = "PROTECTED"
                FeedProt_B2_ID = "PROTECTED"
                FeedProt_B3_ID = "PROTECTED"
                FeedProt_C_ID = "PROTECTED"
                FeedFat_ID = "PROTECTED"
                FeedAsh_ID = "PROTECTED"
                FeedC12_0_ID = "PROTECTED"
                FeedC14_0_ID = "PROTECTED"
                FeedC16_0_ID = "PROTECTED"
                FeedC16_1_ID = "PROTECTED"
                FeedC18_0_ID = "PROTECTED"
                FeedC18_1_Trans_ID = "PROTECTED"
                FeedC18_1_Cis_ID = "PROTECTED"
                FeedC18_2_ID = "PROTECTED"
                FeedC18_3_ID = "PROTECTED"
                FeedOtherLipid_ID = "PROTECTED"
                FeedLipolysisRate = "PROTECTED"
                FeedAdjFactor = "PROTECTED"
            Else
                'This is a locked composite feed(basically all composites should be locked) make most information
                '"PROTECTED"  CPM 2.9.2  11/16/2010
                FeedSource = tmpFeedC.Source
                ' Locked composite. The masking matches a locked single feed, plus the composite's
                ' fixed type text and "N_A" flags. The rate, bioavailability and ID fields are
                ' "PROTECTED" here, not "N_A", so even the composite-only GeneralType rows show
                ' "PROTECTED".
                FeedSourceID = tmpFeedC.SourceID
                FeedName = tmpFeedC.Name
                FeedBasePrice = tmpFeedC.BasePrice
                FeedType = "Composite"
                FeedPurchased = "N_A"
                FeedOnFarm = "N_A"
                FeedAvailable = "N_A"
                ' DM, CP, EE, NDF and ash come from the composite unmasked, the same five values a
                ' locked single feed keeps.
                FeedDM = tmpFeedC.DM
                ' From here on the masked set matches the locked single-feed branch field for
                ' field. A field unmasked in one branch but not the other would make the two kinds
                ' of locked feed show different rows.
                FeedConc = "PROTECTED"
                FeedForage = "PROTECTED"
                FeedCP = tmpFeedC.CP
                FeedSP = "PROTECTED"
                FeedEE = tmpFeedC.EE
                FeedCHO_B3_kd = "PROTECTED"
                FeedNPN = "PROTECTED"
                FeedADIP = "PROTECTED"
                FeedNDIP = "PROTECTED"
                FeedIUN_Ross = "PROTECTED"
                FeedNFC = "PROTECTED"
                FeedAcetic = "PROTECTED"
                FeedPropionic = "PROTECTED"
                FeedButyric = "PROTECTED"
                FeedLactic = "PROTECTED"
                FeedOtherOas = "PROTECTED"
                FeedSugar = "PROTECTED"
                FeedStarch = "PROTECTED"
                FeedSolFiber = "PROTECTED"
                FeedADF = "PROTECTED"
                FeedNDF = tmpFeedC.NDF
                FeedpeNDF = "PROTECTED"
                FeedLignin = "PROTECTED"
                FeedAsh = tmpFeedC.Ash
                FeedADIP_dm = "PROTECTED"
                FeedNDIP_dm = "PROTECTED"
                FeedLignin_dm = "PROTECTED"
                FeedSumFA = "PROTECTED"
                FeedCa = "PROTECTED"
                FeedP = "PROTECTED"
                FeedMg = "PROTECTED"
                FeedK = "PROTECTED"
                FeedS = "PROTECTED"
                FeedNa = "PROTECTED"
                FeedCl = "PROTECTED"
                FeedFe = "PROTECTED"
                FeedZn = "PROTECTED"
                FeedCu = "PROTECTED"
                FeedMn = "PROTECTED"
                FeedSe = "PROTECTED"
                FeedCo = "PROTECTED"
                FeedI = "PROTECTED"
                FeedVitA = "PROTECTED"
                FeedVitD = "PROTECTED"
                FeedVitE = "PROTECTED"
                FeedMonessen = "PROTECTED"
                FeedChromium = "PROTECTED"
                FeedMet = "PROTECTED"
                FeedLys = "PROTECTED"
                FeedArg = "PROTECTED"
                FeedThr = "PROTECTED"
                FeedLeu = "PROTECTED"
                FeedIle = "PROTECTED"
                FeedVal = "PROTECTED"
                FeedHis = "PROTECTED"
                FeedPhe = "PROTECTED"
                FeedTrp = "PROTECTED"
                FeedTFA_EE = "PROTECTED"
                FeedTFA_DM = "PROTECTED"
                FeedGlycerol = "PROTECTED"
                FeedPigment = "PROTECTED"
                FeedC12_0 = "PROTECTED"
                FeedC14_0 = "PROTECTED"
                FeedC16_0 = "PROTECTED"
                FeedC16_1 = "PROTECTED"
                FeedC18_0 = "PROTECTED"
                FeedC18_1_Trans = "PROTECTED"
                FeedC18_1_Cis = "PROTECTED"
                FeedC18_2 = "PROTECTED"
                FeedC18_3 = "PROTECTED"
                FeedOtherLipid = "PROTECTED"
                FeedCHO_A1_kd = "PROTECTED"
                FeedCHO_A2_kd = "PROTECTED"
                FeedCHO_A3_kd = "PROTECTED"
                FeedCHO_A4_kd = "PROTECTED"
                FeedCHO_B1_kd = "PROTECTED"
                FeedCHO_B2_kd = "PROTECTED"
                FeedCHO_C_kd = "PROTECTED"
                FeedProt_A_kd = "PROTECTED"
                FeedProt_B1_kd = "PROTECTED"
                FeedProt_B2_kd = "PROTECTED"
                FeedProt_B3_kd = "PROTECTED"
                FeedProt_C_kd = "PROTECTED"
                FeedCa_BioAvail = "PROTECTED"
                FeedP_BioAvail = "PROTECTED"
                FeedMg_BioAvail = "PROTECTED"
                FeedK_BioAvail = "PROTECTED"
                FeedS_BioAvail = "PROTECTED"
                FeedNa_BioAvail = "PROTECTED"
                FeedCl_BioAvail = "PROTECTED"
                FeedFe_BioAvail = "PROTECTED"
                FeedZn_BioAvail = "PROTECTED"
                FeedCu_BioAvail = "PROTECTED"
                FeedMn_BioAvail = "PROTECTED"
                FeedSe_BioAvail = "PROTECTED"
                FeedCo_BioAvail = "PROTECTED"
                FeedI_BioAvail = "PROTECTED"
                FeedVitA_BioAvail = "PROTECTED"
                FeedVitD_BioAvail = "PROTECTED"
                FeedVitE_BioAvail = "PROTECTED"
                FeedCHO_A1_ID = "PROTECTED"
                FeedCHO_A2_ID = "PROTECTED"
                FeedCHO_A3_ID = "PROTECTED"
                FeedCHO_A4_ID = "PROTECTED"
                FeedCHO_B1_ID = "PROTECTED"
                FeedCHO_B2_ID = "PROTECTED"
                FeedCHO_B3_ID = "PROTECTED"
                FeedCHO_C_ID = "PROTECTED"
                FeedProt_A_ID = "PROTECTED"
                FeedProt_B1_ID = "PROTECTED"
                FeedProt_B2_ID = "PROTECTED"
                FeedProt_B3_ID = "PROTECTED"
                FeedProt_C_ID = "PROTECTED"
                FeedFat_ID = "PROTECTED"
                FeedAsh_ID = "PROTECTED"
                FeedC12_0_ID = "PROTECTED"
                FeedC14_0_ID = "PROTECTED"
                FeedC16_0_ID = "PROTECTED"
                FeedC16_1_ID = "PROTECTED"
                FeedC18_0_ID = "PROTECTED"
                FeedC18_1_Trans_ID = "PROTECTED"
                FeedC18_1_Cis_ID = "PROTECTED"
                FeedC18_2_ID = "PROTECTED"
                FeedC18_3_ID = "PROTECTED"
                FeedOtherLipid_ID = "PROTECTED"
                FeedLipolysisRate = "PROTECTED"
                FeedAdjFactor = "PROTECTED"
            End If
            '============================================================

            Dim FeedRow As Integer = -1
            ' New cell-type instances are created for this call. txt serves the locked name cells,
            ' and btn serves the toggle that names an unlocked composite. Because btn is new here,
            ' the Text set below belongs to this column's button alone.
            Dim txt As New TextCellType
            Dim btn As New ButtonCellType
            ' Every write below targets sheet 0, column col. Rows are written strictly in order,
            ' with row incremented after each write. The order of these writes therefore decides
            ' which row each value lands on, and adding or removing one write shifts every later
            ' row.
            With fpFeeds.Sheets(0)
                ' At most one column is added, at the end. Example: with 5 columns (0–4), col 5
                ' gives 5 < 6 and a sixth column is added. For col 7 only one column is added too,
                ' which still leaves col beyond the last column, so callers fill columns in
                ' sequence.
                If .Columns.Count < (col + 1) Then .Columns.Add(.Columns.Count, 1)
                ' Row 0 holds the name, rows 1–2 the source and source ID, row 3 the price, and
                ' rows 4–5 the type and purchased flag. Numeric composition starts at row 6 on
                ' every path.
                Dim row As Integer = 0
                ' Single feeds always show the name as locked text, whether or not the feed itself
                ' is locked.
                If Not IsComposite Then
                    .Cells(row, col).CellType = txt
                    .Cells(row, col).Value = FeedName
                    .Cells(row, col).Locked = True
                    row += 1
                Else
                    ' Only an unlocked composite gets an unlocked button in the name row. A locked
                    ' composite falls back to the same locked text cell as a single feed.
                    If Not FeedLocked Then
                        ' TwoState makes the button a two-state toggle. Both its caption and the
                        ' cell value are the composite name.
                        btn.TwoState = True
                        btn.Text = FeedName
                        .Cells(row, col).CellType = btn
                        .Cells(row, col).Value = FeedName
                        .Cells(row, col).Locked = False
                        row += 1
                    Else
                        .Cells(row, col).CellType = txt
                        .Cells(row, col).Value = FeedName
                        .Cells(row, col).Locked = True
                        row += 1
                    End If
                End If
                ' Source and source ID are locked at cell level on every path. FeedSource is also
                ' compared with the current user's ID at the end to decide the column lock.
                .Cells(row, col).Value = FeedSource
                .Cells(row, col).Locked = True
                row += 1
                .Cells(row, col).Value = FeedSourceID
                .Cells(row, col).Locked = True
                row += 1
                ' The price goes through DisplayPerTon before display and uses Decimal2Cell on all
                ' four paths. No Locked flag is set here, because the cell is explicitly unlocked
                ' after the column lock is applied.
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = DisplayPerTon(FeedBasePrice)

                ' FeedRow keeps the price row index, always 3, for the final step that unlocks
                ' just that cell after the whole column may have been locked.
                FeedRow = row
                row += 1
                If Not IsComposite Then
                    ' A constituent single feed gets read-only GeneralType cells for type and
                    ' purchased. A stand-alone single feed gets the cboFeedType and cboBoolean
                    ' combos, unlocked, so its type and purchased flag can be changed in the grid.
                    If Not ConstituentFeed Then
                        '1/25/07 made these editable now too
                        .Cells(row, col).CellType = cboFeedType
                        .Cells(row, col).Value = FeedType
                        .Cells(row, col).Locked = False
                        row += 1
                        .Cells(row, col).CellType = cboBoolean
                        .Cells(row, col).Value = FeedPurchased
                        .Cells(row, col).Locked = False
                        row += 1
                    Else
                        .Cells(row, col).CellType = GeneralType
                        .Cells(row, col).Value = FeedType
                        .Cells(row, col).Locked = True
                        row += 1
                        .Cells(row, col).CellType = GeneralType
                        .Cells(row, col).Value = FeedPurchased
                        .Cells(row, col).Locked = True
                        row += 1
                    End If
                Else
                    ' Composites always show the literal "Composite" and their "N_A" purchased
                    ' text, locked, whatever FeedLocked or ConstituentFeed is.
                    .Cells(row, col).CellType = GeneralType
                    .Cells(row, col).Value = "Composite"
                    .Cells(row, col).Locked = True
                    row += 1
                    .Cells(row, col).CellType = GeneralType
                    .Cells(row, col).Value = FeedPurchased
                    .Cells(row, col).Locked = True
                    row += 1
                End If
                ' Unlocked path. Values are parsed back to Single for Decimal2Cell cells, except
                ' the composite "N_A" rows, which are written as text. Each inner split on
                ' IsComposite writes the same number of rows in both arms, so single feeds and
                ' composites share one row layout here.
                If Not FeedLocked Then
                    '1/23/07 made onfarm and available non-editable all the time, even when the user
                    'can change the feedtype
                    .Cells(row, col).CellType = Decimal2Cell
                    ' With rows 0–5 used, DM lands on row 6, Conc on 7, Forage on 8 and CP on 9,
                    ' and so on through ADF on row 24 and NDF on row 25.
                    .Cells(row, col).Value = CType(FeedDM, Single)
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = CType(FeedConc, Single)
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = CType(FeedForage, Single)
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    ' Each of these parses a string gathered above. On this path every such string
                    ' came from a property, not from a marker, so the parse succeeds.
                    .Cells(row, col).Value = CType(FeedCP, Single)
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = CType(FeedSP, Single)
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = CType(FeedNPN, Single)
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = CType(FeedADIP, Single)
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = CType(FeedNDIP, Single)
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = CType(FeedIUN_Ross, Single)
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = CType(FeedNFC, Single)
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = CType(FeedAcetic, Single)
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = CType(FeedPropionic, Single)
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = CType(FeedButyric, Single)
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = CType(FeedLactic, Single)
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = CType(FeedOtherOas, Single)
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = CType(FeedSugar, Single)
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = CType(FeedStarch, Single)
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = CType(FeedSolFiber, Single)
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = CType(FeedADF, Single)
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = CType(FeedNDF, Single)
                    row += 1
                    ' Row 26. A single feed shows its CHO_B3_kd as a number. A composite shows
                    ' "N_A" in a locked text cell, because CType cannot parse "N_A".
                    If Not IsComposite Then
                        .Cells(row, col).CellType = Decimal2Cell
                        .Cells(row, col).Value = CType(FeedCHO_B3_kd, Single)
                        row += 1
                    Else
                        .Cells(row, col).CellType = GeneralType
                        .Cells(row, col).Value = FeedCHO_B3_kd
                        .Cells(row, col).Locked = True
                        row += 1
                    End If
                    ' Row 27 carries no value. A stand-alone single feed gets the CHO_B3_kd_Btn
                    ' cell type, unlocked. Constituents and composites get a blank locked cell, so
                    ' the row count stays the same.
                    If Not IsComposite Then
                        If Not ConstituentFeed Then
                            .Cells(row, col).CellType = CHO_B3_kd_Btn
                            .Cells(row, col).Locked = False
                            row += 1
                        Else
                            .Cells(row, col).CellType = GeneralType
                            ' Text rather than Value is set to a single space. The placeholder row
                            ' keeps peNDF on row 28.
                            .Cells(row, col).Text = " "
                            .Cells(row, col).Locked = True
                            row += 1
                        End If
                    Else
                        .Cells(row, col).CellType = GeneralType
                        .Cells(row, col).Text = " "
                        .Cells(row, col).Locked = True
                        row += 1
                    End If
                    ' peNDF, lignin and ash fill rows 28–30, then EE goes on row 31. EE is written
                    ' after ash, although it is gathered next to CP above.
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = CType(FeedpeNDF, Single)
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = CType(FeedLignin, Single)
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = CType(FeedAsh, Single)
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = CType(FeedEE, Single)
                    row += 1
                    ' NDIP_dm is written before ADIP_dm, the reverse of the order in which they
                    ' are gathered. The order of writes here is what fixes their rows.
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = CType(FeedNDIP_dm, Single)
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = CType(FeedADIP_dm, Single)
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = CType(FeedLignin_dm, Single)
                    row += 1
                    ' Fourteen mineral rows, Ca through I, all parsed to Single. Ca lands on row
                    ' 35.
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = CType(FeedCa, Single)
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = CType(FeedP, Single)
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = CType(FeedMg, Single)
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = CType(FeedK, Single)
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = CType(FeedS, Single)
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = CType(FeedNa, Single)
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = CType(FeedCl, Single)
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = CType(FeedFe, Single)
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = CType(FeedZn, Single)
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = CType(FeedCu, Single)
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = CType(FeedMn, Single)
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = CType(FeedSe, Single)
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = CType(FeedCo, Single)
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = CType(FeedI, Single)
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    ' The three vitamins are parsed to Single and then passed through
                    ' DisplayPerWeight, unlike any other value. The locked path writes its
                    ' "PROTECTED" text without either step.
                    .Cells(row, col).Value = DisplayPerWeight(CType(FeedVitA, Single))
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = DisplayPerWeight(CType(FeedVitD, Single))
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = DisplayPerWeight(CType(FeedVitE, Single))
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    ' Monensin and chromium are written as stored text with no CType, even though
                    ' the cell is a Decimal2Cell.
                    .Cells(row, col).Value = FeedMonessen
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = FeedChromium
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    ' Ten amino acid rows, Met through Trp, come next. Then come the two total
                    ' fatty acid rows, glycerol, pigment and ten fatty acid rows, all parsed to
                    ' Single in fixed order.
                    .Cells(row, col).Value = CType(FeedMet, Single)
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = CType(FeedLys, Single)
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = CType(FeedArg, Single)
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = CType(FeedThr, Single)
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = CType(FeedLeu, Single)
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = CType(FeedIle, Single)
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = CType(FeedVal, Single)
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = CType(FeedHis, Single)
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = CType(FeedPhe, Single)
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = CType(FeedTrp, Single)
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = CType(FeedTFA_EE, Single)
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = CType(FeedTFA_DM, Single)
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = CType(FeedGlycerol, Single)
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = CType(FeedPigment, Single)
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = CType(FeedC12_0, Single)
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = CType(FeedC14_0, Single)
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = CType(FeedC16_0, Single)
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = CType(FeedC16_1, Single)
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = CType(FeedC18_0, Single)
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = CType(FeedC18_1_Trans, Single)
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = CType(FeedC18_1_Cis, Single)
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = CType(FeedC18_2, Single)
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = CType(FeedC18_3, Single)
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = CType(FeedOtherLipid, Single)
                    row += 1
                    ' Twelve kd rows. For single feeds they hold parsed numbers. For composites
                    ' they hold "N_A" in locked GeneralType cells, so the same twelve rows are
                    ' used either way.
                    If Not IsComposite Then
                        .Cells(row, col).CellType = Decimal2Cell
                        .Cells(row, col).Value = CType(FeedCHO_A1_kd, Single)
                        ' Only CHO_A1_kd gets an explicit unlocked flag at cell level. The other
                        ' kd rows set no cell-level flag here.
                        .Cells(row, col).Locked = False
                        row += 1
                        .Cells(row, col).CellType = Decimal2Cell
                        .Cells(row, col).Value = CType(FeedCHO_A2_kd, Single)
                        row += 1
                        .Cells(row, col).CellType = Decimal2Cell
                        .Cells(row, col).Value = CType(FeedCHO_A3_kd, Single)
                        row += 1
                        .Cells(row, col).CellType = Decimal2Cell
                        .Cells(row, col).Value = CType(FeedCHO_A4_kd, Single)
                        row += 1
                        .Cells(row, col).CellType = Decimal2Cell
                        .Cells(row, col).Value = CType(FeedCHO_B1_kd, Single)

                        row += 1
                        .Cells(row, col).CellType = Decimal2Cell
                        .Cells(row, col).Value = CType(FeedCHO_B2_kd, Single)
                        row += 1
                        .Cells(row, col).CellType = Decimal2Cell
                        .Cells(row, col).Value = CType(FeedCHO_C_kd, Single)
                        row += 1
                        .Cells(row, col).CellType = Decimal2Cell
                        .Cells(row, col).Value = CType(FeedProt_A_kd, Single)
                        row += 1
                        .Cells(row, col).CellType = Decimal2Cell
                        .Cells(row, col).Value = CType(FeedProt_B1_kd, Single)
                        row += 1
                        .Cells(row, col).CellType = Decimal2Cell
                        .Cells(row, col).Value = CType(FeedProt_B2_kd, Single)
                        row += 1
                        .Cells(row, col).CellType = Decimal2Cell
                        .Cells(row, col).Value = CType(FeedProt_B3_kd, Single)
                        ' The Prot_B3_kd cell is locked when the feed has any forage share.
                        ' Example: FeedForage "45" gives 45 > 0 and a locked cell, while "0"
                        ' leaves it unlocked. FeedForage parses here because on this path it was
                        ' read straight from the feed.
                        If CType(FeedForage, Double) > 0 Then
                            .Cells(row, col).Locked = True
                        Else
                            .Cells(row, col).Locked = False
                        End If
                        row += 1
                        .Cells(row, col).CellType = Decimal2Cell
                        .Cells(row, col).Value = CType(FeedProt_C_kd, Single)
                        row += 1
                    Else
                        ' For composites each of the twelve kd rows gets GeneralType and a lock,
                        ' so the "N_A" text is shown as it is and cannot be edited.
                        .Cells(row, col).CellType = GeneralType
                        .Cells(row, col).Value = FeedCHO_A1_kd
                        .Cells(row, col).Locked = True
                        row += 1
                        .Cells(row, col).CellType = GeneralType
                        .Cells(row, col).Value = FeedCHO_A2_kd
                        .Cells(row, col).Locked = True
                        row += 1
                        .Cells(row, col).CellType = GeneralType
                        .Cells(row, col).Value = FeedCHO_A3_kd
                        .Cells(row, col).Locked = True
                        row += 1
                        .Cells(row, col).CellType = GeneralType
                        .Cells(row, col).Value = FeedCHO_A4_kd
                        .Cells(row, col).Locked = True
                        row += 1
                        .Cells(row, col).CellType = GeneralType
                        .Cells(row, col).Value = FeedCHO_B1_kd
                        .Cells(row, col).Locked = True
                        row += 1
                        .Cells(row, col).CellType = GeneralType
                        .Cells(row, col).Value = FeedCHO_B2_kd
                        .Cells(row, col).Locked = True
                        row += 1
                        .Cells(row, col).CellType = GeneralType
                        .Cells(row, col).Value = FeedCHO_C_kd
                        .Cells(row, col).Locked = True
                        row += 1
                        .Cells(row, col).CellType = GeneralType
                        .Cells(row, col).Value = FeedProt_A_kd
                        .Cells(row, col).Locked = True
                        row += 1
                        .Cells(row, col).CellType = GeneralType
                        .Cells(row, col).Value = FeedProt_B1_kd
                        .Cells(row, col).Locked = True
                        row += 1
                        .Cells(row, col).CellType = GeneralType
                        .Cells(row, col).Value = FeedProt_B2_kd
                        .Cells(row, col).Locked = True
                        row += 1
                        .Cells(row, col).CellType = GeneralType
                        .Cells(row, col).Value = FeedProt_B3_kd
                        .Cells(row, col).Locked = True
                        row += 1
                        .Cells(row, col).CellType = GeneralType
                        .Cells(row, col).Value = FeedProt_C_kd
                        .Cells(row, col).Locked = True
                        row += 1
                    End If
                    ' Seventeen bioavailability rows. Single feeds get parsed numbers in
                    ' Decimal2Cell cells. Composites get the raw "N_A" text.
                    If Not IsComposite Then
                        .Cells(row, col).CellType = Decimal2Cell
                        .Cells(row, col).Value = CType(FeedCa_BioAvail, Single)
                        row += 1
                        .Cells(row, col).CellType = Decimal2Cell
                        .Cells(row, col).Value = CType(FeedP_BioAvail, Single)
                        row += 1
                        .Cells(row, col).CellType = Decimal2Cell
                        .Cells(row, col).Value = CType(FeedMg_BioAvail, Single)
                        row += 1
                        .Cells(row, col).CellType = Decimal2Cell
                        .Cells(row, col).Value = CType(FeedK_BioAvail, Single)
                        row += 1
                        .Cells(row, col).CellType = Decimal2Cell
                        .Cells(row, col).Value = CType(FeedS_BioAvail, Single)
                        row += 1
                        .Cells(row, col).CellType = Decimal2Cell
                        .Cells(row, col).Value = CType(FeedNa_BioAvail, Single)
                        row += 1
                        .Cells(row, col).CellType = Decimal2Cell
                        .Cells(row, col).Value = CType(FeedCl_BioAvail, Single)
                        row += 1
                        .Cells(row, col).CellType = Decimal2Cell
                        .Cells(row, col).Value = CType(FeedFe_BioAvail, Single)
                        row += 1
                        .Cells(row, col).CellType = Decimal2Cell
                        .Cells(row, col).Value = CType(FeedZn_BioAvail, Single)
                        row += 1
                        .Cells(row, col).CellType = Decimal2Cell
                        .Cells(row, col).Value = CType(FeedCu_BioAvail, Single)
                        row += 1
                        .Cells(row, col).CellType = Decimal2Cell
                        .Cells(row, col).Value = CType(FeedMn_BioAvail, Single)
                        row += 1
                        .Cells(row, col).CellType = Decimal2Cell
                        .Cells(row, col).Value = CType(FeedSe_BioAvail, Single)
                        row += 1
                        .Cells(row, col).CellType = Decimal2Cell
                        .Cells(row, col).Value = CType(FeedCo_BioAvail, Single)
                        row += 1
                        .Cells(row, col).CellType = Decimal2Cell
                        .Cells(row, col).Value = CType(FeedI_BioAvail, Single)
                        row += 1
                        .Cells(row, col).CellType = Decimal2Cell
                        .Cells(row, col).Value = CType(FeedVitA_BioAvail, Single)
                        row += 1
                        .Cells(row, col).CellType = Decimal2Cell
                        .Cells(row, col).Value = CType(FeedVitD_BioAvail, Single)
                        row += 1
                        .Cells(row, col).CellType = Decimal2Cell
                        .Cells(row, col).Value = CType(FeedVitE_BioAvail, Single)
                        row += 1
                    Else
                        ' No CellType or Locked flag is set on these composite rows. They rely on
                        ' the column-wide lock that IsComposite always triggers at the end.
                        .Cells(row, col).Value = FeedCa_BioAvail
                        row += 1
                        .Cells(row, col).Value = FeedP_BioAvail
                        row += 1
                        .Cells(row, col).Value = FeedMg_BioAvail
                        row += 1
                        .Cells(row, col).Value = FeedK_BioAvail
                        row += 1
                        .Cells(row, col).Value = FeedS_BioAvail
                        row += 1
                        .Cells(row, col).Value = FeedNa_BioAvail
                        row += 1
                        .Cells(row, col).Value = FeedCl_BioAvail
                        row += 1
                        .Cells(row, col).Value = FeedFe_BioAvail
                        row += 1
                        .Cells(row, col).Value = FeedZn_BioAvail
                        row += 1
                        .Cells(row, col).Value = FeedCu_BioAvail
                        row += 1
                        .Cells(row, col).Value = FeedMn_BioAvail
                        row += 1
                        .Cells(row, col).Value = FeedSe_BioAvail
                        row += 1
                        .Cells(row, col).Value = FeedCo_BioAvail
                        row += 1
                        .Cells(row, col).Value = FeedI_BioAvail
                        row += 1
                        .Cells(row, col).Value = FeedVitA_BioAvail
                        row += 1
                        .Cells(row, col).Value = FeedVitD_BioAvail
                        row += 1
                        .Cells(row, col).Value = FeedVitE_BioAvail
                        row += 1
                    End If
                    ' ID rows: eight carbohydrate, five protein, fat, then the ten fatty acids,
                    ' each parsed to Single for single feeds.
                    If Not IsComposite Then
                        .Cells(row, col).CellType = Decimal2Cell
                        .Cells(row, col).Value = CType(FeedCHO_A1_ID, Single)
                        row += 1
                        .Cells(row, col).CellType = Decimal2Cell
                        .Cells(row, col).Value = CType(FeedCHO_A2_ID, Single)
                        row += 1
                        .Cells(row, col).CellType = Decimal2Cell
                        .Cells(row, col).Value = CType(FeedCHO_A3_ID, Single)
                        row += 1
                        .Cells(row, col).CellType = Decimal2Cell
                        .Cells(row, col).Value = CType(FeedCHO_A4_ID, Single)
                        row += 1
                        .Cells(row, col).CellType = Decimal2Cell
                        .Cells(row, col).Value = CType(FeedCHO_B1_ID, Single)
                        row += 1
                        .Cells(row, col).CellType = Decimal2Cell
                        .Cells(row, col).Value = CType(FeedCHO_B2_ID, Single)
                        row += 1
                        .Cells(row, col).CellType = Decimal2Cell
                        .Cells(row, col).Value = CType(FeedCHO_B3_ID, Single)
                        row += 1
                        .Cells(row, col).CellType = Decimal2Cell
                        .Cells(row, col).Value = CType(FeedCHO_C_ID, Single)
                        row += 1
                        .Cells(row, col).CellType = Decimal2Cell
                        .Cells(row, col).Value = CType(FeedProt_A_ID, Single)
                        row += 1
                        .Cells(row, col).CellType = Decimal2Cell
                        .Cells(row, col).Value = CType(FeedProt_B1_ID, Single)
                        row += 1
                        .Cells(row, col).CellType = Decimal2Cell
                        .Cells(row, col).Value = CType(FeedProt_B2_ID, Single)
                        row += 1
                        .Cells(row, col).CellType = Decimal2Cell
                        .Cells(row, col).Value = CType(FeedProt_B3_ID, Single)
                        row += 1
                        .Cells(row, col).CellType = Decimal2Cell
                        .Cells(row, col).Value = CType(FeedProt_C_ID, Single)
                        row += 1
                        .Cells(row, col).CellType = Decimal2Cell
                        .Cells(row, col).Value = CType(FeedFat_ID, Single)
                        row += 1
                        .Cells(row, col).CellType = Decimal2Cell
                        .Cells(row, col).Value = CType(FeedC12_0_ID, Single)
                        row += 1
                        .Cells(row, col).CellType = Decimal2Cell
                        .Cells(row, col).Value = CType(FeedC14_0_ID, Single)
                        row += 1
                        .Cells(row, col).CellType = Decimal2Cell
                        .Cells(row, col).Value = CType(FeedC16_0_ID, Single)
                        row += 1
                        .Cells(row, col).CellType = Decimal2Cell
                        .Cells(row, col).Value = CType(FeedC16_1_ID, Single)
                        row += 1
                        .Cells(row, col).CellType = Decimal2Cell
                        .Cells(row, col).Value = CType(FeedC18_0_ID, Single)
                        row += 1
                        .Cells(row, col).CellType = Decimal2Cell
                        .Cells(row, col).Value = CType(FeedC18_1_Trans_ID, Single)
                        row += 1
                        .Cells(row, col).CellType = Decimal2Cell
                        .Cells(row, col).Value = CType(FeedC18_1_Cis_ID, Single)
                        row += 1
                        .Cells(row, col).CellType = Decimal2Cell
                        .Cells(row, col).Value = CType(FeedC18_2_ID, Single)
                        row += 1
                        .Cells(row, col).CellType = Decimal2Cell
                        .Cells(row, col).Value = CType(FeedC18_3_ID, Single)
                        row += 1
                        .Cells(row, col).CellType = Decimal2Cell
                        .Cells(row, col).Value = CType(FeedOtherLipid_ID, Single)
                        row += 1
                    Else
                        ' The composite "N_A" IDs are written raw and take no cell type in this
                        ' call.
                        .Cells(row, col).Value = FeedCHO_A1_ID
                        row += 1
                        .Cells(row, col).Value = FeedCHO_A2_ID
                        row += 1
                        .Cells(row, col).Value = FeedCHO_A3_ID
                        row += 1
                        .Cells(row, col).Value = FeedCHO_A4_ID
                        row += 1
                        .Cells(row, col).Value = FeedCHO_B1_ID
                        row += 1
                        .Cells(row, col).Value = FeedCHO_B2_ID
                        row += 1
                        .Cells(row, col).Value = FeedCHO_B3_ID
                        row += 1
                        .Cells(row, col).Value = FeedCHO_C_ID
                        row += 1
                        .Cells(row, col).Value = FeedProt_A_ID
                        row += 1
                        .Cells(row, col).Value = FeedProt_B1_ID
                        row += 1
                        .Cells(row, col).Value = FeedProt_B2_ID
                        row += 1
                        .Cells(row, col).Value = FeedProt_B3_ID
                        row += 1
                        .Cells(row, col).Value = FeedProt_C_ID
                        row += 1
                        .Cells(row, col).Value = FeedFat_ID
                        row += 1
                        .Cells(row, col).Value = FeedC12_0_ID
                        row += 1
                        .Cells(row, col).Value = FeedC14_0_ID
                        row += 1
                        .Cells(row, col).Value = FeedC16_0_ID
                        row += 1
                        .Cells(row, col).Value = FeedC16_1_ID
                        row += 1
                        .Cells(row, col).Value = FeedC18_0_ID
                        row += 1
                        .Cells(row, col).Value = FeedC18_1_Trans_ID
                        row += 1
                        .Cells(row, col).Value = FeedC18_1_Cis_ID
                        row += 1
                        .Cells(row, col).Value = FeedC18_2_ID
                        row += 1
                        .Cells(row, col).Value = FeedC18_3_ID
                        row += 1
                        .Cells(row, col).Value = FeedOtherLipid_ID
                        row += 1
                    End If
                    ' The final two rows, lipolysis rate and adjustment factor. Single feeds get
                    ' them parsed to Single, composites get the "N_A" text.
                    If Not IsComposite Then
                        .Cells(row, col).CellType = Decimal2Cell
                        .Cells(row, col).Value = CType(FeedLipolysisRate, Single)
                        row += 1
                        .Cells(row, col).CellType = Decimal2Cell
                        .Cells(row, col).Value = CType(FeedAdjFactor, Single)
                        row += 1
                    Else
                        .Cells(row, col).Value = FeedLipolysisRate
                        row += 1
                        .Cells(row, col).Value = FeedAdjFactor
                        row += 1
                    End If
                Else
                    ' Locked path. Nothing except DM is parsed with CType, and the other values
                    ' are written as stored, mostly as "PROTECTED" text. Only DM, CP, NDF, ash and
                    ' EE are given Decimal2Cell; the other rows get no cell type in this call.
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = CType(FeedDM, Single)
                    row += 1
                    ' Conc and Forage take rows 7 and 8, as on the unlocked path, and show
                    ' "PROTECTED".
                    .Cells(row, col).Value = FeedConc
                    row += 1
                    .Cells(row, col).Value = FeedForage
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    ' CP goes into a Decimal2Cell as its stored text, unlike DM on row 6, which is
                    ' converted first.
                    .Cells(row, col).Value = FeedCP
                    row += 1
                    .Cells(row, col).Value = FeedSP
                    row += 1
                    .Cells(row, col).Value = FeedNPN
                    row += 1
                    .Cells(row, col).Value = FeedADIP
                    row += 1
                    .Cells(row, col).Value = FeedNDIP
                    row += 1
                    .Cells(row, col).Value = FeedIUN_Ross
                    row += 1
                    .Cells(row, col).Value = FeedNFC
                    row += 1
                    .Cells(row, col).Value = FeedAcetic
                    row += 1
                    .Cells(row, col).Value = FeedPropionic
                    row += 1
                    .Cells(row, col).Value = FeedButyric
                    row += 1
                    .Cells(row, col).Value = FeedLactic
                    row += 1
                    .Cells(row, col).Value = FeedOtherOas
                    row += 1
                    .Cells(row, col).Value = FeedSugar
                    row += 1
                    .Cells(row, col).Value = FeedStarch
                    row += 1
                    .Cells(row, col).Value = FeedSolFiber
                    row += 1
                    .Cells(row, col).Value = FeedADF
                    row += 1
                    ' NDF stays on row 25, as on the unlocked path, as a visible value in a
                    ' Decimal2Cell.
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = FeedNDF
                    row += 1
                    ' Both arms write the same value to row 26; the composite arm also locks the
                    ' cell.
                    If Not IsComposite Then
                        .Cells(row, col).Value = FeedCHO_B3_kd
                        row += 1
                    Else
                        .Cells(row, col).Value = FeedCHO_B3_kd
                        .Cells(row, col).Locked = True
                        row += 1
                    End If
                    ' No button row follows CHO_B3_kd here, so peNDF is on row 27 on this path
                    ' instead of 28. Lignin, ash, EE and the three _dm rows follow one row higher
                    ' than on the unlocked path.
                    .Cells(row, col).Value = FeedpeNDF
                    row += 1
                    .Cells(row, col).Value = FeedLignin
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    ' Ash and EE keep Decimal2Cell here so the two visible values they carry
                    ' display like the unlocked path's numbers.
                    .Cells(row, col).Value = FeedAsh
                    row += 1
                    .Cells(row, col).CellType = Decimal2Cell
                    .Cells(row, col).Value = FeedEE
                    row += 1
                    .Cells(row, col).Value = FeedNDIP_dm
                    row += 1
                    .Cells(row, col).Value = FeedADIP_dm
                    row += 1
                    .Cells(row, col).Value = FeedLignin_dm
                    row += 1
                    ' The SumFA row, "PROTECTED" on both locked paths, puts Ca back on row 35, the
                    ' same index it has on the unlocked path.
                    .Cells(row, col).Value = FeedSumFA
                    row += 1
                    .Cells(row, col).Value = FeedCa
                    row += 1
                    .Cells(row, col).Value = FeedP
                    row += 1
                    .Cells(row, col).Value = FeedMg
                    row += 1
                    .Cells(row, col).Value = FeedK
                    row += 1
                    .Cells(row, col).Value = FeedS
                    row += 1
                    .Cells(row, col).Value = FeedNa
                    row += 1
                    .Cells(row, col).Value = FeedCl
                    row += 1
                    .Cells(row, col).Value = FeedFe
                    row += 1
                    .Cells(row, col).Value = FeedZn
                    row += 1
                    .Cells(row, col).Value = FeedCu
                    row += 1
                    .Cells(row, col).Value = FeedMn
                    row += 1
                    .Cells(row, col).Value = FeedSe
                    row += 1
                    .Cells(row, col).Value = FeedCo
                    row += 1
                    .Cells(row, col).Value = FeedI
                    row += 1
                    ' Vitamins are written as their "PROTECTED" text, without DisplayPerWeight.
                    .Cells(row, col).Value = FeedVitA
                    row += 1
                    .Cells(row, col).Value = FeedVitD
                    row += 1
                    .Cells(row, col).Value = FeedVitE
                    row += 1
                    ' Monensin and chromium show "PROTECTED" here, written the same raw way as on
                    ' the unlocked path.
                    .Cells(row, col).Value = FeedMonessen
                    row += 1
                    .Cells(row, col).Value = FeedChromium
                    row += 1
                    .Cells(row, col).Value = FeedMet
                    row += 1
                    .Cells(row, col).Value = FeedLys
                    row += 1
                    .Cells(row, col).Value = FeedArg
                    row += 1
                    .Cells(row, col).Value = FeedThr
                    row += 1
                    .Cells(row, col).Value = FeedLeu
                    row += 1
                    .Cells(row, col).Value = FeedIle
                    row += 1
                    .Cells(row, col).Value = FeedVal
                    row += 1
                    .Cells(row, col).Value = FeedHis
                    row += 1
                    .Cells(row, col).Value = FeedPhe
                    row += 1
                    .Cells(row, col).Value = FeedTrp
                    row += 1
                    .Cells(row, col).Value = FeedTFA_EE
                    row += 1
                    .Cells(row, col).Value = FeedTFA_DM
                    row += 1
                    .Cells(row, col).Value = FeedGlycerol
                    row += 1
                    .Cells(row, col).Value = FeedPigment
                    row += 1
                    .Cells(row, col).Value = FeedC12_0
                    row += 1
                    .Cells(row, col).Value = FeedC14_0
                    row += 1
                    .Cells(row, col).Value = FeedC16_0
                    row += 1
                    .Cells(row, col).Value = FeedC16_1
                    row += 1
                    .Cells(row, col).Value = FeedC18_0
                    row += 1
                    .Cells(row, col).Value = FeedC18_1_Trans
                    row += 1
                    .Cells(row, col).Value = FeedC18_1_Cis
                    row += 1
                    .Cells(row, col).Value = FeedC18_2
                    row += 1
                    .Cells(row, col).Value = FeedC18_3
                    row += 1
                    .Cells(row, col).Value = FeedOtherLipid
                    row += 1
                    ' On a locked single feed the kd rows hold "PROTECTED". CHO_A1_kd's cell still
                    ' gets the same explicit unlocked flag as on the unlocked path.
                    If Not IsComposite Then
                        .Cells(row, col).Value = FeedCHO_A1_kd
                        .Cells(row, col).Locked = False
                        row += 1
                        .Cells(row, col).Value = FeedCHO_A2_kd
                        row += 1
                        .Cells(row, col).Value = FeedCHO_A3_kd
                        row += 1
                        .Cells(row, col).Value = FeedCHO_A4_kd
                        row += 1
                        .Cells(row, col).Value = FeedCHO_B1_kd
                        row += 1
                        .Cells(row, col).Value = FeedCHO_B2_kd
                        row += 1
                        .Cells(row, col).Value = FeedCHO_C_kd
                        row += 1
                        .Cells(row, col).Value = FeedProt_A_kd
                        row += 1
                        .Cells(row, col).Value = FeedProt_B1_kd
                        row += 1
                        .Cells(row, col).Value = FeedProt_B2_kd
                        row += 1
                        .Cells(row, col).Value = FeedProt_B3_kd
                        row += 1
                        .Cells(row, col).Value = FeedProt_C_kd
                        row += 1
                    Else
                        ' On a locked composite the twelve kd rows become locked GeneralType cells
                        ' showing "PROTECTED". The layout matches the unlocked composite, but with
                        ' the locked text.
                        .Cells(row, col).CellType = GeneralType
                        .Cells(row, col).Value = FeedCHO_A1_kd
                        .Cells(row, col).Locked = True
                        row += 1
                        .Cells(row, col).CellType = GeneralType
                        .Cells(row, col).Value = FeedCHO_A2_kd
                        .Cells(row, col).Locked = True
                        row += 1
                        .Cells(row, col).CellType = GeneralType
                        .Cells(row, col).Value = FeedCHO_A3_kd
                        .Cells(row, col).Locked = True
                        row += 1
                        .Cells(row, col).CellType = GeneralType
                        .Cells(row, col).Value = FeedCHO_A4_kd
                        .Cells(row, col).Locked = True
                        row += 1
                        .Cells(row, col).CellType = GeneralType
                        .Cells(row, col).Value = FeedCHO_B1_kd
                        .Cells(row, col).Locked = True
                        row += 1
                        .Cells(row, col).CellType = GeneralType
                        .Cells(row, col).Value = FeedCHO_B2_kd
                        .Cells(row, col).Locked = True
                        row += 1
                        .Cells(row, col).CellType = GeneralType
                        .Cells(row, col).Value = FeedCHO_C_kd
                        .Cells(row, col).Locked = True
                        row += 1
                        .Cells(row, col).CellType = GeneralType
                        .Cells(row, col).Value = FeedProt_A_kd
                        .Cells(row, col).Locked = True
                        row += 1
                        .Cells(row, col).CellType = GeneralType
                        .Cells(row, col).Value = FeedProt_B1_kd
                        .Cells(row, col).Locked = True
                        row += 1
                        .Cells(row, col).CellType = GeneralType
                        .Cells(row, col).Value = FeedProt_B2_kd
                        .Cells(row, col).Locked = True
                        row += 1
                        .Cells(row, col).CellType = GeneralType
                        .Cells(row, col).Value = FeedProt_B3_kd
                        .Cells(row, col).Locked = True
                        row += 1
                        .Cells(row, col).CellType = GeneralType
                        .Cells(row, col).Value = FeedProt_C_kd
                        .Cells(row, col).Locked = True
                        row += 1
                    End If
                    ' Both arms of this split, and of the two splits below, write the same stored
                    ' values. On the locked paths every one of them is "PROTECTED".
                    If Not IsComposite Then
                        .Cells(row, col).Value = FeedCa_BioAvail
                        row += 1
                        .Cells(row, col).Value = FeedP_BioAvail
                        row += 1
                        .Cells(row, col).Value = FeedMg_BioAvail
                        row += 1
                        .Cells(row, col).Value = FeedK_BioAvail
                        row += 1
                        .Cells(row, col).Value = FeedS_BioAvail
                        row += 1
                        .Cells(row, col).Value = FeedNa_BioAvail
                        row += 1
                        .Cells(row, col).Value = FeedCl_BioAvail
                        row += 1
                        .Cells(row, col).Value = FeedFe_BioAvail
                        row += 1
                        .Cells(row, col).Value = FeedZn_BioAvail
                        row += 1
                        .Cells(row, col).Value = FeedCu_BioAvail
                        row += 1
                        .Cells(row, col).Value = FeedMn_BioAvail
                        row += 1
                        .Cells(row, col).Value = FeedSe_BioAvail
                        row += 1
                        .Cells(row, col).Value = FeedCo_BioAvail
                        row += 1
                        .Cells(row, col).Value = FeedI_BioAvail
                        row += 1
                        .Cells(row, col).Value = FeedVitA_BioAvail
                        row += 1
                        .Cells(row, col).Value = FeedVitD_BioAvail
                        row += 1
                        .Cells(row, col).Value = FeedVitE_BioAvail
                        row += 1
                    Else
                        .Cells(row, col).Value = FeedCa_BioAvail
                        row += 1
                        .Cells(row, col).Value = FeedP_BioAvail
                        row += 1
                        .Cells(row, col).Value = FeedMg_BioAvail
                        row += 1
                        .Cells(row, col).Value = FeedK_BioAvail
                        row += 1
                        .Cells(row, col).Value = FeedS_BioAvail
                        row += 1
                        .Cells(row, col).Value = FeedNa_BioAvail
                        row += 1
                        .Cells(row, col).Value = FeedCl_BioAvail
                        row += 1
                        .Cells(row, col).Value = FeedFe_BioAvail
                        row += 1
                        .Cells(row, col).Value = FeedZn_BioAvail
                        row += 1
                        .Cells(row, col).Value = FeedCu_BioAvail
                        row += 1
                        .Cells(row, col).Value = FeedMn_BioAvail
                        row += 1
                        .Cells(row, col).Value = FeedSe_BioAvail
                        row += 1
                        .Cells(row, col).Value = FeedCo_BioAvail
                        row += 1
                        .Cells(row, col).Value = FeedI_BioAvail
                        row += 1
                        .Cells(row, col).Value = FeedVitA_BioAvail
                        row += 1
                        .Cells(row, col).Value = FeedVitD_BioAvail
                        row += 1
                        .Cells(row, col).Value = FeedVitE_BioAvail
                        row += 1
                    End If
                    If Not IsComposite Then
                        .Cells(row, col).Value = FeedCHO_A1_ID
                        row += 1
                        .Cells(row, col).Value = FeedCHO_A2_ID
                        row += 1
                        .Cells(row, col).Value = FeedCHO_A3_ID
                        row += 1
                        .Cells(row, col).Value = FeedCHO_A4_ID
                        row += 1
                        .Cells(row, col).Value = FeedCHO_B1_ID
                        row += 1
                        .Cells(row, col).Value = FeedCHO_B2_ID
                        row += 1
                        .Cells(row, col).Value = FeedCHO_B3_ID
                        row += 1
                        .Cells(row, col).Value = FeedCHO_C_ID
                        row += 1
                        .Cells(row, col).Value = FeedProt_A_ID
                        row += 1
                        .Cells(row, col).Value = FeedProt_B1_ID
                        row += 1
                        .Cells(row, col).Value = FeedProt_B2_ID
                        row += 1
                        .Cells(row, col).Value = FeedProt_B3_ID
                        row += 1
                        .Cells(row, col).Value = FeedProt_C_ID
                        row += 1
                        .Cells(row, col).Value = FeedFat_ID
                        row += 1
                        .Cells(row, col).Value = FeedC12_0_ID
                        row += 1
                        .Cells(row, col).Value = FeedC14_0_ID
                        row += 1
                        .Cells(row, col).Value = FeedC16_0_ID
                        row += 1
                        .Cells(row, col).Value = FeedC16_1_ID
                        row += 1
                        .Cells(row, col).Value = FeedC18_0_ID
                        row += 1
                        .Cells(row, col).Value = FeedC18_1_Trans_ID
                        row += 1
                        .Cells(row, col).Value = FeedC18_1_Cis_ID
                        row += 1
                        .Cells(row, col).Value = FeedC18_2_ID
                        row += 1
                        .Cells(row, col).Value = FeedC18_3_ID
                        row += 1
                        .Cells(row, col).Value = FeedOtherLipid_ID
                        row += 1
                    Else
                        .Cells(row, col).Value = FeedCHO_A1_ID
                        row += 1
                        .Cells(row, col).Value = FeedCHO_A2_ID
                        row += 1
                        .Cells(row, col).Value = FeedCHO_A3_ID
                        row += 1
                        .Cells(row, col).Value = FeedCHO_A4_ID
                        row += 1
                        .Cells(row, col).Value = FeedCHO_B1_ID
                        row += 1
                        .Cells(row, col).Value = FeedCHO_B2_ID
                        row += 1
                        .Cells(row, col).Value = FeedCHO_B3_ID
                        row += 1
                        .Cells(row, col).Value = FeedCHO_C_ID
                        row += 1
                        .Cells(row, col).Value = FeedProt_A_ID
                        row += 1
                        .Cells(row, col).Value = FeedProt_B1_ID
                        row += 1
                        .Cells(row, col).Value = FeedProt_B2_ID
                        row += 1
                        .Cells(row, col).Value = FeedProt_B3_ID
                        row += 1
                        .Cells(row, col).Value = FeedProt_C_ID
                        row += 1
                        .Cells(row, col).Value = FeedFat_ID
                        row += 1
                        .Cells(row, col).Value = FeedC12_0_ID
                        row += 1
                        .Cells(row, col).Value = FeedC14_0_ID
                        row += 1
                        .Cells(row, col).Value = FeedC16_0_ID
                        row += 1
                        .Cells(row, col).Value = FeedC16_1_ID
                        row += 1
                        .Cells(row, col).Value = FeedC18_0_ID
                        row += 1
                        .Cells(row, col).Value = FeedC18_1_Trans_ID
                        row += 1
                        .Cells(row, col).Value = FeedC18_1_Cis_ID
                        row += 1
                        .Cells(row, col).Value = FeedC18_2_ID
                        row += 1
                        .Cells(row, col).Value = FeedC18_3_ID
                        row += 1
                        .Cells(row, col).Value = FeedOtherLipid_ID
                        row += 1
                    End If
                    ' The last two rows; both locked paths show "PROTECTED" here.
                    If Not IsComposite Then
                        .Cells(row, col).Value = FeedLipolysisRate
                        row += 1
                        .Cells(row, col).Value = FeedAdjFactor
                        row += 1
                    Else
                        .Cells(row, col).Value = FeedLipolysisRate
                        row += 1
                        .Cells(row, col).Value = FeedAdjFactor
                        row += 1
                    End If
                End If
                ' The width is set from GetPreferredWidth only after all rows are filled, so the
                ' widest entry, such as a long name or "PROTECTED", decides it.
                .Columns(col).Width = .Columns(col).GetPreferredWidth
                .Columns(col).HorizontalAlignment = CellHorizontalAlignment.Center
                ' Protected gathers the three reasons a column is read-only. The ownership check
                ' can set it either way; the composite and lock checks after it only ever set it
                ' to True.
                Dim [Protected] As Boolean = False
                ' Ownership: a feed whose Source differs from the current user ID is locked.
                ' Example: Source "lab" with UserID "farm1" locks the column, while matching text
                ' leaves it unlocked unless a later check locks it.
                If FeedSource <> CNCPS_Main.Settings.UserID Then
                    .Columns(col).Locked = True
                    [Protected] = True
                Else
                    .Columns(col).Locked = False
                    [Protected] = False
                End If
                ' Composites always lock the column, whoever owns them.
                If IsComposite Then
                    .Columns(col).Locked = True
                    [Protected] = True
                End If
                ' Locked feeds lock the column too. A column is therefore left unlocked only for
                ' an unlocked single feed whose source matches the user ID.
                If FeedLocked Then
                    .Columns(col).Locked = True
                    [Protected] = True
                End If
                ' On every path, the price cell on row 3 has its lock cleared after the
                ' column-wide flags are set.
                .Cells(FeedRow, col).Locked = False
                ' Colour marks constituents: dark blue when none of the three checks locked the
                ' column, dark red when one did. Non-constituent columns are always black.
                If ConstituentFeed Then
                    If Not [Protected] Then
                        .Columns(col).ForeColor = Color.DarkBlue
                    Else
                        .Columns(col).ForeColor = Color.DarkRed
                        .Columns(col).Locked = True
                    End If
                Else
                    .Columns(col).ForeColor = Color.Black
                End If
            End With
            ' Called once this column's values, locks and colours are all in place.
            SetUpFeedsMenus()
        End Sub

End Class
