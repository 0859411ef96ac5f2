Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Imports CNCPS_Class_Library


Partial Module DatabaseOperations

#Region "Retrieve Data From Feed Library"

    ''' <summary>
    ''' Looks up one feed by its three-part key of source, source ID and feed name, and returns an
    ''' object the caller can use in the ration. Each table is read through the same connection,
    ''' which is opened before its command and closed after its rows. Every column is added under
    ''' its own name to one Hashtable, and that table is finally passed to the clsFeed constructor.
    ''' FeedType from the Feeds table decides the path: a composite feed stops after that first
    ''' table and goes to GetCompositeFromLibrary with its own data source and password. Any other
    ''' feed also reads the chemical, extended chemical and default amount tables. Failures while
    ''' executing a query are rethrown as ApplicationException carrying the provider message.
    ''' </summary>
    Public Function GetFeedFromFeedLibrary(ByVal FeedLibPathName As String, ByVal Pwd As String, ByVal Source As String, ByVal SourceID As String, ByVal Name As String) As Object
        Dim ConnectionString As String
        Dim FeedConnection As OleDbConnection
        Dim DataRecordset As OleDbDataReader
        Dim DataCommand As OleDbCommand
        Dim CommandString As String
        Dim Feed As clsFeed = Nothing
        ' Shared by all four tables and keyed by column name. Hashtable.Add throws
        ' ArgumentException on a key already present, so any new key added in this method must not
        ' repeat one already used.
        Dim Properties As New Hashtable
        ' DS and PWD_DS are declared outside the reading loop because the composite branch needs
        ' them after the Feeds connection is closed. They stay empty strings when no Feeds row
        ' matches.
        Dim DS As String = ""
        Dim PWD_DS As String = ""

        'Connection String
        If Pwd <> "" Then
            ' A non-empty Pwd is given to the Jet provider as the database password, placed after
            ' the data source path.
            ConnectionString = DB_Provider & "Data Source=" & FeedLibPathName & ";Jet OLEDB:Database Password=" & Pwd
        Else
            ' With an empty Pwd the password clause is left out, so an unprotected library file
            ' opens with only DB_Provider and the path.
            ConnectionString = DB_Provider & "Data Source=" & FeedLibPathName
        End If

        ' One connection object serves every query below. It is opened and closed around each
        ' table in turn rather than held open for the whole load.
        FeedConnection = New OleDbConnection(ConnectionString)

        'FEEDS Table-------------------------
        CommandString = "SELECT * FROM Feeds WHERE Source = ? AND SourceID = ? AND FeedName = ?"
        DataCommand = New OleDbCommand(CommandString, FeedConnection)
        ' OLE DB binds the ? placeholders by position, not by the names given here, so these
        ' AddWithValue calls must stay in the same order as the placeholders in the SELECT.
        DataCommand.Parameters.AddWithValue("Source", Source)
        DataCommand.Parameters.AddWithValue("SourceID", SourceID)
        DataCommand.Parameters.AddWithValue("FeedName", Name)
        ' Open sits outside the Try, so a failure to open the library surfaces as the provider's
        ' own exception rather than as the wrapped ApplicationException.
        FeedConnection.Open()
        Try

        'Open data set
        Try
            ' Only failures while executing the query are caught and rethrown, and the new
            ' exception carries just the message text, not the original exception.
            DataRecordset = DataCommand.ExecuteReader()
        Catch excpt As Exception
            Throw New ApplicationException("Retrieve Feed Error:  " & excpt.Message)
        End Try

        'Read reader 
        Do While DataRecordset.Read()
            ' Values are stored as the raw objects the reader returns, so an empty column arrives
            ' in the Hashtable as DBNull. Only FeedDataSource and PWD below are converted to
            ' strings.
            Properties.Add("Source", DataRecordset.Item("Source"))
            Properties.Add("SourceID", DataRecordset.Item("SourceID"))
            Properties.Add("FeedName", DataRecordset.Item("FeedName"))
            Properties.Add("FeedType", DataRecordset.Item("FeedType"))
            Properties.Add("LastUpdateDate", DataRecordset.Item("LastUpdateDate"))
            Properties.Add("EditedBy", DataRecordset.Item("EditedBy"))
            Properties.Add("BasePrice", DataRecordset.Item("BasePrice"))
            Properties.Add("AvailableInMill", DataRecordset.Item("AvailableInMill"))
            Properties.Add("Density", DataRecordset.Item("Density"))

            ' A null FeedDataSource becomes an empty string, so DS is always a String both when it
            ' is stored and when it is handed to GetCompositeFromLibrary. With Option Strict Off,
            ' a non-null value is converted to String implicitly.
            If IsDBNull(DataRecordset.Item("FeedDataSource")) = False Then
                DS = DataRecordset.Item("FeedDataSource")
            Else
                DS = ""
            End If

            ' The same null-to-empty rule applies to the per-feed PWD column, which travels on as
            ' PWD_DS and is stored under the key Password rather than PWD.
            If IsDBNull(DataRecordset.Item("PWD")) = False Then
                PWD_DS = DataRecordset.Item("PWD")
            Else
                PWD_DS = ""
            End If

            ' Unlike the other keys, these two never hold DBNull, because they take the strings
            ' already converted above.
            Properties.Add("FeedDataSource", DS)
            Properties.Add("Password", PWD_DS)

        Loop
        ' Closing here lets the same connection be reopened for the next table. The composite
        ' branch returns without reopening it.
        FeedConnection.Close()

        'FEEDS_Chemical Table------------
        If Properties("FeedType") <> "Composite" Then

            ' Reached for every FeedType other than "Composite". If no Feeds row matched, FeedType
            ' is absent and the lookup yields Nothing, which compares unequal to "Composite", so
            ' this branch still runs and queries the later tables with the same key.
            CommandString = "SELECT * FROM Feeds_Chemical WHERE Source = ? AND SourceID = ? AND FeedName = ?"
            DataCommand = New OleDbCommand(CommandString, FeedConnection)
            DataCommand.Parameters.AddWithValue("Source", Source)
            DataCommand.Parameters.AddWithValue("SourceID", SourceID)
            DataCommand.Parameters.AddWithValue("FeedName", Name)
            ' Uses the same key and parameter order as the Feeds query, and the Try below again
            ' covers only ExecuteReader.
            FeedConnection.Open()

            'Open data set
            Try
                DataRecordset = DataCommand.ExecuteReader()
            Catch excpt As Exception
                Throw New ApplicationException("Retrieve Feed Error:  " & excpt.Message)
            End Try
            'Read reader 
            Do While DataRecordset.Read()
                'clsValue Type ----------------------------------
                Properties.Add("DM", DataRecordset.Item("DM"))
                ' Each key is the column name itself, so renaming a column in the library changes
                ' the key that clsFeed receives in its Hashtable.
                Properties.Add("Conc", DataRecordset.Item("Conc"))
                Properties.Add("Forage", DataRecordset.Item("Forage"))
                Properties.Add("CP", DataRecordset.Item("CP"))
                Properties.Add("SP", DataRecordset.Item("SP"))
                Properties.Add("NPN", DataRecordset.Item("NPN"))
                Properties.Add("ADIP", DataRecordset.Item("ADIP"))
                Properties.Add("NDIP", DataRecordset.Item("NDIP"))
                Properties.Add("NFC", DataRecordset.Item("NFC"))
                Properties.Add("Acetic", DataRecordset.Item("Acetic"))
                Properties.Add("Propionic", DataRecordset.Item("Propionic"))
                Properties.Add("Butyric", DataRecordset.Item("Butyric"))
                Properties.Add("Lactic", DataRecordset.Item("Lactic"))
                Properties.Add("OtherOAs", DataRecordset.Item("OtherOAs"))
                Properties.Add("Sugar", DataRecordset.Item("Sugar"))
                Properties.Add("Starch", DataRecordset.Item("Starch"))
                Properties.Add("SolFiber", DataRecordset.Item("SolFiber"))
                Properties.Add("ADF", DataRecordset.Item("ADF"))
                Properties.Add("NDF", DataRecordset.Item("NDF"))
                Properties.Add("peNDF", DataRecordset.Item("peNDF"))
                Properties.Add("Lignin", DataRecordset.Item("Lignin"))
                Properties.Add("Ash", DataRecordset.Item("Ash"))
                ' As in the rest of this loop, every value is copied exactly as read, with no
                ' scaling, unit conversion or range check.
                Properties.Add("L1_RUP_1X", DataRecordset.Item("L1_RUP_1X"))
                Properties.Add("Met", DataRecordset.Item("Met"))
                Properties.Add("Lys", DataRecordset.Item("Lys"))
                Properties.Add("Arg", DataRecordset.Item("Arg"))
                Properties.Add("Thr", DataRecordset.Item("Thr"))
                Properties.Add("Leu", DataRecordset.Item("Leu"))
                Properties.Add("Ile", DataRecordset.Item("Ile"))
                Properties.Add("Val", DataRecordset.Item("Val"))
                Properties.Add("His", DataRecordset.Item("His"))
                Properties.Add("Phe", DataRecordset.Item("Phe"))
                Properties.Add("Trp", DataRecordset.Item("Trp"))
                Properties.Add("Leucine", DataRecordset.Item("Leucine"))
                Properties.Add("Isoleucine", DataRecordset.Item("Isoleucine"))
                Properties.Add("Valine", DataRecordset.Item("Valine"))
                Properties.Add("EE", DataRecordset.Item("EE"))
                Properties.Add("TFA_EE", DataRecordset.Item("TFA_EE"))
                Properties.Add("TFA_DM", DataRecordset.Item("TFA_DM"))
                Properties.Add("Glycerol", DataRecordset.Item("Glycerol"))
                Properties.Add("Pigment", DataRecordset.Item("Pigment"))
                Properties.Add("C12_0", DataRecordset.Item("C12_0"))
                Properties.Add("C14_0", DataRecordset.Item("C14_0"))
                Properties.Add("C16_0", DataRecordset.Item("C16_0"))
                Properties.Add("C16_1", DataRecordset.Item("C16_1"))
                Properties.Add("C18_0", DataRecordset.Item("C18_0"))
                Properties.Add("C18_1_Trans", DataRecordset.Item("C18_1_Trans"))
                Properties.Add("C18_1_Cis", DataRecordset.Item("C18_1_Cis"))
                Properties.Add("C18_2", DataRecordset.Item("C18_2"))
                Properties.Add("C18_3", DataRecordset.Item("C18_3"))
                Properties.Add("OtherLipid", DataRecordset.Item("OtherLipid"))
                Properties.Add("Ca", DataRecordset.Item("Ca"))
                Properties.Add("P", DataRecordset.Item("P"))
                Properties.Add("Mg", DataRecordset.Item("Mg"))
                Properties.Add("K", DataRecordset.Item("K"))
                Properties.Add("S", DataRecordset.Item("S"))
                Properties.Add("Na", DataRecordset.Item("Na"))
                Properties.Add("Cl", DataRecordset.Item("Cl"))
                Properties.Add("Fe", DataRecordset.Item("Fe"))
                Properties.Add("Zn", DataRecordset.Item("Zn"))
                Properties.Add("Cu", DataRecordset.Item("Cu"))
                Properties.Add("Mn", DataRecordset.Item("Mn"))
                Properties.Add("Se", DataRecordset.Item("Se"))
                Properties.Add("Co", DataRecordset.Item("Co"))
                Properties.Add("I", DataRecordset.Item("I"))
                Properties.Add("VitA", DataRecordset.Item("VitA"))
                Properties.Add("VitD", DataRecordset.Item("VitD"))
                Properties.Add("VitE", DataRecordset.Item("VitE"))
                Properties.Add("Monensin", DataRecordset.Item("Monensin"))
                Properties.Add("Lasalocid", DataRecordset.Item("Lasalocid"))
                Properties.Add("Decoquinate", DataRecordset.Item("Decoquinate"))
                Properties.Add("Yeast", DataRecordset.Item("Yeast"))
                Properties.Add("Beta_Agonist", DataRecordset.Item("Beta_Agonist"))
                Properties.Add("Virginiamycin", DataRecordset.Item("Virginiamycin"))
                Properties.Add("Aureomycin", DataRecordset.Item("Aureomycin"))
                Properties.Add("Chlortetracycline", DataRecordset.Item("Chlortetracycline"))
                Properties.Add("Oxytetracycline", DataRecordset.Item("Oxytetracycline"))
                Properties.Add("Salinomycin", DataRecordset.Item("Salinomycin"))
                Properties.Add("Zinc_Bacitracin", DataRecordset.Item("Zinc_Bacitracin"))
                Properties.Add("Niacin", DataRecordset.Item("Niacin"))
                Properties.Add("Biotin", DataRecordset.Item("Biotin"))
                Properties.Add("Choline", DataRecordset.Item("Choline"))
                Properties.Add("Chromium", DataRecordset.Item("Chromium"))
                Properties.Add("Organic_Chromium", DataRecordset.Item("Organic_Chromium"))
                Properties.Add("Organic_Zinc", DataRecordset.Item("Organic_Zinc"))
                Properties.Add("Organic_Copper", DataRecordset.Item("Organic_Copper"))
                Properties.Add("Organic_Manganese", DataRecordset.Item("Organic_Manganese"))
                Properties.Add("Organic_Selenium", DataRecordset.Item("Organic_Selenium"))
                Properties.Add("Organic_Cobalt", DataRecordset.Item("Organic_Cobalt"))
                Properties.Add("Enzymes", DataRecordset.Item("Enzymes"))
                Properties.Add("Toxin_Binders", DataRecordset.Item("Toxin_Binders"))
                Properties.Add("Flavor", DataRecordset.Item("Flavor"))
                '----------------------------------------------

                'clsCHO_Type ----------------------------------
                Properties.Add("CHO_A1_kd", DataRecordset.Item("CHO_A1_kd"))
                ' The kd columns and LipolysisRate are also copied unchanged, so clsFeed receives
                ' the rates exactly as stored in the library.
                Properties.Add("CHO_A2_kd", DataRecordset.Item("CHO_A2_kd"))
                Properties.Add("CHO_A3_kd", DataRecordset.Item("CHO_A3_kd"))
                Properties.Add("CHO_A4_kd", DataRecordset.Item("CHO_A4_kd"))
                Properties.Add("CHO_B1_kd", DataRecordset.Item("CHO_B1_kd"))
                Properties.Add("CHO_B2_kd", DataRecordset.Item("CHO_B2_kd"))
                Properties.Add("CHO_B3_kd", DataRecordset.Item("CHO_B3_kd"))
                Properties.Add("CHO_C_kd", DataRecordset.Item("CHO_C_kd"))
                Properties.Add("Prot_A_kd", DataRecordset.Item("Prot_A_kd"))
                Properties.Add("Prot_B1_kd", DataRecordset.Item("Prot_B1_kd"))
                Properties.Add("Prot_B2_kd", DataRecordset.Item("Prot_B2_kd"))
                Properties.Add("Prot_B3_kd", DataRecordset.Item("Prot_B3_kd"))
                Properties.Add("Prot_C_kd", DataRecordset.Item("Prot_C_kd"))
                Properties.Add("LipolysisRate", DataRecordset.Item("LipolysisRate"))
                '----------------------------------------------

                'clsCHO_Type ID ----------------------------------
                Properties.Add("AdjFactor", DataRecordset.Item("AdjFactor"))
                ' AdjFactor and the _ID columns come from the same Feeds_Chemical row as the
                ' composition, so they exist in the Hashtable only when that row matched.
                Properties.Add("CHO_A1_ID", DataRecordset.Item("CHO_A1_ID"))
                Properties.Add("CHO_A2_ID", DataRecordset.Item("CHO_A2_ID"))
                Properties.Add("CHO_A3_ID", DataRecordset.Item("CHO_A3_ID"))
                Properties.Add("CHO_A4_ID", DataRecordset.Item("CHO_A4_ID"))
                Properties.Add("CHO_B1_ID", DataRecordset.Item("CHO_B1_ID"))
                Properties.Add("CHO_B2_ID", DataRecordset.Item("CHO_B2_ID"))
                Properties.Add("CHO_B3_ID", DataRecordset.Item("CHO_B3_ID"))
                Properties.Add("CHO_C_ID", DataRecordset.Item("CHO_C_ID"))
                Properties.Add("Prot_A_ID", DataRecordset.Item("Prot_A_ID"))
                Properties.Add("Prot_B1_ID", DataRecordset.Item("Prot_B1_ID"))
                Properties.Add("Prot_B2_ID", DataRecordset.Item("Prot_B2_ID"))
                Properties.Add("Prot_B3_ID", DataRecordset.Item("Prot_B3_ID"))
                Properties.Add("Prot_C_ID", DataRecordset.Item("Prot_C_ID"))
                Properties.Add("Fat_ID", DataRecordset.Item("Fat_ID"))
                Properties.Add("C12_0_ID", DataRecordset.Item("C12_0_ID"))
                Properties.Add("C14_0_ID", DataRecordset.Item("C14_0_ID"))
                Properties.Add("C16_0_ID", DataRecordset.Item("C16_0_ID"))
                Properties.Add("C16_1_ID", DataRecordset.Item("C16_1_ID"))
                Properties.Add("C18_0_ID", DataRecordset.Item("C18_0_ID"))
                Properties.Add("C18_1_Trans_ID", DataRecordset.Item("C18_1_Trans_ID"))
                Properties.Add("C18_1_Cis_ID", DataRecordset.Item("C18_1_Cis_ID"))
                Properties.Add("C18_2_ID", DataRecordset.Item("C18_2_ID"))
                Properties.Add("C18_3_ID", DataRecordset.Item("C18_3_ID"))
                Properties.Add("OtherLipid_ID", DataRecordset.Item("OtherLipid_ID"))
                ' Each mineral and vitamin read above has a matching availability key, formed from
                ' the nutrient name plus _BioAvail.
                Properties.Add("Ca_BioAvail", DataRecordset.Item("Ca_BioAvail"))
                Properties.Add("P_BioAvail", DataRecordset.Item("P_BioAvail"))
                Properties.Add("Mg_BioAvail", DataRecordset.Item("Mg_BioAvail"))
                Properties.Add("K_BioAvail", DataRecordset.Item("K_BioAvail"))
                Properties.Add("S_BioAvail", DataRecordset.Item("S_BioAvail"))
                Properties.Add("Na_BioAvail", DataRecordset.Item("Na_BioAvail"))
                Properties.Add("Cl_BioAvail", DataRecordset.Item("Cl_BioAvail"))
                Properties.Add("Fe_BioAvail", DataRecordset.Item("Fe_BioAvail"))
                Properties.Add("Zn_BioAvail", DataRecordset.Item("Zn_BioAvail"))
                Properties.Add("Cu_BioAvail", DataRecordset.Item("Cu_BioAvail"))
                Properties.Add("Mn_BioAvail", DataRecordset.Item("Mn_BioAvail"))
                Properties.Add("Se_BioAvail", DataRecordset.Item("Se_BioAvail"))
                Properties.Add("Co_BioAvail", DataRecordset.Item("Co_BioAvail"))
                Properties.Add("I_BioAvail", DataRecordset.Item("I_BioAvail"))
                Properties.Add("VitA_BioAvail", DataRecordset.Item("VitA_BioAvail"))
                Properties.Add("VitD_BioAvail", DataRecordset.Item("VitD_BioAvail"))
                Properties.Add("VitE_BioAvail", DataRecordset.Item("VitE_BioAvail"))
                ' Inputted_DCAD1 and Inputted_DCAD2 are stored as given. Nothing in this method
                ' derives a DCAD value from the Na, K, Cl and S values read above.
                Properties.Add("Inputted_DCAD1", DataRecordset.Item("Inputted_DCAD1"))
                Properties.Add("Inputted_DCAD2", DataRecordset.Item("Inputted_DCAD2"))
            Loop
            FeedConnection.Close()


            'FEEDS_Chemical Table II------------------
            CommandString = "SELECT * FROM Feeds_Chemical_II WHERE FeedName = ? AND Source = ? AND SourceID = ?"
            ' Feeds_Chemical_II is handled differently from the other tables: it is read with
            ' HasRows and a single Read instead of a Do While loop.
            DataCommand = New OleDbCommand(CommandString, FeedConnection)
            ' The placeholders in this query run FeedName, Source, SourceID, so the parameters are
            ' added in that order. Copying the order used by the other queries would bind the feed
            ' name to the Source placeholder and match no row.
            DataCommand.Parameters.AddWithValue("FeedName", Name)
            DataCommand.Parameters.AddWithValue("Source", Source)
            DataCommand.Parameters.AddWithValue("SourceID", SourceID)
            FeedConnection.Open()

            Try
                DataRecordset = DataCommand.ExecuteReader()
            Catch excpt As Exception
                Throw New ApplicationException("Retrieve Feed Error:  " & excpt.Message)
            End Try

            'Read REcordset 
            If DataRecordset.HasRows Then
                ' Only the first matching row is read. A second matching row here is ignored
                ' rather than raising a duplicate-key error as it would in the looping tables.
                DataRecordset.Read()
                ' When no row exists, uNDF and the other keys of this block are absent from the
                ' Hashtable, so a lookup of them returns Nothing rather than DBNull.
                Properties.Add("uNDF", DataRecordset.Item("uNDF"))
                Properties.Add("dNDF_x", DataRecordset.Item("dNDF_x"))
                Properties.Add("dStarch2", DataRecordset.Item("dStarch2"))
                Properties.Add("dStarch7", DataRecordset.Item("dStarch7"))
                Properties.Add("dNDF_In_Vitro_Hours", DataRecordset.Item("dNDF_In_Vitro_Hours"))
                Properties.Add("uNDF_For_CHO_C", DataRecordset.Item("uNDF_For_CHO_C"))

                ' These timed dNDF values are separate keys, stored alongside dNDF_x and
                ' dNDF_In_Vitro_Hours rather than replacing them.
                Properties.Add("dNDF_12HR", DataRecordset.Item("dNDF_12HR"))
                Properties.Add("dNDF_30HR", DataRecordset.Item("dNDF_30HR"))
                Properties.Add("dNDF_72HR", DataRecordset.Item("dNDF_72HR"))
                Properties.Add("dNDF_120HR", DataRecordset.Item("dNDF_120HR"))
                Properties.Add("dNDF_240HR", DataRecordset.Item("dNDF_240HR"))
                ' Use_UN_Ross, RUN_Ross and IUN_Ross are all copied as stored. This loader does
                ' not use Use_UN_Ross to choose between the other two.
                Properties.Add("Use_UN_Ross", DataRecordset.Item("Use_UN_Ross"))
                Properties.Add("RUN_Ross", DataRecordset.Item("RUN_Ross"))
                Properties.Add("IUN_Ross", DataRecordset.Item("IUN_Ross"))
            End If
            FeedConnection.Close()

            'FEEDS_DefaultAmts Table-------------------------------
            CommandString = "SELECT * FROM Feeds_DefaultAmts WHERE Source = ? AND SourceID = ? AND FeedName = ?"
            ' Default amounts and optimisation bounds are read last. As in the first two tables,
            ' every matching row is added: with two Feeds_DefaultAmts rows for the feed, the
            ' second pass calls Add("MinCompAmt") again and the whole load fails.
            DataCommand = New OleDbCommand(CommandString, FeedConnection)
            DataCommand.Parameters.AddWithValue("Source", Source)
            DataCommand.Parameters.AddWithValue("SourceID", SourceID)
            DataCommand.Parameters.AddWithValue("FeedName", Name)
            FeedConnection.Open()

            'Open data set
            Try
                DataRecordset = DataCommand.ExecuteReader()
            Catch excpt As Exception
                Throw New ApplicationException("Retrieve Feed Error:  " & excpt.Message)
            End Try

            'Read REcordset 
            Do While DataRecordset.Read()
                ' After MinCompAmt and MaxCompAmt, there is one default amount column for each
                ' prefix: LDC, LBC, DC, RH, GF and DP.
                Properties.Add("MinCompAmt", DataRecordset.Item("MinCompAmt"))
                Properties.Add("MaxCompAmt", DataRecordset.Item("MaxCompAmt"))
                Properties.Add("LDC_DefaultAmt", DataRecordset.Item("LDC_DefaultAmt"))
                Properties.Add("LBC_DefaultAmt", DataRecordset.Item("LBC_DefaultAmt"))
                Properties.Add("DC_DefaultAmt", DataRecordset.Item("DC_DefaultAmt"))
                Properties.Add("RH_DefaultAmt", DataRecordset.Item("RH_DefaultAmt"))
                Properties.Add("GF_DefaultAmt", DataRecordset.Item("GF_DefaultAmt"))
                Properties.Add("DP_DefaultAmt", DataRecordset.Item("DP_DefaultAmt"))

                ' Each of the six prefixes has four bounds (Min, Max, SafeMin and SafeMax), giving
                ' 24 keys. They are copied independently, so their ordering relative to each other
                ' is whatever the library holds.
                Properties.Add("LDC_Opt_Min", DataRecordset.Item("LDC_Opt_Min"))
                Properties.Add("LDC_Opt_Max", DataRecordset.Item("LDC_Opt_Max"))
                Properties.Add("LDC_Opt_SafeMin", DataRecordset.Item("LDC_Opt_SafeMin"))
                Properties.Add("LDC_Opt_SafeMax", DataRecordset.Item("LDC_Opt_SafeMax"))
                Properties.Add("LBC_Opt_Min", DataRecordset.Item("LBC_Opt_Min"))
                Properties.Add("LBC_Opt_Max", DataRecordset.Item("LBC_Opt_Max"))
                Properties.Add("LBC_Opt_SafeMin", DataRecordset.Item("LBC_Opt_SafeMin"))
                Properties.Add("LBC_Opt_SafeMax", DataRecordset.Item("LBC_Opt_SafeMax"))
                Properties.Add("DC_Opt_Min", DataRecordset.Item("DC_Opt_Min"))
                Properties.Add("DC_Opt_Max", DataRecordset.Item("DC_Opt_Max"))
                Properties.Add("DC_Opt_SafeMin", DataRecordset.Item("DC_Opt_SafeMin"))
                Properties.Add("DC_Opt_SafeMax", DataRecordset.Item("DC_Opt_SafeMax"))
                Properties.Add("RH_Opt_Min", DataRecordset.Item("RH_Opt_Min"))
                Properties.Add("RH_Opt_Max", DataRecordset.Item("RH_Opt_Max"))
                Properties.Add("RH_Opt_SafeMin", DataRecordset.Item("RH_Opt_SafeMin"))
                Properties.Add("RH_Opt_SafeMax", DataRecordset.Item("RH_Opt_SafeMax"))
                Properties.Add("GF_Opt_Min", DataRecordset.Item("GF_Opt_Min"))
                Properties.Add("GF_Opt_Max", DataRecordset.Item("GF_Opt_Max"))
                Properties.Add("GF_Opt_SafeMin", DataRecordset.Item("GF_Opt_SafeMin"))
                Properties.Add("GF_Opt_SafeMax", DataRecordset.Item("GF_Opt_SafeMax"))
                Properties.Add("DP_Opt_Min", DataRecordset.Item("DP_Opt_Min"))
                Properties.Add("DP_Opt_Max", DataRecordset.Item("DP_Opt_Max"))
                Properties.Add("DP_Opt_SafeMin", DataRecordset.Item("DP_Opt_SafeMin"))
                Properties.Add("DP_Opt_SafeMax", DataRecordset.Item("DP_Opt_SafeMax"))

            Loop
            ' After this last close, the filled Hashtable goes to the clsFeed constructor. It
            ' holds the Feeds, Feeds_Chemical and Feeds_DefaultAmts keys for the matched rows,
            ' plus the Feeds_Chemical_II keys only when that table had a row.
            FeedConnection.Close()

            'Create Class
            Feed = New clsFeed(Properties)

            'Composite Feed
        Else
            ' The composite branch returns at once with whatever GetCompositeFromLibrary builds,
            ' passing the feed's own data source and password from the Feeds row. The component
            ' tables above are never queried for a composite feed.
            Return GetCompositeFromLibrary(FeedLibPathName, Pwd, Source, SourceID, Name, DS, PWD_DS)
        End If

        ' Only the non-composite path reaches this line, so the value returned here is always the
        ' new clsFeed, never the initial Nothing.
        Return Feed
        Finally
            FeedConnection.Close()
        End Try
    End Function


#End Region

End Module
