''' <summary>
''' Lower digestive tract (small and large intestine) of the digestive-tract model. It receives what
''' leaves the rumen - the undegraded feed carbohydrate and protein pools of every feed, the feed
''' lipids after lipolysis and biohydrogenation, and the fibre (FC) and non-fibre (NFC) bacteria -
''' and works out how much of each is digested and absorbed in the intestine. Its totals, per-feed
''' tables and absorbed amounts are handed to clsFecal, which finds the fecal output by difference.
''' </summary>
''' <remarks>
''' Units: every amount is g/d on the same 1000-times-DMFed scale as the intake tables of clsGIT.
''' Feed intestinal digestibilities (clsFeed *_ID) are percent; the microbial and ash digestibilities
''' passed in are fractions (0-1).
''' Order: the constructor (or Update) only stores the inputs; Evaluate computes. clsGIT calls
''' Evaluate after every Update and twice per evaluation cycle, so Evaluate starts by resetting every
''' result and never adds to values from an earlier call.
''' Scientific basis:
'''   - Feed and microbial intestinal digestion after the CNCPS scheme: escaping pool x intestinal
'''     digestibility (Sniffen et al. 1992, J Anim Sci 70:3562; Fox et al. 2004, Anim Feed Sci
'''     Technol 112:29).
'''   - Amino acid flow and absorption after O'Connor et al. 1993 (J Anim Sci 71:1298): bacterial
'''     amino acids from the true (non-cell-wall) and cell-wall protein with their own amino acid
'''     compositions and digestibilities; feed amino acids from the undegraded true-protein fractions
'''     B1 to C and the feed's amino acid profile (% of CP).
'''   - Fatty acids after the lipid sub-model of Moate et al. 2004 (Anim Feed Sci Technol 112:79):
'''     lipolysed (free) fatty acids leaving the rumen are digested with the ruminal-FFA
'''     digestibilities, fatty acids still esterified with the feed's own fatty-acid digestibilities,
'''     glycerol and pigment with their own coefficients.
''' </remarks>
Public Class clsLowerTract

#Region " Local Variables "

    ' Positions of the ten fatty acids in the arrays below. The order is the one clsGIT passes
    ' them in (C12:0 ... C18:3, then Other).
    Private Enum FattyAcid
        C12_0 = 0
        C14_0 = 1
        C16_0 = 2
        C16_1 = 3
        C18_0 = 4
        C18_1_Trans = 5
        C18_1_Cis = 6
        C18_2 = 7
        C18_3 = 8
        Other = 9
    End Enum
    Private Const LastFA As Integer = FattyAcid.Other
    Private Const LastAA As Integer = AA.TRP     'Amino acids 0-9: MET, LYS, ARG, THR, LEU, ILE, VAL, HIS, PHE, TRP

    ' Make-up of the microbial lipid (EE) leaving the rumen, as fractions of microbial EE. Bacterial
    ' lipid is mostly phospholipid, roughly 0.70 fatty acids, 0.10 glycerol and 0.20 phosphate and
    ' head groups by the make-up of a diacyl glycerophospholipid (an approximation). The fatty acids
    ' (same order as FattyAcid) are rounded representative values for mixed ruminal bacteria:
    ' stearic and palmitic acid dominate, about a fifth are odd- and branched-chain acids (counted
    ' as Other) and little is polyunsaturated (Bas et al. 2003, J Dairy Sci 86:2940; Vlaeminck et
    ' al. 2006, Anim Feed Sci Technol 131:389). The 0.70 total keeps the microbial fatty acids close
    ' to the de novo synthesis the rumen stage reports for common rations. The phosphate and
    ' head-group part is neither fatty acid nor glycerol and is left out of the fat-model absorption.
    Private Shared ReadOnly Micro_FA_Profile() As Single = {0.004F, 0.016F, 0.17F, 0.004F, 0.235F, 0.047F, 0.047F, 0.023F, 0.008F, 0.146F}
    Private Const Micro_Glycerol_Share As Single = 0.1F

#Region " Inputs "
    Private _UseBactAshAdjust As Boolean            'Take bacterial ash out of feed ash before feed ash is digested
    Private _UseFatModel As Boolean                 'Absorbed EE from the fatty-acid model instead of Feed.Fat_ID
    Private _UseAvgBactAAComp As Boolean            'One average bacterial AA composition instead of CW/NCW ones
    Private _AA_CW_Comp() As Single                 'AA in bacterial cell-wall protein (g AA/g CP), index 0-9
    Private _AA_NCW_Comp() As Single                'AA in bacterial non-cell-wall (true) protein (g AA/g CP)
    Private _AA_Avg_Bact_Comp() As Single           'AA in whole bacterial protein (g AA/g CP)
    Private _AA_CW_Digestibility As Single          'Intestinal digestibility of cell-wall AA (0-1)
    Private _AA_NCW_Digestibility As Single         'Intestinal digestibility of non-cell-wall AA (0-1)
    Private _FeedList As ArrayList                  'Feeds of the ration (clsFeed), never changed here
    Private _FFA_Digestibility(LastFA) As Single    'Intestinal digestibility of free fatty acids leaving the rumen (0-1)
    Private _ID_Glycerol As Single                  'Intestinal digestibility of glycerol (0-1)
    Private _ID_Pigment As Single                   'Intestinal digestibility of pigment (0-1)
    Private _FC_RE_TP As Single                     'FC bacteria leaving the rumen: true protein, g/d
    Private _FC_RE_CW As Single                     'cell-wall protein
    Private _FC_RE_NA As Single                     'nucleic acids
    Private _FC_RE_Sugar As Single                  'sugar part of the CHO
    Private _FC_RE_StarchLike As Single             'starch-like part of the CHO
    Private _FC_RE_CHO As Single                    'carbohydrate
    Private _FC_RE_EE As Single                     'lipid
    Private _FC_RE_Ash As Single                    'ash
    Private _NFC_RE_TP As Single                    'NFC bacteria leaving the rumen, same split
    Private _NFC_RE_CW As Single
    Private _NFC_RE_NA As Single
    Private _NFC_RE_Sugar As Single
    Private _NFC_RE_StarchLike As Single
    Private _NFC_RE_CHO As Single
    Private _NFC_RE_EE As Single
    Private _NFC_RE_Ash As Single
    Private _Micro_RE_TP As Single                  'All bacteria: true protein, g/d
    Private _Micro_RE_CW As Single                  'All bacteria: cell-wall protein, g/d
    Private _Micro_RE_Ash As Single                 'All bacteria: ash, g/d
    Private _FC_ID_TP As Single                     'Intestinal digestibilities of the bacterial components (0-1)
    Private _NFC_ID_TP As Single
    Private _FC_ID_BNA As Single
    Private _NFC_ID_BNA As Single
    Private _FC_ID_CW As Single
    Private _NFC_ID_CW As Single
    Private _FC_ID_CHO As Single
    Private _NFC_ID_CHO As Single
    Private _FC_ID_Fat As Single
    Private _NFC_ID_Fat As Single
    Private _FC_ID_Ash As Single
    Private _NFC_ID_Ash As Single
    Private _Total_Ash_Intake As Single             'Ration ash intake, g/d
    Private _Feed_ID_Ash As Single                  'Intestinal digestibility of feed ash (0-1)
    Private _RUCA1 As Hashtable                     'Per feed: CHO A1..C escaping the rumen, g/d
    Private _RUCA2 As Hashtable
    Private _RUCA3 As Hashtable
    Private _RUCA4 As Hashtable
    Private _RUCB1 As Hashtable
    Private _RUCB2 As Hashtable
    Private _RUCB3 As Hashtable
    Private _RUCC As Hashtable
    Private _RUPA As Hashtable                      'Per feed: protein A..C escaping the rumen, g/d
    Private _RUPB1 As Hashtable
    Private _RUPB2 As Hashtable
    Private _RUPB3 As Hashtable
    Private _RUPC As Hashtable
    Private _Ash_Intake As Hashtable                'Per feed: ash intake, g/d
    Private _EE_Intake As Hashtable                 'Per feed: EE intake, g/d
    Private _EE_RumenDeg As Hashtable               'Per feed: EE disappearing in the rumen, g/d
    Private _kp As Hashtable                        'Per feed: rumen passage rate (kept for copies; not needed here)
    Private _Lipolysis As Hashtable                 'Per feed: fraction of the fatty acids lipolysed in the rumen
    Private _FA_Intake(LastFA) As Hashtable         'Per feed: intake of each fatty acid, g/d
    Private _Biohyd(LastFA) As Hashtable            'Per feed: each fatty acid leaving the rumen as free acid, g/d
    Private _Glycerol_Intake As Hashtable           'Per feed: glycerol intake, g/d
    Private _Glycerol_Degraded As Hashtable         'Per feed: glycerol degraded in the rumen, g/d
    Private _Pigment_Intake As Hashtable            'Per feed: pigment intake, g/d
    Private _Pigment_Degraded As Hashtable          'Per feed: pigment degraded in the rumen, g/d
#End Region

#Region " Results "
    'Bacteria absorbed, g/d
    Private _FC_Abs_TP As Single
    Private _FC_Abs_CW As Single
    Private _FC_Abs_NA As Single
    Private _FC_Abs_CHO As Single
    Private _FC_Abs_EE As Single
    Private _FC_Abs_Ash As Single
    Private _NFC_Abs_TP As Single
    Private _NFC_Abs_CW As Single
    Private _NFC_Abs_NA As Single
    Private _NFC_Abs_CHO As Single
    Private _NFC_Abs_EE As Single
    Private _NFC_Abs_Ash As Single
    Private _Micro_Abs_TP As Single
    Private _Micro_Abs_CW As Single
    Private _Micro_Abs_NA As Single
    Private _Micro_Abs_CHO As Single
    Private _Micro_Abs_EE As Single
    Private _Micro_Abs_EE_w_FatModel As Single
    Private _Micro_Abs_Ash As Single

    'Ash, g/d
    Private _Total_Bact_Ash As Single
    Private _Feed_Available_Ash As Single
    Private _Feed_Digested_Ash As Single
    Private _Micro_Digested_Ash As Single
    Private _Total_FID_Ash As Single

    'Feed digested in the intestine (FID), per feed and totals, g/d. The tables are made once and
    'refilled by Evaluate, so a stage holding a reference to one always sees the current values.
    Private _FID_RUCA1 As New Hashtable
    Private _FID_RUCA2 As New Hashtable
    Private _FID_RUCA3 As New Hashtable
    Private _FID_RUCA4 As New Hashtable
    Private _FID_RUCB1 As New Hashtable
    Private _FID_RUCB2 As New Hashtable
    Private _FID_RUCB3 As New Hashtable
    Private _FID_RUCC As New Hashtable
    Private _FID_RUPA As New Hashtable
    Private _FID_RUPB1 As New Hashtable
    Private _FID_RUPB2 As New Hashtable
    Private _FID_RUPB3 As New Hashtable
    Private _FID_RUPC As New Hashtable
    Private _FID_Ash As New Hashtable
    Private _Total_FID_RUCA1 As Single
    Private _Total_FID_RUCA2 As Single
    Private _Total_FID_RUCA3 As Single
    Private _Total_FID_RUCA4 As Single
    Private _Total_FID_RUCB1 As Single
    Private _Total_FID_RUCB2 As Single
    Private _Total_FID_RUCB3 As Single
    Private _Total_FID_RUCC As Single
    Private _Total_FID_RUPA As Single
    Private _Total_FID_RUPB1 As Single
    Private _Total_FID_RUPB2 As Single
    Private _Total_FID_RUPB3 As Single
    Private _Total_FID_RUPC As Single

    'Amino acids, g/d, index 0-9 (MET, LYS, ARG, THR, LEU, ILE, VAL, HIS, PHE, TRP)
    Private _AA_Abs(LastAA) As Single
    Private _AA_NCW_Abs(LastAA) As Single
    Private _AA_Feed_Abs(LastAA) As Single
    Private _AA_Flow(LastAA) As Single
    Private _AA_Bact_Flow(LastAA) As Single
    Private _AA_Feed_Flow(LastAA) As Single
    Private _AA_Total_Flow As Single

    'Ether extract of feed origin, per feed, g/d
    Private _EE_Escape As New Hashtable
    Private _EE_Absorbed As New Hashtable
    Private _Total_EE_Absorbed As Single

    'Fatty acids, glycerol and pigment of feed origin, per feed, g/d
    Private _FA_Flow(LastFA) As Hashtable
    Private _FA_Abs(LastFA) As Hashtable
    Private _Glycerol_Flow As New Hashtable
    Private _Glycerol_Abs As New Hashtable
    Private _Pigment_Flow As New Hashtable
    Private _Pigment_Abs As New Hashtable

    'Microbial lipid, g/d
    Private _Micro_EE_Brk_Flow(LastFA) As Single
    Private _Micro_EE_Brk_Flow_Glycerol As Single
    Private _Micro_Abs_FA(LastFA) As Single
    Private _Micro_Abs_Glycerol As Single

    'Ration totals of feed plus microbial fatty acids, g/d
    Private _Total_Duodenal(LastFA) As Single
    Private _Total_Duodenal_FA As Single
    Private _Total_Absorbed(LastFA) As Single
    Private _Total_Absorbed_FA As Single
#End Region

#End Region

#Region " Constructors "

    ''' <summary>
    ''' Stores the inputs; the results stay zero until Evaluate is called. The argument order is the
    ''' one clsGIT uses when it builds the lower tract right after the rumen has been evaluated.
    ''' </summary>
    Public Sub New(ByVal UseBactAshAdjust As Boolean, _
                   ByVal UseFatModel As Boolean, _
                   ByVal UseAvgBactAAComp As Boolean, _
                   ByVal AA_CW_Comp() As Single, _
                   ByVal AA_NCW_Comp() As Single, _
                   ByVal AA_Avg_Bact_Comp() As Single, _
                   ByVal AA_CW_Digestibility As Single, _
                   ByVal AA_NCW_Digestibility As Single, _
                   ByVal FeedList As ArrayList, _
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
                   ByVal FC_RE_TP As Single, _
                   ByVal FC_RE_CW As Single, _
                   ByVal FC_RE_NA As Single, _
                   ByVal FC_RE_Sugar As Single, _
                   ByVal FC_RE_StarchLike As Single, _
                   ByVal FC_RE_CHO As Single, _
                   ByVal FC_RE_EE As Single, _
                   ByVal FC_RE_Ash As Single, _
                   ByVal NFC_RE_TP As Single, _
                   ByVal NFC_RE_CW As Single, _
                   ByVal NFC_RE_NA As Single, _
                   ByVal NFC_RE_Sugar As Single, _
                   ByVal NFC_RE_StarchLike As Single, _
                   ByVal NFC_RE_CHO As Single, _
                   ByVal NFC_RE_EE As Single, _
                   ByVal NFC_RE_Ash As Single, _
                   ByVal Micro_RE_TP As Single, _
                   ByVal Micro_RE_CW As Single, _
                   ByVal Micro_RE_Ash As Single, _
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
                   ByVal Total_Ash_Intake As Single, _
                   ByVal Feed_ID_Ash As Single, _
                   ByVal RUCA1 As Hashtable, _
                   ByVal RUCA2 As Hashtable, _
                   ByVal RUCA3 As Hashtable, _
                   ByVal RUCA4 As Hashtable, _
                   ByVal RUCB1 As Hashtable, _
                   ByVal RUCB2 As Hashtable, _
                   ByVal RUCB3 As Hashtable, _
                   ByVal RUCC As Hashtable, _
                   ByVal RUPA As Hashtable, _
                   ByVal RUPB1 As Hashtable, _
                   ByVal RUPB2 As Hashtable, _
                   ByVal RUPB3 As Hashtable, _
                   ByVal RUPC As Hashtable, _
                   ByVal Ash_Intake As Hashtable, _
                   ByVal EE_Intake As Hashtable, _
                   ByVal EE_RumenDeg As Hashtable, _
                   ByVal kp As Hashtable, _
                   ByVal Lipolysis As Hashtable, _
                   ByVal C12_0_Intake As Hashtable, _
                   ByVal C14_0_Intake As Hashtable, _
                   ByVal C16_0_Intake As Hashtable, _
                   ByVal C16_1_Intake As Hashtable, _
                   ByVal C18_0_Intake As Hashtable, _
                   ByVal C18_1_Trans_Intake As Hashtable, _
                   ByVal C18_1_Cis_Intake As Hashtable, _
                   ByVal C18_2_Intake As Hashtable, _
                   ByVal C18_3_Intake As Hashtable, _
                   ByVal OtherLipid_Intake As Hashtable, _
                   ByVal Biohyd_C12_0 As Hashtable, _
                   ByVal Biohyd_C14_0 As Hashtable, _
                   ByVal Biohyd_C16_0 As Hashtable, _
                   ByVal Biohyd_C16_1 As Hashtable, _
                   ByVal Biohyd_C18_0 As Hashtable, _
                   ByVal Biohyd_C18_1_Trans As Hashtable, _
                   ByVal Biohyd_C18_1_Cis As Hashtable, _
                   ByVal Biohyd_C18_2 As Hashtable, _
                   ByVal Biohyd_C18_3 As Hashtable, _
                   ByVal Biohyd_Other As Hashtable, _
                   ByVal Glycerol_Intake As Hashtable, _
                   ByVal Glycerol_Degraded As Hashtable, _
                   ByVal Pigment_Intake As Hashtable, _
                   ByVal Pigment_Degraded As Hashtable)

        For i As Integer = 0 To LastFA
            _FA_Flow(i) = New Hashtable
            _FA_Abs(i) = New Hashtable
        Next

        Update(UseBactAshAdjust, UseFatModel, UseAvgBactAAComp, AA_CW_Comp, AA_NCW_Comp, AA_Avg_Bact_Comp, _
               AA_CW_Digestibility, AA_NCW_Digestibility, FeedList, Rumen_FFA_Digestibility_C12_0, _
               Rumen_FFA_Digestibility_C14_0, Rumen_FFA_Digestibility_C16_0, Rumen_FFA_Digestibility_C16_1, _
               Rumen_FFA_Digestibility_C18_0, Rumen_FFA_Digestibility_C18_1_Trans, Rumen_FFA_Digestibility_C18_1_Cis, _
               Rumen_FFA_Digestibility_C18_2, Rumen_FFA_Digestibility_C18_3, Rumen_FFA_Digestibility_Other, _
               ID_Glycerol, ID_Pigment, FC_RE_TP, FC_RE_CW, FC_RE_NA, FC_RE_Sugar, FC_RE_StarchLike, FC_RE_CHO, _
               FC_RE_EE, FC_RE_Ash, NFC_RE_TP, NFC_RE_CW, NFC_RE_NA, NFC_RE_Sugar, NFC_RE_StarchLike, NFC_RE_CHO, _
               NFC_RE_EE, NFC_RE_Ash, Micro_RE_TP, Micro_RE_CW, Micro_RE_Ash, FC_ID_TP, NFC_ID_TP, FC_ID_BNA, _
               NFC_ID_BNA, FC_ID_CW, NFC_ID_CW, FC_ID_CHO, NFC_ID_CHO, FC_ID_Fat, NFC_ID_Fat, FC_ID_Ash, NFC_ID_Ash, _
               Total_Ash_Intake, Feed_ID_Ash, RUCA1, RUCA2, RUCA3, RUCA4, RUCB1, RUCB2, RUCB3, RUCC, RUPA, RUPB1, _
               RUPB2, RUPB3, RUPC, Ash_Intake, EE_Intake, EE_RumenDeg, kp, Lipolysis, C12_0_Intake, C14_0_Intake, _
               C16_0_Intake, C16_1_Intake, C18_0_Intake, C18_1_Trans_Intake, C18_1_Cis_Intake, C18_2_Intake, _
               C18_3_Intake, OtherLipid_Intake, Biohyd_C12_0, Biohyd_C14_0, Biohyd_C16_0, Biohyd_C16_1, Biohyd_C18_0, _
               Biohyd_C18_1_Trans, Biohyd_C18_1_Cis, Biohyd_C18_2, Biohyd_C18_3, Biohyd_Other, Glycerol_Intake, _
               Glycerol_Degraded, Pigment_Intake, Pigment_Degraded)

    End Sub

    ''' <summary>
    ''' Copy constructor: an independent lower tract holding the same inputs and results as Source.
    ''' Tables and arrays are copied, not shared; the feed list is a new list of the same feeds.
    ''' </summary>
    Public Sub New(ByVal Source As clsLowerTract)
        With Source
            'Inputs
            _UseBactAshAdjust = ._UseBactAshAdjust
            _UseFatModel = ._UseFatModel
            _UseAvgBactAAComp = ._UseAvgBactAAComp
            _AA_CW_Comp = CopyArray(._AA_CW_Comp)
            _AA_NCW_Comp = CopyArray(._AA_NCW_Comp)
            _AA_Avg_Bact_Comp = CopyArray(._AA_Avg_Bact_Comp)
            _AA_CW_Digestibility = ._AA_CW_Digestibility
            _AA_NCW_Digestibility = ._AA_NCW_Digestibility
            _FeedList = New ArrayList(._FeedList)
            _FFA_Digestibility = CopyArray(._FFA_Digestibility)
            _ID_Glycerol = ._ID_Glycerol
            _ID_Pigment = ._ID_Pigment
            _FC_RE_TP = ._FC_RE_TP
            _FC_RE_CW = ._FC_RE_CW
            _FC_RE_NA = ._FC_RE_NA
            _FC_RE_Sugar = ._FC_RE_Sugar
            _FC_RE_StarchLike = ._FC_RE_StarchLike
            _FC_RE_CHO = ._FC_RE_CHO
            _FC_RE_EE = ._FC_RE_EE
            _FC_RE_Ash = ._FC_RE_Ash
            _NFC_RE_TP = ._NFC_RE_TP
            _NFC_RE_CW = ._NFC_RE_CW
            _NFC_RE_NA = ._NFC_RE_NA
            _NFC_RE_Sugar = ._NFC_RE_Sugar
            _NFC_RE_StarchLike = ._NFC_RE_StarchLike
            _NFC_RE_CHO = ._NFC_RE_CHO
            _NFC_RE_EE = ._NFC_RE_EE
            _NFC_RE_Ash = ._NFC_RE_Ash
            _Micro_RE_TP = ._Micro_RE_TP
            _Micro_RE_CW = ._Micro_RE_CW
            _Micro_RE_Ash = ._Micro_RE_Ash
            _FC_ID_TP = ._FC_ID_TP
            _NFC_ID_TP = ._NFC_ID_TP
            _FC_ID_BNA = ._FC_ID_BNA
            _NFC_ID_BNA = ._NFC_ID_BNA
            _FC_ID_CW = ._FC_ID_CW
            _NFC_ID_CW = ._NFC_ID_CW
            _FC_ID_CHO = ._FC_ID_CHO
            _NFC_ID_CHO = ._NFC_ID_CHO
            _FC_ID_Fat = ._FC_ID_Fat
            _NFC_ID_Fat = ._NFC_ID_Fat
            _FC_ID_Ash = ._FC_ID_Ash
            _NFC_ID_Ash = ._NFC_ID_Ash
            _Total_Ash_Intake = ._Total_Ash_Intake
            _Feed_ID_Ash = ._Feed_ID_Ash
            _RUCA1 = CopyTable(._RUCA1)
            _RUCA2 = CopyTable(._RUCA2)
            _RUCA3 = CopyTable(._RUCA3)
            _RUCA4 = CopyTable(._RUCA4)
            _RUCB1 = CopyTable(._RUCB1)
            _RUCB2 = CopyTable(._RUCB2)
            _RUCB3 = CopyTable(._RUCB3)
            _RUCC = CopyTable(._RUCC)
            _RUPA = CopyTable(._RUPA)
            _RUPB1 = CopyTable(._RUPB1)
            _RUPB2 = CopyTable(._RUPB2)
            _RUPB3 = CopyTable(._RUPB3)
            _RUPC = CopyTable(._RUPC)
            _Ash_Intake = CopyTable(._Ash_Intake)
            _EE_Intake = CopyTable(._EE_Intake)
            _EE_RumenDeg = CopyTable(._EE_RumenDeg)
            _kp = CopyTable(._kp)
            _Lipolysis = CopyTable(._Lipolysis)
            For i As Integer = 0 To LastFA
                _FA_Intake(i) = CopyTable(._FA_Intake(i))
                _Biohyd(i) = CopyTable(._Biohyd(i))
            Next
            _Glycerol_Intake = CopyTable(._Glycerol_Intake)
            _Glycerol_Degraded = CopyTable(._Glycerol_Degraded)
            _Pigment_Intake = CopyTable(._Pigment_Intake)
            _Pigment_Degraded = CopyTable(._Pigment_Degraded)

            'Results
            _FC_Abs_TP = ._FC_Abs_TP
            _FC_Abs_CW = ._FC_Abs_CW
            _FC_Abs_NA = ._FC_Abs_NA
            _FC_Abs_CHO = ._FC_Abs_CHO
            _FC_Abs_EE = ._FC_Abs_EE
            _FC_Abs_Ash = ._FC_Abs_Ash
            _NFC_Abs_TP = ._NFC_Abs_TP
            _NFC_Abs_CW = ._NFC_Abs_CW
            _NFC_Abs_NA = ._NFC_Abs_NA
            _NFC_Abs_CHO = ._NFC_Abs_CHO
            _NFC_Abs_EE = ._NFC_Abs_EE
            _NFC_Abs_Ash = ._NFC_Abs_Ash
            _Micro_Abs_TP = ._Micro_Abs_TP
            _Micro_Abs_CW = ._Micro_Abs_CW
            _Micro_Abs_NA = ._Micro_Abs_NA
            _Micro_Abs_CHO = ._Micro_Abs_CHO
            _Micro_Abs_EE = ._Micro_Abs_EE
            _Micro_Abs_EE_w_FatModel = ._Micro_Abs_EE_w_FatModel
            _Micro_Abs_Ash = ._Micro_Abs_Ash
            _Total_Bact_Ash = ._Total_Bact_Ash
            _Feed_Available_Ash = ._Feed_Available_Ash
            _Feed_Digested_Ash = ._Feed_Digested_Ash
            _Micro_Digested_Ash = ._Micro_Digested_Ash
            _Total_FID_Ash = ._Total_FID_Ash
            _FID_RUCA1 = CopyTable(._FID_RUCA1)
            _FID_RUCA2 = CopyTable(._FID_RUCA2)
            _FID_RUCA3 = CopyTable(._FID_RUCA3)
            _FID_RUCA4 = CopyTable(._FID_RUCA4)
            _FID_RUCB1 = CopyTable(._FID_RUCB1)
            _FID_RUCB2 = CopyTable(._FID_RUCB2)
            _FID_RUCB3 = CopyTable(._FID_RUCB3)
            _FID_RUCC = CopyTable(._FID_RUCC)
            _FID_RUPA = CopyTable(._FID_RUPA)
            _FID_RUPB1 = CopyTable(._FID_RUPB1)
            _FID_RUPB2 = CopyTable(._FID_RUPB2)
            _FID_RUPB3 = CopyTable(._FID_RUPB3)
            _FID_RUPC = CopyTable(._FID_RUPC)
            _FID_Ash = CopyTable(._FID_Ash)
            _Total_FID_RUCA1 = ._Total_FID_RUCA1
            _Total_FID_RUCA2 = ._Total_FID_RUCA2
            _Total_FID_RUCA3 = ._Total_FID_RUCA3
            _Total_FID_RUCA4 = ._Total_FID_RUCA4
            _Total_FID_RUCB1 = ._Total_FID_RUCB1
            _Total_FID_RUCB2 = ._Total_FID_RUCB2
            _Total_FID_RUCB3 = ._Total_FID_RUCB3
            _Total_FID_RUCC = ._Total_FID_RUCC
            _Total_FID_RUPA = ._Total_FID_RUPA
            _Total_FID_RUPB1 = ._Total_FID_RUPB1
            _Total_FID_RUPB2 = ._Total_FID_RUPB2
            _Total_FID_RUPB3 = ._Total_FID_RUPB3
            _Total_FID_RUPC = ._Total_FID_RUPC
            _AA_Abs = CopyArray(._AA_Abs)
            _AA_NCW_Abs = CopyArray(._AA_NCW_Abs)
            _AA_Feed_Abs = CopyArray(._AA_Feed_Abs)
            _AA_Flow = CopyArray(._AA_Flow)
            _AA_Bact_Flow = CopyArray(._AA_Bact_Flow)
            _AA_Feed_Flow = CopyArray(._AA_Feed_Flow)
            _AA_Total_Flow = ._AA_Total_Flow
            _EE_Escape = CopyTable(._EE_Escape)
            _EE_Absorbed = CopyTable(._EE_Absorbed)
            _Total_EE_Absorbed = ._Total_EE_Absorbed
            For i As Integer = 0 To LastFA
                _FA_Flow(i) = CopyTable(._FA_Flow(i))
                _FA_Abs(i) = CopyTable(._FA_Abs(i))
            Next
            _Glycerol_Flow = CopyTable(._Glycerol_Flow)
            _Glycerol_Abs = CopyTable(._Glycerol_Abs)
            _Pigment_Flow = CopyTable(._Pigment_Flow)
            _Pigment_Abs = CopyTable(._Pigment_Abs)
            _Micro_EE_Brk_Flow = CopyArray(._Micro_EE_Brk_Flow)
            _Micro_EE_Brk_Flow_Glycerol = ._Micro_EE_Brk_Flow_Glycerol
            _Micro_Abs_FA = CopyArray(._Micro_Abs_FA)
            _Micro_Abs_Glycerol = ._Micro_Abs_Glycerol
            _Total_Duodenal = CopyArray(._Total_Duodenal)
            _Total_Duodenal_FA = ._Total_Duodenal_FA
            _Total_Absorbed = CopyArray(._Total_Absorbed)
            _Total_Absorbed_FA = ._Total_Absorbed_FA
        End With
    End Sub

#End Region

#Region " Public Procedures "

    ''' <summary>
    ''' Replaces every input (same order and meaning as the constructor). The results are left as
    ''' they were until Evaluate runs; clsGIT calls Evaluate right after.
    ''' </summary>
    Public Sub Update(ByVal UseBactAshAdjust As Boolean, _
                      ByVal UseFatModel As Boolean, _
                      ByVal UseAvgBactAAComp As Boolean, _
                      ByVal AA_CW_Comp() As Single, _
                      ByVal AA_NCW_Comp() As Single, _
                      ByVal AA_Avg_Bact_Comp() As Single, _
                      ByVal AA_CW_Digestibility As Single, _
                      ByVal AA_NCW_Digestibility As Single, _
                      ByVal FeedList As ArrayList, _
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
                      ByVal FC_RE_TP As Single, _
                      ByVal FC_RE_CW As Single, _
                      ByVal FC_RE_NA As Single, _
                      ByVal FC_RE_Sugar As Single, _
                      ByVal FC_RE_StarchLike As Single, _
                      ByVal FC_RE_CHO As Single, _
                      ByVal FC_RE_EE As Single, _
                      ByVal FC_RE_Ash As Single, _
                      ByVal NFC_RE_TP As Single, _
                      ByVal NFC_RE_CW As Single, _
                      ByVal NFC_RE_NA As Single, _
                      ByVal NFC_RE_Sugar As Single, _
                      ByVal NFC_RE_StarchLike As Single, _
                      ByVal NFC_RE_CHO As Single, _
                      ByVal NFC_RE_EE As Single, _
                      ByVal NFC_RE_Ash As Single, _
                      ByVal Micro_RE_TP As Single, _
                      ByVal Micro_RE_CW As Single, _
                      ByVal Micro_RE_Ash As Single, _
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
                      ByVal Total_Ash_Intake As Single, _
                      ByVal Feed_ID_Ash As Single, _
                      ByVal RUCA1 As Hashtable, _
                      ByVal RUCA2 As Hashtable, _
                      ByVal RUCA3 As Hashtable, _
                      ByVal RUCA4 As Hashtable, _
                      ByVal RUCB1 As Hashtable, _
                      ByVal RUCB2 As Hashtable, _
                      ByVal RUCB3 As Hashtable, _
                      ByVal RUCC As Hashtable, _
                      ByVal RUPA As Hashtable, _
                      ByVal RUPB1 As Hashtable, _
                      ByVal RUPB2 As Hashtable, _
                      ByVal RUPB3 As Hashtable, _
                      ByVal RUPC As Hashtable, _
                      ByVal Ash_Intake As Hashtable, _
                      ByVal EE_Intake As Hashtable, _
                      ByVal EE_RumenDeg As Hashtable, _
                      ByVal kp As Hashtable, _
                      ByVal Lipolysis As Hashtable, _
                      ByVal C12_0_Intake As Hashtable, _
                      ByVal C14_0_Intake As Hashtable, _
                      ByVal C16_0_Intake As Hashtable, _
                      ByVal C16_1_Intake As Hashtable, _
                      ByVal C18_0_Intake As Hashtable, _
                      ByVal C18_1_Trans_Intake As Hashtable, _
                      ByVal C18_1_Cis_Intake As Hashtable, _
                      ByVal C18_2_Intake As Hashtable, _
                      ByVal C18_3_Intake As Hashtable, _
                      ByVal OtherLipid_Intake As Hashtable, _
                      ByVal Biohyd_C12_0 As Hashtable, _
                      ByVal Biohyd_C14_0 As Hashtable, _
                      ByVal Biohyd_C16_0 As Hashtable, _
                      ByVal Biohyd_C16_1 As Hashtable, _
                      ByVal Biohyd_C18_0 As Hashtable, _
                      ByVal Biohyd_C18_1_Trans As Hashtable, _
                      ByVal Biohyd_C18_1_Cis As Hashtable, _
                      ByVal Biohyd_C18_2 As Hashtable, _
                      ByVal Biohyd_C18_3 As Hashtable, _
                      ByVal Biohyd_Other As Hashtable, _
                      ByVal Glycerol_Intake As Hashtable, _
                      ByVal Glycerol_Degraded As Hashtable, _
                      ByVal Pigment_Intake As Hashtable, _
                      ByVal Pigment_Degraded As Hashtable)

        _UseBactAshAdjust = UseBactAshAdjust
        _UseFatModel = UseFatModel
        _UseAvgBactAAComp = UseAvgBactAAComp
        _AA_CW_Comp = AA_CW_Comp
        _AA_NCW_Comp = AA_NCW_Comp
        _AA_Avg_Bact_Comp = AA_Avg_Bact_Comp
        _AA_CW_Digestibility = AA_CW_Digestibility
        _AA_NCW_Digestibility = AA_NCW_Digestibility
        ' No ration gives an empty list, and every result then stays zero.
        If FeedList Is Nothing Then
            _FeedList = New ArrayList
        Else
            _FeedList = FeedList
        End If
        _FFA_Digestibility(FattyAcid.C12_0) = Rumen_FFA_Digestibility_C12_0
        _FFA_Digestibility(FattyAcid.C14_0) = Rumen_FFA_Digestibility_C14_0
        _FFA_Digestibility(FattyAcid.C16_0) = Rumen_FFA_Digestibility_C16_0
        _FFA_Digestibility(FattyAcid.C16_1) = Rumen_FFA_Digestibility_C16_1
        _FFA_Digestibility(FattyAcid.C18_0) = Rumen_FFA_Digestibility_C18_0
        _FFA_Digestibility(FattyAcid.C18_1_Trans) = Rumen_FFA_Digestibility_C18_1_Trans
        _FFA_Digestibility(FattyAcid.C18_1_Cis) = Rumen_FFA_Digestibility_C18_1_Cis
        _FFA_Digestibility(FattyAcid.C18_2) = Rumen_FFA_Digestibility_C18_2
        _FFA_Digestibility(FattyAcid.C18_3) = Rumen_FFA_Digestibility_C18_3
        _FFA_Digestibility(FattyAcid.Other) = Rumen_FFA_Digestibility_Other
        _ID_Glycerol = ID_Glycerol
        _ID_Pigment = ID_Pigment
        _FC_RE_TP = FC_RE_TP
        _FC_RE_CW = FC_RE_CW
        _FC_RE_NA = FC_RE_NA
        _FC_RE_Sugar = FC_RE_Sugar
        _FC_RE_StarchLike = FC_RE_StarchLike
        _FC_RE_CHO = FC_RE_CHO
        _FC_RE_EE = FC_RE_EE
        _FC_RE_Ash = FC_RE_Ash
        _NFC_RE_TP = NFC_RE_TP
        _NFC_RE_CW = NFC_RE_CW
        _NFC_RE_NA = NFC_RE_NA
        _NFC_RE_Sugar = NFC_RE_Sugar
        _NFC_RE_StarchLike = NFC_RE_StarchLike
        _NFC_RE_CHO = NFC_RE_CHO
        _NFC_RE_EE = NFC_RE_EE
        _NFC_RE_Ash = NFC_RE_Ash
        _Micro_RE_TP = Micro_RE_TP
        _Micro_RE_CW = Micro_RE_CW
        _Micro_RE_Ash = Micro_RE_Ash
        _FC_ID_TP = FC_ID_TP
        _NFC_ID_TP = NFC_ID_TP
        _FC_ID_BNA = FC_ID_BNA
        _NFC_ID_BNA = NFC_ID_BNA
        _FC_ID_CW = FC_ID_CW
        _NFC_ID_CW = NFC_ID_CW
        _FC_ID_CHO = FC_ID_CHO
        _NFC_ID_CHO = NFC_ID_CHO
        _FC_ID_Fat = FC_ID_Fat
        _NFC_ID_Fat = NFC_ID_Fat
        _FC_ID_Ash = FC_ID_Ash
        _NFC_ID_Ash = NFC_ID_Ash
        _Total_Ash_Intake = Total_Ash_Intake
        _Feed_ID_Ash = Feed_ID_Ash
        ' The per-feed tables are kept by reference: clsGIT and the rumen refill them in place
        ' before each Evaluate, and this stage only reads them.
        _RUCA1 = RUCA1
        _RUCA2 = RUCA2
        _RUCA3 = RUCA3
        _RUCA4 = RUCA4
        _RUCB1 = RUCB1
        _RUCB2 = RUCB2
        _RUCB3 = RUCB3
        _RUCC = RUCC
        _RUPA = RUPA
        _RUPB1 = RUPB1
        _RUPB2 = RUPB2
        _RUPB3 = RUPB3
        _RUPC = RUPC
        _Ash_Intake = Ash_Intake
        _EE_Intake = EE_Intake
        _EE_RumenDeg = EE_RumenDeg
        _kp = kp
        _Lipolysis = Lipolysis
        _FA_Intake(FattyAcid.C12_0) = C12_0_Intake
        _FA_Intake(FattyAcid.C14_0) = C14_0_Intake
        _FA_Intake(FattyAcid.C16_0) = C16_0_Intake
        _FA_Intake(FattyAcid.C16_1) = C16_1_Intake
        _FA_Intake(FattyAcid.C18_0) = C18_0_Intake
        _FA_Intake(FattyAcid.C18_1_Trans) = C18_1_Trans_Intake
        _FA_Intake(FattyAcid.C18_1_Cis) = C18_1_Cis_Intake
        _FA_Intake(FattyAcid.C18_2) = C18_2_Intake
        _FA_Intake(FattyAcid.C18_3) = C18_3_Intake
        _FA_Intake(FattyAcid.Other) = OtherLipid_Intake
        _Biohyd(FattyAcid.C12_0) = Biohyd_C12_0
        _Biohyd(FattyAcid.C14_0) = Biohyd_C14_0
        _Biohyd(FattyAcid.C16_0) = Biohyd_C16_0
        _Biohyd(FattyAcid.C16_1) = Biohyd_C16_1
        _Biohyd(FattyAcid.C18_0) = Biohyd_C18_0
        _Biohyd(FattyAcid.C18_1_Trans) = Biohyd_C18_1_Trans
        _Biohyd(FattyAcid.C18_1_Cis) = Biohyd_C18_1_Cis
        _Biohyd(FattyAcid.C18_2) = Biohyd_C18_2
        _Biohyd(FattyAcid.C18_3) = Biohyd_C18_3
        _Biohyd(FattyAcid.Other) = Biohyd_Other
        _Glycerol_Intake = Glycerol_Intake
        _Glycerol_Degraded = Glycerol_Degraded
        _Pigment_Intake = Pigment_Intake
        _Pigment_Degraded = Pigment_Degraded

    End Sub

    ''' <summary>
    ''' Intestinal digestion of everything leaving the rumen: bacteria, feed carbohydrate and protein,
    ''' feed ash, amino acids and lipids. Every result is reset first, so calling it again with the
    ''' same inputs gives the same results.
    ''' </summary>
    Public Sub Evaluate()

        ClearResults()

        '--- Bacteria -------------------------------------------------------------------------------
        ' Each component of the bacteria leaving the rumen times its intestinal digestibility
        ' (CNCPS: true protein and nucleic acids fully, cell wall not at all, CHO 0.95, fat 0.8 and
        ' ash 0.5 with the default settings).
        _FC_Abs_TP = _FC_RE_TP * _FC_ID_TP
        _FC_Abs_CW = _FC_RE_CW * _FC_ID_CW
        _FC_Abs_NA = _FC_RE_NA * _FC_ID_BNA
        _FC_Abs_CHO = _FC_RE_CHO * _FC_ID_CHO
        _FC_Abs_EE = _FC_RE_EE * _FC_ID_Fat
        _FC_Abs_Ash = _FC_RE_Ash * _FC_ID_Ash
        _NFC_Abs_TP = _NFC_RE_TP * _NFC_ID_TP
        _NFC_Abs_CW = _NFC_RE_CW * _NFC_ID_CW
        _NFC_Abs_NA = _NFC_RE_NA * _NFC_ID_BNA
        _NFC_Abs_CHO = _NFC_RE_CHO * _NFC_ID_CHO
        _NFC_Abs_EE = _NFC_RE_EE * _NFC_ID_Fat
        _NFC_Abs_Ash = _NFC_RE_Ash * _NFC_ID_Ash

        ' Absorbed bacterial true protein is the bacterial MP of clsGIT.
        _Micro_Abs_TP = _FC_Abs_TP + _NFC_Abs_TP
        _Micro_Abs_CW = _FC_Abs_CW + _NFC_Abs_CW
        _Micro_Abs_NA = _FC_Abs_NA + _NFC_Abs_NA
        _Micro_Abs_CHO = _FC_Abs_CHO + _NFC_Abs_CHO
        _Micro_Abs_EE = _FC_Abs_EE + _NFC_Abs_EE
        _Micro_Abs_Ash = _FC_Abs_Ash + _NFC_Abs_Ash

        '--- Ash ------------------------------------------------------------------------------------
        ' Bacterial ash is made from feed minerals in the rumen. With the adjustment on, it is taken
        ' out of the feed ash so those minerals are not counted twice.
        _Total_Bact_Ash = _Micro_RE_Ash
        _Micro_Digested_Ash = _Micro_Abs_Ash
        If _UseBactAshAdjust Then
            _Feed_Available_Ash = Math.Max(_Total_Ash_Intake - _Micro_RE_Ash, 0.0F)
        Else
            _Feed_Available_Ash = _Total_Ash_Intake
        End If
        _Feed_Digested_Ash = _Feed_Available_Ash * _Feed_ID_Ash
        ' Share of each feed's ash still available after the adjustment, so the per-feed digested
        ' ash adds up to Feed_Digested_Ash.
        Dim AshAvailableShare As Single = 0.0F
        If _Total_Ash_Intake > 0 Then AshAvailableShare = _Feed_Available_Ash / _Total_Ash_Intake

        '--- Feeds ----------------------------------------------------------------------------------
        For Each Feed As clsFeed In _FeedList
            Dim FeedID As String = Feed.ID

            ' Carbohydrate and protein escaping the rumen times the feed's intestinal digestibility
            ' (percent) for that pool.
            Dim DigCA1 As Single = TableValue(_RUCA1, FeedID) * Feed.CHO_A1_ID / 100
            Dim DigCA2 As Single = TableValue(_RUCA2, FeedID) * Feed.CHO_A2_ID / 100
            Dim DigCA3 As Single = TableValue(_RUCA3, FeedID) * Feed.CHO_A3_ID / 100
            Dim DigCA4 As Single = TableValue(_RUCA4, FeedID) * Feed.CHO_A4_ID / 100
            Dim DigCB1 As Single = TableValue(_RUCB1, FeedID) * Feed.CHO_B1_ID / 100
            Dim DigCB2 As Single = TableValue(_RUCB2, FeedID) * Feed.CHO_B2_ID / 100
            Dim DigCB3 As Single = TableValue(_RUCB3, FeedID) * Feed.CHO_B3_ID / 100
            Dim DigCC As Single = TableValue(_RUCC, FeedID) * Feed.CHO_C_ID / 100
            Dim DigPA As Single = TableValue(_RUPA, FeedID) * Feed.Prot_A_ID / 100
            Dim DigPB1 As Single = TableValue(_RUPB1, FeedID) * Feed.Prot_B1_ID / 100
            Dim DigPB2 As Single = TableValue(_RUPB2, FeedID) * Feed.Prot_B2_ID / 100
            Dim DigPB3 As Single = TableValue(_RUPB3, FeedID) * Feed.Prot_B3_ID / 100
            Dim DigPC As Single = TableValue(_RUPC, FeedID) * Feed.Prot_C_ID / 100
            Dim Ash As Single = TableValue(_Ash_Intake, FeedID) * AshAvailableShare * _Feed_ID_Ash

            _FID_RUCA1(FeedID) = DigCA1
            _FID_RUCA2(FeedID) = DigCA2
            _FID_RUCA3(FeedID) = DigCA3
            _FID_RUCA4(FeedID) = DigCA4
            _FID_RUCB1(FeedID) = DigCB1
            _FID_RUCB2(FeedID) = DigCB2
            _FID_RUCB3(FeedID) = DigCB3
            _FID_RUCC(FeedID) = DigCC
            _FID_RUPA(FeedID) = DigPA
            _FID_RUPB1(FeedID) = DigPB1
            _FID_RUPB2(FeedID) = DigPB2
            _FID_RUPB3(FeedID) = DigPB3
            _FID_RUPC(FeedID) = DigPC
            _FID_Ash(FeedID) = Ash

            _Total_FID_RUCA1 += DigCA1
            _Total_FID_RUCA2 += DigCA2
            _Total_FID_RUCA3 += DigCA3
            _Total_FID_RUCA4 += DigCA4
            _Total_FID_RUCB1 += DigCB1
            _Total_FID_RUCB2 += DigCB2
            _Total_FID_RUCB3 += DigCB3
            _Total_FID_RUCC += DigCC
            _Total_FID_RUPA += DigPA
            _Total_FID_RUPB1 += DigPB1
            _Total_FID_RUPB2 += DigPB2
            _Total_FID_RUPB3 += DigPB3
            _Total_FID_RUPC += DigPC
            _Total_FID_Ash += Ash

            ' Feed amino acids: fraction A is non-protein N and carries none, so the flow is the
            ' escaping true protein B1 to C and the absorbed part its digested share (the same sum
            ' that clsGIT counts as feed MP), each times the feed's amino acid content (% of CP).
            Dim EscapingTP As Single = TableValue(_RUPB1, FeedID) + TableValue(_RUPB2, FeedID) + TableValue(_RUPB3, FeedID) + TableValue(_RUPC, FeedID)
            Dim DigestedTP As Single = DigPB1 + DigPB2 + DigPB3 + DigPC
            For k As Integer = 0 To LastAA
                Dim AAofCP As Single = FeedAA(Feed, k) / 100
                _AA_Feed_Flow(k) += EscapingTP * AAofCP
                _AA_Feed_Abs(k) += DigestedTP * AAofCP
            Next

            ' Lipids. EE leaving the rumen is EE eaten less what the rumen degraded (glycerol and
            ' pigment; fatty acids are changed there but not lost).
            Dim EE_Escape As Single = Math.Max(TableValue(_EE_Intake, FeedID) - TableValue(_EE_RumenDeg, FeedID), 0.0F)
            _EE_Escape(FeedID) = EE_Escape

            ' Each fatty acid leaves the rumen in two forms (Moate et al. 2004): still esterified
            ' (the part not lipolysed) and free (lipolysed, after biohydrogenation). Free acids are
            ' digested with the ruminal-FFA digestibility of that acid, esterified ones with the
            ' feed's own digestibility for it (percent).
            Dim Lipolysed As Single = Math.Min(Math.Max(TableValue(_Lipolysis, FeedID), 0.0F), 1.0F)
            Dim FA_Absorbed As Single = 0.0F
            For i As Integer = 0 To LastFA
                Dim Esterified As Single = TableValue(_FA_Intake(i), FeedID) * (1 - Lipolysed)
                Dim FreeFA As Single = Math.Max(TableValue(_Biohyd(i), FeedID), 0.0F)
                Dim Absorbed As Single = FreeFA * _FFA_Digestibility(i) + Esterified * FeedFA_ID(Feed, i) / 100
                _FA_Flow(i)(FeedID) = Esterified + FreeFA
                _FA_Abs(i)(FeedID) = Absorbed
                _Total_Duodenal(i) += Esterified + FreeFA
                _Total_Absorbed(i) += Absorbed
                FA_Absorbed += Absorbed
            Next

            Dim GlycerolFlow As Single = Math.Max(TableValue(_Glycerol_Intake, FeedID) - TableValue(_Glycerol_Degraded, FeedID), 0.0F)
            Dim PigmentFlow As Single = Math.Max(TableValue(_Pigment_Intake, FeedID) - TableValue(_Pigment_Degraded, FeedID), 0.0F)
            _Glycerol_Flow(FeedID) = GlycerolFlow
            _Glycerol_Abs(FeedID) = GlycerolFlow * _ID_Glycerol
            _Pigment_Flow(FeedID) = PigmentFlow
            _Pigment_Abs(FeedID) = PigmentFlow * _ID_Pigment

            ' Absorbed EE of the feed: with the fat model the sum of its absorbed fatty acids,
            ' glycerol and pigment; without it the escaping EE times the feed's fat digestibility.
            Dim EE_Absorbed As Single
            If _UseFatModel Then
                EE_Absorbed = FA_Absorbed + GlycerolFlow * _ID_Glycerol + PigmentFlow * _ID_Pigment
            Else
                EE_Absorbed = EE_Escape * Feed.Fat_ID / 100
            End If
            _EE_Absorbed(FeedID) = EE_Absorbed
            _Total_EE_Absorbed += EE_Absorbed
        Next

        '--- Bacterial amino acids ------------------------------------------------------------------
        ' O'Connor et al. 1993: bacterial true protein carries the non-cell-wall composition and the
        ' cell-wall protein its own, each digested with its own digestibility (defaults 1 and 0).
        ' The average-composition switch applies one composition to both.
        For k As Integer = 0 To LastAA
            Dim TP_AA As Single
            Dim CW_AA As Single
            If _UseAvgBactAAComp Then
                TP_AA = _Micro_RE_TP * ArrayValue(_AA_Avg_Bact_Comp, k)
                CW_AA = _Micro_RE_CW * ArrayValue(_AA_Avg_Bact_Comp, k)
            Else
                TP_AA = _Micro_RE_TP * ArrayValue(_AA_NCW_Comp, k)
                CW_AA = _Micro_RE_CW * ArrayValue(_AA_CW_Comp, k)
            End If
            _AA_Bact_Flow(k) = TP_AA + CW_AA
            _AA_NCW_Abs(k) = TP_AA * _AA_NCW_Digestibility + CW_AA * _AA_CW_Digestibility

            _AA_Flow(k) = _AA_Bact_Flow(k) + _AA_Feed_Flow(k)
            _AA_Abs(k) = _AA_NCW_Abs(k) + _AA_Feed_Abs(k)
            _AA_Total_Flow += _AA_Flow(k)
        Next

        '--- Microbial lipid ------------------------------------------------------------------------
        ' Microbial EE split into its fatty acids and glycerol; microbial acids are digested like the
        ' ruminal free fatty acids, glycerol like feed glycerol.
        Dim Micro_RE_EE As Single = _FC_RE_EE + _NFC_RE_EE
        Dim Micro_FA_Absorbed As Single = 0.0F
        For i As Integer = 0 To LastFA
            _Micro_EE_Brk_Flow(i) = Micro_RE_EE * Micro_FA_Profile(i)
            _Micro_Abs_FA(i) = _Micro_EE_Brk_Flow(i) * _FFA_Digestibility(i)
            Micro_FA_Absorbed += _Micro_Abs_FA(i)
        Next
        _Micro_EE_Brk_Flow_Glycerol = Micro_RE_EE * Micro_Glycerol_Share
        _Micro_Abs_Glycerol = _Micro_EE_Brk_Flow_Glycerol * _ID_Glycerol
        If _UseFatModel Then
            _Micro_Abs_EE_w_FatModel = Micro_FA_Absorbed + _Micro_Abs_Glycerol
        Else
            _Micro_Abs_EE_w_FatModel = _Micro_Abs_EE
        End If

        '--- Ration fatty-acid totals (feed + microbial) --------------------------------------------
        For i As Integer = 0 To LastFA
            _Total_Duodenal(i) += _Micro_EE_Brk_Flow(i)
            _Total_Absorbed(i) += _Micro_Abs_FA(i)
            _Total_Duodenal_FA += _Total_Duodenal(i)
            _Total_Absorbed_FA += _Total_Absorbed(i)
        Next

    End Sub

