' Holds part of clsCattle's public surface: setters that range-check the breed 2 and breed 3 table
' inputs, settable links to the animal's component objects, and read-only accessors over values
' that other clsCattle code stores in private fields. None of these getters computes anything;
' each returns its backing field as it stands, so a caller sees only what the class last wrote.
' Per-feed values sit in Hashtables keyed by String and come in pairs: the overload that takes a
' key returns one Single, and the overload with no argument returns the whole table. Fixed-length
' series use Single arrays sized from UFact.MaxIndex or UMPTot.MaxIndex. Option Strict Off lets
' the Object read from a Hashtable convert to Single without an explicit cast.
Option Strict Off
Option Explicit On
Imports System.Collections
Imports System.Math
Imports Microsoft.VisualBasic.DateAndTime

Partial Public Class clsCattle
    '********************************************************************************************
    '*  OBJECT DEFINTIONS (ADSA/MilkBean v3.0 SHEET REFERENCE INCLUDED) *
    '********************************************************************************************
#Region "CNCPS Table VAR_MIN, VAR_MAX, VAR_DEFAULT, and Table_VAR Constants"

    'BREED
    ''' <summary>
    ''' Breed_2_Table_MilkFat and Breed_3_Table_MilkFat are checked against the same
    ''' Table_Breed_MilkFat_MIN and _MAX. Changing those limits affects both.
    ''' </summary>
    Public Property Breed_2_Table_MilkFat() As Single
        Get
            ' The getter applies no check of its own and returns the stored field even if nothing
            ' was ever assigned, so validation happens only on assignment through the setter.
            Breed_2_Table_MilkFat = _Breed_2_Table_MilkFat
        End Get
        Set(ByVal Value As Single)
            ' The check is inclusive: a value equal to Table_Breed_MilkFat_MIN or _MAX passes.
            ' With limits of, say, 2 and 6, a value of 6 is stored and 6.5 throws. Because the
            ' Throw comes before the assignment, a rejected value leaves _Breed_2_Table_MilkFat at
            ' its previous value.
            If Value < Table_Breed_MilkFat_MIN Or Value > Table_Breed_MilkFat_MAX Then
                ' ErrorMsg is not declared inside this setter, so it lives outside it: each failed
                ' set overwrites its text, and that text is still held there after the exception
                ' has been raised.
                ErrorMsg = "Invalid Breed_2_Table_MilkFat Value" & vbNewLine
                ErrorMsg &= "Breed_2_Table_MilkFat must be between " & Table_Breed_MilkFat_MIN & " and " & Table_Breed_MilkFat_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Breed_2_Table_MilkFat = Value
        End Set
    End Property


    ''' <summary>
    ''' Same pattern as milk fat: an inclusive range check against Table_Breed_MilkProtein_MIN and
    ''' _MAX, then a throw before assignment, so an out-of-range value never reaches
    ''' _Breed_2_Table_MilkProtein.
    ''' </summary>
    Public Property Breed_2_Table_MilkProtein() As Single
        Get
            Breed_2_Table_MilkProtein = _Breed_2_Table_MilkProtein
        End Get
        Set(ByVal Value As Single)
            If Value < Table_Breed_MilkProtein_MIN Or Value > Table_Breed_MilkProtein_MAX Then
                ErrorMsg = "Invalid Breed_2_Table_MilkProtein Value" & vbNewLine
                ErrorMsg &= "Breed_2_Table_MilkProtein must be between " & Table_Breed_MilkProtein_MIN & " and " & Table_Breed_MilkProtein_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Breed_2_Table_MilkProtein = Value
        End Set
    End Property

    ''' <summary>
    ''' Breed 2 and breed 3 share the Table_Breed_Target_1st_Breeding limits, as they do for milk
    ''' fat, so changing either limit moves the accepted range for both properties at once.
    ''' </summary>
    Public Property Breed_2_Table_Target_1st_Breeding() As Single
        Get
            Breed_2_Table_Target_1st_Breeding = _Breed_2_Table_Target_1st_Breeding
        End Get
        Set(ByVal Value As Single)
            ' Or evaluates both comparisons even when the first is already True; with plain Single
            ' comparisons that has no side effect, so the outcome is the same as OrElse.
            If Value < Table_Breed_Target_1st_Breeding_MIN Or Value > Table_Breed_Target_1st_Breeding_MAX Then
                ErrorMsg = "Invalid Breed_2_Table_Target_1st_Breeding Value" & vbNewLine
                ErrorMsg &= "Breed_2_Table_Target_1st_Breeding must be between " & Table_Breed_Target_1st_Breeding_MIN & " and " & Table_Breed_Target_1st_Breeding_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Breed_2_Table_Target_1st_Breeding = Value
        End Set
    End Property

    ''' <summary>
    ''' Hide thickness for breeds 2 and 3 is validated against one pair of limits; widening
    ''' Table_Breed_HideThickness_MAX admits the same new values for both breeds.
    ''' </summary>
    Public Property Breed_2_Table_HideThickness() As Single
        Get
            Breed_2_Table_HideThickness = _Breed_2_Table_HideThickness
        End Get
        Set(ByVal Value As Single)
            If Value < Table_Breed_HideThickness_MIN Or Value > Table_Breed_HideThickness_MAX Then
                ErrorMsg = "Invalid Breed_2_Table_HideThickness Value" & vbNewLine
                ErrorMsg &= "Breed_2_Table_HideThickness must be between " & Table_Breed_HideThickness_MIN & " and " & Table_Breed_HideThickness_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Breed_2_Table_HideThickness = Value
        End Set
    End Property

    ''' <summary>
    ''' Among the setters here, NEm, BirthWt and PeakMilk exist for breed 3 alone, while milk fat,
    ''' milk protein, first breeding target and hide thickness exist for both breeds 2 and 3.
    ''' </summary>
    Public Property Breed_3_Table_NEm() As Single
        Get
            Breed_3_Table_NEm = _Breed_3_Table_NEm
        End Get
        Set(ByVal Value As Single)
            If Value < Table_Breed_NEm_MIN Or Value > Table_Breed_NEm_MAX Then
                ErrorMsg = "Invalid Breed_3_Table_NEm Value" & vbNewLine
                ErrorMsg &= "Breed_3_Table_NEm must be between " & Table_Breed_NEm_MIN & " and " & Table_Breed_NEm_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            ' The assignment runs only after the range check passes; a failed set throws
            ' ApplicationException and the earlier NEm stays in place.
            _Breed_3_Table_NEm = Value
        End Set
    End Property

    Public Property Breed_3_Table_BirthWt() As Single
        Get
            Breed_3_Table_BirthWt = _Breed_3_Table_BirthWt
        End Get
        Set(ByVal Value As Single)
            ' Validated against Table_Breed_BirthWt_MIN and _MAX. This setter writes only
            ' _Breed_3_Table_BirthWt, so it does not by itself change what the read-only
            ' Breed_BirthWt further down returns.
            If Value < Table_Breed_BirthWt_MIN Or Value > Table_Breed_BirthWt_MAX Then
                ErrorMsg = "Invalid Breed_3_Table_BirthWt Value" & vbNewLine
                ErrorMsg &= "Breed_3_Table_BirthWt must be between " & Table_Breed_BirthWt_MIN & " and " & Table_Breed_BirthWt_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Breed_3_Table_BirthWt = Value
        End Set
    End Property

    ''' <summary>
    ''' Table_Breed_PeakMilk_MIN and _MAX are used by this breed 3 setter alone here, so changing
    ''' them affects no other property in this class section.
    ''' </summary>
    Public Property Breed_3_Table_PeakMilk() As Single
        Get
            Breed_3_Table_PeakMilk = _Breed_3_Table_PeakMilk
        End Get
        Set(ByVal Value As Single)
            If Value < Table_Breed_PeakMilk_MIN Or Value > Table_Breed_PeakMilk_MAX Then
                ErrorMsg = "Invalid Breed_3_Table_PeakMilk Value" & vbNewLine
                ErrorMsg &= "Breed_3_Table_PeakMilk must be between " & Table_Breed_PeakMilk_MIN & " and " & Table_Breed_PeakMilk_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Breed_3_Table_PeakMilk = Value
        End Set
    End Property

    Public Property Breed_3_Table_MilkFat() As Single
        Get
            Breed_3_Table_MilkFat = _Breed_3_Table_MilkFat
        End Get
        Set(ByVal Value As Single)
            If Value < Table_Breed_MilkFat_MIN Or Value > Table_Breed_MilkFat_MAX Then
                ErrorMsg = "Invalid Breed_3_Table_MilkFat Value" & vbNewLine
                ErrorMsg &= "Breed_3_Table_MilkFat must be between " & Table_Breed_MilkFat_MIN & " and " & Table_Breed_MilkFat_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Breed_3_Table_MilkFat = Value
        End Set
    End Property

    Public Property Breed_3_Table_MilkProtein() As Single
        Get
            Breed_3_Table_MilkProtein = _Breed_3_Table_MilkProtein
        End Get
        Set(ByVal Value As Single)
            If Value < Table_Breed_MilkProtein_MIN Or Value > Table_Breed_MilkProtein_MAX Then
                ErrorMsg = "Invalid Breed_3_Table_MilkProtein Value" & vbNewLine
                ErrorMsg &= "Breed_3_Table_MilkProtein must be between " & Table_Breed_MilkProtein_MIN & " and " & Table_Breed_MilkProtein_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Breed_3_Table_MilkProtein = Value
        End Set
    End Property

    ''' <summary>
    ''' Checked against the same first-breeding limits as the breed 2 property; DaysAt1stBreeding
    ''' further down reads a different field and is not touched by this setter.
    ''' </summary>
    Public Property Breed_3_Table_Target_1st_Breeding() As Single
        Get
            Breed_3_Table_Target_1st_Breeding = _Breed_3_Table_Target_1st_Breeding
        End Get
        Set(ByVal Value As Single)
            If Value < Table_Breed_Target_1st_Breeding_MIN Or Value > Table_Breed_Target_1st_Breeding_MAX Then
                ErrorMsg = "Invalid Breed_3_Table_Target_1st_Breeding Value" & vbNewLine
                ErrorMsg &= "Breed_3_Table_Target_1st_Breeding must be between " & Table_Breed_Target_1st_Breeding_MIN & " and " & Table_Breed_Target_1st_Breeding_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Breed_3_Table_Target_1st_Breeding = Value
        End Set
    End Property

    Public Property Breed_3_Table_HideThickness() As Single
        Get
            Breed_3_Table_HideThickness = _Breed_3_Table_HideThickness
        End Get
        Set(ByVal Value As Single)
            If Value < Table_Breed_HideThickness_MIN Or Value > Table_Breed_HideThickness_MAX Then
                ErrorMsg = "Invalid Breed_3_Table_HideThickness Value" & vbNewLine
                ErrorMsg &= "Breed_3_Table_HideThickness must be between " & Table_Breed_HideThickness_MIN & " and " & Table_Breed_HideThickness_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Breed_3_Table_HideThickness = Value
        End Set
    End Property

    ''' <summary>
    ''' Unlike the breed table setters, this one accepts either Boolean value with no check and only
    ''' stores the flag.
    ''' </summary>
    Public Property MVA_kp_Switch() As Boolean

        Get
            MVA_kp_Switch = _MVA_kp_Switch
        End Get
        Set(ByVal Value As Boolean)
            _MVA_kp_Switch = Value
        End Set
    End Property

    ''' <summary>
    ''' No range check: any Single, including zero or a negative ratio, is stored exactly as given.
    ''' </summary>
    Public Property NFC_Peptide_N_To_NFCBact_N() As Single
        Get
            NFC_Peptide_N_To_NFCBact_N = _NFC_Peptide_N_To_NFCBact_N
        End Get
        Set(ByVal Value As Single)
            _NFC_Peptide_N_To_NFCBact_N = Value
        End Set
    End Property
