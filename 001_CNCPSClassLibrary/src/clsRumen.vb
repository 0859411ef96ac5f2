''' <summary>
''' The rumen stage of the digestive-tract model. clsGIT builds it after PoolCalcs, calls Evaluate,
''' and hands its results on to clsLowerTract and clsFecal.
''' 
''' Evaluate works in this order:
'''  1. passage rates (PsgRateEquation) and the particle passage rate of each feed;
'''  2. ruminal pH from the diet peNDF;
'''  3. degradation of each CHO and protein fraction of each feed, RD = I × kd / (kd + kp),
'''     escape RU = I − RD;
'''  4. microbial yield from the fermented CHO, 1/Y = km/kd + 1/YG, with the peNDF and peptide
'''     adjustments;
'''  5. peptide uptake and the N and NH3 balance, which can limit the yield;
'''  6. the composition of the bacteria leaving the rumen;
'''  7. lipolysis, biohydrogenation and de novo fatty acid synthesis.
''' 
''' Amounts are g/d unless a comment says otherwise, kd values from clsFeed are %/h, and the passage
''' rates reported are %/h. Per-feed results are Hashtables keyed by clsFeed.ID. They are made once
''' and emptied and refilled on every Evaluate, so the lower tract and fecal stages, which hold
''' references to them, always see the latest values. The Hashtables passed in belong to clsGIT and
''' are only read here.
''' </summary>
Public Class clsRumen

#Region "Inputs"
    Private _UseVersion5PeptideModel As Boolean           'Version 5 peptide model: NFC yield bonus from peptides (Russell et al. 1992)
    Private _Use_Pitt_CHO_B3_kd_Adj As Boolean            'Lower the CHO B3 kd when ruminal pH falls below 6.2
    Private _FeedList As Collections.ArrayList            'Singleton feeds of the ration (clsFeed); may be empty
    Private _Additive As String                           '"None", "Ionophore" or "Ionophore + Implant"
    Private _N_Feed_Constant As Single                    'Feed CP to N divisor (6.25)
    Private _N_Micro_Constant As Single                   'Microbial CP to N divisor (6.25)
    Private _FC_Micro_CP As Single                        'CP fraction of FC bacterial cells
    Private _NFC_Micro_CP As Single                       'CP fraction of NFC bacterial cells
    Private _FC_Micro_TP As Single                        'True protein fraction of FC bacterial CP
    Private _NFC_Micro_TP As Single                       'True protein fraction of NFC bacterial CP
    Private _FC_Micro_CellWall As Single                  'Cell wall fraction of FC bacterial CP
    Private _NFC_Micro_CellWall As Single                 'Cell wall fraction of NFC bacterial CP
    Private _FC_Micro_NA As Single                        'Nucleic acid fraction of FC bacterial CP
    Private _NFC_Micro_NA As Single                       'Nucleic acid fraction of NFC bacterial CP
    Private _FC_Micro_Sugar As Single                     'Sugar fraction of FC bacterial CHO
    Private _NFC_Micro_Sugar As Single                    'Sugar fraction of NFC bacterial CHO
    Private _FC_Micro_StarchLike As Single                'Starch-like fraction of FC bacterial CHO
    Private _NFC_Micro_StarchLike As Single               'Starch-like fraction of NFC bacterial CHO
    Private _FC_Micro_CHO As Single                       'CHO fraction of FC bacterial cells
    Private _NFC_Micro_CHO As Single                      'CHO fraction of NFC bacterial cells
    Private _FC_Micro_Fat As Single                       'Fat fraction of FC bacterial cells
    Private _NFC_Micro_Fat As Single                      'Fat fraction of NFC bacterial cells
    Private _FC_Micro_Ash As Single                       'Ash fraction of FC bacterial cells
    Private _NFC_Micro_Ash As Single                      'Ash fraction of NFC bacterial cells
    Private _PrtB3kd As String                            '"CHO-B3" or "Protein-B3": which kd the protein B3 fraction uses
    Private _kmFC As Single                               'Maintenance of FC bacteria (g CHO/g cells/h)
    Private _kmNFC As Single                              'Maintenance of NFC bacteria (g CHO/g cells/h)
    Private _YldFC_Default As Single                      'Maximum (theoretical) yield of FC bacteria (g cells/g CHO)
    Private _YldNFC_Default As Single                     'Maximum (theoretical) yield of NFC bacteria (g cells/g CHO)
    Private _PsgRateEquation As String                    '"Seo", "Fox", "Cannas" or "Dairy NRC"
    Private _FBW As Single                                'Body weight (kg)
    Private _TotalDMFed As Single                         'Dry matter intake (kg/d)
    Private _DietCPConc As Single                         'Diet CP (fraction of DM)
    Private _Total_NDF_Intake As Single                   'NDF intake (kg/d)
    Private _Total_CP_Intake As Single                    'CP intake (kg/d)
    Private _Total_Forage_Intake As Single                'Forage DM intake (kg/d)
    Private _Total_Conc_Intake As Single                  'Concentrate DM intake (kg/d)
    Private _Total_ForageADF_Intake As Single             'Forage ADF intake (kg/d)
    Private _peNDFConc As Single                          'Diet peNDF (fraction of DM)
    Private _ForageConc As Single                         'Diet forage (fraction of DM)
    Private _Denovo_C16_0_FtCHO As Single                 'De novo C16:0 from fermented CHO (g/kg CHO fermented)
    Private _Denovo_C16_0_RumenFA As Single               'Decline of de novo C16:0 per % dietary FA
    Private _Denovo_C16_1_FtCHO As Single                 'De novo C16:1 from fermented CHO (g/kg CHO fermented)
    Private _Denovo_C16_1_RumenFA As Single               'Decline of de novo C16:1 per % dietary FA
    Private _Denovo_C18_0_FtCHO As Single                 'De novo C18:0 from fermented CHO (g/kg CHO fermented)
    Private _Denovo_C18_0_RumenFA As Single               'Decline of de novo C18:0 per % dietary FA
    Private _Denovo_Other_FtCHO As Single                 'De novo other FA from fermented CHO (g/kg CHO fermented)
    Private _Denovo_Other_RumenFA As Single               'Decline of de novo other FA per % dietary FA
    Private _Kb161_A As Single                            'Fastest biohydrogenation rate of C16:1 (%/h)
    Private _Kb161_B As Single                            'Slowing exponent of the C16:1 rate
    Private _Kb181_Trans_A As Single                      'Fastest biohydrogenation rate of trans C18:1 (%/h)
    Private _Kb181_Trans_B As Single                      'Slowing exponent of the trans C18:1 rate
    Private _Kb181_Cis_A As Single                        'Fastest biohydrogenation rate of cis C18:1 (%/h)
    Private _Kb181_Cis_B As Single                        'Slowing exponent of the cis C18:1 rate
    Private _Kb182_A As Single                            'Fastest biohydrogenation rate of C18:2 (%/h)
    Private _Kb182_B As Single                            'Slowing exponent of the C18:2 rate
    Private _Kb183_A As Single                            'Fastest biohydrogenation rate of C18:3 (%/h)
    Private _Kb183_B As Single                            'Slowing exponent of the C18:3 rate
    Private _Glycerol_Rumen_kd As Single                  'Rumen degradation rate of glycerol (%/h)
    Private _Pigment_Rumen_kd As Single                   'Rumen degradation rate of pigment (%/h)
    Private _Total_Ash_Intake As Single                   'Ash intake (g/d)
    Private _Total_EE_Intake As Single                    'EE intake (g/d)
    Private _Total_CHO_Intake As Single                   'CHO intake (kg/d)
    Private _Total_C12_0_Intake As Single                 'C12:0 intake (g/d)
    Private _Total_C14_0_Intake As Single                 'C14:0 intake (g/d)
    Private _Total_C16_0_Intake As Single                 'C16:0 intake (g/d)
    Private _Total_C16_1_Intake As Single                 'C16:1 intake (g/d)
    Private _Total_C18_0_Intake As Single                 'C18:0 intake (g/d)
    Private _Total_C18_1_Trans_Intake As Single           'trans C18:1 intake (g/d)
    Private _Total_C18_1_Cis_Intake As Single             'cis C18:1 intake (g/d)
    Private _Total_C18_2_Intake As Single                 'C18:2 intake (g/d)
    Private _Total_C18_3_Intake As Single                 'C18:3 intake (g/d)
    Private _Total_OtherLipid_Intake As Single            'Other fatty acid intake (g/d)
    Private _Total_Glycerol_Intake As Single              'Glycerol intake (g/d)
    Private _Total_Pigment_Intake As Single               'Pigment intake (g/d)
    Private _MVA_kp_Switch As Boolean                     'True: the soluble N fractions pass at kp = 0.20 /h
    Private _NFC_Peptide_N_To_NFCBact_N As Single         'Share of NFC bacterial N taken from peptides
    Private _DMFed As Collections.Hashtable               'Feed ID -> DM fed (kg/d)
    Private _CHO_A1_Intake As Collections.Hashtable       'Feed ID -> CHO A1 intake (g/d)
    Private _CHO_A2_Intake As Collections.Hashtable       'Feed ID -> CHO A2 intake (g/d)
    Private _CHO_A3_Intake As Collections.Hashtable       'Feed ID -> CHO A3 intake (g/d)
    Private _CHO_A4_Intake As Collections.Hashtable       'Feed ID -> CHO A4 intake (g/d)
    Private _CHO_B1_Intake As Collections.Hashtable       'Feed ID -> CHO B1 intake (g/d)
    Private _CHO_B2_Intake As Collections.Hashtable       'Feed ID -> CHO B2 intake (g/d)
    Private _CHO_B3_Intake As Collections.Hashtable       'Feed ID -> CHO B3 intake (g/d)
    Private _CHO_C_Intake As Collections.Hashtable        'Feed ID -> CHO C intake (g/d)
    Private _Prot_A_Intake As Collections.Hashtable       'Feed ID -> protein A intake (g/d)
    Private _Prot_B1_Intake As Collections.Hashtable      'Feed ID -> protein B1 intake (g/d)
    Private _Prot_B2_Intake As Collections.Hashtable      'Feed ID -> protein B2 intake (g/d)
    Private _Prot_B3_Intake As Collections.Hashtable      'Feed ID -> protein B3 intake (g/d)
    Private _Prot_C_Intake As Collections.Hashtable       'Feed ID -> protein C intake (g/d)
    Private _CP_Intake As Collections.Hashtable           'Feed ID -> CP intake (kg/d)
    Private _NDIP_Intake As Collections.Hashtable         'Feed ID -> NDIP intake (kg/d; not used)
    Private _ADIP_Intake As Collections.Hashtable         'Feed ID -> ADIP intake (kg/d; not used)
    Private _EE_Intake As Collections.Hashtable           'Feed ID -> EE intake (g/d)
    Private _Fat_kd As Collections.Hashtable              'Feed ID -> rumen kd of the fatty acids (%/h; 0 as supplied)
    Private _IntTFA As Collections.Hashtable              'Feed ID -> total fatty acid intake (g/d)
    Private _C12_0_Intake As Collections.Hashtable        'Feed ID -> C12:0 intake (g/d)
    Private _C14_0_Intake As Collections.Hashtable        'Feed ID -> C14:0 intake (g/d)
    Private _C16_0_Intake As Collections.Hashtable        'Feed ID -> C16:0 intake (g/d)
    Private _C16_1_Intake As Collections.Hashtable        'Feed ID -> C16:1 intake (g/d)
    Private _C18_0_Intake As Collections.Hashtable        'Feed ID -> C18:0 intake (g/d)
    Private _C18_1_Trans_Intake As Collections.Hashtable  'Feed ID -> trans C18:1 intake (g/d)
    Private _C18_1_Cis_Intake As Collections.Hashtable    'Feed ID -> cis C18:1 intake (g/d)
    Private _C18_2_Intake As Collections.Hashtable        'Feed ID -> C18:2 intake (g/d)
    Private _C18_3_Intake As Collections.Hashtable        'Feed ID -> C18:3 intake (g/d)
    Private _OtherLipid_Intake As Collections.Hashtable   'Feed ID -> other fatty acid intake (g/d)
    Private _Glycerol_Intake As Collections.Hashtable     'Feed ID -> glycerol intake (g/d)
    Private _Pigment_Intake As Collections.Hashtable      'Feed ID -> pigment intake (g/d)
    Private _Total_CHO_B3_Intake As Single                'CHO B3 intake (g/d)
    Private _Total_CHO_C_Intake As Single                 'CHO C intake (g/d)
#End Region

#Region "Results"
    'Rumen Conditions and Passage
    Private _pH As Single                                 'Ruminal pH (Pitt et al. 1996)
    Private _kpForage As Single                           'Passage rate of forage particles (%/h)
    Private _kpConc As Single                             'Passage rate of concentrate particles (%/h)
    Private _kpLiquid As Single                           'Passage rate of the liquid phase (%/h)
    Private _kp As Collections.Hashtable                  'Feed ID -> particle passage rate of that feed after the particle-size adjustment (%/h)
    'Intakes and Rumen Totals
    Private _CHO_Intake As Single                         'CHO intake, sum of the A1 to C fractions (g/d)
    Private _Protein_Intake As Single                     'CP intake, sum of the protein A to C fractions (g/d)
    Private _CHO_Degraded As Single                       'CHO degraded in the rumen (g/d)
    Private _Protein_Degraded As Single                   'Protein degraded in the rumen, RDP (g/d)
    Private _CHO_Escape As Single                         'CHO escaping the rumen (g/d)
    Private _Protein_Escape As Single                     'Protein escaping the rumen, RUP (g/d)
    Private _EE_Degraded As Single                        'EE disappearing in the rumen (g/d)
    Private _Ash_Degraded As Single                       'Feed ash taken into bacterial cells in the rumen (g/d)
    Private _Total_FermentableCHO As Single               'CHO fermented in the rumen (g/d)
    'Escaping Fractions by Feed
    Private _RUCA1 As Collections.Hashtable               'Feed ID -> CHO A1 escaping the rumen (g/d)
    Private _RUCA2 As Collections.Hashtable               'Feed ID -> CHO A2 escaping the rumen (g/d)
    Private _RUCA3 As Collections.Hashtable               'Feed ID -> CHO A3 escaping the rumen (g/d)
    Private _RUCA4 As Collections.Hashtable               'Feed ID -> CHO A4 escaping the rumen (g/d)
    Private _RUCB1 As Collections.Hashtable               'Feed ID -> CHO B1 escaping the rumen (g/d)
    Private _RUCB2 As Collections.Hashtable               'Feed ID -> CHO B2 escaping the rumen (g/d)
    Private _RUCB3 As Collections.Hashtable               'Feed ID -> CHO B3 escaping the rumen (g/d)
    Private _RUCC As Collections.Hashtable                'Feed ID -> CHO C escaping the rumen (g/d)
    Private _RUPA As Collections.Hashtable                'Feed ID -> protein A escaping the rumen (g/d)
    Private _RUPB1 As Collections.Hashtable               'Feed ID -> protein B1 escaping the rumen (g/d)
    Private _RUPB2 As Collections.Hashtable               'Feed ID -> protein B2 escaping the rumen (g/d)
    Private _RUPB3 As Collections.Hashtable               'Feed ID -> protein B3 escaping the rumen (g/d)
    Private _RUPC As Collections.Hashtable                'Feed ID -> protein C escaping the rumen (g/d)
    Private _TotalRUPA As Single                          'Protein A escaping the rumen (g/d)
    Private _TotalRUPB1 As Single                         'Protein B1 escaping the rumen (g/d)
    Private _TotalRUPB2 As Single                         'Protein B2 escaping the rumen (g/d)
    Private _TotalRUPB3 As Single                         'Protein B3 escaping the rumen (g/d)
    Private _TotalRUPC As Single                          'Protein C escaping the rumen (g/d)
    'Degraded Fractions
    Private _TotalRDCA1 As Single                         'CHO A1 degraded (g/d)
    Private _TotalRDCA2 As Single                         'CHO A2 degraded (g/d)
    Private _TotalRDCA3 As Single                         'CHO A3 degraded (g/d)
    Private _TotalRDCA4 As Single                         'CHO A4 degraded (g/d)
    Private _TotalRDCB1 As Single                         'CHO B1 degraded (g/d)
    Private _TotalRDCB2 As Single                         'CHO B2 degraded (g/d)
    Private _TotalPool_RDCB3 As Single                    'CHO B3 degraded, with the pH-adjusted kd (g/d)
    Private _TotalRDCC As Single                          'CHO C degraded (g/d)
    Private _TotalRDPA As Single                          'Protein A degraded (g/d)
    Private _TotalRDPB1 As Single                         'Protein B1 degraded (g/d)
    Private _TotalRDPB2 As Single                         'Protein B2 degraded (g/d)
    Private _TotalRDPB3 As Single                         'Protein B3 degraded (g/d)
    Private _TotalRDPC As Single                          'Protein C degraded (g/d)
    'Fermentation Summaries
    Private _CHO_Ferm_perDM As Single                     'CHO fermented / DM intake
    Private _CHO_Ferm_perCHO As Single                    'CHO fermented / CHO intake
    Private _NDF_Ferm_perDM As Single                     'NDF (B3 + C) fermented / DM intake
    Private _NDF_Ferm_perNDF As Single                    'NDF (B3 + C) fermented / NDF (B3 + C) intake
    Private _Starch_Ferm_perDM As Single                  'Starch fermented / DM intake
    Private _Starch_Ferm_perStarch As Single              'Starch fermented / starch intake
    Private _SolFiber_Ferm_perDM As Single                'Soluble fibre fermented / DM intake
    Private _SolFiber_Ferm_perSolFiber As Single          'Soluble fibre fermented / soluble fibre intake
    Private _Sugar_Ferm_perDM As Single                   'Sugar fermented / DM intake
    Private _Sugar_Ferm_perSugar As Single                'Sugar fermented / sugar intake
    'Microbial Growth
    Private _Total_EnergyAllow_FCBact As Single           'FC bacteria the fermented fibre can support (g/d)
    Private _Total_EnergyAllow_NFCBact As Single          'NFC bacteria the fermented NFC can support (g/d)
    Private _TotalFCBact As Single                        'FC bacterial yield after the N check (g/d)
    Private _TotalNFCBact As Single                       'NFC bacterial yield after the N check (g/d)
    Private _N_Allowable_Bact As Single                   'Bacteria the rumen N available can support (g/d)
    Private _Bact_NFC_N As Single                         'N in the NFC bacterial yield (g N/d)
    Private _Bacterial_N As Single                        'N in the total bacterial yield (g N/d)
    'Microbial Composition Leaving the Rumen
    Private _FC_RE_TP As Single                           'FC bacterial true protein (g/d)
    Private _FC_RE_CW As Single                           'FC bacterial cell wall protein (g/d)
    Private _FC_RE_NA As Single                           'FC bacterial nucleic acids (g/d)
    Private _FC_RE_Sugar As Single                        'FC bacterial CHO as sugar (g/d)
    Private _FC_RE_StarchLike As Single                   'FC bacterial CHO as starch-like polymer (g/d)
    Private _FC_RE_CHO As Single                          'FC bacterial CHO (g/d)
    Private _FC_RE_EE As Single                           'FC bacterial fat (g/d)
    Private _FC_RE_Ash As Single                          'FC bacterial ash (g/d)
    Private _NFC_RE_TP As Single                          'NFC bacterial true protein (g/d)
    Private _NFC_RE_CW As Single                          'NFC bacterial cell wall protein (g/d)
    Private _NFC_RE_NA As Single                          'NFC bacterial nucleic acids (g/d)
    Private _NFC_RE_Sugar As Single                       'NFC bacterial CHO as sugar (g/d)
    Private _NFC_RE_StarchLike As Single                  'NFC bacterial CHO as starch-like polymer (g/d)
    Private _NFC_RE_CHO As Single                         'NFC bacterial CHO (g/d)
    Private _NFC_RE_EE As Single                          'NFC bacterial fat (g/d)
    Private _NFC_RE_Ash As Single                         'NFC bacterial ash (g/d)
    Private _Micro_RE_TP As Single                        'Bacterial true protein (g/d)
    Private _Micro_RE_CW As Single                        'Bacterial cell wall protein (g/d)
    Private _Micro_RE_CHO As Single                       'Bacterial CHO (g/d)
    Private _Micro_RE_EE As Single                        'Bacterial fat (g/d)
    Private _Micro_RE_Ash As Single                       'Bacterial ash (g/d)
    'Nitrogen, Ammonia and Peptides
    Private _N_Intake As Single                           'N intake (g N/d)
    Private _Diet_NH3 As Single                           'NH3 N from the degraded protein A (NPN) (g N/d)
    Private _Recycled_NH3 As Single                       'Urea N recycled to the rumen (g N/d)
    Private _Peptide_NH3 As Single                        'NH3 N from degraded peptides the bacteria did not use (g N/d)
    Private _NH3_Supply As Single                         'Rumen NH3 N supply (g N/d)
    Private _NH3_Required As Single                       'NH3 N needed by the bacteria (g N/d)
    Private _perNH3Req As Single                          'NH3 supply as percent of the NH3 needed
    Private _FCBact_NH3_Required As Single                'NH3 N needed by the FC bacteria (g N/d)
    Private _FCBact_NH3_Available As Single               'NH3 N left for the FC bacteria (g N/d)
    Private _FCBact_NH3_Balance As Single                 'NH3 N left for the FC bacteria less their need (g N/d)
    Private _NFCBact_NH3_Required As Single               'NH3 N needed by the NFC bacteria (g N/d)
    Private _PepUptake As Single                          'Peptide N taken up by the NFC bacteria (g N/d)
    Private _PepRequired As Single                        'Peptide N the NFC bacteria would take (g N/d)
    Private _perPepReq As Single                          'Peptide uptake as percent of the peptide N wanted
    Private _Total_N_Available As Single                  'Rumen N available to bacteria: RDP N plus recycled N (g N/d)
    Private _Total_N_Required As Single                   'N needed by the energy-allowable bacterial yield (g N/d)
    Private _Total_N_Balance As Single                    'Total_N_Available less Total_N_Required (g N/d)
    'Lipids
    Private _EE_RumenDeg As Collections.Hashtable         'Feed ID -> EE disappearing in the rumen (g/d)
    Private _Lipolysis As Collections.Hashtable           'Feed ID -> fraction of the fatty acids lipolysed (0 to 1)
    Private _Biohyd_C12_0 As Collections.Hashtable        'Feed ID -> free C12:0 of feed origin leaving the rumen after biohydrogenation (g/d)
    Private _Biohyd_C14_0 As Collections.Hashtable        'Feed ID -> free C14:0 of feed origin leaving the rumen after biohydrogenation (g/d)
    Private _Biohyd_C16_0 As Collections.Hashtable        'Feed ID -> free C16:0 of feed origin leaving the rumen after biohydrogenation (g/d)
    Private _Biohyd_C16_1 As Collections.Hashtable        'Feed ID -> free C16:1 of feed origin leaving the rumen after biohydrogenation (g/d)
    Private _Biohyd_C18_0 As Collections.Hashtable        'Feed ID -> free C18:0 of feed origin leaving the rumen after biohydrogenation (g/d)
    Private _Biohyd_C18_1_Trans As Collections.Hashtable  'Feed ID -> free trans C18:1 of feed origin leaving the rumen after biohydrogenation (g/d)
    Private _Biohyd_C18_1_Cis As Collections.Hashtable    'Feed ID -> free cis C18:1 of feed origin leaving the rumen after biohydrogenation (g/d)
    Private _Biohyd_C18_2 As Collections.Hashtable        'Feed ID -> free C18:2 of feed origin leaving the rumen after biohydrogenation (g/d)
    Private _Biohyd_C18_3 As Collections.Hashtable        'Feed ID -> free C18:3 of feed origin leaving the rumen after biohydrogenation (g/d)
    Private _Biohyd_Other As Collections.Hashtable        'Feed ID -> free other fatty acids of feed origin leaving the rumen after biohydrogenation (g/d)
    Private _Glycerol_Degraded As Collections.Hashtable   'Feed ID -> glycerol degraded (g/d)
    Private _Pigment_Degraded As Collections.Hashtable    'Feed ID -> pigment degraded (g/d)
    Private _Total_Lipolysis_C12_0 As Single              'C12:0 lipolysed (g/d)
    Private _Total_Lipolysis_C14_0 As Single              'C14:0 lipolysed (g/d)
    Private _Total_Lipolysis_C16_0 As Single              'C16:0 lipolysed (g/d)
    Private _Total_Lipolysis_C16_1 As Single              'C16:1 lipolysed (g/d)
    Private _Total_Lipolysis_C18_0 As Single              'C18:0 lipolysed (g/d)
    Private _Total_Lipolysis_C18_1_Trans As Single        'trans C18:1 lipolysed (g/d)
    Private _Total_Lipolysis_C18_1_Cis As Single          'cis C18:1 lipolysed (g/d)
    Private _Total_Lipolysis_C18_2 As Single              'C18:2 lipolysed (g/d)
    Private _Total_Lipolysis_C18_3 As Single              'C18:3 lipolysed (g/d)
    Private _Total_Lipolysis_Other As Single              'other fatty acids lipolysed (g/d)
    Private _Total_Lipolysis_RumenFFA As Single           'Free fatty acids released by lipolysis (g/d)
    Private _Total_Denovo_C16_0 As Single                 'C16:0 made de novo by the bacteria (g/d)
    Private _Total_Denovo_C16_1 As Single                 'C16:1 made de novo by the bacteria (g/d)
    Private _Total_Denovo_C18_0 As Single                 'C18:0 made de novo by the bacteria (g/d)
    Private _Total_Denovo_Other As Single                 'Other fatty acids made de novo by the bacteria (g/d)
#End Region

#Region "Constants"
    ' Russell et al. (1992, J Anim Sci 70:3551): NFC bacteria take up peptides at 0.07 g per g of
    ' cells per hour, and ionophores cut this uptake by 34 %.
    Private Const PeptideUptakeRate As Single = 0.07
    Private Const IonophorePeptideCut As Single = 0.34
    ' Russell et al. (1992): the NFC bacterial yield rises with the ratio of peptides to peptides
    ' plus NFC, by up to 18.7 %, reached as that ratio approaches 14 %.
    Private Const PeptideRatioMax As Single = 0.14
    Private Const PeptideYieldBonusMax As Single = 18.7
    ' Fox et al. (2004, Anim Feed Sci Technol 112:29): the bacterial yield falls 2.5 % for each
    ' percentage unit of diet peNDF below 20 % (the same rule as clsCattle's L1_peNDF_Factor).
    Private Const peNDF_Threshold As Single = 20
    Private Const peNDF_YieldLoss As Single = 0.025
    ' Pitt et al. (1996, J Anim Sci 74:226): ruminal pH = 5.425 + 0.04229 × peNDF (% of DM), and
    ' fibre digestion slows when the pH falls below 6.2. The slope of that slowing is not given
    ' in the code; 6 % of the B3 kd per 0.1 pH unit below 6.2 is assumed here.
    Private Const pH_Intercept As Single = 5.425
    Private Const pH_peNDF_Slope As Single = 0.04229
    Private Const pH_FibreThreshold As Single = 6.2
    Private Const pH_FibreLossPerUnit As Single = 0.6
    ' A rumen pH above 7 is not seen in fed cattle; the line above is held there.
    Private Const pH_Max As Single = 7
    ' Passage rate of the soluble N fractions when MVA_kp_Switch is on ("If True then kp = 0.20"),
    ' per hour.
    Private Const MVA_kp As Single = 0.2
    ' Feeds below this DM (% as fed) count as wet forages in the NRC (2001) passage equations.
    Private Const WetForageDM As Single = 70
#End Region

#Region "Constructors"
    ''' <summary>
    ''' Stores the inputs and makes the result tables. clsGIT calls Evaluate straight after.
    ''' </summary>
    Public Sub New(ByVal UseVersion5PeptideModel As Boolean, _
                   ByVal Use_Pitt_CHO_B3_kd_Adj As Boolean, _
                   ByVal FeedList As Collections.ArrayList, _
                   ByVal Additive As String, _
                   ByVal N_Feed_Constant As Single, _
                   ByVal N_Micro_Constant As Single, _
                   ByVal FC_Micro_CP As Single, _
                   ByVal NFC_Micro_CP As Single, _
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
                   ByVal PrtB3kd As String, _
                   ByVal kmFC As Single, _
                   ByVal kmNFC As Single, _
                   ByVal YldFC_Default As Single, _
                   ByVal YldNFC_Default As Single, _
                   ByVal PsgRateEquation As String, _
                   ByVal FBW As Single, _
                   ByVal TotalDMFed As Single, _
                   ByVal DietCPConc As Single, _
                   ByVal Total_NDF_Intake As Single, _
                   ByVal Total_CP_Intake As Single, _
                   ByVal Total_Forage_Intake As Single, _
                   ByVal Total_Conc_Intake As Single, _
                   ByVal Total_ForageADF_Intake As Single, _
                   ByVal peNDFConc As Single, _
                   ByVal ForageConc As Single, _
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
                   ByVal Total_Ash_Intake As Single, _
                   ByVal Total_EE_Intake As Single, _
                   ByVal Total_CHO_Intake As Single, _
                   ByVal Total_C12_0_Intake As Single, _
                   ByVal Total_C14_0_Intake As Single, _
                   ByVal Total_C16_0_Intake As Single, _
                   ByVal Total_C16_1_Intake As Single, _
                   ByVal Total_C18_0_Intake As Single, _
                   ByVal Total_C18_1_Trans_Intake As Single, _
                   ByVal Total_C18_1_Cis_Intake As Single, _
                   ByVal Total_C18_2_Intake As Single, _
                   ByVal Total_C18_3_Intake As Single, _
                   ByVal Total_OtherLipid_Intake As Single, _
                   ByVal Total_Glycerol_Intake As Single, _
                   ByVal Total_Pigment_Intake As Single, _
                   ByVal MVA_kp_Switch As Boolean, _
                   ByVal NFC_Peptide_N_To_NFCBact_N As Single, _
                   ByVal DMFed As Collections.Hashtable, _
                   ByVal CHO_A1_Intake As Collections.Hashtable, _
                   ByVal CHO_A2_Intake As Collections.Hashtable, _
                   ByVal CHO_A3_Intake As Collections.Hashtable, _
                   ByVal CHO_A4_Intake As Collections.Hashtable, _
                   ByVal CHO_B1_Intake As Collections.Hashtable, _
                   ByVal CHO_B2_Intake As Collections.Hashtable, _
                   ByVal CHO_B3_Intake As Collections.Hashtable, _
                   ByVal CHO_C_Intake As Collections.Hashtable, _
                   ByVal Prot_A_Intake As Collections.Hashtable, _
                   ByVal Prot_B1_Intake As Collections.Hashtable, _
                   ByVal Prot_B2_Intake As Collections.Hashtable, _
                   ByVal Prot_B3_Intake As Collections.Hashtable, _
                   ByVal Prot_C_Intake As Collections.Hashtable, _
                   ByVal CP_Intake As Collections.Hashtable, _
                   ByVal NDIP_Intake As Collections.Hashtable, _
                   ByVal ADIP_Intake As Collections.Hashtable, _
                   ByVal EE_Intake As Collections.Hashtable, _
                   ByVal Fat_kd As Collections.Hashtable, _
                   ByVal IntTFA As Collections.Hashtable, _
                   ByVal C12_0_Intake As Collections.Hashtable, _
                   ByVal C14_0_Intake As Collections.Hashtable, _
                   ByVal C16_0_Intake As Collections.Hashtable, _
                   ByVal C16_1_Intake As Collections.Hashtable, _
                   ByVal C18_0_Intake As Collections.Hashtable, _
                   ByVal C18_1_Trans_Intake As Collections.Hashtable, _
                   ByVal C18_1_Cis_Intake As Collections.Hashtable, _
                   ByVal C18_2_Intake As Collections.Hashtable, _
                   ByVal C18_3_Intake As Collections.Hashtable, _
                   ByVal OtherLipid_Intake As Collections.Hashtable, _
                   ByVal Glycerol_Intake As Collections.Hashtable, _
                   ByVal Pigment_Intake As Collections.Hashtable, _
                   ByVal Total_CHO_B3_Intake As Single, _
                   ByVal Total_CHO_C_Intake As Single)
        MakeResultTables()
        Update(UseVersion5PeptideModel, Use_Pitt_CHO_B3_kd_Adj, FeedList, Additive, N_Feed_Constant, N_Micro_Constant, _
                    FC_Micro_CP, NFC_Micro_CP, FC_Micro_TP, NFC_Micro_TP, FC_Micro_CellWall, NFC_Micro_CellWall, FC_Micro_NA, _
                    NFC_Micro_NA, FC_Micro_Sugar, NFC_Micro_Sugar, FC_Micro_StarchLike, NFC_Micro_StarchLike, FC_Micro_CHO, _
                    NFC_Micro_CHO, FC_Micro_Fat, NFC_Micro_Fat, FC_Micro_Ash, NFC_Micro_Ash, PrtB3kd, kmFC, kmNFC, YldFC_Default, _
                    YldNFC_Default, PsgRateEquation, FBW, TotalDMFed, DietCPConc, Total_NDF_Intake, Total_CP_Intake, Total_Forage_Intake, _
                    Total_Conc_Intake, Total_ForageADF_Intake, peNDFConc, ForageConc, Denovo_C16_0_FtCHO, Denovo_C16_0_RumenFA, _
                    Denovo_C16_1_FtCHO, Denovo_C16_1_RumenFA, Denovo_C18_0_FtCHO, Denovo_C18_0_RumenFA, Denovo_Other_FtCHO, _
                    Denovo_Other_RumenFA, Kb161_A, Kb161_B, Kb181_Trans_A, Kb181_Trans_B, Kb181_Cis_A, Kb181_Cis_B, Kb182_A, _
                    Kb182_B, Kb183_A, Kb183_B, Glycerol_Rumen_kd, Pigment_Rumen_kd, Total_Ash_Intake, Total_EE_Intake, _
                    Total_CHO_Intake, Total_C12_0_Intake, Total_C14_0_Intake, Total_C16_0_Intake, Total_C16_1_Intake, _
                    Total_C18_0_Intake, Total_C18_1_Trans_Intake, Total_C18_1_Cis_Intake, Total_C18_2_Intake, Total_C18_3_Intake, _
                    Total_OtherLipid_Intake, Total_Glycerol_Intake, Total_Pigment_Intake, MVA_kp_Switch, NFC_Peptide_N_To_NFCBact_N, _
                    DMFed, CHO_A1_Intake, CHO_A2_Intake, CHO_A3_Intake, CHO_A4_Intake, CHO_B1_Intake, CHO_B2_Intake, CHO_B3_Intake, _
                    CHO_C_Intake, Prot_A_Intake, Prot_B1_Intake, Prot_B2_Intake, Prot_B3_Intake, Prot_C_Intake, CP_Intake, _
                    NDIP_Intake, ADIP_Intake, EE_Intake, Fat_kd, IntTFA, C12_0_Intake, C14_0_Intake, C16_0_Intake, C16_1_Intake, _
                    C18_0_Intake, C18_1_Trans_Intake, C18_1_Cis_Intake, C18_2_Intake, C18_3_Intake, OtherLipid_Intake, _
                    Glycerol_Intake, Pigment_Intake, Total_CHO_B3_Intake, Total_CHO_C_Intake)
    End Sub

    ''' <summary>
    ''' Copies another rumen, inputs and results. The input and result tables and the feed list are
    ''' copied, so the two objects do not share them; the feeds themselves are shared.
    ''' </summary>
    Public Sub New(ByVal Source As clsRumen)
        MakeResultTables()
        Update(Source._UseVersion5PeptideModel, Source._Use_Pitt_CHO_B3_kd_Adj, CopyList(Source._FeedList), _
               Source._Additive, Source._N_Feed_Constant, Source._N_Micro_Constant, Source._FC_Micro_CP, Source._NFC_Micro_CP, _
               Source._FC_Micro_TP, Source._NFC_Micro_TP, Source._FC_Micro_CellWall, Source._NFC_Micro_CellWall, _
               Source._FC_Micro_NA, Source._NFC_Micro_NA, Source._FC_Micro_Sugar, Source._NFC_Micro_Sugar, Source._FC_Micro_StarchLike, _
               Source._NFC_Micro_StarchLike, Source._FC_Micro_CHO, Source._NFC_Micro_CHO, Source._FC_Micro_Fat, _
               Source._NFC_Micro_Fat, Source._FC_Micro_Ash, Source._NFC_Micro_Ash, Source._PrtB3kd, Source._kmFC, _
               Source._kmNFC, Source._YldFC_Default, Source._YldNFC_Default, Source._PsgRateEquation, Source._FBW, _
               Source._TotalDMFed, Source._DietCPConc, Source._Total_NDF_Intake, Source._Total_CP_Intake, Source._Total_Forage_Intake, _
               Source._Total_Conc_Intake, Source._Total_ForageADF_Intake, Source._peNDFConc, Source._ForageConc, _
               Source._Denovo_C16_0_FtCHO, Source._Denovo_C16_0_RumenFA, Source._Denovo_C16_1_FtCHO, Source._Denovo_C16_1_RumenFA, _
               Source._Denovo_C18_0_FtCHO, Source._Denovo_C18_0_RumenFA, Source._Denovo_Other_FtCHO, Source._Denovo_Other_RumenFA, _
               Source._Kb161_A, Source._Kb161_B, Source._Kb181_Trans_A, Source._Kb181_Trans_B, Source._Kb181_Cis_A, _
               Source._Kb181_Cis_B, Source._Kb182_A, Source._Kb182_B, Source._Kb183_A, Source._Kb183_B, Source._Glycerol_Rumen_kd, _
               Source._Pigment_Rumen_kd, Source._Total_Ash_Intake, Source._Total_EE_Intake, Source._Total_CHO_Intake, _
               Source._Total_C12_0_Intake, Source._Total_C14_0_Intake, Source._Total_C16_0_Intake, Source._Total_C16_1_Intake, _
               Source._Total_C18_0_Intake, Source._Total_C18_1_Trans_Intake, Source._Total_C18_1_Cis_Intake, _
               Source._Total_C18_2_Intake, Source._Total_C18_3_Intake, Source._Total_OtherLipid_Intake, Source._Total_Glycerol_Intake, _
               Source._Total_Pigment_Intake, Source._MVA_kp_Switch, Source._NFC_Peptide_N_To_NFCBact_N, CopyTable(Source._DMFed), _
               CopyTable(Source._CHO_A1_Intake), CopyTable(Source._CHO_A2_Intake), CopyTable(Source._CHO_A3_Intake), _
               CopyTable(Source._CHO_A4_Intake), CopyTable(Source._CHO_B1_Intake), CopyTable(Source._CHO_B2_Intake), _
               CopyTable(Source._CHO_B3_Intake), CopyTable(Source._CHO_C_Intake), CopyTable(Source._Prot_A_Intake), _
               CopyTable(Source._Prot_B1_Intake), CopyTable(Source._Prot_B2_Intake), CopyTable(Source._Prot_B3_Intake), _
               CopyTable(Source._Prot_C_Intake), CopyTable(Source._CP_Intake), CopyTable(Source._NDIP_Intake), _
               CopyTable(Source._ADIP_Intake), CopyTable(Source._EE_Intake), CopyTable(Source._Fat_kd), CopyTable(Source._IntTFA), _
               CopyTable(Source._C12_0_Intake), CopyTable(Source._C14_0_Intake), CopyTable(Source._C16_0_Intake), _
               CopyTable(Source._C16_1_Intake), CopyTable(Source._C18_0_Intake), CopyTable(Source._C18_1_Trans_Intake), _
               CopyTable(Source._C18_1_Cis_Intake), CopyTable(Source._C18_2_Intake), CopyTable(Source._C18_3_Intake), _
               CopyTable(Source._OtherLipid_Intake), CopyTable(Source._Glycerol_Intake), CopyTable(Source._Pigment_Intake), _
               Source._Total_CHO_B3_Intake, Source._Total_CHO_C_Intake)
        _pH = Source._pH
        _kpForage = Source._kpForage
        _kpConc = Source._kpConc
        _kpLiquid = Source._kpLiquid
        _kp = CopyTable(Source._kp)
        _CHO_Intake = Source._CHO_Intake
        _Protein_Intake = Source._Protein_Intake
        _CHO_Degraded = Source._CHO_Degraded
        _Protein_Degraded = Source._Protein_Degraded
        _CHO_Escape = Source._CHO_Escape
        _Protein_Escape = Source._Protein_Escape
        _EE_Degraded = Source._EE_Degraded
        _Ash_Degraded = Source._Ash_Degraded
        _Total_FermentableCHO = Source._Total_FermentableCHO
        _RUCA1 = CopyTable(Source._RUCA1)
        _RUCA2 = CopyTable(Source._RUCA2)
        _RUCA3 = CopyTable(Source._RUCA3)
        _RUCA4 = CopyTable(Source._RUCA4)
        _RUCB1 = CopyTable(Source._RUCB1)
        _RUCB2 = CopyTable(Source._RUCB2)
        _RUCB3 = CopyTable(Source._RUCB3)
        _RUCC = CopyTable(Source._RUCC)
        _RUPA = CopyTable(Source._RUPA)
        _RUPB1 = CopyTable(Source._RUPB1)
        _RUPB2 = CopyTable(Source._RUPB2)
        _RUPB3 = CopyTable(Source._RUPB3)
        _RUPC = CopyTable(Source._RUPC)
        _TotalRUPA = Source._TotalRUPA
        _TotalRUPB1 = Source._TotalRUPB1
        _TotalRUPB2 = Source._TotalRUPB2
        _TotalRUPB3 = Source._TotalRUPB3
        _TotalRUPC = Source._TotalRUPC
        _TotalRDCA1 = Source._TotalRDCA1
        _TotalRDCA2 = Source._TotalRDCA2
        _TotalRDCA3 = Source._TotalRDCA3
        _TotalRDCA4 = Source._TotalRDCA4
        _TotalRDCB1 = Source._TotalRDCB1
        _TotalRDCB2 = Source._TotalRDCB2
        _TotalPool_RDCB3 = Source._TotalPool_RDCB3
        _TotalRDCC = Source._TotalRDCC
        _TotalRDPA = Source._TotalRDPA
        _TotalRDPB1 = Source._TotalRDPB1
        _TotalRDPB2 = Source._TotalRDPB2
        _TotalRDPB3 = Source._TotalRDPB3
        _TotalRDPC = Source._TotalRDPC
        _CHO_Ferm_perDM = Source._CHO_Ferm_perDM
        _CHO_Ferm_perCHO = Source._CHO_Ferm_perCHO
        _NDF_Ferm_perDM = Source._NDF_Ferm_perDM
        _NDF_Ferm_perNDF = Source._NDF_Ferm_perNDF
        _Starch_Ferm_perDM = Source._Starch_Ferm_perDM
        _Starch_Ferm_perStarch = Source._Starch_Ferm_perStarch
        _SolFiber_Ferm_perDM = Source._SolFiber_Ferm_perDM
        _SolFiber_Ferm_perSolFiber = Source._SolFiber_Ferm_perSolFiber
        _Sugar_Ferm_perDM = Source._Sugar_Ferm_perDM
        _Sugar_Ferm_perSugar = Source._Sugar_Ferm_perSugar
        _Total_EnergyAllow_FCBact = Source._Total_EnergyAllow_FCBact
        _Total_EnergyAllow_NFCBact = Source._Total_EnergyAllow_NFCBact
        _TotalFCBact = Source._TotalFCBact
        _TotalNFCBact = Source._TotalNFCBact
        _N_Allowable_Bact = Source._N_Allowable_Bact
        _Bact_NFC_N = Source._Bact_NFC_N
        _Bacterial_N = Source._Bacterial_N
        _FC_RE_TP = Source._FC_RE_TP
        _FC_RE_CW = Source._FC_RE_CW
        _FC_RE_NA = Source._FC_RE_NA
        _FC_RE_Sugar = Source._FC_RE_Sugar
        _FC_RE_StarchLike = Source._FC_RE_StarchLike
        _FC_RE_CHO = Source._FC_RE_CHO
        _FC_RE_EE = Source._FC_RE_EE
        _FC_RE_Ash = Source._FC_RE_Ash
        _NFC_RE_TP = Source._NFC_RE_TP
        _NFC_RE_CW = Source._NFC_RE_CW
        _NFC_RE_NA = Source._NFC_RE_NA
        _NFC_RE_Sugar = Source._NFC_RE_Sugar
        _NFC_RE_StarchLike = Source._NFC_RE_StarchLike
        _NFC_RE_CHO = Source._NFC_RE_CHO
        _NFC_RE_EE = Source._NFC_RE_EE
        _NFC_RE_Ash = Source._NFC_RE_Ash
        _Micro_RE_TP = Source._Micro_RE_TP
        _Micro_RE_CW = Source._Micro_RE_CW
        _Micro_RE_CHO = Source._Micro_RE_CHO
        _Micro_RE_EE = Source._Micro_RE_EE
        _Micro_RE_Ash = Source._Micro_RE_Ash
        _N_Intake = Source._N_Intake
        _Diet_NH3 = Source._Diet_NH3
        _Recycled_NH3 = Source._Recycled_NH3
        _Peptide_NH3 = Source._Peptide_NH3
        _NH3_Supply = Source._NH3_Supply
        _NH3_Required = Source._NH3_Required
        _perNH3Req = Source._perNH3Req
        _FCBact_NH3_Required = Source._FCBact_NH3_Required
        _FCBact_NH3_Available = Source._FCBact_NH3_Available
        _FCBact_NH3_Balance = Source._FCBact_NH3_Balance
        _NFCBact_NH3_Required = Source._NFCBact_NH3_Required
        _PepUptake = Source._PepUptake
        _PepRequired = Source._PepRequired
        _perPepReq = Source._perPepReq
        _Total_N_Available = Source._Total_N_Available
        _Total_N_Required = Source._Total_N_Required
        _Total_N_Balance = Source._Total_N_Balance
        _EE_RumenDeg = CopyTable(Source._EE_RumenDeg)
        _Lipolysis = CopyTable(Source._Lipolysis)
        _Biohyd_C12_0 = CopyTable(Source._Biohyd_C12_0)
        _Biohyd_C14_0 = CopyTable(Source._Biohyd_C14_0)
        _Biohyd_C16_0 = CopyTable(Source._Biohyd_C16_0)
        _Biohyd_C16_1 = CopyTable(Source._Biohyd_C16_1)
        _Biohyd_C18_0 = CopyTable(Source._Biohyd_C18_0)
        _Biohyd_C18_1_Trans = CopyTable(Source._Biohyd_C18_1_Trans)
        _Biohyd_C18_1_Cis = CopyTable(Source._Biohyd_C18_1_Cis)
        _Biohyd_C18_2 = CopyTable(Source._Biohyd_C18_2)
        _Biohyd_C18_3 = CopyTable(Source._Biohyd_C18_3)
        _Biohyd_Other = CopyTable(Source._Biohyd_Other)
        _Glycerol_Degraded = CopyTable(Source._Glycerol_Degraded)
        _Pigment_Degraded = CopyTable(Source._Pigment_Degraded)
        _Total_Lipolysis_C12_0 = Source._Total_Lipolysis_C12_0
        _Total_Lipolysis_C14_0 = Source._Total_Lipolysis_C14_0
        _Total_Lipolysis_C16_0 = Source._Total_Lipolysis_C16_0
        _Total_Lipolysis_C16_1 = Source._Total_Lipolysis_C16_1
        _Total_Lipolysis_C18_0 = Source._Total_Lipolysis_C18_0
        _Total_Lipolysis_C18_1_Trans = Source._Total_Lipolysis_C18_1_Trans
        _Total_Lipolysis_C18_1_Cis = Source._Total_Lipolysis_C18_1_Cis
        _Total_Lipolysis_C18_2 = Source._Total_Lipolysis_C18_2
        _Total_Lipolysis_C18_3 = Source._Total_Lipolysis_C18_3
        _Total_Lipolysis_Other = Source._Total_Lipolysis_Other
        _Total_Lipolysis_RumenFFA = Source._Total_Lipolysis_RumenFFA
        _Total_Denovo_C16_0 = Source._Total_Denovo_C16_0
        _Total_Denovo_C16_1 = Source._Total_Denovo_C16_1
        _Total_Denovo_C18_0 = Source._Total_Denovo_C18_0
        _Total_Denovo_Other = Source._Total_Denovo_Other
    End Sub