#End Region

#Region " Private Procedures "

    ''' <summary>
    ''' Resets every result so Evaluate never carries values over. The result tables keep their
    ''' identity (Clear), because clsFecal holds references to them.
    ''' </summary>
    Private Sub ClearResults()
        _FC_Abs_TP = 0 : _FC_Abs_CW = 0 : _FC_Abs_NA = 0 : _FC_Abs_CHO = 0 : _FC_Abs_EE = 0 : _FC_Abs_Ash = 0
        _NFC_Abs_TP = 0 : _NFC_Abs_CW = 0 : _NFC_Abs_NA = 0 : _NFC_Abs_CHO = 0 : _NFC_Abs_EE = 0 : _NFC_Abs_Ash = 0
        _Micro_Abs_TP = 0 : _Micro_Abs_CW = 0 : _Micro_Abs_NA = 0 : _Micro_Abs_CHO = 0
        _Micro_Abs_EE = 0 : _Micro_Abs_EE_w_FatModel = 0 : _Micro_Abs_Ash = 0
        _Total_Bact_Ash = 0 : _Feed_Available_Ash = 0 : _Feed_Digested_Ash = 0 : _Micro_Digested_Ash = 0 : _Total_FID_Ash = 0
        _Total_FID_RUCA1 = 0 : _Total_FID_RUCA2 = 0 : _Total_FID_RUCA3 = 0 : _Total_FID_RUCA4 = 0
        _Total_FID_RUCB1 = 0 : _Total_FID_RUCB2 = 0 : _Total_FID_RUCB3 = 0 : _Total_FID_RUCC = 0
        _Total_FID_RUPA = 0 : _Total_FID_RUPB1 = 0 : _Total_FID_RUPB2 = 0 : _Total_FID_RUPB3 = 0 : _Total_FID_RUPC = 0
        _AA_Total_Flow = 0 : _Total_EE_Absorbed = 0
        _Micro_EE_Brk_Flow_Glycerol = 0 : _Micro_Abs_Glycerol = 0
        _Total_Duodenal_FA = 0 : _Total_Absorbed_FA = 0

        For Each Table As Hashtable In New Hashtable() {_FID_RUCA1, _FID_RUCA2, _FID_RUCA3, _FID_RUCA4, _FID_RUCB1, _FID_RUCB2, _
                                                        _FID_RUCB3, _FID_RUCC, _FID_RUPA, _FID_RUPB1, _FID_RUPB2, _FID_RUPB3, _
                                                        _FID_RUPC, _FID_Ash, _EE_Escape, _EE_Absorbed, _Glycerol_Flow, _
                                                        _Glycerol_Abs, _Pigment_Flow, _Pigment_Abs}
            Table.Clear()
        Next
        For i As Integer = 0 To LastFA
            _FA_Flow(i).Clear()
            _FA_Abs(i).Clear()
        Next

        Array.Clear(_AA_Abs, 0, _AA_Abs.Length)
        Array.Clear(_AA_NCW_Abs, 0, _AA_NCW_Abs.Length)
        Array.Clear(_AA_Feed_Abs, 0, _AA_Feed_Abs.Length)
        Array.Clear(_AA_Flow, 0, _AA_Flow.Length)
        Array.Clear(_AA_Bact_Flow, 0, _AA_Bact_Flow.Length)
        Array.Clear(_AA_Feed_Flow, 0, _AA_Feed_Flow.Length)
        Array.Clear(_Micro_EE_Brk_Flow, 0, _Micro_EE_Brk_Flow.Length)
        Array.Clear(_Micro_Abs_FA, 0, _Micro_Abs_FA.Length)
        Array.Clear(_Total_Duodenal, 0, _Total_Duodenal.Length)
        Array.Clear(_Total_Absorbed, 0, _Total_Absorbed.Length)
    End Sub

    ''' <summary>
    ''' One feed's entry of a per-feed table; a missing table or key counts as 0.
    ''' </summary>
    Private Shared Function TableValue(ByVal Table As Hashtable, ByVal FeedID As String) As Single
        If Table Is Nothing OrElse Table(FeedID) Is Nothing Then Return 0.0F
        Return CSng(Table(FeedID))
    End Function

    Private Shared Function ArrayValue(ByVal Values() As Single, ByVal Index As Integer) As Single
        If Values Is Nothing OrElse Index >= Values.Length Then Return 0.0F
        Return Values(Index)
    End Function

    ''' <summary>
    ''' The feed's amino acids (% of CP) in the order of the AA arrays.
    ''' </summary>
    Private Shared Function FeedAA(ByVal Feed As clsFeed, ByVal Index As Integer) As Single
        Select Case Index
            Case 0 : Return Feed.Met
            Case 1 : Return Feed.Lys
            Case 2 : Return Feed.Arg
            Case 3 : Return Feed.Thr
            Case 4 : Return Feed.Leu
            Case 5 : Return Feed.Ile
            Case 6 : Return Feed.Val
            Case 7 : Return Feed.His
            Case 8 : Return Feed.Phe
            Case Else : Return Feed.Trp
        End Select
    End Function

    ''' <summary>
    ''' The feed's intestinal digestibility (percent) of one esterified fatty acid.
    ''' </summary>
    Private Shared Function FeedFA_ID(ByVal Feed As clsFeed, ByVal Index As Integer) As Single
        Select Case CType(Index, FattyAcid)
            Case FattyAcid.C12_0 : Return Feed.C12_0_ID
            Case FattyAcid.C14_0 : Return Feed.C14_0_ID
            Case FattyAcid.C16_0 : Return Feed.C16_0_ID
            Case FattyAcid.C16_1 : Return Feed.C16_1_ID
            Case FattyAcid.C18_0 : Return Feed.C18_0_ID
            Case FattyAcid.C18_1_Trans : Return Feed.C18_1_Trans_ID
            Case FattyAcid.C18_1_Cis : Return Feed.C18_1_Cis_ID
            Case FattyAcid.C18_2 : Return Feed.C18_2_ID
            Case FattyAcid.C18_3 : Return Feed.C18_3_ID
            Case Else : Return Feed.OtherLipid_ID
        End Select
    End Function

    Private Shared Function CopyTable(ByVal Table As Hashtable) As Hashtable
        If Table Is Nothing Then Return Nothing
        Return New Hashtable(Table)
    End Function

    Private Shared Function CopyArray(ByVal Values() As Single) As Single()
        If Values Is Nothing Then Return Nothing
        Return CType(Values.Clone(), Single())
    End Function

#End Region

#Region " Properties "

#Region " Bacteria absorbed (g/d) "
    ''' <summary>
    ''' Bacterial components absorbed in the intestine: amount leaving the rumen times its
    ''' intestinal digestibility (nucleic acids use the BNA digestibility).
    ''' </summary>
    Public ReadOnly Property FC_Abs_TP() As Single
        Get
            Return _FC_Abs_TP
        End Get
    End Property
    Public ReadOnly Property FC_Abs_CW() As Single
        Get
            Return _FC_Abs_CW
        End Get
    End Property
    Public ReadOnly Property FC_Abs_NA() As Single
        Get
            Return _FC_Abs_NA
        End Get
    End Property
    Public ReadOnly Property FC_Abs_CHO() As Single
        Get
            Return _FC_Abs_CHO
        End Get
    End Property
    Public ReadOnly Property FC_Abs_EE() As Single
        Get
            Return _FC_Abs_EE
        End Get
    End Property
    Public ReadOnly Property FC_Abs_Ash() As Single
        Get
            Return _FC_Abs_Ash
        End Get
    End Property
    Public ReadOnly Property NFC_Abs_TP() As Single
        Get
            Return _NFC_Abs_TP
        End Get
    End Property
    Public ReadOnly Property NFC_Abs_CW() As Single
        Get
            Return _NFC_Abs_CW
        End Get
    End Property
    Public ReadOnly Property NFC_Abs_NA() As Single
        Get
            Return _NFC_Abs_NA
        End Get
    End Property
    Public ReadOnly Property NFC_Abs_CHO() As Single
        Get
            Return _NFC_Abs_CHO
        End Get
    End Property
    Public ReadOnly Property NFC_Abs_EE() As Single
        Get
            Return _NFC_Abs_EE
        End Get
    End Property
    Public ReadOnly Property NFC_Abs_Ash() As Single
        Get
            Return _NFC_Abs_Ash
        End Get
    End Property
    ''' <summary>
    ''' Bacterial true protein absorbed: the bacterial MP.
    ''' </summary>
    Public ReadOnly Property Micro_Abs_TP() As Single
        Get
            Return _Micro_Abs_TP
        End Get
    End Property
    Public ReadOnly Property Micro_Abs_CW() As Single
        Get
            Return _Micro_Abs_CW
        End Get
    End Property
    Public ReadOnly Property Micro_Abs_NA() As Single
        Get
            Return _Micro_Abs_NA
        End Get
    End Property
    Public ReadOnly Property Micro_Abs_CHO() As Single
        Get
            Return _Micro_Abs_CHO
        End Get
    End Property
    Public ReadOnly Property Micro_Abs_EE() As Single
        Get
            Return _Micro_Abs_EE
        End Get
    End Property
    ''' <summary>
    ''' Microbial lipid absorbed: with the fat model the absorbed microbial fatty acids plus glycerol,
    ''' otherwise the same as Micro_Abs_EE.
    ''' </summary>
    Public ReadOnly Property Micro_Abs_EE_w_FatModel() As Single
        Get
            Return _Micro_Abs_EE_w_FatModel
        End Get
    End Property
    Public ReadOnly Property Micro_Abs_Ash() As Single
        Get
            Return _Micro_Abs_Ash
        End Get
    End Property
