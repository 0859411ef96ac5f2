#Region "Imports"
Imports System.IO
Imports System.Data.OleDb
Imports ADOX
Imports JRO
#End Region

Partial Module DatabaseOperations

#Region "User_Settings Database Operations"
    ''' <summary>
    ''' Reads every row of User_Settings as a name/value record and copies the recognised ones into
    ''' CNCPS_Main.Settings. A setting with no row keeps whatever value Settings already held.
    ''' ProgramFont is the exception: it is always rebuilt, from the defaults below when its rows
    ''' are absent.
    ''' </summary>
    Public Sub LoadUserSettings(ByVal FilePathName As String)
        ' The path and the password are concatenated into the string as given. A path that itself
        ' contains a semicolon would split into extra connection-string keywords.
        Dim ConnString As String = DB_Provider & "Data Source=" & FilePathName & ";Jet OLEDB:Database Password=" & CNCPS_Main.SettingsDBsPwd
        Dim conn As New OleDb.OleDbConnection(ConnString)

        Dim cmd As New OleDbCommand
        Dim RebuildDB As Boolean = False
        ' Nothing here catches errors. A missing file, a wrong password or a missing User_Settings
        ' table raises an exception straight to the caller, and no settings are applied.
        conn.Open()

        With cmd
            .Connection = conn
            .CommandText = "SELECT * FROM User_Settings"
        End With

        ' Each row names one setting in Variable and stores its value in exactly one typed column:
        ' boolVal, strVal or numVal. Which column is read depends on the name.
        Dim rs As OleDbDataReader = cmd.ExecuteReader()
        ' The font name and size arrive in separate rows, in any order, so they are gathered into
        ' locals. The font is built only after the loop. These defaults apply when either row is
        ' missing.
        Dim ProgramFontName As String = "Bitstream Vera Serif"
        Dim ProgramFontSize As Single = 10
        While rs.Read
            ' Names not listed below are skipped silently. If the same name appears twice, the
            ' later row overwrites the earlier one, because the reader walks the rows in table
            ' order.
            Select Case rs("Variable")
                Case "Metric"
                    ' CBool on a database null throws an InvalidCastException. That ends the load
                    ' part-way, with only the earlier rows applied.
                    CNCPS_Main.Settings.Metric = CBool(rs("boolVal"))
                Case "EnergyUnits"
                    ' String settings are assigned straight from the reader through late binding,
                    ' so a null strVal is not turned into an empty string here.
                    CNCPS_Main.Settings.EnergyUnits = rs("strVal")
                Case "CurrencyUnits"
                    CNCPS_Main.Settings.CurrencyUnits = rs("strVal")
                Case "ForagesDecimalStr"
                    CNCPS_Main.Settings.ForagesDecimalStr = rs("strVal")
                Case "ConcDecimalStr"
                    CNCPS_Main.Settings.ConcDecimalStr = rs("strVal")
                Case "MinVitDecimalStr"
                    CNCPS_Main.Settings.MinVitDecimalStr = rs("strVal")
                Case "Show_SBW_Variables"
                    CNCPS_Main.Settings.Show_SBW_Variables = CBool(rs("boolVal"))
                Case "Show_FBW_Variables"
                    CNCPS_Main.Settings.Show_FBW_Variables = CBool(rs("boolVal"))
                Case "Show_Recipes_Amt_DM"
                    CNCPS_Main.Settings.Show_Recipes_Amt_DM = CBool(rs("boolVal"))
                Case "Show_Recipes_Amt_AF"
                    CNCPS_Main.Settings.Show_Recipes_Amt_AF = CBool(rs("boolVal"))
                Case "ShowToolbar"
                    CNCPS_Main.Settings.ShowToolbar = CBool(rs("boolVal"))
                Case "ShowStatusBar"
                    CNCPS_Main.Settings.ShowStatusbar = CBool(rs("boolVal"))
                Case "ProgramFontName"
                    ' The name is kept only as text at this point. Whether the font family exists
                    ' matters only when the Font is constructed after the loop.
                    ProgramFontName = rs("strVal")
                Case "ProgramFontSize"
                    ' The lower-case "numval" still finds the numVal column, because the reader
                    ' falls back to a case-insensitive column match. The value is narrowed to
                    ' Single implicitly.
                    ProgramFontSize = rs("numval")
                Case "OddRowColor"
                    ' FromArgb unpacks a single 32-bit value into alpha, red, green and blue
                    ' bytes. An opaque colour has alpha 255 and so is stored as a negative number;
                    ' for example, -1 gives opaque white. CInt throws an OverflowException for
                    ' values outside the Int32 range.
                    CNCPS_Main.Settings.OddRowColor = Color.FromArgb(CInt(rs("numVal")))
                Case "EvenRowColor"
                    CNCPS_Main.Settings.EvenRowColor = Color.FromArgb(CInt(rs("numVal")))
                Case "DefaultZoom"
                    ' CInt rounds halves to even. A stored 99.5 becomes 100, and a stored 100.5
                    ' also becomes 100.
                    CNCPS_Main.Settings.DefaultZoom = CInt(rs("numVal"))
                Case "ReportHeader"
                    CNCPS_Main.Settings.ReportHeader = rs("strVal")
                Case "ReportFooter"
                    CNCPS_Main.Settings.ReportFooter = rs("strVal")
                Case "Disclaimer"
                    CNCPS_Main.Settings.Disclaimer = rs("strVal")
                Case "UseDisclaimer"
                    CNCPS_Main.Settings.UseDisclaimer = CBool(rs("boolVal"))
                Case "UserID"
                    CNCPS_Main.Settings.UserID = rs("strVal")
            End Select
        End While
        rs.Close()

        ' The Font constructor throws an ArgumentException if the size is zero or negative. A
        ' stored size of 0 would therefore fail here, after all the other settings have already
        ' been applied.
        CNCPS_Main.Settings.ProgramFont = New Font(ProgramFontName, ProgramFontSize)
        conn.Close()
        cmd.Dispose()
        cmd = Nothing

        If RebuildDB = True Then
            File.Delete(FilePathName)
            Create_User_Settings_Tables(FilePathName)
        End If

    End Sub

