Option Strict Off
Option Explicit On
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread.CellType
Imports System
Imports System.Collections
Imports System.Math
Imports System.io

Imports ADODB
Imports JRO

Partial Module DatabaseOperations


#Region " Feeds "
    ''' <summary>
    ''' Builds one ingredient of a composite feed by reading its single matching row from each of
    ''' four tables, CompositeFeedData1 to CompositeFeedData4, over the shared connection Sim_CN,
    ''' and copying the columns into a Hashtable keyed by name. All four queries pick the row by the
    ''' same six key values, so each table must hold a row for the ingredient; if one is missing,
    ''' the first column read from that reader raises an exception. The tables are read strictly one
    ''' after another, and each reader is closed before the next command runs. The filled Hashtable
    ''' is passed whole to the clsFeed constructor.
    ''' </summary>
    Public Function Get_CompositeSingletonFeed_From_FarmDB(ByVal Source As String, ByVal SourceID As String, ByVal CompositeName As String, ByVal FeedSource As String, ByVal FeedSourceID As String, ByVal FeedName As String, ByVal CompFeedPWD As String) As CNCPS_Class_Library.clsFeed

        ' FeedData gathers every value read below, and clsFeed is built from it; Hashtable.Add
        ' throws on a key that is already present, so each key added in this method must stay
        ' unique across all four tables.
        Dim FeedData As New Hashtable
        Dim CompFeedData As New Hashtable

        ' The identity keys come from the ingredient's own arguments (FeedSource, FeedSourceID,
        ' FeedName), not from the composite's Source and SourceID, and the composite password is
        ' stored with them under "Password".
        FeedData.Add("Source", FeedSource)
        FeedData.Add("SourceID", FeedSourceID)
        FeedData.Add("FeedName", FeedName)
        FeedData.Add("Password", CompFeedPWD)

        CompFeedData.Add("Source", Source)
        CompFeedData.Add("SourceID", SourceID)
        CompFeedData.Add("FeedName", FeedName)
        CompFeedData.Add("Password", CompFeedPWD)


        ' The row is selected by both the composite's key (Source, SourceID, CompositeName) and
        ' the ingredient's key (FeedSource, FeedSourceID, FeedName), so the same feed used in two
        ' composites yields two separate rows.
        Dim Str As String = "SELECT * FROM CompositeFeedData1 WHERE Source = ? AND SourceID = ? AND CompositeName=? AND FeedSource = ? AND FeedSourceID = ? AND FeedName = ?"
        Dim Com As New OleDb.OleDbCommand(Str, Sim_CN)
        ' OleDb binds "?" placeholders by position and ignores the parameter names, so these
        ' AddWithValue calls must stay in the same order as the placeholders in the WHERE clause.
        Com.Parameters.AddWithValue("Source", Source)
        Com.Parameters.AddWithValue("SourceID", SourceID)
        Com.Parameters.AddWithValue("CompositeName", CompositeName)
        Com.Parameters.AddWithValue("FeedSource", FeedSource)
        Com.Parameters.AddWithValue("FeedSourceID", FeedSourceID)
        Com.Parameters.AddWithValue("FeedName", FeedName)
        ' Sim_CN must already be open when this runs, since the command is executed on it
        ' directly.
        Dim Data As OleDb.OleDbDataReader = Com.ExecuteReader
        ' The result of Read is not checked, so the values below come from the first matching row;
        ' the query has no ORDER BY, so if several rows match, which one comes first is not
        ' defined.
        Data.Read()
        ' Values are stored as the Object the reader returns, with no conversion, so a NULL column
        ' arrives in FeedData as DBNull.Value rather than as Nothing or zero.
        FeedData.Add("FeedType", Data("FeedType"))
        FeedData.Add("VaryDM", Data("VaryDM"))
        FeedData.Add("LastUpdateDate", Data("LastUpdateDate"))
        ' This is the only value in the method whose key differs from its column name: the column
        ' LastEditedBy is stored under the key "EditedBy".
        FeedData.Add("EditedBy", Data("LastEditedBy"))
        FeedData.Add("BasePrice", Data("BasePrice"))
        FeedData.Add("Purchased", Data("Purchased"))
        FeedData.Add("OnFarm", Data("OnFarm"))
        FeedData.Add("Available", Data("Available"))
        FeedData.Add("Density", Data("Density"))
        FeedData.Add("FeedDataSource", Data("FeedDataSource"))
        ' Min and max composite amounts and the default amounts for each prefixed group (LDC, LBC,
        ' DC, RH, GF, DP) are copied as stored, with no check that the minimum is at most the
        ' maximum.
        FeedData.Add("MinCompAmt", Data("MinCompAmt"))
        FeedData.Add("MaxCompAmt", Data("MaxCompAmt"))
        FeedData.Add("LDC_DefaultAmt", Data("LDC_DefaultAmt"))
        FeedData.Add("LBC_DefaultAmt", Data("LBC_DefaultAmt"))
        FeedData.Add("DC_DefaultAmt", Data("DC_DefaultAmt"))
        FeedData.Add("RH_DefaultAmt", Data("RH_DefaultAmt"))
        FeedData.Add("GF_DefaultAmt", Data("GF_DefaultAmt"))
        FeedData.Add("DP_DefaultAmt", Data("DP_DefaultAmt"))
        ' Each group has four optimisation bounds, Min, Max, SafeMin and SafeMax, giving 24 keys
        ' for the six groups; they are copied as stored, without checking that they agree with
        ' each other.
        FeedData.Add("LDC_Opt_Min", Data("LDC_Opt_Min"))
        FeedData.Add("LDC_Opt_Max", Data("LDC_Opt_Max"))
        FeedData.Add("LDC_Opt_SafeMin", Data("LDC_Opt_SafeMin"))
        FeedData.Add("LDC_Opt_SafeMax", Data("LDC_Opt_SafeMax"))
        FeedData.Add("LBC_Opt_Min", Data("LBC_Opt_Min"))
        FeedData.Add("LBC_Opt_Max", Data("LBC_Opt_Max"))
        FeedData.Add("LBC_Opt_SafeMin", Data("LBC_Opt_SafeMin"))
        FeedData.Add("LBC_Opt_SafeMax", Data("LBC_Opt_SafeMax"))
        FeedData.Add("DC_Opt_Min", Data("DC_Opt_Min"))
        FeedData.Add("DC_Opt_Max", Data("DC_Opt_Max"))
        FeedData.Add("DC_Opt_SafeMin", Data("DC_Opt_SafeMin"))
        FeedData.Add("DC_Opt_SafeMax", Data("DC_Opt_SafeMax"))
        FeedData.Add("RH_Opt_Min", Data("RH_Opt_Min"))
        FeedData.Add("RH_Opt_Max", Data("RH_Opt_Max"))
        FeedData.Add("RH_Opt_SafeMin", Data("RH_Opt_SafeMin"))
        FeedData.Add("RH_Opt_SafeMax", Data("RH_Opt_SafeMax"))
        FeedData.Add("GF_Opt_Min", Data("GF_Opt_Min"))
        FeedData.Add("GF_Opt_Max", Data("GF_Opt_Max"))
        FeedData.Add("GF_Opt_SafeMin", Data("GF_Opt_SafeMin"))
        FeedData.Add("GF_Opt_SafeMax", Data("GF_Opt_SafeMax"))
        FeedData.Add("DP_Opt_Min", Data("DP_Opt_Min"))
        FeedData.Add("DP_Opt_Max", Data("DP_Opt_Max"))
        FeedData.Add("DP_Opt_SafeMin", Data("DP_Opt_SafeMin"))
        FeedData.Add("DP_Opt_SafeMax", Data("DP_Opt_SafeMax"))

        ' The reader must be closed before the next ExecuteReader on Sim_CN, because a connection
        ' can have only one open DataReader at a time.
        Data.Close()

        ' "Locked" is not read from any table; every ingredient loaded here starts with the value
        ' False.
        FeedData.Add("Locked", False)

        ' The same SQL pattern and parameter order as the first query, pointed at
        ' CompositeFeedData2.
        Str = "SELECT * FROM CompositeFeedData2 WHERE Source = ? AND SourceID = ? AND CompositeName=? AND FeedSource = ? AND FeedSourceID = ? AND FeedName = ?"
        Com = New OleDb.OleDbCommand(Str, Sim_CN)
        Com.Parameters.AddWithValue("Source", Source)
        Com.Parameters.AddWithValue("SourceID", SourceID)
        Com.Parameters.AddWithValue("CompositeName", CompositeName)
        Com.Parameters.AddWithValue("FeedSource", FeedSource)
        Com.Parameters.AddWithValue("FeedSourceID", FeedSourceID)
        Com.Parameters.AddWithValue("FeedName", FeedName)
        ' Data is reused for the new reader, which is safe only because the earlier reader was
        ' closed first.
        Data = Com.ExecuteReader
        Data.Read()
        ' Dry matter, composition and fatty-acid columns are read from this row, with no check
        ' here that the fractions add up.
        FeedData.Add("DM", Data("DM"))
        FeedData.Add("Conc", Data("Conc"))
        FeedData.Add("Forage", Data("Forage"))
        FeedData.Add("CP", Data("CP"))
        FeedData.Add("SP", Data("SP"))
        FeedData.Add("NPN", Data("NPN"))
        FeedData.Add("ADIP", Data("ADIP"))
        FeedData.Add("NDIP", Data("NDIP"))
        FeedData.Add("NFC", Data("NFC"))
        FeedData.Add("Acetic", Data("Acetic"))
        FeedData.Add("Propionic", Data("Propionic"))
        FeedData.Add("Butyric", Data("Butyric"))
        FeedData.Add("Lactic", Data("Lactic"))
        FeedData.Add("OtherOas", Data("OtherOas"))
        FeedData.Add("Sugar", Data("Sugar"))
        FeedData.Add("Starch", Data("Starch"))
        FeedData.Add("SolFiber", Data("SolFiber"))
        FeedData.Add("ADF", Data("ADF"))
        FeedData.Add("NDF", Data("NDF"))
        FeedData.Add("peNDF", Data("peNDF"))
        FeedData.Add("Lignin", Data("Lignin"))
        FeedData.Add("Ash", Data("Ash"))
        ' L1_RUP_1X is read from this table together with the other composition values.
        FeedData.Add("L1_RUP_1X", Data("L1_RUP_1X"))
        FeedData.Add("EE", Data("EE"))
        FeedData.Add("TFA_EE", Data("TFA_EE"))
        FeedData.Add("TFA_DM", Data("TFA_DM"))
        FeedData.Add("Glycerol", Data("Glycerol"))
        FeedData.Add("Pigment", Data("Pigment"))
        FeedData.Add("C12_0", Data("C12_0"))
        FeedData.Add("C14_0", Data("C14_0"))
        FeedData.Add("C16_0", Data("C16_0"))
        FeedData.Add("C16_1", Data("C16_1"))
        FeedData.Add("C18_0", Data("C18_0"))
        FeedData.Add("C18_1_Trans", Data("C18_1_Trans"))
        FeedData.Add("C18_1_Cis", Data("C18_1_Cis"))
        FeedData.Add("C18_2", Data("C18_2"))
        FeedData.Add("C18_3", Data("C18_3"))
        FeedData.Add("OtherLipid", Data("OtherLipid"))
        ' The _kd columns for each CHO and Prot fraction, then LipolysisRate and AdjFactor, are
        ' copied unchanged.
        FeedData.Add("CHO_A1_kd", Data("CHO_A1_kd"))
        FeedData.Add("CHO_A2_kd", Data("CHO_A2_kd"))
        FeedData.Add("CHO_A3_kd", Data("CHO_A3_kd"))
        FeedData.Add("CHO_A4_kd", Data("CHO_A4_kd"))
        FeedData.Add("CHO_B1_kd", Data("CHO_B1_kd"))
        FeedData.Add("CHO_B2_kd", Data("CHO_B2_kd"))
        FeedData.Add("CHO_B3_kd", Data("CHO_B3_kd"))
        FeedData.Add("CHO_C_kd", Data("CHO_C_kd"))
        FeedData.Add("Prot_A_kd", Data("Prot_A_kd"))
        FeedData.Add("Prot_B1_kd", Data("Prot_B1_kd"))
        FeedData.Add("Prot_B2_kd", Data("Prot_B2_kd"))
        FeedData.Add("Prot_B3_kd", Data("Prot_B3_kd"))
        FeedData.Add("Prot_C_kd", Data("Prot_C_kd"))
        FeedData.Add("LipolysisRate", Data("LipolysisRate"))
        FeedData.Add("AdjFactor", Data("AdjFactor"))
        ' The _ID columns for each CHO, Prot, fat, ash and fatty-acid fraction are stored under
        ' their own keys, separate from the matching _kd keys above.
        FeedData.Add("CHO_A1_ID", Data("CHO_A1_ID"))
        FeedData.Add("CHO_A2_ID", Data("CHO_A2_ID"))
        FeedData.Add("CHO_A3_ID", Data("CHO_A3_ID"))
        FeedData.Add("CHO_A4_ID", Data("CHO_A4_ID"))
        FeedData.Add("CHO_B1_ID", Data("CHO_B1_ID"))
        FeedData.Add("CHO_B2_ID", Data("CHO_B2_ID"))
        FeedData.Add("CHO_B3_ID", Data("CHO_B3_ID"))
        FeedData.Add("CHO_C_ID", Data("CHO_C_ID"))
        FeedData.Add("Prot_A_ID", Data("Prot_A_ID"))
        FeedData.Add("Prot_B1_ID", Data("Prot_B1_ID"))
        FeedData.Add("Prot_B2_ID", Data("Prot_B2_ID"))
        FeedData.Add("Prot_B3_ID", Data("Prot_B3_ID"))
        FeedData.Add("Prot_C_ID", Data("Prot_C_ID"))
        FeedData.Add("Fat_ID", Data("Fat_ID"))
        FeedData.Add("Ash_ID", Data("Ash_ID"))
        FeedData.Add("C12_0_ID", Data("C12_0_ID"))
        FeedData.Add("C14_0_ID", Data("C14_0_ID"))
        FeedData.Add("C16_0_ID", Data("C16_0_ID"))
        FeedData.Add("C16_1_ID", Data("C16_1_ID"))
        FeedData.Add("C18_0_ID", Data("C18_0_ID"))
        FeedData.Add("C18_1_Trans_ID", Data("C18_1_Trans_ID"))
        FeedData.Add("C18_1_Cis_ID", Data("C18_1_Cis_ID"))
        FeedData.Add("C18_2_ID", Data("C18_2_ID"))
        FeedData.Add("C18_3_ID", Data("C18_3_ID"))
        FeedData.Add("OtherLipid_ID", Data("OtherLipid_ID"))

        ' Closed here so the third query can open its own reader on Sim_CN.
        Data.Close()

        ' The third table keeps the same parameter order as the first two queries.
        Str = "SELECT * FROM CompositeFeedData3 WHERE Source = ? AND SourceID = ? AND CompositeName=? AND FeedSource = ? AND FeedSourceID = ? AND FeedName = ?"
        Com = New OleDb.OleDbCommand(Str, Sim_CN)
        Com.Parameters.AddWithValue("Source", Source)
        Com.Parameters.AddWithValue("SourceID", SourceID)
        Com.Parameters.AddWithValue("CompositeName", CompositeName)
        Com.Parameters.AddWithValue("FeedSource", FeedSource)
        Com.Parameters.AddWithValue("FeedSourceID", FeedSourceID)
        Com.Parameters.AddWithValue("FeedName", FeedName)
        Data = Com.ExecuteReader
        Data.Read()
        ' Mineral and vitamin values are copied one to one, each under a key that matches its
        ' column name.
        FeedData.Add("Ca", Data("Ca"))
        FeedData.Add("P", Data("P"))
        FeedData.Add("Mg", Data("Mg"))
        FeedData.Add("K", Data("K"))
        FeedData.Add("S", Data("S"))
        FeedData.Add("Na", Data("Na"))
        FeedData.Add("Cl", Data("Cl"))
        FeedData.Add("Fe", Data("Fe"))
        FeedData.Add("Zn", Data("Zn"))
        FeedData.Add("Cu", Data("Cu"))
        FeedData.Add("Mn", Data("Mn"))
        FeedData.Add("Se", Data("Se"))
        FeedData.Add("Co", Data("Co"))
        FeedData.Add("I", Data("I"))
        FeedData.Add("VitA", Data("VitA"))
        FeedData.Add("VitD", Data("VitD"))
        FeedData.Add("VitE", Data("VitE"))

        ' The amino-acid columns are copied unchanged, under keys that match their column names.
        FeedData.Add("Met", Data("Met"))
        FeedData.Add("Lys", Data("Lys"))
        FeedData.Add("Arg", Data("Arg"))
        FeedData.Add("Thr", Data("Thr"))
        FeedData.Add("Leu", Data("Leu"))
        FeedData.Add("Ile", Data("Ile"))
        FeedData.Add("Val", Data("Val"))
        FeedData.Add("His", Data("His"))
        FeedData.Add("Phe", Data("Phe"))
        FeedData.Add("Trp", Data("Trp"))
        ' Leucine, Isoleucine and Valine are separate columns from Leu, Ile and Val and are stored
        ' under their own distinct keys, so all six keys can be added without a duplicate-key
        ' exception.
        FeedData.Add("Leucine", Data("Leucine"))
        FeedData.Add("Isoleucine", Data("Isoleucine"))
        FeedData.Add("Valine", Data("Valine"))

        ' Each bioavailability value gets an _BioAvail key beside its nutrient key, so "Ca" and
        ' "Ca_BioAvail" are both present.
        FeedData.Add("Ca_BioAvail", Data("Ca_BioAvail"))
        FeedData.Add("P_BioAvail", Data("P_BioAvail"))
        FeedData.Add("Mg_BioAvail", Data("Mg_BioAvail"))
        FeedData.Add("K_BioAvail", Data("K_BioAvail"))
        FeedData.Add("S_BioAvail", Data("S_BioAvail"))
        FeedData.Add("Na_BioAvail", Data("Na_BioAvail"))
        FeedData.Add("Cl_BioAvail", Data("Cl_BioAvail"))
        FeedData.Add("Fe_BioAvail", Data("Fe_BioAvail"))
        FeedData.Add("Zn_BioAvail", Data("Zn_BioAvail"))
        FeedData.Add("Cu_BioAvail", Data("Cu_BioAvail"))
        FeedData.Add("Mn_BioAvail", Data("Mn_BioAvail"))
        FeedData.Add("Se_BioAvail", Data("Se_BioAvail"))
        FeedData.Add("Co_BioAvail", Data("Co_BioAvail"))
        FeedData.Add("I_BioAvail", Data("I_BioAvail"))
        FeedData.Add("VitA_BioAvail", Data("VitA_BioAvail"))

        FeedData.Add("VitD_BioAvail", Data("VitD_BioAvail"))
        FeedData.Add("VitE_BioAvail", Data("VitE_BioAvail"))

        ' The additive columns are copied under the same names as their columns.
        FeedData.Add("Monensin", Data("Monensin"))
        FeedData.Add("Lasalocid", Data("Lasalocid"))
        FeedData.Add("Decoquinate", Data("Decoquinate"))
        FeedData.Add("Yeast", Data("Yeast"))

        FeedData.Add("Beta_Agonist", Data("Beta_Agonist"))
        FeedData.Add("Virginiamycin", Data("Virginiamycin"))
        FeedData.Add("Aureomycin", Data("Aureomycin"))
        FeedData.Add("Chlortetracycline", Data("Chlortetracycline"))
        FeedData.Add("Oxytetracycline", Data("Oxytetracycline"))
        FeedData.Add("Salinomycin", Data("Salinomycin"))
        FeedData.Add("Zinc_Bacitracin", Data("Zinc_Bacitracin"))

        FeedData.Add("Niacin", Data("Niacin"))
        FeedData.Add("Biotin", Data("Biotin"))
        FeedData.Add("Choline", Data("Choline"))

        FeedData.Add("Chromium", Data("Chromium"))
        FeedData.Add("Org_Chromium", Data("Org_Chromium"))
        FeedData.Add("Org_Zinc", Data("Org_Zinc"))
        FeedData.Add("Org_Copper", Data("Org_Copper"))
        FeedData.Add("Org_Manganese", Data("Org_Manganese"))
        FeedData.Add("Org_Selenium", Data("Org_Selenium"))
        FeedData.Add("Org_Cobalt", Data("Org_Cobalt"))

        FeedData.Add("Enzymes", Data("Enzymes"))
        FeedData.Add("Toxin_Binders", Data("Toxin_Binders"))
        FeedData.Add("Flavor", Data("Flavor"))
        ' Both DCAD input columns are stored, each under its own key.
        FeedData.Add("Inputted_DCAD1", Data("Inputted_DCAD1"))
        FeedData.Add("Inputted_DCAD2", Data("Inputted_DCAD2"))

        ' Closing this reader lets the fourth query, run on a new command, open its own reader on
        ' Sim_CN.
        Data.Close()

        ' The WHERE clause here lists CompositeName first and the ingredient's FeedName before
        ' FeedSource, unlike the first three queries. Because OleDb binds by position, the
        ' parameters below follow this new order; copying the earlier block unchanged would
        ' compare CompositeName with Source and match no row.
        Str = "SELECT * FROM CompositeFeedData4 WHERE CompositeName = ? AND Source = ? AND SourceID = ? AND FeedName = ? AND FeedSource = ? AND FeedSourceID = ?"
        Dim CDC4 As New OleDb.OleDbCommand(Str, Sim_CN)
        ' These six parameters follow the placeholder order of this query: CompositeName, Source,
        ' SourceID, FeedName, FeedSource, FeedSourceID.
        CDC4.Parameters.AddWithValue("CompositeName", CompositeName)
        CDC4.Parameters.AddWithValue("Source", Source)
        CDC4.Parameters.AddWithValue("SourceID", SourceID)
        CDC4.Parameters.AddWithValue("FeedName", FeedName)
        CDC4.Parameters.AddWithValue("FeedSource", FeedSource)
        CDC4.Parameters.AddWithValue("FeedSourceID", FeedSourceID)
        ' A new command and reader are used for this table; as with the earlier tables, the
        ' ingredient must have a row here.
        Dim DR4 As System.Data.OleDb.OleDbDataReader = CDC4.ExecuteReader
        DR4.Read()

        ' Fibre and starch digestibility values are read from the first row of the fourth table.
        FeedData.Add("uNDF", DR4("uNDF"))
        FeedData.Add("dNDF_x", DR4("dNDF_x"))
        FeedData.Add("dStarch2", DR4("dStarch2"))
        FeedData.Add("dStarch7", DR4("dStarch7"))
        FeedData.Add("dNDF_In_Vitro_Hours", DR4("dNDF_In_Vitro_Hours"))
        FeedData.Add("uNDF_For_CHO_C", DR4("uNDF_For_CHO_C"))

        ' The dNDF values at set hours (12, 30, 72, 120, 240) are stored under separate keys, so
        ' each time point can be looked up on its own.
        FeedData.Add("dNDF_12HR", DR4("dNDF_12HR"))

        FeedData.Add("dNDF_30HR", DR4("dNDF_30HR"))
        FeedData.Add("dNDF_72HR", DR4("dNDF_72HR"))
        FeedData.Add("dNDF_120HR", DR4("dNDF_120HR"))
        FeedData.Add("dNDF_240HR", DR4("dNDF_240HR"))
        ' Use_UN_Ross, RUN_Ross and IUN_Ross are the last keys added and are copied as stored.
        FeedData.Add("Use_UN_Ross", DR4("Use_UN_Ross"))
        FeedData.Add("RUN_Ross", DR4("RUN_Ross"))
        FeedData.Add("IUN_Ross", DR4("IUN_Ross"))

        DR4.Close()

        Data = Nothing
        Com = Nothing
        DR4 = Nothing
        CDC4 = Nothing

        ' The constructor receives the whole Hashtable; the final set of keys is fixed by the Add
        ' calls above.
        Return New CNCPS_Class_Library.clsFeed(FeedData)

    End Function

#End Region


End Module