#End Region

#Region "Subroutines and Functions"
    ''' <summary>
    ''' Replaces every input; the arguments are those of the constructor. Results keep their values
    ''' until Evaluate is called.
    ''' </summary>
    Public Sub Update(ByVal UseVersion5PeptideModel As Boolean, _
                      ByVal Use_Pitt_CHO_B3_kd_Adj As Boolean, _
                      ByVal FeedList As Collections.ArrayList, _
                      ByVal Additive As String, _
                      ByVal N_Feed_Constant As Single, _
                      ByVal N_Micro_Constant As Single, _
                      ByVal FC_Micro_CP As Single, _
                      ByVal NFC_Micro_CP As Single, _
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
                      ByVal PrtB3kd As String, _
                      ByVal kmFC As Single, _
                      ByVal kmNFC As Single, _
                      ByVal YldFC_Default As Single, _
                      ByVal YldNFC_Default As Single, _
                      ByVal PsgRateEquation As String, _
                      ByVal FBW As Single, _
                      ByVal TotalDMFed As Single, _
                      ByVal DietCPConc As Single, _
                      ByVal Total_NDF_Intake As Single, _
                      ByVal Total_CP_Intake As Single, _
                      ByVal Total_Forage_Intake As Single, _
                      ByVal Total_Conc_Intake As Single, _
                      ByVal Total_ForageADF_Intake As Single, _
                      ByVal peNDFConc As Single, _
                      ByVal ForageConc As Single, _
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
                      ByVal Total_Ash_Intake As Single, _
                      ByVal Total_EE_Intake As Single, _
                      ByVal Total_CHO_Intake As Single, _
                      ByVal Total_C12_0_Intake As Single, _
                      ByVal Total_C14_0_Intake As Single, _
                      ByVal Total_C16_0_Intake As Single, _
                      ByVal Total_C16_1_Intake As Single, _
                      ByVal Total_C18_0_Intake As Single, _
                      ByVal Total_C18_1_Trans_Intake As Single, _
                      ByVal Total_C18_1_Cis_Intake As Single, _
                      ByVal Total_C18_2_Intake As Single, _
                      ByVal Total_C18_3_Intake As Single, _
                      ByVal Total_OtherLipid_Intake As Single, _
                      ByVal Total_Glycerol_Intake As Single, _
                      ByVal Total_Pigment_Intake As Single, _
                      ByVal MVA_kp_Switch As Boolean, _
                      ByVal NFC_Peptide_N_To_NFCBact_N As Single, _
                      ByVal DMFed As Collections.Hashtable, _
                      ByVal CHO_A1_Intake As Collections.Hashtable, _
                      ByVal CHO_A2_Intake As Collections.Hashtable, _
                      ByVal CHO_A3_Intake As Collections.Hashtable, _
                      ByVal CHO_A4_Intake As Collections.Hashtable, _
                      ByVal CHO_B1_Intake As Collections.Hashtable, _
                      ByVal CHO_B2_Intake As Collections.Hashtable, _
                      ByVal CHO_B3_Intake As Collections.Hashtable, _
                      ByVal CHO_C_Intake As Collections.Hashtable, _
                      ByVal Prot_A_Intake As Collections.Hashtable, _
                      ByVal Prot_B1_Intake As Collections.Hashtable, _
                      ByVal Prot_B2_Intake As Collections.Hashtable, _
                      ByVal Prot_B3_Intake As Collections.Hashtable, _
                      ByVal Prot_C_Intake As Collections.Hashtable, _
                      ByVal CP_Intake As Collections.Hashtable, _
                      ByVal NDIP_Intake As Collections.Hashtable, _
                      ByVal ADIP_Intake As Collections.Hashtable, _
                      ByVal EE_Intake As Collections.Hashtable, _
                      ByVal Fat_kd As Collections.Hashtable, _
                      ByVal IntTFA As Collections.Hashtable, _
                      ByVal C12_0_Intake As Collections.Hashtable, _
                      ByVal C14_0_Intake As Collections.Hashtable, _
                      ByVal C16_0_Intake As Collections.Hashtable, _
                      ByVal C16_1_Intake As Collections.Hashtable, _
                      ByVal C18_0_Intake As Collections.Hashtable, _
                      ByVal C18_1_Trans_Intake As Collections.Hashtable, _
                      ByVal C18_1_Cis_Intake As Collections.Hashtable, _
                      ByVal C18_2_Intake As Collections.Hashtable, _
                      ByVal C18_3_Intake As Collections.Hashtable, _
                      ByVal OtherLipid_Intake As Collections.Hashtable, _
                      ByVal Glycerol_Intake As Collections.Hashtable, _
                      ByVal Pigment_Intake As Collections.Hashtable, _
                      ByVal Total_CHO_B3_Intake As Single, _
                      ByVal Total_CHO_C_Intake As Single)
        _UseVersion5PeptideModel = UseVersion5PeptideModel
        _Use_Pitt_CHO_B3_kd_Adj = Use_Pitt_CHO_B3_kd_Adj
        _FeedList = FeedList
        _Additive = Additive
        _N_Feed_Constant = N_Feed_Constant
        _N_Micro_Constant = N_Micro_Constant
        _FC_Micro_CP = FC_Micro_CP
        _NFC_Micro_CP = NFC_Micro_CP
        _FC_Micro_TP = FC_Micro_TP
        _NFC_Micro_TP = NFC_Micro_TP
        _FC_Micro_CellWall = FC_Micro_CellWall
        _NFC_Micro_CellWall = NFC_Micro_CellWall
        _FC_Micro_NA = FC_Micro_NA
        _NFC_Micro_NA = NFC_Micro_NA
        _FC_Micro_Sugar = FC_Micro_Sugar
        _NFC_Micro_Sugar = NFC_Micro_Sugar
        _FC_Micro_StarchLike = FC_Micro_StarchLike
        _NFC_Micro_StarchLike = NFC_Micro_StarchLike
        _FC_Micro_CHO = FC_Micro_CHO
        _NFC_Micro_CHO = NFC_Micro_CHO
        _FC_Micro_Fat = FC_Micro_Fat
        _NFC_Micro_Fat = NFC_Micro_Fat
        _FC_Micro_Ash = FC_Micro_Ash
        _NFC_Micro_Ash = NFC_Micro_Ash
        _PrtB3kd = PrtB3kd
        _kmFC = kmFC
        _kmNFC = kmNFC
        _YldFC_Default = YldFC_Default
        _YldNFC_Default = YldNFC_Default
        _PsgRateEquation = PsgRateEquation
        _FBW = FBW
        _TotalDMFed = TotalDMFed
        _DietCPConc = DietCPConc
        _Total_NDF_Intake = Total_NDF_Intake
        _Total_CP_Intake = Total_CP_Intake
        _Total_Forage_Intake = Total_Forage_Intake
        _Total_Conc_Intake = Total_Conc_Intake
        _Total_ForageADF_Intake = Total_ForageADF_Intake
        _peNDFConc = peNDFConc
        _ForageConc = ForageConc
        _Denovo_C16_0_FtCHO = Denovo_C16_0_FtCHO
        _Denovo_C16_0_RumenFA = Denovo_C16_0_RumenFA
        _Denovo_C16_1_FtCHO = Denovo_C16_1_FtCHO
        _Denovo_C16_1_RumenFA = Denovo_C16_1_RumenFA
        _Denovo_C18_0_FtCHO = Denovo_C18_0_FtCHO
        _Denovo_C18_0_RumenFA = Denovo_C18_0_RumenFA
        _Denovo_Other_FtCHO = Denovo_Other_FtCHO
        _Denovo_Other_RumenFA = Denovo_Other_RumenFA
        _Kb161_A = Kb161_A
        _Kb161_B = Kb161_B
        _Kb181_Trans_A = Kb181_Trans_A
        _Kb181_Trans_B = Kb181_Trans_B
        _Kb181_Cis_A = Kb181_Cis_A
        _Kb181_Cis_B = Kb181_Cis_B
        _Kb182_A = Kb182_A
        _Kb182_B = Kb182_B
        _Kb183_A = Kb183_A
        _Kb183_B = Kb183_B
        _Glycerol_Rumen_kd = Glycerol_Rumen_kd
        _Pigment_Rumen_kd = Pigment_Rumen_kd
        _Total_Ash_Intake = Total_Ash_Intake
        _Total_EE_Intake = Total_EE_Intake
        _Total_CHO_Intake = Total_CHO_Intake
        _Total_C12_0_Intake = Total_C12_0_Intake
        _Total_C14_0_Intake = Total_C14_0_Intake
        _Total_C16_0_Intake = Total_C16_0_Intake
        _Total_C16_1_Intake = Total_C16_1_Intake
        _Total_C18_0_Intake = Total_C18_0_Intake
        _Total_C18_1_Trans_Intake = Total_C18_1_Trans_Intake
        _Total_C18_1_Cis_Intake = Total_C18_1_Cis_Intake
        _Total_C18_2_Intake = Total_C18_2_Intake
        _Total_C18_3_Intake = Total_C18_3_Intake
        _Total_OtherLipid_Intake = Total_OtherLipid_Intake
        _Total_Glycerol_Intake = Total_Glycerol_Intake
        _Total_Pigment_Intake = Total_Pigment_Intake
        _MVA_kp_Switch = MVA_kp_Switch
        _NFC_Peptide_N_To_NFCBact_N = NFC_Peptide_N_To_NFCBact_N
        _DMFed = DMFed
        _CHO_A1_Intake = CHO_A1_Intake
        _CHO_A2_Intake = CHO_A2_Intake
        _CHO_A3_Intake = CHO_A3_Intake
        _CHO_A4_Intake = CHO_A4_Intake
        _CHO_B1_Intake = CHO_B1_Intake
        _CHO_B2_Intake = CHO_B2_Intake
        _CHO_B3_Intake = CHO_B3_Intake
        _CHO_C_Intake = CHO_C_Intake
        _Prot_A_Intake = Prot_A_Intake
        _Prot_B1_Intake = Prot_B1_Intake
        _Prot_B2_Intake = Prot_B2_Intake
        _Prot_B3_Intake = Prot_B3_Intake
        _Prot_C_Intake = Prot_C_Intake
        _CP_Intake = CP_Intake
        _NDIP_Intake = NDIP_Intake
        _ADIP_Intake = ADIP_Intake
        _EE_Intake = EE_Intake
        _Fat_kd = Fat_kd
        _IntTFA = IntTFA
        _C12_0_Intake = C12_0_Intake
        _C14_0_Intake = C14_0_Intake
        _C16_0_Intake = C16_0_Intake
        _C16_1_Intake = C16_1_Intake
        _C18_0_Intake = C18_0_Intake
        _C18_1_Trans_Intake = C18_1_Trans_Intake
        _C18_1_Cis_Intake = C18_1_Cis_Intake
        _C18_2_Intake = C18_2_Intake
        _C18_3_Intake = C18_3_Intake
        _OtherLipid_Intake = OtherLipid_Intake
        _Glycerol_Intake = Glycerol_Intake
        _Pigment_Intake = Pigment_Intake
        _Total_CHO_B3_Intake = Total_CHO_B3_Intake
        _Total_CHO_C_Intake = Total_CHO_C_Intake
    End Sub

    ''' <summary>
    ''' Computes every result from the stored inputs. Each call starts from zero, so calling it again
    ''' gives the same results. With no feeds or no DM fed every result is 0, and each feed of the
    ''' list still gets a 0 entry in the per-feed tables.
    ''' </summary>
    Public Sub Evaluate()
        ResetResults()

        If IsNothing(_FeedList) OrElse _FeedList.Count = 0 OrElse _TotalDMFed <= 0 Then
            FillZeroEntries()
            Exit Sub
        End If

        CalcPassageRates()
        CalcRumenpH()
        CalcDegradation()
        CalcMicrobialGrowth()
        CalcMicrobialComposition()
        CalcLipids()
        CalcFermentationSummaries()
    End Sub

    ''' <summary>
    ''' Passage rates in %/h from the equation named by PsgRateEquation, then the particle passage
    ''' rate of each feed.
    ''' </summary>
    Private Sub CalcPassageRates()
        ' Intakes per kg of body weight (g/kg BW). A body weight of 0 leaves only the intercepts.
        Dim DMI_BW, FDM_BW, CDM_BW, FpNDF_BW, CpNDF_BW As Single
        Dim Forage_pNDF, Conc_pNDF As Single
        For Each Feed As clsFeed In _FeedList
            Dim DM As Single = TableValue(_DMFed, Feed.ID)
            Dim ForageShare As Single = Share(Feed.Forage)
            Dim pNDF As Single = DM * (Feed.NDF / 100) * (Feed.peNDF / 100)
            Forage_pNDF += pNDF * ForageShare
            Conc_pNDF += pNDF * (1 - ForageShare)
        Next
        If _FBW > 0 Then
            DMI_BW = _TotalDMFed * 1000 / _FBW
            FDM_BW = _Total_Forage_Intake * 1000 / _FBW
            CDM_BW = _Total_Conc_Intake * 1000 / _FBW
            FpNDF_BW = Forage_pNDF * 1000 / _FBW
            CpNDF_BW = Conc_pNDF * 1000 / _FBW
        End If

        ' Liquid: Seo et al. (2006, Anim Feed Sci Technol 128:67), kl = 4.413 + 0.191 × DMI (g/kg
        ' BW). The Fox and NRC equations give no liquid rate, so every choice uses this one.
        _kpLiquid = 4.413! + 0.191! * DMI_BW

        Select Case _PsgRateEquation
            Case "Fox", "Cannas"
                ' Fox et al. (2004): kp forage = 0.388 + 22.0 × DMI / SBW^0.75 + 0.0002 ×
                ' forage%²; kp concentrate = −0.424 + 1.45 × kp forage. The Cannas et al. (2003)
                ' coefficients are not in the code, so "Cannas" uses these equations too.
                Dim MetabolicBW As Single = 0
                If _FBW > 0 Then MetabolicBW = CSng(_FBW ^ 0.75)
                Dim DMI_MBW As Single = 0
                If MetabolicBW > 0 Then DMI_MBW = _TotalDMFed / MetabolicBW
                Dim ForagePct As Single = _ForageConc * 100
                _kpForage = 0.388! + 22.0! * DMI_MBW + 0.0002! * ForagePct * ForagePct
                _kpConc = -0.424! + 1.45! * _kpForage
            Case "Dairy NRC"
                ' NRC (2001, Nutrient Requirements of Dairy Cattle, ch. 5), with X1 = DMI (% BW) and
                ' X2 = concentrate (% of DM): wet forages 3.054 + 0.614 X1; dry forages 3.362 +
                ' 0.479 X1 − 0.007 X2 − 0.017 X3 (X3 = NDF of the feed, % DM); concentrates 2.904
                ' + 1.375 X1 − 0.020 X2. The forage rate reported is the mean over the forages,
                ' weighted by their forage DM.
                _kpConc = NRC_kpConc(DMI_BW)
                Dim ForageDM, WeightedKp As Single
                For Each Feed As clsFeed In _FeedList
                    Dim FrgDM As Single = TableValue(_DMFed, Feed.ID) * Share(Feed.Forage)
                    ForageDM += FrgDM
                    WeightedKp += FrgDM * NRC_kpForage(Feed, DMI_BW)
                Next
                If ForageDM > 0 Then
                    _kpForage = WeightedKp / ForageDM
                Else
                    _kpForage = NRC_kpDryForage(DMI_BW, _Total_NDF_Intake / _TotalDMFed * 100)
                End If
            Case Else
                ' "Seo", the default. Seo et al. (2006): kp forage = 2.365 + 0.0214 FpNDF + 0.0734
                ' CpNDF + 0.069 FDM; kp concentrate = 1.169 + 0.1375 FDM + 0.1721 CDM; forage and
                ' concentrate DM and pNDF intakes in g/kg BW.
                _kpForage = 2.365! + 0.0214! * FpNDF_BW + 0.0734! * CpNDF_BW + 0.069! * FDM_BW
                _kpConc = 1.169! + 0.1375! * FDM_BW + 0.1721! * CDM_BW
        End Select
        _kpForage = Math.Max(_kpForage, 0)
        _kpConc = Math.Max(_kpConc, 0)
        _kpLiquid = Math.Max(_kpLiquid, 0)

        ' Particle passage of each feed. A feed that is partly forage takes the two rates in
        ' proportion. With the Seo and Fox equations the rate is adjusted for particle size by Af
        ' (Fox et al. 2004): 100 / (peNDF + 70) for forages and 100 / (peNDF + 90) for
        ' concentrates, peNDF in % of NDF. The NRC equations are used as they stand.
        For Each Feed As clsFeed In _FeedList
            If _kp.ContainsKey(Feed.ID) Then Continue For
            Dim ForageShare As Single = Share(Feed.Forage)
            Dim FeedKp As Single
            If _PsgRateEquation = "Dairy NRC" Then
                FeedKp = ForageShare * NRC_kpForage(Feed, DMI_BW) + (1 - ForageShare) * _kpConc
            Else
                Dim AfForage As Single = 100 / (Math.Max(Feed.peNDF, 0) + 70)
                Dim AfConc As Single = 100 / (Math.Max(Feed.peNDF, 0) + 90)
                FeedKp = ForageShare * _kpForage * AfForage + (1 - ForageShare) * _kpConc * AfConc
            End If
            _kp(Feed.ID) = Math.Max(FeedKp, 0)
        Next
    End Sub

    Private Function NRC_kpForage(ByVal Feed As clsFeed, ByVal DMI_BW As Single) As Single
        ' DMI_BW is g/kg BW, so X1 (% of BW) is a tenth of it.
        If Feed.DM < WetForageDM Then
            Return 3.054! + 0.614! * (DMI_BW / 10)
        Else
            Return NRC_kpDryForage(DMI_BW, Feed.NDF)
        End If
    End Function

    Private Function NRC_kpDryForage(ByVal DMI_BW As Single, ByVal NDF As Single) As Single
        Return 3.362! + 0.479! * (DMI_BW / 10) - 0.007! * ConcPercent() - 0.017! * NDF
    End Function

    Private Function NRC_kpConc(ByVal DMI_BW As Single) As Single
        Return 2.904! + 1.375! * (DMI_BW / 10) - 0.02! * ConcPercent()
    End Function

    Private Function ConcPercent() As Single
        If _TotalDMFed > 0 Then Return _Total_Conc_Intake / _TotalDMFed * 100
        Return 0
    End Function

    ''' <summary>
    ''' Ruminal pH from the diet peNDF (Pitt et al. 1996).
    ''' </summary>
    Private Sub CalcRumenpH()
        _pH = Math.Min(pH_Intercept + pH_peNDF_Slope * _peNDFConc * 100, pH_Max)
    End Sub

    ''' <summary>
    ''' Share of the CHO B3 kd left at the current pH: 1 at pH 6.2 or above, 6 % less for each 0.1
    ''' unit below, never below 0. Without the Pitt adjustment it is 1.
    ''' </summary>
    Private Function FibreRateFactor() As Single
        If Not _Use_Pitt_CHO_B3_kd_Adj OrElse _pH >= pH_FibreThreshold Then Return 1
        Return Math.Max(1 - pH_FibreLossPerUnit * (pH_FibreThreshold - _pH), 0)
    End Function

    ''' <summary>
    ''' Degraded and escaping amounts of every CHO and protein fraction of every feed, and the
    ''' energy-allowable bacterial yield they support (before the peNDF and peptide adjustments).
    ''' Soluble fractions (CHO A1 to A4, protein A and B1) leave with the liquid, the others with
    ''' the feed's particles (Tylutki et al. 2008, Anim Feed Sci Technol 143:174).
    ''' </summary>
    Private Sub CalcDegradation()
        Dim kpL As Single = _kpLiquid / 100
        ' The soluble N fractions pass at 0.20 /h when MVA_kp_Switch is on.
        Dim kpSolN As Single = kpL
        If _MVA_kp_Switch Then kpSolN = MVA_kp
        Dim B3Factor As Single = FibreRateFactor()

        For Each Feed As clsFeed In _FeedList
            Dim ID As String = Feed.ID
            ' A feed listed twice is counted once; the intake tables hold one entry per ID.
            If _RUCA1.ContainsKey(ID) Then Continue For
            Dim kpP As Single = TableValue(_kp, ID) / 100

            Dim kdB3 As Single = Feed.CHO_B3_kd / 100 * B3Factor
            Dim kdProtB3 As Single
            If _PrtB3kd = "CHO-B3" Then
                kdProtB3 = kdB3
            Else
                kdProtB3 = Feed.Prot_B3_kd / 100
            End If

            Dim RDCA1 As Single = DegradePool(_CHO_A1_Intake, _RUCA1, ID, Feed.CHO_A1_kd / 100, kpL)
            Dim RDCA2 As Single = DegradePool(_CHO_A2_Intake, _RUCA2, ID, Feed.CHO_A2_kd / 100, kpL)
            Dim RDCA3 As Single = DegradePool(_CHO_A3_Intake, _RUCA3, ID, Feed.CHO_A3_kd / 100, kpL)
            Dim RDCA4 As Single = DegradePool(_CHO_A4_Intake, _RUCA4, ID, Feed.CHO_A4_kd / 100, kpL)
            Dim RDCB1 As Single = DegradePool(_CHO_B1_Intake, _RUCB1, ID, Feed.CHO_B1_kd / 100, kpP)
            Dim RDCB2 As Single = DegradePool(_CHO_B2_Intake, _RUCB2, ID, Feed.CHO_B2_kd / 100, kpP)
            Dim RDCB3 As Single = DegradePool(_CHO_B3_Intake, _RUCB3, ID, kdB3, kpP)
            Dim RDCC As Single = DegradePool(_CHO_C_Intake, _RUCC, ID, Feed.CHO_C_kd / 100, kpP)
            Dim RDPA As Single = DegradePool(_Prot_A_Intake, _RUPA, ID, Feed.Prot_A_kd / 100, kpSolN)
            Dim RDPB1 As Single = DegradePool(_Prot_B1_Intake, _RUPB1, ID, Feed.Prot_B1_kd / 100, kpSolN)
            Dim RDPB2 As Single = DegradePool(_Prot_B2_Intake, _RUPB2, ID, Feed.Prot_B2_kd / 100, kpP)
            Dim RDPB3 As Single = DegradePool(_Prot_B3_Intake, _RUPB3, ID, kdProtB3, kpP)
            Dim RDPC As Single = DegradePool(_Prot_C_Intake, _RUPC, ID, Feed.Prot_C_kd / 100, kpP)

            _TotalRDCA1 += RDCA1
            _TotalRDCA2 += RDCA2
            _TotalRDCA3 += RDCA3
            _TotalRDCA4 += RDCA4
            _TotalRDCB1 += RDCB1
            _TotalRDCB2 += RDCB2
            _TotalPool_RDCB3 += RDCB3
            _TotalRDCC += RDCC
            _TotalRDPA += RDPA
            _TotalRDPB1 += RDPB1
            _TotalRDPB2 += RDPB2
            _TotalRDPB3 += RDPB3
            _TotalRDPC += RDPC

            _TotalRUPA += TableValue(_RUPA, ID)
            _TotalRUPB1 += TableValue(_RUPB1, ID)
            _TotalRUPB2 += TableValue(_RUPB2, ID)
            _TotalRUPB3 += TableValue(_RUPB3, ID)
            _TotalRUPC += TableValue(_RUPC, ID)

            _CHO_Intake += TableValue(_CHO_A1_Intake, ID) + TableValue(_CHO_A2_Intake, ID) + TableValue(_CHO_A3_Intake, ID) + _
                           TableValue(_CHO_A4_Intake, ID) + TableValue(_CHO_B1_Intake, ID) + TableValue(_CHO_B2_Intake, ID) + _
                           TableValue(_CHO_B3_Intake, ID) + TableValue(_CHO_C_Intake, ID)
            _Protein_Intake += TableValue(_Prot_A_Intake, ID) + TableValue(_Prot_B1_Intake, ID) + TableValue(_Prot_B2_Intake, ID) + _
                               TableValue(_Prot_B3_Intake, ID) + TableValue(_Prot_C_Intake, ID)

            ' Energy-allowable yields (Russell et al. 1992): the FC bacteria grow on the fibre
            ' (B3; C has no kd), the NFC bacteria on the organic acids, sugar, starch and soluble
            ' fibre (A2 to B2; the silage VFA in A1 are not fermented). Each fraction gives
            ' Y × RD, with Y from its own kd.
            _Total_EnergyAllow_FCBact += MicrobialYield(_kmFC, kdB3, _YldFC_Default) * RDCB3
            _Total_EnergyAllow_NFCBact += MicrobialYield(_kmNFC, Feed.CHO_A2_kd / 100, _YldNFC_Default) * RDCA2 + _
                                          MicrobialYield(_kmNFC, Feed.CHO_A3_kd / 100, _YldNFC_Default) * RDCA3 + _
                                          MicrobialYield(_kmNFC, Feed.CHO_A4_kd / 100, _YldNFC_Default) * RDCA4 + _
                                          MicrobialYield(_kmNFC, Feed.CHO_B1_kd / 100, _YldNFC_Default) * RDCB1 + _
                                          MicrobialYield(_kmNFC, Feed.CHO_B2_kd / 100, _YldNFC_Default) * RDCB2
        Next

        _CHO_Degraded = _TotalRDCA1 + _TotalRDCA2 + _TotalRDCA3 + _TotalRDCA4 + _TotalRDCB1 + _TotalRDCB2 + _TotalPool_RDCB3 + _TotalRDCC
        _Protein_Degraded = _TotalRDPA + _TotalRDPB1 + _TotalRDPB2 + _TotalRDPB3 + _TotalRDPC
        _CHO_Escape = _CHO_Intake - _CHO_Degraded
        _Protein_Escape = _TotalRUPA + _TotalRUPB1 + _TotalRUPB2 + _TotalRUPB3 + _TotalRUPC
        _Total_FermentableCHO = _CHO_Degraded
    End Sub

    ''' <summary>
    ''' First-order competition between digestion and passage: of an intake I, I × kd / (kd + kp)
    ''' is degraded and the rest escapes into EscapeTable. Rates are per hour. Returns the amount
    ''' degraded.
    ''' </summary>
    Private Function DegradePool(ByVal IntakeTable As Collections.Hashtable, ByVal EscapeTable As Collections.Hashtable, _
                                 ByVal ID As String, ByVal kd As Single, ByVal kp As Single) As Single
        Dim Intake As Single = TableValue(IntakeTable, ID)
        Dim Degraded As Single = Intake * CompetingFraction(kd, kp)
        EscapeTable(ID) = Intake - Degraded
        Return Degraded
    End Function

    ''' <summary>
    ''' Share of a pool taken by a process of rate k that competes with passage kp: k / (k + kp).
    ''' 0 when k is 0; 1 when kp is 0 and k is not.
    ''' </summary>
    Private Shared Function CompetingFraction(ByVal k As Single, ByVal kp As Single) As Single
        If k <= 0 Then Return 0
        Return k / (k + Math.Max(kp, 0))
    End Function

    ''' <summary>
    ''' Russell et al. (1992): 1/Y = km/kd + 1/YG, with km the maintenance (g CHO/g cells/h), kd the
    ''' digestion rate of the CHO (/h) and YG the maximum yield (g cells/g CHO). 0 for kd or YG of 0.
    ''' </summary>
    Private Shared Function MicrobialYield(ByVal km As Single, ByVal kd As Single, ByVal YG As Single) As Single
        If kd <= 0 OrElse YG <= 0 Then Return 0
        Return 1 / (Math.Max(km, 0) / kd + 1 / YG)
    End Function

    ''' <summary>
    ''' Adjusts the energy-allowable yields for peNDF and peptides, works out peptide uptake and the
    ''' rumen N and NH3 balance, and limits the yields to the N available.
    ''' </summary>
    Private Sub CalcMicrobialGrowth()
        ' peNDF below 20 % of DM lowers both yields 2.5 % per percentage unit (Fox et al. 2004).
        Dim peNDFPct As Single = _peNDFConc * 100
        Dim peNDFFactor As Single = 1
        If peNDFPct < peNDF_Threshold Then peNDFFactor = Math.Max(1 - (peNDF_Threshold - peNDFPct) * peNDF_YieldLoss, 0)

        ' Peptides: the true protein degraded (B1 to B3) and the NFC fermented (A2 to B2).
        Dim RDPeptide As Single = _TotalRDPB1 + _TotalRDPB2 + _TotalRDPB3
        Dim RDNFC As Single = _TotalRDCA2 + _TotalRDCA3 + _TotalRDCA4 + _TotalRDCB1 + _TotalRDCB2

        ' Version 5 peptide model (Russell et al. 1992): NFC yield bonus, IMP (%) = exp(0.404 ×
        ' ln(ratio%) + 1.942), ratio = peptides / (peptides + NFC) held at 14 % at most, and the
        ' bonus at 18.7 % at most.
        Dim PeptideBonus As Single = 0
        If _UseVersion5PeptideModel AndAlso RDPeptide > 0 Then
            Dim PepRatio As Single = Math.Min(RDPeptide / (RDPeptide + RDNFC), PeptideRatioMax)
            PeptideBonus = CSng(Math.Min(Math.Exp(0.404 * Math.Log(PepRatio * 100) + 1.942), PeptideYieldBonusMax))
        End If

        _Total_EnergyAllow_FCBact *= peNDFFactor
        _Total_EnergyAllow_NFCBact *= peNDFFactor * (1 + PeptideBonus / 100)

        Dim NFeed As Single = _N_Feed_Constant
        Dim NMicro As Single = _N_Micro_Constant
        If NFeed <= 0 OrElse NMicro <= 0 Then Exit Sub

        ' N in the bacteria the energy supply allows, and their peptide and NH3 needs. NFC bacteria
        ' take NFC_Peptide_N_To_NFCBact_N of their N from peptides, FC bacteria use NH3 only
        ' (Russell et al. 1992).
        Dim FC_N_Need As Single = _Total_EnergyAllow_FCBact * _FC_Micro_CP / NMicro
        Dim NFC_N_Need As Single = _Total_EnergyAllow_NFCBact * _NFC_Micro_CP / NMicro
        _PepRequired = NFC_N_Need * Math.Max(Math.Min(_NFC_Peptide_N_To_NFCBact_N, 1), 0)

        ' Peptide uptake: the NFC bacteria in the rumen (their daily yield over the hourly liquid
        ' passage, as cells) take up 0.07 g peptide per g cells per hour, 34 % less with an
        ' ionophore; no more than the peptides degraded.
        Dim UptakeRate As Single = PeptideUptakeRate
        If InStr(1, _Additive & "", "Ionophore", CompareMethod.Text) > 0 Then UptakeRate *= (1 - IonophorePeptideCut)
        Dim NFCCells As Single = 0
        If _kpLiquid > 0 Then NFCCells = (_Total_EnergyAllow_NFCBact / 24) / (_kpLiquid / 100)
        Dim RDPeptide_N As Single = RDPeptide / NFeed
        _PepUptake = Math.Min(UptakeRate * NFCCells * 24 / NFeed, RDPeptide_N)

        ' Peptide N the bacteria take in; the remaining degraded peptide N is deaminated to NH3.
        Dim PeptideUsed As Single = Math.Min(_PepUptake, _PepRequired)
        _N_Intake = _Total_CP_Intake * 1000 / NFeed
        _Diet_NH3 = _TotalRDPA / NFeed
        _Peptide_NH3 = RDPeptide_N - PeptideUsed
        ' Urea N recycled to the rumen, NRC (1996, Nutrient Requirements of Beef Cattle): % of N
        ' intake = 121.7 − 12.01 CP + 0.3235 CP², CP in % of DM; held between 0 and 100 %.
        Dim CPPct As Single = _DietCPConc * 100
        Dim RecycledPct As Single = Math.Max(Math.Min(121.7! - 12.01! * CPPct + 0.3235! * CPPct * CPPct, 100), 0)
        _Recycled_NH3 = _N_Intake * RecycledPct / 100
        _NH3_Supply = _Diet_NH3 + _Recycled_NH3 + _Peptide_NH3

        ' The NFC bacteria take their NH3 first; what is left is available to the FC bacteria.
        _NFCBact_NH3_Required = NFC_N_Need - PeptideUsed
        _FCBact_NH3_Required = FC_N_Need
        _NH3_Required = _FCBact_NH3_Required + _NFCBact_NH3_Required
        _FCBact_NH3_Available = Math.Max(_NH3_Supply - _NFCBact_NH3_Required, 0)
        _FCBact_NH3_Balance = _FCBact_NH3_Available - _FCBact_NH3_Required
        If _NH3_Required > 0 Then _perNH3Req = _NH3_Supply / _NH3_Required * 100
        If _PepRequired > 0 Then _perPepReq = _PepUptake / _PepRequired * 100

        _Total_N_Available = _Protein_Degraded / NFeed + _Recycled_NH3
        _Total_N_Required = FC_N_Need + NFC_N_Need
        _Total_N_Balance = _Total_N_Available - _Total_N_Required
        Dim CellCP As Single = _NFC_Micro_CP
        If _Total_EnergyAllow_FCBact + _Total_EnergyAllow_NFCBact > 0 Then
            CellCP = (_Total_EnergyAllow_FCBact * _FC_Micro_CP + _Total_EnergyAllow_NFCBact * _NFC_Micro_CP) / _
                     (_Total_EnergyAllow_FCBact + _Total_EnergyAllow_NFCBact)
        End If
        If CellCP > 0 Then _N_Allowable_Bact = _Total_N_Available * NMicro / CellCP

        ' Yields the N allows: NFC bacteria are cut in proportion when peptides and NH3 do not
        ' cover their N; FC bacteria get no more than the NH3 left for them supports.
        _TotalNFCBact = _Total_EnergyAllow_NFCBact
        If NFC_N_Need > 0 Then
            Dim NFC_N_Got As Single = PeptideUsed + Math.Min(_NH3_Supply, _NFCBact_NH3_Required)
            If NFC_N_Got < NFC_N_Need Then _TotalNFCBact = _Total_EnergyAllow_NFCBact * NFC_N_Got / NFC_N_Need
        End If
        _TotalFCBact = _Total_EnergyAllow_FCBact
        If _FC_Micro_CP > 0 Then _TotalFCBact = Math.Min(_Total_EnergyAllow_FCBact, _FCBact_NH3_Available * NMicro / _FC_Micro_CP)

        _Bact_NFC_N = _TotalNFCBact * _NFC_Micro_CP / NMicro
        _Bacterial_N = _Bact_NFC_N + _TotalFCBact * _FC_Micro_CP / NMicro
    End Sub

    ''' <summary>
    ''' The bacteria formed all flow out of the rumen; their parts follow the cell composition.
    ''' </summary>
    Private Sub CalcMicrobialComposition()
        Dim FCCP As Single = _TotalFCBact * _FC_Micro_CP
        _FC_RE_TP = FCCP * _FC_Micro_TP
        _FC_RE_CW = FCCP * _FC_Micro_CellWall
        _FC_RE_NA = FCCP * _FC_Micro_NA
        _FC_RE_CHO = _TotalFCBact * _FC_Micro_CHO
        _FC_RE_Sugar = _FC_RE_CHO * _FC_Micro_Sugar
        _FC_RE_StarchLike = _FC_RE_CHO * _FC_Micro_StarchLike
        _FC_RE_EE = _TotalFCBact * _FC_Micro_Fat
        _FC_RE_Ash = _TotalFCBact * _FC_Micro_Ash

        Dim NFCCP As Single = _TotalNFCBact * _NFC_Micro_CP
        _NFC_RE_TP = NFCCP * _NFC_Micro_TP
        _NFC_RE_CW = NFCCP * _NFC_Micro_CellWall
        _NFC_RE_NA = NFCCP * _NFC_Micro_NA
        _NFC_RE_CHO = _TotalNFCBact * _NFC_Micro_CHO
        _NFC_RE_Sugar = _NFC_RE_CHO * _NFC_Micro_Sugar
        _NFC_RE_StarchLike = _NFC_RE_CHO * _NFC_Micro_StarchLike
        _NFC_RE_EE = _TotalNFCBact * _NFC_Micro_Fat
        _NFC_RE_Ash = _TotalNFCBact * _NFC_Micro_Ash

        _Micro_RE_TP = _FC_RE_TP + _NFC_RE_TP
        _Micro_RE_CW = _FC_RE_CW + _NFC_RE_CW
        _Micro_RE_CHO = _FC_RE_CHO + _NFC_RE_CHO
        _Micro_RE_EE = _FC_RE_EE + _NFC_RE_EE
        _Micro_RE_Ash = _FC_RE_Ash + _NFC_RE_Ash

        ' Ash is not fermented; what "disappears" from the feed ash in the rumen is the ash taken
        ' into the bacteria, no more than the ash eaten.
        _Ash_Degraded = Math.Min(_Micro_RE_Ash, Math.Max(_Total_Ash_Intake, 0))
    End Sub

    ''' <summary>
    ''' Lipid model after Moate et al. (2004, Anim Feed Sci Technol 112:79): feed lipid is glycerol,
    ''' pigment and ten fatty acids. Per feed, a share kl / (kl + kp) of the fatty acids is lipolysed
    ''' (kl = Feed.LipolysisRate). The free unsaturated acids are then biohydrogenated step by step,
    ''' C18:3 → C18:2 → trans C18:1 → C18:0, cis C18:1 → C18:0 and C16:1 → C16:0, each step
    ''' competing with passage, kb / (kb + kp). Biohyd_X holds the free acid X of feed origin that
    ''' leaves the rumen (lipolysed and not hydrogenated, plus formed from the acids above it);
    ''' the duodenal flow of X from a feed is then Intake_X × (1 − Lipolysis) + Biohyd_X.
    ''' </summary>
    Private Sub CalcLipids()
        ' kb = A × (1 + U)^(−B) (%/h), U = dietary unsaturated fatty acids (g/kg DM). The code names
        ' A the fastest rate and B the slowing term but not the form; this form is assumed: with B
        ' = 0 the rate is A, and rising intakes of unsaturated acids slow biohydrogenation, as
        ' Moate et al. (2004) describe.
        Dim Unsat As Single = (_Total_C16_1_Intake + _Total_C18_1_Trans_Intake + _Total_C18_1_Cis_Intake + _
                               _Total_C18_2_Intake + _Total_C18_3_Intake) / _TotalDMFed
        Dim kb161 As Single = BiohydRate(_Kb161_A, _Kb161_B, Unsat)
        Dim kb181t As Single = BiohydRate(_Kb181_Trans_A, _Kb181_Trans_B, Unsat)
        Dim kb181c As Single = BiohydRate(_Kb181_Cis_A, _Kb181_Cis_B, Unsat)
        Dim kb182 As Single = BiohydRate(_Kb182_A, _Kb182_B, Unsat)
        Dim kb183 As Single = BiohydRate(_Kb183_A, _Kb183_B, Unsat)

        For Each Feed As clsFeed In _FeedList
            Dim ID As String = Feed.ID
            If _Lipolysis.ContainsKey(ID) Then Continue For
            Dim kpP As Single = TableValue(_kp, ID) / 100

            Dim L As Single = CompetingFraction(Feed.LipolysisRate / 100, kpP)
            _Lipolysis(ID) = L

            ' Lipolysed (free) acids of this feed.
            Dim F120 As Single = TableValue(_C12_0_Intake, ID) * L
            Dim F140 As Single = TableValue(_C14_0_Intake, ID) * L
            Dim F160 As Single = TableValue(_C16_0_Intake, ID) * L
            Dim F161 As Single = TableValue(_C16_1_Intake, ID) * L
            Dim F180 As Single = TableValue(_C18_0_Intake, ID) * L
            Dim F181t As Single = TableValue(_C18_1_Trans_Intake, ID) * L
            Dim F181c As Single = TableValue(_C18_1_Cis_Intake, ID) * L
            Dim F182 As Single = TableValue(_C18_2_Intake, ID) * L
            Dim F183 As Single = TableValue(_C18_3_Intake, ID) * L
            Dim FOther As Single = TableValue(_OtherLipid_Intake, ID) * L

            _Total_Lipolysis_C12_0 += F120
            _Total_Lipolysis_C14_0 += F140
            _Total_Lipolysis_C16_0 += F160
            _Total_Lipolysis_C16_1 += F161
            _Total_Lipolysis_C18_0 += F180
            _Total_Lipolysis_C18_1_Trans += F181t
            _Total_Lipolysis_C18_1_Cis += F181c
            _Total_Lipolysis_C18_2 += F182
            _Total_Lipolysis_C18_3 += F183
            _Total_Lipolysis_Other += FOther
            _Total_Lipolysis_RumenFFA += TableValue(_IntTFA, ID) * L

            ' Stepwise biohydrogenation, each step against this feed's particle passage.
            Dim To182 As Single = F183 * CompetingFraction(kb183, kpP)
            Dim Pool182 As Single = F182 + To182
            Dim To181t As Single = Pool182 * CompetingFraction(kb182, kpP)
            Dim Pool181t As Single = F181t + To181t
            Dim To180 As Single = Pool181t * CompetingFraction(kb181t, kpP) + F181c * CompetingFraction(kb181c, kpP)
            Dim To160 As Single = F161 * CompetingFraction(kb161, kpP)

            _Biohyd_C12_0(ID) = F120
            _Biohyd_C14_0(ID) = F140
            _Biohyd_C16_0(ID) = F160 + To160
            _Biohyd_C16_1(ID) = F161 - To160
            _Biohyd_C18_0(ID) = F180 + To180
            _Biohyd_C18_1_Trans(ID) = Pool181t - Pool181t * CompetingFraction(kb181t, kpP)
            _Biohyd_C18_1_Cis(ID) = F181c - F181c * CompetingFraction(kb181c, kpP)
            _Biohyd_C18_2(ID) = Pool182 - To181t
            _Biohyd_C18_3(ID) = F183 - To182
            _Biohyd_Other(ID) = FOther

            ' Glycerol and pigment degraded at their own rates; the fatty acids (EE less glycerol
            ' and pigment) at Fat_kd, which clsGIT supplies as 0.
            Dim Glycerol As Single = TableValue(_Glycerol_Intake, ID)
            Dim Pigment As Single = TableValue(_Pigment_Intake, ID)
            Dim GlycerolDeg As Single = Glycerol * CompetingFraction(_Glycerol_Rumen_kd / 100, kpP)
            Dim PigmentDeg As Single = Pigment * CompetingFraction(_Pigment_Rumen_kd / 100, kpP)
            Dim OtherEE As Single = Math.Max(TableValue(_EE_Intake, ID) - Glycerol - Pigment, 0)
            _Glycerol_Degraded(ID) = GlycerolDeg
            _Pigment_Degraded(ID) = PigmentDeg
            _EE_RumenDeg(ID) = GlycerolDeg + PigmentDeg + OtherEE * CompetingFraction(TableValue(_Fat_kd, ID) / 100, kpP)
            _EE_Degraded += TableValue(_EE_RumenDeg, ID)
        Next

        ' De novo synthesis by the bacteria: Denovo_X_FtCHO g per kg of CHO fermented, lowered by
        ' dietary fatty acids as exp(−Denovo_X_RumenFA × FA% of DM). The names give the two terms;
        ' the exponential form is assumed (Moate et al. 2004: de novo synthesis falls as dietary
        ' fat rises). The total is kept within the bacterial fat.
        Dim FermentedKg As Single = _Total_FermentableCHO / 1000
        Dim DietFAPct As Single = (_Total_C12_0_Intake + _Total_C14_0_Intake + _Total_C16_0_Intake + _Total_C16_1_Intake + _
                                   _Total_C18_0_Intake + _Total_C18_1_Trans_Intake + _Total_C18_1_Cis_Intake + _
                                   _Total_C18_2_Intake + _Total_C18_3_Intake + _Total_OtherLipid_Intake) / (_TotalDMFed * 1000) * 100
        _Total_Denovo_C16_0 = Denovo(_Denovo_C16_0_FtCHO, _Denovo_C16_0_RumenFA, FermentedKg, DietFAPct)
        _Total_Denovo_C16_1 = Denovo(_Denovo_C16_1_FtCHO, _Denovo_C16_1_RumenFA, FermentedKg, DietFAPct)
        _Total_Denovo_C18_0 = Denovo(_Denovo_C18_0_FtCHO, _Denovo_C18_0_RumenFA, FermentedKg, DietFAPct)
        _Total_Denovo_Other = Denovo(_Denovo_Other_FtCHO, _Denovo_Other_RumenFA, FermentedKg, DietFAPct)
        Dim DenovoSum As Single = _Total_Denovo_C16_0 + _Total_Denovo_C16_1 + _Total_Denovo_C18_0 + _Total_Denovo_Other
        If DenovoSum > _Micro_RE_EE Then
            Dim Scale As Single = 0
            If DenovoSum > 0 Then Scale = _Micro_RE_EE / DenovoSum
            _Total_Denovo_C16_0 *= Scale
            _Total_Denovo_C16_1 *= Scale
            _Total_Denovo_C18_0 *= Scale
            _Total_Denovo_Other *= Scale
        End If
    End Sub

    Private Shared Function BiohydRate(ByVal A As Single, ByVal B As Single, ByVal Unsat As Single) As Single
        ' Returns the rate per hour.
        Return CSng(Math.Max(A, 0) * (1 + Math.Max(Unsat, 0)) ^ (-Math.Max(B, 0))) / 100
    End Function

    Private Shared Function Denovo(ByVal FtCHO As Single, ByVal RumenFA As Single, ByVal FermentedKg As Single, ByVal DietFAPct As Single) As Single
        Return CSng(Math.Max(FtCHO, 0) * FermentedKg * Math.Exp(-Math.Max(RumenFA, 0) * DietFAPct))
    End Function

    ''' <summary>
    ''' Fermented shares of the diet and of each CHO kind (fractions; the reports multiply by 100).
    ''' </summary>
    Private Sub CalcFermentationSummaries()
        Dim DMg As Single = _TotalDMFed * 1000
        Dim NDF As Single = _Total_CHO_B3_Intake + _Total_CHO_C_Intake
        Dim NDFFermented As Single = _TotalPool_RDCB3 + _TotalRDCC
        Dim Starch, SolFiber, Sugar As Single
        For Each ID As String In _RUCA1.Keys
            Starch += TableValue(_CHO_B1_Intake, ID)
            SolFiber += TableValue(_CHO_B2_Intake, ID)
            Sugar += TableValue(_CHO_A4_Intake, ID)
        Next
        _CHO_Ferm_perDM = Ratio(_Total_FermentableCHO, DMg)
        _CHO_Ferm_perCHO = Ratio(_Total_FermentableCHO, _CHO_Intake)
        _NDF_Ferm_perDM = Ratio(NDFFermented, DMg)
        _NDF_Ferm_perNDF = Ratio(NDFFermented, NDF)
        _Starch_Ferm_perDM = Ratio(_TotalRDCB1, DMg)
        _Starch_Ferm_perStarch = Ratio(_TotalRDCB1, Starch)
        _SolFiber_Ferm_perDM = Ratio(_TotalRDCB2, DMg)
        _SolFiber_Ferm_perSolFiber = Ratio(_TotalRDCB2, SolFiber)
        _Sugar_Ferm_perDM = Ratio(_TotalRDCA4, DMg)
        _Sugar_Ferm_perSugar = Ratio(_TotalRDCA4, Sugar)
    End Sub

    Private Shared Function Ratio(ByVal Part As Single, ByVal Whole As Single) As Single
        If Whole > 0 Then Return Part / Whole
        Return 0
    End Function

    ''' <summary>
    ''' Forage (or any percent of DM) as a share from 0 to 1.
    ''' </summary>
    Private Shared Function Share(ByVal Percent As Single) As Single
        Return Math.Max(Math.Min(Percent / 100, 1), 0)
    End Function

    ''' <summary>
    ''' A per-feed value as Single; 0 when the table is missing, the feed is not in it or the entry
    ''' is empty.
    ''' </summary>
    Private Shared Function TableValue(ByVal Table As Collections.Hashtable, ByVal ID As String) As Single
        If IsNothing(Table) OrElse IsNothing(ID) Then Return 0
        Dim Value As Object = Table(ID)
        If IsNothing(Value) Then Return 0
        Return CSng(Value)
    End Function

    Private Shared Function CopyTable(ByVal Table As Collections.Hashtable) As Collections.Hashtable
        If IsNothing(Table) Then Return Nothing
        Return New Collections.Hashtable(Table)
    End Function

    Private Shared Function CopyList(ByVal List As Collections.ArrayList) As Collections.ArrayList
        If IsNothing(List) Then Return New Collections.ArrayList
        Return New Collections.ArrayList(List)
    End Function

    Private Sub MakeResultTables()
        _kp = New Collections.Hashtable
        _RUCA1 = New Collections.Hashtable
        _RUCA2 = New Collections.Hashtable
        _RUCA3 = New Collections.Hashtable
        _RUCA4 = New Collections.Hashtable
        _RUCB1 = New Collections.Hashtable
        _RUCB2 = New Collections.Hashtable
        _RUCB3 = New Collections.Hashtable
        _RUCC = New Collections.Hashtable
        _RUPA = New Collections.Hashtable
        _RUPB1 = New Collections.Hashtable
        _RUPB2 = New Collections.Hashtable
        _RUPB3 = New Collections.Hashtable
        _RUPC = New Collections.Hashtable
        _EE_RumenDeg = New Collections.Hashtable
        _Lipolysis = New Collections.Hashtable
        _Biohyd_C12_0 = New Collections.Hashtable
        _Biohyd_C14_0 = New Collections.Hashtable
        _Biohyd_C16_0 = New Collections.Hashtable
        _Biohyd_C16_1 = New Collections.Hashtable
        _Biohyd_C18_0 = New Collections.Hashtable
        _Biohyd_C18_1_Trans = New Collections.Hashtable
        _Biohyd_C18_1_Cis = New Collections.Hashtable
        _Biohyd_C18_2 = New Collections.Hashtable
        _Biohyd_C18_3 = New Collections.Hashtable
        _Biohyd_Other = New Collections.Hashtable
        _Glycerol_Degraded = New Collections.Hashtable
        _Pigment_Degraded = New Collections.Hashtable
    End Sub

    ''' <summary>
    ''' Empties every result table (keeping the objects) and sets every result to 0.
    ''' </summary>
    Private Sub ResetResults()
        _kp.Clear()
        _RUCA1.Clear()
        _RUCA2.Clear()
        _RUCA3.Clear()
        _RUCA4.Clear()
        _RUCB1.Clear()
        _RUCB2.Clear()
        _RUCB3.Clear()
        _RUCC.Clear()
        _RUPA.Clear()
        _RUPB1.Clear()
        _RUPB2.Clear()
        _RUPB3.Clear()
        _RUPC.Clear()
        _EE_RumenDeg.Clear()
        _Lipolysis.Clear()
        _Biohyd_C12_0.Clear()
        _Biohyd_C14_0.Clear()
        _Biohyd_C16_0.Clear()
        _Biohyd_C16_1.Clear()
        _Biohyd_C18_0.Clear()
        _Biohyd_C18_1_Trans.Clear()
        _Biohyd_C18_1_Cis.Clear()
        _Biohyd_C18_2.Clear()
        _Biohyd_C18_3.Clear()
        _Biohyd_Other.Clear()
        _Glycerol_Degraded.Clear()
        _Pigment_Degraded.Clear()
        _pH = 0
        _kpForage = 0
        _kpConc = 0
        _kpLiquid = 0
        _CHO_Intake = 0
        _Protein_Intake = 0
        _CHO_Degraded = 0
        _Protein_Degraded = 0
        _CHO_Escape = 0
        _Protein_Escape = 0
        _EE_Degraded = 0
        _Ash_Degraded = 0
        _Total_FermentableCHO = 0
        _TotalRUPA = 0
        _TotalRUPB1 = 0
        _TotalRUPB2 = 0
        _TotalRUPB3 = 0
        _TotalRUPC = 0
        _TotalRDCA1 = 0
        _TotalRDCA2 = 0
        _TotalRDCA3 = 0
        _TotalRDCA4 = 0
        _TotalRDCB1 = 0
        _TotalRDCB2 = 0
        _TotalPool_RDCB3 = 0
        _TotalRDCC = 0
        _TotalRDPA = 0
        _TotalRDPB1 = 0
        _TotalRDPB2 = 0
        _TotalRDPB3 = 0
        _TotalRDPC = 0
        _CHO_Ferm_perDM = 0
        _CHO_Ferm_perCHO = 0
        _NDF_Ferm_perDM = 0
        _NDF_Ferm_perNDF = 0
        _Starch_Ferm_perDM = 0
        _Starch_Ferm_perStarch = 0
        _SolFiber_Ferm_perDM = 0
        _SolFiber_Ferm_perSolFiber = 0
        _Sugar_Ferm_perDM = 0
        _Sugar_Ferm_perSugar = 0
        _Total_EnergyAllow_FCBact = 0
        _Total_EnergyAllow_NFCBact = 0
        _TotalFCBact = 0
        _TotalNFCBact = 0
        _N_Allowable_Bact = 0
        _Bact_NFC_N = 0
        _Bacterial_N = 0
        _FC_RE_TP = 0
        _FC_RE_CW = 0
        _FC_RE_NA = 0
        _FC_RE_Sugar = 0
        _FC_RE_StarchLike = 0
        _FC_RE_CHO = 0
        _FC_RE_EE = 0
        _FC_RE_Ash = 0
        _NFC_RE_TP = 0
        _NFC_RE_CW = 0
        _NFC_RE_NA = 0
        _NFC_RE_Sugar = 0
        _NFC_RE_StarchLike = 0
        _NFC_RE_CHO = 0
        _NFC_RE_EE = 0
        _NFC_RE_Ash = 0
        _Micro_RE_TP = 0
        _Micro_RE_CW = 0
        _Micro_RE_CHO = 0
        _Micro_RE_EE = 0
        _Micro_RE_Ash = 0
        _N_Intake = 0
        _Diet_NH3 = 0
        _Recycled_NH3 = 0
        _Peptide_NH3 = 0
        _NH3_Supply = 0
        _NH3_Required = 0
        _perNH3Req = 0
        _FCBact_NH3_Required = 0
        _FCBact_NH3_Available = 0
        _FCBact_NH3_Balance = 0
        _NFCBact_NH3_Required = 0
        _PepUptake = 0
        _PepRequired = 0
        _perPepReq = 0
        _Total_N_Available = 0
        _Total_N_Required = 0
        _Total_N_Balance = 0
        _Total_Lipolysis_C12_0 = 0
        _Total_Lipolysis_C14_0 = 0
        _Total_Lipolysis_C16_0 = 0
        _Total_Lipolysis_C16_1 = 0
        _Total_Lipolysis_C18_0 = 0
        _Total_Lipolysis_C18_1_Trans = 0
        _Total_Lipolysis_C18_1_Cis = 0
        _Total_Lipolysis_C18_2 = 0
        _Total_Lipolysis_C18_3 = 0
        _Total_Lipolysis_Other = 0
        _Total_Lipolysis_RumenFFA = 0
        _Total_Denovo_C16_0 = 0
        _Total_Denovo_C16_1 = 0
        _Total_Denovo_C18_0 = 0
        _Total_Denovo_Other = 0
    End Sub

    ''' <summary>
    ''' With no DM fed, each feed of the list still gets a 0 entry in every per-feed table.
    ''' </summary>
    Private Sub FillZeroEntries()
        If IsNothing(_FeedList) Then Exit Sub
        For Each Feed As clsFeed In _FeedList
            For Each Table As Collections.Hashtable In New Collections.Hashtable() {_kp, _RUCA1, _RUCA2, _RUCA3, _RUCA4, _RUCB1, _RUCB2, _RUCB3, _RUCC, _RUPA, _RUPB1, _
                    _RUPB2, _RUPB3, _RUPC, _EE_RumenDeg, _Lipolysis, _Biohyd_C12_0, _Biohyd_C14_0, _Biohyd_C16_0, _
                    _Biohyd_C16_1, _Biohyd_C18_0, _Biohyd_C18_1_Trans, _Biohyd_C18_1_Cis, _Biohyd_C18_2, _
                    _Biohyd_C18_3, _Biohyd_Other, _Glycerol_Degraded, _Pigment_Degraded}
                Table(Feed.ID) = 0.0!
            Next
        Next
    End Sub
#End Region

#Region "Properties"
    ''' <summary>
    ''' Diet peNDF as a fraction of DM, as passed in.
    ''' </summary>
    Public ReadOnly Property peNDFConc() As Single
        Get
            Return _peNDFConc
        End Get
    End Property
    ''' <summary>
    ''' Ash intake (g/d), as passed in.
    ''' </summary>
    Public ReadOnly Property Ash_Intake() As Single
        Get
            Return _Total_Ash_Intake
        End Get
    End Property
    ''' <summary>
    ''' EE intake (g/d), as passed in. The per-feed EE table passed in is not returned here.
    ''' </summary>
    Public ReadOnly Property EE_Intake() As Single
        Get
            Return _Total_EE_Intake
        End Get
    End Property

