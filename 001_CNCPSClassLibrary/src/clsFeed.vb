' Holds one feed's descriptive record and its nutrient, additive and limit values as a mutable set
' of properties and private fields, with no methods besides the property accessors. Most setters
' store whatever they receive. Name, BasePrice, DM, Conc, Forage and CP are the only setters that
' check the incoming value first: they throw ApplicationException and keep the previous value when
' it is blank or outside an inclusive range. No setter reads or changes any other field, so
' properties can be assigned in any order and the class enforces no consistency between them. The
' long run of Single fields and Integer MIN/MAX constants near the end is kept as private state.
Partial Public Class clsFeed

    ''' <summary>
    ''' Nothing until assigned; the setter takes any string, including Nothing or an empty string,
    ''' without checking it.
    ''' </summary>
    Private _Source As String
    Public Property Source() As String
        Get
            Return _Source
        End Get
        Set(ByVal value As String)
            _Source = value
        End Set
    End Property

    ''' <summary>
    ''' Held as a String rather than a number, with no format check, so "", Nothing and non-numeric
    ''' text are all stored as given.
    ''' </summary>
    Private _SourceID As String
    Public Property SourceID() As String
        Get
            Return _SourceID
        End Get
        Set(ByVal value As String)
            _SourceID = value
        End Set
    End Property

    ''' <summary>
    ''' Starts as Nothing, so reading Name on a new instance can return Nothing even though the
    ''' setter refuses blank names.
    ''' </summary>
    Private _Name As String
    Public Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal value As String)
            ' Trim turns Nothing, "" and "   " into "", so all three throw and the name already
            ' stored is kept. A value such as " Corn " passes the check and is stored untrimmed,
            ' spaces included, because only the test uses the trimmed copy.
            If Trim(value) = "" Then
                Throw New ApplicationException("Feed Name cannot be blank.")
            Else
                _Name = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Free text with no list of allowed values enforced here, so any spelling or case is accepted.
    ''' </summary>
    Private _FeedType As String
    Public Property FeedType() As String
        Get
            Return _FeedType
        End Get
        Set(ByVal value As String)
            _FeedType = value
        End Set
    End Property

    ''' <summary>
    ''' Stored as given with no check for uniqueness or format.
    ''' </summary>
    Private _CompositeID As String
    Public Property CompositeID() As String
        Get
            Return _CompositeID
        End Get
        Set(ByVal value As String)
            _CompositeID = value
        End Set
    End Property

    ''' <summary>
    ''' Defaults to False. Setting it does not touch DM, and the DM setter does not read this flag,
    ''' so the two are independent within this class.
    ''' </summary>
    Private _VaryDM As Boolean
    Public Property VaryDM() As Boolean
        Get
            Return _VaryDM
        End Get
        Set(ByVal value As Boolean)
            _VaryDM = value
        End Set
    End Property

    ''' <summary>
    ''' Stored and returned exactly as assigned; no check, transformation or comparison happens in
    ''' this class.
    ''' </summary>
    Private _Password As String
    Public Property Password() As String
        Get
            Return _Password
        End Get
        Set(ByVal value As String)
            _Password = value
        End Set
    End Property

    ''' <summary>
    ''' Defaults to False. No setter in this class reads it, so a feed marked Locked still accepts
    ''' changes through every property here.
    ''' </summary>
    Private _Locked As Boolean
    Public Property Locked() As Boolean
        Get
            Return _Locked
        End Get
        Set(ByVal value As Boolean)
            _Locked = value
        End Set
    End Property

    ''' <summary>
    ''' Defaults to DateTime.MinValue until assigned. Changing other properties does not update it;
    ''' callers must set it themselves.
    ''' </summary>
    Private _LastUpdateDate As DateTime
    Public Property LastUpdateDate() As DateTime
        Get
            Return _LastUpdateDate
        End Get
        Set(ByVal value As DateTime)
            _LastUpdateDate = value
        End Set
    End Property

    ''' <summary>
    ''' Like LastUpdateDate, this is never stamped automatically when another property changes.
    ''' </summary>
    Private _LastEditedBy As String
    Public Property LastEditedBy() As String
        Get
            Return _LastEditedBy
        End Get
        Set(ByVal value As String)
            _LastEditedBy = value
        End Set
    End Property

    ''' <summary>
    ''' Starts at 0, which lies inside the range the setter accepts.
    ''' </summary>
    Private _BasePrice As Single
    ''' <summary>
    ''' Integer bounds are widened to Single for the comparison. Both ends are inclusive, so 0 and
    ''' 1000000 are themselves valid prices.
    ''' </summary>
    Private Const BasePrice_MIN As Integer = 0
    Private Const BasePrice_MAX As Integer = 1000000
    Public Property BasePrice() As Single
        Get
            Return _BasePrice
        End Get
        Set(ByVal value As Single)
            ' Worked cases: 250.75 is stored; 1000000 is stored; 1000000.5 and -0.01 throw. NaN
            ' makes both comparisons False and so also throws. With And (rather than AndAlso),
            ' both comparisons are evaluated, which here gives the same result.
            If (value >= BasePrice_MIN And value <= BasePrice_MAX) Then
                _BasePrice = value
            Else
                ' The message does not include the rejected value, and _BasePrice keeps whatever
                ' it held before the failed assignment.
                Throw New ApplicationException("Invalid BasePrice Value")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Purchased, OnFarm and Available are separate flags, all False by default. Nothing here keeps
    ''' them consistent with one another, so any combination can be stored.
    ''' </summary>
    Private _Purchased As Boolean
    Public Property Purchased() As Boolean
        Get
            Return _Purchased
        End Get
        Set(ByVal value As Boolean)
            _Purchased = value
        End Set
    End Property

    Private _OnFarm As Boolean
    Public Property OnFarm() As Boolean
        Get
            Return _OnFarm
        End Get
        Set(ByVal value As Boolean)
            _OnFarm = value
        End Set
    End Property

    Private _Available As Boolean
    Public Property Available() As Boolean
        Get
            Return _Available
        End Get
        Set(ByVal value As Boolean)
            _Available = value
        End Set
    End Property

    ''' <summary>
    ''' Unlike BasePrice, there is no range check, so zero or negative densities are stored as
    ''' given.
    ''' </summary>
    Private _Density As Single
    Public Property Density() As Single
        Get
            Return _Density
        End Get
        Set(ByVal value As Single)
            _Density = value
        End Set
    End Property

    ''' <summary>
    ''' Kept apart from Source; neither setter reads or copies the other.
    ''' </summary>
    Private _FeedDataSource As String
    Public Property FeedDataSource() As String
        Get
            Return _FeedDataSource
        End Get
        Set(ByVal value As String)
            _FeedDataSource = value
        End Set
    End Property

    ''' <summary>
    ''' MinCompAmt and MaxCompAmt are stored without being compared, so a minimum above the maximum
    ''' is accepted. Any ordering between them has to be kept by the code that assigns them.
    ''' </summary>
    Private _MinCompAmt As Single
    Public Property MinCompAmt() As Single
        Get
            Return _MinCompAmt
        End Get
        Set(ByVal value As Single)
            _MinCompAmt = value
        End Set
    End Property

    Private _MaxCompAmt As Single
    Public Property MaxCompAmt() As Single
        Get
            Return _MaxCompAmt
        End Get
        Set(ByVal value As Single)
            _MaxCompAmt = value
        End Set
    End Property

    ''' <summary>
    ''' One default amount for each of six groups (LDC, LBC, DC, RH, GF, DP), each stored as given,
    ''' with no range check and no link to that group's Opt limits below.
    ''' </summary>
    Private _LDC_DefaultAmt As Single
    Public Property LDC_DefaultAmt() As Single
        Get
            Return _LDC_DefaultAmt
        End Get
        Set(ByVal value As Single)
            _LDC_DefaultAmt = value
        End Set
    End Property

    Private _LBC_DefaultAmt As Single
    Public Property LBC_DefaultAmt() As Single
        Get
            Return _LBC_DefaultAmt
        End Get
        Set(ByVal value As Single)
            _LBC_DefaultAmt = value
        End Set
    End Property

    Private _DC_DefaultAmt As Single
    Public Property DC_DefaultAmt() As Single
        Get
            Return _DC_DefaultAmt
        End Get
        Set(ByVal value As Single)
            _DC_DefaultAmt = value
        End Set
    End Property

    Private _RH_DefaultAmt As Single
    Public Property RH_DefaultAmt() As Single
        Get
            Return _RH_DefaultAmt
        End Get
        Set(ByVal value As Single)
            _RH_DefaultAmt = value
        End Set
    End Property

    Private _GF_DefaultAmt As Single
    Public Property GF_DefaultAmt() As Single
        Get
            Return _GF_DefaultAmt
        End Get
        Set(ByVal value As Single)
            _GF_DefaultAmt = value
        End Set
    End Property

    Private _DP_DefaultAmt As Single
    Public Property DP_DefaultAmt() As Single
        Get
            Return _DP_DefaultAmt
        End Get
        Set(ByVal value As Single)
            _DP_DefaultAmt = value
        End Set
    End Property

    ''' <summary>
    ''' Each of the six groups carries four limits: Opt_Min, Opt_Max, Opt_SafeMin and Opt_SafeMax,
    ''' giving twenty-four properties in all. None is validated, and none reads another, so for
    ''' example Min greater than Max, or a SafeMin outside Min..Max, is stored unchanged.
    ''' </summary>
    Private _LDC_Opt_Min As Single
    Public Property LDC_Opt_Min() As Single
        Get
            Return _LDC_Opt_Min
        End Get
        Set(ByVal value As Single)
            _LDC_Opt_Min = value
        End Set
    End Property

    Private _LDC_Opt_Max As Single
    Public Property LDC_Opt_Max() As Single
        Get
            Return _LDC_Opt_Max
        End Get
        Set(ByVal value As Single)
            _LDC_Opt_Max = value
        End Set
    End Property

    ''' <summary>
    ''' The LDC safe limits are independent fields; setting LDC_Opt_Min does not move
    ''' LDC_Opt_SafeMin or the other way round.
    ''' </summary>
    Private _LDC_Opt_SafeMin As Single
    Public Property LDC_Opt_SafeMin() As Single
        Get
            Return _LDC_Opt_SafeMin
        End Get
        Set(ByVal value As Single)
            _LDC_Opt_SafeMin = value
        End Set
    End Property

    Private _LDC_Opt_SafeMax As Single
    Public Property LDC_Opt_SafeMax() As Single
        Get
            Return _LDC_Opt_SafeMax
        End Get
        Set(ByVal value As Single)
            _LDC_Opt_SafeMax = value
        End Set
    End Property

    ''' <summary>
    ''' The LBC limits repeat the LDC layout field for field, with the same lack of checks.
    ''' </summary>
    Private _LBC_Opt_Min As Single
    Public Property LBC_Opt_Min() As Single
        Get
            Return _LBC_Opt_Min
        End Get
        Set(ByVal value As Single)
            _LBC_Opt_Min = value
        End Set
    End Property

    Private _LBC_Opt_Max As Single
    Public Property LBC_Opt_Max() As Single
        Get
            Return _LBC_Opt_Max
        End Get
        Set(ByVal value As Single)
            _LBC_Opt_Max = value
        End Set
    End Property

    Private _LBC_Opt_SafeMin As Single
    Public Property LBC_Opt_SafeMin() As Single
        Get
            Return _LBC_Opt_SafeMin
        End Get
        Set(ByVal value As Single)
            _LBC_Opt_SafeMin = value
        End Set
    End Property

    Private _LBC_Opt_SafeMax As Single
    Public Property LBC_Opt_SafeMax() As Single
        Get
            Return _LBC_Opt_SafeMax
        End Get
        Set(ByVal value As Single)
            _LBC_Opt_SafeMax = value
        End Set
    End Property

    ''' <summary>
    ''' The DC limits follow the same four-value pattern.
    ''' </summary>
    Private _DC_Opt_Min As Single
    Public Property DC_Opt_Min() As Single
        Get
            Return _DC_Opt_Min
        End Get
        Set(ByVal value As Single)
            _DC_Opt_Min = value
        End Set
    End Property

    Private _DC_Opt_Max As Single
    Public Property DC_Opt_Max() As Single
        Get
            Return _DC_Opt_Max
        End Get
        Set(ByVal value As Single)
            _DC_Opt_Max = value
        End Set
    End Property

    Private _DC_Opt_SafeMin As Single
    Public Property DC_Opt_SafeMin() As Single
        Get
            Return _DC_Opt_SafeMin
        End Get
        Set(ByVal value As Single)
            _DC_Opt_SafeMin = value
        End Set
    End Property

    Private _DC_Opt_SafeMax As Single
    Public Property DC_Opt_SafeMax() As Single
        Get
            Return _DC_Opt_SafeMax
        End Get
        Set(ByVal value As Single)
            _DC_Opt_SafeMax = value
        End Set
    End Property

    ''' <summary>
    ''' The RH limits follow the same four-value pattern.
    ''' </summary>
    Private _RH_Opt_Min As Single
    Public Property RH_Opt_Min() As Single
        Get
            Return _RH_Opt_Min
        End Get
        Set(ByVal value As Single)
            _RH_Opt_Min = value
        End Set
    End Property

    Private _RH_Opt_Max As Single
    Public Property RH_Opt_Max() As Single
        Get
            Return _RH_Opt_Max
        End Get
        Set(ByVal value As Single)
            _RH_Opt_Max = value
        End Set
    End Property

    Private _RH_Opt_SafeMin As Single
    Public Property RH_Opt_SafeMin() As Single
        Get
            Return _RH_Opt_SafeMin
        End Get
        Set(ByVal value As Single)
            _RH_Opt_SafeMin = value
        End Set
    End Property

    Private _RH_Opt_SafeMax As Single
    Public Property RH_Opt_SafeMax() As Single
        Get
            Return _RH_Opt_SafeMax
        End Get
        Set(ByVal value As Single)
            _RH_Opt_SafeMax = value
        End Set
    End Property

    ''' <summary>
    ''' The GF limits follow the same four-value pattern.
    ''' </summary>
    Private _GF_Opt_Min As Single
    Public Property GF_Opt_Min() As Single
        Get
            Return _GF_Opt_Min
        End Get
        Set(ByVal value As Single)
            _GF_Opt_Min = value
        End Set
    End Property

    Private _GF_Opt_Max As Single
    Public Property GF_Opt_Max() As Single
        Get
            Return _GF_Opt_Max
        End Get
        Set(ByVal value As Single)
            _GF_Opt_Max = value
        End Set
    End Property

    Private _GF_Opt_SafeMin As Single
    Public Property GF_Opt_SafeMin() As Single
        Get
            Return _GF_Opt_SafeMin
        End Get
        Set(ByVal value As Single)
            _GF_Opt_SafeMin = value
        End Set
    End Property

    Private _GF_Opt_SafeMax As Single
    Public Property GF_Opt_SafeMax() As Single
        Get
            Return _GF_Opt_SafeMax
        End Get
        Set(ByVal value As Single)
            _GF_Opt_SafeMax = value
        End Set
    End Property

    ''' <summary>
    ''' The DP limits are the last of the six groups and follow the same pattern.
    ''' </summary>
    Private _DP_Opt_Min As Single
    Public Property DP_Opt_Min() As Single
        Get
            Return _DP_Opt_Min
        End Get
        Set(ByVal value As Single)
            _DP_Opt_Min = value
        End Set
    End Property

    Private _DP_Opt_Max As Single
    Public Property DP_Opt_Max() As Single
        Get
            Return _DP_Opt_Max
        End Get
        Set(ByVal value As Single)
            _DP_Opt_Max = value
        End Set
    End Property

    Private _DP_Opt_SafeMin As Single
    Public Property DP_Opt_SafeMin() As Single
        Get
            Return _DP_Opt_SafeMin
        End Get
        Set(ByVal value As Single)
            _DP_Opt_SafeMin = value
        End Set
    End Property

    Private _DP_Opt_SafeMax As Single
    Public Property DP_Opt_SafeMax() As Single
        Get
            Return _DP_Opt_SafeMax
        End Get
        Set(ByVal value As Single)
            _DP_Opt_SafeMax = value
        End Set
    End Property

    ''' <summary>
    ''' Starts at 0, which is below DM_MIN. A new instance therefore holds a DM value that its own
    ''' setter would reject, until DM is assigned.
    ''' </summary>
    Private _DM As Single
    ''' <summary>
    ''' DM_MIN is a Double, so the Single being set is widened to Double for the lower-bound test.
    ''' DM_MAX is an Integer, like the other bounds in this class.
    ''' </summary>
    Private Const DM_MIN As Double = 0.01
    Private Const DM_MAX As Integer = 100
    Public Property DM() As Single
        Get
            Return _DM
        End Get
        Set(ByVal value As Single)
            ' Worked cases: 88.5 and 100 are stored; 0, -5 and 100.01 throw. The rejected value is
            ' not stored, so _DM keeps its earlier value.
            If (value >= DM_MIN And value <= DM_MAX) Then
                _DM = value
            Else
                Throw New ApplicationException("Invalid DM Value")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Starts at 0, the lowest accepted value, so a new instance already satisfies the Conc check.
    ''' </summary>
    Private _Conc As Single
    Private Const Conc_MIN As Integer = 0
    Private Const Conc_MAX As Integer = 100
    Public Property Conc() As Single
        Get
            Return _Conc
        End Get
        Set(ByVal value As Single)
            ' Inclusive 0 to 100: 0 and 100 are stored, while 100.5 or -1 raise "Invalid Conc
            ' Value".
            If (value >= Conc_MIN And value <= Conc_MAX) Then
                _Conc = value
            Else
                Throw New ApplicationException("Invalid Conc Value")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Starts at 0, within the accepted range.
    ''' </summary>
    Private _Forage As Single
    Private Const Forage_MIN As Integer = 0
    Private Const Forage_MAX As Integer = 100
    Public Property Forage() As Single
        Get
            Return _Forage
        End Get
        Set(ByVal value As Single)
            ' The same inclusive 0 to 100 test as Conc, each checked on its own; nothing here
            ' requires Conc and Forage to add up to any total.
            If (value >= Forage_MIN And value <= Forage_MAX) Then
                _Forage = value
            Else
                Throw New ApplicationException("Invalid Forage Value")
            End If
        End Set
    End Property

    ''' <summary>
    ''' CP_MAX is 300, three times the upper bound used for Conc and Forage.
    ''' </summary>
    Private _CP As Single
    Private Const CP_MIN As Integer = 0
    Private Const CP_MAX As Integer = 300
    Public Property CP() As Single
        Get
            Return _CP
        End Get
        Set(ByVal value As Single)
            ' Worked cases: 18.2 and 300 are stored; 300.5 and -1 throw.
            If (value >= CP_MIN And value <= CP_MAX) Then
                _CP = value
            ElseIf (value > 100) Then
                Throw New ApplicationException("Invalid CP Value")
            Else
                Throw New ApplicationException("Invalid CP Value")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Private backing fields with no accessors alongside them. Every Single starts at 0 and the
    ''' two Boolean fields start at False until something assigns them.
    ''' </summary>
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
    ''' <summary>
    ''' The name is kept as it stands; it is a single Single value like its neighbours.
    ''' </summary>
    Private _L1_RUP_1X As Single
    ''' <summary>
    ''' Met through Trp use short names. Leucine, Isoleucine and Valine below are separate fields
    ''' from Leu, Ile and Val, and nothing here copies a value from one set into the other.
    ''' </summary>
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
    ''' <summary>
    ''' EE, TFA_EE and TFA_DM are three distinct values; none is derived from another in this class.
    ''' </summary>
    Private _EE As Single
    Private _TFA_EE As Single
    Private _TFA_DM As Single
    Private _Glycerol As Single
    Private _Pigment As Single
    ''' <summary>
    ''' Ten fatty-acid fields, C12_0 through OtherLipid. The same ten names reappear with an _ID
    ''' suffix further down, as separate storage.
    ''' </summary>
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
    ''' <summary>
    ''' Mineral and vitamin amounts, one Single per nutrient, seventeen in all from Ca to VitE. Each
    ''' has matching BioAvail and BioAvail_NASEM fields below.
    ''' </summary>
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
    ''' <summary>
    ''' Thirteen kd fields: eight CHO fractions (A1, A2, A3, A4, B1, B2, B3, C) and five Prot
    ''' fractions (A, B1, B2, B3, C).
    ''' </summary>
    Private _CHO_A1_kd As Single
    Private _CHO_A2_kd As Single
    Private _CHO_A3_kd As Single
    Private _CHO_A4_kd As Single
    Private _CHO_B1_kd As Single
    Private _CHO_B2_kd As Single
    Private _CHO_B3_kd As Single
    Private _CHO_C_kd As Single
    Private _Prot_A_kd As Single
    Private _Prot_B1_kd As Single
    Private _Prot_B2_kd As Single
    Private _Prot_B3_kd As Single
    Private _Prot_C_kd As Single
    ''' <summary>
    ''' LipolysisRate and AdjFactor are standalone values with their own bounds among the constants.
    ''' </summary>
    Private _LipolysisRate As Single
    Private _AdjFactor As Single
    ''' <summary>
    ''' Twenty-five _ID fields: the thirteen CHO and Prot fractions from the kd list, then Fat and
    ''' Ash, then the ten fatty-acid names.
    ''' </summary>
    Private _CHO_A1_ID As Single
    Private _CHO_A2_ID As Single
    Private _CHO_A3_ID As Single
    Private _CHO_A4_ID As Single
    Private _CHO_B1_ID As Single
    Private _CHO_B2_ID As Single
    Private _CHO_B3_ID As Single
    Private _CHO_C_ID As Single
    Private _Prot_A_ID As Single
    Private _Prot_B1_ID As Single
    Private _Prot_B2_ID As Single
    Private _Prot_B3_ID As Single
    Private _Prot_C_ID As Single
    Private _Fat_ID As Single
    Private _Ash_ID As Single
    Private _C12_0_ID As Single
    Private _C14_0_ID As Single
    Private _C16_0_ID As Single
    Private _C16_1_ID As Single
    Private _C18_0_ID As Single
    Private _C18_1_Trans_ID As Single
    Private _C18_1_Cis_ID As Single
    Private _C18_2_ID As Single
    Private _C18_3_ID As Single
    Private _OtherLipid_ID As Single
    ''' <summary>
    ''' Seventeen BioAvail fields, one for each mineral and vitamin from Ca through VitE, in the
    ''' same order as those amount fields.
    ''' </summary>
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
    ''' A second set of seventeen, field for field parallel to the BioAvail set above and in the
    ''' same order. The two sets are stored independently.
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
    ''' Additive amounts from Monensin through Flavor, each its own Single with no relation to the
    ''' others enforced here.
    ''' </summary>
    Private _Monensin As Single
    Private _Lasalocid As Single
    Private _Decoquinate As Single
    Private _Yeast As Single
    Private _Beta_Agonist As Single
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
    ''' <summary>
    ''' Two separate inputted values; neither is computed from the mineral fields above in this
    ''' class.
    ''' </summary>
    Private _Inputted_DCAD1 As Single
    Private _Inputted_DCAD2 As Single
    ''' <summary>
    ''' The uNDF, dNDF and dStarch values are stored independently; nothing here derives one from
    ''' another.
    ''' </summary>
    Private _uNDF As Single
    Private _dNDF_x As Single
    Private _dStarch2 As Single
    Private _dStarch7 As Single
    Private _dNDF_In_Vitro_Hours As Single
    ''' <summary>
    ''' Boolean flag, False until set.
    ''' </summary>
    Private _uNDF_For_CHO_C As Boolean
    ''' <summary>
    ''' Five dNDF readings at 12, 30, 72, 120 and 240 hours, kept separate from
    ''' _dNDF_In_Vitro_Hours, which holds a single Single value of its own.
    ''' </summary>
    Private _dNDF_12HR As Single
    Private _dNDF_30HR As Single
    Private _dNDF_72HR As Single
    Private _dNDF_120HR As Single
    Private _dNDF_240HR As Single
    ''' <summary>
    ''' Boolean flag, False until set. It sits next to the two Single values _RUN_Ross and
    ''' _IUN_Ross, which are stored separately.
    ''' </summary>
    Private _Use_UN_Ross As Boolean
    Private _RUN_Ross As Single
    Private _IUN_Ross As Single

    ''' <summary>
    ''' Bounds follow the NAME_MIN / NAME_MAX pattern used by the validating setters above, where
    ''' both ends are inclusive. Every one of these is an Integer, so only whole-number limits can
    ''' be expressed this way; DM_MIN needed a Double for its fractional lower bound.
    ''' </summary>
    Private Const SP_MIN As Integer = 0
    Private Const SP_MAX As Integer = 100
    Private Const NPN_MIN As Integer = 0
    Private Const NPN_MAX As Integer = 100
    Private Const ADIP_MIN As Integer = 0
    Private Const ADIP_MAX As Integer = 100
    Private Const NDIP_MIN As Integer = 0
    Private Const NDIP_MAX As Integer = 100
    Private Const NFC_MIN As Integer = 0
    Private Const NFC_MAX As Integer = 100
    Private Const Acetic_MIN As Integer = 0
    Private Const Acetic_MAX As Integer = 100
    Private Const Propionic_MIN As Integer = 0
    Private Const Propionic_MAX As Integer = 100
    Private Const Butyric_MIN As Integer = 0
    Private Const Butyric_MAX As Integer = 100
    Private Const Lactic_MIN As Integer = 0
    Private Const Lactic_MAX As Integer = 100
    Private Const OtherOas_MIN As Integer = 0
    Private Const OtherOas_MAX As Integer = 100
    Private Const Sugar_MIN As Integer = 0
    Private Const Sugar_MAX As Integer = 100
    Private Const Starch_MIN As Integer = 0
    Private Const Starch_MAX As Integer = 100
    Private Const SolFiber_MIN As Integer = 0
    Private Const SolFiber_MAX As Integer = 100
    Private Const TotalVFA_MIN As Integer = 0
    Private Const TotalVFA_MAX As Integer = 100
    Private Const SugarsA_MIN As Integer = 0
    Private Const SugarsA_MAX As Integer = 100
    Private Const SugarsB1_MIN As Integer = 0
    Private Const SugarsB1_MAX As Integer = 100
    Private Const SolFiber_NFC_MIN As Integer = 0
    Private Const SolFiber_NFC_MAX As Integer = 100
    Private Const Starch_NFC_MIN As Integer = 0
    Private Const Starch_NFC_MAX As Integer = 100
    Private Const ADF_MIN As Integer = 0
    Private Const ADF_MAX As Integer = 100
    Private Const NDF_MIN As Integer = 0
    Private Const NDF_MAX As Integer = 100
    Private Const peNDF_MIN As Integer = 0
    Private Const peNDF_MAX As Integer = 100
    Private Const Lignin_MIN As Integer = 0
    Private Const Lignin_MAX As Integer = 100
    Private Const Ash_MIN As Integer = 0
    Private Const Ash_MAX As Integer = 100
    Private Const L1_RUP_1X_MIN As Integer = 0
    Private Const L1_RUP_1X_MAX As Integer = 100
    Private Const Met_MIN As Integer = 0
    Private Const Met_MAX As Integer = 100
    Private Const Lys_MIN As Integer = 0
    Private Const Lys_MAX As Integer = 100
    Private Const Arg_MIN As Integer = 0
    Private Const Arg_MAX As Integer = 100
    Private Const Thr_MIN As Integer = 0
    Private Const Thr_MAX As Integer = 100
    Private Const Leu_MIN As Integer = 0
    Private Const Leu_MAX As Integer = 100
    Private Const Ile_MIN As Integer = 0
    Private Const Ile_MAX As Integer = 100
    Private Const Val_MIN As Integer = 0
    Private Const Val_MAX As Integer = 100
    Private Const His_MIN As Integer = 0
    Private Const His_MAX As Integer = 100
    Private Const Phe_MIN As Integer = 0
    Private Const Phe_MAX As Integer = 100
    Private Const Trp_MIN As Integer = 0
    Private Const Trp_MAX As Integer = 100
    ''' <summary>
    ''' The maximum here is 1, unlike the 100 used for Leu, Ile and Val. A value such as 3.2 lies
    ''' within Leu_MIN..Leu_MAX but above Leucine_MAX.
    ''' </summary>
    Private Const Leucine_MIN As Integer = 0
    Private Const Leucine_MAX As Integer = 1
    Private Const Isoleucine_MIN As Integer = 0
    Private Const Isoleucine_MAX As Integer = 1
    Private Const Valine_MIN As Integer = 0
    Private Const Valine_MAX As Integer = 1
    Private Const EE_MIN As Integer = 0
    Private Const EE_MAX As Integer = 100
    Private Const TFA_EE_MIN As Integer = 0
    Private Const TFA_EE_MAX As Integer = 100
    Private Const TFA_DM_MIN As Integer = 0
    Private Const TFA_DM_MAX As Integer = 100
    Private Const Glycerol_MIN As Integer = 0
    Private Const Glycerol_MAX As Integer = 100
    Private Const Pigment_MIN As Integer = 0
    Private Const Pigment_MAX As Integer = 100
    Private Const C12_0_MIN As Integer = 0
    Private Const C12_0_MAX As Integer = 100
    Private Const C14_0_MIN As Integer = 0
    Private Const C14_0_MAX As Integer = 100
    Private Const C16_0_MIN As Integer = 0
    Private Const C16_0_MAX As Integer = 100
    Private Const C16_1_MIN As Integer = 0
    Private Const C16_1_MAX As Integer = 100
    Private Const C18_0_MIN As Integer = 0
    Private Const C18_0_MAX As Integer = 100
    Private Const C18_1_Trans_MIN As Integer = 0
    Private Const C18_1_Trans_MAX As Integer = 100
    Private Const C18_1_Cis_MIN As Integer = 0
    Private Const C18_1_Cis_MAX As Integer = 100
    Private Const C18_2_MIN As Integer = 0
    Private Const C18_2_MAX As Integer = 100
    Private Const C18_3_MIN As Integer = 0
    Private Const C18_3_MAX As Integer = 100
    Private Const OtherLipid_MIN As Integer = 0
    Private Const OtherLipid_MAX As Integer = 100
    ''' <summary>
    ''' The macro minerals Ca through Cl share the inclusive range 0 to 100.
    ''' </summary>
    Private Const Ca_MIN As Integer = 0
    Private Const Ca_MAX As Integer = 100
    Private Const P_MIN As Integer = 0
    Private Const P_MAX As Integer = 100
    Private Const Mg_MIN As Integer = 0
    Private Const Mg_MAX As Integer = 100
    Private Const K_MIN As Integer = 0
    Private Const K_MAX As Integer = 100
    Private Const S_MIN As Integer = 0
    Private Const S_MAX As Integer = 100
    Private Const Na_MIN As Integer = 0
    Private Const Na_MAX As Integer = 100
    Private Const Cl_MIN As Integer = 0
    Private Const Cl_MAX As Integer = 100
    ''' <summary>
    ''' Fe through VitD allow up to 999999, while VitE alone goes to 1000000, one higher.
    ''' </summary>
    Private Const Fe_MIN As Integer = 0
    Private Const Fe_MAX As Integer = 999999
    Private Const Zn_MIN As Integer = 0
    Private Const Zn_MAX As Integer = 999999
    Private Const Cu_MIN As Integer = 0
    Private Const Cu_MAX As Integer = 999999
    Private Const Mn_MIN As Integer = 0
    Private Const Mn_MAX As Integer = 999999
    Private Const Se_MIN As Integer = 0
    Private Const Se_MAX As Integer = 999999
    Private Const Co_MIN As Integer = 0
    Private Const Co_MAX As Integer = 999999
    Private Const I_MIN As Integer = 0
    Private Const I_MAX As Integer = 999999
    Private Const VitA_MIN As Integer = 0
    Private Const VitA_MAX As Integer = 999999
    Private Const VitD_MIN As Integer = 0
    Private Const VitD_MAX As Integer = 999999
    Private Const VitE_MIN As Integer = 0
    Private Const VitE_MAX As Integer = 1000000
    ''' <summary>
    ''' Both CHO_A1_kd and CHO_C_kd have MIN and MAX equal to 0, so 0 is the only value inside their
    ''' range. The other CHO maxima are 10, 10, 500, 75, 75 and 50.
    ''' </summary>
    Private Const CHO_A1_kd_MIN As Integer = 0
    Private Const CHO_A1_kd_MAX As Integer = 0
    Private Const CHO_A2_kd_MIN As Integer = 0
    Private Const CHO_A2_kd_MAX As Integer = 10
    Private Const CHO_A3_kd_MIN As Integer = 0
    Private Const CHO_A3_kd_MAX As Integer = 10
    Private Const CHO_A4_kd_MIN As Integer = 0
    Private Const CHO_A4_kd_MAX As Integer = 500
    Private Const CHO_B1_kd_MIN As Integer = 0
    Private Const CHO_B1_kd_MAX As Integer = 75
    Private Const CHO_B2_kd_MIN As Integer = 0
    Private Const CHO_B2_kd_MAX As Integer = 75
    Private Const CHO_B3_kd_MIN As Integer = 0
    Private Const CHO_B3_kd_MAX As Integer = 50
    Private Const CHO_C_kd_MIN As Integer = 0
    Private Const CHO_C_kd_MAX As Integer = 0
    ''' <summary>
    ''' Protein kd maxima differ widely: A allows 100000, B1 500, B2 25 and B3 50, while C is pinned
    ''' to 0 at both ends.
    ''' </summary>
    Private Const Prot_A_kd_MIN As Integer = 0
    Private Const Prot_A_kd_MAX As Integer = 100000
    Private Const Prot_B1_kd_MIN As Integer = 0
    Private Const Prot_B1_kd_MAX As Integer = 500
    Private Const Prot_B2_kd_MIN As Integer = 0
    Private Const Prot_B2_kd_MAX As Integer = 25
    Private Const Prot_B3_kd_MIN As Integer = 0
    Private Const Prot_B3_kd_MAX As Integer = 50
    Private Const Prot_C_kd_MIN As Integer = 0
    Private Const Prot_C_kd_MAX As Integer = 0
    ''' <summary>
    ''' LipolysisRate allows 0 to 1000, and AdjFactor allows 0 to 100.
    ''' </summary>
    Private Const LipolysisRate_MIN As Integer = 0
    Private Const LipolysisRate_MAX As Integer = 1000
    Private Const AdjFactor_MIN As Integer = 0
    Private Const AdjFactor_MAX As Integer = 100
    ''' <summary>
    ''' Every _ID pair runs from 0 to 100, except CHO_C_ID and Prot_C_ID, whose MIN and MAX are both
    ''' 0, so only 0 falls inside their range.
    ''' </summary>
    Private Const CHO_A1_ID_MIN As Integer = 0
    Private Const CHO_A1_ID_MAX As Integer = 100
    Private Const CHO_A2_ID_MIN As Integer = 0
    Private Const CHO_A2_ID_MAX As Integer = 100
    Private Const CHO_A3_ID_MIN As Integer = 0
    Private Const CHO_A3_ID_MAX As Integer = 100
    Private Const CHO_A4_ID_MIN As Integer = 0
    Private Const CHO_A4_ID_MAX As Integer = 100
    Private Const CHO_B1_ID_MIN As Integer = 0
    Private Const CHO_B1_ID_MAX As Integer = 100
    Private Const CHO_B2_ID_MIN As Integer = 0
    Private Const CHO_B2_ID_MAX As Integer = 100
    Private Const CHO_B3_ID_MIN As Integer = 0
    Private Const CHO_B3_ID_MAX As Integer = 100
    Private Const CHO_C_ID_MIN As Integer = 0
    Private Const CHO_C_ID_MAX As Integer = 0
    Private Const Prot_A_ID_MIN As Integer = 0
    Private Const Prot_A_ID_MAX As Integer = 100
    Private Const Prot_B1_ID_MIN As Integer = 0
    Private Const Prot_B1_ID_MAX As Integer = 100
    Private Const Prot_B2_ID_MIN As Integer = 0
    Private Const Prot_B2_ID_MAX As Integer = 100
    Private Const Prot_B3_ID_MIN As Integer = 0
    Private Const Prot_B3_ID_MAX As Integer = 100
    Private Const Prot_C_ID_MIN As Integer = 0
    Private Const Prot_C_ID_MAX As Integer = 0
    Private Const Fat_ID_MIN As Integer = 0
    Private Const Fat_ID_MAX As Integer = 100
    Private Const Ash_ID_MIN As Integer = 0
    Private Const Ash_ID_MAX As Integer = 100
    Private Const C12_0_ID_MIN As Integer = 0
    Private Const C12_0_ID_MAX As Integer = 100
    Private Const C14_0_ID_MIN As Integer = 0
    Private Const C14_0_ID_MAX As Integer = 100
    Private Const C16_0_ID_MIN As Integer = 0
    Private Const C16_0_ID_MAX As Integer = 100
    Private Const C16_1_ID_MIN As Integer = 0
    Private Const C16_1_ID_MAX As Integer = 100
    Private Const C18_0_ID_MIN As Integer = 0
    Private Const C18_0_ID_MAX As Integer = 100
    Private Const C18_1_Trans_ID_MIN As Integer = 0
    Private Const C18_1_Trans_ID_MAX As Integer = 100
    Private Const C18_1_Cis_ID_MIN As Integer = 0
    Private Const C18_1_Cis_ID_MAX As Integer = 100
    Private Const C18_2_ID_MIN As Integer = 0
    Private Const C18_2_ID_MAX As Integer = 100
    Private Const C18_3_ID_MIN As Integer = 0
    Private Const C18_3_ID_MAX As Integer = 100
    Private Const OtherLipid_ID_MIN As Integer = 0
    Private Const OtherLipid_ID_MAX As Integer = 100
    ''' <summary>
    ''' BioAvail bounds run from 0 to 1, not 0 to 100, so 0.85 lies within
    ''' Ca_BioAvail_MIN..Ca_BioAvail_MAX while 85 does not.
    ''' </summary>
    Private Const Ca_BioAvail_MIN As Integer = 0
    Private Const Ca_BioAvail_MAX As Integer = 1
    Private Const P_BioAvail_MIN As Integer = 0
    Private Const P_BioAvail_MAX As Integer = 1
    Private Const Mg_BioAvail_MIN As Integer = 0
    Private Const Mg_BioAvail_MAX As Integer = 1
    Private Const K_BioAvail_MIN As Integer = 0
    Private Const K_BioAvail_MAX As Integer = 1
    Private Const S_BioAvail_MIN As Integer = 0
    Private Const S_BioAvail_MAX As Integer = 1
    Private Const Na_BioAvail_MIN As Integer = 0
    Private Const Na_BioAvail_MAX As Integer = 1
    Private Const Cl_BioAvail_MIN As Integer = 0
    Private Const Cl_BioAvail_MAX As Integer = 1
    Private Const Fe_BioAvail_MIN As Integer = 0
    Private Const Fe_BioAvail_MAX As Integer = 1
    Private Const Zn_BioAvail_MIN As Integer = 0
    Private Const Zn_BioAvail_MAX As Integer = 1
    Private Const Cu_BioAvail_MIN As Integer = 0
    Private Const Cu_BioAvail_MAX As Integer = 1
    Private Const Mn_BioAvail_MIN As Integer = 0
    Private Const Mn_BioAvail_MAX As Integer = 1
    Private Const Se_BioAvail_MIN As Integer = 0
    Private Const Se_BioAvail_MAX As Integer = 1
    Private Const Co_BioAvail_MIN As Integer = 0
    Private Const Co_BioAvail_MAX As Integer = 1
    Private Const I_BioAvail_MIN As Integer = 0
    Private Const I_BioAvail_MAX As Integer = 1
    Private Const VitA_BioAvail_MIN As Integer = 0
    Private Const VitA_BioAvail_MAX As Integer = 1
    Private Const VitD_BioAvail_MIN As Integer = 0
    Private Const VitD_BioAvail_MAX As Integer = 1
    Private Const VitE_BioAvail_MIN As Integer = 0
    Private Const VitE_BioAvail_MAX As Integer = 1
    ''' <summary>
    ''' The NASEM bounds repeat the 0 to 1 range for every one of the seventeen nutrients.
    ''' </summary>
    Private Const Ca_BioAvail_NASEM_MIN As Integer = 0
    Private Const Ca_BioAvail_NASEM_MAX As Integer = 1
    Private Const P_BioAvail_NASEM_MIN As Integer = 0
    Private Const P_BioAvail_NASEM_MAX As Integer = 1
    Private Const Mg_BioAvail_NASEM_MIN As Integer = 0
    Private Const Mg_BioAvail_NASEM_MAX As Integer = 1
    Private Const K_BioAvail_NASEM_MIN As Integer = 0
    Private Const K_BioAvail_NASEM_MAX As Integer = 1
    Private Const S_BioAvail_NASEM_MIN As Integer = 0
    Private Const S_BioAvail_NASEM_MAX As Integer = 1
    Private Const Na_BioAvail_NASEM_MIN As Integer = 0
    Private Const Na_BioAvail_NASEM_MAX As Integer = 1
    Private Const Cl_BioAvail_NASEM_MIN As Integer = 0
    Private Const Cl_BioAvail_NASEM_MAX As Integer = 1
    Private Const Fe_BioAvail_NASEM_MIN As Integer = 0
    Private Const Fe_BioAvail_NASEM_MAX As Integer = 1
    Private Const Zn_BioAvail_NASEM_MIN As Integer = 0
    Private Const Zn_BioAvail_NASEM_MAX As Integer = 1
    Private Const Cu_BioAvail_NASEM_MIN As Integer = 0
    Private Const Cu_BioAvail_NASEM_MAX As Integer = 1
    Private Const Mn_BioAvail_NASEM_MIN As Integer = 0
    Private Const Mn_BioAvail_NASEM_MAX As Integer = 1
    Private Const Se_BioAvail_NASEM_MIN As Integer = 0
    Private Const Se_BioAvail_NASEM_MAX As Integer = 1
    Private Const Co_BioAvail_NASEM_MIN As Integer = 0
    Private Const Co_BioAvail_NASEM_MAX As Integer = 1
    Private Const I_BioAvail_NASEM_MIN As Integer = 0
    Private Const I_BioAvail_NASEM_MAX As Integer = 1
    Private Const VitA_BioAvail_NASEM_MIN As Integer = 0
    Private Const VitA_BioAvail_NASEM_MAX As Integer = 1
    Private Const VitD_BioAvail_NASEM_MIN As Integer = 0
    Private Const VitD_BioAvail_NASEM_MAX As Integer = 1
    Private Const VitE_BioAvail_NASEM_MIN As Integer = 0
    Private Const VitE_BioAvail_NASEM_MAX As Integer = 1
    ''' <summary>
    ''' The additive bounds from Monensin through Zinc_Bacitracin all allow 0 to 1000000.
    ''' </summary>
    Private Const Monensin_MIN As Integer = 0
    Private Const Monensin_MAX As Integer = 1000000
    Private Const Lasalocid_MIN As Integer = 0
    Private Const Lasalocid_MAX As Integer = 1000000
    Private Const Decoquinate_MIN As Integer = 0
    Private Const Decoquinate_MAX As Integer = 1000000
    Private Const Yeast_MIN As Integer = 0
    Private Const Yeast_MAX As Integer = 1000000
    Private Const Beta_Agonist_MIN As Integer = 0
    Private Const Beta_Agonist_MAX As Integer = 1000000
    Private Const Virginiamycin_MIN As Integer = 0
    Private Const Virginiamycin_MAX As Integer = 1000000
    Private Const Aureomycin_MIN As Integer = 0
    Private Const Aureomycin_MAX As Integer = 1000000
    Private Const Chlortetracycline_MIN As Integer = 0
    Private Const Chlortetracycline_MAX As Integer = 1000000
    Private Const Oxytetracycline_MIN As Integer = 0
    Private Const Oxytetracycline_MAX As Integer = 1000000
    Private Const Salinomycin_MIN As Integer = 0
    Private Const Salinomycin_MAX As Integer = 1000000
    Private Const Zinc_Bacitracin_MIN As Integer = 0
    Private Const Zinc_Bacitracin_MAX As Integer = 1000000
    ''' <summary>
    ''' Niacin through Org_Cobalt use the narrower 0 to 100 range.
    ''' </summary>
    Private Const Niacin_MIN As Integer = 0
    Private Const Niacin_MAX As Integer = 100
    Private Const Biotin_MIN As Integer = 0
    Private Const Biotin_MAX As Integer = 100
    Private Const Choline_MIN As Integer = 0
    Private Const Choline_MAX As Integer = 100
    Private Const Chromium_MIN As Integer = 0
    Private Const Chromium_MAX As Integer = 100
    Private Const Org_Chromium_MIN As Integer = 0
    Private Const Org_Chromium_MAX As Integer = 100
    Private Const Org_Zinc_MIN As Integer = 0
    Private Const Org_Zinc_MAX As Integer = 100
    Private Const Org_Copper_MIN As Integer = 0
    Private Const Org_Copper_MAX As Integer = 100
    Private Const Org_Manganese_MIN As Integer = 0
    Private Const Org_Manganese_MAX As Integer = 100
    Private Const Org_Selenium_MIN As Integer = 0
    Private Const Org_Selenium_MAX As Integer = 100
    Private Const Org_Cobalt_MIN As Integer = 0
    Private Const Org_Cobalt_MAX As Integer = 100
    ''' <summary>
    ''' Enzymes and Toxin_Binders allow up to 1000000, while Flavor allows only up to 100.
    ''' </summary>
    Private Const Enzymes_MIN As Integer = 0
    Private Const Enzymes_MAX As Integer = 1000000
    Private Const Toxin_Binders_MIN As Integer = 0
    Private Const Toxin_Binders_MAX As Integer = 1000000
    Private Const Flavor_MIN As Integer = 0
    Private Const Flavor_MAX As Integer = 100
    ''' <summary>
    ''' Both DCAD inputs have a lower bound of 0, so any negative input falls below
    ''' Inputted_DCAD1_MIN or Inputted_DCAD2_MIN; the upper bound is 1000000 for both.
    ''' </summary>
    Private Const Inputted_DCAD1_MIN As Integer = 0
    Private Const Inputted_DCAD1_MAX As Integer = 1000000
    Private Const Inputted_DCAD2_MIN As Integer = 0
    Private Const Inputted_DCAD2_MAX As Integer = 1000000

End Class
