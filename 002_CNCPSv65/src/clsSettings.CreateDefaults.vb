Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports ADOX
Imports System.Data.Odbc
Partial Public Class clsSettings

#Region " Settings "

    ''' <summary>
    ''' Fills two sets of defaults on the settings class. CreateBreedDefaults builds one
    ''' clsBreedDefaults object per breed, 35 in all, and adds each to the shared BreedDefaults
    ''' lookup, keyed on its Breed text. CreateGeneralDefaults assigns fixed values to the class's
    ''' switches and coefficient members: rumen and intestinal digestibility, fatty acid rates,
    ''' amino acid fractions and efficiencies, nitrogen factors and lactation targets. Neither
    ''' method reads any existing value, so each call overwrites or re-adds the whole set.
    ''' BreedDefaults is keyed by breed name, so a second call of CreateBreedDefaults on the same
    ''' lookup would add all 35 keys again.
    ''' </summary>
    Public Sub CreateBreedDefaults()

        ' One variable is reused for every breed. The New before each With block gives every key
        ' its own object, so setting fields for the next breed never touches an entry that was
        ' already added.
        Dim x As clsBreedDefaults

        x = New clsBreedDefaults
        With x
            .Breed = "Angus"
            .NEm = 0.07
            .BirthWt = 31
            .PeakMilk = 8
            .MilkFat = 4
            .MilkProtein = 3.8
            .Target_1st_Breeding = 0.6
            .HideThickness = 2
        End With
        ' The key is read from x.Breed after the With block, so key and Breed field always match.
        ' Lookups must use the exact spelling and spacing written here, as in "Brown Swiss" or
        ' "Aryshire".
        BreedDefaults.Add(x.Breed, x)

        x = New clsBreedDefaults
        With x
            ' Dairy breeds such as this one share a pattern: peak milk in the 30s to low 40s, hide
            ' thickness 1 and a first-breeding target of 0.55. The beef breeds mostly sit at peak
            ' milk 5 to 12, hide 2 and a target from 0.55 to 0.65.
            .Breed = "Aryshire"
            .NEm = 0.073
            .BirthWt = 32
            .PeakMilk = 36
            .MilkFat = 4
            .MilkProtein = 3.4
            .Target_1st_Breeding = 0.55
            .HideThickness = 1
        End With
        BreedDefaults.Add(x.Breed, x)

        x = New clsBreedDefaults
        With x
            .Breed = "Brown Swiss"
            .NEm = 0.073
            .BirthWt = 39
            .PeakMilk = 37
            .MilkFat = 3.5
            .MilkProtein = 3.3
            .Target_1st_Breeding = 0.55
            .HideThickness = 1
        End With
        BreedDefaults.Add(x.Breed, x)

        x = New clsBreedDefaults
        With x
            ' Most non-dairy breeds, this one included, carry the same milk composition of 4 fat
            ' and 3.8 protein. Only the dairy breeds set their own values, for example Jersey at
            ' 5.2 and 3.9.
            .Breed = "Braford"
            .NEm = 0.067
            .BirthWt = 36
            .PeakMilk = 7
            .MilkFat = 4
            .MilkProtein = 3.8
            .Target_1st_Breeding = 0.62
            .HideThickness = 2
        End With
        BreedDefaults.Add(x.Breed, x)

        x = New clsBreedDefaults
        With x
            ' Brahman, Nellore, Girb, Guzeratb and Sahiwalb share the lowest NEm here (0.064) and
            ' the highest first-breeding target (0.65).
            .Breed = "Brahman"
            .NEm = 0.064
            .BirthWt = 31
            .PeakMilk = 8
            .MilkFat = 4
            .MilkProtein = 3.8
            .Target_1st_Breeding = 0.65
            .HideThickness = 1
        End With
        BreedDefaults.Add(x.Breed, x)

        x = New clsBreedDefaults
        With x
            .Breed = "Brangus"
            .NEm = 0.067
            .BirthWt = 33
            .PeakMilk = 8
            .MilkFat = 4
            .MilkProtein = 3.8
            .Target_1st_Breeding = 0.62
            .HideThickness = 2
        End With
        BreedDefaults.Add(x.Breed, x)

        x = New clsBreedDefaults
        With x
            ' Braunvieh and Simmental have identical rows: NEm 0.084, birth weight 39, peak milk
            ' 12 and target 0.57. Changing one does not change the other.
            .Breed = "Braunvieh"
            .NEm = 0.084
            .BirthWt = 39
            .PeakMilk = 12
            .MilkFat = 4
            .MilkProtein = 3.8
            .Target_1st_Breeding = 0.57
            .HideThickness = 2
        End With
        BreedDefaults.Add(x.Breed, x)

        x = New clsBreedDefaults
        With x
            .Breed = "Canchin"
            .NEm = 0.067
            .BirthWt = 35
            .PeakMilk = 8
            .MilkFat = 4
            .MilkProtein = 3.8
            .Target_1st_Breeding = 0.65
            .HideThickness = 2
        End With
        BreedDefaults.Add(x.Breed, x)

        x = New clsBreedDefaults
        With x
            .Breed = "Charolais"
            .NEm = 0.07
            .BirthWt = 39
            .PeakMilk = 9
            .MilkFat = 4
            .MilkProtein = 3.8
            .Target_1st_Breeding = 0.6
            .HideThickness = 2
        End With
        BreedDefaults.Add(x.Breed, x)

        x = New clsBreedDefaults
        With x
            .Breed = "Chianina"
            .NEm = 0.07
            .BirthWt = 41
            .PeakMilk = 6
            .MilkFat = 4
            .MilkProtein = 3.8
            .Target_1st_Breeding = 0.6
            .HideThickness = 2
        End With
        BreedDefaults.Add(x.Breed, x)

        x = New clsBreedDefaults
        With x
            .Breed = "Friesian"
            .NEm = 0.073
            .BirthWt = 35
            .PeakMilk = 37
            .MilkFat = 3.5
            .MilkProtein = 3.3
            .Target_1st_Breeding = 0.55
            .HideThickness = 1
        End With
        BreedDefaults.Add(x.Breed, x)

        x = New clsBreedDefaults
        With x
            .Breed = "Galloway"
            .NEm = 0.07
            .BirthWt = 36
            .PeakMilk = 8
            .MilkFat = 4
            .MilkProtein = 3.8
            .Target_1st_Breeding = 0.6
            .HideThickness = 2
        End With
        BreedDefaults.Add(x.Breed, x)

        x = New clsBreedDefaults
        With x
            .Breed = "Gelbvieh"
            .NEm = 0.074
            .BirthWt = 39
            .PeakMilk = 11.5
            .MilkFat = 4
            .MilkProtein = 3.8
            .Target_1st_Breeding = 0.57
            .HideThickness = 2
        End With
        BreedDefaults.Add(x.Breed, x)

        x = New clsBreedDefaults
        With x
            .Breed = "Guernsey"
            .NEm = 0.073
            .BirthWt = 32
            .PeakMilk = 35
            .MilkFat = 4.7
            .MilkProtein = 3.7
            .Target_1st_Breeding = 0.55
            .HideThickness = 1
        End With
        BreedDefaults.Add(x.Breed, x)

        x = New clsBreedDefaults
        With x
            .Breed = "Girb"
            .NEm = 0.064
            .BirthWt = 29
            .PeakMilk = 10
            .MilkFat = 4
            .MilkProtein = 3.8
            .Target_1st_Breeding = 0.65
            .HideThickness = 1
        End With
        BreedDefaults.Add(x.Breed, x)

        x = New clsBreedDefaults
        With x
            .Breed = "Guzeratb"
            .NEm = 0.064
            .BirthWt = 32
            .PeakMilk = 7
            .MilkFat = 4
            .MilkProtein = 3.8
            .Target_1st_Breeding = 0.65
            .HideThickness = 1
        End With
        BreedDefaults.Add(x.Breed, x)

        x = New clsBreedDefaults
        With x
            ' Hereford and Polled Hereford are the only breeds with hide thickness 3. Their birth
            ' weights differ, 36 against 33.
            .Breed = "Hereford"
            .NEm = 0.07
            .BirthWt = 36
            .PeakMilk = 7
            .MilkFat = 4
            .MilkProtein = 3.8
            .Target_1st_Breeding = 0.6
            .HideThickness = 3
        End With
        BreedDefaults.Add(x.Breed, x)

        x = New clsBreedDefaults
        With x
            ' Holstein has both the largest birth weight (43) and the largest peak milk (43) in
            ' the table.
            .Breed = "Holstein"
            .NEm = 0.073
            .BirthWt = 43
            .PeakMilk = 43
            .MilkFat = 3.5
            .MilkProtein = 3.3
            .Target_1st_Breeding = 0.55
            .HideThickness = 1
        End With
        BreedDefaults.Add(x.Breed, x)

        x = New clsBreedDefaults
        With x
            .Breed = "Jersey"
            .NEm = 0.073
            .BirthWt = 32
            .PeakMilk = 34
            .MilkFat = 5.2
            .MilkProtein = 3.9
            .Target_1st_Breeding = 0.55
            .HideThickness = 1
        End With
        BreedDefaults.Add(x.Breed, x)

        x = New clsBreedDefaults
        With x
            .Breed = "Limousin"
            .NEm = 0.07
            .BirthWt = 37
            .PeakMilk = 9
            .MilkFat = 4
            .MilkProtein = 3.8
            .Target_1st_Breeding = 0.55
            .HideThickness = 2
        End With
        BreedDefaults.Add(x.Breed, x)

        x = New clsBreedDefaults
        With x
            .Breed = "Longhorn"
            .NEm = 0.07
            .BirthWt = 33
            .PeakMilk = 5
            .MilkFat = 4
            .MilkProtein = 3.8
            .Target_1st_Breeding = 0.6
            .HideThickness = 2
        End With
        BreedDefaults.Add(x.Breed, x)

        x = New clsBreedDefaults
        With x
            .Breed = "Maine Anjou"
            .NEm = 0.07
            .BirthWt = 40
            .PeakMilk = 9
            .MilkFat = 4
            .MilkProtein = 3.8
            .Target_1st_Breeding = 0.6
            .HideThickness = 2
        End With
        BreedDefaults.Add(x.Breed, x)

        x = New clsBreedDefaults
        With x
            .Breed = "Nellore"
            .NEm = 0.064
            .BirthWt = 32
            .PeakMilk = 7
            .MilkFat = 4
            .MilkProtein = 3.8
            .Target_1st_Breeding = 0.65
            .HideThickness = 1
        End With
        BreedDefaults.Add(x.Breed, x)

        x = New clsBreedDefaults
        With x
            .Breed = "Piedmontese"
            .NEm = 0.07
            .BirthWt = 38
            .PeakMilk = 7
            .MilkFat = 4
            .MilkProtein = 3.8
            .Target_1st_Breeding = 0.6
            .HideThickness = 2
        End With
        BreedDefaults.Add(x.Breed, x)

        x = New clsBreedDefaults
        With x
            .Breed = "Pinzgauer"
            .NEm = 0.07
            .BirthWt = 38
            .PeakMilk = 11
            .MilkFat = 4
            .MilkProtein = 3.8
            .Target_1st_Breeding = 0.6
            .HideThickness = 2
        End With
        BreedDefaults.Add(x.Breed, x)

        x = New clsBreedDefaults
        With x
            .Breed = "Polled Hereford"
            .NEm = 0.07
            .BirthWt = 33
            .PeakMilk = 7
            .MilkFat = 4
            .MilkProtein = 3.8
            .Target_1st_Breeding = 0.6
            .HideThickness = 3
        End With
        BreedDefaults.Add(x.Breed, x)

        x = New clsBreedDefaults
        With x
            .Breed = "Red Poll"
            .NEm = 0.07
            .BirthWt = 36
            .PeakMilk = 10
            .MilkFat = 4
            .MilkProtein = 3.8
            .Target_1st_Breeding = 0.6
            .HideThickness = 2
        End With
        BreedDefaults.Add(x.Breed, x)

        x = New clsBreedDefaults
        With x
            .Breed = "Sahiwalb"
            .NEm = 0.064
            .BirthWt = 38
            .PeakMilk = 8
            .MilkFat = 4
            .MilkProtein = 3.8
            .Target_1st_Breeding = 0.65
            .HideThickness = 1
        End With
        BreedDefaults.Add(x.Breed, x)

        x = New clsBreedDefaults
        With x
            .Breed = "Salers"
            .NEm = 0.07
            .BirthWt = 35
            .PeakMilk = 9
            .MilkFat = 4
            .MilkProtein = 3.8
            .Target_1st_Breeding = 0.6
            .HideThickness = 2
        End With
        BreedDefaults.Add(x.Breed, x)

        x = New clsBreedDefaults
        With x
            .Breed = "Santa Gertudis"
            .NEm = 0.067
            .BirthWt = 33
            .PeakMilk = 8
            .MilkFat = 4
            .MilkProtein = 3.8
            .Target_1st_Breeding = 0.62
            .HideThickness = 1
        End With
        BreedDefaults.Add(x.Breed, x)

        x = New clsBreedDefaults
        With x
            .Breed = "Shorthorn"
            .NEm = 0.07
            .BirthWt = 37
            .PeakMilk = 8.5
            .MilkFat = 4
            .MilkProtein = 3.8
            .Target_1st_Breeding = 0.6
            .HideThickness = 2
        End With
        BreedDefaults.Add(x.Breed, x)

        x = New clsBreedDefaults
        With x
            .Breed = "Simmental"
            .NEm = 0.084
            .BirthWt = 39
            .PeakMilk = 12
            .MilkFat = 4
            .MilkProtein = 3.8
            .Target_1st_Breeding = 0.57
            .HideThickness = 2
        End With
        BreedDefaults.Add(x.Breed, x)

        x = New clsBreedDefaults
        With x
            .Breed = "South Devon"
            .NEm = 0.07
            .BirthWt = 33
            .PeakMilk = 8
            .MilkFat = 4
            .MilkProtein = 3.8
            .Target_1st_Breeding = 0.6
            .HideThickness = 2
        End With
        BreedDefaults.Add(x.Breed, x)

        x = New clsBreedDefaults
        With x
            .Breed = "Tarentaise"
            .NEm = 0.07
            .BirthWt = 33
            .PeakMilk = 9
            .MilkFat = 4
            .MilkProtein = 3.8
            .Target_1st_Breeding = 0.6
            .HideThickness = 2
        End With
        BreedDefaults.Add(x.Breed, x)

        x = New clsBreedDefaults
        With x
            ' Bonsmara is added last. Its keyed entry does not depend on insertion order, but
            ' anything that walks the lookup in order may meet it after Tarentaise.
            .Breed = "Bonsmara"
            .NEm = 0.068
            .BirthWt = 34
            .PeakMilk = 7.8
            .MilkFat = 4
            .MilkProtein = 3.8
            .Target_1st_Breeding = 0.6
            .HideThickness = 2
        End With
        BreedDefaults.Add(x.Breed, x)


    End Sub


    Public Sub CreateGeneralDefaults()

        ' These switches are Boolean or text selectors, not numbers. The two strings below,
        ' PsgRateEquation and Protein_B3_kd, are compared by their exact text wherever they are
        ' read, so their spelling matters.
        Use_Fat_Model = False
        UseVersion5PeptideModel = True
        PsgRateEquation = "Seo"
        Use_Avg_Bact_AA_Comp = False
        Use_Bact_Ash_Adjust = True
        Use_Pitt_CHO_B3_kd_Adj = True

        ' Cell-wall amino acids get an intestinal digestibility of 0 and non-cell-wall amino acids
        ' get 1. Only the non-cell-wall fraction is counted as digestible at these defaults.
        AA_Digest_CW = 0
        AA_Digest_NCW = 1

        ' Each amino acid block below uses the same eight-member layout. Avg, CW, NCW, Tissue and
        ' Milk are small composition fractions, mostly 0.01 to 0.09. Lact and Preg are
        ' efficiencies between 0.32 and 0.85. Maint is always 1.
        ARG_Avg = 0.051
        ARG_CW = 0.0382
        ARG_Lact = 0.58
        ARG_Maint = 1
        ARG_Milk = 0.034
        ARG_NCW = 0.0696
        ARG_Preg = 0.38
        ARG_Tissue = 0.0665

        ' Milk adjustment rises with age, 0.74 at 24 months and 0.88 at 36 months. The beef NRC
        ' and Bell pregnancy conversion pairs are kept side by side so either basis can be chosen.
        Beef_Milk_Adj_24mo = 0.74
        Beef_Milk_Adj_36mo = 0.88
        BeefNRC_Preg_NE_to_ME = 0.13
        BeefNRC_Preg_NP_to_MP = 0.5

        Bell_Preg_NE_to_ME = 0.14
        Bell_Preg_NP_to_MP = 0.33

        ' These four coefficients are grouped under Coeff_, with standing at 0.1 and slope at
        ' 6.69. They are set here only as starting values.
        Coeff_Flat = 0.621
        Coeff_Position = 0.062
        Coeff_Slope = 6.69
        Coeff_Standing = 0.1

        DE_Constant = 4.409
        Fat_TDN_Constant = 2.25

        ' The FC_ block and the NFC_ block further down hold the same numbers except where noted,
        ' so editing one group leaves the other unchanged. FC_ID_Fat (0.8) differs from the
        ' general ID_Fat (0.95).
        FC_Ash = 0.044
        FC_CHO = 0.211
        FC_CP = 0.625
        FC_CW = 0.25
        FC_Fat = 0.12
        FC_ID_Ash = 0.5
        FC_ID_BNA = 1
        FC_ID_CHO = 0.95
        FC_ID_CW = 0.0
        FC_ID_Fat = 0.8
        FC_ID_TP = 1
        FC_NA = 0.15
        FC_StarchLike = 0.2
        FC_Sugar = 0.8
        FC_TP = 0.6

        ' FtCHO_ values are per fatty acid, with C18_0 at 27.26 far above the others. They pair
        ' with the RumenFA_ group of the same acid names set later.
        Feed_ID_Ash = 0.5
        FtCHO_C_Other = 5.02
        FtCHO_C16_0 = 5.76
        FtCHO_C16_1 = 0.62
        FtCHO_C18_0 = 27.26

        HIS_Avg = 0.02
        HIS_CW = 0.0174
        HIS_Lact = 0.76
        HIS_Maint = 1
        HIS_Milk = 0.0274
        HIS_NCW = 0.0269
        HIS_Preg = 0.32
        HIS_Tissue = 0.0245

        ' General intestinal digestibilities run from 0 to 1. Cell wall and pigment are 0,
        ' glycerol, true protein and BNA are 1, carbohydrate is 0.95 and ash is 0.5.
        ID_Ash = 0.5
        ID_BNA = 1
        ID_CHO = 0.95
        ID_CW = 0
        ID_Fat = 0.95
        ID_Glycerol = 1
        ID_Pigment = 0
        ID_TP = 1

        ILE_Avg = 0.057
        ILE_CW = 0.04
        ILE_Lact = 0.67
        ILE_Maint = 1
        ILE_Milk = 0.0579
        ILE_NCW = 0.0588
        ILE_Preg = 0.32
        ILE_Tissue = 0.0294

        ' Kb coefficients come in A/B pairs per unsaturated fatty acid. Kb181_Cis_B and Kb182_B
        ' are 0, so only their A term carries a value.
        Kb161_A = 300
        Kb161_B = 0.35
        Kb181_Cis_A = 27.34
        Kb181_Cis_B = 0
        Kb181_Trans_A = 54.46
        Kb181_Trans_B = 0.23
        Kb182_A = 87.56242
        Kb182_B = 0.0
        Kb183_A = 500
        Kb183_B = 0.19

        ' Two rates, one for the FC pool and one for the NFC pool: the NFC value (0.15) is three
        ' times the FC value (0.05).
        km_FC = 0.05
        km_NFC = 0.15

        LEU_Avg = 0.081
        LEU_CW = 0.059
        LEU_Lact = 0.61
        LEU_Maint = 1
        LEU_Milk = 0.0918
        LEU_NCW = 0.0751
        LEU_Preg = 0.42
        LEU_Tissue = 0.0696

        LYS_Avg = 0.079
        LYS_CW = 0.056
        LYS_Lact = 0.69
        LYS_Maint = 1
        LYS_Milk = 0.0762
        LYS_NCW = 0.082
        LYS_Preg = 0.53
        LYS_Tissue = 0.0629

        ' The maintenance NP-to-MP ratio of 0.67 equals NPLact_to_MPLact_Dairy, while the beef
        ' lactation ratio is 0.65.
        Maint_NP_to_MP = 0.67

        ME_Lact_Dairy_Constant = 1.01
        ME_Lact_NonDairy_Constant = 0.82

        MET_Avg = 0.026
        MET_CW = 0.024
        MET_Lact = 0.66
        MET_Maint = 1
        MET_Milk = 0.0271
        MET_NCW = 0.0268
        MET_Preg = 0.35
        MET_Tissue = 0.0182

        ' These are the usual nitrogen-to-protein factors, 6.25 in general and 6.38 for milk. For
        ' example, 10 g of milk N × 6.38 = 63.8 g of protein, against 62.5 g with the general
        ' factor.
        N_Feed_Constant = 6.25
        N_Micro_Constant = 6.25
        N_Milk_Constant = 6.38
        N_Tissue_Constant = 6.25

        ' NE_Lact_Constant and NELact_to_MELact_Beef both hold 0.644, but they are separate
        ' members, so changing one leaves the other at 0.644.
        NE_Lact_Constant = 0.644
        NELact_to_MELact_Beef = 0.644

        NFC_Ash = 0.044
        NFC_CHO = 0.211
        NFC_CP = 0.625
        NFC_CW = 0.25
        NFC_Fat = 0.12
        NFC_ID_Ash = 0.5
        NFC_ID_BNA = 1
        NFC_ID_CHO = 0.95
        NFC_ID_CW = 0
        NFC_ID_Fat = 0.8
        NFC_ID_TP = 1
        NFC_NA = 0.15
        NFC_StarchLike = 0.2
        NFC_Sugar = 0.8
        NFC_TP = 0.6

        NPLact_to_MPLact_Beef = 0.65
        NPLact_to_MPLact_Dairy = 0.67

        PHE_Avg = 0.051
        PHE_CW = 0.042
        PHE_Lact = 0.57
        PHE_Maint = 1
        PHE_Milk = 0.0475
        PHE_NCW = 0.0516
        PHE_Preg = 0.48
        PHE_Tissue = 0.0365

        ' This is text naming a rate source rather than a number. It is assigned like the other
        ' fields because Option Strict Off puts no type check on these members here.
        Protein_B3_kd = "Protein-B3"

        'updated to  equations using DM digestbility
        Rumen_FFA_Digest_C_Other = 0.5871027
        ' Each fatty acid's rumen digestibility is a fraction between about 0.59 (C_Other) and
        ' 0.95 (C12). The C18_2 value is the only one written to two places.
        Rumen_FFA_Digest_C12 = 0.9539496
        Rumen_FFA_Digest_C14 = 0.7505667
        Rumen_FFA_Digest_C16_0 = 0.724821
        Rumen_FFA_Digest_C16_1 = 0.6400394
        Rumen_FFA_Digest_C18_0 = 0.72801644
        Rumen_FFA_Digest_C18_1_Cis = 0.8925269
        Rumen_FFA_Digest_C18_1_Trans = 0.7855862
        Rumen_FFA_Digest_C18_2 = 0.83
        Rumen_FFA_Digest_C18_3 = 0.7754679

        ' Glycerol and pigment get a rumen rate of 0, so at these defaults neither is degraded in
        ' the rumen by this rate.
        Rumen_kd_Glycerol = 0
        Rumen_kd_Pigment = 0

        RumenFA_C_Other = 0.33
        RumenFA_C16_0 = 0.27
        RumenFA_C16_1 = 1.23
        RumenFA_C18_0 = 0.12

        ' Lactation targets rise with parity, from 0.8 (beef) or 0.85 (dairy) at first lactation
        ' to 1.0 after the third. From second lactation on, the beef and dairy values are equal.
        Target_1st_Lact_Beef = 0.8
        Target_1st_Lact_Dairy = 0.85
        Target_2nd_Lact_Beef = 0.92
        Target_2nd_Lact_Dairy = 0.92
        Target_3rd_Lact_Beef = 0.96
        Target_3rd_Lact_Dairy = 0.96
        Target_gt3rd_Lact_Beef = 1.0
        Target_gt3rd_Lact_Dairy = 1.0

        THR_Avg = 0.058
        THR_CW = 0.033
        THR_Lact = 0.66
        THR_Maint = 1
        THR_Milk = 0.0372
        THR_NCW = 0.0559
        THR_Preg = 0.57
        THR_Tissue = 0.0383

        ' For tryptophan, Avg, CW and NCW all share 0.0163, unlike the other amino acids, whose
        ' cell-wall fraction differs from the non-cell-wall one.
        TRP_Avg = 0.0163
        TRP_CW = 0.0163
        TRP_Lact = 0.65
        TRP_Maint = 1
        TRP_Milk = 0.0151
        TRP_NCW = 0.0163
        TRP_Preg = 0.85
        TRP_Tissue = 0.0118

        VAL_Avg = 0.062
        VAL_CW = 0.047
        VAL_Lact = 0.66
        VAL_Maint = 1
        VAL_Milk = 0.0589
        VAL_NCW = 0.0616
        VAL_Preg = 0.32
        VAL_Tissue = 0.0428

        ' Peak lactation week is fractional (8.5), so it is kept as a non-integer value rather
        ' than a whole week.
        Week_of_Peak_Lact = 8.5

        ' Both yield constants are 0.4 for the FC and NFC pools. MVA_kp_Switch is a Boolean
        ' selector set alongside them.
        Yld_FC = 0.4
        Yld_NFC = 0.4
        MVA_kp_Switch = True

        ' VB's / operator always performs floating division, so this stores about 0.6667. Writing
        ' 2 \ 3 would use integer division and store 0.
        NFC_Peptide_N_To_NFCBact_N = 2 / 3 'equavlent to average values determined in a simulation with simulated data. 

    End Sub


#End Region

End Class
