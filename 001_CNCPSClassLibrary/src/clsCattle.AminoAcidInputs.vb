' Holds amino acid requirement inputs and a few related coefficients for a clsCattle instance as
' Single properties. Each property is backed by a private underscore field and guarded by a
' matching _MIN and _MAX pair. Every setter follows the same path: it compares the incoming value
' with both bounds, and on a miss it rebuilds the class-wide ErrorMsg text and throws an
' ApplicationException before the backing field is touched. Getters return the stored field
' directly with no check. No setter reads any other property, so the inputs can be assigned in any
' order without one validation depending on another.
#Region "Imports"
Imports System.String

#End Region

Partial Public Class clsCattle
#Region "Property Statements"
    'Essential AA's Needs
    Public Property HIS_Milk() As Single
        Get
            ' The getter does no range check of its own, so a value is only tested against
            ' HIS_Milk_MIN and HIS_Milk_MAX at the moment it is assigned.
            Return _HIS_Milk
        End Get
        Set(ByVal Value As Single)
            ' Both bounds are inclusive: a value equal to the minimum or the maximum passes, and
            ' only values strictly outside fail. For example, with bounds of 0.5 and 2, the value
            ' 2 is stored, while 2.01 makes the second comparison true and the setter throws. Or
            ' evaluates both comparisons, which is harmless here because neither has side effects.
            ' A NaN compares false on both sides, so it is stored.
            If Value < HIS_Milk_MIN Or Value > HIS_Milk_MAX Then
                ' ErrorMsg is a member shared by every setter in the class. It is reset with =
                ' here rather than appended, so the text left by an earlier failed assignment is
                ' replaced, not accumulated.
                ErrorMsg = "Invalid HIS_Milk Value" & vbCrLf
                ' The & operator turns the Single bounds into text in the current culture's number
                ' format, so the message shows the limits exactly as the runtime formats them,
                ' such as "between 0.5 and 2.".
                ErrorMsg += "HIS_Milk must be between " & HIS_Milk_MIN & " and " & HIS_Milk_MAX & "."
                ' Throwing before the assignment means a rejected value never reaches _HIS_Milk,
                ' and the property keeps whatever it held before. Callers that catch the exception
                ' can read the same text from ErrorMsg or from the exception's Message.
                Throw New ApplicationException(ErrorMsg)
            End If
            ' The assignment is reached only after both bound checks have failed to trigger, so
            ' _HIS_Milk only ever receives values set through this property that lay inside the
            ' range at the time of setting.
            _HIS_Milk = Value
        End Set
    End Property

    ''' <summary>
    ''' Same validate-then-store pattern as HIS_Milk, against PHE_Milk_MIN and PHE_Milk_MAX. A
    ''' rejected value leaves _PHE_Milk unchanged and overwrites ErrorMsg.
    ''' </summary>
    Public Property PHE_Milk() As Single
        Get
            Return _PHE_Milk
        End Get
        Set(ByVal Value As Single)
            If Value < PHE_Milk_MIN Or Value > PHE_Milk_MAX Then
                ErrorMsg = "Invalid PHE_Milk Value" & vbCrLf
                ErrorMsg += "PHE_Milk must be between " & PHE_Milk_MIN & " and " & PHE_Milk_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _PHE_Milk = Value
        End Set
    End Property

    ''' <summary>
    ''' Last of the _Milk inputs, checked against TRP_Milk_MIN and TRP_Milk_MAX. Each property has
    ''' its own bounds pair, so widening one limit affects no other input.
    ''' </summary>
    Public Property TRP_Milk() As Single
        Get
            Return _TRP_Milk
        End Get
        Set(ByVal Value As Single)
            If Value < TRP_Milk_MIN Or Value > TRP_Milk_MAX Then
                ErrorMsg = "Invalid TRP_Milk Value" & vbCrLf
                ErrorMsg += "TRP_Milk must be between " & TRP_Milk_MIN & " and " & TRP_Milk_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _TRP_Milk = Value
        End Set
    End Property

    ''' <summary>
    ''' The _Maint group starts here, with ten properties: MET, LYS, ARG, THR, LEU, ILE, VAL, HIS,
    ''' PHE and TRP. Each repeats the inclusive range check against its own _MIN and _MAX pair.
    ''' </summary>
    Public Property MET_Maint() As Single
        Get
            Return _MET_Maint
        End Get
        Set(ByVal Value As Single)
            ' The message text names the property literally, so a renamed property must have its
            ' three string mentions edited by hand to keep the error readable.
            If Value < MET_Maint_MIN Or Value > MET_Maint_MAX Then
                ErrorMsg = "Invalid MET_Maint Value" & vbCrLf
                ErrorMsg += "MET_Maint must be between " & MET_Maint_MIN & " and " & MET_Maint_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            ' Storing only after validation keeps _MET_Maint within its bounds as of the last
            ' successful set, for any code that reads the field directly instead of through the
            ' property.
            _MET_Maint = Value
        End Set
    End Property

    Public Property LYS_Maint() As Single
        Get
            Return _LYS_Maint
        End Get
        Set(ByVal Value As Single)
            If Value < LYS_Maint_MIN Or Value > LYS_Maint_MAX Then
                ErrorMsg = "Invalid LYS_Maint Value" & vbCrLf
                ErrorMsg += "LYS_Maint must be between " & LYS_Maint_MIN & " and " & LYS_Maint_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _LYS_Maint = Value
        End Set
    End Property

    Public Property ARG_Maint() As Single
        Get
            Return _ARG_Maint
        End Get
        Set(ByVal Value As Single)
            If Value < ARG_Maint_MIN Or Value > ARG_Maint_MAX Then
                ErrorMsg = "Invalid ARG_Maint Value" & vbCrLf
                ErrorMsg += "ARG_Maint must be between " & ARG_Maint_MIN & " and " & ARG_Maint_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _ARG_Maint = Value
        End Set
    End Property

    ''' <summary>
    ''' A value of exactly THR_Maint_MIN or THR_Maint_MAX is accepted, because each comparison is
    ''' strict.
    ''' </summary>
    Public Property THR_Maint() As Single
        Get
            Return _THR_Maint
        End Get
        Set(ByVal Value As Single)
            If Value < THR_Maint_MIN Or Value > THR_Maint_MAX Then
                ErrorMsg = "Invalid THR_Maint Value" & vbCrLf
                ErrorMsg += "THR_Maint must be between " & THR_Maint_MIN & " and " & THR_Maint_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _THR_Maint = Value
        End Set
    End Property

    Public Property LEU_Maint() As Single
        Get
            Return _LEU_Maint
        End Get
        Set(ByVal Value As Single)
            If Value < LEU_Maint_MIN Or Value > LEU_Maint_MAX Then
                ErrorMsg = "Invalid LEU_Maint Value" & vbCrLf
                ErrorMsg += "LEU_Maint must be between " & LEU_Maint_MIN & " and " & LEU_Maint_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _LEU_Maint = Value
        End Set
    End Property

    Public Property ILE_Maint() As Single
        Get
            Return _ILE_Maint
        End Get
        Set(ByVal Value As Single)
            If Value < ILE_Maint_MIN Or Value > ILE_Maint_MAX Then
                ErrorMsg = "Invalid ILE_Maint Value" & vbCrLf
                ErrorMsg += "ILE_Maint must be between " & ILE_Maint_MIN & " and " & ILE_Maint_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _ILE_Maint = Value
        End Set
    End Property

    ''' <summary>
    ''' VAL_Maint is checked the same way. An exception here stops any multi-property assignment
    ''' sequence at this point, leaving earlier properties already updated and later ones untouched.
    ''' </summary>
    Public Property VAL_Maint() As Single
        Get
            Return _VAL_Maint
        End Get
        Set(ByVal Value As Single)
            If Value < VAL_Maint_MIN Or Value > VAL_Maint_MAX Then
                ErrorMsg = "Invalid VAL_Maint Value" & vbCrLf
                ErrorMsg += "VAL_Maint must be between " & VAL_Maint_MIN & " and " & VAL_Maint_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _VAL_Maint = Value
        End Set
    End Property

    ''' <summary>
    ''' The HIS, PHE and TRP _Maint entries mirror the _Milk entries of the same prefix but have
    ''' independent bounds and storage, so setting one never changes the other.
    ''' </summary>
    Public Property HIS_Maint() As Single
        Get
            Return _HIS_Maint
        End Get
        Set(ByVal Value As Single)
            If Value < HIS_Maint_MIN Or Value > HIS_Maint_MAX Then
                ErrorMsg = "Invalid HIS_Maint Value" & vbCrLf
                ErrorMsg += "HIS_Maint must be between " & HIS_Maint_MIN & " and " & HIS_Maint_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _HIS_Maint = Value
        End Set
    End Property

    ''' <summary>
    ''' Rejected values raise ApplicationException rather than being clamped to the nearest bound,
    ''' so the caller decides how to recover.
    ''' </summary>
    Public Property PHE_Maint() As Single
        Get
            Return _PHE_Maint
        End Get
        Set(ByVal Value As Single)
            If Value < PHE_Maint_MIN Or Value > PHE_Maint_MAX Then
                ErrorMsg = "Invalid PHE_Maint Value" & vbCrLf
                ErrorMsg += "PHE_Maint must be between " & PHE_Maint_MIN & " and " & PHE_Maint_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _PHE_Maint = Value
        End Set
    End Property

    ''' <summary>
    ''' Final _Maint input. TRP_Maint_MIN and TRP_Maint_MAX are read on every set, so the check
    ''' always uses their values at the time of assignment.
    ''' </summary>
    Public Property TRP_Maint() As Single
        Get
            Return _TRP_Maint
        End Get
        Set(ByVal Value As Single)
            If Value < TRP_Maint_MIN Or Value > TRP_Maint_MAX Then
                ErrorMsg = "Invalid TRP_Maint Value" & vbCrLf
                ErrorMsg += "TRP_Maint must be between " & TRP_Maint_MIN & " and " & TRP_Maint_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _TRP_Maint = Value
        End Set
    End Property

    ''' <summary>
    ''' The _Preg group repeats the same ten prefixes in the same order as _Maint, each validated
    ''' only against its own _Preg bounds.
    ''' </summary>
    Public Property MET_Preg() As Single
        Get
            Return _MET_Preg
        End Get
        Set(ByVal Value As Single)
            If Value < MET_Preg_MIN Or Value > MET_Preg_MAX Then
                ErrorMsg = "Invalid MET_Preg Value" & vbCrLf
                ErrorMsg += "MET_Preg must be between " & MET_Preg_MIN & " and " & MET_Preg_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            ' _MET_Preg changes only on a successful set. A failed set leaves it and every other
            ' field as they were, apart from ErrorMsg.
            _MET_Preg = Value
        End Set
    End Property

    Public Property LYS_Preg() As Single
        Get
            Return _LYS_Preg
        End Get
        Set(ByVal Value As Single)
            If Value < LYS_Preg_MIN Or Value > LYS_Preg_MAX Then
                ErrorMsg = "Invalid LYS_Preg Value" & vbCrLf
                ErrorMsg += "LYS_Preg must be between " & LYS_Preg_MIN & " and " & LYS_Preg_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _LYS_Preg = Value
        End Set
    End Property

    Public Property ARG_Preg() As Single
        Get
            Return _ARG_Preg
        End Get
        Set(ByVal Value As Single)
            If Value < ARG_Preg_MIN Or Value > ARG_Preg_MAX Then
                ErrorMsg = "Invalid ARG_Preg Value" & vbCrLf
                ErrorMsg += "ARG_Preg must be between " & ARG_Preg_MIN & " and " & ARG_Preg_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _ARG_Preg = Value
        End Set
    End Property

    ''' <summary>
    ''' For example, with THR_Preg bounds of 0 and 1, assigning -0.1 trips the first comparison and
    ''' throws, while 0 is stored.
    ''' </summary>
    Public Property THR_Preg() As Single
        Get
            Return _THR_Preg
        End Get
        Set(ByVal Value As Single)
            If Value < THR_Preg_MIN Or Value > THR_Preg_MAX Then
                ErrorMsg = "Invalid THR_Preg Value" & vbCrLf
                ErrorMsg += "THR_Preg must be between " & THR_Preg_MIN & " and " & THR_Preg_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _THR_Preg = Value
        End Set
    End Property

    Public Property LEU_Preg() As Single
        Get
            Return _LEU_Preg
        End Get
        Set(ByVal Value As Single)
            If Value < LEU_Preg_MIN Or Value > LEU_Preg_MAX Then
                ErrorMsg = "Invalid LEU_Preg Value" & vbCrLf
                ErrorMsg += "LEU_Preg must be between " & LEU_Preg_MIN & " and " & LEU_Preg_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _LEU_Preg = Value
        End Set
    End Property

    Public Property ILE_Preg() As Single
        Get
            Return _ILE_Preg
        End Get
        Set(ByVal Value As Single)
            If Value < ILE_Preg_MIN Or Value > ILE_Preg_MAX Then
                ErrorMsg = "Invalid ILE_Preg Value" & vbCrLf
                ErrorMsg += "ILE_Preg must be between " & ILE_Preg_MIN & " and " & ILE_Preg_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _ILE_Preg = Value
        End Set
    End Property

    ''' <summary>
    ''' VAL_Preg follows the same rule: no clamping, no rounding, and the Single is stored exactly
    ''' as given when in range.
    ''' </summary>
    Public Property VAL_Preg() As Single
        Get
            Return _VAL_Preg
        End Get
        Set(ByVal Value As Single)
            If Value < VAL_Preg_MIN Or Value > VAL_Preg_MAX Then
                ErrorMsg = "Invalid VAL_Preg Value" & vbCrLf
                ErrorMsg += "VAL_Preg must be between " & VAL_Preg_MIN & " and " & VAL_Preg_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _VAL_Preg = Value
        End Set
    End Property

    ''' <summary>
    ''' HIS_Preg, PHE_Preg and TRP_Preg complete the _Preg set, with the same exception text format
    ''' as every other property.
    ''' </summary>
    Public Property HIS_Preg() As Single
        Get
            Return _HIS_Preg
        End Get
        Set(ByVal Value As Single)
            If Value < HIS_Preg_MIN Or Value > HIS_Preg_MAX Then
                ErrorMsg = "Invalid HIS_Preg Value" & vbCrLf
                ErrorMsg += "HIS_Preg must be between " & HIS_Preg_MIN & " and " & HIS_Preg_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _HIS_Preg = Value
        End Set
    End Property

    Public Property PHE_Preg() As Single
        Get
            Return _PHE_Preg
        End Get
        Set(ByVal Value As Single)
            If Value < PHE_Preg_MIN Or Value > PHE_Preg_MAX Then
                ErrorMsg = "Invalid PHE_Preg Value" & vbCrLf
                ErrorMsg += "PHE_Preg must be between " & PHE_Preg_MIN & " and " & PHE_Preg_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _PHE_Preg = Value
        End Set
    End Property

    ''' <summary>
    ''' Because ErrorMsg is overwritten on each failure, reading it after several failed sets shows
    ''' only the message from the most recent one.
    ''' </summary>
    Public Property TRP_Preg() As Single
        Get
            Return _TRP_Preg
        End Get
        Set(ByVal Value As Single)
            If Value < TRP_Preg_MIN Or Value > TRP_Preg_MAX Then
                ErrorMsg = "Invalid TRP_Preg Value" & vbCrLf
                ErrorMsg += "TRP_Preg must be between " & TRP_Preg_MIN & " and " & TRP_Preg_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _TRP_Preg = Value
        End Set
    End Property

    ''' <summary>
    ''' The _Lact group again covers the ten prefixes, each with its own _Lact bounds pair and
    ''' backing field.
    ''' </summary>
    Public Property MET_Lact() As Single
        Get
            Return _MET_Lact
        End Get
        Set(ByVal Value As Single)
            If Value < MET_Lact_MIN Or Value > MET_Lact_MAX Then
                ErrorMsg = "Invalid MET_Lact Value" & vbCrLf
                ErrorMsg += "MET_Lact must be between " & MET_Lact_MIN & " and " & MET_Lact_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _MET_Lact = Value
        End Set
    End Property

    ''' <summary>
    ''' A failure here throws from inside the setter, so an object initializer or batch load that
    ''' sets LYS_Lact is abandoned at this property.
    ''' </summary>
    Public Property LYS_Lact() As Single
        Get
            Return _LYS_Lact
        End Get
        Set(ByVal Value As Single)
            If Value < LYS_Lact_MIN Or Value > LYS_Lact_MAX Then
                ErrorMsg = "Invalid LYS_Lact Value" & vbCrLf
                ErrorMsg += "LYS_Lact must be between " & LYS_Lact_MIN & " and " & LYS_Lact_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _LYS_Lact = Value
        End Set
    End Property

    Public Property ARG_Lact() As Single
        Get
            Return _ARG_Lact
        End Get
        Set(ByVal Value As Single)
            If Value < ARG_Lact_MIN Or Value > ARG_Lact_MAX Then
                ErrorMsg = "Invalid ARG_Lact Value" & vbCrLf
                ErrorMsg += "ARG_Lact must be between " & ARG_Lact_MIN & " and " & ARG_Lact_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _ARG_Lact = Value
        End Set
    End Property

    Public Property THR_Lact() As Single
        Get
            Return _THR_Lact
        End Get
        Set(ByVal Value As Single)
            If Value < THR_Lact_MIN Or Value > THR_Lact_MAX Then
                ErrorMsg = "Invalid THR_Lact Value" & vbCrLf
                ErrorMsg += "THR_Lact must be between " & THR_Lact_MIN & " and " & THR_Lact_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _THR_Lact = Value
        End Set
    End Property

    ''' <summary>
    ''' LEU_Lact is checked and stored on the same inclusive-range rule as every other input in this
    ''' class.
    ''' </summary>
    Public Property LEU_Lact() As Single
        Get
            Return _LEU_Lact
        End Get
        Set(ByVal Value As Single)
            If Value < LEU_Lact_MIN Or Value > LEU_Lact_MAX Then
                ErrorMsg = "Invalid LEU_Lact Value" & vbCrLf
                ErrorMsg += "LEU_Lact must be between " & LEU_Lact_MIN & " and " & LEU_Lact_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _LEU_Lact = Value
        End Set
    End Property

    Public Property ILE_Lact() As Single
        Get
            Return _ILE_Lact
        End Get
        Set(ByVal Value As Single)
            If Value < ILE_Lact_MIN Or Value > ILE_Lact_MAX Then
                ErrorMsg = "Invalid ILE_Lact Value" & vbCrLf
                ErrorMsg += "ILE_Lact must be between " & ILE_Lact_MIN & " and " & ILE_Lact_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _ILE_Lact = Value
        End Set
    End Property

    Public Property VAL_Lact() As Single
        Get
            Return _VAL_Lact
        End Get
        Set(ByVal Value As Single)
            If Value < VAL_Lact_MIN Or Value > VAL_Lact_MAX Then
                ErrorMsg = "Invalid VAL_Lact Value" & vbCrLf
                ErrorMsg += "VAL_Lact must be between " & VAL_Lact_MIN & " and " & VAL_Lact_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _VAL_Lact = Value
        End Set
    End Property

    ''' <summary>
    ''' HIS_Lact is the third HIS-prefixed input, after HIS_Milk and HIS_Maint. The three are
    ''' validated separately, so no total across them is checked.
    ''' </summary>
    Public Property HIS_Lact() As Single
        Get
            Return _HIS_Lact
        End Get
        Set(ByVal Value As Single)
            If Value < HIS_Lact_MIN Or Value > HIS_Lact_MAX Then
                ErrorMsg = "Invalid HIS_Lact Value" & vbCrLf
                ErrorMsg += "HIS_Lact must be between " & HIS_Lact_MIN & " and " & HIS_Lact_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _HIS_Lact = Value
        End Set
    End Property

    Public Property PHE_Lact() As Single
        Get
            Return _PHE_Lact
        End Get
        Set(ByVal Value As Single)
            If Value < PHE_Lact_MIN Or Value > PHE_Lact_MAX Then
                ErrorMsg = "Invalid PHE_Lact Value" & vbCrLf
                ErrorMsg += "PHE_Lact must be between " & PHE_Lact_MIN & " and " & PHE_Lact_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _PHE_Lact = Value
        End Set
    End Property

    ''' <summary>
    ''' Last of the amino acid properties. Its message, like every other, ends with a period after
    ''' the maximum bound.
    ''' </summary>
    Public Property TRP_Lact() As Single
        Get
            Return _TRP_Lact
        End Get
        Set(ByVal Value As Single)
            If Value < TRP_Lact_MIN Or Value > TRP_Lact_MAX Then
                ErrorMsg = "Invalid TRP_Lact Value" & vbCrLf
                ErrorMsg += "TRP_Lact must be between " & TRP_Lact_MIN & " and " & TRP_Lact_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _TRP_Lact = Value
        End Set
    End Property


    ''' <summary>
    ''' The Target_ properties are split by parity (1st, 2nd, 3rd, gt3rd) and by Beef or Dairy. Each
    ''' has its own bounds, and no check relates one parity's value to another's.
    ''' </summary>
    Public Property Target_1st_Lact_Beef() As Single
        Get
            Return _Target_1st_Lact_Beef
        End Get
        Set(ByVal Value As Single)
            ' The long property name is repeated in the message, so its text is longer than for
            ' the amino acid inputs but has the same two-line shape joined by vbCrLf.
            If Value < Target_1st_Lact_Beef_MIN Or Value > Target_1st_Lact_Beef_MAX Then
                ErrorMsg = "Invalid Target_1st_Lact_Beef Value" & vbCrLf
                ErrorMsg += "Target_1st_Lact_Beef must be between " & Target_1st_Lact_Beef_MIN & " and " & Target_1st_Lact_Beef_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Target_1st_Lact_Beef = Value
        End Set
    End Property
    ''' <summary>
    ''' Target_2nd_Lact_Beef is validated only against its own bounds. It may be set to a value
    ''' above or below Target_1st_Lact_Beef without error.
    ''' </summary>
    Public Property Target_2nd_Lact_Beef() As Single
        Get
            Return _Target_2nd_Lact_Beef
        End Get
        Set(ByVal Value As Single)
            If Value < Target_2nd_Lact_Beef_MIN Or Value > Target_2nd_Lact_Beef_MAX Then
                ErrorMsg = "Invalid Target_2nd_Lact_Beef Value" & vbCrLf
                ErrorMsg += "Target_2nd_Lact_Beef must be between " & Target_2nd_Lact_Beef_MIN & " and " & Target_2nd_Lact_Beef_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Target_2nd_Lact_Beef = Value
        End Set
    End Property
    Public Property Target_3rd_Lact_Beef() As Single
        Get
            Return _Target_3rd_Lact_Beef
        End Get
        Set(ByVal Value As Single)
            If Value < Target_3rd_Lact_Beef_MIN Or Value > Target_3rd_Lact_Beef_MAX Then
                ErrorMsg = "Invalid Target_3rd_Lact_Beef Value" & vbCrLf
                ErrorMsg += "Target_3rd_Lact_Beef must be between " & Target_3rd_Lact_Beef_MIN & " and " & Target_3rd_Lact_Beef_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Target_3rd_Lact_Beef = Value
        End Set
    End Property

    ''' <summary>
    ''' The gt3rd entry has one bounds pair and one backing field for every parity beyond the third.
    ''' </summary>
    Public Property Target_gt3rd_Lact_Beef() As Single
        Get
            Return _Target_gt3rd_Lact_Beef
        End Get
        Set(ByVal Value As Single)
            If Value < Target_gt3rd_Lact_Beef_MIN Or Value > Target_gt3rd_Lact_Beef_MAX Then
                ErrorMsg = "Invalid Target_gt3rd_Lact_Beef Value" & vbCrLf
                ErrorMsg += "Target_gt3rd_Lact_Beef must be between " & Target_gt3rd_Lact_Beef_MIN & " and " & Target_gt3rd_Lact_Beef_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Target_gt3rd_Lact_Beef = Value
        End Set
    End Property

    ''' <summary>
    ''' The Dairy targets use the same four parity slots as the Beef targets, with separate bounds
    ''' and storage, so changing one family never changes the other.
    ''' </summary>
    Public Property Target_1st_Lact_Dairy() As Single
        Get
            Return _Target_1st_Lact_Dairy
        End Get
        Set(ByVal Value As Single)
            If Value < Target_1st_Lact_Dairy_MIN Or Value > Target_1st_Lact_Dairy_MAX Then
                ErrorMsg = "Invalid Target_1st_Lact_Dairy Value" & vbCrLf
                ErrorMsg += "Target_1st_Lact_Dairy must be between " & Target_1st_Lact_Dairy_MIN & " and " & Target_1st_Lact_Dairy_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Target_1st_Lact_Dairy = Value
        End Set
    End Property
    ''' <summary>
    ''' Same inclusive check as the rest. A rejected Target_2nd_Lact_Dairy leaves the earlier stored
    ''' value in place.
    ''' </summary>
    Public Property Target_2nd_Lact_Dairy() As Single
        Get
            Return _Target_2nd_Lact_Dairy
        End Get
        Set(ByVal Value As Single)
            If Value < Target_2nd_Lact_Dairy_MIN Or Value > Target_2nd_Lact_Dairy_MAX Then
                ErrorMsg = "Invalid Target_2nd_Lact_Dairy Value" & vbCrLf
                ErrorMsg += "Target_2nd_Lact_Dairy must be between " & Target_2nd_Lact_Dairy_MIN & " and " & Target_2nd_Lact_Dairy_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Target_2nd_Lact_Dairy = Value
        End Set
    End Property
    Public Property Target_3rd_Lact_Dairy() As Single
        Get
            Return _Target_3rd_Lact_Dairy
        End Get
        Set(ByVal Value As Single)
            If Value < Target_3rd_Lact_Dairy_MIN Or Value > Target_3rd_Lact_Dairy_MAX Then
                ErrorMsg = "Invalid Target_3rd_Lact_Dairy Value" & vbCrLf
                ErrorMsg += "Target_3rd_Lact_Dairy must be between " & Target_3rd_Lact_Dairy_MIN & " and " & Target_3rd_Lact_Dairy_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Target_3rd_Lact_Dairy = Value
        End Set
    End Property

    ''' <summary>
    ''' Final Dairy target, closing the set of eight Target_ properties.
    ''' </summary>
    Public Property Target_gt3rd_Lact_Dairy() As Single
        Get
            Return _Target_gt3rd_Lact_Dairy
        End Get
        Set(ByVal Value As Single)
            If Value < Target_gt3rd_Lact_Dairy_MIN Or Value > Target_gt3rd_Lact_Dairy_MAX Then
                ErrorMsg = "Invalid Target_gt3rd_Lact_Dairy Value" & vbCrLf
                ErrorMsg += "Target_gt3rd_Lact_Dairy must be between " & Target_gt3rd_Lact_Dairy_MIN & " and " & Target_gt3rd_Lact_Dairy_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Target_gt3rd_Lact_Dairy = Value
        End Set
    End Property

   
    ''' <summary>
    ''' Maint_NP_to_MP is a single coefficient guarded like the others. Its bounds alone decide what
    ''' is accepted, and no other property is consulted.
    ''' </summary>
    Public Property Maint_NP_to_MP() As Single
        Get
            Return _Maint_NP_to_MP
        End Get
        Set(ByVal Value As Single)
            ' The bound comparison for Maint_NP_to_MP matches every other setter, so equality with
            ' either limit is accepted.
            If Value < Maint_NP_to_MP_MIN Or Value > Maint_NP_to_MP_MAX Then
                ErrorMsg = "Invalid Maint_NP_to_MP Value" & vbCrLf
                ErrorMsg += "Maint_NP_to_MP must be between " & Maint_NP_to_MP_MIN & " and " & Maint_NP_to_MP_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Maint_NP_to_MP = Value
        End Set
    End Property

    ''' <summary>
    ''' FtCHO_C16_0 and FtCHO_C16_1 are two independent inputs. Neither setter checks the pair
    ''' together, so any total of the two is not limited here.
    ''' </summary>
    Public Property FtCHO_C16_0() As Single
        Get
            Return _FtCHO_C16_0
        End Get
        Set(ByVal Value As Single)
            ' A rejected FtCHO_C16_0 throws before storage, and the message format is the same as
            ' for every other input.
            If Value < FtCHO_C16_0_MIN Or Value > FtCHO_C16_0_MAX Then
                ErrorMsg = "Invalid FtCHO_C16_0 Value" & vbCrLf
                ErrorMsg += "FtCHO_C16_0 must be between " & FtCHO_C16_0_MIN & " and " & FtCHO_C16_0_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _FtCHO_C16_0 = Value
        End Set
    End Property

    ''' <summary>
    ''' Last property in the region, validated and stored on the same pattern as the rest.
    ''' </summary>
    Public Property FtCHO_C16_1() As Single
        Get
            Return _FtCHO_C16_1
        End Get
        Set(ByVal Value As Single)
            If Value < FtCHO_C16_1_MIN Or Value > FtCHO_C16_1_MAX Then
                ErrorMsg = "Invalid FtCHO_C16_1 Value" & vbCrLf
                ErrorMsg += "FtCHO_C16_1 must be between " & FtCHO_C16_1_MIN & " and " & FtCHO_C16_1_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            ' Reached only when FtCHO_C16_1 lies within FtCHO_C16_1_MIN and FtCHO_C16_1_MAX
            ' inclusive.
            _FtCHO_C16_1 = Value
        End Set
    End Property
#End Region

End Class
