''' <summary>
''' Holds one housing location's environment and management inputs, a keyed collection of cattle
''' groups, and location-wide results rolled up from those groups. Range-checked property setters
''' guard the inputs, and renaming the location pushes the new name to every group.
''' ApplyLocationInputsToCattle copies the location's conditions onto each group and evaluates it.
''' Evaluate then re-evaluates every group, clears the per-group result tables and zeroes the
''' totals, and sums revenue, feed-cost margins and manure outputs over the groups in CattleNames
''' order. The Cattle hashtable and the CattleNames list must stay in step, so groups should be
''' changed only through AddCattle, RenameCattle and RemoveCattle.
''' </summary>
Public Class clsLocation

#Region "Declarations"

    ''' <summary>
    ''' Scratch buffer shared by the setters: each failed range check overwrites it to build the
    ''' exception message, so it holds only the most recent failure text.
    ''' </summary>
    Dim ErrorMsg As String = ""

    ''' <summary>
    ''' Lower and upper bounds for the input properties below; every check is inclusive at both
    ''' ends, so DaysInCycle accepts 1 and 1000 but rejects 0 and 1001.
    ''' </summary>
    Dim DaysInCycle_MIN As Integer = 1
    Dim DaysInCycle_MAX As Integer = 1000
    Dim Temp_MIN As Single = -50.0
    Dim Temp_MAX As Single = 50.0
    Dim Prev_Temp_MIN As Single = -50.0
    Dim Prev_Temp_MAX As Single = 50.0
    Dim RH_MIN As Single = 0.0
    Dim RH_MAX As Single = 100.0
    Dim Prev_RH_MIN As Single = 0.0
    Dim Prev_RH_MAX As Single = 100.0
    Dim Wind_MIN As Single = 0.0
    Dim Wind_MAX As Single = 100.0
    Dim Prev_Wind_MIN As Single = 0.0
    Dim Prev_Wind_MAX As Single = 100.0
    Dim HrsInSun_MIN As Single = 0.0
    Dim HrsInSun_MAX As Single = 24.0
    Dim Prev_HrsInSun_MIN As Single = 0.0
    Dim Prev_HrsInSun_MAX As Single = 24.0
    Dim MinNightTemp_MIN As Single = -50.0
    Dim MinNightTemp_MAX As Single = 50.0
    Dim HrsStanding_MIN As Integer = 0
    Dim HrsStanding_MAX As Integer = 24
    Dim NumPositionChanges_MIN As Integer = 0
    Dim NumPositionChanges_MAX As Integer = 25
    Dim FlatDistance_MIN As Integer = 0
    Dim FlatDistance_MAX As Integer = 20000
    Dim SlopedDistance_MIN As Integer = 0
    Dim SlopedDistance_MAX As Integer = 20000
    Dim MudDepth_MIN As Integer = 0
    Dim MudDepth_MAX As Integer = 61
    Dim NetAnimalValue_MIN As Single = 0.0
    Dim NetAnimalValue_MAX As Single = 10000000.0
    Dim NetMilkPrice_MIN As Single = 0.0
    Dim NetMilkPrice_MAX = 10000000

