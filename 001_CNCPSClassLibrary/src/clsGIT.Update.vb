' Option Strict On blocks implicit narrowing conversions, so every value stored or passed below
' must already match its member's type. The Update routine runs one full pass of the digestive
' tract model for a ration. It copies the caller's recipe, rebuilds the ration at the given dry
' matter intake, stores every constant and switch on this object, and then drives three stages in
' a fixed order: rumen, lower tract, then fecal. Each stage reads results that the stage before it
' has just evaluated, so the Update/Evaluate pairs cannot be reordered. BadInputs is the shared
' error channel: it is cleared on entry, checked twice, and any text left in it is raised as an
' ApplicationException.
Option Strict On

Partial Public Class clsGIT

#Region "Subroutines and Functions"
    'These updates are called from the clsAnimal Class

    Public Sub Update(ByVal Recipe As clsRecipe, _
                      ByVal TotalDMFed As Single, _
                       ByVal UseVersion5PeptideModel As Boolean, _
                       ByVal Use_Pitt_CHO_B3_kd_Adj As Boolean, _
                       ByVal FBW As Single, _
                       ByVal PsgRateEquation As String, _
                       ByVal Additive As String, _
                       ByVal kmFC As Single, _
                       ByVal kmNFC As Single, _
                       ByVal YldFC_Default As Single, _
                       ByVal YldNFC_Default As Single, _
                       ByVal PrtB3kd As String, _
                       ByVal N_Feed_Constant As Single, _
                       ByVal N_Micro_Constant As Single, _
                       ByVal FC_Micro_CP As Single, _
                       ByVal NFC_Micro_CP As Single, _
                       ByVal Denovo_C16_0_FtCHO As Single, _
                       ByVal Denovo_C16_0_RumenFA As Single, _
                       ByVal Denovo_C16_1_FtCHO As Single, _
                       ByVal Denovo_C16_1_RumenFA As Single, _
                       ByVal Denovo_C18_0_FtCHO As Single, _
                       ByVal Denovo_C18_0_RumenFA As Single, _
                       ByVal Denovo_Other_FtCHO As Single, _
                       ByVal Denovo_Other_RumenFA As Single, _
                       ByVal Kb161_A As Single, _
                       ByVal Kb161_B As Single, _
                       ByVal Kb181_Trans_A As Single, _
                       ByVal Kb181_Trans_B As Single, _
                       ByVal Kb181_Cis_A As Single, _
                       ByVal Kb181_Cis_B As Single, _
                       ByVal Kb182_A As Single, _
                       ByVal Kb182_B As Single, _
                       ByVal Kb183_A As Single, _
                       ByVal Kb183_B As Single, _
                       ByVal Glycerol_Rumen_kd As Single, _
                       ByVal Pigment_Rumen_kd As Single, _
                       ByVal MVA_kp_Switch As Boolean, _
                       ByVal NFC_Peptide_N_To_NFCBact_N As Single, _
                       ByVal UseBactAshAdjust As Boolean, _
                       ByVal UseAvgBactAAComp As Boolean, _
                       ByVal AA_CW_Comp() As Single, _
                       ByVal AA_NCW_Comp() As Single, _
                       ByVal AA_Avg_Bact_Comp() As Single, _
                       ByVal AA_CW_Digestibility As Single, _
                       ByVal AA_NCW_Digestibility As Single, _
                       ByVal Rumen_FFA_Digestibility_C12_0 As Single, _
                       ByVal Rumen_FFA_Digestibility_C14_0 As Single, _
                       ByVal Rumen_FFA_Digestibility_C16_0 As Single, _
                       ByVal Rumen_FFA_Digestibility_C16_1 As Single, _
                       ByVal Rumen_FFA_Digestibility_C18_0 As Single, _
                       ByVal Rumen_FFA_Digestibility_C18_1_Trans As Single, _
                       ByVal Rumen_FFA_Digestibility_C18_1_Cis As Single, _
                       ByVal Rumen_FFA_Digestibility_C18_2 As Single, _
                       ByVal Rumen_FFA_Digestibility_C18_3 As Single, _
                       ByVal Rumen_FFA_Digestibility_Other As Single, _
                       ByVal ID_Glycerol As Single, _
                       ByVal ID_Pigment As Single, _
                       ByVal FC_Micro_TP As Single, _
                       ByVal NFC_Micro_TP As Single, _
                       ByVal FC_Micro_CellWall As Single, _
                       ByVal NFC_Micro_CellWall As Single, _
                       ByVal FC_Micro_NA As Single, _
                       ByVal NFC_Micro_NA As Single, _
                       ByVal FC_Micro_Sugar As Single, _
                       ByVal NFC_Micro_Sugar As Single, _
                       ByVal FC_Micro_StarchLike As Single, _
                       ByVal NFC_Micro_StarchLike As Single, _
                       ByVal FC_Micro_CHO As Single, _
                       ByVal NFC_Micro_CHO As Single, _
                       ByVal FC_Micro_Fat As Single, _
                       ByVal NFC_Micro_Fat As Single, _
                       ByVal FC_Micro_Ash As Single, _
                       ByVal NFC_Micro_Ash As Single, _
                       ByVal FC_ID_TP As Single, _
                       ByVal NFC_ID_TP As Single, _
                       ByVal FC_ID_BNA As Single, _
                       ByVal NFC_ID_BNA As Single, _
                       ByVal FC_ID_CW As Single, _
                       ByVal NFC_ID_CW As Single, _
                       ByVal FC_ID_CHO As Single, _
                       ByVal NFC_ID_CHO As Single, _
                       ByVal FC_ID_Fat As Single, _
                       ByVal NFC_ID_Fat As Single, _
                       ByVal FC_ID_Ash As Single, _
                       ByVal NFC_ID_Ash As Single, _
                       ByVal Feed_ID_Ash As Single, _
                       ByVal UseFatModel As Boolean, _
                       ByVal IsLactating As Boolean, _
                       ByVal Fat_TDN_Constant As Single, _
                       ByVal DE_Constant As Single, _
                       ByVal ME_LactDairy_Constant As Single, _
                       ByVal ME_LactNonDairy_Constant As Single, _
                       ByVal NE_Lact_Constant As Single, _
                       ByVal IsDairyBreed As Boolean)

        'Attach the Recipe object to the Animal object.  Use a NEW instance
        'so the instance in the Animal object will be independent from whatever is
        'being used in the rest of the program.
        '*********************************************************************
        BadInputs = ""

        ' The test is read as (Recipe Is Nothing) = False, so a recipe is copied only when one is
        ' passed. When Nothing is passed, Me.Recipe keeps whatever recipe an earlier call left,
        ' and the ration step below reuses that recipe with the new intake.
        If Recipe Is Nothing = False Then
            ' A fresh clsRecipe is constructed on every call that passes a recipe, replacing any
            ' earlier one, even when the caller passes the same recipe object again.
            Me.Recipe = New clsRecipe(Recipe, "")
        End If
        ' This has to be set before the ration is built, because the clsRation constructor below
        ' is given Me.TotalDMFed and not the parameter. Swapping these two steps would build the
        ' ration at the previous call's intake.
        Me.TotalDMFed = TotalDMFed

        ' This checks the member rather than the parameter, so a recipe kept from a previous call
        ' still produces a ration. If no recipe has ever been set, _Ration is left untouched and
        ' may still be Nothing, which the feed list step further down allows for.
        If Me.Recipe Is Nothing = False Then  'Now have created a new Singleton for the TotalDMFed
            ' _Ration is rebuilt on every call that has a recipe. For example, a second call with
            ' the same recipe but a different TotalDMFed yields a new ration at the new intake,
            ' not the old one.
            _Ration = New clsRation(Me.Recipe, Me.TotalDMFed)
        End If

        'These variables make these variables available to the Animal Class in this assembly
        Me.UseVersion5PeptideModel = UseVersion5PeptideModel
        ' The stage calls below read the underscore-named members rather than these parameters, so
        ' every assignment in this block must run before the rumen, lower tract and fecal updates.
        Me.Use_Pitt_CHO_B3_kd_Adj = Use_Pitt_CHO_B3_kd_Adj
        Me.FBW = FBW
        ' PsgRateEquation, Additive and PrtB3kd are strings, and they are handed only to the rumen
        ' stage.
        Me.PsgRateEquation = PsgRateEquation
        Me.Additive = Additive
        ' kmFC, kmNFC and the two default yields go only to the rumen stage. In that call kmNFC is
        ' passed by its parameter name while its neighbours use the stored members.
        Me.kmFC = kmFC
        Me.kmNFC = kmNFC
        Me.YldFC_Default = YldFC_Default
        Me.YldNFC_Default = YldNFC_Default
        Me.PrtB3kd = PrtB3kd
        ' The two N constants and the FC_Micro/NFC_Micro composition values that follow are passed
        ' only to the rumen stage. Each pair is passed as FC first and then NFC, so the two sides
        ' of a pair must stay matched to the Rumen.Update parameter order.
        Me.N_Feed_Constant = N_Feed_Constant
        Me.N_Micro_Constant = N_Micro_Constant
        Me.FC_Micro_CP = FC_Micro_CP
        Me.NFC_Micro_CP = NFC_Micro_CP
        Me.FC_Micro_TP = FC_Micro_TP
        Me.NFC_Micro_TP = NFC_Micro_TP
        Me.FC_Micro_CellWall = FC_Micro_CellWall
        Me.NFC_Micro_CellWall = NFC_Micro_CellWall
        Me.FC_Micro_NA = FC_Micro_NA
        Me.NFC_Micro_NA = NFC_Micro_NA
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
        ' The Denovo values and the Kb A/B pairs reach only the rumen stage; neither the lower
        ' tract nor the fecal call receives them.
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
        ' The glycerol and pigment rumen rates go only to the rumen stage. The later stages
        ' instead receive the rumen's Glycerol_Degraded and Pigment_Degraded results.
        Me.Glycerol_Rumen_kd = Glycerol_Rumen_kd
        Me.Pigment_Rumen_kd = Pigment_Rumen_kd
        ' MVA_kp_Switch and NFC_Peptide_N_To_NFCBact_N are rumen-only inputs.
        Me.MVA_kp_Switch = MVA_kp_Switch
        Me.NFC_Peptide_N_To_NFCBact_N = NFC_Peptide_N_To_NFCBact_N
        ' Both flags are consumed only by the lower tract stage. UseAvgBactAAComp is passed there
        ' together with the three amino acid arrays copied just below.
        Me.UseBactAshAdjust = UseBactAshAdjust
        Me.UseAvgBactAAComp = UseAvgBactAAComp
        ' The loop length comes from AA_CW_Comp alone. AA_NCW_Comp, AA_Avg_Bact_Comp and the three
        ' member arrays must therefore each hold at least that many elements, or an
        ' IndexOutOfRangeException is raised, and a Nothing AA_CW_Comp fails before anything is
        ' copied. For example, a 10-element AA_CW_Comp copies indexes 0 to 9 into all three member
        ' arrays. Any member elements beyond that length keep their earlier values.
        For x = 0 To AA_CW_Comp.Length - 1
            ' The arrays are copied element by element into the members rather than being replaced
            ' by the caller's array references.
            Me.AA_CW_Comp(x) = AA_CW_Comp(x)
            Me.AA_NCW_Comp(x) = AA_NCW_Comp(x)
            Me.AA_Avg_Bact_Comp(x) = AA_Avg_Bact_Comp(x)
        Next
        ' The two amino acid digestibilities go only to the lower tract stage.
        Me.AA_CW_Digestibility = AA_CW_Digestibility
        Me.AA_NCW_Digestibility = AA_NCW_Digestibility
        ' All ten rumen FFA digestibilities are passed only to the lower tract stage, none to the
        ' rumen stage. The same holds for ID_Glycerol and ID_Pigment on the next lines.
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
        Me.ID_Glycerol = ID_Glycerol
        Me.ID_Pigment = ID_Pigment
        ' These FC_ID/NFC_ID pairs and Feed_ID_Ash are lower-tract-only inputs, passed there in FC
        ' then NFC order.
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
        ' UseFatModel is the one switch here that is passed to both the lower tract and the fecal
        ' stage.
        Me.UseFatModel = UseFatModel
        ' IsLactating, the energy constants and IsDairyBreed are stored here but are not passed to
        ' any of the three stage calls in this routine.
        Me.IsLactating = IsLactating
        Me.Fat_TDN_Constant = Fat_TDN_Constant
        Me.DE_Constant = DE_Constant
        Me.ME_LactDairy_Constant = ME_LactDairy_Constant
        Me.ME_LactNonDairy_Constant = ME_LactNonDairy_Constant
        Me.NE_Lact_Constant = NE_Lact_Constant
        Me.IsDairyBreed = IsDairyBreed

        ' Anything written to BadInputs since it was cleared, by the recipe copy, the ration build
        ' or the assignments above, stops the run here. This happens before PoolCalcs and before
        ' any stage works on bad values.
        If BadInputs <> "" Then
            ' The prefix is 23 characters long, so after it is added the string is always longer
            ' than the two characters trimmed on the next line, and Left never gets a negative
            ' length.
            BadInputs = "Incorrect GIT Inputs:  " & BadInputs
            ' The last two characters of the accumulated text are cut off and replaced with
            ' vbCrLf. For example, a prefixed string of length 40 is cut to 38 characters and then
            ' gets the line break.
            BadInputs = Left(BadInputs, BadInputs.Length - 2) & vbCrLf
            ' The throw leaves Recipe, _Ration and every member assigned above already updated, so
            ' the object keeps this call's values even though no stage has run.
            Throw New System.ApplicationException(BadInputs)
        End If

        'Make sure the component Pools exist
        PoolCalcs()

        'Make one big list of all singleton feeds
        'No grouped feeds allowed here.  Only include the
        'mean value of feeds that are average of similar feeds
        '*******************************************************
        Dim FeedList As New ArrayList
        ' With no ration, FeedList stays empty and all three stages still run with an empty list.
        If IsNothing(_Ration) = False Then
            ' For Each casts each singleton to clsFeed, so an element of any other type raises
            ' InvalidCastException. The same FeedList object is later handed to the rumen, lower
            ' tract and fecal stages.
            For Each Feed As clsFeed In _Ration.SingletonFeeds
                FeedList.Add(Feed)
            Next
        End If

        'Figure out Rumen Pool disappearances 
        '*************************************************************************
        _Rumen.Update(_UseVersion5PeptideModel, _
                      _Use_Pitt_CHO_B3_kd_Adj, _
                      FeedList, _
                      _Additive, _
                      _N_Feed_Constant, _
                      _N_Micro_Constant, _
                      _FC_Micro_CP, _
                      _NFC_Micro_CP, _
                      _FC_Micro_TP, _
                      _NFC_Micro_TP, _
                      _FC_Micro_CellWall, _
                      _NFC_Micro_CellWall, _
                      _FC_Micro_NA, _
                      _NFC_Micro_NA, _
                      _FC_Micro_Sugar, _
                      _NFC_Micro_Sugar, _
                      _FC_Micro_StarchLike, _
                      _NFC_Micro_StarchLike, _
                      _FC_Micro_CHO, _
                      _NFC_Micro_CHO, _
                      _FC_Micro_Fat, _
                      _NFC_Micro_Fat, _
                      _FC_Micro_Ash, _
                      _NFC_Micro_Ash, _
                      _PrtB3kd, _
                      _kmFC, _
                      kmNFC, _
                      _YldFC_Default, _
                      _YldNFC_Default, _
                      _PsgRateEquation, _
                      _FBW, _
                      _TotalDMFed, _
                      _DietCPConc, _
                      _Total_NDF_Intake, _
                      _Total_CP_Intake, _
                      _Total_Forage_Intake, _
                      _Total_Conc_Intake, _
                      _Total_ForageADF_Intake, _
                      _peNDFConc, _
                      _ForageConc, _
                      _Denovo_C16_0_FtCHO, _
                      _Denovo_C16_0_RumenFA, _
                      _Denovo_C16_1_FtCHO, _
                      _Denovo_C16_1_RumenFA, _
                      _Denovo_C18_0_FtCHO, _
                      _Denovo_C18_0_RumenFA, _
                      _Denovo_Other_FtCHO, _
                      _Denovo_Other_RumenFA, _
                      _Kb161_A, _
                      _Kb161_B, _
                      _Kb181_Trans_A, _
                      _Kb181_Trans_B, _
                      _Kb181_Cis_A, _
                      _Kb181_Cis_B, _
                      _Kb182_A, _
                      _Kb182_B, _
                      _Kb183_A, _
                      _Kb183_B, _
                      _Glycerol_Rumen_kd, _
                      _Pigment_Rumen_kd, _
                      _Total_Ash_Intake, _
                       _Total_EE_Intake, _
                       _Total_CHO_Intake, _
                       _Total_C12_0_Intake, _
                       _Total_C14_0_Intake, _
                       _Total_C16_0_Intake, _
                       _Total_C16_1_Intake, _
                       _Total_C18_0_Intake, _
                       _Total_C18_1_Trans_Intake, _
                       _Total_C18_1_Cis_Intake, _
                       _Total_C18_2_Intake, _
                       _Total_C18_3_Intake, _
                       _Total_OtherLipid_Intake, _
                       _Total_Glycerol_Intake, _
                       _Total_Pigment_Intake, _
                       _MVA_kp_Switch, _
                       _NFC_Peptide_N_To_NFCBact_N, _
                       _DMFed, _
                       _CHO_A1_Intake, _
                       _CHO_A2_Intake, _
                       _CHO_A3_Intake, _
                       _CHO_A4_Intake, _
                       _CHO_B1_Intake, _
                       _CHO_B2_Intake, _
                       _CHO_B3_Intake, _
                       _CHO_C_Intake, _
                       _Prot_A_Intake, _
                       _Prot_B1_Intake, _
                       _Prot_B2_Intake, _
                       _Prot_B3_Intake, _
                       _Prot_C_Intake, _
                       _CP_Intake, _
                       _NDIP_Intake, _
                       _ADIP_Intake, _
                       _EE_Intake, _
                       _Fat_kd, _
                       _IntTFA, _
                       _C12_0_Intake, _
                       _C14_0_Intake, _
                       _C16_0_Intake, _
                       _C16_1_Intake, _
                       _C18_0_Intake, _
                       _C18_1_Trans_Intake, _
                       _C18_1_Cis_Intake, _
                       _C18_2_Intake, _
                       _C18_3_Intake, _
                       _OtherLipid_Intake, _
                       _Glycerol_Intake, _
                       _Pigment_Intake, _
                       _Total_CHO_B3_Intake, _
                       _Total_CHO_C_Intake)
        ' Evaluate must follow Update and precede the lower tract call. The lower tract arguments
        ' read the rumen's outputs, such as the FC_RE/NFC_RE values, the RUC and RUP values, kp,
        ' Lipolysis and the Biohyd values, and without it they would hold results from an earlier
        ' pass or defaults.
        _Rumen.Evaluate()

        'Figure out the digestibility of the Recipe Feeds and Microbes and
        'pass them to the Lower Tract 
        '*************************************************************************

        _LowerTract.Update(_UseBactAshAdjust, _
                           _UseFatModel, _
                           _UseAvgBactAAComp, _
                           _AA_CW_Comp, _
                           _AA_NCW_Comp, _
                           _AA_Avg_Bact_Comp, _
                           _AA_CW_Digestibility, _
                           _AA_NCW_Digestibility, _
                           FeedList, _
                           _Rumen_FFA_Digestibility_C12_0, _
                           _Rumen_FFA_Digestibility_C14_0, _
                           _Rumen_FFA_Digestibility_C16_0, _
                           _Rumen_FFA_Digestibility_C16_1, _
                           _Rumen_FFA_Digestibility_C18_0, _
                           _Rumen_FFA_Digestibility_C18_1_Trans, _
                           _Rumen_FFA_Digestibility_C18_1_Cis, _
                           _Rumen_FFA_Digestibility_C18_2, _
                           _Rumen_FFA_Digestibility_C18_3, _
                           _Rumen_FFA_Digestibility_Other, _
                           _ID_Glycerol, _
                           _ID_Pigment, _
                           _Rumen.FC_RE_TP, _
                           _Rumen.FC_RE_CW, _
                           _Rumen.FC_RE_NA, _
                           _Rumen.FC_RE_Sugar, _
                           _Rumen.FC_RE_StarchLike, _
                           _Rumen.FC_RE_CHO, _
                           _Rumen.FC_RE_EE, _
                           _Rumen.FC_RE_Ash, _
                           _Rumen.NFC_RE_TP, _
                           _Rumen.NFC_RE_CW, _
                           _Rumen.NFC_RE_NA, _
                           _Rumen.NFC_RE_Sugar, _
                           _Rumen.NFC_RE_StarchLike, _
                           _Rumen.NFC_RE_CHO, _
                           _Rumen.NFC_RE_EE, _
                           _Rumen.NFC_RE_Ash, _
                           _Rumen.Micro_RE_TP, _
                           _Rumen.Micro_RE_CW, _
                           _Rumen.Micro_RE_Ash, _
                           _FC_ID_TP, _
                           _NFC_ID_TP, _
                           _FC_ID_BNA, _
                           _NFC_ID_BNA, _
                           _FC_ID_CW, _
                           _NFC_ID_CW, _
                           _FC_ID_CHO, _
                           _NFC_ID_CHO, _
                           _FC_ID_Fat, _
                           _NFC_ID_Fat, _
                           _FC_ID_Ash, _
                           _NFC_ID_Ash, _
                           _Total_Ash_Intake, _
                           _Feed_ID_Ash, _
                           _Rumen.RUCA1, _
                           _Rumen.RUCA2, _
                           _Rumen.RUCA3, _
                           _Rumen.RUCA4, _
                           _Rumen.RUCB1, _
                           _Rumen.RUCB2, _
                           _Rumen.RUCB3, _
                           _Rumen.RUCC, _
                           _Rumen.RUPA, _
                           _Rumen.RUPB1, _
                           _Rumen.RUPB2, _
                           _Rumen.RUPB3, _
                           _Rumen.RUPC, _
                           _Ash_Intake, _
                           _EE_Intake, _
                           _Rumen.EE_RumenDeg, _
                           _Rumen.kp, _
                           _Rumen.Lipolysis, _
                           _C12_0_Intake, _
                           _C14_0_Intake, _
                           _C16_0_Intake, _
                           _C16_1_Intake, _
                           _C18_0_Intake, _
                           _C18_1_Trans_Intake, _
                           _C18_1_Cis_Intake, _
                           _C18_2_Intake, _
                           _C18_3_Intake, _
                           _OtherLipid_Intake, _
                           _Rumen.Biohyd_C12_0, _
                           _Rumen.Biohyd_C14_0, _
                           _Rumen.Biohyd_C16_0, _
                           _Rumen.Biohyd_C16_1, _
                           _Rumen.Biohyd_C18_0, _
                           _Rumen.Biohyd_C18_1_Trans, _
                           _Rumen.Biohyd_C18_1_Cis, _
                           _Rumen.Biohyd_C18_2, _
                           _Rumen.Biohyd_C18_3, _
                           _Rumen.Biohyd_Other, _
                           _Glycerol_Intake, _
                           _Rumen.Glycerol_Degraded, _
                           _Pigment_Intake, _
                           _Rumen.Pigment_Degraded)

        ' The lower tract has to be evaluated before the fecal update, because that call reads the
        ' lower tract's Total_FID, FID, Abs, Flow, Micro_EE_Brk_Flow and EE_Escape/EE_Absorbed
        ' results, alongside rumen values from the earlier evaluation.
        _LowerTract.Evaluate()

        'Fecal Objects are now created inside the clsFecal Object
        'TotalFecalSupply Object is also updated here
        '***************************************************
        _Fecal.Update(FeedList, _
                      _UseFatModel, _
                      _TotalDMFed, _
                      _LowerTract.Total_FID_RUCA1, _
                      _LowerTract.Total_FID_RUCA2, _
                      _LowerTract.Total_FID_RUCA3, _
                      _LowerTract.Total_FID_RUCA4, _
                      _LowerTract.Total_FID_RUCB1, _
                      _LowerTract.Total_FID_RUCB2, _
                      _LowerTract.Total_FID_RUCB3, _
                      _LowerTract.Total_FID_RUCC, _
                      _LowerTract.Total_FID_RUPA, _
                      _LowerTract.Total_FID_RUPB1, _
                      _LowerTract.Total_FID_RUPB2, _
                      _LowerTract.Total_FID_RUPB3, _
                      _LowerTract.Total_FID_RUPC, _
                      _LowerTract.Total_FID_Ash, _
                      _Rumen.FC_RE_TP, _
                      _Rumen.FC_RE_CW, _
                      _Rumen.FC_RE_NA, _
                      _Rumen.FC_RE_CHO, _
                      _Rumen.FC_RE_EE, _
                      _Rumen.FC_RE_Ash, _
                      _Rumen.NFC_RE_TP, _
                      _Rumen.NFC_RE_CW, _
                      _Rumen.NFC_RE_NA, _
                      _Rumen.NFC_RE_CHO, _
                      _Rumen.NFC_RE_EE, _
                      _Rumen.NFC_RE_Ash, _
                      _LowerTract.FC_Abs_TP, _
                      _LowerTract.FC_Abs_CW, _
                      _LowerTract.FC_Abs_NA, _
                      _LowerTract.FC_Abs_CHO, _
                      _LowerTract.FC_Abs_EE, _
                      _LowerTract.FC_Abs_Ash, _
                      _LowerTract.NFC_Abs_TP, _
                      _LowerTract.NFC_Abs_CW, _
                      _LowerTract.NFC_Abs_NA, _
                      _LowerTract.NFC_Abs_CHO, _
                      _LowerTract.NFC_Abs_EE, _
                      _LowerTract.NFC_Abs_Ash, _
                      _Rumen.Micro_RE_EE, _
                      _LowerTract.Micro_Abs_EE, _
                      _LowerTract.Total_Bact_Ash, _
                      _LowerTract.Feed_Available_Ash, _
                      _LowerTract.Feed_Digested_Ash, _
                      _LowerTract.Micro_Digested_Ash, _
                      _LowerTract.C12_0_Flow, _
                       _LowerTract.C14_0_Flow, _
                       _LowerTract.C16_0_Flow, _
                       _LowerTract.C16_1_Flow, _
                       _LowerTract.C18_0_Flow, _
                       _LowerTract.C18_1_Trans_Flow, _
                       _LowerTract.C18_1_Cis_Flow, _
                       _LowerTract.C18_2_Flow, _
                       _LowerTract.C18_3_Flow, _
                       _LowerTract.C_Other_Flow, _
                       _LowerTract.Glycerol_Flow, _
                       _LowerTract.Pigment_Flow, _
                       _LowerTract.C12_0_Abs, _
                       _LowerTract.C14_0_Abs, _
                       _LowerTract.C16_0_Abs, _
                       _LowerTract.C16_1_Abs, _
                       _LowerTract.C18_0_Abs, _
                       _LowerTract.C18_1_Trans_Abs, _
                       _LowerTract.C18_1_Cis_Abs, _
                       _LowerTract.C18_2_Abs, _
                       _LowerTract.C18_3_Abs, _
                       _LowerTract.C_Other_Abs, _
                       _LowerTract.Glycerol_Abs, _
                       _LowerTract.Pigment_Abs, _
                       _LowerTract.Micro_EE_Brk_Flow_C12_0, _
                       _LowerTract.Micro_EE_Brk_Flow_C14_0, _
                       _LowerTract.Micro_EE_Brk_Flow_C16_0, _
                       _LowerTract.Micro_EE_Brk_Flow_C16_1, _
                       _LowerTract.Micro_EE_Brk_Flow_C18_0, _
                       _LowerTract.Micro_EE_Brk_Flow_C18_1_Trans, _
                       _LowerTract.Micro_EE_Brk_Flow_C18_1_Cis, _
                       _LowerTract.Micro_EE_Brk_Flow_C18_2, _
                       _LowerTract.Micro_EE_Brk_Flow_C18_3, _
                       _LowerTract.Micro_EE_Brk_Flow_Other, _
                       _LowerTract.Micro_EE_Brk_Flow_Glycerol, _
                       _LowerTract.Micro_Abs_C12_0, _
                       _LowerTract.Micro_Abs_C14_0, _
                       _LowerTract.Micro_Abs_C16_0, _
                       _LowerTract.Micro_Abs_C16_1, _
                       _LowerTract.Micro_Abs_C18_0, _
                       _LowerTract.Micro_Abs_C18_1_Trans, _
                       _LowerTract.Micro_Abs_C18_1_Cis, _
                       _LowerTract.Micro_Abs_C18_2, _
                       _LowerTract.Micro_Abs_C18_3, _
                       _LowerTract.Micro_Abs_Other, _
                       _LowerTract.Micro_Abs_Glycerol, _
                       _LowerTract.Total_EE_Absorbed, _
                       _LowerTract.Micro_Abs_TP, _
                       _LowerTract.Micro_Abs_CW, _
                       _LowerTract.Micro_Abs_NA, _
                       _LowerTract.Micro_Abs_CHO, _
                       _LowerTract.Micro_Abs_EE, _
                       _LowerTract.Micro_Abs_Ash, _
                       _Rumen.Ash_Intake, _
                       _Rumen.EE_Intake, _
                       _Rumen.CHO_Intake, _
                       _Rumen.Protein_Intake, _
                       _Rumen.Ash_Degraded, _
                       _Rumen.EE_Degraded, _
                       _Rumen.CHO_Degraded, _
                       _Rumen.Protein_Degraded, _
                       _Rumen.RUCA1, _
                       _Rumen.RUCA2, _
                       _Rumen.RUCA3, _
                       _Rumen.RUCA4, _
                       _Rumen.RUCB1, _
                       _Rumen.RUCB2, _
                       _Rumen.RUCB3, _
                       _Rumen.RUCC, _
                       _Rumen.RUPA, _
                       _Rumen.RUPB1, _
                       _Rumen.RUPB2, _
                       _Rumen.RUPB3, _
                       _Rumen.RUPC, _
                       _Ash_Intake, _
                       _LowerTract.FID_RUCA1, _
                       _LowerTract.FID_RUCA2, _
                       _LowerTract.FID_RUCA3, _
                       _LowerTract.FID_RUCA4, _
                       _LowerTract.FID_RUCB1, _
                       _LowerTract.FID_RUCB2, _
                       _LowerTract.FID_RUCB3, _
                       _LowerTract.FID_RUCC, _
                       _LowerTract.FID_RUPA, _
                       _LowerTract.FID_RUPB1, _
                       _LowerTract.FID_RUPB2, _
                       _LowerTract.FID_RUPB3, _
                       _LowerTract.FID_RUPC, _
                       _LowerTract.FID_Ash, _
                       _LowerTract.EE_Escape, _
                       _LowerTract.EE_Absorbed)

        'Now make sure no error
        If BadInputs <> "" Then
            ' BadInputs is not cleared after the first check, but that check throws whenever it is
            ' non-empty. Any text found here must therefore have been added during PoolCalcs or
            ' one of the three stage updates and evaluations.
            BadInputs = "Incorrect GIT Inputs:  " & BadInputs
            ' This uses the same trimming as before: the final two characters are dropped and
            ' vbCrLf is appended, which is safe because the 23-character prefix has just been
            ' added.
            BadInputs = Left(BadInputs, BadInputs.Length - 2) & vbCrLf
            ' At this point the rumen, lower tract and fecal objects already hold this run's
            ' results, so the exception reports the problem without undoing any of them.
            Throw New System.ApplicationException(BadInputs)
        End If

    End Sub

#End Region
End Class
