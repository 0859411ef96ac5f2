' Holds part of the clsGIT input and output surface: range-checked Single properties for the
' microbial composition and the indigestible fractions of concentrate inputs, a fat-model switch,
' and read-only intake outputs looked up by string key. The inputs come in FC and NFC pairs, plus
' one Feed_ID_Ash value. Each checked setter compares the incoming value with its own _MIN and
' _MAX members. An in-range value is written to the private backing field. An out-of-range value
' is only described in the shared BadInputs text, and the field keeps whatever it held before. The
' intake getters only read their underscore-prefixed stores through the key X and never write to
' them.
Imports System.Math
Partial Public Class clsGIT


#Region "50. Input Methods"

#Region "Inputs - Micro Ingredient Array"

#Region "Micro Requirements"

#Region "Concentrates"

''' <summary>
''' Bounds are inclusive, because only values strictly below FC_Micro_CellWall_MIN or strictly above
''' FC_Micro_CellWall_MAX are rejected. If the bounds were 0 and 100, setting 100 stores 100.
''' Setting 120 appends "FC_Micro_CellWall = 120 (Maximum Value = 100), " to BadInputs and leaves
''' _FC_Micro_CellWall at its earlier value.
''' </summary>
Public Property FC_Micro_CellWall() As Single
Get
    Return _FC_Micro_CellWall
End Get
Set(ByVal Value As Single)
    ' Select Case tests its cases from top to bottom and stops at the first match. The minimum
    ' check therefore runs before the maximum check, and Case Else is reached only when neither
    ' bound is broken.
    Select Case Value
        Case Is < FC_Micro_CellWall_MIN
            ' BadInputs is appended to and never replaced here, so messages from many setters pile
            ' up in one string. Each entry ends with a comma and a space, which leaves a trailing
            ' separator after the last one.
            BadInputs &= "FC_Micro_CellWall = " & Value & " (Minimum Value = " & FC_Micro_CellWall_MIN & "), "
        Case Is > FC_Micro_CellWall_MAX
            BadInputs &= "FC_Micro_CellWall = " & Value & " (Maximum Value = " & FC_Micro_CellWall_MAX & "), "
        ' No exception is raised on bad input, so callers learn of a rejection only by reading
        ' BadInputs after their assignments.
        Case Else
            _FC_Micro_CellWall = Value
    End Select
End Set
End Property
''' <summary>
''' NFC counterpart of FC_Micro_CellWall with its own pair of bounds, so the two fractions can be
''' held to different ranges even though the setter logic is the same.
''' </summary>
Public Property NFC_Micro_CellWall() As Single
Get
    Return _NFC_Micro_CellWall
End Get
Set(ByVal Value As Single)
    Select Case Value
        Case Is < NFC_Micro_CellWall_MIN
            BadInputs &= "NFC_Micro_CellWall = " & Value & " (Minimum Value = " & NFC_Micro_CellWall_MIN & "), "
        Case Is > NFC_Micro_CellWall_MAX
            BadInputs &= "NFC_Micro_CellWall = " & Value & " (Maximum Value = " & NFC_Micro_CellWall_MAX & "), "
        Case Else
            _NFC_Micro_CellWall = Value
    End Select