#End Region

#Region "New Object Components Constants"
    ''' <summary>
    ''' The setter never keeps the caller's instance: it stores a New clsRecipe built from Value, so
    ''' after assignment Recipe Is Value is False, and the getter returns that new object.
    ''' </summary>
    Public Property Recipe() As clsRecipe
        Get
            Recipe = _Recipe
        End Get
        Set(ByVal Value As clsRecipe)
            ' Clearing first matters if the clsRecipe constructor throws: _Recipe is then left as
            ' Nothing rather than still holding the previous recipe.
            _Recipe = Nothing
            _Recipe = New clsRecipe(Value, "")
        End Set
    End Property

    ''' <summary>
    ''' GIT and the component properties after it store the assigned reference directly, with no new
    ''' instance built and no Nothing check, so assigning Nothing clears the component.
    ''' </summary>
    Public Property GIT() As clsGIT
        Get
            GIT = _GIT
        End Get
        Set(ByVal Value As clsGIT)
            _GIT = Value
        End Set
    End Property

    Public Property Uterus() As clsUterus
        Get
            Uterus = _Uterus
        End Get
        Set(ByVal Value As clsUterus)
            _Uterus = Value
        End Set
    End Property

    Public Property MG() As clsMammaryGland
        Get
            MG = _MG
        End Get
        Set(ByVal Value As clsMammaryGland)
            _MG = Value
        End Set
    End Property

    Public Property Growth() As clsGrowth
        Get
            Growth = _Growth
        End Get
        Set(ByVal Value As clsGrowth)
            _Growth = Value
        End Set
    End Property

    Public Property Reserves() As clsReserves
        Get
            Reserves = _Reserves
        End Get
        Set(ByVal Value As clsReserves)
            _Reserves = Value
        End Set
    End Property

#End Region

