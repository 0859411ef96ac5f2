Imports System.Data.OleDb
Imports CNCPS_Class_Library

Partial Module DatabaseOperations
#Region "Feed Tables (Get)(8/22/06 Version 6.5.4)(Done)"
    ''' <summary>
    ''' Reads one feed's four rows, one each from FeedData1 to FeedData4, all matched on the same
    ''' Source, SourceID and FeedName key, and flattens the listed columns into one Hashtable that
    ''' the clsFeed constructor receives. Each table is queried in turn on the shared Sim_CN
    ''' connection: build a parameterised command, open a reader, take its first row, copy the
    ''' columns into hsProperties, then close the reader before the next table. The caller must have
    ''' Sim_CN open, and the feed must exist in all four tables, because no reader checks whether a
    ''' row was found. PWD is never used in any query and only goes into the feed object under the
    ''' Password key.
    ''' </summary>
    Public Function Get_SingletonFeed_From_FarmDB(ByVal Source As String, ByVal SourceID As String, ByVal FeedName As String, ByVal PWD As String) As clsFeed
        'variables
        Dim hsProperties As New Hashtable
        Dim hsImmutable As New Hashtable

        'build hashtable
        hsProperties.Add("Source", Source)
        ' The hashtable keys are the names handed to clsFeed, so each key must be unique across
        ' all four tables; Hashtable.Add throws ArgumentException on a key already present, so a
        ' repeated key from any table would abort the whole load.
        hsProperties.Add("SourceID", SourceID)
        hsProperties.Add("FeedName", FeedName)
        hsProperties.Add("Password", PWD)

        'Get data from FeedData1
        Dim FeedData1_Query As String = "SELECT * FROM FeedData1 WHERE Source = ? AND SourceID = ? AND FeedName = ?"
        ' OleDb binds ? placeholders by position, not by name, so labels such as "@Source" only
        ' describe the value; the AddWithValue calls must follow the order of the ? marks in the
        ' query text.
        Dim FeedData1_Command As New OleDbCommand(FeedData1_Query, Sim_CN)
        ' If(x, String.Empty) turns a Nothing argument into an empty string, so a missing key is
        ' compared as empty text rather than sent as a null value; a Nothing Source therefore
        ' matches only rows whose Source is an empty string, never rows where it is NULL.
        FeedData1_Command.Parameters.AddWithValue("@Source", If(Source, String.Empty))
        FeedData1_Command.Parameters.AddWithValue("@SourceID", If(SourceID, String.Empty))
        FeedData1_Command.Parameters.AddWithValue("@FeedName", If(FeedName, String.Empty))
        ' The reader runs on the module-wide Sim_CN, which must already be open; each table's
        ' reader is closed before the next table's command runs on that same connection.
        Dim FeedData1_Reader As OleDbDataReader = FeedData1_Command.ExecuteReader
        ' The Boolean from Read is not checked: if no FeedData1 row matches, the first column
        ' access below throws InvalidOperationException, and if several rows match, only the first
        ' one returned is used.
        FeedData1_Reader.Read()

        'get feed type
        hsProperties.Add("FeedType", FeedData1_Reader("FeedType"))
        ' Each value is stored as the raw Object from the reader, so a NULL column arrives in the
        ' hashtable as DBNull.Value and any conversion happens in clsFeed; a column name absent
        ' from the table makes the indexer throw IndexOutOfRangeException.
        hsProperties.Add("VaryDM", FeedData1_Reader("VaryDM"))

        hsProperties.Add("LastUpdateDate", FeedData1_Reader("LastUpdateDate"))
        ' Key and column differ here: the LastEditedBy column is stored under EditedBy, so
        ' renaming either side means keeping this pair in step.
        hsProperties.Add("EditedBy", FeedData1_Reader("LastEditedBy"))

        hsProperties.Add("BasePrice", FeedData1_Reader("BasePrice"))
        hsProperties.Add("Purchased", FeedData1_Reader("Purchased"))
        hsProperties.Add("OnFarm", FeedData1_Reader("OnFarm"))
        hsProperties.Add("Available", FeedData1_Reader("Available"))

        hsProperties.Add("Density", FeedData1_Reader("Density"))
        hsProperties.Add("FeedDataSource", FeedData1_Reader("FeedDataSource"))
        hsProperties.Add("MinCompAmt", FeedData1_Reader("MinCompAmt"))
        hsProperties.Add("MaxCompAmt", FeedData1_Reader("MaxCompAmt"))

        ' The six prefixes LDC, LBC, DC, RH, GF and DP follow one pattern: a DefaultAmt key here
        ' and four Opt keys (Min, Max, SafeMin, SafeMax) in the blocks below, so the key sets for
        ' each prefix stay parallel.
        hsProperties.Add("LDC_DefaultAmt", FeedData1_Reader("LDC_DefaultAmt"))
        hsProperties.Add("LBC_DefaultAmt", FeedData1_Reader("LBC_DefaultAmt"))
        hsProperties.Add("DC_DefaultAmt", FeedData1_Reader("DC_DefaultAmt"))
        hsProperties.Add("RH_DefaultAmt", FeedData1_Reader("RH_DefaultAmt"))
        hsProperties.Add("GF_DefaultAmt", FeedData1_Reader("GF_DefaultAmt"))
        hsProperties.Add("DP_DefaultAmt", FeedData1_Reader("DP_DefaultAmt"))

        ' The four limits are copied as stored and no order between them is checked; for example,
        ' a row with LDC_Opt_Min above LDC_Opt_Max passes through unchanged.
        hsProperties.Add("LDC_Opt_Min", FeedData1_Reader("LDC_Opt_Min"))
        hsProperties.Add("LDC_Opt_Max", FeedData1_Reader("LDC_Opt_Max"))
        hsProperties.Add("LDC_Opt_SafeMin", FeedData1_Reader("LDC_Opt_SafeMin"))
        hsProperties.Add("LDC_Opt_SafeMax", FeedData1_Reader("LDC_Opt_SafeMax"))

        hsProperties.Add("LBC_Opt_Min", FeedData1_Reader("LBC_Opt_Min"))
        hsProperties.Add("LBC_Opt_Max", FeedData1_Reader("LBC_Opt_Max"))
        hsProperties.Add("LBC_Opt_SafeMin", FeedData1_Reader("LBC_Opt_SafeMin"))
        hsProperties.Add("LBC_Opt_SafeMax", FeedData1_Reader("LBC_Opt_SafeMax"))

        hsProperties.Add("DC_Opt_Min", FeedData1_Reader("DC_Opt_Min"))
        hsProperties.Add("DC_Opt_Max", FeedData1_Reader("DC_Opt_Max"))
        hsProperties.Add("DC_Opt_SafeMin", FeedData1_Reader("DC_Opt_SafeMin"))
        hsProperties.Add("DC_Opt_SafeMax", FeedData1_Reader("DC_Opt_SafeMax"))

        hsProperties.Add("RH_Opt_Min", FeedData1_Reader("RH_Opt_Min"))
        hsProperties.Add("RH_Opt_Max", FeedData1_Reader("RH_Opt_Max"))
        hsProperties.Add("RH_Opt_SafeMin", FeedData1_Reader("RH_Opt_SafeMin"))
        hsProperties.Add("RH_Opt_SafeMax", FeedData1_Reader("RH_Opt_SafeMax"))

        hsProperties.Add("GF_Opt_Min", FeedData1_Reader("GF_Opt_Min"))
        hsProperties.Add("GF_Opt_Max", FeedData1_Reader("GF_Opt_Max"))
        hsProperties.Add("GF_Opt_SafeMin", FeedData1_Reader("GF_Opt_SafeMin"))
        hsProperties.Add("GF_Opt_SafeMax", FeedData1_Reader("GF_Opt_SafeMax"))

        hsProperties.Add("DP_Opt_Min", FeedData1_Reader("DP_Opt_Min"))
        hsProperties.Add("DP_Opt_Max", FeedData1_Reader("DP_Opt_Max"))
        hsProperties.Add("DP_Opt_SafeMin", FeedData1_Reader("DP_Opt_SafeMin"))
        hsProperties.Add("DP_Opt_SafeMax", FeedData1_Reader("DP_Opt_SafeMax"))
        ' All FeedData1 values have been copied by now, so closing the reader here loses nothing
        ' and frees the connection for the FeedData2 command.
        FeedData1_Reader.Close()

        'READER DONE
        'Set the locked value to false
        hsProperties.Add("Locked", False)


        'Get data from FeedData2
        Dim FeedData2_Query As String = "SELECT * FROM FeedData2 WHERE Source = ? AND SourceID = ? AND FeedName = ?"
        ' Same key columns in the same order as FeedData1, so the binding is the same: with Source
        ' "A", SourceID "1" and FeedName "Hay", the three ? marks receive "A", "1" and "Hay" in
        ' that order.
        Dim FeedData2_Command As New OleDbCommand(FeedData2_Query, Sim_CN)
        FeedData2_Command.Parameters.AddWithValue("@Source", If(Source, String.Empty))
        FeedData2_Command.Parameters.AddWithValue("@SourceID", If(SourceID, String.Empty))
        FeedData2_Command.Parameters.AddWithValue("@FeedName", If(FeedName, String.Empty))
        Dim FeedData2_Reader As OleDbDataReader = FeedData2_Command.ExecuteReader
        ' As with FeedData1, a missing FeedData2 row makes the first column read throw after the
        ' FeedData1 values are already in hsProperties; the exception leaves the method and the
        ' partly filled hashtable is dropped.
        FeedData2_Reader.Read()

        ' FeedData2 supplies composition, fatty-acid, rate and digestibility columns, all stored
        ' with no range or unit checks.
        hsProperties.Add("DM", FeedData2_Reader("DM"))
        hsProperties.Add("Conc", FeedData2_Reader("Conc"))
        hsProperties.Add("Forage", FeedData2_Reader("Forage"))
        hsProperties.Add("CP", FeedData2_Reader("CP"))
        hsProperties.Add("SP", FeedData2_Reader("SP"))
        hsProperties.Add("NPN", FeedData2_Reader("NPN"))
        hsProperties.Add("ADIP", FeedData2_Reader("ADIP"))
        hsProperties.Add("NDIP", FeedData2_Reader("NDIP"))
        hsProperties.Add("NFC", FeedData2_Reader("NFC"))
        hsProperties.Add("Acetic", FeedData2_Reader("Acetic"))
        hsProperties.Add("Propionic", FeedData2_Reader("Propionic"))
        hsProperties.Add("Butyric", FeedData2_Reader("Butyric"))
        hsProperties.Add("Lactic", FeedData2_Reader("Lactic"))
        hsProperties.Add("OtherOas", FeedData2_Reader("OtherOas"))
        hsProperties.Add("Sugar", FeedData2_Reader("Sugar"))
        hsProperties.Add("Starch", FeedData2_Reader("Starch"))
        hsProperties.Add("SolFiber", FeedData2_Reader("SolFiber"))
        hsProperties.Add("ADF", FeedData2_Reader("ADF"))
        hsProperties.Add("NDF", FeedData2_Reader("NDF"))
        hsProperties.Add("peNDF", FeedData2_Reader("peNDF"))
        hsProperties.Add("Lignin", FeedData2_Reader("Lignin"))
        hsProperties.Add("Ash", FeedData2_Reader("Ash"))
        hsProperties.Add("L1_RUP_1X", FeedData2_Reader("L1_RUP_1X"))
        hsProperties.Add("EE", FeedData2_Reader("EE"))
        hsProperties.Add("TFA_EE", FeedData2_Reader("TFA_EE"))
        hsProperties.Add("TFA_DM", FeedData2_Reader("TFA_DM"))
        hsProperties.Add("Glycerol", FeedData2_Reader("Glycerol"))
        hsProperties.Add("Pigment", FeedData2_Reader("Pigment"))
        hsProperties.Add("C12_0", FeedData2_Reader("C12_0"))
        hsProperties.Add("C14_0", FeedData2_Reader("C14_0"))
        hsProperties.Add("C16_0", FeedData2_Reader("C16_0"))
        hsProperties.Add("C16_1", FeedData2_Reader("C16_1"))
        hsProperties.Add("C18_0", FeedData2_Reader("C18_0"))
        hsProperties.Add("C18_1_Trans", FeedData2_Reader("C18_1_Trans"))
        hsProperties.Add("C18_1_Cis", FeedData2_Reader("C18_1_Cis"))
        hsProperties.Add("C18_2", FeedData2_Reader("C18_2"))
        hsProperties.Add("C18_3", FeedData2_Reader("C18_3"))
        hsProperties.Add("OtherLipid", FeedData2_Reader("OtherLipid"))
        ' The CHO and Prot _kd keys here pair one for one with the _ID keys below (CHO A1 to C,
        ' Prot A to C), so a fraction added to one list needs its partner in the other.
        hsProperties.Add("CHO_A1_kd", FeedData2_Reader("CHO_A1_kd"))
        hsProperties.Add("CHO_A2_kd", FeedData2_Reader("CHO_A2_kd"))
        hsProperties.Add("CHO_A3_kd", FeedData2_Reader("CHO_A3_kd"))
        hsProperties.Add("CHO_A4_kd", FeedData2_Reader("CHO_A4_kd"))
        hsProperties.Add("CHO_B1_kd", FeedData2_Reader("CHO_B1_kd"))
        hsProperties.Add("CHO_B2_kd", FeedData2_Reader("CHO_B2_kd"))
        hsProperties.Add("CHO_B3_kd", FeedData2_Reader("CHO_B3_kd"))
        hsProperties.Add("CHO_C_kd", FeedData2_Reader("CHO_C_kd"))
        hsProperties.Add("Prot_A_kd", FeedData2_Reader("Prot_A_kd"))
        hsProperties.Add("Prot_B1_kd", FeedData2_Reader("Prot_B1_kd"))
        hsProperties.Add("Prot_B2_kd", FeedData2_Reader("Prot_B2_kd"))
        hsProperties.Add("Prot_B3_kd", FeedData2_Reader("Prot_B3_kd"))
        hsProperties.Add("Prot_C_kd", FeedData2_Reader("Prot_C_kd"))
        hsProperties.Add("LipolysisRate", FeedData2_Reader("LipolysisRate"))

        hsProperties.Add("AdjFactor", FeedData2_Reader("AdjFactor"))

        hsProperties.Add("CHO_A1_ID", FeedData2_Reader("CHO_A1_ID"))
        hsProperties.Add("CHO_A2_ID", FeedData2_Reader("CHO_A2_ID"))
        hsProperties.Add("CHO_A3_ID", FeedData2_Reader("CHO_A3_ID"))
        hsProperties.Add("CHO_A4_ID", FeedData2_Reader("CHO_A4_ID"))
        hsProperties.Add("CHO_B1_ID", FeedData2_Reader("CHO_B1_ID"))
        hsProperties.Add("CHO_B2_ID", FeedData2_Reader("CHO_B2_ID"))
        hsProperties.Add("CHO_B3_ID", FeedData2_Reader("CHO_B3_ID"))
        hsProperties.Add("CHO_C_ID", FeedData2_Reader("CHO_C_ID"))
        hsProperties.Add("Prot_A_ID", FeedData2_Reader("Prot_A_ID"))
        hsProperties.Add("Prot_B1_ID", FeedData2_Reader("Prot_B1_ID"))
        hsProperties.Add("Prot_B2_ID", FeedData2_Reader("Prot_B2_ID"))
        hsProperties.Add("Prot_B3_ID", FeedData2_Reader("Prot_B3_ID"))
        hsProperties.Add("Prot_C_ID", FeedData2_Reader("Prot_C_ID"))
        hsProperties.Add("Fat_ID", FeedData2_Reader("Fat_ID"))
        hsProperties.Add("Ash_ID", FeedData2_Reader("Ash_ID"))
        ' These fatty-acid _ID keys mirror the C12_0 to OtherLipid keys above in the same order,
        ' one for one.
        hsProperties.Add("C12_0_ID", FeedData2_Reader("C12_0_ID"))
        hsProperties.Add("C14_0_ID", FeedData2_Reader("C14_0_ID"))
        hsProperties.Add("C16_0_ID", FeedData2_Reader("C16_0_ID"))
        hsProperties.Add("C16_1_ID", FeedData2_Reader("C16_1_ID"))
        hsProperties.Add("C18_0_ID", FeedData2_Reader("C18_0_ID"))
        hsProperties.Add("C18_1_Trans_ID", FeedData2_Reader("C18_1_Trans_ID"))
        hsProperties.Add("C18_1_Cis_ID", FeedData2_Reader("C18_1_Cis_ID"))
        hsProperties.Add("C18_2_ID", FeedData2_Reader("C18_2_ID"))
        hsProperties.Add("C18_3_ID", FeedData2_Reader("C18_3_ID"))
        hsProperties.Add("OtherLipid_ID", FeedData2_Reader("OtherLipid_ID"))

        ' Closed before the FeedData3 command runs on Sim_CN, for the same reason as the FeedData1
        ' reader.
        FeedData2_Reader.Close()
        '   FEEDDATA3
        Dim FeedData3_Query As String = "SELECT * FROM FeedData3 WHERE Source = ? AND SourceID = ? AND FeedName = ?"
        Dim FeedData3_Command As New OleDbCommand(FeedData3_Query, Sim_CN)
        FeedData3_Command.Parameters.AddWithValue("@Source", If(Source, String.Empty))
        FeedData3_Command.Parameters.AddWithValue("@SourceID", If(SourceID, String.Empty))
        FeedData3_Command.Parameters.AddWithValue("@FeedName", If(FeedName, String.Empty))
        Dim FeedData3_Reader As OleDbDataReader = FeedData3_Command.ExecuteReader
        ' Again, Read is unchecked: a feed with no FeedData3 row throws on the first column
        ' access, and only the first matching row is used.
        FeedData3_Reader.Read()

        ' FeedData3 supplies minerals, vitamins, amino acids, bioavailability values, additives
        ' and the two inputted DCAD values.
        hsProperties.Add("Ca", FeedData3_Reader("Ca"))
        hsProperties.Add("P", FeedData3_Reader("P"))
        hsProperties.Add("Mg", FeedData3_Reader("Mg"))
        hsProperties.Add("K", FeedData3_Reader("K"))
        hsProperties.Add("S", FeedData3_Reader("S"))
        hsProperties.Add("Na", FeedData3_Reader("Na"))
        hsProperties.Add("Cl", FeedData3_Reader("Cl"))
        hsProperties.Add("Fe", FeedData3_Reader("Fe"))
        hsProperties.Add("Zn", FeedData3_Reader("Zn"))
        hsProperties.Add("Cu", FeedData3_Reader("Cu"))
        hsProperties.Add("Mn", FeedData3_Reader("Mn"))
        hsProperties.Add("Se", FeedData3_Reader("Se"))
        hsProperties.Add("Co", FeedData3_Reader("Co"))
        hsProperties.Add("I", FeedData3_Reader("I"))
        hsProperties.Add("VitA", FeedData3_Reader("VitA"))
        hsProperties.Add("VitD", FeedData3_Reader("VitD"))
        hsProperties.Add("VitE", FeedData3_Reader("VitE"))
        hsProperties.Add("Met", FeedData3_Reader("Met"))
        hsProperties.Add("Lys", FeedData3_Reader("Lys"))
        hsProperties.Add("Arg", FeedData3_Reader("Arg"))
        hsProperties.Add("Thr", FeedData3_Reader("Thr"))
        hsProperties.Add("Leu", FeedData3_Reader("Leu"))
        hsProperties.Add("Ile", FeedData3_Reader("Ile"))
        hsProperties.Add("Val", FeedData3_Reader("Val"))
        hsProperties.Add("His", FeedData3_Reader("His"))
        hsProperties.Add("Phe", FeedData3_Reader("Phe"))
        hsProperties.Add("Trp", FeedData3_Reader("Trp"))
        ' Leu, Ile and Val and Leucine, Isoleucine and Valine are separate columns stored under
        ' separate keys; both sets are kept, and this code does not relate one to the other.
        hsProperties.Add("Leucine", FeedData3_Reader("Leucine"))
        hsProperties.Add("Isoleucine", FeedData3_Reader("Isoleucine"))
        hsProperties.Add("Valine", FeedData3_Reader("Valine"))
        ' Each mineral and vitamin from Ca to VitE read above has a matching _BioAvail key here,
        ' in the same order.
        hsProperties.Add("Ca_BioAvail", FeedData3_Reader("Ca_BioAvail"))
        hsProperties.Add("P_BioAvail", FeedData3_Reader("P_BioAvail"))
        hsProperties.Add("Mg_BioAvail", FeedData3_Reader("Mg_BioAvail"))
        hsProperties.Add("K_BioAvail", FeedData3_Reader("K_BioAvail"))
        hsProperties.Add("S_BioAvail", FeedData3_Reader("S_BioAvail"))
        hsProperties.Add("Na_BioAvail", FeedData3_Reader("Na_BioAvail"))
        hsProperties.Add("Cl_BioAvail", FeedData3_Reader("Cl_BioAvail"))
        hsProperties.Add("Fe_BioAvail", FeedData3_Reader("Fe_BioAvail"))
        hsProperties.Add("Zn_BioAvail", FeedData3_Reader("Zn_BioAvail"))
        hsProperties.Add("Cu_BioAvail", FeedData3_Reader("Cu_BioAvail"))
        hsProperties.Add("Mn_BioAvail", FeedData3_Reader("Mn_BioAvail"))
        hsProperties.Add("Se_BioAvail", FeedData3_Reader("Se_BioAvail"))
        hsProperties.Add("Co_BioAvail", FeedData3_Reader("Co_BioAvail"))
        hsProperties.Add("I_BioAvail", FeedData3_Reader("I_BioAvail"))
        hsProperties.Add("VitA_BioAvail", FeedData3_Reader("VitA_BioAvail"))
        hsProperties.Add("VitD_BioAvail", FeedData3_Reader("VitD_BioAvail"))
        hsProperties.Add("VitE_BioAvail", FeedData3_Reader("VitE_BioAvail"))
        hsProperties.Add("Monensin", FeedData3_Reader("Monensin"))
        hsProperties.Add("Lasalocid", FeedData3_Reader("Lasalocid"))
        hsProperties.Add("Decoquinate", FeedData3_Reader("Decoquinate"))
        hsProperties.Add("Yeast", FeedData3_Reader("Yeast"))
        hsProperties.Add("Beta_Agonist", FeedData3_Reader("Beta_Agonist"))
        hsProperties.Add("Virginiamycin", FeedData3_Reader("Virginiamycin"))
        hsProperties.Add("Aureomycin", FeedData3_Reader("Aureomycin"))
        hsProperties.Add("Chlortetracycline", FeedData3_Reader("Chlortetracycline"))
        hsProperties.Add("Oxytetracycline", FeedData3_Reader("Oxytetracycline"))
        hsProperties.Add("Salinomycin", FeedData3_Reader("Salinomycin"))
        hsProperties.Add("Zinc_Bacitracin", FeedData3_Reader("Zinc_Bacitracin"))
        hsProperties.Add("Niacin", FeedData3_Reader("Niacin"))
        hsProperties.Add("Biotin", FeedData3_Reader("Biotin"))
        hsProperties.Add("Choline", FeedData3_Reader("Choline"))
        hsProperties.Add("Chromium", FeedData3_Reader("Chromium"))
        hsProperties.Add("Org_Chromium", FeedData3_Reader("Org_Chromium"))
        hsProperties.Add("Org_Zinc", FeedData3_Reader("Org_Zinc"))
        hsProperties.Add("Org_Copper", FeedData3_Reader("Org_Copper"))
        hsProperties.Add("Org_Manganese", FeedData3_Reader("Org_Manganese"))
        hsProperties.Add("Org_Selenium", FeedData3_Reader("Org_Selenium"))
        hsProperties.Add("Org_Cobalt", FeedData3_Reader("Org_Cobalt"))
        hsProperties.Add("Enzymes", FeedData3_Reader("Enzymes"))
        hsProperties.Add("Toxin_Binders", FeedData3_Reader("Toxin_Binders"))
        hsProperties.Add("Flavor", FeedData3_Reader("Flavor"))

        ' Inputted_DCAD1 and Inputted_DCAD2 are both kept as read; nothing here combines them or
        ' chooses between them.
        hsProperties.Add("Inputted_DCAD1", FeedData3_Reader("Inputted_DCAD1"))
        hsProperties.Add("Inputted_DCAD2", FeedData3_Reader("Inputted_DCAD2"))

        ' Closing here frees Sim_CN for the FeedData4 command that follows.
        FeedData3_Reader.Close()

        '--------------------------------

        Dim FeedData4_Query As String = "SELECT * FROM FeedData4 WHERE FeedName = ? AND Source = ? AND SourceID = ?"
        ' The FeedData4 WHERE clause lists FeedName first, so its parameters are added as
        ' FeedName, Source, SourceID; because binding is positional, with Source "A", SourceID "1"
        ' and FeedName "Hay" the ? marks receive "Hay", "A", "1", and reusing the FeedData1 order
        ' would compare FeedName against "A" and find no row.
        Dim FeedData4_Command As New OleDbCommand(FeedData4_Query, Sim_CN)
        FeedData4_Command.Parameters.AddWithValue("@FeedName", If(FeedName, String.Empty))
        FeedData4_Command.Parameters.AddWithValue("@Source", If(Source, String.Empty))
        FeedData4_Command.Parameters.AddWithValue("@SourceID", If(SourceID, String.Empty))
        Dim FeedData4_Reader As OleDbDataReader = FeedData4_Command.ExecuteReader
        ' Unchecked like the other reads: a feed with no FeedData4 row throws on the uNDF access
        ' below.
        FeedData4_Reader.Read()

        ' The timed dNDF columns, from 12HR to 240HR, are each stored under their own key, and
        ' dNDF_In_Vitro_Hours is kept as a separate value beside them.
        hsProperties.Add("uNDF", FeedData4_Reader("uNDF"))
        hsProperties.Add("dNDF_x", FeedData4_Reader("dNDF_x"))
        hsProperties.Add("dStarch2", FeedData4_Reader("dStarch2"))
        hsProperties.Add("dStarch7", FeedData4_Reader("dStarch7"))
        hsProperties.Add("dNDF_In_Vitro_Hours", FeedData4_Reader("dNDF_In_Vitro_Hours"))
        hsProperties.Add("uNDF_For_CHO_C", FeedData4_Reader("uNDF_For_CHO_C"))
        hsProperties.Add("dNDF_12HR", FeedData4_Reader("dNDF_12HR"))
        hsProperties.Add("dNDF_30HR", FeedData4_Reader("dNDF_30HR"))
        hsProperties.Add("dNDF_72HR", FeedData4_Reader("dNDF_72HR"))
        hsProperties.Add("dNDF_120HR", FeedData4_Reader("dNDF_120HR"))
        hsProperties.Add("dNDF_240HR", FeedData4_Reader("dNDF_240HR"))
        ' Use_UN_Ross is stored as read next to RUN_Ross and IUN_Ross; this method does not act on
        ' it.
        hsProperties.Add("Use_UN_Ross", FeedData4_Reader("Use_UN_Ross"))
        hsProperties.Add("RUN_Ross", FeedData4_Reader("RUN_Ross"))
        hsProperties.Add("IUN_Ross", FeedData4_Reader("IUN_Ross"))
        FeedData4_Reader.Close()

        'cleanup
        FeedData1_Reader = Nothing 'release
        FeedData1_Command = Nothing 'release
        FeedData2_Reader = Nothing 'release
        FeedData2_Command = Nothing 'release
        FeedData3_Reader = Nothing 'release
        FeedData3_Command = Nothing 'release
        FeedData4_Reader = Nothing 'release
        FeedData4_Command = Nothing 'release

        'return the new feed
        Return New clsFeed(hsProperties)

    End Function

#End Region

End Module
