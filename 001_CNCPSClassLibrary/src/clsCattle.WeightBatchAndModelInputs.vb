' Holds validated weight, batch-sheet and model-constant inputs for clsCattle as properties over
' private backing fields. Body weights come in SBW/FBW pairs tied by a 0.96 factor, so setting
' either member of a pair rewrites both fields. Period-in and period-out weights are also linked
' through DaysInPeriod and ADG_MAX: a new in-weight pulls the out-weight up to it and caps it, and
' the out-weight setters reject any value whose gain per day is above ADG_MAX. Most numeric inputs
' throw ApplicationException with a message built in ErrorMsg when outside their _MIN/_MAX bounds,
' while the batch and percentage integers are clamped silently instead.
Option Strict Off
Option Explicit On

Partial Public Class clsCattle
    ''' <summary>
    ''' Setting MatureSBW also derives MatureFBW as Value / 0.96, so 500 stores about 520.83. Only
    ''' the MatureSBW bounds are applied; the derived FBW is stored without testing it against
    ''' MatureFBW_MIN/MAX.
    ''' </summary>
    Public Property MatureSBW() As Single
        Get
            MatureSBW = _MatureSBW
        End Get
        Set(ByVal Value As Single)
            ' Or evaluates both comparisons, and the throw happens before any field is written, so
            ' a rejected value leaves both weights of the pair unchanged.
            If Value < MatureSBW_MIN Or Value > MatureSBW_MAX Then
                ' ErrorMsg is not local to this setter, so each failing setter overwrites whatever
                ' message was stored there last.
                ErrorMsg = "Invalid MatureSBW Value" & vbCrLf
                ErrorMsg = ErrorMsg & "MatureSBW must be between " & MatureSBW_MIN & " and " & MatureSBW_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _MatureSBW = Value
            ' The division yields a Double; CSng narrows it back to the Single backing field.
            _MatureFBW = CSng(Value / 0.96)
        End Set
    End Property
    ''' <summary>
    ''' Mirror of MatureSBW: the SBW side is derived as 0.96 * Value, so 520 stores 499.2, and only
    ''' the MatureFBW bounds are checked.
    ''' </summary>
    Public Property MatureFBW() As Single
        Get
            MatureFBW = _MatureFBW
        End Get
        Set(ByVal Value As Single)
            If Value < MatureFBW_MIN Or Value > MatureFBW_MAX Then
                ErrorMsg = "Invalid MatureFBW Value" & vbCrLf
                ErrorMsg = ErrorMsg & "MatureFBW must be between " & MatureFBW_MIN & " and " & MatureFBW_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _MatureFBW = Value
            _MatureSBW = CSng(0.96 * Value)
        End Set
    End Property
    ''' <summary>
    ''' Setting the in-weight stores both SBW and FBW, then repairs the out-weight so that it is
    ''' neither below the in-weight nor above the largest out-weight the ADG_MAX cap allows.
    ''' </summary>
    Public Property PeriodInSBW() As Single
        Get
            PeriodInSBW = _PeriodInSBW
        End Get
        Set(ByVal Value As Single)
            If Value < PeriodInSBW_MIN Or Value > PeriodInSBW_MAX Then
                ErrorMsg = "Invalid PeriodInSBW Value" & vbCrLf
                ErrorMsg = ErrorMsg & "PeriodInSBW must be between " & PeriodInSBW_MIN & " and " & PeriodInSBW_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _PeriodInSBW = Value
            _PeriodInFBW = CSng(Value / 0.96)
            ' Compares backing fields directly; if the out-weight is still below the new in-weight
            ' (for instance still zero), it is raised through the PeriodOutSBW setter, which runs
            ' its own range check and can throw after _PeriodInSBW has already been stored.
            If Me._PeriodOutSBW < Me._PeriodInSBW Then
                Me.PeriodOutSBW = Me._PeriodInSBW
            End If
            ' Gain per day is (out − in) / DaysInPeriod, and that getter never returns 0. Example:
            ' in 300, out 600, 100 days and ADG_MAX 2 give 3, which is above 2, so the out-weight
            ' is reset to 2 * 100 + 300 = 500.
            If (Me.PeriodOutSBW - Me.PeriodInSBW) / Me.DaysInPeriod > Me.ADG_MAX Then
                ' Going through the PeriodOutSBW setter rather than the field keeps _PeriodOutFBW
                ' in step and reruns that setter's bound and gain checks on the capped value.
                Me.PeriodOutSBW = CSng(Me.ADG_MAX * Me.DaysInPeriod + Me._PeriodInSBW)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Out-weight setter: values below the in-weight are clamped up to it, values outside
    ''' PeriodOutSBW_MIN/MAX throw, and values giving too high a gain per day throw with the largest
    ''' allowed value in the message.
    ''' </summary>
    Public Property PeriodOutSBW() As Single
        Get
            PeriodOutSBW = _PeriodOutSBW
        End Get
        Set(ByVal Value As Single)
            ' A value below the in-weight is not treated as an error; it becomes the in-weight
            ' (zero gain), and the PeriodOutSBW_MIN/MAX check below is skipped in that case.
            If Value < Me.PeriodInSBW Then
                Me._PeriodOutSBW = Me.PeriodInSBW
                ' The Double quotient is assigned to the Single field without CSng; Option Strict
                ' Off at the top allows this implicit narrowing.
                Me._PeriodOutFBW = Me._PeriodOutSBW / 0.96
                Exit Property
            End If
            If Value < PeriodOutSBW_MIN Or Value > PeriodOutSBW_MAX Then
                ErrorMsg = "Invalid PeriodOutSBW Value" & vbCrLf
                ErrorMsg = ErrorMsg & "PeriodOutSBW must be between " & PeriodOutSBW_MIN & " and " & PeriodOutSBW_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            ' The limit is in + ADG_MAX * days, which the message prints with three decimals. With
            ' in 300, 100 days and ADG_MAX 2, the limit is 500: 500 is accepted because 200 / 100
            ' = 2 is not greater than 2, while 500.5 throws.
            If (Value - Me.PeriodInSBW) / Me.DaysInPeriod > Me.ADG_MAX Then
                ErrorMsg = "Invalid Period-Out SBW Value" & vbCrLf & vbCrLf
                ErrorMsg = ErrorMsg & "This Period-Out SBW value produces an unacceptably high ADG."
                ErrorMsg = ErrorMsg & vbCrLf & "The maximum acceptable value Period-Out SBW value is: " _
                    & " " & Format(Me.ADG_MAX * Me.DaysInPeriod + Me.PeriodInSBW, "0.000") & " (kg)"
                Throw New ApplicationException(ErrorMsg)
            End If
            _PeriodOutSBW = Value
            _PeriodOutFBW = Value / 0.96
        End Set
    End Property
    ''' <summary>
    ''' FBW counterpart of PeriodInSBW: stores the FBW, derives SBW as 0.96 * Value, then applies
    ''' the same pull-up and gain cap.
    ''' </summary>
    Public Property PeriodInFBW() As Single
        Get
            PeriodInFBW = _PeriodInFBW
        End Get
        Set(ByVal Value As Single)
            If Value < PeriodInFBW_MIN Or Value > PeriodInFBW_MAX Then
                ErrorMsg = "Invalid PeriodInFBW Value" & vbCrLf
                ErrorMsg = ErrorMsg & "PeriodInFBW must be between " & PeriodInFBW_MIN & " and " & PeriodInFBW_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            Me._PeriodInFBW = Value
            Me._PeriodInSBW = CSng(0.96 * Value)
            ' The pull-up compares FBW fields, but goes through the PeriodOutFBW setter, so the
            ' out SBW is updated too.
            If Me._PeriodOutFBW < Me._PeriodInFBW Then
                Me.PeriodOutFBW = Me._PeriodInFBW
            End If
            ' The gain cap is checked in SBW units even though an FBW was set, and the correction
            ' is written through PeriodOutSBW, which also rewrites the out FBW.
            If (Me.PeriodOutSBW - Me.PeriodInSBW) / Me.DaysInPeriod > Me.ADG_MAX Then
                Me.PeriodOutSBW = CSng(Me.ADG_MAX * Me.DaysInPeriod + Me._PeriodInSBW)
            End If
        End Set
    End Property
    ''' <summary>
    ''' FBW counterpart of PeriodOutSBW: a value below PeriodInFBW is clamped to it, and the gain
    ''' test converts the candidate to SBW before dividing by DaysInPeriod.
    ''' </summary>
    Public Property PeriodOutFBW() As Single
        Get
            PeriodOutFBW = _PeriodOutFBW
        End Get
        Set(ByVal Value As Single)
            ' As with PeriodOutSBW, a too-low value silently becomes the in-weight and skips the
            ' PeriodOutFBW_MIN/MAX check.
            If Value < Me.PeriodInFBW Then
                Me._PeriodOutFBW = Me.PeriodInFBW
                Me._PeriodOutSBW = 0.96 * Me._PeriodOutFBW
                Exit Property
            End If
            If Value < PeriodOutFBW_MIN Or Value > PeriodOutFBW_MAX Then
                ErrorMsg = "Invalid PeriodOutFBW Value" & vbCrLf
                ErrorMsg = ErrorMsg & "PeriodOutFBW must be between " & PeriodOutFBW_MIN & " and " & PeriodOutFBW_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            'Convert FBW to SBW and make sure ADG is not too large
            If (0.96 * Value - Me.PeriodInSBW) / Me.DaysInPeriod > Me.ADG_MAX Then
                ErrorMsg = "Invalid PeriodOutFBW Value" & vbCrLf & vbCrLf
                ErrorMsg = ErrorMsg & "This Period-Out FBW value produces an unacceptably high ADG."
                ' The reported limit is the SBW cap converted back to FBW: with in FBW 312.5 (in
                ' SBW 300), 100 days and ADG_MAX 2, it is 2 * 100 / 0.96 + 312.5 ≈ 520.83, the
                ' same as 500 / 0.96.
                ErrorMsg = ErrorMsg & vbCrLf & "The maximum acceptable value Period-Out FBW value is: " _
                   & " " & Format(Me.ADG_MAX * Me.DaysInPeriod / 0.96 + Me.PeriodInFBW, "0.000") & " (kg)"
                Throw New ApplicationException(ErrorMsg)
            End If
            Me._PeriodOutFBW = Value
            ' 0.96 * Value is a Double assigned to a Single field without CSng, relying on Option
            ' Strict Off.
            Me._PeriodOutSBW = 0.96 * Value
        End Set
    End Property
    ''' <summary>
    ''' Same paired pattern as the mature weights; the final weights are not linked to or checked
    ''' against the period weights or ADG_MAX here.
    ''' </summary>
    Public Property FinalSBW() As Single
        Get
            FinalSBW = _FinalSBW
        End Get
        Set(ByVal Value As Single)
            If Value < FinalSBW_MIN Or Value > FinalSBW_MAX Then
                ErrorMsg = "Invalid FinalSBW Value" & vbCrLf
                ErrorMsg = ErrorMsg & "FinalSBW must be between " & FinalSBW_MIN & " and " & FinalSBW_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _FinalSBW = Value
            _FinalFBW = CSng(Value / 0.96)
        End Set
    End Property
    ''' <summary>
    ''' Setting FinalFBW derives FinalSBW as 0.96 * Value; only the FinalFBW bounds are checked.
    ''' </summary>
    Public Property FinalFBW() As Single
        Get
            FinalFBW = _FinalFBW
        End Get
        Set(ByVal Value As Single)
            If Value < FinalFBW_MIN Or Value > FinalFBW_MAX Then
                ErrorMsg = "Invalid FinalFBW Value" & vbCrLf
                ErrorMsg = ErrorMsg & "FinalFBW must be between " & FinalFBW_MIN & " and " & FinalFBW_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _FinalFBW = Value
            _FinalSBW = CSng(0.96 * Value)
        End Set
    End Property
    Public Property DaysInPeriod() As Integer
        Get
            ' The getter writes 1 into the field while it is still 0, so the weight setters that
            ' divide by DaysInPeriod never divide by zero, even before any value has been set.
            If Me._DaysInPeriod = 0 Then Me._DaysInPeriod = 1
            DaysInPeriod = _DaysInPeriod
        End Get
        Set(ByVal Value As Integer)
            If Value < DaysInPeriod_MIN Or Value > DaysInPeriod_MAX Then
                ErrorMsg = "Invalid DaysInPeriod Value" & vbCrLf
                ErrorMsg = ErrorMsg & "DaysInPeriod must be between " & DaysInPeriod_MIN & " and " & DaysInPeriod_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            ' Changing the day count does not rerun the gain check on the stored in and out
            ' weights, so their gain per day can end up above ADG_MAX until one of the weight
            ' setters runs again.
            _DaysInPeriod = Value
        End Set
    End Property
    ''' <summary>
    ''' ADG is stored on its own: it is neither derived from nor checked against the period weights,
    ''' though its upper bound ADG_MAX is the same cap the weight setters enforce.
    ''' </summary>
    Public Property ADG() As Single
        Get
            ADG = _ADG
        End Get
        Set(ByVal Value As Single)
            If Value < ADG_MIN Or Value > ADG_MAX Then
                ErrorMsg = "Invalid ADG Value" & vbCrLf
                ErrorMsg = ErrorMsg & "ADG must be between " & ADG_MIN & " and " & ADG_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _ADG = Value
        End Set
    End Property
    ''' <summary>
    ''' Rejected outside FinalBodyFat_MIN/MAX; nothing here ties it to the final weights.
    ''' </summary>
    Public Property FinalBodyFat() As Single
        Get
            FinalBodyFat = _FinalBodyFat
        End Get
        Set(ByVal Value As Single)
            If Value < FinalBodyFat_MIN Or Value > FinalBodyFat_MAX Then
                ErrorMsg = "Invalid FinalBodyFat Value" & vbCrLf
                ErrorMsg = ErrorMsg & "FinalBodyFat must be between " & FinalBodyFat_MIN & " and " & FinalBodyFat_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _FinalBodyFat = Value
        End Set
    End Property
    ''' <summary>
    ''' Plain flag with no validation or side effects.
    ''' </summary>
    Public Property BatchSheet_NumAnimals() As Boolean
        Get
            BatchSheet_NumAnimals = _BatchSheet_NumAnimals
        End Get
        Set(ByVal Value As Boolean)
            _BatchSheet_NumAnimals = Value
        End Set
    End Property
    ''' <summary>
    ''' Unlike the range-checked inputs, out-of-range values are clamped rather than rejected: 150
    ''' is stored as 100 and −5 as 0.
    ''' </summary>
    Public Property ForageRound() As Integer
        Get
            ForageRound = _ForageRound
        End Get
        Set(ByVal Value As Integer)
            If Value < 0 Then Value = 0
            If Value > 100 Then Value = 100
            _ForageRound = Value
        End Set
    End Property
    ''' <summary>
    ''' Clamped into 0–100 exactly as ForageRound.
    ''' </summary>
    Public Property ConcRound() As Integer
        Get
            ConcRound = _ConcRound
        End Get
        Set(ByVal Value As Integer)
            If Value < 0 Then Value = 0
            If Value > 100 Then Value = 100
            _ConcRound = Value
        End Set
    End Property
    ''' <summary>
    ''' Clamped into 0–100 exactly as ForageRound; the three rounding values are not checked against
    ''' each other.
    ''' </summary>
    Public Property MinRound() As Integer
        Get
            MinRound = _MinRound
        End Get
        Set(ByVal Value As Integer)
            If Value < 0 Then Value = 0
            If Value > 100 Then Value = 100
            _MinRound = Value
        End Set
    End Property
    Public Property ShowBatchesGrid() As Boolean
        Get
            ShowBatchesGrid = _ShowBatchesGrid
        End Get
        Set(ByVal Value As Boolean)
            _ShowBatchesGrid = Value
        End Set
    End Property
    Public Property ShowRunningTotals() As Boolean
        Get
            ShowRunningTotals = _ShowRunningTotals
        End Get
        Set(ByVal Value As Boolean)
            _ShowRunningTotals = Value
        End Set
    End Property
    ''' <summary>
    ''' Only the lower end is enforced: negatives become 0 and there is no upper limit.
    ''' </summary>
    Public Property BaseNumInGroup() As Integer
        Get
            BaseNumInGroup = _BaseNumInGroup
        End Get
        Set(ByVal Value As Integer)
            If Value < 0 Then Value = 0
            _BaseNumInGroup = Value
        End Set
    End Property
    ''' <summary>
    ''' Negatives become 0; zero itself is accepted, so any code stepping by this value has to
    ''' handle a step of 0.
    ''' </summary>
    Public Property StepSize() As Integer
        Get
            StepSize = _StepSize
        End Get
        Set(ByVal Value As Integer)
            If Value < 0 Then Value = 0
            _StepSize = Value
        End Set
    End Property
    ''' <summary>
    ''' Each feeding fraction is clamped into 0–100 on its own; no setter checks how the four
    ''' fractions relate to one another or what they add up to.
    ''' </summary>
    Public Property FeedingFrac1() As Integer
        Get
            FeedingFrac1 = _FeedingFrac1
        End Get
        Set(ByVal Value As Integer)
            If Value < 0 Then Value = 0
            If Value > 100 Then Value = 100
            _FeedingFrac1 = Value
        End Set
    End Property
    Public Property FeedingFrac2() As Integer
        Get
            FeedingFrac2 = _FeedingFrac2
        End Get
        Set(ByVal Value As Integer)
            If Value < 0 Then Value = 0
            If Value > 100 Then Value = 100
            _FeedingFrac2 = Value
        End Set
    End Property
    Public Property FeedingFrac3() As Integer
        Get
            FeedingFrac3 = _FeedingFrac3
        End Get
        Set(ByVal Value As Integer)
            If Value < 0 Then Value = 0
            If Value > 100 Then Value = 100
            _FeedingFrac3 = Value
        End Set
    End Property
    Public Property FeedingFrac4() As Integer
        Get
            FeedingFrac4 = _FeedingFrac4
        End Get
        Set(ByVal Value As Integer)
            If Value < 0 Then Value = 0
            If Value > 100 Then Value = 100
            _FeedingFrac4 = Value
        End Set
    End Property
    ''' <summary>
    ''' Negatives become 0 with no upper limit, and the value is not compared with BaseNumInGroup or
    ''' BatchStepSize.
    ''' </summary>
    Public Property TotalBatchSize() As Integer
        Get
            TotalBatchSize = _TotalBatchSize
        End Get
        Set(ByVal Value As Integer)
            If Value < 0 Then Value = 0
            _TotalBatchSize = Value
        End Set
    End Property
    ''' <summary>
    ''' Negatives become 0; as with StepSize, a step of 0 is accepted.
    ''' </summary>
    Public Property BatchStepSize() As Integer
        Get
            BatchStepSize = _BatchStepSize
        End Get
        Set(ByVal Value As Integer)
            If Value < 0 Then Value = 0
            _BatchStepSize = Value
        End Set
    End Property
    ''' <summary>
    ''' Model switches such as this one are stored exactly as given, with no checks and no effect on
    ''' other fields.
    ''' </summary>
    Public Property Use_Fat_Model() As Boolean
        Get
            Use_Fat_Model = _Use_Fat_Model
        End Get
        Set(ByVal Value As Boolean)
            _Use_Fat_Model = Value
        End Set
    End Property
    Public Property UseVersion5PeptideModel() As Boolean
        Get
            UseVersion5PeptideModel = _UseVersion5PeptideModel
        End Get
        Set(ByVal Value As Boolean)
            _UseVersion5PeptideModel = Value
        End Set
    End Property
    ''' <summary>
    ''' Any string, including Nothing or an empty string, is stored without checking.
    ''' </summary>
    Public Property PsgRateEquation() As String
        Get
            PsgRateEquation = _PsgRateEquation
        End Get
        Set(ByVal Value As String)
            _PsgRateEquation = Value
        End Set
    End Property
    Public Property Use_Avg_Bact_AA_Comp() As Boolean
        Get
            Use_Avg_Bact_AA_Comp = _Use_Avg_Bact_AA_Comp
        End Get
        Set(ByVal Value As Boolean)
            _Use_Avg_Bact_AA_Comp = Value
        End Set
    End Property
    Public Property Use_Bact_Ash_Adjust() As Boolean
        Get
            Use_Bact_Ash_Adjust = _Use_Bact_Ash_Adjust
        End Get
        Set(ByVal Value As Boolean)
            _Use_Bact_Ash_Adjust = Value
        End Set
    End Property
    Public Property Use_Pitt_CHO_B3_kd_Adj() As Boolean
        Get
            Use_Pitt_CHO_B3_kd_Adj = _Use_Pitt_CHO_B3_kd_Adj
        End Get
        Set(ByVal Value As Boolean)
            _Use_Pitt_CHO_B3_kd_Adj = Value
        End Set
    End Property
    ''' <summary>
    ''' Model constants from here on follow one pattern: a value outside its own _MIN/_MAX pair
    ''' throws ApplicationException before the field is written, and no constant is checked against
    ''' any other.
    ''' </summary>
    Public Property km_FC() As Single
        Get
            km_FC = _km_FC
        End Get
        Set(ByVal Value As Single)
            If Value < km_FC_MIN Or Value > km_FC_MAX Then
                ErrorMsg = "Invalid km_FC Value" & vbCrLf
                ErrorMsg = ErrorMsg & "km_FC must be between " & km_FC_MIN & " and " & km_FC_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _km_FC = Value
        End Set
    End Property
    Public Property km_NFC() As Single
        Get
            km_NFC = _km_NFC
        End Get
        Set(ByVal Value As Single)
            If Value < km_NFC_MIN Or Value > km_NFC_MAX Then
                ErrorMsg = "Invalid km_NFC Value" & vbCrLf
                ErrorMsg = ErrorMsg & "km_NFC must be between " & km_NFC_MIN & " and " & km_NFC_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _km_NFC = Value
        End Set
    End Property
    Public Property Yld_FC() As Single
        Get
            Yld_FC = _Yld_FC
        End Get
        Set(ByVal Value As Single)
            If Value < Yld_FC_MIN Or Value > Yld_FC_MAX Then
                ErrorMsg = "Invalid Yld_FC Value" & vbCrLf
                ErrorMsg = ErrorMsg & "Yld_FC must be between " & Yld_FC_MIN & " and " & Yld_FC_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Yld_FC = Value
        End Set
    End Property
    Public Property Yld_NFC() As Single
        Get
            Yld_NFC = _Yld_NFC
        End Get
        Set(ByVal Value As Single)
            If Value < Yld_NFC_MIN Or Value > Yld_NFC_MAX Then
                ErrorMsg = "Invalid Yld_NFC Value" & vbCrLf
                ErrorMsg = ErrorMsg & "Yld_NFC must be between " & Yld_NFC_MIN & " and " & Yld_NFC_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Yld_NFC = Value
        End Set
    End Property
    ''' <summary>
    ''' Each N_*_Constant is checked only against its own bounds; the four are independent of one
    ''' another.
    ''' </summary>
    Public Property N_Tissue_Constant() As Single
        Get
            N_Tissue_Constant = _N_Tissue_Constant
        End Get
        Set(ByVal Value As Single)
            If Value < N_Tissue_Constant_MIN Or Value > N_Tissue_Constant_MAX Then
                ErrorMsg = "Invalid N_Tissue_Constant Value" & vbCrLf
                ErrorMsg = ErrorMsg & "N_Tissue_Constant must be between " & N_Tissue_Constant_MIN & " and " & N_Tissue_Constant_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _N_Tissue_Constant = Value
        End Set
    End Property
    Public Property N_Milk_Constant() As Single
        Get
            N_Milk_Constant = _N_Milk_Constant
        End Get
        Set(ByVal Value As Single)
            If Value < N_Milk_Constant_MIN Or Value > N_Milk_Constant_MAX Then
                ErrorMsg = "Invalid N_Milk_Constant Value" & vbCrLf
                ErrorMsg = ErrorMsg & "N_Milk_Constant must be between " & N_Milk_Constant_MIN & " and " & N_Milk_Constant_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _N_Milk_Constant = Value
        End Set
    End Property
    Public Property N_Feed_Constant() As Single
        Get
            N_Feed_Constant = _N_Feed_Constant
        End Get
        Set(ByVal Value As Single)
            If Value < N_Feed_Constant_MIN Or Value > N_Feed_Constant_MAX Then
                ErrorMsg = "Invalid N_Feed_Constant Value" & vbCrLf
                ErrorMsg = ErrorMsg & "N_Feed_Constant must be between " & N_Feed_Constant_MIN & " and " & N_Feed_Constant_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _N_Feed_Constant = Value
        End Set
    End Property
    Public Property N_Micro_Constant() As Single
        Get
            N_Micro_Constant = _N_Micro_Constant
        End Get
        Set(ByVal Value As Single)
            If Value < N_Micro_Constant_MIN Or Value > N_Micro_Constant_MAX Then
                ErrorMsg = "Invalid N_Micro_Constant Value" & vbCrLf
                ErrorMsg = ErrorMsg & "N_Micro_Constant must be between " & N_Micro_Constant_MIN & " and " & N_Micro_Constant_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _N_Micro_Constant = Value
        End Set
    End Property
    ''' <summary>
    ''' Stored as given, like PsgRateEquation; the string is not matched against any list of allowed
    ''' values here.
    ''' </summary>
    Public Property Protein_B3_kd() As String
        Get
            Protein_B3_kd = _Protein_B3_kd
        End Get
        Set(ByVal Value As String)
            _Protein_B3_kd = Value
        End Set
    End Property
    ''' <summary>
    ''' Rejected outside Feed_ID_Ash_MIN/MAX; stored independently of Use_Bact_Ash_Adjust.
    ''' </summary>
    Public Property Feed_ID_Ash() As Single
        Get
            Feed_ID_Ash = _Feed_ID_Ash
        End Get
        Set(ByVal Value As Single)
            If Value < Feed_ID_Ash_MIN Or Value > Feed_ID_Ash_MAX Then
                ErrorMsg = "Invalid Feed_ID_Ash Value" & vbCrLf
                ErrorMsg = ErrorMsg & "Feed_ID_Ash must be between " & Feed_ID_Ash_MIN & " and " & Feed_ID_Ash_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Feed_ID_Ash = Value
        End Set
    End Property
    Public Property Fat_TDN_Constant() As Single
        Get
            Fat_TDN_Constant = _Fat_TDN_Constant
        End Get
        Set(ByVal Value As Single)
            If Value < Fat_TDN_Constant_MIN Or Value > Fat_TDN_Constant_MAX Then
                ErrorMsg = "Invalid Fat_TDN_Constant Value" & vbCrLf
                ErrorMsg = ErrorMsg & "Fat_TDN_Constant must be between " & Fat_TDN_Constant_MIN & " and " & Fat_TDN_Constant_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Fat_TDN_Constant = Value
        End Set
    End Property
    ''' <summary>
    ''' Energy constants are each bounded separately, and a rejected value leaves the previous one
    ''' in place.
    ''' </summary>
    Public Property DE_Constant() As Single
        Get
            DE_Constant = _DE_Constant
        End Get
        Set(ByVal Value As Single)
            If Value < DE_Constant_MIN Or Value > DE_Constant_MAX Then
                ErrorMsg = "Invalid DE_Constant Value" & vbCrLf
                ErrorMsg = ErrorMsg & "DE_Constant must be between " & DE_Constant_MIN & " and " & DE_Constant_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _DE_Constant = Value
        End Set
    End Property
    Public Property ME_Lact_NonDairy_Constant() As Single
        Get
            ME_Lact_NonDairy_Constant = _ME_Lact_NonDairy_Constant
        End Get
        Set(ByVal Value As Single)
            If Value < ME_Lact_NonDairy_Constant_MIN Or Value > ME_Lact_NonDairy_Constant_MAX Then
                ErrorMsg = "Invalid ME_Lact_NonDairy_Constant Value" & vbCrLf
                ErrorMsg = ErrorMsg & "ME_Lact_NonDairy_Constant must be between " & ME_Lact_NonDairy_Constant_MIN & " and " & ME_Lact_NonDairy_Constant_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _ME_Lact_NonDairy_Constant = Value
        End Set
    End Property
    Public Property ME_Lact_Dairy_Constant() As Single
        Get
            ME_Lact_Dairy_Constant = _ME_Lact_Dairy_Constant
        End Get
        Set(ByVal Value As Single)
            If Value < ME_Lact_Dairy_Constant_MIN Or Value > ME_Lact_Dairy_Constant_MAX Then
                ErrorMsg = "Invalid ME_Lact_Dairy_Constant Value" & vbCrLf
                ErrorMsg = ErrorMsg & "ME_Lact_Dairy_Constant must be between " & ME_Lact_Dairy_Constant_MIN & " and " & ME_Lact_Dairy_Constant_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _ME_Lact_Dairy_Constant = Value
        End Set
    End Property
    Public Property NE_Lact_Constant() As Single
        Get
            NE_Lact_Constant = _NE_Lact_Constant
        End Get
        Set(ByVal Value As Single)
            If Value < NE_Lact_Constant_MIN Or Value > NE_Lact_Constant_MAX Then
                ErrorMsg = "Invalid NE_Lact_Constant Value" & vbCrLf
                ErrorMsg = ErrorMsg & "NE_Lact_Constant must be between " & NE_Lact_Constant_MIN & " and " & NE_Lact_Constant_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _NE_Lact_Constant = Value
        End Set
    End Property
    ''' <summary>
    ''' The FC_ values are each bounded on their own; no setter checks that the parts sum to
    ''' anything, for example FC_Sugar plus FC_StarchLike against FC_CHO.
    ''' </summary>
    Public Property FC_CP() As Single
        Get
            FC_CP = _FC_CP
        End Get
        Set(ByVal Value As Single)
            If Value < FC_CP_MIN Or Value > FC_CP_MAX Then
                ErrorMsg = "Invalid FC_CP Value" & vbCrLf
                ErrorMsg = ErrorMsg & "FC_CP must be between " & FC_CP_MIN & " and " & FC_CP_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _FC_CP = Value
        End Set
    End Property
    Public Property FC_TP() As Single
        Get
            FC_TP = _FC_TP
        End Get
        Set(ByVal Value As Single)
            If Value < FC_TP_MIN Or Value > FC_TP_MAX Then
                ErrorMsg = "Invalid FC_TP Value" & vbCrLf
                ErrorMsg = ErrorMsg & "FC_TP must be between " & FC_TP_MIN & " and " & FC_TP_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _FC_TP = Value
        End Set
    End Property
    Public Property FC_CW() As Single
        Get
            FC_CW = _FC_CW
        End Get
        Set(ByVal Value As Single)
            If Value < FC_CW_MIN Or Value > FC_CW_MAX Then
                ErrorMsg = "Invalid FC_CW Value" & vbCrLf
                ErrorMsg = ErrorMsg & "FC_CW must be between " & FC_CW_MIN & " and " & FC_CW_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _FC_CW = Value
        End Set
    End Property
    Public Property FC_NA() As Single
        Get
            FC_NA = _FC_NA
        End Get
        Set(ByVal Value As Single)
            If Value < FC_NA_MIN Or Value > FC_NA_MAX Then
                ErrorMsg = "Invalid FC_NA Value" & vbCrLf
                ErrorMsg = ErrorMsg & "FC_NA must be between " & FC_NA_MIN & " and " & FC_NA_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _FC_NA = Value
        End Set
    End Property
    Public Property FC_Sugar() As Single
        Get
            FC_Sugar = _FC_Sugar
        End Get
        Set(ByVal Value As Single)
            If Value < FC_Sugar_MIN Or Value > FC_Sugar_MAX Then
                ErrorMsg = "Invalid FC_Sugar Value" & vbCrLf
                ErrorMsg = ErrorMsg & "FC_Sugar must be between " & FC_Sugar_MIN & " and " & FC_Sugar_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _FC_Sugar = Value
        End Set
    End Property
    Public Property FC_StarchLike() As Single
        Get
            FC_StarchLike = _FC_StarchLike
        End Get
        Set(ByVal Value As Single)
            If Value < FC_StarchLike_MIN Or Value > FC_StarchLike_MAX Then
                ErrorMsg = "Invalid FC_StarchLike Value" & vbCrLf
                ErrorMsg = ErrorMsg & "FC_StarchLike must be between " & FC_StarchLike_MIN & " and " & FC_StarchLike_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _FC_StarchLike = Value
        End Set
    End Property
    Public Property FC_CHO() As Single
        Get
            FC_CHO = _FC_CHO
        End Get
        Set(ByVal Value As Single)
            If Value < FC_CHO_MIN Or Value > FC_CHO_MAX Then
                ErrorMsg = "Invalid FC_CHO Value" & vbCrLf
                ErrorMsg = ErrorMsg & "FC_CHO must be between " & FC_CHO_MIN & " and " & FC_CHO_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _FC_CHO = Value
        End Set
    End Property
    Public Property FC_Fat() As Single
        Get
            FC_Fat = _FC_Fat
        End Get
        Set(ByVal Value As Single)
            If Value < FC_Fat_MIN Or Value > FC_Fat_MAX Then
                ErrorMsg = "Invalid FC_Fat Value" & vbCrLf
                ErrorMsg = ErrorMsg & "FC_Fat must be between " & FC_Fat_MIN & " and " & FC_Fat_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _FC_Fat = Value
        End Set
    End Property
    Public Property FC_Ash() As Single
        Get
            FC_Ash = _FC_Ash
        End Get
        Set(ByVal Value As Single)
            If Value < FC_Ash_MIN Or Value > FC_Ash_MAX Then
                ErrorMsg = "Invalid FC_Ash Value" & vbCrLf
                ErrorMsg = ErrorMsg & "FC_Ash must be between " & FC_Ash_MIN & " and " & FC_Ash_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _FC_Ash = Value
        End Set
    End Property
    ''' <summary>
    ''' Last of the bounded FC_ inputs; like the others it throws before assignment, so a failed set
    ''' leaves the old value.
    ''' </summary>
    Public Property FC_ID_TP() As Single
        Get
            FC_ID_TP = _FC_ID_TP
        End Get
        Set(ByVal Value As Single)
            If Value < FC_ID_TP_MIN Or Value > FC_ID_TP_MAX Then
                ErrorMsg = "Invalid FC_ID_TP Value" & vbCrLf
                ErrorMsg = ErrorMsg & "FC_ID_TP must be between " & FC_ID_TP_MIN & " and " & FC_ID_TP_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _FC_ID_TP = Value
        End Set
    End Property
End Class
