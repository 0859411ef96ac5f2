Partial Module DatabaseOperations

    ''' <summary>
    ''' Writes one value into one column of one stored feed record and does nothing else. A long
    ''' Select Case turns the caller's label into a column name and a table number (0 for FarmFeeds,
    ''' 1 to 4 for FeedData1 to FeedData4). A second Select Case then builds a matching UPDATE for
    ''' that table. The row is found by the Source, SourceID and FeedName triple. The shared
    ''' connection Sim_CN is opened if it is closed and is left open afterwards, so later calls
    ''' reuse it. A label that matches no case returns before any SQL is built, so no error is
    ''' raised and nothing is written.
    ''' </summary>
    Public Sub FarmDB_Edit_SingletonFeed(ByVal Source As String, ByVal SourceID As String, ByVal FeedName As String, ByVal Variable As String, ByVal Val As Object)
        'Edits or updates an exisiting feed in the user's "FarmFeeds" table 

        Dim Query As String = ""
        ' Vals starts as the caller's object, so a case that does not convert it passes Val
        ' through unchanged. Only the parameter branch below reads Vals, so a conversion made in a
        ' case takes effect only when Val is not numeric or the target column holds text.
        Dim Vals As Object = Val
        ' Tbl keeps its default of 0 unless a matched case sets it. Every case sets it explicitly,
        ' Password included.
        Dim Tbl As Integer = 0 '0 = FarmFeeds table
        ', 1 = FeedData1 table
        ', 2 = FeedData2 table
        ', 3 = FeedData3 table
        ', 4 = FeedData4 table

        Dim Cmd As OleDb.OleDbCommand


        ' Only a Closed connection is opened here. The method never closes Sim_CN, so the
        ' connection stays open for the next database call.
        If Sim_CN.State = ConnectionState.Closed Then Sim_CN.Open()
        ' DBCol is always assigned before it is used, because every matching case sets it and Case
        ' Else leaves the method.
        Dim DBCol As String 'column name in the target table
        ' Each case accepts several spellings of a label, such as a display label with units and a
        ' bare code. They all resolve to one column and one table. Case matching is exact string
        ' comparison, so a label that differs from these literals falls through to Case Else.
        Select Case Variable

            ' Password is the only label routed to the FarmFeeds table, where its column is PWD.
            Case "Password" : DBCol = "PWD" : Vals = CStr(Val) : Tbl = 0
            Case "Feed Type", "FeedType" : DBCol = "FeedType" : Vals = CStr(Val) : Tbl = 1
            Case "VaryDM", "Vary DM", "Vary DM?" : DBCol = "VaryDM" : Tbl = 1
            ' Subtracting Ticks Mod TicksPerSecond (10,000,000) drops the fractional second. For
            ' example, 10:15:30.4567 becomes 10:15:30.0000, so only whole seconds are stored. A
            ' Date value is not numeric to IsNumeric, so it reaches the parameter branch and this
            ' truncated Vals is the value bound.
            Case "LastUpdateDate", "Last Update Date", "Last Update", "LastUpdate" : DBCol = "LastUpdateDate" : Vals = New Date(CDate(Val).Ticks - CDate(Val).Ticks Mod TimeSpan.TicksPerSecond) : Tbl = 1
            Case "LastEditedBy", "Last Edited By", "Edited By", "EditedBy" : DBCol = "LastEditedBy" : Vals = CStr(Val) : Tbl = 1
            ' These labels are built from CNCPS_Main.Settings.CurrencyUnits each time the Select
            ' runs. With units X, only "Base Price (X/MT)", "Base Price (X/ton)" or "BasePrice"
            ' match, so a label built with a different units string is ignored.
            Case "Base Price (" & CNCPS_Main.Settings.CurrencyUnits & "/MT)", "Base Price (" & CNCPS_Main.Settings.CurrencyUnits & "/ton)", "BasePrice" : DBCol = "BasePrice" : Tbl = 1
            Case "Purchased", "Purchased?" : DBCol = "Purchased" : Tbl = 1
            Case "OnFarm", "OnFarm?", "On Farm", "On Farm?" : DBCol = "OnFarm" : Tbl = 1
            Case "Available", "Available?" : DBCol = "Available" : Tbl = 1
            ' Metric and imperial labels write to the same Density column. The value is stored
            ' exactly as given, and nothing here converts units.
            Case "Density", "Density (kg/cu. m)", "Density (lbs/cu. ft)" : DBCol = "Density" : Tbl = 1
            Case "Feed Data Source", "Data Source", "FeedDataSource", "DataSource" : DBCol = "FeedDataSource" : Vals = CStr(Val) : Tbl = 1
            Case "MinCompAmt", "Min Composite Amt" : DBCol = "MinCompAmt" : Tbl = 1
            Case "MaxCompAmt", "Max Composite Amt" : DBCol = "MaxCompAmt" : Tbl = 1

            ' Each prefix group has its own DefaultAmt column in FeedData1. Only the exact code
            ' name is accepted for these.
            Case "LDC_DefaultAmt" : DBCol = "LDC_DefaultAmt" : Tbl = 1
            Case "LBC_DefaultAmt" : DBCol = "LBC_DefaultAmt" : Tbl = 1
            Case "DC_DefaultAmt" : DBCol = "DC_DefaultAmt" : Tbl = 1
            Case "RH_DefaultAmt" : DBCol = "RH_DefaultAmt" : Tbl = 1
            Case "GF_DefaultAmt" : DBCol = "GF_DefaultAmt" : Tbl = 1
            Case "DP_DefaultAmt" : DBCol = "DP_DefaultAmt" : Tbl = 1

            ' Every prefix group has four optimisation bounds: Min, Max, SafeMin and SafeMax. The
            ' groups that follow repeat this pattern, and all of them go to FeedData1.
            Case "LDC_Opt_Min" : DBCol = "LDC_Opt_Min" : Tbl = 1
            Case "LDC_Opt_Max" : DBCol = "LDC_Opt_Max" : Tbl = 1
            Case "LDC_Opt_SafeMin" : DBCol = "LDC_Opt_SafeMin" : Tbl = 1
            Case "LDC_Opt_SafeMax" : DBCol = "LDC_Opt_SafeMax" : Tbl = 1

            Case "LBC_Opt_Min" : DBCol = "LBC_Opt_Min" : Tbl = 1
            Case "LBC_Opt_Max" : DBCol = "LBC_Opt_Max" : Tbl = 1
            Case "LBC_Opt_SafeMin" : DBCol = "LBC_Opt_SafeMin" : Tbl = 1
            Case "LBC_Opt_SafeMax" : DBCol = "LBC_Opt_SafeMax" : Tbl = 1

            Case "DC_Opt_Min" : DBCol = "DC_Opt_Min" : Tbl = 1
            Case "DC_Opt_Max" : DBCol = "DC_Opt_Max" : Tbl = 1
            Case "DC_Opt_SafeMin" : DBCol = "DC_Opt_SafeMin" : Tbl = 1
            Case "DC_Opt_SafeMax" : DBCol = "DC_Opt_SafeMax" : Tbl = 1

            Case "RH_Opt_Min" : DBCol = "RH_Opt_Min" : Tbl = 1
            Case "RH_Opt_Max" : DBCol = "RH_Opt_Max" : Tbl = 1
            Case "RH_Opt_SafeMin" : DBCol = "RH_Opt_SafeMin" : Tbl = 1
            Case "RH_Opt_SafeMax" : DBCol = "RH_Opt_SafeMax" : Tbl = 1

            Case "GF_Opt_Min" : DBCol = "GF_Opt_Min" : Tbl = 1
            Case "GF_Opt_Max" : DBCol = "GF_Opt_Max" : Tbl = 1
            Case "GF_Opt_SafeMin" : DBCol = "GF_Opt_SafeMin" : Tbl = 1
            Case "GF_Opt_SafeMax" : DBCol = "GF_Opt_SafeMax" : Tbl = 1

            Case "DP_Opt_Min" : DBCol = "DP_Opt_Min" : Tbl = 1
            Case "DP_Opt_Max" : DBCol = "DP_Opt_Max" : Tbl = 1
            Case "DP_Opt_SafeMin" : DBCol = "DP_Opt_SafeMin" : Tbl = 1
            Case "DP_Opt_SafeMax" : DBCol = "DP_Opt_SafeMax" : Tbl = 1



            ' Composition, fermentation acids, fiber, fatty acid, rate and intestinal
            ' digestibility columns from here on are all written to FeedData2.
            Case "DM (%)", "DM" : DBCol = "DM" : Tbl = 2
            Case "Conc (%DM)", "Conc" : DBCol = "Conc" : Tbl = 2
            Case "Forage (%DM)", "Forage" : DBCol = "Forage" : Tbl = 2
            Case "CP (%DM)", "CP" : DBCol = "CP" : Tbl = 2
            Case "SP (%CP)", "SP" : DBCol = "SP" : Tbl = 2
            ' The ammonia label is an alias: it writes to the NPN column, like "NPN (%SP)".
            Case "NPN (%SP)", "NPN", "Ammonia (CPE, %SP)" : DBCol = "NPN" : Tbl = 2
            Case "ADIP (%CP)", "ADIP" : DBCol = "ADIP" : Tbl = 2
            Case "NDIP (%CP)", "NDIP" : DBCol = "NDIP" : Tbl = 2

            Case "NFC (%DM)", "NFC" : DBCol = "NFC" : Tbl = 2
            Case "Acetic (%DM)", "Acetic" : DBCol = "Acetic" : Tbl = 2
            Case "Propionic (%DM)", "Propionic" : DBCol = "Propionic" : Tbl = 2
            Case "Butyric (%DM)", "Butyric" : DBCol = "Butyric" : Tbl = 2
            Case "Lactic (%DM)", "Lactic" : DBCol = "Lactic" : Tbl = 2
            Case "Other OAs (%DM)", "OtherOas" : DBCol = "OtherOAs" : Tbl = 2
            Case "Sugar (%DM)", "Sugar" : DBCol = "Sugar" : Tbl = 2
            Case "Starch (%DM)", "Starch" : DBCol = "Starch" : Tbl = 2
            Case "Soluble Fiber (%DM)", "SolFiber" : DBCol = "SolFiber" : Tbl = 2
            Case "ADF (%DM)", "ADF" : DBCol = "ADF" : Tbl = 2
            ' aNDF and aNDFom labels also land in the single NDF column.
            Case "NDF (%DM)", "NDF", "aNDF (%DM)", "aNDFom (%DM)" : DBCol = "NDF" : Tbl = 2
            ' The pef labels write to the peNDF column.
            Case "peNDF (%NDF)", "peNDF", "pef", "pef (%)" : DBCol = "peNDF" : Tbl = 2
            Case "Lignin (%NDF)", "Lignin" : DBCol = "Lignin" : Tbl = 2
            Case "Ash (%DM)", "Ash" : DBCol = "Ash" : Tbl = 2
            Case "Level-1 RUP-1X (%CP)", "L1_RUP_1X" : DBCol = "L1_RUP_1X" : Tbl = 2
            Case "Ether Extract (%DM)", "EE" : DBCol = "EE" : Tbl = 2
            Case "TFA (%EE)", "TFA_EE" : DBCol = "TFA_EE" : Tbl = 2
            Case "TFA (%DM)", "TFA_DM" : DBCol = "TFA_DM" : Tbl = 2
            Case "Glycerol (%DM)", "Glycerol" : DBCol = "Glycerol" : Tbl = 2
            Case "Pigment (%DM)", "Pigment" : DBCol = "Pigment" : Tbl = 2
            Case "C12:0 (%DM)", "C12_0" : DBCol = "C12_0" : Tbl = 2
            Case "C14:0 (%DM)", "C14_0" : DBCol = "C14_0" : Tbl = 2
            Case "C16:0 (%DM)", "C16_0" : DBCol = "C16_0" : Tbl = 2
            Case "C16:1 (%DM)", "C16_1" : DBCol = "C16_1" : Tbl = 2
            Case "C18:0 (%DM)", "C18_0" : DBCol = "C18_0" : Tbl = 2
            Case "C18:1:Trans (%DM)", "C18_1_Trans" : DBCol = "C18_1_Trans" : Tbl = 2
            Case "C18:1:Cis (%DM)", "C18_1_Cis" : DBCol = "C18_1_Cis" : Tbl = 2
            Case "C18:2 (%DM)", "C18_2" : DBCol = "C18_2" : Tbl = 2
            Case "C18:3 (%DM)", "C18_3" : DBCol = "C18_3" : Tbl = 2
            Case "OtherLipid (%DM)", "OtherLipid" : DBCol = "OtherLipid" : Tbl = 2
            Case "CHO-A1 kd (%/hr)", "CHO_A1_kd" : DBCol = "CHO_A1_kd" : Tbl = 2
            Case "CHO-A2 kd (%/hr)", "CHO_A2_kd" : DBCol = "CHO_A2_kd" : Tbl = 2
            Case "CHO-A3 kd (%/hr)", "CHO_A3_kd" : DBCol = "CHO_A3_kd" : Tbl = 2
            Case "CHO-A4 kd (%/hr)", "CHO_A4_kd" : DBCol = "CHO_A4_kd" : Tbl = 2
            Case "CHO-B1 kd (%/hr)", "CHO_B1_kd" : DBCol = "CHO_B1_kd" : Tbl = 2
            Case "CHO-B2 kd (%/hr)", "CHO_B2_kd" : DBCol = "CHO_B2_kd" : Tbl = 2
            Case "CHO-B3 kd (%/hr)", "CHO_B3_kd" : DBCol = "CHO_B3_kd" : Tbl = 2
            Case "CHO-C kd (%/hr)", "CHO_C_kd" : DBCol = "CHO_C_kd" : Tbl = 2
            ' Protein pool labels map to columns one position on. A1 writes Prot_A_kd, A2 writes
            ' Prot_B1_kd, B1 writes Prot_B2_kd and B2 writes Prot_B3_kd. Only the display label is
            ' accepted for these four, with no code-name form.
            Case "Prt-A1 kd (%/hr)" : DBCol = "Prot_A_kd" : Tbl = 2
            Case "Prt-A2 kd (%/hr)" : DBCol = "Prot_B1_kd" : Tbl = 2
            Case "Prt-B1 kd (%/hr)" : DBCol = "Prot_B2_kd" : Tbl = 2
            Case "Prt-B2 kd (%/hr)" : DBCol = "Prot_B3_kd" : Tbl = 2
            ' Prt-C accepts both the display label and "Prt_C_kd", and writes to Prot_C_kd.
            Case "Prt-C kd (%/hr)", "Prt_C_kd" : DBCol = "Prot_C_kd" : Tbl = 2
            Case "Lipolysis Rate (%/hr)", "LipolysisRate" : DBCol = "LipolysisRate" : Tbl = 2
            Case "Adjustment Factor", "AdjFactor" : DBCol = "AdjFactor" : Tbl = 2
            Case "CHO-A1 ID (%DM)", "CHO_A1_ID" : DBCol = "CHO_A1_ID" : Tbl = 2
            Case "CHO-A2 ID (%DM)", "CHO_A2_ID" : DBCol = "CHO_A2_ID" : Tbl = 2
            Case "CHO-A3 ID (%DM)", "CHO_A3_ID" : DBCol = "CHO_A3_ID" : Tbl = 2
            Case "CHO-A4 ID (%DM)", "CHO_A4_ID" : DBCol = "CHO_A4_ID" : Tbl = 2
            Case "CHO-B1 ID (%DM)", "CHO_B1_ID" : DBCol = "CHO_B1_ID" : Tbl = 2
            Case "CHO-B2 ID (%DM)", "CHO_B2_ID" : DBCol = "CHO_B2_ID" : Tbl = 2
            Case "CHO-B3 ID (%DM)", "CHO_B3_ID" : DBCol = "CHO_B3_ID" : Tbl = 2
            Case "CHO-C ID (%DM)", "CHO_C_ID" : DBCol = "CHO_C_ID" : Tbl = 2
            ' The ID columns use the same shifted mapping as the kd rates above: A1 to Prot_A_ID,
            ' A2 to Prot_B1_ID, B1 to Prot_B2_ID and B2 to Prot_B3_ID.
            Case "Prt-A1 ID (%DM)" : DBCol = "Prot_A_ID" : Tbl = 2
            Case "Prt-A2 ID (%DM)" : DBCol = "Prot_B1_ID" : Tbl = 2
            Case "Prt-B1 ID (%DM)" : DBCol = "Prot_B2_ID" : Tbl = 2
            Case "Prt-B2 ID (%DM)" : DBCol = "Prot_B3_ID" : Tbl = 2
            Case "Prt-C ID (%DM)", "Prt_C_ID" : DBCol = "Prot_C_ID" : Tbl = 2
            Case "Fat ID (%DM)", "Fat_ID" : DBCol = "Fat_ID" : Tbl = 2
            Case "Ash ID (%DM)", "Ash_ID" : DBCol = "Ash_ID" : Tbl = 2
            Case "C12:0 ID (%DM)", "C12_0_ID" : DBCol = "C12_0_ID" : Tbl = 2
            Case "C14:0 ID (%DM)", "C14_0_ID" : DBCol = "C14_0_ID" : Tbl = 2
            Case "C16:0 ID (%DM)", "C16_0_ID" : DBCol = "C16_0_ID" : Tbl = 2
            Case "C16:1 ID (%DM)", "C16_1_ID" : DBCol = "C16_1_ID" : Tbl = 2
            Case "C18:0 ID (%DM)", "C18_0_ID" : DBCol = "C18_0_ID" : Tbl = 2
            Case "C18:1 Trans ID (%DM)", "C18_1_Trans_ID" : DBCol = "C18_1_Trans_ID" : Tbl = 2
            Case "C18:1 Cis ID (%DM)", "C18_1_Cis_ID" : DBCol = "C18_1_Cis_ID" : Tbl = 2
            Case "C18:2 ID (%DM)", "C18_2_ID" : DBCol = "C18_2_ID" : Tbl = 2
            Case "C18:3 ID (%DM)", "C18_3_ID" : DBCol = "C18_3_ID" : Tbl = 2
            Case "Other Lipid ID (%DM)", "OtherLipid_ID" : DBCol = "OtherLipid_ID" : Tbl = 2

            ' Minerals, vitamins, amino acids, bioavailabilities and additives from here on are
            ' written to FeedData3.
            Case "Ca (%DM)", "Ca" : DBCol = "Ca" : Tbl = 3
            Case "P (%DM)", "P" : DBCol = "P" : Tbl = 3
            Case "Mg (%DM)", "Mg" : DBCol = "Mg" : Tbl = 3
            Case "K (%DM)", "K" : DBCol = "K" : Tbl = 3
            Case "S (%DM)", "S" : DBCol = "S" : Tbl = 3
            Case "Na (%DM)", "Na" : DBCol = "Na" : Tbl = 3
            Case "Cl (%DM)", "Cl" : DBCol = "Cl" : Tbl = 3
            Case "Fe (ppm)", "Fe" : DBCol = "Fe" : Tbl = 3
            Case "Zn (ppm)", "Zn" : DBCol = "Zn" : Tbl = 3
            Case "Cu (ppm)", "Cu" : DBCol = "Cu" : Tbl = 3
            Case "Mn (ppm)", "Mn" : DBCol = "Mn" : Tbl = 3
            Case "Se (ppm)", "Se" : DBCol = "Se" : Tbl = 3
            Case "Co (ppm)", "Co" : DBCol = "Co" : Tbl = 3
            Case "I (ppm)", "I" : DBCol = "I" : Tbl = 3
            ' The per-kg and per-lb vitamin labels share one column, and the value is stored
            ' without unit conversion.
            Case "Vit-A (KIU/kg)", "Vit-A (KIU/lb)", "VitA" : DBCol = "VitA" : Tbl = 3
            Case "Vit-D (KIU/kg)", "Vit-D (KIU/lb)", "VitD" : DBCol = "VitD" : Tbl = 3
            Case "Vit-E (IU/kg)", "Vit-E (IU/lb)", "VitE" : DBCol = "VitE" : Tbl = 3
            Case "MET (%CP)", "Met" : DBCol = "Met" : Tbl = 3
            Case "LYS (%CP)", "Lys" : DBCol = "Lys" : Tbl = 3
            Case "ARG (%CP)", "Arg" : DBCol = "Arg" : Tbl = 3
            Case "THR (%CP)", "Thr" : DBCol = "Thr" : Tbl = 3
            Case "LEU (%CP)", "Leu" : DBCol = "Leu" : Tbl = 3
            Case "ILE (%CP)", "Ile" : DBCol = "Ile" : Tbl = 3
            Case "VAL (%CP)", "Val" : DBCol = "Val" : Tbl = 3
            Case "HIS (%CP)", "His" : DBCol = "His" : Tbl = 3
            Case "PHE (%CP)", "Phe" : DBCol = "Phe" : Tbl = 3
            Case "TRP (%CP)", "Trp" : DBCol = "Trp" : Tbl = 3
            Case "Leucine (%DM)", "Leucine" : DBCol = "Leucine" : Tbl = 3
            Case "Isoleucine (%DM)", "Isoleucine" : DBCol = "Isoleucine" : Tbl = 3
            Case "Valine (%DM)", "Valine" : DBCol = "Valine" : Tbl = 3
            Case "Ca Bioavailability (%)", "Ca_BioAvail" : DBCol = "Ca_BioAvail" : Tbl = 3
            Case "P Bioavailability (%)", "P_BioAvail" : DBCol = "P_BioAvail" : Tbl = 3
            Case "Mg Bioavailability (%)", "Mg_BioAvail" : DBCol = "Mg_BioAvail" : Tbl = 3
            Case "K Bioavailability (%)", "K_BioAvail" : DBCol = "K_BioAvail" : Tbl = 3
            Case "S Bioavailability (%)", "S_BioAvail" : DBCol = "S_BioAvail" : Tbl = 3
            Case "Na Bioavailability (%)", "Na_BioAvail" : DBCol = "Na_BioAvail" : Tbl = 3
            Case "Cl Bioavailability (%)", "Cl_BioAvail" : DBCol = "Cl_BioAvail" : Tbl = 3
            Case "Fe Bioavailability (%)", "Fe_BioAvail" : DBCol = "Fe_BioAvail" : Tbl = 3
            Case "Zn Bioavailability (%)", "Zn_BioAvail" : DBCol = "Zn_BioAvail" : Tbl = 3
            Case "Cu Bioavailability (%)", "Cu_BioAvail" : DBCol = "Cu_BioAvail" : Tbl = 3
            Case "Mn Bioavailability (%)", "Mn_BioAvail" : DBCol = "Mn_BioAvail" : Tbl = 3
            Case "Se Bioavailability (%)", "Se_BioAvail" : DBCol = "Se_BioAvail" : Tbl = 3
            Case "Co Bioavailability (%)", "Co_BioAvail" : DBCol = "Co_BioAvail" : Tbl = 3
            Case "I Bioavailability (%)", "I_BioAvail" : DBCol = "I_BioAvail" : Tbl = 3
            Case "Vit-A Bioavailability (%)", "VitA_BioAvail" : DBCol = "VitA_BioAvail" : Tbl = 3
            Case "Vit-D Bioavailability (%)", "VitD_BioAvail" : DBCol = "VitD_BioAvail" : Tbl = 3
            Case "Vit-E Bioavailability (%)", "VitE_BioAvail" : DBCol = "VitE_BioAvail" : Tbl = 3
            ' The additive labels have no units form. The caller must pass exactly these strings,
            ' and several of them map to columns whose spaces are replaced by underscores.
            Case "Monensin" : DBCol = "Monensin" : Tbl = 3
            Case "Lasalocid" : DBCol = "Lasalocid" : Tbl = 3
            Case "Decoquinate" : DBCol = "Decoquinate" : Tbl = 3
            Case "Yeast" : DBCol = "Yeast" : Tbl = 3
            Case "Beta Agonist" : DBCol = "Beta_Agonist" : Tbl = 3
            Case "Virginiamycin" : DBCol = "Virginiamycin" : Tbl = 3
            Case "Aureomycin" : DBCol = "Aureomycin" : Tbl = 3
            Case "Chlortetracycline" : DBCol = "Chlortetracycline" : Tbl = 3
            Case "Oxytetracycline" : DBCol = "Oxytetracycline" : Tbl = 3
            Case "Salinomycin" : DBCol = "Salinomycin" : Tbl = 3
            Case "Zinc Bacitracin" : DBCol = "Zinc_Bacitracin" : Tbl = 3
            Case "Niacin (%DM)", "Niacin" : DBCol = "Niacin" : Tbl = 3
            Case "Biotin (%DM)", "Biotin" : DBCol = "Biotin" : Tbl = 3
            Case "Choline (%DM)", "Choline" : DBCol = "Choline" : Tbl = 3
            Case "Chromium (%DM)", "Chromium" : DBCol = "Chromium" : Tbl = 3
            Case "Organic Chromium (%Chromium)", "Org_Chromium" : DBCol = "Org_Chromium" : Tbl = 3
            Case "Organic Zinc (%Zn)", "Org_Zinc" : DBCol = "Org_Zinc" : Tbl = 3
            Case "Organic Copper (%Cu)", "Org_Copper" : DBCol = "Org_Copper" : Tbl = 3
            Case "Organic Manganese (%Mn)", "Org_Manganese" : DBCol = "Org_Manganese" : Tbl = 3
            Case "Organic Selenium (%Se)", "Org_Selenium" : DBCol = "Org_Selenium" : Tbl = 3
            Case "Organic Cobalt (%Co)", "Org_Cobalt" : DBCol = "Org_Cobalt" : Tbl = 3
            Case "Enzymes" : DBCol = "Enzymes" : Tbl = 3
            Case "Toxin Binders" : DBCol = "Toxin_Binders" : Tbl = 3
            Case "Flavor" : DBCol = "Flavor" : Tbl = 3
            ' The two Inputted DCAD labels are written to separate columns with underscores
            ' instead of spaces.
            Case "Inputted DCAD1" : DBCol = "Inputted_DCAD1" : Tbl = 3
            Case "Inputted DCAD2" : DBCol = "Inputted_DCAD2" : Tbl = 3

            ' FeedData4 columns are matched only by their code names, except IUN Ross, which also
            ' accepts a spaced form.
            Case "uNDF" : DBCol = "uNDF" : Tbl = 4
            Case "dNDF_x" : DBCol = "dNDF_x" : Tbl = 4

            Case "dStarch2" : DBCol = "dStarch2" : Tbl = 4
            Case "dStarch7" : DBCol = "dStarch7" : Tbl = 4
            Case "dNDF_In_Vitro_Hours" : DBCol = "dNDF_In_Vitro_Hours" : Tbl = 4
            Case "uNDF_For_CHO_C" : DBCol = "uNDF_For_CHO_C" : Tbl = 4
            Case "dNDF_12HR" : DBCol = "dNDF_12HR" : Tbl = 4
            Case "dNDF_30HR" : DBCol = "dNDF_30HR" : Tbl = 4
            Case "dNDF_72HR" : DBCol = "dNDF_72HR" : Tbl = 4
            Case "dNDF_120HR" : DBCol = "dNDF_120HR" : Tbl = 4
            Case "dNDF_240HR" : DBCol = "dNDF_240HR" : Tbl = 4
            Case "Use_UN_Ross" : DBCol = "Use_UN_Ross" : Tbl = 4
            Case "RUN_Ross" : DBCol = "RUN_Ross" : Tbl = 4
            Case "IUN Ross", "IUN_Ross" : DBCol = "IUN_Ross" : Tbl = 4
            ' An unknown label leaves the method here, before any command is created. The
            ' connection opened above stays open.
            Case Else : Exit Sub

        End Select

        ' All five branches build the same statement shape and differ only in the table name. A
        ' change to the WHERE clause or to the parameter order must be repeated in every branch.
        Select Case Tbl






            Case 0
                ' IsNumeric decides between two forms. A numeric Val is written into the SQL text
                ' as a literal, while anything else, including Nothing, strings that do not parse
                ' and Date values, is bound as the first positional parameter. The text column PWD
                ' is always bound, so its value is stored as the exact text.
                If IsNumeric(Val) = False OrElse DBCol = "PWD" Then
                    Query = "UPDATE FarmFeeds SET " & DBCol & " = ?" &
                        " WHERE Source = ? AND SourceID = ? AND FeedName = ?"
                Else
                    ' CSng narrows the value to Single, and the invariant culture always formats
                    ' it with a period as the decimal point. For example, a string "12,5" parsed
                    ' under a comma-decimal culture becomes the text "12.5". A value needing more
                    ' than about seven significant digits loses precision here.
                    Query = "UPDATE FarmFeeds SET " & DBCol & " = " & CSng(Val).ToString(System.Globalization.CultureInfo.InvariantCulture) &
                        " WHERE Source = ? AND SourceID = ? AND FeedName = ?"
                End If
                ' The command runs on the shared Sim_CN connection opened at the top of the
                ' method.
                Cmd = New OleDb.OleDbCommand(Query, Sim_CN)
                ' OleDb binds "?" placeholders by position, not by name, so the value parameter
                ' must be added before the three key parameters. In the numeric branch it is
                ' skipped, so the key parameters fill the only three placeholders. A Nothing value
                ' is sent as DBNull, which clears the column.
                If IsNumeric(Val) = False OrElse DBCol = "PWD" Then Cmd.Parameters.AddWithValue("?", If(Vals, DBNull.Value))
                ' Nothing keys become empty strings, because a comparison with DBNull using =
                ' never matches a row. An empty key therefore matches only rows whose key is
                ' stored as an empty string.
                Cmd.Parameters.AddWithValue("?", If(Source, ""))
                Cmd.Parameters.AddWithValue("?", If(SourceID, ""))
                Cmd.Parameters.AddWithValue("?", If(FeedName, ""))
                ' The affected-row count is discarded. If no row has this Source, SourceID and
                ' FeedName, nothing changes and no error is raised.
                Cmd.ExecuteNonQuery()
                ' Each call creates and disposes its own command, while the connection itself is
                ' kept open.
                Cmd.Dispose()

            ' FeedData1 holds the descriptive, pricing, availability, default-amount and
            ' optimisation-bound columns chosen above.
            Case 1
                If IsNumeric(Val) = False OrElse DBCol = "FeedType" OrElse DBCol = "LastEditedBy" OrElse DBCol = "FeedDataSource" Then
                    Query = "UPDATE FeedData1 SET " & DBCol & " = ?" &
                        " WHERE Source = ? AND SourceID = ? AND FeedName = ?"
                Else
                    Query = "UPDATE FeedData1 SET " & DBCol & " = " & CSng(Val).ToString(System.Globalization.CultureInfo.InvariantCulture) &
                        " WHERE Source = ? AND SourceID = ? AND FeedName = ?"
                End If
                Cmd = New OleDb.OleDbCommand(Query, Sim_CN)
                ' This is where the truncated LastUpdateDate value and the CStr-converted text
                ' labels are bound. A numeric Val reaches this line's parameter only for text columns.
                If IsNumeric(Val) = False OrElse DBCol = "FeedType" OrElse DBCol = "LastEditedBy" OrElse DBCol = "FeedDataSource" Then Cmd.Parameters.AddWithValue("?", If(Vals, DBNull.Value))
                Cmd.Parameters.AddWithValue("?", If(Source, ""))
                Cmd.Parameters.AddWithValue("?", If(SourceID, ""))
                Cmd.Parameters.AddWithValue("?", If(FeedName, ""))
                Cmd.ExecuteNonQuery()
                Cmd.Dispose()

            ' FeedData2 receives the composition, digestion rate and intestinal digestibility
            ' columns.
            Case 2
                If IsNumeric(Val) = False Then
                    Query = "UPDATE FeedData2 SET " & DBCol & " = ?" &
                        " WHERE Source = ? AND SourceID = ? AND FeedName = ?"
                Else
                    Query = "UPDATE FeedData2 SET " & DBCol & " = " & CSng(Val).ToString(System.Globalization.CultureInfo.InvariantCulture) &
                        " WHERE Source = ? AND SourceID = ? AND FeedName = ?"
                End If
                Cmd = New OleDb.OleDbCommand(Query, Sim_CN)
                ' The value parameter comes before the key parameters, matching the placeholder
                ' order in the statement text.
                If IsNumeric(Val) = False Then Cmd.Parameters.AddWithValue("?", If(Vals, DBNull.Value))
                Cmd.Parameters.AddWithValue("?", If(Source, ""))
                Cmd.Parameters.AddWithValue("?", If(SourceID, ""))
                Cmd.Parameters.AddWithValue("?", If(FeedName, ""))
                Cmd.ExecuteNonQuery()
                Cmd.Dispose()

            ' FeedData3 receives the mineral, vitamin, amino acid, bioavailability and additive
            ' columns.
            Case 3
                If IsNumeric(Val) = False Then
                    Query = "UPDATE FeedData3 SET " & DBCol & " = ?" &
                        " WHERE Source = ? AND SourceID = ? AND FeedName = ?"
                Else
                    Query = "UPDATE FeedData3 SET " & DBCol & " = " & CSng(Val).ToString(System.Globalization.CultureInfo.InvariantCulture) &
                        " WHERE Source = ? AND SourceID = ? AND FeedName = ?"
                End If
                Cmd = New OleDb.OleDbCommand(Query, Sim_CN)
                ' As in the other branches, a non-numeric value or Nothing is bound here, and
                ' Nothing is stored as DBNull.
                If IsNumeric(Val) = False Then Cmd.Parameters.AddWithValue("?", If(Vals, DBNull.Value))
                Cmd.Parameters.AddWithValue("?", If(Source, ""))
                Cmd.Parameters.AddWithValue("?", If(SourceID, ""))
                Cmd.Parameters.AddWithValue("?", If(FeedName, ""))
                Cmd.ExecuteNonQuery()
                Cmd.Dispose()

            ' FeedData4 receives the uNDF, dNDF, starch digestibility and Ross columns listed last
            ' in the first Select.
            Case 4
                If IsNumeric(Val) = False Then
                    Query = "UPDATE FeedData4 SET " & DBCol & " = ?" &
                        " WHERE Source = ? AND SourceID = ? AND FeedName = ?"
                Else
                    Query = "UPDATE FeedData4 SET " & DBCol & " = " & CSng(Val).ToString(System.Globalization.CultureInfo.InvariantCulture) &
                        " WHERE Source = ? AND SourceID = ? AND FeedName = ?"
                End If
                Cmd = New OleDb.OleDbCommand(Query, Sim_CN)
                ' The same positional binding rule holds here: value first when present, then
                ' Source, SourceID and FeedName.
                If IsNumeric(Val) = False Then Cmd.Parameters.AddWithValue("?", If(Vals, DBNull.Value))
                Cmd.Parameters.AddWithValue("?", If(Source, ""))
                Cmd.Parameters.AddWithValue("?", If(SourceID, ""))
                Cmd.Parameters.AddWithValue("?", If(FeedName, ""))
                Cmd.ExecuteNonQuery()
                ' This command is disposed like the others, and Sim_CN remains open when the
                ' method returns.
                Cmd.Dispose()



        End Select

    End Sub

End Module
