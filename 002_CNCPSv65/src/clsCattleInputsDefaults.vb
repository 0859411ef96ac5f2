Option Strict Off
Option Explicit On

''' <summary>
''' Holds one animal group's inputs, with a lower and upper limit for each. Every validated setter
''' compares the incoming value with its pair of limit fields. If the value is outside them, the
''' setter puts a message in ErrorMsg and throws ApplicationException, and the stored value stays as
''' it was. The limits depend on the animal type. The constructor and the AnimalType setter load
''' them through SetMinMaxValues, so a range check is only as good as the last type loaded.
''' </summary>
Public Class clsCattleInputsDefaults
#Region "   Properties/Methods"

#Region " All Attributes for an Animal Group"

    'Properties for All Animal Groups
    Public Property SolutionLevel() As String
        Get
            Return _SolutionLevel
        End Get
        Set(ByVal Value As String)
            ' InStr is case-sensitive here and returns 0 for an empty or Nothing string. Any text
            ' containing "One" or the digit "1" is stored as "Level 1", and everything else
            ' becomes "Level 2". The stored strings round-trip: "Level 1" contains "1" and "Level
            ' 2" does not.
            If InStr(Value, "One") > 0 Or InStr(Value, "1") > 0 Then
                _SolutionLevel = "Level 1"
            Else
                ' This is also the fallback for empty or unrecognised input, which is why the
                ' constructor's default of "Level 2" matches what an unknown string produces.
                _SolutionLevel = "Level 2"
            End If
        End Set
    End Property
    ''' <summary>
    ''' Only the six exact, case-sensitive strings listed below are accepted. The same strings drive
    ''' the Select Case blocks in the constructor, in SetMinMaxValues and in HowToComputeGain, so a
    ''' new type must be added in all of those places.
    ''' </summary>
    Public Property AnimalType() As String
        Get
            Return _AnimalType
        End Get
        Set(ByVal Value As String)
            Select Case Value
                Case "Lactating Dairy Cow", "Lactating Beef Cow", "Replacement Heifer", "Dry Cow", "Dual Purpose", "Growing/Finishing"
                    _AnimalType = Value

                    ' Changing the type reloads every per-type limit but leaves the stored values
                    ' alone. A value accepted under the old type can therefore sit outside the new
                    ' range until its setter is called again.
                    SetMinMaxValues(_AnimalType)
                Case Else
                    ' Nothing is stored when the type is rejected, so the previous type and its
                    ' limits stay in force after the exception.
                    ErrorMsg = "Invalid Animal Type"
                    Throw New System.ApplicationException(ErrorMsg)
            End Select
        End Set
    End Property

    'Properties for All but Growing Dairy
    Public Property Age() As Single
        Get
            Return _Age
        End Get
        Set(ByVal Value As Single)
            ' Age limits come from SetMinMaxValues. For example, they are 18 to 240 for cows and
            ' dual purpose, 1 to 240 for replacement heifers and 2 to 240 for growing/finishing. A
            ' heifer of age 9 passes, while a lactating cow of age 9 throws.
            If Value < Age_MIN Or Value > Age_MAX Then
                ErrorMsg = "Invalid Age Value" & vbNewLine
                ErrorMsg &= "Age must be between " & Age_MIN & " and " & Age_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _Age = Value
            End If
        End Set
    End Property

#End Region

#Region " Dairy Cow"

    'Properties for Lactating and Dry Cows
    Public Property DaysPreg() As Integer
        Get
            Return _DaysPreg
        End Get
        Set(ByVal Value As Integer)
            ' Every type allows 0 to 290 except growing/finishing, where both limits are 0, so
            ' only 0 is accepted for that group.
            If Value < DaysPreg_MIN Or Value > DaysPreg_MAX Then
                ErrorMsg = "Invalid DaysPreg Value" & vbNewLine
                ErrorMsg &= "DaysPreg must be between " & DaysPreg_MIN & " and " & DaysPreg_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _DaysPreg = Value
            End If
        End Set
    End Property

    Public Property DaysSinceCalving() As Integer
        Get
            Return _DaysSinceCalving
        End Get
        Set(ByVal Value As Integer)
            ' Lactating dairy and beef cows need at least 1 day. Dry cows and dual purpose allow 0
            ' to 730. Replacement heifers and growing/finishing have both limits at 0, so any
            ' nonzero value throws for them.
            If Value < DaysSinceCalving_MIN Or Value > DaysSinceCalving_MAX Then
                ErrorMsg = "Invalid DaysSinceCalving Value" & vbNewLine
                ErrorMsg &= "DaysSinceCalving must be between " & DaysSinceCalving_MIN & " and " & DaysSinceCalving_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _DaysSinceCalving = Value
            End If
        End Set
    End Property

    'Properties for Only Lactating Cows
    Public Property CalvingInterval() As Integer
        Get
            Return _CalvingInterval
        End Get
        Set(ByVal Value As Integer)
            ' The range is 9 to 60 for cows and dual purpose. For heifers and growing/finishing
            ' the lower limit drops to 0, which is what lets the growing/finishing default of 0
            ' pass if it is set again through this property.
            If Value < CalvingInterval_MIN Or Value > CalvingInterval_MAX Then
                ErrorMsg = "Invalid CalvingInterval Value" & vbNewLine
                ErrorMsg &= "CalvingInterval must be between " & CalvingInterval_MIN & " and " & CalvingInterval_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _CalvingInterval = Value
            End If
        End Set
    End Property

    Public Property CBW() As Single
        Get
            Return _CBW
        End Get
        Set(ByVal Value As Single)
            ' Every group except growing/finishing allows 20 to 75. Growing/finishing has both
            ' limits at 0, so only 0 passes, which matches its constructor default.
            If Value < CBW_MIN Or Value > CBW_MAX Then
                ErrorMsg = "Invalid CBW Value" & vbNewLine
                ErrorMsg &= "CBW must be between " & CBW_MIN & " and " & CBW_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _CBW = Value
            End If
        End Set
    End Property

    Public Property AOFC() As Single
        Get
            Return _AOFC
        End Get
        Set(ByVal Value As Single)
            ' The range is 15 to 72 for every group except growing/finishing, where it collapses
            ' to exactly 0, the same pattern as CBW.
            If Value < AOFC_MIN Or Value > AOFC_MAX Then
                ErrorMsg = "Invalid AOFC Value" & vbNewLine
                ErrorMsg &= "AOFC must be between " & AOFC_MIN & " and " & AOFC_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _AOFC = Value
            End If
        End Set
    End Property

    Public Property MilkProduction() As Single
        Get
            Return _MilkProduction
        End Get
        Set(ByVal Value As Single)
            ' Dry cows, replacement heifers and growing/finishing have a maximum of 0, so only 0
            ' is accepted for them. Lactating cows and dual purpose allow 0 to 200.
            If Value < MilkProduction_MIN Or Value > MilkProduction_MAX Then
                ErrorMsg = "Invalid MilkProduction Value" & vbNewLine
                ErrorMsg &= "MilkProduction must be between " & MilkProduction_MIN & " and " & MilkProduction_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _MilkProduction = Value
            End If
        End Set
    End Property

    Public Property MilkFat() As Single
        Get
            Return _MilkFat
        End Get
        Set(ByVal Value As Single)
            If Value < MilkFat_MIN Or Value > MilkFat_MAX Then
                ErrorMsg = "Invalid MilkFat Value" & vbNewLine
                ErrorMsg &= "MilkFat must be between " & MilkFat_MIN & " and " & MilkFat_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _MilkFat = Value
            End If
        End Set
    End Property

    Public Property MilkProtein() As Single
        Get
            Return _MilkProtein
        End Get
        Set(ByVal Value As Single)
            If Value < MilkProtein_MIN Or Value > MilkProtein_MAX Then
                ErrorMsg = "Invalid MilkProtein Value" & vbNewLine
                ErrorMsg &= "MilkProtein must be between " & MilkProtein_MIN & " and " & MilkProtein_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _MilkProtein = Value
            End If
        End Set
    End Property

    Public Property MilkLactose() As Single
        Get
            Return _MilkLactose
        End Get
        Set(ByVal Value As Single)
            If Value < MilkLactose_MIN Or Value > MilkLactose_MAX Then
                ErrorMsg = "Invalid MilkLactose Value" & vbNewLine
                ErrorMsg &= "MilkLactose must be between " & MilkLactose_MIN & " and " & MilkLactose_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _MilkLactose = Value
            End If
        End Set
    End Property

    Public Property RelativeMilkProduction() As Integer
        Get
            Return _RelativeMilkProduction
        End Get
        Set(ByVal Value As Integer)
            ' The limits are fixed constants (1 to 5) shared by every animal type. SetMinMaxValues
            ' never touches them.
            If Value < RelativeMilkProd_MIN Or Value > RelativeMilkProd_MAX Then
                ErrorMsg = "Invalid RelativeMilkProduction Value" & vbNewLine
                ErrorMsg &= "RelativeMilkProduction must be between " & RelativeMilkProd_MIN & " and " & RelativeMilkProd_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _RelativeMilkProduction = Value
            End If
        End Set
    End Property

