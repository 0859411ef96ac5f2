Option Strict Off
Option Explicit On
Imports C1.C1Report
Imports C1.Win.C1Report
Imports System.Math
Imports System.Convert
Imports System.Data.OleDb
Partial Module DatabaseOperations


    ''' <summary>
    ''' Writes one field of one constituent feed of a composite. Variable may be a grid label or a
    ''' bare column name. The Select turns it into a database column name and one of the four
    ''' CompositeFeedData tables. Val is then converted and a single parameterised UPDATE runs on
    ''' Sim_CN. The row is found by all six key arguments together. Nothing is returned and the
    ''' number of rows changed is never read. So a key that matches no row, or a label the Select
    ''' does not list, ends the call quietly with nothing written.
    ''' </summary>
    Public Sub FarmDB_Edit_CompositeSingletonFeed(ByVal Source As String, ByVal SourceID As String, ByVal CompositeName As String, ByVal FeedSource As String, ByVal FeedSourceID As String, ByVal FeedName As String, ByVal Variable As String, ByVal Val As Object)
        ' Edits individually constituent feeds to a single user dataset feed

        Dim SqlCmd As OleDbCommand
        Dim StrSql As String = ""
        ' NewValue starts as the raw Val, so a Case that sets no conversion passes Val on
        ' unchanged, unless the numeric check after the Select replaces it.
        Dim NewValue As Object = Val
        Dim NewVarName As String
        ' IncludeFlag picks the table: 1 to 4 stand for CompositeFeedData1 to CompositeFeedData4.
        ' It stays 0 only on the Case Else path, which jumps past the UPDATE anyway.
        Dim IncludeFlag As Integer = 0

        ' The shared connection is opened on demand and left open afterwards. It is opened even
        ' when Variable turns out to match no column.
        If Sim_CN.State = ConnectionState.Closed Then Sim_CN.Open()

        ' Each Case lists the screen label texts together with the bare column name, then sets the
        ' column name and its table. Matching is on the whole string, so a label with different
        ' spacing, punctuation or units text falls to Case Else.
        Select Case Variable
            ' Flag 1 columns, from here down to DP_Opt_SafeMax, all live in CompositeFeedData1:
            ' descriptive fields, yes/no flags, price, density, data source, composite limits and
            ' the default and optimiser limits.
            Case "Password"
                NewVarName = "Password"
                NewValue = CStr(Val)
                IncludeFlag = 1
            ' Feed Type accepts both the spaced label and the bare name. Both write FeedType as
            ' text.
            Case "Feed Type", "FeedType"
                NewVarName = "FeedType"
                NewValue = CStr(Val)
                IncludeFlag = 1
            ' VaryDM, Purchased, OnFarm and Available get no conversion here. IsNumeric accepts a
            ' Boolean, so True reaches the database as the Single -1 and False as 0.
            Case "VaryDM", "Vary DM", "Vary DM?"
                NewVarName = "VaryDM"
                IncludeFlag = 1
            Case "LastUpdateDate", "Last Update Date", "Last Update", "LastUpdate"
                NewVarName = "LastUpdateDate"
                ' CDate throws InvalidCastException when Val is text that does not parse as a
                ' date, before any SQL is built. IsNumeric rejects a Date, so the value keeps its
                ' Date type and the parameter helper binds it as a date.
                NewValue = CDate(Val)
                IncludeFlag = 1
            Case "LastEditedBy", "Last Edited By", "Edited By"
                NewVarName = "LastEditedBy"
                NewValue = CStr(Val)
                IncludeFlag = 1
            ' This label is built at run time from the current CurrencyUnits setting, so it
            ' matches only while the grid label was made with the same setting. With units "USD",
            ' the accepted labels are "Base Price (USD/MT)" and "Base Price (USD/ton)". The bare
            ' "BasePrice" matches whatever the setting.
            Case "Base Price (" & CNCPS_Main.Settings.CurrencyUnits & "/MT)", "Base Price (" & CNCPS_Main.Settings.CurrencyUnits & "/ton)", "BasePrice"
                NewVarName = "BasePrice"
                IncludeFlag = 1
            Case "Purchased", "Purchased?"
                NewVarName = "Purchased"
                IncludeFlag = 1
            Case "OnFarm", "OnFarm?", "On Farm", "On Farm?"
                NewVarName = "OnFarm"
                IncludeFlag = 1
            Case "Available", "Available?"
                NewVarName = "Available"
                IncludeFlag = 1
            ' All three density labels, metric and imperial, write the same Density column. Val is
            ' stored as given, with no unit conversion in this method.
            Case "Density", "Density (kg/cu. m)", "Density (lbs/cu. ft)"
                NewVarName = "Density"
                IncludeFlag = 1
            Case "Feed Data Source", "Data Source", "FeedDataSource", "DataSource"
                NewVarName = "FeedDataSource"
                IncludeFlag = 1
            Case "MinCompAmt", "Min Composite Amt"
                NewVarName = "MinCompAmt"
                IncludeFlag = 1
            Case "MaxCompAmt", "Max Composite Amt"
                NewVarName = "MaxCompAmt"
                IncludeFlag = 1
            ' The DefaultAmt and Opt columns come in six groups, prefixed LDC, LBC, DC, RH, GF and
            ' DP. Each group takes one default and four limits, and only the bare column names are
            ' accepted for them.
            Case "LDC_DefaultAmt"
                NewVarName = "LDC_DefaultAmt"
                IncludeFlag = 1
            Case "LBC_DefaultAmt"
                NewVarName = "LBC_DefaultAmt"
                IncludeFlag = 1
            Case "DC_DefaultAmt"
                NewVarName = "DC_DefaultAmt"
                IncludeFlag = 1
            Case "RH_DefaultAmt"
                NewVarName = "RH_DefaultAmt"
                IncludeFlag = 1
            Case "GF_DefaultAmt"
                NewVarName = "GF_DefaultAmt"
                IncludeFlag = 1
            Case "DP_DefaultAmt"
                NewVarName = "DP_DefaultAmt"
                IncludeFlag = 1
            Case "LDC_Opt_Min"
                NewVarName = "LDC_Opt_Min"
                IncludeFlag = 1
            Case "LDC_Opt_Max"
                NewVarName = "LDC_Opt_Max"
                IncludeFlag = 1
            Case "LDC_Opt_SafeMin"
                NewVarName = "LDC_Opt_SafeMin"
                IncludeFlag = 1
            Case "LDC_Opt_SafeMax"
                NewVarName = "LDC_Opt_SafeMax"
                IncludeFlag = 1
            Case "LBC_Opt_Min"
                NewVarName = "LBC_Opt_Min"
                IncludeFlag = 1
            Case "LBC_Opt_Max"
                NewVarName = "LBC_Opt_Max"
                IncludeFlag = 1
            Case "LBC_Opt_SafeMin"
                NewVarName = "LBC_Opt_SafeMin"
                IncludeFlag = 1
            Case "LBC_Opt_SafeMax"
                NewVarName = "LBC_Opt_SafeMax"
                IncludeFlag = 1
            Case "DC_Opt_Min"
                NewVarName = "DC_Opt_Min"
                IncludeFlag = 1
            Case "DC_Opt_Max"
                NewVarName = "DC_Opt_Max"
                IncludeFlag = 1
            Case "DC_Opt_SafeMin"
                NewVarName = "DC_Opt_SafeMin"
                IncludeFlag = 1
            Case "DC_Opt_SafeMax"
                NewVarName = "DC_Opt_SafeMax"
                IncludeFlag = 1
            Case "RH_Opt_Min"
                NewVarName = "RH_Opt_Min"
                IncludeFlag = 1
            Case "RH_Opt_Max"
                NewVarName = "RH_Opt_Max"
                IncludeFlag = 1
            Case "RH_Opt_SafeMin"
                NewVarName = "RH_Opt_SafeMin"
                IncludeFlag = 1
            Case "RH_Opt_SafeMax"
                NewVarName = "RH_Opt_SafeMax"
                IncludeFlag = 1
            Case "GF_Opt_Min"
                NewVarName = "GF_Opt_Min"
                IncludeFlag = 1
            Case "GF_Opt_Max"
                NewVarName = "GF_Opt_Max"
                IncludeFlag = 1
            Case "GF_Opt_SafeMin"
                NewVarName = "GF_Opt_SafeMin"
                IncludeFlag = 1
            Case "GF_Opt_SafeMax"
                NewVarName = "GF_Opt_SafeMax"
                IncludeFlag = 1
            Case "DP_Opt_Min"
                NewVarName = "DP_Opt_Min"
                IncludeFlag = 1
            Case "DP_Opt_Max"
                NewVarName = "DP_Opt_Max"
                IncludeFlag = 1
            Case "DP_Opt_SafeMin"
                NewVarName = "DP_Opt_SafeMin"
                IncludeFlag = 1
            Case "DP_Opt_SafeMax"
                NewVarName = "DP_Opt_SafeMax"
                IncludeFlag = 1
            ' Flag 2 columns, from here down to OtherLipid_ID, live in CompositeFeedData2:
            ' composition, fatty acids, digestion rates and intestinal digestibilities.
            Case "DM (%)", "DM"
                NewVarName = "DM"
                IncludeFlag = 2
            Case "Conc (%DM)", "Conc"
                NewVarName = "Conc"
                IncludeFlag = 2
            Case "Forage (%DM)", "Forage"
                NewVarName = "Forage"
                IncludeFlag = 2
            Case "CP (%DM)", "CP"
                NewVarName = "CP"
                IncludeFlag = 2
            Case "SP (%CP)", "SP"
                NewVarName = "SP"
                IncludeFlag = 2
            ' Several different labels share one column. The ammonia label writes NPN, the aNDF
            ' and aNDFom labels write NDF, and the pef labels write peNDF, so whichever of them is
            ' saved last wins.
            Case "NPN (%SP)", "NPN", "Ammonia (CPE, %SP)"
                NewVarName = "NPN"
                IncludeFlag = 2
            Case "ADIP (%CP)", "ADIP"
                NewVarName = "ADIP"
                IncludeFlag = 2
            Case "NDIP (%CP)", "NDIP"
                NewVarName = "NDIP"
                IncludeFlag = 2
            Case "NFC (%DM)", "NFC"
                NewVarName = "NFC"
                IncludeFlag = 2
            Case "Acetic (%DM)", "Acetic"
                NewVarName = "Acetic"
                IncludeFlag = 2
            Case "Propionic (%DM)", "Propionic"
                NewVarName = "Propionic"
                IncludeFlag = 2
            Case "Butyric (%DM)", "Butyric"
                NewVarName = "Butyric"
                IncludeFlag = 2
            Case "Lactic (%DM)", "Lactic"
                NewVarName = "Lactic"
                IncludeFlag = 2
            Case "Other OAs (%DM)", "OtherOas"
                NewVarName = "OtherOAs"
                IncludeFlag = 2
            Case "Sugar (%DM)", "Sugar"
                NewVarName = "Sugar"
                IncludeFlag = 2
            Case "Starch (%DM)", "Starch"
                NewVarName = "Starch"
                IncludeFlag = 2
            Case "Soluble Fiber (%DM)", "SolFiber"
                NewVarName = "SolFiber"
                IncludeFlag = 2
            Case "ADF (%DM)", "ADF"
                NewVarName = "ADF"
                IncludeFlag = 2
            Case "NDF (%DM)", "NDF", "aNDF (%DM)", "aNDFom (%DM)"
                NewVarName = "NDF"
                IncludeFlag = 2
            Case "peNDF (%NDF)", "peNDF", "pef", "pef (%)"
                NewVarName = "peNDF"
                IncludeFlag = 2
            Case "Lignin (%NDF)", "Lignin"
                NewVarName = "Lignin"
                IncludeFlag = 2
            Case "Ash (%DM)", "Ash"
                NewVarName = "Ash"
                IncludeFlag = 2
            Case "Level-1 RUP-1X (%CP)", "L1_RUP_1X"
                NewVarName = "L1_RUP_1X"
                IncludeFlag = 2
            Case "Ether Extract (%DM)", "EE"
                NewVarName = "EE"
                IncludeFlag = 2
            Case "TFA (%EE)", "TFA_EE"
                NewVarName = "TFA_EE"
                IncludeFlag = 2
            Case "TFA (%DM)", "TFA_DM"
                NewVarName = "TFA_DM"
                IncludeFlag = 2
            Case "Glycerol (%DM)", "Glycerol"
                NewVarName = "Glycerol"
                IncludeFlag = 2
            Case "Pigment (%DM)", "Pigment"
                NewVarName = "Pigment"
                IncludeFlag = 2
            Case "C12-0 (%DM)", "C12_0"
                NewVarName = "C12_0"
                IncludeFlag = 2
            Case "C14-0 (%DM)", "C14_0"
                NewVarName = "C14_0"
                IncludeFlag = 2
            Case "C16-0 (%DM)", "C16_0"
                NewVarName = "C16_0"
                IncludeFlag = 2
            Case "C16-1 (%DM)", "C16_1"
                NewVarName = "C16_1"
                IncludeFlag = 2
            Case "C18-0 (%DM)", "C18_0"
                NewVarName = "C18_0"
                IncludeFlag = 2
            Case "C18-1-Trans (%DM)", "C18_1_Trans"
                NewVarName = "C18_1_Trans"
                IncludeFlag = 2
            Case "C18-1-Cis (%DM)", "C18_1_Cis"
                NewVarName = "C18_1_Cis"
                IncludeFlag = 2
            Case "C18-2 (%DM)", "C18_2"
                NewVarName = "C18_2"
                IncludeFlag = 2
            Case "C18-3 (%DM)", "C18_3"
                NewVarName = "C18_3"
                IncludeFlag = 2
            Case "OtherLipid (%DM)", "OtherLipid"
                NewVarName = "OtherLipid"
                IncludeFlag = 2
            Case "CHO-A1 kd (%/hr)", "CHO_A1_kd"
                NewVarName = "CHO_A1_kd"
                IncludeFlag = 2
            Case "CHO-A2 kd (%/hr)", "CHO_A2_kd"
                NewVarName = "CHO_A2_kd"
                IncludeFlag = 2
            Case "CHO-A3 kd (%/hr)", "CHO_A3_kd"
                NewVarName = "CHO_A3_kd"
                IncludeFlag = 2
            Case "CHO-A4 kd (%/hr)", "CHO_A4_kd"
                NewVarName = "CHO_A4_kd"
                IncludeFlag = 2
            Case "CHO-B1 kd (%/hr)", "CHO_B1_kd"
                NewVarName = "CHO_B1_kd"
                IncludeFlag = 2
            Case "CHO-B2 kd (%/hr)", "CHO_B2_kd"
                NewVarName = "CHO_B2_kd"
                IncludeFlag = 2
            Case "CHO-B3 kd (%/hr)", "CHO_B3_kd"
                NewVarName = "CHO_B3_kd"
                IncludeFlag = 2
            Case "CHO-C kd (%/hr)", "CHO_C_kd"
                NewVarName = "CHO_C_kd"
                IncludeFlag = 2
            ' Protein label names and column names do not line up one to one. Prt-A and Prt-A1
            ' write Prot_A_kd, Prt-A2 writes Prot_B1_kd, Prt-B1 writes Prot_B2_kd and Prt-B2
            ' writes Prot_B3_kd. Only Prt_A_kd and Prt_C_kd are accepted as bare names.
            Case "Prt-A kd (%/hr)", "Prt_A_kd", "Prt-A1 kd (%/hr)"
                NewVarName = "Prot_A_kd"
                IncludeFlag = 2
            Case "Prt-A2 kd (%/hr)"
                NewVarName = "Prot_B1_kd"
                IncludeFlag = 2
            Case "Prt-B1 kd (%/hr)"
                NewVarName = "Prot_B2_kd"
                IncludeFlag = 2
            Case "Prt-B2 kd (%/hr)"
                NewVarName = "Prot_B3_kd"
                IncludeFlag = 2
            Case "Prt-C kd (%/hr)", "Prt_C_kd"
                NewVarName = "Prot_C_kd"
                IncludeFlag = 2
            Case "Lipolysis Rate (%/hr)", "LipolysisRate"
                NewVarName = "LipolysisRate"
                IncludeFlag = 2
            Case "Adjustment Factor", "AdjFactor"
                NewVarName = "AdjFactor"
                IncludeFlag = 2
            Case "CHO-A1 ID (%DM)", "CHO_A1_ID"
                NewVarName = "CHO_A1_ID"
                IncludeFlag = 2
            Case "CHO-A2 ID (%DM)", "CHO_A2_ID"
                NewVarName = "CHO_A2_ID"
                IncludeFlag = 2
            Case "CHO-A3 ID (%DM)", "CHO_A3_ID"
                NewVarName = "CHO_A3_ID"
                IncludeFlag = 2
            Case "CHO-A4 ID (%DM)", "CHO_A4_ID"
                NewVarName = "CHO_A4_ID"
                IncludeFlag = 2
            Case "CHO-B1 ID (%DM)", "CHO_B1_ID"
                NewVarName = "CHO_B1_ID"
                IncludeFlag = 2
            Case "CHO-B2 ID (%DM)", "CHO_B2_ID"
                NewVarName = "CHO_B2_ID"
                IncludeFlag = 2
            Case "CHO-B3 ID (%DM)", "CHO_B3_ID"
                NewVarName = "CHO_B3_ID"
                IncludeFlag = 2
            Case "CHO-C ID (%DM)", "CHO_C_ID"
                NewVarName = "CHO_C_ID"
                IncludeFlag = 2
            ' The ID labels follow the same shift as the rates above. Here only Prt_C_ID has a
            ' bare-name alternative, so Prot_A_ID to Prot_B3_ID can be set only through their
            ' screen labels.
            Case "Prt-A1 ID (%DM)"
                NewVarName = "Prot_A_ID"
                IncludeFlag = 2
            Case "Prt-A2 ID (%DM)"
                NewVarName = "Prot_B1_ID"
                IncludeFlag = 2
            Case "Prt-B1 ID (%DM)"
                NewVarName = "Prot_B2_ID"
                IncludeFlag = 2
            Case "Prt-B2 ID (%DM)"
                NewVarName = "Prot_B3_ID"
                IncludeFlag = 2
            Case "Prt-C ID (%DM)", "Prt_C_ID"
                NewVarName = "Prot_C_ID"
                IncludeFlag = 2
            Case "Fat ID (%DM)", "Fat_ID"
                NewVarName = "Fat_ID"
                IncludeFlag = 2
            Case "Ash ID (%DM)", "Ash_ID"
                NewVarName = "Ash_ID"
                IncludeFlag = 2
            Case "C12-0 ID (%DM)", "C12_0_ID"
                NewVarName = "C12_0_ID"
                IncludeFlag = 2
            Case "C14-0 ID (%DM)", "C14_0_ID"
                NewVarName = "C14_0_ID"
                IncludeFlag = 2
            Case "C16-0 ID (%DM)", "C16_0_ID"
                NewVarName = "C16_0_ID"
                IncludeFlag = 2
            Case "C16-1 ID (%DM)", "C16_1_ID"
                NewVarName = "C16_1_ID"
                IncludeFlag = 2
            Case "C18-0 ID (%DM)", "C18_0_ID"
                NewVarName = "C18_0_ID"
                IncludeFlag = 2
            Case "C18-1-Trans ID (%DM)", "C18_1_Trans_ID"
                NewVarName = "C18_1_Trans_ID"
                IncludeFlag = 2
            Case "C18-1-Cis ID (%DM)", "C18_1_Cis_ID"
                NewVarName = "C18_1_Cis_ID"
                IncludeFlag = 2
            Case "C18-2 ID (%DM)", "C18_2_ID"
                NewVarName = "C18_2_ID"
                IncludeFlag = 2
            Case "C18-3 ID (%DM)", "C18_3_ID"
                NewVarName = "C18_3_ID"
                IncludeFlag = 2
            Case "Other Lipid ID (%DM)", "OtherLipid_ID"
                NewVarName = "OtherLipid_ID"
                IncludeFlag = 2
            ' Flag 3 columns, from here down to Inputted_DCAD2, live in CompositeFeedData3:
            ' minerals, vitamins, amino acids, bioavailabilities and additives.
            Case "Ca (%DM)", "Ca"
                NewVarName = "Ca"
                IncludeFlag = 3
            Case "P (%DM)", "P"
                NewVarName = "P"
                IncludeFlag = 3
            Case "Mg (%DM)", "Mg"
                NewVarName = "Mg"
                IncludeFlag = 3
            Case "K (%DM)", "K"
                NewVarName = "K"
                IncludeFlag = 3
            Case "S (%DM)", "S"
                NewVarName = "S"
                IncludeFlag = 3
            Case "Na (%DM)", "Na"
                NewVarName = "Na"
                IncludeFlag = 3
            Case "Cl (%DM)", "Cl"
                NewVarName = "Cl"
                IncludeFlag = 3
            Case "Fe (ppm)", "Fe"
                NewVarName = "Fe"
                IncludeFlag = 3
            Case "Zn (ppm)", "Zn"
                NewVarName = "Zn"
                IncludeFlag = 3
            Case "Cu (ppm)", "Cu"
                NewVarName = "Cu"
                IncludeFlag = 3
            Case "Mn (ppm)", "Mn"
                NewVarName = "Mn"
                IncludeFlag = 3
            Case "Se (ppm)", "Se"
                NewVarName = "Se"
                IncludeFlag = 3
            Case "Co (ppm)", "Co"
                NewVarName = "Co"
                IncludeFlag = 3
            Case "I (ppm)", "I"
                NewVarName = "I"
                IncludeFlag = 3
            ' Per-kg and per-lb vitamin labels write the same column, again with no unit
            ' conversion in this method.
            Case "Vit-A (KIU/kg)", "Vit-A (KIU/lb)", "VitA"
                NewVarName = "VitA"
                IncludeFlag = 3
            Case "Vit-D (KIU/kg)", "Vit-D (KIU/lb)", "VitD"
                NewVarName = "VitD"
                IncludeFlag = 3
            Case "Vit-E (IU/kg)", "Vit-E (IU/lb)", "VitE"
                NewVarName = "VitE"
                IncludeFlag = 3
            Case "MET (%CP)", "Met"
                NewVarName = "Met"
                IncludeFlag = 3
            Case "LYS (%CP)", "Lys"
                NewVarName = "Lys"
                IncludeFlag = 3
            Case "ARG (%CP)", "Arg"
                NewVarName = "Arg"
                IncludeFlag = 3
            Case "THR (%CP)", "Thr"
                NewVarName = "Thr"
                IncludeFlag = 3
            Case "LEU (%CP)", "Leu"
                NewVarName = "Leu"
                IncludeFlag = 3
            Case "ILE (%CP)", "Ile"
                NewVarName = "Ile"
                IncludeFlag = 3
            Case "VAL (%CP)", "Val"
                NewVarName = "Val"
                IncludeFlag = 3
            Case "HIS (%CP)", "His"
                NewVarName = "His"
                IncludeFlag = 3
            Case "PHE (%CP)", "Phe"
                NewVarName = "Phe"
                IncludeFlag = 3
            Case "TRP (%CP)", "Trp"
                NewVarName = "Trp"
                IncludeFlag = 3
            Case "Leucine (%DM)", "Leucine"
                NewVarName = "Leucine"
                IncludeFlag = 3
            Case "Isoleucine (%DM)", "Isoleucine"
                NewVarName = "Isoleucine"
                IncludeFlag = 3
            Case "Valine (%DM)", "Valine"
                NewVarName = "Valine"
                IncludeFlag = 3
            Case "Ca Bioavailability (%)", "Ca_BioAvail"
                NewVarName = "Ca_BioAvail"
                IncludeFlag = 3
            Case "P Bioavailability (%)", "P_BioAvail"
                NewVarName = "P_BioAvail"
                IncludeFlag = 3
            Case "Mg Bioavailability (%)", "Mg_BioAvail"
                NewVarName = "Mg_BioAvail"
                IncludeFlag = 3
            Case "K Bioavailability (%)", "K_BioAvail"
                NewVarName = "K_BioAvail"
                IncludeFlag = 3
            Case "S Bioavailability (%)", "S_BioAvail"
                NewVarName = "S_BioAvail"
                IncludeFlag = 3
            Case "Na Bioavailability (%)", "Na_BioAvail"
                NewVarName = "Na_BioAvail"
                IncludeFlag = 3
            Case "Cl Bioavailability (%)", "Cl_BioAvail"
                NewVarName = "Cl_BioAvail"
                IncludeFlag = 3
            Case "Fe Bioavailability (%)", "Fe_BioAvail"
                NewVarName = "Fe_BioAvail"
                IncludeFlag = 3
            Case "Zn Bioavailability (%)", "Zn_BioAvail"
                NewVarName = "Zn_BioAvail"
                IncludeFlag = 3
            Case "Cu Bioavailability (%)", "Cu_BioAvail"
                NewVarName = "Cu_BioAvail"
                IncludeFlag = 3
            Case "Mn Bioavailability (%)", "Mn_BioAvail"
                NewVarName = "Mn_BioAvail"
                IncludeFlag = 3
            Case "Se Bioavailability (%)", "Se_BioAvail"
                NewVarName = "Se_BioAvail"
                IncludeFlag = 3
            Case "Co Bioavailability (%)", "Co_BioAvail"
                NewVarName = "Co_BioAvail"
                IncludeFlag = 3
            Case "I Bioavailability (%)", "I_BioAvail"
                NewVarName = "I_BioAvail"
                IncludeFlag = 3
            Case "Vit-A Bioavailability (%)", "VitA_BioAvail"
                NewVarName = "VitA_BioAvail"
                IncludeFlag = 3
            Case "Vit-D Bioavailability (%)", "VitD_BioAvail"
                NewVarName = "VitD_BioAvail"
                IncludeFlag = 3
            Case "Vit-E Bioavailability (%)", "VitE_BioAvail"
                NewVarName = "VitE_BioAvail"
                IncludeFlag = 3
            Case "Monensin"
                NewVarName = "Monensin"
                IncludeFlag = 3
            Case "Lasalocid"
                NewVarName = "Lasalocid"
                IncludeFlag = 3
            Case "Decoquinate"
                NewVarName = "Decoquinate"
                IncludeFlag = 3
            Case "Yeast"
                NewVarName = "Yeast"
                IncludeFlag = 3
            ' For these additives the column name differs from the label by an underscore in place
            ' of the space, as with Beta_Agonist, Zinc_Bacitracin and Toxin_Binders. Only the
            ' spaced label is accepted.
            Case "Beta Agonist"
                NewVarName = "Beta_Agonist"
                IncludeFlag = 3
            Case "Virginiamycin"
                NewVarName = "Virginiamycin"
                IncludeFlag = 3
            Case "Aureomycin"
                NewVarName = "Aureomycin"
                IncludeFlag = 3
            Case "Chlortetracycline"
                NewVarName = "Chlortetracycline"
                IncludeFlag = 3
            Case "Oxytetracycline"
                NewVarName = "Oxytetracycline"
                IncludeFlag = 3
            Case "Salinomycin"
                NewVarName = "Salinomycin"
                IncludeFlag = 3
            Case "Zinc Bacitracin"
                NewVarName = "Zinc_Bacitracin"
                IncludeFlag = 3
            Case "Niacin (%DM)", "Niacin"
                NewVarName = "Niacin"
                IncludeFlag = 3
            Case "Biotin (%DM)", "Biotin"
                NewVarName = "Biotin"
                IncludeFlag = 3
            Case "Choline (%DM)", "Choline"
                NewVarName = "Choline"
                IncludeFlag = 3
            Case "Chromium (%DM)", "Chromium"
                NewVarName = "Chromium"
                IncludeFlag = 3
            Case "Organic Chromium (%Chromium)", "Org_Chromium"
                NewVarName = "Org_Chromium"
                IncludeFlag = 3
            Case "Organic Zinc (%Zn)", "Org_Zinc"
                NewVarName = "Org_Zinc"
                IncludeFlag = 3
            Case "Organic Copper (%Cu)", "Org_Copper"
                NewVarName = "Org_Copper"
                IncludeFlag = 3
            Case "Organic Manganese (%Mn)", "Org_Manganese"
                NewVarName = "Org_Manganese"
                IncludeFlag = 3
            Case "Organic Selenium (%Se)", "Org_Selenium"
                NewVarName = "Org_Selenium"
                IncludeFlag = 3
            Case "Organic Cobalt (%Co)", "Org_Cobalt"
                NewVarName = "Org_Cobalt"
                IncludeFlag = 3
            Case "Enzymes"
                NewVarName = "Enzymes"
                IncludeFlag = 3
            Case "Toxin Binders"
                NewVarName = "Toxin_Binders"
                IncludeFlag = 3
            Case "Flavor"
                NewVarName = "Flavor"
                IncludeFlag = 3
            Case "Inputted DCAD1"
                NewVarName = "Inputted_DCAD1"
                IncludeFlag = 3
            Case "Inputted DCAD2"
                NewVarName = "Inputted_DCAD2"
                IncludeFlag = 3
            ' Flag 4 columns live in CompositeFeedData4 and are matched only by their bare column
            ' names, with no screen-label alternatives.
            Case "uNDF"
                NewVarName = "uNDF"
                IncludeFlag = 4
            Case "dNDF_x"
                NewVarName = "dNDF_x"
                IncludeFlag = 4
            Case "dStarch2"
                NewVarName = "dStarch2"
                IncludeFlag = 4
            Case "dStarch7"
                NewVarName = "dStarch7"
                IncludeFlag = 4
            Case "dNDF_In_Vitro_Hours"
                NewVarName = "dNDF_In_Vitro_Hours"
                IncludeFlag = 4
            Case "uNDF_For_CHO_C"
                NewVarName = "uNDF_For_CHO_C"
                IncludeFlag = 4
            Case "dNDF_12HR"
                NewVarName = "dNDF_12HR"
                IncludeFlag = 4
            Case "dNDF_30HR"
                NewVarName = "dNDF_30HR"
                IncludeFlag = 4
            Case "dNDF_72HR"
                NewVarName = "dNDF_72HR"
                IncludeFlag = 4
            Case "dNDF_120HR"
                NewVarName = "dNDF_120HR"
                IncludeFlag = 4
            Case "dNDF_240HR"
                NewVarName = "dNDF_240HR"
                IncludeFlag = 4
            Case "Use_UN_Ross"
                NewVarName = "Use_UN_Ross"
                IncludeFlag = 4
            Case "RUN_Ross"
                NewVarName = "RUN_Ross"
                IncludeFlag = 4
            Case "IUN_Ross"
                NewVarName = "IUN_Ross"
                IncludeFlag = 4
            Case Else
                ' An unknown Variable jumps to the end label, so no command is made and no error
                ' is raised. A caller that passes a misspelt label gets no sign that nothing was
                ' saved.
                GoTo NextStep2
        End Select

        ' This check runs after every Case except the text columns Password, FeedType,
        ' LastEditedBy and FeedDataSource, whatever conversion the Case made. Any other Val that
        ' IsNumeric accepts is replaced by a Single: numeric text or a Boolean. So "12" becomes 12,
        ' True becomes -1, and a value with more than about seven significant digits is rounded;
        ' for example, 123456789 is sent as 123456792.
        ' Non-numeric text, Nothing and Date values are left as they are.
        If IsNumeric(Val) AndAlso NewVarName <> "Password" AndAlso NewVarName <> "FeedType" AndAlso NewVarName <> "LastEditedBy" AndAlso NewVarName <> "FeedDataSource" Then NewValue = CSng(Val)

        ' *Makes a sql command line based on the number of the include flag
        Select Case IncludeFlag
            ' The four branches differ only in the table name. Each builds, fills, runs and
            ' disposes its own command.
            Case 1
                ' NewVarName is pasted into the SQL text because a column name cannot be a
                ' parameter. It only ever holds one of the literal names set in the Select, never
                ' Variable itself, and every other value goes in through the ? placeholders.
                StrSql = "UPDATE CompositeFeedData1 SET " & NewVarName & " = ? WHERE Source = ? AND SourceID = ? AND CompositeName = ? AND FeedSource = ? AND FeedSourceID = ? AND FeedName = ?"
                SqlCmd = New OleDbCommand(StrSql, Sim_CN)
                ' OleDb binds ? placeholders by position, not by parameter name. The value must
                ' therefore be added before the keys, and the keys in the WHERE order: Source,
                ' SourceID, CompositeName, FeedSource, FeedSourceID, FeedName. Swapping these two
                ' calls would put the new value into the Source test.
                AddCompositeSingletonFeedValue(SqlCmd, NewValue)
                AddCompositeSingletonFeedKeys(SqlCmd, Source, SourceID, CompositeName, FeedSource, FeedSourceID, FeedName)
                ' The returned row count is not checked. A key with no match updates nothing
                ' silently, and if several rows share all six keys, each of them receives the
                ' value.
                Try
                    SqlCmd.ExecuteNonQuery()
                Finally
                    ' Disposing releases the command only; the shared connection stays open for later
                    ' calls.
                    SqlCmd.Dispose()
                End Try
            Case 2
                ' Same statement shape and parameter order as flag 1, aimed at CompositeFeedData2.
                StrSql = "UPDATE CompositeFeedData2 SET " & NewVarName & " = ? WHERE Source = ? AND SourceID = ? AND CompositeName = ? AND FeedSource = ? AND FeedSourceID = ? AND FeedName = ?"
                SqlCmd = New OleDbCommand(StrSql, Sim_CN)
                AddCompositeSingletonFeedValue(SqlCmd, NewValue)
                AddCompositeSingletonFeedKeys(SqlCmd, Source, SourceID, CompositeName, FeedSource, FeedSourceID, FeedName)
                Try
                    SqlCmd.ExecuteNonQuery()
                Finally
                    SqlCmd.Dispose()
                End Try
            Case 3
                ' Same statement shape and parameter order, aimed at CompositeFeedData3.
                StrSql = "UPDATE CompositeFeedData3 SET " & NewVarName & " = ? WHERE Source = ? AND SourceID = ? AND CompositeName = ? AND FeedSource = ? AND FeedSourceID = ? AND FeedName = ?"
                SqlCmd = New OleDbCommand(StrSql, Sim_CN)
                AddCompositeSingletonFeedValue(SqlCmd, NewValue)
                AddCompositeSingletonFeedKeys(SqlCmd, Source, SourceID, CompositeName, FeedSource, FeedSourceID, FeedName)
                Try
                    SqlCmd.ExecuteNonQuery()
                Finally
                    SqlCmd.Dispose()
                End Try
            Case 4
                ' Same statement shape and parameter order, aimed at CompositeFeedData4.
                StrSql = "UPDATE CompositeFeedData4 SET " & NewVarName & " = ? WHERE Source = ? AND SourceID = ? AND CompositeName = ? AND FeedSource = ? AND FeedSourceID = ? AND FeedName = ?"
                SqlCmd = New OleDbCommand(StrSql, Sim_CN)
                AddCompositeSingletonFeedValue(SqlCmd, NewValue)
                AddCompositeSingletonFeedKeys(SqlCmd, Source, SourceID, CompositeName, FeedSource, FeedSourceID, FeedName)
                Try
                    SqlCmd.ExecuteNonQuery()
                Finally
                    SqlCmd.Dispose()
                End Try
        End Select
