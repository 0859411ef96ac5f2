' Computes lactation results for one animal: a milk yield curve built from peak week, relative
' production and breed peak yield, and the energy, protein, amino acid, mineral and vitamin
' requirements of the milk described by the inputted yield and composition. Inputs arrive through
' the first constructor, Update or the individual setters. Each setter range-checks its value and,
' when the value is out of range, appends a message to the shared BadInputs string instead of
' storing it. The constructor and Update then throw one ApplicationException that lists every
' rejected value. Evaluate must run after the inputs are set: it reads only the stored input
' fields and writes the computed fields that the read-only properties expose, so those outputs
' stay stale until it runs again.
Imports System.Math

Public Class clsMammaryGland


    'Mammary Gland Inputs
    Private _Breed As String '                                  Mammary.Breed
    ''' <summary>
    ''' Chooses which of the two energy equations and which of the two mineral branches Evaluate
    ''' takes.
    ''' </summary>
    Private _IsDairyBreed As Boolean '                          Mammary.Breed
    Private _FBW As Single '                                    Mammary.Breed
    Private _InputtedMilk As Single '                           Mammary.Dry.Year 
    Private _InputtedMilkFat As Single '                        Mammary.Dry.Year
    Private _InputtedMilkTrueProtein As Single '                Mammary.Dry.Year
    Private _MilkLactose As Single '                            Mammary.Dry.Year
    Private _PeakMilkWeek As Single '                           Mammary.Dry.Year
    ''' <summary>
    ''' Scales PKYD linearly in Evaluate. Each unit adds 0.125 times BreedPeakMilk, and a value of 5
    ''' gives a factor of exactly 1.0.
    ''' </summary>
    Private _RelativeMilkProd As Integer '                      Mammary.Dry.Year
    Private _BreedPeakMilk As Single '                          Mammary.Dry.Year
    Private _BreedMilkFat As Single '                           Mammary.Dry.Year
    Private _BreedMilkProtein As Single '                       Mammary.Dry.Year
    ''' <summary>
    ''' The week at which Evaluate reads the yield curve to produce RawMilk.
    ''' </summary>
    Private _WOL As Single '                                    Mammary.Dry.Year
    ''' <summary>
    ''' Evaluate compares this with 15, 24 and 36 to choose between zeroed outputs, a BeefMilk24
    ''' adjustment, a BeefMilk36 adjustment or no adjustment.
    ''' </summary>
    Private _Age As Integer '                                   Mammary.Dry.Year
    Private _BeefMilk24 As Single '                                 Mammary.Support
    Private _BeefMilk36 As Single '                                 Mammary.Support
    ''' <summary>
    ''' Divisor that turns NE_Req into MEng_Req. When it is zero, Evaluate reports a zero
    ''' requirement instead of dividing.
    ''' </summary>
    Private _NELtoMEL As Single '                               Mammary.Support
    Private _NPLtoMPl As Single '                               Mammary.Support
    ''' <summary>
    ''' Declared with upper bound 10, so it holds 11 elements (indexes 0 to 10). Evaluate reads only
    ''' indexes 0 to 9 and multiplies NP_Req by each of them.
    ''' </summary>
    Private _AA_Milk(10) As Single '                            Mammary.Support
    ''' <summary>
    ''' Per-amino-acid divisor that turns net into absorbed requirement. A zero entry makes that
    ''' absorbed requirement zero.
    ''' </summary>
    Private _AA_Lact_Eff(10) As Single '                        Mammary.Support

    'Mammary Gland Properties/Intermediate Values
    Private _K As Single '                              Mammary.Dry.Year MAM6
    Private _PKYD As Single '                           Mammary.Dry.Year MAM6
    ''' <summary>
    ''' Curve scale constant, chosen so that the curve reaches PKYD exactly in week 1/K.
    ''' </summary>
    Private _A As Single '                              Mammary.Dry.Year MAM6
    Private _RawMilk As Single '                        Mammary.Dry.Year MAM6
    Private _AgeAdjMilk As Single '                     Mammary.Dry.Year ABW3
    Private _MilkFat As Single '                         Mammary.Dry.Year MAM9
    Private _MilkTrueProtein As Single '                 Mammary.Dry.Year MAM9
    Private _MilkProduction As Single '                 Mammary.Dry.Year ABW3

    'Mammary AA and Energy
    Private _NE_Req As Single '                                    Mammary.Dry.Year
    Private _NP_Req As Single '                                   Mammary.Dry.Year
    Private _MEng_Req As Single '                                    Mammary.Dry.Year
    Private _MP_Req As Single '                                   Mammary.Dry.Year
    Private _Milk_MEng_Conc As Single '                       Mammary.Support 
    Private _Milk_MP_Conc As Single '                      Mammary.Support 
    Private _NET_AA_Req(10) As Single '                                  Mammary.Dry.Year
    Private _ABS_AA_Req(10) As Single '                                  Mammary.Dry.Year
    ''' <summary>
    ''' Three elements, but Evaluate fills only indexes 0 and 1.
    ''' </summary>
    Private _MilkPerAA(2) As Single '                                   Mammary.Dry.Year 

    'Mammary Minerals and Vitamins
    Private _Ca_Req As Single '                           Mammary.Dry.Year 
    Private _P_Req As Single '                           Mammary.Dry.Year 
    Private _Mg_Req As Single '                          Mammary.Dry.Year 
    Private _K_Req As Single '                          Mammary.Dry.Year 
    Private _S_Req As Single '                          Mammary.Dry.Year 
    Private _Na_Req As Single '                          Mammary.Dry.Year 
    Private _Cl_Req As Single '                          Mammary.Dry.Year 
    Private _Fe_Req As Single '                          Mammary.Dry.Year 
    Private _Zn_Req As Single '                          Mammary.Dry.Year 
    Private _Cu_Req As Single '                          Mammary.Dry.Year 
    Private _Mn_Req As Single '                          Mammary.Dry.Year 
    Private _Se_Req As Single '                          Mammary.Dry.Year 
    Private _Co_Req As Single '                          Mammary.Dry.Year 
    Private _I_Req As Single '                          Mammary.Dry.Year 
    Private _VitA_Req As Single '                       Mammary.Dry.Year 
    Private _VitD_Req As Single '                       Mammary.Dry.Year 
    Private _VitE_Req As Single '                       Mammary.Dry.Year 
    Private _Ca_Req_NASEM As Single '                           Mammary.Dry.Year 
    Private _P_Req_NASEM As Single '                           Mammary.Dry.Year 
    Private _Mg_Req_NASEM As Single '                          Mammary.Dry.Year 
    Private _K_Req_NASEM As Single '                          Mammary.Dry.Year 
    Private _S_Req_NASEM As Single '                          Mammary.Dry.Year 
    Private _Na_Req_NASEM As Single '                          Mammary.Dry.Year 
    Private _Cl_Req_NASEM As Single '                          Mammary.Dry.Year 
    Private _Fe_Req_NASEM As Single '                          Mammary.Dry.Year 
    Private _Zn_Req_NASEM As Single '                          Mammary.Dry.Year 
    Private _Cu_Req_NASEM As Single '                          Mammary.Dry.Year 
    Private _Mn_Req_NASEM As Single '                          Mammary.Dry.Year 
    Private _Se_Req_NASEM As Single '                          Mammary.Dry.Year 
    Private _Co_Req_NASEM As Single '                          Mammary.Dry.Year 
    Private _I_Req_NASEM As Single '                          Mammary.Dry.Year 
    Private _VitA_Req_NASEM As Single '                       Mammary.Dry.Year 
    Private _VitD_Req_NASEM As Single '                       Mammary.Dry.Year 
    Private _VitE_Req_NASEM As Single '                       Mammary.Dry.Year 

#Region "Properties"
    'Mammary Gland Inputs
    Property Breed() As String
        Get
            Return _Breed
        End Get
        Set(ByVal Breed As String)
            _Breed = Breed
        End Set
    End Property
    Property IsDairyBreed() As Boolean
        Get
            Return _IsDairyBreed
        End Get
        Set(ByVal IsDairyBreed As Boolean)
            _IsDairyBreed = IsDairyBreed
        End Set
    End Property '-
    ''' <summary>
    ''' Shared accumulator for rejected-input messages. Every setter appends to it. Only the
    ''' constructors and Update clear it and turn it into an exception.
    ''' </summary>
    Private BadInputs As String = ""
    ''' <summary>
    ''' Every input gets limits of 0 and 10,000,000, so only negative or very large values are
    ''' rejected. Both limits are themselves accepted, because the Case Is &lt; and Case Is &gt;
    ''' tests exclude equality.
    ''' </summary>
    Private FBW_MIN As Single = 0
    Private FBW_MAX As Single = 10000000
    ''' <summary>
    ''' All scalar setters follow this pattern. A rejected value is not stored, so the field keeps
    ''' its previous value, and a message is appended instead. For example, setting -5 appends "FBW
    ''' = -5 (Minimum Value = 0), ". A direct set from outside raises nothing. The message just
    ''' waits in BadInputs until the next constructor call or Update clears it.
    ''' </summary>
    Property FBW() As Single
        Get
            Return _FBW
        End Get
        Set(ByVal FBW As Single)
            Select Case FBW
                Case Is < FBW_MIN
                    BadInputs &= "FBW = " & CStr(FBW) & " (Minimum Value = " & CStr(FBW_MIN) & "), "
                Case Is > FBW_MAX
                    BadInputs &= "FBW = " & CStr(FBW) & " (Maximum Value = " & CStr(FBW_MAX) & "), "
                Case Else
                    _FBW = FBW
            End Select
        End Set
    End Property '-
    Private InputtedMilk_MIN As Single = 0
    Private InputtedMilk_MAX As Single = 10000000
    Property InputtedMilk() As Single
        Get
            Return _InputtedMilk
        End Get
        Set(ByVal InputtedMilk As Single)
            Select Case InputtedMilk
                Case Is < InputtedMilk_MIN
                    BadInputs &= "InputtedMilk = " & CStr(InputtedMilk) & " (Minimum Value = " & CStr(InputtedMilk_MIN) & "), "
                Case Is > InputtedMilk_MAX
                    BadInputs &= "InputtedMilk = " & CStr(InputtedMilk) & " (Maximum Value = " & CStr(InputtedMilk_MAX) & "), "
                Case Else
                    _InputtedMilk = InputtedMilk
            End Select
        End Set
    End Property '-
    Private InputtedMilkFat_MIN As Single = 0
    Private InputtedMilkFat_MAX As Single = 10000000
    Property InputtedMilkFat() As Single
        Get
            Return _InputtedMilkFat
        End Get
        Set(ByVal InputtedMilkFat As Single)
            Select Case InputtedMilkFat
                Case Is < InputtedMilkFat_MIN
                    BadInputs &= "InputtedMilkFat = " & CStr(InputtedMilkFat) & " (Minimum Value = " & CStr(InputtedMilkFat_MIN) & "), "
                Case Is > InputtedMilkFat_MAX
                    BadInputs &= "InputtedMilkFat = " & CStr(InputtedMilkFat) & " (Maximum Value = " & CStr(InputtedMilkFat_MAX) & "), "
                Case Else
                    _InputtedMilkFat = InputtedMilkFat
            End Select
        End Set
    End Property '-
    Private InputtedMilkTrueProtein_MIN As Single = 0
    Private InputtedMilkTrueProtein_MAX As Single = 10000000
    Property InputtedMilkTrueProtein() As Single
        Get
            Return _InputtedMilkTrueProtein
        End Get
        Set(ByVal InputtedMilkTrueProtein As Single)
            Select Case InputtedMilkTrueProtein
                Case Is < InputtedMilkTrueProtein_MIN
                    BadInputs &= "InputtedMilkTrueProtein = " & CStr(InputtedMilkTrueProtein) & " (Minimum Value = " & CStr(InputtedMilkTrueProtein_MIN) & "), "
                Case Is > InputtedMilkTrueProtein_MAX
                    BadInputs &= "InputtedMilkTrueProtein = " & CStr(InputtedMilkTrueProtein) & " (Maximum Value = " & CStr(InputtedMilkTrueProtein_MAX) & "), "
                Case Else
                    _InputtedMilkTrueProtein = InputtedMilkTrueProtein
            End Select
        End Set
    End Property '-
    Private MilkLactose_MIN As Single = 0
    Private MilkLactose_MAX As Single = 10000000
    Property MilkLactose() As Single
        Get
            Return _MilkLactose
        End Get
        Set(ByVal MilkLactose As Single)
            Select Case MilkLactose
                Case Is < MilkLactose_MIN
                    BadInputs &= "MilkLactose = " & CStr(MilkLactose) & " (Minimum Value = " & CStr(MilkLactose_MIN) & "), "
                Case Is > MilkLactose_MAX
                    BadInputs &= "MilkLactose = " & CStr(MilkLactose) & " (Maximum Value = " & CStr(MilkLactose_MAX) & "), "
                Case Else
                    _MilkLactose = MilkLactose
            End Select
        End Set
    End Property '-
    Private PeakMilkWeek_MIN As Single = 0
    Private PeakMilkWeek_MAX As Single = 10000000
    Property PeakMilkWeek() As Single
        Get
            Return _PeakMilkWeek
        End Get
        Set(ByVal PeakMilkWeek As Single)
            Select Case PeakMilkWeek
                Case Is < PeakMilkWeek_MIN
                    BadInputs &= "PeakMilkWeek = " & CStr(PeakMilkWeek) & " (Minimum Value = " & CStr(PeakMilkWeek_MIN) & "), "
                Case Is > PeakMilkWeek_MAX
                    BadInputs &= "PeakMilkWeek = " & CStr(PeakMilkWeek) & " (Maximum Value = " & CStr(PeakMilkWeek_MAX) & "), "
                Case Else
                    _PeakMilkWeek = PeakMilkWeek
            End Select
        End Set
    End Property '-
    ''' <summary>
    ''' The limits are Single while the property is Integer, so the Integer value is widened for the
    ''' comparison. The effective range is still 0 to 10,000,000.
    ''' </summary>
    Private RelativeMilkProd_MIN As Single = 0
    Private RelativeMilkProd_MAX As Single = 10000000
    Property RelativeMilkProd() As Integer
        Get
            Return _RelativeMilkProd
        End Get
        Set(ByVal RelativeMilkProd As Integer)
            Select Case RelativeMilkProd
                Case Is < RelativeMilkProd_MIN
                    BadInputs &= "RelativeMilkProd = " & CStr(RelativeMilkProd) & " (Minimum Value = " & CStr(RelativeMilkProd_MIN) & "), "
                Case Is > RelativeMilkProd_MAX
                    BadInputs &= "RelativeMilkProd = " & CStr(RelativeMilkProd) & " (Maximum Value = " & CStr(RelativeMilkProd_MAX) & "), "
                Case Else
                    _RelativeMilkProd = RelativeMilkProd
            End Select
        End Set
    End Property '-
    Private BreedPeakMilk_MIN As Single = 0
    Private BreedPeakMilk_MAX As Single = 10000000
    Property BreedPeakMilk() As Single
        Get
            Return _BreedPeakMilk
        End Get
        Set(ByVal BreedPeakMilk As Single)
            Select Case BreedPeakMilk
                Case Is < BreedPeakMilk_MIN
                    BadInputs &= "BreedPeakMilk = " & CStr(BreedPeakMilk) & " (Minimum Value = " & CStr(BreedPeakMilk_MIN) & "), "
                Case Is > BreedPeakMilk_MAX
                    BadInputs &= "BreedPeakMilk = " & CStr(BreedPeakMilk) & " (Maximum Value = " & CStr(BreedPeakMilk_MAX) & "), "
                Case Else
                    _BreedPeakMilk = BreedPeakMilk
            End Select
        End Set
    End Property '-
    Private BreedMilkFat_MIN As Single = 0
    Private BreedMilkFat_MAX As Single = 10000000
    Property BreedMilkFat() As Single
        Get
            Return _BreedMilkFat
        End Get
        Set(ByVal BreedMilkFat As Single)
            Select Case BreedMilkFat
                Case Is < BreedMilkFat_MIN
                    BadInputs &= "BreedMilkFat = " & CStr(BreedMilkFat) & " (Minimum Value = " & CStr(BreedMilkFat_MIN) & "), "
                Case Is > BreedMilkFat_MAX
                    BadInputs &= "BreedMilkFat = " & CStr(BreedMilkFat) & " (Maximum Value = " & CStr(BreedMilkFat_MAX) & "), "
                Case Else
                    _BreedMilkFat = BreedMilkFat
            End Select
        End Set
    End Property '-
    Private BreedMilkProtein_MIN As Single = 0
    Private BreedMilkProtein_MAX As Single = 10000000
    Property BreedMilkProtein() As Single
        Get
            Return _BreedMilkProtein
        End Get
        Set(ByVal BreedMilkProtein As Single)
            Select Case BreedMilkProtein
                Case Is < BreedMilkProtein_MIN
                    BadInputs &= "BreedMilkProtein = " & CStr(BreedMilkProtein) & " (Minimum Value = " & CStr(BreedMilkProtein_MIN) & "), "
                Case Is > BreedMilkProtein_MAX
                    BadInputs &= "BreedMilkProtein = " & CStr(BreedMilkProtein) & " (Maximum Value = " & CStr(BreedMilkProtein_MAX) & "), "
                Case Else
                    _BreedMilkProtein = BreedMilkProtein
            End Select
        End Set
    End Property '-
    Private WOL_MIN As Single = 0
    Private WOL_MAX As Single = 10000000
    Property WOL() As Single
        Get
            Return _WOL
        End Get
        Set(ByVal WOL As Single)
            Select Case WOL
                Case Is < WOL_MIN
                    BadInputs &= "WOL = " & CStr(WOL) & " (Minimum Value = " & CStr(WOL_MIN) & "), "
                Case Is > WOL_MAX
                    BadInputs &= "WOL = " & CStr(WOL) & " (Maximum Value = " & CStr(WOL_MAX) & "), "
                Case Else
                    _WOL = WOL
            End Select
        End Set
    End Property '-
    ''' <summary>
    ''' Integer property with Single limits, as for RelativeMilkProd. Callers passing a Single have
    ''' it narrowed to Integer before this setter sees it.
    ''' </summary>
    Private Age_MIN As Single = 0
    Private Age_MAX As Single = 10000000
    Property Age() As Integer
        Get
            Return _Age
        End Get
        Set(ByVal Age As Integer)
            Select Case Age
                Case Is < Age_MIN
                    BadInputs &= "Age = " & CStr(Age) & " (Minimum Value = " & CStr(Age_MIN) & "), "
                Case Is > Age_MAX
                    BadInputs &= "Age = " & CStr(Age) & " (Maximum Value = " & CStr(Age_MAX) & "), "
                Case Else
                    _Age = Age
            End Select
        End Set
    End Property '-
    Private BeefMilk24_MIN As Single = 0
    Private BeefMilk24_MAX As Single = 10000000
    Property BeefMilk24() As Single
        Get
            Return _BeefMilk24
        End Get
        Set(ByVal BeefMilk24 As Single)
            Select Case BeefMilk24
                Case Is < BeefMilk24_MIN
                    BadInputs &= "BeefMilk24 = " & CStr(BeefMilk24) & " (Minimum Value = " & CStr(BeefMilk24_MIN) & "), "
                Case Is > BeefMilk24_MAX
                    BadInputs &= "BeefMilk24 = " & CStr(BeefMilk24) & " (Maximum Value = " & CStr(BeefMilk24_MAX) & "), "
                Case Else
                    _BeefMilk24 = BeefMilk24
            End Select
        End Set
    End Property '- 
    Private BeefMilk36_MIN As Single = 0
    Private BeefMilk36_MAX As Single = 10000000
    Property BeefMilk36() As Single
        Get
            Return _BeefMilk36
        End Get
        Set(ByVal BeefMilk36 As Single)
            Select Case BeefMilk36
                Case Is < BeefMilk36_MIN
                    BadInputs &= "BeefMilk36 = " & CStr(BeefMilk36) & " (Minimum Value = " & CStr(BeefMilk36_MIN) & "), "
                Case Is > BeefMilk36_MAX
                    BadInputs &= "BeefMilk36 = " & CStr(BeefMilk36) & " (Maximum Value = " & CStr(BeefMilk36_MAX) & "), "
                Case Else
                    _BeefMilk36 = BeefMilk36
            End Select
        End Set
    End Property '-
    Private NELtoMEL_MIN As Single = 0
    Private NELtoMEL_MAX As Single = 10000000
    Property NELtoMEL() As Single
        Get
            Return _NELtoMEL
        End Get
        Set(ByVal NELtoMEL As Single)
            Select Case NELtoMEL
                Case Is < NELtoMEL_MIN
                    BadInputs &= "NELtoMEL = " & CStr(NELtoMEL) & " (Minimum Value = " & CStr(NELtoMEL_MIN) & "), "
                Case Is > NELtoMEL_MAX
                    BadInputs &= "NELtoMEL = " & CStr(NELtoMEL) & " (Maximum Value = " & CStr(NELtoMEL_MAX) & "), "
                Case Else
                    _NELtoMEL = NELtoMEL
            End Select
        End Set
    End Property '-
    Private NPLtoMPL_MIN As Single = 0
    Private NPLtoMPL_MAX As Single = 10000000
    Property NPLtoMPL() As Single
        Get
            Return _NPLtoMPL
        End Get
        Set(ByVal NPLtoMPL As Single)
            Select Case NPLtoMPL
                Case Is < NPLtoMPL_MIN
                    BadInputs &= "NPLtoMPL = " & CStr(NPLtoMPL) & " (Minimum Value = " & CStr(NPLtoMPL_MIN) & "), "
                Case Is > NPLtoMPL_MAX
                    BadInputs &= "NPLtoMPL = " & CStr(NPLtoMPL) & " (Maximum Value = " & CStr(NPLtoMPL_MAX) & "), "
                Case Else 
                    _NPLtoMPL = NPLtoMPL
            End Select
        End Set
    End Property '-
    Private AA_Milk_MIN As Single = 0
    Private AA_Milk_MAX As Single = 10000000
    ''' <summary>
    ''' The getter returns the internal array itself, not a copy, so writing into it bypasses the
    ''' range checks. The setter walks the incoming array by that array's own length. It must
    ''' therefore hold at most 11 elements, or the store throws IndexOutOfRangeException. Elements
    ''' are checked one by one, so some may be stored while others are rejected.
    ''' </summary>
    Property AA_Milk() As System.Array
        Get
            Return _AA_Milk
        End Get
        Set(ByVal AA_Milk As System.Array)
            For Index As Integer = 0 To AA_Milk.Length - 1
                Select Case AA_Milk(Index)
                    Case Is < AA_Milk_MIN
                        BadInputs &= "AA_Milk(" & CStr(Index) & ") = " & CStr(AA_Milk(Index)) & " (Minimum Value = " & CStr(AA_Milk_MIN) & "), "
                    Case Is > AA_Milk_MAX
                        BadInputs &= "AA_Milk(" & CStr(Index) & ") = " & CStr(AA_Milk(Index)) & " (Maximum Value = " & CStr(AA_Milk_MAX) & "), "
                    Case Else
                        _AA_Milk(Index) = AA_Milk(Index)
                End Select
            Next
        End Set
    End Property '10
    ''' <summary>
    ''' Indexed form used by the constructor and Update. AA must be between 0 and 10. Out-of-range
    ''' values are recorded in BadInputs and leave the old element in place.
    ''' </summary>
    Property AA_Milk(ByVal AA As Integer) As Single
        Get
            Return _AA_Milk(AA)
        End Get
        Set(ByVal AA_Milk_Value As Single)
            Select Case AA_Milk_Value
                Case Is < AA_Milk_MIN
                    BadInputs &= "AA_Milk(" & CStr(AA) & ") = " & CStr(AA_Milk_Value) & " (Minimum Value = " & CStr(AA_Milk_MIN) & "), "
                Case Is > AA_Milk_MAX
                    BadInputs &= "AA_Milk(" & CStr(AA) & ") = " & CStr(AA_Milk_Value) & " (Maximum Value = " & CStr(AA_Milk_MAX) & "), "
                Case Else
                    _AA_Milk(AA) = AA_Milk_Value
            End Select
        End Set
    End Property '-
    Private AA_Lact_Eff_MIN As Single = 0
    Private AA_Lact_Eff_MAX As Single = 10000000
    ''' <summary>
    ''' Same behaviour as the whole-array AA_Milk property: the getter exposes the internal array,
    ''' and the incoming array may hold at most 11 elements, each checked separately.
    ''' </summary>
    Property AA_Lact_Eff() As System.Array
        Get
            Return _AA_Lact_Eff
        End Get
        Set(ByVal AA_Lact_Eff As System.Array)
            For Index As Integer = 0 To AA_Lact_Eff.Length - 1
                Select Case AA_Lact_Eff(Index)
                    Case Is < AA_Lact_Eff_MIN
                        BadInputs &= "AA_Lact_Eff(" & CStr(Index) & ") = " & CStr(AA_Lact_Eff(Index)) & " (Minimum Value = " & CStr(AA_Milk_MIN) & "), "
                    Case Is > AA_Lact_Eff_MAX
                        BadInputs &= "AA_Lact_Eff(" & CStr(Index) & ") = " & CStr(AA_Lact_Eff(Index)) & " (Maximum Value = " & CStr(AA_Milk_MAX) & "), "
                    Case Else
                        _AA_Lact_Eff(Index) = AA_Lact_Eff(Index)
                End Select
            Next
        End Set
    End Property '10
    ''' <summary>
    ''' Indexed form. AA must be between 0 and 10, and a rejected value leaves the previous
    ''' efficiency in place.
    ''' </summary>
    Property AA_Lact_Eff(ByVal AA As Integer) As Single
        Get
            Return _AA_Lact_Eff(AA)
        End Get
        Set(ByVal AA_Lact_Eff_Value As Single)
            Select Case AA_Lact_Eff_Value
                Case Is < AA_Lact_Eff_MIN
                    BadInputs &= "AA_Lact_Eff(" & CStr(AA) & ") = " & CStr(AA_Lact_Eff_Value) & " (Minimum Value = " & CStr(AA_Milk_MIN) & "), "
                Case Is > AA_Lact_Eff_MAX
                    BadInputs &= "AA_Lact_Eff(" & CStr(AA) & ") = " & CStr(AA_Lact_Eff_Value) & " (Maximum Value = " & CStr(AA_Milk_MAX) & "), "
                Case Else
                    _AA_Lact_Eff(AA) = AA_Lact_Eff_Value
            End Select
        End Set
    End Property '10

    'Mammary Gland Properties/Intermediate Values
    ReadOnly Property K() As Single
        Get
            Return _K
        End Get
    End Property '-
    ReadOnly Property PKYD() As Single
        Get
            Return _PKYD
        End Get
    End Property '-
    ReadOnly Property A() As Single
        Get
            Return _A
        End Get
    End Property '-
    ReadOnly Property RawMilk() As Single
        Get
            Return _RawMilk
        End Get
    End Property '-
    ReadOnly Property AgeAdjMilk() As Single
        Get
            Return _AgeAdjMilk
        End Get
    End Property '-
    ReadOnly Property MilkFat() As Single
        Get
            Return _MilkFat
        End Get
    End Property '-
    ReadOnly Property MilkTrueProtein() As Single
        Get
            Return _MilkTrueProtein
        End Get
    End Property '-
    'Mammary AA and Energy
    ReadOnly Property MilkProduction() As Single
        Get
            Return _MilkProduction
        End Get
    End Property '-
    ReadOnly Property NE_Req() As Single
        Get
            Return _NE_Req
        End Get
    End Property '-
    ReadOnly Property NP_Req() As Single
        Get
            Return _NP_Req
        End Get
    End Property '-
    ReadOnly Property MEng_Req() As Single
        Get
            Return _MEng_Req
        End Get
    End Property '-
    ReadOnly Property MP_Req() As Single
        Get
            Return _MP_Req
        End Get
    End Property '-
    ReadOnly Property Milk_MEng_Conc() As Single
        Get
            Return _Milk_MEng_Conc
        End Get
    End Property '-
    ReadOnly Property Milk_MP_Conc() As Single
        Get
            Return _Milk_MP_Conc
        End Get
    End Property '-
    ''' <summary>
    ''' X may be 0 to 10, but Evaluate writes only 0 to 9, so index 10 always reads zero.
    ''' </summary>
    ReadOnly Property NET_AA_Req(ByVal X As Integer) As Single
        Get
            Return _NET_AA_Req(X)
        End Get
    End Property '10
    ReadOnly Property ABS_AA_Req(ByVal X As Integer) As Single
        Get
            Return _ABS_AA_Req(X)
        End Get
    End Property '10
    ''' <summary>
    ''' Only X equal to 0 or 1 ever holds a computed value. Index 2 stays zero.
    ''' </summary>
    ReadOnly Property MilkPerAA(ByVal X As Integer) As Single
        Get
            Return _MilkPerAA(X)
        End Get
    End Property '2
    ''' <summary>
    ''' Returns the live internal array. A caller that writes into it changes the stored result
    ''' until the next Evaluate overwrites indexes 0 to 9.
    ''' </summary>
    ReadOnly Property NET_AA_Req() As System.Array
        Get
            Return _NET_AA_Req
        End Get
    End Property '10
    ReadOnly Property ABS_AA_Req() As System.Array
        Get
            Return _ABS_AA_Req
        End Get
    End Property '10
    ReadOnly Property MilkPerAA() As System.Array
        Get
            Return _MilkPerAA
        End Get
    End Property '2
    ''' <summary>
    ''' Unsuffixed mineral set. For dairy breeds most of it is scaled from MilkForCa. For other
    ''' breeds only Ca and P are non-zero.
    ''' </summary>
    ReadOnly Property Ca_Req() As Single
        Get
            Return _Ca_Req
        End Get
    End Property '-
    ReadOnly Property P_Req() As Single
        Get
            Return _P_Req
        End Get
    End Property '-
    ReadOnly Property Mg_Req() As Single
        Get
            Return _Mg_Req
        End Get
    End Property '-
    ReadOnly Property K_Req() As Single
        Get
            Return _K_Req
        End Get
    End Property '-
    ReadOnly Property S_Req() As Single
        Get
            Return _S_Req
        End Get
    End Property '-
    ReadOnly Property Na_Req() As Single
        Get
            Return _Na_Req
        End Get
    End Property '-
    ReadOnly Property Cl_Req() As Single
        Get
            Return _Cl_Req
        End Get
    End Property '-
    ReadOnly Property Fe_Req() As Single
        Get
            Return _Fe_Req
        End Get
    End Property '-
    ReadOnly Property Zn_Req() As Single
        Get
            Return _Zn_Req
        End Get
    End Property '-
    ReadOnly Property Cu_Req() As Single
        Get
            Return _Cu_Req
        End Get
    End Property '-
    ReadOnly Property Mn_Req() As Single
        Get
            Return _Mn_Req
        End Get
    End Property '-
    ReadOnly Property Se_Req() As Single
        Get
            Return _Se_Req
        End Get
    End Property '-
    ReadOnly Property Co_Req() As Single
        Get
            Return _Co_Req
        End Get
    End Property '-
    ReadOnly Property I_Req() As Single
        Get
            Return _I_Req
        End Get
    End Property '-
    ReadOnly Property VitA_Req() As Single
        Get
            Return _VitA_Req
        End Get
    End Property '-
    ReadOnly Property VitD_Req() As Single
        Get
            Return _VitD_Req
        End Get
    End Property '-
    ReadOnly Property VitE_Req() As Single
        Get
            Return _VitE_Req
        End Get
    End Property '-
    ''' <summary>
    ''' The _NASEM set is filled only for dairy breeds. For every other breed all of these values
    ''' are zero.
    ''' </summary>
    ReadOnly Property Ca_Req_NASEM() As Single
        Get
            Return _Ca_Req_NASEM
        End Get
    End Property '-
    ReadOnly Property P_Req_NASEM() As Single
        Get
            Return _P_Req_NASEM
        End Get
    End Property '-
    ReadOnly Property Mg_Req_NASEM() As Single
        Get
            Return _Mg_Req_NASEM
        End Get
    End Property '-
    ReadOnly Property K_Req_NASEM() As Single
        Get
            Return _K_Req_NASEM
        End Get
    End Property '-
    ReadOnly Property S_Req_NASEM() As Single
        Get
            Return _S_Req_NASEM
        End Get
    End Property '-
    ReadOnly Property Na_Req_NASEM() As Single
        Get
            Return _Na_Req_NASEM
        End Get
    End Property '-
    ReadOnly Property Cl_Req_NASEM() As Single
        Get
            Return _Cl_Req_NASEM
        End Get
    End Property '-
    ReadOnly Property Fe_Req_NASEM() As Single
        Get
            Return _Fe_Req_NASEM
        End Get
    End Property '-
    ReadOnly Property Zn_Req_NASEM() As Single
        Get
            Return _Zn_Req_NASEM
        End Get
    End Property '-
    ReadOnly Property Cu_Req_NASEM() As Single
        Get
            Return _Cu_Req_NASEM
        End Get
    End Property '-
    ReadOnly Property Mn_Req_NASEM() As Single
        Get
            Return _Mn_Req_NASEM
        End Get
    End Property '-
    ReadOnly Property Se_Req_NASEM() As Single
        Get
            Return _Se_Req_NASEM
        End Get
    End Property '-
    ReadOnly Property Co_Req_NASEM() As Single
        Get
            Return _Co_Req_NASEM
        End Get
    End Property '-
    ReadOnly Property I_Req_NASEM() As Single
        Get
            Return _I_Req_NASEM
        End Get
    End Property '-
    ReadOnly Property VitA_Req_NASEM() As Single
        Get
            Return _VitA_Req_NASEM
        End Get
    End Property '-
    ReadOnly Property VitD_Req_NASEM() As Single
        Get
            Return _VitD_Req_NASEM
        End Get
    End Property '-
    ReadOnly Property VitE_Req_NASEM() As Single
        Get
            Return _VitE_Req_NASEM
        End Get
    End Property '-