#End Region

#Region " Beef Cow"

    'Properties for Beef Cow
    Public Property BCS9() As Single
        Get
            Return _BCS9
        End Get
        Set(ByVal Value As Single)
            ' The 9-point limits are constants (1 to 9) and do not vary with animal type.
            If Value < BCS9_MIN Or Value > BCS9_MAX Then
                ErrorMsg = "Invalid BCS9 Value" & vbNewLine
                ErrorMsg &= "BCS9 must be between " & BCS9_MIN & " and " & BCS9_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _BCS9 = Value
                ' This keeps the 5-point score in step with the 9-point score: BCS5 = (BCS9 + 1) /
                ' 2. For example, 9 gives 5, 5 gives 3 and 6 gives 3.5. The mapping takes the 1 to
                ' 9 range exactly onto 1 to 5, so the derived value needs no check of its own.
                _BCS5 = (Value + 1) / 2
            End If
        End Set
    End Property

    Public Property BCS5() As Single
        Get
            Return _BCS5
        End Get
        Set(ByVal Value As Single)
            ' This is the mirror of BCS9. Either property can be set and both backing fields stay
            ' consistent, because each setter writes its partner directly instead of calling the
            ' partner's setter.
            If Value < BCS5_MIN Or Value > BCS5_MAX Then
                ErrorMsg = "Invalid BCS5 Value" & vbNewLine
                ErrorMsg &= "BCS5 must be between " & BCS5_MIN & " and " & BCS5_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _BCS5 = Value
                ' The inverse mapping is BCS9 = 2 × BCS5 − 1. For example, 3 gives 5 and 4.5 gives
                ' 8. Using the partner field rather than the BCS9 property avoids a second range
                ' check and a loop of setters.
                _BCS9 = Value * 2 - 1
            End If
        End Set
    End Property


    'Properties for All but Beef Cow
    Public Property Target_BCS9() As Single
        Get
            Return _Target_BCS9
        End Get
        Set(ByVal Value As Single)
            ' The target score uses the same fixed 1 to 9 constants and the same paired-update
            ' scheme as BCS9/BCS5. Setting the target leaves the current score untouched.
            If Value < Target_BCS9_MIN Or Value > Target_BCS9_MAX Then
                ErrorMsg = "Invalid Target_BCS9 Value" & vbNewLine
                ErrorMsg &= "Target_BCS9 must be between " & Target_BCS9_MIN & " and " & Target_BCS9_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _Target_BCS9 = Value
                ' The 5-point target is derived as (Target_BCS9 + 1) / 2, so a target of 7 on the
                ' 9-point scale is stored as 4.
                _Target_BCS5 = (Value + 1) / 2
            End If
        End Set
    End Property

    Public Property Target_BCS5() As Single
        Get
            Return _Target_BCS5
        End Get
        Set(ByVal Value As Single)
            If Value < Target_BCS5_MIN Or Value > Target_BCS5_MAX Then
                ErrorMsg = "Invalid Target_BCS5 Value" & vbNewLine
                ErrorMsg &= "Target_BCS5 must be between " & Target_BCS5_MIN & " and " & Target_BCS5_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _Target_BCS5 = Value
                ' The inverse is 2 × Target_BCS5 − 1, so 3.5 gives 6. The 9-point field is written
                ' directly and not re-checked.
                _Target_BCS9 = Value * 2 - 1
            End If
        End Set
    End Property

    Public Property DaysToReachTargetBCS() As Integer
        Get
            Return _DaysToReachTargetBCS
        End Get
        Set(ByVal Value As Integer)
            ' The limits of 0 to 1095 days are declared once at field level and are never changed
            ' by SetMinMaxValues, so every animal type shares them.
            If Value < DaysToReachTargetBCS_MIN Or Value > DaysToReachTargetBCS_MAX Then
                ErrorMsg = "Invalid DaysToReachTargetBCS Value" & vbNewLine
                ErrorMsg &= "DaysToReachTargetBCS must be between " & DaysToReachTargetBCS_MIN & " and " & DaysToReachTargetBCS_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _DaysToReachTargetBCS = Value
            End If
        End Set
    End Property

#End Region