#End Region

#Region "Farm Database"
    ''' <summary>
    ''' Builds a new, empty, password-protected Jet database at the given path. It then creates
    ''' every farm table in a fixed order, all on one open connection and one command object. Any
    ''' existing file at that path is replaced.
    ''' </summary>
    Public Sub Create_Farm_DB(ByVal FilePathAndName As String, Optional ByVal WithOutputs As Boolean = False)
        ' A file already at the path is deleted without a prompt, so its farm data is lost.
        ' File.Delete throws an IOException if another process still has the file open.
        If File.Exists(FilePathAndName) = True Then
            File.Delete(FilePathAndName)
        End If

        Dim cat As New ADOX.Catalog
        ' The engine type setting is used only when the database is created. The password given
        ' here becomes the database password, and every later connection must supply the same one.
        Dim connString As String = DB_Provider & "Data Source=" & FilePathAndName & "; Jet OLEDB:Engine Type=5; Jet OLEDB:Database Password=" & CNCPS_Main.FarmFilePwd
        cat.Create(connString)
        ' The catalog is a COM object. Releasing the reference and forcing a collection lets its
        ' wrapper be finalised, so its hold on the new file ends before the file is checked and
        ' reopened below.
        cat = Nothing
        GC.Collect()
        GC.WaitForPendingFinalizers()

        ' Catalog creation can return without producing the file. Checking for it here reports the
        ' path in a clear error, instead of leaving the connection below to fail with a less
        ' specific message.
        If File.Exists(FilePathAndName) = False Then
            Throw New System.ApplicationException("Unable to create Farm DB File:  " & FilePathAndName & ".")
        End If

        ' The file is reopened without the engine type setting, but with the same password used to
        ' create it.
        connString = DB_Provider & "Data Source=" & FilePathAndName & ";Jet OLEDB:Database Password=" & CNCPS_Main.FarmFilePwd
        Dim conn As OleDb.OleDbConnection = New OleDb.OleDbConnection(connString)
        Dim cmd As OleDbCommand = New OleDbCommand
        conn.Open()

        If FilePathAndName <> "" Then
            ' The tables are created one after another. The first failure throws an
            ' ApplicationException that names the table, and later tables are not attempted. The
            ' file then keeps only the tables created before the failure.
            Call Create_Farm_Table(FilePathAndName, conn, cmd)

            ' Creates FarmFeeds, the four FeedData tables and the four CompositeFeedData tables,
            ' in that order.
            Call Create_Feeds_Tables(FilePathAndName, conn, cmd)

            Call Create_CompositeFeeds_Table(FilePathAndName, conn, cmd)

            ' Recipes has a primary key on RecipeName, so duplicate recipe names are refused by
            ' the engine once rows are inserted.
            Call Create_Recipes_Tables(FilePathAndName, conn, cmd)

            ' Locations is keyed on LocationName in the same way as Recipes.
            Call Create_Locations_Table(FilePathAndName, conn, cmd)

            Call Create_Cattle_Table(FilePathAndName, conn, cmd)

            Call Create_OptNCs_Table(FilePathAndName, conn, cmd)

            Call Create_OptFCs_Table(FilePathAndName, conn, cmd)

        End If

        conn.Close()
    End Sub
    ''' <summary>
    ''' Issues a single CREATE TABLE for the Farm table on the caller's open connection. In Jet SQL,
    ''' STRING with no length is a text column of up to 255 characters. Longer addresses or comments
    ''' would need a different column type in this statement.
    ''' </summary>
    Public Sub Create_Farm_Table(ByVal FarmDB_PathAndName As String, ByVal Conn As OleDbConnection, ByVal Cmd As OleDbCommand)
        Dim Farm_Recs As String = "CREATE TABLE Farm(FarmName STRING, ProgramVersion STRING, CreationDate DATE, FarmType STRING, " & _
                                                  "OwnerName STRING, ContactName STRING, Address STRING, City STRING, State STRING, Zip STRING, Country STRING, " & _
                                                  "Phone STRING, Phone2 STRING, CellPhone STRING, Fax STRING, Email STRING, Comments STRING, " & _
                                                  "HerdCode STRING, RAC STRING, Formulator STRING, RollingHerdAverage SINGLE, " & _
                                                  "NetAnimalValue SINGLE, NetMilkPrice SINGLE)"
        With Cmd
            .Connection = Conn
            .CommandText = Farm_Recs

            Try
                .ExecuteNonQuery()
            Catch objException As Exception
                ' Only the message text of the engine's error is carried into the new exception,
                ' prefixed with the table name. This lets the caller tell which step of the build
                ' failed.
                Throw New System.ApplicationException("Error creating Farms table: " & objException.Message)
            End Try

            .Dispose()
        End With
    End Sub
    ''' <summary>
    ''' Creates the feed tables. FarmFeeds lists the feeds. FeedData1 to FeedData4 split one feed's
    ''' values across four tables, each repeating Source, SourceID and FeedName to tie the rows
    ''' together. No key or relationship is declared, so keeping the rows matched is left to the
    ''' code that writes them.
    ''' </summary>
    Public Sub Create_Feeds_Tables(ByVal FarmDB_PathAndName As String, ByVal Conn As OleDbConnection, ByVal Cmd As OleDbCommand)
        ' PWD is given an explicit length of 255. That is the same limit an unsized STRING column
        ' gets.
        Dim FarmFeeds_Recs As String = "CREATE TABLE FarmFeeds(Source STRING, SourceID STRING, FeedName STRING, FdIndex INTEGER, IsComposite BIT, PWD STRING(255))"

        ' Each of the six prefixes LDC, LBC, DC, RH, GF and DP repeats five columns: DefaultAmt,
        ' Opt_Min, Opt_Max, Opt_SafeMin and Opt_SafeMax. Adding a prefix means adding all five
        ' columns, both here and in CompositeFeedData1.
        Dim FeedData1 As String = "CREATE TABLE FeedData1(Source STRING, SourceID STRING, FeedName STRING, FeedType STRING, " & _
                                  "VaryDM BIT, LastUpdateDate DATE, LastEditedBy STRING, BasePrice SINGLE, Purchased BIT, OnFarm BIT, Available BIT, " & _
                                  "Density SINGLE, FeedDataSource STRING, MinCompAmt SINGLE, MaxCompAmt SINGLE, LDC_DefaultAmt SINGLE, LBC_DefaultAmt SINGLE, " & _
                                  "DC_DefaultAmt SINGLE, RH_DefaultAmt SINGLE, GF_DefaultAmt SINGLE, DP_DefaultAmt SINGLE, LDC_Opt_Min SINGLE, LDC_Opt_Max SINGLE, " & _
                                  "LDC_Opt_SafeMin SINGLE, LDC_Opt_SafeMax SINGLE, LBC_Opt_Min SINGLE, LBC_Opt_Max SINGLE, LBC_Opt_SafeMin SINGLE, LBC_Opt_SafeMax SINGLE, " & _
                                  "DC_Opt_Min SINGLE, DC_Opt_Max SINGLE, DC_Opt_SafeMin SINGLE, DC_Opt_SafeMax SINGLE, RH_Opt_Min SINGLE, RH_Opt_Max SINGLE, " & _
                                  "RH_Opt_SafeMin SINGLE, RH_Opt_SafeMax SINGLE, GF_Opt_Min SINGLE, GF_Opt_Max SINGLE, GF_Opt_SafeMin SINGLE, GF_Opt_SafeMax SINGLE, " & _
                                  "DP_Opt_Min SINGLE, DP_Opt_Max SINGLE, DP_Opt_SafeMin SINGLE, DP_Opt_SafeMax SINGLE)"

        ' The composition and rate columns here must stay in step with CompositeFeedData2. That
        ' table repeats them after its own identifying columns, so a column added here and not
        ' there gives composites no place to store it.
        Dim FeedData2 As String = "CREATE TABLE FeedData2(Source STRING, SourceID STRING, FeedName STRING, " & _
                                  "DM SINGLE, Conc SINGLE, Forage SINGLE, CP SINGLE, SP SINGLE, NPN SINGLE, ADIP SINGLE, " & _
                                  "NDIP SINGLE, NFC SINGLE, Acetic SINGLE, Propionic SINGLE, Butyric SINGLE, Lactic SINGLE, " & _
                                  "OtherOAs SINGLE, Sugar SINGLE, Starch SINGLE, SolFiber SINGLE, ADF SINGLE, NDF SINGLE, peNDF SINGLE, " & _
                                  "Lignin SINGLE, Ash SINGLE, L1_RUP_1X SINGLE, EE SINGLE, TFA_EE SINGLE, TFA_DM SINGLE, Glycerol SINGLE, " & _
                                  "Pigment SINGLE, C12_0 SINGLE, C14_0 SINGLE, C16_0 SINGLE, C16_1 SINGLE, C18_0 SINGLE, C18_1_Trans SINGLE, " & _
                                  "C18_1_Cis SINGLE, C18_2 SINGLE, C18_3 SINGLE, OtherLipid SINGLE, CHO_A1_kd SINGLE, CHO_A2_kd SINGLE, " & _
                                  "CHO_A3_kd SINGLE, CHO_A4_kd SINGLE, CHO_B1_kd SINGLE, CHO_B2_kd SINGLE, CHO_B3_kd SINGLE, CHO_C_kd SINGLE, " & _
                                  "Prot_A_kd SINGLE, Prot_B1_kd SINGLE, Prot_B2_kd SINGLE, Prot_B3_kd SINGLE, " & _
                                  "Prot_C_kd SINGLE, LipolysisRate SINGLE, AdjFactor SINGLE, " & _
                                  "CHO_A1_ID SINGLE, CHO_A2_ID SINGLE, CHO_A3_ID SINGLE, CHO_A4_ID SINGLE, CHO_B1_ID SINGLE, CHO_B2_ID SINGLE, " & _
                                  "CHO_B3_ID SINGLE, CHO_C_ID SINGLE, Prot_A_ID SINGLE, Prot_B1_ID SINGLE, Prot_B2_ID SINGLE, Prot_B3_ID SINGLE, " & _
                                  "Prot_C_ID SINGLE, Fat_ID SINGLE, Ash_ID SINGLE, C12_0_ID SINGLE, C14_0_ID SINGLE, C16_0_ID SINGLE, C16_1_ID SINGLE, " & _
                                  "C18_0_ID SINGLE, C18_1_Trans_ID SINGLE, C18_1_Cis_ID SINGLE, C18_2_ID SINGLE, C18_3_ID SINGLE, OtherLipid_ID SINGLE)"

        ' The mineral, vitamin, amino acid, bioavailability and additive columns are duplicated in
        ' CompositeFeedData3. Changes must be made to both statements.
        Dim FeedData3 As String = "CREATE TABLE FeedData3(Source STRING, SourceID STRING, FeedName STRING, " & _
                                  "Ca SINGLE, P SINGLE, Mg SINGLE, K SINGLE, S SINGLE, Na SINGLE, Cl SINGLE, " & _
                                  "Fe SINGLE, Zn SINGLE, Cu SINGLE, Mn SINGLE, Se SINGLE, Co SINGLE, I SINGLE, " & _
                                  "VitA SINGLE, VitD SINGLE, VitE SINGLE, Met SINGLE, Lys SINGLE, Arg SINGLE, Thr SINGLE, Leu SINGLE, " & _
                                  "Ile SINGLE, Val SINGLE, His SINGLE, Phe SINGLE, Trp SINGLE, Leucine SINGLE, Isoleucine SINGLE, Valine SINGLE, " & _
                                  "Ca_BioAvail SINGLE, P_BioAvail SINGLE, Mg_BioAvail SINGLE, K_BioAvail SINGLE, S_BioAvail SINGLE, " & _
                                  "Na_BioAvail SINGLE, Cl_BioAvail SINGLE, Fe_BioAvail SINGLE, Zn_BioAvail SINGLE, Cu_BioAvail SINGLE, " & _
                                  "Mn_BioAvail SINGLE, Se_BioAvail SINGLE, Co_BioAvail SINGLE, I_BioAvail SINGLE, VitA_BioAvail SINGLE, " & _
                                  "VitD_BioAvail SINGLE, VitE_BioAvail SINGLE, Monensin SINGLE, Lasalocid SINGLE, Decoquinate SINGLE, " & _
                                  "Yeast SINGLE, Beta_Agonist SINGLE, Virginiamycin SINGLE, Aureomycin SINGLE, Chlortetracycline SINGLE, " & _
                                  "Oxytetracycline SINGLE, Salinomycin SINGLE, Zinc_Bacitracin SINGLE, Niacin SINGLE, " & _
                                  "Biotin SINGLE, Choline SINGLE, Chromium SINGLE, Org_Chromium SINGLE, Org_Zinc SINGLE, Org_Copper SINGLE, " & _
                                  "Org_Manganese SINGLE, Org_Selenium SINGLE, Org_Cobalt SINGLE, Enzymes SINGLE, " & _
                                  "Toxin_Binders SINGLE, Flavor SINGLE, Inputted_DCAD1 SINGLE, Inputted_DCAD2 SINGLE)"

        ' Unlike the other three FeedData tables, FeedName comes first here. Code that reads
        ' columns by name is unaffected, but code that reads by position sees a different order in
        ' this table.
        Dim FeedData4 As String = "CREATE TABLE FeedData4(FeedName STRING, " & _
                                  "Source STRING, SourceID STRING, uNDF SINGLE, dNDF_x SINGLE, dStarch2 SINGLE, " & _
                                  "dStarch7 SINGLE, dNDF_In_Vitro_Hours SINGLE, uNDF_For_CHO_C BIT, dNDF_12HR SINGLE, dNDF_30HR SINGLE, " & _
                                  "dNDF_72HR SINGLE, dNDF_120HR SINGLE, dNDF_240HR SINGLE, Use_UN_Ross BIT, RUN_Ross SINGLE, IUN_Ross SINGLE)"


        ' The composite tables mirror FeedData1 to FeedData4. They add CompositeName, FeedSource
        ' and FeedSourceID, so that one row describes one ingredient feed inside one named
        ' composite.
        Dim CompositeFeedData1 As String = "CREATE TABLE CompositeFeedData1(Source STRING, SourceID STRING, CompositeName STRING, " & _
                                           "FeedSource STRING, FeedSourceID STRING, FeedName STRING, " & _
                                           "FeedType STRING, VaryDM BIT, LastUpdateDate DATE, LastEditedBy STRING, " & _
                                           "BasePrice SINGLE, Purchased BIT, OnFarm BIT, Available BIT, " & _
                                           "Density SINGLE, FeedDataSource STRING, MinCompAmt SINGLE, MaxCompAmt SINGLE, LDC_DefaultAmt SINGLE, " & _
                                           "LBC_DefaultAmt SINGLE, DC_DefaultAmt SINGLE, RH_DefaultAmt SINGLE, GF_DefaultAmt SINGLE, DP_DefaultAmt SINGLE, " & _
                                           "LDC_Opt_Min SINGLE, LDC_Opt_Max SINGLE, LDC_Opt_SafeMin SINGLE, LDC_Opt_SafeMax SINGLE, LBC_Opt_Min SINGLE, " & _
                                           "LBC_Opt_Max SINGLE, LBC_Opt_SafeMin SINGLE, LBC_Opt_SafeMax SINGLE, DC_Opt_Min SINGLE, DC_Opt_Max SINGLE, " & _
                                           "DC_Opt_SafeMin SINGLE, DC_Opt_SafeMax SINGLE, RH_Opt_Min SINGLE, RH_Opt_Max SINGLE, RH_Opt_SafeMin SINGLE, " & _
                                           "RH_Opt_SafeMax SINGLE, GF_Opt_Min SINGLE, GF_Opt_Max SINGLE, GF_Opt_SafeMin SINGLE, GF_Opt_SafeMax SINGLE, " & _
                                           "DP_Opt_Min SINGLE, DP_Opt_Max SINGLE, DP_Opt_SafeMin SINGLE, DP_Opt_SafeMax SINGLE)"

        ' This has the same column list as FeedData2, preceded by the composite and ingredient
        ' identifying columns.
        Dim CompositeFeedData2 As String = "CREATE TABLE CompositeFeedData2(Source STRING, SourceID STRING, CompositeName STRING, FeedSource STRING, FeedSourceID STRING, " & _
                                  "FeedName STRING, DM SINGLE, Conc SINGLE, Forage SINGLE, CP SINGLE, SP SINGLE, NPN SINGLE, ADIP SINGLE, NDIP SINGLE, NFC SINGLE, " & _
                                  "Acetic SINGLE, Propionic SINGLE, Butyric SINGLE, Lactic SINGLE, OtherOAs SINGLE, Sugar SINGLE, Starch SINGLE, SolFiber SINGLE, " & _
                                  "ADF SINGLE, NDF SINGLE, peNDF SINGLE, Lignin SINGLE, Ash SINGLE, L1_RUP_1X SINGLE, EE SINGLE, TFA_EE SINGLE, TFA_DM SINGLE, " & _
                                  "Glycerol SINGLE, Pigment SINGLE, C12_0 SINGLE, C14_0 SINGLE, C16_0 SINGLE, C16_1 SINGLE, C18_0 SINGLE, C18_1_Trans SINGLE, C18_1_Cis SINGLE, " & _
                                  "C18_2 SINGLE, C18_3 SINGLE, OtherLipid SINGLE, CHO_A1_kd SINGLE, CHO_A2_kd SINGLE, CHO_A3_kd SINGLE, CHO_A4_kd SINGLE, " & _
                                  "CHO_B1_kd SINGLE, CHO_B2_kd SINGLE, CHO_B3_kd SINGLE, CHO_C_kd SINGLE, Prot_A_kd SINGLE, " & _
                                  "Prot_B1_kd SINGLE, Prot_B2_kd SINGLE, Prot_B3_kd SINGLE, Prot_C_kd SINGLE, LipolysisRate SINGLE, AdjFactor SINGLE, " & _
                                  "CHO_A1_ID SINGLE, CHO_A2_ID SINGLE, CHO_A3_ID SINGLE, CHO_A4_ID SINGLE, CHO_B1_ID SINGLE, CHO_B2_ID SINGLE, CHO_B3_ID SINGLE, " & _
                                  "CHO_C_ID SINGLE, Prot_A_ID SINGLE, Prot_B1_ID SINGLE, Prot_B2_ID SINGLE, Prot_B3_ID SINGLE, Prot_C_ID SINGLE, Fat_ID SINGLE, Ash_ID SINGLE, " & _
                                  "C12_0_ID SINGLE, C14_0_ID SINGLE, C16_0_ID SINGLE, C16_1_ID SINGLE, C18_0_ID SINGLE, C18_1_Trans_ID SINGLE, C18_1_Cis_ID SINGLE, C18_2_ID SINGLE, " & _
                                  "C18_3_ID SINGLE, OtherLipid_ID SINGLE)"

        ' This has the same column list as FeedData3, preceded by the composite and ingredient
        ' identifying columns.
        Dim CompositeFeedData3 As String = "CREATE TABLE CompositeFeedData3(Source STRING, SourceID STRING, CompositeName STRING, " & _
                                   "FeedSource STRING, FeedSourceID STRING, FeedName STRING, Ca SINGLE, P SINGLE, Mg SINGLE, K SINGLE, S SINGLE, " & _
                                  "Na SINGLE, Cl SINGLE, Fe SINGLE, Zn SINGLE, Cu SINGLE, Mn SINGLE, Se SINGLE, Co SINGLE, I SINGLE, " & _
                                  "VitA SINGLE, VitD SINGLE, VitE SINGLE, Met SINGLE, Lys SINGLE, Arg SINGLE, Thr SINGLE, Leu SINGLE, " & _
                                  "Ile SINGLE, Val SINGLE, His SINGLE, Phe SINGLE, Trp SINGLE, Leucine SINGLE, Isoleucine SINGLE, Valine SINGLE, " & _
                                  "Ca_BioAvail SINGLE, P_BioAvail SINGLE, Mg_BioAvail SINGLE, K_BioAvail SINGLE, S_BioAvail SINGLE, " & _
                                  "Na_BioAvail SINGLE, Cl_BioAvail SINGLE, Fe_BioAvail SINGLE, Zn_BioAvail SINGLE, Cu_BioAvail SINGLE, " & _
                                  "Mn_BioAvail SINGLE, Se_BioAvail SINGLE, Co_BioAvail SINGLE, I_BioAvail SINGLE, VitA_BioAvail SINGLE, " & _
                                  "VitD_BioAvail SINGLE, VitE_BioAvail SINGLE, Monensin SINGLE, Lasalocid SINGLE, Decoquinate SINGLE, " & _
                                  "Yeast SINGLE, Beta_Agonist SINGLE, Virginiamycin SINGLE, Aureomycin SINGLE, Chlortetracycline SINGLE, " & _
                                  "Oxytetracycline SINGLE, Salinomycin SINGLE, Zinc_Bacitracin SINGLE, Niacin SINGLE, " & _
                                  "Biotin SINGLE, Choline SINGLE, Chromium SINGLE, Org_Chromium SINGLE, Org_Zinc SINGLE, Org_Copper SINGLE, " & _
                                  "Org_Manganese SINGLE, Org_Selenium SINGLE, Org_Cobalt SINGLE, Enzymes SINGLE, " & _
                                  "Toxin_Binders SINGLE, Flavor SINGLE, Inputted_DCAD1 SINGLE, Inputted_DCAD2 SINGLE)"

        ' CompositeName leads here, following the FeedName-first layout of FeedData4 rather than
        ' the Source-first layout of the other composite tables.
        Dim CompositeFeedData4 As String = "CREATE TABLE CompositeFeedData4(CompositeName STRING, " & _
                                           "Source STRING, SourceID STRING, FeedName STRING, FeedSource STRING, FeedSourceID STRING, " & _
                                           "uNDF SINGLE, dNDF_x SINGLE, dStarch2 SINGLE, " & _
                                           "dStarch7 SINGLE, dNDF_In_Vitro_Hours SINGLE, uNDF_For_CHO_C BIT, dNDF_12HR SINGLE, dNDF_30HR SINGLE, " & _
                                           "dNDF_72HR SINGLE, dNDF_120HR SINGLE, dNDF_240HR SINGLE, Use_UN_Ross BIT, " & _
                                           "RUN_Ross SINGLE, IUN_Ross SINGLE)"

        ' Each statement has its own Try block, so the error names the exact table that failed.
        ' The statements run in the listed order, and the first failure stops the rest, leaving
        ' the earlier tables in place.
        With Cmd
            Try
                .Connection = Conn
                .CommandText = FarmFeeds_Recs
                .ExecuteNonQuery()
                .Dispose()
            Catch objException As Exception
                Throw New System.ApplicationException("Error creating FarmFeeds table: " & objException.Message)
            End Try

            Try
                .Connection = Conn
                .CommandText = FeedData1
                .ExecuteNonQuery()
                .Dispose()
            Catch objException As Exception
                Throw New System.ApplicationException("Error creating FeedData1 table: " & objException.Message)
            End Try

            Try
                .Connection = Conn
                .CommandText = FeedData2
                .ExecuteNonQuery()
                .Dispose()
            Catch objException As Exception
                Throw New System.ApplicationException("Error creating FeedData2 table: " & objException.Message)
            End Try

            Try
                .Connection = Conn
                .CommandText = FeedData3
                .ExecuteNonQuery()
                .Dispose()
            Catch objException As Exception
                Throw New System.ApplicationException("Error creating FeedData3 table: " & objException.Message)
            End Try

            Try
                .Connection = Conn
                .CommandText = FeedData4
                .ExecuteNonQuery()
                .Dispose()
            Catch objException As Exception
                Throw New System.ApplicationException("Error creating FeedData4 table: " & objException.Message)
            End Try

            Try
                .Connection = Conn
                .CommandText = CompositeFeedData1
                .ExecuteNonQuery()
                .Dispose()
            Catch objException As Exception
                Throw New System.ApplicationException("Error creating CompositeFeedData1 table: " & objException.Message)
            End Try

            Try
                .Connection = Conn
                .CommandText = CompositeFeedData2
                .ExecuteNonQuery()
                .Dispose()
            Catch objException As Exception
                Throw New System.ApplicationException("Error creating CompositeFeedData2 table: " & objException.Message)
            End Try

            Try
                .Connection = Conn
                .CommandText = CompositeFeedData3
                .ExecuteNonQuery()
                .Dispose()
            Catch objException As Exception
                Throw New System.ApplicationException("Error creating CompositeFeedData3 table: " & objException.Message)
            End Try

            Try
                .Connection = Conn
                .CommandText = CompositeFeedData4
                .ExecuteNonQuery()
                .Dispose()
            Catch objException As Exception
                Throw New System.ApplicationException("Error creating CompositeFeedData4 table: " & objException.Message)
            End Try

        End With
    End Sub
    ''' <summary>
    ''' Creates CompositeFeeds, which holds one row per ingredient of a composite. An ingredient is
    ''' identified by CompositeName together with the feed's FeedSource, FeedSourceID and FeedName,
    ''' and carries its DMper share. Only the connection's existing database is touched; the path
    ''' argument is not read.
    ''' </summary>
    Public Sub Create_CompositeFeeds_Table(ByVal FarmDB_PathAndName As String, ByVal Conn As OleDbConnection, ByVal Cmd As OleDbCommand)
        Dim CompositeFeeds_recs As String = "CREATE TABLE CompositeFeeds(Source STRING, SourceID STRING, " & _
                                            "CompositeName STRING, FeedSource STRING, FeedSourceID STRING, FeedName STRING, " & _
                                            "DMper SINGLE, FdIndex INTEGER, IsComposite BIT, PWD STRING(255))"

        With Cmd
            Try
                .Connection = Conn
                .CommandText = CompositeFeeds_recs
                .ExecuteNonQuery()
                .Dispose()
            Catch objException As Exception
                Throw New System.ApplicationException("Error creating CompositeFeeds table: " & objException.Message)
            End Try

        End With
    End Sub

    Public Sub Create_Recipes_Tables(ByVal FarmDB_PathAndName As String, ByVal Conn As OleDbConnection, ByVal Cmd As OleDbCommand)
        ' RecipeName is the primary key, so the engine rejects a second recipe with the same name.
        ' It also rejects a null name, since Jet primary key columns cannot hold nulls.
        Dim Recipes_recs As String = "CREATE TABLE Recipes(RecipeName STRING PRIMARY KEY, " & _
                                     "Formulator STRING, " & _
                                     "DateFormulated DATE, " & _
                                     "DateLastEdited DATE, " & _
                                     "Comments STRING)"

        ' RecipeFeeds links to Recipes only through a matching RecipeName value. No foreign key is
        ' declared, so deleting or renaming a recipe leaves its feed rows untouched unless other
        ' code removes or updates them.
        Dim RecipeFeeds As String = "CREATE TABLE RecipeFeeds(RecipeName STRING, " & _
                                    "Source STRING, SourceID STRING, FeedName STRING, " & _
                                    "perDM SINGLE, FdIndex INTEGER)"

        ' Recipes is created before RecipeFeeds. If the first statement fails, the exception stops
        ' the second from running.
        With Cmd
            Try
                .Connection = Conn
                .CommandText = Recipes_recs
                .ExecuteNonQuery()
                .Dispose()
            Catch objException As Exception
                Throw New System.ApplicationException("Error creating Recipes table: " & objException.Message)
            End Try

            Try
                .Connection = Conn
                .CommandText = RecipeFeeds
                .ExecuteNonQuery()
                .Dispose()
            Catch objException As Exception
                Throw New System.ApplicationException("Error creating RecipeFeeds table: " & objException.Message)
            End Try
        End With
    End Sub
    ''' <summary>
    ''' Creates the Locations table on the caller's connection. It is the last table in this
    ''' module's build sequence before the cattle and optimiser tables that Create_Farm_DB creates
    ''' next.
    ''' </summary>
    Public Sub Create_Locations_Table(ByVal FarmDB_PathAndName As String, ByVal Conn As OleDbConnection, ByVal Cmd As OleDbCommand)

        ' Each weather-style value has a Prev_ twin (Temp and Prev_Temp, RH and Prev_RH, and so
        ' on), so a location row holds a current and a previous value side by side. LocationName
        ' is the primary key, so each location name can appear only once.
        Dim Locations As String = "CREATE TABLE Locations(LocationName STRING PRIMARY KEY, " & _
                                "LocationType STRING, AnimalType STRING, DaysInCycle INTEGER, " & _
                                "Temp SINGLE, Prev_Temp SINGLE, RH SINGLE, Prev_RH SINGLE, Wind SINGLE, Prev_Wind SINGLE, " & _
                                "HrsInSun SINGLE, Prev_HrsInSun SINGLE, StormExposure BIT, MinNightTemp SINGLE, " & _
                                "HrsStanding SINGLE, NumPositionChanges INTEGER, FlatDistance SINGLE, " & _
                                "SlopedDistance SINGLE, MudDepth SINGLE)"

        With Cmd
            .Connection = Conn

            ' The connection is assigned once before the Try block. A failure here is wrapped with
            ' the table name in the same way as the other create methods.
            Try
                .CommandText = Locations
                .ExecuteNonQuery()
            Catch objException As Exception
                Throw New System.ApplicationException("Error creating Locations table: " & objException.Message)
            End Try

        End With
    End Sub

#End Region

End Module