#End Region

#Region "Constructors"
    ''' <summary>
    ''' Clears BadInputs, routes every input through its validating setter and throws once at the
    ''' end, so one exception names all bad inputs. Breed and IsDairyBreed are stored unchecked. Age
    ''' arrives as Single and is narrowed to the Integer property with Visual Basic's
    ''' round-half-to-even rule, so 14.5 becomes 14. The arrays must be non-null, and AA_Lact_Eff
    ''' must be at least as long as AA_Milk.
    ''' </summary>
    Public Sub New(ByVal Breed As String, ByVal IsDairyBreed As Boolean, ByVal FBW As Single, ByVal InputtedMilk As Single, ByVal InputtedMilkFat As Single, ByVal InputtedMilkTrueProtein As Single, ByVal MilkLactose As Single, ByVal PeakMilkWeek As Single, ByVal RelativeMilkProd As Integer, ByVal BreedPeakMilk As Single, ByVal BreedMilkFat As Single, ByVal BreedMilkProtein As Single, ByVal WOL As Single, ByVal Age As Single, ByVal NELtoMEL As Single, ByVal NPLtoMPL As Single, ByVal AA_Milk() As Single, ByVal AA_Lact_Eff() As Single, ByVal BeefMilk24 As Single, ByVal BeefMilk36 As Single)

        BadInputs = ""
        Me.Breed = Breed
        Me.IsDairyBreed = IsDairyBreed
        Me.FBW = FBW
        Me.InputtedMilk = InputtedMilk
        Me.InputtedMilkFat = InputtedMilkFat
        Me.InputtedMilkTrueProtein = InputtedMilkTrueProtein
        Me.MilkLactose = MilkLactose
        Me.PeakMilkWeek = PeakMilkWeek
        Me.RelativeMilkProd = RelativeMilkProd
        Me.BreedPeakMilk = BreedPeakMilk
        Me.BreedMilkFat = BreedMilkFat
        Me.BreedMilkProtein = BreedMilkProtein
        Me.WOL = WOL
        Me.Age = Age
        Me.NELtoMEL = NELtoMEL
        Me.NPLtoMPL = NPLtoMPL
        ' Both arrays are indexed by AA_Milk's length. Each element goes through the indexed
        ' setter, so its index must stay within 0 to 10.
        For Index As Integer = 0 To AA_Milk.Length - 1
            Me.AA_Milk(Index) = AA_Milk(Index)
            Me.AA_Lact_Eff(Index) = AA_Lact_Eff(Index)
        Next
        Me.BeefMilk24 = BeefMilk24
        Me.BeefMilk36 = BeefMilk36
        ' Builds the message, for example "Incorrect Mammary Gland Inputs:  FBW = -5 (Minimum
        ' Value = 0), ". Left drops the trailing ", " left by the last entry, and a CRLF is
        ' appended before throwing.
        If BadInputs <> "" Then
            BadInputs = "Incorrect Mammary Gland Inputs:  " & BadInputs
            BadInputs = Left(BadInputs, BadInputs.Length - 2) & vbCrLf
            Throw New System.ApplicationException(BadInputs)
        End If
    End Sub

    ''' <summary>
    ''' Copies only the inputs, writing the fields directly without going through the setters.
    ''' ExistingMG must not be Nothing. Computed outputs are not copied and stay zero until Evaluate
    ''' runs on the new object.
    ''' </summary>
    Public Sub New(ByVal ExistingMG As clsMammaryGland)
        BadInputs = ""
        With ExistingMG
            _Breed = .Breed
            _IsDairyBreed = .IsDairyBreed
            _FBW = .FBW
            _InputtedMilk = .InputtedMilk
            _InputtedMilkFat = .InputtedMilkFat
            _InputtedMilkTrueProtein = .InputtedMilkTrueProtein
            _MilkLactose = .MilkLactose
            _PeakMilkWeek = .PeakMilkWeek
            _RelativeMilkProd = .RelativeMilkProd
            _BreedPeakMilk = .BreedPeakMilk
            _BreedMilkFat = .BreedMilkFat
            _BreedMilkProtein = .BreedMilkProtein
            _WOL = .WOL
            _Age = .Age
            _NELtoMEL = .NELtoMEL
            _NPLtoMPL = .NPLtoMPL
            ' Copies element by element through the indexed getters, so the new object gets its
            ' own arrays and does not share storage with ExistingMG. The loop runs over all 11
            ' elements.
            For Index As Integer = 0 To .AA_Milk.Length - 1
                _AA_Milk(Index) = .AA_Milk(Index)
                _AA_Lact_Eff(Index) = .AA_Lact_Eff(Index)
            Next
            _BeefMilk24 = .BeefMilk24
            _BeefMilk36 = .BeefMilk36
        End With

        If BadInputs <> "" Then
            BadInputs = "Incorrect Mammary Gland Inputs:  " & BadInputs
            BadInputs = Left(BadInputs, BadInputs.Length - 2) & vbCrLf
            Throw New System.ApplicationException(BadInputs)
        End If
    End Sub