#Region " Breed"

    ''' <summary>
    ''' The breed and breeding-system strings are stored as given, with no check against any list.
    ''' The constructor fills them with per-type defaults, and "-" marks an unused breed slot.
    ''' </summary>
    Public Property BreedType() As String
        Get
            Return _BreedType
        End Get
        Set(ByVal Value As String)
            _BreedType = Value
        End Set
    End Property

    Public Property BreedingSystem() As String
        Get
            Return _BreedingSystem
        End Get
        Set(ByVal Value As String)
            _BreedingSystem = Value
        End Set
    End Property

    Public Property Breed_1() As String
        Get
            Return _Breed_1
        End Get
        Set(ByVal Value As String)
            _Breed_1 = Value
        End Set
    End Property
    Public Property Breed_2() As String
        Get
            Return _Breed_2
        End Get
        Set(ByVal Value As String)
            _Breed_2 = Value
        End Set
    End Property
    Public Property Breed_3() As String
        Get
            Return _Breed_3
        End Get
        Set(ByVal Value As String)
            _Breed_3 = Value
        End Set
    End Property

#End Region

#Region " Additive"
    ''' <summary>
    ''' Any string is accepted. The constructor starts it at "None".
    ''' </summary>
    Public Property Additive() As String
        Get
            Return _Additive
        End Get
        Set(ByVal Value As String)
            _Additive = Value
        End Set
    End Property
#End Region

#Region " Acclimation/Adaptation"

    'Properties for All Animal Groups
    Public Property HairDepth() As Single
        Get
            Return _HairDepth
        End Get
        Set(ByVal Value As Single)
            ' Hair depth limits are constants (0 to 10) and are the same for all types.
            If Value < HairDepth_MIN Or Value > HairDepth_MAX Then
                ErrorMsg = "Invalid HairDepth Value" & vbNewLine
                ErrorMsg &= "HairDepth must be between " & HairDepth_MIN & " and " & HairDepth_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _HairDepth = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is stored without validation. The constructor's default is "Clean and Dry".
    ''' </summary>
    Public Property CoatCondition() As String
        Get
            Return _CoatCondition
        End Get
        Set(ByVal Value As String)
            _CoatCondition = Value
        End Set
    End Property

#End Region

#Region " Environment"

    'Properties for All Animal Groups
    Public Property Panting() As String
        Get
            Return _Panting
        End Get
        Set(ByVal Value As String)
            ' This is stored without validation, starting as "None" from the constructor.
            _Panting = Value
        End Set
    End Property


#End Region

