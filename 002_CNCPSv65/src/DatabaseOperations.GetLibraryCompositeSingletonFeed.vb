Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports CNCPS_Class_Library
Imports CNCPSv65.Functions
Imports ADOX
Imports JRO
Imports CNCPSv65.Tables

Partial Module DatabaseOperations


    'FEEDLIBRARY METHODS**********************************************************************************************************

    Function GetCompositeSingletonFeedFromLibrary(ByVal FeedLibPathName As String, ByVal Pwd As String, ByVal Source As String, ByVal SourceID As String, ByVal CompositeName As String, ByVal FeedSource As String, ByVal FeedSourceID As String, ByVal FeedName As String, ByVal FeedType As String, ByVal LastUpdateDate As String, ByVal EditedBy As String, ByVal BasePrice As Single, ByVal FeedDataSource As String, ByVal FeedPWD As String) As clsFeed
        ' Always replaced by the new clsFeed at the end, so this function never returns Nothing;
        ' it either returns a feed or throws.
        Dim feedprops As clsFeed = Nothing
        ' Every value from the arguments and all three tables goes into this one Hashtable.
        ' Hashtable.Add throws an ArgumentException on a key that is already present, so each key
        ' may be added once, and no column name may appear in more than one of the three tables.
        Dim FeedTable As New Hashtable

        'three tables will be loaded separately and then merged into a Feed: 1) chemical comp, 2) digest/passage rates, 3) default amts
        'Table 1:  chemical comp
        Dim cn As OleDbConnection
        ' In VB, Nothing compares equal to "", so a Pwd of Nothing also takes the Else branch. For
        ' example, Pwd = Nothing gives "Nothing <> """ as False, and the connection string has no
        ' password clause.
        If Pwd <> "" Then
            ' DB_Provider is joined directly to "Data Source=" with no separator added here, so
            ' DB_Provider must end with its own ";".
            cn = New OleDbConnection(DB_Provider & "Data Source=" & FeedLibPathName & ";Jet OLEDB:Database Password=" & Pwd)
        Else
            cn = New OleDbConnection(DB_Provider & "Data Source=" & FeedLibPathName)
        End If
        ' OleDb binds "?" placeholders by position, not by name. The names passed to AddWithValue
        ' below are labels only, so the parameters must be added in exactly the order the "?"
        ' marks appear in this WHERE clause.
        Dim sql As String = "SELECT * FROM CompositeFeeds_Chemical WHERE Source = ? AND SourceID = ? AND CompositeName = ? AND FeedSource = ? AND FeedSourceID = ? AND FeedName = ?"
        Dim cmd As New OleDbCommand(sql, cn)
        ' The pair Source and SourceID identifies the composite, while FeedSource, FeedSourceID
        ' and FeedName identify the ingredient inside it. All six must match for a row to be
        ' returned. If(x, "") turns a Nothing argument into an empty string, so the row must hold
        ' an empty string there; a NULL column never equals "" in SQL.
        cmd.Parameters.AddWithValue("Source", If(Source, ""))
        cmd.Parameters.AddWithValue("SourceID", If(SourceID, ""))
        cmd.Parameters.AddWithValue("CompositeName", If(CompositeName, ""))
        cmd.Parameters.AddWithValue("FeedSource", If(FeedSource, ""))
        cmd.Parameters.AddWithValue("FeedSourceID", If(FeedSourceID, ""))
        cmd.Parameters.AddWithValue("FeedName", If(FeedName, ""))
        ' The connection is opened outside the Try below, so a failure to open the library (a
        ' wrong path or password) reaches the caller as the raw OleDb exception, not as the
        ' wrapped "Retrieve Feed Error".
        cn.Open()
        Try
        Dim dr As OleDbDataReader
        Try
            dr = cmd.ExecuteReader
        Catch ex As Exception
            ' Only the original message is carried into the new ApplicationException. The original
            ' exception is not attached as InnerException, so its stack trace and error type are
            ' lost to the caller.
            Throw New System.ApplicationException("Retrieve Feed Error:  " + ex.Message)
        End Try
        ' The identity keys stored for the feed come from the ingredient's arguments, not the
        ' composite's. For example, with Source = "Farm" and FeedSource = "Library",
        ' FeedTable("Source") holds "Library". The composite's own Source and SourceID are used
        ' only to filter the queries.
        FeedTable.Add("Source", FeedSource)
        FeedTable.Add("SourceID", FeedSourceID)
        FeedTable.Add("FeedName", FeedName)
        FeedTable.Add("FeedType", FeedType)
        FeedTable.Add("LastUpdateDate", LastUpdateDate)
        FeedTable.Add("EditedBy", EditedBy)
        ' BasePrice is boxed as a Single. FeedPWD is stored under the key "Password"; it is kept
        ' apart from Pwd, which opens this library.
        FeedTable.Add("BasePrice", BasePrice)
        FeedTable.Add("FeedDataSource", FeedDataSource)
        FeedTable.Add("Password", FeedPWD)

        ' At most one matching row is expected. A second row would repeat Add("DM", ...) and throw
        ' an ArgumentException. With no matching row, none of the chemical keys are added, and
        ' clsFeed receives a table without them.
        While dr.Read
            ' dr("name") returns an Object. A NULL column arrives as DBNull.Value, not Nothing,
            ' and is stored as such. A column missing from the table makes the lookup throw
            ' IndexOutOfRangeException.
            FeedTable.Add("DM", dr("DM"))
            FeedTable.Add("Conc", dr("Conc"))
            FeedTable.Add("Forage", dr("Forage"))
            FeedTable.Add("CP", dr("CP"))
            FeedTable.Add("SP", dr("SP"))
            FeedTable.Add("NPN", dr("NPN"))
            FeedTable.Add("ADIP", dr("ADIP"))
            FeedTable.Add("NDIP", dr("NDIP"))
            FeedTable.Add("NFC", dr("NFC"))
            FeedTable.Add("Acetic", dr("Acetic"))
            FeedTable.Add("Propionic", dr("Propionic"))
            FeedTable.Add("Butyric", dr("Butyric"))
            FeedTable.Add("Lactic", dr("Lactic"))
            FeedTable.Add("OtherOAs", dr("OtherOAs"))
            FeedTable.Add("Sugar", dr("Sugar"))
            FeedTable.Add("Starch", dr("Starch"))
            FeedTable.Add("SolFiber", dr("SolFiber"))
            FeedTable.Add("ADF", dr("ADF"))
            FeedTable.Add("NDF", dr("NDF"))
            FeedTable.Add("peNDF", dr("peNDF"))
            FeedTable.Add("Lignin", dr("Lignin"))
            FeedTable.Add("Ash", dr("Ash"))
            FeedTable.Add("L1_RUP_1X", dr("L1_RUP_1X"))
            FeedTable.Add("Met", dr("Met"))
            FeedTable.Add("Lys", dr("Lys"))
            FeedTable.Add("Arg", dr("Arg"))
            FeedTable.Add("Thr", dr("Thr"))
            FeedTable.Add("Leu", dr("Leu"))
            FeedTable.Add("Ile", dr("Ile"))
            FeedTable.Add("Val", dr("Val"))
            FeedTable.Add("His", dr("His"))
            FeedTable.Add("Phe", dr("Phe"))
            FeedTable.Add("Trp", dr("Trp"))
            ' Leucine, Isoleucine and Valine are read from their own columns and stored under
            ' their own keys, separately from Leu, Ile and Val above. Both sets go into the feed.
            FeedTable.Add("Leucine", dr("Leucine"))
            FeedTable.Add("Isoleucine", dr("Isoleucine"))
            FeedTable.Add("Valine", dr("Valine"))
            FeedTable.Add("EE", dr("EE"))
            FeedTable.Add("TFA_EE", dr("TFA_EE"))
            FeedTable.Add("TFA_DM", dr("TFA_DM"))
            FeedTable.Add("Glycerol", dr("Glycerol"))
            FeedTable.Add("Pigment", dr("Pigment"))
            FeedTable.Add("C12_0", dr("C12_0"))
            FeedTable.Add("C14_0", dr("C14_0"))
            FeedTable.Add("C16_0", dr("C16_0"))
            FeedTable.Add("C16_1", dr("C16_1"))
            FeedTable.Add("C18_0", dr("C18_0"))
            FeedTable.Add("C18_1_Trans", dr("C18_1_Trans"))
            FeedTable.Add("C18_1_Cis", dr("C18_1_Cis"))
            FeedTable.Add("C18_2", dr("C18_2"))
            FeedTable.Add("C18_3", dr("C18_3"))
            FeedTable.Add("OtherLipid", dr("OtherLipid"))
            FeedTable.Add("Ca", dr("Ca"))
            FeedTable.Add("P", dr("P"))
            FeedTable.Add("Mg", dr("Mg"))
            FeedTable.Add("K", dr("K"))
            FeedTable.Add("S", dr("S"))
            FeedTable.Add("Na", dr("Na"))
            FeedTable.Add("Cl", dr("Cl"))
            FeedTable.Add("Fe", dr("Fe"))
            FeedTable.Add("Zn", dr("Zn"))
            FeedTable.Add("Cu", dr("Cu"))
            FeedTable.Add("Mn", dr("Mn"))
            FeedTable.Add("Se", dr("Se"))
            FeedTable.Add("Co", dr("Co"))
            FeedTable.Add("I", dr("I"))
            FeedTable.Add("VitA", dr("VitA"))
            FeedTable.Add("VitD", dr("VitD"))
            FeedTable.Add("VitE", dr("VitE"))
            FeedTable.Add("Monensin", dr("Monensin"))
            FeedTable.Add("Lasalocid", dr("Lasalocid"))
            FeedTable.Add("Decoquinate", dr("Decoquinate"))
            FeedTable.Add("Yeast", dr("Yeast"))
            FeedTable.Add("Beta_Agonist", dr("Beta_Agonist"))
            FeedTable.Add("Virginiamycin", dr("Virginiamycin"))
            FeedTable.Add("Aureomycin", dr("Aureomycin"))
            FeedTable.Add("Chlortetracycline", dr("Chlortetracycline"))
            FeedTable.Add("Oxytetracycline", dr("Oxytetracycline"))
            FeedTable.Add("Salinomycin", dr("Salinomycin"))
            FeedTable.Add("Zinc_Bacitracin", dr("Zinc_Bacitracin"))
            FeedTable.Add("Niacin", dr("Niacin"))
            FeedTable.Add("Biotin", dr("Biotin"))
            FeedTable.Add("Choline", dr("Choline"))
            FeedTable.Add("Chromium", dr("Chromium"))
            FeedTable.Add("Organic_Chromium", dr("Organic_Chromium"))
            FeedTable.Add("Organic_Zinc", dr("Organic_Zinc"))
            FeedTable.Add("Organic_Copper", dr("Organic_Copper"))
            FeedTable.Add("Organic_Manganese", dr("Organic_Manganese"))
            FeedTable.Add("Organic_Selenium", dr("Organic_Selenium"))
            FeedTable.Add("Organic_Cobalt", dr("Organic_Cobalt"))
            FeedTable.Add("Enzymes", dr("Enzymes"))
            FeedTable.Add("Toxin_Binders", dr("Toxin_Binders"))
            FeedTable.Add("Flavor", dr("Flavor"))
            ' The _kd columns are the per-fraction rates that the code comments call
            ' digest/passage data. They are stored unchanged, with no unit conversion.
            FeedTable.Add("CHO_A1_kd", dr("CHO_A1_kd"))
            FeedTable.Add("CHO_A2_kd", dr("CHO_A2_kd"))
            FeedTable.Add("CHO_A3_kd", dr("CHO_A3_kd"))
            FeedTable.Add("CHO_A4_kd", dr("CHO_A4_kd"))
            FeedTable.Add("CHO_B1_kd", dr("CHO_B1_kd"))
            FeedTable.Add("CHO_B2_kd", dr("CHO_B2_kd"))
            FeedTable.Add("CHO_B3_kd", dr("CHO_B3_kd"))
            FeedTable.Add("CHO_C_kd", dr("CHO_C_kd"))
            FeedTable.Add("Prot_A_kd", dr("Prot_A_kd"))
            FeedTable.Add("Prot_B1_kd", dr("Prot_B1_kd"))
            FeedTable.Add("Prot_B2_kd", dr("Prot_B2_kd"))
            FeedTable.Add("Prot_B3_kd", dr("Prot_B3_kd"))
            FeedTable.Add("Prot_C_kd", dr("Prot_C_kd"))
            FeedTable.Add("LipolysisRate", dr("LipolysisRate"))
            FeedTable.Add("AdjFactor", dr("AdjFactor"))
            ' The _ID group follows the same fraction and fatty-acid names as the kd and lipid
            ' columns above. Each name needs its own column, because every key is read by its
            ' exact name.
            FeedTable.Add("CHO_A1_ID", dr("CHO_A1_ID"))
            FeedTable.Add("CHO_A2_ID", dr("CHO_A2_ID"))
            FeedTable.Add("CHO_A3_ID", dr("CHO_A3_ID"))
            FeedTable.Add("CHO_A4_ID", dr("CHO_A4_ID"))
            FeedTable.Add("CHO_B1_ID", dr("CHO_B1_ID"))
            FeedTable.Add("CHO_B2_ID", dr("CHO_B2_ID"))
            FeedTable.Add("CHO_B3_ID", dr("CHO_B3_ID"))
            FeedTable.Add("CHO_C_ID", dr("CHO_C_ID"))
            FeedTable.Add("Prot_A_ID", dr("Prot_A_ID"))
            FeedTable.Add("Prot_B1_ID", dr("Prot_B1_ID"))
            FeedTable.Add("Prot_B2_ID", dr("Prot_B2_ID"))
            FeedTable.Add("Prot_B3_ID", dr("Prot_B3_ID"))
            FeedTable.Add("Prot_C_ID", dr("Prot_C_ID"))
            FeedTable.Add("Fat_ID", dr("Fat_ID"))
            FeedTable.Add("C12_0_ID", dr("C12_0_ID"))
            FeedTable.Add("C14_0_ID", dr("C14_0_ID"))
            FeedTable.Add("C16_0_ID", dr("C16_0_ID"))
            FeedTable.Add("C16_1_ID", dr("C16_1_ID"))
            FeedTable.Add("C18_0_ID", dr("C18_0_ID"))
            FeedTable.Add("C18_1_Trans_ID", dr("C18_1_Trans_ID"))
            FeedTable.Add("C18_1_Cis_ID", dr("C18_1_Cis_ID"))
            FeedTable.Add("C18_2_ID", dr("C18_2_ID"))
            FeedTable.Add("C18_3_ID", dr("C18_3_ID"))
            FeedTable.Add("OtherLipid_ID", dr("OtherLipid_ID"))
            ' The _BioAvail keys pair one for one with the mineral and vitamin columns read
            ' earlier. A mineral added above needs its matching column here only if the feed
            ' expects one.
            FeedTable.Add("Ca_BioAvail", dr("Ca_BioAvail"))
            FeedTable.Add("P_BioAvail", dr("P_BioAvail"))
            FeedTable.Add("Mg_BioAvail", dr("Mg_BioAvail"))
            FeedTable.Add("K_BioAvail", dr("K_BioAvail"))
            FeedTable.Add("S_BioAvail", dr("S_BioAvail"))
            FeedTable.Add("Na_BioAvail", dr("Na_BioAvail"))
            FeedTable.Add("Cl_BioAvail", dr("Cl_BioAvail"))
            FeedTable.Add("Fe_BioAvail", dr("Fe_BioAvail"))
            FeedTable.Add("Zn_BioAvail", dr("Zn_BioAvail"))
            FeedTable.Add("Cu_BioAvail", dr("Cu_BioAvail"))
            FeedTable.Add("Mn_BioAvail", dr("Mn_BioAvail"))
            FeedTable.Add("Se_BioAvail", dr("Se_BioAvail"))
            FeedTable.Add("Co_BioAvail", dr("Co_BioAvail"))
            FeedTable.Add("I_BioAvail", dr("I_BioAvail"))
            FeedTable.Add("VitA_BioAvail", dr("VitA_BioAvail"))
            FeedTable.Add("VitD_BioAvail", dr("VitD_BioAvail"))
            FeedTable.Add("VitE_BioAvail", dr("VitE_BioAvail"))
            ' Both DCAD inputs are copied as stored. This is the last key from the chemical table,
            ' so adding a column here must still avoid names used by tables 2 and 3.
            FeedTable.Add("Inputted_DCAD1", dr("Inputted_DCAD1"))
            FeedTable.Add("Inputted_DCAD2", dr("Inputted_DCAD2"))
        End While
        ''''''''''''''''''''
        'table 2 (digest/passage rates)
        sql = "SELECT * FROM CompositeFeeds_Chemical_II WHERE CompositeName = ? AND Source = ? AND SourceID = ? AND FeedName = ? AND FeedSource = ? AND FeedSourceID = ?"
        ' This command reuses the same open connection; the connection stays open until every
        ' table has been read.
        cmd = New OleDbCommand(sql, cn)
        cmd.Parameters.AddWithValue("CompositeName", If(CompositeName, ""))
        cmd.Parameters.AddWithValue("Source", If(Source, ""))
        cmd.Parameters.AddWithValue("SourceID", If(SourceID, ""))
        cmd.Parameters.AddWithValue("FeedName", If(FeedName, ""))
        cmd.Parameters.AddWithValue("FeedSource", If(FeedSource, ""))
        cmd.Parameters.AddWithValue("FeedSourceID", If(FeedSourceID, ""))
        Try
            dr = cmd.ExecuteReader
        Catch ex As Exception
            Throw New System.ApplicationException("Retrieve Feed Error:  " + ex.Message)
        End Try
        ' The same one-row rule applies: a second matching row throws on the duplicate "uNDF" key,
        ' and no row leaves all of these keys out.
        While dr.Read
            ' These fiber, starch and in-vitro digestibility values come from a separate table.
            ' Their key names do not overlap the chemical table, which is what allows them to
            ' share the same Hashtable.
            FeedTable.Add("uNDF", dr("uNDF"))
            FeedTable.Add("dNDF_x", dr("dNDF_x"))
            FeedTable.Add("dStarch2", dr("dStarch2"))
            FeedTable.Add("dStarch7", dr("dStarch7"))
            FeedTable.Add("dNDF_In_Vitro_Hours", dr("dNDF_In_Vitro_Hours"))
            FeedTable.Add("uNDF_For_CHO_C", dr("uNDF_For_CHO_C"))
            FeedTable.Add("dNDF_12HR", dr("dNDF_12HR"))
            FeedTable.Add("dNDF_30HR", dr("dNDF_30HR"))
            FeedTable.Add("dNDF_72HR", dr("dNDF_72HR"))
            FeedTable.Add("dNDF_120HR", dr("dNDF_120HR"))
            FeedTable.Add("dNDF_240HR", dr("dNDF_240HR"))
            ' Use_UN_Ross is stored next to RUN_Ross and IUN_Ross exactly as read. This function
            ' does not check or interpret it.
            FeedTable.Add("Use_UN_Ross", dr("Use_UN_Ross"))
            FeedTable.Add("RUN_Ross", dr("RUN_Ross"))
            FeedTable.Add("IUN_Ross", dr("IUN_Ross"))
        End While

        ''''''''''''''''''''''
        'table 3 (default amts)

        sql = "SELECT * FROM CompositeFeeds_DefaultAmts WHERE Source = ? AND SourceID = ? AND CompositeName = ? AND FeedSource = ? AND FeedSourceID = ? AND FeedName = ?"
        cmd = New OleDbCommand(sql, cn)
        cmd.Parameters.AddWithValue("Source", If(Source, ""))
        cmd.Parameters.AddWithValue("SourceID", If(SourceID, ""))
        cmd.Parameters.AddWithValue("CompositeName", If(CompositeName, ""))
        cmd.Parameters.AddWithValue("FeedSource", If(FeedSource, ""))
        cmd.Parameters.AddWithValue("FeedSourceID", If(FeedSourceID, ""))
        cmd.Parameters.AddWithValue("FeedName", If(FeedName, ""))
        Try
            dr = cmd.ExecuteReader
        Catch ex As Exception
            Throw New System.ApplicationException("Retrieve Feed Error:  " + ex.Message)
        End Try
        While dr.Read
            ' MinCompAmt and MaxCompAmt are the ingredient's share limits within the composite.
            ' The remaining keys come in six prefix groups, each with a default amount and four
            ' optimisation bounds (Min, Max, SafeMin, SafeMax). No check here ensures Min ≤ Max or
            ' that the Safe bounds lie inside them; the values are taken as stored.
            FeedTable.Add("MinCompAmt", dr("MinCompAmt"))
            FeedTable.Add("MaxCompAmt", dr("MaxCompAmt"))
            FeedTable.Add("LDC_DefaultAmt", dr("LDC_DefaultAmt"))
            FeedTable.Add("LBC_DefaultAmt", dr("LBC_DefaultAmt"))
            FeedTable.Add("DC_DefaultAmt", dr("DC_DefaultAmt"))
            FeedTable.Add("RH_DefaultAmt", dr("RH_DefaultAmt"))
            FeedTable.Add("GF_DefaultAmt", dr("GF_DefaultAmt"))
            FeedTable.Add("DP_DefaultAmt", dr("DP_DefaultAmt"))
            ' All four bounds for one prefix are read per row. A new prefix group needs all four
            ' columns plus its _DefaultAmt column, or the lookup throws IndexOutOfRangeException.
            FeedTable.Add("LDC_Opt_Min", dr("LDC_Opt_Min"))
            FeedTable.Add("LDC_Opt_Max", dr("LDC_Opt_Max"))
            FeedTable.Add("LDC_Opt_SafeMin", dr("LDC_Opt_SafeMin"))
            FeedTable.Add("LDC_Opt_SafeMax", dr("LDC_Opt_SafeMax"))
            FeedTable.Add("LBC_Opt_Min", dr("LBC_Opt_Min"))
            FeedTable.Add("LBC_Opt_Max", dr("LBC_Opt_Max"))
            FeedTable.Add("LBC_Opt_SafeMin", dr("LBC_Opt_SafeMin"))
            FeedTable.Add("LBC_Opt_SafeMax", dr("LBC_Opt_SafeMax"))
            FeedTable.Add("DC_Opt_Min", dr("DC_Opt_Min"))
            FeedTable.Add("DC_Opt_Max", dr("DC_Opt_Max"))
            FeedTable.Add("DC_Opt_SafeMin", dr("DC_Opt_SafeMin"))
            FeedTable.Add("DC_Opt_SafeMax", dr("DC_Opt_SafeMax"))
            FeedTable.Add("RH_Opt_Min", dr("RH_Opt_Min"))
            FeedTable.Add("RH_Opt_Max", dr("RH_Opt_Max"))
            FeedTable.Add("RH_Opt_SafeMin", dr("RH_Opt_SafeMin"))
            FeedTable.Add("RH_Opt_SafeMax", dr("RH_Opt_SafeMax"))
            FeedTable.Add("GF_Opt_Min", dr("GF_Opt_Min"))
            FeedTable.Add("GF_Opt_Max", dr("GF_Opt_Max"))
            FeedTable.Add("GF_Opt_SafeMin", dr("GF_Opt_SafeMin"))
            FeedTable.Add("GF_Opt_SafeMax", dr("GF_Opt_SafeMax"))
            FeedTable.Add("DP_Opt_Min", dr("DP_Opt_Min"))
            FeedTable.Add("DP_Opt_Max", dr("DP_Opt_Max"))
            FeedTable.Add("DP_Opt_SafeMin", dr("DP_Opt_SafeMin"))
            FeedTable.Add("DP_Opt_SafeMax", dr("DP_Opt_SafeMax"))
        End While


        ' The close runs whether all three reads succeed or an exception leaves the reads above.
        Finally
        cn.Close() 'close the library connection
        End Try
        ' The merged table holds the nine argument keys plus whatever columns the matching rows
        ' supplied. An ingredient missing from any table produces a partial table, and clsFeed
        ' gets no separate sign of which table had no row.
        feedprops = New clsFeed(FeedTable)
        Return feedprops
    End Function


End Module
