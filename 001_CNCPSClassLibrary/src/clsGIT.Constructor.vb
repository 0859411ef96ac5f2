' Builds a whole-tract digestion evaluation for a ration and runs it in full during construction.
' The settings are stored, reported bad inputs are checked, diet pools are derived, and then
' rumen, lower tract and fecal models are created and evaluated in turn. The recipe becomes a
' ration, and the ration's singleton feeds form one ArrayList. That list, with per-feed
' Hashtables, goes into clsRumen; its evaluated outputs feed clsLowerTract, and the outputs of
' both feed clsFecal. SetLimits fills the minimum and maximum fields for the numeric settings
' before any of them is stored. Bad inputs or a stage failure surface as an ApplicationException,
' and a constructed object has already run Evaluate on all three stages.
Partial Public Class clsGIT

#Region "GIT_NewStructure"
    Public sub New (            ByVal Recipe as CNCPS_Class_Library.clsRecipe, _
            ByVal TotalDMFed as Single, _
            ByVal UseVersion5PeptideModel as Boolean, _
            ByVal Use_Pitt_CHO_B3_kd_Adj as Boolean, _
            ByVal FBW as Single, _
            ByVal PsgRateEquation As String, _
            ByVal Additive as String, _
            ByVal kmFC as Single, _
            ByVal kmNFC as Single, _
            ByVal YldFC_Default as Single, _
            ByVal YldNFC_Default as Single, _
            ByVal PrtB3kd as String, _
            ByVal N_Feed_Constant as Single, _
            ByVal N_Micro_Constant as Single, _
            ByVal FC_Micro_CP as Single, _
            ByVal NFC_Micro_CP as Single, _
            ByVal Denovo_C16_0_FtCHO as Single, _
            ByVal Denovo_C16_0_RumenFA as Single, _
            ByVal Denovo_C16_1_FtCHO as Single, _
            ByVal Denovo_C16_1_RumenFA as Single, _
            ByVal Denovo_C18_0_FtCHO as Single, _
            ByVal Denovo_C18_0_RumenFA as Single, _
            ByVal Denovo_Other_FtCHO as Single, _
            ByVal Denovo_Other_RumenFA as Single, _
            ByVal Kb161_A as Single, _
            ByVal Kb161_B as Single, _
            ByVal Kb181_Trans_A as Single, _
            ByVal Kb181_Trans_B as Single, _
            ByVal Kb181_Cis_A as Single, _
            ByVal Kb181_Cis_B as Single, _
            ByVal Kb182_A as Single, _
            ByVal Kb182_B as Single, _
            ByVal Kb183_A as Single, _
            ByVal Kb183_B as Single, _
            ByVal Glycerol_Rumen_kd as Single, _
            ByVal Pigment_Rumen_kd as Single, _
            ByVal MVA_kp_Switch as Boolean, _
            ByVal NFC_Peptide_N_To_NFCBact_N As Single, _
            ByVal UseBactAshAdjust as Boolean, _
            ByVal UseAvgBactAAComp As Boolean, _
            ByVal AA_CW_Comp() as Single, _
            ByVal AA_NCW_Comp() As Single, _
            ByVal AA_Avg_Bact_Comp() As Single, _
            ByVal AA_CW_Digestibility As Single, _
            ByVal AA_NCW_Digestibility As Single, _
            ByVal Rumen_FFA_Digestibility_C12_0 as Single, _
            ByVal Rumen_FFA_Digestibility_C14_0 as Single, _
            ByVal Rumen_FFA_Digestibility_C16_0 as Single, _
            ByVal Rumen_FFA_Digestibility_C16_1 as Single, _
            ByVal Rumen_FFA_Digestibility_C18_0 as Single, _
            ByVal Rumen_FFA_Digestibility_C18_1_Trans as Single, _
            ByVal Rumen_FFA_Digestibility_C18_1_Cis as Single, _
            ByVal Rumen_FFA_Digestibility_C18_2 as Single, _
            ByVal Rumen_FFA_Digestibility_C18_3 as Single, _
            ByVal Rumen_FFA_Digestibility_Other as Single, _
            ByVal ID_Glycerol as Single, _
            ByVal ID_Pigment as Single, _
            ByVal FC_Micro_TP as Single, _
            ByVal NFC_Micro_TP as Single, _
            ByVal FC_Micro_CellWall as Single, _
            ByVal NFC_Micro_CellWall as Single, _
            ByVal FC_Micro_NA as Single, _
            ByVal NFC_Micro_NA as Single, _
            ByVal FC_Micro_Sugar as Single, _
            ByVal NFC_Micro_Sugar as Single, _
            ByVal FC_Micro_StarchLike as Single, _
            ByVal NFC_Micro_StarchLike as Single, _
            ByVal FC_Micro_CHO as Single, _
            ByVal NFC_Micro_CHO as Single, _
            ByVal FC_Micro_Fat as Single, _
            ByVal NFC_Micro_Fat as Single, _
            ByVal FC_Micro_Ash as Single, _
            ByVal NFC_Micro_Ash as Single, _
            ByVal FC_ID_TP as Single, _
            ByVal NFC_ID_TP as Single, _
            ByVal FC_ID_BNA as Single, _
            ByVal NFC_ID_BNA as Single, _
            ByVal FC_ID_CW as Single, _
            ByVal NFC_ID_CW as Single, _
            ByVal FC_ID_CHO as Single, _
            ByVal NFC_ID_CHO as Single, _
            ByVal FC_ID_Fat as Single, _
            ByVal NFC_ID_Fat as Single, _
            ByVal FC_ID_Ash as Single, _
            ByVal NFC_ID_Ash as Single, _
            ByVal Feed_ID_Ash as Single, _
            ByVal UseFatModel As Boolean, _
            ByVal IsLactating as Boolean, _
            ByVal Fat_TDN_Constant as Single, _
            ByVal DE_Constant As Single, _
            ByVal ME_LactDairy_Constant As Single, _
            ByVal ME_LactNonDairy_Constant As Single, _
            ByVal NE_Lact_Constant as Single, _
            ByVal IsDairyBreed as Boolean)

        '***************************************************************************
        'Purpose:   To perform evaluation, the order of evaluation must be:
        '           1. RUMEN
        '           2. Lower Tract
        '           3. Fecal
        '           4. Secretion
        '           5. Metabolism
        '***************************************************************************

        'Initialize Public properties to know condition
        BadInputs = ""
        ' The limits are filled before any setting below is assigned, so each MIN/MAX pair already
        ' holds 0 and 10000000 at that point. Nothing in this constructor reads those fields
        ' directly.
        SetLimits()

        'Load Public properties with user defined values  
        BadInputs = ""
        ' A new clsRecipe is built from the passed recipe, with an empty second argument. When
        ' Recipe is Nothing, Me.Recipe is not assigned here, and the ration step below is skipped.
        If Not IsNothing(Recipe) Then Me.Recipe = New clsRecipe(Recipe, "")

        ' TotalDMFed must be stored before the ration is created, because clsRation is given
        ' Me.TotalDMFed rather than the parameter. Moving this line below the ration step would
        ' build the ration with whatever value the property held before.
        Me.TotalDMFed = TotalDMFed

        ' This tests the stored Me.Recipe, not the parameter. With no recipe, _Ration is not
        ' assigned here and the feed list built later stays empty, yet all three stage models are
        ' still constructed and evaluated with that empty list.
        If Not Me.Recipe Is Nothing Then
            _Ration = New CNCPS_Class_Library.clsRation(Me.Recipe, Me.TotalDMFed)
        End If

        ' The stage constructors below read the underscore-named fields, not these properties, so
        ' each setting has to reach its field through these assignments. They are also the only
        ' place in this constructor where BadInputs can gain text before the check further down.
        Me.UseVersion5PeptideModel = UseVersion5PeptideModel
        Me.Use_Pitt_CHO_B3_kd_Adj  = Use_Pitt_CHO_B3_kd_Adj 
        Me.FBW = FBW
        Me.PsgRateEquation = PsgRateEquation
        Me.Additive = Additive
        Me.kmFC  = kmFC     
        Me.kmNFC  = kmNFC     
        Me.YldFC_Default = YldFC_Default
        Me.YldNFC_Default = YldNFC_Default
        Me.PrtB3kd = PrtB3kd
        Me.N_Feed_Constant  = N_Feed_Constant     
        Me.N_Micro_Constant  = N_Micro_Constant     
        Me.FC_Micro_CP  = FC_Micro_CP     
        Me.NFC_Micro_CP  = NFC_Micro_CP     
           
        ' The de novo fatty acid settings, the Kb pairs and the glycerol and pigment rumen kd
        ' values are passed only to clsRumen. No later stage receives them directly.
        Me.Denovo_C16_0_FtCHO = Denovo_C16_0_FtCHO
        Me.Denovo_C16_0_RumenFA = Denovo_C16_0_RumenFA
        Me.Denovo_C16_1_FtCHO = Denovo_C16_1_FtCHO
        Me.Denovo_C16_1_RumenFA = Denovo_C16_1_RumenFA
        Me.Denovo_C18_0_FtCHO = Denovo_C18_0_FtCHO
        Me.Denovo_C18_0_RumenFA = Denovo_C18_0_RumenFA
        Me.Denovo_Other_FtCHO = Denovo_Other_FtCHO
        Me.Denovo_Other_RumenFA = Denovo_Other_RumenFA
        Me.Kb161_A = Kb161_A
        Me.Kb161_B = Kb161_B
        Me.Kb181_Trans_A = Kb181_Trans_A
        Me.Kb181_Trans_B = Kb181_Trans_B
        Me.Kb181_Cis_A = Kb181_Cis_A
        Me.Kb181_Cis_B = Kb181_Cis_B
        Me.Kb182_A = Kb182_A
        Me.Kb182_B = Kb182_B
        Me.Kb183_A = Kb183_A
        Me.Kb183_B = Kb183_B
        Me.Glycerol_Rumen_kd = Glycerol_Rumen_kd
        Me.Pigment_Rumen_kd = Pigment_Rumen_kd
        ' MVA_kp_Switch and NFC_Peptide_N_To_NFCBact_N are passed only to the rumen.
        ' UseBactAshAdjust and UseAvgBactAAComp are passed only to the lower tract.
        Me.MVA_kp_Switch = MVA_kp_Switch
        Me.NFC_Peptide_N_To_NFCBact_N = NFC_Peptide_N_To_NFCBact_N
        Me.UseBactAshAdjust = UseBactAshAdjust
        Me.UseAvgBactAAComp = UseAvgBactAAComp

        ' The copy runs over the length of AA_CW_Comp. For example, with 10 entries, indexes 0 to
        ' 9 are read from all three input arrays, so AA_NCW_Comp and AA_Avg_Bact_Comp need at
        ' least that many entries. Each destination must also accept those indexes, or the copy
        ' fails with an index error. A Nothing AA_CW_Comp fails before any element is copied.
        For intRow As Integer = 0 To AA_CW_Comp.Length - 1
            Me.AA_CW_Comp(intRow) = AA_CW_Comp(intRow)
            Me.AA_NCW_Comp(intRow) = AA_NCW_Comp(intRow)
            Me.AA_Avg_Bact_Comp(intRow) = AA_Avg_Bact_Comp(intRow)
        Next
                
        Me.AA_CW_Digestibility = AA_CW_Digestibility
        Me.AA_NCW_Digestibility = AA_NCW_Digestibility
        Me.Rumen_FFA_Digestibility_C12_0 = Rumen_FFA_Digestibility_C12_0
        Me.Rumen_FFA_Digestibility_C14_0 = Rumen_FFA_Digestibility_C14_0
        Me.Rumen_FFA_Digestibility_C16_0 = Rumen_FFA_Digestibility_C16_0
        Me.Rumen_FFA_Digestibility_C16_1 = Rumen_FFA_Digestibility_C16_1
        Me.Rumen_FFA_Digestibility_C18_0 = Rumen_FFA_Digestibility_C18_0
        Me.Rumen_FFA_Digestibility_C18_1_Trans = Rumen_FFA_Digestibility_C18_1_Trans
        Me.Rumen_FFA_Digestibility_C18_1_Cis = Rumen_FFA_Digestibility_C18_1_Cis
        Me.Rumen_FFA_Digestibility_C18_2 = Rumen_FFA_Digestibility_C18_2
        Me.Rumen_FFA_Digestibility_C18_3 = Rumen_FFA_Digestibility_C18_3
        Me.Rumen_FFA_Digestibility_Other = Rumen_FFA_Digestibility_Other
        ' ID_Glycerol, ID_Pigment and the FC_ID_ and NFC_ID_ values go to clsLowerTract. The
        ' FC_Micro_ and NFC_Micro_ composition values above go to clsRumen.
        Me.ID_Glycerol = ID_Glycerol
        Me.ID_Pigment = ID_Pigment
        Me.FC_Micro_TP = FC_Micro_TP
        Me.NFC_Micro_TP = NFC_Micro_TP
        Me.FC_Micro_CellWall = FC_Micro_CellWall
        Me.NFC_Micro_CellWall = NFC_Micro_CellWall
        Me.FC_Micro_NA = FC_Micro_NA 
        Me.NFC_Micro_NA= NFC_Micro_NA   
            
        Me.FC_Micro_Sugar = FC_Micro_Sugar
        Me.NFC_Micro_Sugar = NFC_Micro_Sugar
        Me.FC_Micro_StarchLike = FC_Micro_StarchLike
        Me.NFC_Micro_StarchLike = NFC_Micro_StarchLike
        Me.FC_Micro_CHO = FC_Micro_CHO
        Me.NFC_Micro_CHO = NFC_Micro_CHO
        Me.FC_Micro_Fat = FC_Micro_Fat
        Me.NFC_Micro_Fat = NFC_Micro_Fat
        Me.FC_Micro_Ash = FC_Micro_Ash
        Me.NFC_Micro_Ash = NFC_Micro_Ash
        Me.FC_ID_TP = FC_ID_TP
        Me.NFC_ID_TP = NFC_ID_TP
        Me.FC_ID_BNA = FC_ID_BNA
        Me.NFC_ID_BNA = NFC_ID_BNA
        Me.FC_ID_CW = FC_ID_CW
        Me.NFC_ID_CW = NFC_ID_CW
        Me.FC_ID_CHO = FC_ID_CHO
        Me.NFC_ID_CHO = NFC_ID_CHO
        Me.FC_ID_Fat = FC_ID_Fat
        Me.NFC_ID_Fat = NFC_ID_Fat
        Me.FC_ID_Ash = FC_ID_Ash
        Me.NFC_ID_Ash = NFC_ID_Ash
        Me.Feed_ID_Ash = Feed_ID_Ash

        ' UseFatModel is passed to both the Lower Tract and Fecal constructors. IsLactating, the
        ' five energy constants and IsDairyBreed are stored here, but none of them is passed to a
        ' stage model in this constructor.
        Me.UseFatModel = UseFatModel
        Me.IsLactating = IsLactating
        Me.Fat_TDN_Constant = Fat_TDN_Constant
        Me.DE_Constant = DE_Constant
        Me.ME_LactDairy_Constant = ME_LactDairy_Constant
        Me.ME_LactNonDairy_Constant = ME_LactNonDairy_Constant
        Me.NE_Lact_Constant = NE_Lact_Constant
        Me.IsDairyBreed = IsDairyBreed
        
        ' Each per-feed table is created empty here, before PoolCalcs runs, and nothing in this
        ' constructor adds entries to them. Many of these same Hashtable instances are later
        ' handed to the stage constructors, so those stages see whatever entries exist by the time
        ' they are built.
        _DMFed = New System.Collections.Hashtable
        _CP_Intake = New System.Collections.Hashtable
        _SP_Intake = New System.Collections.Hashtable
        _CHO_Intake = New System.Collections.Hashtable
        _Forage_Intake = New System.Collections.Hashtable
        _Conc_Intake = New System.Collections.Hashtable

        _NDF_Intake = New System.Collections.Hashtable
        _ADF_Intake = New System.Collections.Hashtable
        _peNDF_Intake = New System.Collections.Hashtable
        _ForageNDF_Intake = New System.Collections.Hashtable
        _ForageADF_Intake = New System.Collections.Hashtable
        _NDIP_Intake = New System.Collections.Hashtable
        _ADIP_Intake = New System.Collections.Hashtable
        _EE_Intake = New System.Collections.Hashtable
        _Ash_Intake = New System.Collections.Hashtable
        _Fat_kd = New System.Collections.Hashtable
        _Lignin_Intake = New System.Collections.Hashtable
        _Lactic_Intake = New System.Collections.Hashtable
        _SilAcid_Intake = New System.Collections.Hashtable
        _OtherOAs_Intake = New System.Collections.Hashtable
        _Sugar_Intake = New System.Collections.Hashtable
        _Starch_Intake = New System.Collections.Hashtable
        _SolFiber_Intake = New System.Collections.Hashtable
        _LCFA_Intake = New System.Collections.Hashtable
        ' The carbohydrate fractions A1 through C and the protein fractions A through C go to
        ' clsRumen only. The later stages receive the rumen's RUCA to RUCC and RUPA to RUPC
        ' results instead.
        _CHO_A1_Intake = New System.Collections.Hashtable
        _CHO_A2_Intake = New System.Collections.Hashtable
        _CHO_A3_Intake = New System.Collections.Hashtable
        _CHO_A4_Intake = New System.Collections.Hashtable
        _CHO_B1_Intake = New System.Collections.Hashtable
        _CHO_B2_Intake = New System.Collections.Hashtable
        _CHO_B3_Intake = New System.Collections.Hashtable
        _CHO_C_Intake = New System.Collections.Hashtable
        _Prot_A_Intake = New System.Collections.Hashtable
        _Prot_B1_Intake = New System.Collections.Hashtable
        _Prot_B2_Intake = New System.Collections.Hashtable
        _Prot_B3_Intake = New System.Collections.Hashtable
        _Prot_C_Intake = New System.Collections.Hashtable
        ' The individual fatty acid tables, with _Glycerol_Intake and _Pigment_Intake, are passed
        ' to both clsRumen and clsLowerTract.
        _C12_0_Intake = New System.Collections.Hashtable
        _C14_0_Intake = New System.Collections.Hashtable
        _C16_0_Intake = New System.Collections.Hashtable
        _C16_1_Intake = New System.Collections.Hashtable
        _C18_0_Intake = New System.Collections.Hashtable
        _C18_1_Trans_Intake = New System.Collections.Hashtable
        _C18_1_Cis_Intake = New System.Collections.Hashtable
        _C18_2_Intake = New System.Collections.Hashtable
        _C18_3_Intake = New System.Collections.Hashtable
        _OtherLipid_Intake = New System.Collections.Hashtable
        _IntTFA = New System.Collections.Hashtable
        _Glycerol_Intake = New System.Collections.Hashtable
        _Pigment_Intake = New System.Collections.Hashtable
        _uNDF_Intake = New System.Collections.Hashtable
        _Lig = New System.Collections.Hashtable
        _NDFICP = New System.Collections.Hashtable
        _IADICP = New System.Collections.Hashtable
        _KDcp = New System.Collections.Hashtable
        _NDFn = New System.Collections.Hashtable
        _TDN_1X = New System.Collections.Hashtable
        _RUP = New System.Collections.Hashtable
        _MP = New System.Collections.Hashtable
        ' None of the mineral and vitamin tables, including the _Avail and _Avail_NASEM variants,
        ' is passed to any stage model in this constructor.
        _Ca = New System.Collections.Hashtable
        _P = New System.Collections.Hashtable
        _Mg = New System.Collections.Hashtable
        _K = New System.Collections.Hashtable
        _S = New System.Collections.Hashtable
        _Na = New System.Collections.Hashtable
        _Cl = New System.Collections.Hashtable
        _Fe = New System.Collections.Hashtable
        _Zn = New System.Collections.Hashtable
        _Cu = New System.Collections.Hashtable
        _Mn = New System.Collections.Hashtable
        _Se = New System.Collections.Hashtable
        _Co = New System.Collections.Hashtable
        _I = New System.Collections.Hashtable
        _VitA = New System.Collections.Hashtable
        _VitD = New System.Collections.Hashtable
        _VitE = New System.Collections.Hashtable
        _Ca_Avail = New System.Collections.Hashtable
        _P_Avail = New System.Collections.Hashtable
        _Mg_Avail = New System.Collections.Hashtable
        _K_Avail = New System.Collections.Hashtable
        _S_Avail = New System.Collections.Hashtable
        _Na_Avail = New System.Collections.Hashtable
        _Cl_Avail = New System.Collections.Hashtable
        _Fe_Avail = New System.Collections.Hashtable
        _Zn_Avail = New System.Collections.Hashtable
        _Cu_Avail = New System.Collections.Hashtable
        _Mn_Avail = New System.Collections.Hashtable
        _Se_Avail = New System.Collections.Hashtable
        _Co_Avail = New System.Collections.Hashtable
        _I_Avail = New System.Collections.Hashtable
        _VitA_Avail = New System.Collections.Hashtable
        _VitD_Avail = New System.Collections.Hashtable
        _VitE_Avail = New System.Collections.Hashtable
        _Ca_Avail_NASEM = New System.Collections.Hashtable
        _P_Avail_NASEM = New System.Collections.Hashtable
        _Mg_Avail_NASEM = New System.Collections.Hashtable
        _K_Avail_NASEM = New System.Collections.Hashtable
        _S_Avail_NASEM = New System.Collections.Hashtable
        _Na_Avail_NASEM = New System.Collections.Hashtable
        _Cl_Avail_NASEM = New System.Collections.Hashtable
        _Fe_Avail_NASEM = New System.Collections.Hashtable
        _Zn_Avail_NASEM = New System.Collections.Hashtable
        _Cu_Avail_NASEM = New System.Collections.Hashtable
        _Mn_Avail_NASEM = New System.Collections.Hashtable
        _Se_Avail_NASEM = New System.Collections.Hashtable
        _Co_Avail_NASEM = New System.Collections.Hashtable
        _I_Avail_NASEM = New System.Collections.Hashtable
        _VitA_Avail_NASEM = New System.Collections.Hashtable
        _VitD_Avail_NASEM = New System.Collections.Hashtable
        _VitE_Avail_NASEM = New System.Collections.Hashtable
          

        ' BadInputs was cleared above, so any text here was added during the property assignments.
        ' The tables already exist when this check runs, but PoolCalcs has not run and no stage
        ' model has been built, so a rejected input stops construction before any evaluation.
        If BadInputs <> "" Then 
            BadInputs = "Incorrect GIT Inputs:  " & BadInputs
            ' The last two characters of the collected text are dropped and vbCrLf is appended.
            ' For example, collected text "FBW, kmFC, " gives "Incorrect GIT Inputs:  FBW, kmFC"
            ' followed by a line break. The prefix added just above guarantees the string is long
            ' enough to trim.
            BadInputs = Left(BadInputs, BadInputs.Length - 2) & vbCrLf
            Throw New ApplicationException(BadInputs)
        End If

        ' This must follow the input check and the table creation. _DietCPConc, _peNDFConc,
        ' _ForageConc and the _Total_ intake sums passed to clsRumen are not assigned anywhere in
        ' this constructor, so whatever PoolCalcs sets must be in place before the rumen is built.
        PoolCalcs()

        '==================================================================================================================================
        ' Building singleton feed collection for Rumen and LT.  Previously LT pulled from rumen.feedscol.  Now passing in new
        ' singleton feed collection so no feed level degradation rates are changed in Lower Tract object.
        '==================================================================================================================================
		Dim FeedsCollection As New System.Collections.ArrayList
		
        ' Only the ration's singleton feeds are added. This one ArrayList instance is given to all
        ' three stage constructors, so each stage works from the same feed objects.
        If Not IsNothing(_Ration) Then
			For Each Feed As CNCPS_Class_Library.clsFeed In _Ration.SingletonFeeds
                FeedsCollection.Add (Feed)
            Next
        End If 

        'Create Rumen object
        Try
            ' Most arguments are the underscore fields filled above, plus the pool values left by
            ' PoolCalcs and the per-feed tables. Argument order must match the clsRumen
            ' constructor exactly, because a swapped pair of Single or Hashtable arguments would
            ' still compile.
            _Rumen = New CNCPS_Class_Library.clsRumen(_UseVersion5PeptideModel, _Use_Pitt_CHO_B3_kd_Adj, FeedsCollection, _Additive, _N_Feed_Constant, _
                                                      _N_Micro_Constant, _FC_Micro_CP, _NFC_Micro_CP, _FC_Micro_TP, _NFC_Micro_TP, _FC_Micro_CellWall, _
                                                      _NFC_Micro_CellWall, _FC_Micro_NA, _NFC_Micro_NA, _FC_Micro_Sugar, _NFC_Micro_Sugar, _FC_Micro_StarchLike, _
                                                      _NFC_Micro_StarchLike, _FC_Micro_CHO, _NFC_Micro_CHO, _FC_Micro_Fat, _NFC_Micro_Fat, _FC_Micro_Ash, _
                                                      _NFC_Micro_Ash, _PrtB3kd, _kmFC, kmNFC, _YldFC_Default, _YldNFC_Default, _PsgRateEquation, _FBW, _TotalDMFed, _
                                                      _DietCPConc, _Total_NDF_Intake, _Total_CP_Intake, _Total_Forage_Intake, _Total_Conc_Intake, _
                                                      _Total_ForageADF_Intake, _peNDFConc, _ForageConc, _Denovo_C16_0_FtCHO, _Denovo_C16_0_RumenFA, _
                                                      _Denovo_C16_1_FtCHO, _Denovo_C16_1_RumenFA, _Denovo_C18_0_FtCHO, _Denovo_C18_0_RumenFA, _Denovo_Other_FtCHO, _
                                                      _Denovo_Other_RumenFA, _Kb161_A, _Kb161_B, _Kb181_Trans_A, _Kb181_Trans_B, _Kb181_Cis_A, _Kb181_Cis_B, _
                                                      _Kb182_A, _Kb182_B, _Kb183_A, _Kb183_B, _Glycerol_Rumen_kd, _Pigment_Rumen_kd, _Total_Ash_Intake, _
                                                      _Total_EE_Intake, _Total_CHO_Intake, _Total_C12_0_Intake, _Total_C14_0_Intake, _
                                                      _Total_C16_0_Intake, _Total_C16_1_Intake, _Total_C18_0_Intake, _Total_C18_1_Trans_Intake, _
                                                      _Total_C18_1_Cis_Intake, _Total_C18_2_Intake, _Total_C18_3_Intake, _Total_OtherLipid_Intake, _
                                                      _Total_Glycerol_Intake, _Total_Pigment_Intake, _MVA_kp_Switch, _NFC_Peptide_N_To_NFCBact_N, _DMFed, _
                                                      _CHO_A1_Intake, _CHO_A2_Intake, _CHO_A3_Intake, _CHO_A4_Intake, _CHO_B1_Intake, _
                                                      _CHO_B2_Intake, _CHO_B3_Intake, _CHO_C_Intake, _Prot_A_Intake, _Prot_B1_Intake, _
                                                      _Prot_B2_Intake, _Prot_B3_Intake, _Prot_C_Intake, _CP_Intake, _
                                                      _NDIP_Intake, _ADIP_Intake, _EE_Intake, _Fat_kd, _IntTFA, _C12_0_Intake, _C14_0_Intake, _C16_0_Intake, _
                                                      _C16_1_Intake, _C18_0_Intake, _C18_1_Trans_Intake, _C18_1_Cis_Intake, _C18_2_Intake, _C18_3_Intake, _
                                                      _OtherLipid_Intake, _Glycerol_Intake, _Pigment_Intake, _Total_CHO_B3_Intake, _Total_CHO_C_Intake)
                                                      
        Catch ex As System.ApplicationException
            ' The inner ApplicationException message is kept, placed under a stage heading on a
            ' new tab-indented line, so a caller can tell which stage failed and why.
            Throw New System.ApplicationException("Error creating Rumen object:" & vbCrLf & vbTab & ex.Message)
        Catch
            ' Any other exception type is replaced by this fixed message. Neither its type nor its
            ' text is carried into the new exception.
            Throw New System.ApplicationException("Unknown error creating Rumen object.")
        End Try

        ' Evaluate sits outside the Try, so an exception it raises reaches the caller without the
        ' stage wrapping. It has to run before the Lower Tract constructor, which reads the
        ' rumen's escape, RUC and RUP, kp, lipolysis, biohydrogenation and degraded glycerol and
        ' pigment properties at the moment of the call.
        _Rumen.Evaluate()


        'Create Lower Tract object
        Try
            ' The lower tract combines the settings stored above, the shared feed list, the ash,
            ' ether extract and fatty acid intake tables, and the rumen results just evaluated. As
            ' with the rumen, argument order must match the constructor exactly.
            _LowerTract = New CNCPS_Class_Library.clsLowerTract(_UseBactAshAdjust, _UseFatModel, _UseAvgBactAAComp, _AA_CW_Comp, _AA_NCW_Comp, _
        _AA_Avg_Bact_Comp, _AA_CW_Digestibility, _AA_NCW_Digestibility, FeedsCollection, _
                       _Rumen_FFA_Digestibility_C12_0, _Rumen_FFA_Digestibility_C14_0, _Rumen_FFA_Digestibility_C16_0, _Rumen_FFA_Digestibility_C16_1, _
                       _Rumen_FFA_Digestibility_C18_0, _Rumen_FFA_Digestibility_C18_1_Trans, _Rumen_FFA_Digestibility_C18_1_Cis, _Rumen_FFA_Digestibility_C18_2, _
                       _Rumen_FFA_Digestibility_C18_3, _Rumen_FFA_Digestibility_Other, _ID_Glycerol, _ID_Pigment, _
                       _Rumen.FC_RE_TP, _Rumen.FC_RE_CW, _Rumen.FC_RE_NA, _Rumen.FC_RE_Sugar, _Rumen.FC_RE_StarchLike, _Rumen.FC_RE_CHO, _Rumen.FC_RE_EE, _Rumen.FC_RE_Ash, _
                       _Rumen.NFC_RE_TP, _Rumen.NFC_RE_CW, _Rumen.NFC_RE_NA, _Rumen.NFC_RE_Sugar, _Rumen.NFC_RE_StarchLike, _Rumen.NFC_RE_CHO, _Rumen.NFC_RE_EE, _
                       _Rumen.NFC_RE_Ash, _Rumen.Micro_RE_TP, _Rumen.Micro_RE_CW, _Rumen.Micro_RE_Ash, _
                       _FC_ID_TP, _NFC_ID_TP, _FC_ID_BNA, _NFC_ID_BNA, _FC_ID_CW, _NFC_ID_CW, _
                       _FC_ID_CHO, _NFC_ID_CHO, _FC_ID_Fat, _NFC_ID_Fat, _FC_ID_Ash, _
                       _NFC_ID_Ash, _Total_Ash_Intake, _Feed_ID_Ash, _Rumen.RUCA1, _Rumen.RUCA2, _Rumen.RUCA3, _Rumen.RUCA4, _
                       _Rumen.RUCB1, _Rumen.RUCB2, _Rumen.RUCB3, _Rumen.RUCC, _
                       _Rumen.RUPA, _Rumen.RUPB1, _Rumen.RUPB2, _Rumen.RUPB3, _Rumen.RUPC, _
                       _Ash_Intake, _EE_Intake, _Rumen.EE_RumenDeg, _Rumen.kp, _Rumen.Lipolysis, _C12_0_Intake, _C14_0_Intake, _C16_0_Intake, _
                       _C16_1_Intake, _C18_0_Intake, _C18_1_Trans_Intake, _C18_1_Cis_Intake, _C18_2_Intake, _C18_3_Intake, _
                       _OtherLipid_Intake, _Rumen.Biohyd_C12_0, _Rumen.Biohyd_C14_0, _Rumen.Biohyd_C16_0, _Rumen.Biohyd_C16_1, _Rumen.Biohyd_C18_0, _
                       _Rumen.Biohyd_C18_1_Trans, _Rumen.Biohyd_C18_1_Cis, _Rumen.Biohyd_C18_2, _Rumen.Biohyd_C18_3, _Rumen.Biohyd_Other, _
                       _Glycerol_Intake, _Rumen.Glycerol_Degraded, _Pigment_Intake, _Rumen.Pigment_Degraded)
        Catch ex As System.ApplicationException
            ' This uses the same wrapping as the rumen stage: the stage name plus the inner
            ' message for ApplicationException, or a fixed text for any other exception type.
            Throw New System.ApplicationException("Error creating Lower Tract object:" & vbCrLf & vbTab & ex.Message)
        Catch
            Throw New System.ApplicationException("Unknown error creating Lower Tract object.")
        End Try

        ' This must finish before clsFecal is created, because the fecal constructor reads the
        ' lower tract's Total_FID_, FID_, _Abs_, _Flow and Micro_ values. Like the rumen call, it
        ' is not inside a Try.
        _LowerTract.Evaluate()

        'Create Fecal object
        Try
            ' The fecal stage takes results from both earlier stages: rumen escape and degradation
            ' values, lower tract flows and absorption, and the shared feed list. _Ash_Intake is
            ' the only intake table it receives.
            _Fecal = New CNCPS_Class_Library.clsFecal(FeedsCollection, _UseFatModel, _TotalDMFed, _
                        _LowerTract.Total_FID_RUCA1, _LowerTract.Total_FID_RUCA2, _LowerTract.Total_FID_RUCA3, _LowerTract.Total_FID_RUCA4, _
                        _LowerTract.Total_FID_RUCB1, _LowerTract.Total_FID_RUCB2, _LowerTract.Total_FID_RUCB3, _LowerTract.Total_FID_RUCC, _
                        _LowerTract.Total_FID_RUPA, _LowerTract.Total_FID_RUPB1, _LowerTract.Total_FID_RUPB2, _LowerTract.Total_FID_RUPB3, _LowerTract.Total_FID_RUPC, _LowerTract.Total_FID_Ash, _
                        _Rumen.FC_RE_TP, _Rumen.FC_RE_CW, _Rumen.FC_RE_NA, _Rumen.FC_RE_CHO, _Rumen.FC_RE_EE, _Rumen.FC_RE_Ash, _
                        _Rumen.NFC_RE_TP, _Rumen.NFC_RE_CW, _Rumen.NFC_RE_NA, _Rumen.NFC_RE_CHO, _Rumen.NFC_RE_EE, _Rumen.NFC_RE_Ash, _
                        _LowerTract.FC_Abs_TP, _LowerTract.FC_Abs_CW, _LowerTract.FC_Abs_NA, _LowerTract.FC_Abs_CHO, _LowerTract.FC_Abs_EE, _LowerTract.FC_Abs_Ash, _
                        _LowerTract.NFC_Abs_TP, _LowerTract.NFC_Abs_CW, _LowerTract.NFC_Abs_NA, _LowerTract.NFC_Abs_CHO, _LowerTract.NFC_Abs_EE, _LowerTract.NFC_Abs_Ash, _
                        _Rumen.Micro_RE_EE, _LowerTract.Micro_Abs_EE, _LowerTract.Total_Bact_Ash, _LowerTract.Feed_Available_Ash, _
                        _LowerTract.Feed_Digested_Ash, _LowerTract.Micro_Digested_Ash, _
                        _LowerTract.C12_0_Flow, _LowerTract.C14_0_Flow, _LowerTract.C16_0_Flow, _LowerTract.C16_1_Flow, _LowerTract.C18_0_Flow, _
                        _LowerTract.C18_1_Trans_Flow, _LowerTract.C18_1_Cis_Flow, _LowerTract.C18_2_Flow, _LowerTract.C18_3_Flow, _LowerTract.C_Other_Flow, _
                        _LowerTract.Glycerol_Flow, _LowerTract.Pigment_Flow, _LowerTract.C12_0_Abs, _LowerTract.C14_0_Abs, _LowerTract.C16_0_Abs, _LowerTract.C16_1_Abs, _
                        _LowerTract.C18_0_Abs, _LowerTract.C18_1_Trans_Abs, _LowerTract.C18_1_Cis_Abs, _LowerTract.C18_2_Abs, _LowerTract.C18_3_Abs, _LowerTract.C_Other_Abs, _
                        _LowerTract.Glycerol_Abs, _LowerTract.Pigment_Abs, _
                        _LowerTract.Micro_EE_Brk_Flow_C12_0, _LowerTract.Micro_EE_Brk_Flow_C14_0, _LowerTract.Micro_EE_Brk_Flow_C16_0, _
                        _LowerTract.Micro_EE_Brk_Flow_C16_1, _LowerTract.Micro_EE_Brk_Flow_C18_0, _LowerTract.Micro_EE_Brk_Flow_C18_1_Trans, _
                        _LowerTract.Micro_EE_Brk_Flow_C18_1_Cis, _LowerTract.Micro_EE_Brk_Flow_C18_2, _LowerTract.Micro_EE_Brk_Flow_C18_3, _
                        _LowerTract.Micro_EE_Brk_Flow_Other, _LowerTract.Micro_EE_Brk_Flow_Glycerol, _
                        _LowerTract.Micro_Abs_C12_0, _LowerTract.Micro_Abs_C14_0, _LowerTract.Micro_Abs_C16_0, _LowerTract.Micro_Abs_C16_1, _
                        _LowerTract.Micro_Abs_C18_0, _LowerTract.Micro_Abs_C18_1_Trans, _LowerTract.Micro_Abs_C18_1_Cis, _LowerTract.Micro_Abs_C18_2, _LowerTract.Micro_Abs_C18_3, _
                        _LowerTract.Micro_Abs_Other, _LowerTract.Micro_Abs_Glycerol, _LowerTract.Total_EE_Absorbed, _
                        _LowerTract.Micro_Abs_TP, _LowerTract.Micro_Abs_CW, _LowerTract.Micro_Abs_NA, _LowerTract.Micro_Abs_CHO, _LowerTract.Micro_Abs_EE_w_FatModel, _
                        _LowerTract.Micro_Abs_Ash, _Rumen.Ash_Intake, _Rumen.EE_Intake, _Rumen.CHO_Intake, _Rumen.Protein_Intake, _
                        _Rumen.Ash_Degraded, _Rumen.EE_Degraded, _Rumen.CHO_Degraded, _Rumen.Protein_Degraded, _Rumen.RUCA1, _Rumen.RUCA2, _Rumen.RUCA3, _Rumen.RUCA4, _
                        _Rumen.RUCB1, _Rumen.RUCB2, _Rumen.RUCB3, _Rumen.RUCC, _
                        _Rumen.RUPA, _Rumen.RUPB1, _Rumen.RUPB2, _Rumen.RUPB3, _Rumen.RUPC, _
                        _Ash_Intake, _LowerTract.FID_RUCA1, _LowerTract.FID_RUCA2, _LowerTract.FID_RUCA3, _LowerTract.FID_RUCA4, _
                        _LowerTract.FID_RUCB1, _LowerTract.FID_RUCB2, _LowerTract.FID_RUCB3, _LowerTract.FID_RUCC, _
                        _LowerTract.FID_RUPA, _LowerTract.FID_RUPB1, _LowerTract.FID_RUPB2, _LowerTract.FID_RUPB3, _LowerTract.FID_RUPC, _
                        _LowerTract.FID_Ash, _LowerTract.EE_Escape, _LowerTract.EE_Absorbed)
        Catch ex As System.ApplicationException
            ' The fecal stage wraps failures the same way as the other two stages: the stage name
            ' plus the inner message, or a fixed text for other exception types.
            Throw New System.ApplicationException("Error creating Fecal object:" & vbCrLf & vbTab & ex.Message)
        Catch
            Throw New System.ApplicationException("Unknown error creating Fecal object.")
        End Try

        ' This is the last step of construction. The constructor stops after the fecal stage, so
        ' the secretion and metabolism steps named in the header are not evaluated here.
        _Fecal.Evaluate()

    End Sub

    ''' <summary>
    ''' Sets every input limit to 0 to 10000000. Both constructors call it before storing inputs.
    ''' </summary>
    Private Sub SetLimits()
        ' Each pair runs from 0 to 10000000, so for example an FBW of 600 or a kmFC of 0.05 lies
        ' inside its range. Booleans, the string settings PsgRateEquation, Additive and PrtB3kd,
        ' and TotalDMFed get no pair in this method.
        Fat_TDN_Constant_MIN = 0
        Fat_TDN_Constant_MAX = 10000000
        DE_Constant_MIN = 0
        DE_Constant_MAX = 10000000
        ME_LactDairy_Constant_MIN = 0
        ME_LactDairy_Constant_MAX = 10000000
        ME_LactNonDairy_Constant_MIN = 0
        ME_LactNonDairy_Constant_MAX = 10000000
        NE_Lact_Constant_MIN = 0
        NE_Lact_Constant_MAX = 10000000
        ' FBW and the rumen kinetic and nitrogen settings get the same wide range as the energy
        ' constants above. No pair depends on another setting, so the order of these assignments
        ' does not matter.
        FBW_MIN = 0
        FBW_MAX = 10000000
        kmFC_MIN = 0
        kmFC_MAX = 10000000
        kmNFC_MIN = 0
        kmNFC_MAX = 10000000
        YldFC_Default_MIN = 0
        YldFC_Default_MAX = 10000000
        YldNFC_Default_MIN = 0
        YldNFC_Default_MAX = 10000000
        N_Feed_Constant_MIN = 0
        N_Feed_Constant_MAX = 10000000
        N_Micro_Constant_MIN = 0
        N_Micro_Constant_MAX = 10000000
        FC_Micro_CP_MIN = 0
        FC_Micro_CP_MAX = 10000000
        NFC_Micro_CP_MIN = 0
        NFC_Micro_CP_MAX = 10000000
        Denovo_C16_0_FtCHO_MIN = 0
        Denovo_C16_0_FtCHO_MAX = 10000000
        Denovo_C16_0_RumenFA_MIN = 0
        Denovo_C16_0_RumenFA_MAX = 10000000
        Denovo_C16_1_FtCHO_MIN = 0
        Denovo_C16_1_FtCHO_MAX = 10000000
        Denovo_C16_1_RumenFA_MIN = 0
        Denovo_C16_1_RumenFA_MAX = 10000000
        Denovo_C18_0_FtCHO_MIN = 0
        Denovo_C18_0_FtCHO_MAX = 10000000
        Denovo_C18_0_RumenFA_MIN = 0
        Denovo_C18_0_RumenFA_MAX = 10000000
        Denovo_Other_FtCHO_MIN = 0
        Denovo_Other_FtCHO_MAX = 10000000
        Denovo_Other_RumenFA_MIN = 0
        Denovo_Other_RumenFA_MAX = 10000000
        Kb161_A_MIN = 0
        Kb161_A_MAX = 10000000
        Kb161_B_MIN = 0
        Kb161_B_MAX = 10000000
        Kb181_Trans_A_MIN = 0
        Kb181_Trans_A_MAX = 10000000
        Kb181_Trans_B_MIN = 0
        Kb181_Trans_B_MAX = 10000000
        Kb181_Cis_A_MIN = 0
        Kb181_Cis_A_MAX = 10000000
        Kb181_Cis_B_MIN = 0
        Kb181_Cis_B_MAX = 10000000
        Kb182_A_MIN = 0
        Kb182_A_MAX = 10000000
        Kb182_B_MIN = 0
        Kb182_B_MAX = 10000000
        Kb183_A_MIN = 0
        Kb183_A_MAX = 10000000
        Kb183_B_MIN = 0
        Kb183_B_MAX = 10000000
        Glycerol_Rumen_kd_MIN = 0
        Glycerol_Rumen_kd_MAX = 10000000
        Pigment_Rumen_kd_MIN = 0
        Pigment_Rumen_kd_MAX = 10000000
        ' The three amino acid composition inputs are arrays, but each has a single MIN/MAX pair.
        ' If elements are compared against these limits, the same 0 to 10000000 range covers every
        ' index.
        AA_CW_Comp_MIN = 0
        AA_CW_Comp_MAX = 10000000
        AA_NCW_Comp_MIN = 0
        AA_NCW_Comp_MAX = 10000000
        AA_Avg_Bact_Comp_MIN = 0
        AA_Avg_Bact_Comp_MAX = 10000000
        AA_CW_Digestibility_MIN = 0
        AA_CW_Digestibility_MAX = 10000000
        AA_NCW_Digestibility_MIN = 0
        AA_NCW_Digestibility_MAX = 10000000
        Rumen_FFA_Digestibility_C12_0_MIN = 0
        Rumen_FFA_Digestibility_C12_0_MAX = 10000000
        Rumen_FFA_Digestibility_C14_0_MIN = 0
        Rumen_FFA_Digestibility_C14_0_MAX = 10000000
        Rumen_FFA_Digestibility_C16_0_MIN = 0
        Rumen_FFA_Digestibility_C16_0_MAX = 10000000
        Rumen_FFA_Digestibility_C16_1_MIN = 0
        Rumen_FFA_Digestibility_C16_1_MAX = 10000000
        Rumen_FFA_Digestibility_C18_0_MIN = 0
        Rumen_FFA_Digestibility_C18_0_MAX = 10000000
        Rumen_FFA_Digestibility_C18_1_Trans_MIN = 0
        Rumen_FFA_Digestibility_C18_1_Trans_MAX = 10000000
        Rumen_FFA_Digestibility_C18_1_Cis_MIN = 0
        Rumen_FFA_Digestibility_C18_1_Cis_MAX = 10000000
        Rumen_FFA_Digestibility_C18_2_MIN = 0
        Rumen_FFA_Digestibility_C18_2_MAX = 10000000
        Rumen_FFA_Digestibility_C18_3_MIN = 0
        Rumen_FFA_Digestibility_C18_3_MAX = 10000000
        Rumen_FFA_Digestibility_Other_MIN = 0
        Rumen_FFA_Digestibility_Other_MAX = 10000000
        ID_Glycerol_MIN = 0
        ID_Glycerol_MAX = 10000000
        ID_Pigment_MIN = 0
        ID_Pigment_MAX = 10000000
        ' A pair is set for each FC_Micro_, NFC_Micro_, FC_ID_ and NFC_ID_ setting that the
        ' constructor passes on to a stage, and Feed_ID_Ash closes the list.
        FC_Micro_TP_MIN = 0
        FC_Micro_TP_MAX = 10000000
        NFC_Micro_TP_MIN = 0
        NFC_Micro_TP_MAX = 10000000
        FC_Micro_CellWall_MIN = 0
        FC_Micro_CellWall_MAX = 10000000
        NFC_Micro_CellWall_MIN = 0
        NFC_Micro_CellWall_MAX = 10000000
        FC_Micro_NA_MIN = 0
        FC_Micro_NA_MAX = 10000000
        NFC_Micro_NA_MIN = 0
        NFC_Micro_NA_MAX = 10000000
        FC_Micro_Sugar_MIN = 0
        FC_Micro_Sugar_MAX = 10000000
        NFC_Micro_Sugar_MIN = 0
        NFC_Micro_Sugar_MAX = 10000000
        FC_Micro_StarchLike_MIN = 0
        FC_Micro_StarchLike_MAX = 10000000
        NFC_Micro_StarchLike_MIN = 0
        NFC_Micro_StarchLike_MAX = 10000000
        FC_Micro_CHO_MIN = 0
        FC_Micro_CHO_MAX = 10000000
        NFC_Micro_CHO_MIN = 0
        NFC_Micro_CHO_MAX = 10000000
        FC_Micro_Fat_MIN = 0
        FC_Micro_Fat_MAX = 10000000
        NFC_Micro_Fat_MIN = 0
        NFC_Micro_Fat_MAX = 10000000
        FC_Micro_Ash_MIN = 0
        FC_Micro_Ash_MAX = 10000000
        NFC_Micro_Ash_MIN = 0
        NFC_Micro_Ash_MAX = 10000000
        FC_ID_TP_MIN = 0
        FC_ID_TP_MAX = 10000000
        NFC_ID_TP_MIN = 0
        NFC_ID_TP_MAX = 10000000
        FC_ID_BNA_MIN = 0
        FC_ID_BNA_MAX = 10000000
        NFC_ID_BNA_MIN = 0
        NFC_ID_BNA_MAX = 10000000
        FC_ID_CW_MIN = 0
        FC_ID_CW_MAX = 10000000
        NFC_ID_CW_MIN = 0
        NFC_ID_CW_MAX = 10000000
        FC_ID_CHO_MIN = 0
        FC_ID_CHO_MAX = 10000000
        NFC_ID_CHO_MIN = 0
        NFC_ID_CHO_MAX = 10000000
        FC_ID_Fat_MIN = 0
        FC_ID_Fat_MAX = 10000000
        NFC_ID_Fat_MIN = 0
        NFC_ID_Fat_MAX = 10000000
        FC_ID_Ash_MIN = 0
        FC_ID_Ash_MAX = 10000000
        NFC_ID_Ash_MIN = 0
        NFC_ID_Ash_MAX = 10000000
        Feed_ID_Ash_MIN = 0
        Feed_ID_Ash_MAX = 10000000
    End Sub

#End Region

End Class
