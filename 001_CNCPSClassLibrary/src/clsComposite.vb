''' <summary>
''' Combines several feeds, or other composites, into one mixed feed whose nutrient values are
''' share-weighted averages of its parts. The parts live in _Feeds, alongside two parallel lists,
''' _DMper and _AFper, that give each part's percentage of the mix on a dry-matter basis and on an
''' as-fed basis. SetFeeds_DM builds all three lists from raw dry-matter amounts and then calls
''' ComputeWeightedAverages, which overwrites every read-only nutrient property. Parts are stamped
''' with this composite's ID (Name-Source-SourceID) when added, and that stamp is blanked when they
''' are taken back out by Decompose or DecomposeToSingletons. Because a part can itself be a
''' clsComposite, ContainsFeed, FeedInUse, EditFeedValue and DecomposeToSingletons recurse through
''' the nesting. A part's changed values reach this composite's properties only after
''' ComputeWeightedAverages runs again.
''' </summary>
Public Class clsComposite
#Region "Class variables"
    ''' <summary>
    ''' Together with _Name and _SourceID this forms the ID string that parents stamp on their parts
    ''' and that every lookup compares against. Changing any one of the three changes how this
    ''' composite is found and which parts still point at it.
    ''' </summary>
    Private _Source As String
    Private _SourceID As String
    Private _Name As String
    ''' <summary>
    ''' ID of the composite that holds this one as a part. A parent's SetFeeds_DM writes it on the
    ''' copy the parent stores, and the Decompose routines blank it. The renaming copy constructor
    ''' carries it over unchanged. The first constructor sets it to an empty string for a composite
    ''' that is not yet inside another.
    ''' </summary>
    Private _CompositeID As String
    ''' <summary>
    ''' Each entry is a clsFeed or a nested clsComposite. Index i here lines up with index i of
    ''' _DMper and _AFper, so all three lists must be filled, cleared and reordered together or
    ''' every share lookup reads the wrong part.
    ''' </summary>
    Private _Feeds As ArrayList
    ''' <summary>
    ''' Filled by SetFeeds_DM with percentages that sum to 100 whenever the dry-matter total is
    ''' positive. Stored as Single values inside an ArrayList and read back through DMper(x).
    ''' </summary>
    Private _DMper As ArrayList 'Each index = DM% of each feed being composited
    ''' <summary>
    ''' Filled by SetFeeds_DM from each part's dry-matter amount divided by that part's DM fraction,
    ''' then normalised to percentages. Only BasePrice and DM are weighted by these shares.
    ''' </summary>
    Private _AFper As ArrayList 'Each index = AF% of each feed being composited
    Private _FeedDataSource As String
    ''' <summary>
    ''' Copied to new composites by the copy constructors along with the parts. Within this class it
    ''' is only stored and returned.
    ''' </summary>
    Private _Password As String
    Private _Locked As Boolean
    ''' <summary>
    ''' Like LastEditedBy, Purchased, OnFarm and Available, this is set only by callers. The copy
    ''' constructors do not carry it over, so a copy starts with the type's default value.
    ''' </summary>
    Private _LastUpdateDate As DateTime
    Private _LastEditedBy As String
    Private _Purchased As Boolean
    Private _OnFarm As Boolean
    Private _Available As Boolean 'Used in the cnp file. Denotes the feeds that should be displayed in the 'Composites' box of the ration builder.

#Region "Const Variables"
    Private Const BasePrice_MIN As Integer = 0
    Private Const BasePrice_MAX As Integer = 1000000