#Region "Weights Constants"

    ''' <summary>
    ''' The weight and day values in this region have no setters, so outside code cannot assign them
    ''' through these properties; each getter returns its backing field unchanged.
    ''' </summary>
    ReadOnly Property Age_Days() As Integer
        Get
            Age_Days = _Age_Days
        End Get
    End Property

    ''' <summary>
    ''' CI_Days and AOFC_Days use Return while the neighbouring getters assign to the property name;
    ''' both forms give the same result.
    ''' </summary>
    ReadOnly Property CI_Days() As Integer
        Get
            Return _CI_Days
        End Get
    End Property


    ReadOnly Property AOFC_Days() As Integer
        Get
            Return _AOFC_Days
        End Get
    End Property


    ReadOnly Property SBW() As Single
        Get
            SBW = _SBW
        End Get
    End Property

    'FBW -
    ReadOnly Property FBW() As Single
        Get
            FBW = _FBW
        End Get
    End Property

    'MSBW -
    ReadOnly Property MSBW() As Single
        Get
            MSBW = _MSBW
        End Get
    End Property

    'MFBW -
    ReadOnly Property MFBW() As Single
        Get
            MFBW = _MFBW
        End Get
    End Property

    'MBW - Metabolic Body Weight
    ReadOnly Property MetabolicBW() As Single
        Get
            MetabolicBW = _MetabolicBW
        End Get
    End Property

    'EBW
    ReadOnly Property EBW() As Single
        Get
            EBW = _EBW
        End Get
    End Property

    'SRW -
    ReadOnly Property SRW() As Single
        Get
            SRW = _SRW
        End Get
    End Property

    'EquivSBW - 'how much a cow's body is equivient to the SRW of the Reference Cow.''ADSA Sheet DY695
    ReadOnly Property EquivSBW() As Single
        Get
            EquivSBW = _EquivSBW
        End Get
    End Property

    'EquivEBW -
    ReadOnly Property EquivEBW() As Single
        Get
            EquivEBW = _EquivEBW
        End Get
    End Property


#End Region

