Partial Public Class clsOptimizer

#Region "Define Base Feeds"
    ''' <summary>
    ''' Defines all base feeds at Dry rumen Undegradable Protein level 0
    ''' </summary>
    ''' <remarks></remarks>
    Sub DefineBaseFeeds()
        ' Builds nineteen fixed feed profiles and stores them in the class's feed fields.
        ' DefineBaseFeeds takes no input and returns nothing. It first creates one new clsFeed per
        ' field, then fills each object's properties in its own With block, so any member that
        ' reads those fields must run after this call. Each call builds fresh objects and points
        ' the fields at them, which resets every profile. Code that kept a reference to an older
        ' object still sees the old values.
        AlfSil = New CNCPS_Class_Library.clsFeed("AlfSil20Cp40Ndf17LNdf(BASE)")
        CornSil = New CNCPS_Class_Library.clsFeed("CrnSilPr40Dm41NdfMed(BASE)")
        ' The string given to each constructor is a long label ending in (BASE). Whatever the
        ' constructor does with it, every block below sets .Name to a short form, so the label and
        ' Name can be edited independently.
        CornGrn = New CNCPS_Class_Library.clsFeed("CornGrainGrndFine(BASE)")
        SoyML = New CNCPS_Class_Library.clsFeed("SoybeanML47.5Solv(BASE)")
        CaCO3 = New CNCPS_Class_Library.clsFeed("CalciumCarbonate(BASE)")
        CaPhosDi = New CNCPS_Class_Library.clsFeed("CalciumPhosDi(BASE)")
        CornGrnFlkd = New CNCPS_Class_Library.clsFeed("CornGrnFlkd24lb(BASE)")
        CotSdWhlwLint = New CNCPS_Class_Library.clsFeed("CottonseedWhlwLint(BASE)")
        FatYlwGrs = New CNCPS_Class_Library.clsFeed("FatYellowGrease(BASE)")
        GrassHay = New CNCPS_Class_Library.clsFeed("GrssHy10Cp67Ndf8Lndf(BASE)")
        Megalac = New CNCPS_Class_Library.clsFeed("Megalac(BASE)")
        KCl = New CNCPS_Class_Library.clsFeed("PotassiumChlrdWhite(BASE)")
        SaltTMin = New CNCPS_Class_Library.clsFeed("SaltTMin(BASE)")
        SoyWhlRst = New CNCPS_Class_Library.clsFeed("SoybeanWhlRst(BASE)")
        SoyPass = New CNCPS_Class_Library.clsFeed("SoyPass(BASE)")
        ' Urea is created here with the other feeds. Its block further down is the one profile
        ' whose CP is well above 100.
        Urea = New CNCPS_Class_Library.clsFeed("Urea281CP(BASE)")
        Salt = New CNCPS_Class_Library.clsFeed("Salt(BASE)")
        SoyPLUS = New CNCPS_Class_Library.clsFeed("SoyPLUS (BASE)")
        FatVegBlnd = New CNCPS_Class_Library.clsFeed("FatAnimalVegBlnd (BASE)")

        ' Every With block depends on its object having been created in the lines above. If a New
        ' line were dropped or moved below its block, the block would run against Nothing and fail
        ' at runtime with a NullReferenceException.
        With AlfSil
            ' Every feed in this method shares the same Source string. SourceID runs in step with
            ' the block order, from OPT00001 here to OPT00019 for the last feed, so a new feed
            ' added at the end would take the next free number.
            .Source = "Elrelor"
            .SourceID = "OPT00001"
            .Name = "AlfSil"
            .FeedType = "Legume Forage"
            ' BasePrice is 0 for every feed in this method, so these definitions carry no cost of
            ' their own.
            .BasePrice = 0
            ' DM differs widely between feeds. It is 35 for this silage, 89 for the hay, and 99 or
            ' above for the pure minerals and fats.
            .DM = 35
            ' Conc and Forage split each feed between concentrate and forage, and they add to 100
            ' wherever either is set. Here it is 0 and 100. The grains and proteins use 100 and 0.
            ' Most mineral blocks set both to 0, but Salt sets Conc to 100.
            .Conc = 0
            .Forage = 100
            ' In every feed with protein, NDIP is at least ADIP. Here the values are 18 and 12.
            ' Keeping that order is worth checking when editing protein values.
            .CP = 20
            .SP = 60
            .NPN = 95
            .ADIP = 12
            .NDIP = 18
            ' The organic-acid fields stay 0 for this silage. Only the corn silage block below
            ' sets Acetic and Lactic above 0.
            .Acetic = 0
            .Propionic = 0
            .Butyric = 0
            .Lactic = 0
            .OtherOas = 0
            ' Sugar and Starch here are fractional (6.12 and 24.48), unlike the rounded fibre
            ' values that follow.
            .Sugar = 6.12
            .Starch = 24.48
            ' The fibre values in every feed keep the order Lignin ≤ ADF ≤ NDF. Here that is 17 ≤
            ' 36 ≤ 40, and the same ordering holds in each block below.
            .ADF = 36
            .NDF = 40
            .peNDF = 80 ' Formula is NDF * 2
            .Lignin = 17
            .Ash = 10
            ' L1_RUP_1X is 18.2 for this feed. The other values in the method range from 0 for
            ' minerals, fats and urea up to 60 for the flaked corn, cottonseed, roasted soy and
            ' SoyPass.
            .L1_RUP_1X = 18.2
            ' EE is the fat content. TFA_EE and Glycerol describe that fat, and the chain fields
            ' C12_0 to OtherLipid give its fatty-acid breakdown. Feeds with EE of 0 leave all of
            ' these at 0, except Megalac and the yellow-grease and blend fats, which are mostly
            ' fat.
            .EE = 3
            .TFA_EE = 51.30701
            .Glycerol = 0.2483259
            ' The nine named chains here add to about 93.37 (11.98 + 0.66 + 18.81 + 1.91 + 3.35 +
            ' 0 + 2.05 + 15.91 + 38.71), not 100. Totals across the feeds range from that up to
            ' near 100, so none of them is normalised.
            .C12_0 = 11.9793
            .C14_0 = 0.6572593
            .C16_0 = 18.81327
            .C16_1 = 1.907468
            .C18_0 = 3.353182
            .C18_1_Trans = 0
            .C18_1_Cis = 2.047936
            .C18_2 = 15.90595
            .C18_3 = 38.70804
            .OtherLipid = 0
            ' CHO_A1_kd is 0 in every feed in this method. The carbohydrate rates that carry
            ' values here are A4 (10), B1 (25) and B3 (4). A2, A3 and B2 stay 0, while most feeds
            ' below set them to 7, 5 and 15.6.
            .CHO_A1_kd = 0
            .CHO_A2_kd = 0
            .CHO_A3_kd = 0
            .CHO_A4_kd = 10
            .CHO_B1_kd = 25
            .CHO_B2_kd = 0
            .CHO_B3_kd = 4
            .CHO_C_kd = 0
            ' Prot_A_kd is 10000 in every non-mineral feed, including urea and the fats, and 0 in
            ' every mineral. It is by far the largest rate in any feed. The B rates fall from 150
            ' to 11 to 1.75 here.
            .Prot_A_kd = 10000
            .Prot_B1_kd = 150
            .Prot_B2_kd = 11
            .Prot_B3_kd = 1.75
            .Prot_C_kd = 0
            ' LipolysisRate varies widely by feed. It is 490 here, 500 for several feeds, 300 for
            ' both corn grains, and down to 6 for Megalac.
            .LipolysisRate = 490
            ' AdjFactor is 0 in every feed except the yellow grease block, which sets 0.37.
            .AdjFactor = 0
            ' The _ID fields run on a 0–100 scale. The _BioAvail fields further down run on a 0–1
            ' scale. A value copied between the two families must be rescaled by 100.
            .CHO_A1_ID = 100
            .CHO_A2_ID = 100
            .CHO_A3_ID = 100
            .CHO_A4_ID = 100
            .CHO_B1_ID = 75
            .CHO_B2_ID = 75
            .CHO_B3_ID = 20
            .CHO_C_ID = 0
            .Prot_A_ID = 100
            .Prot_B1_ID = 100
            .Prot_B2_ID = 100
            .Prot_B3_ID = 80
            .Prot_C_ID = 0
            ' Fat_ID is 95 for each feed with fat, except SoyPLUS, which sets it to 0. Ash_ID is 0
            ' wherever it is assigned.
            .Fat_ID = 95
            .Ash_ID = 0
            ' This set of per-chain _ID values (95.39, 48.58, 72.48, 64, 72.8, 0, 66.93, 77.62,
            ' 77.55, 58.71) repeats unchanged across the forages, grains, plant proteins and urea.
            ' The fats and SoyPLUS use their own sets. A change meant for all of them has to be
            ' made in every block.
            .C12_0_ID = 95.39
            .C14_0_ID = 48.58
            .C16_0_ID = 72.48
            .C16_1_ID = 64
            .C18_0_ID = 72.8
            .C18_1_Trans_ID = 0
            .C18_1_Cis_ID = 66.93
            .C18_2_ID = 77.62
            .C18_3_ID = 77.55
            .OtherLipid_ID = 58.71
            ' The macro minerals Ca to Cl sit on a small scale; here the largest is K at 2.35. The
            ' pure mineral feeds push single entries much higher, such as Ca 38 in calcium
            ' carbonate and K 51.5 in potassium chloride.
            .Ca = 1.74
            .P = 0.27
            .Mg = 0.33
            .K = 2.35
            .S = 0.31
            .Na = 0.16
            .Cl = 0.41
            .Fe = 280
            .Zn = 41
            .Cu = 11
            .Mn = 50
            .Se = 0.2
            .Co = 0.65
            .I = 0.16
            ' VitA, VitD and VitE are 0 in every feed here, even though their _BioAvail factors
            ' are all set to 1.
            .VitA = 0
            .VitD = 0
            .VitE = 0
            ' The amino acid values Met to Trp are specific to each feed. Both corn grains share
            ' one identical set, and the soybean meal and SoyPass share another.
            .Met = 0.73
            .Lys = 6.02
            .Arg = 6.39
            .Thr = 5
            .Leu = 9.26
            .Ile = 6.01
            .Val = 7.14
            .His = 2.62
            .Phe = 6.32
            .Trp = 1.84
            ' Leucine, Isoleucine and Valine are 0 in every feed in this method. The values for
            ' these amino acids are held in Leu, Ile and Val above.
            .Leucine = 0
            .Isoleucine = 0
            .Valine = 0
            ' Most feeds use the default bioavailability set: Ca 0.6, P 0.7, Mg 0.16, K 0.9, S 1,
            ' Na 0.9, Cl 0.9, Fe 0.1, Zn 0.15, Cu 0.04, Mn 0.01, Se 1, Co 1, I 0.85, vitamins 1.
            ' This alfalfa and the grass hay lower Ca to 0.3 and P to 0.64.
            .Ca_BioAvail = 0.3
            .P_BioAvail = 0.64
            .Mg_BioAvail = 0.16
            .K_BioAvail = 0.9
            .S_BioAvail = 1
            .Na_BioAvail = 0.9
            .Cl_BioAvail = 0.9
            .Fe_BioAvail = 0.1
            .Zn_BioAvail = 0.15
            .Cu_BioAvail = 0.04
            .Mn_BioAvail = 0.01
            .Se_BioAvail = 1
            .Co_BioAvail = 1
            .I_BioAvail = 0.85
            .VitA_BioAvail = 1
            .VitD_BioAvail = 1
            .VitE_BioAvail = 1
            ' Every additive field from Monensin to Flavor is 0 in all nineteen feeds, so none of
            ' the base feeds supplies an additive.
            .Monensin = 0
            .Lasalocid = 0
            .Decoquinate = 0
            .Yeast = 0
            .Beta_Agonist = 0
            .Virginiamycin = 0
            .Aureomycin = 0
            .Chlortetracycline = 0
            .Oxytetracycline = 0
            .Salinomycin = 0
            .Zinc_Bacitracin = 0
            .Niacin = 0
            .Biotin = 0
            .Choline = 0
            .Chromium = 0
            .Org_Chromium = 0
            .Org_Zinc = 0
            .Org_Copper = 0
            .Org_Manganese = 0
            .Org_Selenium = 0
            .Org_Cobalt = 0
            .Enzymes = 0
            .Toxin_Binders = 0
            .Flavor = 0
        End With

        ' The corn silage profile keeps the forage split of 0 concentrate and 100 forage. It
        ' differs from the alfalfa mainly in lower protein (CP 8), more starch, and fermentation
        ' acids.
        With CornSil
            .Source = "Elrelor"
            .SourceID = "OPT00002"
            .Name = "CornSil"
            .FeedType = "Grain Type Forage"
            .BasePrice = 0
            ' DM of 40 and NDF of 41 match the figures in this feed's constructor label, while CP,
            ' ADIP and the rest carry their own values.
            .DM = 40
            .Conc = 0
            .Forage = 100
            .CP = 8
            .SP = 50
            .NPN = 100
            .ADIP = 4.85
            .NDIP = 16.4
            ' This is the only feed with fermentation acids set: Acetic is 2.99 and Lactic is 5.
            ' Every other feed leaves Acetic, Propionic, Butyric, Lactic and OtherOas at 0.
            .Acetic = 2.99
            .Propionic = 0
            .Butyric = 0
            .Lactic = 5
            .OtherOas = 0
            .Sugar = 1.35
            ' Starch at 35.49 is far higher than the alfalfa's 24.48. It is the largest non-fibre
            ' carbohydrate in this profile.
            .Starch = 35.49
            .ADF = 26
            .NDF = 41
            ' peNDF is 81 with NDF at 41.
            .peNDF = 81
            .Lignin = 7
            .Ash = 4.2
            ' L1_RUP_1X is 50 here, against 18.2 for the alfalfa and 32.6 for ground corn.
            .L1_RUP_1X = 50
            .EE = 3.1875
            .TFA_EE = 69.45924
            .Glycerol = 0.2435414
            .C12_0 = 0.3068695
            .C14_0 = 0.4636891
            .C16_0 = 17.82803
            .C16_1 = 0.3628837
            .C18_0 = 2.423689
            .C18_1_Trans = 0.004075075
            .C18_1_Cis = 19.23511
            .C18_2 = 47.73516
            .C18_3 = 8.245225
            .OtherLipid = 0
            .CHO_A1_kd = 0
            ' Unlike the alfalfa, this block sets rates for the A2 (7), A3 (5) and B2 (15.6)
            ' carbohydrate pools. That pattern repeats in most feeds below. A4 is 40 here, against
            ' 10 for alfalfa.
            .CHO_A2_kd = 7
            .CHO_A3_kd = 5
            .CHO_A4_kd = 40
            .CHO_B1_kd = 27
            .CHO_B2_kd = 15.6
            .CHO_B3_kd = 4.25
            .CHO_C_kd = 0
            .Prot_A_kd = 10000
            ' Prot_B1_kd is 300, double the 150 used by the alfalfa. The B2 rate is 15 and the B3
            ' rate is 0.25.
            .Prot_B1_kd = 300
            .Prot_B2_kd = 15
            .Prot_B3_kd = 0.25
            .Prot_C_kd = 0
            .LipolysisRate = 500
            .AdjFactor = 0
            .CHO_A1_ID = 100
            .CHO_A2_ID = 100
            .CHO_A3_ID = 100
            .CHO_A4_ID = 100
            ' CHO_B1_ID and CHO_B2_ID are 78 here, against 75 for alfalfa and most feeds, 85 for
            ' ground corn and 95 for flaked corn.
            .CHO_B1_ID = 78
            .CHO_B2_ID = 78
            .CHO_B3_ID = 20
            .CHO_C_ID = 0
            .Prot_A_ID = 100
            .Prot_B1_ID = 100
            .Prot_B2_ID = 100
            .Prot_B3_ID = 80
            .Prot_C_ID = 0
            .Fat_ID = 95
            .Ash_ID = 0
            .C12_0_ID = 95.39
            .C14_0_ID = 48.58
            .C16_0_ID = 72.48
            .C16_1_ID = 64
            .C18_0_ID = 72.8
            .C18_1_Trans_ID = 0
            .C18_1_Cis_ID = 66.93
            .C18_2_ID = 77.62
            .C18_3_ID = 77.55
            .OtherLipid_ID = 58.71
            .Ca = 0.31
            .P = 0.27
            .Mg = 0.22
            .K = 1.22
            .S = 0.12
            .Na = 0.01
            .Cl = 0.32
            .Fe = 184
            .Zn = 25
            .Cu = 7
            .Mn = 31
            .Se = 0.03
            .Co = 0.06
            .I = 0
            .VitA = 0
            .VitD = 0
            .VitE = 0
            .Met = 0.8
            .Lys = 2.13
            .Arg = 1.87
            .Thr = 2.13
            .Leu = 6.4
            .Ile = 2.4
            .Val = 3.2
            .His = 1.07
            .Phe = 2.94
            .Trp = 0.11
            .Leucine = 0
            .Isoleucine = 0
            .Valine = 0
            ' From here on, most feeds use the default bioavailability set unchanged. The
            ' exceptions are the grass hay, the two calcium minerals and SoyPLUS, which override
            ' one or two entries.
            .Ca_BioAvail = 0.6
            .P_BioAvail = 0.7
            .Mg_BioAvail = 0.16
            .K_BioAvail = 0.9
            .S_BioAvail = 1
            .Na_BioAvail = 0.9
            .Cl_BioAvail = 0.9
            .Fe_BioAvail = 0.1
            .Zn_BioAvail = 0.15
            .Cu_BioAvail = 0.04
            .Mn_BioAvail = 0.01
            .Se_BioAvail = 1
            .Co_BioAvail = 1
            .I_BioAvail = 0.85
            .VitA_BioAvail = 1
            .VitD_BioAvail = 1
            .VitE_BioAvail = 1
            .Monensin = 0
            .Lasalocid = 0
            .Decoquinate = 0
            .Yeast = 0
            .Beta_Agonist = 0
            .Virginiamycin = 0
            .Aureomycin = 0
            .Chlortetracycline = 0
            .Oxytetracycline = 0
            .Salinomycin = 0
            .Zinc_Bacitracin = 0
            .Niacin = 0
            .Biotin = 0
            .Choline = 0
            .Chromium = 0
            .Org_Chromium = 0
            .Org_Zinc = 0
            .Org_Copper = 0
            .Org_Manganese = 0
            .Org_Selenium = 0
            .Org_Cobalt = 0
            .Enzymes = 0
            .Toxin_Binders = 0
            .Flavor = 0
        End With

        ' The ground corn profile is a pure concentrate: Conc is 100 and Forage is 0. Starch
        ' dominates its composition.
        With CornGrn
            .Source = "Elrelor"
            .SourceID = "OPT00003"
            .Name = "CornGrn"
            .FeedType = "Energy"
            .BasePrice = 0
            .DM = 88
            ' Conc is 100 and Forage is 0 here, the reverse of the forage blocks above.
            .Conc = 100
            .Forage = 0
            .CP = 9.8
            .SP = 11
            .NPN = 70
            .ADIP = 5
            .NDIP = 15
            .Acetic = 0
            .Propionic = 0
            .Butyric = 0
            .Lactic = 0
            .OtherOas = 0
            .Sugar = 1.5294
            ' Starch of 74.9406 and Sugar of 1.5294 are the largest starch entries apart from
            ' flaked corn at 75.56.
            .Starch = 74.9406
            .ADF = 4
            .NDF = 9
            ' peNDF is 25 for ground corn. The flaked corn block sets 65, even though both have
            ' NDF of 9.
            .peNDF = 25
            .Lignin = 2.22
            .Ash = 1.6
            ' L1_RUP_1X is 32.6 here, against 60 for the flaked corn, so the two corn feeds differ
            ' sharply in this field.
            .L1_RUP_1X = 32.6
            .EE = 4.3
            .TFA_EE = 95.24
            .Glycerol = 0.2013478
            .C12_0 = 0
            .C14_0 = 2.329224
            .C16_0 = 13.2085
            .C16_1 = 0.1227923
            .C18_0 = 1.98568
            .C18_1_Trans = 0
            .C18_1_Cis = 24.09155
            .C18_2 = 55.70355
            .C18_3 = 1.623492
            .OtherLipid = 0
            .CHO_A1_kd = 0
            .CHO_A2_kd = 0
            .CHO_A3_kd = 0
            ' CHO_A4_kd is 200, much higher than the 40 most feeds use. A2, A3 and B2 are left at
            ' 0 here, like in the alfalfa.
            .CHO_A4_kd = 200
            .CHO_B1_kd = 30
            .CHO_B2_kd = 0
            .CHO_B3_kd = 6
            .CHO_C_kd = 0
            .Prot_A_kd = 10000
            .Prot_B1_kd = 150
            .Prot_B2_kd = 8
            ' Prot_B3_kd is 0.1 here, against 0.08 for flaked corn. Prot_B2_kd is 8 here and 5 in
            ' the flaked block.
            .Prot_B3_kd = 0.1
            .Prot_C_kd = 0
            .LipolysisRate = 300
            .AdjFactor = 0
            .CHO_A1_ID = 100
            .CHO_A2_ID = 100
            .CHO_A3_ID = 100
            .CHO_A4_ID = 100
            ' CHO_B1_ID and CHO_B2_ID are 85 for ground corn. Flaked corn uses 95, which is the
            ' largest value for these fields in the method.
            .CHO_B1_ID = 85
            .CHO_B2_ID = 85
            .CHO_B3_ID = 25
            .CHO_C_ID = 0
            .Prot_A_ID = 100
            .Prot_B1_ID = 100
            .Prot_B2_ID = 100
            .Prot_B3_ID = 80
            .Prot_C_ID = 0
            .Fat_ID = 95
            .Ash_ID = 0
            .C12_0_ID = 95.39
            .C14_0_ID = 48.58
            .C16_0_ID = 72.48
            .C16_1_ID = 64
            .C18_0_ID = 72.8
            .C18_1_Trans_ID = 0
            .C18_1_Cis_ID = 66.93
            .C18_2_ID = 77.62
            .C18_3_ID = 77.55
            .OtherLipid_ID = 58.71
            .Ca = 0.04
            .P = 0.3
            .Mg = 0.15
            .K = 0.42
            .S = 0.14
            .Na = 0.01
            .Cl = 0.06
            .Fe = 54
            .Zn = 27
            .Cu = 5
            .Mn = 6
            .Se = 0.11
            .Co = 0.06
            .I = 0.07
            .VitA = 0
            .VitD = 0
            .VitE = 0
            ' The amino acid values Met to Trp, along with Se, Co and I, are identical to the
            ' flaked corn block. They are separate literal assignments, so editing one block does
            ' not change the other.
            .Met = 1.12
            .Lys = 1.65
            .Arg = 1.82
            .Thr = 2.8
            .Leu = 10.73
            .Ile = 2.69
            .Val = 3.75
            .His = 2.06
            .Phe = 3.65
            .Trp = 0.37
            .Leucine = 0
            .Isoleucine = 0
            .Valine = 0
            .Ca_BioAvail = 0.6
            .P_BioAvail = 0.7
            .Mg_BioAvail = 0.16
            .K_BioAvail = 0.9
            .S_BioAvail = 1
            .Na_BioAvail = 0.9
            .Cl_BioAvail = 0.9
            .Fe_BioAvail = 0.1
            .Zn_BioAvail = 0.15
            .Cu_BioAvail = 0.04
            .Mn_BioAvail = 0.01
            .Se_BioAvail = 1
            .Co_BioAvail = 1
            .I_BioAvail = 0.85
            .VitA_BioAvail = 1
            .VitD_BioAvail = 1
            .VitE_BioAvail = 1
            .Monensin = 0
            .Lasalocid = 0
            .Decoquinate = 0
            .Yeast = 0
            .Beta_Agonist = 0
            .Virginiamycin = 0
            .Aureomycin = 0
            .Chlortetracycline = 0
            .Oxytetracycline = 0
            .Salinomycin = 0
            .Zinc_Bacitracin = 0
            .Niacin = 0
            .Biotin = 0
            .Choline = 0
            .Chromium = 0
            .Org_Chromium = 0
            .Org_Zinc = 0
            .Org_Copper = 0
            .Org_Manganese = 0
            .Org_Selenium = 0
            .Org_Cobalt = 0
            .Enzymes = 0
            .Toxin_Binders = 0
            .Flavor = 0
        End With

        ' The soybean meal profile is a high-protein concentrate with little fat (EE 1). Its amino
        ' acid set is shared with SoyPass.
        With SoyML
            .Source = "Elrelor"
            .SourceID = "OPT00004"
            .Name = "SoyML"
            .FeedType = "Plant Protein"
            .BasePrice = 0
            .DM = 90
            .Conc = 100
            .Forage = 0
            ' CP is 55 here, even though the constructor label names 47.5. Only the value assigned
            ' here is stored in CP.
            .CP = 55
            .SP = 20
            ' NPN is the non-round 53.81. The protein fractions ADIP (2) and NDIP (3.1) are low
            ' compared with the forages.
            .NPN = 53.81
            .ADIP = 2
            .NDIP = 3.1
            .Acetic = 0
            .Propionic = 0
            .Butyric = 0
            .Lactic = 0
            .OtherOas = 0
            .Sugar = 1.30221
            .Starch = 29.70279
            .ADF = 6
            .NDF = 8
            .peNDF = 23
            .Lignin = 2.5
            .Ash = 6.7
            .L1_RUP_1X = 18.2
            .EE = 1
            .TFA_EE = 98
            .Glycerol = 0.05599999
            .C12_0 = 0
            .C14_0 = 0.8338305
            .C16_0 = 17.2782
            .C16_1 = 0
            .C18_0 = 4.445918
            .C18_1_Trans = 0.4296935
            .C18_1_Cis = 13.2232
            .C18_2 = 54.16295
            .C18_3 = 8.429167
            .OtherLipid = 0
            .CHO_A1_kd = 0
            .CHO_A2_kd = 0
            .CHO_A3_kd = 0
            ' CHO_A4_kd is 300, the highest A4 rate in the method. The A2, A3 and B2 rates are 0
            ' here.
            .CHO_A4_kd = 300
            .CHO_B1_kd = 25
            .CHO_B2_kd = 0
            .CHO_B3_kd = 6
            .CHO_C_kd = 0
            .Prot_A_kd = 10000
            .Prot_B1_kd = 230
            .Prot_B2_kd = 11
            .Prot_B3_kd = 0.2
            .Prot_C_kd = 0
            .LipolysisRate = 500
            .AdjFactor = 0
            ' CHO_A1_ID is 0 here, while CHO_A2 to A4 are 100. The forages and corn grains set A1
            ' to 100.
            .CHO_A1_ID = 0
            .CHO_A2_ID = 100
            .CHO_A3_ID = 100
            .CHO_A4_ID = 100
            .CHO_B1_ID = 75
            .CHO_B2_ID = 75
            .CHO_B3_ID = 20
            .CHO_C_ID = 0
            .Prot_A_ID = 100
            .Prot_B1_ID = 100
            .Prot_B2_ID = 100
            .Prot_B3_ID = 80
            .Prot_C_ID = 0
            .Fat_ID = 95
            .Ash_ID = 0
            .C12_0_ID = 95.39
            .C14_0_ID = 48.58
            .C16_0_ID = 72.48
            .C16_1_ID = 64
            .C18_0_ID = 72.8
            .C18_1_Trans_ID = 0
            .C18_1_Cis_ID = 66.93
            .C18_2_ID = 77.62
            .C18_3_ID = 77.55
            .OtherLipid_ID = 58.71
            .Ca = 0.29
            .P = 0.71
            .Mg = 0.33
            .K = 2.36
            .S = 0.48
            .Na = 0.03
            .Cl = 0.05
            .Fe = 148
            .Zn = 61
            .Cu = 22
            .Mn = 41
            .Se = 0.11
            .Co = 0.07
            .I = 0
            .VitA = 0
            .VitD = 0
            .VitE = 0
            ' These amino acid values, from Met 0.83 to Trp 1.64, are repeated exactly in the
            ' SoyPass block.
            .Met = 0.83
            .Lys = 6.08
            .Arg = 7.69
            .Thr = 3.03
            .Leu = 6.13
            .Ile = 4.25
            .Val = 3.79
            .His = 2.27
            .Phe = 3.88
            .Trp = 1.64
            .Leucine = 0
            .Isoleucine = 0
            .Valine = 0
            .Ca_BioAvail = 0.6
            .P_BioAvail = 0.7
            .Mg_BioAvail = 0.16
            .K_BioAvail = 0.9
            .S_BioAvail = 1
            .Na_BioAvail = 0.9
            .Cl_BioAvail = 0.9
            .Fe_BioAvail = 0.1
            .Zn_BioAvail = 0.15
            .Cu_BioAvail = 0.04
            .Mn_BioAvail = 0.01
            .Se_BioAvail = 1
            .Co_BioAvail = 1
            .I_BioAvail = 0.85
            .VitA_BioAvail = 1
            .VitD_BioAvail = 1
            .VitE_BioAvail = 1
            .Monensin = 0
            .Lasalocid = 0
            .Decoquinate = 0
            .Yeast = 0
            .Beta_Agonist = 0
            .Virginiamycin = 0
            .Aureomycin = 0
            .Chlortetracycline = 0
            .Oxytetracycline = 0
            .Salinomycin = 0
            .Zinc_Bacitracin = 0
            .Niacin = 0
            .Biotin = 0
            .Choline = 0
            .Chromium = 0
            .Org_Chromium = 0
            .Org_Zinc = 0
            .Org_Copper = 0
            .Org_Manganese = 0
            .Org_Selenium = 0
            .Org_Cobalt = 0
            .Enzymes = 0
            .Toxin_Binders = 0
            .Flavor = 0
        End With

        ' The calcium carbonate profile is a pure mineral. Every energy, protein, fat, rate and
        ' _ID field is 0, and only the minerals and bioavailabilities carry values.
        With CaCO3
            .Source = "Elrelor"
            .SourceID = "OPT00005"
            .Name = "CaCO3"
            .FeedType = "MinVit"
            .BasePrice = 0
            .DM = 99.9
            ' Conc and Forage are both 0 here, as in the other mineral blocks except Salt, so this
            ' feed counts toward neither side of the split.
            .Conc = 0
            .Forage = 0
            .CP = 0
            .SP = 0
            .NPN = 0
            .ADIP = 0
            .NDIP = 0
            .Acetic = 0
            .Propionic = 0
            .Butyric = 0
            .Lactic = 0
            .OtherOas = 0
            .Sugar = 0
            .Starch = 0
            .ADF = 0
            .NDF = 0
            .peNDF = 0 ' Formula is NDF * 2
            .Lignin = 0
            ' Ash is 100, consistent with the zero organic fractions: CP, EE, NDF, Sugar and
            ' Starch are all 0.
            .Ash = 100
            .L1_RUP_1X = 0
            .EE = 0
            .TFA_EE = 0
            .Glycerol = 0
            .C12_0 = 0
            .C14_0 = 0
            .C16_0 = 0
            .C16_1 = 0
            .C18_0 = 0
            .C18_1_Trans = 0
            .C18_1_Cis = 0
            .C18_2 = 0
            .C18_3 = 0
            .OtherLipid = 0
            ' With every CHO and Prot rate and every _ID set to 0, this feed contributes no
            ' degradable or digestible organic pool.
            .CHO_A1_kd = 0
            .CHO_A2_kd = 0
            .CHO_A3_kd = 0
            .CHO_A4_kd = 0
            .CHO_B1_kd = 0
            .CHO_B2_kd = 0
            .CHO_B3_kd = 0
            .CHO_C_kd = 0
            .Prot_A_kd = 0
            .Prot_B1_kd = 0
            .Prot_B2_kd = 0
            .Prot_B3_kd = 0
            .Prot_C_kd = 0
            .LipolysisRate = 0
            .AdjFactor = 0
            .CHO_A1_ID = 0
            .CHO_A2_ID = 0
            .CHO_A3_ID = 0
            .CHO_A4_ID = 0
            .CHO_B1_ID = 0
            .CHO_B2_ID = 0
            .CHO_B3_ID = 0
            .CHO_C_ID = 0
            .Prot_A_ID = 0
            .Prot_B1_ID = 0
            .Prot_B2_ID = 0
            .Prot_B3_ID = 0
            .Prot_C_ID = 0
            .Fat_ID = 0
            .Ash_ID = 0
            .C12_0_ID = 0
            .C14_0_ID = 0
            .C16_0_ID = 0
            .C16_1_ID = 0
            .C18_0_ID = 0
            .C18_1_Trans_ID = 0
            .C18_1_Cis_ID = 0
            .C18_2_ID = 0
            .C18_3_ID = 0
            .OtherLipid_ID = 0
            ' Ca is 38, the highest Ca in the method. P, Mg, K and Na are kept at trace levels of
            ' 0.04 to 0.06.
            .Ca = 38
            .P = 0.04
            .Mg = 0.05
            .K = 0.06
            .S = 0
            .Na = 0.06
            .Cl = 0
            ' Fe and Mn are both 300 on the trace-element scale, even in this calcium source.
            .Fe = 300
            .Zn = 0
            .Cu = 0
            .Mn = 300
            .Se = 0
            .Co = 0
            .I = 0
            .VitA = 0
            .VitD = 0
            .VitE = 0
            .Met = 0
            .Lys = 0
            .Arg = 0
            .Thr = 0
            .Leu = 0
            .Ile = 0
            .Val = 0
            .His = 0
            .Phe = 0
            .Trp = 0
            .Leucine = 0
            .Isoleucine = 0
            .Valine = 0
            ' Ca_BioAvail is 0.75, higher than the default 0.6. It is one of only two feeds that
            ' raise it; dicalcium phosphate uses 0.83.
            .Ca_BioAvail = 0.75
            .P_BioAvail = 0.7
            .Mg_BioAvail = 0.16
            .K_BioAvail = 0.9
            .S_BioAvail = 1
            .Na_BioAvail = 0.9
            .Cl_BioAvail = 0.9
            .Fe_BioAvail = 0.1
            .Zn_BioAvail = 0.15
            .Cu_BioAvail = 0.04
            .Mn_BioAvail = 0.01
            .Se_BioAvail = 1
            .Co_BioAvail = 1
            .I_BioAvail = 0.85
            .VitA_BioAvail = 1
            .VitD_BioAvail = 1
            .VitE_BioAvail = 1
            .Monensin = 0
            .Lasalocid = 0
            .Decoquinate = 0
            .Yeast = 0
            .Beta_Agonist = 0
            .Virginiamycin = 0
            .Aureomycin = 0
            .Chlortetracycline = 0
            .Oxytetracycline = 0
            .Salinomycin = 0
            .Zinc_Bacitracin = 0
            .Niacin = 0
            .Biotin = 0
            .Choline = 0
            .Chromium = 0
            .Org_Chromium = 0
            .Org_Zinc = 0
            .Org_Copper = 0
            .Org_Manganese = 0
            .Org_Selenium = 0
            .Org_Cobalt = 0
            .Enzymes = 0
            .Toxin_Binders = 0
            .Flavor = 0
        End With

        ' The dicalcium phosphate profile supplies both calcium and phosphorus. Like calcium
        ' carbonate, it has no protein, fat or fibre, and Ash is 100.
        With CaPhosDi
            .Source = "Elrelor"
            .SourceID = "OPT00006"
            .Name = "CaPhosDi"
            .FeedType = "MinVit"
            .BasePrice = 0
            .DM = 99.5
            .Conc = 0
            .Forage = 0
            .CP = 0
            .SP = 0
            .NPN = 0
            .ADIP = 0
            .NDIP = 0
            .Acetic = 0
            .Propionic = 0
            .Butyric = 0
            .Lactic = 0
            .OtherOas = 0
            .Sugar = 0
            .Starch = 0
            .ADF = 0
            .NDF = 0
            .peNDF = 0
            .Lignin = 0
            .Ash = 100
            .L1_RUP_1X = 0
            .EE = 0
            .TFA_EE = 0
            .Glycerol = 0
            .C12_0 = 0
            .C14_0 = 0
            .C16_0 = 0
            .C16_1 = 0
            .C18_0 = 0
            .C18_1_Trans = 0
            .C18_1_Cis = 0
            .C18_2 = 0
            .C18_3 = 0
            .OtherLipid = 0
            .CHO_A1_kd = 0
            ' A2 is 7, A3 is 5, A4 is 40 and B2 is 15.6 here. CP, Sugar, Starch and NDF are all 0.
            .CHO_A2_kd = 7
            .CHO_A3_kd = 5
            .CHO_A4_kd = 40
            .CHO_B1_kd = 0
            .CHO_B2_kd = 15.6
            .CHO_B3_kd = 0
            .CHO_C_kd = 0
            .Prot_A_kd = 0
            .Prot_B1_kd = 0
            .Prot_B2_kd = 0
            .Prot_B3_kd = 0
            .Prot_C_kd = 0
            .LipolysisRate = 0
            .AdjFactor = 0
            .CHO_A1_ID = 0
            .CHO_A2_ID = 0
            .CHO_A3_ID = 0
            .CHO_A4_ID = 0
            .CHO_B1_ID = 0
            .CHO_B2_ID = 0
            .CHO_B3_ID = 0
            .CHO_C_ID = 0
            .Prot_A_ID = 0
            .Prot_B1_ID = 0
            .Prot_B2_ID = 0
            .Prot_B3_ID = 0
            .Prot_C_ID = 0
            .Fat_ID = 0
            .Ash_ID = 0
            .C12_0_ID = 0
            .C14_0_ID = 0
            .C16_0_ID = 0
            .C16_1_ID = 0
            .C18_0_ID = 0
            .C18_1_Trans_ID = 0
            .C18_1_Cis_ID = 0
            .C18_2_ID = 0
            .C18_3_ID = 0
            .OtherLipid_ID = 0
            ' Ca of 20 and P of 18.5 give a Ca:P ratio of about 1.08. The Mg (0.59) and S (1.14)
            ' values are also above the levels in the plant feeds.
            .Ca = 20
            .P = 18.5
            .Mg = 0.59
            .K = 0.07
            .S = 1.14
            .Na = 0.05
            .Cl = 0
            ' Fe is 9000, the largest trace value in the method. Zn is 100 and Co is 10, also well
            ' above those in the plant feeds.
            .Fe = 9000
            .Zn = 100
            .Cu = 10
            .Mn = 300
            .Se = 0
            .Co = 10
            .I = 0
            .VitA = 0
            .VitD = 0
            .VitE = 0
            .Met = 0
            .Lys = 0
            .Arg = 0
            .Thr = 0
            .Leu = 0
            .Ile = 0
            .Val = 0
            .His = 0
            .Phe = 0
            .Trp = 0
            .Leucine = 0
            .Isoleucine = 0
            .Valine = 0
            ' This feed overrides two entries of the default bioavailability set: Ca becomes 0.83
            ' and P becomes 0.75. The remaining entries match the default.
            .Ca_BioAvail = 0.83
            .P_BioAvail = 0.75
            .Mg_BioAvail = 0.16
            .K_BioAvail = 0.9
            .S_BioAvail = 1
            .Na_BioAvail = 0.9
            .Cl_BioAvail = 0.9
            .Fe_BioAvail = 0.1
            .Zn_BioAvail = 0.15
            .Cu_BioAvail = 0.04
            .Mn_BioAvail = 0.01
            .Se_BioAvail = 1
            .Co_BioAvail = 1
            .I_BioAvail = 0.85
            .VitA_BioAvail = 1
            .VitD_BioAvail = 1
            .VitE_BioAvail = 1
            .Monensin = 0
            .Lasalocid = 0
            .Decoquinate = 0
            .Yeast = 0
            .Beta_Agonist = 0
            .Virginiamycin = 0
            .Aureomycin = 0
            .Chlortetracycline = 0
            .Oxytetracycline = 0
            .Salinomycin = 0
            .Zinc_Bacitracin = 0
            .Niacin = 0
            .Biotin = 0
            .Choline = 0
            .Chromium = 0
            .Org_Chromium = 0
            .Org_Zinc = 0
            .Org_Copper = 0
            .Org_Manganese = 0
            .Org_Selenium = 0
            .Org_Cobalt = 0
            .Enzymes = 0
            .Toxin_Binders = 0
            .Flavor = 0
        End With

        ' The flaked corn profile shares its amino acid and trace values with ground corn. It
        ' differs in the peNDF, L1_RUP_1X, carbohydrate rates and CHO_B _ID values.
        With CornGrnFlkd
            .Source = "Elrelor"
            .SourceID = "OPT00007"
            .Name = "CornGrnFlkd"
            .FeedType = "Energy"
            .BasePrice = 0
            ' DM is 86, against 88 for ground corn. CP is 9 and SP is 12.5, against 9.8 and 11.
            .DM = 86
            .Conc = 100
            .Forage = 0
            .CP = 9
            .SP = 12.5
            .NPN = 80
            .ADIP = 9
            .NDIP = 13
            .Acetic = 0
            .Propionic = 0
            .Butyric = 0
            .Lactic = 0
            .OtherOas = 0
            .Sugar = 1.56
            .Starch = 75.56
            .ADF = 3.4
            .NDF = 9
            ' peNDF is 65 with NDF at 9. The ground corn block sets 25 for the same NDF.
            .peNDF = 65
            .Lignin = 2
            .Ash = 1.6
            ' L1_RUP_1X is 60, nearly double ground corn's 32.6.
            .L1_RUP_1X = 60
            .EE = 3.67
            .TFA_EE = 92.92
            .Glycerol = 0.259836
            .C12_0 = 0
            .C14_0 = 0.8725682
            .C16_0 = 12.92416
            .C16_1 = 0.07873864
            .C18_0 = 1.855634
            .C18_1_Trans = 0
            .C18_1_Cis = 23.1656
            .C18_2 = 58.3812
            .C18_3 = 1.818493
            .OtherLipid = 0
            .CHO_A1_kd = 0
            .CHO_A2_kd = 7
            .CHO_A3_kd = 5
            .CHO_A4_kd = 40
            ' CHO_B1_kd is 40, the highest B1 rate in the method. The A pools use 7, 5 and 40,
            ' unlike ground corn, which leaves A2 and A3 at 0 and sets A4 to 200.
            .CHO_B1_kd = 40
            .CHO_B2_kd = 15.6
            .CHO_B3_kd = 6
            .CHO_C_kd = 0
            .Prot_A_kd = 10000
            .Prot_B1_kd = 135
            .Prot_B2_kd = 5
            ' Prot_B3_kd is 0.08, the lowest non-zero protein B3 rate in the method. Prot_B2_kd is
            ' 5.
            .Prot_B3_kd = 0.08
            .Prot_C_kd = 0
            .LipolysisRate = 300
            .AdjFactor = 0
            .CHO_A1_ID = 100
            .CHO_A2_ID = 100
            .CHO_A3_ID = 100
            .CHO_A4_ID = 100
            ' CHO_B1_ID and CHO_B2_ID are 95, the highest values for these fields among the feeds.
            .CHO_B1_ID = 95
            .CHO_B2_ID = 95
            .CHO_B3_ID = 20
            .CHO_C_ID = 0
            .Prot_A_ID = 100
            .Prot_B1_ID = 100
            .Prot_B2_ID = 100
            .Prot_B3_ID = 80
            .Prot_C_ID = 0
            .Fat_ID = 95
            .Ash_ID = 0
            .C12_0_ID = 95.39
            .C14_0_ID = 48.58
            .C16_0_ID = 72.48
            .C16_1_ID = 64
            .C18_0_ID = 72.8
            .C18_1_Trans_ID = 0
            .C18_1_Cis_ID = 66.93
            .C18_2_ID = 77.62
            .C18_3_ID = 77.55
            .OtherLipid_ID = 58.71
            .Ca = 0.03
            .P = 0.31
            .Mg = 0.11
            .K = 0.33
            .S = 0.14
            .Na = 0.01
            .Cl = 0.06
            ' Fe is 30 and Zn is 13 here, against 54 and 27 for ground corn. The other trace
            ' values match.
            .Fe = 30
            .Zn = 13
            .Cu = 5
            .Mn = 6
            .Se = 0.11
            .Co = 0.06
            .I = 0.07
            .VitA = 0
            .VitD = 0
            .VitE = 0
            .Met = 1.12
            .Lys = 1.65
            .Arg = 1.82
            .Thr = 2.8
            .Leu = 10.73
            .Ile = 2.69
            .Val = 3.75
            .His = 2.06
            .Phe = 3.65
            .Trp = 0.37
            .Leucine = 0
            .Isoleucine = 0
            .Valine = 0
            .Ca_BioAvail = 0.6
            .P_BioAvail = 0.7
            .Mg_BioAvail = 0.16
            .K_BioAvail = 0.9
            .S_BioAvail = 1
            .Na_BioAvail = 0.9
            .Cl_BioAvail = 0.9
            .Fe_BioAvail = 0.1
            .Zn_BioAvail = 0.15
            .Cu_BioAvail = 0.04
            .Mn_BioAvail = 0.01
            .Se_BioAvail = 1
            .Co_BioAvail = 1
            .I_BioAvail = 0.85
            .VitA_BioAvail = 1
            .VitD_BioAvail = 1
            .VitE_BioAvail = 1
            .Monensin = 0
            .Lasalocid = 0
            .Decoquinate = 0
            .Yeast = 0
            .Beta_Agonist = 0
            .Virginiamycin = 0
            .Aureomycin = 0
            .Chlortetracycline = 0
            .Oxytetracycline = 0
            .Salinomycin = 0
            .Zinc_Bacitracin = 0
            .Niacin = 0
            .Biotin = 0
            .Choline = 0
            .Chromium = 0
            .Org_Chromium = 0
            .Org_Zinc = 0
            .Org_Copper = 0
            .Org_Manganese = 0
            .Org_Selenium = 0
            .Org_Cobalt = 0
            .Enzymes = 0
            .Toxin_Binders = 0
            .Flavor = 0
        End With

        ' The whole cottonseed profile is marked as a concentrate (Conc 100) but carries
        ' forage-like fibre and a high fat content, so it feeds both fibre and fat values into a
        ' diet.
        With CotSdWhlwLint
            .Source = "Elrelor"
            .SourceID = "OPT00008"
            .Name = "CotSdWhlwLint"
            .FeedType = "Plant Protein"
            .BasePrice = 0
            .DM = 90.1
            .Conc = 100
            .Forage = 0
            .CP = 23.5
            .SP = 26.2
            ' NPN is 2, far below the other plant proteins, which range from 50 to 80 in this
            ' method.
            .NPN = 2
            .ADIP = 8.01
            .NDIP = 10.21
            .Acetic = 0
            .Propionic = 0
            .Butyric = 0
            .Lactic = 0
            .OtherOas = 0
            .Sugar = 2.29
            .Starch = 0.25
            ' ADF of 40.1 and NDF of 50.3 are forage-level values. Lignin of 25.6 is the highest
            ' in the method, and peNDF is 85.
            .ADF = 40.1
            .NDF = 50.3
            .peNDF = 85
            .Lignin = 25.6
            .Ash = 4.2
            .L1_RUP_1X = 60
            ' EE is 19.3 with TFA_EE at 98. Linoleic (C18_2, 56.48) and palmitic (C16_0, 23.91)
            ' chains make up most of the listed acids.
            .EE = 19.3
            .TFA_EE = 98
            .Glycerol = 0.3859997
            .C12_0 = 0
            .C14_0 = 0.69
            .C16_0 = 23.91
            .C16_1 = 0.55
            .C18_0 = 2.33
            .C18_1_Trans = 0
            .C18_1_Cis = 15.24
            .C18_2 = 56.48
            .C18_3 = 0.19
            .OtherLipid = 0
            .CHO_A1_kd = 0
            .CHO_A2_kd = 7
            .CHO_A3_kd = 5
            .CHO_A4_kd = 40
            .CHO_B1_kd = 30
            .CHO_B2_kd = 15.6
            .CHO_B3_kd = 6
            .CHO_C_kd = 0
            .Prot_A_kd = 10000
            .Prot_B1_kd = 175
            .Prot_B2_kd = 8
            .Prot_B3_kd = 0.25
            .Prot_C_kd = 0
            .LipolysisRate = 500
            .AdjFactor = 0
            .CHO_A1_ID = 0
            .CHO_A2_ID = 100
            .CHO_A3_ID = 100
            .CHO_A4_ID = 100
            .CHO_B1_ID = 75
            .CHO_B2_ID = 75
            .CHO_B3_ID = 20
            .CHO_C_ID = 0
            .Prot_A_ID = 100
            .Prot_B1_ID = 100
            .Prot_B2_ID = 100
            .Prot_B3_ID = 80
            .Prot_C_ID = 0
            .Fat_ID = 95
            .Ash_ID = 0
            .C12_0_ID = 95.39
            .C14_0_ID = 48.58
            .C16_0_ID = 72.48
            .C16_1_ID = 64
            .C18_0_ID = 72.8
            .C18_1_Trans_ID = 0
            .C18_1_Cis_ID = 66.93
            .C18_2_ID = 77.62
            .C18_3_ID = 77.55
            .OtherLipid_ID = 58.71
            .Ca = 0.18
            .P = 0.58
            .Mg = 0.36
            .K = 1.19
            .S = 0.25
            .Na = 0.0255
            .Cl = 0.08
            .Fe = 82
            .Zn = 34
            .Cu = 9
            .Mn = 16
            .Se = 0
            .Co = 0
            .I = 0
            .VitA = 0
            .VitD = 0
            .VitE = 0
            .Met = 0.63
            .Lys = 3.85
            ' Arg is 10.4, the highest arginine value among the feeds.
            .Arg = 10.4
            .Thr = 3.45
            .Leu = 6.33
            .Ile = 3.77
            .Val = 5.27
            .His = 3.14
            .Phe = 5.85
            .Trp = 1.74
            .Leucine = 0
            .Isoleucine = 0
            .Valine = 0
            .Ca_BioAvail = 0.6
            .P_BioAvail = 0.7
            .Mg_BioAvail = 0.16
            .K_BioAvail = 0.9
            .S_BioAvail = 1
            .Na_BioAvail = 0.9
            .Cl_BioAvail = 0.9
            .Fe_BioAvail = 0.1
            .Zn_BioAvail = 0.15
            .Cu_BioAvail = 0.04
            .Mn_BioAvail = 0.01
            .Se_BioAvail = 1
            .Co_BioAvail = 1
            .I_BioAvail = 0.85
            .VitA_BioAvail = 1
            .VitD_BioAvail = 1
            .VitE_BioAvail = 1
            .Monensin = 0
            .Lasalocid = 0
            .Decoquinate = 0
            .Yeast = 0
            .Beta_Agonist = 0
            .Virginiamycin = 0
            .Aureomycin = 0
            .Chlortetracycline = 0
            .Oxytetracycline = 0
            .Salinomycin = 0
            .Zinc_Bacitracin = 0
            .Niacin = 0
            .Biotin = 0
            .Choline = 0
            .Chromium = 0
            .Org_Chromium = 0
            .Org_Zinc = 0
            .Org_Copper = 0
            .Org_Manganese = 0
            .Org_Selenium = 0
            .Org_Cobalt = 0
            .Enzymes = 0
            .Toxin_Binders = 0
            .Flavor = 0
        End With

        ' The yellow grease profile is pure fat. EE is 100, and CP, fibre, ash and minerals are 0,
        ' yet the carbohydrate and protein rate fields still carry values.
        With FatYlwGrs
            .Source = "Elrelor"
            .SourceID = "OPT00009"
            .Name = "FatYlwGrs"
            .FeedType = "Animal Fat"
            .BasePrice = 0
            .DM = 99
            .Conc = 100
            .Forage = 0
            .CP = 0
            .SP = 0
            .NPN = 0
            .ADIP = 0
            .NDIP = 0
            .Acetic = 0
            .Propionic = 0
            .Butyric = 0
            .Lactic = 0
            .OtherOas = 0
            .Sugar = 0
            .Starch = 0
            .ADF = 0
            .NDF = 0
            .peNDF = 0
            .Lignin = 0
            .Ash = 0
            .L1_RUP_1X = 0
            ' EE is 100, TFA_EE is 88 and Glycerol is 9.68. The animal–vegetable blend block at
            ' the end repeats these same three values.
            .EE = 100
            .TFA_EE = 88
            .Glycerol = 9.68
            ' The nine listed chains add to 98.0 here (0.1 + 1.5 + 20.3 + 2.8 + 18.8 + 2.6 + 37.4
            ' + 13.6 + 0.9). Oleic (C18_1_Cis, 37.4) is the largest.
            .C12_0 = 0.1
            .C14_0 = 1.5
            .C16_0 = 20.3
            .C16_1 = 2.8
            .C18_0 = 18.8
            .C18_1_Trans = 2.6
            .C18_1_Cis = 37.4
            .C18_2 = 13.6
            .C18_3 = 0.9
            .OtherLipid = 0
            .CHO_A1_kd = 0
            .CHO_A2_kd = 7
            .CHO_A3_kd = 5
            .CHO_A4_kd = 40
            .CHO_B1_kd = 25
            .CHO_B2_kd = 15.6
            .CHO_B3_kd = 5
            .CHO_C_kd = 0
            .Prot_A_kd = 10000
            .Prot_B1_kd = 150
            .Prot_B2_kd = 6
            .Prot_B3_kd = 0.12
            .Prot_C_kd = 0
            .LipolysisRate = 500
            ' AdjFactor of 0.37 is the only non-zero AdjFactor among all nineteen feeds.
            .AdjFactor = 0.37
            .CHO_A1_ID = 100
            .CHO_A2_ID = 100
            .CHO_A3_ID = 100
            .CHO_A4_ID = 100
            .CHO_B1_ID = 75
            .CHO_B2_ID = 75
            .CHO_B3_ID = 20
            .CHO_C_ID = 0
            .Prot_A_ID = 100
            .Prot_B1_ID = 100
            .Prot_B2_ID = 100
            .Prot_B3_ID = 80
            .Prot_C_ID = 0
            .Fat_ID = 95
            .Ash_ID = 0
            .C12_0_ID = 95.39
            .C14_0_ID = 48.58
            .C16_0_ID = 72.48
            .C16_1_ID = 64
            ' This fatty-acid _ID set differs from the default used by the plant feeds. C18_0_ID
            ' and OtherLipid_ID are 0, C18_1_Trans_ID is 78.56, C18_2_ID is 83, and C18_3_ID is
            ' 53.89. The blend block at the end uses the same set.
            .C18_0_ID = 0
            .C18_1_Trans_ID = 78.56
            .C18_1_Cis_ID = 66.93
            .C18_2_ID = 83
            .C18_3_ID = 53.89
            .OtherLipid_ID = 0
            .Ca = 0
            .P = 0
            .Mg = 0
            .K = 0
            .S = 0
            .Na = 0
            .Cl = 0
            .Fe = 0
            .Zn = 0
            .Cu = 0
            .Mn = 0
            .Se = 0
            .Co = 0
            .I = 0
            .VitA = 0
            .VitD = 0
            .VitE = 0
            .Met = 0
            .Lys = 0
            .Arg = 0
            .Thr = 0
            .Leu = 0
            .Ile = 0
            .Val = 0
            .His = 0
            .Phe = 0
            .Trp = 0
            .Leucine = 0
            .Isoleucine = 0
            .Valine = 0
            .Ca_BioAvail = 0.6
            .P_BioAvail = 0.7
            .Mg_BioAvail = 0.16
            .K_BioAvail = 0.9
            .S_BioAvail = 1
            .Na_BioAvail = 0.9
            .Cl_BioAvail = 0.9
            .Fe_BioAvail = 0.1
            .Zn_BioAvail = 0.15
            .Cu_BioAvail = 0.04
            .Mn_BioAvail = 0.01
            .Se_BioAvail = 1
            .Co_BioAvail = 1
            .I_BioAvail = 0.85
            .VitA_BioAvail = 1
            .VitD_BioAvail = 1
            .VitE_BioAvail = 1
            .Monensin = 0
            .Lasalocid = 0
            .Decoquinate = 0
            .Yeast = 0
            .Beta_Agonist = 0
            .Virginiamycin = 0
            .Aureomycin = 0
            .Chlortetracycline = 0
            .Oxytetracycline = 0
            .Salinomycin = 0
            .Zinc_Bacitracin = 0
            .Niacin = 0
            .Biotin = 0
            .Choline = 0
            .Chromium = 0
            .Org_Chromium = 0
            .Org_Zinc = 0
            .Org_Copper = 0
            .Org_Manganese = 0
            .Org_Selenium = 0
            .Org_Cobalt = 0
            .Enzymes = 0
            .Toxin_Binders = 0
            .Flavor = 0
        End With

        ' The grass hay profile is a high-fibre forage with lower protein than the alfalfa. It
        ' shares the alfalfa's reduced Ca and P bioavailability.
        With GrassHay
            .Source = "Elrelor"
            .SourceID = "OPT00010"
            .Name = "GrassHay"
            .FeedType = "Grass Forage"
            .BasePrice = 0
            .DM = 89
            .Conc = 0
            .Forage = 100
            .CP = 10
            .SP = 38
            .NPN = 80
            .ADIP = 6.1
            ' NDIP is 40, far above ADIP at 6.1, so most of this hay's fibre-bound protein sits in
            ' the NDIP fraction.
            .NDIP = 40
            .Acetic = 0
            .Propionic = 0
            .Butyric = 0
            .Lactic = 0
            .OtherOas = 0
            .Sugar = 5.1
            .Starch = 2.55
            ' ADF of 50, NDF of 67 and peNDF of 100 are the highest fibre figures among the
            ' forages. peNDF here is above 100 percent of NDF.
            .ADF = 50
            .NDF = 67
            .peNDF = 100
            .Lignin = 7.5
            .Ash = 7
            .L1_RUP_1X = 50
            .EE = 3
            .TFA_EE = 60.6
            .Glycerol = 0.19998
            .C12_0 = 1.19293
            .C14_0 = 0.4298142
            .C16_0 = 16.43951
            .C16_1 = 0.4764458
            .C18_0 = 1.329938
            .C18_1_Trans = 0.05515128
            .C18_1_Cis = 2.534208
            .C18_2 = 23.38226
            ' C18_3 is 49.89, the largest single chain in any feed's profile. The sum of the nine
            ' listed chains is about 95.7.
            .C18_3 = 49.89735
            .OtherLipid = 0
            .CHO_A1_kd = 0
            .CHO_A2_kd = 7
            .CHO_A3_kd = 5
            .CHO_A4_kd = 40
            .CHO_B1_kd = 30
            .CHO_B2_kd = 15.6
            .CHO_B3_kd = 4.5
            .CHO_C_kd = 0
            .Prot_A_kd = 10000
            .Prot_B1_kd = 150
            .Prot_B2_kd = 11
            .Prot_B3_kd = 1.5
            .Prot_C_kd = 0
            ' LipolysisRate is 65, much lower than the 490 to 500 set for the other forages.
            .LipolysisRate = 65
            .AdjFactor = 0
            .CHO_A1_ID = 100
            .CHO_A2_ID = 100
            .CHO_A3_ID = 100
            .CHO_A4_ID = 100
            .CHO_B1_ID = 75
            .CHO_B2_ID = 75
            .CHO_B3_ID = 20
            .CHO_C_ID = 0
            .Prot_A_ID = 100
            .Prot_B1_ID = 100
            .Prot_B2_ID = 100
            .Prot_B3_ID = 80
            .Prot_C_ID = 0
            .Fat_ID = 95
            .Ash_ID = 0
            .C12_0_ID = 95.39
            .C14_0_ID = 48.58
            .C16_0_ID = 72.48
            .C16_1_ID = 64
            .C18_0_ID = 72.8
            .C18_1_Trans_ID = 0
            .C18_1_Cis_ID = 66.93
            .C18_2_ID = 77.62
            .C18_3_ID = 77.55
            .OtherLipid_ID = 58.71
            .Ca = 0.66
            .P = 0.29
            .Mg = 0.23
            .K = 2.13
            .S = 0.24
            .Na = 0.08
            .Cl = 0.92
            .Fe = 199
            .Zn = 25
            .Cu = 10
            .Mn = 84
            .Se = 0.06
            .Co = 0
            .I = 0
            .VitA = 0
            .VitD = 0
            .VitE = 0
            .Met = 0.67
            .Lys = 2.83
            .Arg = 2.83
            .Thr = 2.83
            .Leu = 5.49
            .Ile = 2.83
            .Val = 3.83
            .His = 1
            .Phe = 3.5
            .Trp = 4.5
            .Leucine = 0
            .Isoleucine = 0
            .Valine = 0
            ' Ca_BioAvail of 0.3 and P_BioAvail of 0.64 repeat the alfalfa's overrides. The
            ' remaining factors are the defaults.
            .Ca_BioAvail = 0.3
            .P_BioAvail = 0.64
            .Mg_BioAvail = 0.16
            .K_BioAvail = 0.9
            .S_BioAvail = 1
            .Na_BioAvail = 0.9
            .Cl_BioAvail = 0.9
            .Fe_BioAvail = 0.1
            .Zn_BioAvail = 0.15
            .Cu_BioAvail = 0.04
            .Mn_BioAvail = 0.01
            .Se_BioAvail = 1
            .Co_BioAvail = 1
            .I_BioAvail = 0.85
            .VitA_BioAvail = 1
            .VitD_BioAvail = 1
            .VitE_BioAvail = 1
            .Monensin = 0
            .Lasalocid = 0
            .Decoquinate = 0
            .Yeast = 0
            .Beta_Agonist = 0
            .Virginiamycin = 0
            .Aureomycin = 0
            .Chlortetracycline = 0
            .Oxytetracycline = 0
            .Salinomycin = 0
            .Zinc_Bacitracin = 0
            .Niacin = 0
            .Biotin = 0
            .Choline = 0
            .Chromium = 0
            .Org_Chromium = 0
            .Org_Zinc = 0
            .Org_Copper = 0
            .Org_Manganese = 0
            .Org_Selenium = 0
            .Org_Cobalt = 0
            .Enzymes = 0
            .Toxin_Binders = 0
            .Flavor = 0
        End With

        ' The Megalac profile holds a commercial fat product. It has no protein, fibre or
        ' carbohydrate, its composition is split between fat and ash, and it has its own
        ' fatty-acid _ID set.
        With Megalac
            .Source = "Elrelor"
            .SourceID = "OPT00011"
            .Name = "Megalac"
            .FeedType = "Commercial Energy"
            .BasePrice = 0
            .DM = 97
            .Conc = 100
            .Forage = 0
            .CP = 0
            .SP = 0
            .NPN = 0
            .ADIP = 0
            .NDIP = 0
            .Acetic = 0
            .Propionic = 0
            .Butyric = 0
            .Lactic = 0
            .OtherOas = 0
            .Sugar = 0
            .Starch = 0
            .ADF = 0
            .NDF = 0
            .peNDF = 0
            .Lignin = 0
            ' Ash of 15.5 and EE of 84.5 add to exactly 100, leaving no room for other fractions.
            ' Ca of 9 sits within that ash.
            .Ash = 15.5
            .L1_RUP_1X = 0
            .EE = 84.5
            ' TFA_EE is 100 and Glycerol is 0 here, unlike the two other fats, which use 88 and
            ' 9.68.
            .TFA_EE = 100
            .Glycerol = 0
            .C12_0 = 0.2
            .C14_0 = 1.6
            ' Palmitic (C16_0, 50.8) and oleic (C18_1_Cis, 35.7) dominate. The nine chains add to
            ' 99.6.
            .C16_0 = 50.8
            .C16_1 = 0
            .C18_0 = 4.1
            .C18_1_Trans = 0
            .C18_1_Cis = 35.7
            .C18_2 = 7
            .C18_3 = 0.2
            .OtherLipid = 0
            .CHO_A1_kd = 0
            .CHO_A2_kd = 7
            .CHO_A3_kd = 5
            .CHO_A4_kd = 40
            .CHO_B1_kd = 30
            .CHO_B2_kd = 15.6
            .CHO_B3_kd = 6
            .CHO_C_kd = 0
            .Prot_A_kd = 10000
            .Prot_B1_kd = 300
            ' Prot_B1_kd is 300 while the B2 and B3 rates are 0.
            .Prot_B2_kd = 0
            .Prot_B3_kd = 0
            .Prot_C_kd = 0
            ' LipolysisRate is 6, the lowest non-zero lipolysis rate in the method.
            .LipolysisRate = 6
            .AdjFactor = 0
            .CHO_A1_ID = 0
            .CHO_A2_ID = 100
            .CHO_A3_ID = 100
            .CHO_A4_ID = 100
            .CHO_B1_ID = 75
            .CHO_B2_ID = 75
            .CHO_B3_ID = 20
            .CHO_C_ID = 0
            .Prot_A_ID = 100
            .Prot_B1_ID = 100
            .Prot_B2_ID = 100
            .Prot_B3_ID = 80
            .Prot_C_ID = 0
            .Fat_ID = 95
            .Ash_ID = 0
            ' These fatty-acid _ID values are the highest set among the feeds, with C18_0 and
            ' C18_2 at 100 and C16_0 at 83.31. They replace the default set that most feeds use.
            .C12_0_ID = 95.39
            .C14_0_ID = 77.5
            .C16_0_ID = 83.31
            .C16_1_ID = 94.48
            .C18_0_ID = 100
            .C18_1_Trans_ID = 78.56
            .C18_1_Cis_ID = 89.25
            .C18_2_ID = 100
            .C18_3_ID = 85.76
            .OtherLipid_ID = 100
            .Ca = 9
            .P = 0
            .Mg = 0
            .K = 0
            .S = 0
            .Na = 0
            .Cl = 0
            .Fe = 0
            .Zn = 0
            .Cu = 0
            .Mn = 0
            .Se = 0
            .Co = 0
            .I = 0
            .VitA = 0
            .VitD = 0
            .VitE = 0
            .Met = 0
            .Lys = 0
            .Arg = 0
            .Thr = 0
            .Leu = 0
            .Ile = 0
            .Val = 0
            .His = 0
            .Phe = 0
            .Trp = 0
            .Leucine = 0
            .Isoleucine = 0
            .Valine = 0
            .Ca_BioAvail = 0.6
            .P_BioAvail = 0.7
            .Mg_BioAvail = 0.16
            .K_BioAvail = 0.9
            .S_BioAvail = 1
            .Na_BioAvail = 0.9
            .Cl_BioAvail = 0.9
            .Fe_BioAvail = 0.1
            .Zn_BioAvail = 0.15
            .Cu_BioAvail = 0.04
            .Mn_BioAvail = 0.01
            .Se_BioAvail = 1
            .Co_BioAvail = 1
            .I_BioAvail = 0.85
            .VitA_BioAvail = 1
            .VitD_BioAvail = 1
            .VitE_BioAvail = 1
            .Monensin = 0
            .Lasalocid = 0
            .Decoquinate = 0
            .Yeast = 0
            .Beta_Agonist = 0
            .Virginiamycin = 0
            .Aureomycin = 0
            .Chlortetracycline = 0
            .Oxytetracycline = 0
            .Salinomycin = 0
            .Zinc_Bacitracin = 0
            .Niacin = 0
            .Biotin = 0
            .Choline = 0
            .Chromium = 0
            .Org_Chromium = 0
            .Org_Zinc = 0
            .Org_Copper = 0
            .Org_Manganese = 0
            .Org_Selenium = 0
            .Org_Cobalt = 0
            .Enzymes = 0
            .Toxin_Binders = 0
            .Flavor = 0
        End With

        ' The potassium chloride profile follows the same all-zero organic pattern as the other
        ' minerals: Ash is 100, and only the mineral fields carry values.
        With KCl
            .Source = "Elrelor"
            .SourceID = "OPT00012"
            .Name = "KCl"
            .FeedType = "MinVit"
            .BasePrice = 0
            .DM = 99.5
            .Conc = 0
            .Forage = 0
            .CP = 0
            .SP = 0
            .NPN = 0
            .ADIP = 0
            .NDIP = 0
            .Acetic = 0
            .Propionic = 0
            .Butyric = 0
            .Lactic = 0
            .OtherOas = 0
            .Sugar = 0
            .Starch = 0
            .ADF = 0
            .NDF = 0
            .peNDF = 0
            .Lignin = 0
            .Ash = 100
            .L1_RUP_1X = 0
            .EE = 0
            .TFA_EE = 0
            .Glycerol = 0
            .C12_0 = 0
            .C14_0 = 0
            .C16_0 = 0
            .C16_1 = 0
            .C18_0 = 0
            .C18_1_Trans = 0
            .C18_1_Cis = 0
            .C18_2 = 0
            .C18_3 = 0
            .OtherLipid = 0
            .CHO_A1_kd = 0
            .CHO_A2_kd = 0
            .CHO_A3_kd = 0
            .CHO_A4_kd = 0
            .CHO_B1_kd = 0
            .CHO_B2_kd = 0
            .CHO_B3_kd = 0
            .CHO_C_kd = 0
            .Prot_A_kd = 0
            .Prot_B1_kd = 0
            .Prot_B2_kd = 0
            .Prot_B3_kd = 0
            .Prot_C_kd = 0
            .LipolysisRate = 0
            .AdjFactor = 0
            .CHO_A1_ID = 0
            .CHO_A2_ID = 0
            .CHO_A3_ID = 0
            .CHO_A4_ID = 0
            .CHO_B1_ID = 0
            .CHO_B2_ID = 0
            .CHO_B3_ID = 0
            .CHO_C_ID = 0
            .Prot_A_ID = 0
            .Prot_B1_ID = 0
            .Prot_B2_ID = 0
            .Prot_B3_ID = 0
            .Prot_C_ID = 0
            .Fat_ID = 0
            .Ash_ID = 0
            .C12_0_ID = 0
            .C14_0_ID = 0
            .C16_0_ID = 0
            .C16_1_ID = 0
            .C18_0_ID = 0
            .C18_1_Trans_ID = 0
            .C18_1_Cis_ID = 0
            .C18_2_ID = 0
            .C18_3_ID = 0
            .OtherLipid_ID = 0
            .Ca = 0.05
            .P = 0
            .Mg = 0.34
            ' K of 51.5 and Cl of 47.5 add to 99, with small Na (1), Mg (0.34) and S (0.45)
            ' entries.
            .K = 51.5
            .S = 0.45
            .Na = 1
            .Cl = 47.5
            ' Fe is 600 on the trace-element scale. All other trace elements are 0.
            .Fe = 600
            .Zn = 0
            .Cu = 0
            .Mn = 0
            .Se = 0
            .Co = 0
            .I = 0
            .VitA = 0
            .VitD = 0
            .VitE = 0
            .Met = 0
            .Lys = 0
            .Arg = 0
            .Thr = 0
            .Leu = 0
            .Ile = 0
            .Val = 0
            .His = 0
            .Phe = 0
            .Trp = 0
            .Leucine = 0
            .Isoleucine = 0
            .Valine = 0
            .Ca_BioAvail = 0.6
            .P_BioAvail = 0.7
            .Mg_BioAvail = 0.16
            .K_BioAvail = 0.9
            .S_BioAvail = 1
            .Na_BioAvail = 0.9
            .Cl_BioAvail = 0.9
            .Fe_BioAvail = 0.1
            .Zn_BioAvail = 0.15
            .Cu_BioAvail = 0.04
            .Mn_BioAvail = 0.01
            .Se_BioAvail = 1
            .Co_BioAvail = 1
            .I_BioAvail = 0.85
            .VitA_BioAvail = 1
            .VitD_BioAvail = 1
            .VitE_BioAvail = 1
            .Monensin = 0
            .Lasalocid = 0
            .Decoquinate = 0
            .Yeast = 0
            .Beta_Agonist = 0
            .Virginiamycin = 0
            .Aureomycin = 0
            .Chlortetracycline = 0
            .Oxytetracycline = 0
            .Salinomycin = 0
            .Zinc_Bacitracin = 0
            .Niacin = 0
            .Biotin = 0
            .Choline = 0
            .Chromium = 0
            .Org_Chromium = 0
            .Org_Zinc = 0
            .Org_Copper = 0
            .Org_Manganese = 0
            .Org_Selenium = 0
            .Org_Cobalt = 0
            .Enzymes = 0
            .Toxin_Binders = 0
            .Flavor = 0
        End With

        ' The trace-mineralised salt profile carries sodium and chloride plus three trace
        ' elements. Otherwise it matches the other mineral blocks, with Conc and Forage both 0.
        With SaltTMin
            .Source = "Elrelor"
            .SourceID = "OPT00013"
            .Name = "SaltTMin"
            .FeedType = "MinVit"
            .BasePrice = 0
            .DM = 99.5
            .Conc = 0
            .Forage = 0
            .CP = 0
            .SP = 0
            .NPN = 0
            .ADIP = 0
            .NDIP = 0
            .Acetic = 0
            .Propionic = 0
            .Butyric = 0
            .Lactic = 0
            .OtherOas = 0
            .Sugar = 0
            .Starch = 0
            .ADF = 0
            .NDF = 0
            .peNDF = 0
            .Lignin = 0
            .Ash = 100
            .L1_RUP_1X = 0
            .EE = 0
            .TFA_EE = 0
            .Glycerol = 0
            .C12_0 = 0
            .C14_0 = 0
            .C16_0 = 0
            .C16_1 = 0
            .C18_0 = 0
            .C18_1_Trans = 0
            .C18_1_Cis = 0
            .C18_2 = 0
            .C18_3 = 0
            .OtherLipid = 0
            .CHO_A1_kd = 0
            .CHO_A2_kd = 0
            .CHO_A3_kd = 0
            .CHO_A4_kd = 0
            .CHO_B1_kd = 0
            .CHO_B2_kd = 0
            .CHO_B3_kd = 0
            .CHO_C_kd = 0
            .Prot_A_kd = 0
            .Prot_B1_kd = 0
            .Prot_B2_kd = 0
            .Prot_B3_kd = 0
            .Prot_C_kd = 0
            .LipolysisRate = 0
            .AdjFactor = 0
            .CHO_A1_ID = 0
            .CHO_A2_ID = 0
            .CHO_A3_ID = 0
            .CHO_A4_ID = 0
            .CHO_B1_ID = 0
            .CHO_B2_ID = 0
            .CHO_B3_ID = 0
            .CHO_C_ID = 0
            .Prot_A_ID = 0
            .Prot_B1_ID = 0
            .Prot_B2_ID = 0
            .Prot_B3_ID = 0
            .Prot_C_ID = 0
            .Fat_ID = 0
            .Ash_ID = 0
            .C12_0_ID = 0
            .C14_0_ID = 0
            .C16_0_ID = 0
            .C16_1_ID = 0
            .C18_0_ID = 0
            .C18_1_Trans_ID = 0
            .C18_1_Cis_ID = 0
            .C18_2_ID = 0
            .C18_3_ID = 0
            .OtherLipid_ID = 0
            .Ca = 0
            .P = 0
            .Mg = 0
            .K = 0
            .S = 0
            ' Na of 36.98 and Cl of 57.02 add to 94. Cu (330), Mn (2000) and Co (50) are the trace
            ' additions. Mn at 2000 is the largest Mn value in the method.
            .Na = 36.98
            .Cl = 57.02
            .Fe = 0
            .Zn = 0
            .Cu = 330
            .Mn = 2000
            .Se = 0
            .Co = 50
            .I = 0
            .VitA = 0
            .VitD = 0
            .VitE = 0
            .Met = 0
            .Lys = 0
            .Arg = 0
            .Thr = 0
            .Leu = 0
            .Ile = 0
            .Val = 0
            .His = 0
            .Phe = 0
            .Trp = 0
            .Leucine = 0
            .Isoleucine = 0
            .Valine = 0
            .Ca_BioAvail = 0.6
            .P_BioAvail = 0.7
            .Mg_BioAvail = 0.16
            .K_BioAvail = 0.9
            .S_BioAvail = 1
            .Na_BioAvail = 0.9
            .Cl_BioAvail = 0.9
            .Fe_BioAvail = 0.1
            .Zn_BioAvail = 0.15
            .Cu_BioAvail = 0.04
            .Mn_BioAvail = 0.01
            .Se_BioAvail = 1
            .Co_BioAvail = 1
            .I_BioAvail = 0.85
            .VitA_BioAvail = 1
            .VitD_BioAvail = 1
            .VitE_BioAvail = 1
            .Monensin = 0
            .Lasalocid = 0
            .Decoquinate = 0
            .Yeast = 0
            .Beta_Agonist = 0
            .Virginiamycin = 0
            .Aureomycin = 0
            .Chlortetracycline = 0
            .Oxytetracycline = 0
            .Salinomycin = 0
            .Zinc_Bacitracin = 0
            .Niacin = 0
            .Biotin = 0
            .Choline = 0
            .Chromium = 0
            .Org_Chromium = 0
            .Org_Zinc = 0
            .Org_Copper = 0
            .Org_Manganese = 0
            .Org_Selenium = 0
            .Org_Cobalt = 0
            .Enzymes = 0
            .Toxin_Binders = 0
            .Flavor = 0
        End With

        ' The roasted whole soybean profile combines high protein (CP 42.8) with high fat (EE
        ' 18.8). Its carbohydrate pattern also differs from the other soybean feeds.
        With SoyWhlRst
            .Source = "Elrelor"
            .SourceID = "OPT00014"
            .Name = "SoyWhlRst"
            .FeedType = "Plant Protein"
            .BasePrice = 0
            .DM = 93
            .Conc = 100
            .Forage = 0
            .CP = 42.8
            ' SP is 6 here, against 20 for soybean meal. NPN is 61.
            .SP = 6
            .NPN = 61
            .ADIP = 3.44
            .NDIP = 11.49
            .Acetic = 0
            .Propionic = 0
            .Butyric = 0
            .Lactic = 0
            .OtherOas = 0
            ' Sugar of 13.73 is the highest sugar value in the method. Starch is only 3.68.
            .Sugar = 13.73
            .Starch = 3.68
            .ADF = 6
            .NDF = 13
            .peNDF = 50
            .Lignin = 1.54
            .Ash = 5.8
            .L1_RUP_1X = 60
            ' EE of 18.8 with TFA_EE of 81.67 and Glycerol of 1.69. The chain values keep several
            ' decimal places, such as C12_0 at 0.001970062.
            .EE = 18.8
            .TFA_EE = 81.67
            .Glycerol = 1.688936
            .C12_0 = 0.001970062
            .C14_0 = 0.1079437
            .C16_0 = 11.7953
            .C16_1 = 0.07488014
            .C18_0 = 4.300948
            .C18_1_Trans = 0
            .C18_1_Cis = 23.58071
            .C18_2 = 52.36345
            .C18_3 = 6.98964
            .OtherLipid = 0
            .CHO_A1_kd = 0
            .CHO_A2_kd = 7
            .CHO_A3_kd = 5
            .CHO_A4_kd = 40
            .CHO_B1_kd = 25
            .CHO_B2_kd = 15.6
            .CHO_B3_kd = 5
            .CHO_C_kd = 0
            .Prot_A_kd = 10000
            .Prot_B1_kd = 150
            .Prot_B2_kd = 5
            .Prot_B3_kd = 0.18
            .Prot_C_kd = 0
            ' LipolysisRate is 26, far below the 500 used by soybean meal and SoyPass.
            .LipolysisRate = 26
            .AdjFactor = 0
            .CHO_A1_ID = 0
            .CHO_A2_ID = 100
            .CHO_A3_ID = 100
            .CHO_A4_ID = 100
            .CHO_B1_ID = 75
            .CHO_B2_ID = 75
            .CHO_B3_ID = 20
            .CHO_C_ID = 0
            .Prot_A_ID = 100
            .Prot_B1_ID = 100
            .Prot_B2_ID = 100
            .Prot_B3_ID = 80
            .Prot_C_ID = 0
            .Fat_ID = 95
            .Ash_ID = 0
            .C12_0_ID = 95.39
            .C14_0_ID = 48.58
            .C16_0_ID = 72.48
            .C16_1_ID = 64
            .C18_0_ID = 72.8
            .C18_1_Trans_ID = 0
            .C18_1_Cis_ID = 66.93
            .C18_2_ID = 77.62
            .C18_3_ID = 77.55
            .OtherLipid_ID = 58.71
            .Ca = 0.27
            .P = 0.65
            .Mg = 0.29
            .K = 1.82
            .S = 0.24
            .Na = 0.13
            .Cl = 0
            .Fe = 175
            .Zn = 62
            .Cu = 20
            .Mn = 39
            .Se = 0.12
            .Co = 0.07
            .I = 0
            .VitA = 0
            .VitD = 0
            .VitE = 0
            .Met = 1.35
            .Lys = 5.3
            .Arg = 6.65
            .Thr = 3.5
            .Leu = 7.29
            .Ile = 4.37
            .Val = 4.7
            .His = 2.16
            .Phe = 4.69
            .Trp = 1.59
            .Leucine = 0
            .Isoleucine = 0
            .Valine = 0
            .Ca_BioAvail = 0.6
            .P_BioAvail = 0.7
            .Mg_BioAvail = 0.16
            .K_BioAvail = 0.9
            .S_BioAvail = 1
            .Na_BioAvail = 0.9
            .Cl_BioAvail = 0.9
            .Fe_BioAvail = 0.1
            .Zn_BioAvail = 0.15
            .Cu_BioAvail = 0.04
            .Mn_BioAvail = 0.01
            .Se_BioAvail = 1
            .Co_BioAvail = 1
            .I_BioAvail = 0.85
            .VitA_BioAvail = 1
            .VitD_BioAvail = 1
            .VitE_BioAvail = 1
            .Monensin = 0
            .Lasalocid = 0
            .Decoquinate = 0
            .Yeast = 0
            .Beta_Agonist = 0
            .Virginiamycin = 0
            .Aureomycin = 0
            .Chlortetracycline = 0
            .Oxytetracycline = 0
            .Salinomycin = 0
            .Zinc_Bacitracin = 0
            .Niacin = 0
            .Biotin = 0
            .Choline = 0
            .Chromium = 0
            .Org_Chromium = 0
            .Org_Zinc = 0
            .Org_Copper = 0
            .Org_Manganese = 0
            .Org_Selenium = 0
            .Org_Cobalt = 0
            .Enzymes = 0
            .Toxin_Binders = 0
            .Flavor = 0
        End With

        ' The SoyPass profile shares its amino acid set with soybean meal but has its own protein
        ' fractions, fibre and rates.
        With SoyPass
            .Source = "Elrelor"
            .SourceID = "OPT00015"
            .Name = "SoyPass"
            .FeedType = "Commercial Plant Protein"
            .BasePrice = 0
            .DM = 90.14
            .Conc = 100
            .Forage = 0
            .CP = 51.26
            ' SP is 5.8, the lowest solubility among the feeds with protein. NDIP is 48.78, the
            ' highest NDIP in the method.
            .SP = 5.8
            .NPN = 50
            .ADIP = 6.83
            .NDIP = 48.78
            .Acetic = 0
            .Propionic = 0
            .Butyric = 0
            .Lactic = 0
            .OtherOas = 0
            .Sugar = 11.62
            .Starch = 5.81
            .ADF = 10.38
            .NDF = 31.38
            ' peNDF is 10 with NDF at 31.38, so peNDF here is well below NDF, unlike the forages.
            .peNDF = 10
            .Lignin = 7.89
            .Ash = 6.69
            .L1_RUP_1X = 60
            .EE = 1.5
            .TFA_EE = 98
            .Glycerol = 0.02999997
            .C12_0 = 0
            .C14_0 = 0.6539205
            .C16_0 = 17.08608
            .C16_1 = 0
            .C18_0 = 4.755976
            .C18_1_Trans = 0
            .C18_1_Cis = 10.70673
            .C18_2 = 55.99558
            .C18_3 = 9.256711
            .OtherLipid = 0
            .CHO_A1_kd = 0
            .CHO_A2_kd = 7
            .CHO_A3_kd = 5
            .CHO_A4_kd = 40
            .CHO_B1_kd = 25
            .CHO_B2_kd = 15.6
            .CHO_B3_kd = 6
            .CHO_C_kd = 0
            .Prot_A_kd = 10000
            .Prot_B1_kd = 230
            ' Prot_B2_kd and Prot_B3_kd are both 2.12. Every other protein feed sets B3 well below
            ' B2.
            .Prot_B2_kd = 2.12
            .Prot_B3_kd = 2.12
            .Prot_C_kd = 0
            .LipolysisRate = 500
            .AdjFactor = 0
            .CHO_A1_ID = 0
            .CHO_A2_ID = 100
            .CHO_A3_ID = 100
            .CHO_A4_ID = 100
            .CHO_B1_ID = 75
            .CHO_B2_ID = 75
            .CHO_B3_ID = 20
            .CHO_C_ID = 0
            .Prot_A_ID = 100
            .Prot_B1_ID = 100
            .Prot_B2_ID = 100
            .Prot_B3_ID = 80
            .Prot_C_ID = 0
            .Fat_ID = 95
            .Ash_ID = 0
            .C12_0_ID = 95.39
            .C14_0_ID = 48.58
            .C16_0_ID = 72.48
            .C16_1_ID = 64
            .C18_0_ID = 72.8
            .C18_1_Trans_ID = 0
            .C18_1_Cis_ID = 66.93
            .C18_2_ID = 77.62
            .C18_3_ID = 77.55
            .OtherLipid_ID = 58.71
            .Ca = 0.3
            .P = 0.76
            .Mg = 0.29
            .K = 2.45
            .S = 0.4
            .Na = 0.08
            .Cl = 0.02
            .Fe = 100
            .Zn = 44
            .Cu = 13
            .Mn = 34
            .Se = 0
            .Co = 0
            .I = 0
            .VitA = 0
            .VitD = 0
            .VitE = 0
            ' These amino acid values match the soybean meal block one for one. They are separate
            ' assignments, so an edit to one does not carry over.
            .Met = 0.83
            .Lys = 6.08
            .Arg = 7.69
            .Thr = 3.03
            .Leu = 6.13
            .Ile = 4.25
            .Val = 3.79
            .His = 2.27
            .Phe = 3.88
            .Trp = 1.64
            .Leucine = 0
            .Isoleucine = 0
            .Valine = 0
            .Ca_BioAvail = 0.6
            .P_BioAvail = 0.7
            .Mg_BioAvail = 0.16
            .K_BioAvail = 0.9
            .S_BioAvail = 1
            .Na_BioAvail = 0.9
            .Cl_BioAvail = 0.9
            .Fe_BioAvail = 0.1
            .Zn_BioAvail = 0.15
            .Cu_BioAvail = 0.04
            .Mn_BioAvail = 0.01
            .Se_BioAvail = 1
            .Co_BioAvail = 1
            .I_BioAvail = 0.85
            .VitA_BioAvail = 1
            .VitD_BioAvail = 1
            .VitE_BioAvail = 1
            .Monensin = 0
            .Lasalocid = 0
            .Decoquinate = 0
            .Yeast = 0
            .Beta_Agonist = 0
            .Virginiamycin = 0
            .Aureomycin = 0
            .Chlortetracycline = 0
            .Oxytetracycline = 0
            .Salinomycin = 0
            .Zinc_Bacitracin = 0
            .Niacin = 0
            .Biotin = 0
            .Choline = 0
            .Chromium = 0
            .Org_Chromium = 0
            .Org_Zinc = 0
            .Org_Copper = 0
            .Org_Manganese = 0
            .Org_Selenium = 0
            .Org_Cobalt = 0
            .Enzymes = 0
            .Toxin_Binders = 0
            .Flavor = 0
        End With

        ' The urea profile is a pure nitrogen source. All carbohydrate, fat and mineral
        ' composition is 0 apart from small Fe and Zn entries.
        With Urea
            .Source = "Elrelor"
            .SourceID = "OPT00016"
            .Name = "Urea"
            .FeedType = "Plant Protein"
            .BasePrice = 0
            .DM = 99
            .Conc = 100
            .Forage = 0
            ' CP is 281, so feed values in these profiles are not confined to 0–100. Any range
            ' check added on CP must allow values above 100.
            .CP = 281
            ' SP and NPN are both 100, and ADIP and NDIP are 0, so the whole protein is soluble
            ' non-protein nitrogen.
            .SP = 100
            .NPN = 100
            .ADIP = 0
            .NDIP = 0
            .Acetic = 0
            .Propionic = 0
            .Butyric = 0
            .Lactic = 0
            .OtherOas = 0
            .Sugar = 0
            .Starch = 0
            .ADF = 0
            .NDF = 0
            .peNDF = 0
            .Lignin = 0
            .Ash = 0
            .L1_RUP_1X = 0
            .EE = 0
            .TFA_EE = 0
            .Glycerol = 0
            .C12_0 = 0
            .C14_0 = 0
            .C16_0 = 0
            .C16_1 = 0
            .C18_0 = 0
            .C18_1_Trans = 0
            .C18_1_Cis = 0
            .C18_2 = 0
            .C18_3 = 0
            .OtherLipid = 0
            .CHO_A1_kd = 0
            .CHO_A2_kd = 0
            .CHO_A3_kd = 0
            .CHO_A4_kd = 0
            .CHO_B1_kd = 0
            .CHO_B2_kd = 0
            .CHO_B3_kd = 0
            .CHO_C_kd = 0
            ' Prot_A_kd is 10000 and Prot_B1_kd is 400, the highest B1 rate in the method. The B2,
            ' B3 and C rates are 0.
            .Prot_A_kd = 10000
            .Prot_B1_kd = 400
            .Prot_B2_kd = 0
            .Prot_B3_kd = 0
            .Prot_C_kd = 0
            .LipolysisRate = 0
            .AdjFactor = 0
            .CHO_A1_ID = 0
            .CHO_A2_ID = 0
            .CHO_A3_ID = 0
            .CHO_A4_ID = 0
            .CHO_B1_ID = 0
            .CHO_B2_ID = 0
            .CHO_B3_ID = 0
            .CHO_C_ID = 0
            ' All protein and carbohydrate _ID fields are 0 here, while the fatty-acid _ID fields
            ' below keep the default plant set even though EE is 0.
            .Prot_A_ID = 0
            .Prot_B1_ID = 0
            .Prot_B2_ID = 0
            .Prot_B3_ID = 0
            .Prot_C_ID = 0
            .Fat_ID = 0
            .Ash_ID = 0
            .C12_0_ID = 95.39
            .C14_0_ID = 48.58
            .C16_0_ID = 72.48
            .C16_1_ID = 64
            .C18_0_ID = 72.8
            .C18_1_Trans_ID = 0
            .C18_1_Cis_ID = 66.93
            .C18_2_ID = 77.62
            .C18_3_ID = 77.55
            .OtherLipid_ID = 58.71
            .Ca = 0
            .P = 0
            .Mg = 0
            .K = 0
            .S = 0
            .Na = 0
            .Cl = 0
            ' Fe of 4 and Zn of 24.5 are the only mineral entries.
            .Fe = 4
            .Zn = 24.5
            .Cu = 0
            .Mn = 0
            .Se = 0
            .Co = 0
            .I = 0
            .VitA = 0
            .VitD = 0
            .VitE = 0
            .Met = 0
            .Lys = 0
            .Arg = 0
            .Thr = 0
            .Leu = 0
            .Ile = 0
            .Val = 0
            .His = 0
            .Phe = 0
            .Trp = 0
            .Leucine = 0
            .Isoleucine = 0
            .Valine = 0
            .Ca_BioAvail = 0.6
            .P_BioAvail = 0.7
            .Mg_BioAvail = 0.16
            .K_BioAvail = 0.9
            .S_BioAvail = 1
            .Na_BioAvail = 0.9
            .Cl_BioAvail = 0.9
            .Fe_BioAvail = 0.1
            .Zn_BioAvail = 0.15
            .Cu_BioAvail = 0.04
            .Mn_BioAvail = 0.01
            .Se_BioAvail = 1
            .Co_BioAvail = 1
            .I_BioAvail = 0.85
            .VitA_BioAvail = 1
            .VitD_BioAvail = 1
            .VitE_BioAvail = 1
            .Monensin = 0
            .Lasalocid = 0
            .Decoquinate = 0
            .Yeast = 0
            .Beta_Agonist = 0
            .Virginiamycin = 0
            .Aureomycin = 0
            .Chlortetracycline = 0
            .Oxytetracycline = 0
            .Salinomycin = 0
            .Zinc_Bacitracin = 0
            .Niacin = 0
            .Biotin = 0
            .Choline = 0
            .Chromium = 0
            .Org_Chromium = 0
            .Org_Zinc = 0
            .Org_Copper = 0
            .Org_Manganese = 0
            .Org_Selenium = 0
            .Org_Cobalt = 0
            .Enzymes = 0
            .Toxin_Binders = 0
            .Flavor = 0
        End With

        ' The plain salt profile carries only sodium and chloride. It lists the same properties as
        ' the other blocks in a different order; inside a With block each property is assigned as
        ' its line runs, so the order does not change the stored values.
        With Salt
            .Source = "Elrelor"
            .SourceID = "OPT00017"
            .Name = "Salt"
            .FeedType = "MinVit"
            .BasePrice = 0
            .DM = 99.5
            ' Conc is 100 here, while the other mineral blocks set Conc to 0.
            .Conc = 100
            .Forage = 0
            .CP = 0
            .SP = 0
            .NPN = 0
            .ADIP = 0
            .NDIP = 0
            .Acetic = 0
            .Propionic = 0
            .Butyric = 0
            .Lactic = 0
            .OtherOas = 0
            .Sugar = 0
            .Starch = 0
            .ADF = 0
            .NDF = 0
            .peNDF = 0
            .Lignin = 0
            .Ash = 100
            .L1_RUP_1X = 0
            .Met = 0
            .Lys = 0
            .Arg = 0
            .Thr = 0
            .Leu = 0
            .Ile = 0
            .Val = 0
            .His = 0
            .Phe = 0
            .Trp = 0
            .Leucine = 0
            .Isoleucine = 0
            .Valine = 0
            .EE = 0
            .TFA_EE = 0
            .Glycerol = 0
            .C12_0 = 0
            .C14_0 = 0
            .C16_0 = 0
            .C16_1 = 0
            .C18_0 = 0
            .C18_1_Trans = 0
            .C18_1_Cis = 0
            .C18_2 = 0
            .C18_3 = 0
            .OtherLipid = 0
            .Ca = 0
            .P = 0
            .Mg = 0
            .K = 0
            .S = 0
            ' Na is 39.34 and Cl is 60.7, with no trace elements, unlike the trace-mineralised
            ' salt.
            .Na = 39.34
            .Cl = 60.7
            .Fe = 0
            .Zn = 0
            .Cu = 0
            .Mn = 0
            .Se = 0
            .Co = 0
            .I = 0
            .VitA = 0
            .VitD = 0
            .VitE = 0
            .Monensin = 0
            .Lasalocid = 0
            .Decoquinate = 0
            .Yeast = 0
            .Beta_Agonist = 0
            .Virginiamycin = 0
            .Aureomycin = 0
            ' The Org_ fields (Org_Chromium to Org_Cobalt) are not assigned in this block or in
            ' the SoyPLUS block, and neither is Ash_ID. Those properties keep whatever value the
            ' object held after construction.
            .Chlortetracycline = 0
            .Oxytetracycline = 0
            .Salinomycin = 0
            .Zinc_Bacitracin = 0
            .Niacin = 0
            .Biotin = 0
            .Choline = 0
            .Chromium = 0
            .Enzymes = 0
            .Toxin_Binders = 0
            .Flavor = 0
            ' The carbohydrate rates and the _ID values further down are set as for an organic
            ' feed: A2 7, A3 5, A4 40, CHO_B1_ID 75, Fat_ID 95. Meanwhile CP, EE and all
            ' carbohydrates are 0.
            .CHO_A1_kd = 0
            .CHO_A2_kd = 7
            .CHO_A3_kd = 5
            .CHO_A4_kd = 40
            .CHO_B1_kd = 0
            .CHO_B2_kd = 0
            .CHO_B3_kd = 0
            .CHO_C_kd = 0
            .Prot_A_kd = 0
            .Prot_B1_kd = 0
            .Prot_B2_kd = 0
            .Prot_B3_kd = 0
            .Prot_C_kd = 0
            .LipolysisRate = 0
            .AdjFactor = 0
            .CHO_A1_ID = 0
            .CHO_A2_ID = 0
            .CHO_A3_ID = 0
            .CHO_A4_ID = 100
            .CHO_B1_ID = 75
            .CHO_B2_ID = 75
            .CHO_B3_ID = 20
            .CHO_C_ID = 0
            .Prot_A_ID = 100
            .Prot_B1_ID = 100
            .Prot_B2_ID = 100
            .Prot_B3_ID = 80
            .Prot_C_ID = 0
            .Fat_ID = 95
            .C12_0_ID = 0
            .C14_0_ID = 0
            .C16_0_ID = 0
            .C16_1_ID = 0
            .C18_0_ID = 0
            .C18_1_Trans_ID = 0
            .C18_1_Cis_ID = 0
            .C18_2_ID = 0
            .C18_3_ID = 0
            .OtherLipid_ID = 0
            .Ca_BioAvail = 0.6
            .P_BioAvail = 0.7
            .Mg_BioAvail = 0.16
            .K_BioAvail = 0.9
            .S_BioAvail = 1
            .Na_BioAvail = 0.9
            .Cl_BioAvail = 0.9
            .Fe_BioAvail = 0.1
            .Zn_BioAvail = 0.15
            .Cu_BioAvail = 0.04
            .Mn_BioAvail = 0.01
            .Se_BioAvail = 1
            .Co_BioAvail = 1
            .I_BioAvail = 0.85
            .VitA_BioAvail = 1
            .VitD_BioAvail = 1
            .VitE_BioAvail = 1
        End With

        ' The SoyPLUS profile is a commercial soy protein. Its fibre and protein fractions fall
        ' between soybean meal and SoyPass, and it uses a mixed fatty-acid _ID set and one altered
        ' bioavailability entry.
        With SoyPLUS
            .Source = "Elrelor"
            .SourceID = "OPT00018"
            .Name = "SoyPLUS"
            .FeedType = "Commercial Plant Protein"
            .BasePrice = 0
            .DM = 89.09
            .Conc = 100
            .Forage = 0
            .CP = 49.84
            .SP = 11
            .NPN = 65
            ' ADIP of 2.427769, NDIP of 20.10433 and Lignin of 1.923077 are carried to many
            ' decimal places, unlike the rounded fractions in most blocks.
            .ADIP = 2.427769
            .NDIP = 20.10433
            .Acetic = 0
            .Propionic = 0
            .Butyric = 0
            .Lactic = 0
            .OtherOas = 0
            .Sugar = 12.78
            .Starch = 2.66
            .ADF = 8.54
            .NDF = 19.24
            .peNDF = 23
            .Lignin = 1.923077
            .Ash = 7.3
            ' L1_RUP_1X is 49. SoyPass sets 60 and soybean meal sets 18.2.
            .L1_RUP_1X = 49
            .Met = 1.55
            .Lys = 6.24
            .Arg = 7.74
            .Thr = 4.18
            .Leu = 8.31
            .Ile = 5.09
            .Val = 5.43
            .His = 2.82
            .Phe = 5.54
            .Trp = 1.27
            .Leucine = 0
            .Isoleucine = 0
            .Valine = 0
            .EE = 7.02
            .TFA_EE = 90.455
            .Glycerol = 0.4200001
            .C12_0 = 0.07950734
            .C14_0 = 0.1085953
            .C16_0 = 13.29118
            .C16_1 = 0.09466574
            .C18_0 = 4.560889
            .C18_1_Trans = 0
            .C18_1_Cis = 19.59991
            .C18_2 = 52.55245
            .C18_3 = 8.622808
            ' OtherLipid is 1.089989. Only this feed and the animal–vegetable blend set OtherLipid
            ' above 0.
            .OtherLipid = 1.089989
            .Ca = 0.44
            .P = 0.78
            .Mg = 0.34
            .K = 2.32
            .S = 0.39
            .Na = 0
            .Cl = 0.09
            .Fe = 102
            .Zn = 45.86
            .Cu = 15.43
            .Mn = 31.14
            .Se = 0.17
            .Co = 0
            .I = 0
            .VitA = 0
            .VitD = 0
            .VitE = 0
            .Monensin = 0
            .Lasalocid = 0
            .Decoquinate = 0
            .Yeast = 0
            .Beta_Agonist = 0
            .Virginiamycin = 0
            .Aureomycin = 0
            .Chlortetracycline = 0
            .Oxytetracycline = 0
            .Salinomycin = 0
            .Zinc_Bacitracin = 0
            .Niacin = 0
            .Biotin = 0
            .Choline = 0
            .Chromium = 0
            .Enzymes = 0
            .Toxin_Binders = 0
            .Flavor = 0
            .CHO_A1_kd = 0
            .CHO_A2_kd = 7
            .CHO_A3_kd = 5
            .CHO_A4_kd = 40
            .CHO_B1_kd = 25
            .CHO_B2_kd = 25
            .CHO_B3_kd = 6
            .CHO_C_kd = 0
            .Prot_A_kd = 10000
            .Prot_B1_kd = 150
            ' Prot_B2_kd is 3.35 and Prot_B3_kd is 0.18. CHO_B2_kd is 25, equal to CHO_B1_kd,
            ' while most feeds use 15.6 for B2.
            .Prot_B2_kd = 3.35
            .Prot_B3_kd = 0.18
            .Prot_C_kd = 0
            ' LipolysisRate is 15, one of the lowest in the method after Megalac's 6.
            .LipolysisRate = 15
            .AdjFactor = 0
            .CHO_A1_ID = 0
            .CHO_A2_ID = 0
            .CHO_A3_ID = 0
            .CHO_A4_ID = 100
            .CHO_B1_ID = 75
            .CHO_B2_ID = 75
            .CHO_B3_ID = 20
            .CHO_C_ID = 0
            .Prot_A_ID = 100
            .Prot_B1_ID = 100
            .Prot_B2_ID = 100
            .Prot_B3_ID = 80
            .Prot_C_ID = 0
            .Fat_ID = 0
            ' This fatty-acid _ID set mixes values from the other sets: C14_0_ID is 75.06,
            ' C18_1_Trans_ID is 78.56, C18_1_Cis_ID is 89.25 (as in Megalac), C18_2_ID is 83 (as
            ' in the fats), and OtherLipid_ID is 58.17.
            .C12_0_ID = 95.39
            .C14_0_ID = 75.06
            .C16_0_ID = 72.48
            .C16_1_ID = 64
            .C18_0_ID = 72.8
            .C18_1_Trans_ID = 78.56
            .C18_1_Cis_ID = 89.25
            .C18_2_ID = 83
            .C18_3_ID = 77.55
            .OtherLipid_ID = 58.17
            .Ca_BioAvail = 0.6
            .P_BioAvail = 0.7
            .Mg_BioAvail = 0.16
            .K_BioAvail = 0.9
            .S_BioAvail = 1
            .Na_BioAvail = 0.9
            .Cl_BioAvail = 0.9
            .Fe_BioAvail = 0.1
            .Zn_BioAvail = 0.15
            .Cu_BioAvail = 0.04
            ' Mn_BioAvail is 0.008 here, against 0.01 in every other feed. It is the only change
            ' SoyPLUS makes to the default bioavailability set.
            .Mn_BioAvail = 0.008
            .Se_BioAvail = 1
            .Co_BioAvail = 1
            .I_BioAvail = 0.85
            .VitA_BioAvail = 1
            .VitD_BioAvail = 1
            .VitE_BioAvail = 1
        End With

        ' The animal–vegetable fat blend mirrors the yellow grease block in its EE, TFA_EE,
        ' Glycerol and fatty-acid _ID values. It differs in its chain profile and its lipolysis
        ' rate, and it has AdjFactor 0.
        With FatVegBlnd
            .Source = "Elrelor"
            .SourceID = "OPT00019"
            .Name = "FatVegBlnd"
            .FeedType = "Animal Fat"
            .BasePrice = 0
            .DM = 99
            .Conc = 100
            .Forage = 0
            .CP = 0
            .SP = 0
            .NPN = 0
            .ADIP = 0
            .NDIP = 0
            .Acetic = 0
            .Propionic = 0
            .Butyric = 0
            .Lactic = 0
            .OtherOas = 0
            .Sugar = 0
            .Starch = 0
            .ADF = 0
            .NDF = 0
            .peNDF = 0
            .Lignin = 0
            .Ash = 0
            .L1_RUP_1X = 0
            .Met = 0
            .Lys = 0
            .Arg = 0
            .Thr = 0
            .Leu = 0
            .Ile = 0
            .Val = 0
            .His = 0
            .Phe = 0
            .Trp = 0
            .Leucine = 0
            .Isoleucine = 0
            .Valine = 0
            .EE = 100
            .TFA_EE = 88
            .Glycerol = 9.68
            ' The chain profile has C12_0 at 4.315, C18_0 at 12.65 and C18_1_Trans at 5.6. The
            ' nine listed chains add to about 98.76 before OtherLipid.
            .C12_0 = 4.315
            .C14_0 = 2.038
            .C16_0 = 21.76
            .C16_1 = 1.172
            .C18_0 = 12.65
            .C18_1_Trans = 5.6
            .C18_1_Cis = 31
            .C18_2 = 18.67
            .C18_3 = 1.552
            .OtherLipid = 1.242996
            .Ca = 0
            .P = 0
            .Mg = 0
            .K = 0
            .S = 0
            .Na = 0
            .Cl = 0
            .Fe = 0
            .Zn = 0
            .Cu = 0
            .Mn = 0
            .Se = 0
            .Co = 0
            .I = 0
            .VitA = 0
            .VitD = 0
            .VitE = 0
            .Monensin = 0
            .Lasalocid = 0
            .Decoquinate = 0
            .Yeast = 0
            .Beta_Agonist = 0
            .Virginiamycin = 0
            .Aureomycin = 0
            .Chlortetracycline = 0
            .Oxytetracycline = 0
            .Salinomycin = 0
            .Zinc_Bacitracin = 0
            .Niacin = 0
            .Biotin = 0
            .Choline = 0
            .Chromium = 0
            .Org_Chromium = 0
            .Org_Zinc = 0
            .Org_Copper = 0
            .Org_Manganese = 0
            .Org_Selenium = 0
            .Org_Cobalt = 0
            .Enzymes = 0
            .Toxin_Binders = 0
            .Flavor = 0
            .CHO_A1_kd = 0
            ' CHO_A2_kd is 6.8 here, against the 7 used by most feeds. The other carbohydrate
            ' rates follow the common 5, 40, 25, 15.6, 5 pattern.
            .CHO_A2_kd = 6.8
            .CHO_A3_kd = 5
            .CHO_A4_kd = 40
            .CHO_B1_kd = 25
            .CHO_B2_kd = 15.6
            .CHO_B3_kd = 5
            .CHO_C_kd = 0
            .Prot_A_kd = 10000
            .Prot_B1_kd = 150
            .Prot_B2_kd = 6
            .Prot_B3_kd = 0.12
            .Prot_C_kd = 0
            ' LipolysisRate is 390, between the 500 of yellow grease and the 300 of the corn
            ' grains.
            .LipolysisRate = 390
            .AdjFactor = 0
            .CHO_A1_ID = 100
            .CHO_A2_ID = 100
            .CHO_A3_ID = 100
            .CHO_A4_ID = 100
            .CHO_B1_ID = 75
            .CHO_B2_ID = 75
            .CHO_B3_ID = 20
            .CHO_C_ID = 0
            .Prot_A_ID = 100
            .Prot_B1_ID = 100
            .Prot_B2_ID = 100
            .Prot_B3_ID = 80
            .Prot_C_ID = 0
            ' Fat_ID is 95 and the fatty-acid _ID values repeat the yellow grease set, including 0
            ' for C18_0_ID and OtherLipid_ID. This block does not assign Ash_ID.
            .Fat_ID = 95
            .C12_0_ID = 95.39
            .C14_0_ID = 48.58
            .C16_0_ID = 72.48
            .C16_1_ID = 64
            .C18_0_ID = 0
            .C18_1_Trans_ID = 78.56
            .C18_1_Cis_ID = 66.93
            .C18_2_ID = 83
            .C18_3_ID = 53.89
            .OtherLipid_ID = 0
            .Ca_BioAvail = 0.6
            .P_BioAvail = 0.7
            .Mg_BioAvail = 0.16
            .K_BioAvail = 0.9
            .S_BioAvail = 1
            .Na_BioAvail = 0.9
            .Cl_BioAvail = 0.9
            .Fe_BioAvail = 0.1
            .Zn_BioAvail = 0.15
            .Cu_BioAvail = 0.04
            .Mn_BioAvail = 0.01
            .Se_BioAvail = 1
            .Co_BioAvail = 1
            .I_BioAvail = 0.85
            .VitA_BioAvail = 1
            .VitD_BioAvail = 1
            .VitE_BioAvail = 1
        End With
    End Sub
#End Region


End Class