' Target of the Case Else jump. Both the write path and the unknown-label path end here.
NextStep2:

    End Sub

    ''' <summary>
    ''' Adds the single SET parameter. It must be the first parameter on the command, because OleDb
    ''' matches ? placeholders in the order parameters are added.
    ''' </summary>
    Private Sub AddCompositeSingletonFeedValue(ByVal SqlCmd As OleDbCommand, ByVal Value As Object)
        ' Nothing is sent as DBNull.Value, which sets the column to NULL. Text and
        ' Singles go on to the Else branch.
        If Value Is Nothing Then
            SqlCmd.Parameters.AddWithValue("@Value", DBNull.Value)
        ElseIf TypeOf Value Is Date Then
            ' A Date is bound with the explicit OleDbType.Date type, rather than the DBTimeStamp
            ' type that AddWithValue infers for a DateTime. LastUpdateDate, whose Case calls
            ' CDate, always arrives here.
            SqlCmd.Parameters.Add("@Value", OleDbType.Date).Value = Value
        Else
            ' For everything else, AddWithValue infers the OleDb type from the runtime value: a
            ' Single becomes OleDbType.Single and a String becomes VarWChar.
            SqlCmd.Parameters.AddWithValue("@Value", Value)
        End If
    End Sub

    ''' <summary>
    ''' Adds the six WHERE parameters in the order of the placeholders after SET. The @ names are
    ''' only labels, since OleDb matches by position.
    ''' </summary>
    Private Sub AddCompositeSingletonFeedKeys(ByVal SqlCmd As OleDbCommand, ByVal Source As String, ByVal SourceID As String, ByVal CompositeName As String, ByVal FeedSource As String, ByVal FeedSourceID As String, ByVal FeedName As String)
        ' If(x, "") turns a Nothing key into an empty string. A missing key then matches only rows
        ' whose column holds "", never rows where it is NULL, because a comparison with NULL is
        ' never true.
        SqlCmd.Parameters.AddWithValue("@Source", If(Source, ""))
        SqlCmd.Parameters.AddWithValue("@SourceID", If(SourceID, ""))
        SqlCmd.Parameters.AddWithValue("@CompositeName", If(CompositeName, ""))
        SqlCmd.Parameters.AddWithValue("@FeedSource", If(FeedSource, ""))
        SqlCmd.Parameters.AddWithValue("@FeedSourceID", If(FeedSourceID, ""))
        SqlCmd.Parameters.AddWithValue("@FeedName", If(FeedName, ""))
    End Sub


End Module
