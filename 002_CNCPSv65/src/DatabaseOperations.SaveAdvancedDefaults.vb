Option Strict On

Imports System.Data.Odbc
Imports System.Data.OleDb
Imports ADOX
Imports JRO


Partial Module DatabaseOperations

#Region " Respository_In "
    '========================================== Database - Respository_In Code =========================================

#Region " Save/Lock/Protect Defaults in Databases "

    ''' <summary>
    ''' FilePathName is the database file and PWD its Jet database password. The table is rebuilt
    ''' from scratch on every call, so the stored defaults become a snapshot of Settings at that
    ''' moment and are not merged with what the table held before. Nothing is returned. A failure
    ''' while connecting ends the program instead of reporting back, while later failures surface as
    ''' exceptions to the caller.
    ''' </summary>
    Public Sub SaveAdvDefaults(ByVal FilePathName As String, ByVal PWD As String)
        'Setup Connection to the DB
        Dim ConStr As String = DB_Provider & "Data Source=" & FilePathName & ";Jet OLEDB:Database Password=" & PWD
        ' The connection is only constructed here and stays closed until the Open call below. The
        ' constructor parses ConStr, so a malformed string throws from this line straight to the
        ' caller rather than into the message-box handlers.
        Dim myConn As New OleDbConnection(ConStr)
        Dim myCmd As New OleDbCommand
        ' The command is bound to the connection while it is still closed, which ADO.NET allows. A
        ' connection only has to be open when a command executes.
        Try
            myCmd.Connection = myConn
        Catch ex As Exception
            ' End terminates the whole application once the message box is dismissed, so no
            ' further code runs on this path, in this method or in its callers.
            MsgBox("Error: " & ex.Message)
            End
        End Try
        ' A wrong path, a missing file or a wrong password shows up at Open.
        Try
            myConn.Open()
        Catch ex As Exception
            ' As with the binding step, the user sees only the exception message, and the program
            ' stops instead of carrying on with a closed connection.
            MsgBox("Error: " & ex.Message)
            End
        End Try

        ' Jet SQL accepts the asterisk in DELETE * FROM. Emptying the table first means a name
        ' that is no longer written below drops out of the saved defaults. It also means each name
        ' written below is added to an empty table rather than alongside rows left by earlier
        ' saves.
        myCmd.CommandText = "DELETE * FROM Advanced_Inputs"
        ' ExecuteNonQuery returns the number of rows removed, and that count is ignored, so an
        ' already empty table is not an error. From here to Close the work sits in Try/Finally, so an
        ' exception from the delete or from any row write propagates to the caller, after the
        ' connection is closed, instead of ending the program.
        Try
        myCmd.ExecuteNonQuery()

        ' Every call shares the open myConn and the table name, so AddVarValRow must only run
        ' between Open and Close, which holds for every call here. The string argument is the name
        ' stored for the row, and the last argument is the live value from CNCPS_Main.Settings.
        AddVarValRow(myConn, "Advanced_Inputs", "Use_Avg_Bact_AA_Comp", CNCPS_Main.Settings.Use_Avg_Bact_AA_Comp)

        ' Rows are grouped by name prefix, roughly alphabetically, and each call supplies its own
        ' name next to its value.
        AddVarValRow(myConn, "Advanced_Inputs", "AA_Digest_CW", CNCPS_Main.Settings.AA_Digest_CW)
        AddVarValRow(myConn, "Advanced_Inputs", "AA_Digest_NCW", CNCPS_Main.Settings.AA_Digest_NCW)

        ' Each amino-acid block (ARG, HIS, ILE, LEU, LYS, MET, PHE, THR, TRP, VAL) writes the same
        ' eight suffixes: _Avg, _CW, _Lact, _Maint, _Milk, _NCW, _Preg and _Tissue. Adding a
        ' suffix means touching all ten blocks, and adding an amino acid means writing all eight
        ' rows for it.
        AddVarValRow(myConn, "Advanced_Inputs", "ARG_Avg", CNCPS_Main.Settings.ARG_Avg)
        AddVarValRow(myConn, "Advanced_Inputs", "ARG_CW", CNCPS_Main.Settings.ARG_CW)
        AddVarValRow(myConn, "Advanced_Inputs", "ARG_Lact", CNCPS_Main.Settings.ARG_Lact)
        AddVarValRow(myConn, "Advanced_Inputs", "ARG_Maint", CNCPS_Main.Settings.ARG_Maint)
        AddVarValRow(myConn, "Advanced_Inputs", "ARG_Milk", CNCPS_Main.Settings.ARG_Milk)
        AddVarValRow(myConn, "Advanced_Inputs", "ARG_NCW", CNCPS_Main.Settings.ARG_NCW)
        AddVarValRow(myConn, "Advanced_Inputs", "ARG_Preg", CNCPS_Main.Settings.ARG_Preg)
        AddVarValRow(myConn, "Advanced_Inputs", "ARG_Tissue", CNCPS_Main.Settings.ARG_Tissue)

        ' These beef and pregnancy conversion rows use names identical to the Settings properties
        ' they read.
        AddVarValRow(myConn, "Advanced_Inputs", "Beef_Milk_Adj_24mo", CNCPS_Main.Settings.Beef_Milk_Adj_24mo)
        AddVarValRow(myConn, "Advanced_Inputs", "Beef_Milk_Adj_36mo", CNCPS_Main.Settings.Beef_Milk_Adj_36mo)
        AddVarValRow(myConn, "Advanced_Inputs", "BeefNRC_Preg_NE_to_ME", CNCPS_Main.Settings.BeefNRC_Preg_NE_to_ME)
        AddVarValRow(myConn, "Advanced_Inputs", "BeefNRC_Preg_NP_to_MP", CNCPS_Main.Settings.BeefNRC_Preg_NP_to_MP)
        AddVarValRow(myConn, "Advanced_Inputs", "Bell_Preg_NE_to_ME", CNCPS_Main.Settings.Bell_Preg_NE_to_ME)
        AddVarValRow(myConn, "Advanced_Inputs", "Bell_Preg_NP_to_MP", CNCPS_Main.Settings.Bell_Preg_NP_to_MP)

        ' The four Coeff_ rows (Flat, Position, Slope, Standing) are written together as one set.
        AddVarValRow(myConn, "Advanced_Inputs", "Coeff_Flat", CNCPS_Main.Settings.Coeff_Flat)
        AddVarValRow(myConn, "Advanced_Inputs", "Coeff_Position", CNCPS_Main.Settings.Coeff_Position)
        AddVarValRow(myConn, "Advanced_Inputs", "Coeff_Slope", CNCPS_Main.Settings.Coeff_Slope)
        AddVarValRow(myConn, "Advanced_Inputs", "Coeff_Standing", CNCPS_Main.Settings.Coeff_Standing)

        AddVarValRow(myConn, "Advanced_Inputs", "DE_Constant", CNCPS_Main.Settings.DE_Constant)

        ' The FC_ block and the NFC_ block further down write the same fifteen suffixes: Ash, CHO,
        ' CP, CW, Fat, ID_Ash, ID_BNA, ID_CHO, ID_CW, ID_Fat, ID_TP, NA, StarchLike, Sugar and TP.
        ' Listing them in the same order makes a missing counterpart easy to spot.
        AddVarValRow(myConn, "Advanced_Inputs", "Fat_TDN_Constant", CNCPS_Main.Settings.Fat_TDN_Constant)
        AddVarValRow(myConn, "Advanced_Inputs", "FC_Ash", CNCPS_Main.Settings.FC_Ash)
        AddVarValRow(myConn, "Advanced_Inputs", "FC_CHO", CNCPS_Main.Settings.FC_CHO)
        AddVarValRow(myConn, "Advanced_Inputs", "FC_CP", CNCPS_Main.Settings.FC_CP)
        AddVarValRow(myConn, "Advanced_Inputs", "FC_CW", CNCPS_Main.Settings.FC_CW)
        AddVarValRow(myConn, "Advanced_Inputs", "FC_Fat", CNCPS_Main.Settings.FC_Fat)
        AddVarValRow(myConn, "Advanced_Inputs", "FC_ID_Ash", CNCPS_Main.Settings.FC_ID_Ash)
        AddVarValRow(myConn, "Advanced_Inputs", "FC_ID_BNA", CNCPS_Main.Settings.FC_ID_BNA)
        AddVarValRow(myConn, "Advanced_Inputs", "FC_ID_CHO", CNCPS_Main.Settings.FC_ID_CHO)
        AddVarValRow(myConn, "Advanced_Inputs", "FC_ID_CW", CNCPS_Main.Settings.FC_ID_CW)
        AddVarValRow(myConn, "Advanced_Inputs", "FC_ID_Fat", CNCPS_Main.Settings.FC_ID_Fat)
        AddVarValRow(myConn, "Advanced_Inputs", "FC_ID_TP", CNCPS_Main.Settings.FC_ID_TP)
        AddVarValRow(myConn, "Advanced_Inputs", "FC_NA", CNCPS_Main.Settings.FC_NA)
        AddVarValRow(myConn, "Advanced_Inputs", "FC_StarchLike", CNCPS_Main.Settings.FC_StarchLike)
        AddVarValRow(myConn, "Advanced_Inputs", "FC_Sugar", CNCPS_Main.Settings.FC_Sugar)
        AddVarValRow(myConn, "Advanced_Inputs", "FC_TP", CNCPS_Main.Settings.FC_TP)
        ' Feed_ID_Ash sits in the FC_ run only because of alphabetical placement. It is written as
        ' its own row, separate from FC_ID_Ash and NFC_ID_Ash.
        AddVarValRow(myConn, "Advanced_Inputs", "Feed_ID_Ash", CNCPS_Main.Settings.Feed_ID_Ash)

        ' The FtCHO_ rows use the same four suffixes as the RumenFA_ rows below: C_Other, C16_0,
        ' C16_1 and C18_0.
        AddVarValRow(myConn, "Advanced_Inputs", "FtCHO_C_Other", CNCPS_Main.Settings.FtCHO_C_Other)
        AddVarValRow(myConn, "Advanced_Inputs", "FtCHO_C16_0", CNCPS_Main.Settings.FtCHO_C16_0)
        AddVarValRow(myConn, "Advanced_Inputs", "FtCHO_C16_1", CNCPS_Main.Settings.FtCHO_C16_1)
        AddVarValRow(myConn, "Advanced_Inputs", "FtCHO_C18_0", CNCPS_Main.Settings.FtCHO_C18_0)

        AddVarValRow(myConn, "Advanced_Inputs", "HIS_Avg", CNCPS_Main.Settings.HIS_Avg)
        AddVarValRow(myConn, "Advanced_Inputs", "HIS_CW", CNCPS_Main.Settings.HIS_CW)
        AddVarValRow(myConn, "Advanced_Inputs", "HIS_Lact", CNCPS_Main.Settings.HIS_Lact)
        AddVarValRow(myConn, "Advanced_Inputs", "HIS_Maint", CNCPS_Main.Settings.HIS_Maint)
        AddVarValRow(myConn, "Advanced_Inputs", "HIS_Milk", CNCPS_Main.Settings.HIS_Milk)
        AddVarValRow(myConn, "Advanced_Inputs", "HIS_NCW", CNCPS_Main.Settings.HIS_NCW)
        AddVarValRow(myConn, "Advanced_Inputs", "HIS_Preg", CNCPS_Main.Settings.HIS_Preg)
        AddVarValRow(myConn, "Advanced_Inputs", "HIS_Tissue", CNCPS_Main.Settings.HIS_Tissue)

        ' Besides the suffixes shared with the FC_ and NFC_ ID series, this block adds Glycerol
        ' and Pigment. Those two names also appear in the Rumen_kd_ pair further down.
        AddVarValRow(myConn, "Advanced_Inputs", "ID_Ash", CNCPS_Main.Settings.ID_Ash)
        AddVarValRow(myConn, "Advanced_Inputs", "ID_BNA", CNCPS_Main.Settings.ID_BNA)
        AddVarValRow(myConn, "Advanced_Inputs", "ID_CHO", CNCPS_Main.Settings.ID_CHO)
        AddVarValRow(myConn, "Advanced_Inputs", "ID_CW", CNCPS_Main.Settings.ID_CW)
        AddVarValRow(myConn, "Advanced_Inputs", "ID_Fat", CNCPS_Main.Settings.ID_Fat)
        AddVarValRow(myConn, "Advanced_Inputs", "ID_Glycerol", CNCPS_Main.Settings.ID_Glycerol)
        AddVarValRow(myConn, "Advanced_Inputs", "ID_Pigment", CNCPS_Main.Settings.ID_Pigment)
        AddVarValRow(myConn, "Advanced_Inputs", "ID_TP", CNCPS_Main.Settings.ID_TP)

        AddVarValRow(myConn, "Advanced_Inputs", "ILE_Avg", CNCPS_Main.Settings.ILE_Avg)
        AddVarValRow(myConn, "Advanced_Inputs", "ILE_CW", CNCPS_Main.Settings.ILE_CW)
        AddVarValRow(myConn, "Advanced_Inputs", "ILE_Lact", CNCPS_Main.Settings.ILE_Lact)
        AddVarValRow(myConn, "Advanced_Inputs", "ILE_Maint", CNCPS_Main.Settings.ILE_Maint)
        AddVarValRow(myConn, "Advanced_Inputs", "ILE_Milk", CNCPS_Main.Settings.ILE_Milk)
        AddVarValRow(myConn, "Advanced_Inputs", "ILE_NCW", CNCPS_Main.Settings.ILE_NCW)
        AddVarValRow(myConn, "Advanced_Inputs", "ILE_Preg", CNCPS_Main.Settings.ILE_Preg)
        AddVarValRow(myConn, "Advanced_Inputs", "ILE_Tissue", CNCPS_Main.Settings.ILE_Tissue)

        ' The Kb rows come in _A and _B pairs, one pair for each of 161, 181_Cis, 181_Trans, 182
        ' and 183, ten rows in all. Both halves of a pair are written next to each other.
        AddVarValRow(myConn, "Advanced_Inputs", "Kb161_A", CNCPS_Main.Settings.Kb161_A)
        AddVarValRow(myConn, "Advanced_Inputs", "Kb161_B", CNCPS_Main.Settings.Kb161_B)
        AddVarValRow(myConn, "Advanced_Inputs", "Kb181_Cis_A", CNCPS_Main.Settings.Kb181_Cis_A)
        AddVarValRow(myConn, "Advanced_Inputs", "Kb181_Cis_B", CNCPS_Main.Settings.Kb181_Cis_B)
        AddVarValRow(myConn, "Advanced_Inputs", "Kb181_Trans_A", CNCPS_Main.Settings.Kb181_Trans_A)
        AddVarValRow(myConn, "Advanced_Inputs", "Kb181_Trans_B", CNCPS_Main.Settings.Kb181_Trans_B)
        AddVarValRow(myConn, "Advanced_Inputs", "Kb182_A", CNCPS_Main.Settings.Kb182_A)
        AddVarValRow(myConn, "Advanced_Inputs", "Kb182_B", CNCPS_Main.Settings.Kb182_B)
        AddVarValRow(myConn, "Advanced_Inputs", "Kb183_A", CNCPS_Main.Settings.Kb183_A)
        AddVarValRow(myConn, "Advanced_Inputs", "Kb183_B", CNCPS_Main.Settings.Kb183_B)

        ' Each name is written exactly as spelled, including the lower-case km_ prefix. Yld_FC and
        ' Yld_NFC near the end form the matching FC/NFC pair for yield.
        AddVarValRow(myConn, "Advanced_Inputs", "km_FC", CNCPS_Main.Settings.km_FC)
        AddVarValRow(myConn, "Advanced_Inputs", "km_NFC", CNCPS_Main.Settings.km_NFC)

        AddVarValRow(myConn, "Advanced_Inputs", "LEU_Avg", CNCPS_Main.Settings.LEU_Avg)
        AddVarValRow(myConn, "Advanced_Inputs", "LEU_CW", CNCPS_Main.Settings.LEU_CW)
        AddVarValRow(myConn, "Advanced_Inputs", "LEU_Lact", CNCPS_Main.Settings.LEU_Lact)
        AddVarValRow(myConn, "Advanced_Inputs", "LEU_Maint", CNCPS_Main.Settings.LEU_Maint)
        AddVarValRow(myConn, "Advanced_Inputs", "LEU_Milk", CNCPS_Main.Settings.LEU_Milk)
        AddVarValRow(myConn, "Advanced_Inputs", "LEU_NCW", CNCPS_Main.Settings.LEU_NCW)
        AddVarValRow(myConn, "Advanced_Inputs", "LEU_Preg", CNCPS_Main.Settings.LEU_Preg)
        AddVarValRow(myConn, "Advanced_Inputs", "LEU_Tissue", CNCPS_Main.Settings.LEU_Tissue)

        AddVarValRow(myConn, "Advanced_Inputs", "LYS_Avg", CNCPS_Main.Settings.LYS_Avg)
        AddVarValRow(myConn, "Advanced_Inputs", "LYS_CW", CNCPS_Main.Settings.LYS_CW)
        AddVarValRow(myConn, "Advanced_Inputs", "LYS_Lact", CNCPS_Main.Settings.LYS_Lact)
        AddVarValRow(myConn, "Advanced_Inputs", "LYS_Maint", CNCPS_Main.Settings.LYS_Maint)
        AddVarValRow(myConn, "Advanced_Inputs", "LYS_Milk", CNCPS_Main.Settings.LYS_Milk)
        AddVarValRow(myConn, "Advanced_Inputs", "LYS_NCW", CNCPS_Main.Settings.LYS_NCW)
        AddVarValRow(myConn, "Advanced_Inputs", "LYS_Preg", CNCPS_Main.Settings.LYS_Preg)
        AddVarValRow(myConn, "Advanced_Inputs", "LYS_Tissue", CNCPS_Main.Settings.LYS_Tissue)

        ' ME_Lact has Dairy and NonDairy constants, while NPLact_to_MPLact further down has Beef
        ' and Dairy rows and NELact_to_MELact only a Beef row. Each variant is a separate row.
        AddVarValRow(myConn, "Advanced_Inputs", "Maint_NP_to_MP", CNCPS_Main.Settings.Maint_NP_to_MP)
        AddVarValRow(myConn, "Advanced_Inputs", "ME_Lact_Dairy_Constant", CNCPS_Main.Settings.ME_Lact_Dairy_Constant)
        AddVarValRow(myConn, "Advanced_Inputs", "ME_Lact_NonDairy_Constant", CNCPS_Main.Settings.ME_Lact_NonDairy_Constant)
        AddVarValRow(myConn, "Advanced_Inputs", "MET_Avg", CNCPS_Main.Settings.MET_Avg)
        AddVarValRow(myConn, "Advanced_Inputs", "MET_CW", CNCPS_Main.Settings.MET_CW)
        AddVarValRow(myConn, "Advanced_Inputs", "MET_Lact", CNCPS_Main.Settings.MET_Lact)
        AddVarValRow(myConn, "Advanced_Inputs", "MET_Maint", CNCPS_Main.Settings.MET_Maint)
        AddVarValRow(myConn, "Advanced_Inputs", "MET_Milk", CNCPS_Main.Settings.MET_Milk)
        AddVarValRow(myConn, "Advanced_Inputs", "MET_NCW", CNCPS_Main.Settings.MET_NCW)
        AddVarValRow(myConn, "Advanced_Inputs", "MET_Preg", CNCPS_Main.Settings.MET_Preg)
        AddVarValRow(myConn, "Advanced_Inputs", "MET_Tissue", CNCPS_Main.Settings.MET_Tissue)

        ' The four N_*_Constant rows (Feed, Micro, Milk, Tissue) are written as a group ahead of
        ' the NFC_ block.
        AddVarValRow(myConn, "Advanced_Inputs", "N_Feed_Constant", CNCPS_Main.Settings.N_Feed_Constant)
        AddVarValRow(myConn, "Advanced_Inputs", "N_Micro_Constant", CNCPS_Main.Settings.N_Micro_Constant)
        AddVarValRow(myConn, "Advanced_Inputs", "N_Milk_Constant", CNCPS_Main.Settings.N_Milk_Constant)
        AddVarValRow(myConn, "Advanced_Inputs", "N_Tissue_Constant", CNCPS_Main.Settings.N_Tissue_Constant)
        AddVarValRow(myConn, "Advanced_Inputs", "NE_Lact_Constant", CNCPS_Main.Settings.NE_Lact_Constant)
        AddVarValRow(myConn, "Advanced_Inputs", "NELact_to_MELact_Beef", CNCPS_Main.Settings.NELact_to_MELact_Beef)
        AddVarValRow(myConn, "Advanced_Inputs", "NFC_Ash", CNCPS_Main.Settings.NFC_Ash)
        AddVarValRow(myConn, "Advanced_Inputs", "NFC_CHO", CNCPS_Main.Settings.NFC_CHO)
        AddVarValRow(myConn, "Advanced_Inputs", "NFC_CP", CNCPS_Main.Settings.NFC_CP)
        AddVarValRow(myConn, "Advanced_Inputs", "NFC_CW", CNCPS_Main.Settings.NFC_CW)
        AddVarValRow(myConn, "Advanced_Inputs", "NFC_Fat", CNCPS_Main.Settings.NFC_Fat)
        AddVarValRow(myConn, "Advanced_Inputs", "NFC_ID_Ash", CNCPS_Main.Settings.NFC_ID_Ash)
        AddVarValRow(myConn, "Advanced_Inputs", "NFC_ID_BNA", CNCPS_Main.Settings.NFC_ID_BNA)
        AddVarValRow(myConn, "Advanced_Inputs", "NFC_ID_CHO", CNCPS_Main.Settings.NFC_ID_CHO)
        AddVarValRow(myConn, "Advanced_Inputs", "NFC_ID_CW", CNCPS_Main.Settings.NFC_ID_CW)
        AddVarValRow(myConn, "Advanced_Inputs", "NFC_ID_Fat", CNCPS_Main.Settings.NFC_ID_Fat)
        AddVarValRow(myConn, "Advanced_Inputs", "NFC_ID_TP", CNCPS_Main.Settings.NFC_ID_TP)
        AddVarValRow(myConn, "Advanced_Inputs", "NFC_NA", CNCPS_Main.Settings.NFC_NA)
        AddVarValRow(myConn, "Advanced_Inputs", "NFC_StarchLike", CNCPS_Main.Settings.NFC_StarchLike)
        AddVarValRow(myConn, "Advanced_Inputs", "NFC_Sugar", CNCPS_Main.Settings.NFC_Sugar)
        AddVarValRow(myConn, "Advanced_Inputs", "NFC_TP", CNCPS_Main.Settings.NFC_TP)
        AddVarValRow(myConn, "Advanced_Inputs", "NPLact_to_MPLact_Beef", CNCPS_Main.Settings.NPLact_to_MPLact_Beef)
        AddVarValRow(myConn, "Advanced_Inputs", "NPLact_to_MPLact_Dairy", CNCPS_Main.Settings.NPLact_to_MPLact_Dairy)

        AddVarValRow(myConn, "Advanced_Inputs", "PHE_Avg", CNCPS_Main.Settings.PHE_Avg)
        AddVarValRow(myConn, "Advanced_Inputs", "PHE_CW", CNCPS_Main.Settings.PHE_CW)
        AddVarValRow(myConn, "Advanced_Inputs", "PHE_Lact", CNCPS_Main.Settings.PHE_Lact)
        AddVarValRow(myConn, "Advanced_Inputs", "PHE_Maint", CNCPS_Main.Settings.PHE_Maint)
        AddVarValRow(myConn, "Advanced_Inputs", "PHE_Milk", CNCPS_Main.Settings.PHE_Milk)
        AddVarValRow(myConn, "Advanced_Inputs", "PHE_NCW", CNCPS_Main.Settings.PHE_NCW)
        AddVarValRow(myConn, "Advanced_Inputs", "PHE_Preg", CNCPS_Main.Settings.PHE_Preg)
        AddVarValRow(myConn, "Advanced_Inputs", "PHE_Tissue", CNCPS_Main.Settings.PHE_Tissue)

        ' Protein_B3_kd is a single row, separate from the Use_Pitt_CHO_B3_kd_Adj switch written
        ' further down.
        AddVarValRow(myConn, "Advanced_Inputs", "Protein_B3_kd", CNCPS_Main.Settings.Protein_B3_kd)

        ' PsgRateEquation goes through the same name/value call as the numeric coefficients around
        ' it.
        AddVarValRow(myConn, "Advanced_Inputs", "PsgRateEquation", CNCPS_Main.Settings.PsgRateEquation)

        ' The ten Rumen_FFA_Digest_ rows cover C_Other, C12, C14, C16_0, C16_1, C18_0, C18_1_Cis,
        ' C18_1_Trans, C18_2 and C18_3. That is a wider set than the four-suffix FtCHO_ and
        ' RumenFA_ groups.
        AddVarValRow(myConn, "Advanced_Inputs", "Rumen_FFA_Digest_C_Other", CNCPS_Main.Settings.Rumen_FFA_Digest_C_Other)
        AddVarValRow(myConn, "Advanced_Inputs", "Rumen_FFA_Digest_C12", CNCPS_Main.Settings.Rumen_FFA_Digest_C12)
        AddVarValRow(myConn, "Advanced_Inputs", "Rumen_FFA_Digest_C14", CNCPS_Main.Settings.Rumen_FFA_Digest_C14)
        AddVarValRow(myConn, "Advanced_Inputs", "Rumen_FFA_Digest_C16_0", CNCPS_Main.Settings.Rumen_FFA_Digest_C16_0)
        AddVarValRow(myConn, "Advanced_Inputs", "Rumen_FFA_Digest_C16_1", CNCPS_Main.Settings.Rumen_FFA_Digest_C16_1)
        AddVarValRow(myConn, "Advanced_Inputs", "Rumen_FFA_Digest_C18_0", CNCPS_Main.Settings.Rumen_FFA_Digest_C18_0)
        AddVarValRow(myConn, "Advanced_Inputs", "Rumen_FFA_Digest_C18_1_Cis", CNCPS_Main.Settings.Rumen_FFA_Digest_C18_1_Cis)
        AddVarValRow(myConn, "Advanced_Inputs", "Rumen_FFA_Digest_C18_1_Trans", CNCPS_Main.Settings.Rumen_FFA_Digest_C18_1_Trans)
        AddVarValRow(myConn, "Advanced_Inputs", "Rumen_FFA_Digest_C18_2", CNCPS_Main.Settings.Rumen_FFA_Digest_C18_2)
        AddVarValRow(myConn, "Advanced_Inputs", "Rumen_FFA_Digest_C18_3", CNCPS_Main.Settings.Rumen_FFA_Digest_C18_3)

        ' Rumen_kd_Glycerol and Rumen_kd_Pigment share their suffixes with ID_Glycerol and
        ' ID_Pigment above.
        AddVarValRow(myConn, "Advanced_Inputs", "Rumen_kd_Glycerol", CNCPS_Main.Settings.Rumen_kd_Glycerol)
        AddVarValRow(myConn, "Advanced_Inputs", "Rumen_kd_Pigment", CNCPS_Main.Settings.Rumen_kd_Pigment)

        AddVarValRow(myConn, "Advanced_Inputs", "RumenFA_C_Other", CNCPS_Main.Settings.RumenFA_C_Other)
        AddVarValRow(myConn, "Advanced_Inputs", "RumenFA_C16_0", CNCPS_Main.Settings.RumenFA_C16_0)
        AddVarValRow(myConn, "Advanced_Inputs", "RumenFA_C16_1", CNCPS_Main.Settings.RumenFA_C16_1)
        AddVarValRow(myConn, "Advanced_Inputs", "RumenFA_C18_0", CNCPS_Main.Settings.RumenFA_C18_0)

        ' The Target rows cover four lactation positions (1st, 2nd, 3rd and gt3rd), each with a
        ' Beef and a Dairy row, eight rows in all.
        AddVarValRow(myConn, "Advanced_Inputs", "Target_1st_Lact_Beef", CNCPS_Main.Settings.Target_1st_Lact_Beef)
        AddVarValRow(myConn, "Advanced_Inputs", "Target_1st_Lact_Dairy", CNCPS_Main.Settings.Target_1st_Lact_Dairy)
        AddVarValRow(myConn, "Advanced_Inputs", "Target_2nd_Lact_Beef", CNCPS_Main.Settings.Target_2nd_Lact_Beef)
        AddVarValRow(myConn, "Advanced_Inputs", "Target_2nd_Lact_Dairy", CNCPS_Main.Settings.Target_2nd_Lact_Dairy)
        AddVarValRow(myConn, "Advanced_Inputs", "Target_3rd_Lact_Beef", CNCPS_Main.Settings.Target_3rd_Lact_Beef)
        AddVarValRow(myConn, "Advanced_Inputs", "Target_3rd_Lact_Dairy", CNCPS_Main.Settings.Target_3rd_Lact_Dairy)
        AddVarValRow(myConn, "Advanced_Inputs", "Target_gt3rd_Lact_Beef", CNCPS_Main.Settings.Target_gt3rd_Lact_Beef)
        AddVarValRow(myConn, "Advanced_Inputs", "Target_gt3rd_Lact_Dairy", CNCPS_Main.Settings.Target_gt3rd_Lact_Dairy)

        AddVarValRow(myConn, "Advanced_Inputs", "THR_Avg", CNCPS_Main.Settings.THR_Avg)
        AddVarValRow(myConn, "Advanced_Inputs", "THR_CW", CNCPS_Main.Settings.THR_CW)
        AddVarValRow(myConn, "Advanced_Inputs", "THR_Lact", CNCPS_Main.Settings.THR_Lact)
        AddVarValRow(myConn, "Advanced_Inputs", "THR_Maint", CNCPS_Main.Settings.THR_Maint)
        AddVarValRow(myConn, "Advanced_Inputs", "THR_Milk", CNCPS_Main.Settings.THR_Milk)
        AddVarValRow(myConn, "Advanced_Inputs", "THR_NCW", CNCPS_Main.Settings.THR_NCW)
        AddVarValRow(myConn, "Advanced_Inputs", "THR_Preg", CNCPS_Main.Settings.THR_Preg)
        AddVarValRow(myConn, "Advanced_Inputs", "THR_Tissue", CNCPS_Main.Settings.THR_Tissue)

        AddVarValRow(myConn, "Advanced_Inputs", "TRP_Avg", CNCPS_Main.Settings.TRP_Avg)
        AddVarValRow(myConn, "Advanced_Inputs", "TRP_CW", CNCPS_Main.Settings.TRP_CW)
        AddVarValRow(myConn, "Advanced_Inputs", "TRP_Lact", CNCPS_Main.Settings.TRP_Lact)
        AddVarValRow(myConn, "Advanced_Inputs", "TRP_Maint", CNCPS_Main.Settings.TRP_Maint)
        AddVarValRow(myConn, "Advanced_Inputs", "TRP_Milk", CNCPS_Main.Settings.TRP_Milk)
        AddVarValRow(myConn, "Advanced_Inputs", "TRP_NCW", CNCPS_Main.Settings.TRP_NCW)
        AddVarValRow(myConn, "Advanced_Inputs", "TRP_Preg", CNCPS_Main.Settings.TRP_Preg)
        AddVarValRow(myConn, "Advanced_Inputs", "TRP_Tissue", CNCPS_Main.Settings.TRP_Tissue)

        ' The Use_ switches go through the same call as the coefficients. The earlier
        ' Use_Avg_Bact_AA_Comp switch is written at the very top rather than here.
        AddVarValRow(myConn, "Advanced_Inputs", "Use_Bact_Ash_Adjust", CNCPS_Main.Settings.Use_Bact_Ash_Adjust)
        AddVarValRow(myConn, "Advanced_Inputs", "Use_Fat_Model", CNCPS_Main.Settings.Use_Fat_Model)
        ' The stored name Use_Version_5_Peptide_Model is spelled differently from the property it
        ' reads, UseVersion5PeptideModel. The row is saved under the underscored string, so any
        ' code looking this value up by name must use that spelling.
        AddVarValRow(myConn, "Advanced_Inputs", "Use_Version_5_Peptide_Model", CNCPS_Main.Settings.UseVersion5PeptideModel)
        AddVarValRow(myConn, "Advanced_Inputs", "Use_Pitt_CHO_B3_kd_Adj", CNCPS_Main.Settings.Use_Pitt_CHO_B3_kd_Adj)

        AddVarValRow(myConn, "Advanced_Inputs", "VAL_Avg", CNCPS_Main.Settings.VAL_Avg)
        AddVarValRow(myConn, "Advanced_Inputs", "VAL_CW", CNCPS_Main.Settings.VAL_CW)
        AddVarValRow(myConn, "Advanced_Inputs", "VAL_Lact", CNCPS_Main.Settings.VAL_Lact)
        AddVarValRow(myConn, "Advanced_Inputs", "VAL_Maint", CNCPS_Main.Settings.VAL_Maint)
        AddVarValRow(myConn, "Advanced_Inputs", "VAL_Milk", CNCPS_Main.Settings.VAL_Milk)
        AddVarValRow(myConn, "Advanced_Inputs", "VAL_NCW", CNCPS_Main.Settings.VAL_NCW)
        AddVarValRow(myConn, "Advanced_Inputs", "VAL_Preg", CNCPS_Main.Settings.VAL_Preg)
        AddVarValRow(myConn, "Advanced_Inputs", "VAL_Tissue", CNCPS_Main.Settings.VAL_Tissue)

        ' Week_of_Peak_Lact is written on its own between the VAL_ block and the yield rows.
        AddVarValRow(myConn, "Advanced_Inputs", "Week_of_Peak_Lact", CNCPS_Main.Settings.Week_of_Peak_Lact)

        AddVarValRow(myConn, "Advanced_Inputs", "Yld_FC", CNCPS_Main.Settings.Yld_FC)
        AddVarValRow(myConn, "Advanced_Inputs", "Yld_NFC", CNCPS_Main.Settings.Yld_NFC)
        ' MVA_kp_Switch and NFC_Peptide_N_To_NFCBact_N come after the alphabetical run instead of
        ' inside it. Where a call sits changes only the point at which its row is written.
        AddVarValRow(myConn, "Advanced_Inputs", "MVA_kp_Switch", CNCPS_Main.Settings.MVA_kp_Switch)
        AddVarValRow(myConn, "Advanced_Inputs", "NFC_Peptide_N_To_NFCBact_N", CNCPS_Main.Settings.NFC_Peptide_N_To_NFCBact_N)

        Finally
        ' Close runs whether or not the delete and every row write completed without an exception.
        ' It releases the database file for other connections.
        myConn.Close()
        myCmd.Dispose()
        End Try
    End Sub



#End Region

#End Region

End Module