#Region "Target Weights, Siblings ISDEVISON, etc."
    'TargetSBW
    Private _TargetSBW(UFact.MaxIndex) As Single                                                 'IDX 0-9 ADSA Sheet l529-938
    ''' <summary>
    ''' UFact.MaxIndex is an upper bound, not a length, so the array holds MaxIndex + 1 elements
    ''' indexed from 0; with a bound of 4 there are five slots, 0 to 4. An X below 0 or above the
    ''' bound throws IndexOutOfRangeException rather than returning 0.
    ''' </summary>
    ReadOnly Property TargetSBW(ByVal X As Integer) As Single
        Get
            TargetSBW = _TargetSBW(X)
        End Get
    End Property
    ''' <summary>
    ''' This overload hands back the internal array itself, typed as System.Array, not a copy, so a
    ''' caller that writes through it with SetValue changes the stored targets that the indexed
    ''' overload then returns.
    ''' </summary>
    ReadOnly Property TargetSBW() As Array
        Get
            TargetSBW = _TargetSBW
        End Get
    End Property

    'TargetFBW
    Private _TargetFBW(UFact.MaxIndex) As Single
    ''' <summary>
    ''' Sized by the same UFact.MaxIndex as _TargetSBW, so the same range of X is valid for all four
    ''' target arrays.
    ''' </summary>
    ReadOnly Property TargetFBW(ByVal X As Integer) As Single
        Get
            TargetFBW = _TargetFBW(X)
        End Get
    End Property
    ReadOnly Property TargetFBW() As Array
        Get
            TargetFBW = _TargetFBW
        End Get
    End Property

    'TargetSWG
    Private _TargetSWG(UFact.MaxIndex) As Single
    ''' <summary>
    ''' The indexed overload and the whole-array overload read the same storage, so a write made
    ''' through the array form shows up here at once.
    ''' </summary>
    ReadOnly Property TargetSWG(ByVal X As Integer) As Single
        Get
            TargetSWG = _TargetSWG(X)
        End Get
    End Property
    ReadOnly Property TargetSWG() As Array
        Get
            TargetSWG = _TargetSWG
        End Get
    End Property


    'TargetADG
    Private _TargetADG(UFact.MaxIndex) As Single                                             'ADSA Sheet l950-959
    ''' <summary>
    ''' The array form returns System.Array, so its elements come back as Object through GetValue;
    ''' this indexed overload is the one that returns Single directly.
    ''' </summary>
    ReadOnly Property TargetADG(ByVal X As Integer) As Single
        Get
            TargetADG = _TargetADG(X)
        End Get
    End Property
    ReadOnly Property TargetADG() As Array
        Get
            TargetADG = _TargetADG
        End Get
    End Property

    'Target SBW  This is actual target, not table target
    ''' <summary>
    ''' A single value, distinct from the TargetSBW array that shares most of its name.
    ''' </summary>
    ReadOnly Property Target_SBW() As Single
        Get
            Target_SBW = _Target_SBW
        End Get
    End Property

    'Target_SWG 
    ''' <summary>
    ''' A single value, distinct from the TargetSWG array.
    ''' </summary>
    ReadOnly Property Target_SWG() As Single
        Get
            Target_SWG = _Target_SWG
        End Get
    End Property

    'Target Days
    ''' <summary>
    ''' Integer, so a target span is held in whole days.
    ''' </summary>
    ReadOnly Property Target_Days() As Integer
        Get
            Target_Days = _Target_Days
        End Get
    End Property

#End Region

#Region "Daily Weights and Gains constants"

    'SWG - NRC (2001) pg.35  'ADSA Sheet L94
    ReadOnly Property SWG() As Single
        Get
            SWG = _SWG
        End Get
    End Property

    'EBG - Empty Body Gain, change in mass of cow's empty body, including product of pregnancy  'ADSA Sheet L96
    ReadOnly Property EBG() As Single
        Get
            EBG = _EBG
        End Get
    End Property

#End Region

#Region "Inputs from Herd Table and/or Sire Table"

    ''' <summary>
    ''' The Breed_ values are read-only and separate from the Breed_2_Table_ and Breed_3_Table_
    ''' fields above; nothing here copies a breed table value into them.
    ''' </summary>
    ReadOnly Property Breed_NEm() As Single
        Get
            Breed_NEm = _Breed_NEm
        End Get
    End Property

    ReadOnly Property Breed_BirthWt() As Single
        Get
            Breed_BirthWt = _Breed_BirthWt
        End Get
    End Property

    ReadOnly Property Breed_PeakMilk() As Single
        Get
            Breed_PeakMilk = _Breed_PeakMilk
        End Get
    End Property

    ReadOnly Property Breed_MilkFat() As Single
        Get
            Breed_MilkFat = _Breed_MilkFat
        End Get
    End Property

    ReadOnly Property Breed_MilkProtein() As Single
        Get
            Breed_MilkProtein = _Breed_MilkProtein
        End Get
    End Property

    ReadOnly Property Breed_Target1stBreeding() As Single
        Get
            Breed_Target1stBreeding = _Breed_Target1stBreeding
        End Get
    End Property

    ReadOnly Property Breed_HideThickness() As Single
        Get
            Breed_HideThickness = _Breed_HideThickness
        End Get
    End Property

#End Region

#Region "Reproduction (used by diet info for lbs above optimal)"
    'CETI -   'ADSA Sheet DX666
    ReadOnly Property CETI() As Single
        Get
            CETI = _CETI
        End Get
    End Property

    'PETI -  'ADSA Sheet DX672
    ReadOnly Property PETI() As Single
        Get
            PETI = _PETI
        End Get
    End Property

    'WOL -
    ReadOnly Property WOL() As Single
        Get
            WOL = _WOL
        End Get
    End Property

#End Region

#Region "Lactation Number, Fat Carrected Milk, Days at 1st Calving, and Energy Correction"

    '0 IS A CALF; 1 IS A 1st LACTATION; 2 IS A MATURE COW
    'USED IN TheOtherConstants.vb; adUOptions, JHadur, JHadurt;
    ''' <summary>
    ''' Integer with no setter. The 0, 1, 2 coding is not enforced here.
    ''' </summary>
    ReadOnly Property LactNum() As Integer
        Get
            LactNum = _LactNum
        End Get
    End Property

    'FCM -  Mathews_FE-200 pg.162
    ReadOnly Property Fat_Corrected_Milk() As Single
        Get
            ' Fat_Corrected_Milk and Energy_Corrected_Milk are separate fields; neither getter
            ' derives one from the other or from Breed_MilkFat.
            Fat_Corrected_Milk = _Fat_Corrected_Milk
        End Get
    End Property

    'ECM - Energy corrected milk kg (38 MCal/45.4 kg)
    ReadOnly Property Energy_Corrected_Milk() As Single
        Get
            Energy_Corrected_Milk = _Energy_Corrected_Milk
        End Get
    End Property

    'DaysAt1stBreeding - ADSA Sheet DX660
    ''' <summary>
    ''' Stored as Single, whereas Age_Days is Integer.
    ''' </summary>
    ReadOnly Property DaysAt1stBreeding() As Single
        Get
            DaysAt1stBreeding = _DaysAt1stBreeding
        End Get
    End Property

#End Region

#Region "ME-to-NE Factors and Functions"

    'Dairy ME-to-NE Conversion factor
    ReadOnly Property NELact_to_MELact_Dairy() As Single
        Get
            ' NELact_to_MELact_Dairy and NELact_to_MELact are two stored factors in separate
            ' fields; reading one never updates the other.
            NELact_to_MELact_Dairy = _NELact_to_MELact_Dairy
        End Get
    End Property

    'Conversion factor to reach TDN  'ADSA SHEET DW655
    ReadOnly Property NELact_to_MELact() As Single
        Get
            NELact_to_MELact = _NELact_to_MELact
        End Get
    End Property

    'Conversion factor to reach TDN 
    ReadOnly Property NPLact_to_MPLact() As Single
        Get
            ' A protein factor kept apart from the two energy factors above; all three are
            ' returned as stored, with no conversion in the getter.
            NPLact_to_MPLact = _NPLact_to_MPLact
        End Get
    End Property

#End Region

#Region "peNDF"
    'Dry Matter peNDF req (Mertens, 1997) (fraction kg)
    ReadOnly Property peNDF_Req() As Single
        Get
            ' peNDF_Balance is stored, not worked out in its getter from peNDF_Req and
            ' peNDF_Capacity, so the three agree only when the class writes them together.
            peNDF_Req = _peNDF_Req
        End Get
    End Property

    'peNDF that the diet (not grain and not roughage) provides to stimulate (kg)
    ReadOnly Property peNDF_Capacity() As Single
        Get
            peNDF_Capacity = _peNDF_Capacity
        End Get
    End Property

    'peNDF_Balance - difference between peNDF requirement and that provided  (kg/d)
    ReadOnly Property peNDF_Balance() As Single
        Get
            peNDF_Balance = _peNDF_Balance
        End Get
    End Property

    'per_peNDF_Req inputed to the model
    ReadOnly Property per_peNDF_Req() As Single
        Get
            ' Kept apart from peNDF_Req; the two getters read different fields, so setting one
            ' leaves the other as it was.
            per_peNDF_Req = _per_peNDF_Req
        End Get
    End Property

#End Region

#Region "Diet Energy, Protein and DMI Values (pre-feed adjust)"

    'Level 1 information
    'L1_NEm_Factor - NEm adjust for Activity
    ReadOnly Property L1_NEm_Factor() As Single
        Get
            L1_NEm_Factor = _L1_NEm_Factor
        End Get
    End Property
    'L1_NEm_Req - Level 1 - Total NEm requirement
    ReadOnly Property L1_NEm_Req() As Single
        Get
            ' The getter does not apply L1_NEm_Factor; requirement and factor are stored and
            ' returned separately.
            L1_NEm_Req = _L1_NEm_Req
        End Get
    End Property

    'L1_per_TDN_1X - DIET DETAILS Level 1 calc diet Feed TDN percent (per_TDN_1X) 'ADSA Sheet CE247
    ''' <summary>
    ''' The L1_ keyed tables are indexed by String. The same property name without an argument
    ''' returns the whole Hashtable, and VB picks the overload by argument count.
    ''' </summary>
    ReadOnly Property L1_per_TDN_1X(ByVal X As String) As Single
        Get
            ' Hashtable returns Object, which Option Strict Off converts to Single on return. A
            ' key not in the table yields Nothing, which converts to 0, so a missing feed reads
            ' the same as one stored as 0. A Nothing key makes the Hashtable throw
            ' ArgumentNullException, and a stored value that cannot convert to Single throws
            ' InvalidCastException.
            L1_per_TDN_1X = _L1_per_TDN_1X(X)
        End Get
    End Property
    ReadOnly Property L1_per_TDN_1X() As Hashtable
        Get
            ' Returns the live Hashtable, not a copy; adding, removing or changing entries through
            ' it changes what the keyed overload returns afterwards.
            L1_per_TDN_1X = _L1_per_TDN_1X
        End Get
    End Property

    'L1_DE_1X_Conc - DIET DETAILS Level 1 calc DE (DE_1X_Conc) expressed as kcal/kg DM 'ADSA Sheet CJ247
    ReadOnly Property L1_DE_1X_Conc(ByVal X As String) As Single
        Get
            L1_DE_1X_Conc = _L1_DE_1X_Conc(X)
        End Get
    End Property
    ''' <summary>
    ''' The whole-table overloads give back a Hashtable, so values come out as Object and the caller
    ''' must convert them, while the keyed overload already returns Single.
    ''' </summary>
    ReadOnly Property L1_DE_1X_Conc() As Hashtable
        Get
            L1_DE_1X_Conc = _L1_DE_1X_Conc
        End Get
    End Property

    'L1_MEng_1X_Conc - DIET DETAILS Level 1 calc ME (MEng_1X) expressed as kcal/kg DM 'ADSA Sheet CO247
    ReadOnly Property L1_MEng_1X_Conc(ByVal X As String) As Single
        Get
            L1_MEng_1X_Conc = _L1_MEng_1X_Conc(X)
        End Get
    End Property
    ReadOnly Property L1_MEng_1X_Conc() As Hashtable
        Get
            L1_MEng_1X_Conc = _L1_MEng_1X_Conc
        End Get
    End Property

    'L1_NEm_1X_Conc - DIET DETAILS Level 1 calc NE (NE_1X_Conc) expressed as kcal/kg DM 'ADSA Sheet CT247
    ReadOnly Property L1_NEm_1X_Conc(ByVal X As String) As Single
        Get
            L1_NEm_1X_Conc = _L1_NEm_1X_Conc(X)
        End Get
    End Property
    ReadOnly Property L1_NEm_1X_Conc() As Hashtable
        Get
            L1_NEm_1X_Conc = _L1_NEm_1X_Conc
        End Get
    End Property

    'L1_NEm_1X - DIET DETAILS Level 1 calc NE Feed (NE_1X) expressed as MCal/kg DM  'ADSA Sheet CT247
    ReadOnly Property L1_NEm_1X(ByVal X As String) As Single
        Get
            ' L1_NEm_1X and L1_NEm_1X_Conc are two different tables; the keyed reads go to
            ' _L1_NEm_1X and _L1_NEm_1X_Conc respectively, and a key present in one need not be
            ' present in the other.
            L1_NEm_1X = _L1_NEm_1X(X)
        End Get
    End Property
    ReadOnly Property L1_NEm_1X() As Hashtable
        Get
            L1_NEm_1X = _L1_NEm_1X
        End Get
    End Property

    'L1_Total_NEm_1X - DIET DETAILS Level 1 calc NE  'ADSA Sheet CT268
    ReadOnly Property L1_Total_NEm_1X() As Single
        Get
            ' A single stored total; the getter does not add up the entries of L1_NEm_1X, so it
            ' can differ from their sum if only the table changes.
            L1_Total_NEm_1X = _L1_Total_NEm_1X
        End Get
    End Property

    'Level 2 information
    'L1_DMI_Factor = 1 for animals other than calf, calf>100#  (CALF DMI Data Algorithm ITR-97) 'ADSA Sheet CH176
    ReadOnly Property L1_DMI_Factor() As Single
        Get
            L1_DMI_Factor = _L1_DMI_Factor
        End Get
    End Property

    'Level 2 nutritional details on dry matter basis ADSA CG247-CT286
    'L1_per_TDN_1X - DIET DETAILS Level 2 calc diet Feed TDN percent (per_TDN_1X) 'ADSA Sheet CE286
    ReadOnly Property L1_per_TDN(ByVal X As String) As Single
        Get
            ' L1_per_TDN and the other unsuffixed L1_ tables are separate Hashtables from the _1X
            ' tables above; the same feed key must be looked up in each one on its own.
            L1_per_TDN = _L1_per_TDN(X)
        End Get
    End Property
    ReadOnly Property L1_per_TDN() As Hashtable
        Get
            L1_per_TDN = _L1_per_TDN
        End Get
    End Property

    'L1_DE_1X_Conc - DIET DETAILS Level 2 calc DE (DE_1X_Conc) expressed as kcal/kg DM 'ADSA Sheet CJ286
    ReadOnly Property L1_DE_Conc(ByVal X As String) As Single
        Get
            L1_DE_Conc = _L1_DE_Conc(X)
        End Get
    End Property
    ReadOnly Property L1_DE_Conc() As Hashtable
        Get
            L1_DE_Conc = _L1_DE_Conc
        End Get
    End Property

    'L1_MEng_Conc - DIET DETAILS Level 2 calc ME (MEng_1X) expressed as kcal/kg DM 'ADSA Sheet CO286
    ReadOnly Property L1_MEng_Conc(ByVal X As String) As Single
        Get
            L1_MEng_Conc = _L1_MEng_Conc(X)
        End Get
    End Property
    ReadOnly Property L1_MEng_Conc() As Hashtable
        Get
            L1_MEng_Conc = _L1_MEng_Conc
        End Get
    End Property


    'L1_NEm_Conc - DIET DETAILS Level 2 calc NE (NE_1X_Conc) expressed as kcal/kg DM 'ADSA Sheet CT286
    ReadOnly Property L1_NEm_Conc(ByVal X As String) As Single
        Get
            L1_NEm_Conc = _L1_NEm_Conc(X)
        End Get
    End Property
    ReadOnly Property L1_NEm_Conc() As Hashtable
        Get
            L1_NEm_Conc = _L1_NEm_Conc
        End Get
    End Property

    'L1_NEl_Conc - 'ADSA Sheet CV286
    ReadOnly Property L1_NEl_Conc(ByVal X As String) As Single
        Get
            L1_NEl_Conc = _L1_NEl_Conc(X)
        End Get
    End Property
    ReadOnly Property L1_NEl_Conc() As Hashtable
        Get
            L1_NEl_Conc = _L1_NEl_Conc
        End Get
    End Property

    'L1_NEg_Conc - 'ADSA Sheet CZ286
    ReadOnly Property L1_NEg_Conc(ByVal X As String) As Single
        Get
            L1_NEg_Conc = _L1_NEg_Conc(X)
        End Get
    End Property
    ReadOnly Property L1_NEg_Conc() As Hashtable
        Get
            L1_NEg_Conc = _L1_NEg_Conc
        End Get
    End Property

    'L1_TDN 'ADSA Sheet CL286
    ReadOnly Property L1_TDN(ByVal X As String) As Single
        Get
            ' L1_TDN, L1_DE, L1_MEng, L1_NEm, L1_NEl and L1_NEg are keyed per feed like the _Conc
            ' tables, and each reads its own Hashtable field.
            L1_TDN = _L1_TDN(X)
        End Get
    End Property
    ReadOnly Property L1_TDN() As Hashtable
        Get
            L1_TDN = _L1_TDN
        End Get
    End Property

    'L1_DE 'ADSA Sheet CQ286
    ReadOnly Property L1_DE(ByVal X As String) As Single
        Get
            L1_DE = _L1_DE(X)
        End Get
    End Property
    ReadOnly Property L1_DE() As Hashtable
        Get
            L1_DE = _L1_DE
        End Get
    End Property

    'L1_MEng  'ADSA Sheet CV286
    ReadOnly Property L1_MEng(ByVal X As String) As Single
        Get
            L1_MEng = _L1_MEng(X)
        End Get
    End Property
    ReadOnly Property L1_MEng() As Hashtable
        Get
            L1_MEng = _L1_MEng
        End Get
    End Property


    'L1_NEm   'ADSA Sheet CW286
    ReadOnly Property L1_NEm(ByVal X As String) As Single
        Get
            L1_NEm = _L1_NEm(X)
        End Get
    End Property
    ReadOnly Property L1_NEm() As Hashtable
        Get
            L1_NEm = _L1_NEm
        End Get
    End Property

    'L1_NEl  'ADSA Sheet CX286
    ReadOnly Property L1_NEl(ByVal X As String) As Single
        Get
            L1_NEl = _L1_NEl(X)
        End Get
    End Property
    ReadOnly Property L1_NEl() As Hashtable
        Get
            L1_NEl = _L1_NEl
        End Get
    End Property

    'L1_NEg  'ADSA Sheet CY286
    ReadOnly Property L1_NEg(ByVal X As String) As Single
        Get
            L1_NEg = _L1_NEg(X)
        End Get
    End Property
    ReadOnly Property L1_NEg() As Hashtable
        Get
            L1_NEg = _L1_NEg
        End Get
    End Property

    'L1_Total_TDN - TOTAL DIET DMI Level 1(TOTAL_TDN) expressed as percent DM                     ADSA Sheet CW313
    ReadOnly Property L1_Total_TDN() As Single
        Get
            ' A stored total, not recomputed from the entries of L1_TDN when read.
            L1_Total_TDN = _L1_Total_TDN
        End Get
    End Property

    'L1_Total_DE - TOTAL DIET DMI Level 2 (Total DE) expressed as kg DM   'ADSA Sheet CX313
    ReadOnly Property L1_Total_DE() As Single
        Get
            L1_Total_DE = _L1_Total_DE
        End Get
    End Property

    'L1_Total_MEng - TOTAL DIET DMI Level 2 (Total ME) expressed as kg DM 'ADSA Sheet CY313
    ReadOnly Property L1_Total_MEng() As Single
        Get
            L1_Total_MEng = _L1_Total_MEng
        End Get
    End Property

    'L1_Total_NEm - TOTAL DIET DMI Level 2 (Total NE) expressed as kg DM 'ADSA Sheet CZ313
    ReadOnly Property L1_Total_NEm() As Single
        Get
            L1_Total_NEm = _L1_Total_NEm
        End Get
    End Property

    'L1_Total_NEl - TOTAL DIET DMI Level 2 (Total NE) expressed as kg DM 'ADSA Sheet DA313
    ReadOnly Property L1_Total_NEl() As Single
        Get
            L1_Total_NEl = _L1_Total_NEl
        End Get
    End Property

    'L1_Total_NEg - TOTAL DIET DMI Level 2 (Total NE) expressed as kg DM  'ADSA Sheet DB313
    ReadOnly Property L1_Total_NEg() As Single
        Get
            L1_Total_NEg = _L1_Total_NEg
        End Get
    End Property

    'Total_DE_Conc - 'ADSA Sheet CJ313
    ReadOnly Property Total_DE_Conc() As Single
        Get
            ' The Total_*_Conc values lack the L1_ prefix but are still plain stored Singles, held
            ' in fields distinct from L1_Total_DE and its neighbours.
            Total_DE_Conc = _Total_DE_Conc
        End Get
    End Property
    'Total_MEng_Conc - 'ADSA Sheet CO313
    ReadOnly Property Total_MEng_Conc() As Single
        Get
            Total_MEng_Conc = _Total_MEng_Conc
        End Get
    End Property

    'Total_NEm_Conc - 'ADSA Sheet CT313
    ReadOnly Property Total_NEm_Conc() As Single
        Get
            Total_NEm_Conc = _Total_NEm_Conc
        End Get
    End Property

    'Total_NEl_Conc - 'ADSA Sheet CV313
    ReadOnly Property Total_NEl_Conc() As Single
        Get
            Total_NEl_Conc = _Total_NEl_Conc
        End Get
    End Property

    'Total_NEg_Conc - 'ADSA Sheet CZ313
    ReadOnly Property Total_NEg_Conc() As Single
        Get
            Total_NEg_Conc = _Total_NEg_Conc
        End Get
    End Property

    'Diet_MEng - from spreadsheet (MEng_BR 87)
    ReadOnly Property Diet_MEng() As Single
        Get
            ' Diet_MEng and Diet_MEng_Conc are separate fields; no getter here divides by intake
            ' or otherwise turns one into the other.
            Diet_MEng = _Diet_MEng
        End Get
    End Property
    'Diet_NEl - from spreadsheet (NEl_BR 89)
    ReadOnly Property Diet_NEl() As Single
        Get
            Diet_NEl = _Diet_NEl
        End Get
    End Property
    'Diet_NEg - from spreadsheet (NEg_BR 90)
    ReadOnly Property Diet_NEg() As Single
        Get
            Diet_NEg = _Diet_NEg
        End Get
    End Property
    'Diet_NEm - from spreadsheet (NEm_BR 88)
    ReadOnly Property Diet_NEm() As Single
        Get
            Diet_NEm = _Diet_NEm
        End Get
    End Property

    'Diet_MEng_Conc
    ReadOnly Property Diet_MEng_Conc() As Single
        Get
            Diet_MEng_Conc = _Diet_MEng_Conc
        End Get
    End Property
    'Diet_NEl_Conc
    ReadOnly Property Diet_NEl_Conc() As Single
        Get
            Diet_NEl_Conc = _Diet_NEl_Conc
        End Get
    End Property
    'Diet_NEg_Conc
    ReadOnly Property Diet_NEg_Conc() As Single
        Get
            Diet_NEg_Conc = _Diet_NEg_Conc
        End Get
    End Property
    'Diet_NEm_Conc
    ReadOnly Property Diet_NEm_Conc() As Single
        Get
            Diet_NEm_Conc = _Diet_NEm_Conc
        End Get
    End Property

#End Region
#Region "Protein Constants"
    'Step 2. Individual feed protein fractionation
    'A Protein
    ''' <summary>
    ''' An absent key reads as 0 here too.
    ''' </summary>
    ReadOnly Property L1_Prt_a_Factor(ByVal X As String) As Single
        Get
            L1_Prt_a_Factor = _L1_Prt_a_Factor(X)
        End Get
    End Property
    ReadOnly Property L1_Prt_a_Factor() As Hashtable
        Get
            L1_Prt_a_Factor = _L1_Prt_a_Factor
        End Get
    End Property

    'B Protein
    ReadOnly Property L1_Prt_b_Factor(ByVal X As String) As Single
        Get
            L1_Prt_b_Factor = _L1_Prt_b_Factor(X)
        End Get
    End Property
    ReadOnly Property L1_Prt_b_Factor() As Hashtable
        Get
            L1_Prt_b_Factor = _L1_Prt_b_Factor
        End Get
    End Property

    'C Protein
    ReadOnly Property L1_Prt_c_Factor(ByVal X As String) As Single
        Get
            ' The a, b, c and d factor tables are independent Hashtables; a feed key read from one
            ' says nothing about whether it exists in the others, and an absent key reads as 0.
            L1_Prt_c_Factor = _L1_Prt_c_Factor(X)
        End Get
    End Property
    ReadOnly Property L1_Prt_c_Factor() As Hashtable
        Get
            L1_Prt_c_Factor = _L1_Prt_c_Factor
        End Get
    End Property

    'D Protein
    ReadOnly Property L1_Prt_d_Factor(ByVal X As String) As Single
        Get
            L1_Prt_d_Factor = _L1_Prt_d_Factor(X)
        End Get
    End Property
    ReadOnly Property L1_Prt_d_Factor() As Hashtable
        Get
            L1_Prt_d_Factor = _L1_Prt_d_Factor
        End Get
    End Property

    'UIP% of CP
    ReadOnly Property L1_UIP_1X(ByVal X As String) As Single
        Get
            L1_UIP_1X = _L1_UIP_1X(X)
        End Get
    End Property
    ReadOnly Property L1_UIP_1X() As Hashtable
        Get
            L1_UIP_1X = _L1_UIP_1X
        End Get
    End Property


    'Disappearing UIP: should be the summation of discrp%
    ReadOnly Property L1_Disc_UIP(ByVal X As String) As Single
        Get
            ' The getter returns the stored per-feed value as it is; no summation happens on read.
            L1_Disc_UIP = _L1_Disc_UIP(X)
        End Get
    End Property
    ReadOnly Property L1_Disc_UIP() As Hashtable
        Get
            L1_Disc_UIP = _L1_Disc_UIP
        End Get
    End Property

    'UIP% of DM
    ReadOnly Property L1_Disc_UIP_Flow(ByVal X As String) As Single
        Get
            L1_Disc_UIP_Flow = _L1_Disc_UIP_Flow(X)
        End Get
    End Property
    ReadOnly Property L1_Disc_UIP_Flow() As Hashtable
        Get
            L1_Disc_UIP_Flow = _L1_Disc_UIP_Flow
        End Get
    End Property

    'Total UIP% of DM
    ReadOnly Property L1_Total_Disc_UIP_Flow() As Single
        Get
            ' One stored total, held apart from the per-feed L1_Disc_UIP_Flow table and not
            ' recomputed from it.
            L1_Total_Disc_UIP_Flow = _L1_Total_Disc_UIP_Flow
        End Get
    End Property

    'DIP% of CP, Steps 4,5,6 - pCP * (1-puip) = pDIP'
    ReadOnly Property DIP_Conc(ByVal X As String) As Single
        Get
            ' Follows the same keyed Hashtable pattern as the L1_ tables, including the absent key
            ' converting to 0.
            DIP_Conc = _DIP_Conc(X)
        End Get
    End Property
    ReadOnly Property DIP_Conc() As Hashtable
        Get
            DIP_Conc = _DIP_Conc
        End Get
    End Property

    'L1_Met_Conc
    ReadOnly Property L1_Met_Conc(ByVal X As String) As Single
        Get
            ' L1_Met_Conc, L1_Lys_Conc and L1_MP_Conc each need the feed key present in their own
            ' table, or that read gives 0.
            L1_Met_Conc = _L1_Met_Conc(X)
        End Get
    End Property
    ReadOnly Property L1_Met_Conc() As Hashtable
        Get
            L1_Met_Conc = _L1_Met_Conc
        End Get
    End Property

    'L1_Lys_Conc: Lys(%CP)
    ReadOnly Property L1_Lys_Conc(ByVal X As String) As Single
        Get
            L1_Lys_Conc = _L1_Lys_Conc(X)
        End Get
    End Property
    ReadOnly Property L1_Lys_Conc() As Hashtable
        Get
            L1_Lys_Conc = _L1_Lys_Conc
        End Get
    End Property

    'L1_MP_Conc
    ReadOnly Property L1_MP_Conc(ByVal X As String) As Single
        Get
            L1_MP_Conc = _L1_MP_Conc(X)
        End Get
    End Property
    ReadOnly Property L1_MP_Conc() As Hashtable
        Get
            L1_MP_Conc = _L1_MP_Conc
        End Get
    End Property

    'L1_peNDF_Factor (NOT referenced IN SEV)
    ReadOnly Property L1_peNDF_Factor() As Single
        Get
            L1_peNDF_Factor = _L1_peNDF_Factor
        End Get
    End Property

    'L1_CP_Intake - Step 9, DIP intake kg/d, Step10
    ReadOnly Property L1_CP_Intake() As Single
        Get
            L1_CP_Intake = _L1_CP_Intake
        End Get
    End Property

    'L1_Recycled_N - Step 11, recycle_N kg/d
    ReadOnly Property L1_Recycled_N() As Single
        Get
            L1_Recycled_N = _L1_Recycled_N
        End Get
    End Property

    'L1_Bact_CP - Step 12, Bact_CP kg/d, Step 13
    ReadOnly Property L1_Bact_CP() As Single
        Get
            L1_Bact_CP = _L1_Bact_CP
        End Get
    End Property
    'L1_Bact_MP
    ReadOnly Property L1_Bact_MP() As Single
        Get
            L1_Bact_MP = _L1_Bact_MP
        End Get
    End Property

    'L1_RUP_MP - Step 14,RUP_MP
    ReadOnly Property L1_RUP_MP() As Single
        Get
            L1_RUP_MP = _L1_RUP_MP
        End Get
    End Property

    'L1_Total_MP - Step 15, Total_MP_Intake
    ReadOnly Property L1_Total_MP() As Single
        Get
            L1_Total_MP = _L1_Total_MP
        End Get
    End Property

    'L1_N_Balance - Step16, N_Balance kg/d expressed as CP
    ReadOnly Property L1_N_Balance() As Single
        Get
            ' The stored value passes through unchanged, negative values included; the getter
            ' applies no clamping.
            L1_N_Balance = _L1_N_Balance
        End Get
    End Property

    'L1_Diet_MP/Kg_DM - Steps 17,18, reported in Diet Information
    'L1_TDP/Kg_DM - Step 20, reported in Diet Information

    'Total_DIP Requirement (SEV)- Step 21
    ReadOnly Property Total_DIP_Req() As Single
        Get
            Total_DIP_Req = _Total_DIP_Req
        End Get
    End Property

    'Step 22-23
    'Net_Urinary_Protein_Req
    ReadOnly Property Net_Urinary_Protein_Req() As Single
        Get
            Net_Urinary_Protein_Req = _Net_Urinary_Protein_Req
        End Get
    End Property

    'Met_Urinary_Protein_Req
    ReadOnly Property Met_Urinary_Protein_Req() As Single
        Get
            Met_Urinary_Protein_Req = _Met_Urinary_Protein_Req
        End Get
    End Property

    'Net_Scurf_Protein_Req
    ReadOnly Property Net_Scurf_Protein_Req() As Single
        Get
            Net_Scurf_Protein_Req = _Net_Scurf_Protein_Req
        End Get
    End Property

    'Met_Scurf_Protein_Req
    ReadOnly Property Met_Scurf_Protein_Req() As Single
        Get
            Met_Scurf_Protein_Req = _Met_Scurf_Protein_Req
        End Get
    End Property

    'Metabolic_Fecal_Protein_Req
    ReadOnly Property Metabolic_Fecal_Protein_Req() As Single
        Get
            Metabolic_Fecal_Protein_Req = _Metabolic_Fecal_Protein_Req
        End Get
    End Property

    'Total_MP_Maintenance_Req - Step 24
    ReadOnly Property Total_MP_Maintenance_Req() As Single
        Get
            ' Stored separately from the urinary, scurf and fecal requirement fields above; the
            ' getter does not add them together.
            Total_MP_Maintenance_Req = _Total_MP_Maintenance_Req
        End Get
    End Property

    'MP totals - Sheet E Row 319-360
    '320 - 327: abs and req amount of aa
    ''' <summary>
    ''' Amino acid totals are plain Singles with no setters. Only code in clsCattle assigns them.
    ''' </summary>
    ReadOnly Property MET_Abs() As Single
        Get
            MET_Abs = _MET_Abs
        End Get
    End Property

    ReadOnly Property LYS_Abs() As Single
        Get
            LYS_Abs = _LYS_Abs
        End Get
    End Property

    ReadOnly Property ARG_Abs() As Single
        Get
            ARG_Abs = _ARG_Abs
        End Get
    End Property

    ReadOnly Property THR_Abs() As Single
        Get
            THR_Abs = _THR_Abs
        End Get
    End Property

    ReadOnly Property LEU_Abs() As Single
        Get
            LEU_Abs = _LEU_Abs
        End Get
    End Property

    ReadOnly Property ILE_Abs() As Single
        Get
            ILE_Abs = _ILE_Abs
        End Get
    End Property

    ReadOnly Property VAL_Abs() As Single
        Get
            VAL_Abs = _VAL_Abs
        End Get
    End Property

    ReadOnly Property HIS_Abs() As Single
        Get
            HIS_Abs = _HIS_Abs
        End Get
    End Property

    ReadOnly Property PHE_Abs() As Single
        Get
            PHE_Abs = _PHE_Abs
        End Get
    End Property

    ReadOnly Property TRP_Abs() As Single
        Get
            TRP_Abs = _TRP_Abs
        End Get
    End Property

    Private _ABS_AA_Maint_Req(UMPTot.MaxIndex) As Single
    ''' <summary>
    ''' _ABS_AA_Maint_Req is sized from UMPTot.MaxIndex, so valid x runs from 0 to that bound
    ''' inclusive and anything outside throws. Unlike the target arrays, no overload returns the
    ''' whole array, so outside code reads one element at a time and cannot write into it.
    ''' </summary>
    ReadOnly Property ABS_AA_Maint_Req(ByVal x As Integer) As Single
        Get
            ABS_AA_Maint_Req = _ABS_AA_Maint_Req(x)
        End Get
    End Property

    ''' <summary>
    ''' Supply, requirement and balance for each MP category are three separate stored fields; no
    ''' getter here works out a balance as supply minus requirement, so they stay consistent only
    ''' when written together.
    ''' </summary>
    ReadOnly Property MP_Total_Supply() As Single
        Get
            MP_Total_Supply = _MP_Total_Supply
        End Get
    End Property

    ReadOnly Property MP_Total_Req() As Single
        Get
            MP_Total_Req = _MP_Total_Req
        End Get
    End Property

    ReadOnly Property MP_Total_Bal() As Single
        Get
            MP_Total_Bal = _MP_Total_Bal
        End Get
    End Property

    ReadOnly Property MP_Maint_Supply() As Single
        Get
            MP_Maint_Supply = _MP_Maint_Supply
        End Get
    End Property
    ReadOnly Property MP_Maint_Req() As Single
        Get
            MP_Maint_Req = _MP_Maint_Req
        End Get
    End Property


    ReadOnly Property MP_Maint_Bal() As Single
        Get
            MP_Maint_Bal = _MP_Maint_Bal
        End Get
    End Property

    ReadOnly Property MP_Preg_Supply() As Single
        Get
            MP_Preg_Supply = _MP_Preg_Supply
        End Get
    End Property

    ReadOnly Property MP_Preg_Req() As Single
        Get
            MP_Preg_Req = _MP_Preg_Req
        End Get
    End Property

    ReadOnly Property MP_Preg_Bal() As Single
        Get
            MP_Preg_Bal = _MP_Preg_Bal
        End Get
    End Property

    ReadOnly Property MP_Lact_Supply() As Single
        Get
            MP_Lact_Supply = _MP_Lact_Supply
        End Get
    End Property

    ReadOnly Property MP_Lact_Req() As Single
        Get
            MP_Lact_Req = _MP_Lact_Req
        End Get
    End Property

    ReadOnly Property MP_Lact_Bal() As Single
        Get
            MP_Lact_Bal = _MP_Lact_Bal
        End Get
    End Property

    ReadOnly Property MP_Growth_Supply() As Single
        Get
            MP_Growth_Supply = _MP_Growth_Supply
        End Get
    End Property

    ReadOnly Property MP_Growth_Req() As Single
        Get
            MP_Growth_Req = _MP_Growth_Req
        End Get
    End Property

    ReadOnly Property MP_Growth_Bal() As Single
        Get
            MP_Growth_Bal = _MP_Growth_Bal
        End Get
    End Property

    ''' <summary>
    ''' Reserves has a requirement and a balance but no supply property, and MP_Des_Reserves_Req
    ''' reads yet another field beside MP_Reserves_Req.
    ''' </summary>
    ReadOnly Property MP_Reserves_Req() As Single
        Get
            MP_Reserves_Req = _MP_Reserves_Req
        End Get
    End Property

    ReadOnly Property MP_Reserves_Bal() As Single
        Get
            MP_Reserves_Bal = _MP_Reserves_Bal
        End Get
    End Property

    ReadOnly Property MP_Des_Reserves_Req() As Single
        Get
            MP_Des_Reserves_Req = _MP_Des_Reserves_Req
        End Get
    End Property

    ReadOnly Property Excess_MP_N() As Single
        Get
            Excess_MP_N = _Excess_MP_N
        End Get
    End Property

    ' 370-371
    ReadOnly Property Total_N() As Single
        Get
            Total_N = _Total_N
        End Get
    End Property


    ReadOnly Property Urea_Cost() As Single
        Get
            Urea_Cost = _Urea_Cost
        End Get
    End Property

    ''' <summary>
    ''' The per_ properties and the plain LYS_ and MET_ allowable properties below read different
    ''' fields; nothing here converts between them.
    ''' </summary>
    ReadOnly Property per_LYS_Allowable_Milk_Prt() As Single
        Get
            per_LYS_Allowable_Milk_Prt = _per_LYS_Allowable_Milk_Prt
        End Get
    End Property
    ReadOnly Property per_MET_Allowable_Milk_Prt() As Single
        Get
            per_MET_Allowable_Milk_Prt = _per_MET_Allowable_Milk_Prt
        End Get
    End Property

    ReadOnly Property per_LYS_MET_Limited_Milk_Prt() As Single
        Get
            per_LYS_MET_Limited_Milk_Prt = _per_LYS_MET_Limited_Milk_Prt
        End Get
    End Property

    ''' <summary>
    ''' Read-only like the rest and not linked here to Breed_MilkProtein or to the breed table milk
    ''' protein setters.
    ''' </summary>
    ReadOnly Property Inputted_Milk_Protein() As Single
        Get
            Inputted_Milk_Protein = _Inputted_Milk_Protein
        End Get
    End Property

    ReadOnly Property LYS_Allowable_Milk_Prt() As Single
        Get
            LYS_Allowable_Milk_Prt = _LYS_Allowable_Milk_Prt
        End Get
    End Property
    ReadOnly Property MET_Allowable_Milk_Prt() As Single
        Get
            MET_Allowable_Milk_Prt = _MET_Allowable_Milk_Prt
        End Get
    End Property
    ''' <summary>
    ''' A stored value; this getter does not take the smaller of LYS_Allowable_Milk_Prt and
    ''' MET_Allowable_Milk_Prt when read.
    ''' </summary>
    ReadOnly Property LYS_MET_Limited_Milk_Prt() As Single
        Get
            LYS_MET_Limited_Milk_Prt = _LYS_MET_Limited_Milk_Prt
        End Get
    End Property

    ''' <summary>
    ''' Stored independently of the amino acid limited values above; reading it triggers no
    ''' calculation.
    ''' </summary>
    ReadOnly Property MP_AllowableMilk() As Single
        Get
            MP_AllowableMilk = _MP_AllowableMilk
        End Get
    End Property


#End Region
End Class