#Region "Rumen Conditions and Passage"
    ''' <summary>
    ''' Ruminal pH (Pitt et al. 1996)
    ''' </summary>
    Public ReadOnly Property pH() As Single
        Get
            Return _pH
        End Get
    End Property
    ''' <summary>
    ''' Passage rate of forage particles (%/h)
    ''' </summary>
    Public ReadOnly Property kpForage() As Single
        Get
            Return _kpForage
        End Get
    End Property
    ''' <summary>
    ''' Passage rate of concentrate particles (%/h)
    ''' </summary>
    Public ReadOnly Property kpConc() As Single
        Get
            Return _kpConc
        End Get
    End Property
    ''' <summary>
    ''' Passage rate of the liquid phase (%/h)
    ''' </summary>
    Public ReadOnly Property kpLiquid() As Single
        Get
            Return _kpLiquid
        End Get
    End Property
    ''' <summary>
    ''' Feed ID -> particle passage rate of that feed after the particle-size adjustment (%/h)
    ''' </summary>
    Public ReadOnly Property kp() As Collections.Hashtable
        Get
            Return _kp
        End Get
    End Property
#End Region

#Region "Intakes and Rumen Totals"
    ''' <summary>
    ''' CHO intake, sum of the A1 to C fractions (g/d)
    ''' </summary>
    Public ReadOnly Property CHO_Intake() As Single
        Get
            Return _CHO_Intake
        End Get
    End Property
    ''' <summary>
    ''' CP intake, sum of the protein A to C fractions (g/d)
    ''' </summary>
    Public ReadOnly Property Protein_Intake() As Single
        Get
            Return _Protein_Intake
        End Get
    End Property
    ''' <summary>
    ''' CHO degraded in the rumen (g/d)
    ''' </summary>
    Public ReadOnly Property CHO_Degraded() As Single
        Get
            Return _CHO_Degraded
        End Get
    End Property
    ''' <summary>
    ''' Protein degraded in the rumen, RDP (g/d)
    ''' </summary>
    Public ReadOnly Property Protein_Degraded() As Single
        Get
            Return _Protein_Degraded
        End Get
    End Property
    ''' <summary>
    ''' CHO escaping the rumen (g/d)
    ''' </summary>
    Public ReadOnly Property CHO_Escape() As Single
        Get
            Return _CHO_Escape
        End Get
    End Property
    ''' <summary>
    ''' Protein escaping the rumen, RUP (g/d)
    ''' </summary>
    Public ReadOnly Property Protein_Escape() As Single
        Get
            Return _Protein_Escape
        End Get
    End Property
    ''' <summary>
    ''' EE disappearing in the rumen (g/d)
    ''' </summary>
    Public ReadOnly Property EE_Degraded() As Single
        Get
            Return _EE_Degraded
        End Get
    End Property
    ''' <summary>
    ''' Feed ash taken into bacterial cells in the rumen (g/d)
    ''' </summary>
    Public ReadOnly Property Ash_Degraded() As Single
        Get
            Return _Ash_Degraded
        End Get
    End Property
    ''' <summary>
    ''' CHO fermented in the rumen (g/d)
    ''' </summary>
    Public ReadOnly Property Total_FermentableCHO() As Single
        Get
            Return _Total_FermentableCHO
        End Get
    End Property
