' Builds new clsFeed objects from an existing one, and reads single values out of a Hashtable with
' a fallback. The four-argument constructor takes the identity (source, source ID and name) from
' its arguments. It fills every other listed backing field by reading the matching property of the
' existing feed, so the new object starts with the same values under a new identity. The
' one-argument constructor chains to it with the existing feed's own Source, SourceID and Name, so
' that identity is duplicated too. GetFeedVal uses no instance state: it converts one Hashtable
' entry to Single and falls back to a caller-given value when the lookup or conversion throws.
Partial Public Class clsFeed

#Region " Local Variables "

#End Region

#Region " Constructor "
    ''' <summary>
    ''' Each field below is read through ExistingFeed's public property rather than its backing
    ''' field. The stored value is therefore whatever that getter returns on the original at the
    ''' moment of construction.
    ''' </summary>
    Public Sub New(ByVal ExistingFeed As clsFeed, ByVal newSource As String, ByVal newSourceID As String, ByVal NewFeedName As String)
        'Creates a new feed
        With ExistingFeed
            ' These three assignments touch no member of ExistingFeed. So if ExistingFeed is
            ' Nothing, the failure comes only at the first property read below, as a
            ' NullReferenceException, after these identity fields are already set on the
            ' half-built object.
            _Source = newSource
            _SourceID = newSourceID
            _Name = NewFeedName
            ' The order of this block does not affect the result, because each line reads only
            ' ExistingFeed and writes only its own field. A field added to the class later is not
            ' carried over unless a matching line is added here.
            _FeedType = .FeedType
            _CompositeID = .CompositeID
            _VaryDM = .VaryDM
            _Password = .Password
            _Locked = .Locked
            _LastUpdateDate = .LastUpdateDate
            _LastEditedBy = .LastEditedBy
            _BasePrice = .BasePrice
            _Purchased = .Purchased
            _OnFarm = .OnFarm
            _Available = .Available
            _Density = .Density
            _FeedDataSource = .FeedDataSource
            _MinCompAmt = .MinCompAmt
            _MaxCompAmt = .MaxCompAmt
            _LDC_DefaultAmt = .LDC_DefaultAmt
            _LBC_DefaultAmt = .LBC_DefaultAmt
            _DC_DefaultAmt = .DC_DefaultAmt
            _RH_DefaultAmt = .RH_DefaultAmt
            _GF_DefaultAmt = .GF_DefaultAmt
            _DP_DefaultAmt = .DP_DefaultAmt
            _LDC_Opt_Min = .LDC_Opt_Min
            _LDC_Opt_Max = .LDC_Opt_Max
            _LDC_Opt_SafeMin = .LDC_Opt_SafeMin
            _LDC_Opt_SafeMax = .LDC_Opt_SafeMax
            _LBC_Opt_Min = .LBC_Opt_Min
            _LBC_Opt_Max = .LBC_Opt_Max
            _LBC_Opt_SafeMin = .LBC_Opt_SafeMin
            _LBC_Opt_SafeMax = .LBC_Opt_SafeMax
            _DC_Opt_Min = .DC_Opt_Min
            _DC_Opt_Max = .DC_Opt_Max
            _DC_Opt_SafeMin = .DC_Opt_SafeMin
            _DC_Opt_SafeMax = .DC_Opt_SafeMax
            _RH_Opt_Min = .RH_Opt_Min
            _RH_Opt_Max = .RH_Opt_Max
            _RH_Opt_SafeMin = .RH_Opt_SafeMin
            _RH_Opt_SafeMax = .RH_Opt_SafeMax
            _GF_Opt_Min = .GF_Opt_Min
            _GF_Opt_Max = .GF_Opt_Max
            _GF_Opt_SafeMin = .GF_Opt_SafeMin
            _GF_Opt_SafeMax = .GF_Opt_SafeMax
            _DP_Opt_Min = .DP_Opt_Min
            _DP_Opt_Max = .DP_Opt_Max
            _DP_Opt_SafeMin = .DP_Opt_SafeMin
            _DP_Opt_SafeMax = .DP_Opt_SafeMax
            ' The remaining assignments follow the same one-to-one pattern. Nothing is validated,
            ' rescaled or recalculated, so any value on ExistingFeed, in range or not, reaches the
            ' new feed unchanged.
            _DM = .DM
            _Conc = .Conc
            _Forage = .Forage
            _CP = .CP
            _SP = .SP
            _NPN = .NPN
            _ADIP = .ADIP
            _NDIP = .NDIP
            _NFC = .NFC
            _Acetic = .Acetic
            _Propionic = .Propionic
            _Butyric = .Butyric
            _Lactic = .Lactic
            _OtherOas = .OtherOas
            _Sugar = .Sugar
            _Starch = .Starch
            _SolFiber = .SolFiber
            _ADF = .ADF
            _NDF = .NDF
            _peNDF = .peNDF
            _Lignin = .Lignin
            _Ash = .Ash
            _L1_RUP_1X = .L1_RUP_1X
            _Met = .Met
            _Lys = .Lys
            _Arg = .Arg
            _Thr = .Thr
            _Leu = .Leu
            _Ile = .Ile
            _Val = .Val
            _His = .His
            _Phe = .Phe
            _Trp = .Trp
            _Leucine = .Leucine
            _Isoleucine = .Isoleucine
            _Valine = .Valine
            _EE = .EE
            _TFA_EE = .TFA_EE
            _TFA_DM = .TFA_DM
            _Glycerol = .Glycerol
            _Pigment = .Pigment
            _C12_0 = .C12_0
            _C14_0 = .C14_0
            _C16_0 = .C16_0
            _C16_1 = .C16_1
            _C18_0 = .C18_0
            _C18_1_Trans = .C18_1_Trans
            _C18_1_Cis = .C18_1_Cis
            _C18_2 = .C18_2
            _C18_3 = .C18_3
            _OtherLipid = .OtherLipid
            _Ca = .Ca
            _P = .P
            _Mg = .Mg
            _K = .K
            _S = .S
            _Na = .Na
            _Cl = .Cl
            _Fe = .Fe
            _Zn = .Zn
            _Cu = .Cu
            _Mn = .Mn
            _Se = .Se
            _Co = .Co
            _I = .I
            _VitA = .VitA
            _VitD = .VitD
            _VitE = .VitE
            _CHO_A1_kd = .CHO_A1_kd
            _CHO_A2_kd = .CHO_A2_kd
            _CHO_A3_kd = .CHO_A3_kd
            _CHO_A4_kd = .CHO_A4_kd
            _CHO_B1_kd = .CHO_B1_kd
            _CHO_B2_kd = .CHO_B2_kd
            _CHO_B3_kd = .CHO_B3_kd
            _CHO_C_kd = .CHO_C_kd
            _Prot_A_kd = .Prot_A_kd
            _Prot_B1_kd = .Prot_B1_kd
            _Prot_B2_kd = .Prot_B2_kd
            _Prot_B3_kd = .Prot_B3_kd
            _Prot_C_kd = .Prot_C_kd
            _LipolysisRate = .LipolysisRate
            _AdjFactor = .AdjFactor
            _CHO_A1_ID = .CHO_A1_ID
            _CHO_A2_ID = .CHO_A2_ID
            _CHO_A3_ID = .CHO_A3_ID
            _CHO_A4_ID = .CHO_A4_ID
            _CHO_B1_ID = .CHO_B1_ID
            _CHO_B2_ID = .CHO_B2_ID
            _CHO_B3_ID = .CHO_B3_ID
            _CHO_C_ID = .CHO_C_ID
            _Prot_A_ID = .Prot_A_ID
            _Prot_B1_ID = .Prot_B1_ID
            _Prot_B2_ID = .Prot_B2_ID
            _Prot_B3_ID = .Prot_B3_ID
            _Prot_C_ID = .Prot_C_ID
            _Fat_ID = .Fat_ID
            _Ash_ID = .Ash_ID
            _C12_0_ID = .C12_0_ID
            _C14_0_ID = .C14_0_ID
            _C16_0_ID = .C16_0_ID
            _C16_1_ID = .C16_1_ID
            _C18_0_ID = .C18_0_ID
            _C18_1_Trans_ID = .C18_1_Trans_ID
            _C18_1_Cis_ID = .C18_1_Cis_ID
            _C18_2_ID = .C18_2_ID
            _C18_3_ID = .C18_3_ID
            _OtherLipid_ID = .OtherLipid_ID
            _Ca_BioAvail = .Ca_BioAvail
            _P_BioAvail = .P_BioAvail
            _Mg_BioAvail = .Mg_BioAvail
            _K_BioAvail = .K_BioAvail
            _S_BioAvail = .S_BioAvail
            _Na_BioAvail = .Na_BioAvail
            _Cl_BioAvail = .Cl_BioAvail
            _Fe_BioAvail = .Fe_BioAvail
            _Zn_BioAvail = .Zn_BioAvail
            _Cu_BioAvail = .Cu_BioAvail
            _Mn_BioAvail = .Mn_BioAvail
            _Se_BioAvail = .Se_BioAvail
            _Co_BioAvail = .Co_BioAvail
            _I_BioAvail = .I_BioAvail
            _VitA_BioAvail = .VitA_BioAvail
            _VitD_BioAvail = .VitD_BioAvail
            _VitE_BioAvail = .VitE_BioAvail
            ' The _NASEM values are a separate set from the _BioAvail values above. Both sets are
            ' carried across, and neither is derived from the other here.
            _Ca_BioAvail_NASEM = .Ca_BioAvail_NASEM
            _P_BioAvail_NASEM = .P_BioAvail_NASEM
            _Mg_BioAvail_NASEM = .Mg_BioAvail_NASEM
            _K_BioAvail_NASEM = .K_BioAvail_NASEM
            _S_BioAvail_NASEM = .S_BioAvail_NASEM
            _Na_BioAvail_NASEM = .Na_BioAvail_NASEM
            _Cl_BioAvail_NASEM = .Cl_BioAvail_NASEM
            _Fe_BioAvail_NASEM = .Fe_BioAvail_NASEM
            _Zn_BioAvail_NASEM = .Zn_BioAvail_NASEM
            _Cu_BioAvail_NASEM = .Cu_BioAvail_NASEM
            _Mn_BioAvail_NASEM = .Mn_BioAvail_NASEM
            _Se_BioAvail_NASEM = .Se_BioAvail_NASEM
            _Co_BioAvail_NASEM = .Co_BioAvail_NASEM
            _I_BioAvail_NASEM = .I_BioAvail_NASEM
            _VitA_BioAvail_NASEM = .VitA_BioAvail_NASEM
            _VitD_BioAvail_NASEM = .VitD_BioAvail_NASEM
            _VitE_BioAvail_NASEM = .VitE_BioAvail_NASEM
            _Monensin = .Monensin
            _Lasalocid = .Lasalocid
            _Decoquinate = .Decoquinate
            _Yeast = .Yeast
            _Beta_Agonist = .Beta_Agonist
            _Virginiamycin = .Virginiamycin
            _Aureomycin = .Aureomycin
            _Chlortetracycline = .Chlortetracycline
            _Oxytetracycline = .Oxytetracycline
            _Salinomycin = .Salinomycin
            _Zinc_Bacitracin = .Zinc_Bacitracin
            _Niacin = .Niacin
            _Biotin = .Biotin
            _Choline = .Choline
            _Chromium = .Chromium
            _Org_Chromium = .Org_Chromium
            _Org_Zinc = .Org_Zinc
            _Org_Copper = .Org_Copper
            _Org_Manganese = .Org_Manganese
            _Org_Selenium = .Org_Selenium
            _Org_Cobalt = .Org_Cobalt
            _Enzymes = .Enzymes
            _Toxin_Binders = .Toxin_Binders
            _Flavor = .Flavor
            _Inputted_DCAD1 = .Inputted_DCAD1
            _Inputted_DCAD2 = .Inputted_DCAD2
            _uNDF = .uNDF
            _dNDF_x = .dNDF_x
            _dStarch2 = .dStarch2
            _dStarch7 = .dStarch7
            _dNDF_In_Vitro_Hours = .dNDF_In_Vitro_Hours
            _uNDF_For_CHO_C = .uNDF_For_CHO_C
            _dNDF_12HR = .dNDF_12HR
            _dNDF_30HR = .dNDF_30HR
            _dNDF_72HR = .dNDF_72HR
            _dNDF_120HR = .dNDF_120HR
            _dNDF_240HR = .dNDF_240HR
            _Use_UN_Ross = .Use_UN_Ross
            _RUN_Ross = .RUN_Ross
            _IUN_Ross = .IUN_Ross
        End With
    End Sub

    ''' <summary>
    ''' Copy an existing feed. Use the original Source & Feed_ID
    ''' </summary>
    Public Sub New(ByVal ExistingFeed As clsFeed)
        ' ExistingFeed is dereferenced while building the arguments, so a Nothing argument throws
        ' before the chained constructor runs. The result shares Source, SourceID and Name with
        ' the original, so the two objects cannot be told apart by those three values.
        Me.New(ExistingFeed, ExistingFeed.Source, ExistingFeed.SourceID, ExistingFeed.Name)
    End Sub
