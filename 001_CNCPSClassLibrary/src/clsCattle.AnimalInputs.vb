' Holds the validated input properties of a cattle object, each backed by a private field of the
' same name with a leading underscore. Most numeric setters check the value against that
' property's own _MIN and _MAX pair and throw ApplicationException, storing the text in ErrorMsg
' first, instead of storing anything. Paired properties (BCS9/BCS5, Target_BCS9/Target_BCS5,
' MeanSBW/MeanFBW) write both fields on every set, so either scale can be read after setting the
' other. Setting AnimalType reruns SetMinMaxValues and ForceAcceptableValues for the new type.
' HowToComputeGain reads _AnimalType when it is set, so the type should be assigned first. Math is
' imported so Max can be called unqualified in TotalDMFed.
Imports System.Math
Partial Public Class clsCattle


#Region " Properties "

    ''' <summary>
    ''' Name cannot be empty. In VB a Nothing string compares equal to "", so assigning Nothing is
    ''' also rejected and the old name is kept.
    ''' </summary>
    Public Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal Value As String)
            'Cattle objects require names.
            If Value = "" Then
                ' ErrorMsg is assigned before the throw, so it still holds the last failure text
                ' after the exception has been handled.
                ErrorMsg = "Cattle object requires a name."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _Name = Value
        End Set
    End Property


    ''' <summary>
    ''' Same rule as Name: an empty or Nothing location throws, and only non-empty text reaches the
    ''' field.
    ''' </summary>
    Public Property Location() As String
        Get
            Return _Location
        End Get
        Set(ByVal Value As String)
            If Value = "" Then
                ErrorMsg = "No value given for the Location variable."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _Location = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns "" rather than throwing when no recipe has been attached, so callers can read it
    ''' before a recipe exists.
    ''' </summary>
    ReadOnly Property RecipeName() As String
        Get
            If _Recipe Is Nothing Then Return ""
            Return _Recipe.Name
        End Get
    End Property

    ''' <summary>
    ''' Unlike the range-checked numeric properties, this never throws.
    ''' </summary>
    Public Property TotalDMFed() As Single
        Get
            Return _TotalDMFed
        End Get
        Set(ByVal Value As Single)
            ' Negative input is clamped to zero instead of rejected. For example, -3 is stored as
            ' 0, and 12.5 is stored unchanged.
            _TotalDMFed = Max(Value, 0)
        End Set
    End Property


    ''' <summary>
    ''' The getter returns whatever the setter normalised, which is always one of two fixed strings.
    ''' </summary>
    Public Property SolutionLevel() As String
        Get
            Return _SolutionLevel
        End Get
        Set(ByVal Value As String)
            ' Any text containing "One" or "1" becomes "Level 1", so "Level 1", "One" and even
            ' "10" all map there. Everything else becomes "Level 2", including "", Nothing and
            ' "Two".
            If InStr(Value, "One") > 0 Or InStr(Value, "1") > 0 Then
                _SolutionLevel = "Level 1"
            Else
                _SolutionLevel = "Level 2"
            End If
        End Set
    End Property

    ''' <summary>
    ''' Stored as given with no validation, unlike Location. An empty value is accepted.
    ''' </summary>
    Public Property LocationType() As String
        Get
            Return _LocationType
        End Get
        Set(ByVal Value As String)
            _LocationType = Value
        End Set
    End Property

    ''' <summary>
    ''' Free text with no checks; any string, including "", is kept as is.
    ''' </summary>
    Public Property FarmType() As String
        Get
            Return _FarmType
        End Get
        Set(ByVal Value As String)
            _FarmType = Value
        End Set
    End Property

    ''' <summary>
    ''' Both bounds are inclusive, so a value equal to NumAnimals_MIN or NumAnimals_MAX is accepted.
    ''' On rejection the previous count stays in the field.
    ''' </summary>
    Public Property NumAnimals() As Integer
        Get
            Return _NumAnimals
        End Get
        Set(ByVal Value As Integer)
            If Value < NumAnimals_MIN Or Value > NumAnimals_MAX Then
                ErrorMsg = "Invalid NumAnimals Value" & vbCrLf
                ErrorMsg &= "NumAnimals must be between " & NumAnimals_MIN & " and " & NumAnimals_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _NumAnimals = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same inclusive range check as NumAnimals, against DaysInCycle_MIN and DaysInCycle_MAX.
    ''' </summary>
    Public Property DaysInCycle() As Integer
        Get
            Return _DaysInCycle
        End Get
        Set(ByVal Value As Integer)
            If Value < DaysInCycle_MIN Or Value > DaysInCycle_MAX Then
                ErrorMsg = "Invalid DaysInCycle Value" & vbCrLf
                ErrorMsg &= "DaysInCycle must be between " & DaysInCycle_MIN & " and " & DaysInCycle_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _DaysInCycle = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' The getter returns "" or Nothing until a valid type has been assigned.
    ''' </summary>
    Public Property AnimalType() As String
        Get
            Return _AnimalType
        End Get
        Set(ByVal Value As String)
            ' Only these six exact strings are accepted, and spelling, case and spacing must
            ' match. Any other value throws and leaves _AnimalType and the bounds unchanged.
            Select Case Value
                Case "Lactating Dairy Cow", "Lactating Beef Cow", "Replacement Heifer", "Dry Cow", "Dual Purpose", "Growing/Finishing"
                    ' The field is stored before the two calls because both receive the new type.
                    ' Assigning the same type again still reruns both calls.
                    _AnimalType = Value 'set value
                    SetMinMaxValues(_AnimalType) 'set min/max values for all variables for this animal type
                    ForceAcceptableValues(_AnimalType) 'force asssign values of variables to any that fall outside
                Case Else
                    ErrorMsg = "Invalid Animal Type"
                    Throw New System.ApplicationException(ErrorMsg)
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Age is a Single, so fractional values pass as long as they fall within Age_MIN to Age_MAX
    ''' inclusive.
    ''' </summary>
    Public Property Age() As Single
        Get
            Return _Age
        End Get
        Set(ByVal Value As Single)
            If Value < Age_MIN Or Value > Age_MAX Then
                ErrorMsg = "Invalid Age Value" & vbCrLf
                ErrorMsg &= "Age must be between " & Age_MIN & " and " & Age_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _Age = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Inclusive range check against DaysPreg_MIN and DaysPreg_MAX. A rejected value leaves the
    ''' previous one in place.
    ''' </summary>
    Public Property DaysPreg() As Integer
        Get
            Return _DaysPreg
        End Get
        Set(ByVal Value As Integer)
            If Value < DaysPreg_MIN Or Value > DaysPreg_MAX Then
                ErrorMsg = "Invalid DaysPreg Value" & vbCrLf
                ErrorMsg &= "DaysPreg must be between " & DaysPreg_MIN & " and " & DaysPreg_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _DaysPreg = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern: out-of-range input throws, and in-range input replaces the field.
    ''' </summary>
    Public Property DaysSinceCalving() As Integer
        Get
            Return _DaysSinceCalving
        End Get
        Set(ByVal Value As Integer)
            If Value < DaysSinceCalving_MIN Or Value > DaysSinceCalving_MAX Then
                ErrorMsg = "Invalid DaysSinceCalving Value" & vbCrLf
                ErrorMsg &= "DaysSinceCalving must be between " & DaysSinceCalving_MIN & " and " & DaysSinceCalving_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _DaysSinceCalving = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Single-valued and checked inclusively against CalvingInterval_MIN and CalvingInterval_MAX.
    ''' </summary>
    Public Property CalvingInterval() As Single
        Get
            Return _CalvingInterval
        End Get
        Set(ByVal Value As Single)
            If Value < CalvingInterval_MIN Or Value > CalvingInterval_MAX Then
                ErrorMsg = "Invalid CalvingInterval Value" & vbCrLf
                ErrorMsg &= "CalvingInterval must be between " & CalvingInterval_MIN & " and " & CalvingInterval_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _CalvingInterval = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Inclusive check against CBW_MIN and CBW_MAX before storing.
    ''' </summary>
    Public Property CBW() As Single
        Get
            Return _CBW
        End Get
        Set(ByVal Value As Single)
            If Value < CBW_MIN Or Value > CBW_MAX Then
                ErrorMsg = "Invalid CBW Value" & vbCrLf
                ErrorMsg &= "CBW must be between " & CBW_MIN & " and " & CBW_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _CBW = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Inclusive check against AOFC_MIN and AOFC_MAX before storing.
    ''' </summary>
    Public Property AOFC() As Single
        Get
            Return _AOFC
        End Get
        Set(ByVal Value As Single)
            If Value < AOFC_MIN Or Value > AOFC_MAX Then
                ErrorMsg = "Invalid AOFC Value" & vbCrLf
                ErrorMsg &= "AOFC must be between " & AOFC_MIN & " and " & AOFC_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _AOFC = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Each milk property below is checked only against its own bounds. No rule here ties
    ''' MilkProduction to the composition values.
    ''' </summary>
    Public Property MilkProduction() As Single
        Get
            Return _MilkProduction
        End Get
        Set(ByVal Value As Single)
            If Value < MilkProduction_MIN Or Value > MilkProduction_MAX Then
                ErrorMsg = "Invalid MilkProduction Value" & vbCrLf
                ErrorMsg &= "MilkProduction must be between " & MilkProduction_MIN & " and " & MilkProduction_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _MilkProduction = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Inclusive check against MilkFat_MIN and MilkFat_MAX.
    ''' </summary>
    Public Property MilkFat() As Single
        Get
            Return _MilkFat
        End Get
        Set(ByVal Value As Single)
            If Value < MilkFat_MIN Or Value > MilkFat_MAX Then
                ErrorMsg = "Invalid MilkFat Value" & vbCrLf
                ErrorMsg &= "MilkFat must be between " & MilkFat_MIN & " and " & MilkFat_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _MilkFat = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Inclusive check against MilkProtein_MIN and MilkProtein_MAX.
    ''' </summary>
    Public Property MilkProtein() As Single
        Get
            Return _MilkProtein
        End Get
        Set(ByVal Value As Single)
            If Value < MilkProtein_MIN Or Value > MilkProtein_MAX Then
                ErrorMsg = "Invalid MilkProtein Value" & vbCrLf
                ErrorMsg &= "MilkProtein must be between " & MilkProtein_MIN & " and " & MilkProtein_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _MilkProtein = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Inclusive check against MilkLactose_MIN and MilkLactose_MAX.
    ''' </summary>
    Public Property MilkLactose() As Single
        Get
            Return _MilkLactose
        End Get
        Set(ByVal Value As Single)
            If Value < MilkLactose_MIN Or Value > MilkLactose_MAX Then
                ErrorMsg = "Invalid MilkLactose Value" & vbCrLf
                ErrorMsg &= "MilkLactose must be between " & MilkLactose_MIN & " and " & MilkLactose_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _MilkLactose = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' An Integer property, so fractional input is converted to Integer before the range check
    ''' runs.
    ''' </summary>
    Public Property RelativeMilkProd() As Integer
        Get
            Return _RelativeMilkProd
        End Get
        Set(ByVal Value As Integer)
            If Value < RelativeMilkProd_MIN Or Value > RelativeMilkProd_MAX Then
                ErrorMsg = "Invalid RelativeMilkProd Value" & vbCrLf
                ErrorMsg &= "RelativeMilkProd must be between " & RelativeMilkProd_MIN & " and " & RelativeMilkProd_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _RelativeMilkProd = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Setting the 1-9 score also rewrites the 1-5 score as (v + 1) / 2. For example, 5 gives 3, 9
    ''' gives 5 and 1 gives 1.
    ''' </summary>
    Public Property BCS9() As Single
        Get
            Return _BCS9
        End Get
        Set(ByVal Value As Single)
            If Value < BCS9_MIN Or Value > BCS9_MAX Then
                ErrorMsg = "Invalid BCS9 Value" & vbCrLf
                ErrorMsg &= "BCS9 must be between " & BCS9_MIN & " and " & BCS9_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _BCS9 = Value
                ' Only the BCS9 bounds are checked. _BCS5 is written directly, so BCS5_MIN and
                ' BCS5_MAX are not applied on this path.
                _BCS5 = (Value + 1) / 2 '1-9 to 1-5
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is the inverse of the BCS9 conversion, so setting one and reading the other round-trips
    ''' exactly.
    ''' </summary>
    Public Property BCS5() As Single
        Get
            Return _BCS5
        End Get
        Set(ByVal Value As Single)
            If Value < BCS5_MIN Or Value > BCS5_MAX Then
                ErrorMsg = "Invalid BCS5 Value" & vbCrLf
                ErrorMsg &= "BCS5 must be between " & BCS5_MIN & " and " & BCS5_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _BCS5 = Value
                ' 2v - 1 maps 3 to 5 and 3.5 to 6. The BCS9 bounds are not checked when _BCS9 is
                ' written here.
                _BCS9 = 2 * Value - 1  '1-5 to 1-9
            End If
        End Set
    End Property

    ''' <summary>
    ''' Target scores follow the same two-way conversion as BCS9/BCS5. For example, a target of 7
    ''' stores 4 in _Target_BCS5.
    ''' </summary>
    Public Property Target_BCS9() As Single
        Get
            Return _Target_BCS9
        End Get
        Set(ByVal Value As Single)
            If Value < Target_BCS9_MIN Or Value > Target_BCS9_MAX Then
                ErrorMsg = "Invalid Target_BCS9 Value" & vbCrLf
                ErrorMsg &= "Target_BCS9 must be between " & Target_BCS9_MIN & " and " & Target_BCS9_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _Target_BCS9 = Value
                ' Only Target_BCS9 bounds are applied. The derived 1-5 target is stored without
                ' its own range check.
                _Target_BCS5 = (Value + 1) / 2  '1-9 to 1-5
            End If
        End Set
    End Property

    ''' <summary>
    ''' For example, a target of 4 on the 1-5 scale stores 7 in _Target_BCS9, since 2 * 4 - 1 = 7.
    ''' </summary>
    Public Property Target_BCS5() As Single
        Get
            Return _Target_BCS5
        End Get
        Set(ByVal Value As Single)
            If Value < Target_BCS5_MIN Or Value > Target_BCS5_MAX Then
                ErrorMsg = "Invalid Target_BCS5 Value" & vbCrLf
                ErrorMsg &= "Target_BCS5 must be between " & Target_BCS5_MIN & " and " & Target_BCS5_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _Target_BCS5 = Value
                _Target_BCS9 = 2 * Value - 1 '1-5 to 1-9
            End If
        End Set
    End Property

    ''' <summary>
    ''' Inclusive check against DaysToReachTargetBCS_MIN and DaysToReachTargetBCS_MAX. It is an
    ''' Integer, so partial days are converted before checking.
    ''' </summary>
    Public Property DaysToReachTargetBCS() As Integer
        Get
            Return _DaysToReachTargetBCS
        End Get
        Set(ByVal Value As Integer)
            If Value < DaysToReachTargetBCS_MIN Or Value > DaysToReachTargetBCS_MAX Then
                ErrorMsg = "Invalid DaysToReachTargetBCS Value" & vbCrLf
                ErrorMsg &= "DaysToReachTargetBCS must be between " & DaysToReachTargetBCS_MIN & " and " & DaysToReachTargetBCS_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _DaysToReachTargetBCS = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Free text with no validation.
    ''' </summary>
    Public Property BreedType() As String
        Get
            Return _BreedType
        End Get
        Set(ByVal Value As String)
            _BreedType = Value
        End Set
    End Property

    ''' <summary>
    ''' Any string is stored first. The Select only adds side effects for the two cross types, so
    ''' "Straightbred" and unknown values leave the breed slots untouched.
    ''' </summary>
    Public Property BreedingSystem() As String
        Get
            Return _BreedingSystem
        End Get
        Set(ByVal Value As String)
            _BreedingSystem = Value
            Select Case Value
                Case "Straightbred"
                Case "2-Way Cross"
                    ' An empty slot, meaning "-", "" or Nothing, is filled from Breed_1. A slot
                    ' that already names a breed is kept.
                    If _Breed_2 = "-" Or _Breed_2 = "" Then _Breed_2 = _Breed_1
                Case "3-Way Cross"
                    If _Breed_2 = "-" Or _Breed_2 = "" Then _Breed_2 = _Breed_1
                    ' This runs after Breed_2 has been filled, so it sees the new value. For
                    ' example, Breed_1 "A", Breed_2 "-" and Breed_3 "" become A, A, A.
                    If _Breed_3 = "-" Or _Breed_3 = "" Then _Breed_3 = _Breed_2
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Plain store. Changing Breed_1 after BreedingSystem does not re-run the slot filling, so
    ''' empty later slots stay empty until BreedingSystem is set again.
    ''' </summary>
    Public Property Breed_1() As String
        Get
            Return _Breed_1
        End Get
        Set(ByVal Value As String)
            _Breed_1 = Value
        End Set
    End Property

    ''' <summary>
    ''' Plain store with no check against BreedingSystem. "-" and "" count as empty slots for the
    ''' filling in BreedingSystem.
    ''' </summary>
    Public Property Breed_2() As String
        Get
            Return _Breed_2
        End Get
        Set(ByVal Value As String)
            _Breed_2 = Value
        End Set
    End Property

    ''' <summary>
    ''' Plain store. It is filled only when BreedingSystem is set to "3-Way Cross" while this slot
    ''' is "-" or empty.
    ''' </summary>
    Public Property Breed_3() As String
        Get
            Return _Breed_3
        End Get
        Set(ByVal Value As String)
            _Breed_3 = Value
        End Set
    End Property

    ''' <summary>
    ''' Free text with no validation.
    ''' </summary>
    Public Property Additive() As String
        Get
            Return _Additive
        End Get
        Set(ByVal Value As String)
            _Additive = Value
        End Set
    End Property

    ''' <summary>
    ''' Inclusive check against HairDepth_MIN and HairDepth_MAX.
    ''' </summary>
    Public Property HairDepth() As Single
        Get
            Return _HairDepth
        End Get
        Set(ByVal Value As Single)
            If Value < HairDepth_MIN Or Value > HairDepth_MAX Then
                ErrorMsg = "Invalid HairDepth Value" & vbCrLf
                ErrorMsg &= "HairDepth must be between " & HairDepth_MIN & " and " & HairDepth_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _HairDepth = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Stored as given, and no value is rejected.
    ''' </summary>
    Public Property CoatCondition() As String
        Get
            Return _CoatCondition
        End Get
        Set(ByVal Value As String)
            _CoatCondition = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored as given, and no value is rejected.
    ''' </summary>
    Public Property Panting() As String
        Get
            Return _Panting
        End Get
        Set(ByVal Value As String)
            _Panting = Value
        End Set
    End Property

    ''' <summary>
    ''' The current temperature has bounds separate from Prev_Temp, so the two are validated
    ''' independently.
    ''' </summary>
    Public Property Temp() As Single
        Get
            Return _Temp
        End Get
        Set(ByVal Value As Single)
            If Value < Temp_MIN Or Value > Temp_MAX Then
                ErrorMsg = "Invalid Temp Value" & vbCrLf
                ErrorMsg &= "Temp must be between " & Temp_MIN & " and " & Temp_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _Temp = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Checked against Prev_Temp_MIN and Prev_Temp_MAX, not Temp's bounds.
    ''' </summary>
    Public Property Prev_Temp() As Single
        Get
            Return _Prev_Temp
        End Get
        Set(ByVal Value As Single)
            If Value < Prev_Temp_MIN Or Value > Prev_Temp_MAX Then
                ErrorMsg = "Invalid Prev_Temp Value" & vbCrLf
                ErrorMsg &= "Prev_Temp must be between " & Prev_Temp_MIN & " and " & Prev_Temp_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _Prev_Temp = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Inclusive check against RH_MIN and RH_MAX.
    ''' </summary>
    Public Property RH() As Single
        Get
            Return _RH
        End Get
        Set(ByVal Value As Single)
            If Value < RH_MIN Or Value > RH_MAX Then
                ErrorMsg = "Invalid RH Value" & vbCrLf
                ErrorMsg &= "RH must be between " & RH_MIN & " and " & RH_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _RH = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses its own Prev_RH bounds, independent of RH.
    ''' </summary>
    Public Property Prev_RH() As Single
        Get
            Return _Prev_RH
        End Get
        Set(ByVal Value As Single)
            If Value < Prev_RH_MIN Or Value > Prev_RH_MAX Then
                ErrorMsg = "Invalid Prev_RH Value" & vbCrLf
                ErrorMsg &= "Prev_RH must be between " & Prev_RH_MIN & " and " & Prev_RH_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _Prev_RH = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Inclusive check against Wind_MIN and Wind_MAX.
    ''' </summary>
    Public Property Wind() As Single
        Get
            Return _Wind
        End Get
        Set(ByVal Value As Single)
            If Value < Wind_MIN Or Value > Wind_MAX Then
                ErrorMsg = "Invalid Wind Value" & vbCrLf
                ErrorMsg &= "Wind must be between " & Wind_MIN & " and " & Wind_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _Wind = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses its own Prev_Wind bounds, independent of Wind.
    ''' </summary>
    Public Property Prev_Wind() As Single
        Get
            Return _Prev_Wind
        End Get
        Set(ByVal Value As Single)
            If Value < Prev_Wind_MIN Or Value > Prev_Wind_MAX Then
                ErrorMsg = "Invalid Prev_Wind Value" & vbCrLf
                ErrorMsg &= "Prev_Wind must be between " & Prev_Wind_MIN & " and " & Prev_Wind_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _Prev_Wind = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Inclusive check against HrsInSun_MIN and HrsInSun_MAX.
    ''' </summary>
    Public Property HrsInSun() As Single
        Get
            Return _HrsInSun
        End Get
        Set(ByVal Value As Single)
            If Value < HrsInSun_MIN Or Value > HrsInSun_MAX Then
                ErrorMsg = "Invalid HrsInSun Value" & vbCrLf
                ErrorMsg &= "HrsInSun must be between " & HrsInSun_MIN & " and " & HrsInSun_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _HrsInSun = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses its own Prev_HrsInSun bounds, independent of HrsInSun.
    ''' </summary>
    Public Property Prev_HrsInSun() As Single
        Get
            Return _Prev_HrsInSun
        End Get
        Set(ByVal Value As Single)
            If Value < Prev_HrsInSun_MIN Or Value > Prev_HrsInSun_MAX Then
                ErrorMsg = "Invalid Prev_HrsInSun Value" & vbCrLf
                ErrorMsg &= "Prev_HrsInSun must be between " & Prev_HrsInSun_MIN & " and " & Prev_HrsInSun_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _Prev_HrsInSun = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' A Boolean flag, stored without checks.
    ''' </summary>
    Public Property StormExposure() As Boolean
        Get
            Return _StormExposure
        End Get
        Set(ByVal Value As Boolean)
            _StormExposure = Value
        End Set
    End Property

    ''' <summary>
    ''' Inclusive check against MinNightTemp_MIN and MinNightTemp_MAX.
    ''' </summary>
    Public Property MinNightTemp() As Single
        Get
            Return _MinNightTemp
        End Get
        Set(ByVal Value As Single)
            If Value < MinNightTemp_MIN Or Value > MinNightTemp_MAX Then
                ErrorMsg = "Invalid MinNightTemp Value" & vbCrLf
                ErrorMsg &= "MinNightTemp must be between " & MinNightTemp_MIN & " and " & MinNightTemp_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _MinNightTemp = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Inclusive check against HrsStanding_MIN and HrsStanding_MAX.
    ''' </summary>
    Public Property HrsStanding() As Single
        Get
            Return _HrsStanding
        End Get
        Set(ByVal Value As Single)
            If Value < HrsStanding_MIN Or Value > HrsStanding_MAX Then
                ErrorMsg = "Invalid HrsStanding Value" & vbCrLf
                ErrorMsg &= "HrsStanding must be between " & HrsStanding_MIN & " and " & HrsStanding_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _HrsStanding = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' An Integer count, checked inclusively against NumPositionChanges_MIN and
    ''' NumPositionChanges_MAX.
    ''' </summary>
    Public Property NumPositionChanges() As Integer
        Get
            Return _NumPositionChanges
        End Get
        Set(ByVal Value As Integer)
            If Value < NumPositionChanges_MIN Or Value > NumPositionChanges_MAX Then
                ErrorMsg = "Invalid NumPositionChanges Value" & vbCrLf
                ErrorMsg &= "NumPositionChanges must be between " & NumPositionChanges_MIN & " and " & NumPositionChanges_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _NumPositionChanges = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Checked independently of SlopedDistance; no combined total is enforced here.
    ''' </summary>
    Public Property FlatDistance() As Single
        Get
            Return _FlatDistance
        End Get
        Set(ByVal Value As Single)
            If Value < FlatDistance_MIN Or Value > FlatDistance_MAX Then
                ErrorMsg = "Invalid FlatDistance Value" & vbCrLf
                ErrorMsg &= "FlatDistance must be between " & FlatDistance_MIN & " and " & FlatDistance_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _FlatDistance = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Inclusive check against SlopedDistance_MIN and SlopedDistance_MAX.
    ''' </summary>
    Public Property SlopedDistance() As Single
        Get
            Return _SlopedDistance
        End Get
        Set(ByVal Value As Single)
            If Value < SlopedDistance_MIN Or Value > SlopedDistance_MAX Then
                ErrorMsg = "Invalid SlopedDistance Value" & vbCrLf
                ErrorMsg &= "SlopedDistance must be between " & SlopedDistance_MIN & " and " & SlopedDistance_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _SlopedDistance = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Inclusive check against MudDepth_MIN and MudDepth_MAX.
    ''' </summary>
    Public Property MudDepth() As Single
        Get
            Return _MudDepth
        End Get
        Set(ByVal Value As Single)
            If Value < MudDepth_MIN Or Value > MudDepth_MAX Then
                ErrorMsg = "Invalid MudDepth Value" & vbCrLf
                ErrorMsg &= "MudDepth must be between " & MudDepth_MIN & " and " & MudDepth_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _MudDepth = Value
            End If
        End Set
    End Property


    ''' <summary>
    ''' A Boolean flag, stored without checks.
    ''' </summary>
    Public Property Scale_Weight() As Boolean
        Get
            Return _Scale_Weight
        End Get
        Set(ByVal Value As Boolean)
            _Scale_Weight = Value
        End Set
    End Property

    ''' <summary>
    ''' Input is normalised to one of three fixed strings: "Use Target SWG", "Use Inputted ADG" or
    ''' "Use Period In/Out".
    ''' </summary>
    Public Property HowToComputeGain() As String
        Get
            Return _HowToComputeGain
        End Get
        Set(ByVal Value As String)
            ' "SWG" is tested before "ADG", so text containing both is treated as SWG. For
            ' Growing/Finishing animals an SWG request becomes "Use Inputted ADG" instead.
            If InStr(Value, "SWG") > 0 Then
                If _AnimalType <> "Growing/Finishing" Then
                    _HowToComputeGain = "Use Target SWG"
                Else
                    _HowToComputeGain = "Use Inputted ADG"
                End If
            ElseIf InStr(Value, "ADG") > 0 Then
                _HowToComputeGain = "Use Inputted ADG"
            Else
                ' Text with neither keyword, including "", falls back by type. Replacement Heifer
                ' and Growing/Finishing get "Use Period In/Out", and every other type, or no type
                ' yet, gets "Use Inputted ADG". Later changes to AnimalType do not recompute this.
                Select Case _AnimalType
                    Case "Replacement Heifer", "Growing/Finishing"
                        _HowToComputeGain = "Use Period In/Out"
                    Case Else
                        _HowToComputeGain = "Use Inputted ADG"
                End Select
            End If
        End Set
    End Property

    ''' <summary>
    ''' Setting MeanSBW also sets _MeanFBW to the value divided by 0.96. For example, 480 gives 500.
    ''' </summary>
    Public Property MeanSBW() As Single
        Get
            Return _MeanSBW
        End Get
        Set(ByVal Value As Single)
            If Value < MeanSBW_MIN Or Value > MeanSBW_MAX Then
                ErrorMsg = "Invalid MeanSBW Value" & vbCrLf
                ErrorMsg &= "MeanSBW must be between " & MeanSBW_MIN & " and " & MeanSBW_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _MeanSBW = Value
                ' Only MeanSBW's bounds are checked. The derived _MeanFBW is stored even if it
                ' lies outside MeanFBW_MIN to MeanFBW_MAX.
                _MeanFBW = Value / 0.96 'SBW to FBW
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is the inverse of MeanSBW, so 500 stores 500 here and 480 in _MeanSBW.
    ''' </summary>
    Public Property MeanFBW() As Single
        Get
            Return _MeanFBW
        End Get
        Set(ByVal Value As Single)
            If Value < MeanFBW_MIN Or Value > MeanFBW_MAX Then
                ErrorMsg = "Invalid MeanFBW Value" & vbCrLf
                ErrorMsg &= "MeanFBW must be between " & MeanFBW_MIN & " and " & MeanFBW_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _MeanFBW = Value
                ' The MeanSBW bounds are not applied to this derived value.
                _MeanSBW = 0.96 * Value 'FBW to SBW
            End If
        End Set
    End Property


#End Region

End Class
