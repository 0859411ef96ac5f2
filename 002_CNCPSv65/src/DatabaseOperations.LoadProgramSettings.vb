Option Strict Off
Option Explicit On

Partial Module DatabaseOperations
    ''' <summary>
    ''' Reads two tables through one command on the given connection and copies their values into
    ''' the shared CNCPS_Main.Settings object. Advanced_Inputs is read row by row: each row's
    ''' Variable column picks one setting, and the value comes from the boolVal, numVal or strVal
    ''' column depending on which setting it is. The same command then reads Breed_Defaults, clears
    ''' Settings.BreedDefaults and refills it with one clsBreedDefaults per row, keyed by the Breed
    ''' column. The connection must be closed on entry, because Open is called here and throws on a
    ''' connection that is already open. On a normal return the connection is closed and the command
    ''' disposed.
    ''' </summary>
    Public Sub LoadProgramSettings(ByVal Conn As OleDb.OleDbConnection)

        'Sub to take the loaded database and store in a convenientclass for use by the program

        'Load Advanced_Inputs_Table
        Dim CmdAdvInp As New OleDb.OleDbCommand
        Dim PrgSettingReader As OleDb.OleDbDataReader
        Dim BreedDefReader As OleDb.OleDbDataReader = Nothing
        ' The connection is opened once and shared by both queries until it is closed at the
        ' end, so nothing between here and there may close it.
        Conn.Open()
        Try

        ' SELECT * returns every column, and the loop below reads them by name, so the table must
        ' have columns named Variable, boolVal, numVal and strVal whatever else it holds.
        With CmdAdvInp
            .Connection = Conn
            .CommandText = "SELECT * FROM Advanced_Inputs"
            PrgSettingReader = CmdAdvInp.ExecuteReader
        End With

        'Process the Results
        With PrgSettingReader
            ' Read returns False once the rows run out, so an empty Advanced_Inputs table skips
            ' the loop entirely and every setting keeps whatever value it held before this call.
            Do While .Read = True
                ' Each row sets at most one property. A Variable value that matches no Case is
                ' passed over without error, and a setting with no row is left unchanged. If two
                ' rows carry the same Variable, the row read later overwrites the earlier one, and
                ' the query has no ORDER BY.
                Select Case .Item("Variable")
                    Case "Use_Avg_Bact_AA_Comp"
                        ' Flag settings take their value only from boolVal, ignoring numVal and
                        ' strVal on the same row. For example, a row with Variable
                        ' "Use_Avg_Bact_AA_Comp" and boolVal True sets the flag to True. CBool of
                        ' a database null throws InvalidCastException, so flag rows need a
                        ' non-null boolVal.
                        CNCPS_Main.Settings.Use_Avg_Bact_AA_Comp = CBool(.Item("boolVal"))
                    Case "AA_Digest_CW"
                        ' Numeric settings take their value from numVal and are narrowed to Single
                        ' by CSng, which keeps about seven significant digits. A stored
                        ' 0.123456789 arrives as roughly 0.1234568. A null numVal throws
                        ' InvalidCastException here, which ends the whole load part-way through.
                        CNCPS_Main.Settings.AA_Digest_CW = CSng(.Item("numVal"))
                    Case "AA_Digest_NCW"
                        CNCPS_Main.Settings.AA_Digest_NCW = CSng(.Item("numVal"))
                    ' Each amino-acid prefix (ARG, HIS, ILE, LEU, LYS, MET, PHE, THR, TRP, VAL)
                    ' has the same eight suffixes, each read from its own row. A missing row
                    ' leaves only that one suffix unchanged and does not affect its siblings.
                    Case "ARG_Avg"
                        CNCPS_Main.Settings.ARG_Avg = CSng(.Item("numVal"))
                    Case "ARG_CW"
                        CNCPS_Main.Settings.ARG_CW = CSng(.Item("numVal"))
                    Case "ARG_Lact"
                        CNCPS_Main.Settings.ARG_Lact = CSng(.Item("numVal"))
                    Case "ARG_Maint"
                        CNCPS_Main.Settings.ARG_Maint = CSng(.Item("numVal"))
                    Case "ARG_Milk"
                        CNCPS_Main.Settings.ARG_Milk = CSng(.Item("numVal"))
                    Case "ARG_NCW"
                        CNCPS_Main.Settings.ARG_NCW = CSng(.Item("numVal"))
                    Case "ARG_Preg"
                        CNCPS_Main.Settings.ARG_Preg = CSng(.Item("numVal"))
                    Case "ARG_Tissue"
                        CNCPS_Main.Settings.ARG_Tissue = CSng(.Item("numVal"))
                    Case "Beef_Milk_Adj_24mo"
                        CNCPS_Main.Settings.Beef_Milk_Adj_24mo = CSng(.Item("numVal"))
                    Case "Beef_Milk_Adj_36mo"
                        CNCPS_Main.Settings.Beef_Milk_Adj_36mo = CSng(.Item("numVal"))
                    Case "BeefNRC_Preg_NE_to_ME"
                        CNCPS_Main.Settings.BeefNRC_Preg_NE_to_ME = CSng(.Item("numVal"))
                    Case "BeefNRC_Preg_NP_to_MP"
                        CNCPS_Main.Settings.BeefNRC_Preg_NP_to_MP = CSng(.Item("numVal"))
                    Case "Bell_Preg_NE_to_ME"
                        CNCPS_Main.Settings.Bell_Preg_NE_to_ME = CSng(.Item("numVal"))
                    Case "Bell_Preg_NP_to_MP"
                        CNCPS_Main.Settings.Bell_Preg_NP_to_MP = CSng(.Item("numVal"))
                    ' Every Case in this block follows one pattern: the string is the exact
                    ' Variable text stored in the table, not just the property name. Renaming a
                    ' property therefore needs no table change, but changing a Variable value in
                    ' the table needs the matching Case string changed too.
                    Case "Coeff_Flat"
                        CNCPS_Main.Settings.Coeff_Flat = CSng(.Item("numVal"))
                    Case "Coeff_Position"
                        CNCPS_Main.Settings.Coeff_Position = CSng(.Item("numVal"))
                    Case "Coeff_Slope"
                        CNCPS_Main.Settings.Coeff_Slope = CSng(.Item("numVal"))
                    Case "Coeff_Standing"
                        CNCPS_Main.Settings.Coeff_Standing = CSng(.Item("numVal"))
                    Case "DE_Constant"
                        CNCPS_Main.Settings.DE_Constant = CSng(.Item("numVal"))
                    Case "Fat_TDN_Constant"
                        CNCPS_Main.Settings.Fat_TDN_Constant = CSng(.Item("numVal"))
                    ' FC_ and NFC_ settings come in parallel sets with the same suffixes. Each is
                    ' still read from its own row, so the two sets can be filled to different
                    ' extents if the table lacks some rows.
                    Case "FC_Ash"
                        CNCPS_Main.Settings.FC_Ash = CSng(.Item("numVal"))
                    Case "FC_CHO"
                        CNCPS_Main.Settings.FC_CHO = CSng(.Item("numVal"))
                    Case "FC_CP"
                        CNCPS_Main.Settings.FC_CP = CSng(.Item("numVal"))
                    Case "FC_CW"
                        CNCPS_Main.Settings.FC_CW = CSng(.Item("numVal"))
                    Case "FC_Fat"
                        CNCPS_Main.Settings.FC_Fat = CSng(.Item("numVal"))
                    Case "FC_ID_Ash"
                        CNCPS_Main.Settings.FC_ID_Ash = CSng(.Item("numVal"))
                    Case "FC_ID_BNA"
                        CNCPS_Main.Settings.FC_ID_BNA = CSng(.Item("numVal"))
                    Case "FC_ID_CHO"
                        CNCPS_Main.Settings.FC_ID_CHO = CSng(.Item("numVal"))
                    Case "FC_ID_CW"
                        CNCPS_Main.Settings.FC_ID_CW = CSng(.Item("numVal"))
                    Case "FC_ID_Fat"
                        CNCPS_Main.Settings.FC_ID_Fat = CSng(.Item("numVal"))
                    Case "FC_ID_TP"
                        CNCPS_Main.Settings.FC_ID_TP = CSng(.Item("numVal"))
                    Case "FC_NA"
                        CNCPS_Main.Settings.FC_NA = CSng(.Item("numVal"))
                    Case "FC_StarchLike"
                        CNCPS_Main.Settings.FC_StarchLike = CSng(.Item("numVal"))
                    Case "FC_Sugar"
                        CNCPS_Main.Settings.FC_Sugar = CSng(.Item("numVal"))
                    Case "FC_TP"
                        CNCPS_Main.Settings.FC_TP = CSng(.Item("numVal"))
                    Case "Feed_ID_Ash"
                        CNCPS_Main.Settings.Feed_ID_Ash = CSng(.Item("numVal"))
                    Case "FtCHO_C_Other"
                        CNCPS_Main.Settings.FtCHO_C_Other = CSng(.Item("numVal"))
                    Case "FtCHO_C16_0"
                        CNCPS_Main.Settings.FtCHO_C16_0 = CSng(.Item("numVal"))
                    Case "FtCHO_C16_1"
                        CNCPS_Main.Settings.FtCHO_C16_1 = CSng(.Item("numVal"))
                    Case "FtCHO_C18_0"
                        CNCPS_Main.Settings.FtCHO_C18_0 = CSng(.Item("numVal"))
                    Case "HIS_Avg"
                        CNCPS_Main.Settings.HIS_Avg = CSng(.Item("numVal"))
                    Case "HIS_CW"
                        CNCPS_Main.Settings.HIS_CW = CSng(.Item("numVal"))
                    Case "HIS_Lact"
                        CNCPS_Main.Settings.HIS_Lact = CSng(.Item("numVal"))
                    Case "HIS_Maint"
                        CNCPS_Main.Settings.HIS_Maint = CSng(.Item("numVal"))
                    Case "HIS_Milk"
                        CNCPS_Main.Settings.HIS_Milk = CSng(.Item("numVal"))
                    Case "HIS_NCW"
                        CNCPS_Main.Settings.HIS_NCW = CSng(.Item("numVal"))
                    Case "HIS_Preg"
                        CNCPS_Main.Settings.HIS_Preg = CSng(.Item("numVal"))
                    Case "HIS_Tissue"
                        CNCPS_Main.Settings.HIS_Tissue = CSng(.Item("numVal"))
                    Case "ID_Ash"
                        CNCPS_Main.Settings.ID_Ash = CSng(.Item("numVal"))
                    Case "ID_BNA"
                        CNCPS_Main.Settings.ID_BNA = CSng(.Item("numVal"))
                    Case "ID_CHO"
                        CNCPS_Main.Settings.ID_CHO = CSng(.Item("numVal"))
                    Case "ID_CW"
                        CNCPS_Main.Settings.ID_CW = CSng(.Item("numVal"))
                    Case "ID_Fat"
                        CNCPS_Main.Settings.ID_Fat = CSng(.Item("numVal"))
                    Case "ID_Glycerol"
                        CNCPS_Main.Settings.ID_Glycerol = CSng(.Item("numVal"))
                    Case "ID_Pigment"
                        CNCPS_Main.Settings.ID_Pigment = CSng(.Item("numVal"))
                    Case "ID_TP"
                        CNCPS_Main.Settings.ID_TP = CSng(.Item("numVal"))
                    Case "ILE_Avg"
                        CNCPS_Main.Settings.ILE_Avg = CSng(.Item("numVal"))
                    Case "ILE_CW"
                        CNCPS_Main.Settings.ILE_CW = CSng(.Item("numVal"))
                    Case "ILE_Lact"
                        CNCPS_Main.Settings.ILE_Lact = CSng(.Item("numVal"))
                    Case "ILE_Maint"
                        CNCPS_Main.Settings.ILE_Maint = CSng(.Item("numVal"))
                    Case "ILE_Milk"
                        CNCPS_Main.Settings.ILE_Milk = CSng(.Item("numVal"))
                    Case "ILE_NCW"
                        CNCPS_Main.Settings.ILE_NCW = CSng(.Item("numVal"))
                    Case "ILE_Preg"
                        CNCPS_Main.Settings.ILE_Preg = CSng(.Item("numVal"))
                    Case "ILE_Tissue"
                        CNCPS_Main.Settings.ILE_Tissue = CSng(.Item("numVal"))
                    ' The Kb entries come in A and B pairs, each pair loaded from two separate
                    ' rows. Nothing here checks that both rows of a pair exist, so one half can be
                    ' updated while the other keeps its previous value.
                    Case "Kb161_A"
                        CNCPS_Main.Settings.Kb161_A = CSng(.Item("numVal"))
                    Case "Kb161_B"
                        CNCPS_Main.Settings.Kb161_B = CSng(.Item("numVal"))
                    Case "Kb181_Cis_A"
                        CNCPS_Main.Settings.Kb181_Cis_A = CSng(.Item("numVal"))
                    Case "Kb181_Cis_B"
                        CNCPS_Main.Settings.Kb181_Cis_B = CSng(.Item("numVal"))
                    Case "Kb181_Trans_A"
                        CNCPS_Main.Settings.Kb181_Trans_A = CSng(.Item("numVal"))
                    Case "Kb181_Trans_B"
                        CNCPS_Main.Settings.Kb181_Trans_B = CSng(.Item("numVal"))
                    Case "Kb182_A"
                        CNCPS_Main.Settings.Kb182_A = CSng(.Item("numVal"))
                    Case "Kb182_B"
                        CNCPS_Main.Settings.Kb182_B = CSng(.Item("numVal"))
                    Case "Kb183_A"
                        CNCPS_Main.Settings.Kb183_A = CSng(.Item("numVal"))
                    Case "Kb183_B"
                        CNCPS_Main.Settings.Kb183_B = CSng(.Item("numVal"))
                    Case "km_FC"
                        CNCPS_Main.Settings.km_FC = CSng(.Item("numVal"))
                    Case "km_NFC"
                        CNCPS_Main.Settings.km_NFC = CSng(.Item("numVal"))
                    Case "LEU_Avg"
                        CNCPS_Main.Settings.LEU_Avg = CSng(.Item("numVal"))
                    Case "LEU_CW"
                        CNCPS_Main.Settings.LEU_CW = CSng(.Item("numVal"))
                    Case "LEU_Lact"
                        CNCPS_Main.Settings.LEU_Lact = CSng(.Item("numVal"))
                    Case "LEU_Maint"
                        CNCPS_Main.Settings.LEU_Maint = CSng(.Item("numVal"))
                    Case "LEU_Milk"
                        CNCPS_Main.Settings.LEU_Milk = CSng(.Item("numVal"))
                    Case "LEU_NCW"
                        CNCPS_Main.Settings.LEU_NCW = CSng(.Item("numVal"))
                    Case "LEU_Preg"
                        CNCPS_Main.Settings.LEU_Preg = CSng(.Item("numVal"))
                    Case "LEU_Tissue"
                        CNCPS_Main.Settings.LEU_Tissue = CSng(.Item("numVal"))
                    Case "LYS_Avg"
                        CNCPS_Main.Settings.LYS_Avg = CSng(.Item("numVal"))
                    Case "LYS_CW"
                        CNCPS_Main.Settings.LYS_CW = CSng(.Item("numVal"))
                    Case "LYS_Lact"
                        CNCPS_Main.Settings.LYS_Lact = CSng(.Item("numVal"))
                    Case "LYS_Maint"
                        CNCPS_Main.Settings.LYS_Maint = CSng(.Item("numVal"))
                    Case "LYS_Milk"
                        CNCPS_Main.Settings.LYS_Milk = CSng(.Item("numVal"))
                    Case "LYS_NCW"
                        CNCPS_Main.Settings.LYS_NCW = CSng(.Item("numVal"))
                    Case "LYS_Preg"
                        CNCPS_Main.Settings.LYS_Preg = CSng(.Item("numVal"))
                    Case "LYS_Tissue"
                        CNCPS_Main.Settings.LYS_Tissue = CSng(.Item("numVal"))
                    ' Like the other numeric cases, a numVal stored as text that cannot be read as
                    ' a number makes CSng throw at runtime. Under Option Strict Off this is not
                    ' caught at compile time.
                    Case "Maint_NP_to_MP"
                        CNCPS_Main.Settings.Maint_NP_to_MP = CSng(.Item("numVal"))
                    Case "ME_Lact_Dairy_Constant"
                        CNCPS_Main.Settings.ME_Lact_Dairy_Constant = CSng(.Item("numVal"))
                    Case "ME_Lact_NonDairy_Constant"
                        CNCPS_Main.Settings.ME_Lact_NonDairy_Constant = CSng(.Item("numVal"))
                    Case "MET_Avg"
                        CNCPS_Main.Settings.MET_Avg = CSng(.Item("numVal"))
                    Case "MET_CW"
                        CNCPS_Main.Settings.MET_CW = CSng(.Item("numVal"))
                    Case "MET_Lact"
                        CNCPS_Main.Settings.MET_Lact = CSng(.Item("numVal"))
                    Case "MET_Maint"
                        CNCPS_Main.Settings.MET_Maint = CSng(.Item("numVal"))
                    Case "MET_Milk"
                        CNCPS_Main.Settings.MET_Milk = CSng(.Item("numVal"))
                    Case "MET_NCW"
                        CNCPS_Main.Settings.MET_NCW = CSng(.Item("numVal"))
                    Case "MET_Preg"
                        CNCPS_Main.Settings.MET_Preg = CSng(.Item("numVal"))
                    Case "MET_Tissue"
                        CNCPS_Main.Settings.MET_Tissue = CSng(.Item("numVal"))
                    Case "N_Feed_Constant"
                        CNCPS_Main.Settings.N_Feed_Constant = CSng(.Item("numVal"))
                    Case "N_Micro_Constant"
                        CNCPS_Main.Settings.N_Micro_Constant = CSng(.Item("numVal"))
                    Case "N_Milk_Constant"
                        CNCPS_Main.Settings.N_Milk_Constant = CSng(.Item("numVal"))
                    Case "N_Tissue_Constant"
                        CNCPS_Main.Settings.N_Tissue_Constant = CSng(.Item("numVal"))
                    Case "NE_Lact_Constant"
                        CNCPS_Main.Settings.NE_Lact_Constant = CSng(.Item("numVal"))
                    Case "NELact_to_MELact_Beef"
                        CNCPS_Main.Settings.NELact_to_MELact_Beef = CSng(.Item("numVal"))
                    Case "NFC_Ash"
                        CNCPS_Main.Settings.NFC_Ash = CSng(.Item("numVal"))
                    Case "NFC_CHO"
                        CNCPS_Main.Settings.NFC_CHO = CSng(.Item("numVal"))
                    Case "NFC_CP"
                        CNCPS_Main.Settings.NFC_CP = CSng(.Item("numVal"))
                    Case "NFC_CW"
                        CNCPS_Main.Settings.NFC_CW = CSng(.Item("numVal"))
                    Case "NFC_Fat"
                        CNCPS_Main.Settings.NFC_Fat = CSng(.Item("numVal"))
                    Case "NFC_ID_Ash"
                        CNCPS_Main.Settings.NFC_ID_Ash = CSng(.Item("numVal"))
                    Case "NFC_ID_BNA"
                        CNCPS_Main.Settings.NFC_ID_BNA = CSng(.Item("numVal"))
                    Case "NFC_ID_CHO"
                        CNCPS_Main.Settings.NFC_ID_CHO = CSng(.Item("numVal"))
                    Case "NFC_ID_CW"
                        CNCPS_Main.Settings.NFC_ID_CW = CSng(.Item("numVal"))
                    Case "NFC_ID_Fat"
                        CNCPS_Main.Settings.NFC_ID_Fat = CSng(.Item("numVal"))
                    Case "NFC_ID_TP"
                        CNCPS_Main.Settings.NFC_ID_TP = CSng(.Item("numVal"))
                    Case "NFC_NA"
                        CNCPS_Main.Settings.NFC_NA = CSng(.Item("numVal"))
                    Case "NFC_StarchLike"
                        CNCPS_Main.Settings.NFC_StarchLike = CSng(.Item("numVal"))
                    Case "NFC_Sugar"
                        CNCPS_Main.Settings.NFC_Sugar = CSng(.Item("numVal"))
                    Case "NFC_TP"
                        CNCPS_Main.Settings.NFC_TP = CSng(.Item("numVal"))
                    Case "NPLact_to_MPLact_Beef"
                        CNCPS_Main.Settings.NPLact_to_MPLact_Beef = CSng(.Item("numVal"))
                    Case "NPLact_to_MPLact_Dairy"
                        CNCPS_Main.Settings.NPLact_to_MPLact_Dairy = CSng(.Item("numVal"))
                    Case "PHE_Avg"
                        CNCPS_Main.Settings.PHE_Avg = CSng(.Item("numVal"))
                    Case "PHE_CW"
                        CNCPS_Main.Settings.PHE_CW = CSng(.Item("numVal"))
                    Case "PHE_Lact"
                        CNCPS_Main.Settings.PHE_Lact = CSng(.Item("numVal"))
                    Case "PHE_Maint"
                        CNCPS_Main.Settings.PHE_Maint = CSng(.Item("numVal"))
                    Case "PHE_Milk"
                        CNCPS_Main.Settings.PHE_Milk = CSng(.Item("numVal"))
                    Case "PHE_NCW"
                        CNCPS_Main.Settings.PHE_NCW = CSng(.Item("numVal"))
                    Case "PHE_Preg"
                        CNCPS_Main.Settings.PHE_Preg = CSng(.Item("numVal"))
                    Case "PHE_Tissue"
                        CNCPS_Main.Settings.PHE_Tissue = CSng(.Item("numVal"))
                    Case "Protein_B3_kd"
                        ' Text settings read strVal instead of numVal. CType to String of a
                        ' database null throws InvalidCastException, so this row needs a non-null
                        ' strVal even if the string itself is empty.
                        CNCPS_Main.Settings.Protein_B3_kd = CType(.Item("strVal"), String)
                    Case "PsgRateEquation"
                        ' Here strVal is assigned as a raw Object with no explicit conversion.
                        ' Under Option Strict Off the runtime converts it to whatever type
                        ' PsgRateEquation declares, and a failure surfaces only at this
                        ' assignment.
                        CNCPS_Main.Settings.PsgRateEquation = .Item("strVal")
                    Case "Rumen_FFA_Digest_C_Other"
                        CNCPS_Main.Settings.Rumen_FFA_Digest_C_Other = CSng(.Item("numVal"))
                    Case "Rumen_FFA_Digest_C12"
                        CNCPS_Main.Settings.Rumen_FFA_Digest_C12 = CSng(.Item("numVal"))
                    Case "Rumen_FFA_Digest_C14"
                        CNCPS_Main.Settings.Rumen_FFA_Digest_C14 = CSng(.Item("numVal"))
                    Case "Rumen_FFA_Digest_C16_0"
                        CNCPS_Main.Settings.Rumen_FFA_Digest_C16_0 = CSng(.Item("numVal"))
                    Case "Rumen_FFA_Digest_C16_1"
                        CNCPS_Main.Settings.Rumen_FFA_Digest_C16_1 = CSng(.Item("numVal"))
                    Case "Rumen_FFA_Digest_C18_0"
                        CNCPS_Main.Settings.Rumen_FFA_Digest_C18_0 = CSng(.Item("numVal"))
                    Case "Rumen_FFA_Digest_C18_1_Cis"
                        CNCPS_Main.Settings.Rumen_FFA_Digest_C18_1_Cis = CSng(.Item("numVal"))
                    Case "Rumen_FFA_Digest_C18_1_Trans"
                        CNCPS_Main.Settings.Rumen_FFA_Digest_C18_1_Trans = CSng(.Item("numVal"))
                    Case "Rumen_FFA_Digest_C18_2"
                        CNCPS_Main.Settings.Rumen_FFA_Digest_C18_2 = CSng(.Item("numVal"))
                    Case "Rumen_FFA_Digest_C18_3"
                        CNCPS_Main.Settings.Rumen_FFA_Digest_C18_3 = CSng(.Item("numVal"))
                    Case "Rumen_kd_Glycerol"
                        CNCPS_Main.Settings.Rumen_kd_Glycerol = CSng(.Item("numVal"))
                    Case "Rumen_kd_Pigment"
                        CNCPS_Main.Settings.Rumen_kd_Pigment = CSng(.Item("numVal"))
                    Case "RumenFA_C_Other"
                        CNCPS_Main.Settings.RumenFA_C_Other = CSng(.Item("numVal"))
                    Case "RumenFA_C16_0"
                        CNCPS_Main.Settings.RumenFA_C16_0 = CSng(.Item("numVal"))
                    Case "RumenFA_C16_1"
                        CNCPS_Main.Settings.RumenFA_C16_1 = CSng(.Item("numVal"))
                    Case "RumenFA_C18_0"
                        CNCPS_Main.Settings.RumenFA_C18_0 = CSng(.Item("numVal"))
                    ' The Target_ settings come in Beef and Dairy variants for each lactation
                    ' number, each from its own row. They are loaded independently of each other
                    ' and of the breed table read below.
                    Case "Target_1st_Lact_Beef"
                        CNCPS_Main.Settings.Target_1st_Lact_Beef = CSng(.Item("numVal"))
                    Case "Target_1st_Lact_Dairy"
                        CNCPS_Main.Settings.Target_1st_Lact_Dairy = CSng(.Item("numVal"))
                    Case "Target_2nd_Lact_Beef"
                        CNCPS_Main.Settings.Target_2nd_Lact_Beef = CSng(.Item("numVal"))
                    Case "Target_2nd_Lact_Dairy"
                        CNCPS_Main.Settings.Target_2nd_Lact_Dairy = CSng(.Item("numVal"))
                    Case "Target_3rd_Lact_Beef"
                        CNCPS_Main.Settings.Target_3rd_Lact_Beef = CSng(.Item("numVal"))
                    Case "Target_3rd_Lact_Dairy"
                        CNCPS_Main.Settings.Target_3rd_Lact_Dairy = CSng(.Item("numVal"))
                    Case "Target_gt3rd_Lact_Beef"
                        CNCPS_Main.Settings.Target_gt3rd_Lact_Beef = CSng(.Item("numVal"))
                    Case "Target_gt3rd_Lact_Dairy"
                        CNCPS_Main.Settings.Target_gt3rd_Lact_Dairy = CSng(.Item("numVal"))
                    Case "THR_Avg"
                        CNCPS_Main.Settings.THR_Avg = CSng(.Item("numVal"))
                    Case "THR_CW"
                        CNCPS_Main.Settings.THR_CW = CSng(.Item("numVal"))
                    Case "THR_Lact"
                        CNCPS_Main.Settings.THR_Lact = CSng(.Item("numVal"))
                    Case "THR_Maint"
                        CNCPS_Main.Settings.THR_Maint = CSng(.Item("numVal"))
                    Case "THR_Milk"
                        CNCPS_Main.Settings.THR_Milk = CSng(.Item("numVal"))
                    Case "THR_NCW"
                        CNCPS_Main.Settings.THR_NCW = CSng(.Item("numVal"))
                    Case "THR_Preg"
                        CNCPS_Main.Settings.THR_Preg = CSng(.Item("numVal"))
                    Case "THR_Tissue"
                        CNCPS_Main.Settings.THR_Tissue = CSng(.Item("numVal"))
                    Case "TRP_Avg"
                        CNCPS_Main.Settings.TRP_Avg = CSng(.Item("numVal"))
                    Case "TRP_CW"
                        CNCPS_Main.Settings.TRP_CW = CSng(.Item("numVal"))
                    Case "TRP_Lact"
                        CNCPS_Main.Settings.TRP_Lact = CSng(.Item("numVal"))
                    Case "TRP_Maint"
                        CNCPS_Main.Settings.TRP_Maint = CSng(.Item("numVal"))
                    Case "TRP_Milk"
                        CNCPS_Main.Settings.TRP_Milk = CSng(.Item("numVal"))
                    Case "TRP_NCW"
                        CNCPS_Main.Settings.TRP_NCW = CSng(.Item("numVal"))
                    Case "TRP_Preg"
                        CNCPS_Main.Settings.TRP_Preg = CSng(.Item("numVal"))
                    Case "TRP_Tissue"
                        CNCPS_Main.Settings.TRP_Tissue = CSng(.Item("numVal"))
                    ' The remaining boolVal cases work like the flag case above. Any of these rows
                    ' with a null boolVal stops the load at that row.
                    Case "Use_Bact_Ash_Adjust"
                        CNCPS_Main.Settings.Use_Bact_Ash_Adjust = CBool(.Item("boolVal"))
                    Case "Use_Fat_Model"
                        CNCPS_Main.Settings.Use_Fat_Model = CBool(.Item("boolVal"))
                    Case "Use_Version_5_Peptide_Model"
                        ' This is the one case where the Variable text differs from the property
                        ' name: the table says Use_Version_5_Peptide_Model, the property is
                        ' UseVersion5PeptideModel. Searching for the property name alone will not
                        ' find the database key.
                        CNCPS_Main.Settings.UseVersion5PeptideModel = CBool(.Item("boolVal"))
                    Case "Use_Pitt_CHO_B3_kd_Adj"
                        CNCPS_Main.Settings.Use_Pitt_CHO_B3_kd_Adj = CBool(.Item("boolVal"))
                    Case "VAL_Avg"
                        CNCPS_Main.Settings.VAL_Avg = CSng(.Item("numVal"))
                    Case "VAL_CW"
                        CNCPS_Main.Settings.VAL_CW = CSng(.Item("numVal"))
                    Case "VAL_Lact"
                        CNCPS_Main.Settings.VAL_Lact = CSng(.Item("numVal"))
                    Case "VAL_Maint"
                        CNCPS_Main.Settings.VAL_Maint = CSng(.Item("numVal"))
                    Case "VAL_Milk"
                        CNCPS_Main.Settings.VAL_Milk = CSng(.Item("numVal"))
                    Case "VAL_NCW"
                        CNCPS_Main.Settings.VAL_NCW = CSng(.Item("numVal"))
                    Case "VAL_Preg"
                        CNCPS_Main.Settings.VAL_Preg = CSng(.Item("numVal"))
                    Case "VAL_Tissue"
                        CNCPS_Main.Settings.VAL_Tissue = CSng(.Item("numVal"))
                    Case "Week_of_Peak_Lact"
                        CNCPS_Main.Settings.Week_of_Peak_Lact = CSng(.Item("numVal"))
                    Case "Yld_FC"
                        CNCPS_Main.Settings.Yld_FC = CSng(.Item("numVal"))
                    Case "Yld_NFC"
                        CNCPS_Main.Settings.Yld_NFC = CSng(.Item("numVal"))
                    ' These last two cases break the alphabetical order of the list. Select Case
                    ' tests each string for equality, so position has no effect, and new variables
                    ' can be added anywhere as long as each string appears only once.
                    Case "MVA_kp_Switch"
                        CNCPS_Main.Settings.MVA_kp_Switch = CBool(.Item("boolVal"))
                    Case "NFC_Peptide_N_To_NFCBact_N"
                        CNCPS_Main.Settings.NFC_Peptide_N_To_NFCBact_N = CSng(.Item("numVal"))
                End Select
            Loop
            ' The first reader must be closed before the same command runs again. A command or
            ' connection with an open OleDbDataReader refuses to execute another query.
            .Close()
        End With
        '////Load the Breed Defaults

        ' Declared once but assigned a new instance inside the loop. Each breed row then fills its
        ' own object instead of overwriting the fields of an object already added.
        Dim Breeds As clsBreedDefaults

        ' The same command and the still-open connection are reused; only CommandText changes.
        ' Breed_Defaults must have the eight columns read by name below.
        With CmdAdvInp
            .CommandText = "SELECT * FROM Breed_Defaults"
            BreedDefReader = .ExecuteReader
            ' Clearing happens only after ExecuteReader succeeds. If the Breed_Defaults query
            ' fails, the previous breed list stays intact, and calling this method again rebuilds
            ' the list instead of adding to it.
            CNCPS_Main.Settings.BreedDefaults.Clear()
            ' An empty Breed_Defaults table leaves BreedDefaults empty after the Clear above. Code
            ' that looks up a breed then finds nothing.
            Do While BreedDefReader.Read
                Breeds = New clsBreedDefaults
                With BreedDefReader
                    ' The eight fields are assigned as raw Objects and converted late-bound to
                    ' each property's declared type under Option Strict Off. A column whose type
                    ' or null value cannot be converted throws here, after the list was already
                    ' cleared, leaving it partly filled.
                    Breeds.Breed = .Item("Breed")
                    Breeds.NEm = .Item("NEm")
                    Breeds.BirthWt = .Item("BirthWt")
                    Breeds.PeakMilk = .Item("PeakMilk")
                    Breeds.MilkFat = .Item("MilkFat")
                    Breeds.MilkProtein = .Item("MilkProtein")
                    Breeds.Target_1st_Breeding = .Item("Target_1st_Breeding")
                    Breeds.HideThickness = .Item("HideThickness")
                End With
                ' Each entry is stored under its own Breed value, so Breed acts as the lookup key.
                ' Two rows with the same Breed would collide on that key.
                CNCPS_Main.Settings.BreedDefaults.Add(Breeds.Breed, Breeds)
            Loop
            ' Closed before the connection itself, following the usual order of reader, then
            ' connection, then command.
            BreedDefReader.Close()
        End With
        ' Returns the connection to the closed state it had on entry, so the caller can pass it to
        ' this method or to another Open call again.
        Conn.Close()
        ' Dispose releases the command's resources. Setting the local to Nothing afterwards makes
        ' sure no later line in this method can use the disposed command.
        CmdAdvInp.Dispose()
        CmdAdvInp = Nothing
        Finally
            If PrgSettingReader IsNot Nothing Then PrgSettingReader.Close()
            If BreedDefReader IsNot Nothing Then BreedDefReader.Close()
            Conn.Close()
            If CmdAdvInp IsNot Nothing Then CmdAdvInp.Dispose()
        End Try
    End Sub

End Module
