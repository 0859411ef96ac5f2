''' <summary>
''' Edits the program's advanced default constants and switches in a single-column grid. The
''' constructor fills the grid from Settings. Each finished cell edit is checked and written
''' straight back into Settings by Input_Check. Closing the form saves Settings to the settings
''' database files. Every row is identified by its row-header label, so the label list in SetUp, the
''' value list in SetUp and the Case list in Input_Check must stay in the same order and use the
''' same text.
''' </summary>
Public Class frmAdvancedDefaults

    ''' <summary>
    ''' Value of the active cell captured when edit mode turns on. Input_Check compares the edited
    ''' value against it, and EditModeOff puts it back into the cell when the edit fails. It is
    ''' overwritten at the start of every edit, so it only ever refers to the cell being edited now.
    ''' </summary>
    Private holdVal As Object
    ''' <summary>
    ''' Set True while SetUp fills the grid and back to False when SetUp finishes, so it is True
    ''' only during construction.
    ''' </summary>
    Private SettingUp As Boolean

    ''' <summary>
    ''' InitializeComponent must run before SetUp because SetUp works on fpAdvDefaults, which
    ''' InitializeComponent creates; reversing the two calls would fail on a control that does not
    ''' exist yet.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' The grid is filled once, from the Settings values current at construction; later changes
        ' to Settings made elsewhere do not appear in an open instance.
        SetUp()
    End Sub

    '***************************************************************************
    Public Sub SetUp()
        'Sets up the forms labels, etc..
        '***************************************************************************
        SettingUp = True
        ' Font and row colours come from Settings, so this grid matches the program-wide
        ' appearance rather than the designer defaults.
        With fpAdvDefaults
            .Font = Settings.ProgramFont
            ' The two alternating-row styles get separate colours from Settings, giving the
            ' striped look across the 196 rows.
            .Sheets(0).AlternatingRows(0).BackColor = Settings.OddRowColor
            .Sheets(0).AlternatingRows(1).BackColor = Settings.EvenRowColor

            ' Combo buttons are drawn only in the current cell, so the True/False and equation
            ' columns look like plain text until a row is selected.
            .ButtonDrawMode = FarPoint.Win.Spread.ButtonDrawModes.CurrentCell

            ' The items are the strings "True" and "False", while SetUp places Boolean values in
            ' these cells through CBool. Input_Check converts the edited value back with CBool.
            Dim ComboBoxTrueFalse() As String = {"True", "False"}
            Dim ComboBoxTrueFalse_CT As New FarPoint.Win.Spread.CellType.ComboBoxCellType
            ComboBoxTrueFalse_CT.Items = ComboBoxTrueFalse
            ' MaxDrop equals the number of items, so the whole two-item list shows without a
            ' scroll bar.
            ComboBoxTrueFalse_CT.MaxDrop = 2

            ' Four equation choices. The chosen text is copied as-is into Settings.PsgRateEquation
            ' by Input_Check, so these strings are the values the rest of the program sees.
            Dim ComboBoxPsgRateEquation() As String = {"Seo", "Fox", "Cannas", "Dairy NRC"}
            Dim ComboBoxPsgRateEquation_CT As New FarPoint.Win.Spread.CellType.ComboBoxCellType
            ComboBoxPsgRateEquation_CT.Items = ComboBoxPsgRateEquation
            ' Set to 4 to match the four entries above; if an entry is added, raise this too or
            ' the list will need scrolling.
            ComboBoxPsgRateEquation_CT.MaxDrop = 4

            ' Two choices for the Protein-B3 kd row; the chosen string goes into
            ' Settings.Protein_B3_kd through CStr.
            Dim ComboBoxProteinB3kd() As String = {"Protein-B3", "CHO-B3"}
            Dim ComboBoxProteinB3kd_CT As New FarPoint.Win.Spread.CellType.ComboBoxCellType
            ComboBoxProteinB3kd_CT.Items = ComboBoxProteinB3kd
            ComboBoxProteinB3kd_CT.MaxDrop = 2

            Dim General_CT As New FarPoint.Win.Spread.CellType.GeneralCellType
            General_CT.WordWrap = False

            'Populate the control with default labels:
            With .Sheets(0)
                ' There is one value column only. Every cell address in this method and in
                ' Input_Check's caller uses column 0.
                .Columns.Count = 1
                ' Must equal the number of label lines below and the number of value pairs after
                ' them (196 each). Adding a setting means raising this count and adding a label, a
                ' type/value pair and a Case in the same position.
                .Rows.Count = 196
                ' Running row index. Each label statement advances it by one, so a label's place
                ' in the list is its row number: the first label is row 0 and the last is row 195.
                Dim r As Integer = 0
                ' Rows 0 to 4 are on/off switches. The label text is also the key Input_Check
                ' matches on, including the trailing question mark, so editing the wording here
                ' without changing the Case string stops edits to that row from being stored.
                .RowHeader.Rows(r).Label = "Use Average Bacterial AA Composition?" : r += 1
                .RowHeader.Rows(r).Label = "Use Bacterial Ash Adjustment?" : r += 1
                .RowHeader.Rows(r).Label = "Use Fat Model?" : r += 1
                .RowHeader.Rows(r).Label = "Use Version 5 Peptide Model?" : r += 1
                .RowHeader.Rows(r).Label = "Use Pitt CHO-B3-kd Adj?" : r += 1
                ' Row 5 picks between the two Protein-B3 kd strings, and row 6 picks the passage
                ' rate equation; both use combo cells rather than numbers.
                .RowHeader.Rows(r).Label = "Protein-B3 kd" : r += 1
                .RowHeader.Rows(r).Label = "Passage Rate Equation" : r += 1
                ' From row 7 onward the rows are numeric constants shown under their Settings
                ' names; rows 7 and 8 hold the two AA_Digest values.
                .RowHeader.Rows(r).Label = "AA_Digest_CW" : r += 1
                .RowHeader.Rows(r).Label = "AA_Digest_NCW" : r += 1
                ' Rows 9 to 16 are the ARG group (Avg, CW, Lact, Maint, Milk, NCW, Preg, Tissue).
                ' The same eight-suffix pattern repeats for each amino-acid prefix further down.
                .RowHeader.Rows(r).Label = "ARG_Avg" : r += 1
                .RowHeader.Rows(r).Label = "ARG_CW" : r += 1
                .RowHeader.Rows(r).Label = "ARG_Lact" : r += 1
                .RowHeader.Rows(r).Label = "ARG_Maint" : r += 1
                .RowHeader.Rows(r).Label = "ARG_Milk" : r += 1
                .RowHeader.Rows(r).Label = "ARG_NCW" : r += 1
                .RowHeader.Rows(r).Label = "ARG_Preg" : r += 1
                .RowHeader.Rows(r).Label = "ARG_Tissue" : r += 1
                ' Rows 17 and 18 are the two Beef_Milk_Adj values, at 24mo and 36mo.
                .RowHeader.Rows(r).Label = "Beef_Milk_Adj_24mo" : r += 1
                .RowHeader.Rows(r).Label = "Beef_Milk_Adj_36mo" : r += 1
                ' Rows 19 to 22 are the pregnancy NE_to_ME and NP_to_MP pairs, BeefNRC first and
                ' then Bell.
                .RowHeader.Rows(r).Label = "BeefNRC_Preg_NE_to_ME" : r += 1
                .RowHeader.Rows(r).Label = "BeefNRC_Preg_NP_to_MP" : r += 1
                .RowHeader.Rows(r).Label = "Bell_Preg_NE_to_ME" : r += 1
                .RowHeader.Rows(r).Label = "Bell_Preg_NP_to_MP" : r += 1
                ' Rows 23 to 26 are the four Coeff values, in alphabetical order like the rest of
                ' the list.
                .RowHeader.Rows(r).Label = "Coeff_Flat" : r += 1
                .RowHeader.Rows(r).Label = "Coeff_Position" : r += 1
                .RowHeader.Rows(r).Label = "Coeff_Slope" : r += 1
                .RowHeader.Rows(r).Label = "Coeff_Standing" : r += 1
                ' Rows 27 and 28 are DE_Constant and Fat_TDN_Constant.
                .RowHeader.Rows(r).Label = "DE_Constant" : r += 1
                .RowHeader.Rows(r).Label = "Fat_TDN_Constant" : r += 1
                ' Rows 29 to 43 are the FC group: composition values (29–33), then the six FC_ID
                ' values (34–39), then FC_NA, FC_StarchLike, FC_Sugar and FC_TP (40–43).
                .RowHeader.Rows(r).Label = "FC_Ash" : r += 1
                .RowHeader.Rows(r).Label = "FC_CHO" : r += 1
                .RowHeader.Rows(r).Label = "FC_CP" : r += 1
                .RowHeader.Rows(r).Label = "FC_CW" : r += 1
                .RowHeader.Rows(r).Label = "FC_Fat" : r += 1
                ' FC_ID_Ash starts the FC_ID block at row 34; the block ends with FC_ID_TP at row
                ' 39.
                .RowHeader.Rows(r).Label = "FC_ID_Ash" : r += 1
                .RowHeader.Rows(r).Label = "FC_ID_BNA" : r += 1
                .RowHeader.Rows(r).Label = "FC_ID_CHO" : r += 1
                .RowHeader.Rows(r).Label = "FC_ID_CW" : r += 1
                .RowHeader.Rows(r).Label = "FC_ID_Fat" : r += 1
                .RowHeader.Rows(r).Label = "FC_ID_TP" : r += 1
                .RowHeader.Rows(r).Label = "FC_NA" : r += 1
                .RowHeader.Rows(r).Label = "FC_StarchLike" : r += 1
                .RowHeader.Rows(r).Label = "FC_Sugar" : r += 1
                .RowHeader.Rows(r).Label = "FC_TP" : r += 1
                ' Row 44 is Feed_ID_Ash, on its own between the FC and FtCHO groups.
                .RowHeader.Rows(r).Label = "Feed_ID_Ash" : r += 1
                ' Rows 45 to 48 are the four FtCHO fatty-acid values.
                .RowHeader.Rows(r).Label = "FtCHO_C_Other" : r += 1
                .RowHeader.Rows(r).Label = "FtCHO_C16_0" : r += 1
                .RowHeader.Rows(r).Label = "FtCHO_C16_1" : r += 1
                .RowHeader.Rows(r).Label = "FtCHO_C18_0" : r += 1
                ' Rows 49 to 56 are the HIS group, using the same eight suffixes as ARG.
                .RowHeader.Rows(r).Label = "HIS_Avg" : r += 1
                .RowHeader.Rows(r).Label = "HIS_CW" : r += 1
                .RowHeader.Rows(r).Label = "HIS_Lact" : r += 1
                .RowHeader.Rows(r).Label = "HIS_Maint" : r += 1
                .RowHeader.Rows(r).Label = "HIS_Milk" : r += 1
                .RowHeader.Rows(r).Label = "HIS_NCW" : r += 1
                .RowHeader.Rows(r).Label = "HIS_Preg" : r += 1
                .RowHeader.Rows(r).Label = "HIS_Tissue" : r += 1
                ' Rows 57 to 64 are the ID values, including ID_Glycerol and ID_Pigment, which
                ' have no FC or NFC counterpart.
                .RowHeader.Rows(r).Label = "ID_Ash" : r += 1
                .RowHeader.Rows(r).Label = "ID_BNA" : r += 1
                .RowHeader.Rows(r).Label = "ID_CHO" : r += 1
                .RowHeader.Rows(r).Label = "ID_CW" : r += 1
                .RowHeader.Rows(r).Label = "ID_Fat" : r += 1
                .RowHeader.Rows(r).Label = "ID_Glycerol" : r += 1
                .RowHeader.Rows(r).Label = "ID_Pigment" : r += 1
                .RowHeader.Rows(r).Label = "ID_TP" : r += 1
                ' Rows 65 to 72 are the ILE group.
                .RowHeader.Rows(r).Label = "ILE_Avg" : r += 1
                .RowHeader.Rows(r).Label = "ILE_CW" : r += 1
                .RowHeader.Rows(r).Label = "ILE_Lact" : r += 1
                .RowHeader.Rows(r).Label = "ILE_Maint" : r += 1
                .RowHeader.Rows(r).Label = "ILE_Milk" : r += 1
                .RowHeader.Rows(r).Label = "ILE_NCW" : r += 1
                .RowHeader.Rows(r).Label = "ILE_Preg" : r += 1
                .RowHeader.Rows(r).Label = "ILE_Tissue" : r += 1
                ' Rows 73 to 82 are the Kb A/B pairs for 161, 181 Cis, 181 Trans, 182 and 183.
                .RowHeader.Rows(r).Label = "Kb161_A" : r += 1
                .RowHeader.Rows(r).Label = "Kb161_B" : r += 1
                .RowHeader.Rows(r).Label = "Kb181_Cis_A" : r += 1
                .RowHeader.Rows(r).Label = "Kb181_Cis_B" : r += 1
                .RowHeader.Rows(r).Label = "Kb181_Trans_A" : r += 1
                .RowHeader.Rows(r).Label = "Kb181_Trans_B" : r += 1
                .RowHeader.Rows(r).Label = "Kb182_A" : r += 1
                .RowHeader.Rows(r).Label = "Kb182_B" : r += 1
                .RowHeader.Rows(r).Label = "Kb183_A" : r += 1
                .RowHeader.Rows(r).Label = "Kb183_B" : r += 1
                ' Rows 83 and 84 are km_FC and km_NFC.
                .RowHeader.Rows(r).Label = "km_FC" : r += 1
                .RowHeader.Rows(r).Label = "km_NFC" : r += 1
                ' Rows 85 to 92 are the LEU group.
                .RowHeader.Rows(r).Label = "LEU_Avg" : r += 1
                .RowHeader.Rows(r).Label = "LEU_CW" : r += 1
                .RowHeader.Rows(r).Label = "LEU_Lact" : r += 1
                .RowHeader.Rows(r).Label = "LEU_Maint" : r += 1
                .RowHeader.Rows(r).Label = "LEU_Milk" : r += 1
                .RowHeader.Rows(r).Label = "LEU_NCW" : r += 1
                .RowHeader.Rows(r).Label = "LEU_Preg" : r += 1
                .RowHeader.Rows(r).Label = "LEU_Tissue" : r += 1
                ' Rows 93 to 100 are the LYS group.
                .RowHeader.Rows(r).Label = "LYS_Avg" : r += 1
                .RowHeader.Rows(r).Label = "LYS_CW" : r += 1
                .RowHeader.Rows(r).Label = "LYS_Lact" : r += 1
                .RowHeader.Rows(r).Label = "LYS_Maint" : r += 1
                .RowHeader.Rows(r).Label = "LYS_Milk" : r += 1
                .RowHeader.Rows(r).Label = "LYS_NCW" : r += 1
                .RowHeader.Rows(r).Label = "LYS_Preg" : r += 1
                .RowHeader.Rows(r).Label = "LYS_Tissue" : r += 1
                ' Rows 101 to 103 are Maint_NP_to_MP and the two ME_Lact constants (Dairy, then
                ' NonDairy).
                .RowHeader.Rows(r).Label = "Maint_NP_to_MP" : r += 1
                .RowHeader.Rows(r).Label = "ME_Lact_Dairy_Constant" : r += 1
                .RowHeader.Rows(r).Label = "ME_Lact_NonDairy_Constant" : r += 1
                ' Rows 104 to 111 are the MET group.
                .RowHeader.Rows(r).Label = "MET_Avg" : r += 1
                .RowHeader.Rows(r).Label = "MET_CW" : r += 1
                .RowHeader.Rows(r).Label = "MET_Lact" : r += 1
                .RowHeader.Rows(r).Label = "MET_Maint" : r += 1
                .RowHeader.Rows(r).Label = "MET_Milk" : r += 1
                .RowHeader.Rows(r).Label = "MET_NCW" : r += 1
                .RowHeader.Rows(r).Label = "MET_Preg" : r += 1
                .RowHeader.Rows(r).Label = "MET_Tissue" : r += 1
                ' Rows 112 to 115 are the four N_ constants (Feed, Micro, Milk, Tissue).
                .RowHeader.Rows(r).Label = "N_Feed_Constant" : r += 1
                .RowHeader.Rows(r).Label = "N_Micro_Constant" : r += 1
                .RowHeader.Rows(r).Label = "N_Milk_Constant" : r += 1
                .RowHeader.Rows(r).Label = "N_Tissue_Constant" : r += 1
                ' Rows 116 and 117 are NE_Lact_Constant and NELact_to_MELact_Beef.
                .RowHeader.Rows(r).Label = "NE_Lact_Constant" : r += 1
                .RowHeader.Rows(r).Label = "NELact_to_MELact_Beef" : r += 1
                ' Rows 118 to 132 are the NFC group. It has the same fifteen-entry layout as the
                ' FC group at rows 29 to 43, so the two blocks line up entry for entry.
                .RowHeader.Rows(r).Label = "NFC_Ash" : r += 1
                .RowHeader.Rows(r).Label = "NFC_CHO" : r += 1
                .RowHeader.Rows(r).Label = "NFC_CP" : r += 1
                .RowHeader.Rows(r).Label = "NFC_CW" : r += 1
                .RowHeader.Rows(r).Label = "NFC_Fat" : r += 1
                ' NFC_ID_Ash starts the NFC_ID block at row 123; the block ends with NFC_ID_TP at
                ' row 128.
                .RowHeader.Rows(r).Label = "NFC_ID_Ash" : r += 1
                .RowHeader.Rows(r).Label = "NFC_ID_BNA" : r += 1
                .RowHeader.Rows(r).Label = "NFC_ID_CHO" : r += 1
                .RowHeader.Rows(r).Label = "NFC_ID_CW" : r += 1
                .RowHeader.Rows(r).Label = "NFC_ID_Fat" : r += 1
                .RowHeader.Rows(r).Label = "NFC_ID_TP" : r += 1
                .RowHeader.Rows(r).Label = "NFC_NA" : r += 1
                .RowHeader.Rows(r).Label = "NFC_StarchLike" : r += 1
                .RowHeader.Rows(r).Label = "NFC_Sugar" : r += 1
                .RowHeader.Rows(r).Label = "NFC_TP" : r += 1
                ' Rows 133 and 134 are the Beef and Dairy NPLact_to_MPLact ratios.
                .RowHeader.Rows(r).Label = "NPLact_to_MPLact_Beef" : r += 1
                .RowHeader.Rows(r).Label = "NPLact_to_MPLact_Dairy" : r += 1
                ' Rows 135 to 142 are the PHE group.
                .RowHeader.Rows(r).Label = "PHE_Avg" : r += 1
                .RowHeader.Rows(r).Label = "PHE_CW" : r += 1
                .RowHeader.Rows(r).Label = "PHE_Lact" : r += 1
                .RowHeader.Rows(r).Label = "PHE_Maint" : r += 1
                .RowHeader.Rows(r).Label = "PHE_Milk" : r += 1
                .RowHeader.Rows(r).Label = "PHE_NCW" : r += 1
                .RowHeader.Rows(r).Label = "PHE_Preg" : r += 1
                .RowHeader.Rows(r).Label = "PHE_Tissue" : r += 1
                ' Rows 143 to 152 are the ten Rumen_FFA_Digest values, C_Other first and then in
                ' carbon-number order.
                .RowHeader.Rows(r).Label = "Rumen_FFA_Digest_C_Other" : r += 1
                .RowHeader.Rows(r).Label = "Rumen_FFA_Digest_C12" : r += 1
                .RowHeader.Rows(r).Label = "Rumen_FFA_Digest_C14" : r += 1
                .RowHeader.Rows(r).Label = "Rumen_FFA_Digest_C16_0" : r += 1
                .RowHeader.Rows(r).Label = "Rumen_FFA_Digest_C16_1" : r += 1
                .RowHeader.Rows(r).Label = "Rumen_FFA_Digest_C18_0" : r += 1
                .RowHeader.Rows(r).Label = "Rumen_FFA_Digest_C18_1_Cis" : r += 1
                .RowHeader.Rows(r).Label = "Rumen_FFA_Digest_C18_1_Trans" : r += 1
                .RowHeader.Rows(r).Label = "Rumen_FFA_Digest_C18_2" : r += 1
                .RowHeader.Rows(r).Label = "Rumen_FFA_Digest_C18_3" : r += 1
                ' Rows 153 and 154 are Rumen_kd_Glycerol and Rumen_kd_Pigment.
                .RowHeader.Rows(r).Label = "Rumen_kd_Glycerol" : r += 1
                .RowHeader.Rows(r).Label = "Rumen_kd_Pigment" : r += 1
                ' Rows 155 to 158 are the four RumenFA values, with the same suffixes as the FtCHO
                ' rows 45 to 48.
                .RowHeader.Rows(r).Label = "RumenFA_C_Other" : r += 1
                .RowHeader.Rows(r).Label = "RumenFA_C16_0" : r += 1
                .RowHeader.Rows(r).Label = "RumenFA_C16_1" : r += 1
                .RowHeader.Rows(r).Label = "RumenFA_C18_0" : r += 1
                ' Rows 159 to 166 are the Target lactation values, alternating Beef and Dairy for
                ' 1st, 2nd, 3rd and gt3rd.
                .RowHeader.Rows(r).Label = "Target_1st_Lact_Beef" : r += 1
                .RowHeader.Rows(r).Label = "Target_1st_Lact_Dairy" : r += 1
                .RowHeader.Rows(r).Label = "Target_2nd_Lact_Beef" : r += 1
                .RowHeader.Rows(r).Label = "Target_2nd_Lact_Dairy" : r += 1
                .RowHeader.Rows(r).Label = "Target_3rd_Lact_Beef" : r += 1
                .RowHeader.Rows(r).Label = "Target_3rd_Lact_Dairy" : r += 1
                .RowHeader.Rows(r).Label = "Target_gt3rd_Lact_Beef" : r += 1
                .RowHeader.Rows(r).Label = "Target_gt3rd_Lact_Dairy" : r += 1
                ' Rows 167 to 174 are the THR group.
                .RowHeader.Rows(r).Label = "THR_Avg" : r += 1
                .RowHeader.Rows(r).Label = "THR_CW" : r += 1
                .RowHeader.Rows(r).Label = "THR_Lact" : r += 1
                .RowHeader.Rows(r).Label = "THR_Maint" : r += 1
                .RowHeader.Rows(r).Label = "THR_Milk" : r += 1
                .RowHeader.Rows(r).Label = "THR_NCW" : r += 1
                .RowHeader.Rows(r).Label = "THR_Preg" : r += 1
                .RowHeader.Rows(r).Label = "THR_Tissue" : r += 1
                ' Rows 175 to 182 are the TRP group.
                .RowHeader.Rows(r).Label = "TRP_Avg" : r += 1
                .RowHeader.Rows(r).Label = "TRP_CW" : r += 1
                .RowHeader.Rows(r).Label = "TRP_Lact" : r += 1
                .RowHeader.Rows(r).Label = "TRP_Maint" : r += 1
                .RowHeader.Rows(r).Label = "TRP_Milk" : r += 1
                .RowHeader.Rows(r).Label = "TRP_NCW" : r += 1
                .RowHeader.Rows(r).Label = "TRP_Preg" : r += 1
                .RowHeader.Rows(r).Label = "TRP_Tissue" : r += 1
                ' Rows 183 to 190 are the VAL group, the last amino-acid block.
                .RowHeader.Rows(r).Label = "VAL_Avg" : r += 1
                .RowHeader.Rows(r).Label = "VAL_CW" : r += 1
                .RowHeader.Rows(r).Label = "VAL_Lact" : r += 1
                .RowHeader.Rows(r).Label = "VAL_Maint" : r += 1
                .RowHeader.Rows(r).Label = "VAL_Milk" : r += 1
                .RowHeader.Rows(r).Label = "VAL_NCW" : r += 1
                .RowHeader.Rows(r).Label = "VAL_Preg" : r += 1
                .RowHeader.Rows(r).Label = "VAL_Tissue" : r += 1
                ' Row 191 is Week_of_Peak_Lact; it is numeric like its neighbours.
                .RowHeader.Rows(r).Label = "Week_of_Peak_Lact" : r += 1
                ' Rows 192 and 193 are Yld_FC and Yld_NFC.
                .RowHeader.Rows(r).Label = "Yld_FC" : r += 1
                .RowHeader.Rows(r).Label = "Yld_NFC" : r += 1
                ' Row 194 is a True/False switch placed after the alphabetical block, so its value
                ' line below uses the combo cell type again.
                .RowHeader.Rows(r).Label = "MVA_kp_Switch" : r += 1
                ' Row 195 is the last row. After this statement r is 196, which equals Rows.Count.
                .RowHeader.Rows(r).Label = "NFC_Peptide_N_To_NFCBact_N" : r += 1

                ' Restarting at 0 makes the second pass walk the same rows in the same order as
                ' the labels. Each row gets two statements, cell type and then value, so the order
                ' of the pairs must mirror the label list exactly.
                r = 0
                ' Rows 0 to 4 share one True/False combo cell type. Values go in as Booleans
                ' through CBool, so holdVal for these rows holds a Boolean when an edit starts.
                .Cells(r, 0).CellType = CType(ComboBoxTrueFalse_CT, FarPoint.Win.Spread.CellType.ICellType)
                .Cells(r, 0).Value = CBool(Settings.Use_Avg_Bact_AA_Comp) : r += 1
                .Cells(r, 0).CellType = CType(ComboBoxTrueFalse_CT, FarPoint.Win.Spread.CellType.ICellType)
                .Cells(r, 0).Value = CBool(Settings.Use_Bact_Ash_Adjust) : r += 1
                .Cells(r, 0).CellType = CType(ComboBoxTrueFalse_CT, FarPoint.Win.Spread.CellType.ICellType)
                .Cells(r, 0).Value = CBool(Settings.Use_Fat_Model) : r += 1
                .Cells(r, 0).CellType = CType(ComboBoxTrueFalse_CT, FarPoint.Win.Spread.CellType.ICellType)
                .Cells(r, 0).Value = CBool(Settings.UseVersion5PeptideModel) : r += 1
                .Cells(r, 0).CellType = CType(ComboBoxTrueFalse_CT, FarPoint.Win.Spread.CellType.ICellType)
                .Cells(r, 0).Value = CBool(Settings.Use_Pitt_CHO_B3_kd_Adj) : r += 1
                ' Row 5 gets the Protein-B3 kd combo, with the Settings value converted to a
                ' string so it can match one of the two combo strings.
                .Cells(r, 0).CellType = CType(ComboBoxProteinB3kd_CT, FarPoint.Win.Spread.CellType.ICellType)
                .Cells(r, 0).Value = CStr(Settings.Protein_B3_kd) : r += 1
                ' Row 6 gets the passage-rate combo, with the Settings value converted to a
                ' string.
                .Cells(r, 0).CellType = CType(ComboBoxPsgRateEquation_CT, FarPoint.Win.Spread.CellType.ICellType)
                .Cells(r, 0).Value = CStr(Settings.PsgRateEquation) : r += 1
                ' From row 7 onward, each numeric row shares the same Decimal4Cell cell type, and
                ' the Settings value is assigned with no conversion. Whatever type that property
                ' has becomes the type Input_Check later compares against.
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.AA_Digest_CW : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.AA_Digest_NCW : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                ' Rows 9 to 16 load the ARG values. Each pair here must sit at the same position
                ' as its label, or a row would show one setting's value under another's name.
                .Cells(r, 0).Value = Settings.ARG_Avg : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.ARG_CW : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.ARG_Lact : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.ARG_Maint : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.ARG_Milk : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.ARG_NCW : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.ARG_Preg : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.ARG_Tissue : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                ' Rows 17 and 18 load the two Beef_Milk_Adj values.
                .Cells(r, 0).Value = Settings.Beef_Milk_Adj_24mo : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.Beef_Milk_Adj_36mo : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                ' Rows 19 to 22 load the BeefNRC and Bell pregnancy ratios, in the same order as
                ' their labels.
                .Cells(r, 0).Value = Settings.BeefNRC_Preg_NE_to_ME : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.BeefNRC_Preg_NP_to_MP : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.Bell_Preg_NE_to_ME : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.Bell_Preg_NP_to_MP : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                ' Rows 23 to 26 load the Coeff values.
                .Cells(r, 0).Value = Settings.Coeff_Flat : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.Coeff_Position : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.Coeff_Slope : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.Coeff_Standing : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                ' Rows 27 and 28 load DE_Constant and Fat_TDN_Constant.
                .Cells(r, 0).Value = Settings.DE_Constant : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.Fat_TDN_Constant : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                ' Rows 29 to 43 load the FC group. The cell-type line comes first in every pair,
                ' so the value is entered into a cell that already has its numeric type.
                .Cells(r, 0).Value = Settings.FC_Ash : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.FC_CHO : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.FC_CP : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.FC_CW : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.FC_Fat : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                ' The FC_ID values fill rows 34 to 39.
                .Cells(r, 0).Value = Settings.FC_ID_Ash : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.FC_ID_BNA : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.FC_ID_CHO : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.FC_ID_CW : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.FC_ID_Fat : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.FC_ID_TP : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.FC_NA : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.FC_StarchLike : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.FC_Sugar : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.FC_TP : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                ' Row 44 loads Feed_ID_Ash.
                .Cells(r, 0).Value = Settings.Feed_ID_Ash : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                ' Rows 45 to 48 load the FtCHO values.
                .Cells(r, 0).Value = Settings.FtCHO_C_Other : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.FtCHO_C16_0 : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.FtCHO_C16_1 : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.FtCHO_C18_0 : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                ' Rows 49 to 56 load the HIS group.
                .Cells(r, 0).Value = Settings.HIS_Avg : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.HIS_CW : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.HIS_Lact : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.HIS_Maint : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.HIS_Milk : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.HIS_NCW : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.HIS_Preg : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.HIS_Tissue : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                ' Rows 57 to 64 load the ID values.
                .Cells(r, 0).Value = Settings.ID_Ash : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.ID_BNA : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.ID_CHO : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.ID_CW : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.ID_Fat : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.ID_Glycerol : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.ID_Pigment : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.ID_TP : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                ' Rows 65 to 72 load the ILE group.
                .Cells(r, 0).Value = Settings.ILE_Avg : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.ILE_CW : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.ILE_Lact : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.ILE_Maint : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.ILE_Milk : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.ILE_NCW : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.ILE_Preg : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.ILE_Tissue : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                ' Rows 73 to 82 load the ten Kb values, in A/B order for each pair.
                .Cells(r, 0).Value = Settings.Kb161_A : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.Kb161_B : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.Kb181_Cis_A : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.Kb181_Cis_B : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.Kb181_Trans_A : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.Kb181_Trans_B : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.Kb182_A : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.Kb182_B : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.Kb183_A : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.Kb183_B : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                ' Rows 83 and 84 load km_FC and km_NFC.
                .Cells(r, 0).Value = Settings.km_FC : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.km_NFC : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                ' Rows 85 to 92 load the LEU group.
                .Cells(r, 0).Value = Settings.LEU_Avg : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.LEU_CW : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.LEU_Lact : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.LEU_Maint : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.LEU_Milk : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.LEU_NCW : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.LEU_Preg : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.LEU_Tissue : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                ' Rows 93 to 100 load the LYS group.
                .Cells(r, 0).Value = Settings.LYS_Avg : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.LYS_CW : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.LYS_Lact : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.LYS_Maint : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.LYS_Milk : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.LYS_NCW : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.LYS_Preg : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.LYS_Tissue : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                ' Rows 101 to 103 load Maint_NP_to_MP and the two ME_Lact constants.
                .Cells(r, 0).Value = Settings.Maint_NP_to_MP : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.ME_Lact_Dairy_Constant : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.ME_Lact_NonDairy_Constant : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                ' Rows 104 to 111 load the MET group.
                .Cells(r, 0).Value = Settings.MET_Avg : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.MET_CW : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.MET_Lact : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.MET_Maint : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.MET_Milk : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.MET_NCW : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.MET_Preg : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.MET_Tissue : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                ' Rows 112 to 115 load the four N_ constants.
                .Cells(r, 0).Value = Settings.N_Feed_Constant : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.N_Micro_Constant : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.N_Milk_Constant : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.N_Tissue_Constant : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                ' Rows 116 and 117 load NE_Lact_Constant and NELact_to_MELact_Beef.
                .Cells(r, 0).Value = Settings.NE_Lact_Constant : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.NELact_to_MELact_Beef : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                ' Rows 118 to 132 load the NFC group, in the same layout as the FC rows.
                .Cells(r, 0).Value = Settings.NFC_Ash : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.NFC_CHO : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.NFC_CP : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.NFC_CW : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.NFC_Fat : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                ' The NFC_ID values fill rows 123 to 128.
                .Cells(r, 0).Value = Settings.NFC_ID_Ash : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.NFC_ID_BNA : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.NFC_ID_CHO : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.NFC_ID_CW : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.NFC_ID_Fat : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.NFC_ID_TP : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.NFC_NA : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.NFC_StarchLike : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.NFC_Sugar : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.NFC_TP : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                ' Rows 133 and 134 load the NPLact_to_MPLact ratios.
                .Cells(r, 0).Value = Settings.NPLact_to_MPLact_Beef : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.NPLact_to_MPLact_Dairy : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                ' Rows 135 to 142 load the PHE group.
                .Cells(r, 0).Value = Settings.PHE_Avg : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.PHE_CW : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.PHE_Lact : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.PHE_Maint : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.PHE_Milk : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.PHE_NCW : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.PHE_Preg : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.PHE_Tissue : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                ' Rows 143 to 152 load the Rumen_FFA_Digest values.
                .Cells(r, 0).Value = Settings.Rumen_FFA_Digest_C_Other : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.Rumen_FFA_Digest_C12 : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.Rumen_FFA_Digest_C14 : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.Rumen_FFA_Digest_C16_0 : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.Rumen_FFA_Digest_C16_1 : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.Rumen_FFA_Digest_C18_0 : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.Rumen_FFA_Digest_C18_1_Cis : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.Rumen_FFA_Digest_C18_1_Trans : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.Rumen_FFA_Digest_C18_2 : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.Rumen_FFA_Digest_C18_3 : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                ' Rows 153 and 154 load the two Rumen_kd values.
                .Cells(r, 0).Value = Settings.Rumen_kd_Glycerol : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.Rumen_kd_Pigment : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                ' Rows 155 to 158 load the RumenFA values.
                .Cells(r, 0).Value = Settings.RumenFA_C_Other : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.RumenFA_C16_0 : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.RumenFA_C16_1 : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.RumenFA_C18_0 : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                ' Rows 159 to 166 load the eight Target lactation values, alternating Beef and
                ' Dairy.
                .Cells(r, 0).Value = Settings.Target_1st_Lact_Beef : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.Target_1st_Lact_Dairy : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.Target_2nd_Lact_Beef : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.Target_2nd_Lact_Dairy : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.Target_3rd_Lact_Beef : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.Target_3rd_Lact_Dairy : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.Target_gt3rd_Lact_Beef : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.Target_gt3rd_Lact_Dairy : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                ' Rows 167 to 174 load the THR group.
                .Cells(r, 0).Value = Settings.THR_Avg : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.THR_CW : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.THR_Lact : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.THR_Maint : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.THR_Milk : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.THR_NCW : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.THR_Preg : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.THR_Tissue : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                ' Rows 175 to 182 load the TRP group.
                .Cells(r, 0).Value = Settings.TRP_Avg : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.TRP_CW : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.TRP_Lact : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.TRP_Maint : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.TRP_Milk : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.TRP_NCW : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.TRP_Preg : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.TRP_Tissue : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                ' Rows 183 to 190 load the VAL group.
                .Cells(r, 0).Value = Settings.VAL_Avg : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.VAL_CW : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.VAL_Lact : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.VAL_Maint : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.VAL_Milk : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.VAL_NCW : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.VAL_Preg : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.VAL_Tissue : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                ' Row 191 loads Week_of_Peak_Lact into a numeric cell.
                .Cells(r, 0).Value = Settings.Week_of_Peak_Lact : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                ' Rows 192 and 193 load the two Yld values.
                .Cells(r, 0).Value = Settings.Yld_FC : r += 1
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.Yld_NFC : r += 1
                ' Row 194 switches back to the shared True/False combo. Its value goes in through
                ' CBool so it matches the Boolean handling in Input_Check.
                .Cells(r, 0).CellType = CType(ComboBoxTrueFalse_CT, FarPoint.Win.Spread.CellType.ICellType)
                .Cells(r, 0).Value = CBool(Settings.MVA_kp_Switch) : r += 1
                ' Row 195, the final pair; r ends at 196, one past the last row.
                .Cells(r, 0).CellType = Decimal4Cell
                .Cells(r, 0).Value = Settings.NFC_Peptide_N_To_NFCBact_N : r += 1

                ' With a single value column, the column header adds nothing; the row-header
                ' labels serve as the setting names.
                .ColumnHeader.Visible = False
                ' The label column is widened to 110% of the width its longest label needs. For
                ' example, a preferred width of 200 gives 220, which leaves a margin after the
                ' text.
                .RowHeader.Columns(0).Width = CSng(1.1 * .RowHeader.Columns(0).GetPreferredWidth)
                ' The value column gets 150% of its preferred width, leaving room for the combo
                ' button and for longer numbers typed during an edit.
                .Columns(0).Width = CSng(1.5 * .Columns(0).GetPreferredWidth)

                ' The range runs from (0, 0) to (Rows.Count − 1, Columns.Count − 1), which is
                ' (195, 0) here. Both alignments therefore cover every value cell, whatever cell
                ' type it has.
                .Cells(0, 0, .Rows.Count - 1, .Columns.Count - 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                .Cells(0, 0, .Rows.Count - 1, .Columns.Count - 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center

                ' The form width is 105% of the two column widths. For example, 220 + 90 = 310,
                ' times 1.05 gives 325.5, which CInt rounds to 326. The form therefore tracks the
                ' label lengths rather than the designer's size of 392.
                Dim formWidth As Integer = CInt(1.05 * (.RowHeader.Columns(0).Width + .Columns(0).Width))
                ' The height follows the main form: 80% of its client height, so a 700-pixel main
                ' form gives 560. Rows beyond that height are reached by scrolling the grid.
                Dim formHeight As Integer = CInt(0.8 * CNCPS_Main.MainForm.ClientSize.Height)
                Me.ClientSize = New System.Drawing.Size(formWidth, formHeight)
                ' Places the form 20 pixels from the left and 10 from the top.
                Me.Location = New System.Drawing.Point(20, 10)
            End With
        End With
        ' Cleared only after every row, size and position step above has run.
        SettingUp = False
    End Sub
    '***************************************************************************
    Private Sub fpAdvDefaults_EditModeOn(ByVal sender As Object, ByVal e As EventArgs) Handles fpAdvDefaults.EditModeOn
        '***************************************************************************
        'Purpose: This sub stores the active cell's value when spread edit mode turns on.
        'Inputs: sender and EventArgs
        '***************************************************************************
        holdVal = fpAdvDefaults.ActiveSheet.ActiveCell.Value
    End Sub
    '***************************************************************************
    Private Sub fpAdvDefaults_EditModeOff(ByVal sender As Object, ByVal e As EventArgs) Handles fpAdvDefaults.EditModeOff
        '***************************************************************************
        'Purpose: This sub checks the input which changed the mode of the active cell,
        'it restores the holdVal if the input is invalud.
        'Inputs: sender and EventArgs
        '***************************************************************************
        Dim errMsg As String = "OK"

        ' Input_Check both checks the value and stores it in Settings. When it returns "OK", the
        ' new value is already live in Settings; the grid and Settings stay in step without a
        ' separate save step.
        errMsg = Input_Check(fpAdvDefaults.ActiveSheet.ActiveCell)
        ' Any result other than "OK" is an exception message from a failed conversion or setter.
        ' The string "OK" itself serves as the success marker.
        If errMsg <> "OK" Then
            ' Restores the value captured when editing started. When the conversion threw, the
            ' Settings assignment never ran, so the cell and Settings again show the same value.
            fpAdvDefaults.ActiveSheet.ActiveCell.Value = holdVal
            ' The user sees the exception's own text as the explanation, under the title "Invalid
            ' Entry".
            MsgBox(errMsg, MsgBoxStyle.Information, "Invalid Entry")
        End If
    End Sub

    '***************************************************************************
    Private Function Input_Check(ByVal ATcell As FarPoint.Win.Spread.Cell) As String
        '***************************************************************************
        'Purpose: This sub checks the inputs for specific data ranges.
        'Inputs: ATcell
        'Returns:  A string for informational or error catching purposes.
        '***************************************************************************
        Dim errMsg As String
        ' The row's header label is the dispatch key, so each Case string below must match the
        ' label text in SetUp character for character.
        Dim ATrowLabel As String = ATcell.Row.Label
        ' The value is kept as Object so that one path handles Boolean, string and numeric rows;
        ' the conversion happens later inside the matching Case.
        Dim ATval As Object = ATcell.Value

        ' The grid gives a typed number as Double and a combo pick as String, while the cells hold
        ' the Single, Boolean or String of the setting; the edit is brought to the held type first.
        If ATval IsNot Nothing AndAlso holdVal IsNot Nothing Then ATval = Convert.ChangeType(ATval, holdVal.GetType())
        ' Goes on only when the edited value has the same runtime type name as the value captured
        ' at edit start. For example, holdVal "Single" and ATval "Single" continue. When the names
        ' differ (a cleared cell), "OK" is returned and nothing is written to Settings.
        If TypeName(ATval) <> TypeName(holdVal) Then Return "OK"
        ' An unchanged value returns "OK" without rewriting Settings. Comparing two Object values
        ' with = is a late-bound comparison, which requires Option Strict to be off for this file.
        If ATval = holdVal Then Return "OK"

        ' Covers both the CBool/CSng/CStr conversion and the Settings property assignment, so a
        ' failure in either becomes a message instead of an unhandled exception.
        Try
            ' There is no Case Else. A label with no matching Case falls through and returns "OK"
            ' with nothing stored.
            Select Case ATrowLabel
                ' Rows 0 to 4 convert with CBool. The Case order follows the row order (row i is
                ' the Case at position i), which makes it easy to check a new setting against the
                ' label list.
                Case "Use Average Bacterial AA Composition?"
                    Settings.Use_Avg_Bact_AA_Comp = CBool(ATval)
                Case "Use Bacterial Ash Adjustment?"
                    Settings.Use_Bact_Ash_Adjust = CBool(ATval)
                Case "Use Fat Model?"
                    Settings.Use_Fat_Model = CBool(ATval)
                Case "Use Version 5 Peptide Model?"
                    Settings.UseVersion5PeptideModel = CBool(ATval)
                Case "Use Pitt CHO-B3-kd Adj?"
                    Settings.Use_Pitt_CHO_B3_kd_Adj = CBool(ATval)
                ' Rows 5 and 6 store the selected combo text with CStr, so the exact combo strings
                ' in SetUp become the Settings values.
                Case "Protein-B3 kd"
                    Settings.Protein_B3_kd = CStr(ATval)
                Case "Passage Rate Equation"
                    Settings.PsgRateEquation = CStr(ATval)
                ' From here each numeric row stores CSng of the cell value. For example, an entry
                ' of 0.123456789 is stored as the nearest single-precision value, about 0.1234568,
                ' so precision beyond about seven digits is lost.
                Case "AA_Digest_CW"
                    Settings.AA_Digest_CW = CSng(ATval)
                Case "AA_Digest_NCW"
                    Settings.AA_Digest_NCW = CSng(ATval)
                ' ARG rows 9 to 16. Each Case assigns only its own property, so an edit changes
                ' exactly one setting.
                Case "ARG_Avg"
                    Settings.ARG_Avg = CSng(ATval)
                Case "ARG_CW"
                    Settings.ARG_CW = CSng(ATval)
                Case "ARG_Lact"
                    Settings.ARG_Lact = CSng(ATval)
                Case "ARG_Maint"
                    Settings.ARG_Maint = CSng(ATval)
                Case "ARG_Milk"
                    Settings.ARG_Milk = CSng(ATval)
                Case "ARG_NCW"
                    Settings.ARG_NCW = CSng(ATval)
                Case "ARG_Preg"
                    Settings.ARG_Preg = CSng(ATval)
                Case "ARG_Tissue"
                    Settings.ARG_Tissue = CSng(ATval)
                ' Beef_Milk_Adj rows 17 and 18.
                Case "Beef_Milk_Adj_24mo"
                    Settings.Beef_Milk_Adj_24mo = CSng(ATval)
                Case "Beef_Milk_Adj_36mo"
                    Settings.Beef_Milk_Adj_36mo = CSng(ATval)
                ' Pregnancy ratio rows 19 to 22, BeefNRC first and then Bell.
                Case "BeefNRC_Preg_NE_to_ME"
                    Settings.BeefNRC_Preg_NE_to_ME = CSng(ATval)
                Case "BeefNRC_Preg_NP_to_MP"
                    Settings.BeefNRC_Preg_NP_to_MP = CSng(ATval)
                Case "Bell_Preg_NE_to_ME"
                    Settings.Bell_Preg_NE_to_ME = CSng(ATval)
                Case "Bell_Preg_NP_to_MP"
                    Settings.Bell_Preg_NP_to_MP = CSng(ATval)
                ' Coeff rows 23 to 26.
                Case "Coeff_Flat"
                    Settings.Coeff_Flat = CSng(ATval)
                Case "Coeff_Position"
                    Settings.Coeff_Position = CSng(ATval)
                Case "Coeff_Slope"
                    Settings.Coeff_Slope = CSng(ATval)
                Case "Coeff_Standing"
                    Settings.Coeff_Standing = CSng(ATval)
                ' Rows 27 and 28, DE_Constant and Fat_TDN_Constant.
                Case "DE_Constant"
                    Settings.DE_Constant = CSng(ATval)
                Case "Fat_TDN_Constant"
                    Settings.Fat_TDN_Constant = CSng(ATval)
                ' FC rows 29 to 43. A value CSng cannot convert throws here, and the property
                ' keeps its previous value.
                Case "FC_Ash"
                    Settings.FC_Ash = CSng(ATval)
                Case "FC_CHO"
                    Settings.FC_CHO = CSng(ATval)
                Case "FC_CP"
                    Settings.FC_CP = CSng(ATval)
                Case "FC_CW"
                    Settings.FC_CW = CSng(ATval)
                Case "FC_Fat"
                    Settings.FC_Fat = CSng(ATval)
                ' FC_ID rows 34 to 39.
                Case "FC_ID_Ash"
                    Settings.FC_ID_Ash = CSng(ATval)
                Case "FC_ID_BNA"
                    Settings.FC_ID_BNA = CSng(ATval)
                Case "FC_ID_CHO"
                    Settings.FC_ID_CHO = CSng(ATval)
                Case "FC_ID_CW"
                    Settings.FC_ID_CW = CSng(ATval)
                Case "FC_ID_Fat"
                    Settings.FC_ID_Fat = CSng(ATval)
                Case "FC_ID_TP"
                    Settings.FC_ID_TP = CSng(ATval)
                Case "FC_NA"
                    Settings.FC_NA = CSng(ATval)
                Case "FC_StarchLike"
                    Settings.FC_StarchLike = CSng(ATval)
                Case "FC_Sugar"
                    Settings.FC_Sugar = CSng(ATval)
                Case "FC_TP"
                    Settings.FC_TP = CSng(ATval)
                ' Feed_ID_Ash, row 44.
                Case "Feed_ID_Ash"
                    Settings.Feed_ID_Ash = CSng(ATval)
                ' FtCHO rows 45 to 48.
                Case "FtCHO_C_Other"
                    Settings.FtCHO_C_Other = CSng(ATval)
                Case "FtCHO_C16_0"
                    Settings.FtCHO_C16_0 = CSng(ATval)
                Case "FtCHO_C16_1"
                    Settings.FtCHO_C16_1 = CSng(ATval)
                Case "FtCHO_C18_0"
                    Settings.FtCHO_C18_0 = CSng(ATval)
                ' HIS rows 49 to 56.
                Case "HIS_Avg"
                    Settings.HIS_Avg = CSng(ATval)
                Case "HIS_CW"
                    Settings.HIS_CW = CSng(ATval)
                Case "HIS_Lact"
                    Settings.HIS_Lact = CSng(ATval)
                Case "HIS_Maint"
                    Settings.HIS_Maint = CSng(ATval)
                Case "HIS_Milk"
                    Settings.HIS_Milk = CSng(ATval)
                Case "HIS_NCW"
                    Settings.HIS_NCW = CSng(ATval)
                Case "HIS_Preg"
                    Settings.HIS_Preg = CSng(ATval)
                Case "HIS_Tissue"
                    Settings.HIS_Tissue = CSng(ATval)
                ' ID rows 57 to 64.
                Case "ID_Ash"
                    Settings.ID_Ash = CSng(ATval)
                Case "ID_BNA"
                    Settings.ID_BNA = CSng(ATval)
                Case "ID_CHO"
                    Settings.ID_CHO = CSng(ATval)
                Case "ID_CW"
                    Settings.ID_CW = CSng(ATval)
                Case "ID_Fat"
                    Settings.ID_Fat = CSng(ATval)
                Case "ID_Glycerol"
                    Settings.ID_Glycerol = CSng(ATval)
                Case "ID_Pigment"
                    Settings.ID_Pigment = CSng(ATval)
                Case "ID_TP"
                    Settings.ID_TP = CSng(ATval)
                ' ILE rows 65 to 72.
                Case "ILE_Avg"
                    Settings.ILE_Avg = CSng(ATval)
                Case "ILE_CW"
                    Settings.ILE_CW = CSng(ATval)
                Case "ILE_Lact"
                    Settings.ILE_Lact = CSng(ATval)
                Case "ILE_Maint"
                    Settings.ILE_Maint = CSng(ATval)
                Case "ILE_Milk"
                    Settings.ILE_Milk = CSng(ATval)
                Case "ILE_NCW"
                    Settings.ILE_NCW = CSng(ATval)
                Case "ILE_Preg"
                    Settings.ILE_Preg = CSng(ATval)
                Case "ILE_Tissue"
                    Settings.ILE_Tissue = CSng(ATval)
                ' Kb rows 73 to 82. Both members of each A/B pair are edited independently;
                ' nothing here keeps them consistent with each other.
                Case "Kb161_A"
                    Settings.Kb161_A = CSng(ATval)
                Case "Kb161_B"
                    Settings.Kb161_B = CSng(ATval)
                Case "Kb181_Cis_A"
                    Settings.Kb181_Cis_A = CSng(ATval)
                Case "Kb181_Cis_B"
                    Settings.Kb181_Cis_B = CSng(ATval)
                Case "Kb181_Trans_A"
                    Settings.Kb181_Trans_A = CSng(ATval)
                Case "Kb181_Trans_B"
                    Settings.Kb181_Trans_B = CSng(ATval)
                Case "Kb182_A"
                    Settings.Kb182_A = CSng(ATval)
                Case "Kb182_B"
                    Settings.Kb182_B = CSng(ATval)
                Case "Kb183_A"
                    Settings.Kb183_A = CSng(ATval)
                Case "Kb183_B"
                    Settings.Kb183_B = CSng(ATval)
                ' km rows 83 and 84.
                Case "km_FC"
                    Settings.km_FC = CSng(ATval)
                Case "km_NFC"
                    Settings.km_NFC = CSng(ATval)
                ' LEU rows 85 to 92.
                Case "LEU_Avg"
                    Settings.LEU_Avg = CSng(ATval)
                Case "LEU_CW"
                    Settings.LEU_CW = CSng(ATval)
                Case "LEU_Lact"
                    Settings.LEU_Lact = CSng(ATval)
                Case "LEU_Maint"
                    Settings.LEU_Maint = CSng(ATval)
                Case "LEU_Milk"
                    Settings.LEU_Milk = CSng(ATval)
                Case "LEU_NCW"
                    Settings.LEU_NCW = CSng(ATval)
                Case "LEU_Preg"
                    Settings.LEU_Preg = CSng(ATval)
                Case "LEU_Tissue"
                    Settings.LEU_Tissue = CSng(ATval)
                ' LYS rows 93 to 100.
                Case "LYS_Avg"
                    Settings.LYS_Avg = CSng(ATval)
                Case "LYS_CW"
                    Settings.LYS_CW = CSng(ATval)
                Case "LYS_Lact"
                    Settings.LYS_Lact = CSng(ATval)
                Case "LYS_Maint"
                    Settings.LYS_Maint = CSng(ATval)
                Case "LYS_Milk"
                    Settings.LYS_Milk = CSng(ATval)
                Case "LYS_NCW"
                    Settings.LYS_NCW = CSng(ATval)
                Case "LYS_Preg"
                    Settings.LYS_Preg = CSng(ATval)
                Case "LYS_Tissue"
                    Settings.LYS_Tissue = CSng(ATval)
                ' Rows 101 to 103: Maint_NP_to_MP and the two ME_Lact constants.
                Case "Maint_NP_to_MP"
                    Settings.Maint_NP_to_MP = CSng(ATval)
                Case "ME_Lact_Dairy_Constant"
                    Settings.ME_Lact_Dairy_Constant = CSng(ATval)
                Case "ME_Lact_NonDairy_Constant"
                    Settings.ME_Lact_NonDairy_Constant = CSng(ATval)
                ' MET rows 104 to 111.
                Case "MET_Avg"
                    Settings.MET_Avg = CSng(ATval)
                Case "MET_CW"
                    Settings.MET_CW = CSng(ATval)
                Case "MET_Lact"
                    Settings.MET_Lact = CSng(ATval)
                Case "MET_Maint"
                    Settings.MET_Maint = CSng(ATval)
                Case "MET_Milk"
                    Settings.MET_Milk = CSng(ATval)
                Case "MET_NCW"
                    Settings.MET_NCW = CSng(ATval)
                Case "MET_Preg"
                    Settings.MET_Preg = CSng(ATval)
                Case "MET_Tissue"
                    Settings.MET_Tissue = CSng(ATval)
                ' N_ constant rows 112 to 115.
                Case "N_Feed_Constant"
                    Settings.N_Feed_Constant = CSng(ATval)
                Case "N_Micro_Constant"
                    Settings.N_Micro_Constant = CSng(ATval)
                Case "N_Milk_Constant"
                    Settings.N_Milk_Constant = CSng(ATval)
                Case "N_Tissue_Constant"
                    Settings.N_Tissue_Constant = CSng(ATval)
                ' Rows 116 and 117, NE_Lact_Constant and NELact_to_MELact_Beef.
                Case "NE_Lact_Constant"
                    Settings.NE_Lact_Constant = CSng(ATval)
                Case "NELact_to_MELact_Beef"
                    Settings.NELact_to_MELact_Beef = CSng(ATval)
                ' NFC rows 118 to 132, in the same order as the FC Cases above.
                Case "NFC_Ash"
                    Settings.NFC_Ash = CSng(ATval)
                Case "NFC_CHO"
                    Settings.NFC_CHO = CSng(ATval)
                Case "NFC_CP"
                    Settings.NFC_CP = CSng(ATval)
                Case "NFC_CW"
                    Settings.NFC_CW = CSng(ATval)
                Case "NFC_Fat"
                    Settings.NFC_Fat = CSng(ATval)
                ' NFC_ID rows 123 to 128.
                Case "NFC_ID_Ash"
                    Settings.NFC_ID_Ash = CSng(ATval)
                Case "NFC_ID_BNA"
                    Settings.NFC_ID_BNA = CSng(ATval)
                Case "NFC_ID_CHO"
                    Settings.NFC_ID_CHO = CSng(ATval)
                Case "NFC_ID_CW"
                    Settings.NFC_ID_CW = CSng(ATval)
                Case "NFC_ID_Fat"
                    Settings.NFC_ID_Fat = CSng(ATval)
                Case "NFC_ID_TP"
                    Settings.NFC_ID_TP = CSng(ATval)
                Case "NFC_NA"
                    Settings.NFC_NA = CSng(ATval)
                Case "NFC_StarchLike"
                    Settings.NFC_StarchLike = CSng(ATval)
                Case "NFC_Sugar"
                    Settings.NFC_Sugar = CSng(ATval)
                Case "NFC_TP"
                    Settings.NFC_TP = CSng(ATval)
                ' NPLact_to_MPLact rows 133 and 134.
                Case "NPLact_to_MPLact_Beef"
                    Settings.NPLact_to_MPLact_Beef = CSng(ATval)
                Case "NPLact_to_MPLact_Dairy"
                    Settings.NPLact_to_MPLact_Dairy = CSng(ATval)
                ' PHE rows 135 to 142.
                Case "PHE_Avg"
                    Settings.PHE_Avg = CSng(ATval)
                Case "PHE_CW"
                    Settings.PHE_CW = CSng(ATval)
                Case "PHE_Lact"
                    Settings.PHE_Lact = CSng(ATval)
                Case "PHE_Maint"
                    Settings.PHE_Maint = CSng(ATval)
                Case "PHE_Milk"
                    Settings.PHE_Milk = CSng(ATval)
                Case "PHE_NCW"
                    Settings.PHE_NCW = CSng(ATval)
                Case "PHE_Preg"
                    Settings.PHE_Preg = CSng(ATval)
                Case "PHE_Tissue"
                    Settings.PHE_Tissue = CSng(ATval)
                ' Rumen_FFA_Digest rows 143 to 152.
                Case "Rumen_FFA_Digest_C_Other"
                    Settings.Rumen_FFA_Digest_C_Other = CSng(ATval)
                Case "Rumen_FFA_Digest_C12"
                    Settings.Rumen_FFA_Digest_C12 = CSng(ATval)
                Case "Rumen_FFA_Digest_C14"
                    Settings.Rumen_FFA_Digest_C14 = CSng(ATval)
                Case "Rumen_FFA_Digest_C16_0"
                    Settings.Rumen_FFA_Digest_C16_0 = CSng(ATval)
                Case "Rumen_FFA_Digest_C16_1"
                    Settings.Rumen_FFA_Digest_C16_1 = CSng(ATval)
                Case "Rumen_FFA_Digest_C18_0"
                    Settings.Rumen_FFA_Digest_C18_0 = CSng(ATval)
                Case "Rumen_FFA_Digest_C18_1_Cis"
                    Settings.Rumen_FFA_Digest_C18_1_Cis = CSng(ATval)
                Case "Rumen_FFA_Digest_C18_1_Trans"
                    Settings.Rumen_FFA_Digest_C18_1_Trans = CSng(ATval)
                Case "Rumen_FFA_Digest_C18_2"
                    Settings.Rumen_FFA_Digest_C18_2 = CSng(ATval)
                Case "Rumen_FFA_Digest_C18_3"
                    Settings.Rumen_FFA_Digest_C18_3 = CSng(ATval)
                ' Rumen_kd rows 153 and 154.
                Case "Rumen_kd_Glycerol"
                    Settings.Rumen_kd_Glycerol = CSng(ATval)
                Case "Rumen_kd_Pigment"
                    Settings.Rumen_kd_Pigment = CSng(ATval)
                ' RumenFA rows 155 to 158.
                Case "RumenFA_C_Other"
                    Settings.RumenFA_C_Other = CSng(ATval)
                Case "RumenFA_C16_0"
                    Settings.RumenFA_C16_0 = CSng(ATval)
                Case "RumenFA_C16_1"
                    Settings.RumenFA_C16_1 = CSng(ATval)
                Case "RumenFA_C18_0"
                    Settings.RumenFA_C18_0 = CSng(ATval)
                ' Target lactation rows 159 to 166, Beef and Dairy alternating as in the label
                ' list.
                Case "Target_1st_Lact_Beef"
                    Settings.Target_1st_Lact_Beef = CSng(ATval)
                Case "Target_1st_Lact_Dairy"
                    Settings.Target_1st_Lact_Dairy = CSng(ATval)
                Case "Target_2nd_Lact_Beef"
                    Settings.Target_2nd_Lact_Beef = CSng(ATval)
                Case "Target_2nd_Lact_Dairy"
                    Settings.Target_2nd_Lact_Dairy = CSng(ATval)
                Case "Target_3rd_Lact_Beef"
                    Settings.Target_3rd_Lact_Beef = CSng(ATval)
                Case "Target_3rd_Lact_Dairy"
                    Settings.Target_3rd_Lact_Dairy = CSng(ATval)
                Case "Target_gt3rd_Lact_Beef"
                    Settings.Target_gt3rd_Lact_Beef = CSng(ATval)
                Case "Target_gt3rd_Lact_Dairy"
                    Settings.Target_gt3rd_Lact_Dairy = CSng(ATval)
                ' THR rows 167 to 174.
                Case "THR_Avg"
                    Settings.THR_Avg = CSng(ATval)
                Case "THR_CW"
                    Settings.THR_CW = CSng(ATval)
                Case "THR_Lact"
                    Settings.THR_Lact = CSng(ATval)
                Case "THR_Maint"
                    Settings.THR_Maint = CSng(ATval)
                Case "THR_Milk"
                    Settings.THR_Milk = CSng(ATval)
                Case "THR_NCW"
                    Settings.THR_NCW = CSng(ATval)
                Case "THR_Preg"
                    Settings.THR_Preg = CSng(ATval)
                Case "THR_Tissue"
                    Settings.THR_Tissue = CSng(ATval)
                ' TRP rows 175 to 182.
                Case "TRP_Avg"
                    Settings.TRP_Avg = CSng(ATval)
                Case "TRP_CW"
                    Settings.TRP_CW = CSng(ATval)
                Case "TRP_Lact"
                    Settings.TRP_Lact = CSng(ATval)
                Case "TRP_Maint"
                    Settings.TRP_Maint = CSng(ATval)
                Case "TRP_Milk"
                    Settings.TRP_Milk = CSng(ATval)
                Case "TRP_NCW"
                    Settings.TRP_NCW = CSng(ATval)
                Case "TRP_Preg"
                    Settings.TRP_Preg = CSng(ATval)
                Case "TRP_Tissue"
                    Settings.TRP_Tissue = CSng(ATval)
                ' VAL rows 183 to 190.
                Case "VAL_Avg"
                    Settings.VAL_Avg = CSng(ATval)
                Case "VAL_CW"
                    Settings.VAL_CW = CSng(ATval)
                Case "VAL_Lact"
                    Settings.VAL_Lact = CSng(ATval)
                Case "VAL_Maint"
                    Settings.VAL_Maint = CSng(ATval)
                Case "VAL_Milk"
                    Settings.VAL_Milk = CSng(ATval)
                Case "VAL_NCW"
                    Settings.VAL_NCW = CSng(ATval)
                Case "VAL_Preg"
                    Settings.VAL_Preg = CSng(ATval)
                Case "VAL_Tissue"
                    Settings.VAL_Tissue = CSng(ATval)
                ' Row 191. It goes through CSng like the other numeric rows, so a fractional week
                ' entry is kept rather than rounded.
                Case "Week_of_Peak_Lact"
                    Settings.Week_of_Peak_Lact = CSng(ATval)
                ' Yld rows 192 and 193.
                Case "Yld_FC"
                    Settings.Yld_FC = CSng(ATval)
                Case "Yld_NFC"
                    Settings.Yld_NFC = CSng(ATval)
                ' Row 194 converts with CBool like rows 0 to 4, matching the combo cell type it
                ' was given in SetUp.
                Case "MVA_kp_Switch"
                    Settings.MVA_kp_Switch = CBool(ATval)
                ' Row 195, the last Case; it pairs with the final label and value lines in SetUp.
                Case "NFC_Peptide_N_To_NFCBact_N"
                    Settings.NFC_Peptide_N_To_NFCBact_N = CSng(ATval)
            End Select
        Catch ex As Exception
            ' The message is taken straight from the exception. For example, a CSng on text that
            ' is not a number raises an InvalidCastException, and its message is what the user
            ' sees.
            errMsg = ex.Message()
            ' Returns inside the Catch, so the "OK" after the Try block is reached only when the
            ' matching Case, if any, completed without throwing.
            Return errMsg
        End Try

        ' Success marker checked by fpAdvDefaults_EditModeOff.
        Return ("OK")
    End Function

    ''' <summary>
    ''' Runs after FormClosing, so the save happens only after the user has dismissed the reapply
    ''' note. It writes Settings, which every accepted edit has already updated, rather than reading
    ''' the grid again.
    ''' </summary>
    Private Sub frmAdvancedDefaults_Closed(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Closed
        '***************************************************************************
        DatabaseOperations.SaveAdvDefaults(CNCPS_Main.ProgramSettingsFilePathName, CNCPS_Main.SettingsDBsPwd)
        ' The second save runs only when that testing settings file exists on disk, and it uses
        ' its own password; otherwise only the main settings file is written.
        If IO.File.Exists(ProgramSettingsTestingFilePathName) Then
            DatabaseOperations.SaveAdvDefaults(CNCPS_Main.ProgramSettingsTestingFilePathName, _
                            CNCPS_Main.CU_Internal_SettingsDB_Pwd)
        End If
        ' Clears the shared form reference.
        AdvDefaultsForm = Nothing
    End Sub

    ''' <summary>
    ''' Fires before Closed, on every close whether or not any value was edited.
    ''' </summary>
    Private Sub frmAdvancedDefaults_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Accepted edits are already in Settings and are saved on close, but a farm that is
        ' already loaded picks them up only after it is closed and re-opened.
        Dim msg As String = "NOTE:  To apply these Advanced Defaults to the currently loaded farm, you must close and re-open the file."
        ' The modal message box holds the close until the user dismisses it; only then does the
        ' Closed handler save.
        MsgBox(msg, MsgBoxStyle.Information, "Advanced Defaults")
    End Sub

End Class