End Set
End Property
''' <summary>
''' A rejected set does not clear a previously accepted _FC_Micro_NA. Reading the property after a
''' failed assignment returns the last accepted value, or the field's initial value if none was ever
''' accepted.
''' </summary>
Public Property FC_Micro_NA() As Single
Get
    Return _FC_Micro_NA
End Get
Set(ByVal Value As Single)
    Select Case Value
        Case Is < FC_Micro_NA_MIN
            BadInputs &= "FC_Micro_NA = " & Value & " (Minimum Value = " & FC_Micro_NA_MIN & "), "
        Case Is > FC_Micro_NA_MAX
            BadInputs &= "FC_Micro_NA = " & Value & " (Maximum Value = " & FC_Micro_NA_MAX & "), "
        Case Else
            _FC_Micro_NA = Value
    End Select
End Set
End Property
''' <summary>
''' Each message names the property with a literal string, so renaming this property means editing
''' the text on both message lines to keep BadInputs accurate.
''' </summary>
Public Property NFC_Micro_NA() As Single
Get
    Return _NFC_Micro_NA
End Get
Set(ByVal Value As Single)
    Select Case Value
        Case Is < NFC_Micro_NA_MIN
            BadInputs &= "NFC_Micro_NA = " & Value & " (Minimum Value = " & NFC_Micro_NA_MIN & "), "
        Case Is > NFC_Micro_NA_MAX
            BadInputs &= "NFC_Micro_NA = " & Value & " (Maximum Value = " & NFC_Micro_NA_MAX & "), "
        Case Else
            _NFC_Micro_NA = Value
    End Select
End Set
End Property
''' <summary>
''' The &amp; operator turns the Single value and the bound into text using the current culture's
''' formatting, so decimal separators in BadInputs follow the thread culture.
''' </summary>
Public Property FC_Micro_Sugar() As Single
Get
    Return _FC_Micro_Sugar
End Get
Set(ByVal Value As Single)
    Select Case Value
        Case Is < FC_Micro_Sugar_MIN
            BadInputs &= "FC_Micro_Sugar = " & Value & " (Minimum Value = " & FC_Micro_Sugar_MIN & "), "
        Case Is > FC_Micro_Sugar_MAX
            BadInputs &= "FC_Micro_Sugar = " & Value & " (Maximum Value = " & FC_Micro_Sugar_MAX & "), "
        Case Else
            _FC_Micro_Sugar = Value
    End Select
End Set
End Property
''' <summary>
''' The field changes only when a set succeeds. Repeated out-of-range assignments each add one
''' BadInputs entry and never change _NFC_Micro_Sugar.
''' </summary>
Public Property NFC_Micro_Sugar() As Single
Get
    Return _NFC_Micro_Sugar
End Get
Set(ByVal Value As Single)
    Select Case Value
        Case Is < NFC_Micro_Sugar_MIN
            BadInputs &= "NFC_Micro_Sugar = " & Value & " (Minimum Value = " & NFC_Micro_Sugar_MIN & "), "
        Case Is > NFC_Micro_Sugar_MAX
            BadInputs &= "NFC_Micro_Sugar = " & Value & " (Maximum Value = " & NFC_Micro_Sugar_MAX & "), "
        Case Else
            _NFC_Micro_Sugar = Value
    End Select
End Set
End Property
''' <summary>
''' The message quotes the matching _MIN or _MAX value, so a user sees the allowed limit next to the
''' rejected value.
''' </summary>
Public Property FC_Micro_StarchLike() As Single
Get
    Return _FC_Micro_StarchLike
End Get
Set(ByVal Value As Single)
    Select Case Value
        Case Is < FC_Micro_StarchLike_MIN
            BadInputs &= "FC_Micro_StarchLike = " & Value & " (Minimum Value = " & FC_Micro_StarchLike_MIN & "), "
        Case Is > FC_Micro_StarchLike_MAX
            BadInputs &= "FC_Micro_StarchLike = " & Value & " (Maximum Value = " & FC_Micro_StarchLike_MAX & "), "
        Case Else
            _FC_Micro_StarchLike = Value
    End Select
End Set
End Property
Public Property NFC_Micro_StarchLike() As Single
Get
    Return _NFC_Micro_StarchLike
End Get
Set(ByVal Value As Single)
    Select Case Value
        Case Is < NFC_Micro_StarchLike_MIN
            BadInputs &= "NFC_Micro_StarchLike = " & Value & " (Minimum Value = " & NFC_Micro_StarchLike_MIN & "), "
        Case Is > NFC_Micro_StarchLike_MAX
            BadInputs &= "NFC_Micro_StarchLike = " & Value & " (Maximum Value = " & NFC_Micro_StarchLike_MAX & "), "
        Case Else
            _NFC_Micro_StarchLike = Value
    End Select
End Set
End Property
''' <summary>
''' If both bounds were 5, only exactly 5 would pass: 4.9 would hit the minimum case and 5.1 the
''' maximum case.
''' </summary>
Public Property FC_Micro_CHO() As Single
Get
    Return _FC_Micro_CHO
End Get
Set(ByVal Value As Single)
    Select Case Value
        Case Is < FC_Micro_CHO_MIN
            BadInputs &= "FC_Micro_CHO = " & Value & " (Minimum Value = " & FC_Micro_CHO_MIN & "), "
        Case Is > FC_Micro_CHO_MAX
            BadInputs &= "FC_Micro_CHO = " & Value & " (Maximum Value = " & FC_Micro_CHO_MAX & "), "
        Case Else
            _FC_Micro_CHO = Value
    End Select
End Set
End Property
Public Property NFC_Micro_CHO() As Single
Get
    Return _NFC_Micro_CHO
End Get
Set(ByVal Value As Single)
    Select Case Value
        Case Is < NFC_Micro_CHO_MIN
            BadInputs &= "NFC_Micro_CHO = " & Value & " (Minimum Value = " & NFC_Micro_CHO_MIN & "), "
        Case Is > NFC_Micro_CHO_MAX
            BadInputs &= "NFC_Micro_CHO = " & Value & " (Maximum Value = " & NFC_Micro_CHO_MAX & "), "
        Case Else
            _NFC_Micro_CHO = Value
    End Select
End Set
End Property
''' <summary>
''' These checks do not depend on UseFatModel, because the fat setters never read that flag.
''' </summary>
Public Property FC_Micro_Fat() As Single
Get
    Return _FC_Micro_Fat
