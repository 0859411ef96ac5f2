' Holds fat and breed-table input values for clsCattle, each kept as a Single in a private backing
' field and returned unchanged by its getter. Every setter compares the new value with its own
' pair of _MIN and _MAX limits; an out-of-range value makes it write a two-line message into the
' shared ErrorMsg member and throw ApplicationException before anything is stored. No setter reads
' or changes another property, so they can be assigned in any order. The Breed_1 and Breed_2
' properties share one set of Table_Breed limits, while every other property has limits named
' after itself.
#Region "Imports"
Imports System.Math
Imports CNCPS_Class_Library.Variables
Imports CNCPS_Class_Library.General
#End Region

Partial Public Class clsCattle

#Region "Properties"

    ''' <summary>
    ''' The limits are inclusive because the test uses strict less-than and greater-than, so a value
    ''' exactly equal to FtCHO_C18_0_MIN or FtCHO_C18_0_MAX is accepted. If the limits were 0 and
    ''' 100, then 100 would be stored and 100.5 would throw.
    ''' </summary>
    Public Property FtCHO_C18_0() As Single
        Get
            ' The getter runs no check and simply returns the backing field, so it shows the last
            ' value that passed validation.
            Return _FtCHO_C18_0
        End Get
        Set(ByVal value As Single)
            ' Or evaluates both comparisons before branching. Either comparison being true sends
            ' control into the error branch, and the new value is discarded.
            If (value < FtCHO_C18_0_MIN Or value > FtCHO_C18_0_MAX) Then
                ' The first line of the message is assigned with =, which replaces any text left
                ' in ErrorMsg by an earlier failure rather than adding to it.
                ErrorMsg = "Invalid FtCHO_C18_0 Value" & vbNewLine
                ' The limits are joined to the text as Single values converted to strings, so the
                ' message prints them in the current culture's number format.
                ErrorMsg &= "FtCHO_C18_0 must be between " & FtCHO_C18_0_MIN & " and " & FtCHO_C18_0_MAX & "."
                ' The throw skips the assignment below, so a rejected value leaves the field at
                ' its previous value. ErrorMsg still holds this message after the exception leaves
                ' the setter.
                Throw New ApplicationException(ErrorMsg)
            End If
            ' This line runs only for in-range values. A successful set does not clear ErrorMsg,
            ' so ErrorMsg can still hold text from an earlier rejected assignment to any property.
            _FtCHO_C18_0 = value
        End Set
    End Property

    ''' <summary>
    ''' This property follows the same pattern as FtCHO_C18_0 but uses its own FtCHO_C_Other limits.
    ''' Each of the two values is checked on its own, without regard to the other.
    ''' </summary>
    Public Property FtCHO_C_Other() As Single
        Get
            Return _FtCHO_C_Other
        End Get
        Set(ByVal value As Single)
            If (value < FtCHO_C_Other_MIN Or value > FtCHO_C_Other_MAX) Then
                ErrorMsg = "Invalid FtCHO_C_Other Value" & vbNewLine
                ErrorMsg &= "FtCHO_C_Other must be between " & FtCHO_C_Other_MIN & " and " & FtCHO_C_Other_MAX & "."
                ' The exception is built from the text just written to ErrorMsg, so a caller can
                ' read the same message from the caught exception or from ErrorMsg.
                Throw New ApplicationException(ErrorMsg)
            End If
            _FtCHO_C_Other = value
        End Set
    End Property

    ''' <summary>
    ''' This starts the four RumenFA_ properties (C16_0, C16_1, C18_0, C_Other). Each is validated
    ''' only against its own limit pair, so the setters place no rule on how the four values relate
    ''' to one another.
    ''' </summary>
    Public Property RumenFA_C16_0() As Single
        Get
            Return _RumenFA_C16_0
        End Get
        Set(ByVal value As Single)
            If (value < RumenFA_C16_0_MIN Or value > RumenFA_C16_0_MAX) Then
                ErrorMsg = "Invalid RumenFA_C16_0 Value" & vbNewLine
                ErrorMsg &= "RumenFA_C16_0 must be between " & RumenFA_C16_0_MIN & " and " & RumenFA_C16_0_MAX & "."
                ' When this throws, _RumenFA_C16_0 keeps its old value while any sibling RumenFA_
                ' values already set stay as they are. A batch of assignments that fails partway
                ' through therefore leaves the earlier ones applied.
                Throw New ApplicationException(ErrorMsg)
            End If
            _RumenFA_C16_0 = value
        End Set
    End Property

    Public Property RumenFA_C16_1() As Single
        Get
            Return _RumenFA_C16_1
        End Get
        Set(ByVal value As Single)
            If (value < RumenFA_C16_1_MIN Or value > RumenFA_C16_1_MAX) Then
                ErrorMsg = "Invalid RumenFA_C16_1 Value" & vbNewLine
                ErrorMsg &= "RumenFA_C16_1 must be between " & RumenFA_C16_1_MIN & " and " & RumenFA_C16_1_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            ' A value is stored only after the range test fails to reject it, which keeps
            ' _RumenFA_C16_1 between its limits whenever it is written through this property.
            _RumenFA_C16_1 = value
        End Set
    End Property

    Public Property RumenFA_C18_0() As Single
        Get
            Return _RumenFA_C18_0
        End Get
        Set(ByVal value As Single)
            If (value < RumenFA_C18_0_MIN Or value > RumenFA_C18_0_MAX) Then
                ErrorMsg = "Invalid RumenFA_C18_0 Value" & vbNewLine
                ErrorMsg &= "RumenFA_C18_0 must be between " & RumenFA_C18_0_MIN & " and " & RumenFA_C18_0_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _RumenFA_C18_0 = value
        End Set
    End Property

    Public Property RumenFA_C_Other() As Single
        Get
            Return _RumenFA_C_Other
        End Get
        Set(ByVal value As Single)
            If (value < RumenFA_C_Other_MIN Or value > RumenFA_C_Other_MAX) Then
                ErrorMsg = "Invalid RumenFA_C_Other Value" & vbNewLine
                ErrorMsg &= "RumenFA_C_Other must be between " & RumenFA_C_Other_MIN & " and " & RumenFA_C_Other_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            ' This is the last of the RumenFA_ group. It follows the same check-then-store order
            ' as the others, so a failed set here never changes the other three.
            _RumenFA_C_Other = value
        End Set
    End Property

    ''' <summary>
    ''' This starts the ten Rumen_FFA_Digest_ properties, running from C12 through C_Other. Each one
    ''' has a limit pair named after itself, so changing one pair of limits affects only that single
    ''' property.
    ''' </summary>
    Public Property Rumen_FFA_Digest_C12() As Single
        Get
            Return _Rumen_FFA_Digest_C12
        End Get
        Set(ByVal value As Single)
            If (value < Rumen_FFA_Digest_C12_MIN Or value > Rumen_FFA_Digest_C12_MAX) Then
                ErrorMsg = "Invalid Rumen_FFA_Digest_C12 Value" & vbNewLine
                ErrorMsg &= "Rumen_FFA_Digest_C12 must be between " & Rumen_FFA_Digest_C12_MIN & " and " & Rumen_FFA_Digest_C12_MAX & "."
                ' The message repeats the property name, both in the Invalid line and in the range
                ' line, so a caller can tell which of the ten digest values was rejected.
                Throw New ApplicationException(ErrorMsg)
            End If
            _Rumen_FFA_Digest_C12 = value
        End Set
    End Property

    Public Property Rumen_FFA_Digest_C14() As Single
        Get
            Return _Rumen_FFA_Digest_C14
        End Get
        Set(ByVal value As Single)
            If (value < Rumen_FFA_Digest_C14_MIN Or value > Rumen_FFA_Digest_C14_MAX) Then
                ErrorMsg = "Invalid Rumen_FFA_Digest_C14 Value" & vbNewLine
                ErrorMsg &= "Rumen_FFA_Digest_C14 must be between " & Rumen_FFA_Digest_C14_MIN & " and " & Rumen_FFA_Digest_C14_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Rumen_FFA_Digest_C14 = value
        End Set
    End Property

    Public Property Rumen_FFA_Digest_C16_0() As Single
        Get
            Return _Rumen_FFA_Digest_C16_0
        End Get
        Set(ByVal value As Single)
            If (value < Rumen_FFA_Digest_C16_0_MIN Or value > Rumen_FFA_Digest_C16_0_MAX) Then
                ErrorMsg = "Invalid Rumen_FFA_Digest_C16_0 Value" & vbNewLine
                ErrorMsg &= "Rumen_FFA_Digest_C16_0 must be between " & Rumen_FFA_Digest_C16_0_MIN & " and " & Rumen_FFA_Digest_C16_0_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            ' Storage happens after validation, so the backing field never holds a value that this
            ' setter has rejected.
            _Rumen_FFA_Digest_C16_0 = value
        End Set
    End Property

    Public Property Rumen_FFA_Digest_C16_1() As Single
        Get
            Return _Rumen_FFA_Digest_C16_1
        End Get
        Set(ByVal value As Single)
            If (value < Rumen_FFA_Digest_C16_1_MIN Or value > Rumen_FFA_Digest_C16_1_MAX) Then
                ErrorMsg = "Invalid Rumen_FFA_Digest_C16_1 Value" & vbNewLine
                ErrorMsg &= "Rumen_FFA_Digest_C16_1 must be between " & Rumen_FFA_Digest_C16_1_MIN & " and " & Rumen_FFA_Digest_C16_1_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Rumen_FFA_Digest_C16_1 = value
        End Set
    End Property

    Public Property Rumen_FFA_Digest_C18_0() As Single
        Get
            Return _Rumen_FFA_Digest_C18_0
        End Get
        Set(ByVal value As Single)
            If (value < Rumen_FFA_Digest_C18_0_MIN Or value > Rumen_FFA_Digest_C18_0_MAX) Then
                ErrorMsg = "Invalid Rumen_FFA_Digest_C18_0 Value" & vbNewLine
                ErrorMsg &= "Rumen_FFA_Digest_C18_0 must be between " & Rumen_FFA_Digest_C18_0_MIN & " and " & Rumen_FFA_Digest_C18_0_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Rumen_FFA_Digest_C18_0 = value
        End Set
    End Property

    ''' <summary>
    ''' The Trans and Cis variants of C18_1 are stored in separate fields with separate limits, so
    ''' setting one never reads or alters the other.
    ''' </summary>
    Public Property Rumen_FFA_Digest_C18_1_Trans() As Single
        Get
            Return _Rumen_FFA_Digest_C18_1_Trans
        End Get
        Set(ByVal value As Single)
            If (value < Rumen_FFA_Digest_C18_1_Trans_MIN Or value > Rumen_FFA_Digest_C18_1_Trans_MAX) Then
                ErrorMsg = "Invalid Rumen_FFA_Digest_C18_1_Trans Value" & vbNewLine
                ErrorMsg &= "Rumen_FFA_Digest_C18_1_Trans must be between " & Rumen_FFA_Digest_C18_1_Trans_MIN & " and " & Rumen_FFA_Digest_C18_1_Trans_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Rumen_FFA_Digest_C18_1_Trans = value
        End Set
    End Property

    Public Property Rumen_FFA_Digest_C18_1_Cis() As Single
        Get
            Return _Rumen_FFA_Digest_C18_1_Cis
        End Get
        Set(ByVal value As Single)
            If (value < Rumen_FFA_Digest_C18_1_Cis_MIN Or value > Rumen_FFA_Digest_C18_1_Cis_MAX) Then
                ErrorMsg = "Invalid Rumen_FFA_Digest_C18_1_Cis Value" & vbNewLine
                ErrorMsg &= "Rumen_FFA_Digest_C18_1_Cis must be between " & Rumen_FFA_Digest_C18_1_Cis_MIN & " and " & Rumen_FFA_Digest_C18_1_Cis_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            ' This stores the Cis value only after its own Cis limits accept it. The Trans limits
            ' play no part here.
            _Rumen_FFA_Digest_C18_1_Cis = value
        End Set
    End Property

    Public Property Rumen_FFA_Digest_C18_2() As Single
        Get
            Return _Rumen_FFA_Digest_C18_2
        End Get
        Set(ByVal value As Single)
            If (value < Rumen_FFA_Digest_C18_2_MIN Or value > Rumen_FFA_Digest_C18_2_MAX) Then
                ErrorMsg = "Invalid Rumen_FFA_Digest_C18_2 Value" & vbNewLine
                ErrorMsg &= "Rumen_FFA_Digest_C18_2 must be between " & Rumen_FFA_Digest_C18_2_MIN & " and " & Rumen_FFA_Digest_C18_2_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Rumen_FFA_Digest_C18_2 = value
        End Set
    End Property

    Public Property Rumen_FFA_Digest_C18_3() As Single
        Get
            Return _Rumen_FFA_Digest_C18_3
        End Get
        Set(ByVal value As Single)
            If (value < Rumen_FFA_Digest_C18_3_MIN Or value > Rumen_FFA_Digest_C18_3_MAX) Then
                ErrorMsg = "Invalid Rumen_FFA_Digest_C18_3 Value" & vbNewLine
                ErrorMsg &= "Rumen_FFA_Digest_C18_3 must be between " & Rumen_FFA_Digest_C18_3_MIN & " and " & Rumen_FFA_Digest_C18_3_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            ' For C18_3, a value equal to either limit is stored, because equality fails both
            ' strict comparisons.
            _Rumen_FFA_Digest_C18_3 = value
        End Set
    End Property

    ''' <summary>
    ''' This closes the digest group. Like the others, it throws ApplicationException rather than
    ''' clamping, so out-of-range input is never silently adjusted to the nearest limit.
    ''' </summary>
    Public Property Rumen_FFA_Digest_C_Other() As Single
        Get
            Return _Rumen_FFA_Digest_C_Other
        End Get
        Set(ByVal value As Single)
            If (value < Rumen_FFA_Digest_C_Other_MIN Or value > Rumen_FFA_Digest_C_Other_MAX) Then
                ErrorMsg = "Invalid Rumen_FFA_Digest_C_Other Value" & vbNewLine
                ErrorMsg &= "Rumen_FFA_Digest_C_Other must be between " & Rumen_FFA_Digest_C_Other_MIN & " and " & Rumen_FFA_Digest_C_Other_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Rumen_FFA_Digest_C_Other = value
        End Set
    End Property

    ''' <summary>
    ''' The two Rumen_kd_ values (Glycerol and Pigment) are checked against their own Rumen_kd_
    ''' limits, not the ID_ limits used by the similarly named pair that follows.
    ''' </summary>
    Public Property Rumen_kd_Glycerol() As Single
        Get
            Return _Rumen_kd_Glycerol
        End Get
        Set(ByVal value As Single)
            If (value < Rumen_kd_Glycerol_MIN Or value > Rumen_kd_Glycerol_MAX) Then
                ErrorMsg = "Invalid Rumen_kd_Glycerol Value" & vbNewLine
                ErrorMsg &= "Rumen_kd_Glycerol must be between " & Rumen_kd_Glycerol_MIN & " and " & Rumen_kd_Glycerol_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Rumen_kd_Glycerol = value
        End Set
    End Property

    ''' <summary>
    ''' This has the same structure as Rumen_kd_Glycerol, but its separate limits mean the two rates
    ''' can accept different ranges.
    ''' </summary>
    Public Property Rumen_kd_Pigment() As Single
        Get
            Return _Rumen_kd_Pigment
        End Get
        Set(ByVal value As Single)
            If (value < Rumen_kd_Pigment_MIN Or value > Rumen_kd_Pigment_MAX) Then
                ErrorMsg = "Invalid Rumen_kd_Pigment Value" & vbNewLine
                ErrorMsg &= "Rumen_kd_Pigment must be between " & Rumen_kd_Pigment_MIN & " and " & Rumen_kd_Pigment_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Rumen_kd_Pigment = value
        End Set
    End Property

    ''' <summary>
    ''' The ID_Glycerol and ID_Pigment properties each validate against ID_-named limits. They are
    ''' independent of the Rumen_kd_ values with the same suffix.
    ''' </summary>
    Public Property ID_Glycerol() As Single
        Get
            Return _ID_Glycerol
        End Get
        Set(ByVal value As Single)
            If (value < ID_Glycerol_MIN Or value > ID_Glycerol_MAX) Then
                ErrorMsg = "Invalid ID_Glycerol Value" & vbNewLine
                ErrorMsg &= "ID_Glycerol must be between " & ID_Glycerol_MIN & " and " & ID_Glycerol_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _ID_Glycerol = value
        End Set
    End Property

    Public Property ID_Pigment() As Single
        Get
            Return _ID_Pigment
        End Get
        Set(ByVal value As Single)
            If (value < ID_Pigment_MIN Or value > ID_Pigment_MAX) Then
                ErrorMsg = "Invalid ID_Pigment Value" & vbNewLine
                ErrorMsg &= "ID_Pigment must be between " & ID_Pigment_MIN & " and " & ID_Pigment_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            ' This line is reached only when ID_Pigment_MIN <= value <= ID_Pigment_MAX.
            _ID_Pigment = value
        End Set
    End Property

    ''' <summary>
    ''' This starts the Kb A/B pairs for 161, 181 Trans, 181 Cis, 182 and 183. Each A and each B has
    ''' its own limit pair and setter, so assigning A never checks or changes B.
    ''' </summary>
    Public Property Kb161_A() As Single
        Get
            Return _Kb161_A
        End Get
        Set(ByVal value As Single)
            If (value < Kb161_A_MIN Or value > Kb161_A_MAX) Then
                ErrorMsg = "Invalid Kb161_A Value" & vbNewLine
                ErrorMsg &= "Kb161_A must be between " & Kb161_A_MIN & " and " & Kb161_A_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Kb161_A = value
        End Set
    End Property

    Public Property Kb161_B() As Single
        Get
            Return _Kb161_B
        End Get
        Set(ByVal value As Single)
            If (value < Kb161_B_MIN Or value > Kb161_B_MAX) Then
                ErrorMsg = "Invalid Kb161_B Value" & vbNewLine
                ErrorMsg &= "Kb161_B must be between " & Kb161_B_MIN & " and " & Kb161_B_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            ' Kb161_B is validated against the Kb161_B limits alone. Whether it is larger or
            ' smaller than Kb161_A is not checked here.
            _Kb161_B = value
        End Set
    End Property

    Public Property Kb181_Trans_A() As Single
        Get
            Return _Kb181_Trans_A
        End Get
        Set(ByVal value As Single)
            If (value < Kb181_Trans_A_MIN Or value > Kb181_Trans_A_MAX) Then
                ErrorMsg = "Invalid Kb181_Trans_A Value" & vbNewLine
                ErrorMsg &= "Kb181_Trans_A must be between " & Kb181_Trans_A_MIN & " and " & Kb181_Trans_A_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Kb181_Trans_A = value
        End Set
    End Property

    Public Property Kb181_Trans_B() As Single
        Get
            Return _Kb181_Trans_B
        End Get
        Set(ByVal value As Single)
            If (value < Kb181_Trans_B_MIN Or value > Kb181_Trans_B_MAX) Then
                ErrorMsg = "Invalid Kb181_Trans_B Value" & vbNewLine
                ErrorMsg &= "Kb181_Trans_B must be between " & Kb181_Trans_B_MIN & " and " & Kb181_Trans_B_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            ' The Trans B value is stored independently of the Cis pair declared next, even though
            ' both belong to C18_1.
            _Kb181_Trans_B = value
        End Set
    End Property

    Public Property Kb181_Cis_A() As Single
        Get
            Return _Kb181_Cis_A
        End Get
        Set(ByVal value As Single)
            If (value < Kb181_Cis_A_MIN Or value > Kb181_Cis_A_MAX) Then
                ErrorMsg = "Invalid Kb181_Cis_A Value" & vbNewLine
                ErrorMsg &= "Kb181_Cis_A must be between " & Kb181_Cis_A_MIN & " and " & Kb181_Cis_A_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Kb181_Cis_A = value
        End Set
    End Property

    Public Property Kb181_Cis_B() As Single
        Get
            Return _Kb181_Cis_B
        End Get
        Set(ByVal value As Single)
            If (value < Kb181_Cis_B_MIN Or value > Kb181_Cis_B_MAX) Then
                ErrorMsg = "Invalid Kb181_Cis_B Value" & vbNewLine
                ErrorMsg &= "Kb181_Cis_B must be between " & Kb181_Cis_B_MIN & " and " & Kb181_Cis_B_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            ' This completes the Cis pair. A failed Kb181_Cis_B set leaves Kb181_Cis_A unaffected.
            _Kb181_Cis_B = value
        End Set
    End Property

    Public Property Kb182_A() As Single
        Get
            Return _Kb182_A
        End Get
        Set(ByVal value As Single)
            If (value < Kb182_A_MIN Or value > Kb182_A_MAX) Then
                ErrorMsg = "Invalid Kb182_A Value" & vbNewLine
                ErrorMsg &= "Kb182_A must be between " & Kb182_A_MIN & " and " & Kb182_A_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Kb182_A = value
        End Set
    End Property

    Public Property Kb182_B() As Single
        Get
            Return _Kb182_B
        End Get
        Set(ByVal value As Single)
            If (value < Kb182_B_MIN Or value > Kb182_B_MAX) Then
                ErrorMsg = "Invalid Kb182_B Value" & vbNewLine
                ErrorMsg &= "Kb182_B must be between " & Kb182_B_MIN & " and " & Kb182_B_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            ' This follows the same validate-then-store order as the other Kb setters. An
            ' out-of-range Kb182_B throws before _Kb182_B is touched.
            _Kb182_B = value
        End Set
    End Property

    Public Property Kb183_A() As Single
        Get
            Return _Kb183_A
        End Get
        Set(ByVal value As Single)
            If (value < Kb183_A_MIN Or value > Kb183_A_MAX) Then
                ErrorMsg = "Invalid Kb183_A Value" & vbNewLine
                ErrorMsg &= "Kb183_A must be between " & Kb183_A_MIN & " and " & Kb183_A_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Kb183_A = value
        End Set
    End Property

    Public Property Kb183_B() As Single
        Get
            Return _Kb183_B
        End Get
        Set(ByVal value As Single)
            If (value < Kb183_B_MIN Or value > Kb183_B_MAX) Then
                ErrorMsg = "Invalid Kb183_B Value" & vbNewLine
                ErrorMsg &= "Kb183_B must be between " & Kb183_B_MIN & " and " & Kb183_B_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            ' This is the last Kb assignment. Every Kb value in this file is stored only after its
            ' named limits accept it.
            _Kb183_B = value
        End Set
    End Property

    ''' <summary>
    ''' The Breed_1 table properties check against the shared Table_Breed_ limits rather than limits
    ''' named for Breed_1. Breed_1 and Breed_2 values of the same kind therefore accept exactly the
    ''' same range.
    ''' </summary>
    Public Property Breed_1_Table_NEm() As Single
        Get
            Return _Breed_1_Table_NEm
        End Get
        Set(ByVal value As Single)
            If (value < Table_Breed_NEm_MIN Or value > Table_Breed_NEm_MAX) Then
                ErrorMsg = "Invalid Breed_1_Table_NEm Value" & vbNewLine
                ' The message names Breed_1_Table_NEm but prints the shared Table_Breed_NEm
                ' limits, so the same numbers appear in the Breed_2 message for NEm.
                ErrorMsg &= "Breed_1_Table_NEm must be between " & Table_Breed_NEm_MIN & " and " & Table_Breed_NEm_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Breed_1_Table_NEm = value
        End Set
    End Property

    Public Property Breed_1_Table_BirthWt() As Single
        Get
            Return _Breed_1_Table_BirthWt
        End Get
        Set(ByVal value As Single)
            If (value < Table_Breed_BirthWt_MIN Or value > Table_Breed_BirthWt_MAX) Then
                ErrorMsg = "Invalid Breed_1_Table_BirthWt Value" & vbNewLine
                ErrorMsg &= "Breed_1_Table_BirthWt must be between " & Table_Breed_BirthWt_MIN & " and " & Table_Breed_BirthWt_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Breed_1_Table_BirthWt = value
        End Set
    End Property

    ''' <summary>
    ''' The PeakMilk limits, like all Table_Breed limits, are used by both breeds. Changing them
    ''' changes which values each breed accepts.
    ''' </summary>
    Public Property Breed_1_Table_PeakMilk() As Single
        Get
            Return _Breed_1_Table_PeakMilk
        End Get
        Set(ByVal value As Single)
            If (value < Table_Breed_PeakMilk_MIN Or value > Table_Breed_PeakMilk_MAX) Then
                ErrorMsg = "Invalid Breed_1_Table_PeakMilk Value" & vbNewLine
                ErrorMsg &= "Breed_1_Table_PeakMilk must be between " & Table_Breed_PeakMilk_MIN & " and " & Table_Breed_PeakMilk_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Breed_1_Table_PeakMilk = value
        End Set
    End Property

    Public Property Breed_1_Table_MilkFat() As Single
        Get
            Return _Breed_1_Table_MilkFat
        End Get
        Set(ByVal value As Single)
            If (value < Table_Breed_MilkFat_MIN Or value > Table_Breed_MilkFat_MAX) Then
                ErrorMsg = "Invalid Breed_1_Table_MilkFat Value" & vbNewLine
                ErrorMsg &= "Breed_1_Table_MilkFat must be between " & Table_Breed_MilkFat_MIN & " and " & Table_Breed_MilkFat_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Breed_1_Table_MilkFat = value
        End Set
    End Property

    ''' <summary>
    ''' MilkProtein is validated on its own. Its setter places no rule on how it relates to MilkFat.
    ''' </summary>
    Public Property Breed_1_Table_MilkProtein() As Single
        Get
            Return _Breed_1_Table_MilkProtein
        End Get
        Set(ByVal value As Single)
            If (value < Table_Breed_MilkProtein_MIN Or value > Table_Breed_MilkProtein_MAX) Then
                ErrorMsg = "Invalid Breed_1_Table_MilkProtein Value" & vbNewLine
                ErrorMsg &= "Breed_1_Table_MilkProtein must be between " & Table_Breed_MilkProtein_MIN & " and " & Table_Breed_MilkProtein_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Breed_1_Table_MilkProtein = value
        End Set
    End Property

    Public Property Breed_1_Table_Target_1st_Breeding() As Single
        Get
            Return _Breed_1_Table_Target_1st_Breeding
        End Get
        Set(ByVal value As Single)
            ' The same Table_Breed_Target_1st_Breeding bounds apply whichever breed property is
            ' being set.
            If (value < Table_Breed_Target_1st_Breeding_MIN Or value > Table_Breed_Target_1st_Breeding_MAX) Then
                ErrorMsg = "Invalid Breed_1_Table_Target_1st_Breeding Value" & vbNewLine
                ErrorMsg &= "Breed_1_Table_Target_1st_Breeding must be between " & Table_Breed_Target_1st_Breeding_MIN & " and " & Table_Breed_Target_1st_Breeding_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Breed_1_Table_Target_1st_Breeding = value
        End Set
    End Property

    ''' <summary>
    ''' This is the last of the seven Breed_1 table values. It is guarded by
    ''' Table_Breed_HideThickness_MIN and _MAX, with both limits inclusive.
    ''' </summary>
    Public Property Breed_1_Table_HideThickness() As Single
        Get
            Return _Breed_1_Table_HideThickness
        End Get
        Set(ByVal value As Single)
            If (value < Table_Breed_HideThickness_MIN Or value > Table_Breed_HideThickness_MAX) Then
                ErrorMsg = "Invalid Breed_1_Table_HideThickness Value" & vbNewLine
                ErrorMsg &= "Breed_1_Table_HideThickness must be between " & Table_Breed_HideThickness_MIN & " and " & Table_Breed_HideThickness_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Breed_1_Table_HideThickness = value
        End Set
    End Property

    ''' <summary>
    ''' This uses the same Table_Breed_NEm limits as Breed_1_Table_NEm. Only the backing field and
    ''' the name in the message differ, so a value valid for one breed is valid for the other.
    ''' </summary>
    Public Property Breed_2_Table_NEm() As Single
        Get
            Return _Breed_2_Table_NEm
        End Get
        Set(ByVal value As Single)
            If (value < Table_Breed_NEm_MIN Or value > Table_Breed_NEm_MAX) Then
                ErrorMsg = "Invalid Breed_2_Table_NEm Value" & vbNewLine
                ErrorMsg &= "Breed_2_Table_NEm must be between " & Table_Breed_NEm_MIN & " and " & Table_Breed_NEm_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Breed_2_Table_NEm = value
        End Set
    End Property

    Public Property Breed_2_Table_BirthWt() As Single
        Get
            Return _Breed_2_Table_BirthWt
        End Get
        Set(ByVal value As Single)
            ' Shared bounds mean that if Table_Breed_BirthWt_MIN and MAX were 20 and 60, both
            ' Breed_1 and Breed_2 would accept 60 and reject 61.
            If (value < Table_Breed_BirthWt_MIN Or value > Table_Breed_BirthWt_MAX) Then
                ErrorMsg = "Invalid Breed_2_Table_BirthWt Value" & vbNewLine
                ErrorMsg &= "Breed_2_Table_BirthWt must be between " & Table_Breed_BirthWt_MIN & " and " & Table_Breed_BirthWt_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Breed_2_Table_BirthWt = value
        End Set
    End Property

    Public Property Breed_2_Table_PeakMilk() As Single
        Get
            Return _Breed_2_Table_PeakMilk
        End Get
        Set(ByVal value As Single)
            ' A rejection here leaves _Breed_2_Table_PeakMilk unchanged, and ErrorMsg names
            ' Breed_2 even though the limits are the shared ones.
            If (value < Table_Breed_PeakMilk_MIN Or value > Table_Breed_PeakMilk_MAX) Then
                ErrorMsg = "Invalid Breed_2_Table_PeakMilk Value" & vbNewLine
                ErrorMsg &= "Breed_2_Table_PeakMilk must be between " & Table_Breed_PeakMilk_MIN & " and " & Table_Breed_PeakMilk_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            ' This is the final store in the file. As with every setter above, it runs only after
            ' the shared range check has passed.
            _Breed_2_Table_PeakMilk = value
        End Set
    End Property

#End Region

End Class