#End Region

#Region "Escaping Fractions by Feed"
    ''' <summary>
    ''' Feed ID -> CHO A1 escaping the rumen (g/d)
    ''' </summary>
    Public ReadOnly Property RUCA1() As Collections.Hashtable
        Get
            Return _RUCA1
        End Get
    End Property
    ''' <summary>
    ''' Feed ID -> CHO A2 escaping the rumen (g/d)
    ''' </summary>
    Public ReadOnly Property RUCA2() As Collections.Hashtable
        Get
            Return _RUCA2
        End Get
    End Property
    ''' <summary>
    ''' Feed ID -> CHO A3 escaping the rumen (g/d)
    ''' </summary>
    Public ReadOnly Property RUCA3() As Collections.Hashtable
        Get
            Return _RUCA3
        End Get
    End Property
    ''' <summary>
    ''' Feed ID -> CHO A4 escaping the rumen (g/d)
    ''' </summary>
    Public ReadOnly Property RUCA4() As Collections.Hashtable
        Get
            Return _RUCA4
        End Get
    End Property
    ''' <summary>
    ''' Feed ID -> CHO B1 escaping the rumen (g/d)
    ''' </summary>
    Public ReadOnly Property RUCB1() As Collections.Hashtable
        Get
            Return _RUCB1
        End Get
    End Property
    ''' <summary>
    ''' Feed ID -> CHO B2 escaping the rumen (g/d)
    ''' </summary>
    Public ReadOnly Property RUCB2() As Collections.Hashtable
        Get
            Return _RUCB2
        End Get
    End Property
    ''' <summary>
    ''' Feed ID -> CHO B3 escaping the rumen (g/d)
    ''' </summary>
    Public ReadOnly Property RUCB3() As Collections.Hashtable
        Get
            Return _RUCB3
        End Get
    End Property
    ''' <summary>
    ''' Feed ID -> CHO C escaping the rumen (g/d)
    ''' </summary>
    Public ReadOnly Property RUCC() As Collections.Hashtable
        Get
            Return _RUCC
        End Get
    End Property
    ''' <summary>
    ''' Feed ID -> protein A escaping the rumen (g/d)
    ''' </summary>
    Public ReadOnly Property RUPA() As Collections.Hashtable
        Get
            Return _RUPA
        End Get
    End Property
    ''' <summary>
    ''' The same table read for one feed; a feed not in the table gives 0.
    ''' </summary>
    Public ReadOnly Property RUPA(ByVal FeedID As String) As Single
        Get
            Return TableValue(_RUPA, FeedID)
        End Get
    End Property
    ''' <summary>
    ''' Feed ID -> protein B1 escaping the rumen (g/d)
    ''' </summary>
    Public ReadOnly Property RUPB1() As Collections.Hashtable
        Get
            Return _RUPB1
        End Get
    End Property
    ''' <summary>
    ''' The same table read for one feed; a feed not in the table gives 0.
    ''' </summary>
    Public ReadOnly Property RUPB1(ByVal FeedID As String) As Single
        Get
            Return TableValue(_RUPB1, FeedID)
        End Get
    End Property
    ''' <summary>
    ''' Feed ID -> protein B2 escaping the rumen (g/d)
    ''' </summary>
    Public ReadOnly Property RUPB2() As Collections.Hashtable
        Get
            Return _RUPB2
        End Get
    End Property
    ''' <summary>
    ''' The same table read for one feed; a feed not in the table gives 0.
    ''' </summary>
    Public ReadOnly Property RUPB2(ByVal FeedID As String) As Single
        Get
            Return TableValue(_RUPB2, FeedID)
        End Get
    End Property
    ''' <summary>
    ''' Feed ID -> protein B3 escaping the rumen (g/d)
    ''' </summary>
    Public ReadOnly Property RUPB3() As Collections.Hashtable
        Get
            Return _RUPB3
        End Get
    End Property
    ''' <summary>
    ''' The same table read for one feed; a feed not in the table gives 0.
    ''' </summary>
    Public ReadOnly Property RUPB3(ByVal FeedID As String) As Single
        Get
            Return TableValue(_RUPB3, FeedID)
        End Get
    End Property
    ''' <summary>
    ''' Feed ID -> protein C escaping the rumen (g/d)
    ''' </summary>
    Public ReadOnly Property RUPC() As Collections.Hashtable
        Get
            Return _RUPC
        End Get
    End Property
    ''' <summary>
    ''' The same table read for one feed; a feed not in the table gives 0.
    ''' </summary>
    Public ReadOnly Property RUPC(ByVal FeedID As String) As Single
        Get
            Return TableValue(_RUPC, FeedID)
        End Get
    End Property
    ''' <summary>
    ''' Protein A escaping the rumen (g/d)
    ''' </summary>
    Public ReadOnly Property TotalRUPA() As Single
        Get
            Return _TotalRUPA
        End Get
    End Property
    ''' <summary>
    ''' Protein B1 escaping the rumen (g/d)
    ''' </summary>
    Public ReadOnly Property TotalRUPB1() As Single
        Get
            Return _TotalRUPB1
        End Get
    End Property
    ''' <summary>
    ''' Protein B2 escaping the rumen (g/d)
    ''' </summary>
    Public ReadOnly Property TotalRUPB2() As Single
        Get
            Return _TotalRUPB2
        End Get
    End Property
    ''' <summary>
    ''' Protein B3 escaping the rumen (g/d)
    ''' </summary>
    Public ReadOnly Property TotalRUPB3() As Single
        Get
            Return _TotalRUPB3
        End Get
    End Property
    ''' <summary>
    ''' Protein C escaping the rumen (g/d)
    ''' </summary>
    Public ReadOnly Property TotalRUPC() As Single
        Get
            Return _TotalRUPC
        End Get
    End Property
#End Region

#Region "Degraded Fractions"
    ''' <summary>
    ''' CHO A1 degraded (g/d)
    ''' </summary>
    Public ReadOnly Property TotalRDCA1() As Single
        Get
            Return _TotalRDCA1
        End Get
    End Property
    ''' <summary>
    ''' CHO A2 degraded (g/d)
    ''' </summary>
    Public ReadOnly Property TotalRDCA2() As Single
        Get
            Return _TotalRDCA2
        End Get
    End Property
    ''' <summary>
    ''' CHO A3 degraded (g/d)
    ''' </summary>
    Public ReadOnly Property TotalRDCA3() As Single
        Get
            Return _TotalRDCA3
        End Get
    End Property
    ''' <summary>
    ''' CHO A4 degraded (g/d)
    ''' </summary>
    Public ReadOnly Property TotalRDCA4() As Single
        Get
            Return _TotalRDCA4
        End Get
    End Property
    ''' <summary>
    ''' CHO B1 degraded (g/d)
    ''' </summary>
    Public ReadOnly Property TotalRDCB1() As Single
        Get
            Return _TotalRDCB1
        End Get
    End Property
    ''' <summary>
    ''' CHO B2 degraded (g/d)
    ''' </summary>
    Public ReadOnly Property TotalRDCB2() As Single
        Get
            Return _TotalRDCB2
        End Get
    End Property
    ''' <summary>
    ''' CHO B3 degraded, with the pH-adjusted kd (g/d)
    ''' </summary>
    Public ReadOnly Property TotalPool_RDCB3() As Single
        Get
            Return _TotalPool_RDCB3
        End Get
    End Property
    ''' <summary>
    ''' CHO C degraded (g/d)
    ''' </summary>
    Public ReadOnly Property TotalRDCC() As Single
        Get
            Return _TotalRDCC
        End Get
    End Property
    ''' <summary>
    ''' Protein A degraded (g/d)
    ''' </summary>
    Public ReadOnly Property TotalRDPA() As Single
        Get
            Return _TotalRDPA
        End Get
    End Property
    ''' <summary>
    ''' Protein B1 degraded (g/d)
    ''' </summary>
    Public ReadOnly Property TotalRDPB1() As Single
        Get
            Return _TotalRDPB1
        End Get
    End Property
    ''' <summary>
    ''' Protein B2 degraded (g/d)
    ''' </summary>
    Public ReadOnly Property TotalRDPB2() As Single
        Get
            Return _TotalRDPB2
        End Get
    End Property
    ''' <summary>
    ''' Protein B3 degraded (g/d)
    ''' </summary>
    Public ReadOnly Property TotalRDPB3() As Single
        Get
            Return _TotalRDPB3
        End Get
    End Property
    ''' <summary>
    ''' Protein C degraded (g/d)
    ''' </summary>
    Public ReadOnly Property TotalRDPC() As Single
        Get
            Return _TotalRDPC
        End Get
    End Property