#End Region

#Region " Ash (g/d) "
    ''' <summary>
    ''' Bacterial ash reaching the intestine.
    ''' </summary>
    Public ReadOnly Property Total_Bact_Ash() As Single
        Get
            Return _Total_Bact_Ash
        End Get
    End Property
    ''' <summary>
    ''' Feed ash reaching the intestine: intake, less bacterial ash when UseBactAshAdjust is on.
    ''' </summary>
    Public ReadOnly Property Feed_Available_Ash() As Single
        Get
            Return _Feed_Available_Ash
        End Get
    End Property
    ''' <summary>
    ''' Feed_Available_Ash times the feed-ash digestibility.
    ''' </summary>
    Public ReadOnly Property Feed_Digested_Ash() As Single
        Get
            Return _Feed_Digested_Ash
        End Get
    End Property
    Public ReadOnly Property Micro_Digested_Ash() As Single
        Get
            Return _Micro_Digested_Ash
        End Get
    End Property
    ''' <summary>
    ''' Per feed (key Feed.ID): feed ash digested; the entries add up to Feed_Digested_Ash.
    ''' </summary>
    Public ReadOnly Property FID_Ash() As Hashtable
        Get
            Return _FID_Ash
        End Get
    End Property
    Public ReadOnly Property Total_FID_Ash() As Single
        Get
            Return _Total_FID_Ash
        End Get
    End Property
