' Routes one named feed value onto the matching property of this feed. A caller passes a label,
' which is either a display caption with units or a short key. The label is matched against fixed
' spellings, and the untyped value is written to the single property that spelling selects. A
' label that matches nothing leaves the feed unchanged and still returns "OK". Any exception
' raised while assigning is rethrown as an ApplicationException that carries only the original
' message.
Partial Public Class clsFeed


#Region "Session Editor"
    ''' <summary>
    ''' Variable picks the target property and Value is stored as given. The first Case that lists
    ''' the label wins, and at most one property is written per call. For example, EditFeedValue("CP
    ''' (%DM)", 18.5) and EditFeedValue("CP", 18.5) both set CP to 18.5 and return "OK".
    ''' </summary>
    Public Function EditFeedValue(ByVal Variable As String, ByVal Value As Object) As String
        ' Value is Object, so any conversion to the property's type happens at the assignment
        ' itself. A value that cannot convert, or a property setter that throws, is caught below
        ' and surfaces as an ApplicationException.
        Try
            ' There is no Case Else. An unknown or misspelled label skips every branch and falls
            ' through to the "OK" return, so the result never tells the caller whether anything
            ' was written.
            Select Case Variable
                Case "Source"
                    Me.Source = Value
                ' Both the spaced caption and the joined key are listed so that either form of the
                ' label reaches the same property. Most branches below follow this caption-or-key
                ' pattern.
                Case "SourceID", "Source ID"
                    Me.SourceID = Value

                Case "Feed Name", "FeedName", "Name"
                    Me.Name = Value

                Case "Feed Type", "FeedType"
                    Me.FeedType = Value

                Case "CompositeID"
                    Me.CompositeID = Value

                ' "EditedBy" here and the "LastEditedBy" branch further down both write
                ' LastEditedBy. Editing by either label therefore has the same effect.
                Case "EditedBy"
                    Me.LastEditedBy = Value

                Case "Purchased?", "Purchased"
                    Me.Purchased = Value

                Case "OnFarm?", "OnFarm"
                    Me.OnFarm = Value

                ' Three spellings, with and without the question mark and space, all land on
                ' VaryDM.
                Case "Vary DM?", "VaryDM?", "VaryDM"
                    Me.VaryDM = Value


                ' Four spellings of the same label are listed explicitly. A caller using any other
                ' capitalisation or form reaches no branch.
                Case "Password", "PWD", "pwd", "password"
                    Me.Password = Value

                Case "Locked"
                    Me.Locked = Value


                ' Four caption variants map to LastUpdateDate. The value is assigned as passed,
                ' with no date parsing done in this method.
                Case "LastUpdateDate", "Last Update Date", "Last Update", "LastUpdate"
                    Me.LastUpdateDate = Value

                ' This is a second set of labels for LastEditedBy, alongside the "EditedBy" branch
                ' above. Whichever label arrives, the same property is overwritten.
                Case "LastEditedBy", "Last Edited By", "Edited By"
                    Me.LastEditedBy = Value

                Case "Available", "Available?"
                    Me.Available = Value


                ' The metric and imperial captions both store the number unchanged into Density.
                ' No unit conversion happens here, so 600 sent under either caption is stored as
                ' 600, and the caller must supply the unit the property expects.
                Case "Density", "Density (kg/cu. m)", "Density (lbs/cu. ft)"
                    Me.Density = Value


                ' Four spellings of the data-source label share one branch.
                Case "Feed Data Source", "Data Source", "FeedDataSource", "DataSource"
                    Me.FeedDataSource = Value
                ' As with Density, the per-MT and per-ton captions both store the raw number into
                ' BasePrice without conversion.
                Case "Base Price ($/MT)", "Base Price ($/ton)", "BasePrice", "Base Price ($/Ton)"
                    Me.BasePrice = Value


                    'Chemical Composition
                Case "DM (%)", "DM"
                    ' The chemical-composition branches start here. Each pairs a caption carrying
                    ' its unit, such as "(%DM)", with a bare short key.
                    Me.DM = Value

                Case "Conc (%DM)", "Conc"
                    Me.Conc = Value

                Case "Forage (%DM)", "Forage"
                    Me.Forage = Value

                Case "CP (%DM)", "CP"
                    Me.CP = Value

                Case "SP (%CP)", "SP"
                    Me.SP = Value

                ' "Ammonia (CPE, %SP)" is an extra caption that also writes NPN. A value sent
                ' under that caption replaces whatever NPN held.
                Case "NPN (%SP)", "NPN", "Ammonia (CPE, %SP)"
                    Me.NPN = Value

                Case "ADIP (%CP)", "ADIP"
                    Me.ADIP = Value

                Case "NDIP (%CP)", "NDIP"
                    Me.NDIP = Value

                ' The caption "IUN (%CP)" and the key "IUN_Ross" both target IUN_Ross.
                Case "IUN (%CP)", "IUN_Ross"
                    Me.IUN_Ross = Value

                Case "Acetic (%DM)", "Acetic"
                    Me.Acetic = Value

                Case "Propionic (%DM)", "Propionic"
                    Me.Propionic = Value

                Case "Butyric (%DM)", "Butyric"
                    Me.Butyric = Value

                Case "Lactic (%DM)", "Lactic"
                    Me.Lactic = Value

                Case "Other OAs (%DM)", "OtherOas"
                    Me.OtherOas = Value

                Case "Sugar (%DM)", "Sugar"
                    Me.Sugar = Value

                Case "Starch (%DM)", "Starch"
                    Me.Starch = Value

                Case "ADF (%DM)", "ADF"
                    Me.ADF = Value

                ' Four NDF caption forms, including the "aNDF" and "aNDFom" captions, all write
                ' the single NDF property.
                Case "NDF (%DM)", "NDF", "aNDF (%DM)", "aNDFom (%DM)"
                    Me.NDF = Value

                ' "pef" and "pef (%)" are accepted as aliases for peNDF alongside its own caption
                ' and key.
                Case "peNDF (%NDF)", "peNDF", "pef", "pef (%)"
                    Me.peNDF = Value

                Case "Lignin (%NDF)", "Lignin"
                    Me.Lignin = Value

                Case "Ash (%DM)", "Ash"
                    Me.Ash = Value

                ' These %DM captions are distinct strings from the %CP and %NDF captions above.
                ' "NDIP (%DM)" therefore writes NDIP_DM, not NDIP.
                Case "NDIP (%DM)", "NDIP_DM"
                    Me.NDIP_DM = Value

                Case "ADIP (%DM)", "ADIP_DM"
                    Me.ADIP_DM = Value

                Case "Lignin (%DM)", "Lignin_DM"
                    Me.Lignin_DM = Value

                ' Only the full caption and the key "L1_RUP_1X" reach this property.
                Case "Level-1 RUP-1X (%CP)", "L1_RUP_1X"
                    Me.L1_RUP_1X = Value

                ' The amino-acid branches each pair an upper-case "(%CP)" caption with a
                ' mixed-case short key, such as "MET (%CP)" with "Met".
                Case "MET (%CP)", "Met"
                    Me.Met = Value

                Case "LYS (%CP)", "Lys"
                    Me.Lys = Value

                Case "ARG (%CP)", "Arg"
                    Me.Arg = Value

                Case "THR (%CP)", "Thr"
                    Me.Thr = Value

                Case "LEU (%CP)", "Leu"
                    Me.Leu = Value

                Case "ILE (%CP)", "Ile"
                    Me.Ile = Value

                Case "VAL (%CP)", "Val"
                    Me.Val = Value

                Case "HIS (%CP)", "His"
                    Me.His = Value

                Case "PHE (%CP)", "Phe"
                    Me.Phe = Value

                Case "TRP (%CP)", "Trp"
                    Me.Trp = Value

                ' These "(%DM)" amino-acid captions write Leucine, Isoleucine and Valine. Those
                ' properties are separate from Leu, Ile and Val above.
                Case "Leucine (%DM)", "Leucine"
                    Me.Leucine = Value

                Case "Isoleucine (%DM)", "Isoleucine"
                    Me.Isoleucine = Value

                Case "Valine (%DM)", "Valine"
                    Me.Valine = Value

                ' Ether extract accepts "EE", "EE (%DM)" and the long caption. All three write EE.
                Case "Ether Extract (%DM)", "EE", "EE (%DM)"
                    Me.EE = Value

                Case "TFA (%EE)", "TFA_EE"
                    Me.TFA_EE = Value

                Case "Glycerol (%DM)", "Glycerol"
                    Me.Glycerol = Value

                ' Fatty-acid captions use a colon, as in "C12:0". The matching keys use an
                ' underscore, as in "C12_0". Either form selects the same property.
                Case "C12:0 (%TFA)", "C12_0"
                    Me.C12_0 = Value

                Case "C14:0 (%TFA)", "C14_0"
                    Me.C14_0 = Value

                Case "C16:0 (%TFA)", "C16_0"
                    Me.C16_0 = Value

                Case "C16:1 (%TFA)", "C16_1"
                    Me.C16_1 = Value

                Case "C18:0 (%TFA)", "C18_0"
                    Me.C18_0 = Value

                Case "C18:1 Trans (%TFA)", "C18_1_Trans"
                    Me.C18_1_Trans = Value

                Case "C18:1 Cis (%TFA)", "C18_1_Cis"
                    Me.C18_1_Cis = Value

                Case "C18:2 (%TFA)", "C18_2"
                    Me.C18_2 = Value

                Case "C18:3 (%TFA)", "C18_3"
                    Me.C18_3 = Value

                Case "OtherLipid (%TFA)", "OtherLipid"
                    Me.OtherLipid = Value


                ' The mineral branches that follow are labelled "(%DM)". The trace minerals from
                ' Fe onward are labelled "(ppm)".
                Case "Ca (%DM)", "Ca"
                    Me.Ca = Value

                Case "P (%DM)", "P"
                    Me.P = Value

                Case "Mg (%DM)", "Mg"
                    Me.Mg = Value

                Case "K (%DM)", "K"
                    Me.K = Value

                Case "S (%DM)", "S"
                    Me.S = Value

                Case "Na (%DM)", "Na"
                    Me.Na = Value

                Case "Cl (%DM)", "Cl"
                    Me.Cl = Value

                ' Trace-mineral branches store the ppm number as passed.
                Case "Fe (ppm)", "Fe"
                    Me.Fe = Value

                Case "Zn (ppm)", "Zn"
                    Me.Zn = Value

                Case "Cu (ppm)", "Cu"
                    Me.Cu = Value

                Case "Mn (ppm)", "Mn"
                    Me.Mn = Value

                Case "Se (ppm)", "Se"
                    Me.Se = Value

                Case "Co (ppm)", "Co"
                    Me.Co = Value

                Case "I (ppm)", "I"
                    Me.I = Value


                ' The per-kg and per-lb vitamin captions store the same number unchanged. Sending
                ' 2.5 under "Vit-A (KIU/lb)" stores 2.5 in VitA.
                Case "Vit-A (KIU/kg)", "Vit-A (KIU/lb)", "VitA"
                    Me.VitA = Value

                Case "Vit-D (KIU/kg)", "Vit-D (KIU/lb)", "VitD"
                    Me.VitD = Value

                Case "Vit-E (IU/kg)", "Vit-E (IU/lb)", "VitE"
                    Me.VitE = Value

                ' The CHO kd branches each accept the caption with "(%/hr)" or the underscored
                ' key.
                Case "CHO-A1 kd (%/hr)", "CHO_A1_kd"
                    Me.CHO_A1_kd = Value

                Case "CHO-A2 kd (%/hr)", "CHO_A2_kd"
                    Me.CHO_A2_kd = Value

                Case "CHO-A3 kd (%/hr)", "CHO_A3_kd"
                    Me.CHO_A3_kd = Value

                Case "CHO-A4 kd (%/hr)", "CHO_A4_kd"
                    Me.CHO_A4_kd = Value

                Case "CHO-B1 kd (%/hr)", "CHO_B1_kd"
                    Me.CHO_B1_kd = Value

                Case "CHO-B2 kd (%/hr)", "CHO_B2_kd"
                    Me.CHO_B2_kd = Value

                Case "CHO-B3 kd (%/hr)", "CHO_B3_kd"
                    Me.CHO_B3_kd = Value

                Case "CHO-C kd (%/hr)", "CHO_C_kd"
                    Me.CHO_C_kd = Value

                ' The Prt kd captions below have no short-key alias, so only these exact captions
                ' reach them. Each caption writes the property named in its branch: A1 writes
                ' Prot_A_kd, A2 writes Prot_B1_kd, B1 writes Prot_B2_kd and B2 writes Prot_B3_kd.
                Case "Prt-A1 kd (%/hr)"
                    Me.Prot_A_kd = Value

                Case "Prt-A2 kd (%/hr)"
                    Me.Prot_B1_kd = Value

                Case "Prt-B1 kd (%/hr)"
                    Me.Prot_B2_kd = Value

                Case "Prt-B2 kd (%/hr)"
                    Me.Prot_B3_kd = Value

                ' Unlike the four Prt kd branches above, Prt-C kd also accepts the key "Prt_C_kd".
                Case "Prt-C kd (%/hr)", "Prt_C_kd"
                    Me.Prot_C_kd = Value

                ' Single-value tuning inputs: LipolysisRate and AdjFactor, each reachable by
                ' caption or key.
                Case "Lipolysis Rate (%/hr)", "LipolysisRate"
                    Me.LipolysisRate = Value

                Case "Adjustment Factor", "AdjFactor"
                    Me.AdjFactor = Value

                ' The CHO ID branches mirror the kd block above, with captions in "(%DM)".
                Case "CHO-A1 ID (%DM)", "CHO_A1_ID"
                    Me.CHO_A1_ID = Value

                Case "CHO-A2 ID (%DM)", "CHO_A2_ID"
                    Me.CHO_A2_ID = Value

                Case "CHO-A3 ID (%DM)", "CHO_A3_ID"
                    Me.CHO_A3_ID = Value

                Case "CHO-A4 ID (%DM)", "CHO_A4_ID"
                    Me.CHO_A4_ID = Value

                Case "CHO-B1 ID (%DM)", "CHO_B1_ID"
                    Me.CHO_B1_ID = Value

                Case "CHO-B2 ID (%DM)", "CHO_B2_ID"
                    Me.CHO_B2_ID = Value

                Case "CHO-B3 ID (%DM)", "CHO_B3_ID"
                    Me.CHO_B3_ID = Value

                Case "CHO-C ID (%DM)", "CHO_C_ID"
                    Me.CHO_C_ID = Value

                ' As with the kd block, the Prt ID captions have no short keys. A1 writes
                ' Prot_A_ID, A2 writes Prot_B1_ID, B1 writes Prot_B2_ID and B2 writes Prot_B3_ID.
                Case "Prt-A1 ID (%DM)"
                    Me.Prot_A_ID = Value

                Case "Prt-A2 ID (%DM)"
                    Me.Prot_B1_ID = Value

                Case "Prt-B1 ID (%DM)"
                    Me.Prot_B2_ID = Value

                Case "Prt-B2 ID (%DM)"
                    Me.Prot_B3_ID = Value

                ' Prot_C_ID accepts both "Prot-C" and "Prt-C" caption spellings plus its key.
                Case "Prot-C ID (%DM)", "Prot_C_ID", "Prt-C ID (%DM)"
                    Me.Prot_C_ID = Value

                Case "Fat ID (%DM)", "Fat_ID"
                    Me.Fat_ID = Value

                Case "C12:0 ID (%DM)", "C12_0_ID"
                    Me.C12_0_ID = Value

                Case "C14:0 ID (%DM)", "C14_0_ID"
                    Me.C14_0_ID = Value

                Case "C16:0 ID (%DM)", "C16_0_ID"
                    Me.C16_0_ID = Value

                Case "C16:1 ID (%DM)", "C16_1_ID"
                    Me.C16_1_ID = Value

                Case "C18:0 ID (%DM)", "C18_0_ID"
                    Me.C18_0_ID = Value

                Case "C18:1 Trans ID (%DM)", "C18_1_Trans_ID"
                    Me.C18_1_Trans_ID = Value

                Case "C18:1 Cis ID (%DM)", "C18_1_Cis_ID"
                    Me.C18_1_Cis_ID = Value

                Case "C18:2 ID (%DM)", "C18_2_ID"
                    Me.C18_2_ID = Value

                Case "C18:3 ID (%DM)", "C18_3_ID"
                    Me.C18_3_ID = Value

                Case "Other Lipid ID (%DM)", "OtherLipid_ID"
                    Me.OtherLipid_ID = Value

                ' Bioavailability branches for the macro-minerals use "(g/g)" captions. The trace
                ' minerals below use "(mg/mg)" and the vitamins "(IU/IU)".
                Case "Ca Bioavailability (g/g)", "Ca_BioAvail"
                    Me.Ca_BioAvail = Value

                Case "P Bioavailability (g/g)", "P_BioAvail"
                    Me.P_BioAvail = Value

                Case "Mg Bioavailability (g/g)", "Mg_BioAvail"
                    Me.Mg_BioAvail = Value

                Case "K Bioavailability (g/g)", "K_BioAvail"
                    Me.K_BioAvail = Value

                Case "S Bioavailability (g/g)", "S_BioAvail"
                    Me.S_BioAvail = Value

                Case "Na Bioavailability (g/g)", "Na_BioAvail"
                    Me.Na_BioAvail = Value

                Case "Cl Bioavailability (g/g)", "Cl_BioAvail"
                    Me.Cl_BioAvail = Value

                Case "Fe Bioavailability (mg/mg)", "Fe_BioAvail"
                    Me.Fe_BioAvail = Value

                Case "Zn Bioavailability (mg/mg)", "Zn_BioAvail"
                    Me.Zn_BioAvail = Value

                Case "Cu Bioavailability (mg/mg)", "Cu_BioAvail"
                    Me.Cu_BioAvail = Value

                Case "Mn Bioavailability (mg/mg)", "Mn_BioAvail"
                    Me.Mn_BioAvail = Value

                Case "Se Bioavailability (mg/mg)", "Se_BioAvail"
                    Me.Se_BioAvail = Value

                Case "Co Bioavailability (mg/mg)", "Co_BioAvail"
                    Me.Co_BioAvail = Value

                Case "I Bioavailability (mg/mg)", "I_BioAvail"
                    Me.I_BioAvail = Value

                Case "Vit-A Bioavailability (IU/IU)", "VitA_BioAvail"
                    Me.VitA_BioAvail = Value

                Case "Vit-D Bioavailability (IU/IU)", "VitD_BioAvail"
                    Me.VitD_BioAvail = Value

                Case "Vit-E Bioavailability (IU/IU)", "VitE_BioAvail"
                    Me.VitE_BioAvail = Value

                ' The NASEM bioavailability set writes a separate group of *_NASEM properties.
                ' Setting one set leaves the other untouched.
                Case "Ca Bioavailability NASEM (g/g)", "Ca_BioAvail_NASEM"
                    Me.Ca_BioAvail_NASEM = Value

                Case "P Bioavailability NASEM (g/g)", "P_BioAvail_NASEM"
                    Me.P_BioAvail_NASEM = Value

                Case "Mg Bioavailability NASEM (g/g)", "Mg_BioAvail_NASEM"
                    Me.Mg_BioAvail_NASEM = Value

                Case "K Bioavailability NASEM (g/g)", "K_BioAvail_NASEM"
                    Me.K_BioAvail_NASEM = Value

                Case "S Bioavailability NASEM (g/g)", "S_BioAvail_NASEM"
                    Me.S_BioAvail_NASEM = Value

                Case "Na Bioavailability NASEM (g/g)", "Na_BioAvail_NASEM"
                    Me.Na_BioAvail_NASEM = Value

                Case "Cl Bioavailability NASEM (g/g)", "Cl_BioAvail_NASEM"
                    Me.Cl_BioAvail_NASEM = Value

                Case "Fe Bioavailability NASEM (mg/mg)", "Fe_BioAvail_NASEM"
                    Me.Fe_BioAvail_NASEM = Value

                Case "Zn Bioavailability NASEM (mg/mg)", "Zn_BioAvail_NASEM"
                    Me.Zn_BioAvail_NASEM = Value

                Case "Cu Bioavailability NASEM (mg/mg)", "Cu_BioAvail_NASEM"
                    Me.Cu_BioAvail_NASEM = Value

                Case "Mn Bioavailability NASEM (mg/mg)", "Mn_BioAvail_NASEM"
                    Me.Mn_BioAvail_NASEM = Value

                Case "Se Bioavailability NASEM (mg/mg)", "Se_BioAvail_NASEM"
                    Me.Se_BioAvail_NASEM = Value

                Case "Co Bioavailability NASEM (mg/mg)", "Co_BioAvail_NASEM"
                    Me.Co_BioAvail_NASEM = Value

                Case "I Bioavailability NASEM (mg/mg)", "I_BioAvail_NASEM"
                    Me.I_BioAvail_NASEM = Value

                Case "Vit-A Bioavailability NASEM (IU/IU)", "VitA_BioAvail_NASEM"
                    Me.VitA_BioAvail_NASEM = Value

                Case "Vit-D Bioavailability NASEM (IU/IU)", "VitD_BioAvail_NASEM"
                    Me.VitD_BioAvail_NASEM = Value

                Case "Vit-E Bioavailability NASEM (IU/IU)", "VitE_BioAvail_NASEM"
                    Me.VitE_BioAvail_NASEM = Value

                ' The additive branches from here to Flavor mostly accept a single bare name.
                Case "Monensin"
                    Me.Monensin = Value

                Case "Chromium"
                    Me.Chromium = Value

                Case "Lasalocid"
                    Me.Lasalocid = Value

                Case "Decoquinate"
                    Me.Decoquinate = Value

                Case "Yeast"
                    Me.Yeast = Value

                ' Four spellings, including the ppm caption, all write Beta_Agonist.
                Case "Beta Agonist", "BetaAgonist", "Beta_Agonist (ppm)", "Beta_Agonist"
                    Me.Beta_Agonist = Value

                Case "Virginiamycin"
                    Me.Virginiamycin = Value

                Case "Aureomycin"
                    Me.Aureomycin = Value


                Case "Chlortetracycline"
                    Me.Chlortetracycline = Value

                Case "Oxytetracycline"
                    Me.Oxytetracycline = Value

                Case "Salinomycin"
                    Me.Salinomycin = Value

                Case "Zinc Bacitracin", "ZincBacitracin", "Zinc_Bacitracin (ppm)"
                    Me.Zinc_Bacitracin = Value

                ' These three vitamin-like additives take a "(%DM)" caption or a bare key.
                Case "Niacin (%DM)", "Niacin"
                    Me.Niacin = Value

                Case "Biotin (%DM)", "Biotin"
                    Me.Biotin = Value

                Case "Choline (%DM)", "Choline"
                    Me.Choline = Value

                ' "Chromium (%DM)" writes the same Chromium property as the bare "Chromium" branch
                ' above. Whichever is edited last holds the value.
                Case "Chromium (%DM)"
                    Me.Chromium = Value

                ' The organic-fraction branches store each share as passed, relative to its
                ' mineral as the caption states.
                Case "Organic Chromium (%Chromium)", "Org_Chromium"
                    Me.Org_Chromium = Value

                Case "Organic Zinc (%Zn)", "Org_Zinc"
                    Me.Org_Zinc = Value

                Case "Organic Copper (%Cu)", "Org_Copper"
                    Me.Org_Copper = Value

                Case "Organic Manganese (%Mn)", "Org_Manganese"
                    Me.Org_Manganese = Value

                Case "Organic Selenium (%Se)", "Org_Selenium"
                    Me.Org_Selenium = Value

                Case "Organic Cobalt (%Co)", "Org_Cobalt"
                    Me.Org_Cobalt = Value

                Case "Enzymes"
                    Me.Enzymes = Value

                Case "Toxin Binders", "ToxinBinders", "Toxin_Binders (act/kg)"
                    Me.Toxin_Binders = Value

                Case "Flavor"
                    Me.Flavor = Value

                ' The per-kg and per-lb captions store the same number with no conversion. The
                ' LDC, LBC, DC, RH, GF and DP groups each carry Min, Max, SafeMin and SafeMax.
                ' This method does not compare them or enforce any ordering between them.
                Case "LDC Opt. Min (kg)", "LDC Opt. Min (lb)", "LDC_Opt_Min"
                    Me.LDC_Opt_Min = Value

                Case "LDC Opt. Max (kg)", "LDC Opt. Max (lb)", "LDC_Opt_Max"
                    Me.LDC_Opt_Max = Value

                Case "LDC Opt. Safe Min (kg)", "LDC Opt. Safe Min (lb)", "LDC_Opt_SafeMin"
                    Me.LDC_Opt_SafeMin = Value

                Case "LDC Opt. Safe Max (kg)", "LDC Opt. Safe Max (lb)", "LDC_Opt_SafeMax"
                    Me.LDC_Opt_SafeMax = Value

                Case "LBC Opt. Min (kg)", "LBC Opt. Min (lb)", "LBC_Opt_Min"
                    Me.LBC_Opt_Min = Value

                Case "LBC Opt. Max (kg)", "LBC Opt. Max (lb)", "LBC_Opt_Max"
                    Me.LBC_Opt_Max = Value

                Case "LBC Opt. Safe Min (kg)", "LBC Opt. Safe Min (lb)", "LBC_Opt_SafeMin"
                    Me.LBC_Opt_SafeMin = Value

                Case "LBC Opt. Safe Max (kg)", "LBC Opt. Safe Max (lb)", "LBC_Opt_SafeMax"
                    Me.LBC_Opt_SafeMax = Value

                ' The DC group follows the same four-bound pattern as the groups above it.
                Case "DC Opt. Min (kg)", "DC Opt. Min (lb)", "DC_Opt_Min"
                    Me.DC_Opt_Min = Value

                Case "DC Opt. Max (kg)", "DC Opt. Max (lb)", "DC_Opt_Max"
                    Me.DC_Opt_Max = Value

                Case "DC Opt. Safe Min (kg)", "DC Opt. Safe Min (lb)", "DC_Opt_SafeMin"
                    Me.DC_Opt_SafeMin = Value

                Case "DC Opt. Safe Max (kg)", "DC Opt. Safe Max (lb)", "DC_Opt_SafeMax"
                    Me.DC_Opt_SafeMax = Value

                Case "RH Opt. Min (kg)", "RH Opt. Min (lb)", "RH_Opt_Min"
                    Me.RH_Opt_Min = Value

                Case "RH Opt. Max (kg)", "RH Opt. Max (lb)", "RH_Opt_Max"
                    Me.RH_Opt_Max = Value

                Case "RH Opt. Safe Min (kg)", "RH Opt. Safe Min (lb)", "RH_Opt_SafeMin"
                    Me.RH_Opt_SafeMin = Value

                Case "RH Opt. Safe Max (kg)", "RH Opt. Safe Max (lb)", "RH_Opt_SafeMax"
                    Me.RH_Opt_SafeMax = Value

                Case "GF Opt. Min (kg)", "GF Opt. Min (lb)", "GF_Opt_Min"
                    Me.GF_Opt_Min = Value

                Case "GF Opt. Max (kg)", "GF Opt. Max (lb)", "GF_Opt_Max"
                    Me.GF_Opt_Max = Value

                Case "GF Opt. Safe Min (kg)", "GF Opt. Safe Min (lb)", "GF_Opt_SafeMin"
                    Me.GF_Opt_SafeMin = Value

                Case "GF Opt. Safe Max (kg)", "GF Opt. Safe Max (lb)", "GF_Opt_SafeMax"
                    Me.GF_Opt_SafeMax = Value

                Case "DP Opt. Min (kg)", "DP Opt. Min (lb)", "DP_Opt_Min"
                    Me.DP_Opt_Min = Value

                Case "DP Opt. Max (kg)", "DP Opt. Max (lb)", "DP_Opt_Max"
                    Me.DP_Opt_Max = Value

                Case "DP Opt. Safe Min (kg)", "DP Opt. Safe Min (lb)", "DP_Opt_SafeMin"
                    Me.DP_Opt_SafeMin = Value

                Case "DP Opt. Safe Max (kg)", "DP Opt. Safe Max (lb)", "DP_Opt_SafeMax"
                    Me.DP_Opt_SafeMax = Value

                ' The default-amount branches accept only their exact property names, with no
                ' caption form.
                Case "LDC_DefaultAmt"
                    Me.LDC_DefaultAmt = Value
                Case "LBC_DefaultAmt"
                    Me.LBC_DefaultAmt = Value
                Case "DC_DefaultAmt"
                    Me.DC_DefaultAmt = Value
                Case "RH_DefaultAmt"
                    Me.RH_DefaultAmt = Value
                Case "GF_DefaultAmt"
                    Me.GF_DefaultAmt = Value
                Case "DP_DefaultAmt"
                    Me.DP_DefaultAmt = Value
                ' These in-vitro digestibility inputs accept the bare key or a caption with units.
                Case "uNDF", "uNDF (%DM)"
                    Me.uNDF = Value
                Case "dNDF_x", "dNDF_x (%NDF)"
                    Me.dNDF_x = Value
                Case "dStarch2", "dStarch2 (%Starch)"
                    Me.dStarch2 = Value
                Case "dStarch7", "dStarch7 (%Starch)"
                    Me.dStarch7 = Value
                ' The branches from here to the end accept only their exact property names.
                Case "dNDF_In_Vitro_Hours"
                    Me.dNDF_In_Vitro_Hours = Value

                Case "uNDF_For_CHO_C"
                    Me.uNDF_For_CHO_C = Value
                Case "dNDF_12HR"
                    Me.dNDF_12HR = Value
                Case "dNDF_30HR"
                    Me.dNDF_30HR = Value
                Case "dNDF_72HR"
                    Me.dNDF_72HR = Value
                Case "dNDF_120HR"
                    Me.dNDF_120HR = Value
                Case "dNDF_240HR"
                    Me.dNDF_240HR = Value
                ' Use_UN_Ross and RUN_Ross are written as passed, with no check against IUN_Ross
                ' set earlier in the Select.
                Case "Use_UN_Ross"
                    Me.Use_UN_Ross = Value
                Case "RUN_Ross"
                    Me.RUN_Ross = Value

            End Select

            ' This value is reached for both matched and unmatched labels. Failures never return
            ' here; they arrive only as exceptions.
            Return "OK"
        Catch ex As Exception
            ' Only ex.Message is carried forward. The new exception does not attach the original
            ' exception as its inner exception, and it has its own stack trace.
            Throw New ApplicationException(ex.Message)
        End Try
    End Function
#End Region

End Class
