''' <summary>
''' Fecal stage of the digestive-tract model. What left the rumen (clsRumen) and was not absorbed in
''' the intestine (clsLowerTract) is excreted, together with endogenous (metabolic) fecal protein.
''' It gives fecal protein, carbohydrate, fat, fatty acids and dry matter, and the feed carbohydrate
''' and EE absorbed, which clsGIT uses for apparent TDN and digestible energy and clsCattle for fecal
''' N, the metabolic fecal protein requirement and manure.
''' </summary>
''' <remarks>
''' Units: g/d, on the same scale as the intake tables of clsGIT (TotalDMFed is kg/d).
''' clsGIT.Update calls Update without a following Evaluate, and the copy constructor is not followed
''' by Evaluate either; so Update (and the constructor, which goes through it) computes the results
''' at once, and the copy constructor copies them.
''' Fecal output by component (CNCPS, Fox et al. 2004, Anim Feed Sci Technol 112:29):
'''   feed residue = escaping pool - digested pool (per feed and pool),
'''   microbial residue = bacteria leaving the rumen - bacteria absorbed,
'''   endogenous protein = 30 g CP per kg DM intake (metabolic fecal CP, NRC 2001, Nutrient
'''   Requirements of Dairy Cattle, 7th ed., ch. 5).
''' </remarks>
Public Class clsFecal

#Region " Local Variables "

    ' Positions of the ten fatty acids in the arrays below, in the order clsGIT passes them.
    Private Enum FattyAcid
        ''' <summary>
        ''' The values run from 0 to 9 with no gap, so each acid owns exactly one slot in every
        ''' array dimensioned with LastFA, and the loops from 0 To LastFA visit each acid once. A
        ''' member added after Other would fall outside those arrays unless LastFA is moved to it.
        ''' </summary>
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
    ''' <summary>
    ''' Serves as the upper bound in the array declarations below. A Visual Basic bound of 9 gives
    ''' ten elements, indices 0 to 9, one for each FattyAcid member.
    ''' </summary>
    Private Const LastFA As Integer = FattyAcid.Other

    ' Metabolic (endogenous) fecal crude protein per kg of DM eaten, g/kg (NRC 2001).
    Private Const EndoFecalProtein_per_kgDMI As Single = 30.0F

#Region " Inputs "
    ''' <summary>
    ''' Update replaces a Nothing argument with an empty list, so this field is never Nothing once
    ''' the object exists. Evaluate can therefore iterate it without a check, and the copy
    ''' constructor can hand it to New ArrayList.
    ''' </summary>
    Private _FeedList As ArrayList                  'Feeds of the ration (clsFeed), never changed here
    ''' <summary>
    ''' Read only by Evaluate. It decides which of the two microbial lipid absorption values is
    ''' subtracted from the microbial lipid leaving the rumen.
    ''' </summary>
    Private _UseFatModel As Boolean                 'Microbial fat absorbed from the fatty-acid model (argument 99)
    ''' <summary>
    ''' Multiplied by the 30 g/kg constant to give endogenous protein in g/d. For example, 20 kg/d
    ''' of DM gives 600 g/d.
    ''' </summary>
    Private _TotalDMFed As Single                   'DM intake, kg/d
    ''' <summary>
    ''' The eight carbohydrate totals, A1 to C, are summed into FeedAbsCHO. They are ration totals
    ''' and are never matched against the feed list, so a feed missing from the list still counts
    ''' here.
    ''' </summary>
    Private _Total_FID_RUCA1 As Single              'Lower tract: ration totals digested in the intestine, g/d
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
    Private _Total_FID_Ash As Single
    ''' <summary>
    ''' Evaluate sums the TP, CW and NA parts of both bacterial groups into bacterial protein
    ''' leaving the rumen, and their CHO parts into bacterial carbohydrate leaving the rumen.
    ''' </summary>
    Private _FC_RE_TP As Single                     'Rumen: FC bacteria leaving the rumen, g/d
    Private _FC_RE_CW As Single
    Private _FC_RE_NA As Single
    Private _FC_RE_CHO As Single
    Private _FC_RE_EE As Single
    Private _FC_RE_Ash As Single
    Private _NFC_RE_TP As Single                    'Rumen: NFC bacteria leaving the rumen, g/d
    Private _NFC_RE_CW As Single
    Private _NFC_RE_NA As Single
    Private _NFC_RE_CHO As Single
    Private _NFC_RE_EE As Single
    Private _NFC_RE_Ash As Single
    Private _FC_Abs_TP As Single                    'Lower tract: FC bacteria absorbed, g/d
    Private _FC_Abs_CW As Single
    Private _FC_Abs_NA As Single
    Private _FC_Abs_CHO As Single
    Private _FC_Abs_EE As Single
    Private _FC_Abs_Ash As Single
    Private _NFC_Abs_TP As Single                   'Lower tract: NFC bacteria absorbed, g/d
    Private _NFC_Abs_CW As Single
    Private _NFC_Abs_NA As Single
    Private _NFC_Abs_CHO As Single
    Private _NFC_Abs_EE As Single
    Private _NFC_Abs_Ash As Single
    ''' <summary>
    ''' Starting value of the microbial fat residue. Which absorbed value is taken away from it
    ''' depends on _UseFatModel.
    ''' </summary>
    Private _Micro_RE_EE As Single                  'Rumen: microbial lipid leaving the rumen, g/d
    ''' <summary>
    ''' Subtracted from _Micro_RE_EE only when the fat model is off.
    ''' </summary>
    Private _Micro_Abs_EE As Single                 'Lower tract: microbial lipid absorbed (plain), g/d
    ''' <summary>
    ''' Bacterial ash reaching the intestine. Less _Micro_Digested_Ash, it gives the microbial part
    ''' of fecal ash.
    ''' </summary>
    Private _Total_Bact_Ash As Single               'Lower tract: ash, g/d
    ''' <summary>
    ''' Feed ash available in the intestine. Less _Feed_Digested_Ash, it gives the feed part of
    ''' fecal ash.
    ''' </summary>
    Private _Feed_Available_Ash As Single
    Private _Feed_Digested_Ash As Single
    Private _Micro_Digested_Ash As Single
    Private _Glycerol_Flow As Hashtable             'Lower tract, per feed: glycerol reaching the duodenum, g/d
    Private _Pigment_Flow As Hashtable
    ''' <summary>
    ''' Named apart from its argument because _Glycerol_Abs holds the summed result. Evaluate adds
    ''' each listed feed's entry from this table into that result.
    ''' </summary>
    Private _Glycerol_Abs_Feed As Hashtable         'Lower tract, per feed: glycerol absorbed, g/d
    Private _Pigment_Abs_Feed As Hashtable
    Private _Micro_EE_Brk_Flow_Glycerol As Single   'Lower tract: microbial glycerol reaching the duodenum, g/d
    ''' <summary>
    ''' Added to the feed glycerol sum once the feed loop has finished.
    ''' </summary>
    Private _Micro_Abs_Glycerol As Single
    ''' <summary>
    ''' Copied straight to FeedAbsEE instead of summing the per-feed EE_Absorbed table.
    ''' </summary>
    Private _Total_EE_Absorbed As Single            'Lower tract: feed EE absorbed, g/d
    ''' <summary>
    ''' These are combined figures for both bacterial groups. TP, CW and NA together are subtracted
    ''' from bacterial protein leaving the rumen, and CHO from bacterial carbohydrate leaving the
    ''' rumen.
    ''' </summary>
    Private _Micro_Abs_TP As Single                 'Lower tract: bacteria absorbed, g/d
    Private _Micro_Abs_CW As Single
    Private _Micro_Abs_NA As Single
    Private _Micro_Abs_CHO As Single
    ''' <summary>
    ''' Takes the place of _Micro_Abs_EE in the fat residue only when _UseFatModel is True.
    ''' </summary>
    Private _Micro_Abs_EE_w_FatModel As Single      'Argument 99: microbial lipid absorbed as the caller passes it
    Private _Micro_Abs_Ash As Single
    Private _Total_Ash_Intake As Single             'Rumen: ration intakes, g/d
    Private _Total_EE_Intake As Single
    Private _Total_CHO_Intake As Single
    Private _Total_Protein_Intake As Single
    Private _Ash_Degraded As Single                 'Rumen: disappeared in the rumen, g/d
    Private _EE_Degraded As Single
    Private _CHO_Degraded As Single
    Private _Protein_Degraded As Single
    ''' <summary>
    ''' Every per-feed table is keyed by the feed's ID string. Evaluate reads the entry of each
    ''' listed feed, and a missing table or a missing key reads as 0, so entries stored under any
    ''' other key contribute nothing.
    ''' </summary>
    Private _RUCA1 As Hashtable                     'Rumen, per feed: CHO A1..C escaping the rumen, g/d
    Private _RUCA2 As Hashtable
    Private _RUCA3 As Hashtable
    Private _RUCA4 As Hashtable
    Private _RUCB1 As Hashtable
    Private _RUCB2 As Hashtable
    Private _RUCB3 As Hashtable
    Private _RUCC As Hashtable
    Private _RUPA As Hashtable                      'Rumen, per feed: protein A..C escaping the rumen, g/d
    Private _RUPB1 As Hashtable
    Private _RUPB2 As Hashtable
    Private _RUPB3 As Hashtable
    Private _RUPC As Hashtable
    Private _Ash_Intake As Hashtable                'Per feed: ash intake, g/d
    ''' <summary>
    ''' Each table here pairs one to one with an RUC or RUP table above. A feed's residue in a
    ''' fraction is its escaping entry less the matching digested entry.
    ''' </summary>
    Private _FID_RUCA1 As Hashtable                 'Lower tract, per feed: CHO digested in the intestine, g/d
    Private _FID_RUCA2 As Hashtable
    Private _FID_RUCA3 As Hashtable
    Private _FID_RUCA4 As Hashtable
    Private _FID_RUCB1 As Hashtable
    Private _FID_RUCB2 As Hashtable
    Private _FID_RUCB3 As Hashtable
    Private _FID_RUCC As Hashtable
    Private _FID_RUPA As Hashtable                  'Lower tract, per feed: protein digested in the intestine, g/d
    Private _FID_RUPB1 As Hashtable
    Private _FID_RUPB2 As Hashtable
    Private _FID_RUPB3 As Hashtable
    Private _FID_RUPC As Hashtable
    Private _FID_Ash As Hashtable                   'Lower tract, per feed: feed ash digested, g/d
    ''' <summary>
    ''' The pair behind the per-feed fat residue: the escaping entry less the absorbed entry.
    ''' </summary>
    Private _EE_Escape As Hashtable                 'Lower tract, per feed: EE leaving the rumen, g/d
    Private _EE_Absorbed As Hashtable               'Lower tract, per feed: EE absorbed, g/d
    ''' <summary>
    ''' These four arrays get their ten slots when the object is created, before any constructor
    ''' body runs, so Update and the copy constructor fill them by index. The two table arrays hold
    ''' whatever table references they are given.
    ''' </summary>
    Private _FA_Flow(LastFA) As Hashtable           'Per feed: each fatty acid of feed origin reaching the duodenum, g/d
    Private _FA_Abs(LastFA) As Hashtable            'Per feed: each fatty acid of feed origin absorbed, g/d
    ''' <summary>
    ''' Plain Single arrays. The copy constructor replaces them with clones instead of sharing them.
    ''' </summary>
    Private _Micro_EE_Brk_Flow(LastFA) As Single    'Microbial fatty acids reaching the duodenum, g/d
    Private _Micro_Abs_FA(LastFA) As Single         'Microbial fatty acids absorbed, g/d
#End Region

#Region " Results "
    ''' <summary>
    ''' Evaluate derives this last, from the four component totals, so it must come after all of
    ''' them.
    ''' </summary>
    Private _TotalFecalDM As Single                 'Fecal dry matter, g/d
    ''' <summary>
    ''' Includes the endogenous part, which depends only on DM intake. It is therefore present even
    ''' when the feed list is empty.
    ''' </summary>
    Private _TotalFecalProtein As Single            'Fecal crude protein: feed + microbial + endogenous
    Private _TotalFecalCHO As Single                'Fecal carbohydrate: feed + microbial
    Private _TotalFecalFat As Single                'Fecal fat (EE): feed + microbial
    Private _TotalFecalAsh As Single                'Fecal ash: feed + microbial
    Private _FeedFecalProtein As Single             'Undigested feed RUP
    Private _MicroFecalProtein As Single            'Undigested bacterial protein (true protein, cell wall, nucleic acids)
    Private _EndoFecalProtein As Single             'Endogenous (metabolic) fecal protein
    ''' <summary>
    ''' Built from the Total_FID_RUC* ration totals, not from the feed loop.
    ''' </summary>
    Private _FeedAbsCHO As Single                   'Feed CHO absorbed in the intestine
    Private _FeedAbsEE As Single                    'Feed EE absorbed in the intestine
    Private _Glycerol_Abs As Single                 'Glycerol absorbed, feed + microbial
    Private _Pigment_Abs As Single                  'Pigment absorbed
    ''' <summary>
    ''' Accumulated with += first over the feeds and then over the bacteria, so Evaluate clears it
    ''' before starting. It is kept apart from _TotalFecalFat, which comes from the EE tables
    ''' instead.
    ''' </summary>
    Private _Fecal_FA(LastFA) As Single             'Fecal fatty acids, feed + microbial
#End Region

#End Region

#Region " Constructors "

    ''' <summary>
    ''' Stores the inputs and computes the fecal output at once (through Update). The argument order
    ''' is the one clsGIT uses after the lower tract has been evaluated. Argument 99 is the microbial
    ''' EE absorbed with the fat model (Update receives the plain Micro_Abs_EE in that place).
    ''' </summary>
    Public Sub New(ByVal FeedList As ArrayList, _
                   ByVal UseFatModel As Boolean, _
                   ByVal TotalDMFed As Single, _
                   ByVal Total_FID_RUCA1 As Single, _
                   ByVal Total_FID_RUCA2 As Single, _
                   ByVal Total_FID_RUCA3 As Single, _
                   ByVal Total_FID_RUCA4 As Single, _
                   ByVal Total_FID_RUCB1 As Single, _
                   ByVal Total_FID_RUCB2 As Single, _
                   ByVal Total_FID_RUCB3 As Single, _
                   ByVal Total_FID_RUCC As Single, _
                   ByVal Total_FID_RUPA As Single, _
                   ByVal Total_FID_RUPB1 As Single, _
                   ByVal Total_FID_RUPB2 As Single, _
                   ByVal Total_FID_RUPB3 As Single, _
                   ByVal Total_FID_RUPC As Single, _
                   ByVal Total_FID_Ash As Single, _
                   ByVal FC_RE_TP As Single, _
                   ByVal FC_RE_CW As Single, _
                   ByVal FC_RE_NA As Single, _
                   ByVal FC_RE_CHO As Single, _
                   ByVal FC_RE_EE As Single, _
                   ByVal FC_RE_Ash As Single, _
                   ByVal NFC_RE_TP As Single, _
                   ByVal NFC_RE_CW As Single, _
                   ByVal NFC_RE_NA As Single, _
                   ByVal NFC_RE_CHO As Single, _
                   ByVal NFC_RE_EE As Single, _
                   ByVal NFC_RE_Ash As Single, _
                   ByVal FC_Abs_TP As Single, _
                   ByVal FC_Abs_CW As Single, _
                   ByVal FC_Abs_NA As Single, _
                   ByVal FC_Abs_CHO As Single, _
                   ByVal FC_Abs_EE As Single, _
                   ByVal FC_Abs_Ash As Single, _
                   ByVal NFC_Abs_TP As Single, _
                   ByVal NFC_Abs_CW As Single, _
                   ByVal NFC_Abs_NA As Single, _
                   ByVal NFC_Abs_CHO As Single, _
                   ByVal NFC_Abs_EE As Single, _
                   ByVal NFC_Abs_Ash As Single, _
                   ByVal Micro_RE_EE As Single, _
                   ByVal Micro_Abs_EE As Single, _
                   ByVal Total_Bact_Ash As Single, _
                   ByVal Feed_Available_Ash As Single, _
                   ByVal Feed_Digested_Ash As Single, _
                   ByVal Micro_Digested_Ash As Single, _
                   ByVal C12_0_Flow As Hashtable, _
                   ByVal C14_0_Flow As Hashtable, _
                   ByVal C16_0_Flow As Hashtable, _
                   ByVal C16_1_Flow As Hashtable, _
                   ByVal C18_0_Flow As Hashtable, _
                   ByVal C18_1_Trans_Flow As Hashtable, _
                   ByVal C18_1_Cis_Flow As Hashtable, _
                   ByVal C18_2_Flow As Hashtable, _
                   ByVal C18_3_Flow As Hashtable, _
                   ByVal C_Other_Flow As Hashtable, _
                   ByVal Glycerol_Flow As Hashtable, _
                   ByVal Pigment_Flow As Hashtable, _
                   ByVal C12_0_Abs As Hashtable, _
                   ByVal C14_0_Abs As Hashtable, _
                   ByVal C16_0_Abs As Hashtable, _
                   ByVal C16_1_Abs As Hashtable, _
                   ByVal C18_0_Abs As Hashtable, _
                   ByVal C18_1_Trans_Abs As Hashtable, _
                   ByVal C18_1_Cis_Abs As Hashtable, _
                   ByVal C18_2_Abs As Hashtable, _
                   ByVal C18_3_Abs As Hashtable, _
                   ByVal C_Other_Abs As Hashtable, _
                   ByVal Glycerol_Abs As Hashtable, _
                   ByVal Pigment_Abs As Hashtable, _
                   ByVal Micro_EE_Brk_Flow_C12_0 As Single, _
                   ByVal Micro_EE_Brk_Flow_C14_0 As Single, _
                   ByVal Micro_EE_Brk_Flow_C16_0 As Single, _
                   ByVal Micro_EE_Brk_Flow_C16_1 As Single, _
                   ByVal Micro_EE_Brk_Flow_C18_0 As Single, _
                   ByVal Micro_EE_Brk_Flow_C18_1_Trans As Single, _
                   ByVal Micro_EE_Brk_Flow_C18_1_Cis As Single, _
                   ByVal Micro_EE_Brk_Flow_C18_2 As Single, _
                   ByVal Micro_EE_Brk_Flow_C18_3 As Single, _
                   ByVal Micro_EE_Brk_Flow_Other As Single, _
                   ByVal Micro_EE_Brk_Flow_Glycerol As Single, _
                   ByVal Micro_Abs_C12_0 As Single, _
                   ByVal Micro_Abs_C14_0 As Single, _
                   ByVal Micro_Abs_C16_0 As Single, _
                   ByVal Micro_Abs_C16_1 As Single, _
                   ByVal Micro_Abs_C18_0 As Single, _
                   ByVal Micro_Abs_C18_1_Trans As Single, _
                   ByVal Micro_Abs_C18_1_Cis As Single, _
                   ByVal Micro_Abs_C18_2 As Single, _
                   ByVal Micro_Abs_C18_3 As Single, _
                   ByVal Micro_Abs_Other As Single, _
                   ByVal Micro_Abs_Glycerol As Single, _
                   ByVal Total_EE_Absorbed As Single, _
                   ByVal Micro_Abs_TP As Single, _
                   ByVal Micro_Abs_CW As Single, _
                   ByVal Micro_Abs_NA As Single, _
                   ByVal Micro_Abs_CHO As Single, _
                   ByVal Micro_Abs_EE_w_FatModel As Single, _
                   ByVal Micro_Abs_Ash As Single, _
                   ByVal Total_Ash_Intake As Single, _
                   ByVal Total_EE_Intake As Single, _
                   ByVal Total_CHO_Intake As Single, _
                   ByVal Total_Protein_Intake As Single, _
                   ByVal Ash_Degraded As Single, _
                   ByVal EE_Degraded As Single, _
                   ByVal CHO_Degraded As Single, _
                   ByVal Protein_Degraded As Single, _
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
                   ByVal FID_RUCA1 As Hashtable, _
                   ByVal FID_RUCA2 As Hashtable, _
                   ByVal FID_RUCA3 As Hashtable, _
                   ByVal FID_RUCA4 As Hashtable, _
                   ByVal FID_RUCB1 As Hashtable, _
                   ByVal FID_RUCB2 As Hashtable, _
                   ByVal FID_RUCB3 As Hashtable, _
                   ByVal FID_RUCC As Hashtable, _
                   ByVal FID_RUPA As Hashtable, _
                   ByVal FID_RUPB1 As Hashtable, _
                   ByVal FID_RUPB2 As Hashtable, _
                   ByVal FID_RUPB3 As Hashtable, _
                   ByVal FID_RUPC As Hashtable, _
                   ByVal FID_Ash As Hashtable, _
                   ByVal EE_Escape As Hashtable, _
                   ByVal EE_Absorbed As Hashtable)

        ' The constructor has no logic of its own. By handing everything to Update, a new object
        ' and an updated one reach the same state, results included, through the same code.
        Update(FeedList, UseFatModel, TotalDMFed, Total_FID_RUCA1, Total_FID_RUCA2, Total_FID_RUCA3, Total_FID_RUCA4, _
               Total_FID_RUCB1, Total_FID_RUCB2, Total_FID_RUCB3, Total_FID_RUCC, Total_FID_RUPA, Total_FID_RUPB1, _
               Total_FID_RUPB2, Total_FID_RUPB3, Total_FID_RUPC, Total_FID_Ash, FC_RE_TP, FC_RE_CW, FC_RE_NA, _
               FC_RE_CHO, FC_RE_EE, FC_RE_Ash, NFC_RE_TP, NFC_RE_CW, NFC_RE_NA, NFC_RE_CHO, NFC_RE_EE, NFC_RE_Ash, _
               FC_Abs_TP, FC_Abs_CW, FC_Abs_NA, FC_Abs_CHO, FC_Abs_EE, FC_Abs_Ash, NFC_Abs_TP, NFC_Abs_CW, NFC_Abs_NA, _
               NFC_Abs_CHO, NFC_Abs_EE, NFC_Abs_Ash, Micro_RE_EE, Micro_Abs_EE, Total_Bact_Ash, Feed_Available_Ash, _
               Feed_Digested_Ash, Micro_Digested_Ash, C12_0_Flow, C14_0_Flow, C16_0_Flow, C16_1_Flow, C18_0_Flow, _
               C18_1_Trans_Flow, C18_1_Cis_Flow, C18_2_Flow, C18_3_Flow, C_Other_Flow, Glycerol_Flow, Pigment_Flow, _
               C12_0_Abs, C14_0_Abs, C16_0_Abs, C16_1_Abs, C18_0_Abs, C18_1_Trans_Abs, C18_1_Cis_Abs, C18_2_Abs, _
               C18_3_Abs, C_Other_Abs, Glycerol_Abs, Pigment_Abs, Micro_EE_Brk_Flow_C12_0, Micro_EE_Brk_Flow_C14_0, _
               Micro_EE_Brk_Flow_C16_0, Micro_EE_Brk_Flow_C16_1, Micro_EE_Brk_Flow_C18_0, _
               Micro_EE_Brk_Flow_C18_1_Trans, Micro_EE_Brk_Flow_C18_1_Cis, Micro_EE_Brk_Flow_C18_2, _
               Micro_EE_Brk_Flow_C18_3, Micro_EE_Brk_Flow_Other, Micro_EE_Brk_Flow_Glycerol, Micro_Abs_C12_0, _
               Micro_Abs_C14_0, Micro_Abs_C16_0, Micro_Abs_C16_1, Micro_Abs_C18_0, Micro_Abs_C18_1_Trans, _
               Micro_Abs_C18_1_Cis, Micro_Abs_C18_2, Micro_Abs_C18_3, Micro_Abs_Other, Micro_Abs_Glycerol, _
               Total_EE_Absorbed, Micro_Abs_TP, Micro_Abs_CW, Micro_Abs_NA, Micro_Abs_CHO, Micro_Abs_EE_w_FatModel, _
               Micro_Abs_Ash, Total_Ash_Intake, Total_EE_Intake, Total_CHO_Intake, Total_Protein_Intake, Ash_Degraded, _
               EE_Degraded, CHO_Degraded, Protein_Degraded, RUCA1, RUCA2, RUCA3, RUCA4, RUCB1, RUCB2, RUCB3, RUCC, _
               RUPA, RUPB1, RUPB2, RUPB3, RUPC, Ash_Intake, FID_RUCA1, FID_RUCA2, FID_RUCA3, FID_RUCA4, FID_RUCB1, _
               FID_RUCB2, FID_RUCB3, FID_RUCC, FID_RUPA, FID_RUPB1, FID_RUPB2, FID_RUPB3, FID_RUPC, FID_Ash, EE_Escape, _
               EE_Absorbed)

    End Sub

    ''' <summary>
    ''' Copy constructor: an independent fecal stage with the same inputs and results as Source. clsGIT
    ''' does not call Evaluate after copying, so the results are copied as they stand.
    ''' </summary>
    Public Sub New(ByVal Source As clsFecal)
        ' Source must be an existing instance. Visual Basic lets one instance read another
        ' instance's private fields, and that is how every input and result is reached here.
        With Source
            'Inputs
            _FeedList = New ArrayList(._FeedList)
            ' Scalars are value types, so plain assignment gives this instance its own values.
            _UseFatModel = ._UseFatModel
            _TotalDMFed = ._TotalDMFed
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
            _Total_FID_Ash = ._Total_FID_Ash
            _FC_RE_TP = ._FC_RE_TP
            _FC_RE_CW = ._FC_RE_CW
            _FC_RE_NA = ._FC_RE_NA
            _FC_RE_CHO = ._FC_RE_CHO
            _FC_RE_EE = ._FC_RE_EE
            _FC_RE_Ash = ._FC_RE_Ash
            _NFC_RE_TP = ._NFC_RE_TP
            _NFC_RE_CW = ._NFC_RE_CW
            _NFC_RE_NA = ._NFC_RE_NA
            _NFC_RE_CHO = ._NFC_RE_CHO
            _NFC_RE_EE = ._NFC_RE_EE
            _NFC_RE_Ash = ._NFC_RE_Ash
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
            _Micro_RE_EE = ._Micro_RE_EE
            _Micro_Abs_EE = ._Micro_Abs_EE
            _Total_Bact_Ash = ._Total_Bact_Ash
            _Feed_Available_Ash = ._Feed_Available_Ash
            _Feed_Digested_Ash = ._Feed_Digested_Ash
            _Micro_Digested_Ash = ._Micro_Digested_Ash
            ' CopyTable gives the copy its own Hashtable, so entries added, removed or replaced in
            ' the source's table afterwards do not reach this instance. A Nothing table stays
            ' Nothing and still reads as 0.
            _Glycerol_Flow = CopyTable(._Glycerol_Flow)
            _Pigment_Flow = CopyTable(._Pigment_Flow)
            _Glycerol_Abs_Feed = CopyTable(._Glycerol_Abs_Feed)
            _Pigment_Abs_Feed = CopyTable(._Pigment_Abs_Feed)
            _Micro_EE_Brk_Flow_Glycerol = ._Micro_EE_Brk_Flow_Glycerol
            _Micro_Abs_Glycerol = ._Micro_Abs_Glycerol
            _Total_EE_Absorbed = ._Total_EE_Absorbed
            _Micro_Abs_TP = ._Micro_Abs_TP
            _Micro_Abs_CW = ._Micro_Abs_CW
            _Micro_Abs_NA = ._Micro_Abs_NA
            _Micro_Abs_CHO = ._Micro_Abs_CHO
            _Micro_Abs_EE_w_FatModel = ._Micro_Abs_EE_w_FatModel
            _Micro_Abs_Ash = ._Micro_Abs_Ash
            _Total_Ash_Intake = ._Total_Ash_Intake
            _Total_EE_Intake = ._Total_EE_Intake
            _Total_CHO_Intake = ._Total_CHO_Intake
            _Total_Protein_Intake = ._Total_Protein_Intake
            _Ash_Degraded = ._Ash_Degraded
            _EE_Degraded = ._EE_Degraded
            _CHO_Degraded = ._CHO_Degraded
            _Protein_Degraded = ._Protein_Degraded
            ' Every per-feed table from here to EE_Absorbed is copied the same way. Update, by
            ' contrast, keeps the caller's tables themselves.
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
            _EE_Escape = CopyTable(._EE_Escape)
            _EE_Absorbed = CopyTable(._EE_Absorbed)
            ' The arrays here already belong to this instance, created by their declarations, so
            ' only their elements are filled. Each per-acid table is copied like the tables above.
            For i As Integer = 0 To LastFA
                _FA_Flow(i) = CopyTable(._FA_Flow(i))
                _FA_Abs(i) = CopyTable(._FA_Abs(i))
            Next
            ' Array.Clone returns Object, hence the CType. Because the elements are Singles, the
            ' clone shares nothing with the source array.
            _Micro_EE_Brk_Flow = CType(._Micro_EE_Brk_Flow.Clone(), Single())
            _Micro_Abs_FA = CType(._Micro_Abs_FA.Clone(), Single())

            'Results
            _TotalFecalDM = ._TotalFecalDM
            ' Results are copied rather than recomputed, because no Evaluate follows. A later
            ' Evaluate on the copy recomputes them from its own copied inputs.
            _TotalFecalProtein = ._TotalFecalProtein
            _TotalFecalCHO = ._TotalFecalCHO
            _TotalFecalFat = ._TotalFecalFat
            _TotalFecalAsh = ._TotalFecalAsh
            _FeedFecalProtein = ._FeedFecalProtein
            _MicroFecalProtein = ._MicroFecalProtein
            _EndoFecalProtein = ._EndoFecalProtein
            _FeedAbsCHO = ._FeedAbsCHO
            _FeedAbsEE = ._FeedAbsEE
            _Glycerol_Abs = ._Glycerol_Abs
            _Pigment_Abs = ._Pigment_Abs
            ' Cloned for the same reason as the input arrays: later Evaluate calls on either
            ' object clear and refill only that object's own array.
            _Fecal_FA = CType(._Fecal_FA.Clone(), Single())
        End With
    End Sub

#End Region

#Region " Public Procedures "

    ''' <summary>
    ''' Replaces every input (same order and meaning as the constructor) and computes the results,
    ''' since clsGIT.Update does not call Evaluate after it. Argument 99 is kept as the caller passes
    ''' it: clsGIT.Update passes the plain Micro_Abs_EE there.
    ''' </summary>
    Public Sub Update(ByVal FeedList As ArrayList, _
                      ByVal UseFatModel As Boolean, _
                      ByVal TotalDMFed As Single, _
                      ByVal Total_FID_RUCA1 As Single, _
                      ByVal Total_FID_RUCA2 As Single, _
                      ByVal Total_FID_RUCA3 As Single, _
                      ByVal Total_FID_RUCA4 As Single, _
                      ByVal Total_FID_RUCB1 As Single, _
                      ByVal Total_FID_RUCB2 As Single, _
                      ByVal Total_FID_RUCB3 As Single, _
                      ByVal Total_FID_RUCC As Single, _
                      ByVal Total_FID_RUPA As Single, _
                      ByVal Total_FID_RUPB1 As Single, _
                      ByVal Total_FID_RUPB2 As Single, _
                      ByVal Total_FID_RUPB3 As Single, _
                      ByVal Total_FID_RUPC As Single, _
                      ByVal Total_FID_Ash As Single, _
                      ByVal FC_RE_TP As Single, _
                      ByVal FC_RE_CW As Single, _
                      ByVal FC_RE_NA As Single, _
                      ByVal FC_RE_CHO As Single, _
                      ByVal FC_RE_EE As Single, _
                      ByVal FC_RE_Ash As Single, _
                      ByVal NFC_RE_TP As Single, _
                      ByVal NFC_RE_CW As Single, _
                      ByVal NFC_RE_NA As Single, _
                      ByVal NFC_RE_CHO As Single, _
                      ByVal NFC_RE_EE As Single, _
                      ByVal NFC_RE_Ash As Single, _
                      ByVal FC_Abs_TP As Single, _
                      ByVal FC_Abs_CW As Single, _
                      ByVal FC_Abs_NA As Single, _
                      ByVal FC_Abs_CHO As Single, _
                      ByVal FC_Abs_EE As Single, _
                      ByVal FC_Abs_Ash As Single, _
                      ByVal NFC_Abs_TP As Single, _
                      ByVal NFC_Abs_CW As Single, _
                      ByVal NFC_Abs_NA As Single, _
                      ByVal NFC_Abs_CHO As Single, _
                      ByVal NFC_Abs_EE As Single, _
                      ByVal NFC_Abs_Ash As Single, _
                      ByVal Micro_RE_EE As Single, _
                      ByVal Micro_Abs_EE As Single, _
                      ByVal Total_Bact_Ash As Single, _
                      ByVal Feed_Available_Ash As Single, _
                      ByVal Feed_Digested_Ash As Single, _
                      ByVal Micro_Digested_Ash As Single, _
                      ByVal C12_0_Flow As Hashtable, _
                      ByVal C14_0_Flow As Hashtable, _
                      ByVal C16_0_Flow As Hashtable, _
                      ByVal C16_1_Flow As Hashtable, _
                      ByVal C18_0_Flow As Hashtable, _
                      ByVal C18_1_Trans_Flow As Hashtable, _
                      ByVal C18_1_Cis_Flow As Hashtable, _
                      ByVal C18_2_Flow As Hashtable, _
                      ByVal C18_3_Flow As Hashtable, _
                      ByVal C_Other_Flow As Hashtable, _
                      ByVal Glycerol_Flow As Hashtable, _
                      ByVal Pigment_Flow As Hashtable, _
                      ByVal C12_0_Abs As Hashtable, _
                      ByVal C14_0_Abs As Hashtable, _
                      ByVal C16_0_Abs As Hashtable, _
                      ByVal C16_1_Abs As Hashtable, _
                      ByVal C18_0_Abs As Hashtable, _
                      ByVal C18_1_Trans_Abs As Hashtable, _
                      ByVal C18_1_Cis_Abs As Hashtable, _
                      ByVal C18_2_Abs As Hashtable, _
                      ByVal C18_3_Abs As Hashtable, _
                      ByVal C_Other_Abs As Hashtable, _
                      ByVal Glycerol_Abs As Hashtable, _
                      ByVal Pigment_Abs As Hashtable, _
                      ByVal Micro_EE_Brk_Flow_C12_0 As Single, _
                      ByVal Micro_EE_Brk_Flow_C14_0 As Single, _
                      ByVal Micro_EE_Brk_Flow_C16_0 As Single, _
                      ByVal Micro_EE_Brk_Flow_C16_1 As Single, _
                      ByVal Micro_EE_Brk_Flow_C18_0 As Single, _
                      ByVal Micro_EE_Brk_Flow_C18_1_Trans As Single, _
                      ByVal Micro_EE_Brk_Flow_C18_1_Cis As Single, _
                      ByVal Micro_EE_Brk_Flow_C18_2 As Single, _
                      ByVal Micro_EE_Brk_Flow_C18_3 As Single, _
                      ByVal Micro_EE_Brk_Flow_Other As Single, _
                      ByVal Micro_EE_Brk_Flow_Glycerol As Single, _
                      ByVal Micro_Abs_C12_0 As Single, _
                      ByVal Micro_Abs_C14_0 As Single, _
                      ByVal Micro_Abs_C16_0 As Single, _
                      ByVal Micro_Abs_C16_1 As Single, _
                      ByVal Micro_Abs_C18_0 As Single, _
                      ByVal Micro_Abs_C18_1_Trans As Single, _
                      ByVal Micro_Abs_C18_1_Cis As Single, _
                      ByVal Micro_Abs_C18_2 As Single, _
                      ByVal Micro_Abs_C18_3 As Single, _
                      ByVal Micro_Abs_Other As Single, _
                      ByVal Micro_Abs_Glycerol As Single, _
                      ByVal Total_EE_Absorbed As Single, _
                      ByVal Micro_Abs_TP As Single, _
                      ByVal Micro_Abs_CW As Single, _
                      ByVal Micro_Abs_NA As Single, _
                      ByVal Micro_Abs_CHO As Single, _
                      ByVal Micro_Abs_EE_w_FatModel As Single, _
                      ByVal Micro_Abs_Ash As Single, _
                      ByVal Total_Ash_Intake As Single, _
                      ByVal Total_EE_Intake As Single, _
                      ByVal Total_CHO_Intake As Single, _
                      ByVal Total_Protein_Intake As Single, _
                      ByVal Ash_Degraded As Single, _
                      ByVal EE_Degraded As Single, _
                      ByVal CHO_Degraded As Single, _
                      ByVal Protein_Degraded As Single, _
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
                      ByVal FID_RUCA1 As Hashtable, _
                      ByVal FID_RUCA2 As Hashtable, _
                      ByVal FID_RUCA3 As Hashtable, _
                      ByVal FID_RUCA4 As Hashtable, _
                      ByVal FID_RUCB1 As Hashtable, _
                      ByVal FID_RUCB2 As Hashtable, _
                      ByVal FID_RUCB3 As Hashtable, _
                      ByVal FID_RUCC As Hashtable, _
                      ByVal FID_RUPA As Hashtable, _
                      ByVal FID_RUPB1 As Hashtable, _
                      ByVal FID_RUPB2 As Hashtable, _
                      ByVal FID_RUPB3 As Hashtable, _
                      ByVal FID_RUPC As Hashtable, _
                      ByVal FID_Ash As Hashtable, _
                      ByVal EE_Escape As Hashtable, _
                      ByVal EE_Absorbed As Hashtable)

        ' Keeps the rule that _FeedList is never Nothing. With an empty list, the feed loop adds
        ' nothing and only the microbial, endogenous and ash terms remain.
        If FeedList Is Nothing Then
            _FeedList = New ArrayList
        Else
            ' The caller's list is kept by reference, not copied, so feeds added to or removed
            ' from it later are seen by the next Evaluate. Only the copy constructor makes a
            ' separate list.
            _FeedList = FeedList
        End If
        ' The scalars below are stored exactly as given, with no range check. Zero or negative
        ' values pass straight into Evaluate's subtractions.
        _UseFatModel = UseFatModel
        _TotalDMFed = TotalDMFed
        _Total_FID_RUCA1 = Total_FID_RUCA1
        _Total_FID_RUCA2 = Total_FID_RUCA2
        _Total_FID_RUCA3 = Total_FID_RUCA3
        _Total_FID_RUCA4 = Total_FID_RUCA4
        _Total_FID_RUCB1 = Total_FID_RUCB1
        _Total_FID_RUCB2 = Total_FID_RUCB2
        _Total_FID_RUCB3 = Total_FID_RUCB3
        _Total_FID_RUCC = Total_FID_RUCC
        _Total_FID_RUPA = Total_FID_RUPA
        _Total_FID_RUPB1 = Total_FID_RUPB1
        _Total_FID_RUPB2 = Total_FID_RUPB2
        _Total_FID_RUPB3 = Total_FID_RUPB3
        _Total_FID_RUPC = Total_FID_RUPC
        _Total_FID_Ash = Total_FID_Ash
        _FC_RE_TP = FC_RE_TP
        _FC_RE_CW = FC_RE_CW
        _FC_RE_NA = FC_RE_NA
        _FC_RE_CHO = FC_RE_CHO
        _FC_RE_EE = FC_RE_EE
        _FC_RE_Ash = FC_RE_Ash
        _NFC_RE_TP = NFC_RE_TP
        _NFC_RE_CW = NFC_RE_CW
        _NFC_RE_NA = NFC_RE_NA
        _NFC_RE_CHO = NFC_RE_CHO
        _NFC_RE_EE = NFC_RE_EE
        _NFC_RE_Ash = NFC_RE_Ash
        _FC_Abs_TP = FC_Abs_TP
        _FC_Abs_CW = FC_Abs_CW
        _FC_Abs_NA = FC_Abs_NA
        _FC_Abs_CHO = FC_Abs_CHO
        _FC_Abs_EE = FC_Abs_EE
        _FC_Abs_Ash = FC_Abs_Ash
        _NFC_Abs_TP = NFC_Abs_TP
        _NFC_Abs_CW = NFC_Abs_CW
        _NFC_Abs_NA = NFC_Abs_NA
        _NFC_Abs_CHO = NFC_Abs_CHO
        _NFC_Abs_EE = NFC_Abs_EE
        _NFC_Abs_Ash = NFC_Abs_Ash
        _Micro_RE_EE = Micro_RE_EE
        _Micro_Abs_EE = Micro_Abs_EE
        _Total_Bact_Ash = Total_Bact_Ash
        _Feed_Available_Ash = Feed_Available_Ash
        _Feed_Digested_Ash = Feed_Digested_Ash
        _Micro_Digested_Ash = Micro_Digested_Ash
        ' Tables are stored by reference, like the feed list. If a caller changes an entry in one
        ' of its tables and then calls Evaluate, the results change without a new Update.
        _Glycerol_Flow = Glycerol_Flow
        _Pigment_Flow = Pigment_Flow
        ' Goes into _Glycerol_Abs_Feed because _Glycerol_Abs is the result field that Evaluate
        ' resets and sums into.
        _Glycerol_Abs_Feed = Glycerol_Abs
        _Pigment_Abs_Feed = Pigment_Abs
        _Micro_EE_Brk_Flow_Glycerol = Micro_EE_Brk_Flow_Glycerol
        _Micro_Abs_Glycerol = Micro_Abs_Glycerol
        _Total_EE_Absorbed = Total_EE_Absorbed
        _Micro_Abs_TP = Micro_Abs_TP
        _Micro_Abs_CW = Micro_Abs_CW
        _Micro_Abs_NA = Micro_Abs_NA
        _Micro_Abs_CHO = Micro_Abs_CHO
        ' Stored whatever _UseFatModel says; Evaluate decides whether it is used.
        _Micro_Abs_EE_w_FatModel = Micro_Abs_EE_w_FatModel
        _Micro_Abs_Ash = Micro_Abs_Ash
        _Total_Ash_Intake = Total_Ash_Intake
        _Total_EE_Intake = Total_EE_Intake
        _Total_CHO_Intake = Total_CHO_Intake
        _Total_Protein_Intake = Total_Protein_Intake
        _Ash_Degraded = Ash_Degraded
        _EE_Degraded = EE_Degraded
        _CHO_Degraded = CHO_Degraded
        _Protein_Degraded = Protein_Degraded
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
        _FID_RUCA1 = FID_RUCA1
        _FID_RUCA2 = FID_RUCA2
        _FID_RUCA3 = FID_RUCA3
        _FID_RUCA4 = FID_RUCA4
        _FID_RUCB1 = FID_RUCB1
        _FID_RUCB2 = FID_RUCB2
        _FID_RUCB3 = FID_RUCB3
        _FID_RUCC = FID_RUCC
        _FID_RUPA = FID_RUPA
        _FID_RUPB1 = FID_RUPB1
        _FID_RUPB2 = FID_RUPB2
        _FID_RUPB3 = FID_RUPB3
        _FID_RUPC = FID_RUPC
        _FID_Ash = FID_Ash
        _EE_Escape = EE_Escape
        _EE_Absorbed = EE_Absorbed
        ' The ten separate arguments are gathered into arrays in FattyAcid order, so Evaluate can
        ' handle every acid with one loop. Storing an argument at the wrong index would move its
        ' values to another Fecal_* property.
        _FA_Flow(FattyAcid.C12_0) = C12_0_Flow
        _FA_Flow(FattyAcid.C14_0) = C14_0_Flow
        _FA_Flow(FattyAcid.C16_0) = C16_0_Flow
        _FA_Flow(FattyAcid.C16_1) = C16_1_Flow
        _FA_Flow(FattyAcid.C18_0) = C18_0_Flow
        _FA_Flow(FattyAcid.C18_1_Trans) = C18_1_Trans_Flow
        _FA_Flow(FattyAcid.C18_1_Cis) = C18_1_Cis_Flow
        _FA_Flow(FattyAcid.C18_2) = C18_2_Flow
        _FA_Flow(FattyAcid.C18_3) = C18_3_Flow
        _FA_Flow(FattyAcid.Other) = C_Other_Flow
        _FA_Abs(FattyAcid.C12_0) = C12_0_Abs
        _FA_Abs(FattyAcid.C14_0) = C14_0_Abs
        _FA_Abs(FattyAcid.C16_0) = C16_0_Abs
        _FA_Abs(FattyAcid.C16_1) = C16_1_Abs
        _FA_Abs(FattyAcid.C18_0) = C18_0_Abs
        _FA_Abs(FattyAcid.C18_1_Trans) = C18_1_Trans_Abs
        _FA_Abs(FattyAcid.C18_1_Cis) = C18_1_Cis_Abs
        _FA_Abs(FattyAcid.C18_2) = C18_2_Abs
        _FA_Abs(FattyAcid.C18_3) = C18_3_Abs
        _FA_Abs(FattyAcid.Other) = C_Other_Abs
        ' Glycerol is not one of the ten positions, so its microbial flow and absorption stay in
        ' their own fields.
        _Micro_EE_Brk_Flow(FattyAcid.C12_0) = Micro_EE_Brk_Flow_C12_0
        _Micro_EE_Brk_Flow(FattyAcid.C14_0) = Micro_EE_Brk_Flow_C14_0
        _Micro_EE_Brk_Flow(FattyAcid.C16_0) = Micro_EE_Brk_Flow_C16_0
        _Micro_EE_Brk_Flow(FattyAcid.C16_1) = Micro_EE_Brk_Flow_C16_1
        _Micro_EE_Brk_Flow(FattyAcid.C18_0) = Micro_EE_Brk_Flow_C18_0
        _Micro_EE_Brk_Flow(FattyAcid.C18_1_Trans) = Micro_EE_Brk_Flow_C18_1_Trans
        _Micro_EE_Brk_Flow(FattyAcid.C18_1_Cis) = Micro_EE_Brk_Flow_C18_1_Cis
        _Micro_EE_Brk_Flow(FattyAcid.C18_2) = Micro_EE_Brk_Flow_C18_2
        _Micro_EE_Brk_Flow(FattyAcid.C18_3) = Micro_EE_Brk_Flow_C18_3
        _Micro_EE_Brk_Flow(FattyAcid.Other) = Micro_EE_Brk_Flow_Other
        _Micro_Abs_FA(FattyAcid.C12_0) = Micro_Abs_C12_0
        _Micro_Abs_FA(FattyAcid.C14_0) = Micro_Abs_C14_0
        _Micro_Abs_FA(FattyAcid.C16_0) = Micro_Abs_C16_0
        _Micro_Abs_FA(FattyAcid.C16_1) = Micro_Abs_C16_1
        _Micro_Abs_FA(FattyAcid.C18_0) = Micro_Abs_C18_0
        _Micro_Abs_FA(FattyAcid.C18_1_Trans) = Micro_Abs_C18_1_Trans
        _Micro_Abs_FA(FattyAcid.C18_1_Cis) = Micro_Abs_C18_1_Cis
        _Micro_Abs_FA(FattyAcid.C18_2) = Micro_Abs_C18_2
        _Micro_Abs_FA(FattyAcid.C18_3) = Micro_Abs_C18_3
        _Micro_Abs_FA(FattyAcid.Other) = Micro_Abs_Other

        ' Runs after every field is set, because it reads them all. This is why callers need no
        ' separate Evaluate after Update.
        Evaluate()

    End Sub

    ''' <summary>
    ''' Fecal output = what reached the intestine and was not absorbed, plus endogenous protein. All
    ''' results are reset first, so repeated calls give the same values.
    ''' </summary>
    Public Sub Evaluate()

        ' Every result is zeroed because several of them are built with +=. Without this, a second
        ' Evaluate would add onto the first one's values.
        _TotalFecalDM = 0 : _TotalFecalProtein = 0 : _TotalFecalCHO = 0 : _TotalFecalFat = 0 : _TotalFecalAsh = 0
        _FeedFecalProtein = 0 : _MicroFecalProtein = 0 : _EndoFecalProtein = 0
        _FeedAbsCHO = 0 : _FeedAbsEE = 0 : _Glycerol_Abs = 0 : _Pigment_Abs = 0
        ' Array.Clear sets all ten Singles to 0 without allocating a new array.
        Array.Clear(_Fecal_FA, 0, _Fecal_FA.Length)

        ' The feed carbohydrate and fat residues are needed only for the totals, so they are
        ' locals. The feed protein residue has its own property and is summed straight into its
        ' field.
        Dim FeedFecalCHO As Single = 0.0F
        Dim FeedFecalFat As Single = 0.0F

        '--- Feed residues, feed by feed -------------------------------------------------------------
        ' An empty feed list leaves every feed residue at zero.
        For Each Feed As clsFeed In _FeedList
            ' The same ID keys every per-feed table. If a feed or an ID appears twice in the list,
            ' its entries are counted twice. For example, a feed with 200 g/d of RUCB2 escaping
            ' and 150 g/d of FID_RUCB2 adds 50 g/d to FeedFecalCHO.
            Dim FeedID As String = Feed.ID

            ' Carbohydrate and protein: what escaped the rumen less what the intestine digested.
            FeedFecalCHO += (TableValue(_RUCA1, FeedID) - TableValue(_FID_RUCA1, FeedID)) _
                          + (TableValue(_RUCA2, FeedID) - TableValue(_FID_RUCA2, FeedID)) _
                          + (TableValue(_RUCA3, FeedID) - TableValue(_FID_RUCA3, FeedID)) _
                          + (TableValue(_RUCA4, FeedID) - TableValue(_FID_RUCA4, FeedID)) _
                          + (TableValue(_RUCB1, FeedID) - TableValue(_FID_RUCB1, FeedID)) _
                          + (TableValue(_RUCB2, FeedID) - TableValue(_FID_RUCB2, FeedID)) _
                          + (TableValue(_RUCB3, FeedID) - TableValue(_FID_RUCB3, FeedID)) _
                          + (TableValue(_RUCC, FeedID) - TableValue(_FID_RUCC, FeedID))
            ' The five protein fractions follow the same pattern, with no lower bound: a digested
            ' entry larger than its escaping one lowers the sum. For example, 80 g/d of RUPB1
            ' escaping and 68 g/d digested adds 12 g/d.
            _FeedFecalProtein += (TableValue(_RUPA, FeedID) - TableValue(_FID_RUPA, FeedID)) _
                               + (TableValue(_RUPB1, FeedID) - TableValue(_FID_RUPB1, FeedID)) _
                               + (TableValue(_RUPB2, FeedID) - TableValue(_FID_RUPB2, FeedID)) _
                               + (TableValue(_RUPB3, FeedID) - TableValue(_FID_RUPB3, FeedID)) _
                               + (TableValue(_RUPC, FeedID) - TableValue(_FID_RUPC, FeedID))

            ' EE: escaping less absorbed. Per fatty acid: duodenal flow less absorbed.
            FeedFecalFat += TableValue(_EE_Escape, FeedID) - TableValue(_EE_Absorbed, FeedID)
            ' Each acid accumulates in its own slot across all feeds. For example, a feed with 40
            ' g/d of C18:0 reaching the duodenum and 32 g/d absorbed adds 8 g/d to the C18_0 slot.
            For i As Integer = 0 To LastFA
                _Fecal_FA(i) += TableValue(_FA_Flow(i), FeedID) - TableValue(_FA_Abs(i), FeedID)
            Next

            ' Only listed feeds contribute. Pigment has no microbial term, so Pigment_Abs ends as
            ' this sum alone.
            _Glycerol_Abs += TableValue(_Glycerol_Abs_Feed, FeedID)
            _Pigment_Abs += TableValue(_Pigment_Abs_Feed, FeedID)
        Next

        '--- Feed absorbed ---------------------------------------------------------------------------
        _FeedAbsCHO = _Total_FID_RUCA1 + _Total_FID_RUCA2 + _Total_FID_RUCA3 + _Total_FID_RUCA4 _
                    + _Total_FID_RUCB1 + _Total_FID_RUCB2 + _Total_FID_RUCB3 + _Total_FID_RUCC
        ' FeedAbsCHO just above sums the lower tract's ration totals whatever the feed list holds.
        ' In the same way, this takes the ration total for EE instead of summing EE_Absorbed feed
        ' by feed.
        _FeedAbsEE = _Total_EE_Absorbed

        '--- Microbial residues ----------------------------------------------------------------------
        Dim MicroFecalCHO As Single = (_FC_RE_CHO + _NFC_RE_CHO) - _Micro_Abs_CHO
        ' Bacterial CHO above and bacterial protein here are both rumen outflow of the two groups
        ' less the combined absorbed values. For example, FC TP 400, CW 50 and NA 60 plus NFC TP
        ' 300, CW 40 and NA 50 make 900 g/d; with 700 absorbed, the result is 200 g/d.
        _MicroFecalProtein = (_FC_RE_TP + _FC_RE_CW + _FC_RE_NA + _NFC_RE_TP + _NFC_RE_CW + _NFC_RE_NA) _
                           - (_Micro_Abs_TP + _Micro_Abs_CW + _Micro_Abs_NA)
        ' Microbial lipid absorbed: the fat-model value (argument 99) when the fat model is on,
        ' otherwise the plain one (argument 43).
        Dim MicroFecalFat As Single
        ' For example, with 120 g/d of microbial lipid leaving the rumen, 90 absorbed under the
        ' fat model and 100 absorbed without it, the microbial fat residue is 30 g/d when the flag
        ' is True and 20 g/d when it is False.
        If _UseFatModel Then
            MicroFecalFat = _Micro_RE_EE - _Micro_Abs_EE_w_FatModel
        Else
            MicroFecalFat = _Micro_RE_EE - _Micro_Abs_EE
        End If
        ' Microbial fatty acids go into the same slots after the feed loop, so each Fecal_* value
        ' is the feed part plus the microbial part. For example, 8 g/d from feeds plus a microbial
        ' flow of 5 with 3 absorbed gives 10 g/d.
        For i As Integer = 0 To LastFA
            _Fecal_FA(i) += _Micro_EE_Brk_Flow(i) - _Micro_Abs_FA(i)
        Next
        ' Microbial glycerol joins the feed glycerol sum; no glycerol residue is computed.
        _Glycerol_Abs += _Micro_Abs_Glycerol

        '--- Endogenous protein ----------------------------------------------------------------------
        _EndoFecalProtein = EndoFecalProtein_per_kgDMI * _TotalDMFed

        '--- Totals ----------------------------------------------------------------------------------
        _TotalFecalCHO = FeedFecalCHO + MicroFecalCHO
        ' Endogenous protein, computed just above from DM intake alone, is added to the two
        ' residues. For example, 150 g/d from feed, 200 from bacteria and 600 endogenous give 950
        ' g/d.
        _TotalFecalProtein = _FeedFecalProtein + _MicroFecalProtein + _EndoFecalProtein
        ' Fat comes from the EE tables and the microbial lipid, not from the fatty-acid slots. For
        ' example, a feed residue of 20 and a microbial residue of 30 give 50 g/d.
        _TotalFecalFat = FeedFecalFat + MicroFecalFat
        ' Ash: feed ash reaching the intestine (after any bacterial-ash adjustment) and bacterial ash,
        ' each less its digested part.
        _TotalFecalAsh = (_Feed_Available_Ash - _Feed_Digested_Ash) + (_Total_Bact_Ash - _Micro_Digested_Ash)
        ' For example, ash of (500 - 300) + (100 - 60) = 240 g/d, with 1500 g/d of CHO, 950 of
        ' protein and 50 of fat, gives 2740 g/d of fecal DM. All four terms are in g/d.
        _TotalFecalDM = _TotalFecalCHO + _TotalFecalProtein + _TotalFecalFat + _TotalFecalAsh

    End Sub

#End Region

#Region " Private Procedures "

    ''' <summary>
    ''' One feed's entry of a per-feed table; a missing table or key counts as 0.
    ''' </summary>
    Private Shared Function TableValue(ByVal Table As Hashtable, ByVal FeedID As String) As Single
        ' OrElse stops before indexing a Nothing table. Hashtable's indexer returns Nothing for a
        ' missing key, and that also reads as 0. When the table exists, a Nothing FeedID makes the
        ' indexer throw.
        If Table Is Nothing OrElse Table(FeedID) Is Nothing Then Return 0.0F
        ' CSng converts the stored object. A stored value that is neither numeric nor numeric text
        ' raises an InvalidCastException.
        Return CSng(Table(FeedID))
    End Function

    ''' <summary>
    ''' Used only by the copy constructor. A Hashtable built from another one holds the same keys
    ''' and values in a separate table. Nothing passes through unchanged, so lookups in the copy
    ''' still read 0.
    ''' </summary>
    Private Shared Function CopyTable(ByVal Table As Hashtable) As Hashtable
        If Table Is Nothing Then Return Nothing
        Return New Hashtable(Table)
    End Function

#End Region

#Region " Properties "

    ''' <summary>
    ''' Fecal dry matter, g/d: protein + carbohydrate + fat + ash.
    ''' </summary>
    Public ReadOnly Property TotalFecalDM() As Single
        Get
            ' Holds what the last Evaluate computed; Update and the argument constructor both run
            ' it. A copied object returns the source's value.
            Return _TotalFecalDM
        End Get
    End Property

    ''' <summary>
    ''' Fecal crude protein, g/d: FeedFecalProtein + MicroFecalProtein + EndoFecalProtein.
    ''' </summary>
    Public ReadOnly Property TotalFecalProtein() As Single
        Get
            Return _TotalFecalProtein
        End Get
    End Property

    Public ReadOnly Property TotalFecalCHO() As Single
        Get
            ' The feed residues of the eight CHO fractions plus bacterial CHO that left the rumen
            ' and was not absorbed, g/d.
            Return _TotalFecalCHO
        End Get
    End Property

    Public ReadOnly Property TotalFecalFat() As Single
        Get
            ' The feed EE residue plus the microbial lipid residue chosen by the fat-model flag,
            ' g/d.
            Return _TotalFecalFat
        End Get
    End Property

    Public ReadOnly Property FeedFecalProtein() As Single
        Get
            ' Summed over the listed feeds from the five RUP fractions. It can fall below zero
            ' when digested entries exceed escaping ones.
            Return _FeedFecalProtein
        End Get
    End Property

    Public ReadOnly Property MicroFecalProtein() As Single
        Get
            ' TP, CW and NA of both bacterial groups leaving the rumen, less the combined amounts
            ' absorbed, g/d.
            Return _MicroFecalProtein
        End Get
    End Property

    ''' <summary>
    ''' Endogenous (metabolic) fecal protein, g/d; clsCattle uses it as the metabolic fecal protein
    ''' requirement.
    ''' </summary>
    Public ReadOnly Property EndoFecalProtein() As Single
        Get
            Return _EndoFecalProtein
        End Get
    End Property

    Public ReadOnly Property FeedAbsCHO() As Single
        Get
            ' Sum of the eight Total_FID_RUC* ration totals. Unlike fecal CHO, it does not depend
            ' on the feed list.
            Return _FeedAbsCHO
        End Get
    End Property

    Public ReadOnly Property FeedAbsEE() As Single
        Get
            ' Equals the Total_EE_Absorbed value passed to Update.
            Return _FeedAbsEE
        End Get
    End Property

    ''' <summary>
    ''' Glycerol absorbed, g/d, from feed lipid and microbial lipid.
    ''' </summary>
    Public ReadOnly Property Glycerol_Abs() As Single
        Get
            Return _Glycerol_Abs
        End Get
    End Property

    Public ReadOnly Property Pigment_Abs() As Single
        Get
            ' Sum of the listed feeds' entries in the Pigment_Abs table passed to Update; there is
            ' no microbial part.
            Return _Pigment_Abs
        End Get
    End Property

    ''' <summary>
    ''' Fecal fatty acids, g/d: feed and microbial acids reaching the duodenum less those absorbed.
    ''' </summary>
    Public ReadOnly Property Fecal_C12_0() As Single
        Get
            Return _Fecal_FA(FattyAcid.C12_0)
        End Get
    End Property

    Public ReadOnly Property Fecal_C14_0() As Single
        Get
            Return _Fecal_FA(FattyAcid.C14_0)
        End Get
    End Property

    Public ReadOnly Property Fecal_C16_0() As Single
        Get
            Return _Fecal_FA(FattyAcid.C16_0)
        End Get
    End Property

    Public ReadOnly Property Fecal_C16_1() As Single
        Get
            Return _Fecal_FA(FattyAcid.C16_1)
        End Get
    End Property

    Public ReadOnly Property Fecal_C18_0() As Single
        Get
            Return _Fecal_FA(FattyAcid.C18_0)
        End Get
    End Property

    Public ReadOnly Property Fecal_C18_1_Trans() As Single
        Get
            ' Trans C18:1 has its own slot, filled from the C18_1_Trans flow and absorption
            ' arguments. It is never merged with the cis form.
            Return _Fecal_FA(FattyAcid.C18_1_Trans)
        End Get
    End Property

    Public ReadOnly Property Fecal_C18_1_Cis() As Single
        Get
            ' Cis C18:1 is built the same way from its own arguments, so the two C18:1 values can
            ' differ in sign and size.
            Return _Fecal_FA(FattyAcid.C18_1_Cis)
        End Get
    End Property

    Public ReadOnly Property Fecal_C18_2() As Single
        Get
            Return _Fecal_FA(FattyAcid.C18_2)
        End Get
    End Property

    Public ReadOnly Property Fecal_C18_3() As Single
        Get
            Return _Fecal_FA(FattyAcid.C18_3)
        End Get
    End Property

    Public ReadOnly Property Fecal_Other() As Single
        Get
            ' The Other slot is filled from the C_Other_* tables and the Micro_*_Other values,
            ' with the same flow-less-absorbed rule as the named acids.
            Return _Fecal_FA(FattyAcid.Other)
        End Get
    End Property

#End Region

End Class
