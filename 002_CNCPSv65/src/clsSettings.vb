Imports System.Drawing
Partial Public Class clsSettings
#Region " Members - Settings "
    ''' <summary>
    ''' Stored exactly as given through UserID: the setter neither trims nor checks it, so Nothing
    ''' or any text is accepted.
    ''' </summary>
    Private _UserID As String
    ''' <summary>
    ''' Read and written only through Metric; flipping it converts none of the values stored in this
    ''' class.
    ''' </summary>
    Private _Metric As Boolean
    ''' <summary>
    ''' Two string fields share one declaration. Through its setter, _EnergyUnits only ever receives
    ''' "Mcal" or "MJ", while _CurrencyUnits takes any text as given.
    ''' </summary>
    Private _EnergyUnits, _CurrencyUnits As String
    ''' <summary>
    ''' This and the next two decimal strings are kept verbatim. Their setters parse nothing, so a
    ''' malformed string only shows up where it is later used.
    ''' </summary>
    Private _ForagesDecimalStr As String
    Private _ConcDecimalStr As String
    Private _MinVitDecimalStr As String
    Private _Show_SBW_Variables As Boolean 'Changes in ANNIE fitting
    Private _Show_FBW_Variables As Boolean 'Changes in ANNIE fitting
    Private _Show_Recipes_Amt_DM As Boolean 'Changes in ANNIE fitting
    Private _Show_Recipes_Amt_AF As Boolean 'Changes in ANNIE fitting
    Private _ShowToolbar As Boolean
    Private _ShowStatusBar As Boolean
    ''' <summary>
    ''' Holds a reference to the Font object the caller passed in, not a clone. Disposing or
    ''' changing that object elsewhere therefore affects this setting too.
    ''' </summary>
    Private _ProgramFont As Font
    ''' <summary>
    ''' Color is a structure, so each row colour is copied on assignment. Later changes to the
    ''' caller's variable do not reach the stored setting.
    ''' </summary>
    Private _OddRowColor As Color
    Private _EvenRowColor As Color
    ''' <summary>
    ''' Stays within 10 to 400 once set through DefaultZoom, because that setter clamps. Before the
    ''' first set it holds 0, the Integer field default.
    ''' </summary>
    Private _DefaultZoom As Integer
    Private _ReportHeader As String
    Private _ReportFooter As String
    Private _Disclaimer As String
    Private _UseDisclaimer As Boolean
    Private _PP_ReportMode As Boolean  'Changes in ANNIE fitting
    ''' <summary>
    ''' None of the three Hashtable fields is created by any code here. The whole-table and indexed
    ''' setters call Clear, ContainsKey and Add on them, so each table must already exist before a
    ''' setter runs.
    ''' </summary>
    Private _CattleInputsDefaults As Hashtable
    ''' <summary>
    ''' Keyed by breed name; the values are clsBreedDefaults objects, cast back from Object by the
    ''' getters because Hashtable is not generic.
    ''' </summary>
    Private _BreedDefaults As Hashtable
    ''' <summary>
    ''' Keyed by animal type like _CattleInputsDefaults, but its values are clsCattleOptNCDefaults
    ''' objects.
    ''' </summary>
    Private _OptNutrientConstraints As Hashtable
    Private ErrorMsg As String
#End Region

#Region " Members - Model "
    ''' <summary>
    ''' Plain Boolean model switches that read back unchanged through their properties; each is
    ''' False until set.
    ''' </summary>
    Private _Use_Fat_Model As Boolean
    Private _UseVersion5PeptideModel As Boolean
    ''' <summary>
    ''' Once set through PsgRateEquation, this holds one of four fixed names: Fox, Dairy NRC, Cannas
    ''' or Seo. Before that it is Nothing.
    ''' </summary>
    Private _PsgRateEquation As String
    ''' <summary>
    ''' The coefficients below are Single precision, about seven significant digits, and are laid
    ''' out alphabetically rather than in groups. Each one starts at 0 until assigned.
    ''' </summary>
    Private _AA_Digest_CW As Single
    Private _AA_Digest_NCW As Single
    ''' <summary>
    ''' The prefixes ARG, HIS, ILE, LEU, LYS, MET, PHE, THR, TRP and VAL each appear with the same
    ''' eight suffixes: _Avg, _CW, _Lact, _Maint, _Milk, _NCW, _Preg and _Tissue. Adding a prefix or
    ''' suffix therefore means adding a whole row or column of fields, plus their limit pairs.
    ''' </summary>
    Private _ARG_Avg As Single
    Private _ARG_CW As Single
    Private _ARG_Lact As Single
    Private _ARG_Maint As Single
    Private _ARG_Milk As Single
    Private _ARG_NCW As Single
    Private _ARG_Preg As Single
    Private _ARG_Tissue As Single
    Private _Beef_Milk_Adj_24mo As Single
    Private _Beef_Milk_Adj_36mo As Single
    Private _BeefNRC_Preg_NE_to_ME As Single
    Private _BeefNRC_Preg_NP_to_MP As Single
    Private _Bell_Preg_NE_to_ME As Single
    Private _Bell_Preg_NP_to_MP As Single
    Private _Coeff_Flat As Single
    Private _Coeff_Position As Single
    Private _Coeff_Slope As Single
    Private _Coeff_Standing As Single
    Private _DE_Constant As Single
    Private _Fat_TDN_Constant As Single
    ''' <summary>
    ''' The FC and NFC fields mirror each other suffix for suffix (Ash, CHO, CP, CW, Fat, the ID_
    ''' set, NA, StarchLike, Sugar, TP). Code written for one set can be matched in the other by
    ''' swapping the prefix.
    ''' </summary>
    Private _FC_Ash As Single
    Private _FC_CHO As Single
    Private _FC_CP As Single
    Private _FC_CW As Single
    Private _FC_Fat As Single
    Private _FC_ID_Ash As Single
    Private _FC_ID_BNA As Single
    Private _FC_ID_CHO As Single
    Private _FC_ID_CW As Single
    Private _FC_ID_Fat As Single
    Private _FC_ID_TP As Single
    Private _FC_NA As Single
    Private _FC_StarchLike As Single
    Private _FC_Sugar As Single
    Private _FC_TP As Single
    Private _Feed_ID_Ash As Single
    Private _FtCHO_C_Other As Single
    Private _FtCHO_C16_0 As Single
    Private _FtCHO_C16_1 As Single
    Private _FtCHO_C18_0 As Single
    Private _HIS_Avg As Single
    Private _HIS_CW As Single
    Private _HIS_Lact As Single
    Private _HIS_Maint As Single
    Private _HIS_Milk As Single
    Private _HIS_NCW As Single
    Private _HIS_Preg As Single
    Private _HIS_Tissue As Single
    ''' <summary>
    ''' The unprefixed ID_ fields repeat the ID_ suffixes of the FC and NFC sets, and add Glycerol
    ''' and Pigment, which have no FC or NFC counterpart.
    ''' </summary>
    Private _ID_Ash As Single
    Private _ID_BNA As Single
    Private _ID_CHO As Single
    Private _ID_CW As Single
    Private _ID_Fat As Single
    Private _ID_Glycerol As Single
    Private _ID_Pigment As Single
    Private _ID_TP As Single
    Private _ILE_Avg As Single
    Private _ILE_CW As Single
    Private _ILE_Lact As Single
    Private _ILE_Maint As Single
    Private _ILE_Milk As Single
    Private _ILE_NCW As Single
    Private _ILE_Preg As Single
    Private _ILE_Tissue As Single
    ''' <summary>
    ''' The Kb fields come in A and B pairs per name, so each name carries two coefficients, and
    ''' each of those has its own limit pair.
    ''' </summary>
    Private _Kb161_A As Single
    Private _Kb161_B As Single
    Private _Kb181_Cis_A As Single
    Private _Kb181_Cis_B As Single
    Private _Kb181_Trans_A As Single
    Private _Kb181_Trans_B As Single
    Private _Kb182_A As Single
    Private _Kb182_B As Single
    Private _Kb183_A As Single
    Private _Kb183_B As Single
    Private _km_FC As Single
    Private _km_NFC As Single
    Private _LEU_Avg As Single
    Private _LEU_CW As Single
    Private _LEU_Lact As Single
    Private _LEU_Maint As Single
    Private _LEU_Milk As Single
    Private _LEU_NCW As Single
    Private _LEU_Preg As Single
    Private _LEU_Tissue As Single
    Private _LYS_Avg As Single
    Private _LYS_CW As Single
    Private _LYS_Lact As Single
    Private _LYS_Maint As Single
    Private _LYS_Milk As Single
    Private _LYS_NCW As Single
    Private _LYS_Preg As Single
    Private _LYS_Tissue As Single
    Private _Maint_NP_to_MP As Single
    Private _ME_Lact_Dairy_Constant As Single
    Private _ME_Lact_NonDairy_Constant As Single
    Private _MET_Avg As Single
    Private _MET_CW As Single
    Private _MET_Lact As Single
    Private _MET_Maint As Single
    Private _MET_Milk As Single
    Private _MET_NCW As Single
    Private _MET_Preg As Single
    Private _MET_Tissue As Single
    Private _N_Feed_Constant As Single
    Private _N_Micro_Constant As Single
    Private _N_Milk_Constant As Single
    Private _N_Tissue_Constant As Single
    Private _NE_Lact_Constant As Single
    Private _NELact_to_MELact_Beef As Single
    Private _NFC_Ash As Single
    Private _NFC_CHO As Single
    Private _NFC_CP As Single
    Private _NFC_CW As Single
    Private _NFC_Fat As Single
    Private _NFC_ID_Ash As Single
    Private _NFC_ID_BNA As Single
    Private _NFC_ID_CHO As Single
    Private _NFC_ID_CW As Single
    Private _NFC_ID_Fat As Single
    Private _NFC_ID_TP As Single
    Private _NFC_NA As Single
    Private _NFC_StarchLike As Single
    Private _NFC_Sugar As Single
    Private _NFC_TP As Single
    Private _NPLact_to_MPLact_Beef As Single
    Private _NPLact_to_MPLact_Dairy As Single
    Private _PHE_Avg As Single
    Private _PHE_CW As Single
    Private _PHE_Lact As Single
    Private _PHE_Maint As Single
    Private _PHE_Milk As Single
    Private _PHE_NCW As Single
    Private _PHE_Preg As Single
    Private _PHE_Tissue As Single
    ''' <summary>
    ''' Unlike its neighbours, this coefficient is a String rather than a Single, and it has no MIN
    ''' and MAX pair in the limits region. Any numeric use of it needs a conversion.
    ''' </summary>
    Private _Protein_B3_kd As String
    ''' <summary>
    ''' The Rumen_FFA_Digest fields cover ten names, from C12 to C_Other. The RumenFA and FtCHO
    ''' fields share only the C16_0, C16_1, C18_0 and C_Other names with them.
    ''' </summary>
    Private _Rumen_FFA_Digest_C_Other As Single
    Private _Rumen_FFA_Digest_C12 As Single
    Private _Rumen_FFA_Digest_C14 As Single
    Private _Rumen_FFA_Digest_C16_0 As Single
    Private _Rumen_FFA_Digest_C16_1 As Single
    Private _Rumen_FFA_Digest_C18_0 As Single
    Private _Rumen_FFA_Digest_C18_1_Cis As Single
    Private _Rumen_FFA_Digest_C18_1_Trans As Single
    Private _Rumen_FFA_Digest_C18_2 As Single
    Private _Rumen_FFA_Digest_C18_3 As Single
    Private _Rumen_kd_Glycerol As Single
    Private _Rumen_kd_Pigment As Single
    Private _RumenFA_C_Other As Single
    Private _RumenFA_C16_0 As Single
    Private _RumenFA_C16_1 As Single
    Private _RumenFA_C18_0 As Single
    ''' <summary>
    ''' The lactation targets come in Beef and Dairy pairs for 1st, 2nd, 3rd and gt3rd. The two sets
    ''' are separate fields, so a change to one species' target never touches the other.
    ''' </summary>
    Private _Target_1st_Lact_Beef As Single
    Private _Target_1st_Lact_Dairy As Single
    Private _Target_2nd_Lact_Beef As Single
    Private _Target_2nd_Lact_Dairy As Single
    Private _Target_3rd_Lact_Beef As Single
    Private _Target_3rd_Lact_Dairy As Single
    Private _Target_gt3rd_Lact_Beef As Single
    Private _Target_gt3rd_Lact_Dairy As Single
    Private _THR_Avg As Single
    Private _THR_CW As Single
    Private _THR_Lact As Single
    Private _THR_Maint As Single
    Private _THR_Milk As Single
    Private _THR_NCW As Single
    Private _THR_Preg As Single
    Private _THR_Tissue As Single
    Private _TRP_Avg As Single
    Private _TRP_CW As Single
    Private _TRP_Lact As Single
    Private _TRP_Maint As Single
    Private _TRP_Milk As Single
    Private _TRP_NCW As Single
    Private _TRP_Preg As Single
    Private _TRP_Tissue As Single
    Private _VAL_Avg As Single
    Private _VAL_CW As Single
    Private _VAL_Lact As Single
    Private _VAL_Maint As Single
    Private _VAL_Milk As Single
    Private _VAL_NCW As Single
    Private _VAL_Preg As Single
    Private _VAL_Tissue As Single
    Private _Week_of_Peak_Lact As Single
    Private _Yld_FC As Single
    Private _Yld_NFC As Single
    ''' <summary>
    ''' Declared after the alphabetical run. Its limit pair likewise sits at the very end of the
    ''' limits region.
    ''' </summary>
    Private _NFC_Peptide_N_To_NFCBact_N As Single
#End Region

#Region " Members - Limits "
    ''' <summary>
    ''' Each limit is a Single named after the field it brackets, without the leading underscore and
    ''' with _MIN or _MAX added, so km_FC_MIN and km_FC_MAX go with _km_FC. Every lower bound is 0;
    ''' shares, digestibilities, efficiencies and amino-acid fractions have the upper bound 1.
    ''' </summary>
    Private km_FC_MIN As Single
    Private km_FC_MAX As Single = 1
    Private km_NFC_MIN As Single
    Private km_NFC_MAX As Single = 1
    Private Yld_FC_MIN As Single
    Private Yld_FC_MAX As Single = 1
    Private Yld_NFC_MIN As Single
    Private Yld_NFC_MAX As Single = 1
    Private N_Tissue_Constant_MIN As Single
    Private N_Tissue_Constant_MAX As Single = 10
    Private N_Milk_Constant_MIN As Single
    Private N_Milk_Constant_MAX As Single = 10
    Private N_Feed_Constant_MIN As Single
    Private N_Feed_Constant_MAX As Single = 10
    Private N_Micro_Constant_MIN As Single
    Private N_Micro_Constant_MAX As Single = 10
    Private Feed_ID_Ash_MIN As Single
    Private Feed_ID_Ash_MAX As Single = 1
    Private Fat_TDN_Constant_MIN As Single
    Private Fat_TDN_Constant_MAX As Single = 10
    Private DE_Constant_MIN As Single
    Private DE_Constant_MAX As Single = 10
    Private ME_Lact_Dairy_Constant_MIN As Single
    Private ME_Lact_Dairy_Constant_MAX As Single = 10
    Private ME_Lact_NonDairy_Constant_MIN As Single
    Private ME_Lact_NonDairy_Constant_MAX As Single = 10
    Private NE_Lact_Constant_MIN As Single
    Private NE_Lact_Constant_MAX As Single = 1
    Private FC_CP_MIN As Single
    Private FC_CP_MAX As Single = 1
    Private FC_TP_MIN As Single
    Private FC_TP_MAX As Single = 1
    Private FC_CW_MIN As Single
    Private FC_CW_MAX As Single = 1
    Private FC_NA_MIN As Single
    Private FC_NA_MAX As Single = 1
    Private FC_Sugar_MIN As Single
    Private FC_Sugar_MAX As Single = 1
    Private FC_StarchLike_MIN As Single
    Private FC_StarchLike_MAX As Single = 1
    Private FC_CHO_MIN As Single
    Private FC_CHO_MAX As Single = 1
    Private FC_Fat_MIN As Single
    Private FC_Fat_MAX As Single = 1
    Private FC_Ash_MIN As Single
    Private FC_Ash_MAX As Single = 1
    Private FC_ID_TP_MIN As Single
    Private FC_ID_TP_MAX As Single = 1
    Private FC_ID_BNA_MIN As Single
    Private FC_ID_BNA_MAX As Single = 1
    Private FC_ID_CW_MIN As Single
    Private FC_ID_CW_MAX As Single = 1
    Private FC_ID_CHO_MIN As Single
    Private FC_ID_CHO_MAX As Single = 1
    Private FC_ID_Fat_MIN As Single
    Private FC_ID_Fat_MAX As Single = 1
    Private FC_ID_Ash_MIN As Single
    Private FC_ID_Ash_MAX As Single = 1
    Private NFC_CP_MIN As Single
    Private NFC_CP_MAX As Single = 1
    Private NFC_TP_MIN As Single
    Private NFC_TP_MAX As Single = 1
    Private NFC_CW_MIN As Single
    Private NFC_CW_MAX As Single = 1
    Private NFC_NA_MIN As Single
    Private NFC_NA_MAX As Single = 1
    Private NFC_Sugar_MIN As Single
    Private NFC_Sugar_MAX As Single = 1
    Private NFC_StarchLike_MIN As Single
    Private NFC_StarchLike_MAX As Single = 1
    Private NFC_CHO_MIN As Single
    Private NFC_CHO_MAX As Single = 1
    Private NFC_Fat_MIN As Single
    Private NFC_Fat_MAX As Single = 1
    Private NFC_Ash_MIN As Single
    Private NFC_Ash_MAX As Single = 1
    Private NFC_ID_TP_MIN As Single
    Private NFC_ID_TP_MAX As Single = 1
    Private NFC_ID_BNA_MIN As Single
    Private NFC_ID_BNA_MAX As Single = 1
    Private NFC_ID_CW_MIN As Single
    Private NFC_ID_CW_MAX As Single = 1
    Private NFC_ID_CHO_MIN As Single
    Private NFC_ID_CHO_MAX As Single = 1
    Private NFC_ID_Fat_MIN As Single
    Private NFC_ID_Fat_MAX As Single = 1
    Private NFC_ID_Ash_MIN As Single
    Private NFC_ID_Ash_MAX As Single = 1
    Private ID_TP_MIN As Single
    Private ID_TP_MAX As Single = 1
    Private ID_BNA_MIN As Single
    Private ID_BNA_MAX As Single = 1
    Private ID_CW_MIN As Single
    Private ID_CW_MAX As Single = 1
    Private ID_CHO_MIN As Single
    Private ID_CHO_MAX As Single = 1
    Private ID_Fat_MIN As Single
    Private ID_Fat_MAX As Single = 1
    Private ID_Ash_MIN As Single
    Private ID_Ash_MAX As Single = 1
    ''' <summary>
    ''' The amino-acid-prefixed limit pairs are grouped by suffix (CW, NCW, Avg, then Tissue, Milk,
    ''' Maint, Preg, Lact), not alphabetically like the model fields. Search by full name rather
    ''' than by position.
    ''' </summary>
    Private MET_CW_MIN As Single
    Private MET_CW_MAX As Single = 1
    Private LYS_CW_MIN As Single
    Private LYS_CW_MAX As Single = 1
    Private ARG_CW_MIN As Single
    Private ARG_CW_MAX As Single = 1
    Private THR_CW_MIN As Single
    Private THR_CW_MAX As Single = 1
    Private LEU_CW_MIN As Single
    Private LEU_CW_MAX As Single = 1
    Private ILE_CW_MIN As Single
    Private ILE_CW_MAX As Single = 1
    Private VAL_CW_MIN As Single
    Private VAL_CW_MAX As Single = 1
    Private HIS_CW_MIN As Single
    Private HIS_CW_MAX As Single = 1
    Private PHE_CW_MIN As Single
    Private PHE_CW_MAX As Single = 1
    Private TRP_CW_MIN As Single
    Private TRP_CW_MAX As Single = 1
    Private MET_NCW_MIN As Single
    Private MET_NCW_MAX As Single = 1
    Private LYS_NCW_MIN As Single
    Private LYS_NCW_MAX As Single = 1
    Private ARG_NCW_MIN As Single
    Private ARG_NCW_MAX As Single = 1
    Private THR_NCW_MIN As Single
    Private THR_NCW_MAX As Single = 1
    Private LEU_NCW_MIN As Single
    Private LEU_NCW_MAX As Single = 1
    Private ILE_NCW_MIN As Single
    Private ILE_NCW_MAX As Single = 1
    Private VAL_NCW_MIN As Single
    Private VAL_NCW_MAX As Single = 1
    Private HIS_NCW_MIN As Single
    Private HIS_NCW_MAX As Single = 1
    Private PHE_NCW_MIN As Single
    Private PHE_NCW_MAX As Single = 1
    Private TRP_NCW_MIN As Single
    Private TRP_NCW_MAX As Single = 1
    Private MET_Avg_MIN As Single
    Private MET_Avg_MAX As Single = 1
    Private LYS_Avg_MIN As Single
    Private LYS_Avg_MAX As Single = 1
    Private ARG_Avg_MIN As Single
    Private ARG_Avg_MAX As Single = 1
    Private THR_Avg_MIN As Single
    Private THR_Avg_MAX As Single = 1
    Private LEU_Avg_MIN As Single
    Private LEU_Avg_MAX As Single = 1
    Private ILE_Avg_MIN As Single
    Private ILE_Avg_MAX As Single = 1
    Private VAL_Avg_MIN As Single
    Private VAL_Avg_MAX As Single = 1
    Private HIS_Avg_MIN As Single
    Private HIS_Avg_MAX As Single = 1
    Private PHE_Avg_MIN As Single
    Private PHE_Avg_MAX As Single = 1
    Private TRP_Avg_MIN As Single
    Private TRP_Avg_MAX As Single = 1
    ''' <summary>
    ''' Limit pairs for the single-name coefficients follow, one _MIN and one _MAX per model field,
    ''' in the same naming pattern.
    ''' </summary>
    Private AA_Digest_CW_MIN As Single
    Private AA_Digest_CW_MAX As Single = 1
    Private AA_Digest_NCW_MIN As Single
    Private AA_Digest_NCW_MAX As Single = 1
    Private Coeff_Standing_MIN As Single
    Private Coeff_Standing_MAX As Single = 100
    Private Coeff_Position_MIN As Single
    Private Coeff_Position_MAX As Single = 100
    Private Coeff_Flat_MIN As Single
    Private Coeff_Flat_MAX As Single = 100
    Private Coeff_Slope_MIN As Single
    Private Coeff_Slope_MAX As Single = 100
    Private Bell_Preg_NE_to_ME_MIN As Single
    Private Bell_Preg_NE_to_ME_MAX As Single = 1
    Private Bell_Preg_NP_to_MP_MIN As Single
    Private Bell_Preg_NP_to_MP_MAX As Single = 1
    Private BeefNRC_Preg_NE_to_ME_MIN As Single
    Private BeefNRC_Preg_NE_to_ME_MAX As Single = 1
    Private BeefNRC_Preg_NP_to_MP_MIN As Single
    Private BeefNRC_Preg_NP_to_MP_MAX As Single = 1
    Private Week_of_Peak_Lact_MIN As Single
    Private Week_of_Peak_Lact_MAX As Single = 52
    Private Beef_Milk_Adj_24mo_MIN As Single
    Private Beef_Milk_Adj_24mo_MAX As Single = 1
    Private Beef_Milk_Adj_36mo_MIN As Single
    Private Beef_Milk_Adj_36mo_MAX As Single = 1
    Private NELact_to_MELact_Beef_MIN As Single
    Private NELact_to_MELact_Beef_MAX As Single = 1
    Private NPLact_to_MPLact_Dairy_MIN As Single
    Private NPLact_to_MPLact_Dairy_MAX As Single = 1
    Private NPLact_to_MPLact_Beef_MIN As Single
    Private NPLact_to_MPLact_Beef_MAX As Single = 1
    Private MET_Tissue_MIN As Single
    Private MET_Tissue_MAX As Single = 1
    Private LYS_Tissue_MIN As Single
    Private LYS_Tissue_MAX As Single = 1
    Private ARG_Tissue_MIN As Single
    Private ARG_Tissue_MAX As Single = 1
    Private THR_Tissue_MIN As Single
    Private THR_Tissue_MAX As Single = 1
    Private LEU_Tissue_MIN As Single
    Private LEU_Tissue_MAX As Single = 1
    Private ILE_Tissue_MIN As Single
    Private ILE_Tissue_MAX As Single = 1
    Private VAL_Tissue_MIN As Single
    Private VAL_Tissue_MAX As Single = 1
    Private HIS_Tissue_MIN As Single
    Private HIS_Tissue_MAX As Single = 1
    Private PHE_Tissue_MIN As Single
    Private PHE_Tissue_MAX As Single = 1
    Private TRP_Tissue_MIN As Single
    Private TRP_Tissue_MAX As Single = 1
    Private MET_Milk_MIN As Single
    Private MET_Milk_MAX As Single = 1
    Private LYS_Milk_MIN As Single
    Private LYS_Milk_MAX As Single = 1
    Private ARG_Milk_MIN As Single
    Private ARG_Milk_MAX As Single = 1
    Private THR_Milk_MIN As Single
    Private THR_Milk_MAX As Single = 1
    Private LEU_Milk_MIN As Single
    Private LEU_Milk_MAX As Single = 1
    Private ILE_Milk_MIN As Single
    Private ILE_Milk_MAX As Single = 1
    Private VAL_Milk_MIN As Single
    Private VAL_Milk_MAX As Single = 1
    Private HIS_Milk_MIN As Single
    Private HIS_Milk_MAX As Single = 1
    Private PHE_Milk_MIN As Single
    Private PHE_Milk_MAX As Single = 1
    Private TRP_Milk_MIN As Single
    Private TRP_Milk_MAX As Single = 1
    Private MET_Maint_MIN As Single
    Private MET_Maint_MAX As Single = 1
    Private LYS_Maint_MIN As Single
    Private LYS_Maint_MAX As Single = 1
    Private ARG_Maint_MIN As Single
    Private ARG_Maint_MAX As Single = 1
    Private THR_Maint_MIN As Single
    Private THR_Maint_MAX As Single = 1
    Private LEU_Maint_MIN As Single
    Private LEU_Maint_MAX As Single = 1
    Private ILE_Maint_MIN As Single
    Private ILE_Maint_MAX As Single = 1
    Private VAL_Maint_MIN As Single
    Private VAL_Maint_MAX As Single = 1
    Private HIS_Maint_MIN As Single
    Private HIS_Maint_MAX As Single = 1
    Private PHE_Maint_MIN As Single
    Private PHE_Maint_MAX As Single = 1
    Private TRP_Maint_MIN As Single
    Private TRP_Maint_MAX As Single = 1
    Private MET_Preg_MIN As Single
    Private MET_Preg_MAX As Single = 1
    Private LYS_Preg_MIN As Single
    Private LYS_Preg_MAX As Single = 1
    Private ARG_Preg_MIN As Single
    Private ARG_Preg_MAX As Single = 1
    Private THR_Preg_MIN As Single
    Private THR_Preg_MAX As Single = 1
    Private LEU_Preg_MIN As Single
    Private LEU_Preg_MAX As Single = 1
    Private ILE_Preg_MIN As Single
    Private ILE_Preg_MAX As Single = 1
    Private VAL_Preg_MIN As Single
    Private VAL_Preg_MAX As Single = 1
    Private HIS_Preg_MIN As Single
    Private HIS_Preg_MAX As Single = 1
    Private PHE_Preg_MIN As Single
    Private PHE_Preg_MAX As Single = 1
    Private TRP_Preg_MIN As Single
    Private TRP_Preg_MAX As Single = 1
    Private MET_Lact_MIN As Single
    Private MET_Lact_MAX As Single = 1
    Private LYS_Lact_MIN As Single
    Private LYS_Lact_MAX As Single = 1
    Private ARG_Lact_MIN As Single
    Private ARG_Lact_MAX As Single = 1
    Private THR_Lact_MIN As Single
    Private THR_Lact_MAX As Single = 1
    Private LEU_Lact_MIN As Single
    Private LEU_Lact_MAX As Single = 1
    Private ILE_Lact_MIN As Single
    Private ILE_Lact_MAX As Single = 1
    Private VAL_Lact_MIN As Single
    Private VAL_Lact_MAX As Single = 1
    Private HIS_Lact_MIN As Single
    Private HIS_Lact_MAX As Single = 1
    Private PHE_Lact_MIN As Single
    Private PHE_Lact_MAX As Single = 1
    Private TRP_Lact_MIN As Single
    Private TRP_Lact_MAX As Single = 1
    Private Target_1st_Lact_Beef_MIN As Single
    Private Target_1st_Lact_Beef_MAX As Single = 1
    Private Target_2nd_Lact_Beef_MIN As Single
    Private Target_2nd_Lact_Beef_MAX As Single = 1
    Private Target_3rd_Lact_Beef_MIN As Single
    Private Target_3rd_Lact_Beef_MAX As Single = 1
    Private Target_gt3rd_Lact_Beef_MIN As Single
    Private Target_gt3rd_Lact_Beef_MAX As Single = 1
    Private Target_1st_Lact_Dairy_MIN As Single
    Private Target_1st_Lact_Dairy_MAX As Single = 1
    Private Target_2nd_Lact_Dairy_MIN As Single
    Private Target_2nd_Lact_Dairy_MAX As Single = 1
    Private Target_3rd_Lact_Dairy_MIN As Single
    Private Target_3rd_Lact_Dairy_MAX As Single = 1
    Private Target_gt3rd_Lact_Dairy_MIN As Single
    Private Target_gt3rd_Lact_Dairy_MAX As Single = 1
    Private Maint_NP_to_MP_MIN As Single
    Private Maint_NP_to_MP_MAX As Single = 1
    ''' <summary>
    ''' The fat-related limit pairs (FtCHO, RumenFA, Rumen_FFA_Digest, Rumen_kd, the ID_ pair for
    ''' Glycerol and Pigment, and Kb) run to the end of the region in that order.
    ''' </summary>
    Private FtCHO_C16_0_MIN As Single
    Private FtCHO_C16_0_MAX As Single = 100
    Private FtCHO_C16_1_MIN As Single
    Private FtCHO_C16_1_MAX As Single = 100
    Private FtCHO_C18_0_MIN As Single
    Private FtCHO_C18_0_MAX As Single = 100
    Private FtCHO_C_Other_MIN As Single
    Private FtCHO_C_Other_MAX As Single = 100
    Private RumenFA_C16_0_MIN As Single
    Private RumenFA_C16_0_MAX As Single = 100
    Private RumenFA_C16_1_MIN As Single
    Private RumenFA_C16_1_MAX As Single = 100
    Private RumenFA_C18_0_MIN As Single
    Private RumenFA_C18_0_MAX As Single = 100
    Private RumenFA_C_Other_MIN As Single
    Private RumenFA_C_Other_MAX As Single = 100
    Private Rumen_FFA_Digest_C12_MIN As Single
    Private Rumen_FFA_Digest_C12_MAX As Single = 1
    Private Rumen_FFA_Digest_C14_MIN As Single
    Private Rumen_FFA_Digest_C14_MAX As Single = 1
    Private Rumen_FFA_Digest_C16_0_MIN As Single
    Private Rumen_FFA_Digest_C16_0_MAX As Single = 1
    Private Rumen_FFA_Digest_C16_1_MIN As Single
    Private Rumen_FFA_Digest_C16_1_MAX As Single = 1
    Private Rumen_FFA_Digest_C18_0_MIN As Single
    Private Rumen_FFA_Digest_C18_0_MAX As Single = 1
    Private Rumen_FFA_Digest_C18_1_Trans_MIN As Single
    Private Rumen_FFA_Digest_C18_1_Trans_MAX As Single = 1
    Private Rumen_FFA_Digest_C18_1_Cis_MIN As Single
    Private Rumen_FFA_Digest_C18_1_Cis_MAX As Single = 1
    Private Rumen_FFA_Digest_C18_2_MIN As Single
    Private Rumen_FFA_Digest_C18_2_MAX As Single = 1
    Private Rumen_FFA_Digest_C18_3_MIN As Single
    Private Rumen_FFA_Digest_C18_3_MAX As Single = 1
    Private Rumen_FFA_Digest_C_Other_MIN As Single
    Private Rumen_FFA_Digest_C_Other_MAX As Single = 1
    Private Rumen_kd_Glycerol_MIN As Single
    Private Rumen_kd_Glycerol_MAX As Single = 100
    Private Rumen_kd_Pigment_MIN As Single
    Private Rumen_kd_Pigment_MAX As Single = 100
    Private ID_Glycerol_MIN As Single
    Private ID_Glycerol_MAX As Single = 1
    Private ID_Pigment_MIN As Single
    Private ID_Pigment_MAX As Single = 1
    Private Kb161_A_MIN As Single
    Private Kb161_A_MAX As Single = 1000
    Private Kb161_B_MIN As Single
    Private Kb161_B_MAX As Single = 1
#End Region

#Region " Properties "
    ''' <summary>
    ''' A plain pass-through: the getter returns exactly what was last set, or Nothing before any
    ''' set.
    ''' </summary>
    Public Property UserID() As String
        Get
            Return (Me._UserID)
        End Get
        Set(ByVal Value As String)
            Me._UserID = Value
        End Set
    End Property
    ''' <summary>
    ''' A flag with no side effects; setting it changes no other stored value.
    ''' </summary>
    Public Property Metric() As Boolean
        Get
            Return (Me._Metric)
        End Get
        Set(ByVal Value As Boolean)
            Me._Metric = Value
        End Set
    End Property
    ''' <summary>
    ''' The getter returns Nothing until the first set. After that it only ever returns "Mcal" or
    ''' "MJ", because the setter normalises every input.
    ''' </summary>
    Public Property EnergyUnits() As String
        Get
            Return (Me._EnergyUnits)
        End Get
        Set(ByVal Value As String)
            ' Matches the string exactly under the project's compare option. "MCal" and "Mcal"
            ' both become "Mcal", while "kcal", "MJ" or Nothing all fall to Case Else and become
            ' "MJ".
            Select Case Value
                Case "MCal", "Mcal"
                    Me._EnergyUnits = "Mcal"
                Case Else
                    Me._EnergyUnits = "MJ"
            End Select
        End Set
    End Property
    ''' <summary>
    ''' Stored verbatim with no check against a list of currencies, unlike EnergyUnits.
    ''' </summary>
    Public Property CurrencyUnits() As String
        Get
            Return (Me._CurrencyUnits)
        End Get
        Set(ByVal Value As String)
            Me._CurrencyUnits = Value
        End Set
    End Property

    ''' <summary>
    ''' This and the next two decimal-string properties are pure pass-throughs. They neither
    ''' validate nor reformat the text.
    ''' </summary>
    Public Property ForagesDecimalStr() As String
        Get
            Return (Me._ForagesDecimalStr)
        End Get
        Set(ByVal Value As String)
            Me._ForagesDecimalStr = Value
        End Set
    End Property
    Public Property ConcDecimalStr() As String
        Get
            Return (Me._ConcDecimalStr)
        End Get
        Set(ByVal Value As String)
            Me._ConcDecimalStr = Value
        End Set
    End Property
    Public Property MinVitDecimalStr() As String
        Get
            Return (Me._MinVitDecimalStr)
        End Get
        Set(ByVal Value As String)
            Me._MinVitDecimalStr = Value
        End Set
    End Property
    ''' <summary>
    ''' The SBW and FBW flags are independent fields, so both, either or neither may be True at
    ''' once.
    ''' </summary>
    Public Property Show_SBW_Variables() As Boolean
        Get
            Return (Me._Show_SBW_Variables)
        End Get
        Set(ByVal Value As Boolean)
            Me._Show_SBW_Variables = Value
        End Set
    End Property
    Public Property Show_FBW_Variables() As Boolean
        Get
            Return (Me._Show_FBW_Variables)
        End Get
        Set(ByVal Value As Boolean)
            Me._Show_FBW_Variables = Value
        End Set
    End Property
    ''' <summary>
    ''' The DM and AF recipe flags are likewise independent; nothing here stops both being False or
    ''' both being True.
    ''' </summary>
    Public Property Show_Recipes_Amt_DM() As Boolean
        Get
            Return (Me._Show_Recipes_Amt_DM)
        End Get
        Set(ByVal Value As Boolean)
            Me._Show_Recipes_Amt_DM = Value
        End Set
    End Property
    Public Property Show_Recipes_Amt_AF() As Boolean
        Get
            Return (Me._Show_Recipes_Amt_AF)
        End Get
        Set(ByVal Value As Boolean)
            Me._Show_Recipes_Amt_AF = Value
        End Set
    End Property
    ''' <summary>
    ''' A pass-through for the toolbar flag; setting it does not show or hide anything by itself.
    ''' </summary>
    Public Property ShowToolbar() As Boolean
        Get
            Return (Me._ShowToolbar)
        End Get
        Set(ByVal Value As Boolean)
            Me._ShowToolbar = Value
        End Set
    End Property
    ''' <summary>
    ''' A pass-through for the status bar flag. The property name's casing differs from the field's,
    ''' which VB ignores.
    ''' </summary>
    Public Property ShowStatusbar() As Boolean
        Get
            Return (Me._ShowStatusBar)
        End Get
        Set(ByVal Value As Boolean)
            Me._ShowStatusBar = Value
        End Set
    End Property
    ''' <summary>
    ''' The setter stores the reference it receives, so Nothing is accepted and returned as Nothing.
    ''' </summary>
    Public Property ProgramFont() As Font
        Get
            Return (Me._ProgramFont)
        End Get
        Set(ByVal Value As Font)
            Me._ProgramFont = Value
        End Set
    End Property
    ''' <summary>
    ''' The odd and even row colours are set separately; nothing here forces them to differ.
    ''' </summary>
    Public Property OddRowColor() As Color
        Get
            Return (Me._OddRowColor)
        End Get
        Set(ByVal Value As Color)
            Me._OddRowColor = Value
        End Set
    End Property
    Public Property EvenRowColor() As Color
        Get
            Return (Me._EvenRowColor)
        End Get
        Set(ByVal Value As Color)
            Me._EvenRowColor = Value
        End Set
    End Property
    ''' <summary>
    ''' A zoom value kept within a fixed range by the setter below.
    ''' </summary>
    Public Property DefaultZoom() As Integer
        Get
            Return (Me._DefaultZoom)
        End Get
        Set(ByVal NewValue As Integer)
            ' Out-of-range values are clamped rather than rejected. For example, 5 becomes 10 and
            ' 1000 becomes 400, while 150 passes through unchanged; 10 and 400 themselves are
            ' kept.
            If NewValue < 10 Then
                NewValue = 10
            ElseIf NewValue > 400 Then
                NewValue = 400
            End If
            Me._DefaultZoom = NewValue
        End Set
    End Property
    ''' <summary>
    ''' The header and footer text are stored verbatim, including Nothing and line breaks.
    ''' </summary>
    Public Property ReportHeader() As String
        Get
            Return (Me._ReportHeader)
        End Get
        Set(ByVal Value As String)
            Me._ReportHeader = Value
        End Set
    End Property
    Public Property ReportFooter() As String
        Get
            Return (Me._ReportFooter)
        End Get
        Set(ByVal Value As String)
            Me._ReportFooter = Value
        End Set
    End Property
    ''' <summary>
    ''' The disclaimer text is kept even while UseDisclaimer is False. Turning the flag back on
    ''' therefore reuses the same text.
    ''' </summary>
    Public Property Disclaimer() As String
        Get
            Return (Me._Disclaimer)
        End Get
        Set(ByVal Value As String)
            Me._Disclaimer = Value
        End Set
    End Property
    ''' <summary>
    ''' Only a flag; setting it leaves the Disclaimer text unchanged.
    ''' </summary>
    Public Property UseDisclaimer() As Boolean
        Get
            Return (Me._UseDisclaimer)
        End Get
        Set(ByVal Value As Boolean)
            Me._UseDisclaimer = Value
        End Set
    End Property
    ''' <summary>
    ''' A pass-through report flag with no side effects.
    ''' </summary>
    Public Property PP_ReportMode() As Boolean
        Get
            Return (Me._PP_ReportMode)
        End Get
        Set(ByVal Value As Boolean)
            Me._PP_ReportMode = Value
        End Set
    End Property
    ''' <summary>
    ''' The getter returns the live table, not a copy, so a caller that adds or removes entries
    ''' changes these settings directly.
    ''' </summary>
    Public Property BreedDefaults() As Hashtable
        Get
            Return (Me._BreedDefaults)
        End Get
        Set(ByVal Value As Hashtable)
            ' Clearing first means the stored table ends up holding only Value's objects. Value
            ' must therefore be a different table from the one held here; otherwise it is emptied
            ' before it is read and no breeds remain.
            Me._BreedDefaults.Clear()
            Dim cBD As clsBreedDefaults
            ' Passing Nothing for Value throws NullReferenceException here, after Clear has
            ' already emptied the stored table.
            Dim BDEnumerator As IDictionaryEnumerator = Value.GetEnumerator()
            While BDEnumerator.MoveNext
                ' Each enumerated item is cast to clsBreedDefaults. An item that is not that type
                ' throws InvalidCastException, leaving only the items added before it.
                cBD = CType(BDEnumerator.Value, clsBreedDefaults)
                ' Each object is re-keyed by its own Breed, so Value's keys are ignored. Two
                ' objects with the same Breed make Add throw ArgumentException partway through the
                ' refill.
                Me._BreedDefaults.Add(cBD.Breed, cBD)
            End While
        End Set
    End Property
    ''' <summary>
    ''' An indexed overload of the same name; VB picks this one when a breed argument is supplied.
    ''' </summary>
    Public Property BreedDefaults(ByVal Breed As String) As clsBreedDefaults
        Get
            ' For an unknown breed, Hashtable.Item returns Nothing and CType passes it through, so
            ' the caller gets Nothing rather than an exception. A Nothing key throws
            ' ArgumentNullException.
            Return (CType(Me._BreedDefaults.Item(Breed), clsBreedDefaults))
        End Get
        Set(ByVal Value As clsBreedDefaults)
            ' Remove followed by Add replaces an entry without a duplicate-key error. The key
            ' comes from the Breed argument, not Value.Breed: storing an object whose Breed is "Y"
            ' under "X" files it as "X" until a whole-table set re-keys it as "Y".
            If Me._BreedDefaults.ContainsKey(Breed) Then
                Me._BreedDefaults.Remove(Breed)
                Me._BreedDefaults.Add(Breed, Value)
            Else
                Me._BreedDefaults.Add(Breed, Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' The default indexer, so Settings(Breed) reads BreedDefaults(Breed): Nothing for an unknown
    ''' breed.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal Breed As String) As clsBreedDefaults
        Get
            Return BreedDefaults(Breed)
        End Get
    End Property
    ''' <summary>
    ''' The name the cattle code uses for BreedDefaults(Name); Nothing for an unknown breed, so the
    ''' caller falls back to Holstein.
    ''' </summary>
    Public ReadOnly Property Breed(ByVal Name As String) As clsBreedDefaults
        Get
            Return BreedDefaults(Name)
        End Get
    End Property
    ''' <summary>
    ''' Works like the whole-table BreedDefaults: it returns the live table and refills the same
    ''' stored table in place.
    ''' </summary>
    Public Property CattleInputsDefaults() As Hashtable
        Get
            Return (Me._CattleInputsDefaults)
        End Get
        Set(ByVal Value As Hashtable)
            ' The same precondition as for breeds applies: Value must not be this very table, and
            ' Nothing throws only after the clear.
            Me._CattleInputsDefaults.Clear()
            Dim cCID As clsCattleInputsDefaults
            Dim CIDEnumerator As IDictionaryEnumerator = Value.GetEnumerator()
            While CIDEnumerator.MoveNext
                cCID = CType(CIDEnumerator.Value, clsCattleInputsDefaults)
                ' Re-keys by each object's AnimalType; a repeated AnimalType makes Add throw
                ' ArgumentException partway through.
                Me._CattleInputsDefaults.Add(cCID.AnimalType, cCID)
            End While
        End Set
    End Property
    ''' <summary>
    ''' An indexed overload keyed by animal type string.
    ''' </summary>
    Public Property CattleInputsDefaults(ByVal AT As String) As clsCattleInputsDefaults
        Get
            ' An unknown animal type yields Nothing; a Nothing key throws ArgumentNullException.
            Return (CType(Me._CattleInputsDefaults.Item(AT), clsCattleInputsDefaults))
        End Get
        Set(ByVal Value As clsCattleInputsDefaults)
            ' Replaces or inserts under the AT argument, which may differ from Value.AnimalType in
            ' the same way as for breeds.
            If Me._CattleInputsDefaults.ContainsKey(AT) Then
                Me._CattleInputsDefaults.Remove(AT)
                Me._CattleInputsDefaults.Add(AT, Value)
            Else
                Me._CattleInputsDefaults.Add(AT, Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Works like the other whole-table properties, but for clsCattleOptNCDefaults objects.
    ''' </summary>
    Public Property OptNutrientConstraints() As Hashtable
        Get
            Return (Me._OptNutrientConstraints)
        End Get
        Set(ByVal Value As Hashtable)
            ' Clears before reading Value, so assigning this table to itself leaves it empty, and
            ' Nothing throws after the clear.
            Me._OptNutrientConstraints.Clear()
            Dim cONC As clsCattleOptNCDefaults
            Dim ONCEnumerator As IDictionaryEnumerator = Value.GetEnumerator()
            While ONCEnumerator.MoveNext
                cONC = CType(ONCEnumerator.Value, clsCattleOptNCDefaults)
                ' Keyed by each object's AnimalType; duplicates throw ArgumentException from Add.
                Me._OptNutrientConstraints.Add(cONC.AnimalType, cONC)
            End While
        End Set
    End Property
    ''' <summary>
    ''' An indexed overload; the AT argument is the key.
    ''' </summary>
    Public Property OptNutrientConstraints(ByVal AT As String) As clsCattleOptNCDefaults
        Get
            ' An unknown animal type returns Nothing instead of throwing.
            Return (CType(Me._OptNutrientConstraints.Item(AT), clsCattleOptNCDefaults))
        End Get
        Set(ByVal Value As clsCattleOptNCDefaults)
            ' This refers to the same field as Me._OptNutrientConstraints. The Remove and Add pair
            ' replaces an existing entry under the AT argument.
            If _OptNutrientConstraints.ContainsKey(AT) Then
                Me._OptNutrientConstraints.Remove(AT)
                Me._OptNutrientConstraints.Add(AT, Value)
            Else
                Me._OptNutrientConstraints.Add(AT, Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' A pass-through switch; no other setting changes with it.
    ''' </summary>
    Public Property Use_Fat_Model() As Boolean
        Get
            Return (Me._Use_Fat_Model)
        End Get
        Set(ByVal Value As Boolean)
            Me._Use_Fat_Model = Value
        End Set
    End Property
    ''' <summary>
    ''' A pass-through switch that is independent of Use_Fat_Model.
    ''' </summary>
    Public Property UseVersion5PeptideModel() As Boolean
        Get
            Return (Me._UseVersion5PeptideModel)
        End Get
        Set(ByVal Value As Boolean)
            Me._UseVersion5PeptideModel = Value
        End Set
    End Property
    ''' <summary>
    ''' The getter returns the fixed name chosen by the setter, never the raw text that was passed
    ''' in.
    ''' </summary>
    Public Property PsgRateEquation() As String
        Get
            Return (Me._PsgRateEquation)
        End Get
        Set(ByVal Value As String)
            ' The substring tests run in order and the first match wins. "Fox NRC" gives "Fox",
            ' "Dairy NRC 2001" gives "Dairy NRC", and "Cannas" gives "Cannas". InStr returns 0 for
            ' Nothing, so Nothing falls through every test.
            If InStr(Value, "Fox") > 0 Then
                Me._PsgRateEquation = "Fox"
            ElseIf InStr(Value, "NRC") > 0 Then
                Me._PsgRateEquation = "Dairy NRC"
            ElseIf InStr(Value, "Cannas") > 0 Then
                Me._PsgRateEquation = "Cannas"
            Else
                ' The fallback for any text that mentions none of the three names. "Seo", an empty
                ' string and Nothing all end up here.
                Me._PsgRateEquation = "Seo"
            End If
        End Set
    End Property
#End Region

End Class