#Region " Body Weight & Condition"

    'Properties for All Animal Groups
    Public Property ScaleWeight() As Boolean
        Get
            Return _ScaleWeight
        End Get
        Set(ByVal Value As Boolean)
            ' This is a plain flag with no cross-checks. Note that the constructor sets it False
            ' only for growing/finishing.
            _ScaleWeight = Value
        End Set
    End Property

    ''' <summary>
    ''' The stored value is always one of three normalised strings: "Use Target SWG", "Use Inputted
    ''' ADG" or "Use Period In/Out". The result depends on _AnimalType, so the animal type must
    ''' already be set when this is assigned. Otherwise the outcome reflects the old type.
    ''' </summary>
    Public Property HowToComputeGain() As String
        Get
            Return _HowToComputeGain
        End Get
        Set(ByVal Value As String)
            ' "SWG" is tested before "ADG", so a string containing both is treated as an SWG
            ' request.
            If InStr(Value, "SWG") > 0 Then
                ' Growing/finishing cannot use a target SWG. For example, setting "Use Target SWG"
                ' on a growing/finishing animal stores "Use Inputted ADG" instead.
                If _AnimalType <> "Growing/Finishing" Then
                    _HowToComputeGain = "Use Target SWG"
                Else
                    _HowToComputeGain = "Use Inputted ADG"
                End If
            ElseIf InStr(Value, "ADG") > 0 Then
                _HowToComputeGain = "Use Inputted ADG"
            Else
                ' Any other string, such as "Use Period In/Out" or an empty string, is treated as
                ' a period-based request. Only replacement heifers and growing/finishing keep it;
                ' every other type falls back to inputted ADG.
                Select Case _AnimalType
                    Case "Replacement Heifer", "Growing/Finishing"
                        _HowToComputeGain = "Use Period In/Out"
                    Case Else
                        _HowToComputeGain = "Use Inputted ADG"
                End Select
            End If
        End Set
    End Property

    Public Property MeanSBW() As Single
        Get
            Return _MeanSBW
        End Get
        Set(ByVal Value As Single)
            ' After the range check, the full-weight partner is derived as SBW / 0.96. For
            ' example, 675 gives about 703.1. The partner field is written directly, so its own
            ' limits are not applied.
            If Value < MeanSBW_MIN Or Value > MeanSBW_MAX Then
                ErrorMsg = "Invalid MeanSBW Value" & vbNewLine
                ErrorMsg &= "MeanSBW must be between " & MeanSBW_MIN & " and " & MeanSBW_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _MeanSBW = Value
                _MeanFBW = Value / 0.96
            End If
        End Set
    End Property

    Public Property MeanFBW() As Single
        Get
            Return _MeanFBW
        End Get
        Set(ByVal Value As Single)
            ' The full-weight limits are set slightly above SBW / 0.96 of the shrunk limits. For
            ' example, 200 / 0.96 is about 208.3 and 1500 / 0.96 is 1562.5, which becomes 208 and
            ' 1563 here.
            If Value < MeanFBW_MIN Or Value > MeanFBW_MAX Then
                ErrorMsg = "Invalid MeanFBW Value" & vbNewLine
                ErrorMsg &= "MeanFBW must be between " & MeanFBW_MIN & " and " & MeanFBW_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _MeanFBW = Value
                ' Shrunk weight is taken as 96% of full weight, the inverse of the SBW setter, so
                ' setting either property keeps the pair consistent.
                _MeanSBW = 0.96 * Value
            End If
        End Set
    End Property

    Public Property MatureSBW() As Single
        Get
            Return _MatureSBW
        End Get
        Set(ByVal Value As Single)
            ' Mature weight uses the same limits and the same 0.96 pairing as the mean weight. For
            ' example, 718 gives a full weight of about 747.9.
            If Value < MatureSBW_MIN Or Value > MatureSBW_MAX Then
                ErrorMsg = "Invalid MatureSBW Value" & vbNewLine
                ErrorMsg &= "MatureSBW must be between " & MatureSBW_MIN & " and " & MatureSBW_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _MatureSBW = Value
                _MatureFBW = Value / 0.96
            End If
        End Set
    End Property

    Public Property MatureFBW() As Single
        Get
            Return _MatureFBW
        End Get
        Set(ByVal Value As Single)
            If Value < MatureFBW_MIN Or Value > MatureFBW_MAX Then
                ErrorMsg = "Invalid MatureFBW Value" & vbNewLine
                ErrorMsg &= "MatureFBW must be between " & MatureFBW_MIN & " and " & MatureFBW_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _MatureFBW = Value
                ' For example, a mature full weight of 748 gives a shrunk weight of 718.08.
                _MatureSBW = 0.96 * Value
            End If
        End Set
    End Property

    Public Property PeriodInSBW() As Single
        Get
            Return _PeriodInSBW
        End Get
        Set(ByVal Value As Single)
            ' The starting weight for the period is checked against its own limits. It is also the
            ' floor that PeriodOutSBW compares against, so it should be set before the end weight.
            If Value < PeriodInSBW_MIN Or Value > PeriodInSBW_MAX Then
                ErrorMsg = "Invalid PeriodInSBW Value" & vbNewLine
                ErrorMsg &= "PeriodInSBW must be between " & PeriodInSBW_MIN & " and " & PeriodInSBW_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _PeriodInSBW = Value
                _PeriodInFBW = Value / 0.96
            End If
        End Set
    End Property

    Public Property PeriodOutSBW() As Single
        Get
            Return _PeriodOutSBW
        End Get
        Set(ByVal Value As Single)
            ' An end weight below the current start weight is not rejected. It is raised to the
            ' start weight, with no exception and no range check. For example, with a start of
            ' 350, setting 340 stores 350 and a full weight of about 364.6.
            If Value < PeriodInSBW Then
                _PeriodOutSBW = PeriodInSBW
                _PeriodOutFBW = _PeriodOutSBW / 0.96
            ElseIf Value < PeriodOutSBW_MIN Or Value > PeriodOutSBW_MAX Then
                ErrorMsg = "Invalid PeriodOutSBW Value" & vbNewLine
                ErrorMsg &= "PeriodOutSBW must be between " & PeriodOutSBW_MIN & " and " & PeriodOutSBW_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _PeriodOutSBW = Value
                _PeriodOutFBW = Value / 0.96
            End If

        End Set
    End Property

    Public Property PeriodInFBW() As Single
        Get
            Return _PeriodInFBW
        End Get
        Set(ByVal Value As Single)
            ' This sets the full-weight start for the period and derives the shrunk start at 0.96
            ' × FBW. For example, 677 gives 649.92. That shrunk value then becomes the floor for
            ' PeriodOutSBW.
            If Value < PeriodInFBW_MIN Or Value > PeriodInFBW_MAX Then
                ErrorMsg = "Invalid PeriodInFBW Value" & vbNewLine
                ErrorMsg &= "PeriodInFBW must be between " & PeriodInFBW_MIN & " and " & PeriodInFBW_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _PeriodInFBW = Value
                _PeriodInSBW = 0.96 * Value
            End If
        End Set
    End Property

    Public Property PeriodOutFBW() As Single
        Get
            Return _PeriodOutFBW
        End Get
        Set(ByVal Value As Single)
            ' This is the full-weight version of the clamp in PeriodOutSBW. Anything below the
            ' current start full weight is raised to it, and the shrunk end weight is recomputed
            ' as 0.96 times that.
            If Value < PeriodInFBW Then
                _PeriodOutFBW = PeriodInFBW
                _PeriodOutSBW = 0.96 * _PeriodOutFBW
            ElseIf Value < PeriodOutFBW_MIN Or Value > PeriodOutFBW_MAX Then
                ErrorMsg = "Invalid PeriodOutFBW Value" & vbNewLine
                ErrorMsg &= "PeriodOutFBW must be between " & PeriodOutFBW_MIN & " and " & PeriodOutFBW_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _PeriodOutFBW = Value
                _PeriodOutSBW = 0.96 * Value
            End If
        End Set
    End Property

    Public Property FinalSBW() As Single
        Get
            Return _FinalSBW
        End Get
        Set(ByVal Value As Single)
            ' The final weight uses the same per-type limits as the other shrunk weights (200 to
            ' 1500, or 50 to 1500 for heifers and growing/finishing), with the full weight derived
            ' as SBW / 0.96.
            If Value < FinalSBW_MIN Or Value > FinalSBW_MAX Then
                ErrorMsg = "Invalid FinalSBW Value" & vbNewLine
                ErrorMsg &= "FinalSBW must be between " & FinalSBW_MIN & " and " & FinalSBW_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _FinalSBW = Value
                _FinalFBW = Value / 0.96
            End If
        End Set
    End Property

    Public Property FinalFBW() As Single
        Get
            Return _FinalFBW
        End Get
        Set(ByVal Value As Single)
            If Value < FinalFBW_MIN Or Value > FinalFBW_MAX Then
                ErrorMsg = "Invalid FinalFBW Value" & vbNewLine
                ErrorMsg &= "FinalFBW must be between " & FinalFBW_MIN & " and " & FinalFBW_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _FinalFBW = Value
                ' For example, a final full weight of 677 gives a shrunk weight of 649.92.
                _FinalSBW = 0.96 * Value
            End If
        End Set
    End Property

    Public Property DaysInPeriod() As Integer
        Get
            Return _DaysInPeriod
        End Get
        Set(ByVal Value As Integer)
            ' Every type shares 1 to 365 days, so 0 throws. The constructor default of 1 is the
            ' smallest legal period.
            If Value < DaysInPeriod_MIN Or Value > DaysInPeriod_MAX Then
                ErrorMsg = "Invalid DaysInPeriod Value" & vbNewLine
                ErrorMsg &= "DaysInPeriod must be between " & DaysInPeriod_MIN & " and " & DaysInPeriod_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _DaysInPeriod = Value
            End If
        End Set
    End Property

    Public Property ADG() As Single
        Get
            Return _ADG
        End Get
        Set(ByVal Value As Single)
            ' Every type shares the range 0 to 5. ADG is stored as given; no weight field is
            ' recalculated from it here.
            If Value < ADG_MIN Or Value > ADG_MAX Then
                ErrorMsg = "Invalid ADG Value" & vbNewLine
                ErrorMsg &= "ADG must be between " & ADG_MIN & " and " & ADG_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _ADG = Value
            End If
        End Set
    End Property

    Public Property FinalBodyFat() As Single
        Get
            Return _FinalBodyFat
        End Get
        Set(ByVal Value As Single)
            ' These limits are declared once at field level and are never reloaded by
            ' SetMinMaxValues, so every animal type shares them.
            If Value < FinalBodyFat_MIN Or Value > FinalBodyFat_MAX Then
                ErrorMsg = "Invalid FinalBodyFat Value" & vbNewLine
                ErrorMsg &= "FinalBodyFat must be between " & FinalBodyFat_MIN & " and " & FinalBodyFat_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _FinalBodyFat = Value
            End If
        End Set
    End Property

#End Region

    ''' <summary>
    ''' The constructor loads the limits first and then writes per-type defaults straight into the
    ''' backing fields, bypassing the setters. An unrecognised AT is not rejected here: no limits
    ''' are loaded, so they all stay at 0, the type-specific defaults are skipped, and later setters
    ''' reject any nonzero value.
    ''' </summary>
    Public Sub New(ByVal AT As String)
        SetMinMaxValues(AT)
        'Initialize some properties that are the same for all cattle types
        _AnimalType = AT
        ' These common defaults apply to every type. They describe a mid-scale body condition (3
        ' of 5 and 5 of 9, consistent with the BCS conversion) reached over 100 days.
        _SolutionLevel = "Level 2"
        _BCS5 = 3
        _BCS9 = 5
        _Target_BCS5 = 3
        _Target_BCS9 = 5
        _DaysToReachTargetBCS = 100

        _Additive = "None"

        _HairDepth = 0.6
        _CoatCondition = "Clean and Dry"
        _Panting = "None"

        ' The default is True here, and the growing/finishing branch below overrides it to False.
        _ScaleWeight = True

        ' Each branch fills every type-specific field so that nothing is left at its zero default.
        ' The weight pairs are rounded, so they only approximately follow the 0.96 ratio used by
        ' the setters. For example, 650 / 0.96 is about 677.08, stored here as 677.
        Select Case AT
            Case "Lactating Dairy Cow"
                _Age = 60
                _ScaleWeight = True
                _HowToComputeGain = "Use Inputted ADG"
                ' Because these go straight to the fields, they are never range-checked. If
                ' SetMinMaxValues changes, keep these defaults inside the new limits, or a later
                ' round-trip through the setters may throw.
                _MeanSBW = 675
                _MeanFBW = 703
                _MatureSBW = 718
                _MatureFBW = 748
                _PeriodInSBW = 650
                _PeriodOutSBW = 650
                _PeriodInFBW = 677
                _PeriodOutFBW = 677
                _FinalSBW = 650
                _FinalFBW = 677
                ' The default period is one day, with the start, end and final weights equal, so
                ' no gain is implied for a lactating dairy cow.
                _DaysInPeriod = 1
                _ADG = 0
                _FinalBodyFat = 25
                _DaysPreg = 0
                _DaysSinceCalving = 80
                _CalvingInterval = 13
                _CBW = 42
                _AOFC = 24
                _MilkProduction = 38.5
                _MilkFat = 3.7
                _MilkProtein = 3.1
                _MilkLactose = 4.78
                _RelativeMilkProduction = 3
                _BreedType = "Dairy"
                _BreedingSystem = "Straightbred"
                _Breed_1 = "Holstein"
                _Breed_2 = "-"
                _Breed_3 = "-"
            Case "Lactating Beef Cow"
                _Age = 60
                _ScaleWeight = True
                _HowToComputeGain = "Use Inputted ADG"
                ' Beef cow defaults use lighter weights (500 shrunk / 520 full) for mean, mature,
                ' period and final weight alike.
                _MeanSBW = 500
                _MeanFBW = 520
                _MatureSBW = 500
                _MatureFBW = 520
                _PeriodInSBW = 500
                _PeriodOutSBW = 500
                _PeriodInFBW = 520
                _PeriodOutFBW = 520
                _FinalSBW = 500
                _FinalFBW = 520
                _DaysInPeriod = 1
                _ADG = 0
                _FinalBodyFat = 25
                _DaysPreg = 0
                _DaysSinceCalving = 80
                _CalvingInterval = 13
                _CBW = 41
                _AOFC = 24
                _MilkProduction = 5.4
                _MilkFat = 3.7
                _MilkProtein = 3.0
                _MilkLactose = 4.78
                _RelativeMilkProduction = 3
                _BreedType = "Beef"
                _BreedingSystem = "Straightbred"
                _Breed_1 = "Angus"
                _Breed_2 = "-"
                _Breed_3 = "-"
            Case "Dry Cow"
                _Age = 60
                _ScaleWeight = True
                _HowToComputeGain = "Use Inputted ADG"
                _MeanSBW = 675
                _MeanFBW = 703
                _MatureSBW = 718
                _MatureFBW = 748
                _PeriodInSBW = 650
                _PeriodOutSBW = 650
                _PeriodInFBW = 677
                _PeriodOutFBW = 677
                _FinalSBW = 650
                _FinalFBW = 677
                _DaysInPeriod = 1
                _ADG = 0
                _FinalBodyFat = 25
                ' A dry cow starts 270 days pregnant with 0 days since calving. This is only legal
                ' because the dry-cow limits allow a minimum of 0 days since calving, unlike
                ' lactating cows.
                _DaysPreg = 270
                _DaysSinceCalving = 0
                _CalvingInterval = 13
                _CBW = 42
                _AOFC = 24
                ' Zero milk matches the dry-cow milk range, whose maximum is 0.
                _MilkProduction = 0
                _MilkFat = 3.7
                _MilkProtein = 3.0
                _MilkLactose = 5.0
                _RelativeMilkProduction = 1
                _BreedType = "Dairy"
                _BreedingSystem = "Straightbred"
                _Breed_1 = "Holstein"
                _Breed_2 = "-"
                _Breed_3 = "-"
            Case "Replacement Heifer"
                ' Replacement heifers start at 9 months, inside their wider age range of 1 to 240.
                ' Their mean weight is below the mature weight, and they have a positive ADG.
                _Age = 9
                _ScaleWeight = True
                _HowToComputeGain = "Use Inputted ADG"
                _MeanSBW = 336
                _MeanFBW = 350
                _MatureSBW = 718
                _MatureFBW = 748
                _PeriodInSBW = 650
                _PeriodOutSBW = 650
                _PeriodInFBW = 677
                _PeriodOutFBW = 677
                _FinalSBW = 650
                _FinalFBW = 677
                _DaysInPeriod = 1
                ' The ADG is within the shared 0 to 5 range. The heifer still uses "Use Inputted
                ' ADG" as its gain method.
                _ADG = 0.862
                _FinalBodyFat = 25
                _DaysPreg = 0
                _DaysSinceCalving = 0
                _CalvingInterval = 13
                _CBW = 41
                _AOFC = 24
                _MilkProduction = 0
                _MilkFat = 3.7
                _MilkProtein = 3.0
                _MilkLactose = 5.0
                _RelativeMilkProduction = 3
                _BreedType = "Dairy"
                _BreedingSystem = "Straightbred"
                _Breed_1 = "Holstein"
                _Breed_2 = "-"
                _Breed_3 = "-"
            Case "Growing/Finishing"
                _Age = 11
                ' Growing/finishing is the only type whose ScaleWeight default is False.
                _ScaleWeight = False
                _HowToComputeGain = "Use Inputted ADG"
                _MeanSBW = 350
                _MeanFBW = 365
                _MatureSBW = 650
                _MatureFBW = 677
                _PeriodInSBW = 350
                ' This is the only type whose start and end period weights differ, so the default
                ' period describes a small gain rather than maintenance.
                _PeriodOutSBW = 353.5
                _PeriodInFBW = 365
                _PeriodOutFBW = 368
                _FinalSBW = 650
                _FinalFBW = 677
                _DaysInPeriod = 1
                _ADG = 1.361
                _FinalBodyFat = 28
                _DaysPreg = 0
                _DaysSinceCalving = 0
                ' The reproduction and calf fields are zeroed because the growing/finishing limits
                ' for CBW, AOFC, DaysPreg and DaysSinceCalving are all exactly 0.
                _CalvingInterval = 0
                _CBW = 0
                _AOFC = 0
                _MilkProduction = 0
                _MilkFat = 3.7
                _MilkProtein = 3.0
                _MilkLactose = 5.0
                _RelativeMilkProduction = 3
                _BreedType = "Beef"
                _BreedingSystem = "Straightbred"
                _Breed_1 = "Angus"
                _Breed_2 = "-"
                _Breed_3 = "-"
            Case "Dual Purpose"
                ' Dual purpose copies the beef cow's weights but uses dairy breed defaults and a
                ' smaller calf birth weight (25).
                _Age = 60
                _ScaleWeight = True
                _HowToComputeGain = "Use Inputted ADG"
                _MeanSBW = 500
                _MeanFBW = 520
                _MatureSBW = 500
                _MatureFBW = 520
                _PeriodInSBW = 500
                _PeriodOutSBW = 500
                _PeriodInFBW = 520
                _PeriodOutFBW = 520
                _FinalSBW = 500
                _FinalFBW = 520
                _DaysInPeriod = 1
                _ADG = 0
                _FinalBodyFat = 25
                _DaysPreg = 0
                _DaysSinceCalving = 0
                _CalvingInterval = 13
                _CBW = 25
                _AOFC = 24
                _MilkProduction = HairDepth_MAX
                _MilkFat = 3.7
                _MilkProtein = 3.0
                _MilkLactose = 4.78
                _RelativeMilkProduction = 3
                _BreedType = "Dairy"
                _BreedingSystem = "Straightbred"
                _Breed_1 = "Holstein"
                _Breed_2 = "-"
                _Breed_3 = "-"
        End Select
    End Sub

    ''' <summary>
    ''' This writes the per-type MIN/MAX fields that the validated setters read. It covers only the
    ''' ranges that vary by type; the constants and the field-initialised limits stay fixed. An
    ''' unmatched type string falls through the Select without writing anything, leaving the
    ''' previous limits in place.
    ''' </summary>
    Sub SetMinMaxValues(ByVal AnimalType As String)
        Select Case AnimalType
            Case "Lactating Dairy Cow"
                Age_MIN = 18
                Age_MAX = 240
                DaysPreg_MIN = 0
                DaysPreg_MAX = 290
                ' Lactating dairy cows need at least 1 day since calving, while dry cows and dual
                ' purpose start at 0.
                DaysSinceCalving_MIN = 1
                DaysSinceCalving_MAX = 730
                CalvingInterval_MIN = 9
                CalvingInterval_MAX = 60
                CBW_MIN = 20
                CBW_MAX = 75
                AOFC_MIN = 15
                AOFC_MAX = 72
                MilkProduction_MIN = 0
                MilkProduction_MAX = 200
                MilkFat_MIN = 0
                MilkFat_MAX = HairDepth_MAX
                MilkProtein_MIN = 0
                MilkProtein_MAX = HairDepth_MAX
                MilkLactose_MIN = 0
                MilkLactose_MAX = HairDepth_MAX
                ' The shrunk-weight limits of 200 to 1500 for adult types pair with full-weight
                ' limits of 208 to 1563, which are roughly the shrunk limits divided by 0.96.
                MeanSBW_MIN = 200
                MeanSBW_MAX = 1500
                MeanFBW_MIN = 208
                MeanFBW_MAX = 1563
                MatureSBW_MIN = 200
                MatureSBW_MAX = 1500
                MatureFBW_MIN = 208
                MatureFBW_MAX = 1563
                PeriodInSBW_MIN = 200
                PeriodInSBW_MAX = 1500
                PeriodOutSBW_MIN = 200
                PeriodOutSBW_MAX = 1500
                PeriodInFBW_MIN = 208
                PeriodInFBW_MAX = 1563
                PeriodOutFBW_MIN = 208
                PeriodOutFBW_MAX = 1563
                FinalSBW_MIN = 200
                FinalSBW_MAX = 1500
                FinalFBW_MIN = 208
                FinalFBW_MAX = 1563
                DaysInPeriod_MIN = 1
                DaysInPeriod_MAX = 365
                ADG_MIN = 0
                ADG_MAX = 5
            ' These limits are identical to the lactating dairy cow's. They are kept as a separate
            ' branch so the two can diverge.
            Case "Lactating Beef Cow"
                Age_MIN = 18
                Age_MAX = 240
                DaysPreg_MIN = 0
                DaysPreg_MAX = 290
                DaysSinceCalving_MIN = 1
                DaysSinceCalving_MAX = 730
                CalvingInterval_MIN = 9
                CalvingInterval_MAX = 60
                CBW_MIN = 20
                CBW_MAX = 75
                AOFC_MIN = 15
                AOFC_MAX = 72
                MilkProduction_MIN = 0
                MilkProduction_MAX = 200
                MilkFat_MIN = 0
                MilkFat_MAX = HairDepth_MAX
                MilkProtein_MIN = 0
                MilkProtein_MAX = HairDepth_MAX
                MilkLactose_MIN = 0
                MilkLactose_MAX = HairDepth_MAX
                MeanSBW_MIN = 200
                MeanSBW_MAX = 1500
                MeanFBW_MIN = 208
                MeanFBW_MAX = 1563
                MatureSBW_MIN = 200
                MatureSBW_MAX = 1500
                MatureFBW_MIN = 208
                MatureFBW_MAX = 1563
                PeriodInSBW_MIN = 200
                PeriodInSBW_MAX = 1500
                PeriodOutSBW_MIN = 200
                PeriodOutSBW_MAX = 1500
                PeriodInFBW_MIN = 208
                PeriodInFBW_MAX = 1563
                PeriodOutFBW_MIN = 208
                PeriodOutFBW_MAX = 1563
                FinalSBW_MIN = 200
                FinalSBW_MAX = 1500
                FinalFBW_MIN = 208
                FinalFBW_MAX = 1563
                DaysInPeriod_MIN = 1
                DaysInPeriod_MAX = 365
                ADG_MIN = 0
                ADG_MAX = 5
            Case "Dry Cow"
                Age_MIN = 18
                Age_MAX = 240
                DaysPreg_MIN = 0
                DaysPreg_MAX = 290
                DaysSinceCalving_MIN = 0
                DaysSinceCalving_MAX = 730
                CalvingInterval_MIN = 9
                CalvingInterval_MAX = 60
                CBW_MIN = 20
                CBW_MAX = 75
                AOFC_MIN = 15
                AOFC_MAX = 72
                MilkProduction_MIN = 0
                ' A maximum of 0 means a dry cow's MilkProduction setter accepts only 0.
                MilkProduction_MAX = 0
                MilkFat_MIN = 0
                MilkFat_MAX = HairDepth_MAX
                MilkProtein_MIN = 0
                MilkProtein_MAX = HairDepth_MAX
                MilkLactose_MIN = 0
                MilkLactose_MAX = HairDepth_MAX
                MeanSBW_MIN = 200
                MeanSBW_MAX = 1500
                MeanFBW_MIN = 208
                MeanFBW_MAX = 1563
                MatureSBW_MIN = 200
                MatureSBW_MAX = 1500
                MatureFBW_MIN = 208
                MatureFBW_MAX = 1563
                PeriodInSBW_MIN = 200
                PeriodInSBW_MAX = 1500
                PeriodOutSBW_MIN = 200
                PeriodOutSBW_MAX = 1500
                PeriodInFBW_MIN = 208
                PeriodInFBW_MAX = 1563
                PeriodOutFBW_MIN = 208
                PeriodOutFBW_MAX = 1563
                FinalSBW_MIN = 200
                FinalSBW_MAX = 1500
                FinalFBW_MIN = 208
                FinalFBW_MAX = 1563
                DaysInPeriod_MIN = 1
                DaysInPeriod_MAX = 365
                ADG_MIN = 0
                ADG_MAX = 5
            Case "Replacement Heifer"
                ' Heifers may be as young as 1 month, and their calving limits allow 0 because
                ' they have not calved yet.
                Age_MIN = 1
                Age_MAX = 240
                DaysPreg_MIN = 0
                DaysPreg_MAX = 290
                DaysSinceCalving_MIN = 0
                ' Both limits are 0, so days since calving can only be 0 for a replacement heifer.
                DaysSinceCalving_MAX = 0
                CalvingInterval_MIN = 0
                CalvingInterval_MAX = 60
                CBW_MIN = 20
                CBW_MAX = 75
                AOFC_MIN = 15
                AOFC_MAX = 72
                MilkProduction_MIN = 0
                MilkProduction_MAX = 0
                MilkFat_MIN = 0
                MilkFat_MAX = HairDepth_MAX
                MilkProtein_MIN = 0
                MilkProtein_MAX = HairDepth_MAX
                MilkLactose_MIN = 0
                MilkLactose_MAX = HairDepth_MAX
                ' Young stock get a lower weight floor: 50 shrunk, and 52 full (50 / 0.96 is about
                ' 52.1).
                MeanSBW_MIN = 50
                MeanSBW_MAX = 1500
                MeanFBW_MIN = 52
                MeanFBW_MAX = 1563
                MatureSBW_MIN = 50
                MatureSBW_MAX = 1500
                MatureFBW_MIN = 52
                MatureFBW_MAX = 1563
                PeriodInSBW_MIN = 50
                PeriodInSBW_MAX = 1500
                PeriodOutSBW_MIN = 50
                PeriodOutSBW_MAX = 1500
                PeriodInFBW_MIN = 52
                PeriodInFBW_MAX = 1563
                PeriodOutFBW_MIN = 52
                PeriodOutFBW_MAX = 1563
                FinalSBW_MIN = 50
                FinalSBW_MAX = 1500
                FinalFBW_MIN = 52
                FinalFBW_MAX = 1563
                DaysInPeriod_MIN = 1
                DaysInPeriod_MAX = 365
                ADG_MIN = 0
                ADG_MAX = 5
            Case "Growing/Finishing"
                ' Growing/finishing cattle may be as young as 2 months.
                Age_MIN = 2
                Age_MAX = 240
                DaysPreg_MIN = 0
                ' The pregnancy, calving, calf-weight and AOFC ranges are all collapsed to 0, so
                ' those inputs are effectively fixed at 0 for growing/finishing.
                DaysPreg_MAX = 0
                DaysSinceCalving_MIN = 0
                DaysSinceCalving_MAX = 0
                CalvingInterval_MIN = 0
                CalvingInterval_MAX = 60
                CBW_MIN = 0
                CBW_MAX = 0
                AOFC_MIN = 0
                AOFC_MAX = 0
                MilkProduction_MIN = 0
                MilkProduction_MAX = 0
                MilkFat_MIN = 0
                MilkFat_MAX = HairDepth_MAX
                MilkProtein_MIN = 0
                MilkProtein_MAX = HairDepth_MAX
                MilkLactose_MIN = 0
                MilkLactose_MAX = HairDepth_MAX
                MeanSBW_MIN = 50
                MeanSBW_MAX = 1500
                MeanFBW_MIN = 52
                MeanFBW_MAX = 1563
                MatureSBW_MIN = 50
                MatureSBW_MAX = 1500
                MatureFBW_MIN = 52
                MatureFBW_MAX = 1563
                PeriodInSBW_MIN = 50
                PeriodInSBW_MAX = 1500
                PeriodOutSBW_MIN = 50
                PeriodOutSBW_MAX = 1500
                PeriodInFBW_MIN = 52
                PeriodInFBW_MAX = 1563
                PeriodOutFBW_MIN = 52
                PeriodOutFBW_MAX = 1563
                FinalSBW_MIN = 50
                FinalSBW_MAX = 1500
                FinalFBW_MIN = 52
                FinalFBW_MAX = 1563
                DaysInPeriod_MIN = 1
                DaysInPeriod_MAX = 365
                ADG_MIN = 0
                ADG_MAX = 5
            Case "Dual Purpose"
                ' Dual purpose takes adult cow age and weight limits like lactating cows, but
                ' allows 0 days since calving like dry cows.
                Age_MIN = 18
                Age_MAX = 240
                DaysPreg_MIN = 0
                DaysPreg_MAX = 290
                DaysSinceCalving_MIN = 0
                DaysSinceCalving_MAX = 730
                CalvingInterval_MIN = 9
                CalvingInterval_MAX = 60
                CBW_MIN = 20
                CBW_MAX = 75
                AOFC_MIN = 15
                AOFC_MAX = 72
                MilkProduction_MIN = 0
                MilkProduction_MAX = 200
                MilkFat_MIN = 0
                MilkFat_MAX = HairDepth_MAX
                MilkProtein_MIN = 0
                MilkProtein_MAX = HairDepth_MAX
                MilkLactose_MIN = 0
                MilkLactose_MAX = HairDepth_MAX
                MeanSBW_MIN = 200
                MeanSBW_MAX = 1500
                MeanFBW_MIN = 208
                MeanFBW_MAX = 1563
                MatureSBW_MIN = 200
                MatureSBW_MAX = 1500
                MatureFBW_MIN = 208
                MatureFBW_MAX = 1563
                PeriodInSBW_MIN = 200
                PeriodInSBW_MAX = 1500
                PeriodOutSBW_MIN = 200
                PeriodOutSBW_MAX = 1500
                PeriodInFBW_MIN = 208
                PeriodInFBW_MAX = 1563
                PeriodOutFBW_MIN = 208
                PeriodOutFBW_MAX = 1563
                FinalSBW_MIN = 200
                FinalSBW_MAX = 1500
                FinalFBW_MIN = 208
                FinalFBW_MAX = 1563
                DaysInPeriod_MIN = 1
                DaysInPeriod_MAX = 365
                ADG_MIN = 0
                ADG_MAX = 5
        End Select
    End Sub

#Region " Variable Declarations"
    'Place for holding error messages
    Private ErrorMsg As String

    'Animal Type
    Private _AnimalType As String

    'SolutionLevel
    Private _SolutionLevel As String

    'Variable Declaration for All Animal Groups
    Private _Age As Single
    ''' <summary>
    ''' These backing fields hold the last accepted value. The constructor seeds them directly, and
    ''' afterwards only the property setters change them.
    ''' </summary>
    Private _DaysPreg As Integer
    Private _DaysSinceCalving As Integer
    'Variable Declaration for Lactating Cow
    Private _CalvingInterval As Integer
    ''' <summary>
    ''' The calf and milk fields are used for the cow types. For heifers and growing/finishing their
    ''' limits pin them to 0 or a narrow range.
    ''' </summary>
    Private _CBW As Single
    Private _AOFC As Single
    Private _MilkProduction As Single
    Private _MilkFat As Single
    Private _MilkProtein As Single
    Private _MilkLactose As Single
    Private _RelativeMilkProduction As Integer

    'Variable Declaration for Dairy
    Private _BCS5 As Single
    ''' <summary>
    ''' The two pairs _BCS5/_BCS9 and _Target_BCS5/_Target_BCS9 are kept in step by their setters
    ''' through the 5-to-9 point conversion.
    ''' </summary>
    Private _BCS9 As Single
    Private _Target_BCS9 As Single
    Private _Target_BCS5 As Single
    Private _DaysToReachTargetBCS As Integer

    'Variable Declaration for Breed
    Private _BreedType As String
    Private _BreedingSystem As String
    Private _Breed_1 As String
    Private _Breed_2 As String
    Private _Breed_3 As String

    'Variable Declaration for Additive
    Private _Additive As String

    'Variable Declaration for Acclimation/Adaptation
    Private _HairDepth As Single
    Private _CoatCondition As String
    Private _Panting As String

    'Variable Declaration for Body Weight & Condition
    Private _ScaleWeight As Boolean
    ''' <summary>
    ''' This always holds one of the three strings produced by the HowToComputeGain setter, or the
    ''' constructor's "Use Inputted ADG".
    ''' </summary>
    Private _HowToComputeGain As String

    ''' <summary>
    ''' Each SBW/FBW pair is linked by the 0.96 factor in its setters. Writing either backing field
    ''' directly elsewhere would break that link.
    ''' </summary>
    Private _MeanSBW As Single
    Private _MeanFBW As Single
    Private _MatureSBW As Single
    Private _MatureFBW As Single
    ''' <summary>
    ''' The period-out fields are never below the period-in fields when set through the properties,
    ''' because of the clamp in the period-out setters.
    ''' </summary>
    Private _PeriodInSBW As Single
    Private _PeriodOutSBW As Single
    Private _PeriodInFBW As Single
    Private _PeriodOutFBW As Single
    Private _FinalSBW As Single
    Private _FinalFBW As Single
    Private _DaysInPeriod As Integer
    Private _ADG As Single
    Private _FinalBodyFat As Single

    'Place for holding minimum and maximum constraints for each property
    Private Age_MIN As Single
    ''' <summary>
    ''' These limit fields start at 0 and are filled only by SetMinMaxValues. Before that call, any
    ''' nonzero value fails its range check.
    ''' </summary>
    Private Age_MAX As Single
    Private DaysPreg_MIN As Integer
    Private DaysPreg_MAX As Integer
    Private DaysSinceCalving_MIN As Integer
    Private DaysSinceCalving_MAX As Integer
    Private CalvingInterval_MIN As Integer
    Private CalvingInterval_MAX As Integer
    Private CBW_MIN As Single
    Private CBW_MAX As Single
    Private AOFC_MIN As Single
    Private AOFC_MAX As Single
    Private MilkProduction_MIN As Single
    Private MilkProduction_MAX As Single
    Private MilkFat_MIN As Single
    Private MilkFat_MAX As Single
    Private MilkProtein_MIN As Single
    Private MilkProtein_MAX As Single
    Private MilkLactose_MIN As Single
    Private MilkLactose_MAX As Single
    ''' <summary>
    ''' These are compile-time constants, so relative milk production and both body condition scales
    ''' have the same bounds for every animal type.
    ''' </summary>
    Private Const RelativeMilkProd_MIN As Integer = 1
    Private Const RelativeMilkProd_MAX As Integer = 5
    Private Const BCS9_MIN As Single = 1
    Private Const BCS9_MAX As Single = 9
    Private Const BCS5_MIN As Single = 1
    Private Const BCS5_MAX As Single = 5
    Private Const Target_BCS9_MIN As Single = 1
    Private Const Target_BCS9_MAX As Single = 9
    Private Const Target_BCS5_MIN As Single = 1
    Private Const Target_BCS5_MAX As Single = 5
    ''' <summary>
    ''' These limits are set by field initialisers rather than per type, so DaysToReachTargetBCS
    ''' allows 0 to 1095 for every group.
    ''' </summary>
    Private DaysToReachTargetBCS_MIN = 0
    Private DaysToReachTargetBCS_MAX = 1095
    ''' <summary>
    ''' The hair depth bounds are constants (0 to 10) shared by all types.
    ''' </summary>
    Private Const HairDepth_MIN As Single = 0
    Private Const HairDepth_MAX As Single = 10
    Private MeanSBW_MIN As Single
    Private MeanSBW_MAX As Single
    Private MeanFBW_MIN As Single
    Private MeanFBW_MAX As Single
    Private MatureSBW_MIN As Single
    Private MatureSBW_MAX As Single
    Private MatureFBW_MIN As Single
    Private MatureFBW_MAX As Single
    Private PeriodInSBW_MIN As Single
    Private PeriodInSBW_MAX As Single
    Private PeriodOutSBW_MIN As Single
    Private PeriodOutSBW_MAX As Single
    Private PeriodInFBW_MIN As Single
    Private PeriodInFBW_MAX As Single
    Private PeriodOutFBW_MIN As Single
    Private PeriodOutFBW_MAX As Single
    Private FinalSBW_MIN As Single
    Private FinalSBW_MAX As Single
    Private FinalFBW_MIN As Single
    Private FinalFBW_MAX As Single
    ''' <summary>
    ''' The period-length limits are rewritten by SetMinMaxValues, but every branch currently loads
    ''' the same 1 to 365.
    ''' </summary>
    Private DaysInPeriod_MIN As Integer
    Private DaysInPeriod_MAX As Integer
    Private ADG_MIN As Single
    Private ADG_MAX As Single
    ''' <summary>
    ''' The final body fat limits are initialised here once and are not included in SetMinMaxValues,
    ''' so they are the same for every animal type.
    ''' </summary>
    Private FinalBodyFat_MIN As Single = HairDepth_MAX
    Private FinalBodyFat_MAX As Single = 50

#End Region

#Region " Public Functions"

#End Region

#Region " Private Functions"

#End Region
#End Region
End Class