#End Region

#Region " Feed digested in the intestine (FID, g/d) "
    ''' <summary>
    ''' Per feed (key Feed.ID): rumen-undegraded carbohydrate of the pool times the feed's
    ''' intestinal digestibility of that pool.
    ''' </summary>
    Public ReadOnly Property FID_RUCA1() As Hashtable
        Get
            Return _FID_RUCA1
        End Get
    End Property
    Public ReadOnly Property FID_RUCA2() As Hashtable
        Get
            Return _FID_RUCA2
        End Get
    End Property
    Public ReadOnly Property FID_RUCA3() As Hashtable
        Get
            Return _FID_RUCA3
        End Get
    End Property
    Public ReadOnly Property FID_RUCA4() As Hashtable
        Get
            Return _FID_RUCA4
        End Get
    End Property
    Public ReadOnly Property FID_RUCB1() As Hashtable
        Get
            Return _FID_RUCB1
        End Get
    End Property
    Public ReadOnly Property FID_RUCB2() As Hashtable
        Get
            Return _FID_RUCB2
        End Get
    End Property
    Public ReadOnly Property FID_RUCB3() As Hashtable
        Get
            Return _FID_RUCB3
        End Get
    End Property
    Public ReadOnly Property FID_RUCC() As Hashtable
        Get
            Return _FID_RUCC
        End Get
    End Property
    ''' <summary>
    ''' Per feed (key Feed.ID): rumen-undegraded protein of the fraction times the feed's intestinal
    ''' digestibility of it. The keyed form gives one feed's value (0 for a feed not in the ration).
    ''' </summary>
    Public ReadOnly Property FID_RUPA() As Hashtable
        Get
            Return _FID_RUPA
        End Get
    End Property
    Public ReadOnly Property FID_RUPA(ByVal FeedID As String) As Single
        Get
            Return TableValue(_FID_RUPA, FeedID)
        End Get
    End Property
    Public ReadOnly Property FID_RUPB1() As Hashtable
        Get
            Return _FID_RUPB1
        End Get
    End Property
    Public ReadOnly Property FID_RUPB1(ByVal FeedID As String) As Single
        Get
            Return TableValue(_FID_RUPB1, FeedID)
        End Get
    End Property
    Public ReadOnly Property FID_RUPB2() As Hashtable
        Get
            Return _FID_RUPB2
        End Get
    End Property
    Public ReadOnly Property FID_RUPB2(ByVal FeedID As String) As Single
        Get
            Return TableValue(_FID_RUPB2, FeedID)
        End Get
    End Property
    Public ReadOnly Property FID_RUPB3() As Hashtable
        Get
            Return _FID_RUPB3
        End Get
    End Property
    Public ReadOnly Property FID_RUPB3(ByVal FeedID As String) As Single
        Get
            Return TableValue(_FID_RUPB3, FeedID)
        End Get
    End Property
    Public ReadOnly Property FID_RUPC() As Hashtable
        Get
            Return _FID_RUPC
        End Get
    End Property
    Public ReadOnly Property FID_RUPC(ByVal FeedID As String) As Single
        Get
            Return TableValue(_FID_RUPC, FeedID)
        End Get
    End Property
    ''' <summary>
    ''' Ration totals of the FID tables.
    ''' </summary>
    Public ReadOnly Property Total_FID_RUCA1() As Single
        Get
            Return _Total_FID_RUCA1
        End Get
    End Property
    Public ReadOnly Property Total_FID_RUCA2() As Single
        Get
            Return _Total_FID_RUCA2
        End Get
    End Property
    Public ReadOnly Property Total_FID_RUCA3() As Single
        Get
            Return _Total_FID_RUCA3
        End Get
    End Property
    Public ReadOnly Property Total_FID_RUCA4() As Single
        Get
            Return _Total_FID_RUCA4
        End Get
    End Property
    Public ReadOnly Property Total_FID_RUCB1() As Single
        Get
            Return _Total_FID_RUCB1
        End Get
    End Property
    Public ReadOnly Property Total_FID_RUCB2() As Single
        Get
            Return _Total_FID_RUCB2
        End Get
    End Property
    Public ReadOnly Property Total_FID_RUCB3() As Single
        Get
            Return _Total_FID_RUCB3
        End Get
    End Property
    Public ReadOnly Property Total_FID_RUCC() As Single
        Get
            Return _Total_FID_RUCC
        End Get
    End Property
    Public ReadOnly Property Total_FID_RUPA() As Single
        Get
            Return _Total_FID_RUPA
        End Get
    End Property
    Public ReadOnly Property Total_FID_RUPB1() As Single
        Get
            Return _Total_FID_RUPB1
        End Get
    End Property
    Public ReadOnly Property Total_FID_RUPB2() As Single
        Get
            Return _Total_FID_RUPB2
        End Get
    End Property
    Public ReadOnly Property Total_FID_RUPB3() As Single
        Get
            Return _Total_FID_RUPB3
        End Get
    End Property
    Public ReadOnly Property Total_FID_RUPC() As Single
        Get
            Return _Total_FID_RUPC
        End Get
    End Property
#End Region

#Region " Amino acids (g/d, index 0-9 = MET, LYS, ARG, THR, LEU, ILE, VAL, HIS, PHE, TRP) "
    ''' <summary>
    ''' Absorbed amino acids, bacterial plus feed (MP amino acids).
    ''' </summary>
    Public ReadOnly Property AA_Abs() As Single()
        Get
            Return _AA_Abs
        End Get
    End Property
    ''' <summary>
    ''' Absorbed bacterial amino acids.
    ''' </summary>
    Public ReadOnly Property AA_NCW_Abs() As Single()
        Get
            Return _AA_NCW_Abs
        End Get
    End Property
    ''' <summary>
    ''' Absorbed amino acids of the digested feed RUP (fractions B1 to C).
    ''' </summary>
    Public ReadOnly Property AA_Feed_Abs() As Single()
        Get
            Return _AA_Feed_Abs
        End Get
    End Property
    ''' <summary>
    ''' Amino acids reaching the duodenum, bacterial plus feed.
    ''' </summary>
    Public ReadOnly Property AA_Flow() As Single()
        Get
            Return _AA_Flow
        End Get
    End Property
    Public ReadOnly Property AA_Bact_Flow() As Single()
        Get
            Return _AA_Bact_Flow
        End Get
    End Property
    Public ReadOnly Property AA_Feed_Flow() As Single()
        Get
            Return _AA_Feed_Flow
        End Get
    End Property
    ''' <summary>
    ''' Sum of the ten AA_Flow values.
    ''' </summary>
    Public ReadOnly Property AA_Total_Flow() As Single
        Get
            Return _AA_Total_Flow
        End Get
    End Property
