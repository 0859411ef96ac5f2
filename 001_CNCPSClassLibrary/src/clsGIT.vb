Partial Public Class clsGIT

#Region "Global Variables"
    Private _Recipe As clsRecipe    'Feed ingredient and group information - Now Feed.Intake Needs to be determined based on animal requirements
    Private _TotalDMFed As Single
    Private _IsLactating As Boolean     'Determine if animal is lactating
    ''' <summary>
    ''' Write this only through the Fat_TDN_Constant property if the range check and the BadInputs
    ''' report are wanted. A direct assignment to the field bypasses both.
    ''' </summary>
    Private _Fat_TDN_Constant As Single     'Make equal to 2.25 to replicate CNCPS v6.1
    ''' <summary>
    ''' The DE_Constant property checks this against DE_Constant_MIN and DE_Constant_MAX. An
    ''' out-of-range value leaves the field unchanged.
    ''' </summary>
    Private _DE_Constant As Single          'Make equal to 4.2 to replicate CNCPS v6.1
    Private _ME_LactDairy_Constant As Single    'Make equal to 0.82 to replicate CNCPS v6.1
    Private _ME_LactNonDairy_Constant As Single     'Make equal to 0.92 to replicate CNCPS v6.1
    Private _NE_Lact_Constant As Single             'Make equal to 0.703 to replicate CNCPS v6.1
    Private _IsDairyBreed As Boolean    'Determine if animal is classified as a dairy or beef breed
    Private _Ration As clsRation        'Animal Diet and animal group information
    Private _Rumen As clsRumen          'Animal Rumen information and dynamics
    Private _LowerTract As clsLowerTract 'Animal Lower Digestive Tract
    Private _Fecal As clsFecal              'Partially Digestibility Feed Utilized by the Animal
    ''' <summary>
    ''' Like the other Boolean switches, this is False until set, so version 6 behaviour applies
    ''' unless it is turned on.
    ''' </summary>
    Private _UseVersion5PeptideModel As Boolean     'Allows user to switch between model versions 5 and 6
    ''' <summary>
    ''' This is False unless set, so the adjustment is off by default.
    ''' </summary>
    Private _Use_Pitt_CHO_B3_kd_Adj As Boolean      'Special Switch Used when needed to replicate CNCPS v6.1 results
    Private _FBW As Single              'Shrunk Body Weight
    ''' <summary>
    ''' This is held as free text. Nothing in this class limits it to the two names listed.
    ''' </summary>
    Private _PsgRateEquation As String  'The passage rate equation of the solid and liquid protein ('NASEM' or 'PSU_1')
    Private _Additive As String         'Input Additives
    Private _kmFC As Single             'Maximum potential growth rate on FC (/h)
    Private _kmNFC As Single            'Maximum potential growth rate on NFC (/h)
    Private _YldFC_Default As Single    'Yield default for FC (g bug mic/g substrate)
    Private _YldNFC_Default As Single   'Yield default for NFC (g bug mic/g substrate)
    ''' <summary>
    ''' This is free text, like _PsgRateEquation. Nothing here checks its value.
    ''' </summary>
    Private _PrtB3kd As String          'Protein B3 Passage Rate (default = 'pNDF')
    Private _N_Feed_Constant As Single      'Nitrogen Feed Constant (Equal to 0.16 to replicate CNCPS v6.1)
    Private _N_Micro_Constant As Single     'Nitrogen Micro Constant (Equal to 0.07 to replicate CNCPS v6.1)
    Private _FC_Micro_CP As Single          'Amount of CP for FC Microbes
    Private _NFC_Micro_CP As Single         'Amount of CP for NFC Microbes
    'Added Values for Version 6.5 for Denovo Fat and Amount Rumen Fatty Acids are Potentially Made From
    Private _Denovo_C16_0_FtCHO As Single               'Variable used to estimate the amont of fat from CHO (C16:0) 
    Private _Denovo_C16_0_RumenFA As Single             'Variable used to estimate the amont of fat from rumen made VFAs (C16:0)
    Private _Denovo_C16_1_FtCHO As Single               'Variable used to estimate the amont of fat from CHO (C16:1)
    Private _Denovo_C16_1_RumenFA As Single             'Variable used to estimate the amont of fat from rumen made VFAs (C16:1)
    Private _Denovo_C18_0_FtCHO As Single               'Variable used to estimate the amont of fat from CHO (C18:0)
    Private _Denovo_C18_0_RumenFA As Single             'Variable used to estimate the amont of fat from rumen made VFAs (C18:0)
    Private _Denovo_Other_FtCHO As Single               'Variable used to estimate the amont of fat from CHO (other fat)
    Private _Denovo_Other_RumenFA As Single             'Variable used to estimate the amont of fat from rumen made VFAs (other fat)
    'Added Values for Version 6.5 for Fatty Acid Effects on Rumen Kb (microbial digestion)
    Private _Kb161_A As Single          '(*,N) a variable fastest rate of disappearance, hour (⇑ in 16:1)
    Private _Kb161_B As Single          '(*,N) b variable slowest rate of disappearance, hour (⇑ in 16:1)
    Private _Kb181_Trans_A As Single    '(*,N) a variable fastest rate of disappearance, hour (⇑ Trans in 18:1)
    Private _Kb181_Trans_B As Single    '(*,N) b variable slowest rate of disappearance, hour (⇑ Trans in 18:1)
    Private _Kb181_Cis_A As Single      '(*,N) a variable fastest rate of disappearance, hour (⇑ Cis in 18:1)
    Private _Kb181_Cis_B As Single      '(*,N) b variable slowest rate of disappearance, hour (⇑ Cis in 18:1)
    Private _Kb182_A As Single          '(*,N) a variable fastest rate of disappearance, hour (⇑ in 18:2)
    Private _Kb182_B As Single          '(*,N) b variable slowest rate of disappearance, hour (⇑ in 18:2)
    Private _Kb183_A As Single          '(*,N) a variable fastest rate of disappearance, hour (⇑ in 18:3)
    Private _Kb183_B As Single          '(*,N) b variable slowest rate of disappearance, hour (⇑ in 18:3)
    'Added Values for Version 6.6 for glycerol and pigment rumen kd
    Private _Glycerol_Rumen_kd As Single    'Glycerol Rate of Passage from the Rumen kd
    Private _Pigment_Rumen_kd As Single     'Pigment Rate of Passage from the Rumen kd
    'Added Value for Version 6.6 for setting default kp value
    Private _MVA_kp_Switch As Boolean       'If True then kp = 0.20, if False then set somewhere else
    'Added Value for Version 6.7 Change
    Private _NFC_Peptide_N_To_NFCBact_N As Single 'Ratio of N in NFC peptides to NFC microbial N
    'Added Values for Version 6.5. These Values Are Adjustable
    Private _UseBactAshAdjust As Boolean            'Use Bacterial Ash Adjustment (*,N)
    Private _UseAvgBactAAComp As Boolean            'Use Average Bacterial AA Composition (*,N)
    ''' <summary>
    ''' One entry for each amino acid, MET to TRP (indexes 0 to 9), in the order of the AA enum.
    ''' </summary>
    Private _AA_CW_Comp(AA.TRP) As Single                'Cell Wall Amino Acid Composition (%CP by AA) (*,N)
    Private _AA_NCW_Comp(AA.TRP) As Single               'Non-Cell Wall Amino Acid Composition (%CP by AA) (*,N)
    Private _AA_Avg_Bact_Comp(AA.TRP) As Single          'Overall Average Bacterial Amino Acid Composition (%CP by AA) (*,N)
    Private _AA_CW_Digestibility As Single          'Cell Wall Amino Acid Digestibility (%, 0-1.0) (*,N)
    Private _AA_NCW_Digestibility As Single         'Non-Cell Wall Amino Acid Digestibility (%, 0-1.0) (*,N)
    Private _Rumen_FFA_Digestibility_C12_0 As Single
    Private _Rumen_FFA_Digestibility_C14_0 As Single
    Private _Rumen_FFA_Digestibility_C16_0 As Single
    Private _Rumen_FFA_Digestibility_C16_1 As Single
    Private _Rumen_FFA_Digestibility_C18_0 As Single
    Private _Rumen_FFA_Digestibility_C18_1_Trans As Single
    Private _Rumen_FFA_Digestibility_C18_1_Cis As Single
    Private _Rumen_FFA_Digestibility_C18_2 As Single
    Private _Rumen_FFA_Digestibility_C18_3 As Single
    Private _Rumen_FFA_Digestibility_Other As Single
    Private _ID_Glycerol As Single                  'Intestinal Digestibility of Glycerol
    Private _ID_Pigment As Single                   'Intestinal Digestibility of Pigments
    Private _FC_Micro_TP As Single                  'Fraction of FC microbial cell mass composed of TP
    Private _NFC_Micro_TP As Single                 'Fraction of NFC microbial cell mass composed of TP
    Private _FC_Micro_CellWall As Single            'Fraction of FC microbial cell mass composed of CellWall
    Private _NFC_Micro_CellWall As Single           'Fraction of NFC microbial cell mass composed of CellWall
    Private _FC_Micro_NA As Single                  'Fraction of FC microbial cell mass composed of Nucleic Acids
    Private _NFC_Micro_NA As Single                 'Fraction of NFC microbial cell mass composed of Nucleic Acids
    Private _FC_Micro_Sugar As Single               'Fraction of FC microbial cell mass composed of Simple Sugars
    Private _NFC_Micro_Sugar As Single              'Fraction of NFC microbial cell mass composed of Simple Sugars
    Private _FC_Micro_StarchLike As Single          'Fraction of FC microbial cell mass composed of StarchLike
    Private _NFC_Micro_StarchLike As Single         'Fraction of NFC microbial cell mass composed of StarchLike
    Private _FC_Micro_CHO As Single                 'Fraction of FC microbial cell mass composed of CHO
    Private _NFC_Micro_CHO As Single                'Fraction of NFC microbial cell mass composed of CHO
    Private _FC_Micro_Fat As Single                 'Fraction of FC microbial cell mass composed of Fat
    Private _NFC_Micro_Fat As Single                'Fraction of NFC microbial cell mass composed of Fat
    Private _FC_Micro_Ash As Single                 'Fraction of FC microbial cell mass composed of Ash
    Private _NFC_Micro_Ash As Single                'Fraction of NFC microbial cell mass composed of Ash
    Private _FC_ID_TP As Single                     'Intestinal Digestibility of FC microbial TP
    Private _NFC_ID_TP As Single                    'Intestinal Digestibility of NFC microbial TP
    Private _FC_ID_BNA As Single                    'Intestinal Digestibility of FC microbial nucleic acids
    Private _NFC_ID_BNA As Single                   'Intestinal Digestibility of NFC microbial nucleic acids
    Private _FC_ID_CW As Single                     'Intestinal Digestibility of FC microbial Cell Wall
    Private _NFC_ID_CW As Single                    'Intestinal Digestibility of NFC microbial Cell Wall
    Private _FC_ID_CHO As Single                    'Intestinal Digestibility of FC microbial Carbohydrates
    Private _NFC_ID_CHO As Single                   'Intestinal Digestibility of NFC microbial Carbohydrates
    Private _FC_ID_Fat As Single                    'Intestinal Digestibility of FC microbial Fat
    Private _NFC_ID_Fat As Single                   'Intestinal Digestibility of NFC microbial Fat
    Private _FC_ID_Ash As Single                    'Intestinal Digestibility of FC microbial Ash
    Private _NFC_ID_Ash As Single                   'Intestinal Digestibility of NFC microbial Ash
    Private _Feed_ID_Ash As Single                  'Intestinal Digestilbity of Undegraded Feed Ashes
    Private _UseFatModel As Boolean                 'Variable indicating whether to use the Fat Model or not
    'Feed Information
    Private _DMFed As Collections.Hashtable
    Private _CP_Intake As Collections.Hashtable
    Private _SP_Intake As Collections.Hashtable
    Private _CHO_Intake As Collections.Hashtable
    Private _Forage_Intake As Collections.Hashtable
    Private _Conc_Intake As Collections.Hashtable
    Private _NDF_Intake As Collections.Hashtable
    Private _ADF_Intake As Collections.Hashtable
    Private _peNDF_Intake As Collections.Hashtable
    Private _ForageNDF_Intake As Collections.Hashtable
    Private _ForageADF_Intake As Collections.Hashtable
    Private _NDIP_Intake As Collections.Hashtable
    Private _ADIP_Intake As Collections.Hashtable
    Private _EE_Intake As Collections.Hashtable
    Private _Ash_Intake As Collections.Hashtable
    Private _Fat_kd As Collections.Hashtable
    Private _Lignin_Intake As Collections.Hashtable
    Private _Lactic_Intake As Collections.Hashtable
    Private _SilAcid_Intake As Collections.Hashtable
    Private _OtherOAs_Intake As Collections.Hashtable
    Private _Sugar_Intake As Collections.Hashtable
    Private _Starch_Intake As Collections.Hashtable
    Private _SolFiber_Intake As Collections.Hashtable
    Private _LCFA_Intake As Collections.Hashtable
    Private _CHO_A1_Intake As Collections.Hashtable
    Private _CHO_A2_Intake As Collections.Hashtable
    Private _CHO_A3_Intake As Collections.Hashtable
    Private _CHO_A4_Intake As Collections.Hashtable
    Private _CHO_B1_Intake As Collections.Hashtable
    Private _CHO_B2_Intake As Collections.Hashtable
    Private _CHO_B3_Intake As Collections.Hashtable
    Private _CHO_C_Intake As Collections.Hashtable
    Private _Prot_A_Intake As Collections.Hashtable
    Private _Prot_B1_Intake As Collections.Hashtable
    Private _Prot_B2_Intake As Collections.Hashtable
    Private _Prot_B3_Intake As Collections.Hashtable
    Private _Prot_C_Intake As Collections.Hashtable
    Private _C12_0_Intake As Collections.Hashtable
    Private _C14_0_Intake As Collections.Hashtable
    Private _C16_0_Intake As Collections.Hashtable
    Private _C16_1_Intake As Collections.Hashtable
    Private _C18_0_Intake As Collections.Hashtable
    Private _C18_1_Trans_Intake As Collections.Hashtable
    Private _C18_1_Cis_Intake As Collections.Hashtable
    Private _C18_2_Intake As Collections.Hashtable
    Private _C18_3_Intake As Collections.Hashtable
    Private _OtherLipid_Intake As Collections.Hashtable
    Private _IntTFA As Collections.Hashtable
    Private _Glycerol_Intake As Collections.Hashtable
    Private _Pigment_Intake As Collections.Hashtable
    ''' <summary>
    ''' The per-entry Hashtables above each have a single running total in the Total Feed Intake
    ''' block. A new Hashtable needs a matching _Total_ field to keep the two groups in step.
    ''' </summary>
    Private _uNDF_Intake As Collections.Hashtable
    'Total Feed Intake Information
    Private _Total_CP_Intake As Single
    ''' <summary>
    ''' This is kept beside _Total_CP_Intake so that urea nitrogen can be left out of the total
    ''' where needed. The two totals differ only by what urea contributes.
    ''' </summary>
    Private _Total_UreaFree_CP_Intake As Single
    Private _Total_SP_Intake As Single
    Private _Total_CHO_Intake As Single
    Private _Total_NFC_Intake As Single
    Private _Total_Forage_Intake As Single
    Private _Total_Conc_Intake As Single
    Private _Total_NDF_Intake As Single
    Private _Total_ADF_Intake As Single
    Private _Total_peNDF_Intake As Single
    Private _Total_ForageNDF_Intake As Single
    Private _Total_ForageADF_Intake As Single
    Private _Total_NDIP_Intake As Single
    Private _Total_ADIP_Intake As Single
    Private _Total_EE_Intake As Single
    Private _Total_Ash_Intake As Single
    Private _Total_Lignin_Intake As Single
    Private _Total_Lactic_Intake As Single
    Private _Total_SilAcid_Intake As Single
    Private _Total_OtherOAs_Intake As Single
    Private _Total_Sugar_Intake As Single
    Private _Total_Starch_Intake As Single
    Private _Total_SolFiber_Intake As Single
    Private _Total_CHO_A1_Intake As Single
    Private _Total_CHO_A2_Intake As Single
    Private _Total_CHO_A3_Intake As Single
    Private _Total_CHO_A4_Intake As Single
    Private _Total_CHO_B1_Intake As Single
    Private _Total_CHO_B2_Intake As Single
    Private _Total_CHO_B3_Intake As Single
    Private _Total_CHO_C_Intake As Single
    Private _Total_Prot_A_Intake As Single
    Private _Total_Prot_B1_Intake As Single
    Private _Total_Prot_B2_Intake As Single
    Private _Total_Prot_B3_Intake As Single
    Private _Total_Prot_C_Intake As Single
    Private _Total_C12_0_Intake As Single
    Private _Total_C14_0_Intake As Single
    Private _Total_C16_0_Intake As Single
    Private _Total_C16_1_Intake As Single
    Private _Total_C18_0_Intake As Single
    Private _Total_C18_1_Trans_Intake As Single
    Private _Total_C18_1_Cis_Intake As Single
    Private _Total_C18_2_Intake As Single
    Private _Total_C18_3_Intake As Single
    Private _Total_OtherLipid_Intake As Single
    Private _Total_IntTFA As Single
    Private _Total_LCFA_Intake As Single
    Private _Total_Glycerol_Intake As Single
    Private _Total_Pigment_Intake As Single
    Private _Total_uNDF_Intake As Single
    Private _peNDFConc As Single
    Private _ForageConc As Single
    Private _ConcConc As Single
    Private _DietCPConc As Single
    Private _DietSPConc As Single
    Private _per_SP_of_CP As Single
    Private _DietEEConc As Single
    Private _DietNFCConc As Single
    Private _ADFConc As Single
    Private _NDFConc As Single
    Private _ForageNDFConc As Single
    Private _ForageADFConc As Single
    Private _per_Forage_of_NDF As Single
    Private _per_Forage_of_BW As Single
    Private _LigninConc As Single
    Private _LacticConc As Single
    Private _SilAcidConc As Single
    Private _OtherOAsConc As Single
    Private _SugarConc As Single
    Private _StarchConc As Single
    Private _SolFiberConc As Single
    Private _LCFAConc As Single
    Private _AshConc As Single
    Private _CHO_A1_Conc As Single
    Private _CHO_A2_Conc As Single
    Private _CHO_A3_Conc As Single
    Private _CHO_A4_Conc As Single
    Private _CHO_B1_Conc As Single
    Private _CHO_B2_Conc As Single
    Private _CHO_B3_Conc As Single
    Private _CHO_C_Conc As Single
    Private _Prot_A_Conc As Single
    Private _Prot_B1_Conc As Single
    Private _Prot_B2_Conc As Single
    Private _Prot_B3_Conc As Single
    Private _Prot_C_Conc As Single
    'Feed Tract Information
    Private _Lig As Collections.Hashtable
    Private _NDFICP As Collections.Hashtable
    Private _IADICP As Collections.Hashtable
    Private _KDcp As Collections.Hashtable
    Private _NDFn As Collections.Hashtable
    Private _TDN_1X As Collections.Hashtable
    'Total Tract Information
    Private _ProteinIntake As Single 'Protein Intake by the Animal
    Private _UreaFree_ProteinIntake As Single   'Intake of Protein Without the Non-Protein Nitrogen Coming from Urea
    Private _CHOIntake As Single 'Carbohydrate Intake by the Animal
    Private _Fat_Intake As Single                 'Total Fat Intake 
    Private _FecalProtein As Single 'Digestiblity Of Protein as Estimated by Fecal Excretion
    Private _FecalCHO As Single 'Digestiblity Of Carbohydrate as Estimated by Fecal Excretion
    Private _FecalFat As Single                           'Digestibility of Lipid as Estimated by Fecal Excretion
    Private _ProteinDiff As Single 'Difference Between Protein Intake and Fecal Protein Excretion
    Private _CHODiff As Single          'Difference Between Carbohydrate Intake and Fecal Fiber (NDFn) Excretion
    Private _FatDiff As Single
    Private _AdjustedFatDiff As Single
    Private _TotalAppTDN As Single  'Total Total Digestible Nutrients Intake as Discreapancy
    Private _perTotalAppTDN As Single   'Percent of Total Total Digestible Nutrients Intake Accounted For
    Private _Protein_DE_Conc As Single
    Private _CHO_DE_Conc As Single
    Private _FA_DE_Conc As Single
    Private _Total_DE_Conc As Single
    Private _Total_DE_wo_FatModel As Single
    'Lactation Related Calculations
    Private _ME_LactCows As Single
    Private _ME_LactCows_Conc As Single
    Private _ME_Other As Single
    Private _ME_Other_Conc As Single
    Private _NEl_LactCows As Single
    Private _NEl_LactCows_Conc As Single
    Private _NEl_Other As Single
    Private _NEl_Other_Conc As Single
    Private _NEg_LactCows As Single
    Private _NEg_LactCows_Conc As Single
    Private _NEg_Other As Single
    Private _NEg_Other_Conc As Single
    Private _NEm_LactCows As Single
    Private _NEm_LactCows_Conc As Single
    Private _NEm_Other As Single
    Private _NEm_Other_Conc As Single
    Private _Total_ME As Single
    Private _Total_NEl As Single
    Private _Total_NEg As Single
    Private _Total_NEm As Single
    Private _ME_Conc As Single
    Private _NEl_Conc As Single
    Private _NEg_Conc As Single
    Private _NEm_Conc As Single
    'Protein Concentration
    Private _RUP As Collections.Hashtable
    Private _MP As Collections.Hashtable
    Private _per_RUP_of_CP As Single
    Private _per_RUP_of_DM As Single
    Private _per_RDP_of_CP As Single
    Private _per_RDP_of_DM As Single
    Private _MP_Feed As Single
    Private _MP_Bact As Single
    Private _MP_Total As Single
    Private _per_MP_Feed As Single
    Private _per_MP_Bact As Single
    ''' <summary>
    ''' One entry for each amino acid, MET to TRP (indexes 0 to 9), in the order of the AA enum.
    ''' </summary>
    Private _AA_to_MP(AA.TRP) As Single 
    Private _AA_to_EAA(AA.TRP) As Single 
    'Mineral Intake
    Private _Ca As Collections.Hashtable
    Private _P As Collections.Hashtable
    Private _Mg As Collections.Hashtable
    Private _K As Collections.Hashtable
    Private _S As Collections.Hashtable
    Private _Na As Collections.Hashtable
    Private _Cl As Collections.Hashtable
    Private _Fe As Collections.Hashtable
    Private _Zn As Collections.Hashtable
    Private _Cu As Collections.Hashtable
    Private _Mn As Collections.Hashtable
    Private _Se As Collections.Hashtable
    Private _Co As Collections.Hashtable
    Private _I As Collections.Hashtable
    Private _VitA As Collections.Hashtable
    Private _VitD As Collections.Hashtable
    Private _VitE As Collections.Hashtable
    Private _Ca_Total As Single
    Private _P_Total As Single
    Private _Mg_Total As Single
    Private _K_Total As Single
    Private _S_Total As Single
    Private _Na_Total As Single
    Private _Cl_Total As Single
    Private _Fe_Total As Single
    Private _Zn_Total As Single
    Private _Cu_Total As Single
    Private _Mn_Total As Single
    Private _Se_Total As Single
    Private _Co_Total As Single
    Private _I_Total As Single
    Private _VitA_Total As Single
    Private _VitD_Total As Single
    Private _VitE_Total As Single
    ''' <summary>
    ''' The name prefix gives the unit of each concentration: per_ for percent, ppm_ for parts per
    ''' million, KIU_kg_ for thousand IU per kg and IU_kg_ for IU per kg.
    ''' </summary>
    Private _per_Ca_Total As Single
    Private _per_P_Total As Single
    Private _per_Mg_Total As Single
    Private _per_K_Total As Single
    Private _per_S_Total As Single
    Private _per_Na_Total As Single
    Private _per_Cl_Total As Single
    Private _ppm_Fe_Total As Single
    Private _ppm_Zn_Total As Single
    Private _ppm_Cu_Total As Single
    Private _ppm_Mn_Total As Single
    Private _ppm_Se_Total As Single
    Private _ppm_Co_Total As Single
    Private _ppm_I_Total As Single
    Private _KIU_kg_VitA_Total As Single
    Private _KIU_kg_VitD_Total As Single
    Private _IU_kg_VitE_Total As Single
    Private _Ca_Avail As Collections.Hashtable
    Private _P_Avail As Collections.Hashtable
    Private _Mg_Avail As Collections.Hashtable
    Private _K_Avail As Collections.Hashtable
    Private _S_Avail As Collections.Hashtable
    Private _Na_Avail As Collections.Hashtable
    Private _Cl_Avail As Collections.Hashtable
    Private _Fe_Avail As Collections.Hashtable
    Private _Zn_Avail As Collections.Hashtable
    Private _Cu_Avail As Collections.Hashtable
    Private _Mn_Avail As Collections.Hashtable
    Private _Se_Avail As Collections.Hashtable
    Private _Co_Avail As Collections.Hashtable
    Private _I_Avail As Collections.Hashtable
    Private _VitA_Avail As Collections.Hashtable
    Private _VitD_Avail As Collections.Hashtable
    Private _VitE_Avail As Collections.Hashtable
    Private _Ca_Total_Avail As Single
    Private _P_Total_Avail As Single
    Private _Mg_Total_Avail As Single
    Private _K_Total_Avail As Single
    Private _S_Total_Avail As Single
    Private _Na_Total_Avail As Single
    Private _Cl_Total_Avail As Single
    Private _Fe_Total_Avail As Single
    Private _Zn_Total_Avail As Single
    Private _Cu_Total_Avail As Single
    Private _Mn_Total_Avail As Single
    Private _Se_Total_Avail As Single
    Private _Co_Total_Avail As Single
    Private _I_Total_Avail As Single
    Private _VitA_Total_Avail As Single
    Private _VitD_Total_Avail As Single
    Private _VitE_Total_Avail As Single
    Private _per_Ca_Total_Avail As Single
    Private _per_P_Total_Avail As Single
    Private _per_Mg_Total_Avail As Single
    Private _per_K_Total_Avail As Single
    Private _per_S_Total_Avail As Single
    Private _per_Na_Total_Avail As Single
    Private _per_Cl_Total_Avail As Single
    Private _ppm_Fe_Total_Avail As Single
    Private _ppm_Zn_Total_Avail As Single
    Private _ppm_Cu_Total_Avail As Single
    Private _ppm_Mn_Total_Avail As Single
    Private _ppm_Se_Total_Avail As Single
    Private _ppm_Co_Total_Avail As Single
    Private _ppm_I_Total_Avail As Single
    Private _KIU_kg_VitA_Total_Avail As Single
    Private _KIU_kg_VitD_Total_Avail As Single
    Private _IU_kg_VitE_Total_Avail As Single
    ''' <summary>
    ''' The NASEM availability set mirrors the _Avail set one for one, so the two can be reported
    ''' side by side.
    ''' </summary>
    Private _Ca_Avail_NASEM As Collections.Hashtable
    Private _P_Avail_NASEM As Collections.Hashtable
    Private _Mg_Avail_NASEM As Collections.Hashtable
    Private _K_Avail_NASEM As Collections.Hashtable
    Private _S_Avail_NASEM As Collections.Hashtable
    Private _Na_Avail_NASEM As Collections.Hashtable
    Private _Cl_Avail_NASEM As Collections.Hashtable
    Private _Fe_Avail_NASEM As Collections.Hashtable
    Private _Zn_Avail_NASEM As Collections.Hashtable
    Private _Cu_Avail_NASEM As Collections.Hashtable
    Private _Mn_Avail_NASEM As Collections.Hashtable
    Private _Se_Avail_NASEM As Collections.Hashtable
    Private _Co_Avail_NASEM As Collections.Hashtable
    Private _I_Avail_NASEM As Collections.Hashtable
    Private _VitA_Avail_NASEM As Collections.Hashtable
    Private _VitD_Avail_NASEM As Collections.Hashtable
    Private _VitE_Avail_NASEM As Collections.Hashtable
    Private _Ca_Total_Avail_NASEM As Single
    Private _P_Total_Avail_NASEM As Single
    Private _Mg_Total_Avail_NASEM As Single
    Private _K_Total_Avail_NASEM As Single
    Private _S_Total_Avail_NASEM As Single
    Private _Na_Total_Avail_NASEM As Single
    Private _Cl_Total_Avail_NASEM As Single
    Private _Fe_Total_Avail_NASEM As Single
    Private _Zn_Total_Avail_NASEM As Single
    Private _Cu_Total_Avail_NASEM As Single
    Private _Mn_Total_Avail_NASEM As Single
    Private _Se_Total_Avail_NASEM As Single
    Private _Co_Total_Avail_NASEM As Single
    Private _I_Total_Avail_NASEM As Single
    Private _VitA_Total_Avail_NASEM As Single
    Private _VitD_Total_Avail_NASEM As Single
    Private _VitE_Total_Avail_NASEM As Single
    Private _per_Ca_Total_Avail_NASEM As Single
    Private _per_P_Total_Avail_NASEM As Single
    Private _per_Mg_Total_Avail_NASEM As Single
    Private _per_K_Total_Avail_NASEM As Single
    Private _per_S_Total_Avail_NASEM As Single
    Private _per_Na_Total_Avail_NASEM As Single
    Private _per_Cl_Total_Avail_NASEM As Single
    Private _ppm_Fe_Total_Avail_NASEM As Single
    Private _ppm_Zn_Total_Avail_NASEM As Single
    Private _ppm_Cu_Total_Avail_NASEM As Single
    Private _ppm_Mn_Total_Avail_NASEM As Single
    Private _ppm_Se_Total_Avail_NASEM As Single
    Private _ppm_Co_Total_Avail_NASEM As Single
    Private _ppm_I_Total_Avail_NASEM As Single
    Private _KIU_kg_VitA_Total_Avail_NASEM As Single
    Private _KIU_kg_VitD_Total_Avail_NASEM As Single
    Private _IU_kg_VitE_Total_Avail_NASEM As Single
    ''' <summary>
    ''' Each additive has a _Total and a matching _DietConc field. Keep the two lists in the same
    ''' order and membership.
    ''' </summary>
    Private _Monensin_Total As Single
    Private _Lasalocid_Total As Single
    Private _Decoquinate_Total As Single
    Private _Yeast_Total As Single
    Private _Beta_Agonist_Total As Single
    Private _Virginiamycin_Total As Single
    Private _Aureomycin_Total As Single
    Private _Chlortetracycline_Total As Single
    Private _Oxytetracycline_Total As Single
    Private _Salinomycin_Total As Single
    Private _Zinc_Bacitracin_Total As Single
    Private _Enzymes_Total As Single
    Private _Toxin_Binders_Total As Single
    Private _Flavor_Total As Single
    Private _Monensin_DietConc As Single
    Private _Lasalocid_DietConc As Single
    Private _Decoquinate_DietConc As Single
    Private _Yeast_DietConc As Single
    Private _Beta_Agonist_DietConc As Single
    Private _Virginiamycin_DietConc As Single
    Private _Aureomycin_DietConc As Single
    Private _Chlortetracycline_DietConc As Single
    Private _Oxytetracycline_DietConc As Single
    Private _Salinomycin_DietConc As Single
    Private _Zinc_Bacitracin_DietConc As Single
    Private _Enzymes_DietConc As Single
    Private _Toxin_Binders_DietConc As Single
    Private _Flavor_DietConc As Single
    Private _Niacin_Total As Single
    Private _Biotin_Total As Single
    Private _Choline_Total As Single
    Private _Chromium_Total As Single
    Private _Org_Chromium_Total As Single
    Private _Org_Zinc_Total As Single
    Private _Org_Copper_Total As Single
    Private _Org_Manganese_Total As Single
    Private _Org_Selenium_Total As Single
    Private _Org_Cobalt_Total As Single
    ''' <summary>
    ''' The per_Org_ fields sit beside the Org_ totals. Each Org_ total has one matching percentage
    ''' field.
    ''' </summary>
    Private _per_Niacin_Total As Single
    Private _per_Biotin_Total As Single
    Private _per_Choline_Total As Single
    Private _Chromium_DietConc As Single
    Private _per_Org_Chromium As Single
    Private _per_Org_Zinc As Single
    Private _per_Org_Copper As Single
    Private _per_Org_Manganese As Single
    Private _per_Org_Selenium As Single
    Private _per_Org_Cobalt As Single
    ''' <summary>
    ''' This holds the running list of rejected inputs. The setters shown only append to it and
    ''' never clear it, so messages from earlier sets stay until it is reset. It starts as Nothing,
    ''' and VB's &amp;= treats Nothing as an empty string, so the first append needs no
    ''' initialisation.
    ''' </summary>
    Private BadInputs As String                 'Bad input data
    'Global Variable Min & Max
    Private Fat_TDN_Constant_MIN As Single      'Fat_TDN_Constant Minimum Value
    Private Fat_TDN_Constant_MAX As Single      'Fat_TDN_Constant Maximum Value
    Private DE_Constant_MIN As Single           'DE_Constant Minimum Value
    Private DE_Constant_MAX As Single           'DE_Constant Maximum Value
    Private ME_LactDairy_Constant_MIN As Single 'ME_LactDairy_Constant Minimum Value
    Private ME_LactDairy_Constant_MAX As Single 'ME_LactDairy_Constant Maximum Value
    Private ME_LactNonDairy_Constant_MIN As Single 'ME_LactNonDairy_Constant Minimum Value
    Private ME_LactNonDairy_Constant_MAX As Single 'ME_LactNonDairy_Constant Maximum Value
    Private NE_Lact_Constant_MIN As Single      'NE_Lact_Constant Minimum Value
    Private NE_Lact_Constant_MAX As Single      'NE_Lact_Constant Maximum Value
    Private FBW_MIN As Single                   'FBW Minimum Value
    Private FBW_MAX As Single                   'FBW Maximum Value
    Private kmFC_MIN As Single                  'kmFC Minimum Value
    Private kmFC_MAX As Single                  'kmFC Maximum Value
    Private kmNFC_MIN As Single                 'kmNFC Minimum Value
    Private kmNFC_MAX As Single                 'kmNFC Maximum Value
    Private YldFC_Default_MIN As Single         'YldFC Minimum Value
    Private YldFC_Default_MAX As Single         'YldFC Maximum Value
    Private YldNFC_Default_MIN As Single        'YldNFC Minimum Value
    Private YldNFC_Default_MAX As Single        'YldNFC Maximum Value
    Private N_Feed_Constant_MIN As Single       'N_Feed_Constant Minimum Value
    Private N_Feed_Constant_MAX As Single       'N_Feed_Constant Maximum Value
    Private N_Micro_Constant_MIN As Single      'N_Micro_Constant Minimum Value
    Private N_Micro_Constant_MAX As Single      'N_Micro_Constant Maximum Value
    Private FC_Micro_CP_MIN As Single           'FC_Micro_CP Minimum Value
    Private FC_Micro_CP_MAX As Single           'FC_Micro_CP Maximum Value
    Private NFC_Micro_CP_MIN As Single          'NFC_Micro_CP Minimum Value
    Private NFC_Micro_CP_MAX As Single          'NFC_Micro_CP Maximum Value
    Private Denovo_C16_0_FtCHO_MIN As Single    'Denovo_C16_0_FtCHO Minimum Value
    Private Denovo_C16_0_FtCHO_MAX As Single    'Denovo_C16_0_FtCHO Maximum Value
    Private Denovo_C16_0_RumenFA_MIN As Single  'Denovo_C16_0_RumenFA Minimum Value
    Private Denovo_C16_0_RumenFA_MAX As Single  'Denovo_C16_0_RumenFA Maximum Value
    Private Denovo_C16_1_FtCHO_MIN As Single    'Denovo_C16_1_FtCHO Minimum Value
    Private Denovo_C16_1_FtCHO_MAX As Single    'Denovo_C16_1_FtCHO Maximum Value
    Private Denovo_C16_1_RumenFA_MIN As Single  'Denovo_C16_1_RumenFA Minimum Value
    Private Denovo_C16_1_RumenFA_MAX As Single  'Denovo_C16_1_RumenFA Maximum Value
    Private Denovo_C18_0_FtCHO_MIN As Single    'Denovo_C18_0_FtCHO Minimum Value
    Private Denovo_C18_0_FtCHO_MAX As Single    'Denovo_C18_0_FtCHO Maximum Value
    Private Denovo_C18_0_RumenFA_MIN As Single  'Denovo_C18_0_RumenFA Minimum Value
    Private Denovo_C18_0_RumenFA_MAX As Single  'Denovo_C18_0_RumenFA Maximum Value
    Private Denovo_Other_FtCHO_MIN As Single    'Denovo_Other_FtCHO Minimum Value
    Private Denovo_Other_FtCHO_MAX As Single    'Denovo_Other_FtCHO Maximum Value
    Private Denovo_Other_RumenFA_MIN As Single  'Denovo_Other_RumenFA Minimum Value
    Private Denovo_Other_RumenFA_MAX As Single  'Denovo_Other_RumenFA Maximum Value
    Private Kb161_A_MIN As Single               'Kb161_A Minimum Value
    Private Kb161_A_MAX As Single               'Kb161_A Maximum Value
    Private Kb161_B_MIN As Single               'Kb161_B Minimum Value
    Private Kb161_B_MAX As Single               'Kb161_B Maximum Value
    Private Kb181_Trans_A_MIN As Single         'Kb181_Trans_A Minimum Value
    Private Kb181_Trans_A_MAX As Single         'Kb181_Trans_A Maximum Value
    Private Kb181_Trans_B_MIN As Single         'Kb181_Trans_B Minimum Value
    Private Kb181_Trans_B_MAX As Single         'Kb181_Trans_B Maximum Value
    Private Kb181_Cis_A_MIN As Single           'Kb181_Cis_A Minimum Value
    Private Kb181_Cis_A_MAX As Single           'Kb181_Cis_A Maximum Value
    Private Kb181_Cis_B_MIN As Single           'Kb181_Cis_B Minimum Value
    Private Kb181_Cis_B_MAX As Single           'Kb181_Cis_B Maximum Value
    Private Kb182_A_MIN As Single               'Kb182_A Minimum Value
    Private Kb182_A_MAX As Single               'Kb182_A Maximum Value
    Private Kb182_B_MIN As Single               'Kb182_B Minimum Value
    Private Kb182_B_MAX As Single               'Kb182_B Maximum Value
    Private Kb183_A_MIN As Single               'Kb183_A Minimum Value
    Private Kb183_A_MAX As Single               'Kb183_A Maximum Value
    Private Kb183_B_MIN As Single               'Kb183_B Minimum Value
    Private Kb183_B_MAX As Single               'Kb183_B Maximum Value
    Private Glycerol_Rumen_kd_MIN As Single     'Glycerol_Rumen_kd Minimum Value
    Private Glycerol_Rumen_kd_MAX As Single     'Glycerol_Rumen_kd Maximum Value
    Private Pigment_Rumen_kd_MIN As Single      'Pigment_Rumen_kd Minimum Value
    Private Pigment_Rumen_kd_MAX As Single      'Pigment_Rumen_kd Maximum Value
    Private AA_CW_Comp_MIN As Single            'AA_CW_Comp Minimum Value
    Private AA_CW_Comp_MAX As Single            'AA_CW_Comp Maximum Value
    Private AA_NCW_Comp_MIN As Single           'AA_NCW_Comp Minimum Value
    Private AA_NCW_Comp_MAX As Single           'AA_NCW_Comp Maximum Value
    Private AA_Avg_Bact_Comp_MIN As Single      'AA_Avg_Bact_Comp Minimum Value
    Private AA_Avg_Bact_Comp_MAX As Single      'AA_Avg_Bact_Comp Maximum Value
    Private AA_CW_Digestibility_MIN As Single   'AA_CW_Digestibility Minimum Value
    Private AA_CW_Digestibility_MAX As Single   'AA_CW_Digestibility Maximum Value
    Private AA_NCW_Digestibility_MIN As Single  'AA_NCW_Digestibility Minimum Value
    Private AA_NCW_Digestibility_MAX As Single  'AA_NCW_Digestibility Maximum Value
    Private Rumen_FFA_Digestibility_C12_0_MIN As Single 'Rumen_FFA_Digestiblity_C12_0 Minimum Value
    Private Rumen_FFA_Digestibility_C12_0_MAX As Single 'Rumen_FFA_Digestiblity_C12_0 Maximum Value
    Private Rumen_FFA_Digestibility_C14_0_MIN As Single 'Rumen_FFA_Digestiblity_C14_0 Minimum Value
    Private Rumen_FFA_Digestibility_C14_0_MAX As Single 'Rumen_FFA_Digestiblity_C14_0 Maximum Value
    Private Rumen_FFA_Digestibility_C16_0_MIN As Single 'Rumen_FFA_Digestiblity_C16_0 Minimum Value
    Private Rumen_FFA_Digestibility_C16_0_MAX As Single 'Rumen_FFA_Digestiblity_C16_0 Maximum Value
    Private Rumen_FFA_Digestibility_C16_1_MIN As Single 'Rumen_FFA_Digestiblity_C16_1 Minimum Value
    Private Rumen_FFA_Digestibility_C16_1_MAX As Single 'Rumen_FFA_Digestiblity_C16_1 Maximum Value
    Private Rumen_FFA_Digestibility_C18_0_MIN As Single 'Rumen_FFA_Digestiblity_C18_0 Minimum Value
    Private Rumen_FFA_Digestibility_C18_0_MAX As Single 'Rumen_FFA_Digestiblity_C18_0 Maximum Value
    Private Rumen_FFA_Digestibility_C18_1_Trans_MIN As Single 'Rumen_FFA_Digestiblity_C18_1_Trans Minimum Value
    Private Rumen_FFA_Digestibility_C18_1_Trans_MAX As Single 'Rumen_FFA_Digestiblity_C18_1_Trans Maximum Value
    Private Rumen_FFA_Digestibility_C18_1_Cis_MIN As Single 'Rumen_FFA_Digestiblity_C18_1_Cis Minimum Value
    Private Rumen_FFA_Digestibility_C18_1_Cis_MAX As Single 'Rumen_FFA_Digestiblity_C18_1_Cis Maximum Value
    Private Rumen_FFA_Digestibility_C18_2_MIN As Single 'Rumen_FFA_Digestiblity_C18_2 Minimum Value
    Private Rumen_FFA_Digestibility_C18_2_MAX As Single 'Rumen_FFA_Digestiblity_C18_2 Maximum Value
    Private Rumen_FFA_Digestibility_C18_3_MIN As Single 'Rumen_FFA_Digestiblity_C18_3 Minimum Value
    Private Rumen_FFA_Digestibility_C18_3_MAX As Single 'Rumen_FFA_Digestiblity_C18_3 Maximum Value
    Private Rumen_FFA_Digestibility_Other_MIN As Single 'Rumen_FFA_Digestiblity_Other Minimum Value
    Private Rumen_FFA_Digestibility_Other_MAX As Single 'Rumen_FFA_Digestiblity_Other Maximum Value
    Private ID_Glycerol_MIN As Single           'ID_Glycerol Minimum Value
    Private ID_Glycerol_MAX As Single           'ID_Glycerol Maximum Value
    Private ID_Pigment_MIN As Single            'ID_Pigment Minimum Value
    Private ID_Pigment_MAX As Single            'ID_Pigment Maximum Value
    Private FC_Micro_TP_MIN As Single           'FC_Micro_TP Minimum Value
    Private FC_Micro_TP_MAX As Single           'FC_Micro_TP Maximum Value
    Private NFC_Micro_TP_MIN As Single          'NFC_Micro_TP Minimum Value
    Private NFC_Micro_TP_MAX As Single          'NFC_Micro_TP Maximum Value
    Private FC_Micro_CellWall_MIN As Single     'FC_Micro_CellWall Minimum Value
    Private FC_Micro_CellWall_MAX As Single     'FC_Micro_CellWall Maximum Value
    Private NFC_Micro_CellWall_MIN As Single    'NFC_Micro_CellWall Minimum Value
    Private NFC_Micro_CellWall_MAX As Single    'NFC_Micro_CellWall Maximum Value
    Private FC_Micro_NA_MIN As Single           'FC_Micro_NA Minimum Value
    Private FC_Micro_NA_MAX As Single           'FC_Micro_NA Maximum Value
    Private NFC_Micro_NA_MIN As Single          'NFC_Micro_NA Minimum Value
    Private NFC_Micro_NA_MAX As Single          'NFC_Micro_NA Maximum Value
    Private FC_Micro_Sugar_MIN As Single        'FC_Micro_Sugar Minimum Value
    Private FC_Micro_Sugar_MAX As Single        'FC_Micro_Sugar Maximum Value
    Private NFC_Micro_Sugar_MIN As Single       'NFC_Micro_Sugar Minimum Value
    Private NFC_Micro_Sugar_MAX As Single       'NFC_Micro_Sugar Maximum Value
    Private FC_Micro_StarchLike_MIN As Single   'FC_Micro_StarchLike Minimum Value
    Private FC_Micro_StarchLike_MAX As Single   'FC_Micro_StarchLike Maximum Value
    Private NFC_Micro_StarchLike_MIN As Single  'NFC_Micro_StarchLike Minimum Value
    Private NFC_Micro_StarchLike_MAX As Single  'NFC_Micro_StarchLike Maximum Value
    Private FC_Micro_CHO_MIN As Single          'FC_Micro_CHO Minimum Value
    Private FC_Micro_CHO_MAX As Single          'FC_Micro_CHO Maximum Value
    Private NFC_Micro_CHO_MIN As Single         'NFC_Micro_CHO Minimum Value
    Private NFC_Micro_CHO_MAX As Single         'NFC_Micro_CHO Maximum Value
    Private FC_Micro_Fat_MIN As Single          'FC_Micro_Fat Minimum Value
    Private FC_Micro_Fat_MAX As Single          'FC_Micro_Fat Maximum Value
    Private NFC_Micro_Fat_MIN As Single         'NFC_Micro_Fat Minimum Value
    Private NFC_Micro_Fat_MAX As Single         'NFC_Micro_Fat Maximum Value
    Private FC_Micro_Ash_MIN As Single          'FC_Micro_Ash Minimum Value
    Private FC_Micro_Ash_MAX As Single          'FC_Micro_Ash Maximum Value
    Private NFC_Micro_Ash_MIN As Single         'NFC_Micro_Ash Minimum Value
    Private NFC_Micro_Ash_MAX As Single         'NFC_Micro_Ash Maximum Value
    Private FC_ID_TP_MIN As Single              'FC_ID_TP Minimum Value
    Private FC_ID_TP_MAX As Single              'FC_ID_TP Maximum Value
    Private NFC_ID_TP_MIN As Single             'NFC_ID_TP Minimum Value
    Private NFC_ID_TP_MAX As Single             'NFC_ID_TP Maximum Value
    Private FC_ID_BNA_MIN As Single             'FC_ID_BNA Minimum Value
    Private FC_ID_BNA_MAX As Single             'FC_ID_BNA Maximum Value
    Private NFC_ID_BNA_MIN As Single            'NFC_ID_BNA Minimum Value
    Private NFC_ID_BNA_MAX As Single            'NFC_ID_BNA Maximum Value
    Private FC_ID_CW_MIN As Single              'FC_ID_CW Minimum Value
    Private FC_ID_CW_MAX As Single              'FC_ID_CW Maximum Value
    Private NFC_ID_CW_MIN As Single             'NFC_ID_CW Minimum Value
    Private NFC_ID_CW_MAX As Single             'NFC_ID_CW Maximum Value
    Private FC_ID_CHO_MIN As Single             'FC_ID_CHO Minimum Value
    Private FC_ID_CHO_MAX As Single             'FC_ID_CHO Maximum Value
    Private NFC_ID_CHO_MIN As Single            'NFC_ID_CHO Minimum Value
    Private NFC_ID_CHO_MAX As Single            'NFC_ID_CHO Maximum Value
    Private FC_ID_Fat_MIN As Single             'FC_ID_Fat Minimum Value
    Private FC_ID_Fat_MAX As Single             'FC_ID_Fat Maximum Value
    Private NFC_ID_Fat_MIN As Single            'NFC_ID_Fat Minimum Value
    Private NFC_ID_Fat_MAX As Single            'NFC_ID_Fat Maximum Value
    Private FC_ID_Ash_MIN As Single             'FC_ID_Ash Minimum Value
    Private FC_ID_Ash_MAX As Single             'FC_ID_Ash Maximum Value
    Private NFC_ID_Ash_MIN As Single            'NFC_ID_Ash Minimum Value
    Private NFC_ID_Ash_MAX As Single            'NFC_ID_Ash Maximum Value
    Private Feed_ID_Ash_MIN As Single           'Feed_ID_Ash Minimum Value
    Private Feed_ID_Ash_MAX As Single           'Feed_ID_Ash Maximum Value

#End Region

#Region "Standard Properties"
    Public Property Recipe() As clsRecipe
        Get
            ' The getter returns the stored instance itself, not a new one. Changes made through
            ' the returned object therefore change the recipe this class holds.
            Return _Recipe
        End Get
        Set(ByVal value As clsRecipe)
            ' The setter stores a newly constructed clsRecipe, never the caller's instance.
            ' Reference comparisons between the object passed in and the one later returned by the
            ' getter are always False. Changes the caller later makes to its own object are not
            ' made through this field.
            _Recipe = New clsRecipe(value, "")   'Used a Copy Command to ensure a copy of the original object persists and is not overwritten
        End Set
    End Property
    Public Property TotalDMFed() As Single
        Get
            Return _TotalDMFed
        End Get
        Set(ByVal value As Single)
            ' Unlike the constants below, this value is stored without a range check. Zero,
            ' negative or any other value is accepted, and nothing is recorded in BadInputs for
            ' it.
            _TotalDMFed = value
        End Set
    End Property
    Public Property IsLactating() As Boolean
        Get
            Return _IsLactating
        End Get
        Set(ByVal value As Boolean)
            _IsLactating = value
        End Set
    End Property
    ''' <summary>
    ''' This is a range-checked constant. An out-of-range value is reported in BadInputs instead of
    ''' being stored, and no exception is thrown.
    ''' </summary>
    Public Property Fat_TDN_Constant() As Single
        Get
            Return _Fat_TDN_Constant
        End Get
        Set(ByVal value As Single)
            ' The bounds are inclusive: a value equal to Fat_TDN_Constant_MIN or
            ' Fat_TDN_Constant_MAX matches neither Case and is stored. The check uses the bounds
            ' held at the moment of the call. If the bounds are assigned after this property, the
            ' value already stored is not checked again, so bounds must be in place before the
            ' constant is set.
            Select Case value
                Case Is < Fat_TDN_Constant_MIN
                    ' A value below the minimum is not stored and no exception is raised. The
                    ' setter appends one entry to BadInputs and leaves through Exit Property, so
                    ' the assignment further down is skipped and _Fat_TDN_Constant keeps whatever
                    ' it held before. The colon puts the append and the Exit Property on one line,
                    ' so both run only in this Case.
                    BadInputs &= "Fat_TDN_Constant = " & value & " (Minimum Value = " & Fat_TDN_Constant_MIN & "), " : Exit Property
                Case Is > Fat_TDN_Constant_MAX
                    BadInputs &= "Fat_TDN_Constant = " & value & " (Maximum Value = " & Fat_TDN_Constant_MAX & "), " : Exit Property
            End Select
            ' This line runs only when the value is within both bounds. A caller cannot tell from
            ' the property alone whether its value was taken; reading it back after a rejected set
            ' returns the earlier value.
            _Fat_TDN_Constant = value
        End Set
    End Property
    ''' <summary>
    ''' This follows the same range-checked pattern as Fat_TDN_Constant, using the DE_Constant_MIN
    ''' and DE_Constant_MAX bounds.
    ''' </summary>
    Public Property DE_Constant() As Single
        Get
            Return _DE_Constant
        End Get
        Set(ByVal value As Single)
            ' Select Case with Is compares the value against each bound in turn, and the first
            ' matching Case ends the check.
            Select Case value
                Case Is < DE_Constant_MIN
                    ' A rejected value is reported only through BadInputs. For example, if
                    ' DE_Constant_MIN were 3 and the value were 2.5, BadInputs gains "DE_Constant
                    ' = 2.5 (Minimum Value = 3), " and _DE_Constant keeps its previous value, such
                    ' as 4.2. Each entry ends with ", ", so the joined text has a trailing
                    ' separator. Setting the same bad value twice adds two identical entries.
                    BadInputs &= "DE_Constant = " & value & " (Minimum Value = " & DE_Constant_MIN & "), " : Exit Property
                Case Is > DE_Constant_MAX
                    ' The maximum check comes after the minimum check. Only one entry is added per
                    ' rejected call, even if the bounds themselves are inconsistent.
                    BadInputs &= "DE_Constant = " & value & " (Maximum Value = " & DE_Constant_MAX & "), " : Exit Property
            End Select
            ' This line is reached only after both range checks pass. Code inside this class that
            ' writes _DE_Constant directly skips the checks and records nothing in BadInputs.
            _DE_Constant = value
        End Set
    End Property

#End Region


End Class