#End Region

    ''' <summary>
    ''' Price of the mix, weighted by each part's as-fed share rather than its dry-matter share.
    ''' Written only by ComputeWeightedAverages. The property exposes it read-only, so it cannot be
    ''' set directly.
    ''' </summary>
    Private _BasePrice As Single
    ''' <summary>
    ''' Dry-matter percentage of the mix, also weighted by as-fed share. A parent composite reads it
    ''' to turn dry-matter amounts into as-fed amounts.
    ''' </summary>
    Private _DM As Single
    ''' <summary>
    ''' From here down, each numeric field is the sum over parts of the part's DM share times the
    ''' part's value. All of them are rewritten together at the end of ComputeWeightedAverages.
    ''' </summary>
    Private _Conc As Single
    Private _Forage As Single
    Private _CP As Single
    Private _SP As Single
    Private _NPN As Single
    Private _ADIP As Single
    Private _NDIP As Single
    Private _NFC As Single
    Private _Acetic As Single
    Private _Propionic As Single
    Private _Butyric As Single
    Private _Lactic As Single
    Private _OtherOas As Single
    Private _Sugar As Single
    Private _Starch As Single
    Private _SolFiber As Single
    Private _ADF As Single
    Private _NDF As Single
    Private _peNDF As Single
    Private _Lignin As Single
    Private _Ash As Single

    Private _Met As Single
    Private _Lys As Single
    Private _Arg As Single
    Private _Thr As Single
    Private _Leu As Single
    Private _Ile As Single
    Private _Val As Single
    Private _His As Single
    Private _Phe As Single
    Private _Trp As Single
    Private _Leucine As Single
    Private _Isoleucine As Single
    Private _Valine As Single
    Private _EE As Single
    Private _TFA_EE As Single
    Private _TFA_DM As Single
    Private _Glycerol As Single
    Private _Pigment As Single
    Private _C12_0 As Single
    Private _C14_0 As Single
    Private _C16_0 As Single
    Private _C16_1 As Single
    Private _C18_0 As Single
    Private _C18_1_Trans As Single
    Private _C18_1_Cis As Single
    Private _C18_2 As Single
    Private _C18_3 As Single
    Private _OtherLipid As Single
    Private _Ca As Single
    Private _P As Single
    Private _Mg As Single
    Private _K As Single
    Private _S As Single
    Private _Na As Single
    Private _Cl As Single
    Private _Fe As Single
    Private _Zn As Single
    Private _Cu As Single
    Private _Mn As Single
    Private _Se As Single
    Private _Co As Single
    Private _I As Single
    Private _VitA As Single
    Private _VitD As Single
    Private _VitE As Single
    Private _Ca_BioAvail As Single
    Private _P_BioAvail As Single
    Private _Mg_BioAvail As Single
    Private _K_BioAvail As Single
    Private _S_BioAvail As Single
    Private _Na_BioAvail As Single
    Private _Cl_BioAvail As Single
    Private _Fe_BioAvail As Single
    Private _Zn_BioAvail As Single
    Private _Cu_BioAvail As Single
    Private _Mn_BioAvail As Single
    Private _Se_BioAvail As Single
    Private _Co_BioAvail As Single
    Private _I_BioAvail As Single
    Private _VitA_BioAvail As Single
    Private _VitD_BioAvail As Single
    Private _VitE_BioAvail As Single
    ''' <summary>
    ''' A second set of bioavailability figures, kept separate from the set above. It is averaged by
    ''' dry-matter share in the same way.
    ''' </summary>
    Private _Ca_BioAvail_NASEM As Single
    Private _P_BioAvail_NASEM As Single
    Private _Mg_BioAvail_NASEM As Single
    Private _K_BioAvail_NASEM As Single
    Private _S_BioAvail_NASEM As Single
    Private _Na_BioAvail_NASEM As Single
    Private _Cl_BioAvail_NASEM As Single
    Private _Fe_BioAvail_NASEM As Single
    Private _Zn_BioAvail_NASEM As Single
    Private _Cu_BioAvail_NASEM As Single
    Private _Mn_BioAvail_NASEM As Single
    Private _Se_BioAvail_NASEM As Single
    Private _Co_BioAvail_NASEM As Single
    Private _I_BioAvail_NASEM As Single
    Private _VitA_BioAvail_NASEM As Single
    Private _VitD_BioAvail_NASEM As Single
    Private _VitE_BioAvail_NASEM As Single
    ''' <summary>
    ''' Additive and drug amounts are averaged by dry-matter share like the nutrients. A part with a
    ''' value of zero therefore dilutes the composite's value in proportion to its share.
    ''' </summary>
    Private _Monensin As Single
    Private _Lasalocid As Single
    Private _Decoquinate As Single
    Private _Yeast As Single
    Private _Beta_Agonist As Single 'Paylean
    Private _Virginiamycin As Single
    Private _Aureomycin As Single
    Private _Chlortetracycline As Single
    Private _Oxytetracycline As Single
    Private _Salinomycin As Single
    Private _Zinc_Bacitracin As Single
    Private _Niacin As Single
    Private _Biotin As Single
    Private _Choline As Single
    Private _Chromium As Single
    Private _Org_Chromium As Single
    Private _Org_Zinc As Single
    Private _Org_Copper As Single
    Private _Org_Manganese As Single
    Private _Org_Selenium As Single
    Private _Org_Cobalt As Single
    Private _Enzymes As Single
    Private _Toxin_Binders As Single
    Private _Flavor As Single
    Private _Inputted_DCAD1 As Single
    Private _Inputted_DCAD2 As Single
    ''' <summary>
    ''' Per-category default amounts, blended from the parts by dry-matter share like every other
    ''' numeric field.
    ''' </summary>
    Private _LDC_DefaultAmt As Single
    Private _LBC_DefaultAmt As Single
    Private _DC_DefaultAmt As Single
    Private _RH_DefaultAmt As Single
    Private _GF_DefaultAmt As Single
    Private _DP_DefaultAmt As Single

    ''' <summary>
    ''' Each Min, Max, SafeMin and SafeMax is averaged separately by DM share, so the composite's
    ''' bounds are blends of the parts' bounds rather than the lowest or highest part value. For
    ''' example, parts with Min 0 and Max 2, and Min 1 and Max 5, mixed 50/50 give Min 0.5 and Max
    ''' 3.5.
    ''' </summary>
    Private _LDC_Opt_Min As Single
    Private _LDC_Opt_Max As Single
    Private _LDC_Opt_SafeMin As Single
    Private _LDC_Opt_SafeMax As Single
    Private _LBC_Opt_Min As Single
    Private _LBC_Opt_Max As Single
    Private _LBC_Opt_SafeMin As Single
    Private _LBC_Opt_SafeMax As Single
    Private _DC_Opt_Min As Single
    Private _DC_Opt_Max As Single
    Private _DC_Opt_SafeMin As Single
    Private _DC_Opt_SafeMax As Single
    Private _RH_Opt_Min As Single
    Private _RH_Opt_Max As Single
    Private _RH_Opt_SafeMin As Single
    Private _RH_Opt_SafeMax As Single
    Private _GF_Opt_Min As Single
    Private _GF_Opt_Max As Single
    Private _GF_Opt_SafeMin As Single
    Private _GF_Opt_SafeMax As Single
    Private _DP_Opt_Min As Single
    Private _DP_Opt_Max As Single
    Private _DP_Opt_SafeMin As Single
    Private _DP_Opt_SafeMax As Single

    ''' <summary>
    ''' A plain DM-share average of the parts' values, unlike the three digestibility fields that
    ''' follow.
    ''' </summary>
    Private _uNDF As Single
    ''' <summary>
    ''' Holds digestible NDF as a percentage of DM, not of NDF. ComputeWeightedAverages multiplies
    ''' each part's share by its digestibility percent and by its NDF, so share 0.6, dNDF_x 50 and
    ''' NDF 40 add 12.
    ''' </summary>
    Private _dNDF_x As Single
    ''' <summary>
    ''' Same pattern as _dNDF_x but with starch: share times digestibility percent times the part's
    ''' starch.
    ''' </summary>
    Private _dStarch2 As Single
    Private _dStarch7 As Single

    'Feed Database
    Private _uNDF_For_CHO_C As Boolean
    ''' <summary>
    ''' Filled by ComputeWeightedAverages with the same share-times-percent-times-NDF product as
    ''' _dNDF_x.
    ''' </summary>
    Private _dNDF_12HR As Single
    Private _dNDF_30HR As Single
    Private _dNDF_72HR As Single
    Private _dNDF_120HR As Single
    Private _dNDF_240HR As Single
    Private _Use_UN_Ross As Boolean
    ''' <summary>
    ''' Averaged by plain DM share in ComputeWeightedAverages.
    ''' </summary>
    Private _RUN_Ross As Single
    Private _IUN_Ross As Single

#End Region

#Region "Properties"
    Public Property Source() As String
        Get
            Return _Source
        End Get
        Set(ByVal Value As String)
            _Source = Value
        End Set
    End Property
    Public Property SourceID() As String
        Get
            Return _SourceID
        End Get
        Set(ByVal Value As String)
            _SourceID = Value
        End Set
    End Property
    Public Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal Value As String)
            _Name = Value
        End Set
    End Property
    Public Property CompositeID() As String
        Get
            Return _CompositeID
        End Get
        Set(ByVal Value As String)
            _CompositeID = Value
        End Set
    End Property
    ''' <summary>
    ''' Hands out the live list, not a copy. Items added or removed through it bypass SetFeeds_DM,
    ''' so _DMper, _AFper and the averages are not updated to match.
    ''' </summary>
    Public ReadOnly Property Feeds() As ArrayList
        Get
            Return _Feeds
        End Get
    End Property
    ''' <summary>
    ''' Positional access in the same order as DMper(x) and AFper(x). An index outside 0 to Count-1
    ''' raises ArrayList's ArgumentOutOfRangeException.
    ''' </summary>
    Public ReadOnly Property Feeds(ByVal x As Integer) As Object
        Get
            Return _Feeds(x)
        End Get
    End Property

    ''' <summary>
    ''' The same as Feeds(x), so that a composite can be indexed directly.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal x As Integer) As Object
        Get
            Return _Feeds(x)
        End Get
    End Property
    ''' <summary>
    ''' Linear search of the direct parts only, comparing the ID of each clsFeed or clsComposite.
    ''' Returns the first match, or Nothing when nothing matches or the list is empty. Parts nested
    ''' inside a sub-composite are not found here; ContainsFeed and FeedInUse search those.
    ''' </summary>
    Public ReadOnly Property Feeds(ByVal FeedID As String) As Object
        Get
            If _Feeds.Count > 0 Then
                For i As Integer = 0 To _Feeds.Count - 1
                    If TypeOf (_Feeds(i)) Is clsFeed Then
                        If CType(_Feeds(i), clsFeed).ID = FeedID Then
                            Return _Feeds(i)
                        End If
                    ElseIf TypeOf (_Feeds(i)) Is clsComposite Then
                        If CType(_Feeds(i), clsComposite).ID = FeedID Then
                            Return _Feeds(i)
                        End If
                    End If
                Next i
            End If
            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' Dry matter percentage. This value is used in various places when compositing should be based off of DM of feeds.
    ''' </summary>
    ''' <value>Percent dry matter.</value>
    ''' <returns>Dry matter value.</returns>
    ''' <remarks>Chose the name DMper over DM b/c the 'DM' property already exists for the weighted average of DM</remarks>
    Public ReadOnly Property DMper(ByVal x As Integer) As Single
        Get
            ' Converts the stored Object back to Single. SetFeeds_DM and the copy constructor both
            ' store Single values, so the conversion does not lose precision.
            Return CType(_DMper(x), Single)
        End Get
    End Property
    ''' <summary>
    ''' Finds the position by comparing the strings from FeedID(i), then reads the DM share at that
    ''' position. Stops at the first match. When no direct part matches, the local keeps its default
    ''' of 0, so a zero result does not tell an absent part from one with a zero share.
    ''' </summary>
    Public ReadOnly Property DMper(ByVal FeedID As String) As Single
        Get
            Dim rtnValuePercentage As Single
            If Me.Feeds.Count > 0 Then
                For i As Integer = 0 To Me.Feeds.Count - 1
                    If CType(Me.FeedID(i), String) = FeedID Then
                        rtnValuePercentage = CType(_DMper(i), Single)
                        Exit For
                    End If
                Next i
            End If
            Return rtnValuePercentage
        End Get
    End Property
    ''' <summary>
    ''' Air Fed Percentage. This value is used in various places when compositing should be based off of DM of feeds.
    ''' </summary>
    ''' <value>Percent dry matter.</value>
    ''' <returns>Dry matter value.</returns>
    Public ReadOnly Property AFper(ByVal x As Integer) As Single
        Get
            Return CType(_AFper(x), Single)
        End Get
    End Property
    ''' <summary>
    ''' Same search as DMper(FeedID), but reads the as-fed share list. It also returns 0 when
    ''' nothing matches.
    ''' </summary>
    Public ReadOnly Property AFper(ByVal FeedID As String) As Single
        Get
            Dim rtnValuePercentage As Single
            If Me.Feeds.Count > 0 Then
                For i As Integer = 0 To Me.Feeds.Count - 1
                    If CType(Me.FeedID(i), String) = FeedID Then
                        rtnValuePercentage = CType(_AFper(i), Single)
                        Exit For
                    End If
                Next i
            End If
            Return rtnValuePercentage
        End Get
    End Property

    Public Property FeedDataSource() As String
        Get
            Return _FeedDataSource
        End Get
        Set(ByVal Value As String)
            _FeedDataSource = Value
        End Set
    End Property
    Public Property Password() As String
        Get
            Return _Password
        End Get
        Set(ByVal Value As String)
            _Password = Value
        End Set
    End Property
    Public Property Locked() As Boolean
        Get
            Return _Locked
        End Get
        Set(ByVal Value As Boolean)
            _Locked = Value
        End Set
    End Property
    ''' <summary>
    ''' Reflects the parts' prices as of the last ComputeWeightedAverages call. A price changed on a
    ''' part afterwards shows here only once the averages are recomputed.
    ''' </summary>
    Public ReadOnly Property BasePrice() As Single
        Get
            Return _BasePrice
        End Get
    End Property
    ''' <summary>
    ''' A parent's SetFeeds_DM divides by this value, and the parent's GetAF and GetDM use it too. A
    ''' composite whose DM is 0 is therefore given an as-fed share of 0 in its parent.
    ''' </summary>
    Public ReadOnly Property DM() As Single
        Get
            Return _DM
        End Get
    End Property
    ''' <summary>
    ''' This getter and the others down to IUN_Ross return the last computed values. Apart from the
    ''' group that returns fixed values near the end, none of them recompute.
    ''' </summary>
    Public ReadOnly Property Conc() As Single
        Get
            Return _Conc
        End Get
    End Property
    Public ReadOnly Property Forage() As Single
        Get
            Return _Forage
        End Get
    End Property
    Public ReadOnly Property CP() As Single
        Get
            Return _CP
        End Get
    End Property
    Public ReadOnly Property SP() As Single
        Get
            Return _SP
        End Get
    End Property
    Public ReadOnly Property NPN() As Single
        Get
            Return _NPN
        End Get
    End Property
    Public ReadOnly Property ADIP() As Single
        Get
            Return _ADIP
        End Get
    End Property
    Public ReadOnly Property NDIP() As Single
        Get
            Return _NDIP
        End Get
    End Property
    Public ReadOnly Property NFC() As Single
        Get
            Return _NFC
        End Get
    End Property
    Public ReadOnly Property Acetic() As Single
        Get
            Return _Acetic
        End Get
    End Property
    Public ReadOnly Property Propionic() As Single
        Get
            Return _Propionic
        End Get
    End Property
    Public ReadOnly Property Butyric() As Single
        Get
            Return _Butyric
        End Get
    End Property
    Public ReadOnly Property Lactic() As Single
        Get
            Return _Lactic
        End Get
    End Property
    Public ReadOnly Property OtherOas() As Single
        Get
            Return _OtherOas
        End Get
    End Property
    Public ReadOnly Property Sugar() As Single
        Get
            Return _Sugar
        End Get
    End Property
    Public ReadOnly Property Starch() As Single
        Get
            Return _Starch
        End Get
    End Property
    Public ReadOnly Property SolFiber() As Single
        Get
            Return _SolFiber
        End Get
    End Property
    Public ReadOnly Property ADF() As Single
        Get
            Return _ADF
        End Get
    End Property
    Public ReadOnly Property NDF() As Single
        Get
            Return _NDF
        End Get
    End Property
    Public ReadOnly Property peNDF() As Single
        Get
            Return _peNDF
        End Get
    End Property
    Public ReadOnly Property Lignin() As Single
        Get
            Return _Lignin
        End Get
    End Property
    Public ReadOnly Property Ash() As Single
        Get
            Return _Ash
        End Get
    End Property
    ''' <summary>
    ''' The amino acid values are per unit of dry matter in each part and are blended by DM share.
    ''' </summary>
    Public ReadOnly Property Met() As Single
        Get
            Return _Met
        End Get
    End Property
    Public ReadOnly Property Lys() As Single
        Get
            Return _Lys
        End Get
    End Property
    Public ReadOnly Property Arg() As Single
        Get
            Return _Arg
        End Get
    End Property
    Public ReadOnly Property Thr() As Single
        Get
            Return _Thr
        End Get
    End Property
    Public ReadOnly Property Leu() As Single
        Get
            Return _Leu
        End Get
    End Property
    Public ReadOnly Property Ile() As Single
        Get
            Return _Ile
        End Get
    End Property
    Public ReadOnly Property Val() As Single
        Get
            Return _Val
        End Get
    End Property
    Public ReadOnly Property His() As Single
        Get
            Return _His
        End Get
    End Property
    Public ReadOnly Property Phe() As Single
        Get
            Return _Phe
        End Get
    End Property
    Public ReadOnly Property Trp() As Single
        Get
            Return _Trp
        End Get
    End Property
    Public ReadOnly Property Leucine() As Single
        Get
            Return _Leucine
        End Get
    End Property
    Public ReadOnly Property Isoleucine() As Single
        Get
            Return _Isoleucine
        End Get
    End Property
    Public ReadOnly Property Valine() As Single
        Get
            Return _Valine
        End Get
    End Property
    Public ReadOnly Property EE() As Single
        Get
            Return _EE
        End Get
    End Property
    Public ReadOnly Property TFA_EE() As Single
        Get
            Return _TFA_EE
        End Get
    End Property
    Public ReadOnly Property TFA_DM() As Single
        Get
            Return _TFA_DM
        End Get
    End Property
    Public ReadOnly Property Glycerol() As Single
        Get
            Return _Glycerol
        End Get
    End Property
    Public ReadOnly Property Pigment() As Single
        Get
            Return _Pigment
        End Get
    End Property
    ''' <summary>
    ''' Fatty-acid values are blended independently of one another. Their sum in the composite
    ''' equals the DM-share blend of each part's sum.
    ''' </summary>
    Public ReadOnly Property C12_0() As Single
        Get
            Return _C12_0
        End Get
    End Property
    Public ReadOnly Property C14_0() As Single
        Get
            Return _C14_0
        End Get
    End Property
    Public ReadOnly Property C16_0() As Single
        Get
            Return _C16_0
        End Get
    End Property
    Public ReadOnly Property C16_1() As Single
        Get
            Return _C16_1
        End Get
    End Property
    Public ReadOnly Property C18_0() As Single
        Get
            Return _C18_0
        End Get
    End Property
    Public ReadOnly Property C18_1_Trans() As Single
        Get
            Return _C18_1_Trans
        End Get
    End Property
    Public ReadOnly Property C18_1_Cis() As Single
        Get
            Return _C18_1_Cis
        End Get
    End Property
    Public ReadOnly Property C18_2() As Single
        Get
            Return _C18_2
        End Get
    End Property
    Public ReadOnly Property C18_3() As Single
        Get
            Return _C18_3
        End Get
    End Property
    Public ReadOnly Property OtherLipid() As Single
        Get
            Return _OtherLipid
        End Get
    End Property
    ''' <summary>
    ''' Mineral and vitamin concentrations blended by DM share from the parts.
    ''' </summary>
    Public ReadOnly Property Ca() As Single
        Get
            Return _Ca
        End Get
    End Property
    Public ReadOnly Property P() As Single
        Get
            Return _P
        End Get
    End Property
    Public ReadOnly Property Mg() As Single
        Get
            Return _Mg
        End Get
    End Property
    Public ReadOnly Property K() As Single
        Get
            Return _K
        End Get
    End Property
    Public ReadOnly Property S() As Single
        Get
            Return _S
        End Get
    End Property
    Public ReadOnly Property Na() As Single
        Get
            Return _Na
        End Get
    End Property
    Public ReadOnly Property Cl() As Single
        Get
            Return _Cl
        End Get
    End Property
    Public ReadOnly Property Fe() As Single
        Get
            Return _Fe
        End Get
    End Property
    Public ReadOnly Property Zn() As Single
        Get
            Return _Zn
        End Get
    End Property
    Public ReadOnly Property Cu() As Single
        Get
            Return _Cu
        End Get
    End Property
    Public ReadOnly Property Mn() As Single
        Get
            Return _Mn
        End Get
    End Property
    Public ReadOnly Property Se() As Single
        Get
            Return _Se
        End Get
    End Property
    Public ReadOnly Property Co() As Single
        Get
            Return _Co
        End Get
    End Property
    Public ReadOnly Property I() As Single
        Get
            Return _I
        End Get
    End Property
    Public ReadOnly Property VitA() As Single
        Get
            Return _VitA
        End Get
    End Property
    Public ReadOnly Property VitD() As Single
        Get
            Return _VitD
        End Get
    End Property
    Public ReadOnly Property VitE() As Single
        Get
            Return _VitE
        End Get
    End Property
    ''' <summary>
    ''' Each figure is the DM-share average of the parts' own figures. The amount of the mineral a
    ''' part supplies does not enter the weight.
    ''' </summary>
    Public ReadOnly Property Ca_BioAvail() As Single
        Get
            Return _Ca_BioAvail
        End Get
    End Property
    Public ReadOnly Property P_BioAvail() As Single
        Get
            Return _P_BioAvail
        End Get
    End Property
    Public ReadOnly Property Mg_BioAvail() As Single
        Get
            Return _Mg_BioAvail
        End Get
    End Property
    Public ReadOnly Property K_BioAvail() As Single
        Get
            Return _K_BioAvail
        End Get
    End Property
    Public ReadOnly Property S_BioAvail() As Single
        Get
            Return _S_BioAvail
        End Get
    End Property
    Public ReadOnly Property Na_BioAvail() As Single
        Get
            Return _Na_BioAvail
        End Get
    End Property
    Public ReadOnly Property Cl_BioAvail() As Single
        Get
            Return _Cl_BioAvail
        End Get
    End Property
    Public ReadOnly Property Fe_BioAvail() As Single
        Get
            Return _Fe_BioAvail
        End Get
    End Property
    Public ReadOnly Property Zn_BioAvail() As Single
        Get
            Return _Zn_BioAvail
        End Get
    End Property
    Public ReadOnly Property Cu_BioAvail() As Single
        Get
            Return _Cu_BioAvail
        End Get
    End Property
    Public ReadOnly Property Mn_BioAvail() As Single
        Get
            Return _Mn_BioAvail
        End Get
    End Property
    Public ReadOnly Property Se_BioAvail() As Single
        Get
            Return _Se_BioAvail
        End Get
    End Property
    Public ReadOnly Property Co_BioAvail() As Single
        Get
            Return _Co_BioAvail
        End Get
    End Property
    Public ReadOnly Property I_BioAvail() As Single
        Get
            Return _I_BioAvail
        End Get
    End Property
    Public ReadOnly Property VitA_BioAvail() As Single
        Get
            Return _VitA_BioAvail
        End Get
    End Property
    Public ReadOnly Property VitD_BioAvail() As Single
        Get
            Return _VitD_BioAvail
        End Get
    End Property
    Public ReadOnly Property VitE_BioAvail() As Single
        Get
            Return _VitE_BioAvail
        End Get
    End Property
    ''' <summary>
    ''' The second bioavailability set, blended the same way as the set above.
    ''' </summary>
    Public ReadOnly Property Ca_BioAvail_NASEM() As Single
        Get
            Return _Ca_BioAvail_NASEM
        End Get
    End Property
    Public ReadOnly Property P_BioAvail_NASEM() As Single
        Get
            Return _P_BioAvail_NASEM
        End Get
    End Property
    Public ReadOnly Property Mg_BioAvail_NASEM() As Single
        Get
            Return _Mg_BioAvail_NASEM
        End Get
    End Property
    Public ReadOnly Property K_BioAvail_NASEM() As Single
        Get
            Return _K_BioAvail_NASEM
        End Get
    End Property
    Public ReadOnly Property S_BioAvail_NASEM() As Single
        Get
            Return _S_BioAvail_NASEM
        End Get
    End Property
    Public ReadOnly Property Na_BioAvail_NASEM() As Single
        Get
            Return _Na_BioAvail_NASEM
        End Get
    End Property
    Public ReadOnly Property Cl_BioAvail_NASEM() As Single
        Get
            Return _Cl_BioAvail_NASEM
        End Get
    End Property
    Public ReadOnly Property Fe_BioAvail_NASEM() As Single
        Get
            Return _Fe_BioAvail_NASEM
        End Get
    End Property
    Public ReadOnly Property Zn_BioAvail_NASEM() As Single
        Get
            Return _Zn_BioAvail_NASEM
        End Get
    End Property
    Public ReadOnly Property Cu_BioAvail_NASEM() As Single
        Get
            Return _Cu_BioAvail_NASEM
        End Get
    End Property
    Public ReadOnly Property Mn_BioAvail_NASEM() As Single
        Get
            Return _Mn_BioAvail_NASEM
        End Get
    End Property
    Public ReadOnly Property Se_BioAvail_NASEM() As Single
        Get
            Return _Se_BioAvail_NASEM
        End Get
    End Property
    Public ReadOnly Property Co_BioAvail_NASEM() As Single
        Get
            Return _Co_BioAvail_NASEM
        End Get
    End Property
    Public ReadOnly Property I_BioAvail_NASEM() As Single
        Get
            Return _I_BioAvail_NASEM
        End Get
    End Property
    Public ReadOnly Property VitA_BioAvail_NASEM() As Single
        Get
            Return _VitA_BioAvail_NASEM
        End Get
    End Property
    Public ReadOnly Property VitD_BioAvail_NASEM() As Single
        Get
            Return _VitD_BioAvail_NASEM
        End Get
    End Property
    Public ReadOnly Property VitE_BioAvail_NASEM() As Single
        Get
            Return _VitE_BioAvail_NASEM
        End Get
    End Property
    Public ReadOnly Property Monensin() As Single
        Get
            Return _Monensin
        End Get
    End Property
    Public ReadOnly Property Lasalocid() As Single
        Get
            Return _Lasalocid
        End Get
    End Property
    Public ReadOnly Property Decoquinate() As Single
        Get
            Return _Decoquinate
        End Get
    End Property
    Public ReadOnly Property Yeast() As Single
        Get
            Return _Yeast
        End Get
    End Property
    Public ReadOnly Property Beta_Agonist() As Single
        Get
            Return _Beta_Agonist
        End Get
    End Property
    Public ReadOnly Property Virginiamycin() As Single
        Get
            Return _Virginiamycin
        End Get
    End Property
    Public ReadOnly Property Aureomycin() As Single
        Get
            Return _Aureomycin
        End Get
    End Property
    Public ReadOnly Property Chlortetracycline() As Single
        Get
            Return _Chlortetracycline
        End Get
    End Property
    Public ReadOnly Property Oxytetracycline() As Single
        Get
            Return _Oxytetracycline
        End Get
    End Property
    Public ReadOnly Property Salinomycin() As Single
        Get
            Return _Salinomycin
        End Get
    End Property
    Public ReadOnly Property Zinc_Bacitracin() As Single
        Get
            Return _Zinc_Bacitracin
        End Get
    End Property
    Public ReadOnly Property Niacin() As Single
        Get
            Return _Niacin
        End Get
    End Property
    Public ReadOnly Property Biotin() As Single
        Get
            Return _Biotin
        End Get
    End Property
    Public ReadOnly Property Choline() As Single
        Get
            Return _Choline
        End Get
    End Property
    Public ReadOnly Property Chromium() As Single
        Get
            Return _Chromium
        End Get
    End Property
    Public ReadOnly Property Org_Chromium() As Single
        Get
            Return _Org_Chromium
        End Get
    End Property
    Public ReadOnly Property Org_Zinc() As Single
        Get
            Return _Org_Zinc
        End Get
    End Property
    Public ReadOnly Property Org_Copper() As Single
        Get
            Return _Org_Copper
        End Get
    End Property
    Public ReadOnly Property Org_Manganese() As Single
        Get
            Return _Org_Manganese
        End Get
    End Property
    Public ReadOnly Property Org_Selenium() As Single
        Get
            Return _Org_Selenium
        End Get
    End Property
    Public ReadOnly Property Org_Cobalt() As Single
        Get
            Return _Org_Cobalt
        End Get
    End Property
    Public ReadOnly Property Enzymes() As Single
        Get
            Return _Enzymes
        End Get
    End Property
    Public ReadOnly Property Toxin_Binders() As Single
        Get
            Return _Toxin_Binders
        End Get
    End Property
    Public ReadOnly Property Flavor() As Single
        Get
            Return _Flavor
        End Get
    End Property
    ''' <summary>
    ''' DCAD inputs are blended by DM share like the nutrients.
    ''' </summary>
    Public ReadOnly Property Inputted_DCAD1() As Single
        Get
            Return _Inputted_DCAD1
        End Get
    End Property
    Public ReadOnly Property Inputted_DCAD2() As Single
        Get
            Return _Inputted_DCAD2
        End Get
    End Property
    Public ReadOnly Property LDC_DefaultAmt() As Single
        Get
            Return _LDC_DefaultAmt
        End Get
    End Property
    Public ReadOnly Property LBC_DefaultAmt() As Single
        Get
            Return _LBC_DefaultAmt
        End Get
    End Property
    Public ReadOnly Property DC_DefaultAmt() As Single
        Get
            Return _DC_DefaultAmt
        End Get
    End Property
    Public ReadOnly Property RH_DefaultAmt() As Single
        Get
            Return _RH_DefaultAmt
        End Get
    End Property
    Public ReadOnly Property GF_DefaultAmt() As Single
        Get
            Return _GF_DefaultAmt
        End Get
    End Property
    Public ReadOnly Property DP_DefaultAmt() As Single
        Get
            Return _DP_DefaultAmt
        End Get
    End Property
    ''' <summary>
    ''' Blended bound, not a strict bound. See the example on the field declarations.
    ''' </summary>
    Public ReadOnly Property LDC_Opt_Min() As Single
        Get
            Return _LDC_Opt_Min
        End Get
    End Property
    Public ReadOnly Property LDC_Opt_Max() As Single
        Get
            Return _LDC_Opt_Max
        End Get
    End Property
    Public ReadOnly Property LDC_Opt_SafeMin() As Single
        Get
            Return _LDC_Opt_SafeMin
        End Get
    End Property
    Public ReadOnly Property LDC_Opt_SafeMax() As Single
        Get
            Return _LDC_Opt_SafeMax
        End Get
    End Property
    Public ReadOnly Property LBC_Opt_Min() As Single
        Get
            Return _LBC_Opt_Min
        End Get
    End Property
    Public ReadOnly Property LBC_Opt_Max() As Single
        Get
            Return _LBC_Opt_Max
        End Get
    End Property
    Public ReadOnly Property LBC_Opt_SafeMin() As Single
        Get
            Return _LBC_Opt_SafeMin
        End Get
    End Property
    Public ReadOnly Property LBC_Opt_SafeMax() As Single
        Get
            Return _LBC_Opt_SafeMax
        End Get
    End Property
    Public ReadOnly Property DC_Opt_Min() As Single
        Get
            Return _DC_Opt_Min
        End Get
    End Property
    Public ReadOnly Property DC_Opt_Max() As Single
        Get
            Return _DC_Opt_Max
        End Get
    End Property
    Public ReadOnly Property DC_Opt_SafeMin() As Single
        Get
            Return _DC_Opt_SafeMin
        End Get
    End Property
    Public ReadOnly Property DC_Opt_SafeMax() As Single
        Get
            Return _DC_Opt_SafeMax
        End Get
    End Property
    Public ReadOnly Property RH_Opt_Min() As Single
        Get
            Return _RH_Opt_Min
        End Get
    End Property
    Public ReadOnly Property RH_Opt_Max() As Single
        Get
            Return _RH_Opt_Max
        End Get
    End Property
    Public ReadOnly Property RH_Opt_SafeMin() As Single
        Get
            Return _RH_Opt_SafeMin
        End Get
    End Property
    Public ReadOnly Property RH_Opt_SafeMax() As Single
        Get
            Return _RH_Opt_SafeMax
        End Get
    End Property
    Public ReadOnly Property GF_Opt_Min() As Single
        Get
            Return _GF_Opt_Min
        End Get
    End Property
    Public ReadOnly Property GF_Opt_Max() As Single
        Get
            Return _GF_Opt_Max
        End Get
    End Property
    Public ReadOnly Property GF_Opt_SafeMin() As Single
        Get
            Return _GF_Opt_SafeMin
        End Get
    End Property
    Public ReadOnly Property GF_Opt_SafeMax() As Single
        Get
            Return _GF_Opt_SafeMax
        End Get
    End Property
    Public ReadOnly Property DP_Opt_Min() As Single
        Get
            Return _DP_Opt_Min
        End Get
    End Property
    Public ReadOnly Property DP_Opt_Max() As Single
        Get
            Return _DP_Opt_Max
        End Get
    End Property
    Public ReadOnly Property DP_Opt_SafeMin() As Single
        Get
            Return _DP_Opt_SafeMin
        End Get
    End Property
    Public ReadOnly Property DP_Opt_SafeMax() As Single
        Get
            Return _DP_Opt_SafeMax
        End Get
    End Property
    Public ReadOnly Property uNDF() As Single
        Get
            Return _uNDF
        End Get
    End Property
    ''' <summary>
    ''' Returned as computed, in percent-of-DM units.
    ''' </summary>
    Public ReadOnly Property dNDF_x() As Single
        Get
            Return _dNDF_x
        End Get
    End Property
    Public ReadOnly Property dStarch2() As Single
        Get
            Return _dStarch2
        End Get
    End Property
    Public ReadOnly Property dStarch7() As Single
        Get
            Return _dStarch7
        End Get
    End Property
    ''' <summary>
    ''' Returns a fixed -999 and reads no field. The getters from here through IUN_Ross likewise
    ''' return fixed values, -999 or False, whatever the parts hold.
    ''' </summary>
    Public ReadOnly Property dNDF_In_Vitro_Hours() As Single
        Get
            Return -999
        End Get
    End Property
    Public ReadOnly Property uNDF_For_CHO_C() As Boolean
        Get
            Return False
        End Get
    End Property
    Public ReadOnly Property dNDF_12HR() As Single
        Get
            Return -999
        End Get
    End Property
    Public ReadOnly Property dNDF_30HR() As Single
        Get
            Return -999
        End Get
    End Property
    Public ReadOnly Property dNDF_72HR() As Single
        Get
            Return -999
        End Get
    End Property
    Public ReadOnly Property dNDF_120HR() As Single
        Get
            Return -999
        End Get
    End Property
    Public ReadOnly Property dNDF_240HR() As Single
        Get
            Return -999
        End Get
    End Property
    Public ReadOnly Property Use_UN_Ross() As Boolean
        Get
            Return False
        End Get
    End Property
    Public ReadOnly Property RUN_Ross() As Single
        Get
            Return -999
        End Get
    End Property
    Public ReadOnly Property IUN_Ross() As Single
        Get
            Return -999
        End Get
    End Property
    ''' <summary>
    ''' Built fresh on every call from Name, Source and SourceID. For example, Name "Mix", Source
    ''' "Lab" and SourceID "7" give "Mix-Lab-7". It is not stored, so a rename changes it at once,
    ''' and parts that carry the old value must be restamped (see RenameComposite).
    ''' </summary>
    Public ReadOnly Property ID() As String
        Get
            Return _Name & "-" & _Source & "-" & _SourceID
        End Get
    End Property
    ''' <summary>
    ''' Returns the FeedID of the feed at the specified location.
    ''' </summary>
    Public ReadOnly Property FeedID(ByVal x As Integer) As String
        Get
            ' Returns text messages instead of raising errors when the list is missing or x is
            ' past the end. Callers compare the result with IDs, so a message simply fails to
            ' match. A negative x passes the bounds check and reaches ArrayList, which raises
            ' ArgumentOutOfRangeException.
            If Not IsNothing(Me.Feeds) Then
                If x <= Me.Feeds.Count - 1 Then
                    If TypeOf (Me.Feeds(x)) Is clsFeed Then
                        Return CType(Me.Feeds(x), clsFeed).ID
                    ElseIf TypeOf (Me.Feeds(x)) Is clsComposite Then
                        Return CType(Me.Feeds(x), clsComposite).ID
                    End If
                Else
                    Return "Index Out Of Bounds"
                End If
            End If
            Return "'Feeds' arraylist doesn't exist"
        End Get
    End Property
    ''' <summary>
    ''' Returns the Feed Name of the feed at the specified location.
    ''' </summary>
    Public ReadOnly Property FeedName(ByVal x As Integer) As String
        Get
            ' Same checks and messages as FeedID(x), but returns the part's Name.
            If Not IsNothing(Me.Feeds) Then
                If x <= Me.Feeds.Count - 1 Then
                    If TypeOf (Me.Feeds(x)) Is clsFeed Then
                        Return CType(Me.Feeds(x), clsFeed).Name
                    ElseIf TypeOf (Me.Feeds(x)) Is clsComposite Then
                        Return CType(Me.Feeds(x), clsComposite).Name
                    End If
                Else
                    Return "Index Out Of Bounds"
                End If
            End If
            Return "'Feeds' arraylist doesn't exist"
        End Get
    End Property
    ''' <summary>
    ''' Returns -1 for a missing list. Every constructor here creates _Feeds, so in practice this is
    ''' the part count, and 0 for an empty composite.
    ''' </summary>
    Public ReadOnly Property NumFeeds() As Integer
        Get
            If Not IsNothing(_Feeds) Then
                Return _Feeds.Count
            End If
            Return -1
        End Get
    End Property
    ''' <summary>
    ''' Any part that is not a clsFeed counts as a composite. With no parts, the getter ends without
    ''' a Return, so Visual Basic yields the default False.
    ''' </summary>
    Public ReadOnly Property IsComposite(ByVal x As Integer) As Boolean
        Get
            If Me.Feeds.Count > 0 Then
                If TypeOf (Me.Feeds(x)) Is clsFeed Then
                    Return False
                Else
                    Return True
                End If
            End If
        End Get
    End Property
    ''' <summary>
    ''' Searches direct parts only. When no ID matches, the getter falls through and returns False,
    ''' the same answer as for a plain feed.
    ''' </summary>
    Public ReadOnly Property IsComposite(ByVal FeedID As String) As Boolean
        Get
            If Me.Feeds.Count > 0 Then
                For i As Integer = 0 To Me.Feeds.Count - 1
                    If CType(Me.FeedID(i), String) = FeedID Then
                        If TypeOf (Me.Feeds(i)) Is clsFeed Then
                            Return False
                        Else
                            Return True
                        End If
                    End If
                Next i
            End If
        End Get
    End Property
    ''' <summary>
    ''' Depth-first search. Each sub-composite is checked by its own ID first and then searched
    ''' recursively, so a feed at any nesting depth is found. Returns False for an empty composite.
    ''' </summary>
    Public ReadOnly Property ContainsFeed(ByVal FeedID As String) As Boolean
        Get
            Dim tmpFeed As clsFeed
            Dim tmpComp As clsComposite
            If _Feeds.Count > 0 Then
                For i As Integer = 0 To _Feeds.Count - 1
                    If TypeOf (_Feeds(i)) Is clsFeed Then
                        tmpFeed = CType(_Feeds(i), clsFeed)
                        If tmpFeed.ID = FeedID Then
                            Return True
                        End If
                    ElseIf TypeOf (_Feeds(i)) Is clsComposite Then
                        tmpComp = CType(_Feeds(i), clsComposite)
                        If tmpComp.ID = FeedID Then
                            Return True
                        Else
                            ' Recursive call: the sub-composite answers for every part beneath it.
                            If tmpComp.ContainsFeed(FeedID) Then
                                Return True
                            End If
                        End If
                    End If
                Next i
            End If
            Return False
        End Get
    End Property
    Public Property LastUpdateDate() As DateTime
        Get
            Return _LastUpdateDate
        End Get
        Set(ByVal Value As DateTime)
            _LastUpdateDate = Value
        End Set
    End Property
    Public Property LastEditedBy() As String
        Get
            Return _LastEditedBy
        End Get
        Set(ByVal Value As String)
            _LastEditedBy = Value
        End Set
    End Property
    Public Property Purchased() As Boolean
        Get
            Return _Purchased
        End Get
        Set(ByVal Value As Boolean)
            _Purchased = Value
        End Set
    End Property
    Public Property OnFarm() As Boolean
        Get
            Return _OnFarm
        End Get
        Set(ByVal Value As Boolean)
            _OnFarm = Value
        End Set
    End Property
    Public Property Available() As Boolean
        Get
            Return _Available
        End Get
        Set(ByVal Value As Boolean)
            _Available = Value
        End Set
    End Property
#End Region

#Region "Sub procedures"
    ''' <summary>
    ''' Creates an empty composite
    ''' </summary>
    Sub New(ByVal Source As String, ByVal SourceID As String, ByVal CompName As String)
        ' Starts with three empty, aligned lists. ComputeWeightedAverages is not called, so every
        ' averaged field keeps its default of zero.
        _Source = Source
        _SourceID = SourceID
        _Name = CompName
        _CompositeID = ""
        _Feeds = New ArrayList
        _DMper = New ArrayList
        _AFper = New ArrayList
        _FeedDataSource = ""
        _Password = ""
    End Sub
    ''' <summary>
    ''' Creates a composite.
    ''' </summary>
    Sub New(ByVal Source As String, ByVal SourceID As String, ByVal CompName As String, ByVal Fds As ArrayList, ByVal DMamts As ArrayList)
        ' The empty-composite constructor must run first so the three lists exist before
        ' SetFeeds_DM clears and fills them.
        Me.New(Source, SourceID, CompName)
        ' If Fds and DMamts differ in length, or either is Nothing, SetFeeds_DM changes nothing
        ' and the composite stays empty.
        Me.SetFeeds_DM(Fds, DMamts)
        ' Repeats the averaging that SetFeeds_DM already does on success. On its early-return
        ' path, this leaves every averaged value at zero.
        ComputeWeightedAverages()
    End Sub
    ''' <summary>
    ''' Creates a composite. Does NOT blindly copy.
    ''' </summary>
    Sub New(ByVal ExistingComp As clsComposite, ByVal newSource As String, ByVal newSourceID As String, ByVal NewCompName As String)
        ' Each part object is added to the new list as is, not rebuilt through a constructor. A
        ' clsComposite part is therefore shared between the original and the copy, and an edit
        ' made to it through one shows through the other.
        Dim comp As clsComposite = ExistingComp
        _Source = newSource
        _SourceID = newSourceID
        _Name = NewCompName
        ' The parent link is kept, so the copy names the same parent composite as the original,
        ' even under a new name.
        _CompositeID = comp.CompositeID
        _Feeds = New ArrayList
        _DMper = New ArrayList
        _AFper = New ArrayList
        If comp.Feeds.Count > 0 Then
            For i As Integer = 0 To comp.Feeds.Count - 1
                _Feeds.Add(comp.Feeds(i))
                ' The shares are plain numbers copied into new lists, so later changes to either
                ' composite's share lists do not affect the other.
                _DMper.Add(comp.DMper(i))
                _AFper.Add(comp.AFper(i))
            Next i
        End If
        ' Purchased, OnFarm, Available, LastUpdateDate and LastEditedBy are not copied and keep
        ' their defaults in the new composite.
        _FeedDataSource = comp.FeedDataSource
        _Password = comp.Password
        _Locked = comp.Locked
        ' Clears only the local variable. ExistingComp itself is untouched.
        comp = Nothing
        ' Rebuilds the averages from the shared parts instead of copying ExistingComp's stored
        ' values, so the copy reflects the parts' current values.
        ComputeWeightedAverages()
    End Sub
    ''' <summary>
    ''' Creates a copy of an existing composite.
    ''' </summary>
    Sub New(ByVal ExistingComp As clsComposite)
        ' Keeping the same Name, Source and SourceID gives the copy the same ID as the original,
        ' so lookups by ID cannot tell the two apart.
        Me.New(ExistingComp, ExistingComp.Source, ExistingComp.SourceID, ExistingComp.Name)
    End Sub
    ''' <summary>
    ''' Renames the composite
    ''' </summary>
    Sub RenameComposite(ByVal NewSource As String, ByVal NewSourceID As String, ByVal NewName As String)
        ' Any empty argument aborts the whole rename, leaving all three name parts as they were.
        If (NewSource = "" Or NewSourceID = "" Or NewName = "") Then Exit Sub
        With Me
            _Source = NewSource
            _SourceID = NewSourceID
            _Name = NewName
            ' Restamps direct clsFeed parts with the new ID so their CompositeID still points
            ' here. Sub-composite parts are skipped and keep the ID that was current when they
            ' were added.
            If Me.Feeds.Count > 0 Then
                For i As Integer = 0 To Me.Feeds.Count - 1
                    If TypeOf (Me.Feeds(i)) Is clsFeed Then
                        CType(Me.Feeds(i), clsFeed).CompositeID = Me.ID
                    End If
                Next i
            End If
        End With
    End Sub
    ''' <summary>
    ''' Sets the list of feeds for this composite and calculates weighted averages.
    ''' Feeds and dry matters should be passed in in 'as-fed' quantities. This means that both ArrayLists will almost always (if not always) contain identical values.
    ''' </summary>
    Sub SetFeeds_DM(ByVal Fds As ArrayList, ByVal perDMs As ArrayList)
        ' Running totals of the dry-matter amounts and their as-fed equivalents. Both become the
        ' denominators for the shares in the second pass.
        Dim DMSum As Single = 0
        Dim AFSum As Single = 0
        ' If either list is Nothing, the composite is left completely unchanged, including its old
        ' parts.
        If IsNothing(Fds) Or IsNothing(perDMs) Then Exit Sub
        ' The lengths must match. Otherwise the method does nothing at all, not even a recompute,
        ' and the previous parts, shares and averages remain.
        If Fds.Count = perDMs.Count Then
            ' The old parts are dropped before the new ones are added, so this call replaces the
            ' parts rather than appending to them.
            _Feeds.Clear()
            _DMper.Clear()
            _AFper.Clear()
            If Fds.Count > 0 Then
                For i As Integer = 0 To Fds.Count - 1
                    If TypeOf (Fds(i)) Is clsFeed Then
                        'clsFeed
                        Dim tmpFeed As New clsFeed(CType(Fds(i), clsFeed))
                        tmpFeed.CompositeID = Me.ID
                        _Feeds.Add(tmpFeed)
                        ' The perDMs entries are Objects, so this arithmetic is resolved at run
                        ' time, and each entry must hold a number. The code treats each entry as a
                        ' dry-matter amount, since the next line divides it by the part's DM
                        ' fraction.
                        DMSum += perDMs(i)
                        ' As-fed equivalent of a dry-matter amount. For example, 50 at 90% DM is
                        ' 50 / 0.9 = 55.56, and 50 at 30% DM is 50 / 0.3 = 166.67, so AFSum is
                        ' 222.22 for those two parts.
                        AFSum += perDMs(i) / (tmpFeed.DM / 100)
                    ElseIf TypeOf (Fds(i)) Is clsComposite Then
                        'clsComposite
                        Dim tmpComp As New clsComposite(CType(Fds(i), clsComposite))
                        ' Stamped with this composite's current ID. A later RenameComposite does
                        ' not reach this stamp.
                        tmpComp.CompositeID = Me.ID
                        _Feeds.Add(tmpComp)
                        DMSum += perDMs(i)
                        AFSum += perDMs(i) / (tmpComp.DM / 100)
                    End If
                Next i
                ' Second pass: with both totals known, each part's shares can be computed.
                ' Continuing the example, the DM shares are 50/100 = 50% each, and the AF shares
                ' are 55.56/222.22 = 25% and 166.67/222.22 = 75%.
                Dim tmpDMvalue, tmpAFvalue As Single
                For i As Integer = 0 To perDMs.Count - 1
                    ' Iterates by perDMs index and reads _Feeds at the same index. The two lists
                    ' line up only when every input entry was a clsFeed or a clsComposite.
                    If TypeOf (_Feeds(i)) Is clsFeed Then
                        'clsFeed
                        Dim tmpFeed As clsFeed = CType(_Feeds(i), clsFeed)
                        'Calculate DM percent
                        If DMSum > 0 Then
                            tmpDMvalue = (perDMs(i) / DMSum) * 100
                        Else
                            tmpDMvalue = 0
                        End If
                        ' A part whose DM is not above zero, or a non-positive as-fed total, gets
                        ' an AF share of 0 instead of dividing by zero in this expression.
                        If tmpFeed.DM > 0 And AFSum > 0 Then
                            tmpAFvalue = ((perDMs(i) / (tmpFeed.DM / 100)) / AFSum) * 100
                        Else
                            tmpAFvalue = 0
                        End If
                        ' Appended in the same order as _Feeds, which keeps the three lists
                        ' aligned by index.
                        _DMper.Add(tmpDMvalue)
                        _AFper.Add(tmpAFvalue)
                    ElseIf TypeOf (_Feeds(i)) Is clsComposite Then
                        'clsComposite
                        Dim tmpComp As clsComposite = CType(_Feeds(i), clsComposite)
                        ' Same share arithmetic as the clsFeed branch, using the sub-composite's
                        ' composited DM.
                        If DMSum > 0 Then
                            tmpDMvalue = (perDMs(i) / DMSum) * 100
                        Else
                            tmpDMvalue = 0
                        End If
                        If tmpComp.DM > 0 And AFSum > 0 Then
                            tmpAFvalue = ((perDMs(i) / (tmpComp.DM / 100)) / AFSum) * 100
                        Else
                            tmpAFvalue = 0
                        End If
                        _DMper.Add(tmpDMvalue)
                        _AFper.Add(tmpAFvalue)
                    End If
                Next i
            End If
            ' Runs only when the lengths matched. With the example parts, the new DM is 0.25 * 90
            ' + 0.75 * 30 = 45%, and 100 units of DM in 222.22 as-fed gives the same 45%.
            ComputeWeightedAverages()
        End If
    End Sub
    ''' <summary>
    ''' Decomposes this composite into it's composite feeds and adds them to the specified Fds arraylist.
    ''' </summary>
    ''' <param name="Comp_DMper">DM percent of this composite</param>
    ''' <param name="Fds">Starting arraylist of feeds</param>
    ''' <param name="perDMs">Starting arraylist of feed DMs</param>
    Sub Decompose(ByVal Comp_DMper As Single, ByRef Fds As ArrayList, ByRef perDMs As ArrayList)
        Dim tmpFeed As clsFeed, tmpComp As clsComposite
        ' Both lists are emptied first, so their starting contents are discarded. They end up
        ' holding only this composite's direct parts.
        Fds.Clear()
        perDMs.Clear()
        ' Goes down one level only: sub-composites come back as composites, not broken into their
        ' feeds. Use DecomposeToSingletons to flatten the whole tree.
        For i As Integer = 0 To Feeds.Count - 1
            If TypeOf (Me.Feeds(i)) Is clsFeed Then
                tmpFeed = New clsFeed(CType(Me.Feeds(i), clsFeed))
                tmpFeed.CompositeID = ""  'Because the feed isn't actually part of the composite, it's removed when decomposition occurs.
                Fds.Add(New clsFeed(tmpFeed))
                ' Scales this composite's share by its own amount. Comp_DMper 40 with part shares
                ' 25% and 75% gives 10 and 30, so the returned amounts sum to Comp_DMper when the
                ' shares sum to 100.
                perDMs.Add(Comp_DMper * (Me.DMper(i) / 100))
            ElseIf TypeOf (Me.Feeds(i)) Is clsComposite Then
                tmpComp = New clsComposite(CType(Me.Feeds(i), clsComposite))
                tmpComp.CompositeID = ""  'Because the feed isn't actually part of the composite, it's removed when decomposition occurs.
                ' The copy constructor carries CompositeID over, so the stored copy keeps the
                ' empty value set on the line above.
                Fds.Add(New clsComposite(tmpComp))
                perDMs.Add(Comp_DMper * (Me.DMper(i) / 100))
            End If
        Next i
    End Sub
    ''' <summary>
    ''' Decomposes this composite into a list of only singleton clsFeeds. Loops recursively through the list of feeds and decomposes any sub-composites for which this function won't return a single feed. Updates the arraylist dry matters accordingly.
    ''' </summary>
    ''' <param name="Comp_DMper">DM percent of this composite</param>
    ''' <param name="Fds">Starting arraylist of feeds</param>
    ''' <param name="perDMs">Starting arraylist of feed DMs</param>
    Sub DecomposeToSingletons(ByVal Comp_DMper As Single, ByRef Fds As ArrayList, ByRef perDMs As ArrayList)
        'Store the current dry matters
        Dim tmpDMValue As Single
        ' Clears both output lists, then fills them with clsFeed parts only, flattening nesting to
        ' any depth.
        Fds.Clear()
        perDMs.Clear()
        For i As Integer = 0 To Me.Feeds.Count - 1
            If TypeOf (Me.Feeds(i)) Is clsFeed Then
                Dim tmpFeed As clsFeed = New clsFeed(CType(Me.Feeds(i), clsFeed))
                tmpFeed.CompositeID = ""  'Because the feed isn't actually part of the composite, it's removed when decomposition occurs.
                Fds.Add(New clsFeed(tmpFeed))
                ' A direct feed gets this composite's own DM share, as a percentage of this
                ' composite.
                perDMs.Add(Me.DMper(i))
            ElseIf TypeOf (Me.Feeds(i)) Is clsComposite Then
                Dim tmpComp As clsComposite = New clsComposite(CType(Me.Feeds(i), clsComposite))
                tmpComp.CompositeID = ""  'Because the feed isn't actually part of the composite, it's removed when decomposition occurs.
                ' Scaled amount for the sub-composite, handed to the recursive call as its
                ' Comp_DMper.
                tmpDMValue = Comp_DMper * (Me.DMper(i) / 100)  'Feed's DM percentage of the total DM (not 'as-fed')
                Dim tmpFds As New ArrayList
                Dim tmpPerDMs As New ArrayList 'Perdms for feeds withini tmpcomp
                ' Recursion bottoms out at composites whose parts are all clsFeed. Each level
                ' returns percentages of its own total.
                tmpComp.DecomposeToSingletons(tmpDMValue, tmpFds, tmpPerDMs)
                If tmpFds.Count > 0 Then
                    For j As Integer = 0 To tmpFds.Count - 1
                        ' The cast holds because the recursive call adds only clsFeed objects to
                        ' tmpFds.
                        Fds.Add(New clsFeed(CType(tmpFds(j), clsFeed)))
                        ' Converts a percentage inside the sub-composite into a percentage of this
                        ' composite. A sub-composite at 60% holding two feeds at 50% each yields
                        ' 30 and 30, so with a direct feed at 40% the output is 40, 30 and 30,
                        ' which sums to 100. A feed reached through two paths yields two entries,
                        ' and nothing merges them.
                        perDMs.Add(Me.DMper(i) * (tmpPerDMs(j) / 100))
                    Next j
                End If
            End If
        Next i
    End Sub
    ''' <summary>
    ''' Checks to see if the specified feed is in the specified arraylist. Returns its index if it is,
    ''' returns -999 if it isn't.
    ''' </summary>
    ''' <param name="Fds">Arraylist of feeds to search.</param>
    ''' <param name="Fd">Feed to look for.</param>
    Function FeedInList(ByVal Fds As ArrayList, ByVal Fd As clsFeed) As Integer
        ' -999 marks "not found", because 0 is a valid index.
        Dim retVar As Integer = -999
        If Fds.Count > 0 Then
            For i As Integer = 0 To Fds.Count - 1
                ' Every entry is cast to clsFeed, so Fds must hold only clsFeed objects. A
                ' clsComposite entry would fail the cast. Returns the first index whose ID
                ' matches.
                If CType(Fds(i), clsFeed).ID = Fd.ID Then
                    retVar = i
                    Exit For
                End If
            Next i
        End If
        Return retVar
    End Function
    ''' <summary>
    ''' Returns an arraylist containing the feeds in this composite
    ''' </summary>
    Function GetFeeds() As ArrayList
        ' Returns a new list, so adding or removing items in it leaves this composite alone. The
        ' items are the same part objects, however, so editing one edits this composite's part
        ' without recomputing its averages.
        Dim tmpList As New ArrayList
        If Me.Feeds.Count > 0 Then
            For i As Integer = 0 To Me.Feeds.Count - 1
                tmpList.Add(Me.Feeds(i))
            Next i
        End If
        Return tmpList
    End Function
    ''' <summary>
    ''' DM Fed is the DM Fed in kgs.
    ''' </summary>
    ''' <returns>Air fed kgs.</returns>
    Function GetAF(ByVal DMFed As Single) As Single
        ' Converts a dry-matter weight of the whole mix into an as-fed weight, part by part. DMFed
        ' 10 kg with DM shares 50/50 and part DMs 90 and 30 gives 5/0.9 + 5/0.3 = 5.56 + 16.67 =
        ' 22.22 kg.
        Dim AF As Single = 0.0
        For i As Integer = 0 To _Feeds.Count - 1
            ' Me.Feeds(i) is an Object, so .DM is resolved at run time and works for both clsFeed
            ' and clsComposite parts.
            AF += CType((DMper(i) / 100 * DMFed) / (Me.Feeds(i).DM / 100), Single) ' value in kilograms
        Next
        Return AF
    End Function
    ''' <summary>
    ''' calulates the dry matter fed of a composite feed based on the percent and the total as fed item
    ''' </summary>
    ''' <param name="AsFed">the amount in kilograms</param>
    ''' <returns>DM Fed in Kg</returns>
    Function GetDM(ByVal AsFed As Single) As Single
        ' Inverse of GetAF, using as-fed shares. 22.22 kg with AF shares 25/75 gives 5.56 * 0.9 +
        ' 16.67 * 0.3 = 5 + 5 = 10 kg, matching the GetAF example.
        Dim DM As Single = 0
        For i As Integer = 0 To _Feeds.Count - 1
            DM += CType((AFper(i) / 100 * AsFed) * (Me.Feeds(i).DM / 100), Single) ' value in kilograms
        Next
        Return DM
    End Function

    ''' <summary>
    ''' Changes the value of the specified variable for the feed with the specified FeedID to 'Value'.
    ''' </summary>
    ''' <param name="FeedID">FeedID of feed whose value should be changed</param>
    ''' <param name="Variable">Variable name whose value should be changed</param>
    ''' <param name="Value">New value</param>
    Sub EditFeedValue(ByVal FeedID As String, ByVal Variable As String, ByVal Value As Object)
        ' Walks the direct parts. Every clsFeed whose ID matches is edited, because the loop does
        ' not stop at the first match, and every sub-composite is asked to do the same for its own
        ' parts.
        If Me.Feeds.Count > 0 Then
            For i As Integer = 0 To Me.Feeds.Count - 1
                If TypeOf (Me.Feeds(i)) Is clsFeed Then
                    If CType(Me.Feeds(i), clsFeed).ID = FeedID Then
                        ' The clsFeed applies the variable name and value itself.
                        CType(Me.Feeds(i), clsFeed).EditFeedValue(Variable, Value)
                    End If
                ElseIf TypeOf (Me.Feeds(i)) Is clsComposite Then
                    ' Each sub-composite recomputes its own averages at the end of its call,
                    ' before this composite recomputes below. That order lets the new value reach
                    ' the top level.
                    CType(Me.Feeds(i), clsComposite).EditFeedValue(FeedID, Variable, Value)
                End If
            Next i
        End If
        ' Runs even when nothing matched. Only the averaged values are rebuilt; the DM and AF
        ' share lists keep their old numbers.
        ComputeWeightedAverages()
    End Sub

    ''' <summary>
    ''' Recalculates the weighted averages.
    ''' </summary>
    Sub ComputeWeightedAverages()
        ' Every accumulator is a local Single that starts at zero. With no parts, the loop is
        ' skipped and the assignment block below writes zero into every averaged field.
        Dim wt_BasePrice, wt_DM, wt_Conc, wt_Forage, wt_CP, wt_SP, wt_NPN, wt_ADIP, wt_NDIP, wt_NFC,
            wt_Acetic, wt_Propionic, wt_Butyric, wt_Lactic, wt_OtherOas, wt_Sugar, wt_Starch, wt_SolFiber,
            wt_ADF, wt_NDF, wt_peNDF, wt_Lignin, wt_Ash, wt_Met, wt_Lys, wt_Arg, wt_Thr, wt_Leu, wt_Ile,
            wt_Val, wt_His, wt_Phe, wt_Trp, wt_Leucine, wt_Isoleucine, wt_Valine, wt_EE, wt_TFA_EE, wt_TFA_DM,
            wt_Glycerol, wt_Pigment, wt_C12_0, wt_C14_0, wt_C16_0, wt_C16_1, wt_C18_0, wt_C18_1_Trans,
            wt_C18_1_Cis, wt_C18_2, wt_C18_3, wt_OtherLipid, wt_Ca, wt_P, wt_Mg, wt_K, wt_S, wt_Na, wt_Cl,
            wt_Fe, wt_Zn, wt_Cu, wt_Mn, wt_Se, wt_Co, wt_I, wt_VitA, wt_VitD, wt_VitE,
            wt_Ca_BioAvail, wt_P_BioAvail, wt_Mg_BioAvail, wt_K_BioAvail, wt_S_BioAvail, wt_Na_BioAvail,
            wt_Cl_BioAvail, wt_Fe_BioAvail, wt_Zn_BioAvail, wt_Cu_BioAvail, wt_Mn_BioAvail, wt_Se_BioAvail,
            wt_Co_BioAvail, wt_I_BioAvail, wt_VitA_BioAvail, wt_VitD_BioAvail, wt_VitE_BioAvail,
            wt_Ca_BioAvail_NASEM, wt_P_BioAvail_NASEM, wt_Mg_BioAvail_NASEM, wt_K_BioAvail_NASEM,
            wt_S_BioAvail_NASEM, wt_Na_BioAvail_NASEM, wt_Cl_BioAvail_NASEM, wt_Fe_BioAvail_NASEM,
            wt_Zn_BioAvail_NASEM, wt_Cu_BioAvail_NASEM, wt_Mn_BioAvail_NASEM, wt_Se_BioAvail_NASEM,
            wt_Co_BioAvail_NASEM, wt_I_BioAvail_NASEM, wt_VitA_BioAvail_NASEM, wt_VitD_BioAvail_NASEM,
            wt_VitE_BioAvail_NASEM, wt_Monensin, wt_Chromium, wt_Lasalocid, wt_Decoquinate, wt_Yeast,
            wt_Beta_Agonist, wt_Virginiamycin, wt_Aureomycin, wt_Chlortetracycline, wt_Oxytetracycline,
            wt_Salinomycin, wt_Zinc_Bacitracin, wt_Niacin, wt_Biotin, wt_Choline, wt_Org_Chromium,
            wt_Org_Zinc, wt_Org_Copper, wt_Org_Manganese, wt_Org_Selenium, wt_Org_Cobalt, wt_Enzymes,
            wt_Toxin_Binders, wt_Flavor, wt_Inputted_DCAD1, wt_Inputted_DCAD2, wt_LDC_DefaultAmt,
            wt_LBC_DefaultAmt, wt_DC_DefaultAmt, wt_RH_DefaultAmt, wt_GF_DefaultAmt, wt_DP_DefaultAmt,
            wt_LDC_Opt_Min, wt_LDC_Opt_Max, wt_LDC_Opt_SafeMin, wt_LDC_Opt_SafeMax,
            wt_LBC_Opt_Min, wt_LBC_Opt_Max, wt_LBC_Opt_SafeMin, wt_LBC_Opt_SafeMax,
            wt_DC_Opt_Min, wt_DC_Opt_Max, wt_DC_Opt_SafeMin, wt_DC_Opt_SafeMax,
            wt_RH_Opt_Min, wt_RH_Opt_Max, wt_RH_Opt_SafeMin, wt_RH_Opt_SafeMax,
            wt_GF_Opt_Min, wt_GF_Opt_Max, wt_GF_Opt_SafeMin, wt_GF_Opt_SafeMax,
            wt_DP_Opt_Min, wt_DP_Opt_Max, wt_DP_Opt_SafeMin, wt_DP_Opt_SafeMax,
            wt_uNDF, wt_dNDF_x, wt_dStarch2, wt_dStarch7, wt_dNDF_12HR, wt_dNDF_30HR, wt_dNDF_72HR,
            wt_dNDF_120HR, wt_dNDF_240HR, wt_RUN_Ross, wt_IUN_Ross As Single
        If Me.Feeds.Count > 0 Then
            Dim tmpComp As clsComposite
            Dim tmpFeed As clsFeed
            Dim tmpPerDM As Single
            Dim tmpPerAF As Single
            For i As Integer = 0 To _Feeds.Count - 1
                ' Shares are stored as percentages and turned into fractions here. Because
                ' SetFeeds_DM normalised them, each set sums to 1, which is what makes each total
                ' a weighted average rather than a plain sum.
                tmpPerDM = CType(_DMper(i) / 100, Single)
                tmpPerAF = CType(_AFper(i) / 100, Single)
                If TypeOf (_Feeds(i)) Is clsFeed Then
                    tmpFeed = CType(_Feeds(i), clsFeed)
                    ' Price is weighted by AF share. Parts priced 200 and 40 at AF shares of 25%
                    ' and 75% give 0.25 * 200 + 0.75 * 40 = 80.
                    wt_BasePrice = wt_BasePrice + tmpPerAF * tmpFeed.BasePrice   'This assumes that different quantities of similar feeds have the same price (similarish to an item in a resteraunt. Single item on menu, but different quantities available...)
                    ' Weighted by AF share, this gives the DM of the mix: AF shares 25/75 with DMs
                    ' 90 and 30 give 22.5 + 22.5 = 45.
                    wt_DM = wt_DM + tmpPerAF * tmpFeed.DM          'Compositiing by DM
                    ' From here on, part values are per unit of dry matter, so they are weighted
                    ' by DM share. For example, CP 20 and CP 10 at DM shares 50/50 give 15.
                    wt_Conc = wt_Conc + tmpPerDM * tmpFeed.Conc
                    wt_Forage = wt_Forage + tmpPerDM * tmpFeed.Forage
                    wt_CP = wt_CP + tmpPerDM * tmpFeed.CP
                    wt_SP = wt_SP + tmpPerDM * tmpFeed.SP
                    wt_NPN = wt_NPN + tmpPerDM * tmpFeed.NPN
                    wt_ADIP = wt_ADIP + tmpPerDM * tmpFeed.ADIP
                    wt_NDIP = wt_NDIP + tmpPerDM * tmpFeed.NDIP
                    wt_NFC = wt_NFC + tmpPerDM * tmpFeed.NFC
                    wt_Acetic = wt_Acetic + tmpPerDM * tmpFeed.Acetic
                    wt_Propionic = wt_Propionic + tmpPerDM * tmpFeed.Propionic
                    wt_Butyric = wt_Butyric + tmpPerDM * tmpFeed.Butyric
                    wt_Lactic = wt_Lactic + tmpPerDM * tmpFeed.Lactic
                    wt_OtherOas = wt_OtherOas + tmpPerDM * tmpFeed.OtherOas
                    wt_Sugar = wt_Sugar + tmpPerDM * tmpFeed.Sugar
                    wt_Starch = wt_Starch + tmpPerDM * tmpFeed.Starch
                    wt_SolFiber = wt_SolFiber + tmpPerDM * tmpFeed.SolFiber
                    wt_ADF = wt_ADF + tmpPerDM * tmpFeed.ADF
                    wt_NDF = wt_NDF + tmpPerDM * tmpFeed.NDF
                    wt_peNDF = wt_peNDF + tmpPerDM * tmpFeed.peNDF
                    wt_Lignin = wt_Lignin + tmpPerDM * tmpFeed.Lignin
                    wt_Ash = wt_Ash + tmpPerDM * tmpFeed.Ash
                    wt_Met = wt_Met + tmpPerDM * tmpFeed.Met
                    wt_Lys = wt_Lys + tmpPerDM * tmpFeed.Lys
                    wt_Arg = wt_Arg + tmpPerDM * tmpFeed.Arg
                    wt_Thr = wt_Thr + tmpPerDM * tmpFeed.Thr
                    wt_Leu = wt_Leu + tmpPerDM * tmpFeed.Leu
                    wt_Ile = wt_Ile + tmpPerDM * tmpFeed.Ile
                    wt_Val = wt_Val + tmpPerDM * tmpFeed.Val
                    wt_His = wt_His + tmpPerDM * tmpFeed.His
                    wt_Phe = wt_Phe + tmpPerDM * tmpFeed.Phe
                    wt_Trp = wt_Trp + tmpPerDM * tmpFeed.Trp
                    wt_Leucine = wt_Leucine + tmpPerDM * tmpFeed.Leucine
                    wt_Isoleucine = wt_Isoleucine + tmpPerDM * tmpFeed.Isoleucine
                    wt_Valine = wt_Valine + tmpPerDM * tmpFeed.Valine
                    wt_EE = wt_EE + tmpPerDM * tmpFeed.EE
                    wt_TFA_EE = wt_TFA_EE + tmpPerDM * tmpFeed.TFA_EE
                    wt_TFA_DM = wt_TFA_DM + tmpPerDM * tmpFeed.TFA_DM
                    wt_Glycerol = wt_Glycerol + tmpPerDM * tmpFeed.Glycerol
                    wt_Pigment = wt_Pigment + tmpPerDM * tmpFeed.Pigment
                    wt_C12_0 = wt_C12_0 + tmpPerDM * tmpFeed.C12_0
                    wt_C14_0 = wt_C14_0 + tmpPerDM * tmpFeed.C14_0

                    wt_C16_0 = wt_C16_0 + tmpPerDM * tmpFeed.C16_0
                    wt_C16_1 = wt_C16_1 + tmpPerDM * tmpFeed.C16_1
                    wt_C18_0 = wt_C18_0 + tmpPerDM * tmpFeed.C18_0
                    wt_C18_1_Trans = wt_C18_1_Trans + tmpPerDM * tmpFeed.C18_1_Trans
                    wt_C18_1_Cis = wt_C18_1_Cis + tmpPerDM * tmpFeed.C18_1_Cis
                    wt_C18_2 = wt_C18_2 + tmpPerDM * tmpFeed.C18_2
                    wt_C18_3 = wt_C18_3 + tmpPerDM * tmpFeed.C18_3
                    wt_OtherLipid = wt_OtherLipid + tmpPerDM * tmpFeed.OtherLipid
                    wt_Ca = wt_Ca + tmpPerDM * tmpFeed.Ca
                    wt_P = wt_P + tmpPerDM * tmpFeed.P
                    wt_Mg = wt_Mg + tmpPerDM * tmpFeed.Mg
                    wt_K = wt_K + tmpPerDM * tmpFeed.K
                    wt_S = wt_S + tmpPerDM * tmpFeed.S
                    wt_Na = wt_Na + tmpPerDM * tmpFeed.Na
                    wt_Cl = wt_Cl + tmpPerDM * tmpFeed.Cl
                    wt_Fe = wt_Fe + tmpPerDM * tmpFeed.Fe
                    wt_Zn = wt_Zn + tmpPerDM * tmpFeed.Zn
                    wt_Cu = wt_Cu + tmpPerDM * tmpFeed.Cu
                    wt_Mn = wt_Mn + tmpPerDM * tmpFeed.Mn
                    wt_Se = wt_Se + tmpPerDM * tmpFeed.Se
                    wt_Co = wt_Co + tmpPerDM * tmpFeed.Co
                    wt_I = wt_I + tmpPerDM * tmpFeed.I
                    wt_VitA = wt_VitA + tmpPerDM * tmpFeed.VitA
                    wt_VitD = wt_VitD + tmpPerDM * tmpFeed.VitD
                    wt_VitE = wt_VitE + tmpPerDM * tmpFeed.VitE
                    ' Each bioavailability figure is averaged on its own by DM share. The part's
                    ' mineral content does not enter the weight.
                    wt_Ca_BioAvail = wt_Ca_BioAvail + tmpPerDM * tmpFeed.Ca_BioAvail
                    wt_P_BioAvail = wt_P_BioAvail + tmpPerDM * tmpFeed.P_BioAvail
                    wt_Mg_BioAvail = wt_Mg_BioAvail + tmpPerDM * tmpFeed.Mg_BioAvail
                    wt_K_BioAvail = wt_K_BioAvail + tmpPerDM * tmpFeed.K_BioAvail
                    wt_S_BioAvail = wt_S_BioAvail + tmpPerDM * tmpFeed.S_BioAvail
                    wt_Na_BioAvail = wt_Na_BioAvail + tmpPerDM * tmpFeed.Na_BioAvail
                    wt_Cl_BioAvail = wt_Cl_BioAvail + tmpPerDM * tmpFeed.Cl_BioAvail
                    wt_Fe_BioAvail = wt_Fe_BioAvail + tmpPerDM * tmpFeed.Fe_BioAvail
                    wt_Zn_BioAvail = wt_Zn_BioAvail + tmpPerDM * tmpFeed.Zn_BioAvail
                    wt_Cu_BioAvail = wt_Cu_BioAvail + tmpPerDM * tmpFeed.Cu_BioAvail
                    wt_Mn_BioAvail = wt_Mn_BioAvail + tmpPerDM * tmpFeed.Mn_BioAvail
                    wt_Se_BioAvail = wt_Se_BioAvail + tmpPerDM * tmpFeed.Se_BioAvail

                    wt_Co_BioAvail = wt_Co_BioAvail + tmpPerDM * tmpFeed.Co_BioAvail
                    wt_I_BioAvail = wt_I_BioAvail + tmpPerDM * tmpFeed.I_BioAvail
                    wt_VitA_BioAvail = wt_VitA_BioAvail + tmpPerDM * tmpFeed.VitA_BioAvail
                    wt_VitD_BioAvail = wt_VitD_BioAvail + tmpPerDM * tmpFeed.VitD_BioAvail
                    wt_VitE_BioAvail = wt_VitE_BioAvail + tmpPerDM * tmpFeed.VitE_BioAvail

                    'NASEM Bioavailability
                    wt_Ca_BioAvail_NASEM = wt_Ca_BioAvail_NASEM + tmpPerDM * tmpFeed.Ca_BioAvail_NASEM
                    wt_P_BioAvail_NASEM = wt_P_BioAvail_NASEM + tmpPerDM * tmpFeed.P_BioAvail_NASEM
                    wt_Mg_BioAvail_NASEM = wt_Mg_BioAvail_NASEM + tmpPerDM * tmpFeed.Mg_BioAvail_NASEM
                    wt_K_BioAvail_NASEM = wt_K_BioAvail_NASEM + tmpPerDM * tmpFeed.K_BioAvail_NASEM
                    wt_S_BioAvail_NASEM = wt_S_BioAvail_NASEM + tmpPerDM * tmpFeed.S_BioAvail_NASEM
                    wt_Na_BioAvail_NASEM = wt_Na_BioAvail_NASEM + tmpPerDM * tmpFeed.Na_BioAvail_NASEM
                    wt_Cl_BioAvail_NASEM = wt_Cl_BioAvail_NASEM + tmpPerDM * tmpFeed.Cl_BioAvail_NASEM
                    wt_Fe_BioAvail_NASEM = wt_Fe_BioAvail_NASEM + tmpPerDM * tmpFeed.Fe_BioAvail_NASEM
                    wt_Zn_BioAvail_NASEM = wt_Zn_BioAvail_NASEM + tmpPerDM * tmpFeed.Zn_BioAvail_NASEM
                    wt_Cu_BioAvail_NASEM = wt_Cu_BioAvail_NASEM + tmpPerDM * tmpFeed.Cu_BioAvail_NASEM
                    wt_Mn_BioAvail_NASEM = wt_Mn_BioAvail_NASEM + tmpPerDM * tmpFeed.Mn_BioAvail_NASEM
                    wt_Se_BioAvail_NASEM = wt_Se_BioAvail_NASEM + tmpPerDM * tmpFeed.Se_BioAvail_NASEM
                    wt_Co_BioAvail_NASEM = wt_Co_BioAvail_NASEM + tmpPerDM * tmpFeed.Co_BioAvail_NASEM
                    wt_I_BioAvail_NASEM = wt_I_BioAvail_NASEM + tmpPerDM * tmpFeed.I_BioAvail_NASEM
                    wt_VitA_BioAvail_NASEM = wt_VitA_BioAvail_NASEM + tmpPerDM * tmpFeed.VitA_BioAvail_NASEM
                    wt_VitD_BioAvail_NASEM = wt_VitD_BioAvail_NASEM + tmpPerDM * tmpFeed.VitD_BioAvail_NASEM
                    wt_VitE_BioAvail_NASEM = wt_VitE_BioAvail_NASEM + tmpPerDM * tmpFeed.VitE_BioAvail_NASEM

                    ' Additives follow the same DM-share rule as the nutrients.
                    wt_Monensin = wt_Monensin + tmpPerDM * tmpFeed.Monensin
                    wt_Chromium = wt_Chromium + tmpPerDM * tmpFeed.Chromium
                    wt_Lasalocid = wt_Lasalocid + tmpPerDM * tmpFeed.Lasalocid
                    wt_Decoquinate = wt_Decoquinate + tmpPerDM * tmpFeed.Decoquinate
                    wt_Yeast = wt_Yeast + tmpPerDM * tmpFeed.Yeast
                    wt_Beta_Agonist = wt_Beta_Agonist + tmpPerDM * tmpFeed.Beta_Agonist
                    wt_Virginiamycin = wt_Virginiamycin + tmpPerDM * tmpFeed.Virginiamycin
                    wt_Aureomycin = wt_Aureomycin + tmpPerDM * tmpFeed.Aureomycin
                    wt_Chlortetracycline = wt_Chlortetracycline + tmpPerDM * tmpFeed.Chlortetracycline
                    wt_Oxytetracycline = wt_Oxytetracycline + tmpPerDM * tmpFeed.Oxytetracycline

                    wt_Salinomycin = wt_Salinomycin + tmpPerDM * tmpFeed.Salinomycin
                    wt_Zinc_Bacitracin = wt_Zinc_Bacitracin + tmpPerDM * tmpFeed.Zinc_Bacitracin
                    wt_Niacin = wt_Niacin + tmpPerDM * tmpFeed.Niacin
                    wt_Biotin = wt_Biotin + tmpPerDM * tmpFeed.Biotin
                    wt_Choline = wt_Choline + tmpPerDM * tmpFeed.Choline
                    wt_Org_Chromium = wt_Org_Chromium + tmpPerDM * tmpFeed.Org_Chromium
                    wt_Org_Zinc = wt_Org_Zinc + tmpPerDM * tmpFeed.Org_Zinc
                    wt_Org_Copper = wt_Org_Copper + tmpPerDM * tmpFeed.Org_Copper
                    wt_Org_Manganese = wt_Org_Manganese + tmpPerDM * tmpFeed.Org_Manganese
                    wt_Org_Selenium = wt_Org_Selenium + tmpPerDM * tmpFeed.Org_Selenium
                    wt_Org_Cobalt = wt_Org_Cobalt + tmpPerDM * tmpFeed.Org_Cobalt
                    wt_Enzymes = wt_Enzymes + tmpPerDM * tmpFeed.Enzymes
                    wt_Toxin_Binders = wt_Toxin_Binders + tmpPerDM * tmpFeed.Toxin_Binders
                    wt_Flavor = wt_Flavor + tmpPerDM * tmpFeed.Flavor
                    wt_Inputted_DCAD1 = wt_Inputted_DCAD1 + tmpPerDM * tmpFeed.Inputted_DCAD1
                    wt_Inputted_DCAD2 = wt_Inputted_DCAD2 + tmpPerDM * tmpFeed.Inputted_DCAD2
                    ' Default amounts and optimisation bounds are blended like any nutrient. For
                    ' example, Opt_Max 2 and 5 at 50/50 become 3.5.
                    wt_LDC_DefaultAmt = wt_LDC_DefaultAmt + tmpPerDM * tmpFeed.LDC_DefaultAmt
                    wt_LBC_DefaultAmt = wt_LBC_DefaultAmt + tmpPerDM * tmpFeed.LBC_DefaultAmt
                    wt_DC_DefaultAmt = wt_DC_DefaultAmt + tmpPerDM * tmpFeed.DC_DefaultAmt
                    wt_RH_DefaultAmt = wt_RH_DefaultAmt + tmpPerDM * tmpFeed.RH_DefaultAmt
                    wt_GF_DefaultAmt = wt_GF_DefaultAmt + tmpPerDM * tmpFeed.GF_DefaultAmt
                    wt_DP_DefaultAmt = wt_DP_DefaultAmt + tmpPerDM * tmpFeed.DP_DefaultAmt
                    wt_LDC_Opt_Min = wt_LDC_Opt_Min + tmpPerDM * tmpFeed.LDC_Opt_Min
                    wt_LDC_Opt_Max = wt_LDC_Opt_Max + tmpPerDM * tmpFeed.LDC_Opt_Max
                    wt_LDC_Opt_SafeMin = wt_LDC_Opt_SafeMin + tmpPerDM * tmpFeed.LDC_Opt_SafeMin
                    wt_LDC_Opt_SafeMax = wt_LDC_Opt_SafeMax + tmpPerDM * tmpFeed.LDC_Opt_SafeMax
                    wt_LBC_Opt_Min = wt_LBC_Opt_Min + tmpPerDM * tmpFeed.LBC_Opt_Min
                    wt_LBC_Opt_Max = wt_LBC_Opt_Max + tmpPerDM * tmpFeed.LBC_Opt_Max
                    wt_LBC_Opt_SafeMin = wt_LBC_Opt_SafeMin + tmpPerDM * tmpFeed.LBC_Opt_SafeMin
                    wt_LBC_Opt_SafeMax = wt_LBC_Opt_SafeMax + tmpPerDM * tmpFeed.LBC_Opt_SafeMax
                    wt_DC_Opt_Min = wt_DC_Opt_Min + tmpPerDM * tmpFeed.DC_Opt_Min
                    wt_DC_Opt_Max = wt_DC_Opt_Max + tmpPerDM * tmpFeed.DC_Opt_Max
                    wt_DC_Opt_SafeMin = wt_DC_Opt_SafeMin + tmpPerDM * tmpFeed.DC_Opt_SafeMin
                    wt_DC_Opt_SafeMax = wt_DC_Opt_SafeMax + tmpPerDM * tmpFeed.DC_Opt_SafeMax
                    wt_RH_Opt_Min = wt_RH_Opt_Min + tmpPerDM * tmpFeed.RH_Opt_Min
                    wt_RH_Opt_Max = wt_RH_Opt_Max + tmpPerDM * tmpFeed.RH_Opt_Max
                    wt_RH_Opt_SafeMin = wt_RH_Opt_SafeMin + tmpPerDM * tmpFeed.RH_Opt_SafeMin
                    wt_RH_Opt_SafeMax = wt_RH_Opt_SafeMax + tmpPerDM * tmpFeed.RH_Opt_SafeMax
                    wt_GF_Opt_Min = wt_GF_Opt_Min + tmpPerDM * tmpFeed.GF_Opt_Min
                    wt_GF_Opt_Max = wt_GF_Opt_Max + tmpPerDM * tmpFeed.GF_Opt_Max
                    wt_GF_Opt_SafeMin = wt_GF_Opt_SafeMin + tmpPerDM * tmpFeed.GF_Opt_SafeMin
                    wt_GF_Opt_SafeMax = wt_GF_Opt_SafeMax + tmpPerDM * tmpFeed.GF_Opt_SafeMax
                    wt_DP_Opt_Min = wt_DP_Opt_Min + tmpPerDM * tmpFeed.DP_Opt_Min
                    wt_DP_Opt_Max = wt_DP_Opt_Max + tmpPerDM * tmpFeed.DP_Opt_Max
                    wt_DP_Opt_SafeMin = wt_DP_Opt_SafeMin + tmpPerDM * tmpFeed.DP_Opt_SafeMin
                    wt_DP_Opt_SafeMax = wt_DP_Opt_SafeMax + tmpPerDM * tmpFeed.DP_Opt_SafeMax
                    wt_uNDF = wt_uNDF + tmpPerDM * tmpFeed.uNDF
                    ' Digestibility is scaled by the part's NDF before weighting. Share 0.6,
                    ' dNDF_x 50 and NDF 40 add 0.6 * 0.5 * 40 = 12, a percentage of DM rather than
                    ' of NDF.
                    wt_dNDF_x = wt_dNDF_x + tmpPerDM * (tmpFeed.dNDF_x / 100) * tmpFeed.NDF
                    ' Same product as dNDF_x, with starch in place of NDF, for both starch
                    ' digestibility values.
                    wt_dStarch2 = wt_dStarch2 + tmpPerDM * (tmpFeed.dStarch2 / 100) * tmpFeed.Starch
                    wt_dStarch7 = wt_dStarch7 + tmpPerDM * (tmpFeed.dStarch7 / 100) * tmpFeed.Starch
                    ' The timed in-vitro values use the same NDF scaling as dNDF_x.
                    wt_dNDF_12HR = wt_dNDF_12HR + tmpPerDM * (tmpFeed.dNDF_12HR / 100) * tmpFeed.NDF
                    wt_dNDF_30HR = wt_dNDF_30HR + tmpPerDM * (tmpFeed.dNDF_30HR / 100) * tmpFeed.NDF
                    wt_dNDF_72HR = wt_dNDF_72HR + tmpPerDM * (tmpFeed.dNDF_72HR / 100) * tmpFeed.NDF
                    wt_dNDF_120HR = wt_dNDF_120HR + tmpPerDM * (tmpFeed.dNDF_120HR / 100) * tmpFeed.NDF
                    wt_dNDF_240HR = wt_dNDF_240HR + tmpPerDM * (tmpFeed.dNDF_240HR / 100) * tmpFeed.NDF

                    ' Plain DM-share averages.
                    wt_RUN_Ross = wt_RUN_Ross + tmpPerDM * tmpFeed.RUN_Ross
                    wt_IUN_Ross = wt_IUN_Ross + tmpPerDM * tmpFeed.IUN_Ross
                ElseIf TypeOf (_Feeds(i)) Is clsComposite Then
                    ' A sub-composite contributes its own already-composited values, so its
                    ' averages must be current before this runs. EditFeedValue ensures that order.
                    tmpComp = CType(_Feeds(i), clsComposite)
                    ' Price and DM are weighted by AF share, as for a plain feed, using the
                    ' sub-composite's composite price and DM.
                    wt_BasePrice = wt_BasePrice + tmpPerAF * tmpComp.BasePrice
                    wt_DM = wt_DM + tmpPerAF * tmpComp.DM
                    wt_Conc = wt_Conc + tmpPerDM * tmpComp.Conc
                    wt_Forage = wt_Forage + tmpPerDM * tmpComp.Forage
                    wt_CP = wt_CP + tmpPerDM * tmpComp.CP
                    wt_SP = wt_SP + tmpPerDM * tmpComp.SP
                    wt_NPN = wt_NPN + tmpPerDM * tmpComp.NPN
                    wt_ADIP = wt_ADIP + tmpPerDM * tmpComp.ADIP
                    wt_NDIP = wt_NDIP + tmpPerDM * tmpComp.NDIP
                    wt_NFC = wt_NFC + tmpPerDM * tmpComp.NFC
                    wt_Acetic = wt_Acetic + tmpPerDM * tmpComp.Acetic
                    wt_Propionic = wt_Propionic + tmpPerDM * tmpComp.Propionic
                    wt_Butyric = wt_Butyric + tmpPerDM * tmpComp.Butyric
                    wt_Lactic = wt_Lactic + tmpPerDM * tmpComp.Lactic
                    wt_OtherOas = wt_OtherOas + tmpPerDM * tmpComp.OtherOas
                    wt_Sugar = wt_Sugar + tmpPerDM * tmpComp.Sugar
                    wt_Starch = wt_Starch + tmpPerDM * tmpComp.Starch
                    wt_SolFiber = wt_SolFiber + tmpPerDM * tmpComp.SolFiber
                    wt_ADF = wt_ADF + tmpPerDM * tmpComp.ADF
                    wt_NDF = wt_NDF + tmpPerDM * tmpComp.NDF
                    wt_peNDF = wt_peNDF + tmpPerDM * tmpComp.peNDF
                    wt_Lignin = wt_Lignin + tmpPerDM * tmpComp.Lignin
                    wt_Ash = wt_Ash + tmpPerDM * tmpComp.Ash
                    wt_Met = wt_Met + tmpPerDM * tmpComp.Met
                    wt_Lys = wt_Lys + tmpPerDM * tmpComp.Lys
                    wt_Arg = wt_Arg + tmpPerDM * tmpComp.Arg
                    wt_Thr = wt_Thr + tmpPerDM * tmpComp.Thr
                    wt_Leu = wt_Leu + tmpPerDM * tmpComp.Leu
                    wt_Ile = wt_Ile + tmpPerDM * tmpComp.Ile
                    wt_Val = wt_Val + tmpPerDM * tmpComp.Val
                    wt_His = wt_His + tmpPerDM * tmpComp.His
                    wt_Phe = wt_Phe + tmpPerDM * tmpComp.Phe
                    wt_Trp = wt_Trp + tmpPerDM * tmpComp.Trp
                    wt_Leucine = wt_Leucine + tmpPerDM * tmpComp.Leucine
                    wt_Isoleucine = wt_Isoleucine + tmpPerDM * tmpComp.Isoleucine
                    wt_Valine = wt_Valine + tmpPerDM * tmpComp.Valine
                    wt_EE = wt_EE + tmpPerDM * tmpComp.EE
                    wt_TFA_EE = wt_TFA_EE + tmpPerDM * tmpComp.TFA_EE
                    wt_TFA_DM = wt_TFA_DM + tmpPerDM * tmpComp.TFA_DM
                    wt_Glycerol = wt_Glycerol + tmpPerDM * tmpComp.Glycerol
                    wt_Pigment = wt_Pigment + tmpPerDM * tmpComp.Pigment
                    wt_C12_0 = wt_C12_0 + tmpPerDM * tmpComp.C12_0
                    wt_C14_0 = wt_C14_0 + tmpPerDM * tmpComp.C14_0
                    wt_C16_0 = wt_C16_0 + tmpPerDM * tmpComp.C16_0
                    wt_C16_1 = wt_C16_1 + tmpPerDM * tmpComp.C16_1
                    wt_C18_0 = wt_C18_0 + tmpPerDM * tmpComp.C18_0
                    wt_C18_1_Trans = wt_C18_1_Trans + tmpPerDM * tmpComp.C18_1_Trans
                    wt_C18_1_Cis = wt_C18_1_Cis + tmpPerDM * tmpComp.C18_1_Cis
                    wt_C18_2 = wt_C18_2 + tmpPerDM * tmpComp.C18_2
                    wt_C18_3 = wt_C18_3 + tmpPerDM * tmpComp.C18_3
                    wt_OtherLipid = wt_OtherLipid + tmpPerDM * tmpComp.OtherLipid
                    wt_Ca = wt_Ca + tmpPerDM * tmpComp.Ca
                    wt_P = wt_P + tmpPerDM * tmpComp.P
                    wt_Mg = wt_Mg + tmpPerDM * tmpComp.Mg
                    wt_K = wt_K + tmpPerDM * tmpComp.K
                    wt_S = wt_S + tmpPerDM * tmpComp.S
                    wt_Na = wt_Na + tmpPerDM * tmpComp.Na
                    wt_Cl = wt_Cl + tmpPerDM * tmpComp.Cl
                    wt_Fe = wt_Fe + tmpPerDM * tmpComp.Fe
                    wt_Zn = wt_Zn + tmpPerDM * tmpComp.Zn
                    wt_Cu = wt_Cu + tmpPerDM * tmpComp.Cu
                    wt_Mn = wt_Mn + tmpPerDM * tmpComp.Mn
                    wt_Se = wt_Se + tmpPerDM * tmpComp.Se
                    wt_Co = wt_Co + tmpPerDM * tmpComp.Co
                    wt_I = wt_I + tmpPerDM * tmpComp.I
                    wt_VitA = wt_VitA + tmpPerDM * tmpComp.VitA
                    wt_VitD = wt_VitD + tmpPerDM * tmpComp.VitD
                    wt_VitE = wt_VitE + tmpPerDM * tmpComp.VitE
                    wt_Ca_BioAvail = wt_Ca_BioAvail + tmpPerDM * tmpComp.Ca_BioAvail
                    wt_P_BioAvail = wt_P_BioAvail + tmpPerDM * tmpComp.P_BioAvail
                    wt_Mg_BioAvail = wt_Mg_BioAvail + tmpPerDM * tmpComp.Mg_BioAvail
                    wt_K_BioAvail = wt_K_BioAvail + tmpPerDM * tmpComp.K_BioAvail
                    wt_S_BioAvail = wt_S_BioAvail + tmpPerDM * tmpComp.S_BioAvail
                    wt_Na_BioAvail = wt_Na_BioAvail + tmpPerDM * tmpComp.Na_BioAvail
                    wt_Cl_BioAvail = wt_Cl_BioAvail + tmpPerDM * tmpComp.Cl_BioAvail
                    wt_Fe_BioAvail = wt_Fe_BioAvail + tmpPerDM * tmpComp.Fe_BioAvail
                    wt_Zn_BioAvail = wt_Zn_BioAvail + tmpPerDM * tmpComp.Zn_BioAvail
                    wt_Cu_BioAvail = wt_Cu_BioAvail + tmpPerDM * tmpComp.Cu_BioAvail
                    wt_Mn_BioAvail = wt_Mn_BioAvail + tmpPerDM * tmpComp.Mn_BioAvail
                    wt_Se_BioAvail = wt_Se_BioAvail + tmpPerDM * tmpComp.Se_BioAvail
                    wt_Co_BioAvail = wt_Co_BioAvail + tmpPerDM * tmpComp.Co_BioAvail
                    wt_I_BioAvail = wt_I_BioAvail + tmpPerDM * tmpComp.I_BioAvail
                    wt_VitA_BioAvail = wt_VitA_BioAvail + tmpPerDM * tmpComp.VitA_BioAvail
                    wt_VitD_BioAvail = wt_VitD_BioAvail + tmpPerDM * tmpComp.VitD_BioAvail
                    wt_VitE_BioAvail = wt_VitE_BioAvail + tmpPerDM * tmpComp.VitE_BioAvail

                    'NASEM Bioavailability
                    wt_Ca_BioAvail_NASEM = wt_Ca_BioAvail_NASEM + tmpPerDM * tmpComp.Ca_BioAvail_NASEM
                    wt_P_BioAvail_NASEM = wt_P_BioAvail_NASEM + tmpPerDM * tmpComp.P_BioAvail_NASEM
                    wt_Mg_BioAvail_NASEM = wt_Mg_BioAvail_NASEM + tmpPerDM * tmpComp.Mg_BioAvail_NASEM
                    wt_K_BioAvail_NASEM = wt_K_BioAvail_NASEM + tmpPerDM * tmpComp.K_BioAvail_NASEM
                    wt_S_BioAvail_NASEM = wt_S_BioAvail_NASEM + tmpPerDM * tmpComp.S_BioAvail_NASEM
                    wt_Na_BioAvail_NASEM = wt_Na_BioAvail_NASEM + tmpPerDM * tmpComp.Na_BioAvail_NASEM
                    wt_Cl_BioAvail_NASEM = wt_Cl_BioAvail_NASEM + tmpPerDM * tmpComp.Cl_BioAvail_NASEM
                    wt_Fe_BioAvail_NASEM = wt_Fe_BioAvail_NASEM + tmpPerDM * tmpComp.Fe_BioAvail_NASEM
                    wt_Zn_BioAvail_NASEM = wt_Zn_BioAvail_NASEM + tmpPerDM * tmpComp.Zn_BioAvail_NASEM
                    wt_Cu_BioAvail_NASEM = wt_Cu_BioAvail_NASEM + tmpPerDM * tmpComp.Cu_BioAvail_NASEM
                    wt_Mn_BioAvail_NASEM = wt_Mn_BioAvail_NASEM + tmpPerDM * tmpComp.Mn_BioAvail_NASEM
                    wt_Se_BioAvail_NASEM = wt_Se_BioAvail_NASEM + tmpPerDM * tmpComp.Se_BioAvail_NASEM
                    wt_Co_BioAvail_NASEM = wt_Co_BioAvail_NASEM + tmpPerDM * tmpComp.Co_BioAvail_NASEM
                    wt_I_BioAvail_NASEM = wt_I_BioAvail_NASEM + tmpPerDM * tmpComp.I_BioAvail_NASEM
                    wt_VitA_BioAvail_NASEM = wt_VitA_BioAvail_NASEM + tmpPerDM * tmpComp.VitA_BioAvail_NASEM
                    wt_VitD_BioAvail_NASEM = wt_VitD_BioAvail_NASEM + tmpPerDM * tmpComp.VitD_BioAvail_NASEM
                    wt_VitE_BioAvail_NASEM = wt_VitE_BioAvail_NASEM + tmpPerDM * tmpComp.VitE_BioAvail_NASEM

                    wt_Monensin = wt_Monensin + tmpPerDM * tmpComp.Monensin
                    wt_Chromium = wt_Chromium + tmpPerDM * tmpComp.Chromium
                    wt_Lasalocid = wt_Lasalocid + tmpPerDM * tmpComp.Lasalocid
                    wt_Decoquinate = wt_Decoquinate + tmpPerDM * tmpComp.Decoquinate
                    wt_Yeast = wt_Yeast + tmpPerDM * tmpComp.Yeast
                    wt_Beta_Agonist = wt_Beta_Agonist + tmpPerDM * tmpComp.Beta_Agonist
                    wt_Virginiamycin = wt_Virginiamycin + tmpPerDM * tmpComp.Virginiamycin
                    wt_Aureomycin = wt_Aureomycin + tmpPerDM * tmpComp.Aureomycin
                    wt_Chlortetracycline = wt_Chlortetracycline + tmpPerDM * tmpComp.Chlortetracycline
                    wt_Oxytetracycline = wt_Oxytetracycline + tmpPerDM * tmpComp.Oxytetracycline
                    wt_Salinomycin = wt_Salinomycin + tmpPerDM * tmpComp.Salinomycin
                    wt_Zinc_Bacitracin = wt_Zinc_Bacitracin + tmpPerDM * tmpComp.Zinc_Bacitracin
                    wt_Niacin = wt_Niacin + tmpPerDM * tmpComp.Niacin
                    wt_Biotin = wt_Biotin + tmpPerDM * tmpComp.Biotin
                    wt_Choline = wt_Choline + tmpPerDM * tmpComp.Choline
                    wt_Org_Chromium = wt_Org_Chromium + tmpPerDM * tmpComp.Org_Chromium
                    wt_Org_Zinc = wt_Org_Zinc + tmpPerDM * tmpComp.Org_Zinc
                    wt_Org_Copper = wt_Org_Copper + tmpPerDM * tmpComp.Org_Copper
                    wt_Org_Manganese = wt_Org_Manganese + tmpPerDM * tmpComp.Org_Manganese
                    wt_Org_Selenium = wt_Org_Selenium + tmpPerDM * tmpComp.Org_Selenium
                    wt_Org_Cobalt = wt_Org_Cobalt + tmpPerDM * tmpComp.Org_Cobalt
                    wt_Enzymes = wt_Enzymes + tmpPerDM * tmpComp.Enzymes
                    wt_Toxin_Binders = wt_Toxin_Binders + tmpPerDM * tmpComp.Toxin_Binders
                    wt_Flavor = wt_Flavor + tmpPerDM * tmpComp.Flavor
                    wt_Inputted_DCAD1 = wt_Inputted_DCAD1 + tmpPerDM * tmpComp.Inputted_DCAD1
                    wt_Inputted_DCAD2 = wt_Inputted_DCAD2 + tmpPerDM * tmpComp.Inputted_DCAD2
                    wt_LDC_DefaultAmt = wt_LDC_DefaultAmt + tmpPerDM * tmpComp.LDC_DefaultAmt
                    wt_LBC_DefaultAmt = wt_LBC_DefaultAmt + tmpPerDM * tmpComp.LBC_DefaultAmt
                    wt_DC_DefaultAmt = wt_DC_DefaultAmt + tmpPerDM * tmpComp.DC_DefaultAmt
                    wt_RH_DefaultAmt = wt_RH_DefaultAmt + tmpPerDM * tmpComp.RH_DefaultAmt
                    wt_GF_DefaultAmt = wt_GF_DefaultAmt + tmpPerDM * tmpComp.GF_DefaultAmt
                    wt_DP_DefaultAmt = wt_DP_DefaultAmt + tmpPerDM * tmpComp.DP_DefaultAmt
                    wt_LDC_Opt_Min = wt_LDC_Opt_Min + tmpPerDM * tmpComp.LDC_Opt_Min
                    wt_LDC_Opt_Max = wt_LDC_Opt_Max + tmpPerDM * tmpComp.LDC_Opt_Max
                    wt_LDC_Opt_SafeMin = wt_LDC_Opt_SafeMin + tmpPerDM * tmpComp.LDC_Opt_SafeMin
                    wt_LDC_Opt_SafeMax = wt_LDC_Opt_SafeMax + tmpPerDM * tmpComp.LDC_Opt_SafeMax
                    wt_LBC_Opt_Min = wt_LBC_Opt_Min + tmpPerDM * tmpComp.LBC_Opt_Min
                    wt_LBC_Opt_Max = wt_LBC_Opt_Max + tmpPerDM * tmpComp.LBC_Opt_Max
                    wt_LBC_Opt_SafeMin = wt_LBC_Opt_SafeMin + tmpPerDM * tmpComp.LBC_Opt_SafeMin
                    wt_LBC_Opt_SafeMax = wt_LBC_Opt_SafeMax + tmpPerDM * tmpComp.LBC_Opt_SafeMax
                    wt_DC_Opt_Min = wt_DC_Opt_Min + tmpPerDM * tmpComp.DC_Opt_Min
                    wt_DC_Opt_Max = wt_DC_Opt_Max + tmpPerDM * tmpComp.DC_Opt_Max
                    wt_DC_Opt_SafeMin = wt_DC_Opt_SafeMin + tmpPerDM * tmpComp.DC_Opt_SafeMin
                    wt_DC_Opt_SafeMax = wt_DC_Opt_SafeMax + tmpPerDM * tmpComp.DC_Opt_SafeMax
                    wt_RH_Opt_Min = wt_RH_Opt_Min + tmpPerDM * tmpComp.RH_Opt_Min
                    wt_RH_Opt_Max = wt_RH_Opt_Max + tmpPerDM * tmpComp.RH_Opt_Max
                    wt_RH_Opt_SafeMin = wt_RH_Opt_SafeMin + tmpPerDM * tmpComp.RH_Opt_SafeMin
                    wt_RH_Opt_SafeMax = wt_RH_Opt_SafeMax + tmpPerDM * tmpComp.RH_Opt_SafeMax
                    wt_GF_Opt_Min = wt_GF_Opt_Min + tmpPerDM * tmpComp.GF_Opt_Min
                    wt_GF_Opt_Max = wt_GF_Opt_Max + tmpPerDM * tmpComp.GF_Opt_Max
                    wt_GF_Opt_SafeMin = wt_GF_Opt_SafeMin + tmpPerDM * tmpComp.GF_Opt_SafeMin
                    wt_GF_Opt_SafeMax = wt_GF_Opt_SafeMax + tmpPerDM * tmpComp.GF_Opt_SafeMax
                    wt_DP_Opt_Min = wt_DP_Opt_Min + tmpPerDM * tmpComp.DP_Opt_Min
                    wt_DP_Opt_Max = wt_DP_Opt_Max + tmpPerDM * tmpComp.DP_Opt_Max
                    wt_DP_Opt_SafeMin = wt_DP_Opt_SafeMin + tmpPerDM * tmpComp.DP_Opt_SafeMin
                    wt_DP_Opt_SafeMax = wt_DP_Opt_SafeMax + tmpPerDM * tmpComp.DP_Opt_SafeMax
                    wt_uNDF = wt_uNDF + tmpPerDM * tmpComp.uNDF
                    ' Same formula as for a feed, applied to the sub-composite's stored dNDF_x and
                    ' NDF.
                    wt_dNDF_x = wt_dNDF_x + tmpPerDM * (tmpComp.dNDF_x / 100) * tmpComp.NDF
                    wt_dStarch2 = wt_dStarch2 + tmpPerDM * (tmpComp.dStarch2 / 100) * tmpComp.Starch
                    wt_dStarch7 = wt_dStarch7 + tmpPerDM * (tmpComp.dStarch7 / 100) * tmpComp.Starch
                    wt_dNDF_12HR = wt_dNDF_12HR + tmpPerDM * (tmpComp.dNDF_12HR / 100) * tmpComp.NDF
                    wt_dNDF_30HR = wt_dNDF_30HR + tmpPerDM * (tmpComp.dNDF_30HR / 100) * tmpComp.NDF
                    wt_dNDF_72HR = wt_dNDF_72HR + tmpPerDM * (tmpComp.dNDF_72HR / 100) * tmpComp.NDF
                    wt_dNDF_120HR = wt_dNDF_120HR + tmpPerDM * (tmpComp.dNDF_120HR / 100) * tmpComp.NDF
                    wt_dNDF_240HR = wt_dNDF_240HR + tmpPerDM * (tmpComp.dNDF_240HR / 100) * tmpComp.NDF

                    wt_RUN_Ross = wt_RUN_Ross + tmpPerDM * tmpComp.RUN_Ross
                    wt_IUN_Ross = wt_IUN_Ross + tmpPerDM * tmpComp.IUN_Ross
                End If
            Next i
        End If
        ' Fields are written only after all parts have been summed. Names, IDs, flags and the
        ' share lists are not touched.
        _BasePrice = wt_BasePrice : _DM = wt_DM : _Conc = wt_Conc : _Forage = wt_Forage : _CP = wt_CP : _SP = wt_SP : _NPN = wt_NPN : _ADIP = wt_ADIP : _NDIP = wt_NDIP
        _NFC = wt_NFC : _Acetic = wt_Acetic : _Propionic = wt_Propionic : _Butyric = wt_Butyric : _Lactic = wt_Lactic : _OtherOas = wt_OtherOas : _Sugar = wt_Sugar
        _Starch = wt_Starch : _SolFiber = wt_SolFiber : _ADF = wt_ADF : _NDF = wt_NDF : _peNDF = wt_peNDF : _Lignin = wt_Lignin : _Ash = wt_Ash : _Met = wt_Met
        _Lys = wt_Lys : _Arg = wt_Arg : _Thr = wt_Thr : _Leu = wt_Leu : _Ile = wt_Ile : _Val = wt_Val : _His = wt_His : _Phe = wt_Phe : _Trp = wt_Trp
        _Leucine = wt_Leucine : _Isoleucine = wt_Isoleucine : _Valine = wt_Valine : _EE = wt_EE : _TFA_EE = wt_TFA_EE : _TFA_DM = wt_TFA_DM : _Glycerol = wt_Glycerol
        _Pigment = wt_Pigment : _C12_0 = wt_C12_0 : _C14_0 = wt_C14_0 : _C16_0 = wt_C16_0 : _C16_1 = wt_C16_1 : _C18_0 = wt_C18_0 : _C18_1_Trans = wt_C18_1_Trans
        _C18_1_Cis = wt_C18_1_Cis : _C18_2 = wt_C18_2 : _C18_3 = wt_C18_3 : _OtherLipid = wt_OtherLipid : _Ca = wt_Ca : _P = wt_P : _Mg = wt_Mg : _K = wt_K
        _S = wt_S : _Na = wt_Na : _Cl = wt_Cl : _Fe = wt_Fe : _Zn = wt_Zn : _Cu = wt_Cu : _Mn = wt_Mn : _Se = wt_Se : _Co = wt_Co : _I = wt_I
        _VitA = wt_VitA : _VitD = wt_VitD : _VitE = wt_VitE : _Ca_BioAvail = wt_Ca_BioAvail : _P_BioAvail = wt_P_BioAvail : _Mg_BioAvail = wt_Mg_BioAvail
        _K_BioAvail = wt_K_BioAvail : _S_BioAvail = wt_S_BioAvail : _Na_BioAvail = wt_Na_BioAvail : _Cl_BioAvail = wt_Cl_BioAvail : _Fe_BioAvail = wt_Fe_BioAvail
        _Zn_BioAvail = wt_Zn_BioAvail : _Cu_BioAvail = wt_Cu_BioAvail : _Mn_BioAvail = wt_Mn_BioAvail : _Se_BioAvail = wt_Se_BioAvail : _Co_BioAvail = wt_Co_BioAvail
        _I_BioAvail = wt_I_BioAvail : _VitA_BioAvail = wt_VitA_BioAvail : _VitD_BioAvail = wt_VitD_BioAvail : _VitE_BioAvail = wt_VitE_BioAvail
        _Ca_BioAvail_NASEM = wt_Ca_BioAvail_NASEM : _P_BioAvail_NASEM = wt_P_BioAvail_NASEM : _Mg_BioAvail_NASEM = wt_Mg_BioAvail_NASEM : _K_BioAvail_NASEM = wt_K_BioAvail_NASEM : _S_BioAvail_NASEM = wt_S_BioAvail_NASEM : _Na_BioAvail_NASEM = wt_Na_BioAvail_NASEM : _Cl_BioAvail_NASEM = wt_Cl_BioAvail_NASEM : _Fe_BioAvail_NASEM = wt_Fe_BioAvail_NASEM : _Zn_BioAvail_NASEM = wt_Zn_BioAvail_NASEM : _Cu_BioAvail_NASEM = wt_Cu_BioAvail_NASEM : _Mn_BioAvail_NASEM = wt_Mn_BioAvail_NASEM : _Se_BioAvail_NASEM = wt_Se_BioAvail_NASEM : _Co_BioAvail_NASEM = wt_Co_BioAvail_NASEM : _I_BioAvail_NASEM = wt_I_BioAvail_NASEM : _VitA_BioAvail_NASEM = wt_VitA_BioAvail_NASEM : _VitD_BioAvail_NASEM = wt_VitD_BioAvail_NASEM : _VitE_BioAvail_NASEM = wt_VitE_BioAvail_NASEM : _Monensin = wt_Monensin : _Chromium = wt_Chromium
        _Lasalocid = wt_Lasalocid : _Decoquinate = wt_Decoquinate : _Yeast = wt_Yeast : _Beta_Agonist = wt_Beta_Agonist : _Virginiamycin = wt_Virginiamycin : _Aureomycin = wt_Aureomycin
        _Chlortetracycline = wt_Chlortetracycline : _Oxytetracycline = wt_Oxytetracycline : _Salinomycin = wt_Salinomycin : _Zinc_Bacitracin = wt_Zinc_Bacitracin : _Niacin = wt_Niacin
        _Biotin = wt_Biotin : _Choline = wt_Choline : _Org_Chromium = wt_Org_Chromium : _Org_Zinc = wt_Org_Zinc : _Org_Copper = wt_Org_Copper : _Org_Manganese = wt_Org_Manganese
        _Org_Selenium = wt_Org_Selenium : _Org_Cobalt = wt_Org_Cobalt : _Enzymes = wt_Enzymes : _Toxin_Binders = wt_Toxin_Binders : _Flavor = wt_Flavor : _Inputted_DCAD1 = wt_Inputted_DCAD1
        _Inputted_DCAD2 = wt_Inputted_DCAD2 : _LDC_DefaultAmt = wt_LDC_DefaultAmt : _LBC_DefaultAmt = wt_LBC_DefaultAmt : _DC_DefaultAmt = wt_DC_DefaultAmt : _RH_DefaultAmt = wt_RH_DefaultAmt
        _GF_DefaultAmt = wt_GF_DefaultAmt : _DP_DefaultAmt = wt_DP_DefaultAmt : _LDC_Opt_Min = wt_LDC_Opt_Min : _LDC_Opt_Max = wt_LDC_Opt_Max : _LDC_Opt_SafeMin = wt_LDC_Opt_SafeMin
        _LDC_Opt_SafeMax = wt_LDC_Opt_SafeMax : _LBC_Opt_Min = wt_LBC_Opt_Min : _LBC_Opt_Max = wt_LBC_Opt_Max : _LBC_Opt_SafeMin = wt_LBC_Opt_SafeMin
        _LBC_Opt_SafeMax = wt_LBC_Opt_SafeMax : _DC_Opt_Min = wt_DC_Opt_Min : _DC_Opt_Max = wt_DC_Opt_Max : _DC_Opt_SafeMin = wt_DC_Opt_SafeMin : _DC_Opt_SafeMax = wt_DC_Opt_SafeMax
        _RH_Opt_Min = wt_RH_Opt_Min : _RH_Opt_Max = wt_RH_Opt_Max : _RH_Opt_SafeMin = wt_RH_Opt_SafeMin : _RH_Opt_SafeMax = wt_RH_Opt_SafeMax : _GF_Opt_Min = wt_GF_Opt_Min
        _GF_Opt_Max = wt_GF_Opt_Max : _GF_Opt_SafeMin = wt_GF_Opt_SafeMin : _GF_Opt_SafeMax = wt_GF_Opt_SafeMax : _DP_Opt_Min = wt_DP_Opt_Min : _DP_Opt_Max = wt_DP_Opt_Max
        _DP_Opt_SafeMin = wt_DP_Opt_SafeMin : _DP_Opt_SafeMax = wt_DP_Opt_SafeMax : _uNDF = wt_uNDF : _dNDF_x = wt_dNDF_x : _dStarch2 = wt_dStarch2 : _dStarch7 = wt_dStarch7
        _dNDF_12HR = wt_dNDF_12HR : _dNDF_30HR = wt_dNDF_30HR : _dNDF_72HR = wt_dNDF_72HR : _dNDF_120HR = wt_dNDF_120HR
        _dNDF_240HR = wt_dNDF_240HR : _RUN_Ross = wt_RUN_Ross : _IUN_Ross = wt_IUN_Ross 'Copy values to composite
    End Sub


    ''' <summary>
    ''' Checks this composite for the specified feed or subcomposite. Returns True if it's found.
    ''' </summary>
    Function FeedInUse(ByVal FeedID As String) As Boolean
        ' Same depth-first search as ContainsFeed, reported through the function's return
        ' variable. Exit For stops the loop at the first hit at any level.
        FeedInUse = False
        If Feeds.Count > 0 Then
            For i As Integer = 0 To Feeds.Count - 1
                If TypeOf (Feeds(i)) Is clsFeed Then
                    If CType(Feeds(i), clsFeed).ID = FeedID Then
                        FeedInUse = True
                        Exit For
                    End If
                ElseIf TypeOf (Feeds(i)) Is clsComposite Then
                    If CType(Feeds(i), clsComposite).ID = FeedID Then
                        FeedInUse = True
                        Exit For
                    Else
                        'Search subcomposite recursively for feed
                        If CType(Feeds(i), clsComposite).FeedInUse(FeedID) Then
                            FeedInUse = True
                            Exit For
                        End If
                    End If
                End If
            Next i
        End If
    End Function
#End Region
End Class