#Region "Location Variables"

    Private _Name As String
    Public Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal value As String)
            ' Comparing with "" in VB also treats Nothing as blank, so both an empty string and
            ' Nothing reach the Throw.
            If value <> "" Then
                _Name = value
                ' The constructor assigns Name before _Cattle is created, so this guard is what
                ' lets the first assignment run without touching the collection.
                If Not IsNothing(_Cattle) Then
                    If _Cattle.Count > 0 Then
                        For q As Integer = 0 To _Cattle.Count - 1
                            ' Walks groups by position in CattleNames and stamps the new location
                            ' name on each, which relies on every listed name also being a key in
                            ' _Cattle.
                            CType(_Cattle(_CattleNames(q)), clsCattle).Location = value
                        Next
                    End If
                End If
            Else
                Throw New System.ApplicationException("Location Name cannot be blank.")
            End If
        End Set
    End Property

    Private _LocationType As String
    Public Property LocationType() As String
        Get
            Return _LocationType
        End Get
        Set(ByVal value As String)
            ' Only these exact labels are kept; any other text is stored as "-" rather than
            ' raising an error, unlike AnimalType, which throws.
            Select Case value
                Case "Tie-Stall", _
                "Small Free-Stall", _
                "Large Free-Stall (Close Parlor)", _
                "Large Free-Stall (Far Parlor)", _
                "Dry Lots", _
                "Intensive Grazing", _
                "Continuous Grazing", _
                "Confinement Location", _
                "Confinement Location (30-50 sq. ft)", _
                "Dry Lot (50-100 sq. ft/hd)", _
                "Dry Lot (100-200 sq. ft/hd)", _
                "Dry Lot (> 200 sq. ft/hd)"
                    _LocationType = value
                Case Else
                    _LocationType = "-"
            End Select
        End Set
    End Property

    Private _AnimalType As String
    Public Property AnimalType() As String
        Get
            Return _AnimalType
        End Get
        Set(ByVal value As String)
            Select Case value
                Case "Lactating Dairy Cow", _
                "Lactating Beef Cow", _
                "Replacement Heifer", _
                "Dry Cow", _
                "Dual Purpose", _
                "Growing/Finishing"
                _AnimalType = value
                ' An unknown animal type throws and leaves the previous _AnimalType unchanged.
                Case Else
                    ErrorMsg = "Invalid Animal Type"
                    Throw New System.ApplicationException(ErrorMsg)
            End Select
        End Set
    End Property

    Private _DaysInCycle As Integer
    Public Property DaysInCycle() As Integer
        Get
            Return _DaysInCycle
        End Get
        Set(ByVal value As Integer)
            ' Failing input leaves the stored value untouched and raises an ApplicationException
            ' whose text gives the allowed range, e.g. 0 gives "DaysInCycle must be between 1 and
            ' 1000.".
            If value < DaysInCycle_MIN Or value > DaysInCycle_MAX Then
                ErrorMsg = "Invalid DaysInCycle Value" & vbNewLine
                ErrorMsg &= "DaysInCycle must be between " & CStr(DaysInCycle_MIN) & " and " & CStr(DaysInCycle_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _DaysInCycle = value
            End If
        End Set
    End Property

    Private _Temp As Single
    Public Property Temp() As Single
        Get
            Return _Temp
        End Get
        Set(ByVal value As Single)
            ' Bounds are inclusive: 50.0 is stored, 50.1 throws. The same limits apply whichever
            ' unit label EditLocationValue received, since no conversion is done here.
            If value < Temp_MIN Or value > Temp_MAX Then
                ErrorMsg = "Invalid Temp Value" & vbNewLine
                ErrorMsg &= "Temp must be between " & CStr(Temp_MIN) & " and " & CStr(Temp_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _Temp = value
            End If
        End Set
    End Property

    Private _Prev_Temp As Single
    Public Property Prev_Temp() As Single
        Get
            Return _Prev_Temp
        End Get
        Set(ByVal value As Single)
            If value < Prev_Temp_MIN Or value > Prev_Temp_MAX Then
                ErrorMsg = "Invalid Prev_Temp Value" & vbNewLine
                ErrorMsg &= "Prev_Temp must be between " & CStr(Prev_Temp_MIN) & " and " & CStr(Prev_Temp_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _Prev_Temp = value
            End If
        End Set
    End Property

    Private _RH As Single
    Public Property RH() As Single
        Get
            Return _RH
        End Get
        Set(ByVal value As Single)
            If value < RH_MIN Or value > RH_MAX Then
                ErrorMsg = "Invalid RH Value" & vbNewLine
                ErrorMsg &= "RH must be between " & CStr(RH_MIN) & " and " & CStr(RH_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _RH = value
            End If
        End Set
    End Property

    Private _Prev_RH As Single
    Public Property Prev_RH() As Single
        Get
            Return _Prev_RH
        End Get
        Set(ByVal value As Single)
            If value < Prev_RH_MIN Or value > Prev_RH_MAX Then
                ErrorMsg = "Invalid Prev_RH Value" & vbNewLine
                ErrorMsg &= "Prev_RH must be between " & CStr(Prev_RH_MIN) & " and " & CStr(Prev_RH_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _Prev_RH = value
            End If
        End Set
    End Property

    Private _Wind As Single
    Public Property Wind() As Single
        Get
            Return _Wind
        End Get
        Set(ByVal value As Single)
            If value < Wind_MIN Or value > Wind_MAX Then
                ErrorMsg = "Invalid Wind Value" & vbNewLine
                ErrorMsg &= "Wind must be between " & CStr(Wind_MIN) & " and " & CStr(Wind_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _Wind = value
            End If
        End Set
    End Property

    Private _Prev_Wind As Single
    Public Property Prev_Wind() As Single
        Get
            Return _Prev_Wind
        End Get
        Set(ByVal value As Single)
            If value < Prev_Wind_MIN Or value > Prev_Wind_MAX Then
                ErrorMsg = "Invalid Prev_Wind Value" & vbNewLine
                ErrorMsg &= "Prev_Wind must be between " & CStr(Prev_Wind_MIN) & " and " & CStr(Prev_Wind_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _Prev_Wind = value
            End If
        End Set
    End Property

    Private _HrsInSun As Single
    Public Property HrsInSun() As Single
        Get
            Return _HrsInSun
        End Get
        Set(ByVal value As Single)
            If value < HrsInSun_MIN Or value > HrsInSun_MAX Then
                ErrorMsg = "Invalid HrsInSun Value" & vbNewLine
                ErrorMsg &= "HrsInSun must be between " & CStr(HrsInSun_MIN) & " and " & CStr(HrsInSun_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _HrsInSun = value
            End If
        End Set
    End Property

    Private _Prev_HrsInSun As Single
    Public Property Prev_HrsInSun() As Single
        Get
            Return _Prev_HrsInSun
        End Get
        Set(ByVal value As Single)
            If value < Prev_HrsInSun_MIN Or value > Prev_HrsInSun_MAX Then
                ErrorMsg = "Invalid Prev_HrsInSun Value" & vbNewLine
                ErrorMsg &= "Prev_HrsInSun must be between " & CStr(Prev_HrsInSun_MIN) & " and " & CStr(Prev_HrsInSun_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _Prev_HrsInSun = value
            End If
        End Set
    End Property

    Private _StormExposure As Boolean
    Public Property StormExposure() As Boolean
        Get
            Return _StormExposure
        End Get
        Set(ByVal value As Boolean)
            _StormExposure = value
        End Set
    End Property

    Private _MinNightTemp As Single
    Public Property MinNightTemp() As Single
        Get
            Return _MinNightTemp
        End Get
        Set(ByVal value As Single)
            If value < MinNightTemp_MIN Or value > MinNightTemp_MAX Then
                ErrorMsg = "Invalid MinNightTemp Value" & vbNewLine
                ErrorMsg &= "MinNightTemp must be between " & CStr(MinNightTemp_MIN) & " and " & CStr(MinNightTemp_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _MinNightTemp = value
            End If
        End Set
    End Property

    Private _HrsStanding As Single
    Public Property HrsStanding() As Single
        Get
            Return _HrsStanding
        End Get
        Set(ByVal value As Single)
            ' The bounds are whole hours, but the value is stored as Single, so 12.5 is accepted
            ' while 24.5 is rejected; this setter raises ArgumentException rather than
            ' ApplicationException.
            If value >= HrsStanding_MIN And value <= HrsStanding_MAX Then
                _HrsStanding = value
            Else
                Throw New ArgumentException("Invalid HrsStanding Property")
            End If
        End Set
    End Property

    Private _NumPositionChanges As Integer
    Public Property NumPositionChanges() As Integer
        Get
            Return _NumPositionChanges
        End Get
        Set(ByVal value As Integer)
            ' Accepts 0 through 25 inclusive; values outside raise ArgumentException with a fixed
            ' message that does not state the range.
            If value >= NumPositionChanges_MIN And value <= NumPositionChanges_MAX Then
                _NumPositionChanges = value
            Else
                Throw New ArgumentException("Invalid NumPositionChanges Property")
            End If
        End Set
    End Property

    Private _FlatDistance As Single
    Public Property FlatDistance() As Single
        Get
            Return _FlatDistance
        End Get
        Set(ByVal value As Single)
            ' The distance check has the same inclusive 0 to 20000 pattern as SlopedDistance; the
            ' Single value is compared against Integer bounds, so 20000.5 is rejected.
            If value >= FlatDistance_MIN And value <= FlatDistance_MAX Then
                _FlatDistance = value
            Else
                Throw New ArgumentException("Invalid FlatDistance Property")
            End If
        End Set
    End Property

    Private _SlopedDistance As Single
    Public Property SlopedDistance() As Single
        Get
            Return _SlopedDistance
        End Get
        Set(ByVal value As Single)
            If value >= SlopedDistance_MIN And value <= SlopedDistance_MAX Then
                _SlopedDistance = value
            Else
                Throw New ArgumentException("Invalid SlopedDistance Property")
            End If
        End Set
    End Property

    Private _MudDepth As Single
    Public Property MudDepth() As Single
        Get
            Return _MudDepth
        End Get
        Set(ByVal value As Single)
            ' Mud depth is limited to 0 through 61 inclusive; 61.0 is stored, 61.1 throws
            ' ArgumentException.
            If value >= MudDepth_MIN And value <= MudDepth_MAX Then
                _MudDepth = value
            Else
                Throw New ArgumentException("Invalid MudDepth Property")
            End If
        End Set
    End Property

    Private _NetAnimalValue As Single
    Public Property NetAnimalValue() As Single
        Get
            Return _NetAnimalValue
        End Get
        Set(ByVal value As Single)
            ' NetAnimalValue multiplies allowable gain in Evaluate; zero is allowed and makes
            ' every gain revenue zero.
            If value < NetAnimalValue_MIN Or value > NetAnimalValue_MAX Then
                ErrorMsg = "Invalid NetAnimalValue Value" & vbNewLine
                ErrorMsg &= "NetAnimalValue must be between " & CStr(NetAnimalValue_MIN) & " and " & CStr(NetAnimalValue_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _NetAnimalValue = value
            End If
        End Set
    End Property

    Private _NetMilkPrice As Single
    Public Property NetMilkPrice() As Single
        Get
            Return _NetMilkPrice
        End Get
        Set(ByVal value As Single)
            ' NetMilkPrice multiplies allowable milk in Evaluate; zero is allowed, which leaves
            ' milk revenue at zero and the IOFC values equal to minus the feed cost.
            If value < NetMilkPrice_MIN Or value > NetMilkPrice_MAX Then
                ErrorMsg = "Invalid NetMilkPrice Value" & vbNewLine
                ErrorMsg &= "NetMilkPrice must be between " & CStr(NetMilkPrice_MIN) & " and " & CStr(NetMilkPrice_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _NetMilkPrice = value
            End If
        End Set
    End Property

#End Region 'Location Variables

#Region "Cattle Variables"

    ''' <summary>
    ''' Maps group name to clsCattle. The getter hands out the table itself, so adding or removing
    ''' through it directly would bypass the CattleNames bookkeeping.
    ''' </summary>
    Private _Cattle As Hashtable
    Public ReadOnly Property Cattle() As Hashtable
        Get
            Return _Cattle
        End Get
    End Property

    ''' <summary>
    ''' A missing name gives Nothing, because Hashtable.Item returns Nothing for an absent key
    ''' instead of throwing.
    ''' </summary>
    Public ReadOnly Property Cattle(ByVal X As String) As clsCattle
        Get
            Return _Cattle.Item(X)
        End Get
    End Property

    ''' <summary>
    ''' The same lookup as Cattle(X), so that Locations(LocName)(CattleName) finds a group.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal CattleName As String) As clsCattle
        Get
            ' Same lookup as Cattle(X), so a missing group name again yields Nothing.
            Return _Cattle.Item(CattleName)
        End Get
    End Property

    ''' <summary>
    ''' Ordered list of group names; it fixes the order used by Evaluate, EvaluateCattle, the Name
    ''' setter and the copy constructor, and holds each key of _Cattle exactly once.
    ''' </summary>
    Private _CattleNames As ArrayList
    Public ReadOnly Property CattleNames() As ArrayList
        Get
            Return _CattleNames
        End Get
    End Property

    ''' <summary>
    ''' Indexes CattleNames by position; an index outside 0 to Count - 1 makes the ArrayList throw.
    ''' </summary>
    Public ReadOnly Property CattleNames(ByVal x As Integer) As String
        Get
            Return _CattleNames(x)
        End Get
    End Property

    ''' <summary>
    ''' Rolled-up totals like this one are written only by Evaluate and start from zero each time it
    ''' runs; they are not copied by the copy constructor.
    ''' </summary>
    Private _NumAnimals As Integer
    Public ReadOnly Property NumAnimals() As Integer
        Get
            Return _NumAnimals
        End Get
    End Property

    ''' <summary>
    ''' Sum over groups of NumAnimals * FBW / 453.59, recomputed in Evaluate.
    ''' </summary>
    Private _NumAnimalUnits As Single
    Public ReadOnly Property NumAnimalUnits() As Single
        Get
            Return _NumAnimalUnits
        End Get
    End Property

    ''' <summary>
    ''' Per-head milk revenue for each group, keyed by group name and filled by Evaluate only for
    ''' groups that have a Recipe.
    ''' </summary>
    Private _AnimalMilkIncome As Hashtable
    Public ReadOnly Property AnimalMilkIncome() As Hashtable
        Get
            Return _AnimalMilkIncome
        End Get
    End Property

    ''' <summary>
    ''' For a group with no entry, the Nothing from the hashtable converts to 0 on return, so
    ''' callers get 0 rather than an error.
    ''' </summary>
    Public ReadOnly Property AnimalMilkIncome(ByVal X As String) As Single
        Get
            Return _AnimalMilkIncome.Item(X)
        End Get
    End Property

    Private _AnimalGainIncome As Hashtable
    Public ReadOnly Property AnimalGainIncome() As Hashtable
        Get
            Return _AnimalGainIncome
        End Get
    End Property

    Public ReadOnly Property AnimalGainIncome(ByVal X As String) As Single
        Get
            Return _AnimalGainIncome.Item(X)
        End Get
    End Property

    ''' <summary>
    ''' Group-level tables hold the per-head value multiplied by the group's NumAnimals; for
    ''' example, 100 head at 14 per head gives 1400.
    ''' </summary>
    Private _GroupMilkIncome As Hashtable
    Public ReadOnly Property GroupMilkIncome() As Hashtable
        Get
            Return _GroupMilkIncome
        End Get
    End Property

    Public ReadOnly Property GroupMilkIncome(ByVal X As String) As Single
        Get
            Return _GroupMilkIncome.Item(X)
        End Get
    End Property

    Private _GroupGainIncome As Hashtable
    Public ReadOnly Property GroupGainIncome() As Hashtable
        Get
            Return _GroupGainIncome
        End Get
    End Property

    Public ReadOnly Property GroupGainIncome(ByVal X As String) As Single
        Get
            Return _GroupGainIncome.Item(X)
        End Get
    End Property

    ''' <summary>
    ''' Sum of every group's total milk revenue from the last Evaluate.
    ''' </summary>
    Private _MilkIncome As Single
    Public ReadOnly Property MilkIncome() As Single
        Get
            Return _MilkIncome
        End Get
    End Property

    Private _GainIncome As Single
    Public ReadOnly Property GainIncome() As Single
        Get
            Return _GainIncome
        End Get
    End Property

    ''' <summary>
    ''' Per-head milk revenue minus the recipe's TotalCost for the group, keyed by group name.
    ''' </summary>
    Private _AnimalMilkIOFC As Hashtable
    Public ReadOnly Property AnimalMilkIOFC() As Hashtable
        Get
            Return _AnimalMilkIOFC
        End Get
    End Property

    Public ReadOnly Property AnimalMilkIOFC(ByVal X As String) As Single
        Get
            Return _AnimalMilkIOFC.Item(X)
        End Get
    End Property

    Private _AnimalGainIOFC As Hashtable
    Public ReadOnly Property AnimalGainIOFC() As Hashtable
        Get
            Return _AnimalGainIOFC
        End Get
    End Property

    Public ReadOnly Property AnimalGainIOFC(ByVal X As String) As Single
        Get
            Return _AnimalGainIOFC.Item(X)
        End Get
    End Property

    Private _GroupMilkIOFC As Hashtable
    Public ReadOnly Property GroupMilkIOFC() As Hashtable
        Get
            Return _GroupMilkIOFC
        End Get
    End Property

    Public ReadOnly Property GroupMilkIOFC(ByVal X As String) As Single
        Get
            Return _GroupMilkIOFC.Item(X)
        End Get
    End Property

    Private _GroupGainIOFC As Hashtable
    Public ReadOnly Property GroupGainIOFC() As Hashtable
        Get
            Return _GroupGainIOFC
        End Get
    End Property

    Public ReadOnly Property GroupGainIOFC(ByVal X As String) As Single
        Get
            Return _GroupGainIOFC.Item(X)
        End Get
    End Property

    Private _MilkIOFC As Single
    Public ReadOnly Property MilkIOFC() As Single
        Get
            Return _MilkIOFC
        End Get
    End Property

    Private _GainIOFC As Single
    Public ReadOnly Property GainIOFC() As Single
        Get
            Return _GainIOFC
        End Get
    End Property

    ''' <summary>
    ''' Per-head milk revenue minus only the recipe's TotalPurchasedCost, keyed by group name.
    ''' </summary>
    Private _AnimalMilkIOpurFC As Hashtable
    Public ReadOnly Property AnimalMilkIOpurFC() As Hashtable
        Get
            Return _AnimalMilkIOpurFC
        End Get
    End Property

    Public ReadOnly Property AnimalMilkIOpurFC(ByVal X As String) As Single
        Get
            Return _AnimalMilkIOpurFC.Item(X)
        End Get
    End Property

    Private _AnimalGainIOpurFC As Hashtable
    Public ReadOnly Property AnimalGainIOpurFC() As Hashtable
        Get
            Return _AnimalGainIOpurFC
        End Get
    End Property

    Public ReadOnly Property AnimalGainIOpurFC(ByVal X As String) As Single
        Get
            Return _AnimalGainIOpurFC.Item(X)
        End Get
    End Property

    Private _GroupMilkIOpurFC As Hashtable
    Public ReadOnly Property GroupMilkIOpurFC() As Hashtable
        Get
            Return _GroupMilkIOpurFC
        End Get
    End Property

    Public ReadOnly Property GroupMilkIOpurFC(ByVal X As String) As Single
        Get
            Return _GroupMilkIOpurFC.Item(X)
        End Get
    End Property

    Private _GroupGainIOpurFC As Hashtable
    Public ReadOnly Property GroupGainIOpurFC() As Hashtable
        Get
            Return _GroupGainIOpurFC
        End Get
    End Property

    Public ReadOnly Property GroupGainIOpurFC(ByVal X As String) As Single
        Get
            Return _GroupGainIOpurFC.Item(X)
        End Get
    End Property

    Private _MilkIOpurFC As Single
    Public ReadOnly Property MilkIOpurFC() As Single
        Get
            Return _MilkIOpurFC
        End Get
    End Property

    Private _GainIOpurFC As Single
    Public ReadOnly Property GainIOpurFC() As Single
        Get
            Return _GainIOpurFC
        End Get
    End Property

    ''' <summary>
    ''' Manure totals like this one add each group's daily Grp value multiplied by that group's own
    ''' DaysInCycle.
    ''' </summary>
    Private _WetFeces As Single
    Public ReadOnly Property WetFeces() As Single
        Get
            Return _WetFeces
        End Get
    End Property

    Private _Urine As Single
    Public ReadOnly Property Urine() As Single
        Get
            Return _Urine
        End Get
    End Property

    Private _Manure As Single
    Public ReadOnly Property Manure() As Single
        Get
            Return _Manure
        End Get
    End Property

    Private _Fecal_N As Single
    Public ReadOnly Property Fecal_N() As Single
        Get
            Return _Fecal_N
        End Get
    End Property

    Private _Fecal_N_Marini_1 As Single
    Public ReadOnly Property Fecal_N_Marini_1() As Single
        Get
            Return _Fecal_N_Marini_1
        End Get
    End Property

    Private _Fecal_N_Marini_2 As Single
    Public ReadOnly Property Fecal_N_Marini_2() As Single
        Get
            Return _Fecal_N_Marini_2
        End Get
    End Property

    Private _Urine_N As Single
    Public ReadOnly Property Urine_N() As Single
        Get
            Return _Urine_N
        End Get
    End Property

    Private _Manure_N As Single
    Public ReadOnly Property Manure_N() As Single
        Get
            Return _Manure_N
        End Get
    End Property

    Private _Fecal_P As Single
    Public ReadOnly Property Fecal_P() As Single
        Get
            Return _Fecal_P
        End Get
    End Property

    Private _Urine_P As Single
    Public ReadOnly Property Urine_P() As Single
        Get
            Return _Urine_P
        End Get
    End Property

    Private _Manure_P As Single
    Public ReadOnly Property Manure_P() As Single
        Get
            Return _Manure_P
        End Get
    End Property

#End Region 'Cattle Variables

#End Region 'Declarations

#Region "New and Clone Methods"

    Public Sub New(ByVal Name As String)
        ' Setting through the properties applies every range check to the defaults; all of them
        ' lie inside their bounds, so a new location never throws here unless Name is blank.
        Me.Name = Name
        LocationType = "Large Free-Stall (Close Parlor)"
        AnimalType = "Lactating Dairy Cow"
        DaysInCycle = 365
        Temp = 20.0
        Prev_Temp = 20.0
        RH = 50.0
        Prev_RH = 50.0
        Wind = 1.0
        Prev_Wind = 1.0
        HrsInSun = 0.0
        Prev_HrsInSun = 0.0
        StormExposure = False
        MinNightTemp = 15.0
        HrsStanding = 12.0
        NumPositionChanges = 9
        FlatDistance = 300.0
        SlopedDistance = 1.0
        MudDepth = 0.0
        NetAnimalValue = 0.0
        NetMilkPrice = 0.0

        'Instantiate all Local & Cattle Collections
        _Cattle = New Hashtable
        ' The result hashtables must exist before Evaluate or ClearHashtables runs, since both use
        ' them without a null check.
        _CattleNames = New ArrayList
        _AnimalMilkIncome = New Hashtable
        _AnimalGainIncome = New Hashtable
        _GroupMilkIncome = New Hashtable
        _GroupGainIncome = New Hashtable
        _AnimalMilkIOFC = New Hashtable
        _AnimalGainIOFC = New Hashtable
        _GroupMilkIOFC = New Hashtable
        _GroupGainIOFC = New Hashtable
        _AnimalMilkIOpurFC = New Hashtable
        _AnimalGainIOpurFC = New Hashtable
        _GroupMilkIOpurFC = New Hashtable
        _GroupGainIOpurFC = New Hashtable
    End Sub

    ''' <summary>
    ''' Builds a copy by assigning backing fields directly, so the source's values are taken without
    ''' re-running the setters' range checks or the Name setter's loop.
    ''' </summary>
    Public Sub New(ByVal ExistingLocation As clsLocation, Optional ByVal NewLocationName As String = "N/A")
        With ExistingLocation
            ' The literal "N/A" stands for "keep the source's name", so a location cannot be
            ' copied under the name "N/A" itself.
            If NewLocationName = "N/A" Then
                _Name = .Name
            Else
                _Name = NewLocationName
            End If
            _LocationType = .LocationType
            _AnimalType = .AnimalType
            _DaysInCycle = .DaysInCycle
            _Temp = .Temp
            _Prev_Temp = .Prev_Temp
            _RH = .RH
            _Prev_RH = .Prev_RH
            _Wind = .Wind
            _Prev_Wind = .Prev_Wind
            _HrsInSun = .HrsInSun
            _Prev_HrsInSun = .Prev_HrsInSun
            _StormExposure = .StormExposure
            _MinNightTemp = .MinNightTemp
            _HrsStanding = .HrsStanding
            _NumPositionChanges = .NumPositionChanges
            _FlatDistance = .FlatDistance
            _SlopedDistance = .SlopedDistance
            _MudDepth = .MudDepth
            _NetAnimalValue = .NetAnimalValue
            _NetMilkPrice = .NetMilkPrice

            'Instantiate Cattle Collection
            _Cattle = New Hashtable
            ' The copy gets its own collections, so adding or removing groups in the copy does not
            ' change the source's collections.
            _CattleNames = New ArrayList

            'NOW ADD COPIES OF CATTLE OBJECTS
            If .Cattle.Count > 0 Then
                Dim CattleCopy As clsCattle
                For X As Integer = 0 To .Cattle.Count - 1
                    ' Each group is passed through clsCattle's copy constructor, and the copies
                    ' are added in the source's CattleNames order, so group order carries over.
                    CattleCopy = New clsCattle(.Cattle(.CattleNames(X)), "N/A")
                    ' The copied group's Location must point at this new location's name, which
                    ' may differ from the source's name.
                    CattleCopy.Location = _Name
                    AddCattle(CattleCopy)
                Next
            End If

        End With

        'Instantiate all Calculated Hashtables
        _AnimalMilkIncome = New Hashtable
        ' Calculated tables start empty and scalar totals stay zero until Evaluate runs on the
        ' copy.
        _AnimalGainIncome = New Hashtable
        _GroupMilkIncome = New Hashtable
        _GroupGainIncome = New Hashtable
        _AnimalMilkIOFC = New Hashtable
        _AnimalGainIOFC = New Hashtable
        _GroupMilkIOFC = New Hashtable
        _GroupGainIOFC = New Hashtable
        _AnimalMilkIOpurFC = New Hashtable
        _AnimalGainIOpurFC = New Hashtable
        _GroupMilkIOpurFC = New Hashtable
        _GroupGainIOpurFC = New Hashtable
    End Sub

#End Region 'New and Clone Methods

#Region "Collection Methods"

    ''' <summary>
    ''' The group's Name is both the hashtable key and the list entry, so it must be unique within
    ''' the location; AddCattle does not set the group's Location.
    ''' </summary>
    Public Sub AddCattle(ByVal newCattle As clsCattle, Optional ByVal CattleIndex As Integer = -1)
        If Not Cattle.ContainsKey(newCattle.Name) Then
            Cattle.Add(newCattle.Name, newCattle)

            ' A negative index (the default -1) appends; any other index inserts at that position
            ' and shifts later names down by one.
            If CattleIndex < 0 Then
                CattleNames.Add(newCattle.Name)
            Else
                CattleNames.Insert(CattleIndex, newCattle.Name)
            End If

        Else
            ' A duplicate name raises ArgumentException and leaves both collections unchanged.
            Throw New ArgumentException("Group: " & newCattle.Name & " already exists in this Location.")
        End If
    End Sub

    ''' <summary>
    ''' Replaces a group with a renamed copy at the same position. Because a hashtable key cannot
    ''' change, the copy is added under the new name first and the old entry removed afterwards.
    ''' </summary>
    Public Sub RenameCattle(ByVal OldName As String, ByVal NewName As String)
        If Cattle.Count > 0 Then
            ' Checks every group's Name against the new name before anything is changed, so a
            ' clash throws with both collections untouched.
            For x As Integer = 0 To Cattle.Count - 1
                If Cattle(CattleNames(x)).Name = NewName Then
                    Throw New ApplicationException("A cattle group with this name already exists.")
                End If
            Next
        End If

        ' Capture the position now; after the insert below, the old name moves one place down.
        Dim OldIndex As Integer = CattleNames.IndexOf(OldName)
        Dim tempCattle As New clsCattle(Cattle(OldName), "N/A")
        tempCattle.Name = NewName
        ' Inserting at OldIndex keeps the order. For example, with names A, B, C and B renamed to
        ' D, OldIndex is 1; the insert gives A, D, B, C and the removal gives A, D, C.
        AddCattle(tempCattle, OldIndex)
        ' Removal must come after the add: the copy was built from the old entry, and adding first
        ' means a failed add leaves the old group in place.
        RemoveCattle(OldName)
    End Sub

    ''' <summary>
    ''' An unknown name is a silent no-op; otherwise the key and its list entry are removed
    ''' together.
    ''' </summary>
    Public Sub RemoveCattle(ByVal CattleName As String)
        If Cattle.ContainsKey(CattleName) Then
            Cattle.Remove(CattleName)
            CattleNames.Remove(CattleName)
        End If
    End Sub

    ''' <summary>
    ''' A group name that is not present is ignored without error; the variable name and value are
    ''' handed to the group's EditCattleValue.
    ''' </summary>
    Public Sub EditCattle(ByVal CattleName As String, ByVal Variable As String, ByVal Value As Object)
        If Cattle.ContainsKey(CattleName) Then
            Try
                Cattle(CattleName).EditCattleValue(Variable, Value)
            Catch ex As Exception
                ' Only the message is carried over, so callers always see an ApplicationException
                ' whatever type the group raised.
                Throw New ApplicationException(ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same behaviour as EditCattle, but it passes a whole hashtable of values to the group in one
    ''' call.
    ''' </summary>
    Public Sub EditCattle_MultipleValues(ByVal CattleName As String, ByVal Values As Hashtable)
        If Cattle.ContainsKey(CattleName) Then
            Try
                Cattle(CattleName).EditMulitpleCattleValues(Values)
            Catch ex As Exception
                Throw New ApplicationException(ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Copies this location's name, type, weather, standing, walking and mud inputs onto every
    ''' group and evaluates each one. AnimalType, NetAnimalValue and NetMilkPrice are not copied.
    ''' The location's own totals are not refreshed here, so Evaluate is still needed afterwards.
    ''' </summary>
    Public Sub ApplyLocationInputsToCattle()
        'Set each animal group's location properties to 
        If Not IsNothing(Cattle) Then
            ' Iterates hashtable keys, so groups are visited in hash order rather than CattleNames
            ' order; the order does not affect the result because each group is handled
            ' independently.
            For Each CattleName As String In Cattle.Keys
                ' A group whose Evaluate depends on these inputs only sees them after the
                ' assignments below, which is why Evaluate comes last in the block.
                Dim _tempCattle = Cattle(CattleName)
                With _tempCattle
                    .Location = _Name
                    .LocationType = _LocationType
                    .DaysInCycle = _DaysInCycle
                    .Temp = _Temp
                    .Prev_Temp = _Prev_Temp
                    .RH = _RH
                    .Prev_RH = _Prev_RH
                    .Wind = _Wind
                    .Prev_Wind = _Prev_Wind
                    .HrsInSun = _HrsInSun
                    .Prev_HrsInSun = _Prev_HrsInSun
                    .StormExposure = _StormExposure
                    .MinNightTemp = _MinNightTemp
                    .HrsStanding = _HrsStanding
                    .NumPositionChanges = _NumPositionChanges
                    .FlatDistance = _FlatDistance
                    .SlopedDistance = _SlopedDistance
                    .MudDepth = _MudDepth
                    .Evaluate()
                End With
            Next
        End If
    End Sub

#End Region 'Collection methods

#Region "Edit Variables"

    ''' <summary>
    ''' Maps a display label to the matching property setter, so the setter's checks still apply.
    ''' Labels naming different units map to the same property with no conversion. A label that
    ''' matches no case does nothing and still returns "OK".
    ''' </summary>
    Public Function EditLocationValue(ByVal Variable As String, ByVal Value As Object) As String
        Try
            Select Case Variable
                Case "Location Name"
                    ' Value is an Object here, so each assignment relies on VB's implicit
                    ' conversion to the property's type; a value that cannot convert throws and is
                    ' rewrapped below.
                    Name = Value
                Case "Location Type"
                    LocationType = Value
                Case "Animal Type"
                    AnimalType = Value
                Case "Days In Cycle"
                    DaysInCycle = Value
                Case "Temperature (deg. C)", "Temperature (deg. F)"
                    Temp = Value
                Case "Previous Temperature (deg. C)", "Previous Temperature (deg. F)"
                    Prev_Temp = Value
                Case "Relative Humidity (%)"
                    RH = Value
                Case "Previous Relative Humidity (%)"
                    Prev_RH = Value
                Case "Wind Speed (kph)", "Wind Speed (mph)"
                    Wind = Value
                Case "Previous Wind Speed (kph)", "Previous Wind Speed (mph)"
                    Prev_Wind = Value
                Case "Hours in Sun"
                    HrsInSun = Value
                Case "Previous Hours in Sun"
                    Prev_HrsInSun = Value
                Case "Storm Exposure?"
                    StormExposure = Value
                Case "Minimum Night Temperature (deg. C)", "Minimum Night Temperature (deg. F)"
                    MinNightTemp = Value
                Case "Hours Standing"
                    HrsStanding = Value
                Case "Number of Position Changes"
                    ' Converting through Single first lets text such as "9.6" be accepted; CInt
                    ' then rounds it, giving 10, and halves round to even, so 8.5 becomes 8.
                    NumPositionChanges = CInt(CSng(Value))
                Case "Flat Distance Walked (m)", "Flat Distance Walked (ft)"
                    FlatDistance = Value
                Case "Sloped Distance Walked (m)", "Sloped Distance Walked (ft)"
                    SlopedDistance = Value
                Case "Mud Depth (cm)", "Mud Depth (in)"
                    MudDepth = Value
            End Select

            ' "OK" is the only value returned; every failure leaves this function by an exception
            ' instead.
            Return "OK"
        Catch ex As Exception
            ' Range errors from the setters arrive here and are re-raised as ApplicationException
            ' with the same message text.
            Throw New ApplicationException(ex.Message)
        End Try
    End Function

#End Region 'Edit Variables

#Region "Calculate Methods"

    ''' <summary>
    ''' Recomputes the location's results from scratch. The order matters: groups are evaluated
    ''' first so their outputs are current, then the tables are cleared so removed or renamed groups
    ''' leave no stale entries, and the totals are zeroed because the loop adds into them with +=.
    ''' </summary>
    Public Sub Evaluate()
        'FIRST RUN cattle molecule's evaluate method for each group's cattle collection
        EvaluateCattle()

        'NEXT CLEAR CALCULATED HASHTABLES
        ClearHashtables()

        'INITIALIZE CALCULATED VARIABLES
        _NumAnimals = 0
        ' Every accumulator must be reset here, since a second Evaluate would otherwise double the
        ' previous totals.
        _NumAnimalUnits = 0.0
        _MilkIncome = 0.0
        _GainIncome = 0.0
        _MilkIOFC = 0.0
        _GainIOFC = 0.0
        _MilkIOpurFC = 0.0
        _GainIOpurFC = 0.0
        _WetFeces = 0.0
        _Urine = 0.0
        _Manure = 0.0
        _Fecal_N = 0.0
        _Fecal_N_Marini_1 = 0.0
        _Fecal_N_Marini_2 = 0.0
        _Urine_N = 0.0
        _Manure_N = 0.0
        _Fecal_P = 0.0
        _Urine_P = 0.0
        _Manure_P = 0.0

        ' These per-iteration values are reassigned on every path inside the loop, so nothing
        ' carries over from one group to the next.
        Dim _tempIncome As Single
        Dim _tempMPCost As Single
        Dim TotalMilkPrice As Single                'all milk rev
        Dim TotalGainPrice As Single                'all gain rev
        Dim TotalMilkIncome As Single               'all milk rev - MP cost
        Dim TotalMilkIncome_1purFC As Single       'all milk rev - purchased MP cost
        Dim TotalGainIncome As Single               'all gain rev - MP cost
        Dim TotalGainIncome_1purFC As Single       'all gain rev - purchased MP cost
        Dim _tempMilkPrice As Single
        Dim _tempGainPrice As Single
        Dim _tempMilkIOFC As Single
        Dim _tempGainIOFC As Single
        Dim _tempMilkIOpurFC As Single
        Dim _tempGainIOpurFC As Single
        Dim _tempCattle As clsCattle

        'LOOP THROUGH CATTLE COLLECTIONS
        For Each CattleGroupName As String In _CattleNames
            ' Groups are visited in CattleNames order; each listed name is expected to be a key in
            ' _Cattle.
            _tempCattle = _Cattle(CattleGroupName)

            'CALCULATE NumAnimals and NumAnimalUnits
            _NumAnimals += _tempCattle.NumAnimals
            ' Animal counts and animal units are added for every group, including groups with no
            ' Recipe, which get no income or manure figures. For example, 100 head with FBW 680
            ' add 100 * 680 / 453.59, about 149.9 units.
            _NumAnimalUnits += _tempCattle.NumAnimals * _tempCattle.FBW / 453.59


            If Not IsNothing(_tempCattle.Recipe) Then
                'CALCULATE INCOME VALUES FOR EACH MATERIAL IN THE RECIPE BASED
                '   ON COST AND THE PERCENT ORIGINAL DM AND ADD TO RUNNING TOTALS
                _tempIncome = _tempCattle.Recipe.TotalCost(_tempCattle.TotalDMFed)
                ' _tempIncome receives the recipe's total cost for the group's TotalDMFed and
                ' _tempMPCost only the purchased part; both are per-head figures subtracted from
                ' per-head revenue below.
                _tempMPCost = _tempCattle.Recipe.TotalPurchasedCost(_tempCattle.TotalDMFed)

                'CALCULATE MILK PRODUCTION AND GAIN BOOK VALUE (NO COSTS)
                If _tempCattle.AnimalType = "Lactating Dairy Cow" Then
                    ' Milk revenue uses the smaller of the two allowable-milk values. For example,
                    ' ME 40 and MP 35 at a price of 0.4 give 0.4 * 35 = 14, and a total cost of 8
                    ' leaves an IOFC of 6.
                    _tempMilkPrice = _NetMilkPrice * Math.Min(_tempCattle.ME_AllowableMilk, _tempCattle.MP_AllowableMilk)
                    ' Only "Lactating Dairy Cow" earns milk revenue; beef cows, dry cows and
                    ' dual-purpose groups fall to the zero branch below.
                    _tempMilkIOFC = _tempMilkPrice - _tempIncome
                    _tempMilkIOpurFC = _tempMilkPrice - _tempMPCost
                Else
                    _tempMilkPrice = 0.0
                    _tempMilkIOFC = 0.0
                    _tempMilkIOpurFC = 0.0
                End If

                'CALCULATE GAIN VALUES
                Select Case _tempCattle.AnimalType
                    ' Only heifers and growing/finishing groups earn gain revenue, again using the
                    ' smaller of the ME and MP allowable values multiplied by NetAnimalValue.
                    Case "Replacement Heifer", "Growing/Finishing"
                        _tempGainPrice = _NetAnimalValue * Math.Min(_tempCattle.ME_AllowableGain, _tempCattle.MP_AllowableGain)
                        _tempGainIOFC = _tempGainPrice - _tempIncome
                        _tempGainIOpurFC = _tempGainPrice - _tempMPCost
                    ' Groups with neither milk nor gain revenue end up with zero margins rather
                    ' than negative ones, so their feed cost does not reduce the location's IOFC
                    ' totals.
                    Case Else
                        _tempGainPrice = 0.0
                        _tempGainIOFC = 0.0
                        _tempGainIOpurFC = 0.0
                End Select

                ' Per-head figures are scaled to the group by NumAnimals. With the example above
                ' and 100 head, milk revenue is 1400 and milk IOFC is 600.
                TotalMilkPrice = _tempCattle.NumAnimals * _tempMilkPrice
                TotalGainPrice = _tempCattle.NumAnimals * _tempGainPrice

                TotalMilkIncome = _tempCattle.NumAnimals * _tempMilkIOFC
                TotalGainIncome = _tempCattle.NumAnimals * _tempGainIOFC
                TotalMilkIncome_1purFC = _tempCattle.NumAnimals * _tempMilkIOpurFC
                TotalGainIncome_1purFC = _tempCattle.NumAnimals * _tempGainIOpurFC

                'ADD TO MILK AND GAIN INCOME AND IOFC
                _MilkIncome += TotalMilkPrice
                ' Location totals are the sum of the group totals, so MilkIncome equals the sum of
                ' the values in the GroupMilkIncome table after Evaluate.
                _GainIncome += TotalGainPrice
                _MilkIOFC += TotalMilkIncome
                _GainIOFC += TotalGainIncome
                _MilkIOpurFC += TotalMilkIncome_1purFC
                _GainIOpurFC += TotalGainIncome_1purFC

                ' Each group's daily output is multiplied by that group's own DaysInCycle, which
                ' ApplyLocationInputsToCattle sets from the location. For example, 5000 per day
                ' over 365 days adds 1,825,000.
                _WetFeces += _tempCattle.GrpWetFeces * _tempCattle.DaysInCycle
                _Urine += _tempCattle.GrpUrine * _tempCattle.DaysInCycle
                _Manure += _tempCattle.GrpManure * _tempCattle.DaysInCycle

                _Fecal_N += _tempCattle.GrpFecal_N * _tempCattle.DaysInCycle
                _Fecal_N_Marini_1 += _tempCattle.GrpFecal_N_Marini_1 * _tempCattle.DaysInCycle
                _Fecal_N_Marini_2 += _tempCattle.GrpFecal_N_Marini_2 * _tempCattle.DaysInCycle
                _Urine_N += _tempCattle.GrpUrine_N * _tempCattle.DaysInCycle
                _Manure_N += _tempCattle.GrpManure_N * _tempCattle.DaysInCycle

                _Fecal_P += _tempCattle.GrpFecal_P * _tempCattle.DaysInCycle
                _Urine_P += _tempCattle.GrpUrine_P * _tempCattle.DaysInCycle
                _Manure_P += _tempCattle.GrpManure_P * _tempCattle.DaysInCycle

                'ADD THIS ANIMAL'S VALUES TO THE HASHTABLES
                _AnimalMilkIncome(_tempCattle.Name) = _tempMilkPrice
                ' Results are keyed by group name, so the tables only line up with Cattle while
                ' group names are unique, which AddCattle enforces.
                _AnimalGainIncome(_tempCattle.Name) = _tempGainPrice
                _GroupMilkIncome(_tempCattle.Name) = TotalMilkPrice
                _GroupGainIncome(_tempCattle.Name) = TotalGainPrice
                _AnimalMilkIOFC(_tempCattle.Name) = _tempMilkIOFC
                _AnimalGainIOFC(_tempCattle.Name) = _tempGainIOFC
                _GroupMilkIOFC(_tempCattle.Name) = TotalMilkIncome
                _GroupGainIOFC(_tempCattle.Name) = TotalGainIncome
                _AnimalMilkIOpurFC(_tempCattle.Name) = _tempMilkIOpurFC
                _AnimalGainIOpurFC(_tempCattle.Name) = _tempGainIOpurFC
                _GroupMilkIOpurFC(_tempCattle.Name) = TotalMilkIncome_1purFC
                _GroupGainIOpurFC(_tempCattle.Name) = TotalGainIncome_1purFC
            End If
        Next
    End Sub

    ''' <summary>
    ''' Runs each group's own Evaluate in CattleNames order; Evaluate calls this first, so callers
    ''' need not call it separately.
    ''' </summary>
    Public Sub EvaluateCattle()
        'RUN CATTLE CLASS' EVALUATE METHOD
        For Each CattleGroupName As String In _CattleNames
            ' Assumes every name in the list still has a group in _Cattle; a missing key would
            ' give Nothing here.
            CType(_Cattle(CattleGroupName), clsCattle).Evaluate()
        Next
    End Sub

    ''' <summary>
    ''' Clears only the per-group result tables; the scalar totals are reset separately inside
    ''' Evaluate.
    ''' </summary>
    Public Sub ClearHashtables()
        _AnimalMilkIncome.Clear()
        _AnimalGainIncome.Clear()
        _GroupMilkIncome.Clear()
        _GroupGainIncome.Clear()
        _AnimalMilkIOFC.Clear()
        _AnimalGainIOFC.Clear()
        _GroupMilkIOFC.Clear()
        _GroupGainIOFC.Clear()
        _AnimalMilkIOpurFC.Clear()
        _AnimalGainIOpurFC.Clear()
        _GroupMilkIOpurFC.Clear()
        _GroupGainIOpurFC.Clear()
    End Sub

#End Region 'Calculate Methods

End Class