End Get
Set(ByVal Value As Single)
    Select Case Value
        Case Is < FC_Micro_Fat_MIN
            BadInputs &= "FC_Micro_Fat = " & Value & " (Minimum Value = " & FC_Micro_Fat_MIN & "), "
        Case Is > FC_Micro_Fat_MAX
            BadInputs &= "FC_Micro_Fat = " & Value & " (Maximum Value = " & FC_Micro_Fat_MAX & "), "
        Case Else
            _FC_Micro_Fat = Value
    End Select
End Set
End Property
Public Property NFC_Micro_Fat() As Single
Get
    Return _NFC_Micro_Fat
End Get
Set(ByVal Value As Single)
    Select Case Value
        Case Is < NFC_Micro_Fat_MIN
            BadInputs &= "NFC_Micro_Fat = " & Value & " (Minimum Value = " & NFC_Micro_Fat_MIN & "), "
        Case Is > NFC_Micro_Fat_MAX
            BadInputs &= "NFC_Micro_Fat = " & Value & " (Maximum Value = " & NFC_Micro_Fat_MAX & "), "
        Case Else
            _NFC_Micro_Fat = Value
    End Select
End Set
End Property
''' <summary>
''' Each property checks only its own value. Nothing here tests whether FC and NFC fractions
''' together stay within any total.
''' </summary>
Public Property FC_Micro_Ash() As Single
Get
    Return _FC_Micro_Ash
End Get
Set(ByVal Value As Single)
    Select Case Value
        Case Is < FC_Micro_Ash_MIN
            BadInputs &= "FC_Micro_Ash = " & Value & " (Minimum Value = " & FC_Micro_Ash_MIN & "), "
        Case Is > FC_Micro_Ash_MAX
            BadInputs &= "FC_Micro_Ash = " & Value & " (Maximum Value = " & FC_Micro_Ash_MAX & "), "
        Case Else
            _FC_Micro_Ash = Value
    End Select
End Set
End Property
Public Property NFC_Micro_Ash() As Single
Get
    Return _NFC_Micro_Ash
End Get
Set(ByVal Value As Single)
    Select Case Value
        Case Is < NFC_Micro_Ash_MIN
            BadInputs &= "NFC_Micro_Ash = " & Value & " (Minimum Value = " & NFC_Micro_Ash_MIN & "), "
        Case Is > NFC_Micro_Ash_MAX
            BadInputs &= "NFC_Micro_Ash = " & Value & " (Maximum Value = " & NFC_Micro_Ash_MAX & "), "
        Case Else
            _NFC_Micro_Ash = Value
    End Select
End Set
End Property

#End Region ' "Concentrates"