#End Region

#Region "Fermentation Summaries"
    ''' <summary>
    ''' CHO fermented / DM intake
    ''' </summary>
    Public ReadOnly Property CHO_Ferm_perDM() As Single
        Get
            Return _CHO_Ferm_perDM
        End Get
    End Property
    ''' <summary>
    ''' CHO fermented / CHO intake
    ''' </summary>
    Public ReadOnly Property CHO_Ferm_perCHO() As Single
        Get
            Return _CHO_Ferm_perCHO
        End Get
    End Property
    ''' <summary>
    ''' NDF (B3 + C) fermented / DM intake
    ''' </summary>
    Public ReadOnly Property NDF_Ferm_perDM() As Single
        Get
            Return _NDF_Ferm_perDM
        End Get
    End Property
    ''' <summary>
    ''' NDF (B3 + C) fermented / NDF (B3 + C) intake
    ''' </summary>
    Public ReadOnly Property NDF_Ferm_perNDF() As Single
        Get
            Return _NDF_Ferm_perNDF
        End Get
    End Property
    ''' <summary>
    ''' Starch fermented / DM intake
    ''' </summary>
    Public ReadOnly Property Starch_Ferm_perDM() As Single
        Get
            Return _Starch_Ferm_perDM
        End Get
    End Property
    ''' <summary>
    ''' Starch fermented / starch intake
    ''' </summary>
    Public ReadOnly Property Starch_Ferm_perStarch() As Single
        Get
            Return _Starch_Ferm_perStarch
        End Get
    End Property
    ''' <summary>
    ''' Soluble fibre fermented / DM intake
    ''' </summary>
    Public ReadOnly Property SolFiber_Ferm_perDM() As Single
        Get
            Return _SolFiber_Ferm_perDM
        End Get
    End Property
    ''' <summary>
    ''' Soluble fibre fermented / soluble fibre intake
    ''' </summary>
    Public ReadOnly Property SolFiber_Ferm_perSolFiber() As Single
        Get
            Return _SolFiber_Ferm_perSolFiber
        End Get
    End Property
    ''' <summary>
    ''' Sugar fermented / DM intake
    ''' </summary>
    Public ReadOnly Property Sugar_Ferm_perDM() As Single
        Get
            Return _Sugar_Ferm_perDM
        End Get
    End Property
    ''' <summary>
    ''' Sugar fermented / sugar intake
    ''' </summary>
    Public ReadOnly Property Sugar_Ferm_perSugar() As Single
        Get
            Return _Sugar_Ferm_perSugar
        End Get
    End Property
