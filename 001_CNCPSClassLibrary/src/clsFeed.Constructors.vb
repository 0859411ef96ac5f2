' Builds a feed record either from a Hashtable of named column values or from a name alone. The
' Hashtable constructor copies the identity and bookkeeping entries straight into fields and turns
' DBNull in three text entries into empty strings. From BasePrice onward it passes each numeric
' value through GetFeedVal, along with the field's current value; the exceptions are Purchased,
' OnFarm, Available and FeedDataSource. Two entries are stored as flags by comparing the value
' read with zero. The name-only constructor sets Name and leaves every other field at its declared
' initial value.
Partial Public Class clsFeed


    ''' <summary>
    ''' Hashtable.Item returns Nothing for an absent key rather than throwing, so a misspelled or
    ''' missing key does not fail at lookup; the field gets Nothing, or whatever GetFeedVal makes of
    ''' it. A null FdVals makes the first lookup below throw NullReferenceException.
    ''' </summary>
    Public Sub New(ByVal FdVals As Hashtable)

        ' Source and SourceID are assigned without a DBNull check, so these entries must hold
        ' values the fields can take as they are.
        _Source = FdVals.Item("Source")
        _SourceID = FdVals.Item("SourceID")

        ' Key and field names differ here: the FeedName entry fills _Name. Further down, EditedBy
        ' fills _LastEditedBy and the Organic_ keys fill the _Org_ fields, so renaming either side
        ' means changing the other to match.
        _Name = FdVals.Item("FeedName")
        _FeedType = FdVals.Item("FeedType")
        _CompositeID = FdVals.Item("CompositeID")
        _VaryDM = FdVals.Item("VaryDM")
        ' DBNull, as a database row gives for an empty column, becomes an empty string. An absent
        ' key gives Nothing, which IsDBNull reports as False, so that case takes the Else branch
        ' and stores Nothing.
        If IsDBNull(FdVals.Item("Password")) = True Then
            _Password = ""
        Else
            _Password = FdVals.Item("Password")
        End If
        ' Locked and LastUpdateDate are taken as stored, with no null handling.
        _Locked = FdVals.Item("Locked")
        _LastUpdateDate = FdVals.Item("LastUpdateDate")
        ' Same DBNull-to-empty-string rule as Password, applied to the EditedBy entry.
        If IsDBNull(FdVals.Item("EditedBy")) = True Then
            _LastEditedBy = ""
        Else
            _LastEditedBy = FdVals.Item("EditedBy")
        End If
        ' The field's current value is its declared initial value at this point, since field
        ' initializers run before the constructor body; GetFeedVal receives it with the key, and
        ' its result replaces the field.
        _BasePrice = GetFeedVal(FdVals, "BasePrice", Me._BasePrice)

        ' These three entries skip GetFeedVal and are assigned directly from the Hashtable.
        _Purchased = FdVals.Item("Purchased")
        _OnFarm = FdVals.Item("OnFarm")
        _Available = FdVals.Item("Available")
        _Density = GetFeedVal(FdVals, "Density", Me._Density)
        ' FeedDataSource is the third and last text entry here to get the DBNull-to-empty-string
        ' treatment.
        If IsDBNull(FdVals.Item("FeedDataSource")) = True Then
            _FeedDataSource = ""
        Else
            _FeedDataSource = FdVals.Item("FeedDataSource")
        End If
        ' Each bound is read on its own; the pair keeps whatever order the source data gives.
        _MinCompAmt = GetFeedVal(FdVals, "MinCompAmt", Me._MinCompAmt)
        _MaxCompAmt = GetFeedVal(FdVals, "MaxCompAmt", Me._MaxCompAmt)

        ' NASEM 2021 value
        _LDC_DefaultAmt = GetFeedVal(FdVals, "LDC_DefaultAmt", Me._LDC_DefaultAmt)
        ' Together with the LDC line above, each of the six prefixes LDC, LBC, DC, RH, GF and DP
        ' gets one default amount here. Below, each prefix gets Min, Max, SafeMin and SafeMax,
        ' which makes 30 fields in all across the two groups.
        _LBC_DefaultAmt = GetFeedVal(FdVals, "LBC_DefaultAmt", Me._LBC_DefaultAmt)
        _DC_DefaultAmt = GetFeedVal(FdVals, "DC_DefaultAmt", Me._DC_DefaultAmt)
        _RH_DefaultAmt = GetFeedVal(FdVals, "RH_DefaultAmt", Me._RH_DefaultAmt)
        _GF_DefaultAmt = GetFeedVal(FdVals, "GF_DefaultAmt", Me._GF_DefaultAmt)
        _DP_DefaultAmt = GetFeedVal(FdVals, "DP_DefaultAmt", Me._DP_DefaultAmt)

        ' NASEM 2021 Min/Max values for Optimizer 
        _LDC_Opt_Min = GetFeedVal(FdVals, "LDC_Opt_Min", Me._LDC_Opt_Min)
        ' The Safe bounds are separate fields and keys, read independently of Min and Max for the
        ' same prefix.
        _LDC_Opt_Max = GetFeedVal(FdVals, "LDC_Opt_Max", Me._LDC_Opt_Max)
        _LDC_Opt_SafeMin = GetFeedVal(FdVals, "LDC_Opt_SafeMin", Me._LDC_Opt_SafeMin)
        _LDC_Opt_SafeMax = GetFeedVal(FdVals, "LDC_Opt_SafeMax", Me._LDC_Opt_SafeMax)
        _LBC_Opt_Min = GetFeedVal(FdVals, "LBC_Opt_Min", Me._LBC_Opt_Min)
        _LBC_Opt_Max = GetFeedVal(FdVals, "LBC_Opt_Max", Me._LBC_Opt_Max)
        _LBC_Opt_SafeMin = GetFeedVal(FdVals, "LBC_Opt_SafeMin", Me._LBC_Opt_SafeMin)
        _LBC_Opt_SafeMax = GetFeedVal(FdVals, "LBC_Opt_SafeMax", Me._LBC_Opt_SafeMax)
        _DC_Opt_Min = GetFeedVal(FdVals, "DC_Opt_Min", Me._DC_Opt_Min)
        _DC_Opt_Max = GetFeedVal(FdVals, "DC_Opt_Max", Me._DC_Opt_Max)
        _DC_Opt_SafeMin = GetFeedVal(FdVals, "DC_Opt_SafeMin", Me._DC_Opt_SafeMin)
        _DC_Opt_SafeMax = GetFeedVal(FdVals, "DC_Opt_SafeMax", Me._DC_Opt_SafeMax)
        _RH_Opt_Min = GetFeedVal(FdVals, "RH_Opt_Min", Me._RH_Opt_Min)
        _RH_Opt_Max = GetFeedVal(FdVals, "RH_Opt_Max", Me._RH_Opt_Max)
        _RH_Opt_SafeMin = GetFeedVal(FdVals, "RH_Opt_SafeMin", Me._RH_Opt_SafeMin)
        _RH_Opt_SafeMax = GetFeedVal(FdVals, "RH_Opt_SafeMax", Me._RH_Opt_SafeMax)
        _GF_Opt_Min = GetFeedVal(FdVals, "GF_Opt_Min", Me._GF_Opt_Min)
        _GF_Opt_Max = GetFeedVal(FdVals, "GF_Opt_Max", Me._GF_Opt_Max)
        _GF_Opt_SafeMin = GetFeedVal(FdVals, "GF_Opt_SafeMin", Me._GF_Opt_SafeMin)
        _GF_Opt_SafeMax = GetFeedVal(FdVals, "GF_Opt_SafeMax", Me._GF_Opt_SafeMax)
        _DP_Opt_Min = GetFeedVal(FdVals, "DP_Opt_Min", Me._DP_Opt_Min)
        _DP_Opt_Max = GetFeedVal(FdVals, "DP_Opt_Max", Me._DP_Opt_Max)
        _DP_Opt_SafeMin = GetFeedVal(FdVals, "DP_Opt_SafeMin", Me._DP_Opt_SafeMin)
        _DP_Opt_SafeMax = GetFeedVal(FdVals, "DP_Opt_SafeMax", Me._DP_Opt_SafeMax)

        ' Composition Values
        _DM = GetFeedVal(FdVals, "DM", Me._DM)
        ' From here down, some lines write Me._X and others write _X; both name the same field, so
        ' the two forms behave alike.
        _Conc = GetFeedVal(FdVals, "Conc", Me._Conc)
        _Forage = GetFeedVal(FdVals, "Forage", Me._Forage)
        _CP = GetFeedVal(FdVals, "CP", Me._CP)
        _SP = GetFeedVal(FdVals, "SP", Me._SP)
        _NPN = GetFeedVal(FdVals, "NPN", Me._NPN)
        _ADIP = GetFeedVal(FdVals, "ADIP", Me._ADIP)
        _NDIP = GetFeedVal(FdVals, "NDIP", Me._NDIP)
        _NFC = GetFeedVal(FdVals, "NFC", Me._NFC)
        _Acetic = GetFeedVal(FdVals, "Acetic", Me._Acetic)
        _Propionic = GetFeedVal(FdVals, "Propionic", Me._Propionic)
        _Butyric = GetFeedVal(FdVals, "Butyric", Me._Butyric)
        _Lactic = GetFeedVal(FdVals, "Lactic", Me._Lactic)
        _OtherOas = GetFeedVal(FdVals, "OtherOas", Me._OtherOas)
        _Sugar = GetFeedVal(FdVals, "Sugar", _Sugar)
        _Starch = GetFeedVal(FdVals, "Starch", Me._Starch)
        _SolFiber = GetFeedVal(FdVals, "SolFiber", Me._SolFiber)
        _ADF = GetFeedVal(FdVals, "ADF", Me._ADF)
        _NDF = GetFeedVal(FdVals, "NDF", Me._NDF)
        _peNDF = GetFeedVal(FdVals, "peNDF", Me._peNDF)
        _Lignin = GetFeedVal(FdVals, "Lignin", Me._Lignin)
        _Ash = GetFeedVal(FdVals, "Ash", Me._Ash)
        _L1_RUP_1X = GetFeedVal(FdVals, "L1_RUP_1X", Me._L1_RUP_1X)
        _Met = GetFeedVal(FdVals, "Met", Me._Met)
        _Lys = GetFeedVal(FdVals, "Lys", Me._Lys)
        _Arg = GetFeedVal(FdVals, "Arg", Me._Arg)
        _Thr = GetFeedVal(FdVals, "Thr", Me._Thr)
        _Leu = GetFeedVal(FdVals, "Leu", Me._Leu)
        _Ile = GetFeedVal(FdVals, "Ile", Me._Ile)
        _Val = GetFeedVal(FdVals, "Val", Me._Val)
        _His = GetFeedVal(FdVals, "His", Me._His)
        _Phe = GetFeedVal(FdVals, "Phe", Me._Phe)
        _Trp = GetFeedVal(FdVals, "Trp", Me._Trp)
        ' Leucine, Isoleucine and Valine are separate keys and fields from Leu, Ile and Val above,
        ' so both sets are read and kept apart.
        _Leucine = GetFeedVal(FdVals, "Leucine", Me._Leucine)
        _Isoleucine = GetFeedVal(FdVals, "Isoleucine", Me._Isoleucine)
        _Valine = GetFeedVal(FdVals, "Valine", Me._Valine)
        _EE = GetFeedVal(FdVals, "EE", Me._EE)
        _TFA_EE = GetFeedVal(FdVals, "TFA_EE", Me._TFA_EE)
        _TFA_DM = GetFeedVal(FdVals, "TFA_DM", Me._TFA_DM)
        _Glycerol = GetFeedVal(FdVals, "Glycerol", Me._Glycerol)
        _Pigment = GetFeedVal(FdVals, "Pigment", Me._Pigment)
        ' Each of these ten lipid entries, C12_0 through OtherLipid, has a matching _ID entry
        ' further down, in the same order.
        _C12_0 = GetFeedVal(FdVals, "C12_0", Me._C12_0)
        _C14_0 = GetFeedVal(FdVals, "C14_0", Me._C14_0)
        _C16_0 = GetFeedVal(FdVals, "C16_0", Me._C16_0)
        _C16_1 = GetFeedVal(FdVals, "C16_1", Me._C16_1)
        _C18_0 = GetFeedVal(FdVals, "C18_0", Me._C18_0)
        _C18_1_Trans = GetFeedVal(FdVals, "C18_1_Trans", Me._C18_1_Trans)
        _C18_1_Cis = GetFeedVal(FdVals, "C18_1_Cis", Me._C18_1_Cis)
        _C18_2 = GetFeedVal(FdVals, "C18_2", Me._C18_2)
        _C18_3 = GetFeedVal(FdVals, "C18_3", Me._C18_3)
        _OtherLipid = GetFeedVal(FdVals, "OtherLipid", Me._OtherLipid)
        ' These 17 mineral and vitamin entries, Ca through VitE, set the order that both
        ' bioavailability groups below follow.
        _Ca = GetFeedVal(FdVals, "Ca", _Ca)
        _P = GetFeedVal(FdVals, "P", _P)
        _Mg = GetFeedVal(FdVals, "Mg", _Mg)
        _K = GetFeedVal(FdVals, "K", _K)
        _S = GetFeedVal(FdVals, "S", _S)
        _Na = GetFeedVal(FdVals, "Na", _Na)
        _Cl = GetFeedVal(FdVals, "Cl", _Cl)
        _Fe = GetFeedVal(FdVals, "Fe", _Fe)
        _Zn = GetFeedVal(FdVals, "Zn", _Zn)
        _Cu = GetFeedVal(FdVals, "Cu", _Cu)
        _Mn = GetFeedVal(FdVals, "Mn", _Mn)
        _Se = GetFeedVal(FdVals, "Se", _Se)
        _Co = GetFeedVal(FdVals, "Co", _Co)
        _I = GetFeedVal(FdVals, "I", _I)
        _VitA = GetFeedVal(FdVals, "VitA", _VitA)
        _VitD = GetFeedVal(FdVals, "VitD", _VitD)
        _VitE = GetFeedVal(FdVals, "VitE", _VitE)
        ' Rate entries cover eight CHO fractions and five Prot fractions. Each has an _ID entry
        ' below in the same order, so adding a fraction means adding both lines.
        _CHO_A1_kd = GetFeedVal(FdVals, "CHO_A1_kd", _CHO_A1_kd)
        _CHO_A2_kd = GetFeedVal(FdVals, "CHO_A2_kd", _CHO_A2_kd)
        _CHO_A3_kd = GetFeedVal(FdVals, "CHO_A3_kd", _CHO_A3_kd)
        _CHO_A4_kd = GetFeedVal(FdVals, "CHO_A4_kd", _CHO_A4_kd)
        _CHO_B1_kd = GetFeedVal(FdVals, "CHO_B1_kd", _CHO_B1_kd)
        _CHO_B2_kd = GetFeedVal(FdVals, "CHO_B2_kd", _CHO_B2_kd)
        _CHO_B3_kd = GetFeedVal(FdVals, "CHO_B3_kd", _CHO_B3_kd)
        _CHO_C_kd = GetFeedVal(FdVals, "CHO_C_kd", _CHO_C_kd)
        _Prot_A_kd = GetFeedVal(FdVals, "Prot_A_kd", _Prot_A_kd)
        _Prot_B1_kd = GetFeedVal(FdVals, "Prot_B1_kd", _Prot_B1_kd)
        _Prot_B2_kd = GetFeedVal(FdVals, "Prot_B2_kd", _Prot_B2_kd)
        _Prot_B3_kd = GetFeedVal(FdVals, "Prot_B3_kd", _Prot_B3_kd)
        _Prot_C_kd = GetFeedVal(FdVals, "Prot_C_kd", _Prot_C_kd)
        ' LipolysisRate and AdjFactor sit between the rate and _ID groups but are read the same
        ' way as their neighbours.
        _LipolysisRate = GetFeedVal(FdVals, "LipolysisRate", _LipolysisRate)
        _AdjFactor = GetFeedVal(FdVals, "AdjFactor", _AdjFactor)
        _CHO_A1_ID = GetFeedVal(FdVals, "CHO_A1_ID", _CHO_A1_ID)
        _CHO_A2_ID = GetFeedVal(FdVals, "CHO_A2_ID", _CHO_A2_ID)
        _CHO_A3_ID = GetFeedVal(FdVals, "CHO_A3_ID", _CHO_A3_ID)
        _CHO_A4_ID = GetFeedVal(FdVals, "CHO_A4_ID", _CHO_A4_ID)
        _CHO_B1_ID = GetFeedVal(FdVals, "CHO_B1_ID", _CHO_B1_ID)
        _CHO_B2_ID = GetFeedVal(FdVals, "CHO_B2_ID", _CHO_B2_ID)
        _CHO_B3_ID = GetFeedVal(FdVals, "CHO_B3_ID", _CHO_B3_ID)
        _CHO_C_ID = GetFeedVal(FdVals, "CHO_C_ID", _CHO_C_ID)
        _Prot_A_ID = GetFeedVal(FdVals, "Prot_A_ID", _Prot_A_ID)
        _Prot_B1_ID = GetFeedVal(FdVals, "Prot_B1_ID", _Prot_B1_ID)
        _Prot_B2_ID = GetFeedVal(FdVals, "Prot_B2_ID", _Prot_B2_ID)
        _Prot_B3_ID = GetFeedVal(FdVals, "Prot_B3_ID", _Prot_B3_ID)
        _Prot_C_ID = GetFeedVal(FdVals, "Prot_C_ID", _Prot_C_ID)
        ' Fat_ID and Ash_ID have no matching rate entry above; they stand alone between the
        ' protein and lipid _ID entries.
        _Fat_ID = GetFeedVal(FdVals, "Fat_ID", _Fat_ID)
        _Ash_ID = GetFeedVal(FdVals, "Ash_ID", _Ash_ID)
        _C12_0_ID = GetFeedVal(FdVals, "C12_0_ID", _C12_0_ID)
        _C14_0_ID = GetFeedVal(FdVals, "C14_0_ID", _C14_0_ID)
        _C16_0_ID = GetFeedVal(FdVals, "C16_0_ID", _C16_0_ID)
        _C16_1_ID = GetFeedVal(FdVals, "C16_1_ID", _C16_1_ID)
        _C18_0_ID = GetFeedVal(FdVals, "C18_0_ID", _C18_0_ID)
        _C18_1_Trans_ID = GetFeedVal(FdVals, "C18_1_Trans_ID", _C18_1_Trans_ID)
        _C18_1_Cis_ID = GetFeedVal(FdVals, "C18_1_Cis_ID", _C18_1_Cis_ID)
        _C18_2_ID = GetFeedVal(FdVals, "C18_2_ID", _C18_2_ID)
        _C18_3_ID = GetFeedVal(FdVals, "C18_3_ID", _C18_3_ID)
        _OtherLipid_ID = GetFeedVal(FdVals, "OtherLipid_ID", _OtherLipid_ID)
        ' Two bioavailability sets are kept for each of the 17 nutrients: these plain keys and the
        ' _NASEM keys below. The two sets are filled independently, so one can hold data the other
        ' lacks.
        _Ca_BioAvail = GetFeedVal(FdVals, "Ca_BioAvail", _Ca_BioAvail)
        _P_BioAvail = GetFeedVal(FdVals, "P_BioAvail", _P_BioAvail)
        _Mg_BioAvail = GetFeedVal(FdVals, "Mg_BioAvail", _Mg_BioAvail)
        _K_BioAvail = GetFeedVal(FdVals, "K_BioAvail", _K_BioAvail)
        _S_BioAvail = GetFeedVal(FdVals, "S_BioAvail", _S_BioAvail)
        _Na_BioAvail = GetFeedVal(FdVals, "Na_BioAvail", _Na_BioAvail)
        _Cl_BioAvail = GetFeedVal(FdVals, "Cl_BioAvail", _Cl_BioAvail)
        _Fe_BioAvail = GetFeedVal(FdVals, "Fe_BioAvail", _Fe_BioAvail)
        _Zn_BioAvail = GetFeedVal(FdVals, "Zn_BioAvail", _Zn_BioAvail)
        _Cu_BioAvail = GetFeedVal(FdVals, "Cu_BioAvail", _Cu_BioAvail)
        _Mn_BioAvail = GetFeedVal(FdVals, "Mn_BioAvail", _Mn_BioAvail)
        _Se_BioAvail = GetFeedVal(FdVals, "Se_BioAvail", _Se_BioAvail)
        _Co_BioAvail = GetFeedVal(FdVals, "Co_BioAvail", _Co_BioAvail)
        _I_BioAvail = GetFeedVal(FdVals, "I_BioAvail", _I_BioAvail)
        _VitA_BioAvail = GetFeedVal(FdVals, "VitA_BioAvail", _VitA_BioAvail)
        _VitD_BioAvail = GetFeedVal(FdVals, "VitD_BioAvail", _VitD_BioAvail)
        _VitE_BioAvail = GetFeedVal(FdVals, "VitE_BioAvail", _VitE_BioAvail)
        ' The _NASEM set repeats the 17 nutrients above in the same order, each under its own key
        ' and field.
        _Ca_BioAvail_NASEM = GetFeedVal(FdVals, "Ca_BioAvail_NASEM", _Ca_BioAvail_NASEM)
        _P_BioAvail_NASEM = GetFeedVal(FdVals, "P_BioAvail_NASEM", _P_BioAvail_NASEM)
        _Mg_BioAvail_NASEM = GetFeedVal(FdVals, "Mg_BioAvail_NASEM", _Mg_BioAvail_NASEM)
        _K_BioAvail_NASEM = GetFeedVal(FdVals, "K_BioAvail_NASEM", _K_BioAvail_NASEM)
        _S_BioAvail_NASEM = GetFeedVal(FdVals, "S_BioAvail_NASEM", _S_BioAvail_NASEM)
        _Na_BioAvail_NASEM = GetFeedVal(FdVals, "Na_BioAvail_NASEM", _Na_BioAvail_NASEM)
        _Cl_BioAvail_NASEM = GetFeedVal(FdVals, "Cl_BioAvail_NASEM", _Cl_BioAvail_NASEM)
        _Fe_BioAvail_NASEM = GetFeedVal(FdVals, "Fe_BioAvail_NASEM", _Fe_BioAvail_NASEM)
        _Zn_BioAvail_NASEM = GetFeedVal(FdVals, "Zn_BioAvail_NASEM", _Zn_BioAvail_NASEM)
        _Cu_BioAvail_NASEM = GetFeedVal(FdVals, "Cu_BioAvail_NASEM", _Cu_BioAvail_NASEM)
        _Mn_BioAvail_NASEM = GetFeedVal(FdVals, "Mn_BioAvail_NASEM", _Mn_BioAvail_NASEM)
        _Se_BioAvail_NASEM = GetFeedVal(FdVals, "Se_BioAvail_NASEM", _Se_BioAvail_NASEM)
        _Co_BioAvail_NASEM = GetFeedVal(FdVals, "Co_BioAvail_NASEM", _Co_BioAvail_NASEM)
        _I_BioAvail_NASEM = GetFeedVal(FdVals, "I_BioAvail_NASEM", _I_BioAvail_NASEM)
        _VitA_BioAvail_NASEM = GetFeedVal(FdVals, "VitA_BioAvail_NASEM", _VitA_BioAvail_NASEM)
        _VitD_BioAvail_NASEM = GetFeedVal(FdVals, "VitD_BioAvail_NASEM", _VitD_BioAvail_NASEM)
        _VitE_BioAvail_NASEM = GetFeedVal(FdVals, "VitE_BioAvail_NASEM", _VitE_BioAvail_NASEM)

        ' Additive and ingredient amounts follow, each read through GetFeedVal with its own key.
        _Monensin = GetFeedVal(FdVals, "Monensin", _Monensin)
        _Lasalocid = GetFeedVal(FdVals, "Lasalocid", _Lasalocid)
        _Decoquinate = GetFeedVal(FdVals, "Decoquinate", _Decoquinate)
        _Yeast = GetFeedVal(FdVals, "Yeast", _Yeast)
        _Beta_Agonist = GetFeedVal(FdVals, "Beta_Agonist", _Beta_Agonist)
        _Virginiamycin = GetFeedVal(FdVals, "Virginiamycin", _Virginiamycin)
        _Aureomycin = GetFeedVal(FdVals, "Aureomycin", _Aureomycin)
        _Chlortetracycline = GetFeedVal(FdVals, "Chlortetracycline", _Chlortetracycline)
        _Oxytetracycline = GetFeedVal(FdVals, "Oxytetracycline", _Oxytetracycline)
        _Salinomycin = GetFeedVal(FdVals, "Salinomycin", _Salinomycin)
        _Zinc_Bacitracin = GetFeedVal(FdVals, "Zinc_Bacitracin", _Zinc_Bacitracin)

        _Niacin = GetFeedVal(FdVals, "Niacin", _Niacin)
        _Biotin = GetFeedVal(FdVals, "Biotin", _Biotin)
        _Choline = GetFeedVal(FdVals, "Choline", _Choline)
        _Chromium = GetFeedVal(FdVals, "Chromium", _Chromium)

        ' The Organic_ key prefix does not match the _Org_ field prefix, so searching for a
        ' field's name will not find the key that fills it.
        _Org_Chromium = GetFeedVal(FdVals, "Organic_Chromium", _Org_Chromium)
        _Org_Zinc = GetFeedVal(FdVals, "Organic_Zinc", _Org_Zinc)
        _Org_Copper = GetFeedVal(FdVals, "Organic_Copper", _Org_Copper)
        _Org_Manganese = GetFeedVal(FdVals, "Organic_Manganese", _Org_Manganese)
        _Org_Selenium = GetFeedVal(FdVals, "Organic_Selenium", _Org_Selenium)
        _Org_Cobalt = GetFeedVal(FdVals, "Organic_Cobalt", _Org_Cobalt)

        _Enzymes = GetFeedVal(FdVals, "Enzymes", _Enzymes)
        _Toxin_Binders = GetFeedVal(FdVals, "Toxin_Binders", _Toxin_Binders)
        _Flavor = GetFeedVal(FdVals, "Flavor", _Flavor)

        ' The two DCAD inputs are separate keys and fields, read with no link between them.
        _Inputted_DCAD1 = GetFeedVal(FdVals, "Inputted_DCAD1", _Inputted_DCAD1)
        _Inputted_DCAD2 = GetFeedVal(FdVals, "Inputted_DCAD2", _Inputted_DCAD2)
        ' Fiber fragmentation
        _uNDF = GetFeedVal(FdVals, "uNDF", _uNDF)
        ' The dNDF values at 12, 30, 72, 120 and 240 hours are read below as five separate fields.
        ' dNDF_In_Vitro_Hours is also read as a value, whatever those fields hold.
        _dNDF_x = GetFeedVal(FdVals, "dNDF_x", _dNDF_x)
        _dStarch2 = GetFeedVal(FdVals, "dStarch2", _dStarch2)
        _dStarch7 = GetFeedVal(FdVals, "dStarch7", _dStarch7)
        _dNDF_In_Vitro_Hours = GetFeedVal(FdVals, "dNDF_In_Vitro_Hours", _dNDF_In_Vitro_Hours)
        ' The number read is turned into a Boolean by comparing it with zero: 0 gives False, while
        ' 1 or -1 both give True.
        _uNDF_For_CHO_C = (GetFeedVal(FdVals, "uNDF_For_CHO_C", _uNDF_For_CHO_C) <> 0)
        _dNDF_12HR = GetFeedVal(FdVals, "dNDF_12HR", _dNDF_12HR)
        _dNDF_30HR = GetFeedVal(FdVals, "dNDF_30HR", _dNDF_30HR)
        _dNDF_72HR = GetFeedVal(FdVals, "dNDF_72HR", _dNDF_72HR)
        _dNDF_120HR = GetFeedVal(FdVals, "dNDF_120HR", _dNDF_120HR)
        _dNDF_240HR = GetFeedVal(FdVals, "dNDF_240HR", _dNDF_240HR)

        ' Same zero test as above: a stored 0 disables the flag, and any other number enables it.
        ' RUN_Ross and IUN_Ross below are read whatever this flag turns out to be.
        _Use_UN_Ross = (GetFeedVal(FdVals, "Use_UN_Ross", _Use_UN_Ross) <> 0)
        _RUN_Ross = GetFeedVal(FdVals, "RUN_Ross", _RUN_Ross)
        _IUN_Ross = GetFeedVal(FdVals, "IUN_Ross", _IUN_Ross)

    End Sub
    ''' <summary>
    ''' Builds a feed from a name alone, reading nothing from a data source.
    ''' </summary>
    Public Sub New(ByVal FeedName As String)
        ' Assigns through Name rather than a field, so whatever Name does on set applies here;
        ' every field not touched by Name keeps its declared initial value.
        Name = FeedName
    End Sub

End Class