#Region "Indigestible"
''' <summary>
''' The indigestible inputs follow the same accept-or-log pattern, with the ID_ infix in both the
''' property names and the bound names. Each message starts with the exact property name, so an
''' entry can be traced back to its setter.
''' </summary>
Public Property FC_ID_TP() As Single
Get
    Return _FC_ID_TP
End Get
Set(ByVal Value As Single)
    Select Case Value
        Case Is < FC_ID_TP_MIN
            BadInputs &= "FC_ID_TP = " & Value & " (Minimum Value = " & FC_ID_TP_MIN & "), "
        Case Is > FC_ID_TP_MAX
            BadInputs &= "FC_ID_TP = " & Value & " (Maximum Value = " & FC_ID_TP_MAX & "), "
        Case Else
            _FC_ID_TP = Value
    End Select
End Set
End Property
Public Property NFC_ID_TP() As Single
Get
    Return _NFC_ID_TP
End Get
Set(ByVal Value As Single)
    Select Case Value
        Case Is < NFC_ID_TP_MIN
            BadInputs &= "NFC_ID_TP = " & Value & " (Minimum Value = " & NFC_ID_TP_MIN & "), "
        Case Is > NFC_ID_TP_MAX
            BadInputs &= "NFC_ID_TP = " & Value & " (Maximum Value = " & NFC_ID_TP_MAX & "), "
        Case Else
            _NFC_ID_TP = Value
    End Select
End Set
End Property
''' <summary>
''' A value equal to FC_ID_BNA_MIN or FC_ID_BNA_MAX is stored, since neither comparison is true at
''' the boundary.
''' </summary>
Public Property FC_ID_BNA() As Single
Get
    Return _FC_ID_BNA
End Get
Set(ByVal Value As Single)
    Select Case Value
        Case Is < FC_ID_BNA_MIN
            BadInputs &= "FC_ID_BNA = " & Value & " (Minimum Value = " & FC_ID_BNA_MIN & "), "
        Case Is > FC_ID_BNA_MAX
            BadInputs &= "FC_ID_BNA = " & Value & " (Maximum Value = " & FC_ID_BNA_MAX & "), "
        Case Else
            _FC_ID_BNA = Value
    End Select
End Set
End Property
Public Property NFC_ID_BNA() As Single
Get
    Return _NFC_ID_BNA
End Get
Set(ByVal Value As Single)
    Select Case Value
        Case Is < NFC_ID_BNA_MIN
            BadInputs &= "NFC_ID_BNA = " & Value & " (Minimum Value = " & NFC_ID_BNA_MIN & "), "
        Case Is > NFC_ID_BNA_MAX
            BadInputs &= "NFC_ID_BNA = " & Value & " (Maximum Value = " & NFC_ID_BNA_MAX & "), "
        Case Else
            _NFC_ID_BNA = Value
    End Select
End Set
End Property
Public Property FC_ID_CW() As Single
Get
    Return _FC_ID_CW
End Get
Set(ByVal Value As Single)
    Select Case Value
        Case Is < FC_ID_CW_MIN
            BadInputs &= "FC_ID_CW = " & Value & " (Minimum Value = " & FC_ID_CW_MIN & "), "
        Case Is > FC_ID_CW_MAX
            BadInputs &= "FC_ID_CW = " & Value & " (Maximum Value = " & FC_ID_CW_MAX & "), "
        Case Else
            _FC_ID_CW = Value
    End Select
End Set
End Property
Public Property NFC_ID_CW() As Single
Get
    Return _NFC_ID_CW
End Get
Set(ByVal Value As Single)
    Select Case Value
        Case Is < NFC_ID_CW_MIN
            BadInputs &= "NFC_ID_CW = " & Value & " (Minimum Value = " & NFC_ID_CW_MIN & "), "
        Case Is > NFC_ID_CW_MAX
            BadInputs &= "NFC_ID_CW = " & Value & " (Maximum Value = " & NFC_ID_CW_MAX & "), "
        Case Else
            _NFC_ID_CW = Value
    End Select
End Set
End Property
''' <summary>
''' The comparison uses the Single exactly as passed, with no rounding. A value that differs from a
''' bound only in its last digits is judged against that exact bound.
''' </summary>
Public Property FC_ID_CHO() As Single
Get
    Return _FC_ID_CHO
End Get
Set(ByVal Value As Single)
    Select Case Value
        Case Is < FC_ID_CHO_MIN
            BadInputs &= "FC_ID_CHO = " & Value & " (Minimum Value = " & FC_ID_CHO_MIN & "), "
        Case Is > FC_ID_CHO_MAX
            BadInputs &= "FC_ID_CHO = " & Value & " (Maximum Value = " & FC_ID_CHO_MAX & "), "
        Case Else
            _FC_ID_CHO = Value
    End Select
End Set
End Property
Public Property NFC_ID_CHO() As Single
Get
    Return _NFC_ID_CHO
End Get
Set(ByVal Value As Single)
    Select Case Value
        Case Is < NFC_ID_CHO_MIN
            BadInputs &= "NFC_ID_CHO = " & Value & " (Minimum Value = " & NFC_ID_CHO_MIN & "), "
        Case Is > NFC_ID_CHO_MAX
            BadInputs &= "NFC_ID_CHO = " & Value & " (Maximum Value = " & NFC_ID_CHO_MAX & "), "
        Case Else
            _NFC_ID_CHO = Value
    End Select
End Set
End Property
''' <summary>
''' As with every checked setter here, a rejected value does not reset the field to a default.
''' Earlier accepted data stays in place beside the new BadInputs entry.
''' </summary>
Public Property FC_ID_Fat() As Single
Get
    Return _FC_ID_Fat
End Get
Set(ByVal Value As Single)
    Select Case Value
        Case Is < FC_ID_Fat_MIN
            BadInputs &= "FC_ID_Fat = " & Value & " (Minimum Value = " & FC_ID_Fat_MIN & "), "
        Case Is > FC_ID_Fat_MAX
            BadInputs &= "FC_ID_Fat = " & Value & " (Maximum Value = " & FC_ID_Fat_MAX & "), "
        Case Else
            _FC_ID_Fat = Value
    End Select
End Set
End Property
Public Property NFC_ID_Fat() As Single
Get
    Return _NFC_ID_Fat
End Get
Set(ByVal Value As Single)
    Select Case Value
        Case Is < NFC_ID_Fat_MIN
            BadInputs &= "NFC_ID_Fat = " & Value & " (Minimum Value = " & NFC_ID_Fat_MIN & "), "
        Case Is > NFC_ID_Fat_MAX
            BadInputs &= "NFC_ID_Fat = " & Value & " (Maximum Value = " & NFC_ID_Fat_MAX & "), "
        Case Else
            _NFC_ID_Fat = Value
    End Select
End Set
End Property
''' <summary>
''' FC and NFC ash are validated separately, so one side can be rejected while the other is accepted
''' in the same run.
''' </summary>
Public Property FC_ID_Ash() As Single
Get
    Return _FC_ID_Ash
End Get
Set(ByVal Value As Single)
    Select Case Value
        Case Is < FC_ID_Ash_MIN
            BadInputs &= "FC_ID_Ash = " & Value & " (Minimum Value = " & FC_ID_Ash_MIN & "), "
        Case Is > FC_ID_Ash_MAX
            BadInputs &= "FC_ID_Ash = " & Value & " (Maximum Value = " & FC_ID_Ash_MAX & "), "
        Case Else
            _FC_ID_Ash = Value
    End Select
End Set
End Property
Public Property NFC_ID_Ash() As Single
Get
    Return _NFC_ID_Ash
End Get
Set(ByVal Value As Single)
    Select Case Value
        Case Is < NFC_ID_Ash_MIN
            BadInputs &= "NFC_ID_Ash = " & Value & " (Minimum Value = " & NFC_ID_Ash_MIN & "), "
        Case Is > NFC_ID_Ash_MAX
            BadInputs &= "NFC_ID_Ash = " & Value & " (Maximum Value = " & NFC_ID_Ash_MAX & "), "
        Case Else
            _NFC_ID_Ash = Value
    End Select
End Set
End Property
''' <summary>
''' Feed_ID_Ash is a single value rather than an FC/NFC pair, but its setter rejects and logs
''' exactly as the pairs do.
''' </summary>
Public Property Feed_ID_Ash() As Single
Get
    Return _Feed_ID_Ash
End Get
Set(ByVal Value As Single)
    Select Case Value
        Case Is < Feed_ID_Ash_MIN
            BadInputs &= "Feed_ID_Ash = " & Value & " (Minimum Value = " & Feed_ID_Ash_MIN & "), "
        Case Is > Feed_ID_Ash_MAX
            BadInputs &= "Feed_ID_Ash = " & Value & " (Maximum Value = " & Feed_ID_Ash_MAX & "), "
        Case Else
            _Feed_ID_Ash = Value
    End Select
End Set
End Property


#End Region ' "Indigestible"

#End Region ' "Micro Requirements"

#End Region ' "Inputs - Micro Ingredient Array"

#End Region ' "50. Input Methods"

#Region "51. Output Methods"

#Region "Outputs - Nutrient Intake"

''' <summary>
''' Plain flag with no range check and no BadInputs entry, so any Boolean is stored directly.
''' </summary>
Public Property UseFatModel() As Boolean
Get
    Return _UseFatModel