#End Region

#Region "Microbial Growth"
    ''' <summary>
    ''' FC bacteria the fermented fibre can support (g/d)
    ''' </summary>
    Public ReadOnly Property Total_EnergyAllow_FCBact() As Single
        Get
            Return _Total_EnergyAllow_FCBact
        End Get
    End Property
    ''' <summary>
    ''' NFC bacteria the fermented NFC can support (g/d)
    ''' </summary>
    Public ReadOnly Property Total_EnergyAllow_NFCBact() As Single
        Get
            Return _Total_EnergyAllow_NFCBact
        End Get
    End Property
    ''' <summary>
    ''' FC bacterial yield after the N check (g/d)
    ''' </summary>
    Public ReadOnly Property TotalFCBact() As Single
        Get
            Return _TotalFCBact
        End Get
    End Property
    ''' <summary>
    ''' NFC bacterial yield after the N check (g/d)
    ''' </summary>
    Public ReadOnly Property TotalNFCBact() As Single
        Get
            Return _TotalNFCBact
        End Get
    End Property
    ''' <summary>
    ''' Bacteria the rumen N available can support (g/d)
    ''' </summary>
    Public ReadOnly Property N_Allowable_Bact() As Single
        Get
            Return _N_Allowable_Bact
        End Get
    End Property
    ''' <summary>
    ''' N in the NFC bacterial yield (g N/d)
    ''' </summary>
    Public ReadOnly Property Bact_NFC_N() As Single
        Get
            Return _Bact_NFC_N
        End Get
    End Property
    ''' <summary>
    ''' N in the total bacterial yield (g N/d)
    ''' </summary>
    Public ReadOnly Property Bacterial_N() As Single
        Get
            Return _Bacterial_N
        End Get
    End Property
#End Region

#Region "Microbial Composition Leaving the Rumen"
    ''' <summary>
    ''' FC bacterial true protein (g/d)
    ''' </summary>
    Public ReadOnly Property FC_RE_TP() As Single
        Get
            Return _FC_RE_TP
        End Get
    End Property
    ''' <summary>
    ''' FC bacterial cell wall protein (g/d)
    ''' </summary>
    Public ReadOnly Property FC_RE_CW() As Single
        Get
            Return _FC_RE_CW
        End Get
    End Property
    ''' <summary>
    ''' FC bacterial nucleic acids (g/d)
    ''' </summary>
    Public ReadOnly Property FC_RE_NA() As Single
        Get
            Return _FC_RE_NA
        End Get
    End Property
    ''' <summary>
    ''' FC bacterial CHO as sugar (g/d)
    ''' </summary>
    Public ReadOnly Property FC_RE_Sugar() As Single
        Get
            Return _FC_RE_Sugar
        End Get
    End Property
    ''' <summary>
    ''' FC bacterial CHO as starch-like polymer (g/d)
    ''' </summary>
    Public ReadOnly Property FC_RE_StarchLike() As Single
        Get
            Return _FC_RE_StarchLike
        End Get
    End Property
    ''' <summary>
    ''' FC bacterial CHO (g/d)
    ''' </summary>
    Public ReadOnly Property FC_RE_CHO() As Single
        Get
            Return _FC_RE_CHO
        End Get
    End Property
    ''' <summary>
    ''' FC bacterial fat (g/d)
    ''' </summary>
    Public ReadOnly Property FC_RE_EE() As Single
        Get
            Return _FC_RE_EE
        End Get
    End Property
    ''' <summary>
    ''' FC bacterial ash (g/d)
    ''' </summary>
    Public ReadOnly Property FC_RE_Ash() As Single
        Get
            Return _FC_RE_Ash
        End Get
    End Property
    ''' <summary>
    ''' NFC bacterial true protein (g/d)
    ''' </summary>
    Public ReadOnly Property NFC_RE_TP() As Single
        Get
            Return _NFC_RE_TP
        End Get
    End Property
    ''' <summary>
    ''' NFC bacterial cell wall protein (g/d)
    ''' </summary>
    Public ReadOnly Property NFC_RE_CW() As Single
        Get
            Return _NFC_RE_CW
        End Get
    End Property
    ''' <summary>
    ''' NFC bacterial nucleic acids (g/d)
    ''' </summary>
    Public ReadOnly Property NFC_RE_NA() As Single
        Get
            Return _NFC_RE_NA
        End Get
    End Property
    ''' <summary>
    ''' NFC bacterial CHO as sugar (g/d)
    ''' </summary>
    Public ReadOnly Property NFC_RE_Sugar() As Single
        Get
            Return _NFC_RE_Sugar
        End Get
    End Property
    ''' <summary>
    ''' NFC bacterial CHO as starch-like polymer (g/d)
    ''' </summary>
    Public ReadOnly Property NFC_RE_StarchLike() As Single
        Get
            Return _NFC_RE_StarchLike
        End Get
    End Property
    ''' <summary>
    ''' NFC bacterial CHO (g/d)
    ''' </summary>
    Public ReadOnly Property NFC_RE_CHO() As Single
        Get
            Return _NFC_RE_CHO
        End Get
    End Property
    ''' <summary>
    ''' NFC bacterial fat (g/d)
    ''' </summary>
    Public ReadOnly Property NFC_RE_EE() As Single
        Get
            Return _NFC_RE_EE
        End Get
    End Property
    ''' <summary>
    ''' NFC bacterial ash (g/d)
    ''' </summary>
    Public ReadOnly Property NFC_RE_Ash() As Single
        Get
            Return _NFC_RE_Ash
        End Get
    End Property
    ''' <summary>
    ''' Bacterial true protein (g/d)
    ''' </summary>
    Public ReadOnly Property Micro_RE_TP() As Single
        Get
            Return _Micro_RE_TP
        End Get
    End Property
    ''' <summary>
    ''' Bacterial cell wall protein (g/d)
    ''' </summary>
    Public ReadOnly Property Micro_RE_CW() As Single
        Get
            Return _Micro_RE_CW
        End Get
    End Property
    ''' <summary>
    ''' Bacterial CHO (g/d)
    ''' </summary>
    Public ReadOnly Property Micro_RE_CHO() As Single
        Get
            Return _Micro_RE_CHO
        End Get
    End Property
    ''' <summary>
    ''' Bacterial fat (g/d)
    ''' </summary>
    Public ReadOnly Property Micro_RE_EE() As Single
        Get
            Return _Micro_RE_EE
        End Get
    End Property
    ''' <summary>
    ''' Bacterial ash (g/d)
    ''' </summary>
    Public ReadOnly Property Micro_RE_Ash() As Single
        Get
            Return _Micro_RE_Ash
        End Get
    End Property