#End Region

#Region " Ether extract of feed origin (g/d) "
    ''' <summary>
    ''' Per feed (key Feed.ID): EE leaving the rumen.
    ''' </summary>
    Public ReadOnly Property EE_Escape() As Hashtable
        Get
            Return _EE_Escape
        End Get
    End Property
    ''' <summary>
    ''' Per feed (key Feed.ID): EE absorbed in the intestine.
    ''' </summary>
    Public ReadOnly Property EE_Absorbed() As Hashtable
        Get
            Return _EE_Absorbed
        End Get
    End Property
    Public ReadOnly Property Total_EE_Absorbed() As Single
        Get
            Return _Total_EE_Absorbed
        End Get
    End Property
#End Region

#Region " Fatty acids of feed origin, per feed (g/d) "
    ''' <summary>
    ''' Per feed (key Feed.ID): the acid reaching the duodenum, esterified plus free.
    ''' </summary>
    Public ReadOnly Property C12_0_Flow() As Hashtable
        Get
            Return _FA_Flow(FattyAcid.C12_0)
        End Get
    End Property
    Public ReadOnly Property C14_0_Flow() As Hashtable
        Get
            Return _FA_Flow(FattyAcid.C14_0)
        End Get
    End Property
    Public ReadOnly Property C16_0_Flow() As Hashtable
        Get
            Return _FA_Flow(FattyAcid.C16_0)
        End Get
    End Property
    Public ReadOnly Property C16_1_Flow() As Hashtable
        Get
            Return _FA_Flow(FattyAcid.C16_1)
        End Get
    End Property
    Public ReadOnly Property C18_0_Flow() As Hashtable
        Get
            Return _FA_Flow(FattyAcid.C18_0)
        End Get
    End Property
    Public ReadOnly Property C18_1_Trans_Flow() As Hashtable
        Get
            Return _FA_Flow(FattyAcid.C18_1_Trans)
        End Get
    End Property
    Public ReadOnly Property C18_1_Cis_Flow() As Hashtable
        Get
            Return _FA_Flow(FattyAcid.C18_1_Cis)
        End Get
    End Property
    Public ReadOnly Property C18_2_Flow() As Hashtable
        Get
            Return _FA_Flow(FattyAcid.C18_2)
        End Get
    End Property
    Public ReadOnly Property C18_3_Flow() As Hashtable
        Get
            Return _FA_Flow(FattyAcid.C18_3)
        End Get
    End Property
    Public ReadOnly Property C_Other_Flow() As Hashtable
        Get
            Return _FA_Flow(FattyAcid.Other)
        End Get
    End Property
    Public ReadOnly Property Glycerol_Flow() As Hashtable
        Get
            Return _Glycerol_Flow
        End Get
    End Property
    Public ReadOnly Property Pigment_Flow() As Hashtable
        Get
            Return _Pigment_Flow
        End Get
    End Property
    ''' <summary>
    ''' Per feed (key Feed.ID): the acid absorbed in the intestine.
    ''' </summary>
    Public ReadOnly Property C12_0_Abs() As Hashtable
        Get
            Return _FA_Abs(FattyAcid.C12_0)
        End Get
    End Property
    Public ReadOnly Property C14_0_Abs() As Hashtable
        Get
            Return _FA_Abs(FattyAcid.C14_0)
        End Get
    End Property
    Public ReadOnly Property C16_0_Abs() As Hashtable
        Get
            Return _FA_Abs(FattyAcid.C16_0)
        End Get
    End Property
    Public ReadOnly Property C16_1_Abs() As Hashtable
        Get
            Return _FA_Abs(FattyAcid.C16_1)
        End Get
    End Property
    Public ReadOnly Property C18_0_Abs() As Hashtable
        Get
            Return _FA_Abs(FattyAcid.C18_0)
        End Get
    End Property
    Public ReadOnly Property C18_1_Trans_Abs() As Hashtable
        Get
            Return _FA_Abs(FattyAcid.C18_1_Trans)
        End Get
    End Property
    Public ReadOnly Property C18_1_Cis_Abs() As Hashtable
        Get
            Return _FA_Abs(FattyAcid.C18_1_Cis)
        End Get
    End Property
    Public ReadOnly Property C18_2_Abs() As Hashtable
        Get
            Return _FA_Abs(FattyAcid.C18_2)
        End Get
    End Property
    Public ReadOnly Property C18_3_Abs() As Hashtable
        Get
            Return _FA_Abs(FattyAcid.C18_3)
        End Get
    End Property
    Public ReadOnly Property C_Other_Abs() As Hashtable
        Get
            Return _FA_Abs(FattyAcid.Other)
        End Get
    End Property
    Public ReadOnly Property Glycerol_Abs() As Hashtable
        Get
            Return _Glycerol_Abs
        End Get
    End Property
    Public ReadOnly Property Pigment_Abs() As Hashtable
        Get
            Return _Pigment_Abs
        End Get
    End Property