#End Region

#Region "Methods"
    ''' <summary>
    ''' Re-validates and stores a full input set on an existing object, with the same rules as the
    ''' first constructor. If it throws, the accepted values are already stored and the rejected
    ''' fields keep their old values. It never recomputes outputs, so Evaluate must be called
    ''' afterwards.
    ''' </summary>
    Public Sub Update(ByVal Breed As String, ByVal IsDairyBreed As Boolean, ByVal FBW As Single, ByVal InputtedMilk As Single, ByVal InputtedMilkFat As Single, ByVal InputtedMilkTrueProtein As Single, ByVal MilkLactose As Single, ByVal PeakMilkWeek As Single, ByVal RelativeMilkProd As Integer, ByVal BreedPeakMilk As Single, ByVal BreedMilkFat As Single, ByVal BreedMilkProtein As Single, ByVal WOL As Single, ByVal Age As Single, ByVal NELtoMEL As Single, ByVal NPLtoMPL As Single, ByVal AAMilk() As Single, ByVal AALactEff() As Single, ByVal BeefMilk24 As Single, ByVal BeefMilk36 As Single)
        BadInputs = ""
        Me.Breed = Breed
        Me.IsDairyBreed = IsDairyBreed
        Me.FBW = FBW
        Me.InputtedMilk = InputtedMilk
        Me.InputtedMilkFat = InputtedMilkFat
        Me.InputtedMilkTrueProtein = InputtedMilkTrueProtein
        Me.MilkLactose = MilkLactose
        Me.PeakMilkWeek = PeakMilkWeek
        Me.RelativeMilkProd = RelativeMilkProd
        Me.BreedPeakMilk = BreedPeakMilk
        Me.BreedMilkFat = BreedMilkFat
        Me.BreedMilkProtein = BreedMilkProtein
        Me.WOL = WOL
        Me.Age = Age
        Me.NELtoMEL = NELtoMEL
        Me.NPLtoMPL = NPLtoMPL
        For Index As Integer = 0 To AAMilk.Length - 1
            Me.AA_Milk(Index) = AAMilk(Index)
            Me.AA_Lact_Eff(Index) = AALactEff(Index)
        Next
        Me.BeefMilk24 = BeefMilk24
        Me.BeefMilk36 = BeefMilk36
        If BadInputs <> "" Then
            BadInputs = "Incorrect Mammary Gland Inputs:  " & BadInputs
            BadInputs = Left(BadInputs, BadInputs.Length - 2) & vbCrLf
            Throw New System.ApplicationException(BadInputs)
        End If

    End Sub

    ''' <summary>
    ''' Reads only the stored fields and rewrites the outputs in a fixed order: first the yield
    ''' curve, then the energy and protein requirements from the inputted milk, then amino acids,
    ''' then minerals. The amino acid and MilkPerAA steps depend on NP_Req already being set, so
    ''' that order must be kept. Calling it twice with the same inputs gives the same results.
    ''' </summary>
    Public Sub Evaluate()
        Dim I As Integer
        ' Below 15 the outputs are zeroed and the method returns early. MilkFat and
        ' MilkTrueProtein are not reset here. They keep whatever the
        ' last full evaluation left. Element 10 of the amino acid arrays and MilkPerAA(2) are
        ' not touched either.
        If _Age < 15 Then
            _K = 0
            _PKYD = 0
            _A = 0
            _RawMilk = 0
            _AgeAdjMilk = 0
            _MilkProduction = 0
            _NE_Req = 0
            _NP_Req = 0
            _MEng_Req = 0
            _MP_Req = 0
            _Milk_MEng_Conc = 0
            _Milk_MP_Conc = 0
            For I = 0 To 9
                _NET_AA_Req(I) = 0
                _ABS_AA_Req(I) = 0
            Next
            _MilkPerAA(0) = 0
            _MilkPerAA(1) = 0
            _Ca_Req = 0
            _P_Req = 0
            _Mg_Req = 0
            _K_Req = 0
            _S_Req = 0
            _Na_Req = 0
            _Cl_Req = 0
            _Fe_Req = 0
            _Zn_Req = 0
            _Cu_Req = 0
            _Mn_Req = 0
            _Se_Req = 0
            _Co_Req = 0
            _I_Req = 0
            _VitA_Req = 0
            _VitD_Req = 0
            _VitE_Req = 0
            _Ca_Req_NASEM = 0
            _P_Req_NASEM = 0
            _Mg_Req_NASEM = 0
            _K_Req_NASEM = 0
            _S_Req_NASEM = 0
            _Na_Req_NASEM = 0
            _Cl_Req_NASEM = 0
            _Fe_Req_NASEM = 0
            _Zn_Req_NASEM = 0
            _Cu_Req_NASEM = 0
            _Mn_Req_NASEM = 0
            _Se_Req_NASEM = 0
            _Co_Req_NASEM = 0
            _I_Req_NASEM = 0
            _VitA_Req_NASEM = 0
            _VitD_Req_NASEM = 0
            _VitE_Req_NASEM = 0
            Exit Sub
        End If

        'Mammary Gland
        If _PeakMilkWeek > 0 Then _K = 1 / _PeakMilkWeek Else _K = 0
        ' For example, RelativeMilkProd = 5 and BreedPeakMilk = 20 give PKYD = (0.625 + 0.375) ×
        ' 20 = 20.
        _PKYD = (0.125 * _RelativeMilkProd + 0.375) * _BreedPeakMilk
        ' With PKYD = 20 and K = 0.125, A = 1 / (20 × 0.125 × e) ≈ 0.1472. If either factor is
        ' zero, A becomes zero, and that zeroes the curve below.
        If (_PKYD > 0) And (_K > 0) Then _A = 1.0 / (_PKYD * _K * Exp(1)) Else _A = 0
        ' Substituting A gives RawMilk = WOL × PKYD × K × e / e^(WOL × K), which equals PKYD when
        ' WOL = 1/K. With the example values, WOL = 8 gives 8 / (0.1472 × e) ≈ 20.
        If _A > 0 Then _RawMilk = _WOL / (_A * Exp(_WOL * _K)) Else _RawMilk = 0
        ' Ages reaching here are at least 15. For example, Age 20 uses BeefMilk24, Age 30 uses
        ' BeefMilk36, and Age 36 or more uses the unadjusted curve.
        If Age < 24 Then
            _AgeAdjMilk = _BeefMilk24 * _RawMilk
        ElseIf Age < 36 Then
            _AgeAdjMilk = _BeefMilk36 * _RawMilk
        Else
            _AgeAdjMilk = _RawMilk
        End If
        ' Everything below uses the inputted yield and composition. RawMilk and AgeAdjMilk are
        ' reported but not used further in this method.
        _MilkProduction = _InputtedMilk
        _MilkFat = _InputtedMilkFat
        _MilkTrueProtein = _InputtedMilkTrueProtein

        '**************************************************************************************************************************************
        'AA Requirements is calculated here.
        If _IsDairyBreed = True Then
            ' Dairy example: fat 3.5, protein 3.1, lactose 4.8 and milk 30 give (0.32515 + 0.0547
            ' × 3.3333 + 0.1896) × 30 ≈ 20.91. The non-dairy branch uses fat only: fat 4 and milk
            ' 10 give (0.3512 + 0.3848) × 10 = 7.36.
            _NE_Req = (0.0929 * _MilkFat + 0.0547 * (_MilkTrueProtein / 0.93) + 0.0395 * _MilkLactose) * _MilkProduction
        Else
            'This is from Garrett(1971) by way of AFRC(1995)
            _NE_Req = (0.3512 + 0.0962 * _MilkFat) * _MilkProduction
        End If
        ' Example: milk 30 and protein 3.1 give NP_Req = 10 × 30 × 3.1 = 930.
        _NP_Req = 10 * _MilkProduction * _MilkTrueProtein
        '**************************************************************************************************************************************
        If _NELtoMEL > 0 Then _MEng_Req = _NE_Req / _NELtoMEL Else _MEng_Req = 0
        If _NPLtoMPL > 0 Then _MP_Req = _NP_Req / _NPLtoMPL Else _MP_Req = 0
        
        'Mcal/kg Milk
        If _MEng_Req > 0 Then _Milk_MEng_Conc = _MEng_Req / _MilkProduction Else _Milk_MEng_Conc = 0

        ' Both concentrations divide by MilkProduction only when the requirement is positive. With
        ' the non-negative inputs the setters enforce, a positive requirement implies positive
        ' milk, because NE_Req and NP_Req are both multiplied by MilkProduction. The extra
        ' division by 1000 scales MP down. For example, 1430 / 1000 / 30 ≈ 0.0477.
        If _MP_Req > 0 Then _Milk_MP_Conc = _MP_Req / 1000 / _MilkProduction Else _Milk_MP_Conc = 0

        ' Example: NP_Req 930 with AA_Milk 0.03 gives a net value of 27.9, and an efficiency of
        ' 0.6 turns that into an absorbed value of 46.5. Index 10 is left unchanged.
        For I = 0 To 9
            _NET_AA_Req(I) = _NP_Req * _AA_Milk(I)
            If _AA_Lact_Eff(I) > 0 Then _ABS_AA_Req(I) = _NET_AA_Req(I) / _AA_Lact_Eff(I) Else _ABS_AA_Req(I) = 0
        Next

        'Milk per unit AA

        For I = 0 To 1
            ' Only the first two amino acids are used. Example: milk 30 over an absorbed
            ' requirement of 46.5 gives about 0.645. A zero requirement gives zero.
            If _ABS_AA_Req(I) > 0 Then _MilkPerAA(I) = _MilkProduction / _ABS_AA_Req(I) Else _MilkPerAA(I) = 0
        Next

        If _IsDairyBreed = True Then
            Dim MilkForCa As Single
            ' The fat term treats MilkFat as a percentage. Example: milk 30 and fat 3.5 give 12 +
            ' 15 × 30 × 0.035 = 27.75. Every dairy mineral below scales from this value.
            MilkForCa = 0.4 * _MilkProduction + 15 * _MilkProduction * (_MilkFat / 100)

            Dim Breed_Ca_Coeff As Single
            'See Table 1-5 of NRC (2001)
            Select Case Breed
                Case "Holstein"
                    Breed_Ca_Coeff = 1.22
                Case "Shorthorn"
                    Breed_Ca_Coeff = 1.22
                Case "Jersey"
                    Breed_Ca_Coeff = 1.45
                Case Else
                    Breed_Ca_Coeff = 1.37
            End Select
            ' Example: a Holstein with MilkForCa 27.75 gets Ca_Req = 1.22 × 27.75 ≈ 33.86 and
            ' P_Req = 0.9 × 27.75 ≈ 24.98.
            _Ca_Req = Breed_Ca_Coeff * MilkForCa
            _P_Req = (0.9) * MilkForCa
            _Mg_Req = (0.15) * MilkForCa
            _K_Req = (1.5) * MilkForCa
            _S_Req = 0
            _Na_Req = (0.63) * MilkForCa
            _Cl_Req = (1.15) * MilkForCa
            _Fe_Req = (1.0) * MilkForCa
            _Zn_Req = (4.0) * MilkForCa
            _Cu_Req = (0.15) * MilkForCa
            _Mn_Req = (0.03) * MilkForCa
            _Se_Req = 0
            _Co_Req = 0
            If MilkForCa > 0 Then
                ' Once any milk is produced, this depends only on body weight, not on milk amount.
                ' For example, FBW 600 gives 1.5 × 6 = 9 whether milk is 1 or 40.
                If _FBW > 0 Then _I_Req = (1.5 * (_FBW / 100)) Else _I_Req = 0
            Else
                _I_Req = 0
            End If
            _VitA_Req = 0
            _VitD_Req = 0
            _VitE_Req = 0

            '2021
            _Ca_Req_NASEM = (0.295 + 0.239 * _MilkTrueProtein) * MilkForCa
            ' Unlike the unsuffixed set, NASEM Ca and P rise with milk protein. Example: protein
            ' 3.1 and MilkForCa 27.75 give Ca ≈ (0.295 + 0.7409) × 27.75 ≈ 28.75 and P ≈ (0.48 +
            ' 0.403) × 27.75 ≈ 24.50.
            _P_Req_NASEM = (0.48 + 0.13 * _MilkTrueProtein) * MilkForCa
            _Mg_Req_NASEM = 0.11 * MilkForCa 'NASEM 2021 pg368
            _K_Req_NASEM = 1.5 * MilkForCa
            _S_Req_NASEM = 0
            _Na_Req_NASEM = 0.4 * MilkForCa
            _Cl_Req_NASEM = (1.0) * MilkForCa
            _Fe_Req_NASEM = (1.0) * MilkForCa
            _Zn_Req_NASEM = (4.0) * MilkForCa
            _Cu_Req_NASEM = (0.04) * MilkForCa
            _Mn_Req_NASEM = (0.03) * MilkForCa
            _Se_Req_NASEM = 0
            _Co_Req_NASEM = 0
            _I_Req_NASEM = (0.1) * MilkForCa
            _VitA_Req_NASEM = 0
            _VitD_Req_NASEM = 0
            _VitE_Req_NASEM = 0
        Else
            'Ca Req = 1.23 g/kg mature equivalent weight
            'P Req = 0.95 g/kg mature equivalent weight

            _Ca_Req = 1.23 * _MilkProduction / 0.5
            ' Non-dairy Ca and P are scaled from MilkProduction directly, not from MilkForCa.
            ' Example: milk 10 gives Ca = 1.23 × 10 / 0.5 = 24.6 and P = 0.95 × 10 / 0.68 ≈ 13.97.
            _P_Req = 0.95 * _MilkProduction / 0.68

            _Mg_Req = 0
            _K_Req = 0
            _S_Req = 0
            _Na_Req = 0
            _Cl_Req = 0

            _Fe_Req = 0
            _Zn_Req = 0
            _Cu_Req = 0
            _Mn_Req = 0
            _Se_Req = 0
            _Co_Req = 0
            _I_Req = 0

            _VitA_Req = 0
            _VitD_Req = 0
            _VitE_Req = 0

            ' The NASEM set has no non-dairy equations, so every value is zeroed here. That way, a
            ' dairy result from an earlier call cannot survive a change to IsDairyBreed.
            _Ca_Req_NASEM = 0
            _P_Req_NASEM = 0
            _Mg_Req_NASEM = 0
            _K_Req_NASEM = 0
            _S_Req_NASEM = 0
            _Na_Req_NASEM = 0
            _Cl_Req_NASEM = 0
            _Fe_Req_NASEM = 0
            _Zn_Req_NASEM = 0
            _Cu_Req_NASEM = 0
            _Mn_Req_NASEM = 0
            _Se_Req_NASEM = 0
            _Co_Req_NASEM = 0
            _I_Req_NASEM = 0
            _VitA_Req_NASEM = 0
            _VitD_Req_NASEM = 0
            _VitE_Req_NASEM = 0
        End If

    End Sub
#End Region

End Class