End Get
Set(ByVal Value As Boolean)
    _UseFatModel = Value
End Set
End Property

''' <summary>
''' Each output takes a string key X and returns the entry held under that key in the matching
''' underscore-prefixed store. The getter does not check X, so the result for an unknown key depends
''' on how that store handles the lookup.
''' </summary>
Public ReadOnly Property DMFed(ByVal X As String) As Single
Get
    Return _DMFed(X)
End Get
End Property
Public ReadOnly Property CP_Intake(ByVal X As String) As Single
Get
    Return _CP_Intake(X)
End Get
End Property
Public ReadOnly Property SP_Intake(ByVal X As String) As Single
Get
    Return _SP_Intake(X)
End Get
End Property
''' <summary>
''' Forage_Intake and Conc_Intake are read from separate stores under the same key X. These getters
''' do no arithmetic, so any relation between them and DMFed comes from whatever filled the stores.
''' </summary>
Public ReadOnly Property Forage_Intake(ByVal X As String) As Single
Get
    Return _Forage_Intake(X)
End Get
End Property
Public ReadOnly Property Conc_Intake(ByVal X As String) As Single
Get
    Return _Conc_Intake(X)
End Get
End Property
Public ReadOnly Property CHO_Intake(ByVal X As String) As Single
Get
    Return _CHO_Intake(X)
End Get
End Property
Public ReadOnly Property NDF_Intake(ByVal X As String) As Single
Get
    Return _NDF_Intake(X)
End Get
End Property
Public ReadOnly Property ADF_Intake(ByVal X As String) As Single
Get
    Return _ADF_Intake(X)
End Get
End Property
''' <summary>
''' peNDF_Intake and ForageNDF_Intake are separate stores from NDF_Intake, each read directly
''' without being derived from it here.
''' </summary>
Public ReadOnly Property peNDF_Intake(ByVal X As String) As Single
Get
    Return _peNDF_Intake(X)
End Get
End Property
Public ReadOnly Property ForageNDF_Intake(ByVal X As String) As Single
Get
    Return _ForageNDF_Intake(X)
End Get
End Property
Public ReadOnly Property NDIP_Intake(ByVal X As String) As Single
Get
    Return _NDIP_Intake(X)
End Get
End Property
Public ReadOnly Property ADIP_Intake(ByVal X As String) As Single
Get
    Return _ADIP_Intake(X)
End Get
End Property
Public ReadOnly Property EE_Intake(ByVal X As String) As Single
Get
    Return _EE_Intake(X)
End Get
End Property
Public ReadOnly Property Ash_Intake(ByVal X As String) As Single
Get
    Return _Ash_Intake(X)
End Get
End Property
''' <summary>
''' Fat_kd sits among the intake outputs and is read the same way, under key X, from _Fat_kd.
''' </summary>
Public ReadOnly Property Fat_kd(ByVal X As String) As Single
Get
    Return _Fat_kd(X)