#End Region

#Region " Methods "
    ''' <summary>
    ''' Orig is returned only when an exception is raised: for example when Hsh is Nothing, when Key
    ''' is Nothing (the Hashtable rejects a null key), or when an entry cannot be converted, such as
    ''' "n/a". A key that is absent makes the Hashtable return Nothing, and CSng(Nothing) is 0, so a
    ''' missing key gives 0, not Orig. Example: with Hsh("DM") = "35.2", Orig = 40 and a culture
    ''' that uses "." as the decimal mark, the result is 35.2; with Hsh("DM") = "n/a" it is 40.
    ''' </summary>
    Public Function GetFeedVal(ByVal Hsh As Hashtable, ByVal Key As String, ByVal Orig As Single) As Single
        Dim rtnVal As Single
        Try
            ' CSng also accepts boxed numbers such as Integer or Double and narrows them to
            ' Single. A Double entry therefore loses any precision beyond what Single holds.
            rtnVal = CSng(Hsh.Item(Key))
        Catch ex As Exception
            ' The exception is dropped without being recorded. A caller cannot tell this fallback
            ' apart from a stored entry that happens to equal Orig.
            rtnVal = Orig
        End Try
        ' The value goes back by value as a Single, and neither Hsh nor the feed is changed by
        ' this call.
        Return rtnVal
    End Function
#End Region

End Class