#End Region

#Region " Microbial lipid (g/d) "
    ''' <summary>
    ''' Microbial EE reaching the duodenum, broken down into its fatty acids and glycerol.
    ''' </summary>
    Public ReadOnly Property Micro_EE_Brk_Flow_C12_0() As Single
        Get
            Return _Micro_EE_Brk_Flow(FattyAcid.C12_0)
        End Get
    End Property
    Public ReadOnly Property Micro_EE_Brk_Flow_C14_0() As Single
        Get
            Return _Micro_EE_Brk_Flow(FattyAcid.C14_0)
        End Get
    End Property
    Public ReadOnly Property Micro_EE_Brk_Flow_C16_0() As Single
        Get
            Return _Micro_EE_Brk_Flow(FattyAcid.C16_0)
        End Get
    End Property
    Public ReadOnly Property Micro_EE_Brk_Flow_C16_1() As Single
        Get
            Return _Micro_EE_Brk_Flow(FattyAcid.C16_1)
        End Get
    End Property
    Public ReadOnly Property Micro_EE_Brk_Flow_C18_0() As Single
        Get
            Return _Micro_EE_Brk_Flow(FattyAcid.C18_0)
        End Get
    End Property
    Public ReadOnly Property Micro_EE_Brk_Flow_C18_1_Trans() As Single
        Get
            Return _Micro_EE_Brk_Flow(FattyAcid.C18_1_Trans)
        End Get
    End Property
    Public ReadOnly Property Micro_EE_Brk_Flow_C18_1_Cis() As Single
        Get
            Return _Micro_EE_Brk_Flow(FattyAcid.C18_1_Cis)
        End Get
    End Property
    Public ReadOnly Property Micro_EE_Brk_Flow_C18_2() As Single
        Get
            Return _Micro_EE_Brk_Flow(FattyAcid.C18_2)
        End Get
    End Property
    Public ReadOnly Property Micro_EE_Brk_Flow_C18_3() As Single
        Get
            Return _Micro_EE_Brk_Flow(FattyAcid.C18_3)
        End Get
    End Property
    Public ReadOnly Property Micro_EE_Brk_Flow_Other() As Single
        Get
            Return _Micro_EE_Brk_Flow(FattyAcid.Other)
        End Get
    End Property
    Public ReadOnly Property Micro_EE_Brk_Flow_Glycerol() As Single
        Get
            Return _Micro_EE_Brk_Flow_Glycerol
        End Get
    End Property
    ''' <summary>
    ''' Microbial fatty acids and glycerol absorbed.
    ''' </summary>
    Public ReadOnly Property Micro_Abs_C12_0() As Single
        Get
            Return _Micro_Abs_FA(FattyAcid.C12_0)
        End Get
    End Property
    Public ReadOnly Property Micro_Abs_C14_0() As Single
        Get
            Return _Micro_Abs_FA(FattyAcid.C14_0)
        End Get
    End Property
    Public ReadOnly Property Micro_Abs_C16_0() As Single
        Get
            Return _Micro_Abs_FA(FattyAcid.C16_0)
        End Get
    End Property
    Public ReadOnly Property Micro_Abs_C16_1() As Single
        Get
            Return _Micro_Abs_FA(FattyAcid.C16_1)
        End Get
    End Property
    Public ReadOnly Property Micro_Abs_C18_0() As Single
        Get
            Return _Micro_Abs_FA(FattyAcid.C18_0)
        End Get
    End Property
    Public ReadOnly Property Micro_Abs_C18_1_Trans() As Single
        Get
            Return _Micro_Abs_FA(FattyAcid.C18_1_Trans)
        End Get
    End Property
    Public ReadOnly Property Micro_Abs_C18_1_Cis() As Single
        Get
            Return _Micro_Abs_FA(FattyAcid.C18_1_Cis)
        End Get
    End Property
    Public ReadOnly Property Micro_Abs_C18_2() As Single
        Get
            Return _Micro_Abs_FA(FattyAcid.C18_2)
        End Get
    End Property
    Public ReadOnly Property Micro_Abs_C18_3() As Single
        Get
            Return _Micro_Abs_FA(FattyAcid.C18_3)
        End Get
    End Property
    Public ReadOnly Property Micro_Abs_Other() As Single
        Get
            Return _Micro_Abs_FA(FattyAcid.Other)
        End Get
    End Property
    Public ReadOnly Property Micro_Abs_Glycerol() As Single
        Get
            Return _Micro_Abs_Glycerol
        End Get
    End Property