End Get
End Property
Public ReadOnly Property Lignin_Intake(ByVal X As String) As Single
Get
    Return _Lignin_Intake(X)
End Get
End Property
Public ReadOnly Property Lactic_Intake(ByVal X As String) As Single
Get
    Return _Lactic_Intake(X)
End Get
End Property
Public ReadOnly Property SilAcid_Intake(ByVal X As String) As Single
Get
    Return _SilAcid_Intake(X)
End Get
End Property
Public ReadOnly Property OtherOAs_Intake(ByVal X As String) As Single
Get
    Return _OtherOAs_Intake(X)
End Get
End Property
Public ReadOnly Property Sugar_Intake(ByVal X As String) As Single
Get
    Return _Sugar_Intake(X)
End Get
End Property
Public ReadOnly Property Starch_Intake(ByVal X As String) As Single
Get
    Return _Starch_Intake(X)
End Get
End Property
''' <summary>
''' Like the other outputs, this getter returns a Single and has no setter, so its value changes
''' only when the _SolFiber_Intake store itself changes.
''' </summary>
Public ReadOnly Property SolFiber_Intake(ByVal X As String) As Single
Get
    Return _SolFiber_Intake(X)
End Get
End Property

#End Region ' "Outputs - Nutrient Intake"

#End Region ' "51. Output Methods"

End Class