#End Region

#Region "Nitrogen, Ammonia and Peptides"
    ''' <summary>
    ''' N intake (g N/d)
    ''' </summary>
    Public ReadOnly Property N_Intake() As Single
        Get
            Return _N_Intake
        End Get
    End Property
    ''' <summary>
    ''' NH3 N from the degraded protein A (NPN) (g N/d)
    ''' </summary>
    Public ReadOnly Property Diet_NH3() As Single
        Get
            Return _Diet_NH3
        End Get
    End Property
    ''' <summary>
    ''' Urea N recycled to the rumen (g N/d)
    ''' </summary>
    Public ReadOnly Property Recycled_NH3() As Single
        Get
            Return _Recycled_NH3
        End Get
    End Property
    ''' <summary>
    ''' NH3 N from degraded peptides the bacteria did not use (g N/d)
    ''' </summary>
    Public ReadOnly Property Peptide_NH3() As Single
        Get
            Return _Peptide_NH3
        End Get
    End Property
    ''' <summary>
    ''' Rumen NH3 N supply (g N/d)
    ''' </summary>
    Public ReadOnly Property NH3_Supply() As Single
        Get
            Return _NH3_Supply
        End Get
    End Property
    ''' <summary>
    ''' NH3 N needed by the bacteria (g N/d)
    ''' </summary>
    Public ReadOnly Property NH3_Required() As Single
        Get
            Return _NH3_Required
        End Get
    End Property
    ''' <summary>
    ''' NH3 supply as percent of the NH3 needed
    ''' </summary>
    Public ReadOnly Property perNH3Req() As Single
        Get
            Return _perNH3Req
        End Get
    End Property
    ''' <summary>
    ''' NH3 N needed by the FC bacteria (g N/d)
    ''' </summary>
    Public ReadOnly Property FCBact_NH3_Required() As Single
        Get
            Return _FCBact_NH3_Required
        End Get
    End Property
    ''' <summary>
    ''' NH3 N left for the FC bacteria (g N/d)
    ''' </summary>
    Public ReadOnly Property FCBact_NH3_Available() As Single
        Get
            Return _FCBact_NH3_Available
        End Get
    End Property
    ''' <summary>
    ''' NH3 N left for the FC bacteria less their need (g N/d)
    ''' </summary>
    Public ReadOnly Property FCBact_NH3_Balance() As Single
        Get
            Return _FCBact_NH3_Balance
        End Get
    End Property
    ''' <summary>
    ''' NH3 N needed by the NFC bacteria (g N/d)
    ''' </summary>
    Public ReadOnly Property NFCBact_NH3_Required() As Single
        Get
            Return _NFCBact_NH3_Required
        End Get
    End Property
    ''' <summary>
    ''' Peptide N taken up by the NFC bacteria (g N/d)
    ''' </summary>
    Public ReadOnly Property PepUptake() As Single
        Get
            Return _PepUptake
        End Get
    End Property
    ''' <summary>
    ''' Peptide N the NFC bacteria would take (g N/d)
    ''' </summary>
    Public ReadOnly Property PepRequired() As Single
        Get
            Return _PepRequired
        End Get
    End Property
    ''' <summary>
    ''' Peptide uptake as percent of the peptide N wanted
    ''' </summary>
    Public ReadOnly Property perPepReq() As Single
        Get
            Return _perPepReq
        End Get
    End Property
    ''' <summary>
    ''' Rumen N available to bacteria: RDP N plus recycled N (g N/d)
    ''' </summary>
    Public ReadOnly Property Total_N_Available() As Single
        Get
            Return _Total_N_Available
        End Get
    End Property
    ''' <summary>
    ''' N needed by the energy-allowable bacterial yield (g N/d)
    ''' </summary>
    Public ReadOnly Property Total_N_Required() As Single
        Get
            Return _Total_N_Required
        End Get
    End Property
    ''' <summary>
    ''' Total_N_Available less Total_N_Required (g N/d)
    ''' </summary>
    Public ReadOnly Property Total_N_Balance() As Single
        Get
            Return _Total_N_Balance
        End Get
    End Property
#End Region

#Region "Lipids"
    ''' <summary>
    ''' Feed ID -> EE disappearing in the rumen (g/d)
    ''' </summary>
    Public ReadOnly Property EE_RumenDeg() As Collections.Hashtable
        Get
            Return _EE_RumenDeg
        End Get
    End Property
    ''' <summary>
    ''' Feed ID -> fraction of the fatty acids lipolysed (0 to 1)
    ''' </summary>
    Public ReadOnly Property Lipolysis() As Collections.Hashtable
        Get
            Return _Lipolysis
        End Get
    End Property
    ''' <summary>
    ''' Feed ID -> free C12:0 of feed origin leaving the rumen after biohydrogenation (g/d)
    ''' </summary>
    Public ReadOnly Property Biohyd_C12_0() As Collections.Hashtable
        Get
            Return _Biohyd_C12_0
        End Get
    End Property
    ''' <summary>
    ''' Feed ID -> free C14:0 of feed origin leaving the rumen after biohydrogenation (g/d)
    ''' </summary>
    Public ReadOnly Property Biohyd_C14_0() As Collections.Hashtable
        Get
            Return _Biohyd_C14_0
        End Get
    End Property
    ''' <summary>
    ''' Feed ID -> free C16:0 of feed origin leaving the rumen after biohydrogenation (g/d)
    ''' </summary>
    Public ReadOnly Property Biohyd_C16_0() As Collections.Hashtable
        Get
            Return _Biohyd_C16_0
        End Get
    End Property
    ''' <summary>
    ''' Feed ID -> free C16:1 of feed origin leaving the rumen after biohydrogenation (g/d)
    ''' </summary>
    Public ReadOnly Property Biohyd_C16_1() As Collections.Hashtable
        Get
            Return _Biohyd_C16_1
        End Get
    End Property
    ''' <summary>
    ''' Feed ID -> free C18:0 of feed origin leaving the rumen after biohydrogenation (g/d)
    ''' </summary>
    Public ReadOnly Property Biohyd_C18_0() As Collections.Hashtable
        Get
            Return _Biohyd_C18_0
        End Get
    End Property
    ''' <summary>
    ''' Feed ID -> free trans C18:1 of feed origin leaving the rumen after biohydrogenation (g/d)
    ''' </summary>
    Public ReadOnly Property Biohyd_C18_1_Trans() As Collections.Hashtable
        Get
            Return _Biohyd_C18_1_Trans
        End Get
    End Property
    ''' <summary>
    ''' Feed ID -> free cis C18:1 of feed origin leaving the rumen after biohydrogenation (g/d)
    ''' </summary>
    Public ReadOnly Property Biohyd_C18_1_Cis() As Collections.Hashtable
        Get
            Return _Biohyd_C18_1_Cis
        End Get
    End Property
    ''' <summary>
    ''' Feed ID -> free C18:2 of feed origin leaving the rumen after biohydrogenation (g/d)
    ''' </summary>
    Public ReadOnly Property Biohyd_C18_2() As Collections.Hashtable
        Get
            Return _Biohyd_C18_2
        End Get
    End Property
    ''' <summary>
    ''' Feed ID -> free C18:3 of feed origin leaving the rumen after biohydrogenation (g/d)
    ''' </summary>
    Public ReadOnly Property Biohyd_C18_3() As Collections.Hashtable
        Get
            Return _Biohyd_C18_3
        End Get
    End Property
    ''' <summary>
    ''' Feed ID -> free other fatty acids of feed origin leaving the rumen after biohydrogenation (g/d)
    ''' </summary>
    Public ReadOnly Property Biohyd_Other() As Collections.Hashtable
        Get
            Return _Biohyd_Other
        End Get
    End Property
    ''' <summary>
    ''' Feed ID -> glycerol degraded (g/d)
    ''' </summary>
    Public ReadOnly Property Glycerol_Degraded() As Collections.Hashtable
        Get
            Return _Glycerol_Degraded
        End Get
    End Property
    ''' <summary>
    ''' Feed ID -> pigment degraded (g/d)
    ''' </summary>
    Public ReadOnly Property Pigment_Degraded() As Collections.Hashtable
        Get
            Return _Pigment_Degraded
        End Get
    End Property
    ''' <summary>
    ''' C12:0 lipolysed (g/d)
    ''' </summary>
    Public ReadOnly Property Total_Lipolysis_C12_0() As Single
        Get
            Return _Total_Lipolysis_C12_0
        End Get
    End Property
    ''' <summary>
    ''' C14:0 lipolysed (g/d)
    ''' </summary>
    Public ReadOnly Property Total_Lipolysis_C14_0() As Single
        Get
            Return _Total_Lipolysis_C14_0
        End Get
    End Property
    ''' <summary>
    ''' C16:0 lipolysed (g/d)
    ''' </summary>
    Public ReadOnly Property Total_Lipolysis_C16_0() As Single
        Get
            Return _Total_Lipolysis_C16_0
        End Get
    End Property
    ''' <summary>
    ''' C16:1 lipolysed (g/d)
    ''' </summary>
    Public ReadOnly Property Total_Lipolysis_C16_1() As Single
        Get
            Return _Total_Lipolysis_C16_1
        End Get
    End Property
    ''' <summary>
    ''' C18:0 lipolysed (g/d)
    ''' </summary>
    Public ReadOnly Property Total_Lipolysis_C18_0() As Single
        Get
            Return _Total_Lipolysis_C18_0
        End Get
    End Property
    ''' <summary>
    ''' trans C18:1 lipolysed (g/d)
    ''' </summary>
    Public ReadOnly Property Total_Lipolysis_C18_1_Trans() As Single
        Get
            Return _Total_Lipolysis_C18_1_Trans
        End Get
    End Property
    ''' <summary>
    ''' cis C18:1 lipolysed (g/d)
    ''' </summary>
    Public ReadOnly Property Total_Lipolysis_C18_1_Cis() As Single
        Get
            Return _Total_Lipolysis_C18_1_Cis
        End Get
    End Property
    ''' <summary>
    ''' C18:2 lipolysed (g/d)
    ''' </summary>
    Public ReadOnly Property Total_Lipolysis_C18_2() As Single
        Get
            Return _Total_Lipolysis_C18_2
        End Get
    End Property
    ''' <summary>
    ''' C18:3 lipolysed (g/d)
    ''' </summary>
    Public ReadOnly Property Total_Lipolysis_C18_3() As Single
        Get
            Return _Total_Lipolysis_C18_3
        End Get
    End Property
    ''' <summary>
    ''' other fatty acids lipolysed (g/d)
    ''' </summary>
    Public ReadOnly Property Total_Lipolysis_Other() As Single
        Get
            Return _Total_Lipolysis_Other
        End Get
    End Property
    ''' <summary>
    ''' Free fatty acids released by lipolysis (g/d)
    ''' </summary>
    Public ReadOnly Property Total_Lipolysis_RumenFFA() As Single
        Get
            Return _Total_Lipolysis_RumenFFA
        End Get
    End Property
    ''' <summary>
    ''' C16:0 made de novo by the bacteria (g/d)
    ''' </summary>
    Public ReadOnly Property Total_Denovo_C16_0() As Single
        Get
            Return _Total_Denovo_C16_0
        End Get
    End Property
    ''' <summary>
    ''' C16:1 made de novo by the bacteria (g/d)
    ''' </summary>
    Public ReadOnly Property Total_Denovo_C16_1() As Single
        Get
            Return _Total_Denovo_C16_1
        End Get
    End Property
    ''' <summary>
    ''' C18:0 made de novo by the bacteria (g/d)
    ''' </summary>
    Public ReadOnly Property Total_Denovo_C18_0() As Single
        Get
            Return _Total_Denovo_C18_0
        End Get
    End Property
    ''' <summary>
    ''' Other fatty acids made de novo by the bacteria (g/d)
    ''' </summary>
    Public ReadOnly Property Total_Denovo_Other() As Single
        Get
            Return _Total_Denovo_Other
        End Get
    End Property
#End Region
#End Region

End Class