#End Region

#Region " Ration fatty acids, feed plus microbial (g/d) "
    ''' <summary>
    ''' Fatty acids reaching the duodenum (feed plus microbial).
    ''' </summary>
    Public ReadOnly Property Total_Duodenal_C12_0() As Single
        Get
            Return _Total_Duodenal(FattyAcid.C12_0)
        End Get
    End Property
    Public ReadOnly Property Total_Duodenal_C14_0() As Single
        Get
            Return _Total_Duodenal(FattyAcid.C14_0)
        End Get
    End Property
    Public ReadOnly Property Total_Duodenal_C16_0() As Single
        Get
            Return _Total_Duodenal(FattyAcid.C16_0)
        End Get
    End Property
    Public ReadOnly Property Total_Duodenal_C16_1() As Single
        Get
            Return _Total_Duodenal(FattyAcid.C16_1)
        End Get
    End Property
    Public ReadOnly Property Total_Duodenal_C18_0() As Single
        Get
            Return _Total_Duodenal(FattyAcid.C18_0)
        End Get
    End Property
    Public ReadOnly Property Total_Duodenal_C18_1_Trans() As Single
        Get
            Return _Total_Duodenal(FattyAcid.C18_1_Trans)
        End Get
    End Property
    Public ReadOnly Property Total_Duodenal_C18_1_Cis() As Single
        Get
            Return _Total_Duodenal(FattyAcid.C18_1_Cis)
        End Get
    End Property
    Public ReadOnly Property Total_Duodenal_C18_2() As Single
        Get
            Return _Total_Duodenal(FattyAcid.C18_2)
        End Get
    End Property
    Public ReadOnly Property Total_Duodenal_C18_3() As Single
        Get
            Return _Total_Duodenal(FattyAcid.C18_3)
        End Get
    End Property
    Public ReadOnly Property Total_Duodenal_Other() As Single
        Get
            Return _Total_Duodenal(FattyAcid.Other)
        End Get
    End Property
    Public ReadOnly Property Total_Duodenal_FA() As Single
        Get
            Return _Total_Duodenal_FA
        End Get
    End Property
    ''' <summary>
    ''' Fatty acids absorbed (feed plus microbial).
    ''' </summary>
    Public ReadOnly Property Total_Absorbed_C12_0() As Single
        Get
            Return _Total_Absorbed(FattyAcid.C12_0)
        End Get
    End Property
    Public ReadOnly Property Total_Absorbed_C14_0() As Single
        Get
            Return _Total_Absorbed(FattyAcid.C14_0)
        End Get
    End Property
    Public ReadOnly Property Total_Absorbed_C16_0() As Single
        Get
            Return _Total_Absorbed(FattyAcid.C16_0)
        End Get
    End Property
    Public ReadOnly Property Total_Absorbed_C16_1() As Single
        Get
            Return _Total_Absorbed(FattyAcid.C16_1)
        End Get
    End Property
    Public ReadOnly Property Total_Absorbed_C18_0() As Single
        Get
            Return _Total_Absorbed(FattyAcid.C18_0)
        End Get
    End Property
    Public ReadOnly Property Total_Absorbed_C18_1_Trans() As Single
        Get
            Return _Total_Absorbed(FattyAcid.C18_1_Trans)
        End Get
    End Property
    Public ReadOnly Property Total_Absorbed_C18_1_Cis() As Single
        Get
            Return _Total_Absorbed(FattyAcid.C18_1_Cis)
        End Get
    End Property
    Public ReadOnly Property Total_Absorbed_C18_2() As Single
        Get
            Return _Total_Absorbed(FattyAcid.C18_2)
        End Get
    End Property
    Public ReadOnly Property Total_Absorbed_C18_3() As Single
        Get
            Return _Total_Absorbed(FattyAcid.C18_3)
        End Get
    End Property
    Public ReadOnly Property Total_Absorbed_Other() As Single
        Get
            Return _Total_Absorbed(FattyAcid.Other)
        End Get
    End Property
    Public ReadOnly Property Total_Absorbed_FA() As Single
        Get
            Return _Total_Absorbed_FA
        End Get
    End Property
#End Region

#End Region

End Class
